Partial Class FormToolPages
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormToolPages))
        Me.PanelBack = New System.Windows.Forms.Panel
        Me.PanelListbox = New System.Windows.Forms.Panel
        Me.ListBoxPages = New System.Windows.Forms.ListBox
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.butFindNext = New System.Windows.Forms.Button
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckPreview = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.butHelpPages = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.butRenamePage = New System.Windows.Forms.Button
        Me.butCopyPage = New System.Windows.Forms.Button
        Me.butGotoPage = New System.Windows.Forms.Button
        Me.butNewPage = New System.Windows.Forms.Button
        Me.butDeletePage = New System.Windows.Forms.Button
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.C1CmdHolder = New C1.Win.C1Command.C1CommandHolder
        Me.C1CmdNewPage = New C1.Win.C1Command.C1Command
        Me.C1CmdCopyPage = New C1.Win.C1Command.C1Command
        Me.C1CmdDelPage = New C1.Win.C1Command.C1Command
        Me.C1CmdGotoPage = New C1.Win.C1Command.C1Command
        Me.C1ContextMenu1 = New C1.Win.C1Command.C1ContextMenu
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink
        Me.C1CmdRenamePage = New C1.Win.C1Command.C1Command
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink
        Me.ImageListMenuPage = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.PanelBack.SuspendLayout()
        Me.PanelListbox.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.C1CmdHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelBack
        '
        Me.PanelBack.AccessibleDescription = Nothing
        Me.PanelBack.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBack, "PanelBack")
        Me.PanelBack.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PanelBack.BackgroundImage = Nothing
        Me.PanelBack.Controls.Add(Me.PanelListbox)
        Me.PanelBack.Font = Nothing
        Me.PanelBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelBack.Name = "PanelBack"
        Me.ToolTip1.SetToolTip(Me.PanelBack, resources.GetString("PanelBack.ToolTip"))
        '
        'PanelListbox
        '
        Me.PanelListbox.AccessibleDescription = Nothing
        Me.PanelListbox.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelListbox, "PanelListbox")
        Me.PanelListbox.BackgroundImage = Nothing
        Me.PanelListbox.Controls.Add(Me.ListBoxPages)
        Me.PanelListbox.Controls.Add(Me.Panel3)
        Me.PanelListbox.Controls.Add(Me.Panel1)
        Me.PanelListbox.Controls.Add(Me.Panel2)
        Me.PanelListbox.Font = Nothing
        Me.PanelListbox.Name = "PanelListbox"
        Me.ToolTip1.SetToolTip(Me.PanelListbox, resources.GetString("PanelListbox.ToolTip"))
        '
        'ListBoxPages
        '
        Me.ListBoxPages.AccessibleDescription = Nothing
        Me.ListBoxPages.AccessibleName = Nothing
        resources.ApplyResources(Me.ListBoxPages, "ListBoxPages")
        Me.ListBoxPages.BackgroundImage = Nothing
        Me.ListBoxPages.ContextMenu = Me.ContextMenu2
        Me.ListBoxPages.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBoxPages.Font = Nothing
        Me.ListBoxPages.Name = "ListBoxPages"
        Me.ListBoxPages.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ToolTip1.SetToolTip(Me.ListBoxPages, resources.GetString("ListBoxPages.ToolTip"))
        '
        'ContextMenu2
        '
        resources.ApplyResources(Me.ContextMenu2, "ContextMenu2")
        '
        'Panel3
        '
        Me.Panel3.AccessibleDescription = Nothing
        Me.Panel3.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.BackgroundImage = Nothing
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.butFindNext)
        Me.Panel3.Controls.Add(Me.txtFind)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Font = Nothing
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'butFindNext
        '
        Me.butFindNext.AccessibleDescription = Nothing
        Me.butFindNext.AccessibleName = Nothing
        resources.ApplyResources(Me.butFindNext, "butFindNext")
        Me.butFindNext.BackgroundImage = Nothing
        Me.butFindNext.FlatAppearance.BorderSize = 0
        Me.butFindNext.Font = Nothing
        Me.butFindNext.Name = "butFindNext"
        Me.ToolTip1.SetToolTip(Me.butFindNext, resources.GetString("butFindNext.ToolTip"))
        Me.butFindNext.UseVisualStyleBackColor = True
        '
        'txtFind
        '
        Me.txtFind.AccessibleDescription = Nothing
        Me.txtFind.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFind, "txtFind")
        Me.txtFind.BackgroundImage = Nothing
        Me.txtFind.Font = Nothing
        Me.txtFind.Name = "txtFind"
        Me.ToolTip1.SetToolTip(Me.txtFind, resources.GetString("txtFind.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = Nothing
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.CheckPreview)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'CheckPreview
        '
        Me.CheckPreview.AccessibleDescription = Nothing
        Me.CheckPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckPreview, "CheckPreview")
        Me.CheckPreview.BackgroundImage = Nothing
        Me.CheckPreview.Checked = True
        Me.CheckPreview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPreview.Font = Nothing
        Me.CheckPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckPreview.Name = "CheckPreview"
        Me.ToolTip1.SetToolTip(Me.CheckPreview, resources.GetString("CheckPreview.ToolTip"))
        Me.CheckPreview.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AccessibleDescription = Nothing
        Me.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BackgroundImage = Nothing
        Me.Panel2.Controls.Add(Me.butHelpPages)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.butRenamePage)
        Me.Panel2.Controls.Add(Me.butCopyPage)
        Me.Panel2.Controls.Add(Me.butGotoPage)
        Me.Panel2.Controls.Add(Me.butNewPage)
        Me.Panel2.Controls.Add(Me.butDeletePage)
        Me.Panel2.Font = Nothing
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'butHelpPages
        '
        Me.butHelpPages.AccessibleDescription = Nothing
        Me.butHelpPages.AccessibleName = Nothing
        resources.ApplyResources(Me.butHelpPages, "butHelpPages")
        Me.butHelpPages.BackgroundImage = Nothing
        Me.butHelpPages.Font = Nothing
        Me.butHelpPages.ImageList = Me.ImageList1
        Me.butHelpPages.Name = "butHelpPages"
        Me.ToolTip1.SetToolTip(Me.butHelpPages, resources.GetString("butHelpPages.ToolTip"))
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'TextBox1
        '
        Me.TextBox1.AccessibleDescription = Nothing
        Me.TextBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.BackgroundImage = Nothing
        Me.TextBox1.Font = Nothing
        Me.TextBox1.Name = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.TextBox1, resources.GetString("TextBox1.ToolTip"))
        '
        'butRenamePage
        '
        Me.butRenamePage.AccessibleDescription = Nothing
        Me.butRenamePage.AccessibleName = Nothing
        resources.ApplyResources(Me.butRenamePage, "butRenamePage")
        Me.butRenamePage.BackgroundImage = Nothing
        Me.butRenamePage.Font = Nothing
        Me.butRenamePage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butRenamePage.ImageList = Me.ImageList1
        Me.butRenamePage.Name = "butRenamePage"
        Me.ToolTip1.SetToolTip(Me.butRenamePage, resources.GetString("butRenamePage.ToolTip"))
        '
        'butCopyPage
        '
        Me.butCopyPage.AccessibleDescription = Nothing
        Me.butCopyPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butCopyPage, "butCopyPage")
        Me.butCopyPage.BackgroundImage = Nothing
        Me.butCopyPage.Font = Nothing
        Me.butCopyPage.ImageList = Me.ImageList1
        Me.butCopyPage.Name = "butCopyPage"
        Me.ToolTip1.SetToolTip(Me.butCopyPage, resources.GetString("butCopyPage.ToolTip"))
        '
        'butGotoPage
        '
        Me.butGotoPage.AccessibleDescription = Nothing
        Me.butGotoPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butGotoPage, "butGotoPage")
        Me.butGotoPage.BackgroundImage = Nothing
        Me.butGotoPage.Font = Nothing
        Me.butGotoPage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butGotoPage.ImageList = Me.ImageList1
        Me.butGotoPage.Name = "butGotoPage"
        Me.ToolTip1.SetToolTip(Me.butGotoPage, resources.GetString("butGotoPage.ToolTip"))
        '
        'butNewPage
        '
        Me.butNewPage.AccessibleDescription = Nothing
        Me.butNewPage.AccessibleName = Nothing
        resources.ApplyResources(Me.butNewPage, "butNewPage")
        Me.butNewPage.BackgroundImage = Nothing
        Me.butNewPage.Font = Nothing
        Me.butNewPage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butNewPage.ImageList = Me.ImageList1
        Me.butNewPage.Name = "butNewPage"
        Me.ToolTip1.SetToolTip(Me.butNewPage, resources.GetString("butNewPage.ToolTip"))
        '
        'butDeletePage
        '
        Me.butDeletePage.AccessibleDescription = Nothing
        Me.butDeletePage.AccessibleName = Nothing
        resources.ApplyResources(Me.butDeletePage, "butDeletePage")
        Me.butDeletePage.BackgroundImage = Nothing
        Me.butDeletePage.Font = Nothing
        Me.butDeletePage.ImageList = Me.ImageList1
        Me.butDeletePage.Name = "butDeletePage"
        Me.ToolTip1.SetToolTip(Me.butDeletePage, resources.GetString("butDeletePage.ToolTip"))
        '
        'ContextMenu1
        '
        resources.ApplyResources(Me.ContextMenu1, "ContextMenu1")
        '
        'C1CmdHolder
        '
        Me.C1CmdHolder.Commands.Add(Me.C1CmdNewPage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdCopyPage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdDelPage)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdGotoPage)
        Me.C1CmdHolder.Commands.Add(Me.C1ContextMenu1)
        Me.C1CmdHolder.Commands.Add(Me.C1CmdRenamePage)
        Me.C1CmdHolder.ImageList = Me.ImageListMenuPage
        Me.C1CmdHolder.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.C1CmdHolder.Owner = Me
        Me.C1CmdHolder.SmoothImages = False
        Me.C1CmdHolder.UIStrings.Content = CType(resources.GetObject("C1CmdHolder.UIStrings.Content"), String())
        '
        'C1CmdNewPage
        '
        resources.ApplyResources(Me.C1CmdNewPage, "C1CmdNewPage")
        Me.C1CmdNewPage.ImageIndex = 0
        Me.C1CmdNewPage.Name = "C1CmdNewPage"
        '
        'C1CmdCopyPage
        '
        resources.ApplyResources(Me.C1CmdCopyPage, "C1CmdCopyPage")
        Me.C1CmdCopyPage.ImageIndex = 1
        Me.C1CmdCopyPage.Name = "C1CmdCopyPage"
        '
        'C1CmdDelPage
        '
        resources.ApplyResources(Me.C1CmdDelPage, "C1CmdDelPage")
        Me.C1CmdDelPage.ImageIndex = 2
        Me.C1CmdDelPage.Name = "C1CmdDelPage"
        '
        'C1CmdGotoPage
        '
        resources.ApplyResources(Me.C1CmdGotoPage, "C1CmdGotoPage")
        Me.C1CmdGotoPage.ImageIndex = 3
        Me.C1CmdGotoPage.Name = "C1CmdGotoPage"
        '
        'C1ContextMenu1
        '
        resources.ApplyResources(Me.C1ContextMenu1, "C1ContextMenu1")
        Me.C1ContextMenu1.CommandLinks.Add(Me.C1CommandLink2)
        Me.C1ContextMenu1.CommandLinks.Add(Me.C1CommandLink1)
        Me.C1ContextMenu1.CommandLinks.Add(Me.C1CommandLink3)
        Me.C1ContextMenu1.CommandLinks.Add(Me.C1CommandLink4)
        Me.C1ContextMenu1.CommandLinks.Add(Me.C1CommandLink5)
        Me.C1ContextMenu1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.C1ContextMenu1.Name = "C1ContextMenu1"
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.C1CmdNewPage
        resources.ApplyResources(Me.C1CommandLink2, "C1CommandLink2")
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.C1CmdRenamePage
        resources.ApplyResources(Me.C1CommandLink1, "C1CommandLink1")
        '
        'C1CmdRenamePage
        '
        resources.ApplyResources(Me.C1CmdRenamePage, "C1CmdRenamePage")
        Me.C1CmdRenamePage.ImageIndex = 4
        Me.C1CmdRenamePage.Name = "C1CmdRenamePage"
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.Command = Me.C1CmdCopyPage
        resources.ApplyResources(Me.C1CommandLink3, "C1CommandLink3")
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.C1CmdDelPage
        resources.ApplyResources(Me.C1CommandLink4, "C1CommandLink4")
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.Command = Me.C1CmdGotoPage
        resources.ApplyResources(Me.C1CommandLink5, "C1CommandLink5")
        '
        'ImageListMenuPage
        '
        Me.ImageListMenuPage.ImageStream = CType(resources.GetObject("ImageListMenuPage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMenuPage.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageListMenuPage.Images.SetKeyName(0, "")
        Me.ImageListMenuPage.Images.SetKeyName(1, "")
        Me.ImageListMenuPage.Images.SetKeyName(2, "")
        Me.ImageListMenuPage.Images.SetKeyName(3, "")
        Me.ImageListMenuPage.Images.SetKeyName(4, "")
        '
        'Splitter2
        '
        Me.Splitter2.AccessibleDescription = Nothing
        Me.Splitter2.AccessibleName = Nothing
        resources.ApplyResources(Me.Splitter2, "Splitter2")
        Me.Splitter2.BackgroundImage = Nothing
        Me.Splitter2.Font = Nothing
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Splitter2, resources.GetString("Splitter2.ToolTip"))
        '
        'FormToolPages
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.PanelBack)
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "FormToolPages"
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TopMost = True
        Me.PanelBack.ResumeLayout(False)
        Me.PanelListbox.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.C1CmdHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents butFindNext As System.Windows.Forms.Button
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckPreview As System.Windows.Forms.CheckBox
    Friend WithEvents PanelBack As System.Windows.Forms.Panel
    Friend WithEvents PanelListbox As System.Windows.Forms.Panel
    Friend WithEvents ListBoxPages As System.Windows.Forms.ListBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents butCopyPage As System.Windows.Forms.Button
    Friend WithEvents butGotoPage As System.Windows.Forms.Button
    Friend WithEvents butNewPage As System.Windows.Forms.Button
    Friend WithEvents butDeletePage As System.Windows.Forms.Button
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents C1CmdHolder As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1CmdNewPage As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdCopyPage As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdDelPage As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdGotoPage As C1.Win.C1Command.C1Command
    Friend WithEvents ImageListMenuPage As System.Windows.Forms.ImageList
    Friend WithEvents C1ContextMenu1 As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butRenamePage As System.Windows.Forms.Button
    Friend WithEvents C1CmdRenamePage As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents butHelpPages As System.Windows.Forms.Button
End Class
