' Stands in for the maker's activation server (GET /secure/activation/...), which can't be had
' here. It always refuses: 403 with an empty body, so the activation dialog's probe finds no
' answer and offers the offline activation.
Namespace StubServers

    Public Class ActivationServer
        Implements IStandInServer

        Private m_count As Integer

        ''' <summary>How many requests it has refused.</summary>
        Public ReadOnly Property Refused As Integer
            Get
                Return m_count
            End Get
        End Property

        Public Function Serve(ByVal ctx As HttpListenerContext) As Boolean Implements IStandInServer.Serve
            If Not ctx.Request.Url.AbsolutePath.StartsWith("/secure/activation/") Then Return False
            Threading.Interlocked.Increment(m_count)
            StandInServers.Reply(ctx, 403, "text/plain", "")
            Return True
        End Function
    End Class

End Namespace
