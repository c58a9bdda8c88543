Imports Elegant.Ui

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

End Class
