' Shows a dialog for editing two Google Analytics values, one for the project and one for the
' page, and keeps the dialog's position and size in the current user's registry. The constructor
' takes the kernel from the project, then restores the saved window state before the form is
' shown. The first activation copies both values into the text boxes. OK writes the edits back and
' also sends the project value to the kernel. Every way of closing saves the window state. The
' registry methods share the kernel's base key path and a flag that stops a save while a load is
' running.
Imports LMHypKernelWrp10

Public Class FormGoogleAnalytics
    Private m_blnInitDone As Boolean = False
    Private m_loadingReg As Boolean = False
    Public lang As String
    Public slang As String
    ' variables d'instance
    Public m_project As LMHypAppWRP10.CLMProject
    Public m_page As LMHypPageWRP10.CLMPage = Nothing
    Public m_kernel As LMHypKernelWrp10.CLMKernel
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)

#Region "Form Events"
    ''' <summary>
    ''' The project must be set before GetKernel is called, because the registry methods need the
    ''' kernel. If no kernel comes back, LoadWindowState does nothing.
    ''' </summary>
    Public Sub New(proj As LMHypAppWRP10.CLMProject, pag As LMHypPageWRP10.CLMPage)
        m_page = pag
        m_project = proj
        m_project.GetKernel(m_kernel)
        InitializeComponent()
        LoadWindowState()
    End Sub
    ''' <summary>
    ''' The text boxes are filled only on the first activation. Later activations, such as switching
    ''' back from another window, must not overwrite what the user has typed.
    ''' </summary>
    Protected Overrides Sub OnActivated(e As EventArgs)
        ' vérifie si l'initialisation de la fenêtre est déjà effectuée
        If m_blnInitDone = True Then
            Exit Sub
        End If
        TxtPrjGoogleAnalytics.Text = m_project.GoogleAnalytics
        TxtPageGoogleAnalytics.Text = m_page.GoogleAnalytics
        m_blnInitDone = True
    End Sub
    Private Sub FormGoogleAnalytiques_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any close that is not OK, such as the title-bar close box or Alt+F4, goes through the
        ' cancel path so that the window state is still saved.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            ButCancel_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub ButOK_Click(sender As Object, e As EventArgs) Handles ButOK.Click
        SaveWindowState()
        ' on enregistre le google analytics du project puis de la page
        m_project.GoogleAnalytics = TxtPrjGoogleAnalytics.Text
        ' Besides the project property, the kernel also gets the project value through its own
        ' setter. The page value is then saved separately.
        Call m_kernel.SetGlobalGoogleAnalytics(TxtPrjGoogleAnalytics.Text)
        m_page.GoogleAnalytics = TxtPageGoogleAnalytics.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles ButCancel.Click
        SaveWindowState()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Load/save registry"
    ''' <summary>
    ''' Writes under HKCU at the kernel's base path plus "Environnement\FormGoogleAnalytique", and
    ''' creates the key on the first save. Nothing is saved while LoadWindowState is applying
    ''' values.
    ''' </summary>
    Function SaveWindowState()
        If (m_kernel Is Nothing) Then Exit Function
        If (m_loadingReg) Then Exit Function
        Dim regkey As Microsoft.Win32.RegistryKey
        Dim regPath As String
        m_kernel.GetRegKeyBase(regPath)
        regPath = regPath & "Environnement\FormGoogleAnalytique"
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regPath, True)
        If regkey Is Nothing Then
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regPath)
            If regkey Is Nothing Then Exit Function
        End If
        ' Saving StartPosition as Manual means the next load applies the stored X/Y instead of
        ' centring the form again.
        regkey.SetValue("StartPosition", CInt(FormStartPosition.Manual))
        regkey.SetValue("WindowState", CInt(WindowState))
        ' Bounds are stored only in the Normal state, so a maximised or minimised window keeps the
        ' last normal size and position on disk.
        If WindowState = FormWindowState.Normal Then
            regkey.SetValue("Width", Width)
            regkey.SetValue("Height", Height)
            regkey.SetValue("X", Location.X)
            regkey.SetValue("Y", Location.Y)
        End If
        regkey.Close()
    End Function
    ''' <summary>
    ''' On the first run the key is missing, so the form is centred on its parent and an empty key
    ''' is created. Each GetValue below then falls back to the form's current values.
    ''' </summary>
    Public Function LoadWindowState()
        If m_kernel Is Nothing Then Exit Function
        m_loadingReg = True
        Dim regkey As Microsoft.Win32.RegistryKey
        Dim regPath As String
        m_kernel.GetRegKeyBase(regPath)
        regPath = regPath & "Environnement\FormGoogleAnalytique"
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regPath, True)
        If regkey Is Nothing Then
            Me.StartPosition = FormStartPosition.CenterParent
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regPath)
            If regkey Is Nothing Then
                m_loadingReg = False
                Exit Function
            End If
        End If
        ' Values are read back as the integers SaveWindowState wrote. For example, after a save at
        ' 400x300 at (50,80), StartPosition becomes Manual and these four lines restore that exact
        ' rectangle.
        Me.StartPosition = regkey.GetValue("StartPosition", FormStartPosition.CenterParent)
        Me.Location = New System.Drawing.Point(regkey.GetValue("X", Me.Location.X), regkey.GetValue("Y", Me.Location.Y))
        Me.Size = New System.Drawing.Size(regkey.GetValue("Width", Me.Width), regkey.GetValue("Height", Me.Height))
        ' WindowState is applied after location and size, so a maximised window still keeps its
        ' normal bounds underneath.
        Me.WindowState = regkey.GetValue("WindowState", FormWindowState.Normal)
        regkey.Close()
        m_loadingReg = False
    End Function
#End Region
End Class
