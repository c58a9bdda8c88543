' Stands in for the maker's crash-report server (POST /crashreport), which can't be had here.
' It keeps every report it receives in memory and, when Folder is set, writes each to a file
' there. GET /crashreport lists what it holds.
Namespace StubServers

    Public Class ReceivedCrashReport
        Public Received As Date
        Public Version As String
        Public Language As String
        Public Report As String
    End Class

    Public Class CrashReportServer
        Implements IStandInServer

        Private ReadOnly m_reports As New List(Of ReceivedCrashReport)

        ''' <summary>When set, each report is also written to a file in this folder.</summary>
        Public Folder As String

        Public ReadOnly Property Reports As List(Of ReceivedCrashReport)
            Get
                SyncLock m_reports
                    Return New List(Of ReceivedCrashReport)(m_reports)
                End SyncLock
            End Get
        End Property

        Public Function Serve(ByVal ctx As HttpListenerContext) As Boolean Implements IStandInServer.Serve
            If ctx.Request.Url.AbsolutePath <> "/crashreport" Then Return False
            If ctx.Request.HttpMethod = "POST" Then
                Dim form = StandInServers.ParseForm(StandInServers.ReadBody(ctx))
                Dim r As New ReceivedCrashReport()
                r.Received = Date.Now
                r.Version = form("version")
                r.Language = form("language")
                r.Report = form("report")
                Dim n As Integer
                SyncLock m_reports
                    m_reports.Add(r)
                    n = m_reports.Count
                End SyncLock
                If Not String.IsNullOrEmpty(Folder) Then
                    Directory.CreateDirectory(Folder)
                    File.WriteAllText(Path.Combine(Folder, "crash-" & r.Received.ToString("yyyyMMdd-HHmmss") & "-" & n & ".txt"), _
                        "version: " & r.Version & vbCrLf & "language: " & r.Language & vbCrLf & vbCrLf & r.Report, Encoding.UTF8)
                End If
                StandInServers.Reply(ctx, 200, "text/plain", "received " & n)
            Else
                Dim sb As New StringBuilder()
                For Each r As ReceivedCrashReport In Reports
                    sb.Append("<h2>" & r.Received.ToString("yyyy-MM-dd HH:mm:ss") & " - " & Web.HttpUtility.HtmlEncode(r.Version) & " " & Web.HttpUtility.HtmlEncode(r.Language) _
                        & "</h2><pre>" & Web.HttpUtility.HtmlEncode(r.Report) & "</pre>")
                Next
                StandInServers.Reply(ctx, 200, "text/html", StandInServers.Html("Crash reports", sb.ToString()))
            End If
            Return True
        End Function
    End Class

End Namespace
