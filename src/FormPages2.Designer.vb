<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPages2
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
        Me.ListPages = New System.Windows.Forms.ListView()
        Me.ColFile = New System.Windows.Forms.ColumnHeader()
        Me.ColTitle = New System.Windows.Forms.ColumnHeader()
        Me.butOpen = New System.Windows.Forms.Button()
        Me.butRename = New System.Windows.Forms.Button()
        Me.butDuplicate = New System.Windows.Forms.Button()
        Me.butDelete = New System.Windows.Forms.Button()
        Me.butHome = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListPages
        '
        Me.ListPages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListPages.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColFile, Me.ColTitle})
        Me.ListPages.FullRowSelect = True
        Me.ListPages.HideSelection = False
        Me.ListPages.Location = New System.Drawing.Point(12, 12)
        Me.ListPages.MultiSelect = False
        Me.ListPages.Name = "ListPages"
        Me.ListPages.Size = New System.Drawing.Size(420, 300)
        Me.ListPages.TabIndex = 0
        Me.ListPages.UseCompatibleStateImageBehavior = False
        Me.ListPages.View = System.Windows.Forms.View.Details
        '
        'ColFile
        '
        Me.ColFile.Text = "Page"
        Me.ColFile.Width = 180
        '
        'ColTitle
        '
        Me.ColTitle.Text = "Title"
        Me.ColTitle.Width = 220
        '
        'butOpen
        '
        Me.butOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOpen.Location = New System.Drawing.Point(442, 12)
        Me.butOpen.Name = "butOpen"
        Me.butOpen.Size = New System.Drawing.Size(110, 23)
        Me.butOpen.TabIndex = 1
        Me.butOpen.Text = "Open"
        Me.butOpen.UseVisualStyleBackColor = True
        '
        'butRename
        '
        Me.butRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butRename.Location = New System.Drawing.Point(442, 41)
        Me.butRename.Name = "butRename"
        Me.butRename.Size = New System.Drawing.Size(110, 23)
        Me.butRename.TabIndex = 2
        Me.butRename.Text = "Rename..."
        Me.butRename.UseVisualStyleBackColor = True
        '
        'butDuplicate
        '
        Me.butDuplicate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butDuplicate.Location = New System.Drawing.Point(442, 70)
        Me.butDuplicate.Name = "butDuplicate"
        Me.butDuplicate.Size = New System.Drawing.Size(110, 23)
        Me.butDuplicate.TabIndex = 3
        Me.butDuplicate.Text = "Duplicate..."
        Me.butDuplicate.UseVisualStyleBackColor = True
        '
        'butDelete
        '
        Me.butDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butDelete.Location = New System.Drawing.Point(442, 99)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(110, 23)
        Me.butDelete.TabIndex = 4
        Me.butDelete.Text = "Delete"
        Me.butDelete.UseVisualStyleBackColor = True
        '
        'butHome
        '
        Me.butHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHome.Location = New System.Drawing.Point(442, 128)
        Me.butHome.Name = "butHome"
        Me.butHome.Size = New System.Drawing.Size(110, 23)
        Me.butHome.TabIndex = 5
        Me.butHome.Text = "Set as home page"
        Me.butHome.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butClose.Location = New System.Drawing.Point(442, 289)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(110, 23)
        Me.butClose.TabIndex = 6
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'FormPages2
        '
        Me.CancelButton = Me.butClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 324)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.butHome)
        Me.Controls.Add(Me.butDelete)
        Me.Controls.Add(Me.butDuplicate)
        Me.Controls.Add(Me.butRename)
        Me.Controls.Add(Me.butOpen)
        Me.Controls.Add(Me.ListPages)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 300)
        Me.Name = "FormPages2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage pages"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListPages As System.Windows.Forms.ListView
    Friend WithEvents ColFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents butOpen As System.Windows.Forms.Button
    Friend WithEvents butRename As System.Windows.Forms.Button
    Friend WithEvents butDuplicate As System.Windows.Forms.Button
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents butHome As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
