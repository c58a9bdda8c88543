' The document window and its panels: new, open, save, save as, close and exit a project, project
' properties, print, the pages panel, grid, docking panels, the elements panel and the blocks.
Imports System.Drawing
Imports System.Reflection

''' <summary>
''' Each test starts the main window with StartApp, opens a fresh copy of the template project,
''' drives the ribbon and panels through their controls, and ends in a Finally block with CloseApp,
''' which answers No to any leftover question to save. A command that opens a modal dialog only
''' returns once that dialog closes, so the tests start a timer that answers the dialog before they
''' press the command.
''' </summary>
Public Class DocumentTests

#Region "Helpers"
    ''' <summary>Runs act on each shown modal window, from a timer, until act answers True.</summary>
    Private Shared Function OnModal(ByVal act As Func(Of Form, Boolean)) As Timer
        ' Tick handlers run on the UI thread, and a modal dialog's message loop keeps running
        ' them, so act can work on the dialog while the command that opened it is still waiting.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                ' The loop walks down from the last index. An act may close its
                                ' form and still answer False, as the load-log test does, and
                                ' walking down keeps the lower indexes valid after a form leaves
                                ' OpenForms.
                                For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                                    Dim f As Form = Application.OpenForms(i)
                                    ' When act answers True the timer stops, so the handler acts
                                    ' only once. While act answers False, the same handler goes on
                                    ' to each later modal window.
                                    If f.Visible AndAlso f.Modal AndAlso act(f) Then
                                        tm.Stop()
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>
    ''' Depth-first search through every nested child control; the first match wins, and Nothing
    ''' comes back when no button has that text.
    ''' </summary>
    Private Shared Function FindButton(ByVal c As Control, ByVal text As String) As Button
        For Each k As Control In c.Controls
            ' The "&" mnemonic markers are stripped, so a button captioned "&Yes" matches "Yes".
            If TypeOf k Is Button AndAlso k.Text.Replace("&", "") = text Then Return CType(k, Button)
            Dim b As Button = FindButton(k, text)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    ''' <summary>Presses the button with this text in the modal window (a message box).</summary>
    Private Shared Function Press(ByVal text As String) As Func(Of Form, Boolean)
        ' Answers True only after a click, so OnModal keeps polling while the shown window has no
        ' button with that text.
        Return Function(f)
                   Dim b As Button = FindButton(f, text)
                   If b Is Nothing Then Return False
                   b.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Save as from the ribbon to fileName (typed into the file dialog once); each message box
    ''' it raises is answered Cancel, or OK where it has no Cancel.
    ''' </summary>
    Private Shared Sub SaveAs(ByVal app As TestFormApp, ByVal fileName As String)
        ' This flag is captured by the lambda. ChooseFile answers False for any form that is not a
        ' file dialog, so the flag stays False until the file dialog itself has been filled in and
        ' confirmed.
        Dim chosen As Boolean = False
        Dim tm As Timer = OnModal(Function(f)
                                      If Not chosen Then
                                          chosen = ChooseFile(fileName)(f)
                                      ElseIf Not Press("Cancel")(f) Then
                                          Press("OK")(f)
                                      End If
                                      ' Always answering False keeps the timer polling for every
                                      ' dialog the save as raises; the Finally below stops it.
                                      Return False
                                  End Function)
        Try
            ' PerformClick returns only after the whole save-as flow has ended, including the
            ' modal dialogs that the timer answers.
            app.ribFileSaveAs2.PerformClick()
            Pump()
        Finally
            tm.Stop()
        End Try
    End Sub

    ''' <summary>Raises the control's Click as a mouse click does (hidden panels included).</summary>
    Private Shared Sub ClickOn(ByVal c As Control)
        ' OnClick is invoked through reflection rather than PerformClick. A Button's PerformClick
        ' does nothing when the button can't be selected, as on a hidden panel.
        CallPrivate(c, "OnClick", EventArgs.Empty)
        Pump()
    End Sub

    Private Shared Function Pref(ByVal app As TestFormApp) As LMHypAppWRP10.CLMPreference
        ' The field is looked up on DalriTia.FormApp rather than on app.GetType(). Private fields
        ' of a base class are not returned by GetField on a derived type.
        Return CType(GetType(DalriTia.FormApp).GetField("m_preference", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app), LMHypAppWRP10.CLMPreference)
    End Function

    Private Shared Function Doc(ByVal app As TestFormApp) As DalriTia.FormDocument
        ' Nothing when no document window is active, as after a close.
        Return CType(app.ActiveMdiChild, DalriTia.FormDocument)
    End Function

    ''' <summary>A new project with a second page "page2"; answers its project file.</summary>
    Private Shared Function ProjectWithTwoPages() As String
        Dim lwc As String = NewProject()
        ' A minimal page file with title Second and size 980,800, using vbLf line ends. The pages
        ' panel then lists two pages: this one and the template's index.pag.
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(lwc), "page2.pag"), "PAGE {" & vbLf & "TT:Second" & vbLf & "SIZE:980,800" & vbLf & "}" & vbLf)
        Return lwc
    End Function

    Private Shared Function AddText(ByVal d As DalriTia.FormDocument) As String
        ' Adds a text element to the current page without its dialog and gets back its name.
        ' AddElement puts it into the elements panel, so the tree and the kernel agree.
        Dim name As String = d.m_kernel.AddObjectNoDlgDim0("LMTXT")
        d.m_formapp.m_FormBarListElements.AddElement(name)
        Return name
    End Function
#End Region

#Region "Project"
    <Fact>
    Public Sub NewProjectIsCopiedFromTheTemplateAndOpened()
        ' NewProject is called only for a fresh folder. The dialog is given Site.lwc inside it,
        ' and the program creates a Site subfolder holding the new project.
        Dim folder As String = Path.GetDirectoryName(NewProject())
        Dim app As TestFormApp = StartApp()
        Dim tm As Timer = OnModal(ChooseFile(Path.Combine(folder, "Site.lwc")))
        Try
            app.ribFileNewProject.PerformClick()
            Pump()
            Dim target As String = Path.Combine(folder, "Site", "Site.lwc")
            Assert.True(File.Exists(target))
            Assert.True(File.Exists(Path.Combine(folder, "Site", "index.pag")))
            ' The new project's folder holds Site.lwc and index.pag, but no Project.lmc.
            Assert.False(File.Exists(Path.Combine(folder, "Site", "Project.lmc")))
            Assert.Equal(target, Doc(app).m_project.Filename)
            Assert.Equal(Path.Combine(folder, "Site", "index.pag"), Doc(app).m_kernel.GetCurrentPageFilename())
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub ProjectsOpenFromTheCommandLineTheRecentListAndBrowse()
        ' Two separate projects, so that each switch can be seen through the document's project
        ' file name.
        Dim a As String = NewProject(), b As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Try
            ' OpenDocuments takes the array of paths a command-line start would give.
            app.OpenDocuments(New String() {a})
            Pump()
            Assert.Equal(a, Doc(app).m_project.Filename)
            ' The window's caption and status bar name the open project.
            Assert.StartsWith(Path.GetFileName(a) & " - ", app.Text)
            Assert.Equal(a, app.StatusBarProject.Text)

            app.OpenDocument(b, True)
            Pump()
            Assert.Equal(b, Doc(app).m_project.Filename)
            ' Recent list: the first project, chosen and opened.
            app.ribTabControlOpen.SelectedTabPage = app.ribTabPageRecent
            app.ribFormApp.BackstageViewVisible = True
            Pump()
            For Each item As ListViewItem In app.ListViewRecent.Items
                ' Each recent item's Tag holds a project path. This selects the items for project
                ' a and clears the selection on the others.
                item.Selected = (CStr(item.Tag) = a)
            Next
            app.ribButOpenOK.PerformClick()
            Pump()
            Assert.Equal(a, Doc(app).m_project.Filename)
            ' Browse: the folder of the second project, its project chosen and opened.
            app.ribFormApp.BackstageViewVisible = True
            app.ribTabControlOpen.SelectedTabPage = app.ribTabPageBrowse
            ' b's folder holds one project file, so the Browse list is expected to show exactly
            ' one item.
            app.UcExplorerBrowser1.SetPath(Path.GetDirectoryName(b))
            Pump()
            Assert.Equal(1, app.ListView1.Items.Count)
            app.ListView1.Items(0).Selected = True
            app.ribButOpenOK.PerformClick()
            Pump()
            Assert.Equal(b, Doc(app).m_project.Filename)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub SaveWritesTheChangedPage()
        Dim lwc As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, lwc)
            Dim name As String = AddText(d)
            ' Adding an element marks the kernel as needing a save. Saving clears the flag and
            ' writes the element's name into index.pag.
            Assert.True(d.m_kernel.NeedSave)
            app.ribFileSave2.PerformClick()
            Pump()
            Assert.False(d.m_kernel.NeedSave)
            Assert.Contains(name, File.ReadAllText(Path.Combine(Path.GetDirectoryName(lwc), "index.pag")))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub SaveAsCopiesTheProjectAndOpensTheCopy()
        Dim lwc As String = NewProject()
        ' Another fresh folder's name with "-copy" appended, e.g. /tmp/dalritia-test-abc becomes
        ' /tmp/dalritia-test-abc-copy/Copy.lwc. The folder is created empty, so the copy lands
        ' straight in it, unlike the "other" case below.
        Dim target As String = Path.Combine(Path.GetDirectoryName(NewProject()) & "-copy", "Copy.lwc")
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        ' A target inside the open project's own folder, which the save as refuses.
        Dim inside As String = Path.Combine(Path.GetDirectoryName(lwc), "sub", "Inside.lwc")
        Directory.CreateDirectory(Path.GetDirectoryName(inside))
        Dim other As String = Path.GetDirectoryName(NewProject())
        Dim app As TestFormApp = StartApp()
        Try
            OpenProject(app, lwc)
            ' Inside the open project's folder: refused (Cancel), nothing copied.
            SaveAs(app, inside)
            ' The empty sub folder shows that nothing was copied, and the document still points at
            ' the original project.
            Assert.Empty(Directory.GetFileSystemEntries(Path.GetDirectoryName(inside)))
            Assert.Equal(lwc, Doc(app).m_project.Filename)

            SaveAs(app, target)
            Assert.True(File.Exists(target))
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(target), "index.pag")))
            Assert.Equal(target, Doc(app).m_project.Filename)

            ' Into the folder of another project: the copy gets a folder of its own name there.
            SaveAs(app, Path.Combine(other, "Second.lwc"))
            ' other already holds a template copy, so the new project goes one level down, into
            ' other/Second/Second.lwc.
            Assert.Equal(Path.Combine(other, "Second", "Second.lwc"), Doc(app).m_project.Filename)
            Assert.True(File.Exists(Path.Combine(other, "Second", "index.pag")))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub CloseAsksAndSavesTheChangedPage()
        Dim lwc As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, lwc)
            Dim name As String = AddText(d)
            ' Yes answers the question to save the changed page. The timer is stopped once the
            ' close has finished.
            Dim tm As Timer = AnswerMessages(DialogResult.Yes)
            app.ribFileClose2.PerformClick()
            Pump()
            tm.Stop()
            ' No document window is left after the close, and the page file holds the added
            ' element.
            Assert.Null(app.ActiveMdiChild)
            Assert.Contains(name, File.ReadAllText(Path.Combine(Path.GetDirectoryName(lwc), "index.pag")))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub ExitAsksSavesTheChangedPageAndCloses()
        Dim lwc As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Try
            Dim name As String = AddText(OpenProject(app, lwc))
            Dim tm As Timer = AnswerMessages(DialogResult.Yes)
            app.ribFileExit2.PerformClick()
            Pump()
            tm.Stop()
            ' After Exit the window is disposed. CloseApp in Finally then skips Close, because it
            ' checks IsDisposed.
            Assert.True(app.IsDisposed)
            Assert.Contains(name, File.ReadAllText(Path.Combine(Path.GetDirectoryName(lwc), "index.pag")))
        Finally
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the question to save keeps the project and the window open; No leaves the page as
    ''' it was.
    ''' </summary>
    <Fact>
    Public Sub CancellingTheSaveQuestionStopsTheCloseAndTheExit()
        Dim lwc As String = NewProject()
        Dim page As String = Path.Combine(Path.GetDirectoryName(lwc), "index.pag")
        ' The page's text before any change, compared at the end to show that No saved nothing.
        Dim before As String = File.ReadAllText(page)
        Dim app As TestFormApp = StartApp()
        Dim tm As Timer = Nothing
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, lwc)
            AddText(d)
            ' Cancel on the save question during Close: the same document window must still be
            ' active.
            tm = OnModal(Press("Cancel"))
            app.ribFileClose2.PerformClick()
            Pump()
            Assert.Same(d, app.ActiveMdiChild)
            tm.Stop()
            ' Press answers True once it clicks, which stops the earlier timer, so each question
            ' gets a fresh timer.
            tm = OnModal(Press("Cancel"))
            app.ribFileExit2.PerformClick()
            Pump()
            Assert.False(app.IsDisposed)
            Assert.Same(d, app.ActiveMdiChild)
            tm.Stop()
            ' No lets the exit go on without saving, so the window is disposed and index.pag is
            ' unchanged.
            tm = OnModal(Press("No"))
            app.ribFileExit2.PerformClick()
            Pump()
            Assert.True(app.IsDisposed)
            Assert.Equal(before, File.ReadAllText(page))
        Finally
            If tm IsNot Nothing Then tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub ProjectPropertiesAreSavedInTheProjectFile()
        Dim lwc As String = ProjectWithTwoPages()
        Dim app As TestFormApp = StartApp()
        Try
            OpenProject(app, lwc)
            ' The Project tab is made current so its controls get their layout before their widths
            ' are checked.
            app.ribFormApp.CurrentTabPage = app.projectTab
            Pump()
            ' The admin boxes have their editor width on the Project tab.
            Assert.Equal(79, app.ribProjectAdminUser.Width)
            Assert.Equal(79, app.ribProjectAdminPassword.Width)
            ' The right-alignment button, the admin switch, the user name and the home page are
            ' each set here. The project file is then read at once, with no save command, so these
            ' settings are written to it as they change.
            app.ribProjectRight.Pressed = True
            app.ribProjectAdminEnabled.Checked = True
            app.ribProjectAdminUser.Text = "boss"
            ' KeyUp with Enter is raised so the box's Enter handling runs, as it would after
            ' typing the name.
            CallPrivate(app.ribProjectAdminUser, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            ' The first home-page entry whose text names page2; First throws if no entry does.
            Dim home As Object = app.ribProjectHomepage.Items.Cast(Of Object)().First(Function(i) i.ToString().Contains("page2"))
            app.ribProjectHomepage.SelectedItem = home
            Pump()
            Dim text As String = File.ReadAllText(lwc)
            Assert.Contains("projectAlignment=6", text)
            Assert.Contains("UseAdmin=True", text)
            Assert.Contains("boss", text)
            Assert.Contains("page2.pag", text)
        Finally
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>
    ''' There is no printer here: the page is printed into a bitmap, as the print document's page
    ''' handler draws it for the printer.
    ''' </summary>
    <Fact>
    Public Sub PrintDrawsThePage()
        Dim lwc As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Try
            OpenProject(app, lwc)
            ' A white 1200x1000 bitmap stands in for the printed page. The page handler is given
            ' that rectangle as both bounds and margins, and no page settings.
            Using bmp As New Bitmap(1200, 1000)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    Dim r As New Rectangle(0, 0, bmp.Width, bmp.Height)
                    CallPrivate(app, "PrintDocument1_PrintPage", app.PrintDocument1, New Drawing.Printing.PrintPageEventArgs(g, r, r, Nothing))
                End Using
                Dim drawn As Boolean = False
                ' Samples every third pixel of the top-left 300x300 area, 101x101 = 10201 points.
                ' A single non-white point shows the handler drew something.
                For x As Integer = 0 To 300 Step 3
                    For y As Integer = 0 To 300 Step 3
                        If bmp.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then drawn = True
                    Next
                Next
                Assert.True(drawn)
            End Using
        Finally
            CloseApp(app)
        End Try
    End Sub
#End Region

#Region "Pages"
    <Fact>
    Public Sub PagesPanelListsFindsAndGoesToAPage()
        Dim lwc As String = ProjectWithTwoPages()
        Dim page2 As String = Path.Combine(Path.GetDirectoryName(lwc), "page2.pag")
        Dim app As TestFormApp = StartApp()
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, lwc)
            Dim pages As DalriTia.FormToolPages = app.m_FormBarPages
            ' The template's index.pag and the written page2.pag.
            Assert.Equal(2, pages.ListBoxPages.Items.Count)
            ' Texts stand out from their background; an item holds its title and path lines.
            For Each c As Control In New Control() {pages.butCopyPage, pages.butDeletePage, pages.butFindNext, pages.Label1, pages.CheckPreview}
                ' GetBrightness is between 0 and 1. Each named control's text must differ from its
                ' parent's background by more than 0.4.
                Assert.True(Math.Abs(c.ForeColor.GetBrightness() - c.Parent.BackColor.GetBrightness()) > 0.4, c.Name)
            Next
            ' Room for two text lines plus 4 pixels, e.g. a 13-pixel font needs an item height of
            ' at least 30.
            Assert.True(pages.ListBoxPages.ItemHeight >= 2 * pages.Font.Height + 4)
            pages.txtFind.Text = "page2"
            ClickOn(pages.butFindNext)
            ' The list's items are full page paths, so the selected item is compared with page2's
            ' path.
            Assert.Equal(page2, pages.ListBoxPages.SelectedItem)
            ClickOn(pages.butGotoPage)
            Assert.Equal(page2, d.m_kernel.GetCurrentPageFilename())
            ' From the last page the search goes round to the first.
            pages.txtFind.Text = "index"
            ' page2 is the selected, last page, so finding "index" has to wrap round to the first
            ' item.
            ClickOn(pages.butFindNext)
            Assert.Equal(Path.Combine(Path.GetDirectoryName(lwc), "index.pag"), pages.ListBoxPages.SelectedItem)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub DeletePageRemovesItsFile()
        Dim lwc As String = ProjectWithTwoPages()
        Dim page2 As String = Path.Combine(Path.GetDirectoryName(lwc), "page2.pag")
        Dim app As TestFormApp = StartApp()
        Dim tm As Timer = Nothing
        Try
            OpenProject(app, lwc)
            Dim pages As DalriTia.FormToolPages = app.m_FormBarPages
            ' The selection is cleared first. In a multi-select ListBox, setting SelectedItem adds
            ' to the selection instead of replacing it.
            pages.ListBoxPages.ClearSelected()
            pages.ListBoxPages.SelectedItem = page2
            ' Yes confirms the delete question.
            tm = OnModal(Press("Yes"))
            ClickOn(pages.butDeletePage)
            Assert.False(File.Exists(page2))
            Assert.DoesNotContain(page2, pages.ListBoxPages.Items.Cast(Of String)())
            ' The deleted page also leaves the ribbon's page gallery and the home-page list.
            Assert.DoesNotContain("page2", RibbonPages(app))
            Assert.DoesNotContain(app.ribProjectHomepage.Items.Cast(Of Object)(), Function(i) i.ToString().Contains("page2"))
        Finally
            If tm IsNot Nothing Then tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>The page names the ribbon's page list offers.</summary>
    Private Shared Function RibbonPages(ByVal app As TestFormApp) As IEnumerable(Of String)
        ' ToList takes a snapshot of the gallery's texts at call time.
        Return app.GallerySelectPage.Items.Cast(Of Elegant.Ui.GalleryItem)().Select(Function(i) i.Text).ToList()
    End Function

    ''' <summary>Types name into the rename box of the selected page and presses Enter.</summary>
    Private Shared Sub Rename(ByVal pages As DalriTia.FormToolPages, ByVal name As String)
        ClickOn(pages.butRenamePage)
        pages.TextBox1.Text = name
        ' The rename is committed by calling the box's LostFocus handler directly.
        CallPrivate(pages, "TextBox1_LostFocus", pages.TextBox1, EventArgs.Empty)
        Pump()
    End Sub

    <Fact>
    Public Sub RenamePageMovesItsFile()
        Dim lwc As String = ProjectWithTwoPages()
        Dim folder As String = Path.GetDirectoryName(lwc)
        Dim app As TestFormApp = StartApp()
        Try
            OpenProject(app, lwc)
            Dim pages As DalriTia.FormToolPages = app.m_FormBarPages
            pages.ListBoxPages.ClearSelected()
            pages.ListBoxPages.SelectedItem = Path.Combine(folder, "page2.pag")
            Rename(pages, "contact")
            Assert.True(File.Exists(Path.Combine(folder, "contact.pag")))
            Assert.False(File.Exists(Path.Combine(folder, "page2.pag")))
            Assert.Contains(Path.Combine(folder, "contact.pag"), pages.ListBoxPages.Items.Cast(Of String)())
            ' The names are sorted before comparing, so the gallery's own order does not matter;
            ' its names carry no .pag extension.
            Assert.Equal(New String() {"contact", "index"}, RibbonPages(app).OrderBy(Function(n) n).ToArray())
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub RenameRefusesBadNamesAndAnExistingPage()
        Dim lwc As String = ProjectWithTwoPages()
        Dim folder As String = Path.GetDirectoryName(lwc)
        Dim app As TestFormApp = StartApp()
        Dim refused As New List(Of String)
        Dim tm As Timer = Nothing
        Try
            OpenProject(app, lwc)
            Dim pages As DalriTia.FormToolPages = app.m_FormBarPages
            pages.ListBoxPages.ClearSelected()
            pages.ListBoxPages.SelectedItem = Path.Combine(folder, "page2.pag")
            ' The names have a slash, a question mark, a trailing dot, the .pag extension, and the
            ' name of the existing index page. Each is expected to raise one message box and leave
            ' page2.pag in place.
            For Each bad As String In New String() {"a/b", "a?b", "name.", "other.pag", "index"}
                tm = OnModal(Function(f)
                                 ' Reads the private msgbox_text field of the message box form to
                                 ' record the text that was shown.
                                 refused.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                                 ' Pressing OK answers True, which stops this timer, so a new one
                                 ' is made for each name.
                                 Return Press("OK")(f)
                             End Function)
                Rename(pages, bad)
                tm.Stop()
                Assert.True(File.Exists(Path.Combine(folder, "page2.pag")), bad)
            Next
            ' One refusal per bad name. Index 3 is the one for "other.pag".
            Assert.Equal(5, refused.Count)
            ' A name given with its extension is told the rule: the name goes without ".pag".
            Assert.Contains("without the .pag extension", refused(3))
        Finally
            If tm IsNot Nothing Then tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub PagesSwitchFromTheRibbonAndTheManagePagesDialog()
        Dim lwc As String = ProjectWithTwoPages()
        Dim folder As String = Path.GetDirectoryName(lwc)
        Dim app As TestFormApp = StartApp()
        Dim tm As Timer = Nothing
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, lwc)
            ' Gallery items show page names without ".pag". Selecting one switches the kernel's
            ' current page.
            Dim item As Elegant.Ui.GalleryItem = app.GallerySelectPage.Items.Cast(Of Elegant.Ui.GalleryItem)().First(Function(i) i.Text = "page2")
            app.GallerySelectPage.SelectedItem = item
            Pump()
            Assert.Equal(Path.Combine(folder, "page2.pag"), d.m_kernel.GetCurrentPageFilename())
            tm = OnModal(Function(f)
                             ' Only the manage-pages dialog is handled: it selects the item whose
                             ' Tag path ends in index.pag and presses Open.
                             If Not TypeOf f Is DalriTia.FormPages2 Then Return False
                             Dim p As DalriTia.FormPages2 = CType(f, DalriTia.FormPages2)
                             p.ListPages.Items.Cast(Of ListViewItem)().First(Function(i) CStr(i.Tag).EndsWith("index.pag")).Selected = True
                             p.butOpen.PerformClick()
                             Return True
                         End Function)
            app.ButtonManagePage.PerformClick()
            Pump()
            Assert.Equal(Path.Combine(folder, "index.pag"), d.m_kernel.GetCurrentPageFilename())
        Finally
            If tm IsNot Nothing Then tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>Writes the home page of the project with one image showing picture.</summary>
    Private Shared Sub HomeWithImage(ByVal lwc As String, ByVal picture As String)
        ' One ELEM line with tab-separated fields: name, dll, parent, a 50x50 size, visibility and
        ' the picture's file path.
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(lwc), "index.pag"), "PAGE {" & vbLf & "TT:Home" & vbLf & "SIZE:980,800" & vbLf &
                          "ELEM" & vbTab & "name=Image1" & vbTab & "dll=LMIMG.DLL" & vbTab & "parent=Page" & vbTab & "w=50" & vbTab & "h=50" & vbTab & "visible=1" & vbTab & "file=" & picture & vbLf & "}" & vbLf)
    End Sub

    <Fact>
    Public Sub PageWeightCountsThePageAndThePictureInItsFolder()
        Dim lwc As String = NewProject()
        Dim pics As String = Path.Combine(Path.GetDirectoryName(lwc), "pics")
        Directory.CreateDirectory(pics)
        ' A 5000-byte picture file; New Byte(4999) holds indexes 0 to 4999.
        File.WriteAllBytes(Path.Combine(pics, "x.png"), New Byte(4999) {})
        HomeWithImage(lwc, "pics/x.png")
        Dim total As String = Nothing
        Dim app As TestFormApp = StartApp()
        Dim tm As Timer = OnModal(Function(f)
                                      If Not TypeOf f Is DalriTia.FormDownloadTime Then Return False
                                      total = CType(f, DalriTia.FormDownloadTime).lblTotal.Text
                                      f.Close()
                                      Return True
                                  End Function)
        Try
            OpenProject(app, lwc)
            ' The page is saved first, then the download-time dialog is opened. The timer reads
            ' its total line and closes it.
            app.C1CmdSave.PerformClick()
            app.C1CmdCheckTime.PerformClick()
            ' The web page and its picture, written to the img folder beside it.
            Assert.StartsWith("Total: 2 file(s)", total)
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>
    ''' The engine lists a picture the page names and that is not there in the load log: opening
    ''' the project and going to that page show it; another page shows nothing and the log is gone.
    ''' </summary>
    <Fact>
    Public Sub TheLoadLogListsTheMissingPictureOfTheLoadedPage()
        Dim lwc As String = ProjectWithTwoPages()
        Dim folder As String = Path.GetDirectoryName(lwc)
        ' gone.png does not exist, so loading the home page has to report it as missing.
        HomeWithImage(lwc, "gone.png")
        Dim shown As New List(Of String)
        Dim tm As Timer = OnModal(Function(f)
                                      If Not TypeOf f Is DalriTia.FormLoadLog Then Return False
                                      shown.Add(String.Join("|", CType(f, DalriTia.FormLoadLog).ListMissing.Items.Cast(Of String)()))
                                      f.Close()
                                      ' Answering False keeps the timer running, so every load log
                                      ' shown is recorded, not only the first.
                                      Return False
                                  End Function)
        Dim app As TestFormApp = StartApp()
        Try
            OpenProject(app, lwc)
            ' Opening the project shows one log, listing the full path of the missing picture.
            Assert.Equal({Path.Combine(folder, "gone.png")}, shown)
            Dim pages As DalriTia.FormToolPages = app.m_FormBarPages
            For Each page As String In {"page2.pag", "index.pag"}
                pages.ListBoxPages.ClearSelected()
                pages.ListBoxPages.SelectedItem = Path.Combine(folder, page)
                ClickOn(pages.butGotoPage)
                ' page2 names no picture, so after going to it no WC7LOAD.LOG is left in the
                ' folder.
                If page = "page2.pag" Then Assert.False(File.Exists(Path.Combine(folder, "WC7LOAD.LOG")))
            Next
            ' Going back to index.pag shows the log a second time.
            Assert.Equal(2, shown.Count)
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub ReloadTakesThePageBackFromItsFile()
        Dim app As TestFormApp = StartApp()
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, NewProject())
            Dim a As String = AddText(d)
            app.ribHomeReload.PerformClick()
            ' Reload reads the page back from its file, so the unsaved element is gone and Obj
            ' finds nothing.
            Assert.Null(Obj(d, a))
        Finally
            CloseApp(app)
        End Try
    End Sub
#End Region

#Region "View"
    <Fact>
    Public Sub GridIsDrawnInItsColourAndSize()
        Dim lwc As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, lwc)
            app.ribHomeGridWidth.Text = "17"
            ' The TextChanged handlers are called directly after each Text change, so the new size
            ' reaches the preferences.
            CallPrivate(app, "ribHomeGridWidth_TextChanged")
            app.ribHomeGridHeight.Text = "13"
            CallPrivate(app, "ribHomeGridHeight_TextChanged")
            app.ribHomeGridActive.Pressed = True
            app.ribHomeGridVisible.Pressed = False
            ' Visible is switched off and back on, so the pressed-state change is applied even if
            ' it was already on.
            app.ribHomeGridVisible.Pressed = True
            Pump()
            Assert.Equal(17, Pref(app).GridW)
            Assert.Equal(13, Pref(app).GridH)
            Assert.NotEqual(0, Pref(app).GridActive)
            Dim c As Color = Color.FromArgb(Pref(app).GridColorR, Pref(app).GridColorG, Pref(app).GridColorB)
            Using bmp As New Bitmap(d.panelPlay.Width, d.panelPlay.Height)
                d.panelPlay.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                Dim n As Integer = 0
                For x As Integer = 0 To bmp.Width - 1
                    ' Every column of every seventh row is checked for a pixel exactly in the grid
                    ' colour; at least one must match.
                    For y As Integer = 0 To bmp.Height - 1 Step 7
                        If bmp.GetPixel(x, y).ToArgb() = c.ToArgb() Then n += 1
                    Next
                Next
                Assert.True(n > 0)
            End Using
            app.ribHomeGridVisible.Pressed = False
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub PanelsLayoutIsSavedAndRestoredAndTheViewCommandsWork()
        Dim lwc As String = NewProject()
        ' The menu layout's folder joined with "\": under Mono, one folder of that whole name in the home.
        Dim stray As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DALSATIX\" & Path.GetFileName(Application.ExecutablePath) & "\"
        ' Directory.Delete without recursion removes only an empty folder.
        If Directory.Exists(stray) Then Directory.Delete(stray)
        Dim app As TestFormApp = StartApp()
        Try
            Assert.True(app.Visible)
            OpenProject(app, lwc)
            app.ribToolsToggleNavbar.Pressed = False
            ' The navbar toggle shows and hides Panel3 straight away.
            Assert.False(app.Panel3.Visible)
            app.ribToolsToggleNavbar.Pressed = True
            Assert.True(app.Panel3.Visible)
            app.ribFormApp.Minimized = True
            ' Minimizing the ribbon stores AutoHideRibbon as "True" in the preferences.
            Assert.Equal("True", Pref(app).GetSetting("AutoHideRibbon", "False"))
            app.ribFormApp.Minimized = False
            app.C1CmdTileHorz.PerformClick()
            app.C1CmdCascade.PerformClick()
            app.ribHomeRefresh.PerformClick()
            app.ribHomeResetToolbars.PerformClick()
            Assert.True(app.m_ctpages.Visible)
            ' The blocks panel is hidden before closing. The second start below shows that the
            ' saved MAGIC.XML layout brings it back hidden, and that Reset toolbars shows it
            ' again.
            app.m_manager.HideContent(app.m_cblocs)
        Finally
            CloseApp(app)
        End Try
        ' The layout's path built with Path.Combine, compared with the stray folder that the
        ' "\"-joined path would make.
        Dim layout As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DALSATIX", Path.GetFileName(Application.ExecutablePath), "MAGIC.XML")
        Assert.True(File.Exists(layout))
        Assert.False(Directory.Exists(stray))
        app = StartApp()
        Try
            Assert.False(app.m_cblocs.Visible)
            app.ribHomeResetToolbars.PerformClick()
            Assert.True(app.m_cblocs.Visible)
        Finally
            CloseApp(app)
        End Try
    End Sub
#End Region

#Region "Elements and blocks"
    <Fact>
    Public Sub ElementsPanelFollowsThePageBothWays()
        Dim lwc As String = NewProject()
        Dim app As TestFormApp = StartApp()
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, lwc)
            Dim a As String = AddText(d), b As String = AddText(d)
            Dim tree As DalriTia.UCObjectTreeUserControl = app.m_FormBarListElements.UcObjectTree1
            Assert.NotNull(tree.ElementTreeView.GetNodeByName(a))
            Assert.NotNull(tree.ElementTreeView.GetNodeByName(b))
            ' Page to panel, then panel to page.
            d.m_kernel.SetListNameSelect(New String() {a})
            Pump()
            Assert.Equal(a, tree.ElementTreeView.SelectedNodes.Single().Name)
            ' A click: the multi-select list takes the node, then the tree selects it.
            tree.ElementTreeView.SelectedNodes = New List(Of TreeNode) From {tree.ElementTreeView.GetNodeByName(b)}
            tree.ElementTreeView.SelectedNode = tree.ElementTreeView.GetNodeByName(b)
            Pump()
            Dim sel() As String = Nothing
            d.m_kernel.GetListNameSelect(sel)
            ' After the click, the kernel's selection is exactly b.
            Assert.Equal(New String() {b}, sel)
            ' Ctrl+click adds a node, and takes a selected one out (Ctrl held down with xdotool).
            Cursor.Position = tree.ElementTreeView.PointToScreen(New Point(5, 5))
            ' Ctrl is held down on the X display itself, so the tree sees a real modifier key
            ' during the clicks.
            Process.Start("xdotool", "keydown ctrl").WaitForExit()
            Try
                Pump()
                ' Element a is clicked twice: the first Ctrl+click adds it to the selection and
                ' the second takes it out, leaving b alone.
                For Each n As String In {a, a}
                    CallPrivate(tree.ElementTreeView, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(tree.ElementTreeView.GetNodeByName(n), MouseButtons.Left, 1, 5, 5))
                Next
            Finally
                ' The key is released in Finally, so Ctrl is never left held down after a failure.
                Process.Start("xdotool", "keyup ctrl").WaitForExit()
                Pump()
            End Try
            Assert.Equal(b, tree.ElementTreeView.SelectedNodes.Single().Name)
            ' A plain click selects the node alone and highlights it; the selection read and set
            ' back stays.
            CallPrivate(tree.ElementTreeView, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(tree.ElementTreeView.GetNodeByName(b), MouseButtons.Left, 1, 5, 5))
            Assert.Equal(SystemColors.Highlight, tree.ElementTreeView.GetNodeByName(b).BackColor)
            ' Setting the selection to itself must not change it.
            tree.ElementTreeView.SelectedNodes = tree.ElementTreeView.SelectedNodes
            Assert.Equal(b, tree.ElementTreeView.SelectedNodes.Single().Name)
            ' Hide, lock, move up, find.
            Dim elem As LMHypKernelWrp10.CLMObject = Nothing
            d.m_kernel.GetObjectFromName(b, elem)
            ' Each toggle is pressed twice: once to check the element's flag, once to put it back.
            ClickOn(tree.VisibleButton)
            Assert.False(elem.IsEditVisible)
            ClickOn(tree.VisibleButton)
            ClickOn(tree.LockButton)
            Assert.True(elem.IsLock)
            ClickOn(tree.LockButton)
            Dim names() As String = Nothing
            ' b is selected so Up moves it. Its index in the kernel's object list then drops by
            ' one.
            d.m_kernel.SetListNameSelect(New String() {b})
            d.m_kernel.GetListObjectName(names)
            Dim before As Integer = Array.IndexOf(names, b)
            ClickOn(tree.butUp)
            d.m_kernel.GetListObjectName(names)
            Assert.Equal(before - 1, Array.IndexOf(names, b))
            ' The tree shows the page's new order.
            Assert.Equal(names.Skip(1), tree.ElementTreeView.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Name))
            tree.txtFind.Text = a
            ' Typing in the find box stores the found element's name in the private m_foundNode
            ' field.
            Assert.Equal(a, CStr(GetType(DalriTia.UCObjectTreeUserControl).GetField("m_foundNode", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(tree)))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub BlocksAreSavedInsertedDroppedRenamedAndDeleted()
        Dim lwc As String = NewProject()
        Dim blocs As String = Path.Combine(Path.GetDirectoryName(lwc), "Blocs")
        Dim app As TestFormApp = StartApp()
        Try
            Dim d As DalriTia.FormDocument = OpenProject(app, lwc)
            Dim ub As DalriTia.UserBlocs = CType(app.m_cblocs.Control, DalriTia.FormBlocs).UserBlocs1
            app.m_manager.ShowContent(app.m_cblocs)
            ' The theme list holds the library shipped beside the exe, and a theme lists its blocks.
            ub.ComboListTheme.SelectedIndex = ub.ComboListTheme.Items.IndexOf("Basic blocks")
            Pump()
            Assert.Equal("Title", ub.ListViewLibrary.Items(0).Text)
            ub.TabControl1.SelectedTab = ub.TabCustom
            Pump()
            ' A new text element is selected so that Add custom saves it as a block, creating
            ' Blocs/Block1/meta.txt in the project folder.
            d.m_kernel.SetListNameSelect(New String() {AddText(d)})
            ClickOn(ub.ButAddCustom)
            Dim block As String = Path.Combine(blocs, "Block1")
            Assert.True(File.Exists(Path.Combine(block, "meta.txt")))
            Assert.Equal(1, ub.ListViewCustom.Items.Count)
            Dim names() As String = Nothing
            d.m_kernel.GetListObjectName(names)
            Dim n As Integer = names.Length
            ' Inserting the custom block from the list adds one element to the page.
            ClickOn(ub.ButAddToPageFromCustom)
            d.m_kernel.GetListObjectName(names)
            Assert.Equal(n + 1, names.Length)
            ' The block dropped on the page, as the list's drag hands it over.
            Dim pt As Point = d.panelPlay.PointToScreen(New Point(100, 120))
            ' The drag data is "REPOSITORY:" followed by the block's folder, dropped at panel
            ' point (100,120) in screen coordinates. The drop adds one more element.
            Dim data As New DataObject(DataFormats.UnicodeText, "REPOSITORY:" & block)
            CallPrivate(d, "panelPlay_DragDrop", d.panelPlay, New DragEventArgs(data, 0, pt.X, pt.Y, DragDropEffects.Copy, DragDropEffects.Copy))
            d.m_kernel.GetListObjectName(names)
            Assert.Equal(n + 2, names.Length)
            ' Editing the first item's label to "Header" renames the block's folder to
            ' Blocs/Header.
            CallPrivate(ub, "ListViewCustom_AfterLabelEdit", ub.ListViewCustom, New LabelEditEventArgs(0, "Header"))
            Assert.True(Directory.Exists(Path.Combine(blocs, "Header")))
            ub.ListViewCustom.Items(0).Selected = True
            ' Deleting the selected block removes its folder and its list item.
            ClickOn(ub.ButDelCustom)
            Assert.False(Directory.Exists(Path.Combine(blocs, "Header")))
            Assert.Equal(0, ub.ListViewCustom.Items.Count)
        Finally
            CloseApp(app)
        End Try
    End Sub
#End Region

End Class
