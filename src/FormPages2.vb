Imports System.IO

''' <summary>
''' Lists the pages (.pag files) of the active project and opens, renames, duplicates or deletes
''' them, or makes one the home page. Files are handled as FormToolPages does: the page's web file
''' and thumbnail follow a rename or a delete. The caller refreshes the page lists afterwards.
''' </summary>
Public Class FormPages2

    Private m_app As FormApp
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_doc As FormDocument
    Private lmutil As New LMUtilCOM10.CLMUtil

    Public Sub New(ByVal app As FormApp, ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_app = app
        m_kernel = kernel
        m_doc = CType(app.ActiveMdiChild, FormDocument)
        LoadPages()
    End Sub

#Region "List"
    ''' <summary>
    ''' The project file's folder is the root of the page search, and the list shows each page
    ''' relative to it.
    ''' </summary>
    Private Function ProjectFolder() As String
        Dim fn As String = m_doc.m_project.Filename
        Return Path.GetDirectoryName(fn)
    End Function

    ''' <summary>
    ''' Walks the folder tree depth-first, each folder's own .pag files before its subfolders. A
    ''' folder that cannot be read ends the search of that branch silently, keeping whatever was
    ''' already collected.
    ''' </summary>
    Private Sub AddPages(ByVal folder As String, ByVal pages As List(Of String))
        Try
            pages.AddRange(Directory.GetFiles(folder, "*.pag"))
            For Each subdir As String In Directory.GetDirectories(folder)
                AddPages(subdir, pages)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Title from the page file: the TT: line after PAGE { (TT:NULL means none).
    ''' </summary>
    Private Function ReadPageTitle(ByVal pagefile As String) As String
        ' Reads lazily and stops after 200 lines, so a large page is never read whole. A TT: line
        ' seen before a "PAGE ... {" line is ignored, and once inside PAGE the first TT: wins. For
        ' example, "PAGE {" then "TT:Welcome" gives "Welcome", and "TT:NULL" gives "".
        Try
            Dim inPage As Boolean = False
            Dim n As Integer = 0
            For Each line As String In File.ReadLines(pagefile, System.Text.Encoding.UTF8)
                n = n + 1
                If n > 200 Then Exit For
                Dim l As String = line.Trim()
                If l.StartsWith("PAGE") And l.EndsWith("{") Then inPage = True
                If inPage And l.StartsWith("TT:") Then
                    Dim t As String = l.Substring(3)
                    If t = "NULL" Then Return ""
                    Return t
                End If
            Next
        Catch
        End Try
        Return ""
    End Function

    Private Sub LoadPages()
        ListPages.Items.Clear()
        ' Without a saved project file the list stays empty and CheckControlContext is not run.
        If m_doc Is Nothing OrElse m_doc.m_project Is Nothing OrElse m_doc.m_project.Filename = "" Then Exit Sub

        Dim folder As String = ProjectFolder()
        Dim pages As New List(Of String)
        AddPages(folder, pages)

        Dim home As String = m_doc.m_project.FirstPageFilename
        Dim current As String = m_kernel.GetCurrentPageFilename()
        ListPages.BeginUpdate()
        For Each p As String In pages
            ' Cuts the folder and its separator: with folder "Proj" and path "Proj\sub\a.pag", the
            ' list shows "sub\a.pag". This relies on every path from AddPages starting with the
            ' folder.
            Dim shown As String = p.Substring(folder.Length + 1)
            ' Paths are compared case-insensitively here and throughout, as Windows file names
            ' are.
            If String.Compare(p, home, True) = 0 Then shown = shown & "  (home)"
            Dim item As New ListViewItem(shown)
            item.SubItems.Add(ReadPageTitle(p))
            ' The full path lives in Tag, and SelectedPage and SelectPage read only Tag, so the
            ' "(home)" suffix on the text does not matter to them.
            item.Tag = p
            If String.Compare(p, current, True) = 0 Then item.Font = New Font(ListPages.Font, FontStyle.Bold)
            ListPages.Items.Add(item)
        Next
        ListPages.EndUpdate()
        CheckControlContext()
    End Sub

    Private Function SelectedPage() As String
        ' Only the first selected item counts.
        If ListPages.SelectedItems.Count = 0 Then Return Nothing
        Return CStr(ListPages.SelectedItems(0).Tag)
    End Function

    Private Sub SelectPage(ByVal pagefile As String)
        For Each item As ListViewItem In ListPages.Items
            If String.Compare(CStr(item.Tag), pagefile, True) = 0 Then
                item.Selected = True
                item.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub CheckControlContext()
        Dim p As String = SelectedPage()
        ' isHome tells Delete and Home to stay disabled for the project's first page.
        Dim isHome As Boolean = p IsNot Nothing AndAlso String.Compare(p, m_doc.m_project.FirstPageFilename, True) = 0
        butOpen.Enabled = p IsNot Nothing
        butRename.Enabled = p IsNot Nothing
        butDuplicate.Enabled = p IsNot Nothing
        ' The home page cannot be deleted, as in FormToolPages.
        butDelete.Enabled = p IsNot Nothing And Not isHome
        ' Making the home page home again would do nothing, so the button is off for it.
        butHome.Enabled = p IsNot Nothing And Not isHome
    End Sub

    Private Sub ListPages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListPages.SelectedIndexChanged
        CheckControlContext()
    End Sub

    Private Sub ListPages_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListPages.DoubleClick
        ' A double-click opens the page; butOpen_Click ignores its arguments, so Nothing is
        ' passed.
        butOpen_Click(Nothing, Nothing)
    End Sub
#End Region

#Region "Files"
    ''' <summary>
    ''' Published file of a page, as FormToolPages maps it: relative to ScnPath, rebased on WebPath,
    ''' with the page's web extension.
    ''' </summary>
    Private Function WebFileOf(ByVal pagefile As String, ByVal ext As String) As String
        ' For example, ScnPath\sub\a.pag becomes sub\a.pag, then WebPath\sub\a.pag, and with ext
        ' ".html" it becomes WebPath\sub\a.html once ValidateNameForFTP has run.
        Dim web As String = lmutil.FileToRelatifPath(m_kernel.ScnPath, pagefile)
        web = lmutil.FileToAbsolutePath(m_kernel.WebPath, web)
        web = lmutil.ValidateNameForFTP(m_kernel.WebPath, web)
        Return web.Replace(".pag", ext)
    End Function

    Private Function ThumbnailOf(ByVal pagefile As String) As String
        Dim fi As New FileInfo(pagefile)
        ' The thumbnail sits beside the page: dir\home.pag maps to dir\~tn_home.gif.
        Return Path.Combine(fi.DirectoryName, "~tn_" & Path.GetFileNameWithoutExtension(fi.Name) & ".gif")
    End Function

    ''' <summary>
    ''' Asks for a page name (without extension) and returns the new .pag path beside the given
    ''' page, or Nothing when cancelled or invalid.
    ''' </summary>
    Private Function AskPageName(ByVal prompt As String, ByVal pagefile As String, ByVal proposed As String) As String
        ' InputBox returns an empty string on Cancel, which the empty check below turns into
        ' Nothing.
        Dim name As String = InputBox(prompt, Me.Text, proposed)
        If name Is Nothing Then Return Nothing
        name = name.Trim()
        If name = "" Then Return Nothing
        If name.IndexOfAny("\/<>|?*:""".ToCharArray()) <> -1 Or name.EndsWith(".") Then
            MsgBox("A page name cannot contain \ / < > | ? * : "" or end with a dot.", MsgBoxStyle.Exclamation, Me.Text)
            Return Nothing
        End If
        ' A typed ".pag" suffix is dropped in any case, so "News.PAG" does not become
        ' "News.PAG.pag".
        If name.ToLower().EndsWith(".pag") Then name = name.Substring(0, name.Length - 4)
        ' The new page always goes in the same folder as the original, so a rename never moves a
        ' page between folders.
        Dim sn As String = Path.Combine(New FileInfo(pagefile).DirectoryName, name & ".pag")
        ' An existing file is refused here, so the later File.Move and File.Copy never meet a
        ' target that is already there.
        If File.Exists(sn) Then
            MsgBox("A page with this name already exists.", MsgBoxStyle.Exclamation, Me.Text)
            Return Nothing
        End If
        Return sn
    End Function
#End Region

#Region "Commands"
    Private Sub butOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpen.Click
        Dim p As String = SelectedPage()
        If p Is Nothing Then Exit Sub
        ' The dialog closes with OK after the switch, so the caller refreshes its page lists.
        m_app.SwitchToPage(p)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRename.Click
        Dim p As String = SelectedPage()
        If p Is Nothing Then Exit Sub
        Dim sn As String = AskPageName("New name of the page:", p, Path.GetFileNameWithoutExtension(p))
        If sn Is Nothing Then Exit Sub

        ' The web extension is read from the old path, before the page file moves.
        Dim ext As String = m_kernel.GetWebExtensionFromPageFile(p)
        ' The .pag file moves first, and if that fails nothing else changes. The web file and
        ' thumbnail moves that follow ignore their failures, for example when the page was never
        ' published.
        Try
            File.Move(p, sn)
        Catch ex As Exception
            MsgBox("The page could not be renamed: " & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
        Try
            File.Move(WebFileOf(p, ext), WebFileOf(sn, ext))
        Catch
        End Try
        Try
            File.Move(ThumbnailOf(p), ThumbnailOf(sn))
        Catch
        End Try

        ' When the renamed page is the open one, the kernel's page object and current filename are
        ' pointed at the new path.
        If String.Compare(p, m_kernel.GetCurrentPageFilename(), True) = 0 Then
            Dim page As LMHypPageWRP10.CLMPage
            m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, page)
            page.Filename = sn
            m_kernel.SetCurrentPageFilename(sn)
        End If
        ' Renaming the home page updates the project's first page and saves the project at once.
        If String.Compare(p, m_doc.m_project.FirstPageFilename, True) = 0 Then
            m_doc.m_project.FirstPageFilename = sn
            m_doc.m_project.Save()
        End If
        ' The list is rebuilt, then the renamed page is selected again.
        LoadPages()
        SelectPage(sn)
    End Sub

    Private Sub butDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDuplicate.Click
        Dim p As String = SelectedPage()
        If p Is Nothing Then Exit Sub
        ' The open page is saved first so the copy has its latest state.
        If String.Compare(p, m_kernel.GetCurrentPageFilename(), True) = 0 Then
            ' If IsSave returns 0, the duplicate stops before any name is asked.
            If m_kernel.IsSave() = 0 Then Exit Sub
        End If
        Dim sn As String = AskPageName("Name of the copy:", p, Path.GetFileNameWithoutExtension(p) & "_copy")
        If sn Is Nothing Then Exit Sub
        Try
            ' Only the .pag file is copied; no web file or thumbnail is made for the copy.
            File.Copy(p, sn)
        Catch ex As Exception
            MsgBox("The page could not be copied: " & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
        LoadPages()
        SelectPage(sn)
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        Dim p As String = SelectedPage()
        If p Is Nothing Then Exit Sub
        ' This repeats the button rule, so the home page is never deleted from this handler.
        If String.Compare(p, m_doc.m_project.FirstPageFilename, True) = 0 Then Exit Sub
        If MsgBox("Delete the page """ & Path.GetFileName(p) & """ and its web page?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Me.Text) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        ' The editor leaves the page before it is removed.
        If String.Compare(p, m_kernel.GetCurrentPageFilename(), True) = 0 Then
            ' The editor moves to the home page. If the kernel still reports the doomed page as
            ' current, the switch did not happen and nothing is deleted.
            m_app.SwitchToPage(m_doc.m_project.FirstPageFilename)
            If String.Compare(p, m_kernel.GetCurrentPageFilename(), True) = 0 Then Exit Sub
        End If

        ' The web extension is read while the page file still exists.
        Dim ext As String = m_kernel.GetWebExtensionFromPageFile(p)
        Try
            ' The page file goes first, and a failure here stops everything. The thumbnail and web
            ' deletions after it ignore errors.
            File.Delete(p)
        Catch ex As Exception
            MsgBox("The page could not be deleted: " & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
        Dim web As String = WebFileOf(p, ext)
        Try
            File.Delete(ThumbnailOf(p))
        Catch
        End Try
        ' The web page and its companion share one Try, so an exception from the first delete
        ' skips the second.
        Try
            File.Delete(web)
            ' HTML pages also have a companion "<name>pag.html".
            If ext = ".html" Then File.Delete(web.Replace(".html", "pag.html"))
        Catch
        End Try
        LoadPages()
    End Sub

    Private Sub butHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHome.Click
        Dim p As String = SelectedPage()
        If p Is Nothing Then Exit Sub
        ' The home page changes and the project is saved immediately, with no confirmation.
        m_doc.m_project.FirstPageFilename = p
        m_doc.m_project.Save()
        LoadPages()
        SelectPage(p)
    End Sub
#End Region

End Class
