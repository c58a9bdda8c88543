Imports System.IO

''' <summary>
''' The palette styles offered in the ribbon's palette gallery. Each style is a set of ten mask
''' colours that GalleryPaletteClick writes into the kernel with SetMaskColorAt.
''' The styles are read from Lib\Materials\Palettes\Palettes.ini beside the executable, a UTF-8 text
''' file of blocks:
'''   [Section|Style name]
'''   0=red,green,blue,transparency,colour name
'''   ...
'''   9=...
''' Lines starting with ";" are comments. Colours left out of a block stay black.
''' </summary>
Public Class ClassPalettes

    Public Const NB_COLORS As Integer = 10

    ''' <summary>One style: the ten mask colours, its gallery section and its name.</summary>
    Public Class PaletteStyle
        Public r(NB_COLORS - 1) As Integer
        Public g(NB_COLORS - 1) As Integer
        Public b(NB_COLORS - 1) As Integer
        Public t(NB_COLORS - 1) As Integer
        Public colorName(NB_COLORS - 1) As String
        Public m_section As String = ""
        Public m_styleName As String = ""

        ''' <summary>
        ''' True when the kernel's current mask colours are this style's colours (red, green, blue
        ''' and transparency of each of the ten; the colour names are not compared).
        ''' </summary>
        Public Function IsSameAsKernel(ByVal kernel As LMHypKernelWrp10.CLMKernel) As Boolean
            If kernel Is Nothing Then Return False
            If kernel.GetNMaskColor < NB_COLORS Then Return False
            Dim kr, kg, kb, kt, kn As Object
            For i As Integer = 0 To NB_COLORS - 1
                kr = 0 : kg = 0 : kb = 0 : kt = 0 : kn = ""
                kernel.GetMaskColorAt(i, kr, kg, kb, kt, kn)
                If CInt(kr) <> r(i) OrElse CInt(kg) <> g(i) OrElse CInt(kb) <> b(i) OrElse CInt(kt) <> t(i) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

    ''' <summary>1-based Collection of PaletteStyle, in file order.</summary>
    Public m_paletteStyles As New Collection

    Private m_app As FormApp

    Public Sub New(ByVal app As FormApp)
        m_app = app
        Dim dir As String = Application.StartupPath
        If m_app IsNot Nothing AndAlso Not String.IsNullOrEmpty(m_app.m_apppath) Then dir = m_app.m_apppath
        LoadFile(Path.Combine(dir, "Lib", "Materials", "Palettes", "Palettes.ini"))
    End Sub

    ''' <summary>Adds the styles of the file; a missing or unreadable file adds none.</summary>
    Private Sub LoadFile(ByVal filename As String)
        If Not File.Exists(filename) Then Exit Sub
        Dim lines() As String
        Try
            lines = File.ReadAllLines(filename, System.Text.Encoding.UTF8)
        Catch
            Exit Sub
        End Try

        Dim style As PaletteStyle = Nothing
        For Each raw As String In lines
            Dim line As String = raw.Trim()
            If line = "" OrElse line.StartsWith(";") Then Continue For
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                style = New PaletteStyle
                For i As Integer = 0 To NB_COLORS - 1
                    style.colorName(i) = ""
                Next
                Dim head As String = line.Substring(1, line.Length - 2)
                Dim bar As Integer = head.IndexOf("|"c)
                If bar >= 0 Then
                    style.m_section = head.Substring(0, bar).Trim()
                    style.m_styleName = head.Substring(bar + 1).Trim()
                Else
                    style.m_styleName = head.Trim()
                End If
                m_paletteStyles.Add(style)
                Continue For
            End If
            If style Is Nothing Then Continue For

            ' "n=r,g,b,t,name": the name may itself hold commas.
            Dim eq As Integer = line.IndexOf("="c)
            If eq <= 0 Then Continue For
            Dim index As Integer
            If Not Integer.TryParse(line.Substring(0, eq).Trim(), index) Then Continue For
            If index < 0 OrElse index >= NB_COLORS Then Continue For
            Dim parts() As String = line.Substring(eq + 1).Split(New Char() {","c}, 5)
            If parts.Length < 4 Then Continue For
            Dim cr, cg, cb, ct As Integer
            If Not (Integer.TryParse(parts(0).Trim(), cr) AndAlso Integer.TryParse(parts(1).Trim(), cg) AndAlso _
                    Integer.TryParse(parts(2).Trim(), cb) AndAlso Integer.TryParse(parts(3).Trim(), ct)) Then Continue For
            style.r(index) = Math.Max(0, Math.Min(255, cr))
            style.g(index) = Math.Max(0, Math.Min(255, cg))
            style.b(index) = Math.Max(0, Math.Min(255, cb))
            style.t(index) = ct
            If parts.Length > 4 Then style.colorName(index) = parts(4).Trim()
        Next
    End Sub
End Class
