' The data files beside AQT.exe, read as do_connect reads them (ProgramDb.Open with asconnect):
' postgresql.cfg for the DB Explorer, the SQL window's table list and Find Text,
' postgresql_adm.cfg and default_adm.cfg for the admin actions.
Imports AQT

Public Class CfgTests

    Private Shared Sub Exec(db As AQTDatabase, sql As String)
        Assert.Equal("", SQLExecD(db, sql, False, ""))
    End Sub

    Private Shared Function Column1(db As AQTDatabase, sql As String) As List(Of String)
        disp_colinfo_array_new(db, sql)
        Dim l As New List(Of String)
        For r = 1 To query_results_rows : l.Add(query_results(r, 1)) : Next
        Return l
    End Function

    ' A list or detail query into a grid as dbatab sets it up and fills it (flextab_setup and
    ' flextab_populate, xgdata_setup and grdtabclick).
    Private Shared Function Grid(db As AQTDatabase, gridno As Short, q As Short, schema As String, name As String, objtype As String) As Xceed.Grid.GridControl
        Dim xg As New Xceed.Grid.GridControl, m = ""
        setup_system_grid_xg(xg, q, db, Nothing, False)
        get_system_info_xg(xg, gridno, q, db, m, schema, name, "", True, New ToolStripStatusLabel, Nothing, Nothing, schema, name, objtype)
        Assert.Equal("", m & errmsg)
        Return xg
    End Function

    Private Shared Function Detail(db As AQTDatabase, objtype As String, title As String) As Short
        Return db.db_group.FindObjDetail(objtype).ObjDetailEntry.Cast(Of AQTCfgObjDetailEntry).First(Function(e) e.title = title).query
    End Function

    ' postgresql.cfg: no ODBC-catalogue mode (so View System Queries is offered); the tree's
    ' schemas; the table list, whose rows are typed T/V and named from the fifth character as
    ' set_tname_xg reads them; the function list typed B with the name last, as Run Procedure takes
    ' it, and its parameters; a table's columns, primary key and foreign key; the SQL window's
    ' table list after "schema."; Find Text's case-independent template.
    <Fact>
    Public Sub Explorer_sql_window_and_find_text_read_postgresql_cfg()
        Dim db = ProgramDb.Open("AQT_TEST_PG", True)
        Assert.False(db.useodbc)
        Assert.EndsWith("postgresql.cfg", db.db_group.inifile)
        Dim s = "c" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec(db, "create schema " & s)
        Try
            Exec(db, "create table " & s & ".a (id int primary key, name varchar(20))")
            Exec(db, "create table " & s & ".b (n int, aid int references " & s & ".a(id))")
            Exec(db, "create view " & s & ".v as select * from " & s & ".a")
            Exec(db, "create function " & s & ".f(i int) returns int as 'select i' language sql")
            Exec(db, "insert into " & s & ".a values (1, 'Ada')")
            Dim tree = db.db_group.ObjTree.Cast(Of AQTCfgObjTree).ToList()
            Assert.Equal({"Z", "B", "Z"}, tree.Select(Function(o) o.type))
            Dim node As New TreeNode("db") With {.Name = "T1"}
            get_system_info_xg(New Xceed.Grid.GridControl, 1, tree(0).query, db, "", "", "", "", True, New ToolStripStatusLabel, Nothing, Nothing, "", "", "Z", node)
            Assert.Contains(s, node.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Dim tabs = Grid(db, 2, db.db_group.FindObjList(tree(0).showmenu).ObjListEntry(1).query, s, "", "Z")
            Assert.Equal({"    a|T", "    b|T", "    v|V"}, tabs.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) r.Cells(0).Value & "|" & r.Tag))
            Dim procs = Grid(db, 2, db.db_group.FindObjList(tree(1).showmenu).ObjListEntry(1).query, s, "", "B")
            Dim f = procs.DataRows(0)
            Assert.Equal("B", f.Tag)
            Assert.Equal("f", f.Cells(procs.Columns.Count - 1).Value)
            getODBCProcCols(db, s, "f", "")
            Assert.Contains("i", Enumerable.Range(1, query_results_rows).Select(Function(r) query_results(r, 1)))
            Assert.Equal({"id", "name"}, Grid(db, 3, Detail(db, "T", "Columns"), s, "a", "T").DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Cells(0).Value)))
            Assert.Equal("id", Trim(Grid(db, 3, Detail(db, "T", "Primary Key"), s, "a", "T").DataRows(0).Cells(0).Value))
            Assert.Equal("a", Grid(db, 3, Detail(db, "T", "Referenced Tables (foreign keys)"), s, "b", "T").DataRows(0).Cells(1).Value)
            Assert.Equal({"a", "b", "v"}, get_schemaobj(db, s)(100).Cast(Of schematab).Select(Function(t) t.tabname))
            ' The Simple DDL Generator's view query (the W type) gives the view's CREATE.
            get_system_info_xg(New Xceed.Grid.GridControl, 9, db.db_group.view_query, db, "", s, "v", "", False, New ToolStripStatusLabel, Nothing, Nothing, "", "", "T")
            Assert.StartsWith("create view " & s & ".v as SELECT", query_results(1, 1))
            Dim contains = db.db_group.datafind_types.Cast(Of AQTDBGroup.datafind_column_type).First(Function(t) StrComp(t.searchtype, "contains", CompareMethod.Text) = 0)
            Assert.True(contains.CanDoCaseIndependentSearch)
            Dim where = Replace(Replace(contains.searchstring, "<colname>", Replace(db.db_group.datafind_lower, "<colname>", "name")), "<value>", "ada")
            Assert.Equal({"1"}, Column1(db, "select id from " & s & ".a where " & where))
        Finally
            SQLExecD(db, "drop schema " & s & " cascade", False, "")
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' An admin action of the adm file as its window runs it: the action's parameters with the
    ' selected object's names, their defaults, the values typed, then the SQL generated.
    Private Shared Function ActionSql(db As AQTDatabase, title As String, schema As String, name As String, ParamArray values() As String) As String
        Dim act = db.db_group.actions.admactions.Cast(Of admactionobj).First(Function(a) a.title = title)
        Dim adm As New admobj
        Assert.True(adm.get_parms(db.db_group, db, act.actionno))
        Dim pass(8) As String
        adm_set_passparms(pass, schema, name, get_tabname(db, schema, name, True, "", False, False, ""))
        adm_get_passparms(adm, pass, False)
        admin_get_object_defaults_obj(db, adm)
        For i = 0 To values.Length - 1 Step 2
            adm.Parameters.Cast(Of admparm).First(Function(p) p.id = values(i)).Value = values(i + 1)
        Next
        adm_sql_count = 0
        adm_gen_ddl_fromgrid_obj(db, "", adm, False, False, False, "oth", Nothing, Nothing)
        Return adm_sql(adm_sql_count).sql
    End Function

    Private Shared Function OpenAdmin(envvar As String, ByRef schema As String) As AQTDatabase
        Dim db = ProgramDb.Open(envvar, True)
        load_admin_info(db.db_group, db.adm_inifile, db, False)
        Assert.True(db.adm_inifile.EndsWith(If(db.aqt_type = "P", "postgresql_adm.cfg", "default_adm.cfg")), db.adm_inifile & " " & db.aqt_type & " " & db.dbms_name & " " & opt.inidir.value)
        schema = If(db.aqt_type = "P", "public", "")
        Return db
    End Function

    ' A user adm file holding text, loaded into db's group as the program loads one, then deleted.
    Private Shared Sub LoadUserAdm(db As AQTDatabase, text As String)
        Dim cfg = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & "_adm.cfg")
        IO.File.WriteAllText(cfg, text)
        load_admin_info(db.db_group, cfg, db, True)
        IO.File.Delete(cfg)
    End Sub

    Private Shared Function Columns(db As AQTDatabase, t As String) As List(Of String)
        Return Column1(db, "select column_name from information_schema.columns where table_name = '" & t & "' order by ordinal_position")
    End Function

    ' Administer > Add Column, Rename Table, Create Index, Drop Index and Drop Table.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Admin_actions_alter_rename_index_and_drop_a_table(envvar As String)
        Dim sch = "", db = OpenAdmin(envvar, sch)
        Dim t = "a" & Guid.NewGuid().ToString("N").Substring(0, 8), t2 = t & "r"
        Exec(db, "create table " & t & " (id int)")
        Try
            Exec(db, ActionSql(db, "Add Column", sch, t, "col", "note", "type", "varchar(10)"))
            Assert.Equal({"id", "note"}, Columns(db, t))
            Exec(db, ActionSql(db, "Create Index", sch, t, "cols", "note"))
            Exec(db, ActionSql(db, "Drop Index", sch, t, "ix", t & "_ix"))
            Exec(db, ActionSql(db, "Rename Table", sch, t, "newname", t2))
            Assert.Equal({"id", "note"}, Columns(db, t2))
            Assert.Equal("drop table " & get_tabname(db, sch, t2, True, "", False, False, ""), ActionSql(db, "Drop Table", sch, t2))
            Exec(db, ActionSql(db, "Drop Table", sch, t2))
            Assert.Empty(Columns(db, t2))
        Finally
            SQLExecD(db, "drop table " & t, False, "")
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' Administer > Alter Table, Tools > Drop Tables and Security > Grant / Revoke: each
    ' opens its window (admtab, admmult, admauth, set up as admin_show_object does) with the table's
    ' columns and indexes, the schema's tables and the table's grantees; the SQL each generates
    ' drops the index, revokes and grants the owner's privileges (and select to a user the Users
    ' button adds), and drops the table.
    <Fact>
    Public Sub Admin_windows_alter_table_drop_tables_and_grant_revoke()
        Dim sch = "", db = OpenAdmin("AQT_TEST_PG", sch)
        Dim t = "w" & Guid.NewGuid().ToString("N").Substring(0, 8), pass(8) As String
        Dim fl = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim act = Function(title As String) db.db_group.actions.admactions.Cast(Of admactionobj).First(Function(a) a.title = title).actionno
        Dim run = Sub()
                      For i = 1 To adm_sql_count : Exec(db, adm_sql(i).sql) : Next
                  End Sub
        Dim privs = Function() Column1(db, "select privilege_type || is_grantable from information_schema.table_privileges where table_name = '" & t & "' and privilege_type in ('SELECT', 'DELETE') order by 1")
        adm_set_passparms(pass, sch, t, "public." & t)
        Exec(db, "create table " & t & " (id int primary key, n int)")
        Exec(db, "create index " & t & "_ix on " & t & " (n)")
        Try
            Dim tab As New admtab
            tab.setvars(db, act("Alter Table"), pass, "alt", "T", "False")
            Assert.Equal({"id", "n"}, tab.xgcol_0.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Cells(0).Value)))
            tab.ss.SelectedTab = tab.ss.TabPages("_ss_TabPage4")
            tab.xglist1.CurrentRow = tab.xglist1.DataRows(0)
            tab.comdel1.PerformClick()
            GetType(admtab).GetMethod("gen_sql", fl).Invoke(tab, {False})
            Assert.Equal("drop index public." & t & "_ix", adm_sql(1).sql)
            run()
            tab.Close()
            ' The Table object in alter mode (admsing): dropping the first column hides that row
            Dim sing As New admsing
            sing.setvars(db, act("Table"), pass, "alt", "T", "sing", False, "False") : sing.Show()
            Dim xg0 = CType(GetType(admsing).GetProperty("xg0", fl).GetValue(sing), Xceed.Grid.GridControl)
            xg0.CurrentRow = xg0.DataRows(0)
            sing.comdelcol.PerformClick()
            sing.gen_sql(False)
            Assert.Equal("alter table public." & t & " drop column id", adm_sql(1).sql)
            run()
            adm_sql(1).result = "OK"
            sing.process_results()
            Assert.Equal({False, True}, xg0.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) r.Visible))
            sing.Close()
            Dim auth As New admauth
            auth.setvars(db, act("Grant / Revoke"), pass, Nothing, "T", "False")
            Assert.Equal("aqt", auth.xg.DataRows(0).Cells(0).Value)
            For Each m In {2, 1}
                GetType(admauth).GetMethod("gen_sql", fl).Invoke(auth, {CShort(m)})
                run()
                Assert.Equal(If(m = 2, {}, {"DELETEYES", "SELECTYES"}), privs())
            Next
            ' Users adds the server's login roles; Grant access on the Select cell clicked grants select
            auth._comshow_0.PerformClick()
            Dim pg = auth.xg.DataRows.Cast(Of Xceed.Grid.DataRow).First(Function(r) CStr(r.Cells(0).Value) = "postgres")
            auth.xg.CurrentCell = pg.Cells(2)
            auth._comgrant_0.PerformClick()
            Assert.Equal("Y", pg.Cells(2).Value)
            ' Moving on colours the changed Select cell, the first authority column (not only Delete)
            auth.xg.CurrentCell = pg.Cells(3)
            Assert.Equal(Drawing.Color.Yellow, pg.Cells(2).BackColor)
            GetType(admauth).GetMethod("gen_sql", fl).Invoke(auth, {CShort(0)})
            Assert.Equal("grant select on public." & t & " to postgres", adm_sql(1).sql)
            auth.Close()
            Dim sel As New Collection From {t}
            Dim mult As New admmult
            mult.setvars(db, act("Drop Tables"), pass, "T", False, Nothing, "", "False", "False", sel, "False")
            mult.gen_sql(False)
            Assert.Equal("drop table public." & t & Chr(1), GetType(admmult).GetField("outsql", fl).GetValue(mult))
            Exec(db, "drop table public." & t)
            mult.Close()
            Assert.Empty(Columns(db, t))
        Finally
            SQLExecD(db, "drop table if exists " & t, False, "")
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' The System Monitor's Sessions: the mon action's query lists this connection.
    <Fact>
    Public Sub Monitor_sessions_list_this_connection()
        Dim sch = "", db = OpenAdmin("AQT_TEST_PG", sch)
        Assert.True(db.db_group.actions.has_monitor)
        Dim mon As New Collection
        get_actions_for_obj(db, "mon", mon)
        Dim adm As New admobj
        Assert.True(adm.get_parms(db.db_group, db, CType(mon(1), admactionobj).actionno))
        Dim pids = Column1(db, CType(adm.queries(1), admquery).get_sql(db, db.db_group))
        Assert.Contains(Column1(db, "select pg_backend_pid()")(0), pids)
        db.dbobj.Disconnect()
    End Sub

    ' A script's --aqt genddl line writes the table's CREATE from the Table object, with
    ' MariaDB's columns of this database only (a same-named table in another database is left
    ' out), and on PostgreSQL a view's and an index's CREATE from the View and Index objects.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Genddl_writes_the_create_table(envvar As String)
        Dim sch = "", db = OpenAdmin(envvar, sch)
        Dim t = "d" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim f = IO.Path.Combine(IO.Path.GetTempPath(), t & ".sql")
        Dim gen = Function(o As String)
                      Assert.Equal("", interpret_aqtcomm_ddlgen("--aqt genddl,db=" & db.Name & ",schema=" & sch & ",objname=" & o & ",filter=" & t & ",output=file,fname=" & f, Nothing, Nothing, "", Nothing))
                      Return IO.File.ReadAllText(f)
                  End Function
        Dim other = If(db.aqt_type = "P", "", Column1(db, "select database()")(0) & "o")
        Exec(db, "create table " & t & " (id int not null, name varchar(20), amt decimal(9,2))")
        Try
            If db.aqt_type = "P" Then
                Assert.Contains("create table public." & t & " (id integer not null, name character varying(20), amt numeric(9,2))", gen("Table"))
                Exec(db, "create view " & t & "v as select id from " & t)
                Exec(db, "create index " & t & "i on " & t & " (name)")
                Assert.Contains("create view public." & t & "v as SELECT ", gen("View"))
                Assert.Contains("CREATE INDEX " & t & "i ON public." & t & " USING btree (name);", gen("Index Definition"))
            Else
                Exec(db, "create database " & other)
                Exec(db, "create table " & other & "." & t & " (id int, extra int)")
                Assert.Contains("create table " & t & " (id int not null, name varchar(20), amt decimal(9,2))", gen("Table"))
            End If
        Finally
            If other <> "" Then SQLExecD(db, "drop database " & other, False, "")
            SQLExecD(db, "drop table " & t & If(db.aqt_type = "P", " cascade", ""), False, "")
            IO.File.Delete(f)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' A script's --aqt objcomp line: the Table object of two schemas compared column by
    ' column, by name and by position, and a resync script that makes the second table like the
    ' first and adds no blank column (each row read from the database ends in a delimiter).
    <Fact>
    Public Sub Objcomp_writes_the_resync_script()
        Dim sch = "", db = OpenAdmin("AQT_TEST_PG", sch)
        Dim s = "o" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim f = IO.Path.Combine(IO.Path.GetTempPath(), s & ".sql"), r = IO.Path.Combine(IO.Path.GetTempPath(), s & ".txt")
        Exec(db, "create schema " & s & "a")
        Exec(db, "create schema " & s & "b")
        Try
            Exec(db, "create table " & s & "a.t (id int, name varchar(20), amt numeric(9,2))")
            Exec(db, "create table " & s & "b.t (id int, name varchar(20))")
            For Each c In {"y", "n"}
                IO.File.Delete(f)
                Assert.Equal("", interpret_aqtcomm_objcomp(db, "--aqt objcomp,dbs1=" & db.Name & ",dbs2=" & db.Name & ",schema1=" & s & "a,schema2=" & s & "b,objname=Table,filter=t,compcols=" & c & ",file=" & r & ",genresync=y,resyncfile=" & f, Nothing, Nothing, "", Nothing))
                Assert.EndsWith(vbLf & "alter table " & s & "b.t add amt numeric(9,2)", IO.File.ReadAllText(f).TrimEnd())
            Next
            ' The Compare window, all tables in schema (the second schema as its select button sets
            ' it): the Column detail lists the three columns.
            Dim w As New admcompare, pass(8) As String, fl = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            adm_set_passparms(pass, s & "a", "t", s & "a.t")
            Assert.True(w.setvars(db, db.db_group.actions.admactions.Cast(Of admactionobj).First(Function(a) a.title = "Compare Table").actionno, pass, "t", False))
            w.Show()
            w._optcomp_1.Checked = True : w.cmbdbs.Text = db.Name : w.optresync1.Checked = True
            w._txtschema_1.Text = s & "b"
            CType(GetType(admcompare).GetField("creator", fl).GetValue(w), String())(1) = s & "b"
            w.comcomp.PerformClick()
            Dim xg = Function(n As String) CType(GetType(admcompare).GetField(n, fl).GetValue(w), Xceed.Grid.GridControl)
            xg("_xgresults").CurrentCell = CType(xg("_xgresults").DataRows(0), Xceed.Grid.CellRow).Cells(3)
            Assert.Equal({"id", "name", "amt"}, xg("_xgsub").DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(x) CStr(x.Cells(0).Value)))
            w.Close()
        Finally
            SQLExecD(db, "drop schema " & s & "a cascade", False, "")
            SQLExecD(db, "drop schema " & s & "b cascade", False, "")
            IO.File.Delete(f) : IO.File.Delete(r)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' A script's --aqt genddl line with a user adm file: a sub-object whose query is split two
    ' columns a row over three columns gives the last row its one value, and the DDL keeps every row.
    <Fact>
    Public Sub Genddl_splits_an_odd_column_count_into_rows()
        Dim sch = "", db = OpenAdmin("AQT_TEST_PG", sch)
        Dim t = "s" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim f = IO.Path.Combine(IO.Path.GetTempPath(), t & ".sql")
        LoadUserAdm(db, "query;91;select 'a', 'b', 'c'" & vbLf & "action;obj;Split Test;sing;;;;" & vbLf & vbTab & "objname=Split Test" & vbLf & vbTab & "listq=1" & vbLf &
            vbTab & "(n=Schema,id=schema,stype=s,s=<$1>,def=<$1>)" & vbLf & vbTab & "(n=Table,id=name,stype=n,s=<$2>,def=<$2>)" & vbLf &
            vbTab & "subobj=(parts,(<schema>,<name>),,,y)" & vbLf & vbTab & "sql=parts {parts}" & vbLf &
            "action;obj;parts;sing;;;;" & vbLf & vbTab & "Q1=91() flag(split2)" & vbLf & vbTab & "(n=A,id=x,s=<Q1.1>)" & vbLf & vbTab & "(n=B,id=y,s=<Q1.2>)" & vbLf & vbTab & "sql=<x>-<y>" & vbLf)
        Exec(db, "create table " & t & " (id int)")
        Try
            Assert.Equal("", interpret_aqtcomm_ddlgen("--aqt genddl,db=" & db.Name & ",schema=" & sch & ",objname=Split Test,filter=" & t & ",output=file,fname=" & f, Nothing, Nothing, "", Nothing))
            Assert.Contains("parts a-b, c-;", IO.File.ReadAllText(f))
        Finally
            SQLExecD(db, "drop table " & t, False, "")
            IO.File.Delete(f)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' A user adm file's show-if: every condition must hold, so an action whose second
    ' condition fails is not offered for a table.
    <Fact>
    Public Sub Admin_actions_show_only_when_every_condition_holds()
        Dim sch = "", db = OpenAdmin("AQT_TEST_PG", sch)
        LoadUserAdm(db, "action;T;Shown;sing;action;v:ge:0,v:lt:10000;;" & vbLf & "action;T;Hidden;sing;action;v:ge:0,v:lt:0;;" & vbLf)
        Try
            Dim acts As New Collection
            get_actions_for_obj(db, "T", acts)
            Dim titles = acts.Cast(Of admactionobj).Select(Function(a) a.title).ToList()
            Assert.Contains("Shown", titles)
            Assert.DoesNotContain("Hidden", titles)
        Finally
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' An adm file's value formats: between takes the text between two keywords of any length, and
    ' sqlmxuser writes a number as its whole quotient and remainder by 256.
    <Fact>
    Public Sub Admin_value_formats_between_and_sqlmxuser()
        ProgramDb.StartProgram()
        Assert.Equal("abc", adm_format_value_obj(Nothing, "x begin abc end y", "between(begin,end)"))
        Assert.Equal("[1,128]", adm_format_value_obj(Nothing, "384", "sqlmxuser"))
    End Sub

    ' A Compare window's saved spec read back: after the object's title, the second line is
    ' handed back to the caller as the option line.
    <Fact>
    Public Sub Compare_spec_hands_back_its_option_line()
        ProgramDb.StartProgram()
        Dim adm As New admobj With {.title = "Table"}, opts = ""
        Assert.Equal("", adm_load_compoptions("Table" & vbCrLf & "y;n;y;", adm, New Collection, vbCrLf, ";", True, opts))
        Assert.Equal("y;n;y;", opts)
    End Sub

    ' A user adm file's action whose related-object line follows a parameter with an empty value
    ' list: the related object keeps its name.
    <Fact>
    Public Sub Admin_action_related_object_after_an_empty_value_list_keeps_its_name()
        Dim sch = "", db = OpenAdmin("AQT_TEST_PG", sch)
        LoadUserAdm(db, "action;obj;Rel Test;sing;;;;" & vbLf & vbTab & "objname=Rel Test" & vbLf & vbTab & "(n=Kind,id=kind,v=())" & vbLf &
            vbTab & "relobj=(part,0,(Name))" & vbLf & "action;obj;part;sing;;;;" & vbLf & vbTab & "(n=Name,id=name,s=<$1>)" & vbLf & vbTab & "sql=<name>" & vbLf)
        Try
            Dim adm As New admobj
            Assert.True(adm.get_parms(db.db_group, db, db.db_group.actions.admactions.Cast(Of admactionobj).First(Function(a) a.title = "Rel Test").actionno))
            Assert.Equal("part", CType(adm.RelObjects(1), admrelobj).obj_name)
        Finally
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' The Administration Configuration window saves every section row, a main/simple one and
    ' those after it too.
    <Fact>
    Public Sub Admin_config_saves_every_section_row()
        ProgramDb.StartProgram()
        Dim w As New admconfig, fl = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(admconfig).GetMethod("init_grids", fl).Invoke(w, Nothing)
        Dim xg = CType(GetType(admconfig).GetProperty("xgsect", fl).GetValue(w), Xceed.Grid.GridControl)
        For Each s In {"main,simple", "other,grid"}
            Dim r = xg.DataRows.AddNew()
            r.Cells(0).Value = s.Split(","c)(0) : r.Cells(1).Value = s.Split(","c)(1) : r.Cells(2).Value = "yyyy"
            r.EndEdit()
        Next
        Dim act As New admactionobj
        GetType(admconfig).GetMethod("save_changes_parms", fl).Invoke(w, {act})
        Assert.Equal({"section=(main,simple)", "section=(other,grid)"}, act.ActionParms.Cast(Of String).Where(Function(p) p.StartsWith("section")))
        w.Dispose()
    End Sub

End Class
