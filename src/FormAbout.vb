''' <summary>
''' Product name, version and service pack (set by the caller before ShowDialog) and the state of
''' the licence as the licence object reports it.
''' </summary>
Public Class FormAbout

    Public m_licence As LMHypAppWRP10.CLMLicence
    Public m_Version As String = ""
    Public m_ServicePack As String = ""
    Private m_kernel As LMHypKernelWrp10.CLMKernel

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_kernel = kernel
    End Sub

    ''' <summary>
    ''' The fields are read here, since the caller sets them after the constructor.
    ''' </summary>
    Private Sub FormAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & Application.ProductName
        lblProduct.Text = Application.ProductName
        lblVersion.Text = "Version " & m_Version
        If m_ServicePack <> "" And m_ServicePack <> "0" Then
            lblVersion.Text = lblVersion.Text & " - Service Pack " & m_ServicePack
        End If
        lblCopyright.Text = Application.CompanyName

        If m_licence Is Nothing Then
            lblLicence.Text = ""
        ElseIf m_licence.IsValid(0) <> 0 Then
            lblLicence.Text = "Registered copy (batch " & m_licence.GetBatchNumber() & ")."
        Else
            Dim days As Integer = m_licence.GetDaysLeft()
            If days > 0 Then
                lblLicence.Text = "Trial version: " & days & " day(s) left."
            Else
                lblLicence.Text = "Trial version: the trial period has ended."
            End If
        End If
    End Sub

End Class
