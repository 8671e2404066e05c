' The data window's filter row: a value picked in a column's drop-down hides the rows that
' hold another value, on a grid filled by the program's own do_sql_new, behind the licence check;
' and its Find Next.
Imports AQT

Public Class DataFilterTests

    <Fact>
    Public Sub A_value_picked_in_the_filter_row_hides_the_other_rows()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim xg As New Xceed.Grid.GridControl, f As New Form
        f.Controls.Add(xg)
        f.Show()
        Dim ok As Boolean, result As String = "", numcols As Integer
        do_sql_new(db, "select 1 as id, 'abc' as txt union all select 2, 'xyz'", 100, 1000, xg, "Y", ok, result, numcols, s:=New ToolStripStatusLabel)
        Assert.True(ok, result)
        Dim fr As New FilterRow
        xg.FixedHeaderRows.Insert(0, fr)
        fr.ReadOnly = False
        fr.FillFilters()
        Dim cel = fr.Cells("txt")
        cel.EnterEdit()
        CType(cel.CellEditorControl, Xceed.Editors.WinComboBox).SelectedValue = New FilterKey(FilterKeyType.TrueValue, "abc")
        cel.LeaveEdit(True)
        Assert.True(xg.DataRows(0).Visible)
        Assert.False(xg.DataRows(1).Visible)
        f.Close()
        db.dbobj.Disconnect()
    End Sub

    ' Find next (findit) passes over a match in a row a filter has hidden and stops at the next
    ' visible match.
    <Fact>
    Public Sub Find_next_passes_over_a_match_in_a_hidden_row()
        Dim w = ProgramDb.DataWindow()
        w.xgData.Columns.Add(New Xceed.Grid.Column("txt", GetType(String)))
        For Each v In {"x", "abc", "abc"}
            Dim r = w.xgData.DataRows.AddNew()
            r.Cells(0).Value = v
            r.EndEdit()
        Next
        w.xgData.DataRows(1).Visible = False
        datasearch_string = "abc"
        GetType(dbadata).GetMethod("findit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(w, New Object() {0, 0S, False, False})
        Assert.Same(w.xgData.DataRows(2), w.xgData.CurrentRow)
        w.Close()
    End Sub

End Class
