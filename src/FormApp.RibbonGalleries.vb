' Draws the ribbon's gallery items by hand and turns gallery clicks and selections into actions on
' the active MDI document. The draw handlers place an image box centred horizontally near the top
' of the item and a word-wrapped text rectangle below it. The 100x100 library galleries share
' Gallery_DrawItems. Click and selection handlers start a 400 ms timer owned by components. Its
' Tick handler stops, unhooks and disposes that timer before it acts, so each timer fires once.
' UpdateRibPages and UpdateRibPalette rebuild the page and palette galleries from the active
' document. UpdateRibPalette sets m_setpaletteindexmanually around its own selection so that
' GalleryPalette_SelectedItemChanged ignores it.
Imports C1.Win.C1Command
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports Accessibility
Imports System.IO
Imports LMWebCreatorKernelRes10.KernManage
Imports LMWebCreatorKernelRes10.KernelManageObject
Imports Elegant.Ui

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

#Region "Members"

    ' Hittest

#End Region

#Region "Rib Code"

#Region "Gallery's draw items"
    '///////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub Gallery32x32_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryDrawItemEventArgs) Handles GalleryPalette.DrawItem
        ' get the item
        Dim item As Elegant.Ui.GalleryItem = e.Item
        ' Palette swatches are drawn 32x32. Both sizes are typed Object, so the arithmetic below is
        ' late bound.
        Dim nImageBitWidth As Object = 32
        Dim nImageBitHeight As Object = 32

        Dim spacingLeft = 5
        Dim spacingTop = 3
        Dim spacingBetweenTextandImage = 3
        Dim spacingBelow = 3
        Dim spacingRight = 5

        ' draw the image
        If GalleryPalette.Enabled AndAlso Not item.Image Is Nothing Then
            ' The image is centred in the item. With bounds 60 wide, X + CInt((60 - 32) / 2.0)
            ' gives X + 14. CInt rounds halves to even, so a width of 61 gives 14.5, which rounds
            ' to 14.
            e.Graphics.DrawImage(item.Image, e.Bounds.X + CInt((e.Bounds.Width - nImageBitWidth) / 2.0), e.Bounds.Y + spacingTop, nImageBitWidth, nImageBitHeight)
        Else
            ' When the gallery is disabled, or the item has no image, m_disabledPalette is drawn
            ' in the same 32x32 box.
            e.Graphics.DrawImage(m_disabledPalette, e.Bounds.X + CInt((e.Bounds.Width - nImageBitWidth) / 2.0), e.Bounds.Y + spacingTop, nImageBitWidth, nImageBitHeight)
        End If
        Dim textcolor As Color = Color.Black
        If GalleryPalette.Enabled = False Then
            textcolor = Color.Gray
        End If

        ' draw the text
        Const flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak
        ' The text starts 38 pixels below the item top (32 image, 3 top, 3 gap) and is 10 narrower
        ' than the item. Its height comes from the late-bound sender.ItemHeight: with ItemHeight
        ' 70 and RelativeBounds.Y 0 it is 70 - 32 - 9 = 29.
        Dim rect As New Rectangle(e.RelativeBounds.X + spacingLeft, e.RelativeBounds.Y + nImageBitHeight + spacingTop + spacingBetweenTextandImage, e.RelativeBounds.Width - (spacingLeft + spacingRight), e.RelativeBounds.Y + sender.ItemHeight - nImageBitHeight - (spacingTop + spacingBetweenTextandImage + spacingBelow))
        ' The caption is the item's TooltipText, drawn in the gallery's own late-bound font; gray
        ' when disabled, black otherwise.
        TextRenderer.DrawText(e.Graphics, item.TooltipText, sender.font, rect, textcolor, Color.Transparent, flags)
    End Sub

    ''' <summary>
    ''' Shared painter for the image, video, flash and sound galleries. It draws img at 100x100
    ''' centred in the item and skips the image when img is Nothing, but always draws the caption,
    ''' always in black.
    ''' </summary>
    Private Sub Gallery_DrawItems(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryDrawItemEventArgs, ByVal img As Image)
        ' get the item
        Dim item As Elegant.Ui.GalleryItem = e.Item
        Dim nImageBitWidth As Object = 100
        Dim nImageBitHeight As Object = 100

        Dim spacingLeft = 5
        Dim spacingTop = 3
        Dim spacingBetweenTextandImage = 3
        Dim spacingBelow = 3
        Dim spacingRight = 5

        If Not img Is Nothing Then
            ' draw the image
            e.Graphics.DrawImage(img, e.Bounds.X + CInt((e.Bounds.Width - nImageBitWidth) / 2.0), e.Bounds.Y + spacingTop, nImageBitWidth, nImageBitHeight)
        End If

        ' draw the text
        Const flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak
        ' The text begins 106 pixels below the item top. With ItemHeight 140 and RelativeBounds.Y
        ' 0 the rectangle is 140 - 100 - 9 = 31 high.
        Dim rect As New Rectangle(e.RelativeBounds.X + spacingLeft, e.RelativeBounds.Y + nImageBitHeight + spacingTop + spacingBetweenTextandImage, e.RelativeBounds.Width - (spacingLeft + spacingRight), e.RelativeBounds.Y + sender.ItemHeight - nImageBitHeight - (spacingTop + spacingBetweenTextandImage + spacingBelow))
        TextRenderer.DrawText(e.Graphics, item.TooltipText, sender.font, rect, Color.Black, Color.Transparent, flags)
    End Sub

    ''' <summary>
    ''' item.Data must be a LibImage. The thumbnail file is loaded again on every paint and disposed
    ''' by Using once drawn; Image.FromFile throws if the file is missing.
    ''' </summary>
    Private Sub GalleryImages_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryDrawItemEventArgs) Handles GalleryImages.DrawItem
        ' get the item
        Dim item As Elegant.Ui.GalleryItem = e.Item
        Dim imginfo As ClassLibraries.LibImage = item.Data
        Using img As Image = Image.FromFile(imginfo.Thumbnail)
            Gallery_DrawItems(sender, e, img)
        End Using
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub GalleryVideos_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryDrawItemEventArgs) Handles GalleryVideos.DrawItem
        ' get the item
        Dim item As Elegant.Ui.GalleryItem = e.Item
        ' Same as the image gallery, but item.Data must be a LibAnim.
        Dim imginfo As ClassLibraries.LibAnim = item.Data
        Using img As Image = Image.FromFile(imginfo.Thumbnail)
            Gallery_DrawItems(sender, e, img)
        End Using
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub GalleryFlashs_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryDrawItemEventArgs) Handles GalleryFlashs.DrawItem
        ' All flash items share the one m_imgflashs image, which is not disposed here.
        Gallery_DrawItems(sender, e, m_imgflashs)
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub GallerySounds_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryDrawItemEventArgs) Handles GallerySounds.DrawItem
        ' All sound items share the one m_imgsounds image.
        Gallery_DrawItems(sender, e, m_imgsounds)
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////
    'page's draw items
    Private Sub GallerySelectPage_DrawItem(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryDrawItemEventArgs) Handles GallerySelectPage.DrawItem
        ' get the item
        Dim nImageBitWidth As Object = e.Bounds.Width - 25
        ' Both sizes follow the item bounds. Only the height is used, to place the captions; the
        ' thumbnail itself is drawn at a fixed 250x250 at offset (12, 3).
        Dim nImageBitHeight As Object = e.Bounds.Height - 35

        Dim spacingLeft = 5
        Dim spacingTop = 3
        Dim spacingBetweenTextandImage = 3
        Dim spacingBelow = 3
        Dim spacingRight = 5

        Dim item As Elegant.Ui.GalleryItem = e.Item
        Const flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak
        ' get page's infos
        Dim pageData As ClassPages.PageInfo = item.Data

        ' The thumbnail is drawn only if its file exists and CreateThumbnail returns an object;
        ' the two captions are drawn either way.
        If File.Exists(pageData.m_thumbnail) Then
            Dim thumb As LMUtilRes10.CBmp = pageData.CreateThumbnail()
            If Not thumb Is Nothing Then
                thumb.Draw(e.Graphics, e.Bounds.X + 12, e.Bounds.Y + 3, 250, 250)
            End If
        End If

        ' draw the text
        Dim rect As New Rectangle(e.RelativeBounds.X + spacingLeft, e.RelativeBounds.Y + nImageBitHeight + spacingTop + spacingBetweenTextandImage - 15, e.RelativeBounds.Width - (spacingLeft + spacingRight), e.RelativeBounds.Y + sender.ItemHeight - nImageBitHeight - (spacingTop + spacingBetweenTextandImage + spacingBelow))
        ' This rectangle sits 15 pixels above the one at 158. With bounds 300 high,
        ' nImageBitHeight is 265, the tooltip starts at Y+256 and the logical name at Y+271.
        TextRenderer.DrawText(e.Graphics, item.TooltipText, sender.font, rect, Color.Black, Color.Transparent, flags)

        rect = New Rectangle(e.RelativeBounds.X + spacingLeft, e.RelativeBounds.Y + nImageBitHeight + spacingTop + spacingBetweenTextandImage, e.RelativeBounds.Width - (spacingLeft + spacingRight), e.RelativeBounds.Y + sender.ItemHeight - nImageBitHeight - (spacingTop + spacingBetweenTextandImage + spacingBelow))
        TextRenderer.DrawText(e.Graphics, pageData.m_logicalname, sender.font, rect, Color.Black, Color.Transparent, flags)
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////
#End Region

    '///////////////////////////////////////////////////////////////////////////////////////////////////
#Region "create an element"
    ''' <summary>
    ''' Holds the last gallery item clicked in the element or library galleries, typed Object and
    ''' cast back in the Tick handlers. It is never cleared here, so a later tick reuses whatever
    ''' was stored last.
    ''' </summary>
    Public m_GalleryItemSelect As Object

    ''' <summary>
    ''' Tick handler for element clicks. The timer is torn down first so it cannot fire again.
    ''' </summary>
    Private Sub GalleryElementsClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tickTimer As Timer = CType(sender, Timer)
        tickTimer.Stop()
        RemoveHandler tickTimer.Tick, AddressOf GalleryElementsClick
        tickTimer.Dispose()
        tickTimer = Nothing

        If m_GalleryItemSelect Is Nothing Then Return

        Dim gallery_item As Elegant.Ui.GalleryItem = CType(m_GalleryItemSelect, Elegant.Ui.GalleryItem)

        ' get the navigation bar item
        Dim navItem As Elegant.Ui.NavigationBarItem = CType(gallery_item.Data, Elegant.Ui.NavigationBarItem)
        ' item.Data must hold a NavigationBarItem. InvokeOnClick raises that item's Click event
        ' with no event args, so the element is created by the navigation bar's own click
        ' handling.
        InvokeOnClick(navItem, Nothing)
    End Sub

    Private Sub GalleryElements_ItemClick(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryItemClickEventArgs) Handles GalleryElements.ItemClick
        ' Clicks are ignored when no document window is open.
        If Me.ActiveMdiChild Is Nothing Then Return

        m_GalleryItemSelect = e.Item
        ' The click acts 400 ms later through a one-shot timer owned by components, so it is
        ' disposed after its tick or with the form. Element and library clicks share
        ' m_GalleryItemSelect, so the last click before the tick decides what is used.
        Dim tickTimer As New Timer(components)
        tickTimer.Interval = 400
        tickTimer.Enabled = True
        AddHandler tickTimer.Tick, AddressOf GalleryElementsClick
    End Sub

#End Region

#Region "create a library"

    ''' <summary>
    ''' Tick handler for library clicks. It adds the stored item's Data to the current page of the
    ''' active document through m_libraries.AddElemToPage. The active child must still be a
    ''' FormDocument when the timer fires.
    ''' </summary>
    Private Sub GalleryLibrariesClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tickTimer As Timer = CType(sender, Timer)
        tickTimer.Stop()
        RemoveHandler tickTimer.Tick, AddressOf GalleryLibrariesClick
        tickTimer.Dispose()
        tickTimer = Nothing

        If m_GalleryItemSelect Is Nothing Then Return

        Dim gallery_item As Elegant.Ui.GalleryItem = CType(m_GalleryItemSelect, Elegant.Ui.GalleryItem)

        ' get document
        Dim document As FormDocument = CType(Me.ActiveMdiChild, FormDocument)

        m_libraries.AddElemToPage(document.m_kernel, document.m_kernelmanage, gallery_item.Data, True, 0, 0)
    End Sub

    ''' <summary>
    ''' One handler serves all four library galleries and uses the same 400 ms deferral as the
    ''' element gallery.
    ''' </summary>
    Private Sub GalleryLibraries_ItemClick(ByVal sender As Object, ByVal e As Elegant.Ui.GalleryItemClickEventArgs) Handles GalleryImages.ItemClick, GalleryVideos.ItemClick, GallerySounds.ItemClick, GalleryFlashs.ItemClick
        If Me.ActiveMdiChild Is Nothing Then Return

        m_GalleryItemSelect = e.Item
        Dim tickTimer As New Timer(components)
        tickTimer.Interval = 400
        tickTimer.Enabled = True
        AddHandler tickTimer.Tick, AddressOf GalleryLibrariesClick
    End Sub
#End Region


    '///////////////////////////////////////////////////////////////////////////////////////////////////
#Region "Setting palette"
    ''' <summary>
    ''' Tick handler for palette changes. It reads GalleryPalette.SelectedItem when the timer fires,
    ''' not when the selection changed.
    ''' </summary>
    Private Sub GalleryPaletteClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tickTimer As Timer = CType(sender, Timer)
        tickTimer.Stop()
        RemoveHandler tickTimer.Tick, AddressOf GalleryPaletteClick
        tickTimer.Dispose()
        tickTimer = Nothing

        If GalleryPalette.SelectedItem Is Nothing Then Return

        ' get the item
        Dim item As Elegant.Ui.GalleryItem = CType(GalleryPalette.SelectedItem, Elegant.Ui.GalleryItem)
        Dim palette As ClassPalettes.PaletteStyle = item.Data

        ' get current document
        Dim document As FormDocument = CType(Me.ActiveMdiChild, FormDocument)

        Dim kernel As LMHypKernelWrp10.CLMKernel = document.m_kernel

        ' The kernel's current palette is pushed for undo before any colour is overwritten.
        kernel.PushUndoPalette(False)

        ' update kernel
        Dim i As Int32
        ' Ten mask colours, indexes 0 to 9, are copied from the PaletteStyle's parallel arrays, so
        ' each array needs at least ten entries.
        For i = 0 To 9
            kernel.SetMaskColorAt(i, palette.r(i), palette.g(i), palette.b(i), palette.t(i), palette.colorName(i))
        Next

        ' The objects are regenerated with the new colours first; then the object tree and the
        ' element settings tab are reloaded so they show the result.
        kernel.RegenerateObjects()

        ' update the kernel manager
        m_FormBarListElements.UcObjectTree1.ReloadAll()

        ' update the ucelement of the form's object settings
        ' and page settings
        m_UcElement.TabControl1_Reset()
    End Sub

    ''' <summary>
    ''' Selections that UpdateRibPalette makes itself arrive with m_setpaletteindexmanually set and
    ''' are skipped. Without this, syncing the gallery to the kernel would reapply the palette and
    ''' push another undo step.
    ''' </summary>
    Private Sub GalleryPalette_SelectedItemChanged(ByVal sender As Object, ByVal e As Elegant.Ui.GallerySelectedItemChangedEventArgs) Handles GalleryPalette.SelectedItemChanged
        If Me.ActiveMdiChild Is Nothing Then Return

        If m_setpaletteindexmanually Then Return ' don't process

        Dim tickTimer As New Timer(components)
        tickTimer.Interval = 400
        tickTimer.Enabled = True
        AddHandler tickTimer.Tick, AddressOf GalleryPaletteClick
    End Sub

#End Region

#Region "Creating pages"
    '///////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub GallerySelectPage_SelectedItemChanged(ByVal sender As Object, ByVal e As Elegant.Ui.GallerySelectedItemChangedEventArgs) Handles GallerySelectPage.SelectedItemChanged
        If Me.ActiveMdiChild Is Nothing Then Return

        ' The popup is hidden before the selection check, so it closes even when nothing is
        ' selected.
        GallerySelectPage.Popup.Hide(False)

        ' get the item
        If GallerySelectPage.SelectedItem Is Nothing Then Return

        Dim item As Elegant.Ui.GalleryItem = CType(GallerySelectPage.SelectedItem, Elegant.Ui.GalleryItem)
        Dim page As ClassPages.PageInfo = item.Data
        ' Pages are switched by their m_physiquename, the same value compared with the kernel's
        ' current page filename in UpdateRibPages.
        SwitchToPage(page.m_physiquename)
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing. Otherwise it returns a new 250x250 32bpp ARGB
    ''' bitmap with the image best-fitted into it, which the caller then owns. The CBmp is cleared
    ''' once drawn.
    ''' </summary>
    Public Function CreatePageThumbnailForRib(ByVal filename As String) As Image
        If File.Exists(filename) = False Then Return Nothing
        Dim i_cbmp As LMUtilRes10.CBmp = New LMUtilRes10.CBmp(filename)
        Dim c_gfx As Graphics
        Dim bmp = New System.Drawing.Bitmap(250, 250, Imaging.PixelFormat.Format32bppArgb)
        c_gfx = Graphics.FromImage(bmp)
        i_cbmp.DrawBestFit(c_gfx, 0, 0, 250, 250)
        c_gfx.Dispose()
        i_cbmp.Clear()
        i_cbmp = Nothing

        Return bmp
    End Function

    ''' <summary>
    ''' Rebuilds the page gallery from the active document. It reloads the page toolbar, clears the
    ''' items and categories, then adds one category per folder and one item per page. The item
    ''' whose page matches the kernel's current page becomes selected.
    ''' </summary>
    Public Sub UpdateRibPages()
        If Me.ActiveMdiChild Is Nothing Then Return

        ' retrieve the document
        Dim document As FormDocument = CType(Me.ActiveMdiChild, FormDocument)

        ' update the toolbar
        m_FormBarPages.LoadPagesList()

        ' clear the gallery
        GallerySelectPage.Items.Clear()
        GallerySelectPage.ItemCategories.Clear()

        ' invalidate the items in the page
        GallerySelectPage.InvalidateItems()

        Dim count = document.m_folder_pages.m_folders_files.Count

        ' With no folders the gallery stays empty.
        If count <= 0 Then Return

        Dim currentpage As String = document.m_kernel.GetCurrentPageFilename

        ' With several folders, only the first category takes m_path as its second argument; later
        ' ones take m_name. Each item names its folder's m_name as its category.
        If Not count = 1 Then
            Dim bFirst As Boolean = True
            For Each folderItem As ClassPages.FolderInfo In document.m_folder_pages.m_folders_files
                Dim itemcategory As Elegant.Ui.GalleryItemCategory

                If bFirst Then
                    itemcategory = New Elegant.Ui.GalleryItemCategory(folderItem.m_name, folderItem.m_path, True, True)
                    bFirst = False
                Else
                    itemcategory = New Elegant.Ui.GalleryItemCategory(folderItem.m_name, folderItem.m_name, True, True)
                End If
                GallerySelectPage.ItemCategories.Add(itemcategory)
                For Each pageinfo2 As ClassPages.PageInfo In folderItem.m_pages
                    ' Page items carry no image. GallerySelectPage_DrawItem paints them from the
                    ' PageInfo held in Data.
                    Dim PageImage As New Elegant.Ui.GalleryItem(CType(Nothing, Image), pageinfo2.m_name, folderItem.m_name)
                    PageImage.Data = pageinfo2

                    GallerySelectPage.Items.Add(PageImage)

                    If currentpage = pageinfo2.m_physiquename Then
                        GallerySelectPage.SelectedItem = PageImage
                    End If
                Next
            Next
        Else ' single page
            ' With one folder, the entry at index 1 is taken as that folder.
            Dim folderItem As ClassPages.FolderInfo = CType(document.m_folder_pages.m_folders_files.Item(1), ClassPages.FolderInfo)
            Dim itemcategory As New Elegant.Ui.GalleryItemCategory(folderItem.m_name, folderItem.m_path, True, True)
            GallerySelectPage.ItemCategories.Add(itemcategory)

            For Each pageinfo2 As ClassPages.PageInfo In folderItem.m_pages
                Dim PageImage As New Elegant.Ui.GalleryItem(CType(Nothing, Image), pageinfo2.m_name, folderItem.m_name)
                PageImage.Data = pageinfo2

                GallerySelectPage.Items.Add(PageImage)

                If currentpage = pageinfo2.m_physiquename Then
                    GallerySelectPage.SelectedItem = PageImage
                End If
            Next
        End If
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////
    Public Sub UpdateRibPalette()
        If Me.ActiveMdiChild Is Nothing Then Return

        Dim document As FormDocument = CType(Me.ActiveMdiChild, FormDocument)

        ' get the kernel
        Dim kernel As LMHypKernelWrp10.CLMKernel = document.m_kernel

        ' Palette sync is skipped while the undo-palette flag is set.
        If LMWebCreatorKernelRes10.KernManage.CLMWKMUndoPalette.m_undopalette_ignore_palette_update Then
            Return
        End If

        ' A kernel with no mask colours has nothing to match, so the gallery is left as it is.
        If kernel.GetNMaskColor = 0 Then
            Return
        End If

        Dim currentGalleryItem As Elegant.Ui.GalleryItem = Nothing

        If Not m_palettes Is Nothing Then
            Dim bFound As Boolean = False
            Dim itemPalette As Elegant.Ui.GalleryItem
            Dim palette As ClassPalettes.PaletteStyle
            ' The first gallery palette whose colours equal the kernel's, by IsSameAsKernel,
            ' becomes the selection.
            For Each itemPalette In GalleryPalette.Items
                palette = CType(itemPalette.Data, ClassPalettes.PaletteStyle)
                If palette.IsSameAsKernel(kernel) Then
                    currentGalleryItem = itemPalette
                    bFound = True
                    Exit For
                End If
            Next

            If bFound = False Then

                ' The gallery holds the presets plus at most one custom item at the end. With 8
                ' presets and 9 items, the old custom item at index 8 is removed before the new
                ' one is added, leaving 9.
                If GalleryPalette.Items.Count > m_palettes.m_paletteStyles.Count Then
                    GalleryPalette.Items.RemoveAt(GalleryPalette.Items.Count - 1)
                End If

                ' we add a new palette
                palette = New ClassPalettes.PaletteStyle()

                palette.m_styleName = m_ResManString.GetString("RES_CUSTOM_STYLE")

                Dim i As Int32
                ' The kernel's ten current colours are read back into the new custom style.
                For i = 0 To 10 - 1
                    kernel.GetMaskColorAt(i, palette.r(i), palette.g(i), palette.b(i), palette.t(i), palette.colorName(i))
                Next

                ' The swatch is built from the palette, and the caption comes from the
                ' RES_CUSTOM_STYLE resource string.
                Dim newitem As New Elegant.Ui.GalleryItem(CreateImageFromPaletteStye32x32(palette), palette.m_styleName, Nothing)
                newitem.Data = palette
                GalleryPalette.Items.Add(newitem)

                ' set it as current selection
                currentGalleryItem = newitem
            Else
                ' if an item is removed, then remove it from the gallery
                If GalleryPalette.Items.Count <> m_palettes.m_paletteStyles.Count AndAlso GalleryPalette.Items(GalleryPalette.Items.Count - 1) IsNot currentGalleryItem Then
                    GalleryPalette.Items.RemoveAt(GalleryPalette.Items.Count - 1)
                End If
            End If
        End If

        ' set the current selection
        If Not currentGalleryItem Is Nothing Then
            ' The flag brackets the selection so that GalleryPalette_SelectedItemChanged returns
            ' early instead of starting a palette timer.
            m_setpaletteindexmanually = True
            GalleryPalette.SelectedItem = currentGalleryItem
            GalleryPalette.EnsureItemVisible(currentGalleryItem)
            m_setpaletteindexmanually = False
        End If
    End Sub
#End Region
#End Region
End Class
