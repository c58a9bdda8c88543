' Dispatches the main form's menu and ribbon commands to their targets. Writing-tool commands
' share one sequence: a gate on AntidoteNotInstalled(), a cast of the form fields m_antidoteapp
' and m_antidoteobjectmgr, a CountObjectforAntidote call, then LanceOutil with a tool name. Layout
' and insert commands act on the active FormDocument's m_kernel, and every newly created object
' name is also passed to m_FormBarListElements. Helper programs are started from the executable's
' folder or from a registry-recorded path. Printing goes from PrintDialog1 to PrintDocument1,
' whose PrintPage handler renders the active document's panelPlay.
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Resources
Imports System.Windows.Forms
Imports LMWebCreatorKernelRes10
Imports LMWebCreatorPageRes10
Imports KernManage
Imports LMImg
Imports LMSnd
Imports LMFlv
Imports LMSimpleMenu
Imports LMPanel
Imports Microsoft.Win32
Imports LMTabCtl
Imports System.Web
Imports System.Drawing.Printing

Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each writing-tool handler follows the same four steps and differs only in the tool-name
    ''' string given to LanceOutil. The two objects come from form-level fields, so every handler
    ''' works on the same application object and the same object manager.
    ''' </summary>
    Private Sub C1CmdCitations_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCitations.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        ' The handler goes on only when AntidoteNotInstalled() returns True. A False result ends
        ' it before either shared field is read.
        If (AntidoteNotInstalled() = False) Then Exit Sub

        ' CType throws InvalidCastException if a field holds an object of another type. If a field
        ' is Nothing, the cast yields Nothing and the method call below throws
        ' NullReferenceException.
        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        ' CountObjectforAntidote is called on every path right before LanceOutil receives the same
        ' manager. Any new tool handler should keep that order.
        myantidoteobjectmgr.CountObjectforAntidote()
        ' The string picks the tool that LanceOutil opens. Here it matches the command name, but
        ' the dictionary and guide commands below pass different strings.
        myantidoteapp.LanceOutil("Citations", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Same sequence as the citations command, with the tool name "Anagrammes". No ribbon button in
    ''' this file repeats it.
    ''' </summary>
    Private Sub C1CmdAnagrammes_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAnagrammes.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Anagrammes", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Same sequence with "Orthographe". No ribbon button in this file sends this tool name.
    ''' </summary>
    Private Sub C1CmdOrthographe_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdOrthographe.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Orthographe", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' The ribbon's lexguideBtn runs the identical sequence with "Lexique", so a change here should
    ''' be mirrored there.
    ''' </summary>
    Private Sub C1CmdLexique_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLexique.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Lexique", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' gramguideBtn is the ribbon twin of this command and passes the same "Grammaire" string.
    ''' </summary>
    Private Sub C1CmdGrammaire_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGrammaire.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Grammaire", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' synguideBtn repeats this handler step for step with "Syntaxe".
    ''' </summary>
    Private Sub C1CmdSyntaxe_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSyntaxe.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Syntaxe", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' poncguideBtn on the ribbon repeats this handler with the same "Ponctuation" tool name.
    ''' </summary>
    Private Sub C1CmdPonctuation_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPonctuation.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Ponctuation", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' styleguideBtn is the ribbon twin and passes "Style" as well.
    ''' </summary>
    Private Sub C1CmdStyle_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdStyle.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Style", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' redacguideBtn repeats this handler with "Redaction".
    ''' </summary>
    Private Sub C1CmdRedaction_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRedaction.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Redaction", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' typeguideBtn repeats this handler with "Typographie".
    ''' </summary>
    Private Sub C1CmdTypographie_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTypographie.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Typographie", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' rectiguideBtn repeats this handler with "Rectifications".
    ''' </summary>
    Private Sub C1CmdRectifications_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdRectifications.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Rectifications", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' pointsguideBtn repeats this handler with "PointsDeLangue".
    ''' </summary>
    Private Sub C1CmdPointsDeLangue_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPointsDeLangue.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("PointsDeLangue", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' The command name is plural, but the string sent is "DictionnaireParDefaut". Only that exact
    ''' string reaches LanceOutil.
    ''' </summary>
    Private Sub C1CmdDictionnaires_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdDictionnaires.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("DictionnaireParDefaut", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' As with the dictionaries command, the string sent is "GuideParDefaut" rather than the
    ''' command name.
    ''' </summary>
    Private Sub C1CmdGuides_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGuides.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("GuideParDefaut", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Forwards the command to the active document's own handler of the same name, which does the
    ''' work.
    ''' </summary>
    Private Sub C1CmdNextLink_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdNextLink.Click
        Dim myFormDoc As FormDocument
        ' CType of Nothing yields Nothing rather than throwing, so the Nothing test that follows
        ' also covers the case where no document is open. An open child of another form type would
        ' still throw InvalidCastException here.
        myFormDoc = CType(ActiveMdiChild, FormDocument)
        If (myFormDoc Is Nothing) Then Exit Sub

        ' A document whose m_kernel is not yet set is skipped, so the forwarded handler can count
        ' on a kernel.
        If (myFormDoc.m_kernel Is Nothing) Then Exit Sub

        ' Both arguments are Nothing, so the called handler must not read its sender or event
        ' arguments.
        myFormDoc.C1CmdNextLink_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Process.Start with a web address hands it to the system's default handler for that scheme.
    ''' Nothing waits for it to finish.
    ''' </summary>
    Private Sub C1CmdElixir_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdElixir.Click
        Dim myproc As New System.Diagnostics.Process
        Process.Start("http://www.vendor.example/secure/webelixir.asp")
    End Sub

    Private Sub C1CmdSiteRegen_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSiteRegen.Click

    End Sub

    ''' <summary>
    ''' Checks only that a child window is active; m_kernel is not tested before forwarding to the
    ''' document's add-FLV handler.
    ''' </summary>
    Private Sub C1CmdFLV_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdFLV.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.MenuItemAddFLV_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Wired to C1CmdMenuSystem through its Handles clause even though the method name differs. It
    ''' forwards to the document's MenuItemAddMenuSystemDeprecated_Click.
    ''' </summary>
    Private Sub C1CmdMenuSystemDeprecated_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMenuSystem.Click

        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.MenuItemAddMenuSystemDeprecated_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Forwards to the document's MenuItemAddBox_Click with empty arguments once a child window is
    ''' active.
    ''' </summary>
    Private Sub C1CmdBox_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdBox.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.MenuItemAddBox_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Forwards to the document's MenuItemAddLine_Click with empty arguments once a child window is
    ''' active.
    ''' </summary>
    Private Sub C1CmdLine_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdLine.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.MenuItemAddLine_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Starts a helper program that must sit in the same folder as the running executable.
    ''' ftpRbnBtn_Click starts the same file from the ribbon.
    ''' </summary>
    Private Sub C1CmdToolFTP_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToolFTP.Click
        Dim myfileinfo As New System.IO.FileInfo(Application.ExecutablePath)

        Dim strPathName As String

        ' Example: if the executable lives in folder D, the target is D\FTP Site Uploader.exe.
        ' Path.Combine inserts the separator.
        strPathName = Path.Combine(myfileinfo.DirectoryName, "FTP Site Uploader.exe")
        ' When the file is absent the click does nothing at all, with no message.
        If (File.Exists(strPathName)) Then
            Process.Start(strPathName)
        End If
    End Sub

    ''' <summary>
    ''' Same launch pattern for RSSEditor.exe beside the executable; a missing file is ignored
    ''' silently.
    ''' </summary>
    Private Sub C1CmdToolRSS_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToolRSS.Click
        Dim myfileinfo As New System.IO.FileInfo(Application.ExecutablePath)

        Dim strPathName As String

        strPathName = Path.Combine(myfileinfo.DirectoryName, "RSSEditor.exe")
        If (File.Exists(strPathName)) Then
            Process.Start(strPathName)
        End If
    End Sub


    ''' <summary>
    ''' Same launch pattern for FlashVideoCreator.exe. converterRbnBtn_Click on the ribbon launches
    ''' the identical file.
    ''' </summary>
    Private Sub C1CmdToolFlashConverter_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdToolFlashConverter.Click
        Dim myfileinfo As New System.IO.FileInfo(Application.ExecutablePath)

        Dim strPathName As String

        strPathName = Path.Combine(myfileinfo.DirectoryName, "FlashVideoCreator.exe")
        If (File.Exists(strPathName)) Then
            Process.Start(strPathName)
        End If
    End Sub

    ''' <summary>
    ''' Raised by PrintDocument1.Print(). The page holds one image of the active document's drawing
    ''' panel.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim myFormDoc As FormDocument

        ' With no active child the handler returns without drawing, so the printed page comes out
        ' empty.
        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        Dim image As System.Drawing.Bitmap
        ' The page is taken as the document's drawing panel paints it (a GDI bitmap handle from
        ' the kernel can't be read under Mono).
        image = New System.Drawing.Bitmap(myFormDoc.panelPlay.Width, myFormDoc.panelPlay.Height)
        ' DrawToBitmap renders the panel into a bitmap the same size as the panel, starting at the
        ' panel's top-left corner.
        myFormDoc.panelPlay.DrawToBitmap(image, New Rectangle(0, 0, image.Width, image.Height))

        ' The image goes to the top-left of the page graphics without scaling. e.HasMorePages is
        ' never set, so the job stops after this one page.
        e.Graphics.DrawImage(image, 0, 0)
        ' The bitmap is released as soon as it has been drawn, because each printed page allocates
        ' a new one.
        image.Dispose()
    End Sub



    ''' <summary>
    ''' Unlike the alignment commands, this handler has no guard: it assumes the active child is a
    ''' FormDocument with a kernel, and otherwise throws. AddObjectNoDlgDim0 returns the new
    ''' object's name, and that name goes to the element list so the list shows what the kernel
    ''' holds.
    ''' </summary>
    Private Sub C1CmdGoogleMap_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdGoogleMap.Click
        Dim myFormDoc As FormDocument

        myFormDoc = CType(ActiveMdiChild, FormDocument)
        Dim strName As String
        strName = myFormDoc.m_kernel.AddObjectNoDlgDim0("LMGOOGLEMAP")
        m_FormBarListElements.AddElement(strName)

    End Sub

    ''' <summary>
    ''' Same insert pattern with the type string "LMIFRAME" and the same assumption that a document
    ''' is open.
    ''' </summary>
    Private Sub C1CmdIFrame_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdIFrame.Click
        Dim myFormDoc As FormDocument

        myFormDoc = CType(ActiveMdiChild, FormDocument)
        Dim strName As String
        strName = myFormDoc.m_kernel.AddObjectNoDlgDim0("LMIFRAME")
        m_FormBarListElements.AddElement(strName)

    End Sub


    ''' <summary>
    ''' Same insert pattern with "LMPOPUP".
    ''' </summary>
    Private Sub C1CmdPopup_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPopup.Click
        Dim myFormDoc As FormDocument

        myFormDoc = CType(ActiveMdiChild, FormDocument)
        Dim strName As String
        strName = myFormDoc.m_kernel.AddObjectNoDlgDim0("LMPOPUP")
        m_FormBarListElements.AddElement(strName)

    End Sub

    ''' <summary>
    ''' Same insert pattern with "LMGOOGLETRANSLATE".
    ''' </summary>
    Private Sub C1CmdTranslate_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTranslate.Click
        Dim myFormDoc As FormDocument

        myFormDoc = CType(ActiveMdiChild, FormDocument)
        Dim strName As String
        strName = myFormDoc.m_kernel.AddObjectNoDlgDim0("LMGOOGLETRANSLATE")
        m_FormBarListElements.AddElement(strName)
    End Sub


    ''' <summary>
    ''' The alignment and sizing handlers pass fixed codes to the kernel. AlignClick gets 2 here and
    ''' 1 for C1AlignMiddle.
    ''' </summary>
    Private Sub C1AlignCenter_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1AlignCenter.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.AlignClick(2)

    End Sub

    ''' <summary>
    ''' Counterpart of C1AlignCenter; it differs only in passing 1 instead of 2.
    ''' </summary>
    Private Sub C1AlignMiddle_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1AlignMiddle.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.AlignClick(1)
    End Sub

    ''' <summary>
    ''' CenterClick gets 2 for the horizontal command and 1 for the vertical one, the same pairing
    ''' as AlignClick.
    ''' </summary>
    Private Sub C1CenterHorz_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CenterHorz.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.CenterClick(2)
    End Sub

    Private Sub C1CenterVert_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CenterVert.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.CenterClick(1)
    End Sub

    ''' <summary>
    ''' SpacingClick gets 2 for horizontal and 1 for vertical, and 5 as the second argument in both
    ''' cases.
    ''' </summary>
    Private Sub C1SpacingHorz_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SpacingHorz.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.SpacingClick(2, 5)
    End Sub

    Private Sub C1SpacingVert_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SpacingVert.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.SpacingClick(1, 5)
    End Sub

    ''' <summary>
    ''' MakeSameSizeClick gets 3 for width, 4 for height and 5 for both.
    ''' </summary>
    Private Sub C1SameSizeWidth_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SameSizeWidth.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.MakeSameSizeClick(3)
    End Sub

    Private Sub C1SameSizeHeight_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SameSizeHeight.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.MakeSameSizeClick(4)
    End Sub

    Private Sub C1SameSizeBoth_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1SameSizeBoth.Click
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.MakeSameSizeClick(5)
    End Sub

    ''' <summary>
    ''' Same insert pattern with "LMPANEL", without checking that a document is open.
    ''' </summary>
    Private Sub C1CmdPanel_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdPanel.Click
        Dim myFormDoc As FormDocument

        myFormDoc = CType(ActiveMdiChild, FormDocument)
        Dim strName As String
        strName = myFormDoc.m_kernel.AddObjectNoDlgDim0("LMPANEL")
        m_FormBarListElements.AddElement(strName)
    End Sub

    ''' <summary>
    ''' Builds a ready-to-use accordion in one grouped step: create the object, give it a first tab,
    ''' select it and return focus to the drawing surface.
    ''' </summary>
    Private Sub C1CmdAccordion_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAccordion.Click
        Dim myFormDoc As FormDocument
        Dim myKernelManage As CKernelManage
        Dim myObjAccordion As LMAccordion.OBJAccordion = Nothing
        Dim strName As String

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        ' Every change up to UndoPropertyMarkEnd falls between this pair of calls. Both calls pass
        ' the same False argument, and End must follow Begin.
        myFormDoc.m_kernel.UndoPropertyMarkBegin(False)

        strName = myFormDoc.m_kernel.AddObjectNoDlgDim0("LMACCORDION")
        m_FormBarListElements.AddElement(strName)

        myKernelManage = New CKernelManage
        ' The kernel returns only a name, so CKernelManage looks up the managed object by that
        ' name. The result is cast to the concrete accordion type so AddNewTab can be called.
        myObjAccordion = CType(myKernelManage.GetManageObjectFromName(myFormDoc.m_kernel, strName), LMAccordion.OBJAccordion)

        ' The new accordion gets its first tab before it is selected. The element list is then
        ' given the same name a second time.
        myObjAccordion.AddNewTab()
        m_FormBarListElements.AddElement(strName)

        ' Selecting by name makes the new accordion the current selection before the undo mark
        ' closes.
        myFormDoc.m_kernel.SelectObjectByName(strName)

        myFormDoc.m_kernel.UndoPropertyMarkEnd(False)

        ' Focus goes back to panelPlay so keyboard input reaches the drawing surface instead of
        ' the ribbon.
        myFormDoc.panelPlay.Focus()
    End Sub

    ''' <summary>
    ''' Public, unlike most handlers here. It relies entirely on the document's AddObjectsInNewPanel
    ''' and does not check that a document is open.
    ''' </summary>
    Public Sub C1CmdAddCreatePanel_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdAddCreatePanel.Click
        Dim myFormDoc As FormDocument

        myFormDoc = CType(ActiveMdiChild, FormDocument)
        myFormDoc.AddObjectsInNewPanel()
    End Sub


    ''' <summary>
    ''' Opens the code editor for the active document's kernel as a modal dialog.
    ''' </summary>
    Private Sub C1CmdJavascrit_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdJavascrit.Click
        Dim myFormDoc As FormDocument

        myFormDoc = CType(ActiveMdiChild, FormDocument)
        ' Either missing piece, the document or its kernel, ends the click before the editor form
        ' is built.
        If (myFormDoc Is Nothing) Then Exit Sub
        Dim myKernel As LMHypKernelWrp10.CLMKernel = myFormDoc.m_kernel
        If (myKernel Is Nothing) Then Exit Sub

        Dim myFormEditCode As FormEditCode
        myFormEditCode = New FormEditCode(myKernel)
        ' ShowDialog(Me) makes the main form the owner and blocks this handler until the editor
        ' closes.
        myFormEditCode.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Mirrors the accordion handler step for step, using the LMTABCTL type and the OBJTabCtl
    ''' class.
    ''' </summary>
    Private Sub C1CmdTabs_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTabs.Click
        Dim myFormDoc As FormDocument
        Dim myKernelManage As CKernelManage
        Dim myObjTabCtl As LMTabCtl.OBJTabCtl = Nothing
        Dim strName As String

        myFormDoc = CType(ActiveMdiChild, FormDocument)

        myFormDoc.m_kernel.UndoPropertyMarkBegin(False)

        strName = myFormDoc.m_kernel.AddObjectNoDlgDim0("LMTABCTL")
        m_FormBarListElements.AddElement(strName)

        myKernelManage = New CKernelManage
        ' The cast must match the object type created above. A name resolving to another kind of
        ' object would throw InvalidCastException.
        myObjTabCtl = CType(myKernelManage.GetManageObjectFromName(myFormDoc.m_kernel, strName), LMTabCtl.OBJTabCtl)

        myObjTabCtl.AddNewTab()
        m_FormBarListElements.AddElement(strName)

        myFormDoc.m_kernel.SelectObjectByName(strName)

        myFormDoc.m_kernel.UndoPropertyMarkEnd(False)

        myFormDoc.panelPlay.Focus()
    End Sub

    ''' <summary>
    ''' Same insert pattern with "LMSOCIAL", with no check that a document is open.
    ''' </summary>
    Private Sub C1CmdSocial_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdSocial.Click
        Dim myFormDoc As FormDocument
        myFormDoc = CType(ActiveMdiChild, FormDocument)
        Dim strName As String
        strName = myFormDoc.m_kernel.AddObjectNoDlgDim0("LMSOCIAL")
        m_FormBarListElements.AddElement(strName)
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached to an event elsewhere.
    ''' </summary>
    Private Sub printRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim myFormDoc As FormDocument

        If (ActiveMdiChild Is Nothing) Then Exit Sub

        ' Cancelling the printer dialog ends the command before any settings change.
        If (PrintDialog1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK) Then Exit Sub

        ' The chosen printer settings are copied first, so Print() uses the printer the user just
        ' picked. Print() then raises PrintDocument1_PrintPage.
        PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
        PrintDocument1.Print()

    End Sub

    ''' <summary>
    ''' Ribbon writing-tool button. It uses the same sequence as the menu commands but passes
    ''' "Correcteur".
    ''' </summary>
    Private Sub correctRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles correctRbnBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Correcteur", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdToolFlashConverter_Click, launching the same executable from the same
    ''' folder.
    ''' </summary>
    Private Sub converterRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsFlashConverter.Click
        Dim myfileinfo As New System.IO.FileInfo(Application.ExecutablePath)

        Dim strPathName As String

        strPathName = Path.Combine(myfileinfo.DirectoryName, "FlashVideoCreator.exe")
        If (File.Exists(strPathName)) Then
            Process.Start(strPathName)
        End If

    End Sub

    ''' <summary>
    ''' Looks up the site-manager program through the registry, newest entry first. If no usable
    ''' file is found, it opens a purchase page instead.
    ''' </summary>
    Private Sub smanagerRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsSiteManager.Click
        Dim strKey As String = ""
        Dim strExe As String = ""
        Dim myProc As Process
        Dim strUrl As Object

        ' The key is opened read-only, and Using closes it even if reading fails. If the key is
        ' missing, strKey stays empty and the older key is tried next.
        Using key As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("Software\DALSATIX\Install\FTP Site Manager 2\Path", False)
            If (Not key Is Nothing) Then
                ' GetValue(Nothing, "") reads the key's default value and gives "" if that value
                ' is absent. The program file name is then appended to the folder. Example: a
                ' folder F becomes F\FTPSiteManager2.exe.
                strKey = CType(key.GetValue(Nothing, ""), String)
                strKey += "\FTPSiteManager2.exe"
            End If
        End Using

        ' If the first key exists but its default value is empty, strKey is still
        ' "\FTPSiteManager2.exe", which is not empty. In that case this fallback is skipped.
        If (strKey = "") Then
            Using key As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("Software\DALSATIX\Install\FTP Site Manager\Path", False)
                If (Not key Is Nothing) Then
                    strKey = CType(key.GetValue(Nothing, ""), String)
                    strKey += "\FTPSiteManager.exe"
                End If
            End Using
        End If

        ' And evaluates both sides, but File.Exists("") simply returns False. A registry path
        ' whose file no longer exists therefore also falls to the web page.
        If ((strKey <> "") And (File.Exists(strKey))) Then
            Process.Start(strKey)
        Else
            ' The address comes from the string resource RES_URLBUYFTP, so it can change per
            ' language without touching this code. Process.Start opens it with the default
            ' handler.
            strUrl = m_ResManString.GetString("RES_URLBUYFTP")
            myProc = New Process
            myProc.Start(strUrl)
        End If
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdToolFTP_Click: the same file beside the executable, silently skipped if
    ''' absent.
    ''' </summary>
    Private Sub ftpRbnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribToolsSiteUploader.Click
        Dim myfileinfo As New System.IO.FileInfo(Application.ExecutablePath)

        Dim strPathName As String

        strPathName = Path.Combine(myfileinfo.DirectoryName, "FTP Site Uploader.exe")
        If (File.Exists(strPathName)) Then
            Process.Start(strPathName)
        End If
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdPointsDeLangue_Click.
    ''' </summary>
    Private Sub pointsguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pointsguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("PointsDeLangue", myantidoteobjectmgr)

    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdRectifications_Click.
    ''' </summary>
    Private Sub rectiguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rectiguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Rectifications", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdTypographie_Click.
    ''' </summary>
    Private Sub typeguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles typeguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Typographie", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdRedaction_Click.
    ''' </summary>
    Private Sub redacguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles redacguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Redaction", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdStyle_Click.
    ''' </summary>
    Private Sub styleguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles styleguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Style", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdPonctuation_Click.
    ''' </summary>
    Private Sub poncguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles poncguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Ponctuation", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdSyntaxe_Click.
    ''' </summary>
    Private Sub synguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles synguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Syntaxe", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdGrammaire_Click.
    ''' </summary>
    Private Sub gramguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gramguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Grammaire", myantidoteobjectmgr)
    End Sub

    ''' <summary>
    ''' Ribbon twin of C1CmdLexique_Click, and the last of the guide buttons. Each guide button
    ''' repeats the full menu sequence rather than calling the menu handler.
    ''' </summary>
    Private Sub lexguideBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lexguideBtn.Click
        Dim myantidoteapp As LMAntidoteWRP10.CLMAntidoteApp
        Dim myantidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr

        If (AntidoteNotInstalled() = False) Then Exit Sub

        myantidoteapp = CType(m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
        myantidoteobjectmgr = CType(m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)

        myantidoteobjectmgr.CountObjectforAntidote()
        myantidoteapp.LanceOutil("Lexique", myantidoteobjectmgr)
    End Sub

End Class
