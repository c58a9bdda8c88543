<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDownloadTime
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
        Me.ListFiles = New System.Windows.Forms.ListView()
        Me.ColFile = New System.Windows.Forms.ColumnHeader()
        Me.ColSize = New System.Windows.Forms.ColumnHeader()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.ListTimes = New System.Windows.Forms.ListView()
        Me.ColSpeed = New System.Windows.Forms.ColumnHeader()
        Me.ColTime = New System.Windows.Forms.ColumnHeader()
        Me.butClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPage
        '
        Me.lblPage.AutoEllipsis = True
        Me.lblPage.Location = New System.Drawing.Point(12, 9)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(440, 18)
        Me.lblPage.TabIndex = 0
        '
        'ListFiles
        '
        Me.ListFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColFile, Me.ColSize})
        Me.ListFiles.FullRowSelect = True
        Me.ListFiles.Location = New System.Drawing.Point(12, 30)
        Me.ListFiles.Name = "ListFiles"
        Me.ListFiles.Size = New System.Drawing.Size(440, 180)
        Me.ListFiles.TabIndex = 1
        Me.ListFiles.UseCompatibleStateImageBehavior = False
        Me.ListFiles.View = System.Windows.Forms.View.Details
        '
        'ColFile
        '
        Me.ColFile.Text = "File"
        Me.ColFile.Width = 320
        '
        'ColSize
        '
        Me.ColSize.Text = "Size"
        Me.ColSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColSize.Width = 95
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.Location = New System.Drawing.Point(12, 216)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(440, 18)
        Me.lblTotal.TabIndex = 2
        '
        'ListTimes
        '
        Me.ListTimes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColSpeed, Me.ColTime})
        Me.ListTimes.Location = New System.Drawing.Point(12, 238)
        Me.ListTimes.Name = "ListTimes"
        Me.ListTimes.Size = New System.Drawing.Size(440, 130)
        Me.ListTimes.TabIndex = 3
        Me.ListTimes.UseCompatibleStateImageBehavior = False
        Me.ListTimes.View = System.Windows.Forms.View.Details
        '
        'ColSpeed
        '
        Me.ColSpeed.Text = "Connection"
        Me.ColSpeed.Width = 200
        '
        'ColTime
        '
        Me.ColTime.Text = "Download time"
        Me.ColTime.Width = 215
        '
        'butClose
        '
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butClose.Location = New System.Drawing.Point(377, 376)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.TabIndex = 4
        Me.butClose.Text = "Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'FormDownloadTime
        '
        Me.AcceptButton = Me.butClose
        Me.CancelButton = Me.butClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 411)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.ListTimes)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.ListFiles)
        Me.Controls.Add(Me.lblPage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDownloadTime"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Page weight and download time"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents ListFiles As System.Windows.Forms.ListView
    Friend WithEvents ColFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents ListTimes As System.Windows.Forms.ListView
    Friend WithEvents ColSpeed As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents butClose As System.Windows.Forms.Button
End Class
