''' <summary>
''' Entry of a trial code already received, used by FormActivation2 when the server could not be
''' reached. OK only when the licence accepts the code.
''' </summary>
Public Class FormDemoCode
    Inherits FormRegister

    Public Sub New(ByVal kern As LMHypKernelWrp10.CLMKernel, ByVal lic As LMHypAppWRP10.CLMLicence)
        MyBase.New(kern, lic)
        Me.Text = "Trial code"
        lblIntro.Text = "Enter the trial code you received for this computer."
        lblCode.Text = "Trial code:"
        lnkRegister.Visible = False
    End Sub

    Protected Overrides Function GetRegistrationQuery() As String
        Return MyBase.GetRegistrationQuery() & "&demo=1"
    End Function

End Class
