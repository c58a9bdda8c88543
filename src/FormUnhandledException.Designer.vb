<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUnhandledException
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureIcon = New System.Windows.Forms.PictureBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.txtDetails = New System.Windows.Forms.TextBox()
        Me.chkSendReport = New System.Windows.Forms.CheckBox()
        Me.butQuit = New System.Windows.Forms.Button()
        Me.butContinue = New System.Windows.Forms.Button()
        CType(Me.PictureIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureIcon
        '
        Me.PictureIcon.Location = New System.Drawing.Point(12, 12)
        Me.PictureIcon.Name = "PictureIcon"
        Me.PictureIcon.Size = New System.Drawing.Size(32, 32)
        Me.PictureIcon.TabIndex = 0
        Me.PictureIcon.TabStop = False
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.Location = New System.Drawing.Point(56, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(436, 48)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.Text = "An unexpected error occurred."
        '
        'txtDetails
        '
        Me.txtDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDetails.Location = New System.Drawing.Point(12, 66)
        Me.txtDetails.Multiline = True
        Me.txtDetails.Name = "txtDetails"
        Me.txtDetails.ReadOnly = True
        Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDetails.Size = New System.Drawing.Size(480, 190)
        Me.txtDetails.TabIndex = 2
        Me.txtDetails.WordWrap = False
        '
        'chkSendReport
        '
        Me.chkSendReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSendReport.AutoSize = True
        Me.chkSendReport.Checked = True
        Me.chkSendReport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSendReport.Location = New System.Drawing.Point(12, 268)
        Me.chkSendReport.Name = "chkSendReport"
        Me.chkSendReport.Size = New System.Drawing.Size(160, 17)
        Me.chkSendReport.TabIndex = 3
        Me.chkSendReport.Text = "Send an error report"
        Me.chkSendReport.UseVisualStyleBackColor = True
        '
        'butQuit
        '
        Me.butQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butQuit.Location = New System.Drawing.Point(286, 264)
        Me.butQuit.Name = "butQuit"
        Me.butQuit.Size = New System.Drawing.Size(100, 23)
        Me.butQuit.TabIndex = 4
        Me.butQuit.Text = "Quit"
        Me.butQuit.UseVisualStyleBackColor = True
        '
        'butContinue
        '
        Me.butContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butContinue.Location = New System.Drawing.Point(392, 264)
        Me.butContinue.Name = "butContinue"
        Me.butContinue.Size = New System.Drawing.Size(100, 23)
        Me.butContinue.TabIndex = 5
        Me.butContinue.Text = "Continue"
        Me.butContinue.UseVisualStyleBackColor = True
        '
        'FormUnhandledException
        '
        Me.AcceptButton = Me.butQuit
        Me.CancelButton = Me.butContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 299)
        Me.Controls.Add(Me.butContinue)
        Me.Controls.Add(Me.butQuit)
        Me.Controls.Add(Me.chkSendReport)
        Me.Controls.Add(Me.txtDetails)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.PictureIcon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 250)
        Me.Name = "FormUnhandledException"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Error"
        Me.TopMost = True
        CType(Me.PictureIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents txtDetails As System.Windows.Forms.TextBox
    Friend WithEvents chkSendReport As System.Windows.Forms.CheckBox
    Friend WithEvents butQuit As System.Windows.Forms.Button
    Friend WithEvents butContinue As System.Windows.Forms.Button
End Class
