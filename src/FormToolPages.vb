' Lists the page files (*.pag) under the active project's folder in an owner-drawn list box and
' lets the user go to, rename, delete and search them. LoadPagesList takes the folder from the
' project filename and fills ListBoxPages through the recursive ProcessDirectory. DrawItem then
' builds PageInfo entries in colPageInfo on demand, holding thumbnails and names read from each
' file. The handlers reach the open document through the shared m_app.ActiveMdiChild, and
' CheckControlContext sets button and menu states from the selection after changes. The nested
' ListObjectInfo wraps one kernel object by its UserID and resolves it through the same active
' document.
Imports System.ComponentModel
Imports LMWebCreatorKernelRes10
Imports System.Resources

Public Class FormToolPages
    Private fitmp As System.IO.FileInfo
    ''' <summary>
    ''' Source of every message box text and caption here, looked up by keys such as RES_WARNING and
    ''' RES_RENPAG_EXISTS.
    ''' </summary>
    Public m_ResMan As ResourceManager
    Private m_blnInitDone As Boolean
    ''' <summary>
    ''' lpRect is declared as Integer, so only 0 (a null rectangle) can be passed, which validates
    ''' the whole client area of the window.
    ''' </summary>
    Public Declare Function ValidateRect Lib "user32" (ByVal hwnd As IntPtr, ByVal lpRect As Integer) As Integer
    ''' <summary>
    ''' Shared so the nested ListObjectInfo can reach the active document without a form instance;
    ''' every handler casts m_app.ActiveMdiChild to FormDocument and uses its kernel and project.
    ''' </summary>
    Public Shared m_app As FormApp
    Public ShowList As Boolean
    Private InProcess As Boolean
    Public formvisible As Boolean

    Private m_skipWarning As Boolean
    Private m_skipRegen As Boolean
    Private m_selectedColor As Integer
    ''' <summary>
    ''' Maps page paths between the kernel's ScnPath and WebPath trees when the published copy of a
    ''' page is deleted or renamed.
    ''' </summary>
    Private lmutil As LMUtilCOM10.CLMUtil

    Private apppath As String
    Private paletteStyles As Collection

    Public WithEvents m_progridpalette As System.Windows.Forms.PropertyGrid
    Private WithEvents m_netcomclass As CPalette
    ''' <summary>
    ''' Its CallBackProc event is handled by SC_ListBox2_CallBackProc, so messages reach that
    ''' handler before the default window procedure.
    ''' </summary>
    Private WithEvents SC_ListBox2 As Global.DalriTia.SubClass
    Private g_downpos As Point

    ''' <summary>
    ''' One cache entry per page file, matched on pagefn (the full path as listed). A non-empty
    ''' thumbfn marks that a thumbnail load was already tried, and an empty logicalName makes
    ''' DrawItem read the name from the file again.
    ''' </summary>
    Private Class PageInfo
        Public logicalName As String
        Public pagefn As String
        Public thumb As Image
        Public thumbfn As String
    End Class

    ''' <summary>
    ''' A 1-based VB Collection searched linearly by pagefn. LoadPagesList replaces it, DrawItem
    ''' adds to it and the delete handler removes from it.
    ''' </summary>
    Private colPageInfo As Collection

    ''' <summary>
    ''' Used here only for GetEditFont when drawing text; all other kernel calls go through the
    ''' active document's m_kernel.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp10.CLMKernel

    ''' <summary>
    ''' The body runs on the first activation only, because m_blnInitDone stays True afterwards.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        If m_blnInitDone Then
            Exit Sub
        End If
        InProcess = False
        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Compares the kernel's current page path with each item by exact, case-sensitive string
    ''' equality. Setting ci past Count ends the loop after the first match. Returns without
    ''' changing the selection when there is no document or no project.
    ''' </summary>
    Private Sub SelectCurrentPage()
        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If

        Dim currentpagefn As String
        Dim ci
        Dim pdoc As FormDocument = m_app.ActiveMdiChild

        If pdoc.m_project Is Nothing Then
            Exit Sub
        End If

        With pdoc.m_kernel
            currentpagefn = .GetCurrentPageFilename
        End With

        For ci = 0 To ListBoxPages.Items.Count - 1
            If currentpagefn = ListBoxPages.Items(ci) Then
                ListBoxPages.SelectedIndex = ci
                ci = ListBoxPages.Items.Count + 1
            End If
        Next ci

    End Sub
    ''' <summary>
    ''' Adds the full path of each *.pag file directly inside path, without going into subfolders.
    ''' Any exception from GetFiles, such as a missing or unreadable folder, leaves the list
    ''' unchanged. BeginUpdate and EndUpdate hold off repainting while the items are added.
    ''' </summary>
    Public Sub ProcessFiles(ByRef path As String, ByRef ListBoxPages As System.Windows.Forms.ListBox)
        Dim fichier As String
        Dim files() As String
        Try
            files = IO.Directory.GetFiles(path, "*.pag")
        Catch
            Exit Sub
        End Try
        ListBoxPages.BeginUpdate()
        For Each fichier In files
            ListBoxPages.Items.Add(fichier)
        Next fichier
        ListBoxPages.EndUpdate()
    End Sub
    ''' <summary>
    ''' Depth-first: a folder's own pages are listed before those of its subfolders, so items come
    ''' out grouped by folder.
    ''' </summary>
    Public Sub ProcessDirectory(ByVal targetDirectory As String, ByRef ListBoxPages As System.Windows.Forms.ListBox)
        Dim subdirsdirectory As String
        'Process the list of files found in the directory.
        ProcessFiles(targetDirectory, ListBoxPages)
        'Recurse into subdirectories of this directory.
        Dim subdirectoryEntries() As String = IO.Directory.GetDirectories(targetDirectory)
        For Each subdirsdirectory In subdirectoryEntries
            ProcessDirectory(subdirsdirectory, ListBoxPages)
        Next subdirsdirectory
    End Sub

    ''' <summary>
    ''' The cache is replaced before the early exits, so thumbnails and names of a previous project
    ''' are dropped even when no project is open.
    ''' </summary>
    Public Sub LoadPagesList()
        ClearPagesList()
        colPageInfo = New Collection

        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If

        Dim pdoc As FormDocument = m_app.ActiveMdiChild

        If pdoc.m_project Is Nothing Then
            Exit Sub
        End If

        If pdoc.m_project.Filename = "" Then
            Exit Sub
        End If

        Dim coli As Integer
        ' Example: for project "C:\site\proj.x" the last separator is at position 8, so Mid keeps
        ' the first 7 characters and scpath is "C:\site".
        coli = InStrRev(pdoc.m_project.Filename, System.IO.Path.DirectorySeparatorChar)

        Dim scpath As String

        scpath = Mid(pdoc.m_project.Filename, 1, coli - 1)
        ProcessDirectory(scpath, ListBoxPages)

        ' Runs after the list is filled so that the page open in the editor ends up selected.
        SelectCurrentPage()

    End Sub

    Public Sub ClearPagesList()
        ListBoxPages.Items.Clear()
    End Sub

    ''' <summary>
    ''' Reloads the thumbnail of one page that is already cached, matching the path
    ''' case-insensitively. A page not yet in colPageInfo is skipped, and DrawItem loads it on its
    ''' first paint.
    ''' </summary>
    Public Sub RefreshThumbnail(ByVal filename)
        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If

        Dim pdoc As FormDocument = m_app.ActiveMdiChild

        With pdoc.m_kernel
            Dim fn As String = filename
            Dim pinfo As PageInfo = Nothing
            Dim cinfound As Boolean = False
            Dim ci As Integer
            For ci = 1 To colPageInfo.Count
                pinfo = colPageInfo.Item(ci)
                If pinfo.pagefn.ToLower = fn.ToLower Then
                    cinfound = True
                    Exit For
                End If
            Next ci
            If cinfound Then
                Dim tbfn As String
                Dim fimg As System.Drawing.Image
                Try
                    tbfn = m_app.m_apputil.GetPageThumbnailFilename(fn)
                    fimg = System.Drawing.Image.FromFile(tbfn)
                    ' GetThumbnailImage at full size makes a separate copy, so disposing fimg
                    ' releases the lock FromFile holds on the image file.
                    pinfo.thumb = fimg.GetThumbnailImage(fimg.Width, fimg.Height, Nothing, System.IntPtr.Zero)
                    fimg.Dispose()
                    fimg = Nothing
                Catch
                    fimg = Nothing
                    ' On any failure the thumbnail is cleared, so the row is drawn without an
                    ' image rather than with a stale one.
                    pinfo.thumb = Nothing
                End Try
            End If
        End With
        ListBoxPages.Refresh()
    End Sub

    ''' <summary>
    ''' Paints one row: an optional thumbnail square, then the page's name above its path relative
    ''' to the project folder. The page open in the editor is drawn in bold with brackets around its
    ''' path. It also fills the PageInfo cache on demand.
    ''' </summary>
    Private Sub ListBoxPages_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxPages.DrawItem

        Dim ci As Integer
        Dim hb As Integer
        Dim tx As Integer
        Dim ty As Integer

        If ListBoxPages.Items.Count <= 0 Then
            Exit Sub
        End If
        If e.Index < 0 Then
            Exit Sub
        End If
        ' Indexes past the end can arrive while items are being removed, so only the background is
        ' painted for them.
        If e.Index >= ListBoxPages.Items.Count Then
            e.DrawBackground()
            Exit Sub
        End If
        If m_app Is Nothing Then
            Exit Sub
        End If

        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If

        Dim pdoc As FormDocument = m_app.ActiveMdiChild
        If pdoc Is Nothing Then
            Exit Sub
        End If
        If pdoc.m_project Is Nothing Then
            Exit Sub
        End If

        Dim pk As LMHypKernelWrp10.CLMKernel
        pk = pdoc.m_kernel

        Dim IsCurrentPage As Boolean = False
        Try
            ' Compares case-insensitively, unlike the cache lookup below. Errors from the kernel
            ' are ignored and the row counts as not current.
            If ListBoxPages.Items(e.Index).ToString.ToLower = pdoc.m_kernel.GetCurrentPageFilename.ToLower Then
                IsCurrentPage = True
            End If
        Catch
        End Try

        Dim MyBrush1 As System.Drawing.SolidBrush
        Dim colorbk As Color
        ' Selected rows are filled with the highlight color and use highlight text; other rows use
        ' the default background and window text.
        If e.State And DrawItemState.Selected Then
            MyBrush1 = New SolidBrush(SystemColors.Highlight)
            e.Graphics.FillRectangle(MyBrush1, e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
            colorbk = SystemColors.HighlightText
        Else
            e.DrawBackground()
            colorbk = SystemColors.WindowText
        End If

        ' The thumbnail is a square 2 pixels smaller than the row: with a 40-pixel row, hb is 38.
        hb = e.Bounds.Height - 2

        Dim thumbfn As String
        If CheckPreview.Checked = True Then
            thumbfn = m_app.m_apputil.GetPageThumbnailFilename(ListBoxPages.Items(e.Index))
        Else
            thumbfn = ""
        End If

        Dim pinfo As PageInfo = Nothing
        Dim cinfound As Boolean = False
        ' This lookup is case-sensitive, so a path differing only in case gets its own entry.
        For ci = 1 To colPageInfo.Count
            pinfo = colPageInfo.Item(ci)
            If pinfo.pagefn = ListBoxPages.Items(e.Index) Then
                cinfound = True
                Exit For
            End If
        Next ci
        If Not cinfound Then
            pinfo = New PageInfo
            pinfo.pagefn = ListBoxPages.Items(e.Index)
        End If
        ' The thumbnail is loaded once per entry and only while preview is on. thumbfn is set
        ' before the attempt, so a failed or missing image is not retried. Entries are added to
        ' colPageInfo only in this branch.
        If pinfo.thumbfn = "" And CheckPreview.Checked = True Then
            pinfo.thumbfn = thumbfn
            Try
                If System.IO.File.Exists(thumbfn) Then
                    Dim fimg As System.Drawing.Image
                    fimg = System.Drawing.Image.FromFile(thumbfn)
                    pinfo.thumb = fimg.GetThumbnailImage(fimg.Width, fimg.Height, Nothing, System.IntPtr.Zero)
                    fimg.Dispose()
                    fimg = Nothing
                End If
            Catch
                Dim fimg As System.Drawing.Image
                fimg = Nothing
                pinfo.thumb = Nothing
            End Try
            colPageInfo.Add(pinfo)
        End If


        tx = e.Bounds.X + 2
        ty = e.Bounds.Y + 2
        If Not (pinfo.thumb Is Nothing) Then
            ' For the current page, a grey square is drawn at the 2-pixel inset and the image is
            ' drawn 2 pixels up and left of it, so the grey shows along the right and bottom
            ' edges.
            If IsCurrentPage Then
                Dim MyBrush As New SolidBrush(Color.FromArgb(150, 150, 150))
                e.Graphics.FillRectangle(MyBrush, tx, ty, hb, hb)
                Dim theImageRect As New Rectangle(tx - 2, ty - 2, hb, hb)
                If CheckPreview.Checked = True Then
                    e.Graphics.DrawImage(pinfo.thumb, theImageRect, 0, 0, pinfo.thumb.Width, pinfo.thumb.Height, GraphicsUnit.Pixel)
                End If
            Else
                Dim theImageRect As New Rectangle(tx, ty, hb, hb)
                If CheckPreview.Checked = True Then
                    e.Graphics.DrawImage(pinfo.thumb, theImageRect, 0, 0, pinfo.thumb.Width, pinfo.thumb.Height, GraphicsUnit.Pixel)
                End If
            End If
        End If

        ' While the rename box is shown, the text of every row is skipped and only thumbnails are
        ' painted beneath the box.
        If TextBox1.Visible Then
        Else

            ' Get the page name
            If pinfo.logicalName = "" Then
                Dim fichier As System.IO.StreamReader
                Try
                    fichier = New System.IO.StreamReader(CStr(ListBoxPages.Items(e.Index)), System.Text.Encoding.UTF8)
                    Dim ligne As String
                    ligne = fichier.ReadLine
                    While Not ligne Is Nothing
                        If ligne = "PAGE {" Then
                            pinfo.logicalName = fichier.ReadLine.Replace("TT:", "")
                            If pinfo.logicalName = "NULL" Then
                                pinfo.logicalName = ""
                            End If
                        End If
                        ligne = fichier.ReadLine
                    End While
                    fichier.Close()
                Catch ex As Exception
                    If Not (fichier Is Nothing) Then
                        fichier.Close()
                    End If
                End Try
            End If
            ' For the open page, the kernel's live caption replaces the name from the file, so
            ' unsaved edits show. If the page object cannot be found, the row is left without text
            ' or focus rectangle.
            If IsCurrentPage Then
                Dim page As LMHypPageWRP10.CLMPage
                pdoc.m_kernel.GetObjectFromName(pk.GetPageObjectName, page)
                If page Is Nothing Then
                    Exit Sub
                End If
                pinfo.logicalName = page.CaptionTitle
            End If

            Dim ft As FontStyle
            If IsCurrentPage Then
                ft = FontStyle.Bold
            Else
                ft = FontStyle.Regular
            End If
            Dim pagedirectory As String = ""
            Dim coli As Object
            ' coli is the position of the last separator in the project filename, so Mid strips
            ' the project folder from the item path. Example: project "C:\site\proj.x" gives 8;
            ' "C:\site\sub\a.pag" becomes ".\sub\a.pag" because a separator remains,
            ' "C:\site\a.pag" becomes "a.pag", and the current page shows as "[ a.pag ]".
            coli = InStrRev(pdoc.m_project.Filename, System.IO.Path.DirectorySeparatorChar)

            If coli > 0 Then
                Dim filenameNoPath As String = Mid(ListBoxPages.Items(e.Index), coli + 1, Len(ListBoxPages.Items(e.Index)) - coli)
                coli = InStrRev(filenameNoPath, System.IO.Path.DirectorySeparatorChar)
                If coli > 0 Then
                    filenameNoPath = ".\" & filenameNoPath
                End If
                If IsCurrentPage Then
                    pagedirectory = "[ " & filenameNoPath & " ]"
                Else
                    pagedirectory = filenameNoPath
                End If
            End If
            Dim MyBrushText As New SolidBrush(colorbk)
            ' The font family comes from the form-level kernel, at 9 points, bold only for the
            ' current page.
            Dim myFontL As New System.Drawing.Font(m_kernel.GetEditFont, 9, ft)

            ' The text always starts 5 pixels right of the thumbnail square, even when no
            ' thumbnail is drawn.
            tx = tx + hb + 5
            ' Without a name, the path is drawn on one centered line. With one, the name goes half
            ' a font height above center and the path half below. For a 40-pixel row and a font
            ' height of 12, ty is Y+14, the name is at Y+8 and the path at Y+20.
            If pinfo.logicalName = "" Then
                ty = e.Bounds.Y + (e.Bounds.Height - Me.Font.Height) / 2
                e.Graphics.DrawString(pagedirectory, myFontL, MyBrushText, New PointF(tx, ty))
            Else
                ty = e.Bounds.Y + (e.Bounds.Height - Me.Font.Height) / 2
                e.Graphics.DrawString(pinfo.logicalName, myFontL, MyBrushText, New PointF(tx, ty - Me.Font.Height / 2))
                e.Graphics.DrawString(pagedirectory, myFontL, MyBrushText, New PointF(tx, ty + Me.Font.Height / 2))
            End If
        End If
        If (e.State And DrawItemState.Focus) Then
            e.DrawFocusRectangle()

        End If

    End Sub

    ''' <summary>
    ''' Passes the same sender and arguments to the active document's own Popup handler.
    ''' </summary>
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        Dim pdoc As FormDocument
        pdoc = m_app.ActiveMdiChild
        With pdoc.m_kernel
            pdoc.ContextMenu1_Popup(sender, e)
        End With
    End Sub

    ''' <summary>
    ''' Switches only when the selection differs from the page already open, using exact comparison;
    ''' the load itself is done by m_app.SwitchToPage. The Goto button and the delete flow reuse
    ''' this handler.
    ''' </summary>
    Private Sub ListBoxPages_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxPages.DoubleClick
        If m_app Is Nothing Then
            Exit Sub
        End If

        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        If ListBoxPages.SelectedIndex < 0 Then
            Return
        End If
        Dim pdoc As FormDocument
        pdoc = m_app.ActiveMdiChild
        With pdoc.m_kernel
            If ListBoxPages.SelectedItem = pdoc.m_kernel.GetCurrentPageFilename Then
                Exit Sub
            End If

            m_app.SwitchToPage(ListBoxPages.SelectedItem)
        End With
    End Sub


    ''' <summary>
    ''' Loads newPage into the active document: a zero result from IsSave leaves the current page in
    ''' place, and a missing file only shows a warning. Load errors are ignored, then button states,
    ''' the object tree and the list selection are brought up to date.
    ''' </summary>
    Private Sub SwitchToPage2(ByVal newPage As String)
        Dim pdoc As FormDocument

        If m_app Is Nothing Then
            Exit Sub
        End If

        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        pdoc = m_app.ActiveMdiChild

        With pdoc.m_kernel
            If .IsSave() = 0 Then
                Exit Sub
            End If

            If System.IO.File.Exists(newPage) = False Then
                MsgBox(m_ResMan.GetString("RES_PAGE_NOT_FOUND"), 48, m_ResMan.GetString("RES_WARNING"))
                Exit Sub
            End If

            .UnSelectAll()

            .ClearLoadedFile()

            Try
                pdoc.m_document.LoadFile(newPage)
            Catch
            End Try

            CheckControlContext()
            m_app.m_FormBarListElements.UcObjectTree1.ReloadAll()

            ' The selection is synced before Refresh so that the bold and bracket marking moves to
            ' the new page.
            If ListBoxPages.SelectedItem <> newPage Then
                ListBoxPages.ClearSelected()
                ListBoxPages.SelectedItem = newPage
            End If
            ListBoxPages.Refresh()
            Dim page As LMHypPageWRP10.CLMPage
            .GetObjectFromName(.GetPageObjectName, page)
            Dim meta As String
            meta = page.Metatags
            ' Rewrites old-style tags: "<META KEYWORDS=x>" becomes "<META NAME="KEYWORDS"
            ' CONTENT=x>", and any CHARSET text is renamed to CHARSET-NotUse.
            meta = Replace(meta, "<META KEYWORDS=", "<META NAME=""KEYWORDS"" CONTENT=")
            meta = Replace(meta, "<META DESCRIPTION=", "<META NAME=""DESCRIPTION"" CONTENT=")
            meta = Replace(meta, "CHARSET", "CHARSET-NotUse")

            ' Saves only when a replacement changed the text, so loading a page that is already in
            ' the new form writes nothing.
            If meta <> page.Metatags Then
                page.Metatags = meta
                .SaveClick()
            End If

        End With
    End Sub

    ''' <summary>
    ''' Any selection change recomputes which buttons and menu commands are enabled.
    ''' </summary>
    Private Sub ListBoxPages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxPages.SelectedIndexChanged
        CheckControlContext()
    End Sub

    Private Sub butGotoPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGotoPage.Click
        ListBoxPages_DoubleClick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' On Error Resume Next skips any failing statement, such as a Kill on a thumbnail or web file
    ''' that does not exist, and carries on with the remaining pages. The Enabled check makes the
    ''' Delete key and the menu command follow the same rules as the button.
    ''' </summary>
    Public Sub butDeletePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDeletePage.Click
        On Error Resume Next
        If butDeletePage.Enabled = False Then
            Exit Sub
        End If
        If m_app Is Nothing Then
            Exit Sub
        End If
        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If
        If ListBoxPages.SelectedIndex < 0 Then
            Return
        End If

        Dim pdoc As FormDocument
        Dim pk As LMHypKernelWrp10.CLMKernel
        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If

        pdoc = m_app.ActiveMdiChild
        pk = pdoc.m_kernel

        ' Any answer other than Yes cancels without touching files.
        Dim rep As DialogResult = MsgBox(m_ResMan.GetString("RES_CONFIRM_PAGES_DELETE"), 52, m_ResMan.GetString("RES_WARNING"))
        If rep <> DialogResult.Yes Then
            Exit Sub
        End If

        ' Store the list of pages to delete
        Dim colPagesToDelete As New Collection()
        Dim colindex As Integer
        ' Indices are stored from highest to lowest so that RemoveAt on one row never shifts a row
        ' still waiting: with rows 2 and 5 selected, 5 is removed first and 2 stays valid. They
        ' are stored first because the step below clears the selection.
        For colindex = ListBoxPages.SelectedIndices.Count - 1 To 0 Step -1
            colPagesToDelete.Add(ListBoxPages.SelectedIndices(colindex))
        Next

        ' Move to the initial page

        Dim cipagetotop As Integer
        ' Opens the project's first page before deleting, so the page in the editor is not one
        ' being removed. CheckControlContext disables delete whenever the first page is selected.
        For cipagetotop = 0 To ListBoxPages.Items.Count - 1
            If ListBoxPages.Items(cipagetotop) = pdoc.m_project.FirstPageFilename Then
                ListBoxPages.ClearSelected()
                ListBoxPages.SelectedIndex = cipagetotop
                ListBoxPages_DoubleClick(Nothing, Nothing)
                Exit For
            End If
        Next cipagetotop


        ' Delete the pages

        Dim ci1 As Integer
        Dim ipage As Integer
        Dim ipn As Integer
        For ipn = 1 To colPagesToDelete.Count
            ipage = colPagesToDelete.Item(ipn)

            Dim pofn As String
            pofn = ListBoxPages.Items(ipage)

            ListBoxPages.Items.RemoveAt(ipage)

            Dim pageinf As PageInfo = Nothing
            ' The cache entry for the removed path is dropped so it cannot be matched again.
            For ci1 = 1 To colPageInfo.Count
                pageinf = colPageInfo.Item(ci1)
                If pageinf.pagefn = pofn Then
                    colPageInfo.Remove(ci1)
                    Exit For
                End If
            Next ci1

            Dim ext As Object

            ' Queried while the page file still exists at its path.
            ext = pk.GetWebExtensionFromPageFile(pofn)
            Kill(pofn)
            Dim fi As New System.IO.FileInfo(pofn)
            Dim smn As String, ename As String
            smn = fi.DirectoryName
            ename = Mid(fi.Name, 1, Len(fi.Name) - Len(fi.Extension))
            ' The thumbnail sits beside the page as "~tn_<name>.gif": "C:\site\a.pag" gives
            ' "C:\site\~tn_a.gif".
            smn = System.IO.Path.Combine(smn, "~tn_" & ename & ".gif")
            Kill(smn)

            ' The published copy is found by taking the path relative to ScnPath, re-rooting it
            ' under WebPath, passing it through ValidateNameForFTP and swapping ".pag" for the web
            ' extension.
            pofn = lmutil.FileToRelatifPath(pk.ScnPath, pofn)
            pofn = lmutil.FileToAbsolutePath(pk.WebPath, pofn)
            pofn = lmutil.ValidateNameForFTP(pk.WebPath, pofn)
            pofn = pofn.Replace(".pag", ext)
            Kill(pofn)
            If ext = ".html" Then
                ' For HTML output a companion file is also removed: "a.html" becomes "apag.html".
                pofn = pofn.Replace(".html", "pag.html")
                Kill(pofn)
            End If

        Next
        ' The page lists are refreshed once the files are gone.
        pdoc.UpdateListPages()
        ' The document's page lists and both ribbons are updated after every selected page has
        ' been handled.
        m_app.UpdateRibPages()
        m_app.UpdateProjectRibbon()
    End Sub

    ''' <summary>
    ''' Without an application or an open document, every page command is disabled. Otherwise New is
    ''' enabled, Copy, Rename and Goto need exactly one selected row, Goto also needs a row other
    ''' than the open page, and Delete needs at least one row and not the project's first page. The
    ''' C1Cmd menu items always copy the button states.
    ''' </summary>
    Public Sub CheckControlContext()
        If m_app Is Nothing Then
            butNewPage.Enabled = False
            butCopyPage.Enabled = False
            butDeletePage.Enabled = False
            butGotoPage.Enabled = False
            butRenamePage.Enabled = False

            C1CmdCopyPage.Enabled = butCopyPage.Enabled
            C1CmdNewPage.Enabled = butNewPage.Enabled
            C1CmdDelPage.Enabled = butDeletePage.Enabled
            C1CmdGotoPage.Enabled = butGotoPage.Enabled
            C1CmdRenamePage.Enabled = butRenamePage.Enabled
            Exit Sub
        End If


        If m_app.ActiveMdiChild Is Nothing Then
            butNewPage.Enabled = False
            butCopyPage.Enabled = False
            butDeletePage.Enabled = False
            butGotoPage.Enabled = False
            butRenamePage.Enabled = False

            C1CmdCopyPage.Enabled = butCopyPage.Enabled
            C1CmdNewPage.Enabled = butNewPage.Enabled
            C1CmdDelPage.Enabled = butDeletePage.Enabled
            C1CmdGotoPage.Enabled = butGotoPage.Enabled
            C1CmdRenamePage.Enabled = butRenamePage.Enabled
            Exit Sub
        End If
        Dim pdoc As FormDocument
        Dim pk As LMHypKernelWrp10.CLMKernel

        pdoc = m_app.ActiveMdiChild
        pk = pdoc.m_kernel
        Dim firstK As Boolean = False
        For i As Integer = 0 To ListBoxPages.Items.Count - 1
            If ListBoxPages.Items(i) = pdoc.m_project.FirstPageFilename Then
                Try
                    ' If GetSelected raises a Win32Exception, the check falls back to comparing
                    ' the single SelectedItem with the first page.
                    If ListBoxPages.GetSelected(i) Then
                        firstK = True
                    End If
                Catch ex As System.ComponentModel.Win32Exception
                    If ListBoxPages.SelectedItem = pdoc.m_project.FirstPageFilename Then
                        firstK = True
                    End If
                End Try

            End If
        Next
        butNewPage.Enabled = True
        butCopyPage.Enabled = (ListBoxPages.SelectedItems.Count = 1)
        butDeletePage.Enabled = ListBoxPages.SelectedItems.Count > 0 And Not firstK
        Dim iscurrent As Boolean = False
        Try
            ' A kernel error while reading the current page is ignored, and the row then counts as
            ' not current.
            If ListBoxPages.SelectedIndex <> -1 Then
                iscurrent = (ListBoxPages.SelectedItem = pk.GetCurrentPageFilename)
            End If
        Catch
        End Try

        butGotoPage.Enabled = (ListBoxPages.SelectedItems.Count = 1) And Not iscurrent
        butRenamePage.Enabled = (ListBoxPages.SelectedItems.Count = 1)

        C1CmdCopyPage.Enabled = butCopyPage.Enabled
        C1CmdNewPage.Enabled = butNewPage.Enabled
        C1CmdDelPage.Enabled = butDeletePage.Enabled
        C1CmdGotoPage.Enabled = butGotoPage.Enabled
        C1CmdRenamePage.Enabled = butRenamePage.Enabled
    End Sub


    ''' <summary>
    ''' Converts the mouse position into list-box coordinates and shows the C1 context menu there.
    ''' panelInScreen and formInScreen are computed the same way, so the Y adjustment reduces to
    ''' subtracting 1, and X is shifted by the list box's offset from the form.
    ''' </summary>
    Private Sub ContextMenu2_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu2.Popup

        Dim r As Point = Me.PointToClient(Control.MousePosition)


        Dim listBoxInScreen As New Point
        Dim panelInScreen As New Point
        Dim formInScreen As New Point

        listBoxInScreen = ListBoxPages.PointToScreen(ListBoxPages.Location)
        panelInScreen = Me.PointToScreen(Me.Location)
        formInScreen = Me.PointToScreen(Me.Location)

        r.X -= (listBoxInScreen.X - panelInScreen.X)
        r.Y -= (listBoxInScreen.Y - panelInScreen.Y - (listBoxInScreen.Y - formInScreen.Y) + 1)

        C1ContextMenu1.Visible = True
        C1ContextMenu1.ShowContextMenu(ListBoxPages, r)


        Return


    End Sub

    ''' <summary>
    ''' Each menu command calls the matching button handler with Nothing arguments, so both paths
    ''' share the same behavior and checks.
    ''' </summary>
    Private Sub C1CmdNewPage_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdNewPage.Click
        butNewPage_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdGotoPage_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGotoPage.Click
        butGotoPage_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdDelPage_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDelPage.Click
        butDeletePage_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdCopyPage_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCopyPage.Click
        butCopyPage_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A click below the last item clears the selection. Either way, the button states are
    ''' recomputed.
    ''' </summary>
    Private Sub ListBoxPages_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxPages.MouseDown

        Dim i As Integer
        i = ListBoxPages.IndexFromPoint(e.X, e.Y)
        If i = -1 Then
            ListBoxPages.ClearSelected()
            CheckControlContext()
            Exit Sub
        End If
        CheckControlContext()
    End Sub

    ''' <summary>
    ''' Opens in-place rename: the selected row is scrolled to the top and TextBox1 is placed inside
    ''' the list box over the text area, 108 pixels from the left and 114 narrower than the row. It
    ''' is filled with the file name without extension ("about.pag" gives "about") and the caret is
    ''' put at the end. Tag is reset so that losing focus commits the edit.
    ''' </summary>
    Private Sub butRenamePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butRenamePage.Click

        ListBoxPages.TopIndex = ListBoxPages.SelectedIndex

        Dim itemheight As Rectangle
        itemheight = ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex)

        TextBox1.Left = itemheight.Left + 108
        TextBox1.Top = itemheight.Top + (itemheight.Height - TextBox1.Height) / 2
        TextBox1.Width = itemheight.Width - 114

        ListBoxPages.Controls.Add(TextBox1)

        Dim fi As New System.IO.FileInfo(ListBoxPages.SelectedItem)

        TextBox1.Text = Mid(fi.Name, 1, fi.Name.Length - fi.Extension.Length)
        TextBox1.SelectionStart = TextBox1.Text.Length
        TextBox1.Visible = True

        TextBox1.Focus()
        TextBox1.Tag = ""

        ListBoxPages.Invalidate(ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex))


    End Sub

    Private Sub C1CmdRenamePage_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRenamePage.Click
        butRenamePage_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Commits the rename when the box loses focus, which Enter causes by focusing the list. Each
    ''' rejected step shows a message and returns focus to the box, so the user can edit again. A
    ''' Tag of "CANCEL" set by Escape makes this handler return at once.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus


        If TextBox1.Tag = "CANCEL" Then
            Exit Sub
        End If
        If m_app Is Nothing Then
            Exit Sub
        End If

        If m_app.ActiveMdiChild Is Nothing Then
            Exit Sub
        End If

        Dim pdoc As FormDocument
        pdoc = m_app.ActiveMdiChild


        Const invalchars As String = "\/<>|?*"
        Dim ci As Integer

        For ci = 1 To invalchars.Length
            ' Names containing any of \ / < > | ? * or ending with a dot are refused.
            If (TextBox1.Text.IndexOfAny(invalchars.ToCharArray)) <> -1 Or TextBox1.Text.EndsWith(".") Then
                MsgBox(m_ResMan.GetString("RES_RENPAG_INVALIDCHARS"), 48, m_ResMan.GetString("RES_ERROR"))
                TextBox1.Focus()
                Exit Sub
            End If
        Next

        Dim fi As System.IO.FileInfo
        Try
            ' Constructing a FileInfo raises for names that .NET rejects as paths, which is
            ' reported as an invalid file name.
            fi = New System.IO.FileInfo(TextBox1.Text)
        Catch ex As Exception
            MsgBox(m_ResMan.GetString("RES_RENPAG_INVALIDFILE"), 48, m_ResMan.GetString("RES_ERROR"))
            TextBox1.Focus()
            Exit Sub
        End Try

        ' The user types the name without extension, because ".pag" is appended below; "home.pag"
        ' is refused.
        If UCase(fi.Extension) = ".PAG" Then
            MsgBox(m_ResMan.GetString("RES_RENPAG_PAGEXT"), 48, m_ResMan.GetString("RES_ERROR"))
            TextBox1.Focus()
            Exit Sub
        End If


        fi = New System.IO.FileInfo(ListBoxPages.SelectedItem)

        Dim sn As String = System.IO.Path.Combine(fi.DirectoryName, TextBox1.Text & ".pag")

        fi = New System.IO.FileInfo(sn)

        ' Compared case-insensitively: an unchanged name just closes the editor without touching
        ' any file.
        If UCase(fi.FullName) = UCase(ListBoxPages.SelectedItem) Then
            ListBoxPages.Controls.Remove(TextBox1)
            TextBox1.Hide()
            ListBoxPages.Invalidate(ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex))
            Exit Sub
        End If

        ' An existing page of that name is never overwritten.
        If fi.Exists Then
            MsgBox(m_ResMan.GetString("RES_RENPAG_EXISTS"), 48, m_ResMan.GetString("RES_ERROR"))
            TextBox1.Focus()
            Exit Sub
        End If

        Dim pk As LMHypKernelWrp10.CLMKernel
        Dim ext As String
        pk = pdoc.m_kernel
        ' Queried with the old path, before the file is moved away from it.
        ext = pk.GetWebExtensionFromPageFile(ListBoxPages.SelectedItem)


        Try
            fi = New System.IO.FileInfo(ListBoxPages.SelectedItem)
            fi.MoveTo(sn)
        Catch ex As Exception
            MsgBox(m_ResMan.GetString("RES_RENPAG_RENERR"), 48, m_ResMan.GetString("RES_ERROR"))
            TextBox1.Focus()
            Exit Sub
        End Try


        ' The published copy is renamed with the same path mapping used for deletion. Errors are
        ' ignored, so a page that was never published still renames.
        Dim srcweb As String
        Dim dstweb As String
        srcweb = lmutil.FileToRelatifPath(pk.ScnPath, ListBoxPages.SelectedItem)
        srcweb = lmutil.FileToAbsolutePath(pk.WebPath, srcweb)
        srcweb = lmutil.ValidateNameForFTP(pk.WebPath, srcweb)

        srcweb = srcweb.Replace(".pag", ext)

        dstweb = lmutil.FileToRelatifPath(pk.ScnPath, sn)
        dstweb = lmutil.FileToAbsolutePath(pk.WebPath, dstweb)
        dstweb = lmutil.ValidateNameForFTP(pk.WebPath, dstweb)
        dstweb = dstweb.Replace(".pag", ext)

        Try
            fi = New System.IO.FileInfo(srcweb)
            fi.MoveTo(dstweb)
        Catch ex As Exception

        End Try
        ' The item still holds the old path here, so this check must run before the item is
        ' replaced. If the renamed page is open, the kernel's page object and current filename
        ' move to the new path.
        If ListBoxPages.Items(ListBoxPages.SelectedIndex) = pdoc.m_kernel.GetCurrentPageFilename Then
            Dim page As LMHypPageWRP10.CLMPage
            pdoc.m_kernel.GetObjectFromName(pdoc.m_kernel.GetPageObjectName, page)
            page.Filename = sn
            pdoc.m_kernel.SetCurrentPageFilename(sn)
        End If


        Dim saveproject As Boolean = False
        ' Also checked before the item is replaced; when the first page is renamed, the project is
        ' saved so FirstPageFilename keeps pointing at an existing file.
        If ListBoxPages.Items(ListBoxPages.SelectedIndex) = pdoc.m_project.FirstPageFilename Then
            saveproject = True
        End If
        ListBoxPages.Items(ListBoxPages.SelectedIndex) = sn
        If saveproject Then
            pdoc.m_project.FirstPageFilename = sn
            pdoc.m_project.Save()
        End If

        ' The editor is closed and every view of the page list is refreshed with the new path.
        ListBoxPages.Controls.Remove(TextBox1)
        TextBox1.Hide()
        ListBoxPages.Invalidate(ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex))
        m_app.m_FormBarListElements.UcObjectTree1.ReloadAll()
        pdoc.UpdateListPages()
        m_app.UpdateRibPages()
        m_app.UpdateProjectRibbon()
    End Sub

    ''' <summary>
    ''' Enter commits by moving focus to the list, which raises LostFocus. Escape sets the CANCEL
    ''' tag before hiding the box, so the LostFocus raised by hiding returns without renaming.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ListBoxPages.Focus()
            Case Keys.Escape
                TextBox1.Tag = "CANCEL"
                ListBoxPages.Controls.Remove(TextBox1)
                TextBox1.Hide()
        End Select
    End Sub
    ''' <summary>
    ''' Goes through the Delete button handler, so its enabled state and confirmation apply.
    ''' </summary>
    Private Sub ListBoxPages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBoxPages.KeyDown
        If e.KeyCode = Keys.Delete Then
            butDeletePage_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Stores the ColorIndex of a selected CPaletteColor, or -1 for no selection or any other kind
    ''' of item.
    ''' </summary>
    Private Sub m_progridpalette_SelectedGridItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles m_progridpalette.SelectedGridItemChanged
        If e.NewSelection Is Nothing Then
            m_selectedColor = -1
            Exit Sub
        End If
        If TypeOf e.NewSelection.Value Is CPaletteColor Then
            Dim cpal As CPaletteColor
            cpal = e.NewSelection.Value
            m_selectedColor = cpal.ColorIndex
            CheckControlContext()
        Else
            m_selectedColor = -1
            CheckControlContext()
        End If
    End Sub

    Private Sub FormToolPages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Detaches the subclass from the list box window so no messages go through it after
        ' closing.
        SC_ListBox2.ReleaseHandle()
    End Sub

    ''' <summary>
    ''' Keeps the upper 16 bits and divides by 65536: for &amp;H50003 (327683) the mask gives
    ''' 327680, and 327680 / 256 / 256 is 5.
    ''' </summary>
    Public Function GetHiWord(ByVal l As Integer) As Short
        GetHiWord = (l And &HFFFF0000) / &H100 / &H100
    End Function

    ''' <summary>
    ''' One-shot flag: the next &amp;HF message to the list box is consumed and the flag is cleared.
    ''' </summary>
    Public skipPaint As Boolean
    ''' <summary>
    ''' For message &amp;HF with skipPaint set, the window is marked valid and the message is not
    ''' passed on, so that one paint is dropped. Every other message goes to the default procedure.
    ''' </summary>
    Private Sub SC_ListBox2_CallBackProc(ByRef m As System.Windows.Forms.Message) Handles SC_ListBox2.CallBackProc
        Dim callDefProc As Boolean = True
        Select Case m.Msg
            Case &HF
                If skipPaint Then
                    skipPaint = False
                    callDefProc = False
                    m.Result = New IntPtr(0)
                    ValidateRect(ListBoxPages.Handle, 0)
                End If
        End Select
        If callDefProc Then SC_ListBox2.CallDefWndProc(m)

    End Sub

    Private Sub butHelpPages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelpPages.Click
        ' Each help button passes its own fixed topic number to the kernel's Help.
        m_app.m_bidonkernel.Help(114)
    End Sub
    Private Sub butHelpColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_app.m_bidonkernel.Help(113)
    End Sub

    Private Sub butHelpObjets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_app.m_bidonkernel.Help(112)
    End Sub


    Private Sub CheckPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPreview.CheckedChanged
        ' Repaints every row. Thumbnails already cached are kept while preview is off and appear
        ' again when it is turned back on.
        ListBoxPages.Refresh()
    End Sub

    ''' <summary>
    ''' Finds the next row whose file name, without folders, contains the search text, ignoring
    ''' case. The search starts after the selection and wraps, so the selected row is checked last.
    ''' With 5 rows and row 3 selected, the order is 4, 0, 1, 2, 3. Setting fnd to -1 makes Next
    ''' continue at 0, and searchedCount stops the search after Count checks.
    ''' </summary>
    Private Sub butFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFindNext.Click
        Dim fnd
        fnd = 0

        If ListBoxPages.SelectedIndex >= 0 Then
            fnd = (ListBoxPages.SelectedIndex + 1) Mod ListBoxPages.Items.Count
            ListBoxPages.Invalidate(ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex))
        End If

        Dim searchedCount As Integer = 0
        For fnd = fnd To ListBoxPages.Items.Count - 1
            Dim lastSeparator = InStrRev(ListBoxPages.Items(fnd), System.IO.Path.DirectorySeparatorChar)
            Dim filenameNoPath As String = Mid(ListBoxPages.Items(fnd), lastSeparator + 1, Len(ListBoxPages.Items(fnd)) - lastSeparator)

            If InStr(filenameNoPath.ToLower, txtFind.Text.ToLower) > 0 Then
                ListBoxPages.SelectedIndex = -1
                ListBoxPages.SelectedIndex = fnd
                ListBoxPages.TopIndex = ListBoxPages.SelectedIndex
                ListBoxPages.Invalidate(ListBoxPages.GetItemRectangle(ListBoxPages.SelectedIndex))
                Exit For
            Else
                searchedCount += 1
                If searchedCount >= ListBoxPages.Items.Count Then
                    Exit For
                End If
                If fnd = ListBoxPages.Items.Count - 1 Then
                    fnd = -1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' A NativeWindow attached to a window handle when constructed. Each message is raised as
    ''' CallBackProc, and none gets default processing unless the handler calls CallDefWndProc.
    ''' </summary>
    Public Class SubClass
        Inherits System.Windows.Forms.NativeWindow

        Public Event CallBackProc(ByRef m As System.Windows.Forms.Message)

        Public Sub New(ByVal handle As IntPtr)
            AssignHandle(handle)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            RaiseEvent CallBackProc(m)
        End Sub

        Public Sub CallDefWndProc(ByRef m As System.Windows.Forms.Message)
            MyBase.WndProc(m)
        End Sub
    End Class

    ''' <summary>
    ''' A view of one kernel object named by UserID, resolved through the active document's kernel
    ''' on each use. It caches the last object found, its bitmap and handle, a property object and
    ''' extra info.
    ''' </summary>
    Public Class ListObjectInfo
        Public UserID As String
        Private m_objetCache As LMHypKernelWrp10.CLMObject = Nothing
        Public m_bmp As Bitmap
        Public m_bmpcache As Bitmap
        Public m_hbmpcache As Integer
        Private m_hbitmap As Integer
        Private m_ncc As Object = Nothing
        Private m_XtraInfo As String

        ''' <summary>
        ''' When the lookup finds nothing, the last object found is returned instead, so the entry
        ''' keeps answering after the object is gone from the kernel.
        ''' </summary>
        Public Function GetObject() As LMHypKernelWrp10.CLMObject


            Dim obj As LMHypKernelWrp10.CLMObject
            Dim kern As LMHypKernelWrp10.CLMKernel
            kern = GetKernel()
            kern.GetObjectFromName(UserID, obj)
            If obj Is Nothing Then
                obj = m_objetCache
            Else
                m_objetCache = obj
            End If
            Return obj
        End Function

        ''' <summary>
        ''' An explicitly set m_bmp wins. Otherwise the cached bitmap is reused while hbitmap still
        ''' equals the handle it was built from. A new bitmap is made from the handle with magenta
        ''' turned transparent, and a zero handle gives Nothing.
        ''' </summary>
        Public Property bmp() As System.Drawing.Bitmap
            Get
                If Not m_bmp Is Nothing Then
                    Return m_bmp
                End If
                If Not m_bmpcache Is Nothing Then
                    If m_hbmpcache = hbitmap Then
                        Return m_bmpcache
                    Else
                        m_bmpcache = Nothing
                        m_hbitmap = Nothing
                    End If
                End If
                If hbitmap = 0 Then
                    Return Nothing
                End If
                m_bmpcache = System.Drawing.Bitmap.FromHbitmap(New System.IntPtr(hbitmap))
                m_bmpcache.MakeTransparent(Color.Magenta)
                m_hbitmap = hbitmap
                m_hbmpcache = m_hbitmap
                Return m_bmpcache
            End Get
            Set(ByVal Value As System.Drawing.Bitmap)
                m_bmp = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns a set or cached handle when non-zero; otherwise it asks the object for a 32 by
        ''' 32 thumbnail, and gives 0 when the object cannot be found.
        ''' </summary>
        Public Property hbitmap() As Integer
            Get
                If m_hbitmap <> 0 Then
                    Return m_hbitmap
                End If
                Dim obj As LMHypKernelWrp10.CLMObject
                obj = GetObject()
                If obj Is Nothing Then
                    Return 0
                End If
                Return obj.GetThumnail(32, 32)
            End Get
            Set(ByVal Value As Integer)
                m_hbitmap = Value
            End Set
        End Property

        ''' <summary>
        ''' An object set through SetNetComClass is returned as is. Otherwise the kernel supplies
        ''' the property object for UserID, which is initialized with the kernel and the grid before
        ''' it is returned, or Nothing when the kernel supplies none.
        ''' </summary>
        Public Function GetNetComClass(ByRef pgrid As System.Windows.Forms.PropertyGrid) As Object

            If Not (m_ncc Is Nothing) Then
                GetNetComClass = m_ncc
                Return m_ncc
            End If
            Dim f As Object
            Dim mykernel As LMHypKernelWrp10.CLMKernel
            mykernel = GetKernel()
            mykernel.GetObjectPropertiesFromName(UserID, f)
            If f Is Nothing Then
                GetNetComClass = Nothing
                Return Nothing
            End If
            f.Init(GetKernel, pgrid)

            GetNetComClass = f
            Return f
        End Function
        Public Sub SetNetComClass(ByVal ncc As Object)
            m_ncc = ncc
        End Sub

        Public Property XtraInfo() As String
            Get
                ' A non-empty set value takes precedence; an empty one falls through to the
                ' object's Info.
                If m_XtraInfo <> "" Then
                    Return m_XtraInfo
                End If
                Dim obj As LMHypKernelWrp10.CLMObject
                obj = GetObject()
                If obj Is Nothing Then
                    Return ""
                End If
                Return obj.Info
            End Get
            Set(ByVal Value As String)
                m_XtraInfo = Value
            End Set
        End Property
        Public Property Visible() As Boolean
            Get
                Dim obj As LMHypKernelWrp10.CLMObject
                obj = GetObject()
                If obj Is Nothing Then
                    Return False
                End If
                Return obj.IsEditVisible
            End Get
            Set(ByVal Value As Boolean)
                ' The change is wrapped in undo marks and the selection is cleared before the
                ' kernel changes the object's edit visibility.
                GetKernel().UndoPropertyMarkBegin(0)
                GetKernel().UnSelectAll()
                GetKernel().SetEditVisibleStateToObject(UserID, Value)
                GetKernel().UndoPropertyMarkEnd(0)
            End Set
        End Property
        Public Property Locked() As Boolean
            Get
                Dim obj As LMHypKernelWrp10.CLMObject
                obj = GetObject()
                If obj Is Nothing Then
                    Return False
                End If
                ' The page object itself is never reported as locked.
                If obj.objectname = GetKernel.GetPageObjectName Then
                    Return False
                End If
                Return obj.IsLock
            End Get
            Set(ByVal Value As Boolean)
                ' Same undo bracketing as Visible, applied to the lock state.
                GetKernel().UndoPropertyMarkBegin(0)
                GetKernel().UnSelectAll()
                GetKernel().SetLockStateToObject(UserID, Value)
                GetKernel().UndoPropertyMarkEnd(0)
            End Set
        End Property
        ''' <summary>
        ''' Gives Nothing when no document is open.
        ''' </summary>
        Private Function GetKernel() As LMHypKernelWrp10.CLMKernel
            Dim pdoc As FormDocument
            If FormToolPages.m_app.ActiveMdiChild Is Nothing Then
                Return Nothing
            End If
            pdoc = FormToolPages.m_app.ActiveMdiChild
            Return pdoc.m_kernel
        End Function
    End Class

End Class
