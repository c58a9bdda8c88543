''' <summary>
''' Dialog for choosing an executable path, backed by a ClassOpenFile that holds the kernel passed
''' to the constructor. When the kernel reports the jQuery Mobile version, the icon is loaded from
''' mobile.ico beside the executable. OK returns DialogResult.OK, while Cancel returns Abort rather
''' than Cancel.
''' </summary>
Public Class FormBrowser
    Dim OpenFile As New LMWebCreatorKernelRes10.ClassOpenFile

    Public Sub New(ByVal kern As LMHypKernelWrp10.CLMKernel)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        OpenFile.m_kernel = kern


        If (kern.isjQueryMobileVersion()) Then
            Dim File As System.IO.FileInfo = New System.IO.FileInfo(Application.ExecutablePath)
            Me.Icon = New Drawing.Icon(System.IO.Path.Combine(File.Directory.FullName, "mobile.ico"))
        End If

    End Sub

    Private Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim Str As String = OpenFile.GetExeFile(Me, txtFilename.Text, False)

        ' The text box changes only when the picker returns a non-empty path, so cancelling the
        ' picker keeps the current value.
        If (Len(Str) > 0) Then

            txtFilename.Text = Str
        End If
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub
End Class
