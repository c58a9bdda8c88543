' Handles callbacks from the editing kernel and the document's context menu, keeping the main
' application form's object tree, ribbon, menus and status bar in step with the document. Each
' kernel callback runs inside a Try whose Catch shows FormUnhandledException. The context-menu
' popup asks the main form to recompute its command state, copies that state onto this form's
' commands, then picks the text menu or the document menu. Mouse moves fill status panels 0, 1 and
' 2 and auto-scroll tabEdit during a drag. Timer1 clears panel 0 again once the pointer leaves
' panelPlay.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports C1.Win
Imports LMWebCreatorKernelRes10
Imports LMUtilRes10
Imports LMGraphicItemInterfaceRes10
Imports WebKitBrowserKerRes10

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the whole project, then rebuilds this form's page list and the main form's ribbon page
    ''' list, so both lists show the saved state.
    ''' </summary>
    Private Sub OnPageSave(ByVal Filename As String)
        Try
            m_project.Save()
            UpdateListPages()
            m_formapp.UpdateRibPages()
        Catch ex As Exception
            Dim dialog As New FormUnhandledException(ex)
            ' Any dialog result other than Cancel runs End, which stops the whole application at
            ' once. Cancel returns from the handler and leaves the failed step undone.
            If dialog.ShowDialog() <> DialogResult.Cancel Then End
        End Try
    End Sub
    Private Sub OnElementDuplicated(ByVal name As String)
        Try
            m_formapp.m_FormBarListElements.UcObjectTree1.DuplicatedObject(name)
        Catch ex As Exception
            Dim dialog As New FormUnhandledException(ex)
            If dialog.ShowDialog() <> DialogResult.Cancel Then End
        End Try
    End Sub

    Private Sub OnElementModified()
        Try

            ' Modifications reported before m_documentReady is set are ignored, so no list, player
            ' panel or tree refresh happens during that time.
            If m_documentReady = True Then

                m_formapp.m_FormBarListElements.RefreshListCOMs()
                UpdatePlayerPanel()
                ' Tree thumbnails are refreshed for all items only when m_refreshTreeView is set.
                ' The COM list and player panel refresh regardless.
                If m_refreshTreeView Then
                    m_formapp.m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(ThumbnailRefreshOptions.AllItems, False)
                End If

            End If
        Catch ex As Exception
            Dim dialog As New FormUnhandledException(ex)
            If dialog.ShowDialog() <> DialogResult.Cancel Then End
        End Try
    End Sub
    Private Sub OnElementMoved(ByVal zorderchanged As Boolean)
        Try
            ' A z-order change alters the order of the object tree, so the tree is fully reloaded.
            ' A plain move only needs the element panel refreshed.
            If zorderchanged Then
                m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
            Else
                m_formapp.m_UcElement.Refresh()
            End If

        Catch ex As Exception
            Dim dialog As New FormUnhandledException(ex)
            If dialog.ShowDialog() <> DialogResult.Cancel Then End
        End Try
    End Sub

    Private Sub FromEventActivateApplication()
        Try
            m_formapp.Activate()
            ' Setting TopMost to True and then back to False raises the main window above others
            ' without leaving it pinned on top.
            m_formapp.TopMost = True
            m_formapp.TopMost = False
        Catch ex As Exception
            Dim dialog As New FormUnhandledException(ex)
            If dialog.ShowDialog() <> DialogResult.Cancel Then End
        End Try
    End Sub
    Private Sub FromEventActivateDocument()
        Try
            Me.BringToFront()
        Catch ex As Exception
            Dim dialog As New FormUnhandledException(ex)
            If dialog.ShowDialog() <> DialogResult.Cancel Then End
        End Try
    End Sub

    Private Sub MenuItemAddPassword_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPassword.Click

        MenuItemPageProperties()

    End Sub

    Public Sub ContextMenu1_Popup(sender As Object, e As EventArgs) Handles ContextMenu1.Popup

        C1CmdPaste.Enabled = GetClipboardPasteInfo(m_formapp.m_clipboardFormatID)

        PopulateGroupMenu(Me.C1SubAddGroup)

        ' The flag is raised only while UpdateMenu runs. The main form's commands then hold
        ' enabled states for the current selection, and the lines below copy them.
        m_formapp.m_updatingMenu = True
        m_formapp.UpdateMenu()
        m_formapp.m_updatingMenu = False

        Me.C1CmdCut.Enabled = m_formapp.C1CmdCut.Enabled
        Me.C1CmdCopy.Enabled = m_formapp.C1CmdCopy.Enabled
        Me.C1CmdPaste.Enabled = m_formapp.C1CmdPaste.Enabled
        Me.C1CmdDelete.Enabled = m_formapp.C1CmdDelete.Enabled
        Me.C1CmdLink.Enabled = m_formapp.C1CmdLink.Enabled
        Me.C1CmdToFront.Enabled = m_formapp.C1CmdToFront.Enabled
        Me.C1CmdToBack.Enabled = m_formapp.C1CmdToBack.Enabled
        Me.C1SubAlign.Enabled = m_formapp.C1SubAlign.Enabled
        Me.C1SubEnlarge.Enabled = m_formapp.C1SubEnlarge.Enabled
        Me.C1SubAddGroup.Enabled = m_formapp.C1SubAddGroup.Enabled
        Me.C1CmdRemoveGroup.Enabled = m_formapp.C1CmdRemoveGroup.Enabled
        Me.C1CmdRemoveFromGroup.Enabled = m_formapp.C1CmdRemoveFromGroup.Enabled
        Me.C1CmdGroupSelectAll.Enabled = m_formapp.C1CmdGroupSelectAll.Enabled

        ' Group commands are hidden whenever the kernel reports the jQuery Mobile version. Their
        ' enabled flags are still copied above.
        C1SubAddGroup.Visible = Not m_kernel.isjQueryMobileVersion()
        Me.C1CmdRemoveGroup.Visible = Not m_kernel.isjQueryMobileVersion()
        Me.C1CmdRemoveFromGroup.Visible = Not m_kernel.isjQueryMobileVersion()
        Me.C1CmdGroupSelectAll.Visible = Not m_kernel.isjQueryMobileVersion()

        C1CmdAddCreatePanel.Enabled = m_formapp.C1CmdAddCreatePanel.Enabled
        C1SubAddParent.Enabled = m_formapp.ribSelectAddToParent.Enabled

        ' Refresh Objects is enabled as soon as one selected object supports regeneration, and the
        ' loop stops there. An empty selection, or names that resolve to Nothing, leave it
        ' disabled.
        Dim listSelect() As String
        m_kernel.GetListNameSelect(listSelect)
        Dim i As Integer
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim supportRegeneration As Boolean = False
        If listSelect IsNot Nothing Then
            For i = 0 To UBound(listSelect)
                m_kernel.GetObjectFromName(listSelect(i), obj)
                If obj IsNot Nothing Then
                    If obj.SupportsRegenerate() Then
                        supportRegeneration = True
                        Exit For
                    End If
                End If
            Next
        End If

        Me.C1CmdRefreshObjects.Enabled = supportRegeneration

        Me.C1CmdProperties.Enabled = m_formapp.C1CmdProperties.Enabled
        Dim posscr As Drawing.Point = Me.PointToClient(System.Windows.Forms.Control.MousePosition)

        Dim txtlink As String
        Dim nx = System.Windows.Forms.Control.MousePosition.X
        Dim ny = System.Windows.Forms.Control.MousePosition.Y
        ' Follow Link needs exactly one selected object and a link under the mouse ending in
        ' ".PAG", compared in upper case. For example, "intro.pag" enables it, while "site.htm" or
        ' an empty string disables it.
        If m_kernel.GetNSelect() = 1 Then

            txtlink = m_kernel.IsLink(nx, ny)
            If txtlink <> "" Then
                If txtlink.ToUpper.EndsWith(".PAG") Then
                    Me.C1CmdFollowLink.Enabled = True
                Else
                    Me.C1CmdFollowLink.Enabled = False
                End If
            Else
                Me.C1CmdFollowLink.Enabled = False
            End If
        Else
            Me.C1CmdFollowLink.Enabled = False
        End If

        ' When the selection count is not 1, txtlink is never assigned, so menuright_link becomes
        ' Nothing.
        menuright_link = txtlink

        ' The text menu is used only when exactly one object is selected and that object reports
        ' IsTextFocused. Otherwise the document menu opens at the mouse position in client
        ' coordinates.
        Dim bIsTextSelected As Boolean = m_kernel.GetNSelect() = 1
        If bIsTextSelected Then

            Dim listObjects() As String
            Dim obj2 As LMHypKernelWrp10.CLMObject
            m_kernel.GetListNameSelect(listObjects)
            m_kernel.GetObjectFromName(listObjects(0), obj2)

            If obj2 Is Nothing Then
                bIsTextSelected = False
            Else
                bIsTextSelected = obj2.IsTextFocused()
            End If
        End If


        If bIsTextSelected Then

            Me.C1ContextMenuTexte.Visible = True
            Me.C1ContextMenuTexte.ShowContextMenu(Me, PointToClient(System.Windows.Forms.Control.MousePosition))
        Else
            Me.C1ContextMenuDoc.Visible = True
            Me.C1ContextMenuDoc.ShowContextMenu(Me, PointToClient(System.Windows.Forms.Control.MousePosition))
        End If
    End Sub

    ''' <summary>
    ''' xscr/yscr are screen coordinates used for link lookup and auto-scroll. x/y go to status
    ''' panel 0. xobj/yobj are shown with the selected object's w and h. dodrag = 1 marks a drag in
    ''' progress.
    ''' </summary>
    Private Sub OnKernelMouseMoved(ByVal xscr As Integer, ByVal yscr As Integer, ByVal x As Integer, ByVal y As Integer, ByVal dodrag As Integer, ByVal xobj As Integer, ByVal yobj As Integer, ByVal wobj As Integer, ByVal hobj As Integer)

        Try

            Dim str_pos As String
            Dim str_link As String
            str_pos = "X: " & x & ", Y: " & y
            m_formapp.StatusBar1.Panels(0).Text = str_pos

            ' Failures while reading the selection geometry are swallowed here, so the link text
            ' and auto-scroll below still run.
            Try
                If m_kernel.GetNSelect() = 1 Then
                    Dim listSelect() As String
                    m_kernel.GetListNameSelect(listSelect)
                    Dim obj As LMHypKernelWrp10.CLMObject
                    m_kernel.GetObjectFromName(listSelect(0), obj)
                    If obj IsNot Nothing Then
                        m_formapp.StatusBar1.Panels(1).Text = "X, Y, W, H: " & CStr(xobj) & ", " & CStr(yobj) & ", " & CStr(obj.w) & ", " & CStr(obj.h)
                    End If

                End If
            Catch
            End Try

            str_link = m_kernel.IsLink(xscr, yscr)

            ' A gadget link ends in a numeric id after its last space. For example, "GADGET 7"
            ' gives Substring " 7", and CInt gives 7. The last name whose tabtype equals the id is
            ' shown, and with no match the text is just "GADGET : ".
            If str_link.StartsWith("GADGET") Then
                Dim tabtype() As Integer
                Dim tabname() As String
                m_kernel.GetListGadget(tabtype, tabname)
                Dim idGadget As Integer = CInt(str_link.Substring(str_link.LastIndexOf(" ")))
                Dim i As Integer
                Dim nameGadget As String
                For i = 0 To UBound(tabtype)
                    If tabtype(i) = idGadget Then
                        nameGadget = tabname(i)
                    End If

                Next
                str_link = "GADGET : " & nameGadget
            Else
                ' Links other than gadgets are shown as paths relative to the project.
                str_link = m_kernel.FileToRelatifPath(str_link)
            End If

            m_formapp.StatusBar1.Panels(2).Text = str_link

            ' AutoScrollPosition reads back negative offsets but is set with positive ones, hence
            ' the negation when it is assigned.
            Dim scrollstep As Integer = 5
            If dodrag = 1 Then

                Dim posscr As Drawing.Point
                posscr.X = xscr
                posscr.Y = yscr
                posscr = Me.PointToClient(posscr)

                Dim x_scroll As Integer = tabEdit.AutoScrollPosition.X
                Dim y_scroll As Integer = tabEdit.AutoScrollPosition.Y

                ' Within 5 px of the left edge, when already scrolled, the view moves back 5 px,
                ' clamped at 0. For example, an offset of -3 becomes 2 and is clamped to 0, so the
                ' left edge is reached exactly.
                If posscr.X < 5 And x_scroll < 0 Then
                    x_scroll = x_scroll + scrollstep
                    If x_scroll > 0 Then
                        x_scroll = 0
                    End If
                End If

                If posscr.Y < 5 And y_scroll < 0 Then
                    y_scroll = y_scroll + scrollstep
                    If y_scroll > 0 Then
                        y_scroll = 0
                    End If
                End If

                If x_scroll <> tabEdit.AutoScrollPosition.X Or _
                    y_scroll <> tabEdit.AutoScrollPosition.Y Then

                    ' After a scroll the kernel redraws, and the method returns. A left or top
                    ' scroll therefore wins over a right or bottom scroll in the same move event.
                    tabEdit.AutoScrollPosition = New Drawing.Point(-x_scroll, -y_scroll)
                    m_kernel.UpdateWindows()
                    Exit Sub
                End If

                ' The right edge is tested against the form's full Width, while the bottom edge
                ' uses the client height. Both trigger within 10 px and scroll a further 5 px.
                If posscr.X > Me.Width - 10 Then
                    x_scroll = x_scroll - scrollstep

                End If

                If posscr.Y > Me.ClientRectangle.Height - 10 Then
                    y_scroll = y_scroll - scrollstep

                End If

                If x_scroll <> tabEdit.AutoScrollPosition.X Or _
                    y_scroll <> tabEdit.AutoScrollPosition.Y Then

                    tabEdit.AutoScrollPosition = New Drawing.Point(-x_scroll, -y_scroll)
                    m_kernel.UpdateWindows()
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            Dim dialog As New FormUnhandledException(ex)
            If dialog.ShowDialog() <> DialogResult.Cancel Then End
        End Try

    End Sub

    ''' <summary>
    ''' Stops Timer1 when the form closes.
    ''' </summary>
    Private Sub FormDocument_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Clears the position text in panel 0 only when the pointer is outside panelPlay. The panel's
    ''' screen rectangle takes its origin from DisplayRectangle and its size from Width and Height.
    ''' Any error in this handler is ignored.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try

            Dim winpos As Drawing.Point
            winpos.X = panelPlay.DisplayRectangle.X
            winpos.Y = panelPlay.DisplayRectangle.Y
            winpos = panelPlay.PointToScreen(winpos)

            Dim winrect As Drawing.Rectangle
            winrect.X = winpos.X
            winrect.Y = winpos.Y
            winrect.Width = panelPlay.Width
            winrect.Height = panelPlay.Height

            Dim posover As Drawing.Point = System.Windows.Forms.Control.MousePosition
            If winrect.Contains(posover) Then
                Exit Sub
            End If

            m_formapp.StatusBar1.Panels(0).Text = ""

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sets the command text and rebuilds its tooltip from that text with every "&amp;" removed. If
    ''' the old tooltip ended with ")", its part from the last "(" is kept and appended. For
    ''' example, old "Copy (Ctrl+C)" with text "&amp;Copier" gives "Copier (Ctrl+C)".
    ''' </summary>
    Private Sub LocalizeMenuItem(ByRef cl As C1.Win.C1Command.C1CommandLink, text As String)
        Dim oldtxt As String
        cl.Text = text
        If cl.ToolTipText <> "" Then
            If Mid(cl.ToolTipText, Len(cl.ToolTipText)) = ")" Then
                Dim idx As Integer = InStrRev(cl.ToolTipText, "(")
                oldtxt = Mid(cl.ToolTipText, idx)
            End If
        End If
        cl.ToolTipText = Replace(text, "&", "")
        If Len(oldtxt) > 0 Then cl.ToolTipText += " " + oldtxt

    End Sub

End Class
