' Handles the document form's ribbon and context-menu commands, each of which reads or changes the
' page through m_kernel, usually by taking names from GetListNameSelect and resolving them with
' GetObjectFromName. The group menu lists existing groups, and each of its commands carries its
' target group in UserData for AddGroup_Click. C1CmdNewGroup_Click creates a group and then reuses
' that same path to fill it. Text-style handlers act on the first selected object only, sending it
' a toolbar code and value. The document context menu is rebuilt at each popup from the objects
' under the mouse, and PopulateParentList computes parent candidates from the selection.
' FormClosing lets the form close unless undo is enabled and the kernel reports the document
' unsaved.
Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

#Region "Shared"
#End Region

#Region "Commandes"
#Region "Commandes Groups"
    Public Sub PopulateGroupMenu(ByRef subMenu As C1.Win.C1Command.C1CommandMenu)


        ' The For bound is evaluated once, so the loop runs once per link present at entry and
        ' always removes index 0 until the menu is empty. AddGroup_Click is unhooked first so a
        ' rebuilt menu leaves no stale handlers. RemoveHandler for a handler that was never
        ' attached, as on the new-group link, does nothing.
        Dim index As Integer
        For index = 1 To subMenu.CommandLinks.Count
            RemoveHandler subMenu.CommandLinks(0).Command.Click, AddressOf AddGroup_Click
            subMenu.CommandLinks.RemoveAt(0)
        Next

        ' The first entry is always the shared C1CmdNewGroup command, with a localized caption.
        Dim firstLink As C1.Win.C1Command.C1CommandLink
        firstLink = New C1.Win.C1Command.C1CommandLink(C1CmdNewGroup)
        firstLink.Text = m_ResMan.GetString("RES_NEWGROUP")
        subMenu.CommandLinks.Add(firstLink)

        ' Removing before adding keeps exactly one C1CmdNewGroup_Click subscription, however often
        ' the menu is rebuilt.
        Try
            RemoveHandler C1CmdNewGroup.Click, AddressOf Me.C1CmdNewGroup_Click
        Catch ex As Exception
        End Try
        AddHandler C1CmdNewGroup.Click, AddressOf Me.C1CmdNewGroup_Click

        Dim ListObj() As String
        m_kernel.GetListObjectName(ListObj)

        ' Evaluation des objets de l'app
        Dim elem As LMHypKernelWrp10.CLMObject
        ' Only group objects become entries. Each command keeps its group in UserData, which
        ' AddGroup_Click reads back as the target. Locked groups are shown but disabled and get no
        ' handler.
        For index = 0 To UBound(ListObj)
            m_kernel.GetObjectFromName(ListObj(index), elem)
            If elem.isGroup Then
                Dim command As C1.Win.C1Command.C1Command = New C1.Win.C1Command.C1Command
                command.Text = elem.objectname
                command.UserData = elem
                Dim link As C1.Win.C1Command.C1CommandLink = New C1.Win.C1Command.C1CommandLink(command)
                subMenu.CommandLinks.Add(link)
                If elem.IsLock Then
                    command.Enabled = False
                Else
                    AddHandler command.Click, AddressOf AddGroup_Click
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Adds every eligible selected object to the group stored in the clicked command's UserData,
    ''' then reloads the object tree when it is showing groups.
    ''' </summary>
    Sub AddGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

        Dim cmd As C1.Win.C1Command.C1Command = sender
        Dim elemGroup As LMHypKernelWrp10.CLMObject = cmd.UserData
        If m_kernel.GetNSelect = 0 Then Exit Sub

        ' The first name of the full object list is kept in lastInGroup and is never added to a
        ' group. The same array variable is then reused for the selected names.
        Dim names() As Object
        m_kernel.GetListObjectName(names)
        If names Is Nothing Then Exit Sub
        Dim lastInGroup As String = names(0)

        m_kernel.GetListNameSelect(names)
        If names Is Nothing Then Exit Sub

        Dim index As Integer
        Dim elem As LMHypKernelWrp10.CLMObject
        For index = 0 To UBound(names)
            m_kernel.GetObjectFromName(names(index), elem)
            ' A selected name is skipped when it resolves to nothing, already belongs to this
            ' group, is a group itself, or equals lastInGroup; only the rest reach GroupAddObject.
            ' Example: selecting a box, a group and the first-listed object adds only the box.
            If elem Is Nothing Then
            ElseIf elem.groupName = elemGroup.objectname Then

            ElseIf elem.isGroup Then

            ElseIf elem.objectname = lastInGroup Then

            Else
                elemGroup.GroupAddObject(elem.objectname)
            End If
        Next

        If m_formapp.m_FormBarListElements.UcObjectTree1.GroupMode Then
            m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same filters as AddGroup_Click, minus the membership check, because no target
    ''' group is known. It returns True at the first selected object that is neither a group nor the
    ''' first-listed object. An empty selection, or one made only of skipped objects, gives False;
    ''' objects already in a group still count here.
    ''' </summary>
    Public Function AddGroupEnabled() As Boolean
        If m_kernel.GetNSelect = 0 Then Return False

        Dim names() As Object
        m_kernel.GetListObjectName(names)
        If names Is Nothing Then Return False
        Dim lastInGroup As String = names(0)

        m_kernel.GetListNameSelect(names)
        If names Is Nothing Then Return False

        Dim index As Integer
        Dim elem As LMHypKernelWrp10.CLMObject
        For index = 0 To UBound(names)
            m_kernel.GetObjectFromName(names(index), elem)
            If elem Is Nothing Then
            ElseIf elem.isGroup Then

            ElseIf elem.objectname = lastInGroup Then

            Else
                Return True
            End If

        Next
        Return False
    End Function

    ''' <summary>
    ''' Creates a group and fills it with the current selection by reusing AddGroup_Click, all
    ''' between one pair of undo marks.
    ''' </summary>
    Sub C1CmdNewGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

        m_kernel.UndoPropertyMarkBegin(False)

        Dim strNewGroup As String

        ' The selection is read before the group is created and set back afterwards, so the
        ' grouping acts on the objects that were selected when the command was clicked.
        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        strNewGroup = m_kernel.AddObjectNoDlgDim0("LMGRP")

        ' An empty name means no group was created. Nothing is grouped then, but the undo mark is
        ' still closed and the tree still reloaded.
        If strNewGroup <> "" Then

            Dim c1cmd As C1.Win.C1Command.C1Command = sender

            Dim elemGroup As LMHypKernelWrp10.CLMObject
            m_kernel.GetObjectFromName(strNewGroup, elemGroup)
            ' The sender is C1CmdNewGroup itself. Writing the new group into its UserData makes
            ' AddGroup_Click treat that group as the target; the value is overwritten on each use.
            c1cmd.UserData = elemGroup

            m_kernel.SetListNameSelect(ListObjSelect)
            AddGroup_Click(c1cmd, Nothing)

        End If

        m_kernel.UndoPropertyMarkEnd(False)


        If m_formapp.m_FormBarListElements.UcObjectTree1.GroupMode Then
            m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If

    End Sub

    ''' <summary>
    ''' Adds a group through AddObject, then refreshes the caption and, in group mode, the object
    ''' tree.
    ''' </summary>
    Sub C1CmdGroup_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGroup.Click

        m_kernel.AddObject("LMGRP")
        UpdateCaptionTitle()

        If m_formapp.m_FormBarListElements.UcObjectTree1.GroupMode Then
            m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If

    End Sub

#End Region

#Region "Page"
    ''' <summary>
    ''' Opens FormTagHn for the current page object, owned by this form; the caption is refreshed
    ''' only when the dialog returns OK.
    ''' </summary>
    Sub C1CmdMetaPage_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMetaPage.Click

        Dim page As LMHypPageWRP10.CLMPage
        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, page)

        Dim frm As FormTagHn
        frm = New FormTagHn(m_project, page)
        If frm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        UpdateCaptionTitle()

    End Sub

    Sub C1CmdMetaProject_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMetaProject.Click

    End Sub


    ''' <summary>
    ''' Runs the kernel's page-modify action, then refreshes the caption.
    ''' </summary>
    Sub MenuItemPageProperties()

        m_kernel.PageModifyClick()

        UpdateCaptionTitle()

    End Sub

#End Region

#Region "Refresh Object"

    ''' <summary>
    ''' Regenerates each selected object that reports SupportsRegenerate, skipping names that do not
    ''' resolve, then repaints panelPlay once at the end.
    ''' </summary>
    Sub C1CmdRefreshObjects_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRefreshObjects.Click

        Dim selections() As Object
        m_kernel.GetListNameSelect(selections)
        If selections Is Nothing Then Exit Sub

        Dim index As Integer
        Dim obj As LMHypKernelWrp10.CLMObject
        For index = 0 To UBound(selections)
            m_kernel.GetObjectFromName(selections(index), obj)
            If obj IsNot Nothing Then

                If obj.SupportsRegenerate Then
                    obj.ReGenerate()
                End If


            End If
        Next

        panelPlay.Refresh()

    End Sub

#End Region

#Region "CanvasStyle"
    ''' <summary>
    ''' Pushes the palette to the ribbon, then regenerates every object. Any exception shows
    ''' FormUnhandledException, and every result other than Cancel runs End, which terminates the
    ''' whole application.
    ''' </summary>
    Private Sub OnPaletteChanged()

        Try

            m_formapp.UpdateRibPalette()

            m_kernel.RegenerateObjects()

        Catch ex As Exception
            Dim frm As FormUnhandledException
            frm = New FormUnhandledException(ex)
            If frm.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then End

        End Try


    End Sub
#End Region

#Region "FollowLink"
    Sub C1CmdFollowLink_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFollowLink.Click

        ' In Visual Basic a String compared = Nothing is also true when it is empty. An empty
        ' menuright_link therefore falls back to the selection: the first branch of the first
        ' selected object, provided that object supports links.
        If menuright_link = Nothing Then
            Dim ListObjSelect() As String
            m_kernel.GetListNameSelect(ListObjSelect)

            If ListObjSelect Is Nothing OrElse ListObjSelect(0) = "" Then Exit Sub

            Dim obj As LMHypKernelWrp10.CLMObject
            m_kernel.GetObjectFromName(ListObjSelect(0), obj)
            If obj Is Nothing Then Exit Sub
            If obj.SupportLink = False Then Exit Sub

            Dim branch As LMHypKernelWrp10.CLMBranch
            obj.GetBranch(0, branch)

            FollowLink(branch.LinkTo)

        Else
            ' A stored context-menu link is used once and then cleared, so the next click goes
            ' back to the selection.
            FollowLink(menuright_link)
            menuright_link = Nothing
        End If


    End Sub

    Public Sub FollowLink(ByVal link As String)
        ' Only targets ending in .PAG, in any letter case, switch pages: "Intro.pag" passes, while
        ' "intro.htm" is ignored.
        If link.ToUpper.EndsWith(".PAG") = False Then Exit Sub
        m_formapp.SwitchToPage(link)
    End Sub
#End Region

#Region "Commandes Style"

    ''' <summary>
    ''' Style toggles act on the first selected object only. They read its state slot (1 here; 2, 3,
    ''' 7 and 8 in the handlers below), treat "1" as on and send the opposite. Any other value,
    ''' including an empty one, turns the style on.
    ''' </summary>
    Sub C1CmdTxtBold_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBold.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        Dim sParam As String
        obj.GetTextToolbarState(1, sParam)
        If sParam = "1" Then
            sParam = "0"
        Else
            sParam = "1"
        End If
        obj.RaiseTextToolbarEvent(TTB_BOLD, sParam)

    End Sub

    Sub C1CmdTxtItalic_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtItalic.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        Dim sParam As String
        obj.GetTextToolbarState(2, sParam)
        If sParam = "1" Then
            sParam = "0"
        Else
            sParam = "1"
        End If
        obj.RaiseTextToolbarEvent(TTB_ITALIC, sParam)

    End Sub

    Sub C1CmdTxtUnderline_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtUnderline.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        Dim sParam As String
        obj.GetTextToolbarState(3, sParam)
        If sParam = "1" Then
            sParam = "0"
        Else
            sParam = "1"
        End If
        obj.RaiseTextToolbarEvent(TTB_UNDERLINE, sParam)

    End Sub

    Sub C1CmdTxtBullet_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBullet.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        Dim sParam As String
        obj.GetTextToolbarState(7, sParam)
        If sParam = "1" Then
            sParam = "0"
        Else
            sParam = "1"
        End If
        obj.RaiseTextToolbarEvent(TTB_BULLET, sParam)

    End Sub

    Sub C1CmdTxtBulletNum_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBulletNum.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        Dim sParam As String
        obj.GetTextToolbarState(8, sParam)
        If sParam = "1" Then
            sParam = "0"
        Else
            sParam = "1"
        End If
        obj.RaiseTextToolbarEvent(TTB_BULLETNUM, sParam)

    End Sub

    ''' <summary>
    ''' Alignment handlers do not toggle; they send fixed TTB_ALIGNMENT codes: 0 here, then 1 for
    ''' centered, 2 for right and 3 for justified in the handlers below.
    ''' </summary>
    Sub C1CmdTxtLeftJusti_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtLeftJusti.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "0")

    End Sub

    Sub C1CmdTxtCentered_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtCentered.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "1")

    End Sub

    Sub C1CmdTxtRightJusti_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtRightJusti.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "2")

    End Sub

    Sub C1CmdTxtJustified_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtJustified.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        obj.RaiseTextToolbarEvent(TTB_ALIGNMENT, "3")

    End Sub

    ''' <summary>
    ''' Indent handlers send TTB_TABULATE with 0 for the left indent and 1 for the right indent.
    ''' </summary>
    Sub C1CmdTxtIndentLeft_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtIndentLeft.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        obj.RaiseTextToolbarEvent(TTB_TABULATE, "0")

    End Sub

    Sub C1CmdTxtIndentRight_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtIndentRight.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        obj.RaiseTextToolbarEvent(TTB_TABULATE, "1")

    End Sub

    ''' <summary>
    ''' Hands focus to the kernel whenever the tab control receives it, if a kernel exists.
    ''' </summary>
    Private Sub tabControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not m_kernel Is Nothing Then m_kernel.SetFocus()

    End Sub


#End Region


    ''' <summary>
    ''' Unlike the style handlers, this one checks for an empty selection and an unresolved object
    ''' before raising TTB_NEXTLINK, which takes no value.
    ''' </summary>
    Sub C1CmdNextLink_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdNextLink.Click
        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)
        If ListObjSelect Is Nothing OrElse ListObjSelect.Length = 0 Then Exit Sub

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)
        If obj Is Nothing Then Exit Sub

        obj.RaiseTextToolbarEvent(TTB_NEXTLINK, Nothing)
    End Sub


#Region "Commandes Objects"

#Region "Add Media"

    ''' <summary>
    ''' Creates an LMFLV object without a dialog and registers its name in the element list. The
    ''' follow-up call on the element panel then runs inside its own undo mark.
    ''' </summary>
    Sub MenuItemAddFLV_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFLV.Click

        Dim strNewObj As String
        strNewObj = m_kernel.AddObjectNoDlgDim0("LMFLV")

        m_formapp.m_FormBarListElements.AddElement(strNewObj)

        Try
            m_kernel.UndoPropertyMarkBegin(False)

            Dim uc As Object
            ' The control is late-bound as Object, so butFNSelUp_Click is resolved at run time.
            ' Any exception in this block is swallowed; the undo mark is closed all the same.
            uc = m_formapp.m_UcElement.TabControl1.TabPages(0).Controls(0)
            If uc IsNot Nothing Then uc.butFNSelUp_Click(Nothing, Nothing)
        Catch

        Finally
            ' The ribbon video button is released and repainted on every path, success or failure;
            ' Invalidate, Update and Refresh force the repaint at once.
            m_formapp.ribObjVideo.Pressed = False
            m_formapp.ribObjVideo.Invalidate()
            m_formapp.ribObjVideo.Update()
            m_formapp.ribObjVideo.Refresh()

            m_kernel.UndoPropertyMarkEnd(False)
        End Try
    End Sub

#End Region

#Region "Add Shapes"

    ''' <summary>
    ''' Each Add Shapes handler creates one object of a fixed kind without a dialog and adds the
    ''' returned name to the element list bar. None of them is bound by a Handles clause here.
    ''' </summary>
    Sub MenuItemAddMenuSystemDeprecated_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

        Dim strNewObj As String
        strNewObj = m_kernel.AddObjectNoDlgDim0("LMMENUSYSTEM")

        m_formapp.m_FormBarListElements.AddElement(strNewObj)

    End Sub

    Sub MenuItemAddBox_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

        Dim strNewObj As String
        strNewObj = m_kernel.AddObjectNoDlgDim0("LMBOX")

        m_formapp.m_FormBarListElements.AddElement(strNewObj)

    End Sub

    Sub MenuItemAddLine_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

        Dim strNewObj As String
        strNewObj = m_kernel.AddObjectNoDlgDim0("LMLINE")

        m_formapp.m_FormBarListElements.AddElement(strNewObj)

    End Sub

#End Region

    ''' <summary>
    ''' Sends TTB_RESETTEXT with the value "0" to the first selected object.
    ''' </summary>
    Private Sub C1CmdResetText_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdResetText.Click

        Dim ListObjSelect() As String
        m_kernel.GetListNameSelect(ListObjSelect)

        Dim obj As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(ListObjSelect(0), obj)

        obj.RaiseTextToolbarEvent(TTB_RESETTEXT, CStr(0))

    End Sub


#End Region


#End Region

    ''' <summary>
    ''' Closing is allowed by default, and also whenever the project, kernel, document, form app,
    ''' element bar or app utility is missing. The close is cancelled, and m_allowClose cleared,
    ''' only when undo is enabled (1) and the kernel reports IsSave as 0; no prompt is shown here.
    ''' </summary>
    Private Sub FormDocument_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        e.Cancel = False

        m_allowClose = True

        If m_project Is Nothing Then
            Exit Sub
        End If

        If m_kernel Is Nothing Then
            Exit Sub
        End If

        If m_document Is Nothing Then
            Exit Sub
        End If

        If m_formapp Is Nothing Then
            Exit Sub
        End If

        If m_formapp.m_FormBarListElements Is Nothing Then
            Exit Sub
        End If

        If m_formapp.m_apputil Is Nothing Then
            Exit Sub
        End If

        If m_kernel.IsUndoEnable() = 1 Then
            If m_kernel.IsSave = 0 Then
                e.Cancel = True
                m_allowClose = False
                Exit Sub
            End If
        End If

    End Sub

#Region "Add Parent"
    ''' <summary>
    ''' Returns, as CLMObject entries, the objects that can become parent of the current selection;
    ''' the list is empty when the kernel has no objects.
    ''' </summary>
    Public Function PopulateParentList() As System.Collections.ArrayList

        Dim results As New ArrayList

        Dim index As Integer

        Dim ListObj() As String
        m_kernel.GetListObjectName(ListObj)
        If ListObj Is Nothing Then Return results

        ' Liste des enfants
        Dim descendant As ArrayList = New ArrayList

        ' Evaluation des objets de l'app
        Dim elem As LMHypKernelWrp10.CLMObject
        ' First gathers every selected object that is not the page, together with all its
        ' descendants. The dll name comparison is case-sensitive.
        For index = 0 To UBound(ListObj)
            m_kernel.GetObjectFromName(ListObj(index), elem)
            If elem.IsSelected And elem.dllname <> "LMPAGE.dll" Then
                AddChildrenNameToListRecursively(ListObj(index), descendant)
            End If
        Next

        ' Construction de la liste
        For index = 0 To UBound(ListObj)

            Dim elem2 As LMHypKernelWrp10.CLMObject
            m_kernel.GetObjectFromName(ListObj(index), elem2)

            ' Excluding that set means a selected object is never offered itself or one of its own
            ' descendants as parent, which would create a cycle. Locked objects are left out,
            ' except those from LMCanvas.DLL, again matched with exact case.
            If elem2.IsCanBeParent = True AndAlso descendant.Contains(ListObj(index)) = False Then
                If elem2.IsLock = False Or elem2.dllname = "LMCanvas.DLL" Then
                    results.Add(elem2)
                End If
            End If
        Next

        Return results
    End Function

    ''' <summary>
    ''' Walks the tree depth-first, adding objName and then each child name. The Contains check at
    ''' entry stops at names already listed, so a repeated child is visited once and a cycle cannot
    ''' recurse forever. The function returns nothing; its result is the filled list.
    ''' </summary>
    Public Function AddChildrenNameToListRecursively(ByRef objName As String, ByRef list As ArrayList)

        If list.Contains(objName) = True Then Exit Function
        list.Add(objName)

        Dim elem As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(objName, elem)
        Dim names() As String
        elem.GetChildsName(names)
        For Each child As String In names
            AddChildrenNameToListRecursively(child, list)
        Next

    End Function

    ''' <summary>
    ''' The command's UserData holds the chosen parent; the actual reparenting is left to
    ''' AddSelectionToParent.
    ''' </summary>
    Public Sub AddParent_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim cmd As C1.Win.C1Command.C1Command = sender
        Dim elemPar As LMHypKernelWrp10.CLMObject = cmd.UserData
        m_formapp.AddSelectionToParent(elemPar)
    End Sub

    Private Sub C1SubAddParent_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1SubAddParent.Popup
        PopulateParentMenu()
    End Sub

    ''' <summary>
    ''' Rebuilds the dynamic tail of the document context menu at each popup: one select-element
    ''' entry per object whose box contains the mouse point, in panelPlay coordinates.
    ''' </summary>
    Private Sub C1ContextMenuDoc_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1ContextMenuDoc.Popup
        ' Any exception ends the rebuild silently, leaving whatever entries were already added.
        Try
            Dim pMouse As Point
            pMouse = Me.panelPlay.PointToClient(MousePosition)
            ' Nettoyage du menu
            Do Until C1ContextMenuDoc.CommandLinks.Count <= m_mnucount
                ' Links beyond m_mnucount are the ones added by earlier popups. Removing from the
                ' end leaves the fixed entries in place.
                C1ContextMenuDoc.CommandLinks.RemoveAt(C1ContextMenuDoc.CommandLinks.Count - 1)
            Loop

            ' On remplit le tableau des objets
            Dim ListObj() As String
            m_kernel.GetListObjectName(ListObj)

            If ListObj Is Nothing Then Exit Sub

            Dim index As Integer

            Dim formerDelimiter As Boolean
            formerDelimiter = True

            ' Evaluation des objets de l'app
            Dim elem As LMHypKernelWrp10.CLMObject
            ' Objects are walked from the last listed to the first, and entries appear in that
            ' order. Bounds are inclusive: an object at X 100 with w 50 is hit for mouse X from
            ' 100 to 150.
            For index = UBound(ListObj) To 0 Step -1
                m_kernel.GetObjectFromName(ListObj(index), elem)

                Dim mouseInRectX As Boolean = pMouse.X >= elem.XRelativeToPage And pMouse.X <= elem.XRelativeToPage + elem.w
                Dim mouseInRectY As Boolean = pMouse.Y >= elem.YRelativeToPage And pMouse.Y <= elem.YRelativeToPage + elem.h
                If mouseInRectX And mouseInRectY Then
                    Dim command As C1.Win.C1Command.C1Command = New C1.Win.C1Command.C1Command()
                    command.Text = m_ResMan.GetString("RES_SELECT_ELEMENT") & " " & elem.objectname
                    command.UserData = elem

                    Dim link As C1.Win.C1Command.C1CommandLink = New C1.Win.C1Command.C1CommandLink(command)


                    ' Only the first hit gets a delimiter, which separates the dynamic entries
                    ' from the fixed ones.
                    If formerDelimiter Then
                        link.Delimiter = True
                        formerDelimiter = False
                    End If

                    C1ContextMenuDoc.CommandLinks.Add(link)

                    ' Locked objects still get an entry, but it is disabled and has no click
                    ' handler.
                    If elem.IsLock = True Then
                        command.Enabled = False
                    Else
                        ' Association de l'evenement
                        AddHandler command.Click, AddressOf SelectElement_Click
                    End If

                End If

            Next
        Catch
        End Try
    End Sub

#End Region


End Class
