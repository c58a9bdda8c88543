' Stands in for the maker's announcement server (POST /latestannouncement), which can't be had
' here. It holds a list of announcements (given at start, added by code or read from a small
' data file) and answers a check with the newest one dated after the last check date it is sent:
' {"newAnnouncement": true, "linkUrl": "<this server>/announcements/<n>"}, or
' {"newAnnouncement": false, "linkUrl": ""}. GET /announcements/<n> serves that page.
Imports System.Globalization

Namespace StubServers

    Public Class Announcement
        Public Published As Date
        Public Title As String
        Public Text As String
        Public Sub New(ByVal published As Date, ByVal title As String, ByVal text As String)
            Me.Published = published
            Me.Title = title
            Me.Text = text
        End Sub
    End Class

    Public Class AnnouncementServer
        Implements IStandInServer

        Private ReadOnly m_items As New List(Of Announcement)
        Private ReadOnly m_requests As New List(Of Specialized.NameValueCollection)

        Public Sub Add(ByVal published As Date, ByVal title As String, ByVal text As String)
            SyncLock m_items
                m_items.Add(New Announcement(published, title, text))
            End SyncLock
        End Sub

        ''' <summary>
        ''' Reads "yyyy-MM-dd|title|text" lines; empty lines and lines starting with # are skipped.
        ''' </summary>
        Public Sub LoadFile(ByVal path As String)
            For Each line As String In File.ReadAllLines(path, Encoding.UTF8)
                If line.Trim() = "" OrElse line.TrimStart().StartsWith("#") Then Continue For
                Dim parts() As String = line.Split("|"c)
                Add(Date.ParseExact(parts(0).Trim(), "yyyy-MM-dd", CultureInfo.InvariantCulture), _
                    If(parts.Length > 1, parts(1).Trim(), ""), If(parts.Length > 2, parts(2).Trim(), ""))
            Next
        End Sub

        ''' <summary>The form fields of every check received (lastCheckDate, version, language).</summary>
        Public ReadOnly Property Requests As List(Of Specialized.NameValueCollection)
            Get
                SyncLock m_requests
                    Return New List(Of Specialized.NameValueCollection)(m_requests)
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' The newest announcement dated after lastCheck (any when lastCheck is Nothing), and its
        ''' number in the list; -1 when none.
        ''' </summary>
        Public Function Pick(ByVal lastCheck As Date?) As Integer
            Dim best As Integer = -1
            SyncLock m_items
                For i As Integer = 0 To m_items.Count - 1
                    If lastCheck.HasValue AndAlso m_items(i).Published <= lastCheck.Value Then Continue For
                    If best = -1 OrElse m_items(i).Published > m_items(best).Published Then best = i
                Next
            End SyncLock
            Return best
        End Function

        Public Function Serve(ByVal ctx As HttpListenerContext) As Boolean Implements IStandInServer.Serve
            Dim path As String = ctx.Request.Url.AbsolutePath
            If path = "/latestannouncement" AndAlso ctx.Request.HttpMethod = "POST" Then
                Dim form = StandInServers.ParseForm(StandInServers.ReadBody(ctx))
                SyncLock m_requests
                    m_requests.Add(form)
                End SyncLock
                ' An empty or unreadable date counts as never checked.
                Dim lastCheck As Date? = Nothing
                Dim d As Date
                If Date.TryParseExact(form("lastCheckDate"), "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then lastCheck = d
                Dim n As Integer = Pick(lastCheck)
                If n >= 0 Then
                    StandInServers.Reply(ctx, 200, "application/json", "{""newAnnouncement"": true, ""linkUrl"": " _
                        & StandInServers.Json(StandInServers.Origin(ctx) & "/announcements/" & n) & "}")
                Else
                    StandInServers.Reply(ctx, 200, "application/json", "{""newAnnouncement"": false, ""linkUrl"": """"}")
                End If
                Return True
            End If
            If path.StartsWith("/announcements/") Then
                Dim n As Integer
                Dim a As Announcement = Nothing
                If Integer.TryParse(path.Substring("/announcements/".Length), n) Then
                    SyncLock m_items
                        If n >= 0 AndAlso n < m_items.Count Then a = m_items(n)
                    End SyncLock
                End If
                If a Is Nothing Then
                    StandInServers.Reply(ctx, 404, "text/plain", "no such announcement")
                Else
                    StandInServers.Reply(ctx, 200, "text/html", StandInServers.Html(a.Title, _
                        "<p>" & Web.HttpUtility.HtmlEncode(a.Published.ToString("yyyy-MM-dd")) & "</p><p>" & Web.HttpUtility.HtmlEncode(a.Text) & "</p>"))
                End If
                Return True
            End If
            Return False
        End Function
    End Class

End Namespace
