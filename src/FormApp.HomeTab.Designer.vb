Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'ribHomeGridHeight
        '
        resources.ApplyResources(Me.ribHomeGridHeight, "ribHomeGridHeight")
        Me.ribHomeGridHeight.Id = "31e05baa-9cdd-44c6-9e39-abf2841895a4"
        Me.ribHomeGridHeight.Name = "ribHomeGridHeight"
        Me.ribHomeGridHeight.TextEditorWidth = 30
        Me.ToolTip1.SetToolTip(Me.ribHomeGridHeight, resources.GetString("ribHomeGridHeight.ToolTip"))
        '
        'ribHomeGridWidth
        '
        resources.ApplyResources(Me.ribHomeGridWidth, "ribHomeGridWidth")
        Me.ribHomeGridWidth.Id = "36e48874-4e29-401e-9bdf-0a82738c442c"
        Me.ribHomeGridWidth.Name = "ribHomeGridWidth"
        Me.ribHomeGridWidth.TextEditorWidth = 30
        Me.ToolTip1.SetToolTip(Me.ribHomeGridWidth, resources.GetString("ribHomeGridWidth.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'RibbonGroup27
        '
        resources.ApplyResources(Me.RibbonGroup27, "RibbonGroup27")
        Me.RibbonGroup27.Controls.Add(Me.ribToolsToggleNavbar)
        Me.RibbonGroup27.Controls.Add(Me.ribHomeResetToolbars)
        Me.RibbonGroup27.DialogLauncherButtonVisible = False
        Me.RibbonGroup27.Name = "RibbonGroup27"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup27, resources.GetString("RibbonGroup27.ToolTip"))
        '
        'ribToolsToggleNavbar
        '
        resources.ApplyResources(Me.ribToolsToggleNavbar, "ribToolsToggleNavbar")
        Me.ribToolsToggleNavbar.Id = "25a1a873-c944-4688-8ea0-ff8a4913fdef"
        Me.ribToolsToggleNavbar.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsToggleNavbar.LargeImages.Images"), System.Drawing.Image))})
        Me.ribToolsToggleNavbar.Name = "ribToolsToggleNavbar"
        Me.ribToolsToggleNavbar.Pressed = True
        Me.ToolTip1.SetToolTip(Me.ribToolsToggleNavbar, resources.GetString("ribToolsToggleNavbar.ToolTip"))
        '
        'ribHomeResetToolbars
        '
        resources.ApplyResources(Me.ribHomeResetToolbars, "ribHomeResetToolbars")
        Me.ribHomeResetToolbars.Id = "e1b2ef21-92e4-42b5-9de7-0fe65bcaa13a"
        Me.ribHomeResetToolbars.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:LargeImageWithText"
        Me.ribHomeResetToolbars.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeResetToolbars.LargeImages.Images"), System.Drawing.Image))})
        Me.ribHomeResetToolbars.Name = "ribHomeResetToolbars"
        Me.ToolTip1.SetToolTip(Me.ribHomeResetToolbars, resources.GetString("ribHomeResetToolbars.ToolTip"))
        '
        'RibbonGroup1
        '
        resources.ApplyResources(Me.RibbonGroup1, "RibbonGroup1")
        Me.RibbonGroup1.Controls.Add(Me.ribMCRegenerate)
        Me.RibbonGroup1.DialogLauncherButtonVisible = False
        Me.RibbonGroup1.Name = "RibbonGroup1"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup1, resources.GetString("RibbonGroup1.ToolTip"))
        '
        'ribMCRegenerate
        '
        resources.ApplyResources(Me.ribMCRegenerate, "ribMCRegenerate")
        Me.ribMCRegenerate.Id = "0bd3fa2a-0de8-49e1-a3c0-219a66646a68"
        Me.ribMCRegenerate.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribMCRegenerate.LargeImages.Images"), System.Drawing.Image))})
        Me.ribMCRegenerate.Name = "ribMCRegenerate"
        Me.ToolTip1.SetToolTip(Me.ribMCRegenerate, resources.GetString("ribMCRegenerate.ToolTip"))
        '
        'GallerySelectPage
        '
        resources.ApplyResources(Me.GallerySelectPage, "GallerySelectPage")
        Me.GallerySelectPage.CommandName = "PageList"
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GallerySelectPage, Elegant.Ui.GalleryItemHeightMeasurementMode.DrawingItem)
        Me.GallerySelectPage.Id = "fb70d477-55c0-415c-a8a5-898dde845e5f"
        Me.GallerySelectPage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GallerySelectPage.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupGalleryInformativenessLevel:DropDownLargeImageWithText"
        Me.GallerySelectPage.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.Text
        Me.GallerySelectPage.ItemHeight = 300
        Me.GallerySelectPage.ItemWidth = 300
        Me.GallerySelectPage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GallerySelectPage.LargeImages.Images"), System.Drawing.Image))})
        Me.GallerySelectPage.MaximumItemsInRowCount = 3
        Me.GallerySelectPage.Name = "GallerySelectPage"
        Me.GallerySelectPage.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GallerySelectPage.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.ToolSizeBottom
        Me.GallerySelectPage.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GallerySelectPage.PopupMaximumItemsInRowCount = 3
        Me.GallerySelectPage.PopupMinimumItemsInRowCount = 3
        Me.GallerySelectPage.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GallerySelectPage.SmallImages.Images"), System.Drawing.Image))})
        Me.GallerySelectPage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.GallerySelectPage, resources.GetString("GallerySelectPage.ToolTip"))
        '
        'ribHomeUndo
        '
        resources.ApplyResources(Me.ribHomeUndo, "ribHomeUndo")
        Me.ribHomeUndo.CommandName = "Undo"
        Me.ribHomeUndo.Id = "599c04cc-51e8-409a-aa03-ce2c88ed56fa"
        Me.ribHomeUndo.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomeUndo.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeUndo.LargeImages.Images"), System.Drawing.Image))})
        Me.ribHomeUndo.Name = "ribHomeUndo"
        Me.ribHomeUndo.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeUndo.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribHomeUndo, resources.GetString("ribHomeUndo.ToolTip"))
        '
        'accueilTab
        '
        resources.ApplyResources(Me.accueilTab, "accueilTab")
        Me.accueilTab.Controls.Add(Me.RibbonGroup3)
        Me.accueilTab.Controls.Add(Me.fontRbnGroup)
        Me.accueilTab.Controls.Add(Me.RibbonGroup23)
        Me.accueilTab.Controls.Add(Me.ribBulletGroup)
        Me.accueilTab.Controls.Add(Me.RibbonGroup33)
        Me.accueilTab.Controls.Add(Me.RibbonGroupDimensionsAuto)
        Me.accueilTab.Controls.Add(Me.RibbonGroupDimensions)
        Me.accueilTab.Controls.Add(Me.RibbonGroupParentAlignment)
        Me.accueilTab.Controls.Add(Me.RibbonGroupContentAlignment)
        Me.accueilTab.Controls.Add(Me.RibbonGroupRelativeAlignment)
        Me.accueilTab.Controls.Add(Me.RibbonGroupDocking)
        Me.accueilTab.Controls.Add(Me.RibbonGroupMargin)
        Me.accueilTab.Controls.Add(Me.RibbonGroupPadding)
        Me.accueilTab.Controls.Add(Me.RibbonGroup32)
        Me.accueilTab.KeyTip = Nothing
        Me.accueilTab.Name = "accueilTab"
        Me.ToolTip1.SetToolTip(Me.accueilTab, resources.GetString("accueilTab.ToolTip"))
        '
        'RibbonGroup3
        '
        resources.ApplyResources(Me.RibbonGroup3, "RibbonGroup3")
        Me.RibbonGroup3.Controls.Add(Me.ribHomeCut)
        Me.RibbonGroup3.Controls.Add(Me.ribHomeCopy)
        Me.RibbonGroup3.Controls.Add(Me.ribHomePaste)
        Me.RibbonGroup3.Controls.Add(Me.Separator7)
        Me.RibbonGroup3.Controls.Add(Me.ribHomeUndo)
        Me.RibbonGroup3.Controls.Add(Me.ribHomeDelete)
        Me.RibbonGroup3.Controls.Add(Me.ribHomeSelectAll)
        Me.RibbonGroup3.DialogLauncherButtonEnabled = False
        Me.RibbonGroup3.DialogLauncherButtonVisible = False
        Me.RibbonGroup3.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroup3.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroup3.Name = "RibbonGroup3"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup3, resources.GetString("RibbonGroup3.ToolTip"))
        '
        'ribHomeCut
        '
        resources.ApplyResources(Me.ribHomeCut, "ribHomeCut")
        Me.ribHomeCut.Id = "1f38d4d3-702b-401e-aef4-0432cff6936b"
        Me.ribHomeCut.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomeCut.Name = "ribHomeCut"
        Me.ribHomeCut.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeCut.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribHomeCut, resources.GetString("ribHomeCut.ToolTip"))
        '
        'ribHomeCopy
        '
        resources.ApplyResources(Me.ribHomeCopy, "ribHomeCopy")
        Me.ribHomeCopy.Id = "194c131d-4e81-46bb-a85b-a2ec68856711"
        Me.ribHomeCopy.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomeCopy.Name = "ribHomeCopy"
        Me.ribHomeCopy.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeCopy.SmallImages.Images"), System.Drawing.Image))})
        Me.ribHomeCopy.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.ribHomeCopy, resources.GetString("ribHomeCopy.ToolTip"))
        '
        'ribHomePaste
        '
        resources.ApplyResources(Me.ribHomePaste, "ribHomePaste")
        Me.ribHomePaste.Id = "fc4ccda3-72e7-4f07-a8e6-707856d62321"
        Me.ribHomePaste.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomePaste.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomePaste.Name = "ribHomePaste"
        Me.ribHomePaste.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomePaste.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribHomePaste, resources.GetString("ribHomePaste.ToolTip"))
        '
        'Separator7
        '
        resources.ApplyResources(Me.Separator7, "Separator7")
        Me.Separator7.Id = "c8a2e164-3ca7-4746-b926-365a6f073706"
        Me.Separator7.Name = "Separator7"
        Me.ToolTip1.SetToolTip(Me.Separator7, resources.GetString("Separator7.ToolTip"))
        '
        'ribHomeDelete
        '
        resources.ApplyResources(Me.ribHomeDelete, "ribHomeDelete")
        Me.ribHomeDelete.Id = "ae1d316b-24e7-4c31-916a-04beb015066d"
        Me.ribHomeDelete.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomeDelete.Name = "ribHomeDelete"
        Me.ribHomeDelete.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeDelete.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribHomeDelete, resources.GetString("ribHomeDelete.ToolTip"))
        '
        'ribHomeSelectAll
        '
        resources.ApplyResources(Me.ribHomeSelectAll, "ribHomeSelectAll")
        Me.ribHomeSelectAll.Id = "ffb8cddc-5e7a-4395-986a-c5598f209198"
        Me.ribHomeSelectAll.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomeSelectAll.Name = "ribHomeSelectAll"
        Me.ribHomeSelectAll.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeSelectAll.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribHomeSelectAll, resources.GetString("ribHomeSelectAll.ToolTip"))
        '
        'fontRbnGroup
        '
        resources.ApplyResources(Me.fontRbnGroup, "fontRbnGroup")
        Me.fontRbnGroup.Controls.Add(Me.ribTextFontCombo)
        Me.fontRbnGroup.Controls.Add(Me.ribTextFontSizeCombo)
        Me.fontRbnGroup.Controls.Add(Me.ribTextColorCombo)
        Me.fontRbnGroup.Controls.Add(Me.ribTextBold)
        Me.fontRbnGroup.Controls.Add(Me.ribTextItalic)
        Me.fontRbnGroup.Controls.Add(Me.ribTextUnderline)
        Me.fontRbnGroup.DialogLauncherButtonVisible = False
        Me.fontRbnGroup.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.fontRbnGroup.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.fontRbnGroup.Name = "fontRbnGroup"
        Me.ToolTip1.SetToolTip(Me.fontRbnGroup, resources.GetString("fontRbnGroup.ToolTip"))
        '
        'ribTextFontCombo
        '
        resources.ApplyResources(Me.ribTextFontCombo, "ribTextFontCombo")
        Me.ribTextFontCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ribTextFontCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ribTextFontCombo.FormattingEnabled = False
        Me.ribTextFontCombo.Id = "7190dfe7-cc41-4628-80a8-134bd988750f"
        Me.ribTextFontCombo.Name = "ribTextFontCombo"
        Me.ToolTip1.SetToolTip(Me.ribTextFontCombo, resources.GetString("ribTextFontCombo.ToolTip"))
        '
        'ribTextColorCombo
        '
        resources.ApplyResources(Me.ribTextColorCombo, "ribTextColorCombo")
        Me.ribTextColorCombo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ribTextColorCombo.Editable = False
        Me.ribTextColorCombo.FormattingEnabled = False
        Me.ribTextColorCombo.Id = "33473643-9329-404a-82fa-c375c1f42159"
        Me.ribTextColorCombo.ItemHeight = 15
        Me.ribTextColorCombo.Name = "ribTextColorCombo"
        Me.ToolTip1.SetToolTip(Me.ribTextColorCombo, resources.GetString("ribTextColorCombo.ToolTip"))
        '
        'ribTextBold
        '
        resources.ApplyResources(Me.ribTextBold, "ribTextBold")
        Me.ribTextBold.Id = "22971844-861a-4466-b12c-b6d6da3ec88e"
        Me.ribTextBold.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribTextBold.Name = "ribTextBold"
        Me.ribTextBold.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextBold.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextBold, resources.GetString("ribTextBold.ToolTip"))
        '
        'ribTextItalic
        '
        resources.ApplyResources(Me.ribTextItalic, "ribTextItalic")
        Me.ribTextItalic.Id = "027d8e96-f1b9-4159-8987-e5a468620e67"
        Me.ribTextItalic.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribTextItalic.Name = "ribTextItalic"
        Me.ribTextItalic.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextItalic.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextItalic, resources.GetString("ribTextItalic.ToolTip"))
        '
        'ribTextUnderline
        '
        resources.ApplyResources(Me.ribTextUnderline, "ribTextUnderline")
        Me.ribTextUnderline.Id = "3f3e1d30-c21d-4ffb-af0b-b1b506891452"
        Me.ribTextUnderline.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribTextUnderline.Name = "ribTextUnderline"
        Me.ribTextUnderline.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextUnderline.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextUnderline, resources.GetString("ribTextUnderline.ToolTip"))
        '
        'RibbonGroup23
        '
        resources.ApplyResources(Me.RibbonGroup23, "RibbonGroup23")
        Me.RibbonGroup23.Controls.Add(Me.ribTextAlignLeft)
        Me.RibbonGroup23.Controls.Add(Me.ribTextAlignCenter)
        Me.RibbonGroup23.Controls.Add(Me.ribTextAlignRight)
        Me.RibbonGroup23.Controls.Add(Me.ribTextAlignJustify)
        Me.RibbonGroup23.DialogLauncherButtonVisible = False
        Me.RibbonGroup23.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroup23.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroup23.Name = "RibbonGroup23"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup23, resources.GetString("RibbonGroup23.ToolTip"))
        '
        'ribTextAlignLeft
        '
        resources.ApplyResources(Me.ribTextAlignLeft, "ribTextAlignLeft")
        Me.ribTextAlignLeft.Id = "3287dcde-c4f2-4d2d-a311-a50b468726cd"
        Me.ribTextAlignLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup23.SetLayoutGroupName(Me.ribTextAlignLeft, "textaligngrp")
        Me.ribTextAlignLeft.Name = "ribTextAlignLeft"
        Me.ribTextAlignLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextAlignLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextAlignLeft, resources.GetString("ribTextAlignLeft.ToolTip"))
        '
        'ribTextAlignCenter
        '
        resources.ApplyResources(Me.ribTextAlignCenter, "ribTextAlignCenter")
        Me.ribTextAlignCenter.Id = "4f3beac7-0e81-4466-81ad-a2a099fe6cbb"
        Me.ribTextAlignCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup23.SetLayoutGroupName(Me.ribTextAlignCenter, "textaligngrp")
        Me.ribTextAlignCenter.Name = "ribTextAlignCenter"
        Me.ribTextAlignCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextAlignCenter.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextAlignCenter, resources.GetString("ribTextAlignCenter.ToolTip"))
        '
        'ribTextAlignRight
        '
        resources.ApplyResources(Me.ribTextAlignRight, "ribTextAlignRight")
        Me.ribTextAlignRight.Id = "d7d3f35e-3b1c-4d4c-a26a-8187e478b6f5"
        Me.ribTextAlignRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup23.SetLayoutGroupName(Me.ribTextAlignRight, "textaligngrp")
        Me.ribTextAlignRight.Name = "ribTextAlignRight"
        Me.ribTextAlignRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextAlignRight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextAlignRight, resources.GetString("ribTextAlignRight.ToolTip"))
        '
        'ribTextAlignJustify
        '
        resources.ApplyResources(Me.ribTextAlignJustify, "ribTextAlignJustify")
        Me.ribTextAlignJustify.Id = "000bc261-22f7-4b86-8ae5-b10632d67234"
        Me.ribTextAlignJustify.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup23.SetLayoutGroupName(Me.ribTextAlignJustify, "textaligngrp")
        Me.ribTextAlignJustify.Name = "ribTextAlignJustify"
        Me.ribTextAlignJustify.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextAlignJustify.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextAlignJustify, resources.GetString("ribTextAlignJustify.ToolTip"))
        '
        'ribBulletGroup
        '
        resources.ApplyResources(Me.ribBulletGroup, "ribBulletGroup")
        Me.ribBulletGroup.Controls.Add(Me.ribTextBullet)
        Me.ribBulletGroup.Controls.Add(Me.ribTextNumbered)
        Me.ribBulletGroup.DialogLauncherButtonVisible = False
        Me.ribBulletGroup.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.ribBulletGroup.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.ribBulletGroup.Name = "ribBulletGroup"
        Me.ToolTip1.SetToolTip(Me.ribBulletGroup, resources.GetString("ribBulletGroup.ToolTip"))
        '
        'ribTextBullet
        '
        resources.ApplyResources(Me.ribTextBullet, "ribTextBullet")
        Me.ribTextBullet.Id = "9a3460c2-b0eb-4376-a227-fa4d4ef2029f"
        Me.ribTextBullet.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribTextBullet.Name = "ribTextBullet"
        Me.ribTextBullet.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextBullet.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextBullet, resources.GetString("ribTextBullet.ToolTip"))
        '
        'ribTextNumbered
        '
        resources.ApplyResources(Me.ribTextNumbered, "ribTextNumbered")
        Me.ribTextNumbered.Id = "4660db29-0a5b-4444-9dff-701368e24108"
        Me.ribTextNumbered.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribTextNumbered.Name = "ribTextNumbered"
        Me.ribTextNumbered.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextNumbered.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextNumbered, resources.GetString("ribTextNumbered.ToolTip"))
        '
        'RibbonGroup33
        '
        resources.ApplyResources(Me.RibbonGroup33, "RibbonGroup33")
        Me.RibbonGroup33.Controls.Add(Me.ribTextIndentLeft)
        Me.RibbonGroup33.Controls.Add(Me.ribTextIndentRight)
        Me.RibbonGroup33.DialogLauncherButtonVisible = False
        Me.RibbonGroup33.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroup33.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroup33.Name = "RibbonGroup33"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup33, resources.GetString("RibbonGroup33.ToolTip"))
        '
        'ribTextIndentLeft
        '
        resources.ApplyResources(Me.ribTextIndentLeft, "ribTextIndentLeft")
        Me.ribTextIndentLeft.Id = "6f14475f-28e0-497e-bf27-6206ff2373a4"
        Me.ribTextIndentLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribTextIndentLeft.Name = "ribTextIndentLeft"
        Me.ribTextIndentLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextIndentLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextIndentLeft, resources.GetString("ribTextIndentLeft.ToolTip"))
        '
        'ribTextIndentRight
        '
        resources.ApplyResources(Me.ribTextIndentRight, "ribTextIndentRight")
        Me.ribTextIndentRight.Id = "c39b3456-0269-4179-b902-99eeaff522db"
        Me.ribTextIndentRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribTextIndentRight.Name = "ribTextIndentRight"
        Me.ribTextIndentRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextIndentRight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribTextIndentRight, resources.GetString("ribTextIndentRight.ToolTip"))
        '
        'RibbonGroupDimensionsAuto
        '
        resources.ApplyResources(Me.RibbonGroupDimensionsAuto, "RibbonGroupDimensionsAuto")
        Me.RibbonGroupDimensionsAuto.Controls.Add(Me.ribDimensionsFullWidth)
        Me.RibbonGroupDimensionsAuto.Controls.Add(Me.ribDimensionsAutoHeight)
        Me.RibbonGroupDimensionsAuto.DialogLauncherButtonVisible = False
        Me.RibbonGroupDimensionsAuto.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupDimensionsAuto.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupDimensionsAuto.Name = "RibbonGroupDimensionsAuto"
        Me.ToolTip1.SetToolTip(Me.RibbonGroupDimensionsAuto, resources.GetString("RibbonGroupDimensionsAuto.ToolTip"))
        '
        'ribDimensionsFullWidth
        '
        resources.ApplyResources(Me.ribDimensionsFullWidth, "ribDimensionsFullWidth")
        Me.ribDimensionsFullWidth.Id = "dfb6eb0a-d8c3-474d-8bef-9206a07365ce"
        Me.ribDimensionsFullWidth.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribDimensionsFullWidth.Name = "ribDimensionsFullWidth"
        Me.ribDimensionsFullWidth.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribDimensionsFullWidth.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribDimensionsFullWidth, resources.GetString("ribDimensionsFullWidth.ToolTip"))
        '
        'ribDimensionsAutoHeight
        '
        resources.ApplyResources(Me.ribDimensionsAutoHeight, "ribDimensionsAutoHeight")
        Me.ribDimensionsAutoHeight.Id = "effee4c5-17f0-491b-bebc-e90c5dda5dd6"
        Me.ribDimensionsAutoHeight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribDimensionsAutoHeight.Name = "ribDimensionsAutoHeight"
        Me.ribDimensionsAutoHeight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribDimensionsAutoHeight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribDimensionsAutoHeight, resources.GetString("ribDimensionsAutoHeight.ToolTip"))
        '
        'RibbonGroupDimensions
        '
        resources.ApplyResources(Me.RibbonGroupDimensions, "RibbonGroupDimensions")
        Me.RibbonGroupDimensions.Controls.Add(Me.Panel7)
        Me.RibbonGroupDimensions.DialogLauncherButtonVisible = False
        Me.RibbonGroupDimensions.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupDimensions.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupDimensions.Name = "RibbonGroupDimensions"
        Me.ToolTip1.SetToolTip(Me.RibbonGroupDimensions, resources.GetString("RibbonGroupDimensions.ToolTip"))
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Controls.Add(Me.Label17)
        Me.Panel7.Controls.Add(Me.ribHeight)
        Me.Panel7.Controls.Add(Me.ribWidth)
        Me.Panel7.Name = "Panel7"
        Me.ToolTip1.SetToolTip(Me.Panel7, resources.GetString("Panel7.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.Label13.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        Me.Label17.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'ribHeight
        '
        resources.ApplyResources(Me.ribHeight, "ribHeight")
        Me.ribHeight.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribHeight.Id = "db9ab5e0-ddd0-4214-954c-6652c3f4c2b3"
        Me.ribHeight.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.ribHeight.Name = "ribHeight"
        Me.ribHeight.TextEditorWidth = 39
        Me.ToolTip1.SetToolTip(Me.ribHeight, resources.GetString("ribHeight.ToolTip"))
        '
        'ribWidth
        '
        resources.ApplyResources(Me.ribWidth, "ribWidth")
        Me.ribWidth.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribWidth.Id = "bb7494a8-7628-43c1-bae2-c47f0fab2d01"
        Me.ribWidth.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.ribWidth.Name = "ribWidth"
        Me.ribWidth.TextEditorWidth = 39
        Me.ToolTip1.SetToolTip(Me.ribWidth, resources.GetString("ribWidth.ToolTip"))
        '
        'RibbonGroupParentAlignment
        '
        resources.ApplyResources(Me.RibbonGroupParentAlignment, "RibbonGroupParentAlignment")
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentLabel)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentNone)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentCenter)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.Label12)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentLeft)
        Me.RibbonGroupParentAlignment.Controls.Add(Me.ribParentAlignmentRight)
        Me.RibbonGroupParentAlignment.DialogLauncherButtonVisible = False
        Me.RibbonGroupParentAlignment.InformativenessExcludedLevels.Add("Elegant.Ui.RibbonGroupInformativenessLevel:Collapsed")
        Me.RibbonGroupParentAlignment.InformativenessExcludedLevels.Add("Elegant.Ui.RibbonGroupInformativenessLevel:Expanded")
        Me.RibbonGroupParentAlignment.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupParentAlignment.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupParentAlignment.Name = "RibbonGroupParentAlignment"
        Me.ToolTip1.SetToolTip(Me.RibbonGroupParentAlignment, resources.GetString("RibbonGroupParentAlignment.ToolTip"))
        '
        'ribParentAlignmentLabel
        '
        resources.ApplyResources(Me.ribParentAlignmentLabel, "ribParentAlignmentLabel")
        Me.ribParentAlignmentLabel.Name = "ribParentAlignmentLabel"
        Me.ToolTip1.SetToolTip(Me.ribParentAlignmentLabel, resources.GetString("ribParentAlignmentLabel.ToolTip"))
        '
        'ribParentAlignmentNone
        '
        resources.ApplyResources(Me.ribParentAlignmentNone, "ribParentAlignmentNone")
        Me.ribParentAlignmentNone.Id = "4bf88008-7e16-49fd-a1ba-b2867c6bb9dd"
        Me.ribParentAlignmentNone.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupParentAlignment.SetLayoutGroupName(Me.ribParentAlignmentNone, "textaligngrp")
        Me.ribParentAlignmentNone.Name = "ribParentAlignmentNone"
        Me.ribParentAlignmentNone.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribParentAlignmentNone.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribParentAlignmentNone, resources.GetString("ribParentAlignmentNone.ToolTip"))
        '
        'ribParentAlignmentCenter
        '
        resources.ApplyResources(Me.ribParentAlignmentCenter, "ribParentAlignmentCenter")
        Me.ribParentAlignmentCenter.Id = "7fe09d2e-2ebb-4c97-9567-94f79a3db2ea"
        Me.ribParentAlignmentCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupParentAlignment.SetLayoutGroupName(Me.ribParentAlignmentCenter, "textaligngrp")
        Me.ribParentAlignmentCenter.Name = "ribParentAlignmentCenter"
        Me.ribParentAlignmentCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribParentAlignmentCenter.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribParentAlignmentCenter, resources.GetString("ribParentAlignmentCenter.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'ribParentAlignmentLeft
        '
        resources.ApplyResources(Me.ribParentAlignmentLeft, "ribParentAlignmentLeft")
        Me.ribParentAlignmentLeft.Id = "556f320c-ccee-4045-a84d-14dd3cc7dc50"
        Me.ribParentAlignmentLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupParentAlignment.SetLayoutGroupName(Me.ribParentAlignmentLeft, "textaligngrp")
        Me.ribParentAlignmentLeft.Name = "ribParentAlignmentLeft"
        Me.ribParentAlignmentLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribParentAlignmentLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribParentAlignmentLeft, resources.GetString("ribParentAlignmentLeft.ToolTip"))
        '
        'ribParentAlignmentRight
        '
        resources.ApplyResources(Me.ribParentAlignmentRight, "ribParentAlignmentRight")
        Me.ribParentAlignmentRight.Id = "534d9806-f96b-4702-8240-f86e4351d5d4"
        Me.ribParentAlignmentRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupParentAlignment.SetLayoutGroupName(Me.ribParentAlignmentRight, "textaligngrp")
        Me.ribParentAlignmentRight.Name = "ribParentAlignmentRight"
        Me.ribParentAlignmentRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribParentAlignmentRight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribParentAlignmentRight, resources.GetString("ribParentAlignmentRight.ToolTip"))
        '
        'RibbonGroupContentAlignment
        '
        resources.ApplyResources(Me.RibbonGroupContentAlignment, "RibbonGroupContentAlignment")
        Me.RibbonGroupContentAlignment.Controls.Add(Me.ribContentAlignmentNone)
        Me.RibbonGroupContentAlignment.Controls.Add(Me.ribContentAlignmentCenter)
        Me.RibbonGroupContentAlignment.Controls.Add(Me.Label14)
        Me.RibbonGroupContentAlignment.Controls.Add(Me.ribContentAlignmentLeft)
        Me.RibbonGroupContentAlignment.Controls.Add(Me.ribContentAlignmentRight)
        Me.RibbonGroupContentAlignment.DialogLauncherButtonVisible = False
        Me.RibbonGroupContentAlignment.InformativenessExcludedLevels.Add("Elegant.Ui.RibbonGroupInformativenessLevel:Collapsed")
        Me.RibbonGroupContentAlignment.InformativenessExcludedLevels.Add("Elegant.Ui.RibbonGroupInformativenessLevel:Expanded")
        Me.RibbonGroupContentAlignment.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupContentAlignment.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupContentAlignment.Name = "RibbonGroupContentAlignment"
        Me.ToolTip1.SetToolTip(Me.RibbonGroupContentAlignment, resources.GetString("RibbonGroupContentAlignment.ToolTip"))
        '
        'ribContentAlignmentNone
        '
        resources.ApplyResources(Me.ribContentAlignmentNone, "ribContentAlignmentNone")
        Me.ribContentAlignmentNone.Id = "a0129698-64f5-4b39-baf8-b3f1ed099f3b"
        Me.ribContentAlignmentNone.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupContentAlignment.SetLayoutGroupName(Me.ribContentAlignmentNone, "textaligngrp")
        Me.ribContentAlignmentNone.Name = "ribContentAlignmentNone"
        Me.ribContentAlignmentNone.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribContentAlignmentNone.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribContentAlignmentNone, resources.GetString("ribContentAlignmentNone.ToolTip"))
        '
        'ribContentAlignmentCenter
        '
        resources.ApplyResources(Me.ribContentAlignmentCenter, "ribContentAlignmentCenter")
        Me.ribContentAlignmentCenter.Id = "b73bceaf-e049-44b8-8eb0-4e643fec4cf6"
        Me.ribContentAlignmentCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupContentAlignment.SetLayoutGroupName(Me.ribContentAlignmentCenter, "textaligngrp")
        Me.ribContentAlignmentCenter.Name = "ribContentAlignmentCenter"
        Me.ribContentAlignmentCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribContentAlignmentCenter.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribContentAlignmentCenter, resources.GetString("ribContentAlignmentCenter.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'ribContentAlignmentLeft
        '
        resources.ApplyResources(Me.ribContentAlignmentLeft, "ribContentAlignmentLeft")
        Me.ribContentAlignmentLeft.Id = "435c7e3a-e36c-42ac-9e4a-e9f680cab03b"
        Me.ribContentAlignmentLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupContentAlignment.SetLayoutGroupName(Me.ribContentAlignmentLeft, "textaligngrp")
        Me.ribContentAlignmentLeft.Name = "ribContentAlignmentLeft"
        Me.ribContentAlignmentLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribContentAlignmentLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribContentAlignmentLeft, resources.GetString("ribContentAlignmentLeft.ToolTip"))
        '
        'ribContentAlignmentRight
        '
        resources.ApplyResources(Me.ribContentAlignmentRight, "ribContentAlignmentRight")
        Me.ribContentAlignmentRight.Id = "ef642459-e35f-4b9e-a95e-2f8438555485"
        Me.ribContentAlignmentRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupContentAlignment.SetLayoutGroupName(Me.ribContentAlignmentRight, "textaligngrp")
        Me.ribContentAlignmentRight.Name = "ribContentAlignmentRight"
        Me.ribContentAlignmentRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribContentAlignmentRight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribContentAlignmentRight, resources.GetString("ribContentAlignmentRight.ToolTip"))
        '
        'RibbonGroupRelativeAlignment
        '
        resources.ApplyResources(Me.RibbonGroupRelativeAlignment, "RibbonGroupRelativeAlignment")
        Me.RibbonGroupRelativeAlignment.Controls.Add(Me.Panel8)
        Me.RibbonGroupRelativeAlignment.Controls.Add(Me.ribRelativeAlignmentLineBreak)
        Me.RibbonGroupRelativeAlignment.DialogLauncherButtonVisible = False
        Me.RibbonGroupRelativeAlignment.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupRelativeAlignment.InformativenessMinimumLevel = "Elegant.Ui.RibbonGroupInformativenessLevel:Expanded"
        Me.RibbonGroupRelativeAlignment.Name = "RibbonGroupRelativeAlignment"
        Me.ToolTip1.SetToolTip(Me.RibbonGroupRelativeAlignment, resources.GetString("RibbonGroupRelativeAlignment.ToolTip"))
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Controls.Add(Me.ribRelativeAlignmentLeft)
        Me.Panel8.Controls.Add(Me.ribRelativeAlignmentCenter)
        Me.Panel8.Controls.Add(Me.ribRelativeAlignmentRight)
        Me.Panel8.Name = "Panel8"
        Me.ToolTip1.SetToolTip(Me.Panel8, resources.GetString("Panel8.ToolTip"))
        '
        'ribRelativeAlignmentLeft
        '
        resources.ApplyResources(Me.ribRelativeAlignmentLeft, "ribRelativeAlignmentLeft")
        Me.ribRelativeAlignmentLeft.Id = "fd7bc86d-aedd-4d9d-897e-92e9062b3d1a"
        Me.ribRelativeAlignmentLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupRelativeAlignment.SetLayoutGroupName(Me.ribRelativeAlignmentLeft, "textaligngrp")
        Me.ribRelativeAlignmentLeft.Name = "ribRelativeAlignmentLeft"
        Me.ribRelativeAlignmentLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribRelativeAlignmentLeft, resources.GetString("ribRelativeAlignmentLeft.ToolTip"))
        '
        'ribRelativeAlignmentCenter
        '
        resources.ApplyResources(Me.ribRelativeAlignmentCenter, "ribRelativeAlignmentCenter")
        Me.ribRelativeAlignmentCenter.Id = "16852d14-46cf-4a30-a810-7a2f2059f3d6"
        Me.ribRelativeAlignmentCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribRelativeAlignmentCenter.Name = "ribRelativeAlignmentCenter"
        Me.ribRelativeAlignmentCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentCenter.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribRelativeAlignmentCenter, resources.GetString("ribRelativeAlignmentCenter.ToolTip"))
        '
        'ribRelativeAlignmentRight
        '
        resources.ApplyResources(Me.ribRelativeAlignmentRight, "ribRelativeAlignmentRight")
        Me.ribRelativeAlignmentRight.Id = "d3d55a6c-bd9c-4009-9318-c3242293935c"
        Me.ribRelativeAlignmentRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupRelativeAlignment.SetLayoutGroupName(Me.ribRelativeAlignmentRight, "textaligngrp")
        Me.ribRelativeAlignmentRight.Name = "ribRelativeAlignmentRight"
        Me.ribRelativeAlignmentRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentRight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribRelativeAlignmentRight, resources.GetString("ribRelativeAlignmentRight.ToolTip"))
        '
        'ribRelativeAlignmentLineBreak
        '
        resources.ApplyResources(Me.ribRelativeAlignmentLineBreak, "ribRelativeAlignmentLineBreak")
        Me.ribRelativeAlignmentLineBreak.Id = "d9bfb899-e15c-4b62-b2c9-7a83e2f9289d"
        Me.ribRelativeAlignmentLineBreak.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroupRelativeAlignment.SetLayoutGroupName(Me.ribRelativeAlignmentLineBreak, "textaligngrp")
        Me.ribRelativeAlignmentLineBreak.Name = "ribRelativeAlignmentLineBreak"
    End Sub
End Class
