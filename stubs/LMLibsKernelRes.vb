' Stand-in for LMWebCreatorKernelRes10 and the element-manager libraries (KernManage,
' KernelManageObject, LMImg, LMPanel, LMTabCtl, LMAccordion, LMSimpleMenu, LMObjectsFactory,
' CLMWebCreatorRes10), the maker's libraries around the page engine, which can't be had here:
' the project-folder browser, the executable chooser, the start-up log, the element managers
' (each one wraps an element of the LMHypKernelWrp10 stand-in) and the enums the program names.
Imports System.IO
Imports LMHypKernelWrp10

Namespace LMWebCreatorKernelRes10

    ''' <summary>Content alignment of a container's children (CLMObject.IsChildsAlign).</summary>
    Public Enum AlignmentType
        ALIGN_NONE = 0
        ALIGN_LEFT = 1
        ALIGN_CENTER = 2
        ALIGN_RIGHT = 3
    End Enum

    ''' <summary>Float of an element (CLMObject.floating; 0 = not floating).</summary>
    Public Enum FLOAT
        LEFT = 1
        RIGHT = 2
    End Enum

    Public Enum MARGIN_TYPE
        LEFT = 0
        RIGHT = 1
        TOP = 2
        BOTTOM = 3
    End Enum

    Public Enum PADDING_TYPE
        LEFT = 0
        RIGHT = 1
        TOP = 2
        BOTTOM = 3
    End Enum

    ''' <summary>A colour palette (shown in a property grid).</summary>
    Public Class CPalette
    End Class

    ''' <summary>One colour of a palette, known by its index.</summary>
    Public Class CPaletteColor
        Public Property ColorIndex As Integer
    End Class

    ''' <summary>The start-up log: one line per message in WCINIT.LOG in the temporary folder.</summary>
    Public Module VBHelpers
        Public Sub WriteInitLogMessage(ByVal message As String, ByVal newLog As Boolean)
            Try
                Dim logFile As String = Path.Combine(Path.GetTempPath(), "WCINIT.LOG")
                Using w As New StreamWriter(logFile, Not newLog, System.Text.Encoding.UTF8)
                    w.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message)
                End Using
            Catch
                ' A log that can't be written must not stop the program.
            End Try
        End Sub
    End Module

    ''' <summary>Chooses a program file (an external browser) with an open-file dialog.</summary>
    Public Class ClassOpenFile
        Public m_kernel As CLMKernel

        ''' <summary>The chosen file, or "" when cancelled. relative: give it relative to the web folder.</summary>
        Public Function GetExeFile(ByVal owner As IWin32Window, ByVal current As String, ByVal relative As Boolean) As String
            Using dlg As New OpenFileDialog()
                dlg.Filter = "Programs (*.exe)|*.exe|All files (*.*)|*.*"
                If Path.DirectorySeparatorChar <> "\"c Then dlg.FilterIndex = 2
                dlg.CheckFileExists = True
                If Not String.IsNullOrEmpty(current) Then
                    Try
                        If File.Exists(current) Then
                            dlg.InitialDirectory = Path.GetDirectoryName(current)
                            dlg.FileName = Path.GetFileName(current)
                        End If
                    Catch
                    End Try
                End If
                If dlg.ShowDialog(owner) <> DialogResult.OK Then Return ""
                If relative AndAlso m_kernel IsNot Nothing Then
                    Return New LMUtilCOM10.CLMUtil().FileToRelatifPath(m_kernel.WebPath, dlg.FileName)
                End If
                Return dlg.FileName
            End Using
        End Function
    End Class

    ''' <summary>
    ''' A folder tree under the projects folder. Selecting a folder raises SelectionChanged;
    ''' GetProjects lists the project files of the selected folder and of its direct subfolders.
    ''' </summary>
    Public Class UCExplorerBrowser
        Inherits UserControl

        Public Event SelectionChanged(ByVal newFolder As String)

        Private WithEvents m_tree As TreeView
        Private m_pattern As String = "*.lwc"
        Private Const DUMMY As String = "..."

        Public Sub New()
            m_tree = New TreeView()
            m_tree.Dock = DockStyle.Fill
            m_tree.HideSelection = False
            Controls.Add(m_tree)
        End Sub

        ''' <summary>Mobile projects are *.lmc files, the others *.lwc.</summary>
        Public Sub Init(ByVal isMobile As Boolean)
            m_pattern = If(isMobile, "*.lmc", "*.lwc")
        End Sub

        Private Shared Function NativePath(ByVal folder As String) As String
            If folder Is Nothing Then Return Nothing
            If Not Directory.Exists(folder) AndAlso Path.DirectorySeparatorChar <> "\"c Then folder = folder.Replace("\", Path.DirectorySeparatorChar)
            Return folder
        End Function

        ''' <summary>Shows the folder as the root of the tree and selects it.</summary>
        Public Sub SetPath(ByVal folder As String)
            m_tree.Nodes.Clear()
            folder = NativePath(folder)
            If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then
                RaiseEvent SelectionChanged(Nothing)
                Exit Sub
            End If
            Dim full As String = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar)
            If full = "" Then full = Path.DirectorySeparatorChar
            Dim name As String = Path.GetFileName(full)
            If name = "" Then name = full
            Dim root As New TreeNode(name)
            root.Tag = full
            AddDummy(root)
            m_tree.Nodes.Add(root)
            root.Expand()
            m_tree.SelectedNode = root
        End Sub

        Private Shared Sub AddDummy(ByVal node As TreeNode)
            Try
                If Directory.GetDirectories(CStr(node.Tag)).Length > 0 Then node.Nodes.Add(New TreeNode(DUMMY))
            Catch
            End Try
        End Sub

        Private Shared Sub FillNode(ByVal node As TreeNode)
            node.Nodes.Clear()
            Dim dirs() As String
            Try
                dirs = Directory.GetDirectories(CStr(node.Tag))
            Catch
                Exit Sub
            End Try
            Array.Sort(dirs, StringComparer.OrdinalIgnoreCase)
            For Each d As String In dirs
                Dim child As New TreeNode(Path.GetFileName(d))
                child.Tag = d
                AddDummy(child)
                node.Nodes.Add(child)
            Next
        End Sub

        Private Sub m_tree_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles m_tree.BeforeExpand
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Tag Is Nothing Then FillNode(e.Node)
        End Sub

        Private Sub m_tree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_tree.AfterSelect
            RaiseEvent SelectionChanged(CurrentFolder())
        End Sub

        Private Function CurrentFolder() As String
            If m_tree.SelectedNode Is Nothing Then Return Nothing
            Return CStr(m_tree.SelectedNode.Tag)
        End Function

        ''' <summary>The project files in the selected folder and in its direct subfolders.</summary>
        Public Function GetProjects() As String()
            Dim folder As String = CurrentFolder()
            Dim result As New List(Of String)
            If folder Is Nothing OrElse Not Directory.Exists(folder) Then Return result.ToArray()
            Dim folders As New List(Of String)
            folders.Add(folder)
            Try
                folders.AddRange(Directory.GetDirectories(folder))
            Catch
            End Try
            For Each d As String In folders
                Try
                    Dim files() As String = Directory.GetFiles(d, m_pattern)
                    Array.Sort(files, StringComparer.OrdinalIgnoreCase)
                    result.AddRange(files)
                Catch
                End Try
            Next
            Return result.ToArray()
        End Function

        ''' <summary>Reads the selected folder again and raises SelectionChanged for it.</summary>
        Public Sub RefreshCurrentNode()
            Dim node As TreeNode = m_tree.SelectedNode
            If node Is Nothing Then Exit Sub
            Dim wasExpanded As Boolean = node.IsExpanded
            FillNode(node)
            If wasExpanded Then node.Expand()
            RaiseEvent SelectionChanged(CurrentFolder())
        End Sub
    End Class

End Namespace

Namespace LMWebCreatorKernelRes10.KernManage

    ''' <summary>The palette undo state shared by the program.</summary>
    Public Class CLMWKMUndoPalette
        ''' <summary>True while a palette undo runs, so palette updates are not recorded again.</summary>
        Public Shared m_undopalette_ignore_palette_update As Boolean
    End Class

End Namespace

Namespace KernManage

    ''' <summary>Hands out the manager of an element of the page, chosen by the element's type.</summary>
    Public Class CKernelManage

        ''' <summary>The manager of the element named name, or Nothing when there is no such element.</summary>
        Public Function GetManageObjectFromName(ByVal kernel As CLMKernel, ByVal name As String) As KernelManageObject.CLMManageObject
            If kernel Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing
            Dim obj As CLMObject = Nothing
            kernel.GetObjectFromName(name, obj)
            If obj Is Nothing Then Return Nothing
            Dim code As String = If(obj.dllname, "").ToUpperInvariant()
            If code.EndsWith(".DLL") Then code = code.Substring(0, code.Length - 4)
            If code.StartsWith("LMIMG") Then Return New LMImg.OBJImg(kernel, obj)
            Select Case code
                Case "LMPANEL" : Return New LMPanel.OBJPanel(kernel, obj)
                Case "LMTABCTL" : Return New LMTabCtl.OBJTabCtl(kernel, obj)
                Case "LMACCORDION" : Return New LMAccordion.OBJAccordion(kernel, obj)
            End Select
            Return New KernelManageObject.CLMManageObject(kernel, obj)
        End Function
    End Class

End Namespace

Namespace KernelManageObject

    ''' <summary>The manager of one element: it holds the element (m_objectwrp) and its kernel.</summary>
    Public Class CLMManageObject
        Public m_kernel As CLMKernel
        Public m_objectwrp As CLMObject

        ''' <summary>The property tabs the managers have put up for the selected element.</summary>
        Protected Shared m_tabElems As New List(Of Object)

        Public Sub New(ByVal kernel As CLMKernel, ByVal obj As CLMObject)
            m_kernel = kernel
            m_objectwrp = obj
        End Sub

        Public Shared Sub ClearTabElems()
            m_tabElems.Clear()
        End Sub

        ''' <summary>The ribbon tab of this kind of element; elements here have none (Nothing).</summary>
        Public Overridable Function getRibbonElementTab() As Object
            Return Nothing
        End Function
    End Class

    ''' <summary>A container made of tabs (tab control, accordion): each tab is a child panel.</summary>
    Public Class CLMTabsManageObject
        Inherits CLMManageObject

        Public Sub New(ByVal kernel As CLMKernel, ByVal obj As CLMObject)
            MyBase.New(kernel, obj)
        End Sub

        ''' <summary>Adds a panel as a new tab of the element, filling the element.</summary>
        Public Sub AddNewTab()
            Dim name As String = m_kernel.AddObjectNoDlgDim0("LMPANEL")
            If String.IsNullOrEmpty(name) Then Exit Sub
            m_objectwrp.AddChild(name)
            Dim panel As CLMObject = Nothing
            m_kernel.GetObjectFromName(name, panel)
            If panel Is Nothing Then Exit Sub
            panel.x = 0
            panel.y = 0
            panel.w = m_objectwrp.w
            panel.h = m_objectwrp.h
            m_kernel.ReflectSizeChange(name)
        End Sub
    End Class

End Namespace

Namespace LMImg

    ''' <summary>The manager of an image element.</summary>
    Public Class OBJImg
        Inherits KernelManageObject.CLMManageObject

        Public Sub New(ByVal kernel As CLMKernel, ByVal obj As CLMObject)
            MyBase.New(kernel, obj)
        End Sub

        ''' <summary>The picture file the element shows (the element's Filename, read late-bound).</summary>
        Public ReadOnly Property Filename As String
            Get
                Dim o As Object = m_objectwrp
                Return CStr(o.Filename)
            End Get
        End Property
    End Class

End Namespace

Namespace LMPanel

    ''' <summary>The manager of a panel element.</summary>
    Public Class OBJPanel
        Inherits KernelManageObject.CLMManageObject

        Public Sub New(ByVal kernel As CLMKernel, ByVal obj As CLMObject)
            MyBase.New(kernel, obj)
        End Sub
    End Class

End Namespace

Namespace LMTabCtl

    ''' <summary>The manager of a tab control element.</summary>
    Public Class OBJTabCtl
        Inherits KernelManageObject.CLMTabsManageObject

        Public Sub New(ByVal kernel As CLMKernel, ByVal obj As CLMObject)
            MyBase.New(kernel, obj)
        End Sub
    End Class

End Namespace

Namespace LMAccordion

    ''' <summary>The manager of an accordion element.</summary>
    Public Class OBJAccordion
        Inherits KernelManageObject.CLMTabsManageObject

        Public Sub New(ByVal kernel As CLMKernel, ByVal obj As CLMObject)
            MyBase.New(kernel, obj)
        End Sub
    End Class

End Namespace

Namespace LMSimpleMenu

    ''' <summary>The menus built for the pages, kept to be reused until the page set changes.</summary>
    Public Class MenuInstanceManager
        Private Shared m_cache As New Dictionary(Of String, Object)

        Public Shared Sub ClearCache()
            m_cache.Clear()
        End Sub
    End Class

End Namespace

Namespace LMObjectsFactory

    ''' <summary>
    ''' Converts the JSON pages of a project into .pag pages. The page engine here writes its pages
    ''' as .pag files only, so a project holds no JSON page and there is nothing to convert.
    ''' </summary>
    Public Class JsonToPagConverter
        Private m_project As String

        Public Sub New(ByVal projectFilename As String)
            m_project = projectFilename
        End Sub

        Public Sub convertJsonToPag()
        End Sub
    End Class

End Namespace

''' <summary>Shared constants of the program's libraries.</summary>
Public NotInheritable Class CLMWebCreatorRes10
    ''' <summary>Where the page sits in the window (the project's projectAlignment).</summary>
    Public Enum Windows81
        Win81TopLeft = 0
        Win81Top = 1
        Win81TopRight = 2
        Win81Right = 3
        Win81Middle = 4
        Win81Left = 5
        Win81BottomRight = 6
        Win81BottomLeft = 7
        Win81BottomCenter = 8
    End Enum
End Class

''' <summary>Licence levels asked of CLMLicence.IsValid.</summary>
Public Enum e_licence
    gStarter = 0
End Enum
