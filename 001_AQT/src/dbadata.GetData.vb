' Loads query results into the form's main grid by fetching one row at a time from aqtq. It can
' either replace the grid's rows or append them, and it returns a status text that also goes to
' the status bars. get_data adds grid columns when the query has more columns than the grid,
' writes each cell according to the grid's column type codes and can record audit entries. Every
' 1000 rows it pumps messages, so an abort flag set from the UI can stop the loop. The normal end,
' the error handler, the fetch error and the abort path all finish in the cleanup block, which
' sizes columns, applies the grid style and calls grid_after_load. setup_grid_cols rebuilds the
' grid's column definitions from the query, and the remaining handlers drive the related-table
' controls.
Option Strict Off
Option Explicit On

Imports Xceed.Grid
Imports Xceed.Utils
Imports Syncfusion.Windows.Forms.Grid
Imports Xceed.Editors
Imports Xceed.Chart
Imports Xceed.Chart.Core
Imports System.Runtime.InteropServices
Imports Syncfusion.Windows.Forms.Grid.Grouping
Partial Friend Class dbadata
	Inherits System.Windows.Forms.Form

	'================================================================================
	' Form properties and methods
	'================================================================================

	'***************************************************************************************************
	'Get the data from the query
	'***************************************************************************************************
	Private Function get_data(ByVal append_mode As Boolean, ByVal maxrows As Integer, ByVal sb2 As ToolStripStatusLabel) As String
        Dim coldata As String
        Dim elap As String
        Dim start_time, laststart, last_time As TimeSpan
        Dim fetch_time, disp_time, grid_time, ev_time, gridresize_time, elapsed_time As Single
        Dim rowadjust As Boolean
        Dim trim_data As Boolean
        Dim show_len As Boolean
        Dim colvals() As String
        Dim status As Short
        Dim i, newcol As Short
        Dim numcols, col2 As Integer
        Dim row, firstrow, lastend, total_rows As Integer
        Dim numrows As Integer
        Dim coltypes() As String
        Dim audit_entry As String
        Dim coldefn As aqtdbinterface.aqtcolinfo
        On Error GoTo err_routine
        ' Text shown in any cell whose fetched value is Nothing; the cell's value itself is left
        ' as Nothing.
        Dim null_set_value As String = opt.null_display(db)
        Dim fetch_msg As String = ""
        Dim subname As String = "dbadata.get_data"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        get_data = ""
        If dbug Then
            start_time = Now.TimeOfDay
        End If
        If dbug Then
            mod_trace(subname & "Start", "", "", "", "", "", "", "", "")
        End If

        ' Cleared here and set again only when the loop stops because maxrows rows were read,
        ' which signals that more rows may remain.
        more_rows = False
        ' Fetch count before this call; zero selects the first-fetch wording of the result text.
        ' For example, if it is 500 and GetNumFetches reports 700 after the loop, the result is
        ' "Rows 501 to 700 retrieved".
        numrows = aqtq.GetNumFetches()
        audit_entry = ""
        elapsed_time = 0
        grid_time = 0
        fetch_time = 0
        disp_time = 0
        ev_time = 0
        gridresize_time = 0
        rowadjust = False
        ' Activation failures are ignored; the normal error handler is restored straight after.
        On Error Resume Next
        Activate()
        On Error GoTo err_routine
        doresize()
        If sb2 IsNot Nothing Then lblmsg.Text = sb2.Text
        ToolStripStatusLabel1.Text = lblmsg.Text
        ' The grid stays hidden while rows are added and is made visible again after the loop and
        ' in cleanup.
        xgData.Visible = False
        xgData.BorderStyle = System.Windows.Forms.BorderStyle.None
        fetching_data = True
        ' Replace mode empties the grid first; append mode keeps the existing rows and adds the
        ' new ones after them.
        If append_mode Then
            total_rows = 0
        Else
            xgData.DataRows.Clear()
        End If

        System.Windows.Forms.Application.DoEvents()
        ' Cleared after the DoEvents call so that only an abort raised during this fetch stops it.
        abort = False
        numcols = aqtq.Columns.Count
        col2 = numcols
        ' A column count of -1 or zero goes straight to cleanup, and an empty string is returned.
        If col2 = -1 Then
            GoTo cleanup
        End If
        row = 0
        If numcols = 0 Then
            GoTo cleanup
        End If
        ' Sized 0 to numcols; only indexes 1 to numcols are read below.
        ReDim colvals(numcols)
        'Add additional columns if necessary
        If numcols > xgData.Columns.Count Then
            ' The grid only grows here. If the grid has 3 columns and the query has 5, then
            ' Column4 and Column5 are added as string columns tagged 4 and 5.
            For newcol = xgData.Columns.Count + 1 To numcols
                Dim col As New Xceed.Grid.Column("Column" & CStr(newcol), GetType(String))
                Me.xgData.Columns.Add(col)
                With col
                    .Tag = newcol
                    .WordWrap = True
                End With
                ' grid_after_load later removes and re-adds these handlers on every column, so
                ' each column ends up with one subscription per event.
                AddHandler col.SortDirectionChanged, AddressOf ResetSelection
                AddHandler col.VisibleIndexChanged, AddressOf ColVisibleIndexChanged
            Next
        End If

        'Set up an empty row between the new/old data - if not ifirst fetch
        If append_mode Then
            ' The row counter continues from the kept rows. The blank separator row is counted
            ' before firstrow is taken, so the displayed-row count excludes it.
            row = xgData.DataRows.Count
            If opt.mult_blank.value Then
                If xgData.DataRows.Count > 0 Then
                    With xgData.DataRows.AddNew()
                        For i = 1 To numcols
                            .Cells(i - 1).Value = ""
                        Next
                        .EndEdit()
                    End With
                    row = row + 1
                End If
            End If
        End If

        ReDim coltypes(numcols)
        ' Fills coltypes with one type code per grid column; "s" takes the direct string path when
        ' cells are written.
        grid_coltype_info(xgData, coltypes)
        'if necessary, audit the column names
        If opt.audit_results(db) Then
            ' The first audit entry is the comma-joined list of column names.
            For i = 1 To numcols
                coldefn = aqtq.Columns(i)
                If i = 1 Then
                    audit_entry = coldefn.colname
                Else
                    audit_entry = audit_entry & "," & coldefn.colname
                End If
            Next
            do_audit_results(db, audit_entry)
        End If
        firstrow = row
        lastend = 0
        ' get the first n rows
        If dbug Then
            last_time = Now.TimeOfDay
        End If

        show_len = opt.showlen(db)
        ' FetchOne returns 0 while it delivers a row into colvals; any other status ends the loop.
        status = aqtq.FetchOne(colvals, opt.maxcol(db), False, show_len, False, True, False, trim_data, True, "", "", opt.ebcdic.value, False, False)
        ' lastend counts only the rows read in this call. With maxrows 100, the Exit Do after the
        ' 100th row stops the loop before a 101st fetch, and more_rows becomes True.
        Do While status = 0 And lastend < maxrows
            If dbug Then
                fetch_time = CSng(fetch_time + Now.TimeOfDay.Subtract(last_time).TotalSeconds)
                last_time = Now.TimeOfDay
                laststart = last_time
            End If

            row = row + 1
            lastend = lastend + 1
            If opt.audit_results(db) Then audit_entry = ""
            'add the row
            With xgData.DataRows.AddNew()
                For i = 1 To numcols
                    coldata = colvals(i)
                    ' Character replacement and trimming act on coldata, but the null test below
                    ' checks the raw fetched value.
                    If opt.replace_hex00(db) Or opt.replace_nonprintable.value Then coldata = replace_hex00(coldata)
                    If trim_data = True Then coldata = RTrim(coldata)
                    If colvals(i) Is Nothing Then
                        .Cells(i - 1).NullText = null_set_value
                        .Cells(i - 1).Value = Nothing
                    Else
                        'if data is of string type, set value rather than text, to
                        'avoid MaskedTextBox which causes focus issues on clicking
                        'on the cell
                        If coltypes(i) = "s" Then
                            .Cells(i - 1).Value = coldata
                        Else
                            grid_set_cell_value(.Cells(i - 1), coldata, coltypes(i))
                        End If
                    End If
                    ' row includes rows kept in append mode, so with audit_rows 10 only rows
                    ' numbered 1 to 9 add data to the audit.
                    If opt.audit_results(db) And row < opt.audit_rows(db) Then
                        audit_entry = audit_entry & coldata & IIf(i < numcols, ",", "")
                    End If
                Next
                .EndEdit()
            End With

            If dbug Then grid_time = CSng(grid_time + Now.TimeOfDay.Subtract(last_time).TotalSeconds)
            ' Progress text and message pumping happen only every 1000 rows. This is where a UI
            ' abort can set the abort flag that the checks below test.
            If row Mod 1000 = 0 Then
                If dbug Then last_time = Now.TimeOfDay
                fetch_message(ToolStripStatusLabel1, row, False)
                If sb2 IsNot Nothing Then fetch_message(sb2, row, False)
                System.Windows.Forms.Application.DoEvents()
                If dbug Then ev_time = CSng(ev_time + Now.TimeOfDay.Subtract(last_time).TotalSeconds)
            End If
            ' Column widths are fitted once from the first 100 rows; rowadjust then makes cleanup
            ' use the lighter GridSetColWidthH pass.
            If row = 100 Then
                rowadjust = True
                GridSetColWidth(xgData, opt.maxwidth(db), False, -1)
            End If
            If abort Then GoTo aborted

            ' Each audited row is written as its own entry.
            If opt.audit_results(db) And row < opt.audit_rows(db) Then do_audit_results(db, audit_entry)
            If lastend = maxrows Then
                Exit Do
            End If
            If abort Then GoTo aborted
            If dbug Then
                disp_time = CSng(disp_time + Now.TimeOfDay.Subtract(laststart).TotalSeconds)
                last_time = Now.TimeOfDay
            End If
            status = aqtq.FetchOne(colvals, opt.maxcol(db), False, show_len, False, True, False, trim_data, True, "", "", opt.ebcdic.value, False, False)
        Loop
        xgData.Visible = True
        If dbug Then mod_trace(subname & " end fetch " & fetch_msg, "", "", "", "", "", "", "", "")
        If Len(fetch_msg) > 0 Then GoTo fetch_error
        ' Reaching exactly maxrows is treated as "more rows may exist", even if the source has no
        ' further rows.
        If lastend = maxrows Then
            more_rows = True
        End If
        ' On the first fetch, format_word builds the count text for row - firstrow, prefixed with
        ' "First " when more rows may follow and at least one row was added.
        If numrows = 0 Then
            get_data = format_word("row", row - firstrow, False) & " displayed"
            If more_rows And row <> firstrow Then
                get_data = "First " & get_data
            End If
        Else
            ' A later fetch that reads nothing reports "No more rows retrieved" rather than a
            ' range.
            If lastend = 0 Then
                get_data = "No more rows retrieved"
            Else
                get_data = "Rows " & CStr(numrows + 1) & " to " & CStr(aqtq.GetNumFetches()) & " retrieved"
            End If
        End If
' Reached from the normal end, the early column-count exits, a fetch error, a runtime error and an
' abort, so the grid is always shown and the flags are reset.
cleanup:
        If Not sb2 Is Nothing Then sb2.Text = get_data
        xgData.Visible = True
        If dbug Then last_time = Now.TimeOfDay
        fetching_data = False
        total_rows = total_rows + lastend
        ' Only replace mode refreshes the query info and column setup; appended rows reuse the
        ' existing columns.
        If Not append_mode Then
            set_qinfo()
            setcolsQ(aqtq)
        End If
        ' The query time is formatted to two decimals and appended to the result text, e.g. "12
        ' rows displayed (0.35 secs)".
        elap = aqtq.GetQueryTime.ToString("F2")
        Dim info_text As String = get_data & " (" & elap & " secs)"
        ToolStripStatusLabel1.Text = info_text
        If Not sb2 Is Nothing Then sb2.Text = info_text
        diagrec = aqtq.GetDiagInfo()
        startrow = startrow
        GridApplyStyle(xgData, "", "AQT1")
        ' If the 100-row fit never ran, the full width fit is done now over all loaded rows.
        If Not rowadjust Then
            GridSetColWidth(xgData, opt.maxwidth(db), False, -1)
        Else
            GridSetColWidthH(xgData, opt.maxwidth(db))
        End If
        If dbug Then
            gridresize_time = CSng(Now.TimeOfDay.Subtract(last_time).TotalSeconds)
            elapsed_time = CSng(Now.TimeOfDay.Subtract(start_time).TotalSeconds)
            ' Debug timing splits the elapsed time into fetch, display, grid write, message
            ' pumping and resize totals.
            mod_trace(subname, "Elapsed=" & elapsed_time.ToString("F2") & " Fetch=" & fetch_time.ToString("F2") & " Display=" & disp_time.ToString("F2") & " Grid write=" & grid_time.ToString("F2") & " DoEvents=" & ev_time.ToString("F2") & " Grid Resize=" & CStr(gridresize_time), "", "", "", "", "", "", "")

        End If
        elap = aqtq.GetQueryTime.ToString("F2")

        Cursor.Current = System.Windows.Forms.Cursors.Default
        grid_after_load(False)
        Exit Function
fetch_error:
        ' Uses the collected fetch message if there is one, otherwise the current error
        ' description.
        If Len(fetch_msg) = 0 Then fetch_msg = Err.Description
        get_data = fetch_msg
        GoTo cleanup
err_routine:
        ' Reports the error, returns it prefixed with "Error displaying data: " and still runs
        ' cleanup so the grid and flags are restored.
        fetch_msg = Err.Description
        err_msg_simple(subname, Err.Description, "")
        get_data = "Error displaying data: " & fetch_msg
        GoTo cleanup
aborted:
        ' The flag is reset so that the next fetch is not aborted at once. The count in the
        ' message includes any rows kept in append mode.
        abort = False
        get_data = "Query aborted after " & row & " rows"
        GoTo cleanup

    End Function
    ''' <summary>
    ''' Reattaches the column event handlers, sets row-number and group-by visibility and clears
    ''' cellhighlights. When show_layout is on and a layout file is set, it applies the saved layout
    ''' if the query option is on and a query name exists, if the table option is on, or if
    ''' apply_layout is passed. Removing each handler before adding it keeps the subscriptions
    ''' single even when this runs after every load.
    ''' </summary>
    Private Sub grid_after_load(Optional ByVal apply_layout As Boolean = False)
        Dim c As Xceed.Grid.Column

        For Each c In xgData.Columns
            RemoveHandler c.SortDirectionChanged, AddressOf ResetSelection
            RemoveHandler c.VisibleChanged, AddressOf ResetSelection
            RemoveHandler c.VisibleIndexChanged, AddressOf ColVisibleIndexChanged
            RemoveHandler c.FixedChanged, AddressOf FixedChanged
            AddHandler c.SortDirectionChanged, AddressOf ResetSelection
            AddHandler c.VisibleChanged, AddressOf ResetSelection
            AddHandler c.VisibleIndexChanged, AddressOf ColVisibleIndexChanged
            AddHandler c.FixedChanged, AddressOf FixedChanged
        Next
        xgData.RowSelectorPane.Visible = opt.showrownum(db)
        GroupByRow1.Visible = opt.showgby(db)
        'Setup query/table layout options
        set_checked()
        cellhighlights = Nothing
        If show_layout Then
            If layout_file <> "" And (opt.apply_layout_to_query(db) And queryname <> "" Or opt.apply_layout_to_table(db) = True Or apply_layout) Then
                menlaya_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub grid_before_load(ByVal appendmode As Boolean)
    End Sub

    Private Sub setup_window()

    End Sub
    ''' <summary>
    ''' Rebuilds the grid columns from the query's column list. It passes a 1-based array whose row
    ''' i holds the name, the type code and an empty third field. A visible group-by row is taken
    ''' out before the columns are reset and put back at the top afterwards.
    ''' </summary>
    Public Sub setup_grid_cols()
        On Error GoTo err_routine
        Dim c As Xceed.Grid.Column
        Const subname As String = "setup_grid_cols"
        Dim colno As Integer
        Dim cols(,) As String
        Dim gby As Xceed.Grid.GroupByRow
        Dim i As Short
        Dim aqtcol As aqtdbinterface.aqtcolinfo
        If dbug Then
            mod_trace(subname, "", "", "", "", "", "", "", "")
        End If
        System.Windows.Forms.Application.DoEvents()
        ' With no query columns the grid is left unchanged.
        colno = aqtq.Columns.Count
        If colno = 0 Then
            Exit Sub
        End If
        ReDim cols(colno, 3)
        For i = 1 To colno
            aqtcol = aqtq.Columns(i)
            cols(i, 1) = aqtcol.colname
            cols(i, 2) = CStr(aqtcol.coltype)
            cols(i, 3) = "" 'numcols - not set at present
        Next
        xgData.Visible = False
        RemoveHandler xgData.CurrentCellChanged, AddressOf Me.xgData_CurrentCellChanged
        grid_set_options_xg(db, xgData, True)
        'need to remove and then add back the groupbyrow (if visible) due to width change
        gby = Nothing
        ' Only the first visible group-by header row is removed; an invisible one is remembered
        ' but not reinserted.
        For i = 0 To xgData.FixedHeaderRows.Count - 1
            If TypeOf xgData.FixedHeaderRows(i) Is Xceed.Grid.GroupByRow Then
                gby = xgData.FixedHeaderRows(i)
                If gby.Visible Then
                    xgData.FixedHeaderRows(i).Remove()
                    Exit For
                End If
            End If
        Next
        grid_set_coltype_all_xg(db, xgData, aqtq.Columns, True, colno, cols, False)
        ' Handlers are added to every column here; grid_after_load later removes and re-adds them,
        ' so repeated setups do not stack them.
        For Each c In xgData.Columns
            AddHandler c.VisibleChanged, AddressOf ResetSelection
            AddHandler c.VisibleIndexChanged, AddressOf ColVisibleIndexChanged
            AddHandler c.SortDirectionChanged, AddressOf ResetSelection
        Next
        If gby IsNot Nothing Then
            If gby.Visible Then xgData.FixedHeaderRows.Insert(0, gby)
        End If
        Exit Sub
err_routine:
        err_msg_simple(subname, Err.Description, "")
    End Sub


    ''' <summary>
    ''' Opens the relation dialog in add mode for the given table, using this form's connection.
    ''' When related rows are shown, the relation list is rebuilt after the dialog closes.
    ''' </summary>
    Private Sub show_udr(ByRef Tname As String)
        If db Is Nothing Then
            MsgBox("Function not available.There is no connection to the database")
        Else
            dbaudr.Tname = Tname
            dbaudr.db = db
            dbaudr.called_from_dbagui = False
            dbaudr.addmode = True
            dbaudr.ShowDialog()
            If show_related Then redo_udrs()
        End If
    End Sub


    Private Sub cmbrel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbrel.SelectedIndexChanged
        ' Ignores selection changes until QB is set and the selected item is a QTabJoin.
        If QB Is Nothing Then Exit Sub
        If TypeOf cmbrel.SelectedItem Is QTabJoin = False Then Exit Sub
        Dim rel As QTabJoin
        rel = cmbrel.SelectedItem

        show_related_table(rel)
    End Sub


    ''' <summary>
    ''' Copies the related-rows grid and its query info into a data window. The current linked
    ''' window is reused unless it is no longer active or the "new" box is checked.
    ''' </summary>
    Private Sub comrel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrel.Click
        On Error GoTo err_routine
        Dim NewQueryName, elap As String
        Dim info As aqtsqlgridinfo
        Dim QueryText As String = ""
        Dim qinfo As query_info
        elap = ""
        info = xgRel.Tag
        qinfo = info.grid_queryinfo
        NewQueryName = get_query_caption(db, qinfo, "", 1, elap)
        If linked_form IsNot Nothing Then
            If dbamdi.is_form_active(linked_form) = False Then
                linked_form = Nothing
            End If
        End If
        ' A new window is requested when none is linked or when the "new" box is checked; if none
        ' is returned, nothing else is done.
        If linked_form Is Nothing Or chknew.CheckState = CheckState.Checked Then linked_form = dbamdi.getform(True, NewQueryName, qinfo.sql, elap, button_id)
        If linked_form Is Nothing Then Exit Sub
        linked_form.grid_copy_xg(xgRel, info.q)
        linked_form.dbadata_locked = opt.newdatawindow(db)
        linked_form.queryname = ""
        linked_form.querytime = ""

        linked_form.diagrec = info.grid_diagrec
        linked_form.num_parms = odbc_numparms
        linked_form.dbadata_dbasql = Nothing
        linked_form.dbadata_dbagui = Nothing
        linked_form.more_rows = False
        ' Set after the new window's fields are assigned, so it sees the reset row and query
        ' state.
        linked_form.set_qinfo()
        linked_form.setcols(querycols_rel)
        linked_form.startrow = 1
        linked_form.sqlsave_entry = ""
        linked_form.set_gridinfo(info)
        linked_form.setvars(info.q, db, info.grid_elap, NewQueryName, False, QueryText, False, Nothing)
        'show the form
        On Error Resume Next
        linked_form.Show()
        linked_form.Activate()
        Exit Sub
err_routine:
        err_msg_simple("comrel_click", Err.Description, "")
    End Sub


    ''' <summary>
    ''' Lists every join of the current table in the selection dialog, with each row's Tag holding
    ''' its QTabJoin. The dialog's choice comes back through dbaselrel_return, and setting it in
    ''' cmbrel runs cmbrel_SelectedIndexChanged, which shows that related table.
    ''' </summary>
    Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        On Error GoTo err_routine
        Dim subname As String
        Dim l As QTabJoin
        Dim ListItem As Xceed.Grid.DataRow
        Dim Header As String
        subname = "comsel_Click"
        If tab Is Nothing Then Exit Sub

        grid_setup_xg(dbaselrel.xgrel, True, True, "simple")
        Header = "Related Table,Cols in Table,Cols in Related Table,FK?,Desc,Defined by,Where"
        grid_setcols_xg(dbaselrel.xgrel, Header, "200,200,200,200,100", False, "s,s,s,b,s,s,s", "", "", True, "", False, "")
        dbaselrel.xgrel.RowSelectorPane.Visible = True
        For Each l In tab.TabJoins
            ListItem = dbaselrel.xgrel.DataRows.AddNew()
            ListItem.Cells(0).Value = l.rel_tabname
            ListItem.Cells(1).Value = l.collist(True)
            ListItem.Cells(2).Value = l.collist(False)
            ListItem.Cells(3).Value = l.isfkjoin
            ListItem.Cells(4).Value = l.Desc
            ListItem.Cells(5).Value = l.join_source
            ListItem.Cells(6).Value = l.joinwhere
            ListItem.Tag = l
            ListItem.EndEdit()
            ListItem = Nothing
        Next
        resize_grid_xg(dbaselrel.xgrel, 1.4)
        ' Cleared before the dialog opens, so closing it without a choice leaves the combo
        ' unchanged.
        dbaselrel_return = Nothing
        dbaselrel.ShowDialog()
        If Not (dbaselrel_return Is Nothing) Then
            cmbrel.SelectedItem = dbaselrel_return
        End If
        Exit Sub
err_routine:
        err_msg_simple(subname, Err.Description, "")
    End Sub


End Class
