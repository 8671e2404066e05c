Imports Xceed.Grid

''' <summary>
''' The filter row of a data window: a fixed header row with one drop-down per column. Picking a
''' value in a drop-down hides the data rows whose cell in that column holds another value.
''' </summary>
Friend Class FilterRow
    Inherits CellRow

    Protected Overrides Function CreateCell(ByVal column As Column) As Cell
        Dim cel As New FilterCell
        AddHandler cel.ValueChanged, AddressOf FilterCell_ValueChanged
        Return cel
    End Function

    ' Fills every drop-down with the values of its column and shows the rows that pass.
    Public Sub FillFilters()
        For Each cel As Cell In Me.Cells
            If TypeOf cel Is FilterCell Then CType(cel, FilterCell).FillFilterList()
        Next
        ApplyFilters()
    End Sub

    ' A data row stays visible only when each of its cells passes the filter of its column.
    Public Sub ApplyFilters()
        If Me.GridControl Is Nothing Then Exit Sub
        For Each r As Xceed.Grid.DataRow In Me.GridControl.DataRows
            Dim show As Boolean = True
            For Each cel As Cell In Me.Cells
                If TypeOf cel Is FilterCell AndAlso Not CType(cel, FilterCell).Passes(r.Cells(cel.FieldName)) Then
                    show = False
                    Exit For
                End If
            Next
            r.Visible = show
        Next
    End Sub

    ' A filter row that leaves the grid ends its filter: the rows it hid are shown again.
    Protected Overrides Sub OnRemovedFromGrid(ByVal grid As GridControl)
        For Each r As Xceed.Grid.DataRow In grid.DataRows
            r.Visible = True
        Next
    End Sub

    Private Sub FilterCell_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ApplyFilters()
    End Sub

End Class
