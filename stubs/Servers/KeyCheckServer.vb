' Stands in for the maker's key check web service (GET /secure/keycheck.asp?Serial=..&Name=..
' &Email=..), which can't be had here. A registration key server: like the activation server, it
' always refuses, answering in plain text KEY_LIMIT_REACHED for every serial it is sent.
Namespace StubServers

    Public Class KeyCheckServer
        Implements IStandInServer

        Public Function Serve(ByVal ctx As HttpListenerContext) As Boolean Implements IStandInServer.Serve
            If Not ctx.Request.Url.AbsolutePath.Equals("/secure/keycheck.asp", StringComparison.OrdinalIgnoreCase) Then Return False
            Dim q As Specialized.NameValueCollection = StandInServers.ParseForm(ctx.Request.Url.Query)
            Dim serial As String = If(q("Serial"), "")
            If serial = "" Then
                StandInServers.Reply(ctx, 400, "text/plain", "")
                Return True
            End If
            StandInServers.Reply(ctx, 200, "text/plain", "KEY_LIMIT_REACHED")
            Return True
        End Function
    End Class

End Namespace
