''' <summary>
''' This form acts as a general library, that can store user-defined 
''' resources.
''' </summary>
''' <remarks></remarks>

Imports LMWebCreatorRes10
Imports LMWebCreatorKernelRes10
Imports KernManage
Imports LiTJson
Imports System.Windows.Forms
Imports LMWebCreatorTxtRes10

''' <summary>
''' A Windows Forms window that keeps its own state in fields: two integer counts, a visibility
''' flag, five tree nodes, a resource manager and a link to the application form.
''' </summary>
Public Class FormLibrary
    Inherits System.Windows.Forms.Form
    Private NbLML As Integer
    Private NbRep As Integer
    Public formvisible As Boolean
    Private lmutil As LMUtilCOM10.CLMUtil
    Private apppath As String
    Private nodeanim, nodeflash, nodeimg, nodesound, noderep As TreeNode
    Public m_ResMan As System.Resources.ResourceManager
    ''' <summary>
    ''' Shared, so every FormLibrary instance reads and writes this one FormApp reference.
    ''' </summary>
    Public Shared m_app As FormApp
    Private m_kernelmanage As CKernelManage

#Region "loadcopyremovebuttons"
#End Region

#Region "rename"
#End Region

#Region "savestate"
#End Region

End Class
