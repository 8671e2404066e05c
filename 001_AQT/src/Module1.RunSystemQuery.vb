' Runs one of a database's catalog ("system") queries, chosen by statement number, and sends its
' results to a grid, tree node, editor, chart or result array, depending on the query's type code
' and the target panel number. The query text is fetched and amended for the database, and schema,
' object and title names are remapped by the query's parameter type. The work is then routed to
' one of several paths: column info, a saved file read, saved results, a chart file, ODBC catalog
' calls, or SQL run directly or through the disk cache. Module-level state is shared with the
' helpers throughout: errmsg, Parms, numparms, sql_parms_value, rc and the query_results arrays.
' Every path that reaches the done label copies errmsg to gsi_result and restores the connection's
' optbin setting.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports Syncfusion.Windows.Forms.Edit

Imports System.IO
Imports Xceed.Grid

Partial Module Module1
    ''' <summary>
    ''' Returns a window caption, or the text from disp_column_info_xg on the column-info paths, and
    ''' "" otherwise; the status or error text goes back through gsi_result. The ByRef flags
    ''' read_from_cache and procok report cache use and tree-loading outcome to the caller.
    ''' </summary>
    Function get_system_info_xg(ByRef xg As Xceed.Grid.GridControl, ByRef gridno As Short, ByRef stmtno As Short, ByRef db As AQTDatabase, ByRef gsi_result As String, ByRef creator As String, ByRef Tname As String, ByRef dbname As String, ByRef showpref As Boolean, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As Button, Optional ByRef ec As EditControl = Nothing, Optional ByRef creator_id As String = "", Optional ByRef tname_id As String = "", Optional ByRef objtype As String = "", Optional ByRef basenode As System.Windows.Forms.TreeNode = Nothing, Optional ByRef filter_Renamed As String = "", Optional ByVal abortbutton As System.Windows.Forms.ToolStripButton = Nothing, Optional ByRef xc As Xceed.Chart.ChartControl = Nothing, Optional ByVal appendmode As Boolean = False, Optional ByVal tabtype As String = "T", Optional ByVal get_from_cache As Boolean = False, Optional ByRef read_from_cache As Boolean = False, Optional ByRef procok As Boolean = False, Optional ByVal tname_id2 As String = "") As String

        Dim change_db_name As Boolean
        Dim save_useunicode As Short
        Dim tvobjcount As Integer
        Dim use_cache As Boolean
        Dim objcount As Integer

        Dim schemaname As String
        Dim stmtno2 As Short
        Dim group As AQTDBGroup
        Dim get_sys_info_msg As String = "GetSystemInfo"
        Dim sys_qry As String
        Dim labeltxt, sysqry_type As String
        Dim rowlim As Integer
        Dim keycol As Boolean
        Dim maintitle As String

        Dim result As String
        Dim querytext As String
        Dim resultp As Boolean
        Dim sqlstate As String
        Dim cols As Microsoft.VisualBasic.Collection
        Dim sys_colinfo As Microsoft.VisualBasic.Collection
        Dim diskcache As DiskCache
        Dim result2 As Short
        Dim chartname As String
        Dim sys_query As ExSysQuery

        ' Only read at the end, to trace elapsed time when debugging is on.
        Dim timer As New aqttimer(1)

        get_system_info_xg = ""

        ' These output flags are reset first, so callers never see values left over from an
        ' earlier call when this one exits early.
        read_from_cache = False
        procok = False

        Try
            If db Is Nothing Then
                err_msg_debug(get_sys_info_msg, "db nothing", "")
                Exit Function
            End If

            ' Both exits here happen before optbin is saved, so nothing needs restoring.
            If db.dbobj Is Nothing Then
                err_msg_debug(get_sys_info_msg, "dbobj nothing", "")
                Exit Function
            End If

            group = db.db_group
            sys_qry = ""
            keycol = False
            stmtno2 = 0
            result = ""
            sysqry_type = ""
            result2 = 0
            querytext = ""
            schemaname = ""
            labeltxt = ""
            maintitle = ""
            cols = Nothing
            resultp = False
            sqlstate = ""

            If dbug Then
                mod_trace(get_sys_info_msg, "Query=" & stmtno, "Parms=" & creator & "," & _
                            Tname & "," & creator_id & "," & tname_id & "," & dbname)
            End If

            ' The shared error text is cleared because later branches test it to decide whether a
            ' helper succeeded.
            Temp = ""
            errmsg = ""
            gsi_result = ""
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            sys_query = Get_System_Query(db, stmtno)
            If sys_query Is Nothing Then
                Exit Function
            End If

            sys_qry = sys_query.text

            sysqry_type = sys_query.type
            If sys_qry = "" Then
                ' An empty query jumps to done with change_db_name still False, so optbin is left
                ' untouched instead of being overwritten with the uninitialised saved value.
                GoTo done
            End If

            schemaname = creator
            labeltxt = Tname
            maintitle = ""
            ' The text is amended for the database before any database-name substitution, and only
            ' a non-empty dbname triggers that substitution.
            sys_qry = amend_system_query(db, sys_qry, dbname, sys_query.schemalist_query)

            If Len(dbname) > 0 Then
                sys_qry = change_sql_database(db, sys_qry, dbname)
            End If


            ' optbin is forced to 1 for the run of the query and restored at done; change_db_name
            ' marks that the saved value is valid.
            save_useunicode = db.dbobj.Options.optbin
            db.dbobj.Options.optbin = 1
            change_db_name = True

            stat.Text = "Processing query - please wait"


            ' Column-info queries bypass the SQL text and are handled entirely by get_colinfo; the
            ' grid is cleared if errmsg comes back non-empty.
            If sysqry_type = "C" Then
                If gridno = 3 Then
                    stmtno2 = 1 ' retrieve compressed option for query
                Else
                    stmtno2 = 3 ' get all column info for this particular object
                End If

                result2 = get_colinfo(db, "", schemaname, labeltxt, dbname, creator_id, tname_id, stat, ca, True, False, False, "", abortbutton, False, tabtype, True)

                If Len(errmsg) = 0 Then
                    If xg Is Nothing Then
                    Else
                        get_system_info_xg = disp_column_info_xg(db, xg, result2, schemaname, labeltxt)
                    End If
                Else
                    If Not xg Is Nothing Then
                        xg.DataRows.Clear()
                    End If
                End If

                GoTo done
            End If

            ' Without a shown prefix and with no schema, the names shift one slot left: creator ""
            ' and Tname "ORDERS" give schemaname "ORDERS" and labeltxt "".
            If Not showpref And Len(schemaname) = 0 Then
                schemaname = labeltxt
                labeltxt = maintitle
                maintitle = ""
            End If


            ' For type "O" on a database with no owner concept, a single name is used; an empty
            ' schema first takes the label's value.
            If (sysqry_type = "O" And db.dbms_owner = "") Then
                If Len(schemaname) > 0 Then
                    labeltxt = ""
                Else
                    schemaname = labeltxt
                    labeltxt = ""
                End If
            End If

            ' The caption is built from the display names before the parameter-type remapping
            ' below replaces them with ids.
            get_system_info_xg = get_window_caption(db, Val(stmtno), schemaname, labeltxt)

            ' parm_type decides which ids feed the three query parameters: "1" puts one id in the
            ' schema slot (tname_id preferred), "2"/"3" use creator_id (falling back to creator)
            ' plus tname_id, "4" sets the title slot, and "5" sets the table and column slots.
            Select Case sys_query.parm_type

                Case "1"
                    'Both schema and object parms come from the ids
                    labeltxt = ""

                    If tname_id <> "" Then
                        schemaname = tname_id
                    Else
                        schemaname = creator_id
                    End If

                Case "2", "3"
                    'usually searching on table name (wildcard ok)

                    schemaname = creator_id
                    If schemaname = "" Then
                        schemaname = creator
                    End If
                    labeltxt = tname_id

                Case "4"
                    maintitle = tname_id
                    If maintitle = vbNullString Then
                        maintitle = ""
                    End If


                    'A table name and column name are required if the query is querying for column info only
                Case "5"
                    labeltxt = tname_id
                    maintitle = tname_id2
            End Select

            ' This sentinel means tname_id names a file whose text is shown in the editor, so ec
            ' must be supplied; errmsg carries the status on success too, e.g. a 15000-byte file
            ' gives "First 10K bytes of the query text shown".
            If sys_qry = AQT_QUERY Then
                rowlim = 10240
                If Not stat Is Nothing Then
                    stat.Text = "Reading file..."
                End If

                querytext = get_query_text(tname_id, errmsg, rowlim)
                ec.Text = querytext
                ec.MoveToBeginning()

                If errmsg = "" Then
                    errmsg = "Query text"
                    If FileSize(tname_id) > rowlim Then
                        errmsg = "First 10K bytes of the " & errmsg.ToLower & " shown"
                    End If
                End If

                result = errmsg
                GoTo done
            End If


            'saved results
            If Left(sys_qry, 3) = AQT_GRD Then
                ' The fourth character selects the view of saved results: 1 shows the saved SQL in
                ' the editor, 2 fills the grid with details, and 3 does nothing.
                Select Case Mid(sys_qry, 4, 1)
                    Case 1
                        querytext = saved_results_sql(tname_id)

                        ec.Text = querytext
                        ec.MoveToBeginning()
                        If errmsg = "" Then errmsg = "SQL Text"
                    Case 2
                        disp_savedquery_info_xg(xg, tname_id)
                        If errmsg = "" Then errmsg = "Details"
                    Case 3
                End Select

                GoTo done
            End If

            'chart related query
            If Left(sys_qry, 3) = AQT_XCF Then
                ' A chart name without a directory is looked for in the query directory; a missing
                ' file leaves an error message and skips loading.
                chartname = tname_id
                If file_dir(chartname) = "" Then
                    chartname = opt.querydir.value & "\" & chartname
                End If
                If Not fileexists(chartname) Then
                    errmsg = "Error: chart file " & chartname & " does not exist"
                    GoTo done
                End If
                Select Case Mid(sys_qry, 4, 1)
                    Case 1
                        ' The loaded AQTChart is kept in the chart control's Tag, along with its
                        ' file name, for later use with that control.
                        Dim xcf As New AQTChart(xc)
                        xcf.LoadLayoutFile(xc, chartname)
                        xcf.saveFileName = chartname
                        xc.Tag = xcf

                    Case 2
                        disp_savedchart_info(xc, Tname, xg, chartname)

                End Select

                GoTo done
            End If


            ' ODBC connections answer most catalog queries through driver catalog calls rather
            ' than SQL; only type "M" falls through to the SQL path.
            If db.useodbc And sysqry_type <> "M" Then

                db.last_active = TimeString


                Select Case sysqry_type

                    Case "S"
                        If gridno = 1 Then
                            GetODBCSchemas(db, sys_qry, basenode)
                        Else
                            GetODBCTables_xg(db, xg, schemaname, sys_qry, objtype, filter_Renamed)
                        End If
                    Case "T"
                        If showpref Then
                            get_tab_odbc_xg(db, schemaname, sys_qry, xg, basenode, objtype, filter_Renamed, showpref)
                        Else
                            get_tab_odbc_xg(db, "%", sys_qry, xg, basenode, objtype, filter_Renamed, showpref)
                        End If
                    Case "A"
                        get_odbc_tabacc_xg(db, xg, schemaname, labeltxt, showpref)
                    Case "P"

                        get_odbc_pk_xg(db, xg, schemaname, labeltxt, dbname)
                    Case "B"
                        If db.aqt_type = "I" Then
                            'changed 8-7-09 to limit proc info to dbname param because query returns catalogname for DB2
                            get_odbc_procparm_xg(db, xg, schemaname, labeltxt, dbname)
                        Else
                            get_odbc_procparm_xg(db, xg, schemaname, labeltxt)
                        End If
                    Case "F"
                        get_odbc_fk_xg(db, xg, schemaname, labeltxt, "D")

                        'get list of indexes on a table
                    Case "I"
                        get_odbc_index_xg(db, xg, schemaname, labeltxt)
                    Case "R"
                        get_odbc_fk_xg(db, xg, schemaname, labeltxt, "F")

                    ' The view text comes from get_access_viewdefn rather than the query; for "Q"
                    ' and "V" it is placed as a single cell in query_results, which is allocated
                    ' first when its limit is still 0.
                    Case "Q", "X", "V"
                        sys_qry = get_access_viewdefn(db, Tname)
                        If sysqry_type = "Q" Or sysqry_type = "V" Then
                            If query_results_limit = 0 Then
                                query_results_limit = 1
                                ReDim query_results(500, query_results_limit + 1)
                            End If
                            query_results_rows = 1
                            query_results_cols = 1
                            query_results(1, 1) = sys_qry
                            get_viewdef_xg(db, xg, gridno, sysqry_type, creator, Tname, creator_id, tname_id, keycol, stat, ca, ec, abortbutton)
                        Else
                            ec.Text = sys_qry
                            ec.MoveToBeginning()
                        End If

                End Select
                ' This status line reads xg's row count, so this path expects a grid even for
                ' schema loads into the tree.
                stat.Text = format_word("object", xg.DataRows.Count, False) & " displayed"
                GoTo done
            End If

            'a SHOW query is flagged for replace_parms
            resultp = False
            ' SHOW statements on these two database types are flagged so replace_parms treats them
            ' differently.
            If db.aqt_type = "R" Or db.aqt_type = "Y" Then
                If StrComp(Left(sys_qry, 5), "show ", CompareMethod.Text) = 0 Then
                    resultp = True
                End If
            End If


            ' replace_parms counts substituted parameters into numparms, which is reset here so
            ' the caption check below sees only this query's count.
            numparms = 0

            ' Parameters are substituted directly into the text when parameter markers cannot be
            ' used: the option is off, the type is "O", the statement is a SHOW, or the group
            ' disables them.
            If opt.useparms(db) = False Or sysqry_type = "O" Or resultp _
                Or Not group.useparms Then
                Parms(1) = schemaname
                Parms(2) = labeltxt
                Parms(3) = maintitle
                sys_qry = replace_parms(sys_qry, Parms, numparms, resultp)
            End If

            ' A query with one parameter and no parm_type gets a caption naming only the creator.
            If numparms = 1 And Trim(sys_query.parm_type) = "" And Len(creator) > 0 And Len(Tname) > 0 Then
                get_system_info_xg = get_window_caption(db, Val(stmtno), creator)
            End If


            'determine type of panel this query will be returned in 
            keycol = gridno = 4


            'replace fixed information in query
            sql_parms_value(1) = schemaname
            ' sql_parms_value holds the same three values for helpers that bind them as parameters
            ' instead of substituting text.
            sql_parms_value(2) = labeltxt
            sql_parms_value(3) = maintitle


            ' Types "S" and "T" load column data into cols and show it as detail rows; keycol,
            ' true only for panel 4, changes that layout.
            If sysqry_type = "S" Or sysqry_type = "T" Then
                disp_colinfo_array_new(db, sys_qry, stat, ca, , , , , cols, abortbutton, -1, sqlstate)
                disp_colinfo_detail_xg(xg, keycol, sysqry_type, cols)
            ElseIf sysqry_type = "X" Or sysqry_type = "W" Then
                rc = disp_colinfo_oneval_xg(db, xg, sys_qry, gridno, keycol, result, stat, ca, ec)
            ElseIf sysqry_type = "V" Or sysqry_type = "Q" Then
                disp_colinfo_array_new(db, sys_qry, stat, ca, , "text", , , Nothing, abortbutton, -1, sqlstate)
                get_viewdef_xg(db, xg, gridno, sysqry_type, creator, Tname, creator_id, tname_id, keycol, stat, ca, ec, abortbutton)
            ElseIf sysqry_type = "A" Then
                If db.aqt_type = "O" Or db.aqt_type = "M" Or db.aqt_type = "E" Then
                    disp_access_grid_xg(db, xg, keycol, sys_qry, stat, ca, objtype)
                Else
                    rc = disp_colinfo_xg(db, xg, sys_qry, stmtno, gridno, objtype, result, stat, ca, filter_Renamed, , abortbutton, sqlstate, False)
                End If
            ElseIf sysqry_type = "O" Then
                ' For type "O" the first character of the query text picks the ODBC catalog call;
                ' the exact text "IC" asks for index columns rather than indexes.
                Select Case Left(sys_qry, 1)
                    Case "S"
                        If Not basenode Is Nothing Then
                            GetODBCTables_xg(db, xg, schemaname, sys_qry, objtype, filter_Renamed)
                        End If
                    Case "T"
                        If showpref Then
                            get_tab_odbc_xg(db, Tname, sys_qry, xg, basenode, objtype, filter_Renamed, showpref)
                        Else
                            get_tab_odbc_xg(db, "%", sys_qry, xg, basenode, objtype, filter_Renamed, showpref)
                        End If
                    Case "P"
                        get_odbc_pk_xg(db, xg, schemaname, labeltxt, dbname)
                    Case "D"
                        get_odbc_fk_xg(db, xg, schemaname, labeltxt, "D")
                    Case "F"
                        get_odbc_fk_xg(db, xg, schemaname, labeltxt, "F")
                    Case "B"
                        If db.aqt_type = "I" Then
                            'changed 1-16-09 v10 to limit proc info to dbname param because query returns catalogname for DB2
                            get_odbc_procparm_xg(db, xg, schemaname, labeltxt, dbname)
                        Else
                            get_odbc_procparm_xg(db, xg, schemaname, labeltxt)
                        End If
                    Case "I"
                        Select Case sys_qry
                            Case "IC"
                                get_odbc_indexcols_xg(db, xg, schemaname, labeltxt)
                            Case Else
                                get_odbc_index_xg(db, xg, schemaname, labeltxt)
                        End Select
                End Select

            Else

                ' The general SQL path: when the disk-cache option is on, panels other than 1
                ' first try cached results, and any error discards them.
                sys_colinfo = Nothing
                cols = Nothing
                If gridno <> 1 Then
                    'cache column info for all but the (sometimes big) schema queries
                    use_cache = opt.use_disk_cache_objects(db)
                End If


                If use_cache Then
                    If gridno = 1 Then
                        diskcache = db.CacheA
                    Else
                        diskcache = db.CacheB
                    End If

                    sys_colinfo = get_system_info_coll(db, sys_qry, stmtno, cols, stat, ca, schemaname, labeltxt, maintitle, get_from_cache, errmsg, read_from_cache, diskcache)

                    If errmsg <> "" Then
                        sys_colinfo = Nothing
                    End If
                End If

                ' Panels 3 to 7 always run the query live.
                If (gridno > 2 And gridno < 8) Then
                    rc = disp_colinfo_xg(db, xg, sys_qry, stmtno, gridno, objtype, result, stat, ca, filter_Renamed, , abortbutton, sqlstate, False)
                    ' On database type "O", a foreign-key query that returns no rows falls back to
                    ' listing the columns of "(select * from name)", with the bare table name used
                    ' for the public schema.
                    If sysqry_type = "F" Then
                        If db.aqt_type = "O" And xg.DataRows.Count = 0 Then
                            If schemaname = AQT_PUBLIC Then
                                sys_qry = labeltxt
                            Else
                                sys_qry = get_tabname(db, schemaname, labeltxt)
                            End If
                            sys_qry = "(select * from " & sys_qry & ")"
                            result2 = get_colinfo(db, sys_qry, "", "", "", "", "", stat, ca, True, False, False, "", Nothing, False, "T", True)
                            If Len(errmsg) = 0 Then
                                If xg Is Nothing Then
                                Else
                                    get_system_info_xg = disp_column_info_xg(db, xg, result2, schemaname, labeltxt)
                                End If
                            Else
                                gsi_result = errmsg
                            End If
                        End If
                    End If
                End If


                ' Panel 1 fills a tree node through the A cache, filtered by filter_Renamed; the
                ' existing schema list is passed only when this is the group's schema query.
                If gridno = 1 Then
                    If Not basenode Is Nothing Then
                        Dim schemalist As Microsoft.VisualBasic.Collection
                        If stmtno = db.db_group.schema_query Then
                            schemalist = db.schemalist
                        Else
                            schemalist = Nothing
                        End If

                        sys_colinfo = get_system_info_coll(db, sys_qry, stmtno, cols, stat, ca, schemaname, labeltxt, maintitle, get_from_cache, errmsg, read_from_cache, db.CacheA)

                        If errmsg <> "" Then
                            GoTo done

                        End If

                        sys_colinfo = collection_filter2(sys_colinfo, filter_Renamed)

                        disp_colinfo_tv_coll(db, basenode, sys_colinfo, schemalist, objcount, procok)
                    End If
                End If

                ' Panel 2 attaches suggestion items from the schema object when this is the
                ' group's table query, and uses the cached collection when one was read, otherwise
                ' the live query.
                If gridno = 2 Then
                    Dim schemavar As schemaobj

                    Dim cols_sug As Microsoft.VisualBasic.Collection
                    cols_sug = Nothing
                    If stmtno = db.db_group.table_query Then
                        schemavar = get_schemaobj(db, schemaname)
                        If Not schemavar Is Nothing Then
                            cols_sug = schemavar(opt.Intellisense_MaxItems.value)
                        End If

                    End If


                    If Not sys_colinfo Is Nothing Then
                        rc = disp_colinfo_coll(db, xg, sys_colinfo, stmtno, cols, gridno, objtype, result, stat, ca, filter_Renamed, cols_sug, appendmode)
                    Else
                        rc = disp_colinfo_xg(db, xg, sys_qry, stmtno, gridno, objtype, result, stat, ca, filter_Renamed, cols_sug, abortbutton, sqlstate, appendmode)
                    End If
                End If

                ' Panel 8 loads a tree node straight from the live query, without the cache.
                If gridno = 8 Then
                    If Not basenode Is Nothing Then
                        rc = disp_colinfo_tv_new(db, basenode, sys_qry, stat, ca, , tvobjcount, procok)
                    End If
                End If

                ' Panel 9 only fills the result arrays and displays nothing itself.
                If gridno = 9 Then
                    disp_colinfo_array_new(db, sys_qry, stat, ca, , , , , Nothing, abortbutton, -1, sqlstate)
                End If
            End If


            If db.aqt_type = "V" Then
                ' On database type "V", an error with SQLSTATE S1000 is reported as an empty
                ' catalog rather than as a failure.
                If Not errmsg = "" And sqlstate = "S1000" Then
                    errmsg = "No objects defined"
                End If
            End If

        Catch ex As Exception
            ' After logging, control falls through to done, so cleanup still runs after an
            ' exception.
            err_msg_simple(get_sys_info_msg, ex, "")
            gsi_result = errmsg
        End Try

done:
        ' gsi_result mirrors errmsg on every path that reaches here, including successful ones,
        ' where it may hold a status text.
        gsi_result = errmsg
        'clear any extraneous row selected in grid
        If Not xg Is Nothing Then
            ' The grid's current row is cleared so no row left selected by the load stays
            ' highlighted.
            xg.CurrentRow = Nothing
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

        If dbug Then
            mod_trace(get_sys_info_msg, timer.GetElapsed)
        End If

        ' Restored only when optbin was saved, which excludes the early jump for an empty query.
        If change_db_name Then
            db.dbobj.Options.optbin = save_useunicode
        End If

    End Function

End Module
