' The Export window's insert-columns list and the grid Find Text in Table shows a table's
' rows in, through the program's own windows.
Imports AQT

Public Class InsertFindGridTests

    ' Export > Insert Statements > Customize: the window lists every column (its rows are filled
    ' in code, each ended with EndEdit) and OK gives the list back.
    <Fact>
    Public Sub The_insert_columns_window_lists_every_column_and_ok_gives_them_back()
        ProgramDb.StartProgram()
        dbainsertc_colnames = "id,name,city"
        Dim w As New dbainsertc With {.numcols = 3}
        w.Show()
        Assert.Equal(3, w.xgcols.DataRows.Count)
        w.comok.PerformClick()
        Assert.Equal("id,name,city", dbainsertc_colnames)
    End Sub

    ' The grid the find window gives a search query for its rows has one column header row.
    <Fact>
    Public Sub A_find_result_grid_has_one_column_header_row()
        ProgramDb.StartProgram()
        Dim w As New dbafind
        Dim xg = w.get_display_grid(True, "shop.customer", "shop.customer", Nothing, Nothing)
        Assert.Single(xg.FixedHeaderRows.OfType(Of Xceed.Grid.ColumnManagerRow)())
        w.Dispose()
    End Sub

End Class
