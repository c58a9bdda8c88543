Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Weight of the current page as published (the callers save it first): its web page plus every
''' local file it refers to (src, href, url(...)), and the files the style sheets it uses refer to.
''' Each file counts once. The total gives the download time at common connection speeds.
''' </summary>
Public Class FormDownloadTime

    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_files As New Dictionary(Of String, Long)(StringComparer.OrdinalIgnoreCase)

    Private Shared ReadOnly REF_PATTERN As New Regex("(?:src|href|background|data)\s*=\s*[""']([^""'#?]+)|url\(\s*[""']?([^""')#?]+)", RegexOptions.IgnoreCase)

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_kernel = kernel
        Dim page As String = ""
        m_kernel.GetCurrentHTMLName(page)
        lblPage.Text = page
        If page <> "" AndAlso File.Exists(page) Then
            AddFile(page, 0)
        Else
            lblPage.Text = "The web page of this page was not found: save the page first."
        End If
        ShowResult()
    End Sub

    ''' <summary>
    ''' Adds a file and, for web pages and style sheets, the local files they name. depth keeps
    ''' the walk to the page and what it loads directly (and what its style sheets load).
    ''' </summary>
    Private Sub AddFile(ByVal filename As String, ByVal depth As Integer)
        If m_files.ContainsKey(filename) Then Exit Sub
        Dim fi As New FileInfo(filename)
        If Not fi.Exists Then Exit Sub
        m_files.Add(fi.FullName, fi.Length)

        Dim ext As String = fi.Extension.ToLower()
        Dim isPage As Boolean = (ext = ".html" Or ext = ".htm" Or ext = ".php" Or ext = ".asp")
        Dim isCss As Boolean = (ext = ".css")
        If Not (isPage And depth = 0) And Not isCss Then Exit Sub
        If depth > 1 Then Exit Sub

        Dim content As String
        Try
            content = File.ReadAllText(fi.FullName)
        Catch
            Exit Sub
        End Try
        For Each m As Match In REF_PATTERN.Matches(content)
            Dim ref As String = m.Groups(1).Value
            If ref = "" Then ref = m.Groups(2).Value
            ref = ref.Trim()
            If ref = "" Then Continue For
            ' Only local files: no scheme (http:, mailto:, javascript:, data:...) and no "//host".
            If ref.StartsWith("//") Or Regex.IsMatch(ref, "^[a-zA-Z][a-zA-Z0-9+.-]*:") Then Continue For
            Dim local As String
            Try
                local = Uri.UnescapeDataString(ref).Replace("/"c, Path.DirectorySeparatorChar)
                If local.StartsWith(Path.DirectorySeparatorChar) Then
                    local = Path.Combine(m_kernel.WebPath, local.TrimStart(Path.DirectorySeparatorChar))
                Else
                    local = Path.GetFullPath(Path.Combine(fi.DirectoryName, local))
                End If
            Catch
                Continue For
            End Try
            AddFile(local, depth + 1)
        Next
    End Sub

    Private Shared Function FormatSize(ByVal bytes As Long) As String
        If bytes < 1024 Then Return bytes & " bytes"
        If bytes < 1024 * 1024 Then Return (bytes / 1024.0).ToString("0.0") & " KB"
        Return (bytes / 1024.0 / 1024.0).ToString("0.00") & " MB"
    End Function

    Private Shared Function FormatTime(ByVal seconds As Double) As String
        If seconds < 1 Then Return "less than 1 second"
        If seconds < 60 Then Return Math.Ceiling(seconds) & " second(s)"
        Dim s As Integer = CInt(Math.Ceiling(seconds))
        Return (s \ 60) & " min " & (s Mod 60) & " s"
    End Function

    Private Sub ShowResult()
        Dim total As Long = 0
        ListFiles.BeginUpdate()
        For Each kv As KeyValuePair(Of String, Long) In m_files
            Dim shown As String = kv.Key
            If m_kernel.WebPath <> "" AndAlso shown.StartsWith(m_kernel.WebPath, StringComparison.OrdinalIgnoreCase) Then
                shown = shown.Substring(m_kernel.WebPath.Length).TrimStart(Path.DirectorySeparatorChar)
            End If
            Dim item As New ListViewItem(shown)
            item.SubItems.Add(FormatSize(kv.Value))
            ListFiles.Items.Add(item)
            total = total + kv.Value
        Next
        ListFiles.EndUpdate()
        lblTotal.Text = "Total: " & m_files.Count & " file(s), " & FormatSize(total)

        Dim speeds() As Integer = {56, 512, 2048, 8192, 20480, 102400}
        Dim names() As String = {"Modem 56 kbit/s", "512 kbit/s", "2 Mbit/s", "8 Mbit/s", "20 Mbit/s", "100 Mbit/s"}
        For i As Integer = 0 To speeds.Length - 1
            Dim seconds As Double = total * 8.0 / (speeds(i) * 1000.0)
            Dim item As New ListViewItem(names(i))
            item.SubItems.Add(FormatTime(seconds))
            ListTimes.Items.Add(item)
        Next
    End Sub

End Class
