' Builds a list of the files a website folder actually uses and deletes the rest. MountList fills
' m_cfiles with paths relative to the kernel's WebPath. It walks the tree, parses pages and styles
' for "./" and "../" references, adds blog XML and RSS files, then re-parses listed .js, .css and
' .xml files. CompareListUseFiles then walks the same tree and puts each unlisted file into the
' caller's collection, which CleanFilesThatAreNotReferenced deletes, and CleanEmptyFolders removes
' empty directories afterwards. m_mustexit, when set from outside, makes each loop return early,
' and the events report progress to a listener.
Option Strict Off
Option Explicit On
Imports LMHypKernelWrp10
Imports LMUtilCOM10
Imports System.IO

Public Class ClassProcessWebFiles

    ''' <summary>
    ''' Supplies WebPath, the root every relative path in this class is measured from.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    ''' <summary>
    ''' Polled inside every long loop; setting it True from another caller stops the current scan or
    ''' deletion at its next check, leaving the lists partly built.
    ''' </summary>
    Public m_mustexit As Boolean
    Public util As New LMUtilCOM10.CLMUtil
    ''' <summary>
    ''' Relative paths of referenced files, and MountList replaces it with a fresh collection.
    ''' AddFileUse does not check for duplicates, so some callers test IfFileExistInCollection
    ''' first.
    ''' </summary>
    Public m_cfiles As New Collection
    ''' <summary>
    ''' Reset by CleanFilesThatAreNotReferenced and CleanEmptyFolders respectively, and read by the
    ''' caller after those runs.
    ''' </summary>
    Public m_countautodeletefiles As Integer = 0
    Public m_countautodeletefolders As Integer = 0

    Public Event FileUseAddToListEvent()
    Public Event DeleteFileAddToListEvent()
    Public Event DiskFileFoundedEvent(ByVal file As String)
    Public Event DiskFileComparedEvent(ByVal file As String)
    Public Event DeleteFileEvent(ByVal file As String)

    Public Sub New(ByVal kernel As CLMKernel)
        m_mustexit = False
        m_kernel = kernel
    End Sub

    '*********************************************************************************
    '************** Mount references files *****************
    Private Sub AddFileUse(ByVal filename As String)
        ' Raised before the path is stored, once per addition, duplicates included.
        RaiseEvent FileUseAddToListEvent()
        m_cfiles.Add(filename)
    End Sub

    Private Function IfFileExistInCollection(ByVal filequest As String) As Boolean
        ' Linear scan with exact, case-sensitive string equality, so paths only match when both
        ' come from FileToRelatifPath in the same form.
        For Each filename As String In m_cfiles
            If filename = filequest Then
                Return True
            End If
        Next

        Return False
    End Function

    'Parse Blog files to get posts xml file
    Public Sub AddXMLFromBlogFile(ByRef dir As DirectoryInfo)
        ' Only the name and extension of each listed path are used, so the relative strings in
        ' m_cfiles need no resolving. A listed "news.blog" searches the top level of dir for
        ' "news*.xml", adding for example news.xml and news_2.xml.
        For Each file As String In m_cfiles
            If m_mustexit = True Then Exit Sub

            Dim finfo As New System.IO.FileInfo(file)
            If finfo.Extension.ToLower = ".blog" Then
                Dim filename As String = Mid(finfo.Name, 1, finfo.Name.Length - finfo.Extension.Length)
                Dim findfile As String = filename & "*.xml"
                Dim finfos As System.IO.FileInfo() = dir.GetFiles(findfile)
                For Each finfo3 As FileInfo In finfos
                    If m_mustexit = True Then Exit Sub
                    Dim filerelat As String = util.FileToRelatifPath(dir.FullName, finfo3.FullName)
                    AddFileUse(filerelat)
                Next
            End If

        Next
    End Sub



    'Add RSS files and parse for locate files
    Public Sub AddRSSFilesAddParse(ByRef dir As DirectoryInfo)
        ' Only the top level of dir is searched; each match is listed and then scanned for links
        ' to local files.
        Dim findfile As String = "*_rss.xml"
        Dim finfos As System.IO.FileInfo() = dir.GetFiles(findfile)
        For Each finfo3 As FileInfo In finfos
            If m_mustexit = True Then Exit Sub
            Dim filerelat As String = util.FileToRelatifPath(dir.FullName, finfo3.FullName)
            AddFileUse(filerelat)
            ParseRSSToLocateFiles(finfo3.FullName)
        Next
    End Sub

    ''' <summary>
    ''' Page and stylesheet extensions, compared in lower case, so ".HTML" also matches.
    ''' </summary>
    Private Function IsFileToParse(ByVal extention As String) As Boolean
        Dim ext As String = extention.ToLower
        If ext = ".htm" Or ext = ".html" Or ext = ".asp" Or ext = ".php" Or ext = ".css" Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same extension set: referenced pages are not added from links, and pages on disk are never
    ''' offered for deletion.
    ''' </summary>
    Private Function IsFileToSkip(ByVal extention As String) As Boolean
        Dim ext As String = extention.ToLower
        If ext = ".htm" Or ext = ".html" Or ext = ".asp" Or ext = ".php" Or ext = ".css" Then
            Return True
        End If
        Return False
    End Function

    Private Sub ParseRSSToLocateFiles(ByVal file As String)
        Dim char1 As Char
        Dim nfile As Integer
        ' File-number I/O; InputString reads the whole file at once, so the outer loop body runs a
        ' single time.
        nfile = FreeFile()
        Try
            Dim finfo As New System.IO.FileInfo(file)
            FileOpen(nfile, file, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
            Do While Not EOF(nfile)
                If m_mustexit = True Then
                    FileClose(nfile)
                    Exit Sub
                End If

                Dim var1 As String = InputString(nfile, finfo.Length)
                Dim posi As Integer = 1
                Do While True 'Mountain 'http' string to parse text
                    Try
                        posi = InStr(posi, var1, "http")
                        If posi <= 0 Then Exit Do
                    Catch e As Exception
                        MsgBox("Mid1 " & e.Message)
                    End Try
                    Dim i As Integer
                    For i = posi To var1.Length 'Seek end
                        char1 = Mid(var1, i, 1)
                        If CStr(char1) = "/" Then posi = i
                        If CStr(char1) = "]" Then
                            Exit For
                        End If
                    Next i
                    ' i now points at the character before "]", or at the last character when no
                    ' "]" exists.
                    i = i - 1
                    If i - posi > 0 Then
                        Dim varhttp As String = "./" & Mid(var1, posi + 1, i - posi)
                        Try
                            varhttp = util.FileToAbsolutePath(finfo.DirectoryName & "\", varhttp.Replace("/", "\"))
                            If IO.File.Exists(varhttp) Then
                                varhttp = util.FileToRelatifPath(m_kernel.WebPath, varhttp)
                                'Add or not
                                If Not IfFileExistInCollection(varhttp) Then
                                    AddFileUse(varhttp)
                                End If
                            End If
                        Catch e As Exception
                            MsgBox("InStrRev et Mid " & e.Message)
                        End Try
                    End If
                    ' Resumes at the "]" just found, so the next InStr searches past this link.
                    posi = i + 1
                Loop

            Loop
            FileClose(nfile)
        Catch e As System.Exception
            FileClose(nfile)
            MsgBox(e.Message)
            Exit Sub
        End Try

    End Sub

    Private Sub ParseFileToLocateFiles(ByVal file As String)
        Dim char1 As Char
        Dim nfile As Integer
        nfile = FreeFile()
        Try
            Dim finfo As New System.IO.FileInfo(file)
            FileOpen(nfile, file, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
            Do While Not EOF(nfile)
                If m_mustexit = True Then
                    FileClose(nfile)
                    Exit Sub
                End If

                ' The whole file is read as one string, so the outer loop body runs once.
                Dim var1 As String = InputString(nfile, finfo.Length)
                'Replacing projectroot+ Javascript variable files that are lost by replacing "./ by 
                '"projectroot+\"  instead of .\\LMCL\\
                If Not InStr(1, file.ToLower, "menu", vbBinaryCompare) <= 0 And finfo.Extension = ".js" Then
                    var1 = Replace(var1, "projectroot+""", """.")
                End If

                Dim posi As Integer = 1

                Dim n As Object
                Dim i As Integer
                Dim extens As String
                Do While True 'Mountain './ string to parse text
                    Try
                        posi = InStr(posi, var1, "./")
                        If posi <= 0 Then Exit Do
                    Catch e As Exception
                        MsgBox("Mid1 " & e.Message)
                    End Try

                    ' Steps back one character when "./" is part of "../", so the parent-relative
                    ' reference is captured whole.
                    char1 = Mid(var1, posi - 1, 1)
                    If CStr(char1) = "." Then posi = posi - 1

                    n = var1.Length - posi
                    Try
                        ' Scanning starts two characters past posi to skip the "./" and stops at a
                        ' backslash, bracket, quote, space or "<". For src="./img/a.png" with posi
                        ' on the dot, the closing quote is at posi+11, so i = 11 and the Mid below
                        ' takes the 11 characters "./img/a.png".
                        For i = 2 To n 'Seek end
                            char1 = Mid(var1, posi + i, 1)

                            If CStr(char1) = "\" Or CStr(char1) = ")" Or CStr(char1) = "]" Or CStr(char1) = """" Or CStr(char1) = "'" Or CStr(char1) = " " Or CStr(char1) = "<" Then
                                Exit For
                            End If

                        Next i
                    Catch e As Exception
                        MsgBox("Mid2 " & e.Message)
                    End Try
                    ' A reference that runs to the end of the text without a terminator ends
                    ' parsing of the whole file, not just of this reference.
                    If i > n Then FileClose(nfile) : Exit Sub 'No correct end -> error

                    Dim varhttp As String = Mid(var1, posi, i)

                    ' A bare "./" or "../" names a folder, not a file.
                    If varhttp <> "./" And varhttp <> "../" Then

                        Try
                            ' Text after the last dot is treated as the extension; references
                            ' without a dot are ignored.
                            Dim posext As Integer = InStrRev(varhttp, ".")
                            If posext > 0 Then
                                extens = Mid(varhttp, posext)
                                If Not IsFileToSkip(extens) Then
                                    ' Resolved against the referencing file's own folder, then
                                    ' stored relative to WebPath only if that file exists.
                                    varhttp = util.FileToAbsolutePath(finfo.DirectoryName & "\", varhttp.Replace("/", "\"))
                                    If IO.File.Exists(varhttp) Then
                                        varhttp = util.FileToRelatifPath(m_kernel.WebPath, varhttp)
                                        'Add or not
                                        If Not IfFileExistInCollection(varhttp) Then
                                            AddFileUse(varhttp)
                                        End If
                                    Else 'lm flv player case
                                        ' A reference that does not exist as a file may be a
                                        ' player URL. The 18 characters of "lmplayer.swf?file="
                                        ' are skipped and the value runs to the first "&": for
                                        ' "./lmplayer.swf?file=media/v.flv&auto=1" the candidate
                                        ' is media/v.flv beside the page.
                                        Dim posurl As Integer = 1
                                        posurl = InStr(posurl, varhttp, "lmplayer.swf?file=")
                                        If posurl > 0 Then
                                            varhttp = Mid(varhttp, posurl + 18, varhttp.Length)
                                            posurl = InStr(1, varhttp, "&")
                                            If posurl > 0 Then
                                                varhttp = Mid(varhttp, 1, posurl - 1)
                                            End If
                                            varhttp = util.FileToAbsolutePath(finfo.DirectoryName & "\", ".\" & varhttp)
                                            If IO.File.Exists(varhttp) Then
                                                varhttp = util.FileToRelatifPath(m_kernel.WebPath, varhttp)
                                                'Add or not
                                                If Not IfFileExistInCollection(varhttp) Then
                                                    AddFileUse(varhttp)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Catch e As Exception
                            MsgBox("InStrRev et Mid " & e.Message)
                        End Try

                    End If
                    ' Continues the search from the terminator of this reference.
                    posi = posi + i

                Loop
            Loop
            FileClose(nfile)
        Catch e As System.Exception
            FileClose(nfile)
            MsgBox(e.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first walk; each page or stylesheet is listed and parsed, while other files only raise
    ''' the progress event.
    ''' </summary>
    Private Sub MountListUseFiles(ByVal startdir As DirectoryInfo)
        If startdir.Exists = False Then Exit Sub

        Dim finfos As System.IO.FileInfo() = startdir.GetFiles()

        For Each finfo2 As FileInfo In finfos
            If m_mustexit = True Then Exit Sub
            RaiseEvent DiskFileFoundedEvent(finfo2.Name)
            If IsFileToParse(finfo2.Extension) Then
                MountListUseFilesFromFile(finfo2.FullName)
            End If
        Next

        Dim sdirs As System.IO.DirectoryInfo() = startdir.GetDirectories()
        For Each d As DirectoryInfo In sdirs
            MountListUseFiles(d)
        Next
    End Sub

    Public Sub MountListUseFilesByExtention(ByVal startdir As DirectoryInfo, ByVal ext As String)

        ' Re-parses already listed files with the given extension, so references inside scripts,
        ' stylesheets and XML also get listed; paths are resolved from WebPath.
        For Each filename As String In m_cfiles
            If m_mustexit = True Then Exit Sub
            If filename.ToLower.EndsWith(ext) Then
                Dim fullname As String = util.FileToAbsolutePath(m_kernel.WebPath, filename.Replace("/", "\"))
                ParseFileToLocateFiles(fullname)
            End If
        Next

    End Sub

    Public Sub MountListUseFilesFromFile(ByVal FullName As String)
        ' The parsed file itself counts as used, so it is listed before its references.
        Dim varhttp As String = util.FileToRelatifPath(m_kernel.WebPath, FullName)
        AddFileUse(varhttp)
        ParseFileToLocateFiles(FullName)
    End Sub

    '*****************************************************************
    '********************** Compare file dont seek ****************************
    Public Sub CompareListUseFiles(ByRef cfilestodelete As Collection)
        ' m_cfiles must already be filled by MountList; with an empty list, every file that is not
        ' a page is a candidate.
        Dim lmbase As String = m_kernel.WebPath
        Dim startdir As New DirectoryInfo(lmbase)
        CompareListUseFiles2(m_kernel.WebPath, cfilestodelete, m_cfiles, startdir)
        If m_mustexit = True Then Exit Sub
    End Sub
    Public Sub CompareListUseFiles2(ByVal webpath As String, ByRef cfilestodelete As Collection, ByRef cfiles As Collection, ByVal startdir As DirectoryInfo)
        If startdir.Exists = False Then Exit Sub

        Dim finfos As System.IO.FileInfo() = startdir.GetFiles()

        For Each finfo2 As FileInfo In finfos
            If m_mustexit = True Then Exit Sub

            RaiseEvent DiskFileComparedEvent(finfo2.Name)

            ' Pages and stylesheets are never candidates; any other file not found in the list is.
            If Not IsFileToSkip(finfo2.Extension) Then
                Dim varhttp As String = util.FileToRelatifPath(webpath, finfo2.FullName)

                If Not IfFileExistInCollection(varhttp) Then
                    RaiseEvent DeleteFileAddToListEvent()
                    ' The relative path is also the key, which lets CleanFilesThatAreNotReferenced
                    ' remove entries by name; a key already present in the caller's collection
                    ' makes Add throw.
                    cfilestodelete.Add(varhttp, varhttp)
                End If

            End If
        Next

        Dim sdirs As System.IO.DirectoryInfo() = startdir.GetDirectories()
        For Each d As DirectoryInfo In sdirs
            If m_mustexit = True Then Exit Sub
            CompareListUseFiles2(webpath, cfilestodelete, cfiles, d)
        Next
    End Sub

    Public Sub CleanFilesThatAreNotReferenced(ByVal cfilestodelete As Collection)
        m_countautodeletefiles = 0
        ' Walks backwards so that removing an entry does not shift the indexes still to visit.
        For i As Object = cfilestodelete.Count To 1 Step -1
            If m_mustexit = True Then Exit Sub

            Dim filetodelete As String = cfilestodelete.Item(i)

            ' XML, blog and CSS candidates are kept on disk and left in the collection.
            If Not filetodelete.EndsWith(".xml") And Not filetodelete.EndsWith(".blog") And Not filetodelete.EndsWith(".css") Then

                Dim filerel As Object = filetodelete.Replace("/", "\")
                Dim filename As String = util.FileToAbsolutePath(m_kernel.WebPath, filerel)

                Try
                    ' Counted before the delete is attempted, so a failed deletion is still
                    ' included; its entry stays in the collection because Remove is skipped.
                    m_countautodeletefiles = m_countautodeletefiles + 1
                    RaiseEvent DeleteFileEvent(filerel)
                    File.Delete(filename)
                    ' Removes by key, which equals the path because CompareListUseFiles2 used it
                    ' as both key and item.
                    cfilestodelete.Remove(filetodelete)
                Catch e As Exception
                End Try

            End If

        Next
    End Sub
    '*****************************************************************

    '****************************************************************************
    Public Function CountFilesinFolders()
        ' Total number of files in WebPath and all its subfolders.
        Dim lmbase As String = m_kernel.WebPath
        Dim startdir As New DirectoryInfo(lmbase)
        Return CountFilesinFolders2(startdir)
    End Function
    Private Function CountFilesinFolders2(ByVal startdir As DirectoryInfo)
        ' A missing folder returns without setting a value.
        If startdir.Exists = False Then Exit Function

        Dim sdirs As System.IO.DirectoryInfo() = startdir.GetDirectories()
        ' The function name doubles as the running total: subfolder counts first, then this
        ' folder's own files.
        CountFilesinFolders2 = 0
        For Each d As DirectoryInfo In sdirs
            CountFilesinFolders2 += CountFilesinFolders2(d)
        Next
        Dim finfos As System.IO.FileInfo() = startdir.GetFiles()
        Return CountFilesinFolders2 + finfos.Length
    End Function

    Public Sub CleanEmptyFolders()
        m_countautodeletefolders = 0
        Dim lmbase As String = m_kernel.WebPath
        Dim startdir As New DirectoryInfo(lmbase)
        CleanEmptyFolders2(startdir)
    End Sub

    Private Sub CleanEmptyFolders2(ByVal startdir As DirectoryInfo)
        ' A folder is deleted only when it has no files and no subfolders at the moment it is
        ' checked, WebPath itself included. Folders are checked before their children, so a parent
        ' emptied during this pass stays until a later call.
        Dim finfos As System.IO.FileInfo() = startdir.GetFiles()

        Dim sdirs As System.IO.DirectoryInfo() = startdir.GetDirectories()

        If finfos.Length = 0 And sdirs.Length = 0 Then
            ' Errors such as a folder in use are swallowed, and the counter rises only after a
            ' successful Delete.
            Try
                startdir.Delete()
                m_countautodeletefolders = m_countautodeletefolders + 1
            Catch e As Exception
            End Try

        End If

        For Each d As DirectoryInfo In sdirs
            CleanEmptyFolders2(d)
        Next
    End Sub
    '****************************************************************************

    Public Sub MountList()
        ' Clears a previous stop request so the new scan runs.
        m_mustexit = False
        ' A fresh collection drops the previous run's list.
        m_cfiles = New Collection

        Dim lmbase As String = m_kernel.WebPath
        Dim startdir As New DirectoryInfo(lmbase)

        'Indexed by default
        ' In the relative form FileToRelatifPath gives, as CompareListUseFiles2 compares them.
        AddFileUse(util.FileToRelatifPath(lmbase, Path.Combine(lmbase, "lmplayer.swf")))
        AddFileUse(util.FileToRelatifPath(lmbase, Path.Combine(lmbase, "sitemap.xml")))

        ' The order matters. The tree walk lists pages and their references first. Blog XML lookup
        ' then relies on .blog entries already in the list. The final passes re-parse the .js,
        ' .css and .xml entries added by the earlier steps.
        MountListUseFiles(startdir)
        If m_mustexit = True Then Exit Sub
        AddXMLFromBlogFile(startdir)
        If m_mustexit = True Then Exit Sub
        AddRSSFilesAddParse(startdir)
        If m_mustexit = True Then Exit Sub
        MountListUseFilesByExtention(startdir, ".js") 'Javascript variable file for menu for example
        If m_mustexit = True Then Exit Sub
        MountListUseFilesByExtention(startdir, ".css")
        If m_mustexit = True Then Exit Sub
        MountListUseFilesByExtention(startdir, ".xml")
        If m_mustexit = True Then Exit Sub

    End Sub

End Class
