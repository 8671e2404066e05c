' The DB Explorer's object browsing, DDL for a query table and the table definition
' compare, through the program's own routines, behind the library's licence check.
Imports AQT

' The program keeps its state in shared globals (tabinfo, errmsg, query_results, ...), so test
' classes that run its code must not run at the same time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class BrowseDdlTests

    ' ProgramDb.Open and then what else do_connect (Module1.9) sets that these jobs read: the DBMS
    ' type of its Inifiles entry ("Postgres" is P; MariaDB has none) and the catalogue functions,
    ' with the ODBC catalogue group of load_system_odbc for that type.
    Private Shared Function OpenDb(envvar As String) As AQTDatabase
        Dim db = ProgramDb.Open(envvar)
        db.aqt_type = If(UCase(Left(db.dbms_name, 8)) = "POSTGRES", "P", "?")
        If db.aqt_type = "P" Then db.dbms_owner = "x" : db.rowid_name = "oid"
        db.supports_SQLForeignKeys = True : db.supports_SQLPrimaryKey = True : db.supports_SQLStatistics = True
        load_system_odbc(db)
        Return db
    End Function

    Private Shared Sub Exec(db As AQTDatabase, sql As String)
        Assert.Equal("", SQLExecD(db, sql, False, ""))
    End Sub

    Private Shared Function Cells(xg As Xceed.Grid.GridControl) As List(Of String)
        Dim l As New List(Of String)
        For Each r As Xceed.Grid.DataRow In xg.DataRows
            Dim s = ""
            For Each c As Xceed.Grid.Cell In r.Cells : s &= Trim(CStr(c.Value)) & "|" : Next
            l.Add(s)
        Next
        Return l
    End Function

    ' The explorer's tree (query 1 into grid 1), object list (grid 2) and the Table Info entries
    ' Columns (3), Primary Key (7) and Indexes (10), each into a grid set up as dbatab sets it up,
    ' and the first rows (query 5) through get_tab_cont_xg.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Explorer_lists_schema_table_columns_key_indexes_and_rows(envvar As String)
        Dim db = OpenDb(envvar)
        Dim t = "jta" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec(db, "create table " & t & " (id int primary key, name varchar(20) not null, amt decimal(9,2))")
        Try
            Exec(db, "create index " & t & "ix on " & t & " (name)")
            Dim stat As New ToolStripStatusLabel, m = ""
            Dim node As New TreeNode("db") With {.Name = "X1"}
            get_system_info_xg(New Xceed.Grid.GridControl, 1, 1, db, m, "", "", "", True, stat, Nothing, Nothing, "", "", "Z", node)
            Dim sch = If(db.aqt_type = "P", "public", "")
            Assert.Contains(If(sch = "", "(noschema)", sch), node.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Dim got As New Dictionary(Of Short, List(Of String))
            For Each qn As Short In {1, 3, 7, 10}
                Dim xg As New Xceed.Grid.GridControl
                setup_system_grid_xg(xg, qn, db, Nothing, False)
                get_system_info_xg(xg, If(qn = 1, 2S, 3S), qn, db, m, sch, If(qn = 1, "", t), "", True, stat, Nothing, Nothing, "", "", "T")
                Assert.Equal("", m)
                got(qn) = Cells(xg)
            Next
            Assert.Contains(t & "|TABLE||", got(1))
            Assert.Equal({"id", "name", "amt"}, got(3).Select(Function(r) r.Split("|"c)(0)))
            Assert.StartsWith("name|VARCHAR|20||N|", got(3)(1))
            Assert.StartsWith("amt|", got(3)(2))
            Assert.Contains("|9|2|Y|", got(3)(2))
            Assert.Equal({"id|"}, got(7))
            Assert.Contains(got(10), Function(r) r.EndsWith("|" & t & "ix|N|name|"))
            Assert.Contains(got(10), Function(r) r.EndsWith("|Y|id|"))
            Exec(db, "insert into " & t & " values (7, 'x', 2.5)")
            Dim xd As New Xceed.Grid.GridControl
            get_tab_cont_xg(xd, db, "Y", 1, get_tabname(db, sch, t, True), sch, t, "", m, 30, "b1", stat, Nothing, "", "")
            Assert.Equal({"7|x|2.5|"}, Cells(xd))
        Finally
            Exec(db, "drop table " & t)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' A display column type's function with a quoted literal before its last ":" still gets the
    ' column name there, so the table's select runs.
    <Fact>
    Public Sub A_display_type_function_fills_the_column_after_a_quoted_literal()
        Dim db = OpenDb("AQT_TEST_PG")
        Dim t = "jta" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim dt As New display_coltype With {.coltype = "date", .func = "case when : is null then 'none' else cast(: as varchar(10)) end"}
        Exec(db, "create table " & t & " (d date)")
        db.db_group.display_coltypes.Add(dt)
        Try
            Dim slot = get_colinfo(db, "", "public", t, alwaysget:=True)
            Exec(db, tabinfo(slot).sql)
        Finally
            db.db_group.display_coltypes.Remove(1)
            Exec(db, "drop table " & t)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' The SQL window's sort-columns-by-name mode: get_colinfo with sort_columns gives the table's
    ' columns in name order.
    <Fact>
    Public Sub Colinfo_sorted_by_name_lists_the_columns_in_name_order()
        Dim db = OpenDb("AQT_TEST_PG")
        Dim t = "jta" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec(db, "create table " & t & " (zeta int, alpha int, mid int)")
        Try
            Dim slot = get_colinfo(db, "", "public", t, alwaysget:=True, sort_columns:=True)
            Assert.Equal({"alpha", "mid", "zeta"}, tabinfo(slot).cols.Cast(Of column_type)().Select(Function(c) c.Name))
        Finally
            Exec(db, "drop table " & t)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' SQL window Create > Generate query table DDL: a repeated name gets a number, a name with a
    ' space is quoted, and the statement creates the table.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Gen_table_create_writes_ddl_that_creates_the_query_table(envvar As String)
        Dim db = OpenDb(envvar)
        Dim t = "jta" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec(db, "create table " & t & " (id int, name varchar(20), amt decimal(9,2))")
        Try
            Dim sql = "select id, id, name as " & db.dbms_char_left & "two words" & db.dbms_char_right & ", amt from " & t
            Dim ddl = gen_table_create(sql, t & "c", "", db, db, New ToolStripStatusLabel, Nothing)
            Exec(db, ddl)
            Dim slot = get_colinfo(db, "", If(db.aqt_type = "P", "public", ""), t & "c", alwaysget:=True)
            Dim cols = tabinfo(slot).cols.Cast(Of column_type)().ToList()
            Assert.Equal({"id", "id1", "two words", "amt"}, cols.Select(Function(c) c.Name))
            Assert.Equal(20, cols(2).len_Renamed)
            Assert.Equal(2, cols(3).dscale)
            Exec(db, "drop table " & t & "c")
        Finally
            Exec(db, "drop table " & t)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' Tools > Simple Compare, as Compare Tables in Schema runs it (no grid): columns matched by
    ' name whatever their order, a column only in the second table, and a scale that differs.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Table_definitions_compare_by_column_name(envvar As String)
        Dim db = OpenDb(envvar)
        Dim t = "jta" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim sch = If(db.aqt_type = "P", "public", "")
        Exec(db, "create table " & t & "a (id int not null, name varchar(20), amt decimal(9,2))")
        Exec(db, "create table " & t & "b (amt decimal(9,3), extra int, name varchar(20), id int not null)")
        Try
            Assert.Equal("Cols not in Table1: extra" & vbCrLf & "Cols different: amt",
                         do_tables_compare_Net(db, sch, db, sch, t & "a", t & "b", "", False, Nothing, Nothing, New ToolStripStatusLabel, True, ""))
        Finally
            Exec(db, "drop table " & t & "a")
            Exec(db, "drop table " & t & "b")
            db.dbobj.Disconnect()
        End Try
    End Sub

End Class
