Imports System.IO
Imports System.Text

''' <summary>
''' Makes the style sheets (.css) and scripts (.js) of the published site (kernel.WebPath) smaller:
''' CSS loses its comments and needless spaces; JS loses indentation, blank lines and whole-line //
''' comments (line breaks are kept, so statement ends do not change). Files already minified
''' (*.min.*) and the bundled jquery folders are left alone. A file is rewritten only when smaller.
''' </summary>
Public Class FormMinifyResources

    Private m_kernel As LMHypKernelWrp10.CLMKernel

    Public Sub New(ByVal kernel As LMHypKernelWrp10.CLMKernel)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_kernel = kernel
    End Sub

    ''' <summary>
    ''' Shows the progress dialog, which runs the minification once shown.
    ''' </summary>
    Public Sub StartMinify()
        Me.ShowDialog(Form.ActiveForm)
    End Sub

    Private Sub FormMinifyResources_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Minify()
        butClose.Enabled = True
    End Sub

    Private Sub AddFiles(ByVal dir As DirectoryInfo, ByVal files As List(Of FileInfo))
        Try
            For Each f As FileInfo In dir.GetFiles()
                Dim ext As String = f.Extension.ToLower()
                If (ext = ".css" Or ext = ".js") And Not f.Name.ToLower().Contains(".min.") Then
                    files.Add(f)
                End If
            Next
            For Each d As DirectoryInfo In dir.GetDirectories()
                Dim n As String = d.Name.ToLower()
                If n = "jquery" Or n = "jquerymobile" Then Continue For
                AddFiles(d, files)
            Next
        Catch
        End Try
    End Sub

    Private Sub Minify()
        Dim files As New List(Of FileInfo)
        Dim root As New DirectoryInfo(m_kernel.WebPath)
        If root.Exists Then AddFiles(root, files)

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = Math.Max(1, files.Count)
        Dim saved As Long = 0
        Dim changed As Integer = 0
        For i As Integer = 0 To files.Count - 1
            Dim f As FileInfo = files(i)
            lblStatus.Text = f.Name
            Application.DoEvents()
            Try
                Dim enc As Encoding = New UTF8Encoding(False)
                Dim text As String = File.ReadAllText(f.FullName, enc)
                Dim result As String
                If f.Extension.ToLower() = ".css" Then
                    result = MinifyCss(text)
                Else
                    result = MinifyJs(text)
                End If
                Dim before As Long = f.Length
                Dim after As Long = enc.GetByteCount(result)
                If after < before Then
                    File.WriteAllText(f.FullName, result, enc)
                    saved = saved + (before - after)
                    changed = changed + 1
                End If
            Catch
            End Try
            ProgressBar1.Value = i + 1
        Next
        lblStatus.Text = changed & " of " & files.Count & " file(s) made smaller, " & (saved \ 1024) & " KB saved."
    End Sub

    ''' <summary>
    ''' Strings are copied as they are; comments go; runs of white space become one space, and none
    ''' is kept next to { } ; , &gt; nor after :. The last ; of a block goes.
    ''' </summary>
    Public Shared Function MinifyCss(ByVal css As String) As String
        Dim sb As New StringBuilder(css.Length)
        Dim i As Integer = 0
        Dim n As Integer = css.Length
        Dim pendingSpace As Boolean = False
        While i < n
            Dim c As Char = css(i)
            If c = "/"c AndAlso i + 1 < n AndAlso css(i + 1) = "*"c Then
                Dim endc As Integer = css.IndexOf("*/", i + 2)
                If endc < 0 Then Exit While
                i = endc + 2
                pendingSpace = True
                Continue While
            End If
            If c = """"c Or c = "'"c Then
                If pendingSpace Then AppendSpace(sb) : pendingSpace = False
                Dim j As Integer = i + 1
                While j < n AndAlso css(j) <> c
                    If css(j) = "\"c Then j = j + 1
                    j = j + 1
                End While
                sb.Append(css, i, Math.Min(j + 1, n) - i)
                i = j + 1
                Continue While
            End If
            If Char.IsWhiteSpace(c) Then
                pendingSpace = True
                i = i + 1
                Continue While
            End If
            If "{}:;,>".IndexOf(c) >= 0 Then
                ' A space before ":" can be meaningful in a selector ("div :first-child").
                If c = ":"c And pendingSpace Then AppendSpace(sb)
                pendingSpace = False
                ' Drop a space already written before the punctuation.
                If c <> ":"c AndAlso sb.Length > 0 AndAlso sb(sb.Length - 1) = " "c Then sb.Length = sb.Length - 1
                If c = "}"c AndAlso sb.Length > 0 AndAlso sb(sb.Length - 1) = ";"c Then sb.Length = sb.Length - 1
                sb.Append(c)
                i = i + 1
                ' No space after the punctuation either.
                While i < n AndAlso Char.IsWhiteSpace(css(i))
                    i = i + 1
                End While
                Continue While
            End If
            If pendingSpace Then AppendSpace(sb) : pendingSpace = False
            sb.Append(c)
            i = i + 1
        End While
        Return sb.ToString().Trim()
    End Function

    Private Shared Sub AppendSpace(ByVal sb As StringBuilder)
        If sb.Length = 0 Then Exit Sub
        If "{}:;,>".IndexOf(sb(sb.Length - 1)) >= 0 Then Exit Sub
        sb.Append(" "c)
    End Sub

    Public Shared Function MinifyJs(ByVal js As String) As String
        Dim sb As New StringBuilder(js.Length)
        For Each line As String In js.Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
            Dim l As String = line.Trim()
            If l = "" Then Continue For
            If l.StartsWith("//") Then Continue For
            sb.Append(l).Append(ControlChars.Lf)
        Next
        Return sb.ToString()
    End Function

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
