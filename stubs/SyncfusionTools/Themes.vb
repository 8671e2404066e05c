' Stands in for the Syncfusion Tools/Shared types the program names: the colour schemes and the
' status bar style that the editors' designer code sets, and the brush that sets an editor's
' background. Written from the program's calls; they carry values only.
Namespace Syncfusion.Windows.Forms
    Public Enum Office2007Theme
        Blue
        Silver
        Black
    End Enum

    Public Enum Office2010Theme
        Blue
        Silver
        Black
    End Enum
End Namespace

Namespace Syncfusion.Windows.Forms.Tools.Controls.StatusBar
    Public Enum VisualStyle
        [Default]
        Office2007
        Office2010
    End Enum
End Namespace

Namespace Syncfusion.Drawing
    ''' <summary>A solid brush description: the colour an editor paints its background with.</summary>
    Public Class BrushInfo
        Public ReadOnly Property BackColor As Color

        Public Sub New(ByVal color As Color)
            BackColor = color
        End Sub
    End Class
End Namespace
