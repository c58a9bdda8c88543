' Stand-in for Elegant.Ui (a ribbon user interface library), which can't be had here: the Ribbon
' (a strip of tab headers docked at the top with the current RibbonTabPage below it), the tab
' pages and groups that flow their controls, separators and the BackstageView (the
' application's File view).
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.Windows.Forms

Namespace Elegant.Ui

    Friend Module LayoutHelper
        Private ReadOnly s_monoField As Reflection.FieldInfo = GetType(System.Windows.Forms.Control).GetField("is_visible", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Private ReadOnly s_getState As Reflection.MethodInfo = GetType(System.Windows.Forms.Control).GetMethod("GetState", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Type() {GetType(Integer)}, Nothing)

        ''' <summary>The control's own Visible setting, whether or not its parent is shown.</summary>
        Friend Function OwnVisible(ByVal c As System.Windows.Forms.Control) As Boolean
            If s_monoField IsNot Nothing Then Return CBool(s_monoField.GetValue(c))
            If s_getState IsNot Nothing Then Return CBool(s_getState.Invoke(c, New Object() {2}))
            Return c.Visible
        End Function

        Friend Function PreferredOf(ByVal c As System.Windows.Forms.Control) As Size
            If TypeOf c Is Control OrElse TypeOf c Is Separator OrElse TypeOf c Is Panel OrElse c.AutoSize Then Return c.GetPreferredSize(Size.Empty)
            Return c.Size
        End Function
    End Module

    ''' <summary>
    ''' The ribbon: a header row (application button, quick access buttons, one header per tab
    ''' page) and the current tab page below it. Docked at the top of its form.
    ''' </summary>
    Public Class Ribbon
        Inherits System.Windows.Forms.Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 26
        Private Const PageHeight As Integer = 112

        Private ReadOnly m_header As New FlowLayoutPanel
        Private ReadOnly m_pageHost As New System.Windows.Forms.Panel
        Private ReadOnly m_appButton As New System.Windows.Forms.Button
        Private m_current As RibbonTabPage
        Private m_backstage As BackstageView
        Private m_minimized As Boolean
        Private m_appText As String = "File"

        Public Property Id As Object
        Public Property AllowRibbonContextMenu As Boolean
        Public Property ApplicationButtonStyle As RibbonApplicationButtonStyle
        Public Property QuickAccessToolbarCustomizationDialogEnabled As Boolean
        Public Property QuickAccessToolbarCustomizationEnabled As Boolean
        Public Property QuickAccessToolbarDropDownVisible As Boolean
        Public Property UseVisualThemeForBackground As Boolean
        Public Property UseVisualThemeForForeground As Boolean
        Public ReadOnly Property TabPages As RibbonTabPageCollection
        Public ReadOnly Property QuickAccessToolbarControls As QuickAccessToolbarControlCollection
        Public Event MinimizedChanged As EventHandler

        Public Sub New()
            TabPages = New RibbonTabPageCollection(Me)
            QuickAccessToolbarControls = New QuickAccessToolbarControlCollection(Me)
            m_header.Dock = DockStyle.Top
            m_header.Height = HeaderHeight
            m_header.WrapContents = False
            m_header.Padding = New Padding(2, 1, 2, 0)
            m_pageHost.Dock = DockStyle.Fill
            m_appButton.Text = m_appText
            m_appButton.AutoSize = True
            m_appButton.AutoSizeMode = AutoSizeMode.GrowAndShrink
            m_appButton.FlatStyle = FlatStyle.Flat
            m_appButton.BackColor = Color.SteelBlue
            m_appButton.ForeColor = Color.White
            m_appButton.Margin = New Padding(0, 0, 6, 0)
            AddHandler m_appButton.Click, Sub() BackstageViewVisible = Not BackstageViewVisible
            Controls.Add(m_pageHost)
            Controls.Add(m_header)
            Dock = DockStyle.Top
            Height = HeaderHeight + PageHeight
            RebuildHeader()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RebuildHeader()
        End Sub

        Public Property ApplicationButtonText As String
            Get
                Return m_appText
            End Get
            Set(value As String)
                m_appText = value
                m_appButton.Text = If(String.IsNullOrEmpty(value), "File", value)
            End Set
        End Property

        Public Property CurrentTabPage As RibbonTabPage
            Get
                Return m_current
            End Get
            Set(value As RibbonTabPage)
                m_current = value
                ShowCurrent()
            End Set
        End Property

        Public Property Minimized As Boolean
            Get
                Return m_minimized
            End Get
            Set(value As Boolean)
                If value = m_minimized Then Return
                m_minimized = value
                m_pageHost.Visible = Not value
                Height = HeaderHeight + If(value, 0, PageHeight)
                RaiseEvent MinimizedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackstageView As BackstageView
            Get
                Return m_backstage
            End Get
            Set(value As BackstageView)
                m_backstage = value
                If value IsNot Nothing Then value.Ribbon = Me
            End Set
        End Property

        ''' <summary>Shows the backstage view over the window below the ribbon, or hides it.</summary>
        Public Property BackstageViewVisible As Boolean
            Get
                Return m_backstage IsNot Nothing AndAlso m_backstage.Visible
            End Get
            Set(value As Boolean)
                If m_backstage IsNot Nothing Then m_backstage.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' Both arguments are ignored in this stub, so gallery item heights are never changed,
        ''' whereas Elegant.Ui applies the given measurement mode to the gallery's items.
        ''' </summary>
        Public Sub SetGalleryItemHeightMeasurementMode(ByVal gallery As Gallery, ByVal mode As GalleryItemHeightMeasurementMode)
        End Sub

        Friend Sub PagesChanged()
            m_pageHost.SuspendLayout()
            For Each c As System.Windows.Forms.Control In m_pageHost.Controls.Cast(Of System.Windows.Forms.Control).ToArray()
                If Not TabPages.Contains(TryCast(c, RibbonTabPage)) Then m_pageHost.Controls.Remove(c)
            Next
            For Each p As RibbonTabPage In TabPages
                p.Dock = DockStyle.Fill
                If p.Parent IsNot m_pageHost Then m_pageHost.Controls.Add(p)
            Next
            m_pageHost.ResumeLayout()
            ShowCurrent()
        End Sub

        Private Sub ShowCurrent()
            Dim cur As RibbonTabPage = m_current
            If cur Is Nothing OrElse Not TabPages.Contains(cur) Then
                cur = If(TabPages.Count > 0, TabPages(0), Nothing)
            End If
            For Each p As RibbonTabPage In TabPages
                p.Visible = p Is cur
            Next
            For Each c As System.Windows.Forms.Control In m_header.Controls
                Dim h As RibbonTabHeader = TryCast(c, RibbonTabHeader)
                If h IsNot Nothing Then h.Checked = h.Page Is cur
            Next
        End Sub

        Friend Sub RebuildHeader()
            m_header.SuspendLayout()
            For Each c As System.Windows.Forms.Control In m_header.Controls.Cast(Of System.Windows.Forms.Control).ToArray()
                If c IsNot m_appButton Then c.Dispose()
            Next
            m_header.Controls.Clear()
            m_header.Controls.Add(m_appButton)
            For Each c As Control In QuickAccessToolbarControls
                m_header.Controls.Add(New QuickAccessButton(c))
            Next
            For Each p As RibbonTabPage In TabPages
                Dim h As New RibbonTabHeader(Me, p)
                m_header.Controls.Add(h)
            Next
            m_header.ResumeLayout()
            ShowCurrent()
        End Sub

        ''' <summary>A tab header; a click selects its page, a double click minimizes the ribbon.</summary>
        Private Class RibbonTabHeader
            Inherits RadioButton

            Public ReadOnly Page As RibbonTabPage
            Private ReadOnly m_ribbon As Ribbon

            Public Sub New(ByVal ribbon As Ribbon, ByVal page As RibbonTabPage)
                Me.Page = page
                m_ribbon = ribbon
                Appearance = Appearance.Button
                AutoCheck = False
                AutoSize = True
                FlatStyle = FlatStyle.Flat
                FlatAppearance.BorderSize = 0
                FlatAppearance.CheckedBackColor = Color.FromArgb(255, 220, 230, 245)
                Margin = New Padding(1, 0, 1, 0)
                Text = If(String.IsNullOrEmpty(page.Text), page.Name, page.Text)
                SetStyle(ControlStyles.StandardDoubleClick, True)
            End Sub

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                MyBase.OnClick(e)
                m_ribbon.CurrentTabPage = Page
                If m_ribbon.Minimized Then m_ribbon.Minimized = False
            End Sub

            Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
                MyBase.OnDoubleClick(e)
                m_ribbon.Minimized = Not m_ribbon.Minimized
            End Sub
        End Class

        ''' <summary>A quick access entry: clicks the control it stands for, follows its Enabled.</summary>
        Private Class QuickAccessButton
            Inherits Control

            Private ReadOnly m_target As Control
            Private ReadOnly m_withText As Boolean

            Public Sub New(ByVal target As Control)
                m_target = target
                ' A level "...WithText" shows the text beside the image; else the image alone.
                m_withText = target.InformativenessFixedLevel IsNot Nothing AndAlso target.InformativenessFixedLevel.ToString().EndsWith("WithText")
                Text = If(String.IsNullOrEmpty(target.Text), target.Name, target.Text)
                Dim img As System.Drawing.Image = target.SmallImages.FirstImage()
                If img Is Nothing Then img = target.LargeImages.FirstImage()
                If img IsNot Nothing Then
                    DefaultSmallImage = img
                    If Not m_withText Then Text = ""
                End If
                Enabled = target.Enabled
                Margin = New Padding(0)
                AddHandler target.EnabledChanged, AddressOf TargetChanged
                AddHandler target.TextChanged, AddressOf TargetChanged
            End Sub

            Private Sub TargetChanged(ByVal sender As Object, ByVal e As EventArgs)
                Enabled = m_target.Enabled
                If m_withText OrElse SmallImages.FirstImage() Is Nothing Then Text = If(String.IsNullOrEmpty(m_target.Text), m_target.Name, m_target.Text)
            End Sub

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                MyBase.OnClick(e)
                m_target.ClickFrom(Me)
            End Sub

            Protected Overrides Sub Dispose(ByVal disposing As Boolean)
                RemoveHandler m_target.EnabledChanged, AddressOf TargetChanged
                RemoveHandler m_target.TextChanged, AddressOf TargetChanged
                MyBase.Dispose(disposing)
            End Sub
        End Class
    End Class

    Public Class RibbonTabPageCollection
        Inherits Collection(Of RibbonTabPage)

        Private ReadOnly m_owner As Ribbon

        Friend Sub New(ByVal owner As Ribbon)
            m_owner = owner
        End Sub

        Public Sub AddRange(ByVal pages As RibbonTabPage())
            For Each p As RibbonTabPage In pages
                Items.Add(p)
                p.Owner = m_owner
            Next
            Changed()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RibbonTabPage)
            MyBase.InsertItem(index, item)
            item.Owner = m_owner
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As RibbonTabPage)
            MyBase.SetItem(index, item)
            item.Owner = m_owner
            Changed()
        End Sub

        Private Sub Changed()
            m_owner.PagesChanged()
            m_owner.RebuildHeader()
        End Sub
    End Class

    Public Class QuickAccessToolbarControlCollection
        Inherits Collection(Of Control)

        Private ReadOnly m_owner As Ribbon

        Friend Sub New(ByVal owner As Ribbon)
            m_owner = owner
        End Sub

        Public Sub AddRange(ByVal controls As Control())
            For Each c As Control In controls
                Items.Add(c)
            Next
            m_owner.RebuildHeader()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Control)
            MyBase.InsertItem(index, item)
            m_owner.RebuildHeader()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            m_owner.RebuildHeader()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_owner.RebuildHeader()
        End Sub
    End Class

    ''' <summary>A tab page of the ribbon: its groups side by side, scrolling when too wide.</summary>
    Public Class RibbonTabPage
        Inherits FlowLayoutPanel
        Implements ISupportInitialize

        Friend Owner As Ribbon
        ''' <summary>
        ''' In this stub the key tip is only stored and never shown, whereas Elegant.Ui shows it as
        ''' the tab's keyboard access tip.
        ''' </summary>
        Public Property KeyTip As String

        Public Sub New()
            WrapContents = False
            AutoScroll = True
            Padding = New Padding(2)
            BackColor = Color.FromArgb(255, 220, 230, 245)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Owner IsNot Nothing Then Owner.RebuildHeader()
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then
                For Each c As System.Windows.Forms.Control In Controls
                    c.PerformLayout()
                Next
                PerformLayout()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A group of a ribbon tab page: its controls in columns (three small rows, or one large
    ''' tile per column), its Text as caption along the bottom.
    ''' </summary>
    Public Class RibbonGroup
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize

        Private Const ContentHeight As Integer = 68
        Private Const CaptionHeight As Integer = 17
        Private m_inLayout As Boolean

        ''' <summary>
        ''' These two flags are only stored in this stub, and no dialog launcher button is ever
        ''' drawn or clicked, whereas Elegant.Ui shows a launcher button in the group's caption when
        ''' the first flag is set and enables it by the second.
        ''' </summary>
        Public Property DialogLauncherButtonVisible As Boolean
        Public Property DialogLauncherButtonEnabled As Boolean
        Public Property InformativenessFixedLevel As Object
        Public Property InformativenessMinimumLevel As Object
        Public ReadOnly Property InformativenessExcludedLevels As New List(Of Object)

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            Margin = New Padding(1, 0, 1, 0)
            Size = New Size(60, 3 + ContentHeight + CaptionHeight)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub

        Public Sub SetLayoutGroupName(ByVal control As System.Windows.Forms.Control, ByVal name As String)
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            If m_inLayout Then Return
            m_inLayout = True
            Try
                Dim top As Integer = 3
                Dim x As Integer = 3
                Dim y As Integer = top
                Dim colW As Integer = 0
                For Each c As System.Windows.Forms.Control In Controls
                    If Not OwnVisible(c) Then Continue For
                    Dim s As Size = PreferredOf(c)
                    If s.Height > ContentHeight \ 2 Then
                        If colW > 0 Then x += colW + 2
                        c.SetBounds(x, top, s.Width, Math.Min(s.Height, ContentHeight))
                        x += s.Width + 2
                        y = top
                        colW = 0
                    Else
                        If y + s.Height > top + ContentHeight AndAlso y > top Then
                            x += colW + 2
                            y = top
                            colW = 0
                        End If
                        c.SetBounds(x, y, s.Width, s.Height)
                        y += s.Height + 1
                        colW = Math.Max(colW, s.Width)
                    End If
                Next
                Dim w As Integer = x + colW + 3
                w = Math.Max(w, TextRenderer.MeasureText(If(Text, ""), Font).Width + 10)
                Dim sz As New Size(Math.Max(w, 30), top + ContentHeight + CaptionHeight)
                If Size <> sz Then Size = sz
            Finally
                m_inLayout = False
            End Try
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            PerformLayout()
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then PerformLayout()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            PerformLayout()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim cap As New Rectangle(0, Height - CaptionHeight, Width - 2, CaptionHeight)
            TextRenderer.DrawText(g, Text, Font, cap, SystemColors.GrayText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            g.DrawLine(SystemPens.ControlDark, Width - 1, 3, Width - 1, Height - 3)
            MyBase.OnPaint(e)
        End Sub
    End Class

    ''' <summary>A separator line: vertical in a ribbon group, horizontal elsewhere.</summary>
    Public Class Separator
        Inherits System.Windows.Forms.Control
        Implements ISupportInitialize

        Public Property Id As Object
        Public Property Orientation As SeparatorOrientation = SeparatorOrientation.Horizontal

        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
            Size = New Size(100, 6)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private ReadOnly Property IsVertical As Boolean
            Get
                Return TypeOf Parent Is RibbonGroup OrElse Orientation = SeparatorOrientation.Vertical
            End Get
        End Property

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            If IsVertical Then Return New Size(6, Control.LargeHeight)
            Return New Size(Math.Max(Width, 100), 6)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If IsVertical Then
                e.Graphics.DrawLine(SystemPens.ControlDark, Width \ 2, 2, Width \ 2, Height - 3)
            Else
                e.Graphics.DrawLine(SystemPens.ControlDark, 2, Height \ 2, Width - 3, Height \ 2)
            End If
            MyBase.OnPaint(e)
        End Sub
    End Class

    ''' <summary>A separator of the backstage view's navigation column.</summary>
    Public Class BackstageViewSeparator
        Inherits Separator

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return New Size(180, 8)
        End Function
    End Class

    ''' <summary>A page of the backstage view, chosen from the navigation column by its Text.</summary>
    Public Class BackstageViewPage
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize

        Public Property CommandName As String
        Public ReadOnly Property LargeImages As New ControlImages
        Public ReadOnly Property SmallImages As New ControlImages

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' The backstage (File) view: a navigation column of page tabs, buttons and separators, led by
    ''' a back button, and the current page filling the rest. Shown over the form's client area.
    ''' </summary>
    Public Class BackstageView
        Inherits System.Windows.Forms.Control
        Implements ISupportInitialize

        Private ReadOnly m_nav As New FlowLayoutPanel
        Private ReadOnly m_content As New System.Windows.Forms.Panel
        Private ReadOnly m_back As New PageTab(Nothing)
        Private m_current As BackstageViewPage
        Friend Ribbon As Ribbon

        Public Property Id As Object
        Public Property NavigationBarMaximumWidth As Integer
        Public Property NavigationBarMinimumWidth As Integer
        Public Property Style As BackstageViewStyle
        Public ReadOnly Property LargeImages As New ControlImages
        Public ReadOnly Property Items As BackstageViewItemCollection

        Public Sub New()
            Items = New BackstageViewItemCollection(Me)
            m_nav.Dock = DockStyle.Left
            m_nav.Width = 200
            m_nav.FlowDirection = FlowDirection.TopDown
            m_nav.WrapContents = False
            m_nav.BackColor = Color.FromArgb(255, 200, 215, 235)
            m_nav.Padding = New Padding(6)
            m_content.Dock = DockStyle.Fill
            m_content.BackColor = SystemColors.Window
            m_back.Text = "<  Back"
            AddHandler m_back.Click, Sub() Visible = False
            m_nav.Controls.Add(m_back)
            Controls.Add(m_content)
            Controls.Add(m_nav)
            Visible = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property CurrentPage As BackstageViewPage
            Get
                Return m_current
            End Get
            Set(value As BackstageViewPage)
                m_current = value
                For Each c As System.Windows.Forms.Control In m_content.Controls
                    c.Visible = c Is value
                Next
                For Each c As System.Windows.Forms.Control In m_nav.Controls
                    If TypeOf c Is PageTab Then c.Invalidate()
                Next
            End Set
        End Property

        Public Property NavigationBarWidth As Integer
            Get
                Return m_nav.Width
            End Get
            Set(value As Integer)
                m_nav.Width = value
            End Set
        End Property

        Friend Sub AddItem(ByVal item As System.Windows.Forms.Control)
            Dim page As BackstageViewPage = TryCast(item, BackstageViewPage)
            If page IsNot Nothing Then
                page.Dock = DockStyle.Fill
                page.Visible = page Is m_current
                m_content.Controls.Add(page)
                m_nav.Controls.Add(New PageTab(page))
            Else
                item.Margin = New Padding(0, 1, 0, 1)
                m_nav.Controls.Add(item)
            End If
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then
                Dock = DockStyle.Fill
                BringToFront()
                If m_current Is Nothing Then
                    For Each c As System.Windows.Forms.Control In m_content.Controls
                        If TypeOf c Is BackstageViewPage Then
                            CurrentPage = DirectCast(c, BackstageViewPage)
                            Exit For
                        End If
                    Next
                End If
            End If
        End Sub

        ''' <summary>The navigation entry of a page (or the back button when page is Nothing).</summary>
        Private Class PageTab
            Inherits BackstageViewButton

            Private ReadOnly m_page As BackstageViewPage

            Public Sub New(ByVal page As BackstageViewPage)
                m_page = page
                If page IsNot Nothing Then
                    Text = If(String.IsNullOrEmpty(page.Text), page.Name, page.Text)
                    AddHandler page.TextChanged, Sub() Text = page.Text
                End If
            End Sub

            Protected Overrides ReadOnly Property IsChecked As Boolean
                Get
                    Dim bv As BackstageView = TryCast(Parent?.Parent, BackstageView)
                    Return m_page IsNot Nothing AndAlso bv IsNot Nothing AndAlso bv.CurrentPage Is m_page
                End Get
            End Property

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                MyBase.OnClick(e)
                Dim bv As BackstageView = TryCast(Parent?.Parent, BackstageView)
                If m_page IsNot Nothing AndAlso bv IsNot Nothing Then bv.CurrentPage = m_page
            End Sub
        End Class
    End Class

    Public Class BackstageViewItemCollection
        Inherits Collection(Of System.Windows.Forms.Control)

        Private ReadOnly m_owner As BackstageView

        Friend Sub New(ByVal owner As BackstageView)
            m_owner = owner
        End Sub

        Public Sub AddRange(ByVal items As System.Windows.Forms.Control())
            For Each c As System.Windows.Forms.Control In items
                Add(c)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As System.Windows.Forms.Control)
            MyBase.InsertItem(index, item)
            m_owner.AddItem(item)
        End Sub
    End Class

End Namespace
