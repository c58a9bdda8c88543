Partial Class FormApp
    Inherits System.Windows.Forms.Form

    Friend WithEvents ribObjBlogDeprecated As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjMenuDeprecated As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjDiaporama As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjFacebook As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjTwitter As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjYoutube As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjCloudElement As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribObjButtonOld As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribSelectionNestingModeActive As Elegant.Ui.ToggleButton
    Friend WithEvents ribObjCalendarDeprecated As Elegant.Ui.NavigationBarItem
    Friend WithEvents ribWebMinify As Elegant.Ui.Button
    Friend WithEvents RibbonGroup23 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribTextAlignLeft As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextAlignCenter As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextAlignRight As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextAlignJustify As Elegant.Ui.ToggleButton
    Friend WithEvents ribBulletGroup As Elegant.Ui.RibbonGroup
    Friend WithEvents ribTextBullet As Elegant.Ui.ToggleButton
    Friend WithEvents ribTextNumbered As Elegant.Ui.ToggleButton
    Friend WithEvents RibbonGroup33 As Elegant.Ui.RibbonGroup
    Friend WithEvents ribTextIndentLeft As Elegant.Ui.Button
    Friend WithEvents ribTextIndentRight As Elegant.Ui.Button
    Friend WithEvents RibbonGroupDimensionsAuto As Elegant.Ui.RibbonGroup
    Friend WithEvents ribDimensionsFullWidth As Elegant.Ui.ToggleButton
    Friend WithEvents ribDimensionsAutoHeight As Elegant.Ui.ToggleButton
    Friend WithEvents panelLoading As System.Windows.Forms.Panel
    Friend WithEvents LoadingLabel As System.Windows.Forms.Label
    Friend WithEvents LoadingProgress As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Places the window at the requested bounds, first checking that every corner lies inside the
    ''' working area of some screen; the corners may fall on different screens. If any corner is
    ''' outside all of them, the bounds are refitted to one screen: the screen whose working area
    ''' overlaps the requested rectangle most, or the primary screen when none overlaps.
    ''' </summary>
    Private Sub SetFormDimensions(ByVal left As Integer, ByVal top As Integer, _
                                     ByVal width As Integer, ByVal height As Integer)
        Dim ptTL As System.Drawing.Point
        Dim ptTR As System.Drawing.Point
        Dim ptBL As System.Drawing.Point
        Dim ptBR As System.Drawing.Point

        ptTL.X = left
        ptTL.Y = top

        ptTR.X = left + width
        ptTR.Y = top

        ptBL.X = left
        ptBL.Y = top + height

        ptBR.X = left + width
        ptBR.Y = top + height

        Dim bTL As Boolean = False
        Dim bTR As Boolean = False
        Dim bBL As Boolean = False
        Dim bBR As Boolean = False

        ' Rectangle.Contains excludes the right and bottom edges. A window exactly filling a
        ' 1920-wide working area at left 0 has its right corners at x 1920, so it counts as
        ' outside and goes through the refit, which leaves it unchanged.
        For Each screen As System.Windows.Forms.Screen In System.Windows.Forms.Screen.AllScreens
            If screen.WorkingArea.Contains(ptTL) Then bTL = True
            If screen.WorkingArea.Contains(ptTR) Then bTR = True
            If screen.WorkingArea.Contains(ptBL) Then bBL = True
            If screen.WorkingArea.Contains(ptBR) Then bBR = True
        Next

        If (bTL = False) Or (bTR = False) Or (bBL = False) Or (bBR = False) Then
            'un des points sort de l'ecran, on testera sur l'ecran actifpour ne pas le deporter

            Dim intOneScreenLeft As Integer
            Dim intOneScreenTop As Integer
            Dim intOneScreenWidth As Integer
            Dim intOneScreenHeight As Integer

            Dim scrCur As System.Windows.Forms.Screen
            ' This default is kept when no screen overlaps the requested rectangle at all, so a
            ' rectangle lying wholly off every screen is moved onto the primary screen.
            scrCur = System.Windows.Forms.Screen.PrimaryScreen

            Dim intOneScreenArea As Integer
            intOneScreenArea = 0

            Dim scrTest As System.Windows.Forms.Screen
            Dim intX As Integer
            Dim intY As Integer
            Dim intR As Integer
            Dim intB As Integer

            Dim intSX0 As Integer
            Dim intSY0 As Integer
            Dim intSX1 As Integer
            Dim intSY1 As Integer

            Dim intArea As Integer


            ' Clips the requested rectangle to each working area and measures what remains.
            ' Example: a working area from 0,0 to 1920,1040 and a request at left 1800, top 100,
            ' 800 by 600. The right edge is clipped to 1920, giving 120 by 600 = 72000.
            For Each scrTest In System.Windows.Forms.Screen.AllScreens
                intX = left
                intY = top
                intR = left + width
                intB = top + height

                intSX0 = scrTest.WorkingArea.Left
                intSY0 = scrTest.WorkingArea.Top
                intSX1 = scrTest.WorkingArea.Right
                intSY1 = scrTest.WorkingArea.Bottom

                If intX < intSX0 Then intX = intSX0
                If intR > intSX1 Then intR = intSX1
                If intY < intSY0 Then intY = intSY0
                If intB > intSY1 Then intB = intSY1

                intArea = 0
                If intX < intR Then
                    If intY < intB Then
                        intArea = Math.Abs((intR - intX) * (intB - intY))
                    End If
                End If

                ' The test is strictly greater. On a tie the screen met first in AllScreens stays
                ' chosen, and a zero overlap never replaces the primary screen.
                If intArea > intOneScreenArea Then
                    intOneScreenArea = intArea
                    scrCur = scrTest
                End If
            Next


            intOneScreenLeft = scrCur.WorkingArea.Left
            intOneScreenTop = scrCur.WorkingArea.Top
            intOneScreenWidth = scrCur.WorkingArea.Width
            intOneScreenHeight = scrCur.WorkingArea.Height


            'limitation largeur
            If width > intOneScreenWidth Then width = intOneScreenWidth
            If height > intOneScreenHeight Then height = intOneScreenHeight

            ' The size is capped before the position is shifted, so the shift below can only bring
            ' the window back to the screen's left or top edge, never past it. In the example, a
            ' width of 800 fits, and 1800 + 800 exceeds 1920, so left becomes 1920 - 800 = 1120.
            If left < intOneScreenLeft Then left = intOneScreenLeft
            If top < intOneScreenTop Then top = intOneScreenTop
            If left + width > intOneScreenLeft + intOneScreenWidth Then left = intOneScreenLeft + intOneScreenWidth - width
            If top + height > intOneScreenTop + intOneScreenHeight Then top = intOneScreenTop + intOneScreenHeight - height

        End If

        'Set size and location
        Me.Left = left
        Me.Top = top
        Me.Width = width
        Me.Height = height
    End Sub

    ''' <summary>
    ''' Puts the given tab control's tabs along its top edge.
    ''' </summary>
    Protected Sub MagickTabControlCreated(ByVal tabControl As Crownwood.Magic.Controls.TabControl)
        tabControl.PositionTop = True
    End Sub

    ''' <summary>
    ''' Creates two COM objects from their class IDs and keeps them in m_antidoteapp and
    ''' m_antidoteobjectmgr. Each creation has its own Try, so the second is still attempted when
    ''' the first fails. A failure writes two lines to the startup log, a label and then the
    ''' exception message, and leaves that field as it was.
    ''' </summary>
    Public Sub LoadLMAntidote()
        Dim clsid As System.Guid
        Try
            clsid = New System.Guid("02F049B0-D6DF-4DE2-89C3-9C9EF70B4B70")
            Me.m_antidoteapp = CType(System.Activator.CreateInstance(System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(clsid)), LMAntidoteWRP10.CLMAntidoteApp)
        Catch ex As Exception
            LMWebCreatorKernelRes10.VBHelpers.WriteInitLogMessage("CLMAntidoteApp FAILED see next line for exception detail", False)
            LMWebCreatorKernelRes10.VBHelpers.WriteInitLogMessage(ex.Message, False)
        End Try
        Try
            clsid = New System.Guid("540CAB65-6533-416E-9223-6D4C802B9E86")
            Me.m_antidoteobjectmgr = CType(System.Activator.CreateInstance(System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(clsid)), LMAntidoteWRP10.CLMAntidoteObjectMgr)
        Catch ex As Exception
            LMWebCreatorKernelRes10.VBHelpers.WriteInitLogMessage("CLMAntidoteObjectMgr FAILED see next line for exception detail", False)
            LMWebCreatorKernelRes10.VBHelpers.WriteInitLogMessage(ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the command holder's layout in MENU.INI, section C1CmdHolder, key Layout, in a folder
    ''' named after the executable under the user's application data. LoadMenuLayout reads it back
    ''' from the same path. Errors are only logged.
    ''' </summary>
    Public Sub SaveMenuLayout()
        Dim fiExe As System.IO.FileInfo
        Dim strPath As String
        Dim strLayout As String
        Try
            fiExe = New System.IO.FileInfo(Application.ExecutablePath)
            ' The trailing separator lets the file name be appended by plain concatenation below.
            ' The folder is created first so the file has somewhere to go.
            strPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DALSATIX", fiExe.Name) & System.IO.Path.DirectorySeparatorChar
            If Not System.IO.Directory.Exists(strPath) Then
                System.IO.Directory.CreateDirectory(strPath)
            End If
            strPath &= "MENU.INI"
            strLayout = C1CmdHolder.Layout
            ' Every runcount="1" in the layout text is stored as runcount="0".
            strLayout = strLayout.Replace("runcount=""1""", "runcount=""0""")
            WritePrivateProfileString("C1CmdHolder", "Layout", strLayout, strPath)
        Catch ex As Exception
            LMWebCreatorKernelRes10.VBHelpers.WriteInitLogMessage("SaveMenuLayout UA: " & ex.Message, False)
        End Try
    End Sub

    Public Sub LoadMenuLayout()
        Dim fiExe As System.IO.FileInfo
        Dim strPath As String
        Dim intSize As Integer
        Dim strLayout As String
        Try
            fiExe = New System.IO.FileInfo(Application.ExecutablePath)
            strPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DALSATIX", fiExe.Name) & System.IO.Path.DirectorySeparatorChar
            If Not System.IO.Directory.Exists(strPath) Then
                System.IO.Directory.CreateDirectory(strPath)
            End If
            strPath &= "MENU.INI"
            ' A 25000-character buffer is handed to the profile reader, with the empty string as
            ' the default when the key is missing.
            strLayout = Space(25000)
            intSize = 25000
            GetPrivateProfileString("C1CmdHolder", "Layout", "", strLayout, intSize, strPath)
            ' The text read ends at the first null character: what comes before it is kept and the
            ' padding after it is dropped. With no null at all, IndexOf gives -1 and the whole
            ' buffer, spaces included, becomes the layout.
            intSize = strLayout.IndexOf(ChrW(0))
            If intSize >= 0 Then strLayout = strLayout.Substring(0, intSize)
            C1CmdHolder.Layout = strLayout
        Catch ex As Exception
            LMWebCreatorKernelRes10.VBHelpers.WriteInitLogMessage("LoadMenuLayout UA: " & ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' The designer's components are disposed only on an explicit Dispose, not from the finalizer;
    ''' then the base form releases its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents C1CommandLink15 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CmdFLV As C1.Win.C1Command.C1Command
    Friend WithEvents C1SubDebug As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CmdMenuSystem As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink142 As C1.Win.C1Command.C1CommandLink
End Class
