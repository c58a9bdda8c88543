' Stand-in for LMHypAppWRP10 (the maker's native application layer: document, project,
' preferences, licence, web output), which can't be had here. Plain versions: the document
' drives an in-memory LMHypKernelWrp10.CLMKernel, the project is a key=value text file,
' preferences are a text file in the user's application data folder, and the licence check
' stays in force (it never reports a valid licence).
Imports System.IO
Imports System.Text
Imports LMHypKernelWrp10

Namespace LMHypAppWRP10

    ''' <summary>A page document: owns the kernel and draws into the control it is initialised with.</summary>
    Public Class CLMDocument
        Implements IDisposable

        Private m_kernel As New CLMKernel()

        ''' <summary>
        ''' Initialise(target, regKey, environment, cdrom, exePath, appName, comName, wrpName,
        ''' helpFile, flags, mobile): the page is painted into the target control; for a form, into
        ''' its "panelPlay" panel when it has one. An MDI frame gets no drawing (a kernel only).
        ''' A non-zero last argument makes the kernel a jQuery Mobile one.
        ''' </summary>
        Public Sub Initialise(ByVal target As Object, ByVal regKey As String, ByVal environment As String, ByVal cdrom As String,
                              ByVal exePath As String, ByVal appName As String, ByVal comName As String, ByVal wrpName As String,
                              ByVal helpFile As String, ByVal flags As Integer, ByVal mobile As Integer)
            m_kernel.m_regKey = If(regKey, "")
            m_kernel.m_appName = If(appName, "")
            m_kernel.m_mobile = mobile <> 0
            ' The engine keeps its environment under the user's key it is given, where the program
            ' reads its "don't show again" values.
            Dim base As String = ""
            m_kernel.GetRegKeyBase(base)
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(base & environment).Close()
            If helpFile <> "" Then
                Try
                    m_kernel.m_helpFile = If(Path.IsPathRooted(helpFile) OrElse exePath = "", helpFile, Path.Combine(Path.GetDirectoryName(exePath), helpFile))
                Catch
                    m_kernel.m_helpFile = helpFile
                End Try
            End If
            Dim ctl As Control = TryCast(target, Control)
            Dim frm As Form = TryCast(target, Form)
            If frm IsNot Nothing Then
                If frm.IsMdiContainer Then
                    ctl = Nothing
                Else
                    Dim found() As Control = frm.Controls.Find("panelPlay", True)
                    If found.Length > 0 Then ctl = found(0)
                End If
            End If
            If ctl IsNot Nothing Then m_kernel.Attach(ctl)
        End Sub

        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = m_kernel
        End Sub

        ''' <summary>2 = edit (create) mode, 0 = play mode.</summary>
        Public Sub SetMode(ByVal mode As Integer)
            m_kernel.EndTextEdit()
            m_kernel.m_mode = mode
            m_kernel.Redraw()
        End Sub

        Public Sub LoadFile(ByVal filename As String)
            m_kernel.LoadPage(filename)
        End Sub

        ''' <summary>The visible area of the page in the control.</summary>
        Public Sub SetExtent(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
            m_kernel.Redraw()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_kernel.Detach()
        End Sub
    End Class

    ''' <summary>A project: a plain text file of key=value lines.</summary>
    Public Class CLMProject
        Implements IDisposable

        Private m_kernel As CLMKernel

        Public Filename As String = ""
        Public FirstPageFilename As String = ""
        Public LMLFilename As String = ""
        Public LMLDescription As String = ""
        Public adminUser As String = ""
        Public adminPassword As String = ""
        Public UseAdmin As Boolean
        Public startPage As String = ""
        Public projectAlignment As Integer
        Public Version As Double
        Public fillPct As Integer
        Public GenPag As Integer
        Public GoogleAnalytics As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal kernel As CLMKernel)
            m_kernel = kernel
        End Sub

        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = m_kernel
        End Sub

        ''' <summary>Reads the project; Version stays 0 when the file can't be read.</summary>
        Public Sub LoadFile(ByVal projectFile As String)
            Version = 0
            Filename = If(projectFile, "")
            Dim dir As String = ""
            Try
                dir = Path.GetDirectoryName(Filename)
            Catch
            End Try
            If Not File.Exists(Filename) Then Return
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Try
                For Each line As String In File.ReadAllLines(Filename, Encoding.UTF8)
                    Dim p As Integer = line.IndexOf("="c)
                    If p > 0 Then d(line.Substring(0, p).Trim()) = line.Substring(p + 1)
                Next
            Catch
                Return
            End Try
            Dim gs = Function(k As String) As String
                         Dim v As String = Nothing
                         Return If(d.TryGetValue(k, v), v, "")
                     End Function
            Dim gi = Function(k As String) As Integer
                         Dim v As Integer
                         Integer.TryParse(gs(k), v)
                         Return v
                     End Function
            Dim first As String = gs("FirstPageFilename")
            If first <> "" Then
                first = first.Replace("\"c, Path.DirectorySeparatorChar).Replace("/"c, Path.DirectorySeparatorChar)
                FirstPageFilename = If(Path.IsPathRooted(first), first, Path.Combine(dir, first))
            Else
                ' a project without a first page uses the first page file of its folder
                Dim pages() As String = {}
                Try
                    pages = Directory.GetFiles(If(dir = "", ".", dir), "*.pag")
                Catch
                End Try
                Array.Sort(pages, StringComparer.OrdinalIgnoreCase)
                FirstPageFilename = If(pages.Length > 0, pages(0), "")
            End If
            LMLFilename = gs("LMLFilename")
            LMLDescription = gs("LMLDescription")
            adminUser = gs("adminUser")
            adminPassword = gs("adminPassword")
            UseAdmin = gs("UseAdmin").Equals("True", StringComparison.OrdinalIgnoreCase) OrElse gs("UseAdmin") = "1"
            startPage = gs("startPage")
            projectAlignment = gi("projectAlignment")
            fillPct = gi("fillPct")
            GenPag = gi("GenPag")
            GoogleAnalytics = gs("GoogleAnalytics")
            Dim ver As Double
            If Not Double.TryParse(gs("Version"), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, ver) OrElse ver <= 0 Then ver = 10
            Version = ver
        End Sub

        ''' <summary>Writes the project (a loaded .xsc is saved under the .lwc name).</summary>
        Public Sub Save()
            If Filename = "" Then Return
            Dim ext As String = Path.GetExtension(Filename).ToLower()
            If ext = ".xsc" Then Filename = Path.ChangeExtension(Filename, ".lwc")
            Dim dir As String = Path.GetDirectoryName(Filename)
            Dim first As String = FirstPageFilename
            If first <> "" AndAlso dir <> "" AndAlso first.StartsWith(dir, StringComparison.OrdinalIgnoreCase) Then first = first.Substring(dir.Length).TrimStart("\"c, "/"c)
            If Version <= 0 Then Version = 10
            Dim lines As New List(Of String) From {
                "Filename=" & Path.GetFileName(Filename),
                "FirstPageFilename=" & first,
                "startPage=" & startPage,
                "projectAlignment=" & projectAlignment,
                "adminUser=" & adminUser,
                "adminPassword=" & adminPassword,
                "UseAdmin=" & UseAdmin.ToString(),
                "GoogleAnalytics=" & GoogleAnalytics,
                "LMLFilename=" & LMLFilename,
                "LMLDescription=" & LMLDescription,
                "fillPct=" & fillPct,
                "GenPag=" & GenPag,
                "Version=" & Version.ToString(Globalization.CultureInfo.InvariantCulture)}
            File.WriteAllLines(Filename, lines, New UTF8Encoding(False))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_kernel = Nothing
        End Sub
    End Class

    ''' <summary>User preferences kept between runs in ApplicationData\DalriTia\preferences.txt.</summary>
    Public Class CLMPreference
        Implements IDisposable

        Private m_settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private m_browsers As New List(Of String())
        Private m_history As New List(Of String)
        Private Const MaxHistory As Integer = 10

        Public GridActive As Integer
        Public GridVisible As Integer
        Public GridW As Integer = 10
        Public GridH As Integer = 10
        Public GridColorR As Integer = 200
        Public GridColorG As Integer = 200
        Public GridColorB As Integer = 200
        Public NestingModeActive As Boolean

        Public Shared ReadOnly Property Folder As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DalriTia")
            End Get
        End Property

        Private ReadOnly Property PrefFile As String
            Get
                Return Path.Combine(Folder, "preferences.txt")
            End Get
        End Property

        Public Sub New()
            If Not File.Exists(PrefFile) Then Return
            Try
                For Each line As String In File.ReadAllLines(PrefFile, Encoding.UTF8)
                    Dim p As Integer = line.IndexOf("="c)
                    If p <= 0 Then Continue For
                    Dim k As String = line.Substring(0, p)
                    Dim v As String = line.Substring(p + 1)
                    If k.StartsWith("browser.") Then
                        Dim t As Integer = v.IndexOf(vbTab)
                        If t >= 0 Then m_browsers.Add(New String() {v.Substring(0, t), v.Substring(t + 1)})
                    ElseIf k.StartsWith("history.") Then
                        m_history.Add(v)
                    Else
                        m_settings(k) = v
                    End If
                Next
            Catch
            End Try
            GridActive = GetInt("Grid.Active", 0)
            GridVisible = GetInt("Grid.Visible", 0)
            GridW = GetInt("Grid.W", 10)
            GridH = GetInt("Grid.H", 10)
            GridColorR = GetInt("Grid.R", 200)
            GridColorG = GetInt("Grid.G", 200)
            GridColorB = GetInt("Grid.B", 200)
            NestingModeActive = GetSetting("NestingModeActive", "False") = "True"
        End Sub

        Private Function GetInt(ByVal key As String, ByVal def As Integer) As Integer
            Dim v As Integer
            If Integer.TryParse(GetSetting(key, def.ToString()), v) Then Return v
            Return def
        End Function

        Public Function GetSetting(ByVal key As String, ByVal defaultValue As Object) As String
            Dim s As String = Nothing
            If m_settings.TryGetValue(key, s) Then Return s
            Return If(defaultValue Is Nothing, "", CStr(defaultValue))
        End Function

        Public Sub SaveSetting(ByVal key As String, ByVal value As Object)
            m_settings(key) = If(value Is Nothing, "", CStr(value)).Replace(vbCr, " ").Replace(vbLf, " ")
            Save()
        End Sub

        Public Sub Save()
            m_settings("Grid.Active") = GridActive.ToString()
            m_settings("Grid.Visible") = GridVisible.ToString()
            m_settings("Grid.W") = GridW.ToString()
            m_settings("Grid.H") = GridH.ToString()
            m_settings("Grid.R") = GridColorR.ToString()
            m_settings("Grid.G") = GridColorG.ToString()
            m_settings("Grid.B") = GridColorB.ToString()
            m_settings("NestingModeActive") = If(NestingModeActive, "True", "False")
            Dim lines As New List(Of String)
            For Each kv As KeyValuePair(Of String, String) In m_settings
                lines.Add(kv.Key & "=" & kv.Value)
            Next
            For i As Integer = 0 To m_browsers.Count - 1
                lines.Add("browser." & i & "=" & m_browsers(i)(0) & vbTab & m_browsers(i)(1))
            Next
            For i As Integer = 0 To m_history.Count - 1
                lines.Add("history." & i & "=" & m_history(i))
            Next
            Try
                Directory.CreateDirectory(Folder)
                File.WriteAllLines(PrefFile, lines, New UTF8Encoding(False))
            Catch
            End Try
        End Sub

        ' ---- browsers ----
        Public Function GetBrowserCount() As Integer
            Return m_browsers.Count
        End Function

        Public Sub GetBrowser(ByVal i As Integer, ByRef name As String, ByRef exePath As String)
            If i < 0 OrElse i >= m_browsers.Count Then
                name = "" : exePath = ""
                Return
            End If
            name = m_browsers(i)(0)
            exePath = m_browsers(i)(1)
        End Sub

        Public Sub AddBrowser(ByVal name As String, ByVal exePath As String)
            m_browsers.Add(New String() {If(name, "").Replace(vbTab, " "), If(exePath, "")})
        End Sub

        Public Sub ClearBrowsers()
            m_browsers.Clear()
        End Sub

        Public Sub SaveBrowsers()
            Save()
        End Sub

        ' ---- recent projects ----
        Public Function GetNbHistoryFiles() As Integer
            Return m_history.Count
        End Function

        Public Function GetHistoryFile(ByVal i As Integer) As String
            If i < 0 OrElse i >= m_history.Count Then Return ""
            Return m_history(i)
        End Function

        Public Sub SetHistoryFile(ByVal filename As String)
            If String.IsNullOrEmpty(filename) Then Return
            m_history.RemoveAll(Function(f) String.Equals(f, filename, StringComparison.OrdinalIgnoreCase))
            m_history.Insert(0, filename)
            While m_history.Count > MaxHistory
                m_history.RemoveAt(m_history.Count - 1)
            End While
            Save()
        End Sub

        Public Sub RemoveHistoryFile(ByVal filename As String)
            m_history.RemoveAll(Function(f) String.Equals(f, filename, StringComparison.OrdinalIgnoreCase))
            Save()
        End Sub

        ' ---- window ----
        Public Sub GetApplicationBound(ByRef left As Object, ByRef top As Object, ByRef width As Object, ByRef height As Object, ByRef state As Object, ByRef splitRatio As Object)
            left = GetInt("Window.Left", 0)
            top = GetInt("Window.Top", 0)
            width = GetInt("Window.Width", 0)
            height = GetInt("Window.Height", 0)
            state = GetInt("Window.State", 0)
            Dim d As Double
            If Not Double.TryParse(GetSetting("Window.Split", "0"), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then d = 0
            splitRatio = d
        End Sub

        Public Sub SetApplicationBound(ByVal state As Object, ByVal left As Object, ByVal top As Object, ByVal width As Object, ByVal height As Object, ByVal splitRatio As Object)
            m_settings("Window.State") = CLng(state).ToString()
            m_settings("Window.Left") = CLng(left).ToString()
            m_settings("Window.Top") = CLng(top).ToString()
            m_settings("Window.Width") = CLng(width).ToString()
            m_settings("Window.Height") = CLng(height).ToString()
            m_settings("Window.Split") = CDbl(splitRatio).ToString(Globalization.CultureInfo.InvariantCulture)
            Save()
        End Sub

        ''' <summary>The name of the installer the program came with (a template download request).</summary>
        Public ReadOnly Property InstallerName As String
            Get
                Return GetSetting("InstallerName", "")
            End Get
        End Property

        Public Sub DeleteInstallerName()
            m_settings.Remove("InstallerName")
            Save()
        End Sub

        ''' <summary>Hands the grid settings to a kernel.</summary>
        Public Sub SetKenelPreference(ByVal kernel As CLMKernel)
            If kernel Is Nothing Then Return
            kernel.SetGrid(GridVisible <> 0, GridActive <> 0, GridW, GridH, Color.FromArgb(Math.Max(0, Math.Min(255, GridColorR)), Math.Max(0, Math.Min(255, GridColorG)), Math.Max(0, Math.Min(255, GridColorB))))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Save()
        End Sub
    End Class

    ''' <summary>
    ''' The licence component. The check stays in force: no code makes this copy valid here.
    ''' </summary>
    Public Class CLMLicence
        Implements IDisposable

        Public Function IsValid(ByVal kind As Integer) As Integer
            Return 0
        End Function

        Public Function GetDaysLeft() As Integer
            Return 0
        End Function

        ''' <summary>Entering a code changes nothing; -1 = not accepted.</summary>
        Public Function SetCode(ByVal code As String) As Long
            Return -1
        End Function

        ''' <summary>The machine code, derived from the machine name.</summary>
        Public Function GetCode() As String
            Dim h As UInteger = 2166136261UI
            For Each c As Char In Environment.MachineName.ToUpperInvariant()
                h = CUInt((CULng(h Xor CUInt(AscW(c))) * 16777619UL) And &HFFFFFFFFUL)
            Next
            Return h.ToString("X8")
        End Function

        Public Function GetBatchNumber() As Integer
            Return 0
        End Function

        ''' <summary>Records this run (date and machine code) in the preferences folder.</summary>
        Public Sub SaveLastID()
            Try
                Directory.CreateDirectory(CLMPreference.Folder)
                File.WriteAllText(Path.Combine(CLMPreference.Folder, "lastid.txt"), GetCode() & " " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"), New UTF8Encoding(False))
            Catch
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Web output of the current page and previews in a browser.</summary>
    Public Class CLMAppUtil
        Implements IDisposable

        ''' <summary>Writes an HTML page of the kernel's current page: absolutely positioned divs.</summary>
        Public Sub CreateWebPage(ByVal kernel As CLMKernel, ByVal filename As String)
            kernel.WriteHtml(filename)
        End Sub

        ''' <summary>Writes the current page's HTML and opens it in the given browser (or the default one).</summary>
        Public Sub ViewInBrowser(ByVal kernel As CLMKernel, ByVal exe As String)
            Dim f As String = ""
            kernel.GetCurrentHTMLName(f)
            CreateWebPage(kernel, f)
            StartBrowser(exe, f)
        End Sub

        Public Sub ViewPageInBrowser(ByVal kernel As CLMKernel, ByVal exe As String, ByVal page As String)
            Dim f As String = ""
            kernel.GetCurrentHTMLName(f)
            CreateWebPage(kernel, f)
            StartBrowser(exe, If(String.IsNullOrEmpty(page), f, page))
        End Sub

        Private Shared Sub StartBrowser(ByVal exe As String, ByVal target As String)
            If String.IsNullOrEmpty(exe) Then
                System.Diagnostics.Process.Start(target)
            Else
                System.Diagnostics.Process.Start(exe, """" & target & """")
            End If
        End Sub

        ''' <summary>The thumbnail beside a page: "~tn_" + page name + ".gif".</summary>
        Public Function GetPageThumbnailFilename(ByVal pageFile As Object) As String
            Dim f As String = CStr(pageFile)
            Return Path.Combine(Path.GetDirectoryName(f), "~tn_" & Path.GetFileNameWithoutExtension(f) & ".gif")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

Namespace LMComponent10

    ''' <summary>Licence platform codes passed to CLMLicence.IsValid.</summary>
    Public Class CLMLicence
        Public Enum Platform
            eWindows = 1
        End Enum
    End Class

End Namespace
