' Runs the main window's one-time setup on first activation and lays out the ribbon for the
' edition in use. The Activated handler builds the docked element list, element properties control
' and page toolbar off screen, restores the saved layout and preferences, then shows the window.
' m_initialise marks that this setup has run, and OnDeactivate checks it before sending Escape to
' the active document's kernel. LocalizeApp rearranges tabs, groups and navigation-bar items along
' the two branches chosen by isjQueryMobileVersion. The two SetUCtrlTabElement methods move the
' single m_UcElement control between the popup panel and the list's properties panel and save the
' choice, which activation later reads back.
Imports System.Windows.Forms
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports DalriTia.FormDocument
Imports LMPanel

Partial Public Class FormApp
	Inherits System.Windows.Forms.Form

	Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)

		' Escape is forwarded only after setup has run, while a child is active and it has a
		' kernel. The cast requires every MDI child to be a FormDocument.
		If Not ActiveMdiChild Is Nothing Then
			If m_initialise Then
				Dim appDoc As FormDocument = CType(ActiveMdiChild, FormDocument)

				If Not appDoc.m_kernel Is Nothing Then
					' The kernel gets this Escape before the base call raises Deactivate, so
					' handlers of that event run after it.
					appDoc.m_kernel.KeyPress(Keys.Escape)
				End If
			End If
		End If

		MyBase.OnDeactivate(e)
	End Sub

	Public Sub LocalizeApp()

		LocalizeRibbon()

		' Upgrade shows only for non-Pro users with a valid gStarter licence. The other commands
		' follow g_isPro, and Menu, Estat and HowStats are hidden in both editions.
		C1CmdUpgrade.Visible = (Not g_isPro) And m_licence.IsValid(e_licence.gStarter)
		C1CmdMenu.Visible = False
		C1CmdMenuSystem.Visible = g_isPro
		C1CmdPassword.Visible = g_isPro
		C1CmdForm.Visible = g_isPro
		C1CmdFormField.Visible = g_isPro
		C1CmdRSS.Visible = g_isPro
		C1CmdToolRSS.Visible = g_isPro
		C1CmdWebObject.Visible = g_isPro
		C1CmdBox.Visible = g_isPro
		C1CmdEstat.Visible = False
		C1CmdHowStats.Visible = False
		' Both buttons leave RibbonGroup29 in either mode. stepsRbnBtn is later only hidden, so it
		' never returns to that group.
		RibbonGroup29.Controls.Remove(helpRbnBtn)
		RibbonGroup29.Controls.Remove(stepsRbnBtn)
		' The mobile branch hides desktop-only tools, drops four tabs, rebuilds the object
		' navigation bar into six categories and moves web groups to the tools tab. The Else
		' branch builds the desktop layout instead.
		If m_bidonkernel.isjQueryMobileVersion() Then

			ribObjHeader.Visible = True
			ribObjFooter.Visible = True

			ribFilePrint2.Visible = False
			BackstageViewSeparator1.Visible = False
			ribBulletGroup.Visible = False

			ribTextStripEncoding.Visible = False
			Separator5.Visible = False

			ribBrowserAlignGrp.Visible = False
			ButPassword.Visible = False
			RibGroupes.Visible = False
			formatTab.Visible = False
			ribToolsFlashConverter.Visible = False

			ribGridPanel.Visible = False
			stepsRbnBtn.Visible = False
			RibbonGroup20.Controls.Remove(ribToolsFlashConverter)

			RibbonGroup27.Visible = False

			ribObjMenu.Visible = False
			ribObjBox.Visible = False
			ribObjAccordion.Visible = False
			ribObjTabCtl.Visible = False
			ribObjPopup.Visible = False

			ribObjMessage.Visible = False
			ribObjFlash.Visible = False
			ribObjGoogleTranslate.Visible = False

			NavigationBarGroupSocial.Visible = False
			NavigationBarGroupDeprecated.Visible = False
			ribDruide.Visible = False

			insertionTab.Visible = False
			' Removed tab pages stay alive as objects, so their groups, such as RibbonGroup7 of
			' selectTab, can still be moved to other tabs below.
			ribFormApp.TabPages.Remove(insertionTab)
			ribFormApp.TabPages.Remove(selectTab)
			ribFormApp.TabPages.Remove(projectTab)
			ribFormApp.TabPages.Remove(formatTab)
			ribSelectionNestingModeActive.Visible = False

			Dim appIcon As New System.IO.FileInfo(Application.ExecutablePath)
			' The icon is read from the executable's own folder. ToBitmap makes a separate image,
			' so the icon can be disposed right after.
			Dim navbarIcon As Drawing.Icon = New Drawing.Icon(System.IO.Path.Combine(appIcon.Directory.FullName, "mobile.ico"))
			aboutRbnBtn.DefaultLargeImage = navbarIcon.ToBitmap()
			navbarIcon.Dispose()
			' projectTab was removed above but still holds its caption, which becomes the
			' application button's text.
			ribFormApp.ApplicationButtonText = projectTab.Text
			If m_bidonkernel.isjQueryMobileVersion() Then
				aboutRbnBtn.Text = "DALSATIX Mobile Creator"
			End If
			' Existing groups are cleared, and six groups are built, each with a localized title
			' and large icons. ribObjHeader and ribObjFooter, made visible above, go in the first
			' group.
			ribNavBarObjets.Groups.Clear()

			' The second device-detection button takes over the caption and visibility of the
			' first one, and its separator is hidden.
			ButDeviceDetection2.Text = ButDeviceDetection.Text
			ButDeviceDetection2.Visible = True
			ButDeviceDetection.Visible = False
			Separator11.Visible = False

			Dim navBarGroup = New Elegant.Ui.NavigationBarGroup()
			navBarGroup.Title = m_ResManString.GetString("RES_CATPAGE")
			Dim itemContainer = New Elegant.Ui.NavigationBarGroupItemsContainer()
			navBarGroup.ContentControl = itemContainer
			itemContainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIcons
			itemContainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjPage, ribObjHeader, ribObjFooter, ribObjPanel, ribObjImage, ribObjDiaporama})
			ribNavBarObjets.Groups.Add(navBarGroup)

			navBarGroup = New Elegant.Ui.NavigationBarGroup()
			navBarGroup.Title = m_ResManString.GetString("RES_CATBASE")
			itemContainer = New Elegant.Ui.NavigationBarGroupItemsContainer()
			navBarGroup.ContentControl = itemContainer
			itemContainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIcons
			itemContainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjButton, ribObjText, ribObjLabel, ribObjLine, ribObjIFrame})
			ribNavBarObjets.Groups.Add(navBarGroup)

			navBarGroup = New Elegant.Ui.NavigationBarGroup()
			navBarGroup.Title = m_ResManString.GetString("RES_CATNAV")
			itemContainer = New Elegant.Ui.NavigationBarGroupItemsContainer()
			navBarGroup.ContentControl = itemContainer
			itemContainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIcons
			itemContainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjNavBar, ribObjListView})
			ribNavBarObjets.Groups.Add(navBarGroup)

			navBarGroup = New Elegant.Ui.NavigationBarGroup()
			navBarGroup.Title = m_ResManString.GetString("RES_CATMULTIMEDIA")
			itemContainer = New Elegant.Ui.NavigationBarGroupItemsContainer()
			navBarGroup.ContentControl = itemContainer
			itemContainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIcons
			itemContainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjYoutube, ribObjGallery, ribObjVideo, ribObjSound})
			ribNavBarObjets.Groups.Add(navBarGroup)

			navBarGroup = New Elegant.Ui.NavigationBarGroup()
			navBarGroup.Title = m_ResManString.GetString("RES_CATSOCIAL")
			itemContainer = New Elegant.Ui.NavigationBarGroupItemsContainer()
			navBarGroup.ContentControl = itemContainer
			itemContainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIcons
			itemContainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjBlog, ribObjFacebook, ribObjTwitter})
			ribNavBarObjets.Groups.Add(navBarGroup)

			navBarGroup = New Elegant.Ui.NavigationBarGroup()
			navBarGroup.Title = m_ResManString.GetString("RES_CATINTERACTIVITY")
			itemContainer = New Elegant.Ui.NavigationBarGroupItemsContainer()
			navBarGroup.ContentControl = itemContainer
			itemContainer.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.LargeIcons
			itemContainer.Items.AddRange(New Elegant.Ui.NavigationBarItem() {ribObjGoogleMap, ribObjPaypal, ribObjWeb, ribObjForm, ribObjCloudElement})
			ribNavBarObjets.Groups.Add(navBarGroup)

			REM Pages
			selectTab.Controls.Remove(RibbonGroup7)
			' RibbonGroup7 moves from selectTab to accueilTab. SendToBack then changes
			' RibbonGroup32's place in that tab's control order.
			accueilTab.Controls.Add(RibbonGroup7)
			RibbonGroup32.SendToBack()

			REM Web
			webTab.Controls.Remove(RibbonGroup24)
			' RibbonGroup24 and RibbonGroup4 are detached from webTab before being added to
			' toolTab, so each control has one parent.
			webTab.Controls.Remove(RibbonGroup4)

			REM Tools
			toolTab.Controls.Add(RibbonGroup24)
			toolTab.Controls.Add(RibbonGroup4)
			ribWebOptimize.Visible = False
			ribWebMinify.Visible = True
			RibbonGroup2.Visible = False
			ribWebUpload.SendToBack()
			ribWebRebuild.Visible = False
			RibbonGroup1.Visible = True
			RibbonGroup1.SendToBack()
			' ribWebMinify is made visible and re-parented into RibbonGroup1, which is shown in
			' this mode in place of the hidden RibbonGroup2.
			RibbonGroup1.Controls.Add(ribWebMinify)


		Else

			' Desktop branch: the header, footer, navbar and list-view objects are both hidden and
			' disabled.
			ButDeviceDetection2.Visible = False
			ribObjHeader.Visible = False
			ribObjFooter.Visible = False
			ribObjNavBar.Visible = False
			ribObjListView.Visible = False
			ribObjHeader.Enabled = False
			ribObjFooter.Enabled = False

			ribObjNavBar.Enabled = False
			ribObjListView.Enabled = False
			ribFormApp.TabPages.Remove(insertionTab)
			ribFormApp.TabPages.Remove(selectTab)

			REM Tools
			RibbonGroup20.Controls.Remove(ribToolsFlashConverter)
			webTab.Controls.Remove(RibbonGroup24)

			' When the features/includeDruideTools switch reads 0 (the default passed here),
			' webTab is removed, ribDruide leaves toolTab, and the browser and web groups move to
			' toolTab. Any other value keeps webTab without RibbonGroup24.
			If m_bidonkernel.GetAppSwitch("features", "includeDruideTools", 0) = 0 Then
				ribFormApp.TabPages.Remove(webTab)
				toolTab.Controls.Remove(ribDruide)
				webTab.Controls.Remove(browserGrp)
				webTab.Controls.Remove(RibbonGroup24)
				webTab.Controls.Remove(RibbonGroup4)
				webTab.Controls.Remove(RibbonGroup5)
				toolTab.Controls.Add(browserGrp)
				toolTab.Controls.Add(RibbonGroup24)
				toolTab.Controls.Add(RibbonGroup4)
				toolTab.Controls.Add(RibbonGroup5)
			End If


			' ribGridPanel moves from toolTab to pageTab, and RibbonGroup31 moves from pageTab to
			' projectTab.
			toolTab.Controls.Remove(ribGridPanel)

			pageTab.Controls.Add(ribGridPanel)

			pageTab.Controls.Remove(RibbonGroup31)
			projectTab.Controls.Add(RibbonGroup31)

			REM Web
			RibbonGroup24.Controls.Remove(ribHomeCustomCode)
			RibbonGroup25.Controls.Remove(GalleryElements)
			' RibbonGroup2 is emptied and refilled in a fixed order: gallery, custom code, a new
			' separator, device detection, password, Separator11, refresh, reload. The gallery and
			' custom-code controls are taken from their old groups first.
			RibbonGroup2.Controls.Clear()
			RibbonGroup2.Controls.Add(GalleryElements)
			RibbonGroup2.Controls.Add(ribHomeCustomCode)
			RibbonGroup2.Controls.Add(New Elegant.Ui.Separator())
			RibbonGroup2.Controls.Add(ButDeviceDetection)
			RibbonGroup2.Controls.Add(ButPassword)
			RibbonGroup2.Controls.Add(Separator11)
			RibbonGroup2.Controls.Add(ribHomeRefresh)
			RibbonGroup2.Controls.Add(ribHomeReload)

			REM Pages
			selectTab.Controls.Remove(RibbonGroup7)
			accueilTab.Controls.Add(RibbonGroup7)
			selectTab.Controls.Remove(RibbonGroup8)
			accueilTab.Controls.Add(RibbonGroup8)
			selectTab.Controls.Remove(RibGroupes)
			accueilTab.Controls.Add(RibGroupes)

			REM Web
			toolTab.Controls.Remove(RibbonGroup24)
			RibbonGroup5.Controls.Clear()
			RibbonGroup24.Controls.Remove(ribHomePageWeight)

			RibbonGroup5.Controls.Add(ribHomePageWeight)
			RibbonGroup5.Controls.Add(ribWebMinify)
			RibbonGroup5.Controls.Add(ribWebOptimize)
			RibbonGroup5.Controls.Add(ribWebRebuild)
			RibbonGroup5.Controls.Add(ribWebUpload)
		End If
	End Sub

	''' <summary>
	''' Moves the element control into m_FormBarElement's panel and collapses the split panel that
	''' held it; m_inverted decides which of the two panels that is. The choice is saved for the
	''' next start.
	''' </summary>
	Public Sub SetUCtrlTabElementInPopup()
		Try
			' Detaching first clears the old parent, and any exception from it is ignored.
			m_UcElement.Parent = Nothing
		Catch ex As Exception
		End Try
		If m_FormBarListElements.m_inverted Then
			m_FormBarListElements.SplitContainer1.Panel1Collapsed = True
		Else
			m_FormBarListElements.SplitContainer1.Panel2Collapsed = True
		End If
		m_FormBarListElements.PanelShowPopup.Visible = True
		m_FormBarElement.PanelControlElement.Controls.Add(m_UcElement)
		m_UcElement.Dock = DockStyle.Fill
		m_ShowTabElemInPopup = True
		m_preference.SaveSetting("ShowTabElemInPopup", "True")
	End Sub

	''' <summary>
	''' Reverse of SetUCtrlTabElementInPopup: hides the popup form if it is shown, puts the control
	''' back in panProperties and expands the collapsed split panel again.
	''' </summary>
	Public Sub SetUCtrlTabElementInFormBarListElements()
		If m_FormBarElement.Visible Then m_FormBarElement.Hide()
		Try
			m_FormBarElement.PanelControlElement.Controls.Remove(m_UcElement)
		Catch ex As Exception
		End Try
		m_FormBarListElements.panProperties.Controls.Add(m_UcElement)
		' BringToFront with Dock Fill makes the control cover the whole of panProperties over its
		' other children.
		m_UcElement.BringToFront()
		If m_FormBarListElements.m_inverted Then
			m_FormBarListElements.SplitContainer1.Panel1Collapsed = False
		Else
			m_FormBarListElements.SplitContainer1.Panel2Collapsed = False
		End If
		m_FormBarListElements.PanelShowPopup.Visible = False
		m_UcElement.Dock = DockStyle.Fill
		m_ShowTabElemInPopup = False
		m_preference.SaveSetting("ShowTabElemInPopup", "False")
	End Sub

	Private Sub FormApp_Activated(ByVal sender As Object, ByVal e As EventArgs)
		Dim bNoLayout As Boolean = True
		Dim graph As Drawing.Graphics

		' Nothing happens until the docking manager exists.
		If m_manager Is Nothing Then
			Exit Sub
		End If

		Dim boundLeft, boundTop, boundWidth, boundHeight, boundState As Long
		Dim splitRatio As Double

		' The document's play panel gets focus on every activation, before the once-only guard
		' below.
		If Not ActiveMdiChild Is Nothing Then
			Dim appDoc As FormDocument = CType(ActiveMdiChild, FormDocument)
			appDoc.panelPlay.Focus()
		End If

		If m_initialise Then
			Exit Sub
		End If
		' The flag is set before any setup, so Activated firing again, for example when the DPI
		' dialog closes, exits above instead of building the panels twice.
		m_initialise = True

		graph = Me.CreateGraphics
		' At any DPI other than the standard 96, a modal scaling dialog is shown once, then
		' disposed.
		If graph.DpiX <> 96 Then
			Dim dpiScalingForm As FormDYK_DPIScaling
			REM Create an instance of our form
			dpiScalingForm = New FormDYK_DPIScaling(m_bidonkernel)
			REM Show the form
			dpiScalingForm.ShowDialog(Me)
			dpiScalingForm.Dispose()
		End If
		graph.Dispose()
		' The left position is saved before the window is hidden and moved far off screen while
		' its panels are created.
		gformAppLeft = Me.Left

		Me.Visible = False
		Me.Left = -10000

		m_FormBarListElements = New FormListElements(Me, m_bidonkernel)
		If m_bidonkernel.isjQueryMobileVersion Then
			m_FormBarListElements.SetupForMC()
		End If

		' The element list is added as dock content. The mobile edition gets a wider 750×500
		' display size than the 450×500 used on desktop.
		m_clistelements = m_manager.Contents.Add(m_FormBarListElements, m_ResManString.GetString("RES_BARELEMENTS"), ImageListToolbar, 0)

		If m_bidonkernel.isjQueryMobileVersion() Then
			m_clistelements.DisplaySize = New Size(750, 500)
		Else
			m_clistelements.DisplaySize = New Size(450, 500)
		End If

		m_clistelements.CaptionBar = False
		m_clistelements.CloseButton = True
		m_clistelements.Control.BackColor = SystemColors.Control
		m_clistelements.Control.ForeColor = SystemColors.ControlText

		m_FormBarElement = New FormBarElement(Me)

		' m_UcElement is initialised before either SetUCtrlTabElement method re-parents it below.
		m_UcElement.Init(Me, m_bidonkernel)

		m_UcElement.Left = 0
		m_UcElement.Top = 0

		' TryParse always writes its target, so a stored value that doesn't parse sets Minimized,
		' Pressed or m_ShowTabElemInPopup to False.
		Boolean.TryParse(m_preference.GetSetting("AutoHideRibbon", "False"), ribFormApp.Minimized)

		Boolean.TryParse(m_preference.GetSetting("NavBarVisible", "True"), ribToolsToggleNavbar.Pressed)

		Boolean.TryParse(m_preference.GetSetting("ShowTabElemInPopup", "False"), m_ShowTabElemInPopup)
		' Each branch also saves the placement it applies, so the stored setting is written back
		' straight away.
		If m_ShowTabElemInPopup Then
			SetUCtrlTabElementInPopup()
		Else
			SetUCtrlTabElementInFormBarListElements()
		End If
		m_FormBarPages = New FormToolPages(Me, m_bidonkernel)


		m_ctpages = m_manager.Contents.Add(m_FormBarPages, m_ResManString.GetString("RES_BARPAGES"), ImageList1, 1)
		m_ctpages.DisplaySize = New Size(550, 500)

		REM The NarBar is not resized to its DisplaySize
		REM The workaround is to set the autoside to the same as the displaysize
		m_ctpages.AutoHideSize = New Size(550, 500)
		m_ctpages.CaptionBar = False
		m_ctpages.CloseButton = True
		m_ctpages.Control.BackColor = SystemColors.Control
		m_ctpages.Control.ForeColor = SystemColors.ControlText
		' The last assignments win: the pages content ends with no close or hide button.
		m_ctpages.CloseButton = False
		m_ctpages.HideButton = False

		' Layout is suspended on the three forms during the docking changes. Any exception skips
		' the rest of this block, including the saved-layout load, but activation goes on.
		Try

			If Not (m_FormBarPages Is Nothing) Then
				m_FormBarPages.SuspendLayout()
			End If
			If Not (m_FormBarElement Is Nothing) Then
				m_FormBarElement.SuspendLayout()
			End If
			If Not (m_FormBarListElements Is Nothing) Then
				m_FormBarListElements.SuspendLayout()
			End If

			If Not m_clistelements Is Nothing Then
				' m_wc is assigned only when the element list content exists. It then hosts the
				' pages content and, on desktop, m_cblocs.
				m_wc = m_manager.AddContentWithState(m_clistelements, Crownwood.Magic.Docking.State.DockRight)
			End If

			m_manager.AddContentToWindowContent(m_ctpages, m_wc)
			If Not m_bidonkernel.isjQueryMobileVersion Then
				m_manager.AddContentToWindowContent(m_cblocs, m_wc)
			Else
				If Not (m_FormBarPages Is Nothing) Then
					m_FormBarPages.Visible = False
				End If
				m_FormBarListElements.cboView.Visible = False
			End If
			If Not (m_FormBarPages Is Nothing) Then
				m_FormBarPages.ResumeLayout()
			End If
			If Not (m_FormBarElement Is Nothing) Then
				m_FormBarElement.ResumeLayout()
			End If
			If Not (m_FormBarListElements Is Nothing) Then
				m_FormBarListElements.ResumeLayout()
			End If

			Dim fiAppfile As FileInfo = New FileInfo(Application.ExecutablePath)


			' The layout file sits in roaming application data, under a fixed folder and then one
			' named after the executable file, for example ...\<exe name>\MAGIC.XML. The folder is
			' created if it is missing.
			Dim m_xmlPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DALSATIX", fiAppfile.Name) & Path.DirectorySeparatorChar

			If Not Directory.Exists(m_xmlPath) Then
				Directory.CreateDirectory(m_xmlPath)
			End If
			m_xmlPath &= "MAGIC.XML"

			If m_bidonkernel.isjQueryMobileVersion Then
				m_FormBarListElements.SplitContainer1.SplitterDistance = 400
			End If

			REM Vérification des réglages des fenêtres
			If IO.File.Exists(m_xmlPath) Then
				' A saved layout replaces the default docking. Without one, bNoLayout stays True
				' and the toolbars are reset at the end.
				bNoLayout = False
				m_manager.LoadConfigFromFile(m_xmlPath)
			End If

			m_wc.RedockAllowed = False

		Catch err2 As Exception
		End Try

		m_clistelements.BringToFront()

		m_preference.GetApplicationBound(boundLeft, boundTop, boundWidth, boundHeight, boundState, splitRatio)

		Try
			' The splitter is put at the saved fraction of the container height; a 0.4 ratio on a
			' 600-pixel container gives 240. A distance that doesn't fit is ignored.
			m_FormBarListElements.SplitContainer1.SplitterDistance = CInt(m_FormBarListElements.SplitContainer1.Height * splitRatio)

		Catch e_err_tmp As Exception

		End Try

		Dim bInstallAntidote As Boolean = False
		Try
			' m_antidoteinstalled becomes True only if the read-only key holds a non-empty folder
			' containing the named executable. Any registry error leaves the flag unchanged.
			Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Druide informatique inc.\Antidote\6.0\Installation", False)
			If Not regKey Is Nothing Then
				Dim dossierAntidote As String = CStr(regKey.GetValue("DossierAntidote", ""))
				If (dossierAntidote.Length > 0) AndAlso (File.Exists(dossierAntidote & "\antido32.exe")) Then
					m_antidoteinstalled = True
				End If
				regKey.Close()
			End If
		Catch
			REM If there is any exception to read the registry then just ignore it
		End Try

		' A French UI outside the mobile edition always shows the submenu and ribDruide. Otherwise
		' the submenu follows the detected install and ribDruide is hidden. m_lang needs at least
		' two characters.
		If m_lang.Substring(0, 2) = "fr" And m_bidonkernel.isjQueryMobileVersion = False Then
			bInstallAntidote = True
			ribDruide.Visible = True
		Else
			bInstallAntidote = m_antidoteinstalled
			ribDruide.Visible = False
		End If
		C1SubAntidote.Visible = bInstallAntidote

		' Without a valid gStarter licence, a browser is created once inside Panel6, 5 pixels
		' taller than the panel, and loads the demo bar URL. The ribbon is then sent back in the
		' z-order.
		If (m_licence.IsValid(e_licence.gStarter) = False) AndAlso (m_webView Is Nothing) Then

			Panel6.Visible = True
			m_webView = New WebKit.WebKitBrowser(Panel6.Width, Panel6.Height + 5, Panel6.Handle.ToInt32, False)
			m_webView.AllowDownloads = False
			m_webView.AllowNewWindows = True
			m_webView.Navigate(GetDemoBarURL())
			m_webView.WebKitBrowser_Resize()
			ribFormApp.SendToBack()

		End If

		If bNoLayout Then
			' The reset handler is called directly, with Nothing for both sender and args.
			ribHomeResetToolbars_Click(Nothing, Nothing)
		End If

		' The panels are built: the window is shown again where it was.
		Me.Left = gformAppLeft
		Me.Visible = True
	End Sub

	Private Sub FormApp_CloseOnStart(ByVal sender As Object, ByVal e As EventArgs)
		' The signature matches an EventHandler, so this can be attached to an event and closes
		' the main form when that event is raised.
		Me.Close()
	End Sub

	Public Function TemplateDownloadCompleted()

		Dim templateName As String = m_preference.InstallerName
		' The template name is the text captured between two --WC-- markers. 'x--WC--Shop--WC--'
		' gives Shop, which opens Shop\projet.lwc in the projects folder. With no match the group
		' is empty, and projet.lwc is looked for directly in the projects folder.
		Dim errorRegExp As String = "--WC--(.*)--WC--"
		Dim groupsMatch As System.Text.RegularExpressions.Match =
		System.Text.RegularExpressions.Regex.Match(templateName, errorRegExp, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
		templateName = groupsMatch.Groups(1).Value

		Dim prjDir As String
		m_bidonkernel.GetOpenFileInitialDirectory("Path_Projects", prjDir)

		panelLoading.Visible = False
		' The loading panel is hidden and the stored installer name is deleted before the project
		' opens.
		m_preference.DeleteInstallerName()
		OpenDocument(System.IO.Path.Combine(prjDir, templateName, "projet.lwc"), False)
	End Function

End Class
