' Handles the main form's ribbon: buttons that launch tools through the LMAntidoteWRP10 wrapper,
' help and about entries, metadata commands passed to the active document, and the project group
' that edits the home page, index page, page alignment and admin credentials. Most handlers act on
' ActiveMdiChild as a FormDocument and return early when no child is active. UpdateProjectRibbon
' copies the document's m_project values into the ribbon controls. The change handlers work the
' other way: they write m_project, call Save and then push the new state to m_kernel. Those
' handlers return while m_updatingMenu is True, which keeps ribbon refreshes from being written
' back as edits.
Imports System.Security.Permissions
Imports System.Math
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Reflection

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form



#Region "Gestion un mode proche d'antidote"

#Region "Gestion des outils orthodictionhnaire"


    Private Sub orthoguideBtn_Click(sender As System.Object, e As EventArgs) Handles orthoguideBtn.Click
        ' The handler goes on only when AntidoteNotInstalled() returns True; on False it returns
        ' before the wrapper objects are touched. The same guard opens every handler here that
        ' calls LanceOutil.
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        ' CountObjectforAntidote is called on the shared object manager just before LanceOutil
        ' receives that same manager, so the call order matters. The two locals only hold the
        ' m_antidoteapp and m_antidoteobjectmgr fields under their wrapper types.
        m_antidoteobjectmgr2.CountObjectforAntidote()
        ' The string argument picks the tool that LanceOutil opens; each handler in this region
        ' differs only in this string.
        m_antidoteapp2.LanceOutil("Orthographe", m_antidoteobjectmgr2)
    End Sub

    Private Sub anagramdictBtn_Click(sender As System.Object, e As EventArgs) Handles anagramdictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Anagrammes", m_antidoteobjectmgr2)
    End Sub

    Private Sub citedictBtn_Click(sender As System.Object, e As EventArgs) Handles citedictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Citations", m_antidoteobjectmgr2)
    End Sub

    Private Sub analogdictBtn_Click(sender As System.Object, e As EventArgs) Handles analogdictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Analogies", m_antidoteobjectmgr2)
    End Sub

    Private Sub famdictBtn_Click(sender As System.Object, e As EventArgs) Handles famdictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Famille", m_antidoteobjectmgr2)
    End Sub

    Private Sub conjugdictBtn_Click(sender As System.Object, e As EventArgs) Handles conjugdictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Conjugaison", m_antidoteobjectmgr2)
    End Sub

    Private Sub cooccurdictBtn_Click(sender As System.Object, e As EventArgs) Handles cooccurdictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Cooccurrences", m_antidoteobjectmgr2)
    End Sub

    Private Sub antodictBtn_Click(sender As System.Object, e As EventArgs) Handles antodictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Antonymes", m_antidoteobjectmgr2)
    End Sub

    Private Sub syndictBtn_Click(sender As System.Object, e As EventArgs) Handles syndictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Synonymes", m_antidoteobjectmgr2)
    End Sub

    Private Sub locutdictBtn_Click(sender As System.Object, e As EventArgs) Handles locutdictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Locutions", m_antidoteobjectmgr2)
    End Sub

    Private Sub defdictBtn_Click(sender As System.Object, e As EventArgs) Handles defdictBtn.Click
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("Definitions", m_antidoteobjectmgr2)
    End Sub

#End Region

#End Region

#Region "Gestion des outils de l'onglet Information"

    Private Sub aboutRbnBtn_Click(sender As System.Object, e As EventArgs) Handles aboutRbnBtn.Click
        Dim m_formAbout = New FormAbout(m_bidonkernel)
        ' The about box gets the licence, the version string reported by ProductVersion for this
        ' application and a fixed service-pack value of "0".
        m_formAbout.m_licence = m_licence
        m_formAbout.m_Version = ProductVersion
        m_formAbout.m_ServicePack = "0"
        ' Shown modally with this form as owner and disposed once ShowDialog returns, because a
        ' form shown with ShowDialog is hidden rather than disposed when it closes.
        m_formAbout.ShowDialog(Me)
        m_formAbout.Dispose()
    End Sub

    Private Sub updatesRbnBtn_Click(sender As System.Object, e As EventArgs) Handles updatesRbnBtn.Click
        ' Builds the update service with the kernel, the preferences and this form, then only asks
        ' it to open the update page in a browser.
        Dim formupdate As New FormUpdateService(m_bidonkernel, m_preference, Me)
        formupdate.OpenBrowserUpdate()
    End Sub

    Private Sub helpcenterRbnBtn_Click(sender As System.Object, e As EventArgs) Handles helpcenterRbnBtn.Click
        ' The URL comes from the string resource manager, and Process.Start lets the shell open it
        ' with its default handler, normally the browser. Because sURL is typed Object, the Start
        ' overload is chosen by late binding at run time.
        Dim sURL As Object = m_ResManString.GetString("RES_URLFAQ")
        Dim Proc As New System.Diagnostics.Process
        Proc.Start(sURL)
    End Sub

    Private Sub ohelpRbnBtn_Click(sender As System.Object, e As EventArgs)
        ' RES_ONLINE is read from the string resources, while the tips, steps and help handlers
        ' below read m_ResManApp.
        Dim sURL As String = m_ResManString.GetString("RES_ONLINE")
        Dim Proc As New System.Diagnostics.Process
        Process.Start(sURL)
    End Sub

    Private Sub tipsRbnBtn_Click(sender As System.Object, e As EventArgs) Handles tipsRbnBtn.Click
        ' RES_HOSTING, like RES_DIDACT and RES_HELP below, is opened the same way as the FAQ URL.
        Dim sURL As Object = m_ResManApp.GetString("RES_HOSTING")
        Dim Proc As New System.Diagnostics.Process
        Proc.Start(sURL)
    End Sub

    Private Sub stepsRbnBtn_Click(sender As System.Object, e As EventArgs) Handles stepsRbnBtn.Click
        Dim sURL As Object = m_ResManApp.GetString("RES_DIDACT")
        Dim Proc As New System.Diagnostics.Process
        Proc.Start(sURL)
    End Sub

    Private Sub helpRbnBtn_Click(sender As System.Object, e As EventArgs) Handles helpRbnBtn.Click
        Dim Proc As New System.Diagnostics.Process
        Dim sURL As String = m_ResManApp.GetString("RES_HELP")
        Process.Start(sURL)
    End Sub


#End Region

#Region ".Menu MetaPage -> Projet"

    ''' <summary>
    ''' Lance l'outil guide par défaut
    ''' </summary>
    Private Sub guideRbnBtn_ButtonClick(sender As System.Object, e As EventArgs) Handles guideRbnBtn.ButtonClick
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("GuideParDefaut", m_antidoteobjectmgr2)
    End Sub

    ''' <summary>
    ''' Lance l'outil dictionnaire par défaut
    ''' </summary>
    Private Sub dictRbnBtn_ButtonClick(sender As System.Object, e As EventArgs) Handles dictRbnBtn.ButtonClick
        If (AntidoteNotInstalled() = False) Then Return
        Dim m_antidoteapp2 As LMAntidoteWRP10.CLMAntidoteApp = m_antidoteapp
        Dim m_antidoteobjectmgr2 As LMAntidoteWRP10.CLMAntidoteObjectMgr = m_antidoteobjectmgr
        m_antidoteobjectmgr2.CountObjectforAntidote()
        m_antidoteapp2.LanceOutil("DictionnaireParDefaut", m_antidoteobjectmgr2)
    End Sub

    Private Sub metaSplit_ButtonClick(sender As System.Object, e As EventArgs)
        ' ActiveMdiChild is assigned to a FormDocument variable, so a child of another form type
        ' raises InvalidCastException at run time. A Nothing child is caught by this early return.
        If (ActiveMdiChild Is Nothing) Then Return
        Dim myDoc As FormDocument = ActiveMdiChild
        ' Runs the document's project-metadata command, the same call that projectMetaBtn_Click
        ' makes, passing Nothing for sender and arguments.
        myDoc.C1CmdMetaProject_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Traite l'édition des métadonnées pour la page
    ''' </summary>
    Private Sub pagemetaBtn_Click(sender As System.Object, e As EventArgs)
        If (ActiveMdiChild Is Nothing) Then Return
        Dim myDoc As FormDocument = ActiveMdiChild
        ' Calls the document's page-metadata handler directly with Nothing arguments.
        myDoc.C1CmdMetaPage_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Traite l'édition des métadonnées pour le projet
    ''' </summary>
    Private Sub projectMetaBtn_Click(sender As System.Object, e As EventArgs)
        If (ActiveMdiChild Is Nothing) Then Return
        Dim myDoc As FormDocument = ActiveMdiChild
        myDoc.C1CmdMetaProject_Click(Nothing, Nothing)
    End Sub

#End Region

    'evenement qui actualise le rubbon projet qui est parmi la rubon caption min
    Public Sub UpdateProjectRibbon()
        ' Refills the project controls from the active document's m_project. Setting
        ' SelectedIndex, Pressed and Checked here can raise the change handlers below, and those
        ' save to the project unless m_updatingMenu is True.
        Dim myDoc As FormDocument = ActiveMdiChild
        ' Returns before anything is cleared, so with no active document the controls keep the
        ' values of the last document shown.
        If (myDoc Is Nothing) Then Return
        Dim folder_pages As ClassPages.FolderInfo

        ' The list is cleared first so that repeated refreshes do not pile up entries.
        ribProjectHomepage.Items.Clear()

        Dim pinfo As ClassPages.PageInfo
        Dim pi As PageItem
        ' Lists every page of every folder in order. When a page's full name equals
        ' FirstPageFilename ignoring case, the item just added becomes the selection. If several
        ' pages match, the last one stays selected; if none matches, no selection is set here.
        For Each folder_pages In myDoc.m_folder_pages.m_folders_files
            For Each pinfo In folder_pages.m_pages
                pi = New PageItem(pinfo.m_physiquename)
                ribProjectHomepage.Items.Add(pi)
                If pi.GetFullname().ToUpper() = myDoc.m_project.FirstPageFilename.ToUpper() Then
                    ribProjectHomepage.SelectedIndex = ribProjectHomepage.Items.Count - 1
                End If
            Next
        Next

        ' The index list is rebuilt on each refresh from a fixed set of eight file names.
        ribProjectIndex.Items.Clear()
        ribProjectIndex.Items.Add("index.htm")
        ribProjectIndex.Items.Add("index.html")
        ribProjectIndex.Items.Add("index.php")
        ribProjectIndex.Items.Add("index.asp")
        ribProjectIndex.Items.Add("default.htm")
        ribProjectIndex.Items.Add("default.html")
        ribProjectIndex.Items.Add("default.php")
        ribProjectIndex.Items.Add("default.asp")

        ' Selects the entry equal to startPage and stops at the first match.
        For i As Integer = 0 To ribProjectIndex.Items.Count - 1
            Dim value As String = CType(ribProjectIndex.Items.Item(i), String)
            If value = myDoc.m_project.startPage Then
                ribProjectIndex.SelectedIndex = i
                Exit For
            End If
        Next
        ' Fallback when no entry matched: index 1 is "index.html", the second name added, not
        ' "index.htm". For example, a startPage of "home.htm" shows as "index.html".
        If ribProjectIndex.SelectedIndex = -1 Then ribProjectIndex.SelectedIndex = 1

        ' Maps stored codes onto three buttons: 0, 2 and 4 press Center; 1, 5 and 7 press Left; 3,
        ' 6 and 8 press Right; any other value, such as 9, presses Left. The button handlers write
        ' back only 5, 2 and 6, so a stored 3 shows as Right and becomes 6 only if the Right
        ' handler runs.
        Select Case myDoc.m_project.projectAlignment
            Case 0 : ribProjectCenter.Pressed = True
            Case 1 : ribProjectLeft.Pressed = True
            Case 2 : ribProjectCenter.Pressed = True
            Case 3 : ribProjectRight.Pressed = True
            Case 4 : ribProjectCenter.Pressed = True
            Case 5 : ribProjectLeft.Pressed = True
            Case 6 : ribProjectRight.Pressed = True
            Case 7 : ribProjectLeft.Pressed = True
            Case 8 : ribProjectRight.Pressed = True
            Case Else : ribProjectLeft.Pressed = True
        End Select

        ' UseAdmin is read as a number here, and any nonzero value checks the box.
        ribProjectAdminEnabled.Checked = (myDoc.m_project.UseAdmin <> 0)
        ribProjectAdminUser.Text = myDoc.m_project.adminUser
        ribProjectAdminPassword.Text = myDoc.m_project.adminPassword
    End Sub

    'MESSAGE SUR LES RUBBONS CAPTION MIN
    'gere la connaissance de la page d'accueil
    Private Sub ribProjectHomepage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribProjectHomepage.SelectedIndexChanged

        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        If (ribProjectHomepage.SelectedIndex = -1) Then Return
        ' Returning while m_updatingMenu is True keeps selections made by code from being saved as
        ' user choices. None of these checks has side effects, so their order does not change the
        ' result.
        If (m_updatingMenu = True) Then Return

        'recupere le nom de la page d'accueil
        Dim pi As PageItem = ribProjectHomepage.SelectedItem
        ' SelectedItem is cast to PageItem implicitly. GetFullname gives the same form of name
        ' that UpdateProjectRibbon compares against FirstPageFilename.
        myDoc.m_project.FirstPageFilename = pi.GetFullname()
        myDoc.m_project.Save()

        ' After saving, the kernel gets the start page and home page with the alignment already
        ' stored. The other arguments are the same fixed values that the alignment handlers pass.
        myDoc.m_kernel.SetDHTMLProjectPosition(myDoc.m_project.startPage, myDoc.m_project.FirstPageFilename, "", False, 2, myDoc.m_project.projectAlignment, 1, 1)

    End Sub

    'gere la connaissance de la page index
    Private Sub ribProjectIndex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribProjectIndex.SelectedIndexChanged

        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        If (ribProjectIndex.SelectedIndex = -1) Then Return
        If (m_updatingMenu = True) Then Return

        ' The selected item is one of the eight strings added in UpdateProjectRibbon and is stored
        ' unchanged.
        myDoc.m_project.startPage = ribProjectIndex.SelectedItem
        myDoc.m_project.Save()

        myDoc.m_kernel.SetDHTMLProjectPosition(myDoc.m_project.startPage, myDoc.m_project.FirstPageFilename, "", False, 2, myDoc.m_project.projectAlignment, 1, 1)
    End Sub


    'gere le positionnement par defaut de la page via rbn buttons
    Private Sub ribProjectLeft_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribProjectLeft.PressedChanged
        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        ' PressedChanged fires on release as well, so only the change to pressed is acted on.
        If (ribProjectLeft.Pressed = False) Then Return
        If (m_updatingMenu = True) Then Return

        ' Left is always stored as code 5, although UpdateProjectRibbon also shows 1 and 7 as
        ' Left.
        myDoc.m_project.projectAlignment = 5
        myDoc.m_project.Save()

        ' The alignment code is passed as a literal rather than read back from m_project. After
        ' the position is set, BuildLMPresJS and then CenterPanelPlay are called, which the home
        ' page and index handlers do not do.
        myDoc.m_kernel.SetDHTMLProjectPosition(myDoc.m_project.startPage, myDoc.m_project.FirstPageFilename, "", False, 2, 5, 1.0, 1.0)
        myDoc.m_kernel.BuildLMPresJS()

        myDoc.CenterPanelPlay()
    End Sub

    Private Sub ribProjectCenter_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribProjectCenter.PressedChanged
        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        If (m_updatingMenu = True) Then Return
        If (ribProjectCenter.Pressed = False) Then Return

        ' Center is stored as code 2.
        myDoc.m_project.projectAlignment = 2
        myDoc.m_project.Save()

        myDoc.m_kernel.SetDHTMLProjectPosition(myDoc.m_project.startPage, myDoc.m_project.FirstPageFilename, "", False, 2, 2, 1.0, 1.0)
        myDoc.m_kernel.BuildLMPresJS()

        myDoc.CenterPanelPlay()
    End Sub

    Private Sub ribProjectRight_PressedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribProjectRight.PressedChanged
        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        If (m_updatingMenu = True) Then Return
        If (ribProjectRight.Pressed = False) Then Return

        ' Right is stored as code 6.
        myDoc.m_project.projectAlignment = 6
        myDoc.m_project.Save()

        myDoc.m_kernel.SetDHTMLProjectPosition(myDoc.m_project.startPage, myDoc.m_project.FirstPageFilename, "", False, 2, 6, 1.0, 1.0)
        myDoc.m_kernel.BuildLMPresJS()

        myDoc.CenterPanelPlay()
    End Sub

    Private Sub ribProjectAdminEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribProjectAdminEnabled.CheckedChanged
        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        If (m_updatingMenu = True) Then Return
        ' The checkbox state is stored on the project and mirrored to the kernel as the string
        ' "True" or "False".
        myDoc.m_project.UseAdmin = CBool(ribProjectAdminEnabled.Checked)
        If (myDoc.m_project.UseAdmin) Then
            myDoc.m_kernel.SetApplicationData("UseAdmin", "True")
        Else
            myDoc.m_kernel.SetApplicationData("UseAdmin", "False")
        End If
        myDoc.m_project.Save()
        ' Each change is saved first and then recorded with PushUndoPageChange.
        myDoc.m_kernel.PushUndoPageChange()
    End Sub

    ''' <summary>
    ''' Not bound to a TextChanged event. Here it runs from the KeyUp handler on Enter and from
    ''' LostFocus, so a user name is committed then rather than on each keystroke.
    ''' </summary>
    Private Sub ribProjectAdminUser_TextChanged()
        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        If (m_updatingMenu = True) Then Return

        myDoc.m_project.adminUser = ribProjectAdminUser.Text
        ' The value goes to m_project and to the kernel under "AdminUser", and then the project is
        ' saved.
        myDoc.m_kernel.SetApplicationData("AdminUser", myDoc.m_project.adminUser)
        myDoc.m_project.Save()
        myDoc.m_kernel.PushUndoPageChange()
    End Sub

    ''' <summary>
    ''' Follows the same commit path as the user name, under the "AdminPassword" key.
    ''' </summary>
    Private Sub ribProjectAdminPassword_TextChanged()
        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        If (m_updatingMenu = True) Then Return

        myDoc.m_project.adminPassword = ribProjectAdminPassword.Text
        myDoc.m_kernel.SetApplicationData("AdminPassword", myDoc.m_project.adminPassword)
        myDoc.m_project.Save()
        myDoc.m_kernel.PushUndoPageChange()
    End Sub

    Private Sub ribProjectAdminUser_KeyUp(sender As Object, e As KeyEventArgs) Handles ribProjectAdminUser.KeyUp
        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        ' Enter commits the text and Escape restores the stored value. LostFocus commits again
        ' later, so Escape followed by a focus change saves the restored value and pushes another
        ' undo step; Enter then leaving the box commits twice.
        If (e.KeyCode = Keys.Enter) Then ribProjectAdminUser_TextChanged()
        If (e.KeyCode = Keys.Escape) Then ribProjectAdminUser.Text = myDoc.m_project.adminUser
    End Sub

    Private Sub ribProjectAdminUser_LostFocus(sender As Object, e As System.EventArgs) Handles ribProjectAdminUser.LostFocus
        ' There is no document check here because ribProjectAdminUser_TextChanged returns by
        ' itself when no child is active.
        ribProjectAdminUser_TextChanged()
    End Sub

    Private Sub ribProjectAdminPassword_KeyUp(sender As Object, e As KeyEventArgs) Handles ribProjectAdminPassword.KeyUp
        Dim myDoc As FormDocument = ActiveMdiChild
        If (myDoc Is Nothing) Then Return
        ' Uses the same Enter and Escape handling as the user-name box, against adminPassword.
        If (e.KeyCode = Keys.Enter) Then ribProjectAdminPassword_TextChanged()
        If (e.KeyCode = Keys.Escape) Then ribProjectAdminPassword.Text = myDoc.m_project.adminPassword
    End Sub

    Private Sub ribProjectAdminPassword_LostFocus(sender As Object, e As System.EventArgs) Handles ribProjectAdminPassword.LostFocus
        ribProjectAdminPassword_TextChanged()
    End Sub

    ''' <summary>
    ''' Matches the MemberFilter delegate signature, so it can be passed to Type.FindMembers. Names
    ''' are compared ignoring case, so "save" matches a member named "Save". A Nothing name throws
    ''' NullReferenceException at ToString.
    ''' </summary>
    Public Shared Function FullNameFilter(ByVal candidate As MemberInfo, ByVal name As Object) As Boolean
        Return candidate.Name.ToUpper() = name.ToString().ToUpper()
    End Function

    ''' <summary>
    ''' Like FullNameFilter, but it accepts any member whose upper-cased name contains the
    ''' upper-cased text: "ave" matches both "Save" and "SaveAs".
    ''' </summary>
    Public Shared Function PartialNameFilter(ByVal candidate As MemberInfo, ByVal name As Object) As Boolean
        Return candidate.Name.ToUpper().Contains(name.ToString().ToUpper())
    End Function

#Region "Gestion du rubbon gallery de sélection des éléments"


    Public Sub DoTheMagic(obj As Object)
    End Sub

#End Region


    Private Sub C1CmdSave_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSave.Click
        ' The command-bar Save click reuses the ribbon's save handler and passes Nothing for
        ' sender and event arguments.
        ribFileSave_Click(Nothing, Nothing)
    End Sub

    '==========================================
    'GESTION DU SELECTION DES ELEMENTS
    '=========================================
    Private Sub GalleryElements_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryDrawItemEventArgs) Handles GalleryElements.DrawItem

        'get the custom item
        Dim item As Elegant.Ui.GalleryItem = e.Item

        ' Every gallery image is scaled to 32 by 32 pixels whatever its own size. The image is
        ' centered with CInt((Width - 32) / 2): a width of 100 gives 34, and 101 gives 34.5,
        ' which CInt rounds to even, so also 34.
        Dim imgWidth As Integer = 32
        Dim imgHeight As Integer = 32
        ' The side margins only narrow the text area; the image position ignores them and uses
        ' only centring.
        Dim imgLeftMargin As Integer = 5
        Dim imgRightMargin As Integer = 5
        Dim imgTopMargin As Integer = 3
        ' cpnBottomMargin only reduces the text height; nothing is drawn in it.
        Dim cpnBottomMargin As Integer = 3
        Dim cpnTopMargin As Integer = 3
        ' Captions wrap on word boundaries and are centred horizontally in their rectangle.
        Dim txtFlags As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.HorizontalCenter

        'check the image
        If (Not item.Image Is Nothing) Then

            'center the image horizontally
            e.Graphics.DrawImage(item.Image, e.Bounds.X + CInt((e.Bounds.Width - imgWidth) / 2), e.Bounds.Y + imgTopMargin, imgWidth, imgHeight)
        End If

        'determine the available place for text
        Dim available As New Rectangle(e.RelativeBounds.X + imgLeftMargin, e.RelativeBounds.Y + imgHeight + imgTopMargin + cpnTopMargin, e.RelativeBounds.Width - (imgLeftMargin + imgRightMargin), e.RelativeBounds.Y + sender.ItemHeight - imgHeight - (imgTopMargin + cpnTopMargin + cpnBottomMargin))

        ' The caption is the item's TooltipText, drawn in black in a rectangle below the image.
        ' With RelativeBounds at (0, 0), width 100 and an ItemHeight of 80, the rectangle is X 5,
        ' Y 38 (32 + 3 + 3), width 90 (100 - 5 - 5) and height 39 (80 - 32 - 9). Because sender is
        ' an Object, ItemHeight and Font are resolved by late binding.
        TextRenderer.DrawText(e.Graphics, item.TooltipText, sender.Font, available, Color.Black, Color.Transparent, txtFlags)
    End Sub

End Class
