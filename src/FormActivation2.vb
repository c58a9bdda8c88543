' Runs the licence activation dialog. The constructor picks the edition's resource strings, stores
' the licence and kernel, and immediately starts an asynchronous HTTP request to the activation
' server. Timer1 then polls: if the server answered and at least 2 seconds have passed, it opens
' the online registration form; after 15 seconds it falls back to the offline panel. There the
' user pastes an activation code, or saves an HTML page of links for activating from another
' computer. webResp is shared between the request callback, which fills it, and the timer, which
' reads and clears it.
Imports System.ComponentModel
Imports System.Text
Imports System.Net.WebClient
Imports System.IO
Imports System.Runtime.InteropServices

Public Class FormActivation2

    ''' <summary>
    ''' Returns milliseconds since system start, so differences between two calls give elapsed time
    ''' for the connection check.
    ''' </summary>
    Private Shared Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function

    ''' <summary>
    ''' Milliseconds the connection check may run before the offline path is taken; also the
    ''' progress bar's maximum.
    ''' </summary>
    Private Const CHK_TIMEOUT = 15000
    ''' <summary>
    ''' Minimum milliseconds the check panel stays visible, even when the server answers sooner.
    ''' </summary>
    Private Const SKIP_TIMEOUT = 2000

    ''' <summary>
    ''' Tick count taken when the request was started; Timer1_Tick measures elapsed time from it.
    ''' </summary>
    Private m_start As Integer = 0
    ''' <summary>
    ''' Chooses the demo branch in butSkip_Click and Timer1_Tick; llGetCode_LinkClicked resets it to
    ''' False before each check.
    ''' </summary>
    Private m_demoReg As Boolean = False
    Private m_lic As LMHypAppWRP10.CLMLicence

    Private lmkey As LMUtilCOM10.CLMKey = New LMUtilCOM10.CLMKey()

    Dim m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)
    ''' <summary>
    ''' Edition-specific strings (application name, purchase address), chosen in the constructor
    ''' from VBHelpers.g_isPro.
    ''' </summary>
    Dim m_ResMan2 As System.Resources.ResourceManager
    Dim BatchMin As Long = 0
    Dim BatchMax As Long = 9999
    Dim myRequest As System.Net.WebRequest = Nothing
    ''' <summary>
    ''' Text received from the activation server; non-empty means the connection worked. It is
    ''' written by CallBack and cleared by llGetCode_LinkClicked and CloseInternetCheck.
    ''' </summary>
    Dim webResp As String = ""
    Dim m_kernel As LMHypKernelWrp10.CLMKernel
    Dim szdiff As Size


    Public Sub New(ByVal lic As LMHypAppWRP10.CLMLicence, ByRef kern As LMHypKernelWrp10.CLMKernel)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim fi As FileInfo = New FileInfo(Application.ExecutablePath)

        If VBHelpers.g_isPro Then
            m_ResMan2 = New System.Resources.ResourceManager("DalriTia.webcreatorpro", Me.GetType().Assembly)
        Else
            m_ResMan2 = New System.Resources.ResourceManager("DalriTia.webcreator", Me.GetType().Assembly)
        End If

        m_lic = lic
        m_kernel = kern

        ' Breaks the licence code into lines of 78 characters; a 160-character code gets breaks
        ' after characters 78 and 156.
        Dim c As String = m_lic.GetCode()
        Dim c2 As String = ""
        Dim i As Integer

        For i = 1 To c.Length
            c2 = c2 & Mid(c, i, 1)
            If (i Mod 78 = 0) Then
                c2 = c2 & vbCrLf
            End If
        Next i

        Dim lang As String
        m_kernel.GetAppliactionLanguage(lang)
        ' Keeps only the first two letters, upper-cased; a value such as "en-US" becomes "EN".
        lang = UCase(Mid(lang, 1, 2))

        ' Add any initialization after the InitializeComponent() call.

        DoActivate()

        Dim pos1 As Object
        Dim pos2 As Object
        Dim res As Object
        ' Takes the executable's folder including its trailing separator. Example: "C:\App\x.exe"
        ' gives "C:\App\logo mobile small.jpg". Image.FromFile throws if that file is missing.
        pos1 = InStrRev(Application.ExecutablePath, System.IO.Path.DirectorySeparatorChar)
        res = Mid(Application.ExecutablePath, 1, pos1)
        pos2 = res + "logo mobile small.jpg"

        ' Only jQuery Mobile builds load the extra logo image.
        If (m_kernel.isjQueryMobileVersion()) Then
            PictureBox2.Image = Image.FromFile(pos2)
        End If
    End Sub

    Public Sub ResizeForSplash()
        Me.Close()
    End Sub

    Private Sub DoClose()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub DoActivate()
        llGetCode_LinkClicked(Nothing, Nothing)
        ResizeForContents(False)
    End Sub

    Public Sub ResizeForContents(ByVal force As Boolean)

        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Cleans the pasted code and accepts it only if the licence reports itself valid afterwards.
    ''' Example: the four marker lines plus "AB CD" on a wrapped line reduce to "ABCD".
    ''' </summary>
    Private Sub Finish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFinishGetCode.Click

        Dim sCode As String = txtActivationCode.Text

        sCode = Replace(sCode, "--- BEGIN DALSATIX ACTIVATION CODE ---", "")
        sCode = Replace(sCode, "--- END DALSATIX ACTIVATION CODE ---", "")
        sCode = Replace(sCode, "--- BEGIN DALSATIX CLIENT ID CODE ---", "")
        sCode = Replace(sCode, "--- END DALSATIX CLIENT ID CODE ---", "")

        sCode = Replace(sCode, vbCrLf, "")
        sCode = Replace(sCode, " ", "")

        Dim gIndNum As Long = -1

        ' A failing SetCode is not reported on its own; the IsValid check below decides which
        ' message appears.
        Try
            gIndNum = m_lic.SetCode(sCode)
        Catch ex As Exception
        End Try


        If (m_lic.IsValid(0) = 0) Then
            MsgBox(m_ResMan.GetString("RES_BAD_ACTIVATION_CODE"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_BAD_ACTIVATION_CODE_TITLE"))
            Exit Sub
        Else
            MsgBox(m_ResMan.GetString("RES_ACTIVATION_SUCCESS_MSG"), MsgBoxStyle.Information, m_ResMan.GetString("RES_SUCCESS"))
        End If

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub txtActivationCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtActivationCode.Enter
        ' Text starting with "(" is cleared when the box gets focus, so typing starts from an
        ' empty box.
        If txtActivationCode.Text.StartsWith("(") Then
            txtActivationCode.Text = ""
        End If
    End Sub

    Private Sub butPasteOffline_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles butPasteOffline.Click
        ' Clearing first makes the clipboard text replace the box contents instead of being
        ' inserted at the caret.
        txtActivationCode.Clear()
        txtActivationCode.Paste()
    End Sub

    Private Sub llBuy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim url As String = m_ResMan2.GetString("RES_BUYNOW")
        ' The licence's batch number is passed to the purchase page as the batch query parameter.
        url = url & "?batch=" & m_lic.GetBatchNumber()

        System.Diagnostics.Process.Start(url)
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread when the response arrives. If the request failed or was
    ''' aborted, it returns without touching webResp, so the timer eventually times out.
    ''' </summary>
    Private Sub CallBack(ByVal ar As System.IAsyncResult)

        If Not (ar.IsCompleted) Then
            Exit Sub
        End If
        ' The request itself was passed as the state object to BeginGetResponse.
        Dim request As System.Net.HttpWebRequest = ar.AsyncState
        Dim response As System.Net.HttpWebResponse

        Try
            response = request.EndGetResponse(ar)
        Catch

            Exit Sub

        End Try

        Dim count As Integer = 0
        ' Reads at most 512 characters; only the presence of text matters to Timer1_Tick.
        Dim iarr(512) As Char
        Dim td As System.IO.StreamReader = New System.IO.StreamReader(response.GetResponseStream(), System.Text.Encoding.Default)
        count = td.Read(iarr, 0, 512)
        td.Close()
        response.Close()


        If (Not request Is Nothing) Then
            request.Abort()
        End If

        Dim i As Integer
        For i = 0 To count - 1
            webResp = webResp & iarr(i)

        Next i

    End Sub

    ''' <summary>
    ''' Shows the check panel, resets the progress bar, aborts any earlier request and starts a new
    ''' one, then starts Timer1. If the request cannot even be created or started, it goes straight
    ''' to the offline panel.
    ''' </summary>
    Private Sub llGetCode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        panCheckCon.Visible = True
        panOffline.Visible = False

        ResizeForContents(False)
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = CHK_TIMEOUT
        ProgressBar1.Value = 0
        webResp = ""
        If (Not myRequest Is Nothing) Then
            myRequest.Abort()
            myRequest = Nothing
        End If

        Me.Invalidate()
        ' Forces a repaint so the check panel appears before the request is started.
        Me.Refresh()

        Try
            ' The ActivationUrl setting of the program's .config, when given, replaces the address.
            Dim activationUrl As String = System.Configuration.ConfigurationManager.AppSettings("ActivationUrl")
            If String.IsNullOrEmpty(activationUrl) Then activationUrl = "http://activation.vendor.example/secure/activation/lmzactivation.asp"
            myRequest = Net.HttpWebRequest.Create(activationUrl)
            ' The form's own 15-second limit in Timer1_Tick ends the wait before this 30-second
            ' value.
            myRequest.Timeout = 30000
            myRequest.BeginGetResponse(New AsyncCallback(AddressOf CallBack), myRequest)
        Catch

            CloseInternetCheck()

            panCheckCon.Visible = False
            panOffline.Visible = True
            Me.ResizeForContents(False)

            Exit Sub
        End Try

        m_demoReg = False
        m_start = GetTickCount()
        Timer1.[Start]()

    End Sub

    ''' <summary>
    ''' The activation form stays hidden while the demo registration form is modal, then closes with
    ''' OK whatever that form returns.
    ''' </summary>
    Private Sub llDemo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Dim d As System.Windows.Forms.Form
        d = New FormRegisterDemo(m_kernel, m_lic)

        Me.Visible = False

        d.ShowDialog(Me)

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs)
        m_kernel.Help(136)
    End Sub

    Private Sub butHelpEnterCode_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs)
    End Sub

    Private Sub butFinishNoInternet_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs)
        ' When the form is shown with ShowDialog, setting DialogResult closes it and returns
        ' Cancel to the caller.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub LinkLabel1_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub lblBrowser_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBrowser.LinkClicked
        ' Opens the web registration form in the browser with the licence code as the idmachine
        ' parameter.
        System.Diagnostics.Process.Start(m_ResMan.GetString("RES_REGFORM") & "?idmachine=" & m_lic.GetCode())
    End Sub



    ''' <summary>
    ''' Builds a small HTML page holding the purchase link (with batch number) and the registration
    ''' link (with licence code), so activation can be finished from a computer that has internet
    ''' access.
    ''' </summary>
    Private Sub lblOtherComp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOtherComp.LinkClicked

        MsgBox(m_ResMan.GetString("RES_ACTIVATION8"), MsgBoxStyle.Information, m_ResMan.GetString("RES_ACTIVATION9"))

        Dim sav As SaveFileDialog

        Dim i As Integer
        Dim url As String
        Dim htmlcode As String
        Dim fin As String

        url = m_ResMan2.GetString("RES_BUYNOW")
        url = url & "?batch=" & m_lic.GetBatchNumber()

        ' htmlcode starts as Nothing, which VB string concatenation treats as empty.
        htmlcode += "<html>" & vbCrLf
        htmlcode += "<title>" & m_ResMan.GetString("RES_ACTIVATION1") & "</title>" & vbCrLf
        htmlcode += "<body bgcolor=#E6EBF7>" & vbCrLf
        htmlcode += "<font size=5><u><center>" & m_ResMan.GetString("RES_ACTIVATION2") & "</center></u></font>" & vbCrLf
        htmlcode += "<br>" & vbCrLf
        ' XXAPPNAMEXX in the resource text is replaced by the edition's application name.
        htmlcode += Replace(m_ResMan.GetString("RES_ACTIVATION3"), "XXAPPNAMEXX", m_ResMan2.GetString("RES_APPNAME")) & vbCrLf
        htmlcode += "<br>" & vbCrLf
        htmlcode += "<br>" & vbCrLf
        fin = htmlcode & "<a href=" & url & ">" & m_ResMan.GetString("RES_ACTIVATION4") & "</a> " & m_ResMan.GetString("RES_ACTIVATION5") & "<br>" & vbCrLf
        htmlcode = fin
        htmlcode += "<br>" & vbCrLf
        fin = htmlcode & "<a href=" & m_ResMan.GetString("RES_REGFORM") & "?idmachine=" & m_lic.GetCode() & ">" & m_ResMan.GetString("RES_ACTIVATION4") & "</a> " & m_ResMan.GetString("RES_ACTIVATION6") & "<br>" & vbCrLf
        htmlcode = fin
        htmlcode += "<br>" & vbCrLf

        htmlcode += "<hr>" & vbCrLf

        htmlcode += "" & m_ResMan.GetString("RES_ACTIVATION7") & "<br>" & vbCrLf
        htmlcode += "<a href=http://www.vendor.example>DALSATIX</a>" & vbCrLf
        htmlcode += "</body>" & vbCrLf
        htmlcode += "</html>" & vbCrLf

        sav = New SaveFileDialog()
        sav.Title = m_ResMan.GetString("RES_ACTIVATION10")
        sav.InitialDirectory = "C:\"
        sav.RestoreDirectory = False
        sav.FileName = "DALSATIX Activation.html"
        sav.CheckFileExists = False
        sav.CheckPathExists = True
        sav.ValidateNames = True

        If (sav.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub


        Try
            i = FreeFile()

            ' Legacy file I/O: FreeFile supplies an unused file number, and Output mode overwrites
            ' an existing file.
            FileOpen(i, sav.FileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
            Print(i, htmlcode)
            FileClose(i)
        Catch
            FileClose(i)
            MsgBox(Replace(m_ResMan.GetString("RES_ACTIVATION11"), "XXFILENAMEXX", sav.FileName), MsgBoxStyle.Critical, m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End Try


        MsgBox(Replace(m_ResMan.GetString("RES_ACTIVATION12"), "XXFILENAMEXX", sav.FileName), MsgBoxStyle.Information, m_ResMan.GetString("RES_SUCCESS"))


    End Sub

    ''' <summary>
    ''' Ends the connection check. In the demo branch, a non-OK result from the demo-code form hides
    ''' both panels and shows this form again; otherwise the offline panel is shown.
    ''' </summary>
    Private Sub butSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSkip.Click

        CloseInternetCheck()

        If (m_demoReg) Then
            Dim d1 As FormDemoCode
            d1 = New FormDemoCode(m_kernel, m_lic)

            d1.ShowDialog(Me)
            If (d1.DialogResult <> Windows.Forms.DialogResult.OK) Then
                panCheckCon.Visible = False
                panOffline.Visible = False
                Me.Visible = True
                Me.ResizeForContents(False)
                Exit Sub
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            panCheckCon.Visible = False
            panOffline.Visible = True
            Me.ResizeForContents(False)
        End If


    End Sub

    Private Sub ButBackEnterCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButBackEnterCode.Click
        Me.Close()
    End Sub

    Private Sub butHelpDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Starts a BackgroundWorker whose DoWork handler runs on a thread-pool thread; the completion
    ''' handler does nothing, so the caller does not wait for the transfer.
    ''' </summary>
    Private Sub TransferDemoAccount()

        Dim bw As BackgroundWorker

        bw = New BackgroundWorker
        bw.WorkerSupportsCancellation = True
        AddHandler bw.DoWork, New DoWorkEventHandler(AddressOf Me.bw_DoWork)
        AddHandler bw.RunWorkerCompleted, New RunWorkerCompletedEventHandler(AddressOf bw_RunWorkerCompleted)
        bw.RunWorkerAsync()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Polls elapsed time and webResp. Example: an answer at 800 ms waits until 2000 ms before
    ''' registration opens; with no answer, the tick after 15000 ms calls butSkip_Click.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim diff As Integer = GetTickCount() - m_start

        Try
            ' Once diff passes 15000 the assignment exceeds Maximum and throws; the exception is
            ' swallowed so the timeout branch below still runs.
            ProgressBar1.Value = diff
        Catch

        End Try


        If (diff > CHK_TIMEOUT) Then
            butSkip_Click(Nothing, Nothing)
            Exit Sub
        End If

        If (webResp <> "") And (diff >= SKIP_TIMEOUT) Then
            ' Stops the timer first, so no further tick starts the registration forms a second
            ' time.
            CloseInternetCheck()

            ' internet OK
            Dim d1 As System.Windows.Forms.Form


            If (m_demoReg) Then
                d1 = New FormRegisterDemo(m_kernel, m_lic)
                Me.Visible = False
                d1.ShowDialog(Me)
            Else

                d1 = New FormRegister(m_kernel, m_lic)
                Me.Visible = False
                Dim res As DialogResult = d1.ShowDialog(Me)

                ' The demo account is transferred only after a confirmed registration.
                If (res = Windows.Forms.DialogResult.OK) Then
                    TransferDemoAccount()
                End If

            End If


            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If

        ' Lets queued window messages run between ticks.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Stops polling, shows a full progress bar, clears any response and aborts the pending
    ''' request, so a late answer cannot start registration.
    ''' </summary>
    Private Sub CloseInternetCheck()
        Timer1.[Stop]()

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = CHK_TIMEOUT
        ProgressBar1.Value = CHK_TIMEOUT
        webResp = ""
        If (Not myRequest Is Nothing) Then
            myRequest.Abort()
            myRequest = Nothing
        End If

        m_start = 0
        Timer1.[Stop]()

    End Sub

    Private Shared Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
    End Sub

End Class
