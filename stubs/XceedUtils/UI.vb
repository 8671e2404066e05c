' Stand-in for the Xceed UI enumerations (namespace Xceed.UI), written from the program's calls:
' the direction of a grid gradient and the visual style of a grid.
Namespace Xceed.UI

    Public Enum GradientMode
        Horizontal
        Vertical
    End Enum

    Public Enum UIStyle
        System
        Flat
        WindowsClassic
        WindowsXP
    End Enum

End Namespace
