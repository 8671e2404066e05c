' The grid routines' callers that a test can build: the option grids of Load / Compare all Tables
' in Schema, the explorer's history buffer and Group Calculations on a data window
' whose main window's start (the licence and trial dialogs) is not run.
Imports System.Reflection
Imports AQT

Public Class GridRoutineTests

    Private Shared Function Invoke(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

    Private Shared Function Member(o As Object, name As String) As Object
        Dim t = o.GetType(), fl = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p = t.GetProperty(name, fl)
        Return If(p IsNot Nothing, p.GetValue(o), t.GetField(name, fl).GetValue(o))
    End Function

    ' Load and Compare all Tables in Schema read back their options grids, a check option set to a
    ' choice of its own editor included.
    <Fact>
    Public Sub Schema_load_and_compare_windows_read_back_their_option_grids()
        ProgramDb.StartProgram()
        If load_options_mult Is Nothing Then load_options_mult = New AQTLoadOptionsMult
        For Each w In {New Object() {New dbaloadM, "SaveOptions", 14S, "base_loadopt", "identity_insert"},
                       New Object() {New dbadatacompM, "SaveOptionsFromGrid", 6S, "base_compopt", "compare_blobs"}}
            Invoke(w(0), "LoadOptions", "")
            Dim xg As Xceed.Grid.GridControl = Member(w(0), "xgopts")
            Dim r = xg.DataRows.Cast(Of Xceed.Grid.DataRow).First(Function(x) CShort(x.Tag) = w(2))
            Assert.False(CBool(Member(Member(w(0), w(3)), w(4))))
            r.Cells(1).Value = CType(r.Cells(1).CellEditorManager, Xceed.Grid.Editors.ComboBoxEditor).Items(0).Values(0)
            Invoke(w(0), w(1))
            Assert.True(CBool(Member(Member(w(0), w(3)), w(4))), w(1))
        Next
    End Sub

    ' Load all Tables in Schema reads its error-rows file and its duplicate-rows file back each
    ' from its own option row.
    <Fact>
    Public Sub Schema_load_window_reads_back_the_error_and_duplicate_files_apart()
        ProgramDb.StartProgram()
        If load_options_mult Is Nothing Then load_options_mult = New AQTLoadOptionsMult
        Dim w As New dbaloadM
        Invoke(w, "LoadOptions", "")
        Dim xg As Xceed.Grid.GridControl = Member(w, "xgopts")
        For Each v In {New Object() {10S, "err.txt"}, New Object() {6S, "dup.txt"}}
            xg.DataRows.Cast(Of Xceed.Grid.DataRow).First(Function(x) CShort(x.Tag) = CShort(v(0))).Cells(1).Value = v(1)
        Next
        Invoke(w, "SaveOptions")
        Assert.Equal("err.txt", Member(Member(w, "base_loadopt"), "errorfile"))
        Assert.Equal("dup.txt", Member(Member(w, "base_loadopt"), "dupfile"))
    End Sub

    ' An object list reloaded from the explorer's history buffer (saved and read back as dbatab does)
    ' keeps each row's object type.
    <Fact>
    Public Sub Explorer_history_keeps_each_objects_type()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim t = "jtg" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Assert.Equal("", SQLExecD(db, "create table " & t & " (id int)", False, ""))
        Try
            Dim xg As New Xceed.Grid.GridControl, m = ""
            setup_system_grid_xg(xg, 1, db, Nothing, False)
            get_system_info_xg(xg, 2, 1, db, m, "public", "", "", True, New ToolStripStatusLabel, Nothing, Nothing, "", "", "T")
            Dim types = xg.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Tag)).ToArray()
            Dim data = grid_export(xg, Chr(1), Chr(2), False)
            xg.DataRows.Clear()
            grid_import(xg, db.db_group, data, Chr(1), Chr(2), False)
            Assert.Contains("T", types)
            Assert.Equal(types, xg.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Tag)).ToArray())
        Finally
            SQLExecD(db, "drop table " & t, False, "")
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' A query's dates show in the date option's format with their own day and month.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub A_result_grid_shows_dates_in_the_date_option(envvar As String)
        ProgramDb.StartProgram()
        Dim old = opt.date_format.value
        opt.date_format.value = "dd.MM.yyyy"
        Try
            Dim db = ProgramDb.Open(envvar), xg As New Xceed.Grid.GridControl
            Dim ok As Boolean, result As String = "", numcols As Integer
            do_sql_new(db, "select date '2024-03-05' as a, date '2024-03-25' as b", 100, 1000, xg, "Y", ok, result, numcols, s:=New ToolStripStatusLabel)
            Assert.True(ok, result)
            Assert.Equal({"05.03.2024", "25.03.2024"}, xg.DataRows(0).Cells.Cast(Of Xceed.Grid.Cell).Select(Function(c) c.GetDisplayText()).ToArray())
            db.dbobj.Disconnect()
        Finally
            opt.date_format.value = old
        End Try
    End Sub

    ' Group Calculations: a tick taken back with Cancel leaves the data window's calculations.
    <Fact>
    Public Sub Group_calculations_cancelled_leave_the_windows_own()
        Dim w = ProgramDb.DataWindow()
        w.xgData.Columns.Add(New Xceed.Grid.Column("n", GetType(Integer)))
        Dim d As New dbadatatot With {.f = w}
        d.Show()
        Dim cell = d.xg.DataRows(0).Cells(1)
        cell.EnterEdit()
        CType(cell.CellEditorControl, Xceed.Editors.WinCheckBox).Checked = True
        Assert.NotEqual("", d.txtfooter.Text)
        d.comcan.PerformClick()
        Assert.Null(w.groupcals)
        w.Close()
    End Sub

    ' A pivot on date slots sums its analysis column, here the first column, and leaves out
    ' a row with no date when nulls get no slot.
    <Fact>
    Public Sub A_date_slot_pivot_sums_the_first_column_and_skips_empty_dates()
        Dim db = ProgramDb.Open("AQT_TEST_PG"), xg As New Xceed.Grid.GridControl, pv As New Xceed.Grid.GridControl
        Dim ok As Boolean, result As String = "", numcols As Integer, stat As New ToolStripStatusLabel, cols As Collection = Nothing
        do_sql_new(db, "select * from (values (2, 'a', date '2024-01-05'), (3, 'a', date '2024-02-05'), (4, 'a', null)) v(amt, grp, d)", 100, 1000, xg, "Y", ok, result, numcols, s:=stat)
        Assert.True(ok, result)
        Dim spec = "--aqt pivot,group=(grp),pivot=d,anal=amt,pivot_coltype=D,slots=(2024-01-31,2024-02-29),incend=y"
        Assert.Equal("", do_pivot_load_options(spec))
        do_pivot_xg(db, xg, pv, stat, False, cols)
        Assert.Equal("Pivot display completed", stat.Text)
        Assert.Equal(5, CInt(pv.DataRows(0).Cells(pv.Columns.Count - 1).Value))
        db.dbobj.Disconnect()
    End Sub

    ' A saved layout keeps each column's format; a layout saved without formats still
    ' loads and keeps the present one.
    <Fact>
    Public Sub A_saved_layout_keeps_column_formats()
        ProgramDb.StartProgram()
        Dim grids = Enumerable.Range(0, 2).Select(Function(i) New Xceed.Grid.GridControl).ToArray()
        For Each xg In grids
            xg.Columns.Add(New Xceed.Grid.Column("cost", GetType(Double)))
            grid_add_row(xg, 2.5)
        Next
        grids(0).Columns(0).FormatSpecifier = "#,##0.00"
        grids(0).Columns(0).Visible = False
        Dim state = grid_save_state_net(grids(0), Nothing, False, "", "", False, True, False, False, Nothing, False)
        For Each st In {state, state.Replace(vbTab & "#,##0.00", "")}
            Dim gc As Collection = Nothing, txt = "", b As Boolean, hl As Collection = Nothing
            grids(1).Columns(0).Visible = True
            grid_set_state_net(grids(1), st, Nothing, gc, txt, b, b, b, txt, False, b, Nothing, False, True, b, hl, b)
            Assert.False(grids(1).Columns(0).Visible)
            Assert.Equal("2.50", grids(1).DataRows(0).Cells(0).GetDisplayText())
        Next
    End Sub

    ' Sum Cells on a range of a grid with a hidden column adds every shown cell of the range.
    <Fact>
    Public Sub Sum_cells_adds_the_shown_cells_beside_a_hidden_column()
        ProgramDb.StartProgram()
        Dim xg As New Xceed.Grid.GridControl
        For Each n In {"a", "b", "c"}
            xg.Columns.Add(New Xceed.Grid.Column(n, GetType(Double)))
        Next
        grid_add_row(xg, 1.0, 2.0, 4.0)
        xg.Columns(0).Visible = False
        Dim sel As New GridSelection
        sel.SetGrid(xg)
        sel.SetSelection(0, 0, 0, 1)
        Dim hasvals As Boolean
        Assert.Equal(6.0, sel.SumCells(hasvals, xg))
    End Sub

End Class
