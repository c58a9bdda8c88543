<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBeforeUpload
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBeforeUpload))
        Me.panIntro = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.AxWebBrowser = New AxSHDocVw.AxWebBrowser()
        Me.panIntro.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.AxWebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panIntro
        '
        Me.panIntro.AccessibleDescription = Nothing
        Me.panIntro.AccessibleName = Nothing
        resources.ApplyResources(Me.panIntro, "panIntro")
        Me.panIntro.BackgroundImage = Nothing
        Me.panIntro.Controls.Add(Me.Panel1)
        Me.panIntro.Font = Nothing
        Me.panIntro.Name = "panIntro"
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = Nothing
        Me.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackgroundImage = Nothing
        Me.Panel1.Controls.Add(Me.AxWebBrowser)
        Me.Panel1.Font = Nothing
        Me.Panel1.Name = "Panel1"
        '
        'AxWebBrowser
        '
        Me.AxWebBrowser.AccessibleDescription = Nothing
        Me.AxWebBrowser.AccessibleName = Nothing
        resources.ApplyResources(Me.AxWebBrowser, "AxWebBrowser")
        Me.AxWebBrowser.Font = Nothing
        Me.AxWebBrowser.OcxState = CType(resources.GetObject("AxWebBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'FormBeforeUpload
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.panIntro)
        Me.Font = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormBeforeUpload"
        Me.ShowInTaskbar = False
        Me.panIntro.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.AxWebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panIntro As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents AxWebBrowser As AxSHDocVw.AxWebBrowser
End Class
