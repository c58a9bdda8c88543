' Handles the play panel where page elements are edited: grouping the selection into an enclosing
' element, changing the selection from menu commands, and routing focus and keys from the panel to
' the kernel and the application form. It also copies mobile preview files next to the page's HTML
' output and keeps the panel placed inside the edit tab. On each edit-tab resize the page is
' regenerated for some background size modes and then the panel is repositioned. Most members read
' or change state through m_kernel, and the UI-updating ones also go through m_formapp.
Imports Elegant.Ui
Imports System.IO
Imports LMWebCreatorPageRes10.LMAccordionHTML

Partial Public Class FormDocument
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Moves the current selection into an element that can hold it. First it builds the bounding
    ''' box of all selected elements, then it scans the other elements for a container that fully
    ''' encloses that box. Selected elements are skipped as candidates, and so are the names each
    ''' selected element reports through GetChildsName.
    ''' </summary>
    Public Sub AddSelectionToHigherContainerElement()
        Dim listAllElements() As String
        Dim listSelection() As String

        Dim allAncestors() As String
        Dim listOtherAncestors As ArrayList
        Dim bReadFirst As Object
        Dim edtCurSel As LMHypKernelWrp10.CLMObject
        m_kernel.GetListObjectName(listAllElements)

        If listAllElements Is Nothing Then
            Exit Sub
        End If

        m_kernel.GetListNameSelect(listSelection)
        If listSelection Is Nothing Then Exit Sub
        ' itemX and itemY hold the minimum left and top edges. itemW and itemH hold the maximum
        ' right and bottom edges, not sizes. For elements at x=10 w=50 and x=30 w=100, itemX
        ' becomes 10 and itemW becomes 130.
        Dim itemX As Integer = 0
        Dim itemW As Integer = 0
        Dim itemY As Integer = 0
        Dim itemH As Integer = 0

        bReadFirst = False
        listOtherAncestors = New ArrayList
        For Each item In listSelection
            m_kernel.GetObjectFromName(item, edtCurSel)
            If edtCurSel.dllname <> "LMPAGE.DLL" Then
                edtCurSel.GetChildsName(allAncestors)
            Else
                allAncestors = New String() {}
            End If
            ' The first item always sets all four edges, because bReadFirst is still False on that
            ' pass.
            If bReadFirst = False Or edtCurSel.XRelativeToPage < itemX Then
                itemX = edtCurSel.XRelativeToPage
            End If
            If bReadFirst = False Or edtCurSel.XRelativeToPage + edtCurSel.w > itemW Then
                itemW = edtCurSel.XRelativeToPage + edtCurSel.w
            End If
            If bReadFirst = False Or edtCurSel.YRelativeToPage < itemY Then
                itemY = edtCurSel.YRelativeToPage
            End If
            If bReadFirst = False Or edtCurSel.YRelativeToPage + edtCurSel.h > itemH Then
                itemH = edtCurSel.YRelativeToPage + edtCurSel.h
            End If
            If bReadFirst = False Then
                bReadFirst = True
            End If
            ' On the first non-empty list the names are added as they are; after that, each name
            ' is added only if it is not already present.
            If listOtherAncestors.Count > 0 And allAncestors.Length > 0 Then
                For Each ancestor In allAncestors
                    If listOtherAncestors.Contains(ancestor) = False Then
                        listOtherAncestors.Add(ancestor)
                    End If
                Next
            Else
                listOtherAncestors.AddRange(allAncestors)
            End If
        Next

        Dim i As Integer = 0
        Dim curObj As LMHypKernelWrp10.CLMObject
        ' Scans from the last element name down to index 0, so when several containers enclose the
        ' box, the one found latest in the list wins. The sub exits after the first match.
        i = UBound(listAllElements)
        While Not i < 0
            m_kernel.GetObjectFromName(listAllElements(i), curObj)
            If curObj.IsCanBeParent Then
                If listSelection.Contains(curObj.objectname) = False Then
                    If listOtherAncestors.Contains(curObj.objectname) = False Then
                        Dim legalX As Boolean
                        Dim legalY As Boolean
                        ' Containment is inclusive: a box whose edges touch the container's edges
                        ' still counts as inside.
                        legalX = (itemX >= curObj.XRelativeToPage And itemW <= curObj.XRelativeToPage + curObj.w)
                        legalY = (itemY >= curObj.YRelativeToPage And itemH <= curObj.YRelativeToPage + curObj.h)
                        If legalX = True Then
                            If legalY = True Then
                                m_formapp.AddSelectionToParent(curObj)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            i = i - 1
        End While

    End Sub


    ''' <summary>
    ''' The command's UserData carries the element to select.
    ''' </summary>
    Public Sub SelectElement_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim cmdSender As C1.Win.C1Command.C1Command
        cmdSender = sender
        Dim objCLMObject As LMHypKernelWrp10.CLMObject
        Dim listName() As String
        objCLMObject = cmdSender.UserData

        Dim ctrlPressed As Boolean

        ' With Ctrl held, the element is appended to the current selection. Otherwise the
        ' selection is replaced by this element alone.
        ctrlPressed = (Control.ModifierKeys And Keys.Control) <> 0
        If ctrlPressed Then
            m_kernel.GetListNameSelect(listName)
            ' The upper bound is set to the old length, which grows the array by one slot. For
            ' example, 2 names become 3 and the new name goes at index 2.
            ReDim Preserve listName(listName.Length)
            listName(listName.Length - 1) = objCLMObject.objectname

        Else
            m_kernel.UnSelectAll()
            ReDim Preserve listName(0)
            listName(0) = objCLMObject.objectname
        End If

        m_kernel.SetListNameSelect(listName)

    End Sub

    Private Sub panelPlaySC_CallBackProc(ByRef m As System.Windows.Forms.Message) Handles panelPlaySC.CallBackProc

        ' Intercepts these messages for the panel; any other message goes to the default window
        ' procedure.
        Select Case m.Msg
            Case WM_QUERYUISTATE
                m.Result = IntPtr.Zero
            ' WM_SETFOCUS moves focus to panelPlay, then to the kernel when one is attached.
            Case WM_SETFOCUS
                panelPlay.Focus()
                If m_kernel IsNot Nothing Then
                    m_kernel.SetFocus()
                End If
            Case WM_GETDLGCODE
                ' Returns the dialog code value 4 instead of default processing.
                m.Result = CType(4, IntPtr)
            Case Else
                panelPlaySC.CallDefWndProc(m)
        End Select

    End Sub


    ''' <summary>
    ''' Forwards key previews to the application-wide handler, but only once m_formapp is set.
    ''' </summary>
    Public Sub panelPlay_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles panelPlay.PreviewKeyDown
        If m_formapp Is Nothing Then
            Exit Sub
        End If

        m_formapp.GLOBAL_PreviewKeyDown(e)
    End Sub

    Private Sub FormDocument_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        panelPlay.Focus()


    End Sub
    ''' <summary>
    ''' Only newname is used: it updates the two title labels, then reloads the element tree and
    ''' refreshes the property grid.
    ''' </summary>
    Public Sub RefreshELementName(ByVal oldname As String, ByVal newname As String)
        m_formapp.m_FormBarListElements.lblTitle.Text = newname
        m_formapp.m_FormBarElement.lblTitle.Text = newname
        m_formapp.m_FormBarListElements.UcObjectTree1.ReloadAll()
        m_formapp.m_UcElement.PropertyGrid.Refresh()

    End Sub

    ''' <summary>
    ''' Copies each top-level file from the mobile-preview folder beside the executable into the
    ''' folder of the current page's HTML output. Existing files there are overwritten.
    ''' </summary>
    Public Sub SetupMobilePreview()
        Dim htmlFileInfo As FileInfo
        htmlFileInfo = New FileInfo(Application.ExecutablePath)

        Dim folderMobilePreview As String
        Dim curPageNameOutput As String
        folderMobilePreview = Path.Combine(htmlFileInfo.Directory.FullName, "mobile-preview")

        Dim mpDirInfo As DirectoryInfo
        mpDirInfo = New DirectoryInfo(folderMobilePreview)

        Dim pageOutputDirInfo As DirectoryInfo

        m_kernel.GetCurrentHTMLName(curPageNameOutput)

        htmlFileInfo = New FileInfo(curPageNameOutput)
        pageOutputDirInfo = htmlFileInfo.Directory

        ' GetFiles throws DirectoryNotFoundException if the mobile-preview folder does not exist.
        For Each item In mpDirInfo.GetFiles
            Dim newFileName As String
            newFileName = Path.Combine(pageOutputDirInfo.FullName, item.Name)
            item.CopyTo(newFileName, True)
        Next

    End Sub

    ''' <summary>
    ''' Clicking the edit tab itself clears the element selection.
    ''' </summary>
    Private Sub tabEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tabEdit.Click
        m_kernel.UnSelectAll()

    End Sub

    Private Sub tabEdit_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles tabEdit.Scroll

    End Sub

    ''' <summary>
    ''' Runs only while the edit tab is the last shown tab, a kernel exists and a "Page" object is
    ''' found.
    ''' </summary>
    Private Sub regeneratePageForContainOrCoverSizeMode()
        If m_lastTab IsNot tabEdit Then
            Exit Sub
        End If
        If m_kernel Is Nothing Then
            Exit Sub
        End If
        Dim objPage As LMHypPageWRP10.CLMPage
        m_kernel.GetObjectFromName("Page", objPage)
        If objPage Is Nothing Then
            Exit Sub
        End If
        Dim sizeMode As Integer

        ' Only the fifth output, the size mode, is read; Nothing is passed for every other
        ' setting.
        objPage.GetBackgroundAdvancedSettings(Nothing, Nothing, Nothing, Nothing, _
                                              sizeMode, Nothing, Nothing, Nothing, Nothing, _
                                              Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ' For size mode 2 or 3 the page is regenerated and the kernel is told its size changed.
        If sizeMode = 2 Or sizeMode = 3 Then

            objPage.ReGenerate()
            m_kernel.ReflectSizeChange("Page")

        End If

    End Sub
    Public Sub CenterPanelPlay()
        ' A panel at least as wide as the tab's client area is pinned to the left edge.
        If panelPlay.Width >= tabEdit.ClientSize.Width Then
            panelPlay.Left = 0
            Exit Sub
        End If
        ' The alignment cases place the panel left (0), centered, or right-aligned. With a client
        ' width of 1000 and a panel of 600, centered gives 200 and right-aligned gives 400. An odd
        ' gap such as 401/2=200.5 is converted to Integer with banker's rounding, giving 200.
        Select Case m_project.projectAlignment
            Case CLMWebCreatorRes10.Windows81.Win81TopLeft
                panelPlay.Left = (tabEdit.ClientSize.Width - panelPlay.Width) / 2

            Case CLMWebCreatorRes10.Windows81.Win81Top
                panelPlay.Left = 0
            Case CLMWebCreatorRes10.Windows81.Win81TopRight
                panelPlay.Left = (tabEdit.ClientSize.Width - panelPlay.Width) / 2
            Case CLMWebCreatorRes10.Windows81.Win81Right
                panelPlay.Left = tabEdit.ClientSize.Width - panelPlay.Width

            Case CLMWebCreatorRes10.Windows81.Win81Middle
                panelPlay.Left = (tabEdit.ClientSize.Width - panelPlay.Width) / 2
            Case CLMWebCreatorRes10.Windows81.Win81Left
                panelPlay.Left = 0
            Case CLMWebCreatorRes10.Windows81.Win81BottomRight
                panelPlay.Left = tabEdit.ClientSize.Width - panelPlay.Width
            Case CLMWebCreatorRes10.Windows81.Win81BottomLeft
                panelPlay.Left = 0
            Case CLMWebCreatorRes10.Windows81.Win81BottomCenter
                panelPlay.Left = tabEdit.ClientSize.Width - panelPlay.Width
            Case Else
                panelPlay.Left = 0
        End Select


    End Sub
    ''' <summary>
    ''' The page is regenerated before the panel is placed, so the centering step runs after any
    ''' regeneration.
    ''' </summary>
    Private Sub tabEdit_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles tabEdit.Resize
        regeneratePageForContainOrCoverSizeMode()
        CenterPanelPlay()
    End Sub

End Class
