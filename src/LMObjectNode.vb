' Draws and hit-tests one kernel object as a custom-painted tree row. Each node keeps an index
' into parallel arrays owned by its UCObjectTree (names, bitmap handles, lock, edit-visibility and
' group flags) and finds the live kernel object by its Text. The layout helpers return
' row-relative rectangles, so the owner can hit-test clicks with the same geometry that PaintNode
' draws. PaintNode gets the thumbnail through bmp, which caches a CBmp and may refill the tree's
' bitmap array from the kernel. The IsVisible and IsLocked setters send each change to the kernel
' inside an undo mark and copy it into the tree arrays.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Public Class LMObjectNode
    Inherits TreeNode
    ''' <summary>
    ''' Used for object lookups by name, for selection queries and for fonts. Of the members here,
    ''' only GetWidth checks it for Nothing.
    ''' </summary>
    Dim m_kernel As LMHypKernelWrp10.CLMKernel
    Dim m_tree As UCObjectTree
    ''' <summary>
    ''' Slot in the tree's parallel arrays. The private accessors and GetWidth treat -1 as a node
    ''' with no slot.
    ''' </summary>
    Dim m_idx As Integer
    Dim m_expanded As Boolean = True
    ''' <summary>
    ''' Nothing means the info has not been loaded yet. An empty string read from the object is
    ''' cached, so only a missing object causes a later retry.
    ''' </summary>
    Dim m_XtraInfo As String = Nothing
    Dim m_img As Image = Nothing
    Public lastUpValue As Integer = -1
    Public lastDownValue As Integer = -1
    Public lastHoverValue As Boolean = False
    ''' <summary>
    ''' Cached thumbnail built by the bmp getter. Assigning bmp resets it to Nothing, so the next
    ''' read rebuilds it from the tree's handle array.
    ''' </summary>
    Dim m_bmp As LMUtilRes10.CBmp = Nothing

    Public Declare Function GetHandleInformation Lib "kernel32" (ByVal hObject As Integer,
            ByVal lpdwFlags As Integer) As Integer

    Public ReadOnly Property GetIndex As Integer
        Get
            Return m_idx
        End Get
    End Property

    Private ReadOnly Property m_hbitmap As Integer
        Get
            ' Return Nothing in an Integer property yields 0.
            If m_idx = -1 Then Return Nothing
            Return m_tree.m_hbitmaps(m_idx)
        End Get
    End Property

    Private ReadOnly Property m_locked As Integer
        Get
            If m_idx = -1 Then Return Nothing
            Return m_tree.m_checkslock(m_idx)
        End Get
    End Property

    Private ReadOnly Property m_editvis As Integer
        Get
            ' Unlike the two accessors above, a node with no slot reports 1 here, not 0.
            If m_idx = -1 Then Return 1
            Return m_tree.m_checksedit(m_idx)
        End Get
    End Property

    ''' <summary>
    ''' Text is set once from the tree's name array and later serves as the key for every kernel
    ''' lookup. Without a tree, Text becomes "BIDON" and m_tree stays Nothing, so members that read
    ''' m_tree need a real tree.
    ''' </summary>
    Public Sub New(ByRef k As LMHypKernelWrp10.CLMKernel, tree As UCObjectTree, id As Integer)
        MyBase.New()
        m_kernel = k
        m_tree = tree
        m_idx = id
        m_expanded = True
        If tree Is Nothing Then
            Me.Text = "BIDON"
        Else
            Me.Text = tree.m_names(id)
        End If
    End Sub

    Public Property IsExpanded() As Boolean
        Get
            Return m_expanded
        End Get
        Set(value As Boolean)
            m_expanded = value
        End Set
    End Property

    ''' <summary>
    ''' Horizontal indent per level. For example, GetLevel 2 gives 50 px outside group mode and 20
    ''' px in it.
    ''' </summary>
    Private Function GetIndentation(groupMode As Boolean) As Integer
        If groupMode Then
            Return 10
        End If
        Return 25
    End Function

    ''' <summary>
    ''' The up arrow sits 60 px from the tree's right edge. With its 22 px width, it spans Width-60
    ''' to Width-38.
    ''' </summary>
    Private Function GetUpIndent() As Integer
        Return m_tree.Width - 60
    End Function

    ''' <summary>
    ''' The down arrow spans Width-32 to Width-10, 6 px to the right of the up arrow.
    ''' </summary>
    Private Function GetDownIndent() As Integer
        Return m_tree.Width - 32
    End Function

    Private Function GetOeilIndent(groupMode As Boolean) As Integer
        If groupMode Then
            Return 12
        End If
        Return 22
    End Function

    Private Function GetCadenasIndent(groupMode As Boolean) As Integer
        If groupMode Then
            Return 30
        End If
        Return 40
    End Function

    ''' <summary>
    ''' Ignores groupMode. Group rows are 19 px high; other rows are 36 px, which leaves room for
    ''' the 32 px thumbnail drawn 1 px below the top.
    ''' </summary>
    Public Function GetHeight(groupMode As Boolean) As Integer
        If m_tree.m_isgroup(m_idx) Then
            Return 19
        End If
        Return 36
    End Function

    ''' <summary>
    ''' Repeats PaintNode's horizontal layout to report how far the row's content reaches, so both
    ''' must change together. Example: GetLevel 1, not group mode, parent not the root node gives
    ''' thumbX = 25+80 = 105 (80 when isjQueryMobileVersion), then a text start of 105+5+32+4 = 146,
    ''' plus the wider of the name and the info text. Unlike PaintNode, this always adds the 32 px
    ''' thumbnail width.
    ''' </summary>
    Public Function GetWidth(groupMode As Boolean) As Integer
        ' Returning Nothing from an Integer function yields 0.
        If m_idx = -1 Then Return Nothing
        If m_kernel Is Nothing Then Return Nothing
        Dim xtraInfoFont As Font
        Dim textFont As Font
        Dim graph As Graphics
        Dim textWidth As Integer
        Dim textIndent As Integer
        Dim vectorSize As SizeF
        Dim thumbX As Integer
        Dim width As Integer
        textFont = New Font(m_kernel.GetEditFont, 9.0F)
        xtraInfoFont = New Font(m_kernel.GetEditFont(), 8.0F, FontStyle.Italic)
        graph = Graphics.FromHwnd(m_tree.Handle)
        width = 32
        textIndent = (Me.GetLevel * GetIndentation(groupMode))
        ' Non-group children of the root node start at the level indent, with no extra offset for
        ' the expand glyph and icons.
        If Parent Is GetRootNode() And (m_tree.m_isgroup(m_idx) = 0) Then
            thumbX = textIndent
        Else
            If groupMode Then
                thumbX = textIndent + 55
            Else
                thumbX = textIndent + 80
            End If
            If m_kernel.isjQueryMobileVersion Then thumbX -= 25
        End If
        textIndent = thumbX + 5
        textIndent += width + 4
        vectorSize = graph.MeasureString(Me.Text, textFont)
        textWidth = CInt(vectorSize.Width)
        ' Reading XtraInfo can query the kernel and cache the result.
        If XtraInfo <> "" Then
            vectorSize = graph.MeasureString(XtraInfo, xtraInfoFont)
            If CInt(vectorSize.Width) > textWidth Then
                textWidth = CInt(vectorSize.Width)
            End If
        End If
        textWidth += textIndent
        graph.Dispose()
        textFont.Dispose()
        xtraInfoFont.Dispose()
        Return textWidth
    End Function

    ''' <summary>
    ''' TreeNode.Level is 0 for a top-level node, so this returns -1 there and 0 for its children.
    ''' All indents use this shifted value.
    ''' </summary>
    Public Function GetLevel() As Integer
        Return (Level - 1)
    End Function

    Public Function GetExpandRect(groupMode As Boolean) As Rectangle
        Dim bounds As Rectangle
        ' A 9x9 box centred on x = (GetLevel+1)*indent and on the row's middle. Double results are
        ' rounded by banker's rounding. Example: GetLevel 0, not group mode, 36 px row gives X =
        ' 25-4.5 = 20.5 → 20 and Y = 18-4.5 = 13.5 → 14. The result is row-relative, and PaintNode
        ' adds the bounds offset.
        bounds = New Rectangle(((Me.GetLevel + 1) * GetIndentation(groupMode)) - (9 / 2), (GetHeight(groupMode) / 2) - (9 / 2), 9, 9)
        Return bounds
    End Function

    Public Function GetOeilRect(groupMode As Boolean) As Rectangle
        Dim bounds As Rectangle
        ' Example: GetLevel 0, not group mode, 36 px row gives X = 25+22 = 47 and Y = 18-7.5 =
        ' 10.5 → 10.
        bounds = New Rectangle(((Me.GetLevel + 1) * GetIndentation(groupMode)) + GetOeilIndent(groupMode), (GetHeight(groupMode) / 2) - (15 / 2), 15, 15)
        Return bounds
    End Function

    Public Function GetCadenasRect(groupMode As Boolean) As Rectangle
        Dim bounds As Rectangle
        ' Placed 18 px right of the GetOeilRect box: X = 65 in the same example, which leaves a 3
        ' px gap after the 15 px box.
        bounds = New Rectangle(((Me.GetLevel + 1) * GetIndentation(groupMode)) + GetCadenasIndent(groupMode), (GetHeight(groupMode) / 2) - (15 / 2), 15, 15)
        Return bounds
    End Function

    Public Function GetUpRect(groupMode As Boolean) As Rectangle
        Dim bounds As Rectangle
        ' X depends only on the tree width, not on level. Y centres the 22 px box: 18-11 = 7 in a
        ' 36 px row.
        bounds = New Rectangle(Me.GetUpIndent(), (GetHeight(groupMode) / 2) - (22 / 2), 22, 22)
        Return bounds
    End Function

    Public Function GetDownRect(groupMode As Boolean) As Rectangle
        Dim bounds As Rectangle
        bounds = New Rectangle(Me.GetDownIndent(), (GetHeight(groupMode) / 2) - (22 / 2), 22, 22)
        Return bounds
    End Function

    Public Function GetObject() As LMHypKernelWrp10.CLMObject
        Dim obj As LMHypKernelWrp10.CLMObject = Nothing
        ' obj starts as Nothing and is filled by reference. Callers treat Nothing as no object
        ' with this name.
        m_kernel.GetObjectFromName(Me.Text, obj)
        Return obj
    End Function

    Public Function IsContainerObject(name As String) As Boolean
        Dim obj As LMHypKernelWrp10.CLMObject = Nothing
        m_kernel.GetObjectFromName(name, obj)
        If obj Is Nothing Then Return False
        ' Matches only the exact string "LMCanvas.DLL"; the dllname checks elsewhere in this class
        ' use ToUpper first.
        If obj.dllname = "LMCanvas.DLL" Then Return True
        Return False
    End Function

    Public Function IsCanvasObject() As Boolean
        Return IsContainerObject(Me.Text)
    End Function

    ''' <summary>
    ''' Each read returns a copy, so the caller may dispose it, as PaintNode does.
    ''' </summary>
    Public Property bmp() As Bitmap
        Get
            If m_bmp IsNot Nothing Then
                Return m_bmp.GetCopyBitmap
            End If
            Dim hbitmap As Integer = m_tree.m_hbitmaps(m_idx)
            Dim isaobj As Boolean = False
            m_bmp = New LMUtilRes10.CBmp
            Dim btp As Bitmap
            ' Runs at most twice. The first pass uses the cached handle; if that gives no active
            ' bitmap, the object's 32x32 thumbnail is stored in the tree's array and the loop
            ' retries once. A second failure returns Nothing.
            While (True)
                Try
                    ' A nonzero handle converts to True.
                    If hbitmap Then
                        m_bmp.FromHBitmap(New IntPtr(hbitmap))
                    Else
                        m_bmp.Clear()
                    End If
                Catch
                End Try
                If m_bmp.Active Then Exit While
                If isaobj Then Return Nothing
                isaobj = True
                Dim obj As LMHypKernelWrp10.CLMObject = GetObject()
                If obj Is Nothing Then
                    ' With no kernel object, a blank 32x32 bitmap is returned and nothing is
                    ' cached.
                    Return New Bitmap(32, 32, Imaging.PixelFormat.Format24bppRgb)
                End If
                hbitmap = obj.GetThumnail(32, 32)
                If hbitmap Then
                    ' Goes through a Bitmap so that GetHbitmap creates a fresh GDI handle to store
                    ' in the tree's array. The temporary Bitmap is then disposed.
                    btp = Image.FromHbitmap(New IntPtr(hbitmap))
                    m_tree.m_hbitmaps(m_idx) = btp.GetHbitmap
                    btp.Dispose()
                Else
                    ' Stores 0, so the retry takes the Clear path.
                    m_tree.m_hbitmaps(m_idx) = hbitmap
                End If
            End While
            If m_bmp.Active Then m_bmp.SetTransparentColorEnable(Color.Magenta)
            Return m_bmp.GetCopyBitmap
        End Get
        Set(value As Bitmap)
            ' The assigned value is ignored; any assignment only drops the cache.
            m_bmp = Nothing
        End Set
    End Property

    Public Property XtraInfo() As String
        Get
            If m_XtraInfo IsNot Nothing Then Return m_XtraInfo
            Dim obj As LMHypKernelWrp10.CLMObject = Me.GetObject()
            If obj Is Nothing Then Return ""
            m_XtraInfo = obj.Info
            ' Long info is cut to 70 characters plus "...", so the text is at most 73 characters.
            ' For example, a 100-character info keeps its first 70.
            If m_XtraInfo.Length > 70 Then
                m_XtraInfo = m_XtraInfo.Substring(0, 70) & "..."
            End If
            Return m_XtraInfo
        End Get
        Set(value As String)
            m_XtraInfo = value
        End Set
    End Property

    Public ReadOnly Property IsMaster As Boolean
        Get
            Dim listN() As String
            ' The first name in the kernel's selection list is treated as the master of a multiple
            ' selection.
            m_kernel.GetListNameSelect(listN)
            If listN Is Nothing Then Return False
            If listN(0) = m_tree.m_names(m_idx) Then Return True
            Return False
        End Get
    End Property

    Public Property IsVisible() As Boolean
        Get
            ' A nonzero stored flag reads as True.
            Return (m_tree.m_checksedit(m_idx))
        End Get
        Set(value As Boolean)
            m_kernel.UndoPropertyMarkBegin(False)
            ' CInt(True) is -1 in Visual Basic, so the kernel and the array receive -1 or 0.
            m_kernel.SetEditVisibleStateToObject(Me.Text, CInt(value))
            m_tree.m_checksedit(m_idx) = CInt(value)
            m_kernel.UndoPropertyMarkEnd(False)
        End Set
    End Property

    Public Property IsLocked() As Boolean
        Get
            Return (m_tree.m_checkslock(m_idx))
        End Get
        Set(value As Boolean)
            m_kernel.UndoPropertyMarkBegin(False)
            ' Clears the kernel selection before changing the lock state, inside the same undo
            ' mark.
            m_kernel.UnSelectAll()
            m_kernel.SetLockStateToObject(Me.Text, CInt(value))
            m_tree.m_checkslock(m_idx) = CInt(value)
            m_kernel.UndoPropertyMarkEnd(False)
        End Set
    End Property

    Public Function MatchesPattern(pattern As String) As Boolean
        ' An empty pattern never matches, rather than matching every row. Otherwise the test is a
        ' case-insensitive substring search.
        If pattern = "" Then Return False
        Return (Me.Text.ToUpper.Contains(pattern.ToUpper))
    End Function

    Private Function GetRootNode() As LMObjectNode
        Return m_tree.m_rootNode
    End Function

    Public Function MouseIsOverUp() As Boolean
        ' Guards run in this order: movement allowed, node is the selection master, object exists,
        ' and not a page, header or footer object.
        If Not Me.AllowUp Then Return False
        If Not IsMaster Then Return False ' multiselect :no up down
        Dim obj As LMHypKernelWrp10.CLMObject
        obj = Me.GetObject
        If obj Is Nothing Then Return False
        If obj.dllname.ToUpper = "LMPAGE.DLL" Then Return False
        If obj.dllname.ToUpper = "LMHEADER.DLL" Then Return False
        If obj.dllname.ToUpper = "LMFOOTER.DLL" Then Return False
        Dim n As Rectangle = Me.GetUpRect(m_tree.m_groupmode)
        Dim pos1 As Object = m_tree.PointToClient(Control.MousePosition)
        ' The mouse Y is mapped to a row-relative value as node top plus row height minus mouse Y,
        ' then tested against the same rectangle PaintNode draws.
        Dim pos2 As Point = New Point(pos1.X, m_tree.GetNodeY(Me) + GetHeight(m_tree.m_groupmode) - pos1.Y)
        Dim l As Rectangle = Me.GetUpRect(m_tree.m_groupmode)
        Return (l.Contains(pos2))
    End Function

    Public Function MouseIsOverDown() As Boolean
        ' Same guard chain and coordinate mapping as MouseIsOverUp, tested against the down
        ' rectangle.
        If Not Me.AllowDown Then Return False
        If Not IsMaster Then Return False ' multiselect :no up down
        Dim obj As LMHypKernelWrp10.CLMObject
        obj = Me.GetObject
        If obj Is Nothing Then Return False
        If obj.dllname.ToUpper = "LMPAGE.DLL" Then Return False
        If obj.dllname.ToUpper = "LMHEADER.DLL" Then Return False
        If obj.dllname.ToUpper = "LMFOOTER.DLL" Then Return False
        Dim n As Rectangle = Me.GetDownRect(m_tree.m_groupmode)
        Dim pos1 As Object = m_tree.PointToClient(Control.MousePosition)
        Dim pos2 As Point = New Point(pos1.X, m_tree.GetNodeY(Me) + GetHeight(m_tree.m_groupmode) - pos1.Y)
        Dim l As Rectangle = Me.GetDownRect(m_tree.m_groupmode)
        Return (l.Contains(pos2))
    End Function

    ''' <summary>
    ''' Finds this object's position in its parent's child-name list. Moving up is allowed at
    ''' position 0 or when the previous sibling is not a header. Example: children [Header, A, B]
    ''' give False for A and True for B.
    ''' </summary>
    Public Function AllowUp() As Boolean
        Dim bf As LMHypKernelWrp10.CLMObject = Me.GetObject()
        If bf Is Nothing Then Return False
        If bf.dllname.ToUpper() = "LMHEADER.DLL" Or bf.dllname.ToUpper() = "LMFOOTER.DLL" Or bf.dllname.ToUpper() = "LMPAGE.DLL" Then Return False
        Dim pa As LMHypKernelWrp10.CLMObject = bf.GetParentObject()
        Dim tabName() As String
        pa.GetChildsName(tabName)
        Dim i As Integer = -1
        Dim bfound As Boolean = False
        For Each name As String In tabName
            i += 1
            If name = bf.objectname Then
                bfound = True
                Exit For
            End If
        Next name
        If Not bfound Then
            Return False
        End If
        ' The first child can always move up.
        If i - 1 < 0 Then Return True
        Dim bd As LMHypKernelWrp10.CLMObject
        m_kernel.GetObjectFromName(tabName(i - 1), bd)
        If bd Is Nothing Then Return False
        If bd.dllname.ToUpper = "LMHEADER.DLL" Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Moving down is allowed for the last child or when the next sibling is not a footer. Example:
    ''' [A, B, Footer] give True for A and False for B.
    ''' </summary>
    Public Function AllowDown() As Boolean
        Dim bd As LMHypKernelWrp10.CLMObject
        Dim bf As LMHypKernelWrp10.CLMObject = Me.GetObject()
        If bf Is Nothing Then Return False
        If bf.dllname.ToUpper() = "LMHEADER.DLL" Or bf.dllname.ToUpper() = "LMFOOTER.DLL" Or bf.dllname.ToUpper() = "LMPAGE.DLL" Then Return False
        Dim pa As LMHypKernelWrp10.CLMObject = bf.GetParentObject()
        Dim tabName() As String
        pa.GetChildsName(tabName)
        Dim i As Integer = -1
        Dim bfound As Boolean = False
        For Each name As String In tabName
            i += 1
            If name = bf.objectname Then
                bfound = True
                Exit For
            End If
        Next name
        If Not bfound Then Return False
        If i + 1 < tabName.Count Then
            m_kernel.GetObjectFromName(tabName(i + 1), bd)
            If bd Is Nothing Then Return False
            If bd.dllname.ToUpper = "LMFOOTER.DLL" Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Paints the row background, the thumbnail, the name and info text, connector lines, the
    ''' expand glyph, and then either the visibility and lock icons or the up and down arrows. The
    ''' two icon sets are chosen by isjQueryMobileVersion.
    ''' </summary>
    Public Sub PaintNode(graf As Graphics, bounds As Rectangle, pair As Boolean, groupMode As Boolean, matching As Boolean, istarget As Boolean)
        Const HSPACER As Integer = 0
        Dim selectionG() As String = Nothing
        Dim selectionP As String = ""
        Dim selected As Boolean = False
        Dim reversed As Boolean = False
        Dim textFont, xtraInfoFont As Font
        Dim textBrush As SolidBrush
        Dim textIndent As Integer
        Dim levelIndent As Integer
        Dim textColor As Color
        Dim width As Integer = 32
        Dim vectorSize As SizeF
        Dim n As String
        Dim selectedName As String
        Dim indentSize As Integer
        Dim thumbX As Integer
        Dim thumbY As Integer
        Dim thumbBounds As Rectangle
        Dim bitmap As Bitmap
        selectionP = ""
        selected = False
        indentSize = GetIndentation(groupMode)

        ' selected is True when this node's Text appears anywhere in the kernel selection.
        ' selectionP holds the first selected name.
        m_kernel.GetListNameSelect(selectionG)
        If selectionG IsNot Nothing Then
            selectionP = selectionG(0)
            For Each selectedName In selectionG
                If selectedName = Text Then
                    selected = True
                    Exit For
                End If
            Next selectedName
        End If

        levelIndent = (Me.GetLevel * indentSize)
        ' Same thumbX rule as GetWidth. Keep the two in step.
        If Parent Is GetRootNode() And (m_tree.m_isgroup(m_idx) = 0) Then
            thumbX = levelIndent
        Else
            If groupMode Then
                thumbX = levelIndent + 55
            Else
                thumbX = levelIndent + 80
            End If
            If m_kernel.isjQueryMobileVersion Then thumbX -= 25
        End If

        If selected Then
            ' The darker fill marks the first-listed node only when more than one object is
            ' selected. A single selected node gets the lighter fill.
            If m_tree.m_names(m_idx) = selectionP AndAlso selectionG.Count > 1 Then
                Using fillBrush As New SolidBrush(Color.FromArgb(25, 139, 252))
                    graf.FillRectangle(fillBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                End Using
                If m_kernel.GetNSelect > 0 Then
                    graf.DrawRectangle(Pens.Black, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
                End If
            Else
                'bleu clair
                Using fillBrush As New SolidBrush(Color.FromArgb(76, 164, 252))
                    graf.FillRectangle(fillBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                End Using
            End If
            textColor = SystemColors.HighlightText
        Else
            If m_tree.m_isgroup(m_idx) Then
                Using fillBrush As New SolidBrush(Color.FromArgb(255, 255, 225))
                    graf.FillRectangle(fillBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                End Using
                Using linePen As New Pen(Color.FromArgb(128, 128, 112))
                    graf.DrawLine(linePen, bounds.X, bounds.Y, bounds.X + bounds.Width, bounds.Y)
                    graf.DrawLine(linePen, bounds.X, bounds.Y + bounds.Height - 1, bounds.X + bounds.Width, bounds.Y + bounds.Height - 1)
                End Using
            Else
                If pair Then
                    'blanc
                    graf.FillRectangle(Brushes.White, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                Else
                    'teinte
                    Using fillBrush As New SolidBrush(Color.FromArgb(239, 246, 253))
                        graf.FillRectangle(fillBrush, bounds.X, bounds.Y, bounds.Width, bounds.Height)
                    End Using
                End If
            End If
            textColor = SystemColors.WindowText
        End If

        ' A drop target overrides every other background with red.
        If istarget Then
            graf.FillRectangle(Brushes.Red, bounds.X, bounds.Y, bounds.Width, bounds.Height)
            textColor = SystemColors.HighlightText
        End If

        ' Example: bounds.X 0 and thumbX 105 put the thumbnail at x 110 and the text at 146, the
        ' same start GetWidth uses.
        textIndent = bounds.X + thumbX + 5
        If Not m_tree.m_isgroup(m_idx) Then
            thumbY = bounds.Y + 1
            thumbBounds = New Rectangle(textIndent, thumbY, width, width)
            bitmap = Me.bmp
            If bitmap IsNot Nothing Then graf.DrawImage(bitmap, thumbBounds, 0, 0, bitmap.Width, bitmap.Height, GraphicsUnit.Pixel)
            If bitmap IsNot Nothing Then bitmap.Dispose()
        Else
            ' Group rows have no thumbnail, so the text starts 4 px after thumbX+5.
            width = 0
        End If
        textIndent += width + 4

        thumbY = bounds.Y + 1
        textFont = New Font(m_kernel.GetEditFont, 9.0F)
        xtraInfoFont = New Font(m_kernel.GetEditFont, 8.0F, FontStyle.Italic)
        textBrush = New SolidBrush(textColor)

        vectorSize = graf.MeasureString(Me.Text, textFont)
        ' With info text, the name is drawn at the row top plus 2 and the info at plus 18. Without
        ' it, a normal row centres the name at plus 10, and a group row uses a bold name at plus
        ' 1.
        If XtraInfo <> "" Then
            thumbY = bounds.Y + 2
            n = Me.Text
            If matching Then
                ' The red match highlight is sized from the name measured in the regular 9 pt
                ' font.
                graf.FillRectangle(Brushes.Red, New Rectangle(textIndent - 3, thumbY + 1, vectorSize.Width + 6, vectorSize.Height + 1))
                graf.DrawString(n, textFont, Brushes.White, textIndent, thumbY)
            Else
                graf.DrawString(n, textFont, textBrush, textIndent, thumbY)
            End If
            thumbY = bounds.Y + 18
            n = XtraInfo
            graf.DrawString(n, xtraInfoFont, textBrush, textIndent, thumbY)
        Else
            If m_tree.m_isgroup(m_idx) Then
                thumbY = bounds.Y + 1
                textFont.Dispose()
                textFont = New Font(m_kernel.GetEditFont, 9.0F, FontStyle.Bold)
            Else
                thumbY = bounds.Y + 10
            End If
            n = Me.Text
            If matching Then
                graf.FillRectangle(Brushes.Red, New Rectangle(textIndent - 3, thumbY + 1, vectorSize.Width + 6, vectorSize.Height + 1))
                graf.DrawString(n, textFont, Brushes.White, textIndent, thumbY)
            Else
                graf.DrawString(n, textFont, textBrush, textIndent, thumbY)
            End If
        End If
        textFont.Dispose()
        xtraInfoFont.Dispose()
        textBrush.Dispose()

        ' Connector lines are drawn only outside group mode: a horizontal stub to the thumbnail,
        ' and a vertical line through the row that stops at the middle for a parent's last child.
        If Not groupMode Then
            Dim pen As Object = New Pen(Color.FromArgb(193, 193, 193), 1)
            Dim lineY As Integer = bounds.Y + Int(bounds.Height / 2)
            If Not Parent Is GetRootNode() Then
                graf.DrawLine(pen, bounds.X + levelIndent - HSPACER, lineY, bounds.X + thumbX + 5, lineY)
            End If
            If Not Parent Is GetRootNode() And Not m_tree.m_isgroup(m_idx) Then
                If Not IsNothing(Parent) And Parent.LastNode Is Me Then
                    graf.DrawLine(pen, bounds.X + levelIndent - HSPACER, bounds.Y, bounds.X + levelIndent - HSPACER, lineY)
                Else
                    graf.DrawLine(pen, bounds.X + levelIndent - HSPACER, bounds.Y, bounds.X + levelIndent - HSPACER, bounds.Y + bounds.Height)
                End If
            End If
            ' An expanded node with children continues a line from its middle down to the row
            ' bottom, toward its first child.
            If Not (Nodes.Count = 0) And IsExpanded And Not Parent Is GetRootNode() Then
                graf.DrawLine(pen, bounds.X + levelIndent + indentSize, lineY, bounds.X + levelIndent + indentSize, bounds.Bottom)
            End If
            ' Climbs the ancestors up to the top-level node. For each ancestor that is not its
            ' parent's last child, a vertical column continues through this row.
            Dim currentNode As LMObjectNode = Me.Parent
            While Not (currentNode Is Nothing)
                If currentNode.Parent Is Nothing Then Exit While
                Dim columnX As Integer = bounds.X + currentNode.GetLevel * indentSize - HSPACER
                If Not currentNode.Parent.LastNode Is currentNode Then
                    graf.DrawLine(pen, columnX, bounds.Y, columnX, bounds.Y + bounds.Height)
                End If
                currentNode = currentNode.Parent
            End While
            pen.Dispose()
        End If

        Dim wrapper As Integer = m_tree.m_isgroup(m_idx)
        Dim notFirstNode As Integer = If((GetRootNode.Nodes.Count > 0) AndAlso Not (Me Is GetRootNode.Nodes(0)), 1, 0)
        ' Or on these Integer flags lets the glyph appear on group rows and on any node except the
        ' root node's first child, but only when it has children. Canvas objects never get the
        ' glyph.
        If (wrapper Or notFirstNode) AndAlso Nodes.Count > 0 Then
            Dim objtest As Object = IsCanvasObject()
            If (objtest = False) Then
                textIndent = bounds.X + GetExpandRect(groupMode).X
                thumbY = bounds.Y + GetExpandRect(groupMode).Y
                If IsExpanded Then
                    graf.DrawImage(m_tree.ImageListPlusMoins.Images(0), New Point(textIndent, thumbY))
                Else
                    graf.DrawImage(m_tree.ImageListPlusMoins.Images(1), New Point(textIndent, thumbY))
                End If
            End If
        End If


        If Not m_kernel.isjQueryMobileVersion Then
            Dim notFirst As Integer = If((Me Is GetRootNode.Nodes(0)), 0, 1)
            Dim isGroup As Integer = m_tree.m_isgroup(m_idx)
            ' notFirst is negated to -1, so any nonzero value (a group row or a node other than
            ' the root node's first child) gets the icons.
            If (isGroup Or (-notFirst)) <> 0 Then
                textIndent = bounds.X + GetOeilRect(groupMode).X
                thumbY = bounds.Y + GetOeilRect(groupMode).Y
                Dim objtest As Object = IsCanvasObject()
                ' A canvas object shows Images(4) only while IsVisible, and it gets no lock icon.
                If (objtest = True) Then 'CanvasObject
                    If IsVisible Then
                        graf.DrawImage(m_tree.ImageListOeilCadenas.Images(4), New Point(textIndent, thumbY))
                    End If
                Else
                    If IsVisible Then
                        graf.DrawImage(m_tree.ImageListOeilCadenas.Images(0), New Point(textIndent, thumbY))
                    Else
                        graf.DrawImage(m_tree.ImageListOeilCadenas.Images(1), New Point(textIndent, thumbY))
                    End If
                End If

                If (objtest = False) Then
                    textIndent = bounds.X + GetCadenasRect(groupMode).X
                    thumbY = bounds.Y + GetCadenasRect(groupMode).Y
                    If IsLocked Then
                        graf.DrawImage(m_tree.ImageListOeilCadenas.Images(3), New Point(textIndent, thumbY))
                    Else
                        graf.DrawImage(m_tree.ImageListOeilCadenas.Images(2), New Point(textIndent, thumbY))
                    End If
                End If
            End If
        Else
            Dim obj As LMHypKernelWrp10.CLMObject = Me.GetObject
            ' Without a kernel object, the arrows are skipped.
            If obj Is Nothing Then Exit Sub
            If IsMaster And Not obj.dllname = "LMPAGE.DLL" Then ' multiselect = no up down
                Dim rectC As Rectangle = GetUpRect(groupMode)
                Dim rectD As Rectangle = GetDownRect(groupMode)
                Dim pos1 As Object = m_tree.PointToClient(Control.MousePosition)
                Dim pos2 As Point = New Point(pos1.X, m_tree.GetNodeY(Me) + GetHeight(m_tree.m_groupmode) - pos1.Y)
                If Me.AllowUp Then
                    Dim upRect As Rectangle = Me.GetUpRect(m_tree.m_groupmode)
                    If upRect.Contains(pos2) Then
                        graf.DrawImage(m_tree.ImageList1.Images(1), rectC.X, bounds.Y + rectC.Y)
                    Else
                        graf.DrawImage(m_tree.ImageList1.Images(0), rectC.X, bounds.Y + rectC.Y)
                    End If
                End If
                If Me.AllowDown Then
                    Dim downRect As Rectangle = Me.GetDownRect(m_tree.m_groupmode)
                    If downRect.Contains(pos2) Then
                        graf.DrawImage(m_tree.ImageList1.Images(3), rectD.X, bounds.Y + rectD.Y)
                    Else
                        graf.DrawImage(m_tree.ImageList1.Images(2), rectD.X, bounds.Y + rectD.Y)
                    End If
                End If
            End If
        End If
    End Sub

End Class
