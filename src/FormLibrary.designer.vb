<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLibrary
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButRenameRep As System.Windows.Forms.Button
    Friend WithEvents ImageList As ImageList
    Friend WithEvents Timer1 As Timer
    Friend WithEvents PanelRight As Panel
    Friend WithEvents PanelRepButtonsTop As Panel
    Friend WithEvents ButDelRep As Button
    Friend WithEvents ButAddRep As Button
    Friend WithEvents PanelElem As Panel
    Friend WithEvents ListViewElem As ListView
    Friend WithEvents PanelLeft As Panel
    Friend WithEvents Splitter1 As Splitter
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ImageIconsButtons As ImageList
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PanelRepository As Panel
    Friend WithEvents ListViewRepository As ListView

    'Requerido por el Diseñador de Windows Forms
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLibrary))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageIconsButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelElem = New System.Windows.Forms.Panel()
        Me.ListViewElem = New System.Windows.Forms.ListView()
        Me.PanelRepository = New System.Windows.Forms.Panel()
        Me.ListViewRepository = New System.Windows.Forms.ListView()
        Me.PanelRepButtonsTop = New System.Windows.Forms.Panel()
        Me.ButRenameRep = New System.Windows.Forms.Button()
        Me.ButDelRep = New System.Windows.Forms.Button()
        Me.ButAddRep = New System.Windows.Forms.Button()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRight.SuspendLayout()
        Me.PanelElem.SuspendLayout()
        Me.PanelRepository.SuspendLayout()
        Me.PanelRepButtonsTop.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        resources.ApplyResources(Me.ImageList, "ImageList")
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageIconsButtons
        '
        Me.ImageIconsButtons.ImageStream = CType(resources.GetObject("ImageIconsButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageIconsButtons.TransparentColor = System.Drawing.Color.Magenta
        Me.ImageIconsButtons.Images.SetKeyName(0, "")
        Me.ImageIconsButtons.Images.SetKeyName(1, "")
        Me.ImageIconsButtons.Images.SetKeyName(2, "")
        Me.ImageIconsButtons.Images.SetKeyName(3, "rename.gif")
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.PanelElem)
        Me.PanelRight.Controls.Add(Me.PanelRepository)
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.Name = "PanelRight"
        '
        'PanelElem
        '
        Me.PanelElem.BackColor = System.Drawing.SystemColors.Control
        Me.PanelElem.Controls.Add(Me.ListViewElem)
        resources.ApplyResources(Me.PanelElem, "PanelElem")
        Me.PanelElem.Name = "PanelElem"
        '
        'ListViewElem
        '
        resources.ApplyResources(Me.ListViewElem, "ListViewElem")
        Me.ListViewElem.LargeImageList = Me.ImageList
        Me.ListViewElem.MultiSelect = False
        Me.ListViewElem.Name = "ListViewElem"
        Me.ListViewElem.UseCompatibleStateImageBehavior = False
        '
        'PanelRepository
        '
        Me.PanelRepository.Controls.Add(Me.ListViewRepository)
        Me.PanelRepository.Controls.Add(Me.PanelRepButtonsTop)
        resources.ApplyResources(Me.PanelRepository, "PanelRepository")
        Me.PanelRepository.Name = "PanelRepository"
        '
        'ListViewRepository
        '
        Me.ListViewRepository.AllowDrop = True
        resources.ApplyResources(Me.ListViewRepository, "ListViewRepository")
        Me.ListViewRepository.LabelEdit = True
        Me.ListViewRepository.LargeImageList = Me.ImageList
        Me.ListViewRepository.Name = "ListViewRepository"
        Me.ListViewRepository.UseCompatibleStateImageBehavior = False
        '
        'PanelRepButtonsTop
        '
        Me.PanelRepButtonsTop.Controls.Add(Me.ButRenameRep)
        Me.PanelRepButtonsTop.Controls.Add(Me.ButDelRep)
        Me.PanelRepButtonsTop.Controls.Add(Me.ButAddRep)
        resources.ApplyResources(Me.PanelRepButtonsTop, "PanelRepButtonsTop")
        Me.PanelRepButtonsTop.Name = "PanelRepButtonsTop"
        '
        'ButRenameRep
        '
        resources.ApplyResources(Me.ButRenameRep, "ButRenameRep")
        Me.ButRenameRep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButRenameRep.ImageList = Me.ImageIconsButtons
        Me.ButRenameRep.Name = "ButRenameRep"
        Me.ToolTip1.SetToolTip(Me.ButRenameRep, resources.GetString("ButRenameRep.ToolTip"))
        '
        'ButDelRep
        '
        resources.ApplyResources(Me.ButDelRep, "ButDelRep")
        Me.ButDelRep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButDelRep.ImageList = Me.ImageIconsButtons
        Me.ButDelRep.Name = "ButDelRep"
        Me.ToolTip1.SetToolTip(Me.ButDelRep, resources.GetString("ButDelRep.ToolTip"))
        '
        'ButAddRep
        '
        resources.ApplyResources(Me.ButAddRep, "ButAddRep")
        Me.ButAddRep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButAddRep.ImageList = Me.ImageIconsButtons
        Me.ButAddRep.Name = "ButAddRep"
        Me.ToolTip1.SetToolTip(Me.ButAddRep, resources.GetString("ButAddRep.ToolTip"))
        '
        'PanelLeft
        '
        Me.PanelLeft.BackColor = System.Drawing.SystemColors.Control
        Me.PanelLeft.Controls.Add(Me.TreeView1)
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.Name = "PanelLeft"
        '
        'TreeView1
        '
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.ItemHeight = 16
        Me.TreeView1.Name = "TreeView1"
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'FormLibrary
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.PanelLeft)
        Me.MaximizeBox = False
        Me.Name = "FormLibrary"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.PanelRight.ResumeLayout(False)
        Me.PanelElem.ResumeLayout(False)
        Me.PanelRepository.ResumeLayout(False)
        Me.PanelRepButtonsTop.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
