Imports LMHypKernelWrp10

''' <summary>
''' Multi-select tree. The selection lives in m_coll, and the built-in SelectedNode is kept Nothing.
''' Highlighting comes only from the node colors set by paintSelectedNodes. Every node is cast to
''' LMElementNode, so adding any other TreeNode type throws InvalidCastException.
''' </summary>
Public Class TreeNodeMultipleSelection
    Inherits TreeView
    Protected m_coll As List(Of TreeNode)

    Protected m_lastNode As LMElementNode
    ''' <summary>
    ''' Anchor for Shift ranges. m_lastNode holds the most recently clicked node.
    ''' </summary>
    Protected m_firstNode As LMElementNode

    Public Sub New()
        m_coll = New List(Of TreeNode)()
        SelectedNode = Nothing
    End Sub

    Public Property SelectedNodes() As List(Of TreeNode)
        Get
            Return m_coll
        End Get
        Set(value As List(Of TreeNode))
            ' Unpaint before the list is replaced, or the old nodes keep their highlight color. A new
            ' list is taken rather than clearing the old one, which may be the given list itself.
            RemovePaintFromNodes()
            m_coll = New List(Of TreeNode)()
            SelectedNode = Nothing

            If value IsNot Nothing Then
                ' The given list becomes m_coll itself, so the caller's later edits change the
                ' selection. Nothing leaves an empty selection.
                m_coll = value
            End If
            paintSelectedNodes()
        End Set
    End Property

    Protected Overrides Sub OnBeforeSelect(e As TreeViewCancelEventArgs)
        ' Keeps the native selection empty on every selection attempt.
        SelectedNode = Nothing
        MyBase.OnBeforeSelect(e)
    End Sub

    Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
        MyBase.OnAfterSelect(e)
    End Sub

    ' OnNodeMouseClick fires before OnMouseClick or OnClick
    Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
        MyBase.OnNodeMouseClick(e)

        If e.Button <> MouseButtons.Left Then
            Return
        End If

        SelectedNode = Nothing

        Dim currentNodeLME As LMElementNode = DirectCast(e.Node, LMElementNode)

        ' Modifiers are compared with "=", so Ctrl+Shift counts as neither and acts as a plain
        ' click. Canvas objects never join by modifier, so clicking one always replaces the
        ' selection.
        Dim ctrl As Boolean = (Control.ModifierKeys = Keys.Control) AndAlso Not currentNodeLME.IsCanvasObject()
        Dim shift As Boolean = (Control.ModifierKeys = Keys.Shift) AndAlso Not currentNodeLME.IsCanvasObject()

        ' A Ctrl click on a selected node takes it out below, and leaves the anchors as they are.
        If Not (ctrl AndAlso m_coll.Contains(e.Node)) Then
            m_lastNode = DirectCast(e.Node, LMElementNode)

            ' Every non-Shift click moves the anchor. A Shift click only sets it when there is no
            ' anchor yet.
            If Not shift Or m_firstNode Is Nothing Then
                m_firstNode = DirectCast(e.Node, LMElementNode)
            End If
        End If

        If ctrl Then

            If Not m_coll.Contains(e.Node) Then

                m_coll.Add(e.Node)
            Else
                RemovePaintFromNodes()
                m_coll.Remove(e.Node)
            End If
            paintSelectedNodes()

        ElseIf shift Then
            ' ****************************************************************
            ' BEGINS shift
            ' ****************************************************************

            Dim cur As TreeNode
            ' The shift part requires a bit more thinking (not much though).
            ' We have a root (m_firstNode) and should select everything between
            ' it at m_lastNode from the current level. So, we need to determine if
            ' m_lastNode is a parent or previous child of root (otherwise m_firstNode is).

            Dim queue As New Queue(Of TreeNode)()

            ' Assign m_firstNode to start, check if parent of end node.
            Dim start As TreeNode = m_firstNode
            Dim [end] As TreeNode = e.Node

            ' isParent is True for the same node, so Shift-clicking the anchor selects just that
            ' node.
            Dim isEndParent As Boolean = (isParent(m_firstNode, e.Node))

            ' If first node is not parent of e.Node, then check if child.
            If Not isEndParent Then
                isEndParent = isParent(e.Node, start)

                If isEndParent Then
                    ' Swap parent start with current node withing multiselect.
                    Dim temp As TreeNode = start
                    start = [end]
                    [end] = temp
                End If
            End If

            If isEndParent Then
                ' Check if the other hasn't been selected yet.
                cur = [end]
                ' Walks up from the deeper node through start, stopping above it. For example,
                ' anchor A and click A/B/C enqueue C, B and A. A root start ends when cur becomes
                ' Nothing.
                Do While cur IsNot Nothing AndAlso Not cur.Equals(start.Parent)
                    If Not m_coll.Contains(cur) Then
                        queue.Enqueue(cur)
                    End If
                    cur = cur.Parent
                Loop
            Else
                ' Determine if one of them is already root.
                If start IsNot Nothing AndAlso start.Parent Is Nothing AndAlso [end] IsNot Nothing AndAlso [end].Parent Is Nothing OrElse (start IsNot Nothing AndAlso start.Parent IsNot Nothing AndAlso start.Parent.Nodes.Contains([end])) Then
                    'both at the same level
                    Dim firstIndex As Integer = start.Index
                    Dim lastIndex As Integer = [end].Index
                    ' Swaps so the walk goes forward with NextNode. For example, indices 5 and 2
                    ' select siblings 2, 3, 4 and 5.
                    If lastIndex < firstIndex Then
                        Dim swap As TreeNode = start
                        start = [end]
                        [end] = swap
                        firstIndex = start.Index
                        lastIndex = [end].Index
                    End If

                    cur = start
                    Do While firstIndex <= lastIndex
                        If Not m_coll.Contains(cur) Then
                            queue.Enqueue(cur)
                        End If
                        cur = cur.NextNode
                        firstIndex += 1
                    Loop
                Else
                    'select them only
                    If Not m_coll.Contains(start) Then
                        queue.Enqueue(start)
                    End If
                    If Not m_coll.Contains([end]) Then
                        queue.Enqueue([end])
                    End If
                End If
            End If

            ' Nodes already in m_coll were never enqueued, so no duplicates are added.
            m_coll.AddRange(queue)
            ' Drops canvas objects whose parent is also selected.
            RemoveCanvasObjects()
            paintSelectedNodes()
            ' The next Shift range starts from the node just clicked.
            m_firstNode = DirectCast(e.Node, LMElementNode)
        Else
            ' If m_coll remove old one if not selected again *and* somehow invalidate it
            ' or at least repaint it without the highlight color.
            If (m_coll IsNot Nothing) AndAlso (m_coll.Count > 0) Then
                RemovePaintFromNodes()
                m_coll.Clear()
            End If

            m_coll.Add(e.Node)
            paintSelectedNodes()
        End If
    End Sub

    Protected Overrides Sub OnDrawNode(e As DrawTreeNodeEventArgs)
        Dim currentNode As LMElementNode = DirectCast(e.Node, LMElementNode)

        Dim NodeBrush As Brush

        NodeBrush = Brushes.Black
        If (e.State And TreeNodeStates.Selected) <> 0 Then
            NodeBrush = Brushes.White
        End If

        Dim f As Font = currentNode.NodeFont
        If (f Is Nothing) Then f = Me.Font

        ' Get italic version of object's font.
        Dim FontItalic As New Font(f.FontFamily,
                                   f.Size,
                                   FontStyle.Italic)

        ' Compute dy.
        Dim dyOffset As Integer = CInt((Me.ItemHeight - currentNode.GetSize().Height) / 2)
        ' dy is the row's vertical middle. For example, ItemHeight 40 and node height 30 give
        ' dyOffset 5 and dy 20. The label is drawn ending at Top+20-5 and the italic line starts
        ' at Top+20.
        Dim dy As Integer = CInt(Me.ItemHeight / 2)

        ' If object has xtra info, then paint the node label in regular font and the
        ' xtra info in italic font.
        If currentNode.XtraInfo <> "" Then
            e.Graphics.DrawString(currentNode.Text, f, NodeBrush, e.Bounds.Left - 2, (e.Bounds.Top + dy) - f.GetHeight - dyOffset)
            e.Graphics.DrawString(currentNode.XtraInfo, FontItalic, NodeBrush, e.Bounds.Left - 2, (e.Bounds.Top + dy))
        Else
            e.Graphics.DrawString(currentNode.Text, f, NodeBrush, e.Bounds.Left - 2, (e.Bounds.Top + dy) - f.GetHeight / 2 - 2)
        End If
    End Sub


    ' We need to accommodate the extra width occupied by the
    ' tag string when drawing selection and when scrolling.
    Private Function NodeBounds(node As TreeNode) As Rectangle
        Dim f As New Font("Helvetica", 8, FontStyle.Bold)
        Dim bounds As Rectangle = node.Bounds

        If node.Tag IsNot Nothing Then
            Dim g As Graphics = Me.CreateGraphics()
            Dim tagWidth As Integer = CInt(g.MeasureString(node.Tag.ToString(), f).Width) + 6

            ' Offsetting by half and inflating by half leaves Left unchanged and widens Right by
            ' tagWidth. A measured width of 40 gives 46: offset 23, then inflate 23 each side.
            bounds.Offset(tagWidth \ 2, 0)
            bounds = Rectangle.Inflate(bounds, tagWidth \ 2, 0)
            g.Dispose()
        End If
        Return bounds
    End Function

    Private Sub RemoveCanvasObjects()
        If m_coll.Count <= 1 Then
            Return
        End If

        ' Collected first, because removing from m_coll while enumerating it throws
        ' InvalidOperationException.
        Dim remList As New ArrayList()
        For Each n As LMElementNode In m_coll
            If n.IsCanvasObject() AndAlso m_coll.Contains(n.Parent) Then
                remList.Add(n)
            End If
        Next
        For Each rn As LMElementNode In remList
            m_coll.Remove(rn)
        Next
    End Sub

    ''' <summary>
    ''' True when both are the same node or parentNode is an ancestor of childNode. It is False when
    ''' either is Nothing.
    ''' </summary>
    Protected Function isParent(parentNode As TreeNode, childNode As TreeNode) As Boolean
        Dim parent2 As TreeNode = childNode
        Dim ret As Boolean = False


        If (parentNode IsNot Nothing) AndAlso (parentNode.Equals(childNode)) Then
            Return True
        End If

        While Not ret AndAlso (parent2 IsNot Nothing)
            parent2 = parent2.Parent

            ret = parent2 IsNot Nothing AndAlso parent2.Equals(parentNode)
        End While

        Return ret
    End Function

    Protected Sub paintSelectedNodes()
        If m_coll Is Nothing Then
            Return
        End If

        For Each n As LMElementNode In m_coll
            n.SetColorForSelection()
        Next
    End Sub

    Public Sub RemovePaintFromNodes()
        If m_coll Is Nothing Then
            Return
        End If

        If m_coll.Count = 0 Then
            Return
        End If

        For Each n As LMElementNode In m_coll
            n.ClearColorForSelection()
        Next
    End Sub
End Class
