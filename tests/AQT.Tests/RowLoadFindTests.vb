' The row window of a result grid, the Data Loader's preview from a query, Find Text
' in Table, printing a grid, an XML export's DTD and Generate Text over the
' object list, through the program's own windows and routines, behind the library's
' licence check.
Imports System.IO
Imports AQT

Public Class RowLoadFindTests

    Private Shared Sub Exec(db As AQTDatabase, sql As String)
        Assert.Equal("", SQLExecD(db, sql, False, "", True, False))
    End Sub

    Private Shared Function Values(xg As Xceed.Grid.GridControl, Optional col As Integer = -1) As String
        Return String.Join("|", xg.DataRows.Cast(Of Xceed.Grid.DataRow).Select(
            Function(r) If(col < 0, String.Join(",", r.Cells.Cast(Of Xceed.Grid.Cell).Select(Function(c) CStr(c.Value))), CStr(r.Cells(col).Value))))
    End Function

    ' A DB Explorer whose object list holds these names, each row tagged with its object type.
    Private Shared Function ObjectList(tag As String, ParamArray names() As String) As dbatab
        Dim tab As New dbatab
        grid_setcols_xg(tab.getxgtab, "Name", "", False, "s")
        For Each v In names
            Dim r = tab.getxgtab.DataRows.AddNew()
            r.Cells(0).Value = v
            r.Tag = tag
            r.EndEdit()
        Next
        Return tab
    End Function

    ' Row > Show Row Detail on a data window's grid (open_dbarow), then the row window's Next.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub The_row_window_shows_a_grid_row_and_moves_to_the_next(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim xg As New Xceed.Grid.GridControl
        Dim ok As Boolean, result As String = "", numcols As Integer
        do_sql_new(db, "select 1 as id, 'a' as txt union all select 2, 'b'", 100, 1000, xg, "Y", ok, result, numcols, s:=New ToolStripStatusLabel)
        Assert.True(ok, result)
        Assert.Equal(2, xg.DataRows.Count)
        xg.CurrentRow = xg.DataRows(0)
        Dim w As dbarownew = Nothing
        OpenDbarowWindow(0, db, xg, w, Nothing, "")
        Assert.Equal("id|txt", Values(w.xg, 0))
        Assert.Equal("1|a", Values(w.xg, 4))
        w.comnext.PerformClick()
        Assert.Equal("2|b", Values(w.xg, 4))
        w.Close()
        db.dbobj.Disconnect()
    End Sub

    ' Row > Quote Strings on and off again in the row window: a char column's value is quoted
    ' and then given back as it was.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Quote_strings_off_again_gives_back_a_char_value(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim t = "jrq_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec(db, "create table " & t & " (id integer, code char(3))")
        Try
            Exec(db, "insert into " & t & " values (1, 'abc')")
            Dim xg As New Xceed.Grid.GridControl
            Dim ok As Boolean, result As String = "", numcols As Integer
            do_sql_new(db, "select id, code from " & t, 100, 1000, xg, "Y", ok, result, numcols, s:=New ToolStripStatusLabel)
            Assert.True(ok, result)
            xg.CurrentRow = xg.DataRows(0)
            Dim w As dbarownew = Nothing
            OpenDbarowWindow(1, db, xg, w, Nothing, "")
            w.menquotes.PerformClick()
            Assert.Equal("1|'abc'", Values(w.xg, 4))
            w.menquotes.PerformClick()
            Assert.Equal("1|abc", Values(w.xg, 4))
            w.Close()
        Finally
            Exec(db, "drop table " & t)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' Tools > Data Loader, mode load, source Query, Preview: the rows the query gives, with no
    ' error shown on the way (the source's columns are read first).
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub The_loader_previews_the_rows_of_a_source_query(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim t = "jrl_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec(db, "create table " & t & " (id integer, name varchar(20))")
        Try
            Dim shown = "", errs = global_errors
            ProgramDb.WithModals(Sub()
                           Dim w As New dbaload
                           w.setvars(db, "", t)
                           w.Show()
                           w.cmbmode.SelectedIndex = 0
                           w.tvsource.SelectedNode = w.tvsource.Nodes(0).Nodes(3)
                           w.txtquery.Text = "select 7 as id, 'x' as name union all select 8, 'y'"
                           w._comload_1.PerformClick()
                           w.Close()
                       End Sub, Sub(f) If TypeOf f Is dbadetail Then shown = Values(CType(f, dbadetail).xgDetail))
            Assert.Equal("7,x|8,y", shown)
            Assert.Equal(errs, global_errors)
        Finally
            Exec(db, "drop table " & t)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' Find Text in Table searches the rows ticked in its list (a grid with a Select column, as
    ' dbafind sets it up), the visible ones; a resumed search leaves out those done. The find
    ' window itself needs a DB Explorer, which opens the main window.
    <Fact>
    Public Sub The_selected_rows_are_the_ticked_ones_and_a_resume_skips_those_done()
        ProgramDb.StartProgram()
        Dim xg As New Xceed.Grid.GridControl
        grid_setcols_xg(xg, "Select,Name", "", False, "b,s")
        For Each v In {"True,done", "True,todo", "False,no", "True,hidden"}
            Dim r = xg.DataRows.AddNew()
            r.Cells(0).Value = CBool(Split(v, ",")(0))
            r.Cells(1).Value = Split(v, ",")(1)
            r.Cells(1).Tag = (Split(v, ",")(1) = "done")
            r.Visible = Split(v, ",")(1) <> "hidden"
            r.EndEdit()
        Next
        Assert.Equal({"done", "todo"}, GridGetSelected(xg, False).Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        Assert.Equal({"todo"}, GridGetSelected(xg, True).Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
    End Sub

    ' Find Text in Table over a selected name with no table behind it, then a table holding the
    ' value: the first has no searchable columns and the search goes on to find the row in the second.
    <Fact>
    Public Sub Find_text_goes_on_past_a_table_that_does_not_exist()
        Dim db = ProgramDb.Open("AQT_TEST_PG", True)
        Dim t = "jrf_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec(db, "create table " & t & " (id integer, name varchar(20))")
        Try
            Exec(db, "insert into " & t & " values (1, 'Ada')")
            ProgramDb.DataWindow().Close()
            Dim tab = ObjectList("T", t & "_gone", t)
            Dim w As New dbafind
            w.setvars(tab, db, False, "public", "")
            w.Show()
            Dim fl = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim xg = CType(w.GetType().GetProperty("xgtables", fl).GetValue(w), Xceed.Grid.GridControl)
            For Each r As Xceed.Grid.DataRow In xg.DataRows
                r.Cells(0).Value = True
            Next
            w.txtsearch.Text = "Ada"
            w.GetType().GetMethod("SearchTables", fl).Invoke(w, {False})
            Assert.Equal("Table has no searchable columns|Search found 1 row", Values(xg, 5))
            w.Close()
            tab.Close()
        Finally
            Exec(db, "drop table " & t)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' Generate Text, Entire Text, with a template longer than twice the first buffer: each table
    ' of the object list gets the whole template.
    <Fact>
    Public Sub Generate_text_repeats_a_long_template_for_each_table()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        ProgramDb.DataWindow().Close()
        Dim tab = ObjectList(Nothing, "t1", "t2")
        Dim w As New dbasource With {.f = tab, .db = db}
        w.Show()
        w.optrepeat(1).Checked = True
        w.txtsource.Text = "$2" & New String("x"c, 2500)
        Dim fname = Path.GetTempFileName()
        Try
            ProgramDb.WithModals(Sub() w.generate(fname), Sub(f)
                                                 End Sub)
            Dim text = File.ReadAllText(fname)
            Assert.StartsWith("t1" & New String("x"c, 2500), text)
            Assert.EndsWith("t2" & New String("x"c, 2500), text.TrimEnd())
        Finally
            w.Close()
            tab.Close()
            File.Delete(fname)
            db.dbobj.Disconnect()
        End Try
    End Sub

    ' File > Print Data: the Print Settings window, for the grid printed.
    <Fact>
    Public Sub Print_opens_the_print_settings_window_for_the_grid()
        ProgramDb.StartProgram()
        Dim xg As New Xceed.Grid.GridControl
        Dim seen As dbaxgprint = Nothing
        ProgramDb.WithModals(Sub() Grid_Print(xg), Sub(f) If TypeOf f Is dbaxgprint Then seen = CType(f, dbaxgprint))
        Assert.NotNull(seen)
        Assert.Same(xg, seen.xg)
    End Sub

    ' The Export Options window names the DTD after the file typed in; an XML export with that DTD
    ' name (as the window's script line gives it) writes the DTD beside the XML file.
    <Fact>
    Public Sub An_xml_export_writes_its_dtd_beside_the_file()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim olddir = Directory.GetCurrentDirectory()
        Dim dir = Path.Combine(Path.GetTempPath(), "jrx_" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(dir)
        Directory.SetCurrentDirectory(dir)
        Try
            get_options_export()
            Dim w As New dbaoutput
            w.cmbfile.Text = Path.Combine(dir, "cust.xml")
            Assert.Equal("cust.dtd", w.txtxdtd.Text)
            Dim ok As Boolean, result As String = "", numcols As Integer
            do_sql_new(db, "--aqt export,file=cust.xml,type=xml,dtdname=" & w.txtxdtd.Text, 100, 1000, Nothing, "S", ok, result, numcols)
            do_sql_new(db, "select 1 as id", 100, 1000, Nothing, "S", ok, result, numcols)
            Assert.Contains("<!DOCTYPE dataset SYSTEM ""cust.dtd"">", File.ReadAllText(Path.Combine(dir, "cust.xml")))
            Assert.Contains("id CDATA", File.ReadAllText(Path.Combine(dir, "cust.dtd")))
        Finally
            Directory.SetCurrentDirectory(olddir)
            Directory.Delete(dir, True)
            db.dbobj.Disconnect()
        End Try
    End Sub

End Class
