''' <summary>
''' Online registration, opened by FormActivation2 once the activation server answers. The
''' registration page is opened in the browser with this computer's code; the code it gives back is
''' handed to the licence, and only the licence decides whether it is valid: OK is returned only
''' when IsValid(0) is no longer 0.
''' </summary>
Public Class FormRegister

    Protected m_kernel As LMHypKernelWrp10.CLMKernel
    Protected m_lic As LMHypAppWRP10.CLMLicence
    Protected m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)

    Public Sub New(ByVal kern As LMHypKernelWrp10.CLMKernel, ByVal lic As LMHypAppWRP10.CLMLicence)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_kernel = kern
        m_lic = lic
        txtMachineCode.Text = m_lic.GetCode()
    End Sub

    ''' <summary>
    ''' Query string added to the registration page address.
    ''' </summary>
    Protected Overridable Function GetRegistrationQuery() As String
        Return "?idmachine=" & m_lic.GetCode()
    End Function

    Private Sub lnkRegister_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRegister.LinkClicked
        ' Same page as FormActivation2.lblBrowser_LinkClicked.
        System.Diagnostics.Process.Start(m_ResMan.GetString("RES_REGFORM") & GetRegistrationQuery())
    End Sub

    Private Sub butPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPaste.Click
        txtCode.Clear()
        txtCode.Paste()
    End Sub

    ''' <summary>
    ''' The code is cleaned as in FormActivation2.Finish_Click (marker lines, CR+LF and spaces).
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim sCode As String = txtCode.Text

        sCode = Replace(sCode, "--- BEGIN DALSATIX ACTIVATION CODE ---", "")
        sCode = Replace(sCode, "--- END DALSATIX ACTIVATION CODE ---", "")
        sCode = Replace(sCode, "--- BEGIN DALSATIX CLIENT ID CODE ---", "")
        sCode = Replace(sCode, "--- END DALSATIX CLIENT ID CODE ---", "")
        sCode = Replace(sCode, vbCrLf, "")
        sCode = Replace(sCode, " ", "")

        If sCode = "" Then
            MsgBox("Please enter the activation code you received.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        Try
            m_lic.SetCode(sCode)
        Catch ex As Exception
        End Try

        If m_lic.IsValid(0) = 0 Then
            MsgBox("This activation code is not valid for this computer.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        MsgBox("The program is now activated.", MsgBoxStyle.Information, Me.Text)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
