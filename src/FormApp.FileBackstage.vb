' Drives the File backstage of the main form: opening a recent or browsed project, creating one
' from a bundled template, closing, saving, save-as, reload, print and exit, and rebuilding the
' ribbon's browser buttons. When a folder is picked in the explorer control, each project found
' there becomes a 255-pixel tile. The tile is a rounded frame drawn with AddRoundRect and filled
' with a thumbnail that GetThumbnailFilename finds through GetPageName. Double clicks on either
' list and the open button all go through ribButOpenOK_Click, which opens the item's Tag path.
' Save-as repeats its dialog until the chosen target passes every folder check, then saves, closes
' and reopens the project at the new path.
Imports Elegant.Ui.Ribbon
Imports Elegant.Ui.Resources
Imports Elegant.Ui.Theme
Imports Elegant.Ui.NavigationBar
Imports System.Runtime.InteropServices
Imports System.IO
Imports System
Imports System.Resources

Imports LMComponent10
Imports LMWebCreatorKernelRes10
Imports LMTabCtl
Imports LMUtilRes10
Imports Cfgmodule
Imports WIN32Interfaces
Imports AxSHDocVw
Imports System.Data.SqlClient
Imports klingon.IniFiles

Imports System.Drawing

Imports LMKernelPro10

Imports Elegant
Imports Elegant.Ui

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one closed rounded rectangle to gp, clockwise from the top edge through the four
    ''' corner arcs. Each value is cut down with Int before CInt, so 2.9 becomes 2 rather than 3.
    ''' With radius 0 no arcs are added and the four lines make a plain rectangle. GraphicsPath
    ''' joins each new segment to the previous end point, so the small gap between a line's end and
    ''' the next arc's start is closed by a connecting line. Example: 0,0,254,254,15 gives a top
    ''' line from x=15 to x=224 and a first arc in the 30x30 box at (224,0).
    ''' </summary>
    Public Sub AddRoundRect(ByVal gp As System.Drawing.Drawing2D.GraphicsPath, ByVal X As Double, ByVal Y As Double, ByVal width As Double, ByVal height As Double, ByVal radius As Double)
        gp.AddLine(CInt(Int(X + radius)), CInt(Int(Y)), CInt(Int(X + width - (radius * 2))), CInt(Int(Y)))
        ' Each corner arc lies in a square of side 2*radius; this one sweeps 90 degrees from the
        ' top (270) down into the right edge.
        If radius > 0 Then gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y)), CInt(Int((radius * 2))), CInt(Int((radius * 2))), 270, 90)
        gp.AddLine(CInt(Int(X + width)), CInt(Int(Y + radius)), CInt(Int(X + width)), CInt(Int(Y + height - (radius * 2))))
        If radius > 0 Then gp.AddArc(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height - (radius * 2))), CInt(Int((radius * 2))), CInt(Int((radius * 2))), 0, 90)
        gp.AddLine(CInt(Int(X + width - (radius * 2))), CInt(Int(Y + height)), CInt(Int(X + radius)), CInt(Int(Y + height)))
        If radius > 0 Then gp.AddArc(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int((radius * 2))), CInt(Int((radius * 2))), 90, 90)
        gp.AddLine(CInt(Int(X)), CInt(Int(Y + height - (radius * 2))), CInt(Int(X)), CInt(Int(Y + radius)))
        If radius > 0 Then gp.AddArc(CInt(Int(X)), CInt(Int(Y)), CInt(Int((radius * 2))), CInt(Int((radius * 2))), 180, 90)
        gp.CloseFigure()
    End Sub

    ''' <summary>
    ''' Finds the start page recorded in the project file, resolves it against the project's folder
    ''' with util.FileToAbsolutePath, and looks next to that page for an image named "~tn_" plus the
    ''' page's base name. A .png is preferred over a .gif. The result is "" when no page is recorded
    ''' or neither image exists.
    ''' </summary>
    Public Function GetThumbnailFilename(ByVal prj As String) As String
        Dim info As FileInfo
        Dim dir As Object
        Dim pagename As String
        Dim tn As String
        info = New FileInfo(prj)
        dir = info.DirectoryName
        pagename = GetPageName(prj)
        ' GetPageName can return Nothing when no marker line is found; in VB, Nothing = "" is
        ' True, so that case also ends here.
        If pagename = "" Then Return ""

        pagename = util.FileToAbsolutePath(dir + "\", pagename)

        info = New FileInfo(pagename)
        ' Mid is 1-based and strips the extension by length: Name "index.html" (10) minus ".html"
        ' (5) keeps the first 5 characters, "index".
        pagename = Mid(info.Name, 1, Len(info.Name) - Len(info.Extension))
        tn = info.DirectoryName + "\~tn_" + pagename + ".png"
        If File.Exists(tn) Then Return tn
        tn = info.DirectoryName + "\~tn_" + pagename + ".gif"
        If File.Exists(tn) Then Return tn
        Return ""
    End Function

    ''' <summary>
    ''' Reads the project file as UTF-8, one trimmed line at a time. For names ending in ".xsc" the
    ''' page is the text after the first "FirstNode=". For any other file it is the trimmed line
    ''' that follows the first line equal to "GENERAL {". An exception while reading returns "".
    ''' </summary>
    Private Function GetPageName(ByVal projectname As String) As String
        Dim sr As StreamReader
        Dim line As String
        Dim pos As Object
        Dim pagename As Object

        sr = New StreamReader(projectname, System.Text.Encoding.UTF8)

        ' EndsWith here is case-sensitive, so a file ending in ".XSC" takes the other branch.
        If projectname.EndsWith(".xsc") Then
            Try
                Do While sr.EndOfStream = False
                    line = sr.ReadLine().Trim()

                    pos = InStr(line, "FirstNode=")
                    If pos > 0 Then
                        ' "FirstNode=" is 10 characters and InStr is 1-based, so for
                        ' "FirstNode=home.html" pos is 1 and Mid from 11 gives "home.html".
                        pagename = Mid(line, pos + 10)

                        sr.Close()
                        Return pagename
                    End If
                Loop
                sr.Close()
            Catch ex As Exception
                Return ""
            End Try
        Else
            Try
                Do While sr.EndOfStream = False
                    line = sr.ReadLine().Trim()
                    If line = "GENERAL {" Then
                        ' The next line is taken whatever it holds; at end of file ReadLine gives
                        ' Nothing, Trim throws, and the Catch returns "".
                        Dim page = sr.ReadLine().Trim()
                        sr.Close()
                        Return page
                    End If
                Loop
                sr.Close()
            Catch ex As Exception
                Return ""
            End Try
        End If

    End Function

    Private Sub ListViewRecent_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewRecent.DoubleClick
        ' The click handler ignores sender and e, so passing Nothing is enough to open the
        ' selected recent project.
        ribButOpenOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The tooltip is set only when the text under the mouse differs from the current one, so it is
    ''' not reset on every mouse move over the same item.
    ''' </summary>
    Private Sub ListViewRecent_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewRecent.MouseMove
        Dim lv As ListViewItem
        lv = ListViewRecent.GetItemAt(e.X, e.Y)
        If lv Is Nothing Then
            If ToolTip1.GetToolTip(ListViewRecent) <> "" Then ToolTip1.SetToolTip(ListViewRecent, "")
        Else
            If ToolTip1.GetToolTip(ListViewRecent) <> lv.ToolTipText Then ToolTip1.SetToolTip(ListViewRecent, lv.ToolTipText)
        End If
    End Sub

    ''' <summary>
    ''' Takes the first selected item from the list on the active tab: the recent list, or else the
    ''' browse list. Its Tag holds the project path. The backstage is hidden only if a child
    ''' document is active afterwards, so when nothing opens the backstage stays up.
    ''' </summary>
    Private Sub ribButOpenOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButOpenOK.Click
        Dim lv As ListViewItem
        ribFormApp.Cursor = Cursors.WaitCursor
        If ribTabControlOpen.SelectedTabPage Is ribTabPageRecent Then
            If ListViewRecent.SelectedItems.Count <= 0 Then
                lv = Nothing
            Else
                lv = ListViewRecent.SelectedItems.Item(0)
            End If
        Else
            If ListView1.SelectedItems.Count <= 0 Then
                lv = Nothing
            Else
                lv = ListView1.SelectedItems.Item(0)
            End If
        End If
        If Not lv Is Nothing Then OpenDocument(lv.Tag, True)
        If Not Me.ActiveMdiChild Is Nothing Then ribFormApp.BackstageViewVisible = False
        ribFormApp.Cursor = Cursors.Default
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Handles Enter, so this runs each time the browse tab page gets focus. When a stored project
    ''' path exists, the resource directory name is appended with a trailing separator and saved
    ''' back before the explorer is pointed at it.
    ''' </summary>
    Private Sub ribTabPageBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribTabPageBrowse.Enter
        Dim projectfolder As String

        If m_bidonkernel.GetOpenFileInitialDirectory("Path_Projects", projectfolder) Then
            projectfolder = Path.Combine(projectfolder, m_ResManApp.GetString("RES_PROJECTDIRECTORY")) + Path.DirectorySeparatorChar
            m_bidonkernel.SetOpenFileInitialDirectory("Path_Projects", projectfolder)
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Init gets the version flag before SetPath, so the explorer is set up before it lists the
        ' folder.
        Me.UcExplorerBrowser1.Init(m_bidonkernel.isjQueryMobileVersion())

        Me.UcExplorerBrowser1.SetPath(projectfolder)

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the browse list for the chosen folder. The list and its image list are cleared
    ''' together, so the item at position n always uses image n. A Nothing folder leaves both empty.
    ''' </summary>
    Private Sub UcExplorerBrowser1_SelectionChanged(ByVal newFolder As String) Handles UcExplorerBrowser1.SelectionChanged
        Dim path As String
        Dim projects() As String
        Dim project As String
        Dim bmp As CBmp

        Dim rect As Rectangle
        CheckOpenProjectButtonState()
        ListView1.Items.Clear()
        ImageListBrowse.Images.Clear()
        If newFolder Is Nothing Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        Dim info As FileInfo = New FileInfo(Application.ExecutablePath)
        ' The placeholder image is looked up under Lib\Materials\Projects in the executable's own
        ' folder.
        path = info.Directory.FullName + "\"

        projects = UcExplorerBrowser1.GetProjects()
        For Each project In projects
            ' Any failure while finding the thumbnail, such as an unreadable project file, falls
            ' back to the same placeholder as a missing thumbnail.
            Try
                Dim path_tn = GetThumbnailFilename(project)
                If path_tn <> "" Then
                    bmp = New CBmp(path_tn)
                Else
                    bmp = New CBmp(path + "Lib\Materials\Projects\notfound.bmp")
                End If
            Catch ex As Exception
                bmp = New CBmp(path + "Lib\Materials\Projects\notfound.bmp")
            End Try

            ' Each tile is 255x255 ARGB. The frame spans 0..254 with 15-pixel corners, and the
            ' image is fitted into a 235x235 box and shifted by 10 pixels, leaving a 10-pixel
            ' margin inside the frame.
            Dim bm = New System.Drawing.Bitmap(255, 255, Imaging.PixelFormat.Format32bppArgb)
            bmp.GetBmpBestFitRect(235, 235, rect)

            Dim g = Graphics.FromImage(bm)
            Dim rrect = New Drawing2D.GraphicsPath
            Me.AddRoundRect(rrect, 0, 0, 254, 254, 15)
            Using fillBrush As New SolidBrush(Color.FromArgb(239, 246, 253)), framePen As New Pen(Color.FromArgb(139, 160, 188))
                g.FillPath(fillBrush, rrect)
                g.DrawPath(framePen, rrect)
            End Using

            ' A drawing error is ignored, so that project still gets a tile with an empty frame.
            Try
                If bmp.Active() = True Then
                    bmp.Draw(g, rect.X + 10, rect.Y + 10, rect.Width, rect.Height)
                End If
            Catch ex As Exception

            End Try
            g.Dispose()
            rrect.Dispose()
            ' The image is added before its item, so Count - 1 below is the index of this tile.
            ImageListBrowse.Images.Add(bm)

            Dim finfo As New FileInfo(project)

            ' The item text is the file name without its extension; the full path goes in the
            ' tooltip and in Tag, which ribButOpenOK_Click passes to OpenDocument.
            Dim lv As ListViewItem = ListView1.Items.Add(finfo.Name.Substring(0, finfo.Name.Length - finfo.Extension.Length))
            lv.ToolTipText = finfo.FullName
            lv.Tag = project
            lv.ImageIndex = ImageListBrowse.Images.Count - 1
        Next

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ribButOpenOK_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Open is enabled only while the list on the visible tab has a selection; Refresh is shown
    ''' only on the browse tab.
    ''' </summary>
    Private Sub CheckOpenProjectButtonState()
        If ribTabControlOpen.SelectedTabPage Is ribTabPageBrowse Then
            ribButOpenOK.Enabled = (ListView1.SelectedItems.Count > 0)
            ribButRefresh.Visible = True
        Else
            ribButOpenOK.Enabled = (ListViewRecent.SelectedItems.Count > 0)
            ribButRefresh.Visible = False
        End If

    End Sub


    Private Sub ListView1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseMove
        Dim lv As ListViewItem
        lv = ListView1.GetItemAt(e.X, e.Y)
        If lv Is Nothing Then
            If ToolTip1.GetToolTip(ListView1) <> "" Then ToolTip1.SetToolTip(ListView1, "")
        Else
            If ToolTip1.GetToolTip(ListView1) <> lv.ToolTipText Then ToolTip1.SetToolTip(ListView1, lv.ToolTipText)
        End If
    End Sub

    ''' <summary>
    ''' A hidden FormDocument with id -1 loads the bundled template project so CreateNewProject can
    ''' run. Its result code picks what follows. 0 or less opens nothing. A code other than 3
    ''' reloads the new file, sets GenPag to 0 and alignment 2, then saves. Codes 1 and 3 open the
    ''' file directly, and 2 goes through OpenDocumentAfterCopyTemplate.
    ''' </summary>
    Private Sub ribFileNewProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ribFileNewProject.Click, ribFileNewProject2.Click
        Dim info As FileInfo
        Dim projectfolder As String
        Dim newdoc As FormDocument
        Dim withheader = True

        Dim doc_filename As String = ""
        Dim newproject

        If m_licence.IsValid(LMComponent10.CLMLicence.Platform.eWindows) = 1 Then
            withheader = False
        End If

        newdoc = New FormDocument(Me, -1)
        newdoc.SetPreference(m_preference)
        newdoc.Visible = False
        info = New FileInfo(Application.ExecutablePath)
        ' The template's extension, .lmc or .lwc, follows isjQueryMobileVersion, the same split
        ' used for the save-as filter below.
        If m_bidonkernel.isjQueryMobileVersion() Then
            newdoc.LoadFile(Path.Combine(info.Directory.FullName, "Lib", "Materials", "Projects", "Project.lmc"), "")
        Else
            newdoc.LoadFile(Path.Combine(info.Directory.FullName, "Lib", "Materials", "Projects", "Project.lwc"), "")
        End If

        ' Same project-folder adjustment as when the browse tab is entered, so the new project
        ' starts in that folder.
        If m_bidonkernel.GetOpenFileInitialDirectory("Path_Projects", projectfolder) Then
            projectfolder = Path.Combine(projectfolder, m_ResManApp.GetString("RES_PROJECTDIRECTORY")) + Path.DirectorySeparatorChar
            m_bidonkernel.SetOpenFileInitialDirectory("Path_Projects", projectfolder)
        End If

        newproject = newdoc.CreateNewProject
        If newproject > 0 Then
            ribFormApp.Cursor = Cursors.WaitCursor
            doc_filename = newdoc.m_project.Filename
            If newproject <> 3 Then '<Not import project>
                newdoc.m_project.LoadFile(doc_filename)

                newdoc.m_project.GenPag = 0
                newdoc.m_project.projectAlignment = 2 ' <centered> by default
                newdoc.m_project.Save()


            End If
        End If

        ' Cleanup runs whatever CreateNewProject returned. The shared object tree and element
        ' panel are cleared before the temporary document is closed and disposed, and only then is
        ' the real file opened.
        m_FormBarListElements.UcObjectTree1.ClearAll()
        m_UcElement.CleanObjectsNotManageTabelems()
        newdoc.CleanAll()
        newdoc.Close()
        newdoc.Dispose()
        newdoc = Nothing

        If newproject = 1 Or newproject = 3 Then
            OpenDocument(doc_filename, False)
            If Not Me.ActiveMdiChild Is Nothing Then ribFormApp.BackstageViewVisible = False
            ribFormApp.Cursor = Cursors.Default

        ElseIf newproject = 2 Then
            OpenDocumentAfterCopyTemplate(doc_filename)
        End If


    End Sub

    ''' <summary>
    ''' After closing the active document, the backstage switches to the open page so another
    ''' project can be picked.
    ''' </summary>
    Private Sub ribFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribFileClose2.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = Me.ActiveMdiChild

        doc.Close()
        ribFormApp.BackstageView.CurrentPage = ribFileOpen
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ribFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument

        doc = Me.ActiveMdiChild
        Me.Cursor = Cursors.WaitCursor
        Dim strSelectables() As String

        ' The selected names are captured before SaveClick and restored after it, so the user's
        ' selection is put back after saving.
        doc.m_kernel.GetListNameSelect(strSelectables)

        doc.m_kernel.SaveClick()

        doc.m_kernel.SetListNameSelect(strSelectables)

        If Not Me.ActiveMdiChild Is Nothing Then ribFormApp.BackstageViewVisible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' When IsSave() returns 0 nothing happens. Otherwise the dialog repeats until a target passes
    ''' every check. In each check, OK on the message box means choose again and Cancel ends the
    ''' command without saving. Only after all checks pass does SaveProjectAs copy the project,
    ''' after which the old document is closed and the new path opened.
    ''' </summary>
    Private Sub ribFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribFileSaveAs2.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim doc As FormDocument
        doc = Me.ActiveMdiChild

        If doc.m_kernel.IsSave() = 0 Then Exit Sub
        Dim dlg As SaveFileDialog
        Dim info As FileInfo
        Dim sf As String

        While True
            info = New FileInfo(doc.m_project.Filename)
            Dim openfiledir As String = ""
            doc.m_kernel.GetOpenFileInitialDirectory("Path_Projects", openfiledir)
            dlg = New SaveFileDialog
            dlg.Title = ""
            If (m_bidonkernel.isjQueryMobileVersion()) Then
                dlg.Filter = m_ResManString.GetString("RES_FILTER_LMC")
                dlg.DefaultExt = ".lmc"
            Else
                dlg.Filter = m_ResManString.GetString("RES_FILTER_LWC")
                dlg.DefaultExt = ".lwc"
            End If
            dlg.FileName = info.Name
            dlg.InitialDirectory = openfiledir
            dlg.CheckPathExists = True
            ' The dialog's own overwrite prompt is off because the loop below asks its own
            ' question about existing files.
            dlg.OverwritePrompt = False ' to enable overwrite in the same directory, not in different ones
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ribFormApp.Cursor = Cursors.WaitCursor
                ' Project - Model: check if the saved file name is an existent project file name and has the same extension -> ask for an overwrite permission
                If (File.Exists(dlg.FileName)) Then
                    Dim answer As DialogResult
                    answer = MsgBox(m_ResManString.GetString("RES_PROJECT_EXISTS"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, m_ResManString.GetString("RES_ERROR"))
                    If (answer = Windows.Forms.DialogResult.OK) Then
                        ' Change project name and continue process
                        ' Repeat save as window
                        Continue While
                    Else
                        ' end task
                        ribFormApp.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
                ' End Project - Model: check if the saved file name is an existent project file name and has the same extension -> ask for an overwrite permission

                sf = dlg.FileName
                info = New FileInfo(sf)
                ' Nicht erlauben, wenn am Zielort bereits ein lwc/lmc liegt
                If (CheckIfLWCExistInPath(info.DirectoryName)) Then
                    Dim answer As DialogResult
                    sf = info.Directory.FullName
                    sf = sf + Path.DirectorySeparatorChar + info.Name.Substring(0, info.Name.Length - info.Extension.Length)
                    sf = sf + Path.DirectorySeparatorChar + info.Name
                    info = New FileInfo(sf)
                    'Check in Directory which should be written 
                    If (info.Exists()) Then
                        answer = MsgBox(m_ResManString.GetString("RES_PROJECT_EXISTS"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, m_ResManString.GetString("RES_ERROR"))
                        If (answer = Windows.Forms.DialogResult.OK) Then
                            ' Change project name and continue process
                            ' Repeat save as window
                            Continue While
                        Else
                            ' end task
                            ribFormApp.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                    'Check in Directory below the later project directory 
                    If (CheckIfLWCExistInPath(info.DirectoryName)) Then
                        answer = MsgBox(m_ResManString.GetString("RES_PROJECT_CANT_HAVE_OTHER_PROJECTS_UNDER"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, m_ResManString.GetString("RES_ERROR"))
                        If (answer = Windows.Forms.DialogResult.OK) Then
                            ' Change project name and continue process
                            ' Repeat save as window
                            Continue While
                        Else
                            ' end task
                            ribFormApp.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                End If
                ' This rejects any target inside the current project's folder, so a project is
                ' never saved beneath itself. The test is a substring match with a trailing
                ' separator: C:\Sites\A\ matches C:\Sites\A\B\New.lwc but not C:\Sites\AB\New.lwc.
                If dlg.FileName.Contains(New FileInfo(doc.m_project.Filename).DirectoryName + Path.DirectorySeparatorChar) Then
                    Dim answer As DialogResult
                    answer = MsgBox(m_ResManString.GetString("RES_PROJECT_CANT_HAVE_OTHER_PROJECTS_UNDER"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, m_ResManString.GetString("RES_ERROR"))
                    If (answer = Windows.Forms.DialogResult.OK) Then
                        ' Change project name and continue process
                        ' Repeat save as window
                        Continue While
                    Else
                        ' end task
                        ribFormApp.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    ' Leaving the loop here is the only way to reach the save; every other branch
                    ' repeats the dialog or exits.
                    Exit While

                End If
            Else
                ' end task
                Exit Sub
            End If
        End While

        ' On failure the current document stays open and unchanged.
        If Not SaveProjectAs(doc.m_project.Filename, sf) Then
            ribFormApp.Cursor = Cursors.Default
            Exit Sub
        End If

        doc.Close()

        OpenDocument(sf, False)
        If Not Me.ActiveMdiChild Is Nothing Then ribFormApp.BackstageViewVisible = False
        ribFormApp.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reload is handed to the active document's own refresh handler; the backstage closes only if
    ''' a document is still active.
    ''' </summary>
    Private Sub ribFileReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ribFormApp.Cursor = Cursors.WaitCursor
        Dim doc As FormDocument
        doc = Me.ActiveMdiChild

        doc.MenuItemRefresh_Click(Nothing, Nothing)

        If Not Me.ActiveMdiChild Is Nothing Then ribFormApp.BackstageViewVisible = False
        ribFormApp.Cursor = Cursors.Default
    End Sub

    Private Sub ribFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribFilePrint2.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        ' The print dialog is owned by an invisible 487x376 form centred on the main window, so
        ' the dialog appears over the application. Example: a 1287-wide window gives Left = (1287
        ' - 487) / 2 = 400.
        Dim dummy As New System.Windows.Forms.Form
        dummy.Width = 487
        dummy.Height = 376
        dummy.Left = (Me.Width - dummy.Width) / 2
        dummy.Top = (Me.Height - dummy.Height) / 2
        dummy.Opacity = 0
        dummy.ShowInTaskbar = False
        dummy.StartPosition = FormStartPosition.Manual
        dummy.Show(Me)

        PrintDialog1.UseEXDialog = True
        ' Cancelling still closes and disposes the invisible owner and prints nothing.
        If PrintDialog1.ShowDialog(dummy) <> Windows.Forms.DialogResult.OK Then
            dummy.Close()
            dummy.Dispose()
            Exit Sub
        End If
        PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
        PrintDocument1.Print()

        dummy.Close()
        dummy.Dispose()

        If Not Me.ActiveMdiChild Is Nothing Then ribFormApp.BackstageViewVisible = False

    End Sub

    Private Sub ribFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribFileExit2.Click
        ' Any error raised while closing the form is ignored.
        On Error Resume Next

        Me.Close()
    End Sub

    ''' <summary>
    ''' Supplies the abort callback that GetThumbnailImage takes; returning False never asks it to
    ''' stop.
    ''' </summary>
    Private Function CallbackBidon() As Boolean
        Return False
    End Function


    ''' <summary>
    ''' Rebuilds every browser entry from the preferences: buttons in browserGrp, entries in the
    ''' remove and edit popups, and buttons in the quick access toolbar. Old group buttons are
    ''' always removed from index 0 until three controls remain. That works because, in WinForms,
    ''' SendToBack moves a control to the end of its parent's Controls collection, keeping the add,
    ''' edit and remove buttons last. In the toolbar, the first three controls are kept and
    ''' everything from index 3 on is removed.
    ''' </summary>
    Private Sub RefreshBrowserMenu()
        Dim i As Integer
        Dim iblock As Control
        Dim label As String
        Dim path As String
        Dim info As FileInfo
        Dim bmp As Bitmap
        Dim bmpLarge As Image
        Dim bmp24 As Image
        Dim bmp16 As Image
        Dim browserButton As Elegant.Ui.Button
        Dim removeEntry As Elegant.Ui.Button
        Dim editEntry As Elegant.Ui.Button
        Dim bq As Elegant.Ui.Button

        While browserGrp.Controls.Count > 3
            iblock = browserGrp.Controls(0)
            RemoveHandler iblock.Click, AddressOf ribBrowser2_Click
            browserGrp.Controls.RemoveAt(0)
        End While


        While ribFormApp.QuickAccessToolbarControls.Count > 3
            iblock = browserGrp.Controls(0)
            ribFormApp.QuickAccessToolbarControls.RemoveAt(3)
        End While


        Dim removePopup As New PopupMenu
        Dim editPopup As New PopupMenu

        ' Browsers whose executable no longer exists are skipped, so they get no entries until the
        ' file reappears.
        For i = 0 To m_preference.GetBrowserCount - 1
            m_preference.GetBrowser(i, label, path)

            If Not System.IO.File.Exists(path) Then Continue For
            info = New FileInfo(path)

            ' Known executable names map to fixed positions 0 to 5 in ImageListBrowsers. Any other
            ' path gets position 3 if its full path contains the same name as that case, and
            ' otherwise the generic image at 6.
            Select Case info.Name.ToUpper()
                Case "IEXPLORE.EXE"
                    bmp = ImageListBrowsers.Images.Item(0)
                Case "OPERA.EXE"
                    bmp = ImageListBrowsers.Images.Item(3)
                Case "FIREFOX.EXE"
                    bmp = ImageListBrowsers.Images.Item(1)
                Case "CHROME.EXE"
                    bmp = ImageListBrowsers.Images.Item(2)
                Case "SAFARI.EXE"
                    bmp = ImageListBrowsers.Images.Item(4)
                Case "MICROSOFTEDGE.EXE"
                    bmp = ImageListBrowsers.Images.Item(5)
                Case Else
                    If info.FullName.ToUpper().Contains("OPERA") Then
                        bmp = ImageListBrowsers.Images.Item(3)
                    Else
                        bmp = ImageListBrowsers.Images.Item(6)
                    End If
            End Select
            bmpLarge = bmp
            ' From the one large image come a 24-pixel copy for the popups and toolbar and a
            ' 16-pixel copy for the group button's small image.
            bmp24 = bmp.GetThumbnailImage(24, 24, AddressOf CallbackBidon, IntPtr.Zero)
            bmp16 = bmp.GetThumbnailImage(16, 16, AddressOf CallbackBidon, IntPtr.Zero)

            browserButton = New Elegant.Ui.Button
            browserButton.Text = label
            ' Every entry made for a browser carries its executable path in Tag, which is how the
            ' click handlers know which browser was chosen.
            browserButton.Tag = path
            browserButton.DefaultLargeImage = bmpLarge
            browserButton.DefaultSmallImage = bmp16
            AddHandler browserButton.Click, AddressOf ribBrowser2_Click
            browserGrp.Controls.Add(browserButton)

            removeEntry = New Elegant.Ui.Button()
            removeEntry.Text = label
            removeEntry.Tag = path
            removeEntry.DefaultSmallImage = bmp24

            removeEntry.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
            AddHandler removeEntry.Click, AddressOf BrowserDelete_Click
            removePopup.Items.Add(removeEntry)


            editEntry = New Elegant.Ui.Button()
            editEntry.Text = label
            editEntry.Tag = path
            editEntry.DefaultSmallImage = bmp24
            editEntry.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
            AddHandler editEntry.Click, AddressOf BrowserEdit_Click
            editPopup.Items.Add(editEntry)

            bq = New Elegant.Ui.Button()
            bq.Text = label
            bq.Tag = path
            bq.DefaultSmallImage = bmp24
            bq.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
            ' All toolbar entries share ApplicationCommands.Browser1 and differ only by their Tag
            ' path.
            bq.Command = ApplicationCommands.Browser1
            ribFormApp.QuickAccessToolbarControls.Add(bq)

        Next

        ' New popups are built on each call and replace the old ones, so removed browsers vanish
        ' from both menus.
        ribWebRemoveBrowser.Popup = removePopup
        ribWebEditBrowser.Popup = editPopup
        ribWebAddBrowser.SendToBack()
        ribWebEditBrowser.SendToBack()
        ribWebRemoveBrowser.SendToBack()
    End Sub


End Class
