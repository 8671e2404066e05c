' A query's result in a result grid and query parameters filled in batch mode,
' through the program's own do_sql_new, get_data_xg and --aqt commands, behind the library's
' licence check.
Imports AQT

Public Class GridParmTests

    Private Shared Function Fetch(db As AQTDatabase, sql As String) As String
        Dim ok As Boolean, result As String = "", numcols As Integer, q As aqtdbinterface.aqtquery = Nothing
        do_sql_new(db, sql, 100, 1000, Nothing, "P", ok, result, numcols, q:=q)
        Assert.True(ok, result)
        Dim v(numcols) As String
        Assert.Equal(0, CInt(q.FetchOne(v, 1000, Nothing, False, False, True, False, False, True, "", "", "", False, False)))
        q.CloseQuery("test", True)
        Return v(1)
    End Function

    ' Mode Y fills a grid the caller holds, as the data window fills its related-rows grid.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub A_query_result_fills_the_grid(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim xg As New Xceed.Grid.GridControl
        Dim s As New ToolStripStatusLabel
        Dim ok As Boolean, result As String = "", numcols As Integer
        do_sql_new(db, "select 1 as id, 'abc' as txt union all select 2, null", 100, 1000, xg, "Y", ok, result, numcols, s:=s)
        Assert.True(ok, result)
        Assert.Equal(2, xg.Columns.Count)
        Assert.Equal(2, xg.DataRows.Count)
        Assert.Equal("abc", CStr(xg.DataRows(0).Cells(1).Value))
        Assert.Equal(2, CInt(xg.DataRows(1).Cells(0).Value))
        Assert.Null(xg.DataRows(1).Cells(1).Value)
        Assert.Contains("2 rows displayed", s.Text)
        db.dbobj.Disconnect()
    End Sub

    ' A script's SETPARM fills a user-defined parameter and PARMS the value of a ? marker, so the
    ' query runs with no parameter dialog.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Batch_parameters_fill_a_query_without_the_dialog(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Assert.Equal("", interpret_aqtcomm("--aqt setparm,parm=low,value=2", db, db))
        Assert.Equal("", interpret_aqtcomm("--aqt parms,parmno=1,value=c", db, db))
        Dim sql = parms_replace("select id from (select 1 as id, 'c' as txt union all select 2, 'b' union all select 3, 'c') t where id >= $low and txt = ?")
        Assert.Equal("3", Fetch(db, sql))
        db.dbobj.Disconnect()
    End Sub

    ' A page stops at maxrows and says more rows were there; the grid keeps only that page.
    <Fact>
    Public Sub A_grid_page_stops_at_maxrows()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim xg As New Xceed.Grid.GridControl
        Dim s As New ToolStripStatusLabel
        Dim ok As Boolean, result As String = "", numcols As Integer
        do_sql_new(db, "select 1 as a union all select 2 union all select 3", 2, 1000, xg, "Y", ok, result, numcols, s:=s)
        Assert.True(ok, result)
        Assert.Equal(2, xg.DataRows.Count)
        Assert.StartsWith("First 2 rows displayed", s.Text)
        db.dbobj.Disconnect()
    End Sub

    ' PARMS needs a VALUE for an in parameter and a known PTYPE; a SETPARM value may name
    ' another parameter, which parms_replace resolves.
    <Fact>
    Public Sub Batch_parameter_commands_check_their_values()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Assert.Contains("VALUE must be specified for parameter 2", interpret_aqtcomm("--aqt parms,parmno=2", db, db))
        Assert.Contains("PTYPE sideways is not valid", interpret_aqtcomm("--aqt parms,parmno=1,ptype=sideways,value=1", db, db))
        sql_gotsomeparms = False
        Assert.Equal("", interpret_aqtcomm("--aqt setparm,parm=outer,value=$inner", db, db) & interpret_aqtcomm("--aqt setparm,parm=inner,value=7", db, db))
        Assert.Equal("select 7", parms_replace("select $outer"))
        ' A name that begins another, longer name leaves the longer reference whole.
        Assert.Equal("", interpret_aqtcomm("--aqt setparm,parm=lim,value=1", db, db) & interpret_aqtcomm("--aqt setparm,parm=limit,value=9", db, db))
        Assert.Equal("select 9, 1", parms_replace("select $limit, $lim"))
        db.dbobj.Disconnect()
    End Sub

    ' A refresh that keeps the data window's filter hides the rows without the value.
    <Fact>
    Public Sub A_filtered_refresh_shows_only_the_matching_rows()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim xg As New Xceed.Grid.GridControl
        Dim s As New ToolStripStatusLabel
        Dim qr As New AQTQueryReq With {.DoRowFilter = True, .datasearch_style = 1, .datasearch_string = "b"}
        Dim ok As Boolean, result As String = "", numcols As Integer
        do_sql_new(db, "select 'a' as t union all select 'b' union all select 'c'", 100, 1000, xg, "Y", ok, result, numcols, s:=s, qr:=qr)
        Assert.True(ok, result)
        Assert.Equal({False, True, False}, xg.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) r.Visible).ToArray())
        Assert.StartsWith("1 of 3 rows displayed", s.Text)
        db.dbobj.Disconnect()
    End Sub

    ' User-defined parameters are kept in the parameters file; a hidden one is not written as
    ' plain text and reads back as it was.
    <Fact>
    Public Sub User_parameters_are_written_and_read_back()
        ProgramDb.StartProgram()
        Dim saved = batch_parms, savedfile = batch_parms_filename
        Try
            batch_parms_filename = IO.Path.Combine(IO.Path.GetTempPath(), "jte-parms-" & Guid.NewGuid().ToString("N") & ".txt")
            batch_parms = New Collection From {New aqt_batch_parms With {.Name = "region", .Value = "north"}, New aqt_batch_parms With {.Name = "secret", .Value = "s3cr3t", .pwd = True}}
            parms_write()
            Assert.DoesNotContain("s3cr3t", IO.File.ReadAllText(batch_parms_filename))
            batch_parms = New Collection
            parms_read()
            IO.File.Delete(batch_parms_filename)
            Assert.Equal({"region=north/False", "secret=s3cr3t/True"}, batch_parms.Cast(Of aqt_batch_parms).Select(Function(x) x.Name & "=" & x.Value & "/" & x.pwd).ToArray())
        Finally
            batch_parms = saved
            batch_parms_filename = savedfile
        End Try
    End Sub

    ' OK in the Parameters dialog writes the list back, and a hidden parameter stays hidden.
    <Fact>
    Public Sub The_parameters_dialog_keeps_a_hidden_parameter_hidden()
        ProgramDb.StartProgram()
        Dim saved = batch_parms, savedfile = batch_parms_filename
        Try
            batch_parms_filename = IO.Path.Combine(IO.Path.GetTempPath(), "jte-parms-" & Guid.NewGuid().ToString("N") & ".txt")
            batch_parms = New Collection From {New aqt_batch_parms With {.Name = "secret", .Value = "s3cr3t", .pwd = True}}
            Using w As New dbaparameters
                w.Show()
                w.comok.PerformClick()
            End Using
            Dim written = IO.File.ReadAllText(batch_parms_filename)
            IO.File.Delete(batch_parms_filename)
            Assert.StartsWith("secret;<aqtenc>", written)
        Finally
            batch_parms = saved
            batch_parms_filename = savedfile
        End Try
    End Sub

End Class
