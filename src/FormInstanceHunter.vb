' Finds other running processes of the same product family and lets the user close them or keep
' them. The family is chosen at construction: names starting with "MobileCreator" in mobile mode,
' otherwise "WebCreator". The current process is always left out by its Id. The constructor shows
' the matching names in a label. CheckExistRunningProcess lets a caller find out whether any exist
' at all. CloseOlds kills the matches and returns Yes, KeepAll returns Yes without killing, and
' CloseNew returns Cancel.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class FormInstanceHunter
    Private isMobile As Boolean

    Private Shared wcStartWithWord As String = "WebCreator"
    Private Shared mcStartWithWord As String = "MobileCreator"

#Region "Form Events"
    Public Sub New(Optional mobile As Boolean = False)
        isMobile = mobile
        InitializeComponent()
        ' In mobile mode the icon is loaded from "mobile.ico" in the executable's directory.
        If isMobile Then
            Dim fdi As New FileInfo(Application.ExecutablePath)
            Me.Icon = New Icon(Path.Combine(fdi.Directory.FullName, "mobile.ico"))
        End If
        Dim processList As List(Of String) = Me.GetRunningProcess
        Me.ProcessListLabel.Text = String.Join(vbNewLine, processList)
    End Sub
    Private Sub CloseOlds_Click(sender As Object, e As EventArgs) Handles CloseOlds.Click
        Me.KillRunningProcess()
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    Public Function CheckExistRunningProcess() As Boolean
        Dim processList As List(Of String) = Me.GetRunningProcess
        ' Runs a fresh scan on each call. It is true when at least one other process in the same
        ' family is running.
        Return processList.Any
    End Function
    Protected Function GetRunningProcess() As List(Of String)
        Dim currP As Process = Process.GetCurrentProcess
        Dim startWithWord As String = If(isMobile, mcStartWithWord, wcStartWithWord)
        Dim list As List(Of String) = (From p As Process In Process.GetProcesses
                                       Let name As String = RunningName(p)
                                       Where name.StartsWith(startWithWord) AndAlso p.Id <> currP.Id
                                       Select name).ToList
        Return list
    End Function

    ''' <summary>
    ''' The process's name, or an empty one when it has ended since the list was taken (Mono reads
    ''' the name from the live process).
    ''' </summary>
    Private Shared Function RunningName(ByVal p As Process) As String
        Try
            Return p.ProcessName
        Catch ex As InvalidOperationException
            Return String.Empty
        End Try
    End Function

    Protected Sub KillRunningProcess()
        Dim currP As Process = Process.GetCurrentProcess
        Dim startWithWord As String = If(isMobile, mcStartWithWord, wcStartWithWord)
        ' The query is lazy, so the process list is read again when the loop runs. It may differ
        ' from the names shown in the label.
        Dim processes As IEnumerable(Of Process) = (From p As Process In Process.GetProcesses
                                       Where RunningName(p).StartsWith(startWithWord) AndAlso p.Id <> currP.Id)
        For Each instance In processes
            ' Each kill is tried on its own, so one failure does not stop the others from being
            ' killed.
            Try
                instance.Kill()
            Catch ex As System.ComponentModel.Win32Exception
                ' Access denied or the process is already ending; go on with the rest.
            Catch ex As InvalidOperationException
                ' The process has already exited.
            End Try
        Next

    End Sub
    Private Sub KeepAllButton_Click(sender As Object, e As EventArgs) Handles KeepAllButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    Private Sub CloseNew_Click(sender As Object, e As EventArgs) Handles CloseNew.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
End Class
