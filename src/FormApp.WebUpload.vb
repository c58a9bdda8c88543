Imports System.IO

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "App : Web : Upload and web service"
    ''' <summary>
    ''' Shows the page to read before an upload, then starts the site uploader as the Tools tab's
    ''' Site Uploader button does. Closing the page without OK uploads nothing.
    ''' </summary>
    Private Sub ribWebUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribWebUpload.Click, ribProjectFTP.Click
        Dim myform As New FormBeforeUpload()
        If myform.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ftpRbnBtn_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Checks that the key web service answers (TestReg), and shows its answer.
    ''' </summary>
    Private Sub ribToolsWebService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsWebService.Click
        TestReg()
    End Sub
#End Region

End Class
