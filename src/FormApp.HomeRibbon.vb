' Implements the Home ribbon handlers of the MDI main window, and each one acts on the active
' FormDocument or on all open ones. Object buttons either forward to the document's own menu
' handler or ask its kernel to create an object by type key, register the returned name in the
' elements bar, and return focus to the play panel. Grid controls write m_preference, save it, and
' then push it into the kernel of every MDI child. The reset handler rebuilds the docked bars in a
' fixed order. Content alignment applies only to jQuery Mobile kernels: it walks up to a container
' object and sets the floating of its children, all inside one undo mark.
Imports System.Runtime.InteropServices

Imports System.Security.Cryptography

Imports System.Text

Imports Elegant.Ui
Imports Elegant.Ui.Framework

Imports Crownwood.Magic.Controls
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Menus

Imports LMWebCreatorKernelRes10
Imports LMUtilRes10

Imports LMHypKernelWrp10
Imports LMHypPageWRP10
Imports LMHypAppWRP10

Imports LitJSON

Imports System.Security
Imports Microsoft.Win32

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form


    Private Sub ribObjFormFieldDeprecated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjFormFieldDeprecated.Click
        ' A real click (e not Nothing) continues only if m_ribObjMouseDown was set beforehand,
        ' while a call that passes Nothing for e skips that test. Clearing the flag on the next
        ' line means each mouse-down allows at most one insertion.
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        ' CType throws if the active child is not a FormDocument, so every MDI child is assumed to
        ' be one.
        doc = CType(ActiveMdiChild, FormDocument)

        ' Passing Nothing for sender and e runs the document's menu handler exactly as its own
        ' menu would.
        doc.MenuItemAddFormFieldDeprecated_Click(Nothing, Nothing)

        ' Focus goes back to the play panel so that keyboard input after the insertion reaches the
        ' editing surface and not the ribbon.
        doc.panelPlay.Focus()
    End Sub
    Private Sub ribObjGoogleMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjGoogleMap.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        'add Object
        Dim objName As String
        ' AddObjectNoDlgDim0 takes a type key and returns the name the kernel gave the new object,
        ' and that name is the only handle used afterwards.
        objName = doc.m_kernel.AddObjectNoDlgDim0("LMGOOGLEMAP")

        ' Registers the returned name with the elements bar so the object tree lists the new
        ' object.
        m_FormBarListElements.AddElement(objName)

        doc.panelPlay.Focus()
    End Sub
    Private Sub ribObjFlash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjFlash.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemAddFlash_Click(Nothing, Nothing)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjSound.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemAddSound_Click(Nothing, Nothing)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjVideo.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        ' The video button forwards to the document's FLV handler.
        doc.MenuItemAddFLV_Click(Nothing, Nothing)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjGalleryDeprecated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjGalleryDeprecated.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemAddGalerieDeprecated_Click(Nothing, Nothing)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjMessage.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        'add Object
        Dim objName As String
        ' Same pattern as the other direct insertions: create the object by type key, then
        ' register its name.
        objName = doc.m_kernel.AddObjectNoDlgDim0("LMMSG")

        m_FormBarListElements.AddElement(objName)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjCalendarDeprecated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjCalendarDeprecated.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemAddBlogCalendarDeprecated_Click(Nothing, Nothing)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjTabCtl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjTabCtl.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        ' Opens an undo mark that UndoPropertyMarkEnd closes below, and every step in between sits
        ' inside that bracket. No Exit Sub should be placed between the two calls.
        doc.m_kernel.UndoPropertyMarkBegin(False)

        'add Object
        Dim objName As String
        objName = doc.m_kernel.AddObjectNoDlgDim0("LMTABCTL")

        m_FormBarListElements.AddElement(objName)

        Dim km As KernManage.CKernelManage
        km = New KernManage.CKernelManage

        Dim tabCtl As LMTabCtl.OBJTabCtl
        tabCtl = Nothing
        ' Resolves the name just returned into its managed object and uses it as the tab control,
        ' so AddNewTab acts on the object created above.
        tabCtl = km.GetManageObjectFromName(doc.m_kernel, objName)

        ' Gives the new tab control its first tab before the object is selected.
        Call tabCtl.AddNewTab()

        m_FormBarListElements.AddElement(objName)
        ' Selects the new object in the document by its name.
        doc.m_kernel.SelectObjectByName(objName)

        doc.m_kernel.UndoPropertyMarkEnd(False)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjAccordion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjAccordion.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False

        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.m_kernel.UndoPropertyMarkBegin(False)

        'add Object
        Dim objName As String
        ' The accordion follows the same sequence as the tab control: create it, give it a first
        ' tab, select it, and close the undo mark.
        objName = doc.m_kernel.AddObjectNoDlgDim0("LMACCORDION")

        m_FormBarListElements.AddElement(objName)

        Dim km As KernManage.CKernelManage
        km = New KernManage.CKernelManage

        Dim tabCtl As LMAccordion.OBJAccordion
        tabCtl = Nothing
        ' The variable is named tabCtl but holds the accordion object looked up from the new name.
        tabCtl = km.GetManageObjectFromName(doc.m_kernel, objName)

        Call tabCtl.AddNewTab()

        m_FormBarListElements.AddElement(objName)
        doc.m_kernel.SelectObjectByName(objName)

        doc.m_kernel.UndoPropertyMarkEnd(False)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjIFrame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjIFrame.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        'add Object
        Dim objName As String
        objName = doc.m_kernel.AddObjectNoDlgDim0("LMIFRAME")

        m_FormBarListElements.AddElement(objName)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjLine.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemAddLine_Click(Nothing, Nothing)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjPopup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjPopup.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        'add Object
        Dim objName As String
        objName = doc.m_kernel.AddObjectNoDlgDim0("LMPOPUP")

        m_FormBarListElements.AddElement(objName)

        doc.panelPlay.Focus()
    End Sub

    Private Sub ribObjPaypal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjPaypal.Click
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        'add Object
        Dim objName As String
        objName = doc.m_kernel.AddObjectNoDlgDim0("LMPAYPAL")

        m_FormBarListElements.AddElement(objName)

        doc.panelPlay.Focus()
    End Sub

    ''' <summary>
    ''' Public and without a Handles clause, so this runs only when it is called or attached at run
    ''' time.
    ''' </summary>
    Public Sub ribHomeUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemUndo_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' One handler serves both the Home and the Selection cut buttons, and the copy and delete
    ''' handlers below do the same.
    ''' </summary>
    Public Sub ribHomeCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeCut.Click, ribSelectionCut.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemCut_Click(Nothing, Nothing)
    End Sub

    Public Sub ribHomeCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeCopy.Click, ribSelectionCopy.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemCopy_Click(Nothing, Nothing)
    End Sub

    Public Sub ribHomePaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomePaste.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemPaste_Click(Nothing, Nothing)
    End Sub

    Public Sub ribHomeDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeDelete.Click, ribSelectDelete.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        ' Deletes only while the document or the object tree has focus, so pressing delete while
        ' another control such as a ribbon text box has focus leaves page objects alone.
        If doc.ContainsFocus Or m_FormBarListElements.UcObjectTree1.ContainsFocus Then
            doc.MenuItemDelete_Click(Nothing, Nothing)
        End If
    End Sub

    Public Sub ribHomeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeSelectAll.Click
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemSelectAll_Click(Nothing, Nothing)
    End Sub

    Private Sub ribHomeRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeRefresh.Click
        Dim doc As FormDocument
        ' CType of Nothing yields Nothing, so the check that follows covers the case where no
        ' document is open.
        doc = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Exit Sub

        Dim hypkernel As CLMKernel
        hypkernel = doc.m_kernel
        If hypkernel Is Nothing Then Exit Sub

        ' Regenerates the kernel's objects first, then refreshes every visible tree node so the
        ' tree reflects the rebuilt objects.
        hypkernel.RegenerateObjects()

        m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(ThumbnailRefreshOptions.AllItems, False)
    End Sub

    Private Sub ribHomeReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeReload.Click
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        doc.MenuItemRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub ribHomePageWeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomePageWeight.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        Dim choix As Object
        choix = doc.m_kernel.IsSave
        ' The dialog opens only when the kernel's IsSave value is nonzero, and a zero result ends
        ' the handler with nothing shown.
        If choix = 0 Then Exit Sub

        Dim dlg As FormDownloadTime
        dlg = New FormDownloadTime(doc.m_kernel)
        dlg.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        dlg.Dispose()
    End Sub

    Private Sub ribHomeCustomCode_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeCustomCode.Click
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Exit Sub

        Dim hypkernel As CLMKernel
        hypkernel = doc.m_kernel
        If hypkernel Is Nothing Then Exit Sub

        Dim dlg As FormEditCode
        dlg = New FormEditCode(hypkernel)
        dlg.ShowDialog()
        dlg.Dispose()

    End Sub

    Private Sub ribHomeGridVisible_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeGridVisible.PressedChanged
        If ribHomeGridVisible.Pressed = True Then
            ' Stores -1 for pressed and 0 otherwise, which matches the numeric value of True in
            ' VB.
            m_preference.GridVisible = -1
        Else
            m_preference.GridVisible = 0
        End If
        ' The preference is saved first and then copied into each open document's kernel, so
        ' documents opened later and current ones get the same settings.
        m_preference.Save()

        Dim doc As FormDocument
        For i As Integer = 0 To MdiChildren.Length - 1
            doc = CType(MdiChildren(i), FormDocument)
            ' SetKenelPreference copies the stored grid settings into this document's kernel, and
            ' the panel is repainted so the grid change shows at once.
            m_preference.SetKenelPreference(doc.m_kernel)
            doc.panelPlay.Refresh()
        Next
    End Sub

    Private Sub ribHomeGridActive_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeGridActive.PressedChanged
        If ribHomeGridActive.Pressed = True Then
            m_preference.GridActive = -1
        Else
            m_preference.GridActive = 0
        End If

        m_preference.Save()

        Dim doc As FormDocument
        For i As Integer = 0 To MdiChildren.Length - 1
            doc = CType(MdiChildren(i), FormDocument)
            ' Unlike the visibility, size and color handlers, this one does not repaint the panel.
            m_preference.SetKenelPreference(doc.m_kernel)
        Next
    End Sub

    Private Sub ribHomeGridWidth_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeGridWidth.LostFocus
        ' The width is checked only when the field loses focus, not on every keystroke, so partial
        ' input is never applied.
        Call ribHomeGridWidth_TextChanged()
    End Sub

    Private Sub ribHomeGridWidth_TextChanged()
        Dim grid_w As Integer
        ' If parsing fails, grid_w stays 0, so the "< 1" test also rejects it. Input "abc" or "0"
        ' restores the stored width into the field and changes nothing, while "12" is saved and
        ' applied to every document.
        If Integer.TryParse(ribHomeGridWidth.Text, grid_w) = False Or grid_w < 1 Then
            ribHomeGridWidth.Text = m_preference.GridW.ToString()
            Exit Sub
        End If

        m_preference.GridW = grid_w
        m_preference.Save()

        Dim doc As FormDocument
        For i As Integer = 0 To MdiChildren.Length - 1
            doc = CType(MdiChildren(i), FormDocument)
            m_preference.SetKenelPreference(doc.m_kernel)
            doc.panelPlay.Refresh()
        Next
    End Sub

    Private Sub ribHomeGridHeight_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeGridHeight.LostFocus
        Call ribHomeGridHeight_TextChanged()
    End Sub

    Private Sub ribHomeGridHeight_TextChanged()
        Dim grid_h As Integer
        ' Same rule as for the width: text that does not parse, or a value below 1, puts the
        ' stored GridH back in the field.
        If Integer.TryParse(ribHomeGridHeight.Text, grid_h) = False Or grid_h < 1 Then
            ribHomeGridHeight.Text = m_preference.GridH.ToString()
            Exit Sub
        End If

        m_preference.GridH = grid_h
        m_preference.Save()

        Dim doc As FormDocument
        For i As Integer = 0 To MdiChildren.Length - 1
            doc = CType(MdiChildren(i), FormDocument)
            m_preference.SetKenelPreference(doc.m_kernel)
            doc.panelPlay.Refresh()
        Next
    End Sub

    Public Sub ribHomeResetToolbars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeResetToolbars.Click
        ' Clears the object tree before its bar is removed and recreated.
        m_FormBarListElements.UcObjectTree1.ClearAll()

        ' Removes every docked content from the front until the collection is empty.
        Do While m_manager.Contents.Count > 0
            m_manager.Contents.RemoveAt(0)
        Loop

        ' The new elements bar and m_UcElement are both initialised against m_bidonkernel and not
        ' against a document's kernel.
        m_FormBarListElements = New FormListElements(Me, m_bidonkernel)
        m_UcElement.Init(Me, m_bidonkernel)

        ' Docks the elements bar with image index 0 from ImageList1 and a caption taken from the
        ' string resources.
        m_clistelements = m_manager.Contents.Add(m_FormBarListElements, m_ResManString.GetString("RES_BARELEMENTS"), ImageList1, 0)
        m_clistelements.DisplaySize = New Size(550, 500)
        m_clistelements.CaptionBar = False
        m_clistelements.CloseButton = True
        m_clistelements.Control.BackColor = SystemColors.Control
        m_clistelements.Control.ForeColor = SystemColors.ControlText
        m_clistelements.CloseButton = False
        m_clistelements.HideButton = False
        m_clistelements.AutoHideSize = New Size(0, 0)

        m_FormBarListElements.cboView.Visible = False

        Call SetUCtrlTabElementInFormBarListElements()

        ' The pages bar is rebuilt the same way with image index 1, but it keeps a 550 by 500
        ' auto-hide size where the elements bar gets 0 by 0.
        m_FormBarPages = New FormToolPages(Me, m_bidonkernel)
        m_ctpages = m_manager.Contents.Add(m_FormBarPages, m_ResManString.GetString("RES_BARPAGES"), ImageList1, 1)
        m_ctpages.DisplaySize = New Size(550, 500)
        m_ctpages.AutoHideSize = New Size(550, 500)
        m_ctpages.CaptionBar = False
        m_ctpages.CloseButton = True
        m_ctpages.Control.BackColor = SystemColors.Control
        m_ctpages.Control.ForeColor = SystemColors.ControlText
        m_ctpages.CloseButton = False
        m_ctpages.HideButton = False

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)
        ' The tree is bound to the active document's kernel, or to Nothing when no document is
        ' open.
        If doc Is Nothing Then
            m_FormBarListElements.UcObjectTree1.SetKernel(Nothing)
        Else
            m_FormBarListElements.UcObjectTree1.SetKernel(doc.m_kernel)
        End If
        m_FormBarListElements.UcObjectTree1.SetFormApp(Me)

        ' The pages list is loaded only after both bars exist and the tree is bound.
        m_FormBarPages.LoadPagesList()

        ' The mobile variant widens the elements bar to 750 and switches it to its mobile layout
        ' before it is docked.
        If m_bidonkernel.isjQueryMobileVersion Then
            m_clistelements.DisplaySize = New Size(750, 500)
            m_clistelements.AutoHideSize = New Size(0, 0)

            m_FormBarListElements.SetupForMC()
        End If

        ' The elements bar is docked on the right first, and the pages bar and m_cblocs are then
        ' added to that same window content. m_cblocs is re-added here, not recreated, and only
        ' for non-mobile kernels.
        m_wc = m_manager.AddContentWithState(m_clistelements, State.DockRight)
        m_wc.RedockAllowed = False

        m_manager.AddContentToWindowContent(m_ctpages, m_wc)
        If m_bidonkernel.isjQueryMobileVersion = False Then
            m_manager.AddContentToWindowContent(m_cblocs, m_wc)
        End If
        m_manager.ShowAllContents()

        If m_bidonkernel.isjQueryMobileVersion Then
            ' The splitter distance is set after ShowAllContents has displayed the bars.
            m_FormBarListElements.SplitContainer1.SplitterDistance = 400
        End If
    End Sub

    Private Sub ribHomeGridColor_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.DrawComboBoxItemEventArgs) Handles ribHomeGridColor.DrawItem
        Try
            Dim g As Graphics = e.Graphics

            ' The background is painted first so that the swatch drawn afterwards lies on top of
            ' it.
            If (e.IsSelected) Then
                e.PaintSelectedBackground()
            Else
                e.PaintNormalBackground()
            End If

            ' Each combo item is a TextColor, and its r, g and b fields give the swatch color.
            Dim fontColor As TextColor = CType(ribHomeGridColor.Items(e.ItemIndex), TextColor)

            'draw the color
            Dim br As SolidBrush
            br = New SolidBrush(System.Drawing.Color.FromArgb(fontColor.r, fontColor.g, fontColor.b))
            ' A 30 by 13 black rectangle with a 28 by 11 color rectangle inset by one pixel leaves
            ' a one-pixel black frame. For bounds at (10, 20), the frame starts at (11, 21) and
            ' the color starts at (12, 22).
            g.FillRectangle(Brushes.Black, e.Bounds.X + 1, e.Bounds.Y + 1, 30, 13)
            g.FillRectangle(br, e.Bounds.X + 2, e.Bounds.Y + 2, 28, 11)
            br.Dispose()

        Catch expre As Exception
            ' Any drawing error is reported in a message box rather than left to escape the paint
            ' event.
            MsgBox(expre.Message)
        End Try
    End Sub

    Private Sub ribHomeGridColor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ribHomeGridColor.Paint
        Try
            Dim rectangle As Rectangle
            Dim g As Graphics
            Dim bColor As SolidBrush

            ' The rectangle is inset 1 pixel at the top and left and leaves 15 pixels
            ' plus the left padding free on the right. For example, a width of 100 with
            ' left padding 2 gives a rectangle 100 - 15 - 2 = 83 wide, starting at x = 3.
            rectangle = New Rectangle(1 + ribHomeGridColor.Padding.Left, 1, ribHomeGridColor.Width - 15 - ribHomeGridColor.Padding.Left, ribHomeGridColor.Height - 2)
            g = e.Graphics

            ' An enabled combo gets an AliceBlue background, and a disabled one gets a fixed light
            ' blue.
            If ribHomeGridColor.Enabled Then
                g.FillRectangle(Brushes.AliceBlue, rectangle)
            Else
                Using bDisabled As New SolidBrush(Color.FromArgb(255, 229, 239, 250))
                    g.FillRectangle(bDisabled, rectangle)
                End Using
            End If

            Dim fontColor As TextColor
            fontColor = CType(ribHomeGridColor.SelectedItem, TextColor)

            ' With no selected item, only the background is painted.
            If fontColor Is Nothing Then Exit Sub

            If ribHomeGridColor.Enabled Then
                bColor = New SolidBrush(System.Drawing.Color.FromArgb(fontColor.r, fontColor.g, fontColor.b))
            Else
                ' A disabled combo shows its swatch in the shared gray brush instead of the
                ' selected color.
                bColor = CType(Brushes.Gray, SolidBrush)
            End If

            g.FillRectangle(bColor, rectangle.X + 4, rectangle.Y + 4, 15, rectangle.Height - 8)
            ' Only the brush created here is disposed, because the shared Brushes.Gray instance
            ' must stay usable.
            If bColor IsNot Brushes.Gray Then bColor.Dispose()
            ' The swatch is 15 wide, inset 4, inside a frame at inset 3. For a combo 22 high, the
            ' rectangle is 20 high, the swatch runs 12 pixels from y 5, and the frame runs 13
            ' pixels from y 4.
            g.DrawRectangle(Pens.Black, rectangle.X + 3, rectangle.Y + 3, 16, rectangle.Height - 7)

        Catch expre As Exception
            MsgBox(expre.Message)
        End Try
    End Sub

    Private Sub ribHomeGridColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribHomeGridColor.SelectedIndexChanged
        ' While m_updatetoolbar is set, selection changes are ignored and no preferences are
        ' written.
        If m_updatetoolbar Then Exit Sub

        ' An index of -1 means no color is selected, for example while the list is open, so
        ' nothing is stored.
        If ribHomeGridColor.SelectedIndex = -1 Then Exit Sub

        Dim fontColor As TextColor

        fontColor = CType(ribHomeGridColor.SelectedItem, TextColor)

        m_preference.GridColorR = fontColor.r
        m_preference.GridColorG = fontColor.g
        m_preference.GridColorB = fontColor.b
        ' All three channels are saved together and then pushed into every document's kernel, and
        ' each panel is repainted.
        m_preference.Save()

        Dim doc As FormDocument
        For i As Integer = 0 To MdiChildren.Length - 1
            doc = CType(MdiChildren(i), FormDocument)
            m_preference.SetKenelPreference(doc.m_kernel)
            doc.panelPlay.Refresh()
        Next
    End Sub

    Private Sub ribTextStripEncoding_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextStripEncoding.Click
        If ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        Dim objSel As String()
        ' GetListNameSelect fills the array through its argument, and Nothing means no object is
        ' selected.
        doc.m_kernel.GetListNameSelect(objSel)
        If objSel Is Nothing Then Exit Sub

        Dim obj As CLMObject
        doc.m_kernel.GetObjectFromName(objSel(0), obj)
        ' Only the first selected object receives the TTB_RESETTEXT toolbar event.
        obj.RaiseTextToolbarEvent(TTB_RESETTEXT, 0)
    End Sub


    Private Sub ribProjectBackupCreator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribProjectBackupCreator.Click
        MsgBox("TODO: Importer le dialogue de WC5 et terminer de coder la fonctionnalité")
    End Sub
    Private Sub ListViewRecent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewRecent.SelectedIndexChanged
        ' This handler and the two below all re-evaluate the open-project button whenever a list
        ' selection or the selected tab changes.
        CheckOpenProjectButtonState()
    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        CheckOpenProjectButtonState()
    End Sub
    Private Sub ribTabControlOpen_SelectedTabPageChanged(ByVal sender As System.Object, ByVal e As Elegant.Ui.TabPageChangedEventArgs) Handles ribTabControlOpen.SelectedTabPageChanged
        CheckOpenProjectButtonState()
    End Sub

    Private Sub ribButRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButRefresh.Click
        UcExplorerBrowser1.RefreshCurrentNode()
    End Sub

    Private Sub ribTextColorCombo_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextColorCombo.DropDown
        ' Remembers the current color and clears the selection while the list is open, so picking
        ' the same color again still raises a selection change.
        m_oldTextColorSel = ribTextColorCombo.SelectedIndex
        ribTextColorCombo.SelectedIndex = -1
    End Sub
    Private Sub ribTextColorCombo_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextColorCombo.DropDownClosed
        ' If the list closes with nothing picked, the remembered selection is restored.
        If ribTextColorCombo.SelectedIndex = -1 Then
            ribTextColorCombo.SelectedIndex = m_oldTextColorSel
        End If
    End Sub

    Private Sub SetContentAlignment(ByRef obj As CLMObject, ByVal position As Integer)
        Dim floatValue As FLOAT
        ' Only position 3 yields FLOAT.RIGHT, positions 0, 1 and 2 yield FLOAT.LEFT, and any other
        ' value leaves floatValue at its default.
        Select Case position
            Case 0 'left
                floatValue = FLOAT.LEFT
            Case 1 'center
                floatValue = FLOAT.LEFT
            Case 2 'justify
                floatValue = FLOAT.LEFT
            Case 3 'right
                floatValue = FLOAT.RIGHT
        End Select

        If m_updatetoolbar Then Exit Sub
        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)
        If doc.m_kernel Is Nothing Then Exit Sub
        ' Content alignment applies only to jQuery Mobile kernels, and any other kernel is left
        ' untouched.
        If doc.m_kernel.isjQueryMobileVersion = False Then Exit Sub

        'find the parent
        Do While obj.IsCanbeParent = False
            ' Walks up the parent chain until it reaches an object that can hold children. Because
            ' obj is passed ByRef, the caller's variable now refers to that parent as well.
            obj = obj.GetParentObject
        Loop

        ' The flag stays raised while the children are changed and is cleared at the end of this
        ' method.
        m_InEventContentAlignmentToolbar = True

        ' The parent's state goes on the undo stack before IsChildsAlign is changed.
        doc.m_kernel.PushUndoModifyObject(obj, True)

        Dim arrChilds() As String

        obj.GetChildsName(arrChilds)

        ' The chosen position is recorded on the parent, while each child only receives the
        ' derived floating value.
        obj.IsChildsAlign = position

        Dim objChild As CLMObject

        For i As Integer = 0 To UBound(arrChilds)
            doc.m_kernel.GetObjectFromName(arrChilds(i), objChild)
            ' Child names that do not resolve to an object are skipped, and each child that is
            ' found is pushed to undo before its floating value changes.
            If objChild Is Nothing = False Then
                doc.m_kernel.PushUndoModifyObject(objChild, True)
                objChild.floating = floatValue
            End If
        Next

        ' The size change is propagated from the parent first, and then floating boxes are placed
        ' again so the new floating values take effect.
        doc.m_kernel.ReflectSizeChange(obj.objectname)
        doc.m_kernel.PlaceFloatingBoxs()
        m_InEventContentAlignmentToolbar = False
    End Sub

    Private Sub UpdateContentAlignment(ByVal position As Integer)
        If m_updatetoolbar Then Exit Sub

        Dim doc As FormDocument
        doc = CType(ActiveMdiChild, FormDocument)

        If doc.m_kernel Is Nothing Then Exit Sub
        If doc.m_kernel.isjQueryMobileVersion = False Then Exit Sub

        Dim lstrSelname() As String
        doc.m_kernel.GetListNameSelect(lstrSelname)

        If lstrSelname Is Nothing Then Exit Sub

        ' A single undo mark encloses the alignment of every selected object.
        doc.m_kernel.UndoPropertyMarkBegin(False)

        Dim obj As CLMObject
        For Each s As String In lstrSelname
            doc.m_kernel.GetObjectFromName(s, obj)
            If obj Is Nothing = False Then
                ' Only objects that report NeedContentAlignmentToolbar = 1 are aligned. Two
                ' selected children of the same container each lead SetContentAlignment to the
                ' same parent, so it is applied to that parent twice.
                If obj.NeedContentAlignmentToolbar = 1 Then SetContentAlignment(obj, position)
            End If
        Next

        doc.m_kernel.UndoPropertyMarkEnd(False)

    End Sub

End Class
