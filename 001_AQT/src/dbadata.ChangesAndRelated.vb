' The partial form class writes inline grid edits back to the database, drills from the current
' result row into a related table, and pushes a new where-clause filter into the query before
' requerying. apply_changes can confirm the SQL with the user and can run a count query to check
' that the key matches one row. It then executes the statement and maps the outcome to return
' codes 0, 1 or 2. show_related_table turns the join columns of a QTabJoin into a where clause
' from the current row's cells, runs it into xgRel and sets dbadata_locked. frmquery_showdata
' replaces or extends sql_where, regenerates qinfo_Renamed.sql, closes any query that still has
' rows pending, and refreshes. Other routines adjust fonts, layout, menus and toolbar buttons, and
' remove LOB files.
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Xceed.Grid
Imports Xceed.Compression.Formats
Imports Syncfusion.Windows.Forms.Edit
Imports System.Runtime.InteropServices.ComTypes
Imports Excel = Microsoft.Office.Interop.Excel
Imports AQTExcel = Microsoft.Office.Interop.Excel
Imports Xceed.UI.Shortcut
Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form

    'apply changes to db. returns 0 if successful
    Private Function apply_changes(ByRef sql As String, ByRef updtype As String, ByRef prompt As Boolean,
                                   ByRef doing_delete As Boolean, ByRef count_sql As String, Optional doing_paste As Boolean = False) As Short
        On Error GoTo errorhandler
        Dim lrows_changed As Integer, success As Boolean
        Dim lwork As String, actionword As String = ""
        ' The default result is 1 (not applied) and only the success branch sets 0, so every early
        ' exit and any jump to errorhandler reports failure to the caller.
        apply_changes = 1
        actionword = updtype
        ' Dropping a trailing "e" builds the status words: "update" becomes "updat", giving
        ' "updating" and "updated". "insert" is unchanged and gives "inserting". The first letter
        ' of actionword also selects the u, d or i branches below.
        If Microsoft.VisualBasic.Right(actionword, 1) = "e" Then actionword = Microsoft.VisualBasic.Left(actionword, Len(actionword) - 1)

        ' An empty statement returns 1 without prompting or running anything.
        If Len(sql) = 0 Then Exit Function
        'see if we want to update the db table with this change.
        If prompt Then
            If MsgBox("Do you want to run the following " & updtype & "?" & vbCrLf & sql, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                ' The reminder is shown only for updates. It includes the shortcut of meneby when
                ' one is assigned.
                If Microsoft.VisualBasic.Left(actionword, 1) = "u" Then
                    Dim sc As String
                    If meneby.ShortcutKeys = Keys.None Then
                        sc = ""
                    Else
                        sc = " (" + meneby.ShortcutKeys.ToString + ")"
                    End If
                    MsgBox("Note: you can cancel the Update by hitting Edit Data > Cancel row update" & sc)
                End If
                Return 1
            End If
        End If

        'check that only 1 row will be deleted - if there is a unique index on the key then this check is not needed.
        If count_sql <> "" And key_is_unique = False And opt.edit_check_number.value Then
            ToolStripStatusLabel1.Text = "Checking that row is unique"
            Cursor.Current = Cursors.WaitCursor
            If dbug Then mod_trace("dbadata", "---------->", "check_unique", "", "", "", "", "", "")
            disp_colinfo_array_new(db, count_sql, ToolStripStatusLabel1, Nothing, True, "", "", "", Nothing, abortbutton, -1, "")
            Cursor.Current = Cursors.Default
            ToolStripStatusLabel1.Text = ""
            If query_results_rows > 0 And query_results_cols > 0 Then
                ' The first result cell is read as the row count: "3" gives Val 3 and aborts the
                ' change, while "1" or "0" let it proceed.
                If Val(query_results(1, 1)) > 1 Then
                    MsgBox("Error: this will change " + (query_results(1, 1)) + " rows. Your key is not unique. Change aborted.", MsgBoxStyle.Exclamation)
                    Return 1
                End If
            Else
                ' No result cells at all is treated as a failed check, and the change is aborted.
                MsgBox("Processing error while checking row uniqueness" & vbCrLf & errmsg, MsgBoxStyle.Exclamation)
                Return 1
            End If
        End If

        ToolStripStatusLabel1.Text = (actionword) + "ing row"
        Cursor.Current = Cursors.WaitCursor
        If dbug Then mod_trace("dbadata", "---------->", (actionword) + "ing row", "", "", "", "", "", "")
        SQLHistory.runfrom = "Inline Edit"
        lwork = ""
        ' Runs the statement with no target grid ("N"). lwork receives the message text and
        ' success the outcome, and opt.hist_inc_edit decides whether the edit is recorded in
        ' history.
        do_sql_new(db, sql, opt.maxrows.value(db), opt.maxcol.value(db),
                   Nothing, "N",
                   success, lwork, lrows_changed, False, ToolStripStatusLabel1, Nothing,
                   Nothing, False, False, True, False, True, Nothing, Nothing, False, False, 1, False, 1, opt.hist_inc_edit.value(db),
                   False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, "")
        Cursor.Current = Cursors.Default
        If success Then
            ' Once the statement has run, the row count only selects a message: 0 warns, 1 is
            ' silent, more reports a non-unique key. The result is still 0 in every case.
            Select Case sqlexec_numrows
                Case 0
                    MsgBox("Warning - row could not be " & updtype & "d as row could not be found - check you are still connected to DB")
                Case 1
                Case Else
                    MsgBox("Error. " & sqlexec_numrows & " rows were " + updtype + "d. Your key is not unique.", MsgBoxStyle.Exclamation)
            End Select
            apply_changes = 0
            ToolStripStatusLabel1.Text = "Row " + (actionword) + "ed OK"
            If Microsoft.VisualBasic.Left(actionword, 1) = "u" Then
                ToolStripStatusLabel1.Text = "Row " + (actionword) + "ed OK"
            End If
        Else
            ' On failure lwork is shown in the status bar. A result of 2 tells the caller to keep
            ' the edit open, while 1 abandons it.
            ToolStripStatusLabel1.Text = lwork
            apply_changes = 1
            Select Case Microsoft.VisualBasic.Left(actionword, 1)
                Case "d"
                    MsgBox("Error deleting row" + vbCrLf + lwork)
                Case "u"
                    'when updating allow people to update the data
                    If doing_paste Then
                        MsgBox("Error updating row" + vbCrLf + lwork + vbCrLf & "No further rows will be updated", MsgBoxStyle.Exclamation)
                        Return 2
                    Else
                        ' OK returns 2 so the user can correct the data; Cancel returns 1.
                        If MsgBox("Error updating row" + vbCrLf + lwork + vbCrLf & "Hit OK to correct the data, or Cancel to cancel the update",
                              MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation) = MsgBoxResult.Cancel Then Return 1 Else Return 2
                    End If
                Case "i"
                    MsgBox("Error inserting row" + vbCrLf + lwork + vbCrLf & "Note: you can cancel the Insert by hitting F12", MsgBoxStyle.Exclamation)
                    Return 1
            End Select
            ' An action whose first letter is not d, u or i falls through here with the default
            ' result 1.
            Exit Function
        End If
        Exit Function
errorhandler:
        err_msg_simple("apply_changes", Err.Description, "")

    End Function

    Public Sub change_font(ByVal fontname As String, ByVal fontsize As Integer, ByVal fontstyle As Integer)
        ' The same font settings are applied to both the data grid and the related-table grid.
        Call set_font_xg(xgData, fontname, fontsize, fontstyle, True, 0)

        Call set_font_xg(xgRel, fontname, fontsize, fontstyle, True, 0)

    End Sub
    ''' <summary>
    ''' Returns dbadata_dbsactive unchanged, and tells the user when it is false so callers can
    ''' simply exit.
    ''' </summary>
    Private Function check_dbs_active() As Boolean
        Dim ret As Boolean
        ret = dbadata_dbsactive
        If Not dbadata_dbsactive Then
            MsgBox("Function not available as you are not connected to database " & dbadata_dbname)
        End If

        Return ret
    End Function

    Private Sub unused_check_font()

    End Sub

    'cleanup
    Public Sub cleanup_lobfiles()
        ' Does nothing when there is no gridinfo, the grid has no LOB files, or the sequence is 0.
        ' Any exception is swallowed, so cleanup never interrupts the caller.
        Try
            If gridinfo Is Nothing Then Exit Sub
            If Not gridinfo.grid_haslobfiles Or gridinfo.grid_lobfileseq = 0 Then Exit Sub

            ToolStripStatusLabel1.Text = "Removing LOB files - please wait"
            'remove any lob files
            purgedir(lobfiledir, gridinfo.grid_lobfileseq)
            ToolStripStatusLabel1.Text = ""
        Catch ex As Exception
            'ignore any errors here.
        End Try
    End Sub

    'close query
    Private Sub close_query()
        ' Releases aqtq and clears more_rows, so frmquery_showdata will not try to close an
        ' already closed query.
        If Not aqtq Is Nothing Then
            aqtq.CloseQuery("dbadata")
            aqtq = Nothing
        End If
        ToolStripStatusLabel1.Text = "Query has been closed"
        more_rows = False
    End Sub

    'load the data into the grid [xg]
    Private Sub dbacols_load_xg(ByRef xg As Xceed.Grid.GridControl)
        ' Rebuilds the grid as four string columns (Column, Type, Len, Source) with one row per
        ' visible column of xgData.
        On Error GoTo errorhandler
        Dim t As Xceed.Grid.Column, i As Short, c As aqtdbinterface.aqtcolinfo, r As Xceed.Grid.DataRow
        grid_setup_xg(xg, True, True)

        xg.Columns.Clear()
        With xg
            .Columns.Add(New Xceed.Grid.Column("Column", GetType(System.String)))
            .Columns.Add(New Xceed.Grid.Column("Type", GetType(System.String)))
            .Columns.Add(New Xceed.Grid.Column("Len", GetType(System.String)))
            .Columns.Add(New Xceed.Grid.Column("Source", GetType(System.String)))
            .DataRows.Clear()

        End With
        'copy column heading information to the grid - use the displayable index to ensure columns in same sequence as what is displayed
        For i = 0 To xgData.Columns.Count - 1
            ' Using the displayable index keeps the rows in the order the user currently sees,
            ' after any column moves. Hidden columns are skipped.
            t = xgData.Columns.GetColumnAtDisplayableIndex(i)
            If t.Visible Then
                r = xg.DataRows.AddNew
                r.Cells(0).Value = t.Title.ToString
                ' Columns whose Tag is not an aqtcolinfo get blank type, length and source cells.
                If TypeOf t.Tag Is aqtdbinterface.aqtcolinfo Then
                    c = t.Tag
                    r.Cells(1).Value = col_type(dbg, c.coltype)
                    r.Cells(2).Value = c.colprec.ToString
                    r.Cells(3).Value = c.Tag
                Else
                    r.Cells(1).Value = ""
                    r.Cells(2).Value = ""
                    r.Cells(3).Value = ""
                End If
                ' EndEdit commits the new row to the grid.
                r.EndEdit()
                r = Nothing

            End If
        Next
        GridSetColWidth(xg, opt.maxwidth.value, False)
        Exit Sub
errorhandler:
        err_msg_simple("dbacols_load", Err.Description, "")
    End Sub

    'lock form so no further searching can be performed
    Private Sub dolock()
        ' Each call toggles the lock; set_checked then refreshes the checked state of the
        ' controls.
        dbadata_locked = Not dbadata_locked
        If dbadata_locked Then
            ToolStripStatusLabel1.Text = "Window is locked"
        Else
            ToolStripStatusLabel1.Text = "Form is no longer locked"
        End If

        set_checked()
    End Sub

    'resize things as necessary
    Private Sub doresize()
        ' Skipped while the form is loading. Otherwise sc is placed below the toolbar and sized to
        ' the form. For example, with ts.Top 0 and showcaption 1, sc.Top is 50 and sc.Height is
        ' Me.Height − 50 − statmsg.Height − statinfo.Height − 45.
        If loading_form Then Exit Sub

        Dim top_gap As Integer
        If showcaption = 1 Then
            top_gap = 45
        Else
            top_gap = 25
        End If
        sc.Top = ts.Top + top_gap + 5
        sc.Height = Me.Height - sc.Top - statmsg.Height - statinfo.Height - 45
        sc.Left = 8
        sc.Width = Me.Width - 30

    End Sub

    'show the rows of the related table that link to the current row
    Private Sub show_related_table(ByVal tj As QTabJoin)
        On Error GoTo errorhandler


        'relation table parts
        Dim rel_col As QTabJoinCol       'relationship column for the relationship table
        'query table results parts
        Dim query_cols As String = ""           'columns linking the query to the relation table using the where clause
        Dim work As String = ""
        Dim qtab_type As column_type
        Dim frompart As String = ""       'From part of query
        Dim queryval, work2 As String  'value of input column
        Dim dt, pos, tno_in_rel, tno_in_query, rel_dt As Short
        Dim dl As Integer
        Dim err1 As String
        Dim joinop As String = ""
        Dim firstvisiblecol As Short
        Dim success As Boolean
        Dim lwork As String = ""
        Dim lrows As Integer

        ' Requires a current data row; a header or group row as current row does nothing.
        If xgData.CurrentRow Is Nothing Then Exit Sub
        If Not TypeOf xgData.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
        Dim r As Xceed.Grid.DataRow
        r = xgData.CurrentRow
        Dim reltab As String = tj.rel_tabname

        'get column info for input column 
        If db.dbobj Is Nothing Then
            MsgBox("Database has been closed")
            Exit Sub
        End If

        ' Loads the relation table's column information. The returned value indexes tabinfo, and 0
        ' ends the routine.
        tno_in_query = get_colinfo(db, reltab, "", "", "", "", "", ToolStripStatusLabel1, Nothing, False, False, False, "", abortbutton, False, "T", True, "")
        If tno_in_query = 0 Then
            Exit Sub
        End If

        ' The query starts as the table's select SQL followed by " where ", and the join
        ' conditions are appended to it.
        frompart = get_tabsql(db, tabinfo(tno_in_query).tname_quoted, , , , , , ToolStripStatusLabel1, Nothing, abortbutton) + " where "

        'copy the correlation system to the screen
        For Each rel_col In tj.JoinCols
            work = format_col_name(db, rel_col.rel_colname)
            ' pos is the linked column's position in the results and rel_dt its data type.
            ' tno_in_rel is the column's position within the relation table.
            pos = get_col_number_in_query(rel_col.colname, rel_dt)
            tno_in_rel = get_col_number_in_table(rel_col.rel_colname, , reltab)
            err1 = "Unable to link to table " & reltab & " as cannot find column "
            If pos = -1 Then
                MsgBox(err1 & rel_col.colname & " in your results")
                Exit Sub
            ElseIf tno_in_rel = 0 Then
                MsgBox(err1 & rel_col.rel_colname & " in table " & tabinfo(tno_in_query).tname_quoted)
                Exit Sub
            Else
                ' A blank join operator defaults to "=" and is also written back to the join
                ' column.
                If rel_col.joinop = "" Then rel_col.joinop = "="
                joinop = rel_col.joinop
                If pos < xgData.Columns.Count Then
                    work2 = r.Cells(pos).Value
                    ' An empty cell becomes "is null", so the condition still parses.
                    If work2 Is Nothing Then
                        joinop = "is"
                        work2 = "null"
                    Else
                        If tno_in_rel <= tabinfo(tno_in_query).cols.Count Then
                            qtab_type = tabinfo(tno_in_query).cols(tno_in_rel)
                            dt = col_type_rev(db.db_group, qtab_type.type)
                            dl = qtab_type.len_Renamed

                            ' For result types -4 to -2 the value is formatted directly with the
                            ' results column type. Other types go through get_colval with the
                            ' relation table column's type and length.
                            If (rel_dt <= -2) And (rel_dt >= -4) Then
                                work2 = format_literal(db, work2, rel_dt, , , , False)
                            Else
                                If rel_dt = 9 Or rel_dt = 11 Then
                                    ' For result types 9 and 11, a value that parses as a date is
                                    ' first reformatted to db.dformat.
                                    If IsDate(work2) Then
                                        Dim LDate As Date = work2
                                        work2 = LDate.ToString(db.dformat)
                                    End If
                                End If

                                work2 = get_colval(work2, tno_in_rel, dt, dl)
                            End If
                        Else
                            work2 = ""
                        End If
                    End If
                Else
                    work2 = ""
                End If
                ' Each condition reads "column op value", for example "CUSTNO = 42" (the literal's
                ' exact form comes from format_literal). It is added to query_cols with " and "
                ' passed as the separator.
                work = work & " " & joinop & " " & work2
                work2 = " and "
                query_cols = concat(query_cols, work, work2)
            End If
        Next
        frompart = frompart & query_cols
        ' The join's own extra condition, when present, is ANDed onto the end.
        If tj.joinwhere <> "" Then
            frompart = frompart & " and " & tj.joinwhere
        End If

        'run the SQL
        dbadata_locked = True   'lock this dbadata form until closed. is unlocked in the search for data part of the grid code
        ' Remembers the first visible column index so the horizontal scroll position can be
        ' restored after the grid is rebuilt.
        If xgRel.Columns.Count > 0 Then
            If xgRel.FirstVisibleColumn Is Nothing Then
                firstvisiblecol = 0
            Else
                firstvisiblecol = xgRel.FirstVisibleColumn.Index
            End If
        End If

        grid_setup_xg(xgRel, True, True)
        xgRel.BorderStyle = BorderStyle.None

        SQLHistory.runfrom = "Find Data"
        ' Runs the query into xgRel ("Y") with the related-grid column and parameter holders.
        ' opt.hist_inc_linked decides whether it is recorded in history.
        do_sql_new(db, frompart, opt.maxrows.value(db), opt.maxcol.value(db),
                   xgRel, "Y",
                   success, lwork, lrows, False, ToolStripStatusLabel1, Nothing,
                   Nothing, False, False, True, False, True, Nothing, Nothing, False, False, 1, False, 1, opt.hist_inc_linked.value(db),
                   False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", querycols_rel, queryparms_rel, abortbutton, Nothing, Nothing, "")
        ' Restored only when the saved index is still within the new column count.
        If firstvisiblecol > 0 And firstvisiblecol < xgRel.Columns.Count Then xgRel.FirstVisibleColumn = xgRel.Columns(firstvisiblecol)

        comrel.Enabled = True
        ' The status bar shows the run message followed by the SQL that produced it.
        lwork = (lwork) + ". " + (frompart)
        ToolStripStatusLabel1.Text = lwork
        If mencontot.Checked Then
            grid_show_totals(xgRel, True)
        End If
        setup_conrel_menu()

        Exit Sub
errorhandler:
        err_msg_simple("show_related_table", Err.Description, "")
    End Sub


    Private Function get_colval(ByRef colval As String, ByRef colno As Short, ByRef dt As Short, ByRef dl As Integer) As String
        Dim queryval As String = ""
        ' For connections of type "O", date columns are converted with format_date_todate. Every
        ' other case is formatted with format_literal for the given type.
        If db.aqt_type = "O" And dt = aqtdbinterface.datatype_enum.dt_date Then
            'strip off 00:00:00 -- backdoor way of making dates work
            queryval = format_date_todate(db, colval, True)
        Else
            queryval = do_disp_nondisp(queryval, dt, (dl), db)
            queryval = format_literal(db, colval, dt, 0, False, False, False)
        End If

        Return queryval

    End Function

    Private Sub unused_edit_bypass(r As Xceed.Grid.Row)
    End Sub

    'used to push an SQL filter onto the querying screen without showing the main form
    Public Sub frmquery_showdata(ByRef sqlfilter As String, Optional ByRef activate_frmquery As Boolean = True,
    Optional ByVal appendwhereclause As Boolean = False)

        Dim pos As Short
        Dim filter As String

        ' Nothing happens unless the database is connected; check_dbs_active tells the user
        ' otherwise.
        If Not check_dbs_active() Then Exit Sub

        ' The stored SQL must be split into parts before sql_where can be edited.
        If Not sql_done_split Then
            splitup_sql()
        End If
        If Len(sql_where) > 0 Then
            ' Append mode keeps the whole existing clause and adds " and ", so the new filter is
            ' combined with it. osqlfilter is cleared because nothing is being replaced.
            If appendwhereclause Then
                osqlfilter = ""
                filter = sql_where & " and "
            Else
                'save existing filter for subsequent blanking of filter
                pos = findnb(sql_where, 6, 1, False)
                osqlfilter = Mid(sql_where, pos)
                filter = Mid(sql_where, 1, pos - 1)
            End If
        Else
            osqlfilter = ""
            filter = "where "
        End If

        'if filter is same as previous then exit (as we've already done it)
        If Trim(osqlfilter) = Trim(sqlfilter) Then Exit Sub


        'Replace the filters with the new filter.
        If Len(sqlfilter) > 0 Then
            sql_where = filter & sqlfilter
        Else
            sql_where = ""
        End If

        'save SQL
        qinfo_Renamed.sql = sql_gen_simple()

        'close and requery to get the new data in the sql statement
        If more_rows Then
            close_query()
            set_buttons()
        End If

        Call refresh_data(  , opt.hist_inc_search.value(db))

        'make sure we don't hit errors if the form is minimised, as can be the case when a bookmark is run.
        On Error Resume Next
        If activate_frmquery Then frmquery.Activate()

    End Sub
    Private Sub set_find_buttons()
        'resets whether there are any hidden rows, allowing buttons to be enabled disabled accordingly.
        On Error Resume Next
        ' Looks for at least one hidden data row; the loop stops at the first hidden row it finds.
        Dim unhid_exist As Boolean = False, dr As Xceed.Grid.DataRow
        'unhidden rows. if any then enable the buttons
        For Each dr In xgData.DataRows
            If Not dr.Visible Then
                unhid_exist = True
                Exit For
            End If
        Next

        ' Menu and button state changes only when a hidden row exists or ShowAllRowsOpt is set.
        ' The flag is then reset, so it acts once per request.
        If unhid_exist Or ShowAllRowsOpt Then
            menunhiderows.Enabled = unhid_exist
            butt_setenabled(ts, "unfind", unhid_exist)
            ShowAllRowsOpt = False
        End If
    End Sub

    Private Sub show_expand_buttons()
        On Error GoTo errorhandler

        Dim grpexist As Boolean
        ' All group-related menus and toolbar buttons follow a single test: whether xgData has any
        ' groups.
        grpexist = xgData.Groups.Count > 0

        'expand collapse toolbar        
        menexp0.Enabled = grpexist
        menexp1.Enabled = grpexist
        butt_setvis(ts, "collapse", grpexist)
        butt_setvis(ts, "expand", grpexist)
        butt_setvis(ts, "subtotals", grpexist)

        menexp2.Enabled = grpexist
        menexp3.Enabled = grpexist
        butt_setvis(ts, "collapseA", grpexist)
        butt_setvis(ts, "expandA", grpexist)
        Exit Sub
errorhandler:
        err_msg_simple("show_expand", Err.Description, "")

    End Sub

End Class
