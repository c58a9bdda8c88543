''' <summary>
''' The element properties: a tab control whose first page holds a property grid showing the
''' selected element (or elements). FormApp places this control either in the elements panel or in
''' the floating properties bar.
''' </summary>
Public Class UCElement
    Inherits System.Windows.Forms.UserControl

    Private m_app As FormApp
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    ''' <summary>The element shown, Nothing when none.</summary>
    Private m_selectedName As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Ties the control to the main window; kernel is the kernel used without a document.</summary>
    Public Sub Init(ByVal app As FormApp, ByVal kernel As LMHypKernelWrp10.CLMKernel)
        m_app = app
        m_kernel = kernel
        CleanObjectsNotManageTabelems()
    End Sub

    Private Function ActiveKernel() As LMHypKernelWrp10.CLMKernel
        If m_app IsNot Nothing Then
            Dim doc As FormDocument = TryCast(m_app.ActiveMdiChild, FormDocument)
            If doc IsNot Nothing AndAlso doc.m_kernel IsNot Nothing Then Return doc.m_kernel
        End If
        Return m_kernel
    End Function

    ''' <summary>
    ''' Shows the element named name (Nothing: no element) in the grid and its name in the titles
    ''' of both panels. Passing the same name again reads the element again.
    ''' </summary>
    Public Sub SwapSelectedObject(ByVal name As String)
        m_selectedName = name
        If String.IsNullOrEmpty(name) OrElse m_app Is Nothing OrElse m_app.m_FormBarListElements Is Nothing Then
            PropertyGrid.SelectedObject = Nothing
            SetTitles("")
            Exit Sub
        End If
        Dim propertyClass As Object = m_app.m_FormBarListElements.GetPropertyClass(name)
        propertyClass.Init(ActiveKernel(), PropertyGrid)
        PropertyGrid.SelectedObject = propertyClass
        SetTitles(name)
    End Sub

    Private Sub SetTitles(ByVal text As String)
        If m_app Is Nothing Then Exit Sub
        If m_app.m_FormBarListElements IsNot Nothing Then m_app.m_FormBarListElements.lblTitle.Text = text
        If m_app.m_FormBarElement IsNot Nothing Then m_app.m_FormBarElement.lblTitle.Text = text
    End Sub

    ''' <summary>
    ''' Lets go of the elements of the page being closed: the grid is emptied and only the
    ''' properties page is kept.
    ''' </summary>
    Public Sub CleanObjectsNotManageTabelems()
        m_selectedName = Nothing
        PropertyGrid.SelectedObjects = New Object() {}
        While TabControl1.TabPages.Count > 1
            TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
        End While
        SetTitles("")
    End Sub

    ''' <summary>
    ''' Shows the properties page again and reads the shown element again (after the page colours
    ''' or the element changed).
    ''' </summary>
    Public Sub TabControl1_Reset()
        TabControl1.SelectedIndex = 0
        If PropertyGrid.SelectedObjects IsNot Nothing AndAlso PropertyGrid.SelectedObjects.Length > 1 Then
            PropertyGrid.Refresh()
        Else
            SwapSelectedObject(m_selectedName)
        End If
    End Sub
End Class
