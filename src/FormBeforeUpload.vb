''' <summary>
''' Shows an upload-information page from the UploadInfo folder beside the executable in an embedded
''' browser inside a dialog. The constructor sizes the dialog to Panel1, keeps it within the primary
''' monitor and opens the page. The command-state handler checks the browser's current URL for the
''' markers CMD_Close and CMD_Hosting. The first returns OK from the dialog. The second returns the
''' browser to the start page and opens a hosting URL read from the DalriTia.strings resources.
''' </summary>
Public Class FormBeforeUpload
    Dim m_StartupURL As String
    Dim m_ResMan As System.Resources.ResourceManager

    Public Sub New()
        m_ResMan = New System.Resources.ResourceManager("DalriTia.strings", Me.GetType().Assembly)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Shrinking happens only when a side exceeds the monitor. A 1400-wide form on a 1280-wide
        ' monitor becomes 1230, while a 1260-wide form stays as it is.
        Me.ClientSize = Panel1.Size

        If Me.Width > SystemInformation.PrimaryMonitorSize.Width Then
            Me.Width = SystemInformation.PrimaryMonitorSize.Width - 50
        End If
        If Me.Height > SystemInformation.PrimaryMonitorSize.Height Then
            Me.Height = SystemInformation.PrimaryMonitorSize.Height - 100
        End If


        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Dim File As System.IO.FileInfo
        File = New System.IO.FileInfo(Application.ExecutablePath)
        m_StartupURL = System.IO.Path.Combine(File.Directory.FullName, "UploadInfo", "index.htm")
        AxWebBrowser.Navigate(m_StartupURL)
    End Sub


    Private Sub AxWebBrowser_CommandStateChange(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_CommandStateChangeEvent) Handles AxWebBrowser.CommandStateChange
        ' The handler goes on only when the command value is -1 and enable is False. Every other
        ' notification returns here.
        If Not (e.command = -1) Or e.enable Then
            Exit Sub
        End If

        If (InStr(AxWebBrowser.LocationURL, "CMD_Close") <> 0) Then

            AxWebBrowser.Visible = False

            Me.DialogResult = Windows.Forms.DialogResult.OK

        ElseIf (InStr(AxWebBrowser.LocationURL, "CMD_Hosting") <> 0) Then

            ' Leaving the URL that contains CMD_Hosting and reloading the start page puts the
            ' start page back in view.
            AxWebBrowser.Navigate("")
            AxWebBrowser.Navigate(m_StartupURL)
            Dim Str As String = m_ResMan.GetString("RES_HOSTINGURL")
            System.Diagnostics.Process.Start(Str)
        End If
    End Sub
End Class
