' Stand-in for Elegant.Ui (a ribbon user interface library), which can't be had here: the
' editor and container controls (ComboBox, TextBox, MaskedTextBox, NumericUpDown, CheckBox,
' Label, Panel, TabControl, TabPage), each the matching Windows Forms control with the extra
' designer properties and events the program uses.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Elegant.Ui

    ''' <summary>
    ''' A combo box. Editable False makes it a drop-down list; owner drawing goes through the
    ''' DrawItem event with DrawComboBoxItemEventArgs.
    ''' </summary>
    Public Class ComboBox
        Inherits System.Windows.Forms.ComboBox
        Implements ISupportInitialize

        Public Property Id As Object
        Public Property KeyTip As String
        Public Shadows Event DrawItem As EventHandler(Of DrawComboBoxItemEventArgs)
        Public Event StateChanged As EventHandler(Of ControlStateChangedEventArgs)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property Editable As Boolean
            Get
                Return DropDownStyle <> ComboBoxStyle.DropDownList
            End Get
            Set(value As Boolean)
                DropDownStyle = If(value, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            End Set
        End Property

        Public Property TextEditorWidth As Integer
            Get
                Return Width
            End Get
            Set(value As Integer)
                If value > 0 Then Width = value + 18
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            If e.Index < 0 Then
                e.DrawBackground()
                Return
            End If
            RaiseEvent DrawItem(Me, New DrawComboBoxItemEventArgs(e))
        End Sub

        Protected Overrides Sub OnDropDownClosed(ByVal e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent StateChanged(Me, New ControlStateChangedEventArgs())
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            RaiseEvent StateChanged(Me, New ControlStateChangedEventArgs())
        End Sub
    End Class

    Public Class TextBox
        Inherits System.Windows.Forms.TextBox

        Public Property Id As Object
        Public Property KeyTip As String

        Public Property TextEditorWidth As Integer
            Get
                Return Width
            End Get
            Set(value As Integer)
                If value > 0 Then Width = value
            End Set
        End Property

        ''' <summary>The editor keeps its width (TextEditorWidth) in a ribbon group's layout.</summary>
        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return New Size(Width, MyBase.GetPreferredSize(proposedSize).Height)
        End Function
    End Class

    Public Class MaskedTextBox
        Inherits System.Windows.Forms.MaskedTextBox

        Public Property Id As Object
        Public Property KeyTip As String

        Public Property TextEditorWidth As Integer
            Get
                Return Width
            End Get
            Set(value As Integer)
                If value > 0 Then Width = value
            End Set
        End Property

        ''' <summary>The editor keeps its width (TextEditorWidth) in a ribbon group's layout.</summary>
        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Return New Size(Width, MyBase.GetPreferredSize(proposedSize).Height)
        End Function
    End Class

    Public Class NumericUpDown
        Inherits System.Windows.Forms.NumericUpDown

        Public Property Id As Object
        Public Property KeyTip As String
        Public Property BannerTextStyle As FontStyle

        Public Sub New()
            Width = 60
        End Sub

        Public Property TextEditorWidth As Integer
            Get
                Return Width
            End Get
            Set(value As Integer)
                If value > 0 Then Width = value + 18
            End Set
        End Property
    End Class

    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox

        Public Property Id As Object
        Public Property KeyTip As String

        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    ''' <summary>A label; TextAlignment is the Windows Forms TextAlign.</summary>
    Public Class Label
        Inherits System.Windows.Forms.Label

        Public Property Id As Object

        Public Sub New()
            AutoSize = True
        End Sub

        Public Property TextAlignment As ContentAlignment
            Get
                Return TextAlign
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
            End Set
        End Property
    End Class

    ''' <summary>A panel: its controls keep their locations and docking.</summary>
    Public Class Panel
        Inherits System.Windows.Forms.Panel
        Implements ISupportInitialize

        Public Property Id As Object

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A tab control; SelectedTabPage is SelectedTab.</summary>
    Public Class TabControl
        Inherits System.Windows.Forms.TabControl
        Implements ISupportInitialize

        Private m_last As System.Windows.Forms.TabPage
        Public Property TabImageDisplayMode As TabImageDisplayMode
        Public Property TabMeasureMode As TabMeasureMode
        Public Event SelectedTabPageChanged As EventHandler(Of TabPageChangedEventArgs)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_last = SelectedTab
        End Sub

        Public Property SelectedTabPage As System.Windows.Forms.TabPage
            Get
                Return SelectedTab
            End Get
            Set(value As System.Windows.Forms.TabPage)
                If value IsNot Nothing Then SelectedTab = value
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim old As System.Windows.Forms.TabPage = m_last
            m_last = SelectedTab
            RaiseEvent SelectedTabPageChanged(Me, New TabPageChangedEventArgs(old, m_last))
        End Sub
    End Class

    Public Class TabPage
        Inherits System.Windows.Forms.TabPage

        Public Property KeyTip As String
        Public Property ActiveControl As System.Windows.Forms.Control
    End Class

End Namespace
