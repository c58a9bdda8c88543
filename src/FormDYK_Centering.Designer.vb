<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDYK_Centering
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
        Me.lblText = New System.Windows.Forms.Label()
        Me.chkDontShow = New System.Windows.Forms.CheckBox()
        Me.butYes = New System.Windows.Forms.Button()
        Me.butNo = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(12, 12)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(400, 90)
        Me.lblText.TabIndex = 0
        Me.lblText.Text = "Centering applies to the content of the parent: the selected element is centred in its container, and the other elements of the same container are aligned with it. Do you want to centre the content of the container?"
        '
        'chkDontShow
        '
        Me.chkDontShow.AutoSize = True
        Me.chkDontShow.Location = New System.Drawing.Point(12, 116)
        Me.chkDontShow.Name = "chkDontShow"
        Me.chkDontShow.Size = New System.Drawing.Size(180, 17)
        Me.chkDontShow.TabIndex = 1
        Me.chkDontShow.Text = "Do not show this message again"
        Me.chkDontShow.UseVisualStyleBackColor = True
        '
        'butYes
        '
        Me.butYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.butYes.Location = New System.Drawing.Point(256, 112)
        Me.butYes.Name = "butYes"
        Me.butYes.Size = New System.Drawing.Size(75, 23)
        Me.butYes.TabIndex = 2
        Me.butYes.Text = "Yes"
        Me.butYes.UseVisualStyleBackColor = True
        '
        'butNo
        '
        Me.butNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.butNo.Location = New System.Drawing.Point(337, 112)
        Me.butNo.Name = "butNo"
        Me.butNo.Size = New System.Drawing.Size(75, 23)
        Me.butNo.TabIndex = 3
        Me.butNo.Text = "No"
        Me.butNo.UseVisualStyleBackColor = True
        '
        'FormDYK_Centering
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 147)
        Me.Controls.Add(Me.butNo)
        Me.Controls.Add(Me.butYes)
        Me.AcceptButton = Me.butYes
        Me.CancelButton = Me.butNo
        Me.Controls.Add(Me.chkDontShow)
        Me.Controls.Add(Me.lblText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDYK_Centering"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Did you know?"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents chkDontShow As System.Windows.Forms.CheckBox
    Friend WithEvents butYes As System.Windows.Forms.Button
    Friend WithEvents butNo As System.Windows.Forms.Button
End Class
