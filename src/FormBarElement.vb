''' <summary>
''' The floating properties bar: a tool window owned by the main window in which FormApp places
''' m_UcElement (PanelControlElement) when the properties are shown in a popup. lblTitle shows the
''' name of the selected element. Closing the bar only hides it.
''' </summary>
Public Class FormBarElement
    Inherits System.Windows.Forms.Form

    Public m_app As FormApp

    Public Sub New(ByVal app As FormApp)
        InitializeComponent()
        m_app = app
    End Sub

    Private Sub FormBarElement_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

    ''' <summary>Puts the properties back into the elements panel.</summary>
    Private Sub butDock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDock.Click
        m_app.SetUCtrlTabElementInFormBarListElements()
    End Sub
End Class
