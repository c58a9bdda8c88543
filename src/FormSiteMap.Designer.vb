<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSiteMap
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtBaseUrl = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListPages = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CboFrequency = New System.Windows.Forms.ComboBox()
        Me.ButGenerate = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Address of the site (for example http://www.example.com/):"
        '
        'TxtBaseUrl
        '
        Me.TxtBaseUrl.Location = New System.Drawing.Point(12, 28)
        Me.TxtBaseUrl.Name = "TxtBaseUrl"
        Me.TxtBaseUrl.Size = New System.Drawing.Size(440, 20)
        Me.TxtBaseUrl.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Pages to list in the site map:"
        '
        'ListPages
        '
        Me.ListPages.CheckOnClick = True
        Me.ListPages.IntegralHeight = False
        Me.ListPages.Location = New System.Drawing.Point(12, 74)
        Me.ListPages.Name = "ListPages"
        Me.ListPages.Size = New System.Drawing.Size(440, 200)
        Me.ListPages.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 286)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Pages change:"
        '
        'CboFrequency
        '
        Me.CboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboFrequency.Items.AddRange(New Object() {"always", "hourly", "daily", "weekly", "monthly", "yearly", "never"})
        Me.CboFrequency.Location = New System.Drawing.Point(140, 282)
        Me.CboFrequency.Name = "CboFrequency"
        Me.CboFrequency.Size = New System.Drawing.Size(120, 21)
        Me.CboFrequency.TabIndex = 5
        '
        'ButGenerate
        '
        Me.ButGenerate.Location = New System.Drawing.Point(296, 316)
        Me.ButGenerate.Name = "ButGenerate"
        Me.ButGenerate.Size = New System.Drawing.Size(75, 23)
        Me.ButGenerate.TabIndex = 6
        Me.ButGenerate.Text = "Create"
        Me.ButGenerate.UseVisualStyleBackColor = True
        '
        'ButCancel
        '
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Location = New System.Drawing.Point(377, 316)
        Me.ButCancel.Name = "ButCancel"
        Me.ButCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButCancel.TabIndex = 7
        Me.ButCancel.Text = "Cancel"
        Me.ButCancel.UseVisualStyleBackColor = True
        '
        'FormSiteMap
        '
        Me.AcceptButton = Me.ButGenerate
        Me.CancelButton = Me.ButCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 351)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButGenerate)
        Me.Controls.Add(Me.CboFrequency)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListPages)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtBaseUrl)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSiteMap"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Site map"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtBaseUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListPages As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CboFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents ButGenerate As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
End Class
