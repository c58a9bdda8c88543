''' <summary>
''' Finds the files of the published site (kernel.WebPath) whose name no page, style sheet or
''' script mentions, with ClassProcessWebFilesNew, and lists them. The checked ones are deleted,
''' the others are dropped from the list (RemoveFileInList), then the empty folders are removed.
''' </summary>
Public Class FormSiteOptimazationNew

    Private m_kernel As LMHypKernelWrp10.CLMKernel
    ''' <summary>
    ''' Declared WithEvents so that FileCompareEvent can advance the progress bar.
    ''' </summary>
    Private WithEvents m_process As ClassProcessWebFilesNew
    Private m_running As Boolean = False

    ''' <summary>
    ''' A listed file; shown by its path below the site folder.
    ''' </summary>
    Private Class FileItem
        ''' <summary>
        ''' Keeps the full file name for deletion, while the list shows the shorter path.
        ''' </summary>
        Public cfile As ClassProcessWebFilesNew.CFile
        Public shown As String
        Public Overrides Function ToString() As String
            Return shown
        End Function
    End Class

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_kernel = kernel
        m_process = New ClassProcessWebFilesNew(kernel)
    End Sub

    Private Sub FormSiteOptimazationNew_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Runs from Shown so that the form is on screen before the search starts.
        Analyse()
    End Sub

    Private Sub Analyse()
        ' Read by FormClosing to stop a search still in progress.
        m_running = True
        butDelete.Enabled = False
        ListFiles.Items.Clear()

        lblStatus.Text = "Listing the files of the site..."
        Application.DoEvents()
        m_process.MountList()
        If m_process.m_mustexit Then Exit Sub

        ' GetCount is the number of comparisons CheckList reports, read before the lists shrink.
        ProgressBar1.Minimum = 0
        ' Math.Max keeps the maximum at 1 or more when GetCount returns 0.
        ProgressBar1.Maximum = Math.Max(1, CInt(m_process.GetCount()))
        ProgressBar1.Value = 0
        lblStatus.Text = "Looking for the files the pages use..."
        m_process.CheckList()
        If m_process.m_mustexit Then Exit Sub
        ' Fills the bar in case fewer events arrived than GetCount announced.
        ProgressBar1.Value = ProgressBar1.Maximum

        ' After CheckList, the files still held in these two collections are listed as unused,
        ' each one checked.
        AddItems(m_process.m_cfilesToFind)
        AddItems(m_process.m_cfilesToParseAndToFind)
        m_running = False
        If ListFiles.Items.Count = 0 Then
            lblStatus.Text = "Every file of the site is used: there is nothing to remove."
        Else
            lblStatus.Text = ListFiles.Items.Count & " file(s) are not used by the site. Uncheck the files you want to keep."
            butDelete.Enabled = True
        End If
    End Sub

    Private Sub AddItems(ByVal files As Collection)
        Dim webpath As String = m_kernel.WebPath
        For Each cf As ClassProcessWebFilesNew.CFile In files
            Dim item As New FileItem
            item.cfile = cf
            item.shown = cf.filename
            ' For example, WebPath "C:\web" and file "C:\web\img\a.gif" are shown as "img\a.gif",
            ' with the backslashes kept.
            If webpath <> "" AndAlso item.shown.StartsWith(webpath, StringComparison.OrdinalIgnoreCase) Then
                item.shown = item.shown.Substring(webpath.Length).TrimStart(System.IO.Path.DirectorySeparatorChar)
            End If
            ListFiles.Items.Add(item, True)
        Next
    End Sub

    Private Sub m_process_FileCompareEvent(ByVal filename As String) Handles m_process.FileCompareEvent
        ' Extra events beyond the announced count are ignored, because a value above Maximum would
        ' throw.
        If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value = ProgressBar1.Value + 1
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If ListFiles.CheckedItems.Count = 0 Then Exit Sub
        If MsgBox("Delete the " & ListFiles.CheckedItems.Count & " checked file(s) from the site folder?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Me.Text) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        butDelete.Enabled = False

        Dim deleted As Integer = 0
        Dim failed As Integer = 0
        ' Walks backwards so that RemoveAt does not shift items not yet visited.
        For i As Integer = ListFiles.Items.Count - 1 To 0 Step -1
            If Not ListFiles.GetItemChecked(i) Then Continue For
            Dim item As FileItem = CType(ListFiles.Items(i), FileItem)
            Try
                System.IO.File.Delete(item.cfile.filename)
                ' The file is dropped from the process lists only after its deletion succeeded. A
                ' failed file stays listed and checked.
                m_process.RemoveFileInList(item.cfile.filename)
                ListFiles.Items.RemoveAt(i)
                deleted = deleted + 1
            Catch
                failed = failed + 1
            End Try
        Next
        ' Runs after the deletions so that folders emptied by them are removed too.
        m_process.CleanEmptyFolders()
        ' Replaces the count with the deletions made by this click.
        m_process.m_countautodeletefiles = deleted

        lblStatus.Text = deleted & " file(s) and " & m_process.m_countautodeletefolders & " empty folder(s) deleted."
        If failed > 0 Then lblStatus.Text = lblStatus.Text & " " & failed & " file(s) could not be deleted."
        ' The button stays enabled while unchecked or undeleted files remain.
        butDelete.Enabled = ListFiles.Items.Count > 0
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    Private Sub FormSiteOptimazationNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Sets the stop flag that MountList and CheckList check, so that closing ends the search.
        If m_running Then m_process.m_mustexit = True
    End Sub

End Class
