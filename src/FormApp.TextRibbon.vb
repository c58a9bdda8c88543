Imports LMHypKernelWrp10

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "App : Ribbon : Palette of elements"
    ' Each item inserts its element as the items of FormApp.HomeRibbon.vb do: a click counts only
    ' after a mouse press on the item (ribObjMouseDown), or when raised with e = Nothing (the
    ' gallery).

    Private Sub ribObjText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjText.Click
        ' Each palette handler passes its own e, so InsertFromPalette can tell a ribbon click (e
        ' set, which needs the mouse-down flag) from a call with e = Nothing. The document's menu
        ' handler is then called with Nothing for both of its arguments.
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddText_Click(Nothing, Nothing))
    End Sub

    Private Sub ribObjImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjImage.Click
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddImage_Click(Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' Both the current and the older button item insert the same button element.
    ''' </summary>
    Private Sub ribObjButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjButton.Click, ribObjButtonOld.Click
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddButton_Click(Nothing, Nothing))
    End Sub

    Private Sub ribObjMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjMenu.Click
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddMenu_Click(Nothing, Nothing))
    End Sub

    Private Sub ribObjMenuDeprecated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjMenuDeprecated.Click
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddMenuSystemDeprecated_Click(Nothing, Nothing))
    End Sub

    Private Sub ribObjBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjBox.Click
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddBox_Click(Nothing, Nothing))
    End Sub

    Private Sub ribObjGallery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjGallery.Click
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddGalerieDeprecated_Click(Nothing, Nothing))
    End Sub

    Private Sub ribObjBlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjBlog.Click
        ' The blog item inserts through the document's C1CmdRSS_Click handler.
        InsertFromPalette(e, Sub(doc) doc.C1CmdRSS_Click(Nothing, Nothing))
    End Sub

    Private Sub ribObjWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjWeb.Click
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddWebObject_Click(Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' Both form items insert through the same deprecated form handler.
    ''' </summary>
    Private Sub ribObjForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjForm.Click, ribObjFormDeprecated.Click
        InsertFromPalette(e, Sub(doc) doc.MenuItemAddFormDeprecated_Click(Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' The body of the items of FormApp.HomeRibbon.vb: the guard, then the document's insert, then
    ''' the focus.
    ''' </summary>
    Private Sub InsertFromPalette(ByVal e As System.EventArgs, ByVal insert As Action(Of FormDocument))
        ' And evaluates both sides. The call goes on when e is Nothing, or when a mouse press on
        ' the item has set m_ribObjMouseDown.
        If e IsNot Nothing And Not (m_ribObjMouseDown) Then Exit Sub
        ' The flag is cleared before the document check, so a press is used up even when no
        ' document is open. The next ribbon click then needs a new press.
        m_ribObjMouseDown = False
        If ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument
        ' CType throws InvalidCastException if the active child is not a FormDocument.
        doc = CType(ActiveMdiChild, FormDocument)

        insert(doc)

        ' After the insert, focus moves to the document's panelPlay, so keyboard input goes to the
        ' page and not to the ribbon.
        doc.panelPlay.Focus()
    End Sub


    Private Sub ribObjPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjPanel.Click
        ' Elements that are added by type code alone go through AddRibObject, and so through the
        ' same guard and focus as InsertFromPalette.
        AddRibObject(e, "LMPANEL")
    End Sub

    Private Sub ribObjGoogleTranslate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjGoogleTranslate.Click
        AddRibObject(e, "LMGOOGLETRANSLATE")
    End Sub

    ''' <summary>
    ''' The Facebook and Twitter items both add the same LMSOCIAL element.
    ''' </summary>
    Private Sub ribObjSocial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjFacebook.Click, ribObjTwitter.Click
        AddRibObject(e, "LMSOCIAL")
    End Sub

    Private Sub ribObjHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjHeader.Click
        AddRibObject(e, "LMHEADER")
    End Sub

    Private Sub ribObjFooter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjFooter.Click
        AddRibObject(e, "LMFOOTER")
    End Sub

    Private Sub ribObjNavBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjNavBar.Click
        AddRibObject(e, "LMNAVBAR")
    End Sub

    Private Sub ribObjListView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjListView.Click
        AddRibObject(e, "LMLISTVIEW")
    End Sub

    Private Sub ribObjLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjLabel.Click
        AddRibObject(e, "LMLABEL")
    End Sub

    Private Sub ribObjDiaporama_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjDiaporama.Click
        AddRibObject(e, "LMDIAPORAMA")
    End Sub

    Private Sub ribObjYoutube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjYoutube.Click
        AddRibObject(e, "LMYOUTUBE")
    End Sub

    Private Sub ribObjCloudElement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjCloudElement.Click
        AddRibObject(e, "LMCLOUD")
    End Sub

    ''' <summary>
    ''' The body of ribObjGoogleMap_Click for an element added by its type code alone.
    ''' </summary>
    Private Sub AddRibObject(ByVal e As System.EventArgs, ByVal code As String)
        ' The kernel call runs first, and its result goes to m_FormBarListElements.AddElement. The
        ' elements bar therefore gets the object that the kernel returned for this code.
        InsertFromPalette(e, Sub(doc) m_FormBarListElements.AddElement(doc.m_kernel.AddObjectNoDlgDim0(code)))
    End Sub

    ''' <summary>
    ''' The page item is not among the items that set m_ribObjMouseDown: it adds a page at once.
    ''' </summary>
    Private Sub ribObjPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribObjPage.Click
        NewPageFromApp()
    End Sub
#End Region

#Region "App : New page"
    Private Sub ButtonNewPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewPage.Click, ribFileNewPage2.Click
        NewPageFromApp()
    End Sub

    Private Sub C1CmdNewPage_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdNewPage.Click
        NewPageFromApp()
    End Sub

    ''' <summary>
    ''' The pages panel makes the page and shows it; the project ribbon then lists it, as after
    ''' ButtonManagePage_Click.
    ''' </summary>
    Private Sub NewPageFromApp()
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        ' The pages panel's own button handler is called with Nothing arguments, as if its
        ' new-page button had been clicked.
        m_FormBarPages.butNewPage_Click(Nothing, Nothing)
        ' This runs after the page is made, so the project ribbon reads the list with the new page
        ' in it.
        UpdateProjectRibbon()
    End Sub
#End Region

#Region "App : Palette"
    Private Sub ButManagePalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButManagePalette.Click
        ' The sender and e are passed on unchanged to the palette colour editor.
        ButModifyPaletteColors_Click(sender, e)
    End Sub
#End Region

#Region "App : Ribbon : Tab Text (toggles and lists)"
    ''' <summary>
    ''' The one selected element when it takes the text toolbar, else Nothing.
    ''' </summary>
    Private Function SelectedTextElement() As CLMObject
        Dim childForm As FormDocument = Me.ActiveMdiChild
        If childForm Is Nothing OrElse childForm.m_kernel Is Nothing Then Return Nothing
        ' With zero or several elements selected, the result is Nothing. Past this check,
        ' listSel(0) below is the only selected name.
        If childForm.m_kernel.GetNSelect <> 1 Then Return Nothing
        Dim listSel() As String
        Dim obj As CLMObject
        childForm.m_kernel.GetListNameSelect(listSel)
        childForm.m_kernel.GetObjectFromName(listSel(0), obj)
        ' A selected element that does not use the text toolbar also gives Nothing, so callers
        ' never send text commands to it.
        If obj Is Nothing OrElse Not obj.NeedTextToolbar Then Return Nothing
        Return obj
    End Function

    ''' <summary>
    ''' Same toggle as italic, using attribute 1.
    ''' </summary>
    Private Sub ribTextBold_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextBold.PressedChanged
        If m_updatetoolbar Then Exit Sub
        Dim childForm As FormDocument
        childForm = Me.ActiveMdiChild
        If childForm Is Nothing Then Exit Sub
        Dim listSel() As String
        Dim obj As LMHypKernelWrp10.CLMObject
        Dim state As String
        ' This handler does not check how many elements are selected. With several selected, it
        ' reads and sets only the first name's bold state.
        childForm.m_kernel.GetListNameSelect(listSel)
        If listSel Is Nothing Then Exit Sub
        childForm.m_kernel.GetObjectFromName(listSel(0), obj)
        If obj Is Nothing Then Exit Sub
        obj.GetTextToolbarState(1, state)
        ' The toggle is based on the element's state, not on the button's Pressed value. For
        ' example, "1" sends "0", and "0" or any other value sends "1".
        If state = "1" Then
            state = "0"
        Else
            state = "1"
        End If
        ' While this flag is set, UpdateToolbarEditText exits at its first line, so the ribbon is
        ' not rewritten while the element applies the change.
        m_InEventTextToolbar = True
        obj.RaiseTextToolbarEvent(TTB_BOLD, state)
        m_InEventTextToolbar = False
    End Sub

    ''' <summary>
    ''' The ribbon's text buttons go through the menu commands' forwarders to the active document.
    ''' </summary>
    Private Sub ForwardTextCommand(ByVal forward As Action(Of Object, C1.Win.C1Command.ClickEventArgs))
        ' UpdateToolbar* methods hold m_updatetoolbar at True while they set Pressed values.
        ' PressedChanged events raised by such a refresh therefore stop here and send no command
        ' back to the element.
        If m_updatetoolbar Then Exit Sub
        m_InEventTextToolbar = True
        ' The menu handlers receive Nothing for both the sender and the ClickEventArgs.
        forward(Nothing, Nothing)
        m_InEventTextToolbar = False
    End Sub

    ''' <summary>
    ''' The four alignment buttons act when pressed; the idle refresh releases the other three.
    ''' </summary>
    Private Sub ribTextAlignLeft_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextAlignLeft.PressedChanged
        ' Only a press acts. Releasing a button also raises PressedChanged, but it is ignored
        ' here, so switching alignment sends a single command.
        If ribTextAlignLeft.Pressed Then ForwardTextCommand(AddressOf C1CmdTxtLeftJusti_Click)
    End Sub

    Private Sub ribTextAlignCenter_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextAlignCenter.PressedChanged
        If ribTextAlignCenter.Pressed Then ForwardTextCommand(AddressOf C1CmdTxtCentered_Click)
    End Sub

    Private Sub ribTextAlignRight_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextAlignRight.PressedChanged
        If ribTextAlignRight.Pressed Then ForwardTextCommand(AddressOf C1CmdTxtRightJusti_Click)
    End Sub

    Private Sub ribTextAlignJustify_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextAlignJustify.PressedChanged
        If ribTextAlignJustify.Pressed Then ForwardTextCommand(AddressOf C1CmdTxtJustified_Click)
    End Sub

    ''' <summary>
    ''' Bullet, numbering and indent act on Click, not PressedChanged. When UpdateToolbarEditText
    ''' sets their Pressed state, no command is sent.
    ''' </summary>
    Private Sub ribTextBullet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextBullet.Click
        ForwardTextCommand(AddressOf C1CmdTxtBullet_Click)
    End Sub

    Private Sub ribTextNumbered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextNumbered.Click
        ForwardTextCommand(AddressOf C1CmdTxtBulletNum_Click)
    End Sub

    Private Sub ribTextIndentLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextIndentLeft.Click
        ForwardTextCommand(AddressOf C1CmdTxtIndentLeft_Click)
    End Sub

    Private Sub ribTextIndentRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextIndentRight.Click
        ForwardTextCommand(AddressOf C1CmdTxtIndentRight_Click)
    End Sub

    Private Sub ribTextNextLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextNextLink.Click
        ' The next-link command is called directly, without the m_updatetoolbar check or the
        ' m_InEventTextToolbar flag.
        C1CmdNextLink_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Typed text reaches the font once it names a font of the list that the element does not
    ''' have yet (choosing from the list also raises SelectedIndexChanged).
    ''' </summary>
    Private Sub ribTextFontCombo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextFontCombo.TextChanged
        If m_updatetoolbar Then Exit Sub
        ' Text that is only part of a name, such as "Ari" while typing "Arial", matches no list
        ' entry, so nothing is sent until a listed name is complete.
        If ribTextFontCombo.FindStringExact(ribTextFontCombo.Text) < 0 Then Exit Sub
        Dim obj As CLMObject = SelectedTextElement()
        If obj Is Nothing Then Exit Sub
        Dim state As String
        obj.GetTextToolbarState(5, state)
        ' The element's font is converted the same way as the list entries and
        ' UpdateToolbarEditText, so the current font is not sent again.
        If ConvertToLogicalFontName(state) = ribTextFontCombo.Text Then Exit Sub
        ' The SelectedIndexChanged handler is reused with the same sender and e to apply the font.
        ribTextFontCombo_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub ribTextFontSizeCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextFontSizeCombo.SelectedIndexChanged
        If m_updatetoolbar Then Exit Sub
        ' With no selected entry, nothing is sent.
        If ribTextFontSizeCombo.SelectedIndex = -1 Then Exit Sub
        SetTextFontSize(CStr(ribTextFontSizeCombo.SelectedItem))
    End Sub

    Private Sub ribTextFontSizeCombo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextFontSizeCombo.TextChanged
        If m_updatetoolbar Then Exit Sub
        ' Each change to the text calls SetTextFontSize. It drops values that are not numeric or
        ' that are unchanged.
        SetTextFontSize(ribTextFontSizeCombo.Text)
    End Sub

    ''' <summary>
    ''' Code 6 takes the size as digits (read back at UpdateToolbarEditText); an empty or
    ''' unchanged size is not sent.
    ''' </summary>
    Private Sub SetTextFontSize(ByVal size As String)
        ' For example, " 12 " becomes "12" and is sent. An empty string or "12px" is not sent.
        size = Trim(size)
        If size = "" OrElse Not IsNumeric(size) Then Exit Sub
        Dim obj As CLMObject = SelectedTextElement()
        If obj Is Nothing Then Exit Sub
        Dim state As String
        obj.GetTextToolbarState(6, state)
        ' The sizes are compared as strings, so "12" and "12.0" count as different. This check
        ' also stops TextChanged and SelectedIndexChanged from sending the same size twice.
        If state = size Then Exit Sub
        m_InEventTextToolbar = True
        obj.RaiseTextToolbarEvent(TTB_FONTSIZE, size)
        m_InEventTextToolbar = False
    End Sub

    ''' <summary>
    ''' Code 4 takes the colour as "r,g,b". -1 (set while the list is open) sends nothing.
    ''' </summary>
    Private Sub ribTextColorCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribTextColorCombo.SelectedIndexChanged
        If m_updatetoolbar Then Exit Sub
        If ribTextColorCombo.SelectedIndex = -1 Then Exit Sub
        Dim obj As CLMObject = SelectedTextElement()
        If obj Is Nothing Then Exit Sub
        Dim fontColor As TextColor = CType(ribTextColorCombo.SelectedItem, TextColor)
        ' For example, Color.Maroon gives "128,0,0". UpdateToolbarEditText parses state 4 in this
        ' same form.
        Dim rgb As String = fontColor.r & "," & fontColor.g & "," & fontColor.b
        Dim state As String
        obj.GetTextToolbarState(4, state)
        ' A colour equal to the element's current state is not sent again.
        If state = rgb Then Exit Sub
        m_InEventTextToolbar = True
        obj.RaiseTextToolbarEvent(TTB_COLOR, rgb)
        m_InEventTextToolbar = False
    End Sub

    Private Sub ribTextColorCombo_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.DrawComboBoxItemEventArgs) Handles ribTextColorCombo.DrawItem
        Try
            Dim g As Graphics = e.Graphics

            If (e.IsSelected) Then
                e.PaintSelectedBackground()
            Else
                e.PaintNormalBackground()
            End If

            ' Every item is a TextColor, which FillTextToolbarLists puts in the list.
            Dim fontColor As TextColor = CType(ribTextColorCombo.Items(e.ItemIndex), TextColor)

            'draw the color
            Dim br As SolidBrush
            br = New SolidBrush(System.Drawing.Color.FromArgb(fontColor.r, fontColor.g, fontColor.b))
            ' The black 30×13 box, with the 28×11 colour drawn one pixel inside it, leaves a
            ' one-pixel black frame around the swatch.
            g.FillRectangle(Brushes.Black, e.Bounds.X + 1, e.Bounds.Y + 1, 30, 13)
            g.FillRectangle(br, e.Bounds.X + 2, e.Bounds.Y + 2, 28, 11)
            ' A new brush is made for each item, and it is disposed here once it is drawn.
            br.Dispose()

        Catch expre As Exception
            ' An exception during drawing is shown in a message box instead of being raised from
            ' the draw event.
            MsgBox(expre.Message)
        End Try
    End Sub

    Private Sub ribTextColorCombo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ribTextColorCombo.Paint
        Try
            Dim rectangle As Rectangle
            Dim g As Graphics
            Dim bColor As SolidBrush

            ' The box starts at 1 + Padding.Left and ends at Width - 14, so the right 14 pixels
            ' are not painted here. It also leaves one pixel at the top and bottom.
            rectangle = New Rectangle(1 + ribTextColorCombo.Padding.Left, 1, ribTextColorCombo.Width - 15 - ribTextColorCombo.Padding.Left, ribTextColorCombo.Height - 2)
            g = e.Graphics

            If ribTextColorCombo.Enabled Then
                g.FillRectangle(Brushes.AliceBlue, rectangle)
            Else
                ' The disabled background uses a fixed light blue ARGB colour, and the Using block
                ' disposes its brush.
                Using bDisabled As New SolidBrush(Color.FromArgb(255, 229, 239, 250))
                    g.FillRectangle(bDisabled, rectangle)
                End Using
            End If

            Dim fontColor As TextColor
            ' SelectedItem is Nothing when SelectedIndex is -1, which UpdateToolbarEditText sets
            ' when no text element is shown.
            fontColor = CType(ribTextColorCombo.SelectedItem, TextColor)

            ' With no selected color, only the background is painted.
            If fontColor Is Nothing Then Exit Sub

            If ribTextColorCombo.Enabled Then
                bColor = New SolidBrush(System.Drawing.Color.FromArgb(fontColor.r, fontColor.g, fontColor.b))
            Else
                ' When the combo is disabled, the swatch is gray whatever colour is selected.
                bColor = CType(Brushes.Gray, SolidBrush)
            End If

            ' DrawRectangle covers width + 1 pixels, so the frame runs from X+3 to X+19 and
            ' encloses the 15-pixel swatch from X+4 to X+18.
            g.FillRectangle(bColor, rectangle.X + 4, rectangle.Y + 4, 15, rectangle.Height - 8)
            ' Brushes.Gray is a shared stock brush, so only a brush made above is disposed.
            If bColor IsNot Brushes.Gray Then bColor.Dispose()
            g.DrawRectangle(Pens.Black, rectangle.X + 3, rectangle.Y + 3, 16, rectangle.Height - 7)

        Catch expre As Exception
            MsgBox(expre.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the text toolbar's lists: the 16 base colours and, at index 16, the slot that
    ''' UpdateToolbarEditText fills with a colour outside them; the fonts named by
    ''' ConvertToLogicalFontName, a "-----" line, then the fonts of the system.
    ''' </summary>
    Private Sub FillTextToolbarLists()
        ' Both lists are cleared first, so calling this more than once does not add the entries
        ' twice.
        ribTextColorCombo.Items.Clear()
        ribHomeGridColor.Items.Clear()
        For Each c As Color In New Color() {Color.Black, Color.Maroon, Color.Green, Color.Olive, Color.Navy, Color.Purple, Color.Teal, Color.Gray, _
                                           Color.Silver, Color.Red, Color.Lime, Color.Yellow, Color.Blue, Color.Fuchsia, Color.Aqua, Color.White}
            ' Each combo gets its own TextColor object. Rewriting slot 16 in the text combo
            ' therefore leaves the grid colour combo unchanged, and the grid combo has no Custom
            ' slot.
            ribTextColorCombo.Items.Add(New TextColor(c.R, c.G, c.B, c.Name))
            ribHomeGridColor.Items.Add(New TextColor(c.R, c.G, c.B, c.Name))
        Next
        ' The Custom slot starts as white. It must stay at index 16, right after the 16 base
        ' colours, because UpdateToolbarEditText writes unmatched colours there.
        ribTextColorCombo.Items.Add(New TextColor(255, 255, 255, "Custom"))

        ribTextFontCombo.Items.Clear()
        For Each f As String In New String() {"Arial", "Courier New", "Georgia", "Times New Roman", "MingLiU", "SimSun", "MS Gothic", "MS Mincho"}
            ' The eight listed fonts are added under their converted names, the same form used in
            ' the font comparisons.
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName(f))
        Next
        ' The "-----" line is a normal list item that sits between the listed fonts and the system
        ' fonts.
        ribTextFontCombo.Items.Add("-----")
        For Each family As FontFamily In FontFamily.Families
            ' A system family is skipped when its converted name is already listed, so each of the
            ' eight fonts appears only once. Other families are added under their own Name.
            If ribTextFontCombo.FindStringExact(ConvertToLogicalFontName(family.Name)) < 0 Then
                ribTextFontCombo.Items.Add(family.Name)
            End If
        Next
    End Sub
#End Region

End Class
