' Shows a load screen that can be hidden and shown again and closes either at once or after a
' delay. In mobile mode it shows "logo mobile.jpg" from the executable's directory.
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Public Class FormLoad
    Private Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
                                                                                              ByVal nDefault As Int32, ByVal lpFileName As String) As Int32
    Dim run As Boolean = True
    Dim inPause As Boolean = False
    Public delay As Integer = 1000
    Private backgroundWorker1 As BackgroundWorker = New BackgroundWorker()
    Public Sub New(ismobile As Boolean)
        InitializeComponent()

        ' Takes the executable path up to and including its last separator, so adding the file
        ' name gives a path next to the executable.
        Dim dummy1 As Object = InStrRev(Application.ExecutablePath, System.IO.Path.DirectorySeparatorChar)
        Dim dummy2 As Object = Mid(Application.ExecutablePath, 1, dummy1) + "logo mobile.jpg"
        If (ismobile) Then
            ' The image is copied into a new Bitmap and the loaded one is then disposed, so the
            ' file is not left open.
            Using img As Image = Image.FromFile(dummy2)
                PictureBox1.Image = New Bitmap(img)
            End Using

        End If


    End Sub

    ''' <summary>
    ''' With delay 0 or closeImmediately, the form closes now. Otherwise Timer1 fires once after
    ''' delay milliseconds, 1000 by default, and then closes it.
    ''' </summary>
    Public Sub CloseEnd(Optional closeImmediately As Boolean = False)
        If delay = 0 Or closeImmediately Then
            run = False
            Me.Close()
        Else
            Timer1.Interval = delay
            Timer1.Start()
        End If
    End Sub

    Public Sub HideAndPause()
        inPause = True
        Me.Hide()
    End Sub

    Public Sub ShowAndResume()
        inPause = False
        Me.Show()
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is stopped first so the tick runs only once.
        Timer1.Stop()
        run = False
        Me.Close()
    End Sub
End Class
