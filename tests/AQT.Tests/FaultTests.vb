' Faults seen when the jobs were run: the error box, the Query Builder's default
' options, Begin Trans in the SQL window, absolute export paths and the -export switch.
Imports System.IO
Imports AQT

Public Class FaultTests

    ' A reported error shows the error box with its text in every job, not an exception.
    <Fact>
    Public Sub Error_box_shows_the_reported_error()
        ProgramDb.StartProgram()
        Dim shown = ""
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.OfType(Of dbaerr).FirstOrDefault()
                               If f IsNot Nothing Then shown = f.lbltext.Text : f.Close()
                           End Sub
        t.Start()
        batchmode = False
        Try
            err_msg_simple("here", "went wrong")
        Finally
            batchmode = True
            t.Dispose()
        End Try
        Assert.Equal("Processing error at here" & vbCrLf & "went wrong", shown)
    End Sub

    ' A new user's Query Builder options are values its option tab accepts: build_options
    ' sets them into the table-id scroll bars, whose Minimum is 1 (the builder's window needs the
    ' main window, so the options are read here as the window's load_options reads them).
    <Fact>
    Public Sub Query_builder_default_options_fit_its_scroll_bars()
        ProgramDb.StartProgram()
        Dim o As New QOptions
        o.LoadOptions(Nothing)
        Assert.InRange(o.tabid_numchars, 1S, 20S)
        Assert.InRange(o.tabid_numchars_end, 1S, 20S)
    End Sub

    ' The Query Builder writes back a query on two tables with no join between them with
    ' both tables in FROM.
    <Fact>
    Public Sub Query_builder_keeps_both_tables_of_a_query_without_joins()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        SQLExecD(db, "drop table if exists aqt_qb_a, aqt_qb_b", False, "", True, False)
        Exec(db, "create table aqt_qb_a (id integer)")
        Exec(db, "create table aqt_qb_b (x integer)")
        Dim qb As New aqtQB
        qb.InterpretSQL(db, "select aqt_qb_a.id, aqt_qb_b.x from aqt_qb_a, aqt_qb_b")
        Dim sql = qb.GenSQL(db)
        db.dbobj.Disconnect()
        Assert.Matches("(?is)\bfrom\b.*aqt_qb_a.*aqt_qb_b", sql)
    End Sub

    ' A Query Builder condition "= null" with Not ticked (the Where window) keeps the rows
    ' that are not null: the query reads "is not null", not "<> null", which matches no row.
    <Fact>
    Public Sub Query_builder_not_equal_null_condition_keeps_the_rows_not_null()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        SQLExecD(db, "drop table if exists aqt_qb_n", False, "", True, False)
        Exec(db, "create table aqt_qb_n (id integer)")
        Exec(db, "insert into aqt_qb_n values (1), (null)")
        Dim qb As New aqtQB
        qb.InterpretSQL(db, "select aqt_qb_n.id from aqt_qb_n")
        Dim w = qb.AddWhere()
        w.tabcol = CType(qb.QTabs(1), QTab).Cols(1)
        w.op = "="
        w.value1 = "null"
        w.opnot = True
        Dim sql = qb.GenSQL(db)
        Dim ok As Boolean
        Dim coll = get_data_into_collection(db, sql, 100, Nothing, Nothing, ok, True)
        db.dbobj.Disconnect()
        Assert.True(ok, sql)
        Assert.Equal({"1"}, coll.Cast(Of String)().Select(Function(v) Trim(v)).ToArray())
    End Sub

    ' In the Query Builder's column window of a group query, a group order set with the
    ' scroll bar is kept when OK is clicked straight after.
    <Fact>
    Public Sub Query_builder_column_keeps_a_group_order_set_with_the_scroll_bar()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        SQLExecD(db, "drop table if exists aqt_qb_g", False, "", True, False)
        Exec(db, "create table aqt_qb_g (id integer)")
        Dim qb As New aqtQB
        qb.InterpretSQL(db, "select id from aqt_qb_g")
        Dim n = qb.QCols.Count, w As New dbasqlcol With {.QB = qb, .db = db, .groupquery = True}
        dbasqlcol_calltype = "a"
        Try
            w.Show()
            GetType(dbasqlcol).GetMethod("VScroll1_Scroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w, {w.VScroll1, New ScrollEventArgs(ScrollEventType.EndScroll, -2)})
            w.comok.PerformClick()
            Assert.Equal(n + 1, qb.QCols.Count)
            Assert.Equal(2S, CType(qb.QCols(n + 1), QCol).GroupOrder)
        Finally
            w.Dispose()
            db.dbobj.Disconnect()
        End Try
    End Sub

    Private Shared Sub Exec(db As AQTDatabase, sql As String)
        Assert.Equal("", SQLExecD(db, sql, False, ""))
    End Sub

    Private Shared Function Ids(db As AQTDatabase, t As String) As String
        Dim ok As Boolean
        Dim coll = get_data_into_collection(db, "select id from " & t & " order by id", 100, Nothing, Nothing, ok, True)
        Assert.True(ok, errmsg)
        Return String.Join(",", coll.Cast(Of String)().Select(Function(v) Trim(v)))
    End Function

    ' Transaction > Begin Trans in the SQL window calls db_trans(db, True): another connection
    ' does not see an insert until Commit, and Rollback takes one back.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Begin_trans_holds_an_insert_until_commit_or_rollback(envvar As String)
        Dim db = ProgramDb.Open(envvar), other = ProgramDb.Open(envvar)
        Dim t = "tr" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec(db, "create table " & t & " (id int)")
        Try
            Assert.Equal("", db_trans(db, True))
            Exec(db, "insert into " & t & " values (1)")
            Assert.Equal("", Ids(other, t))
            Assert.Equal("", db_rollback(db))
            Exec(db, "insert into " & t & " values (2)")
            Assert.Equal("", Ids(other, t))
            Assert.Equal("", db_commit(db))
            Assert.Equal("2", Ids(other, t))
        Finally
            db_trans(db, False)
            Exec(db, "drop table " & t)
            db.dbobj.Disconnect()
            other.dbobj.Disconnect()
        End Try
    End Sub

    ' A script's export to an absolute Unix path writes that file, not one under the
    ' current folder.
    <Fact>
    Public Sub Export_command_writes_to_an_absolute_path()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim dir = Path.Combine(Path.GetTempPath(), "aqtabs" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(dir)
        Dim ok As Boolean, result As String = "", numcols As Integer
        Try
            do_sql_new(db, "--aqt export,file=" & dir & "/bt.csv,type=csv", 100, 1000, Nothing, "S", ok, result, numcols)
            Assert.Equal("Command Processed OK", result)
            do_sql_new(db, "select 1 as n", 100, 1000, Nothing, "S", ok, result, numcols)
            Assert.Equal({"n", "1"}, File.ReadAllLines(Path.Combine(dir, "bt.csv")))
        Finally
            Directory.Delete(dir, True)
            db.dbobj.Disconnect()
        End Try
    End Sub

End Class
