<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBarElement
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panTitle = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.butDock = New System.Windows.Forms.Button()
        Me.PanelControlElement = New System.Windows.Forms.Panel()
        Me.panTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTitle
        '
        Me.panTitle.Controls.Add(Me.lblTitle)
        Me.panTitle.Controls.Add(Me.butDock)
        Me.panTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTitle.Location = New System.Drawing.Point(0, 0)
        Me.panTitle.Name = "panTitle"
        Me.panTitle.Size = New System.Drawing.Size(320, 22)
        Me.panTitle.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblTitle.Size = New System.Drawing.Size(260, 22)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butDock
        '
        Me.butDock.Dock = System.Windows.Forms.DockStyle.Right
        Me.butDock.Location = New System.Drawing.Point(260, 0)
        Me.butDock.Name = "butDock"
        Me.butDock.Size = New System.Drawing.Size(60, 22)
        Me.butDock.TabIndex = 1
        Me.butDock.Text = "Dock"
        Me.butDock.UseVisualStyleBackColor = True
        '
        'PanelControlElement
        '
        Me.PanelControlElement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControlElement.Location = New System.Drawing.Point(0, 22)
        Me.PanelControlElement.Name = "PanelControlElement"
        Me.PanelControlElement.Size = New System.Drawing.Size(320, 418)
        Me.PanelControlElement.TabIndex = 1
        '
        'FormBarElement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 440)
        Me.Controls.Add(Me.PanelControlElement)
        Me.Controls.Add(Me.panTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormBarElement"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Element properties"
        Me.panTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panTitle As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents butDock As System.Windows.Forms.Button
    Friend WithEvents PanelControlElement As System.Windows.Forms.Panel
End Class
