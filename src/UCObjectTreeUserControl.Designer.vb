<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCObjectTreeUserControl
    Inherits DalriTia.UCObjectTreeBase

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCObjectTreeUserControl))
        Me.ImageListOeilCadenas = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListPlusMoins = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LockButton = New System.Windows.Forms.Button()
        Me.VisibleButton = New System.Windows.Forms.Button()
        Me.butDown = New System.Windows.Forms.Button()
        Me.butUp = New System.Windows.Forms.Button()
        Me.lblZOrder = New System.Windows.Forms.Label()
        Me.butFindNext = New System.Windows.Forms.Button()
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.ElementTreeView = New DalriTia.LMElementTreeNode()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageListOeilCadenas
        '
        Me.ImageListOeilCadenas.ImageStream = CType(resources.GetObject("ImageListOeilCadenas.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListOeilCadenas.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListOeilCadenas.Images.SetKeyName(0, "")
        Me.ImageListOeilCadenas.Images.SetKeyName(1, "")
        Me.ImageListOeilCadenas.Images.SetKeyName(2, "")
        Me.ImageListOeilCadenas.Images.SetKeyName(3, "")
        Me.ImageListOeilCadenas.Images.SetKeyName(4, "visible_icon2.bmp")
        '
        'ImageListPlusMoins
        '
        Me.ImageListPlusMoins.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageListPlusMoins, "ImageListPlusMoins")
        Me.ImageListPlusMoins.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.LockButton)
        Me.Panel1.Controls.Add(Me.VisibleButton)
        Me.Panel1.Controls.Add(Me.butDown)
        Me.Panel1.Controls.Add(Me.butUp)
        Me.Panel1.Controls.Add(Me.lblZOrder)
        Me.Panel1.Controls.Add(Me.butFindNext)
        Me.Panel1.Controls.Add(Me.txtFind)
        Me.Panel1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'LockButton
        '
        resources.ApplyResources(Me.LockButton, "LockButton")
        Me.LockButton.ImageList = Me.ImageListOeilCadenas
        Me.LockButton.Name = "LockButton"
        Me.LockButton.UseVisualStyleBackColor = True
        '
        'VisibleButton
        '
        resources.ApplyResources(Me.VisibleButton, "VisibleButton")
        Me.VisibleButton.ImageList = Me.ImageListOeilCadenas
        Me.VisibleButton.Name = "VisibleButton"
        Me.VisibleButton.UseVisualStyleBackColor = True
        '
        'butDown
        '
        Me.butDown.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.butDown, "butDown")
        Me.butDown.Name = "butDown"
        Me.butDown.UseVisualStyleBackColor = True
        '
        'butUp
        '
        Me.butUp.BackColor = System.Drawing.Color.White
        Me.butUp.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.butUp, "butUp")
        Me.butUp.Name = "butUp"
        Me.butUp.UseVisualStyleBackColor = False
        '
        'lblZOrder
        '
        resources.ApplyResources(Me.lblZOrder, "lblZOrder")
        Me.lblZOrder.Name = "lblZOrder"
        '
        'butFindNext
        '
        Me.butFindNext.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.butFindNext, "butFindNext")
        Me.butFindNext.Name = "butFindNext"
        Me.butFindNext.UseVisualStyleBackColor = True
        '
        'txtFind
        '
        resources.ApplyResources(Me.txtFind, "txtFind")
        Me.txtFind.Name = "txtFind"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "MC_icon_up_22x22_blue.png")
        Me.ImageList1.Images.SetKeyName(1, "MC_icon_up_22x22_blue_hover.png")
        Me.ImageList1.Images.SetKeyName(2, "MC_icon_down_22x22_blue.png")
        Me.ImageList1.Images.SetKeyName(3, "MC_icon_down_22x22_blue_hover.png")
        '
        'ImageListTreeView
        '
        Me.ImageListTreeView.ImageStream = CType(resources.GetObject("ImageListTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView.Images.SetKeyName(0, "Penguins.jpg")
        '
        'ElementTreeView
        '
        Me.ElementTreeView.AllowDrop = True
        Me.ElementTreeView.Cursor = System.Windows.Forms.Cursors.Arrow
        resources.ApplyResources(Me.ElementTreeView, "ElementTreeView")
        Me.ElementTreeView.FullRowSelect = True
        Me.ElementTreeView.ImageList = Me.ImageListTreeView
        Me.ElementTreeView.ItemHeight = 40
        Me.ElementTreeView.LineColor = System.Drawing.Color.OliveDrab
        Me.ElementTreeView.Name = "ElementTreeView"
        Me.ElementTreeView.SelectedNodes = CType(resources.GetObject("ElementTreeView.SelectedNodes"), System.Collections.Generic.List(Of System.Windows.Forms.TreeNode))
        Me.ElementTreeView.ShowNodeToolTips = True
        Me.ElementTreeView.StateImageList = Me.ImageList1
        '
        'UCObjectTreeUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.ElementTreeView)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.Name = "UCObjectTreeUserControl"
        resources.ApplyResources(Me, "$this")
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageListOeilCadenas As System.Windows.Forms.ImageList
    Friend WithEvents ImageListPlusMoins As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblZOrder As System.Windows.Forms.Label
    Friend WithEvents butFindNext As System.Windows.Forms.Button
    Friend WithEvents butDown As System.Windows.Forms.Button
    Friend WithEvents butUp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageListTreeView As System.Windows.Forms.ImageList
    Friend WithEvents ElementTreeView As LMElementTreeNode
    Friend WithEvents LockButton As System.Windows.Forms.Button
    Friend WithEvents VisibleButton As System.Windows.Forms.Button

End Class
