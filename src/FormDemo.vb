''' <summary>
''' Trial dialog of the demo edition (a DemoBar folder beside the executable). It shows the days
''' left, opens the shop or the activation dialog, and lets the trial go on only while days remain.
''' The caller decides afterwards from IsValid(0) and GetDaysLeft whether startup continues.
''' </summary>
Public Class FormDemo

    Private m_lic As LMHypAppWRP10.CLMLicence
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_lang As String
    Dim m_ResMan2 As System.Resources.ResourceManager

    Public Sub New(ByVal lic As LMHypAppWRP10.CLMLicence, ByVal kern As LMHypKernelWrp10.CLMKernel, ByVal lang As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_lic = lic
        m_kernel = kern
        m_lang = lang
        If VBHelpers.g_isPro Then
            m_ResMan2 = New System.Resources.ResourceManager("DalriTia.webcreatorpro", Me.GetType().Assembly)
        Else
            m_ResMan2 = New System.Resources.ResourceManager("DalriTia.webcreator", Me.GetType().Assembly)
        End If
        Me.Text = Application.ProductName & " - Trial version"
        UpdateState()
    End Sub

    Private Sub UpdateState()
        If m_lic.IsValid(0) <> 0 Then
            lblDays.Text = "This copy is activated."
            butContinue.Text = "Continue"
            butContinue.Enabled = True
            butActivate.Enabled = False
            Exit Sub
        End If
        Dim days As Integer = m_lic.GetDaysLeft()
        If days > 0 Then
            lblDays.Text = "You can use the program for " & days & " more day(s)." & vbCrLf & _
                           "Buy a licence to keep using it after the trial."
            butContinue.Enabled = True
        Else
            lblDays.Text = "The trial period has ended." & vbCrLf & _
                           "Buy a licence, then activate the program to keep using it."
            butContinue.Enabled = False
        End If
    End Sub

    Private Sub butBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBuy.Click
        ' Same address as FormActivation2.llBuy_LinkClicked, plus the interface language.
        Dim url As String = m_ResMan2.GetString("RES_BUYNOW")
        url = url & "?batch=" & m_lic.GetBatchNumber()
        If m_lang <> "" Then
            url = url & "&lang=" & m_lang
        End If
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub butActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butActivate.Click
        Dim fa As New FormActivation2(m_lic, m_kernel)
        fa.ShowDialog(Me)
        UpdateState()
        If m_lic.IsValid(0) <> 0 Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub butContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butContinue.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
