' Shows the objects of a kernel's active page as a tree of nodes and keeps the tree and the
' kernel's selection in step in both directions. SetKernel, GroupMode and ReloadAll rebuild the
' tree through BuildTreeNodes; the kernel then calls the override methods to insert, move, rename
' or remove single nodes. m_ignoreSeletionChangedFromKernel guards the round trip: while the tree
' pushes a selection into the kernel with SetListNameSelect, an echo back through SelectionChanged
' or AfterSelectHandler is dropped. Node thumbnails live in ImageListTreeView, filled once by
' BuildImageList and later replaced in place at each node's ImageIndex. CheckControlStates runs
' after most changes to set the search, z-order, visible and lock buttons.
Imports System.ComponentModel
Imports LMHypKernelWrp10.CLMKernel

Public Class UCObjectTreeUserControl
    Inherits DalriTia.UCObjectTreeBase

    Public m_formapp As FormApp
    ''' <summary>
    ''' Indexes into the button images; the click handlers read VisibleButton.ImageIndex and
    ''' LockButton.ImageIndex back against these values to tell a node's current state.
    ''' </summary>
    Const VISIBLE_IMG_INDEX As Integer = 0
    Const INVISIBLE_IMG_INDEX As Integer = 4
    Const LOCKED_IMG_INDEX As Integer = 3
    Const UNLOCKED_IMG_INDEX As Integer = 2

    ''' <summary>
    ''' Nothing until SetKernel gives a kernel; most methods return early while it is Nothing, and
    ''' ClearAll sets it back to Nothing.
    ''' </summary>
    Protected m_kernel As LMHypKernelWrp10.CLMKernel

    ''' <summary>
    ''' Name of the node the search currently highlights; an empty string means no match is
    ''' highlighted, and butFindNext_Click then does nothing.
    ''' </summary>
    Private m_foundNode As String = ""
    ''' <summary>
    ''' Re-entrancy guard: set around every place where the tree writes a selection into the kernel,
    ''' so the selection change coming back is ignored.
    ''' </summary>
    Private m_ignoreSeletionChangedFromKernel As Boolean = False
    Private m_ignoreReloadAll As Boolean = False
    Private m_BuildInProgress As Boolean = False
    Protected m_resourceManager As New System.Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Chooses the layout BuildTreeNodes builds: group roots with their members when True, a single
    ''' page root with its descendants when False.
    ''' </summary>
    Protected m_groupmode As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Tree selection changes go to the kernel through AfterSelectHandler; requests for new
        ' images rebuild the whole image list.
        AddHandler ElementTreeView.AfterSelectEvent, AddressOf AfterSelectHandler
        AddHandler ElementTreeView.UpdateImageListEvent, AddressOf BuildImageListHandler
        ' No kernel is set yet, so this disables every button.
        CheckControlStates()
    End Sub

    Public Overrides Sub SetKernel(ByVal kern As LMHypKernelWrp10.CLMKernel)
        m_kernel = kern
        ElementTreeView.Kernel = kern
        ' A Nothing kernel empties the tree; any other kernel rebuilds it at once.
        If kern Is Nothing Then
            ClearAll()
        Else
            ReloadAll()
        End If
        ' Panel1 is shown once a kernel is set; this method never hides it again.
        If Not (m_kernel Is Nothing) Then
            Panel1.Visible = True
        End If
    End Sub

    Public Overrides Sub SetFormApp(app As FormApp)
        Me.m_formapp = app
    End Sub

    Public Overrides Property GroupMode() As Boolean
        Get
            Return m_groupmode
        End Get

        Set(ByVal mode As Boolean)
            ' Setting the same mode again returns here, so it costs no rebuild.
            If mode = m_groupmode Then
                Return
            End If
            m_groupmode = mode
            CheckControlStates()
            ReloadAll()
        End Set
    End Property

    ''' <summary>
    ''' Called when the kernel's selection changes; it copies that selection into the tree, then
    ''' updates the buttons and scrolls to the first selected node.
    ''' </summary>
    Public Overrides Sub SelectionChanged(ByRef selectedItems() As String)
        If (m_kernel Is Nothing) Or m_ignoreSeletionChangedFromKernel Then Return
        ElementTreeView.UpdateSelectedNodes(selectedItems, False)
        CheckControlStates()
        EnsureVisisble()
    End Sub

    Public Overrides Sub RefreshVisibleNodes(ByVal mode As ThumbnailRefreshOptions, ByVal selectionsOnly As Boolean)

        If (m_kernel Is Nothing) Then Return

        ' Any other mode value leaves the thumbnails as they are.
        If mode = ThumbnailRefreshOptions.AllItems Then
            UpdateImageList()
        ElseIf mode = ThumbnailRefreshOptions.SelectedItemsOnly Then
            UpdateImageListForSelectedNodes()
        End If
    End Sub

    ''' <summary>
    ''' Only one background refresh runs at a time. A request made during a run sets m_refreshAgain,
    ''' and RunWorkerCompleted then starts one more full refresh.
    ''' </summary>
    Dim m_isCurrentlyRefreshing As Boolean = False
    Dim m_refreshAgain As Boolean = False
    ''' <summary>
    ''' The worker only marshals RefreshVisibleNodes onto the control's thread through Invoke, so
    ''' the refresh itself runs on the UI thread while the worker thread waits for it.
    ''' </summary>
    Public Overrides Sub RefreshVisibleNodesAsync(ByVal mode As ThumbnailRefreshOptions, ByVal selectionsOnly As Boolean)
        If (m_kernel Is Nothing) Then Return
        If (m_isCurrentlyRefreshing) Then
            m_refreshAgain = True
            Return
        End If
        m_isCurrentlyRefreshing = True
        Dim worker As BackgroundWorker = New BackgroundWorker()
        worker.WorkerSupportsCancellation = True
        CheckForIllegalCrossThreadCalls = False
        AddHandler worker.DoWork, Sub(sender, e)
                                      Try
                                          ' Exceptions from the refresh are swallowed here, so
                                          ' RunWorkerCompleted still runs and clears
                                          ' m_isCurrentlyRefreshing.
                                          Me.Invoke(Sub() RefreshVisibleNodes(mode, selectionsOnly))
                                      Catch exception As Exception
                                      End Try
                                  End Sub
        AddHandler worker.RunWorkerCompleted, Sub(sender, e)
                                                  ' The flag is read and cleared before
                                                  ' m_isCurrentlyRefreshing is reset, so the recursive
                                                  ' call below starts a new worker instead of only
                                                  ' setting the flag again.
                                                  Dim again As Boolean = m_refreshAgain
                                                  m_refreshAgain = False
                                                  m_isCurrentlyRefreshing = False
                                                  If again Then
                                                      ' The repeat refresh always uses AllItems, whatever
                                                      ' mode the request that set m_refreshAgain asked
                                                      ' for.
                                                      RefreshVisibleNodesAsync(ThumbnailRefreshOptions.AllItems, selectionsOnly)
                                                  End If
                                              End Sub
        worker.RunWorkerAsync()
    End Sub

    Public Overrides Sub ReloadAll()
        If m_ignoreReloadAll Then Return
        BuildTreeNodes()
    End Sub

    ''' <summary>
    ''' Inserts a node for obj under its parent's node and makes it the only selection in both the
    ''' tree and the kernel; if the parent has no node the tree is left unchanged.
    ''' </summary>
    Public Overrides Sub AddNewObject(ByVal obj As LMHypKernelWrp10.CLMObject)
        If (obj Is Nothing) Then Return
        Dim parentObj As LMHypKernelWrp10.CLMObject = obj.GetParentObject()
        Dim parentNode As LMElementNode = ElementTreeView.GetNodeByName(parentObj.objectname)
        If (parentNode Is Nothing) Then Return

        ElementTreeView.BeginUpdate()
        ' Stays set until the end so that the kernel's own selection callback for the new object
        ' does not re-select nodes while the tree is in BeginUpdate.
        m_ignoreSeletionChangedFromKernel = True
        ' When the kernel's isjQueryMobileVersion is True and the parent is the root, the root's
        ' children are rebuilt and the new node is looked up afterwards, instead of adding one
        ' node.
        If (m_kernel.isjQueryMobileVersion() AndAlso parentNode.IsRoot) Then
            parentNode.BuildChildrenNodes()
            parentNode.ExpandAll()

            ElementTreeView.UpdateFlattenNodes()
            ElementTreeView.SelectedNodes = New List(Of TreeNode) From {ElementTreeView.GetNodeByName(obj.objectname)}
            Me.m_kernel.SetListNameSelect(New String() {obj.objectname})
        Else
            Dim node As LMElementNode = ElementTreeView.GetNodeByName(obj.objectname)
            ' Adds a node only if none exists yet, so a second call for the same object does not
            ' create a duplicate.
            If (node Is Nothing) Then
                node = New LMElementNode(obj)
                parentNode.Nodes.Add(node)
            End If

            node.BuildChildrenNodes()
            node.Expand()
            ElementTreeView.SelectedNodes = New List(Of TreeNode) From {node}
            Me.m_kernel.SetListNameSelect(New String() {node.Name})
            ' Refreshes the flattened list that search, thumbnails and name lookup iterate, so it
            ' includes the new node.
            ElementTreeView.UpdateFlattenNodes()
        End If
        If Not parentNode.IsExpanded Then
            parentNode.Expand()
        End If
        ElementTreeView.EndUpdate()

        EnsureVisisble()
        CheckControlStates()
        m_ignoreSeletionChangedFromKernel = False

    End Sub

    Public Overrides Sub DuplicatedObject(ByVal name As String)
        ReloadAll()
    End Sub

    Public Overrides Sub MoveSelectedObjectsToParent(ByVal parentName As String)
        ' Names are taken before any node moves, because detaching the nodes changes the tree's
        ' selection.
        Dim selectedNamesArray() As String = ElementTreeView.GetSelectedNames

        Dim parentNode As LMElementNode = ElementTreeView.GetNodeByName(parentName)
        If (parentNode Is Nothing) Then Return
        Dim newSelection As New List(Of TreeNode)


        ElementTreeView.SuspendLayout()
        ' Each selected node is detached and appended as the last child of parentNode, in the
        ' order of the selected-names array, and the moved nodes become the new selection.
        For Index As Integer = 0 To selectedNamesArray.Length - 1
            Dim node As LMElementNode = ElementTreeView.GetNodeByName(selectedNamesArray(Index))
            node.Remove()
            parentNode.Nodes.Add(node)
            newSelection.Add(node)
        Next
        ElementTreeView.SelectedNodes = newSelection
        If Not parentNode.IsExpanded Then
            parentNode.Expand()
        End If
        ElementTreeView.ResumeLayout()

    End Sub

    Public Overrides Sub RenameObject(ByVal OldName As String, ByVal NewName As String)
        Dim node As LMElementNode = ElementTreeView.GetNodeByName(OldName)
        If Not (node Is Nothing) Then
            ' Name is the key GetNodeByName searches, so it is changed before the text is redrawn.
            node.Name = NewName
            node.UpdateNodeText()
        End If
        ' Runs even when no node had OldName.
        ElementTreeView.UpdateFlattenNodes()
    End Sub

    Public Overrides Sub RemoveObject(ByVal name As String)
        Dim node As LMElementNode = ElementTreeView.GetNodeByName(name)
        If Not node Is Nothing Then
            ' Locked or hidden nodes stay in the tree even though the kernel asked for their
            ' removal.
            If node.IsLocked Then Return
            If Not node.IsVisible Then Return
            node.Remove()
        End If
    End Sub

    Public Overrides Sub RemoveObjects(ByVal names() As String)
        For Each name As String In names
            RemoveObject(name)
        Next
        ' The flattened list is refreshed once after all removals rather than once per name.
        ElementTreeView.UpdateFlattenNodes()
    End Sub

    Public Overrides Sub ClearAll()
        m_kernel = Nothing
        Me.ElementTreeView.Clear()
        CheckControlStates()
    End Sub

    ''' <summary>
    ''' Depth-first search on the Text of curNode and its descendants, returning the first match in
    ''' pre-order or Nothing; it compares Text, not the Name used by GetNodeByName.
    ''' </summary>
    Private Function FindNode(ByVal objectname As String, ByVal curNode As LMElementNode) As LMElementNode

        ' Search Text property of all nodes, starting with the current node(curNode)
        If curNode.Text = objectname Then
            Return curNode
        End If

        For Each node As LMElementNode In curNode.Nodes
            Dim foundNode As LMElementNode = FindNode(objectname, node)
            If foundNode IsNot Nothing Then
                Return foundNode
            End If
        Next
        Return Nothing
    End Function

    Private Sub ObjectTree_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ElementTreeView.MouseDown
        ' Takes focus for this user control before any right-click handling.
        Me.Focus()


        If e.Button = Windows.Forms.MouseButtons.Right Then
            OnContextMenuCalled(sender, e)
        End If


    End Sub

    Private Sub HandlePreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ElementTreeView.PreviewKeyDown
        OnKeyboardShortcutEvent(e)
    End Sub

    ''' <summary>
    ''' Tree-to-kernel direction of the selection sync; the guard stops a nested call and lets a
    ''' kernel callback during SetListNameSelect be ignored by SelectionChanged.
    ''' </summary>
    Protected Sub AfterSelectHandler(names As String())
        If m_ignoreSeletionChangedFromKernel Then Return
        m_ignoreSeletionChangedFromKernel = True
        Me.m_kernel.SetListNameSelect(names)
        CheckControlStates()
        m_ignoreSeletionChangedFromKernel = False
    End Sub


    Protected Sub BuildImageListHandler()
        BuildImageList()
    End Sub

    Public Overrides Function CanShowContextMenu() As Boolean

        Dim selectedNode As LMElementNode
        ' Both paths return True, so the context menu is offered for any selection, locked nodes
        ' included.
        For Each selectedNode In ElementTreeView.SelectedNodes
            If selectedNode.IsLocked = True Then
                Return True ' allow GoTo etc but not deletion (FormApp)
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' With no label it scrolls to the first selected node; with a label it scrolls to the node of
    ''' that name; if neither exists it does nothing.
    ''' </summary>
    Public Overrides Sub EnsureVisisble(Optional ByVal nodeLabel As String = Nothing)
        Dim node As LMElementNode = Nothing
        If IsNothing(nodeLabel) Then
            If ElementTreeView.SelectedNodes.Count > 0 Then
                node = ElementTreeView.SelectedNodes(0)
            End If
        Else
            node = ElementTreeView.GetNodeByName(nodeLabel)
        End If
        If Not IsNothing(node) Then
            node.EnsureVisible()
        End If
    End Sub

    Private Sub BuildTreeNodes()
        If m_kernel Is Nothing Then Return
        ElementTreeView.BeginUpdate()

        If GroupMode Then
            Dim Zorder() As Integer
            Dim listName() As String
            Dim groupNumber() As String
            Me.ElementTreeView.Nodes.Clear()
            ' Fills parallel arrays indexed alike: listName holds object names, groupNumber the
            ' name of each object's group and Zorder a value whose non-zero entries mark root
            ' objects; the loops below start at index 1, so entry 0 is skipped.
            Me.m_kernel.getListObjectNameTree(listName, Nothing, Nothing, Nothing, 1, 1, Nothing, groupNumber, Zorder)
            Dim listNameSelect() As String
            'Add Root nodes
            Dim rootNode As LMHypKernelWrp10.CLMObject
            ' Pass one adds a root node for each entry with a non-zero Zorder.
            For i As Integer = 1 To listName.Count - 1
                If Zorder(i) Then 'elimine objets page et groupe
                    rootNode = Nothing
                    Me.m_kernel.getObjectfromName(listName(i), rootNode)
                    Me.ElementTreeView.Nodes.Add(New LMElementNode(rootNode))
                End If
            Next

            'Add child nodes
            Dim childNode As LMHypKernelWrp10.CLMObject
            ' Pass two appends under each root every entry whose groupNumber equals that root's
            ' name, so the group tree has exactly two levels.
            For Each pnode As LMElementNode In Me.ElementTreeView.Nodes
                For i As Integer = 1 To listName.Count - 1
                    If groupNumber(i) = pnode.Name Then
                        childNode = Nothing
                        Me.m_kernel.getObjectfromName(listName(i), childNode)
                        pnode.Nodes.Add(New LMElementNode(childNode))
                    End If
                Next
            Next

            ' Refreshed before the selection is applied, because SelectionChanged and name lookups
            ' search the flattened list.
            Me.ElementTreeView.UpdateFlattenNodes()

            'selection
            Me.m_kernel.getListNameSelect(listNameSelect)
            SelectionChanged(listNameSelect)
            Me.ElementTreeView.ExpandAll()
        Else 'Hyperpage mode
            Dim Hyperpage As LMHypKernelWrp10.CLMObject = Nothing
            Me.m_kernel.GetObjectfromName(Me.m_kernel.GetPageObjectName(), Hyperpage)
            Me.ElementTreeView.Nodes.Clear()
            Me.ElementTreeView.UpdateFlattenNodes()

            ' Hyperpage mode: a single root for the page object, with its descendants built by
            ' BuildChildrenNodes.
            If Not Hyperpage Is Nothing Then
                Dim RootNode As LMElementNode = New LMElementNode(Hyperpage)
                Me.ElementTreeView.Nodes.Add(RootNode)
                RootNode.BuildChildrenNodes()
                Me.ElementTreeView.UpdateFlattenNodes()
                Dim listNameSelect() As String
                Me.m_kernel.getListNameSelect(listNameSelect)
                SelectionChanged(listNameSelect)
                Me.ElementTreeView.ExpandAll()

            Else
                ' EndUpdate is called before the throw so the tree is not left frozen in
                ' BeginUpdate.
                Me.ElementTreeView.EndUpdate()

                Throw New Exception("Page not found")
            End If
        End If
        ElementTreeView.EndUpdate()
        EnsureVisisble()
    End Sub

    ''' <summary>
    ''' Rebuilds the images in the order of the kernel's object list rather than the tree's
    ''' flattened order; names that have no node are skipped, and each added node gets the index
    ''' equal to the image count before the add.
    ''' </summary>
    Protected Sub UpdateImageList_old()

        Me.ImageListTreeView.Images.Clear()

        ' Construit l'arborescence des objets de la page active
        Dim listName() As String
        Dim listNameSelect() As String
        Dim pixelPerLine(), PixelPerCol() As Integer
        Me.m_kernel.getListObjectNameTree(listName,
                                          Nothing,
                                          Nothing,
                                          pixelPerLine,
                                          32, 32,
                                          Nothing,
                                          listNameSelect,
                                          PixelPerCol)

        Dim node As LMElementNode
        Dim imgIndex As Object

        ' Add image for each element
        Dim img As System.Drawing.Bitmap

        For i As Integer = 1 To listName.Count - 1
            ' find node of element
            node = ElementTreeView.GetNodeByName(listName(i))
            If Not node Is Nothing Then
                imgIndex = ImageListTreeView.Images().Keys().Count
                img = node.GetThumbnail()
                ImageListTreeView.Images.Add(node.Name, img)
                node.ImageIndex = imgIndex ' ou .ImageKey = imageKey
                node.SelectedImageIndex = imgIndex
            End If

        Next
    End Sub

    ''' <summary>
    ''' Replaces only the images of the selected nodes, at the slots BuildImageList gave them; a
    ''' node whose ImageIndex has no slot yet would fail at the indexer.
    ''' </summary>
    Protected Sub UpdateImageListForSelectedNodes()
        ' update thumbs for the selected node and its decendents
        ElementTreeView.BeginUpdate()
        Dim node As LMElementNode
        For Each node In ElementTreeView.SelectedNodes
            ImageListTreeView.Images.Item(node.ImageIndex) = node.GetThumbnail()
        Next
        ElementTreeView.EndUpdate()
    End Sub

    ' update thumbs for each node, computes thumbnails and rebuilds the tree
    Protected Sub BuildImageList()
        ' Image indices are assigned in flattened order from zero: the first node gets 0, the
        ' second 1, because each index is the image count read before the add.
        ElementTreeView.BeginUpdate()
        ' While set, UpdateImageList returns at once, so nothing replaces images while the list is
        ' being refilled.
        m_BuildInProgress = True
        Me.ImageListTreeView.Images.Clear()
        Dim lastThumbSize As Size = New Size()
        For Each node As LMElementNode In ElementTreeView.GetFlattenNodes()
            Dim imgIndex As Object = ImageListTreeView.Images.Keys().Count
            ImageListTreeView.Images.Add(node.Name, node.GetThumbnail())
            node.ImageIndex = imgIndex ' ou .ImageKey = imageKey
            node.SelectedImageIndex = imgIndex
            ' lastThumbSize starts as an empty Size, so only the first node's size is used for
            ' ImageSize; later nodes are drawn at that size.
            If lastThumbSize = New Size() Then
                lastThumbSize = node.GetSize()
                ImageListTreeView.ImageSize = node.GetSize()
            End If
        Next
        m_BuildInProgress = False
        ElementTreeView.EndUpdate()
        ' Runs after m_BuildInProgress is cleared, so every non-root image is regenerated once
        ' more after the build.
        UpdateImageList()
    End Sub

    ' lazy loader for thumb/images selected nodes and its children
    Protected Sub UpdateImageList()
        ' Skipped while BuildImageList is filling the list.
        If m_BuildInProgress Then Exit Sub
        ElementTreeView.BeginUpdate()
        For Each node As LMElementNode In ElementTreeView.GetFlattenNodes()
            If node.IsRoot() Then Continue For ' not sure but the jquery may still be crashing here - this supposedly fixes it since roots aren't viewable
            Try
                ImageListTreeView.Images.Item(node.ImageIndex) = node.GetThumbnail()
            Catch ex As Exception
                ' The first failing node stops the loop, so that node and every node after it keep
                ' their previous images.
                Exit For
            End Try
        Next
        ElementTreeView.EndUpdate()
    End Sub

#Region "Drag and drop event"

    ''' <summary>
    ''' Highlights only the first node in flattened order that matches the text and scrolls to it;
    ''' every other node gets back its selection colour or loses its colour, and an empty box clears
    ''' every highlight.
    ''' </summary>
    Private Sub txtFind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        CheckControlStates()
        m_foundNode = ""
        Dim node As LMElementNode
        For Each node In ElementTreeView.GetFlattenNodes()
            If Not (txtFind.Text = "") AndAlso m_foundNode = "" AndAlso node.MatchesPattern(txtFind.Text) Then ' found something
                m_foundNode = node.Name
                node.SetColorForSearch()
                node.EnsureVisible()
            Else ' everything else is not a match

                If ElementTreeView.SelectedNodes.Contains(node) Then
                    node.SetColorForSelection()
                Else
                    node.ClearColorForSelection()
                End If
            End If

        Next

    End Sub

    Private Sub butFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFindNext.Click
        If (txtFind.Text = "") Then Return
        Dim foundFirst As Boolean = False
        ' Example: matches in flattened order are A, B, C and C is highlighted, so foundIndex is
        ' 2; 2 + 1 > 2 wraps newIndex to 0 and A is highlighted next. If the highlighted node no
        ' longer matches, foundIndex stays 0 and the second match is chosen.
        If Not m_foundNode = "" Then
            Dim foundNodeList As New List(Of String)
            Dim foundNodeNode As LMElementNode = ElementTreeView.GetNodeByName(m_foundNode)
            Dim foundIndex As Integer = 0
            Dim newIndex As Integer = 0
            For Each node As LMElementNode In ElementTreeView.GetFlattenNodes()
                If (node.MatchesPattern(txtFind.Text) = True) Then
                    foundNodeList.Add(node.Name)
                    If (node.Name = m_foundNode) Then
                        foundIndex = foundNodeList.Count - 1
                    End If
                End If
            Next
            If foundIndex + 1 > foundNodeList.Count - 1 Then
                newIndex = 0
            Else
                newIndex = foundIndex + 1
            End If
            Dim foundNodeNodeNew As LMElementNode = ElementTreeView.GetNodeByName(foundNodeList(newIndex))

            m_foundNode = foundNodeNodeNew.Name
            ' The previous match drops back to its selection colour or to no colour before the new
            ' match is highlighted.
            If ElementTreeView.SelectedNodes.Contains(foundNodeNode) Then
                foundNodeNode.SetColorForSelection()
            Else
                foundNodeNode.ClearColorForSelection()
            End If
            foundNodeNodeNew.SetColorForSearch()
            foundNodeNodeNew.EnsureVisible()
        End If
    End Sub

    Private Sub chkGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReloadAll()
    End Sub

    ''' <summary>
    ''' Acts only when the kernel has exactly one selected object; the kernel's z-order changes
    ''' first and the tree node is then moved to match, under the selection guard.
    ''' </summary>
    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click
        If m_kernel Is Nothing Then Return
        If Me.m_kernel.getNSelect() <> 1 Then Return
        Dim listNameSelect() As String
        Me.m_kernel.getListNameSelect(listNameSelect)
        Me.m_kernel.zorderUP(listNameSelect(0))
        m_ignoreSeletionChangedFromKernel = True
        Dim node As LMElementNode = ElementTreeView.GetNodeByName(listNameSelect(0))
        If (Not node Is Nothing) Then
            node.MoveUp()
            node.EnsureVisible()
        End If
        ElementTreeView.UpdateFlattenNodes()
        CheckControlStates()
        ' Re-applies the same single selection in the kernel and the tree, since moving the node
        ' can disturb the tree's selection.
        Me.m_kernel.setListNameSelect(listNameSelect)
        ElementTreeView.SelectedNodes = New List(Of TreeNode) From {node}
        m_ignoreSeletionChangedFromKernel = False

    End Sub

    ''' <summary>
    ''' Mirror of butUp_Click using zorderDOWN and MoveDown.
    ''' </summary>
    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        If m_kernel Is Nothing Then Return
        If Me.m_kernel.getNSelect() <> 1 Then Return
        Dim listNameSelect() As String
        Me.m_kernel.getListNameSelect(listNameSelect)
        Me.m_kernel.zorderDOWN(listNameSelect(0))
        m_ignoreSeletionChangedFromKernel = True
        Dim node As LMElementNode = ElementTreeView.GetNodeByName(listNameSelect(0))
        If (Not node Is Nothing) Then
            node.MoveDown()
            node.EnsureVisible()
        End If
        ElementTreeView.UpdateFlattenNodes()
        CheckControlStates()
        Me.m_kernel.setListNameSelect(listNameSelect)
        ElementTreeView.SelectedNodes = New List(Of TreeNode) From {node}
        m_ignoreSeletionChangedFromKernel = False
    End Sub

    Private Sub VisibleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisibleButton.Click
        m_ignoreSeletionChangedFromKernel = True
        If ElementTreeView.SelectedNodes.Count = 1 Then
            Dim node As LMElementNode = ElementTreeView.SelectedNodes(0)
            ' An INVISIBLE image shows the node is hidden now, so the click makes it visible; any
            ' other image makes it hidden.
            Dim makeVisible As Boolean = (VisibleButton.ImageIndex = INVISIBLE_IMG_INDEX)
            ' For a canvas object the flag is set on the parent node, not on the node itself.
            If node.IsCanvasObject() Then
                Dim parentNode As LMElementNode = ElementTreeView.GetNodeByName(node.GetParentName)
                parentNode.IsVisible = makeVisible
            Else
                node.IsVisible = makeVisible
            End If
            ' Only a node that ends up visible is selected in the kernel.
            If node.IsVisible Then
                Me.m_kernel.SetListNameSelect(New String() {node.Name})
            End If

            ElementTreeView.BeginUpdate()
            ImageListTreeView.Images.Item(node.ImageIndex) = node.GetThumbnail()
            ElementTreeView.EndUpdate()
            If Not node.IsLocked Then
                m_formapp.m_UcElement.SwapSelectedObject(node.Name)
            End If


        End If
        CheckControlStates()
        m_ignoreSeletionChangedFromKernel = False
    End Sub


    ''' <summary>
    ''' Same flow as VisibleButton_Click: an UNLOCKED image means the click locks, canvas objects
    ''' set the flag on their parent, and only a node that ends up unlocked is selected in the
    ''' kernel.
    ''' </summary>
    Private Sub LockButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LockButton.Click
        m_ignoreSeletionChangedFromKernel = True
        If ElementTreeView.SelectedNodes.Count = 1 Then
            Dim node As LMElementNode = ElementTreeView.SelectedNodes(0)
            Dim makeLocked As Boolean = (LockButton.ImageIndex = UNLOCKED_IMG_INDEX)
            If node.IsCanvasObject() Then
                Dim parentNode As LMElementNode = ElementTreeView.GetNodeByName(node.GetParentName)
                parentNode.IsLocked = makeLocked
            Else
                node.IsLocked = makeLocked
            End If

            If Not node.IsLocked Then
                Me.m_kernel.SetListNameSelect(New String() {node.Name})
            End If

            ElementTreeView.BeginUpdate()
            ImageListTreeView.Images.Item(node.ImageIndex) = node.GetThumbnail()
            ElementTreeView.EndUpdate()
        End If
        CheckControlStates()
        m_ignoreSeletionChangedFromKernel = False
    End Sub

    Private Sub EnsureVisibleControls()
        ' show visible button if 1 item is selected
        VisibleButton.Visible = (ElementTreeView.SelectedNodes.Count = 1)
        LockButton.Visible = (ElementTreeView.SelectedNodes.Count = 1)
        If ElementTreeView.SelectedNodes.Count = 1 Then
            Dim node As LMElementNode = ElementTreeView.SelectedNodes(0)
            VisibleButton.ImageIndex = If(node.IsVisible, VISIBLE_IMG_INDEX, INVISIBLE_IMG_INDEX)
            LockButton.ImageIndex = If(node.IsLocked, LOCKED_IMG_INDEX, UNLOCKED_IMG_INDEX)
        End If
    End Sub

    Private Sub CheckControlStates()
        ' Without a kernel every action button is disabled and the method returns before any
        ' kernel call below.
        If (m_kernel Is Nothing) Then
            butFindNext.Enabled = False
            butUp.Enabled = False
            butDown.Enabled = False
            VisibleButton.Enabled = False
            LockButton.Enabled = False
            Return
        End If
        ' The visible and lock buttons are hidden whenever the kernel's isjQueryMobileVersion
        ' returns True.
        VisibleButton.Visible = Not m_kernel.isjQueryMobileVersion()
        LockButton.Visible = Not m_kernel.isjQueryMobileVersion()
        VisibleButton.Enabled = (ElementTreeView.SelectedNodes.Count = 1)
        LockButton.Enabled = (ElementTreeView.SelectedNodes.Count = 1)
        If ElementTreeView.SelectedNodes.Count = 1 Then
            Dim node As LMElementNode = ElementTreeView.SelectedNodes(0)
            ' A root node cannot be hidden or locked, so both buttons are disabled for it.
            If node.IsRoot Then
                VisibleButton.Enabled = False
                LockButton.Enabled = False
            End If
            ' A canvas object shows its parent object's visible and lock flags; if the parent
            ' object is missing, both buttons are disabled.
            If node.IsCanvasObject() Then
                Dim obj As LMHypKernelWrp10.CLMObject = node.GetParentObject()
                ' obj can be nothing in the sw start phase
                If Not obj Is Nothing Then
                    VisibleButton.ImageIndex = If(obj.IsEditVisible, VISIBLE_IMG_INDEX, INVISIBLE_IMG_INDEX)
                    LockButton.ImageIndex = If(obj.IsLock, LOCKED_IMG_INDEX, UNLOCKED_IMG_INDEX)
                Else
                    VisibleButton.Enabled = False
                    LockButton.Enabled = False
                End If
            Else
                VisibleButton.ImageIndex = If(node.IsVisible, VISIBLE_IMG_INDEX, INVISIBLE_IMG_INDEX)
                LockButton.ImageIndex = If(node.IsLocked, LOCKED_IMG_INDEX, UNLOCKED_IMG_INDEX)
            End If
        End If
        butFindNext.Enabled = Not (txtFind.Text = "")
        If m_groupmode Then
            butUp.Visible = False
            butDown.Visible = False
            lblZOrder.Visible = False
        Else
            butUp.Visible = True
            butDown.Visible = True
            lblZOrder.Visible = True
        End If
        ' The z-order buttons follow the kernel's selection, not the tree's selection.
        Dim listSelection() As String
        Me.m_kernel.getListNameSelect(listSelection)

        If listSelection Is Nothing Then
            butUp.Enabled = False
            butDown.Enabled = False
            Return
        End If

        If (listSelection.Count = 1) Then

            Dim node As LMElementNode = ElementTreeView.GetNodeByName(listSelection(0))
            If (Not node Is Nothing) AndAlso Not node.Parent Is Nothing Then

                ' Up is enabled only for a single selected node with a parent that is not already
                ' its parent's first child and whose AllowUp is True.
                If (Not node.Parent.Nodes(0) Is node) AndAlso node.AllowUp Then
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
        If (listSelection.Count = 1) Then

            Dim node As LMElementNode = ElementTreeView.GetNodeByName(listSelection(0))
            If Not node Is Nothing AndAlso Not node.Parent Is Nothing Then

                ' Down is enabled only when the node is not its parent's last child and AllowDown
                ' is True.
                If (Not node.Parent.LastNode Is node) AndAlso node.AllowDown Then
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

#End Region

    Private Sub OnLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    ''' <summary>
    ''' Double-clicking empty space, a canvas object or a locked node does nothing; otherwise the
    ''' element panel is shown or flashed.
    ''' </summary>
    Private Sub ElementTreeView_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ElementTreeView.MouseDoubleClick
        Dim node As LMElementNode = ElementTreeView.GetNodeAtLocation(e.Location)
        If (node Is Nothing) Then Return
        If node.IsCanvasObject() Then Return
        If (node.IsLocked) Then
            Return
        Else
            ' The form's m_ShowTabElemInPopup chooses between flashing the element title in the
            ' list bar and showing the element form as a popup.
            If Not m_formapp.m_ShowTabElemInPopup Then
                m_formapp.m_FormBarListElements.FlashElementTitle()
            Else
                If Not m_formapp.m_FormBarElement.Visible Then
                    m_formapp.m_FormBarElement.Show(m_formapp)
                    m_formapp.m_FormBarElement.BringToFront()
                    ' Showing the popup takes focus, so focus is given back to the tree.
                    ElementTreeView.Focus()
                End If
            End If
        End If
    End Sub

End Class
