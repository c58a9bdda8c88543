' Stands in for the maker's servers: starts the stand-ins (StandInServers.vb) by hand.
'   mono StubServers.exe [--port 8765] [--announcements FILE] [--latest-version 9.9.9.9]
'                        [--crash-folder DIR] [--templates DIR]
' Without --announcements it reads announcements.txt beside the exe when present; template
' archives (<name>.zip) are served from the templates folder beside the exe unless --templates.
' It prints the appSettings that point the program at it, and runs until Ctrl+C.
Imports System.Threading

Namespace StubServers

    Public Module Program

        Public Function Main(ByVal args() As String) As Integer
            Dim port As Integer = 8765
            Dim announcementsFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "announcements.txt")
            Dim latest As String = "9.9.9.9"
            Dim crashFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "crashreports")
            Dim templatesFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "templates")
            Dim i As Integer = 0
            While i < args.Length - 1
                Select Case args(i)
                    Case "--port" : port = Integer.Parse(args(i + 1))
                    Case "--announcements" : announcementsFile = args(i + 1)
                    Case "--latest-version" : latest = args(i + 1)
                    Case "--crash-folder" : crashFolder = args(i + 1)
                    Case "--templates" : templatesFolder = args(i + 1)
                    Case Else
                        Console.Error.WriteLine("unknown option " & args(i))
                        Return 2
                End Select
                i += 2
            End While

            Dim servers As New StandInServers(port)
            If File.Exists(announcementsFile) Then servers.Announcements.LoadFile(announcementsFile)
            servers.Updates.LatestVersion = latest
            servers.CrashReports.Folder = crashFolder
            servers.Templates.Folder = templatesFolder
            servers.Log = Console.Out
            servers.Start()

            Console.WriteLine("Stand-in servers listening on " & servers.BaseUrl)
            Console.WriteLine("Latest version: " & latest & "; crash reports kept in " & crashFolder)
            Console.WriteLine("Template archives served from " & templatesFolder)
            Console.WriteLine("appSettings for the program's .config:")
            For Each kv In servers.Settings()
                Console.WriteLine("  <add key=""" & kv.Key & """ value=""" & kv.Value & """ />")
            Next
            Console.WriteLine("Ctrl+C stops.")

            Dim stopped As New ManualResetEvent(False)
            AddHandler Console.CancelKeyPress, Sub(s, e)
                                                   e.Cancel = True
                                                   stopped.Set()
                                               End Sub
            stopped.WaitOne()
            servers.Stop()
            Return 0
        End Function

    End Module

End Namespace
