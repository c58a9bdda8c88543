' Stand-in for LMHypKernelWrp10.CLMKernel (the maker's native page engine), which can't be had
' here: the page, its elements, selection, undo, clipboard and the page file, all kept in memory
' by plain code. Drawing and mouse handling are in EngineDrawing.vb.
Imports System.IO
Imports System.Text
Imports LMHypPageWRP10

Namespace LMHypKernelWrp10

    Partial Public Class CLMKernel
        Implements IDisposable

        ' ---- events the document listens to ----
        Public Event PageSave(ByVal Filename As String)
        Public Event ElementDuplicated(ByVal name As String)
        Public Event ElementModified()
        Public Event ElementMoved(ByVal zorderchanged As Boolean)
        Public Event ActivateApplication()
        Public Event ActivateDocument()
        Public Event MouseMoved(ByVal xscr As Integer, ByVal yscr As Integer, ByVal x As Integer, ByVal y As Integer, ByVal dodrag As Integer, ByVal xobj As Integer, ByVal yobj As Integer, ByVal wobj As Integer, ByVal hobj As Integer)
        Public Event DoubleClick(ByVal mx As Integer, ByVal my As Integer, ByVal state As Integer)
        Public Event TextToolBarMustRefresh(ByVal id As String)
        Public Event PageChange()
        Public Event PaletteChanged()
        Public Event ElementSelectionChange()
        Public Event ElementRenamed(ByVal oldname As String, ByVal newname As String)

        ' ---- state ----
        Friend m_objects As New List(Of CLMObject)
        Friend m_page As CLMPage
        Friend m_selection As New List(Of String)
        Private m_undo As New List(Of String)
        Private m_markDepth As Integer
        Private m_dirty As Boolean
        Private m_filename As String = ""
        Private m_appData As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private m_activeParent As String = ""
        Private m_palette As New List(Of String())
        Private m_openDirs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private m_projectDir As String = ""
        Private m_silent As Boolean
        Friend m_regKey As String = ""
        Friend m_helpFile As String = ""
        Friend m_appName As String = ""
        Friend m_mobile As Boolean
        Private m_startPage As String = ""
        Private m_alignment As Integer

        Public Sub New()
            ClearPage()
            m_appData("CLIPBOARD_FORMAT_ID") = "LMElements"
            ' Mask colours: 0 page background, 1 box background, 2 text, 3 link, then greys.
            Dim rgb() As String = {"255,255,255", "240,240,240", "0,0,0", "0,0,255"}
            For i As Integer = 0 To 15
                Dim v As Integer = i * 17
                Dim c() As String = If(i < rgb.Length, rgb(i), v & "," & v & "," & v).Split(","c)
                m_palette.Add(New String() {c(0), c(1), c(2), "0", "Color " & (i + 1)})
            Next
        End Sub

        Private Sub ClearPage()
            m_objects.Clear()
            m_page = New CLMPage()
            m_page.m_kernel = Me
            m_objects.Add(m_page)
            m_selection.Clear()
        End Sub

        ' ---- lookups ----
        Friend Function FindObject(ByVal name As String) As CLMObject
            If name Is Nothing Then Return Nothing
            For Each o As CLMObject In m_objects
                If String.Equals(o.objectname, name, StringComparison.OrdinalIgnoreCase) Then Return o
            Next
            Return Nothing
        End Function

        ''' <summary>Layout children of an element in z-order (groups are not layout children).</summary>
        Friend Function ChildrenOf(ByVal name As String) As List(Of CLMObject)
            Dim l As New List(Of CLMObject)
            For Each o As CLMObject In m_objects
                If Not o.isGroup AndAlso o IsNot m_page AndAlso String.Equals(o.m_parent, name, StringComparison.OrdinalIgnoreCase) Then l.Add(o)
            Next
            Return l
        End Function

        ''' <summary>The page, then its elements with parents before children, then the groups.</summary>
        Friend Function TreeOrder() As List(Of CLMObject)
            Dim l As New List(Of CLMObject)
            l.Add(m_page)
            AddTree(m_page.objectname, l)
            For Each o As CLMObject In m_objects
                If Not l.Contains(o) Then l.Add(o)
            Next
            Return l
        End Function

        Private Sub AddTree(ByVal parent As String, ByVal l As List(Of CLMObject))
            For Each c As CLMObject In ChildrenOf(parent)
                If l.Contains(c) Then Continue For
                l.Add(c)
                AddTree(c.objectname, l)
            Next
        End Sub

        Friend Function Descendants(ByVal o As CLMObject) As List(Of CLMObject)
            Dim l As New List(Of CLMObject)
            AddTree(o.objectname, l)
            Return l
        End Function

        Private Function SelectedObjects(Optional ByVal skipLocked As Boolean = False) As List(Of CLMObject)
            Dim l As New List(Of CLMObject)
            For Each n As String In m_selection
                Dim o As CLMObject = FindObject(n)
                If o Is Nothing OrElse o Is m_page OrElse o.isGroup Then Continue For
                If skipLocked AndAlso o.IsLock Then Continue For
                l.Add(o)
            Next
            Return l
        End Function

        ' ---- change notification ----
        Private m_inModified As Boolean
        Private m_inSelChange As Boolean

        Friend Sub Changed()
            m_dirty = True
            Redraw()
            RaiseModified()
        End Sub

        ' A handler that changes the page again does not get the event a second time.
        Private Sub RaiseModified()
            If m_inModified Then Return
            m_inModified = True
            Try
                RaiseEvent ElementModified()
            Finally
                m_inModified = False
            End Try
        End Sub

        Friend Sub RaiseSelectionChanged()
            Redraw()
            If m_inSelChange Then Return
            m_inSelChange = True
            Try
                RaiseEvent ElementSelectionChange()
            Finally
                m_inSelChange = False
            End Try
        End Sub

        Friend Sub RaiseTextToolBarMustRefresh(ByVal id As String)
            RaiseEvent TextToolBarMustRefresh(id)
        End Sub

        Friend Sub RaiseMoved(ByVal zorder As Boolean)
            m_dirty = True
            Redraw()
            RaiseEvent ElementMoved(zorder)
            RaiseModified()
        End Sub

        ' ---- serialization of the page ----
        Friend Function SerializePage() As String
            Dim sb As New StringBuilder()
            sb.AppendLine("PAGE {")
            sb.AppendLine("TT:" & If(m_page.CaptionTitle = "", "NULL", m_page.CaptionTitle.Replace(vbCr, " ").Replace(vbLf, " ")))
            sb.AppendLine("META:" & Uri.EscapeDataString(m_page.Metatags))
            sb.AppendLine("GA:" & Uri.EscapeDataString(m_page.GoogleAnalytics))
            sb.AppendLine("PASSWORD:" & If(m_page.PasswordEnabled, 1, 0) & "," & Uri.EscapeDataString(m_page.Password))
            sb.AppendLine("MEDIUM:" & If(m_page.MediumDetection, 1, 0) & "," & Uri.EscapeDataString(m_page.MobileURL) & "," & Uri.EscapeDataString(m_page.TabletURL))
            sb.AppendLine("SIZE:" & m_page.w & "," & m_page.h)
            For Each p As String() In m_palette
                Dim esc As New List(Of String)
                For Each s As String In p
                    esc.Add(Uri.EscapeDataString(s))
                Next
                sb.AppendLine("PALETTE:" & String.Join(",", esc))
            Next
            sb.AppendLine("ALIGN:" & m_page.IsChildsAlign)
            For Each o As CLMObject In m_objects
                If o Is m_page Then Continue For
                sb.AppendLine(o.Serialize())
            Next
            sb.AppendLine("}")
            Return sb.ToString()
        End Function

        Friend Sub DeserializePage(ByVal text As String)
            ClearPage()
            ' The page read from a file is not a changed page: it joins the kernel once read.
            m_page.m_kernel = Nothing
            Dim pal As New List(Of String())
            For Each raw As String In text.Split(CChar(vbLf))
                Dim line As String = raw.TrimEnd(CChar(vbCr))
                If line.StartsWith("TT:") Then
                    Dim t As String = line.Substring(3)
                    m_page.CaptionTitle = If(t = "NULL", "", t)
                ElseIf line.StartsWith("META:") Then
                    m_page.Metatags = Uri.UnescapeDataString(line.Substring(5))
                ElseIf line.StartsWith("GA:") Then
                    m_page.GoogleAnalytics = Uri.UnescapeDataString(line.Substring(3))
                ElseIf line.StartsWith("PASSWORD:") Then
                    Dim a() As String = line.Substring(9).Split(","c)
                    m_page.PasswordEnabled = a(0) = "1"
                    If a.Length > 1 Then m_page.Password = Uri.UnescapeDataString(a(1))
                ElseIf line.StartsWith("MEDIUM:") Then
                    Dim a() As String = line.Substring(7).Split(","c)
                    m_page.MediumDetection = a(0) = "1"
                    If a.Length > 2 Then m_page.MobileURL = Uri.UnescapeDataString(a(1)) : m_page.TabletURL = Uri.UnescapeDataString(a(2))
                ElseIf line.StartsWith("SIZE:") Then
                    Dim a() As String = line.Substring(5).Split(","c)
                    If a.Length = 2 Then
                        Integer.TryParse(a(0), m_page.w)
                        Integer.TryParse(a(1), m_page.h)
                    End If
                ElseIf line.StartsWith("PALETTE:") Then
                    Dim a() As String = line.Substring(8).Split(","c)
                    If a.Length = 5 Then
                        For i As Integer = 0 To 4
                            a(i) = Uri.UnescapeDataString(a(i))
                        Next
                        pal.Add(a)
                    End If
                ElseIf line.StartsWith("ALIGN:") Then
                    Integer.TryParse(line.Substring(6), m_page.m_childsAlign)
                ElseIf line.StartsWith("ELEM" & vbTab) Then
                    Dim o As CLMObject = CLMObject.Deserialize(line, Me)
                    If o.objectname <> "" AndAlso FindObject(o.objectname) Is Nothing Then m_objects.Add(o)
                End If
            Next
            If pal.Count > 0 Then m_palette = pal
            m_page.m_kernel = Me
        End Sub

        ' ---- undo ----
        ''' <summary>Records the state before a change (once per UndoPropertyMarkBegin/End pair).</summary>
        Friend Sub PushUndo()
            If m_markDepth > 0 Then Return
            m_undo.Add(SerializePage())
            If m_undo.Count > 100 Then m_undo.RemoveAt(0)
        End Sub

        Public Sub UndoPropertyMarkBegin(Optional ByVal flag As Boolean = False)
            If m_markDepth = 0 Then PushUndo()
            m_markDepth += 1
        End Sub

        Public Sub UndoPropertyMarkEnd(Optional ByVal flag As Boolean = False)
            If m_markDepth = 0 Then Return
            m_markDepth -= 1
            If m_markDepth = 0 AndAlso m_undo.Count > 0 Then
                ' A bracket that changed nothing leaves no undo step.
                If m_undo(m_undo.Count - 1) = SerializePage() Then
                    m_undo.RemoveAt(m_undo.Count - 1)
                Else
                    m_dirty = True
                End If
            End If
        End Sub

        Public Sub PushUndoModifyObject(ByVal obj As Object, Optional ByVal flag As Boolean = False)
            PushUndo()
            m_dirty = True
        End Sub

        Public Sub PushUndoPageChange()
            PushUndo()
            m_dirty = True
        End Sub

        Public Sub PushUndoPalette(Optional ByVal flag As Boolean = False)
            PushUndo()
            m_dirty = True
        End Sub

        Public Function IsUndoEnable() As Integer
            Return If(m_undo.Count > 0, 1, 0)
        End Function

        Public Sub UndoClick()
            EndTextEdit()
            If m_undo.Count = 0 Then Return
            Dim state As String = m_undo(m_undo.Count - 1)
            m_undo.RemoveAt(m_undo.Count - 1)
            Dim oldPalette As String = PaletteKey()
            Dim sel As New List(Of String)(m_selection)
            DeserializePage(state)
            For Each n As String In sel
                If FindObject(n) IsNot Nothing Then m_selection.Add(n)
            Next
            m_dirty = True
            Redraw()
            RaiseModified()
            RaiseSelectionChanged()
            If oldPalette <> PaletteKey() Then RaiseEvent PaletteChanged()
        End Sub

        Private Function PaletteKey() As String
            Dim sb As New StringBuilder()
            For Each p As String() In m_palette
                sb.Append(String.Join(",", p)).Append(";")
            Next
            Return sb.ToString()
        End Function

        ' ---- files ----
        Friend Sub LoadPage(ByVal filename As String)
            EndTextEdit()
            Dim text As String = File.ReadAllText(filename, Encoding.UTF8)
            DeserializePage(text)
            m_filename = filename
            ' The files the page names and that are not there go to the load log beside the
            ' project (WC7LOAD.LOG), one a line; the program shows it after the load.
            Dim dir As String = If(m_projectDir <> "", m_projectDir, Path.GetDirectoryName(filename))
            Dim missing As New List(Of String)
            For Each o As CLMObject In m_objects
                If o.Filename = "" Then Continue For
                Dim f As String = Path.Combine(dir, o.Filename)
                If Not File.Exists(f) Then missing.Add(f)
            Next
            If missing.Count > 0 Then File.WriteAllLines(Path.Combine(dir, "WC7LOAD.LOG"), missing)
            m_undo.Clear()
            m_markDepth = 0
            m_dirty = False
            m_activeParent = ""
            Redraw()
            RaiseEvent PageChange()
            RaiseSelectionChanged()
        End Sub

        Public Function GetCurrentPageFilename() As String
            Return m_filename
        End Function

        Public Sub SetCurrentPageFilename(ByVal filename As String)
            m_filename = If(filename, "")
        End Sub

        Public Sub SaveClick()
            EndTextEdit()
            If m_filename = "" Then
                Using dlg As New SaveFileDialog()
                    dlg.Filter = "Page (*.pag)|*.pag"
                    dlg.InitialDirectory = ScnPath
                    If dlg.ShowDialog() <> DialogResult.OK Then Return
                    m_filename = dlg.FileName
                End Using
            End If
            File.WriteAllText(m_filename, SerializePage(), New UTF8Encoding(False))
            SaveThumbnail(m_filename)
            ' The engine writes the page's web page into the project's Web folder as it saves.
            If WebPath <> "" Then
                Dim html As String = ""
                GetCurrentHTMLName(html)
                WriteHtml(html)
            End If
            m_dirty = False
            RaiseEvent PageSave(m_filename)
        End Sub

        Public ReadOnly Property NeedSave As Boolean
            Get
                Return m_dirty
            End Get
        End Property

        ''' <summary>
        ''' Before the page is left: asks whether to save a changed page. 0 = cancel, 1 = go on.
        ''' </summary>
        Public Function IsSave() As Integer
            EndTextEdit()
            If Not m_dirty Then Return 1
            Dim name As String = If(m_filename = "", m_page.CaptionTitle, Path.GetFileName(m_filename))
            Select Case MessageBox.Show("Save the changes to the page " & name & "?", m_appName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    SaveClick()
                    Return If(m_dirty, 0, 1)
                Case DialogResult.No
                    Return 2
            End Select
            Return 0
        End Function

        Public Sub ReLoadPage()
            If m_filename <> "" AndAlso File.Exists(m_filename) Then
                LoadPage(m_filename)
            Else
                Redraw()
            End If
        End Sub

        Public Sub ClearLoadedFile()
            EndTextEdit()
            ClearPage()
            m_filename = ""
            m_undo.Clear()
            m_dirty = False
            Redraw()
        End Sub

        ' ---- project paths ----
        Public ReadOnly Property ScnPath As String
            Get
                Return m_projectDir
            End Get
        End Property

        Public ReadOnly Property WebPath As String
            Get
                If m_projectDir = "" Then Return ""
                Return Path.Combine(m_projectDir, "Web")
            End Get
        End Property

        Public Function FileToRelatifPath(ByVal filename As String) As String
            If filename Is Nothing Then Return ""
            If m_projectDir <> "" AndAlso filename.StartsWith(m_projectDir, StringComparison.OrdinalIgnoreCase) Then
                Return filename.Substring(m_projectDir.Length).TrimStart("\"c, "/"c)
            End If
            Return filename
        End Function

        Public Sub GetCurrentHTMLName(ByRef name As String)
            Dim baseName As String = If(m_filename = "", "index", Path.GetFileNameWithoutExtension(m_filename))
            name = Path.Combine(If(WebPath = "", Path.GetTempPath(), WebPath), baseName & GetWebExtensionFromPageFile(m_filename))
            ' The project's web folder is there once the engine names a page in it.
            If WebPath <> "" Then Directory.CreateDirectory(WebPath)
        End Sub

        Public Function GetWebExtensionFromPageFile(ByVal filename As Object) As String
            Return ".html"
        End Function

        Public Function GetCurrentTitlePage() As String
            If m_page.CaptionTitle <> "" Then Return m_page.CaptionTitle
            If m_filename <> "" Then Return Path.GetFileNameWithoutExtension(m_filename)
            Return ""
        End Function

        Public Sub SetDHTMLProjectPosition(ByVal startPage As Object, ByVal firstPage As String, ByVal s As String, ByVal flag As Boolean, ByVal level As Integer, ByVal alignment As Integer, ByVal perX As Double, ByVal perY As Double)
            m_startPage = CStr(If(startPage, ""))
            m_alignment = alignment
            If m_projectDir = "" AndAlso firstPage <> "" Then m_projectDir = Path.GetDirectoryName(firstPage)
            Redraw()
        End Sub

        Public Sub BuildLMPresJS()
            ' The project position is applied when the web page is written (CLMAppUtil.CreateWebPage).
            Redraw()
        End Sub

        Public Sub SetGlobalGoogleAnalytics(ByVal code As String)
            m_appData("GoogleAnalytics") = code
        End Sub

        ' ---- application data ----
        Public Sub SetApplicationData(ByVal key As String, ByVal value As Object)
            Dim s As String = If(value Is Nothing, "", CStr(value))
            m_appData(key) = s
            If String.Equals(key, "ProjectName", StringComparison.OrdinalIgnoreCase) AndAlso s <> "" Then
                m_projectDir = Path.GetDirectoryName(s)
            End If
        End Sub

        Public Function GetApplicationData(ByVal key As String, Optional ByRef value As String = Nothing) As String
            Dim s As String = Nothing
            If m_appData.TryGetValue(key, s) Then value = s Else value = ""
            Return value
        End Function

        Public Function GetAppSwitch(ByVal section As String, ByVal key As String, ByVal defaultValue As Integer) As Integer
            Dim s As String = Nothing
            Dim v As Integer
            If m_appData.TryGetValue(section & "/" & key, s) AndAlso Integer.TryParse(s, v) Then Return v
            Return defaultValue
        End Function

        Public Sub GetAppliactionLanguage(ByRef lang As String)
            lang = System.Globalization.CultureInfo.CurrentUICulture.Name
            If lang = "" Then lang = "en-US"
        End Sub

        Public Sub GetCacheDir(ByRef dir As String)
            dir = Path.Combine(Path.GetTempPath(), "DalriTia", "cache")
            Directory.CreateDirectory(dir)
        End Sub

        Public Sub SetupjQTempDir()
            Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "DalriTia", "jq"))
        End Sub

        Public Function GetEditFont() As String
            Return SystemFonts.DefaultFont.Name
        End Function

        Public Sub GetRegKeyBase(ByRef base As String)
            base = If(m_regKey = "", "Software\DalriTia\", m_regKey)
            If Not base.EndsWith("\") Then base &= "\"
        End Sub

        Public Function GetOpenFileInitialDirectory(ByVal key As String, ByRef dir As String) As Boolean
            Dim s As String = Nothing
            If m_openDirs.TryGetValue(key, s) AndAlso Directory.Exists(s) Then
                dir = s
                Return True
            End If
            dir = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            Return False
        End Function

        Public Sub SetOpenFileInitialDirectory(ByVal key As String, ByVal dir As String)
            m_openDirs(key) = dir
        End Sub

        Public Sub SetActivationData(ByVal exePath As String, ByVal appName As String, ByVal id As String, ByVal regKey As String)
            m_appData("ActivationExe") = exePath
            m_appData("ActivationId") = id
            If appName <> "" Then m_appName = appName
        End Sub

        Public Function isjQueryMobileVersion() As Boolean
            Return m_mobile
        End Function

        Public Function VersionStringToDouble(ByVal version As String) As Double
            Dim parts() As String = If(version, "").Split("."c)
            Dim major As Integer, minor As Integer
            If parts.Length > 0 Then Integer.TryParse(parts(0), major)
            If parts.Length > 1 Then Integer.TryParse(parts(1), minor)
            Return Double.Parse(major & "." & minor, System.Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Sub Help(ByVal topic As Integer)
            If m_helpFile <> "" AndAlso File.Exists(m_helpFile) Then
                Try
                    System.Windows.Forms.Help.ShowHelp(m_control, m_helpFile, HelpNavigator.TopicId, CStr(topic))
                Catch
                End Try
            End If
        End Sub

        ''' <summary>Silent loading: no message about the loaded files (the stand-in shows none).</summary>
        Public Sub SetSilent(ByVal value As Integer)
            m_silent = value <> 0
        End Sub

        ' ---- palette ----
        Public Function GetNMaskColor() As Integer
            Return m_palette.Count
        End Function

        Public Sub GetMaskColorAt(ByVal i As Integer, ByRef r As Object, ByRef g As Object, ByRef b As Object, ByRef t As Object, ByRef colorName As Object)
            If i < 0 OrElse i >= m_palette.Count Then Return
            Dim p() As String = m_palette(i)
            r = CInt(p(0)) : g = CInt(p(1)) : b = CInt(p(2)) : t = CInt(p(3)) : colorName = p(4)
        End Sub

        Public Sub SetMaskColorAt(ByVal i As Integer, ByVal r As Object, ByVal g As Object, ByVal b As Object, ByVal t As Object, ByVal colorName As Object)
            While m_palette.Count <= i
                m_palette.Add(New String() {"0", "0", "0", "0", ""})
            End While
            m_palette(i) = New String() {CStr(CInt(r)), CStr(CInt(g)), CStr(CInt(b)), CStr(CInt(t)), CStr(If(colorName, ""))}
            m_dirty = True
        End Sub

        ''' <summary>Mask colour i as the page draws it (0 page background, 1 box background, 2 text, 3 link).</summary>
        Friend Function MaskColor(ByVal i As Integer) As Color
            Dim r As Object = 0, g As Object = 0, b As Object = 0, t As Object = 0, n As Object = ""
            GetMaskColorAt(i, r, g, b, t, n)
            Return Color.FromArgb(CInt(r), CInt(g), CInt(b))
        End Function

        ' ---- objects ----
        Public Function GetPageObjectName() As String
            Return m_page.objectname
        End Function

        Public Sub GetObjectFromName(ByVal name As Object, ByRef obj As CLMObject)
            obj = FindObject(CStr(If(name, "")))
        End Sub

        Public Sub GetObjectPropertiesFromName(ByVal name As Object, ByRef props As Object)
            props = FindObject(CStr(If(name, "")))
        End Sub

        Public Sub GetObjectWrapped(ByRef handle As Integer)
            handle = 0
        End Sub

        Public Sub GetListObjectName(ByRef names As Object)
            Dim l As New List(Of String)
            For Each o As CLMObject In TreeOrder()
                l.Add(o.objectname)
            Next
            names = l.ToArray()
        End Sub

        ''' <summary>Parallel arrays over the page and its elements (parents before children).</summary>
        Public Sub GetListObjectNameTree(ByRef names As Object, ByRef checksedit As Object, ByRef checkslock As Object, ByRef hbitmaps As Object, ByVal w As Integer, ByVal h As Integer, ByRef parents As Object, ByRef groupnames As Object, ByRef isgroup As Object)
            Dim l As List(Of CLMObject) = TreeOrder()
            Dim n As Integer = l.Count
            Dim an(n - 1) As String, ae(n - 1) As Integer, al(n - 1) As Integer, ah(n - 1) As Integer
            Dim ap(n - 1) As String, ag(n - 1) As String, ai(n - 1) As Integer
            For i As Integer = 0 To n - 1
                Dim o As CLMObject = l(i)
                an(i) = o.objectname
                ae(i) = If(o.IsEditVisible, 1, 0)
                al(i) = If(o.IsLock, 1, 0)
                ah(i) = 0
                ap(i) = o.m_parent
                ag(i) = o.groupName
                ai(i) = If(o.isGroup, 1, 0)
            Next
            names = an : checksedit = ae : checkslock = al : hbitmaps = ah
            parents = ap : groupnames = ag : isgroup = ai
        End Sub

        Public Sub GetListGadget(ByRef types As Object, ByRef names As Object)
            Dim t(-1) As Integer
            Dim n(-1) As String
            types = t
            names = n
        End Sub

        Public Property ActiveParent As String
            Get
                Return m_activeParent
            End Get
            Set(value As String)
                Dim o As CLMObject = FindObject(value)
                If o IsNot Nothing AndAlso o.IsCanBeParent Then m_activeParent = o.objectname Else m_activeParent = ""
            End Set
        End Property

        Public Sub ResetActiveParent()
            m_activeParent = ""
        End Sub

        Private Shared Function DefaultSize(ByVal code As String) As Size
            Select Case code
                Case "LMTXT" : Return New Size(200, 60)
                Case "LMMENU", "LMMENUSYSTEM" : Return New Size(400, 40)
                Case "LMBOX" : Return New Size(200, 150)
                Case "LMPANEL", "LMACCORDION", "LMTABCTL" : Return New Size(400, 250)
                Case "LMLINE" : Return New Size(200, 4)
                Case "LMHEADER", "LMFOOTER" : Return New Size(980, 100)
                Case "LMGRP" : Return New Size(0, 0)
                Case "LMSOCIAL", "LMGOOGLETRANSLATE", "LMCOUN" : Return New Size(160, 30)
            End Select
            If code.StartsWith("LMIMG") Then Return New Size(160, 120)
            Return New Size(200, 100)
        End Function

        Private Function NewName(ByVal code As String, Optional ByVal reserved As ICollection(Of String) = Nothing) As String
            Dim baseName As String
            Select Case code
                Case "LMTXT" : baseName = "Text"
                Case "LMMENU" : baseName = "Menu"
                Case "LMBOX" : baseName = "Box"
                Case "LMPANEL" : baseName = "Panel"
                Case "LMGRP" : baseName = "Group"
                Case "LMHEADER" : baseName = "Header"
                Case "LMFOOTER" : baseName = "Footer"
                Case Else
                    If code.StartsWith("LMIMG") Then
                        baseName = "Image"
                    Else
                        Dim c As String = If(code.StartsWith("LM"), code.Substring(2), code)
                        If c = "" Then c = "Element"
                        baseName = c.Substring(0, 1).ToUpper() & c.Substring(1).ToLower()
                    End If
            End Select
            Dim i As Integer = 1
            While FindObject(baseName & i) IsNot Nothing OrElse (reserved IsNot Nothing AndAlso reserved.Contains(baseName & i))
                i += 1
            End While
            Return baseName & i
        End Function

        ''' <summary>Creates an element of the given type on the page (in the active parent) and selects it.</summary>
        Public Function AddObjectNoDlgDim0(ByVal code As String) As String
            EndTextEdit()
            code = If(code, "").Trim().ToUpper()
            If code = "" Then Return ""
            PushUndo()
            Dim o As CLMObject = CreateObject(code)
            m_selection.Clear()
            If Not o.isGroup Then m_selection.Add(o.objectname)
            Changed()
            RaiseSelectionChanged()
            Return o.objectname
        End Function

        Private Function CreateObject(ByVal code As String) As CLMObject
            Dim o As New CLMObject()
            o.m_kernel = Me
            o.objectname = NewName(code)
            o.dllname = code & ".DLL"
            Dim sz As Size = DefaultSize(code)
            o.w = sz.Width
            o.h = sz.Height
            If code = "LMHEADER" OrElse code = "LMFOOTER" Then
                o.m_parent = m_page.objectname
                o.w = m_page.w
                o.y = If(code = "LMHEADER", 0, Math.Max(0, m_page.h - o.h))
            ElseIf code = "LMGRP" Then
                o.m_parent = m_page.objectname
            Else
                Dim parent As CLMObject = FindObject(m_activeParent)
                If parent Is Nothing Then parent = m_page
                o.m_parent = parent.objectname
                ' New elements cascade from the top left of their parent.
                Dim n As Integer = ChildrenOf(parent.objectname).Count
                o.x = Math.Max(0, Math.Min(20 + (n Mod 10) * 20, parent.w - o.w))
                o.y = Math.Max(0, Math.Min(20 + (n Mod 10) * 20, parent.h - o.h))
                If code = "LMTXT" Then
                    o.m_text = "Text"
                    ' A new text takes the palette's text colour.
                    Dim c As Color = MaskColor(2)
                    o.m_textState(4) = c.R & "," & c.G & "," & c.B
                End If
            End If
            m_objects.Add(o)
            Return o
        End Function

        ''' <summary>AddObject("LMGRP") groups the selected elements.</summary>
        Public Sub AddObject(ByVal code As String)
            code = If(code, "").Trim().ToUpper()
            If code <> "LMGRP" Then
                AddObjectNoDlgDim0(code)
                Return
            End If
            Dim sel As List(Of CLMObject) = SelectedObjects()
            If sel.Count = 0 Then Return
            PushUndo()
            Dim g As CLMObject = CreateObject("LMGRP")
            For Each o As CLMObject In sel
                o.groupName = g.objectname
            Next
            Changed()
        End Sub

        Friend Sub Reparent(ByVal name As String, ByVal newParent As CLMObject)
            Dim o As CLMObject = FindObject(name)
            If o Is Nothing OrElse o Is m_page OrElse o Is newParent Then Return
            If Descendants(o).Contains(newParent) Then Return
            PushUndo()
            Dim ax As Integer = o.XRelativeToPage, ay As Integer = o.YRelativeToPage
            o.m_parent = newParent.objectname
            Dim px As Integer = If(newParent Is m_page, 0, newParent.XRelativeToPage)
            Dim py As Integer = If(newParent Is m_page, 0, newParent.YRelativeToPage)
            o.x = ax - px
            o.y = ay - py
            ' A child is drawn after (above) its parent.
            m_objects.Remove(o)
            m_objects.Add(o)
            Changed()
        End Sub

        Private Sub RemoveObject(ByVal o As CLMObject)
            If o Is Nothing OrElse o Is m_page Then Return
            For Each d As CLMObject In Descendants(o)
                m_objects.Remove(d)
                m_selection.Remove(d.objectname)
            Next
            If o.isGroup Then
                For Each m As CLMObject In m_objects
                    If m.groupName = o.objectname Then m.groupName = ""
                Next
            End If
            m_objects.Remove(o)
            m_selection.RemoveAll(Function(n) String.Equals(n, o.objectname, StringComparison.OrdinalIgnoreCase))
            If String.Equals(m_activeParent, o.objectname, StringComparison.OrdinalIgnoreCase) Then m_activeParent = ""
        End Sub

        Public Sub DeleteSelectObjets()
            EndTextEdit()
            Dim l As New List(Of CLMObject)
            For Each n As String In m_selection
                Dim o As CLMObject = FindObject(n)
                If o IsNot Nothing AndAlso o IsNot m_page AndAlso Not o.IsLock Then l.Add(o)
            Next
            If l.Count = 0 Then Return
            PushUndo()
            For Each o As CLMObject In l
                RemoveObject(o)
            Next
            Changed()
            RaiseSelectionChanged()
        End Sub

        Public Sub DeleteOneSelectObjets(ByVal name As String)
            Dim o As CLMObject = FindObject(name)
            If o Is Nothing OrElse o Is m_page Then Return
            PushUndo()
            RemoveObject(o)
            Changed()
            RaiseSelectionChanged()
        End Sub

        ' ---- selection ----
        Public Function GetNSelect() As Integer
            Return m_selection.Count
        End Function

        Public Sub GetListNameSelect(ByRef names As Object)
            If m_selection.Count = 0 Then
                names = Nothing
            Else
                names = m_selection.ToArray()
            End If
        End Sub

        Public Sub SetListNameSelect(ByVal names As Object)
            EndTextEdit()
            m_selection.Clear()
            If names IsNot Nothing Then
                If TypeOf names Is String Then names = New String() {CStr(names)}
                For Each n As Object In CType(names, IEnumerable)
                    If n Is Nothing Then Continue For
                    Dim o As CLMObject = FindObject(CStr(n))
                    If o IsNot Nothing AndAlso Not m_selection.Contains(o.objectname) Then m_selection.Add(o.objectname)
                Next
            End If
            RaiseSelectionChanged()
        End Sub

        Public Sub SelectObjectByName(ByVal name As String)
            SetListNameSelect(New String() {name})
        End Sub

        Public Sub SelectAllClick()
            EndTextEdit()
            m_selection.Clear()
            For Each o As CLMObject In TreeOrder()
                If o Is m_page OrElse o.isGroup OrElse Not o.IsEditVisible Then Continue For
                m_selection.Add(o.objectname)
            Next
            RaiseSelectionChanged()
        End Sub

        Public Sub UnSelectAll()
            EndTextEdit()
            m_dropRect = Rectangle.Empty
            If m_selection.Count = 0 Then Return
            m_selection.Clear()
            RaiseSelectionChanged()
        End Sub

        Public Sub GetExtentSelection(ByRef x1 As Integer, ByRef y1 As Integer, ByRef x2 As Integer, ByRef y2 As Integer)
            Dim r As Rectangle = SelectionBounds(SelectedObjects())
            x1 = r.Left : y1 = r.Top : x2 = r.Right : y2 = r.Bottom
        End Sub

        Private Shared Function SelectionBounds(ByVal l As List(Of CLMObject)) As Rectangle
            If l.Count = 0 Then Return Rectangle.Empty
            Dim r As Rectangle = PageRect(l(0))
            For Each o As CLMObject In l
                r = Rectangle.Union(r, PageRect(o))
            Next
            Return r
        End Function

        Friend Shared Function PageRect(ByVal o As CLMObject) As Rectangle
            Return New Rectangle(o.XRelativeToPage, o.YRelativeToPage, o.w, o.h)
        End Function

        Private Function ParentRect(ByVal o As CLMObject) As Rectangle
            Dim p As CLMObject = o.GetParentObject()
            If p Is Nothing OrElse p Is m_page Then Return New Rectangle(0, 0, m_page.w, m_page.h)
            Return PageRect(p)
        End Function

        Public Sub SetEditVisibleStateToObject(ByVal name As String, ByVal state As Integer)
            Dim o As CLMObject = FindObject(name)
            If o Is Nothing Then Return
            PushUndo()
            o.m_visible = state <> 0
            Changed()
        End Sub

        Public Sub SetLockStateToObject(ByVal name As String, ByVal state As Integer)
            Dim o As CLMObject = FindObject(name)
            If o Is Nothing Then Return
            PushUndo()
            o.m_lock = state <> 0
            Changed()
        End Sub

        ' ---- arranging ----
        Private Const K_LEFT As Integer = &H25
        Private Const K_UP As Integer = &H26
        Private Const K_RIGHT As Integer = &H27
        Private Const K_DOWN As Integer = &H28

        Private Sub MoveToPage(ByVal o As CLMObject, ByVal px As Integer, ByVal py As Integer)
            o.x += px - o.XRelativeToPage
            o.y += py - o.YRelativeToPage
        End Sub

        ''' <summary>Aligns the selection: VK_LEFT/RIGHT/UP/DOWN edges, 2 = centres, 1 = middles.</summary>
        Public Sub AlignClick(ByVal direction As Integer)
            Dim l As List(Of CLMObject) = SelectedObjects(True)
            If l.Count = 0 Then Return
            Dim r As Rectangle = If(l.Count = 1, ParentRect(l(0)), SelectionBounds(l))
            PushUndo()
            For Each o As CLMObject In l
                Dim pr As Rectangle = PageRect(o)
                Select Case direction
                    Case K_LEFT : MoveToPage(o, r.Left, pr.Top)
                    Case K_RIGHT : MoveToPage(o, r.Right - o.w, pr.Top)
                    Case K_UP : MoveToPage(o, pr.Left, r.Top)
                    Case K_DOWN : MoveToPage(o, pr.Left, r.Bottom - o.h)
                    Case 2 : MoveToPage(o, r.Left + (r.Width - o.w) \ 2, pr.Top)
                    Case 1 : MoveToPage(o, pr.Left, r.Top + (r.Height - o.h) \ 2)
                End Select
            Next
            RaiseMoved(False)
        End Sub

        ''' <summary>Centres the selection as a block in its parent: 2 horizontally, 1 vertically.</summary>
        Public Sub CenterClick(ByVal direction As Integer)
            Dim l As List(Of CLMObject) = SelectedObjects(True)
            If l.Count = 0 Then Return
            Dim b As Rectangle = SelectionBounds(l)
            Dim pr As Rectangle = ParentRect(l(0))
            Dim dx As Integer = 0, dy As Integer = 0
            If direction = 2 Then dx = pr.Left + (pr.Width - b.Width) \ 2 - b.Left
            If direction = 1 Then dy = pr.Top + (pr.Height - b.Height) \ 2 - b.Top
            PushUndo()
            For Each o As CLMObject In l
                o.x += dx
                o.y += dy
            Next
            RaiseMoved(False)
        End Sub

        ''' <summary>Sets an equal gap between the selected elements: 2 horizontally, 1 vertically.</summary>
        Public Sub SpacingClick(ByVal direction As Integer, ByVal gap As Integer)
            Dim l As List(Of CLMObject) = SelectedObjects(True)
            If l.Count < 2 Then Return
            PushUndo()
            If direction = 2 Then
                l.Sort(Function(a, b) a.XRelativeToPage.CompareTo(b.XRelativeToPage))
                Dim nx As Integer = l(0).XRelativeToPage + l(0).w + gap
                For i As Integer = 1 To l.Count - 1
                    MoveToPage(l(i), nx, l(i).YRelativeToPage)
                    nx += l(i).w + gap
                Next
            Else
                l.Sort(Function(a, b) a.YRelativeToPage.CompareTo(b.YRelativeToPage))
                Dim ny As Integer = l(0).YRelativeToPage + l(0).h + gap
                For i As Integer = 1 To l.Count - 1
                    MoveToPage(l(i), l(i).XRelativeToPage, ny)
                    ny += l(i).h + gap
                Next
            End If
            RaiseMoved(False)
        End Sub

        ''' <summary>Gives the selection the size of the first selected element: 3 width, 4 height, 5 both.</summary>
        Public Sub MakeSameSizeClick(ByVal mode As Integer)
            Dim l As List(Of CLMObject) = SelectedObjects(True)
            If l.Count < 2 Then Return
            PushUndo()
            For i As Integer = 1 To l.Count - 1
                If mode = 3 OrElse mode = 5 Then l(i).w = l(0).w
                If mode = 4 OrElse mode = 5 Then l(i).h = l(0).h
            Next
            Changed()
        End Sub

        ''' <summary>Stretches one edge of each selected element to the outermost edge of the selection (or of the parent for one element).</summary>
        Public Sub EnlargeClick(ByVal direction As Integer)
            Dim l As List(Of CLMObject) = SelectedObjects(True)
            If l.Count = 0 Then Return
            Dim r As Rectangle = If(l.Count = 1, ParentRect(l(0)), SelectionBounds(l))
            PushUndo()
            For Each o As CLMObject In l
                Dim pr As Rectangle = PageRect(o)
                Select Case direction
                    Case K_LEFT
                        o.w += pr.Left - r.Left
                        MoveToPage(o, r.Left, pr.Top)
                    Case K_RIGHT
                        o.w = r.Right - pr.Left
                    Case K_UP
                        o.h += pr.Top - r.Top
                        MoveToPage(o, pr.Left, r.Top)
                    Case K_DOWN
                        o.h = r.Bottom - pr.Top
                End Select
            Next
            Changed()
        End Sub

        Public Sub BringToFrontClick()
            Dim l As List(Of CLMObject) = SelectedObjects()
            If l.Count = 0 Then Return
            PushUndo()
            For Each o As CLMObject In l
                m_objects.Remove(o)
                m_objects.Add(o)
            Next
            RaiseMoved(True)
        End Sub

        Public Sub SendToBackClick()
            Dim l As List(Of CLMObject) = SelectedObjects()
            If l.Count = 0 Then Return
            PushUndo()
            For i As Integer = l.Count - 1 To 0 Step -1
                m_objects.Remove(l(i))
                m_objects.Insert(1, l(i))
            Next
            RaiseMoved(True)
        End Sub

        ' Up swaps the element with the sibling before it (GetChildsName order), down with the one
        ' after it; the caller moves its tree node itself, so no ElementMoved is raised.
        Private Sub SwapWithSibling(ByVal name As String, ByVal up As Boolean)
            Dim o As CLMObject = FindObject(name)
            If o Is Nothing OrElse o Is m_page Then Return
            Dim sib As List(Of CLMObject) = ChildrenOf(o.m_parent)
            Dim i As Integer = sib.IndexOf(o)
            Dim j As Integer = If(up, i - 1, i + 1)
            If i < 0 OrElse j < 0 OrElse j >= sib.Count Then Return
            PushUndo()
            Dim a As Integer = m_objects.IndexOf(o), b As Integer = m_objects.IndexOf(sib(j))
            m_objects(a) = sib(j)
            m_objects(b) = o
            Changed()
        End Sub

        Public Sub ZorderUP(ByVal name As String)
            SwapWithSibling(name, True)
        End Sub

        Public Sub ZorderDOWN(ByVal name As String)
            SwapWithSibling(name, False)
        End Sub

        ''' <summary>Lays out floating, docked and full-width children inside their parents.</summary>
        Public Sub PlaceFloatingBoxs()
            For Each p As CLMObject In TreeOrder()
                If Not (p Is m_page OrElse p.IsCanBeParent) Then Continue For
                Dim kids As List(Of CLMObject) = ChildrenOf(p.objectname)
                Dim innerL As Integer = p.padding_left, innerR As Integer = p.w - p.padding_right
                Dim innerT As Integer = p.padding_top, innerB As Integer = p.h - p.padding_bottom
                If p Is m_page Then innerL = 0 : innerR = m_page.w : innerT = 0 : innerB = m_page.h
                ' docked children first: top ones stack downwards, bottom ones upwards
                For Each c As CLMObject In kids
                    If c.DockInParent = 1 Then
                        c.x = innerL + c.margin_left : c.y = innerT + c.margin_top
                        c.w = Math.Max(1, innerR - innerL - c.margin_left - c.margin_right)
                        innerT = c.y + c.h + c.margin_bottom
                    ElseIf c.DockInParent = 2 Then
                        c.x = innerL + c.margin_left
                        c.w = Math.Max(1, innerR - innerL - c.margin_left - c.margin_right)
                        c.y = innerB - c.margin_bottom - c.h
                        innerB = c.y - c.margin_top
                    ElseIf c.IsFullWidth <> 0 Then
                        c.x = innerL + c.margin_left
                        c.w = Math.Max(1, innerR - innerL - c.margin_left - c.margin_right)
                    End If
                Next
                ' floating children flow in rows: 1 from the left, 2 from the right
                Dim lx As Integer = innerL, rx As Integer = innerR, rowTop As Integer = innerT, rowH As Integer = 0
                For Each c As CLMObject In kids
                    If c.DockInParent <> 0 OrElse c.floating = 0 Then Continue For
                    Dim fw As Integer = c.margin_left + c.w + c.margin_right
                    If c.clear <> 0 OrElse (rx - lx < fw AndAlso rowH > 0) Then
                        rowTop += rowH : rowH = 0 : lx = innerL : rx = innerR
                    End If
                    If c.floating = 2 Then
                        c.x = rx - c.margin_right - c.w
                        rx -= fw
                    Else
                        c.x = lx + c.margin_left
                        lx += fw
                    End If
                    c.y = rowTop + c.margin_top
                    rowH = Math.Max(rowH, c.margin_top + c.h + c.margin_bottom)
                Next
                ' centred children when the parent asks for it (2 = centre, 3 = right)
                If p.IsChildsAlign = 2 OrElse p.IsChildsAlign = 3 Then
                    For Each c As CLMObject In kids
                        If c.DockInParent <> 0 OrElse c.floating <> 0 Then Continue For
                        c.x = If(p.IsChildsAlign = 2, innerL + (innerR - innerL - c.w) \ 2, innerR - c.w - c.margin_right)
                    Next
                End If
            Next
            Redraw()
        End Sub

        Public Sub ReflectSizeChange(ByVal name As String)
            Dim o As CLMObject = FindObject(name)
            If o IsNot Nothing AndAlso o.autoheight Then o.ReGenerate()
            Changed()
        End Sub

        Public Sub ReflectPropertyChange(ByVal name As String)
            Changed()
        End Sub

        Public Sub RegenerateObjects()
            For Each o As CLMObject In m_objects.ToArray()
                o.ReGenerate()
            Next
            Redraw()
        End Sub

        ' ---- links and page properties ----
        Public Sub LinkClick()
            Dim l As List(Of CLMObject) = SelectedObjects()
            If l.Count = 0 OrElse Not l(0).SupportLink Then Return
            Dim s As String = InputBox("Link (page file or web address):", m_appName, l(0).m_link)
            RaiseEvent ActivateApplication()
            If s = l(0).m_link Then Return
            PushUndo()
            l(0).m_link = s
            Changed()
        End Sub

        ''' <summary>The link of the element under a point given in screen coordinates.</summary>
        Public Function IsLink(ByVal x As Integer, ByVal y As Integer) As String
            If m_control Is Nothing Then Return ""
            Dim o As CLMObject = HitTest(m_control.PointToClient(New Point(x, y)))
            If o Is Nothing Then Return ""
            Return o.LinkTarget
        End Function

        Public Sub PageModifyClick()
            Dim s As String = InputBox("Page title:", m_appName, m_page.CaptionTitle)
            RaiseEvent ActivateApplication()
            m_page.CaptionTitle = s
        End Sub

        ' ---- clipboard ----
        Private Function ClipboardFormat() As String
            Dim f As String = ""
            GetApplicationData("CLIPBOARD_FORMAT_ID", f)
            Return f
        End Function

        ''' <summary>The selected elements and their descendants, one line each.</summary>
        Private Function SerializeSelection() As String
            Dim sb As New StringBuilder()
            Dim done As New List(Of CLMObject)
            For Each o As CLMObject In SelectedObjects()
                If done.Contains(o) Then Continue For
                Dim ax As Integer = o.XRelativeToPage, ay As Integer = o.YRelativeToPage
                Dim saveX As Integer = o.x, saveY As Integer = o.y, saveP As String = o.m_parent
                o.x = ax : o.y = ay : o.m_parent = ""
                sb.AppendLine(o.Serialize())
                o.x = saveX : o.y = saveY : o.m_parent = saveP
                done.Add(o)
                For Each d As CLMObject In Descendants(o)
                    sb.AppendLine(d.Serialize())
                    done.Add(d)
                Next
            Next
            Return sb.ToString()
        End Function

        Public Sub CopyClick()
            If SelectedObjects().Count = 0 Then Return
            Dim data As New DataObject()
            data.SetData(ClipboardFormat(), SerializeSelection())
            Clipboard.SetDataObject(data, True)
        End Sub

        Public Sub CutClick()
            If SelectedObjects(True).Count = 0 Then Return
            CopyClick()
            DeleteSelectObjets()
        End Sub

        ''' <summary>Adds the elements on the clipboard to the page as new elements.</summary>
        Public Sub PasteClick()
            Dim d As IDataObject = Clipboard.GetDataObject()
            If d Is Nothing OrElse Not d.GetDataPresent(ClipboardFormat()) Then Return
            Dim text As String = TryCast(d.GetData(ClipboardFormat()), String)
            If String.IsNullOrEmpty(text) Then Return
            PasteLines(text, 10, 10, True)
        End Sub

        ''' <summary>Pastes element lines; top-level ones go to the page offset by (dx, dy) or placed at (dx, dy).</summary>
        Private Sub PasteLines(ByVal text As String, ByVal dx As Integer, ByVal dy As Integer, ByVal offset As Boolean)
            EndTextEdit()
            Dim items As New List(Of CLMObject)
            For Each raw As String In text.Split(CChar(vbLf))
                Dim line As String = raw.TrimEnd(CChar(vbCr))
                If line.StartsWith("ELEM" & vbTab) Then items.Add(CLMObject.Deserialize(line, Me))
            Next
            If items.Count = 0 Then Return
            PushUndo()
            Dim renames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each o As CLMObject In items
                Dim newN As String = If(FindObject(o.objectname) Is Nothing AndAlso Not renames.ContainsValue(o.objectname), o.objectname, NewName(o.TypeCode, renames.Values))
                renames(o.objectname) = newN
            Next
            Dim minX As Integer = Integer.MaxValue, minY As Integer = Integer.MaxValue
            For Each o As CLMObject In items
                If o.m_parent = "" OrElse Not renames.ContainsKey(o.m_parent) Then
                    minX = Math.Min(minX, o.x) : minY = Math.Min(minY, o.y)
                End If
            Next
            m_selection.Clear()
            Dim newNames As New List(Of String)
            For Each o As CLMObject In items
                Dim top As Boolean = o.m_parent = "" OrElse Not renames.ContainsKey(o.m_parent)
                o.objectname = renames(o.objectname)
                If top Then
                    o.m_parent = m_page.objectname
                    If offset Then
                        o.x += dx : o.y += dy
                    Else
                        o.x = o.x - minX + dx : o.y = o.y - minY + dy
                    End If
                    m_selection.Add(o.objectname)
                Else
                    o.m_parent = renames(o.m_parent)
                End If
                If o.groupName <> "" Then
                    If renames.ContainsKey(o.groupName) Then
                        o.groupName = renames(o.groupName)
                    ElseIf FindObject(o.groupName) Is Nothing Then
                        o.groupName = ""
                    End If
                End If
                m_objects.Add(o)
                newNames.Add(o.objectname)
            Next
            Changed()
            For Each n As String In newNames
                RaiseEvent ElementDuplicated(n)
            Next
            RaiseSelectionChanged()
        End Sub

        ''' <summary>Saves the selection as a block folder under the project's Blocs folder; returns the folder.</summary>
        Public Function CopyToRepository(ByVal projectDir As String) As String
            Dim l As List(Of CLMObject) = SelectedObjects()
            If l.Count = 0 Then Return ""
            Dim blocs As String = Path.Combine(If(projectDir, "").TrimEnd("\"c, "/"c), "Blocs")
            Dim i As Integer = 1
            While Directory.Exists(Path.Combine(blocs, "Block" & i))
                i += 1
            End While
            Dim dir As String = Path.Combine(blocs, "Block" & i)
            Directory.CreateDirectory(dir)
            Dim b As Rectangle = SelectionBounds(l)
            Dim floatingValue As Integer = If(l.Count = 1, l(0).floating, 0)
            File.WriteAllLines(Path.Combine(dir, "meta.txt"), {"Block" & i, "BLOCK", CStr(l.Count), "SIZE " & b.Width & " " & b.Height & " " & floatingValue}, New UTF8Encoding(False))
            File.WriteAllText(Path.Combine(dir, "elements.txt"), SerializeSelection(), New UTF8Encoding(False))
            Return dir
        End Function

        ''' <summary>Pastes blocks "REPOSITORY:dir1;dir2" at (x, y) (or at the top left when atTopLeft).</summary>
        Public Sub PasteFromRepository(ByVal atTopLeft As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal list As String)
            m_dropRect = Rectangle.Empty
            Dim s As String = If(list, "")
            Dim p As Integer = s.IndexOf("REPOSITORY:", StringComparison.OrdinalIgnoreCase)
            If p >= 0 Then s = s.Substring(p + "REPOSITORY:".Length)
            For Each dir As String In s.Split(";"c)
                If dir.Trim() = "" Then Continue For
                Dim f As String = Path.Combine(dir.Trim(), "elements.txt")
                If Not File.Exists(f) Then Continue For
                PasteLines(File.ReadAllText(f, Encoding.UTF8), If(atTopLeft, 20, x), If(atTopLeft, 20, y), False)
            Next
        End Sub

        ' ---- misc ----
        Public Sub GetWH(ByRef w As Integer, ByRef h As Integer)
            w = m_page.w
            h = m_page.h
        End Sub

        Public Function GetPageHBitmap() As Integer
            ' No HBITMAP is handed out (a handle in an Integer crashes libgdiplus).
            Return 0
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Detach()
        End Sub

        Public Sub DllExit()
            Detach()
        End Sub
    End Class

End Namespace
