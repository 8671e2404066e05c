' Loads the rows of an open query into an Xceed grid, one FetchOne call at a time, and returns a
' status message for the caller to show. get_data_xg first prepares the grid's columns, either
' fresh or appended to existing rows. It then loops over the fetched rows: it fills the cells,
' optionally filters or audits each row, reports progress and checks a shared abort flag. Every
' exit path, whether a normal end, an error, an abort or an empty column set, passes through the
' WrapUp label. WrapUp restores the buttons and the form state, sizes and styles the grid, and
' stores the query details in the grid's Tag through save_grid_info.
Option Strict Off
Option Explicit On
Partial Module Module1
    ''' <summary>
    ''' The function is the header's "return value" and starts as an empty string, so an early jump
    ''' to WrapUp yields an empty message. procok is set to True only after the fetch loop ends with
    ''' a code it accepts.
    ''' </summary>
    Public Function get_data_xg(ByRef db As AQTDatabase, ByVal q As aqtdbinterface.aqtquery, ByRef xg As Xceed.Grid.GridControl, ByRef numrows As Integer, ByRef numcols As Short, ByRef sb As ToolStripStatusLabel, ByRef ca As Button, ByRef storedproc As Boolean, ByRef procok As Boolean, ByRef more_rows As Boolean, ByRef startrow As Integer, ByRef append_mode As Boolean, ByRef f As dbadata, ByRef abort_button As ToolStripButton, ByRef pause_button As ToolStripButton, ByVal qr As AQTQueryReq, ByVal queryinfo As query_info) As String
        '-----------------------------------------------------------------------------
        ' PURPOSE: This function sets the return values passed in and loads the
        '          rows fetched by the query object that is passed in into the grid.
        '
        ' INPUTS:  db - Database object
        '          q-  query object for query
        '          xg - xcedegrid
        '          numrows-Max number of rows to display per page
        '          startrow- number of rows already fetched before this call
        '          append_mode
        '          f - form that called us, if any
        '          ca
        '          storedproc
        '
        ' RETURNS: procok- indicates that the rows were fetched successfully
        '          numcols- the number of columns returned
        '          more_rows- indicates that there are more rows to fetch
        '          return value - message to display to the user upon completion
        '-----------------------------------------------------------------------------
        On Error GoTo L2
        Dim proc_name As String
        Dim null_text As String
        Dim secondary As Boolean
        Dim pause_enabled, chg_pause_button, b2, doevents_enabled As Boolean
        Dim trim_char, replace_chars, show_len, reload_details As Boolean
        Dim b(,) As String
        Dim val, e, audit_info, err_str As String
        Dim fetch_time, add_rows_time, do_event_time, filter_time As Single
        Dim misc_process_time, total_display_time, grid_process_time, total_secs As Single
        Dim query_start, col_width As Single
        Dim numfetch, ncolumns, hidden_rows, l_minheight As Integer
        Dim start_num, num_xfered, numrows_prev, colnum As Integer
        Dim i, i1 As Short
        Dim ret As Short
        Dim label2 As System.Windows.Forms.Label
        Dim colinfo As aqtdbinterface.aqtcolinfo
        Dim sb2, msg_label As ToolStripStatusLabel
        Dim rrest() As String = New String(1) {}
        Dim prow As Xceed.Grid.DataRow
        Dim pcell As Xceed.Grid.Cell
        Dim t1, currtime, time_yet_to_elapse, rowheight_start As TimeSpan

        null_text = opt.null_display(db)
        label2 = New System.Windows.Forms.Label()
        err_str = ""
        sb2 = Nothing

        proc_name = "get_data_xg"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' a valid xg is required
        get_data_xg = ""
        If xg Is Nothing Then Exit Function
        If dbug Then
            t1 = Now.TimeOfDay
        End If
        ' are we being called from a form, we will pass more data back if necessary
        secondary = Not f Is Nothing
        If dbug Then
            mod_trace(proc_name & "Start", "", "", "", "", "", "", "", "")
        End If
        procok = False
        more_rows = False
        trim_char = opt.right_trim(db)
        numfetch = q.GetNumFetches ' how many records have we already read
        audit_info = "" : total_secs = 0 : misc_process_time = 0
        fetch_time = 0 : add_rows_time = 0 : do_event_time = 0
        total_display_time = 0 : grid_process_time = 0 : filter_time = 0
        hidden_rows = 0 : b2 = False
        xg.Visible = False
        l_minheight = opt.minheight(db)
        xg.DataRowTemplate.MinHeight = l_minheight
        xg.DataRowTemplate.MaxHeight = l_minheight
        replace_chars = opt.replace_hex00(db) Or opt.replace_nonprintable.value
        ' xgRelLoading is a module flag that stays True only while the grid named "XgRel" is
        ' loading; WrapUp clears it for every grid.
        If xg.Name = "XgRel" Then
            xgRelLoading = True
        End If
        ' When a form is passed, the main status text is copied to that form's labels and
        ' fetching_data is raised until WrapUp. In non-append mode the grid's existing rows are
        ' cleared first.
        If secondary Then
            On Error GoTo L2
            label2 = f.lblmsg

            label2.Text = sb.Text
            msg_label = f.ToolStripStatusLabel1
            msg_label.Text = label2.Text

            f.fetching_data = True
            If append_mode Then
                start_num = 0
            Else
                start_num = f.rows_read
                xg.DataRows.Clear()
            End If
            sb2 = f.ToolStripStatusLabel1
            Application.DoEvents()
        Else
            msg_label = sb
        End If
        abort = False
        ' are we displaying as we are fetching
        pause_enabled = opt.allow_more_rows(db)
        If pause_enabled And Not pause_button Is Nothing Then
            pause_button.Enabled = True
            chg_pause_button = True
            pause_button.Tag = q.GetKey
        Else
            chg_pause_button = False
        End If
        If Not ca Is Nothing Then ca.Enabled = True
        If Not abort_button Is Nothing Then
            abort_button.Enabled = True
        End If
        numcols = q.Columns.Count
        ncolumns = numcols
        ' A column count of -1 or 0 skips the fetch loop entirely and goes straight to cleanup
        ' with an empty message.
        If ncolumns = -1 Then GoTo WrapUp
        num_xfered = 0
        If numcols = 0 Then
            GoTo WrapUp
        End If
        ' rrest and b are indexed from 1 to numcols, so slot 0 is never filled by the column loop.
        ' b holds the name, the type code and an empty third field for each column.
        ReDim rrest(numcols)
        startrow = q.GetNumFetches

        If startrow > 0 Then query_start = q.GetQueryTime
        ReDim b(numcols, 3)

        ' setup coltype array for the numcols to be returned
        For i1 = 1 To numcols
            colinfo = q.Columns.Item(i1)
            b(i1, 1) = colinfo.colname
            b(i1, 2) = CStr(colinfo.coltype)
            b(i1, 3) = "" ' no lob columns yet
        Next i1

        ' In append mode num_xfered starts at the grid's current row count, so the progress counts
        ' continue from earlier batches. Column types are set again only when this query returns
        ' more columns than the grid already has.
        If append_mode Then
            num_xfered = xg.DataRows.Count
            If numcols > xg.Columns.Count Then
                grid_set_coltype_all_xg(db, xg, q.Columns, True, numcols, b, True)
            End If
            ' Multiple blank is selected, add a blank row
            If opt.mult_blank(db) Then
                ' mult_blank row
                If xg.DataRows.Count > 0 Then
                    prow = xg.DataRows.AddNew()
                    prow.EndEdit()
                    For Each pcell In prow.Cells
                        pcell.NullText = ""
                    Next pcell
                End If
                num_xfered = num_xfered + 1
            End If
        Else
            If startrow > 1 And append_mode Then
                numcols = xg.Columns.Count
            Else
                grid_set_options_xg(db, xg, secondary)
                grid_set_coltype_all_xg(db, xg, q.Columns, True, numcols, b, False)
            End If
        End If
        ' z_coltype receives a type code per column from grid_coltype_info. Code "s" cells are
        ' assigned directly; all other codes go through grid_set_cell_value.
        Dim z_coltype(numcols) As String
        ' check for image and blob cols
        Call grid_coltype_info(xg, z_coltype)

        ' When auditing is on, the comma-joined column names are recorded once before any rows.
        If opt.audit_results(db) Then
            For i = 1 To numcols
                colinfo = q.Columns.Item(i)
                If i = 1 Then
                    audit_info = colinfo.colname
                Else
                    audit_info = audit_info & "," & colinfo.colname
                End If
            Next i
            Call do_audit_results(db, audit_info)
        End If
        ' numrows_prev is the baseline for counting rows added by this call. For example, 300
        ' existing rows plus a blank separator gives 301, and 50 new rows then report as 50.
        numrows_prev = num_xfered
        colnum = 0
        If dbug Then
            currtime = Now.TimeOfDay
        End If
        show_len = opt.showlen(db)
        ' The first row is fetched before the loop and the next one at the loop's bottom, so a
        ' return code of 0 means rrest holds a row to display.
        ret = q.FetchOne(rrest, opt.maxcol(db), Nothing, False, show_len, True, False, False, trim_char, "", "", "", opt.ebcdic.value, False)

        While ret = 0
            If dbug Then
                fetch_time = fetch_time + Now.TimeOfDay.Subtract(currtime).TotalSeconds
                currtime = Now.TimeOfDay
                time_yet_to_elapse = currtime
            End If
            num_xfered = num_xfered + 1
            ' colnum counts only the rows fetched during this call and is used for the page limit,
            ' the messages and rows_read.
            colnum = colnum + 1
            If opt.audit_results(db) Then audit_info = ""
            prow = xg.DataRows.AddNew
            prow.EndEdit()
            If dbug Then
                grid_process_time = grid_process_time + Now.TimeOfDay.Subtract(currtime).TotalSeconds
                currtime = Now.TimeOfDay
            End If

            With prow
                For i1 = 1 To numcols
                    ' If the fetch supplies more values than the row has cells, the extra values
                    ' are dropped instead of indexing past the cell collection. Grid cells are
                    ' zero-based, so value i1 goes to cell i1-1.
                    If i1 > prow.Cells.Count Then
                        ' This occurred in QW (investigate further -- likely an ODBC bug)
                        ' will cause a crash at this point, instead we display that something is retrieved
                        Exit For
                    End If
                    val = rrest(i1)
                    ' A value of Nothing leaves the cell unassigned.
                    If Not val Is Nothing Then
                        If replace_chars Then val = replace_hex00(val)
                        If trim_char Then val = RTrim(val)
                        If z_coltype(i1) = "s" Then
                            .Cells(i1 - 1).Value = val
                        Else
                            grid_set_cell_value(.Cells(i1 - 1), val, z_coltype(i1))
                        End If
                    End If
                    ' Only rows with num_xfered below audit_rows are audited. With audit_rows =
                    ' 10, rows 1 to 9 are written.
                    If opt.audit_results(db) And num_xfered < opt.audit_rows(db) Then
                        audit_info = audit_info & val & IIf(i1 < numcols, ",", "")
                    End If
                Next i1
            End With
            If dbug Then
                misc_process_time = misc_process_time + Now.TimeOfDay.Subtract(currtime).TotalSeconds
            End If

            ' Rows that fail the search are still added to the grid but made invisible, and
            ' hidden_rows counts them for the final message.
            If Not qr Is Nothing Then
                If dbug Then
                    currtime = Now.TimeOfDay
                End If
                If qr.DoRowFilter Then
                    If Not do_row_search(prow, qr.datasearch_style, qr.datasearch_string, qr.datasearch2_string) Then
                        prow.Visible = False
                        hidden_rows = hidden_rows + 1
                    End If
                End If
                If dbug Then
                    filter_time = filter_time + Now.TimeOfDay.Subtract(currtime).TotalSeconds
                End If
            End If
            ' Progress is reported every 100 rows up to 900, then every 1000 rows. For example,
            ' rows 100, 200, ... 900, 1000, 2000 trigger it, but 1500 does not. DoEvents lets the
            ' UI respond, including setting abort.
            If (num_xfered < 1000 And num_xfered Mod 100 = 0) Or num_xfered Mod 1000 = 0 Then
                If dbug Then
                    currtime = Now.TimeOfDay
                End If
                fetch_message(sb, q.GetNumFetches, False)
                If Not (sb2 Is Nothing) Then fetch_message(sb2, num_xfered, chg_pause_button)
                Application.DoEvents()
                If dbug Then
                    do_event_time = do_event_time + Now.TimeOfDay.Subtract(currtime).TotalSeconds
                End If
            End If
            ' abort is checked right after DoEvents and again before the next fetch, so a request
            ' is honoured within one row.
            If abort Then
                GoTo abort
            End If
            ' This runs only once, when the 100th row of this call arrives. Widths are refitted if
            ' the grid has fewer than 200 rows, and b2 makes WrapUp use GridSetColWidthH instead.
            If colnum = 100 Then
                ' widths could be set to something bigger now that we have retrieved some, set the flag so we will reset the widths at end.
                b2 = True
                If xg.DataRows.Count < 200 Then
                    GridSetColWidth(xg, opt.maxwidth(db), True, -1)
                End If
            End If
            If secondary Then
                'do the update to the global status bar
                If Now.TimeOfDay.Subtract(t1).TotalSeconds > 1 Then
                    label2.Text = msg_label.Text
                End If
                If Not doevents_enabled Then
                    If Now.TimeOfDay.Subtract(t1).TotalSeconds > 5 Then
                        doevents_enabled = True
                    End If
                End If

            End If
            If opt.audit_results(db) And num_xfered < opt.audit_rows(db) Then
                do_audit_results(db, audit_info)
            End If
            ' numrows is the page size, and 0 means no limit. With numrows = 500, the loop stops
            ' after the 500th row of this call with more_rows = True, without fetching again.
            If colnum >= numrows And numrows <> 0 Then
                more_rows = True
                Exit While
            End If
            If abort Then
                GoTo abort
            End If
            If dbug Then
                add_rows_time = add_rows_time + Now.TimeOfDay.Subtract(time_yet_to_elapse).TotalSeconds
                currtime = Now.TimeOfDay
            End If
            ret = q.FetchOne(rrest, opt.maxcol(db), Nothing, False, show_len, True, False, False, trim_char, "", "", "", opt.ebcdic.value, False)
        End While

        If dbug Then
            mod_trace(proc_name & " end fetch ret=" & ret.ToString & " " & err_str, "", "", "", "", "", "", "", "")
        End If
        ' Return codes 0, 1, 100 and 123 are treated as a normal end; any other code takes the
        ' query's error text to FetchError.
        If ret <> 0 And ret <> 1 And ret <> 100 And ret <> 123 Then
            err_str = q.GetError
            GoTo FetchError
        End If
        procok = True

        ' numfetch is the query's fetch count from before this call, so 0 means this is the first
        ' batch. With hidden rows, 250 fetched and 40 hidden gives "210 of 250 rows displayed".
        If numfetch = 0 Then
            get_data_xg = format_word("row", num_xfered - numrows_prev, False) & " displayed"
            If more_rows And num_xfered <> numrows_prev Then
                get_data_xg = "First " & get_data_xg
            End If
            If hidden_rows > 0 Then
                get_data_xg = (colnum - hidden_rows) & " of " & colnum & " rows displayed"
            End If
        Else
            If colnum = 0 Then
                get_data_xg = "No more rows retrieved"
            Else
                ' For a later batch, for example numfetch = 500 and a fetch count of 800 now, the
                ' message reads "Rows 501 to 800 retrieved".
                get_data_xg = "Rows " & (numfetch + 1) & " to " & q.GetNumFetches & " retrieved"
            End If
        End If
        If ret = 123 Then ' more rows to fetch was last return
            more_rows = True
        End If

' Every exit path (normal, empty columns, fetch error, runtime error or abort) joins here to
' release the form, disable the control buttons and finish the grid.
WrapUp:
        If Not sb2 Is Nothing Then sb2.Text = get_data_xg
        If dbug Then
            currtime = Now.TimeOfDay
        End If
        If Not f Is Nothing Then
            f.fetching_data = False
            ' rows_read becomes the starting value chosen earlier plus the rows fetched in this
            ' call.
            f.rows_read = start_num + colnum
        End If
        If Not ca Is Nothing Then ca.Enabled = False
        If Not pause_button Is Nothing Then pause_button.Enabled = False
        If Not abort_button Is Nothing Then abort_button.Enabled = False

        ' Full width fitting runs only for grids under 200 rows whose widths were not already
        ' refitted at row 100; otherwise GridSetColWidthH is used.
        If Not b2 And xg.DataRows.Count < 200 Then
            GridSetColWidth(xg, opt.maxwidth(db), True, -1)
        Else
            GridSetColWidthH(xg, opt.maxwidth(db))
        End If

        If opt.showrowvar(db) Then
            rowheight_start = Now.TimeOfDay
            grid_set_rowheights_xg(xg, opt.showrowvar(db), opt.minheight(db), opt.maxheight(db))
            If dbug Then
                mod_trace("RowHeight elapsed=" & Now.TimeOfDay.Subtract(rowheight_start).TotalSeconds.ToString("F2"), "", "", "", "", "", "", "", "")
            End If
        End If
        SetRowSelectorWidth(xg)
        GridApplyStyle(xg, "", "AQT1")
        reload_details = True
        If Not qr Is Nothing Then
            reload_details = Not qr.KeepInvisible
        End If

        ' The grid is shown again unless the request asks to keep it hidden. AfterLoad runs only
        ' after this.
        xg.Visible = reload_details
        xgRelLoading = False
        ' record the last bunch of returned data that will be displayed on the grid.
        ' This will be used to display rowdetail data
        If rrest.Length > 0 Then
            ReDim last_query_results(rrest.Length - 1)
            Array.Copy(rrest, last_query_results, rrest.Length)
        End If
        If dbug Then
            total_display_time = Now.TimeOfDay.Subtract(currtime).TotalSeconds
            total_secs = Now.TimeOfDay.Subtract(t1).TotalSeconds
            mod_trace(proc_name, "Rows=" & colnum.ToString & " Hidden=" & hidden_rows.ToString & " Elapsed=" & total_secs.ToString("F2") & " Fetch=" & fetch_time.ToString("F2") & " Total Display=" & add_rows_time.ToString("F2") & " Grid Add Rows=" & grid_process_time.ToString("F2") & " Grid Set Data=" & misc_process_time.ToString("F2") & " DoEvents=" & do_event_time.ToString("F2") & " Filter Rows=" & filter_time.ToString("F2") & " Grid Resize=" & total_display_time, "", "", "", "", "", "", "")
        End If
        If Not f Is Nothing Then
            f.AfterLoad()
        End If
        ' When earlier fetches existed, query_start was captured before this batch. The elapsed
        ' time shown is then the difference, so a query time of 12.5 with a start of 10.0 gives
        ' "2.50".
        If startrow > 0 Then
            col_width = q.GetQueryTime - query_start
            e = col_width.ToString("F2")
        Else
            col_width = q.GetQueryTime
            e = col_width.ToString("F2")
        End If
        ' Grid info is saved only when both a request and a query exist; the elapsed string also
        ' goes to qr.elap.
        If Not qr Is Nothing And Not q Is Nothing Then
            qr.elap = e
            save_grid_info(xg, queryinfo, db, q, qr, e)
        End If
        If Not sb2 Is Nothing Then sb2.Text = get_data_xg & " (" & e & " secs)"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Function

' q.GetError is preferred; Err.Description is used only when the query gave no error text.
FetchError:
        If Len(err_str) = 0 Then err_str = Err.Description
        get_data_xg = err_str
        GoTo WrapUp
' The On Error handler reports the runtime error, then still runs WrapUp so the buttons and the
' grid are restored.
L2:
        err_str = Err.Description
        err_msg_simple(proc_name, Err.Description, "")
        get_data_xg = "Error displaying data: " & err_str
        GoTo WrapUp

' The global abort flag is cleared here so that the next fetch does not stop at once.
abort:
        abort = False ' we are handling this one, reset the flag
        get_data_xg = "Query aborted after " & num_xfered & " rows"
        GoTo WrapUp
    End Function
    ''' <summary>
    ''' Creates a new aqtsqlgridinfo and attaches it to the grid's Tag. It fills the object with the
    ''' query object, its SQL and parameters, the request's name, time and LOB details, the history
    ''' key, the database name and the elapsed string. It also attaches a GridSelection that is
    ''' bound to the grid. Any earlier Tag on the grid is replaced.
    ''' </summary>
    Private Sub save_grid_info(ByVal xg As Xceed.Grid.GridControl, queryinfo As query_info, db As AQTDatabase, q As aqtdbinterface.aqtquery, ByVal qr As AQTQueryReq, elap As String)

        Dim sqlinfo As New aqtsqlgridinfo
        Dim save_grdsel As New GridSelection(False)
        xg.Tag = sqlinfo
        sqlinfo.q = q
        sqlinfo.grid_sql = q.sql
        sqlinfo.grid_numparms = q.Parms.Count
        sqlinfo.grid_procparms = q.Parms
        sqlinfo.grid_queryinfo = queryinfo
        sqlinfo.grid_diagrec = diagrec
        sqlinfo.grid_queryname = qr.queryname
        sqlinfo.grid_querytime = qr.querytime
        sqlinfo.grid_lobfileseq = qr.lobfileseq
        sqlinfo.grid_haslobfiles = qr.haslobfiles
        sqlinfo.grid_history_key = SQLHistory.key
        sqlinfo.grid_elap = elap
        sqlinfo.grdsel = save_grdsel
        save_grdsel.SetGrid(xg)
        sqlinfo.grid_dbname = db.Name
        sqlinfo.FullSQL = qr.FullSQL
    End Sub

End Module
