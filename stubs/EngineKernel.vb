' Stand-in for LMHypKernelWrp10 (the maker's native page engine: kernel, elements, branches),
' which can't be had here. This plain version keeps the page and its elements in memory, draws
' them as rectangles into the control it is given (see EngineDrawing.vb), and reads and writes
' the page as a plain UTF-8 text .pag file.
Imports System.IO
Imports System.Text

Namespace LMHypKernelWrp10

    Public Enum LMAlign
        lmAlignCenterVert = 1
        lmAlignCenterHorz = 2
    End Enum

    Public Enum LMMakeSameSize
        lmMakeSameWidth = 3
        lmMakeSameHeight = 4
        lmMakeSameSize = 5
    End Enum

    ''' <summary>A link of an element.</summary>
    Public Class CLMBranch
        Public LinkTo As String = ""
    End Class

    ''' <summary>An element of the page (the page itself is a CLMPage).</summary>
    Public Class CLMObject
        Friend m_kernel As CLMKernel
        Friend m_parent As String = ""
        Friend m_text As String = ""
        Friend m_link As String = ""
        Friend m_textState As New Dictionary(Of Integer, String)

        Public objectname As String = ""
        Public dllname As String = ""
        Public Filename As String = ""
        Public x As Integer
        Public y As Integer
        Public w As Integer
        Public h As Integer
        Public floating As Integer
        Public autoheight As Boolean
        Public min_height As Integer
        Public groupName As String = ""
        Public IsGroupOpen As Boolean = True
        Public margin As Integer
        Public margin_left As Integer
        Public margin_right As Integer
        Public margin_top As Integer
        Public margin_bottom As Integer
        Public padding_left As Integer
        Public padding_right As Integer
        Public padding_top As Integer
        Public padding_bottom As Integer
        Public DockInParent As Integer
        Public clear As Integer
        Public IsFullWidth As Integer
        Public prev_w As Integer
        Public prev_h As Integer
        Friend m_childsAlign As Integer
        Friend m_lock As Boolean
        Friend m_visible As Boolean = True

        Public Sub New()
            ResetTextState()
        End Sub

        Friend Sub ResetTextState()
            m_textState.Clear()
            m_textState(1) = "0"
            m_textState(2) = "0"
            m_textState(3) = "0"
            m_textState(4) = "0,0,0"
            m_textState(5) = "Arial"
            m_textState(6) = "10"
            m_textState(7) = "0"
            m_textState(8) = "0"
            m_textState(9) = "0"
            m_textState(10) = "0"
        End Sub

        ''' <summary>The link as the engine gives it: a page of the project with its full path.</summary>
        Friend ReadOnly Property LinkTarget As String
            Get
                If m_kernel Is Nothing OrElse m_kernel.ScnPath = "" OrElse Not m_link.ToLower().EndsWith(".pag") OrElse Path.IsPathRooted(m_link) Then Return m_link
                Return Path.Combine(m_kernel.ScnPath, m_link)
            End Get
        End Property

        ''' <summary>Element type code, e.g. "LMTXT" for "LMTXT.DLL".</summary>
        Friend ReadOnly Property TypeCode As String
            Get
                Dim d As String = dllname
                If d.ToUpper().EndsWith(".DLL") Then d = d.Substring(0, d.Length - 4)
                Return d.ToUpper()
            End Get
        End Property

        Friend ReadOnly Property IsText As Boolean
            Get
                Return TypeCode = "LMTXT"
            End Get
        End Property

        ''' <summary>How the children are aligned: 0 none, 1 left, 2 centre, 3 right.</summary>
        Public Property IsChildsAlign As Integer
            Get
                Return m_childsAlign
            End Get
            Set(value As Integer)
                m_childsAlign = value
            End Set
        End Property

        ''' <summary>The text the element shows.</summary>
        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(value As String)
                m_text = If(value, "")
            End Set
        End Property

        Public ReadOnly Property XRelativeToPage As Integer
            Get
                Dim p As CLMObject = GetParentObject()
                If p Is Nothing OrElse TypeOf p Is LMHypPageWRP10.CLMPage Then Return x
                Return p.XRelativeToPage + x
            End Get
        End Property

        Public ReadOnly Property YRelativeToPage As Integer
            Get
                Dim p As CLMObject = GetParentObject()
                If p Is Nothing OrElse TypeOf p Is LMHypPageWRP10.CLMPage Then Return y
                Return p.YRelativeToPage + y
            End Get
        End Property

        Public ReadOnly Property IsRoot As Boolean
            Get
                Dim t As String = TypeCode
                Return t = "LMPAGE" OrElse t = "LMHEADER" OrElse t = "LMFOOTER"
            End Get
        End Property

        Public ReadOnly Property IsSelected As Boolean
            Get
                Return m_kernel IsNot Nothing AndAlso m_kernel.m_selection.Contains(objectname)
            End Get
        End Property

        Public ReadOnly Property IsLock As Boolean
            Get
                Return m_lock
            End Get
        End Property

        Public ReadOnly Property IsEditVisible As Boolean
            Get
                Return m_visible
            End Get
        End Property

        Public ReadOnly Property isGroup As Boolean
            Get
                Return TypeCode = "LMGRP"
            End Get
        End Property

        Public ReadOnly Property HeaderFooter As Integer
            Get
                Select Case TypeCode
                    Case "LMHEADER" : Return 1
                    Case "LMFOOTER" : Return 2
                End Select
                Return 0
            End Get
        End Property

        Public ReadOnly Property IsCanBeParent As Boolean
            Get
                Select Case TypeCode
                    Case "LMPAGE", "LMHEADER", "LMFOOTER", "LMPANEL", "LMBOX", "LMCANVAS", "LMACCORDION", "LMPOPUP"
                        Return True
                End Select
                Return False
            End Get
        End Property

        Public ReadOnly Property SupportLink As Boolean
            Get
                Select Case TypeCode
                    Case "LMTXT", "LMIMG", "LMBOX", "LMPANEL", "LMBUTTON"
                        Return True
                End Select
                Return TypeCode.StartsWith("LMIMG")
            End Get
        End Property

        Public ReadOnly Property SupportsRegenerate As Boolean
            Get
                Return Not isGroup
            End Get
        End Property

        ''' <summary>A short description shown under the element's name.</summary>
        Public ReadOnly Property Info As String
            Get
                If IsText Then
                    Dim t As String = m_text.Replace(vbCr, " ").Replace(vbLf, " ")
                    If t.Length > 40 Then t = t.Substring(0, 40) & "..."
                    Return t
                End If
                Return w & " x " & h
            End Get
        End Property

        Public ReadOnly Property IsTextFocused As Boolean
            Get
                Return m_kernel IsNot Nothing AndAlso m_kernel.m_editing Is Me
            End Get
        End Property

        Public ReadOnly Property NeedTextToolbar As Boolean
            Get
                Return IsText
            End Get
        End Property

        Public ReadOnly Property NeedMarginToolbar As Integer
            Get
                Return If(IsRoot OrElse isGroup, 0, 1)
            End Get
        End Property

        Public ReadOnly Property NeedPaddingToolbar As Integer
            Get
                Return If(IsCanBeParent AndAlso Not IsRoot, 1, 0)
            End Get
        End Property

        Public ReadOnly Property NeedContentAlignmentToolbar As Integer
            Get
                Return If(IsCanBeParent, 1, 0)
            End Get
        End Property

        Public ReadOnly Property NeedRelativeAlignmentToolbar As Integer
            Get
                Return If(IsRoot OrElse isGroup, 0, 1)
            End Get
        End Property

        Public ReadOnly Property IsDockInParentAllowed As Integer
            Get
                Return If(IsRoot OrElse isGroup, 0, 1)
            End Get
        End Property

        Public ReadOnly Property HasFullWidth As Integer
            Get
                Return If(IsRoot OrElse isGroup, 0, 1)
            End Get
        End Property

        Public ReadOnly Property HasAutoHeight As Integer
            Get
                Return If(IsText OrElse IsCanBeParent, 1, 0)
            End Get
        End Property

        Public ReadOnly Property IsWidthResizable As Integer
            Get
                Return If(isGroup OrElse TypeCode = "LMPAGE", 0, 1)
            End Get
        End Property

        Public ReadOnly Property IsHeightResizable As Integer
            Get
                Return If(isGroup OrElse autoheight, 0, 1)
            End Get
        End Property

        Public ReadOnly Property IsMaximize As Boolean
            Get
                Return IsFullWidth <> 0
            End Get
        End Property

        Public Function GetParentObject() As CLMObject
            If m_kernel Is Nothing OrElse m_parent = "" Then Return Nothing
            Return m_kernel.FindObject(m_parent)
        End Function

        Public Function ChildCount() As Integer
            If m_kernel Is Nothing Then Return 0
            Return m_kernel.ChildrenOf(objectname).Count
        End Function

        Public Sub GetChildsName(ByRef names As Object)
            Dim l As New List(Of String)
            If m_kernel IsNot Nothing Then
                For Each c As CLMObject In m_kernel.ChildrenOf(objectname)
                    l.Add(c.objectname)
                Next
            End If
            names = l.ToArray()
        End Sub

        ''' <summary>Makes the named element a child of this one, keeping its place on the page.</summary>
        Public Sub AddChild(ByVal name As String)
            If m_kernel Is Nothing Then Return
            m_kernel.Reparent(CStr(name), Me)
        End Sub

        Public Sub GroupAddObject(ByVal name As String)
            If m_kernel Is Nothing Then Return
            Dim o As CLMObject = m_kernel.FindObject(CStr(name))
            If o Is Nothing OrElse o Is Me Then Return
            m_kernel.PushUndo()
            o.groupName = objectname
            m_kernel.Changed()
        End Sub

        Public Sub GroupRemoveObject(ByVal name As String)
            If m_kernel Is Nothing Then Return
            Dim o As CLMObject = m_kernel.FindObject(CStr(name))
            If o Is Nothing OrElse o.groupName <> objectname Then Return
            m_kernel.PushUndo()
            o.groupName = ""
            m_kernel.Changed()
        End Sub

        Public Sub GroupGetChildsName(ByRef names As Object)
            Dim l As New List(Of String)
            If m_kernel IsNot Nothing Then
                For Each o As CLMObject In m_kernel.m_objects
                    If o.groupName = objectname Then l.Add(o.objectname)
                Next
            End If
            names = l.ToArray()
        End Sub

        Public Sub GetBranch(ByVal index As Integer, ByRef branch As CLMBranch)
            If index <> 0 OrElse m_link = "" Then
                branch = Nothing
                Return
            End If
            branch = New CLMBranch()
            branch.LinkTo = LinkTarget
        End Sub

        ''' <summary>No HBITMAP is made here (a handle in an Integer crashes libgdiplus).</summary>
        Public Function GetThumnail(ByVal width As Integer, ByVal height As Integer) As Integer
            Return 0
        End Function

        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = m_kernel
        End Sub

        ''' <summary>Recomputes the element from its settings: text elements fit their text.</summary>
        Public Overridable Sub ReGenerate()
            If autoheight AndAlso IsText AndAlso m_kernel IsNot Nothing Then
                Dim sz As Integer = 10
                Integer.TryParse(GetState(6), sz)
                Dim lines As Integer = Math.Max(1, m_text.Split(CChar(vbLf)).Length)
                h = Math.Max(min_height, lines * (sz + 8) + 8)
            End If
            If m_kernel IsNot Nothing Then m_kernel.Redraw()
        End Sub

        ''' <summary>
        ''' The element's box on the whole page (its own size, its place relative to the page), and
        ''' the other way: the dimensions boxes show the element's w and h and write them through
        ''' these, so a size comes back as it went in.
        ''' </summary>
        Public Sub CalculElementToFullSize(ByVal x0 As Integer, ByVal y0 As Integer, ByVal w0 As Integer, ByVal h0 As Integer, ByRef fx As Integer, ByRef fy As Integer, ByRef fw As Integer, ByRef fh As Integer)
            fx = XRelativeToPage
            fy = YRelativeToPage
            fw = w
            fh = h
        End Sub

        Public Sub CalculFullSizeToElement(ByVal fx As Integer, ByVal fy As Integer, ByVal fw As Integer, ByVal fh As Integer, ByRef ex As Integer, ByRef ey As Integer, ByRef ew As Integer, ByRef eh As Integer)
            ex = fx - XRelativeToPage + x
            ey = fy - YRelativeToPage + y
            ew = Math.Max(1, fw)
            eh = Math.Max(1, fh)
        End Sub

        Friend Function GetState(ByVal code As Integer) As String
            Dim s As String = Nothing
            If m_textState.TryGetValue(code, s) Then Return s
            Return ""
        End Function

        Public Sub GetTextToolbarState(ByVal code As Integer, ByRef value As String)
            value = GetState(code)
        End Sub

        ''' <summary>
        ''' Text toolbar commands: 1 bold, 2 italic, 3 underline, 4 colour "r,g,b", 5 font, 6 size,
        ''' 7 bullets, 8 numbering, 9 align "0"-"3", 10 indent ("0" left, "1" right), 12 cut,
        ''' 13 copy, 14 paste, 16 delete, 17 select all, 18 next link, 19 reset.
        ''' </summary>
        Public Sub RaiseTextToolbarEvent(ByVal code As Integer, ByVal value As Object)
            Dim s As String = If(value Is Nothing, "", CStr(value))
            Dim k As CLMKernel = m_kernel
            Dim box As TextBox = If(k IsNot Nothing AndAlso k.m_editing Is Me, k.m_editBox, Nothing)
            Select Case code
                Case 1, 2, 3, 7, 8
                    If k IsNot Nothing Then k.PushUndo()
                    m_textState(code) = If(s = "1", "1", "0")
                    If code = 7 AndAlso s = "1" Then m_textState(8) = "0"
                    If code = 8 AndAlso s = "1" Then m_textState(7) = "0"
                Case 4, 5, 6, 9
                    If s <> "" Then
                        If k IsNot Nothing Then k.PushUndo()
                        m_textState(code) = s
                    End If
                Case 10
                    If k IsNot Nothing Then k.PushUndo()
                    Dim lvl As Integer = 0
                    Integer.TryParse(GetState(10), lvl)
                    If s = "1" Then lvl += 1 Else lvl = Math.Max(0, lvl - 1)
                    m_textState(10) = lvl.ToString()
                Case 12
                    If box IsNot Nothing Then box.Cut()
                Case 13
                    If box IsNot Nothing Then box.Copy()
                Case 14
                    If box IsNot Nothing Then box.Paste()
                Case 15
                    If box IsNot Nothing Then box.Undo()
                Case 16
                    If box IsNot Nothing AndAlso box.SelectionLength > 0 Then box.SelectedText = ""
                Case 17
                    If box IsNot Nothing Then box.SelectAll()
                Case 18
                    ' Next link: the text's link, if any, is selected in the edit box.
                    If box IsNot Nothing AndAlso m_link <> "" Then
                        Dim i As Integer = box.Text.IndexOf(m_link, box.SelectionStart + box.SelectionLength, StringComparison.OrdinalIgnoreCase)
                        If i < 0 Then i = box.Text.IndexOf(m_link, StringComparison.OrdinalIgnoreCase)
                        If i >= 0 Then box.Select(i, m_link.Length)
                    End If
                Case 19
                    ' Reset: drops the text formatting.
                    If k IsNot Nothing Then k.PushUndo()
                    Dim keepFont As String = GetState(5)
                    ResetTextState()
                    m_textState(5) = keepFont
            End Select
            If k IsNot Nothing Then
                If box IsNot Nothing Then k.ApplyEditBoxStyle()
                If code <= 10 OrElse code = 19 Then k.Changed()
                k.RaiseTextToolBarMustRefresh(objectname)
            End If
        End Sub

        ' ---- serialization: one line per element ----
        Friend Overridable Function Serialize() As String
            Dim sb As New StringBuilder("ELEM")
            Dim add = Sub(key As String, v As Object) sb.Append(vbTab).Append(key).Append("=").Append(Uri.EscapeDataString(CStr(v)))
            add("name", objectname) : add("dll", dllname)
            add("x", x) : add("y", y) : add("w", w) : add("h", h)
            add("parent", m_parent) : add("group", groupName)
            add("lock", If(m_lock, 1, 0)) : add("visible", If(m_visible, 1, 0))
            add("open", If(IsGroupOpen, 1, 0))
            add("floating", floating) : add("autoheight", If(autoheight, 1, 0)) : add("minh", min_height)
            add("margin", String.Join(",", New String() {CStr(margin), CStr(margin_left), CStr(margin_right), CStr(margin_top), CStr(margin_bottom)}))
            add("padding", String.Join(",", New String() {CStr(padding_left), CStr(padding_right), CStr(padding_top), CStr(padding_bottom)}))
            add("dock", DockInParent) : add("childsalign", IsChildsAlign) : add("clear", clear)
            add("fullwidth", IsFullWidth) : add("prev", prev_w & "," & prev_h)
            add("link", m_link) : add("text", m_text) : add("file", Filename)
            Dim st As New List(Of String)
            For Each kv As KeyValuePair(Of Integer, String) In m_textState
                st.Add(kv.Key & ":" & kv.Value.Replace(";", ""))
            Next
            add("textstate", String.Join(";", st))
            Return sb.ToString()
        End Function

        Friend Shared Function Deserialize(ByVal line As String, ByVal kernel As CLMKernel) As CLMObject
            Dim d As New Dictionary(Of String, String)
            Dim parts() As String = line.Split(CChar(vbTab))
            For i As Integer = 1 To parts.Length - 1
                Dim p As Integer = parts(i).IndexOf("="c)
                If p > 0 Then d(parts(i).Substring(0, p)) = Uri.UnescapeDataString(parts(i).Substring(p + 1))
            Next
            Dim o As New CLMObject()
            o.m_kernel = kernel
            o.ApplyValues(d)
            Return o
        End Function

        Friend Sub ApplyValues(ByVal d As Dictionary(Of String, String))
            Dim gi = Function(key As String) As Integer
                         Dim v As Integer = 0
                         Dim s As String = Nothing
                         If d.TryGetValue(key, s) Then Integer.TryParse(s, v)
                         Return v
                     End Function
            Dim gs = Function(key As String) As String
                         Dim s As String = Nothing
                         If d.TryGetValue(key, s) Then Return s
                         Return ""
                     End Function
            Dim gl = Function(key As String, n As Integer) As Integer()
                         Dim r(n - 1) As Integer
                         Dim a() As String = gs(key).Split(","c)
                         For i As Integer = 0 To Math.Min(n, a.Length) - 1
                             Integer.TryParse(a(i), r(i))
                         Next
                         Return r
                     End Function
            objectname = gs("name") : dllname = gs("dll")
            x = gi("x") : y = gi("y") : w = gi("w") : h = gi("h")
            m_parent = gs("parent") : groupName = gs("group")
            m_lock = gi("lock") <> 0 : m_visible = gi("visible") <> 0 : IsGroupOpen = gi("open") <> 0
            floating = gi("floating") : autoheight = gi("autoheight") <> 0 : min_height = gi("minh")
            Dim m() As Integer = gl("margin", 5)
            margin = m(0) : margin_left = m(1) : margin_right = m(2) : margin_top = m(3) : margin_bottom = m(4)
            Dim pd() As Integer = gl("padding", 4)
            padding_left = pd(0) : padding_right = pd(1) : padding_top = pd(2) : padding_bottom = pd(3)
            DockInParent = gi("dock") : IsChildsAlign = gi("childsalign") : clear = gi("clear")
            IsFullWidth = gi("fullwidth")
            Dim pv() As Integer = gl("prev", 2)
            prev_w = pv(0) : prev_h = pv(1)
            m_link = gs("link") : m_text = gs("text") : Filename = gs("file")
            For Each item As String In gs("textstate").Split(";"c)
                Dim p As Integer = item.IndexOf(":"c)
                Dim code As Integer
                If p > 0 AndAlso Integer.TryParse(item.Substring(0, p), code) Then m_textState(code) = item.Substring(p + 1)
            Next
        End Sub
    End Class

End Namespace
