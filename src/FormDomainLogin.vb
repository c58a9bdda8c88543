''' <summary>
''' Defines a form class with no members of its own.
''' </summary>
Public Class FormDomainLogin

End Class
