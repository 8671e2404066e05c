' The Export window's insert-columns list (J20), through the program's own window.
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

End Class
