' The start: licence check, activation dialog, main window.
Public Class StartTests

    <Fact>
    Public Sub MainWindowBuiltBehindTheCheckHasItsRibbonAndPanels()
        Dim app As TestFormApp = StartApp()
        Try
            Assert.NotNull(app.m_FormBarListElements)
            Assert.NotNull(app.m_FormBarPages)
            Assert.True(app.ribFormApp.TabPages.Count > 0)
            Dim doc As DalriTia.FormDocument = OpenProject(app, NewProject())
            Assert.NotNull(doc)
        Finally
            app.Close()
        End Try
    End Sub

End Class
