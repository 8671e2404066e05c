Partial Friend Class admauth
    ''' <summary>
    ''' Fills the grid when the object has no query of its own: one row holding the values of the
    ''' object's parameters as they were passed in, ticked when selected is set.
    ''' </summary>
    Private Sub xgload(ByVal selected As Boolean)
        xg.DataRows.Clear()
        Dim r As Xceed.Grid.DataRow = xg.DataRows.AddNew()
        For c As Integer = 0 To xg.Columns.Count - 1
            If ModGrid.grid_get_coltype(xg.Columns(c)) = "b" Then
                r.Cells(c).Value = selected
            ElseIf adm.ParmOK(c + 1) Then
                r.Cells(c).Value = adm.Item(c + 1)
            End If
        Next
        r.EndEdit()
    End Sub
End Class
