' Drives one document window of the page editor: it loads a project and its first or named page
' into the kernel, switches between the edit tab and a browser preview tab, and turns context-menu
' commands into kernel calls that add, reorder, cut, copy, delete or undo objects. The kernel
' (m_kernel), project (m_project) and page document (m_document) are shared by these methods, and
' after each change the object tree and property panels of the parent application (m_formapp) are
' refreshed. FormDocument_Load must run first, since it sets m_formapp and the m_initialise flag
' the tab handler checks. CleanAll tears the three shared references down and sets them to
' Nothing, and the focus handlers test for that.
Imports System.Text
Imports System.IO
Imports KernManage.CKernelManage
Imports KernelManageObject
Imports LMHypAppWRP10
Imports LMHypKernelWrp10
Imports LMImg.OBJImg
Imports LMImg
Imports LMFlv
Imports LMSnd
Imports LMUtilRes10
Imports LMAccordion
Imports LMFTP
Imports LMTabCtl
Imports LMPanel
Imports LMTXT
Imports LMFFIELD
Imports LMDiaporama
Imports LMInput
Imports LMIOS8Case
Imports LMIOS8Switch
Imports LMLayerColor
Imports XmlForm
Imports LMImportImg
Imports LMImportSnd
Imports LMDockManager
Imports LMWebCreatorKernelRes10
Imports LMFTPHttp
Imports LMSimpleMenu

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Docks the pages and blocks panels as tabs in the same right-hand window as the element list.
    ''' The other MDI children are disabled while the dock manager rearranges and are enabled again
    ''' afterwards.
    ''' </summary>
    Public Sub ManageToolbars()
        'Activation du formulaire actif
        On Error Resume Next
        Dim i As Object
        For i = 0 To m_formapp.MdiChildren.Length - 1
            If (m_formapp.ActiveMdiChild IsNot m_formapp.MdiChildren(i)) Then
                m_formapp.MdiChildren(i).Enabled = False
            End If
        Next

        'Delegate showing the window to the dock manager
        m_formapp.m_wc = m_formapp.m_manager.AddContentWithState(m_formapp.m_clistelements, Crownwood.Magic.Docking.State.DockRight)
        m_formapp.m_manager.AddContentToWindowContent(m_formapp.m_ctpages, m_formapp.m_wc)
        m_formapp.m_manager.ShowContent(m_formapp.m_ctpages)

        ' In jQuery Mobile mode the view combo is hidden and the blocks panel is not docked at
        ' all.
        If (m_kernel.isjQueryMobileVersion()) Then
            m_formapp.m_FormBarListElements.cboView.Visible = False
        Else
            m_formapp.m_manager.AddContentToWindowContent(m_formapp.m_cblocs, m_formapp.m_wc)
            m_formapp.m_manager.ShowContent(m_formapp.m_cblocs)
        End If
        m_formapp.m_manager.ShowContent(m_formapp.m_clistelements)

        For i = 0 To m_formapp.MdiChildren.Length - 1
            If (m_formapp.ActiveMdiChild IsNot m_formapp.MdiChildren(i)) Then
                m_formapp.MdiChildren(i).Enabled = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the preview file name by putting a marker before the extension. For example,
    ''' "C:\Site\index.html" becomes "C:\Site\index~PREVIEW~FILE~.html".
    ''' </summary>
    Private Function GetPreviewFileName(ByVal fileName As String) As String
        Dim extStartIndex As Integer

        Dim previewFileName As String = fileName

        ' The name must contain a dot. With no dot LastIndexOf gives -1 and Remove throws.
        extStartIndex = fileName.LastIndexOf(".")
        ' The dot at extStartIndex is removed and the marker is inserted there with the dot on its
        ' end, so the original extension is kept.
        previewFileName = fileName.Remove(extStartIndex, 1).Insert(extStartIndex, "~PREVIEW~FILE~.")

        Return previewFileName
    End Function

    ''' <summary>
    ''' Callers pass the preview name, but only its folder is used. Every file in that folder whose
    ''' name contains the preview marker is deleted, whichever page it belongs to.
    ''' </summary>
    Private Sub DeletePreviewFiles(ByVal fileName As String)
        Dim extStartIndex As Integer
        Dim previewFile As String
        Dim filewithoutExt As String
        Dim pathOnly As Object

        extStartIndex = fileName.LastIndexOf(".")
        filewithoutExt = fileName.Substring(0, extStartIndex) & "*"
        pathOnly = Path.GetDirectoryName(fileName)

        If Directory.Exists(pathOnly) Then
            For Each previewFile In Directory.GetFiles(pathOnly, "*~PREVIEW~FILE~*")
                File.Delete(previewFile)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Acts only while the preview tab is shown. The first navigation after the preview opens
    ''' records its URL, and any later navigation back to that URL is sent to the preview file of
    ''' WebPage.
    ''' </summary>
    Private Sub AxWebBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles AxWebBrowser.Navigating
        If (TabControl1.TabPages(TabControl1.SelectedIndex) IsNot tabIE) Then Return

        ' The preview tab clears WebPageInURL before navigating, so this branch catches the first
        ' navigation. Mid keeps every character but the last one of the URI.
        If WebPageInURL = "" Then
            WebPageInURL = Mid(e.Url.AbsoluteUri, 1, e.Url.AbsoluteUri.Length - 1)
        ElseIf (e.Url.AbsoluteUri = WebPageInURL) Then
            AxWebBrowser.Navigate(GetPreviewFileName(WebPage))
        End If
    End Sub

    ''' <summary>
    ''' True enables the main panel, the ribbon and every docked content, and False disables them.
    ''' The tab handler passes True for the edit tab and False for the preview tab.
    ''' </summary>
    Private Sub EnableControlsForPreviewMode(ByVal isPreviewMode As Boolean)
        m_formapp.Panel3.Enabled = isPreviewMode
        m_formapp.ribFormApp.Enabled = isPreviewMode

        Dim content As Crownwood.Magic.Docking.Content
        For Each content In m_formapp.m_manager.Contents
            content.Control.Enabled = isPreviewMode
        Next

        ' When the "maximizeIeInPreviewMode" switch is 1 (the default is 0), the panel, the ribbon
        ' and all docked contents are also hidden for preview and shown again for editing.
        If m_kernel.GetAppSwitch("features", "maximizeIeInPreviewMode", 0) = 1 Then
            m_formapp.Panel3.Visible = isPreviewMode
            m_formapp.ribFormApp.Visible = isPreviewMode
            If isPreviewMode Then
                m_formapp.m_manager.ShowAllContents()
            Else
                m_formapp.m_manager.HideAllContents()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs in two phases. First it tears down the tab in m_lastTab, then it sets up the newly
    ''' selected tab, and at the end it records that tab in m_lastTab for the next change.
    ''' </summary>
    Private Sub tabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Until FormDocument_Load has set m_initialise, the edit tab is forced and nothing else
        ' runs.
        If Not m_initialise Then
            TabControl1.SelectedTab = tabEdit
            Return
        End If


        If m_lastTab Is tabEdit Then
            m_kernel.UnSelectAll()
        ElseIf m_lastTab Is tabIE Then
            ' Leaving the preview blanks the browser, covers it with HideIE, deletes the preview
            ' files and clears WebPage. Errors are swallowed so that the switch still completes.
            Try
                AxWebBrowser.Navigate("")
                HideIE.Visible = True
                AxWebBrowser.Visible = False
                DeletePreviewFiles(GetPreviewFileName(WebPage))
                WebPage = ""
            Catch
            End Try
        End If

        If (TabControl1.TabPages(TabControl1.SelectedIndex) Is tabEdit) Then
            'EDITION
            Me.ContextMenu = ContextMenu1
            If (m_document IsNot Nothing) Then
                m_document.SetMode(CREATE)
            End If
            EnableControlsForPreviewMode(True)
        ElseIf (TabControl1.TabPages(TabControl1.SelectedIndex) Is tabIE) Then

            'PREVIEW
            Me.ContextMenu = Nothing
            m_document.SetMode(CREATE)
            ' WebPage is handed to the kernel for the current page name and is then used as the
            ' base path of the preview file.
            m_kernel.GetCurrentHTMLName(WebPage)

            Try
                ' Writes the page to its preview name. CreateWebPage runs before any navigation so
                ' that the browser opens a file that is already on disk.
                m_formapp.m_apputil.CreateWebPage(m_kernel, GetPreviewFileName(WebPage))
                ' Cleared so that AxWebBrowser_Navigating records the first URL of this preview.
                WebPageInURL = ""
                Dim fileNameToLoad As String = GetPreviewFileName(WebPage)
                ' In jQuery Mobile mode the browser opens the preview form of the mobile viewer
                ' URL instead of the page itself.
                If (m_kernel.isjQueryMobileVersion()) Then
                    fileNameToLoad = GetPreviewFileName(m_formapp.GetMobileViewerURL())
                End If

                AxWebBrowser.Navigate(fileNameToLoad)
                AxWebBrowser.Visible = True
                HideIE.Visible = False
            Catch
            End Try
            EnableControlsForPreviewMode(False)
        End If
        Me.Focus()
        m_lastTab = TabControl1.TabPages(TabControl1.SelectedIndex)
        regeneratePageForContainOrCoverSizeMode()
    End Sub

    ''' <summary>
    ''' Releases every resource of this document and sets the kernel, project and document
    ''' references to Nothing. The guards return early once these are gone, so a second call does
    ''' nothing.
    ''' </summary>
    Public Sub CleanAll()
        If m_project Is Nothing Then Return
        If m_kernel Is Nothing Then Return
        If m_document Is Nothing Then Return
        If m_formapp Is Nothing Then Return
        If (m_formapp.m_FormBarListElements Is Nothing) Then Return
        Try
            ' Preview files are removed only if a preview was built, because WebPage is empty
            ' otherwise.
            If WebPage <> "" Then
                DeletePreviewFiles(GetPreviewFileName(WebPage))
            End If
        Catch
        End Try


        ' The property grid and element list belong to the parent application, so they are cleared
        ' only when this window is the active child that fills them.
        If m_formapp.ActiveMdiChild Is Me Then
            m_formapp.m_UcElement.SwapSelectedObject(Nothing) 'SELECT AUCUN OBJET JUSTE POUR FAIRE LA MISE A JOUR DU PROPERTY GRID )METHODE QUI PERMET DE METTRE A JOUR LE MDI (FORM DOCEMENT)
            m_formapp.m_FormBarListElements.ClearList()
            m_formapp.m_UcElement.PropertyGrid.SelectedObject = Nothing 'VIDE LA LISTE DES TAB DES PROPRIETES DES ELEMENTS SELECTIONNES
            m_formapp.m_FormBarListElements.CheckControlContext()
            m_formapp.m_UcElement.CleanObjectsNotManageTabelems()
            CLMManageObject.ClearTabElems() 'VODE LA LISTE DES PROPRRIETES ELEMENT, MANAGEOBJEJTS, INTERNAL EVENT, PLUG-IN, ....
        End If

        'Les lignes qui suivent permettent ? l'utilisation sans fermeture de LWC.
        RemoveAllHandlers()

        If m_lastTab Is tabIE Then
            AxWebBrowser.Navigate("")
        End If


        ' Sends the same key code 27 that OnLostFocus and OnDeactivate send, before events are
        ' deactivated.
        m_kernel.KeyPress(27)


        ' Releases the subclass hook on panelPlay that FormDocument_Load attached.
        If panelPlaySC IsNot Nothing Then
            panelPlaySC.ReleaseHandle()
            panelPlaySC = Nothing
        End If
        m_kernel.DeactivateEvent()
        m_kernel.UnSelectAll()
        ' The project and document are disposed before their references are cleared. m_kernel is
        ' only set to Nothing.
        m_project.Dispose()
        m_document.Dispose()
        m_project = Nothing
        m_kernel = Nothing
        m_document = Nothing

        ' The docked panels are shown again, and a saved toolbar layout is restored once and then
        ' dropped.
        m_formapp.m_manager.ShowContent(m_formapp.m_clistelements)
        m_formapp.m_manager.ShowContent(m_formapp.m_ctpages)
        m_formapp.m_manager.ShowContent(m_formapp.m_cblocs)
        If m_formapp.toolbarconfig IsNot Nothing Then

            m_formapp.m_manager.LoadConfigFromArray(m_formapp.toolbarconfig)
            m_formapp.toolbarconfig = Nothing

        End If
        UpdateCaptionTitle()
    End Sub

    Private Sub FormDocument_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ' Runs the full teardown when the window closes.
        CleanAll()
    End Sub


    Private Sub FormDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs only once. It also sets the m_initialise flag that the tab handler waits for.
        If (m_initialise = True) Then Return '  cette operation est faite en appel
        m_initialise = True
        m_formapp = Me.ParentForm
        ' Hooks the handle of the play panel. CleanAll releases this hook.
        panelPlaySC = New SubClass(panelPlay.Handle)
        LocalizeMenu(C1ContextMenuDoc)
        LocalizeMenu(C1ContextMenuTexte)
        ' The C1CmdEstat command stays visible only for the "fr-FR" language and is hidden for
        ' every other language.
        If m_formapp.m_lang = "fr-FR" Then
        Else
            C1CmdEstat.Visible = False
        End If

        Me.ControlBox = False
    End Sub

    ''' <summary>
    ''' Returns True or False as an Object. ProjetName is ByRef because an .xsc project is renamed
    ''' to .lwc for the caller. Pagename chooses the page to open, and an empty Pagename opens the
    ''' project's first page.
    ''' </summary>
    Function LoadFile(ByRef ProjetName As String, Optional ByVal Pagename As String = "")
        Dim div As Double
        Dim mult As Double
        Dim filename1 As String
        Dim CSSswatches As String

        Try
            ' m_documentReady stays False while loading. The Finally block sets it back to True
            ' and restores the cursor on every exit, including the early False returns.
            m_documentReady = False
            m_formapp.Cursor = Cursors.WaitCursor

            m_kernel.SetApplicationData("ProjectName", ProjetName)
            m_kernel.SetApplicationData("LMLFilename", m_project.LMLFilename)
            m_kernel.SetApplicationData("LMLDescription", m_project.LMLDescription)
            m_kernel.SetApplicationData("ProjectDirectory", m_ResMan2.GetString("RES_PROJECTDIRECTORY"))
            LMSimpleMenu.MenuInstanceManager.ClearCache()

            ' The swatch CSS is looked for beside the project first and then beside the
            ' executable. If neither file exists, CSS_Swatchs is not set.
            If (m_kernel.isjQueryMobileVersion()) Then
                'Load CSS
                Dim streamReader As System.IO.StreamReader
                Dim fi = New FileInfo(ProjetName)
                filename1 = fi.DirectoryName & "\swatches.min.css"
                If Not System.IO.File.Exists(filename1) Then
                    fi = New FileInfo(Application.ExecutablePath)
                    filename1 = fi.DirectoryName & "\swatches.min.css"
                End If


                If System.IO.File.Exists(filename1) Then
                    streamReader = New System.IO.StreamReader(filename1, System.Text.Encoding.UTF8)
                    Try
                        CSSswatches &= streamReader.ReadToEnd
                    Catch ex As Exception
                    End Try
                    streamReader.Close()
                    m_kernel.SetApplicationData("CSS_Swatchs", CSSswatches)
                End If
            End If

            Dim fi2 = New FileInfo(ProjetName)
            ' An .xsc project outside jQuery Mobile mode needs the user's consent to convert it.
            ' Answering No returns False before anything is loaded.
            If fi2.Extension = ".xsc" And Not m_kernel.isjQueryMobileVersion() Then
                If MsgBox(m_ResMan.GetString("RES_CONVERTXSCTOLWC"), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return False
                Else
                    m_project.LoadFile(ProjetName)
                    ' The ".xsc" extension in the path is replaced with ".lwc". For example,
                    ' "C:\Sites\a.xsc" becomes "C:\Sites\a.lwc", and the new name reaches the
                    ' caller.
                    ProjetName = ProjetName.Replace(fi2.Extension, ".lwc")
                End If
            Else
                m_project.LoadFile(ProjetName)
            End If

            Dim LMPathTempPage As String
            Dim LMDiffusionPath As String

            ' Strips the file name from the project path, so "C:\Sites\Demo\demo.lwc" gives
            ' "C:\Sites\Demo".
            LMPathTempPage = System.IO.Path.GetDirectoryName(ProjetName)
            Dim FullLMPathTempPage = LMPathTempPage & "\" & m_ResMan.GetString("DIFFUSION_PATH")
            LMDiffusionPath = LMPathTempPage & "\" & m_ResMan.GetString("DIFFUSION_PATH")

            ' A project without a first page cannot be opened, so loading stops here.
            If m_project.FirstPageFilename = "" Then Return False

            'Verif MDI is Active
            If m_document Is Nothing Then Return False

            'identifier l'ouverture de la page
            Dim strLoadLogFilename As String = System.IO.Path.Combine(LMPathTempPage, "WC7LOAD.LOG")
            ' The old load log is deleted before the page loads, so if a log exists afterwards it
            ' was written by this load.
            If System.IO.File.Exists(strLoadLogFilename) Then
                System.IO.File.Delete(strLoadLogFilename)
            End If

            m_document.SetMode(CREATE)

            ' An empty Pagename opens the first page of the project. Any other value opens that
            ' page.
            If Pagename = "" Then
                m_document.LoadFile(m_project.FirstPageFilename)
            Else
                m_document.LoadFile(Pagename)
            End If
            If m_project.UseAdmin Then
                m_kernel.SetApplicationData("UseAdmin", "True")
            Else
                m_kernel.SetApplicationData("UseAdmin", "False")
            End If
            m_kernel.SetApplicationData("AdminUser", m_project.adminUser)
            m_kernel.SetApplicationData("AdminPassword", m_project.adminPassword)


            ' Manage project position.
            mult = 1

            div = 1

            Dim viewMode As Integer = 2
            ' The position is set with a scale of mult/div = 1/1 and view mode 2, together with
            ' the project's start page and alignment.
            m_kernel.SetDHTMLProjectPosition(m_project.startPage, m_project.FirstPageFilename, "", False, viewMode, m_project.projectAlignment, mult, div)

            UpdatePlayerPanel()

            ' set object tree kernel and FormApp.
            m_formapp.m_FormBarListElements.UcObjectTree1.SetKernel(m_kernel)
            m_formapp.m_FormBarListElements.UcObjectTree1.SetFormApp(m_formapp)

            Dim listname As String()
            listname = {"Page"}
            ' Selects the page object, so the property panel shows the page settings after the
            ' load.
            m_kernel.SetListNameSelect(listname)

            'identifier les fichiers manquants
            If System.IO.File.Exists(strLoadLogFilename) Then
                ' Shows the load log for the page that was opened, either the first page or
                ' Pagename.
                If Pagename = "" Then
                    Dim frmLoadLog As New FormLoadLog(m_project.FirstPageFilename, strLoadLogFilename)
                    frmLoadLog.TopLevel = True
                    frmLoadLog.ShowDialog(Me)
                Else
                    Dim frmLoadLog2 As New FormLoadLog(Pagename, strLoadLogFilename)
                    frmLoadLog2.TopLevel = True
                    frmLoadLog2.ShowDialog(Me)
                End If
            End If
        Catch ex As Exception

            ' On failure the object tree is cleared so that it shows nothing from the failed load.
            ' The error is then logged and shown, and False is returned.
            m_formapp.m_FormBarListElements.UcObjectTree1.ClearAll()
            'log the error message 
            Dim message As String = ex.ToString()
            LMWebCreatorKernelRes10.VBHelpers.WriteInitLogMessage(message, False) 'Start the log and store the error
            MsgBox(m_formapp.m_ResManString.GetString("RES_UNABLE_OPEN") & " " & ProjetName, MsgBoxStyle.Critical, m_formapp.m_ResManApp.GetString("RES_ERROR"))
            Return False
        Finally
            m_formapp.Cursor = Cursors.Default

            m_documentReady = True
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Selects the page object and brings its properties forward. In popup mode the element form is
    ''' opened only if it is hidden. Otherwise the docked element tab is activated and its title
    ''' flashes.
    ''' </summary>
    Public Sub ShowPageProperties()
        Dim listname As String()
        listname = {"Page"}
        m_kernel.SetListNameSelect(listname)
        If (m_formapp.m_ShowTabElemInPopup) Then
            If (Not m_formapp.m_FormBarElement.Visible) Then
                m_formapp.m_FormBarElement.Show(m_formapp)
                m_formapp.m_FormBarElement.BringToFront()
            End If
        Else
            m_formapp.m_FormBarListElements.ActiveTabElement()
            m_formapp.m_FormBarListElements.FlashElementTitle()
        End If
    End Sub

    ''' <summary>
    ''' Stores the preference object in m_preference. Only the reference is stored here.
    ''' </summary>
    Public Sub SetPreference(ByRef prefs As CLMPreference)
        m_preference = prefs
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        ' test existence kernel ( bug of Window Blind )
        If (m_kernel Is Nothing) Then
            Return
        End If
        m_kernel.KeyPress(27)
    End Sub

    Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
        ' test existence kernel ( bug of Window Blind )
        If (m_kernel Is Nothing) Then
            Return
        End If
        m_kernel.KeyPress(27)
    End Sub

    ''' <summary>
    ''' Reloads the current page from disk and rebuilds the object tree. A new load log that the
    ''' reload writes is then shown.
    ''' </summary>
    Public Sub MenuItemRefresh_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRefresh.Click
        'Delete Load file
        Dim strLoadLogFilename As String = m_project.Filename
        ' The log sits in the project folder.
        strLoadLogFilename = strLoadLogFilename.Remove(strLoadLogFilename.LastIndexOf(System.IO.Path.DirectorySeparatorChar))
        ' Everything after the last path separator is dropped and the log name is added. For
        ' example, "C:\Sites\Demo\demo.lwc" gives "C:\Sites\Demo\WC7LOAD.LOG", the same file
        ' LoadFile uses.
        strLoadLogFilename &= System.IO.Path.DirectorySeparatorChar & "WC7LOAD.LOG"
        If System.IO.File.Exists(strLoadLogFilename) Then
            System.IO.File.Delete(strLoadLogFilename)
        End If
        ' The tree is cleared before the reload and filled again by SetKernel afterwards.
        m_formapp.m_FormBarListElements.UcObjectTree1.ClearAll()
        m_kernel.ReLoadPage()
        m_kernel.RegenerateObjects()
        m_formapp.UpdateRibPalette()
        m_formapp.m_FormBarListElements.UcObjectTree1.SetKernel(m_kernel)

        'identifier les fichiers manquants
        If System.IO.File.Exists(strLoadLogFilename) Then
            Dim frmLoadLog As New FormLoadLog(m_kernel.GetCurrentPageFilename, strLoadLogFilename)
            frmLoadLog.TopLevel = True
            frmLoadLog.ShowDialog(Me)
        End If
    End Sub

    Public Sub MenuItemBringtoFront_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToFront.Click
        m_kernel.BringToFrontClick()
        ' The stacking order has changed, so the whole tree is reloaded to show the new order.
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    Public Sub MenuItemSendtoBack_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToBack.Click
        m_kernel.SendToBackClick()
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    Public Sub MenuItemAddText_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdText.Click
        Dim strname As String

        ' The kernel creates an object of the given type id and returns its name. The element list
        ' then adds that name.
        strname = m_kernel.AddObjectNoDlgDim0("LMTXT")
        m_formapp.m_FormBarListElements.AddElement(strname)
    End Sub

    Public Sub MenuItemAddAnimation_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAnim.Click


        Dim strname As String
        strname = m_kernel.AddObjectNoDlgDim0("LMFLC")
        m_formapp.m_FormBarListElements.AddElement(strname)

    End Sub

    Public Sub MenuItemAddSound_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSound.Click
        Dim strname As String

        ' The sound object is added first. A file is then chosen for it through the first property
        ' tab.
        strname = m_kernel.AddObjectNoDlgDim0("LMSND")

        m_formapp.m_FormBarListElements.AddElement(strname)
        Try

            ' The file selection run through the first property tab sits between the undo
            ' marks. UndoPropertyMarkEnd runs even when an exception occurs.
            m_kernel.UndoPropertyMarkBegin(False)

            ' The control is typed As Object, so butFNSelUp_Click is resolved at run time. If the
            ' control has no such member, the bare Catch takes the resulting exception.
            Dim uc As Object = m_formapp.m_UcElement.TabControl1.TabPages(0).Controls(0)
            If uc IsNot Nothing Then

                uc.butFNSelUp_Click(Nothing, Nothing)

            End If
        Catch
            'Exception occurs when non wav files are selected
        Finally
            ' The sound ribbon button is released and repainted whether or not a file was chosen.
            m_formapp.ribObjSound.Pressed = False
            m_formapp.ribObjSound.Invalidate()
            m_formapp.ribObjSound.Update()
            m_formapp.ribObjSound.Refresh()

            m_kernel.UndoPropertyMarkEnd(False)
        End Try
    End Sub

    Public Sub MenuItemAddFlash_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFlash.Click
        Dim strname As String

        strname = m_kernel.AddObjectNoDlgDim0("LMFLASH")
        m_formapp.m_FormBarListElements.AddElement(strname)
    End Sub

    Public Sub MenuItemAddMenu_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMenu.Click
        Dim strname As String

        strname = m_kernel.AddObjectNoDlgDim0("LMMENU")
        m_formapp.m_FormBarListElements.AddElement(strname)

    End Sub

    Public Sub MenuItemAddCounter_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCounter.Click
        Dim strname As String

        strname = m_kernel.AddObjectNoDlgDim0("LMCOUN")
        m_formapp.m_FormBarListElements.AddElement(strname)
    End Sub

    Public Sub MenuItemAddMessage_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMessage.Click
        Dim strname As String

        strname = m_kernel.AddObjectNoDlgDim0("LMMSG")
        m_formapp.m_FormBarListElements.AddElement(strname)
    End Sub

    Public Sub MenuItemAddEstat_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEstat.Click
        Dim strname As String

        strname = m_kernel.AddObjectNoDlgDim0("LMESTAT")
        m_formapp.m_FormBarListElements.AddElement(strname)

    End Sub

    Public Sub MenuItemAddFormDeprecated_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdForm.Click

        Dim strname As String

        strname = m_kernel.AddObjectNoDlgDim0("LMFORM")
        m_formapp.m_FormBarListElements.AddElement(strname)

    End Sub

    Public Sub MenuItemAddFormFieldDeprecated_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFormField.Click

        Dim strname As String

        strname = m_kernel.AddObjectNoDlgDim0("LMFFIELD")

        ' Only this handler skips AddElement when the kernel returns an empty name.
        If strname = "" Then Return

        m_formapp.m_FormBarListElements.AddElement(strname)

    End Sub

    ''' <summary>
    ''' The tree is reloaded once after the undo instead of during it. The selection is first
    ''' cleared and then set to the first selected name, so the property grid is rebuilt even when
    ''' the same object stays selected.
    ''' </summary>
    Public Sub MenuItemUndo_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdUndo.Click
        ' l'ordre est important les deux liges suivantes
        m_refreshTreeView = False ' pas de reload global au moment de l'undo
        m_kernel.UndoClick()
        m_refreshTreeView = True
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        Dim tabname As String()
        m_kernel.GetListNameSelect(tabname)
        ' Swapping to Nothing first forces the panel to reload when the selection has not changed.
        m_formapp.m_UcElement.SwapSelectedObject(Nothing)
        If (tabname IsNot Nothing AndAlso tabname.Count > 0) Then
            m_formapp.m_UcElement.SwapSelectedObject(tabname(0))
        End If

        ' Focus goes back to the editing surface so that keyboard commands reach the page.
        panelPlay.Focus()

    End Sub

    Public Sub MenuItemCut_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCut.Click
        Dim selectone As Boolean
        ' The text editor path is taken only for exactly one selected object whose text has focus.
        ' That text is cut inside the object, and the kernel cut is skipped.
        selectone = m_kernel.GetNSelect() = 1
        Dim lkobject As CLMObject = Nothing
        Dim isimg As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        If selectone Then
            Dim tabname As String()
            m_kernel.GetListNameSelect(tabname)
            m_kernel.GetObjectFromName(tabname(0), lkobject)
            If lkobject Is Nothing Then
                selectone = False
            Else
                ' Any object whose dll name starts with "LMIMG" is treated as an image, so a
                ' bitmap copy of its file is also placed on the clipboard.
                If lkobject.dllname.StartsWith("LMIMG") Then
                    isimg = True
                End If
                selectone = lkobject.IsTextFocused
            End If


            If selectone Then
                lkobject.RaiseTextToolbarEvent(TTB_CUT, "")
                Me.Cursor = Cursors.Default
                Return

            End If
        End If


        Dim limg As OBJImg = Nothing
        If isimg Then
            ' The image object is looked up before CutClick, while the object is still on the
            ' page.
            limg = m_kernelmanage.GetManageObjectFromName(m_kernel, lkobject.objectname)
        End If
        'updated to cut in lwc 7
        m_kernel.CutClick()
        'updated to copy to clipboard LWC6 format
        If isimg Then
            If Not limg Is Nothing Then
                If limg IsNot Nothing Then
                    If limg.Filename <> "" Then
                        If File.Exists(limg.Filename) Then


                            Dim derBitmap As New CBmp(limg.Filename)


                            If (derBitmap.Active()) Then

                                ' Images over 2000 pixels in either side are scaled so the
                                ' longer side is 2000, keeping the aspect ratio. For
                                ' example, 4000×3000 becomes 2000×1500.
                                If derBitmap.Width > 2000 Or derBitmap.Height > 2000 Then
                                    Dim y As Double = 2000 / Math.Max(derBitmap.Width, derBitmap.Height)
                                    derBitmap.BitmapResize(derBitmap.Width * y, derBitmap.Height * y)
                                End If

                                ' CutClick has just filled the clipboard with the kernel's own
                                ' format. A new DataObject keeps that entry and adds a standard
                                ' Bitmap, so both kinds of paste work.
                                Dim dataObj As DataObject = Clipboard.GetDataObject()
                                Dim data_set As DataObject = New DataObject()
                                Dim clipboardformatid As String
                                m_kernel.GetApplicationData("CLIPBOARD_FORMAT_ID", clipboardformatid)
                                Dim o = dataObj.GetData(clipboardformatid, False)
                                data_set.SetData(clipboardformatid, o)
                                data_set.SetData(DataFormats.Bitmap, derBitmap.GetCopyBitmap)
                                Clipboard.SetDataObject(data_set)

                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' The tree is reloaded because cut objects are gone from the page.
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        Me.Cursor = Cursors.Default
    End Sub

    Public Sub MenuItemCopy_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCopy.Click
        Dim selectone As Boolean

        Dim lkobject As CLMObject = Nothing
        Dim isimg As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        ' As in Cut, a single object with text focus copies its text, and the page copy is
        ' skipped.
        selectone = m_kernel.GetNSelect() = 1
        If selectone Then
            Dim tabname As String()
            m_kernel.GetListNameSelect(tabname)
            m_kernel.GetObjectFromName(tabname(0), lkobject)
            If lkobject Is Nothing Then
                selectone = False
            Else
                If lkobject.dllname.StartsWith("LMIMG") Then
                    isimg = True
                End If
                selectone = lkobject.IsTextFocused
            End If
            If selectone Then
                lkobject.RaiseTextToolbarEvent(TTB_COPY, "")
                Me.Cursor = Cursors.Default
                Return

            End If
        End If


        m_kernel.CopyClick()
        If isimg Then
            Dim limg As OBJImg = m_kernelmanage.GetManageObjectFromName(m_kernel, lkobject.objectname)
            If Not limg Is Nothing Then
                If limg IsNot Nothing Then
                    If limg.Filename <> "" Then
                        If File.Exists(limg.Filename) Then


                            Dim derBitmap As New CBmp(limg.Filename)

                            If (derBitmap.Active()) Then
                                If derBitmap.Width > 2000 Or derBitmap.Height > 2000 Then
                                    ' For example, 1000×3000 gives y = 2000/3000, so the bitmap is
                                    ' resized to about 667×2000.
                                    Dim y As Double = 2000 / Math.Max(derBitmap.Width, derBitmap.Height)
                                    derBitmap.BitmapResize(derBitmap.Width * y, derBitmap.Height * y)
                                End If

                                ' Same clipboard rebuild as Cut: the kernel's format entry is
                                ' kept and a bitmap of at most 2000 pixels on each side is added.
                                Dim dataObj As DataObject = Clipboard.GetDataObject()
                                Dim data_set As DataObject = New DataObject()
                                Dim clipboardformatid As String
                                m_kernel.GetApplicationData("CLIPBOARD_FORMAT_ID", clipboardformatid)
                                Dim o = dataObj.GetData(clipboardformatid, False)
                                data_set.SetData(clipboardformatid, o)
                                data_set.SetData(DataFormats.Bitmap, derBitmap.GetCopyBitmap)
                                Clipboard.SetDataObject(data_set)
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes the selected objects unless one of them is the root object. A single object with
    ''' text focus deletes its text instead, and nothing is deleted while the preview tab is shown.
    ''' </summary>
    Public Sub MenuItemDelete_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDelete.Click
        Dim selectone As Boolean

        Dim tabname As String()
        selectone = m_kernel.GetNSelect() = 1
        Dim kobject As CLMObject = Nothing
        m_kernel.GetListNameSelect(tabname)
        ' With nothing selected the kernel gives no list, and there is nothing to delete.
        If tabname Is Nothing Then Return

        For Each oName In tabname
            Dim kObjectermin As CLMObject = Nothing
            m_kernel.GetObjectFromName(oName, kObjectermin)
            ' If the root object is anywhere in the selection, the whole delete is cancelled.
            If (kObjectermin.IsRoot) Then
                Return
            End If
        Next

        If selectone Then


            m_kernel.GetObjectFromName(tabname(0), kobject)
            If kobject Is Nothing Then
                selectone = False
            Else
                selectone = kobject.IsTextFocused
            End If
            If selectone Then
                kobject.RaiseTextToolbarEvent(TTB_DELETE, "")
                Return

            End If
        End If

        If (m_lastTab Is tabIE) Then
            Return
        End If

        m_formapp.m_FormBarListElements.Cursor = Cursors.WaitCursor
        m_kernel.DeleteSelectObjets()

        m_formapp.m_FormBarListElements.Cursor = Cursors.Default

        ' The names were read before the deletion, so the tree removes exactly the objects that
        ' were deleted.
        m_formapp.m_FormBarListElements.UcObjectTree1.RemoveObjects(tabname)

    End Sub

End Class
