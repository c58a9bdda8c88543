' Stands in for the maker's key check web service (GET /secure/keycheck.asp?Serial=..&Name=..
' &Email=..), which can't be had here. It keeps, for each serial it is sent, the name it was first
' sent with and how many times it has been used, and answers in plain text:
'   KEY_NEW            a serial not seen before (recorded with its name);
'   KEY_NAME_MISMATCH  a known serial sent with another name;
'   KEY_LIMIT_REACHED  a known serial already used MaxUses times;
'   KEY_INCREMENTED    a known serial with its name (its use count goes up).
' It only counts: it makes no licence valid.
Namespace StubServers

    Public Class KeyCheckServer
        Implements IStandInServer

        Public Const MaxUses As Integer = 3

        ' serial -> {name, uses}
        Private ReadOnly m_keys As New Dictionary(Of String, Object())(StringComparer.OrdinalIgnoreCase)

        Public Function Check(ByVal serial As String, ByVal name As String) As String
            SyncLock m_keys
                Dim entry As Object() = Nothing
                If Not m_keys.TryGetValue(serial, entry) Then
                    m_keys(serial) = New Object() {name, 1}
                    Return "KEY_NEW"
                End If
                If Not String.Equals(CStr(entry(0)), name, StringComparison.OrdinalIgnoreCase) Then Return "KEY_NAME_MISMATCH"
                If CInt(entry(1)) >= MaxUses Then Return "KEY_LIMIT_REACHED"
                entry(1) = CInt(entry(1)) + 1
                Return "KEY_INCREMENTED"
            End SyncLock
        End Function

        Public Function Serve(ByVal ctx As HttpListenerContext) As Boolean Implements IStandInServer.Serve
            If Not ctx.Request.Url.AbsolutePath.Equals("/secure/keycheck.asp", StringComparison.OrdinalIgnoreCase) Then Return False
            Dim q As Specialized.NameValueCollection = StandInServers.ParseForm(ctx.Request.Url.Query)
            Dim serial As String = If(q("Serial"), "")
            If serial = "" Then
                StandInServers.Reply(ctx, 400, "text/plain", "")
                Return True
            End If
            StandInServers.Reply(ctx, 200, "text/plain", Check(serial, If(q("Name"), "")))
            Return True
        End Function
    End Class

End Namespace
