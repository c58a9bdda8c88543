' Edit-ribbon commands, moving objects between parents, drag-and-drop onto the play panel, and
' keeping the main window in step with the page kernel all live in this part of the document form.
' Most handlers hand the request to m_kernel and then refresh parts of m_formapp, such as the
' ribbon, object tree, property grid, caption and status bar. Changes to object structure are
' wrapped in UndoPropertyMarkBegin/UndoPropertyMarkEnd, and PushUndoModifyObject is called for
' each object before it changes, so the change can be undone as one step. DragEnter stores
' m_dragwi and m_draghi, and DragOver passes them to the kernel on every move.
Imports System.IO
Imports LMWebCreatorKernelRes10.modPublic
Imports LMUtilRes10
Imports LMWebCreatorPageRes10


Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    '************************************************************************************************************
    'EVENTS CLASS from edit widget
    '************************************************************************************************************

    '*** EVENTS IN 'EDIT' tab

    '*** Select All command of edit and text toolbar
    Public Sub MenuItemSelectAll_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSelectAll.Click
        Dim id() As String
        ' With exactly one object selected and its text editor focused, Select All goes to that
        ' text through the text-toolbar event. In every other case, including when the name does
        ' not resolve to an object, all page objects are selected.
        If m_kernel.GetNSelect() = 1 Then
            m_kernel.GetListNameSelect(id)
            Dim ob As LMHypKernelWrp10.CLMObject
            m_kernel.GetObjectFromName(id(0), ob)
            Dim txtflag As Boolean
            If ob Is Nothing Then
                txtflag = False
            Else
                txtflag = ob.IsTextFocused
            End If
            If txtflag = True Then
                ob.RaiseTextToolbarEvent(TTB_SELECTALL, "")
                Exit Sub
            End If
        End If
        m_kernel.SelectAllClick()
    End Sub

    '******************************************************************************
    '*** Align Left command of edit ribbon

    Public Sub MenuItemAlignLeft_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignLeft.Click
        ' The same VK_ direction constant picks the side for both AlignClick and EnlargeClick
        ' across these eight handlers.
        m_kernel.AlignClick(VK_LEFT)
    End Sub
    '*** Align Right command of edit ribbon
    Public Sub MenuItemAlignRight_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignRight.Click
        m_kernel.AlignClick(VK_RIGHT)
    End Sub
    '*** Align Top command of edit ribbon
    Public Sub MenuItemAlignTop_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignTop.Click
        m_kernel.AlignClick(VK_UP)
    End Sub
    '*** Align Bottom command of edit ribbon
    Public Sub MenuItemAlignBottom_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAlignBottom.Click
        m_kernel.AlignClick(VK_DOWN)
    End Sub
    '*** Enlarge Left command of edit ribbon
    Public Sub MenuItemEnlargeLeft_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeLeft.Click
        m_kernel.EnlargeClick(VK_LEFT)
    End Sub
    '*** Enlarge Right command of edit ribbon
    Public Sub MenuItemEnlargeRight_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeRight.Click
        m_kernel.EnlargeClick(VK_RIGHT)
    End Sub
    '*** Enlarge Top command of edit ribbon
    Public Sub MenuItemEnlargeTop_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeTop.Click
        m_kernel.EnlargeClick(VK_UP)
    End Sub
    '*** Enlarge Bottom command of edit ribbon
    Public Sub MenuItemEnlargeBottom_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEnlargeBottom.Click
        m_kernel.EnlargeClick(VK_DOWN)
    End Sub

    Public Sub ShowProjectProps2(Optional tabIndex As Long = 0)
    End Sub


    '*** Project properties command of edit ribbon
    Public Sub MenuItemProjectProperties_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdProjectProp.Click
    End Sub
    '*** EVENTS IN 'OBJECT' tab
    Public Sub KernelDoubleClick(ByVal mx As Integer, ByVal my As Integer, ByVal state As Integer)
        Try
            ' A non-zero state follows the link found at the clicked point. Otherwise the
            ' properties panel is shown, either as a popup or by flashing its title in the docked
            ' list.
            If state <> 0 Then
                'link?
                FollowLink(m_kernel.IsLink(mx, my))
            Else
                ' Called before m_ShowTabElemInPopup is read, so the flag checked next is current.
                m_formapp.SetUCtrlTabElementInPopup()
                If m_formapp.m_ShowTabElemInPopup Then
                    If m_formapp.m_FormBarElement.Visible = False Then
                        m_formapp.m_FormBarElement.Show(m_formapp)
                        m_formapp.m_FormBarElement.BringToFront()
                    End If
                Else
                    m_formapp.m_FormBarListElements.FlashElementTitle()
                End If
            End If
        Catch ex As System.Exception
            Dim errorfom As FormUnhandledException
            errorfom = New FormUnhandledException(ex)
            ' Every choice in the error dialog except Cancel ends the whole application through
            ' End. The same pattern appears in TextToolBarMustRefresh and OnPageChange.
            If errorfom.ShowDialog() <> DialogResult.Cancel Then
                End
            End If
        End Try
    End Sub
    Private Sub TextToolBarMustRefresh(ByVal id As String)
        Try
            m_formapp.UpdateToolbarEditText()
        Catch ex As System.Exception
            Dim errorfom As FormUnhandledException
            errorfom = New FormUnhandledException(ex)
            If errorfom.ShowDialog() <> DialogResult.Cancel Then
                End
            End If
        End Try

    End Sub
    Public Sub AddObjectsInNewPanel()
        Dim id() As String
        Dim x1, y1, x2, y2 As Integer
        ' The selection extent is read before anything changes and later becomes the new panel's
        ' bounds when not in mobile mode.
        m_kernel.GetExtentSelection(x1, y1, x2, y2)
        m_kernel.GetListNameSelect(id)
        ' An empty or missing selection exits before any undo mark is opened.
        If id Is Nothing OrElse id.Count <= 0 Then Exit Sub

        Dim l_listobjs(id.Count - 1) As LMHypKernelWrp10.CLMObject

        Dim i As Integer
        i = 0
        For Each idi In id
            m_kernel.GetObjectFromName(idi, l_listobjs(i))
            i = i + 1
        Next

        Dim obp As LMHypKernelWrp10.CLMObject
        Dim l_decisionarray(l_listobjs.Count - 1) As LMHypKernelWrp10.CLMObject

        Dim j As Integer
        i = 0
        ' Keep only the lowest first level children of selection and exclude pages
        ' (Example, if you select a panel and a hypertext inside it, exclude panel)
        For j = 0 To l_listobjs.Count - 1
            obp = l_listobjs(j).GetParentObject
            Dim k As Integer
            Dim pursuit As Boolean = True
            ' An object with no parent never reaches the kept array, so it is never moved.
            If Not (obp Is Nothing) Then
                While Not (obp.dllname.ToUpper = "LMPAGE.DLL") And Not (obp.dllname.ToUpper = "LMHEADER.DLL") And Not (obp.dllname.ToUpper = "LMFOOTER.DLL")
                    For k = 0 To l_listobjs.Count - 1
                        If obp.objectname = l_listobjs(k).objectname Then
                            pursuit = False
                            Exit While
                        End If
                    Next
                    obp = obp.GetParentObject
                End While
                If pursuit = True Then
                    l_decisionarray(i) = l_listobjs(j)
                    i = i + 1
                End If
            End If
        Next

        ' When nothing was kept, i is 0 and this gives an empty array. The check below then leaves
        ' go False and the method exits before index 0 is read.
        ReDim Preserve l_decisionarray(i - 1) ' Preserve last elements copied (i - 1 because 0-index)
        l_listobjs = l_decisionarray ' Edit whole decision array as list of objects to manipulate


        Dim go As Boolean = False
        For Each objt In l_listobjs
            If Not (objt.dllname.ToUpper = "LMPAGE.DLL") And Not (objt.dllname.ToUpper = "LMHEADER.DLL") And Not (objt.dllname.ToUpper = "LMFOOTER.DLL") Then
                go = True
                Exit For
            End If
        Next
        If Not go Then Exit Sub

        m_kernel.UndoPropertyMarkBegin()
        Dim obj0 As LMHypKernelWrp10.CLMObject
        ' The new panel is added to the parent of the first kept object, whatever the parents of
        ' the others are.
        obj0 = l_listobjs(0)
        Dim parentobj As LMHypKernelWrp10.CLMObject
        parentobj = obj0.GetParentObject

        Dim panelid0 As Object
        panelid0 = m_kernel.AddObjectNoDlgDim0("LMPANEL")
        Dim manageobj As LMPanel.OBJPanel
        manageobj = m_kernelmanage.GetManageObjectFromName(m_kernel, panelid0)
        ' If the panel cannot be resolved, the undo mark opened above is closed before leaving so
        ' the undo bracket stays balanced.
        If manageobj Is Nothing Then
            m_kernel.UndoPropertyMarkEnd()
            Exit Sub
        End If
        ' In mobile mode the panel floats with a minimum height of 100. Otherwise it sits at the
        ' selection extent with 20 extra width. Example: extent (10,20)-(110,70) gives x=10, y=20,
        ' w=120, h=50.
        If m_kernel.isjQueryMobileVersion Then
            manageobj.m_objectwrp.floating = 1
            manageobj.m_objectwrp.autoheight = True
            manageobj.m_objectwrp.min_height = 100
        Else
            manageobj.m_objectwrp.floating = 0
            manageobj.m_objectwrp.autoheight = True
            manageobj.m_objectwrp.min_height = 480
            manageobj.m_objectwrp.x = x1
            manageobj.m_objectwrp.y = y1
            manageobj.m_objectwrp.w = x2 - x1 + 20
            manageobj.m_objectwrp.h = y2 - y1
        End If
        parentobj.AddChild(panelid0)
        ' Each object's undo state is pushed before it is re-parented into the panel, so one undo
        ' restores the original tree.
        m_kernel.ReflectSizeChange(panelid0)
        For Each objx In l_listobjs
            m_kernel.PushUndoModifyObject(objx)
            manageobj.m_objectwrp.AddChild(objx.objectname)
        Next
        m_kernel.UndoPropertyMarkEnd()

        ' Floating layout and the object tree are rebuilt only after the undo mark is closed.
        m_kernel.PlaceFloatingBoxs()
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub

    ' Method to look recursively through all sub-child border objects in Object
    Public Function getDescendantsNames(objName As String) As ArrayList
        ' Returns every descendant name depth-first, with each child listed after its own
        ' descendants. Example: A contains B, which contains C, so A gives [C, B]. An unknown name
        ' gives an empty list.
        Dim obNamesList As New ArrayList
        Dim ob As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(objName, ob)
        If Not ob Is Nothing Then

            Dim sbChilds() As String
            Dim sbAsChild As String
            ob.GetChildsName(sbChilds)
            If sbChilds.Length > 0 Then
                For Each sbAsChild In sbChilds
                    obNamesList.AddRange(getDescendantsNames(sbAsChild))
                    obNamesList.Add(sbAsChild)
                Next
            End If

        End If
        Return obNamesList
    End Function
    ' Method to insert an object (inner function) in Drop from Python Package Build.
    ' Note: not to confuse with 'insertObjInParent' function of auto-correction file.
    Public Sub insertObjInParent(objName As String, newParentName As String, Optional keepSamePos As Boolean = True)
        Dim DescendNames As ArrayList = getDescendantsNames(objName)
        Dim od As LMHypKernelWrp10.CLMObject = Nothing
        Dim oa As LMHypKernelWrp10.CLMObject
        Dim obNewParent As LMHypKernelWrp10.CLMObject = Nothing

        m_kernel.GetObjectFromName(objName, od)
        If od Is Nothing Then Exit Sub

        ' Moving an object under one of its own descendants would make a cycle. The child of od
        ' whose subtree holds the new parent is therefore first moved up to od's current parent by
        ' a recursive call, which breaks the cycle before od moves.
        If DescendNames.Contains(newParentName) Then 'The new parent of our object is a child of our object
            'first restore previous parent to our object new parent
            Dim futureRemovedParent As LMHypKernelWrp10.CLMObject
            futureRemovedParent = Nothing
            futureRemovedParent = od.GetParentObject()
            If futureRemovedParent Is Nothing Then Exit Sub 'Should never happen. Just in case
            Dim restoreNewParent As String = newParentName
            Dim childsName() As String
            od.GetChildsName(childsName)
            ' If the target is a direct child of od, no such intermediate child exists and the
            ' method throws instead.
            If Not childsName.Contains(newParentName) Then
                For Each child As String In childsName
                    Dim subChildList As ArrayList = getDescendantsNames(child)
                    If subChildList.Contains(newParentName) Then
                        restoreNewParent = child
                    End If
                Next
            Else
                Throw New StackOverflowException("ERROR: An object's child cannot be it's parent as well. The tree render function will go on forever.")
            End If

            insertObjInParent(restoreNewParent, futureRemovedParent.objectname, True)

        End If

        obNewParent = Nothing
        m_kernel.GetObjectFromName(newParentName, obNewParent)
        ' Both the new parent and the "Page" object must resolve, or nothing changes after the
        ' earlier restoring move.
        If obNewParent Is Nothing Then Exit Sub
        m_kernel.GetObjectFromName("Page", oa)
        If oa Is Nothing Then Exit Sub


        ' Undo state is recorded before AddChild changes the tree.
        m_kernel.PushUndoModifyObject(od, False)

        obNewParent.AddChild(objName)


        If obNewParent.dllname = "LMPAGE.DLL" Then
            keepSamePos = True
        End If
        ' An object left almost completely outside its new parent's box, within 5 units of an
        ' edge, is moved to (0,0) unless it floats. Example: parent w=200 and od.x=198 gives 198
        ' >= 195, so the object is reset.
        Dim smallPosChangeFlag As Object = False
        If od.x + od.w < 5 Then smallPosChangeFlag = True
        If od.x >= obNewParent.w - 5 Then smallPosChangeFlag = True
        If od.y + od.h < 5 Then smallPosChangeFlag = True
        If od.y >= obNewParent.h - 5 Then smallPosChangeFlag = True
        If smallPosChangeFlag = True AndAlso od.floating = 0 Then
            od.x = 0
            od.y = 0
        End If

        ' Lets the kernel recompute layout for the moved object's new size context.
        m_kernel.ReflectSizeChange(objName)
    End Sub

    Public Function InsertObjectsInParent(parentname As String) As Boolean
        Dim id() As String
        ' Every object on the page is scanned, not only the selection. Each one is then filtered
        ' to those that are selected, are not the target parent, and are not header or footer
        ' items.
        m_kernel.GetListObjectName(id)
        If id.Count <= 0 Then Return False

        Dim oa As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName("Page", oa)
        If oa Is Nothing Then Return False
        Dim obparent As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(parentname, obparent)
        If obparent Is Nothing Then Return False
        ' The undo bracket here uses False flags, while insertObjInParent pushes its own
        ' per-object undo entries inside it.
        m_kernel.UndoPropertyMarkBegin(False)

        Dim ob As LMHypKernelWrp10.CLMObject
        Dim realChange As Boolean = False
        For Each idi In id
            If Not parentname = idi Then
                m_kernel.GetObjectFromName(idi, ob)
                If ob Is Nothing Then Continue For
                If Not ob.IsSelected Then Continue For
                ' The result is True when at least one object was passed to insertObjInParent,
                ' even if that call returned early without moving anything.
                If ob.HeaderFooter = 0 Then insertObjInParent(idi, parentname, False) : realChange = True
            End If
        Next

        m_kernel.UndoPropertyMarkEnd(False)
        m_kernel.PlaceFloatingBoxs()

        Return realChange
    End Function

    '*** Properties command of edit ribbon
    Public Sub MenuItemProperties_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdProperties.Click
        ' Works like the double-click path but also activates the element tab before flashing it.
        If m_formapp.m_ShowTabElemInPopup Then
            If m_formapp.m_FormBarElement.Visible = False Then
                m_formapp.m_FormBarElement.Show(m_formapp)
                m_formapp.m_FormBarElement.BringToFront()
            End If
        Else
            m_formapp.m_FormBarListElements.ActiveTabElement()
            m_formapp.m_FormBarListElements.FlashElementTitle()
        End If
    End Sub
    Public Sub MenuItemLink_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLink.Click
        ' Links change page relations, so the ribbon's page list is refreshed afterwards.
        m_kernel.LinkClick()
        m_formapp.UpdateRibPages()
    End Sub
    Private Sub FormDocument_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        FDragOver(e)
    End Sub
    '************************************************************************************************************
    '** PANELPLAY EVENTS (for dragndrop)
    Private Sub panelPlay_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panelPlay.DragOver
        FDragOver(e)
        ' On the play panel the Copy effect is always set, replacing whatever FDragOver chose. The
        ' kernel receives screen coordinates with the stored drag size and floating flag.
        e.Effect = DragDropEffects.Copy
        Call m_kernel.DragOver(e.X, e.Y, m_dragwi, m_draghi, m_dragfloating)
    End Sub
    Private Sub FormDocument_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_kernel Is Nothing Then Exit Sub
        ' Sends key code 27 to the kernel, the same as the play panel's DragLeave, so drag
        ' feedback stops when the drag leaves.
        m_kernel.KeyPress(27)
    End Sub
    Private Sub DragGetFileSizeWH(ByVal filenames() As String, ByRef w As Integer, ByRef h As Integer)
        w = 0
        h = 0
    End Sub

    Private Sub panelPlay_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panelPlay.DragEnter
        Dim filenames As String()
        ' Only file drops set the drag size used by DragOver; other data leaves m_dragwi and
        ' m_draghi as they were.
        filenames = CType(e.Data.GetData(DataFormats.FileDrop), String())
        If Not filenames Is Nothing Then
            Call DragGetFileSizeWH(filenames, m_dragwi, m_draghi)
        End If
    End Sub
    Private Sub panelPlay_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelPlay.DragLeave
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.KeyPress(27)
    End Sub
    Private Sub panelPlay_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panelPlay.DragDrop
        Dim filenames As String()
        Dim x, y As Object
        Dim pt As Point
        ' The current selection is cleared first so the dropped content is not combined with it.
        m_kernel.UnSelectAll()

        filenames = CType(e.Data.GetData(DataFormats.FileDrop), String())
        If Not filenames Is Nothing Then
            pt = New Point(e.X, e.Y)
            ' Drop events report screen coordinates, so they are converted to panel client
            ' coordinates before FDrop places the files.
            pt = panelPlay.PointToClient(pt)
            x = pt.X
            y = pt.Y
            Call FDrop(filenames, x, y, False)
        Else
            Dim o As Object
            ' Serializable data is ignored entirely; only plain Unicode text continues to the
            ' block handler.
            o = e.Data.GetData(DataFormats.Serializable)
            If Not (o Is Nothing) Then
                Exit Sub
            End If
            o = e.Data.GetData(DataFormats.UnicodeText)
            If Not (o Is Nothing) Then
                If Not m_kernel.isjQueryMobileVersion Then
                    ' A block dragged from the blocks panel: its "REPOSITORY:" text is pasted there.
                    CType(m_formapp.m_cblocs.Control, FormBlocs).DoDropInDocument(o, e.X, e.Y)
                End If
            End If
        End If
    End Sub
    Private Sub FormDocument_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim filenames As String()
        filenames = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' Drops on the form itself go to FDrop at (0,0) with the True flag, then focus returns to
        ' the play panel.
        FDrop(filenames, 0, 0, True)
        panelPlay.Focus()
    End Sub
    Private Sub FDragOver(ByVal e As System.Windows.Forms.DragEventArgs)
        ' Copy is allowed only while the edit tab is current; otherwise the effect is left
        ' unchanged.
        If m_lastTab Is tabEdit Then e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub FormDocument_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' m_formapp is refreshed from the MDI parent on every activation, even when no kernel
        ' exists yet.
        m_formapp = Me.ParentForm
        If m_kernel Is Nothing Then Exit Sub
        Dim g As Integer
        ' The kernel's wrapped handle is passed to the Antidote manager so it works on this
        ' document's kernel.
        m_kernel.GetObjectWrapped(g)
        If Not m_formapp.m_antidoteobjectmgr Is Nothing Then
            m_formapp.m_antidoteobjectmgr.SetKernel(g)
        End If
        ' The palette gallery is cleared before refilling so colours from the previous document do
        ' not pile up.
        m_formapp.GalleryPalette.Items.Clear()
        m_formapp.FillRibPalette()

        Call UpdateListPages()
        m_formapp.UpdateRibPages()
        ManageToolbars()
        panelPlay.Focus()
    End Sub
    Public Sub UpdateListPages()
        Dim p As Integer
        ' Directory part of the project file. Example: "C:\web\site.prj" gives p = 7, so path =
        ' "C:\web". The filename must contain a separator; with p = 0, Mid gets a negative length
        ' and throws.
        p = InStrRev(m_project.Filename, System.IO.Path.DirectorySeparatorChar)
        Dim path As String
        path = Mid(m_project.Filename, 1, p - 1)
        Me.Cursor = Cursors.WaitCursor
        ' The wait cursor covers the page-list load and is reset afterwards. An exception from
        ' LoadPagesList would leave it in place.
        m_folder_pages.LoadPagesList(path)
        Me.Cursor = Cursors.Default
    End Sub

    Public Sub OnElementSelectionChange()
        ' Nothing is synced when no MDI document is open.
        If m_formapp.MdiChildren.Count = 0 Then Exit Sub

        Dim l_idlist() As String
        m_kernel.GetListNameSelect(l_idlist)
        m_formapp.m_FormBarListElements.UcObjectTree1.SelectionChanged(l_idlist)
        ' With no selection the element panel and both property grid slots are cleared.
        If l_idlist Is Nothing Then
            m_formapp.m_UcElement.SwapSelectedObject(Nothing)
            m_formapp.m_UcElement.PropertyGrid.SelectedObject = Nothing
            m_formapp.m_UcElement.PropertyGrid.SelectedObjects = Nothing
        Else
            ' The first selected name drives the tree scroll, the element panel and the dynamic
            ' ribbon tab.
            m_formapp.m_FormBarListElements.UcObjectTree1.EnsureVisisble(l_idlist(0))
            m_formapp.m_UcElement.SwapSelectedObject(l_idlist(0))
            If Not m_kernel.isjQueryMobileVersion Then
                ' Dynamic element ribbon tabs
                m_formapp.displayElementRibbonTab(l_idlist(0))
            End If

            Dim propertyClass As Object
            Dim lObjectSelected() As Object
            Dim j As Integer
            ' One property class is made and initialised for each selected object. Setting them
            ' together through SelectedObjects lets the grid edit the properties they share.
            ReDim lObjectSelected(UBound(l_idlist))
            For j = 0 To UBound(l_idlist)
                propertyClass = m_formapp.m_FormBarListElements.GetPropertyClass(l_idlist(j))
                propertyClass.Init(m_kernel, m_formapp.m_UcElement.PropertyGrid)
                lObjectSelected(j) = propertyClass
            Next
            m_formapp.m_UcElement.PropertyGrid.SelectedObjects = lObjectSelected
        End If
        m_formapp.UpdateMenu()
        panelPlay.Focus()
        m_formapp.ribFormApp.Refresh()
    End Sub


    Public Sub UpdateCaptionTitle()
        Dim version As String
        version = Me.ProductVersion
        Dim tokens() As String
        ' Only tokens(0), the part of the product version before the first dot, is ever shown in
        ' the title.
        tokens = version.Split(New Char() {"."c})


        If m_project Is Nothing Then
            ' no project : maybe a page is open
            Dim kernel As LMHypKernelWrp10.CLMKernel
            kernel = Nothing
            ' Without an open project, the document kernel or else FormApp.m_bidonkernel decides
            ' mobile mode. If neither exists, the title shows only the application name.
            If Not m_kernel Is Nothing Then
                kernel = m_kernel
            Else
                If Not FormApp.m_bidonkernel Is Nothing Then
                    kernel = FormApp.m_bidonkernel
                End If
            End If
            FormApp.Text = FormApp.m_ResManApp.GetString("RES_APPNAME")
            If Not kernel Is Nothing Then
                If Not kernel.isjQueryMobileVersion Then
                    FormApp.Text = FormApp.Text & " " & tokens(0)
                End If
            End If

            ' All status-bar fields are emptied when no project is open.
            FormApp.StatusBarProject.Text = ""
            FormApp.StatusBarPageFilename.Text = ""
            FormApp.StatusBarPagename.Text = ""
            FormApp.StatusBarPanelMousePos.Text = ""
            FormApp.StatusBarPanelObjSize.Text = ""
            Exit Sub
        End If


        ' With a project open, m_kernel is used without a null check, so it must already exist.
        Dim f As New FileInfo(m_project.Filename)
        Text = ""
        FormApp.Text = f.Name & " - " & FormApp.m_ResManApp.GetString("RES_APPNAME")

        If Not m_kernel.isjQueryMobileVersion Then
            FormApp.Text = FormApp.Text & " " & tokens(0)
        End If

        FormApp.StatusBarProject.Text = m_project.Filename
        ' The page file is shown relative to the project through the kernel's path helper.
        FormApp.StatusBarPageFilename.Text = m_kernel.FileToRelatifPath(m_kernel.GetCurrentPageFilename)
        FormApp.StatusBarPagename.Text = m_kernel.GetCurrentTitlePage
    End Sub
    Public Sub UpdatePlayerPanel()
        Dim w As Integer
        Dim h As Integer
        m_kernel.GetWH(w, h)
        ' Skipping an unchanged size avoids resizing and repainting the panel for nothing.
        If (panelPlay.ClientSize.Width = w) And (panelPlay.ClientSize.Height = h) Then Exit Sub
        panelPlay.ClientSize = New System.Drawing.Size(w, h)

        ' The document extent follows the new panel size so drawing matches the page dimensions.
        m_document.SetExtent(0, 0, w, h)
        panelPlay.Refresh()
    End Sub
    Private Sub OnPageChange()
        Try
            ' Resize comes before the caption update, and scrolling goes back to the top-left, so
            ' a new page is always shown from its origin.
            Call UpdatePlayerPanel()
            Call UpdateCaptionTitle()
            tabEdit.AutoScrollPosition = New Point(0, 0)
            Dim g As Integer
            m_kernel.GetObjectWrapped(g)
            If Not m_formapp.m_antidoteobjectmgr Is Nothing Then
                m_formapp.m_antidoteobjectmgr.SetKernel(g)
            End If
        Catch ex As System.Exception
            Dim errorfom As FormUnhandledException
            errorfom = New FormUnhandledException(ex)
            If errorfom.ShowDialog() <> DialogResult.Cancel Then
                End
            End If
        End Try
    End Sub
    Private Sub FormDocument_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_kernel Is Nothing Then Exit Sub
        ' The kernel is told about moves so anything it positions in screen coordinates follows
        ' the form.
        m_kernel.LocationChange()
        panelPlay.Focus()
    End Sub


    Private Sub panelPlay_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelPlay.LocationChanged
        If m_kernel Is Nothing Then Exit Sub
        m_kernel.LocationChange()
    End Sub

    ''' <summary>
    ''' Recursively deletes every file whose name starts with "~tn_" in path and all of its
    ''' subfolders. A file that cannot be deleted is skipped so the others are still removed, but
    ''' errors while listing a directory are not caught.
    ''' </summary>
    Function FlushThumbnailPageFiles(path As String) As Long
        Dim ip As New DirectoryInfo(path)
        For Each filei As FileInfo In ip.GetFiles
            Try
                If (filei.Name.StartsWith("~tn_")) Then filei.Delete()
            Catch
            End Try
        Next
        Dim dip As System.IO.DirectoryInfo
        For Each dip In ip.GetDirectories
            FlushThumbnailPageFiles(dip.FullName)
        Next
    End Function
End Class
