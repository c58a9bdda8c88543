Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "Initialisations..... etc..."

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormApp))
        Me.C1CmdHowUploadSite.Name = "C1CmdHowUploadSite"
        resources.ApplyResources(Me.C1CmdHowHostSite, "C1CmdHowHostSite")
        Me.C1CmdHowHostSite.Enabled = False
        Me.C1CmdHowHostSite.Name = "C1CmdHowHostSite"
        Me.C1CmdHowHostSite.Visible = False
        resources.ApplyResources(Me.C1CmdHowStats, "C1CmdHowStats")
        Me.C1CmdHowStats.Name = "C1CmdHowStats"
        resources.ApplyResources(Me.C1CmdWC3Online, "C1CmdWC3Online")
        Me.C1CmdWC3Online.Name = "C1CmdWC3Online"
        resources.ApplyResources(Me.C1CmdAbout, "C1CmdAbout")
        Me.C1CmdAbout.Name = "C1CmdAbout"
        resources.ApplyResources(Me.C1MnuHelp, "C1MnuHelp")
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink14)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink79)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink70)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink73)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink74)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink75)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink51)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink69)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink77)
        Me.C1MnuHelp.CommandLinks.Add(Me.C1CommandLink78)
        Me.C1MnuHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuHelp.Name = "C1MnuHelp"
        '
        'C1CommandLink14
        '
        Me.C1CommandLink14.Command = Me.C1CmdHelp
        resources.ApplyResources(Me.C1CommandLink14, "C1CommandLink14")
        '
        'C1CommandLink79
        '
        Me.C1CommandLink79.Command = Me.C1CmdDidact
        Me.C1CommandLink79.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink79, "C1CommandLink79")
        '
        'C1CommandLink70
        '
        Me.C1CommandLink70.Command = Me.C1CmdFAQ
        resources.ApplyResources(Me.C1CommandLink70, "C1CommandLink70")
        '
        'C1CommandLink73
        '
        Me.C1CommandLink73.Command = Me.C1CmdUpdate
        Me.C1CommandLink73.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink73, "C1CommandLink73")
        '
        'C1CommandLink74
        '
        Me.C1CommandLink74.Command = Me.C1CmdHowUploadSite
        resources.ApplyResources(Me.C1CommandLink74, "C1CommandLink74")
        '
        'C1CommandLink75
        '
        Me.C1CommandLink75.Command = Me.C1CmdHowHostSite
        resources.ApplyResources(Me.C1CommandLink75, "C1CommandLink75")
        '
        'C1CommandLink51
        '
        Me.C1CommandLink51.Command = Me.C1CmdHowStats
        resources.ApplyResources(Me.C1CommandLink51, "C1CommandLink51")
        '
        'C1CommandLink69
        '
        Me.C1CommandLink69.Command = Me.C1CmdUpgrade
        resources.ApplyResources(Me.C1CommandLink69, "C1CommandLink69")
        '
        'C1CmdUpgrade
        '
        resources.ApplyResources(Me.C1CmdUpgrade, "C1CmdUpgrade")
        Me.C1CmdUpgrade.Name = "C1CmdUpgrade"
        '
        'C1CommandLink77
        '
        Me.C1CommandLink77.Command = Me.C1CmdWC3Online
        Me.C1CommandLink77.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink77, "C1CommandLink77")
        '
        'C1CommandLink78
        '
        Me.C1CommandLink78.Command = Me.C1CmdAbout
        Me.C1CommandLink78.Delimiter = True
        resources.ApplyResources(Me.C1CommandLink78, "C1CommandLink78")
        '
        'C1CmdNoop
        '
        resources.ApplyResources(Me.C1CmdNoop, "C1CmdNoop")
        Me.C1CmdNoop.Enabled = False
        Me.C1CmdNoop.Name = "C1CmdNoop"
        '
        'C1CmdCheckTime
        '
        resources.ApplyResources(Me.C1CmdCheckTime, "C1CmdCheckTime")
        Me.C1CmdCheckTime.ImageIndex = 28
        Me.C1CmdCheckTime.Name = "C1CmdCheckTime"
        '
        'C1CmdViewPageColor
        '
        resources.ApplyResources(Me.C1CmdViewPageColor, "C1CmdViewPageColor")
        Me.C1CmdViewPageColor.ImageIndex = 34
        Me.C1CmdViewPageColor.Name = "C1CmdViewPageColor"
        '
        'C1CmdProjectManager
        '
        resources.ApplyResources(Me.C1CmdProjectManager, "C1CmdProjectManager")
        Me.C1CmdProjectManager.Name = "C1CmdProjectManager"
        '
        'C1CmdTxtPresets
        '
        resources.ApplyResources(Me.C1CmdTxtPresets, "C1CmdTxtPresets")
        Me.C1CmdTxtPresets.Name = "C1CmdTxtPresets"
        Me.C1CmdTxtPresets.Visible = False
        '
        'C1CmdTxtBold
        '
        resources.ApplyResources(Me.C1CmdTxtBold, "C1CmdTxtBold")
        Me.C1CmdTxtBold.ImageIndex = 35
        Me.C1CmdTxtBold.Name = "C1CmdTxtBold"
        '
        'C1CmdTxtItalic
        '
        resources.ApplyResources(Me.C1CmdTxtItalic, "C1CmdTxtItalic")
        Me.C1CmdTxtItalic.ImageIndex = 36
        Me.C1CmdTxtItalic.Name = "C1CmdTxtItalic"
        '
        'C1CmdTxtUnderline
        '
        resources.ApplyResources(Me.C1CmdTxtUnderline, "C1CmdTxtUnderline")
        Me.C1CmdTxtUnderline.ImageIndex = 37
        Me.C1CmdTxtUnderline.Name = "C1CmdTxtUnderline"
        '
        'C1CmdTxtBulletNum
        '
        resources.ApplyResources(Me.C1CmdTxtBulletNum, "C1CmdTxtBulletNum")
        Me.C1CmdTxtBulletNum.ImageIndex = 39
        Me.C1CmdTxtBulletNum.Name = "C1CmdTxtBulletNum"
        '
        'C1CmdTxtBullet
        '
        resources.ApplyResources(Me.C1CmdTxtBullet, "C1CmdTxtBullet")
        Me.C1CmdTxtBullet.ImageIndex = 38
        Me.C1CmdTxtBullet.Name = "C1CmdTxtBullet"
        '
        'C1CmdTxtIndentLeft
        '
        resources.ApplyResources(Me.C1CmdTxtIndentLeft, "C1CmdTxtIndentLeft")
        Me.C1CmdTxtIndentLeft.ImageIndex = 44
        Me.C1CmdTxtIndentLeft.Name = "C1CmdTxtIndentLeft"
        '
        'C1CmdTxtIndentRight
        '
        resources.ApplyResources(Me.C1CmdTxtIndentRight, "C1CmdTxtIndentRight")
        Me.C1CmdTxtIndentRight.ImageIndex = 45
        Me.C1CmdTxtIndentRight.Name = "C1CmdTxtIndentRight"
        '
        'C1CmdTxtLeftJusti
        '
        resources.ApplyResources(Me.C1CmdTxtLeftJusti, "C1CmdTxtLeftJusti")
        Me.C1CmdTxtLeftJusti.ImageIndex = 40
        Me.C1CmdTxtLeftJusti.Name = "C1CmdTxtLeftJusti"
        '
        'C1CmdTxtCentered
        '
        resources.ApplyResources(Me.C1CmdTxtCentered, "C1CmdTxtCentered")
        Me.C1CmdTxtCentered.ImageIndex = 41
        Me.C1CmdTxtCentered.Name = "C1CmdTxtCentered"
        '
        'C1CmdTxtRightJusti
        '
        resources.ApplyResources(Me.C1CmdTxtRightJusti, "C1CmdTxtRightJusti")
        Me.C1CmdTxtRightJusti.ImageIndex = 42
        Me.C1CmdTxtRightJusti.Name = "C1CmdTxtRightJusti"
        '
        'C1CmdTxtJustified
        '
        resources.ApplyResources(Me.C1CmdTxtJustified, "C1CmdTxtJustified")
        Me.C1CmdTxtJustified.ImageIndex = 43
        Me.C1CmdTxtJustified.Name = "C1CmdTxtJustified"
        '
        'C1CmdTxtFont
        '
        resources.ApplyResources(Me.C1CmdTxtFont, "C1CmdTxtFont")
        Me.C1CmdTxtFont.Name = "C1CmdTxtFont"
        '
        'C1CmdTxtFontSize
        '
        resources.ApplyResources(Me.C1CmdTxtFontSize, "C1CmdTxtFontSize")
        Me.C1CmdTxtFontSize.Name = "C1CmdTxtFontSize"
        '
        'C1CmdTxtColor
        '
        resources.ApplyResources(Me.C1CmdTxtColor, "C1CmdTxtColor")
        Me.C1CmdTxtColor.Name = "C1CmdTxtColor"
        '
        'C1CmdSiteMap
        '
        resources.ApplyResources(Me.C1CmdSiteMap, "C1CmdSiteMap")
        Me.C1CmdSiteMap.Name = "C1CmdSiteMap"
        '
        'C1CmdCorrecteur
        '
        resources.ApplyResources(Me.C1CmdCorrecteur, "C1CmdCorrecteur")
        Me.C1CmdCorrecteur.ImageIndex = 51
        Me.C1CmdCorrecteur.Name = "C1CmdCorrecteur"
        '
        'C1SubDictionnaires
        '
        resources.ApplyResources(Me.C1SubDictionnaires, "C1SubDictionnaires")
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink153)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink162)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink163)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink164)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink167)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink169)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink170)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink171)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink172)
        Me.C1SubDictionnaires.CommandLinks.Add(Me.C1CommandLink173)
        Me.C1SubDictionnaires.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubDictionnaires.ImageIndex = 53
        Me.C1SubDictionnaires.Name = "C1SubDictionnaires"
        '
        'C1CommandLink153
        '
        Me.C1CommandLink153.Command = Me.C1CmdDefinitions
        '
        'C1CmdDefinitions
        '
        resources.ApplyResources(Me.C1CmdDefinitions, "C1CmdDefinitions")
        Me.C1CmdDefinitions.Name = "C1CmdDefinitions"
        '
        'C1CommandLink162
        '
        Me.C1CommandLink162.Command = Me.C1CmdLocutions
        '
        'C1CmdLocutions
        '
        resources.ApplyResources(Me.C1CmdLocutions, "C1CmdLocutions")
        Me.C1CmdLocutions.Name = "C1CmdLocutions"
        '
        'C1CommandLink163
        '
        Me.C1CommandLink163.Command = Me.C1CmdSynonymes
        '
        'C1CmdSynonymes
        '
        resources.ApplyResources(Me.C1CmdSynonymes, "C1CmdSynonymes")
        Me.C1CmdSynonymes.Name = "C1CmdSynonymes"
        '
        'C1CommandLink164
        '
        Me.C1CommandLink164.Command = Me.C1CmdAntonymes
        '
        'C1CmdAntonymes
        '
        resources.ApplyResources(Me.C1CmdAntonymes, "C1CmdAntonymes")
        Me.C1CmdAntonymes.Name = "C1CmdAntonymes"
        '
        'C1CommandLink167
        '
        Me.C1CommandLink167.Command = Me.C1CmdCooccurences
        '
        'C1CmdCooccurences
        '
        resources.ApplyResources(Me.C1CmdCooccurences, "C1CmdCooccurences")
        Me.C1CmdCooccurences.Name = "C1CmdCooccurences"
        '
        'C1CommandLink169
        '
        Me.C1CommandLink169.Command = Me.C1CmdConjugaison
        '
        'C1CmdConjugaison
        '
        resources.ApplyResources(Me.C1CmdConjugaison, "C1CmdConjugaison")
        Me.C1CmdConjugaison.Name = "C1CmdConjugaison"
        '
        'C1CommandLink170
        '
        Me.C1CommandLink170.Command = Me.C1CmdFamille
        '
        'C1CmdFamille
        '
        resources.ApplyResources(Me.C1CmdFamille, "C1CmdFamille")
        Me.C1CmdFamille.Name = "C1CmdFamille"
        '
        'C1CommandLink171
        '
        Me.C1CommandLink171.Command = Me.C1CmdAnalogies
        '
        'C1CmdAnalogies
        '
        resources.ApplyResources(Me.C1CmdAnalogies, "C1CmdAnalogies")
        Me.C1CmdAnalogies.Name = "C1CmdAnalogies"
        '
        'C1CommandLink172
        '
        Me.C1CommandLink172.Command = Me.C1CmdCitations
        '
        'C1CmdCitations
        '
        resources.ApplyResources(Me.C1CmdCitations, "C1CmdCitations")
        Me.C1CmdCitations.Name = "C1CmdCitations"
        '
        'C1CommandLink173
        '
        Me.C1CommandLink173.Command = Me.C1CmdAnagrammes
        '
        'C1CmdAnagrammes
        '
        resources.ApplyResources(Me.C1CmdAnagrammes, "C1CmdAnagrammes")
        Me.C1CmdAnagrammes.Name = "C1CmdAnagrammes"
        '
        'C1SubGuides
        '
        resources.ApplyResources(Me.C1SubGuides, "C1SubGuides")
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink154)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink174)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink175)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink176)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink177)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink178)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink179)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink180)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink181)
        Me.C1SubGuides.CommandLinks.Add(Me.C1CommandLink182)
        Me.C1SubGuides.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubGuides.ImageIndex = 52
        Me.C1SubGuides.Name = "C1SubGuides"
        '
        'C1CommandLink154
        '
        Me.C1CommandLink154.Command = Me.C1CmdOrthographe
        '
        'C1CmdOrthographe
        '
        resources.ApplyResources(Me.C1CmdOrthographe, "C1CmdOrthographe")
        Me.C1CmdOrthographe.Name = "C1CmdOrthographe"
        '
        'C1CommandLink174
        '
        Me.C1CommandLink174.Command = Me.C1CmdLexique
        '
        'C1CmdLexique
        '
        resources.ApplyResources(Me.C1CmdLexique, "C1CmdLexique")
        Me.C1CmdLexique.Name = "C1CmdLexique"
        '
        'C1CommandLink175
        '
        Me.C1CommandLink175.Command = Me.C1CmdGrammaire
        '
        'C1CmdGrammaire
        '
        resources.ApplyResources(Me.C1CmdGrammaire, "C1CmdGrammaire")
        Me.C1CmdGrammaire.Name = "C1CmdGrammaire"
        '
        'C1CommandLink176
        '
        Me.C1CommandLink176.Command = Me.C1CmdSyntaxe
        '
        'C1CmdSyntaxe
        '
        resources.ApplyResources(Me.C1CmdSyntaxe, "C1CmdSyntaxe")
        Me.C1CmdSyntaxe.Name = "C1CmdSyntaxe"
        '
        'C1CommandLink177
        '
        Me.C1CommandLink177.Command = Me.C1CmdPonctuation
        '
        'C1CmdPonctuation
        '
        resources.ApplyResources(Me.C1CmdPonctuation, "C1CmdPonctuation")
        Me.C1CmdPonctuation.Name = "C1CmdPonctuation"
        '
        'C1CommandLink178
        '
        Me.C1CommandLink178.Command = Me.C1CmdStyle
        '
        'C1CmdStyle
        '
        resources.ApplyResources(Me.C1CmdStyle, "C1CmdStyle")
        Me.C1CmdStyle.Name = "C1CmdStyle"
        '
        'C1CommandLink179
        '
        Me.C1CommandLink179.Command = Me.C1CmdRedaction
        '
        'C1CmdRedaction
        '
        resources.ApplyResources(Me.C1CmdRedaction, "C1CmdRedaction")
        Me.C1CmdRedaction.Name = "C1CmdRedaction"
        '
        'C1CommandLink180
        '
        Me.C1CommandLink180.Command = Me.C1CmdTypographie
        '
        'C1CmdTypographie
        '
        resources.ApplyResources(Me.C1CmdTypographie, "C1CmdTypographie")
        Me.C1CmdTypographie.Name = "C1CmdTypographie"
        '
        'C1CommandLink181
        '
        Me.C1CommandLink181.Command = Me.C1CmdRectifications
        '
        'C1CmdRectifications
        '
        resources.ApplyResources(Me.C1CmdRectifications, "C1CmdRectifications")
        Me.C1CmdRectifications.Name = "C1CmdRectifications"
        '
        'C1CommandLink182
        '
        Me.C1CommandLink182.Command = Me.C1CmdPointsDeLangue
        '
        'C1CmdPointsDeLangue
        '
        resources.ApplyResources(Me.C1CmdPointsDeLangue, "C1CmdPointsDeLangue")
        Me.C1CmdPointsDeLangue.Name = "C1CmdPointsDeLangue"
        '
        'C1MnuTools
        '
        resources.ApplyResources(Me.C1MnuTools, "C1MnuTools")
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink188)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink189)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink24)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink190)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink193)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink157)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink91)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink132)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink196)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink23)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink183)
        Me.C1MnuTools.CommandLinks.Add(Me.C1CommandLink191)
        Me.C1MnuTools.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1MnuTools.Name = "C1MnuTools"
        '
        'C1CommandLink188
        '
        Me.C1CommandLink188.Command = Me.C1CmdCheckTime
        '
        'C1CommandLink189
        '
        Me.C1CommandLink189.Command = Me.C1CmdSiteMap
        '
        'C1CommandLink24
        '
        Me.C1CommandLink24.Command = Me.C1CmdSiteRegen
        Me.C1CommandLink24.Delimiter = True
        '
        'C1CmdSiteRegen
        '
        resources.ApplyResources(Me.C1CmdSiteRegen, "C1CmdSiteRegen")
        Me.C1CmdSiteRegen.Name = "C1CmdSiteRegen"
        '
        'C1CommandLink190
        '
        Me.C1CommandLink190.Command = Me.C1CmdCleanUp
        '
        'C1CommandLink193
        '
        Me.C1CommandLink193.Command = Me.C1CmdDistributeProject
        '
        'C1CommandLink157
        '
        Me.C1CommandLink157.Command = Me.C1CmdJavascrit
        Me.C1CommandLink157.Delimiter = True
        '
        'C1CmdJavascrit
        '
        resources.ApplyResources(Me.C1CmdJavascrit, "C1CmdJavascrit")
        Me.C1CmdJavascrit.Name = "C1CmdJavascrit"
        '
        'C1CommandLink91
        '
        Me.C1CommandLink91.Command = Me.C1CmdToolFTP
        Me.C1CommandLink91.Delimiter = True
        '
        'C1CmdToolFTP
        '
        resources.ApplyResources(Me.C1CmdToolFTP, "C1CmdToolFTP")
        Me.C1CmdToolFTP.ImageIndex = 23
        Me.C1CmdToolFTP.Name = "C1CmdToolFTP"
        '
        'C1CommandLink132
        '
        Me.C1CommandLink132.Command = Me.C1CmdToolRSS
        '
        'C1CmdToolRSS
        '
        resources.ApplyResources(Me.C1CmdToolRSS, "C1CmdToolRSS")
        Me.C1CmdToolRSS.ImageIndex = 50
        Me.C1CmdToolRSS.Name = "C1CmdToolRSS"
        '
        'C1CommandLink196
        '
        Me.C1CommandLink196.Command = Me.C1CmdToolFlashConverter
        '
        'C1CmdToolFlashConverter
        '
        resources.ApplyResources(Me.C1CmdToolFlashConverter, "C1CmdToolFlashConverter")
        Me.C1CmdToolFlashConverter.ImageIndex = 55
        Me.C1CmdToolFlashConverter.Name = "C1CmdToolFlashConverter"
        '
        'C1CommandLink23
        '
        Me.C1CommandLink23.Command = Me.C1CmdElixir
        Me.C1CommandLink23.Delimiter = True
        '
        'C1CmdElixir
        '
        resources.ApplyResources(Me.C1CmdElixir, "C1CmdElixir")
        Me.C1CmdElixir.Name = "C1CmdElixir"
        '
        'C1CommandLink183
        '
        Me.C1CommandLink183.Command = Me.C1SubAntidote
        '
        'C1SubAntidote
        '
        resources.ApplyResources(Me.C1SubAntidote, "C1SubAntidote")
        Me.C1SubAntidote.CommandLinks.Add(Me.C1CommandLink184)
        Me.C1SubAntidote.CommandLinks.Add(Me.C1CommandLink186)
        Me.C1SubAntidote.CommandLinks.Add(Me.C1CommandLink187)
        Me.C1SubAntidote.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubAntidote.Name = "C1SubAntidote"
        '
        'C1CommandLink184
        '
        Me.C1CommandLink184.Command = Me.C1CmdCorrecteur
        '
        'C1CommandLink186
        '
        Me.C1CommandLink186.Command = Me.C1CmdDictionnaires
        '
        'C1CmdDictionnaires
        '
        resources.ApplyResources(Me.C1CmdDictionnaires, "C1CmdDictionnaires")
        Me.C1CmdDictionnaires.ImageIndex = 53
        Me.C1CmdDictionnaires.Name = "C1CmdDictionnaires"
        '
        'C1CommandLink187
        '
        Me.C1CommandLink187.Command = Me.C1CmdGuides
        '
        'C1CmdGuides
        '
        resources.ApplyResources(Me.C1CmdGuides, "C1CmdGuides")
        Me.C1CmdGuides.ImageIndex = 52
        Me.C1CmdGuides.Name = "C1CmdGuides"
        '
        'C1CommandLink191
        '
        Me.C1CommandLink191.Command = Me.C1CmdPreferences
        Me.C1CommandLink191.Delimiter = True
        '
        'C1CmdNextLink
        '
        resources.ApplyResources(Me.C1CmdNextLink, "C1CmdNextLink")
        Me.C1CmdNextLink.ImageIndex = 54
        Me.C1CmdNextLink.Name = "C1CmdNextLink"
        '
        'C1SubDebug
        '
        resources.ApplyResources(Me.C1SubDebug, "C1SubDebug")
        Me.C1SubDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.C1SubDebug.Name = "C1SubDebug"
        '
        'ribTextFontSizeCombo
        '
        resources.ApplyResources(Me.ribTextFontSizeCombo, "ribTextFontSizeCombo")
        Me.ribTextFontSizeCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ribTextFontSizeCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ribTextFontSizeCombo.BackColor = System.Drawing.SystemColors.Control
        Me.ribTextFontSizeCombo.FormattingEnabled = False
        Me.ribTextFontSizeCombo.Id = "56ffb349-7079-4016-96e8-e93527f2d03c"
        Me.ribTextFontSizeCombo.Items.AddRange(New Object() {"6", "8", "9", "10", "11", "12", "13", "14", "16", "18", "20", "22", "24", "28", "32", "36", "40", "48", "56", "64", "72"})
        Me.ribTextFontSizeCombo.Name = "ribTextFontSizeCombo"
        Me.ribTextFontSizeCombo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ribTextFontSizeCombo, resources.GetString("ribTextFontSizeCombo.ToolTip"))
        '
        'ribFormApp
        '
        resources.ApplyResources(Me.ribFormApp, "ribFormApp")
        Me.ribFormApp.AllowRibbonContextMenu = False
        Me.ribFormApp.ApplicationButtonStyle = Elegant.Ui.RibbonApplicationButtonStyle.Standard
        Me.ribFormApp.BackColor = System.Drawing.Color.AntiqueWhite
        Me.ribFormApp.BackstageView = Me.BackstageView1
        Me.ribFormApp.CurrentTabPage = Me.toolTab
        Me.ribFormApp.Id = "fa21cf3b-c4f5-40f6-8ca3-a77ed7e87ec7"
        Me.ribFormApp.Name = "ribFormApp"
        Me.ribFormApp.QuickAccessToolbarControls.AddRange(New Elegant.Ui.Control() {Me.ribFileSave2, Me.GallerySelectPage, Me.ribHomeUndo})
        Me.ribFormApp.QuickAccessToolbarCustomizationDialogEnabled = False
        Me.ribFormApp.QuickAccessToolbarCustomizationEnabled = False
        Me.ribFormApp.QuickAccessToolbarDropDownVisible = False
        Me.ribFormApp.TabPages.AddRange(New Elegant.Ui.RibbonTabPage() {Me.accueilTab, Me.projectTab, Me.pageTab, Me.insertionTab, Me.selectTab, Me.formatTab, Me.webTab, Me.toolTab, Me.helpTab})
        Me.ToolTip1.SetToolTip(Me.ribFormApp, resources.GetString("ribFormApp.ToolTip"))
        Me.ribFormApp.UseVisualThemeForBackground = False
        Me.ribFormApp.UseVisualThemeForForeground = False
        '
        'BackstageView1
        '
        resources.ApplyResources(Me.BackstageView1, "BackstageView1")
        Me.BackstageView1.CurrentPage = Me.ribFileOpen
        Me.BackstageView1.Id = "e94ed1d2-e8d8-426d-b1c8-3a9d8c2dd7d4"
        Me.BackstageView1.Items.AddRange(New System.Windows.Forms.Control() {Me.ribFileOpen, Me.ribFileNewProject2, Me.ribFileClose2, Me.BackstageViewSeparator4, Me.ribFileNewPage2, Me.BackstageViewSeparator3, Me.ribFileSave2, Me.ribFileSaveAs2, Me.BackstageViewSeparator1, Me.ribFilePrint2, Me.BackstageViewSeparator2, Me.ribFileExit2})
        Me.BackstageView1.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("BackstageView1.LargeImages.Images"), System.Drawing.Image))})
        Me.BackstageView1.Name = "BackstageView1"
        Me.BackstageView1.NavigationBarMaximumWidth = 200
        Me.BackstageView1.NavigationBarMinimumWidth = 200
        Me.BackstageView1.Style = Elegant.Ui.BackstageViewStyle.Native
        Me.ToolTip1.SetToolTip(Me.BackstageView1, resources.GetString("BackstageView1.ToolTip"))
        '
        'ribFileOpen
        '
        resources.ApplyResources(Me.ribFileOpen, "ribFileOpen")
        Me.ribFileOpen.CommandName = "Open"
        Me.ribFileOpen.Controls.Add(Me.ribTabControlOpen)
        Me.ribFileOpen.Controls.Add(Me.Panel1)
        Me.ribFileOpen.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileOpen.LargeImages.Images"), System.Drawing.Image))})
        Me.ribFileOpen.Name = "ribFileOpen"
        Me.ribFileOpen.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileOpen.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribFileOpen, resources.GetString("ribFileOpen.ToolTip"))
        '
        'ribTabControlOpen
        '
        resources.ApplyResources(Me.ribTabControlOpen, "ribTabControlOpen")
        Me.ribTabControlOpen.BackColor = System.Drawing.Color.Transparent
        Me.ribTabControlOpen.ItemSize = New System.Drawing.Size(200, 40)
        Me.ribTabControlOpen.Name = "ribTabControlOpen"
        Me.ribTabControlOpen.SelectedTabPage = Nothing
        Me.ribTabControlOpen.TabImageDisplayMode = Elegant.Ui.TabImageDisplayMode.OnSelectedAndHotTab
        Me.ribTabControlOpen.TabMeasureMode = Elegant.Ui.TabMeasureMode.FillSpace
        Me.ribTabControlOpen.TabPages.AddRange(New Elegant.Ui.TabPage() {Me.ribTabPageRecent, Me.ribTabPageBrowse})
        Me.ToolTip1.SetToolTip(Me.ribTabControlOpen, resources.GetString("ribTabControlOpen.ToolTip"))
        '
        'ribTabPageRecent
        '
        resources.ApplyResources(Me.ribTabPageRecent, "ribTabPageRecent")
        Me.ribTabPageRecent.ActiveControl = Nothing
        Me.ribTabPageRecent.BackColor = System.Drawing.Color.Transparent
        Me.ribTabPageRecent.Controls.Add(Me.ListViewRecent)
        Me.ribTabPageRecent.KeyTip = Nothing
        Me.ribTabPageRecent.Name = "ribTabPageRecent"
        Me.ToolTip1.SetToolTip(Me.ribTabPageRecent, resources.GetString("ribTabPageRecent.ToolTip"))
        '
        'ListViewRecent
        '
        resources.ApplyResources(Me.ListViewRecent, "ListViewRecent")
        Me.ListViewRecent.HideSelection = False
        Me.ListViewRecent.LargeImageList = Me.ImageListRecent
        Me.ListViewRecent.MultiSelect = False
        Me.ListViewRecent.Name = "ListViewRecent"
        Me.ToolTip1.SetToolTip(Me.ListViewRecent, resources.GetString("ListViewRecent.ToolTip"))
        Me.ListViewRecent.UseCompatibleStateImageBehavior = False
        '
        'ImageListRecent
        '
        Me.ImageListRecent.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        resources.ApplyResources(Me.ImageListRecent, "ImageListRecent")
        Me.ImageListRecent.TransparentColor = System.Drawing.Color.Transparent
        '
        'ribTabPageBrowse
        '
        resources.ApplyResources(Me.ribTabPageBrowse, "ribTabPageBrowse")
        Me.ribTabPageBrowse.ActiveControl = Nothing
        Me.ribTabPageBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.ribTabPageBrowse.Controls.Add(Me.SplitContainer1)
        Me.ribTabPageBrowse.KeyTip = Nothing
        Me.ribTabPageBrowse.Name = "ribTabPageBrowse"
        Me.ToolTip1.SetToolTip(Me.ribTabPageBrowse, resources.GetString("ribTabPageBrowse.ToolTip"))
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.Controls.Add(Me.ribButRefresh)
        Me.Panel1.Controls.Add(Me.ribButOpenOK)
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'ribButRefresh
        '
        resources.ApplyResources(Me.ribButRefresh, "ribButRefresh")
        Me.ribButRefresh.Id = "1280c6ff-1996-4965-9e2f-3a83881589ff"
        Me.ribButRefresh.Name = "ribButRefresh"
        Me.ToolTip1.SetToolTip(Me.ribButRefresh, resources.GetString("ribButRefresh.ToolTip"))
        '
        'ribButOpenOK
        '
        resources.ApplyResources(Me.ribButOpenOK, "ribButOpenOK")
        Me.ribButOpenOK.Id = "d781e4f8-eb2c-4073-ab51-38147a26cd09"
        Me.ribButOpenOK.Name = "ribButOpenOK"
        Me.ToolTip1.SetToolTip(Me.ribButOpenOK, resources.GetString("ribButOpenOK.ToolTip"))
        '
        'ribFileNewProject2
        '
        resources.ApplyResources(Me.ribFileNewProject2, "ribFileNewProject2")
        Me.ribFileNewProject2.CommandName = "NewProject"
        Me.ribFileNewProject2.Id = "015007e3-13ac-4385-b1bb-76d6afcc2ec5"
        Me.ribFileNewProject2.ImageToTextSpace = 5
        Me.ribFileNewProject2.Name = "ribFileNewProject2"
        Me.ribFileNewProject2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileNewProject2.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribFileNewProject2, resources.GetString("ribFileNewProject2.ToolTip"))
        '
        'ribFileClose2
        '
        resources.ApplyResources(Me.ribFileClose2, "ribFileClose2")
        Me.ribFileClose2.CommandName = "Close"
        Me.ribFileClose2.Id = "63501e59-27e0-4980-9b0e-8f23d2324483"
        Me.ribFileClose2.ImageToTextSpace = 5
        Me.ribFileClose2.Name = "ribFileClose2"
        Me.ribFileClose2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileClose2.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribFileClose2, resources.GetString("ribFileClose2.ToolTip"))
        '
        'BackstageViewSeparator4
        '
        resources.ApplyResources(Me.BackstageViewSeparator4, "BackstageViewSeparator4")
        Me.BackstageViewSeparator4.Id = "66762318-574b-4aaa-b6f1-999657ed21c2"
        Me.BackstageViewSeparator4.Name = "BackstageViewSeparator4"
        Me.ToolTip1.SetToolTip(Me.BackstageViewSeparator4, resources.GetString("BackstageViewSeparator4.ToolTip"))
        '
        'ribFileNewPage2
        '
        resources.ApplyResources(Me.ribFileNewPage2, "ribFileNewPage2")
        Me.ribFileNewPage2.CommandName = "NewPage"
        Me.ribFileNewPage2.Id = "2d81d7c0-d85e-41c9-8381-655759722fcb"
        Me.ribFileNewPage2.ImageToTextSpace = 5
        Me.ribFileNewPage2.Name = "ribFileNewPage2"
        Me.ribFileNewPage2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileNewPage2.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribFileNewPage2, resources.GetString("ribFileNewPage2.ToolTip"))
        '
        'BackstageViewSeparator3
        '
        resources.ApplyResources(Me.BackstageViewSeparator3, "BackstageViewSeparator3")
        Me.BackstageViewSeparator3.Id = "2bf391fa-8bf9-46d6-82a1-643002eee851"
        Me.BackstageViewSeparator3.Name = "BackstageViewSeparator3"
        Me.ToolTip1.SetToolTip(Me.BackstageViewSeparator3, resources.GetString("BackstageViewSeparator3.ToolTip"))
        '
        'ribFileSave2
        '
        resources.ApplyResources(Me.ribFileSave2, "ribFileSave2")
        Me.ribFileSave2.CommandName = "Save"
        Me.ribFileSave2.Id = "342c8275-ce64-480c-a773-bc4f3c6f91e4"
        Me.ribFileSave2.ImageToTextSpace = 5
        Me.ribFileSave2.Name = "ribFileSave2"
        Me.ribFileSave2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileSave2.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribFileSave2, resources.GetString("ribFileSave2.ToolTip"))
        '
        'ribFileSaveAs2
        '
        resources.ApplyResources(Me.ribFileSaveAs2, "ribFileSaveAs2")
        Me.ribFileSaveAs2.CommandName = "SaveAs"
        Me.ribFileSaveAs2.Id = "dd333de3-cb05-4cee-9d56-d47d182603e6"
        Me.ribFileSaveAs2.ImageToTextSpace = 5
        Me.ribFileSaveAs2.Name = "ribFileSaveAs2"
        Me.ribFileSaveAs2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileSaveAs2.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribFileSaveAs2, resources.GetString("ribFileSaveAs2.ToolTip"))
        '
        'BackstageViewSeparator1
        '
        resources.ApplyResources(Me.BackstageViewSeparator1, "BackstageViewSeparator1")
        Me.BackstageViewSeparator1.Id = "a17affb0-efd1-4cfa-a57f-039eb80c0593"
        Me.BackstageViewSeparator1.Name = "BackstageViewSeparator1"
        Me.ToolTip1.SetToolTip(Me.BackstageViewSeparator1, resources.GetString("BackstageViewSeparator1.ToolTip"))
        '
        'ribFilePrint2
        '
        resources.ApplyResources(Me.ribFilePrint2, "ribFilePrint2")
        Me.ribFilePrint2.CommandName = "Print"
        Me.ribFilePrint2.Id = "2812e070-f1e9-454d-aa87-b0e4526cf397"
        Me.ribFilePrint2.ImageToTextSpace = 5
        Me.ribFilePrint2.Name = "ribFilePrint2"
        Me.ribFilePrint2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFilePrint2.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribFilePrint2, resources.GetString("ribFilePrint2.ToolTip"))
        '
        'BackstageViewSeparator2
        '
        resources.ApplyResources(Me.BackstageViewSeparator2, "BackstageViewSeparator2")
        Me.BackstageViewSeparator2.Id = "593ca16c-58be-4e77-a0a6-cd3367ea4254"
        Me.BackstageViewSeparator2.Name = "BackstageViewSeparator2"
        Me.ToolTip1.SetToolTip(Me.BackstageViewSeparator2, resources.GetString("BackstageViewSeparator2.ToolTip"))
        '
        'ribFileExit2
        '
        resources.ApplyResources(Me.ribFileExit2, "ribFileExit2")
        Me.ribFileExit2.CommandName = "ExitApp"
        Me.ribFileExit2.Id = "2c102fb6-632b-4cd0-a0e0-7f7031e62716"
        Me.ribFileExit2.ImageToTextSpace = 5
        Me.ribFileExit2.Name = "ribFileExit2"
        Me.ribFileExit2.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribFileExit2.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribFileExit2, resources.GetString("ribFileExit2.ToolTip"))
        '
        'toolTab
        '
        resources.ApplyResources(Me.toolTab, "toolTab")
        Me.toolTab.Controls.Add(Me.RibbonGroup20)
        Me.toolTab.Controls.Add(Me.ribDruide)
        Me.toolTab.Controls.Add(Me.ribGridPanel)
        Me.toolTab.Controls.Add(Me.RibbonGroup27)
        Me.toolTab.Controls.Add(Me.RibbonGroup1)
        Me.toolTab.KeyTip = Nothing
        Me.toolTab.Name = "toolTab"
        Me.ToolTip1.SetToolTip(Me.toolTab, resources.GetString("toolTab.ToolTip"))
        '
        'RibbonGroup20
        '
        resources.ApplyResources(Me.RibbonGroup20, "RibbonGroup20")
        Me.RibbonGroup20.Controls.Add(Me.ribToolsSiteUploader)
        Me.RibbonGroup20.Controls.Add(Me.ribToolsSiteManager)
        Me.RibbonGroup20.Controls.Add(Me.ribToolsFlashConverter)
        Me.RibbonGroup20.Controls.Add(Me.ribToolsWebService)
        Me.RibbonGroup20.DialogLauncherButtonVisible = False
        Me.RibbonGroup20.Name = "RibbonGroup20"
        Me.ToolTip1.SetToolTip(Me.RibbonGroup20, resources.GetString("RibbonGroup20.ToolTip"))
        '
        'ribToolsSiteUploader
        '
        resources.ApplyResources(Me.ribToolsSiteUploader, "ribToolsSiteUploader")
        Me.ribToolsSiteUploader.Id = "2d55aaee-79d4-46ac-89c7-429dd9727ccc"
        Me.ribToolsSiteUploader.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsSiteUploader.LargeImages.Images"), System.Drawing.Image))})
        Me.ribToolsSiteUploader.Name = "ribToolsSiteUploader"
        Me.ToolTip1.SetToolTip(Me.ribToolsSiteUploader, resources.GetString("ribToolsSiteUploader.ToolTip"))
        '
        'ribToolsSiteManager
        '
        resources.ApplyResources(Me.ribToolsSiteManager, "ribToolsSiteManager")
        Me.ribToolsSiteManager.Id = "7179f2f5-0b41-4977-9ff6-4770faeaa415"
        Me.ribToolsSiteManager.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsSiteManager.LargeImages.Images"), System.Drawing.Image))})
        Me.ribToolsSiteManager.Name = "ribToolsSiteManager"
        Me.ToolTip1.SetToolTip(Me.ribToolsSiteManager, resources.GetString("ribToolsSiteManager.ToolTip"))
        '
        'ribToolsFlashConverter
        '
        resources.ApplyResources(Me.ribToolsFlashConverter, "ribToolsFlashConverter")
        Me.ribToolsFlashConverter.Id = "181fc9b6-749f-4d2f-a03d-6209667c6ee0"
        Me.ribToolsFlashConverter.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsFlashConverter.LargeImages.Images"), System.Drawing.Image))})
        Me.ribToolsFlashConverter.Name = "ribToolsFlashConverter"
        Me.ToolTip1.SetToolTip(Me.ribToolsFlashConverter, resources.GetString("ribToolsFlashConverter.ToolTip"))
        '
        'ribToolsWebService
        '
        resources.ApplyResources(Me.ribToolsWebService, "ribToolsWebService")
        Me.ribToolsWebService.Id = "98d25e0d-0688-4b2c-abdf-d7fdba80f4a5"
        Me.ribToolsWebService.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsWebService.LargeImages.Images"), System.Drawing.Image))})
        Me.ribToolsWebService.Name = "ribToolsWebService"
        Me.ToolTip1.SetToolTip(Me.ribToolsWebService, resources.GetString("ribToolsWebService.ToolTip"))
        '
        'ribDruide
        '
        resources.ApplyResources(Me.ribDruide, "ribDruide")
        Me.ribDruide.Controls.Add(Me.dictRbnBtn)
        Me.ribDruide.Controls.Add(Me.guideRbnBtn)
        Me.ribDruide.Controls.Add(Me.Separator4)
        Me.ribDruide.Controls.Add(Me.correctRbnBtn)
        Me.ribDruide.Controls.Add(Me.Separator3)
        Me.ribDruide.Controls.Add(Me.ribToolsWebElixir)
        Me.ribDruide.DialogLauncherButtonVisible = False
        Me.ribDruide.Name = "ribDruide"
        Me.ToolTip1.SetToolTip(Me.ribDruide, resources.GetString("ribDruide.ToolTip"))
        '
        'dictRbnBtn
        '
        resources.ApplyResources(Me.dictRbnBtn, "dictRbnBtn")
        Me.dictRbnBtn.ButtonScreenTip.Text = resources.GetString("dictRbnBtn.ButtonScreenTip.Text")
        Me.dictRbnBtn.DescriptionText = Nothing
        Me.dictRbnBtn.DropDownScreenTip.Text = resources.GetString("dictRbnBtn.DropDownScreenTip.Text")
        Me.dictRbnBtn.Id = "94065259-ad12-49d5-9ef0-35955e388cd7"
        Me.dictRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("dictRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.dictRbnBtn.Name = "dictRbnBtn"
        Me.dictRbnBtn.Popup = Me.PopupMenu3
        Me.ToolTip1.SetToolTip(Me.dictRbnBtn, resources.GetString("dictRbnBtn.ToolTip"))
        '
        'PopupMenu3
        '
        Me.PopupMenu3.Items.AddRange(New System.Windows.Forms.Control() {Me.defdictBtn, Me.locutdictBtn, Me.syndictBtn, Me.antodictBtn, Me.cooccurdictBtn, Me.conjugdictBtn, Me.famdictBtn, Me.analogdictBtn, Me.citedictBtn, Me.anagramdictBtn})
        Me.PopupMenu3.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu3.PlacementMode = Elegant.Ui.PopupPlacementMode.RightOverlap
        Me.PopupMenu3.Size = New System.Drawing.Size(100, 100)
        '
        'defdictBtn
        '
        resources.ApplyResources(Me.defdictBtn, "defdictBtn")
        Me.defdictBtn.Id = "6911a84b-fa58-4e37-88a6-89f1c53b50a5"
        Me.defdictBtn.Name = "defdictBtn"
        Me.ToolTip1.SetToolTip(Me.defdictBtn, resources.GetString("defdictBtn.ToolTip"))
        '
        'locutdictBtn
        '
        resources.ApplyResources(Me.locutdictBtn, "locutdictBtn")
        Me.locutdictBtn.Id = "51e70fb5-de28-4462-99bb-e0a5e5a9b26e"
        Me.locutdictBtn.Name = "locutdictBtn"
        Me.ToolTip1.SetToolTip(Me.locutdictBtn, resources.GetString("locutdictBtn.ToolTip"))
        '
        'syndictBtn
        '
        resources.ApplyResources(Me.syndictBtn, "syndictBtn")
        Me.syndictBtn.Id = "e813aeb1-4c0b-4934-8b80-8657732d1f9f"
        Me.syndictBtn.Name = "syndictBtn"
        Me.ToolTip1.SetToolTip(Me.syndictBtn, resources.GetString("syndictBtn.ToolTip"))
        '
        'antodictBtn
        '
        resources.ApplyResources(Me.antodictBtn, "antodictBtn")
        Me.antodictBtn.Id = "60f2d44e-2cc8-449f-859a-88808c9d07fe"
        Me.antodictBtn.Name = "antodictBtn"
        Me.ToolTip1.SetToolTip(Me.antodictBtn, resources.GetString("antodictBtn.ToolTip"))
        '
        'cooccurdictBtn
        '
        resources.ApplyResources(Me.cooccurdictBtn, "cooccurdictBtn")
        Me.cooccurdictBtn.Id = "603cd434-c499-4f2b-a51b-3bc5dbe05f7d"
        Me.cooccurdictBtn.Name = "cooccurdictBtn"
        Me.ToolTip1.SetToolTip(Me.cooccurdictBtn, resources.GetString("cooccurdictBtn.ToolTip"))
        '
        'conjugdictBtn
        '
        resources.ApplyResources(Me.conjugdictBtn, "conjugdictBtn")
        Me.conjugdictBtn.Id = "a35eac78-bdee-4933-b510-2ab3b74bd4a8"
        Me.conjugdictBtn.Name = "conjugdictBtn"
        Me.ToolTip1.SetToolTip(Me.conjugdictBtn, resources.GetString("conjugdictBtn.ToolTip"))
        '
        'famdictBtn
        '
        resources.ApplyResources(Me.famdictBtn, "famdictBtn")
        Me.famdictBtn.Id = "1031f940-aa0e-4152-ab92-ffec9422d2cd"
        Me.famdictBtn.Name = "famdictBtn"
        Me.ToolTip1.SetToolTip(Me.famdictBtn, resources.GetString("famdictBtn.ToolTip"))
        '
        'analogdictBtn
        '
        resources.ApplyResources(Me.analogdictBtn, "analogdictBtn")
        Me.analogdictBtn.Id = "de740ea3-839c-4a19-b7f3-a62d033bd334"
        Me.analogdictBtn.Name = "analogdictBtn"
        Me.ToolTip1.SetToolTip(Me.analogdictBtn, resources.GetString("analogdictBtn.ToolTip"))
        '
        'citedictBtn
        '
        resources.ApplyResources(Me.citedictBtn, "citedictBtn")
        Me.citedictBtn.Id = "e6199fa4-6e8f-4662-ab1b-30c8f20c781e"
        Me.citedictBtn.Name = "citedictBtn"
        Me.ToolTip1.SetToolTip(Me.citedictBtn, resources.GetString("citedictBtn.ToolTip"))
        '
        'anagramdictBtn
        '
        resources.ApplyResources(Me.anagramdictBtn, "anagramdictBtn")
        Me.anagramdictBtn.Id = "ec293d9a-44cd-43c4-ba18-25af7f7f4bef"
        Me.anagramdictBtn.Name = "anagramdictBtn"
        Me.ToolTip1.SetToolTip(Me.anagramdictBtn, resources.GetString("anagramdictBtn.ToolTip"))
        '
        'guideRbnBtn
        '
        resources.ApplyResources(Me.guideRbnBtn, "guideRbnBtn")
        Me.guideRbnBtn.ButtonScreenTip.Text = resources.GetString("guideRbnBtn.ButtonScreenTip.Text")
        Me.guideRbnBtn.DescriptionText = Nothing
        Me.guideRbnBtn.DropDownScreenTip.Text = resources.GetString("guideRbnBtn.DropDownScreenTip.Text")
        Me.guideRbnBtn.Id = "68e087ef-5c10-431e-a1e1-af5953a9b386"
        Me.guideRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("guideRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.guideRbnBtn.Name = "guideRbnBtn"
        Me.guideRbnBtn.Popup = Me.PopupMenu4
        Me.ToolTip1.SetToolTip(Me.guideRbnBtn, resources.GetString("guideRbnBtn.ToolTip"))
        '
        'PopupMenu4
        '
        Me.PopupMenu4.Items.AddRange(New System.Windows.Forms.Control() {Me.orthoguideBtn, Me.lexguideBtn, Me.gramguideBtn, Me.synguideBtn, Me.poncguideBtn, Me.styleguideBtn, Me.redacguideBtn, Me.typeguideBtn, Me.rectiguideBtn, Me.pointsguideBtn})
        Me.PopupMenu4.KeepPopupsWithOffsetPlacementWithinPlacementArea = False
        Me.PopupMenu4.PlacementMode = Elegant.Ui.PopupPlacementMode.RightOverlap
        Me.PopupMenu4.Size = New System.Drawing.Size(100, 100)
        '
        'orthoguideBtn
        '
        resources.ApplyResources(Me.orthoguideBtn, "orthoguideBtn")
        Me.orthoguideBtn.Id = "0df7934d-1067-42cf-8115-74cf7f9327a9"
        Me.orthoguideBtn.Name = "orthoguideBtn"
        Me.ToolTip1.SetToolTip(Me.orthoguideBtn, resources.GetString("orthoguideBtn.ToolTip"))
        '
        'lexguideBtn
        '
        resources.ApplyResources(Me.lexguideBtn, "lexguideBtn")
        Me.lexguideBtn.Id = "4f42954c-06b9-444b-ad4f-d43ad0d33c16"
        Me.lexguideBtn.Name = "lexguideBtn"
        Me.ToolTip1.SetToolTip(Me.lexguideBtn, resources.GetString("lexguideBtn.ToolTip"))
        '
        'gramguideBtn
        '
        resources.ApplyResources(Me.gramguideBtn, "gramguideBtn")
        Me.gramguideBtn.Id = "94a3eccb-a7f2-4172-a3eb-8a1ea3a854ff"
        Me.gramguideBtn.Name = "gramguideBtn"
        Me.ToolTip1.SetToolTip(Me.gramguideBtn, resources.GetString("gramguideBtn.ToolTip"))
        '
        'synguideBtn
        '
        resources.ApplyResources(Me.synguideBtn, "synguideBtn")
        Me.synguideBtn.Id = "1404f9a8-1ec7-4da9-83f2-cc04f4f9f5ac"
        Me.synguideBtn.Name = "synguideBtn"
        Me.ToolTip1.SetToolTip(Me.synguideBtn, resources.GetString("synguideBtn.ToolTip"))
        '
        'poncguideBtn
        '
        resources.ApplyResources(Me.poncguideBtn, "poncguideBtn")
        Me.poncguideBtn.Id = "a75062e3-4dd2-49db-a25d-783416a1a54b"
        Me.poncguideBtn.Name = "poncguideBtn"
        Me.ToolTip1.SetToolTip(Me.poncguideBtn, resources.GetString("poncguideBtn.ToolTip"))
        '
        'styleguideBtn
        '
        resources.ApplyResources(Me.styleguideBtn, "styleguideBtn")
        Me.styleguideBtn.Id = "7f27fe99-9107-48c2-b09e-493ec2b9602b"
        Me.styleguideBtn.Name = "styleguideBtn"
        Me.ToolTip1.SetToolTip(Me.styleguideBtn, resources.GetString("styleguideBtn.ToolTip"))
        '
        'redacguideBtn
        '
        resources.ApplyResources(Me.redacguideBtn, "redacguideBtn")
        Me.redacguideBtn.Id = "5157a121-e2a3-4e57-9dec-8f21b4945828"
        Me.redacguideBtn.Name = "redacguideBtn"
        Me.ToolTip1.SetToolTip(Me.redacguideBtn, resources.GetString("redacguideBtn.ToolTip"))
        '
        'typeguideBtn
        '
        resources.ApplyResources(Me.typeguideBtn, "typeguideBtn")
        Me.typeguideBtn.Id = "b46e4f5a-8174-49fb-8599-98051646fd2c"
        Me.typeguideBtn.Name = "typeguideBtn"
        Me.ToolTip1.SetToolTip(Me.typeguideBtn, resources.GetString("typeguideBtn.ToolTip"))
        '
        'rectiguideBtn
        '
        resources.ApplyResources(Me.rectiguideBtn, "rectiguideBtn")
        Me.rectiguideBtn.Id = "f76d6f84-2af9-4a4c-8ea5-6b8023599cc8"
        Me.rectiguideBtn.Name = "rectiguideBtn"
        Me.ToolTip1.SetToolTip(Me.rectiguideBtn, resources.GetString("rectiguideBtn.ToolTip"))
        '
        'pointsguideBtn
        '
        resources.ApplyResources(Me.pointsguideBtn, "pointsguideBtn")
        Me.pointsguideBtn.Id = "8c096bec-33a3-4b40-be1d-58c63248cb7f"
        Me.pointsguideBtn.Name = "pointsguideBtn"
        Me.ToolTip1.SetToolTip(Me.pointsguideBtn, resources.GetString("pointsguideBtn.ToolTip"))
        '
        'Separator4
        '
        resources.ApplyResources(Me.Separator4, "Separator4")
        Me.Separator4.Id = "d43a8600-a9c2-4ff1-bb1f-f16350481010"
        Me.Separator4.Name = "Separator4"
        Me.ToolTip1.SetToolTip(Me.Separator4, resources.GetString("Separator4.ToolTip"))
        '
        'correctRbnBtn
        '
        resources.ApplyResources(Me.correctRbnBtn, "correctRbnBtn")
        Me.correctRbnBtn.Id = "c6fa85d0-f461-4aa6-a2b4-7b764aae5eea"
        Me.correctRbnBtn.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("correctRbnBtn.LargeImages.Images"), System.Drawing.Image))})
        Me.correctRbnBtn.Name = "correctRbnBtn"
        Me.ToolTip1.SetToolTip(Me.correctRbnBtn, resources.GetString("correctRbnBtn.ToolTip"))
        '
        'Separator3
        '
        resources.ApplyResources(Me.Separator3, "Separator3")
        Me.Separator3.Id = "4068c219-80d7-401f-b3d6-cea1b9fbfc92"
        Me.Separator3.Name = "Separator3"
        Me.ToolTip1.SetToolTip(Me.Separator3, resources.GetString("Separator3.ToolTip"))
        '
        'ribToolsWebElixir
        '
        resources.ApplyResources(Me.ribToolsWebElixir, "ribToolsWebElixir")
        Me.ribToolsWebElixir.Id = "2747c807-2cbd-42c6-a43a-a7482ccfbcc5"
        Me.ribToolsWebElixir.LargeImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribToolsWebElixir.LargeImages.Images"), System.Drawing.Image))})
        Me.ribToolsWebElixir.Name = "ribToolsWebElixir"
        Me.ToolTip1.SetToolTip(Me.ribToolsWebElixir, resources.GetString("ribToolsWebElixir.ToolTip"))
        '
        'ribGridPanel
        '
        resources.ApplyResources(Me.ribGridPanel, "ribGridPanel")
        Me.ribGridPanel.Controls.Add(Me.ribHomeGridVisible)
        Me.ribGridPanel.Controls.Add(Me.ribHomeGridActive)
        Me.ribGridPanel.Controls.Add(Me.ribHomeGridColor)
        Me.ribGridPanel.Controls.Add(Me.Panel2)
        Me.ribGridPanel.DialogLauncherButtonVisible = False
        Me.ribGridPanel.Name = "ribGridPanel"
        Me.ToolTip1.SetToolTip(Me.ribGridPanel, resources.GetString("ribGridPanel.ToolTip"))
        '
        'ribHomeGridVisible
        '
        resources.ApplyResources(Me.ribHomeGridVisible, "ribHomeGridVisible")
        Me.ribHomeGridVisible.Id = "372970b8-9175-43fe-bb72-f3117be68e18"
        Me.ribHomeGridVisible.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomeGridVisible.Name = "ribHomeGridVisible"
        Me.ribHomeGridVisible.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeGridVisible.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribHomeGridVisible, resources.GetString("ribHomeGridVisible.ToolTip"))
        '
        'ribHomeGridActive
        '
        resources.ApplyResources(Me.ribHomeGridActive, "ribHomeGridActive")
        Me.ribHomeGridActive.Id = "71e09ec5-d97f-4bf0-9e1f-b7a7b4c9a074"
        Me.ribHomeGridActive.InformativenessFixedLevel = "Elegant.Ui.RibbonGroupButtonInformativenessLevel:SmallImageWithText"
        Me.ribHomeGridActive.Name = "ribHomeGridActive"
        Me.ribHomeGridActive.SmallImages.Images.AddRange(New Elegant.Ui.ControlImage() {New Elegant.Ui.ControlImage("Normal", CType(resources.GetObject("ribHomeGridActive.SmallImages.Images"), System.Drawing.Image))})
        Me.ToolTip1.SetToolTip(Me.ribHomeGridActive, resources.GetString("ribHomeGridActive.ToolTip"))
        '
        'ribHomeGridColor
        '
        resources.ApplyResources(Me.ribHomeGridColor, "ribHomeGridColor")
        Me.ribHomeGridColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ribHomeGridColor.Editable = False
        Me.ribHomeGridColor.FormattingEnabled = False
        Me.ribHomeGridColor.Id = "94dd6a0e-d10a-4503-b2ae-c93243399cb5"
        Me.ribHomeGridColor.ItemHeight = 15
        Me.ribHomeGridColor.Name = "ribHomeGridColor"
        Me.ribHomeGridColor.TextEditorWidth = 18
        Me.ToolTip1.SetToolTip(Me.ribHomeGridColor, resources.GetString("ribHomeGridColor.ToolTip"))
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.ribHomeGridHeight)
        Me.Panel2.Controls.Add(Me.ribHomeGridWidth)
        Me.Panel2.Controls.Add(Me.Label2)
    End Sub

#End Region

End Class
