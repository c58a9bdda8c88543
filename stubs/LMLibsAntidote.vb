' Stand-in for LMAntidoteWRP10 (the maker's bridge to an outside grammar checker), which can't
' be had here, nor the checker it drives. The program makes these two objects through COM by
' CLSID (FormApp.WindowPlacement.vb LoadLMAntidote: Marshal.GetTypeFromCLSID + Activator): there is
' no COM here, so that fails, is logged, and the objects stay Nothing; the classes carry the same
' CLSIDs as Guid attributes. Made directly (New), the manager counts the texts handed to it and
' the application tells that no checker is installed.
Imports System.Runtime.InteropServices

Namespace LMAntidoteWRP10

    ''' <summary>The texts handed to the grammar checker.</summary>
    <ComVisible(True), Guid("540CAB65-6533-416E-9223-6D4C802B9E86")>
    Public Class CLMAntidoteObjectMgr
        Friend m_texts As New List(Of String)
        Friend m_count As Integer

        ''' <summary>Counts the texts to check; returns the count.</summary>
        Public Function CountObjectforAntidote() As Integer
            m_count = m_texts.Count
            Return m_count
        End Function
    End Class

    ''' <summary>Starts a tool (corrector, dictionary, guide...) of the grammar checker.</summary>
    <ComVisible(True), Guid("02F049B0-D6DF-4DE2-89C3-9C9EF70B4B70")>
    Public Class CLMAntidoteApp
        Public Sub LanceOutil(ByVal tool As String, ByVal mgr As CLMAntidoteObjectMgr)
            MessageBox.Show("No grammar checker is installed: the tool """ & tool & """ can't be started.", tool,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>Tells the checker the program closes: the texts handed over are let go.</summary>
        Public Sub ClientApiEnFermeture(ByVal mgr As CLMAntidoteObjectMgr)
            If mgr IsNot Nothing Then
                mgr.m_texts.Clear()
                mgr.m_count = 0
            End If
        End Sub
    End Class

End Namespace
