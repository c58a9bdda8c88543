''' <summary>
''' Hosts UserBlocs1, a block-library panel, for the application's active MDI document. The owner
''' must set m_app before calling anything. Init passes the libraries, the active FormDocument and
''' its project folder to the panel. CheckControlContext turns the custom add/delete buttons on or
''' off depending on whether a document is open. DoDropInDocument takes a dropped string carrying a
''' REPOSITORY: marker and pastes it into the active document's kernel at the drop point. It then
''' refreshes the application's element tree.
''' </summary>
Public Class FormBlocs

    Dim m_blnInitDone As Boolean
    Public lang As String
    Public slang As String

    Public m_app As FormApp
    Public formvisible As Boolean
    Public m_ResMan As System.Resources.ResourceManager

    ''' <summary>
    ''' m_blnInitDone goes from False to True on the first activation. Later activations return at
    ''' once.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If m_blnInitDone Then
            Exit Sub
        End If
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' With no active document, the panel receives Nothing and an empty folder string, so nothing
    ''' depends on a project file.
    ''' </summary>
    Public Sub Init()
        If m_app Is Nothing Then
            Exit Sub
        End If
        If m_app.ActiveMdiChild Is Nothing Then
            UserBlocs1.Init(m_app.m_libraries, Nothing, "")
        Else
            Dim Dt As FormDocument = m_app.ActiveMdiChild
            Dim File As New System.IO.FileInfo(Dt.m_project.Filename)
            ' The folder keeps a trailing separator, so a project file in C:\Site gives C:\Site\.
            UserBlocs1.Init(Me.m_app.m_libraries, Dt, File.DirectoryName + System.IO.Path.DirectorySeparatorChar)
        End If

    End Sub

    ''' <summary>
    ''' Both buttons follow one rule: they are enabled only when m_app is set and has an active MDI
    ''' child.
    ''' </summary>
    Public Sub CheckControlContext()
        If m_app Is Nothing = False AndAlso m_app.ActiveMdiChild Is Nothing = False Then
            Dim doc As FormDocument = m_app.ActiveMdiChild

            Dim kern As LMHypKernelWrp10.CLMKernel = doc.m_kernel

            UserBlocs1.ButAddCustom.Enabled = True
            UserBlocs1.ButDelCustom.Enabled = True
        Else
            UserBlocs1.ButAddCustom.Enabled = False
            UserBlocs1.ButDelCustom.Enabled = False
        End If
    End Sub


    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Public Sub ElemSelectionChanged()
        UserBlocs1.ElemSelectionChanged()
    End Sub

    ''' <summary>
    ''' The method returns without doing anything when there is no application or no active
    ''' document.
    ''' </summary>
    Public Sub DoDropInDocument(ByRef obj As Object, ByVal x As Integer, ByVal y As Integer)
        If m_app Is Nothing Then Exit Sub
        If m_app.ActiveMdiChild Is Nothing Then Exit Sub

        Dim doc As FormDocument = m_app.ActiveMdiChild
        Dim kern As LMHypKernelWrp10.CLMKernel = doc.m_kernel

        ' Key code 27 goes to the kernel, and the drag size and floating fields are reset to 0,
        ' before any paste.
        kern.KeyPress(27)

        doc.m_dragwi = 0
        doc.m_draghi = 0
        doc.m_dragfloating = 0

        Dim pt As Point
        pt = New Point(x, y)
        ' x and y arrive in screen coordinates and are converted to the play panel's client area.
        ' A drop at (500,300) with the panel's client origin at screen (200,100) becomes
        ' (300,200).
        pt = doc.panelPlay.PointToClient(pt)
        x = pt.X
        y = pt.Y

        If (TypeOf (obj) Is String) Then
            Dim s As String
            s = obj


            ' A string payload is pasted only if it contains REPOSITORY:. Other strings and
            ' non-string objects are ignored.
            If InStr(s, "REPOSITORY:") <> 0 Then
                kern.PasteFromRepository(False, x, y, s)

                doc.panelPlay.Focus()
                m_app.m_FormBarListElements.UcObjectTree1.ReloadAll()

            End If
        End If


    End Sub
End Class
