' Stand-in for the Xceed Chart drawing attributes (namespace Xceed.Chart.GraphicsCore): fill effects,
' line properties, text properties and backplanes, written from the program's calls. They only
' hold the settings; ChartControl reads them when it draws.
Namespace Xceed.Chart.GraphicsCore

    Public Class FillEffect
        Public Property Color As Color = Color.SteelBlue
        ''' <summary>Transparency in percent (0 opaque, 100 invisible).</summary>
        Public Property Transparency As Integer

        Public Sub New()
        End Sub

        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub

        Public Sub SetTransparencyPercent(ByVal percent As Integer)
            Transparency = Math.Max(0, Math.Min(100, percent))
        End Sub

        ''' <summary>The colour drawn, with the transparency applied.</summary>
        Public Function DrawColor() As Color
            Return Color.FromArgb(CInt(Color.A * (100 - Transparency) / 100), Color)
        End Function

        ''' <summary>Lets the user pick the colour; True when it was changed.</summary>
        Public Function ShowEditor() As Boolean
            Using dlg As New ColorDialog With {.Color = Me.Color, .FullOpen = True}
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                Me.Color = dlg.Color
                Return True
            End Using
        End Function
    End Class

    Public Class LineProperties
        Public Property Color As Color = Color.Black
        Public Property Width As Integer = 1

        Public Sub New()
        End Sub

        Public Sub New(ByVal width As Integer, ByVal color As Color)
            Me.Width = width
            Me.Color = color
        End Sub

        Public Function ShowEditor() As Boolean
            Using dlg As New ColorDialog With {.Color = Me.Color}
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                Me.Color = dlg.Color
                Return True
            End Using
        End Function
    End Class

    Public Class Backplane
        Public Property Visible As Boolean = True
        Public ReadOnly Property FillEffect As New FillEffect(Color.White)
        Public ReadOnly Property Border As New LineProperties(1, Color.Gray)
    End Class

    Public Class TextProperties
        Public Property Font As Font = New Font(FontFamily.GenericSansSerif, 9)
        Public Property Color As Color = Color.Black
        ''' <summary>Angle in degrees.</summary>
        Public Property Orientation As Single
        Public Property TabSizeInSpaces As Integer = 4
        Public Property Offset As Point
        Public ReadOnly Property Backplane As New Backplane With {.Visible = False}

        Public Function ShowEditor() As Boolean
            Using dlg As New FontDialog With {.Font = Me.Font, .Color = Me.Color, .ShowColor = True}
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                Me.Font = dlg.Font
                Me.Color = dlg.Color
                Return True
            End Using
        End Function
    End Class

End Namespace
