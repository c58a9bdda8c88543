Partial Public Class FormActivation2
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents butFinishGetCode As System.Windows.Forms.Button
    Friend WithEvents ButBackEnterCode As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butPasteOffline As System.Windows.Forms.Button
    Friend WithEvents txtActivationCode As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents panOffline As System.Windows.Forms.Panel
    Friend WithEvents panCheckCon As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblOtherComp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBrowser As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents butSkip As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormActivation2))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtActivationCode = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.panOffline = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblOtherComp = New System.Windows.Forms.LinkLabel()
        Me.lblBrowser = New System.Windows.Forms.LinkLabel()
        Me.butPasteOffline = New System.Windows.Forms.Button()
        Me.butFinishGetCode = New System.Windows.Forms.Button()
        Me.ButBackEnterCode = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panCheckCon = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.butSkip = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panOffline.SuspendLayout()
        Me.panCheckCon.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'txtActivationCode
        '
        resources.ApplyResources(Me.txtActivationCode, "txtActivationCode")
        Me.txtActivationCode.Name = "txtActivationCode"
        Me.ToolTip1.SetToolTip(Me.txtActivationCode, resources.GetString("txtActivationCode.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'panOffline
        '
        resources.ApplyResources(Me.panOffline, "panOffline")
        Me.panOffline.Controls.Add(Me.Button1)
        Me.panOffline.Controls.Add(Me.Label5)
        Me.panOffline.Controls.Add(Me.lblOtherComp)
        Me.panOffline.Controls.Add(Me.lblBrowser)
        Me.panOffline.Controls.Add(Me.butPasteOffline)
        Me.panOffline.Controls.Add(Me.butFinishGetCode)
        Me.panOffline.Controls.Add(Me.ButBackEnterCode)
        Me.panOffline.Controls.Add(Me.Label7)
        Me.panOffline.Controls.Add(Me.txtActivationCode)
        Me.panOffline.Name = "panOffline"
        Me.ToolTip1.SetToolTip(Me.panOffline, resources.GetString("panOffline.ToolTip"))
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'lblOtherComp
        '
        resources.ApplyResources(Me.lblOtherComp, "lblOtherComp")
        Me.lblOtherComp.Name = "lblOtherComp"
        Me.lblOtherComp.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblOtherComp, resources.GetString("lblOtherComp.ToolTip"))
        Me.lblOtherComp.UseCompatibleTextRendering = True
        '
        'lblBrowser
        '
        resources.ApplyResources(Me.lblBrowser, "lblBrowser")
        Me.lblBrowser.Name = "lblBrowser"
        Me.lblBrowser.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lblBrowser, resources.GetString("lblBrowser.ToolTip"))
        Me.lblBrowser.UseCompatibleTextRendering = True
        '
        'butPasteOffline
        '
        resources.ApplyResources(Me.butPasteOffline, "butPasteOffline")
        Me.butPasteOffline.Cursor = System.Windows.Forms.Cursors.Default
        Me.butPasteOffline.ImageList = Me.ImageList1
        Me.butPasteOffline.Name = "butPasteOffline"
        Me.ToolTip1.SetToolTip(Me.butPasteOffline, resources.GetString("butPasteOffline.ToolTip"))
        '
        'butFinishGetCode
        '
        resources.ApplyResources(Me.butFinishGetCode, "butFinishGetCode")
        Me.butFinishGetCode.Name = "butFinishGetCode"
        Me.ToolTip1.SetToolTip(Me.butFinishGetCode, resources.GetString("butFinishGetCode.ToolTip"))
        '
        'ButBackEnterCode
        '
        resources.ApplyResources(Me.ButBackEnterCode, "ButBackEnterCode")
        Me.ButBackEnterCode.Name = "ButBackEnterCode"
        Me.ToolTip1.SetToolTip(Me.ButBackEnterCode, resources.GetString("ButBackEnterCode.ToolTip"))
        '
        'panCheckCon
        '
        resources.ApplyResources(Me.panCheckCon, "panCheckCon")
        Me.panCheckCon.Controls.Add(Me.PictureBox2)
        Me.panCheckCon.Controls.Add(Me.butSkip)
        Me.panCheckCon.Controls.Add(Me.Label9)
        Me.panCheckCon.Controls.Add(Me.ProgressBar1)
        Me.panCheckCon.Controls.Add(Me.Label10)
        Me.panCheckCon.Name = "panCheckCon"
        Me.ToolTip1.SetToolTip(Me.panCheckCon, resources.GetString("panCheckCon.ToolTip"))
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'butSkip
        '
        resources.ApplyResources(Me.butSkip, "butSkip")
        Me.butSkip.Name = "butSkip"
        Me.ToolTip1.SetToolTip(Me.butSkip, resources.GetString("butSkip.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ToolTip1.SetToolTip(Me.ProgressBar1, resources.GetString("ProgressBar1.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'FormActivation2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.panCheckCon)
        Me.Controls.Add(Me.panOffline)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FormActivation2"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.panOffline.ResumeLayout(False)
        Me.panOffline.PerformLayout()
        Me.panCheckCon.ResumeLayout(False)
        Me.panCheckCon.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
