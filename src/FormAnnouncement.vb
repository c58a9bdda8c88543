Imports LitJson
Imports System.IO
Imports System.Net
Imports System.Globalization
Imports System.Web
Imports System.Threading
Imports System.Text
Public Class FormAnnouncement
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_preference As LMHypAppWRP10.CLMPreference
    Private m_parentWindow As System.Windows.Forms.IWin32Window

    Public Const STRING_BOOLEAN_TRUE As String = "True"
    Public Const STRING_BOOLEAN_FALSE As String = "False"
    Public Const STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY = "DontShowAnnouncementOnStartup"
    Public Const STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY = "AnnouncementLastCheckDate"
    Public Const STRING_ANNOUNCEMENT_URL_LINK_REGISTRY = "AnnouncementUrlLink"
    Public Const STRING_ANNOUNCEMENT_REQUEST_URL As String = "https://announcements.example/latestannouncement"
    Public Const NB_DAYS_CHECK_INTERVAL As Integer = 1

    Public m_announcement As JsonData


    Public Event ShowAnnouncement()
    Public Event ShowOldAnnouncement(ByRef linkUrl As String)

    Public Sub New(ByRef kernel As LMHypKernelWrp10.CLMKernel, ByRef preference As LMHypAppWRP10.CLMPreference, ByRef parentWindow As System.Windows.Forms.IWin32Window)
        InitializeComponent()

        m_kernel = kernel
        m_preference = preference
        m_parentWindow = parentWindow
    End Sub
    Public Sub CheckAnnounces()
        Dim needRefreshFromServer As Boolean = False
        Dim today As Date = Date.Today
        Dim lastCheckDate As String = ""
        lastCheckDate = m_preference.GetSetting(FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, lastCheckDate)
        '' do we need to refresh the announcement from the server?
        Try
            If lastCheckDate <> "" Then
                ' Any stored text not in the invariant yyyy-MM-dd form throws here, and the catch
                ' leaves the refresh turned off.
                Dim lastCheck As Date = Date.ParseExact(lastCheckDate, "yyyy-MM-dd", DateTimeFormatInfo.InvariantInfo)
                ' Both dates are at midnight, so TotalDays is a whole number. A check made
                ' yesterday gives 1, which meets the interval. A stored date later than today
                ' gives a negative count, so no refresh happens.
                Dim nbDaysBetween As Integer = today.Subtract(lastCheck).TotalDays
                If nbDaysBetween >= FormAnnouncement.NB_DAYS_CHECK_INTERVAL Then
                    needRefreshFromServer = True
                End If
            Else
                '' never checked
                needRefreshFromServer = True
            End If
        Catch
            '' keep needRefreshFromServer = False
        End Try

        '' we create a web request to retrieve the latest announcement
        If needRefreshFromServer Then
            ' The AnnouncementUrl setting of the program's .config, when given, replaces the address.
            Dim requestUrl As String = System.Configuration.ConfigurationManager.AppSettings("AnnouncementUrl")
            If String.IsNullOrEmpty(requestUrl) Then requestUrl = FormAnnouncement.STRING_ANNOUNCEMENT_REQUEST_URL
            Dim request As WebRequest = WebRequest.Create(requestUrl)
            ' Set the Method property of the request to POST.
            request.Method = "POST"
            ' Set the content type of the data being posted.
            request.ContentType = "application/x-www-form-urlencoded"
            Dim postData As String = generateRequestPostData(lastCheckDate)
            Dim state As New CheckAnnouncementRequestState(request, postData)

            ' The caller blocks for at most 1500 ms waiting for allDone. It then returns whether
            ' or not a response arrived.
            Dim timeoutDelay As Integer = 1500
            request.Timeout = timeoutDelay
            Dim asyncResult As IAsyncResult = request.BeginGetRequestStream( _
                                                                    AddressOf GetRequestStreamCallBackCheckAnnouncement, state)

            '' wait for maximum 1.5 second
            allDone.WaitOne(timeoutDelay)

        Else
            '' we check the show announcement settings
            '' we check if an announcement must be shown to the user
            Dim showAnnouncement As String = FormAnnouncement.STRING_BOOLEAN_FALSE
            showAnnouncement = m_preference.GetSetting(FormAnnouncement.STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY, showAnnouncement)
            ' A missing setting falls back to False, so the last announcement is shown unless the
            ' user ticked the box.
            If showAnnouncement = FormAnnouncement.STRING_BOOLEAN_FALSE Then
                '' we get the url latest announcement page
                Dim announcementUrl As String = m_preference.GetSetting(FormAnnouncement.STRING_ANNOUNCEMENT_URL_LINK_REGISTRY, "")
                If announcementUrl <> "" Then
                    ' This event is raised only when no server refresh is due. After a refresh,
                    ' ShowAnnouncement is raised instead.
                    RaiseEvent ShowOldAnnouncement(announcementUrl)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The form body the server picks the announcement from: the last check date (empty when
    ''' never checked), the program's version and its language.
    ''' Example: "lastCheckDate=2024-05-01&amp;version=7.0.0.0&amp;language=fr-FR".
    ''' </summary>
    Private Function generateRequestPostData(ByVal lastCheckDate As String) As String
        Dim language As String = "en"
        m_kernel.GetAppliactionLanguage(language)
        Return "lastCheckDate=" & HttpUtility.UrlEncode(lastCheckDate) _
            & "&version=" & HttpUtility.UrlEncode(Me.ProductVersion) _
            & "&language=" & HttpUtility.UrlEncode(language)
    End Function

    ''' <summary>
    ''' Produces the same True/False strings that CheckAnnounces compares against.
    ''' </summary>
    Public Function fromBooleanToString(ByRef bool As Boolean) As String
        Dim result As String = FormAnnouncement.STRING_BOOLEAN_FALSE
        If bool Then
            result = FormAnnouncement.STRING_BOOLEAN_TRUE
        End If
        Return result
    End Function

    ''' <summary>
    ''' Carries the request and its form body from CheckAnnounces to the request-stream
    ''' callback.
    ''' </summary>
    Private Class CheckAnnouncementRequestState
        Private mRequest As WebRequest
        Private mPostData As String
        Public Sub New(ByVal request As WebRequest, ByVal postData As String)
            mRequest = request
            mPostData = postData
        End Sub
        Public Property Request() As WebRequest
            Get
                Return mRequest
            End Get
            Set(ByVal Value As WebRequest)
                mRequest = Value
            End Set
        End Property
        Public Property PostData() As String
            Get
                Return mPostData
            End Get
            Set(ByVal Value As String)
                mPostData = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This event is shared by every instance. Only a successfully parsed response sets it.
    ''' </summary>
    Public Shared allDone As New ManualResetEvent(False)


    Private Sub FormAnnouncement_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Task.Run(Sub()
                     '' we rememeber the user decision
                     Dim oldRegistryValue As String = ""
                     oldRegistryValue = m_preference.GetSetting(FormAnnouncement.STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY, oldRegistryValue)
                     Dim newRegistryValue As String = fromBooleanToString(Me.cboxDontShowAgain.Checked)
                     ' A missing setting reads as an empty string, which never matches, so the
                     ' first close always writes the value.
                     If (newRegistryValue <> oldRegistryValue) Then
                         m_preference.SaveSetting(FormAnnouncement.STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY, newRegistryValue)
                     End If

                 End Sub)
        Me.Dispose()
    End Sub

    Private Sub GetRequestStreamCallBackCheckAnnouncement( _
        ByVal asynchronousResult As IAsyncResult)
        ' Any failure ends the exchange silently. allDone stays unset, so the caller waits the
        ' full delay.
        Try
            ' State of the request is asynchronous.
            Dim state As CheckAnnouncementRequestState = CType( _
                                asynchronousResult.AsyncState, CheckAnnouncementRequestState)
            Dim request As WebRequest = state.Request
            Dim postData As String = state.PostData
            ' End the stream request operation
            Dim postStream As Stream = request.EndGetRequestStream(asynchronousResult)

            ' Create the post data
            Dim byteArray() As Byte = Encoding.UTF8.GetBytes(postData)

            ' Add the post data to the web request
            postStream.Write(byteArray, 0, byteArray.Length)
            postStream.Close()

            ' Start the asynchronous operation to get the response
            Dim asyncResult As IAsyncResult = request.BeginGetResponse( _
                                        AddressOf GetResponseCallbackCheckAnnouncement, _
                                        request)
        Catch
            '' do nothing
        End Try
    End Sub 'GetRequestStreamCallback
    Private Sub GetResponseCallbackCheckAnnouncement( _
        ByVal asynchronousResult As IAsyncResult)
        Try

            ' State of request is asynchronous.
            Dim request As HttpWebRequest = _
                    CType(asynchronousResult.AsyncState, HttpWebRequest)

            Dim response As HttpWebResponse = _
                        CType(request.EndGetResponse(asynchronousResult), HttpWebResponse)

            ' Read response stream
            Dim responseStream As Stream = response.GetResponseStream()
            Dim reader As New StreamReader(responseStream)

            Dim responseJsonString As String = reader.ReadToEnd()

            '' extract json object
            m_announcement = JsonMapper.ToObject(responseJsonString)

            '' cleanup
            responseStream.Close()
            reader.Close()

            ' allDone is set before the check date is saved and ShowAnnouncement is raised. So
            ' CheckAnnounces can return before the event fires, and handlers run on a
            ' thread-pool thread, not the UI thread.
            allDone.Set()
            response.Close()

            '' we memorize the last time we sent a request
            Dim today As Date = Date.Today
            ' The date is saved only after the response has been read and parsed. A failed request
            ' or invalid JSON leaves it unchanged, so the next startup asks the server again. The
            ' format must match the ParseExact pattern used when reading it back.
            m_preference.SaveSetting(FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, today.ToString("yyyy-MM-dd", DateTimeFormatInfo.InvariantInfo))


            '' we can show it to the user
            RaiseEvent ShowAnnouncement()

        Catch
            '' do nothing
        End Try
    End Sub 'GetResponseCallback


    Private Sub WebBrowser1_DocumentTitleChanged(sender As Object, e As EventArgs) Handles WebBrowser1.DocumentTitleChanged
        Me.Text = Me.WebBrowser1.Document.Title
    End Sub
End Class
