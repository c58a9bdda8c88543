' Stand-in for LMHypPageWRP10 (the maker's native page object), which can't be had here: the
' page is the root element of the in-memory page kept by the LMHypKernelWrp10 stand-in.
Imports LMHypKernelWrp10

Namespace LMHypPageWRP10

    Public Class CLMPage
        Inherits CLMObject

        Private m_caption As String = ""
        Private m_metatags As String = ""
        Private m_analytics As String = ""
        Private m_passwordEnabled As Boolean
        Private m_password As String = ""
        Private m_mediumDetection As Boolean
        Private m_mobileURL As String = ""
        Private m_tabletURL As String = ""
        Friend m_bgSizeMode As Integer

        ''' <summary>Setting a page field to a new value marks the page changed (with an undo step), as the engine does.</summary>
        Private Sub SetField(Of T)(ByRef field As T, ByVal value As T)
            If Equals(field, value) Then Return
            If m_kernel IsNot Nothing Then m_kernel.PushUndo()
            field = value
            If m_kernel IsNot Nothing Then m_kernel.Changed()
        End Sub

        Public Property CaptionTitle As String
            Get
                Return m_caption
            End Get
            Set(value As String)
                SetField(m_caption, If(value, ""))
            End Set
        End Property

        Public Property Metatags As String
            Get
                Return m_metatags
            End Get
            Set(value As String)
                SetField(m_metatags, If(value, ""))
            End Set
        End Property

        Public Property GoogleAnalytics As String
            Get
                Return m_analytics
            End Get
            Set(value As String)
                SetField(m_analytics, If(value, ""))
            End Set
        End Property

        ''' <summary>The page asks visitors for a password (FormPassword).</summary>
        Public Property PasswordEnabled As Boolean
            Get
                Return m_passwordEnabled
            End Get
            Set(value As Boolean)
                SetField(m_passwordEnabled, value)
            End Set
        End Property

        Public Property Password As String
            Get
                Return m_password
            End Get
            Set(value As String)
                SetField(m_password, If(value, ""))
            End Set
        End Property

        ''' <summary>Phones and tablets are sent to other pages (FormMediumDetection).</summary>
        Public Property MediumDetection As Boolean
            Get
                Return m_mediumDetection
            End Get
            Set(value As Boolean)
                SetField(m_mediumDetection, value)
            End Set
        End Property

        Public Property MobileURL As String
            Get
                Return m_mobileURL
            End Get
            Set(value As String)
                SetField(m_mobileURL, If(value, ""))
            End Set
        End Property

        Public Property TabletURL As String
            Get
                Return m_tabletURL
            End Get
            Set(value As String)
                SetField(m_tabletURL, If(value, ""))
            End Set
        End Property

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
