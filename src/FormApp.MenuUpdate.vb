' Recomputes the enabled, checked and visible state of the main window's ribbon commands,
' galleries, navigation bar items and older C1 command set from the active MDI document and its
' selection. UpdateMenu first reads the selection from the document's kernel into a few counters:
' how many objects are selected, how many of them are groups, and whether a page object is among
' them. The individual controls are then set from these values. It finishes by calling the toolbar
' updaters and the two side bars so they follow the same context. Two small helpers return the raw
' command line and check a resource string before batch use.
Imports System.Globalization
Imports System.IO
Imports Microsoft.Win32

Partial Public Class FormApp
   Inherits Form

   ''' <summary>
   ''' Called whenever the document, selection or clipboard may have changed. It can be called
   ''' repeatedly, because every control it touches is reassigned from scratch on each call.
   ''' </summary>
   Public Sub UpdateMenu()
      ' With this in force, any runtime error inside the method moves on to the next statement
      ' rather than ending the update, so the controls after a failing call still get a value.
      On Error Resume Next
      ' The method does nothing while the form is closing, before initialisation has finished, or
      ' before the elements bar exists, because CheckControlContext is called on that bar at the
      ' end.
      If m_closing Then Exit Sub
      If Not m_initialise Then Exit Sub
      If m_FormBarListElements Is Nothing Then Exit Sub

      ' Context is True when an MDI child document is open. Most commands below are gated on this
      ' value alone.
      Dim Context As Boolean = (Not Me.ActiveMdiChild Is Nothing)
      Dim obj As Object
      Dim kernel As LMHypKernelWrp10.CLMKernel = Nothing
      Dim NSel As Integer = 0
      Dim SpecialON As Boolean = False
      Dim FrmDoc As FormDocument
      Dim NSelGrp As Integer = 0
      Dim ic As Integer
      Dim ctrl As Control
      Dim avalue As Integer
      Dim GroupBar As Elegant.Ui.NavigationBarGroup
      Dim GroupBarItemsContainer As Elegant.Ui.NavigationBarGroupItemsContainer
      Dim ItemBar As Elegant.Ui.NavigationBarItem

      'Modules MIB
      Dim ftpMIBinstalled As Boolean
      Dim ftpMIBFile As String
      Dim ftpMIBkey1 As RegistryKey
      Dim ftpMIBkey2 As RegistryKey

      If Context Then
         FrmDoc = ActiveMdiChild
         If FrmDoc IsNot Nothing AndAlso FrmDoc.m_kernel IsNot Nothing Then
            kernel = FrmDoc.m_kernel
            ' NSel is the kernel's selection count. The loop below assumes the name list returned
            ' next holds at least that many entries.
            NSel = FrmDoc.m_kernel.GetNSelect()
            Dim ListNameSelect() As String
            kernel.GetListNameSelect(ListNameSelect)
            ' Classifies each selected object by its dllname. SpecialON becomes True if any
            ' selected object is "LMPAGE.DLL", and NSelGrp counts the "LMGRP.DLL" objects.
            ' Example: selecting one page object and two groups gives NSel=3, NSelGrp=2 and
            ' SpecialON=True.
            For i As Integer = 0 To NSel - 1
               Dim LMO As LMHypKernelWrp10.CLMObject
               kernel.GetObjectFromName(ListNameSelect(i), LMO)

               If Not LMO Is Nothing Then
                  If LMO.dllname = "LMPAGE.DLL" Then
                     SpecialON = True
                  Else
                     If LMO.dllname = "LMGRP.DLL" Then
                        NSelGrp = NSelGrp + 1
                     End If
                  End If
               End If
            Next
         End If
      End If
      ' The ribbon undo below uses the same check, so any nonzero result from IsUndoEnable enables
      ' it.
      ApplicationCommands.Save.Enabled = (Context)
      ApplicationCommands.Undo.Enabled = (kernel IsNot Nothing AndAlso kernel.IsUndoEnable() <> 0)
      ApplicationCommands.PageList.Enabled = (Context)

      ribFileNewPage2.Enabled = (Context)
      ribObjPage.Enabled = (Context)                  '+ RibbonIntegration
      ribFileClose2.Enabled = (Context)
      ribFileSave2.Enabled = (Context)
      ribFileSaveAs2.Enabled = (Context)
      ribFilePrint2.Enabled = (Context)
      ribProjectBackupCreator.Enabled = (Context)
      ribProjectHomepageLABEL.Enabled = (Context)
      ribProjectHomepage.Enabled = (Context)
      ribProjectIndexLABEL.Enabled = (Context)
      ribProjectIndex.Enabled = (Context)
      ribProjectLeft.Enabled = (Context)
      ribProjectCenter.Enabled = (Context)
      ribProjectRight.Enabled = (Context)
      ribProjectFTP.Enabled = (Context)
      ribProjectAdminEnabled.Enabled = (Context)
      ' The admin user and password fields need an open document and the admin option checked.
      ' With the option unchecked, both the fields and their labels stay greyed out.
      ribProjectAdminUserLABEL.Enabled = (Context) And ribProjectAdminEnabled.Checked
      ribProjectAdminUser.Enabled = (Context) And ribProjectAdminEnabled.Checked
      ribProjectAdminPasswordLABEL.Enabled = (Context) And ribProjectAdminEnabled.Checked
      ribProjectAdminPassword.Enabled = (Context) And ribProjectAdminEnabled.Checked

      ' The first browser buttons in browserGrp follow Context, one per configured browser. The
      ' index guard skips any count higher than the number of controls present.
      For ic = 0 To m_preference.GetBrowserCount - 1
         If ic < browserGrp.Controls.Count Then
            '+ RibbonIntegration
            ctrl = browserGrp.Controls(ic)
            ctrl.Enabled = (Context)
         End If
      Next ic

      ' A browser can always be added. Edit and remove need at least one configured browser.
      ribWebAddBrowser.Enabled = True             '+ RibbonIntegration
      ribWebEditBrowser.Enabled = m_preference.GetBrowserCount() > 0       '+ RibbonIntegration
      ribWebRemoveBrowser.Enabled = m_preference.GetBrowserCount() > 0     '+ RibbonIntegration
      ribWebMinify.Enabled = (Context)
      ribWebOptimize.Enabled = (Context)           '+ RibbonIntegration
      ribWebRebuild.Enabled = (Context)            '+ RibbonIntegration
      ribWebUpload.Enabled = (Context)             '+ RibbonIntegration
      ribWebMetatags.Enabled = (Context)                 ' + DesignT
      ribWebHeaders.Enabled = (Context)                  ' + DesignT
      ribWebGoogleAnalytics.Enabled = (Context)                ' + DesignT
      ribWebSitemap.Enabled = (Context)                            ' + DesignT

      ' Every item in every navigation bar group follows Context. Each group's ContentControl is
      ' cast to an items container to reach its items.
      For Each GroupBar In ribNavBarObjets.Groups
         GroupBarItemsContainer = CType(GroupBar.ContentControl, Elegant.Ui.NavigationBarGroupItemsContainer)
         For Each ItemBar In GroupBarItemsContainer.Items
            ItemBar.Enabled = Context                ' + Ribbon Integration
         Next
      Next GroupBar

      '********************************************************************
      ' DETECTION DE LA PRSENCE D'UN MODULE MIB
      ' LE MODULE MIB APPARAITRA EN HAUT  GAUCHE DANS LA FEN. PRINCIPALE
      ' SI LA CLE SUIVANTE EST M DANS LA BD REGISTRY
      ' [HKEY_LOCAL_MACHINE\SOFTWARE\DALSATIX\Install\FTP Site Manager\..]
      '********************************************************************
      ftpMIBinstalled = False

      ' Each install key is opened read-only, and its default value is taken as a folder. The tool
      ' counts as installed if either executable exists in its folder, and a missing key leaves
      ' the flag unchanged.
      ftpMIBkey1 = Registry.LocalMachine.OpenSubKey("Software\DALSATIX\Install\FTP Site Manager\Path", False)
         If Not (ftpMIBkey1 Is Nothing) Then
            ftpMIBFile = CType(ftpMIBkey1.GetValue(Nothing, ""), String)
            ftpMIBFile = ftpMIBFile + "\FTPSiteManager.exe"
            If File.Exists(ftpMIBFile) Then
               ftpMIBinstalled = True
            End If
         End If
         If Not (ftpMIBkey1 Is Nothing) Then
            ' Under On Error Resume Next the key is still released when File.Exists throws.
            CType(ftpMIBkey1, System.IDisposable).Dispose()
         End If

      ftpMIBkey2 = Registry.LocalMachine.OpenSubKey("Software\DALSATIX\Install\FTP Site Manager 2\Path", False)
         If Not (ftpMIBkey2 Is Nothing) Then
            ftpMIBFile = CType(ftpMIBkey2.GetValue(Nothing, ""), String)
            ftpMIBFile = ftpMIBFile + "\FTPSiteManager2.exe"
            If File.Exists(ftpMIBFile) Then
               ftpMIBinstalled = True
            End If
         End If
         If Not (ftpMIBkey2 Is Nothing) Then
            CType(ftpMIBkey2, System.IDisposable).Dispose()
         End If

      ' The site manager tool is enabled only when one of the two executables was found, whether
      ' or not a document is open.
      ribToolsSiteManager.Enabled = (ftpMIBinstalled)

      ' Refresh needs at least one selected object that is not a group. Example: NSel=2 with
      ' NSelGrp=2 disables it, while NSel=3 with NSelGrp=2 enables it.
      ribSelectRefresh.Enabled = (NSel > 0 AndAlso NSel <> NSelGrp)
      ribSelectDelete.Enabled = (NSel > 0)


      ' Link commands are reset to off and re-enabled only for a single selected object that
      ' supports links. Follow link also needs that object's first branch to target a page file.
      If NSel = 1 Then
         ribSelectFollowLink.Enabled = False
         ribSelectLink.Enabled = False
         ribHomeLink.Enabled = False
         Dim nameSel1() As String
         kernel.GetListNameSelect(nameSel1)
         If nameSel1(0) <> "" Then
            Dim LMO0 As LMHypKernelWrp10.CLMObject
            kernel.GetObjectFromName(nameSel1(0), LMO0)

            If (Not LMO0 Is Nothing) AndAlso LMO0.SupportLink Then
               ribSelectLink.Enabled = True
               ribHomeLink.Enabled = True
               Dim LMB0 As LMHypKernelWrp10.CLMBranch
               LMO0.GetBranch(0, LMB0)
               ' ToUpper makes the ".PAG" test case-insensitive. Example: "home.pag" becomes
               ' "HOME.PAG" and enables follow link, while "index.html" does not.
               If (Not LMB0 Is Nothing) AndAlso LMB0.LinkTo.ToUpper.EndsWith(".PAG") Then
                  ribSelectFollowLink.Enabled = True
               Else
                  ribSelectFollowLink.Enabled = False
               End If
            End If
         End If
      Else
         ribSelectFollowLink.Enabled = False
         ribSelectLink.Enabled = False
         ribHomeLink.Enabled = False
      End If

      ' Copy, cut and the alignment group are off whenever any group is selected. Align,
      ' same-size, spacing and enlarge also need at least two objects, because they act relative
      ' to each other.
      ribSelectionCopy.Enabled = (NSel > 0 And NSelGrp = 0)
      ribSelectionCut.Enabled = (NSel > 0 And NSelGrp = 0)
      ribSelectDelete.Enabled = (NSel > 0)

      ribSelectAlignTop.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectAlignMiddle.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectAlignBottom.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectAlignLeft.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectAlignCenter.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectAlignRight.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectSameWidth.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectSameHeight.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectSameSizeBoth.Enabled = (NSel > 1 And NSelGrp = 0)

      ' Centering works on a single object but is refused when a page object is part of the
      ' selection.
      ribSelectCenterHorz.Enabled = ((NSel > 0 And NSelGrp = 0) AndAlso Not SpecialON)
      ribSelectCenterVert.Enabled = ((NSel > 0 And NSelGrp = 0) AndAlso Not SpecialON)

      ribSelectSpaceHorz.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectSpaceVert.Enabled = (NSel > 1 And NSelGrp = 0)

      ribSelectEnlargeTop.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectEnlargeBottom.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectEnlargeLeft.Enabled = (NSel > 1 And NSelGrp = 0)
      ribSelectEnlargeRight.Enabled = (NSel > 1 And NSelGrp = 0)

      ' Z-order commands are refused only when the page object is the sole selection. Example:
      ' NSel=2 with SpecialON stays enabled.
      ribSelectBringToFront.Enabled = ((NSel > 0 And NSelGrp = 0) AndAlso Not (SpecialON And NSel = 1))
      ribSelectSendToBack.Enabled = ((NSel > 0 And NSelGrp = 0) AndAlso Not (SpecialON And NSel = 1))
      ribSelectAddToGroup.Enabled = (NSel > 0 And NSelGrp = 0)
      ribSelectRemoveFromGroup.Enabled = (NSel > 0 And NSelGrp = 0)

      ribSelectAddToParent.Enabled = (NSel > 0 And NSelGrp = 0)

      GalleryElements.Enabled = (Context)
      GalleryImages.Enabled = (Context)
      GalleryVideos.Enabled = (Context)
      GallerySounds.Enabled = (Context)
      GalleryFlashs.Enabled = (Context)

      ButtonNewPage.Enabled = (Context)
      ButtonManagePage.Enabled = (Context)
      ButPageProperties.Enabled = (Context)
      ButDeviceDetection.Enabled = (Context)
      ButPassword.Enabled = (Context)
      GalleryPalette.Enabled = (Context)
      ButModifyPaletteColors.Enabled = (Context)

      ribHomeUndo.Enabled = (kernel IsNot Nothing AndAlso kernel.IsUndoEnable() <> 0)    ' + RibbonIntegration
      ribHomeCut.Enabled = (NSel > 0 And NSelGrp = 0)
      ribHomeCopy.Enabled = (NSel > 0 And NSelGrp = 0)
      ' obj holds the clipboard check for the application's own clipboard format. Paste is enabled
      ' only when it reports pasteable data and a document is open.
      obj = VBHelpers.GetClipboardPasteInfo(m_clipboardFormatID)     ' + RibbonIntegration
      ribHomePaste.Enabled = (Context And obj)              ' + RibbonIntegration
      ' Delete allows selected groups but is refused when the page object is the only thing
      ' selected.
      ribHomeDelete.Enabled = (NSel > 0) And (Not (SpecialON And NSel = 1))
      ribHomeSelectAll.Enabled = (Context)   ' + RibbonIntegration
      ribHomeRefresh.Enabled = (Context)  ' + RibbonIntegration
      ribHomeReload.Enabled = (Context) ' + RibbonIntegration
      ribHomePageWeight.Enabled = (Context)
      ribHomeCustomCode.Enabled = (Context)

      ' Grid settings are preferences rather than document state, so they stay enabled even with
      ' no document open.
      ribHomeGridActive.Enabled = (True)  ' + Ribbon Integration
      ribHomeGridVisible.Enabled = (True)
      ribHomeGridColor.Enabled = (True)   ' + Ribbon Integration
      ribHomeGridWidth.Enabled = (True)
      ribHomeGridHeight.Enabled = (True)

      ' With no document, the palette selection and the page gallery are emptied so they don't
      ' show content from a closed document.
      If Not Context Then
         GalleryPalette.SelectedItem = Nothing
         GallerySelectPage.ItemCategories.Clear()
         GallerySelectPage.Items.Clear()
      End If

      ' This command is shown only in the pro edition, and only when the first two characters of
      ' m_lang are "fr".
      C1CmdElixir.Visible = VBHelpers.g_isPro And (m_lang.Substring(0, 2) = "fr")

      ' The specialised toolbars are refreshed after the ribbon state is set. Each one works out
      ' its own state.
      UpdateToolbarEditText()
      UpdateToolbarContentAlignment()
      UpdateToolbarRelativeAlignment()
      UpdateToolbarMargin()
      UpdateToolbarPadding()
      UpdateToolbarDimensions()
      UpdateToolbarDocking()
      UpdateToolbarAddToParent()

      ' Older C1 command set. With no document, almost everything is disabled. The outline and
      ' toolbar toggles are still enabled because they only affect the window layout.
      If (Me.ActiveMdiChild Is Nothing) Then
         C1CmdNewPage.Enabled = False
         C1CmdClose.Enabled = False
         C1CmdProjectProp.Enabled = False
         C1CmdSave.Enabled = False
         C1CmdSaveAs.Enabled = False
         C1CmdPrint.Enabled = False
         C1CmdCleanUp.Enabled = False
         C1CmdSiteMap.Enabled = False
         C1CmdSiteRegen.Enabled = False
         C1CmdDistributeProject.Enabled = False
         C1CmdCheckTime.Enabled = False
         C1CmdUndo.Enabled = False
         C1CmdSelectAll.Enabled = False
         EnableSelectedElementsTools(False, False, 0)
         C1CmdPaste.Enabled = False
         C1CmdLink.Enabled = False
         C1CmdProperties.Enabled = False

         ' Walks the View menu links from index 0 and disables each one in turn. It stops at the
         ' first link whose command has no UserData.
         avalue = 0
         While Not Me.C1MnuView.CommandLinks.Item(avalue).Command.UserData Is Nothing
            Me.C1MnuView.CommandLinks.Item(avalue).Command.Enabled = False
            avalue = avalue + 1
         End While
         C1CmdRefresh.Enabled = False
         C1CmdShowGrid.Enabled = False
         C1CmdActivateGrid.Enabled = False
         C1CmdViewRegen.Enabled = False
         C1CmdViewPageColor.Enabled = False
         C1CmdBlogCalendar.Enabled = False
         C1CmdBlogViewer.Enabled = False
         C1CmdGalerie.Enabled = False
         C1CmdWebObject.Enabled = False
         C1CmdButton.Enabled = False
         C1CmdImage.Enabled = False
         C1CmdText.Enabled = False
         C1CmdAnim.Enabled = False
         C1CmdSound.Enabled = False
         C1CmdFlash.Enabled = False
         C1CmdFLV.Enabled = False
         C1CmdMenu.Enabled = False
         C1CmdMenuSystem.Enabled = False
         C1CmdBox.Enabled = False
         C1CmdPanel.Enabled = False
         C1CmdLine.Enabled = False
         C1CmdStatus.Enabled = False
         C1CmdCounter.Enabled = False
         C1CmdEstat.Enabled = False
         C1CmdForm.Enabled = False
         C1CmdFormField.Enabled = False
         C1CmdPassword.Enabled = False
         C1CmdGroup.Enabled = False
         C1CmdIFrame.Enabled = False
         C1CmdGoogleMap.Enabled = False
         C1CmdPopup.Enabled = False
         C1CmdTranslate.Enabled = False
         C1CmdTileHorz.Enabled = False
         C1CmdTileVert.Enabled = False
         C1CmdCascade.Enabled = False
         C1CmdIcons.Enabled = False
         C1CmdMetaPage.Enabled = False
         C1CmdMetaProj.Enabled = False
         C1CmdRefreshObjects.Enabled = False
         C1CmdFollowLink.Enabled = False
         C1CmdTxtBold.Enabled = False
         C1CmdTxtItalic.Enabled = False
         C1CmdTxtUnderline.Enabled = False
         C1CmdTxtColor.Enabled = False
         C1CmdTxtFont.Enabled = False
         C1CmdTxtFontSize.Enabled = False
         C1CmdTxtBullet.Enabled = False
         C1CmdTxtBulletNum.Enabled = False
         C1CmdTxtIndentLeft.Enabled = False
         C1CmdTxtIndentRight.Enabled = False
         C1CmdTxtLeftJusti.Enabled = False
         C1CmdTxtCentered.Enabled = False
         C1CmdTxtRightJusti.Enabled = False
         C1CmdTxtJustified.Enabled = False
         C1CmdOutline.Enabled = True
         C1CmdToolbarPages.Enabled = True
         C1CmdToolbarColors.Enabled = True
         C1CmdToolbarLib.Enabled = True
         C1CmdResetToolbars.Enabled = True
         C1CmdRSS.Enabled = False
         C1CmdNextLink.Enabled = False
      Else
         ' ActU is always True here, so every command assigned from it is enabled whenever a
         ' document is active. Model is declared but not read.
         Dim Model As Boolean = True
         Dim ActU As Boolean = True

         C1CmdOutline.Enabled = True
         C1CmdToolbarPages.Enabled = True
         C1CmdToolbarColors.Enabled = True
         C1CmdToolbarLib.Enabled = True
         C1CmdResetToolbars.Enabled = True

         ' The align and enlarge submenus need two or more selected objects and no selected
         ' groups.
         If kernel.GetNSelect() < 2 Then
            C1SubAlign.Enabled = False
            C1SubEnlarge.Enabled = False
         Else
            C1SubAlign.Enabled = (NSelGrp = 0)
            C1SubEnlarge.Enabled = (NSelGrp = 0)
         End If

         Dim nameSel0() As String
         kernel.GetListNameSelect(nameSel0)
         Dim IsFirstPage As Boolean
         Dim OKLinkPage As Boolean
         IsFirstPage = False
         OKLinkPage = False

         ' IsFirstPage is set when the first selected name is the kernel's page object. OKLinkPage
         ' ends True only if every selected object exists and supports links, stopping at the
         ' first failure. An empty list (UBound -1) skips the loop and leaves it False.
         If Not nameSel0 Is Nothing Then
            If UBound(nameSel0) >= 0 Then
               If nameSel0(0) = kernel.GetPageObjectName() Then
                  IsFirstPage = True
               End If
            End If

            For iit As Integer = 0 To UBound(nameSel0)
               Dim LMO0 As LMHypKernelWrp10.CLMObject
               kernel.GetObjectFromName(nameSel0(iit), LMO0)

               If LMO0 Is Nothing Then
                  OKLinkPage = False
                  Exit For
               Else
                  If Not LMO0.SupportLink Then
                     OKLinkPage = False
                     Exit For
                  Else
                     OKLinkPage = True
                  End If
               End If
            Next
         End If

         ' The selection tools get three inputs: whether anything is selected, whether the page
         ' object leads the selection, and the group count.
         If kernel.GetNSelect() = 0 Then
            EnableSelectedElementsTools(False, IsFirstPage, NSelGrp)
         Else
            EnableSelectedElementsTools(True, IsFirstPage, NSelGrp)
         End If

         C1CmdNewPage.Enabled = ActU
         C1CmdClose.Enabled = True
         C1CmdProjectProp.Enabled = ActU
         C1CmdSave.Enabled = ActU
         C1CmdSaveAs.Enabled = ActU
         C1CmdPrint.Enabled = ActU
         C1CmdCleanUp.Enabled = ActU
         C1CmdSiteMap.Enabled = ActU
         C1CmdSiteRegen.Enabled = ActU
         C1CmdDistributeProject.Enabled = ActU
         C1CmdCheckTime.Enabled = True
         ' Unlike the ribbon check, which accepts any nonzero value, undo here is enabled only
         ' when IsUndoEnable returns exactly 1.
         If kernel.IsUndoEnable() = 1 Then
            C1CmdUndo.Enabled = ActU
         Else
            C1CmdUndo.Enabled = False
         End If
         C1CmdSelectAll.Enabled = ActU
         C1CmdPaste.Enabled = ((VBHelpers.GetClipboardPasteInfo(m_clipboardFormatID)) And ActU)

         ' Link needs every selected object to be linkable and none of them to be a group.
         ' Properties needs at least one selected object.
         C1CmdLink.Enabled = (OKLinkPage And ActU And (NSelGrp = 0))
         C1CmdProperties.Enabled = ((kernel.GetNSelect() >= 1) And ActU)
         C1CmdMetaPage.Enabled = ActU
         C1CmdMetaProj.Enabled = ActU

         ' Enables the same leading run of View menu commands that the no-document branch
         ' disables, stopping at the first link without UserData.
         avalue = 0
         While Not Me.C1MnuView.CommandLinks.Item(avalue).Command.UserData Is Nothing
            Me.C1MnuView.CommandLinks.Item(avalue).Command.Enabled = True
            avalue = avalue + 1
         End While
         C1CmdRSS.Enabled = ActU
         C1CmdRefresh.Enabled = ActU
         C1CmdShowGrid.Enabled = ActU

         ' The grid menu checks mirror the preferences, where only a value of 1 counts as on.
         If m_preference.GridVisible = 1 Then
            C1CmdShowGrid.Checked = True
         Else
            C1CmdShowGrid.Checked = False
         End If

         C1CmdActivateGrid.Enabled = ActU

         If m_preference.GridActive = 1 Then
            C1CmdActivateGrid.Checked = True
         Else
            C1CmdActivateGrid.Checked = False
         End If

         C1CmdViewRegen.Enabled = ActU
         C1CmdViewPageColor.Enabled = ActU
         C1CmdBlogCalendar.Enabled = ActU
         C1CmdBlogViewer.Enabled = ActU
         C1CmdGalerie.Enabled = ActU
         C1CmdWebObject.Enabled = ActU
         C1CmdButton.Enabled = ActU
         C1CmdImage.Enabled = ActU
         C1CmdText.Enabled = ActU
         C1CmdAnim.Enabled = ActU
         C1CmdSound.Enabled = ActU
         C1CmdFlash.Enabled = ActU
         C1CmdFLV.Enabled = ActU
         C1CmdMenu.Enabled = ActU
         C1CmdMenuSystem.Enabled = ActU
         C1CmdBox.Enabled = ActU
         C1CmdPanel.Enabled = ActU
         C1CmdLine.Enabled = ActU
         C1CmdGroup.Enabled = ActU
         C1CmdStatus.Enabled = ActU
         C1CmdCounter.Enabled = ActU
         C1CmdEstat.Enabled = ActU
         C1CmdForm.Enabled = ActU
         C1CmdFormField.Enabled = ActU
         C1CmdPassword.Enabled = ActU
         C1CmdIFrame.Enabled = ActU
         C1CmdGoogleMap.Enabled = ActU
         C1CmdPopup.Enabled = ActU
         C1CmdTranslate.Enabled = ActU
         C1CmdTileHorz.Enabled = True
         C1CmdTileVert.Enabled = True
         C1CmdCascade.Enabled = True
         C1CmdIcons.Enabled = True

         Dim nameSelGrp2() As String
         kernel.GetListNameSelect(nameSelGrp2)

         ' Refresh objects is enabled if at least one selected object supports regeneration. The
         ' scan stops at the first match.
         Dim CanRegenerate As Boolean = False
         If Not nameSelGrp2 Is Nothing Then
            For j As Integer = 0 To UBound(nameSelGrp2)
               Dim LMO0 As LMHypKernelWrp10.CLMObject
               kernel.GetObjectFromName(nameSelGrp2(j), LMO0)

               If Not LMO0 Is Nothing Then
                  If LMO0.SupportsRegenerate Then
                     CanRegenerate = True
                     Exit For
                  End If
               End If
            Next
         End If

         C1CmdRefreshObjects.Enabled = CanRegenerate

         ' Follow link uses the same single-selection, first-branch, ".PAG" rule as the ribbon
         ' version above.
         If kernel.GetNSelect() = 1 Then
            C1CmdFollowLink.Enabled = False
            Dim nameSelLink() As String
            kernel.GetListNameSelect(nameSelLink)
            If nameSelLink(0) <> "" Then
               Dim LMO0 As LMHypKernelWrp10.CLMObject
               kernel.GetObjectFromName(nameSelLink(0), LMO0)

               If Not LMO0 Is Nothing Then
                  If LMO0.SupportLink Then
                     Dim LMB0 As LMHypKernelWrp10.CLMBranch
                     LMO0.GetBranch(0, LMB0)
                     If Not LMB0 Is Nothing Then
                        If LMB0.LinkTo.ToUpper.EndsWith(".PAG") Then
                           C1CmdFollowLink.Enabled = True
                        Else
                           C1CmdFollowLink.Enabled = False
                        End If
                     End If
                  End If
               End If
            End If
         Else
            C1CmdFollowLink.Enabled = False
         End If

      End If
      ' Both side bars re-check their own controls last, after the menus reflect the current
      ' document.
      m_FormBarListElements.CheckControlContext()
      m_FormBarPages.CheckControlContext()
   End Sub

   ''' <summary>
   ''' Returns the whole command-line argument text as a single array element, without splitting it.
   ''' Nothing is returned when no arguments were passed, so callers must test for Nothing.
   ''' </summary>
   Public Function GetCommandLineArgs() As String()
      Dim delim As String = " "
      Dim commandLine As String
      commandLine = Command()
      Dim strArray(0) As String
      strArray(0) = commandLine
      If (strArray(0) = "") Then
         strArray = Nothing
      End If
      Return strArray
   End Function

   Private Function IsAppBatch() As Boolean
      Dim RES_REGKEY As String
      ' The resource is read under the en-US culture, so the result does not depend on the user's
      ' UI language.
      RES_REGKEY = m_ResManString.GetString("RES_REGKEY", New CultureInfo("en-US"))
      ' Checks characters 11 through 250 of the string, because Mid is 1-based and takes position
      ' il+1. The first character that is not "2" returns True at once. If the string is shorter,
      ' Mid returns an empty string, which also differs from "2" and returns True.
      For il As Integer = 10 To 249
         If Mid(RES_REGKEY, il + 1, 1) <> "2" Then
            Return True
         End If
      Next

      ' Reached only when all 240 checked characters are "2". It shows a localised warning and
      ' reports that batch use is unavailable.
      MsgBox(m_ResManString.GetString("RES_NOBATCHINFO"), MsgBoxStyle.OkOnly, m_ResManString.GetString("RES_WARNING"))
      Return False
   End Function

End Class
