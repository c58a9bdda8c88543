''' <summary>
''' Shown instead of the error dialog when a framework assembly is missing; the application exits
''' after it closes.
''' </summary>
Public Class FormRequiresDotnet

    Private Const DOTNET_DOWNLOAD_URL As String = "https://dotnet.microsoft.com/download/dotnet-framework/net48"

    Private Sub lnkDownload_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDownload.LinkClicked
        ' Opens the page in the default browser.
        Try
            System.Diagnostics.Process.Start(DOTNET_DOWNLOAD_URL)
        Catch
        End Try
    End Sub

End Class
