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
Imports LMAPI.KernManage
Imports LMObjects.KernelManageObject

Partial Public Class FormDocument
    Inherits Form
End Class
