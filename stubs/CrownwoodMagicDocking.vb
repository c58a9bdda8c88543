' Stand-in for Crownwood.Magic.Docking (the Magic docking library), which can't be had here: a
' docking manager over Windows Forms. Each docked window is a panel docked to an edge of the form,
' beside the MDI area, with a splitter to resize it; the contents added to the same window share
' that panel through a tab strip. The layout is kept as a plain XML list of the contents.

Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Menus

Namespace Crownwood.Magic.Docking

    ''' <summary>Edge of the form a content is docked to.</summary>
    Public Enum State
        DockTop = 1
        DockBottom = 2
        DockLeft = 3
        DockRight = 4
    End Enum

    ''' <summary>A control (often a Form) with a title, managed by a DockingManager.</summary>
    Public Class Content
        Private m_manager As DockingManager
        Private m_control As Control
        Private m_title As String
        Private m_imageList As ImageList
        Private m_imageIndex As Integer
        Private m_displaySize As New Size(150, 150)
        Private m_autoHideSize As New Size(150, 150)
        Private m_captionBar As Boolean = True
        Private m_closeButton As Boolean = True
        Private m_hideButton As Boolean = True
        Friend m_visible As Boolean
        Friend m_wc As WindowContent
        Friend m_state As State = State.DockLeft

        Friend Sub New(ByVal manager As DockingManager, ByVal control As Control, ByVal title As String, ByVal imageList As ImageList, ByVal imageIndex As Integer)
            m_manager = manager
            m_control = control
            m_title = title
            m_imageList = imageList
            m_imageIndex = imageIndex
        End Sub

        Public ReadOnly Property DockingManager() As DockingManager
            Get
                Return m_manager
            End Get
        End Property

        Public Property Control() As Control
            Get
                Return m_control
            End Get
            Set(ByVal value As Control)
                m_control = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return m_title
            End Get
            Set(ByVal value As String)
                m_title = value
                If m_wc IsNot Nothing Then m_wc.RefreshLayout()
            End Set
        End Property

        Public Property ImageList() As ImageList
            Get
                Return m_imageList
            End Get
            Set(ByVal value As ImageList)
                m_imageList = value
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

        ''' <summary>Size of the docked window: the width counts on the left and right edges, the height on the top and bottom.</summary>
        Public Property DisplaySize() As Size
            Get
                Return m_displaySize
            End Get
            Set(ByVal value As Size)
                m_displaySize = value
                If m_wc IsNot Nothing Then m_wc.ApplySize()
            End Set
        End Property

        ''' <summary>Kept for the caller; the stand-in has no auto-hide mode.</summary>
        Public Property AutoHideSize() As Size
            Get
                Return m_autoHideSize
            End Get
            Set(ByVal value As Size)
                m_autoHideSize = value
            End Set
        End Property

        ''' <summary>Whether the docked window shows a caption with the title while this content is in front.</summary>
        Public Property CaptionBar() As Boolean
            Get
                Return m_captionBar
            End Get
            Set(ByVal value As Boolean)
                m_captionBar = value
                If m_wc IsNot Nothing Then m_wc.RefreshLayout()
            End Set
        End Property

        ''' <summary>Whether the caption has a button that hides the content.</summary>
        Public Property CloseButton() As Boolean
            Get
                Return m_closeButton
            End Get
            Set(ByVal value As Boolean)
                m_closeButton = value
                If m_wc IsNot Nothing Then m_wc.RefreshLayout()
            End Set
        End Property

        ''' <summary>Kept for the caller; the stand-in has no auto-hide mode.</summary>
        Public Property HideButton() As Boolean
            Get
                Return m_hideButton
            End Get
            Set(ByVal value As Boolean)
                m_hideButton = value
            End Set
        End Property

        Public ReadOnly Property Visible() As Boolean
            Get
                Return m_visible
            End Get
        End Property

        Public ReadOnly Property ParentWindowContent() As WindowContent
            Get
                Return m_wc
            End Get
        End Property

        ''' <summary>Puts this content in front of the others sharing its docked window.</summary>
        Public Sub BringToFront()
            If m_wc IsNot Nothing Then m_wc.SelectContent(Me)
        End Sub
    End Class

    ''' <summary>The contents of a DockingManager. Removing one takes it out of its docked window.</summary>
    Public Class ContentCollection
        Inherits System.Collections.ObjectModel.Collection(Of Content)

        Private m_manager As DockingManager

        Friend Sub New(ByVal manager As DockingManager)
            m_manager = manager
        End Sub

        ''' <summary>Makes a content for the control (not yet shown) and adds it.</summary>
        Public Overloads Function Add(ByVal control As Control, ByVal title As String, ByVal imageList As ImageList, ByVal imageIndex As Integer) As Content
            Dim c As New Content(m_manager, control, title, imageList, imageIndex)
            Add(c)
            Return c
        End Function

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim c As Content = Me.Item(index)
            MyBase.RemoveItem(index)
            m_manager.DetachContent(c)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim all As New List(Of Content)(Me)
            MyBase.ClearItems()
            For Each c As Content In all
                m_manager.DetachContent(c)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A docked window: a panel docked to an edge of the form holding one or more contents. The
    ''' content in front fills the body; a tab strip appears when more than one is visible, and a
    ''' caption with the title when the content in front asks for one.
    ''' </summary>
    Public Class WindowContent
        Inherits Panel

        Private m_manager As DockingManager
        Private m_state As State
        Private m_contents As New List(Of Content)
        Private m_selected As Content
        Private m_caption As Label
        Private m_close As Label
        Private m_body As Panel
        Private m_tabs As Crownwood.Magic.Controls.TabControl
        Private m_fillingTabs As Boolean
        Private m_redockAllowed As Boolean = True
        Friend m_splitter As Splitter

        Friend Sub New(ByVal manager As DockingManager, ByVal state As State)
            m_manager = manager
            m_state = state

            m_body = New Panel()
            m_body.Dock = DockStyle.Fill

            m_tabs = New Crownwood.Magic.Controls.TabControl()
            ' Only the strip of tabs shows: the pages stay empty, the content lies in the body.
            m_tabs.Height = Math.Max(m_tabs.ItemSize.Height, m_tabs.Font.Height + 6) + 4
            m_tabs.Visible = False
            AddHandler m_tabs.SelectedIndexChanged, AddressOf Tabs_SelectedIndexChanged
            AddHandler m_tabs.MouseUp, AddressOf Bar_MouseUp

            m_caption = New Label()
            m_caption.Dock = DockStyle.Top
            m_caption.Height = 20
            m_caption.TextAlign = ContentAlignment.MiddleLeft
            m_caption.BackColor = SystemColors.ActiveCaption
            m_caption.ForeColor = SystemColors.ActiveCaptionText
            m_caption.Visible = False
            AddHandler m_caption.MouseUp, AddressOf Bar_MouseUp

            m_close = New Label()
            m_close.Text = "X"
            m_close.Dock = DockStyle.Right
            m_close.Width = 20
            m_close.TextAlign = ContentAlignment.MiddleCenter
            AddHandler m_close.Click, AddressOf Close_Click
            m_caption.Controls.Add(m_close)

            ' Docking goes from the back of the z-order: caption, then tab strip, then the body.
            Me.Controls.Add(m_body)
            Me.Controls.Add(m_tabs)
            Me.Controls.Add(m_caption)

            m_splitter = New Splitter()
            AddHandler m_splitter.SplitterMoved, AddressOf Splitter_SplitterMoved

            Me.Visible = False
            m_splitter.Visible = False
            SetDock()
            manager.OnTabControlCreated(m_tabs)
        End Sub

        Public ReadOnly Property DockingManager() As DockingManager
            Get
                Return m_manager
            End Get
        End Property

        Public ReadOnly Property State() As State
            Get
                Return m_state
            End Get
        End Property

        Public ReadOnly Property Contents() As System.Collections.ObjectModel.ReadOnlyCollection(Of Content)
            Get
                Return m_contents.AsReadOnly()
            End Get
        End Property

        ''' <summary>Kept for the caller: the stand-in never moves a window to another edge by dragging.</summary>
        Public Property RedockAllowed() As Boolean
            Get
                Return m_redockAllowed
            End Get
            Set(ByVal value As Boolean)
                m_redockAllowed = value
            End Set
        End Property

        Friend Sub SetState(ByVal state As State)
            m_state = state
            SetDock()
            ApplySize()
        End Sub

        Private Sub SetDock()
            Dim ds As DockStyle
            Select Case m_state
                Case Crownwood.Magic.Docking.State.DockTop
                    ds = DockStyle.Top
                Case Crownwood.Magic.Docking.State.DockBottom
                    ds = DockStyle.Bottom
                Case Crownwood.Magic.Docking.State.DockRight
                    ds = DockStyle.Right
                Case Else
                    ds = DockStyle.Left
            End Select
            Me.Dock = ds
            m_splitter.Dock = ds
        End Sub

        ''' <summary>Sizes the window from the DisplaySize of its first content.</summary>
        Friend Sub ApplySize()
            If m_contents.Count = 0 Then Exit Sub
            Dim sz As Size = m_contents(0).DisplaySize
            If m_state = Crownwood.Magic.Docking.State.DockTop OrElse m_state = Crownwood.Magic.Docking.State.DockBottom Then
                Me.Height = sz.Height
            Else
                Me.Width = sz.Width
            End If
        End Sub

        Friend Sub AddContent(ByVal c As Content)
            If m_contents.Contains(c) Then Exit Sub
            m_contents.Add(c)
            c.m_wc = Me
            c.m_state = m_state
            Dim ctl As Control = c.Control
            If ctl IsNot Nothing Then
                If TypeOf ctl Is Form Then
                    Dim f As Form = CType(ctl, Form)
                    f.TopLevel = False
                    f.FormBorderStyle = FormBorderStyle.None
                End If
                ctl.Dock = DockStyle.Fill
                m_body.Controls.Add(ctl)
                ctl.Visible = False
            End If
            If m_contents.Count = 1 Then ApplySize()
        End Sub

        Friend Sub RemoveContent(ByVal c As Content)
            If Not m_contents.Remove(c) Then Exit Sub
            c.m_wc = Nothing
            If c.Control IsNot Nothing AndAlso c.Control.Parent Is m_body Then
                m_body.Controls.Remove(c.Control)
            End If
            If m_selected Is c Then m_selected = Nothing
            RefreshLayout()
        End Sub

        Friend ReadOnly Property IsEmpty() As Boolean
            Get
                Return m_contents.Count = 0
            End Get
        End Property

        Friend Sub SelectContent(ByVal c As Content)
            If Not m_contents.Contains(c) Then Exit Sub
            m_selected = c
            RefreshLayout()
        End Sub

        ''' <summary>Shows the visible contents: the one in front fills the body, the tabs list them all.</summary>
        Friend Sub RefreshLayout()
            Dim shown As New List(Of Content)
            For Each c As Content In m_contents
                If c.m_visible Then shown.Add(c)
            Next
            If m_selected IsNot Nothing AndAlso Not shown.Contains(m_selected) Then m_selected = Nothing
            If m_selected Is Nothing AndAlso shown.Count > 0 Then m_selected = shown(0)

            For Each c As Content In m_contents
                If c.Control IsNot Nothing Then c.Control.Visible = (c Is m_selected)
            Next

            m_fillingTabs = True
            m_tabs.TabPages.Clear()
            For Each c As Content In shown
                Dim page As New TabPage(c.Title)
                page.Tag = c
                m_tabs.TabPages.Add(page)
                If c Is m_selected Then m_tabs.SelectedTab = page
            Next
            m_fillingTabs = False
            m_tabs.Visible = (shown.Count > 1)

            If m_selected IsNot Nothing Then
                m_caption.Text = m_selected.Title
                m_caption.Visible = m_selected.CaptionBar
                m_close.Visible = m_selected.CloseButton
            Else
                m_caption.Visible = False
            End If

            Me.Visible = (shown.Count > 0)
            m_splitter.Visible = (shown.Count > 0)
        End Sub

        Private Sub Tabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_fillingTabs OrElse m_tabs.SelectedTab Is Nothing Then Exit Sub
            SelectContent(CType(m_tabs.SelectedTab.Tag, Content))
        End Sub

        Private Sub Close_Click(ByVal sender As Object, ByVal e As EventArgs)
            If m_selected IsNot Nothing Then m_manager.HideContent(m_selected)
        End Sub

        Private Sub Bar_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Right Then
                m_manager.OnContextMenu(CType(sender, Control).PointToScreen(e.Location))
            End If
        End Sub

        Private Sub Splitter_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs)
            For Each c As Content In m_contents
                If m_state = Crownwood.Magic.Docking.State.DockTop OrElse m_state = Crownwood.Magic.Docking.State.DockBottom Then
                    c.DisplaySize = New Size(c.DisplaySize.Width, Me.Height)
                Else
                    c.DisplaySize = New Size(Me.Width, c.DisplaySize.Height)
                End If
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Docks contents to the edges of a form. Docked windows are placed inside the controls
    ''' already docked there (and inside OuterControl), with the MDI area or InnerControl inside them.
    ''' </summary>
    Public Class DockingManager
        Private m_container As ContainerControl
        Private m_style As VisualStyle
        Private m_contents As ContentCollection
        Private m_windows As New List(Of WindowContent)
        Private m_innerControl As Control
        Private m_outerControl As Control

        Public Event ContentShown(ByVal c As Content, ByVal cea As EventArgs)
        Public Event ContentHidden(ByVal c As Content, ByVal cea As EventArgs)
        ''' <summary>Raised before the contents menu of a right click is shown; setting Cancel keeps it hidden.</summary>
        Public Event ContextMenu(ByVal pm As PopupMenu, ByVal cea As CancelEventArgs)
        ''' <summary>Raised for the tab strip of each docked window when it is made.</summary>
        Public Event TabControlCreated(ByVal tabControl As Crownwood.Magic.Controls.TabControl)

        Public Sub New(ByVal container As ContainerControl, ByVal vs As VisualStyle)
            m_container = container
            m_style = vs
            m_contents = New ContentCollection(Me)
        End Sub

        Public ReadOnly Property Container() As ContainerControl
            Get
                Return m_container
            End Get
        End Property

        Public Property Style() As VisualStyle
            Get
                Return m_style
            End Get
            Set(ByVal value As VisualStyle)
                m_style = value
            End Set
        End Property

        Public ReadOnly Property Contents() As ContentCollection
            Get
                Return m_contents
            End Get
        End Property

        ''' <summary>Control kept inside the docked windows (the MDI area when not set).</summary>
        Public Property InnerControl() As Control
            Get
                Return m_innerControl
            End Get
            Set(ByVal value As Control)
                m_innerControl = value
            End Set
        End Property

        ''' <summary>Control kept outside the docked windows.</summary>
        Public Property OuterControl() As Control
            Get
                Return m_outerControl
            End Get
            Set(ByVal value As Control)
                m_outerControl = value
            End Set
        End Property

        ''' <summary>Docks the content in a new window on the given edge and shows it.</summary>
        Public Function AddContentWithState(ByVal c As Content, ByVal state As State) As WindowContent
            If c Is Nothing Then Return Nothing
            If Not m_contents.Contains(c) Then m_contents.Add(c)
            Dim old As WindowContent = c.m_wc
            If old IsNot Nothing Then
                old.RemoveContent(c)
                RemoveIfEmpty(old)
            End If
            Dim wc As WindowContent = CreateWindowContent(state)
            wc.AddContent(c)
            SetVisible(c, True, True)
            Return wc
        End Function

        ''' <summary>Moves the content into the window (as another tab) and shows it.</summary>
        Public Function AddContentToWindowContent(ByVal c As Content, ByVal wc As WindowContent) As WindowContent
            If c Is Nothing OrElse wc Is Nothing Then Return wc
            If Not m_contents.Contains(c) Then m_contents.Add(c)
            If c.m_wc IsNot wc Then
                Dim old As WindowContent = c.m_wc
                If old IsNot Nothing Then
                    old.RemoveContent(c)
                    RemoveIfEmpty(old)
                End If
                wc.AddContent(c)
            End If
            SetVisible(c, True, False)
            Return wc
        End Function

        ''' <summary>Shows the content in front of its window, docking it on its edge when it has no window.</summary>
        Public Function ShowContent(ByVal c As Content) As Boolean
            If c Is Nothing Then Return False
            SetVisible(c, True, True)
            Return True
        End Function

        Public Sub HideContent(ByVal c As Content)
            If c Is Nothing Then Exit Sub
            SetVisible(c, False, False)
        End Sub

        Public Sub ShowAllContents()
            For Each c As Content In New List(Of Content)(m_contents)
                SetVisible(c, True, False)
            Next
        End Sub

        Public Sub HideAllContents()
            For Each c As Content In New List(Of Content)(m_contents)
                SetVisible(c, False, False)
            Next
        End Sub

        Private Sub SetVisible(ByVal c As Content, ByVal visible As Boolean, ByVal inFront As Boolean)
            Dim changed As Boolean = (c.m_visible <> visible)
            c.m_visible = visible
            If visible AndAlso c.m_wc Is Nothing Then
                CreateWindowContent(c.m_state).AddContent(c)
            End If
            If c.m_wc IsNot Nothing Then
                If inFront Then
                    c.m_wc.SelectContent(c)
                Else
                    c.m_wc.RefreshLayout()
                End If
            End If
            If changed Then
                If visible Then
                    RaiseEvent ContentShown(c, EventArgs.Empty)
                Else
                    RaiseEvent ContentHidden(c, EventArgs.Empty)
                End If
            End If
        End Sub

        Private Function CreateWindowContent(ByVal state As State) As WindowContent
            Dim wc As New WindowContent(Me, state)
            m_windows.Add(wc)
            m_container.Controls.Add(wc)
            m_container.Controls.Add(wc.m_splitter)
            ' Controls at the front of the z-order are docked last, so the new window goes inside
            ' everything already docked (OuterControl included), the splitter inside it, and the
            ' MDI area (or InnerControl) inside both.
            m_container.Controls.SetChildIndex(wc, 0)
            m_container.Controls.SetChildIndex(wc.m_splitter, 0)
            Dim inner As Control = m_innerControl
            If inner Is Nothing Then
                For Each ctl As Control In m_container.Controls
                    If TypeOf ctl Is MdiClient Then inner = ctl
                Next
            End If
            If inner IsNot Nothing AndAlso inner.Parent Is m_container Then
                m_container.Controls.SetChildIndex(inner, 0)
            End If
            Return wc
        End Function

        Private Sub RemoveIfEmpty(ByVal wc As WindowContent)
            If Not wc.IsEmpty Then Exit Sub
            m_windows.Remove(wc)
            m_container.Controls.Remove(wc.m_splitter)
            m_container.Controls.Remove(wc)
            wc.m_splitter.Dispose()
            wc.Dispose()
        End Sub

        ''' <summary>Called when a content leaves the Contents collection.</summary>
        Friend Sub DetachContent(ByVal c As Content)
            c.m_visible = False
            Dim wc As WindowContent = c.m_wc
            If wc IsNot Nothing Then
                wc.RemoveContent(c)
                RemoveIfEmpty(wc)
            End If
        End Sub

        Friend Sub OnTabControlCreated(ByVal tabControl As Crownwood.Magic.Controls.TabControl)
            RaiseEvent TabControlCreated(tabControl)
        End Sub

        ''' <summary>Right click on a caption or tab strip: a menu listing the contents, ticked when shown.</summary>
        Friend Sub OnContextMenu(ByVal screenPos As Point)
            Dim pm As New PopupMenu()
            For Each c As Content In m_contents
                Dim cmd As New MenuCommand(c.Title, AddressOf ContentCommand_Click)
                cmd.Checked = c.Visible
                pm.MenuCommands.Add(cmd)
            Next
            Dim cea As New CancelEventArgs()
            RaiseEvent ContextMenu(pm, cea)
            If Not cea.Cancel Then pm.TrackPopup(screenPos)
        End Sub

        Private Sub ContentCommand_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim cmd As MenuCommand = CType(sender, MenuCommand)
            For Each c As Content In m_contents
                If c.Title = cmd.Text Then
                    If c.Visible Then
                        HideContent(c)
                    Else
                        ShowContent(c)
                    End If
                    Exit For
                End If
            Next
        End Sub

#Region "Layout"
        ' The layout is an XML list: <DockingConfig><Content Title= Visible= State= Width= Height= />...
        ' Contents are matched back by Title.

        Public Sub SaveConfigToFile(ByVal filename As String)
            Using fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
                SaveConfigToStream(fs)
            End Using
        End Sub

        Public Function SaveConfigToArray() As Byte()
            Using ms As New MemoryStream()
                SaveConfigToStream(ms)
                Return ms.ToArray()
            End Using
        End Function

        Public Sub SaveConfigToStream(ByVal stream As Stream)
            Dim settings As New XmlWriterSettings()
            settings.Indent = True
            Using xw As XmlWriter = XmlWriter.Create(stream, settings)
                xw.WriteStartElement("DockingConfig")
                For Each c As Content In m_contents
                    xw.WriteStartElement("Content")
                    xw.WriteAttributeString("Title", If(c.Title, ""))
                    xw.WriteAttributeString("Visible", c.Visible.ToString())
                    xw.WriteAttributeString("State", c.m_state.ToString())
                    xw.WriteAttributeString("Width", c.DisplaySize.Width.ToString())
                    xw.WriteAttributeString("Height", c.DisplaySize.Height.ToString())
                    xw.WriteEndElement()
                Next
                xw.WriteEndElement()
            End Using
        End Sub

        Public Sub LoadConfigFromFile(ByVal filename As String)
            Using fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
                LoadConfigFromStream(fs)
            End Using
        End Sub

        Public Sub LoadConfigFromArray(ByVal buffer As Byte())
            Using ms As New MemoryStream(buffer)
                LoadConfigFromStream(ms)
            End Using
        End Sub

        ''' <summary>
        ''' Applies the saved size, edge and visibility to the contents of the same titles. A
        ''' window changes edge as a whole, so contents sharing a window stay together.
        ''' </summary>
        Public Sub LoadConfigFromStream(ByVal stream As Stream)
            Dim doc As New XmlDocument()
            doc.Load(stream)
            For Each node As XmlNode In doc.SelectNodes("/DockingConfig/Content")
                Dim el As XmlElement = CType(node, XmlElement)
                Dim c As Content = Nothing
                For Each cand As Content In m_contents
                    If cand.Title = el.GetAttribute("Title") Then
                        c = cand
                        Exit For
                    End If
                Next
                If c Is Nothing Then Continue For

                c.DisplaySize = New Size(Integer.Parse(el.GetAttribute("Width")), Integer.Parse(el.GetAttribute("Height")))
                Dim st As State = CType([Enum].Parse(GetType(State), el.GetAttribute("State")), State)
                If c.m_wc IsNot Nothing Then
                    If c.m_wc.State <> st Then c.m_wc.SetState(st)
                Else
                    c.m_state = st
                End If
                SetVisible(c, Boolean.Parse(el.GetAttribute("Visible")), False)
            Next
        End Sub
#End Region

    End Class

End Namespace
