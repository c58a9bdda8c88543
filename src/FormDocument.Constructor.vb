Option Explicit On

Imports Elegant.Ui
Imports C1.Win.C1Command
Imports System.Web
Imports LMCommon
Imports WebKit
Imports LMImg.LMImgTools
Imports LMSnd.LMSndTools
Imports LMFlv.LMFlvTools
Imports LMFTP.LMFTPTools
Imports LMTabCtl.TabCtlTools
Imports LMPanel.PanelTools
Imports LMDiaporama.DiaporamaTools
Imports LMAccordion.AccordionTools
Imports Elegant
Imports LMWebCreatorPageRes10
Imports System.Globalization.CultureInfo
Imports LMTypes
Imports LMGlobalVars
Imports LMWebCreatorTxtRes10
Imports LMProtocoleRes10
Imports System.Web.HttpUtility

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the document window and its page engine. lock is the licence state the caller
    ''' passes on to the engine.
    ''' </summary>
    Public Sub New(ByVal app As FormApp, ByVal lock As Integer)
        InitializeComponent()
        m_formapp = app
        m_ResMan = app.m_ResManString
        m_ResMan2 = app.m_ResManApp
        m_document = New LMHypAppWRP10.CLMDocument
        m_document.Initialise(Me, m_ResMan2.GetString("RES_APPREGBASEKEY"), m_ResMan.GetString("RES_ENVIRONMENT"), m_ResMan.GetString("RES_CDROM"), Application.ExecutablePath, m_ResMan2.GetString("RES_APPNAME"), m_ResMan2.GetString("RES_COMNAME"), m_ResMan2.GetString("RES_WRPNAME"), m_ResMan.GetString("RES_HELPFILE"), lock, CInt(app.m_bidonkernel.isjQueryMobileVersion()))
        m_document.GetKernel(m_kernel)
        m_project = New LMHypAppWRP10.CLMProject(m_kernel)
        m_kernelmanage = New KernManage.CKernelManage
        m_folder_pages = New ClassPages
        panelPlaySC = New SubClass(panelPlay.Handle)
        m_mnucount = C1ContextMenuDoc.CommandLinks.Count

        AddHandler Me.Load, AddressOf FormDocument_Load
        AddHandler Me.FormClosing, AddressOf FormDocument_FormClosing
        AddHandler Me.FormClosed, AddressOf FormDocument_FormClosed
        AddHandler Me.Activated, AddressOf FormDocument_Activated
        AddHandler Me.DragOver, AddressOf FormDocument_DragOver
        AddHandler Me.DragLeave, AddressOf FormDocument_DragLeave
        AddHandler Me.DragDrop, AddressOf FormDocument_DragDrop
        AddHandler Me.LocationChanged, AddressOf FormDocument_LocationChanged
        AddHandler Me.Closed, AddressOf FormDocument_Closed
        AddHandler Me.Click, AddressOf FormDocument_Click
        AddHandler Me.GotFocus, AddressOf FormDocument_GotFocus
        AddHandler TabControl1.GotFocus, AddressOf tabControl1_GotFocus

        AddHandler m_kernel.PageSave, AddressOf OnPageSave
        AddHandler m_kernel.ElementDuplicated, AddressOf OnElementDuplicated
        AddHandler m_kernel.ElementModified, AddressOf OnElementModified
        AddHandler m_kernel.ElementMoved, AddressOf OnElementMoved
        AddHandler m_kernel.ActivateApplication, AddressOf FromEventActivateApplication
        AddHandler m_kernel.ActivateDocument, AddressOf FromEventActivateDocument
        AddHandler m_kernel.MouseMoved, AddressOf OnKernelMouseMoved
        AddHandler m_kernel.DoubleClick, AddressOf KernelDoubleClick
        AddHandler m_kernel.TextToolBarMustRefresh, AddressOf TextToolBarMustRefresh
        AddHandler m_kernel.PageChange, AddressOf OnPageChange
        AddHandler m_kernel.PaletteChanged, AddressOf OnPaletteChanged
        AddHandler m_kernel.ElementSelectionChange, AddressOf OnElementSelectionChange
        AddHandler m_kernel.ElementRenamed, AddressOf RefreshELementName
    End Sub

    ''' <summary>
    ''' Detaches the document from its engine's events, so a hidden or closing copy no longer
    ''' updates the main window.
    ''' </summary>
    Public Sub RemoveAllHandlers()
        If m_kernel Is Nothing Then Exit Sub
        RemoveHandler m_kernel.PageSave, AddressOf OnPageSave
        RemoveHandler m_kernel.ElementDuplicated, AddressOf OnElementDuplicated
        RemoveHandler m_kernel.ElementModified, AddressOf OnElementModified
        RemoveHandler m_kernel.ElementMoved, AddressOf OnElementMoved
        RemoveHandler m_kernel.ActivateApplication, AddressOf FromEventActivateApplication
        RemoveHandler m_kernel.ActivateDocument, AddressOf FromEventActivateDocument
        RemoveHandler m_kernel.MouseMoved, AddressOf OnKernelMouseMoved
        RemoveHandler m_kernel.DoubleClick, AddressOf KernelDoubleClick
        RemoveHandler m_kernel.TextToolBarMustRefresh, AddressOf TextToolBarMustRefresh
        RemoveHandler m_kernel.PageChange, AddressOf OnPageChange
        RemoveHandler m_kernel.PaletteChanged, AddressOf OnPaletteChanged
        RemoveHandler m_kernel.ElementSelectionChange, AddressOf OnElementSelectionChange
        RemoveHandler m_kernel.ElementRenamed, AddressOf RefreshELementName
    End Sub

    ''' <summary>
    ''' Copies the loaded template project into a new project file the user names. Answers 0 when
    ''' cancelled and 1 when the new project is ready to open (its file is then m_project.Filename).
    ''' </summary>
    Public Function CreateNewProject() As Integer
        Dim folder As String = Nothing
        m_kernel.GetOpenFileInitialDirectory("Path_Projects", folder)
        ' The project takes the template's kind: .lmc in the mobile edition, .lwc otherwise.
        Dim ext As String = System.IO.Path.GetExtension(m_project.Filename)
        Dim dlg As New SaveFileDialog
        dlg.Filter = "Project (*" & ext & ")|*" & ext
        dlg.InitialDirectory = folder
        dlg.FileName = m_ResMan2.GetString("RES_PROJECTDIRECTORY") & ext
        If dlg.ShowDialog(m_formapp) <> DialogResult.OK Then Return 0
        Dim fi As New System.IO.FileInfo(dlg.FileName)
        ' Each project lives in a folder of its own, named after it.
        Dim name As String = System.IO.Path.GetFileNameWithoutExtension(fi.Name)
        Dim target As String = System.IO.Path.Combine(fi.DirectoryName, name, fi.Name)
        If fi.Directory.Name = name Then target = fi.FullName
        If Not New BackupManager(m_formapp).SaveAs(m_project.Filename, target) Then Return 0
        ' The template folder holds both kinds' project files: the other kind's is not copied along.
        Dim other As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(target), System.IO.Path.GetFileNameWithoutExtension(m_project.Filename) & If(ext = ".lmc", ".lwc", ".lmc"))
        If other <> target Then System.IO.File.Delete(other)
        m_project.LoadFile(target)
        Return 1
    End Function

    ''' <summary>
    ''' Adds one element for each dropped file at x, y on the page: pictures as images, any other
    ''' file as a link to it.
    ''' </summary>
    Public Sub FDrop(ByVal filenames() As String, ByVal x As Integer, ByVal y As Integer, ByVal onForm As Boolean)
        If filenames Is Nothing Or m_kernel Is Nothing Then Exit Sub
        For Each file As String In filenames
            Dim ext As String = System.IO.Path.GetExtension(file).ToUpper
            Dim code As String = If(".JPG.JPEG.PNG.GIF.BMP".Contains(ext) And ext <> "", "LMIMG", "LMTXT")
            m_kernel.UndoPropertyMarkBegin(False)
            Dim strname As String = m_kernel.AddObjectNoDlgDim0(code)
            Dim elem As LMHypKernelWrp10.CLMObject = Nothing
            m_kernel.GetObjectFromName(strname, elem)
            If elem IsNot Nothing Then
                elem.x = x
                elem.y = y
                If code = "LMIMG" Then
                    elem.Filename = file
                Else
                    elem.Text = System.IO.Path.GetFileName(file)
                End If
            End If
            m_kernel.UndoPropertyMarkEnd(False)
            m_formapp.m_FormBarListElements.AddElement(strname)
        Next
    End Sub

    ''' <summary>
    ''' Lists the elements that can take the selection as children, each entry moving the
    ''' selection into that parent.
    ''' </summary>
    Private Sub PopulateParentMenu()
        Do Until C1SubAddParent.CommandLinks.Count = 0
            C1SubAddParent.CommandLinks.RemoveAt(0)
        Loop
        Dim names() As String = Nothing
        m_kernel.GetListObjectName(names)
        If names Is Nothing Then Exit Sub
        Dim selected() As String = Nothing
        m_kernel.GetListNameSelect(selected)
        For Each name As String In names
            Dim elem As LMHypKernelWrp10.CLMObject = Nothing
            m_kernel.GetObjectFromName(name, elem)
            If elem Is Nothing OrElse Not elem.IsCanBeParent Then Continue For
            If selected IsNot Nothing AndAlso Array.IndexOf(selected, name) >= 0 Then Continue For
            Dim cmd As New C1.Win.C1Command.C1Command()
            cmd.Text = elem.objectname
            cmd.UserData = elem
            cmd.Enabled = Not elem.IsLock
            AddHandler cmd.Click, AddressOf AddParent_Click
            C1SubAddParent.CommandLinks.Add(New C1.Win.C1Command.C1CommandLink(cmd))
        Next
    End Sub

End Class
