''' <summary>
''' Edits the custom code of the current page: the page's Metatags text, which is the code the page
''' puts in its head as is (meta tags, scripts, styles). OK writes it back to the page object, as
''' FormGoogleAnalytics does for its snippet.
''' </summary>
Public Class FormEditCode

    Private m_kernel As LMHypKernelWrp10.CLMKernel
    Private m_page As LMHypPageWRP10.CLMPage

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_kernel = kernel
        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName, m_page)
        If m_page Is Nothing Then
            TxtCode.Enabled = False
            ButOK.Enabled = False
            Exit Sub
        End If
        Dim code As String = m_page.Metatags
        If code Is Nothing Then code = ""
        TxtCode.Text = code.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        TxtCode.SelectionStart = TxtCode.TextLength
    End Sub

    Private Sub InsertBlock(ByVal before As String, ByVal after As String)
        Dim pos As Integer = TxtCode.SelectionStart
        Dim selected As String = TxtCode.SelectedText
        TxtCode.SelectedText = before & selected & after
        TxtCode.SelectionStart = pos + before.Length
        TxtCode.SelectionLength = selected.Length
        TxtCode.Focus()
    End Sub

    Private Sub butScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butScript.Click
        InsertBlock("<script type=""text/javascript"">" & vbCrLf, vbCrLf & "</script>" & vbCrLf)
    End Sub

    Private Sub butStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStyle.Click
        InsertBlock("<style type=""text/css"">" & vbCrLf, vbCrLf & "</style>" & vbCrLf)
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        Dim code As String = TxtCode.Text
        If code <> m_page.Metatags Then
            m_page.Metatags = code
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
