Imports System.IO
Imports System.Xml

''' <summary>
''' Writes sitemap.xml (sitemaps.org format) at the root of the published site: one url per web
''' page found under the site folder, with its last change date. The site address is asked once and
''' read back from the existing sitemap.xml the next time.
''' </summary>
Public Class FormSiteMap

    Private Const SITEMAP_NS As String = "http://www.sitemaps.org/schemas/sitemap/0.9"
    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_path As String

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel, ByVal path As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_kernel = kernel
        ' The trailing separator is removed so that RelativeUrl can cut the folder off at
        ' m_path.Length and then drop the separator that follows it.
        m_path = path.TrimEnd(System.IO.Path.DirectorySeparatorChar)
        CboFrequency.SelectedItem = "monthly"

        Dim pages As New List(Of String)
        ' A missing folder gives an empty list, and the Generate button stays disabled.
        If Directory.Exists(m_path) Then AddPages(m_path, pages)
        For Each p As String In pages
            ListPages.Items.Add(RelativeUrl(p), True)
        Next
        ' Must run after the list is filled, because ReadBaseUrl matches the old locations against
        ' the listed pages.
        TxtBaseUrl.Text = ReadBaseUrl()
        ButGenerate.Enabled = ListPages.Items.Count > 0
    End Sub

    Private Shared Function IsWebPage(ByVal f As FileInfo) As Boolean
        Dim ext As String = f.Extension.ToLower()
        ' Only .html, .htm, .php and .asp files count, whatever the case of the extension. Preview
        ' files are then excluded by name.
        If ext <> ".html" And ext <> ".htm" And ext <> ".php" And ext <> ".asp" Then Return False
        If f.Name.Contains("~PREVIEW~FILE~") Then Return False
        If String.Compare(f.Name, "LMMobilePreview.html", True) = 0 Then Return False
        ' "<name>pag.html" is the companion of "<name>.html", not a page of its own.
        If f.Name.ToLower().EndsWith("pag.html") Then
            ' For example, "homepag.html" is skipped when "home.html" exists beside it. When no
            ' such main page exists, it is kept as a page.
            Dim main As String = f.FullName.Substring(0, f.FullName.Length - "pag.html".Length) & ".html"
            If File.Exists(main) Then Return False
        End If
        Return True
    End Function

    Private Sub AddPages(ByVal folder As String, ByVal pages As List(Of String))
        Dim dir As New DirectoryInfo(folder)
        ' A folder that cannot be read is skipped silently. Files already added from it stay in
        ' the list.
        Try
            For Each f As FileInfo In dir.GetFiles()
                If IsWebPage(f) Then pages.Add(f.FullName)
            Next
            For Each d As DirectoryInfo In dir.GetDirectories()
                ' Library folders written with the site hold no pages of the site.
                Dim n As String = d.Name.ToLower()
                ' These folder names are skipped at every depth, not only at the root.
                If n = "jquery" Or n = "jquerymobile" Or n = "admin" Then Continue For
                AddPages(d.FullName, pages)
            Next
        Catch
        End Try
    End Sub

    Private Function RelativeUrl(ByVal fullname As String) As String
        ' For example, with m_path "C:\site", the file "C:\site\sub\a.html" gives "sub/a.html".
        Dim rel As String = fullname.Substring(m_path.Length).TrimStart(System.IO.Path.DirectorySeparatorChar)
        Return rel.Replace(System.IO.Path.DirectorySeparatorChar, "/")
    End Function

    ''' <summary>
    ''' Site address from an earlier sitemap.xml: a loc whose end is one of the listed pages.
    ''' </summary>
    Private Function ReadBaseUrl() As String
        Dim file As String = System.IO.Path.Combine(m_path, "sitemap.xml")
        If Not IO.File.Exists(file) Then Return "http://"
        Try
            Dim doc As New XmlDocument
            doc.Load(file)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("s", SITEMAP_NS)
            For Each node As XmlNode In doc.SelectNodes("//s:url/s:loc", ns)
                Dim loc As String = node.InnerText.Trim()
                For Each item As Object In ListPages.Items
                    Dim rel As String = item.ToString()
                    If loc.EndsWith("/" & rel, StringComparison.OrdinalIgnoreCase) Then
                        Return loc.Substring(0, loc.Length - rel.Length)
                    End If
                Next
            Next
        Catch
        End Try
        ' An unreadable file, or one with no matching loc, gives the same default as a missing
        ' file. That default has no host, so Generate refuses it.
        Return "http://"
    End Function

    Private Sub ButGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButGenerate.Click
        Dim baseUrl As String = TxtBaseUrl.Text.Trim()
        Dim u As Uri = Nothing
        ' Only an absolute http or https address with a host is accepted.
        If Not Uri.TryCreate(baseUrl, UriKind.Absolute, u) OrElse (u.Scheme <> "http" And u.Scheme <> "https") OrElse u.Host = "" Then
            MsgBox("Please enter the full address of the site, for example http://www.example.com/", MsgBoxStyle.Exclamation, Me.Text)
            TxtBaseUrl.Focus()
            Exit Sub
        End If
        ' Ensures exactly one "/" between the address and each relative path.
        If Not baseUrl.EndsWith("/") Then baseUrl = baseUrl & "/"

        Dim file As String = System.IO.Path.Combine(m_path, "sitemap.xml")
        Try
            Dim settings As New XmlWriterSettings
            settings.Indent = True
            ' UTF-8 is written without a byte order mark.
            settings.Encoding = New System.Text.UTF8Encoding(False)
            Using w As XmlWriter = XmlWriter.Create(file, settings)
                w.WriteStartDocument()
                w.WriteStartElement("urlset", SITEMAP_NS)
                ' Only checked pages are written. The URL set is still written when none are
                ' checked.
                For Each item As Object In ListPages.CheckedItems
                    Dim rel As String = item.ToString()
                    ' Rebuilds the file path from the relative URL to read its last write time.
                    Dim fi As New FileInfo(System.IO.Path.Combine(m_path, rel.Replace("/", System.IO.Path.DirectorySeparatorChar)))
                    w.WriteStartElement("url", SITEMAP_NS)
                    ' Uri.EscapeUriString escapes characters such as spaces but leaves the "/"
                    ' separators intact.
                    w.WriteElementString("loc", SITEMAP_NS, baseUrl & Uri.EscapeUriString(rel))
                    ' The date is written in UTC in the invariant culture, so the user's regional
                    ' settings cannot change its form.
                    w.WriteElementString("lastmod", SITEMAP_NS, fi.LastWriteTimeUtc.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture))
                    w.WriteElementString("changefreq", SITEMAP_NS, CStr(CboFrequency.SelectedItem))
                    ' The site's start page (index.*) at the root ranks first.
                    Dim priority As String = "0.5"
                    ' Only a root page matches, because pages in subfolders start with their
                    ' folder name.
                    If rel.ToLower().StartsWith("index.") Then priority = "1.0"
                    w.WriteElementString("priority", SITEMAP_NS, priority)
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteEndDocument()
            End Using
        Catch ex As Exception
            ' On failure the form stays open so the address or folder can be tried again.
            MsgBox("The site map could not be written: " & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try

        MsgBox("The site map was written to:" & vbCrLf & file & vbCrLf & "It will be sent with the site.", MsgBoxStyle.Information, Me.Text)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
