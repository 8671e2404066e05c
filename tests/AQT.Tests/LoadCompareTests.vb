' Loading a delimited file into a table and comparing the data of two tables through
' the program's batch commands LOAD and DATACOMP (interpret_aqtcomm), behind the library's
' licence check.
Imports System.IO
Imports AQT

Public Class LoadCompareTests

    ''' <summary>
    ''' Undoes what ProgramDb.Open sets up: it disconnects the connection and drops the database
    ''' from the program's Databases list, so later tests do not find a stale entry.
    ''' </summary>
    Private Shared Sub CloseDb(db As AQTDatabase)
        db.dbobj.Disconnect()
        Databases.Remove(db)
    End Sub

    ''' <summary>
    ''' Runs one statement and fails the test unless SQLExecD gives back an empty string, which
    ''' these tests take as success.
    ''' </summary>
    Private Shared Sub Exec(db As AQTDatabase, sql As String)
        Dim state As String = ""
        Assert.Equal("", SQLExecD(db, sql, False, state, True, False))
    End Sub

    ''' <summary>
    ''' Reads every row of the query and joins the rows with "|". Within a row the asserts expect
    ''' the values separated by tabs, so rows (1, Smith, J) and (2, Brown) come back as
    ''' "1&lt;tab&gt;Smith, J|2&lt;tab&gt;Brown".
    ''' </summary>
    Private Shared Function Rows(db As AQTDatabase, sql As String) As String
        Dim ok As Boolean
        Dim coll = get_data_into_collection(db, sql, 100, Nothing, Nothing, ok, True)
        Assert.True(ok, sql)
        Return String.Join("|", coll.Cast(Of String)())
    End Function

    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Load_command_loads_a_delimited_file_into_a_table(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        ' The random eight-character suffix keeps the table apart from other runs on the same
        ' database, and it also names the temporary folder for the input and report files.
        Dim t = "jtc_load_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim dir = Path.Combine(Path.GetTempPath(), t)
        Directory.CreateDirectory(dir)
        Dim fn = Path.Combine(dir, "in.csv")
        ' The second line quotes a value that holds the delimiter, so the load must keep "Smith,
        ' J" as one field rather than split it.
        File.WriteAllText(fn, "id,name" & vbCrLf & "1,""Smith, J""" & vbCrLf & "2,Brown" & vbCrLf)
        Exec(db, "create table " & t & " (id integer not null primary key, name varchar(20))")
        Try
            Dim res As String = ""
            Dim err = interpret_aqtcomm("--aqt load,dbs=" & db.Name & ",tab=" & t & ",source=file,filename=" & fn &
                ",fileheader=y,delim=comma,reportfile=" & Path.Combine(dir, "r.txt"), db, Nothing, res)
            ' An empty return value is success; the command's result text is added to the failure
            ' message to show why it failed.
            Assert.True(err = "", err & " / " & res)
            Assert.Equal("1" & vbTab & "Smith, J|2" & vbTab & "Brown", Rows(db, "select id, name from " & t & " order by id"))
        Finally
            Exec(db, "drop table " & t)
            CloseDb(db)
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Load_update_mode_updates_the_rows_whose_key_is_there_and_inserts_the_others(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim t = "jtc_upd_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim dir = Path.Combine(Path.GetTempPath(), t)
        Directory.CreateDirectory(dir)
        Dim fn = Path.Combine(dir, "in.csv")
        ' This file has no header line, so the command below leaves out fileheader and every line
        ' is data. Row 1 is inserted first with 'old', so the load must update it.
        File.WriteAllText(fn, "1,new" & vbCrLf & "2,added" & vbCrLf & "3,more" & vbCrLf)
        Exec(db, "create table " & t & " (id integer not null primary key, name varchar(20))")
        Try
            Exec(db, "insert into " & t & " values (1, 'old')")
            Dim res As String = ""
            ' In load-update mode with pk=(id), the key decides each line: id 1 exists and is
            ' updated to 'new', while ids 2 and 3 are inserted.
            Dim err = interpret_aqtcomm("--aqt load,dbs=" & db.Name & ",tab=" & t & ",source=file,filename=" & fn &
                ",delim=comma,mode=load-update,pk=(id),reportfile=" & Path.Combine(dir, "r.txt"), db, Nothing, res)
            Assert.True(err = "", err & " / " & res)
            Assert.Equal("1" & vbTab & "new|2" & vbTab & "added|3" & vbTab & "more", Rows(db, "select id, name from " & t & " order by id"))
        Finally
            Exec(db, "drop table " & t)
            CloseDb(db)
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' The load reads the file while the create-table option scans it for the column types; an
    ' empty last field (the line ends in the delimiter) is an empty value.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Load_creates_the_table_from_the_file_it_loads(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim t = "jtc_cre_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim dir = Path.Combine(Path.GetTempPath(), t)
        Directory.CreateDirectory(dir)
        Dim fn = Path.Combine(dir, "in.csv")
        ' The last line ends in the delimiter, so row 3's amount is an empty value.
        File.WriteAllText(fn, "id,name,amount" & vbCrLf & "1,abc,1.5" & vbCrLf & "22,defgh,-3.25" & vbCrLf & "3,x," & vbCrLf)
        Try
            Dim res As String = ""
            Dim err = interpret_aqtcomm("--aqt load,dbs=" & db.Name & ",tab=" & t & ",tabcols=(id,name,amount),source=file,filename=" & fn &
                ",fileheader=y,delim=comma,tabcreate=y,reportfile=" & Path.Combine(dir, "r.txt"), db, Nothing, res)
            Assert.True(err = "", err & " / " & res)
            ' The order 1, 3, 22 shows that id was created as a numeric column; as text it would
            ' sort 1, 22, 3. The value 1.5 is expected back as 1.50, with the two decimals of
            ' -3.25, and row 3's amount as an empty string.
            Assert.Equal("1" & vbTab & "abc" & vbTab & "1.50|3" & vbTab & "x" & vbTab & "|22" & vbTab & "defgh" & vbTab & "-3.25", Rows(db, "select id, name, amount from " & t & " order by id"))
        Finally
            ' The result is not asserted here, so dropping a table the load may never have created
            ' does not add a second failure on top of the first one.
            SQLExecD(db, "drop table " & t, False, "", True, False)
            CloseDb(db)
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Datacomp_command_reports_the_differing_rows_and_writes_a_resync_script(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim t = "jtc_comp_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim dir = Path.Combine(Path.GetTempPath(), t)
        Directory.CreateDirectory(dir)
        ' Table a has an extra column that b lacks, so the generated insert must name only id and
        ' name.
        Exec(db, "create table " & t & "a (id integer not null primary key, name varchar(20), extra varchar(5))")
        Exec(db, "create table " & t & "b (id integer not null primary key, name varchar(20))")
        Try
            ' Row 1 matches b, row 2 differs in name, row 3 is only in a, and row 4 is only in b.
            ' Each of the four cases is counted once in the report.
            Exec(db, "insert into " & t & "a (id, name) values (1, 'same'), (2, 'old'), (3, 'gone')")
            Exec(db, "insert into " & t & "b values (1, 'same'), (2, 'new'), (4, 'added')")
            Dim script = Path.Combine(dir, "sync.sql")
            Dim res As String = ""
            Dim err = interpret_aqtcomm("--aqt datacomp,dbs1=" & db.Name & ",tab1=" & t & "a,dbs2=" & db.Name & ",tab2=" & t & "b" &
                ",genscript=1,genfile=" & script & ",rptfile=" & Path.Combine(dir, "r.txt"), db, Nothing, res)
            ' Differences are a result, not an error, and the script makes table 1 as table 2; the
            ' insert names only the columns both tables have.
            Assert.True(err = "", err & " / " & res)
            Assert.Contains("Same=1, different=1, only in table1=1, only in table2=1", res)
            ' Carriage returns are removed and the text is trimmed so the compare does not depend
            ' on line endings. The script makes table a like b: it updates id 2, deletes id 3 and
            ' inserts id 4.
            Assert.Equal("update " & t & "a set name='new' where id=2;" & vbLf & "delete from " & t & "a where id=3;" & vbLf &
                "insert into " & t & "a (id, name) values(4, 'added');", File.ReadAllText(script).Replace(vbCr, "").Trim())
        Finally
            Exec(db, "drop table " & t & "a")
            Exec(db, "drop table " & t & "b")
            CloseDb(db)
            Directory.Delete(dir, True)
        End Try
    End Sub

    ' Floats in exponent form that differ only in the exponent are different rows.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Datacomp_tells_floats_apart_by_their_exponent(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim t = "jtc_exp_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' The first character of each string picks the table suffix (a or b), and the whole string
        ' completes the insert. Both values share the mantissa 1.5 and differ only in the
        ' exponent.
        For Each s In {"a values (1, 1.5e20)", "b values (1, 1.5e200)"}
            Exec(db, "create table " & t & s.Substring(0, 1) & " (id integer not null primary key, v double precision)")
            Exec(db, "insert into " & t & s)
        Next
        Try
            Dim res As String = ""
            ' Only the report text is checked, since a difference is a result and not an error.
            interpret_aqtcomm("--aqt datacomp,dbs1=" & db.Name & ",tab1=" & t & "a,dbs2=" & db.Name & ",tab2=" & t & "b", db, Nothing, res)
            Assert.Contains("Same=0, different=1", res)
        Finally
            For Each s In {"a", "b"} : Exec(db, "drop table " & t & s) : Next
            CloseDb(db)
        End Try
    End Sub

    ' Compare all Tables in Schema, "Ignore case?" True, each table against its name with
    ' "_b" (Match tables): Red against RED is the same, a row that differs is a difference. The
    ' filter box then keeps just the tables whose name holds the text typed.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Schema_compare_ignores_case_when_asked_and_reports_differences(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        ' PostgreSQL tables are looked for in schema public; for the other database the schema is
        ' left empty.
        Dim t = "jtc_m" & Guid.NewGuid().ToString("N").Substring(0, 8), sch = If(envvar = "AQT_TEST_PG", "public", "")
        For Each s In {"c", "c_b", "i", "i_b"}
            Exec(db, "create table " & t & s & " (id integer not null primary key, name varchar(20))")
        Next
        Dim w As New dbadatacompM
        Try
            Exec(db, "insert into " & t & "c values (1, 'Red')")
            Exec(db, "insert into " & t & "c_b values (1, 'RED')")
            Exec(db, "insert into " & t & "i values (1, 'x'), (2, 'y')")
            Exec(db, "insert into " & t & "i_b values (1, 'x'), (2, 'z')")
            ' With match_tables "<name>_b", each table is compared against the table of the same
            ' name plus "_b" in the same database, for example tc against tc_b.
            datacomp_options_mult = New AQTCompOptionsM With {.dbs2 = db, .dbname2 = db.Name, .schema2 = sch, .match_tables = "<name>_b"}
            ' The timer clicks OK on a dbaregx window while w.Show is still running. It is
            ' disposed as soon as Show returns.
            Dim tm As New Timer With {.Interval = 200}
            AddHandler tm.Tick, Sub()
                                    Dim x = Application.OpenForms.OfType(Of dbaregx)().FirstOrDefault()
                                    If x IsNot Nothing Then tm.Stop() : x.comok.PerformClick()
                                End Sub
            tm.Start()
            w.Show()
            tm.Dispose()
            w.setvars(db, sch, "", Nothing, "")
            Dim grid = Function(n As String) CType(w.Controls.Find(n, True)(0), Xceed.Grid.GridControl)
            grid("xgopts").DataRows.Cast(Of Xceed.Grid.DataRow).First(Function(r) r.Cells(0).Value = "Ignore case?").Cells(1).Value = "True"
            Dim row = Function(n As String) grid("xg").DataRows.Cast(Of Xceed.Grid.DataRow).First(Function(r) r.Cells(1).Value = t & n)
            ' The first = assigns and the others compare, so the Select cell becomes True only for
            ' the c and i rows. The _b tables are left unticked, so they are not compared
            ' themselves.
            For Each r In grid("xg").DataRows.Cast(Of Xceed.Grid.DataRow)
                r.Cells(0).Value = r.Cells(1).Value = t & "c" Or r.Cells(1).Value = t & "i"
            Next
            w.btncomp.PerformClick()
            ' Column 3 holds each table's compare status. Red against RED is counted as the same
            ' only because the Ignore case? option was set.
            Assert.Equal("Compared OK|Compared with differences", row("c").Cells(3).Value & "|" & row("i").Cells(3).Value)
            ' Substring(5) drops the "jtc_m" prefix. For t = "jtc_m1a2b3c4d" the filter is
            ' "1a2b3c4dc", which both tc and tc_b contain but ti and ti_b do not.
            w.txtfilter.Text = t.Substring(5) & "c"
            Assert.Equal(t & "c|" & t & "c_b", String.Join("|", grid("xg").DataRows.Cast(Of Xceed.Grid.DataRow).Where(Function(r) r.Visible).Select(Function(r) r.Cells(1).Value)))
        Finally
            w.Close()
            For Each s In {"c", "c_b", "i", "i_b"}
                Exec(db, "drop table " & t & s)
            Next
            CloseDb(db)
        End Try
    End Sub

    ' A compare-all-tables script with both an include and an exclude list: a table in
    ' neither list is left out, as the include list asks.
    <Fact>
    Public Sub Schema_compare_script_with_include_and_exclude_lists_leaves_out_other_tables()
        ProgramDb.StartProgram()
        Dim cm As New AQTCompOptionsM
        ' FromString gives back an empty string when the command parses.
        Assert.Equal("", cm.FromString("--aqt datacompmult,include=(customer),exclude=(audit)"))
        ' customer is in the include list, so it is shown. orders is in neither list and is left
        ' out, because an include list admits only the tables it names.
        Assert.Equal("True|False", cm.ShowTable("customer") & "|" & cm.ShowTable("orders"))
    End Sub

End Class
