' Stand-in for LMWebCreatorPageRes10 (page dialogs) and LMFTP (publishing dialogs), the maker's
' dialog libraries, which can't be had here: small Windows Forms dialogs that edit the page
' settings their argument names and return OK or Cancel.
' The page settings are read and written late-bound on the page object (CLMPage):
'   FormPassword:        PasswordEnabled As Boolean, Password As String
'   FormMediumDetection: MediumDetection As Boolean, MobileURL As String, TabletURL As String
Imports LMHypPageWRP10

Namespace LMWebCreatorPageRes10

    ''' <summary>Base of the small OK/Cancel dialogs: a table of rows and the two buttons.</summary>
    Public Class LMSettingsDialog
        Inherits Form

        Protected m_table As TableLayoutPanel
        Protected WithEvents m_ok As Button
        Protected m_cancel As Button

        Public Sub New(ByVal title As String)
            Text = title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            Padding = New Padding(10)

            m_table = New TableLayoutPanel()
            m_table.ColumnCount = 2
            m_table.AutoSize = True
            m_table.Dock = DockStyle.Fill
            m_table.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
            m_table.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 260))
            Controls.Add(m_table)

            m_ok = New Button() With {.Text = "OK", .DialogResult = DialogResult.OK}
            m_cancel = New Button() With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            AcceptButton = m_ok
            CancelButton = m_cancel
        End Sub

        Protected Sub AddRow(ByVal label As String, ByVal ctrl As Control)
            If label Is Nothing Then
                m_table.Controls.Add(ctrl)
                m_table.SetColumnSpan(ctrl, 2)
            Else
                m_table.Controls.Add(New Label() With {.Text = label, .AutoSize = True, .Anchor = AnchorStyles.Left})
                ctrl.Dock = DockStyle.Fill
                m_table.Controls.Add(ctrl)
            End If
        End Sub

        Protected Sub AddButtons()
            Dim bar As New FlowLayoutPanel() With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Dock = DockStyle.Fill}
            bar.Controls.Add(m_cancel)
            bar.Controls.Add(m_ok)
            m_table.Controls.Add(bar)
            m_table.SetColumnSpan(bar, 2)
        End Sub

        ''' <summary>Writes the edited values back; called when OK is clicked.</summary>
        Protected Overridable Sub Apply()
        End Sub

        Private Sub m_ok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_ok.Click
            Apply()
        End Sub
    End Class

    ''' <summary>Protects the page with a password.</summary>
    Public Class FormPassword
        Inherits LMSettingsDialog

        Private m_page As Object
        Private m_enabled As CheckBox
        Private m_password As TextBox

        Public Sub New(ByVal page As CLMPage)
            MyBase.New("Page password")
            m_page = page
            m_enabled = New CheckBox() With {.Text = "Protect this page with a password", .AutoSize = True}
            m_password = New TextBox() With {.UseSystemPasswordChar = True}
            AddRow(Nothing, m_enabled)
            AddRow("Password:", m_password)
            AddButtons()
            AddHandler m_enabled.CheckedChanged, Sub() m_password.Enabled = m_enabled.Checked
            If m_page IsNot Nothing Then
                m_enabled.Checked = CBool(m_page.PasswordEnabled)
                m_password.Text = CStr(m_page.Password)
            End If
            m_password.Enabled = m_enabled.Checked
        End Sub

        Protected Overrides Sub Apply()
            If m_page Is Nothing Then Exit Sub
            m_page.PasswordEnabled = m_enabled.Checked
            m_page.Password = m_password.Text
        End Sub
    End Class

    ''' <summary>Sends visitors on phones and tablets to other pages.</summary>
    Public Class FormMediumDetection
        Inherits LMSettingsDialog

        Private m_page As Object
        Private m_enabled As CheckBox
        Private m_mobile As TextBox
        Private m_tablet As TextBox

        Public Sub New(ByVal page As CLMPage)
            MyBase.New("Device detection")
            m_page = page
            m_enabled = New CheckBox() With {.Text = "Redirect phones and tablets", .AutoSize = True}
            m_mobile = New TextBox()
            m_tablet = New TextBox()
            AddRow(Nothing, m_enabled)
            AddRow("Page for phones:", m_mobile)
            AddRow("Page for tablets:", m_tablet)
            AddButtons()
            AddHandler m_enabled.CheckedChanged, Sub() EnableFields()
            If m_page IsNot Nothing Then
                m_enabled.Checked = CBool(m_page.MediumDetection)
                m_mobile.Text = CStr(m_page.MobileURL)
                m_tablet.Text = CStr(m_page.TabletURL)
            End If
            EnableFields()
        End Sub

        Private Sub EnableFields()
            m_mobile.Enabled = m_enabled.Checked
            m_tablet.Enabled = m_enabled.Checked
        End Sub

        Protected Overrides Sub Apply()
            If m_page Is Nothing Then Exit Sub
            m_page.MediumDetection = m_enabled.Checked
            m_page.MobileURL = m_mobile.Text.Trim()
            m_page.TabletURL = m_tablet.Text.Trim()
        End Sub
    End Class

End Namespace

Namespace LMFTP

    ''' <summary>Tells about the mobile edition, with links to the updates and buy-now pages.</summary>
    Public Class FormMobileInfo
        Inherits LMWebCreatorPageRes10.LMSettingsDialog

        Public Sub New(ByVal updatesUrl As String, ByVal buyNowUrl As String)
            MyBase.New("Mobile edition")
            AddRow(Nothing, New Label() With {.Text = "Device detection belongs to the mobile edition.", .AutoSize = True})
            AddRow("Updates:", MakeLink(updatesUrl))
            AddRow("Buy now:", MakeLink(buyNowUrl))
            m_ok.Visible = False
            AcceptButton = m_cancel
            m_cancel.Text = "Close"
            AddButtons()
        End Sub

        Private Shared Function MakeLink(ByVal url As String) As LinkLabel
            Dim l As New LinkLabel() With {.Text = If(url, ""), .AutoSize = True}
            AddHandler l.LinkClicked, Sub() If Not String.IsNullOrEmpty(url) Then System.Diagnostics.Process.Start(url)
            Return l
        End Function
    End Class

End Namespace
