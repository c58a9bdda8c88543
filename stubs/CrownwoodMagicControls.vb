' Stand-in for Crownwood.Magic.Controls (the Magic user-interface library), which can't be had here:
' the tab strip the docking manager shows when several contents share one docked window.

Namespace Crownwood.Magic.Controls

    ''' <summary>
    ''' Tab strip of a docked window holding several contents, over the Windows Forms TabControl.
    ''' The tabs are at the bottom unless PositionTop is set.
    ''' </summary>
    Public Class TabControl
        Inherits System.Windows.Forms.TabControl

        Public Sub New()
            Me.Alignment = TabAlignment.Bottom
            Me.Dock = DockStyle.Bottom
        End Sub

        ''' <summary>True puts the tabs (and the strip) at the top of the docked window.</summary>
        Public Property PositionTop() As Boolean
            Get
                Return Me.Alignment = TabAlignment.Top
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Alignment = TabAlignment.Top
                    Me.Dock = DockStyle.Top
                Else
                    Me.Alignment = TabAlignment.Bottom
                    Me.Dock = DockStyle.Bottom
                End If
            End Set
        End Property

    End Class

End Namespace
