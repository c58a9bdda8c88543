''' <summary>
''' The online template creator. Templates chosen there are fetched by name from its download
''' address when the program is started by the template installer (FormApp_Shown).
''' </summary>
Public Class FormTemplateCreator
    Inherits System.Windows.Forms.Form

    Private Const TEMPLATE_CREATOR_URL As String = "https://templates.vendor.example/"

    ''' <summary>
    ''' Address of the template creator; with download True, the prefix to which a template folder
    ''' name is appended to get its archive.
    ''' </summary>
    Public Shared Function GetTemplateCreatorURL(ByVal download As Boolean) As String
        If download Then
            Return TEMPLATE_CREATOR_URL & "download/"
        End If
        Return TEMPLATE_CREATOR_URL
    End Function

End Class
