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

End Class
