Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Threading.Tasks

''' <summary>
''' Downloads a zip archive and extracts it into a folder, in the background. The callbacks run on
''' the thread that started the download (the UI thread), through its SynchronizationContext.
''' </summary>
Public Class WebDownloader

    ''' <summary>
    ''' Downloads url to a temporary file, extracts it into targetFolder (created when missing; an
    ''' archive holding a single folder has that folder's content put directly in targetFolder), then
    ''' calls onCompleted. onProgress gets the percentage received; onError gets the exception when
    ''' the download or the extraction fails (onCompleted is then not called).
    ''' </summary>
    Public Function DownloadAndExtractAsync(ByVal url As String, ByVal targetFolder As String, ByVal onCompleted As Action, _
                                            Optional ByVal onProgress As Action(Of Integer) = Nothing, _
                                            Optional ByVal onError As Action(Of Exception) = Nothing) As Task
        Dim context As SynchronizationContext = SynchronizationContext.Current
        Dim post As Action(Of Action) = Sub(a As Action)
                                            If context Is Nothing Then
                                                a()
                                            Else
                                                context.Post(Sub(state As Object) a(), Nothing)
                                            End If
                                        End Sub
        Dim tempFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".zip")

        Dim client As New WebClient()
        If onProgress IsNot Nothing Then
            AddHandler client.DownloadProgressChanged, Sub(sender As Object, e As DownloadProgressChangedEventArgs)
                                                           Dim pct As Integer = e.ProgressPercentage
                                                           post(Sub() onProgress(pct))
                                                       End Sub
        End If

        Return client.DownloadFileTaskAsync(New Uri(url), tempFile).ContinueWith( _
            Sub(t As Task)
                client.Dispose()
                Try
                    If t.Exception IsNot Nothing Then Throw t.Exception.GetBaseException()
                    Extract(tempFile, targetFolder)
                    If onCompleted IsNot Nothing Then post(onCompleted)
                Catch ex As Exception
                    If onError IsNot Nothing Then post(Sub() onError(ex))
                Finally
                    Try
                        File.Delete(tempFile)
                    Catch
                    End Try
                End Try
            End Sub, TaskScheduler.Default)
    End Function

    Private Shared Sub Extract(ByVal zipFile As String, ByVal targetFolder As String)
        Dim tempDir As New DirectoryInfo(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")))
        Try
            System.IO.Compression.ZipFile.ExtractToDirectory(zipFile, tempDir.FullName)
            ' An archive that holds a single folder is extracted without that folder.
            Dim source As DirectoryInfo = tempDir
            If tempDir.GetFiles().Length = 0 AndAlso tempDir.GetDirectories().Length = 1 Then
                source = tempDir.GetDirectories()(0)
            End If
            CopyTree(source, New DirectoryInfo(targetFolder))
        Finally
            Try
                tempDir.Delete(True)
            Catch
            End Try
        End Try
    End Sub

    Private Shared Sub CopyTree(ByVal src As DirectoryInfo, ByVal dst As DirectoryInfo)
        If Not dst.Exists Then dst.Create()
        For Each f As FileInfo In src.GetFiles()
            f.CopyTo(Path.Combine(dst.FullName, f.Name), True)
        Next
        For Each d As DirectoryInfo In src.GetDirectories()
            CopyTree(d, New DirectoryInfo(Path.Combine(dst.FullName, d.Name)))
        Next
    End Sub

End Class
