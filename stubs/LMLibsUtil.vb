' Stand-in for LMUtilRes10 and LMUtilCOM10 (the maker's bitmap, path-box and path utility
' libraries), which can't be had here: CBmp loads a picture with System.Drawing and draws it
' stretched or best-fitted; CLMUtil converts paths between relative and absolute and makes file
' names fit for FTP publishing.
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace LMUtilRes10

    ''' <summary>A bitmap held in memory. Active tells whether a picture is loaded.</summary>
    Public Class CBmp
        Private m_bmp As Bitmap

        Public Sub New()
        End Sub

        ''' <summary>Loads the picture. A file that can't be read leaves the CBmp inactive.</summary>
        Public Sub New(ByVal filename As String)
            Dim f As String = filename
            If Not File.Exists(f) AndAlso Path.DirectorySeparatorChar <> "\"c Then f = f.Replace("\", Path.DirectorySeparatorChar)
            If Not File.Exists(f) Then Exit Sub
            Try
                ' The picture is copied so the file is not kept open.
                Using img As Image = Image.FromFile(f)
                    m_bmp = New Bitmap(img)
                End Using
            Catch
                m_bmp = Nothing
            End Try
        End Sub

        Public ReadOnly Property Active As Boolean
            Get
                Return m_bmp IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Width As Integer
            Get
                If m_bmp Is Nothing Then Return 0
                Return m_bmp.Width
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                If m_bmp Is Nothing Then Return 0
                Return m_bmp.Height
            End Get
        End Property

        ''' <summary>Draws the picture stretched into the rectangle.</summary>
        Public Sub Draw(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
            If m_bmp Is Nothing Then Exit Sub
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.DrawImage(m_bmp, New Rectangle(x, y, w, h))
        End Sub

        ''' <summary>Draws the picture as large as fits in the rectangle, keeping its aspect ratio, centred.</summary>
        Public Sub DrawBestFit(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
            If m_bmp Is Nothing Then Exit Sub
            Dim r As Rectangle
            GetBmpBestFitRect(w, h, r)
            Draw(g, x + r.X, y + r.Y, r.Width, r.Height)
        End Sub

        ''' <summary>The rectangle, inside a w x h box, that the best-fitted picture fills.</summary>
        Public Sub GetBmpBestFitRect(ByVal w As Integer, ByVal h As Integer, ByRef rect As Rectangle)
            If m_bmp Is Nothing OrElse m_bmp.Width = 0 OrElse m_bmp.Height = 0 Then
                rect = New Rectangle(0, 0, 0, 0)
                Exit Sub
            End If
            Dim scale As Double = Math.Min(w / m_bmp.Width, h / m_bmp.Height)
            Dim bw As Integer = Math.Max(1, CInt(Math.Round(m_bmp.Width * scale)))
            Dim bh As Integer = Math.Max(1, CInt(Math.Round(m_bmp.Height * scale)))
            rect = New Rectangle((w - bw) \ 2, (h - bh) \ 2, bw, bh)
        End Sub

        ''' <summary>Replaces the picture by a copy scaled to w x h.</summary>
        Public Sub BitmapResize(ByVal w As Integer, ByVal h As Integer)
            If m_bmp Is Nothing OrElse w <= 0 OrElse h <= 0 Then Exit Sub
            Dim resized As New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(resized)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.DrawImage(m_bmp, New Rectangle(0, 0, w, h))
            End Using
            m_bmp.Dispose()
            m_bmp = resized
        End Sub

        ''' <summary>A copy of the picture that belongs to the caller, or Nothing when inactive.</summary>
        Public Function GetCopyBitmap() As Bitmap
            If m_bmp Is Nothing Then Return Nothing
            Return New Bitmap(m_bmp)
        End Function

        Public Sub FromHBitmap(ByVal hbitmap As IntPtr)
            Clear()
            m_bmp = Image.FromHbitmap(hbitmap)
        End Sub

        Public Sub Clear()
            If m_bmp IsNot Nothing Then m_bmp.Dispose()
            m_bmp = Nothing
        End Sub

        ''' <summary>Pixels of the given colour become transparent.</summary>
        Public Sub SetTransparentColorEnable(ByVal color As Color)
            If m_bmp Is Nothing Then Exit Sub
            m_bmp.MakeTransparent(color)
        End Sub
    End Class

    ''' <summary>A text box holding a file path.</summary>
    Public Class LMPathBox
        Inherits TextBox
    End Class

End Namespace

Namespace LMUtilCOM10

    ''' <summary>Path helpers. Relative paths are given with "\"; both "\" and "/" are accepted.</summary>
    Public Class CLMUtil

        Private Shared Function Parts(ByVal p As String) As List(Of String)
            Dim l As New List(Of String)
            For Each s As String In p.Replace("/", "\").Split("\"c)
                If s <> "" Then l.Add(s)
            Next
            Return l
        End Function

        Private Shared Function Native(ByVal p As String) As String
            Return p.Replace("\", Path.DirectorySeparatorChar).Replace("/", Path.DirectorySeparatorChar)
        End Function

        ''' <summary>The path of file relative to the folder basePath, e.g. "img\a.gif" or "..\b.html".</summary>
        Public Function FileToRelatifPath(ByVal basePath As String, ByVal file As String) As String
            If String.IsNullOrEmpty(file) Then Return ""
            If String.IsNullOrEmpty(basePath) Then Return file.Replace("/", "\")
            Dim b As List(Of String) = Parts(Path.GetFullPath(Native(basePath)))
            Dim f As List(Of String) = Parts(Path.GetFullPath(Native(file)))
            Dim i As Integer = 0
            While i < b.Count AndAlso i < f.Count AndAlso String.Compare(b(i), f(i), True, CultureInfo.InvariantCulture) = 0
                i += 1
            End While
            ' Paths on different drives have nothing in common: the file stays as it is.
            If i = 0 AndAlso Path.IsPathRooted(Native(file)) AndAlso Path.DirectorySeparatorChar = "\"c Then Return file
            Dim r As New List(Of String)
            For k As Integer = i To b.Count - 1
                r.Add("..")
            Next
            For k As Integer = i To f.Count - 1
                r.Add(f(k))
            Next
            Return String.Join("\", r)
        End Function

        ''' <summary>The full path of relat taken from the folder basePath (an absolute relat is kept).</summary>
        Public Function FileToAbsolutePath(ByVal basePath As String, ByVal relat As String) As String
            If relat Is Nothing Then relat = ""
            Dim r As String = Native(relat)
            If Path.IsPathRooted(r) Then Return Path.GetFullPath(r)
            Return Path.GetFullPath(Path.Combine(Native(If(basePath, "")), r))
        End Function

        ''' <summary>
        ''' The part of fullName below basePath with every name made fit for FTP: accents removed,
        ''' characters other than letters, digits, ".", "-" and "_" turned into "_".
        ''' </summary>
        Public Function ValidateNameForFTP(ByVal basePath As String, ByVal fullName As String) As String
            If String.IsNullOrEmpty(fullName) Then Return ""
            Dim full As String = Native(fullName)
            Dim b As String = Native(If(basePath, ""))
            If b <> "" AndAlso Not b.EndsWith(Path.DirectorySeparatorChar) Then b &= Path.DirectorySeparatorChar
            Dim head As String
            Dim tail As String
            If b <> "" AndAlso full.StartsWith(b, StringComparison.OrdinalIgnoreCase) Then
                head = full.Substring(0, b.Length)
                tail = full.Substring(b.Length)
            Else
                Dim p As Integer = full.LastIndexOf(Path.DirectorySeparatorChar)
                head = full.Substring(0, p + 1)
                tail = full.Substring(p + 1)
            End If
            Dim names() As String = tail.Split(Path.DirectorySeparatorChar)
            For i As Integer = 0 To names.Length - 1
                names(i) = ValidName(names(i))
            Next
            Return head & String.Join(Path.DirectorySeparatorChar, names)
        End Function

        Private Shared Function ValidName(ByVal name As String) As String
            Dim sb As New StringBuilder()
            For Each c As Char In name.Normalize(NormalizationForm.FormD)
                If CharUnicodeInfo.GetUnicodeCategory(c) = UnicodeCategory.NonSpacingMark Then Continue For
                If (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "0"c AndAlso c <= "9"c) OrElse c = "."c OrElse c = "-"c OrElse c = "_"c Then
                    sb.Append(c)
                Else
                    sb.Append("_"c)
                End If
            Next
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>The licence key object of the activation dialog; it holds no key by itself.</summary>
    Public Class CLMKey
    End Class

End Namespace
