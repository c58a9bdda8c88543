' Builds palette preview bitmaps and handles the main window's commands that act on the active
' document: page switching and management, page dialogs, keyboard shortcuts, the element ribbon
' tab, the demo bar web view, announcements, updates and the recent-projects list. Nearly every
' handler reads ActiveMdiChild as a FormDocument and works through its m_kernel, so these handlers
' only act when a document window is active. The element ribbon tab relies on two shared fields:
' m_elementRibbonTab holds the tab currently inserted, and m_lastRibbonTabActive holds the tab to
' return to when it is removed. Events raised by formAnnouncement and formUpdateService may arrive
' off the UI thread and are passed to the UI thread with Invoke before any form is shown.
Imports System.Text

Imports System.IO
Imports System.Resources
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Threading
Imports WebKit

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a 32x32 swatch from the first four palette entries: entry 0 fills the left column x
    ''' 0..20, entry 1 fills the top right x 22..31 and y 0..20, entry 2 fills y 22..26 and entry 3
    ''' fills y 27..31. Column x 21 and row y 21 are never painted, so they stay transparent in the
    ''' new ARGB bitmap and act as separators. The caller owns the returned bitmap.
    ''' </summary>
    Public Function CreateImageFromPaletteStye32x32(ByVal ps As ClassPalettes.PaletteStyle) As Image

        Dim bmpImage = New Bitmap(32, 32, PixelFormat.Format32bppArgb)
        Dim gfx As Graphics = Graphics.FromImage(bmpImage)

        'backcolor top left rectangle
        Dim myBrush As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(0), ps.g(0), ps.b(0)))
        gfx.FillRectangle(myBrush, 0, 0, 21, 32)

        'backcolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(1), ps.g(1), ps.b(1)))
        gfx.FillRectangle(myBrush, 22, 0, 10, 21)

        'forecolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(2), ps.g(2), ps.b(2)))
        gfx.FillRectangle(myBrush, 22, 22, 10, 5)

        'linkcolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(3), ps.g(3), ps.b(3)))
        gfx.FillRectangle(myBrush, 22, 27, 10, 5)
        myBrush.Dispose() : gfx.Dispose()

        Return bmpImage

    End Function


    ''' <summary>
    ''' Uses the same layout as the 32x32 swatch, but each colour becomes a grey level weighted 0.3
    ''' red, 0.59 green and 0.11 blue. This is used as the disabled look of a palette.
    ''' </summary>
    Public Function CreateDisabledPaletteImage32x32(ByVal ps As ClassPalettes.PaletteStyle) As Image

        Dim bmpImage = New Bitmap(32, 32, PixelFormat.Format32bppArgb)
        Dim gfx As Graphics = Graphics.FromImage(bmpImage)

        'backcolor top left rectangle
        Dim col As Color
        Dim coeff As Integer
        ' The weighted sum is a Double and is rounded to an Integer on assignment; white
        ' (255,255,255) sums to about 255 and gives 255, and black gives 0, so the result stays in
        ' the 0..255 range that FromArgb accepts.
        coeff = ps.r(0) * 0.3 + ps.g(0) * 0.59 + ps.b(0) * 0.11
        col = Color.FromArgb(coeff, coeff, coeff)

        Dim gs As New System.Drawing.SolidBrush(col)
        gfx.FillRectangle(gs, 0, 0, 21, 32)

        'backcolor top right rectangle
        coeff = ps.r(1) * 0.3 + ps.g(1) * 0.59 + ps.b(1) * 0.11
        col = Color.FromArgb(coeff, coeff, coeff)

        gs.Dispose() : gs = New System.Drawing.SolidBrush(col)
        gfx.FillRectangle(gs, 22, 0, 10, 21)

        'forecolor top right rectangle
        coeff = ps.r(2) * 0.3 + ps.g(2) * 0.59 + ps.b(2) * 0.11
        col = Color.FromArgb(coeff, coeff, coeff)

        gs.Dispose() : gs = New System.Drawing.SolidBrush(col)
        gfx.FillRectangle(gs, 22, 22, 10, 5)

        'linkcolor top right rectangle
        coeff = ps.r(3) * 0.3 + ps.g(3) * 0.59 + ps.b(3) * 0.11
        col = Color.FromArgb(coeff, coeff, coeff)

        gs.Dispose() : gs = New System.Drawing.SolidBrush(col)
        gfx.FillRectangle(gs, 22, 27, 10, 5)
        gs.Dispose() : gfx.Dispose()

        Return bmpImage

    End Function

    ''' <summary>
    ''' Uses the 48x48 version of the swatch layout: left column x 0..31, right column x 33..47 with
    ''' entry 1 on y 0..31, entry 2 on y 33..39 and entry 3 on y 41..47. Rows 32 and 40 and column
    ''' 32 stay transparent as separators.
    ''' </summary>
    Public Function CreateImageFromPaletteStye48x48(ByVal ps As ClassPalettes.PaletteStyle) As Image

        Dim bmpImage = New Bitmap(48, 48, PixelFormat.Format32bppArgb)
        Dim gfx As Graphics = Graphics.FromImage(bmpImage)

        'backcolor top left rectangle
        Dim myBrush As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(0), ps.g(0), ps.b(0)))
        gfx.FillRectangle(myBrush, 0, 0, 32, 48)

        'backcolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(1), ps.g(1), ps.b(1)))
        gfx.FillRectangle(myBrush, 33, 0, 15, 32)

        'forecolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(2), ps.g(2), ps.b(2)))
        gfx.FillRectangle(myBrush, 33, 33, 15, 7)

        'linkcolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(3), ps.g(3), ps.b(3)))
        gfx.FillRectangle(myBrush, 33, 41, 15, 7)
        myBrush.Dispose() : gfx.Dispose()

        Return bmpImage

    End Function

    ''' <summary>
    ''' Uses the 100x100 version of the swatch layout: left x 0..65, right x 67..97, entry 1 on y
    ''' 0..65, entry 2 on y 67..81 and entry 3 on y 85..99. Columns 98 and 99 and the unpainted gaps
    ''' stay transparent.
    ''' </summary>
    Public Function CreateImageFromPaletteStye100x100(ByVal ps As ClassPalettes.PaletteStyle) As Image

        Dim bmpImage = New Bitmap(100, 100, PixelFormat.Format32bppArgb)
        Dim gfx As Graphics = Graphics.FromImage(bmpImage)

        'backcolor top left rectangle
        Dim myBrush As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(0), ps.g(0), ps.b(0)))
        gfx.FillRectangle(myBrush, 0, 0, 66, 100)

        'backcolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(1), ps.g(1), ps.b(1)))
        gfx.FillRectangle(myBrush, 67, 0, 31, 66)

        'forecolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(2), ps.g(2), ps.b(2)))
        gfx.FillRectangle(myBrush, 67, 67, 31, 15)

        'linkcolor top right rectangle
        myBrush.Dispose() : myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(ps.r(3), ps.g(3), ps.b(3)))
        gfx.FillRectangle(myBrush, 67, 85, 31, 15)
        myBrush.Dispose() : gfx.Dispose()

        Return bmpImage

    End Function


    Private Sub ButModifyPaletteColors_Click(sender As Object, e As EventArgs) Handles ButModifyPaletteColors.Click
        ' DirectCast of Nothing gives Nothing, so with no document open this exits at the next
        ' line.
        Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
        If clickedForm Is Nothing Then Exit Sub

        Dim formP As New FormPalettes(Me, clickedForm.m_kernel, Me.m_FormBarListElements)
        formP.ShowDialog(Me)

        ' The ribbon palette gallery is rebuilt only when the dialog is confirmed. Cancelling
        ' leaves the ribbon as it was.
        If formP.DialogResult = Windows.Forms.DialogResult.OK Then
            'this will enable the new palette
            UpdateRibPalette()
        End If
    End Sub

    ''' <summary>
    ''' Loads newPage into the active document after the kernel's save prompt. Before loading, it
    ''' clears the selection, the loaded file, the object tree and the element list. If the load
    ''' throws, it calls itself with the previous page to reload it. Afterwards it refreshes the
    ''' page lists, selects the page object, reattaches the object tree and shows any load log the
    ''' load produced.
    ''' </summary>
    Public Sub SwitchToPage(ByVal newPage As String)
        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
        Dim kernel As LMHypKernelWrp10.CLMKernel = clickedForm.m_kernel
        Dim curPage As String = clickedForm.m_kernel.GetCurrentPageFilename()
        If curPage = newPage Then Exit Sub

        ' A result of 0 means the user cancelled the save prompt, so nothing has been cleared yet
        ' and the current page stays loaded.
        Dim issave = kernel.IsSave()
        If issave = 0 Then
            'have cancel the saving
            Exit Sub
        End If

        If File.Exists(newPage) = False Then
            MsgBox(m_ResManString.GetString("RES_PAGE_NOT_FOUND"), MsgBoxStyle.Exclamation, m_ResManString.GetString("RES_WARNING"))
            Exit Sub
        End If

        ' The old page's selection, object tree and element state are torn down here, before
        ' LoadFile, so none of it is left pointing at objects of the page being replaced.
        kernel.UnSelectAll()
        kernel.ClearLoadedFile()
        m_FormBarListElements.UcObjectTree1.ClearAll()
        m_UcElement.CleanObjectsNotManageTabelems()

        Dim logFilename As String = clickedForm.m_project.Filename
        ' The log sits beside the project file, e.g. C:\Sites\a.wcp gives C:\Sites\WC7LOAD.LOG.
        ' The old log is deleted first so any log found after loading was written by this load.
        logFilename = Path.Combine(Path.GetDirectoryName(logFilename), "WC7LOAD.LOG")
        If File.Exists(logFilename) Then
            File.Delete(logFilename)
        End If

        Try
            clickedForm.m_document.LoadFile(newPage)
        Catch
            ' This reloads curPage, which differs from newPage, so the same-page check does not
            ' stop it. The original page is restored instead of leaving the document empty.
            SwitchToPage(curPage)
            Exit Sub
        End Try

        clickedForm.UpdateListPages()
        UpdateRibPages()

        ' Selecting the object named "Page" makes the page itself the current selection once the
        ' new file is loaded.
        Dim infoRequest(0) As String
        infoRequest(0) = "Page"
        kernel.SetListNameSelect(infoRequest)

        ' The tree was cleared before the load, so it is bound again to the kernel and this form
        ' to show the new page's objects.
        m_FormBarListElements.UcObjectTree1.SetKernel(kernel)
        m_FormBarListElements.UcObjectTree1.SetFormApp(Me)

        If File.Exists(logFilename) Then
            Dim formLoadLog As FormLoadLog = New FormLoadLog(newPage, logFilename)
            formLoadLog.TopLevel = True
            formLoadLog.ShowDialog(Me)
        End If
    End Sub

    Private Sub ButtonManagePage_Click(sender As Object, e As EventArgs) Handles ButtonManagePage.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
        Dim kernel As LMHypKernelWrp10.CLMKernel = clickedForm.m_kernel

        Dim formP As New FormPages2(Me, kernel)
        formP.ShowDialog(Me)

        ' Page lists and ribbons are refreshed whatever the dialog result, because FormPages2 may
        ' have changed pages before it closed.
        clickedForm.UpdateListPages()
        UpdateRibPages()
        UpdateProjectRibbon()
    End Sub




    'commands for aplication
    Sub CreateAppCommands()
        ' Routes the application Undo, Save and Browser1 (the quick access browsers) commands to the
        ' ribbon handlers.
        AddHandler ApplicationCommands.Undo.Executed, AddressOf ribHomeUndo_Click
        AddHandler ApplicationCommands.Save.Executed, AddressOf ribFileSave_Click
        AddHandler ApplicationCommands.Browser1.Executed, AddressOf ribBrowser_Click
    End Sub


    Private Sub ButPassword_Click(sender As Object, e As EventArgs) Handles ButPassword.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
        Dim kernel As LMHypKernelWrp10.CLMKernel = clickedForm.m_kernel

        Dim page As LMHypPageWRP10.CLMPage
        ' Looks up the page object by the kernel's page object name. The dialog receives that
        ' object, so its edits act on the loaded page.
        kernel.GetObjectFromName(kernel.GetPageObjectName(), page)
        Dim form As New LMWebCreatorPageRes10.FormPassword(page)
        form.ShowDialog(Me)
    End Sub


    Private Sub ButDeviceDetection_Click(sender As Object, e As EventArgs) Handles ButDeviceDetection.Click, ButDeviceDetection2.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
        Dim kernel As LMHypKernelWrp10.CLMKernel = clickedForm.m_kernel

        ' In the jQuery Mobile version this button shows purchase information instead of the
        ' device detection dialog. It does so only for en, fr, nl and de interfaces; other
        ' languages do nothing.
        If (kernel.isjQueryMobileVersion()) Then

            ' Only the first two characters of m_lang are used, so m_lang must hold at least two
            ' characters or Substring throws.
            Dim loclang = m_lang.Substring(0, 2)
            Dim isBuyNowInLang As Boolean = False
            Select Case loclang
                Case "en", "fr", "nl", "de"
                    isBuyNowInLang = True
            End Select

            If isBuyNowInLang Then
                Dim buyNowUrl As String = m_ResManApp.GetString("RES_BUYNOW_WC")
                ' The language code and licence batch number are appended as query parameters,
                ' e.g. lang=de and batch=<batch>.
                buyNowUrl = buyNowUrl & "?lang=" & loclang & "&batch=" & m_licence.GetBatchNumber()
                Dim aboutForm As New LMFTP.FormMobileInfo(m_ResManString.GetString("RES_URLUPDATES"), buyNowUrl)
                aboutForm.ShowDialog()
            End If
        Else
            Dim page As LMHypPageWRP10.CLMPage
            kernel.GetObjectFromName(kernel.GetPageObjectName(), page)
            Dim form As New LMWebCreatorPageRes10.FormMediumDetection(page)
            form.ShowDialog(Me)
        End If
    End Sub

    Private Sub ButPageProperties_Click(sender As Object, e As EventArgs) Handles ButPageProperties.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
        clickedForm.ShowPageProperties()
    End Sub


    Private Sub ribSelectLink_Click(sender As Object, e As EventArgs) Handles ribHomeLink.Click, ribSelectLink.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
        ' Passes Nothing for both arguments, so the document's link handler must not depend on
        ' sender or e.
        clickedForm.MenuItemLink_Click(Nothing, Nothing)

    End Sub

    Private Sub ribToolsToggleNavbar_PressedChanged(sender As Object, e As EventArgs) Handles ribToolsToggleNavbar.PressedChanged
        ' The panel always follows the button. The preference is written only once m_initialise is
        ' set, so a change made while the state is being restored is not saved.
        Panel3.Visible = ribToolsToggleNavbar.Pressed
        If Not m_initialise Then Return
        m_preference.SaveSetting("NavBarVisible", ribToolsToggleNavbar.Pressed.ToString())
    End Sub

    Private Sub ribFormApp_MinimizedChanged(sender As Object, e As EventArgs) Handles ribFormApp.MinimizedChanged
        m_preference.SaveSetting("AutoHideRibbon", ribFormApp.Minimized.ToString())
    End Sub

    ''' <summary>
    ''' Routes keys from the document to ribbon commands, but only when the ribbon button for that
    ''' command is enabled, so the shortcuts follow the same availability rules as the ribbon.
    ''' </summary>
    Public Sub GLOBAL_PreviewKeyDown(e As PreviewKeyDownEventArgs)
        Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
        If clickedForm Is Nothing Then Return

        Dim kernel As LMHypKernelWrp10.CLMKernel = clickedForm.m_kernel
        If kernel Is Nothing Then Return

        ' When exactly one object is selected and it uses the text toolbar, the method returns
        ' before any key is handled, so Delete, Escape and Ctrl shortcuts reach text editing
        ' instead of acting on objects.
        If (kernel.GetNSelect() = 1) Then
            Dim infoRequest() As String
            kernel.GetListNameSelect(infoRequest)
            Dim obj As LMHypKernelWrp10.CLMObject
            kernel.GetObjectFromName(infoRequest(0), obj)

            If obj IsNot Nothing Then
                If obj.NeedTextToolbar = True Then Return
            End If
        End If

        If e.KeyCode = Keys.Delete Then
            If ribSelectDelete.Enabled Then
                ribHomeDelete_Click(Nothing, Nothing)
            End If
            Return
        End If

        If e.KeyCode = Keys.Escape Then
            ' While the backstage view is open, Escape is left to it and is not sent to the
            ' kernel.
            If BackstageView1.Visible Then
                Return
            End If

            Dim clickedFormD As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
            If clickedFormD Is Nothing Then Return
            If clickedFormD.m_kernel Is Nothing Then Return

            ' The capture state is read before sending Escape (key code 27), because the key press
            ' may end the capture. If a capture was active, the first Escape only cancels it;
            ' otherwise the selection is also cleared.
            Dim iscapture As Boolean = (clickedFormD.m_kernel.IsCapture() <> 0)
            clickedFormD.m_kernel.KeyPress(27)
            If iscapture = False Then
                clickedFormD.m_kernel.UnSelectAll()
            End If
            Return
        End If


        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    If ribHomeCopy.Enabled Then ribHomeCopy_Click(Nothing, Nothing)
                Case Keys.X
                    If ribHomeCut.Enabled Then ribHomeCut_Click(Nothing, Nothing)
                Case Keys.V
                    If ribHomePaste.Enabled Then ribHomePaste_Click(Nothing, Nothing)
                Case Keys.A
                    If ribHomeSelectAll.Enabled Then ribHomeSelectAll_Click(Nothing, Nothing)
                Case Keys.Z
                    If ribHomeUndo.Enabled Then ribHomeUndo_Click(Nothing, Nothing)
            End Select
        End If
    End Sub


    Private Sub ribToolsWebElixir_Click(sender As Object, e As EventArgs) Handles ribToolsWebElixir.Click
        Dim url As Object = "http://www.vendor.example/secure/webelixir.asp"
        Dim process As New System.Diagnostics.Process()
        ' Passes the address to Process.Start, which opens it with the shell's default handler for
        ' web addresses.
        process.Start(url)
    End Sub

    Private Sub Panel6_SizeChanged(sender As Object, e As EventArgs) Handles Panel6.SizeChanged
        If m_webView Is Nothing Then Exit Sub
        m_webView.m_Width = Panel6.Height + 5
        m_webView.m_Width = Panel6.Width
        ' Pushes the panel size into m_webView, then calls its resize routine so the browser is
        ' laid out again.
        m_webView.WebKitBrowser_Resize()
    End Sub


    'force to navigate demobar when user is asking to navigate advert
    Private Sub m_webView_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles m_webView.Navigated

        ' Any navigation that loaded a page with a title is redirected to the local demo bar page.
        If m_webView.DocumentTitle <> "" Then
            m_webView.Navigate(GetDemoBarURL())
        End If

    End Sub

    Private Function GetDemoBarURL() As String


        Dim language = m_lang.Substring(0, 2)
        Dim demoBarURL As String = m_apppath & "DemoBar/demobar-" & language & ".html"

        Dim daysleftparam As String
        daysleftparam = "?daysleft=" & m_licence.GetDaysLeft().ToString()

        Dim uri1 As New Uri(demoBarURL)

        demoBarURL = uri1.AbsoluteUri

        demoBarURL = demoBarURL & daysleftparam

        Return demoBarURL

    End Function

    ''' <summary>
    ''' Every navigation is cancelled. Links in the demo bar are treated as commands named by the
    ''' URL fragment: most open an external page, and #CLOSE hides the panel. Unknown fragments do
    ''' nothing.
    ''' </summary>
    Private Sub m_webView_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles m_webView.Navigating
        e.Cancel = True


        Dim language = m_lang.Substring(0, 2)

        ' External product pages use only "en" or "fr". Any language other than French falls back
        ' to English, while #ALLPRODUCTS uses the full two-letter code.
        Dim shortLang = "en"
        If language = "fr" Then
            shortLang = "fr"
        End If

        Select Case e.Url.Fragment
            Case "#WHYWC"
                Dim advertSourceProductUrl As String
                If m_bidonkernel.isjQueryMobileVersion() Then
                    advertSourceProductUrl = "http://www.vendor.example/" & shortLang & "/top10-mc"
                Else
                    advertSourceProductUrl = "http://www.vendor.example/" & shortLang & "/top10"
                End If
                VBHelpers.FireURL(advertSourceProductUrl)
            Case "#ALLPRODUCTS"
                Dim allProductUrl = "http://www.vendor.example/" & language
                VBHelpers.FireURL(allProductUrl)
            Case "#FAQ"
                Dim faqUrl As String
                If m_bidonkernel.isjQueryMobileVersion() Then
                    faqUrl = "http://www.vendor.example/" & shortLang & "/faq-mc"
                Else
                    faqUrl = "http://www.vendor.example/" & shortLang & "/faq"
                End If
                VBHelpers.FireURL(faqUrl)
            Case "#BUYNOW"

                Dim buyNowUrl As String = m_ResManApp.GetString("RES_BUYNOW")
                ' The batch parameter uses "&" if the resource URL already has a query and "?"
                ' otherwise. The country code can then always use "&", because a query exists at
                ' that point.
                buyNowUrl &= If(buyNowUrl.Contains("?"), "&", "?") & "batch=" & m_licence.GetBatchNumber()

                Dim countrycode = "us"
                If m_lang.Substring(0, 2) = "fr" Then countrycode = "fr"
                buyNowUrl &= "&countrycode=" & countrycode

                VBHelpers.FireURL(buyNowUrl)
            Case "#CLOSE"
                Panel6.Visible = False
        End Select
    End Sub


    ''' <summary>
    ''' Replaces the element-specific ribbon tab with the one provided for objectName and makes it
    ''' current at index 1. It first restores the last normal tab if the old element tab was
    ''' showing. Any exception is swallowed, so a failing manage object leaves the ribbon without an
    ''' element tab.
    ''' </summary>
    Public Sub displayElementRibbonTab(objectName As String)

        Try
            Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
            If clickedForm Is Nothing OrElse clickedForm.m_kernel Is Nothing OrElse clickedForm.m_kernel.isjQueryMobileVersion() = True Then
                Exit Sub
            End If

            'remove old ribbon tab page
            If m_elementRibbonTab IsNot Nothing Then
                ' The current tab is moved away before the element tab is removed, so the ribbon
                ' is not left on a page that no longer exists.
                If (m_lastRibbonTabActive IsNot Nothing) AndAlso (ribFormApp.CurrentTabPage Is m_elementRibbonTab) Then
                    ribFormApp.CurrentTabPage = m_lastRibbonTabActive
                End If
                ribFormApp.TabPages.Remove(m_elementRibbonTab)
                m_elementRibbonTab = Nothing
            End If

            'get new ribbon tab page
            Dim clmapp As KernelManageObject.CLMManageObject = Nothing
            clmapp = clickedForm.m_kernelmanage.GetManageObjectFromName(clickedForm.m_kernel, objectName)

            If clmapp IsNot Nothing Then
                m_elementRibbonTab = clmapp.getRibbonElementTab()
                If m_elementRibbonTab IsNot Nothing Then
                    If ribFormApp.CurrentTabPage IsNot m_elementRibbonTab Then
                        ' The tab the user was on is remembered only when it is not the element
                        ' tab. That tab becomes the return target the next time the element tab is
                        ' removed.
                        m_lastRibbonTabActive = ribFormApp.CurrentTabPage
                    End If
                    Dim positionNewTab As Integer = 1
                    ribFormApp.TabPages.Insert(positionNewTab, m_elementRibbonTab)
                    ribFormApp.CurrentTabPage = ribFormApp.TabPages.Item(positionNewTab)
                    ' The field is read back from CurrentTabPage after insertion, so it refers to
                    ' the page the ribbon actually holds at index 1.
                    m_elementRibbonTab = ribFormApp.CurrentTabPage
                End If
            End If

        Catch
        End Try
    End Sub

    Private Sub ribFormApp_TabIndexChanged(sender As Object, e As EventArgs) Handles ribFormApp.TabIndexChanged
        Try
            Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
            If clickedForm Is Nothing OrElse clickedForm.m_kernel Is Nothing OrElse clickedForm.m_kernel.isjQueryMobileVersion() = True Then
                Exit Sub
            End If

            ' Records the newly current tab as the return target, unless the element tab is
            ' current and a target is already recorded. Or evaluates both sides, and both are
            ' plain comparisons.
            If (m_lastRibbonTabActive Is Nothing) Or (ribFormApp.CurrentTabPage IsNot m_elementRibbonTab) Then
                m_lastRibbonTabActive = ribFormApp.CurrentTabPage
            End If
        Catch
        End Try

    End Sub

    Private Sub ribWebMinfy_Click(sender As Object, e As EventArgs) Handles ribWebMinify.Click
        Try
            Dim clickedForm As FormDocument = DirectCast(Me.ActiveMdiChild, FormDocument)
            ' A missing document or kernel throws inside the Try and is swallowed, so the command
            ' then does nothing.
            Dim formMinify As New FormMinifyResources(clickedForm.m_kernel)
            formMinify.StartMinify()
        Catch
        End Try
    End Sub

    Private Sub ShowAnnouncement() Handles formAnnouncement.ShowAnnouncement
        ' The link is saved and the startup suppression flag is reset before display, so a new
        ' announcement is shown again at the next start even if it was hidden before.
        Dim newAnnouncement As Boolean = CBool(formAnnouncement.m_announcement("newAnnouncement"))
        If newAnnouncement Then
            Dim linkUrl As String = CStr(formAnnouncement.m_announcement("linkUrl"))
            m_preference.SaveSetting("AnnouncementUrlLink", linkUrl)
            m_preference.SaveSetting("DontShowAnnouncementOnStartup", "False")
            ' The event may be raised from a worker thread. The form is shown on the UI thread
            ' through Invoke, which waits until the dialog has closed.
            If Me.InvokeRequired = True Then
                Dim d As New DisplayAnnouncementDelegate(AddressOf DisplayAnnouncement)
                Me.Invoke(d, New Object() {linkUrl})
            Else
                DisplayAnnouncement(linkUrl)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a previously stored announcement, marshalled the same way as a new one, without
    ''' changing any preferences.
    ''' </summary>
    Private Sub ShowOldAnnouncement(ByRef linkUrl As String) Handles formAnnouncement.ShowOldAnnouncement
        If Me.InvokeRequired = True Then
            Dim d As New DisplayAnnouncementDelegate(AddressOf DisplayAnnouncement)
            Me.Invoke(d, New Object() {linkUrl})
        Else
            DisplayAnnouncement(linkUrl)
        End If
    End Sub

    ''' <summary>
    ''' Navigates the announcement browser before showing it modally. Any failure is ignored, so a
    ''' bad link only means no dialog.
    ''' </summary>
    Sub DisplayAnnouncement(ByRef linkUrl As String)
        Try
            formAnnouncement.WebBrowser1.Navigate(linkUrl)
            formAnnouncement.ShowDialog(Me)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Marshals the update notice to the UI thread the same way as announcements, then lets the
    ''' update service write its result.
    ''' </summary>
    Private Sub ShowUpdate() Handles formUpdateService.ShowUpdate
        If Me.InvokeRequired = True Then
            Dim d As New DisplayUpdateDelegate(AddressOf DisplayUpdate)
            Me.Invoke(d)
        Else
            DisplayUpdate()
        End If
    End Sub

    Sub DisplayUpdate()
        Try
            formUpdateService.WriteUpdateFromFormApp()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the recent-projects list from the preference history. Each existing project becomes
    ''' a 255x255 rounded card with its thumbnail, and entries whose file is gone are removed from
    ''' the history.
    ''' </summary>
    Private Sub UpdateListViewRecent()
        Dim exeFile As System.IO.FileInfo = New System.IO.FileInfo(Application.ExecutablePath)
        Dim path_app As String = exeFile.Directory.FullName & "\"

        Me.ListViewRecent.Items.Clear()

        'to prevent lock ressources, release them manually
        Me.ImageListRecent.Images.Clear()

        Dim rectBmp As Rectangle

        Me.ListViewRecent.BeginUpdate()
        Dim projectFilename As String
        Dim cpt As Integer = 0
        Dim nohistfound As Boolean = False
        ' cpt advances only for files that exist. Removing a missing entry moves the next history
        ' file into the same index, so the loop reads it without skipping any entry. The count is
        ' read again on each pass as it shrinks.
        While cpt < Me.m_preference.GetNbHistoryFiles()
            projectFilename = Me.m_preference.GetHistoryFile(cpt)

            Dim fileProject As System.IO.FileInfo = New System.IO.FileInfo(projectFilename)

            If File.Exists(projectFilename) = False Then
                Me.m_preference.RemoveHistoryFile(projectFilename)
                nohistfound = True
            Else
                Dim bmp As LMUtilRes10.CBmp
                Try
                    Dim thumbnailFilename As String = GetThumbnailFilename(projectFilename)
                    ' An empty thumbnail name, or any exception while loading, falls back to the
                    ' bundled notfound.bmp so every card has an image.
                    If thumbnailFilename <> "" Then
                        bmp = New LMUtilRes10.CBmp(thumbnailFilename)
                    Else
                        bmp = New LMUtilRes10.CBmp(path_app & "Lib\Materials\Projects\notfound.bmp")
                    End If
                Catch ex As Exception
                    bmp = New LMUtilRes10.CBmp(path_app & "Lib\Materials\Projects\notfound.bmp")
                End Try

                Dim winProjectImg As Bitmap
                winProjectImg = New Bitmap(255, 255, PixelFormat.Format32bppArgb)
                ' Fits the thumbnail into 235x235. It is drawn offset by 10 pixels, leaving a
                ' 10-pixel margin inside the 255-pixel card.
                bmp.GetBmpBestFitRect(235, 235, rectBmp)

                Dim g As Graphics = Graphics.FromImage(winProjectImg)
                Dim grPath As New GraphicsPath()
                ' The rounded path spans 0..254, so the outline pen stays inside the 255x255
                ' bitmap.
                AddRoundRect(grPath, 0, 0, 254, 254, 15)
                Using fillBrush As New SolidBrush(Color.FromArgb(239, 246, 253)), framePen As New Pen(Color.FromArgb(139, 160, 188))
                    g.FillPath(fillBrush, grPath)
                    g.DrawPath(framePen, grPath)
                End Using

                Try
                    If bmp.Active Then
                        bmp.Draw(g, rectBmp.X + 10, rectBmp.Y + 10, rectBmp.Width, rectBmp.Height)
                    End If
                Catch
                End Try
                g.Dispose()
                grPath.Dispose()


                Me.ImageListRecent.Images.Add(winProjectImg)

                ' Shows the file name without its extension, e.g. Site.wcp becomes Site. The full
                ' path is kept in the tooltip and in Tag.
                Dim item As ListViewItem = Me.ListViewRecent.Items.Add(fileProject.Name.Substring(0, fileProject.Name.Length - fileProject.Extension.Length))
                item.ToolTipText = fileProject.FullName
                item.Tag = projectFilename
                ' The image just added is the last one in the list, so Count - 1 ties the item to
                ' its own card.
                item.ImageIndex = Me.ImageListRecent.Images.Count - 1
                cpt += 1
            End If
        End While

        Me.ListViewRecent.EndUpdate()

        ' The history is saved once after the loop, and only if at least one missing entry was
        ' removed.
        If nohistfound Then
            Me.m_preference.Save()
        End If

        ' Selects the first project when there is one, then updates the open-project button to
        ' match the list.
        If Me.ListViewRecent.Items.Count > 0 Then
            Me.ListViewRecent.Items(0).Selected = True
        End If

        CheckOpenProjectButtonState()
    End Sub

End Class
