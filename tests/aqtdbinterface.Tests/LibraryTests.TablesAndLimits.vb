' Tests of the library's row limit and query time as the program's callers use them,
' on PostgreSQL and MariaDB; the helpers are LibraryTests'.
Partial Public Class LibraryTests

    ' A statement run as the SQL window runs it: do_prepare sets the row limit, then Prepare and
    ' do_sql_new's Execute.
    Private Shared Function Run(db As aqtdb, sql As String, maxrows As Long) As aqtquery
        Dim q = db.CreateQuery(-1)
        q.SetMaxRows(maxrows)
        Dim rc As Integer = q.Prepare(sql)
        If rc = 0 Or rc = 1 Then rc = q.Execute(False)
        Assert.True(rc = 0 Or rc = 1 Or rc = 100, sql & ": rc=" & rc & " " & q.GetError())
        Return q
    End Function

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Row_limit_holds_for_rows_and_leaves_other_statements_whole(envvar As String)
        Dim db = MakeTables(envvar)
        Dim q = Run(db, "SELECT id FROM aqt_child ORDER BY id", 1)
        Assert.Equal("1", Assert.Single(Rows(q))(1))
        q.CloseQuery("test", True)
        Run(db, "DROP TABLE IF EXISTS aqt_limit", 1).CloseQuery("test", True)
        Run(db, "CREATE TABLE aqt_limit (id INTEGER)", 1).CloseQuery("test", True)
        Run(db, "INSERT INTO aqt_limit SELECT id FROM aqt_child", 1).CloseQuery("test", True)
        q = Run(db, "DELETE FROM aqt_limit", 1)
        Assert.Equal(2, q.GetNumRows())
        q.CloseQuery("test", True)
        Run(db, "DROP TABLE aqt_limit", 1).CloseQuery("test", True)
    End Sub

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Query_time_runs_from_prepare_through_execute(envvar As String)
        Dim db = Open(envvar)
        Dim q = db.CreateQuery(-1)
        Assert.Equal(0, CInt(q.Prepare("SELECT 1")))
        ' do_sql_new's parameter dialog is shown here, and its time is taken off GetQueryTime.
        Threading.Thread.Sleep(300)
        Assert.Equal(0, CInt(q.Execute(False)))
        Assert.True(q.GetQueryTime() >= 0.3, "GetQueryTime=" & q.GetQueryTime())
        q.CloseQuery("test", True)
    End Sub
End Class
