#Region "Imports"

Imports LMWebCreatorPageRes10
Imports LMWebCreatorTxtRes10
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Text
Imports LitJSON
Imports Elegant.Ui
Imports MagicLibrary
Imports C1.Win.C1Command
Imports System.Web
Imports KernelManageObject.FormKernel.ManagePathDef
Imports WebKitBrowser.WebKitBrowser
Imports WebKitBrowser
Imports System.Runtime.InteropServices.ComTypes
Imports System.Runtime.InteropServices
Imports MISE_EN_PAGE_10
Imports DalriTia.FormPageHR09
Imports DalriTia.FormPageHR10
Imports DalriTia.LMComponent
Imports DalriTia.FormBackground
Imports LMSnapPhantomJS
Imports Newtonsoft.Json
#End Region

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "Membres"
#End Region

#Region "Evénement InitializeComponent()"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        '
        'ribRelativeAlignmentLineBreak
        '
        ribRelativeAlignmentLineBreak.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentLineBreak.SmallImages.Images"), System.Drawing.Image))})
        ToolTip1.SetToolTip(Me.ribRelativeAlignmentLineBreak, resources.GetString("ribRelativeAlignmentLineBreak.ToolTip"))
        '
        'RibbonGroupDocking
        '
        resources.ApplyResources(Me.RibbonGroupDocking, "RibbonGroupDocking")
        RibbonGroupDocking.Controls.Add(Me.ribRelativeAlignmentTop)
        RibbonGroupDocking.Controls.Add(Me.ribRelativeAlignmentNone)
        RibbonGroupDocking.Controls.Add(Me.ribRelativeAlignmentBottom)
        Me.RibbonGroupDocking.DialogLauncherButtonVisible = False
        Me.RibbonGroupDocking.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroupDocking.InformativenessMinimumLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroupDocking.Name = "RibbonGroupDocking"
        ToolTip1.SetToolTip(Me.RibbonGroupDocking, resources.GetString("RibbonGroupDocking.ToolTip"))
        '
        'ribRelativeAlignmentTop
        '
        resources.ApplyResources(Me.ribRelativeAlignmentTop, "ribRelativeAlignmentTop")
        Me.ribRelativeAlignmentTop.Id = New System.Guid("652544e1-d903-4ff3-aa00-b03e6354afe7")
        Me.ribRelativeAlignmentTop.InformativenessMaximumLevel = Elegant.Ui.RibbonGroupButtonInformativenessLevel.SmallImageWithText
        Me.RibbonGroupDocking.SetLayoutGroupName(ribRelativeAlignmentTop, "textaligngrp")
        Me.ribRelativeAlignmentTop.Name = "ribRelativeAlignmentTop"
        Me.ribRelativeAlignmentTop.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentTop.SmallImages.Images"), System.Drawing.Image))})
        ToolTip1.SetToolTip(Me.ribRelativeAlignmentTop, resources.GetString("ribRelativeAlignmentTop.ToolTip"))
        '
        'ribRelativeAlignmentNone
        '
        resources.ApplyResources(Me.ribRelativeAlignmentNone, "ribRelativeAlignmentNone")
        Me.ribRelativeAlignmentNone.Id = New System.Guid("052f4b48-25db-46ff-abcd-64721805ad7f")
        Me.ribRelativeAlignmentNone.InformativenessMaximumLevel = Elegant.Ui.RibbonGroupButtonInformativenessLevel.SmallImageWithText
        Me.ribRelativeAlignmentNone.Name = "ribRelativeAlignmentNone"
        Me.ribRelativeAlignmentNone.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentNone.SmallImages.Images"), System.Drawing.Image))})
        ToolTip1.SetToolTip(Me.ribRelativeAlignmentNone, resources.GetString("ribRelativeAlignmentNone.ToolTip"))
        '
        'ribRelativeAlignmentBottom
        '
        resources.ApplyResources(Me.ribRelativeAlignmentBottom, "ribRelativeAlignmentBottom")
        Me.ribRelativeAlignmentBottom.Id = New System.Guid("f0f6e6ed-bf1a-4fd3-b7c1-7013b83a287a")
        Me.ribRelativeAlignmentBottom.InformativenessMaximumLevel = Elegant.Ui.RibbonGroupButtonInformativenessLevel.SmallImageWithText
        Me.ribRelativeAlignmentBottom.Name = "ribRelativeAlignmentBottom"
        Me.ribRelativeAlignmentBottom.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribRelativeAlignmentBottom.SmallImages.Images"), System.Drawing.Image))})
        ToolTip1.SetToolTip(Me.ribRelativeAlignmentBottom, resources.GetString("ribRelativeAlignmentBottom.ToolTip"))
        '
        'RibbonGroupMargin
        '
        resources.ApplyResources(Me.RibbonGroupMargin, "RibbonGroupMargin")
        RibbonGroupMargin.Controls.Add(Me.Panel4)
        Me.RibbonGroupMargin.DialogLauncherButtonVisible = False
        Me.RibbonGroupMargin.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroupMargin.InformativenessMinimumLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroupMargin.Name = "RibbonGroupMargin"
        ToolTip1.SetToolTip(Me.RibbonGroupMargin, resources.GetString("RibbonGroupMargin.ToolTip"))
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.ribMarginLeft)
        Me.Panel4.Controls.Add(Me.ribMarginRight)
        Me.Panel4.Controls.Add(Me.ribMarginBottom)
        Me.Panel4.Controls.Add(Me.ribMarginTop)
        Me.Panel4.Name = "Panel4"
        ToolTip1.SetToolTip(Me.Panel4, resources.GetString("Panel4.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.Label6.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.Label5.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.Label4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.Label3.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'ribMarginLeft
        '
        resources.ApplyResources(Me.ribMarginLeft, "ribMarginLeft")
        Me.ribMarginLeft.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribMarginLeft.Id = New System.Guid("79bae303-5634-435d-9495-ca7098492706")
        Me.ribMarginLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribMarginLeft.Name = "ribMarginLeft"
        Me.ribMarginLeft.TextEditorWidth = 10
        ToolTip1.SetToolTip(Me.ribMarginLeft, resources.GetString("ribMarginLeft.ToolTip"))
        '
        'ribMarginRight
        '
        resources.ApplyResources(Me.ribMarginRight, "ribMarginRight")
        Me.ribMarginRight.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribMarginRight.Id = New System.Guid("d596cde9-87f1-4243-b0de-0599708e80e8")
        Me.ribMarginRight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribMarginRight.Name = "ribMarginRight"
        Me.ribMarginRight.TextEditorWidth = 10
        ToolTip1.SetToolTip(Me.ribMarginRight, resources.GetString("ribMarginRight.ToolTip"))
        '
        'ribMarginBottom
        '
        resources.ApplyResources(Me.ribMarginBottom, "ribMarginBottom")
        Me.ribMarginBottom.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribMarginBottom.Id = New System.Guid("4e2d26d5-17e9-4e54-9221-83f9a2213956")
        Me.ribMarginBottom.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribMarginBottom.Name = "ribMarginBottom"
        Me.ribMarginBottom.TextEditorWidth = 10
        ToolTip1.SetToolTip(Me.ribMarginBottom, resources.GetString("ribMarginBottom.ToolTip"))
        '
        'ribMarginTop
        '
        resources.ApplyResources(Me.ribMarginTop, "ribMarginTop")
        Me.ribMarginTop.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribMarginTop.Id = New System.Guid("2c3b7e81-1080-464f-965f-6332b4b0b2a9")
        Me.ribMarginTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribMarginTop.Name = "ribMarginTop"
        Me.ribMarginTop.TextEditorWidth = 10
        ToolTip1.SetToolTip(Me.ribMarginTop, resources.GetString("ribMarginTop.ToolTip"))
        '
        'RibbonGroupPadding
        '
        resources.ApplyResources(Me.RibbonGroupPadding, "RibbonGroupPadding")
        RibbonGroupPadding.Controls.Add(Me.Panel5)
        Me.RibbonGroupPadding.DialogLauncherButtonVisible = False
        Me.RibbonGroupPadding.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroupPadding.InformativenessMinimumLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroupPadding.Name = "RibbonGroupPadding"
        ToolTip1.SetToolTip(Me.RibbonGroupPadding, resources.GetString("RibbonGroupPadding.ToolTip"))
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.ribPaddingLeft)
        Me.Panel5.Controls.Add(Me.ribPaddingRight)
        Me.Panel5.Controls.Add(Me.ribPaddingBottom)
        Me.Panel5.Controls.Add(Me.ribPaddingTop)
        Me.Panel5.Name = "Panel5"
        ToolTip1.SetToolTip(Me.Panel5, resources.GetString("Panel5.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.Label8.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.Label9.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.Label10.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.Label11.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'ribPaddingLeft
        '
        resources.ApplyResources(Me.ribPaddingLeft, "ribPaddingLeft")
        Me.ribPaddingLeft.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribPaddingLeft.Id = New System.Guid("c4dbe373-b301-478a-81fb-94ea9da4b8e6")
        Me.ribPaddingLeft.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribPaddingLeft.Name = "ribPaddingLeft"
        Me.ribPaddingLeft.TextEditorWidth = 10
        ToolTip1.SetToolTip(Me.ribPaddingLeft, resources.GetString("ribPaddingLeft.ToolTip"))
        '
        'ribPaddingRight
        '
        resources.ApplyResources(Me.ribPaddingRight, "ribPaddingRight")
        Me.ribPaddingRight.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribPaddingRight.Id = New System.Guid("4176e445-439a-4216-895e-1d812b112cc1")
        Me.ribPaddingRight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribPaddingRight.Name = "ribPaddingRight"
        Me.ribPaddingRight.TextEditorWidth = 10
        ToolTip1.SetToolTip(Me.ribPaddingRight, resources.GetString("ribPaddingRight.ToolTip"))
        '
        'ribPaddingBottom
        '
        resources.ApplyResources(Me.ribPaddingBottom, "ribPaddingBottom")
        Me.ribPaddingBottom.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribPaddingBottom.Id = New System.Guid("e4afefcf-b485-4abf-b1fb-2794f75bbae3")
        Me.ribPaddingBottom.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribPaddingBottom.Name = "ribPaddingBottom"
        Me.ribPaddingBottom.TextEditorWidth = 10
        ToolTip1.SetToolTip(Me.ribPaddingBottom, resources.GetString("ribPaddingBottom.ToolTip"))
        '
        'ribPaddingTop
        '
        resources.ApplyResources(Me.ribPaddingTop, "ribPaddingTop")
        Me.ribPaddingTop.BannerTextStyle = System.Drawing.FontStyle.Regular
        Me.ribPaddingTop.Id = New System.Guid("4a7b7c99-45e2-4d21-8dfd-03f9960752b1")
        Me.ribPaddingTop.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ribPaddingTop.Name = "ribPaddingTop"
        Me.ribPaddingTop.TextEditorWidth = 10
        ToolTip1.SetToolTip(Me.ribPaddingTop, resources.GetString("ribPaddingTop.ToolTip"))
        '
        'RibbonGroup32
        '
        resources.ApplyResources(Me.RibbonGroup32, "RibbonGroup32")
        RibbonGroup32.Controls.Add(Me.ribHomeLink)
        RibbonGroup32.Controls.Add(Me.ribTextNextLink)
        RibbonGroup32.Controls.Add(Me.Separator5)
        RibbonGroup32.Controls.Add(Me.ribTextStripEncoding)
        Me.RibbonGroup32.DialogLauncherButtonVisible = False
        Me.RibbonGroup32.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroup32.InformativenessMinimumLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroup32.Name = "RibbonGroup32"
        ToolTip1.SetToolTip(Me.RibbonGroup32, resources.GetString("RibbonGroup32.ToolTip"))
        '
        'ribHomeLink
        '
        resources.ApplyResources(Me.ribHomeLink, "ribHomeLink")
        Me.ribHomeLink.Id = New System.Guid("793cc1d9-b029-4cdb-a2fb-1c15e8f4c1d7")
        Me.ribHomeLink.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeLink.LargeImages.Images"), System.Drawing.Image))})
        Me.ribHomeLink.Name = "ribHomeLink"
        ToolTip1.SetToolTip(Me.ribHomeLink, resources.GetString("ribHomeLink.ToolTip"))
        '
        'ribTextNextLink
        '
        resources.ApplyResources(Me.ribTextNextLink, "ribTextNextLink")
        Me.ribTextNextLink.Id = New System.Guid("206ece71-da7f-4d46-b66c-042700c435dd")
        Me.ribTextNextLink.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextNextLink.LargeImages.Images"), System.Drawing.Image))})
        Me.ribTextNextLink.Name = "ribTextNextLink"
        ToolTip1.SetToolTip(Me.ribTextNextLink, resources.GetString("ribTextNextLink.ToolTip"))
        '
        'Separator5
        '
        resources.ApplyResources(Me.Separator5, "Separator5")
        Me.Separator5.Id = New System.Guid("5901fb98-06b0-42c3-8bb3-0d999e78d257")
        Me.Separator5.Name = "Separator5"
        ToolTip1.SetToolTip(Me.Separator5, resources.GetString("Separator5.ToolTip"))
        '
        'ribTextStripEncoding
        '
        resources.ApplyResources(Me.ribTextStripEncoding, "ribTextStripEncoding")
        Me.ribTextStripEncoding.Id = New System.Guid("2022858e-4596-479e-ab94-00afba60fa68")
        Me.ribTextStripEncoding.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribTextStripEncoding.LargeImages.Images"), System.Drawing.Image))})
        Me.ribTextStripEncoding.Name = "ribTextStripEncoding"
        ToolTip1.SetToolTip(Me.ribTextStripEncoding, resources.GetString("ribTextStripEncoding.ToolTip"))
        '
        'projectTab
        '
        resources.ApplyResources(Me.projectTab, "projectTab")
        projectTab.Controls.Add(Me.ribBrowserAlignGrp)
        projectTab.Controls.Add(Me.RibbonGroup16)
        projectTab.Controls.Add(Me.RibbonGroup18)
        projectTab.Controls.Add(Me.RibbonGroup17)
        projectTab.Controls.Add(Me.RibbonGroup21)
        projectTab.KeyTip = Nothing
        Me.projectTab.Name = "projectTab"
        ToolTip1.SetToolTip(Me.projectTab, resources.GetString("projectTab.ToolTip"))
        '
        'ribBrowserAlignGrp
        '
        resources.ApplyResources(Me.ribBrowserAlignGrp, "ribBrowserAlignGrp")
        ribBrowserAlignGrp.Controls.Add(Me.ribProjectLeft)
        ribBrowserAlignGrp.Controls.Add(Me.ribProjectCenter)
        ribBrowserAlignGrp.Controls.Add(Me.ribProjectRight)
        ribBrowserAlignGrp.DialogLauncherButtonEnabled = False
        ribBrowserAlignGrp.DialogLauncherButtonVisible = False
        ribBrowserAlignGrp.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.ribBrowserAlignGrp.Name = "ribBrowserAlignGrp"
        ToolTip1.SetToolTip(Me.ribBrowserAlignGrp, resources.GetString("ribBrowserAlignGrp.ToolTip"))
        '
        'ribProjectLeft
        '
        resources.ApplyResources(Me.ribProjectLeft, "ribProjectLeft")
        Me.ribProjectLeft.Id = New System.Guid("3c47f864-958b-462a-af20-9cb256701c85")
        Me.ribProjectLeft.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectLeft.LargeImages.Images"), System.Drawing.Image))})
        Me.ribProjectLeft.Name = "ribProjectLeft"
        Me.ribProjectLeft.RadioGroupName = "pagepos"
        ToolTip1.SetToolTip(Me.ribProjectLeft, resources.GetString("ribProjectLeft.ToolTip"))
        '
        'ribProjectCenter
        '
        resources.ApplyResources(Me.ribProjectCenter, "ribProjectCenter")
        Me.ribProjectCenter.Id = New System.Guid("cff42161-d72c-41cf-9d10-68dc6b36509f")
        Me.ribProjectCenter.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectCenter.LargeImages.Images"), System.Drawing.Image))})
        Me.ribProjectCenter.Name = "ribProjectCenter"
        Me.ribProjectCenter.RadioGroupName = "pagepos"
        ToolTip1.SetToolTip(Me.ribProjectCenter, resources.GetString("ribProjectCenter.ToolTip"))
        '
        'ribProjectRight
        '
        resources.ApplyResources(Me.ribProjectRight, "ribProjectRight")
        Me.ribProjectRight.Id = New System.Guid("b08145a6-fce1-4a71-9b74-3f000434fe03")
        Me.ribProjectRight.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectRight.LargeImages.Images"), System.Drawing.Image))})
        Me.ribProjectRight.Name = "ribProjectRight"
        Me.ribProjectRight.RadioGroupName = "pagepos"
        ToolTip1.SetToolTip(Me.ribProjectRight, resources.GetString("ribProjectRight.ToolTip"))
        '
        'RibbonGroup16
        '
        resources.ApplyResources(Me.RibbonGroup16, "RibbonGroup16")
        RibbonGroup16.Controls.Add(Me.ribProjectHomepageLABEL)
        RibbonGroup16.Controls.Add(Me.ribProjectHomepage)
        RibbonGroup16.Controls.Add(Me.Separator10)
        RibbonGroup16.Controls.Add(Me.ribProjectIndexLABEL)
        RibbonGroup16.Controls.Add(Me.ribProjectIndex)
        Me.RibbonGroup16.DialogLauncherButtonEnabled = False
        Me.RibbonGroup16.DialogLauncherButtonVisible = False
        Me.RibbonGroup16.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroup16.Name = "RibbonGroup16"
        ToolTip1.SetToolTip(Me.RibbonGroup16, resources.GetString("RibbonGroup16.ToolTip"))
        '
        'ribProjectHomepageLABEL
        '
        resources.ApplyResources(Me.ribProjectHomepageLABEL, "ribProjectHomepageLABEL")
        Me.ribProjectHomepageLABEL.Name = "ribProjectHomepageLABEL"
        Me.ribProjectHomepageLABEL.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.ribProjectHomepageLABEL, resources.GetString("ribProjectHomepageLABEL.ToolTip"))
        '
        'ribProjectHomepage
        '
        resources.ApplyResources(Me.ribProjectHomepage, "ribProjectHomepage")
        Me.ribProjectHomepage.Editable = False
        Me.ribProjectHomepage.FormattingEnabled = False
        Me.ribProjectHomepage.Id = New System.Guid("e1dffd08-2b07-42a5-9298-35399ec5a139")
        Me.ribProjectHomepage.Name = "ribProjectHomepage"
        ToolTip1.SetToolTip(Me.ribProjectHomepage, resources.GetString("ribProjectHomepage.ToolTip"))
        '
        'Separator10
        '
        resources.ApplyResources(Me.Separator10, "Separator10")
        Me.Separator10.Id = New System.Guid("4aac1490-76f9-400c-8fd7-3c95c445915d")
        Me.Separator10.Name = "Separator10"
        ToolTip1.SetToolTip(Me.Separator10, resources.GetString("Separator10.ToolTip"))
        '
        'ribProjectIndexLABEL
        '
        resources.ApplyResources(Me.ribProjectIndexLABEL, "ribProjectIndexLABEL")
        Me.ribProjectIndexLABEL.Name = "ribProjectIndexLABEL"
        Me.ribProjectIndexLABEL.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        ToolTip1.SetToolTip(Me.ribProjectIndexLABEL, resources.GetString("ribProjectIndexLABEL.ToolTip"))
        '
        'ribProjectIndex
        '
        resources.ApplyResources(Me.ribProjectIndex, "ribProjectIndex")
        Me.ribProjectIndex.Editable = False
        Me.ribProjectIndex.FormattingEnabled = False
        Me.ribProjectIndex.Id = New System.Guid("f3901e9b-fa43-4cf8-9731-17ef5b85763c")
        Me.ribProjectIndex.Name = "ribProjectIndex"
        Me.ribProjectIndex.TextEditorWidth = 130
        ToolTip1.SetToolTip(Me.ribProjectIndex, resources.GetString("ribProjectIndex.ToolTip"))
        '
        'RibbonGroup18
        '
        resources.ApplyResources(Me.RibbonGroup18, "RibbonGroup18")
        RibbonGroup18.Controls.Add(Me.ribProjectFTP)
        Me.RibbonGroup18.DialogLauncherButtonEnabled = False
        Me.RibbonGroup18.DialogLauncherButtonVisible = False
        Me.RibbonGroup18.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroup18.Name = "RibbonGroup18"
        ToolTip1.SetToolTip(Me.RibbonGroup18, resources.GetString("RibbonGroup18.ToolTip"))
        '
        'ribProjectFTP
        '
        resources.ApplyResources(Me.ribProjectFTP, "ribProjectFTP")
        Me.ribProjectFTP.Id = New System.Guid("4e7ee12b-3c0f-4f1c-9ebe-ee2f794d5f04")
        Me.ribProjectFTP.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectFTP.LargeImages.Images"), System.Drawing.Image))})
        Me.ribProjectFTP.Name = "ribProjectFTP"
        ToolTip1.SetToolTip(Me.ribProjectFTP, resources.GetString("ribProjectFTP.ToolTip"))
        '
        'RibbonGroup17
        '
        resources.ApplyResources(Me.RibbonGroup17, "RibbonGroup17")
        RibbonGroup17.Controls.Add(Me.ribProjectAdminEnabled)
        RibbonGroup17.Controls.Add(Me.ribProjectAdminUserLABEL)
        RibbonGroup17.Controls.Add(Me.ribProjectAdminUser)
        RibbonGroup17.Controls.Add(Me.Label7)
        RibbonGroup17.Controls.Add(Me.ribProjectAdminPasswordLABEL)
        RibbonGroup17.Controls.Add(Me.ribProjectAdminPassword)
        Me.RibbonGroup17.DialogLauncherButtonEnabled = False
        Me.RibbonGroup17.DialogLauncherButtonVisible = False
        Me.RibbonGroup17.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroup17.Name = "RibbonGroup17"
        ToolTip1.SetToolTip(Me.RibbonGroup17, resources.GetString("RibbonGroup17.ToolTip"))
        '
        'ribProjectAdminEnabled
        '
        resources.ApplyResources(Me.ribProjectAdminEnabled, "ribProjectAdminEnabled")
        Me.ribProjectAdminEnabled.Id = New System.Guid("099803d4-5755-447b-a61f-f646a65e01df")
        Me.ribProjectAdminEnabled.Name = "ribProjectAdminEnabled"
        ToolTip1.SetToolTip(Me.ribProjectAdminEnabled, resources.GetString("ribProjectAdminEnabled.ToolTip"))
        '
        'ribProjectAdminUserLABEL
        '
        resources.ApplyResources(Me.ribProjectAdminUserLABEL, "ribProjectAdminUserLABEL")
        Me.ribProjectAdminUserLABEL.Name = "ribProjectAdminUserLABEL"
        Me.ribProjectAdminUserLABEL.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Me.ribProjectAdminUserLABEL, resources.GetString("ribProjectAdminUserLABEL.ToolTip"))
        '
        'ribProjectAdminUser
        '
        resources.ApplyResources(Me.ribProjectAdminUser, "ribProjectAdminUser")
        Me.ribProjectAdminUser.Id = New System.Guid("a0e8e07b-2f0d-4fa9-a691-6a8dbf8ee1f0")
        Me.ribProjectAdminUser.Name = "ribProjectAdminUser"
        Me.ribProjectAdminUser.TextEditorWidth = 79
        ToolTip1.SetToolTip(Me.ribProjectAdminUser, resources.GetString("ribProjectAdminUser.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'ribProjectAdminPasswordLABEL
        '
        resources.ApplyResources(Me.ribProjectAdminPasswordLABEL, "ribProjectAdminPasswordLABEL")
        Me.ribProjectAdminPasswordLABEL.Name = "ribProjectAdminPasswordLABEL"
        Me.ribProjectAdminPasswordLABEL.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Me.ribProjectAdminPasswordLABEL, resources.GetString("ribProjectAdminPasswordLABEL.ToolTip"))
        '
        'ribProjectAdminPassword
        '
        resources.ApplyResources(Me.ribProjectAdminPassword, "ribProjectAdminPassword")
        Me.ribProjectAdminPassword.Id = New System.Guid("f0ca6297-8140-4aa7-9f5d-d2220ef8b83d")
        Me.ribProjectAdminPassword.Name = "ribProjectAdminPassword"
        Me.ribProjectAdminPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ribProjectAdminPassword.TextEditorWidth = 79
        ToolTip1.SetToolTip(Me.ribProjectAdminPassword, resources.GetString("ribProjectAdminPassword.ToolTip"))
        '
        'RibbonGroup21
        '
        resources.ApplyResources(Me.RibbonGroup21, "RibbonGroup21")
        RibbonGroup21.Controls.Add(Me.ribProjectBackupCreator)
        Me.RibbonGroup21.DialogLauncherButtonVisible = False
        Me.RibbonGroup21.InformativenessFixedLevel = Elegant.Ui.RibbonGroupInformativenessLevel.Expanded
        Me.RibbonGroup21.Name = "RibbonGroup21"
        ToolTip1.SetToolTip(Me.RibbonGroup21, resources.GetString("RibbonGroup21.ToolTip"))
        '
        'ribProjectBackupCreator
        '
        resources.ApplyResources(Me.ribProjectBackupCreator, "ribProjectBackupCreator")
        Me.ribProjectBackupCreator.Id = New System.Guid("335dd01d-9b71-442b-b9bf-91e622b223f3")
        Me.ribProjectBackupCreator.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribProjectBackupCreator.LargeImages.Images"), System.Drawing.Image))})
        Me.ribProjectBackupCreator.Name = "ribProjectBackupCreator"
        ToolTip1.SetToolTip(Me.ribProjectBackupCreator, resources.GetString("ribProjectBackupCreator.ToolTip"))
        '
        'pageTab
        '
        resources.ApplyResources(Me.pageTab, "pageTab")
        pageTab.Controls.Add(Me.RibbonGroup35)
        pageTab.Controls.Add(Me.RibbonGroup2)
        pageTab.Controls.Add(Me.RibbonGroup31)
        pageTab.KeyTip = Nothing
        Me.pageTab.Name = "pageTab"
        ToolTip1.SetToolTip(Me.pageTab, resources.GetString("pageTab.ToolTip"))
        '
        'RibbonGroup35
        '
        resources.ApplyResources(Me.RibbonGroup35, "RibbonGroup35")
        RibbonGroup35.Controls.Add(Me.ButtonNewPage)
        RibbonGroup35.Controls.Add(Me.GallerySelectPage)
        RibbonGroup35.Controls.Add(Me.ButtonManagePage)
        Me.RibbonGroup35.DialogLauncherButtonVisible = False
        Me.RibbonGroup35.Name = "RibbonGroup35"
        ToolTip1.SetToolTip(Me.RibbonGroup35, resources.GetString("RibbonGroup35.ToolTip"))
        '
        'ButtonNewPage
        '
        resources.ApplyResources(Me.ButtonNewPage, "ButtonNewPage")
        Me.ButtonNewPage.Id = New System.Guid("5c66350a-91dd-461b-aa83-348c0b444063")
        Me.ButtonNewPage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButtonNewPage.LargeImages.Images"), System.Drawing.Image))})
        Me.ButtonNewPage.Name = "ButtonNewPage"
        ToolTip1.SetToolTip(Me.ButtonNewPage, resources.GetString("ButtonNewPage.ToolTip"))
        '
        'ButtonManagePage
        '
        resources.ApplyResources(Me.ButtonManagePage, "ButtonManagePage")
        Me.ButtonManagePage.Id = New System.Guid("51be1d1d-894c-4685-b6e6-ef8c0f0de82e")
        Me.ButtonManagePage.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButtonManagePage.LargeImages.Images"), System.Drawing.Image))})
        Me.ButtonManagePage.Name = "ButtonManagePage"
        ToolTip1.SetToolTip(Me.ButtonManagePage, resources.GetString("ButtonManagePage.ToolTip"))
        '
        'RibbonGroup2
        '
        resources.ApplyResources(Me.RibbonGroup2, "RibbonGroup2")
        RibbonGroup2.Controls.Add(Me.ButPageProperties)
        RibbonGroup2.Controls.Add(Me.ribHomeRefresh)
        RibbonGroup2.Controls.Add(Me.ribHomeReload)
        RibbonGroup2.Controls.Add(Me.Separator11)
        RibbonGroup2.Controls.Add(Me.ButDeviceDetection)
        RibbonGroup2.Controls.Add(Me.ButPassword)
        Me.RibbonGroup2.DialogLauncherButtonVisible = False
        Me.RibbonGroup2.Name = "RibbonGroup2"
        ToolTip1.SetToolTip(Me.RibbonGroup2, resources.GetString("RibbonGroup2.ToolTip"))
        '
        'ButPageProperties
        '
        resources.ApplyResources(Me.ButPageProperties, "ButPageProperties")
        Me.ButPageProperties.Id = New System.Guid("c20007aa-cf75-4c19-a3d2-b1d06a38a9c5")
        Me.ButPageProperties.InformativenessFixedLevel = Elegant.Ui.RibbonGroupButtonInformativenessLevel.LargeImageWithText
        Me.ButPageProperties.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButPageProperties.LargeImages.Images"), System.Drawing.Image))})
        Me.ButPageProperties.Name = "ButPageProperties"
        Me.ButPageProperties.TabStop = False
        ToolTip1.SetToolTip(Me.ButPageProperties, resources.GetString("ButPageProperties.ToolTip"))
        '
        'ribHomeRefresh
        '
        resources.ApplyResources(Me.ribHomeRefresh, "ribHomeRefresh")
        Me.ribHomeRefresh.Id = New System.Guid("c1147cd6-e8fc-42e7-b165-733dd1fcecad")
        Me.ribHomeRefresh.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeRefresh.LargeImages.Images"), System.Drawing.Image))})
        Me.ribHomeRefresh.Name = "ribHomeRefresh"
        ToolTip1.SetToolTip(Me.ribHomeRefresh, resources.GetString("ribHomeRefresh.ToolTip"))
        '
        'ribHomeReload
        '
        resources.ApplyResources(Me.ribHomeReload, "ribHomeReload")
        Me.ribHomeReload.Id = New System.Guid("17636de9-a8b4-4252-beff-15bd729a1c28")
        Me.ribHomeReload.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeReload.LargeImages.Images"), System.Drawing.Image))})
        Me.ribHomeReload.Name = "ribHomeReload"
        ToolTip1.SetToolTip(Me.ribHomeReload, resources.GetString("ribHomeReload.ToolTip"))
        '
        'Separator11
        '
        resources.ApplyResources(Me.Separator11, "Separator11")
        Me.Separator11.Id = New System.Guid("45448703-f81e-4d5f-9ee5-0054bba295ee")
        Me.Separator11.Name = "Separator11"
        ToolTip1.SetToolTip(Me.Separator11, resources.GetString("Separator11.ToolTip"))
        '
        'ButDeviceDetection
        '
        resources.ApplyResources(Me.ButDeviceDetection, "ButDeviceDetection")
        Me.ButDeviceDetection.Id = New System.Guid("3dbc0b71-4845-4926-a566-4bdac2fcefd7")
        Me.ButDeviceDetection.InformativenessFixedLevel = Elegant.Ui.RibbonGroupButtonInformativenessLevel.LargeImageWithText
        Me.ButDeviceDetection.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButDeviceDetection.LargeImages.Images"), System.Drawing.Image))})
        Me.ButDeviceDetection.Name = "ButDeviceDetection"
        Me.ButDeviceDetection.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButDeviceDetection.SmallImages.Images"), System.Drawing.Image))})
        ToolTip1.SetToolTip(Me.ButDeviceDetection, resources.GetString("ButDeviceDetection.ToolTip"))
        '
        'ButPassword
        '
        resources.ApplyResources(Me.ButPassword, "ButPassword")
        Me.ButPassword.Id = New System.Guid("d18f9999-f0c8-4353-b47d-fb102c22551e")
        Me.ButPassword.InformativenessFixedLevel = Elegant.Ui.RibbonGroupButtonInformativenessLevel.LargeImageWithText
        Me.ButPassword.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButPassword.LargeImages.Images"), System.Drawing.Image))})
        Me.ButPassword.Name = "ButPassword"
        Me.ButPassword.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButPassword.SmallImages.Images"), System.Drawing.Image))})
        ToolTip1.SetToolTip(Me.ButPassword, resources.GetString("ButPassword.ToolTip"))
        '
        'RibbonGroup31
        '
        resources.ApplyResources(Me.RibbonGroup31, "RibbonGroup31")
        RibbonGroup31.Controls.Add(Me.GalleryPalette)
        RibbonGroup31.Controls.Add(Me.ButModifyPaletteColors)
        Me.RibbonGroup31.DialogLauncherButtonVisible = False
        Me.RibbonGroup31.Name = "RibbonGroup31"
        ToolTip1.SetToolTip(Me.RibbonGroup31, resources.GetString("RibbonGroup31.ToolTip"))
        '
        'GalleryPalette
        '
        resources.ApplyResources(Me.GalleryPalette, "GalleryPalette")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryPalette, Elegant.Ui.GalleryItemHeightMeasurementMode.UseContent Or Elegant.Ui.GalleryItemHeightMeasurementMode.UseImageSize)
        Me.GalleryPalette.Id = New System.Guid("b555cbf2-c3f3-408d-9bba-e299508683fd")
        Me.GalleryPalette.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.LargeImageWithText
        Me.GalleryPalette.ItemHeight = 66
        Me.GalleryPalette.ItemWidth = 90
        Me.GalleryPalette.MaximumItemsInRowCount = 4
        Me.GalleryPalette.MinimumItemsInRowCount = 4
        Me.GalleryPalette.Name = "GalleryPalette"
        Me.GalleryPalette.Popup.Items.AddRange(New System.Windows.Forms.Control() {Me.ButManagePalette})
        Me.GalleryPalette.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryPalette.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.TopAttachedToRight
        Me.GalleryPalette.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryPalette.PopupMaximumItemsInRowCount = 4
        Me.GalleryPalette.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryPalette.SmallImages.Images"), System.Drawing.Image))})
        ToolTip1.SetToolTip(Me.GalleryPalette, resources.GetString("GalleryPalette.ToolTip"))
        '
        'ButManagePalette
        '
        resources.ApplyResources(Me.ButManagePalette, "ButManagePalette")
        Me.ButManagePalette.Id = New System.Guid("8361d250-a35a-4f26-83d7-5dfa00cd1d4f")
        Me.ButManagePalette.Name = "ButManagePalette"
        Me.ButManagePalette.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButManagePalette.SmallImages.Images"), System.Drawing.Image))})
        ToolTip1.SetToolTip(Me.ButManagePalette, resources.GetString("ButManagePalette.ToolTip"))
        '
        'ButModifyPaletteColors
        '
        resources.ApplyResources(Me.ButModifyPaletteColors, "ButModifyPaletteColors")
        Me.ButModifyPaletteColors.Id = New System.Guid("666ba4b3-033f-458a-9432-9c5018452a61")
        Me.ButModifyPaletteColors.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ButModifyPaletteColors.LargeImages.Images"), System.Drawing.Image))})
        Me.ButModifyPaletteColors.Name = "ButModifyPaletteColors"
        ToolTip1.SetToolTip(Me.ButModifyPaletteColors, resources.GetString("ButModifyPaletteColors.ToolTip"))
        '
        'insertionTab
        '
        resources.ApplyResources(Me.insertionTab, "insertionTab")
        insertionTab.Controls.Add(Me.RibbonGroup25)
        insertionTab.Controls.Add(Me.RibbonGroup37)
        insertionTab.KeyTip = Nothing
        Me.insertionTab.Name = "insertionTab"
        ToolTip1.SetToolTip(Me.insertionTab, resources.GetString("insertionTab.ToolTip"))
        '
        'RibbonGroup25
        '
        resources.ApplyResources(Me.RibbonGroup25, "RibbonGroup25")
        RibbonGroup25.Controls.Add(Me.GalleryElements)
        Me.RibbonGroup25.DialogLauncherButtonVisible = False
        Me.RibbonGroup25.Name = "RibbonGroup25"
        ToolTip1.SetToolTip(Me.RibbonGroup25, resources.GetString("RibbonGroup25.ToolTip"))
        '
        'GalleryElements
        '
        resources.ApplyResources(Me.GalleryElements, "GalleryElements")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryElements, Elegant.Ui.GalleryItemHeightMeasurementMode.UseImageSize)
        Me.GalleryElements.Id = New System.Guid("a2190ca6-222b-4140-b1ad-015853082a6a")
        Me.GalleryElements.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GalleryElements.InformativenessFixedLevel = Elegant.Ui.RibbonGroupGalleryInformativenessLevel.DropDownLargeImageWithText
        Me.GalleryElements.InteractionMode = Elegant.Ui.GalleryInteractionMode.Popup
        Me.GalleryElements.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.LargeImageWithText
        Me.GalleryElements.ItemHeight = 66
        Me.GalleryElements.ItemWidth = 85
        Me.GalleryElements.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryElements.LargeImages.Images"), System.Drawing.Image))})
        Me.GalleryElements.MaximumItemsInRowCount = 4
        Me.GalleryElements.Name = "GalleryElements"
        Me.GalleryElements.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryElements.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.TopAttachedToRight
        Me.GalleryElements.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryElements.PopupMaximumItemsInRowCount = 8
        Me.GalleryElements.PopupMinimumItemsInRowCount = 8
        Me.GalleryElements.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(Me.GalleryElements, resources.GetString("GalleryElements.ToolTip"))
        '
        'RibbonGroup37
        '
        resources.ApplyResources(Me.RibbonGroup37, "RibbonGroup37")
        RibbonGroup37.Controls.Add(Me.GalleryImages)
        RibbonGroup37.Controls.Add(Me.GalleryVideos)
        RibbonGroup37.Controls.Add(Me.GallerySounds)
        RibbonGroup37.Controls.Add(Me.GalleryFlashs)
        Me.RibbonGroup37.DialogLauncherButtonVisible = False
        Me.RibbonGroup37.Name = "RibbonGroup37"
        ToolTip1.SetToolTip(Me.RibbonGroup37, resources.GetString("RibbonGroup37.ToolTip"))
        '
        'GalleryImages
        '
        resources.ApplyResources(Me.GalleryImages, "GalleryImages")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryImages, Elegant.Ui.GalleryItemHeightMeasurementMode.UseContent Or Elegant.Ui.GalleryItemHeightMeasurementMode.UseImageSize)
        Me.GalleryImages.Id = New System.Guid("50d8785c-2b5e-4539-8baf-d8ff6c22d046")
        Me.GalleryImages.InformativenessFixedLevel = Elegant.Ui.RibbonGroupGalleryInformativenessLevel.DropDownLargeImageWithText
        Me.GalleryImages.InteractionMode = Elegant.Ui.GalleryInteractionMode.Popup
        Me.GalleryImages.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.LargeImageWithText
        Me.GalleryImages.ItemHeight = 160
        Me.GalleryImages.ItemWidth = 125
        Me.GalleryImages.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryImages.LargeImages.Images"), System.Drawing.Image))})
        Me.GalleryImages.MaximumItemsInRowCount = 4
        Me.GalleryImages.Name = "GalleryImages"
        Me.GalleryImages.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryImages.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.TopAttachedToRight
        Me.GalleryImages.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryImages.PopupMaximumItemsInRowCount = 6
        Me.GalleryImages.PopupMinimumItemsInRowCount = 6
        Me.GalleryImages.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(Me.GalleryImages, resources.GetString("GalleryImages.ToolTip"))
        '
        'GalleryVideos
        '
        resources.ApplyResources(Me.GalleryVideos, "GalleryVideos")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryVideos, Elegant.Ui.GalleryItemHeightMeasurementMode.UseContent Or Elegant.Ui.GalleryItemHeightMeasurementMode.UseImageSize)
        Me.GalleryVideos.Id = New System.Guid("4571bdfc-b1e5-48a4-9dbe-2ab20e5a72f1")
        Me.GalleryVideos.InformativenessFixedLevel = Elegant.Ui.RibbonGroupGalleryInformativenessLevel.DropDownLargeImageWithText
        Me.GalleryVideos.InteractionMode = Elegant.Ui.GalleryInteractionMode.Popup
        Me.GalleryVideos.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.LargeImageWithText
        Me.GalleryVideos.ItemHeight = 135
        Me.GalleryVideos.ItemWidth = 125
        Me.GalleryVideos.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GalleryVideos.LargeImages.Images"), System.Drawing.Image))})
        Me.GalleryVideos.Name = "GalleryVideos"
        Me.GalleryVideos.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GalleryVideos.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.TopAttachedToRight
        Me.GalleryVideos.Popup.Size = New System.Drawing.Size(100, 100)
        Me.GalleryVideos.PopupMaximumItemsInRowCount = 5
        Me.GalleryVideos.PopupMinimumItemsInRowCount = 5
        Me.GalleryVideos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(Me.GalleryVideos, resources.GetString("GalleryVideos.ToolTip"))
        '
        'GallerySounds
        '
        resources.ApplyResources(Me.GallerySounds, "GallerySounds")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GallerySounds, Elegant.Ui.GalleryItemHeightMeasurementMode.UseContent Or Elegant.Ui.GalleryItemHeightMeasurementMode.UseImageSize)
        Me.GallerySounds.Id = New System.Guid("67b5e676-da9e-4d97-9c2b-32ef4f633fa2")
        Me.GallerySounds.InformativenessFixedLevel = Elegant.Ui.RibbonGroupGalleryInformativenessLevel.DropDownLargeImageWithText
        Me.GallerySounds.InteractionMode = Elegant.Ui.GalleryInteractionMode.Popup
        Me.GallerySounds.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.LargeImageWithText
        Me.GallerySounds.ItemHeight = 135
        Me.GallerySounds.ItemWidth = 125
        Me.GallerySounds.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("GallerySounds.LargeImages.Images"), System.Drawing.Image))})
        Me.GallerySounds.MaximumItemsInRowCount = 15
        Me.GallerySounds.Name = "GallerySounds"
        Me.GallerySounds.Popup.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.GallerySounds.Popup.PlacementMode = Elegant.Ui.PopupPlacementMode.TopAttachedToRight
        Me.GallerySounds.Popup.Size = New System.Drawing.Size(100, 100)
        ToolTip1.SetToolTip(Me.GallerySounds, resources.GetString("GallerySounds.ToolTip"))
        '
        'GalleryFlashs
        '
        resources.ApplyResources(Me.GalleryFlashs, "GalleryFlashs")
        Me.ribFormApp.SetGalleryItemHeightMeasurementMode(Me.GalleryFlashs, Elegant.Ui.GalleryItemHeightMeasurementMode.UseContent Or Elegant.Ui.GalleryItemHeightMeasurementMode.UseImageSize)
        Me.GalleryFlashs.Id = New System.Guid("d432c9fd-5382-4a17-a8aa-ce4dc8c7212c")
        Me.GalleryFlashs.InformativenessFixedLevel = Elegant.Ui.RibbonGroupGalleryInformativenessLevel.DropDownLargeImageWithText
        Me.GalleryFlashs.InteractionMode = Elegant.Ui.GalleryInteractionMode.Popup
        Me.GalleryFlashs.ItemDrawMode = Elegant.Ui.GalleryItemDrawMode.LargeImageWithText
        Me.GalleryFlashs.ItemHeight = 135
        Me.GalleryFlashs.ItemWidth = 125
    End Sub

#End Region

End Class
