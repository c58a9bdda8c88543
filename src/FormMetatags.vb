''' <summary>
''' Edits the whole Metatags text of one page: its NAME/CONTENT meta tags in a grid and any other
''' head code below it. OK writes the text back to the page.
''' </summary>
Public Class FormMetatags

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

        Dim meta As String = m_page.Metatags
        For Each pair As KeyValuePair(Of String, String) In FormTagHn.GetMetaList(meta)
            Dim name As String = pair.Key.ToUpper()
            ' A name that is not in the list is added so the combo cell can show it.
            If Not ColName.Items.Contains(name) Then ColName.Items.Add(name)
            GridMeta.Rows.Add(name, pair.Value)
        Next
        TxtOther.Text = FormTagHn.RemoveMetaTags(meta).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
    End Sub

    Private Sub GridMeta_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles GridMeta.DataError
        e.ThrowException = False
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        GridMeta.EndEdit()
        Dim sb As New System.Text.StringBuilder
        For Each row As DataGridViewRow In GridMeta.Rows
            If row.IsNewRow Then Continue For
            Dim name As String = CStr(row.Cells(0).Value)
            Dim content As String = CStr(row.Cells(1).Value)
            If name Is Nothing OrElse name.Trim() = "" Then Continue For
            If content Is Nothing Then content = ""
            content = content.Replace(vbCrLf, " ").Replace(vbLf, " ").Trim()
            sb.Append(FormTagHn.MakeMetaTag(name.Trim().ToUpper(), content)).Append(vbCrLf)
        Next
        If TxtOther.Text.Trim() <> "" Then
            sb.Append(TxtOther.Text.Trim()).Append(vbCrLf)
        End If

        Dim meta As String = sb.ToString()
        If meta <> m_page.Metatags Then
            m_page.Metatags = meta
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
