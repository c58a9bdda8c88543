' The web jobs, from the main window on an open project: preview, external browsers, upload and
' the companion programs, the key web service, site optimisation, the page dialogs, the template
' download, the grammar tools and the help links; then the reference rules site optimisation
' rests on. Links the program gives to the shell go to a stand-in "xdg-open" put first on PATH,
' which writes them to a file; the companion stand-in writes how it was started to another.
Imports System.IO.Compression
Imports System.Linq
Imports System.Reflection

Public Class WebTests
    Implements IDisposable

    Private ReadOnly m_dir As String = Path.Combine(Path.GetTempPath(), "dalritia-web-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_links As String
    Private ReadOnly m_started As String
    ''' <summary>
    ''' PATH and XDG_CONFIG_HOME are captured as the instance is built, so Dispose can put them
    ''' back.
    ''' </summary>
    Private ReadOnly m_oldPath As String = Environment.GetEnvironmentVariable("PATH")
    Private ReadOnly m_oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

    Public Sub New()
        Directory.CreateDirectory(m_dir)
        m_links = Path.Combine(m_dir, "links.txt")
        m_started = Path.Combine(m_dir, "started.txt")
        Dim opener As String = Path.Combine(m_dir, "xdg-open")
        ' The script appends "$@", meaning all of its arguments, to the links file, so every link
        ' the program opens is kept in order.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & m_links & "'" & vbLf)
        ' WaitForExit makes sure the script is executable before any test can reach it.
        Process.Start("chmod", "+x """ & opener & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", m_dir & ":" & m_oldPath)
        Environment.SetEnvironmentVariable("DALRITIA_COMPANION_LOG", m_started)
        ' Preferences (browsers, installer name) go to a folder of their own.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(m_dir, "config"))
    End Sub

    ''' <summary>
    ''' Dispose restores PATH and XDG_CONFIG_HOME. Setting the companion log variable to Nothing
    ''' removes it from the environment.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("PATH", m_oldPath)
        Environment.SetEnvironmentVariable("DALRITIA_COMPANION_LOG", Nothing)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_oldConfig)
    End Sub

#Region "Helpers"
    ''' <summary>From a timer, hands each visible window to act (the modal dialogs of a job).</summary>
    Private Shared Function Answer(ByVal act As Action(Of Form)) As Timer
        ' Unlike the one-form helper in StartTests, this hands every visible window except the
        ' main and document windows to act on each 150 ms tick. A dialog still open on a later
        ' tick is handed over again, which is why the callers below keep flags or check the
        ' dialog's state.
        Dim tm As New Timer With {.Interval = 150}
        AddHandler tm.Tick, Sub()
                                ' OpenForms is copied into a list first, so act can close forms
                                ' without changing the collection being looped over.
                                For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                    If f.Visible AndAlso Not TypeOf f Is DalriTia.FormApp AndAlso Not TypeOf f Is DalriTia.FormDocument Then act(f)
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>The text of a message box (Mono's message box window), else Nothing.</summary>
    Private Shared Function MessageText(ByVal f As Form) As String
        ' Other forms give Nothing, and callers use that to tell message boxes from other dialogs.
        If f.GetType().Name <> "MessageBoxForm" Then Return Nothing
        ' The text is read through reflection from the non-public field msgbox_text of Mono's
        ' message box.
        Return CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
    End Function

    ''' <summary>Clicks the button of a message box whose text starts with caption.</summary>
    Private Shared Sub ClickButton(ByVal f As Form, ByVal caption As String)
        For Each c As Control In f.Controls
            ' The "&" mnemonic markers are removed first, so "&Yes" matches "Yes". Only the first
            ' matching button is clicked.
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "").StartsWith(caption) Then CType(c, Button).PerformClick() : Return
        Next
    End Sub

    Private Shared Function Text(ByVal file As String) As String
        ' A missing file reads as "", so the Contains checks inside WaitFor simply fail until the
        ' log has been written, instead of throwing.
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    Private Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        ' The field is looked up on FormApp, public or not. The result is an Object, so callers
        ' call its members late bound, as with pref.GetBrowserCount().
        Return GetType(DalriTia.FormApp).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    ''' <summary>
    ''' True when the click gives its link to the shell (Process.Start): the link opens, or, where
    ''' Mono finds no program to open links (as here), Process.Start fails, called from handler.
    ''' </summary>
    Private Shared Function ReachesTheShell(ByVal click As Action, ByVal handler As String) As Boolean
        ' Record.Exception runs the click and returns what it threw, or Nothing if it threw
        ' nothing.
        Dim ex As Exception = Record.Exception(click)
        ' A Win32Exception counts only when its stack trace names the handler. This shows that
        ' Process.Start failed inside that handler and not somewhere else.
        Return ex Is Nothing OrElse (TypeOf ex Is ComponentModel.Win32Exception AndAlso ex.StackTrace.Contains(handler))
    End Function

    ''' <summary>The entry of the ribbon's quick access bar showing this text, else Nothing.</summary>
    Private Shared Function QuickAccessEntry(ByVal c As Control, ByVal caption As String) As Elegant.Ui.Control
        ' The search is depth-first through every nested control and returns the first
        ' QuickAccessButton whose text equals caption exactly.
        For Each k As Control In c.Controls
            If k.GetType().Name = "QuickAccessButton" AndAlso k.Text = caption Then Return CType(k, Elegant.Ui.Control)
            Dim found As Elegant.Ui.Control = QuickAccessEntry(k, caption)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Shared Function CompanionFile(ByVal name As String) As String
        ' The companion programs sit beside the running executable.
        Return Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), name)
    End Function
#End Region

#Region "Jobs"
    <Fact>
    Public Sub PreviewTabWritesThePageAndNavigatesToIt()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenProject(app, NewProject())
            doc.TabControl1.SelectedTab = doc.tabIE
            Pump()
            ' Selecting the preview tab writes the page under this fixed name into the project's
            ' web folder.
            Dim preview As String = Path.Combine(doc.m_kernel.WebPath, "index~PREVIEW~FILE~.html")
            Assert.Contains("<html", Text(preview), StringComparison.OrdinalIgnoreCase)
            ' Navigate ran (it is followed by showing the browser); under Mono it shows nothing.
            Assert.True(doc.AxWebBrowser.Visible)
            doc.TabControl1.SelectedTab = doc.tabEdit
            Pump()
            ' Going back to the edit tab deletes the preview file.
            Assert.False(File.Exists(preview))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub BrowsersAreAddedUsedEditedAndRemoved()
        Dim browser As String = Path.Combine(m_dir, "mybrowser.exe")
        File.Copy(CompanionFile("RSSEditor.exe"), browser)
        Dim name As String = "My browser"
        ' The same handler fills both the add dialog and the edit dialog. The lambda captures
        ' name, so setting name to "Renamed" later changes what the edit dialog receives.
        Dim tm As Timer = Answer(Sub(f)
                                     Dim fb As DalriTia.FormBrowser = TryCast(f, DalriTia.FormBrowser)
                                     If fb Is Nothing Then Return
                                     fb.txtBrowserName.Text = name
                                     fb.txtFilename.Text = browser
                                     fb.ButOK.PerformClick()
                                 End Sub)
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenProject(app, NewProject())
            Dim pref As Object = Field(app, "m_preference")
            app.ribWebAddBrowser.PerformClick()
            Assert.Equal(1, CInt(pref.GetBrowserCount()))

            ' The new browser's ribbon button is found by its Tag, which holds the browser's path.
            Dim view As Elegant.Ui.Button = app.browserGrp.Controls.OfType(Of Elegant.Ui.Button)().First(Function(b) CStr(b.Tag) = browser)
            view.PerformClick()
            ' WaitFor polls because the browser starts as a separate process and logs later.
            Assert.True(WaitFor(Function() Text(m_started).Contains("mybrowser.exe")))
            Assert.Contains(Path.Combine(doc.m_kernel.WebPath, "index.html"), Text(m_started))
            ' Its quick access entry shows its name and a blank picture, and opens the page too.
            Dim quick As Elegant.Ui.Control = QuickAccessEntry(app, name)
            Assert.NotNull(quick)
            ' An alpha of 0 at pixel (8,8) means the picture is transparent there.
            Assert.Equal(0, CType(quick.DefaultSmallImage, Drawing.Bitmap).GetPixel(8, 8).A)
            CallPrivate(quick, "OnClick", EventArgs.Empty)
            ' The log is split on line feeds. Two lines naming mybrowser.exe mean one start from
            ' the ribbon button and one from the quick access entry.
            Assert.True(WaitFor(Function() Text(m_started).Split(ChrW(10)).Count(Function(l) l.Contains("mybrowser.exe")) = 2))

            name = "Renamed"
            ' Items(0) is the popup entry for the first, and here only, browser.
            CType(CType(app.ribWebEditBrowser.Popup, Elegant.Ui.PopupMenu).Items(0), Elegant.Ui.Button).PerformClick()
            Dim n As String = "", p As String = ""
            pref.GetBrowser(0, n, p)
            Assert.Equal("Renamed", n)

            CType(CType(app.ribWebRemoveBrowser.Popup, Elegant.Ui.PopupMenu).Items(0), Elegant.Ui.Button).PerformClick()
            Assert.Equal(0, CInt(pref.GetBrowserCount()))
            ' After the only browser is removed, 3 controls are left in the group.
            Assert.Equal(3, app.browserGrp.Controls.Count)
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub UploadShowsTheInfoPageThenStartsTheUploader()
        Dim page As String = Nothing
        Dim size, browserSize As Drawing.Size
        Dim tm As Timer = Answer(Sub(f)
                                     If Not TypeOf f Is DalriTia.FormBeforeUpload Then Return
                                     ' The page URL and both sizes are recorded before the dialog
                                     ' closes. Setting DialogResult to OK closes the modal dialog
                                     ' and lets the upload go on.
                                     page = CType(f, DalriTia.FormBeforeUpload).AxWebBrowser.LocationURL
                                     size = f.ClientSize
                                     browserSize = CType(f, DalriTia.FormBeforeUpload).AxWebBrowser.Size
                                     f.DialogResult = DialogResult.OK
                                 End Sub)
        Dim app As TestFormApp = StartApp()
        Try
            OpenProject(app, NewProject())
            app.ribWebUpload.PerformClick()
            ' The recorded LocationURL is used as a file path, so the info page has to be a local
            ' file.
            Assert.True(File.Exists(page))
            ' The dialog opens at its page's size, the page filling it.
            Assert.Equal(New Drawing.Size(640, 480), size)
            Assert.Equal(size, browserSize)
            Assert.True(WaitFor(Function() Text(m_started).Contains("FTP Site Uploader.exe")))
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub CompanionLaunchersStartTheirProgramOrItsPage()
        Dim app As TestFormApp = StartApp()
        Try
            app.ribToolsFlashConverter.PerformClick()
            Assert.True(WaitFor(Function() Text(m_started).Contains("FlashVideoCreator.exe")))
            app.C1CmdToolRSS.PerformClick()
            Assert.True(WaitFor(Function() Text(m_started).Contains("RSSEditor.exe")))
            ' No site manager is installed: its page is given to the shell instead.
            Assert.True(ReachesTheShell(Sub() app.ribToolsSiteManager.PerformClick(), "smanagerRbnBtn_Click"))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub WebServiceButtonShowsTheKeyServiceRefusal()
        Dim servers As New StubServers.StandInServers(0)
        servers.Start()
        GetType(NetworkTests).GetMethod("PointSettingsAt", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, New Object() {servers.Settings()})
        Dim said As New List(Of String)
        Dim tm As Timer = Answer(Sub(f)
                                     Dim t As String = MessageText(f)
                                     If t Is Nothing Then Return
                                     said.Add(t)
                                     ' Each message box is recorded and then dismissed with OK, so
                                     ' the job can finish.
                                     ClickButton(f, "OK")
                                 End Sub)
        Dim app As TestFormApp = StartApp()
        Try
            app.ribToolsWebService.PerformClick()
            ' Exactly one message is shown, and it is the key service's refusal.
            Assert.Equal(New String() {"Key has been overused"}, said.ToArray())
        Finally
            tm.Stop()
            CloseApp(app)
            servers.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SiteOptimisationListsAndDeletesUnusedFilesAndEmptyFolders()
        Dim listed As New List(Of String)
        Dim cleanUpListed As List(Of String) = Nothing
        Dim tm As Timer = Answer(Sub(f)
                                     ' Any message box during optimisation is a question, and it
                                     ' is answered Yes.
                                     If MessageText(f) IsNot Nothing Then ClickButton(f, "Yes") : Return
                                     Dim fc As DalriTia.FormSiteOptimazation = TryCast(f, DalriTia.FormSiteOptimazation)
                                     ' A Blocks-style progress bar is taken as the clean-up dialog
                                     ' having finished its scan. Its list is copied and the dialog
                                     ' closed.
                                     If fc IsNot Nothing AndAlso fc.ProgressBar1.Style = ProgressBarStyle.Blocks Then
                                         cleanUpListed = fc.ListFiles.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToList()
                                         fc.Close()
                                     End If
                                     Dim fo As DalriTia.FormSiteOptimazationNew = TryCast(f, DalriTia.FormSiteOptimazationNew)
                                     If fo Is Nothing Then Return
                                     ' The file list is copied only once, on the first tick where
                                     ' Delete is enabled. The click is posted with BeginInvoke, so
                                     ' it runs after this tick returns.
                                     If listed.Count = 0 And fo.butDelete.Enabled Then
                                         For Each item As Object In fo.ListFiles.Items
                                             listed.Add(item.ToString())
                                         Next
                                         fo.BeginInvoke(New Action(AddressOf fo.butDelete.PerformClick))
                                     ElseIf listed.Count > 0 Then
                                         fo.Close()
                                     End If
                                 End Sub)
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenProject(app, NewProject())
            Dim web As String = doc.m_kernel.WebPath
            Directory.CreateDirectory(Path.Combine(web, "img"))
            Directory.CreateDirectory(Path.Combine(web, "empty"))
            File.WriteAllText(Path.Combine(web, "index.html"), "<html><body><img src=""img/used.png""></body></html>")
            File.WriteAllText(Path.Combine(web, "img", "used.png"), "x")
            File.WriteAllText(Path.Combine(web, "img", "orphan.png"), "x")
            app.ribWebOptimize.PerformClick()
            ' Only the unreferenced picture is listed, as a path relative to the web folder. The
            ' page itself and the picture it names are kept.
            Assert.Equal(New String() {Path.Combine("img", "orphan.png")}, listed.ToArray())
            Assert.False(File.Exists(Path.Combine(web, "img", "orphan.png")))
            Assert.True(File.Exists(Path.Combine(web, "img", "used.png")))
            Assert.False(Directory.Exists(Path.Combine(web, "empty")))
            ' The clean-up command keeps a picture that a style sheet names in its very last characters.
            File.WriteAllText(Path.Combine(web, "style.css"), "body { background: url(./img/bg.png)")
            File.WriteAllText(Path.Combine(web, "img", "bg.png"), "x")
            app.C1CmdCleanUp.PerformClick()
            ' cleanUpListed is filled only once the clean-up dialog has reached its Blocks state.
            ' Until then it stays Nothing.
            Assert.DoesNotContain(cleanUpListed, Function(n) n.Contains("bg.png"))
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    ''' <summary>The controls of type T inside c, in the order they were added.</summary>
    Private Shared Function ControlsOf(Of T As Control)(ByVal c As Control) As List(Of T)
        ' The walk is depth-first: a control comes before its children, and children come in
        ' Controls order. So index 0 is the first match in that order.
        Dim l As New List(Of T)
        For Each k As Control In c.Controls
            If TypeOf k Is T Then l.Add(CType(k, T))
            l.AddRange(ControlsOf(Of T)(k))
        Next
        Return l
    End Function

    <Fact>
    Public Sub PageDialogsSaveWhatTheyEdit()
        ' generated makes sure the site map is generated only once, even though the dialog is seen
        ' again on later ticks.
        Dim generated As Boolean
        Dim asked As Integer = 0
        Dim shown As New List(Of String)
        Dim tm As Timer = Answer(Sub(f)
                                     ' Only "Save the changes" prompts are counted and answered
                                     ' Yes. Any other message box is dismissed with OK.
                                     If MessageText(f) IsNot Nothing AndAlso MessageText(f).StartsWith("Save the changes") Then
                                         asked += 1
                                         ClickButton(f, "Yes")
                                     ElseIf MessageText(f) IsNot Nothing Then
                                         ClickButton(f, "OK")
                                     ElseIf TypeOf f Is LMWebCreatorPageRes10.LMSettingsDialog Then
                                         ' Password and device detection: what they show is noted, then set and kept.
                                         Dim check As CheckBox = ControlsOf(Of CheckBox)(f)(0)
                                         ' The two settings dialogs are told apart by their text
                                         ' boxes. More than one box means device detection, which
                                         ' takes two page names. One box means the password
                                         ' dialog.
                                         Dim boxes As List(Of TextBox) = ControlsOf(Of TextBox)(f)
                                         ' What the dialog shows is recorded as
                                         ' caption:checked:box texts before anything is changed.
                                         shown.Add(f.Text & ":" & check.Checked & ":" & String.Join(",", boxes.Select(Function(b) b.Text)))
                                         check.Checked = True
                                         boxes(0).Text = If(boxes.Count > 1, "phone.html", "secret")
                                         If boxes.Count > 1 Then boxes(1).Text = "tablet.html"
                                         CType(f.AcceptButton, Button).PerformClick()
                                     ElseIf TypeOf f Is DalriTia.FormTagHn Then
                                         Dim d As DalriTia.FormTagHn = CType(f, DalriTia.FormTagHn)
                                         d.TxtTitle.Text = "Home"
                                         d.TxtDescription.Text = "A small shop"
                                         d.ButOK.PerformClick()
                                     ElseIf TypeOf f Is DalriTia.FormMetatags Then
                                         Dim d As DalriTia.FormMetatags = CType(f, DalriTia.FormMetatags)
                                         d.TxtOther.Text = "<link rel=""author"" href=""about.html"">"
                                         d.ButOK.PerformClick()
                                     ElseIf TypeOf f Is DalriTia.FormGoogleAnalytics Then
                                         Dim d As DalriTia.FormGoogleAnalytics = CType(f, DalriTia.FormGoogleAnalytics)
                                         d.TxtPrjGoogleAnalytics.Text = "<script>site()</script>"
                                         d.TxtPageGoogleAnalytics.Text = "<script>page()</script>"
                                         d.ButOK.PerformClick()
                                     ElseIf TypeOf f Is DalriTia.FormSiteMap And Not generated Then
                                         generated = True
                                         Dim d As DalriTia.FormSiteMap = CType(f, DalriTia.FormSiteMap)
                                         d.TxtBaseUrl.Text = "http://www.example.com/"
                                         ' Under a Buddhist-era culture too, the dates are written in the Gregorian calendar.
                                         d.BeginInvoke(New Action(Sub()
                                                                      Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                                                                      ' The culture is switched to th-TH only around the
                                                                      ' Generate click, and the old one is put back
                                                                      ' afterwards. The year check further on then shows
                                                                      ' that the dates did not follow the Buddhist-era
                                                                      ' default calendar of th-TH.
                                                                      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
                                                                      d.ButGenerate.PerformClick()
                                                                      Threading.Thread.CurrentThread.CurrentCulture = culture
                                                                  End Sub))
                                     End If
                                 End Sub)
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenProject(app, NewProject())
            Dim k As LMHypKernelWrp10.CLMKernel = doc.m_kernel
            Dim page As LMHypPageWRP10.CLMPage = Nothing
            ' GetObjectFromName fills page with the object of the current page, found by its name.
            k.GetObjectFromName(k.GetPageObjectName(), page)
            app.ribWebHeaders.PerformClick()
            Assert.Equal("Home", page.CaptionTitle)
            Assert.Equal("A small shop", DalriTia.FormTagHn.GetMetaContent(page.Metatags, "DESCRIPTION"))
            app.ribWebMetatags.PerformClick()
            Assert.Contains("<link rel=""author"" href=""about.html"">", page.Metatags)
            ' Reading the description again shows that editing the other metatags left the
            ' DESCRIPTION entry in place.
            Assert.Equal("A small shop", DalriTia.FormTagHn.GetMetaContent(page.Metatags, "DESCRIPTION"))
            app.ribWebGoogleAnalytics.PerformClick()
            Assert.Equal("<script>site()</script>", doc.m_project.GoogleAnalytics)
            Assert.Equal("<script>page()</script>", page.GoogleAnalytics)
            ' The page's settings are changes: leaving the page asks to save them.
            Dim index As String = k.GetCurrentPageFilename()
            Dim about As String = Path.Combine(Path.GetDirectoryName(index), "about.pag")
            ' A minimal page file, holding only a title, is written beside the current page so
            ' there is a page to switch to.
            File.WriteAllText(about, "PAGE {" & vbLf & "TT:About" & vbLf & "}" & vbLf)
            app.SwitchToPage(about)
            ' The header, metatag and analytics edits count as changes, so leaving the page asks
            ' once.
            Assert.Equal(1, asked)
            app.SwitchToPage(index)
            app.ButPassword.PerformClick()
            app.ButDeviceDetection.PerformClick()
            app.SwitchToPage(about)
            ' The password and device detection changes make a second prompt when the page is left
            ' again.
            Assert.Equal(2, asked)
            ' Read back from the saved page, the dialogs show what was set.
            app.SwitchToPage(index)
            ' page is fetched again after the switch back, so the checks read what was saved.
            k.GetObjectFromName(k.GetPageObjectName(), page)
            Assert.Equal("Home", page.CaptionTitle)
            Assert.Equal("<script>page()</script>", page.GoogleAnalytics)
            app.ButPassword.PerformClick()
            app.ButDeviceDetection.PerformClick()
            ' The first two entries show the defaults (unchecked, empty). The last two show the
            ' saved values read back from the page.
            Assert.Equal(New String() {"Page password:False:", "Device detection:False:,", "Page password:True:secret", "Device detection:True:phone.html,tablet.html"}, shown.ToArray())

            ' The web page holds the analytics code and the dropped picture, copied beside it.
            Dim picture As String = Path.Combine(m_dir, "shop.png")
            Using bmp As New Drawing.Bitmap(4, 4)
                bmp.Save(picture, Drawing.Imaging.ImageFormat.Png)
            End Using
            ' A 4×4 PNG is dropped onto the page at (10, 10).
            doc.FDrop(New String() {picture}, 10, 10, False)
            Dim html As String = ""
            k.GetCurrentHTMLName(html)
            ' CreateWebPage writes the current page's HTML to the file named by
            ' GetCurrentHTMLName.
            app.m_apputil.CreateWebPage(k, html)
            Assert.Contains("<script>site()</script>", Text(html))
            Assert.Contains("<script>page()</script>", Text(html))
            ' The picture is linked by a path relative to the page and copied into the web
            ' folder's img folder.
            Assert.Contains("<img src=""img/shop.png""", Text(html))
            Assert.True(File.Exists(Path.Combine(k.WebPath, "img", "shop.png")))
            app.ribWebSitemap.PerformClick()
            ' Each loc is the base URL typed in the dialog followed by the page's HTML name.
            Assert.Contains("<loc>http://www.example.com/index.html</loc>", Text(Path.Combine(k.WebPath, "sitemap.xml")))
            Assert.Contains("<lastmod>" & Date.UtcNow.Year & "-", Text(Path.Combine(k.WebPath, "sitemap.xml")))
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub RebuildWritesEachPagesWebPage()
        Dim app As TestFormApp = StartApp()
        Try
            Dim doc As DalriTia.FormDocument = OpenProject(app, NewProject())
            Dim folder As String = Path.GetDirectoryName(doc.m_project.Filename)
            ' The page has one text element given as tab-separated key=value pairs. Its text is
            ' percent-encoded, so "%20" comes out as a space in the built HTML.
            File.WriteAllText(Path.Combine(folder, "about.pag"), "PAGE {" & vbLf & "TT:About" & vbLf & "ELEM" & vbTab & "name=Text1" & vbTab & "dll=LMTXT.DLL" & vbTab & "parent=Page" & vbTab & "visible=1" & vbTab & "w=200" & vbTab & "h=40" & vbTab & "text=Who%20we%20are" & vbLf & "}" & vbLf)
            app.ribWebRebuild.PerformClick()
            Pump()
            ' Rebuild writes HTML for every page file in the project folder, the existing index
            ' page as well as the new one.
            Assert.Contains("<title>Home</title>", Text(Path.Combine(doc.m_kernel.WebPath, "index.html")))
            Assert.Contains("Who we are", Text(Path.Combine(doc.m_kernel.WebPath, "about.html")))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub TemplateNamedByTheInstallerIsDownloadedAndOpened()
        ' The template's archive, served by the stand-in servers from a folder; the TemplatesUrl
        ' setting points the program at them.
        Dim template As String = Path.GetDirectoryName(NewProject())
        ' Renaming the project file to projet.lwc lets the test tell that the opened project came
        ' from the archive.
        File.Move(Path.Combine(template, "Project.lwc"), Path.Combine(template, "projet.lwc"))
        ZipFile.CreateFromDirectory(template, Path.Combine(m_dir, "Shop.zip"))
        Dim servers As New StubServers.StandInServers(0)
        servers.Templates.Folder = m_dir
        servers.Start()
        GetType(NetworkTests).GetMethod("PointSettingsAt", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, New Object() {servers.Settings()})
        Dim app As TestFormApp = StartApp()
        Try
            Dim projects As String = Path.Combine(m_dir, "Projects")
            Directory.CreateDirectory(projects)
            ' The projects folder is set as the initial folder under Path_Projects.
            app.m_bidonkernel.SetOpenFileInitialDirectory("Path_Projects", projects)
            ' The installer name carries the template's name between its markers. After the
            ' download it is cleared, as the last check shows.
            Field(app, "m_preference").SaveSetting("InstallerName", "setup--WC--Shop--WC--.exe")
            ' As FormApp_Shown does when started with no command line (the runner's command line
            ' takes its other branch here): the template's name appended to the download address.
            Dim done As Action = CType([Delegate].CreateDelegate(GetType(Action), app, "LoadProjectAfterTemplateDownload"), Action)
            Dim dl As New DalriTia.WebDownloader()
            ' The archive is extracted into projects/Shop, and then the callback opens the project
            ' found there.
            dl.DownloadAndExtractAsync(DalriTia.FormTemplateCreator.GetTemplateCreatorURL(True) & "Shop", Path.Combine(projects, "Shop"), done)
            ' WaitFor polls until the downloaded project is open as an MDI child.
            Assert.True(WaitFor(Function() app.ActiveMdiChild IsNot Nothing))
            Assert.Equal(Path.Combine(projects, "Shop", "projet.lwc"), CType(app.ActiveMdiChild, DalriTia.FormDocument).m_project.Filename)
            Assert.Equal("", CStr(Field(app, "m_preference").InstallerName))
        Finally
            CloseApp(app)
            servers.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub GrammarToolsWithoutTheCheckerOpenItsPage()
        Dim app As TestFormApp = StartApp()
        Try
            ' Both grammar entries must reach the shell from the not-installed handler named in
            ' the call.
            Assert.True(ReachesTheShell(Sub() app.correctRbnBtn.PerformClick(), "AntidoteNotInstalled"))
            Assert.True(ReachesTheShell(Sub() app.C1CmdCorrecteur.PerformClick(), "AntidoteNotInstalled"))
        Finally
            CloseApp(app)
        End Try
    End Sub

    <Fact>
    Public Sub AboutHelpAndDemoBarReachTheirDialogOrLink()
        Dim about As DalriTia.FormAbout = Nothing
        Dim tm As Timer = Answer(Sub(f)
                                     If TypeOf f Is DalriTia.FormAbout Then about = CType(f, DalriTia.FormAbout) : f.Close()
                                 End Sub)
        Dim app As TestFormApp = StartApp()
        Try
            app.aboutRbnBtn.PerformClick()
            Assert.NotNull(about)
            Assert.True(ReachesTheShell(Sub() app.helpRbnBtn.PerformClick(), "helpRbnBtn_Click"))
            ' A link of the demo bar goes to the default browser (VBHelpers.FireURL).
            CallPrivate(app, "m_webView_Navigating", Nothing, New WebBrowserNavigatingEventArgs(New Uri("file:///demobar.html#FAQ"), ""))
            Assert.True(WaitFor(Function() Text(m_links).Contains("/faq")))
        Finally
            tm.Stop()
            CloseApp(app)
        End Try
    End Sub
#End Region

#Region "Rules of site optimisation"
    ''' <summary>A kernel whose web folder is m_dir/Web, holding the given files (name, text).</summary>
    Private Function SiteKernel(ByVal ParamArray files() As String) As LMHypKernelWrp10.CLMKernel
        ' Setting ProjectName to a project file in m_dir places the kernel's web folder under
        ' m_dir.
        Dim k As New LMHypKernelWrp10.CLMKernel
        k.SetApplicationData("ProjectName", Path.Combine(m_dir, "Project.lwc"))
        ' The arguments come in pairs of name and text, so their count must be even. The "/" in
        ' names becomes the platform separator, and missing parent folders are created.
        For i As Integer = 0 To files.Length - 1 Step 2
            Dim f As String = Path.Combine(k.WebPath, files(i).Replace("/", Path.DirectorySeparatorChar))
            Directory.CreateDirectory(Path.GetDirectoryName(f))
            File.WriteAllText(f, files(i + 1))
        Next
        Return k
    End Function

    <Fact>
    Public Sub ScanKeepsLinkedBlogAndFeedFilesAndListsTheOthers()
        ' The page names used.png and news.blog. The news*.xml posts follow news.blog. The feed
        ' names pic.jpg by URL, though that URL's folder differs from where pic.jpg sits.
        Dim k As LMHypKernelWrp10.CLMKernel = SiteKernel(
            "index.html", "<img src=""./img/used.png""><a href=""./news.blog"">news</a> end",
            "img/used.png", "x", "img/orphan.png", "x", "lone.jpg", "x", "pic.jpg", "x",
            "news.blog", "x", "news.xml", "x", "news_2.xml", "x", "other.xml", "x",
            "feed_rss.xml", "<item><![CDATA[http://www.example.com/media/pic.jpg]]></item>")
        Dim p As New DalriTia.ClassProcessWebFiles(k)
        ' MountList gathers the files before CompareListUseFiles fills the collection with the
        ' unreferenced ones.
        p.MountList()
        Dim listed As New Collection
        p.CompareListUseFiles(listed)
        Dim names As New List(Of String)
        For Each f As String In listed
            names.Add(f)
        Next
        ' Ordinal sorting makes the comparison independent of scan order. The names use "\"
        ' whatever the platform.
        names.Sort(StringComparer.Ordinal)
        ' A .blog file keeps the posts named after it; a feed keeps itself and the files it names.
        Assert.Equal(New String() {"img\orphan.png", "lone.jpg", "other.xml"}, names.ToArray())
    End Sub

    <Fact>
    Public Sub CleaningKeepsXmlAndRemovesEmptyFoldersOneLevelARun()
        Dim k As LMHypKernelWrp10.CLMKernel = SiteKernel("img/orphan.png", "x", "other.xml", "x")
        Directory.CreateDirectory(Path.Combine(k.WebPath, "empty"))
        Directory.CreateDirectory(Path.Combine(k.WebPath, "outer", "inner"))
        Dim p As New DalriTia.ClassProcessWebFiles(k)
        Dim listed As New Collection
        ' Each entry uses its own name as its Collection key.
        listed.Add("img\orphan.png", "img\orphan.png")
        listed.Add("other.xml", "other.xml")
        p.CleanFilesThatAreNotReferenced(listed)
        Assert.False(File.Exists(Path.Combine(k.WebPath, "img", "orphan.png")))
        Assert.True(File.Exists(Path.Combine(k.WebPath, "other.xml")))
        ' After cleaning, the list holds 1 entry, while the .xml file is still on disk.
        Assert.Equal(1, listed.Count)
        p.CleanEmptyFolders()
        ' A folder is judged before its children: "outer" empties out only in this run.
        Assert.False(Directory.Exists(Path.Combine(k.WebPath, "empty")))
        Assert.False(Directory.Exists(Path.Combine(k.WebPath, "outer", "inner")))
        Assert.True(Directory.Exists(Path.Combine(k.WebPath, "outer")))
        ' The second run finds "outer" empty now that "inner" is gone, and removes it.
        p.CleanEmptyFolders()
        Assert.False(Directory.Exists(Path.Combine(k.WebPath, "outer")))
    End Sub

    <Fact>
    Public Sub NewScanKeepsFilesNamedInPagesAndTheSourceOfAResizedImage()
        ' The resized picture is named in the page and keeps its source pic.jpg. The script tag
        ' keeps menu.js. Only lone.png and unused.css are named nowhere.
        Dim k As LMHypKernelWrp10.CLMKernel = SiteKernel(
            "index.html", "<img src=""img/pic_LMRESIZED_800.jpg""><script src=""menu.js""></script>",
            "img/pic_LMRESIZED_800.jpg", "x", "img/pic.jpg", "x", "img/lone.png", "x",
            "menu.js", "x", "unused.css", "x")
        Dim p As New DalriTia.ClassProcessWebFilesNew(k)
        p.MountList()
        ' CheckList runs after MountList has filled both lists, and it removes the entries it
        ' finds named.
        p.CheckList()
        ' The two lists hold bare file names without folders, split by kind: files that are only
        ' searched for, and files that are also parsed.
        Assert.Equal(New String() {"lone.png"}, p.m_cfilesToFind.Cast(Of DalriTia.ClassProcessWebFilesNew.CFile)().Select(Function(f) f.name).ToArray())
        Assert.Equal(New String() {"unused.css"}, p.m_cfilesToParseAndToFind.Cast(Of DalriTia.ClassProcessWebFilesNew.CFile)().Select(Function(f) f.name).ToArray())
    End Sub
#End Region

End Class
