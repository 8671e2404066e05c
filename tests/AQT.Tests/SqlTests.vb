' Running SQL through the program's own do_sql_new, behind the library's licence check.
Imports AQT

Public Class SqlTests

    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Do_sql_new_runs_a_query_and_its_rows_are_fetched(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim ok As Boolean, result As String = "", numcols As Integer, q As aqtdbinterface.aqtquery = Nothing
        do_sql_new(db, "select 1 + 1 as two, 'abc' as txt", 100, 1000, Nothing, "P", ok, result, numcols, q:=q)
        Assert.True(ok, result)
        Assert.Equal(2, numcols)
        Dim v(numcols) As String
        Assert.Equal(0, CInt(q.FetchOne(v, 1000, Nothing, False, False, True, False, False, True, "", "", "", False, False)))
        Assert.Equal("2", v(1))
        Assert.Equal("abc", v(2))
        q.CloseQuery("test", True)
        db.dbobj.Disconnect()
    End Sub

    ' With auditing on, a statement whose audit line cannot be written is not run and is
    ' reported as failed.
    <Fact>
    Public Sub A_statement_not_run_for_want_of_its_audit_line_is_reported_as_failed()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim f = IO.Path.GetTempFileName(), dir = opt.audit_dir.value
        Dim ok As Boolean, result As String = "", numcols As Integer
        opt.audit_on.value = True
        opt.audit_dir.value = f & "\audit"
        Try
            do_sql_new(db, "create table audit_not_run (id int)", 100, 1000, Nothing, "P", ok, result, numcols)
            Assert.False(ok)
            Assert.StartsWith("SQL not run", result)
        Finally
            opt.audit_on.value = False
            opt.audit_dir.value = dir
            IO.File.Delete(f)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' System Monitor > Sessions, a command button whose SQL takes the selected row's User value as
    ' a string literal: a value with a quote in it runs and is set as typed (the "Do you really
    ' want to" question is answered Yes).
    <Fact>
    Public Sub A_monitor_command_runs_with_a_quote_in_the_row_value()
        Dim db = ProgramDb.Open("AQT_TEST_PG", True)
        load_admin_info(db.db_group, db.adm_inifile, db, False)
        ProgramDb.DataWindow().Close()
        Dim w As New admmon With {.db = db, .dbg = db.db_group}
        Try
            w.setvars()
            w.Show()
            Dim xg = CType(w.Controls.Find("xgMon", True)(0), Xceed.Grid.GridControl)
            xg.CurrentRow = xg.DataRows(0)
            xg.DataRows(0).Cells(1).Value = "O'Brien"
            w.combutt(0).Tag = New admmonobj With {.montype = "butt", .Query = "set application_name = '<2>'"}
            w.combutt(0).Text = "Check"
            w.combutt(0).Visible = True
            w.pnlbutt.Visible = True
            ProgramDb.WithModals(Sub() w.combutt(0).PerformClick(),
                                 Sub(f) f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")?.PerformClick())
            Assert.StartsWith("SQL executed OK", w.ToolStripStatusLabel1.Text)
            disp_colinfo_array_new(db, "show application_name")
            Assert.Equal("O'Brien", query_results(1, 1))
        Finally
            w.Close()
            db.dbobj.Disconnect()
        End Try
    End Sub

End Class
