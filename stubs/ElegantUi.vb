' Stand-in for Elegant.Ui (a ribbon user interface library), which can't be had here: the shared
' pieces (images, commands, enums, event arguments, paint-manager interfaces, designer-only
' components). The controls are in the other ElegantUi*.vb files.
Imports System.ComponentModel

Namespace Elegant.Ui

    ''' <summary>An image kept under a state key ("Normal"); the image may be Nothing.</summary>
    Public Class ControlImage
        Public Property Key As String
        Public Property Image As System.Drawing.Image
        Public Sub New(ByVal key As String, ByVal image As System.Drawing.Image)
            Me.Key = key
            Me.Image = image
        End Sub
    End Class

    ''' <summary>The LargeImages / SmallImages of a control.</summary>
    Public Class ControlImages
        Public ReadOnly Images As New List(Of ControlImage)

        ''' <summary>The first image that is not Nothing, or Nothing.</summary>
        Public Function FirstImage() As System.Drawing.Image
            For Each ci As ControlImage In Images
                If ci IsNot Nothing AndAlso ci.Image IsNot Nothing Then Return ci.Image
            Next
            Return Nothing
        End Function

        Public Sub SetImage(ByVal img As System.Drawing.Image)
            Images.Clear()
            Images.Add(New ControlImage("Normal", img))
        End Sub
    End Class

    ''' <summary>Text of a screen tip (SplitButton.ButtonScreenTip / DropDownScreenTip).</summary>
    Public Class ScreenTipInfo
        Public Property Text As String
    End Class

    ''' <summary>
    ''' A named application command. Buttons whose CommandName is this name (or whose Command is
    ''' this object) raise Executed when clicked and are enabled as the command is.
    ''' </summary>
    Public Class Command
        Private Shared ReadOnly s_commands As New Dictionary(Of String, Command)
        Private Shared ReadOnly s_linked As New List(Of System.Windows.Forms.Control)
        Private m_enabled As Boolean = True

        Public ReadOnly Property Name As String
        Public Event Executed As EventHandler(Of CommandExecutedEventArgs)

        Public Sub New(ByVal name As String)
            Me.Name = name
            s_commands(name) = Me
            Apply()
        End Sub

        Public Property Enabled As Boolean
            Get
                Return m_enabled
            End Get
            Set(value As Boolean)
                m_enabled = value
                Apply()
            End Set
        End Property

        Public Sub Execute(ByVal invoker As Object)
            RaiseEvent Executed(invoker, New CommandExecutedEventArgs(invoker))
        End Sub

        Friend Shared Function Find(ByVal name As String) As Command
            If String.IsNullOrEmpty(name) Then Return Nothing
            Dim c As Command = Nothing
            s_commands.TryGetValue(name, c)
            Return c
        End Function

        ''' <summary>Registers a control whose CommandName was set and gives it the command's state.</summary>
        Friend Shared Sub Link(ByVal ctl As System.Windows.Forms.Control, ByVal name As String)
            If Not s_linked.Contains(ctl) Then s_linked.Add(ctl)
            Dim c As Command = Find(name)
            If c IsNot Nothing Then ctl.Enabled = c.Enabled
        End Sub

        Private Sub Apply()
            For Each ctl As System.Windows.Forms.Control In s_linked
                If CommandNameOf(ctl) = Name Then ctl.Enabled = m_enabled
            Next
        End Sub

        Private Shared Function CommandNameOf(ByVal ctl As System.Windows.Forms.Control) As String
            If TypeOf ctl Is Control Then Return DirectCast(ctl, Control).CommandName
            Return Nothing
        End Function
    End Class

    Public Class CommandExecutedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Invoker As Object
        Public Sub New(ByVal invoker As Object)
            Me.Invoker = invoker
        End Sub
    End Class

    Public Class ControlStateChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldValue As System.Windows.Forms.TabPage
        Public ReadOnly Property NewValue As System.Windows.Forms.TabPage
        Public Sub New(ByVal oldValue As System.Windows.Forms.TabPage, ByVal newValue As System.Windows.Forms.TabPage)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
    End Class

    ''' <summary>Owner drawing of one combo box item.</summary>
    Public Class DrawComboBoxItemEventArgs
        Inherits EventArgs
        Private ReadOnly m_e As System.Windows.Forms.DrawItemEventArgs
        Public Sub New(ByVal e As System.Windows.Forms.DrawItemEventArgs)
            m_e = e
        End Sub
        Public ReadOnly Property Graphics As Graphics
            Get
                Return m_e.Graphics
            End Get
        End Property
        Public ReadOnly Property Bounds As Rectangle
            Get
                Return m_e.Bounds
            End Get
        End Property
        Public ReadOnly Property ItemIndex As Integer
            Get
                Return m_e.Index
            End Get
        End Property
        Public ReadOnly Property IsSelected As Boolean
            Get
                Return (m_e.State And System.Windows.Forms.DrawItemState.Selected) <> 0
            End Get
        End Property
        Public Sub PaintSelectedBackground()
            m_e.Graphics.FillRectangle(SystemBrushes.Highlight, m_e.Bounds)
        End Sub
        Public Sub PaintNormalBackground()
            m_e.Graphics.FillRectangle(SystemBrushes.Window, m_e.Bounds)
        End Sub
    End Class

    ''' <summary>A small picture drawn by a paint manager.</summary>
    Public Class Glyph
        Public Property Image As System.Drawing.Image
    End Class

    Public Class ComboBoxDropDownColumnsHeader
        Inherits System.Windows.Forms.Control
    End Class

    Public Class ComboBoxDropDownListItem
        Inherits System.Windows.Forms.Control
    End Class

    ''' <summary>A font handle as a paint manager hands it back.</summary>
    Public Class NativeFont
        Public Property Font As System.Drawing.Font
        Public Sub New(ByVal font As System.Drawing.Font)
            Me.Font = font
        End Sub
    End Class

    Public Interface IControlPaintManager
        Function GetPadding(ByVal control As System.Windows.Forms.Control) As System.Windows.Forms.Padding
        Function GetTextColor(ByVal control As System.Windows.Forms.Control) As System.Drawing.Color
        Function ModifyTextFont(ByVal control As System.Windows.Forms.Control, ByVal originalFont As System.Drawing.Font, ByRef modifiedFont As NativeFont) As Boolean
    End Interface

    Public Interface IComboBoxPaintManager
        Inherits IControlPaintManager
        Function GetDropDownPopupColumnsHeaderGlyph(ByVal comboBox As ComboBoxDropDownColumnsHeader) As Glyph
        Function GetDropDownButtonWidth(ByVal comboBox As ComboBox) As Integer
        Function GetDropDownPopupItemSelectionGlyph(ByVal comboBox As ComboBoxDropDownListItem) As Glyph
        Sub PaintDropDownButton(ByVal dropDown As DropDown, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Interface

    ' ---- designer-only components ----

    ''' <summary>Skins the frame of a form; here the form keeps its own frame.</summary>
    Public Class FormFrameSkinner
        Inherits Component
        Public Property Form As System.Windows.Forms.Form
    End Class

    ''' <summary>Picks the visual theme; the Windows Forms look is kept.</summary>
    Public Class ThemeSelector
        Inherits Component
        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    ''' <summary>Extends controls with context menus; designer state only.</summary>
    Public Class ContextMenuExtenderProvider
        Inherits Component
        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

    ' ---- enums ----

    Public Enum RibbonGroupButtonInformativenessLevel
        SmallImage
        SmallImageWithText
        LargeImageWithText
    End Enum

    Public Enum RibbonGroupInformativenessLevel
        Collapsed
        Expanded
    End Enum

    Public Enum RibbonGroupGalleryInformativenessLevel
        DropDownLargeImageWithText
        InRibbon
    End Enum

    Public Enum RibbonApplicationButtonStyle
        Standard
    End Enum

    Public Enum BackstageViewStyle
        Native
    End Enum

    Public Enum PopupPlacementMode
        Bottom
        TopAttachedToRight
        RightOverlap
        ToolSizeBottom
        PopupLeft
        PopupCustom
    End Enum

    Public Enum PopupMenuImageBoxMeasurementMode
        SinglePopupMenu
    End Enum

    Public Enum SeparatorOrientation
        Horizontal
        Vertical
    End Enum

    Public Enum TabMeasureMode
        Standard
        FillSpace
    End Enum

    Public Enum TabImageDisplayMode
        Always
        OnSelectedAndHotTab
    End Enum

    <Flags()>
    Public Enum GalleryItemHeightMeasurementMode
        UseContent = 1
        UseImageSize = 2
        DrawingItem = 4
    End Enum

    Public Enum GalleryItemDrawMode
        Text
        LargeImageWithText
    End Enum

    Public Enum GalleryInteractionMode
        InRibbon
        Popup
    End Enum

    Public Enum GroupedNavigationBarItemDisplayMode
        SmallIconsAndText
        LargeIcons
    End Enum

    Public Enum GroupedNavigationBarItemActionMode
        ToggleDropDown
    End Enum

    Public Enum GroupedNavigationBarBehaviorMode
        Outlook
    End Enum

End Namespace
