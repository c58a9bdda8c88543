' Localizes the application's command menus and forwards many menu commands to the active document
' window. LocalizeMenu walks each command link of a menu and recurses into submenus; it picks a
' caption by comparing the link's command to the form's command fields by reference and hands a
' string from m_ResManString to LocalizeMenuItem. The load handler either closes the form at once
' when IsLimited reports a limit, or hides two commands outside the French locale. The click
' handlers do nothing without an active MDI child and otherwise call the matching FormDocument
' method. VerifyTempDir tests a folder with a probe file, and AddSelectionToParent moves the
' selection under a parent object in both the document and the object tree.
Imports LitJSON
Imports System.Runtime.InteropServices
Imports C1.Win.C1Command
Imports DalriTia.LMWebCreatorRes
Imports LMSimpleMenu
Imports System.IO
Imports System.XML
Imports LMFTP
Imports LMPanel
Imports LMTabCtl
Imports LMAccordion
Imports LMWebCreatorTxtRes10
Imports LMWebCreatorPageRes10
Imports LMWebCreatorKernelRes10

Partial Public Class FormApp
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The parameter is late-bound, so any object passed in, whether the top menu or a nested
  ''' C1CommandMenu, only has to expose an indexed CommandLinks collection with a Count. A menu with
  ''' no links runs the loop zero times, and that ends the recursion.
  ''' </summary>
  Private Sub LocalizeMenu(ByRef mnu As Object)
    For j As Integer = 0 To mnu.CommandLinks.Count - 1
      Dim m1 As C1.Win.C1Command.C1CommandLink = mnu.CommandLinks(j)
      ' Recursion runs before the caption checks, so a submenu's children are localized first. The
      ' submenu link itself is still matched below, for example C1MnuFile, because the checks are
      ' separate If blocks and not ElseIf.
      If TypeOf m1.Command Is C1.Win.C1Command.C1CommandMenu Then
        LocalizeMenu(m1.Command)
      End If
      ' Every check below runs for every link and compares object references with Is. A command
      ' that matches none of them keeps its current caption. Adding a new menu command therefore
      ' needs its own If block here.
      If m1.Command Is C1MnuFile Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE"))
      End If
      If m1.Command Is C1SubRecent Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_RECENTPROJECT"))
      End If
      If m1.Command Is C1CmdNewPage Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_NEWPAGES"))
      End If
      If m1.Command Is C1CmdProjectProp Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_PROJECTPROP"))
      End If
      If m1.Command Is C1CmdOpen Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_OPEN"))
      End If
      If m1.Command Is C1CmdSave Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_SAVE"))
      End If
      If m1.Command Is C1CmdSaveAs Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_SAVEAS"))
      End If
      If m1.Command Is C1CmdClose Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_CLOSE"))
      End If
      If m1.Command Is C1CmdPrint Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_PRINT"))
      End If
      If m1.Command Is C1CmdPreferences Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_PREFERENCES"))
      End If
      If m1.Command Is C1CmdLibManager Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_LIBMANGAER"))
      End If
      If m1.Command Is C1CmdExit Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_EXIT"))
      End If
      If m1.Command Is C1CmdNewProject Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_NEWPROJECT"))
      End If
      If m1.Command Is C1CmdCleanUp Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_CLEANUP"))
      End If
      If m1.Command Is C1CmdSiteMap Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_SITEMAP"))
      End If
      If m1.Command Is C1CmdSiteRegen Then
        ' Site regeneration sits among the file commands but reads the RES_MENU_OPTIONS_SITEREGEN
        ' key, so its translation is edited under that key.
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_OPTIONS_SITEREGEN"))
      End If
      If m1.Command Is C1CmdDistributeProject Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_DISTRIBUTEPOJECT"))
      End If
      If m1.Command Is C1CmdCheckTime Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FILE_CHECKTIME"))
      End If
      If m1.Command Is C1CmdProjectManager Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_PROJECT_MANAGER"))
      End If
      If m1.Command Is C1MnuTools Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TOOLS"))
      End If
      If m1.Command Is C1CmdToolFlashConverter Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TOOLS_FLASHVIDEOCONVERTER"))
      End If
      If m1.Command Is C1CmdToolFTP Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TOOLS_FTPSITEUPLOADER"))
      End If
      If m1.Command Is C1CmdToolRSS Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TOOLS_RSSFEEDEDITOR"))
      End If

      If m1.Command Is C1MnuEdit Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT"))
      End If
      If m1.Command Is C1CmdUndo Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT_UNDO"))
      End If
      If m1.Command Is C1CmdCut Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT_CUT"))
      End If
      If m1.Command Is C1CmdCopy Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT_COPY"))
      End If
      If m1.Command Is C1CmdPaste Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT_PASTE"))
      End If
      If m1.Command Is C1CmdDelete Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT_DELETE"))
      End If
      If m1.Command Is C1CmdLink Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT_LINK"))
      End If
      If m1.Command Is C1CmdProperties Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT_PROPERTIES"))
      End If
      If m1.Command Is C1CmdSelectAll Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_EDIT_SELECTALL"))
      End If

      If m1.Command Is C1MnuView Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_VIEW"))
      End If
      If m1.Command Is C1CmdRefresh Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_VIEW_REFRESH"))
      End If
      If m1.Command Is C1CmdOutline Then
        ' The outline and toolbar toggles in the View menu read the shared RES_TOOLBAR* keys, not
        ' RES_MENU_VIEW_* keys. Editing those strings also changes any other caption that reads
        ' the same keys.
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_TOOLBARELEMENTS"))
      End If
      If m1.Command Is C1CmdToolbarColors Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_TOOLBARCOLORS"))
      End If
      If m1.Command Is C1CmdToolbarPages Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_TOOLBARPAGES"))
      End If
      If m1.Command Is C1CmdToolbarLib Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_TOOLBARLIB"))
      End If
      If m1.Command Is C1CmdResetToolbars Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_TOOLBARRESET"))
      End If
      If m1.Command Is C1CmdActivateGrid Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_VIEW_ACTIVATEGRID"))
      End If
      If m1.Command Is C1CmdShowGrid Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_VIEW_SHOWGRID"))
      End If
      If m1.Command Is C1CmdViewRegen Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_VIEW_REGEN"))
      End If
      If m1.Command Is C1CmdViewPageColor Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_VIEW_PAGECOLOR"))
      End If

      ' Group commands, matched wherever their links appear in the menu tree, because the
      ' recursion visits every nested menu.
      If m1.Command Is C1SubAddGroup Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_ADD_TO_GROUP"))
      End If
      If m1.Command Is C1CmdRemoveGroup Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_REMOVE_GROUP"))
      End If
      If m1.Command Is C1CmdRemoveFromGroup Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_REMOVE_FROM_GROUP"))
      End If
      If m1.Command Is C1CmdGroupSelectAll Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_GROUP_SELECT_ALL"))
      End If


      If m1.Command Is C1MnuInsert Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT"))
      End If
      If m1.Command Is C1CmdImage Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_IMAGE"))
      End If
      If m1.Command Is C1CmdAnim Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_ANIM"))
      End If
      If m1.Command Is C1CmdText Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_TEXT"))
      End If
      If m1.Command Is C1CmdSound Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_SOUND"))
      End If
      If m1.Command Is C1CmdFlash Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_FLASH"))
      End If
      If m1.Command Is C1CmdFLV Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_FLV"))
      End If
      If m1.Command Is C1CmdButton Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_BUTTON"))
      End If
      If m1.Command Is C1CmdGalerie Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_GALERIE"))
      End If
      If m1.Command Is C1CmdWebObject Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_WEBOBJECT"))
      End If
      If m1.Command Is C1CmdBlogCalendar Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_CALENDAR"))
      End If
      If m1.Command Is C1CmdBlogViewer Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_BLOG"))
      End If
      If m1.Command Is C1CmdCounter Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_COUNTER"))
      End If
      If m1.Command Is C1CmdEstat Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_ESTAT"))
      End If
      If m1.Command Is C1CmdForm Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_FORM"))
      End If
      If m1.Command Is C1CmdFormField Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_FORMFIELD"))
      End If
      If m1.Command Is C1CmdPassword Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_PASSWORD"))
      End If
      If m1.Command Is C1CmdMenu Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_MENU"))
      End If
      If m1.Command Is C1CmdGroup Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_GROUP"))
      End If
      If m1.Command Is C1CmdStatus Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_MESSAGE"))
      End If
      If m1.Command Is C1CmdMetaPage Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_METAPAGE"))
      End If
      If m1.Command Is C1CmdMetaProj Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_METAPROJ"))
      End If
      If m1.Command Is C1CmdMenuSystem Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_MENUSYSTEM"))
      End If
      If m1.Command Is C1CmdBox Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_BOX"))
      End If
      If m1.Command Is C1CmdLine Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_INSERT_LINE"))
      End If
      ' The RSS command is matched among the insert commands but reads its text from
      ' RES_MENU_BLOG_RSS.
      If m1.Command Is C1CmdRSS Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_BLOG_RSS"))
      End If

      If m1.Command Is C1MnuFormat Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT"))
      End If
      If m1.Command Is C1SubAlign Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_ALIGN"))
      End If
      If m1.Command Is C1SubEnlarge Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_ENLARGE"))
      End If
      If m1.Command Is C1CmdToFront Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_TOFRONT"))
      End If
      If m1.Command Is C1CmdToBack Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_TOBACK"))
      End If
      If m1.Command Is C1CmdAlignLeft Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_LEFT"))
      End If
      If m1.Command Is C1CmdAlignRight Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_RIGHT"))
      End If
      If m1.Command Is C1CmdAlignBottom Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_BOTTOM"))
      End If
      If m1.Command Is C1CmdAlignTop Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_TOP"))
      End If
      ' The four enlarge commands reuse the same LEFT, RIGHT, BOTTOM and TOP keys as the four
      ' align commands above. Changing one of those strings renames the entry in both submenus.
      If m1.Command Is C1CmdEnlargeLeft Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_LEFT"))
      End If
      If m1.Command Is C1CmdEnlargeRight Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_RIGHT"))
      End If
      If m1.Command Is C1CmdEnlargeBottom Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_BOTTOM"))
      End If
      If m1.Command Is C1CmdEnlargeTop Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_FORMAT_TOP"))
      End If

      If m1.Command Is C1MnuWindow Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_WINDOW"))
      End If
      If m1.Command Is C1SubArrange Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_WINDOW_ARRANGE"))
      End If
      If m1.Command Is C1CmdTileHorz Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_WINDOW_HORIZONTAL"))
      End If
      If m1.Command Is C1CmdTileVert Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_WINDOW_VERTICAL"))
      End If
      If m1.Command Is C1CmdCascade Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_WINDOW_CASCADE"))
      End If
      If m1.Command Is C1CmdIcons Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_WINDOW_ICONS"))
      End If
      If m1.Command Is C1MnuHelp Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP"))
      End If
      If m1.Command Is C1CmdHelp Then
        ' The %PRODUCTNAME% placeholder in the help caption is replaced with RES_APPNAME from the
        ' application resource manager. Replace compares case-sensitively by default, so the token
        ' must match exactly. A resource text of "%PRODUCTNAME% Help" with an app name of "Site"
        ' becomes "Site Help".
        LocalizeMenuItem(m1, Replace(m_ResManString.GetString("RES_MENU_HELP_HELP"), "%PRODUCTNAME%", m_ResManApp.GetString("RES_APPNAME")))
      End If
      If m1.Command Is C1CmdFAQ Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_FAQ"))
      End If
      If m1.Command Is C1CmdAbout Then
        ' Same placeholder substitution as the help caption. A text without %PRODUCTNAME% is
        ' passed on unchanged.
        LocalizeMenuItem(m1, Replace(m_ResManString.GetString("RES_MENU_HELP_ABOUT"), "%PRODUCTNAME%", m_ResManApp.GetString("RES_APPNAME")))
      End If
      If m1.Command Is C1CmdDidact Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_DIDACT"))
      End If
      If m1.Command Is C1CmdHowTemplates Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_HOWTEMPLATES"))
      End If
      If m1.Command Is C1CmdHowForm Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_HOWFORM"))
      End If
      If m1.Command Is C1CmdHowHTML Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_HOWHTML"))
      End If
      If m1.Command Is C1CmdHowUploadSite Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_HOWUPLOADSITE"))
      End If
      If m1.Command Is C1CmdHowHostSite Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_HOWHOSTSITE"))
      End If
      If m1.Command Is C1CmdHowStats Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_HOWSTATS"))
      End If
      If m1.Command Is C1CmdWC3Online Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_WC2ONLINE"))
      End If
      If m1.Command Is C1CmdUpdate Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_UPDATE"))
      End If
      If m1.Command Is C1CmdUpgrade Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_HELP_UPGRADE"))
      End If
      ' Text-formatting commands. The justification and indent entries use short keys such as
      ' RES_MENU_TEXT_RALIGN, so the key does not repeat the command's name.
      If m1.Command Is C1CmdTxtBold Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_BOLD"))
      End If
      If m1.Command Is C1CmdTxtItalic Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_ITALIC"))
      End If
      If m1.Command Is C1CmdTxtUnderline Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_UNDERLINE"))
      End If
      If m1.Command Is C1CmdTxtBullet Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_BULLET"))
      End If
      If m1.Command Is C1CmdTxtBulletNum Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_BULLETNUM"))
      End If
      If m1.Command Is C1CmdTxtRightJusti Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_RALIGN"))
      End If
      If m1.Command Is C1CmdTxtLeftJusti Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_LALIGN"))
      End If
      If m1.Command Is C1CmdTxtCentered Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_CALIGN"))
      End If
      If m1.Command Is C1CmdTxtJustified Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_JALIGN"))
      End If
      If m1.Command Is C1CmdTxtIndentLeft Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_INDENTLEFT"))
      End If
      If m1.Command Is C1CmdTxtIndentRight Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_MENU_TEXT_INDENTRIGHT"))
      End If

      ' The last few commands read keys outside the RES_MENU_ family, so their translations live
      ' next to other string groups.
      If m1.Command Is C1CmdRefreshObjects Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_REFRESH_OBJECTS"))
      End If
      If m1.Command Is C1CmdFollowLink Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_FOLLOW_LINK"))
      End If
      If m1.Command Is C1CmdNextLink Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_TXT_NEXTLINK"))
      End If
      If m1.Command Is C1CmdElixir Then
        LocalizeMenuItem(m1, m_ResManString.GetString("RES_OPT_ELIXIR"))
      End If
    Next

  End Sub

  Private Sub FormApp_Load(ByVal sender As Object, ByVal e As EventArgs)
    ' The IsLimited check comes first so that a limited start runs none of the locale setup below.
    ' The Shown handler is detached before FormApp_CloseOnStart, which gets this form and the same
    ' EventArgs, so FormApp_Shown cannot run on a window that is being closed.
    If IsLimited(formload) Then
      ' The window closes before it is ever shown.
      RemoveHandler Me.Shown, AddressOf FormApp_Shown
      FormApp_CloseOnStart(Me, e)
      Exit Sub
    End If

    ' The language tag is compared as an exact string. Any other value hides both statistics
    ' commands, including "fr" or "fr-CA". Nothing in this code makes them visible again later.
    If m_lang <> "fr-FR" Then
      C1CmdEstat.Visible = False
      C1CmdHowStats.Visible = False
    End If

  End Sub

  ''' <summary>
  ''' Forwards to the document with Nothing for sender and arguments, so the document handler must
  ''' not read either. Without an open document the click is ignored.
  ''' </summary>
  Private Sub C1CmdStatus_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdStatus.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    ' Assigning ActiveMdiChild to a FormDocument variable converts implicitly. An MDI child of any
    ' other form type makes this line throw at run time.
    Dim FormD As FormDocument = ActiveMdiChild
    FormD.MenuItemAddMessage_Click(Nothing, Nothing)
  End Sub
  Private Sub C1CmdCheckTime_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCheckTime.Click

    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim FormD As FormDocument = ActiveMdiChild
    ' The dialog opens only when the document kernel's IsSave() returns a nonzero value. A zero
    ' result ends the click silently.
    If FormD.m_kernel.IsSave() = 0 Then Exit Sub

    ' The dialog gets the active document's kernel and opens modally with this form as its owner.
    ' A form shown with ShowDialog is not disposed when it closes, so Dispose is called explicitly
    ' afterwards.
    Dim dlg As New FormDownloadTime(FormD.m_kernel)
    dlg.ShowDialog(Me)
    dlg.Dispose()

  End Sub

  ''' <summary>
  ''' The attribute stops the JIT from inlining this method into callers or optimizing its body.
  ''' </summary>
  <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
     Public Function VerifyTempDir(ByVal [path] As String) As Boolean
    ' The probe file name is added to path by plain concatenation, so path must end with a
    ' separator. With "C:\Temp\" the probe is "C:\Temp\~a0a0.tmp". With "C:\Temp" it becomes
    ' "C:\Temp~a0a0.tmp", which lands in the parent folder and leaves the target folder untested.
    Dim di As New DirectoryInfo([path])

    If Not di.Exists Then
      Try
        ' Create builds any missing parent folders as well. Any failure, such as denied access or
        ' an invalid path, returns False before the write test.
        di.Create()
      Catch
        Return False
      End Try
    End If
    ' FreeFile returns a file number not in use by the Visual Basic file functions. That number
    ' ties FileOpen and FileClose to the same handle.
    Dim FileHandle As Integer = FreeFile()
    Try
      ' Opening in Binary mode creates the probe file, so a folder, new or existing, that cannot
      ' be written to fails here. The exclusive lock also makes the open fail if another
      ' handle already holds that file.
      FileOpen(FileHandle, [path] & "~a0a0.tmp", OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite, -1)
      ' The handle is closed inside the Try so the exclusive lock is gone before the probe is
      ' checked and deleted below.
      FileClose(FileHandle)
    Catch
      Return False
    End Try
    ' The delete runs outside any Try, so an exception from it goes to the caller instead of
    ' becoming False. True is returned only after the probe has been created and removed.
    Dim fif As New FileInfo([path] & "~a0a0.tmp")
    If fif.Exists Then
      fif.Delete()
      Return True
    End If
    ' Reached when the probe file is missing.
    Return False
  End Function

  ''' <summary>
  ''' The group, meta and select-all handlers below share one pattern: no active document means no
  ''' action; otherwise they call the FormDocument method of the same purpose with Nothing
  ''' arguments. They make the same implicit cast on ActiveMdiChild as above.
  ''' </summary>
  Private Sub C1CmdGroup_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGroup.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim FormD As FormDocument = ActiveMdiChild
    FormD.C1CmdGroup_Click(Nothing, Nothing)

  End Sub
  Private Sub C1CmdMetaPage_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMetaPage.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim FormD As FormDocument = ActiveMdiChild
    FormD.C1CmdMetaPage_Click(Nothing, Nothing)

  End Sub
  Private Sub C1CmdMetaProj_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMetaProj.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim FormD As FormDocument = ActiveMdiChild
    ' The document method called here is C1CmdMetaProject_Click, whose name differs from the menu
    ' command C1CmdMetaProj.
    FormD.C1CmdMetaProject_Click(Nothing, Nothing)

  End Sub
  Private Sub C1CmdRemoveGroup_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRemoveGroup.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim FormD As FormDocument = ActiveMdiChild
    FormD.C1CmdRemoveGroup_Click(Nothing, Nothing)

  End Sub
  Private Sub C1CmdRemoveFromGroup_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRemoveFromGroup.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim FormD As FormDocument = ActiveMdiChild
    FormD.C1CmdRemoveFromGroup_Click(Nothing, Nothing)

  End Sub
  Private Sub C1CmdGroupSelectAll_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGroupSelectAll.Click
    If ActiveMdiChild Is Nothing Then Exit Sub
    Dim FormD As FormDocument = ActiveMdiChild
    FormD.C1CmdGroupSelectAll_Click(Nothing, Nothing)

  End Sub

  ''' <summary>
  ''' The sender must be an Elegant.Ui.Button, or CType throws. Its Tag must hold the target
  ''' CLMObject, which is assigned implicitly and passed on unchanged.
  ''' </summary>
  Public Sub AddParent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Dim o = CType(sender, Elegant.Ui.Button)
    Dim parent As LMHypKernelWrp10.CLMObject = o.Tag

    AddSelectionToParent(parent)

  End Sub
  ''' <summary>
  ''' CType on a missing MDI child gives Nothing, which exits quietly. A child of another form type
  ''' throws instead. A Nothing parent fails at the objectname read, before either view is changed.
  ''' </summary>
  Public Sub AddSelectionToParent(ByVal parent As LMHypKernelWrp10.CLMObject)
    Dim frm = CType(Me.ActiveMdiChild, FormDocument)
    If frm Is Nothing Then
      Exit Sub
    End If
    ' The document is updated first. The object tree then mirrors the same move using the same
    ' objectname, so both views stay keyed to one parent name.
    frm.InsertObjectsInParent(parent.objectname)
    m_FormBarListElements.UcObjectTree1.MoveSelectedObjectsToParent(parent.objectname)
  End Sub

End Class
