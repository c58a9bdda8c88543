Imports System.Threading
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Web
Imports System.Security
Imports System.Security.Cryptography
Imports System.Resources
Imports Newtonsoft.Json
Imports C1.Win.C1Command
Imports Microsoft.Win32
Imports LMObjectsFactory.ObjectsFactory
Imports LMPanel
Imports LMImg
Imports LMHypKernelWrp10
Imports LMAPI.KernManage
Imports LMObjects.KernelManageObject

Partial Public Class FormDocument
    Inherits Form

    ''' <summary>
    ''' Adds an image element and registers its name in the elements list before asking for a
    ''' picture. Cancelling the file dialog therefore still leaves the new element on the page,
    ''' without a file.
    ''' </summary>
    Public Sub MenuItemAddImage_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdImage.Click
        Dim strname As String
        strname = m_kernel.AddObjectNoDlgDim0("LMIMG")
        m_formapp.m_FormBarListElements.AddElement(strname)
        ' The picture chosen for the new image sits between the undo marks, as for a sound.
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Images|*.jpg;*.jpeg;*.png;*.gif;*.bmp"
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The marks enclose only the Filename change, not the element's creation above.
        m_kernel.UndoPropertyMarkBegin(False)
        Dim elem As CLMObject = Nothing
        m_kernel.GetObjectFromName(strname, elem)
        ' If no element answers to the returned name, the marks are still closed with nothing
        ' changed between them.
        If elem IsNot Nothing Then elem.Filename = dlg.FileName
        m_kernel.UndoPropertyMarkEnd(False)
    End Sub

    Public Sub MenuItemAddButton_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdButton.Click
        AddElementOfType("LMBUTTON")
    End Sub

    Public Sub MenuItemAddGalerieDeprecated_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGalerie.Click
        AddElementOfType("LMGALERIE")
    End Sub

    Public Sub MenuItemAddBlogCalendarDeprecated_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdBlogCalendar.Click
        AddElementOfType("LMBLOGCALENDAR")
    End Sub

    Public Sub C1CmdRSS_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRSS.Click
        AddElementOfType("LMRSS")
    End Sub

    Public Sub MenuItemAddWebObject_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        AddElementOfType("LMWEB")
    End Sub

    ''' <summary>
    ''' Shared by the add commands. The engine creates an element of the given type code without a
    ''' dialog and returns its name, which is added to the elements list so the list shows the new
    ''' element.
    ''' </summary>
    Private Sub AddElementOfType(ByVal code As String)
        Dim strname As String
        strname = m_kernel.AddObjectNoDlgDim0(code)
        m_formapp.m_FormBarListElements.AddElement(strname)
    End Sub

    Public Sub MenuItemPaste_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPaste.Click
        Dim lkobject As CLMObject = Nothing
        Me.Cursor = Cursors.WaitCursor
        ' With one element selected and its text focused, Paste goes into the text, as Cut and
        ' Copy do.
        If m_kernel.GetNSelect() = 1 Then
            Dim tabname As String()
            m_kernel.GetListNameSelect(tabname)
            ' Exactly one element is selected here, so the first name is that element.
            m_kernel.GetObjectFromName(tabname(0), lkobject)
            If lkobject IsNot Nothing AndAlso lkobject.IsTextFocused Then
                lkobject.RaiseTextToolbarEvent(TTB_PASTE, "")
                Me.Cursor = Cursors.Default
                Return
            End If
        End If
        ' Otherwise the engine pastes its clipboard elements onto the page. The whole object tree
        ' is then reloaded instead of adding names one by one as the add commands do.
        m_kernel.PasteClick()
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        Me.Cursor = Cursors.Default
    End Sub
End Class
