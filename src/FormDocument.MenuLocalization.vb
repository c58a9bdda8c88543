' Sets the form's menu captions from resource strings and handles the commands that select, break
' up or remove groups of objects in the document. LocalizeMenu walks a command menu's links
' recursively. It matches each link's command by reference against the form's command fields and
' passes the chosen string to LocalizeMenuItem. The click handlers read the current selection from
' m_kernel as a list of names, resolve each name to an object, act on groups or group members, and
' then update the object tree held by m_formapp. GroupedObjectSelected and GroupSelected answer
' yes/no questions about the same selection, and the removal handlers wrap their changes between
' paired UndoPropertyMarkBegin and UndoPropertyMarkEnd calls.
Imports System.Resources
Imports DalriTia.LMComponent
Imports Microsoft.Win32
Imports System.Text
Imports DalriTia.CLegacyCode
Imports C1.Win.C1Command
Imports LMFTPLib


Partial Public Class FormDocument
    Inherits Form


    ''' <summary>
    ''' Sets the caption of every link in mnu, and in every submenu below it, that points to one of
    ''' this form's known commands. Because mnu is declared as Object, CommandLinks and its indexer
    ''' are late-bound, so any object exposing such a collection is accepted. The parameter is
    ''' ByRef, but it is never reassigned here.
    ''' </summary>
    Private Sub LocalizeMenu(ByRef mnu As Object)
        ' With an empty CommandLinks collection the upper bound is -1, so the loop body never runs
        ' and nothing changes.
        For indmnu As Integer = 0 To mnu.CommandLinks.Count - 1

            Dim _commandLink As C1.Win.C1Command.C1CommandLink
            _commandLink = mnu.CommandLinks(indmnu)

            ' The submenu's children are captioned first. The same link then still runs through
            ' every test below, so a submenu such as C1MnuFile is both descended into and given
            ' its own caption. Recursion depth follows the nesting of the menus.
            If TypeOf (_commandLink.Command) Is C1CommandMenu Then
                Me.LocalizeMenu(_commandLink.Command)
            End If

            ' Each test is a separate If comparing object references with Is, not an ElseIf chain,
            ' so every test runs for every link. A command that matches none of them keeps
            ' whatever text it already had. A new menu command needs its own If block and resource
            ' key here, or it stays untranslated.
            If _commandLink.Command Is C1MnuFile Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE"))
            End If
            If _commandLink.Command Is C1SubRecent Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_RECENTPROJECT"))
            End If
            If _commandLink.Command Is C1CmdNewPage Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_NEWPAGES"))
            End If
            If _commandLink.Command Is C1CmdProjectProp Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_PROJECTPROP"))
            End If
            If _commandLink.Command Is C1CmdOpen Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_OPEN"))
            End If
            If _commandLink.Command Is C1CmdSave Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_SAVE"))
            End If
            If _commandLink.Command Is C1CmdSaveAs Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_SAVEAS"))
            End If
            If _commandLink.Command Is C1CmdClose Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_CLOSE"))
            End If
            If _commandLink.Command Is C1CmdPrint Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_PRINT"))
            End If
            If _commandLink.Command Is C1CmdPreferences Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_PREFERENCES"))
            End If
            If _commandLink.Command Is C1CmdLibManager Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_LIBMANGAER"))
            End If
            If _commandLink.Command Is C1CmdExit Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_EXIT"))
            End If
            If _commandLink.Command Is C1CmdNewProject Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_NEWPROJECT"))
            End If
            If _commandLink.Command Is C1CmdDistributeProject Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FILE_DISTRIBUTEPOJECT"))
            End If

            If _commandLink.Command Is C1MnuEdit Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT"))
            End If
            If _commandLink.Command Is C1CmdUndo Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT_UNDO"))
            End If
            If _commandLink.Command Is C1CmdCut Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT_CUT"))
            End If
            If _commandLink.Command Is C1CmdCopy Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT_COPY"))
            End If
            If _commandLink.Command Is C1CmdPaste Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT_PASTE"))
            End If
            If _commandLink.Command Is C1CmdDelete Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT_DELETE"))
            End If
            If _commandLink.Command Is C1CmdLink Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT_LINK"))
            End If
            If _commandLink.Command Is C1CmdProperties Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT_PROPERTIES"))
            End If
            If _commandLink.Command Is C1CmdSelectAll Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_EDIT_SELECTALL"))
            End If


            If _commandLink.Command Is C1MnuView Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_VIEW"))
            End If
            If _commandLink.Command Is C1CmdRefresh Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_VIEW_REFRESH"))
            End If
            If _commandLink.Command Is C1CmdOutline Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_VIEW_OUTLINE"))
            End If
            If _commandLink.Command Is C1CmdActivateGrid Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_VIEW_ACTIVATEGRID"))
            End If
            If _commandLink.Command Is C1CmdShowGrid Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_VIEW_SHOWGRID"))
            End If

            ' The Me. prefix names the same form fields as the unprefixed tests; it does not
            ' change the comparison.
            If _commandLink.Command Is Me.C1SubAddGroup Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_ADD_TO_GROUP"))
            End If
            If _commandLink.Command Is Me.C1CmdRemoveGroup Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_REMOVE_GROUP"))
            End If
            If _commandLink.Command Is Me.C1CmdRemoveFromGroup Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_REMOVE_FROM_GROUP"))
            End If

            If _commandLink.Command Is Me.C1CmdGroupSelectAll Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_GROUP_SELECT_ALL"))
            End If

            If _commandLink.Command Is C1MnuInsert Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT"))
            End If
            If _commandLink.Command Is C1CmdImage Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_IMAGE"))
            End If
            If _commandLink.Command Is C1CmdAnim Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_ANIM"))
            End If
            If _commandLink.Command Is C1CmdText Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_TEXT"))
            End If
            If _commandLink.Command Is C1CmdSound Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_SOUND"))
            End If

            If _commandLink.Command Is C1CmdFlash Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_FLASH"))
            End If
            If _commandLink.Command Is C1CmdButton Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_BUTTON"))
            End If
            If _commandLink.Command Is C1CmdCounter Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_COUNTER"))
            End If
            If _commandLink.Command Is C1CmdEstat Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_ESTAT"))
            End If
            If _commandLink.Command Is C1CmdForm Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_FORM"))
            End If
            If _commandLink.Command Is C1CmdFormField Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_FORMFIELD"))
            End If
            If _commandLink.Command Is C1CmdPassword Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_PASSWORD"))
            End If
            If _commandLink.Command Is C1CmdMenu Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_MENU"))
            End If
            If _commandLink.Command Is C1CmdGroup Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_GROUP"))
            End If
            If _commandLink.Command Is C1CmdMessage Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_MESSAGE"))
            End If
            If _commandLink.Command Is C1CmdMetaPage Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_METAPAGE"))
            End If
            If _commandLink.Command Is C1CmdMetaProject Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_METAPROJ"))
            End If
            If _commandLink.Command Is C1CmdBlogCalendar Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_CALENDAR"))
            End If
            If _commandLink.Command Is C1CmdGalerie Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_INSERT_GALERIE"))
            End If

            If _commandLink.Command Is C1MnuBlogue Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_BLOG_BLOGRSS"))
            End If
            If _commandLink.Command Is C1SubCreateBlog Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_BLOG_CREATEBLOG"))
            End If
            If _commandLink.Command Is C1SubInsertArticle Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_BLOG_INSERTARTICLE"))
            End If
            If _commandLink.Command Is C1CmdRSS Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_BLOG_RSS"))
            End If

            If _commandLink.Command Is C1MnuFormat Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT"))
            End If
            If _commandLink.Command Is C1SubAlign Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_ALIGN"))
            End If
            If _commandLink.Command Is C1SubEnlarge Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_ENLARGE"))
            End If
            If _commandLink.Command Is C1CmdToFront Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_TOFRONT"))
            End If
            If _commandLink.Command Is C1CmdToBack Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_TOBACK"))
            End If
            ' The Align and Enlarge submenus reuse the same four keys (RES_MENU_FORMAT_LEFT,
            ' RIGHT, BOTTOM, TOP), so matching entries in both submenus show identical text.
            If _commandLink.Command Is C1CmdAlignLeft Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_LEFT"))
            End If
            If _commandLink.Command Is C1CmdAlignRight Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_RIGHT"))
            End If
            If _commandLink.Command Is C1CmdAlignBottom Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_BOTTOM"))
            End If
            If _commandLink.Command Is C1CmdAlignTop Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_TOP"))
            End If
            If _commandLink.Command Is C1CmdEnlargeLeft Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_LEFT"))
            End If
            If _commandLink.Command Is C1CmdEnlargeRight Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_RIGHT"))
            End If
            If _commandLink.Command Is C1CmdEnlargeBottom Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_BOTTOM"))
            End If
            If _commandLink.Command Is C1CmdEnlargeTop Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_FORMAT_TOP"))
            End If

            If _commandLink.Command Is C1MnuWindow Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_WINDOW"))
            End If
            If _commandLink.Command Is C1SubArrange Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_WINDOW_ARRANGE"))
            End If
            If _commandLink.Command Is C1CmdTileHorz Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_WINDOW_HORIZONTAL"))
            End If
            If _commandLink.Command Is C1CmdTileVert Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_WINDOW_VERTICAL"))
            End If
            If _commandLink.Command Is C1CmdCascade Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_WINDOW_CASCADE"))
            End If
            If _commandLink.Command Is C1CmdIcons Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_WINDOW_ICONS"))
            End If

            If _commandLink.Command Is C1MnuHelp Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP"))
            End If
            If _commandLink.Command Is C1CmdHelp Then
                ' The Help caption is a template. Every %PRODUCTNAME% in it is replaced by
                ' RES_APPNAME, read from the second resource manager m_ResMan2. For example, a
                ' template "Help on %PRODUCTNAME%" with an application name of "Editor" becomes
                ' "Help on Editor".
                Me.LocalizeMenuItem(_commandLink, Replace(m_ResMan.GetString("RES_MENU_HELP_HELP"), "%PRODUCTNAME%", m_ResMan2.GetString("RES_APPNAME")))
            End If
            If _commandLink.Command Is C1CmdFAQ Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_FAQ"))
            End If
            If _commandLink.Command Is C1CmdAbout Then
                ' Same substitution as the Help entry: the product name comes from m_ResMan2, not
                ' from m_ResMan.
                Me.LocalizeMenuItem(_commandLink, Replace(m_ResMan.GetString("RES_MENU_HELP_ABOUT"), "%PRODUCTNAME%", m_ResMan2.GetString("RES_APPNAME")))
            End If
            If _commandLink.Command Is C1CmdDidact Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_DIDACT"))
            End If
            If _commandLink.Command Is C1CmdHowTemplates Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_HOWTEMPLATES"))
            End If
            If _commandLink.Command Is C1CmdHowForm Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_HOWFORM"))
            End If
            If _commandLink.Command Is C1CmdHowHTML Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_HOWHTML"))
            End If
            If _commandLink.Command Is C1CmdHowUploadSite Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_HOWUPLOADSITE"))
            End If
            If _commandLink.Command Is C1CmdHowHostSite Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_HOWHOSTSITE"))
            End If
            If _commandLink.Command Is C1CmdHowStats Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_HOWSTATS"))
            End If
            If _commandLink.Command Is C1CmdWC3Online Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_WC2ONLINE"))
            End If

            If _commandLink.Command Is C1CmdUpdate Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_UPDATE"))
            End If
            If _commandLink.Command Is C1CmdUpgrade Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_HELP_UPGRADE"))
            End If

            If _commandLink.Command Is C1CmdTxtBold Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_BOLD"))
            End If
            If _commandLink.Command Is C1CmdTxtUnderline Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_UNDERLINE"))
            End If
            If _commandLink.Command Is C1CmdTxtItalic Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_ITALIC"))
            End If
            If _commandLink.Command Is C1CmdTxtBullet Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_BULLET"))
            End If
            If _commandLink.Command Is C1CmdTxtBulletNum Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_BULLETNUM"))
            End If
            If _commandLink.Command Is C1CmdTxtRightJusti Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_RALIGN"))
            End If
            If _commandLink.Command Is C1CmdTxtLeftJusti Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_LALIGN"))
            End If
            If _commandLink.Command Is C1CmdTxtCentered Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_CALIGN"))
            End If
            If _commandLink.Command Is C1CmdTxtJustified Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_JALIGN"))
            End If
            If _commandLink.Command Is C1CmdTxtIndentLeft Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_INDENTLEFT"))
            End If
            If _commandLink.Command Is C1CmdTxtIndentRight Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_MENU_TEXT_INDENTRIGHT"))
            End If
            ' These last entries use keys outside the RES_MENU_ naming pattern, but they are
            ' looked up in the same m_ResMan.
            If _commandLink.Command Is C1CmdRefreshObjects Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_REFRESH_OBJECTS"))
            End If
            If _commandLink.Command Is C1CmdFollowLink Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_FOLLOW_LINK"))
            End If
            If _commandLink.Command Is C1CmdNextLink Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_TXT_NEXTLINK"))
            End If
            If _commandLink.Command Is Me.C1SubAddParent Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_ADD_PARENT"))
            End If
            If _commandLink.Command Is Me.C1CmdAddCreatePanel Then
                Me.LocalizeMenuItem(_commandLink, m_ResMan.GetString("RES_ADD_NEW_PANEL"))
            End If

        Next
    End Sub
#Region "Click Events"
    ''' <summary>
    ''' Focus moves to panelPlay on every click, even when nothing is selected. With an empty
    ''' selection the method stops there. Otherwise the kernel's active parent is reset while the
    ''' selection still exists, and only then is everything unselected.
    ''' </summary>
    Private Sub FormDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            panelPlay.Focus()
            If (Me.m_kernel.GetNSelect = 0) Then Exit Sub
            Me.m_kernel.ResetActiveParent()
            Me.m_kernel.UnSelectAll()
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Deletes every selected object that is itself a group and removes its node from the object
    ''' tree. Selected objects that are not groups are left untouched.
    ''' </summary>
    Public Sub C1CmdRemoveGroup_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
Handles C1CmdRemoveGroup.Click

        ' Both early exits come before UndoPropertyMarkBegin, so no begin mark is left without its
        ' end mark when there is nothing to do.
        If (Me.m_kernel.GetNSelect = 0) Then Exit Sub
        Dim listselect() As Object
        Me.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then Exit Sub
        ' Inside the loop the only way to skip an item is Continue For, so UndoPropertyMarkEnd is
        ' reached after every normal pass. Any new exit added inside the loop should keep that
        ' pairing.
        Me.m_kernel.UndoPropertyMarkBegin(False)
        For indselect As Integer = 0 To UBound(listselect)
            Dim _ob As LMHypKernelWrp10.CLMObject
            ' GetObjectFromName fills _ob through its second argument. A name that no longer
            ' resolves leaves _ob as Nothing and is skipped.
            Me.m_kernel.GetObjectFromName(CType(listselect(indselect), String), _ob)
            If _ob Is Nothing Then Continue For
            If _ob.isGroup Then
                ' The kernel deletion and the tree removal use the same objectname, which keeps
                ' the tree in step with the page.
                Me.m_kernel.DeleteOneSelectObjets(CStr(_ob.objectname))
                Me.m_formapp.m_FormBarListElements.UcObjectTree1.RemoveObject(_ob.objectname)
            End If
        Next
        Me.m_kernel.UndoPropertyMarkEnd(False)
    End Sub

    ''' <summary>
    ''' Takes each selected object out of the group it belongs to, without deleting the object
    ''' itself. The owning group is found through the object's groupName.
    ''' </summary>
    Public Sub C1CmdRemoveFromGroup_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) _
Handles C1CmdRemoveFromGroup.Click

        If (Me.m_kernel.GetNSelect = 0) Then Exit Sub
        Dim listselect() As Object
        Me.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then Exit Sub
        Me.m_kernel.UndoPropertyMarkBegin(False)
        For indselect As Integer = 0 To UBound(listselect)
            Dim _ob As LMHypKernelWrp10.CLMObject
            Me.m_kernel.GetObjectFromName(CType(listselect(indselect), String), _ob)
            If _ob Is Nothing Then Continue For
            ' An empty groupName means the object is in no group, so there is nothing to remove it
            ' from.
            If _ob.groupName <> "" Then
                Dim _pob As LMHypKernelWrp10.CLMObject
                Me.m_kernel.GetObjectFromName(_ob.groupName, _pob)
                ' A group name that no longer resolves, or a locked parent group, is skipped, so
                ' members of locked groups stay in them.
                If _pob Is Nothing Then Continue For
                If _pob.IsLock Then Continue For
                ' The removal is requested on the parent group object, not through the kernel's
                ' selection calls.
                _pob.GroupRemoveObject(_ob.objectname)
            End If
        Next
        Me.m_kernel.UndoPropertyMarkEnd(False)
        ' The element stays on the page: only the groups view of the tree changes.
        If Me.m_formapp.m_FormBarListElements.UcObjectTree1.GroupMode Then
            Me.m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when elem equals any entry of list, by a linear scan with VB string equality. A
    ''' zero-length array has an upper bound of -1, so the loop does not run and the result is
    ''' False. list must not be Nothing, because UBound needs an array.
    ''' </summary>
    Public Function IsInList(ByVal list() As String, ByVal elem As String) As Boolean
        ' The loop variable is declared As Object, so the index is late-bound. It still counts 0,
        ' 1, 2 and so on up to UBound.
        For i As Object = 0 To UBound(list)
            If list(i) = elem Then Return True
        Next
        Return False

    End Function

    ''' <summary>
    ''' Adds the direct children of every selected group to the selection, keeps each group's
    ''' open/closed state as it was, and then refreshes the visible tree nodes.
    ''' </summary>
    Public Sub C1CmdGroupSelectAll_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGroupSelectAll.Click

        Dim listselect() As String
        Me.m_kernel.GetListNameSelect(listselect)
        ' sizebefore starts as the count of the original selection and then tracks the current
        ' length as children are appended. It is the index where the next child goes.
        Dim sizebefore As Integer = UBound(listselect) + 1
        ' isopen is indexed by the position of a group in the original selection. It is only
        ' written and read for indices 0 to lastbefore.
        Dim isopen(sizebefore) As Boolean
        ' lastbefore is fixed at the original upper bound. Appended children are therefore never
        ' visited as groups themselves, so only one level of children is added. Example: with the
        ' selection [G1, A], where G1 holds A and B, lastbefore is 1 and sizebefore is 2. A is
        ' already listed, so B is stored at index 2 and sizebefore becomes 3, giving [G1, A, B].
        Dim lastbefore As Object = UBound(listselect)
        For indselect As Integer = 0 To lastbefore
            Dim _ob As LMHypKernelWrp10.CLMObject
            Me.m_kernel.GetObjectFromName(CType(listselect(indselect), String), _ob)
            If _ob Is Nothing Then Continue For
            If _ob.isGroup Then
                ' The group's open state is captured before the selection is replaced, so it can
                ' be written back after SetListNameSelect.
                isopen(indselect) = _ob.IsGroupOpen
                Dim childs() As String
                _ob.GroupGetChildsName(childs)
                For j As Object = 0 To UBound(childs)
                    ' The check runs against the growing list, so a child already selected, or
                    ' already appended from another group, is not added twice.
                    If Not Me.IsInList(listselect, childs(j)) Then
                        ' ReDim Preserve grows the array by exactly one slot per appended child,
                        ' keeping the existing names in place.
                        ReDim Preserve listselect(sizebefore)
                        listselect(sizebefore) = childs(j)
                        sizebefore += 1
                    End If
                Next
            End If
        Next
        ' The whole extended list is handed back to the kernel as the new selection in one call.
        Me.m_kernel.SetListNameSelect(listselect)
        ' Only the original entries are revisited, using the same indices that filled isopen, to
        ' restore each group's recorded open state.
        For indselect As Integer = 0 To lastbefore
            Dim _ob As LMHypKernelWrp10.CLMObject
            Me.m_kernel.GetObjectFromName(CType(listselect(indselect), String), _ob)
            If _ob Is Nothing Then Continue For
            If _ob.isGroup Then
                ' The open state recorded before the selection change is written back onto the
                ' group.
                _ob.IsGroupOpen = isopen(indselect)
            End If
        Next
        ' The tree's visible nodes are redrawn to show the new selection, with no thumbnail
        ' refresh option.
        Me.m_formapp.m_FormBarListElements.UcObjectTree1.RefreshVisibleNodes(ThumbnailRefreshOptions.None, True)
    End Sub


    ''' <summary>
    ''' Returns True as soon as any selected object reports a non-empty groupName, meaning it
    ''' belongs to a group. If the loop finds none, the function ends without a Return statement and
    ''' VB gives the Boolean default, False.
    ''' </summary>
    Public Function GroupedObjectSelected() As Boolean
        If (Me.m_kernel.GetNSelect = 0) Then Return False

        Dim listselect() As Object
        Me.m_kernel.GetListNameSelect(listselect)
        ' An empty selection, or a missing name list, answers False before any object is looked
        ' up.
        If listselect Is Nothing Then Return False
        For indselect As Integer = 0 To UBound(listselect)
            Dim _ob As LMHypKernelWrp10.CLMObject
            Me.m_kernel.GetObjectFromName(CType(listselect(indselect), String), _ob)
            If _ob Is Nothing Then Continue For
            ' Names that no longer resolve to an object are skipped, so they can never make the
            ' result True.
            If _ob.groupName <> "" Then Return True
        Next

    End Function
    ''' <summary>
    ''' Returns True as soon as any selected object is itself a group. Like GroupedObjectSelected,
    ''' it falls through to the Boolean default False when no selected object qualifies.
    ''' </summary>
    Public Function GroupSelected() As Boolean
        If (Me.m_kernel.GetNSelect = 0) Then Return False

        Dim listselect() As Object
        Me.m_kernel.GetListNameSelect(listselect)
        If listselect Is Nothing Then Return False
        For indselect As Integer = 0 To UBound(listselect)
            Dim _ob As LMHypKernelWrp10.CLMObject
            Me.m_kernel.GetObjectFromName(CType(listselect(indselect), String), _ob)
            If _ob Is Nothing Then Continue For
            ' Only the isGroup flag is tested. A group that is itself inside another group still
            ' counts.
            If _ob.isGroup Then Return True
        Next

    End Function


#End Region

End Class
