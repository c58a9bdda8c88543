' Sends an error description to a crash-report web address when a CrashReport is constructed. The
' constructor first sets up a kernel document, picking resource sets from the executable's name,
' and gets a kernel from it; the kernel supplies the language sent with the report. The upload is
' a chain of asynchronous callbacks: the request stream callback writes the body and starts the
' response, and the response callback reads the reply and signals allDone. The constructing thread
' blocks on allDone for up to five seconds. allDone is shared by all instances.
Imports System.Threading
Imports System.IO
Imports System.Net

Partial Public Class CrashReport
    ''' <summary>
    ''' Reset before each send and Set only after a response has been read, so the wait ends early
    ''' only when the upload succeeds.
    ''' </summary>
    Public Shared allDone As New ManualResetEvent(False)
    ''' <summary>
    ''' Where reports go; the CrashReportUrl setting of the program's .config, when given,
    ''' replaces it.
    ''' </summary>
    Public Const CRASH_REPORT_URL As String = "https://crashreport.vendor.example/crashreport"
    Dim m_globalkernel As New LMHypKernelWrp10.CLMKernel
    Dim m_globalkernelDocument As New LMHypAppWRP10.CLMDocument
    ''' <summary>
    ''' Carries the request and its body from SendCrashReport to the stream callback through
    ''' AsyncState.
    ''' </summary>
    Private Class CrashReportRequestState
        Public Sub New(ByVal request As WebRequest, ByVal postData As String)
            mRequest = request
            mPostData = postData
        End Sub
        Private mRequest As WebRequest
        Public Property Request() As WebRequest
            Get
                Return mRequest
            End Get
            Set(ByVal value As WebRequest)
                mRequest = value
            End Set
        End Property
        Private mPostData As String = Nothing
        Public Property PostData() As String
            Get
                Return mPostData
            End Get
            Set(ByVal value As String)
                mPostData = value
            End Set
        End Property
    End Class

    Protected Overridable Overloads Sub Finanlize()
        m_globalkernel.Dispose()
        m_globalkernel = Nothing
        m_globalkernelDocument.Dispose()
        m_globalkernelDocument = Nothing
    End Sub


    ''' <summary>
    ''' Returns once the server answers or the five-second wait runs out.
    ''' </summary>
    Public Sub New(ByVal errorDescription As String)
        initKernel()
        SendCrashReport(errorDescription)
    End Sub


    Private Sub initKernel()
        Dim appExePath As String
        Dim boArg1 As Boolean

        Dim remres As Resources.ResourceManager
        Dim envires As Resources.ResourceManager

        remres = New Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)
        envires = New Resources.ResourceManager("DalriTia.webcreatorpro", Me.GetType().Assembly)

        boArg1 = False
        appExePath = "WebCreatorPro7.exe"

        Dim mobile As Boolean

        boArg1 = True
        appExePath = "MobileCreator2.exe"

        remres = New Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)
        ' ToUpper makes the suffix test case-insensitive. Because boArg1 is True here, a match
        ' selects the mobilecreator resource set; any other path selects webcreator.
        mobile = Application.ExecutablePath.ToUpper.EndsWith("PRO7.EXE")
        If mobile Then
            If boArg1 Then
                envires = New Resources.ResourceManager("DalriTia.mobilecreator", Me.GetType().Assembly)
            Else
                envires = New Resources.ResourceManager("DalriTia.webcreatorpro", Me.GetType().Assembly)
            End If
        Else
            envires = New Resources.ResourceManager("DalriTia.webcreator", Me.GetType().Assembly)
        End If

        ' CInt(True) is -1 in Visual Basic, so that is the value passed as the last argument.
        ' GetKernel below then fills m_globalkernel from this document.
        Me.m_globalkernelDocument.Initialise(System.Windows.Forms.Form.ActiveForm, envires.GetString("RES_APPREGBASEKEY"), remres.GetString("RES_ENVIRONMENT"), remres.GetString("RES_CDROM"), Application.ExecutablePath, envires.GetString("RES_APPNAME"), envires.GetString("RES_COMNAME"), envires.GetString("RES_WRPNAME"), remres.GetString("RES_HELPFILE"), 0, CInt(boArg1))


        Me.m_globalkernelDocument.GetKernel(Me.m_globalkernel)

        Dim startbatch As String
        startbatch = Application.ExecutablePath.Replace(appExePath, "Batch\WebCreatorPro5.exe")


        ' Activation data follows the same branch as the resource choice. Only the first branch
        ' reads the key with the en-US culture.
        If mobile Then
            If boArg1 Then
                m_globalkernel.SetActivationData(Application.ExecutablePath, envires.GetString("RES_APPNAME"), "{00000000-0000-0000-0000-000000000001}", remres.GetString("RES_REGKEY", New System.Globalization.CultureInfo("en-US")))
            Else
                m_globalkernel.SetActivationData(Application.ExecutablePath, envires.GetString("RES_APPNAME"), "{00000000-0000-0000-0000-000000000002}", remres.GetString("RES_REGKEY"))
            End If
        Else
            m_globalkernel.SetActivationData(Application.ExecutablePath, envires.GetString("RES_APPNAME"), "{00000000-0000-0000-0000-000000000003}", remres.GetString("RES_REGKEY"))
        End If

    End Sub


    ''' <summary>
    ''' POSTs the report, form-urlencoded with the program's version and language, to the
    ''' crash-report address, then waits at most 5 s for the server's answer (allDone). Sending
    ''' never throws: a failure only means the report is lost.
    ''' </summary>
    Private Sub SendCrashReport(ByVal errorDescription As String)
        Try
            Dim url As String = System.Configuration.ConfigurationManager.AppSettings("CrashReportUrl")
            ' A missing or empty setting falls back to the constant.
            If String.IsNullOrEmpty(url) Then url = CrashReport.CRASH_REPORT_URL
            ' Starts as "en" and is passed to the kernel, which may replace it.
            Dim language As String = "en"
            m_globalkernel.GetAppliactionLanguage(language)
            ' Each value is URL-encoded, so "&" or "=" inside the report cannot split or add
            ' fields.
            Dim postData As String = "version=" & System.Web.HttpUtility.UrlEncode(GetType(CrashReport).Assembly.GetName().Version.ToString()) _
                & "&language=" & System.Web.HttpUtility.UrlEncode(language) _
                & "&report=" & System.Web.HttpUtility.UrlEncode(errorDescription)

            Dim request As WebRequest = WebRequest.Create(url)
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim timeoutDelay As Integer = 5000
            request.Timeout = timeoutDelay
            ' Clears any earlier Set so a previous report cannot end this wait at once.
            allDone.Reset()
            request.BeginGetRequestStream(AddressOf GetRequestStreamCallBackSendCrashReport, New CrashReportRequestState(request, postData))
            ' WaitOne returns after Set or after 5000 ms. The callbacks may still run after this
            ' method returns.
            allDone.WaitOne(timeoutDelay)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the request stream is ready. The Using block closes the stream before the response
    ''' is requested.
    ''' </summary>
    Private Sub GetRequestStreamCallBackSendCrashReport(ByVal asynchronousResult As IAsyncResult)
        Try
            ' state passed through asynchronousResult must be CrashReportRequestState
            Dim state As CrashReportRequestState = DirectCast(asynchronousResult.AsyncState, CrashReportRequestState)
            Dim request As WebRequest = state.Request

            ' End the Asynchronous getRequestStream request
            Using postStream As Stream = request.EndGetRequestStream(asynchronousResult)

                ' Add the post data to the web request
                ' post data was passed in CrashReportState
                Dim postData As String = state.PostData
                Dim byteArray() As Byte = Text.Encoding.UTF8.GetBytes(postData)
                postStream.Write(byteArray, 0, byteArray.Length)
            End Using

            ' Start the asynchronous getResponse
            request.BeginGetResponse(New AsyncCallback(AddressOf Me.GetResponseCallbackSendCrashReport), request)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The reply body is read and discarded. Any exception skips Set, so SendCrashReport waits the
    ''' full five seconds.
    ''' </summary>
    Private Sub GetResponseCallbackSendCrashReport(ByVal asynchronousResult As IAsyncResult)
        Try
            Dim request As HttpWebRequest = CType(asynchronousResult.AsyncState, HttpWebRequest)
            Using response As HttpWebResponse = CType(request.EndGetResponse(asynchronousResult), HttpWebResponse)
                Using streamResponse As Stream = response.GetResponseStream()
                    Using StreamRead As New StreamReader(streamResponse)
                        Dim responseString As String = StreamRead.ReadToEnd()
                    End Using
                End Using
            End Using
            allDone.Set()
        Catch
        End Try
    End Sub

End Class
