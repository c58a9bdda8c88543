Imports System.IO
Imports System.Resources

Partial Public Class FormToolPages

    Public Sub New(ByVal app As FormApp, ByVal kernel As LMHypKernelWrp10.CLMKernel)
        InitializeComponent()
        m_app = app
        m_kernel = kernel
        m_ResMan = New ResourceManager("DalriTia.strings", GetType(FormToolPages).Assembly)
        lmutil = New LMUtilCOM10.CLMUtil
        colPageInfo = New Collection
        SC_ListBox2 = New Global.DalriTia.SubClass(ListBoxPages.Handle)
        AddHandler Me.Closing, AddressOf FormToolPages_Closing
    End Sub

    ''' <summary>
    ''' Asks for the new page's name, checks it as a rename does, then saves an empty page under
    ''' that name in the project folder and shows it.
    ''' </summary>
    Public Sub butNewPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewPage.Click
        If m_app Is Nothing OrElse m_app.ActiveMdiChild Is Nothing Then Exit Sub
        Dim pdoc As FormDocument = m_app.ActiveMdiChild
        Dim folder As String = New FileInfo(pdoc.m_project.Filename).DirectoryName
        Dim i As Integer = 1
        While File.Exists(Path.Combine(folder, "page" & i & ".pag"))
            i += 1
        End While
        Dim name As String = InputBox(m_ResMan.GetString("RES_NEWPAGE_NAME"), m_ResMan.GetString("RES_NEWPAGE"), "page" & i)
        If name = "" Then Exit Sub
        Dim sn As String = CheckedPageName(folder, name)
        If sn = "" Then Exit Sub
        If pdoc.m_kernel.IsSave() = 0 Then Exit Sub
        pdoc.m_kernel.UnSelectAll()
        pdoc.m_kernel.ClearLoadedFile()
        pdoc.m_kernel.SetCurrentPageFilename(sn)
        pdoc.m_kernel.SaveClick()
        AfterPagesChanged(pdoc, sn)
    End Sub

    ''' <summary>
    ''' Copies the selected page, with its thumbnail, under the first free name "name_copyN".
    ''' </summary>
    Public Sub butCopyPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCopyPage.Click
        If m_app Is Nothing OrElse m_app.ActiveMdiChild Is Nothing Then Exit Sub
        If ListBoxPages.SelectedIndex < 0 Then Exit Sub
        Dim pdoc As FormDocument = m_app.ActiveMdiChild
        ' The selected page is taken before saving: saving reloads the list on the open page.
        Dim src As New FileInfo(ListBoxPages.SelectedItem)
        If pdoc.m_kernel.IsSave() = 0 Then Exit Sub
        Dim ename As String = Path.GetFileNameWithoutExtension(src.Name)
        Dim i As Integer = 1
        While File.Exists(Path.Combine(src.DirectoryName, ename & "_copy" & i & ".pag"))
            i += 1
        End While
        Dim sn As String = Path.Combine(src.DirectoryName, ename & "_copy" & i & ".pag")
        src.CopyTo(sn)
        Dim thumb As String = Path.Combine(src.DirectoryName, "~tn_" & ename & ".gif")
        If File.Exists(thumb) Then File.Copy(thumb, Path.Combine(src.DirectoryName, "~tn_" & ename & "_copy" & i & ".gif"))
        AfterPagesChanged(pdoc, sn)
    End Sub

    ''' <summary>
    ''' Answers the full name of the new page, or "" after telling why the name is refused.
    ''' </summary>
    Private Function CheckedPageName(ByVal folder As String, ByVal name As String) As String
        If name.IndexOfAny("\/<>|?*".ToCharArray) <> -1 Or name.EndsWith(".") Then
            MsgBox(m_ResMan.GetString("RES_RENPAG_INVALIDCHARS"), 48, m_ResMan.GetString("RES_ERROR"))
            Return ""
        End If
        If UCase(Path.GetExtension(name)) = ".PAG" Then
            MsgBox(m_ResMan.GetString("RES_RENPAG_PAGEXT"), 48, m_ResMan.GetString("RES_ERROR"))
            Return ""
        End If
        Dim sn As String = Path.Combine(folder, name & ".pag")
        If File.Exists(sn) Then
            MsgBox(m_ResMan.GetString("RES_RENPAG_EXISTS"), 48, m_ResMan.GetString("RES_ERROR"))
            Return ""
        End If
        Return sn
    End Function

    Private Sub AfterPagesChanged(ByVal pdoc As FormDocument, ByVal target As String)
        LoadPagesList()
        m_app.UpdateRibPages()
        m_app.SwitchToPage(target)
        pdoc.UpdateListPages()
        m_app.UpdateProjectRibbon()
        CheckControlContext()
    End Sub

End Class
