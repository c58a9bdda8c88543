' Refreshes four ribbon areas (parent alignment, margin, padding and text formatting) from the
' current selection in the kernel of the active MDI child document. Each method reads the selected
' object names with GetListNameSelect and resolves them with GetObjectFromName. It then decides
' whether its group should be shown and copies values from the first selected object into the
' controls. m_updatetoolbar is held True while the controls are written, and each method returns
' at once if its matching m_InEvent...Toolbar flag is set. The alignment, margin and padding
' groups require isjQueryMobileVersion, while the text group requires exactly one selected object.
Imports System.Net.Sockets
Imports LMNet
Imports System.Security.Permissions
Imports LMRTFEditor
Imports LMSourceEditor
Imports System.Web
Imports LMWebCreatorPageRes10
Imports LMWebCreatorTxtRes10
Imports LMWebCreatorImgRes10
Imports System.Runtime.InteropServices
Imports LMWebCreatorProjectRes10
Imports LMWebCreatorCSSRes10
Imports LMWebCreatorSharedRes10
Imports LMWebCreatorTemplateRes10
Imports LMResManageTemplate10
Imports LMResManageImg10
Imports LMWebCreatorLIB
Imports KernManage
Imports LMHypAppWRP10
Imports LMHypPageWRP10
Imports LMHypKernelWrp10
Imports LitJSON
Imports LMUtilRes10
Imports System.Web.HttpUtility

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form


 ''' <summary>
 ''' Shows the group only when at least one selected object has NeedTextToolbar False and every
 ''' selected object resolves to an object whose parent has the same objectname as the first
 ''' object's parent. For example, selecting "a" and "b" under parent "p" shows the group, but if
 ''' "b" sits under "q" the group is hidden.
 ''' </summary>
 Public Sub UpdateToolbarParentAlignment()
   If m_InEventParentAlignmentToolbar Then Exit Sub
   m_updatetoolbar = True

        ' Stays False when there is no active document, no kernel, or a kernel that is not the
        ' mobile version, so the group is hidden in all those cases.
        Dim disp_parr As Boolean = False
 
        Dim Childact As FormDocument = ActiveMdiChild
        If Childact IsNot Nothing AndAlso Childact.m_kernel IsNot Nothing AndAlso Childact.m_kernel.isjQueryMobileVersion Then
            Dim nameselect() As String
            Dim dispelems As Boolean = True
            Dim objparent_selected As LMHypKernelWrp10.CLMObject

            Childact.m_kernel.GetListNameSelect(nameselect)
            ' An empty selection jumps to lib1 with dispelems False, which hides the group without
            ' touching the buttons.
            If nameselect Is Nothing OrElse nameselect.Length = 0 Then
                dispelems = False
                GoTo lib1
            End If

            Dim objclkelem As LMHypKernelWrp10.CLMObject
            Childact.m_kernel.GetObjectFromName(nameselect(0), objclkelem)
            objparent_selected = Nothing
            If objclkelem Is Nothing Then
                dispelems = False
                GoTo lib1
            End If
            ' The first selected object's parent is the reference that every other selected
            ' object's parent is compared against.
            objparent_selected = objclkelem.GetParentObject()

            Dim dispparent As Boolean = False
            Dim objparent_cur As LMHypKernelWrp10.CLMObject
            If True Then
                Dim namecur As String
                ' First pass: an object that needs the text toolbar does not qualify, and an
                ' unresolved name is skipped here rather than failing the check.
                For Each namecur In nameselect
                    Dim objcur As LMHypKernelWrp10.CLMObject
                    Childact.m_kernel.GetObjectFromName(namecur, objcur)

                    If objcur IsNot Nothing AndAlso Not objcur.NeedTextToolbar Then
                        dispparent = True
                        Exit For
                    End If
                Next

                'on verifie que tous les objet ont le meme parent
                If dispparent Then
                    ' Second pass: parents are compared by objectname, not by reference. An
                    ' unresolved object or an object with no parent hides the group. The loop
                    ' starts with the first name, so a first object without a parent stops it
                    ' before objparent_selected is dereferenced.
                    For Each namecur In nameselect
                        Dim objcur As LMHypKernelWrp10.CLMObject
                        Childact.m_kernel.GetObjectFromName(namecur, objcur)
                        objparent_cur = If(objcur Is Nothing, Nothing, objcur.GetParentObject())
                        If objparent_cur Is Nothing OrElse (objparent_cur.objectname <> objparent_selected.objectname) Then dispelems = False : Exit For
                    Next
                Else
                    dispelems = False
                End If
            End If

lib1:
            disp_parr = dispelems
            If dispelems Then
                ' IsChildsAlign codes map as 1 to left, 2 to center, 3 to right and 0 to none. Any
                ' other value leaves all four buttons unpressed.
                ribParentAlignmentLeft.Pressed = If(Not objparent_selected Is Nothing AndAlso objparent_selected.IsChildsAlign() = 1, True, False)
                ribParentAlignmentCenter.Pressed = If(Not objparent_selected Is Nothing AndAlso objparent_selected.IsChildsAlign() = 2, True, False)
                ribParentAlignmentRight.Pressed = If(Not objparent_selected Is Nothing AndAlso objparent_selected.IsChildsAlign() = 3, True, False)
                ribParentAlignmentNone.Pressed = If(Not objparent_selected Is Nothing AndAlso objparent_selected.IsChildsAlign() = 0, True, False)
                If Not objparent_selected Is Nothing Then
                    m_parentAlignLabelManager.Text = objparent_selected.objectname
                Else
                    m_parentAlignLabelManager.Text = ""
                End If
            End If
        End If
        ' Applied on every path, so leaving the mobile document or changing the selection always
        ' hides or shows the group.
        RibbonGroupParentAlignment.Visible = disp_parr
        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' Shows the group only when every selected object resolves with NeedMarginToolbar equal to 1
    ''' and at least one of them has NeedTextToolbar False. For example, two margin-capable objects
    ''' that both need the text toolbar leave disptxt False, so the group is hidden. The four values
    ''' come from the first selected object.
    ''' </summary>
    Public Sub UpdateToolbarMargin()
        If m_InEventMarginToolbar Then Exit Sub
        m_updatetoolbar = True

        Dim disp_parr As Boolean = False

        Dim Childact As FormDocument = ActiveMdiChild
        If Childact IsNot Nothing AndAlso Childact.m_kernel IsNot Nothing AndAlso Childact.m_kernel.isjQueryMobileVersion Then
            Dim nameselect() As String
            Dim dispelems As Boolean = True
            Dim objclkelem As LMHypKernelWrp10.CLMObject
            Dim disptxt As Boolean = False
            Childact.m_kernel.GetListNameSelect(nameselect)
            If nameselect Is Nothing OrElse nameselect.Length = 0 Then
                dispelems = False
                GoTo lib1
            End If

            Dim namecur As String
            For Each namecur In nameselect
                Dim objcur As LMHypKernelWrp10.CLMObject
                Childact.m_kernel.GetObjectFromName(namecur, objcur)
                ' The loop stops at the first failing object, and in that case dispelems is
                ' already False, so a disptxt set earlier no longer matters.
                If objcur Is Nothing OrElse objcur.NeedMarginToolbar <> 1 Then
                    dispelems = False
                    Exit For
                ElseIf Not objcur.NeedTextToolbar Then
                    disptxt = True
                End If
            Next
            ' After the jump to lib1, objclkelem stays unset, but disp_parr is then False, so it
            ' is never dereferenced below.
            Childact.m_kernel.GetObjectFromName(nameselect(0), objclkelem)
lib1:
            disp_parr = If(dispelems AndAlso disptxt, True, False)
            If disp_parr Then
                ribMarginLeft.Value = objclkelem.margin_left
                ribMarginRight.Value = objclkelem.margin_right
                ribMarginTop.Value = objclkelem.margin_top
                ribMarginBottom.Value = objclkelem.margin_bottom
                ' The group remains visible but is disabled unless the first object's DockInParent
                ' is 0.
                RibbonGroupMargin.Enabled = objclkelem.DockInParent = 0
            End If
        End If
        RibbonGroupMargin.Visible = disp_parr
        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' Follows the same rules as UpdateToolbarMargin, except that each object must have
    ''' NeedPaddingToolbar equal to 1 and IsCanBeParent true. The group's Enabled state is not
    ''' changed here.
    ''' </summary>
    Public Sub UpdateToolbarPadding()
        If m_InEventPaddingToolbar Then Exit Sub
        m_updatetoolbar = True

        Dim disp_parr As Boolean = False

        Dim Childact As FormDocument = ActiveMdiChild
        If Childact IsNot Nothing AndAlso Childact.m_kernel IsNot Nothing AndAlso Childact.m_kernel.isjQueryMobileVersion Then
            Dim nameselect() As String
            Dim dispelems As Boolean = True
            Dim objclkelem As LMHypKernelWrp10.CLMObject
            Dim disptxt As Boolean = False
            Childact.m_kernel.GetListNameSelect(nameselect)
            If nameselect Is Nothing OrElse nameselect.Length = 0 Then
                dispelems = False
                GoTo lib1
            End If
            Dim namecur As String
            For Each namecur In nameselect
                Dim objcur As LMHypKernelWrp10.CLMObject
                Childact.m_kernel.GetObjectFromName(namecur, objcur)
                If objcur Is Nothing OrElse objcur.NeedPaddingToolbar <> 1 OrElse Not objcur.IsCanBeParent() Then
                    dispelems = False
                    Exit For
                ElseIf Not objcur.NeedTextToolbar Then
                    disptxt = True
                End If
            Next
            Childact.m_kernel.GetObjectFromName(nameselect(0), objclkelem)
lib1:
            ' Both conditions must hold: every object qualifies, and at least one does not need
            ' the text toolbar.
            disp_parr = dispelems AndAlso disptxt
            If disp_parr Then
                ribPaddingLeft.Value = objclkelem.padding_left
                ribPaddingRight.Value = objclkelem.padding_right
                ribPaddingTop.Value = objclkelem.padding_top
                ribPaddingBottom.Value = objclkelem.padding_bottom
            End If
        End If
        RibbonGroupPadding.Visible = disp_parr
        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' Enables the text controls only when exactly one object is selected and it needs the text
    ''' toolbar. State indices read from it: 1 bold, 2 italic, 3 underline, 4 colour as "r,g,b", 5
    ''' font face, 6 size, 7 bullet, 8 numbered, 9 alignment.
    ''' </summary>
    Public Sub UpdateToolbarEditText()
        If m_InEventTextToolbar Then Exit Sub
        m_updatetoolbar = True

        Dim Childact As FormDocument = ActiveMdiChild
        Dim dispelems As Boolean = False
        If Childact IsNot Nothing AndAlso Childact.m_kernel IsNot Nothing AndAlso Childact.m_kernel.GetNSelect() = 1 Then

            Dim nameselect() As String
            Childact.m_kernel.GetListNameSelect(nameselect)
            If nameselect Is Nothing OrElse nameselect.Length = 0 Then
                dispelems = False
                GoTo lib1
            End If

            Dim objelem As LMHypKernelWrp10.CLMObject
            Childact.m_kernel.GetObjectFromName(nameselect(0), objelem)
            If objelem Is Nothing Then
                dispelems = False
            Else
                dispelems = objelem.NeedTextToolbar
            End If

lib1:
            If dispelems Then
                ribTextNextLink.Visible = True
                Separator5.Visible = True
                ribTextStripEncoding.Visible = True

                ' Switching to accueilTab happens only when the selected object's name differs
                ' from the last one. lastobj is cleared when the text toolbar is hidden, so
                ' reselecting the same object later switches the tab again.
                If lastobj <> objelem.objectname Then
                    lastobj = objelem.objectname
                    ribFormApp.CurrentTabPage = accueilTab
                End If
                Dim str As String
                objelem.GetTextToolbarState(1, str)
                ' Pressed is written only when it differs from the current state, which avoids
                ' redundant assignments.
                If ribTextBold.Pressed <> (str = "1") Then ribTextBold.Pressed = str = "1"

                objelem.GetTextToolbarState(2, str)
                If ribTextItalic.Pressed <> (str = "1") Then ribTextItalic.Pressed = str = "1"

                objelem.GetTextToolbarState(3, str)
                If ribTextUnderline.Pressed <> (str = "1") Then ribTextUnderline.Pressed = str = "1"

                ' Font, size and colour are refreshed only when InIdle is False. Bold, italic,
                ' underline, lists and alignment are refreshed in both cases.
                If Not InIdle Then
                    objelem.GetTextToolbarState(5, str)
                    Dim nameface As Object = ConvertToLogicalFontName(str)
                    If ribTextFontCombo.Text <> nameface Then ribTextFontCombo.Text = CStr(nameface)
                    objelem.GetTextToolbarState(6, str)
                    ' A failure while setting the size text shows the value in a message box
                    ' instead of propagating.
                    Try
                        If ribTextFontSizeCombo.Text <> str Then ribTextFontSizeCombo.Text = str
                    Catch ex As Exception
                        MsgBox("SIZE: " & str)
                    End Try

                    Dim buf As String
                    Dim backr As Object
                    Dim ir, ig, ib, ii As Integer
                    ' The string must hold three integers separated by two commas. For
                    ' "255,128,0": the first InStr gives 4, so ir is 255 and str becomes "128,0".
                    ' The second gives 4, so ig is 128, and the remainder "0" becomes ib.
                    objelem.GetTextToolbarState(4, str)
                    backr = InStr(str, ",")
                    buf = Mid(str, 1, backr - 1)
                    ir = CInt(buf)
                    str = Mid(str, backr + 1)
                    backr = InStr(str, ",")
                    buf = Mid(str, 1, backr - 1)
                    ig = CInt(buf)
                    str = Mid(str, backr + 1)
                    ib = CInt(str)
                    Dim founded As Boolean
                    founded = False
                    Dim i As Integer
                    ' Assigning 1000 to i pushes the counter past the upper bound of any list of
                    ' up to 1000 items, so the first matching colour wins.
                    For i = 0 To ribTextColorCombo.Items.Count - 1
                        Dim txtcolor As TextColor
                        txtcolor = CType(ribTextColorCombo.Items(i), TextColor)
                        If ir = txtcolor.r And ig = txtcolor.g And ib = txtcolor.b Then
                            ribTextColorCombo.SelectedIndex = i
                            founded = True
                            i = 1000
                        End If
                    Next

                    ' With no match, the parsed components are assigned to the TextColor taken
                    ' from index 16 and that index is selected. This requires the list to hold at
                    ' least 17 items.
                    If founded = False Then
                        Dim txtcolor As TextColor
                        txtcolor = CType(ribTextColorCombo.Items(16), TextColor)
                        txtcolor.r = CByte(ir)
                        txtcolor.g = CByte(ig)
                        txtcolor.b = CByte(ib)

                        ribTextColorCombo.SelectedIndex = 16
                    End If

                    ' The combo is redrawn so the selected colour entry is repainted.
                    ribTextColorCombo.Refresh()
                End If

                objelem.GetTextToolbarState(7, str)
                If str = "1" Then
                    ribTextBullet.Pressed = True
                Else : ribTextBullet.Pressed = False
                End If

                objelem.GetTextToolbarState(8, str)
                If str = "1" Then
                    ribTextNumbered.Pressed = True
                Else : ribTextNumbered.Pressed = False
                End If

                objelem.GetTextToolbarState(9, str)
                ' Codes 0 to 3 press exactly one of left, center, right or justify. Any other
                ' value leaves all four unpressed.
                ribTextAlignLeft.Pressed = str = "0"
                ribTextAlignCenter.Pressed = str = "1"
                ribTextAlignRight.Pressed = str = "2"
                ribTextAlignJustify.Pressed = str = "3"

            End If
        End If
        ' Clears every state so that a hidden or disabled toolbar never shows the last object's
        ' formatting.
        If Not dispelems Then
            ribTextNextLink.Visible = False
            Separator5.Visible = False
            ribTextStripEncoding.Visible = False
            lastobj = Nothing
            ribTextBold.Pressed = False
            ribTextItalic.Pressed = False
            ribTextUnderline.Pressed = False
            ribTextFontCombo.Text = ""
            ribTextFontSizeCombo.Text = ""
            ribTextColorCombo.SelectedIndex = -1
            ribTextBullet.Pressed = False
            ribTextNumbered.Pressed = False
            ribTextAlignLeft.Pressed = False
            ribTextAlignCenter.Pressed = False
            ribTextAlignRight.Pressed = False
            ribTextAlignJustify.Pressed = False
        End If

        ' The indent buttons are only enabled or disabled here and are never given a pressed
        ' state.
        ribTextFontCombo.Enabled = dispelems
        ribTextFontSizeCombo.Enabled = dispelems
        ribTextColorCombo.Enabled = dispelems
        ribTextBold.Enabled = dispelems
        ribTextItalic.Enabled = dispelems
        ribTextUnderline.Enabled = dispelems
        ribTextBullet.Enabled = dispelems
        ribTextNumbered.Enabled = dispelems
        ribTextIndentLeft.Enabled = dispelems
        ribTextIndentRight.Enabled = dispelems
        ribTextAlignLeft.Enabled = dispelems
        ribTextAlignCenter.Enabled = dispelems
        ribTextAlignRight.Enabled = dispelems
        ribTextAlignJustify.Enabled = dispelems
        ribTextNextLink.Enabled = dispelems
        ribTextStripEncoding.Enabled = dispelems

        ' Group visibility changes only while a document with a kernel is active. With no active
        ' document, the groups keep their previous visibility even though their controls are
        ' disabled.
        If Childact IsNot Nothing AndAlso Childact.m_kernel IsNot Nothing Then
            fontRbnGroup.Visible = dispelems
            RibbonGroup23.Visible = dispelems
            ribBulletGroup.Visible = dispelems
            RibbonGroup33.Visible = dispelems
        End If
        If Not Childact Is Nothing Then
            ' The document's reset-text command follows the same enabled state as the ribbon text
            ' controls.
            Childact.C1CmdResetText.Enabled = dispelems
        End If
        m_updatetoolbar = False
    End Sub

#Region "Designer References"
#End Region

End Class
