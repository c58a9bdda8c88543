Imports System.Runtime.InteropServices

''' <summary>
''' COPYDATASTRUCT of a WM_COPYDATA message: another instance sends the file name to open in
''' lpData, cbData bytes long.
''' </summary>
<StructLayout(LayoutKind.Sequential)> _
Public Structure CopyData
    Public dwData As IntPtr
    Public cbData As Integer
    Public lpData As IntPtr
End Structure

''' <summary>
''' State of the colour picker shared with the main window: while Open is True, the window's
''' WM_SETCURSOR handling samples the screen colour under the mouse and hands it to the open
''' picker dialog through its SetColor(Color) method.
''' </summary>
Public Class ColorPickerState
    Public Shared Open As Boolean = False
    ''' <summary>The open picker dialog (any object with a SetColor(Color) method).</summary>
    Public Shared ColorPickerDlg As Object = Nothing
End Class

''' <summary>Runs FormApp.DisplayAnnouncement on the form's thread.</summary>
Public Delegate Sub DisplayAnnouncementDelegate(ByRef linkUrl As String)

''' <summary>Runs FormApp.DisplayUpdate on the form's thread.</summary>
Public Delegate Sub DisplayUpdateDelegate()
