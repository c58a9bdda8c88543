' Stand-in for Elegant.Ui (a ribbon user interface library), which can't be had here: popups
' (PopupMenu, ApplicationMenu, the gallery popup) shown in a Windows Forms ToolStripDropDown,
' and the Gallery with its items, categories and event arguments.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Elegant.Ui

    ''' <summary>A popup shown under its owner control in a ToolStripDropDown.</summary>
    Public MustInherit Class PopupBase
        Inherits Component
        Implements ISupportInitialize

        Private m_dropDown As ToolStripDropDown
        Private m_host As ToolStripControlHost

        Public Property PlacementMode As PopupPlacementMode
        Public Property KeepPopupsWithOffsetPlacementWithinPlacementArea As Boolean
        Public Property Size As Size = New Size(100, 100)

        Protected MustOverride Function GetContent() As System.Windows.Forms.Control

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Sub ShowUnder(ByVal owner As System.Windows.Forms.Control)
            Dim content As System.Windows.Forms.Control = GetContent()
            If m_dropDown Is Nothing Then
                m_dropDown = New ToolStripDropDown()
                m_dropDown.Padding = Padding.Empty
                m_host = New ToolStripControlHost(content)
                m_host.Margin = Padding.Empty
                m_host.Padding = Padding.Empty
                m_host.AutoSize = False
                m_dropDown.Items.Add(m_host)
            End If
            content.PerformLayout()
            If TypeOf content Is FlowLayoutPanel Then content.Size = content.GetPreferredSize(Size.Empty)
            m_host.Size = content.Size
            m_dropDown.Show(owner, New Point(0, owner.Height))
        End Sub

        ''' <summary>Closes the popup.</summary>
        Public Sub Hide(ByVal animate As Boolean)
            If m_dropDown IsNot Nothing Then m_dropDown.Close()
        End Sub
    End Class

    ''' <summary>
    ''' A menu of controls (buttons, separators) stacked top to bottom. A click on an item closes
    ''' the menu.
    ''' </summary>
    Public Class PopupMenu
        Inherits PopupBase

        Private ReadOnly m_panel As New FlowLayoutPanel

        Public Sub New()
            m_panel.FlowDirection = FlowDirection.TopDown
            m_panel.WrapContents = False
            m_panel.AutoSize = True
            m_panel.AutoSizeMode = AutoSizeMode.GrowAndShrink
            m_panel.Padding = New Padding(2)
            m_panel.BackColor = SystemColors.Window
            AddHandler m_panel.ControlAdded, AddressOf ItemAdded
            AddHandler m_panel.ControlRemoved, AddressOf ItemRemoved
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Items As System.Windows.Forms.Control.ControlCollection
            Get
                Return m_panel.Controls
            End Get
        End Property

        Protected Overrides Function GetContent() As System.Windows.Forms.Control
            ' every item as wide as the widest
            Dim w As Integer = 0
            For Each c As System.Windows.Forms.Control In m_panel.Controls
                w = Math.Max(w, c.GetPreferredSize(Size.Empty).Width)
            Next
            For Each c As System.Windows.Forms.Control In m_panel.Controls
                c.AutoSize = False
                c.Size = New Size(w, c.GetPreferredSize(Size.Empty).Height)
                c.Margin = New Padding(0)
            Next
            Return m_panel
        End Function

        Private Sub ItemAdded(ByVal sender As Object, ByVal e As ControlEventArgs)
            AddHandler e.Control.Click, AddressOf ItemClicked
        End Sub

        Private Sub ItemRemoved(ByVal sender As Object, ByVal e As ControlEventArgs)
            RemoveHandler e.Control.Click, AddressOf ItemClicked
        End Sub

        Private Sub ItemClicked(ByVal sender As Object, ByVal e As EventArgs)
            If TypeOf sender Is DropDown OrElse TypeOf sender Is SplitButton Then Return
            Hide(False)
        End Sub
    End Class

    ''' <summary>The right pane menu of the application menu.</summary>
    Public Class ApplicationMenuRightPanePopupMenu
        Inherits PopupMenu

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>The application menu (the ribbon here uses the backstage view instead).</summary>
    Public Class ApplicationMenu
        Inherits PopupMenu

        Public Property ContentMinimumHeight As Integer
        Public Property ImageBoxMeasurementMode As PopupMenuImageBoxMeasurementMode
        Public Property OptionsButtonVisible As Boolean
        Public Property RightPaneWidth As Integer
        Public ReadOnly Property ExitButtonImages As New ControlImages

        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ' ---- gallery ----

    ''' <summary>A gallery entry: image, caption (TooltipText), category name and user Data.</summary>
    Public Class GalleryItem
        Public Property Image As System.Drawing.Image
        Public Property TooltipText As String
        Public Property Text As String
        Public Property CategoryName As String
        Public Property Data As Object

        Public Sub New(ByVal image As System.Drawing.Image, ByVal tooltipText As String, ByVal categoryName As String)
            Me.Image = image
            Me.TooltipText = tooltipText
            Me.Text = tooltipText
            Me.CategoryName = categoryName
        End Sub
    End Class

    ''' <summary>A titled group of gallery items, matched to items by Name.</summary>
    Public Class GalleryItemCategory
        Public Property Name As String
        Public Property Text As String
        Public Property Visible As Boolean
        Public Property Expanded As Boolean

        Public Sub New(ByVal name As String, ByVal text As String, ByVal visible As Boolean, ByVal expanded As Boolean)
            Me.Name = name
            Me.Text = text
            Me.Visible = visible
            Me.Expanded = expanded
        End Sub
    End Class

    Public Class GalleryDrawItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Item As GalleryItem
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property RelativeBounds As Rectangle
        Public Sub New(ByVal g As Graphics, ByVal item As GalleryItem, ByVal bounds As Rectangle)
            Me.Graphics = g
            Me.Item = item
            Me.Bounds = bounds
            Me.RelativeBounds = bounds
        End Sub
    End Class

    Public Class GalleryItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As GalleryItem
        Public Sub New(ByVal item As GalleryItem)
            Me.Item = item
        End Sub
    End Class

    Public Class GallerySelectedItemChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldValue As GalleryItem
        Public ReadOnly Property NewValue As GalleryItem
        Public Sub New(ByVal oldValue As GalleryItem, ByVal newValue As GalleryItem)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
    End Class

    ''' <summary>
    ''' A gallery shown as a ribbon button; a click opens its popup, a grid of the items grouped
    ''' under their categories. Items are drawn by the DrawItem handlers (or as image and caption
    ''' when there are none); a click on an item selects it and raises ItemClick.
    ''' </summary>
    Public Class Gallery
        Inherits Control

        Private m_selected As GalleryItem
        Private m_popup As GalleryPopup

        Public ReadOnly Property Items As New List(Of GalleryItem)
        Public ReadOnly Property ItemCategories As New List(Of GalleryItemCategory)
        Public Property ItemDrawMode As GalleryItemDrawMode
        Public Property ItemHeight As Integer = 60
        Public Property ItemWidth As Integer = 80
        Public Property InteractionMode As GalleryInteractionMode
        Public Property MaximumItemsInRowCount As Integer = 4
        Public Property MinimumItemsInRowCount As Integer = 1
        Public Property PopupMaximumItemsInRowCount As Integer = 6
        Public Property PopupMinimumItemsInRowCount As Integer = 1
        Public Property TextImageRelation As TextImageRelation
        Public Property ImageAlign As ContentAlignment

        Public Event ItemClick As EventHandler(Of GalleryItemClickEventArgs)
        Public Event SelectedItemChanged As EventHandler(Of GallerySelectedItemChangedEventArgs)

        Private m_drawItem As EventHandler(Of GalleryDrawItemEventArgs)
        Public Custom Event DrawItem As EventHandler(Of GalleryDrawItemEventArgs)
            AddHandler(value As EventHandler(Of GalleryDrawItemEventArgs))
                m_drawItem = CType([Delegate].Combine(m_drawItem, value), EventHandler(Of GalleryDrawItemEventArgs))
            End AddHandler
            RemoveHandler(value As EventHandler(Of GalleryDrawItemEventArgs))
                m_drawItem = CType([Delegate].Remove(m_drawItem, value), EventHandler(Of GalleryDrawItemEventArgs))
            End RemoveHandler
            RaiseEvent(sender As Object, e As GalleryDrawItemEventArgs)
                If m_drawItem IsNot Nothing Then m_drawItem(sender, e)
            End RaiseEvent
        End Event

        Public Sub New()
            m_popup = New GalleryPopup(Me)
        End Sub

        Public ReadOnly Property Popup As GalleryPopup
            Get
                Return m_popup
            End Get
        End Property

        Public Property SelectedItem As GalleryItem
            Get
                Return m_selected
            End Get
            Set(value As GalleryItem)
                If value Is m_selected Then Return
                Dim old As GalleryItem = m_selected
                m_selected = value
                m_popup.View.Invalidate()
                RaiseEvent SelectedItemChanged(Me, New GallerySelectedItemChangedEventArgs(old, value))
            End Set
        End Property

        Protected Overrides ReadOnly Property HasDropDownArrow As Boolean
            Get
                Return True
            End Get
        End Property

        Public Sub InvalidateItems()
            m_popup.View.Invalidate()
        End Sub

        Public Sub EnsureItemVisible(ByVal item As GalleryItem)
            m_popup.View.EnsureVisible(item)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            m_popup.ShowUnder(Me)
        End Sub

        Friend Overrides Sub ClickFrom(ByVal proxy As System.Windows.Forms.Control)
            If Enabled Then m_popup.ShowUnder(proxy)
        End Sub

        Friend Sub DrawGalleryItem(ByVal g As Graphics, ByVal item As GalleryItem, ByVal bounds As Rectangle)
            If m_drawItem IsNot Nothing Then
                Try
                    m_drawItem(Me, New GalleryDrawItemEventArgs(g, item, bounds))
                Catch ex As Exception
                    TextRenderer.DrawText(g, item.TooltipText, Font, bounds, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.Bottom Or TextFormatFlags.WordBreak)
                End Try
                Return
            End If
            Dim textTop As Integer = bounds.Y + 2
            If item.Image IsNot Nothing AndAlso ItemDrawMode <> GalleryItemDrawMode.Text Then
                Dim iw As Integer = Math.Min(item.Image.Width, bounds.Width - 4)
                Dim ih As Integer = Math.Min(item.Image.Height, bounds.Height - 18)
                g.DrawImage(item.Image, bounds.X + (bounds.Width - iw) \ 2, bounds.Y + 2, iw, ih)
                textTop += ih + 2
            End If
            TextRenderer.DrawText(g, item.TooltipText, Font, New Rectangle(bounds.X + 2, textTop, bounds.Width - 4, bounds.Bottom - textTop), Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
        End Sub

        Friend Sub ClickItem(ByVal item As GalleryItem)
            m_popup.Hide(False)
            SelectedItem = item
            RaiseEvent ItemClick(Me, New GalleryItemClickEventArgs(item))
        End Sub
    End Class

    ''' <summary>The popup of a gallery: the item grid, and its extra Items (buttons) below.</summary>
    Public Class GalleryPopup
        Inherits PopupBase

        Friend ReadOnly View As GalleryView
        Private ReadOnly m_box As New System.Windows.Forms.Panel
        Private ReadOnly m_items As New FlowLayoutPanel

        Friend Sub New(ByVal owner As Gallery)
            View = New GalleryView(owner)
            m_items.FlowDirection = FlowDirection.TopDown
            m_items.WrapContents = False
            m_items.BackColor = SystemColors.Control
            AddHandler m_items.ControlAdded, Sub(s, e) AddHandler e.Control.Click, AddressOf ItemClicked
            AddHandler m_items.ControlRemoved, Sub(s, e) RemoveHandler e.Control.Click, AddressOf ItemClicked
            m_box.Controls.Add(View)
            m_box.Controls.Add(m_items)
        End Sub

        Public ReadOnly Property Items As System.Windows.Forms.Control.ControlCollection
            Get
                Return m_items.Controls
            End Get
        End Property

        Private Sub ItemClicked(ByVal sender As Object, ByVal e As EventArgs)
            Hide(False)
        End Sub

        Protected Overrides Function GetContent() As System.Windows.Forms.Control
            View.Relayout()
            Dim vs As Size = View.GetPreferredSize(Size.Empty)
            Dim ih As Integer = 0
            For Each c As System.Windows.Forms.Control In m_items.Controls
                Dim ps As Size = c.GetPreferredSize(Size.Empty)
                c.AutoSize = False
                c.Margin = New Padding(0)
                c.Size = New Size(vs.Width - 4, ps.Height)
                ih += ps.Height
            Next
            If ih > 0 Then ih += 4
            View.SetBounds(0, 0, vs.Width, vs.Height)
            m_items.SetBounds(0, vs.Height, vs.Width, ih)
            m_box.Size = New Size(vs.Width, vs.Height + ih)
            Return m_box
        End Function
    End Class

    ''' <summary>The scrolling grid of gallery items in the popup.</summary>
    Friend Class GalleryView
        Inherits ScrollableControl

        Private Const HeaderHeight As Integer = 20
        Private ReadOnly m_owner As Gallery
        Private ReadOnly m_cells As New List(Of KeyValuePair(Of Rectangle, GalleryItem))
        Private ReadOnly m_headers As New List(Of KeyValuePair(Of Rectangle, String))
        Private m_hot As GalleryItem

        Public Sub New(ByVal owner As Gallery)
            m_owner = owner
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = SystemColors.Window
            AutoScroll = True
        End Sub

        ''' <summary>Places categories and items; items of no known category come last.</summary>
        Friend Sub Relayout()
            m_cells.Clear()
            m_headers.Clear()
            Dim perRow As Integer = Math.Max(1, m_owner.PopupMaximumItemsInRowCount)
            Dim iw As Integer = Math.Max(20, m_owner.ItemWidth)
            Dim ih As Integer = Math.Max(20, m_owner.ItemHeight)
            Dim y As Integer = 0
            Dim done As New HashSet(Of GalleryItem)
            Dim groups As New List(Of KeyValuePair(Of String, List(Of GalleryItem)))
            For Each cat As GalleryItemCategory In m_owner.ItemCategories
                Dim list As New List(Of GalleryItem)
                For Each it As GalleryItem In m_owner.Items
                    If Not done.Contains(it) AndAlso it.CategoryName = cat.Name Then
                        list.Add(it)
                        done.Add(it)
                    End If
                Next
                groups.Add(New KeyValuePair(Of String, List(Of GalleryItem))(cat.Text, list))
            Next
            Dim rest As New List(Of GalleryItem)
            For Each it As GalleryItem In m_owner.Items
                If Not done.Contains(it) Then rest.Add(it)
            Next
            If rest.Count > 0 Then groups.Add(New KeyValuePair(Of String, List(Of GalleryItem))(Nothing, rest))
            For Each grp In groups
                If grp.Key IsNot Nothing Then
                    m_headers.Add(New KeyValuePair(Of Rectangle, String)(New Rectangle(0, y, perRow * iw, HeaderHeight), grp.Key))
                    y += HeaderHeight
                End If
                For i As Integer = 0 To grp.Value.Count - 1
                    Dim r As New Rectangle((i Mod perRow) * iw, y + (i \ perRow) * ih, iw, ih)
                    m_cells.Add(New KeyValuePair(Of Rectangle, GalleryItem)(r, grp.Value(i)))
                Next
                y += ((grp.Value.Count + perRow - 1) \ perRow) * ih
            Next
            AutoScrollMinSize = New Size(perRow * iw, y)
            Invalidate()
        End Sub

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Dim w As Integer = AutoScrollMinSize.Width + SystemInformation.VerticalScrollBarWidth + 2
            Dim h As Integer = Math.Min(Math.Max(AutoScrollMinSize.Height, 40), 500)
            Return New Size(Math.Max(w, 120), h)
        End Function

        Friend Sub EnsureVisible(ByVal item As GalleryItem)
            For Each c In m_cells
                If c.Value Is item Then AutoScrollPosition = New Point(0, c.Key.Y)
            Next
        End Sub

        Private Function HitTest(ByVal p As Point) As GalleryItem
            p.Offset(-AutoScrollPosition.X, -AutoScrollPosition.Y)
            For Each c In m_cells
                If c.Key.Contains(p) Then Return c.Value
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            For Each h In m_headers
                g.FillRectangle(SystemBrushes.Control, h.Key)
                TextRenderer.DrawText(g, h.Value, New Font(Font, FontStyle.Bold), h.Key, Color.Black, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            Next
            For Each c In m_cells
                If c.Value Is m_owner.SelectedItem Then
                    Using b As New SolidBrush(Color.FromArgb(255, 252, 214, 140))
                        g.FillRectangle(b, c.Key)
                    End Using
                ElseIf c.Value Is m_hot Then
                    Using b As New SolidBrush(Color.FromArgb(255, 255, 238, 180))
                        g.FillRectangle(b, c.Key)
                    End Using
                End If
                m_owner.DrawGalleryItem(g, c.Value, c.Key)
            Next
            g.ResetTransform()
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim it As GalleryItem = HitTest(e.Location)
            If it IsNot m_hot Then
                m_hot = it
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim it As GalleryItem = HitTest(e.Location)
            If it IsNot Nothing AndAlso m_owner.Enabled Then m_owner.ClickItem(it)
        End Sub
    End Class

End Namespace
