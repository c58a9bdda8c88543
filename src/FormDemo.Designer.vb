<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDemo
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.butBuy = New System.Windows.Forms.Button()
        Me.butActivate = New System.Windows.Forms.Button()
        Me.butContinue = New System.Windows.Forms.Button()
        Me.butQuit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(12, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(400, 24)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Trial version"
        '
        'lblDays
        '
        Me.lblDays.Location = New System.Drawing.Point(12, 44)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(400, 48)
        Me.lblDays.TabIndex = 1
        '
        'butBuy
        '
        Me.butBuy.Location = New System.Drawing.Point(12, 104)
        Me.butBuy.Name = "butBuy"
        Me.butBuy.Size = New System.Drawing.Size(95, 23)
        Me.butBuy.TabIndex = 2
        Me.butBuy.Text = "Buy now"
        Me.butBuy.UseVisualStyleBackColor = True
        '
        'butActivate
        '
        Me.butActivate.Location = New System.Drawing.Point(113, 104)
        Me.butActivate.Name = "butActivate"
        Me.butActivate.Size = New System.Drawing.Size(95, 23)
        Me.butActivate.TabIndex = 3
        Me.butActivate.Text = "Activate..."
        Me.butActivate.UseVisualStyleBackColor = True
        '
        'butContinue
        '
        Me.butContinue.Location = New System.Drawing.Point(216, 104)
        Me.butContinue.Name = "butContinue"
        Me.butContinue.Size = New System.Drawing.Size(95, 23)
        Me.butContinue.TabIndex = 4
        Me.butContinue.Text = "Continue trial"
        Me.butContinue.UseVisualStyleBackColor = True
        '
        'butQuit
        '
        Me.butQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butQuit.Location = New System.Drawing.Point(317, 104)
        Me.butQuit.Name = "butQuit"
        Me.butQuit.Size = New System.Drawing.Size(95, 23)
        Me.butQuit.TabIndex = 5
        Me.butQuit.Text = "Quit"
        Me.butQuit.UseVisualStyleBackColor = True
        '
        'FormDemo
        '
        Me.CancelButton = Me.butQuit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 139)
        Me.Controls.Add(Me.butQuit)
        Me.Controls.Add(Me.butContinue)
        Me.Controls.Add(Me.butActivate)
        Me.Controls.Add(Me.butBuy)
        Me.Controls.Add(Me.lblDays)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDemo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trial version"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents butBuy As System.Windows.Forms.Button
    Friend WithEvents butActivate As System.Windows.Forms.Button
    Friend WithEvents butContinue As System.Windows.Forms.Button
    Friend WithEvents butQuit As System.Windows.Forms.Button
End Class
