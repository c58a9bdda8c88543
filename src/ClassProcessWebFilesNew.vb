' Scans the site folder under the kernel's WebPath and sorts every file into one of three
' collections by extension: pages that are only searched (.htm, .html, .asp, .php), files that are
' both searched and searched for (.css, .js, .xml, .blog), and all other files, which are only
' searched for. MountList must run first to fill the lists. CheckList then reads the text of each
' searchable file and removes from the searched-for lists every entry whose bare name appears in
' that text, so the entries left are files no scanned file mentions. A file whose name holds
' "_lmresized_" is paired with its base name, so finding the resized copy also removes the base
' file. FileCompareEvent reports progress, and CleanEmptyFolders separately deletes empty
' directories.
Imports System.IO

Public Class ClassProcessWebFilesNew

    Private m_kernel As LMHypKernelWrp10.CLMKernel
    ''' <summary>
    ''' Set to False at the start of MountList and CheckList; only TraverseFolders reads it, before
    ''' each file.
    ''' </summary>
    Public m_mustexit As Boolean
    Public util As New LMUtilCOM10.CLMUtil

    ''' <summary>
    ''' TraverseFolders puts each file into exactly one of these three collections.
    ''' </summary>
    Public m_cfilesToParse As Collection = New Collection
    Public m_cfilesToParseAndToFind As Collection = New Collection
    Public m_cfilesToFind As New Collection

    ''' <summary>
    ''' name is the bare file name that is searched for in text; filename is the full path used for
    ''' reading and by RemoveFileInList; ToString shows title.
    ''' </summary>
    Public Class CFile
        Public name As String
        Public filename As String
        Public title As String

        Public Overrides Function ToString() As String
            Return title
        End Function
    End Class

    ''' <summary>
    ''' Maps a resized file name to its base name, e.g. "photo_lmresized_200.jpg" to "photo.jpg";
    ''' MountList does not clear it.
    ''' </summary>
    Public m_cfilesAssociation As New Dictionary(Of String, String)

    Public m_countautodeletefiles As Integer = 0
    ''' <summary>
    ''' Reset at the start of CleanEmptyFolders and raised once for each folder it deletes.
    ''' </summary>
    Public m_countautodeletefolders As Integer = 0

    ''' <summary>
    ''' Depth-first walk that lists the current folder's files before recursing into its subfolders.
    ''' </summary>
    Private Sub TraverseFolders(ByVal startdir As DirectoryInfo)

        Dim subdir As DirectoryInfo

        If startdir.Exists = False Then
            Exit Sub
        End If

        ' These exact FullName comparisons match only when WebPath ends with a directory
        ' separator, and they are case-sensitive.
        If startdir.FullName = m_kernel.WebPath + "jquery" Then
            Exit Sub
        End If

        If startdir.FullName = m_kernel.WebPath + "jqueryMobile" Then
            Exit Sub
        End If

        If startdir.FullName = m_kernel.WebPath + "admin" Then
            Exit Sub
        End If

        Dim tabFilesInfo() As FileInfo, subFolderInfo() As DirectoryInfo
        tabFilesInfo = startdir.GetFiles


        For Each file As FileInfo In tabFilesInfo

            ' This returns only from the current folder; each caller's next folder checks the flag
            ' again at its first file.
            If Me.m_mustexit = True Then
                Exit Sub
            End If

            ' These two names go into no list, so they can never be left over as unmentioned
            ' files.
            If file.Name = "lmplayer.swf" Then
                Continue For
            End If

            If file.Name = "sitemap.xml" Then
                Continue For
            End If

            Dim fileEntry As New CFile
            fileEntry.name = file.Name
            ' Add throws when the same name is seen twice, for example in two folders; the catch
            ' keeps the first mapping.
            Try
                If fileEntry.name.ToLower().Contains("_lmresized_") Then
                    ' Substring keeps the text before the marker and adds the extension:
                    ' "photo_lmresized_200.jpg" gives "photo" & ".jpg".
                    m_cfilesAssociation.Add(fileEntry.name, fileEntry.name.Substring(0, fileEntry.name.ToLower().IndexOf("_lmresized_")) & file.Extension)
                End If
            Catch ex As Exception

            End Try


            fileEntry.filename = file.FullName

            ' The both-ways test comes first. Comparison is case-insensitive, and files with no
            ' extension fall through to the find-only list.
            If Me.IsFileToParseAndToFind(file.Extension) = True Then
                m_cfilesToParseAndToFind.Add(fileEntry)
            Else
                If Me.IsFileToParse(file.Extension) = True Then
                    m_cfilesToParse.Add(fileEntry)
                Else
                    m_cfilesToFind.Add(fileEntry)
                End If
            End If

        Next

        subFolderInfo = startdir.GetDirectories

        For Each subdir In subFolderInfo
            Me.TraverseFolders(subdir)
        Next

    End Sub

    ''' <summary>
    ''' Collection is a reference type, so removals change the caller's member list. Unreadable
    ''' files are skipped.
    ''' </summary>
    Private Sub CheckFilesInList(ByVal list_cfilesToParse As Collection, ByVal list_cfilesToFind As Collection)

        Dim cfileToParse As CFile
        Dim cfileToFind As CFile

        Dim num_greaterthan1StartOfFileByte As Integer
        Dim i_fromtop As Integer

        ' The size at entry; the padding events below use it.
        Dim total As Integer = list_cfilesToFind.Count

        '  For each file
        For Each cfileToParse In list_cfilesToParse

            '  Read the content
            Dim sr As StreamReader

            Try
                sr = New StreamReader(cfileToParse.filename, System.Text.Encoding.UTF8)
            Catch ex As Exception
                Continue For
            End Try

            Dim content As String
            Try
                content = sr.ReadToEnd()
            Catch ex As Exception
                sr.Close()
                Continue For
            End Try

            Dim cpt As Integer = list_cfilesToFind.Count
            ' Tracks the current size as entries are removed, and is the bound for the inner
            ' search.
            num_greaterthan1StartOfFileByte = list_cfilesToFind.Count

            ' Walking downward means removing index i leaves the unvisited indexes 1 to i-1 in
            ' place.
            For i_fromtop = num_greaterthan1StartOfFileByte To 1 Step -1

                RaiseEvent FileCompareEvent(cfileToParse.filename)
                System.Windows.Forms.Application.DoEvents()

                '  Do we find cfileToFind in content ?
                cfileToFind = list_cfilesToFind.Item(i_fromtop)
                Dim filename As String = cfileToFind.name

                ' An ordinal, case-insensitive substring test, so a name counts as found anywhere
                ' in the text, even inside a longer name: "logo.png" is found in "biglogo.png".
                If content.IndexOf(filename, 0, StringComparison.OrdinalIgnoreCase) >= 0 Then

                    num_greaterthan1StartOfFileByte = num_greaterthan1StartOfFileByte - 1
                    list_cfilesToFind.Remove(i_fromtop)

                    ' A found resized copy also removes its base file, which may sit above or
                    ' below the current index.
                    If Me.m_cfilesAssociation.ContainsKey(cfileToFind.name) Then
                        Dim v As String
                        Me.m_cfilesAssociation.TryGetValue(cfileToFind.name, v)

                        For i_fromtop2 As Integer = num_greaterthan1StartOfFileByte To 1 Step -1

                            Dim cfilecheck As CFile = list_cfilesToFind.Item(i_fromtop2)
                            If cfilecheck.name = v Then
                                num_greaterthan1StartOfFileByte = num_greaterthan1StartOfFileByte - 1
                                list_cfilesToFind.Remove(i_fromtop2)
                                Me.m_cfilesAssociation.Remove(filename)
                                ' The outer index is moved only when the removed base file lay
                                ' below it. Example: in 5 entries, a match at 4 and its base at 2
                                ' are removed; old entry 3 is now at 2, i becomes 3, and Next
                                ' brings it to 2.
                                If i_fromtop2 < i_fromtop Then
                                    i_fromtop = i_fromtop - 1
                                End If
                                Exit For
                            End If
                        Next

                    End If

                End If


            Next

            ' Pads with total - cpt empty events, so each parsed file raises total events in all.
            ' Example: total 10, cpt 7 gives 7 + 3.
            For found As Integer = cpt To total - 1
                RaiseEvent FileCompareEvent("")
            Next

            sr.Close()

        Next

    End Sub

    Public Event FileCompareEvent(ByVal filename As String)

    ''' <summary>
    ''' Three passes: pages search other files, scripts and styles search other files, then pages
    ''' search scripts and styles.
    ''' </summary>
    Private Sub CheckFileFound(ByVal startdir As DirectoryInfo)

        CheckFilesInList(m_cfilesToParse, m_cfilesToFind)
        CheckFilesInList(m_cfilesToParseAndToFind, m_cfilesToFind)
        CheckFilesInList(m_cfilesToParse, m_cfilesToParseAndToFind)

    End Sub

    ''' <summary>
    ''' Adds the list-size products of the three passes, using the current list sizes. Example: 3
    ''' pages, 2 styles, 10 others gives 10*3 + 2*3 + 10*2 = 56.
    ''' </summary>
    Public Function GetCount()
        Return m_cfilesToFind.Count * m_cfilesToParse.Count + m_cfilesToParseAndToFind.Count * m_cfilesToParse.Count + m_cfilesToFind.Count * m_cfilesToParseAndToFind.Count
    End Function

    ''' <summary>
    ''' Matches on the full path and removes only the first match found, searching from the end of
    ''' the list. It looks in the find-only list, then in the both-ways list, and never in the
    ''' parse-only list.
    ''' </summary>
    Public Sub RemoveFileInList(ByVal filename As String)
        Dim i_fromtop As Integer
        Dim cfileToFind As CFile
        Dim cpt As Integer = m_cfilesToFind.Count

        For i_fromtop = cpt To 1 Step -1

            cfileToFind = m_cfilesToFind.Item(i_fromtop)
            If cfileToFind.filename = filename Then
                m_cfilesToFind.Remove(i_fromtop)
                Exit Sub
            End If

        Next

        cpt = m_cfilesToParseAndToFind.Count
        For i_fromtop = cpt To 1 Step -1

            cfileToFind = m_cfilesToParseAndToFind.Item(i_fromtop)
            If cfileToFind.filename = filename Then
                m_cfilesToParseAndToFind.Remove(i_fromtop)
                Exit Sub
            End If

        Next

    End Sub

    Private Function IsFileToParse(ByVal extention As String) As Boolean
        Dim extension2 = extention.ToLower

        ' The extension includes its leading dot, as FileInfo.Extension returns it.
        If extension2 = ".htm" Or extension2 = ".html" Or extension2 = ".asp" Or extension2 = ".php" Then
            Return True
        End If

        Return False
    End Function

    Private Function IsFileToParseAndToFind(ByVal extention As String) As Boolean
        Dim extension2 = extention.ToLower

        If extension2 = ".css" Or extension2 = ".js" Or extension2 = ".xml" Or extension2 = ".blog" Then
            Return True
        End If

        Return False
    End Function

    Public Sub CleanEmptyFolders()
        Dim dir As DirectoryInfo
        Me.m_countautodeletefolders = 0
        dir = New DirectoryInfo(m_kernel.WebPath)
        CleanEmptyFolders2(dir)
    End Sub

    ''' <summary>
    ''' Each folder's contents are listed before its subfolders are visited, so a parent that holds
    ''' only empty folders is not deleted in the same run. The root itself can be deleted. Deletion
    ''' failures are ignored and not counted.
    ''' </summary>
    Private Sub CleanEmptyFolders2(ByVal startdir As DirectoryInfo)

        Dim subdir As DirectoryInfo
        Dim subFolderInfo() As DirectoryInfo
        Dim tabFilesInfo() As FileInfo

        tabFilesInfo = startdir.GetFiles
        subFolderInfo = startdir.GetDirectories

        If tabFilesInfo.Length = 0 And subFolderInfo.Length = 0 Then
            Try
                startdir.Delete()
                Me.m_countautodeletefolders = Me.m_countautodeletefolders + 1
            Catch ex As Exception

            End Try
        End If

        For Each subdir In subFolderInfo
            Me.CleanEmptyFolders2(subdir)
        Next

    End Sub

    ''' <summary>
    ''' The three file lists are cleared here. Entries from an earlier call stay in the resized-name
    ''' map.
    ''' </summary>
    Public Sub MountList()

        m_mustexit = False
        m_cfilesToParse.Clear()
        m_cfilesToParseAndToFind.Clear()
        m_cfilesToFind.Clear()

        Dim dir As DirectoryInfo

        dir = New DirectoryInfo(m_kernel.WebPath)

        TraverseFolders(dir)

        If m_mustexit = True Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Expects lists filled by MountList. Afterward the find-only and both-ways lists hold only
    ''' entries never found.
    ''' </summary>
    Public Sub CheckList()
        m_mustexit = False

        Dim dir As DirectoryInfo

        dir = New DirectoryInfo(m_kernel.WebPath)
        CheckFileFound(dir)
        If m_mustexit = True Then
            Exit Sub
        End If

    End Sub

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        Me.m_kernel = kernel
    End Sub
End Class
