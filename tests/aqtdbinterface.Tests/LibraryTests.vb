' Tests of the library's jobs against PostgreSQL and MariaDB through unixODBC.
' The connect strings come from AQT_TEST_PG and AQT_TEST_MARIADB (.ci/run sets both).
Public Class LibraryTests
    Implements IDisposable

    ''' <summary>
    ''' Tests the database library's connection, catalog, fetch, parameter, transaction, error and
    ''' driver-listing jobs against live PostgreSQL and MariaDB servers. Each theory runs once for
    ''' each entry of Dbs, and that entry names the environment variable holding the connect string.
    ''' Open builds each aqtdb by hand and records it in opened, so Dispose can roll back and
    ''' disconnect it after the test. MakeTables uses Open to rebuild two related tables with known
    ''' rows. Exec runs statements that return no rows, while Query and Rows read result sets into
    ''' arrays indexed from 1, leaving slot 0 unused.
    ''' </summary>
    Public Shared ReadOnly Dbs As New TheoryData(Of String) From {"AQT_TEST_PG", "AQT_TEST_MARIADB"}

    ''' <summary>
    ''' With the program's own licence name and key, the library's licence check refuses:
    ''' CreateConnection returns Nothing and sets the error text, so the other tests build their
    ''' connections with Open instead.
    ''' </summary>
    <Fact>
    Public Sub CreateConnection_refuses_the_programs_own_licence()
        ' The name and key that the program passes (Module1.InitAqt.vb: SetLicense(ZALVITRA, 416960)).
        Dim env As New aqtdbenv
        env.SetLicense("Zalvitra", 416960)
        Assert.Null(env.CreateConnection())
        Assert.Equal("You are not licensed to run this component", env.GetError())
    End Sub

    ''' <summary>
    ''' Holds every aqtdb that Open made, connected or not. xUnit makes a new class instance for
    ''' each test, so this list only covers that test's connections.
    ''' </summary>
    Private ReadOnly opened As New List(Of aqtdb)

    ''' <summary>
    ''' Runs after each test. The rollback comes before the disconnect so that work left in an open
    ''' transaction is undone before its connection closes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each db In opened
            If db.InTransaction() Then db.Rollback()
            db.Disconnect()
        Next
    End Sub

    ''' <summary>
    ''' Returns through the function's own name. An unset or empty variable fails the test at once
    ''' with a clear message, instead of a later driver error at connect.
    ''' </summary>
    Private Shared Function ConnectString(envvar As String) As String
        ConnectString = Environment.GetEnvironmentVariable(envvar)
        Assert.False(String.IsNullOrEmpty(ConnectString), envvar & " is not set: it must hold an ODBC connect string (see .ci/run)")
    End Function

    ' Sets up aqtdb as aqtdbenv.CreateConnection does after its licence check, then connects
    ' (with Unicode on, the program's default option).
    Private Function Open(envvar As String, Optional connect As Boolean = True) As aqtdb
        Dim conn = ConnectString(envvar)
        Dim env As New aqtdbenv
        env.SetBatchMode()
        Dim db As New aqtdb
        ' The connection takes the environment's handle before AllocHandle, which allocates its
        ' connection handle from that environment.
        db.EnvHandle = env.EnvHandle
        db.AllocHandle()
        db.batchmode = True
        db.dbenv = env
        db.SetDebug(False)
        db.connection_id = "1"
        ' The id "1" is both the connection's id and its key in env.Connections. Setting dbenv
        ' lets dbenv.GetQuery reach this connection's queries, as the pause test needs.
        env.Connections.Add(db, "1")
        db.Options.do_unicode = True
        opened.Add(db)
        ' With connect False the caller gets an allocated but unconnected object, which
        ' Errors_give_sqlstate_and_text uses to try a wrong password.
        If Not connect Then Return db
        Dim rc As Integer = db.Connect(conn, 0, Nothing)
        ' 0 and 1 are ODBC's success and success-with-info codes; any other code fails the test
        ' with the driver's text.
        Assert.True(rc = 0 Or rc = 1, "Connect rc=" & rc & " " & db.GetError())
        Return db
    End Function

    Private Shared Sub Exec(db As aqtdb, sql As String)
        Dim q = db.CreateQuery(-1)
        ' The error text is read before CloseQuery, and the query is closed before the assert can
        ' throw, so a failed statement still releases its query.
        Dim rc As Integer = q.ExecDirect(sql)
        Dim msg = q.GetError()
        q.CloseQuery("Exec", True)
        Assert.True(rc = 0 Or rc = 1, sql & ": rc=" & rc & " " & msg)
    End Sub

    ' Reads the open result set as do_sql_new's mode "P" callers do: its rows (values 1..n, NULL as Nothing).
    Private Shared Function Rows(q As aqtquery) As List(Of String())
        Dim numcols As Integer, more As Boolean
        ' GetColInfo then BindCols must run before any FetchOne.
        Assert.Equal(0, CInt(q.GetColInfo(numcols)))
        Assert.Equal(0, CInt(q.BindCols("test", 1000, False, more, False, False)))
        Dim result As New List(Of String())
        ' Sized numcols + 1, so values sit at 1..numcols.
        Dim v(numcols) As String
        Dim rc As Integer = q.FetchOne(v, 1000, Nothing, False, False, True, False, False, True, "", "", "", False, False)
        Do While rc = 0
            ' FetchOne overwrites v in place, so each row is cloned. Without the clone, a two-row
            ' result would give two references to one array holding the last row.
            result.Add(CType(v.Clone(), String()))
            rc = q.FetchOne(v, 1000, Nothing, False, False, True, False, False, True, "", "", "", False, False)
        Loop
        ' The loop stops on any non-zero code, but only 100 (no more data) is a clean end. For two
        ' rows the codes run 0, 0, 100.
        Assert.True(rc = 100, "FetchOne rc=" & rc & " " & q.GetError())
        Return result
    End Function

    Private Shared Function Query(db As aqtdb, sql As String) As List(Of String())
        Dim q = db.CreateQuery(-1)
        Dim rc As Integer = q.ExecDirect(sql)
        Assert.True(rc = 0 Or rc = 1, sql & ": rc=" & rc & " " & q.GetError())
        ' Rows copies the values, so the returned list outlives the closed query.
        Query = Rows(q)
        q.CloseQuery("Query", True)
    End Function

    ' Two tables with a primary key, a foreign key, an index and one row of each kind of value.
    Private Function MakeTables(envvar As String) As aqtdb
        Dim db = Open(envvar)
        Dim pg = envvar = "AQT_TEST_PG"
        ' The child is dropped first because its foreign key references aqt_parent, which cannot
        ' be dropped while that reference exists.
        Exec(db, "DROP TABLE IF EXISTS aqt_child")
        Exec(db, "DROP TABLE IF EXISTS aqt_parent")
        Exec(db, "CREATE TABLE aqt_parent (id INTEGER NOT NULL PRIMARY KEY, name VARCHAR(20))")
        ' PostgreSQL gets TIMESTAMP and BYTEA, MariaDB DATETIME and VARBINARY, so both servers
        ' build the same eight columns.
        Exec(db, "CREATE TABLE aqt_child (id INTEGER NOT NULL, seq INTEGER NOT NULL, parent_id INTEGER, " &
             "amount DECIMAL(10,2), note VARCHAR(40), born DATE, created " & IIf(pg, "TIMESTAMP", "DATETIME") &
             ", data " & IIf(pg, "BYTEA", "VARBINARY(16)") & ", PRIMARY KEY (id, seq), " &
             "CONSTRAINT fk_child_parent FOREIGN KEY (parent_id) REFERENCES aqt_parent (id) ON DELETE CASCADE)")
        Exec(db, "CREATE UNIQUE INDEX ix_child_note ON aqt_child (note)")
        Exec(db, "INSERT INTO aqt_parent VALUES (7, 'seven')")
        ' Row 1 has no parent, non-ASCII text and a binary value written in each server's hex
        ' literal syntax. Row 2 references parent 7 and leaves date, timestamp and binary NULL.
        Exec(db, "INSERT INTO aqt_child VALUES (1, 1, NULL, 12.50, 'Grüße €', '2024-05-06', '2024-05-06 07:08:09', " &
             IIf(pg, "'\xDEADBEEF'", "X'DEADBEEF'") & ")")
        Exec(db, "INSERT INTO aqt_child VALUES (2, 1, 7, -3.25, 'second', NULL, NULL, NULL)")
        Return db
    End Function

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Connect_reads_properties_and_reconnects(envvar As String)
        Dim db = Open(envvar)
        Assert.True(db.Connected)
        Assert.Contains(If(envvar = "AQT_TEST_PG", "PostgreSQL", "MariaDB"), db.Properties.Name & " " & db.Properties.Version)
        Assert.Equal("aqt", db.Properties.User)
        ' Char_left is the identifier quote: a double quote on PostgreSQL, a backtick on MariaDB.
        Assert.Equal(If(envvar = "AQT_TEST_PG", """", "`"), db.Properties.Char_left)
        Assert.True(db.Properties.Txn_capable > 0)
        Assert.NotEqual("", db.Properties.Driver_name)
        ' check_autoconnect: after a disconnect the same object reconnects with its stored string.
        Assert.Equal(0, CInt(db.Disconnect()))
        Assert.False(db.Connected)
        ' ReConnect is given no new string, so it reuses the one stored by the first Connect.
        Assert.Equal(0, CInt(db.ReConnect(Nothing, "")))
        Assert.True(db.Connected)
        Assert.Single(Query(db, "SELECT 1"))
    End Sub

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Catalog_lists_tables_columns_and_keys(envvar As String)
        Dim db = MakeTables(envvar)
        ' PostgreSQL's tables sit in schema public; MariaDB is asked with an empty schema.
        Dim schema = If(envvar = "AQT_TEST_PG", "public", "")
        Dim err As String = ""
        Dim names As New List(Of String)
        ' Every table listed must yield columns, not only the two made here.
        For Each t As aqtdb_Table In db.GetTables(schema, "TABLE", True, err)
            names.Add(t.TableName)
            ' The explorer and the table compare read each listed table's columns (Database.vb:614).
            Assert.True(db.GetColumns("", t.SchemaName, t.TableName, False, err).Count > 0, "no columns found for listed table " & t.SchemaName & "." & t.TableName)
        Next
        Assert.Equal("", err)
        Assert.Contains("aqt_child", names)
        Assert.Contains("aqt_parent", names)

        Dim cols = db.GetColumns("", schema, "aqt_child", True, err)
        Assert.Equal("", err)
        ' Collections are indexed from 1 here: 1 is id, 3 is parent_id (nullable), and 4 is
        ' amount, whose DECIMAL(10,2) gives precision 10 and scale 2.
        Assert.Equal(8, cols.Count)
        Assert.Equal("id", cols(1).ColName)
        Assert.True(cols(1).ColNull)      ' True means NOT NULL
        Assert.False(cols(3).ColNull)
        Assert.Equal(10, cols(4).ColPrec)
        Assert.Equal(2, CInt(cols(4).ColScale))

        Dim pk = db.GetPrimaryKey("", schema, "aqt_child", err)
        ' Both key columns, in key order: id, then seq.
        Assert.Equal(2, pk.Count)
        Assert.Equal("id", pk(1).IndColName)
        Assert.Equal("seq", pk(2).IndColName)

        Dim fks = db.GetForeignKeys(schema, "aqt_child", "P", err)
        Assert.Equal("", err)
        Assert.Equal(1, fks.Count)
        Dim fk As aqtdb_ForeignKey = fks(1)
        Assert.Equal("aqt_parent", fk.pk_tabname)
        Assert.Equal("aqt_child", fk.fk_tabname)
        ' ON DELETE CASCADE comes back as the word "Cascade".
        Assert.Equal("Cascade", fk.del_rule)
        Assert.Equal("parent_id", fk.fkcols(1).fkcol)
        Assert.Equal("id", fk.fkcols(1).pkcol)
        ' The explorer's Referenced Tables (Module1.RunSystemQuery.vb) and sysadmin.OdbcObjectValues.vb ask with "F" for the same key.
        Assert.Equal("aqt_parent", Assert.Single(db.GetForeignKeys(schema, "aqt_child", "F", err)).pk_tabname)
        ' The dependants of the parent are the same key seen from the other side.
        Dim deps = db.GetForeignKeys(schema, "aqt_parent", "D", err)
        Assert.Equal(1, deps.Count)
        Assert.Equal("aqt_child", deps(1).fk_tabname)

        Dim ix As aqtdb_Index = Nothing
        ' The search is by name, because the table has other indexes besides ix_child_note, such
        ' as its primary key's.
        For Each i As aqtdb_Index In db.GetIndexes(schema, "aqt_child", err)
            If i.IndexName = "ix_child_note" Then ix = i
        Next
        Assert.NotNull(ix)
        Assert.True(ix.Unique)
        Assert.Equal("note", ix.IndexCols(1).IndexColName)
    End Sub

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Select_fetches_each_kind_of_value(envvar As String)
        Dim db = MakeTables(envvar)
        Dim q = db.CreateQuery(-1)
        Assert.Equal(0, CInt(q.ExecDirect("SELECT id, parent_id, amount, note, born, created, data FROM aqt_child ORDER BY id")))
        Dim r = Rows(q)
        ' Taken before CloseQuery, so the reads after it test what survives the close.
        Dim cols = q.Columns
        q.CloseQuery("test", True)
        ' The columns stay readable after the query is closed (do_sql_new mode "C").
        Assert.Equal(7, cols.Count)
        Assert.Equal("amount", cols(3).colname)
        Assert.Equal(2, r.Count)
        ' Skip(1) drops the unused slot 0. Take(6) leaves out the binary column, whose text is
        ' only checked to contain the hex digits, in either case. "12.50" shows amount keeps its
        ' scale, and a NULL parent comes back as Nothing.
        Assert.Equal({"1", Nothing, "12.50", "Grüße €", "2024-05-06", "2024-05-06 07:08:09"}, r(0).Skip(1).Take(6).ToArray())
        Assert.Contains("DEADBEEF", r(0)(7).ToUpper())
        Assert.Equal({"2", "7", "-3.25", "second", Nothing, Nothing, Nothing}, r(1).Skip(1).ToArray())
    End Sub

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Pause_and_abort_reach_the_query_through_its_key(envvar As String)
        Dim db = MakeTables(envvar)
        Dim q = db.CreateQuery(-1)
        Assert.Equal(0, CInt(q.ExecDirect("SELECT id FROM aqt_child ORDER BY id")))
        Dim numcols As Integer, more As Boolean
        q.GetColInfo(numcols)
        q.BindCols("test", 1000, False, more, False, False)
        Dim v(numcols) As String
        ' The Pause and Abort buttons hold GetKey and find the query with dbenv.GetQuery.
        Assert.Same(q, db.dbenv.GetQuery(q.GetKey()))
        db.dbenv.GetQuery(q.GetKey()).PauseQuery()
        Assert.Equal("Paused", q.GetStatus())
        ' While the query is paused, FetchOne returns 123 and does not move on: after UnPauseQuery
        ' the first row, id 1, is still next.
        Assert.Equal(123, CInt(q.FetchOne(v, 1000, Nothing, False, False, True, False, False, True, "", "", "", False, False)))
        q.UnPauseQuery()
        Assert.Equal(0, CInt(q.FetchOne(v, 1000, Nothing, False, False, True, False, False, True, "", "", "", False, False)))
        Assert.Equal("1", v(1))
        db.dbenv.GetQuery(q.GetKey()).AbortQuery()
        Assert.True(q.IsAborted())
        ' Once the query is aborted, the next fetch gives a non-zero code even though a row
        ' remains.
        Assert.NotEqual(0, CInt(q.FetchOne(v, 1000, Nothing, False, False, True, False, False, True, "", "", "", False, False)))
        q.CloseQuery("test", True)
        ' CloseQuery removes the query from both db.Queries and the environment, so its key no
        ' longer finds it.
        Assert.Equal(0, db.Queries.Count)
        Assert.Null(db.dbenv.GetQuery(q.GetKey()))
    End Sub

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Parameter_is_bound_and_used(envvar As String)
        Dim db = MakeTables(envvar)
        Dim q = db.CreateQuery(-1)
        Assert.Equal(0, CInt(q.Prepare("SELECT note FROM aqt_child WHERE id = ?")))
        ' Prepare counts the single ? placeholder.
        Assert.Equal(1, CInt(q.numparms))
        Dim rc As Integer = q.GetParmInfo()
        Assert.True(rc = 0 Or rc = 1, q.GetError())
        ' Parameter 1 is given as text "2", so the query matches row id 2, whose note is "second".
        Assert.Equal(0, CInt(q.SetParmValue(1, "2")))
        rc = q.BindParms(True)
        Assert.True(rc = 0 Or rc = 1, q.GetError())
        rc = q.Execute(False)
        Assert.True(rc = 0 Or rc = 1, q.GetError())
        Dim r = Rows(q)
        q.CloseQuery("test", True)
        Assert.Equal("second", Assert.Single(r)(1))
    End Sub

    ' Run Procedure sends a parameter typed as NULL as NULL, and its call copied to an SQL
    ' window as value=Null: the library binds both as NULL, as it does "(null)".
    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Null_marked_procedure_parameter_is_bound_as_null(envvar As String)
        Dim db = Open(envvar)
        Dim pg = envvar = "AQT_TEST_PG"
        ' PostgreSQL gets a function and MariaDB a procedure; both return COALESCE(p, -1), so "-1"
        ' only comes back if p arrives as NULL.
        Exec(db, If(pg, "DROP FUNCTION IF EXISTS aqt_nullarg(integer)", "DROP PROCEDURE IF EXISTS aqt_nullarg"))
        Exec(db, If(pg, "CREATE FUNCTION aqt_nullarg(p integer) RETURNS integer LANGUAGE sql AS 'SELECT COALESCE(p, -1)'",
                    "CREATE PROCEDURE aqt_nullarg(p integer) SELECT COALESCE(p, -1)"))
        For Each v In {"NULL", "Null"}
            Dim q = db.CreateQuery(-1)
            Assert.Equal(0, CInt(q.Prepare("{ call aqt_nullarg(?) }")))
            ' The parameter list is cleared and rebuilt by hand, with type 4 (ODBC's integer
            ' code), so the call binds as Run Procedure builds it.
            q.ClearParms()
            q.AddParm("p", 4, 10, 0, True, 1)
            q.SetParmValue(1, v)
            Dim rc As Integer = q.BindParms(True)
            Assert.True(rc = 0 Or rc = 1, q.GetError())
            rc = q.Execute(False)
            Assert.True(rc = 0 Or rc = 1, v & ": " & q.GetError())
            Assert.Equal("-1", Assert.Single(Rows(q))(1))
            q.CloseQuery("test", True)
        Next
    End Sub

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Rollback_undoes_an_insert_in_a_transaction(envvar As String)
        Dim db = MakeTables(envvar)
        Assert.Equal(0, CInt(db.SetTransMode(True)))
        ' SetTransMode(True) turns on manual commit, and InTransaction stays True after Rollback
        ' because the mode itself stays on.
        Assert.True(db.InTransaction())
        Dim q = db.CreateQuery(-1)
        Assert.Equal(0, CInt(q.ExecDirect("INSERT INTO aqt_parent VALUES (8, 'eight')")))
        Assert.Equal(1, q.GetNumRows())
        q.CloseQuery("test", True)
        ' NumRowsUpdated counts the insert's one row, then returns to 0 after the rollback.
        Assert.Equal(1, db.NumRowsUpdated)
        Assert.Equal(0, CInt(db.Rollback()))
        Assert.Equal(0, db.NumRowsUpdated)
        Assert.True(db.InTransaction())
        ' Only parent 7 from MakeTables remains, so the count is "1".
        Assert.Equal("1", Query(db, "SELECT COUNT(*) FROM aqt_parent")(0)(1))
        Assert.Equal(0, CInt(db.SetTransMode(False)))
        Assert.False(db.InTransaction())
    End Sub

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Errors_give_sqlstate_and_text(envvar As String)
        Dim bad = Open(envvar, False)
        ' "PWD=" becomes "PWD=wrong", putting a prefix on the real password so it no longer
        ' matches; the object came from Open unconnected.
        Dim rc As Integer = bad.Connect(Replace(ConnectString(envvar), "PWD=", "PWD=wrong"), 0, Nothing)
        Assert.True(rc <> 0 And rc <> 1 And rc <> 100, "Connect with a wrong password: rc=" & rc)
        Assert.False(bad.Connected)
        ' The failed login's text names the user aqt from the connect string.
        Assert.Contains("aqt", bad.GetError())

        Dim db = Open(envvar)
        Dim q = db.CreateQuery(-1)
        rc = q.ExecDirect("SELECT * FROM aqt_no_such_table")
        ' -1 is ODBC's error return code.
        Assert.Equal(-1, rc)
        Dim state = q.GetSQLState()
        Assert.Equal(5, state.Length)
        Assert.NotEqual("00000", state)
        ' The error text holds the five-character SQLSTATE followed by "(".
        Assert.Contains(state & "(", q.GetError())
        Assert.Contains("aqt_no_such_table", q.GetError())
        q.CloseQuery("test", True)
    End Sub

    <Fact>
    Public Sub Drivers_and_data_sources_come_from_unixODBC()
        Dim ini = IO.Path.Combine(IO.Path.GetTempPath(), "aqt_test_odbc.ini")
        ' A temporary odbc.ini holds one data source, and ODBCINI points unixODBC at it. Drivers
        ' are read from the installed driver list, which must include both Unicode drivers.
        IO.File.WriteAllText(ini, "[aqt_test_dsn]" & vbLf & "Driver=PostgreSQL Unicode" & vbLf & "Description=AQT test" & vbLf)
        Environment.SetEnvironmentVariable("ODBCINI", ini)
        Dim env As New aqtdbenv
        env.SetBatchMode()
        Dim drivers As New List(Of String)
        For Each d As aqtdb_Driver In env.GetDrivers()
            drivers.Add(d.DriverName)
        Next
        Assert.Contains("PostgreSQL Unicode", drivers)
        Assert.Contains("MariaDB Unicode", drivers)
        Dim sources As New List(Of String)
        For Each s As aqtdb_DataSource In env.GetDataSources()
            sources.Add(s.DataSourceName)
        Next
        Assert.Contains("aqt_test_dsn", sources)
    End Sub
End Class
