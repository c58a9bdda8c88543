''' <summary>
''' Explains that centering acts on the parent's content alignment. Yes applies it. "Do not show
''' again" writes Environnement\NePasAfficherInfoCentering, which the caller reads before showing
''' this dialog (it then centres without asking).
''' </summary>
Public Class FormDYK_Centering

    Private Const REG_VALUE As String = "NePasAfficherInfoCentering"
    Private m_kernel As LMHypKernelWrp10.CLMKernel

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_kernel = kernel
    End Sub

    Private Sub FormDYK_Centering_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a Yes is remembered: a caller that skips the dialog always centres.
        If Not chkDontShow.Checked Or Me.DialogResult <> DialogResult.Yes Then Exit Sub
        Try
            Dim base As String = ""
            m_kernel.GetRegKeyBase(base)
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(base & "Environnement")
            reg.SetValue(REG_VALUE, 1)
            reg.Close()
        Catch
        End Try
    End Sub

End Class
