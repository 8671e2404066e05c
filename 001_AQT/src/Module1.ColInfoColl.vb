Option Strict Off
Option Explicit On

Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.XlsIO
Imports aqtdbinterface

Partial Module Module1

	Function disp_colinfo_coll(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByVal incoll As Collection, ByRef queryno As Short, ByRef querycols As Collection, ByRef gridno As Short, ByRef objtype As String, ByRef result As String, ByVal stat As System.Windows.Forms.ToolStripItem, ByRef ca As Button, ByVal filter As String, Optional ByVal tabcoll As Collection = Nothing, Optional ByVal appendmode As Boolean = False) As Short
		
		' This subroutine is identical to disp_colinfo_xg, except that data is
		' shown in collection structures
		'
		' incoll = contains Collection of Collections - query result to display
		Dim pic As System.Drawing.Bitmap
		Dim g As AQTDBGroup
		Dim filter_cnt As Integer
		Dim filtered As Boolean
		Dim max_col_widths() As String
		Dim icnt As Integer
		Dim prev_tab As String
		Dim iconname As String
		Dim j As Integer

		Dim firstcoll As Boolean
		Dim col As Short
		Dim q_loop_limit As Short
		Dim proc As String
		Dim thisobjtype As String
		Dim sysqtmp As ExSysQuery
		Dim sysqtmpcol As ExSysQueryCol
		Dim t As New aqttimer(2)
		
		On Error GoTo errhandler
		
		Dim x1 As String
		Dim needkeys As Boolean
		
		needkeys = False
		
		Temp = ""
		filter_cnt = 0
		
		proc = "disp_colinfo_coll"
		prev_tab = ""
		iconname = ""
		pic = Nothing
		filtered = False
		icnt = 0
		j = 0
		col = 0
		thisobjtype = ""
		x1 = ""
		
		disp_colinfo_coll = 1
		
		ReDim max_col_widths(1)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		g = db.db_group
		
		' tabcoll is cleared only on a fresh load, and appended rows add no entries to it.
		If tabcoll IsNot Nothing And appendmode = False Then
			tabcoll.Clear()
		End If
		
		If dbug Then
			mod_trace(proc, gridno, "", "", "", "", "", "", "")
		End If
		
        Dim RowData_local() As String

        ReDim RowData_local(1)
		result = ""
		' The grid is hidden during loading and shown again at the end, even after an error.
		xg.Visible = False
		
		If appendmode = False Then
			xg.DataRows.Clear()
		End If
		stat.Text = "Loading data into grid..."
		DoEvents()
		If ca IsNot Nothing Then
			ca.Enabled = True
		End If
		
		' An append into an empty grid still needs its columns set up.
		If appendmode = False Or xg.DataRows.Count = 0 Then
			setup_system_grid_xg(xg, queryno, db, querycols, appendmode)
		End If
        Dim label_loc As String
		grid_coltype_info(xg, max_col_widths)
		
		grid_resize_rows_xg(xg, db)

		icnt = 0
		col = CShort(querycols.Count)
		firstcoll = False
		sysqtmp = Get_System_Query(db, queryno)
		For Each sysqtmpcol In sysqtmp.cols
			If sysqtmpcol.func = "ascii" Then
				firstcoll = True
			End If
		Next 
		
        Dim ysc As Short

		If appendmode Then
			' Here if appending
			If col > xg.Columns.Count Then
				ysc = CShort(xg.Columns.Count)
				For j = ysc + 1 To col
					If j <= sysqtmp.cols.Count Then
						sysqtmpcol = sysqtmp.cols.Item(j)
                        label_loc = sysqtmpcol.title
					Else
                        label_loc = "Col" & CStr(j)
					End If
                    grid_setcols_xg(xg, label_loc, "", False, "s", "", "", True, "", True, "")
				Next 
                ' Reread so that max_col_widths covers the added columns.
                grid_coltype_info(xg, max_col_widths)
			End If
			For j = 1 To Math.Min(CInt(col), sysqtmp.cols.Count)
				sysqtmpcol = sysqtmp.cols.Item(j)
				If sysqtmpcol.visible = True And j <= xg.Columns.Count Then
					xg.Columns.Item(j - 1).Visible = True
				End If
			Next 
		End If
		
		' Check col limit - can happen with multiple classes/attrs
		If col > xg.Columns.Count Then
			col = CShort(xg.Columns.Count)
		End If
		
        For Each vcollitem As Collection In incoll
            ' Loop thru each item in COLLECTION,
            ' Each collection is a row in the grid
            If icnt = 0 Then
                ' Sized from the first row only. Index 0 stays unused because columns are read
                ' from 1.
                ReDim RowData_local(vcollitem.Count)
            End If

            ' Loading stops once icnt reaches DLIM, so with DLIM = 500 at most 500 rows are added.
            If icnt >= DLIM Then Exit For
            thisobjtype = ""
            q_loop_limit = col

            If q_loop_limit > vcollitem.Count Then q_loop_limit = vcollitem.Count

            t.BeforeEvent(1)
            Dim newrow As Xceed.Grid.DataRow
            newrow = xg.DataRows.AddNew
            For j = 1 To q_loop_limit
                RowData_local(j) = removeChar(vcollitem.Item(j), Chr(34), False)

                ' Perform local functions
                If j > sysqtmp.cols.Count Then Continue For
                sysqtmpcol = sysqtmp.cols(j)
                If sysqtmpcol.func <> "" And Not RowData_local(j) Is Nothing Then
                    RowData_local(j) = do_func(db, RowData_local(j), sysqtmpcol.func)
                End If

            Next
            For j = 1 To q_loop_limit
                grid_set_cell_value(newrow.Cells(j - 1), RowData_local(j), max_col_widths(j))

                ' Set object  type
                If j = 1 Then
                    ' The object type is read from the whole row, so the loop above must convert
                    ' every column before any cell is written.
                    thisobjtype = get_objtype_fromgrid(g, objtype, gridno, RowData_local)
                    newrow.Tag = thisobjtype
                    If thisobjtype <> "" Then
                        ' If objtype is the same as the previous row, then use the
                        ' cached image, otherwise get the image based on the objtype
                        ' This saves considerable time if there are lots of schemas
                        If (thisobjtype = prev_tab) = False Or prev_tab = "" Then
                            iconname = grid_get_cell_icon_xg(g, thisobjtype).ToLower
                            prev_tab = thisobjtype
                            pic = Nothing
                        End If
                        grid_set_image(newrow.Cells(0), iconname, pic)
                    End If
                    If tabcoll Is Nothing = False And appendmode = False Then
                        Dim tmpschematab As New schematab
                        tmpschematab.tabname = RowData_local(1)
                        tmpschematab.imagename = iconname
                        tabcoll.Add(tmpschematab)
                    End If
                End If
            Next
            newrow.EndEdit()
            newrow = Nothing
            icnt = icnt + 1
            t.AfterEvent(1)
            If icnt Mod 100 = 0 Then
                System.Windows.Forms.Application.DoEvents()
            End If

            'Speed the loading up -- resize after a bunch of rows
            If icnt = 100 Then
                filtered = True
                GridSetColWidth(xg, opt.maxwidthSys(db), False, -1)
            End If

        Next

		' The error path falls through into done, so the cursor, the ca button, filtering, column
		' widths and grid visibility are restored either way. The function always returns 1, and
		' failures show up only in result.
		GoTo done
errhandler: 
		Call err_msg_simple(proc, Err.Description, "")
		result = Err.Description

done: 

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		If ca IsNot Nothing Then
			ca.Enabled = False
		End If
		
		System.Windows.Forms.Application.DoEvents()
		' -------------- INITIAL FILTER APPLICATION --------------
		If Len(filter) > 0 Then
			Call do_filter_xg(filter, xg, stat, 0, filter_cnt, "object", -1)
		End If


		' filter_cnt stays 0 when no filter is given.
		xg.Tag = filter_cnt
		t.BeforeEvent(2)
		If Not filtered Then GridSetColWidth(xg, opt.maxwidthSys(db), False, -1) Else GridSetColWidthH(xg, opt.maxwidthSys(db))
		xg.CurrentRow = Nothing
		xg.Visible = True
		t.AfterEvent(2)
		If dbug Then
			mod_trace(proc & " " & t.GetElapsed & " addrows=" & CStr(t.EventTime(1)) & " resize=" & CStr(t.EventTime(2)), "", "", "", "", "", "", "", "")
		End If
	End Function
	
	
	Sub disp_colinfo_detail_xg(ByRef xg As Xceed.Grid.GridControl, ByRef sgrid As Boolean, ByRef stype As String, ByRef querycols As Collection)
		' This subroutine displays use had requested column detail info
		' in (all of thfirst page) of detail for one  herecolumn at a time
		
		Dim c As Short
		Dim ci As aqtcolinfo
		Dim thisRow As Xceed.Grid.DataRow
		
		On Error GoTo L1
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Dim errflag As Boolean
		errflag = False
        If dbug Then
            mod_trace("disp_colinfo_detail", sgrid, stype, "", "", "", "", "", "")
        End If

        ' Show first row
        If query_results_rows = 0 Then
			query_results_cols = 0
		End If
		
		
		grid_resize_rows_xg(xg, Nothing)
		
		xg.DataRows.Clear()
		
		' Shows the first result row turned sideways: one grid row per result column, with the
		' name first and the value in the last grid column. With a single grid column the value
		' replaces the name.
		For c = 0 To query_results_cols - 1
			
			thisRow = xg.DataRows.AddNew
			If xg.Columns.Count > 0 Then
				
				ci = querycols.Item(c + 1)
				xg.DataRows.Item(c).Cells(0).Value = ci.colname
				
			End If
			
			xg.DataRows.Item(c).Cells(xg.Columns.Count - 1).Value = query_results(1, c + 1).ToString
			thisRow.EndEdit()
			thisRow = Nothing
		Next 
		
L0: 
		' ----- RESIZE COL WIDTHS and ROW HEIGHTS -----
		resize_grid_xg(xg, 1.4)
		
		If stype = "T" Then
			xg.WordWrap = True
			xg.DataRowTemplate.MaxHeight = 1000
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		If errflag = True Then
            Call err_msg_simple("disp_colinfo_detail", Err.Description, "")
        End If
		Exit Sub
		
' After an error, the resize and cursor reset at L0 still run before the message is shown.
L1: 
		errflag = True
		GoTo L0
		
	End Sub
	
    Function disp_colinfo_oneval_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef sql As String, ByRef gridno As Short, ByRef sgrid As Boolean, ByRef result As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As Button, ByRef ec As Syncfusion.Windows.Forms.Edit.EditControl) As Short
        ' This subroutine displays use had requested column detail info
        ' in (all of thfirst page) of detail for one  herecolumn at a time

        Const proc As String = "disp_colinfo_oneval"
        Const rowlimit = 100000

        Dim str As String
        Dim rows_fetched As Integer
        Dim colcode As Short
        Dim colskip As Boolean
        Dim limit As Long
        Dim cancel As Boolean = False
        Dim q As aqtquery = Nothing
        On Error GoTo L5

        rows_fetched = 0
        colcode = 0
        colskip = False
        str = ""
        limit = 100000

        Dim q_loop_limit As Short
        Dim retnumcols As Short
        Dim RowData() As String

        If dbug Then
            mod_trace(proc, "", "", "", "", "", "", "", "")
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim ctrlavail As Boolean

        ctrlavail = Not (ec Is Nothing)

        disp_colinfo_oneval_xg = 1
        q_loop_limit = 0

        ' ----- execute query -----
        do_sql_new(db, sql, limit, rowlimit, Nothing, "P", cancel, result, retnumcols, False, stat, ca, q, True, False, False, False, False, Nothing, Nothing, True, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")

        ' ---- check query results ----
        If Not cancel Or retnumcols = 0 Then
            errmsg = "Query failed with: " & result
            GoTo L4
        End If

        ReDim RowData(retnumcols)

        ' ----- syncronize limit for output -----
        If query_results_limit = 0 Then
            ' this should only happen when code has been modified.
            ' otherwise the user is browsing a long running query and thus results
            ' are already present.
            query_results_limit = 1
            ReDim query_results(500, 1)
        End If

        ' For aqt_type "Y" with two columns, only column 2 is concatenated. Otherwise q_loop_limit
        ' stays 0, so only column 1 of each fetched row is appended.
        If db.aqt_type = "Y" And retnumcols = 2 Then
            colskip = True
        Else
            query_results_cols = 1
        End If
        GoTo l2
l1:
        ' ---- "l1" while loop over rows of returned data to read ----
        rows_fetched += 1
        ' ----- multiple columns returned by query -----
        If colskip Then
            str = str & RowData(2) ' get blob
        Else
            For colcode = 0 To q_loop_limit
                str = str & RowData(colcode + 1)
            Next
        End If

        ' ----- display update every x rows -----
        If ctrlavail = False Then
            ' ----- user requested "stat" display -----
            If Len(str) > 30000 Then
                errmsg = "Display truncated at 30000 bytes"
                GoTo prep
            ElseIf rows_fetched >= limit Then
                errmsg = "Display truncated at " & CStr(limit) & " lines"
                GoTo prep
            End If
        End If

        'Speed up loading
        If rows_fetched Mod 10 = 0 Then System.Windows.Forms.Application.DoEvents()
l2:
        ' The first fetch happens here, before any row is processed. The loop ends at end of data,
        ' at a non-zero FetchOne result, or after DLIM rows.
        If q.FetchOne(RowData, 10000, "", False, False, False, ctrlavail, False, False, "", "", "", True, False) = 0 And rows_fetched < DLIM Then GoTo l1

        ' ----- check for query error messages -----
        If Len(result) > 0 Then
            errmsg = "Query failed with: " & result
        End If
        ' ----- end of while loop -----

prep:
        ' ----- prepare results for display -----
        If gridno = 9 Then
            query_results(1, 1) = str
            GoTo L4
        End If
        ' ----- replace (NT) <NL>'s with (95/98) <CR><NL>'s -----
        If gridno = 3 Or gridno = 4 Then
            str = Replace(str, vbLf, vbCrLf)
            ' A CR LF in the input becomes CR CR LF after the previous replace, and this turns it
            ' back into CR LF. For example, "a" CR LF "b" becomes "a" CR CR LF "b" and then "a" CR
            ' LF "b" again.
            str = Replace(str, vbCr & vbCr, vbCr)
        End If

l3:
        If ctrlavail = True Then
            ec.Text = str
            ec.MoveToBeginning()
        Else
            xg.WordWrap = True
            xg.TabStop = True
            ' Writes into the first existing row, so the grid must already hold one.
            xg.DataRows.Item(0).Cells(0).Value = Trim(str)
            xg.Columns(0).ReadOnly = False
        End If
L4:
        If gridno <> 9 And ctrlavail = False Then
            ' ----- RESIZE COL WIDTHS ON XG -----
            Call resize_grid_xg(xg, 1.4)

            ' ----- RESIZE ROW HEIGHTS -----
            grid_resize_rows_xg(xg, db)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Reached after success, failure and errors, so an opened query is closed here.
        If Not (q Is Nothing) Then
            Call q.CloseQuery(proc, True)
            q = Nothing
            If dbug Then mod_trace_spacer()
        End If

        'Make sure that errmsg is reset so that current sql isn't given empty
        If errmsg = "" Then
            errmsg = "Text displayed"
        End If
        Exit Function

' After an error the display is cleared with empty text, and cleanup runs as usual.
L5:
        Call err_msg_simple(proc, Err.Description, "")
        str = ""
        GoTo l3

    End Function
End Module
