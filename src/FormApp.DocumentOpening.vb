' Opens website projects into MDI document windows and forwards ribbon commands to the active
' document. OpenDocument resolves the path first, then closes the current document and finds the
' project file. Projects older than version 10 are copied to a new folder and converted, and the
' loop runs again on the copy. Only then is the window loaded and the ribbon, preferences and
' recent list refreshed. The other handlers forward to the active FormDocument, open resource
' links, or keep the docking panels' visibility flags in step. Startup helpers check the licence
' and purge cache and temp folders older than 48 hours.
Imports LMHypAppWRP10
Imports LMHypKernelWrp10
Imports applicationObjectJSON = Newtonsoft.Json.Linq
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Partial Public Class FormApp
    Inherits System.Windows.Forms.Form
#Region "DesignerElement"
#End Region
#Region "Variable"
#End Region
#Region "Fonctions Privées"
    ''' <summary>
    ''' Returns True when the licence is still unusable after the activation or demo dialog; the
    ''' splash has been closed by then. Returns False when the licence check passes at once, or once
    ''' the splash is shown again.
    ''' </summary>
    Private Function IsLimited(ByVal frmSplash As FormLoad) As Boolean
        ' The last ID is saved before validity is queried, so the check below sees the current
        ' state.
        m_licence.SaveLastID()
        ' Only a result of 0 from IsValid(1) leads to a dialog. The splash is paused first so the
        ' modal dialog is not hidden behind it.
        If m_licence.IsValid(1) = 0 Then
            frmSplash.HideAndPause()
            Dim ofi As FileInfo
            ofi = New FileInfo(System.Windows.Forms.Application.ExecutablePath)
            ' A "DemoBar" folder beside the executable decides which dialog appears: without it,
            ' the activation form; with it, the demo form.
            If Not Directory.Exists(Path.Combine(ofi.Directory.FullName, "DemoBar")) Then
                Dim fa As FormActivation2
                fa = New FormActivation2(Me.m_licence, Me.m_bidonkernel)
                fa.ShowDialog()
                ' After activation, IsValid(0) is asked again. If it still returns 0, startup
                ' stops here without reaching the days-left test.
                If m_licence.IsValid(0) = 0 Then
                    frmSplash.CloseEnd(True)
                    Return True
                End If
            Else
                Dim fd As FormDemo
                Dim dr As DialogResult
                fd = New FormDemo(Me.m_licence, Me.m_bidonkernel, Me.m_lang)
                dr = fd.ShowDialog(Me)
            End If
            ' Both conditions must hold to stop: an invalid licence and no days left. An invalid
            ' licence with, say, 5 days left still resumes the splash.
            If Me.m_licence.IsValid(0) = 0 And m_licence.GetDaysLeft() <= 0 Then
                frmSplash.CloseEnd(True)
                Return True
            End If
            frmSplash.ShowAndResume()
        End If
        Return False
    End Function
#End Region
#Region "Fonctions Publiques"
    ''' <summary>
    ''' Opens a project just copied from a template. The backstage view is hidden only if a document
    ''' window actually became active, so a failed open leaves it visible.
    ''' </summary>
    Public Sub OpenDocumentAfterCopyTemplate(ByVal ProjetName As String)
        OpenDocument(ProjetName, True)
        If Not (Me.ActiveMdiChild Is Nothing) Then
            Me.ribFormApp.BackstageViewVisible = False
        End If
        Me.ribFormApp.Cursor = Cursors.Default
        Me.Refresh()
    End Sub


    ''' <summary>
    ''' Any failure or user cancel returns early without touching the recent-file history. The force
    ''' argument is not read in this method.
    ''' </summary>
    Public Sub OpenDocument(ByVal ProjetName As String, ByVal force As Boolean)

        ' The JSON-to-page conversion runs on the given path before any other processing,
        ' including before short-name expansion below.
        Dim ojsontopagconverter = New LMObjectsFactory.JsonToPagConverter(ProjetName)
        ojsontopagconverter.convertJsonToPag()

        Dim sb As StringBuilder
        ' A tilde marks a Windows 8.3 short name. GetLongPathName writes the long form into the
        ' 4096-capacity buffer. If nothing is written, the short path is kept.
        If ProjetName.Contains("~") Then
            sb = New StringBuilder(4096)

            Dim res As Integer = GetLongPathName(ProjetName, sb, sb.Capacity)

            If sb.Length > 0 Then
                ProjetName = sb.ToString()
            End If
        End If
        Dim ActivDoc As FormDocument
        ' Only one project is open at a time. The current document is closed first, through the
        ' same handler as the File > Close command.
        If Not (Me.ActiveMdiChild Is Nothing) Then
            ActivDoc = CType(Me.ActiveMdiChild, FormDocument)
            If ActivDoc.m_kernel.NeedSave Then
                Me.BackstageView1.Visible = False
                Me.ribFileClose_Click(Nothing, Nothing)
                ' If a document is still active after the close handler, the close was not
                ' completed. The backstage view is restored and opening is abandoned.
                If Not (Me.ActiveMdiChild Is Nothing) Then
                    Me.BackstageView1.Visible = True
                    Return
                End If
            Else
                Me.ribFileClose_Click(Nothing, Nothing)
            End If

        End If
        Dim PageName As String
        Dim dirs As System.IO.DirectoryInfo
        Dim k, kend As Integer

        Dim found As Boolean
        Dim files() As FileInfo
        Dim ffi As FileInfo
        Dim dirsc As DirectoryInfo

        Dim id As FormDocument
        Dim hasLICENCE As Boolean
        Dim perX, perY As Double
        Dim level As Integer

        While (True)
            ' A path starting with a double quote has every quote removed, for example
            ' "C:\Site\a.lwc" with quotes becomes C:\Site\a.lwc.
            If ProjetName(0) = Chr(34) Then
                ProjetName = ProjetName.Replace(Chr(34), "")
            End If
            PageName = ""
            ' A .PAG page path is kept as PageName, and ProjetName is replaced by the project file
            ' found in the page's folder or the nearest ancestor folder.
            If ProjetName.ToUpper.EndsWith(".PAG") Then
                PageName = ProjetName
                found = False
                ffi = New FileInfo(ProjetName)
                dirsc = ffi.Directory

                While Not (dirsc Is Nothing)

                    ' In mobile mode only *.LMC files count, and LWC/XSC are never checked.
                    ' Otherwise each folder is tried for *.LWC, then *.XSC, before moving to the
                    ' parent. The first file GetFiles returns is taken.
                    If m_bidonkernel.isjQueryMobileVersion Then
                        files = dirsc.GetFiles("*.LMC")
                        If files.Length = 0 Then
                            dirsc = dirsc.Parent
                            Continue While
                        End If
                        ProjetName = files(0).FullName
                        found = True
                        Exit While
                    End If

                    files = dirsc.GetFiles("*.LWC")
                    If files.Length <> 0 Then
                        ProjetName = files(0).FullName
                        found = True
                        Exit While
                    End If
                    files = dirsc.GetFiles("*.XSC")
                    If files.Length <> 0 Then
                        ProjetName = files(0).FullName
                        found = True
                        Exit While
                    End If
                    dirsc = dirsc.Parent
                End While

                ' Reaching the drive root without a project file ends the open silently.
                If Not found Then
                    Return
                End If
            End If
            ' If the resolved project is already open, its window is selected instead of a second
            ' one being made. The requested page, if any, is switched to.
            For k = 0 To MdiChildren.Length - 1
                Dim x As FormDocument
                x = CType(MdiChildren(k), FormDocument)
                If x.m_project.Filename = ProjetName Then
                    MdiChildren(k).Select()
                    If PageName <> "" Then
                        SwitchToPage(PageName)
                        Exit Sub
                    End If
                    Exit Sub
                End If
            Next

            ' CInt of a Boolean yields 0 for False and -1 for True. The document therefore gets 0
            ' when IsValid(0) returns 1, and -1 otherwise.
            If m_licence.IsValid(0) = 1 Then
                hasLICENCE = False
            Else
                hasLICENCE = True
            End If

            id = New FormDocument(Me, CInt(hasLICENCE))
            id.Left = 200
            id.Top = 300
            id.MdiParent = Me
            id.WindowState = FormWindowState.Maximized
            ' The window stays hidden until LoadFile and the version check are done, so a rejected
            ' project never appears.
            id.Hide() 'Attente de calcul des pages avant affichage

            id.SetPreference(m_preference)

            ' Silent mode is set before LoadFile, and a loaded version of 0 is treated as an
            ' unreadable project. The window is cleaned and closed.
            id.m_kernel.SetSilent(-1)
            id.m_project.LoadFile(ProjetName)
            If id.m_project.Version = 0 Then
                id.CleanAll()
                id.Close()
                Return
            End If
            id.MdiParent = Me
            id.Show()
            Me.ribFormApp.CurrentTabPage = accueilTab
            Me.ribFormApp.CurrentTabPage = pageTab
            Me.ribFormApp.CurrentTabPage = accueilTab
            ' fillPct is used as a Boolean here: any non-zero value is true. For example, fillPct
            ' 80 gives perX = perY = 0.8 with level 0, while 0 gives 1.0 and level 2.
            If (id.m_project.fillPct) Then
                perX = id.m_project.fillPct / 100.0
                perY = id.m_project.fillPct / 100.0
                level = 0
            Else
                perX = 1.0
                perY = 1.0
                level = 2
            End If
            id.m_kernel.SetDHTMLProjectPosition(id.m_project.startPage, id.m_project.FirstPageFilename, "", False, level, id.m_project.projectAlignment, perX, perY)
            ' The admin flag is stored in the kernel as the text "True" or "False", not as a
            ' Boolean.
            If (id.m_project.UseAdmin) Then
                id.m_kernel.SetApplicationData("UseAdmin", "True")
            Else
                id.m_kernel.SetApplicationData("UseAdmin", "False")
            End If
            If id.m_project.Version < m_bidonkernel.VersionStringToDouble("10.0.0.0") Then
                Dim msg As String
                msg = "RES_NEEDCONVERTPROJECT"
                If id.m_kernel.isjQueryMobileVersion() Then
                    msg = "RES_NEEDCONVERTPROJECTMC"
                End If
                If (MsgBox(m_ResManString.GetString(msg), MsgBoxStyle.OkCancel, m_ResManString.GetString("RES_WARNING")) = MsgBoxResult.Cancel) Then
                    id.CleanAll()
                    id.Close()
                    Return
                End If
                Dim f As FileInfo
                Dim x1, x2 As String
                Dim newproject As String
                Dim i As Integer
                f = New FileInfo(ProjetName)
                ' x1 is the file name without its extension, e.g. shop for shop.lwc.
                x1 = f.Name.Substring(0, f.Name.Length - f.Extension.Length)
                ' The copy goes into a sibling folder named after the project folder. For
                ' C:\Sites\Shop\shop.lwc it is C:\Sites\Shop_V7\shop_V7.lwc. If Shop_V7 exists,
                ' numbers from 2 upward are tried until a free one is found, giving for example
                ' C:\Sites\Shop_V7(2)\shop_V7(2).lwc.
                If Not Directory.Exists(f.DirectoryName & "_V7") Then
                    newproject = f.DirectoryName & "_V7\" & x1 & "_V7" & f.Extension
                Else
                    i = 2
                    While (True)
                        If Not (Directory.Exists(f.DirectoryName & "_V7(" & i & ")")) Then
                            Exit While
                        End If
                        i = i + 1
                    End While
                    newproject = f.DirectoryName & "_V7(" & i & ")\" & x1 & "_V7(" & i & ")" & f.Extension
                End If
                ' A failed copy ends the open. The old project stays on disk, and nothing has been
                ' converted.
                If Not (SaveProjectAs(id.m_project.Filename, newproject)) Then
                    id.Close()
                    Return
                End If
                ProjetName = newproject

                ' The copy is reloaded and repositioned in the same window. The same fill and
                ' admin settings are applied as for the original, then saved before conversion
                ' starts.
                id.m_project.LoadFile(ProjetName)
                If (id.m_project.fillPct) Then
                    perX = id.m_project.fillPct / 100.0
                    perY = id.m_project.fillPct / 100.0
                    level = 0
                Else
                    perX = 1.0
                    perY = 1.0
                    level = 2
                End If
                id.m_kernel.SetDHTMLProjectPosition(id.m_project.startPage, id.m_project.FirstPageFilename, "", False, level, id.m_project.projectAlignment, perX, perY)
                If (id.m_project.UseAdmin) Then
                    id.m_kernel.SetApplicationData("UseAdmin", "True")
                Else
                    id.m_kernel.SetApplicationData("UseAdmin", "False")
                End If
                id.m_project.Save()
                ' Handlers are removed before the conversion dialog works on this document's
                ' kernel and the new folder.
                id.RemoveAllHandlers()
                Dim convertF As FileInfo
                Dim convertD As DirectoryInfo
                Dim frmConvert As FormConvertProject
                convertF = New FileInfo(newproject)
                convertD = New DirectoryInfo(convertF.DirectoryName)
                frmConvert = New FormConvertProject(id, id.m_kernel, convertD)
                frmConvert.ShowDialog(Me)
                If (frmConvert.DialogResult = Windows.Forms.DialogResult.Cancel) Then
                    id.CleanAll()
                    id.Close()
                    Return
                End If
                MsgBox(m_ResManString.GetString("RES_CONVERTFINISH") + ControlChars.NewLine + newproject)
                ' After a finished conversion, this window is discarded. The next loop pass opens
                ' newproject in a fresh window. PageName is reset there because the new path is
                ' not a .PAG file.
                id.CleanAll()
                id.Close()
            Else
                Exit While
            End If
        End While

        Dim f2 As FileInfo
        Dim xml2 As String
        Dim f2dir As DirectoryInfo
        f2 = New FileInfo(ProjetName)
        xml2 = f2.Directory.FullName & "\"
        If Not (f2.Directory.Parent Is Nothing) Then
            xml2 = f2.Directory.Parent.FullName & "\"
        End If
        ' The kernel's temporary directory is prepared before the full document load, which is the
        ' only step here guarded by Try.
        id.m_kernel.SetupjQTempDir()
        Dim error_ As Boolean
        error_ = False
        ' A False result and an exception are handled alike: the window is closed and nothing is
        ' recorded.
        Try
            If (id.LoadFile(ProjetName, PageName) = False) Then
                error_ = True
            End If
        Catch
            error_ = True
        End Try

        If error_ Then
            id.Close()
            Me.Refresh()
            Return
        End If

        ' Only after a successful load are the ribbon, kernel preferences and history updated. The
        ' history entry is saved before the recent list and the page and palette ribbons are
        ' rebuilt.
        UpdateProjectRibbon()
        m_preference.SetKenelPreference(id.m_kernel)
        m_preference.SetHistoryFile(ProjetName)
        m_preference.Save()
        UpdateListViewRecent()
        id.UpdateListPages()
        UpdateRibPages()
        UpdateRibPalette()
    End Sub
    ''' <summary>
    ''' Only the first file name is considered. An empty array does nothing.
    ''' </summary>
    Public Overloads Sub OpenDocuments(ByVal filenames As String())
        If (filenames.Length = 0) Then
            Return
        End If
        Dim ext As String
        Dim exp1 As String = "PAG" & Chr(34)
        Dim exp2 As String = "XSC" & Chr(34)
        Dim exp3 As String = "LWC" & Chr(34)
        Dim InstrTemp As Integer
        ' The extension is everything after the last dot, made upper case. A path still ending in
        ' a quote gives e.g. LWC" for C:\a\site.lwc", so the quoted forms are also accepted.
        InstrTemp = InStrRev(filenames(0), ".")

        ext = Mid(filenames(0), InstrTemp + 1, Len(filenames(0)) - InstrTemp)
        If Not ext Is Nothing Then
            ext = UCase(ext)
            If ext = "PAG" Or ext = exp1 Or ext = "XSC" Or ext = exp2 Or ext = "LWC" Or ext = exp3 Then
                OpenDocument(filenames(0), False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same first-file rule as OpenDocuments, but only LMC, with or without a trailing quote, is
    ''' opened.
    ''' </summary>
    Public Overloads Sub OpenDocumentsMobile(ByVal filenames As String())
        If (filenames.Length = 0) Then
            Return
        End If
        Dim ext As String
        Dim exp1 As String = "LMC" & Chr(34)
        Dim InstrTemp As Integer
        InstrTemp = InStrRev(filenames(0), ".")

        ext = Mid(filenames(0), InstrTemp + 1, Len(filenames(0)) - InstrTemp)
        If Not ext Is Nothing Then
            ext = UCase(ext)
            If ext = "LMC" Or ext = exp1 Then
                OpenDocument(filenames(0), False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like the command handlers below, this does nothing without an active MDI child. Otherwise it
    ''' casts the child to FormDocument and forwards to the matching document method with Nothing
    ''' arguments.
    ''' </summary>
    Public Sub ProjectPropertiesItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdProjectProp.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemProjectProperties_Click(Nothing, Nothing)
    End Sub

    Private Sub LinkItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdLink.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemLink_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause, so it runs only when wired up or called from elsewhere.
    ''' </summary>
    Public Sub PagePropertiesItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemPageProperties()
    End Sub
    Public Sub PropertiesItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdProperties.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemProperties_Click(Nothing, Nothing)
    End Sub
    Private Sub RefreshItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdRefresh.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemRefresh_Click(Nothing, Nothing)
    End Sub
    Private Sub BringToFrontItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdToFront.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemBringtoFront_Click(Nothing, Nothing)
    End Sub

    Private Sub SendToBackItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdToBack.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemSendtoBack_Click(Nothing, Nothing)
    End Sub

    Private Sub AlignLeftItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdAlignLeft.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAlignLeft_Click(Nothing, Nothing)
    End Sub

    Private Sub AlignRightItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdAlignRight.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAlignRight_Click(Nothing, Nothing)
    End Sub

    Private Sub AlignTopItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdAlignTop.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAlignTop_Click(Nothing, Nothing)
    End Sub

    Private Sub AlignBottomItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdAlignBottom.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAlignBottom_Click(Nothing, Nothing)
    End Sub

    Private Sub EnlargeLeftItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdEnlargeLeft.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemEnlargeLeft_Click(Nothing, Nothing)
    End Sub

    Private Sub EnlargeRightItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdEnlargeRight.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemEnlargeRight_Click(Nothing, Nothing)
    End Sub

    Private Sub EnlargeTopItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdEnlargeTop.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemEnlargeTop_Click(Nothing, Nothing)
    End Sub


    Private Sub EnlargeBottomItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
    Handles C1CmdEnlargeBottom.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemEnlargeBottom_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Searches the folder and then its subfolders, depth first, for any .lwc, .xsc or .lmc file.
    ''' It stops at the first hit. A missing folder gives False.
    ''' </summary>
    Private Function CheckIfLWCExistInPath(ByVal folder As String) As Boolean
        If Not (System.IO.Directory.Exists(folder)) Then
            Return False
        End If
        Dim lwccontains() As String
        lwccontains = System.IO.Directory.GetFiles(folder, "*.lwc")
        If lwccontains.Length > 0 Then
            Return True
        End If
        lwccontains = System.IO.Directory.GetFiles(folder, "*.xsc")
        If lwccontains.Length > 0 Then
            Return True
        End If
        lwccontains = System.IO.Directory.GetFiles(folder, "*.lmc")
        If lwccontains.Length > 0 Then
            Return True
        End If

        Dim dirs() As String
        dirs = System.IO.Directory.GetDirectories(folder)
        ' The folder parameter is reused as the loop variable. Each subfolder is searched in full
        ' before the next one.
        For Each folder In dirs
            If CheckIfLWCExistInPath(folder) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Delegates the copy to BackupManager.SaveAs and returns its result. OpenDocument stops the
    ''' conversion when this is False.
    ''' </summary>
    Private Function SaveProjectAs(ByVal curproject As String, ByVal newproject As String) As Boolean
        Dim m As BackupManager
        Dim r As Boolean
        m = New BackupManager(Me)
        r = m.SaveAs(curproject, newproject)
        Return r
    End Function

    Private Sub ExitItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
       Handles C1CmdExit.Click
        ' Any error raised while the form closes jumps to the label, which ends the sub. The error
        ' is therefore not shown.
        On Error GoTo ehImageItem_Click
        Me.Close()
        Exit Sub
ehImageItem_Click:
    End Sub

    Private Sub InsertButtonItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdButton.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddButton_Click(Nothing, Nothing)
    End Sub
    Private Sub InsertImageItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdImage.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddImage_Click(Nothing, Nothing)
    End Sub
    Private Sub InsertTextItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdText.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddText_Click(Nothing, Nothing)
    End Sub
    Private Sub InsertAnimationItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAnim.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddAnimation_Click(Nothing, Nothing)
    End Sub
    Private Sub InsertSoundItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSound.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddSound_Click(Nothing, Nothing)
    End Sub

    Private Sub InsertFlashItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFlash.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddFlash_Click(Nothing, Nothing)

    End Sub

    Private Sub InsertCounterItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCounter.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddCounter_Click(Nothing, Nothing)
    End Sub

    Private Sub InsertEStatItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdEstat.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddEstat_Click(Nothing, Nothing)
    End Sub

    Private Sub InsertFormItemDeprecated_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdForm.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddFormDeprecated_Click(Nothing, Nothing)
    End Sub

    Private Sub InsertFormFieldItemDeprecated_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFormField.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemAddFormFieldDeprecated_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' The password command opens the page properties of the active document.
    ''' </summary>
    Private Sub InsertPasswordItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPassword.Click
        If (Me.ActiveMdiChild Is Nothing) Then
            Return
        End If
        Dim doc As FormDocument
        doc = CType(Me.ActiveMdiChild, FormDocument)
        doc.MenuItemPageProperties()
    End Sub

    ''' <summary>
    ''' The resource string is handed to Process.Start, so whatever it holds is opened by its
    ''' default shell handler.
    ''' </summary>
    Private Sub FAQItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFAQ.Click
        Dim objectRead As Object
        Dim myProcess As New Process
        objectRead = m_ResManString.GetString("RES_URLFAQ")
        myProcess.Start(objectRead)
    End Sub

    Private Sub CheckForUpdatesItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdUpdate.Click
        Dim objectRead As Object
        Dim myProcess As New Process
        objectRead = m_ResManString.GetString("RES_URLUPDATES")
        myProcess.Start(objectRead)
    End Sub

    ''' <summary>
    ''' The dialog shows the licence and the assembly's product version. Its service pack is fixed
    ''' at "0", and it is disposed after the modal call returns.
    ''' </summary>
    Private Sub AboutItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAbout.Click
        Dim frm As FormAbout
        frm = New FormAbout(Me.m_bidonkernel)
        frm.m_licence = Me.m_licence
        frm.m_Version = Me.ProductVersion
        frm.m_ServicePack = "0"
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub DidactItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDidact.Click
        Dim objectRead As Object
        Dim myProcess As New Process
        objectRead = m_ResManApp.GetString("RES_DIDACT")
        myProcess.Start(objectRead)
    End Sub

    Private Sub HowHostSiteItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdHowHostSite.Click
        Dim objectRead As Object
        Dim myProcess As New Process
        objectRead = m_ResManString.GetString("RES_HOSTINGURL")
        myProcess.Start(objectRead)
    End Sub

    ''' <summary>
    ''' The static Process.Start opens the resource string. The Process object created here is not
    ''' used for it.
    ''' </summary>
    Private Sub WebCreatorOnLineItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdWC3Online.Click
        Dim myProcess As Process
        Dim ressource As String = m_ResManString.GetString("RES_ONLINE")
        myProcess = New Process
        Process.Start(ressource)
    End Sub

#End Region
#Region "Visibility"
    ''' <summary>
    ''' Tracks the shown state of the two docking panels in their forms' formvisible flags. Contents
    ''' other than the element list and pages panels are ignored.
    ''' </summary>
    Private Sub ShowToolElements_Events(ByVal c As Crownwood.Magic.Docking.Content, ByVal cea As System.EventArgs) Handles m_manager.ContentShown
        If (c Is m_clistelements) Then
            m_FormBarListElements.formvisible = True
        End If
        If (c Is m_ctpages) Then
            m_FormBarPages.formvisible = True
        End If
    End Sub
    Private Sub HideToolElements_Events(ByVal c As Crownwood.Magic.Docking.Content, ByVal cea As System.EventArgs) Handles m_manager.ContentHidden
        If (c Is m_clistelements) Then
            m_FormBarListElements.formvisible = False
        End If
        If (c Is m_ctpages) Then
            m_FormBarPages.formvisible = False
        End If
    End Sub
#End Region
#Region "Clean PC"
    ''' <summary>
    ''' Both purges run inside one Try, so a failure in the cache pass also skips the temp-folder
    ''' pass, and no error surfaces.
    ''' </summary>
    Private Sub CleanCache()
        Try
            Dim sDir As String
            Dim tmpdir As Object
            ' GetCacheDir fills sDir with the cache location, which becomes the root of the
            ' recursive file purge.
            m_bidonkernel.GetCacheDir(sDir)
            Dim diTop As New DirectoryInfo(sDir)
            DrillDownCache(diTop)
            ' The second purge works on a fixed subfolder of the user's temp path.
            tmpdir = System.IO.Path.GetTempPath & "DALSATIX Web Creator\"
            diTop = New DirectoryInfo(tmpdir)
            DrillDownTmpDir(diTop)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Deletes files whose creation time is more than 48 hours old, through every subfolder.
    ''' Folders are kept, even when emptied. A file that cannot be deleted is skipped.
    ''' </summary>
    Private Sub DrillDownCache(ByVal startdir As DirectoryInfo)
        If Not (startdir.Exists) Then
            Return
        End If

        Dim files() As FileInfo
        Dim inactive As FileInfo
        Dim diSubDir As DirectoryInfo
        Dim ts As TimeSpan
        Dim dirs() As DirectoryInfo
        files = startdir.GetFiles()
        For Each inactive In files
            ' Age is measured from creation, not last write. A file created 50 hours ago is
            ' deleted even if written an hour ago; one created 47 hours ago stays.
            ts = Now.Subtract(inactive.CreationTime)

            If (ts.TotalHours > 48) Then
                Try
                    inactive.Delete()
                Catch

                End Try
            End If
        Next
        dirs = startdir.GetDirectories()
        For Each diSubDir In dirs
            DrillDownCache(diSubDir)
        Next
    End Sub

    ''' <summary>
    ''' Only the direct subfolders of the start folder are checked. Each one older than 48 hours is
    ''' removed with all its contents. Files lying directly in the start folder are left alone.
    ''' </summary>
    Private Sub DrillDownTmpDir(ByVal startdir As DirectoryInfo)
        If Not (startdir.Exists) Then
            Return
        End If

        Dim diSubDir As DirectoryInfo
        Dim ts As TimeSpan
        Dim dirs() As DirectoryInfo

        dirs = startdir.GetDirectories()
        For Each diSubDir In dirs
            ts = Now.Subtract(diSubDir.CreationTime)

            If (ts.TotalHours > 48) Then
                Try
                    ' Recursive delete removes the whole subtree. A folder still in use raises an
                    ' error, which is swallowed, and the loop goes on.
                    Directory.Delete(diSubDir.FullName, True)
                Catch

                End Try
            End If
        Next

    End Sub
#End Region
#Region "Get MDIChild"
    ''' <summary>
    ''' Returns the MDI child at idx, or Nothing when idx is outside the MdiChildren array, because
    ''' the exception is caught.
    ''' </summary>
    Private Function GetMDIChild(ByVal idx As Integer) As Form
        Dim frm As Form
        Try
            frm = CType(MdiChildren(idx), Form)
        Catch
            frm = Nothing
        End Try
        Return frm
    End Function
#End Region

End Class
