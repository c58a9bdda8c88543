' Stand-in for C1.Win.C1Command (ComponentOne commands), which can't be had here: commands with a
' Click event, links that point to them, menus of links shown as Windows Forms ContextMenuStrips,
' and the holder that keeps the commands and their image list.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace C1.Win.C1Command

    Public Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As ClickEventArgs)

    ''' <summary>Arguments of a command's Click: the link the command was invoked through.</summary>
    Public Class ClickEventArgs
        Inherits EventArgs

        Private m_callerLink As C1CommandLink

        Public Sub New(ByVal callerLink As C1CommandLink)
            m_callerLink = callerLink
        End Sub

        Public ReadOnly Property CallerLink() As C1CommandLink
            Get
                Return m_callerLink
            End Get
        End Property
    End Class

    ''' <summary>Look of a link shown as a button.</summary>
    <Flags()> _
    Public Enum ButtonLookFlags
        [Default] = 0
        Text = 1
        Image = 2
        TextAndImage = 3
    End Enum

    ''' <summary>A command: text, state and image, and a Click event raised when it is invoked.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)> _
    Public Class C1Command
        Inherits Component

        Private m_name As String = ""
        Private m_text As String = ""
        Private m_toolTipText As String = ""
        Private m_enabled As Boolean = True
        Private m_visible As Boolean = True
        Private m_checked As Boolean
        Private m_checkAutoToggle As Boolean
        Private m_imageIndex As Integer = -1
        Private m_userData As Object
        Friend m_holder As C1CommandHolder

        Public Event Click As ClickEventHandler

        Public Property Name() As String
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property

        <Localizable(True)> _
        Public Property Text() As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
            End Set
        End Property

        <Localizable(True)> _
        Public Property ToolTipText() As String
            Get
                Return m_toolTipText
            End Get
            Set(ByVal value As String)
                m_toolTipText = value
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                m_enabled = value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                m_visible = value
            End Set
        End Property

        Public Property Checked() As Boolean
            Get
                Return m_checked
            End Get
            Set(ByVal value As Boolean)
                m_checked = value
            End Set
        End Property

        ''' <summary>When True, each invocation flips Checked before Click is raised.</summary>
        Public Property CheckAutoToggle() As Boolean
            Get
                Return m_checkAutoToggle
            End Get
            Set(ByVal value As Boolean)
                m_checkAutoToggle = value
            End Set
        End Property

        Public Property ImageIndex() As Integer
            Get
                Return m_imageIndex
            End Get
            Set(ByVal value As Integer)
                m_imageIndex = value
            End Set
        End Property

        Public Property UserData() As Object
            Get
                Return m_userData
            End Get
            Set(ByVal value As Object)
                m_userData = value
            End Set
        End Property

        ''' <summary>The holder the command was added to, or Nothing.</summary>
        Friend ReadOnly Property CommandHolder() As C1CommandHolder
            Get
                Return m_holder
            End Get
        End Property

        ''' <summary>Invokes the command through a link: toggles Checked if asked, then raises Click.</summary>
        Public Sub PerformClick(Optional ByVal callerLink As C1CommandLink = Nothing)
            If Not m_enabled Then Return
            If m_checkAutoToggle Then m_checked = Not m_checked
            OnClick(New ClickEventArgs(callerLink))
        End Sub

        Protected Overridable Sub OnClick(ByVal e As ClickEventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        ''' <summary>The command's image from the holder's image list, or Nothing.</summary>
        Friend Function GetImage() As Image
            If m_holder Is Nothing Then Return Nothing
            Return m_holder.GetImage(m_imageIndex)
        End Function

    End Class

    ''' <summary>A link to a command, as one entry of a menu.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)> _
    Public Class C1CommandLink
        Inherits Component

        Private m_command As C1Command
        Private m_text As String = ""
        Private m_toolTipText As String = ""
        Private m_delimiter As Boolean
        Private m_buttonLook As ButtonLookFlags = ButtonLookFlags.Default
        Private m_bounds As Rectangle

        Public Sub New()
        End Sub

        Public Sub New(ByVal command As C1Command)
            m_command = command
        End Sub

        Public Property Command() As C1Command
            Get
                Return m_command
            End Get
            Set(ByVal value As C1Command)
                m_command = value
            End Set
        End Property

        ''' <summary>The link's own text, or the command's text when the link has none.</summary>
        <Localizable(True)> _
        Public Property Text() As String
            Get
                If m_text <> "" Then Return m_text
                If m_command Is Nothing Then Return ""
                Return m_command.Text
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                m_text = value
            End Set
        End Property

        ''' <summary>The link's own tooltip, or the command's tooltip when the link has none.</summary>
        <Localizable(True)> _
        Public Property ToolTipText() As String
            Get
                If m_toolTipText <> "" Then Return m_toolTipText
                If m_command Is Nothing Then Return ""
                Return m_command.ToolTipText
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                m_toolTipText = value
            End Set
        End Property

        ''' <summary>When True, a separator line is drawn before this link.</summary>
        Public Property Delimiter() As Boolean
            Get
                Return m_delimiter
            End Get
            Set(ByVal value As Boolean)
                m_delimiter = value
            End Set
        End Property

        Public Property ButtonLook() As ButtonLookFlags
            Get
                Return m_buttonLook
            End Get
            Set(ByVal value As ButtonLookFlags)
                m_buttonLook = value
            End Set
        End Property

        ''' <summary>Screen bounds of the entry this link was last shown as.</summary>
        Public ReadOnly Property Bounds() As Rectangle
            Get
                Return m_bounds
            End Get
        End Property

        Friend Sub SetBounds(ByVal r As Rectangle)
            m_bounds = r
        End Sub
    End Class

    ''' <summary>The ordered links of a menu.</summary>
    Public Class C1CommandLinks
        Inherits Collection(Of C1CommandLink)
    End Class

    ''' <summary>
    ''' A command that opens a sub-menu of links. Popup is raised just before the sub-menu opens,
    ''' so handlers can change the links first.
    ''' </summary>
    <DesignTimeVisible(False), ToolboxItem(False)> _
    Public Class C1CommandMenu
        Inherits C1Command

        Private m_links As C1CommandLinks
        Private m_font As Font

        Public Event Popup As EventHandler

        Public Sub New()
            m_links = New C1CommandLinks()
        End Sub

        Public ReadOnly Property CommandLinks() As C1CommandLinks
            Get
                Return m_links
            End Get
        End Property

        ''' <summary>Font of the shown menu; Nothing means the default menu font.</summary>
        Public Property Font() As Font
            Get
                Return m_font
            End Get
            Set(ByVal value As Font)
                m_font = value
            End Set
        End Property

        Protected Overridable Sub OnPopup(ByVal e As EventArgs)
            RaiseEvent Popup(Me, e)
        End Sub

        ''' <summary>Raises Popup, then fills items with one entry per visible link.</summary>
        Friend Sub FillItems(ByVal items As ToolStripItemCollection)
            OnPopup(EventArgs.Empty)
            items.Clear()
            AddLinkItems(items)
        End Sub

        ''' <summary>Adds the entries of this menu's links to items.</summary>
        Protected Overridable Sub AddLinkItems(ByVal items As ToolStripItemCollection)
            For Each link As C1CommandLink In m_links
                If link Is Nothing OrElse link.Command Is Nothing Then Continue For
                If Not link.Command.Visible Then Continue For
                If link.Delimiter AndAlso items.Count > 0 Then
                    items.Add(New ToolStripSeparator())
                End If
                items.Add(MakeItem(link))
            Next
        End Sub

        ''' <summary>Builds the menu entry of one link; a sub-menu gets its entries when it opens.</summary>
        Friend Shared Function MakeItem(ByVal link As C1CommandLink) As ToolStripMenuItem
            Dim cmd As C1Command = link.Command
            Dim item As New ToolStripMenuItem(link.Text)
            item.ToolTipText = link.ToolTipText
            item.Enabled = cmd.Enabled
            item.Checked = cmd.Checked
            If (link.ButtonLook And ButtonLookFlags.Image) <> 0 OrElse link.ButtonLook = ButtonLookFlags.Default Then
                item.Image = cmd.GetImage()
            End If
            item.Tag = link

            Dim subMenu As C1CommandMenu = TryCast(cmd, C1CommandMenu)
            If subMenu IsNot Nothing Then
                ' A placeholder makes the entry show its sub-menu arrow until it is opened.
                item.DropDownItems.Add(New ToolStripMenuItem(""))
                AddHandler item.DropDownOpening, AddressOf SubMenu_DropDownOpening
            End If
            AddHandler item.Click, AddressOf Item_Click
            Return item
        End Function

        Private Shared Sub SubMenu_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim link As C1CommandLink = CType(item.Tag, C1CommandLink)
            Dim subMenu As C1CommandMenu = CType(link.Command, C1CommandMenu)
            item.DropDown.Font = If(subMenu.Font, item.Owner.Font)
            subMenu.FillItems(item.DropDownItems)
        End Sub

        Private Shared Sub Item_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim link As C1CommandLink = CType(item.Tag, C1CommandLink)
            If link.Command Is Nothing Then Return
            If item.Owner IsNot Nothing AndAlso Not item.Owner.IsDisposed Then
                link.SetBounds(item.Owner.RectangleToScreen(item.Bounds))
            End If
            link.Command.PerformClick(link)
        End Sub
    End Class

    ''' <summary>A menu shown on demand at a point of a control.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)> _
    Public Class C1ContextMenu
        Inherits C1CommandMenu

        Private m_strip As ContextMenuStrip

        ''' <summary>
        ''' Raises Popup, builds a ContextMenuStrip from the links and shows it at pt, given in
        ''' client coordinates of control.
        ''' </summary>
        Public Sub ShowContextMenu(ByVal control As Control, ByVal pt As Point)
            If m_strip IsNot Nothing Then m_strip.Dispose()
            m_strip = New ContextMenuStrip()
            If Font IsNot Nothing Then m_strip.Font = Font
            FillItems(m_strip.Items)
            If m_strip.Items.Count = 0 Then Return
            m_strip.Show(control, pt)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso m_strip IsNot Nothing Then
                m_strip.Dispose()
                m_strip = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' A sub-menu listing the open MDI child windows of the holder's owner form (or of that form's
    ''' MDI parent); choosing one activates it.
    ''' </summary>
    <DesignTimeVisible(False), ToolboxItem(False)> _
    Public Class C1CommandMdiList
        Inherits C1CommandMenu

        Protected Overrides Sub AddLinkItems(ByVal items As ToolStripItemCollection)
            MyBase.AddLinkItems(items)
            Dim frm As Form = Nothing
            If CommandHolder IsNot Nothing Then frm = TryCast(CommandHolder.Owner, Form)
            If frm Is Nothing Then Return
            If Not frm.IsMdiContainer Then frm = frm.MdiParent
            If frm Is Nothing Then Return
            For Each child As Form In frm.MdiChildren
                If Not child.Visible Then Continue For
                Dim item As New ToolStripMenuItem(child.Text)
                item.Checked = child Is frm.ActiveMdiChild
                item.Tag = child
                AddHandler item.Click, AddressOf Child_Click
                items.Add(item)
            Next
        End Sub

        Private Shared Sub Child_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim child As Form = CType(CType(sender, ToolStripItem).Tag, Form)
            If Not child.IsDisposed Then child.Activate()
        End Sub
    End Class

    ''' <summary>A command standing for a hosted control on a toolbar.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)> _
    Public Class C1CommandControl
        Inherits C1Command
    End Class

    ''' <summary>The commands of a holder; adding one ties it to the holder's image list.</summary>
    Public Class C1Commands
        Inherits Collection(Of C1Command)

        Private m_holder As C1CommandHolder

        Friend Sub New(ByVal holder As C1CommandHolder)
            m_holder = holder
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C1Command)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.m_holder = m_holder
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As C1Command)
            If Me(index) IsNot Nothing Then Me(index).m_holder = Nothing
            MyBase.SetItem(index, item)
            If item IsNot Nothing Then item.m_holder = m_holder
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            If Me(index) IsNot Nothing Then Me(index).m_holder = Nothing
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c As C1Command In Me
                If c IsNot Nothing Then c.m_holder = Nothing
            Next
            MyBase.ClearItems()
        End Sub
    End Class

    ''' <summary>User-interface strings of a holder, as one array.</summary>
    Public Class UIStrings
        Private m_content As String() = New String() {}

        Public Property Content() As String()
            Get
                Return m_content
            End Get
            Set(ByVal value As String())
                If value Is Nothing Then value = New String() {}
                m_content = value
            End Set
        End Property
    End Class

    ''' <summary>Keeps a form's commands and the image list their ImageIndex refers to.</summary>
    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Private m_commands As C1Commands
        Private m_imageList As ImageList
        Private m_transparent As Color = Color.Empty
        Private m_owner As Control
        Private m_smoothImages As Boolean = True
        Private m_autoSaveLayout As Boolean = True
        Private m_uiStrings As New UIStrings()
        Private m_images As New Dictionary(Of Integer, Image)

        Public Sub New()
            m_commands = New C1Commands(Me)
        End Sub

        ''' <summary>The menus' layout as text, saved and read back by the program.</summary>
        Public Property Layout() As String = ""

        Public ReadOnly Property Commands() As C1Commands
            Get
                Return m_commands
            End Get
        End Property

        Public Property ImageList() As ImageList
            Get
                Return m_imageList
            End Get
            Set(ByVal value As ImageList)
                m_imageList = value
                ClearImages()
            End Set
        End Property

        ''' <summary>Colour made transparent in the images of the image list.</summary>
        Public Property ImageTransparentColor() As Color
            Get
                Return m_transparent
            End Get
            Set(ByVal value As Color)
                m_transparent = value
                ClearImages()
            End Set
        End Property

        ''' <summary>The form whose commands these are.</summary>
        Public Property Owner() As Control
            Get
                Return m_owner
            End Get
            Set(ByVal value As Control)
                m_owner = value
            End Set
        End Property

        Public Property SmoothImages() As Boolean
            Get
                Return m_smoothImages
            End Get
            Set(ByVal value As Boolean)
                m_smoothImages = value
            End Set
        End Property

        Public Property AutoSaveLayout() As Boolean
            Get
                Return m_autoSaveLayout
            End Get
            Set(ByVal value As Boolean)
                m_autoSaveLayout = value
            End Set
        End Property

        Public ReadOnly Property UIStrings() As UIStrings
            Get
                Return m_uiStrings
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Image index of the image list, with the transparent colour applied; Nothing if out of range.</summary>
        Friend Function GetImage(ByVal index As Integer) As Image
            If m_imageList Is Nothing OrElse index < 0 OrElse index >= m_imageList.Images.Count Then Return Nothing
            Dim img As Image = Nothing
            If m_images.TryGetValue(index, img) Then Return img
            Dim bmp As New Bitmap(m_imageList.Images(index))
            If m_transparent <> Color.Empty Then bmp.MakeTransparent(m_transparent)
            m_images(index) = bmp
            Return bmp
        End Function

        Private Sub ClearImages()
            For Each img As Image In m_images.Values
                img.Dispose()
            Next
            m_images.Clear()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then ClearImages()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
