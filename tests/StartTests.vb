' The start: licence check, activation and demo dialogs, other running copies, main window.
Public Class StartTests

    ''' <summary>Answers the modal dialog whose type is named so with the action, from a timer.</summary>
    Private Shared Function Answer(ByVal typeName As String, ByVal act As Action(Of Form)) As Timer
        ' The WinForms timer ticks every 200 ms on the UI thread, so it still fires while a modal
        ' dialog runs its own message loop. The caller must Stop it, or it keeps ticking for the
        ' rest of the run.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    ' Forms are matched by the simple runtime type name, without
                                    ' the namespace. Hidden forms are passed over.
                                    If f.GetType().Name = typeName AndAlso f.Visible Then
                                        act(f)
                                        ' Exit For stops after the first match, so the loop does
                                        ' not go on over OpenForms after act may have closed a
                                        ' form and changed the collection.
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    <Fact>
    Public Sub AnUnlicensedStartShowsTheActivationDialogAndCloses()
        ' shown is set from the timer callback, which runs on this same UI thread.
        Dim shown As Boolean
        Dim tm As Timer = Answer("FormActivation2", Sub(f)
                                                                 shown = True
                                                                 f.Close()
                                                             End Sub)
        Dim app As New DalriTia.FormApp()
        Try
            app.Show()
            Pump()
            Assert.True(shown)
            ' The start may end either by disposing the main window or by leaving it hidden, and
            ' either outcome passes.
            Assert.True(app.IsDisposed Or Not app.Visible)
        Finally
            tm.Stop()
            app.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ADemoBarFolderShowsTheDemoDialogAndTheStartStillStops()
        ' A DemoBar folder beside the executable is what brings up the demo dialog. It is created
        ' here and removed in Finally. Directory.Delete without the recursive flag needs the
        ' folder to be empty.
        Dim demobar As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "DemoBar")
        Directory.CreateDirectory(demobar)
        Dim shown As Boolean
        Dim tm As Timer = Answer("FormDemo", Sub(f)
                                                          shown = True
                                                          f.Close()
                                                      End Sub)
        Dim app As New DalriTia.FormApp()
        Try
            app.Show()
            Pump()
            Assert.True(shown)
            Assert.True(app.IsDisposed Or Not app.Visible)
        Finally
            tm.Stop()
            app.Dispose()
            Directory.Delete(demobar)
        End Try
    End Sub

    <Fact>
    Public Sub ARefusedActivationCodeKeepsTheDialogOpen()
        Dim kernel As LMHypKernelWrp10.CLMKernel = Nothing
        Dim doc As New LMHypAppWRP10.CLMDocument()
        ' GetKernel fills the kernel variable through its argument. The dialog is then built from
        ' that kernel and a fresh licence object.
        doc.GetKernel(kernel)
        Dim refused As String = Nothing
        ' The refusal is a message box, and its window text is recorded before it is closed.
        Dim tm As Timer = Answer("MessageBoxForm", Sub(f)
                                              refused = f.Text
                                              f.Close()
                                          End Sub)
        Dim dlg As New DalriTia.FormActivation2(New LMHypAppWRP10.CLMLicence(), kernel)
        Try
            dlg.Show()
            ' Skip leads to the offline panel, where a code can be typed in by hand.
            dlg.butSkip.PerformClick()
            Assert.True(dlg.panOffline.Visible)
            ' The code has the expected begin and end lines around a body that the check refuses.
            dlg.txtActivationCode.Text = "--- BEGIN DALSATIX ACTIVATION CODE ---" & vbCrLf & "ABCD-1234" & vbCrLf & "--- END DALSATIX ACTIVATION CODE ---"
            dlg.butFinishGetCode.PerformClick()
            Assert.Equal("Invalid activation code", refused)
            ' A refused code leaves DialogResult at None, so the dialog stays open for another
            ' try.
            Assert.Equal(DialogResult.None, dlg.DialogResult)
            Assert.True(dlg.Visible)
        Finally
            tm.Stop()
            dlg.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AnotherRunningCopyIsListedAndClosed()
        Dim copy As String = Path.Combine(Path.GetTempPath(), "WebCreatorTest")
        ' A copy of /bin/sleep named WebCreatorTest gives a process whose name the hunter matches.
        ' This part runs only where /bin/sleep and sh exist.
        File.Copy("/bin/sleep", copy, True)
        Dim p As Process = Process.Start(copy, "60")
        Try
            ' The short sleep gives the process time to start before the hunter takes its list.
            Threading.Thread.Sleep(300)
            Dim hunter As New DalriTia.FormInstanceHunter()
            Assert.Contains("WebCreatorTest", hunter.ProcessListLabel.Text)
            hunter.Show()
            hunter.CloseOlds.PerformClick()
            ' CloseOlds must end the copy within 5 seconds. If it does not, Finally kills it so it
            ' does not outlive the test.
            Assert.True(p.WaitForExit(5000))
        Finally
            If Not p.HasExited Then p.Kill()
        End Try
        ' Processes that end while the list is taken are passed over.
        Dim churn As Process = Process.Start("sh", "-c ""while true; do /bin/true; done""")
        Try
            For i As Integer = 1 To 200
                Dim hunter As New DalriTia.FormInstanceHunter()
                CallPrivate(hunter, "KillRunningProcess")
                hunter.Dispose()
            Next
        Finally
            ' Only the shell is killed here. Its last /bin/true child ends by itself.
            churn.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub MainWindowBuiltBehindTheCheckHasItsRibbonAndPanels()
        Dim app As TestFormApp = StartApp()
        Try
            Assert.True(app.ribFormApp.TabPages.Count > 0)
            Assert.NotNull(app.m_FormBarListElements)
            Assert.NotNull(app.m_FormBarPages)
            Assert.True(app.m_clistelements.Visible)
            ' Either the pages panel or the blocks panel is enough to be visible.
            Assert.True(app.m_ctpages.Visible Or app.m_cblocs.Visible)
            ' The temp folder check also probes a folder that is there already.
            Assert.True(app.VerifyTempDir(Path.GetTempPath()))
        Finally
            CloseApp(app)
        End Try
    End Sub

End Class
