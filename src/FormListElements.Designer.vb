<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormListElements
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
        Me.components = New System.ComponentModel.Container()
        Me.cboView = New System.Windows.Forms.ComboBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.UcObjectTree1 = New DalriTia.UCObjectTreeUserControl()
        Me.panProperties = New System.Windows.Forms.Panel()
        Me.panTitle = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.butUndock = New System.Windows.Forms.Button()
        Me.PanelShowPopup = New System.Windows.Forms.Panel()
        Me.butShowPopup = New System.Windows.Forms.Button()
        Me.TimerFlash = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panProperties.SuspendLayout()
        Me.panTitle.SuspendLayout()
        Me.PanelShowPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboView
        '
        Me.cboView.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboView.FormattingEnabled = True
        Me.cboView.Location = New System.Drawing.Point(0, 0)
        Me.cboView.Name = "cboView"
        Me.cboView.Size = New System.Drawing.Size(300, 21)
        Me.cboView.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 21)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UcObjectTree1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.panProperties)
        Me.SplitContainer1.Size = New System.Drawing.Size(300, 449)
        Me.SplitContainer1.SplitterDistance = 220
        Me.SplitContainer1.TabIndex = 1
        '
        'UcObjectTree1
        '
        Me.UcObjectTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcObjectTree1.Location = New System.Drawing.Point(0, 0)
        Me.UcObjectTree1.Name = "UcObjectTree1"
        Me.UcObjectTree1.Size = New System.Drawing.Size(300, 220)
        Me.UcObjectTree1.TabIndex = 0
        '
        'panProperties
        '
        Me.panProperties.Controls.Add(Me.panTitle)
        Me.panProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panProperties.Location = New System.Drawing.Point(0, 0)
        Me.panProperties.Name = "panProperties"
        Me.panProperties.Size = New System.Drawing.Size(300, 225)
        Me.panProperties.TabIndex = 0
        '
        'panTitle
        '
        Me.panTitle.Controls.Add(Me.lblTitle)
        Me.panTitle.Controls.Add(Me.butUndock)
        Me.panTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTitle.Location = New System.Drawing.Point(0, 0)
        Me.panTitle.Name = "panTitle"
        Me.panTitle.Size = New System.Drawing.Size(300, 22)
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
        Me.lblTitle.Size = New System.Drawing.Size(240, 22)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butUndock
        '
        Me.butUndock.Dock = System.Windows.Forms.DockStyle.Right
        Me.butUndock.Location = New System.Drawing.Point(240, 0)
        Me.butUndock.Name = "butUndock"
        Me.butUndock.Size = New System.Drawing.Size(60, 22)
        Me.butUndock.TabIndex = 1
        Me.butUndock.Text = "Undock"
        Me.butUndock.UseVisualStyleBackColor = True
        '
        'PanelShowPopup
        '
        Me.PanelShowPopup.Controls.Add(Me.butShowPopup)
        Me.PanelShowPopup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelShowPopup.Location = New System.Drawing.Point(0, 470)
        Me.PanelShowPopup.Name = "PanelShowPopup"
        Me.PanelShowPopup.Padding = New System.Windows.Forms.Padding(2)
        Me.PanelShowPopup.Size = New System.Drawing.Size(300, 30)
        Me.PanelShowPopup.TabIndex = 2
        Me.PanelShowPopup.Visible = False
        '
        'butShowPopup
        '
        Me.butShowPopup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butShowPopup.Location = New System.Drawing.Point(2, 2)
        Me.butShowPopup.Name = "butShowPopup"
        Me.butShowPopup.Size = New System.Drawing.Size(296, 26)
        Me.butShowPopup.TabIndex = 0
        Me.butShowPopup.Text = "Show element properties"
        Me.butShowPopup.UseVisualStyleBackColor = True
        '
        'TimerFlash
        '
        Me.TimerFlash.Interval = 150
        '
        'FormListElements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 500)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PanelShowPopup)
        Me.Controls.Add(Me.cboView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormListElements"
        Me.ShowInTaskbar = False
        Me.Text = "Elements"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.panProperties.ResumeLayout(False)
        Me.panTitle.ResumeLayout(False)
        Me.PanelShowPopup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cboView As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UcObjectTree1 As DalriTia.UCObjectTreeUserControl
    Friend WithEvents panProperties As System.Windows.Forms.Panel
    Friend WithEvents panTitle As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents butUndock As System.Windows.Forms.Button
    Friend WithEvents PanelShowPopup As System.Windows.Forms.Panel
    Friend WithEvents butShowPopup As System.Windows.Forms.Button
    Friend WithEvents TimerFlash As System.Windows.Forms.Timer
End Class
