Option Explicit On
Imports System.IO

Public Class BackupManager
    Dim m_frmProg As XCopyProgress
    Dim m_parentForm As System.Windows.Forms.Form
    Dim m_dstRoot As String

    Public Sub New(parentForm As System.Windows.Forms.Form)
        MyBase.New()
        m_parentForm = parentForm
    End Sub

    ''' <summary>
    ''' Copies the source file's entire folder tree into the destination file's folder, then renames
    ''' the copied file to destFile. Returns False if cancelled, and files already copied stay.
    ''' </summary>
    Public Function SaveAs(sourceFile As String, destFile As String) As Boolean
        'Returns true if copy completed without user canceling

        If Not System.IO.File.Exists(sourceFile) Then Throw New Exception("Source file does not exist: '" & sourceFile & "'")

        Dim fiFrom As New System.IO.FileInfo(sourceFile)
        Dim fiTo As New System.IO.FileInfo(destFile)
        'For the destination file, assume the user has included the filename, plus extension
        'XCopyBranch just needs the folder

        m_frmProg = New XCopyProgress
        ' XCopyBranch reads m_frmProg, so the form must exist before it runs.
        m_frmProg.Show(m_parentForm)
        Try
            'Copy the base path to this folder
            m_dstRoot = fiTo.DirectoryName
            XCopyBranch(fiFrom.DirectoryName, fiTo.DirectoryName)

            'We'll return true if the user *didn't* cancel
            SaveAs = Not m_frmProg.UserCancelled
        Finally
            'Done with the progress form
            m_frmProg.Close()
            m_frmProg = Nothing
        End Try

        'Because we have been assuming that the destination is a FILE, while XCopyBranch deals with folders
        'we need to rename the file we just copied to match the user's file suggestion

        Dim fiNewFile As New System.IO.FileInfo(Path.Combine(fiTo.DirectoryName, fiFrom.Name))
        ' Example: C:\A\site.prj to D:\B\copy.prj copies C:\A into D:\B, then moves D:\B\site.prj
        ' to D:\B\copy.prj. This also runs after a cancel.
        If fiNewFile.Exists AndAlso fiNewFile.FullName <> fiTo.FullName Then
            If File.Exists(destFile) Then File.Delete(destFile)
            fiNewFile.MoveTo(destFile)
        End If
    End Function

    ''' <summary>
    ''' Returns folders created plus files copied, including the partial count when cancelled.
    ''' </summary>
    Private Function XCopyBranch(src As String, dst As String) As Integer
        ' Copy all the files which need copying from src to dst
        ' Also recurses for each subfolder

        ' First, do it for files in this folder

        Dim result As Integer = 0

        m_frmProg.PushFilename(src)
        If m_frmProg.UserCancelled Then Return 0

        If Not Directory.Exists(src) Then Throw New Exception("XCopyBranch: Source folder (" & src & ") does not exist")
        If Not Directory.Exists(dst) Then
            'Destination folder does not exist
            Try
                Directory.CreateDirectory(dst)
            Catch ex As Exception
                MsgBox("Unable to create destination folder " & dst & " (Exception: " & ex.Message)
                ' A folder that can't be created skips its whole branch.
                Return 0
            End Try
            'Just created 1 folder
            result += 1
        End If

        Dim diSrc As New DirectoryInfo(src)
        For Each fiSrc As FileInfo In diSrc.GetFiles
            m_frmProg.PushFilename(fiSrc.FullName)
            If m_frmProg.UserCancelled Then Return result

            Dim strDstFile As String = Path.Combine(dst, fiSrc.Name)

            If File.Exists(strDstFile) Then
                'Destination file exists. Is it older (or different) than the source file?

                Dim fiDest As New FileInfo(strDstFile)
                ' Only an equal length and an equal UTC write time skip the copy. Any other
                ' difference overwrites.
                If fiDest.Length = fiSrc.Length And fiDest.LastWriteTimeUtc = fiSrc.LastWriteTimeUtc Then
                    'Don't need to copy this file, it is identical
                    Continue For
                End If
            End If
            'Copy this SRC to the DST
            Try
                fiSrc.CopyTo(strDstFile, True) '<- Third arg tells it to overwrite
                result += 1
            Catch ex As Exception
                MsgBox("Error copying file '" & fiSrc.FullName & "' to '" & strDstFile & "' (Exception: " & ex.Message & ")")
            End Try
        Next

        For Each diSub As DirectoryInfo In diSrc.GetDirectories
            ' Subfolders are handled after this folder's files, depth first.
            If String.Equals(diSub.FullName, m_dstRoot, StringComparison.OrdinalIgnoreCase) Then Continue For
            result += XCopyBranch(diSub.FullName, Path.Combine(dst, diSub.Name))
        Next
        Return result
    End Function
End Class
