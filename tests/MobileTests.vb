' The mobile edition: the program started under an executable name ending in PRO7.EXE, with the
' ribbon groups only it uses (margin, padding, dimensions, content and relative alignment, docking).
' Each test runs again under a copy of the runner so named (AppHarness.InMobileEdition).
Imports LMHypKernelWrp10

Public Class MobileTests

    ''' <summary>Clicks the element on the page; the ribbon follows on the next idle.</summary>
    Private Shared Sub ClickOn(ByVal app As TestFormApp, ByVal doc As DalriTia.FormDocument, ByVal name As String)
        Dim o As CLMObject = Obj(doc, name)
        doc.m_kernel.UnSelectAll()
        CallPrivate(doc.panelPlay, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, o.XRelativeToPage + 2, o.YRelativeToPage + 2, 0))
        CallPrivate(doc.panelPlay, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, o.XRelativeToPage + 2, o.YRelativeToPage + 2, 0))
        Pump()
        app.UpdateMenu()
    End Sub

    ''' <summary>Saves and closes the project, opens it again; answers its document.</summary>
    Private Shared Function SaveAndReopen(ByVal app As TestFormApp, ByVal lwc As String) As DalriTia.FormDocument
        app.C1CmdSave.PerformClick()
        app.ribFileClose2.PerformClick()
        Pump()
        Assert.Null(app.ActiveMdiChild)
        Return OpenProject(app, lwc)
    End Function

    ''' <summary>
    ''' Started from another folder than the exe's, with another copy running: the splash, the
    ''' other-copies dialog and the activation dialog show the mobile edition's art.
    ''' </summary>
    <Fact>
    Public Sub AMobileCopyStartsWithItsArtUpToTheLicenceCheck()
        If Not InMobileEdition("DalriTia.Tests.MobileTests.AMobileCopyStartsWithItsArtUpToTheLicenceCheck") Then Return
        Environment.CurrentDirectory = Path.GetTempPath()
        Dim copy As String = Path.Combine(Path.GetTempPath(), "MobileCreatorTest")
        File.Copy("/bin/sleep", copy, True)
        Dim other As Process = Process.Start(copy, "60")
        Dim logo As Drawing.Image = Nothing
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is DalriTia.FormActivation2 AndAlso f.Visible Then
                                        logo = CType(f, DalriTia.FormActivation2).PictureBox2.Image
                                        f.Close()
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Dim app As DalriTia.FormApp = Nothing
        Try
            Threading.Thread.Sleep(300)
            Assert.Contains("MobileCreatorTest", New DalriTia.FormInstanceHunter(True).ProcessListLabel.Text)
            app = New DalriTia.FormApp()
            Assert.True(app.m_bidonkernel.isjQueryMobileVersion())
            Assert.NotNull(app.aboutRbnBtn.DefaultLargeImage)
            app.Show()
            Pump()
            Assert.NotNull(logo)
            Assert.True(app.IsDisposed Or Not app.Visible)
        Finally
            tm.Stop()
            other.Kill()
            If app IsNot Nothing Then app.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MarginPaddingAndDimensionsChangeTheSelectedElementAndAreSaved()
        If Not InMobileEdition("DalriTia.Tests.MobileTests.MarginPaddingAndDimensionsChangeTheSelectedElementAndAreSaved") Then Return
        Dim lwc As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenProject(app, lwc)
            Dim panel As String = Press(app, app.ribObjPanel)
            Dim button As String = Press(app, app.ribObjButton)
            ClickOn(app, doc, button)
            Assert.True(app.RibbonGroupMargin.Visible And app.RibbonGroupDimensions.Visible)
            Assert.False(app.RibbonGroupPadding.Visible)
            app.ribMarginLeft.Value = 12
            app.ribMarginBottom.Value = 5
            app.ribWidth.Value = 150
            app.ribHeight.Value = 40
            ClickOn(app, doc, panel)
            Assert.True(app.RibbonGroupPadding.Visible)
            app.ribPaddingTop.Value = 7
            ClickOn(app, doc, button)
            Assert.Equal(150D, app.ribWidth.Value)
            doc = SaveAndReopen(app, lwc)
            Dim b As CLMObject = Obj(doc, button)
            Assert.Equal({12, 0, 0, 5}, {b.margin_left, b.margin_right, b.margin_top, b.margin_bottom})
            Assert.Equal({150, 40}, {b.w, b.h})
            Assert.Equal(7, Obj(doc, panel).padding_top)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub ContentAndRelativeAlignmentAndDockingChangeTheSelectionAndAreSaved()
        If Not InMobileEdition("DalriTia.Tests.MobileTests.ContentAndRelativeAlignmentAndDockingChangeTheSelectionAndAreSaved") Then Return
        ' A first start: the user has not yet told centring to stop asking.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\DalriTia\Environnement", False)
        Dim lwc As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Dim tm As Timer = Nothing
        Try
            Dim doc As DalriTia.FormDocument = OpenProject(app, lwc)
            Dim panel As String = Press(app, app.ribObjPanel)
            Dim button As String = Press(app, app.ribObjButton)
            Dim button2 As String = Press(app, app.ribObjButton)
            ClickOn(app, doc, panel)
            Assert.True(app.RibbonGroupContentAlignment.Visible)
            app.ribContentAlignmentRight.PerformClick()
            ClickOn(app, doc, button)
            Assert.True(app.RibbonGroupRelativeAlignment.Visible And app.RibbonGroupDocking.Visible)
            app.ribRelativeAlignmentRight.PerformClick()
            app.ribRelativeAlignmentLineBreak.PerformClick()
            Assert.Equal(2, Obj(doc, button).floating)
            ' Centring acts on the parent (the page) after a question answered Yes: its children
            ' then float left.
            ClickOn(app, doc, button2)
            tm = OnModal(Sub(f) f.DialogResult = DialogResult.Yes)
            app.ribRelativeAlignmentCenter.PerformClick()
            app.ribRelativeAlignmentBottom.PerformClick()
            doc = SaveAndReopen(app, lwc)
            Assert.Equal(3, Obj(doc, panel).IsChildsAlign)
            Assert.Equal({1, 3}, {Obj(doc, button).floating, Obj(doc, button).clear})
            Assert.Equal(2, Obj(doc, button2).DockInParent)
            Assert.Equal(2, Obj(doc, doc.m_kernel.GetPageObjectName()).IsChildsAlign)
        Finally
            If tm IsNot Nothing Then tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>
    ''' A new project is made from the mobile template (.lmc); view in a browser and the preview show
    ''' its page in the mobile viewer, copied beside the page; it is saved and opened again.
    ''' </summary>
    <Fact>
    Public Sub ANewProjectIsShownInTheMobileViewerSavedAndOpenedAgain()
        If Not InMobileEdition("DalriTia.Tests.MobileTests.ANewProjectIsShownInTheMobileViewerSavedAndOpenedAgain") Then Return
        Dim folder As String = Path.GetDirectoryName(NewProject())
        Dim browser As String = Path.Combine(folder, "mybrowser.exe")
        File.Copy(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "RSSEditor.exe"), browser)
        Environment.SetEnvironmentVariable("DALRITIA_COMPANION_LOG", Path.Combine(folder, "started.txt"))
        Dim app As TestFormApp = StartApp()
        Dim tm As Timer = OnModal(Sub(f) ChooseFile(Path.Combine(folder, "Site.lmc"))(f))
        Try
            app.ribFileNewProject.PerformClick()
            Pump()
            tm.Stop()
            Dim lmc As String = Path.Combine(folder, "Site", "Site.lmc")
            Dim doc As DalriTia.FormDocument = CType(app.ActiveMdiChild, DalriTia.FormDocument)
            Assert.Equal(lmc, doc.m_project.Filename)
            Assert.True(File.Exists(Path.Combine(folder, "Site", "index.pag")))
            Assert.False(File.Exists(Path.Combine(folder, "Site", "Project.lwc")))

            app.ViewCurrentPageInBrowser(browser)
            Dim started As String = Path.Combine(folder, "started.txt")
            Assert.True(WaitFor(Function() File.Exists(started), 5))
            Assert.Contains("LMMobilePreview.html?link=file:", File.ReadAllText(started))
            Assert.True(File.Exists(Path.Combine(doc.m_kernel.WebPath, "LMMobilePreview.html")))
            doc.TabControl1.SelectedTab = doc.tabIE
            Pump()
            ' Navigate to the viewer ran (it is followed by showing the browser).
            Assert.True(doc.AxWebBrowser.Visible)
            doc.TabControl1.SelectedTab = doc.tabEdit
            Pump()

            Dim text As String = Press(app, app.ribObjText)
            doc = SaveAndReopen(app, lmc)
            Assert.NotNull(Obj(doc, text))
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>Acts on each modal dialog shown, from a timer.</summary>
    Private Shared Function OnModal(ByVal act As Action(Of Form)) As Timer
        Dim tm As New Timer With {.Interval = 150}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.Modal AndAlso f.Visible Then act(f) : Exit For
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

End Class
