' Declares the shared state of a Windows Forms document window. It holds integer codes for play
' and create modes and for alignment, resizing and spacing actions, along with raw Win32 message
' and virtual-key numbers. It also keeps references to the loaded document, its project and kernel
' objects, the drag-box sizes, and the C1Command menu, context-menu and command objects that make
' up its interface. No methods appear here, and every field is per instance, so each open document
' window has its own single set of these values.
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Web.HttpUtility
Imports C1.Win.C1Command
Imports LMWebCreatorLibRes10.CLMLanguage

Imports LMSnapPhantomJS
Imports LMComponent
Imports LMComponentX
Imports LMWebCreatorPageRes10
Imports MobileCreator
Imports MobileCreator.HTML_Text_LIB
Imports System.Threading
Imports System.Windows.Forms

Partial Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PLAY and CREATE are distinct mode values. Being Public Const, they can be compared as
    ''' FormDocument.PLAY without an instance, and a mode value of 1 matches neither of them.
    ''' </summary>
    Public Const PLAY As Integer = 0
    Public Const CREATE As Integer = 2

    ' Constantes utilisé lors de l'exécution d'une page WEB
    Private Const WM_MOUSEACTIVATE As Integer = &H21
    ''' <summary>
    ''' These are standard Win32 message identifiers, so they can be compared directly against
    ''' Message.Msg in a window procedure; for example, WM_SETFOCUS is 7 and WM_MOUSEACTIVATE is
    ''' &amp;H21.
    ''' </summary>
    Private Const WM_SETFOCUS As Integer = &H7
    Private Const WM_QUERYUISTATE As Integer = &H129
    Private Const WM_GETDLGCODE As Integer = &H87
    Private Const WM_KEYUP As Integer = &H101
    ''' <summary>
    ''' WM_VSCROLL is &amp;H115, the vertical scroll-bar notification. Like the other messages above
    ''' it, it is Private, so only this class can use it.
    ''' </summary>
    Private Const WM_VSCROLL As Integer = &H115

    ' The SubClass object will intercept all messages that are sent to the panel control.

    Public Const ALIGN_VERTICAL As Integer = 1
    ''' <summary>
    ''' The ALIGN and EXPAND codes run from 1 to 5 and the spacing codes continue from 6 to 13, so a
    ''' single Integer can name any one layout action from this set without two actions sharing a
    ''' value.
    ''' </summary>
    Public Const ALIGN_HORIZONTAL As Integer = 2

    Public Const EXPAND_SAMEWIDTH As Integer = 3
    Public Const EXPAND_SAMEHEIGHT As Integer = 4
    ''' <summary>
    ''' EXPAND_SAMESIZE (5) is a code of its own rather than the sum of SAMEWIDTH and SAMEHEIGHT.
    ''' That sum, 3 + 4 = 7, equals IncreaseSpacingVertical, so these values must not be combined as
    ''' bit flags.
    ''' </summary>
    Public Const EXPAND_SAMESIZE As Integer = 5

    ''' <summary>
    ''' These are the Win32 virtual-key codes for the arrow keys, running consecutively from 37
    ''' (&amp;H25, left) to 40 (&amp;H28, down), so a range test from 37 to 40 catches all four.
    ''' </summary>
    Public Const VK_LEFT As Integer = &H25
    Public Const VK_UP As Integer = &H26
    Public Const VK_RIGHT As Integer = &H27
    Public Const VK_DOWN As Integer = &H28

    ''' <summary>
    ''' Each horizontal spacing code equals its vertical counterpart plus 4; for example,
    ''' IncreaseSpacingVertical 7 + 4 gives IncreaseSpacingHorizontal 11. Both groups list
    ''' make-equal, increase, decrease and remove in the same order.
    ''' </summary>
    Public Const MakeSpacingEqualVertical As Integer = 6
    Public Const IncreaseSpacingVertical As Integer = 7
    Public Const DecreaseSpacingVertical As Integer = 8
    Public Const RemoveSpacingVertical As Integer = 9
    Public Const MakeSpacingEqualHorizontal As Integer = 10
    Public Const IncreaseSpacingHorizontal As Integer = 11
    Public Const DecreaseSpacingHorizontal As Integer = 12
    Public Const RemoveSpacingHorizontal As Integer = 13

    ''' <summary>
    ''' Dim at class level makes this field Private. Because it is typed Object, it accepts any
    ''' value and starts as Nothing, so code that tests it must allow for Nothing before any
    ''' assignment.
    ''' </summary>
    Dim m_activated As Object
    ''' <summary>
    ''' Public and typed Object like m_activated, so other classes may store any value in it; it is
    ''' Nothing until assigned.
    ''' </summary>
    Public m_allowClose As Object
    Public m_ResMan As Resources.ResourceManager ' Resource manager
    Public m_ResMan2 As Resources.ResourceManager ' 2ND Resource manager (LM_PAGE_RES..)
    ''' <summary>
    ''' These flags start as False when the form is created, so code that reads them before setting
    ''' them sees False.
    ''' </summary>
    Dim m_documentReady As Boolean
    Dim m_refreshTreeView As Boolean
    Dim m_initialise As Boolean

    ''' <summary>
    ''' These are Public references, so other classes can reach the current document, its project
    ''' and the kernel objects through this form. Each is Nothing until assigned.
    ''' </summary>
    Public m_document As LMHypAppWRP10.CLMDocument        ' document
    Public m_project As LMHypAppWRP10.CLMProject          ' projet contenant le document
    Public m_kernel As LMHypKernelWrp10.CLMKernel
    Public m_kernelmanage As KernManage.CKernelManage
    ''' <summary>
    ''' Unlike the objects above, the preferences object is Private to this class.
    ''' </summary>
    Dim m_preference As LMHypAppWRP10.CLMPreference ' Préférences

    ' Form conteneur
    Public m_formapp As FormApp
    Public m_lastTab As TabPage
    ''' <summary>
    ''' These strings start as Nothing until code assigns them, so readers must handle Nothing.
    ''' </summary>
    Dim WebPage As String
    Dim WebPageInURL As String
    Dim menuright_link As String
    Public m_folder_pages As ClassPages

    ''' <summary>
    ''' Private counter that starts at 0 when the form is created.
    ''' </summary>
    Private m_mnucount As Integer
    ''' <summary>
    ''' WM_LBUTTONDOWN is &amp;H201 and WM_SYSKEYDOWN is &amp;H104. WM_SYSKEYUP is written in
    ''' decimal as 261, which is &amp;H105, the message directly after WM_SYSKEYDOWN. A class-level
    ''' Const without an access modifier is Private.
    ''' </summary>
    Const WM_LBUTTONDOWN As Integer = &H201
    Const WM_SYSKEYDOWN As Integer = &H104
    Const WM_SYSKEYUP As Integer = 261

    ''' <summary>
    ''' Width and height are kept as two separate Integers, so a drag rectangle of 120 by 40 is
    ''' stored as m_dragwi = 120 and m_draghi = 40. Both are Public, so other classes can read and
    ''' set them.
    ''' </summary>
    Public m_dragwi As Integer  ' dimensions du rectangle de la boite dd dragging courant
    Public m_draghi As Integer

    ''' <summary>
    ''' Public Integer that starts at 0, like the drag sizes above.
    ''' </summary>
    Public m_dragfloating As Integer

    ''' <summary>
    ''' Private constant, so the marker text is fixed and can only be used inside this class.
    ''' </summary>
    Private Const PREVIEW_FILE_NAME_POST As String = "~PREVIEW~FILE~"

    ''' <summary>
    ''' Designer-style container field declared without WithEvents, so no Handles clause can bind to
    ''' its events.
    ''' </summary>
    Private components As IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind to these objects' events with Handles clauses,
    ''' and reassigning a field moves those bindings to the new object. In C1Command, each
    ''' C1CommandLink places a C1Command on a menu or toolbar, so the same command can appear
    ''' through several links.
    ''' </summary>
    Friend WithEvents C1CommandLink43 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdText As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink44 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAnim As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink45 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdSound As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink46 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdFlash As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink47 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdCounter As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink48 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdForm As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink49 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdFormField As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink50 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdPassword As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink51 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEstat As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' A C1CommandMenu is itself a command that opens a list of links, which is how nested menus
    ''' such as the alignment and enlarge sub-menus can be built.
    ''' </summary>
    Friend WithEvents C1MnuFormat As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdToFront As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink52 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdToBack As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink53 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubAlign As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink54 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAlignTop As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink55 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAlignBottom As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink56 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAlignLeft As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink57 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdAlignRight As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink58 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubEnlarge As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink59 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEnlargeTop As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink60 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEnlargeBottom As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink61 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEnlargeLeft As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink62 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdEnlargeRight As C1.Win.C1Command.C1Command
    Friend WithEvents C1MnuWindow As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink63 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1SubArrange As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink64 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdTileHorz As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink65 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdTileVert As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink66 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdCascade As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink67 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdIcons As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink68 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' C1CommandMdiList is the C1Command item that lists the open MDI child windows at run time, so
    ''' no separate command field is needed for each window.
    ''' </summary>
    Friend WithEvents C1SubMdi As C1.Win.C1Command.C1CommandMdiList
    Friend WithEvents C1CmdHelp As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdDidact As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdFAQ As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowTemplates As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowForm As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowHTML As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdUpdate As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowUploadSite As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowHostSite As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdHowStats As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdWC3Online As C1.Win.C1Command.C1Command
    Friend WithEvents C1CmdAbout As C1.Win.C1Command.C1Command
    Friend WithEvents C1MnuHelp As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink79 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink70 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink69 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink71 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink72 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink73 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink74 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink75 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink76 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink77 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink78 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdNoop As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' C1ContextMenu is the C1Command pop-up menu; like C1CommandMenu, it shows its items through
    ''' C1CommandLink objects.
    ''' </summary>
    Friend WithEvents C1ContextMenuDoc As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1CommandLink136 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink137 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink138 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink140 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink143 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink144 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink141 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink145 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink146 As C1.Win.C1Command.C1CommandLink

    Friend WithEvents ImageIcons As System.Windows.Forms.ImageList
    ''' <summary>
    ''' From here on, the types are written without the C1.Win.C1Command prefix. The Imports at the
    ''' top resolve them to the same classes used in the fully qualified declarations above.
    ''' </summary>
    Friend WithEvents C1CmdMenu As C1Command
    Friend WithEvents C1CommandLink1 As C1CommandLink
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers may work with the form's
    ''' controls directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' ContextMenu here is the standard Windows Forms menu class, separate from the C1 context
    ''' menus declared in this class.
    ''' </summary>
    Friend WithEvents ContextMenu1 As ContextMenu
    Friend WithEvents C1CmdRemoveFromGroup As C1Command
    Friend WithEvents C1CommandLink5 As C1CommandLink
    Friend WithEvents C1SubAddGroup As C1CommandMenu
    Friend WithEvents C1CommandLink3 As C1CommandLink
    Friend WithEvents C1CommandLink7 As C1CommandLink
    Friend WithEvents C1CmdNewGroup As C1Command
    Friend WithEvents C1CmdGroup As C1Command
    Friend WithEvents C1CommandLink9 As C1CommandLink
    Friend WithEvents C1CmdMessage As C1Command
    Friend WithEvents C1CommandLink11 As C1CommandLink
    Friend WithEvents C1CommandLink12 As C1CommandLink
    Friend WithEvents C1CmdMetaProject As C1Command
    Friend WithEvents C1CmdMetaPage As C1Command
    Friend WithEvents C1CommandLink13 As C1CommandLink
    Friend WithEvents C1CmdRemoveGroup As C1Command
    Friend WithEvents C1CmdGroupSelectAll As C1Command
    Friend WithEvents C1CommandLink15 As C1CommandLink
    Friend WithEvents C1CommandLink25 As C1CommandLink
    Friend WithEvents C1CmdProperties As C1Command
    Friend WithEvents C1CmdRefreshObjects As C1Command
    Friend WithEvents C1CommandLink28 As C1CommandLink
    Friend WithEvents C1CmdFollowLink As C1Command
    Friend WithEvents C1CommandLink34 As C1CommandLink
    Friend WithEvents C1CmdUpgrade As C1Command
    ''' <summary>
    ''' Bold, italic, underline, bullets, alignment and indentation are each separate C1Command
    ''' objects, so each can be enabled or checked on its own.
    ''' </summary>
    Friend WithEvents C1CmdTxtItalic As C1Command
    Friend WithEvents C1CmdTxtUnderline As C1Command
    Friend WithEvents C1CmdTxtBullet As C1Command
    Friend WithEvents C1CmdTxtBulletNum As C1Command
    Friend WithEvents C1CmdTxtLeftJusti As C1Command
    Friend WithEvents C1CmdTxtCentered As C1Command
    Friend WithEvents C1CmdTxtRightJusti As C1Command
    Friend WithEvents C1CmdTxtIndentLeft As C1Command
    Friend WithEvents C1CmdTxtIndentRight As C1Command
    Friend WithEvents C1CmdTxtJustified As C1Command
    Friend WithEvents C1ContextMenuTexte As C1ContextMenu
    ''' <summary>
    ''' A C1CommandLink shows nothing useful until its Command property refers to one of the
    ''' commands above.
    ''' </summary>
    Friend WithEvents C1CommandLink81 As C1CommandLink
    Friend WithEvents C1CmdTxtBold As C1Command
    Friend WithEvents C1CommandLink82 As C1CommandLink
    Friend WithEvents C1CommandLink83 As C1CommandLink
    Friend WithEvents C1CommandLink84 As C1CommandLink
    Friend WithEvents C1CommandLink85 As C1CommandLink
    Friend WithEvents C1CommandLink86 As C1CommandLink
    Friend WithEvents C1CommandLink87 As C1CommandLink
    Friend WithEvents C1CommandLink88 As C1CommandLink
    Friend WithEvents C1CommandLink89 As C1CommandLink
    Friend WithEvents C1CommandLink90 As C1CommandLink
    Friend WithEvents C1CommandLink91 As C1CommandLink
    Friend WithEvents C1CommandLink92 As C1CommandLink
    Friend WithEvents C1CommandLink93 As C1CommandLink
    Friend WithEvents C1CommandLink94 As C1CommandLink

End Class
