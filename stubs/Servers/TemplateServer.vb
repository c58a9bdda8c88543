' Stands in for the maker's template download server (GET /templates/download/<name>), which can't
' be had here. It serves the archive <name>.zip from its folder (a zip of a project folder holding
' its projet.lwc), as the template installer's job fetches it; 404 when there is none.
Namespace StubServers

    Public Class TemplateServer
        Implements IStandInServer

        ''' <summary>The folder holding the template archives.</summary>
        Public Folder As String

        Public Function Serve(ByVal ctx As HttpListenerContext) As Boolean Implements IStandInServer.Serve
            Dim path As String = ctx.Request.Url.AbsolutePath
            If Not path.StartsWith("/templates/download/") Then Return False
            Dim name As String = Uri.UnescapeDataString(path.Substring("/templates/download/".Length))
            Dim zip As String = IO.Path.Combine(If(Folder, ""), name & ".zip")
            If Folder Is Nothing OrElse Not File.Exists(zip) Then
                StandInServers.Reply(ctx, 404, "text/plain", "no such template")
                Return True
            End If
            Dim bytes() As Byte = File.ReadAllBytes(zip)
            ctx.Response.ContentType = "application/zip"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.OutputStream.Close()
            Return True
        End Function
    End Class

End Namespace
