' Stand-in for the Xceed Chart standard objects (namespace Xceed.Chart.Standard): ChartLabel and its
' collection, the control's Background and watermarks, written from the program's calls.
Imports Xceed.Chart.GraphicsCore

Namespace Xceed.Chart.Standard

    ''' <summary>A text on the chart; its margins are its centre in percent of the control's size.</summary>
    Public Class ChartLabel
        Public Property Text As String = ""
        Public Property HorizontalMargin As Single = 50
        Public Property VerticalMargin As Single = 2
        Public ReadOnly Property TextProps As New TextProperties
    End Class

    Public Class ChartLabelCollection
        Inherits System.Collections.ObjectModel.Collection(Of ChartLabel)

        Public Function AddHeader(ByVal text As String) As ChartLabel
            Dim l As New ChartLabel With {.Text = text, .VerticalMargin = 4}
            l.TextProps.Font = New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold)
            l.TextProps.Backplane.Visible = True
            Add(l)
            Return l
        End Function

        Public Function AddFooter(ByVal text As String) As ChartLabel
            Dim l As New ChartLabel With {.Text = text, .VerticalMargin = 96}
            l.TextProps.Backplane.Visible = True
            Add(l)
            Return l
        End Function

        Public Sub RemoveAsReferense(ByVal label As ChartLabel)
            Remove(label)
        End Sub
    End Class

    Public Class Background
        Public ReadOnly Property FillEffect As New FillEffect(Color.White)
    End Class

    Public Class WatermarkCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
    End Class

End Namespace
