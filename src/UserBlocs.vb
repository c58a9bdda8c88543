' A WinForms control that lets the user browse reusable blocks from two sources and put them into
' the document. One source is the themed libraries of ClassLibraries, chosen in a combo box; the
' other is the project's own blocks, kept as subfolders of the project's "Blocs" directory. Init
' stores the document, kernel and project path, fills the combo, preselects a theme and loads the
' custom list; until it supplies a document, the drag and double-click handlers do nothing. Both
' lists are filled by AddBlocsInListView, which tags each item with its folder. Drag, double-click
' and the add buttons turn the selected folders into a "REPOSITORY:" string of semicolon-separated
' paths, which goes to drag-and-drop or to the kernel.
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports LMWebCreatorPageRes10.LMComponent
Public Class UserBlocs
    ''' <summary>
    ''' Taken from the document in Init and left Nothing without one, which stops double-click
    ''' adding, custom block creation and the add button.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp10.CLMKernel = Nothing
    Public m_pathProject As String
    ''' <summary>
    ''' Kept so the theme combo handler can rebuild the library list later.
    ''' </summary>
    Public m_lml As ClassLibraries
    Public m_formdocument As FormDocument

    'ListView pour la bibliotheque LML et la QuickList personnelle
    'cette liste est indexée avec ListViewTag
    Class ListViewTag
        Public name As String
        Public dir As String
        Public Sub New(ByVal n As String, ByVal d As String)
            name = n
            dir = d
        End Sub
    End Class

    '------------------------------------------------
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Themes are added only when the combo is empty, so a repeated Init does not duplicate them.
    ''' Setting SelectedIndex below raises the combo's change handler, which loads the library list.
    ''' </summary>
    Public Sub Init(ByVal lml As ClassLibraries, ByVal fdoc As FormDocument, path As String)
        Dim ll As ClassLibraries.LML
        Dim le As ClassLibraries.LML
        Dim i As Integer
        Dim name As String
        Dim namefile As String
        Dim pos As Object
        Dim fson As FileInfo
        m_formdocument = fdoc
        m_pathProject = path
        m_lml = lml

        If m_formdocument Is Nothing Then
            m_kernel = Nothing
        Else
            m_kernel = fdoc.m_kernel
        End If
        If (ComboListTheme.Items.Count) = 0 Then

            For Each ll In lml.ListLibBloc
                ComboListTheme.Items.Add(ll.name)
            Next
        End If

        If Not (m_kernel Is Nothing) Then
            ' The stored name is cut at its first dot, so "Nature.lml" becomes "Nature". Each
            ' library file name loses its extension the same way, so "C:\libs\Nature.lml" gives
            ' "Nature", and a match selects that theme.
            m_kernel.GetApplicationData("LMLFilename", namefile)
            If namefile <> "" Then
                pos = InStr(namefile, ".", CompareMethod.Binary)
                If pos > 0 Then
                    namefile = Mid(namefile, 1, pos - 1)
                    namefile = namefile.Trim
                End If
                ' i counts libraries in the same order in which the combo was filled above, so it
                ' can serve as the combo index.
                i = 0
                For Each le In lml.ListLibBloc
                    fson = New System.IO.FileInfo(le.Filename)
                    name = fson.Name.Substring(0, fson.Name.Length - fson.Extension.Length)
                    If name = namefile Then
                        ComboListTheme.SelectedIndex = i
                        Exit For
                    End If
                    i = i + 1
                Next
            End If
        End If


        ' Cleared before the document check, so without a document the custom list stays empty.
        ListViewCustom.Clear()

        If fdoc Is Nothing Then
            Exit Sub
        End If
        'creer repertoire Blocs


        Try
            ' The project path is joined without a separator, so it is expected to end with one.
            ' CreateDirectory does nothing when the folder already exists, and any failure is
            ' ignored.
            Directory.CreateDirectory(m_pathProject & "Blocs")
        Catch ex As Exception

        End Try
        'Load custom de project
        UpdateListViewCustom(ListViewCustom, m_pathProject)


    End Sub

    '------------------------------------------------------------------------------------
    Private Function AddBlocsInListView(ByRef lv As ListView, ByVal name As String, ByVal dir As String) As ListViewItem
        Dim bmpi As LMUtilRes10.CBmp
        Dim item As ListViewItem
        Dim gr As Graphics
        Dim bitmap As Object
        Dim tw As System.IO.StreamReader
        Dim txt As String
        ' Each block folder must hold a meta.txt; if it is missing, this throws, and the custom
        ' loader then skips that folder.
        tw = New StreamReader(Path.Combine(dir, "meta.txt"), System.Text.Encoding.UTF8)
        txt = tw.ReadLine()
        tw.Close()
        'Ajoute image dans la listview
        item = lv.Items.Add(txt)
        item.Text = name
        ' The tag carries the folder path that every later action on the item uses.
        item.Tag = New ListViewTag(name, dir)
        'Cherche la miniature
        If System.IO.File.Exists(Path.Combine(dir, "thumbnail.png")) = True Then

            ' The thumbnail is scaled to fit a 200x200 ARGB bitmap, matching the ImageList size
            ' set by both callers, and framed in black from 0 to 199.
            bmpi = New LMUtilRes10.CBmp(Path.Combine(dir, "thumbnail.png"))

            'Cree une image pour la listview
            bitmap = New Bitmap(200, 200, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

            'Prepare le dessin
            gr = Graphics.FromImage(bitmap)
            bmpi.DrawBestFit(gr, 0, 0, 200, 200)
            bmpi.Clear()
            bmpi = Nothing
            gr.DrawRectangle(Pens.Black, 0, 0, 199, 199)
            gr.Dispose()

            'ajoute l'image
            lv.LargeImageList.Images.Add(dir, bitmap)

            'Cle de l'image
            item.ImageKey = dir

        End If

        ' Items without a thumbnail have no image key. The item is returned so the add button can
        ' select it.
        Return item
    End Function
    ''' <summary>
    ''' Each call gives the list a new ImageList. Only the library whose name equals blocstr is
    ''' added, using each object's Description as label and Directory as folder.
    ''' </summary>
    Private Sub UpdateListViewLibrary(ByRef lv As ListView, ByVal lml As ClassLibraries, ByVal blocstr As String)

        Dim ll As ClassLibraries.LML
        Dim lb As ClassLibraries.LibBloc

        lv.Items.Clear()

        'initialise les images
        Dim el As New ImageList
        el.ImageSize = New Drawing.Size(200, 200)
        lv.LargeImageList = el

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        lv.BeginUpdate()

        If (ListViewLibrary.Items.Count) = 0 Then
            For Each ll In lml.ListLibBloc
                If blocstr <> ll.name Then
                    Continue For
                End If
                For Each lb In ll.ListObjects
                    AddBlocsInListView(lv, lb.Description, lb.Directory)
                Next

            Next
        End If
        lv.EndUpdate()
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
    '-------------------------------------------------------------------------------
    Private Sub UpdateListViewCustom(ByRef lv As ListView, ByVal pathproject As String)

        ' Each subfolder of the project's "Blocs" directory becomes an item named after the
        ' folder. A missing directory or a listing error leaves the list empty, and a folder that
        ' fails to load is skipped on its own.
        Dim slg As String
        Dim dirInfo As System.IO.DirectoryInfo
        Dim tbpath As String()
        Dim el As ImageList
        lv.Items.Clear()

        'Return des sous repertoires
        Try
            If Directory.Exists(pathproject & "Blocs") = False Then
                Exit Sub
            End If
            tbpath = Directory.GetDirectories(pathproject & "Blocs")
        Catch
            Exit Sub
        End Try

        'initialise les images
        el = New ImageList
        el.ImageSize = New Drawing.Size(200, 200)
        lv.LargeImageList = el

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        lv.BeginUpdate()

        For Each slg In tbpath
            Try

                dirInfo = New DirectoryInfo(slg)
                AddBlocsInListView(lv, dirInfo.Name, slg)

            Catch ex As Exception
            End Try
        Next
        lv.EndUpdate()

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    '------------------------------------------------------------------------------------------------------------
    'Glisser-deposer des elements vers le document
    '------------------------------------------------------------------------------------------------------------
    Private Sub ListView_DoDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListViewLibrary.ItemDrag, ListViewCustom.ItemDrag
        ' Selected folders are joined in reverse selection order: with folders A and C selected at
        ' indices 0 and 2, the result is "REPOSITORY:C;A".
        Dim chainpaste As String
        Dim lv As ListView
        Dim item As ListViewItem
        Dim slg As String
        Dim info As FileInfo
        Dim ret As Integer
        Dim tab() As String

        If Me.m_formdocument Is Nothing Then
            Exit Sub
        End If

        lv = CType(sender, ListView)

        If lv.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        chainpaste = "REPOSITORY:"
        ret = 0
        For i As Integer = lv.SelectedIndices.Count - 1 To 0 Step -1

            item = lv.Items(lv.SelectedIndices(i))
            If item Is Nothing Then
                Exit Sub
            End If
            ' ret counts the folders already appended, so ";" goes only between entries.
            If ret <> 0 Then
                chainpaste = chainpaste & ";"
            End If
            chainpaste = chainpaste + item.Tag.dir
            ret = ret + 1
        Next

        'recupere coord
        If lv.SelectedIndices.Count = 1 Then
            ' For a single selection, the fourth line of meta.txt is read. If it splits on spaces
            ' into exactly four parts, parts 1 to 3 go to the document: "x 120 80 0" sets m_dragwi
            ' 120, m_draghi 80 and m_dragfloating 0. A non-numeric part makes CInt throw.
            item = lv.Items(lv.SelectedIndices(0))
            slg = Path.Combine(item.Tag.dir, "meta.txt")
            Dim inputfichier As Integer = FreeFile()
            FileOpen(inputfichier, slg, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
            Dim st As String = ""
            Try
                ' The first three lines are skipped. The Finally closes the file even when a short
                ' file makes LineInput throw at end of file.
                LineInput(inputfichier)
                LineInput(inputfichier)
                LineInput(inputfichier)
                st = LineInput(inputfichier)
            Finally
                FileClose(inputfichier)
            End Try
            tab = st.Split(" ")
            If tab.Count = 4 Then
                m_formdocument.m_dragwi = CInt(tab(1))
                m_formdocument.m_draghi = CInt(tab(2))
                m_formdocument.m_dragfloating = CInt(tab(3))
            End If
        End If

        ' The "REPOSITORY:" string is the drag data, offered as a copy.
        lv.DoDragDrop(chainpaste, DragDropEffects.Copy)


    End Sub

    '-----------------------------------------------------------------------------------------------------------
    'Double Clique ajout un element dans le CLMKernel
    '------------------------------------------------------------------------------------------------------------
    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewLibrary.DoubleClick, ListViewCustom.DoubleClick
        Dim chainpaste As String
        Dim fl As FormApp
        Dim lv As ListView
        Dim item As ListViewItem
        ' Builds the same "REPOSITORY:" string as the drag handler, but also needs a kernel, which
        ' receives the string directly.
        Dim ret

        If Me.m_formdocument Is Nothing Then
            Exit Sub
        End If

        lv = CType(sender, ListView)
        If lv.SelectedIndices.Count = 0 Then
            Exit Sub
        End If
        If m_kernel Is Nothing Then
            Exit Sub
        End If
        chainpaste = "REPOSITORY:"
        ret = 0
        For i As Integer = lv.SelectedIndices.Count - 1 To 0 Step -1

            item = lv.Items(lv.SelectedIndices(i))
            If item Is Nothing Then
                Exit Sub
            End If
            If ret <> 0 Then
                chainpaste = chainpaste & ";"
            End If
            chainpaste = chainpaste + item.Tag.dir
            ret = ret + 1
        Next
        ' After pasting, focus returns to the document's play panel and the parent FormApp's
        ' object tree is reloaded to show the new elements.
        m_kernel.PasteFromRepository(True, 0, 0, chainpaste)
        m_formdocument.panelPlay.Focus()
        fl = CType(m_formdocument.ParentForm, FormApp)
        fl.m_FormBarListElements.UcObjectTree1.ReloadAll()
    End Sub
    '------------------------------------------------------------------------------------------------------

    Private Sub ButAddCustom_Click(sender As System.Object, e As System.EventArgs) Handles ButAddCustom.Click
        Dim slg As String = ""
        Dim dirInfo As System.IO.DirectoryInfo
        Dim item As ListViewItem
        If m_kernel Is Nothing Then
            Exit Sub
        End If

        ' The folder path returned by the kernel becomes a new custom item and the only selection.
        ' If the path cannot be read as a block folder, the catch leaves the list unchanged.
        slg = m_kernel.CopyToRepository(m_pathProject)

        ListViewCustom.SelectedItems.Clear()
        ListViewCustom.SelectedIndices.Clear()
        Try
            dirInfo = New DirectoryInfo(slg)
            'Add element to listview
            item = AddBlocsInListView(ListViewCustom, dirInfo.Name, slg)
            item.Selected = True
            item.EnsureVisible()

        Catch ex As Exception
        End Try


    End Sub

    Private Sub ButDelCustom_Click(sender As System.Object, e As System.EventArgs) Handles ButDelCustom.Click
        Dim item As ListViewItem
        Dim i As Integer
        Dim slg As String
        Dim tbpath() As String

        ' Walking the selection backwards keeps the indices still to be visited valid while items
        ' are removed.
        For i = ListViewCustom.SelectedIndices.Count - 1 To 0 Step -1
            item = ListViewCustom.Items(ListViewCustom.SelectedIndices(i))
            If item Is Nothing Then
                Exit Sub
            End If
            'Delete element
            Try
                ' Files are deleted first because Directory.Delete without recursion needs an
                ' empty folder. A failure is swallowed, yet the item is still removed from the
                ' list.
                tbpath = System.IO.Directory.GetFiles(item.Tag.dir)
                For Each slg In tbpath
                    System.IO.File.Delete(slg)
                Next
                System.IO.Directory.Delete(item.Tag.dir)
            Catch
            End Try

            ListViewCustom.Items.Remove(item)
        Next

    End Sub

    ''' <summary>
    ''' The new folder is the old folder's parent plus the edited label: "...\Blocs\Old" edited to
    ''' "New" moves to "...\Blocs\New".
    ''' </summary>
    Private Sub ListViewCustom_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ListViewCustom.AfterLabelEdit
        Dim item As ListViewItem
        Dim olddir As String
        Dim newdir As String
        Dim pos As Integer
        item = ListViewCustom.Items(e.Item)
        If item Is Nothing Then
            Exit Sub
        End If

        olddir = item.Tag.dir

        newdir = item.Tag.dir
        pos = newdir.LastIndexOf(Path.DirectorySeparatorChar)
        If pos < 0 Then
            Exit Sub
        End If
        newdir = newdir.Substring(0, pos + 1) & e.Label

        Try
            Directory.Move(olddir, newdir)
            ' The tag is updated only after a successful move. On failure the edit is cancelled,
            ' so the label keeps matching the folder on disk.
            item.Tag.dir = newdir
        Catch Ex As Exception
            e.CancelEdit = True
        End Try


    End Sub


    ''' <summary>
    ''' Renaming is allowed for exactly one item. This only starts the in-place edit; the folder
    ''' move happens in AfterLabelEdit.
    ''' </summary>
    Private Sub ButRenameCustom_Click(sender As System.Object, e As System.EventArgs) Handles ButRenameCustom.Click

        If ListViewCustom.SelectedIndices.Count <> 1 Then
            Exit Sub
        End If
        Dim item As ListViewItem = ListViewCustom.Items(ListViewCustom.SelectedIndices(0))
        If (item Is Nothing) Then
            Exit Sub
        End If

        item.BeginEdit()

    End Sub

    ''' <summary>
    ''' Called from outside; the add button is enabled only when a kernel exists and GetNSelect
    ''' reports a non-zero count.
    ''' </summary>
    Public Sub ElemSelectionChanged()
        If m_kernel Is Nothing Then
            ButAddCustom.Enabled = False
            Exit Sub
        End If
        If m_kernel.GetNSelect() = 0 Then
            ButAddCustom.Enabled = False
            Exit Sub
        End If
        ButAddCustom.Enabled = True
    End Sub
    Private Sub ListViewLibrary_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListViewLibrary.SelectedIndexChanged
        If ListViewLibrary.SelectedIndices.Count = 0 Then
            ButAddToPageFromLib.Enabled = False
            Exit Sub
        End If
        ButAddToPageFromLib.Enabled = True
    End Sub
    ''' <summary>
    ''' Delete and add follow any selection, while rename needs exactly one selected item.
    ''' </summary>
    Private Sub ListViewCustom_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListViewCustom.SelectedIndexChanged
        If ListViewCustom.SelectedIndices.Count = 0 Then
            ButDelCustom.Enabled = False
            ButAddToPageFromCustom.Enabled = False
        Else
            ButDelCustom.Enabled = True
            ButAddToPageFromCustom.Enabled = True
        End If
        If ListViewCustom.SelectedIndices.Count <> 1 Then
            ButRenameCustom.Enabled = False
        Else
            ButRenameCustom.Enabled = True
        End If

    End Sub

    Private Sub ButAddToPageFromLib_Click(sender As System.Object, e As System.EventArgs) Handles ButAddToPageFromLib.Click
        ' Reuses the double-click handler with the list as sender; its event arguments are not
        ' read.
        ListView_DoubleClick(ListViewLibrary, Nothing)
    End Sub


    Private Sub ButAddToPageFromCustom_Click(sender As System.Object, e As System.EventArgs) Handles ButAddToPageFromCustom.Click
        ListView_DoubleClick(ListViewCustom, Nothing)
    End Sub

    Private Sub ComboListTheme_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboListTheme.SelectedIndexChanged
        ' Called again when Init preselects a theme; the selected combo text names the library to
        ' show.
        UpdateListViewLibrary(ListViewLibrary, m_lml, ComboListTheme.Items(ComboListTheme.SelectedIndex))
    End Sub
End Class
