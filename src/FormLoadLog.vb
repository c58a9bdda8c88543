Imports System.IO

''' <summary>
''' Lists the files the kernel could not find while loading a page. The kernel writes them, one a
''' line, to the load log (WC7LOAD.LOG); the callers show this dialog only when that log exists.
''' </summary>
Public Class FormLoadLog

    Private m_page As String
    Private m_log As String

    Public Sub New(ByVal page As String, ByVal log As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_page = page
        m_log = log

        Dim pageName As String = page
        Try
            pageName = Path.GetFileName(page)
        Catch
        End Try
        lblPage.Text = "Some files used by the page """ & pageName & """ could not be found." & vbCrLf & _
                       "The elements that use them may not display as expected:"
        LoadLog()
    End Sub

    Private Sub LoadLog()
        ListMissing.Items.Clear()
        Dim lines() As String
        Try
            lines = File.ReadAllLines(m_log, System.Text.Encoding.Default)
        Catch ex As Exception
            ListMissing.Items.Add(ex.Message)
            Exit Sub
        End Try
        ListMissing.BeginUpdate()
        For Each line As String In lines
            If line.Trim() <> "" Then
                ListMissing.Items.Add(line.Trim())
            End If
        Next
        ListMissing.EndUpdate()
    End Sub

    Private Sub butCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCopy.Click
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(m_page)
        For Each item As Object In ListMissing.Items
            sb.AppendLine(item.ToString())
        Next
        Try
            Clipboard.SetText(sb.ToString())
        Catch
        End Try
    End Sub

End Class
