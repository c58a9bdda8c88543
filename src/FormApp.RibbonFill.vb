' Runs the main form's one-time startup display and keeps the ribbon's galleries and contextual
' groups in step with the active document. The Shown handler opens documents passed on the command
' line, otherwise downloads a template project or reopens the latest history file, then restores
' grid and window preferences and starts announcement and update checks on background tasks. The
' gallery routines turn library collections, palette styles and navigation-bar items into gallery
' items whose Data keeps the source object. The UpdateToolbar routines read the active document's
' selection through its kernel to set visibility, enabled and pressed states, with m_updatetoolbar
' raised while they run.
Imports System.Web
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Text.RegularExpressions
Imports Elegant.Ui
Imports LMWebCreatorKernelRes10
Imports LMWebCreatorKernelRes10.VBHelpers
Imports LMHypKernelWrp10
Imports Newtonsoft.Json
Imports System.Threading.Tasks

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ' Summary:
    '     Exécution de l'affichage de l'application après son chargement
    Private Sub FormApp_Shown(sender As Object, e As Global.System.EventArgs)

        ' m_shown limits the startup sequence to the first Shown event; it is set before any
        ' document is opened, so a repeated event during that work exits here too.
        If m_shown Then
            Exit Sub
        End If

        m_shown = True
        WriteInitLogMessage("Closing splash", False)
        ' The startup window is closed before any document or backstage view is shown.
        formload.CloseEnd(False) 'cacher la fenêtre de démarrage
        Dim args() As String = GetCommandLineArgs() ' Retrieve the command line arguments.

        ' InstallerName can carry a template folder name between two --WC-- markers, extracted
        ' below.
        Dim mpreffolder = m_preference.InstallerName

        ' Command-line arguments take precedence over both the template download and reopening the
        ' history file.
        If args IsNot Nothing Then

            If m_bidonkernel.isjQueryMobileVersion() Then
                OpenDocumentsMobile(args)
            Else
                OpenDocuments(args)
            End If

            ' The backstage view is hidden only once a document child window actually exists, so a
            ' failed open leaves it as it was.
            If ActiveMdiChild Is Nothing = False Then
                ribFormApp.BackstageViewVisible = False
            End If

        Else
            ' The template path applies only outside the isjQueryMobileVersion mode; with `And`,
            ' both operands are evaluated every time.
            If (m_bidonkernel.isjQueryMobileVersion = False And mpreffolder <> "") Then

                ' The loading panel is shown with a marquee bar while the download runs
                ' asynchronously.
                panelLoading.Visible = True
                LoadingProgress.Value = 100
                LoadingProgress.Style = ProgressBarStyle.Marquee

                ' On peut capter toutes les parties que l'on souhaite avec les parenthèses. Premier groupe = Groups(1)
                Dim myRegex As String = "--WC--(.*)--WC--"
                ' Group 1 captures the text between the markers; for example,
                ' "setup--WC--blog--WC--" gives "blog". `(.*)` is greedy, so with three markers
                ' the capture runs from the first to the last.
                Dim m As Match = Regex.Match(mpreffolder, myRegex, RegexOptions.IgnoreCase)
                Dim templatefolder = m.Groups(1).Value
                Dim pathprojectfolder As String = Nothing

                ' pathprojectfolder is filled by reference from the kernel's "Path_Projects"
                ' setting.
                m_bidonkernel.GetOpenFileInitialDirectory("Path_Projects", pathprojectfolder)
                Dim webdownloader As New WebDownloader
                Dim urlprefix = FormTemplateCreator.GetTemplateCreatorURL(True)

                ' The remote URL is the prefix plus the folder name, and the archive is extracted
                ' into a same-named subfolder of the projects folder. Shown does not wait for it:
                ' the ribbon setup below runs first, and LoadProjectAfterTemplateDownload is
                ' called when the download finishes.
                webdownloader.DownloadAndExtractAsync(urlprefix & templatefolder, System.IO.Path.Combine(pathprojectfolder, templatefolder), AddressOf LoadProjectAfterTemplateDownload, Nothing, Nothing)


            ElseIf (m_preference.GetNbHistoryFiles > 0) AndAlso m_bidonkernel.GetAppSwitch("features", "openRecentProjectOnStartup", 1) = 1 Then
                ' Index 0 is the most recent history entry; this branch runs only when history is
                ' non-empty and the features/openRecentProjectOnStartup switch returns 1.
                Dim fileName As String = m_preference.GetHistoryFile(0)
                ' A history entry whose file no longer exists opens the backstage view on the
                ' Recent tab instead.
                If File.Exists(fileName) Then
                    ' A one-element array lets the history file go through the same open routines
                    ' as command-line arguments.
                    args = New String(0) {}
                    args(0) = fileName
                    If m_bidonkernel.isjQueryMobileVersion() Then
                        OpenDocumentsMobile(args)
                    Else
                        OpenDocuments(args)
                    End If
                Else
                    ribFormApp.BackstageViewVisible = True
                    ribTabControlOpen.SelectedTabPage = ribTabPageRecent
                End If

                If ActiveMdiChild Is Nothing = False Then
                    ribFormApp.BackstageViewVisible = False
                End If
            End If

        End If

        ' The ribbon's grid and nesting controls are set from preferences on every startup path,
        ' including the asynchronous template download.
        ribHomeGridVisible.Pressed = m_preference.GridVisible
        ribHomeGridActive.Pressed = m_preference.GridActive
        ribHomeGridWidth.Text = m_preference.GridW.ToString
        ribHomeGridHeight.Text = m_preference.GridH.ToString

        ribSelectionNestingModeActive.Pressed = m_preference.NestingModeActive

        ribToolsSiteUploader.Visible = False

        ' The net result is accueilTab selected, with pageTab made current once in between.
        ribFormApp.CurrentTabPage = accueilTab
        ribFormApp.CurrentTabPage = pageTab
        ribFormApp.CurrentTabPage = accueilTab

        ' Only globalmax = 1 maximizes; any other value gives a normal window, whose Left then
        ' comes from gformAppLeft.
        If globalmax = 1 Then
            WindowState = FormWindowState.Maximized
        Else
            WindowState = FormWindowState.Normal
        End If
        Me.Left = gformAppLeft

        formAnnouncement = New FormAnnouncement(m_bidonkernel, m_preference, Me)
        ' CheckAnnounces and CheckUpdate run on thread-pool threads, and their tasks are not
        ' awaited, so Shown returns without waiting for either check.
        Dim announcement = Task.Run(AddressOf formAnnouncement.CheckAnnounces)


        formUpdateService = New FormUpdateService(m_bidonkernel, m_preference, Me)
        Dim update = Task.Run(AddressOf formUpdateService.CheckUpdate)


        If m_bidonkernel.isjQueryMobileVersion() Then
            displayMcTutorials()
        End If

        If Not m_bidonkernel.isjQueryMobileVersion() Then
        End If

    End Sub

    Sub displayMcTutorials()

    End Sub



    ''' <summary>
    ''' Each navigation-bar group title is set from its RES_NB_GRP_* string in m_ResManString.
    ''' </summary>
    Private Sub LocalizeRibbon()
        NavigationBarGroupCommon.Title = m_ResManString.GetString("RES_NB_GRP_COMMON")
        NavigationBarGroupLayout.Title = m_ResManString.GetString("RES_NB_GRP_LAYOUT")
        NavigationBarGroupMultimedia.Title = m_ResManString.GetString("RES_NB_GRP_MULTIMEDIA")
        NavigationBarGroupData.Title = m_ResManString.GetString("RES_NB_GRP_DATA")
        NavigationBarGroupSocial.Title = m_ResManString.GetString("RES_NB_GRP_SOCIAL")
        NavigationBarGroupDeprecated.Title = m_ResManString.GetString("RES_NB_GRP_DEPRECATED")
    End Sub

    ''' <summary>
    ''' InIdle and m_updatingMenu stay True for the whole idle pass, covering both UpdateMenu and
    ''' the sleep, and are cleared together at the end.
    ''' </summary>
    Private Sub OnIdle(sender As Object, e As EventArgs)
        InIdle = True

        m_updatingMenu = True
        UpdateMenu()

        ' Attention : cette ligne permet de laisser la boucle principale de l'application s'executer dans mon application.
        ' Sans elle, c'est comme si l'exe etait bloque et ne pouvait traiter aucun messages de enums Windows
        System.Threading.Thread.Sleep(5)

        m_updatingMenu = False

        InIdle = False
    End Sub

    ''' <summary>
    ''' Each LML in the collection becomes a gallery category named after it, holding one item per
    ''' image. Nothing or an empty collection leaves the gallery as it was, and nothing is cleared
    ''' first, so a second call appends another set of categories and items.
    ''' </summary>
    Public Sub FillRibGalerieImages(listlml As Collection)

        If listlml Is Nothing Then
            Exit Sub
        End If

        If listlml.Count = 0 Then
            Exit Sub
        End If

        ' Parcourir la liste des images
        Dim image As ClassLibraries.LibImage
        Dim lml As ClassLibraries.LML
        Dim item As GalleryItem
        Dim galitemcat As GalleryItemCategory
        ' The typed loop variables convert each Collection element at run time, so an element of
        ' another type throws InvalidCastException.
        For Each lml In listlml
            galitemcat = New GalleryItemCategory(lml.name, lml.name, True, False)
            GalleryImages.ItemCategories.Add(galitemcat)

            For Each image In lml.ListObjects
                ' Items have no picture, show the image Description as caption, and use lml.name
                ' as category so they fall under the category added just above.
                item = New GalleryItem(Nothing, image.Description, lml.name)
                ' Associer l'objet image à la galerie appropriée
                item.Data = image
                'ajout dans la galerie appropriée
                GalleryImages.Items.Add(item)
            Next

        Next

    End Sub

    ''' <summary>
    ''' Unlike images, flash items get no category, so every library's entries go into GalleryFlashs
    ''' as a single flat list, appended after any existing items.
    ''' </summary>
    Public Sub FillRibGalerieFlashs(listlml As Collection)

        If listlml Is Nothing Then
            Exit Sub
        End If

        If listlml.Count = 0 Then
            Exit Sub
        End If

        ' Parcourir la liste des animations flash
        Dim flash As ClassLibraries.LibFlash
        Dim lml As ClassLibraries.LML
        Dim item As GalleryItem
        For Each lml In listlml
            For Each flash In lml.ListObjects
                item = New GalleryItem(Nothing, flash.Description, Nothing)
                ' Associer l'objet à la galerie appropriée
                item.Data = flash
                'ajout dans la galerie appropriée
                GalleryFlashs.Items.Add(item)
            Next

        Next

    End Sub

    ''' <summary>
    ''' Same flattening as for flashes, with LibAnim objects kept in Data for GalleryVideos.
    ''' </summary>
    Public Sub FillRibGalerieVideos(listlml As Collection)

        If listlml Is Nothing Then
            Exit Sub
        End If

        If listlml.Count = 0 Then
            Exit Sub
        End If

        ' Parcourir la liste des vidéos
        Dim libanime As ClassLibraries.LibAnim
        Dim lml As ClassLibraries.LML
        Dim item As GalleryItem
        For Each lml In listlml
            For Each libanime In lml.ListObjects
                item = New GalleryItem(Nothing, libanime.Description, Nothing)
                ' Associer l'objet à la galerie appropriée
                item.Data = libanime
                'ajout dans la galerie appropriée
                GalleryVideos.Items.Add(item)
            Next

        Next

    End Sub

    ''' <summary>
    ''' Same flattening for sounds, with each LibSound kept in Data for GallerySounds.
    ''' </summary>
    Public Sub FillRibGalerieSounds(listlml As Collection)

        If listlml Is Nothing Then
            Exit Sub
        End If

        If listlml.Count = 0 Then
            Exit Sub
        End If

        ' Parcourir la liste des sons
        Dim sound As ClassLibraries.LibSound
        Dim lml As ClassLibraries.LML
        Dim item As GalleryItem
        For Each lml In listlml
            For Each sound In lml.ListObjects
                item = New GalleryItem(Nothing, sound.Description, Nothing)
                ' Associer l'objet son à la galerie appropriée
                item.Data = sound
                'ajout dans la galerie appropriée
                GallerySounds.Items.Add(item)
            Next
        Next

    End Sub

    ''' <summary>
    ''' m_palettes is replaced by a new ClassPalettes on every call, before any early exit, so the
    ''' galleries are filled only when styles exist and the active document has a kernel.
    ''' </summary>
    Public Sub FillRibPalette()

        m_palettes = New ClassPalettes(Me)
        If m_palettes Is Nothing Then
            Exit Sub
        End If
        If m_palettes.m_paletteStyles.Count = 0 Then
            Exit Sub
        End If
        ' Déterminer si les palettes doivent être activées, informations dépendant du document
        Dim document As FormDocument = ActiveMdiChild
        If document Is Nothing OrElse document.m_kernel Is Nothing Then
            Exit Sub
        End If
        Dim kernel As CLMKernel = document.m_kernel
        If m_disabledPalette Is Nothing Then
            ' The disabled thumbnail is built once from the first style (Collection indices start
            ' at 1) and then cached in m_disabledPalette.
            m_disabledPalette = CreateDisabledPaletteImage32x32(m_palettes.m_paletteStyles(1))
        End If
        If kernel.isjQueryMobileVersion Then
            Dim i As Integer
            ' The loop walks backwards because Collection.Remove(i) shifts later items down; going
            ' from Count to 1 keeps every unvisited index valid.
            For i = m_palettes.m_paletteStyles.Count To 1 Step -1
                Dim style As ClassPalettes.PaletteStyle
                style = m_palettes.m_paletteStyles(i)
                ' A style is dropped when its three r values match, its three g values match and
                ' its three b values match; for example, r=(10,10,10), g=(20,20,20), b=(30,30,30)
                ' is removed, while r=(10,10,11) keeps it. The removal changes m_palettes itself.
                If style.r(0) = style.r(1) And style.r(1) = style.r(2) And style.g(0) = style.g(1) And style.g(1) = style.g(2) And style.b(0) = style.b(1) And style.b(1) = style.b(2) Then
                    m_palettes.m_paletteStyles.Remove(i)
                End If
            Next i
        End If

        ' Passer en revue les palettes de styles chargées pour en lire les sections
        Dim listsections = New Collection
        ' Section names are deduplicated in first-seen order. After the inner loop, section holds
        ' either the match or the last name checked, so comparing it with m_section decides
        ' whether to add; for example, sections Header, Header, Footer give Header, Footer.
        Dim section = ""
        Dim style2 As ClassPalettes.PaletteStyle
        For Each style2 In m_palettes.m_paletteStyles

            For Each section In listsections
                If section = style2.m_section Then
                    Exit For
                End If
            Next
            If section <> style2.m_section Then
                listsections.Add(style2.m_section)
            End If
        Next

        ' Peupler la galerie des palettes avec les catégories de sections
        For Each section In listsections
            ' Every section is added as a gallery category before any item that refers to it by
            ' name.
            Dim galitemcat As New GalleryItemCategory(section, section, True, True)
            GalleryPalette.ItemCategories.Add(galitemcat)
        Next

        ' Passer en revue les palettes de styles chargées pour en constituer les vignettes et les enregistrer dans la galerie prévue à cet effet
        For Each style2 In m_palettes.m_paletteStyles
            ' Générer une image en fonction des couleurs
            Dim paletteImage As System.Drawing.Image = CreateImageFromPaletteStye32x32(style2)

            ' Créer une instance d'élément de galerie et l'affecter à la Galerie ad'hoc
            Dim paletteItem = New GalleryItem(paletteImage, style2.m_styleName, style2.m_section)


            ' Associer l'objet image à la galerie appropriée
            paletteItem.Data = style2

            ' Each item's thumbnail comes from the style's colours, its caption is the style name,
            ' and its section string places it in the matching category; Data keeps the
            ' PaletteStyle.
            GalleryPalette.Items.Add(paletteItem)
        Next

    End Sub

    ''' <summary>
    ''' GalleryElements mirrors ribNavBarObjets outside isjQueryMobileVersion mode, with one
    ''' category per group title and Data keeping each NavigationBarItem. When skipHidden is True,
    ''' hidden groups and disabled items are left out.
    ''' </summary>
    Public Sub FillRibElements(skipHidden As Boolean)
        If m_bidonkernel.isjQueryMobileVersion Then
            Return
        End If
        Dim group As NavigationBarGroup
        Dim bar As NavigationBarGroupItemsContainer
        Dim itemBar As NavigationBarItem
        For Each group In ribNavBarObjets.Groups
            If skipHidden And Not group.Visible Then
                Continue For
            End If

            ' Parcourir la liste des éléments
            Dim galleryGroup As New GalleryItemCategory(group.Title, group.Title, True, True)
            GalleryElements.ItemCategories.Add(galleryGroup)
            ' CType throws if a group's ContentControl is not a NavigationBarGroupItemsContainer.
            bar = CType(group.ContentControl, NavigationBarGroupItemsContainer)
            For Each itemBar In bar.Items
                If skipHidden And Not itemBar.Enabled Then
                    Continue For
                End If

                ' Créer un élément de galerie à partir de l'objet
                ' L'image est associé en fonction de la version (Office 2003/Office 2007)
                ' Le label est associé à la légende de l'élément
                Dim galItem As New Elegant.Ui.GalleryItem(itemBar.DefaultLargeImage, itemBar.Text, group.Title)

                ' Associer l'objet image à la galerie appropriée
                galItem.Data = itemBar

                'ajout dans la galerie appropriée
                GalleryElements.Items.Add(galItem)
            Next
        Next
    End Sub


    ''' <summary>
    ''' Cut, Copy, ToFront and ToBack need a selection (state), no page (flagpage False) and ngroup
    ''' = 0, while Delete ignores ngroup. For example, state True, flagpage False and ngroup 2
    ''' disable Cut but keep Delete enabled. Project Manager is always enabled.
    ''' </summary>
    Private Sub EnableSelectedElementsTools(state As Boolean, flagpage As Boolean, ngroup As Integer)
        ' traiter les instances sélectionnées
        C1CmdCut.Enabled = state And Not flagpage And ngroup = 0
        C1CmdCopy.Enabled = state And Not flagpage And ngroup = 0
        C1CmdDelete.Enabled = state And Not flagpage
        C1CmdProjectManager.Enabled = True

        If ActiveMdiChild Is Nothing = False Then
            ' The group commands follow the active document's own answers, and AddGroup does not
            ' depend on state; without a document they are all disabled.
            Dim doc As FormDocument = CType(ActiveMdiChild, FormDocument)
            C1SubAddGroup.Enabled = doc.AddGroupEnabled()
            C1CmdRemoveGroup.Enabled = state And doc.GroupSelected()
            C1CmdRemoveFromGroup.Enabled = state And doc.GroupedObjectSelected()
            C1CmdGroupSelectAll.Enabled = state And doc.GroupSelected()
        Else
            C1SubAddGroup.Enabled = False
            C1CmdRemoveGroup.Enabled = False
            C1CmdRemoveFromGroup.Enabled = False
            C1CmdGroupSelectAll.Enabled = False
        End If
        C1CmdToFront.Enabled = state And Not flagpage And ngroup = 0
        C1CmdToBack.Enabled = state And Not flagpage And ngroup = 0

    End Sub

    ''' <summary>
    ''' RibbonGroup7 is visible only when something is selected, no selected object has dllname
    ''' "LMPAGE.DLL", and at least one has HeaderFooter 0. With no active document, allHF stays
    ''' True, so the group is hidden.
    ''' </summary>
    Public Sub UpdateToolbarAddToParent()
        m_updatetoolbar = True

        Dim visibility = True
        Dim allHF As Boolean = True
        Dim form As FormDocument = ActiveMdiChild
        If form IsNot Nothing AndAlso form.m_kernel IsNot Nothing Then
            Dim kernel = form.m_kernel
            Dim listname() As String = Nothing
            form.m_kernel.GetListNameSelect(listname)
            If listname Is Nothing OrElse listname.Length = 0 Then
                visibility = False
            Else
                Dim selObject As CLMObject = Nothing
                For Each name As String In listname
                    form.m_kernel.GetObjectFromName(name, selObject)
                    ' Finding the page object ends the scan at once, since it hides the group
                    ' regardless of the other objects.
                    If selObject IsNot Nothing AndAlso selObject.dllname = "LMPAGE.DLL" Then
                        visibility = False
                        Exit For
                    End If
                    If selObject IsNot Nothing AndAlso selObject.HeaderFooter = 0 Then
                        allHF = False
                    End If
                Next
            End If
        End If
        RibbonGroup7.Visible = visibility And Not allHF

        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' m_InEventContentAlignmentToolbar makes the refresh return at once while that toolbar's own
    ''' event is being handled. The group appears only in isjQueryMobileVersion mode, when at least
    ''' one selected object both needs the toolbar and can be a parent.
    ''' </summary>
    Public Sub UpdateToolbarContentAlignment()
        If m_InEventContentAlignmentToolbar Then Return
        m_updatetoolbar = True

        Dim visibility As Boolean = False
        Dim form As FormDocument = CType(ActiveMdiChild, FormDocument)
        Dim visibilityChild As Boolean = False
        Dim nchild = -1
        Dim nchildcount = 0
        If form IsNot Nothing AndAlso form.m_kernel IsNot Nothing Then
            If form.m_kernel.isjQueryMobileVersion Then
                Dim kernel = form.m_kernel
                Dim listname() As String = Nothing
                form.m_kernel.GetListNameSelect(listname)
                If listname Is Nothing OrElse listname.Length = 0 Then
                    visibilityChild = False
                Else
                    Dim selObject As CLMObject = Nothing
                    For Each name As String In listname
                        form.m_kernel.GetObjectFromName(name, selObject)
                        If Not selObject Is Nothing Then
                            If selObject.NeedContentAlignmentToolbar = 1 AndAlso selObject.IsCanBeParent Then
                                visibilityChild = True
                                nchildcount += 1
                                ' nchild takes the first qualifying object's IsChildsAlign and
                                ' becomes -1 as soon as another one differs; for example, values
                                ' 2, 2 keep 2, while 2, 3 give -1, and it stays -1 afterwards.
                                If nchild < 0 And nchildcount = 1 Then
                                    nchild = selObject.IsChildsAlign
                                ElseIf selObject.IsChildsAlign <> nchild Then
                                    nchild = -1
                                End If
                            End If
                        End If
                    Next
                End If
                visibility = visibilityChild
                RibbonGroupContentAlignment.Enabled = visibilityChild
                If visibilityChild Then
                    ribContentAlignmentLeft.Pressed = (nchild = AlignmentType.ALIGN_LEFT)
                    ribContentAlignmentCenter.Pressed = (nchild = AlignmentType.ALIGN_CENTER)
                    ribContentAlignmentRight.Pressed = (nchild = AlignmentType.ALIGN_RIGHT)
                    ribContentAlignmentNone.Pressed = (nchild = AlignmentType.ALIGN_NONE)
                End If
            End If
        End If
        ' Outside isjQueryMobileVersion mode the group is hidden and its Enabled state is left
        ' unchanged.
        RibbonGroupContentAlignment.Visible = visibility
        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' Each flag starts True and is cleared by any selected object that fails it, so every button
    ''' reflects the whole selection. A missing object or an empty selection hides both dimension
    ''' groups.
    ''' </summary>
    Public Sub UpdateToolbarDimensions()
        If m_InEventDimensionsToolbar Then Return
        m_updatetoolbar = True

        Dim visibilityChild As Boolean = True
        Dim visibility As Boolean = False
        Dim form As FormDocument = ActiveMdiChild
        Dim visiblefullwidth As Boolean = True
        Dim visibleautoheight As Boolean = True
        Dim canWidth As Boolean = True
        Dim canHeight As Boolean = True
        Dim visiblegeneric As Boolean = True
        Dim autoheightpressed As Boolean = True
        If form IsNot Nothing AndAlso form.m_kernel IsNot Nothing Then
            If form.m_kernel.isjQueryMobileVersion Then
                Dim kernel = form.m_kernel
                Dim listname() As String = Nothing
                form.m_kernel.GetListNameSelect(listname)
                If listname Is Nothing OrElse listname.Length = 0 Then
                    visibilityChild = False
                Else
                    Dim selObject As CLMObject = Nothing
                    For Each name As String In listname
                        If visibilityChild = False Then Exit For
                        form.m_kernel.GetObjectFromName(name, selObject)
                        If selObject Is Nothing Then
                            visibilityChild = False
                            Exit For
                        End If
                        If selObject.HasAutoHeight <> 1 Then
                            visibleautoheight = False
                        End If
                        ' Full Width can be toggled only if every object supports it and none is
                        ' docked in its parent; it shows as pressed only if every object is
                        ' already full width.
                        If selObject.HasFullWidth <> 1 Or selObject.DockInParent <> 0 Then
                            visiblefullwidth = False
                        End If
                        If selObject.HasFullWidth <> 1 Or selObject.IsFullWidth <> 1 Then
                            visiblegeneric = False
                        End If
                        If selObject.HasAutoHeight <> 1 Or Not selObject.autoheight Then
                            autoheightpressed = False
                        End If
                        Dim hr As Integer
                        Dim wr As Integer
                        wr = selObject.IsWidthResizable
                        hr = selObject.IsHeightResizable
                        ' A single object with IsWidthResizable 0 disables the width field for the
                        ' whole selection, and likewise for height.
                        If wr = 0 Then
                            canWidth = False
                        End If
                        If hr = 0 Then
                            canHeight = False
                        End If
                    Next
                    If visibilityChild Then
                        ribDimensionsFullWidth.Pressed = visiblegeneric
                        ribDimensionsAutoHeight.Pressed = autoheightpressed
                        ribDimensionsAutoHeight.Enabled = visibleautoheight
                        ribDimensionsFullWidth.Enabled = visiblefullwidth
                        ribWidth.Enabled = canWidth
                        ribHeight.Enabled = canHeight
                        ' The width and height values shown come from the last object in the
                        ' selection list.
                        ribWidth.Value = selObject.w
                        ribHeight.Value = selObject.h
                    End If
                End If
                visibility = visibilityChild
                RibbonGroupDimensions.Enabled = visibilityChild
                RibbonGroupDimensionsAuto.Enabled = visibilityChild
            End If
        End If
        RibbonGroupDimensions.Visible = visibility
        RibbonGroupDimensionsAuto.Visible = visibility
        m_updatetoolbar = False
    End Sub


    ''' <summary>
    ''' The group is shown only when every selected object needs the relative-alignment toolbar and
    ''' at least one has NeedTextToolbar False. Each pressed state holds only if it is true for
    ''' every object.
    ''' </summary>
    Public Sub UpdateToolbarRelativeAlignment()
        If m_InEventRelativeAlignmentToolbar Then Return
        m_updatetoolbar = True
        Dim visibility As Boolean = False
        Dim form As FormDocument = CType(ActiveMdiChild, FormDocument)
        If form IsNot Nothing AndAlso form.m_kernel IsNot Nothing Then
            If form.m_kernel.isjQueryMobileVersion() Then
                Dim kernel = form.m_kernel
                Dim listname() As String = Nothing
                form.m_kernel.GetListNameSelect(listname)
                If listname IsNot Nothing AndAlso listname.Length <> 0 Then
                    Dim parentobject As CLMObject
                    Dim selObject As CLMObject = Nothing
                    Dim notexttoolbar As Boolean = False
                    Dim AllCanModify As Boolean = True
                    Dim llinebreakvisible As Boolean = True
                    Dim lfloatvisible As Boolean = True
                    Dim lfloathvisible As Boolean = True
                    Dim lclearvisible As Boolean = True
                    Dim lcenterlVisible As Boolean = True
                    parentobject = Nothing
                    For Each name As String In listname
                        ' The scan stops once an object is missing or ineligible, or once the
                        ' line-break, float and clear flags are all off and the text-toolbar
                        ' condition has been met.
                        If Not AllCanModify Or (llinebreakvisible = False AndAlso notexttoolbar = True AndAlso lfloatvisible = False AndAlso lfloathvisible = False AndAlso lclearvisible = False) Then Exit For
                        form.m_kernel.GetObjectFromName(name, selObject)
                        If selObject Is Nothing Then AllCanModify = False : Exit For
                        parentobject = selObject.GetParentObject

                        If selObject.NeedRelativeAlignmentToolbar = 0 Then
                            AllCanModify = False
                        End If
                        If (selObject.NeedTextToolbar = False) Then
                            notexttoolbar = True
                        End If
                        ' Left counts as pressed only for objects with floating = 1 whose parent
                        ' exists and is not centre-aligned; Right needs floating = 2.
                        If Not (selObject.floating = 1 And (parentobject IsNot Nothing AndAlso parentobject.IsChildsAlign <> AlignmentType.ALIGN_CENTER)) Then
                            lfloatvisible = False
                        End If
                        If selObject.floating <> 2 Then
                            lfloathvisible = False
                        End If
                        If selObject.clear = 0 Then
                            lclearvisible = False
                        End If
                        If (selObject.DockInParent <> 0 OrElse selObject.IsFullWidth <> 0) Then
                            llinebreakvisible = False
                        End If
                        If (parentobject Is Nothing OrElse Not parentobject.IsChildsAlign = AlignmentType.ALIGN_CENTER) Then
                            lcenterlVisible = False
                        End If
                    Next
                    If AllCanModify Then
                        If notexttoolbar Then
                            visibility = AllCanModify
                            RibbonGroupRelativeAlignment.Enabled = AllCanModify
                            If AllCanModify Then
                                ' This overrides the Enabled value set just above, so the group is
                                ' enabled only when no selected object is docked or full width.
                                RibbonGroupRelativeAlignment.Enabled = llinebreakvisible
                                ribRelativeAlignmentLeft.Pressed = lfloatvisible
                                ribRelativeAlignmentRight.Pressed = lfloathvisible
                                ribRelativeAlignmentLineBreak.Pressed = lclearvisible
                                ribRelativeAlignmentCenter.Pressed = lcenterlVisible
                            End If
                        End If
                    End If
                End If
            End If
        End If
        RibbonGroupRelativeAlignment.Visible = visibility
        m_updatetoolbar = False
    End Sub

    ''' <summary>
    ''' Docking is offered only when exactly one object is selected, in isjQueryMobileVersion mode.
    ''' The group is visible when IsDockInParentAllowed is non-zero and enabled only when it equals
    ''' 1.
    ''' </summary>
    Sub UpdateToolbarDocking()
        If m_InEventDockingToolbar Then Return
        m_updatetoolbar = True

        Dim visibility As Boolean = False
        Dim form As FormDocument = CType(ActiveMdiChild, FormDocument)
        Dim visibilityChild As Boolean = False
        If form IsNot Nothing AndAlso form.m_kernel IsNot Nothing AndAlso form.m_kernel.GetNSelect() = 1 Then
            If form.m_kernel.isjQueryMobileVersion() Then
                Dim isChecked As Boolean
                Dim kernel = form.m_kernel
                Dim listname() As String = Nothing
                form.m_kernel.GetListNameSelect(listname)
                If listname Is Nothing OrElse listname.Length = 0 Then
                    visibilityChild = False
                Else
                    Dim selObject As CLMObject = Nothing
                    form.m_kernel.GetObjectFromName(listname(0), selObject)

                    Dim parentObject As CLMObject = Nothing

                    If selObject Is Nothing Then
                        visibilityChild = False
                    Else
                        parentObject = selObject.GetParentObject
                        visibilityChild = selObject.IsDockInParentAllowed <> 0
                    End If
                    visibility = visibilityChild
                    If visibilityChild Then
                        isChecked = selObject.IsDockInParentAllowed = 1
                        RibbonGroupDocking.Enabled = isChecked
                        ' DockInParent maps 1 to Top, 2 to Bottom and 0 to None; for example, a
                        ' value of 2 presses only Bottom.
                        ribRelativeAlignmentTop.Pressed = selObject.DockInParent = 1
                        ribRelativeAlignmentBottom.Pressed = selObject.DockInParent = 2
                        ribRelativeAlignmentNone.Pressed = selObject.DockInParent = 0
                    End If
                End If
            End If
        End If
        RibbonGroupDocking.Visible = visibility
        m_updatetoolbar = False
    End Sub


End Class
