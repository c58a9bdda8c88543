Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The blocks panel follows the active document: its custom blocks are those of the
    ''' document's project, and its add/delete buttons are enabled only while a document is open.
    ''' </summary>
    Private Sub FormApp_MdiChildActivateBlocs(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        If m_cblocs Is Nothing Then Exit Sub
        Dim blocs As FormBlocs = CType(m_cblocs.Control, FormBlocs)
        blocs.Init()
        blocs.CheckControlContext()
    End Sub

End Class
