' Shared helpers for the rest of the program: a test of whether the clipboard holds anything
' pasteable, and opening a URL in the browser registered for the HTTP protocol. FireURL relies on
' GetDefaultBrowser to resolve the executable, and falls back to an elevated launch when a plain
' start fails. The module also holds the TTB_ integer codes, the native kernel32 declarations and
' some module-level state.
Imports Microsoft.Win32

Friend Module VBHelpers

    Public Const TTB_PRESET As Integer = 0
    Public Const TTB_BOLD As Integer = 1
    Public Const TTB_ITALIC As Integer = 2
    Public Const TTB_UNDERLINE As Integer = 3
    Public Const TTB_COLOR As Integer = 4
    Public Const TTB_FONT As Integer = 5
    Public Const TTB_FONTSIZE As Integer = 6
    Public Const TTB_BULLET As Integer = 7
    Public Const TTB_BULLETNUM As Integer = 8
    Public Const TTB_ALIGNMENT As Integer = 9
    Public Const TTB_TABULATE As Integer = 10
    Public Const TTB_CUT As Integer = 12
    Public Const TTB_COPY As Integer = 13
    Public Const TTB_PASTE As Integer = 14
    Public Const TTB_UNDO As Integer = 15
    Public Const TTB_DELETE As Integer = 16
    Public Const TTB_SELECTALL As Integer = 17
    Public Const TTB_NEXTLINK As Integer = 18
    Public Const TTB_RESETTEXT As Integer = 19

    Private Const INFINITE As Integer = &HFFFF

    Private Declare Ansi Function CreateMutex Lib "kernel32" Alias "CreateMutexA" (ByVal lpMutexAttributes As Integer, ByVal bInitialOwner As Integer, ByVal lpName As String) As Integer
    Private Declare Ansi Function WaitForSingleObject Lib "kernel32" Alias "WaitForSingleObject" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Private Declare Ansi Function CloseHandle Lib "kernel32" Alias "CloseHandle" (ByVal hObject As Integer) As Integer
    Private Declare Ansi Function OpenMutex Lib "kernel32" Alias "OpenMutexA" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal lpName As String) As Integer
    Private Declare Ansi Function ReleaseMutex Lib "kernel32" Alias "ReleaseMutex" (ByVal hMutex As Integer) As Integer
    ''' <summary>
    ''' Declared with the W entry point and Unicode marshalling, unlike the A variants above, so
    ''' values come back as UTF-16 in the StringBuilder buffer whose size is passed as nSize.
    ''' </summary>
    Private Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Public flag that starts as True; nothing in this module changes it.
    ''' </summary>
    Public g_isPro As Boolean = True
    Private mutex As Integer = 0

    ''' <summary>
    ''' Returns True when the clipboard offers the requested format or any of the standard text,
    ''' file, image, audio or markup formats below. The checks stop at the first match, so their
    ''' order only affects cost, not the result.
    ''' </summary>
    Public Function GetClipboardPasteInfo(ByVal clipboardFormatID As String) As Boolean

        Dim CpInfo As System.Windows.Forms.IDataObject
        Try
            ' If GetDataObject returns Nothing, an empty DataObject stands in, so every check
            ' fails and the result is False. An exception while reading the clipboard also yields
            ' False.
            CpInfo = If(System.Windows.Forms.Clipboard.GetDataObject, New System.Windows.Forms.DataObject())
        Catch
            Return False
        End Try

        If CpInfo.GetDataPresent(clipboardFormatID) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.Text) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.OemText) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.UnicodeText) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.SymbolicLink) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.Bitmap) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.Dib) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.EnhancedMetafile) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.Html) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.MetafilePict) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.Riff) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.Rtf) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.Tiff) Then
            Return True
        ElseIf CpInfo.GetDataPresent(System.Windows.Forms.DataFormats.WaveAudio) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Passes url as the argument to the resolved browser executable rather than handing the URL
    ''' itself to the shell.
    ''' </summary>
    Public Sub FireURL(ByVal url As String)
        Dim default_browser As String = GetDefaultBrowser
        ' An empty result means the registered command value was empty; the user is told and
        ' nothing is started.
        If default_browser = String.Empty Then
            MsgBox("Could not launch URL. Please reinstall your default browser, something is wrong with your Windows configuration.")
            Return
        End If

        Dim psi As New ProcessStartInfo(default_browser, url)
        psi.UseShellExecute = True
        Try
            Process.Start(psi)
        Catch e1 As Exception
            'Vista runas
            Try
                ' The second attempt asks the shell to run the browser elevated. If that also
                ' fails, the message reports the first exception, the one from the plain launch.
                psi.Verb = "runas"
                Process.Start(psi)
            Catch e2 As Exception
                MsgBox("Could not fire URL. Message: " & e1.Message)
                Return
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads the default value of HKCR\HTTP\shell\open\command, lowercases it and strips the
    ''' quotes, then cuts off any arguments after the last ".exe".
    ''' </summary>
    Private Function GetDefaultBrowser() As String
        Dim browser As String = String.Empty
        Dim key As RegistryKey = Nothing
        Try
            key = Registry.ClassesRoot.OpenSubKey("HTTP\shell\open\command", False)
            ' Without that key (not Windows) the desktop's opener of links, xdg-open, is the browser.
            If key Is Nothing Then Return "xdg-open"

            ' trim off quotes
            browser = key.GetValue(Nothing).ToString.ToLower.Replace("""", "")
            ' Example: "C:\Apps\Web.exe" -url "%1" (path in quotes) becomes c:\apps\web.exe -url
            ' %1, which does not end in "exe", so it is cut to c:\apps\web.exe. A value with no
            ' ".exe" is returned whole.
            If Not browser.EndsWith("exe") AndAlso browser.LastIndexOf(".exe") >= 0 Then
                browser = browser.Substring(0, browser.LastIndexOf(".exe") + 4)
            End If

        Finally
            ' Runs on every exit, including the early xdg-open return and exceptions, so the
            ' registry handle is released; exceptions still propagate to the caller.
            If key IsNot Nothing Then
                key.Close()
            End If
        End Try

        Return browser

    End Function

End Module
