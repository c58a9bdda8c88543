Imports Elegant.Ui

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called by the template download, on the window's thread, once the template is extracted.
    ''' </summary>
    Private Sub LoadProjectAfterTemplateDownload()
        TemplateDownloadCompleted()
    End Sub

End Class
