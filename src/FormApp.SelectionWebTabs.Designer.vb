Imports LMWebCreatorPageRes10
Imports System.Drawing.Imaging
Imports System.Text
Imports Microsoft.Win32
Imports LMWebCreatorKernelRes10
Imports LMWebCreatorTxtRes10
Imports Elegant.Ui
Imports System.Text.Encoding
Imports LitJSON
Imports LMBrowser
Imports WebKitBrowser
Imports System.Security.AccessControl
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports LMTabCtl
Imports LMWebCreatorMenusRes10
Imports LMWebCreatorDialogsRes10
Imports LMImg
Imports LMControlProperty
Imports LMCbbControl
Imports System.ComponentModel
Imports LMWEBSERVER
Imports LMSnapPhantomJS

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        Me.GalleryFlashs.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryFlashs.LargeImages.Images"), System.Drawing.Image))})
        Me.GalleryFlashs.Name = "GalleryFlashs"
        Me.GalleryFlashs.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryFlashs.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.Bottom
        Me.GalleryFlashs.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryFlashs.PopupMaximumItemsInRowCount = 5
        Me.GalleryFlashs.PopupMinimumItemsInRowCount = 5
        Me.ToolTip1.SetToolTip(Me.GalleryFlashs, resources.GetString("GalleryFlashs.ToolTip"))
        '
        'selectTab
        '
        resources.ApplyResources(Me.selectTab, "selectTab")
        Me.selectTab.Controls.Add(Me.RibbonGroup15)
        Me.selectTab.Controls.Add(Me.RibbonGroup8)
        Me.selectTab.Controls.Add(Me.RibGroupes)
        Me.selectTab.Controls.Add(Me.RibbonGroup7)
        Me.selectTab.KeyTip = Nothing
        Me.selectTab.Name = "selectTab"
        Me.ToolTip1.SetToolTip(Me.selectTab, resources.GetString("selectTab.ToolTip"))
        '
        'RibbonGroup15
        '
        resources.ApplyResources(Me.RibbonGroup15, "RibbonGroup15")
        Me.RibbonGroup15.Controls.Add(Me.ribSelectionCut)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectionCopy)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectDelete)
        Me.RibbonGroup15.Controls.Add(Me.Separator8)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectRefresh)
        Me.RibbonGroup15.Controls.Add(Me.Separator9)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectLink)
        Me.RibbonGroup15.Controls.Add(Me.ribSelectFollowLink)
        Me.RibbonGroup15.DialogLauncherButtonVisible = False
        Me.RibbonGroup15.Name = "RibbonGroup15"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup15, resources.GetString("RibbonGroup15.ToolTip"))
        '
        'ribSelectionCut
        '
        resources.ApplyResources(Me.ribSelectionCut, "ribSelectionCut")
        Me.ribSelectionCut.Id = "fa9d08c6-820e-4b12-a9fb-57ce62eba782"
        Me.ribSelectionCut.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectionCut.Name = "ribSelectionCut"
        Me.ribSelectionCut.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectionCut.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectionCut, resources.GetString("ribSelectionCut.ToolTip"))
        '
        'ribSelectionCopy
        '
        resources.ApplyResources(Me.ribSelectionCopy, "ribSelectionCopy")
        Me.ribSelectionCopy.Id = "7ade21be-9ea9-4eb0-bbec-1bcac15bdd9f"
        Me.ribSelectionCopy.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectionCopy.Name = "ribSelectionCopy"
        Me.ribSelectionCopy.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectionCopy.SmallImages.Images"), System.Drawing.Image))})
        Me.ribSelectionCopy.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.ribSelectionCopy, resources.GetString("ribSelectionCopy.ToolTip"))
        '
        'ribSelectDelete
        '
        resources.ApplyResources(Me.ribSelectDelete, "ribSelectDelete")
        Me.ribSelectDelete.Id = "fd5b1328-6b5d-4946-bdf1-f9b08771338c"
        Me.ribSelectDelete.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectDelete.Name = "ribSelectDelete"
        Me.ribSelectDelete.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectDelete.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectDelete, resources.GetString("ribSelectDelete.ToolTip"))
        '
        'Separator8
        '
        resources.ApplyResources(Me.Separator8, "Separator8")
        Me.Separator8.Id = "d73df008-c33f-4d75-a499-f9c9f5f8f4a9"
        Me.Separator8.Name = "Separator8"
        Me.ToolTip1.SetToolTip(Me.Separator8, resources.GetString("Separator8.ToolTip"))
        '
        'ribSelectRefresh
        '
        resources.ApplyResources(Me.ribSelectRefresh, "ribSelectRefresh")
        Me.ribSelectRefresh.Id = "3fca422b-76b4-451e-8c69-8ec88eff1ce3"
        Me.ribSelectRefresh.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectRefresh.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectRefresh.Name = "ribSelectRefresh"
        Me.ToolTip1.SetToolTip(Me.ribSelectRefresh, resources.GetString("ribSelectRefresh.ToolTip"))
        '
        'Separator9
        '
        resources.ApplyResources(Me.Separator9, "Separator9")
        Me.Separator9.Id = "8e2b1767-2a46-4884-8b2f-cb303178dce3"
        Me.Separator9.Name = "Separator9"
        Me.ToolTip1.SetToolTip(Me.Separator9, resources.GetString("Separator9.ToolTip"))
        '
        'ribSelectLink
        '
        resources.ApplyResources(Me.ribSelectLink, "ribSelectLink")
        Me.ribSelectLink.Id = "a7ffc2b0-d078-4776-9457-52893a4d5769"
        Me.ribSelectLink.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectLink.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectLink.Name = "ribSelectLink"
        Me.ToolTip1.SetToolTip(Me.ribSelectLink, resources.GetString("ribSelectLink.ToolTip"))
        '
        'ribSelectFollowLink
        '
        resources.ApplyResources(Me.ribSelectFollowLink, "ribSelectFollowLink")
        Me.ribSelectFollowLink.Id = "0acda817-2ab0-45e3-a3a0-5aa1d8e4e9f0"
        Me.ribSelectFollowLink.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectFollowLink.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectFollowLink.Name = "ribSelectFollowLink"
        Me.ToolTip1.SetToolTip(Me.ribSelectFollowLink, resources.GetString("ribSelectFollowLink.ToolTip"))
        '
        'RibbonGroup8
        '
        resources.ApplyResources(Me.RibbonGroup8, "RibbonGroup8")
        Me.RibbonGroup8.Controls.Add(Me.ribSelectBringToFront)
        Me.RibbonGroup8.Controls.Add(Me.ribSelectSendToBack)
        Me.RibbonGroup8.DialogLauncherButtonVisible = False
        Me.RibbonGroup8.Name = "RibbonGroup8"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup8, resources.GetString("RibbonGroup8.ToolTip"))
        '
        'ribSelectBringToFront
        '
        resources.ApplyResources(Me.ribSelectBringToFront, "ribSelectBringToFront")
        Me.ribSelectBringToFront.Id = "ec6b2e30-bbfb-4ca1-aac0-76a44d951350"
        Me.ribSelectBringToFront.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectBringToFront.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectBringToFront.Name = "ribSelectBringToFront"
        Me.ToolTip1.SetToolTip(Me.ribSelectBringToFront, resources.GetString("ribSelectBringToFront.ToolTip"))
        '
        'ribSelectSendToBack
        '
        resources.ApplyResources(Me.ribSelectSendToBack, "ribSelectSendToBack")
        Me.ribSelectSendToBack.Id = "4aa6c06a-9d6a-45d2-8a0b-2a921216fe06"
        Me.ribSelectSendToBack.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSendToBack.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectSendToBack.Name = "ribSelectSendToBack"
        Me.ToolTip1.SetToolTip(Me.ribSelectSendToBack, resources.GetString("ribSelectSendToBack.ToolTip"))
        '
        'RibGroupes
        '
        resources.ApplyResources(Me.RibGroupes, "RibGroupes")
        Me.RibGroupes.Controls.Add(Me.ribSelectAddToGroup)
        Me.RibGroupes.Controls.Add(Me.ribSelectRemoveFromGroup)
        Me.RibGroupes.DialogLauncherButtonVisible = False
        Me.RibGroupes.Name = "RibGroupes"
        Me.ToolTip1.SetToolTip(Me.RibGroupes, resources.GetString("RibGroupes.ToolTip"))
        '
        'ribSelectAddToGroup
        '
        resources.ApplyResources(Me.ribSelectAddToGroup, "ribSelectAddToGroup")
        Me.ribSelectAddToGroup.ButtonScreenTip.Text = resources.GetString("ribSelectAddToGroup.ButtonScreenTip.Text")
        Me.ribSelectAddToGroup.DescriptionText = Nothing
        Me.ribSelectAddToGroup.DropDownScreenTip.Text = resources.GetString("ribSelectAddToGroup.DropDownScreenTip.Text")
        Me.ribSelectAddToGroup.Id = "8e5936d7-619f-4d3e-9f0f-0bbd8a654473"
        Me.ribSelectAddToGroup.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAddToGroup.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectAddToGroup.Name = "ribSelectAddToGroup"
        Me.ribSelectAddToGroup.Popup = Me.PopupMenu1
        Me.ToolTip1.SetToolTip(Me.ribSelectAddToGroup, resources.GetString("ribSelectAddToGroup.ToolTip"))
        '
        'PopupMenu1
        '
        Me.PopupMenu1.Items.AddRange(New System.Windows.Forms.Control() {Me.ribSelectAddToNewGroup})
        Me.PopupMenu1.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu1.PlacementMode = Elegant.Ui.PopupPlacementMode.Bottom
        Me.PopupMenu1.Size = New System.Drawing.Size(100, 100)
        '
        'ribSelectAddToNewGroup
        '
        resources.ApplyResources(Me.ribSelectAddToNewGroup, "ribSelectAddToNewGroup")
        Me.ribSelectAddToNewGroup.Id = "0fe6a90d-6556-4a9d-9e38-36389d8a36b1"
        Me.ribSelectAddToNewGroup.Name = "ribSelectAddToNewGroup"
        Me.ToolTip1.SetToolTip(Me.ribSelectAddToNewGroup, resources.GetString("ribSelectAddToNewGroup.ToolTip"))
        '
        'ribSelectRemoveFromGroup
        '
        resources.ApplyResources(Me.ribSelectRemoveFromGroup, "ribSelectRemoveFromGroup")
        Me.ribSelectRemoveFromGroup.Id = "8668783e-f0be-4eb3-b639-19e419b39932"
        Me.ribSelectRemoveFromGroup.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectRemoveFromGroup.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectRemoveFromGroup.Name = "ribSelectRemoveFromGroup"
        Me.ToolTip1.SetToolTip(Me.ribSelectRemoveFromGroup, resources.GetString("ribSelectRemoveFromGroup.ToolTip"))
        '
        'RibbonGroup7
        '
        resources.ApplyResources(Me.RibbonGroup7, "RibbonGroup7")
        Me.RibbonGroup7.Controls.Add(Me.ribSelectionNestingModeActive)
        Me.RibbonGroup7.Controls.Add(Me.ribSelectAddToParent)
        Me.RibbonGroup7.DialogLauncherButtonVisible = False
        Me.RibbonGroup7.Name = "RibbonGroup7"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup7, resources.GetString("RibbonGroup7.ToolTip"))
        '
        'ribSelectionNestingModeActive
        '
        resources.ApplyResources(Me.ribSelectionNestingModeActive, "ribSelectionNestingModeActive")
        Me.ribSelectionNestingModeActive.Id = "98440cb5-e616-4b41-bfea-2634c925ca11"
        Me.ribSelectionNestingModeActive.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectionNestingModeActive.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectionNestingModeActive.Name = "ribSelectionNestingModeActive"
        Me.ribSelectionNestingModeActive.Pressed = True
        Me.ribSelectionNestingModeActive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.ribSelectionNestingModeActive, resources.GetString("ribSelectionNestingModeActive.ToolTip"))
        '
        'ribSelectAddToParent
        '
        resources.ApplyResources(Me.ribSelectAddToParent, "ribSelectAddToParent")
        Me.ribSelectAddToParent.ButtonScreenTip.Text = resources.GetString("ribSelectAddToParent.ButtonScreenTip.Text")
        Me.ribSelectAddToParent.DescriptionText = Nothing
        Me.ribSelectAddToParent.DropDownScreenTip.Text = resources.GetString("ribSelectAddToParent.DropDownScreenTip.Text")
        Me.ribSelectAddToParent.Id = "83a7dd9e-c609-47f1-8e62-28c58a3685f6"
        Me.ribSelectAddToParent.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAddToParent.LargeImages.Images"), System.Drawing.Image))})
        Me.ribSelectAddToParent.Name = "ribSelectAddToParent"
        Me.ribSelectAddToParent.Popup = Me.PopupMenu6
        Me.ToolTip1.SetToolTip(Me.ribSelectAddToParent, resources.GetString("ribSelectAddToParent.ToolTip"))
        '
        'PopupMenu6
        '
        Me.PopupMenu6.Items.AddRange(New System.Windows.Forms.Control() {Me.ribSelectAddToNewPanel})
        Me.PopupMenu6.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu6.PlacementMode = Elegant.Ui.PopupPlacementMode.Bottom
        Me.PopupMenu6.Size = New System.Drawing.Size(100, 100)
        '
        'ribSelectAddToNewPanel
        '
        resources.ApplyResources(Me.ribSelectAddToNewPanel, "ribSelectAddToNewPanel")
        Me.ribSelectAddToNewPanel.Id = "e514d436-5540-4243-af19-56628de7bf21"
        Me.ribSelectAddToNewPanel.Name = "ribSelectAddToNewPanel"
        Me.ToolTip1.SetToolTip(Me.ribSelectAddToNewPanel, resources.GetString("ribSelectAddToNewPanel.ToolTip"))
        '
        'formatTab
        '
        resources.ApplyResources(Me.formatTab, "formatTab")
        Me.formatTab.Controls.Add(Me.RibbonGroup12)
        Me.formatTab.Controls.Add(Me.RibbonGroup14)
        Me.formatTab.Controls.Add(Me.RibbonGroup13)
        Me.formatTab.Controls.Add(Me.RibbonGroup9)
        Me.formatTab.Controls.Add(Me.RibbonGroup11)
        Me.formatTab.KeyTip = Nothing
        Me.formatTab.Name = "formatTab"
        Me.ToolTip1.SetToolTip(Me.formatTab, resources.GetString("formatTab.ToolTip"))
        '
        'RibbonGroup12
        '
        resources.ApplyResources(Me.RibbonGroup12, "RibbonGroup12")
        Me.RibbonGroup12.Controls.Add(Me.ribSelectCenterHorz)
        Me.RibbonGroup12.Controls.Add(Me.ribSelectCenterVert)
        Me.RibbonGroup12.DialogLauncherButtonVisible = False
        Me.RibbonGroup12.Name = "RibbonGroup12"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup12, resources.GetString("RibbonGroup12.ToolTip"))
        '
        'ribSelectCenterHorz
        '
        resources.ApplyResources(Me.ribSelectCenterHorz, "ribSelectCenterHorz")
        Me.ribSelectCenterHorz.Id = "56711199-6d9a-499a-892b-d4c2472d25a6"
        Me.ribSelectCenterHorz.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup12.SetLayoutGroupName(Me.ribSelectCenterHorz, "centerGrp")
        Me.ribSelectCenterHorz.Name = "ribSelectCenterHorz"
        Me.ribSelectCenterHorz.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectCenterHorz.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectCenterHorz, resources.GetString("ribSelectCenterHorz.ToolTip"))
        '
        'ribSelectCenterVert
        '
        resources.ApplyResources(Me.ribSelectCenterVert, "ribSelectCenterVert")
        Me.ribSelectCenterVert.Id = "dfbae956-1b24-4746-837c-8a32d4e2bb3c"
        Me.ribSelectCenterVert.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup12.SetLayoutGroupName(Me.ribSelectCenterVert, "centerGrp")
        Me.ribSelectCenterVert.Name = "ribSelectCenterVert"
        Me.ribSelectCenterVert.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectCenterVert.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectCenterVert, resources.GetString("ribSelectCenterVert.ToolTip"))
        '
        'RibbonGroup14
        '
        resources.ApplyResources(Me.RibbonGroup14, "RibbonGroup14")
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignTop)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignMiddle)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignBottom)
        Me.RibbonGroup14.Controls.Add(Me.Separator2)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignLeft)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignCenter)
        Me.RibbonGroup14.Controls.Add(Me.ribSelectAlignRight)
        Me.RibbonGroup14.DialogLauncherButtonVisible = False
        Me.RibbonGroup14.Name = "RibbonGroup14"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup14, resources.GetString("RibbonGroup14.ToolTip"))
        '
        'ribSelectAlignTop
        '
        resources.ApplyResources(Me.ribSelectAlignTop, "ribSelectAlignTop")
        Me.ribSelectAlignTop.Id = "ff991629-0970-4e8e-8088-7fa601f98722"
        Me.ribSelectAlignTop.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectAlignTop.Name = "ribSelectAlignTop"
        Me.ribSelectAlignTop.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignTop.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectAlignTop, resources.GetString("ribSelectAlignTop.ToolTip"))
        '
        'ribSelectAlignMiddle
        '
        resources.ApplyResources(Me.ribSelectAlignMiddle, "ribSelectAlignMiddle")
        Me.ribSelectAlignMiddle.Id = "0088cbf2-ca78-4b8d-b986-65734c4375fa"
        Me.ribSelectAlignMiddle.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectAlignMiddle.Name = "ribSelectAlignMiddle"
        Me.ribSelectAlignMiddle.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignMiddle.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectAlignMiddle, resources.GetString("ribSelectAlignMiddle.ToolTip"))
        '
        'ribSelectAlignBottom
        '
        resources.ApplyResources(Me.ribSelectAlignBottom, "ribSelectAlignBottom")
        Me.ribSelectAlignBottom.Id = "7bcdfa49-b074-4551-9715-e268010faf5c"
        Me.ribSelectAlignBottom.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectAlignBottom.Name = "ribSelectAlignBottom"
        Me.ribSelectAlignBottom.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignBottom.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectAlignBottom, resources.GetString("ribSelectAlignBottom.ToolTip"))
        '
        'Separator2
        '
        resources.ApplyResources(Me.Separator2, "Separator2")
        Me.Separator2.Id = "3c5eb2f5-0017-4936-bfd1-3e7cc49bb747"
        Me.Separator2.Name = "Separator2"
        Me.ToolTip1.SetToolTip(Me.Separator2, resources.GetString("Separator2.ToolTip"))
        '
        'ribSelectAlignLeft
        '
        resources.ApplyResources(Me.ribSelectAlignLeft, "ribSelectAlignLeft")
        Me.ribSelectAlignLeft.Id = "8cb6e8d1-e7f6-488b-94de-fed9c92ceb5c"
        Me.ribSelectAlignLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectAlignLeft.Name = "ribSelectAlignLeft"
        Me.ribSelectAlignLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectAlignLeft, resources.GetString("ribSelectAlignLeft.ToolTip"))
        '
        'ribSelectAlignCenter
        '
        resources.ApplyResources(Me.ribSelectAlignCenter, "ribSelectAlignCenter")
        Me.ribSelectAlignCenter.Id = "1f4acd56-0d30-40ec-80be-d22a407fef3d"
        Me.ribSelectAlignCenter.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectAlignCenter.Name = "ribSelectAlignCenter"
        Me.ribSelectAlignCenter.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignCenter.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectAlignCenter, resources.GetString("ribSelectAlignCenter.ToolTip"))
        '
        'ribSelectAlignRight
        '
        resources.ApplyResources(Me.ribSelectAlignRight, "ribSelectAlignRight")
        Me.ribSelectAlignRight.Id = "4aa26310-ac2e-4850-a21d-6b8eac914812"
        Me.ribSelectAlignRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectAlignRight.Name = "ribSelectAlignRight"
        Me.ribSelectAlignRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectAlignRight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectAlignRight, resources.GetString("ribSelectAlignRight.ToolTip"))
        '
        'RibbonGroup13
        '
        resources.ApplyResources(Me.RibbonGroup13, "RibbonGroup13")
        Me.RibbonGroup13.Controls.Add(Me.ribSelectSameWidth)
        Me.RibbonGroup13.Controls.Add(Me.ribSelectSameHeight)
        Me.RibbonGroup13.Controls.Add(Me.ribSelectSameSizeBoth)
        Me.RibbonGroup13.DialogLauncherButtonVisible = False
        Me.RibbonGroup13.Name = "RibbonGroup13"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup13, resources.GetString("RibbonGroup13.ToolTip"))
        '
        'ribSelectSameWidth
        '
        resources.ApplyResources(Me.ribSelectSameWidth, "ribSelectSameWidth")
        Me.ribSelectSameWidth.Id = "6bf6087c-84fc-4cce-96ab-d7ec7a392211"
        Me.ribSelectSameWidth.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup13.SetLayoutGroupName(Me.ribSelectSameWidth, "sizeGrp")
        Me.ribSelectSameWidth.Name = "ribSelectSameWidth"
        Me.ribSelectSameWidth.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSameWidth.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectSameWidth, resources.GetString("ribSelectSameWidth.ToolTip"))
        '
        'ribSelectSameHeight
        '
        resources.ApplyResources(Me.ribSelectSameHeight, "ribSelectSameHeight")
        Me.ribSelectSameHeight.Id = "e3eeb5dd-60cf-4835-9f85-f83017a0a5a6"
        Me.ribSelectSameHeight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup13.SetLayoutGroupName(Me.ribSelectSameHeight, "sizeGrp")
        Me.ribSelectSameHeight.Name = "ribSelectSameHeight"
        Me.ribSelectSameHeight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSameHeight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectSameHeight, resources.GetString("ribSelectSameHeight.ToolTip"))
        '
        'ribSelectSameSizeBoth
        '
        resources.ApplyResources(Me.ribSelectSameSizeBoth, "ribSelectSameSizeBoth")
        Me.ribSelectSameSizeBoth.Id = "afa9de42-796c-4582-891a-594f0305782e"
        Me.ribSelectSameSizeBoth.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup13.SetLayoutGroupName(Me.ribSelectSameSizeBoth, "sizeGrp")
        Me.ribSelectSameSizeBoth.Name = "ribSelectSameSizeBoth"
        Me.ribSelectSameSizeBoth.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSameSizeBoth.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectSameSizeBoth, resources.GetString("ribSelectSameSizeBoth.ToolTip"))
        '
        'RibbonGroup9
        '
        resources.ApplyResources(Me.RibbonGroup9, "RibbonGroup9")
        Me.RibbonGroup9.Controls.Add(Me.ribSelectEnlargeTop)
        Me.RibbonGroup9.Controls.Add(Me.ribSelectEnlargeBottom)
        Me.RibbonGroup9.Controls.Add(Me.Separator1)
        Me.RibbonGroup9.Controls.Add(Me.ribSelectEnlargeLeft)
        Me.RibbonGroup9.Controls.Add(Me.ribSelectEnlargeRight)
        Me.RibbonGroup9.DialogLauncherButtonVisible = False
        Me.RibbonGroup9.Name = "RibbonGroup9"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup9, resources.GetString("RibbonGroup9.ToolTip"))
        '
        'ribSelectEnlargeTop
        '
        resources.ApplyResources(Me.ribSelectEnlargeTop, "ribSelectEnlargeTop")
        Me.ribSelectEnlargeTop.Id = "3083b2bd-cb6d-4918-85b0-b68d989b5f8e"
        Me.ribSelectEnlargeTop.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectEnlargeTop.Name = "ribSelectEnlargeTop"
        Me.ribSelectEnlargeTop.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectEnlargeTop.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectEnlargeTop, resources.GetString("ribSelectEnlargeTop.ToolTip"))
        '
        'ribSelectEnlargeBottom
        '
        resources.ApplyResources(Me.ribSelectEnlargeBottom, "ribSelectEnlargeBottom")
        Me.ribSelectEnlargeBottom.Id = "8490f98d-9417-4820-baaf-f80c19dd2df4"
        Me.ribSelectEnlargeBottom.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectEnlargeBottom.Name = "ribSelectEnlargeBottom"
        Me.ribSelectEnlargeBottom.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectEnlargeBottom.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectEnlargeBottom, resources.GetString("ribSelectEnlargeBottom.ToolTip"))
        '
        'Separator1
        '
        resources.ApplyResources(Me.Separator1, "Separator1")
        Me.Separator1.Id = "c9b564de-6f5f-4970-854a-4ad90f038f69"
        Me.Separator1.Name = "Separator1"
        Me.ToolTip1.SetToolTip(Me.Separator1, resources.GetString("Separator1.ToolTip"))
        '
        'ribSelectEnlargeLeft
        '
        resources.ApplyResources(Me.ribSelectEnlargeLeft, "ribSelectEnlargeLeft")
        Me.ribSelectEnlargeLeft.Id = "d6612d66-f037-4ec5-a7f5-fa5bff5f4101"
        Me.ribSelectEnlargeLeft.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectEnlargeLeft.Name = "ribSelectEnlargeLeft"
        Me.ribSelectEnlargeLeft.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectEnlargeLeft.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectEnlargeLeft, resources.GetString("ribSelectEnlargeLeft.ToolTip"))
        '
        'ribSelectEnlargeRight
        '
        resources.ApplyResources(Me.ribSelectEnlargeRight, "ribSelectEnlargeRight")
        Me.ribSelectEnlargeRight.Id = "0a9c2db4-c180-446b-94a0-0709ed092ed1"
        Me.ribSelectEnlargeRight.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribSelectEnlargeRight.Name = "ribSelectEnlargeRight"
        Me.ribSelectEnlargeRight.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectEnlargeRight.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectEnlargeRight, resources.GetString("ribSelectEnlargeRight.ToolTip"))
        '
        'RibbonGroup11
        '
        resources.ApplyResources(Me.RibbonGroup11, "RibbonGroup11")
        Me.RibbonGroup11.Controls.Add(Me.ribSelectSpaceHorz)
        Me.RibbonGroup11.Controls.Add(Me.ribSelectSpaceVert)
        Me.RibbonGroup11.DialogLauncherButtonVisible = False
        Me.RibbonGroup11.Name = "RibbonGroup11"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup11, resources.GetString("RibbonGroup11.ToolTip"))
        '
        'ribSelectSpaceHorz
        '
        resources.ApplyResources(Me.ribSelectSpaceHorz, "ribSelectSpaceHorz")
        Me.ribSelectSpaceHorz.Id = "9a4c68f6-16f7-4b1e-81f3-162b8009d765"
        Me.ribSelectSpaceHorz.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup11.SetLayoutGroupName(Me.ribSelectSpaceHorz, "spaceGrp")
        Me.ribSelectSpaceHorz.Name = "ribSelectSpaceHorz"
        Me.ribSelectSpaceHorz.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSpaceHorz.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectSpaceHorz, resources.GetString("ribSelectSpaceHorz.ToolTip"))
        '
        'ribSelectSpaceVert
        '
        resources.ApplyResources(Me.ribSelectSpaceVert, "ribSelectSpaceVert")
        Me.ribSelectSpaceVert.Id = "f661c534-e098-4954-98a5-609c215151e5"
        Me.ribSelectSpaceVert.InformativenessMaximumLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.RibbonGroup11.SetLayoutGroupName(Me.ribSelectSpaceVert, "spaceGrp")
        Me.ribSelectSpaceVert.Name = "ribSelectSpaceVert"
        Me.ribSelectSpaceVert.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribSelectSpaceVert.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribSelectSpaceVert, resources.GetString("ribSelectSpaceVert.ToolTip"))
        '
        'webTab
        '
        resources.ApplyResources(Me.webTab, "webTab")
        Me.webTab.Controls.Add(Me.browserGrp)
        Me.webTab.Controls.Add(Me.RibbonGroup24)
        Me.webTab.Controls.Add(Me.RibbonGroup4)
        Me.webTab.Controls.Add(Me.RibbonGroup5)
        Me.webTab.Controls.Add(Me.RibbonGroup34)
        Me.webTab.KeyTip = Nothing
        Me.webTab.Name = "webTab"
        Me.ToolTip1.SetToolTip(Me.webTab, resources.GetString("webTab.ToolTip"))
        '
        'browserGrp
        '
        resources.ApplyResources(Me.browserGrp, "browserGrp")
        Me.browserGrp.Controls.Add(Me.ribWebAddBrowser)
        Me.browserGrp.Controls.Add(Me.ribWebEditBrowser)
        Me.browserGrp.Controls.Add(Me.ribWebRemoveBrowser)
        Me.browserGrp.DialogLauncherButtonVisible = False
        Me.browserGrp.Name = "browserGrp"
        Me.ToolTip1.SetToolTip(Me.browserGrp, resources.GetString("browserGrp.ToolTip"))
        '
        'ribWebAddBrowser
        '
        resources.ApplyResources(Me.ribWebAddBrowser, "ribWebAddBrowser")
        Me.ribWebAddBrowser.Id = "e202a01e-af69-47b7-95c8-e3ec70e563c3"
        Me.ribWebAddBrowser.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribWebAddBrowser.Name = "ribWebAddBrowser"
        Me.ribWebAddBrowser.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebAddBrowser.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribWebAddBrowser, resources.GetString("ribWebAddBrowser.ToolTip"))
        '
        'ribWebEditBrowser
        '
        resources.ApplyResources(Me.ribWebEditBrowser, "ribWebEditBrowser")
        Me.ribWebEditBrowser.Id = "0c5da890-8915-4fc8-baa8-a3680faae8b2"
        Me.ribWebEditBrowser.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribWebEditBrowser.Name = "ribWebEditBrowser"
        Me.ribWebEditBrowser.Popup = Me.PopupMenu5
        Me.ribWebEditBrowser.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebEditBrowser.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribWebEditBrowser, resources.GetString("ribWebEditBrowser.ToolTip"))
        '
        'PopupMenu5
        '
        Me.PopupMenu5.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu5.PlacementMode = Elegant.Ui.PopupPlacementMode.Bottom
        Me.PopupMenu5.Size = New System.Drawing.Size(100, 100)
        '
        'ribWebRemoveBrowser
        '
        resources.ApplyResources(Me.ribWebRemoveBrowser, "ribWebRemoveBrowser")
        Me.ribWebRemoveBrowser.Id = "676911a9-0180-4603-8fa5-9c2bb9622f43"
        Me.ribWebRemoveBrowser.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribWebRemoveBrowser.Name = "ribWebRemoveBrowser"
        Me.ribWebRemoveBrowser.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebRemoveBrowser.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribWebRemoveBrowser, resources.GetString("ribWebRemoveBrowser.ToolTip"))
        '
        'RibbonGroup24
        '
        resources.ApplyResources(Me.RibbonGroup24, "RibbonGroup24")
        Me.RibbonGroup24.Controls.Add(Me.ribHomeCustomCode)
        Me.RibbonGroup24.Controls.Add(Me.ribHomePageWeight)
        Me.RibbonGroup24.DialogLauncherButtonEnabled = False
        Me.RibbonGroup24.DialogLauncherButtonVisible = False
        Me.RibbonGroup24.Name = "RibbonGroup24"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup24, resources.GetString("RibbonGroup24.ToolTip"))
        '
        'ribHomeCustomCode
        '
        resources.ApplyResources(Me.ribHomeCustomCode, "ribHomeCustomCode")
        Me.ribHomeCustomCode.Id = "8d4a482a-73c3-46c3-9325-176a62c78cbc"
        Me.ribHomeCustomCode.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeCustomCode.LargeImages.Images"), System.Drawing.Image))})
        Me.ribHomeCustomCode.Name = "ribHomeCustomCode"
        Me.ToolTip1.SetToolTip(Me.ribHomeCustomCode, resources.GetString("ribHomeCustomCode.ToolTip"))
        '
        'ribHomePageWeight
        '
        resources.ApplyResources(Me.ribHomePageWeight, "ribHomePageWeight")
        Me.ribHomePageWeight.Id = "82647bcf-eb46-463a-a9ba-64c783b67c30"
        Me.ribHomePageWeight.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomePageWeight.LargeImages.Images"), System.Drawing.Image))})
        Me.ribHomePageWeight.Name = "ribHomePageWeight"
        Me.ToolTip1.SetToolTip(Me.ribHomePageWeight, resources.GetString("ribHomePageWeight.ToolTip"))
        '
        'RibbonGroup4
        '
        resources.ApplyResources(Me.RibbonGroup4, "RibbonGroup4")
        Me.RibbonGroup4.Controls.Add(Me.ribWebMetatags)
        Me.RibbonGroup4.Controls.Add(Me.ribWebHeaders)
        Me.RibbonGroup4.Controls.Add(Me.ribWebGoogleAnalytics)
        Me.RibbonGroup4.Controls.Add(Me.ribWebSitemap)
        Me.RibbonGroup4.DialogLauncherButtonVisible = False
        Me.RibbonGroup4.Name = "RibbonGroup4"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup4, resources.GetString("RibbonGroup4.ToolTip"))
        '
        'ribWebMetatags
        '
        resources.ApplyResources(Me.ribWebMetatags, "ribWebMetatags")
        Me.ribWebMetatags.Id = "525eca3c-4927-4b32-b8f7-49b5d16bb4d2"
        Me.ribWebMetatags.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebMetatags.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebMetatags.Name = "ribWebMetatags"
        Me.ToolTip1.SetToolTip(Me.ribWebMetatags, resources.GetString("ribWebMetatags.ToolTip"))
        '
        'ribWebHeaders
        '
        resources.ApplyResources(Me.ribWebHeaders, "ribWebHeaders")
        Me.ribWebHeaders.Id = "483f346c-2f36-4830-92b9-c2838261dc4c"
        Me.ribWebHeaders.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebHeaders.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebHeaders.Name = "ribWebHeaders"
        Me.ToolTip1.SetToolTip(Me.ribWebHeaders, resources.GetString("ribWebHeaders.ToolTip"))
        '
        'ribWebGoogleAnalytics
        '
        resources.ApplyResources(Me.ribWebGoogleAnalytics, "ribWebGoogleAnalytics")
        Me.ribWebGoogleAnalytics.Id = "0e332b96-081f-4f18-af56-f306915606ba"
        Me.ribWebGoogleAnalytics.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebGoogleAnalytics.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebGoogleAnalytics.Name = "ribWebGoogleAnalytics"
        Me.ToolTip1.SetToolTip(Me.ribWebGoogleAnalytics, resources.GetString("ribWebGoogleAnalytics.ToolTip"))
        '
        'ribWebSitemap
        '
        resources.ApplyResources(Me.ribWebSitemap, "ribWebSitemap")
        Me.ribWebSitemap.Id = "d1a51536-4301-4714-bb20-ea37d4585c1e"
        Me.ribWebSitemap.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebSitemap.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebSitemap.Name = "ribWebSitemap"
        Me.ToolTip1.SetToolTip(Me.ribWebSitemap, resources.GetString("ribWebSitemap.ToolTip"))
        '
        'RibbonGroup5
        '
        resources.ApplyResources(Me.RibbonGroup5, "RibbonGroup5")
        Me.RibbonGroup5.Controls.Add(Me.ribWebMinify)
        Me.RibbonGroup5.Controls.Add(Me.ribWebOptimize)
        Me.RibbonGroup5.Controls.Add(Me.ribWebRebuild)
        Me.RibbonGroup5.Controls.Add(Me.ribWebUpload)
        Me.RibbonGroup5.Controls.Add(Me.ButDeviceDetection2)
        Me.RibbonGroup5.DialogLauncherButtonVisible = False
        Me.RibbonGroup5.Name = "RibbonGroup5"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup5, resources.GetString("RibbonGroup5.ToolTip"))
        '
        'ribWebMinify
        '
        resources.ApplyResources(Me.ribWebMinify, "ribWebMinify")
        Me.ribWebMinify.Id = "3a959dcf-8262-4bb2-bdac-c3b28354ec5b"
        Me.ribWebMinify.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebMinify.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebMinify.Name = "ribWebMinify"
        Me.ToolTip1.SetToolTip(Me.ribWebMinify, resources.GetString("ribWebMinify.ToolTip"))
        '
        'ribWebOptimize
        '
        resources.ApplyResources(Me.ribWebOptimize, "ribWebOptimize")
        Me.ribWebOptimize.Id = "9f1db6e4-8c4d-4598-9d55-8d6506e88004"
        Me.ribWebOptimize.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebOptimize.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebOptimize.Name = "ribWebOptimize"
        Me.ToolTip1.SetToolTip(Me.ribWebOptimize, resources.GetString("ribWebOptimize.ToolTip"))
        '
        'ribWebRebuild
        '
        resources.ApplyResources(Me.ribWebRebuild, "ribWebRebuild")
        Me.ribWebRebuild.Id = "79ef133c-7dcd-4b00-a047-78fb14ac1457"
        Me.ribWebRebuild.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebRebuild.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebRebuild.Name = "ribWebRebuild"
        Me.ToolTip1.SetToolTip(Me.ribWebRebuild, resources.GetString("ribWebRebuild.ToolTip"))
        '
        'ribWebUpload
        '
        resources.ApplyResources(Me.ribWebUpload, "ribWebUpload")
        Me.ribWebUpload.Id = "9baaca67-e92d-4098-bf73-2490f85657ec"
        Me.ribWebUpload.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebUpload.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebUpload.Name = "ribWebUpload"
        Me.ToolTip1.SetToolTip(Me.ribWebUpload, resources.GetString("ribWebUpload.ToolTip"))
        '
        'ButDeviceDetection2
        '
        resources.ApplyResources(Me.ButDeviceDetection2, "ButDeviceDetection2")
        Me.ButDeviceDetection2.Id = "40ddc709-e70d-46fd-a457-2a1be078861e"
        Me.ButDeviceDetection2.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:LargeImageWithText"
        Me.ButDeviceDetection2.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButDeviceDetection2.LargeImages.Images"), System.Drawing.Image))})
        Me.ButDeviceDetection2.Name = "ButDeviceDetection2"
        Me.ButDeviceDetection2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButDeviceDetection2.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ButDeviceDetection2, resources.GetString("ButDeviceDetection2.ToolTip"))
        '
        'RibbonGroup34
        '
        resources.ApplyResources(Me.RibbonGroup34, "RibbonGroup34")
        Me.RibbonGroup34.Controls.Add(Me.ribWebBrowserList)
        Me.RibbonGroup34.Name = "RibbonGroup34"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup34, resources.GetString("RibbonGroup34.ToolTip"))
        '
        'ribWebBrowserList
        '
        resources.ApplyResources(Me.ribWebBrowserList, "ribWebBrowserList")
        Me.ribWebBrowserList.CommandName = "BrowserList"
        Me.ribWebBrowserList.Id = "a2bb8654-c21f-4972-ac82-109ca4f73787"
        Me.ribWebBrowserList.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebBrowserList.LargeImages.Images"), System.Drawing.Image))})
        Me.ribWebBrowserList.Name = "ribWebBrowserList"
        Me.ribWebBrowserList.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribWebBrowserList.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribWebBrowserList, resources.GetString("ribWebBrowserList.ToolTip"))
        '
        'helpTab
        '
        resources.ApplyResources(Me.helpTab, "helpTab")
        Me.helpTab.Controls.Add(Me.RibbonGroup29)
        Me.helpTab.Controls.Add(Me.RibbonGroup28)
        Me.helpTab.KeyTip = Nothing
        Me.helpTab.Name = "helpTab"
        Me.ToolTip1.SetToolTip(Me.helpTab, resources.GetString("helpTab.ToolTip"))
        '
        'RibbonGroup29
        '
        resources.ApplyResources(Me.RibbonGroup29, "RibbonGroup29")
        Me.RibbonGroup29.Controls.Add(Me.helpRbnBtn)
    End Sub

End Class
