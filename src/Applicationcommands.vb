' Creates shared Command objects, each named after its field, for save, undo, a page list and ten
' numbered browser slots; because they are Shared, each one is constructed once, on first use of
' the class.
Imports LMHypAppWRP10
Imports Elegant.Ui
Imports LMUtilRes10

Public Class ApplicationCommands
    Public Shared Save As New Command("Save")
    Public Shared Undo As New Command("Undo")
    Public Shared PageList As New Command("PageList")
    ''' <summary>
    ''' The numbered Browser fields run from 1 to 10.
    ''' </summary>
    Public Shared Browser1 As New Command("Browser1")
    Public Shared Browser2 As New Command("Browser2")
    Public Shared Browser3 As New Command("Browser3")
    Public Shared Browser4 As New Command("Browser4")
    Public Shared Browser5 As New Command("Browser5")
    Public Shared Browser6 As New Command("Browser6")
    Public Shared Browser7 As New Command("Browser7")
    Public Shared Browser8 As New Command("Browser8")
    Public Shared Browser9 As New Command("Browser9")
    Public Shared Browser10 As New Command("Browser10")
End Class
