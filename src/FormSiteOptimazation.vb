''' <summary>
''' Finds the files of the published site (kernel.WebPath) that no page, style sheet, script or
''' feed refers to, with ClassProcessWebFiles, and lists them. The checked ones are deleted, then
''' the empty folders are removed. Close during the search stops it.
''' </summary>
Public Class FormSiteOptimazation

    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private WithEvents m_process As ClassProcessWebFiles
    Private m_filesToDelete As Collection
    Private m_running As Boolean = False
    Private m_found As Integer = 0

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_kernel = kernel
        m_process = New ClassProcessWebFiles(kernel)
    End Sub

    Private Sub FormSiteOptimazation_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Analyse()
    End Sub

    Private Sub Analyse()
        m_running = True
        butDelete.Enabled = False
        ListFiles.Items.Clear()
        ProgressBar1.Style = ProgressBarStyle.Marquee
        m_found = 0

        lblStatus.Text = "Looking for the files used by the pages..."
        Application.DoEvents()
        m_process.MountList()
        If m_process.m_mustexit Then Exit Sub

        lblStatus.Text = "Comparing with the files of the site..."
        Application.DoEvents()
        m_filesToDelete = New Collection
        m_process.CompareListUseFiles(m_filesToDelete)
        If m_process.m_mustexit Then Exit Sub

        ProgressBar1.Style = ProgressBarStyle.Blocks
        ProgressBar1.Value = ProgressBar1.Maximum
        For Each f As String In m_filesToDelete
            ListFiles.Items.Add(f, True)
        Next
        m_running = False
        If ListFiles.Items.Count = 0 Then
            lblStatus.Text = "Every file of the site is used: there is nothing to remove."
        Else
            lblStatus.Text = ListFiles.Items.Count & " file(s) are not used by the site. Uncheck the files you want to keep."
            butDelete.Enabled = True
        End If
    End Sub

    Private Sub m_process_DiskFileFoundedEvent(ByVal file As String) Handles m_process.DiskFileFoundedEvent
        m_found = m_found + 1
        ' The status is refreshed every 20 files to keep the search fast.
        If m_found Mod 20 = 0 Then
            lblStatus.Text = "Looking for the files used by the pages... (" & m_found & ")"
            Application.DoEvents()
        End If
    End Sub

    Private Sub m_process_DiskFileComparedEvent(ByVal file As String) Handles m_process.DiskFileComparedEvent
        Application.DoEvents()
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If ListFiles.CheckedItems.Count = 0 Then Exit Sub
        If MsgBox("Delete the " & ListFiles.CheckedItems.Count & " checked file(s) from the site folder?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Me.Text) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        ' Only the checked files go to the delete step, keyed by their path as CompareListUseFiles
        ' keys them.
        Dim checkedFiles As New Collection
        For Each f As Object In ListFiles.CheckedItems
            checkedFiles.Add(CStr(f), CStr(f))
        Next
        butDelete.Enabled = False
        m_process.CleanFilesThatAreNotReferenced(checkedFiles)
        m_process.CleanEmptyFolders()

        ' What is left in the collection was kept (style sheets, feeds) or could not be deleted.
        Dim kept As Integer = checkedFiles.Count
        Dim deleted As Integer = ListFiles.CheckedItems.Count - kept
        For i As Integer = ListFiles.Items.Count - 1 To 0 Step -1
            If ListFiles.GetItemChecked(i) AndAlso Not checkedFiles.Contains(CStr(ListFiles.Items(i))) Then
                ListFiles.Items.RemoveAt(i)
            End If
        Next
        lblStatus.Text = deleted & " file(s) and " & m_process.m_countautodeletefolders & " empty folder(s) deleted."
        If kept > 0 Then
            lblStatus.Text = lblStatus.Text & " " & kept & " file(s) were kept (style sheets, feeds, or files in use)."
        End If
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    Private Sub FormSiteOptimazation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stops a search still running; its steps check the flag between files.
        If m_running Then m_process.m_mustexit = True
    End Sub

End Class
