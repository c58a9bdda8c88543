' Stand-in for Crownwood.Magic.Menus (the Magic user-interface library), which can't be had here:
' the popup menu the docking manager offers on a right click (raised through its ContextMenu event
' first, so the owner can cancel it), over a Windows Forms ContextMenuStrip.

Namespace Crownwood.Magic.Menus

    ''' <summary>One entry of a PopupMenu.</summary>
    Public Class MenuCommand
        Private m_text As String
        Private m_checked As Boolean
        Private m_enabled As Boolean = True

        Public Event Click As EventHandler

        Public Sub New(ByVal text As String)
            m_text = text
        End Sub

        Public Sub New(ByVal text As String, ByVal clickHandler As EventHandler)
            m_text = text
            If clickHandler IsNot Nothing Then AddHandler Click, clickHandler
        End Sub

        Public Property Text() As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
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

        Public Property Enabled() As Boolean
            Get
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                m_enabled = value
            End Set
        End Property

        Public Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A list of MenuCommand shown at a screen position.</summary>
    Public Class PopupMenu
        Private m_commands As New List(Of MenuCommand)

        Public ReadOnly Property MenuCommands() As List(Of MenuCommand)
            Get
                Return m_commands
            End Get
        End Property

        ''' <summary>Shows the commands at the screen point; a chosen entry raises its Click.</summary>
        Public Sub TrackPopup(ByVal screenPos As Point)
            Dim strip As New ContextMenuStrip()
            For Each cmd As MenuCommand In m_commands
                Dim item As New ToolStripMenuItem(cmd.Text)
                item.Checked = cmd.Checked
                item.Enabled = cmd.Enabled
                item.Tag = cmd
                AddHandler item.Click, AddressOf Item_Click
                strip.Items.Add(item)
            Next
            strip.Show(screenPos)
        End Sub

        Private Sub Item_Click(ByVal sender As Object, ByVal e As EventArgs)
            CType(CType(sender, ToolStripItem).Tag, MenuCommand).PerformClick()
        End Sub
    End Class

End Namespace
