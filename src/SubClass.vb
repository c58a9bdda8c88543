Public Class SubClass
    Inherits System.Windows.Forms.NativeWindow
    ''' <summary>
    ''' ByRef lets handlers change m, including its Result.
    ''' </summary>
    Public Event CallBackProc(ByRef m As System.Windows.Forms.Message)

    Sub New(ByVal handle As System.IntPtr)
        MyBase.New()
        AssignHandle(handle)
    End Sub

    'Listen for the control's window messages
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Messages reach the window's original procedure only if a subscriber calls
        ' CallDefWndProc.
        RaiseEvent CallBackProc(m)
    End Sub

    ' and call the C/C++ Window Procedure 
    Public Sub CallDefWndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
    End Sub
End Class
