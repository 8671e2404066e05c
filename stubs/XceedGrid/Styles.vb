' Stands in for the Xceed Grid library's style sheets and gradients, written from the program's
' calls: a style sheet holds colours and fonts for parts of a grid and applies them to one.
Imports System.Drawing.Drawing2D

Namespace Xceed.Grid

    Public Class GradientStop
        Public Sub New()
        End Sub
        Public Sub New(ByVal color As Color, ByVal position As Single)
            Me.Color = color
            Me.Position = position
        End Sub
        Public Property Color As Color
        Public Property Position As Single
    End Class

    Public Class GradientMap
        Public ReadOnly Property GradientStops As New List(Of GradientStop)
        Public Property Angle As Single = 90
        Public Property Enabled As Boolean = True
    End Class

    ''' <summary>Colours and font for one kind of grid element.</summary>
    Public Class VisualGridElementStyle
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property Font As Font
        Public Property GradientMap As GradientMap
        Public Property HorizontalAlignment As HorizontalAlignment = HorizontalAlignment.Default
        Public Property VerticalAlignment As VerticalAlignment = VerticalAlignment.Default

        Friend Sub ApplyTo(ByVal e As GridElement)
            If e Is Nothing Then Return
            If Not BackColor.IsEmpty Then
                e.BackColor = BackColor
            ElseIf GradientMap IsNot Nothing AndAlso GradientMap.GradientStops.Count > 0 Then
                e.BackColor = GradientMap.GradientStops(0).Color
            End If
            If Not ForeColor.IsEmpty Then e.ForeColor = ForeColor
            If Font IsNot Nothing Then e.Font = Font
            If HorizontalAlignment <> HorizontalAlignment.Default Then e.HorizontalAlignment = HorizontalAlignment
            If VerticalAlignment <> VerticalAlignment.Default Then e.VerticalAlignment = VerticalAlignment
        End Sub
    End Class

    Public Class StyleSheet
        Public Property Grid As New VisualGridElementStyle
        Public Property ColumnManagerRow As New VisualGridElementStyle
        Public Property RowSelectorPane As New VisualGridElementStyle
        Public Property GroupByRow As New VisualGridElementStyle
        Public Property InsertionRow As New VisualGridElementStyle
        Public Property SummaryRow As New VisualGridElementStyle
        Public Property TextRow As New VisualGridElementStyle
        ''' <summary>Styles the data rows take in turn (one style, or two for alternating rows).</summary>
        Public ReadOnly Property DataRows As New List(Of VisualGridElementStyle)
        Public Property SelectionBackColor As Color = Color.Empty
        Public Property SelectionForeColor As Color = Color.Empty
        Public Property GridLineColor As Color = Color.Empty

        Friend Sub ApplyTo(ByVal g As GridControl)
            If Not Grid.BackColor.IsEmpty Then
                g.BackColor = Grid.BackColor
            ElseIf Grid.GradientMap IsNot Nothing AndAlso Grid.GradientMap.GradientStops.Count > 0 Then
                g.BackColor = Grid.GradientMap.GradientStops(0).Color
            End If
            If Not Grid.ForeColor.IsEmpty Then g.ForeColor = Grid.ForeColor
            If Grid.Font IsNot Nothing Then g.Font = Grid.Font
            If Not RowSelectorPane.BackColor.IsEmpty Then g.RowSelectorPane.BackColor = RowSelectorPane.BackColor
            If RowSelectorPane.GradientMap IsNot Nothing Then g.RowSelectorPane.GradientMap = RowSelectorPane.GradientMap
            If Not SelectionBackColor.IsEmpty Then g.SelectionBackColor = SelectionBackColor
            If Not SelectionForeColor.IsEmpty Then g.SelectionForeColor = SelectionForeColor
            If Not GridLineColor.IsEmpty Then g.GridLineColor = GridLineColor
            For Each l In {g.FixedHeaderRows, g.HeaderRows, g.FooterRows, g.FixedFooterRows}
                For Each r In l
                    If TypeOf r Is Xceed.Grid.ColumnManagerRow Then ColumnManagerRow.ApplyTo(r)
                    If TypeOf r Is Xceed.Grid.GroupByRow Then GroupByRow.ApplyTo(r)
                    If TypeOf r Is Xceed.Grid.InsertionRow Then InsertionRow.ApplyTo(r)
                    If TypeOf r Is Xceed.Grid.SummaryRow Then SummaryRow.ApplyTo(r)
                    If TypeOf r Is Xceed.Grid.TextRow Then TextRow.ApplyTo(r)
                Next
            Next
            If DataRows.Count > 0 Then
                DataRows(0).ApplyTo(g.DataRowTemplate)
                Dim i = 0
                For Each r In g.GetSortedDataRows(True)
                    DataRows(i Mod DataRows.Count).ApplyTo(r)
                    i += 1
                Next
            End If
        End Sub
    End Class

End Namespace
