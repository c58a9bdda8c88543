Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        Me.RibbonGroup29.Controls.Add(Me.updatesRbnBtn)
        Me.RibbonGroup29.Controls.Add(Me.stepsRbnBtn)
        Me.RibbonGroup29.Controls.Add(Me.tipsRbnBtn)
        Me.RibbonGroup29.Controls.Add(Me.Separator12)
        Me.RibbonGroup29.Controls.Add(Me.helpcenterRbnBtn)
        Me.RibbonGroup29.DialogLauncherButtonVisible = False
        Me.RibbonGroup29.Name = "RibbonGroup29"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup29, resources.GetString("RibbonGroup29.ToolTip"))
        resources.ApplyResources(Me.helpRbnBtn, "helpRbnBtn")
        Me.helpRbnBtn.Id = "acc7bca4-0fb9-4d2b-892a-449d3487f776"
        Me.helpRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("helpRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.helpRbnBtn.Name = "helpRbnBtn"
        Me.ToolTip1.SetToolTip(Me.helpRbnBtn, resources.GetString("helpRbnBtn.ToolTip"))
        resources.ApplyResources(Me.updatesRbnBtn, "updatesRbnBtn")
        Me.updatesRbnBtn.Id = "f9f8089e-aaa7-41c0-ace1-4c8db43357eb"
        Me.updatesRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("updatesRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.updatesRbnBtn.Name = "updatesRbnBtn"
        Me.ToolTip1.SetToolTip(Me.updatesRbnBtn, resources.GetString("updatesRbnBtn.ToolTip"))
        resources.ApplyResources(Me.stepsRbnBtn, "stepsRbnBtn")
        Me.stepsRbnBtn.Id = "7828807a-f114-4d5e-83c9-e47c8ae898a3"
        Me.stepsRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("stepsRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.stepsRbnBtn.Name = "stepsRbnBtn"
        Me.ToolTip1.SetToolTip(Me.stepsRbnBtn, resources.GetString("stepsRbnBtn.ToolTip"))
        resources.ApplyResources(Me.tipsRbnBtn, "tipsRbnBtn")
        Me.tipsRbnBtn.Id = "6fec005d-d964-4300-ba46-a110bbb0eb58"
        Me.tipsRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("tipsRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.tipsRbnBtn.Name = "tipsRbnBtn"
        Me.ToolTip1.SetToolTip(Me.tipsRbnBtn, resources.GetString("tipsRbnBtn.ToolTip"))
        resources.ApplyResources(Me.Separator12, "Separator12")
        Me.Separator12.Id = "cd7bf5c8-858b-4b90-bada-6d4274f882e7"
        Me.Separator12.Name = "Separator12"
        Me.ToolTip1.SetToolTip(Me.Separator12, resources.GetString("Separator12.ToolTip"))
        resources.ApplyResources(Me.helpcenterRbnBtn, "helpcenterRbnBtn")
        Me.helpcenterRbnBtn.Id = "083d8318-5212-46ac-a899-a805889cab3d"
        Me.helpcenterRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("helpcenterRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.helpcenterRbnBtn.Name = "helpcenterRbnBtn"
        Me.ToolTip1.SetToolTip(Me.helpcenterRbnBtn, resources.GetString("helpcenterRbnBtn.ToolTip"))
        resources.ApplyResources(Me.RibbonGroup28, "RibbonGroup28")
        Me.RibbonGroup28.Controls.Add(Me.aboutRbnBtn)
        Me.RibbonGroup28.DialogLauncherButtonVisible = False
        Me.RibbonGroup28.Name = "RibbonGroup28"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup28, resources.GetString("RibbonGroup28.ToolTip"))
        resources.ApplyResources(Me.aboutRbnBtn, "aboutRbnBtn")
        Me.aboutRbnBtn.Id = "0c9a98e8-5053-4abe-97de-0b3b5bd5fc02"
        Me.aboutRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("aboutRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.aboutRbnBtn.Name = "aboutRbnBtn"
        Me.ToolTip1.SetToolTip(Me.aboutRbnBtn, resources.GetString("aboutRbnBtn.ToolTip"))
        Me.ApplicationMenu1.ContentMinimumHeight = 0
        Me.ApplicationMenu1.ExitButtonImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ApplicationMenu1.ExitButtonImages.Images"), System.Drawing.Image))})
        Me.ApplicationMenu1.ImageBoxMeasurementMode = Elegant.Ui.PopupMenuImageBoxMeasurementMode.SinglePopupMenu
        Me.ApplicationMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.DropDown1, Me.Button5, Me.Button1, Me.Separator13, Me.Button6, Me.Button7, Me.Separator14, Me.Button8})
        Me.ApplicationMenu1.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.ApplicationMenu1.OptionsButtonVisible = False
        Me.ApplicationMenu1.PlacementMode = Elegant.Ui.PopupPlacementMode.PopupCustom
        Me.ApplicationMenu1.RightPaneWidth = 125
        Me.ApplicationMenu1.Size = New System.Drawing.Size(100, 100)
        resources.ApplyResources(Me.DropDown1, "DropDown1")
        Me.DropDown1.Id = "ebe227e3-304a-431f-ad47-a3e769e6651a"
        Me.DropDown1.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("DropDown1.LargeImages.Images"), System.Drawing.Image))})
        Me.DropDown1.Name = "DropDown1"
        Me.DropDown1.Popup = Me.ApplicationMenuRightPanePopupMenu1
        Me.DropDown1.TogglePopupByClickWhenOpen = False
        Me.ToolTip1.SetToolTip(Me.DropDown1, resources.GetString("DropDown1.ToolTip"))
        Me.ApplicationMenuRightPanePopupMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.Button3, Me.Button4})
        Me.ApplicationMenuRightPanePopupMenu1.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.ApplicationMenuRightPanePopupMenu1.PlacementMode = Elegant.Ui.PopupPlacementMode.PopupLeft
        Me.ApplicationMenuRightPanePopupMenu1.Size = New System.Drawing.Size(100, 100)
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Id = "e5afc57c-059d-4837-b7f9-26267a3db5fc"
        Me.Button3.Name = "Button3"
        Me.ToolTip1.SetToolTip(Me.Button3, resources.GetString("Button3.ToolTip"))
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Id = "3ec0d173-01c4-42f5-85f7-7132db402ec2"
        Me.Button4.Name = "Button4"
        Me.ToolTip1.SetToolTip(Me.Button4, resources.GetString("Button4.ToolTip"))
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Id = "36022677-d636-40d0-85db-84ead47de04b"
        Me.Button5.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button5.LargeImages.Images"), System.Drawing.Image))})
        Me.Button5.Name = "Button5"
        Me.ToolTip1.SetToolTip(Me.Button5, resources.GetString("Button5.ToolTip"))
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Id = "1931baa9-9dc5-4283-9a33-8a1e9f42c2c0"
        Me.Button1.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button1.LargeImages.Images"), System.Drawing.Image))})
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        resources.ApplyResources(Me.Separator13, "Separator13")
        Me.Separator13.Id = "ad74cd3c-4f7b-42a4-a450-2121df8c9918"
        Me.Separator13.Name = "Separator13"
        Me.Separator13.Orientation = Elegant.Ui.SeparatorOrientation.Vertical
        Me.ToolTip1.SetToolTip(Me.Separator13, resources.GetString("Separator13.ToolTip"))
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Id = "098a86ac-4998-4251-9c02-1a3921f0fc09"
        Me.Button6.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button6.LargeImages.Images"), System.Drawing.Image))})
        Me.Button6.Name = "Button6"
        Me.ToolTip1.SetToolTip(Me.Button6, resources.GetString("Button6.ToolTip"))
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Id = "986b01d6-80d8-4259-acb3-8091774cc374"
        Me.Button7.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button7.LargeImages.Images"), System.Drawing.Image))})
        Me.Button7.Name = "Button7"
        Me.ToolTip1.SetToolTip(Me.Button7, resources.GetString("Button7.ToolTip"))
        resources.ApplyResources(Me.Separator14, "Separator14")
        Me.Separator14.Id = "ae6c50c5-0e1c-42a5-926b-4e69d02ac8ee"
        Me.Separator14.Name = "Separator14"
        Me.Separator14.Orientation = Elegant.Ui.SeparatorOrientation.Vertical
        Me.ToolTip1.SetToolTip(Me.Separator14, resources.GetString("Separator14.ToolTip"))
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Id = "c4ec084b-8dda-437e-b8fc-a6a477ccd56a"
        Me.Button8.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("Button8.LargeImages.Images"), System.Drawing.Image))})
        Me.Button8.Name = "Button8"
        Me.ToolTip1.SetToolTip(Me.Button8, resources.GetString("Button8.ToolTip"))
        resources.ApplyResources(Me.ribTabPageProject, "ribTabPageProject")
        Me.ribTabPageProject.ActiveControl = Nothing
        Me.ribTabPageProject.Controls.Add(Me.ribFileNewProject)
        Me.ribTabPageProject.KeyTip = Nothing
        Me.ribTabPageProject.Name = "ribTabPageProject"
        Me.ToolTip1.SetToolTip(Me.ribTabPageProject, resources.GetString("ribTabPageProject.ToolTip"))
        resources.ApplyResources(Me.ribFileNewProject, "ribFileNewProject")
        Me.ribFileNewProject.Id = "8b6c5e06-c751-4799-886d-333b945e692c"
        Me.ribFileNewProject.Name = "ribFileNewProject"
        Me.ToolTip1.SetToolTip(Me.ribFileNewProject, resources.GetString("ribFileNewProject.ToolTip"))
        Me.C1CommandLink101.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink101.Command = Me.C1MnuFile
        resources.ApplyResources(Me.C1CommandLink101, "C1CommandLink101")
        Me.C1CommandLink102.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink102.Command = Me.C1MnuEdit
        resources.ApplyResources(Me.C1CommandLink102, "C1CommandLink102")
        Me.C1CommandLink103.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink103.Command = Me.C1MnuView
        resources.ApplyResources(Me.C1CommandLink103, "C1CommandLink103")
        Me.C1CommandLink104.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink104.Command = Me.C1MnuInsert
        resources.ApplyResources(Me.C1CommandLink104, "C1CommandLink104")
        Me.C1CommandLink105.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink105.Command = Me.C1MnuFormat
        resources.ApplyResources(Me.C1CommandLink105, "C1CommandLink105")
        Me.C1CommandLink106.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink106.Command = Me.C1MnuWindow
        resources.ApplyResources(Me.C1CommandLink106, "C1CommandLink106")
        Me.C1CommandLink107.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink107.Command = Me.C1MnuHelp
        resources.ApplyResources(Me.C1CommandLink107, "C1CommandLink107")
        resources.ApplyResources(Me.StatusBar1, "StatusBar1")
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanelMousePos, Me.StatusBarPanelObjSize, Me.StatusBarPanelLink, Me.StatusBarProject, Me.StatusBarPageFilename, Me.StatusBarPagename})
        Me.StatusBar1.ShowPanels = True
        Me.ToolTip1.SetToolTip(Me.StatusBar1, resources.GetString("StatusBar1.ToolTip"))
        resources.ApplyResources(Me.StatusBarPanelMousePos, "StatusBarPanelMousePos")
        resources.ApplyResources(Me.StatusBarPanelObjSize, "StatusBarPanelObjSize")
        resources.ApplyResources(Me.StatusBarPanelLink, "StatusBarPanelLink")
        resources.ApplyResources(Me.StatusBarProject, "StatusBarProject")
        resources.ApplyResources(Me.StatusBarPageFilename, "StatusBarPageFilename")
        resources.ApplyResources(Me.StatusBarPagename, "StatusBarPagename")
        Me.ImageListToolbar.ImageStream = CType(resources.GetObject("ImageListToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListToolbar.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageListToolbar.Images.SetKeyName(0, "")
        Me.ImageListToolbar.Images.SetKeyName(1, "")
        Me.ImageListToolbar.Images.SetKeyName(2, "")
        Me.ImageListToolbar.Images.SetKeyName(3, "")
        Me.PrintDialog1.UseEXDialog = True
        Me.formFrameSkinner.Form = Me
        resources.ApplyResources(Me.ribNavBarObjets, "ribNavBarObjets")
        Me.ribNavBarObjets.AddOrRemoveButtonsItemVisible = False
        Me.ribNavBarObjets.AllowCollapseAllGroups = False
        Me.ribNavBarObjets.BehaviorMode = Elegant.Ui.GroupedNavigationBarBehaviorMode.Outlook
        Me.ribNavBarObjets.CaptionVisible = False
        Me.ribNavBarObjets.GroupExpandButtonsVisible = False
        Me.ribNavBarObjets.Groups.AddRange(New Elegant.Ui.NavigationBarGroup() {Me.NavigationBarGroupCommon, Me.NavigationBarGroupLayout, Me.NavigationBarGroupSocial, Me.NavigationBarGroupMultimedia, Me.NavigationBarGroupData, Me.NavigationBarGroupDeprecated})
        Me.ribNavBarObjets.Id = "4ac5d8d9-1ee5-45bf-8fd6-9ab552d5568a"
        Me.ribNavBarObjets.ItemActionMode = Elegant.Ui.GroupedNavigationBarItemActionMode.ToggleDropDown
        Me.ribNavBarObjets.ItemDisplayMode = Elegant.Ui.GroupedNavigationBarItemDisplayMode.SmallIconsAndText
        Me.ribNavBarObjets.Name = "ribNavBarObjets"
        Me.ribNavBarObjets.OnlyOneGroupCanBeExpanded = True
        Me.ribNavBarObjets.OutlookHeadersSplitterVisible = False
        Me.ribNavBarObjets.ShowFewerButtonsItemVisible = False
        Me.ribNavBarObjets.ShowMoreButtonsItemVisible = False
        Me.ToolTip1.SetToolTip(Me.ribNavBarObjets, resources.GetString("ribNavBarObjets.ToolTip"))
        Me.ribNavBarObjets.VisibleOutlookGroupHeadersCount = 6
        Me.NavigationBarGroupCommon.ContentControl = Me.NavigationBarGroupItemsContainerCommon
        Me.NavigationBarGroupCommon.Title = "Common"
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerCommon, "NavigationBarGroupItemsContainerCommon")
        Me.NavigationBarGroupItemsContainerCommon.Id = "3dbfb3e0-33eb-4437-bda1-e9b5d31d2333"
        Me.NavigationBarGroupItemsContainerCommon.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjPage, Me.ribObjText, Me.ribObjImage, Me.ribObjButton, Me.ribObjMenu, Me.ribObjLabel, Me.ribObjNavBar})
        Me.NavigationBarGroupItemsContainerCommon.Name = "NavigationBarGroupItemsContainerCommon"
        Me.ToolTip1.SetToolTip(Me.NavigationBarGroupItemsContainerCommon, resources.GetString("NavigationBarGroupItemsContainerCommon.ToolTip"))
        resources.ApplyResources(Me.ribObjPage, "ribObjPage")
        Me.ribObjPage.Id = "21014f47-4e13-4a3c-a1c4-63c4356cf230"
        Me.ribObjPage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPage.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjPage.Name = "ribObjPage"
        Me.ribObjPage.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPage.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjPage, resources.GetString("ribObjPage.ToolTip"))
        resources.ApplyResources(Me.ribObjText, "ribObjText")
        Me.ribObjText.Id = "034ee168-31b2-43f0-a3db-d91cd5379f6a"
        Me.ribObjText.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjText.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjText.Name = "ribObjText"
        Me.ribObjText.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjText.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjText, resources.GetString("ribObjText.ToolTip"))
        resources.ApplyResources(Me.ribObjImage, "ribObjImage")
        Me.ribObjImage.Id = "6d2de4c0-33e1-48fe-a949-107e866aca1d"
        Me.ribObjImage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjImage.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjImage.Name = "ribObjImage"
        Me.ribObjImage.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjImage.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjImage, resources.GetString("ribObjImage.ToolTip"))
        resources.ApplyResources(Me.ribObjButton, "ribObjButton")
        Me.ribObjButton.Id = "ddadfe7f-cb0c-4c24-9c22-d4249f7ea175"
        Me.ribObjButton.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjButton.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjButton.Name = "ribObjButton"
        Me.ribObjButton.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjButton.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjButton, resources.GetString("ribObjButton.ToolTip"))
        resources.ApplyResources(Me.ribObjMenu, "ribObjMenu")
        Me.ribObjMenu.Id = "487ecae4-848d-4ecb-886e-0c8ba72e5cbe"
        Me.ribObjMenu.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjMenu.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjMenu.Name = "ribObjMenu"
        Me.ribObjMenu.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjMenu.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjMenu, resources.GetString("ribObjMenu.ToolTip"))
        resources.ApplyResources(Me.ribObjLabel, "ribObjLabel")
        Me.ribObjLabel.Id = "fcb9ed7c-e09a-4cee-b21f-0db0a2789f45"
        Me.ribObjLabel.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjLabel.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjLabel.Name = "ribObjLabel"
        Me.ribObjLabel.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjLabel.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjLabel, resources.GetString("ribObjLabel.ToolTip"))
        resources.ApplyResources(Me.ribObjNavBar, "ribObjNavBar")
        Me.ribObjNavBar.Id = "7cb8f339-516f-433a-8183-3145541d64e0"
        Me.ribObjNavBar.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjNavBar.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjNavBar.Name = "ribObjNavBar"
        Me.ribObjNavBar.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjNavBar.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjNavBar, resources.GetString("ribObjNavBar.ToolTip"))
        Me.NavigationBarGroupLayout.ContentControl = Me.NavigationBarGroupItemsContainerLayout
        Me.NavigationBarGroupLayout.Expanded = False
        Me.NavigationBarGroupLayout.Title = "Layout"
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerLayout, "NavigationBarGroupItemsContainerLayout")
        Me.NavigationBarGroupItemsContainerLayout.Id = "36e5ef35-ffea-40c3-b4bd-005dfd5c07a3"
        Me.NavigationBarGroupItemsContainerLayout.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjPanel, Me.ribObjBox, Me.ribObjLine, Me.ribObjIFrame, Me.ribObjAccordion, Me.ribObjTabCtl, Me.ribObjPopup, Me.ribObjListView, Me.ribObjHeader, Me.ribObjFooter})
        Me.NavigationBarGroupItemsContainerLayout.Name = "NavigationBarGroupItemsContainerLayout"
        Me.ToolTip1.SetToolTip(Me.NavigationBarGroupItemsContainerLayout, resources.GetString("NavigationBarGroupItemsContainerLayout.ToolTip"))
        resources.ApplyResources(Me.ribObjPanel, "ribObjPanel")
        Me.ribObjPanel.Id = "f8a68a79-3d5e-405f-88f5-8472af1435b2"
        Me.ribObjPanel.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPanel.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjPanel.Name = "ribObjPanel"
        Me.ribObjPanel.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPanel.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjPanel, resources.GetString("ribObjPanel.ToolTip"))
        resources.ApplyResources(Me.ribObjBox, "ribObjBox")
        Me.ribObjBox.Id = "8288ead9-b1a4-4014-b6ce-7892bc0f401f"
        Me.ribObjBox.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjBox.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjBox.Name = "ribObjBox"
        Me.ribObjBox.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjBox.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjBox, resources.GetString("ribObjBox.ToolTip"))
        resources.ApplyResources(Me.ribObjLine, "ribObjLine")
        Me.ribObjLine.Id = "7dcf776c-5d0c-4179-94a3-0e4064637533"
        Me.ribObjLine.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjLine.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjLine.Name = "ribObjLine"
        Me.ribObjLine.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjLine.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjLine, resources.GetString("ribObjLine.ToolTip"))
        resources.ApplyResources(Me.ribObjIFrame, "ribObjIFrame")
        Me.ribObjIFrame.Id = "254315a6-c4e0-4169-b611-04e28910adb9"
        Me.ribObjIFrame.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjIFrame.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjIFrame.Name = "ribObjIFrame"
        Me.ribObjIFrame.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjIFrame.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjIFrame, resources.GetString("ribObjIFrame.ToolTip"))
        resources.ApplyResources(Me.ribObjAccordion, "ribObjAccordion")
        Me.ribObjAccordion.Id = "7c2baba0-91d2-41b1-8f6b-a64fdb3496f0"
        Me.ribObjAccordion.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjAccordion.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjAccordion.Name = "ribObjAccordion"
        Me.ribObjAccordion.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjAccordion.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjAccordion, resources.GetString("ribObjAccordion.ToolTip"))
        resources.ApplyResources(Me.ribObjTabCtl, "ribObjTabCtl")
        Me.ribObjTabCtl.Id = "821e610c-0558-4414-9daa-6938a7faaaf3"
        Me.ribObjTabCtl.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjTabCtl.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjTabCtl.Name = "ribObjTabCtl"
        Me.ribObjTabCtl.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjTabCtl.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjTabCtl, resources.GetString("ribObjTabCtl.ToolTip"))
        resources.ApplyResources(Me.ribObjPopup, "ribObjPopup")
        Me.ribObjPopup.Id = "dae5d65d-e746-4e40-a14a-da2e74fcbd5e"
        Me.ribObjPopup.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPopup.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjPopup.Name = "ribObjPopup"
        Me.ribObjPopup.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPopup.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjPopup, resources.GetString("ribObjPopup.ToolTip"))
        resources.ApplyResources(Me.ribObjListView, "ribObjListView")
        Me.ribObjListView.Id = "168d3d9c-9ccb-48d0-bbb2-00b75141bf5b"
        Me.ribObjListView.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjListView.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjListView.Name = "ribObjListView"
        Me.ribObjListView.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjListView.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjListView, resources.GetString("ribObjListView.ToolTip"))
        resources.ApplyResources(Me.ribObjHeader, "ribObjHeader")
        Me.ribObjHeader.Id = "3c421a2f-a409-4b94-96b4-84cc15ae75c7"
        Me.ribObjHeader.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjHeader.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjHeader.Name = "ribObjHeader"
        Me.ribObjHeader.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjHeader.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjHeader, resources.GetString("ribObjHeader.ToolTip"))
        resources.ApplyResources(Me.ribObjFooter, "ribObjFooter")
        Me.ribObjFooter.Id = "e6f9e9c6-f262-4f6e-9c72-138bd0c1c220"
        Me.ribObjFooter.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFooter.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjFooter.Name = "ribObjFooter"
        Me.ribObjFooter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFooter.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjFooter, resources.GetString("ribObjFooter.ToolTip"))
        Me.NavigationBarGroupSocial.ContentControl = Me.NavigationBarGroupItemsContainerSocial
        Me.NavigationBarGroupSocial.Expanded = False
        Me.NavigationBarGroupSocial.Title = "Social"
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerSocial, "NavigationBarGroupItemsContainerSocial")
        Me.NavigationBarGroupItemsContainerSocial.Id = "0cd7eebc-a76e-4af1-a2d1-04f08454e00f"
        Me.NavigationBarGroupItemsContainerSocial.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjBlog, Me.ribObjMessage, Me.ribObjFacebook, Me.ribObjTwitter})
        Me.NavigationBarGroupItemsContainerSocial.Name = "NavigationBarGroupItemsContainerSocial"
        Me.ToolTip1.SetToolTip(Me.NavigationBarGroupItemsContainerSocial, resources.GetString("NavigationBarGroupItemsContainerSocial.ToolTip"))
        resources.ApplyResources(Me.ribObjBlog, "ribObjBlog")
        Me.ribObjBlog.Id = "8454765d-2085-4606-8cb6-52e9acb94d3c"
        Me.ribObjBlog.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjBlog.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjBlog.Name = "ribObjBlog"
        Me.ribObjBlog.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjBlog.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjBlog, resources.GetString("ribObjBlog.ToolTip"))
        resources.ApplyResources(Me.ribObjMessage, "ribObjMessage")
        Me.ribObjMessage.Id = "e4a725e1-02d5-4194-83f6-9b55b58bbb79"
        Me.ribObjMessage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjMessage.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjMessage.Name = "ribObjMessage"
        Me.ribObjMessage.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjMessage.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjMessage, resources.GetString("ribObjMessage.ToolTip"))
        resources.ApplyResources(Me.ribObjFacebook, "ribObjFacebook")
        Me.ribObjFacebook.Id = "5670e81d-37c5-4999-8c85-4e723613370d"
        Me.ribObjFacebook.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFacebook.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjFacebook.Name = "ribObjFacebook"
        Me.ribObjFacebook.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFacebook.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjFacebook, resources.GetString("ribObjFacebook.ToolTip"))
        resources.ApplyResources(Me.ribObjTwitter, "ribObjTwitter")
        Me.ribObjTwitter.Id = "e133aacb-537d-470d-9534-b8eec049035b"
        Me.ribObjTwitter.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjTwitter.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjTwitter.Name = "ribObjTwitter"
        Me.ribObjTwitter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjTwitter.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjTwitter, resources.GetString("ribObjTwitter.ToolTip"))
        Me.NavigationBarGroupMultimedia.ContentControl = Me.NavigationBarGroupItemsContainerMultimedia
        Me.NavigationBarGroupMultimedia.Expanded = False
        Me.NavigationBarGroupMultimedia.Title = "Multimedia"
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerMultimedia, "NavigationBarGroupItemsContainerMultimedia")
        Me.NavigationBarGroupItemsContainerMultimedia.Id = "c1654b7f-c99b-4e51-b36e-26a6cec7559c"
        Me.NavigationBarGroupItemsContainerMultimedia.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjGallery, Me.ribObjDiaporama, Me.ribObjVideo, Me.ribObjSound, Me.ribObjFlash, Me.ribObjGoogleMap, Me.ribObjYoutube})
        Me.NavigationBarGroupItemsContainerMultimedia.Name = "NavigationBarGroupItemsContainerMultimedia"
        Me.ToolTip1.SetToolTip(Me.NavigationBarGroupItemsContainerMultimedia, resources.GetString("NavigationBarGroupItemsContainerMultimedia.ToolTip"))
        resources.ApplyResources(Me.ribObjGallery, "ribObjGallery")
        Me.ribObjGallery.Id = "418a8d6e-bc13-4410-a566-1275adb8f3f0"
        Me.ribObjGallery.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGallery.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjGallery.Name = "ribObjGallery"
        Me.ribObjGallery.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGallery.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjGallery, resources.GetString("ribObjGallery.ToolTip"))
        resources.ApplyResources(Me.ribObjDiaporama, "ribObjDiaporama")
        Me.ribObjDiaporama.Id = "4e402849-f701-44dd-ade8-d90fb7ea8179"
        Me.ribObjDiaporama.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjDiaporama.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjDiaporama.Name = "ribObjDiaporama"
        Me.ribObjDiaporama.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjDiaporama.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjDiaporama, resources.GetString("ribObjDiaporama.ToolTip"))
        resources.ApplyResources(Me.ribObjVideo, "ribObjVideo")
        Me.ribObjVideo.Id = "055b6e58-86f3-4e4a-9a74-ab5b81bc4134"
        Me.ribObjVideo.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjVideo.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjVideo.Name = "ribObjVideo"
        Me.ribObjVideo.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjVideo.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjVideo, resources.GetString("ribObjVideo.ToolTip"))
        resources.ApplyResources(Me.ribObjSound, "ribObjSound")
        Me.ribObjSound.Id = "315c315f-2d99-4e8a-815a-30ccd5640ffe"
        Me.ribObjSound.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjSound.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjSound.Name = "ribObjSound"
        Me.ribObjSound.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjSound.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjSound, resources.GetString("ribObjSound.ToolTip"))
        resources.ApplyResources(Me.ribObjFlash, "ribObjFlash")
        Me.ribObjFlash.Id = "e5111501-dd3e-4230-a807-c234f21ed31c"
        Me.ribObjFlash.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFlash.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjFlash.Name = "ribObjFlash"
        Me.ribObjFlash.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjFlash.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjFlash, resources.GetString("ribObjFlash.ToolTip"))
        resources.ApplyResources(Me.ribObjGoogleMap, "ribObjGoogleMap")
        Me.ribObjGoogleMap.Id = "7578c14d-454a-4ead-9a22-7e0ae60ca89b"
        Me.ribObjGoogleMap.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGoogleMap.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjGoogleMap.Name = "ribObjGoogleMap"
        Me.ribObjGoogleMap.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjGoogleMap.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjGoogleMap, resources.GetString("ribObjGoogleMap.ToolTip"))
        resources.ApplyResources(Me.ribObjYoutube, "ribObjYoutube")
        Me.ribObjYoutube.Id = "e149fbf8-7d26-418e-94dc-9144e41eec93"
        Me.ribObjYoutube.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjYoutube.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjYoutube.Name = "ribObjYoutube"
        Me.ribObjYoutube.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjYoutube.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjYoutube, resources.GetString("ribObjYoutube.ToolTip"))
        Me.NavigationBarGroupData.ContentControl = Me.NavigationBarGroupItemsContainerData
        Me.NavigationBarGroupData.Expanded = False
        Me.NavigationBarGroupData.Title = "Data"
        resources.ApplyResources(Me.NavigationBarGroupItemsContainerData, "NavigationBarGroupItemsContainerData")
        Me.NavigationBarGroupItemsContainerData.Id = "5b985cc7-d480-4e06-a784-b2131f442312"
        Me.NavigationBarGroupItemsContainerData.Items.AddRange(New Elegant.Ui.NavigationBarItem() {Me.ribObjPaypal, Me.ribObjWeb, Me.ribObjGoogleTranslate, Me.ribObjForm, Me.ribObjCloudElement})
        Me.NavigationBarGroupItemsContainerData.Name = "NavigationBarGroupItemsContainerData"
        Me.ToolTip1.SetToolTip(Me.NavigationBarGroupItemsContainerData, resources.GetString("NavigationBarGroupItemsContainerData.ToolTip"))
        resources.ApplyResources(Me.ribObjPaypal, "ribObjPaypal")
        Me.ribObjPaypal.Id = "5ff12ee5-4726-4978-93dd-b0e419931876"
        Me.ribObjPaypal.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPaypal.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjPaypal.Name = "ribObjPaypal"
        Me.ribObjPaypal.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjPaypal.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjPaypal, resources.GetString("ribObjPaypal.ToolTip"))
        resources.ApplyResources(Me.ribObjWeb, "ribObjWeb")
        Me.ribObjWeb.Id = "058931eb-8262-490e-a3a0-321a7146eefd"
        Me.ribObjWeb.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjWeb.LargeImages.Images"), System.Drawing.Image))})
        Me.ribObjWeb.Name = "ribObjWeb"
        Me.ribObjWeb.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribObjWeb.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribObjWeb, resources.GetString("ribObjWeb.ToolTip"))
        resources.ApplyResources(Me.ribObjGoogleTranslate, "ribObjGoogleTranslate")
        Me.ribObjGoogleTranslate.Id = "067cc562-fcff-41bc-81f7-c3f652bc5eb6"

    End Sub


End Class
