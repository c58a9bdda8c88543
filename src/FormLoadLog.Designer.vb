<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLoadLog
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
        Me.lblPage = New System.Windows.Forms.Label()
        Me.ListMissing = New System.Windows.Forms.ListBox()
        Me.butCopy = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPage
        '
        Me.lblPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPage.Location = New System.Drawing.Point(12, 9)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(460, 42)
        Me.lblPage.TabIndex = 0
        Me.lblPage.Text = "Some files used by this page could not be found:"
        '
        'ListMissing
        '
        Me.ListMissing.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListMissing.HorizontalScrollbar = True
        Me.ListMissing.IntegralHeight = False
        Me.ListMissing.Location = New System.Drawing.Point(12, 54)
        Me.ListMissing.Name = "ListMissing"
        Me.ListMissing.Size = New System.Drawing.Size(460, 200)
        Me.ListMissing.TabIndex = 1
        '
        'butCopy
        '
        Me.butCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCopy.Location = New System.Drawing.Point(12, 264)
        Me.butCopy.Name = "butCopy"
        Me.butCopy.Size = New System.Drawing.Size(110, 23)
        Me.butCopy.TabIndex = 2
        Me.butCopy.Text = "Copy the list"
        Me.butCopy.UseVisualStyleBackColor = True
        '
        'butOK
        '
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Location = New System.Drawing.Point(397, 264)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(75, 23)
        Me.butOK.TabIndex = 3
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'FormLoadLog
        '
        Me.AcceptButton = Me.butOK
        Me.CancelButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 299)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCopy)
        Me.Controls.Add(Me.ListMissing)
        Me.Controls.Add(Me.lblPage)
        Me.MinimizeBox = False
        Me.Name = "FormLoadLog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Missing files"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents ListMissing As System.Windows.Forms.ListBox
    Friend WithEvents butCopy As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
End Class
