''' <summary>
''' A dialog that asks whether to download an update: the caller fills Link, Version and DetailsLink
''' before showing it, Yes closes it with DialogResult.Yes, and the details button opens DetailsLink
''' while ignoring any failure.
''' </summary>
Public Class FormAskDownloadUpdate

    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub

    Public Link As String

    Public Version As String

    Public DetailsLink As String

    Private Sub YesButton_Click(sender As Object, e As EventArgs) Handles YesButton.Click
        Me.DialogResult = vbYes
        Me.Close()
    End Sub

    Private Sub DetailsButton_Click(sender As Object, e As EventArgs) Handles DetailsButton.Click
        Try
            Dim proc As Process = New Process
            Process.Start(DetailsLink)
        Catch
            'do nothing
        End Try
    End Sub

End Class
