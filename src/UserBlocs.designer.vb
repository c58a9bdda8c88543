<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserBlocs
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserBlocs))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabLibrary = New System.Windows.Forms.TabPage()
        Me.ListViewLibrary = New System.Windows.Forms.ListView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboListTheme = New System.Windows.Forms.ComboBox()
        Me.ButAddToPageFromLib = New System.Windows.Forms.Button()
        Me.TabCustom = New System.Windows.Forms.TabPage()
        Me.PanelCustom = New System.Windows.Forms.Panel()
        Me.ListViewCustom = New System.Windows.Forms.ListView()
        Me.PanelCustomButtonsTop = New System.Windows.Forms.Panel()
        Me.ButAddToPageFromCustom = New System.Windows.Forms.Button()
        Me.ButRenameCustom = New System.Windows.Forms.Button()
        Me.ImageIconsButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.ButDelCustom = New System.Windows.Forms.Button()
        Me.ButAddCustom = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabLibrary.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabCustom.SuspendLayout()
        Me.PanelCustom.SuspendLayout()
        Me.PanelCustomButtonsTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.TabLibrary)
        Me.TabControl1.Controls.Add(Me.TabCustom)
        Me.TabControl1.Font = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'TabLibrary
        '
        Me.TabLibrary.AccessibleDescription = Nothing
        Me.TabLibrary.AccessibleName = Nothing
        resources.ApplyResources(Me.TabLibrary, "TabLibrary")
        Me.TabLibrary.BackgroundImage = Nothing
        Me.TabLibrary.Controls.Add(Me.ListViewLibrary)
        Me.TabLibrary.Controls.Add(Me.Panel1)
        Me.TabLibrary.Font = Nothing
        Me.TabLibrary.Name = "TabLibrary"
        Me.ToolTip1.SetToolTip(Me.TabLibrary, resources.GetString("TabLibrary.ToolTip"))
        Me.TabLibrary.UseVisualStyleBackColor = True
        '
        'ListViewLibrary
        '
        Me.ListViewLibrary.AccessibleDescription = Nothing
        Me.ListViewLibrary.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewLibrary, "ListViewLibrary")
        Me.ListViewLibrary.AllowDrop = True
        Me.ListViewLibrary.BackgroundImage = Nothing
        Me.ListViewLibrary.Font = Nothing
        Me.ListViewLibrary.LabelEdit = True
        Me.ListViewLibrary.Name = "ListViewLibrary"
        Me.ToolTip1.SetToolTip(Me.ListViewLibrary, resources.GetString("ListViewLibrary.ToolTip"))
        Me.ListViewLibrary.UseCompatibleStateImageBehavior = False
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.ComboListTheme)
        Me.Panel1.Controls.Add(Me.ButAddToPageFromLib)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'ComboListTheme
        '
        Me.ComboListTheme.AccessibleDescription = Nothing
        Me.ComboListTheme.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboListTheme, "ComboListTheme")
        Me.ComboListTheme.BackgroundImage = Nothing
        Me.ComboListTheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboListTheme.Font = Nothing
        Me.ComboListTheme.FormattingEnabled = True
        Me.ComboListTheme.Name = "ComboListTheme"
        Me.ComboListTheme.Sorted = True
        Me.ToolTip1.SetToolTip(Me.ComboListTheme, resources.GetString("ComboListTheme.ToolTip"))
        '
        'ButAddToPageFromLib
        '
        Me.ButAddToPageFromLib.AccessibleDescription = Nothing
        Me.ButAddToPageFromLib.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddToPageFromLib, "ButAddToPageFromLib")
        Me.ButAddToPageFromLib.BackgroundImage = Nothing
        Me.ButAddToPageFromLib.Font = Nothing
        Me.ButAddToPageFromLib.Name = "ButAddToPageFromLib"
        Me.ToolTip1.SetToolTip(Me.ButAddToPageFromLib, resources.GetString("ButAddToPageFromLib.ToolTip"))
        Me.ButAddToPageFromLib.UseVisualStyleBackColor = True
        '
        'TabCustom
        '
        Me.TabCustom.AccessibleDescription = Nothing
        Me.TabCustom.AccessibleName = Nothing
        resources.ApplyResources(Me.TabCustom, "TabCustom")
        Me.TabCustom.BackgroundImage = Nothing
        Me.TabCustom.Controls.Add(Me.PanelCustom)
        Me.TabCustom.Font = Nothing
        Me.TabCustom.Name = "TabCustom"
        Me.ToolTip1.SetToolTip(Me.TabCustom, resources.GetString("TabCustom.ToolTip"))
        Me.TabCustom.UseVisualStyleBackColor = True
        '
        'PanelCustom
        '
        Me.PanelCustom.AccessibleDescription = Nothing
        Me.PanelCustom.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelCustom, "PanelCustom")
        Me.PanelCustom.BackgroundImage = Nothing
        Me.PanelCustom.Controls.Add(Me.ListViewCustom)
        Me.PanelCustom.Controls.Add(Me.PanelCustomButtonsTop)
        Me.PanelCustom.Font = Nothing
        Me.PanelCustom.Name = "PanelCustom"
        Me.ToolTip1.SetToolTip(Me.PanelCustom, resources.GetString("PanelCustom.ToolTip"))
        '
        'ListViewCustom
        '
        Me.ListViewCustom.AccessibleDescription = Nothing
        Me.ListViewCustom.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewCustom, "ListViewCustom")
        Me.ListViewCustom.AllowDrop = True
        Me.ListViewCustom.BackgroundImage = Nothing
        Me.ListViewCustom.Font = Nothing
        Me.ListViewCustom.LabelEdit = True
        Me.ListViewCustom.Name = "ListViewCustom"
        Me.ToolTip1.SetToolTip(Me.ListViewCustom, resources.GetString("ListViewCustom.ToolTip"))
        Me.ListViewCustom.UseCompatibleStateImageBehavior = False
        '
        'PanelCustomButtonsTop
        '
        Me.PanelCustomButtonsTop.AccessibleDescription = Nothing
        Me.PanelCustomButtonsTop.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelCustomButtonsTop, "PanelCustomButtonsTop")
        Me.PanelCustomButtonsTop.BackColor = System.Drawing.SystemColors.Control
        Me.PanelCustomButtonsTop.BackgroundImage = Nothing
        Me.PanelCustomButtonsTop.Controls.Add(Me.ButAddToPageFromCustom)
        Me.PanelCustomButtonsTop.Controls.Add(Me.ButRenameCustom)
        Me.PanelCustomButtonsTop.Controls.Add(Me.ButDelCustom)
        Me.PanelCustomButtonsTop.Controls.Add(Me.ButAddCustom)
        Me.PanelCustomButtonsTop.Font = Nothing
        Me.PanelCustomButtonsTop.Name = "PanelCustomButtonsTop"
        Me.ToolTip1.SetToolTip(Me.PanelCustomButtonsTop, resources.GetString("PanelCustomButtonsTop.ToolTip"))
        '
        'ButAddToPageFromCustom
        '
        Me.ButAddToPageFromCustom.AccessibleDescription = Nothing
        Me.ButAddToPageFromCustom.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddToPageFromCustom, "ButAddToPageFromCustom")
        Me.ButAddToPageFromCustom.BackgroundImage = Nothing
        Me.ButAddToPageFromCustom.Font = Nothing
        Me.ButAddToPageFromCustom.Name = "ButAddToPageFromCustom"
        Me.ToolTip1.SetToolTip(Me.ButAddToPageFromCustom, resources.GetString("ButAddToPageFromCustom.ToolTip"))
        Me.ButAddToPageFromCustom.UseVisualStyleBackColor = True
        '
        'ButRenameCustom
        '
        Me.ButRenameCustom.AccessibleDescription = Nothing
        Me.ButRenameCustom.AccessibleName = Nothing
        resources.ApplyResources(Me.ButRenameCustom, "ButRenameCustom")
        Me.ButRenameCustom.BackgroundImage = Nothing
        Me.ButRenameCustom.Font = Nothing
        Me.ButRenameCustom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButRenameCustom.ImageList = Me.ImageIconsButtons
        Me.ButRenameCustom.Name = "ButRenameCustom"
        Me.ToolTip1.SetToolTip(Me.ButRenameCustom, resources.GetString("ButRenameCustom.ToolTip"))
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
        'ButDelCustom
        '
        Me.ButDelCustom.AccessibleDescription = Nothing
        Me.ButDelCustom.AccessibleName = Nothing
        resources.ApplyResources(Me.ButDelCustom, "ButDelCustom")
        Me.ButDelCustom.BackgroundImage = Nothing
        Me.ButDelCustom.Font = Nothing
        Me.ButDelCustom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButDelCustom.ImageList = Me.ImageIconsButtons
        Me.ButDelCustom.Name = "ButDelCustom"
        Me.ToolTip1.SetToolTip(Me.ButDelCustom, resources.GetString("ButDelCustom.ToolTip"))
        '
        'ButAddCustom
        '
        Me.ButAddCustom.AccessibleDescription = Nothing
        Me.ButAddCustom.AccessibleName = Nothing
        resources.ApplyResources(Me.ButAddCustom, "ButAddCustom")
        Me.ButAddCustom.BackColor = System.Drawing.SystemColors.Control
        Me.ButAddCustom.BackgroundImage = Nothing
        Me.ButAddCustom.Font = Nothing
        Me.ButAddCustom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButAddCustom.ImageList = Me.ImageIconsButtons
        Me.ButAddCustom.Name = "ButAddCustom"
        Me.ToolTip1.SetToolTip(Me.ButAddCustom, resources.GetString("ButAddCustom.ToolTip"))
        Me.ButAddCustom.UseVisualStyleBackColor = False
        '
        'UserBlocs
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TabControl1)
        Me.Font = Nothing
        Me.Name = "UserBlocs"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TabControl1.ResumeLayout(False)
        Me.TabLibrary.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabCustom.ResumeLayout(False)
        Me.PanelCustom.ResumeLayout(False)
        Me.PanelCustomButtonsTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabLibrary As System.Windows.Forms.TabPage
    Friend WithEvents TabCustom As System.Windows.Forms.TabPage
    Friend WithEvents PanelCustom As System.Windows.Forms.Panel
    Friend WithEvents ListViewCustom As System.Windows.Forms.ListView
    Friend WithEvents PanelCustomButtonsTop As System.Windows.Forms.Panel
    Friend WithEvents ButRenameCustom As System.Windows.Forms.Button
    Friend WithEvents ButDelCustom As System.Windows.Forms.Button
    Friend WithEvents ButAddCustom As System.Windows.Forms.Button
    Friend WithEvents ImageIconsButtons As System.Windows.Forms.ImageList
    Friend WithEvents ListViewLibrary As System.Windows.Forms.ListView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButAddToPageFromLib As System.Windows.Forms.Button
    Friend WithEvents ButAddToPageFromCustom As System.Windows.Forms.Button
    Friend WithEvents ComboListTheme As System.Windows.Forms.ComboBox
End Class
