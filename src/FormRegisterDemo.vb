''' <summary>
''' Registration of a trial: the same steps as FormRegister, but the registration page is asked
''' for a trial code. FormActivation2 closes with OK whatever this dialog returns.
''' </summary>
Public Class FormRegisterDemo
    Inherits FormRegister

    Public Sub New(ByVal kern As LMHypKernelWrp10.CLMKernel, ByVal lic As LMHypAppWRP10.CLMLicence)
        MyBase.New(kern, lic)
        Me.Text = "Trial registration"
        lblIntro.Text = "Register your trial online with the code of this computer. You will receive a trial code: paste it below."
        lblCode.Text = "Trial code:"
    End Sub

    Protected Overrides Function GetRegistrationQuery() As String
        Return MyBase.GetRegistrationQuery() & "&demo=1"
    End Function

End Class
