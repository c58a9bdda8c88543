' Declares the state of the main application form: Win32 message, key and window-position
' constants, public and private fields, designer-bound ribbon controls, and native kernel32,
' user32, gdi32 and shell32 imports. Being Partial, FormApp can keep these fields and imports in
' one declaration block and reach them from the rest of the class. No method bodies appear here,
' so no call order is imposed; the fields start at their type defaults (Nothing, False, 0) until
' assigned.
Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Docking

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Imports System.Windows.Forms
Imports System.Web
Imports System.Web.UI
Imports System.Text
Imports System.ComponentModel
Imports System.Threading

Imports System.IO
Imports System.IO.Compression

Imports System.Runtime.InteropServices
Imports System.Resources


Imports System.Xml.XPath

Imports LMHypAppWRP10 '' Reference support to WebCreator App 
Imports LMWebCreatorKernelRes10
Imports LMUtil.Dialog
Imports LMUtil.Input
Imports LMUtil.Input.Keyboard.System
Imports System.Net
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Standard Win32 message identifiers for the middle mouse button press and release, in the
    ''' form a Message.Msg value takes.
    ''' </summary>
    Private Const WM_MBUTTONDOWN As Integer = &H207
    Private Const WM_MBUTTONUP As Integer = &H208
    ''' <summary>
    ''' Passed together with SWP_NOSIZE Or SWP_NOMOVE (1 Or 2 = 3) to SetWindowPos, these drop the
    ''' window out of the topmost band while keeping its current position and size.
    ''' </summary>
    Private Const HWND_NOTOPMOST As Integer = -2
    Private Const SWP_NOSIZE As Integer = &H1
    Private Const SWP_NOMOVE As Integer = &H2

    ''' <summary>
    ''' These public strings stay Nothing until assigned, so a reader must allow for Nothing before
    ''' using one.
    ''' </summary>
    Public IMingLiU As String
    Public ISimSun As String
    Public INSimSun As String
    Public IMSGothic As String
    Public IMSMincho As String

    Private InIdle As Boolean

    ''' <summary>
    ''' The Win32 virtual-key codes for the four arrow keys run consecutively, &amp;H25 to &amp;H28.
    ''' The constants have no As clause, so they take Integer from their literals.
    ''' </summary>
    Private Const VK_LEFT = &H25
    Private Const VK_UP = &H26
    Private Const VK_RIGHT = &H27
    Private Const VK_DOWN = &H28
    ''' <summary>
    ''' Windows sends WM_SETCURSOR whenever the pointer moves over a window. A cursor set through
    ''' SetCursor only lasts until the next such message resets it.
    ''' </summary>
    Private Const WM_SETCURSOR As Integer = &H20
    Private Const WM_COPYDATA As Integer = &H4A
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_SYSKEYUP As Integer = &H105
    Private Const WM_PAINT As Integer = &HF

    Private lastobj As String ''boolean management for keyboard object select
    Private m_shown As Boolean
    Public toolbarconfig As Byte() ''toolbar stream
    Private shortcutsOff As Boolean
    ''' <summary>
    ''' A VB Collection is 1-based and its string keys are matched case-insensitively. The field is
    ''' Nothing until a Collection is created for it.
    ''' </summary>
    Private m_containerCol As Collection
    Private m_lastRibbon As Elegant.Ui.RibbonTabPage
    Private m_setpaletteindexmanually As Boolean
    'Management faster update toolbar
    Public m_InEventTextToolbar As Boolean
    Public m_InEventContentAlignmentToolbar As Boolean
    Public m_InEventRelativeAlignmentToolbar As Boolean
    Public m_InEventMarginToolbar As Boolean
    Public m_InEventPaddingToolbar As Boolean
    Public m_InEventDimensionsToolbar As Boolean
    Public m_InEventDockingToolbar As Boolean
    Public m_InEventParentAlignmentToolbar As Boolean

    Public m_clipboardFormatID As String
    Private m_initialise As Boolean
    Public m_updatingMenu As Boolean
    ''' <summary>
    ''' Long is 64-bit here, so it can hold values beyond the Integer range.
    ''' </summary>
    Private globalmax As Long
    Private OpenFile As ClassOpenFile
    Private m_parentAlignLabelManager As ClassRibbonGroupTitle
    Public m_ShowTabElemInPopup As Boolean
    Public m_UcElement As UCElement

    Private m_disabledPalette As System.Drawing.Image ''Disabled images for palette
    Public m_wc As WindowContent

    ' The basic VisualStyle that will be used
    ' (VisualStyleBasic, VisualStyleIDE, ...)
    Protected m_style As VisualStyle

    ' Culture
    Public m_lang As String ''App language
    Public m_apputil As CLMAppUtil
    Private m_preference As CLMPreference
    Private m_licence As CLMLicence
    Private m_bidondocument As CLMDocument
    ''' <summary>
    ''' This type and the one for util are fully qualified because their namespaces are not among
    ''' the Imports.
    ''' </summary>
    Public m_bidonkernel As LMHypKernelWrp10.CLMKernel

    Public m_FormBarListElements As FormListElements
    Public m_FormBarElement As FormBarElement
    Public m_FormBarPages As FormToolPages
    Public m_antidoteinstalled As Boolean

    Public m_clistelements As Content
    Public m_ctpages As Content
    Public m_cblocs As Content

    Public m_apppath As String ''App Path

    Private m_id_distribute As Integer
    Private m_updatetoolbar As Boolean

    Public util As LMUtilCOM10.CLMUtil
    Public m_palettes As ClassPalettes
    Public m_libraries As ClassLibraries
    ''' <summary>
    ''' ResourceManager lookups go through CurrentUICulture and fall back to the neutral resources.
    ''' GetString returns Nothing for a missing key.
    ''' </summary>
    Public m_ResManString As ResourceManager
    Public m_ResManApp As ResourceManager

    Public m_imgflashs As Image
    Public m_imgsounds As Image

    Public m_elementRibbonTab As Elegant.Ui.RibbonTabPage
    Public m_lastRibbonTabActive As Elegant.Ui.RibbonTabPage

    ' used for mouse_event.dwflags field
    Private Const INPUT_MOUSE As Integer = 0
    ''' <summary>
    ''' INPUT_MOUSE is the type tag value for a mouse entry in a SendInput record.
    ''' MOUSEEVENTF_LEFTDOWN presses the left button, and a press injected alone leaves the button
    ''' logically held until a release is sent.
    ''' </summary>
    Private Const MOUSEEVENTF_LEFTDOWN As Integer = &H2

    Private m_closing As Boolean

    ''' <summary>
    ''' With WithEvents, Handles clauses bind to whatever object the field holds. Assigning a new
    ''' control detaches the handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ribHomeSelectAll As Elegant.Ui.Button
    Friend WithEvents ribHomeUndo As Elegant.Ui.Button
    Friend WithEvents Separator5 As Elegant.Ui.Separator
    Friend WithEvents ribTextStripEncoding As Elegant.Ui.Button
    Friend WithEvents formatTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents Separator8 As Elegant.Ui.Separator
    Friend WithEvents ribSelectionCut As Elegant.Ui.Button
    Friend WithEvents ribSelectionCopy As Elegant.Ui.Button
    Friend WithEvents ribSelectLink As Elegant.Ui.Button
    Friend WithEvents Separator9 As Elegant.Ui.Separator
    Friend WithEvents projectTab As Elegant.Ui.RibbonTabPage
    Friend WithEvents RibbonGroup18 As Elegant.Ui.RibbonGroup
    Friend WithEvents RibbonGroup17 As Elegant.Ui.RibbonGroup
    Friend WithEvents RibbonGroup16 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribProjectIndexLABEL As Elegant.Ui.Label
    Friend WithEvents ribProjectIndex As Elegant.Ui.ComboBox
    Friend WithEvents ribProjectHomepage As Elegant.Ui.ComboBox
    Friend WithEvents ribProjectHomepageLABEL As Elegant.Ui.Label
    Friend WithEvents Separator10 As Elegant.Ui.Separator
    Friend WithEvents ribProjectAdminEnabled As Elegant.Ui.CheckBox
    Friend WithEvents ribProjectAdminUserLABEL As Elegant.Ui.Label
    Friend WithEvents ribProjectAdminPassword As Elegant.Ui.MaskedTextBox
    Friend WithEvents Label7 As Elegant.Ui.Label
    Friend WithEvents ribProjectAdminUser As Elegant.Ui.TextBox
    Friend WithEvents ribProjectAdminPasswordLABEL As Elegant.Ui.Label
    Friend WithEvents ribBrowserAlignGrp As Elegant.Ui.RibbonGroup
    Friend WithEvents ribProjectLeft As Elegant.Ui.ToggleButton
    Friend WithEvents ribProjectCenter As Elegant.Ui.ToggleButton
    Friend WithEvents ribProjectRight As Elegant.Ui.ToggleButton
    Friend WithEvents ribProjectFTP As Elegant.Ui.Button
    Friend WithEvents ribHomeCopy As Elegant.Ui.Button
    Friend WithEvents ribHomeGridColor As Elegant.Ui.ComboBox
    Friend WithEvents ribObjPaypal As Elegant.Ui.NavigationBarItem
    Friend WithEvents BackstageViewSeparator4 As Elegant.Ui.BackstageViewSeparator
    Friend WithEvents ribFileSave2 As Elegant.Ui.BackstageViewButton
    Friend WithEvents ApplicationMenu1 As Elegant.Ui.ApplicationMenu
    Friend WithEvents DropDown1 As Elegant.Ui.DropDown
    Friend WithEvents ApplicationMenuRightPanePopupMenu1 As Elegant.Ui.ApplicationMenuRightPanePopupMenu
    Friend WithEvents Button3 As Elegant.Ui.Button
    Friend WithEvents Button4 As Elegant.Ui.Button
    Friend WithEvents Button5 As Elegant.Ui.Button
    Friend WithEvents Button1 As Elegant.Ui.Button
    Friend WithEvents Separator13 As Elegant.Ui.Separator
    Friend WithEvents Button6 As Elegant.Ui.Button
    Friend WithEvents Button7 As Elegant.Ui.Button
    Friend WithEvents Separator14 As Elegant.Ui.Separator
    Friend WithEvents Button8 As Elegant.Ui.Button
    Friend WithEvents ribButRefresh As Elegant.Ui.Button
    Friend WithEvents helpRbnBtn As Elegant.Ui.Button
    Friend WithEvents updatesRbnBtn As Elegant.Ui.Button
    Friend WithEvents ribObjPage As Elegant.Ui.NavigationBarItem
    Friend WithEvents Panel3 As Elegant.Ui.Panel
    Friend WithEvents ribObjNavBar As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjListView As Elegant.Ui.NavigationBarItem
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ribObjHeader As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjFooter As Elegant.Ui.NavigationBarItem
    Friend WithEvents RibbonGroupRelativeAlignment As Elegant.Ui.RibbonGroup
    Friend WithEvents ribRelativeAlignmentLeft As Elegant.Ui.ToggleButton
    Private formload As FormLoad
    Private gformAppLeft As Integer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ribTextFontSizeCombo As Elegant.Ui.ComboBox
    Friend WithEvents RibbonGroup32 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribTextNextLink As Elegant.Ui.Button
    Friend WithEvents stepsRbnBtn As Elegant.Ui.Button
    Friend WithEvents tipsRbnBtn As Elegant.Ui.Button
    Friend WithEvents helpcenterRbnBtn As Elegant.Ui.Button
    Friend WithEvents ribToolsSiteManager As Elegant.Ui.Button
    Friend WithEvents ribToolsFlashConverter As Elegant.Ui.Button
    Friend WithEvents ribToolsWebService As Elegant.Ui.Button
    Friend WithEvents ribHomeResetToolbars As Elegant.Ui.Button
    Friend WithEvents aboutRbnBtn As Elegant.Ui.Button
    Friend WithEvents ribHomeRefresh As Elegant.Ui.Button
    Friend WithEvents RibGroupes As Elegant.Ui.RibbonGroup
    Friend WithEvents ribSelectAddToGroup As Elegant.Ui.SplitButton
    Friend WithEvents ribSelectRemoveFromGroup As Elegant.Ui.Button
    Friend WithEvents BackstageView1 As Elegant.Ui.BackstageView
    Friend WithEvents ribFileOpen As Elegant.Ui.BackstageViewPage
    Friend WithEvents ribTabControlOpen As Elegant.Ui.TabControl
    Friend WithEvents ribFileClose2 As Elegant.Ui.BackstageViewButton
    Friend WithEvents ribFileSaveAs2 As Elegant.Ui.BackstageViewButton
    Friend WithEvents ribFileExit2 As Elegant.Ui.BackstageViewButton
    Friend WithEvents BackstageViewSeparator2 As Elegant.Ui.BackstageViewSeparator
    Friend WithEvents ribTabPageBrowse As Elegant.Ui.TabPage
    Friend WithEvents ribTabPageRecent As Elegant.Ui.TabPage
    Friend WithEvents ribSelectAlignTop As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignMiddle As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignBottom As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignLeft As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignCenter As Elegant.Ui.Button
    Friend WithEvents ribSelectAlignRight As Elegant.Ui.Button
    Friend WithEvents ribTextItalic As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextUnderline As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextBold As Elegant.Ui.ToggleButton
    Friend WithEvents ribHomeGridVisible As Elegant.Ui.ToggleButton
    Friend WithEvents ribHomeGridActive As Elegant.Ui.ToggleButton
    Friend WithEvents dictRbnBtn As Elegant.Ui.SplitButton
    Friend WithEvents PopupMenu3 As Elegant.Ui.PopupMenu
    Friend WithEvents defdictBtn As Elegant.Ui.Button
    Friend WithEvents guideRbnBtn As Elegant.Ui.SplitButton
    Friend WithEvents locutdictBtn As Elegant.Ui.Button
    Friend WithEvents syndictBtn As Elegant.Ui.Button
    Friend WithEvents antodictBtn As Elegant.Ui.Button
    Friend WithEvents cooccurdictBtn As Elegant.Ui.Button
    Friend WithEvents conjugdictBtn As Elegant.Ui.Button
    Friend WithEvents famdictBtn As Elegant.Ui.Button
    Friend WithEvents analogdictBtn As Elegant.Ui.Button
    Friend WithEvents citedictBtn As Elegant.Ui.Button
    Friend WithEvents anagramdictBtn As Elegant.Ui.Button
    Friend WithEvents PopupMenu4 As Elegant.Ui.PopupMenu
    Friend WithEvents orthoguideBtn As Elegant.Ui.Button
    Friend WithEvents lexguideBtn As Elegant.Ui.Button
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch controls
    ''' without Invoke. Ticks are skipped while that thread is busy.
    ''' </summary>
    Private toto As System.Windows.Forms.Timer

    ''' <summary>
    ''' Returns the length copied, excluding the terminator. If bufSize is too small it returns the
    ''' size needed including the terminator, e.g. 301 for a 300-character path with bufSize 260. It
    ''' returns 0 on failure, so bufSize should match the StringBuilder capacity.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetShortPathName")> _
    Public Shared Function GetShortPathName(ByVal longPath As String, ByVal shortPath As System.Text.StringBuilder, ByVal bufSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' Follows the same return rules as GetShortPathName: characters copied, the required size when
    ''' the buffer is short, or 0 when the path does not exist.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetLongPathName")> _
    Public Shared Function GetLongPathName(ByVal shortPath As String, ByVal longPath As System.Text.StringBuilder, ByVal bufSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' Passing Nothing as lpString deletes the key, and Nothing as lpKeyName deletes the whole
    ''' section. A zero return means the write failed.
    ''' </summary>
    Private Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" ( _
    ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, _
    ByVal lpString As String, _
    ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Fills a caller-sized buffer of nSize characters and returns the count copied, excluding the
    ''' terminator; a missing key yields lpDefault. Example: "abc" read into a 256-character buffer
    ''' returns 3, so only Left(buffer, 3) is meaningful. An over-long value is cut and returns
    ''' nSize - 1.
    ''' </summary>
    Private Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" ( _
    ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, _
    ByVal lpDefault As String, _
    ByVal lpReturnedString As String, _
    ByVal nSize As Integer, _
    ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Returns IntPtr.Zero when the file has no icons and the value 1 when it is not an executable,
    ''' DLL or icon file, so both need checking before use. An index of -1 returns the icon count,
    ''' and real handles must later be destroyed.
    ''' </summary>
    Public Declare Auto Function ExtractIcon Lib "shell32" ( _
   ByVal hInstance As IntPtr, _
   ByVal lpszExeFileName As String, _
   ByVal nIconIndex As Integer) _
 As IntPtr

    ''' <summary>
    ''' With nIconIndex -1 and Nothing for both arrays this returns the total icon count; otherwise
    ''' it returns how many icons were extracted. Each handle placed in the arrays must later be
    ''' destroyed.
    ''' </summary>
    Public Declare Auto Function ExtractIconEx Lib "shell32" (ByVal szFileName As String, _
            ByVal nIconIndex As Integer, ByVal phiconLarge() As IntPtr, ByVal phiconSmall() As IntPtr, _
            ByVal nIcons As UInt32) As UInt32


    Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Frees a GDI handle such as the HBITMAP produced by Bitmap.GetHbitmap, after which the handle
    ''' is invalid. A zero return means nothing was freed.
    ''' </summary>
    Private Declare Function DeleteObject Lib "gdi32" (ByVal hObject As IntPtr) As Integer

    ''' <summary>
    ''' Blocks until the target window procedure has processed the message, then returns that
    ''' procedure's result.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' The return value reports whether the window was visible before the call, not whether the
    ''' call succeeded.
    ''' </summary>
    Private Declare Function ShowWindow Lib "user32" (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer

    ''' <summary>
    ''' Windows may refuse under its foreground-lock rules, in which case the return is zero and the
    ''' taskbar button may flash instead.
    ''' </summary>
    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Integer) As Integer

#Region "User input definitions"
    ''Set curpos in Desktop coordinates (Entire screen)
    Public Declare Function SetCursorPos Lib "user32" (ByVal x As Integer, ByVal y As Integer) As Integer
#End Region


    'SendInput send COMPLEX mouse/keyboard commands to windows
    Private Declare Function SendInput Lib "user32.dll" (ByVal cInputs As Integer, ByRef pInput As usSendInputInfo_MouseEvent, ByVal cbSize As Integer) As Integer
    ''' <summary>
    ''' Returns the handle of the previous cursor.
    ''' </summary>
    Private Declare Function SetCursor Lib "user32.dll" (ByVal hCur As Integer) As Integer

    '' Define the dll imports. Add this code at the class or module level.
    Public Declare Function GetPixel Lib "gdi32" (ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
    ''' <summary>
    ''' An hwnd of 0 yields a device context for the whole screen. With GetPixel, that lets code
    ''' read a screen colour as a COLORREF laid out 0x00BBGGRR, e.g. &amp;H0000FF is pure red and
    ''' its red part is value And &amp;HFF. Each DC obtained must go back through ReleaseDC with the
    ''' same hwnd.
    ''' </summary>
    Public Declare Function GetDC Lib "user32" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' Returns 1 when the DC was released and 0 otherwise.
    ''' </summary>
    Public Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer

    ''' <summary>
    ''' Returns 0 when no cursor is set.
    ''' </summary>
    Public Declare Function GetCursor Lib "user32" () As Integer
    ''' <summary>
    ''' Cursors obtained this way are shared system resources and are not destroyed by the caller. A
    ''' zero return means the cursor was not found.
    ''' </summary>
    Public Declare Function LoadCursor Lib "user32" Alias "LoadCursorA" (ByVal hInstance As Integer, ByVal lpCursorName As String) As Integer
    ''' <summary>
    ''' Changes the current directory for the whole process, so relative paths on every thread
    ''' resolve against it afterwards. The ANSI entry point converts the path through the system
    ''' code page, and a nonzero return means success.
    ''' </summary>
    Public Declare Function SetCurrentDirectory Lib "kernel32" Alias "SetCurrentDirectoryA" (ByVal lpPathName As String) As Integer

#Region "ChangeNotify Change"
    ''' <summary>
    ''' Starts as FormWindowState.Normal, the enum's zero value, until assigned.
    ''' </summary>
    Public oldstate As FormWindowState ''allow reset state when restoring down
    Public statechanded As Boolean ''Change state, so no notification is necessary while state changes
#End Region


    ''' <summary>
    ''' WebRequest is abstract; WebRequest.Create picks the concrete subclass from the URI scheme,
    ''' e.g. HttpWebRequest for an http address.
    ''' </summary>
    Public myRequest As WebRequest '' To check the webservice existance
    Public webResp As String '' To check for web service existance


    Private m_oldTextColorSel As Integer
    Private m_ribObjMouseDown As Boolean

End Class
