' Stand-in for LMHypPageWRP10 (the maker's native page object), which can't be had here: the
' page is the root element of the in-memory page kept by the LMHypKernelWrp10 stand-in.
Imports LMHypKernelWrp10

Namespace LMHypPageWRP10

    Public Class CLMPage
        Inherits CLMObject

        Public CaptionTitle As String = ""
        Public Metatags As String = ""
        Public GoogleAnalytics As String = ""
        Friend m_bgSizeMode As Integer

        Public Sub New()
            objectname = "Page"
            dllname = "LMPAGE.DLL"
            w = 980
            h = 1000
        End Sub

        ''' <summary>The page file; setting it renames the kernel's current page.</summary>
        Public Property Filename As String
            Get
                If m_kernel Is Nothing Then Return ""
                Return m_kernel.GetCurrentPageFilename()
            End Get
            Set(value As String)
                If m_kernel IsNot Nothing Then m_kernel.SetCurrentPageFilename(value)
            End Set
        End Property

        ''' <summary>Background settings of the page; the stand-in has a plain colour background.</summary>
        Public Sub GetBackgroundAdvancedSettings(ByRef a1 As Object, ByRef a2 As Object, ByRef a3 As Object, ByRef a4 As Object,
                                                 ByRef sizeMode As Object, ByRef a6 As Object, ByRef a7 As Object, ByRef a8 As Object,
                                                 ByRef a9 As Object, ByRef a10 As Object, ByRef a11 As Object, ByRef a12 As Object,
                                                 ByRef a13 As Object, ByRef a14 As Object, ByRef a15 As Object)
            sizeMode = m_bgSizeMode
        End Sub

        Public Overrides Sub ReGenerate()
            If m_kernel IsNot Nothing Then m_kernel.Redraw()
        End Sub
    End Class

End Namespace
