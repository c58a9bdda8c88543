''' <summary>
''' Shows an error that nobody caught. Quit returns OK and the caller ends the application; Continue
''' returns Cancel and the caller keeps running. Either way, the report is sent through CrashReport
''' when the box is ticked.
''' </summary>
Public Class FormUnhandledException

    Private m_exception As Exception

    Public Sub New(ByVal ex As Exception)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_exception = ex
        PictureIcon.Image = SystemIcons.Error.ToBitmap()
        Me.Text = Application.ProductName & " - Error"
        If ex Is Nothing Then
            txtDetails.Text = ""
        Else
            lblMessage.Text = "An unexpected error occurred:" & vbCrLf & ex.Message
            txtDetails.Text = BuildReport(ex)
        End If
    End Sub

    ''' <summary>
    ''' The text shown to the user is also the text that is sent.
    ''' </summary>
    Private Function BuildReport(ByVal ex As Exception) As String
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("Application: " & Application.ProductName & " " & Application.ProductVersion)
        sb.AppendLine("Date: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        sb.AppendLine("OS: " & Environment.OSVersion.ToString())
        sb.AppendLine("CLR: " & Environment.Version.ToString())
        sb.AppendLine()
        sb.AppendLine(ex.ToString())
        Return sb.ToString()
    End Function

    Private Sub SendReport()
        If Not chkSendReport.Checked Then Exit Sub
        If m_exception Is Nothing Then Exit Sub
        ' A report that cannot be sent must not raise a second error.
        Try
            Dim report As New CrashReport(txtDetails.Text)
        Catch
        End Try
    End Sub

    Private Sub butQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butQuit.Click
        SendReport()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butContinue.Click
        SendReport()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
