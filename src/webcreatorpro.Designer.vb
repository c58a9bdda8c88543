Option Strict On
Option Explicit On


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
Friend Class webcreatorpro
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DalriTia.webcreatorpro", GetType(webcreatorpro).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property RES_APPNAME() As String
        Get
            Return ResourceManager.GetString("RES_APPNAME", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_APPREGBASEKEY() As String
        Get
            Return ResourceManager.GetString("RES_APPREGBASEKEY", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_BUYNOW() As String
        Get
            Return ResourceManager.GetString("RES_BUYNOW", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_BUYNOW2() As String
        Get
            Return ResourceManager.GetString("RES_BUYNOW2", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_COMNAME() As String
        Get
            Return ResourceManager.GetString("RES_COMNAME", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_DIDACT() As String
        Get
            Return ResourceManager.GetString("RES_DIDACT", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_HELP() As String
        Get
            Return ResourceManager.GetString("RES_HELP", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_HOSTING() As String
        Get
            Return ResourceManager.GetString("RES_HOSTING", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_LIBRARY_URL() As String
        Get
            Return ResourceManager.GetString("RES_LIBRARY_URL", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_PROJECTDIRECTORY() As String
        Get
            Return ResourceManager.GetString("RES_PROJECTDIRECTORY", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_SERIALKEY() As String
        Get
            Return ResourceManager.GetString("RES_SERIALKEY", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property RES_WRPNAME() As String
        Get
            Return ResourceManager.GetString("RES_WRPNAME", resourceCulture)
        End Get
    End Property
End Class
