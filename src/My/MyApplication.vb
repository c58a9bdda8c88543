' Handles application startup, shutdown and unhandled exceptions: startup records the launch time,
' shutdown calls DllExit and then Dispose on the kernel object created with the application, and
' unhandled exceptions open a dialog. Messages containing system.core or system.ent open a
' different dialog and always end the application.
Namespace My

    Partial Friend Class MyApplication

        Private m_globalkernel As New LMHypKernelWrp10.CLMKernel
        Public m_startTime As DateTime

        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            m_startTime = DateTime.Now
        End Sub

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            m_globalkernel.DllExit()
            m_globalkernel.Dispose()
            m_globalkernel = Nothing
        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim frmUnhandled As Global.DalriTia.FormUnhandledException
            If e.Exception.Message.ToLower().Contains("system.core") Or e.Exception.Message.ToLower().Contains("system.ent") Then
                Dim frmRequires As New Global.DalriTia.FormRequiresDotnet()
                frmRequires.ShowDialog()
                e.ExitApplication = True
                Exit Sub
            End If
            frmUnhandled = New Global.DalriTia.FormUnhandledException(e.Exception)
            ' Only a Cancel result sets ExitApplication to False and keeps the application
            ' running; any other result leaves the default, so the application exits.
            If frmUnhandled.ShowDialog() = DialogResult.Cancel Then
                e.ExitApplication = False
            End If
        End Sub

    End Class

End Namespace
