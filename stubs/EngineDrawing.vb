' Stand-in for the drawing and mouse side of LMHypKernelWrp10.CLMKernel (the maker's native page
' renderer), which can't be had here: the page is painted into the control the document is
' initialised with, each element as a rectangle with its name (text elements with their text),
' the selection marked; clicks select, drags move or resize, a double-click edits a text element.
Imports System.Drawing.Drawing2D

Namespace LMHypKernelWrp10

    Partial Public Class CLMKernel
        Friend m_control As Control
        Friend m_editing As CLMObject
        Friend m_editBox As TextBox
        Friend m_mode As Integer = 2
        Private m_dragging As Boolean
        Private m_resizing As Boolean
        Private m_dragMoved As Boolean
        Private m_dragStart As Point
        Private m_dragOrig As New Dictionary(Of CLMObject, Rectangle)
        Private m_dropRect As Rectangle = Rectangle.Empty
        Private m_drawEffect As Integer
        Private Const HANDLE As Integer = 7
        Private m_gridVisible As Boolean
        Private m_gridActive As Boolean
        Private m_gridW As Integer = 10
        Private m_gridH As Integer = 10
        Private m_gridColor As Color = Color.LightGray

        ''' <summary>Grid shown under the page and/or used to snap moved elements.</summary>
        Friend Sub SetGrid(ByVal visible As Boolean, ByVal active As Boolean, ByVal w As Integer, ByVal h As Integer, ByVal c As Color)
            m_gridVisible = visible
            m_gridActive = active
            m_gridW = Math.Max(2, w)
            m_gridH = Math.Max(2, h)
            m_gridColor = c
            Redraw()
        End Sub

        Private Function Snap(ByVal v As Integer, ByVal stepSize As Integer) As Integer
            If Not m_gridActive Then Return v
            Return CInt(Math.Round(v / stepSize)) * stepSize
        End Function

        ''' <summary>Paints the page into the control and takes its mouse and keyboard.</summary>
        Friend Sub Attach(ByVal ctl As Control)
            Detach()
            m_control = ctl
            If ctl Is Nothing Then Return
            Try
                Dim pi = GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                pi.SetValue(ctl, True, Nothing)
            Catch
            End Try
            AddHandler ctl.Paint, AddressOf OnPaint
            AddHandler ctl.MouseDown, AddressOf OnMouseDown
            AddHandler ctl.MouseMove, AddressOf OnMouseMove
            AddHandler ctl.MouseUp, AddressOf OnMouseUp
            AddHandler ctl.MouseDoubleClick, AddressOf OnMouseDoubleClick
            AddHandler ctl.KeyDown, AddressOf OnKeyDown
            ctl.Invalidate()
        End Sub

        Friend Sub Detach()
            EndTextEdit()
            If m_control Is Nothing Then Return
            RemoveHandler m_control.Paint, AddressOf OnPaint
            RemoveHandler m_control.MouseDown, AddressOf OnMouseDown
            RemoveHandler m_control.MouseMove, AddressOf OnMouseMove
            RemoveHandler m_control.MouseUp, AddressOf OnMouseUp
            RemoveHandler m_control.MouseDoubleClick, AddressOf OnMouseDoubleClick
            RemoveHandler m_control.KeyDown, AddressOf OnKeyDown
            m_control = Nothing
        End Sub

        Friend Sub Redraw()
            If m_control IsNot Nothing AndAlso Not m_control.IsDisposed Then m_control.Invalidate()
        End Sub

        ''' <summary>The topmost visible element (not the page) under a page point.</summary>
        Friend Function HitTest(ByVal pt As Point) As CLMObject
            Dim l As List(Of CLMObject) = TreeOrder()
            For i As Integer = l.Count - 1 To 0 Step -1
                Dim o As CLMObject = l(i)
                If o Is m_page OrElse o.isGroup OrElse Not o.IsEditVisible Then Continue For
                If PageRect(o).Contains(pt) Then Return o
            Next
            Return Nothing
        End Function

        ''' <summary>The resize handle of an element: a square centred on its bottom-right corner.</summary>
        Private Shared Function HandleRect(ByVal o As CLMObject) As Rectangle
            Dim r As Rectangle = PageRect(o)
            Return New Rectangle(r.Right - HANDLE \ 2 - 1, r.Bottom - HANDLE \ 2 - 1, HANDLE, HANDLE)
        End Function

        ''' <summary>The selected, unlocked element whose resize handle is under a page point.</summary>
        Private Function HandleAt(ByVal pt As Point) As CLMObject
            For Each n As String In m_selection
                Dim o As CLMObject = FindObject(n)
                If o IsNot Nothing AndAlso o IsNot m_page AndAlso Not o.isGroup AndAlso Not o.IsLock AndAlso o.IsEditVisible AndAlso HandleRect(o).Contains(pt) Then Return o
            Next
            Return Nothing
        End Function

        ''' <summary>The fill of an element: a text shows what lies under it, boxes and panels the box background mask colour.</summary>
        Private Function TypeColor(ByVal o As CLMObject) As Color
            Select Case o.TypeCode
                Case "LMTXT" : Return Color.Transparent
                Case "LMBOX", "LMPANEL", "LMACCORDION", "LMTABCTL" : Return MaskColor(1)
                Case "LMMENU", "LMMENUSYSTEM" : Return Color.FromArgb(225, 235, 225)
                Case "LMHEADER", "LMFOOTER" : Return Color.FromArgb(230, 230, 240)
            End Select
            If o.TypeCode.StartsWith("LMIMG") Then Return Color.FromArgb(240, 230, 230)
            Return Color.FromArgb(240, 240, 240)
        End Function

        Friend Function TextFont(ByVal o As CLMObject) As Font
            Dim size As Single = 10
            Single.TryParse(o.GetState(6), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, size)
            If size <= 0 Then size = 10
            Dim st As FontStyle = FontStyle.Regular
            If o.GetState(1) = "1" Then st = st Or FontStyle.Bold
            If o.GetState(2) = "1" Then st = st Or FontStyle.Italic
            If o.GetState(3) = "1" Then st = st Or FontStyle.Underline
            Dim face As String = o.GetState(5)
            If face = "" Then face = "Arial"
            Try
                Return New Font(face, size, st)
            Catch
                Return New Font(FontFamily.GenericSansSerif, size, st)
            End Try
        End Function

        Friend Shared Function TextColor(ByVal o As CLMObject) As Color
            Dim a() As String = o.GetState(4).Split(","c)
            Dim r, g, b As Integer
            If a.Length = 3 AndAlso Integer.TryParse(a(0), r) AndAlso Integer.TryParse(a(1), g) AndAlso Integer.TryParse(a(2), b) Then
                Return Color.FromArgb(Math.Max(0, Math.Min(255, r)), Math.Max(0, Math.Min(255, g)), Math.Max(0, Math.Min(255, b)))
            End If
            Return Color.Black
        End Function

        ''' <summary>Text of a text element as shown: bullets or numbers and indent applied.</summary>
        Friend Shared Function DisplayText(ByVal o As CLMObject) As String
            Dim indent As Integer = 0
            Integer.TryParse(o.GetState(10), indent)
            Dim lines() As String = o.Text.Replace(vbCr, "").Split(CChar(vbLf))
            Dim sb As New System.Text.StringBuilder()
            For i As Integer = 0 To lines.Length - 1
                Dim prefix As String = New String(" "c, indent * 4)
                If o.GetState(7) = "1" Then prefix &= ChrW(&H2022) & " "
                If o.GetState(8) = "1" Then prefix &= (i + 1) & ". "
                If i > 0 Then sb.Append(vbLf)
                sb.Append(prefix & lines(i))
            Next
            Return sb.ToString()
        End Function

        Private Sub OnPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
            PaintPage(e.Graphics, True)
        End Sub

        ''' <summary>Paints the page; with marks the grid, selection and drop place are drawn too.</summary>
        Friend Sub PaintPage(ByVal g As Graphics, ByVal marks As Boolean)
            g.Clear(MaskColor(0))
            If marks AndAlso m_gridVisible Then
                Using gp As New Pen(m_gridColor)
                    For gx As Integer = m_gridW To m_page.w Step m_gridW
                        g.DrawLine(gp, gx, 0, gx, m_page.h)
                    Next
                    For gy As Integer = m_gridH To m_page.h Step m_gridH
                        g.DrawLine(gp, 0, gy, m_page.w, gy)
                    Next
                End Using
            End If
            Using pageBorder As New Pen(Color.Silver)
                g.DrawRectangle(pageBorder, 0, 0, m_page.w - 1, m_page.h - 1)
            End Using
            Using nameFont As New Font(FontFamily.GenericSansSerif, 7.5F)
                For Each o As CLMObject In TreeOrder()
                    If o Is m_page OrElse o.isGroup OrElse Not o.IsEditVisible Then Continue For
                    Dim r As Rectangle = PageRect(o)
                    If r.Width <= 0 OrElse r.Height <= 0 Then Continue For
                    Using b As New SolidBrush(TypeColor(o))
                        g.FillRectangle(b, r)
                    End Using
                    Using p As New Pen(If(o.IsLock, Color.DarkRed, Color.Gray))
                        p.DashStyle = If(o.IsText, DashStyle.Dot, DashStyle.Solid)
                        g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
                    End Using
                    If o.IsText AndAlso o IsNot m_editing Then
                        Using f As Font = TextFont(o), tb As New SolidBrush(TextColor(o)), sf As New StringFormat()
                            Select Case o.GetState(9)
                                Case "1" : sf.Alignment = StringAlignment.Center
                                Case "2" : sf.Alignment = StringAlignment.Far
                                Case Else : sf.Alignment = StringAlignment.Near
                            End Select
                            g.DrawString(DisplayText(o), f, tb, New RectangleF(r.X + 2, r.Y + 2, r.Width - 4, r.Height - 4), sf)
                        End Using
                    ElseIf Not o.IsText Then
                        g.DrawString(o.objectname & " (" & o.TypeCode & ")", nameFont, Brushes.DimGray, r.X + 3, r.Y + 3)
                    End If
                    If o.m_link <> "" Then
                        Using lb As New SolidBrush(MaskColor(3))
                            g.DrawString(ChrW(&H2192) & " " & o.m_link, nameFont, lb, r.X + 3, r.Bottom - 14)
                        End Using
                    End If
                Next
            End Using
            If Not marks Then Return
            ' the selection
            For Each n As String In m_selection
                Dim o As CLMObject = FindObject(n)
                If o Is Nothing OrElse o Is m_page OrElse o.isGroup Then Continue For
                Dim r As Rectangle = PageRect(o)
                Using p As New Pen(Color.RoyalBlue, 2)
                    g.DrawRectangle(p, r.X, r.Y, Math.Max(1, r.Width - 1), Math.Max(1, r.Height - 1))
                End Using
                If Not o.IsLock Then g.FillRectangle(Brushes.RoyalBlue, HandleRect(o))
            Next
            If Not m_dropRect.IsEmpty Then
                Using p As New Pen(Color.OrangeRed)
                    p.DashStyle = DashStyle.Dash
                    g.DrawRectangle(p, m_dropRect)
                End Using
            End If
        End Sub

        Private Sub OnMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            If m_control IsNot Nothing Then m_control.Focus()
            RaiseEvent ActivateDocument()
            Dim hit As CLMObject = HitTest(e.Location)
            If m_mode <> 2 Then
                ' play mode: a click follows the element's link (the event gives screen coordinates)
                Dim scr As Point = m_control.PointToScreen(e.Location)
                If hit IsNot Nothing AndAlso hit.m_link <> "" Then RaiseEvent DoubleClick(scr.X, scr.Y, 1)
                Return
            End If
            If m_editing IsNot Nothing AndAlso hit Is m_editing Then Return
            ' A selected element's resize handle takes the press before what lies under it.
            Dim grip As CLMObject = HandleAt(e.Location)
            If grip IsNot Nothing Then hit = grip
            EndTextEdit()
            Dim ctrl As Boolean = (Control.ModifierKeys And Keys.Control) = Keys.Control OrElse (Control.ModifierKeys And Keys.Shift) = Keys.Shift
            Dim changed As Boolean = False
            If hit Is Nothing Then
                If Not ctrl AndAlso m_selection.Count > 0 Then
                    m_selection.Clear()
                    changed = True
                End If
            ElseIf ctrl AndAlso e.Button = MouseButtons.Left Then
                If m_selection.Contains(hit.objectname) Then m_selection.Remove(hit.objectname) Else m_selection.Add(hit.objectname)
                changed = True
            ElseIf Not m_selection.Contains(hit.objectname) Then
                m_selection.Clear()
                m_selection.Add(hit.objectname)
                changed = True
            End If
            If changed Then RaiseSelectionChanged()

            If e.Button = MouseButtons.Right Then
                ShowContextMenu(e.Location)
                Return
            End If
            If e.Button <> MouseButtons.Left OrElse hit Is Nothing OrElse Not m_selection.Contains(hit.objectname) Then Return
            ' start a move (or a resize from the bottom-right handle)
            m_dragStart = e.Location
            m_dragMoved = False
            m_dragOrig.Clear()
            m_resizing = Not hit.IsLock AndAlso HandleRect(hit).Contains(e.Location)
            If m_resizing Then
                m_dragOrig(hit) = New Rectangle(hit.x, hit.y, hit.w, hit.h)
            Else
                For Each o As CLMObject In SelectedObjects(True)
                    m_dragOrig(o) = New Rectangle(o.x, o.y, o.w, o.h)
                Next
            End If
            m_dragging = m_dragOrig.Count > 0
            If m_dragging Then m_undoBeforeDrag = SerializePage()
        End Sub

        Private m_undoBeforeDrag As String

        Private Sub OnMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim xo As Integer = 0, yo As Integer = 0, wo As Integer = 0, ho As Integer = 0
            If m_dragging Then
                Dim dx As Integer = e.X - m_dragStart.X, dy As Integer = e.Y - m_dragStart.Y
                If Math.Abs(dx) + Math.Abs(dy) > 2 Then m_dragMoved = True
                If m_dragMoved Then
                    For Each kv As KeyValuePair(Of CLMObject, Rectangle) In m_dragOrig
                        If m_resizing Then
                            kv.Key.w = Math.Max(4, Snap(kv.Value.Width + dx, m_gridW))
                            kv.Key.h = Math.Max(4, Snap(kv.Value.Height + dy, m_gridH))
                        Else
                            kv.Key.x = Snap(kv.Value.X + dx, m_gridW)
                            kv.Key.y = Snap(kv.Value.Y + dy, m_gridH)
                        End If
                    Next
                    Redraw()
                End If
            End If
            If m_selection.Count = 1 Then
                Dim o As CLMObject = FindObject(m_selection(0))
                If o IsNot Nothing Then xo = o.x : yo = o.y : wo = o.w : ho = o.h
            End If
            Dim scr As Point = m_control.PointToScreen(e.Location)
            RaiseEvent MouseMoved(scr.X, scr.Y, e.X, e.Y, If(m_dragging AndAlso m_dragMoved, 1, 0), xo, yo, wo, ho)
        End Sub

        Private Sub OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            If Not m_dragging Then Return
            m_dragging = False
            If m_dragMoved Then
                If m_markDepth = 0 Then m_undo.Add(m_undoBeforeDrag)
                If m_resizing Then
                    For Each o As CLMObject In m_dragOrig.Keys
                        If o.autoheight Then o.ReGenerate()
                    Next
                End If
                RaiseMoved(False)
            End If
            m_resizing = False
            m_dragOrig.Clear()
        End Sub

        Private Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            If m_mode <> 2 OrElse e.Button <> MouseButtons.Left Then Return
            Dim hit As CLMObject = HitTest(e.Location)
            If hit IsNot Nothing AndAlso hit.IsText AndAlso Not hit.IsLock Then BeginTextEdit(hit)
            Dim scr As Point = m_control.PointToScreen(e.Location)
            RaiseEvent DoubleClick(scr.X, scr.Y, 0)
        End Sub

        ''' <summary>A right-click opens the context menu of the control or of its form.</summary>
        Private Sub ShowContextMenu(ByVal pt As Point)
            Dim c As Control = m_control
            While c IsNot Nothing
                If c.ContextMenuStrip IsNot Nothing Then
                    c.ContextMenuStrip.Show(m_control, pt)
                    Return
                End If
                If c.ContextMenu IsNot Nothing Then
                    c.ContextMenu.Show(m_control, pt)
                    Return
                End If
                c = c.Parent
            End While
        End Sub

        ' ---- text editing in place ----
        Private Sub BeginTextEdit(ByVal o As CLMObject)
            EndTextEdit()
            If m_control Is Nothing Then Return
            m_undoBeforeDrag = SerializePage()
            m_editing = o
            m_editBox = New TextBox()
            m_editBox.Multiline = True
            m_editBox.AcceptsReturn = True
            m_editBox.BorderStyle = BorderStyle.None
            m_editBox.Bounds = Rectangle.Inflate(PageRect(o), -2, -2)
            m_editBox.Text = o.Text.Replace(vbCr, "").Replace(vbLf, vbCrLf)
            ApplyEditBoxStyle()
            m_control.Controls.Add(m_editBox)
            m_editBox.Focus()
            m_editBox.SelectAll()
            AddHandler m_editBox.KeyDown, AddressOf OnEditKeyDown
            Redraw()
            RaiseEvent TextToolBarMustRefresh(o.objectname)
        End Sub

        Friend Sub ApplyEditBoxStyle()
            If m_editBox Is Nothing OrElse m_editing Is Nothing Then Return
            m_editBox.Font = TextFont(m_editing)
            m_editBox.ForeColor = TextColor(m_editing)
            m_editBox.BackColor = MaskColor(0)
            Select Case m_editing.GetState(9)
                Case "1" : m_editBox.TextAlign = HorizontalAlignment.Center
                Case "2" : m_editBox.TextAlign = HorizontalAlignment.Right
                Case Else : m_editBox.TextAlign = HorizontalAlignment.Left
            End Select
        End Sub

        Private Sub OnEditKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Escape Then
                e.Handled = True
                EndTextEdit()
            End If
        End Sub

        ''' <summary>Ends text editing, keeping the typed text as one undo step.</summary>
        Friend Sub EndTextEdit()
            If m_editing Is Nothing Then Return
            Dim o As CLMObject = m_editing
            Dim box As TextBox = m_editBox
            m_editing = Nothing
            m_editBox = Nothing
            Dim newText As String = box.Text.Replace(vbCrLf, vbLf)
            RemoveHandler box.KeyDown, AddressOf OnEditKeyDown
            If box.Parent IsNot Nothing Then box.Parent.Controls.Remove(box)
            box.Dispose()
            If newText <> o.Text Then
                If m_markDepth = 0 AndAlso m_undoBeforeDrag IsNot Nothing Then m_undo.Add(m_undoBeforeDrag)
                o.Text = newText
                If o.autoheight Then o.ReGenerate()
                Changed()
            Else
                Redraw()
            End If
            RaiseEvent TextToolBarMustRefresh(o.objectname)
        End Sub

        ' ---- keyboard ----
        Private Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If m_editing IsNot Nothing Then Return
            Select Case e.KeyCode
                Case Keys.Escape, Keys.Delete, Keys.Left, Keys.Right, Keys.Up, Keys.Down
                    KeyPress(CInt(e.KeyCode))
                    e.Handled = True
            End Select
        End Sub

        ''' <summary>
        ''' Escape ends a drag in progress (the capture) and leaves the text edit and the selection
        ''' as they are (the program clears the selection itself); Delete removes the selection,
        ''' arrows move it by one pixel.
        ''' </summary>
        Public Sub KeyPress(ByVal key As Integer)
            Select Case key
                Case 27
                    m_dragging = False
                Case 46
                    DeleteSelectObjets()
                Case K_LEFT, K_RIGHT, K_UP, K_DOWN
                    Dim l As List(Of CLMObject) = SelectedObjects(True)
                    If l.Count = 0 Then Return
                    PushUndo()
                    For Each o As CLMObject In l
                        If key = K_LEFT Then o.x -= 1
                        If key = K_RIGHT Then o.x += 1
                        If key = K_UP Then o.y -= 1
                        If key = K_DOWN Then o.y += 1
                    Next
                    RaiseMoved(False)
            End Select
        End Sub

        Public Sub SetFocus()
            If m_control IsNot Nothing AndAlso Not m_control.IsDisposed Then m_control.Focus()
        End Sub

        Public Sub UpdateWindows()
            Redraw()
        End Sub

        Public Sub LocationChange()
            If m_editing IsNot Nothing AndAlso m_editBox IsNot Nothing Then m_editBox.Bounds = Rectangle.Inflate(PageRect(m_editing), -2, -2)
            Redraw()
        End Sub

        Public Sub DeactivateEvent()
            EndTextEdit()
            m_dragging = False
            m_dropRect = Rectangle.Empty
            Redraw()
        End Sub

        ''' <summary>Shows where a dragged block of w x h would land.</summary>
        Public Sub DragOver(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal floatingValue As Integer)
            Dim pt As Point = New Point(x, y)
            If m_control IsNot Nothing Then pt = m_control.PointToClient(pt)
            m_dropRect = New Rectangle(pt.X, pt.Y, Math.Max(w, 8), Math.Max(h, 8))
            Redraw()
        End Sub

        Public Sub SetDrawEffect(ByVal effect As Integer)
            m_drawEffect = effect
        End Sub

        Public Sub SetPipetteCursor()
            If m_control IsNot Nothing Then m_control.Cursor = Cursors.Cross
        End Sub

        Public Function IsCapture() As Integer
            Return If(m_dragging, 1, 0)
        End Function
        ' ---- outputs ----
        ''' <summary>Writes a thumbnail of the page beside it as "~tn_" + name + ".gif".</summary>
        Friend Sub SaveThumbnail(ByVal pageFile As String)
            Try
                Dim w As Integer = Math.Max(1, Math.Min(m_page.w, 2000)), h As Integer = Math.Max(1, Math.Min(m_page.h, 2000))
                Using full As New Bitmap(w, h)
                    Using g As Graphics = Graphics.FromImage(full)
                        PaintPage(g, False)
                    End Using
                    Dim tw As Integer = 160, th As Integer = Math.Max(1, CInt(160.0 * h / w))
                    Using thumb As New Bitmap(tw, th)
                        Using g As Graphics = Graphics.FromImage(thumb)
                            g.InterpolationMode = InterpolationMode.HighQualityBicubic
                            g.DrawImage(full, 0, 0, tw, th)
                        End Using
                        Dim f As String = IO.Path.Combine(IO.Path.GetDirectoryName(pageFile), "~tn_" & IO.Path.GetFileNameWithoutExtension(pageFile) & ".gif")
                        thumb.Save(f, Imaging.ImageFormat.Gif)
                    End Using
                End Using
            Catch
            End Try
        End Sub

        ''' <summary>Writes the page's HTML to filename; the pictures of its images go to the img folder beside it.</summary>
        Friend Sub WriteHtml(ByVal filename As String)
            Dim dir As String = IO.Path.GetDirectoryName(filename)
            IO.Directory.CreateDirectory(dir)
            For Each o As CLMObject In m_objects
                Dim pic As String = IO.Path.Combine(ScnPath, o.Filename)
                If Not o.TypeCode.StartsWith("LMIMG") OrElse o.Filename = "" OrElse Not IO.File.Exists(pic) Then Continue For
                Dim target As String = IO.Path.Combine(dir, "img", IO.Path.GetFileName(pic))
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
                If IO.Path.GetFullPath(pic) <> IO.Path.GetFullPath(target) Then IO.File.Copy(pic, target, True)
            Next
            IO.File.WriteAllText(filename, BuildHtml(), New System.Text.UTF8Encoding(False))
        End Sub

        ''' <summary>An HTML page of the current page: each element an absolutely positioned div.</summary>
        Friend Function BuildHtml() As String
            Dim enc As Func(Of String, String) = Function(s As String) System.Net.WebUtility.HtmlEncode(If(s, ""))
            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine("<!DOCTYPE html>")
            sb.AppendLine("<html><head><meta charset=""utf-8"">")
            sb.AppendLine("<title>" & enc(GetCurrentTitlePage()) & "</title>")
            If m_page.Metatags <> "" Then sb.AppendLine(m_page.Metatags)
            Dim siteAnalytics As String = GetApplicationData("GoogleAnalytics")
            If siteAnalytics <> "" Then sb.AppendLine(siteAnalytics)
            If m_page.GoogleAnalytics <> "" Then sb.AppendLine(m_page.GoogleAnalytics)
            sb.AppendLine("<style>body{margin:0} #page{position:relative;" & If(m_alignment = 2, "margin:0 auto;", "") & "width:" & m_page.w & "px;height:" & m_page.h & "px} #page div{position:absolute;overflow:hidden;box-sizing:border-box}</style>")
            sb.AppendLine("</head><body><div id=""page"">")
            WriteHtmlChildren(sb, m_page.objectname, enc)
            sb.AppendLine("</div></body></html>")
            Return sb.ToString()
        End Function

        Private Sub WriteHtmlChildren(ByVal sb As System.Text.StringBuilder, ByVal parent As String, ByVal enc As Func(Of String, String))
            For Each o As CLMObject In ChildrenOf(parent)
                If Not o.IsEditVisible Then Continue For
                Dim style As String = "left:" & o.x & "px;top:" & o.y & "px;width:" & o.w & "px;height:" & o.h & "px;"
                Dim inner As String = ""
                If o.IsText Then
                    Dim c As Color = TextColor(o)
                    style &= "font-family:'" & enc(o.GetState(5)) & "';font-size:" & enc(o.GetState(6)) & "pt;color:rgb(" & c.R & "," & c.G & "," & c.B & ");"
                    If o.GetState(1) = "1" Then style &= "font-weight:bold;"
                    If o.GetState(2) = "1" Then style &= "font-style:italic;"
                    If o.GetState(3) = "1" Then style &= "text-decoration:underline;"
                    Select Case o.GetState(9)
                        Case "1" : style &= "text-align:center;"
                        Case "2" : style &= "text-align:right;"
                        Case "3" : style &= "text-align:justify;"
                    End Select
                    inner = enc(DisplayText(o)).Replace(vbLf, "<br>")
                ElseIf o.TypeCode.StartsWith("LMIMG") AndAlso o.Filename <> "" Then
                    inner = "<img src=""img/" & enc(Uri.EscapeDataString(IO.Path.GetFileName(o.Filename))) & """ alt="""" style=""width:100%;height:100%"">"
                End If
                If o.m_link <> "" Then
                    Dim target As String = o.m_link
                    If target.ToLower().EndsWith(".pag") Then target = IO.Path.GetFileNameWithoutExtension(target) & ".html"
                    inner = "<a href=""" & enc(target) & """>" & If(inner = "", enc(o.objectname), inner) & "</a>"
                End If
                sb.Append("<div id=""" & enc(o.objectname) & """ style=""" & style & """>").Append(inner)
                WriteHtmlChildren(sb, o.objectname, enc)
                sb.AppendLine("</div>")
            Next
        End Sub
    End Class

End Namespace
