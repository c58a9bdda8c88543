' Stands in for the maker's update server (GET /update/<product>/...), which can't be had here.
' It holds the latest version and compares the version it is sent with it:
'   /update/<product>/check-available?batch=..&currentVersion=..
'       -> {"success": true, "link": "<download page>", "version": "<latest>"} when older,
'          {"success": false, "link": "", "version": "<latest>"} otherwise (or unreadable);
'   /update/<product>?batch=..&currentVersion=..&_locale=..  -> the update page;
'   /update/<product>/details?_locale=..                    -> what the latest version brings;
'   /update/<product>/download/<version>                     -> the download page.
Namespace StubServers

    Public Class UpdateServer
        Implements IStandInServer

        Private m_latest As String = "1.0.0.0"
        Private ReadOnly m_requests As New List(Of Specialized.NameValueCollection)

        Public Property LatestVersion As String
            Get
                Return m_latest
            End Get
            Set(ByVal value As String)
                m_latest = value
            End Set
        End Property

        ''' <summary>The query fields of every check-available request received.</summary>
        Public ReadOnly Property Requests As List(Of Specialized.NameValueCollection)
            Get
                SyncLock m_requests
                    Return New List(Of Specialized.NameValueCollection)(m_requests)
                End SyncLock
            End Get
        End Property

        ''' <summary>True when current is a version older than LatestVersion.</summary>
        Public Function IsOlder(ByVal current As String) As Boolean
            Dim c As Version = Nothing, l As Version = Nothing
            If Not Version.TryParse(If(current, ""), c) OrElse Not Version.TryParse(m_latest, l) Then Return False
            Return c < l
        End Function

        Public Function Serve(ByVal ctx As HttpListenerContext) As Boolean Implements IStandInServer.Serve
            Dim path As String = ctx.Request.Url.AbsolutePath
            If Not path.StartsWith("/update/") Then Return False
            Dim parts() As String = path.Substring("/update/".Length).Split("/"c)
            Dim product As String = parts(0)
            Dim q = StandInServers.ParseForm(ctx.Request.Url.Query.TrimStart("?"c))
            Dim origin As String = StandInServers.Origin(ctx)

            If parts.Length = 2 AndAlso parts(1) = "check-available" Then
                SyncLock m_requests
                    m_requests.Add(q)
                End SyncLock
                Dim latest As String = m_latest
                If IsOlder(q("currentVersion")) Then
                    StandInServers.Reply(ctx, 200, "application/json", "{""success"": true, ""link"": " _
                        & StandInServers.Json(origin & "/update/" & product & "/download/" & latest) _
                        & ", ""version"": " & StandInServers.Json(latest) & "}")
                Else
                    StandInServers.Reply(ctx, 200, "application/json", "{""success"": false, ""link"": """", ""version"": " & StandInServers.Json(latest) & "}")
                End If
            ElseIf parts.Length = 1 Then
                Dim current As String = q("currentVersion")
                Dim text As String
                If IsOlder(current) Then
                    text = "<p>Version " & Web.HttpUtility.HtmlEncode(m_latest) & " is available (you have " & Web.HttpUtility.HtmlEncode(current) _
                        & ").</p><p><a href=""" & origin & "/update/" & product & "/download/" & m_latest & """>Download</a></p>"
                Else
                    text = "<p>Your version (" & Web.HttpUtility.HtmlEncode(current) & ") is up to date.</p>"
                End If
                StandInServers.Reply(ctx, 200, "text/html", StandInServers.Html(product & " updates", text))
            ElseIf parts.Length = 2 AndAlso parts(1) = "details" Then
                StandInServers.Reply(ctx, 200, "text/html", StandInServers.Html(product & " " & m_latest, "<p>What version " & Web.HttpUtility.HtmlEncode(m_latest) & " brings.</p>"))
            ElseIf parts.Length = 3 AndAlso parts(1) = "download" Then
                StandInServers.Reply(ctx, 200, "text/html", StandInServers.Html(product & " " & parts(2), "<p>The download of version " & Web.HttpUtility.HtmlEncode(parts(2)) & " would start here.</p>"))
            Else
                StandInServers.Reply(ctx, 404, "text/plain", "not found")
            End If
            Return True
        End Function
    End Class

End Namespace
