Option Strict Off
Option Explicit On

Imports LMWebCreatorAppRes10
Imports LMWebCreatorPageRes10
Imports LMWebCreatorKernelRes10
Imports LMUtilRes10
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports LMWebCreatorTxtRes10
Imports Crownwood.Magic.Docking
Imports Microsoft.Win32
Imports System.Threading
Imports System.IO
Imports System.Web.HttpUtility
Imports LitJson
  

Partial Public Class FormApp
  Inherits System.Windows.Forms.Form


  Public m_antidoteapp As Object
  Public m_antidoteobjectmgr As Object

  Private Sub FormApp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

                                                          
      Dim myFormDocument As FormDocument
      'recherche une app
      Dim n As Integer
      ' Any one open document with m_allowClose False cancels the whole close and returns before
      ' any cleanup, so nothing is saved or disposed in that case.
      For n = 0 To Me.MdiChildren.Length - 1
          myFormDocument = Me.GetMDIChild(n)
          'appele la condition ON CLOSING du CLMTAchon
          If myFormDocument.m_allowClose = False Then
              e.Cancel = True
              Exit Sub
          End If
      Next

      e.Cancel = False


      ' From here on, a statement that raises an error is skipped and the rest of the cleanup
      ' still runs; the close is not cancelled.
      On Error Resume Next
      'nettoyage du UCObject........
      If Not (Me.m_FormBarListElements Is Nothing) Then
          Me.m_FormBarListElements.UcObjectTree1.ClearAll()
      End If
      Me.m_UcElement.CleanObjectsNotManageTabelems()


      'atention : effectuer le nettoyage des CLMTache avant de faire le clientapiFermeture, car pour les CLMTache, on a parcourut
      'les childs : hors , tous les menu/ bouton/ slider.. qui sont dans le créateur, sont les childs des objets d'interaction
      'donc lorsqu'il vont être donné a antidote , ils vont devenir enfant de factice.....donc dans le CleanObject pour une CLMTache
      'on va détruire leur leviers : hors on aura déja détruit ceux ci par clientApiFermeture....
      If Not (Me.m_antidoteapp Is Nothing) Then
          Dim antidoteapp As LMAntidoteWRP10.CLMAntidoteApp =  CType(Me.m_antidoteapp, LMAntidoteWRP10.CLMAntidoteApp)
          Dim antidoteobjectmgr As LMAntidoteWRP10.CLMAntidoteObjectMgr =  CType(Me.m_antidoteobjectmgr, LMAntidoteWRP10.CLMAntidoteObjectMgr)
          antidoteapp.ClientApiEnFermeture(  antidoteobjectmgr)
      End If



      m_closing = True

      MainWinSC.ReleaseHandle()

      CleanCache()

      'on termine le thread iddle au cas ou.....
      RemoveHandler Application.Idle, AddressOf OnIdle

      SaveMenuLayout()


      Dim mleft As Integer
      Dim mtop  As Integer
      Dim mwidth As Integer
      Dim mheight As Integer
      Dim mstate As Long
      Dim msplitterPercent As Double

      m_preference.GetApplicationBound(mleft, mtop, mwidth, mheight, mstate, msplitterPercent)

      Dim exeFile As New System.IO.FileInfo(Application.ExecutablePath)
      ' Gives ApplicationData\DALSATIX\<exe file name>\, which is created if missing before
      ' MAGIC.XML is written there.
      Dim path As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "DALSATIX", exeFile.Name) & System.IO.Path.DirectorySeparatorChar
      If System.IO.Directory.Exists(path) = False Then
          System.IO.Directory.CreateDirectory(path)
      End If
      path += "MAGIC.XML"
      m_manager.SaveConfigToFile(path)

      'on doit empecher la sauvegarde de l'etat minimise ou maximise de la fenetre
      'sinon cela devient bloquant pour s'en sortir
      'on sauvegarde toujours un etat normalized.....
      mstate = 0
      ' Only maximized is kept as 1; a minimized window is saved as 0 like a normal one.
      If (Me.WindowState = FormWindowState.Maximized) Then
          mstate = 1
      End If


  
      ' Stored as a fraction of the panel height. For example, 300 / 600 gives 0.5. A height of 0
      ' gives Infinity or NaN, not an error.
      msplitterPercent = Me.m_FormBarListElements.SplitContainer1.SplitterDistance / Me.m_FormBarListElements.SplitContainer1.Height


      If (mstate = 1) Or (Me.WindowState = FormWindowState.Minimized) Then
          ' When maximized or minimized, RestoreBounds holds the normal-size rectangle, so the saved
          ' size is the one the window returns to. Width is Right - Left.
          m_preference.SetApplicationBound(mstate, Me.RestoreBounds.Left, Me.RestoreBounds.Top, Me.RestoreBounds.Right - Me.RestoreBounds.Left, Me.RestoreBounds.Bottom - Me.RestoreBounds.Top, msplitterPercent)
      Else
          m_preference.SetApplicationBound(mstate, Me.Left, Me.Top, Me.Right - Me.Left, Me.Bottom - Me.Top, msplitterPercent)
      End If


      ' Must run before m_preference is disposed below.
      m_preference.Save()

      m_bidonkernel = Nothing
      m_bidondocument.Dispose()
      m_bidondocument = Nothing

      m_preference.Dispose()
      m_preference = Nothing

      m_licence.Dispose()
      m_licence = Nothing

      m_apputil.Dispose()
      m_apputil = Nothing
  
  End Sub

  Private Sub FormApp_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
      
      If m_initialise = False Then Exit Sub

  End Sub

  Private Sub FormApp_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
      On Error Resume Next
      If (m_initialise = False) Then Exit Sub

  End Sub

  Private Sub FormApp_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver

      Dim files() As String
      Dim i As Integer
      Dim strExt As String
      Dim startPos As Integer


      files = e.Data.GetData(DataFormats.FileDrop)
      If files Is Nothing Then Exit Sub

      ' The first file with an accepted extension sets Copy; when none matches, Effect is left
      ' unchanged.
      For i = 0 To files.Length - 1
          'check if the file opened is a .lwc file
          startPos = InStrRev(files(i), ".")
          strExt = Mid(files(i), startPos + 1, Len(files(i)) - startPos)
          If (strExt Is Nothing) = False Then
              strExt = UCase(strExt)
              ' The mobile version accepts only LMC; otherwise XSC and LWC are accepted. UCase
              ' makes the check case-insensitive.
              If m_bidonkernel.isjQueryMobileVersion = True Then
                  If (strExt = "LMC") Then
                      e.Effect = DragDropEffects.Copy
                      Exit Sub
                  End If
              Else
                  If (strExt = "XSC") Or (strExt = "LWC") Then
                      e.Effect = DragDropEffects.Copy
                      Exit Sub
                  End If
              End If
          End If
      Next i


  End Sub

  Private Sub FormApp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

      Dim files() As String


      files = e.Data.GetData(DataFormats.FileDrop)

      If m_bidonkernel.isjQueryMobileVersion = True Then
          OpenDocumentsMobile(files)
      Else
          OpenDocuments(files)
      End If


      'on change d'onglet......
      If (Not (Me.ActiveMdiChild Is Nothing)) Then
          ' Hides the backstage view once a document is active, so the opened document is shown.
          Me.ribFormApp.BackstageViewVisible = False
      End If

  End Sub

 

  Private Sub ActiveGridItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdActivateGrid.Click
    
      'check if We have to activate the grid or not
      If (Me.C1CmdActivateGrid.Checked = True) Then
          Me.m_preference.GridActive = 1
      Else
          Me.m_preference.GridActive = 0
      End If

      Dim appchild As FormDocument
      Dim i As Integer
      ' Pushes the preference into every open document's kernel, not just the active one.
      For i = 0 To Me.MdiChildren.Length - 1
          appchild = Me.MdiChildren(i)
          m_preference.SetKenelPreference(appchild.m_kernel)
      Next i

  End Sub
    Private Sub ShowGridItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdShowGrid.Click

        'check if We have to activate the grid or not
        If (Me.C1CmdShowGrid.Checked = True) Then
            Me.m_preference.GridVisible = 1
        Else
            Me.m_preference.GridVisible = 0
        End If

        Dim appchild As FormDocument
        Dim i As Integer
        For i = 0 To Me.MdiChildren.Length - 1
            appchild = Me.MdiChildren(i)
            m_preference.SetKenelPreference(appchild.m_kernel)
            ' Repaints each play panel so the grid appears or disappears at once.
            appchild.panelPlay.Refresh()
        Next i


    End Sub


    Private Sub WindowHorizontalItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTileHorz.Click
      Me.LayoutMdi(MdiLayout.TileHorizontal)
  End Sub

  Private Sub WindowVerticalItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdTileVert.Click
    
      Me.LayoutMdi(MdiLayout.TileVertical)
  End Sub

  Private Sub WindowCascadeItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdCascade.Click
      Me.LayoutMdi(MdiLayout.Cascade)
  End Sub

  Private Sub WindowArrangeIconesItem_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdIcons.Click
      Me.LayoutMdi(MdiLayout.ArrangeIcons)
  End Sub


 

  Private Sub FormApp_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate

  End Sub

  Public Sub RecentProject_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

      Dim acmd As C1.Win.C1Command.C1Command

      acmd = CType(sender, C1.Win.C1Command.C1Command)

      ' The clicked command's UserData is taken as the path to open.
      OpenDocument(CType(acmd.UserData, String), False)

  End Sub
    Private Sub C1CmdMenu_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles C1CmdMenu.Click


        ' Without an active document the command does nothing.
        If (Me.ActiveMdiChild Is Nothing) Then
            Exit Sub
        End If

        Dim mydoc As FormDocument = Me.ActiveMdiChild
        mydoc.MenuItemAddMenu_Click(Nothing, Nothing)
        Exit Sub

    End Sub

    Private Sub LocalizeMenuItem(ByRef cl As C1.Win.C1Command.C1CommandLink, ByVal text As String)

        cl.Text = text

        Dim tooltip As String

        ' Keeps the trailing parenthesised part of the old tooltip. For example, "Save (Ctrl+S)"
        ' keeps "(Ctrl+S)", and new text "&Save" then gives "Save (Ctrl+S)".
        If (cl.ToolTipText <> "") Then
            If (Mid(cl.ToolTipText, Len(cl.ToolTipText)) = ")") Then
                Dim i As Integer = InStrRev(cl.ToolTipText, "(")
                tooltip = Mid(cl.ToolTipText, i)
            End If
        End If


        cl.ToolTipText = Replace(text, "&", "")
        ' When no suffix was kept, tooltip is Nothing, Len gives 0 and only the new text is used.
        If Len(tooltip) > 0 Then
            cl.ToolTipText += " " + tooltip
        End If

    End Sub

  
End Class
