Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web
Imports LMWebCreatorKernelRes10
Imports LitJSON
Imports Newtonsoft.Json
Imports System.Threading
Partial Public Class FormUpdateService


    ''' <summary>
    ''' Carries one request's state through the chain of async callbacks. The decoder keeps a
    ''' partial UTF-8 sequence that ends one chunk so it joins the next chunk, and RequestData
    ''' gathers the decoded text until the stream ends.
    ''' </summary>
    Class RequestState
        Public RequestData As New StringBuilder("")
        Public BufferRead() As Byte = New Byte(1024) {}
        Public Request As HttpWebRequest = Nothing
        Public ResponseStream As Stream = Nothing
        Public StreamDecode As Decoder = System.Text.Encoding.UTF8.GetDecoder()
    End Class

    ''' <summary>
    ''' Shared by every instance and set by ReadCallBack once a response has been fully read. It is
    ''' not set when RespCallback fails.
    ''' </summary>
    Public Shared allDone As New ManualResetEvent(False)

    Public Const UPDATE_API_URL As String = "https://announcements.example/update"

    Public Const STRING_BOOLEAN_TRUE As String = "True"
    Public Const STRING_BOOLEAN_FALSE As String = "False"
    Public Const STRING_DONT_CHECK_UPDATE_ON_STARTUP_REGISTRY As String = "DontCheckUpdateOnStartup"

    Private m_parentWindow As IWin32Window
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_licence As LMHypAppWRP10.CLMLicence
    Private m_preference As LMHypAppWRP10.CLMPreference

    Private downloadForm As FormAskDownloadUpdate

    ''' <summary>
    ''' The check response parsed as string pairs. It is filled on a callback thread by
    ''' ReadCallBack, read by WriteUpdateFromFormApp through the keys "link" and "version", and then
    ''' cleared.
    ''' </summary>
    Private array As Dictionary(Of String, String)


    ''' <summary>
    ''' Builds a single FormAskDownloadUpdate here, and every later prompt reuses it.
    ''' </summary>
    Public Sub New(ByRef kernel As LMHypKernelWrp10.CLMKernel, ByRef preference As LMHypAppWRP10.CLMPreference, ByRef parentWindow As System.Windows.Forms.IWin32Window)
        InitializeComponent()

        m_kernel = kernel
        m_preference = preference
        m_parentWindow = parentWindow
        m_licence = New LMHypAppWRP10.CLMLicence
        downloadForm = New FormAskDownloadUpdate
    End Sub

    ''' <summary>
    ''' The UpdateApiUrl setting of the program's .config, when given, replaces UPDATE_API_URL.
    ''' </summary>
    Private Function UpdateApiUrl() As String
        Dim url As String = System.Configuration.ConfigurationManager.AppSettings("UpdateApiUrl")
        If String.IsNullOrEmpty(url) Then url = FormUpdateService.UPDATE_API_URL
        Return url
    End Function

    ''' <summary>
    ''' Runs only when the stored preference equals "False" exactly; "True", or any other stored
    ''' text, skips the check. It builds the check-available URL and returns at once, because the
    ''' response arrives later through RespCallback and ReadCallBack.
    ''' </summary>
    Public Sub CheckUpdate()
        Dim dontCheckUpdate As String = FormUpdateService.STRING_BOOLEAN_FALSE
        dontCheckUpdate = m_preference.GetSetting(FormUpdateService.STRING_DONT_CHECK_UPDATE_ON_STARTUP_REGISTRY, dontCheckUpdate)
        If dontCheckUpdate = FormUpdateService.STRING_BOOLEAN_FALSE Then
            Dim batchNumber As String = m_licence.GetBatchNumber().ToString()
            Dim currentVersion As String = "UNKNOWN"
            Dim productName As String = "UNKNOWN"

            ' Version and product name come from the first open form; with no open form, "UNKNOWN"
            ' is sent for both. The product name loses the prefix and its spaces, so "My App 2"
            ' becomes "MyApp2".
            If My.Application.OpenForms.Count > 0 Then
                currentVersion = My.Application.OpenForms(0).ProductVersion()
                productName = My.Application.OpenForms(0).ProductName().Replace("DALSATIX ", "").Replace(" ", "")
            End If

            Dim uri = UpdateApiUrl() + "/" + productName + "/check-available" _
                    + "?batch=" + batchNumber _
                    + "&currentVersion=" + currentVersion
            Dim htmlData As String
            htmlData = WebRequestHelper.GetRequest(uri)


            ' A separate request for the same URL, answered asynchronously on a thread-pool
            ' callback.
            Dim request2 = CType(HttpWebRequest.Create(New Uri(uri)), HttpWebRequest)

            Dim requestState = New RequestState()
            requestState.Request = request2
            Dim asyncResult As IAsyncResult = request2.BeginGetResponse(New AsyncCallback(AddressOf RespCallback), requestState)
        End If
    End Sub

    Public Event ShowUpdate()


    ''' <summary>
    ''' Each call takes one chunk, decodes it, appends it, and queues the next read with itself as
    ''' the callback; a read of 0 bytes ends the chain. The "success" value is a string converted to
    ''' Boolean, so "True" raises ShowUpdate. A missing key, invalid JSON or text that is not a
    ''' Boolean throws, and the empty Catch swallows it. Handlers of ShowUpdate run on this callback
    ''' thread, not on the UI thread.
    ''' </summary>
    Private Sub ReadCallBack(asyncResult As IAsyncResult)
        Dim requestState = CType(asyncResult.AsyncState, RequestState)
        Dim responseStream As Stream = requestState.ResponseStream
        Dim read As Integer = responseStream.EndRead(asyncResult)
        If read > 0 Then
            Dim charBuffer As Char() = New [Char](1024) {}
            Dim count As Integer = requestState.StreamDecode.GetChars(requestState.BufferRead, 0, read, charBuffer, 0)
            Dim str As [String] = New [String](charBuffer, 0, count)
            requestState.RequestData.Append(str)
            Dim asynchronousResult As IAsyncResult = responseStream.BeginRead(requestState.BufferRead, 0, 1024, New AsyncCallback(AddressOf ReadCallBack), requestState)
            Return
        Else
            ' A body of 0 or 1 characters is not parsed, but the stream is still closed and the
            ' event signaled below.
            If requestState.RequestData.Length > 1 Then
                Dim stringContent As String
                stringContent = requestState.RequestData.ToString()
                Try
                    array = JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(stringContent)
                    If array IsNot Nothing AndAlso array("success") Then
                        RaiseEvent ShowUpdate()
                    End If
                Catch
                    'do nothing
                End Try
            End If
            responseStream.Close()
            allDone.Set()
        End If
    End Sub


    ''' <summary>
    ''' Opens Link only when it parses as an absolute http or https URI. A relative path or a file:
    ''' link does nothing.
    ''' </summary>
    Public Sub UpdateAccepted()
        Dim proc As Process = New Process
        Dim linkUri As Uri = Nothing
        If Uri.TryCreate(downloadForm.Link, UriKind.Absolute, linkUri) _
                AndAlso (linkUri.Scheme = Uri.UriSchemeHttp OrElse linkUri.Scheme = Uri.UriSchemeHttps) Then
            Process.Start(linkUri.AbsoluteUri)
        End If
    End Sub

    ''' <summary>
    ''' Meant to run after ShowUpdate has filled array. If array is Nothing, or lacks "link" or
    ''' "version", the indexers throw. The checkbox is saved whatever the answer, and array is
    ''' cleared at the end so the values are not reused.
    ''' </summary>
    Public Sub WriteUpdateFromFormApp()
        Dim language As String = "en"
        m_kernel.GetAppliactionLanguage(language)
        Dim currentVersion As String = "UNKNOWN"
        Dim productName As String = "UNKNOWN"

        If My.Application.OpenForms.Count > 0 Then
            currentVersion = My.Application.OpenForms(0).ProductVersion()
            productName = My.Application.OpenForms(0).ProductName().Replace("DALSATIX ", "").Replace(" ", "")
        End If


        downloadForm.Link = array("link")
        downloadForm.Version = array("version")
        downloadForm.Text = downloadForm.Text & " - " & downloadForm.Version

        downloadForm.DetailsLink = UpdateApiUrl() + "/" + productName + "/details?_locale=" + language
        Dim result As DialogResult
        ' This form owns the modal prompt, which blocks until Yes or a close.
        result = downloadForm.ShowDialog(Me)
        UpdateRegistryValue(downloadForm.cboxDontCheckUpdate.Checked)
        If result = vbYes Then
            UpdateAccepted()
        End If
        array.Clear()
    End Sub

    ''' <summary>
    ''' Ends the response, keeps its stream in the shared state, and starts the first 1024-byte
    ''' read. Any failure, such as a WebException from an error status, is swallowed, so no event is
    ''' raised and allDone is not set.
    ''' </summary>
    Private Sub RespCallback(ar As IAsyncResult)
        Try
            Dim requestState = CType(ar.AsyncState, RequestState)
            Dim request = requestState.Request
            Dim response As HttpWebResponse = CType(request.EndGetResponse(ar), HttpWebResponse)
            Dim responseStream As Stream = response.GetResponseStream()
            requestState.ResponseStream = responseStream
            Dim asynchronousResult As IAsyncResult = responseStream.BeginRead(requestState.BufferRead, 0, 1024, New AsyncCallback(AddressOf ReadCallBack), requestState)
        Catch
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Shows this form modally, with the embedded browser pointed at the product page for the
    ''' batch, version and locale.
    ''' </summary>
    Public Sub OpenBrowserUpdate()
        Dim language As String = "en"
        m_kernel.GetAppliactionLanguage(language)

        Dim batchNumber As String = m_licence.GetBatchNumber().ToString()
        Dim currentVersion As String = "UNKNOWN"
        Dim productName As String = "UNKNOWN"

        If My.Application.OpenForms.Count > 0 Then
            currentVersion = My.Application.OpenForms(0).ProductVersion()
            productName = My.Application.OpenForms(0).ProductName().Replace("DALSATIX ", "").Replace(" ", "")
        End If

        ' prepare url
        Dim uri = UpdateApiUrl() + "/" + productName _
                + "?batch=" + batchNumber _
                + "&currentVersion=" + currentVersion _
                + "&_locale=" + language
        UpdateServiceWebBrowser.Navigate(New Uri(uri))

        ' Read Dont check update registry
        Dim dontCheckUpdate As String = FormUpdateService.STRING_BOOLEAN_FALSE
        dontCheckUpdate = m_preference.GetSetting(FormUpdateService.STRING_DONT_CHECK_UPDATE_ON_STARTUP_REGISTRY, dontCheckUpdate)
        ' Only the exact text "True" checks the box, while CheckUpdate skips for any value other
        ' than "False".
        cboxDontCheckUpdate.Checked = dontCheckUpdate = STRING_BOOLEAN_TRUE

        Me.ShowDialog(m_parentWindow)
    End Sub

    ''' <summary>
    ''' Reads with an empty default, so a missing setting always counts as different and is written
    ''' the first time. Otherwise the setting is saved only when the text changes.
    ''' </summary>
    Private Sub UpdateRegistryValue(dontCheckUpdate As Boolean)
        Dim previous As String = ""
        previous = m_preference.GetSetting(STRING_DONT_CHECK_UPDATE_ON_STARTUP_REGISTRY, previous)
        Dim current As String = fromBooleanToString(dontCheckUpdate)
        If current <> previous Then
            m_preference.SaveSetting(STRING_DONT_CHECK_UPDATE_ON_STARTUP_REGISTRY, current)
        End If
    End Sub
    Private Function fromBooleanToString(ByRef bool As Boolean) As String
        fromBooleanToString = FormUpdateService.STRING_BOOLEAN_FALSE
        If bool Then
            fromBooleanToString = FormUpdateService.STRING_BOOLEAN_TRUE
        End If
    End Function

    ''' <summary>
    ''' Saves the checkbox on every close. Dispose is called here because a form shown with
    ''' ShowDialog is not disposed when it closes, which means this instance cannot be shown again.
    ''' </summary>
    Private Sub FormUpdateService_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        UpdateRegistryValue(cboxDontCheckUpdate.Checked)
        Dispose()
    End Sub
End Class
