' Stand-in for Elegant.Ui (a ribbon user interface library), which can't be had here: the
' button-like controls (Control, Button, ToggleButton, SplitButton, DropDown,
' BackstageViewButton), painted as plain Windows Forms buttons showing their text and image.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Elegant.Ui

    ''' <summary>
    ''' Base of the button-like controls: image and text painted flat, hot and pressed states,
    ''' command link by CommandName or Command. Sizes itself: one small row (16 px image and text)
    ''' or a large tile (32 px image over the text) chosen by the informativeness level.
    ''' </summary>
    Public Class Control
        Inherits System.Windows.Forms.Control
        Implements ISupportInitialize

        Friend Const SmallHeight As Integer = 22
        Friend Const LargeHeight As Integer = 66

        Private m_commandName As String
        Private m_hot As Boolean
        Private m_down As Boolean

        Public Property Id As Object
        Public Property KeyTip As String
        Public Property Command As Command
        Public Property InformativenessFixedLevel As Object
        Public Property InformativenessMaximumLevel As Object
        Public Property InformativenessMinimumLevel As Object
        Public Property ImageToTextSpace As Integer = 4
        Public Property TextAlign As ContentAlignment = ContentAlignment.MiddleLeft
        Public ReadOnly Property LargeImages As New ControlImages
        Public ReadOnly Property SmallImages As New ControlImages

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.Selectable, False)
            AutoSize = True
            Size = New Size(60, SmallHeight)
        End Sub

        Public Property CommandName As String
            Get
                Return m_commandName
            End Get
            Set(value As String)
                m_commandName = value
                Global.Elegant.Ui.Command.Link(Me, value)
            End Set
        End Property

        Public Property DefaultLargeImage As System.Drawing.Image
            Get
                Return LargeImages.FirstImage()
            End Get
            Set(value As System.Drawing.Image)
                LargeImages.SetImage(value)
                Relayout()
            End Set
        End Property

        Public Property DefaultSmallImage As System.Drawing.Image
            Get
                Return SmallImages.FirstImage()
            End Get
            Set(value As System.Drawing.Image)
                SmallImages.SetImage(value)
                Relayout()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Relayout()
        End Sub

        ''' <summary>Clicks the control as the user would.</summary>
        Public Overridable Sub PerformClick()
            If Enabled Then OnClick(EventArgs.Empty)
        End Sub

        ''' <summary>Clicked through a stand-in (a quick access entry).</summary>
        Friend Overridable Sub ClickFrom(ByVal proxy As System.Windows.Forms.Control)
            PerformClick()
        End Sub

        ''' <summary>Raises Click, then the linked command's Executed.</summary>
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Dim cmd As Command = Command
            If cmd Is Nothing Then cmd = Global.Elegant.Ui.Command.Find(m_commandName)
            If cmd IsNot Nothing AndAlso cmd.Enabled Then cmd.Execute(Me)
        End Sub

        ' ---- layout ----

        Protected Overridable ReadOnly Property HasDropDownArrow As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overridable ReadOnly Property IsChecked As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overridable Function IsLarge() As Boolean
            Dim lvl As Object = InformativenessFixedLevel
            If lvl Is Nothing Then lvl = InformativenessMaximumLevel
            If lvl IsNot Nothing Then Return lvl.ToString().Contains("LargeImage")
            Return LargeImages.FirstImage() IsNot Nothing AndAlso SmallImages.FirstImage() Is Nothing
        End Function

        Protected Function SmallImage() As System.Drawing.Image
            Dim img As System.Drawing.Image = SmallImages.FirstImage()
            If img Is Nothing Then img = LargeImages.FirstImage()
            Return img
        End Function

        Protected Function LargeImage() As System.Drawing.Image
            Dim img As System.Drawing.Image = LargeImages.FirstImage()
            If img Is Nothing Then img = SmallImages.FirstImage()
            Return img
        End Function

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Dim tw As Integer = TextRenderer.MeasureText(If(Text, ""), Font).Width
            Dim arrow As Integer = If(HasDropDownArrow, 10, 0)
            If IsLarge() Then
                Return New Size(Math.Max(tw + 8 + arrow, 42), LargeHeight)
            End If
            Dim w As Integer = 6 + tw + arrow
            If SmallImage() IsNot Nothing Then w += 16 + ImageToTextSpace
            If Text = "" Then w += 4
            Return New Size(Math.Max(w, 22), SmallHeight)
        End Function

        Protected Sub Relayout()
            If AutoSize Then
                Dim s As Size = GetPreferredSize(Size.Empty)
                If Parent Is Nothing OrElse Not TypeOf Parent Is RibbonGroup Then Size = s
            End If
            If Parent IsNot Nothing Then Parent.PerformLayout(Me, "Bounds")
            Invalidate()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Relayout()
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

        ' ---- mouse state ----

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            MyBase.OnMouseEnter(e)
            m_hot = True
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            m_hot = False
            m_down = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then m_down = True
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            m_down = False
            Invalidate()
        End Sub

        ' ---- painting ----

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            If Enabled AndAlso (m_down OrElse IsChecked) Then
                Using b As New SolidBrush(Color.FromArgb(255, 252, 214, 140))
                    g.FillRectangle(b, r)
                End Using
                g.DrawRectangle(Pens.DarkGoldenrod, r)
            ElseIf Enabled AndAlso m_hot Then
                Using b As New SolidBrush(Color.FromArgb(255, 255, 238, 180))
                    g.FillRectangle(b, r)
                End Using
                g.DrawRectangle(Pens.Goldenrod, r)
            End If
            Dim fore As Color = If(Enabled, ForeColor, SystemColors.GrayText)
            Dim arrow As Integer = If(HasDropDownArrow, 10, 0)
            If IsLarge() Then
                Dim img As System.Drawing.Image = LargeImage()
                If img IsNot Nothing Then DrawImage(g, img, New Rectangle((Width - 32) \ 2, 3, 32, 32))
                TextRenderer.DrawText(g, Text, Font, New Rectangle(2, 36, Width - 4 - arrow, Height - 37), fore, TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis)
            Else
                Dim x As Integer = 3
                Dim img As System.Drawing.Image = SmallImage()
                If img IsNot Nothing Then
                    DrawImage(g, img, New Rectangle(x, (Height - 16) \ 2, 16, 16))
                    x += 16 + ImageToTextSpace
                End If
                TextRenderer.DrawText(g, Text, Font, New Rectangle(x, 0, Width - x - arrow, Height), fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            End If
            If HasDropDownArrow Then
                Dim ax As Integer = Width - 9
                Dim ay As Integer = If(IsLarge(), Height - 10, Height \ 2 - 1)
                Dim brush As Brush = If(Enabled, Brushes.Black, SystemBrushes.GrayText)
                g.FillPolygon(brush, New Point() {New Point(ax, ay), New Point(ax + 6, ay), New Point(ax + 3, ay + 3)})
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawImage(ByVal g As Graphics, ByVal img As System.Drawing.Image, ByVal r As Rectangle)
            If Enabled Then
                g.DrawImage(img, r)
            Else
                ControlPaint.DrawImageDisabled(g, New Bitmap(img, r.Size), r.X, r.Y, BackColor)
            End If
        End Sub
    End Class

    ''' <summary>A push button.</summary>
    Public Class Button
        Inherits Control

        Public Property Data As Object
        Public Property TooltipText As String
        Public Property DialogResult As DialogResult
        Public Property UseVisualStyleBackColor As Boolean

        Public Property Image As System.Drawing.Image
            Get
                Return DefaultSmallImage
            End Get
            Set(value As System.Drawing.Image)
                DefaultSmallImage = value
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If DialogResult <> DialogResult.None Then
                Dim f As Form = FindForm()
                If f IsNot Nothing Then f.DialogResult = DialogResult
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A button that stays pressed. A click toggles Pressed; with a RadioGroupName the click
    ''' presses it and releases the buttons of the same group under the same parent.
    ''' </summary>
    Public Class ToggleButton
        Inherits Button

        Private m_pressed As Boolean
        Public Property RadioGroupName As String
        Public Event PressedChanged As EventHandler

        Public Property Pressed As Boolean
            Get
                Return m_pressed
            End Get
            Set(value As Boolean)
                If m_pressed = value Then Return
                m_pressed = value
                Invalidate()
                RaiseEvent PressedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides ReadOnly Property IsChecked As Boolean
            Get
                Return m_pressed
            End Get
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If String.IsNullOrEmpty(RadioGroupName) Then
                Pressed = Not Pressed
            Else
                If Parent IsNot Nothing Then
                    For Each c As System.Windows.Forms.Control In Parent.Controls
                        Dim t As ToggleButton = TryCast(c, ToggleButton)
                        If t IsNot Nothing AndAlso t IsNot Me AndAlso t.RadioGroupName = RadioGroupName Then t.Pressed = False
                    Next
                End If
                Pressed = True
            End If
            MyBase.OnClick(e)
        End Sub
    End Class

    ''' <summary>A button that opens its Popup when clicked.</summary>
    Public Class DropDown
        Inherits Control

        Public Property Popup As PopupBase
        Public Property TogglePopupByClickWhenOpen As Boolean

        Protected Overrides ReadOnly Property HasDropDownArrow As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If Popup IsNot Nothing Then Popup.ShowUnder(Me)
        End Sub
    End Class

    ''' <summary>
    ''' A button with a drop-down part: a click on the arrow (the right 12 px, or the lower text
    ''' part of a large button) opens the Popup, a click elsewhere raises ButtonClick. Click is
    ''' raised for neither: each part raises its own event.
    ''' </summary>
    Public Class SplitButton
        Inherits Control

        Private m_overArrow As Boolean
        Private m_mouseOver As Boolean
        Public Property Popup As PopupBase
        Public Property DescriptionText As String
        Public ReadOnly Property ButtonScreenTip As New ScreenTipInfo
        Public ReadOnly Property DropDownScreenTip As New ScreenTipInfo
        Public Event ButtonClick As EventHandler
        Public Event MouseOverChanged As EventHandler

        Protected Overrides ReadOnly Property HasDropDownArrow As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If IsLarge() Then
                m_overArrow = e.Y >= 36
            Else
                m_overArrow = e.X >= Width - 12
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            MyBase.OnMouseEnter(e)
            m_mouseOver = True
            RaiseEvent MouseOverChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            m_mouseOver = False
            RaiseEvent MouseOverChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If m_overArrow Then
                m_overArrow = False
                If Popup IsNot Nothing Then Popup.ShowUnder(Me)
            Else
                RaiseEvent ButtonClick(Me, EventArgs.Empty)
            End If
        End Sub
    End Class

    ''' <summary>A command button of the backstage view's navigation column.</summary>
    Public Class BackstageViewButton
        Inherits Control

        Public Sub New()
            Font = New Font(Font.FontFamily, 10.0F)
        End Sub

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Dim s As Size = MyBase.GetPreferredSize(proposedSize)
            Return New Size(Math.Max(s.Width, 180), 30)
        End Function

        Friend Overrides Function IsLarge() As Boolean
            Return False
        End Function
    End Class

End Namespace
