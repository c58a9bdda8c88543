''' <summary>
''' The elements panel docked beside the documents: the element tree of the active page on one
''' side of SplitContainer1 and, on the other side, the element properties (panProperties, which
''' FormApp fills with m_UcElement) under the name of the selected element (lblTitle). When
''' FormApp moves the properties to the popup bar, the properties side is collapsed and
''' PanelShowPopup offers to open that popup.
''' </summary>
Public Class FormListElements
    Inherits System.Windows.Forms.Form

    Public m_app As FormApp
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    ''' <summary>Kept in step with the docking manager by FormApp.</summary>
    Public formvisible As Boolean
    ''' <summary>
    ''' False: the tree is in Panel1 and the properties in Panel2. True: the other way round.
    ''' FormApp reads it to know which side to collapse.
    ''' </summary>
    Public m_inverted As Boolean = False

    Private Const VIEW_HIERARCHY As Integer = 0
    Private Const VIEW_GROUPS As Integer = 1

    Private m_flashCount As Integer

    Public Sub New(ByVal app As FormApp, ByVal kernel As LMHypKernelWrp10.CLMKernel)
        InitializeComponent()
        m_app = app
        m_kernel = kernel
        cboView.Items.AddRange(New Object() {"Page hierarchy", "Groups"})
        cboView.SelectedIndex = VIEW_HIERARCHY
        UcObjectTree1.SetFormApp(app)
        AddHandler UcObjectTree1.KeyboardShortcutEvent, AddressOf UcObjectTree1_KeyboardShortcut
        AddHandler UcObjectTree1.ContextMenuCalled, AddressOf UcObjectTree1_ContextMenuCalled
        CheckControlContext()
    End Sub

    Private Function ActiveDocument() As FormDocument
        If m_app Is Nothing Then Return Nothing
        Return TryCast(m_app.ActiveMdiChild, FormDocument)
    End Function

    ''' <summary>Mobile edition: the tree and the properties side by side, no group view.</summary>
    Public Sub SetupForMC()
        ' Wide enough for the 400-pixel tree FormApp gives the mobile edition.
        ClientSize = New Size(750, 500)
        SplitContainer1.Orientation = Orientation.Vertical
        cboView.SelectedIndex = VIEW_HIERARCHY
        cboView.Visible = False
    End Sub

    ''' <summary>Enables the panel's own controls when a document is open.</summary>
    Public Sub CheckControlContext()
        Dim doc As FormDocument = ActiveDocument()
        Dim hasDoc As Boolean = doc IsNot Nothing AndAlso doc.m_kernel IsNot Nothing
        cboView.Enabled = hasDoc
        butShowPopup.Enabled = hasDoc
        If Not hasDoc Then lblTitle.Text = ""
    End Sub

    ''' <summary>Shows the element just added to the page in the tree and in the title.</summary>
    Public Sub AddElement(ByVal name As String)
        If String.IsNullOrEmpty(name) Then Exit Sub
        Dim doc As FormDocument = ActiveDocument()
        If doc Is Nothing OrElse doc.m_kernel Is Nothing Then Exit Sub
        Dim obj As LMHypKernelWrp10.CLMObject = Nothing
        doc.m_kernel.GetObjectFromName(name, obj)
        Try
            UcObjectTree1.AddNewObject(obj)
        Catch
            ' The tree was not tied to this document's kernel yet: tie it, which rebuilds it.
            UcObjectTree1.SetKernel(doc.m_kernel)
        End Try
        lblTitle.Text = name
        CheckControlContext()
    End Sub

    ''' <summary>Empties the tree and the title (the page is being closed).</summary>
    Public Sub ClearList()
        UcObjectTree1.ClearAll()
        lblTitle.Text = ""
    End Sub

    ''' <summary>
    ''' An element changed: the title follows the first selected element and the property grid
    ''' reads the element values again.
    ''' </summary>
    Public Sub RefreshListCOMs()
        Dim doc As FormDocument = ActiveDocument()
        If doc Is Nothing OrElse doc.m_kernel Is Nothing Then Exit Sub
        Dim names() As String = Nothing
        doc.m_kernel.GetListNameSelect(names)
        If names IsNot Nothing AndAlso names.Length > 0 Then
            lblTitle.Text = names(0)
        End If
        If m_app.m_UcElement IsNot Nothing Then m_app.m_UcElement.PropertyGrid.Refresh()
    End Sub

    ''' <summary>Brings this panel to the front of its docked window, properties shown.</summary>
    Public Sub ActiveTabElement()
        If m_app.m_clistelements IsNot Nothing Then
            m_app.m_manager.ShowContent(m_app.m_clistelements)
            m_app.m_clistelements.BringToFront()
        End If
        If m_inverted Then
            SplitContainer1.Panel1Collapsed = False
        Else
            SplitContainer1.Panel2Collapsed = False
        End If
    End Sub

    ''' <summary>Makes the title blink a few times to draw the eye to the properties.</summary>
    Public Sub FlashElementTitle()
        m_flashCount = 6
        lblTitle.BackColor = SystemColors.Highlight
        lblTitle.ForeColor = SystemColors.HighlightText
        TimerFlash.Start()
    End Sub

    Private Sub TimerFlash_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerFlash.Tick
        m_flashCount -= 1
        If m_flashCount <= 0 Or (m_flashCount Mod 2) = 0 Then
            lblTitle.BackColor = SystemColors.ControlDark
            lblTitle.ForeColor = SystemColors.ControlLightLight
        Else
            lblTitle.BackColor = SystemColors.Highlight
            lblTitle.ForeColor = SystemColors.HighlightText
        End If
        If m_flashCount <= 0 Then TimerFlash.Stop()
    End Sub

    ''' <summary>
    ''' The object the property grid shows for the element named name, ready for Init(kernel,
    ''' grid).
    ''' </summary>
    Public Function GetPropertyClass(ByVal name As String) As Object
        Return New ElementProperties(name)
    End Function

    Private Sub cboView_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboView.SelectedIndexChanged
        Dim groups As Boolean = (cboView.SelectedIndex = VIEW_GROUPS)
        If UcObjectTree1.GroupMode = groups Then Exit Sub
        UcObjectTree1.GroupMode = groups
        Dim doc As FormDocument = ActiveDocument()
        If doc IsNot Nothing AndAlso doc.m_kernel IsNot Nothing Then UcObjectTree1.ReloadAll()
    End Sub

    Private Sub butShowPopup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butShowPopup.Click
        If Not m_app.m_FormBarElement.Visible Then m_app.m_FormBarElement.Show(m_app)
        m_app.m_FormBarElement.BringToFront()
    End Sub

    Private Sub butUndock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butUndock.Click
        m_app.SetUCtrlTabElementInPopup()
        butShowPopup_Click(sender, e)
    End Sub

    Private Sub UcObjectTree1_KeyboardShortcut(ByVal e As PreviewKeyDownEventArgs)
        m_app.GLOBAL_PreviewKeyDown(e)
    End Sub

    Private Sub UcObjectTree1_ContextMenuCalled(ByVal sender As Object, ByVal e As EventArgs)
        Dim doc As FormDocument = ActiveDocument()
        If doc Is Nothing OrElse Not UcObjectTree1.CanShowContextMenu() Then Exit Sub
        doc.ContextMenu1_Popup(sender, e)
    End Sub

    ''' <summary>
    ''' What the property grid shows of an element: its name and type, and its place and size,
    ''' which can be changed there (with undo).
    ''' </summary>
    Public Class ElementProperties
        Private m_name As String
        Private m_kernel As LMHypKernelWrp10.CLMKernel
        Private m_grid As PropertyGrid

        Public Sub New(ByVal name As String)
            m_name = name
        End Sub

        Public Sub Init(ByVal kernel As LMHypKernelWrp10.CLMKernel, ByVal grid As PropertyGrid)
            m_kernel = kernel
            m_grid = grid
        End Sub

        Private Function Element() As LMHypKernelWrp10.CLMObject
            Dim obj As LMHypKernelWrp10.CLMObject = Nothing
            If m_kernel IsNot Nothing Then m_kernel.GetObjectFromName(m_name, obj)
            Return obj
        End Function

        Private Sub Change(ByVal setter As Action(Of LMHypKernelWrp10.CLMObject))
            Dim obj As LMHypKernelWrp10.CLMObject = Element()
            If obj Is Nothing Then Exit Sub
            m_kernel.PushUndoModifyObject(obj, True)
            setter(obj)
            m_kernel.ReflectSizeChange(obj.objectname)
        End Sub

        <System.ComponentModel.Category("Element")> _
        Public ReadOnly Property Name As String
            Get
                Return m_name
            End Get
        End Property

        <System.ComponentModel.Category("Element")> _
        Public ReadOnly Property Type As String
            Get
                Dim obj As LMHypKernelWrp10.CLMObject = Element()
                If obj Is Nothing Then Return ""
                Return obj.dllname
            End Get
        End Property

        <System.ComponentModel.Category("Position")> _
        Public Property X As Integer
            Get
                Dim obj As LMHypKernelWrp10.CLMObject = Element()
                If obj Is Nothing Then Return 0
                Return obj.x
            End Get
            Set(ByVal value As Integer)
                Change(Sub(o) o.x = value)
            End Set
        End Property

        <System.ComponentModel.Category("Position")> _
        Public Property Y As Integer
            Get
                Dim obj As LMHypKernelWrp10.CLMObject = Element()
                If obj Is Nothing Then Return 0
                Return obj.y
            End Get
            Set(ByVal value As Integer)
                Change(Sub(o) o.y = value)
            End Set
        End Property

        <System.ComponentModel.Category("Size")> _
        Public Property Width As Integer
            Get
                Dim obj As LMHypKernelWrp10.CLMObject = Element()
                If obj Is Nothing Then Return 0
                Return obj.w
            End Get
            Set(ByVal value As Integer)
                If value < 1 Then value = 1
                Change(Sub(o) o.w = value)
            End Set
        End Property

        <System.ComponentModel.Category("Size")> _
        Public Property Height As Integer
            Get
                Dim obj As LMHypKernelWrp10.CLMObject = Element()
                If obj Is Nothing Then Return 0
                Return obj.h
            End Get
            Set(ByVal value As Integer)
                If value < 1 Then value = 1
                Change(Sub(o) o.h = value)
            End Set
        End Property
    End Class
End Class
