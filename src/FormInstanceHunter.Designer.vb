<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInstanceHunter
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormInstanceHunter))
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.CloseOlds = New System.Windows.Forms.Button()
        Me.CloseNew = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.KeepAllButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProcessListLabel = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        resources.ApplyResources(Me.MessageLabel, "MessageLabel")
        Me.MessageLabel.AutoEllipsis = True
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.UseCompatibleTextRendering = True
        '
        'CloseOlds
        '
        resources.ApplyResources(Me.CloseOlds, "CloseOlds")
        Me.CloseOlds.Name = "CloseOlds"
        Me.CloseOlds.UseVisualStyleBackColor = True
        '
        'CloseNew
        '
        resources.ApplyResources(Me.CloseNew, "CloseNew")
        Me.CloseNew.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseNew.Name = "CloseNew"
        Me.CloseNew.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'KeepAllButton
        '
        resources.ApplyResources(Me.KeepAllButton, "KeepAllButton")
        Me.KeepAllButton.Name = "KeepAllButton"
        Me.KeepAllButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ProcessListLabel
        '
        resources.ApplyResources(Me.ProcessListLabel, "ProcessListLabel")
        Me.ProcessListLabel.Name = "ProcessListLabel"
        '
        'FormInstanceHunter
        '
        Me.AcceptButton = Me.CloseOlds
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProcessListLabel)
        Me.Controls.Add(Me.KeepAllButton)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CloseNew)
        Me.Controls.Add(Me.CloseOlds)
        Me.Controls.Add(Me.MessageLabel)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormInstanceHunter"
        Me.ShowIcon = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents CloseOlds As System.Windows.Forms.Button
    Friend WithEvents CloseNew As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents KeepAllButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProcessListLabel As System.Windows.Forms.Label

End Class
