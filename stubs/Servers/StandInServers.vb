' Stands in for the maker's servers (announcements, updates, crash reports, activation, key check,
' template downloads), which can't be had here: one HttpListener bound to 127.0.0.1 only, handing
' each request to the stand-in whose address it is. Tests start it in-process
' (New StandInServers(0).Start()); by hand, StubServers.exe runs it (Program.vb).
Imports System.Net.Sockets
Imports System.Threading

Namespace StubServers

    ''' <summary>
    ''' One stand-in server: answers the requests whose path it owns.
    ''' </summary>
    Public Interface IStandInServer
        ''' <summary>Answers ctx and returns True when the path is this server's; else False.</summary>
        Function Serve(ByVal ctx As HttpListenerContext) As Boolean
    End Interface

    Public Class StandInServers
        Implements IDisposable

        Private ReadOnly m_listener As New HttpListener()
        Private m_thread As Thread
        Private ReadOnly m_port As Integer

        Public ReadOnly Announcements As New AnnouncementServer()
        Public ReadOnly Updates As New UpdateServer()
        Public ReadOnly CrashReports As New CrashReportServer()
        Public ReadOnly Activation As New ActivationServer()
        Public ReadOnly KeyCheck As New KeyCheckServer()
        Public ReadOnly Templates As New TemplateServer()

        ''' <summary>When set, one line per request served (method, path, status).</summary>
        Public Log As TextWriter

        ''' <summary>
        ''' port 0 takes a free loopback port.
        ''' </summary>
        Public Sub New(ByVal port As Integer)
            If port = 0 Then port = FreePort()
            m_port = port
            m_listener.Prefixes.Add(BaseUrl)
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                Return m_port
            End Get
        End Property

        ''' <summary>"http://127.0.0.1:port/"</summary>
        Public ReadOnly Property BaseUrl As String
            Get
                Return "http://127.0.0.1:" & m_port & "/"
            End Get
        End Property

        ''' <summary>
        ''' The appSettings keys of the program's .config and the addresses that point them here.
        ''' </summary>
        Public Function Settings() As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)
            d("AnnouncementUrl") = BaseUrl & "latestannouncement"
            d("UpdateApiUrl") = BaseUrl & "update"
            d("CrashReportUrl") = BaseUrl & "crashreport"
            d("ActivationUrl") = BaseUrl & "secure/activation/lmzactivation.asp"
            d("KeyCheckUrl") = BaseUrl & "secure/keycheck.asp"
            d("TemplatesUrl") = BaseUrl & "templates/"
            Return d
        End Function

        Public Shared Function FreePort() As Integer
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            Return p
        End Function

        Public Sub Start()
            m_listener.Start()
            m_thread = New Thread(AddressOf Listen)
            m_thread.IsBackground = True
            m_thread.Name = "StandInServers"
            m_thread.Start()
        End Sub

        Public Sub [Stop]()
            If m_listener.IsListening Then
                m_listener.Stop()
            End If
            m_listener.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub

        Private Sub Listen()
            Dim servers As IStandInServer() = {Announcements, Updates, CrashReports, Activation, KeyCheck, Templates}
            Do
                Dim ctx As HttpListenerContext
                Try
                    ctx = m_listener.GetContext()
                Catch
                    Exit Do ' stopped
                End Try
                Try
                    Dim served As Boolean = False
                    For Each s As IStandInServer In servers
                        If s.Serve(ctx) Then
                            served = True
                            Exit For
                        End If
                    Next
                    If Not served Then Reply(ctx, 404, "text/plain", "not found")
                    If Log IsNot Nothing Then Log.WriteLine(Date.Now.ToString("HH:mm:ss") & " " & ctx.Request.HttpMethod & " " & ctx.Request.Url.PathAndQuery & " -> " & ctx.Response.StatusCode)
                Catch ex As Exception
                    Try
                        Reply(ctx, 500, "text/plain", ex.Message)
                    Catch
                    End Try
                End Try
            Loop
        End Sub

        ' ---- helpers shared by the stand-ins ----

        Public Shared Sub Reply(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal body As String)
            Dim bytes() As Byte = Encoding.UTF8.GetBytes(If(body, ""))
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = contentType & "; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.OutputStream.Close()
        End Sub

        Public Shared Function ReadBody(ByVal ctx As HttpListenerContext) As String
            Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                Return r.ReadToEnd()
            End Using
        End Function

        ''' <summary>The fields of a form-urlencoded body or query string.</summary>
        Public Shared Function ParseForm(ByVal text As String) As Specialized.NameValueCollection
            Return Web.HttpUtility.ParseQueryString(If(text, ""))
        End Function

        ''' <summary>A JSON string literal.</summary>
        Public Shared Function Json(ByVal s As String) As String
            Dim sb As New StringBuilder("""")
            For Each c As Char In If(s, "")
                Select Case c
                    Case """"c : sb.Append("\""")
                    Case "\"c : sb.Append("\\")
                    Case ControlChars.Cr : sb.Append("\r")
                    Case ControlChars.Lf : sb.Append("\n")
                    Case ControlChars.Tab : sb.Append("\t")
                    Case Else
                        If AscW(c) < 32 Then
                            sb.Append("\u" & AscW(c).ToString("x4"))
                        Else
                            sb.Append(c)
                        End If
                End Select
            Next
            sb.Append("""")
            Return sb.ToString()
        End Function

        Public Shared Function Html(ByVal title As String, ByVal bodyHtml As String) As String
            Return "<!DOCTYPE html><html><head><meta charset=""utf-8""><title>" & Web.HttpUtility.HtmlEncode(title) _
                & "</title></head><body><h1>" & Web.HttpUtility.HtmlEncode(title) & "</h1>" & bodyHtml & "</body></html>"
        End Function

        ''' <summary>"http://host:port" of the request, for links back to this server.</summary>
        Public Shared Function Origin(ByVal ctx As HttpListenerContext) As String
            Return ctx.Request.Url.Scheme & "://" & ctx.Request.Url.Authority
        End Function
    End Class

End Namespace
