' Shows the kernel's object hierarchy as a Windows Forms tree whose nodes wrap kernel objects and
' draw their own thumbnails. LMElementNode holds one CLMObject and the kernel it came from,
' rebuilds its subtree from the object's child names, and sends visibility and lock changes back
' to the kernel inside undo marks. LMElementTreeNode keeps a name-to-node dictionary that
' UpdateFlattenNodes must refresh after any rebuild. Selection flows from the tree into the
' kernel-facing AfterSelectEvent, and comes back from the kernel through UpdateSelectedNodes. The
' m_InsideOnAfterSelect and m_ignoreLosFocus flags stop these two directions from feeding into
' each other.
Imports LMUtilRes10
Imports System.Windows.Forms
Imports System.ComponentModel
Imports LMHypKernelWrp10
Imports System.Resources
Imports System.Runtime.InteropServices

<DefaultProperty("Name")> _
Public Class LMElementNode
    Inherits TreeNode

    Public Declare Function GetHandleInformation Lib "kernel32" (ByVal hObject As Integer,
                                                         ByVal lpdwFlags As Integer) As Integer

    ''' <summary>
    ''' Edge in pixels of the square thumbnail asked from the object; GetSize and GetThumbnail build
    ''' their layout from it and m_oeilLockSize.
    ''' </summary>
    Protected m_thumbnailSize As Integer = 32
    ''' <summary>
    ''' Edge in pixels of the hidden and lock status icons, drawn in a column left of the thumbnail.
    ''' </summary>
    Protected m_oeilLockSize As Integer = 14
    Protected m_kernel As CLMKernel
    Protected m_objectwrp As CLMObject
    Protected m_tree As LMElementTreeNode
    Protected m_XtraInfo As String = Nothing

    Public lastUpValue As Integer = -1
    Public lastDownValue As Integer = -1
    Public lastHoverValue As Boolean = False

    Protected m_resourceManager As New System.Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' The base text is set from objectname first, then UpdateNodeText replaces Name, Text and
    ''' ImageKey, so the object must already hold its name.
    ''' </summary>
    Public Sub New(ByRef obj As CLMObject)
        MyBase.New(obj.objectname)
        m_objectwrp = obj
        m_objectwrp.GetKernel(m_kernel)
        UpdateNodeText()
        m_tree = TreeView
    End Sub

    ''' <summary>
    ''' Name and ImageKey are always the bare objectname, so the dictionary and the image list can
    ''' look a node up by object name; only Text gets the "  -  " suffix with the shortened info,
    ''' e.g. "Rect1  -  blue frame".
    ''' </summary>
    Public Sub UpdateNodeText()
        If Not (m_objectwrp Is Nothing) Then
            Me.Name = m_objectwrp.objectname
            Me.Text = m_objectwrp.objectname

            If XtraInfo <> "" Then
                Me.Text = Me.Text + "  -  " + XtraInfo
            End If

            Me.ImageKey = m_objectwrp.objectname
        End If
    End Sub

    Public ReadOnly Property IsRoot As Boolean
        Get
            Return m_objectwrp.IsRoot
        End Get
    End Property

    Public ReadOnly Property IsGroup As Boolean
        Get
            Return m_objectwrp.isGroup
        End Get
    End Property

    Public Function GetParentName() As String
        Dim ret As String = ""
        Dim objWrp As CLMObject = m_objectwrp.GetParentObject()
        If Not objWrp Is Nothing Then
            ret = objWrp.objectname
        End If
        Return ret
    End Function

    Public Sub SetColorForSelection()
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
    End Sub

    Public Sub SetColorForSearch()
        Me.BackColor = Color.Red
        Me.ForeColor = Color.White
    End Sub

    Public Sub ClearColorForSelection()
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ForeColor = System.Drawing.SystemColors.WindowText
    End Sub

    ''' <summary>
    ''' Shifts the inherited TreeView level down by one, so a node directly under a top-level node
    ''' reports 0.
    ''' </summary>
    Public Function GetLevel() As Integer
        Return Me.Level - 1
    End Function

    ''' <summary>
    ''' Rebuilds the whole subtree from the kernel: old child nodes are dropped and every child name
    ''' is resolved to a fresh CLMObject and wrapped in a new node. The method then recurses, so
    ''' after any call the name dictionary of the owning tree is stale until UpdateFlattenNodes
    ''' runs.
    ''' </summary>
    Public Sub BuildChildrenNodes()
        Me.Nodes.Clear()
        Dim tabChildren() As String = Nothing
        m_objectwrp.GetChildsName(tabChildren)

        For i As Integer = 0 To tabChildren.Length - 1
            Dim obj As CLMObject = Nothing
            m_kernel.GetObjectFromName(tabChildren(i), obj)
            If obj.isGroup = False Then 'Ne pas afficher les groupes
                Dim node As New LMElementNode(obj)
                Me.Nodes.Add(node)
                'if it is not a canvas object: build the children
                'if it is a visible canvas object: build the canvas children to allow selection (clicking on them will make them visible)
                'else dont'build children
                If Not node.IsCanvasObject Or
                    (node.IsCanvasObject AndAlso node.IsVisible) Then
                    node.BuildChildrenNodes()
                End If
            End If

        Next i
    End Sub

    Public Overloads Function GetObject() As CLMObject
        Return m_objectwrp
    End Function

    Public Overloads Function GetParentObject() As CLMObject
        Return m_objectwrp.GetParentObject()
    End Function

    ''' <summary>
    ''' The check is exact and case-sensitive on the object's dllname, unlike AllowUp and AllowDown,
    ''' which upper-case the name first.
    ''' </summary>
    Public Function IsCanvasObject() As Boolean
        If Not Me.m_objectwrp Is Nothing Then
            If Me.m_objectwrp.dllname = "LMCanvas.DLL" Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Looks only at the direct child nodes already built, so it returns False until
    ''' BuildChildrenNodes has run.
    ''' </summary>
    Public Function IsCanvasContainer() As Boolean
        If Not Me.m_objectwrp Is Nothing Then
            For Each child As LMElementNode In Me.Nodes
                If child.IsCanvasObject Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Width is the status column plus a 2-pixel gap plus the thumbnail: 14 + 2 + 32 = 48 by 32.
    ''' </summary>
    Public Function GetSize() As System.Drawing.Size
        Dim bmpresult As New System.Drawing.Size(m_thumbnailSize + m_oeilLockSize + 2, m_thumbnailSize)
        Return bmpresult
    End Function

    ''' <summary>
    ''' Composes the list image: hidden icon at (0,0), lock icon at (0,16), object thumbnail from x
    ''' = 16. Any exception yields a blank 32x32 bitmap, which is narrower than the normal 48x32
    ''' size.
    ''' </summary>
    Public Function GetThumbnail() As System.Drawing.Bitmap


        Try

            Dim bmpresult As System.Drawing.Size = GetSize()
            Dim bitmap As New System.Drawing.Bitmap(bmpresult.Width, bmpresult.Height)
            Dim bmp As System.Drawing.Bitmap = System.Drawing.Image.FromHbitmap(m_objectwrp.GetThumnail(m_thumbnailSize, m_thumbnailSize))

            ' Magenta pixels in the kernel thumbnail become transparent, so the background shows
            ' through.
            bmp.MakeTransparent(System.Drawing.Color.Magenta)

            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bitmap)
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

                Dim deltaX As Integer = m_oeilLockSize + 2

                ' Only the hidden state draws an icon, so a visible object leaves the top-left
                ' cell empty.
                If Not IsVisible Then
                    Dim imgstate As String = If(IsVisible, "visible", "hidden")
                    Dim bmpstate As System.Drawing.Bitmap = m_resourceManager.GetObject(imgstate)

                    g.DrawImage(bmpstate, New Rectangle(0, 0, m_oeilLockSize, m_oeilLockSize))
                End If

                If IsLocked Then
                    Dim imglock As String = If(IsLocked, "lock", "unlock")
                    Dim bmplock As System.Drawing.Bitmap = m_resourceManager.GetObject(imglock)

                    g.DrawImage(bmplock, New Rectangle(0, m_oeilLockSize + 2, m_oeilLockSize, m_oeilLockSize))
                End If

                g.DrawImage(bmp, New Rectangle(deltaX, 0, bmp.Width, bmp.Height))

                g.Save()

            End Using
            Return bitmap

        Catch ex As Exception
            Return New System.Drawing.Bitmap(m_thumbnailSize, m_thumbnailSize)
        End Try

    End Function

    ''' <summary>
    ''' Turns a native bitmap handle into a managed copy. A zero handle, or one that CBmp cannot
    ''' load, falls back to the object's own 32x32 thumbnail. When the node has no object, the
    ''' result is a blank 24-bit 32x32 bitmap.
    ''' </summary>
    Public ReadOnly Property GetBmp(ByVal hbitmap As Integer) As Bitmap
        Get
            Dim bmpres As New CBmp()

            Dim bRecursive As Boolean = False
            ' Load errors are swallowed here so that the inactive-bitmap fallback below handles
            ' them.
            Try
                If hbitmap <> 0 Then
                    bmpres.FromHBitmap(New System.IntPtr(hbitmap))
                Else
                    bmpres.Clear()
                End If
            Catch
            End Try

            If Not bmpres.Active Then
                If bRecursive Then
                    Return Nothing

                Else
                    bRecursive = True
                    Dim obj As CLMObject = Me.GetObject()
                    If (obj Is Nothing) Then
                        Return New Bitmap(32, 32, Imaging.PixelFormat.Format24bppRgb)
                    Else
                        hbitmap = obj.GetThumnail(32, 32)
                        bmpres.FromHBitmap(New System.IntPtr(hbitmap))
                    End If
                End If
            End If

            If bmpres.Active Then
                bmpres.SetTransparentColorEnable(System.Drawing.Color.Magenta)
            End If

            Return bmpres.GetCopyBitmap()

        End Get
    End Property

    ''' <summary>
    ''' Info longer than 15 characters is cut and marked: a 20-character info becomes its first 15
    ''' characters plus "...", 18 in all. The setter stores nothing.
    ''' </summary>
    Property XtraInfo As String
        Get
            Dim txt As String = m_objectwrp.Info
            If (txt.Length > 15) Then
                txt = txt.Substring(0, 15) & "..."
            End If

            Return txt
        End Get
        Set(value As String)
        End Set

    End Property

    ''' <summary>
    ''' Reads the flag from the wrapped object but writes it through the kernel by node Name, inside
    ''' undo marks. CInt(True) passes -1 and CInt(False) passes 0.
    ''' </summary>
    Property IsVisible As Boolean
        Get
            Return m_objectwrp.IsEditVisible
        End Get
        Set(value As Boolean)
            m_kernel.UndoPropertyMarkBegin(False)
            m_kernel.SetEditVisibleStateToObject(Me.Name, CInt(value))
            m_kernel.UndoPropertyMarkEnd(False)
        End Set
    End Property

    ''' <summary>
    ''' The kernel selection is cleared before the lock state changes, inside the same undo mark, so
    ''' the undo step covers both.
    ''' </summary>
    Property IsLocked As Boolean
        Get
            Return m_objectwrp.IsLock
        End Get
        Set(value As Boolean)
            m_kernel.UndoPropertyMarkBegin(False)
            m_kernel.UnSelectAll()
            m_kernel.SetLockStateToObject(Me.Name, CInt(value))
            m_kernel.UndoPropertyMarkEnd(False)
        End Set
    End Property

    ''' <summary>
    ''' Case-insensitive substring test on the object name, e.g. "rec" matches "Rect1"; an empty
    ''' pattern never matches anything.
    ''' </summary>
    Public Function MatchesPattern(ByVal pattern As String) As Boolean
        If pattern = "" Then
            Return False
        End If
        Return Me.Name.ToUpper.Contains(pattern.ToUpper())
    End Function

    Private Function GetRootNode() As LMElementNode
        Return m_tree.GetRootNode()
    End Function

    Public Function MouseIsOverUp() As Boolean
        Return False
    End Function

    Public Function MouseIsOverDown() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Header, footer and page objects cannot move. Another object can move up unless the sibling
    ''' just before it in the kernel's child order is a header. The first child (i = 0) skips the
    ''' neighbour check and returns True.
    ''' </summary>
    Public Function AllowUp() As Boolean

        Dim obj As CLMObject = GetObject()
        If obj Is Nothing Then
            Return False
        End If

        ' Compared upper-cased, so any casing of these library names is blocked.
        If obj.dllname.ToUpper() = "LMHEADER.DLL" Or obj.dllname.ToUpper() = "LMFOOTER.DLL" Or obj.dllname.ToUpper() = "LMPAGE.DLL" Then
            Return False
        End If

        Dim objParent As CLMObject = obj.GetParentObject()
        Dim tabChildren() As String = Nothing
        objParent.GetChildsName(tabChildren)

        Dim i As Integer = -1
        Dim name As String
        Dim bFind As Boolean = False
        For Each name In tabChildren
            i = i + 1
            If name = obj.objectname Then
                bFind = True
                Exit For
            End If
        Next

        If bFind = False Then Return False

        ' Example: for children [header, A, B], A has i = 1 and its predecessor is the header, so
        ' the result is False; B's predecessor is A, so the result is True.
        If i - 1 >= 0 Then
            Dim objPrec As CLMObject = Nothing
            m_kernel.GetObjectFromName(tabChildren(i - 1), objPrec)

            If objPrec Is Nothing Then
                Return False
            End If

            If (objPrec.dllname.ToUpper() = "LMHEADER.DLL") Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Mirror of AllowUp: the neighbour checked is the next sibling, and a footer there blocks the
    ''' move. The last child returns True without a check.
    ''' </summary>
    Public Function AllowDown() As Boolean

        Dim obj As CLMObject = GetObject()
        If obj Is Nothing Then
            Return False
        End If

        If obj.dllname.ToUpper() = "LMHEADER.DLL" Or obj.dllname.ToUpper() = "LMFOOTER.DLL" Or obj.dllname.ToUpper() = "LMPAGE.DLL" Then
            Return False
        End If

        Dim objParent As CLMObject = obj.GetParentObject()
        Dim tabChildren() As String = Nothing
        objParent.GetChildsName(tabChildren)

        Dim i As Integer = -1
        Dim name As String
        Dim bFind As Boolean = False
        For Each name In tabChildren
            i = i + 1
            If name = obj.objectname Then
                bFind = True
                Exit For
            End If
        Next

        If bFind = False Then Return False

        If i + 1 < tabChildren.Count Then
            Dim objNext As CLMObject = Nothing
            m_kernel.GetObjectFromName(tabChildren(i + 1), objNext)
            If objNext Is Nothing Then
                Return False
            End If

            If (objNext.dllname.ToUpper() = "LMFOOTER.DLL") Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reorders only the tree nodes; the kernel order is not touched here. The node is removed and
    ''' then reinserted one place earlier, so at index 0 nothing changes.
    ''' </summary>
    Public Sub MoveUp()
        With Me
            Dim parent As System.Windows.Forms.TreeNode = .Parent
            Dim tree As TreeView = .TreeView

            If (Not (parent Is Nothing)) Then
                Dim i As Integer = parent.Nodes.IndexOf(Me)
                If i > 0 Then
                    parent.Nodes.RemoveAt(i)
                    parent.Nodes.Insert(i - 1, Me)
                End If
            Else
                If Me.TreeView.Nodes.Contains(Me) Then
                    Dim i As Integer = tree.Nodes.IndexOf(Me)
                    If i > 0 Then
                        tree.Nodes.RemoveAt(i)
                        tree.Nodes.Insert(i - 1, Me)
                    End If
                Else
                    Return
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves the node one place later among its siblings or the root nodes. The last position is
    ''' left as is, and so is a node with no tree.
    ''' </summary>
    Public Sub MoveDown()
        With Me
            Dim parent As System.Windows.Forms.TreeNode = .Parent
            Dim tree As TreeView = .TreeView

            If (Not (parent Is Nothing)) Then
                Dim i As Integer = parent.Nodes.IndexOf(Me)
                If i < parent.Nodes.Count - 1 Then
                    parent.Nodes.RemoveAt(i)
                    parent.Nodes.Insert(i + 1, Me)
                End If
            Else
                If Not tree Is Nothing AndAlso tree.Nodes.Contains(Me) Then
                    Dim i As Integer = tree.Nodes.IndexOf(Me)
                    If i < tree.Nodes.Count - 1 Then
                        tree.Nodes.RemoveAt(i)
                        tree.Nodes.Insert(i + 1, Me)
                    End If
                Else
                    Return
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' A null on either side yields False, so two null nodes are not equal under this operator;
    ''' otherwise the inherited Equals decides.
    ''' </summary>
    Public Shared Operator =(ByVal node1 As LMElementNode, ByVal node2 As LMElementNode) As Boolean
        If node1 Is Nothing Then Return False
        If node2 Is Nothing Then Return False

        Return node1.Equals(node2)
    End Operator

    ''' <summary>
    ''' Two nulls are not unequal, a null left side with a non-null right side is unequal, and any
    ''' other case defers to Equals on the left node.
    ''' </summary>
    Public Shared Operator <>(ByVal node1 As LMElementNode, ByVal node2 As LMElementNode) As Boolean
        If node1 Is Nothing AndAlso node2 Is Nothing Then Return False
        If node1 Is Nothing Then Return True

        Return Not node1.Equals(node2)
    End Operator

End Class

Public Class LMElementTreeNode
    Inherits TreeNodeMultipleSelection

    ''' <summary>
    ''' Set for the length of OnAfterSelect so that outside calls to UpdateSelectedNodes made during
    ''' that time, e.g. from AfterSelectEvent handlers, are ignored.
    ''' </summary>
    Protected m_InsideOnAfterSelect As Boolean = False

    ''' <summary>
    ''' Set only around the Focus call that follows a keyboard selection, so OnLeave does not pull
    ''' the kernel selection back at that moment.
    ''' </summary>
    Protected m_ignoreLosFocus As Boolean = False
    ''' <summary>
    ''' Flattened index of every node by object name, filled by UpdateFlattenNodes; it is the only
    ''' lookup GetNodeByName and UpdateSelectedNodes use.
    ''' </summary>
    Protected dictionarNodes As New Dictionary(Of String, LMElementNode)()
    Public Kernel As LMHypKernelWrp10.CLMKernel


    ''' <summary>
    ''' Raised with the object names to select, where a canvas object is replaced by its parent's
    ''' name.
    ''' </summary>
    Public Event AfterSelectEvent(ByVal array() As String)
    Public Event UpdateImageListEvent()

    ''' <summary>
    ''' Returns the control to its empty state, including the kernel reference and both reentrancy
    ''' flags.
    ''' </summary>
    Public Sub Clear()
        Me.Nodes.Clear()
        Me.Kernel = Nothing
        Me.dictionarNodes.Clear()

        m_InsideOnAfterSelect = False
        m_ignoreLosFocus = False
    End Sub

    Public Sub New()
        MyBase.New()

    End Sub

    Public Function GetNodeAtLocation(ByVal location As Point) As LMElementNode
        Return Me.GetNodeAt(location)
    End Function

    Public Function GetNodeByName(ByVal name As String) As LMElementNode
        If Not dictionarNodes.ContainsKey(name) Then
            Return Nothing
        End If

        Return dictionarNodes(name)
    End Function

    Public Function GetSelectedNames() As String()
        ' Every selected node is cast to LMElementNode, so the selection is expected to hold only
        ' that type.
        Return SelectedNodes.ToArray().Select(Function(x As LMElementNode) x.Name).ToArray()
    End Function

    Public Function GetFlattenNodes() As LMElementNode()
        Return Me.dictionarNodes.Values.ToArray()
    End Function

    ''' <summary>
    ''' The first top-level node; with no nodes the index access throws.
    ''' </summary>
    Public Function GetRootNode() As LMElementNode
        Return Me.Nodes(0)
    End Function

    ''' <summary>
    ''' Walks the tree breadth-first and indexes each node by Name. Dictionary.Add throws on a
    ''' duplicate key, so object names must be unique across the whole tree. The event fires
    ''' afterwards so listeners see the full index.
    ''' </summary>
    Public Sub UpdateFlattenNodes()
        Me.dictionarNodes.Clear()
        Dim nodeQueue As New Queue(Of LMElementNode)()
        For Each node As LMElementNode In Nodes
            nodeQueue.Enqueue(node)
        Next

        While nodeQueue.Count > 0
            Dim currNode As LMElementNode = nodeQueue.Dequeue()
            If Not currNode Is Nothing Then
                Me.dictionarNodes.Add(currNode.Name, currNode)
                If Not currNode.Nodes Is Nothing AndAlso currNode.Nodes.Count > 0 Then
                    For Each node As LMElementNode In currNode.Nodes
                        nodeQueue.Enqueue(node)
                    Next
                End If
            End If
        End While

        RaiseEvent UpdateImageListEvent()
    End Sub


    ''' <summary>
    ''' Maps kernel names to nodes and replaces the multiple selection with them, skipping names
    ''' that have no node. A null array clears the selection. Unless force is set, the call is
    ''' dropped while OnAfterSelect runs.
    ''' </summary>
    Public Sub UpdateSelectedNodes(ByRef selectedItems As String(), Optional ByVal force As Boolean = False)
        If force = False AndAlso m_InsideOnAfterSelect Then
            Return
        End If

        Dim newSelection As New List(Of TreeNode)

        If Not selectedItems Is Nothing Then
            For Each name As String In selectedItems
                If dictionarNodes.ContainsKey(name) Then
                    newSelection.Add(dictionarNodes(name))
                End If
            Next
        End If

        Me.SelectedNodes = newSelection
    End Sub

    Public Sub EnsureVisisbleNode()
        If SelectedNode IsNot Nothing Then
            SelectedNode.EnsureVisible()
            Me.Refresh()
        End If
    End Sub

    Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
        m_InsideOnAfterSelect = True
        MyBase.OnAfterSelect(e)

        Dim selNames As New List(Of String)
        Dim selNode As LMElementNode = e.Node

        ' Keyboard selection reports only the focused node, and a canvas object reports nothing at
        ' all.
        If e.Action = TreeViewAction.ByKeyboard Then
            If selNode.IsCanvasObject Then
            Else
                selNames.Add(selNode.Name)
            End If
        Else
            ' With the mouse, each selected canvas object is reported as its parent. For a single
            ' canvas object, that object is first made the only visible one, so the list ends up
            ' holding just the parent's name.
            Dim multipleSelection As Boolean = (Me.SelectedNodes.Count > 1)
            For Each currNode As LMElementNode In Me.SelectedNodes
                If currNode.IsCanvasObject Then
                    Dim parentNode = GetNodeByName(currNode.GetParentName())
                    If Not multipleSelection Then
                        'Case of one canvas object selected, force display of only this canvas item
                        Me.ShowCanvaObjectNode(currNode)
                        selNames.Clear()
                    End If
                    selNames.Add(parentNode.Name)
                Else
                    selNames.Add(currNode.Name)
                End If
            Next

            ' Forced, because the reentrancy flag is set at this point, and needed so the tree
            ' shows the parents that stood in for canvas objects.
            Me.UpdateSelectedNodes(selNames.ToArray(), True)
        End If

        RaiseEvent AfterSelectEvent(selNames.ToArray())

        ' Keyboard selection takes focus back for the tree; the flag keeps the resulting OnLeave
        ' from resyncing the selection from the kernel.
        If e.Action = TreeViewAction.ByKeyboard Then
            m_ignoreLosFocus = True
            Me.Focus()
            m_ignoreLosFocus = False
        End If

        m_InsideOnAfterSelect = False
    End Sub

#Region "Preventing Unwanted Tree Expand / Collapse"

    Private _preventExpandCollapse As Boolean = False
    Private _lastMouseDown As DateTime = DateTime.Now
    ''' <summary>
    ''' Cancels one expand when the click that caused it came within a double-click interval of the
    ''' previous mouse-down. The flag is reset afterwards, so only that one expand is blocked.
    ''' </summary>
    Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
        e.Cancel = _preventExpandCollapse
        MyBase.OnBeforeExpand(e)
        _preventExpandCollapse = False
    End Sub

    Protected Overrides Sub OnBeforeCollapse(ByVal e As TreeViewCancelEventArgs)
        e.Cancel = _preventExpandCollapse
        MyBase.OnBeforeCollapse(e)
        _preventExpandCollapse = False
    End Sub

    ''' <summary>
    ''' Example: with a 500 ms double-click time, a second press 300 ms after the first sets the
    ''' flag, and the expand or collapse that follows is cancelled.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim elapsed As Integer = DateTime.Now.Subtract(_lastMouseDown).TotalMilliseconds
        _preventExpandCollapse = elapsed < SystemInformation.DoubleClickTime
        _lastMouseDown = DateTime.Now
        MyBase.OnMouseDown(e)
    End Sub

#End Region

    ''' <summary>
    ''' Hides every sibling under the canvas object's parent and shows only this one, then makes it
    ''' the kernel's active parent. The parent's subtree is rebuilt, since which children get nodes
    ''' depends on visibility, and the name index is re-flattened because the old nodes were
    ''' replaced.
    ''' </summary>
    Protected Sub ShowCanvaObjectNode(ByRef node As LMElementNode)
        Dim parentNode = GetNodeByName(node.GetParentName())
        Dim currNodel As LMElementNode = Nothing
        For Each currNodel In parentNode.Nodes
            Me.Kernel.SetEditVisibleStateToObject(currNodel.Name, 0)
        Next

        Me.Kernel.SetEditVisibleStateToObject(node.Name, 1)
        Me.Kernel.ActiveParent = node.Name
        parentNode.BuildChildrenNodes()
        parentNode.ExpandAll()

        Me.UpdateFlattenNodes()

        ' The selection is set to Nothing first and then to the parent, so the parent is selected
        ' again even if it already was.
        My.Forms.FormApp.m_UcElement.SwapSelectedObject(Nothing)
        My.Forms.FormApp.m_UcElement.SwapSelectedObject(parentNode.Name)
    End Sub

    ''' <summary>
    ''' When focus leaves, the tree selection is resynced from the kernel's current selection. An
    ''' empty kernel selection leaves the tree selection unchanged.
    ''' </summary>
    Protected Overrides Sub OnLeave(e As EventArgs)
        MyBase.OnLeave(e)
        If m_ignoreLosFocus Then
            Return
        End If

        If Me.Kernel IsNot Nothing Then
            Dim selectedObjects() As String = Nothing
            Me.Kernel.GetListNameSelect(selectedObjects)

            If selectedObjects IsNot Nothing AndAlso selectedObjects.Length > 0 Then
                Me.UpdateSelectedNodes(selectedObjects)
            End If
        End If
    End Sub
End Class
