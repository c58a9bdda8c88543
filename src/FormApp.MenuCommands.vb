' Routes the main window's ribbon and menu commands to the active MDI document (FormDocument) and
' its kernel, and handles shortcuts, window messages, the color pipette, font-name marking and
' launching external tools. Most handlers read ActiveMdiChild on each call, return when there is
' none, and forward to the document's handler of the same purpose. PopulateGroupMenu rebuilds the
' add-group submenu each time it pops up and remembers in m_newGroupDoc which document owns the
' "new group" click handler. Window messages arrive by two paths: the WndProc override, and
' MainWinSC_CallBackProc, which restores the window and opens files sent by another process.
' TestReg waits on the UI thread, pumping messages, until its asynchronous CallBack fills webResp.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports C1.Win.C1Command
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Menus
Imports LMHypAppWRP10
Imports LMHypKernelWrp10
Imports LMPageCounterWRP10
Imports LMWebCreatorKernelRes10
Imports LMWebCreatorTxtRes10
Imports LMHypObjectsWRP10
Imports LMUtilRes10
Imports LMWSDisappearingSC
Imports LMWAMPCK8Res10
Imports LMHypToolsRes10
Imports LMRSSRes10
Imports LMWebResourceWRP10
Imports LMDebugRes10
Imports LMAntidoteWRP10
Imports System.IO
Imports Newtonsoft.Json
Imports Microsoft.Win32
Imports Microsoft.Win32.SafeHandles
Imports System.Windows
Imports System.ComponentModel

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    '/////////////
    ' Bouton ADD GROUP
    '/////////////
    Private m_newGroupDoc As FormDocument

    ''' <summary>
    ''' Rebuilds the add-group submenu for the active document: a "new group" entry first, then one
    ''' entry per group object in the kernel. Any exception is swallowed by the outer Try, so the
    ''' menu can be left partly built.
    ''' </summary>
    Public Sub PopulateGroupMenu()
        Try

            Dim idx As Integer
            Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
            If doc Is Nothing Then Return
            Dim kernel As CLMKernel = doc.m_kernel

            If kernel Is Nothing Then Return

            Dim tabObjectName() As String
            Dim obj As CLMObject
            ' The bound is read once, so removing index 0 Count times empties the list. Each
            ' link's click is detached from the current document's AddGroup_Click first, so
            ' removed commands no longer call into it.
            For idx = 0 To C1SubAddGroup.CommandLinks.Count - 1
                RemoveHandler C1SubAddGroup.CommandLinks.Item(0).Command.Click, AddressOf doc.AddGroup_Click
                C1SubAddGroup.CommandLinks.RemoveAt(0)
            Next
            Dim cmdLink As C1.Win.C1Command.C1CommandLink = New C1.Win.C1Command.C1CommandLink(C1CmdNewGroup)
            cmdLink.Text = (m_ResManString.GetString("RES_NEWGROUP"))
            C1SubAddGroup.CommandLinks.Add(CType(cmdLink, Object))
            ' Detaches both the previously recorded document's handler and the current one's
            ' before attaching, so C1CmdNewGroup ends with exactly one handler however often the
            ' menu pops up. Errors from removal are ignored.
            Try
                If m_newGroupDoc IsNot Nothing Then RemoveHandler C1CmdNewGroup.Click, AddressOf m_newGroupDoc.C1CmdNewGroup_Click
                RemoveHandler C1CmdNewGroup.Click, AddressOf doc.C1CmdNewGroup_Click
            Catch
            End Try
            AddHandler C1CmdNewGroup.Click, AddressOf doc.C1CmdNewGroup_Click
            ' Records the document that now owns the C1CmdNewGroup handler, so the next rebuild
            ' can detach it even if another document has become active.
            m_newGroupDoc = doc
            kernel.GetListObjectName(tabObjectName)
            ' An empty array has UBound -1, so the loop below does not run. Only a Nothing result
            ' exits early.
            If tabObjectName Is Nothing Then Exit Sub
            For idx = 0 To UBound(tabObjectName)
                kernel.GetObjectFromName(tabObjectName(idx), obj)
                ' Only group objects are listed. UserData carries the kernel object, so
                ' AddGroup_Click can tell which group was chosen from the clicked command.
                If obj.isGroup Then
                    Dim group As New C1.Win.C1Command.C1Command()
                    group.Text = obj.objectname
                    group.UserData = obj
                    Dim groupLink As C1.Win.C1Command.C1CommandLink = New C1.Win.C1Command.C1CommandLink(group)
                    C1SubAddGroup.CommandLinks.Add(CType(groupLink, Object))
                    ' A locked group still appears but is disabled and gets no click handler.
                    If obj.IsLock = True Then
                        group.Enabled = False
                    Else
                        AddHandler group.Click, AddressOf doc.AddGroup_Click
                    End If
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The submenu is rebuilt on every popup, so it reflects the groups and lock states of
    ''' whichever document is active at that moment.
    ''' </summary>
    Private Sub C1SubAddGroup_Popup(sender As Object, e As EventArgs) Handles C1SubAddGroup.Popup
        PopulateGroupMenu()
    End Sub

    ''' <summary>
    ''' Clicking the submenu item itself is turned into a press on its right end, so the submenu
    ''' opens. Example: link Bounds.X = 100 and Width = 150 give x = 243. The pointer stays at the
    ''' current Y.
    ''' </summary>
    Private Sub C1SubAddGroup_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1SubAddGroup.Click
        Dim OrgX As Integer = Windows.Forms.Control.MousePosition.X
        Dim y As Integer = Windows.Forms.Control.MousePosition.Y
        Dim x As Integer = e.CallerLink.Bounds.X + e.CallerLink.Bounds.Width - 7
        Dim cursorSaved As Integer
        ' The cursor is hidden while the pointer jumps to x and back to the original X, then the
        ' saved cursor is restored.
        cursorSaved = SetCursor(0)
        SetCursorPos(x, y)
        SimulateClick()
        SetCursorPos(OrgX, y)
        SetCursor(cursorSaved)
    End Sub

    ''' <summary>
    ''' Sends one mouse input with only the left-button-down flag, at the current pointer position,
    ''' through SendInput with a count of 1.
    ''' </summary>
    Public Sub SimulateClick()
        Dim MyMouseInput As usMouseInput = New usMouseInput(0, MOUSEEVENTF_LEFTDOWN)
        Dim MySendInputMouseInfo_Left As usSendInputInfo_MouseEvent = New usSendInputInfo_MouseEvent(MyMouseInput)
        SendInput(1, MySendInputMouseInfo_Left, 28)
    End Sub

    ''' <summary>
    ''' Recursively deletes every file whose extension is ".PAG", in any letter case, in path and
    ''' all its subdirectories, depth first. Errors from the file system (missing folder, locked
    ''' file) are not caught here and stop the walk.
    ''' </summary>
    Public Function FlushTempPageFiles(path As String) As Long
        Dim dir As DirectoryInfo = New DirectoryInfo(path)
        Dim Fichiers As FileInfo() = dir.GetFiles()
        Dim SousRepertoires As DirectoryInfo()
        Dim Fichier As FileInfo
        Dim sousrep As DirectoryInfo
        For Each Fichier In Fichiers
            If Fichier.Extension.ToUpper = ".PAG" Then
                Fichier.Delete()
            End If
        Next
        SousRepertoires = dir.GetDirectories
        For Each sousrep In SousRepertoires
            FlushTempPageFiles(sousrep.FullName)
        Next
    End Function

    ''' <summary>
    ''' The kernel regenerates its objects first, then the object tree refreshes all visible nodes.
    ''' In the reverse order the tree would show the state from before regeneration.
    ''' </summary>
    Private Sub C1CmdViewRegen_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdViewRegen.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        Dim kernel As CLMKernel = doc.m_kernel
        If kernel Is Nothing Then Return
        kernel.RegenerateObjects()
        m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(ThumbnailRefreshOptions.AllItems, False)
    End Sub

    ''' <summary>
    ''' Only WM_SETCURSOR messages received while the color picker dialog is open get special
    ''' handling. Two specific LParam values are consumed here, and every other message goes to the
    ''' base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        If m.Msg = WM_SETCURSOR Then
            If ColorPickerState.Open = True Then

                Dim iMoveID As Integer = CInt(m.LParam.ToInt32)
                If iMoveID = 33685502 Then
                    Dim pPoint As Point
                    pPoint = Cursor.Position
                    Dim pixel As Integer
                    Dim hdc As Integer
                    ' Reads the screen pixel under the cursor through a device context for the
                    ' whole screen. The context is released right after the read.
                    hdc = GetDC(0)
                    pixel = GetPixel(hdc, pPoint.X, pPoint.Y)
                    ReleaseDC(0, hdc)

                    ' The pixel is in 0x00BBGGRR layout: red is the low byte, green the middle
                    ' byte and blue the third byte. Example: &H336699 gives R = &H99 (153), G =
                    ' &H66 (102), B = &H33 (51). The masks give exact multiples of 256, so the
                    ' divisions need no rounding.
                    ColorPickerState.ColorPickerDlg.SetColor(Color.FromArgb(pixel And &HFF, CInt((pixel And &HFF00) / 256), CInt((pixel And &HFF0000) / 256 / 256)))
                ElseIf iMoveID = 33619966 Then
                    ' For this LParam value the pipette cursor is set, and the base WndProc is not
                    ' called, so the default cursor does not override it.
                    m_bidonkernel.SetPipetteCursor()
                Else
                    MyBase.WndProc(m)
                End If

            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If

    End Sub

    ''' <summary>
    ''' Cancels every popup passed to it, so no context menu is shown.
    ''' </summary>
    Private Sub MagickContextMenuHandler(ByVal pm As PopupMenu, ByVal cea As CancelEventArgs)
        cea.Cancel = True
    End Sub


    Private Sub C1CmdLibManager_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLibManager.Click


    End Sub

    ''' <summary>
    ''' Forwards with Nothing arguments, so the document's handler must not rely on sender or e.
    ''' </summary>
    Private Sub C1CmdRefreshObjects_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRefreshObjects.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        doc.C1CmdRefreshObjects_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdFollowLink_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFollowLink.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        doc.C1CmdFollowLink_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each listed key combination is handled here and returns True, even when the target command
    ''' is disabled. The key is then not passed on to the focused control. Any other key returns
    ''' False for normal processing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Control Or Keys.N
                ribFileNewProject_Click(Nothing, Nothing)
                Return True
            Case Keys.Control Or Keys.O
                ' Ctrl+O only shows the backstage view; the user picks the file there.
                BackstageView1.Visible = True
                Return True
            Case Keys.Control Or Keys.S
                If ribFileSave2.Enabled Then ribFileSave_Click(Nothing, Nothing)
                Return True
            Case Keys.Control Or Keys.P
                If ribFilePrint2.Enabled Then ribFilePrint_Click(Nothing, Nothing)
                Return True
            Case Keys.Control Or Keys.H
                ribHomeGridVisible.Pressed = Not ribHomeGridVisible.Pressed
                Return True
            Case Keys.Control Or Keys.G
                ribHomeGridActive.Pressed = Not ribHomeGridActive.Pressed
                Return True
            Case Keys.F1
                helpRbnBtn_Click(Nothing, Nothing)
                Return True
            Case Keys.F5
                If ribSelectRefresh.Enabled Then ribSelectRefresh_Click(Nothing, Nothing)
                Return True
        End Select
        Return False
    End Function

    '////////////////
    ' Fonction remonter la fiche lorsque double instance 
    '////////////////
    Private Sub MainWinSC_CallBackProc(ByRef m As System.Windows.Forms.Message) Handles MainWinSC.CallBackProc

        ' Minimizing records the current state in oldstate. A restore that follows an automatic
        ' restore (statechanded set) is swallowed once, without reaching CallDefWndProc, and the
        ' flag is cleared.
        If m.Msg = WM_SYSCOMMAND Then
            If m.WParam = SC_MINIMIZE Then oldstate = WindowState
            If m.WParam = SC_RESTORE Then
                If statechanded Then
                    statechanded = False
                    Exit Sub
                End If
            End If
        End If

        ' When the application is activated while minimized, the window goes straight back to
        ' oldstate. statechanded makes the next SC_RESTORE be ignored, and this message is not
        ' forwarded.
        If m.Msg = WM_ACTIVATEAPP Then
            If m.WParam = 1 And WindowState = FormWindowState.Minimized Then
                WindowState = oldstate ' Rappel du double appel 
                statechanded = True
                Exit Sub
            End If
        End If

        ' Another process sends a file name in a COPYDATA block. The character count is the byte
        ' size over the system character size: cbData 40 with 2-byte characters gives 20
        ' characters. The file is opened, the backstage view is hidden if a document is now open,
        ' and the window is shown and brought to the foreground.
        If m.Msg = WM_COPYDATA Then
            Dim strFileName As String = ""
            Dim cp As CopyData = m.GetLParam(GetType(CopyData))
            strFileName = System.Runtime.InteropServices.Marshal.PtrToStringAuto(cp.lpData, cp.cbData / System.Runtime.InteropServices.Marshal.SystemDefaultCharSize)
            OpenDocument(strFileName, True)
            If ActiveMdiChild Is Nothing = False Then ribFormApp.BackstageViewVisible = False
            ShowWindow(Me.Handle.ToInt32, 5)
            SetForegroundWindow(Me.Handle.ToInt32)

        End If
        ' Every message that did not leave early, including WM_COPYDATA, still reaches the default
        ' window procedure.
        MainWinSC.CallDefWndProc(m)

    End Sub

    '###########################################
    ' Fonctions de Registration   Sans Réseau 
    '##########################################

    Private Sub TestReg()
        ' webResp is cleared first because the wait loop below ends only when CallBack stores a
        ' non-empty string in it.
        webResp = ""
        ' The KeyCheckUrl setting of the program's .config, when given, replaces the address.
        Dim keyCheckUrl As String = System.Configuration.ConfigurationManager.AppSettings("KeyCheckUrl")
        If String.IsNullOrEmpty(keyCheckUrl) Then keyCheckUrl = "http://www.vendor.example/secure/keycheck.asp"
        Dim sURl As String = keyCheckUrl & "?Serial=1111-1111-25&Name=Tester&Email=test@vendor.example"
        ' A pending request is aborted before a new one is created, so only one request is ever in
        ' flight.
        If Not myRequest Is Nothing Then myRequest.Abort()
        myRequest = System.Net.WebRequest.Create(sURl)
        myRequest.BeginGetResponse(AddressOf CallBack, myRequest)
        ' DoEvents keeps the UI responsive while the response thread works. Menu and window events
        ' can therefore run inside this loop.
        While webResp = ""
            Application.DoEvents()
        End While
        ' Only these four replies show a message; any other text ends the wait silently.
        Select Case webResp
            Case "KEY_NEW"
                MsgBox("New key accepted")
            Case "KEY_NAME_MISMATCH"
                MsgBox("Key already registred with another name")
            Case "KEY_LIMIT_REACHED"
                MsgBox("Key has been overused")
            Case "KEY_INCREMENTED"
                MsgBox("Exsiting key reused")
        End Select
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread when the response arrives. It reads the body with a single Read
    ''' call of at most 512 characters, into an array of 513 characters. Example: body "KEY_NEW"
    ''' gives i = 7 and webResp = "KEY_NEW". A longer body is cut at 512 characters.
    ''' </summary>
    Private Sub CallBack(ByVal ar As IAsyncResult)
        If ar.IsCompleted Then
            Dim wReq As System.Net.HttpWebRequest = CType(ar.AsyncState, System.Net.HttpWebRequest)
            Dim wResp As System.Net.HttpWebResponse = wReq.EndGetResponse(ar)
            Dim i As Integer = 0
            Dim c(512) As Char
            Dim reader As New StreamReader(wResp.GetResponseStream, System.Text.Encoding.UTF8)
            i = reader.Read(c, 0, 512)
            If Not myRequest Is Nothing Then myRequest.Abort()
            myRequest = Nothing
            ' Set in one go: TestReg, on the UI thread, stops waiting at the first text it sees.
            webResp = New String(c, 0, i)
        End If
    End Sub
    '###########################################
    ' FIN de Registration LMOM sans réseau 
    '##########################################


    Private Sub C1CmdUpgrade_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdUpgrade.Click
        ' The upgrade page address comes from the string resources, with the licence's batch
        ' number appended as a query parameter. Process.Start opens it with the system's default
        ' handler.
        Dim sUrl As String = m_ResManString.GetString("RES_URLUPGRADE_TO_PRO") & "?batch=" & m_licence.GetBatchNumber
        Dim myprocess As New Process
        Process.Start(sUrl)
    End Sub

    ''' <summary>
    ''' The text-formatting handlers all pass their own sender and e through to the document's
    ''' handler of the same name. A child window that is not a FormDocument makes CType throw.
    ''' </summary>
    Private Sub C1CmdTxtBold_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBold.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtBold_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtItalic_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtItalic.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtItalic_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtUnderline_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtUnderline.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtUnderline_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Like the other formatting handlers, it returns quietly when there is no active document.
    ''' </summary>
    Private Sub C1CmdTxtBullet_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBullet.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtBullet_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtBulletNum_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtBulletNum.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtBulletNum_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtLeftJusti_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtLeftJusti.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtLeftJusti_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtCentered_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtCentered.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtCentered_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The same forwarding applies to each alignment and indent command down to IndentRight.
    ''' </summary>
    Private Sub C1CmdTxtRightJusti_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtRightJusti.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtRightJusti_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtJustified_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtJustified.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtJustified_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtIndentLeft_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtIndentLeft.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtIndentLeft_Click(sender, e)
    End Sub

    Private Sub C1CmdTxtIndentRight_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTxtIndentRight.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        doc.C1CmdTxtIndentRight_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Prefixes "* " to a name only when it matches one of the listed fonts or the I-named
    ''' constants. Example: "Arial" becomes "* Arial", while "Verdana" is returned unchanged.
    ''' </summary>
    Private Function ConvertToLogicalFontName(fontin As String) As String
        If fontin <> "Arial" And _
           fontin <> "Courier New" And _
           fontin <> "Georgia" And _
           fontin <> "Times New Roman" And _
           fontin <> "MingLiU" And _
           fontin <> IMingLiU And _
           fontin <> "SimSun" And _
           fontin <> ISimSun And _
            fontin <> INSimSun And _
           fontin <> "MS Gothic" And _
           fontin <> IMSGothic And _
           fontin <> "MS Mincho" And _
           fontin <> IMSMincho Then Return fontin

        Return "* " & fontin

    End Function

    ''' <summary>
    ''' Reverses ConvertToLogicalFontName. When the first character is "*", Mid$ from position 3
    ''' drops the star and the space: "* Arial" gives "Arial". The name must not be empty, because
    ''' fontin(0) is read first.
    ''' </summary>
    Private Function ConvertToPhysicalFontName(fontin As String) As String
        If fontin(0) = "*" Then
            Return Mid$(fontin, 3, fontin.Length)
        End If
        Return fontin
    End Function

    ''' <summary>
    ''' GetProcessesByName includes this process, so UBound &gt; 0 means at least two processes
    ''' share its name. With one instance UBound is 0 and the result is False.
    ''' </summary>
    Public Function PrevInstance() As Boolean
        If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    '########################
    ' Evènement RBN Bar Listes 
    '########################

    Private Sub C1CmdGalerieDeprecated_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGalerie.Click
        ' The gallery and blog-calendar commands forward with Nothing arguments to the document's
        ' Deprecated-named handlers.
        If ActiveMdiChild Is Nothing Then Return
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        doc.MenuItemAddGalerieDeprecated_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdBlogCalendarDeprecated_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdBlogCalendar.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        doc.MenuItemAddBlogCalendarDeprecated_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdRSS_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRSS.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        doc.C1CmdRSS_Click(Nothing, Nothing)
    End Sub

    Private Sub C1SubRecent_Popup(sender As Object, e As EventArgs) Handles C1SubRecent.Popup

    End Sub

    ''' <summary>
    ''' The optimization dialog opens only for a document with a kernel whose IsSave value is
    ''' nonzero. IsSave is read into an Object, so the comparison with 0 is late-bound.
    ''' </summary>
    Private Sub C1CmdCleanUp_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCleanUp.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        If doc.m_kernel Is Nothing Then Return
        Dim tempo As Object = doc.m_kernel.IsSave
        If tempo = 0 Then Exit Sub
        Dim kernel As CLMKernel = doc.m_kernel
        ' The dialog receives the active document's kernel and is shown modally, owned by this
        ' form.
        Dim frm As New FormSiteOptimazation(kernel)
        frm.ShowDialog(Me)
    End Sub

    Private Sub C1CmdWebObject_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdWebObject.Click
        If ActiveMdiChild Is Nothing Then Return
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        doc.MenuItemAddWebObject_Click(Nothing, Nothing)
    End Sub

    Private Sub C1CmdSiteMap_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSiteMap.Click
        Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
        If doc Is Nothing Then Return
        If doc.m_kernel Is Nothing Then Return
        Dim kernel As CLMKernel = doc.m_kernel
        ' The site map dialog receives both the kernel and the kernel's WebPath, and is shown
        ' modally.
        Dim FormSiteMap As New FormSiteMap(kernel, kernel.WebPath)
        FormSiteMap.ShowDialog(Me)
    End Sub

    '####################################
    ' Fonctions Liés à Antidote
    '####################################

    Private Function AntidoteNotInstalled() As Boolean
        ' Despite its name, the function returns True when m_antidoteinstalled is set. When it is
        ' not set, it opens an information page in the default browser and returns False. Callers
        ' go ahead only on True.
        If m_antidoteinstalled = False Then
            Const sUrl As String = "http://www.vendor.example/antidote.asp"
            Dim myprocess As New Process
            Process.Start(sUrl)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Every tool command follows the same order: check the installation, refresh the object
    ''' manager's count with CountObjectforAntidote, then start the tool named by the string. The
    ''' count is refreshed before each launch so the tool sees the current objects.
    ''' </summary>
    Private Sub C1CmdCorrecteur_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCorrecteur.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Correcteur", objectmgr)

    End Sub

    ''' <summary>
    ''' The string passed to LanceOutil picks which tool opens; here it is the default dictionary.
    ''' </summary>
    Private Sub C1SubDictionnaires_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1SubDictionnaires.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("DictionnaireParDefaut", objectmgr)
    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the default guide as the tool name.
    ''' </summary>
    Private Sub C1SubGuides_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1SubGuides.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("GuideParDefaut", objectmgr)
    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the definitions tool name.
    ''' </summary>
    Private Sub C1CmdDefinitions_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDefinitions.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Definitions", objectmgr)
    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the locutions tool name.
    ''' </summary>
    Private Sub C1CmdLocutions_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLocutions.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Locutions", objectmgr)
    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the synonyms tool name.
    ''' </summary>
    Private Sub C1CmdSynonymes_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSynonymes.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Synonymes", objectmgr)

    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the antonyms tool name.
    ''' </summary>
    Private Sub C1CmdAntonymes_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAntonymes.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Antonymes", objectmgr)

    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the co-occurrences tool name.
    ''' </summary>
    Private Sub C1CmdCooccurences_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCooccurences.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Cooccurrences", objectmgr)

    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the conjugation tool name.
    ''' </summary>
    Private Sub C1CmdConjugaison_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdConjugaison.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Conjugaison", objectmgr)

    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the word-family tool name.
    ''' </summary>
    Private Sub C1CmdFamille_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFamille.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Famille", objectmgr)

    End Sub

    ''' <summary>
    ''' Same order as the other tool commands, with the analogies tool name.
    ''' </summary>
    Private Sub C1CmdAnalogies_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAnalogies.Click
        If AntidoteNotInstalled() = False Then Exit Sub

        Dim antidoteapp As CLMAntidoteApp = CType(m_antidoteapp, CLMAntidoteApp)
        Dim objectmgr As CLMAntidoteObjectMgr = CType(m_antidoteobjectmgr, CLMAntidoteObjectMgr)
        objectmgr.CountObjectforAntidote()
        antidoteapp.LanceOutil("Analogies", objectmgr)
    End Sub

End Class
