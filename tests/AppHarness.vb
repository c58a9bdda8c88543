' The program's main window built behind the licence check, and a project made from the template,
' for the tests of the jobs that run from that window.
Imports System.Reflection
Imports System.Linq

Public Class TestFormApp
    Inherits DalriTia.FormApp

    ''' <summary>
    ''' The program's main window is its default instance (My.Forms.FormApp), which its code uses
    ''' by name; the test window takes that place, else the first use builds a second window.
    ''' </summary>
    Public Sub New()
        DalriTia.My.MyProject.Forms.m_FormApp = Me
    End Sub

    ' The licence check runs from Load: the tests start behind it.
    Protected Overrides Sub OnLoad(e As EventArgs)
    End Sub

    ''' <summary>Without a window manager no window is activated: the tests raise it.</summary>
    Public Sub RaiseActivated()
        OnActivated(EventArgs.Empty)
    End Sub
End Class

Public Module AppHarness

    ''' <summary>Shows the main window and lets it build its panels.</summary>
    Public Function StartApp() As TestFormApp
        Dim app As New TestFormApp()
        app.Show()
        app.RaiseActivated()
        Pump(50)
        Return app
    End Function

    ''' <summary>Lets the window handle its pending messages and timers.</summary>
    Public Sub Pump(Optional ByVal rounds As Integer = 10)
        For i As Integer = 1 To rounds
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    ''' <summary>A copy of the template project in a new folder; answers its project file.</summary>
    Public Function NewProject() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "dalritia-test-" & Guid.NewGuid().ToString("N"))
        Dim template As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "Lib", "Materials", "Projects")
        Directory.CreateDirectory(dir)
        For Each f As String In Directory.GetFiles(template)
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
        Return Path.Combine(dir, "Project.lwc")
    End Function

    ''' <summary>Opens the project in the main window as the program does; answers its document.</summary>
    Public Function OpenProject(ByVal app As TestFormApp, ByVal projectFile As String) As DalriTia.FormDocument
        app.OpenDocument(projectFile, True)
        For i As Integer = 1 To 20
            Pump()
            If app.ActiveMdiChild IsNot Nothing Then Exit For
        Next
        Return CType(app.ActiveMdiChild, DalriTia.FormDocument)
    End Function

    ''' <summary>Answers each message box (the question to save a changed page) with this result.</summary>
    Public Function AnswerMessages(ByVal result As DialogResult) As Timer
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then f.DialogResult = result
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>Closes the window, leaving a changed page unsaved.</summary>
    Public Sub CloseApp(ByVal app As TestFormApp)
        Dim tm As Timer = AnswerMessages(DialogResult.No)
        Try
            If Not app.IsDisposed Then app.Close()
        Finally
            tm.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The program is its mobile edition when its executable's name ends in PRO7.EXE. Answers
    ''' True in such a run; else runs the named test again under a copy of the runner so named,
    ''' asserts it passed there, and answers False.
    ''' </summary>
    Public Function InMobileEdition(ByVal testName As String) As Boolean
        If Application.ExecutablePath.ToUpper.EndsWith("PRO7.EXE") Then Return True
        Dim runner As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "xunit.consolePRO7.exe")
        File.Copy(Application.ExecutablePath, runner, True)
        File.Copy(Application.ExecutablePath & ".config", runner & ".config", True)
        ' The copy runs on an X display of its own, so that it never waits on this process for the
        ' clipboard this process holds, nor meets the pointer or the windows of an earlier test.
        Dim psi As New ProcessStartInfo("xvfb-run", "-a """ & Process.GetCurrentProcess().MainModule.FileName & """ """ &
            runner & """ """ & GetType(AppHarness).Assembly.Location & """ -noappdomain -method """ & testName & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            Dim output As Threading.Tasks.Task(Of String) = p.StandardOutput.ReadToEndAsync()
            Dim started As DateTime = DateTime.Now
            Do Until p.WaitForExit(1)
                Application.DoEvents()
                If (DateTime.Now - started).TotalSeconds > 120 Then p.Kill()
            Loop
            Assert.True(p.ExitCode = 0 AndAlso output.Result.Contains("Total: 1,") AndAlso output.Result.Contains("Failed: 0"), output.Result)
        End Using
        Return False
    End Function

    Public Function Names(ByVal doc As DalriTia.FormDocument) As List(Of String)
        Dim l As Object = Nothing
        doc.m_kernel.GetListObjectName(l)
        Dim r As New List(Of String)
        If l IsNot Nothing Then
            For Each n As Object In l
                If CStr(n) <> doc.m_kernel.GetPageObjectName() Then r.Add(CStr(n))
            Next
        End If
        Return r
    End Function

    Public Function Obj(ByVal doc As DalriTia.FormDocument, ByVal name As String) As LMHypKernelWrp10.CLMObject
        Dim o As LMHypKernelWrp10.CLMObject = Nothing
        doc.m_kernel.GetObjectFromName(name, o)
        Return o
    End Function

    ''' <summary>Presses and clicks a palette item as the mouse does; answers the new element.</summary>
    Public Function Press(ByVal app As TestFormApp, ByVal item As Control) As String
        Dim doc As DalriTia.FormDocument = CType(app.ActiveMdiChild, DalriTia.FormDocument)
        Dim before As List(Of String) = Names(doc)
        CallPrivate(item, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        CType(item, Elegant.Ui.Control).PerformClick()
        CallPrivate(item, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Pump(2)
        Return Names(doc).Except(before).SingleOrDefault()
    End Function

    ''' <summary>Calls a non-public method of an object, as the program's own events do.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.FlattenHierarchy)
        If m Is Nothing Then m = target.GetType().BaseType.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Return m.Invoke(target, args)
    End Function

    ''' <summary>Types the file name into a file dialog and presses its Save/Open button.</summary>
    Public Function ChooseFile(ByVal fileName As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim owner As FieldInfo = f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic)
                   If owner Is Nothing OrElse Not TypeOf owner.GetValue(f) Is FileDialog Then Return False
                   Dim dlg As Object = owner.GetValue(f)
                   Dim combo As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg), ComboBox)
                   combo.Text = fileName
                   CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg), Button).PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Lets the window run until cond holds or the time is up; answers cond.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 15) As Boolean
        Dim t As Date = Date.Now.AddSeconds(seconds)
        While Not cond() And Date.Now < t
            Pump(5)
        End While
        Return cond()
    End Function

End Module
