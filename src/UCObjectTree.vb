''' <summary>
''' Shows the kernel's objects as a custom-drawn tree inside a picture box, and turns mouse clicks
''' into kernel selection, visibility, lock, expansion and z-order changes. ReloadAll fills parallel
''' arrays from the kernel, BuildTreeNodes turns them into LMObjectNode children of the hidden
''' m_rootNode, and RefreshAll has RecalcWH rebuild m_nodeList, the flat top-to-bottom list of
''' displayed rows, along with the total width and height. PaintNodes draws those rows into the
''' cached bitmap m_bmp, which the SCTree callback copies onto the window. Hit testing (GetNodeAtY,
''' GetNodeY) walks the same m_nodeList and sums row heights, so it matches what was painted only
''' while that list is current. Most kernel notifications simply call ReloadAll, and two boxed flags
''' merge refresh requests that overlap.
''' </summary>
Public Class UCObjectTree
    Inherits UCObjectTreeBase

    ''' <summary>
    ''' Only SelectedItemsOnly makes the refresh methods do extra work; AllItems passes the None
    ''' test but matches no inner branch, so it acts like None and only repaints.
    ''' </summary>
    Enum ThumbnailRefreshOptions
        None
        SelectedItemsOnly
        AllItems
    End Enum

    '---------------------------------class and data definition
    Dim m_isCurrentlyRefreshing As Object = False
    ''' <summary>
    ''' Set when a refresh is asked for while m_isCurrentlyRefreshing is True, so the running
    ''' refresh repeats itself once instead of nesting. Both flags hold boxed Booleans and are read
    ''' through CBool.
    ''' </summary>
    Dim m_refreshAgain As Object = False

    ''' <summary>
    ''' Rows currently displayed, in depth-first order: a node is listed only when its parent is
    ''' expanded or is m_rootNode. Index i is row i, which sets the stripe parity, the hit-test
    ''' offsets and the shift-click range. RecalcWH(Nothing) is the only place that rebuilds it.
    ''' </summary>
    Dim m_nodeList As New ArrayList()
    ''' <summary>
    ''' Widest row found by RecalcWH; together with m_h it sizes PictureBoxTree.
    ''' </summary>
    Dim m_w As Integer = 0
    ''' <summary>
    ''' Sum of the displayed row heights. While this or m_w is zero, both paint routines return at
    ''' once and m_bmp is never created.
    ''' </summary>
    Dim m_h As Integer = 0
    ''' <summary>
    ''' Off-screen image holding every displayed row. Setting it to Nothing makes the next paint
    ''' message rebuild it through PaintNodes; once created, it is reused until RefreshAll drops it.
    ''' </summary>
    Dim m_bmp As Bitmap = Nothing

    ''' <summary>
    ''' Nearly every handler returns early or clears its state when this is Nothing; ClearAll also
    ''' resets it to Nothing.
    ''' </summary>
    Protected m_kernel As LMHypKernelWrp10.CLMKernel
    ''' <summary>
    ''' Used only by the double-click handler, to show the element bar or flash the element list
    ''' title.
    ''' </summary>
    Public m_formapp As FormApp

    ''' <summary>
    ''' Parallel arrays filled by GetListObjectNameTree: a given index refers to the same object in
    ''' each array, and LMObjectNode is built from that index. Entry 0 is the object loaded into
    ''' m_objetPage.
    ''' </summary>
    Public m_names() As String
    ''' <summary>
    ''' Thumbnail bitmap handles stored as Integer, where 0 means no handle. ReloadAll swaps each
    ''' one for a handle made by Image.GetHbitmap, and FlushSelectedThumbs resets entries to 0.
    ''' </summary>
    Public m_hbitmaps() As Integer
    Public m_checkslock() As Integer
    Public m_checksedit() As Integer

    ''' <summary>
    ''' m_parents drives the hierarchy layout, while m_groupnames and m_isgroup drive the group
    ''' layout; each is indexed like m_names.
    ''' </summary>
    Public m_parents() As String
    Public m_groupnames() As String
    Public m_isgroup() As Integer

    ''' <summary>
    ''' Refreshed from m_names(0) on every successful reload.
    ''' </summary>
    Public m_objetPage As LMHypKernelWrp10.CLMObject = Nothing
    ''' <summary>
    ''' Text of the row painted with the found highlight; an empty string means nothing is
    ''' highlighted and ClearFoundNode returns at once.
    ''' </summary>
    Dim m_foundNode As String = ""
    ''' <summary>
    ''' Raises CallBackProc for the picture box's window messages; the handler must pass each one to
    ''' DefWndProc.
    ''' </summary>
    Private WithEvents SCTree As SubClass

    ''' <summary>
    ''' Hidden root built with index -1. Its children are the top-level rows; it is never added to
    ''' m_nodeList, and FlushSelectedThumbs skips its array slot because the index is negative.
    ''' </summary>
    Public m_rootNode As New LMObjectNode(Nothing, Nothing, -1)
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)

    '0 no collapsible nodes, 1 collapsible nodes 
    Public m_groupmode As Boolean = False


    ''' <summary>
    ''' Search cursor: the last match returned and its depth-first position. A position of -1 means
    ''' the next search starts from the top.
    ''' </summary>
    Private m_lastNode As LMObjectNode = Nothing
    Private m_lastPos As Integer = -1

    ''' <summary>
    ''' A Nothing kernel clears the whole tree, and any other kernel reloads it. Panel1 is only ever
    ''' shown here, never hidden.
    ''' </summary>
    Public Overrides Sub SetKernel(ByVal kern As LMHypKernelWrp10.CLMKernel)
        m_kernel = kern

        If kern Is Nothing Then
            ClearAll()
        Else
            ReloadAll()
        End If

        If m_kernel IsNot Nothing Then
            If Not m_kernel.isjQueryMobileVersion Then
                Panel1.Visible = True
            End If
        End If

    End Sub
    Public Overrides Sub SetFormApp(ByVal app As FormApp)
        m_formapp = app

    End Sub

    Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Must come after InitializeComponent, because reading PictureBoxTree.Handle needs the
        ' designer-built control.
        SCTree = New SubClass(PictureBoxTree.Handle)
        PictureBoxTree.Focus()

    End Sub

    ''' <summary>
    ''' For message code 15 the default processing runs first, and the cached bitmap is then drawn
    ''' over the window. If RefreshAll has dropped the bitmap, it is rebuilt here. When m_w or m_h
    ''' is zero, PaintNodes creates nothing and nothing is drawn.
    ''' </summary>
    Private Sub SCTree_CallBackProc(ByRef m As Message) Handles SCTree.CallBackProc

        ' Every other message goes straight to default processing.
        If m.Msg = 15 Then
            SCTree.DefWndProc(m)

            Dim g As Graphics = Graphics.FromHwnd(PictureBoxTree.Handle)
            If m_bmp Is Nothing Then
                PaintNodes(False)
            End If
            If m_bmp IsNot Nothing Then
                g.DrawImage(m_bmp, 0, 0)
            End If
            g.Dispose()
        Else
            SCTree.DefWndProc(m)
        End If

    End Sub

    Private Sub chkGroup_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ReloadAll()
    End Sub

    ''' <summary>
    ''' Only a real change does any work. CheckControlStates shows or hides the z-order controls
    ''' first, then ReloadAll rebuilds the tree in the other layout.
    ''' </summary>
    Public Overrides Property GroupMode() As Boolean
        Set(ByVal value As Boolean)

            If value <> m_groupmode Then
                m_groupmode = value
                CheckControlStates()
                ReloadAll()
            End If
        End Set
        Get
            Return m_groupmode
        End Get
    End Property

    ''' <summary>
    ''' Repaints the previously highlighted row without the found mark, then forgets its name. Only
    ''' the first displayed row with that Text is repainted. If that row is collapsed away, nothing
    ''' is redrawn, but the name is still cleared.
    ''' </summary>
    Private Sub ClearFoundNode()

        Dim i As Integer
        If m_foundNode = "" Then
            Return
        End If

        For i = 0 To m_nodeList.Count - 1
            Dim nw As LMObjectNode = CType(m_nodeList(i), LMObjectNode)
            If nw.Text = m_foundNode Then
                PaintSingleNode(nw, False)
                Exit For
            End If
        Next i
        m_foundNode = ""
    End Sub
    ''' <summary>
    ''' Repaints the rows without dropping any thumbnails.
    ''' </summary>
    Public Overrides Sub SelectionChanged(ByRef names() As String)


        RefreshVisibleNodes(ThumbnailRefreshOptions.None, True)

    End Sub

    Public Overrides Sub RemoveObject(ByVal name As String)
    End Sub
    ''' <summary>
    ''' Removal, reparenting, adding, renaming and duplicating all rebuild the whole tree from the
    ''' kernel instead of patching single nodes.
    ''' </summary>
    Public Overrides Sub RemoveObjects(ByVal names() As String)
        ReloadAll()
    End Sub


    Public Overrides Sub MoveSelectedObjectsToParent(ByVal parentName As String)
        ReloadAll()
    End Sub
    ''' <summary>
    ''' Expects a kernel to be set; the menu is allowed only when the kernel reports a nonzero
    ''' selection count.
    ''' </summary>
    Public Overrides Function CanShowContextMenu() As Boolean
        Return m_kernel.GetNSelect <> 0
    End Function
    Public Overrides Sub AddNewObject(ByVal obj As LMHypKernelWrp10.CLMObject)


        ReloadAll()
    End Sub
    Public Overrides Sub RenameObject(ByVal OldName As String, ByVal NewName As String)


        ReloadAll()
    End Sub
    Public Overrides Sub DuplicatedObject(ByVal name As String)

        ReloadAll()
    End Sub

    ''' <summary>
    ''' Guards against re-entry. A call made while another is running only sets m_refreshAgain and
    ''' returns. If the thumbnail step triggers such a call, the running refresh clears both flags
    ''' and calls itself once with the same arguments before returning. The Finally block always
    ''' resets both flags, including after a swallowed exception.
    ''' </summary>
    Public Overloads Sub RefreshVisibleNodes(ByVal mode As ThumbnailRefreshOptions, ByVal selectionsOnly As Boolean)
        Try
            If CBool(m_isCurrentlyRefreshing) Then
                m_refreshAgain = True
                Return
            End If
            m_isCurrentlyRefreshing = True

            If mode <> ThumbnailRefreshOptions.None Then
                Dim namesel() As String = Nothing
                ' If the kernel returns no selection list, the whole tree is reloaded; otherwise
                ' only the thumbnails of the selected names are dropped.
                If mode = ThumbnailRefreshOptions.SelectedItemsOnly AndAlso m_kernel IsNot Nothing Then
                    m_kernel.GetListNameSelect(namesel)
                    If namesel Is Nothing Then
                        ReloadAll()
                    Else
                        FlushSelectedThumbs(namesel, m_rootNode)
                    End If
                End If
            End If

            If CBool(m_refreshAgain) Then
                m_refreshAgain = False
                m_isCurrentlyRefreshing = False
                RefreshVisibleNodes(mode, selectionsOnly)
                Return
            End If

            ' The bitmap is redrawn in place at its current size; RefreshAll is what resizes it.
            PaintNodes(selectionsOnly)
            PictureBoxTree.Invalidate()
            CheckControlStates()
        Catch ex As Exception

        Finally
            m_refreshAgain = False
            m_isCurrentlyRefreshing = False
        End Try
    End Sub

    ''' <summary>
    ''' Shares the busy flags with RefreshVisibleNodes. The DoWork body is posted back through
    ''' Me.Invoke, so the refresh itself runs on the UI thread while the worker thread waits.
    ''' </summary>
    Public Overloads Sub RefreshVisibleNodesAsync(ByVal mode As ThumbnailRefreshOptions, ByVal selectionsOnly As Boolean)
        If CBool(m_isCurrentlyRefreshing) Then
            m_refreshAgain = True
            Return
        End If
        m_isCurrentlyRefreshing = True

        Dim worker As New System.ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}
        Control.CheckForIllegalCrossThreadCalls = False

        AddHandler worker.DoWork, Sub(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
                                      Me.Invoke(New MethodInvoker(Sub()
                                      Try
                                          If mode <> ThumbnailRefreshOptions.None Then
                                              Dim namesel() As String = Nothing
                                              If mode = ThumbnailRefreshOptions.SelectedItemsOnly AndAlso m_kernel IsNot Nothing Then
                                                  m_kernel.GetListNameSelect(namesel)
                                                  If namesel Is Nothing Then
                                                      ReloadAll()
                                                  Else
                                                      FlushSelectedThumbs(namesel, m_rootNode)
                                                  End If
                                              End If
                                          End If
                                          PaintNodes(selectionsOnly)
                                          PictureBoxTree.Invalidate()
                                          CheckControlStates()
                                      Catch ex As Exception

                                      End Try
                                      End Sub))
                                  End Sub
        ' After the posted pass, both flags are cleared and the synchronous refresh runs with the
        ' same arguments, so the rows are painted a second time. Any request made in between,
        ' which only set m_refreshAgain, is absorbed by this pass.
        AddHandler worker.RunWorkerCompleted, Sub(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
                                                  m_refreshAgain = False
                                                  m_isCurrentlyRefreshing = False
                                                  RefreshVisibleNodes(mode, selectionsOnly)
                                              End Sub
        worker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Walks the whole tree depth-first, collapsed nodes included. It clears the node's cached bmp
    ''' and its m_hbitmaps entry when namesel is Nothing or contains the node's Text. Example:
    ''' namesel {"A"} clears every node whose Text is "A" and leaves the others.
    ''' </summary>
    Private Sub FlushSelectedThumbs(ByVal namesel() As String, ByVal curNode As LMObjectNode)

        'Si cadena sel vide alors flush toutes les miniatures
        If IsNothing(namesel) Then
            curNode.bmp = Nothing
            If curNode.GetIndex >= 0 Then
                m_hbitmaps(curNode.GetIndex) = 0
            End If

        ElseIf namesel.Contains(curNode.Text) Then
            curNode.bmp = Nothing
            If curNode.GetIndex >= 0 Then
                m_hbitmaps(curNode.GetIndex) = 0
            End If
        End If

        For Each c As LMObjectNode In curNode.Nodes
            FlushSelectedThumbs(namesel, c)
        Next c


    End Sub


    ''' <summary>
    ''' The order matters. Dropping m_bmp makes the forced paint rebuild the image; RecalcWH must
    ''' run first so the rebuilt image uses the new row list and sizes. Refresh then paints
    ''' synchronously, and that paint calls PaintNodes.
    ''' </summary>
    Protected Sub RefreshAll()
        m_bmp = Nothing
        RecalcWH(Nothing)
        PictureBoxTree.Invalidate()
        PictureBoxTree.Refresh()
        CheckControlStates()
    End Sub
    ''' <summary>
    ''' Leaves the control empty and detached: a later ReloadAll without SetKernel only finds no
    ''' kernel.
    ''' </summary>
    Public Overrides Sub ClearAll()
        m_kernel = Nothing
        m_rootNode.Nodes.Clear()
        m_nodeList.Clear()
        m_names = Nothing
        m_checksedit = Nothing
        m_checkslock = Nothing
        m_hbitmaps = Nothing
        RefreshAll()
    End Sub

    ''' <summary>
    ''' w and h start at 32 and are passed to GetListObjectNameTree along with the arrays it fills.
    ''' If no names come back, a corrupt-page message naming the page file is shown and the method
    ''' returns before the tree is touched, so the old rows stay.
    ''' </summary>
    Public Overrides Sub ReloadAll()
        Dim w As Integer, h As Integer
        w = 32
        h = 32

        If m_kernel IsNot Nothing Then

            m_kernel.GetListObjectNameTree(m_names, m_checksedit, m_checkslock, m_hbitmaps, w, h, m_parents, m_groupnames, m_isgroup)


            If m_names Is Nothing Then
                MsgBox(m_ResMan.GetString("RES_CORRUPTPAGE") & vbCrLf & vbCrLf & m_kernel.GetCurrentPageFilename(), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
                Return

            End If

            Dim i As Integer
            ' Each nonzero handle is wrapped in a Bitmap, and the slot is replaced with a fresh
            ' handle from GetHbitmap. After this loop the array holds handles created in this
            ' process.
            For i = 0 To m_hbitmaps.Count - 1
                If m_hbitmaps(i) <> 0 Then
                    Dim b As Bitmap = Image.FromHbitmap(CType(m_hbitmaps(i), IntPtr))
                    m_hbitmaps(i) = CType(b.GetHbitmap(), Integer)
                End If
            Next i


            ' Needs at least one name, because entry 0 is read unconditionally.
            m_kernel.GetObjectFromName(m_names(0), m_objetPage)
        Else
            m_names = Nothing

        End If

        m_rootNode.Nodes.Clear()
        m_nodeList.Clear()

        If m_names IsNot Nothing Then
            ' In group mode, index 0 gets no node. Otherwise the index 0 node is added first,
            ' because the hierarchy builder uses it as the bottom of its stack.
            If m_groupmode Then


                BuildTreeNodes()

            Else
                m_rootNode.Nodes.Add(New LMObjectNode(m_kernel, Me, 0))
                BuildTreeNodes()
            End If

        End If

        RefreshAll()
    End Sub


    ''' <summary>
    ''' Group layout: each index from 1 whose m_isgroup entry is set becomes a top-level row, and
    ''' every index from 1 whose m_groupnames entry equals that row's Text is attached under it. An
    ''' object whose group name matches no group row gets no node.
    ''' </summary>
    Private Sub BuildTreeNodes()
        If m_kernel Is Nothing Then
            Return
        End If
        If GroupMode Then
            Dim i As Integer = 1
            For i = 1 To m_names.Count - 1
                If m_isgroup(i) Then
                    m_rootNode.Nodes.Add(New LMObjectNode(m_kernel, Me, i))
                End If
            Next i

            For Each a As LMObjectNode In m_rootNode.Nodes
                Dim j As Integer = 1

                For j = 1 To m_names.Count - 1

                    If m_groupnames(j) = a.Text Then
                        a.Nodes.Add(New LMObjectNode(m_kernel, Me, j))
                    End If
                Next j
            Next a
        Else
            ' OK. Here we go.
            Dim colNodeHierarchy As New Microsoft.VisualBasic.Collection()

            colNodeHierarchy.Add(m_rootNode.Nodes(0))

            Dim i As Integer
            ' For each non-group index, in kernel order, entries are popped until the top's Text
            ' equals m_parents(i) or only the bottom is left; the node is attached there and
            ' pushed. This needs the kernel to list children right after their parent. Example:
            ' names Page, A, B, C with parents Page, A, Page. A goes under Page, B goes under A,
            ' and for C the stack pops B and A, then attaches it under Page.
            For i = 1 To m_names.Count - 1
                If m_isgroup(i) Then Continue For

                Dim node As New LMObjectNode(m_kernel, Me, i)
                Dim favoredParent As LMObjectNode
                While True

                    favoredParent = CType(colNodeHierarchy.Item(colNodeHierarchy.Count), LMObjectNode)
                    If (favoredParent.Text = m_parents(i)) Or (colNodeHierarchy.Count() = 1) Then
                        ' A canvas object starts expanded exactly when it is visible.
                        If node.IsCanvasObject Then
                            node.IsExpanded = node.IsVisible
                        End If
                        favoredParent.Nodes.Add(node)
                        Exit While
                    Else
                        colNodeHierarchy.Remove(colNodeHierarchy.Count)
                    End If

                End While
                colNodeHierarchy.Add(node)

            Next i

        End If

    End Sub

    ''' <summary>
    ''' selectionsOnly is not used here; every displayed row is redrawn.
    ''' </summary>
    Private Sub PaintNodes(ByVal selectionsOnly As Boolean)
        If m_h = 0 Or m_w = 0 Then
            Return
        End If

        Dim g As Graphics
        Dim top As Integer
        Dim width As Integer = m_w
        ' The image is at least 1000 pixels wide, so row backgrounds extend past narrow content.
        If m_w < 1000 Then
            width = 1000
        End If

        If m_bmp Is Nothing Then
            m_bmp = New Bitmap(width, m_h, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
        End If

        g = Graphics.FromImage(m_bmp)
        top = 0

        Dim i As Integer
        For i = 0 To m_nodeList.Count - 1
            Dim n As LMObjectNode = CType(m_nodeList(i), LMObjectNode)
            ' Rows are stacked from y 0 at full image width. Odd rows get the alternate stripe. A
            ' row also gets the highlight flags when its Text equals the find box text or
            ' m_foundNode.
            Dim rc As New Rectangle(0, top, width, n.GetHeight(m_groupmode))
            n.PaintNode(g, rc, i Mod 2 <> 0, m_groupmode, n.Text = txtFind.Text, n.Text = m_foundNode)
            top += n.GetHeight(m_groupmode)
        Next i

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Finds the row's top by summing the heights of the rows before it, redraws only that strip in
    ''' m_bmp, and invalidates just that rectangle. It expects m_bmp to exist already. A node that
    ''' is not displayed is not drawn.
    ''' </summary>
    Private Sub PaintSingleNode(ByVal thenode As LMObjectNode, ByVal foundState As Boolean)
        If m_h = 0 Or m_w = 0 Then
            Return
        End If

        Dim g As Graphics = Graphics.FromImage(m_bmp)
        Dim top As Integer = 0

        Dim i As Integer
        For i = 0 To m_nodeList.Count - 1
            Dim n As LMObjectNode = CType(m_nodeList(i), LMObjectNode)
            If n Is thenode Then
                Dim rc As New Rectangle(0, top, m_bmp.Width, n.GetHeight(m_groupmode))
                n.PaintNode(g, rc, i Mod 2 <> 0, m_groupmode, n.Text = txtFind.Text, foundState)
                PictureBoxTree.Invalidate(rc)
                Exit For
            End If
            top += n.GetHeight(m_groupmode)
        Next i

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Hands focus to Panel2, the scrolling container, whenever the picture box receives it.
    ''' </summary>
    Private Sub PictureBoxTree_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxTree.GotFocus
        Panel2.Focus()
    End Sub

    ''' <summary>
    ''' Double-clicking a canvas object does nothing. Double-clicking below the last row clears the
    ''' selection. For an unlocked node, the element bar is shown as a popup or its list title is
    ''' flashed, depending on m_ShowTabElemInPopup. Expansion then toggles for any row except one
    ''' whose Text is PAGE, in any case.
    ''' </summary>
    Private Sub PictureBoxTree_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBoxTree.MouseDoubleClick
        Me.Focus()
        Dim n As LMObjectNode = GetNodeAtY(e.Location.Y)

        If n IsNot Nothing AndAlso n.IsCanvasObject Then
            Return
        End If

        If n Is Nothing Then
            If m_kernel IsNot Nothing Then
                m_kernel.UnSelectAll()
            End If

            RefreshAll()
            Return
        End If

        If n.IsLocked = False Then


            If m_formapp.m_ShowTabElemInPopup Then
                If Not m_formapp.m_FormBarElement.Visible Then
                    m_formapp.m_FormBarElement.Show(m_formapp)
                    m_formapp.m_FormBarElement.BringToFront()
                End If
            Else
                m_formapp.m_FormBarListElements.FlashElementTitle()
            End If
        End If

        Dim bool As Boolean = n.Text.ToUpper = "PAGE"

        If Not bool Then
            If n.IsExpanded Then
                n.IsExpanded = False
            Else
                n.IsExpanded = True
            End If

            RefreshAll()
        End If
    End Sub


    Private Sub PictureBoxTree_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBoxTree.MouseDown


        Me.Focus()
        ' A null result means the click fell below the last row, which is treated as a click on
        ' empty space.
        Dim n As LMObjectNode = GetNodeAtY(e.Location.Y)
        If n Is Nothing Then
            If m_kernel IsNot Nothing Then
                m_kernel.UnSelectAll()
            End If

            RefreshAll()
            Return
        End If

        ' Clicking a canvas object, inside one undo mark, makes it the active edit-visible object
        ' and sets every sibling under the same parent to state 0, so one sibling is shown at a
        ' time. The tree is then reloaded and the parent object becomes the single selection.
        If n.IsCanvasObject() Then

            Dim cob As LMHypKernelWrp10.CLMObject = Nothing

            m_kernel.GetObjectFromName(n.Text, cob)

            Dim ob As LMHypKernelWrp10.CLMObject
            ob = cob.GetParentObject()

            Dim sname As String
            sname = n.Text
            Dim namechilds() As String
            m_kernel.UndoPropertyMarkBegin(False)
            m_kernel.GetObjectFromName(sname, cob)
            If Not cob Is Nothing Then

                m_kernel.SetEditVisibleStateToObject(sname, 1)

                m_kernel.ActiveParent = sname


                ob.GetChildsName(namechilds)
                Dim st As String
                For Each st In namechilds
                    If st <> sname Then

                        m_kernel.GetObjectFromName(st, cob)
                        If Not cob Is Nothing Then

                            m_kernel.SetEditVisibleStateToObject(st, 0)

                        End If

                    End If
                Next st

            End If


            m_kernel.UndoPropertyMarkEnd(False)

            ReloadAll()

            Dim namesel(0) As String
            namesel(0) = ob.objectname
            m_kernel.SetListNameSelect(namesel)


            My.Forms.FormApp.m_UcElement.SwapSelectedObject(Nothing) 'assure lui qui la selection sera aussi notifiée de changement
            My.Forms.FormApp.m_UcElement.SwapSelectedObject(ob.objectname)

            Return
        End If


        ' The point given to the rect tests keeps the click X, with Y measured up from the row's
        ' bottom edge. Example: a row with top 40 and height 20, clicked at y 45, gives 40 + 20 -
        ' 45 = 15.
        Dim selectPointLocation As New Point(e.Location.X, GetNodeY(n) + n.GetHeight(m_groupmode) - e.Location.Y)
        Dim i As Integer = 0
        ' i becomes the row index of n in m_nodeList; the shift-click range runs to this index.
        For Each a As LMObjectNode In m_nodeList
            If a Is n Then
                Exit For
            End If
            i += 1
        Next a

        Dim bool As Boolean = n.Text.ToUpper = "PAGE"

        ' Hit areas are tested in this order: expand, GetOeilRect, GetCadenasRect, up, then down;
        ' anything else counts as a click on the label. The PAGE row takes part only in the up,
        ' down and label tests.
        If n.GetExpandRect(m_groupmode).Contains(selectPointLocation) And Not bool Then

            Dim exp As Object = True
            If n.IsCanvasObject() Then
                exp = False
            End If


            If exp = True Then
                If n.IsExpanded Then
                    n.IsExpanded = False
                Else
                    n.IsExpanded = True
                End If
                RefreshAll()
            End If

        ElseIf n.GetOeilRect(m_groupmode).Contains(selectPointLocation) And Not bool And Not m_kernel.isjQueryMobileVersion Then


            Dim vis As Object = True
            If n.IsCanvasObject() Then
                vis = False
            End If


            ' When a visible node is hidden, the kernel selection is saved before and restored
            ' after the visibility change; showing a node does not restore it.
            If vis = True Then
                If n.IsVisible = True Then
                    Dim namesel() As String
                    m_kernel.GetListNameSelect(namesel)
                    setNodeAndChildrenVisibility(n, Not n.IsVisible, True)
                    m_kernel.SetListNameSelect(namesel)
                Else
                    setNodeAndChildrenVisibility(n, Not n.IsVisible, True)
                End If
            End If


        ElseIf n.GetCadenasRect(m_groupmode).Contains(selectPointLocation) And Not bool And Not m_kernel.isjQueryMobileVersion Then

            Dim obj As LMHypKernelWrp10.CLMObject = Nothing
            m_kernel.GetObjectFromName(n.Text, obj)


            Dim lock As Object = True
            If n.IsCanvasObject() Then
                lock = False
            End If


            ' Toggling the lock repaints only the clicked row.
            If lock = True Then
                n.IsLocked = Not n.IsLocked
                PaintSingleNode(n, False)
            End If

        ElseIf n.AllowUp() And n.GetUpRect(m_groupmode).Contains(selectPointLocation) Then

            'deplace n vers le haut
            butUp_Click(Nothing, Nothing)

        ElseIf n.AllowDown() And n.GetDownRect(m_groupmode).Contains(selectPointLocation) Then

            'deplace n vers le bas
            butDown_Click(Nothing, Nothing)

        Else 'Cliquage à cheval sur le texte

            ' Label click cases: clicking the primary selected name without Ctrl keeps the
            ' selection; Ctrl toggles membership; Shift selects a range; anything else swaps the
            ' node to the front or replaces the selection.
            Dim ctrlPressed As Boolean = (ModifierKeys And Keys.Control) <> 0
            Dim shiftPressed As Boolean = (ModifierKeys And Keys.Shift) <> 0

            Dim namesel() As String
            m_kernel.GetListNameSelect(namesel)


            If Not (namesel Is Nothing) AndAlso (namesel.Count > 0) AndAlso (namesel(0) = n.Text) And (Not (ctrlPressed)) Then

                'On a écrasé la sélection ,ou ils n'y a que l'objet lui-même
                'Do nothing 

            ElseIf ctrlPressed AndAlso Not namesel Is Nothing AndAlso (namesel.Count > 0) Then

                'select more, ajoute un objet à la selection courante

                Dim nd As Integer = 0
                Dim k As Boolean = False


                If Not (namesel Is Nothing) Then
                    For nd = 0 To namesel.Count - 1
                        Dim ns As String = namesel(nd)
                        If ns = n.Text Then
                            k = True
                            Exit For
                        End If

                    Next nd

                End If
                ' Append name if not found, remove otherwise
                If Not (k) Then
                    m_kernel.GetListNameSelect(namesel)
                    ReDim Preserve namesel(namesel.Count)
                    namesel(namesel.Count - 1) = n.Text
                    m_kernel.SetListNameSelect(namesel)

                Else

                    Dim namesel1(0 To namesel.Count - 2) As String
                    Dim n1 As Integer = 0


                    For nd = 0 To namesel.Count - 1
                        If namesel(nd) <> n.Text Then
                            namesel1(n1) = namesel(nd)
                            n1 += 1

                        End If



                    Next nd

                    m_kernel.SetListNameSelect(namesel1)

                End If


            ElseIf shiftPressed AndAlso (namesel IsNot Nothing) AndAlso (namesel.Count > 0) Then

                ' The anchor is the first selected name. The result runs from the anchor's row to
                ' the clicked row, inclusive and in that direction. Example: anchor at row 5 and
                ' click at row 2 give Math.Abs(5 - 2) = 3 as the upper bound, so four names: rows
                ' 5, 4, 3 and 2.
                Dim j As Integer

                Dim startIndex As Integer
                Dim namesel2() As String
                While True


                    Dim namePrevSelected As String = namesel(0)

                    Dim found As Boolean = False
                    For j = 0 To m_nodeList.Count - 1
                        Dim nw As LMObjectNode = CType(m_nodeList(j), LMObjectNode)

                        If (nw.Text = namePrevSelected) Then
                            found = True

                            Exit For
                        End If
                    Next

                    If (found) Then
                        'Get start index Of the inclusive collection  

                        startIndex = j

                        namesel2 = New String(Math.Abs(startIndex - i)) {}

                        Dim ins As Integer = 0
                        Dim step1 As Integer = 1
                        If startIndex > i Then
                            step1 = -1
                        End If

                        For j = startIndex To i Step step1
                            Dim nw As LMObjectNode = CType(m_nodeList(j), LMObjectNode)
                            namesel2(ins) = nw.Text
                            ins += 1

                        Next

                        m_kernel.SetListNameSelect(namesel2)

                        Exit While

                    Else


                        'Expand the node
                        If ExpandNodeBranch(namesel(0)) Is Nothing Then
                            Exit While
                        End If

                    End If
                End While


            Else 'Multiple selection is not enabled if clicking out of the selection
                ' Reached with no modifier, or with Ctrl or Shift when there is no selection.
                ' After the loop, j is the index of the clicked name when it was found.
                Dim j As Integer
                Dim found As Boolean = False
                If Not (namesel Is Nothing) Then
                    For j = 0 To namesel.Count - 1
                        Dim ns As String = namesel(j)
                        If ns = n.Text Then
                            found = True
                            Exit For

                        End If

                    Next j

                End If
                ' An already-selected node is swapped into position 0 so it becomes primary, and
                ' the rest stay selected. Example: {A,B,C} with C clicked gives {C,B,A}.
                If (m_kernel.GetNSelect() > 0 And found) Then

                    Dim s As String = namesel(0)
                    'coz there is multiple selection, at least switch
                    namesel(0) = n.Text
                    namesel(j) = s
                    Dim namesel1(0 To namesel.Count - 1) As String

                    Dim k As Integer
                    For k = 0 To namesel.Count - 1
                        namesel1(k) = namesel(k)
                    Next k

                    m_kernel.SetListNameSelect(namesel1)

                ElseIf Not found Then

                    ' Otherwise the click replaces the selection with this node alone, or with its
                    ' parent object when the node is a canvas object.
                    Dim namesel1(0) As String
                    If n.IsCanvasObject Then

                        Dim cob As LMHypKernelWrp10.CLMObject = Nothing

                        m_kernel.GetObjectFromName(n.Text, cob)

                        Dim ob As LMHypKernelWrp10.CLMObject
                        ob = cob.GetParentObject()
                        namesel1(0) = ob.objectname
                    Else
                        namesel1(0) = n.Text
                    End If

                    'Single selection


                    m_kernel.SetListNameSelect(namesel1)

                End If
            End If
        End If


        ' The context menu opens only after the click has updated the selection.
        If e.Button = MouseButtons.Right Then
            OnContextMenuCalled(sender, e)
        End If
    End Sub

    'Va chercher tous les descendants de "node" et appelle setNodeVisibility(...) sur chacun d'eux.
    'Puis l'appelle sur node lui-même.
    Private Sub setNodeAndChildrenVisibility(ByVal node As LMObjectNode, ByVal isVisible As Boolean, Optional ByVal isChosenNode As Boolean = False)

        ' The node is updated and repainted first, then each descendant, collapsed ones included.
        ' PaintSingleNode draws only the nodes that are displayed.
        If IsNothing(node) Then
            Return
        End If

        node.IsVisible = isVisible
        PaintSingleNode(node, False)

        For Each a As LMObjectNode In node.Nodes
            setNodeAndChildrenVisibility(a, isVisible, False)
        Next
        'Ensuite, si le node a rendre visible est isChosenNode, on rend ses ancetres visibles.
        If (isChosenNode) Then
            'Si isVisible est vrai
            If (isVisible) Then
                Dim current As LMObjectNode = CType(node.Parent, LMObjectNode)
                ' Showing a node also shows every ancestor up to the node whose Text is PAGE (any
                ' case), so a shown node never stays under a hidden parent. Without such an
                ' ancestor the walk stops below the hidden root.
                While current IsNot Nothing AndAlso current IsNot m_rootNode AndAlso current.Text.ToUpper() <> "PAGE"
                    current.IsVisible = isVisible
                    PaintSingleNode(current, False)
                    current = (CType(current.Parent, LMObjectNode))
                End While
            End If

        End If

    End Sub


    ''' <summary>
    ''' A click on the panel outside the rows clears the kernel selection.
    ''' </summary>
    Private Sub Panel2_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Panel2.MouseDown

        If m_kernel Is Nothing Then
            Return
        End If

        m_kernel.UnSelectAll()

        RefreshAll()
    End Sub


    ''' <summary>
    ''' Records, for each node, the last up/down permission (1 or 0) and whether the pointer was
    ''' over those buttons. The row is repainted only when one of these changes, not on every mouse
    ''' move. Exceptions are ignored.
    ''' </summary>
    Private Sub PictureBoxTree_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBoxTree.MouseMove
        Dim n As LMObjectNode = GetNodeAtY(e.Location.Y)

        If IsNothing(n) Then
            Return
        End If
        Try
            'Depuis le changement de paradigme par rapport au downImage et upImage, les conditions
            'de changement de apparence des boutons up et down ne sont plus indépendantes et sont donc toujours remplies
            'ensemble. Par exemple si le up image s'affiche l'up image aussi s'affiche. Donc le code est simplifié
            Dim aParameterChanged As Boolean = False

            If (n.lastDownValue = 0 And n.AllowDown = True) Then
                aParameterChanged = True
            ElseIf (n.lastDownValue = 1 And n.AllowDown = False) Then
                aParameterChanged = True
            End If

            If (n.AllowDown = True) Then
                n.lastDownValue = 1
            Else
                n.lastDownValue = 0
            End If

            If (n.lastUpValue = 0 And n.AllowUp = True) Then
                aParameterChanged = True
            ElseIf (n.lastUpValue = 1 And n.AllowUp = False) Then
                aParameterChanged = True
            End If

            If (n.AllowUp = True) Then
                n.lastUpValue = 1
            Else
                n.lastUpValue = 0
            End If

            If (n.MouseIsOverDown() Or n.MouseIsOverUp()) Then
                If (n.lastHoverValue = False) Then
                    aParameterChanged = True
                End If
                n.lastHoverValue = True
            Else
                If (n.lastHoverValue = True) Then
                    aParameterChanged = True
                End If
                n.lastHoverValue = False
            End If


            If (aParameterChanged) Then
                PaintSingleNode(n, False)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PictureBoxTree_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBoxTree.MouseWheel

    End Sub

    Private Sub Panel2_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Panel2.MouseEnter
        Panel2.Focus()
    End Sub

    ''' <summary>
    ''' Routes key previews from this control and its child controls to OnKeyboardShortcutEvent.
    ''' </summary>
    Private Sub HandlePreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown, PictureBoxTree.PreviewKeyDown, Label1.PreviewKeyDown, lblZOrder.PreviewKeyDown, butUp.PreviewKeyDown, butDown.PreviewKeyDown, butFindNext.PreviewKeyDown, Panel1.PreviewKeyDown, Panel2.PreviewKeyDown

        OnKeyboardShortcutEvent(e)
    End Sub

    ''' <summary>
    ''' SearchNode returns the first depth-first match whose position is past m_lastPos and which is
    ''' not m_lastNode, and the result becomes the new cursor. Example: rows A, B, C with A and C
    ''' matching give A (cursor 0), then C (cursor 2). The next press finds no match, but because
    ''' the match count is 2, the cursor resets to -1 and the loop wraps back to A.
    ''' </summary>
    Private Sub butNextFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butFindNext.Click

        While True
            Dim pos As Integer = 0
            Dim matches As Integer = 0
            Dim foundNode As LMObjectNode = SearchNode(txtFind.Text, m_rootNode, m_lastNode, pos, matches)
            m_lastNode = foundNode
            Me.m_lastPos = pos
            If m_lastPos >= m_rootNode.GetNodeCount(True) Then
                m_lastPos = -1
            End If
            If foundNode Is Nothing Then
                m_lastPos = -1
                If (matches > 0) Then
                    Continue While

                End If
                Return
            End If


            ' The old highlight is removed before the new one is painted.
            ClearFoundNode()

            ' The match is highlighted and scrolled to the top of the view if it is displayed. If
            ' it is not, its ancestors are expanded and the rows are searched again.
            While True
                Dim found As Boolean = False
                Dim index As Integer = 0
                Dim i As Integer
                For i = 0 To m_nodeList.Count - 1
                    Dim nw As LMObjectNode = CType(m_nodeList(i), LMObjectNode)
                    If (nw.Text = foundNode.Text) Then
                        index = i
                        found = True
                        m_foundNode = foundNode.Text
                        PaintSingleNode(foundNode, True)
                        If Not found Then
                            Exit While
                        End If
                        Panel2.AutoScrollPosition = New Point(0, GetNodeY(nw))

                        Exit While
                    End If
                Next i


                If found Then
                    Exit While
                Else

                    'Expand the node
                    ExpandNodeBranch(foundNode.Text)

                End If
            End While
            Exit While
        End While

    End Sub

    ''' <summary>
    ''' Scrolls only when the named row's top or bottom falls outside the visible window that starts
    ''' at -AutoScrollPosition.Y and spans Panel2.Height. Example: offset 100 and height 200 give
    ''' the window 100..300; a row at 250..270 stays put, while a row at 290..310 scrolls to 290. A
    ''' row that is not displayed causes no scroll. The row height here always uses
    ''' GetHeight(False).
    ''' </summary>
    Public Overrides Sub EnsureVisisble(Optional ByVal nodeLabel As String = vbNullString)

        Dim i As Integer = 0

        For i = 0 To m_nodeList.Count - 1
            Dim n As LMObjectNode = CType(m_nodeList(i), LMObjectNode)
            If (n.Text = nodeLabel) Then
                Dim nodeY As Integer = GetNodeY(n)
                Dim nodeYEnd As Integer = nodeY + n.GetHeight(False)
                Dim AutoScrollMin As Integer = -Panel2.AutoScrollPosition.Y
                Dim AutoScrollHeight As Integer = Panel2.Height

                'Ensure y is visible, else, scroll to y

                If (nodeY >= (AutoScrollMin)) And (nodeY <= (AutoScrollMin + AutoScrollHeight)) And (nodeYEnd >= (AutoScrollMin)) And (nodeYEnd <= (AutoScrollMin + AutoScrollHeight)) Then
                    Exit For
                End If

                Panel2.AutoScrollPosition = New Point(0, GetNodeY(n))

                Return
            End If
        Next i


    End Sub

    ''' <summary>
    ''' y is in picture-box coordinates. Example: three rows of height 20 give tops 0, 20 and 40, so
    ''' y 45 returns the third row. A y past the last row returns Nothing.
    ''' </summary>
    Private Function GetNodeAtY(ByVal y As Integer) As LMObjectNode

        Dim i As Integer = 0
        Dim top As Integer = 0
        For i = 0 To m_nodeList.Count - 1
            Dim n As LMObjectNode = CType(m_nodeList(i), LMObjectNode)
            If (y < top + n.GetHeight(m_groupmode)) Then
                Return n
            End If
            top += n.GetHeight(m_groupmode)
        Next i


        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the row's top offset. A node that is not displayed also returns 0, the same as the
    ''' first row.
    ''' </summary>
    Function GetNodeY(ByVal refnode As LMObjectNode) As Integer

        Dim i As Integer = 0
        Dim top As Integer = 0
        For i = 0 To m_nodeList.Count - 1
            Dim n As LMObjectNode = CType(m_nodeList(i), LMObjectNode)
            If (n Is refnode) Then
                Return top
            End If
            top += n.GetHeight(m_groupmode)

        Next i


        Return 0
    End Function

    ''' <summary>
    ''' A new pattern resets the search cursor and the highlight, so the search starts from the top;
    ''' a non-empty pattern searches at once.
    ''' </summary>
    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFind.TextChanged

        ClearFoundNode()
        m_lastNode = Nothing
        m_lastPos = -1
        CheckControlStates()
        If txtFind.Text <> "" Then
            butNextFind_Click(Nothing, Nothing)
        End If

    End Sub


    ''' <summary>
    ''' Works only with exactly one selected object. It moves that object up in z-order, then
    ''' reloads so the rows show the new order.
    ''' </summary>
    Private Sub butUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butUp.Click

        If m_kernel Is Nothing Then
            Return
        End If

        If m_kernel.GetNSelect <> 1 Then
            Return
        End If

        Dim namesel() As String
        m_kernel.GetListNameSelect(namesel)
        m_kernel.ZorderUP(namesel(0))
        ReloadAll()
    End Sub

    ''' <summary>
    ''' Same as the up button, but the selected object moves down in z-order.
    ''' </summary>
    Private Sub butDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDown.Click

        If m_kernel Is Nothing Then
            Return
        End If

        If m_kernel.GetNSelect <> 1 Then
            Return
        End If
        Dim namesel() As String
        m_kernel.GetListNameSelect(namesel)
        m_kernel.ZorderDOWN(namesel(0))
        ReloadAll()

    End Sub


    ''' <summary>
    ''' Rebuilds the row list so the picture box is resized against the new panel width.
    ''' </summary>
    Private Sub Panel2_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Panel2.SizeChanged
        If m_kernel Is Nothing Then
            Return
        End If
        RecalcWH(Nothing)
    End Sub

    ''' <summary>
    ''' Called with Nothing to rebuild: this resets the list and sizes, then visits each top-level
    ''' node. A recursive call adds a node, and then its children, only when its parent is expanded
    ''' or is m_rootNode; a collapsed parent hides its whole subtree. The list therefore ends up in
    ''' paint order.
    ''' </summary>
    Private Sub RecalcWH(ByVal curNode As LMObjectNode)

        If curNode IsNot Nothing AndAlso (CType(curNode.Parent, LMObjectNode).IsExpanded Or curNode.Parent Is m_rootNode) Then

            m_h += curNode.GetHeight(m_groupmode)
            m_nodeList.Add(curNode)

            For Each i As LMObjectNode In curNode.Nodes
                RecalcWH(i)
            Next i

            If curNode IsNot Nothing AndAlso curNode.GetWidth(m_groupmode) > m_w Then
                m_w = curNode.GetWidth(m_groupmode)
            End If

        ElseIf curNode Is Nothing Then

            m_nodeList.Clear()
            m_w = 0
            m_h = 0

            For Each i As LMObjectNode In m_rootNode.Nodes
                RecalcWH(i)
            Next i


            ' The picture box is at least as wide as Panel2 and exactly m_h tall, so Panel2
            ' scrolls whenever the rows overflow it.
            If (Panel2.Width < m_w) Then
                PictureBoxTree.Size = New Size(m_w, m_h)
            Else
                PictureBoxTree.Size = New Size(Panel2.Width, m_h)
            End If
            PictureBoxTree.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Find is enabled only when there is search text. The z-order controls are hidden in group
    ''' mode. Up and down are enabled only with exactly one selected node that is not already the
    ''' first, or the last, child of its parent. Example: the third of three siblings gets up
    ''' enabled and down disabled.
    ''' </summary>
    Private Sub CheckControlStates()

        If m_kernel Is Nothing Then
            butFindNext.Enabled = False
            butUp.Enabled = False
            butDown.Enabled = False
            Return
        End If

        If txtFind.Text = "" Then
            butFindNext.Enabled = False
        Else
            butFindNext.Enabled = True
        End If

        If m_groupmode Then
            butUp.Visible = False
            butDown.Visible = False
            lblZOrder.Visible = False
        Else
            butUp.Visible = True
            butDown.Visible = True
            lblZOrder.Visible = True
        End If

        Dim namesel() As String
        m_kernel.GetListNameSelect(namesel)

        If namesel Is Nothing Then
            butUp.Enabled = False
            butDown.Enabled = False
            Return
        End If

        If (namesel.Count = 1) Then
            Dim nd As LMObjectNode = FindNode(namesel(0), m_rootNode)


            If Not IsNothing(nd) AndAlso Not IsNothing(nd.Parent) Then

                If nd.Parent.Nodes(0) IsNot nd Then
                    butUp.Enabled = True
                Else
                    butUp.Enabled = False
                End If
            Else
                butUp.Enabled = False
            End If
        Else
            butUp.Enabled = False
        End If

        If (namesel.Count = 1) Then
            Dim nd As LMObjectNode = FindNode(namesel(0), m_rootNode)
            If Not IsNothing(nd) AndAlso Not IsNothing(nd.Parent) Then
                If nd.Parent.LastNode IsNot nd Then
                    butDown.Enabled = True
                Else
                    butDown.Enabled = False
                End If
            Else
                butDown.Enabled = False
            End If
        Else
            butDown.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Pre-order search over the whole tree, collapsed nodes and the root included; it returns the
    ''' first exact Text match or Nothing.
    ''' </summary>
    Private Function FindNode(ByVal objectname As String, ByVal curNode As LMObjectNode) As LMObjectNode

        If curNode.Text = objectname Then
            Return curNode
        End If

        For Each a As LMObjectNode In curNode.Nodes
            Dim nd As LMObjectNode = FindNode(objectname, a)
            If Not IsNothing(nd) Then
                Return nd
            End If
        Next a

        Return Nothing

    End Function

    ''' <summary>
    ''' pos counts the non-root nodes visited in pre-order and is shared across the recursion
    ''' through ByRef. matches counts every matching node visited before the search returns.
    ''' </summary>
    Private Function SearchNode(ByVal pattern As String, ByVal node As LMObjectNode, ByVal last As LMObjectNode, ByRef pos As Integer, ByRef matches As Integer) As LMObjectNode
        If node IsNot m_rootNode Then
            If node.MatchesPattern(pattern) Then
                matches += 1
            End If

            If node.MatchesPattern(pattern) And node IsNot last And pos > m_lastPos Then
                Return node
            End If
            pos += 1
        End If

        For Each a As LMObjectNode In node.Nodes
            Dim n As LMObjectNode = SearchNode(pattern, a, last, pos, matches)
            If Not n Is Nothing Then
                Return n
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Marks the named node and each ancestor that has a parent as expanded, then rebuilds the rows
    ''' so the node is displayed. Returns Nothing when no node has that name.
    ''' </summary>
    Private Function ExpandNodeBranch(ByVal objectname As String) As LMObjectNode

        Dim res As LMObjectNode = FindNode(objectname, m_rootNode)

        If res Is Nothing Then
            Return Nothing

        End If
        Dim tl As LMObjectNode = res
        While (Not tl.Parent Is Nothing)

            tl.IsExpanded = True
            tl = CType(tl.Parent, LMObjectNode)
        End While

        RefreshAll()
        Return res
    End Function

    Public Class PanelEx
        Inherits Panel

        ''' <summary>
        ''' Returning the current position keeps the panel from jumping when a child control takes
        ''' focus.
        ''' </summary>
        Protected Overrides Function ScrollToControl(ByVal activeControl As Control) As Point
            Return Me.AutoScrollPosition
        End Function
    End Class

End Class
