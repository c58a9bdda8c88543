Imports System.IO

''' <summary>
''' The pages of a project: every .pag file under the project folder, grouped by the folder that
''' holds it. The ribbon's page gallery and the home page list are filled from m_folders_files.
''' </summary>
Public Class ClassPages

    ''' <summary>
    ''' One page: m_physiquename is the full file name exactly as Directory.GetFiles returns it, so
    ''' it compares equal to the kernel's current page file name.
    ''' </summary>
    Public Class PageInfo
        Public m_name As String
        Public m_physiquename As String
        Public m_logicalname As String
        Public m_thumbnail As String

        ''' <summary>
        ''' Loads the page thumbnail, or returns Nothing when the file is missing. The caller
        ''' owns the result.
        ''' </summary>
        Public Function CreateThumbnail() As LMUtilRes10.CBmp
            If m_thumbnail Is Nothing OrElse Not File.Exists(m_thumbnail) Then Return Nothing
            Return New LMUtilRes10.CBmp(m_thumbnail)
        End Function
    End Class

    ''' <summary>
    ''' One folder that holds pages. m_name is the folder name for the project folder and the path
    ''' relative to it for subfolders, so each name is unique; m_pages is a Collection of PageInfo.
    ''' </summary>
    Public Class FolderInfo
        Public m_name As String
        Public m_path As String
        Public m_pages As New Collection
    End Class

    ''' <summary>1-based Collection of FolderInfo, the project folder first.</summary>
    Public m_folders_files As New Collection

    Private m_root As String

    ''' <summary>
    ''' Lists the pages under path, depth first like the pages panel: a folder's own pages come
    ''' before its subfolders. Folders without pages are left out.
    ''' </summary>
    Public Sub LoadPagesList(ByVal path As String)
        m_folders_files = New Collection
        m_root = path
        If path Is Nothing OrElse Not Directory.Exists(path) Then Exit Sub
        AddFolder(path, New LMHypAppWRP10.CLMAppUtil)
    End Sub

    Private Sub AddFolder(ByVal folder As String, ByVal apputil As LMHypAppWRP10.CLMAppUtil)
        Dim files() As String
        Try
            files = Directory.GetFiles(folder, "*.pag")
        Catch
            ' A folder that can't be read adds nothing and does not stop the scan.
            Exit Sub
        End Try

        If files.Length > 0 Then
            Dim fi As New FolderInfo
            fi.m_path = folder
            If folder = m_root Then
                fi.m_name = New DirectoryInfo(folder).Name
            Else
                fi.m_name = folder.Substring(m_root.Length).TrimStart("\"c, "/"c)
            End If
            Array.Sort(files, StringComparer.OrdinalIgnoreCase)
            For Each f As String In files
                Dim pi As New PageInfo
                pi.m_physiquename = f
                pi.m_name = System.IO.Path.GetFileNameWithoutExtension(f)
                pi.m_logicalname = ReadPageTitle(f)
                pi.m_thumbnail = apputil.GetPageThumbnailFilename(f)
                fi.m_pages.Add(pi)
            Next
            m_folders_files.Add(fi)
        End If

        Dim subdirs() As String
        Try
            subdirs = Directory.GetDirectories(folder)
        Catch
            Exit Sub
        End Try
        For Each d As String In subdirs
            AddFolder(d, apputil)
        Next
    End Sub

    ''' <summary>
    ''' The page title: the line after "PAGE {" without its "TT:" prefix; "TT:NULL" or an unreadable
    ''' file gives "".
    ''' </summary>
    Private Shared Function ReadPageTitle(ByVal filename As String) As String
        Dim title As String = ""
        Try
            Using reader As New StreamReader(filename, System.Text.Encoding.UTF8)
                Dim line As String = reader.ReadLine()
                While line IsNot Nothing
                    If line = "PAGE {" Then
                        Dim tt As String = reader.ReadLine()
                        If tt IsNot Nothing Then
                            title = tt.Replace("TT:", "")
                            If title = "NULL" Then title = ""
                        End If
                        Exit While
                    End If
                    line = reader.ReadLine()
                End While
            End Using
        Catch
            title = ""
        End Try
        Return title
    End Function
End Class

''' <summary>
''' An entry of the home page list: shows the page file name and keeps the full file name.
''' </summary>
Public Class PageItem
    Private m_fullname As String

    Public Sub New(ByVal path As String)
        m_fullname = path
    End Sub

    Public Function GetFullname() As String
        Return m_fullname
    End Function

    Public Overrides Function ToString() As String
        Return System.IO.Path.GetFileName(m_fullname)
    End Function
End Class
