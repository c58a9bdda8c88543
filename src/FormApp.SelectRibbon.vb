' Connects the main window's ribbon to the active document window: browser preview and the saved
' list of preview browsers, site tools (optimisation, full rebuild, metatags, analytics, headings,
' sitemap), layout commands on the selection, group and parent attachment, and text formatting.
' Nearly every handler starts from ActiveMdiChild, treats it as a FormDocument and does nothing
' when no child is open. Most commands either call the child's own menu handler with Nothing
' arguments or call its m_kernel directly. The browser list lives in m_preference and is always
' rebuilt with ClearBrowsers, AddBrowser, SaveBrowsers and then RefreshBrowserMenu. The group and
' parent popups are rebuilt each time the pointer enters their split buttons.
Imports System.Collections.ArrayList
Imports System.ComponentModel.Component
Imports System.IO
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Text
Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region " App global variables "

    '==kernel reference for debug in studio
    '==kernel reference for debug in studio

    ''RessourceManager For internationalisation
#End Region

#Region "App : Browser"
    ''' <summary>
    ''' Opens the active document in the browser whose executable path is passed as exe. Nothing
    ''' happens when the kernel's IsSave returns 0. Mobile projects open the preview page built by
    ''' GetMobileViewerURL. Other projects go through ViewInBrowser, which is given only the kernel
    ''' and the executable.
    ''' </summary>
    Public Sub ViewCurrentPageInBrowser(ByVal exe As String)
        Dim childForm As FormDocument
        Dim pageStr As String

        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild

        If childForm.m_kernel.IsSave = 0 Then Exit Sub

        ' A jQuery Mobile project sends an explicit URL; every other project lets m_apputil work
        ' out the page from the kernel.
        If childForm.m_kernel.isjQueryMobileVersion Then
            pageStr = GetMobileViewerURL()
            m_apputil.ViewPageInBrowser(childForm.m_kernel, exe, pageStr)
        Else
            m_apputil.ViewInBrowser(childForm.m_kernel, exe)
        End If
    End Sub

    ''' <summary>
    ''' Each browser button in the ribbon carries its executable path in Tag. This handler reads the
    ''' button from e.Invoker, while ribBrowser2_Click reads it from sender.
    ''' </summary>
    Public Sub ribBrowser_Click(ByVal sender As System.Object, ByVal e As Elegant.Ui.CommandExecutedEventArgs)
        Dim but As Elegant.Ui.Button
        but = CType(e.Invoker, Elegant.Ui.Button)
        ViewCurrentPageInBrowser(but.Tag)
    End Sub
    ''' <summary>
    ''' Builds a file URL to LMMobilePreview.html in the folder of the current page's HTML file,
    ''' with the page's own file URL appended as the link query parameter. It returns an empty
    ''' string when no child is open, and Nothing when the kernel is missing or ScnPath is empty.
    ''' Callers must therefore handle both results.
    ''' </summary>
    Public Function GetMobileViewerURL() As String
        Dim childForm As FormDocument
        Dim k As LMHypKernelWrp10.CLMKernel
        Dim filename As String
        GetMobileViewerURL = ""
        If Me.ActiveMdiChild Is Nothing Then Exit Function
        childForm = Me.ActiveMdiChild
        k = childForm.m_kernel
        If childForm Is Nothing Then Return Nothing
        If k Is Nothing Then Return Nothing
        If k.ScnPath = "" Then Return Nothing
        ' The document is switched to CREATE mode before the current HTML name is read, and
        ' SetupMobilePreview runs before the URL is built.
        childForm.m_document.SetMode(FormDocument.CREATE)
        k.GetCurrentHTMLName(filename)
        Dim inf As FileInfo = New FileInfo(filename)

        childForm.SetupMobilePreview()

        Dim mobileViewFilename As String
        mobileViewFilename = Path.Combine(inf.Directory.FullName, "LMMobilePreview.html")
        GetMobileViewerURL = "file:///" + mobileViewFilename.Replace("\", "/")
        filename = "file:///" + filename.Replace("\", "/")
        GetMobileViewerURL = GetMobileViewerURL + "?link=" + filename
        Return (GetMobileViewerURL)

    End Function
    Public Sub ribBrowser2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim but As Elegant.Ui.Button
        but = CType(sender, Elegant.Ui.Button)
        ViewCurrentPageInBrowser(but.Tag)
    End Sub
    ''' <summary>
    ''' Deletes every browser whose path equals the clicked button's Tag, then saves the list and
    ''' rebuilds the menu.
    ''' </summary>
    Public Sub BrowserDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim names() As String
        Dim paths() As String

        Dim but As Elegant.Ui.Button
        but = CType(sender, Elegant.Ui.Button)

        ' Both arrays are sized to the current browser count. With zero browsers, ReDim to -1
        ' gives empty arrays and neither loop runs.
        ReDim paths(m_preference.GetBrowserCount - 1)
        ReDim names(m_preference.GetBrowserCount - 1)

        Dim i As Integer
        Dim z As Integer
        z = 0
        ' This compacts the list in place. Each entry is read into slot z, and z moves on only
        ' when the path differs from the Tag, so a matching entry is overwritten by the next one
        ' read. With paths A, X, B and Tag X, the slots end as A, B, B with z = 2, and only A and
        ' B are re-added.
        For i = 0 To m_preference.GetBrowserCount - 1
            m_preference.GetBrowser(i, names(z), paths(z))
            If paths(z) <> but.Tag Then
                z = z + 1
            End If
        Next
        m_preference.ClearBrowsers()
        Dim j As Integer
        For j = 0 To z - 1
            m_preference.AddBrowser(names(j), paths(j))
        Next
        m_preference.SaveBrowsers()
        RefreshBrowserMenu()
    End Sub
    ''' <summary>
    ''' Edits one browser entry in FormBrowser and rewrites the whole list. If several entries share
    ''' the Tag path, the loop keeps the last match, so only that one is edited.
    ''' </summary>
    Public Sub BrowserEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim names() As String
        Dim paths() As String
        Dim i As Integer
        Dim but As Elegant.Ui.Button
        but = CType(sender, Elegant.Ui.Button)
        ReDim paths(m_preference.GetBrowserCount - 1)
        ReDim names(m_preference.GetBrowserCount - 1)

        Dim idxToDelete As Integer
        idxToDelete = -1
        For i = 0 To m_preference.GetBrowserCount - 1
            m_preference.GetBrowser(i, names(i), paths(i))
            If paths(i) = but.Tag Then
                idxToDelete = i
            End If
        Next
        ' Exits when no stored path matches the clicked button's Tag.
        If idxToDelete = -1 Then Exit Sub
        Dim myform As FormBrowser

        myform = New FormBrowser(m_bidonkernel)
        myform.txtBrowserName.Text = names(idxToDelete)
        myform.txtFilename.Text = paths(idxToDelete)

        myform.ShowDialog()
        ' Cancelling the dialog leaves the stored list untouched; only OK rewrites it.
        If myform.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub

        names(idxToDelete) = myform.txtBrowserName.Text
        paths(idxToDelete) = myform.txtFilename.Text
        m_preference.ClearBrowsers()
        ' All entries are re-added in their original order, so the edited browser keeps its
        ' position in the menu.
        For i = 0 To UBound(names)
            m_preference.AddBrowser(names(i), paths(i))
        Next
        m_preference.SaveBrowsers()
        RefreshBrowserMenu()
    End Sub
    ''' <summary>
    ''' Appends a new browser from the dialog, then persists the list and rebuilds the menu so the
    ''' new button appears at once.
    ''' </summary>
    Private Sub ribWebAddBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribWebAddBrowser.Click
        Dim myform As FormBrowser

        myform = New FormBrowser(m_bidonkernel)
        myform.ShowDialog()
        If myform.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub
        m_preference.AddBrowser(myform.txtBrowserName.Text, myform.txtFilename.Text)
        m_preference.SaveBrowsers()
        RefreshBrowserMenu()

    End Sub
#End Region

#Region "App : Html Website"
    ''' <summary>
    ''' Opens the site optimisation dialog on the active document's kernel. It needs an open child
    ''' with a kernel and a non-zero IsSave result.
    ''' </summary>
    Private Sub ribWebOptimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribWebOptimize.Click
        Dim myform As FormSiteOptimazationNew
        Dim childForm As FormDocument
        Dim k As LMHypKernelWrp10.CLMKernel
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = CType(Me.ActiveMdiChild, FormDocument)
        If childForm Is Nothing Then Exit Sub
        If childForm.m_kernel Is Nothing Then Exit Sub
        Dim resave As Object
        resave = childForm.m_kernel.IsSave()
        If resave = 0 Then Exit Sub

        k = childForm.m_kernel
        myform = New FormSiteOptimazationNew(k)
        myform.ShowDialog()
    End Sub
    ''' <summary>
    ''' Regenerates the whole site from the project file on disk, not from the open window. A
    ''' second, hidden FormDocument loads that file and saves it. FormConvertProject then writes
    ''' into the project's own folder. Both the rebuild and the regenerate ribbon buttons use this
    ''' handler.
    ''' </summary>
    Private Sub ribWebRebuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribMCRegenerate.Click, ribWebRebuild.Click
        Dim morg As FormDocument
        Dim mnew As FormDocument
        Dim NoLock As Boolean
        Dim inf As FileInfo
        Dim outputDir As DirectoryInfo
        Dim DlgConvert As FormConvertProject
        Dim gotoPage As Integer
        Dim DimScaleCX As Double
        Dim DimScaleCY As Double
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        morg = CType(Me.ActiveMdiChild, FormDocument)
        If morg.m_kernel Is Nothing Then Exit Sub

        Dim resave As Object
        resave = morg.m_kernel.IsSave
        If resave = 0 Then Exit Sub

        Dim filename As Object

        filename = morg.m_project.Filename


        ' NoLock is False only when licence slot 0 reports exactly 1; any other result passes True
        ' to the new FormDocument.
        If Me.m_licence.IsValid(0) = 1 Then
            NoLock = False
        Else
            NoLock = True
        End If
        mnew = New FormDocument(Me, NoLock)
        ' Handlers are removed and the kernel is put into silent mode with draw effect 0. This
        ' lets the hidden copy work in the background without reacting like the visible document.
        mnew.RemoveAllHandlers()


        mnew.SetPreference(m_preference)
        mnew.m_kernel.SetSilent(-1)
        mnew.m_kernel.SetDrawEffect(0)
        mnew.MdiParent = Me
        mnew.m_project.LoadFile(filename)
        mnew.m_project.Save()
        mnew.Hide()
        DimScaleCX = 1
        DimScaleCY = 1
        gotoPage = 2
        ' The start page is positioned with scale 1 on both axes and page number 2, and the
        ' project's alignment is passed before conversion starts.
        mnew.m_kernel.SetDHTMLProjectPosition(mnew.m_project.startPage, mnew.m_project.FirstPageFilename, "", False, gotoPage, mnew.m_project.projectAlignment, DimScaleCX, DimScaleCY)
        ' Admin settings are copied from the project into the kernel as application data strings.
        ' UseAdmin becomes the text "True" or "False" because SetApplicationData takes text.
        If mnew.m_project.UseAdmin Then

            mnew.m_kernel.SetApplicationData("UseAdmin", "True")
        Else
            mnew.m_kernel.SetApplicationData("UseAdmin", "False")
        End If
        mnew.m_kernel.SetApplicationData("AdminUser", mnew.m_project.adminUser)
        mnew.m_kernel.SetApplicationData("AdminPassword", mnew.m_project.adminPassword)
        inf = New FileInfo(filename)
        outputDir = New DirectoryInfo(inf.DirectoryName)

        DlgConvert = New FormConvertProject(mnew, mnew.m_kernel, outputDir)
        DlgConvert.Text = Me.m_ResManString.GetString("RES_WEB_REGENERATING")
        ' On both paths the hidden document is cleaned and closed. Only a completed rebuild
        ' refreshes the original window's page list and the ribbon's page controls.
        If DlgConvert.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            mnew.CleanAll()
            mnew.Close()

            Exit Sub
        End If
        mnew.CleanAll()
        mnew.Close()
        morg.UpdateListPages()
        UpdateRibPages()
    End Sub

    ''' <summary>
    ''' Opens the metatags dialog for the current page. The page object is fetched from the kernel
    ''' through GetPageObjectName, and the project is passed along with it.
    ''' </summary>
    Private Sub ribWebMetatags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribWebMetatags.Click
        Dim myForm As FormMetatags
        Dim k As LMHypPageWRP10.CLMPage
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        If childForm.m_kernel Is Nothing Then Exit Sub
        With childForm.m_kernel
            .GetObjectFromName(.GetPageObjectName, k)
        End With
        myForm = New FormMetatags(childForm.m_project, k)
        myForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the analytics dialog for the current page in the same way, then disposes the dialog
    ''' once it closes.
    ''' </summary>
    Private Sub ribWebGoogleAnalytics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribWebGoogleAnalytics.Click
        Dim myForm As FormGoogleAnalytics
        Dim k As LMHypPageWRP10.CLMPage
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        If childForm.m_kernel Is Nothing Then Exit Sub
        With childForm.m_kernel
            .GetObjectFromName(.GetPageObjectName, k)
        End With
        myForm = New FormGoogleAnalytics(childForm.m_project, k)
        myForm.ShowDialog()
        myForm.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the heading-tags dialog for the current page, given the project and the page object.
    ''' </summary>
    Public Sub ribWebHeaders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribWebHeaders.Click
        Dim myForm As FormTagHn
        Dim k As LMHypPageWRP10.CLMPage
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        If childForm.m_kernel Is Nothing Then Exit Sub
        With childForm.m_kernel
            .GetObjectFromName(.GetPageObjectName, k)
        End With
        myForm = New FormTagHn(childForm.m_project, k)
        myForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the sitemap dialog with the kernel and its WebPath as the site location.
    ''' </summary>
    Private Sub ribWebSitemap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribWebSitemap.Click
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        If childForm.m_kernel Is Nothing Then Exit Sub
        Dim k As LMHypKernelWrp10.CLMKernel
        k = childForm.m_kernel
        Dim myForm As New FormSiteMap(k, k.WebPath)
        myForm.ShowDialog()

    End Sub
#End Region

#Region "App : Ribbon : Tab Select"
    ''' <summary>
    ''' The handlers in this region forward ribbon clicks to the active document. Some call its
    ''' existing menu and command handlers with Nothing arguments, so those handlers must not rely
    ''' on sender or e. Others call the kernel directly.
    ''' </summary>
    Private Sub ribSelectRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectRefresh.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.C1CmdRefreshObjects_Click(Nothing, Nothing)
    End Sub
    Private Sub ribSelectFollowLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectFollowLink.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.C1CmdFollowLink_Click(Nothing, Nothing)
    End Sub

    Private Sub ribSelectAlignTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAlignTop.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemAlignTop_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Vertical middle alignment and horizontal centre alignment call AlignClick on the kernel.
    ''' Top, bottom, left and right reuse the child's menu handlers.
    ''' </summary>
    Private Sub ribSelectAlignMiddle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAlignMiddle.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.AlignClick(LMHypKernelWrp10.LMAlign.lmAlignCenterVert)
    End Sub
    Private Sub ribSelectAlignBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAlignBottom.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemAlignBottom_Click(Nothing, Nothing)
    End Sub
    Private Sub ribSelectAlignLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAlignLeft.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemAlignLeft_Click(Nothing, Nothing)
    End Sub
    Private Sub ribSelectAlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAlignCenter.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.AlignClick(LMHypKernelWrp10.LMAlign.lmAlignCenterHorz)
    End Sub
    Private Sub ribSelectAlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAlignRight.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemAlignRight_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The three same-size commands differ only in the LMMakeSameSize value passed to the kernel.
    ''' </summary>
    Private Sub ribSelectSameWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectSameWidth.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.MakeSameSizeClick(LMHypKernelWrp10.LMMakeSameSize.lmMakeSameWidth)

    End Sub
    Private Sub ribSelectSameHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectSameHeight.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.MakeSameSizeClick(LMHypKernelWrp10.LMMakeSameSize.lmMakeSameHeight)
    End Sub
    Private Sub ribSelectSameSizeBoth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectSameSizeBoth.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.MakeSameSizeClick(LMHypKernelWrp10.LMMakeSameSize.lmMakeSameSize)
    End Sub

    ''' <summary>
    ''' CenterClick takes the same LMAlign values as AlignClick, horizontal or vertical centre.
    ''' </summary>
    Private Sub ribSelectCenterHorz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectCenterHorz.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.CenterClick(LMHypKernelWrp10.LMAlign.lmAlignCenterHorz)
    End Sub
    Private Sub ribSelectCenterVert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectCenterVert.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.CenterClick(LMHypKernelWrp10.LMAlign.lmAlignCenterVert)
    End Sub

    ''' <summary>
    ''' Even spacing passes the axis as an LMAlign value together with a fixed second argument of 5.
    ''' </summary>
    Private Sub ribSelectSpaceHorz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectSpaceHorz.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.SpacingClick(LMHypKernelWrp10.LMAlign.lmAlignCenterHorz, 5)
    End Sub
    Private Sub ribSelectSpaceVert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectSpaceVert.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.m_kernel.SpacingClick(LMHypKernelWrp10.LMAlign.lmAlignCenterVert, 5)
    End Sub

    Private Sub ribSelectEnlargeTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectEnlargeTop.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemEnlargeTop_Click(Nothing, Nothing)
    End Sub
    Private Sub ribSelectEnlargeBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectEnlargeBottom.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemEnlargeBottom_Click(Nothing, Nothing)
    End Sub
    Private Sub ribSelectEnlargeLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectEnlargeLeft.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemEnlargeLeft_Click(Nothing, Nothing)
    End Sub
    Private Sub ribSelectEnlargeRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectEnlargeRight.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemEnlargeRight_Click(Nothing, Nothing)
    End Sub

    Private Sub ribSelectBringToFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectBringToFront.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemBringtoFront_Click(Nothing, Nothing)
    End Sub
    Private Sub ribSelectSendToBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectSendToBack.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.MenuItemSendtoBack_Click(Nothing, Nothing)
    End Sub
#End Region

#Region "App : Ribbon : Tab Select : Attach : Group"
    ''' <summary>
    ''' Adding to an existing group from the split button's body goes through the child's own group
    ''' command.
    ''' </summary>
    Private Sub ribSelectAddToGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAddToGroup.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.C1CmdGroup_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Creates a new group object and moves the current selection into it as a single undoable step
    ''' between UndoPropertyMarkBegin and UndoPropertyMarkEnd.
    ''' </summary>
    Private Sub ribSelectAddToNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAddToNewGroup.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        Dim listSel() As String
        Dim name As String
        Dim but As Elegant.Ui.Button
        Dim grp As LMHypKernelWrp10.CLMObject
        childForm.m_kernel.UndoPropertyMarkBegin(False)
        ' The selection is saved first because adding the group object comes before the selection
        ' is handed back with SetListNameSelect.
        childForm.m_kernel.GetListNameSelect(listSel)
        name = childForm.m_kernel.AddObjectNoDlgDim0("LMGRP")
        ' An empty name means no group was created; the undo mark is still closed below.
        If name <> "" Then
            ' A temporary button carries the new group in Tag. This lets AddGroup_Click, which
            ' reads the group from its sender's Tag, be reused unchanged.
            but = New Elegant.Ui.Button
            childForm.m_kernel.GetObjectFromName(name, grp)
            CType(but, Windows.Forms.Control).Tag = grp
            childForm.m_kernel.SetListNameSelect(listSel)
            AddGroup_Click(but, Nothing)
        End If
        childForm.m_kernel.UndoPropertyMarkEnd(False)
        ' The object tree is reloaded only in group mode, where the new group membership is shown.
        If Me.m_FormBarListElements.UcObjectTree1.GroupMode Then
            Me.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If
    End Sub
    ''' <summary>
    ''' MouseOverChanged fires on both entering and leaving. The bounds check rebuilds the group
    ''' list only while the pointer is over the button, so the popup is current before it is opened.
    ''' </summary>
    Private Sub ribSelectAddToGroup_MouseOverChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAddToGroup.MouseOverChanged
        Dim pt As Point
        pt = ribSelectAddToGroup.PointToClient(Windows.Forms.Control.MousePosition)
        If pt.X >= 0 And pt.X < ribSelectAddToGroup.Width And pt.Y >= 0 And pt.Y < ribSelectAddToGroup.Height Then
            RefreshGroupList()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the group popup. Item 0 is kept as a fixed entry, and every later item is removed
    ''' after its Click handler is detached, so repeated rebuilds never stack handlers. One button
    ''' is then added for each group object in the kernel.
    ''' </summary>
    Private Sub RefreshGroupList()
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        Dim k As LMHypKernelWrp10.CLMKernel
        k = childForm.m_kernel
        Dim pm As Elegant.Ui.PopupMenu
        pm = ribSelectAddToGroup.Popup
        Dim tblNames() As String
        Dim btn As Elegant.Ui.Button
        Dim i As Integer
        Dim obj As LMHypKernelWrp10.CLMObject
        Try
            While pm.Items.Count > 1
                btn = pm.Items(1)
                RemoveHandler CType(btn, Windows.Forms.Control).Click, AddressOf AddGroup_Click
                pm.Items.RemoveAt(1)
            End While


            k.GetListObjectName(tblNames)
            ' With no objects, the popup is left holding only its first item.
            If tblNames Is Nothing Then
                Exit Sub
            End If
            For i = 0 To UBound(tblNames)
                k.GetObjectFromName(tblNames(i), obj)
                If obj.isGroup Then
                    btn = New Elegant.Ui.Button
                    CType(btn, Windows.Forms.Control).Text = obj.objectname
                    CType(btn, Windows.Forms.Control).Tag = obj
                    pm.Items.Add(btn)
                    ' Locked groups are listed but disabled and get no handler, so they cannot
                    ' receive objects.
                    If obj.IsLock Then
                        CType(btn, Windows.Forms.Control).Enabled = False
                    Else

                        AddHandler CType(btn, Windows.Forms.Control).Click, AddressOf AddGroup_Click
                    End If
                End If
            Next
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Adds the selected objects to the group held in the sender's Tag. The sender must be an
    ''' Elegant.Ui.Button, either a popup item or the temporary button built for a new group.
    ''' Nothing happens when the selection is empty.
    ''' </summary>
    Public Sub AddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        Dim k As LMHypKernelWrp10.CLMKernel
        Dim i As Integer
        Dim objName As String
        Dim objGroup As LMHypKernelWrp10.CLMObject
        Dim obj As LMHypKernelWrp10.CLMObject

        k = childForm.m_kernel
        Dim but As Elegant.Ui.Button

        but = sender
        objGroup = but.Tag
        If k.GetNSelect = 0 Then Exit Sub
        Dim tblnames() As Object
        ' objName takes the first name in the kernel's full object list, not in the selection.
        ' That object is always skipped below.
        k.GetListObjectName(tblnames)
        If tblnames Is Nothing Then Exit Sub
        objName = tblnames(0)

        k.GetListNameSelect(tblnames)
        If tblnames Is Nothing Then Exit Sub
        ' Objects are skipped when they cannot be resolved, are already in this group, are groups
        ' themselves, or match objName. Each remaining object is added by name through
        ' GroupAddObject.
        For i = 0 To UBound(tblnames)
            k.GetObjectFromName(tblnames(i), obj)
            If obj Is Nothing Then Continue For
            If obj.groupName = objGroup.objectname Then Continue For
            If obj.isGroup Then Continue For
            If obj.objectname = objName Then Continue For
            objGroup.GroupAddObject(obj.objectname)
        Next
        If Me.m_FormBarListElements.UcObjectTree1.GroupMode Then
            Me.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If
    End Sub
    Private Sub ribSelectRemoveFromGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectRemoveFromGroup.Click
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        childForm.C1CmdRemoveFromGroup_Click(Nothing, Nothing)
    End Sub
#End Region

#Region "App : Ribbon : Tab Select : Attach : Parent"
    ''' <summary>
    ''' Serves the new-panel button. The split button raises no Click for its parts: its body
    ''' raises ButtonClick and its arrow opens the list.
    ''' </summary>
    Private Sub ribSelectAddToParent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAddToNewPanel.Click, ribSelectAddToParent.Click
        ' Moves the selection into a new panel through the child's AddObjectsInNewPanel; it does
        ' nothing when no document is open.
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        childForm.AddObjectsInNewPanel()
    End Sub
    ''' <summary>
    ''' As with the group button, the bounds check limits the rebuild to the moment the pointer
    ''' enters the parent split button.
    ''' </summary>
    Private Sub ribSelectAddToParent_MouseOverChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribSelectAddToParent.MouseOverChanged
        Dim pt As Point
        pt = ribSelectAddToParent.PointToClient(Windows.Forms.Control.MousePosition)
        If pt.X >= 0 And pt.X < ribSelectAddToParent.Width And pt.Y >= 0 And pt.Y < ribSelectAddToParent.Height Then
            RefreshParentList()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the parent popup from the child's PopulateParentList. Item 0 is kept, the rest are
    ''' removed with their AddParent_Click handlers detached, and each returned object becomes a
    ''' button whose Tag holds the object and whose text is its objectname.
    ''' </summary>
    Private Sub RefreshParentList()
        Dim childForm As FormDocument
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        childForm = Me.ActiveMdiChild
        Dim k As LMHypKernelWrp10.CLMKernel
        k = childForm.m_kernel
        Dim pm As Elegant.Ui.PopupMenu
        pm = ribSelectAddToParent.Popup
        Dim obj As Object
        Dim btn As Elegant.Ui.Button
        Dim item As Elegant.Ui.Button

        Try
            While pm.Items.Count > 1
                btn = pm.Items(1)
                RemoveHandler CType(btn, Windows.Forms.Control).Click, AddressOf AddParent_Click
                pm.Items.RemoveAt(1)
            End While
            For Each obj In childForm.PopulateParentList()
                item = New Elegant.Ui.Button
                CType(item, Windows.Forms.Control).Text = obj.objectname
                CType(item, Windows.Forms.Control).Tag = obj
                pm.Items.Add(item)
                AddHandler CType(item, Windows.Forms.Control).Click, AddressOf AddParent_Click

            Next


        Catch

        End Try


    End Sub
#End Region

#Region "App : Ribbon : Tab Text"
    ''' <summary>
    ''' Applies the chosen font to the selected object. m_updatetoolbar is checked first so that the
    ''' ribbon being filled from the selection does not send the value straight back to the object.
    ''' </summary>
    Private Sub ribTextFontCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextFontCombo.SelectedIndexChanged
        If m_updatetoolbar Then Exit Sub
        ' Entries containing "-----" are separators and are never applied; the combo is reset to
        ' its first entry.
        If InStr(ribTextFontCombo.Text, "-----") <> 0 Then
            ribTextFontCombo.SelectedIndex = 0
            Exit Sub
        End If
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        Dim isText As Boolean
        ' Fonts are applied only when exactly one object is selected and that object reports
        ' NeedTextToolbar. In every other case the handler only returns focus to the document.
        isText = (childForm.m_kernel.GetNSelect = 1)
        Dim found As Boolean
        Dim i As Integer
        Dim listSel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        If isText Then
            Dim physicalName As Object
            Dim logicalName As Object
            Dim state As String
            childForm.m_kernel.GetListNameSelect(listSel)
            childForm.m_kernel.GetObjectFromName(listSel(0), obj)
            If obj Is Nothing Then
                isText = False
            Else
                isText = obj.NeedTextToolbar
            End If
            If Not isText Then Exit Sub
            found = False
            ' Matching is case-insensitive against the listed names. On a match, the logical name
            ' is converted to a physical font name, sent through TTB_FONT, and the combo text is
            ' rewritten as the logical form of that physical name.
            For i = 0 To ribTextFontCombo.Items.Count - 1
                If ribTextFontCombo.Text.ToUpper = CStr(ribTextFontCombo.Items(i)).ToUpper Then
                    physicalName = ConvertToPhysicalFontName(ribTextFontCombo.Text)
                    ' m_InEventTextToolbar is true only while the event is raised, marking the
                    ' change as coming from this ribbon.
                    m_InEventTextToolbar = True
                    obj.RaiseTextToolbarEvent(TTB_FONT, CStr(physicalName))
                    m_InEventTextToolbar = False
                    ribTextFontCombo.Text = ConvertToLogicalFontName(CStr(physicalName))
                    found = True
                End If
            Next
            ' Typed text that matches no entry is not applied. The combo is reset from state slot
            ' 5 of the object, converted to its logical name.
            If Not found Then
                obj.GetTextToolbarState(5, state)
                logicalName = ConvertToLogicalFontName(state)
                ribTextFontCombo.Text = CStr(logicalName)
            End If
        End If
        ' Focus goes back to the document window, so keyboard input resumes there after picking a
        ' font.
        childForm.Focus()
    End Sub
    ''' <summary>
    ''' Shows a wait cursor while the font list drops down; the next StateChanged restores the
    ''' default cursor.
    ''' </summary>
    Private Sub ribTextFontCombo_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextFontCombo.DropDown
        Me.Cursor = Cursors.WaitCursor
    End Sub
    Private Sub ribTextFontCombo_StateChanged(ByVal sender As System.Object, ByVal e As Elegant.Ui.ControlStateChangedEventArgs) Handles ribTextFontCombo.StateChanged
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Toggles underline on the first selected object. State slot 3 is read, and "1" becomes "0"
    ''' while any other value, including an empty one, becomes "1". The new value is sent through
    ''' TTB_UNDERLINE.
    ''' </summary>
    Private Sub ribTextUnderline_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextUnderline.PressedChanged
        If m_updatetoolbar Then Exit Sub
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        Dim listSel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim state As String
        childForm.m_kernel.GetListNameSelect(listSel)
        ' Nothing is selected, so there is no object whose state can be toggled.
        If listSel Is Nothing Then Exit Sub
        childForm.m_kernel.GetObjectFromName(listSel(0), obj)
        If obj Is Nothing Then Exit Sub
        obj.GetTextToolbarState(3, state)
        If state = "1" Then
            state = "0"
        Else
            state = "1"
        End If
        m_InEventTextToolbar = True
        obj.RaiseTextToolbarEvent(TTB_UNDERLINE, state)
        m_InEventTextToolbar = False
    End Sub
    ''' <summary>
    ''' Italic works the same way as underline, using state slot 2 and TTB_ITALIC. Only the first
    ''' selected object is read and changed.
    ''' </summary>
    Private Sub ribTextItalic_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextItalic.PressedChanged
        If m_updatetoolbar Then Exit Sub
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        Dim listSel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim state As String
        childForm.m_kernel.GetListNameSelect(listSel)
        If listSel Is Nothing Then Exit Sub
        childForm.m_kernel.GetObjectFromName(listSel(0), obj)
        If obj Is Nothing Then Exit Sub
        obj.GetTextToolbarState(2, state)
        If state = "1" Then
            state = "0"
        Else
            state = "1"
        End If
        m_InEventTextToolbar = True
        obj.RaiseTextToolbarEvent(TTB_ITALIC, state)
        m_InEventTextToolbar = False
    End Sub
#End Region

End Class
