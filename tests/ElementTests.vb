' Jobs on the pages and elements of an open project, run from the main window: new and copied
' pages, the palette, an insert command, selection, clipboard, undo, arranging,
' groups, links, properties, text formatting and the colour palette.
Imports System.Linq
Imports LMHypKernelWrp10

Public Class ElementTests

    ' ---- helpers ----

    ''' <summary>Opens a copy of the template project; answers its document once it is active.</summary>
    Private Shared Function OpenDoc(ByVal app As TestFormApp) As DalriTia.FormDocument
        ' OpenProject opens a fresh copy of the template project. The loop then waits up to 50
        ' rounds of Pump(2) for its window to become the active MDI child. If no window appears in
        ' time, the CType gives Nothing and the calling test fails on first use of the document.
        OpenProject(app, NewProject())
        For i As Integer = 1 To 50
            If app.ActiveMdiChild IsNot Nothing Then Exit For
            Pump(2)
        Next
        Return CType(app.ActiveMdiChild, DalriTia.FormDocument)
    End Function

    ''' <summary>The idle refresh of the ribbon (Application.Idle does not come under DoEvents).</summary>
    Private Shared Sub Idle(ByVal app As TestFormApp)
        ' Pump handles the queued messages first, so UpdateMenu reads the selection and clipboard
        ' as they stand after the last command. Tests call this between a change (a copy, an
        ' insert, a new selection) and the ribbon command that depends on it.
        Pump()
        app.UpdateMenu()
    End Sub

    ''' <summary>
    ''' GetListNameSelect fills the array by reference with the names of the selected elements. When
    ''' the kernel leaves it unset, an empty array is returned instead, so tests can compare lengths
    ''' and contents without a null check.
    ''' </summary>
    Private Shared Function Selected(ByVal doc As DalriTia.FormDocument) As String()
        Dim l() As String = Nothing
        doc.m_kernel.GetListNameSelect(l)
        Return If(l, New String() {})
    End Function

    ''' <summary>Right-clicks inside the element with the mouse over it, as the user does.</summary>
    Private Shared Sub RightClickOn(ByVal doc As DalriTia.FormDocument, ByVal o As CLMObject)
        ' The point lies 5 pixels inside the element's top-left corner, in panelPlay coordinates.
        ' The screen cursor is moved to the same spot, so code that reads Cursor.Position sees the
        ' same point as the event arguments.
        Dim p As New Drawing.Point(o.XRelativeToPage + 5, o.YRelativeToPage + 5)
        Cursor.Position = doc.panelPlay.PointToScreen(p)
        ' The protected OnMouseDown is called by reflection with the right button. Pump then lets
        ' the context menu that the press builds be processed.
        CallPrivate(doc.panelPlay, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, p.X, p.Y, 0))
        Pump()
    End Sub

    Private Shared Function InPanel(ByVal app As TestFormApp, ByVal name As String) As Boolean
        ' An element counts as shown in the elements panel when the element tree has a node with
        ' its name, at any depth the lookup covers.
        Return app.m_FormBarListElements.UcObjectTree1.ElementTreeView.GetNodeByName(name) IsNot Nothing
    End Function

    ''' <summary>
    ''' Answers each modal dialog from a timer: an input box gets the next text of the list and OK,
    ''' any other dialog is closed; each dialog's type name and text are recorded.
    ''' </summary>
    Private Class Answerer
        ''' <summary>
        ''' Each entry reads "TypeName:Caption:texts of all child controls".
        ''' ManagePaletteOpensThePalettesDialog matches the type prefix, and the refused-name test
        ''' counts the entries.
        ''' </summary>
        Public ReadOnly Seen As New List(Of String)
        ''' <summary>
        ''' Inputs are used in order, one per input dialog. Once the queue is empty, later input
        ''' boxes are cancelled like any other dialog.
        ''' </summary>
        Private ReadOnly m_inputs As Queue(Of String)
        ''' <summary>
        ''' This is a Windows Forms timer, so Tick runs on the UI thread. It also fires while a
        ''' modal dialog runs its own message loop, which lets it answer dialogs opened by a
        ''' synchronous PerformClick.
        ''' </summary>
        Private ReadOnly m_timer As New Timer With {.Interval = 150}

        Public Sub New(ParamArray inputs() As String)
            m_inputs = New Queue(Of String)(inputs)
            AddHandler m_timer.Tick, AddressOf Tick
            m_timer.Start()
        End Sub

        ''' <summary>
        ''' Each tick handles at most one dialog, the first visible modal form found. Exit For also
        ''' ends the enumeration of OpenForms right after Close may have changed that collection.
        ''' </summary>
        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
            For Each f As Form In Application.OpenForms
                If Not (f.Modal AndAlso f.Visible) Then Continue For
                Seen.Add(f.GetType().Name & ":" & f.Text & ":" & TextOf(f))
                Dim box As TextBox = FindBox(f)
                ' A dialog is answered with text only when it has a text box, an input is left and
                ' its AcceptButton is a Button. Any other dialog, such as a refusal message or the
                ' palettes dialog, falls to the Cancel branch.
                If box IsNot Nothing AndAlso m_inputs.Count > 0 AndAlso TypeOf f.AcceptButton Is Button Then
                    box.Text = m_inputs.Dequeue()
                    CType(f.AcceptButton, Button).PerformClick()
                Else
                    ' Setting DialogResult ends ShowDialog with Cancel, and Close removes the form
                    ' as well.
                    f.DialogResult = DialogResult.Cancel
                    f.Close()
                End If
                Exit For
            Next
        End Sub

        ''' <summary>
        ''' Searches depth-first in Controls order and returns the first TextBox met, so a dialog
        ''' with several boxes gets its input in the first one.
        ''' </summary>
        Private Shared Function FindBox(ByVal c As Control) As TextBox
            For Each ch As Control In c.Controls
                If TypeOf ch Is TextBox Then Return CType(ch, TextBox)
                Dim b As TextBox = FindBox(ch)
                If b IsNot Nothing Then Return b
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Joins the texts of every descendant depth-first, each followed by a space, so a dialog's
        ''' message can be found inside its Seen entry.
        ''' </summary>
        Private Shared Function TextOf(ByVal c As Control) As String
            Dim s As String = ""
            For Each ch As Control In c.Controls
                s &= ch.Text & " " & TextOf(ch)
            Next
            Return s
        End Function

        ''' <summary>
        ''' Each test calls this in its Finally block before CloseApp, so the timer stops answering
        ''' forms once the test is over.
        ''' </summary>
        Public Sub [Stop]()
            m_timer.Stop()
        End Sub
    End Class

    ' ---- palette, C1 commands and gallery ----

    <Fact>
    Public Sub EachPaletteItemInsertsItsElementOnThePageInThePanelAndInTheSavedPage()
        Dim app As TestFormApp = StartApp()
        ' With no inputs, every modal dialog that an insert opens is cancelled instead of blocking
        ' the test.
        Dim ans As New Answerer()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            ' Maps each palette control to the library its element must use. Several controls
            ' share a library: both button items, both form items, and the Facebook and Twitter
            ' items, which both give LMSOCIAL.
            Dim items As New Dictionary(Of Control, String) From {
                {app.ribObjText, "LMTXT"}, {app.ribObjImage, "LMIMG"}, {app.ribObjButton, "LMBUTTON"},
                {app.ribObjButtonOld, "LMBUTTON"}, {app.ribObjMenu, "LMMENU"}, {app.ribObjMenuDeprecated, "LMMENUSYSTEM"},
                {app.ribObjBox, "LMBOX"}, {app.ribObjPanel, "LMPANEL"}, {app.ribObjGallery, "LMGALERIE"},
                {app.ribObjBlog, "LMRSS"}, {app.ribObjWeb, "LMWEB"}, {app.ribObjForm, "LMFORM"},
                {app.ribObjFormDeprecated, "LMFORM"}, {app.ribObjGoogleTranslate, "LMGOOGLETRANSLATE"},
                {app.ribObjFacebook, "LMSOCIAL"}, {app.ribObjTwitter, "LMSOCIAL"}, {app.ribObjLabel, "LMLABEL"},
                {app.ribObjDiaporama, "LMDIAPORAMA"}, {app.ribObjYoutube, "LMYOUTUBE"}, {app.ribObjCloudElement, "LMCLOUD"}}
            Dim added As New List(Of String)
            For Each kv In items
                ' A Nothing name fails the test with the control's name as its message.
                Dim name As String = Press(app, kv.Key)
                Assert.True(name IsNot Nothing, kv.Key.Name)
                ' The element's dllname must be the mapped value plus ".DLL"; for example, the
                ' text item gives LMTXT.DLL.
                Assert.Equal(kv.Value & ".DLL", Obj(doc, name).dllname)
                Assert.True(InPanel(app, name), name)
                added.Add(name)
            Next
            ' The mobile edition's items are disabled here: they are reached as the gallery does.
            For Each kv In New Dictionary(Of Control, String) From {{app.ribObjHeader, "LMHEADER"}, {app.ribObjFooter, "LMFOOTER"}, {app.ribObjNavBar, "LMNAVBAR"}, {app.ribObjListView, "LMLISTVIEW"}}
                Dim before As List(Of String) = Names(doc)
                CallPrivate(kv.Key, "OnClick", New Object() {Nothing})
                Dim name As String = Names(doc).Except(before).Single()
                Assert.Equal(kv.Value & ".DLL", Obj(doc, name).dllname)
                added.Add(name)
            Next
            ' Save writes the current page to its file, and each inserted name must appear in that
            ' file's text.
            app.C1CmdSave.PerformClick()
            Dim saved As String = File.ReadAllText(doc.m_kernel.GetCurrentPageFilename())
            For Each name As String In added
                Assert.Contains(name, saved)
            Next
        Finally
            ans.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub APaletteClickCountsOnlyAfterAPressOnTheItem()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            ' The palette fills the left strip and its items show there.
            Assert.Equal(app.Panel3.ClientSize, app.ribNavBarObjets.Size)
            Assert.True(app.Panel3.RectangleToScreen(app.Panel3.ClientRectangle).Contains(app.ribObjText.RectangleToScreen(app.ribObjText.ClientRectangle)))
            Dim n As Integer = Names(doc).Count
            ' A bare PerformClick, with no mouse press before it, adds no element.
            app.ribObjText.PerformClick()
            Assert.Equal(n, Names(doc).Count)
            ' After one left mouse-down on the item, two clicks add only one element (n + 1), so
            ' one press allows one insert.
            CallPrivate(app.ribObjText, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            app.ribObjText.PerformClick()
            app.ribObjText.PerformClick()
            Assert.Equal(n + 1, Names(doc).Count)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub AnInsertCommandAndAGalleryItemAddTheirElements()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim before As List(Of String) = Names(doc)
            ' The document's own Button command inserts exactly one button element, which also
            ' shows in the tree.
            doc.C1CmdButton.PerformClick()
            Dim name As String = Names(doc).Except(before).Single()
            Assert.Equal("LMBUTTON.DLL", Obj(doc, name).dllname)
            Assert.True(InPanel(app, name))
            before = Names(doc)
            ' Each gallery item carries its palette control as Data. Only the item whose Data is
            ' ribObjBox is clicked, through the private ClickItem.
            For Each item As Elegant.Ui.GalleryItem In app.GalleryElements.Items
                If item.Data Is app.ribObjBox Then CallPrivate(app.GalleryElements, "ClickItem", item)
            Next
            ' Pump(100) gives the insert time to finish before the new name is looked up.
            Pump(100)
            Assert.Equal("LMBOX.DLL", Obj(doc, Names(doc).Except(before).Single()).dllname)
            ' The library galleries are filled at start from the libraries beside the exe.
            For Each kv In New Dictionary(Of Elegant.Ui.Gallery, String) From {
                    {app.GalleryImages, "LMIMG"}, {app.GalleryFlashs, "LMFLASH"},
                    {CallPrivate(app, "get_GalleryVideos"), "LMFLV"}, {app.GallerySounds, "LMSND"}}
                before = Names(doc)
                ' The first item of each library gallery is clicked, and the loop pumps messages
                ' for up to 5 seconds until the element count changes.
                CallPrivate(kv.Key, "ClickItem", kv.Key.Items(0))
                Dim t0 As Date = Now
                While Names(doc).Count = before.Count AndAlso (Now - t0).TotalSeconds < 5
                    Pump(1)
                End While
                ' A library item inserts an element of that gallery's library; for example, the
                ' images gallery gives LMIMG.DLL.
                Assert.Equal(kv.Value & ".DLL", Obj(doc, Names(doc).Except(before).Single()).dllname)
            Next
        Finally
            CloseApp(app)
        End Try
    End Sub

    ' ---- pages ----

    <Fact>
    Public Sub EachNewPageEntryMakesAPageAndShowsIt()
        Dim app As TestFormApp = StartApp()
        ' Five names, given in the same order as the five entries below.
        Dim ans As New Answerer("p1", "p2", "p3", "p4", "p5")
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim folder As String = Path.GetDirectoryName(doc.m_project.Filename)
            ' The five ways to make a new page: the new-page button, the new-page command, the
            ' file menu entry, the pages bar button and the palette's page item.
            Dim entries As New List(Of Action) From {
                Sub() app.ButtonNewPage.PerformClick(), Sub() app.C1CmdNewPage.PerformClick(),
                Sub() app.ribFileNewPage2.PerformClick(), Sub() CallPrivate(app.m_FormBarPages.butNewPage, "OnClick", EventArgs.Empty),
                Sub() CallPrivate(app.ribObjPage, "OnClick", EventArgs.Empty)}
            For i As Integer = 1 To entries.Count
                entries(i - 1)()
                Pump()
                ' Entry i is answered with "p" & i, so it must make p{i}.pag in the project
                ' folder; for example, the third entry makes p3.pag. Seen is joined into the
                ' message to show which dialogs appeared.
                Dim page As String = Path.Combine(folder, "p" & i & ".pag")
                Assert.True(File.Exists(page), page & " " & String.Join("|", ans.Seen))
                ' Each new page becomes the current page and appears in the pages list.
                Assert.Equal(page, doc.m_kernel.GetCurrentPageFilename())
                Assert.Contains(page, app.m_FormBarPages.ListBoxPages.Items.Cast(Of String)())
            Next
        Finally
            ans.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub ANewPageNameWithBadCharactersAnExtensionOrTakenIsRefused()
        Dim app As TestFormApp = StartApp()
        ' Three names, each meant to be refused: one with a slash, one with a .pag extension and
        ' "index".
        Dim ans As New Answerer("a/b", "x.pag", "index")
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim folder As String = Path.GetDirectoryName(doc.m_project.Filename)
            Dim current As String = doc.m_kernel.GetCurrentPageFilename()
            ' The page files are recorded beforehand, to prove that no refused name creates a
            ' file.
            Dim files() As String = Directory.GetFiles(folder, "*.pag")
            For i As Integer = 1 To 3
                app.ButtonNewPage.PerformClick()
                Pump()
            Next
            ' Each name: the input box, then the refusal.
            Assert.Equal(6, ans.Seen.Count)
            Assert.Equal(files, Directory.GetFiles(folder, "*.pag"))
            Assert.Equal(current, doc.m_kernel.GetCurrentPageFilename())
        Finally
            ans.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub CopyPageCopiesTheSelectedPageUnderAFreeNameAndShowsIt()
        Dim app As TestFormApp = StartApp()
        Dim tm As Timer = Nothing
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim index As String = doc.m_kernel.GetCurrentPageFilename()
            Dim about As String = Path.Combine(Path.GetDirectoryName(index), "about.pag")
            ' Writes a minimal page file with the title About, then reloads the list so about.pag
            ' appears in it.
            File.WriteAllText(about, "PAGE {" & vbLf & "TT:About" & vbLf & "}" & vbLf)
            app.m_FormBarPages.LoadPagesList()
            ' The open page is changed: Copy saves it first (Yes), which reloads the list.
            doc.m_kernel.AddObjectNoDlgDim0("LMTXT")
            Dim pages As ListBox = app.m_FormBarPages.ListBoxPages
            ' The selection is cleared first so that only about.pag is selected and copied.
            pages.ClearSelected()
            pages.SelectedIndex = pages.Items.IndexOf(about)
            ' AnswerMessages answers message boxes with Yes; its timer is stopped in Finally.
            tm = AnswerMessages(DialogResult.Yes)
            CallPrivate(app.m_FormBarPages.butCopyPage, "OnClick", EventArgs.Empty)
            Pump()
            ' No copy of about.pag exists yet, so the free name is the first one, about_copy1.pag.
            Dim copy As String = Path.Combine(Path.GetDirectoryName(index), "about_copy1.pag")
            ' The copy matches its source byte for byte, and the open page was saved with its
            ' LMTXT element because of the Yes answer.
            Assert.Equal(File.ReadAllText(about), File.ReadAllText(copy))
            Assert.Contains("LMTXT", File.ReadAllText(index))
            Assert.Equal(copy, doc.m_kernel.GetCurrentPageFilename())
            Assert.Contains(copy, pages.Items.Cast(Of String)())
        Finally
            If tm IsNot Nothing Then tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    ' ---- selection, clipboard, undo ----

    <Fact>
    Public Sub SelectResizeAndSelectAll()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim a As String = Press(app, app.ribObjText), b As String = Press(app, app.ribObjBox)
            Dim o As CLMObject = Obj(doc, a)
            ' The selection is cleared first, so the click 2 pixels inside the element must select
            ' it alone.
            doc.m_kernel.UnSelectAll()
            CallPrivate(doc.panelPlay, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, o.XRelativeToPage + 2, o.YRelativeToPage + 2, 0))
            CallPrivate(doc.panelPlay, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, o.XRelativeToPage + 2, o.YRelativeToPage + 2, 0))
            Assert.Equal(New String() {a}, Selected(doc))
            ' A drag of its bottom-right corner (under the box) by (+50,+30) resizes it (grid snap aside),
            ' and the panels hear of it as of a move.
            Dim moved As Boolean = False
            AddHandler doc.m_kernel.ElementMoved, Sub(z) moved = True
            ' The bottom-right corner in page coordinates is the element's position plus its width
            ' and height.
            Dim corner As New Point(o.XRelativeToPage + o.w, o.YRelativeToPage + o.h)
            CallPrivate(doc.panelPlay, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, corner.X, corner.Y, 0))
            CallPrivate(doc.panelPlay, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, corner.X + 50, corner.Y + 30, 0))
            CallPrivate(doc.panelPlay, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, corner.X + 50, corner.Y + 30, 0))
            Assert.Equal(New String() {a}, Selected(doc))
            ' The ranges leave room for grid snapping of the new width and height.
            Assert.InRange(o.w, 240, 260)
            Assert.InRange(o.h, 80, 100)
            Assert.True(moved)
            ' Select All must select every element on the page.
            app.ribHomeSelectAll.PerformClick()
            Assert.Equal(Names(doc).Count, Selected(doc).Length)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub ARightClickOnThePageListsTheElementsUnderTheMouseAlsoWithAnEmptyClipboard()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim a As String = Press(app, app.ribObjBox)
            Dim o As CLMObject = Obj(doc, a)
            ' An empty clipboard must not stop the context menu from listing the element.
            Clipboard.Clear()
            RightClickOn(doc, o)
            ' Some menu command's text ends with a space and then the element's name.
            Assert.Contains(doc.C1ContextMenuDoc.CommandLinks, Function(l) l.Command.Text.EndsWith(" " & a))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub CutCopyPasteAndDeleteElements()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim a As String = Press(app, app.ribObjText)
            Dim n As Integer = Names(doc).Count
            ' Copy then Paste adds one element, Cut removes the selection, and Paste puts it back,
            ' so the count goes n+1, n, n+1.
            app.ribHomeCopy.PerformClick()
            Idle(app)
            app.ribHomePaste.PerformClick()
            Assert.Equal(n + 1, Names(doc).Count)
            app.ribHomeCut.PerformClick()
            Assert.Equal(n, Names(doc).Count)
            Idle(app)
            app.ribHomePaste.PerformClick()
            Assert.Equal(n + 1, Names(doc).Count)
            ' The play panel gets focus so that the ribbon's Delete acts on the page's elements.
            doc.panelPlay.Focus()
            Pump()
            app.ribHomeDelete.PerformClick()
            Assert.Equal(n, Names(doc).Count)
            ' The document's Delete with nothing selected deletes nothing.
            doc.C1CmdDelete.PerformClick()
            Assert.Equal(n, Names(doc).Count)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub CopyAndPasteInsideAFocusedTextStayInTheText()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim o As CLMObject = Obj(doc, Press(app, app.ribObjText))
            Dim n As Integer = Names(doc).Count
            ' The double-click puts the text element into place-edit, which must create exactly
            ' one TextBox inside panelPlay.
            CallPrivate(doc.panelPlay, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, o.XRelativeToPage + 5, o.YRelativeToPage + 5, 0))
            Dim box As TextBox = doc.panelPlay.Controls.OfType(Of TextBox)().Single()
            box.Text = "abc"
            box.SelectAll()
            app.ribHomeCopy.PerformClick()
            Idle(app)
            ' The caret goes to index 3, the end of "abc", so Paste appends and gives "abcabc"
            ' while the element count stays n.
            box.Select(3, 0)
            app.ribHomePaste.PerformClick()
            Assert.Equal("abcabc", box.Text)
            Assert.Equal(n, Names(doc).Count)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub PasteWithNothingOnTheClipboardAddsNothing()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Press(app, app.ribObjBox)
            ' The clipboard is cleared after the insert, and Idle refreshes the ribbon before
            ' Paste is tried.
            Clipboard.Clear()
            Idle(app)
            Dim n As Integer = Names(doc).Count
            app.ribHomePaste.PerformClick()
            Assert.Equal(n, Names(doc).Count)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub UndoTakesBackTheLastInsert()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim n As Integer = Names(doc).Count
            Dim a As String = Press(app, app.ribObjText)
            ' Idle lets the ribbon see the undo step before Undo is clicked.
            Idle(app)
            app.ribHomeUndo.PerformClick()
            Assert.Equal(n, Names(doc).Count)
            Assert.DoesNotContain(a, Names(doc))
        Finally
            CloseApp(app)
        End Try
    End Sub

    ' ---- arranging, groups, links, properties ----

    <Fact>
    Public Sub AlignSizeEnlargeAndOrderTheSelection()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim a As CLMObject = Obj(doc, Press(app, app.ribObjText)), b As CLMObject = Obj(doc, Press(app, app.ribObjBox))
            ' The two elements are placed apart so that aligning changes something: after Align
            ' Left, b.x equals a.x.
            a.x = 40 : a.y = 30 : b.x = 200 : b.y = 150
            doc.m_kernel.SetListNameSelect(New String() {a.objectname, b.objectname})
            app.ribSelectAlignLeft.PerformClick()
            Assert.Equal(a.x, b.x)
            app.ribSelectSameSizeBoth.PerformClick()
            Assert.Equal(a.w, b.w)
            Assert.Equal(a.h, b.h)
            Dim h As Integer = a.h
            app.ribSelectEnlargeBottom.PerformClick()
            ' Or evaluates both sides, and the test passes if either height changed.
            Assert.True(a.h <> h Or b.h <> h)
            ' With only a selected, Bring to Front must make it the last name in Names, so Names
            ' lists the front element last.
            doc.m_kernel.SetListNameSelect(New String() {a.objectname})
            app.ribSelectBringToFront.PerformClick()
            Assert.Equal(a.objectname, Names(doc).Last())
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub GroupAndPutInANewPanel()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim a As String = Press(app, app.ribObjText), b As String = Press(app, app.ribObjBox)
            doc.m_kernel.SetListNameSelect(New String() {a, b})
            ' A new group gives both elements the same non-empty groupName.
            app.ribSelectAddToNewGroup.PerformClick()
            Assert.NotEqual("", Obj(doc, a).groupName)
            Assert.Equal(Obj(doc, a).groupName, Obj(doc, b).groupName)
            doc.m_kernel.SetListNameSelect(New String() {b})
            Idle(app)
            ' Removing b from the group empties its groupName and puts its node directly under the
            ' tree's first root node.
            app.ribSelectRemoveFromGroup.PerformClick()
            Assert.Equal("", Obj(doc, b).groupName)
            Assert.Contains(b, app.m_FormBarListElements.UcObjectTree1.ElementTreeView.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(node) node.Name))
            doc.m_kernel.SetListNameSelect(New String() {a})
            ' Putting a alone into a new panel makes an LMPANEL element its parent.
            app.ribSelectAddToNewPanel.PerformClick()
            Assert.Equal("LMPANEL.DLL", Obj(doc, a).GetParentObject().dllname)

            ' The split buttons' bodies: Add to Group makes no group, Add to Parent puts the text
            ' into the box around it and makes no panel.
            Dim box As CLMObject = Obj(doc, Press(app, app.ribObjBox)), t As CLMObject = Obj(doc, Press(app, app.ribObjText))
            ' The text starts 20 pixels inside the box's top-left corner and is 100 wide. The
            ' box's size is left at what the insert gave it.
            box.x = 300 : box.y = 300 : t.x = 320 : t.y = 320 : t.w = 100
            doc.m_kernel.SetListNameSelect(New String() {t.objectname})
            Idle(app)
            Dim n As Integer = Names(doc).Count
            ' Both clicks go to the split buttons' main parts: the count stays at n, and the
            ' text's parent becomes the box.
            app.ribSelectAddToGroup.PerformClick()
            app.ribSelectAddToParent.PerformClick()
            Assert.Equal(n, Names(doc).Count)
            Assert.Equal(box.objectname, t.GetParentObject().objectname)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub TheLinkCommandSetsTheSelectedElementsLink()
        Dim app As TestFormApp = StartApp()
        ' The link dialog's input box is answered with page2.pag.
        Dim ans As New Answerer("page2.pag")
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim o As CLMObject = Obj(doc, Press(app, app.ribObjButton))
            Idle(app)
            ' The link command is enabled once the inserted button is selected and the ribbon has
            ' been refreshed.
            Assert.True(app.ribHomeLink.Enabled)
            app.ribHomeLink.PerformClick()
            ' Saving writes the link into the page file, where its target name must appear.
            Dim page As String = SaveAndGet(app, doc)
            Assert.Contains("page2.pag", File.ReadAllText(page))
            ' A right-click on the linked element offers to follow its link, which opens the page.
            File.Copy(page, Path.Combine(Path.GetDirectoryName(page), "page2.pag"))
            RightClickOn(doc, o)
            ' After the right-click, Follow Link is enabled, and clicking it makes page2.pag the
            ' current page.
            Assert.True(doc.C1CmdFollowLink.Enabled)
            doc.C1CmdFollowLink.PerformClick()
            Pump()
            Assert.Equal(Path.Combine(Path.GetDirectoryName(page), "page2.pag"), doc.m_kernel.GetCurrentPageFilename())
        Finally
            ans.Stop()
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>
    ''' Saves through the ribbon command and returns the path of the page that was just written.
    ''' </summary>
    Private Shared Function SaveAndGet(ByVal app As TestFormApp, ByVal doc As DalriTia.FormDocument) As String
        app.C1CmdSave.PerformClick()
        Return doc.m_kernel.GetCurrentPageFilename()
    End Function

    <Fact>
    Public Sub ThePropertyGridFollowsTheSelection()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Press(app, app.ribObjText)
            Pump()
            ' The newly inserted text is selected, so the grid shows an object. After UnSelectAll
            ' and a pump, the grid shows nothing.
            Assert.NotNull(app.m_UcElement.PropertyGrid.SelectedObject)
            doc.m_kernel.UnSelectAll()
            Pump()
            Assert.Null(app.m_UcElement.PropertyGrid.SelectedObject)
        Finally
            CloseApp(app)
        End Try
    End Sub

    ' ---- text formatting ----

    <Fact>
    Public Sub TheTextRibbonFormatsTheSelectedTextAndShowsItsState()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim o As CLMObject = Obj(doc, Press(app, app.ribObjText))
            ' The double-click puts the text into place-edit, so the ribbon's text commands act on
            ' it.
            CallPrivate(doc.panelPlay, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, o.XRelativeToPage + 5, o.YRelativeToPage + 5, 0))
            Idle(app)
            ' Reads one toolbar state through the by-reference string. The assertions below pair
            ' the codes with the ribbon: 1 bold, 4 colour, 5 font, 6 size, 7 bullet, 8 numbered, 9
            ' alignment and 10 indent.
            Dim state = Function(code As Integer) As String
                            Dim s As String = Nothing
                            o.GetTextToolbarState(code, s)
                            Return s
                        End Function
            ' Font, size and colour one after the other go to the text in place-edit.
            app.ribTextFontCombo.Text = "* Georgia"
            Assert.Equal("Georgia", state(5))
            app.ribTextFontSizeCombo.SelectedIndex = app.ribTextFontSizeCombo.Items.IndexOf("24")
            Assert.Equal("24", state(6))
            ' Colour entry 9 reads back as 255,0,0, and the text is still focused after the three
            ' combo changes.
            app.ribTextColorCombo.SelectedIndex = 9
            Assert.Equal("255,0,0", state(4))
            Assert.True(o.IsTextFocused)
            app.ribTextBold.PerformClick()
            Assert.Equal("1", state(1))
            app.ribTextAlignCenter.PerformClick()
            Assert.Equal("1", state(9))
            app.ribTextBullet.PerformClick()
            Assert.Equal("1", state(7))
            app.ribTextNumbered.PerformClick()
            Assert.Equal("1", state(8))
            app.ribTextIndentRight.PerformClick()
            Assert.Equal("1", state(10))

            ' The events go the other way, from the element to the ribbon: bold 0, alignment 2 and
            ' size 13. After Idle, Align Right is pressed and Bold and Center are not, while the
            ' colour stays at entry 9.
            o.RaiseTextToolbarEvent(1, "0")
            o.RaiseTextToolbarEvent(9, "2")
            o.RaiseTextToolbarEvent(6, "13")
            Idle(app)
            Assert.False(app.ribTextBold.Pressed)
            Assert.True(app.ribTextAlignRight.Pressed)
            Assert.False(app.ribTextAlignCenter.Pressed)
            Assert.Equal("13", app.ribTextFontSizeCombo.Text)
            Assert.Equal(9, app.ribTextColorCombo.SelectedIndex)
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub AColourOutsideTheListGoesToTheCustomSlotAndNoSelectionSendsNothing()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            Dim o As CLMObject = Obj(doc, Press(app, app.ribObjText))
            ' The colour combo has 17 entries, and the last one, index 16, is the custom slot.
            Assert.Equal(17, app.ribTextColorCombo.Items.Count)
            ' 1,2,3 is not in the list, so after UpdateToolbarEditText it is selected through slot
            ' 16, which holds those components.
            o.RaiseTextToolbarEvent(4, "1,2,3")
            app.UpdateToolbarEditText()
            Assert.Equal(16, app.ribTextColorCombo.SelectedIndex)
            Dim custom As DalriTia.FormApp.TextColor = app.ribTextColorCombo.Items(16)
            Assert.Equal("1,2,3", custom.r & "," & custom.g & "," & custom.b)
            ' Setting SelectedIndex to -1 sends nothing to the text, so its colour state is still
            ' 1,2,3.
            app.ribTextColorCombo.SelectedIndex = -1
            Dim s As String = Nothing
            o.GetTextToolbarState(4, s)
            Assert.Equal("1,2,3", s)
        Finally
            CloseApp(app)
        End Try
    End Sub

    ' ---- palette ----

    <Fact>
    Public Sub AChosenPaletteStyleColoursThePageAndANewText()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenDoc(app)
            ' The gallery item whose text is "Night" carries its PaletteStyle as Data.
            Dim item As Elegant.Ui.GalleryItem = app.GalleryPalette.Items.Cast(Of Elegant.Ui.GalleryItem)().First(Function(i) i.Text = "Night")
            Dim style As DalriTia.ClassPalettes.PaletteStyle = item.Data
            CallPrivate(app.GalleryPalette, "ClickItem", item)
            ' Waits up to 100 rounds of Pump(2) until the kernel matches the chosen style.
            For i As Integer = 1 To 100
                If style.IsSameAsKernel(doc.m_kernel) Then Exit For
                Pump(2)
            Next
            Dim s As String = Nothing
            Obj(doc, Press(app, app.ribObjText)).GetTextToolbarState(4, s)
            ' A new text takes the style's colour at index 2, while the page background takes
            ' index 0. The background is checked at a pixel 10 in from the panel's bottom-right
            ' corner.
            Assert.Equal(style.r(2) & "," & style.g(2) & "," & style.b(2), s)
            Using bmp As New Bitmap(doc.panelPlay.Width, doc.panelPlay.Height)
                doc.panelPlay.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                Assert.Equal(Color.FromArgb(style.r(0), style.g(0), style.b(0)).ToArgb(), bmp.GetPixel(bmp.Width - 10, bmp.Height - 10).ToArgb())
            End Using
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub ManagePaletteOpensThePalettesDialog()
        Dim app As TestFormApp = StartApp()
        Dim ans As New Answerer()
        Try
            OpenDoc(app)
            ' The palettes dialog is modal, so the Answerer records it as an entry starting with
            ' "FormPalettes:" and closes it.
            app.ButManagePalette.PerformClick()
            Assert.Contains(ans.Seen, Function(s) s.StartsWith("FormPalettes:"))
        Finally
            ans.Stop()
            CloseApp(app)
        End Try
    End Sub

End Class
