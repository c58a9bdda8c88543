' Stand-in for Crownwood.Magic.Common (the Magic user-interface library), which can't be had here:
' the visual style the docking manager is created with.

Namespace Crownwood.Magic.Common

    ''' <summary>Look of the docking windows. The stand-in draws both with the system colours.</summary>
    Public Enum VisualStyle
        IDE = 0
        Plain = 1
    End Enum

End Namespace
