Imports System.IO

''' <summary>
''' The libraries of ready-made elements that come with the program. A library is a file
''' Lib\&lt;name&gt;.lml beside the executable (UTF-8; its first line, when not empty, is the name
''' shown) and a folder of the same base name beside it. Each subfolder of that folder that holds
''' a meta.txt is one block, stored as the kernel stores blocks (see CopyToRepository), so it is
''' pasted with PasteFromRepository. Libraries of images, flash animations, videos and sounds are
''' laid out so in Lib\Images, Lib\Flashs, Lib\Videos and Lib\Sounds.
''' </summary>
Public Class ClassLibraries

    ''' <summary>An element of a library: its folder holds what the kernel pastes.</summary>
    Public Class LibObject
        Public Description As String
        Public Directory As String
    End Class

    Public Class LibBloc
        Inherits LibObject
    End Class

    Public Class LibImage
        Inherits LibObject
        Public Thumbnail As String
    End Class

    Public Class LibAnim
        Inherits LibObject
        Public Thumbnail As String
    End Class

    Public Class LibFlash
        Inherits LibObject
    End Class

    Public Class LibSound
        Inherits LibObject
    End Class

    ''' <summary>One library file: its name, its .lml file and its objects (a Collection).</summary>
    Public Class LML
        Public name As String
        Public Filename As String
        Public ListObjects As New Collection
    End Class

    ''' <summary>The libraries of blocks, a Collection of LML sorted by file name.</summary>
    Public ListLibBloc As New Collection
    ''' <summary>The libraries of images, flash animations, videos and sounds, laid out as those of blocks.</summary>
    Public ListLibImage As New Collection
    Public ListLibFlash As New Collection
    Public ListLibVideo As New Collection
    Public ListLibSound As New Collection

    Public Sub New()
        Dim libdir As String = Path.Combine(Application.StartupPath, "Lib")
        LoadLibraries(libdir, GetType(LibBloc), ListLibBloc)
        LoadLibraries(Path.Combine(libdir, "Images"), GetType(LibImage), ListLibImage)
        LoadLibraries(Path.Combine(libdir, "Flashs"), GetType(LibFlash), ListLibFlash)
        LoadLibraries(Path.Combine(libdir, "Videos"), GetType(LibAnim), ListLibVideo)
        LoadLibraries(Path.Combine(libdir, "Sounds"), GetType(LibSound), ListLibSound)
    End Sub

    ''' <summary>
    ''' Adds the libraries of libdir to list, their objects of the given kind; an image or a video
    ''' shows the thumbnail.png of its folder.
    ''' </summary>
    Private Shared Sub LoadLibraries(ByVal libdir As String, ByVal kind As Type, ByVal list As Collection)
        If Not System.IO.Directory.Exists(libdir) Then Exit Sub
        Dim files() As String
        Try
            files = System.IO.Directory.GetFiles(libdir, "*.lml")
        Catch
            Exit Sub
        End Try
        Array.Sort(files, StringComparer.OrdinalIgnoreCase)
        For Each f As String In files
            Dim lib1 As New LML
            lib1.Filename = f
            lib1.name = Path.GetFileNameWithoutExtension(f)
            Try
                Dim first As String = File.ReadAllLines(f, System.Text.Encoding.UTF8).FirstOrDefault()
                If first IsNot Nothing AndAlso first.Trim() <> "" Then lib1.name = first.Trim()
            Catch
            End Try
            Dim blocdir As String = Path.Combine(libdir, Path.GetFileNameWithoutExtension(f))
            If System.IO.Directory.Exists(blocdir) Then
                Dim dirs() As String = System.IO.Directory.GetDirectories(blocdir)
                Array.Sort(dirs, StringComparer.OrdinalIgnoreCase)
                For Each d As String In dirs
                    If Not File.Exists(Path.Combine(d, "meta.txt")) Then Continue For
                    Dim bloc As Object = Activator.CreateInstance(kind)
                    bloc.Description = New DirectoryInfo(d).Name
                    bloc.Directory = d
                    If kind Is GetType(LibImage) OrElse kind Is GetType(LibAnim) Then bloc.Thumbnail = Path.Combine(d, "thumbnail.png")
                    lib1.ListObjects.Add(bloc)
                Next
            End If
            list.Add(lib1)
        Next
    End Sub

    ''' <summary>
    ''' Pastes the library element data into the kernel's page at (x, y), or at the top left when
    ''' atTopLeft is True, then refreshes the element tree. kernelmanage is the document's element
    ''' manager (not needed for a paste).
    ''' </summary>
    Public Sub AddElemToPage(ByVal kernel As LMHypKernelWrp10.CLMKernel, ByVal kernelmanage As KernManage.CKernelManage, ByVal data As Object, ByVal atTopLeft As Boolean, ByVal x As Integer, ByVal y As Integer)
        If kernel Is Nothing Then Exit Sub
        Dim item As LibObject = TryCast(data, LibObject)
        If item Is Nothing OrElse String.IsNullOrEmpty(item.Directory) Then Exit Sub
        kernel.PasteFromRepository(atTopLeft, x, y, "REPOSITORY:" & item.Directory)
        Dim app As FormApp = Application.OpenForms.OfType(Of FormApp)().FirstOrDefault()
        If app IsNot Nothing AndAlso app.m_FormBarListElements IsNot Nothing Then
            app.m_FormBarListElements.UcObjectTree1.ReloadAll()
        End If
    End Sub
End Class
