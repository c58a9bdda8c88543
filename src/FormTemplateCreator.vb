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
        ' The TemplatesUrl setting of the program's .config, when given, replaces the address.
        Dim url As String = System.Configuration.ConfigurationManager.AppSettings("TemplatesUrl")
        If String.IsNullOrEmpty(url) Then url = TEMPLATE_CREATOR_URL
        If download Then
            Return url & "download/"
        End If
        Return url
    End Function

End Class
