' Runs an admin object's first query and loads the fetched rows into an Xceed grid. The SQL is
' either the caller's inquery or generated from the query, and it gets where-clause additions and
' up to four parameter values in sql_parms_value before it runs. Normally each fetched row becomes
' a grid row whose cells are computed from each parameter's source, and warn or crit expressions
' colour those cells. With do_oneval the first row is shown instead as name/value rows, one per
' column, and with do_sqlval only its first value goes into an edit control. After the fetch loop,
' control moves through labels: endquery closes the result, then allout filters, sizes and shows
' the grid, while alloutx and errexit report an error and jump back to endquery.
Option Strict Off
Option Explicit On
Imports xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.ui
Imports VB = Microsoft.VisualBasic
Partial Module sysadmin


    ''' <summary>
    ''' do_sqlval is tested before do_oneval in the fetch loop, so it wins: the first column of the
    ''' first row goes into ec and the grid's rows are left as they were. A filter such as ".abc"
    ''' sets warn_crit_only and filters on "abc".
    ''' </summary>
    Sub adm_populate_grid_mult_xg(ByRef db As AQTDatabase, ByRef xg As GridControl, ByRef adm As admobj, ByRef selected_item As Collection, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, Optional ByRef set_readonly As Boolean = False, Optional ByRef filter_Renamed As String = "", Optional ByRef inquery As String = "", Optional ByRef do_oneval As Boolean = False, Optional ByRef doresize As Boolean = True, Optional ByRef amend_where_clause As String = "", Optional ByRef do_sqlval As Boolean = False, Optional ByRef ec As Syncfusion.Windows.Forms.Edit.EditControl = Nothing, Optional ByVal showmsg As Boolean = True, Optional ByRef abortbutton As ToolStripButton = Nothing, Optional ByVal filter_allcols As Boolean = False)
        Dim col As String
        Dim t_Renamed As admparm
        Dim q As admquery
        Dim c As Xceed.Grid.Cell
        Dim value As String
        Dim adValue As String
        Dim qhead() As String
        Dim qval() As String
        Dim warn_crit_only As Boolean
        Dim dbgrp As AQTDBGroup
        Dim dbrow As Xceed.Grid.DataRow
        Dim resized As Boolean
        Dim noadmparms As Short
        Dim fltr As String
        Dim calling As String
        Dim common_name, ignore_err_hand, hasW, parm_warn, ok As Boolean
        Dim parmno, i_parm, alias_no, sys_alias_no As Short
        Dim rs As aqtdbinterface.aqtquery
        Dim sqlstr As String = ""
        Dim qinfo As aqtdbinterface.aqtcolinfo
        Dim sqlcache As DiskCache
        Dim colinfo As Collection
        Dim outstr As Collection
        Dim i_col As Short

        dbgrp = db.db_group
        calling = "adm_pop_grid_mult"

        ' Any runtime error jumps to errexit, which reports it and then goes to endquery so an
        ' open result set is still closed.
        On Error GoTo errexit


        rs = Nothing

        Dim row_Renamed As Xceed.Grid.DataRow = Nothing

        abort = False
        hasW = False
        resized = False

        ' For example, ".C" gives warn_crit_only = True and fltr = "C", while "C" gives False and
        ' "C".
        warn_crit_only = Left(filter_Renamed, 1) = "."
        If warn_crit_only Then
            fltr = Mid(filter_Renamed, 2)
        Else
            fltr = filter_Renamed
        End If

        ' This path clears the grid (unless do_sqlval) and returns without touching the status
        ' label or the abort buttons.
        If adm Is Nothing Then GoTo nogrid
        If adm.queries.Count = 0 Then GoTo nogrid

        q = adm.queries.Item(1)

        noadmparms = adm.Parameters.Count

        Dim sql As String
        ' A caller's inquery replaces the generated SQL, but the passquery and amend_where_clause
        ' additions below still apply to it.
        If Len(inquery) > 0 Then
            sql = inquery
        Else
            sql = q.get_sql(db, dbgrp, False)
        End If

        ' Blank SQL skips endquery because no result set exists yet, and goes straight to allout,
        ' which shows the grid with whatever rows remain.
        If Len(sql) = 0 Then
            If Not do_sqlval Then
                xg.DataRows.Clear()
            End If
            If dbug Then mod_trace(calling, "sql blank", "", "", "", "", "", "", "")
            GoTo allout
        End If

        ' The object's passquery is applied first and the caller's amend_where_clause is applied
        ' to the result, so both end up in the SQL.
        If adm.passquery <> "" Then
            sql = adm_amend_where_clause(sql, adm.passquery)
        End If

        If amend_where_clause <> "" Then
            sql = adm_amend_where_clause(sql, amend_where_clause)
        End If

        ' Get up to 4 parameters from the adm query itself
        ' Loop over top 4 parms that may substitute for question marks
        For parmno = 1 To 4
            ' These calls pass Nothing and 0 where later calls pass qval, query_colnames and
            ' alias_no, so the values do not depend on any fetched row. alloutx also reads them to
            ' build the error text.
            sql_parms_value(parmno) = adm_gen_sql_obj(db, q.Item(parmno), adm, common_name, ignore_err_hand, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
        Next

        If dbug Then mod_trace(calling, get_dbname(db), adm.title, sql, sql_parms_value(1), sql_parms_value(2), "", "", "")

        '  Get System Info through cache if available
        sys_alias_no = q.sys_qno
        If sys_alias_no > 0 And 0 Then
            If opt.use_disk_cache_objects(db) Then ' turned off due to cache problems - accidental full reload when 37000 error
                outstr = Nothing
                sqlcache = db.CacheB
                colinfo = get_system_info_coll(db, sql, sys_alias_no, outstr, stat, comabort, sql_parms_value(1), sql_parms_value(2), sql_parms_value(3), True, errmsg, parm_warn, sqlcache)
                If errmsg <> "" Then GoTo errexit
                rc = disp_colinfo_coll(db, xg, colinfo, sys_alias_no, outstr, 2, "", sqlstr, stat, comabort, "", Nothing, False)
                Exit Sub
            End If
        End If

        ' When no parameter has a warn or crit expression, hasW stays False and the colouring
        ' block for each cell is skipped.
        For Each t_Renamed In adm.Parameters
            If t_Renamed.warn <> "" Or t_Renamed.crit <> "" Then
                hasW = True
            End If
        Next

        ' Sybase - show doesn't like having args before it in the query
        If db.aqt_type = "Y" Or db.aqt_type = "R" Then
            ' For these database types, a query that begins with "show " (compared without regard
            ' to case) has the first three parameter values substituted into the SQL text before
            ' it runs.
            If StrComp(VB.Left(sql, 5), "show ", Microsoft.VisualBasic.CompareMethod.Text) = 0 Then
                sql = replace_parms(sql, sql_parms_value, 3, True)
            End If
        End If

        ' Implement query.  Results passed to user process by calls to
        ' dba_consume_row as they arrive in chucks from server.
        do_sql_new(db, sql, DLIM, 100000, Nothing, "P", ok, sqlstr, alias_no, False, stat, comabort, rs, True, False, False, False, False, Nothing, Nothing, True, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, "")

        ' If no records, then return blank grid
        If Not ok Or alias_no = 0 Then
            ' On failure, sqlstr becomes the error text unless errmsg is already set. The path
            ' then runs alloutx to report, endquery to close any result set, and falls into
            ' allout.
            If errmsg = "" Then errmsg = sqlstr
            If Not do_sqlval Then
                xg.DataRows.Clear()
            End If
            GoTo alloutx
        End If

        ' The arrays are sized alias_no + 1 so that slots 1 to alias_no line up with column
        ' numbers.
        ReDim qval(alias_no)
        ReDim qhead(alias_no)

        For i_col = 1 To alias_no
            qinfo = rs.Columns.Item(i_col)
            ' The column names are passed together with qval to every later adm_gen_sql_obj call,
            ' so parameter sources are evaluated against the current fetched row.
            query_colnames(i_col) = qinfo.colname
        Next i_col

        ' qhead is later indexed by grid column number when each cell value is set.
        grid_coltype_info(xg, qhead)

        If comabort IsNot Nothing Then comabort.Enabled = True
        If abortbutton IsNot Nothing Then abortbutton.Enabled = True

        If Not do_sqlval Then
            ' The grid stays hidden until allout sets Visible back to True. Every path that
            ' reaches allout, including error paths through alloutx, ends with the grid visible
            ' unless do_sqlval is set.
            xg.Visible = False
            xg.DataRows.Clear()
        End If

        ' The first row is fetched here and each later one at the bottom of the loop. Any rc other
        ' than SQL_SUCCESS ends the loop, and endquery treats SQL_NO_DATA_FOUND as a normal
        ' finish.
        rc = rs.FetchOne(qval, opt.maxcol(db), Nothing, False, False, True, False, False, True, "", "", "", False, False)

        Do While rc = SQL_SUCCESS
            If do_sqlval Then
                If qval(1) Is Nothing Then
                    ec.Text = ""
                Else
                    ec.Text = qval(1).ToString
                End If
                ec.MoveToBeginning()
                Exit Do
            End If
            ' Only the first fetched row is used. Each column becomes a grid row with its name in
            ' cell 0 and its value in cell 1.
            If do_oneval Then
                If noadmparms > 0 And 0 Then
                    For i_parm = 1 To alias_no
                        If Not adm.ParmOK(i_parm) Then Continue For
                        dbrow = xg.DataRows.AddNew
                        t_Renamed = adm.Parameters.Item(i_parm)
                        CType(dbrow, Xceed.Grid.CellRow).Cells.Item(0).Value = t_Renamed.parmname
                        CType(dbrow, Xceed.Grid.CellRow).Cells.Item(1).Value = adm_gen_sql_obj(db, t_Renamed.source, adm, common_name, ignore_err_hand, 0, Nothing, Nothing, False, False, 1, qval, query_colnames, alias_no, False)
                        CType(dbrow, Xceed.Grid.CellRow).EndEdit()
                        dbrow = Nothing
                    Next i_parm
                Else
                    For i_parm = 1 To alias_no
                        If i_parm <= alias_no Then
                            value = CStr(rs.Columns.Item(i_parm).colname)
                        Else
                            value = ""
                        End If
                        adValue = qval(i_parm)
                        ' With more than two parameters, a column whose ParmOK is true shows the
                        ' parameter's name and its evaluated source instead of the raw column. For
                        ' example, with two parameters every row shows the raw column name and
                        ' value.
                        If noadmparms > 2 Then ' Select val parms
                            If adm.ParmOK(i_parm) Then
                                t_Renamed = adm.Parameters(i_parm)
                                value = t_Renamed.parmname
                                adValue = adm_gen_sql_obj(db, t_Renamed.source, adm, common_name, ignore_err_hand, 0, Nothing, Nothing, False, False, 1, qval, query_colnames, alias_no, False)
                            End If
                        End If
                        dbrow = xg.DataRows.AddNew
                        CType(dbrow, Xceed.Grid.CellRow).Cells.Item(0).Value = value
                        CType(dbrow, Xceed.Grid.CellRow).Cells.Item(1).Value = adValue
                        CType(dbrow, Xceed.Grid.CellRow).EndEdit()
                        dbrow = Nothing

                    Next i_parm
                End If
                Exit Do
            End If

            ' In normal mode, each grid column takes the parameter with the same number. For
            ' example, a 5-column grid with 3 parameters fills columns 1 to 3 from the parameters
            ' and sets columns 4 and 5 to "".
            dbrow = xg.DataRows.AddNew
            CType(dbrow, Xceed.Grid.CellRow).EndEdit()
            For i_col = 1 To xg.Columns.Count
                c = CType(dbrow, Xceed.Grid.CellRow).Cells.Item(i_col - 1)
                ' may be more select vals than admparms.  If so, then assume "text" type
                If i_col <= noadmparms Then
                    t_Renamed = adm.Parameters(i_col)
                    adValue = adm_gen_sql_obj(db, t_Renamed.source, adm, common_name, ignore_err_hand, 0, Nothing, Nothing, False, False, 1, qval, query_colnames, alias_no, False)
                Else
                    adValue = ""
                End If
                grid_set_cell_value(c, adValue, qhead(i_col))
                ' Column 2's value is compared, ignoring case, with every selected item. A match
                ' sets cell 0 to True and remembers the row, so when several rows match, the last
                ' one is the row brought into view at allout.
                If i_col = 2 And selected_item IsNot Nothing Then
                    For Each sel As String In selected_item
                        If StrComp(adValue, sel, CompareMethod.Text) = 0 Then
                            CType(dbrow, Xceed.Grid.CellRow).Cells.Item(0).Value = True
                            row_Renamed = dbrow
                        End If
                    Next sel
                End If

                ' A cell is read-only when its parameter has Can_Alter false, and every row gets
                ' the ADM_STATUS_EXISTING tag when set_readonly is set.
                If set_readonly Then
                    If i_col <= noadmparms Then
                        If Not adm Is Nothing Then
                            t_Renamed = adm.Parameters(i_col)
                            c.ReadOnly = Not t_Renamed.Can_Alter
                        End If
                    End If
                End If

                If Not adm Is Nothing Then
                    If hasW Then
                        If i_col <= noadmparms Then
                            t_Renamed = adm.Parameters(i_col)
                            ' The crit test runs after the warn test, so a value that matches both
                            ' ends as "c". For example, it gets a red background with white text
                            ' rather than yellow.
                            col = "n"


                            If adm.Parameters(i_col).warn <> "" Then
                                If adm_set_cellstyle(adValue, t_Renamed.warn) Then
                                    col = "w"
                                End If
                            End If
                            If adm.Parameters(i_col).crit <> "" Then
                                If adm_set_cellstyle(adValue, t_Renamed.crit) Then
                                    col = "c"
                                End If
                            End If

                            Select Case col

                                Case "n"
                                    c.ResetBackColor()
                                    c.ResetForeColor()

                                Case "w"
                                    c.BackColor = System.Drawing.Color.Yellow

                                Case "c"
                                    c.BackColor = System.Drawing.Color.Red
                                    c.ForeColor = System.Drawing.Color.White

                            End Select

                        End If

                    End If
                End If
            Next i_col
            If set_readonly Then
                dbrow.Tag = ADM_STATUS_EXISTING
            End If
            ' Rows at index 0, 100, 200 and so on yield to the message loop, which lets the abort
            ' buttons enabled above receive clicks during a long fetch.
            If dbrow.Index Mod 100 = 0 Then DoEvents()
            ' Column widths are set once, when the 100th row arrives. The resized flag stops
            ' allout from sizing them again.
            If xg.DataRows.Count = 100 And doresize Then
                resized = True
                GridSetColWidth(xg, opt.maxwidthSys(db), False, -1)
            End If

            rc = rs.FetchOne(qval, opt.maxcol(db), Nothing, False, False, True, False, False, True, "", "", "", False, False)
        Loop


endquery:
        If Not rs Is Nothing Then

            ' Any end other than success or no-data takes the error text from the result set. The
            ' result set is closed either way, and rs set to Nothing, so the return from alloutx
            ' passes straight on to allout.
            If rc <> SQL_NO_DATA_FOUND And rc <> SQL_SUCCESS Then
                errmsg = rs.GetError()
            End If
            rs.CloseQuery(calling, True)
            rs = Nothing

            If rc <> SQL_NO_DATA_FOUND And rc <> SQL_SUCCESS Then
                GoTo alloutx
            End If
        End If


allout:
        If Not comabort Is Nothing Then comabort.Enabled = False
        If Not abortbutton Is Nothing Then abortbutton.Enabled = False

        ' do_sqlval returns after disabling the abort buttons, leaving the grid's visibility,
        ' filter, widths and status text untouched.
        If do_sqlval Then
            Exit Sub
        End If

        If Len(fltr) > 0 Then
            If xg.Columns.Count > 0 Then
                ' The only difference between the two calls is the fourth argument, -1 for all
                ' columns and 0 otherwise.
                If filter_allcols Then
                    do_filter_xg(fltr, xg, stat, -1, 0, "object", -1)
                Else
                    do_filter_xg(fltr, xg, stat, 0, 0, "object", -1)
                End If
            End If
        End If

        If doresize And xg.DataRows.Count > 0 And Not resized Then
            GridSetColWidth(xg, opt.maxwidthSys(db), False, -1)
        End If

        ' Display 1st row
        ' Highlight the one that was selected
        ' NB: Error when running VB system under compact mode
        ' (MsgBox:  Current record has been deleted.  Choose Re-query
        ' to find the new current record).
        If xg.DataRows.Count <> 0 Then
            If xg.Columns.Count > 0 Then
                ' A failure while positioning the current row is ignored rather than sent to
                ' errexit, and the normal handler is restored afterwards.
                On Error Resume Next
                xg.CurrentRow = get_first_visible_row(xg)
                If Not row_Renamed Is Nothing Then
                    If row_Renamed.Visible Then

                        CType(row_Renamed, Xceed.Grid.CellRow).Cells.Item(0).BringIntoView()
                    End If
                End If
                On Error GoTo errexit
            End If
        End If
        xg.Visible = True
        stat.Text = format_word("row", xg.DataRows.Count, False) & " loaded"

        Exit Sub

alloutx:
        ' For example, with parameters 1 and 3 set to A and B, the message shows the first 200
        ' characters of the SQL, then "Parm1=A;Parm3=B;", then errmsg, each on its own line.
        value = ""
        For i_parm = 1 To 4
            If sql_parms_value(i_parm) <> "" Then
                value = value & "Parm" & i_parm & "=" & sql_parms_value(i_parm) & ";"
            End If
        Next i_parm
        value = "Processing error at " & calling & vbCrLf & Left(sql, 200) & vbCrLf & IIf(value <> "", value & vbCrLf, "") & errmsg
        If showmsg Then err_msg(value)
        If dbug Then mod_trace(calling, value, "", "", "", "", "", "", "")
        GoTo endquery

errexit:
        ' This message box appears whatever showmsg says, before control returns to endquery and
        ' then allout.
        MsgBox("Error processing: " & Left(sql, 100) & vbCrLf & errmsg)
        err_msg_simple(calling, Err.Description, errmsg)
        GoTo endquery
        Resume Next

nogrid:
        ' Unlike the other exits, this one leaves the abort buttons, visibility and status text as
        ' they were.
        If Not do_sqlval Then
            xg.DataRows.Clear()
        End If
        Exit Sub


    End Sub

End Module
