Partial Friend Class admmult
    ''' <summary>
    ''' Fills the grid from the rows of the grid the action was started from (pass_xg), when the
    ''' object has no query of its own: each parameter column takes the value of the column of
    ''' the same title, or the name (and creator) columns by position. A row is ticked when it is
    ''' one of the selected items; with show_selected only those rows are taken.
    ''' </summary>
    Private Sub xgload(ByVal show_selected As Boolean)
        Dim c, k, namecol As Integer
        Dim srccol As Integer
        If pass_xg Is Nothing Then Exit Sub
        xg.DataRows.Clear()
        namecol = IIf(pass_grid_has_creator, 1, 0)
        For Each src As Xceed.Grid.DataRow In pass_xg.DataRows
            If Not src.Visible Then Continue For
            Dim sel As Boolean = False
            If Not pass_selected_item Is Nothing Then
                For Each it As Object In pass_selected_item
                    For k = 0 To pass_xg.Columns.Count - 1
                        If obj_value(src.Cells(k).Value) = obj_value(it) Then sel = True : Exit For
                    Next
                    If sel Then Exit For
                Next
            End If
            If show_selected And Not sel Then Continue For
            Dim r As Xceed.Grid.DataRow = xg.DataRows.AddNew()
            r.Cells(0).Value = sel
            For c = 1 To xg.Columns.Count - 1
                srccol = ModGrid.grid_get_colno_from_name_xg(pass_xg, xg.Columns(c).Title, True)
                If srccol < 0 Then
                    ' the first parameter is the object's name, the one before it its creator
                    If c = 1 Then srccol = namecol
                    If c = 2 And pass_grid_has_creator Then srccol = 0
                End If
                If srccol >= 0 And srccol < pass_xg.Columns.Count Then r.Cells(c).Value = src.Cells(srccol).Value
            Next
            r.EndEdit()
        Next
    End Sub
End Class
