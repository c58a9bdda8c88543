Imports System.IO

''' <summary>
''' Opens every page (.pag) of the project folder in turn in the given (hidden) document,
''' regenerates its elements and saves it, which writes the page again in the current format
''' together with its web page. Returns OK when all pages went through, Cancel when the user stopped.
''' </summary>
Public Class FormConvertProject

    Private m_doc As FormDocument
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_folder As DirectoryInfo
    Private m_cancel As Boolean = False
    Private m_running As Boolean = False

    Public Sub New(ByVal doc As FormDocument, ByVal kernel As LMHypKernelWrp10.CLMKernel, ByVal folder As DirectoryInfo)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_doc = doc
        m_kernel = kernel
        m_folder = folder
    End Sub

    ''' <summary>
    ''' Pages of a folder and its subfolders, the folder's own files first (as FormToolPages lists
    ''' them).
    ''' </summary>
    Private Sub ListPages(ByVal dir As DirectoryInfo, ByVal pages As List(Of String))
        Try
            For Each f As FileInfo In dir.GetFiles("*.pag")
                pages.Add(f.FullName)
            Next
            For Each d As DirectoryInfo In dir.GetDirectories()
                ListPages(d, pages)
            Next
        Catch
            ' A folder that cannot be read adds nothing.
        End Try
    End Sub

    Private Sub FormConvertProject_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ConvertPages()
    End Sub

    Private Sub ConvertPages()
        m_running = True
        Dim pages As New List(Of String)
        ListPages(m_folder, pages)

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = Math.Max(1, pages.Count)
        ProgressBar1.Value = 0

        Dim failed As Integer = 0
        For i As Integer = 0 To pages.Count - 1
            If m_cancel Then Exit For
            lblStatus.Text = "Page " & (i + 1) & " of " & pages.Count & ": " & Path.GetFileName(pages(i))
            lblStatus.Refresh()
            Application.DoEvents()
            If m_cancel Then Exit For
            Try
                m_kernel.UnSelectAll()
                m_kernel.ClearLoadedFile()
                m_doc.m_document.LoadFile(pages(i))
                m_kernel.RegenerateObjects()
                m_kernel.SaveClick()
            Catch
                failed = failed + 1
            End Try
            ProgressBar1.Value = i + 1
            Application.DoEvents()
        Next
        m_running = False

        If m_cancel Then
            Me.DialogResult = DialogResult.Cancel
        Else
            ' The project is left on its first page, as when it is opened.
            Try
                If m_doc.m_project IsNot Nothing AndAlso File.Exists(m_doc.m_project.FirstPageFilename) Then
                    m_kernel.ClearLoadedFile()
                    m_doc.m_document.LoadFile(m_doc.m_project.FirstPageFilename)
                End If
            Catch
            End Try
            If failed > 0 Then
                MsgBox(failed & " page(s) could not be converted.", MsgBoxStyle.Exclamation, Me.Text)
            End If
            Me.DialogResult = DialogResult.OK
        End If
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        m_cancel = True
        If Not m_running Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

End Class
