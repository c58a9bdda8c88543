Imports System.Text.RegularExpressions

''' <summary>
''' Edits what goes in the head of one page: its title (CaptionTitle) and its description and
''' keywords meta tags, kept in the page's Metatags text as &lt;META NAME="..." CONTENT="..."&gt;
''' lines (the form FormToolPages.SwitchToPage2 upgrades old pages to). Other lines of Metatags are
''' kept as they are. OK writes the values back to the page.
''' </summary>
Public Class FormTagHn

    Public m_project As LMHypAppWRP10.CLMProject
    Public m_page As LMHypPageWRP10.CLMPage = Nothing

    Public Sub New(ByVal proj As LMHypAppWRP10.CLMProject, ByVal pag As LMHypPageWRP10.CLMPage)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_project = proj
        m_page = pag

        If m_page Is Nothing Then
            ButOK.Enabled = False
            Exit Sub
        End If
        Dim title As String = m_page.CaptionTitle
        ' TT:NULL in a page file means no title.
        If title Is Nothing Or title = "NULL" Then title = ""
        TxtTitle.Text = title
        Dim meta As String = m_page.Metatags
        TxtDescription.Text = GetMetaContent(meta, "DESCRIPTION")
        TxtKeywords.Text = GetMetaContent(meta, "KEYWORDS")
    End Sub

#Region "Meta tag text"
    Private Const META_PATTERN As String = "<META\s+NAME\s*=\s*""([^""]*)""\s+CONTENT\s*=\s*""([^""]*)""\s*/?>"

    ''' <summary>
    ''' Content of the META tag with this NAME (ignoring case), or "" when there is none.
    ''' </summary>
    Friend Shared Function GetMetaContent(ByVal meta As String, ByVal name As String) As String
        If meta Is Nothing Then Return ""
        For Each m As Match In Regex.Matches(meta, META_PATTERN, RegexOptions.IgnoreCase)
            If String.Compare(m.Groups(1).Value, name, True) = 0 Then
                Return System.Net.WebUtility.HtmlDecode(m.Groups(2).Value)
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' All NAME/CONTENT pairs, in the order of the text.
    ''' </summary>
    Friend Shared Function GetMetaList(ByVal meta As String) As List(Of KeyValuePair(Of String, String))
        Dim list As New List(Of KeyValuePair(Of String, String))
        If meta Is Nothing Then Return list
        For Each m As Match In Regex.Matches(meta, META_PATTERN, RegexOptions.IgnoreCase)
            list.Add(New KeyValuePair(Of String, String)(m.Groups(1).Value, System.Net.WebUtility.HtmlDecode(m.Groups(2).Value)))
        Next
        Return list
    End Function

    ''' <summary>
    ''' The text without its NAME/CONTENT meta tags (other head code).
    ''' </summary>
    Friend Shared Function RemoveMetaTags(ByVal meta As String) As String
        If meta Is Nothing Then Return ""
        Dim rest As String = Regex.Replace(meta, META_PATTERN & "[ \t]*(\r\n|\n)?", "", RegexOptions.IgnoreCase)
        Return rest.Trim()
    End Function

    Friend Shared Function MakeMetaTag(ByVal name As String, ByVal content As String) As String
        Return "<META NAME=""" & name & """ CONTENT=""" & System.Net.WebUtility.HtmlEncode(content) & """>"
    End Function

    ''' <summary>
    ''' Replaces the tag with this NAME, adds it when missing, or removes it when the value is empty.
    ''' </summary>
    Friend Shared Function SetMetaContent(ByVal meta As String, ByVal name As String, ByVal content As String) As String
        If meta Is Nothing Then meta = ""
        content = content.Replace(vbCrLf, " ").Replace(vbLf, " ").Trim()
        Dim found As Boolean = False
        Dim result As String = Regex.Replace(meta, META_PATTERN & "[ \t]*(\r\n|\n)?", _
            Function(m As Match) As String
                If String.Compare(m.Groups(1).Value, name, True) <> 0 Then Return m.Value
                If found Or content = "" Then Return ""
                found = True
                Return MakeMetaTag(name, content) & vbCrLf
            End Function, RegexOptions.IgnoreCase)
        If Not found And content <> "" Then
            If result <> "" And Not result.EndsWith(vbLf) Then result = result & vbCrLf
            result = result & MakeMetaTag(name, content) & vbCrLf
        End If
        Return result
    End Function
#End Region

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        m_page.CaptionTitle = TxtTitle.Text.Trim()
        Dim meta As String = m_page.Metatags
        meta = SetMetaContent(meta, "DESCRIPTION", TxtDescription.Text)
        meta = SetMetaContent(meta, "KEYWORDS", TxtKeywords.Text)
        If meta <> m_page.Metatags Then
            m_page.Metatags = meta
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
