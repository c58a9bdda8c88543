' Jobs that talk to the maker's servers (startup announcement, update check, crash report,
' activation probe), run against the stand-in servers of stubs/Servers started in-process on a
' free loopback port. The program reads the addresses from ConfigurationManager.AppSettings when
' it uses them, so each test points the settings at its own server.
Imports System.Configuration
Imports System.Linq
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports System.Threading.Tasks
Imports StubServers

''' <summary>
''' xUnit builds a new instance for each test and disposes it afterwards, so each test gets its own
''' servers, its own preferences folder and its own kernel. The config overlay in
''' TestConfigSystem.Installed is shared by the whole process. Keys from the new servers' settings
''' replace earlier values, and any other key keeps the value it was last given.
''' </summary>
Public Class NetworkTests
    Implements IDisposable

    Private ReadOnly m_servers As StandInServers
    Private ReadOnly m_configHome As String
    Private ReadOnly m_oldConfigHome As String
    ''' <summary>
    ''' The same kernel is handed to every dialog and service a test builds: FormAnnouncement,
    ''' FormUpdateService and FormActivation2.
    ''' </summary>
    Private ReadOnly m_kernel As New LMHypKernelWrp10.CLMKernel

    Public Sub New()
        ' Preferences go to a folder of their own, not the user's.
        m_oldConfigHome = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        ' The "N" format gives 32 hex digits with no hyphens, so each instance gets a unique
        ' folder name that is also valid as a path.
        m_configHome = Path.Combine(Path.GetTempPath(), "dalritia-net-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(m_configHome)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_configHome)

        m_servers = New StandInServers(0)
        m_servers.Start()
        PointSettingsAt(m_servers.Settings())
    End Sub

    ''' <summary>
    ''' If the variable was unset before, m_oldConfigHome is Nothing, and setting it to Nothing
    ''' removes the variable again rather than leaving it empty.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_servers.Stop()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", m_oldConfigHome)
    End Sub

    ''' <summary>
    ''' The runner's own .config is the one read (tests run without an app domain of their own),
    ''' so a config system is put in front of it whose appSettings hold ours on top of its own.
    ''' </summary>
    Private Class TestConfigSystem
        Implements System.Configuration.Internal.IInternalConfigSystem
        ''' <summary>
        ''' The swap behind ConfigurationManager is process-wide, so it is done once, on the first
        ''' PointSettingsAt call. Later calls only add keys to Settings.
        ''' </summary>
        Public Shared Installed As TestConfigSystem
        Public Inner As System.Configuration.Internal.IInternalConfigSystem
        ''' <summary>
        ''' Locked on every read and write, because appSettings are read on thread-pool threads
        ''' (CheckAnnounces, CheckUpdate) while a test may still be setting keys.
        ''' </summary>
        Public ReadOnly Settings As New Specialized.NameValueCollection

        ''' <summary>
        ''' Sections other than appSettings pass through untouched. For appSettings, a fresh copy of
        ''' the runner's own values is overlaid with ours, so the inner collection is never changed.
        ''' For example, runner AnnouncementUrl=x with ours AnnouncementUrl=y answers y, and keys
        ''' found only in the runner's file stay as they are.
        ''' </summary>
        Public Function GetSection(ByVal configKey As String) As Object Implements System.Configuration.Internal.IInternalConfigSystem.GetSection
            Dim section As Object = Inner.GetSection(configKey)
            If configKey <> "appSettings" Then Return section
            ' When the inner system answers with a section object rather than a collection, its
            ' non-public GetRuntimeObject gives the NameValueCollection. Any other answer is cast
            ' to one directly.
            If TypeOf section Is ConfigurationSection Then section = section.GetType().GetMethod("GetRuntimeObject", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(section, Nothing)
            Dim merged As New Specialized.NameValueCollection(CType(section, Specialized.NameValueCollection))
            SyncLock Settings
                For Each key As String In Settings.AllKeys
                    ' Set replaces an existing value for the key instead of adding a second one,
                    ' so each key ends up with a single value.
                    merged.Set(key, Settings(key))
                Next
            End SyncLock
            Return merged
        End Function

        ''' <summary>
        ''' Forwarding is enough here, because the overlay is applied again on every GetSection
        ''' call.
        ''' </summary>
        Public Sub RefreshConfig(ByVal sectionName As String) Implements System.Configuration.Internal.IInternalConfigSystem.RefreshConfig
            Inner.RefreshConfig(sectionName)
        End Sub

        Public ReadOnly Property SupportsUserConfig As Boolean Implements System.Configuration.Internal.IInternalConfigSystem.SupportsUserConfig
            Get
                Return Inner.SupportsUserConfig
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The first call installs the wrapper and every call merges the given keys into it. A test can
    ''' therefore re-point a single address, as the unreadable-reply test does with AnnouncementUrl.
    ''' </summary>
    Private Shared Sub PointSettingsAt(ByVal settings As Dictionary(Of String, String))
        If TestConfigSystem.Installed Is Nothing Then
            ' Under Mono, System.Web puts a config system of its own in place the first time it is
            ' used (HttpUtility, by the program and the stand-ins); it does so now, behind ours.
            System.Web.HttpUtility.UrlEncode("a b")
            Dim c As New TestConfigSystem()
            Dim flags As BindingFlags = BindingFlags.Static Or BindingFlags.NonPublic
            ' The presence of this non-public static method decides which runtime's route is
            ' taken.
            Dim change As MethodInfo = GetType(ConfigurationManager).GetMethod("ChangeConfigurationSystem", flags)
            If change IsNot Nothing Then
                ' Mono
                c.Inner = GetType(ConfigurationManager).GetProperty("ConfigurationSystem", flags).GetValue(Nothing)
                ' The current system is read as Inner before the swap, so the wrapper sits in
                ' front of whatever was in place, including the one System.Web just installed.
                change.Invoke(Nothing, New Object() {c})
            Else
                ' .NET Framework
                Dim dummy As Object = ConfigurationManager.AppSettings
                ' Reading AppSettings just before this makes ConfigurationManager set up
                ' s_configSystem, so the field holds a system rather than Nothing when it becomes
                ' Inner.
                Dim field As FieldInfo = GetType(ConfigurationManager).GetField("s_configSystem", flags)
                c.Inner = field.GetValue(Nothing)
                field.SetValue(Nothing, c)
            End If
            ' Set only after the swap has succeeded, so if the reflection throws, the next call
            ' tries the whole installation again.
            TestConfigSystem.Installed = c
        End If
        SyncLock TestConfigSystem.Installed.Settings
            For Each kv As KeyValuePair(Of String, String) In settings
                TestConfigSystem.Installed.Settings.Set(kv.Key, kv.Value)
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' A server that answers anything with 200 and a text that is not JSON.
    ''' </summary>
    Private Shared Function StartUnreadableServer(ByRef baseUrl As String) As HttpListener
        ' HttpListener prefixes must end in "/"; FreePort supplies the port.
        baseUrl = "http://127.0.0.1:" & StandInServers.FreePort() & "/"
        Dim l As New HttpListener()
        l.Prefixes.Add(baseUrl)
        l.Start()
        ' Answers every request, one after another, on its own thread. GetContext throws once the
        ' listener is closed (broken.Close in the test), and the empty Catch then ends the loop.
        ' Because the thread is a background thread, it never keeps the process alive.
        Dim t As New Thread(Sub()
                                Try
                                    Do
                                        Dim ctx As HttpListenerContext = l.GetContext()
                                        StandInServers.Reply(ctx, 200, "text/html", "<html>this is not JSON {</html>")
                                    Loop
                                Catch
                                End Try
                            End Sub)
        t.IsBackground = True
        t.Start()
        Return l
    End Function

    ''' <summary>
    ''' The same yyyy-MM-dd form the tests save and compare check dates in.
    ''' </summary>
    Private Shared Function Today() As String
        Return Date.Today.ToString("yyyy-MM-dd")
    End Function

    ' ---- from the main window ----

    ''' <summary>
    ''' The main window, built behind the licence check, asks for the announcement and the update
    ''' when shown (FormApp_Shown); both dialogs come up and are closed as a user would.
    ''' </summary>
    <Fact>
    Public Sub TheMainWindowShowsTheNewAnnouncementAndOffersTheUpdate()
        m_servers.Announcements.Add(Date.Today, "Main window news", "")
        m_servers.Updates.LatestVersion = "9999.0.0.0"
        Dim pref As New LMHypAppWRP10.CLMPreference
        ' An empty last-check date and a don't-check setting of "False" make both the announcement
        ' and the update check run when the window is shown.
        pref.SaveSetting(DalriTia.FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, "")
        pref.SaveSetting(DalriTia.FormUpdateService.STRING_DONT_CHECK_UPDATE_ON_STARTUP_REGISTRY, "False")

        Dim seen As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, so it only runs while Pump processes
        ' messages in the loop below.
        Dim closer As New System.Windows.Forms.Timer()
        closer.Interval = 100
        AddHandler closer.Tick, Sub()
                                    ' Walks backwards and closes at most one form per tick, then
                                    ' leaves the loop, because closing a form changes OpenForms
                                    ' while it is being walked.
                                    For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                                        Dim f As Form = Application.OpenForms(i)
                                        If f.Visible AndAlso (TypeOf f Is DalriTia.FormAnnouncement OrElse TypeOf f Is DalriTia.FormAskDownloadUpdate) Then
                                            seen.Add(f.GetType().Name)
                                            f.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Dim app As TestFormApp = StartApp()
        Try
            Dim until As Date = Date.Now.AddSeconds(10)
            ' Waits at most ten seconds for both dialogs. If they never come, the loop ends and
            ' the Contains asserts report which one was missing.
            While seen.Count < 2 AndAlso Date.Now < until
                Pump()
            End While
        Finally
            closer.Stop()
            CloseApp(app)
        End Try
        Assert.Contains("FormAnnouncement", seen)
        Assert.Contains("FormAskDownloadUpdate", seen)
        ' After the announcement has been shown, the saved last-check date becomes today.
        Assert.Equal(Today(), New LMHypAppWRP10.CLMPreference().GetSetting(DalriTia.FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, ""))
    End Sub

    ' ---- startup announcement ----

    <Fact>
    Public Sub AnAnnouncementNewerThanTheLastCheckIsShownAndTheDateSaved()
        ' With the last check three days ago, only the announcement from yesterday is newer (−10 <
        ' −3 < −1). So newAnnouncement is true and the link leads to "Fresh news", not "Old news".
        m_servers.Announcements.Add(Date.Today.AddDays(-10), "Old news", "seen already")
        m_servers.Announcements.Add(Date.Today.AddDays(-1), "Fresh news", "not seen yet")
        Dim pref As New LMHypAppWRP10.CLMPreference
        pref.SaveSetting(DalriTia.FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, Date.Today.AddDays(-3).ToString("yyyy-MM-dd"))

        Using owner As New Form()
            Dim announcement As New DalriTia.FormAnnouncement(m_kernel, pref, owner)
            Dim shown As New ManualResetEvent(False)
            Dim isNew As Boolean = False, linkUrl As String = Nothing
            AddHandler announcement.ShowAnnouncement, Sub()
                                                          isNew = CBool(announcement.m_announcement("newAnnouncement"))
                                                          linkUrl = CStr(announcement.m_announcement("linkUrl"))
                                                          shown.Set()
                                                      End Sub
            ' Under a Buddhist-era culture too, the check date is saved in the Gregorian calendar.
            Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.DefaultThreadCurrentCulture
            ' Set as the default rather than on this thread, so that it reaches the thread-pool
            ' thread running CheckAnnounces.
            Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("th-TH")
            Try
                Task.Run(AddressOf announcement.CheckAnnounces)
                ' Waits for the ShowAnnouncement event rather than the task, for up to five
                ' seconds.
                Assert.True(shown.WaitOne(5000))
            Finally
                Globalization.CultureInfo.DefaultThreadCurrentCulture = culture
            End Try

            Assert.True(isNew)
            Assert.Contains("Fresh news", New WebClient().DownloadString(linkUrl))
            Assert.Equal(Today(), pref.GetSetting(DalriTia.FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, ""))
            ' Single also proves that exactly one request went out. The lastCheckDate sent must be
            ' the saved date, unchanged and in Gregorian form.
            Dim sent = m_servers.Announcements.Requests.Single()
            Assert.Equal(Date.Today.AddDays(-3).ToString("yyyy-MM-dd"), sent("lastCheckDate"))
            Assert.False(String.IsNullOrEmpty(sent("version")))
            Assert.False(String.IsNullOrEmpty(sent("language")))
            announcement.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub NoAnnouncementCheckWithinADay()
        m_servers.Announcements.Add(Date.Today, "Today's news", "")
        Dim pref As New LMHypAppWRP10.CLMPreference
        ' A check date of today, plus a saved link and the setting to show on startup, make
        ' CheckAnnounces show the last link again without asking the server.
        pref.SaveSetting(DalriTia.FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, Today())
        pref.SaveSetting(DalriTia.FormAnnouncement.STRING_ANNOUNCEMENT_URL_LINK_REGISTRY, "http://127.0.0.1/last")
        pref.SaveSetting(DalriTia.FormAnnouncement.STRING_DONT_SHOW_ANNOUNCEMENT_ON_STARTUP_REGISTRY, "False")

        Using owner As New Form()
            Dim announcement As New DalriTia.FormAnnouncement(m_kernel, pref, owner)
            Dim oldLink As String = Nothing
            AddHandler announcement.ShowOldAnnouncement, Sub(ByRef link As String) oldLink = link
            Task.Run(AddressOf announcement.CheckAnnounces).Wait()
            ' No request: the last announcement is shown again instead.
            Assert.Empty(m_servers.Announcements.Requests)
            Assert.Equal("http://127.0.0.1/last", oldLink)
            announcement.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreadableAnnouncementReplyLeavesTheProgramRunning()
        Dim baseUrl As String = Nothing
        ' The returned listener must be closed at the end, which also ends its answering thread.
        Dim broken As HttpListener = StartUnreadableServer(baseUrl)
        Try
            PointSettingsAt(New Dictionary(Of String, String) From {{"AnnouncementUrl", baseUrl & "latestannouncement"}})
            Dim pref As New LMHypAppWRP10.CLMPreference
            pref.SaveSetting(DalriTia.FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, "")
            Using owner As New Form()
                Dim announcement As New DalriTia.FormAnnouncement(m_kernel, pref, owner)
                Dim raised As Boolean = False
                AddHandler announcement.ShowAnnouncement, Sub() raised = True
                Task.Run(AddressOf announcement.CheckAnnounces).Wait()
                ' Gives a late-raised ShowAnnouncement time to arrive before raised is checked.
                Thread.Sleep(500)
                Assert.False(raised)
                ' Not saved, so the next start asks again.
                Assert.Equal("", pref.GetSetting(DalriTia.FormAnnouncement.STRING_ANNOUNCEMENT_LAST_CHECK_DATE_REGISTRY, ""))
                announcement.Dispose()
            End Using
        Finally
            broken.Close()
        End Try
    End Sub

    ' ---- update check ----

    ''' <summary>
    ''' Runs the check as the main window does (on the thread pool), with a window of the program open (the check sends
    ''' that window's version), and tells whether an update was offered.
    ''' </summary>
    Private Function CheckUpdateOffered(ByVal latestVersion As Func(Of String, String)) As Boolean
        Dim pref As New LMHypAppWRP10.CLMPreference
        pref.SaveSetting(DalriTia.FormUpdateService.STRING_DONT_CHECK_UPDATE_ON_STARTUP_REGISTRY, "False")
        Using window As New DalriTia.FormAskDownloadUpdate()
            window.Show()
            Application.DoEvents()
            ' The server's latest version is worked out from the window's own ProductVersion, so
            ' the test holds for whatever version is built.
            m_servers.Updates.LatestVersion = latestVersion(window.ProductVersion)
            Using service As New DalriTia.FormUpdateService(m_kernel, pref, window)
                Dim offered As Boolean = False
                AddHandler service.ShowUpdate, Sub() offered = True
                ' allDone is a shared static event. It is reset before each run so that a signal
                ' left over from an earlier call cannot satisfy the wait.
                DalriTia.FormUpdateService.allDone.Reset()
                Task.Run(AddressOf service.CheckUpdate)
                Assert.True(DalriTia.FormUpdateService.allDone.WaitOne(5000))
                ' Last is used because both calls in one test send their requests to the same
                ' server.
                Assert.Equal(window.ProductVersion, m_servers.Updates.Requests.Last()("currentVersion"))
                window.Close()
                Return offered
            End Using
        End Using
    End Function

    <Fact>
    Public Sub AnUpToDateVersionGetsNoOfferAndAnOlderOneGetsTheOffer()
        Assert.False(CheckUpdateOffered(Function(current) current))
        Assert.True(CheckUpdateOffered(Function(current)
                                           Dim v As Version = Version.Parse(current)
                                           Return New Version(v.Major + 1, 0, 0, 0).ToString()
                                       End Function))
    End Sub

    ' ---- crash report ----

    <Fact>
    Public Sub AnUnhandledErrorKeepsRunningOnContinueAndItsReportReachesTheServer()
        Dim dlg As New DalriTia.FormUnhandledException(New NullReferenceException("boom"))
        dlg.Show()
        dlg.chkSendReport.Checked = True
        ' With chkSendReport checked, Continue sends the report; the server's list is read
        ' straight after the click, with no wait.
        dlg.butContinue.PerformClick()
        ' Continue closes with Cancel, which lets the program carry on running.
        Assert.Equal(DialogResult.Cancel, dlg.DialogResult)
        Dim received = m_servers.CrashReports.Reports.Single()
        Assert.Contains("System.NullReferenceException: boom", received.Report)
        Assert.False(String.IsNullOrEmpty(received.Version))
    End Sub

    ' ---- activation probe ----

    <Fact>
    Public Sub TheActivationProbeIsRefused()
        Dim lic As New LMHypAppWRP10.CLMLicence
        Using dialog As New DalriTia.FormActivation2(lic, m_kernel)
            Dim until As Date = Date.Now.AddSeconds(5)
            ' Pumps messages every 50 ms, for up to five seconds, until the server has counted a
            ' refusal.
            While m_servers.Activation.Refused = 0 AndAlso Date.Now < until
                Application.DoEvents()
                Thread.Sleep(50)
            End While
            ' Exactly one probe is refused, and afterwards the licence is still not valid.
            Assert.Equal(1, m_servers.Activation.Refused)
            Assert.Equal(0, lic.IsValid(0))
        End Using
    End Sub

End Class
