''' <summary>
''' Tip shown at startup when the screen is not at 96 DPI. The caller shows it on every start, so
''' the form itself honours "do not show again", kept under the user's key as
''' Environnement\NePasAfficherInfoDPIScaling (same place as NePasAfficherInfoCentering).
''' </summary>
Public Class FormDYK_DPIScaling

    Private Const REG_VALUE As String = "NePasAfficherInfoDPIScaling"
    Private m_kernel As LMHypKernelWrp10.CLMKernel

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_kernel = kernel
    End Sub

    Private Function RegPath() As String
        Dim base As String = ""
        m_kernel.GetRegKeyBase(base)
        Return base & "Environnement"
    End Function

    Private Sub FormDYK_DPIScaling_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim hide As Integer = 0
        Try
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RegPath(), False)
            If reg IsNot Nothing Then
                hide = CInt(reg.GetValue(REG_VALUE, 0))
                reg.Close()
            End If
        Catch
        End Try
        If hide <> 0 Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub FormDYK_DPIScaling_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not chkDontShow.Checked Then Exit Sub
        Try
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegPath())
            reg.SetValue(REG_VALUE, 1)
            reg.Close()
        Catch
        End Try
    End Sub

End Class
