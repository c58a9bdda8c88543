' Stand-in for Elegant.Ui (a ribbon user interface library), which can't be had here: the
' grouped navigation bar (GroupedNavigationBar, NavigationBarGroup,
' NavigationBarGroupItemsContainer, NavigationBarItem): groups stacked top to bottom, each a
' header that expands or collapses its items.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.Windows.Forms

Namespace Elegant.Ui

    ''' <summary>An entry of a navigation bar group, clicked like a button.</summary>
    Public Class NavigationBarItem
        Inherits Control

        Public Property Pressed As Boolean

        Friend Overrides Function IsLarge() As Boolean
            Dim box As NavigationBarGroupItemsContainer = TryCast(Parent, NavigationBarGroupItemsContainer)
            Return box IsNot Nothing AndAlso box.ItemDisplayMode = GroupedNavigationBarItemDisplayMode.LargeIcons
        End Function

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Dim s As Size = MyBase.GetPreferredSize(proposedSize)
            If IsLarge() Then Return New Size(Math.Max(s.Width, 64), s.Height)
            Return s
        End Function
    End Class

    ''' <summary>
    ''' The items of a group: full-width rows (small icons and text) or tiles flowing left to
    ''' right (large icons).
    ''' </summary>
    Public Class NavigationBarGroupItemsContainer
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize

        Private m_mode As GroupedNavigationBarItemDisplayMode = GroupedNavigationBarItemDisplayMode.SmallIconsAndText
        Public Property Id As Object

        Public ReadOnly Property Items As System.Windows.Forms.Control.ControlCollection
            Get
                Return Controls
            End Get
        End Property

        Public Property ItemDisplayMode As GroupedNavigationBarItemDisplayMode
            Get
                Return m_mode
            End Get
            Set(value As GroupedNavigationBarItemDisplayMode)
                m_mode = value
                PerformLayout()
                If Parent IsNot Nothing Then Parent.PerformLayout()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Places the items within the given width; returns the height they take.</summary>
        Friend Function Arrange(ByVal width As Integer, ByVal apply As Boolean) As Integer
            Dim x As Integer = 2
            Dim y As Integer = 2
            Dim rowH As Integer = 0
            For Each c As System.Windows.Forms.Control In Controls
                If Not OwnVisible(c) Then Continue For
                Dim s As Size = PreferredOf(c)
                If m_mode = GroupedNavigationBarItemDisplayMode.LargeIcons Then
                    If x + s.Width > width - 2 AndAlso x > 2 Then
                        x = 2
                        y += rowH + 2
                        rowH = 0
                    End If
                    If apply Then c.SetBounds(x, y, s.Width, s.Height)
                    x += s.Width + 2
                    rowH = Math.Max(rowH, s.Height)
                Else
                    If apply Then c.SetBounds(2, y, Math.Max(width - 4, s.Width), s.Height)
                    y += s.Height + 1
                End If
            Next
            Return y + rowH + 2
        End Function

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            Arrange(Width, True)
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub
    End Class

    ''' <summary>A titled group of a navigation bar; its header expands or collapses the content.</summary>
    Public Class NavigationBarGroup
        Inherits System.Windows.Forms.Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 22
        Private ReadOnly m_header As New System.Windows.Forms.Button
        Private m_content As System.Windows.Forms.Control
        Private m_expanded As Boolean = True

        Public Property Id As Object
        Private m_visible As Boolean = True

        ''' <summary>The group's own setting, also while its window is not shown yet.</summary>
        Public Shadows Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(value As Boolean)
                m_visible = value
                MyBase.Visible = value
            End Set
        End Property

        Public Sub New()
            m_header.FlatStyle = FlatStyle.Flat
            m_header.TextAlign = ContentAlignment.MiddleLeft
            m_header.BackColor = Color.FromArgb(255, 200, 215, 235)
            AddHandler m_header.Click, AddressOf HeaderClick
            Controls.Add(m_header)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property Title As String
            Get
                Return m_header.Text
            End Get
            Set(value As String)
                m_header.Text = value
            End Set
        End Property

        Public Property ContentControl As System.Windows.Forms.Control
            Get
                Return m_content
            End Get
            Set(value As System.Windows.Forms.Control)
                If m_content IsNot Nothing Then Controls.Remove(m_content)
                m_content = value
                If value IsNot Nothing Then Controls.Add(value)
                Relayout()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return m_expanded
            End Get
            Set(value As Boolean)
                m_expanded = value
                Relayout()
            End Set
        End Property

        Friend Function HeightFor(ByVal width As Integer) As Integer
            Dim h As Integer = HeaderHeight
            If m_expanded AndAlso m_content IsNot Nothing Then
                Dim box As NavigationBarGroupItemsContainer = TryCast(m_content, NavigationBarGroupItemsContainer)
                h += If(box IsNot Nothing, box.Arrange(width, False), m_content.Height)
            End If
            Return h
        End Function

        Private Sub Relayout()
            PerformLayout()
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            m_header.SetBounds(0, 0, Width, HeaderHeight)
            If m_content IsNot Nothing Then
                m_content.Visible = m_expanded
                m_content.SetBounds(0, HeaderHeight, Width, Math.Max(0, Height - HeaderHeight))
            End If
        End Sub

        Private Sub HeaderClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim bar As GroupedNavigationBar = TryCast(Parent, GroupedNavigationBar)
            If bar IsNot Nothing AndAlso bar.OnlyOneGroupCanBeExpanded Then
                For Each g As NavigationBarGroup In bar.Groups
                    If g IsNot Me Then g.m_expanded = False
                Next
                m_expanded = True
                bar.PerformLayout()
            Else
                Expanded = Not Expanded
            End If
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Parent IsNot Nothing Then Parent.PerformLayout()
        End Sub
    End Class

    ''' <summary>The navigation bar: its groups stacked top to bottom, scrolling when too tall.</summary>
    Public Class GroupedNavigationBar
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize

        Public Property Id As Object
        Public Property AddOrRemoveButtonsItemVisible As Boolean
        Public Property AllowCollapseAllGroups As Boolean
        Public Property BehaviorMode As GroupedNavigationBarBehaviorMode
        Public Property CaptionVisible As Boolean
        Public Property GroupExpandButtonsVisible As Boolean
        Public Property ItemActionMode As GroupedNavigationBarItemActionMode
        Public Property ItemDisplayMode As GroupedNavigationBarItemDisplayMode
        Public Property OnlyOneGroupCanBeExpanded As Boolean
        Public Property OutlookHeadersSplitterVisible As Boolean
        Public Property ShowFewerButtonsItemVisible As Boolean
        Public Property ShowMoreButtonsItemVisible As Boolean
        Public Property VisibleOutlookGroupHeadersCount As Integer
        Public ReadOnly Property Groups As NavigationBarGroupCollection

        Public Sub New()
            Groups = New NavigationBarGroupCollection(Me)
            AutoScroll = True
            Size = New Size(200, 400)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Sub GroupsChanged()
            For Each c As System.Windows.Forms.Control In Controls.Cast(Of System.Windows.Forms.Control).ToArray()
                If Not Groups.Contains(TryCast(c, NavigationBarGroup)) Then Controls.Remove(c)
            Next
            For Each g As NavigationBarGroup In Groups
                If g.Parent IsNot Me Then Controls.Add(g)
            Next
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            Dim w As Integer = ClientSize.Width
            Dim y As Integer = AutoScrollPosition.Y
            For Each g As NavigationBarGroup In Groups
                If Not OwnVisible(g) Then Continue For
                Dim h As Integer = g.HeightFor(w)
                g.SetBounds(0, y, w, h)
                g.PerformLayout()
                y += h
            Next
            AutoScrollMinSize = New Size(0, y - AutoScrollPosition.Y)
        End Sub
    End Class

    Public Class NavigationBarGroupCollection
        Inherits Collection(Of NavigationBarGroup)

        Private ReadOnly m_owner As GroupedNavigationBar

        Friend Sub New(ByVal owner As GroupedNavigationBar)
            m_owner = owner
        End Sub

        Public Sub AddRange(ByVal groups As NavigationBarGroup())
            For Each g As NavigationBarGroup In groups
                Items.Add(g)
            Next
            m_owner.GroupsChanged()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As NavigationBarGroup)
            MyBase.InsertItem(index, item)
            m_owner.GroupsChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            m_owner.GroupsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_owner.GroupsChanged()
        End Sub
    End Class

End Namespace
