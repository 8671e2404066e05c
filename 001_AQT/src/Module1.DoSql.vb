' Runs one SQL request from start to finish. It returns early for a missing connection and hands
' tool commands and "(db2)" commands to other routines. Otherwise it rewrites the text
' (parameters, row limits for each database type, unicode), then prepares it, binds parameters,
' executes it and reads output parameters back. Rows then go, by showgrid, to get_data_file or to
' get_data_xg, and later result sets are read by jumping back to GetNextResultSetSP_LoopBack.
' Exits pass through labels: exit_sub closes the query unless it must stay open,
' display_free_results records timing, audit and history, and exit_sub_with_flag_view marks
' failure so check_autoconnect may restart from ReDoIt.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Win32
Imports System.Globalization.CultureInfo
Imports AQT.Security
Imports System.IO
Partial Module Module1

    ''' <summary>
    ''' Reports only through ByRef arguments. procok is False on failure and result holds the error,
    ''' or the gathered status text on success. numcols, querycols and sqlstate are also written
    ''' back. q is set to Nothing once the query is closed, and stays open for the caller when rows
    ''' remain or showgrid is LI, LE or P.
    ''' </summary>
    Public Sub do_sql_new(ByRef db As AQTDatabase, ByVal sqlline As String, ByRef maxrows As Integer, ByRef maxcollen As Integer, ByRef xg As Xceed.Grid.GridControl, ByVal showgrid As String, ByRef procok As Boolean, ByRef result As String, ByRef numcols As Integer, Optional ByRef storedproc As Boolean = False, Optional ByRef s As System.Windows.Forms.ToolStripStatusLabel = Nothing, Optional ByRef ca As System.Windows.Forms.Button = Nothing, Optional ByRef q As aqtdbinterface.aqtquery = Nothing, Optional ByRef gotparms As Boolean = False, Optional ByRef syntaxcheck As Boolean = False, Optional ByRef showmsgs As Boolean = False, Optional ByRef always_sync As Boolean = False, Optional ByVal showblobsasfiles As Boolean = True, Optional ByRef dbasql_form As dbasql = Nothing, Optional ByRef dbadata_form As dbadata = Nothing, Optional ByRef systemquery As Boolean = False, Optional ByRef allowmult As Boolean = False, Optional ByRef fetchgroup As Short = 1, Optional ByVal doexec As Boolean = False, Optional ByRef startrow As Integer = 1, Optional ByVal do_sql_history As Boolean = False, Optional ByRef do_sqlserver_explain As Boolean = False, Optional ByRef keep_abort_button_active As Boolean = False, Optional ByRef get_first_result_set As Boolean = False, Optional ByRef enable_get_more_rows As Boolean = True, Optional ByRef always_show_blobs_as_files As Boolean = False, Optional ByRef use_pass_parm_info As Boolean = False, Optional ByRef do_not_replace_parms As Boolean = False, Optional ByRef dbagui_form As dbagui = Nothing, Optional ByRef append_data As Boolean = False, Optional ByRef called_from_dbalog As Boolean = False, Optional ByRef newdb As AQTDatabase = Nothing, Optional ByRef layoutfile As String = "", Optional ByRef querycols As Collection = Nothing, Optional ByVal queryparms As Collection = Nothing, Optional ByVal abortbutton As System.Windows.Forms.ToolStripButton = Nothing, Optional ByVal PauseButton As System.Windows.Forms.ToolStripButton = Nothing, Optional ByVal qr As AQTQueryReq = Nothing, Optional ByRef sqlstate As String = "")

        Dim i As Integer
        Dim replace_mode As Short
        ' Errors jump to do_sql_new_abnormal. An "Automation error" resumes at the next statement,
        ' and any other error fails the run.
        On Error GoTo do_sql_new_abnormal
        Dim same, donemult As Boolean
        Dim eparm, eparm1 As aqtdbinterface.aqtparminfo
        Dim query_caption As String
        Dim ix As Boolean
        Dim obdb As aqtdbinterface.aqtdb
        Dim sqlstatus_run As String
        Dim more_rows, got_binds, do_audit, get_data, add_limit, multresults As Boolean
        Dim quotedsql As String
        Dim daform As dbadata
        Dim sqlfrm As dbasql
        Dim do_row_count, isdatawin, got_out_parms, trace_it, get_longer_data, grid_shown As Boolean
        Dim msg As String
        Dim newname As Boolean
        Dim MODNAME As String = "do_sql"
        Dim displaygrid_loop As Boolean
        Dim rowcount_on_prepare As Long
        Dim msgbox_text As String
        Dim multresularrcount As Boolean
        Dim lastparmcount As Short
        Dim nextword As String
        Dim parmno As Short
        Dim crdb, is_in_transaction As Boolean
        Dim ss As String
        Dim elapsed As Double
        Dim loopcnt As Short = 0
' Restart point used after check_autoconnect returns True. Everything declared below is set up
' again, so a retry starts from fresh per-run state, while loopcnt, declared above, keeps its
' value across retries and is passed to check_autoconnect.
ReDoIt:
        Dim numrows As Integer = 0
        numcols = 0
        Dim aa() As String
        Dim saveparmlaststart As Integer
        Dim resultset_num As Short
        Dim query_heading As String
        Dim pointer As query_info
        Dim col_info As Short
        Dim status_text, interim_sql_string As String
        Dim callsp As Boolean
        Dim query_name_from_readquery As String
        Dim safecommit As Boolean = False
        query_name_from_readquery = ""
        quotedsql = ""
        interim_sql_string = ""
        isdatawin = False
        do_audit = False
        status_text = ""
        query_heading = ""
        newname = False
        query_caption = ""
        got_binds = False
        multresularrcount = False
        msg = ""
        msgbox_text = ""
        displaygrid_loop = False
        ix = False
        resultset_num = 0
        more_rows = False
        trace_it = False
        multresults = False
        same = False
        donemult = False
        add_limit = False
        got_out_parms = False
        Dim rowcount_options As Integer = 0
        Dim timestart As TimeSpan
        Dim gd As Double
        Dim rowcount_options_set As Boolean = False
        callsp = False
        do_row_count = False
        saveparmlaststart = 0
        grid_shown = False
        ' querycols is always cleared. queryparms is kept only when the caller supplies parameters
        ' for a stored procedure or through use_pass_parm_info, so values from an earlier run do
        ' not carry over; otherwise it is refilled from the query after the prepare.
        querycols = Nothing
        If Not storedproc And Not use_pass_parm_info Then
            queryparms = Nothing
        End If
        Dim dataxg As Xceed.Grid.GridControl = Nothing
        sqlstatus_run = ""
        sqlstate = ""
        procok = True
        resultset_num = 1
        msg = ""
        got_binds = False
        errmsg = ""
        diagrec = ""
        return_parms = ""
        ' An explain request forces the direct path, but column-only mode C clears it again, so C
        ' wins when both are set.
        If do_sqlserver_explain Then doexec = True
        If showgrid = "C" Then doexec = False
        get_longer_data = False
        ' A startrow above 1 marks a request for further rows; see the jump to
        ' report_query_caption below.
        do_row_count = startrow > 1
        gd = CDbl(0)
        ' if no DB connection - get out asap:
        If db Is Nothing Then
            procok = False
            result = DB_NOTHING
            Exit Sub
        End If
        obdb = db.dbobj
        If obdb Is Nothing Then
            procok = False
            result = "Database has been closed"
            Exit Sub
        End If
        ' From here on qr is never Nothing, so later code can read qr.queryname without a check.
        If qr Is Nothing Then
            qr = New AQTQueryReq
        End If
        pointer = New query_info
        get_data = (Left(showgrid, 1) = "F")
        daform = Nothing
        ' check_date_expired is called only when the stored check date differs from today.
        If date_expiry_checked <> Today Then
            check_date_expired()
        End If
        ' LE mode only passes parameter values. They are copied from queryparms to q.SetParms,
        ' then control skips all text rewriting and the prepare and reaches the execute step
        ' below; the query is left open at exit.
        If showgrid = "LE" Then
            'called from executed dbaparms
            'build the bind parameters and return them
            numparms = queryparms.Count
            If numparms > 0 Then
                ' ReDim gives slots 0 to numparms and filling starts at 1. For example, two
                ' parameters give aa(0..2), with aa(0) left empty.
                ReDim aa(numparms)
                i = 0
                For Each parm As aqtdbinterface.aqtparminfo In queryparms
                    ' query parm value
                    i = i + 1
                    aa(i) = parm.parmvalue
                Next
                q.SetParms(aa)
            End If
        Else
            If philc And db.Name = "Netezza" Then
                sqlline = Replace(sqlline, "admin._", "admin.")
            End If
            donemult = False
            ' Mode A with a grid supplied becomes S with donemult set, so each statement's rows go
            ' into one data window (dbadata_form when given) instead of a window each. Without a
            ' grid, A is left as it is.
            If showgrid = "A" Then
                If xg IsNot Nothing Then
                    ' multiple results sets displayed in the same data window
                    showgrid = "S"
                    donemult = True
                    If Not dbadata_form Is Nothing Then
                        daform = dbadata_form
                    End If
                End If
            End If
            ' A request for further rows skips parameter replacement, limit clauses, prepare and
            ' execute, and goes straight to caption and display using the query passed in through
            ' q.
            If do_row_count Then GoTo report_query_caption
            ' Parameter markers are substituted only for user queries, and never in batch mode.
            If opt_enable_parms And Not systemquery And Not batchmode Then sqlline = parms_replace(sqlline)
            ' Commands recognised by isaqtcomm never reach the database here. A non-empty return
            ' from interpret_aqtcomm is an error; otherwise the status text becomes the result,
            ' and an include file named by the command runs as a batch before returning.
            If isaqtcomm(sqlline) Then
                include_fname = ""
                result = interpret_aqtcomm(sqlline, db, newdb, status_text, s, ca, abortbutton)
                If Len(result) <> 0 Then
                    procok = False
                Else
                    result = status_text
                End If
                If include_fname <> "" Then
                    procok = process_batch_file(newdb, include_fname, include_delim, 1)
                End If
                Exit Sub
            End If
            ' File-output modes fetch blob values inline instead of writing them out as separate
            ' files.
            If Left(showgrid, 1) = "F" Then
                showblobsasfiles = False
            End If
            ' The prefix is matched without regard to case and the rest goes to run_db2_command.
            ' For example, "(db2) list" passes " list", with its leading space kept. procok is set
            ' True whatever happens, and errmsg becomes the result.
            If StrComp(strLeft(sqlline, 5), "(db2)", CompareMethod.Text) = 0 Then
                ' run db2 command
                sqlline = Mid(sqlline, 6)
                run_db2_command(db, sqlline, s, True, "", batchmode)
                new_smode = ""
                result = errmsg
                procok = True
                Exit Sub
            End If
            ' With execdirect on, a statement without a "?" marker is flagged as doexec, and that
            ' flag skips the separate q.Execute step further down.
            If opt.execdirect(db) Then
                If InStr(sqlline, "?") = 0 Or got_binds Then doexec = True
            End If
            db.last_active = TimeString
            If philc And db.Name = "TEST390" Then
                sqlline = Replace(sqlline, "SYSIBM", "DB2390V6", , , CompareMethod.Text)
            End If
            ' T behaves as S from here on. newname records that it was T, and later locks the data
            ' window against reuse.
            If showgrid = "T" Then
                showgrid = "S"
                newname = True
            Else
                newname = False
            End If
            result = ""
            abort = False
            quotedsql = ""
            ' history option
            If do_sql_history Then
                ' When the same trimmed text on the same connection is already the last unsaved
                ' history entry, this run is not written to history again. SQLHistory is still
                ' initialised so the code after it can fill in result and timing.
                If SQLHistory.sqltext = Trim(sqlline) And SQLHistory.dbs = db.Name And SQLHistory.savedas = "" Then
                    ' we just did this command - so don't repeat in history window
                    do_sql_history = False
                End If
                SQLHistory.Init(db, sqlline, "", "")
            End If
            ' System queries are taken as SELECT without parsing. For aqt_type Y, a "show "
            ' statement sets got_binds, which makes the parameter replacement below run.
            If systemquery Then
                pointer.type = "SEL"
                pointer.sql = sqlline
                If db.aqt_type = "Y" Then
                    If StrComp(Left(sqlline, 5), "show ", CompareMethod.Text) = 0 Then
                        got_binds = True
                    End If
                End If
            Else
                ' The text is saved before splitsql_queryinfo classifies it into pointer and
                ' restored afterwards, so the statement that runs is the text as it was before
                ' classification.
                interim_sql_string = sqlline
                splitsql_queryinfo(db, sqlline, pointer, False, False)
                If Not storedproc And pointer.procquery Then
                    procname = pointer.procname
                End If
                sqlline = interim_sql_string
            End If
            If db.aqt_type = "C" Then
                If pointer.type = "EXP" Then
                    sqlline = clean_text(sqlline, 0)
                End If
            End If
            ' The DB2 row limit is added only for SELECTs when more-rows fetching is off, no data
            ' is being exported and maxrows is positive. For example, maxrows 500 appends " Fetch
            ' First 500 Rows Only Optimize for 500 Rows".
            If opt.add_fetch_rows_for_db2(db) And db.db2type And Not systemquery And Not opt.allow_more_rows(db) And Not get_data Then
                add_limit = False
                If maxrows > 0 And StrComp(Left(sqlline, 6), AQT_SELECT, CompareMethod.Text) = 0 Then
                    ' only if no fetch clause (use instr as subselects will have a fetch clause)
                    If systemquery Then
                        add_limit = True
                    Else
                        ' The clause is added only when none of the words fetch, optimize or "with
                        ' ur" appears anywhere in the text, including subselects and names.
                        add_limit = InStr(1, sqlline, "fetch", CompareMethod.Text) = 0 And InStr(1, sqlline, "optimize", CompareMethod.Text) = 0 And InStr(1, sqlline, "with ur", CompareMethod.Text) = 0
                    End If
                    If add_limit Then
                        sqlline = sqlline & " Fetch First " & maxrows & " Rows Only Optimize for " & maxrows & " Rows"
                    End If
                End If
            End If
            ' The row-count option uses maxrows, except that it is 0 for system queries, for
            ' maxrows = MAXROWSLIMIT, or when more-rows fetching is on. set_rowcount is called
            ' only when the value differs from db.last_rowcount. rowcount_options_set lets file
            ' export reset the limit later.
            If opt.rowcount(db) And db.sqltype And Not get_data Then
                If systemquery Or maxrows = MAXROWSLIMIT Then
                    rowcount_options = 0
                Else
                    rowcount_options = maxrows
                End If
                If opt.allow_more_rows(db) And maxrows <> MAXROWSLIMIT Then
                    rowcount_options = 0
                End If
                If db.last_rowcount <> rowcount_options Then
                    set_rowcount(db, rowcount_options)
                End If
                rowcount_options_set = True
            End If
            ' limit option for Postgres:
            If opt.postgres_setlimit(db) And (db.aqt_type = "P" Or db.aqt_type = "Y") And Not systemquery And Not opt.allow_more_rows(db) And Not get_data Then
                If maxrows > 0 And StrComp(Left(sqlline, 6), AQT_SELECT, CompareMethod.Text) = 0 Then
                    add_limit = True
                    saveparmlaststart = InStr(1, sqlline, " limit ", CompareMethod.Text)
                    If saveparmlaststart > 0 Then
                        If IsNumeric(Mid(sqlline, saveparmlaststart + 7)) Then add_limit = False
                    End If
                    If add_limit Then sqlline = sqlline & " Limit " & maxrows
                End If
            End If
            ' add top/sample clause to teradata selects
            If db.aqt_type = "R" And Not systemquery And Not opt.allow_more_rows(db) And Not get_data Then
                ' Only statements starting "sel" (which includes "select") get a Sample or Top
                ' clause. The sample check mirrors the limit check, with the number starting 8
                ' characters after " sample ".
                If maxrows > 0 And StrComp(Left(sqlline, 3), "sel", CompareMethod.Text) = 0 Then
                    If opt.teradata_add_sample_clause(db) Then
                        add_limit = True
                        saveparmlaststart = InStr(1, sqlline, " sample ", CompareMethod.Text)
                        If saveparmlaststart > 0 Then
                            If IsNumeric(Mid(sqlline, saveparmlaststart + 8)) Then add_limit = False
                        End If
                        If add_limit Then sqlline = sqlline & " Sample " & maxrows
                    Else
                        If opt.teradata_add_top_clause(db) Then
                            nextword = get_next_word(sqlline, 1)
                            If Not nextword.ToLower = "top" Then
                                ' insert the top clause after the first word
                                saveparmlaststart = InStr(sqlline, " ")
                                ' Top is inserted after the first word. For example, "sel a from
                                ' t" with maxrows 50 has its first space at 4, giving "sel Top 50
                                ' a from t".
                                sqlline = Left(sqlline, saveparmlaststart - 1) & " Top " & maxrows & Mid(sqlline, saveparmlaststart)
                            End If
                        End If
                    End If
                End If
            End If
            ' query tracing
            If dbug Then
                mod_trace_spacer()
                mod_trace(MODNAME, showgrid, get_dbname(db), db.Name, clean_text(sqlline, 1000), "", "", "", "")
                If gotparms Then
                    ' Only the first four parameter values are traced, and empty ones are skipped.
                    For parmno = 1 To 4
                        If sql_parms_value(parmno) <> "" Then
                            mod_trace(MODNAME, "parm" & parmno & "='" & sql_parms_value(parmno) & "'", "", "", "", "", "", "", "")
                        End If
                    Next
                End If
            End If
            If systemquery = False Then
                ' Non-SELECT statements are always audited when auditing is on, and SELECTs only
                ' with audit_sels. If the audit start cannot be written, the SQL is not run.
                If opt.audit_on(db) Then
                    do_audit = opt.audit_sels(db) Or pointer.type <> "SEL"
                    If do_audit Then
                        result = do_audit_start(db, sqlline, True)
                        If result <> "" Then
                            result = "SQL not run as failed to write to audit file" & vbNewLine & result
                            procok = False
                            GoTo exit_sub
                        End If
                    End If
                End If
            Else
                do_audit = False
            End If
            If systemquery = False Then
                ' check_db_options can refuse statements that change data. A non-empty return
                ' stops the run before any query is created.
                If pointer.type <> "SEL" Then
                    ' ie insert/update etc
                    result = check_db_options(db, pointer.type)
                    If Len(result) > 0 Then
                        procok = False
                        GoTo exit_sub
                    End If
                End If
            End If
            ' Commit and rollback go through db_commit or db_rollback, not a query object, and an
            ' empty return is replaced by the OK text.
            If pointer.type = "COM" Then
                If syntaxcheck Then GoTo syntax_checked
                result = db_commit(db, True, False)
                If Len(result) = 0 Then
                    result = "Commit processed OK"
                End If
                Exit Sub
            End If
            If pointer.type = "ROL" Then
                If syntaxcheck Then GoTo syntax_checked
                result = db_rollback(db, True, False)
                If Len(result) = 0 Then
                    result = "Rollback processed OK"
                End If
                Exit Sub
            End If
            If db.aqt_type = "O" And opt.oracle_replace_crlf(db) Then
                ' Only the CRLF pairs are changed to LF, with a binary compare; lone CR or LF
                ' characters stay as they are.
                sqlline = Replace(sqlline, vbCrLf, vbLf, , , CompareMethod.Binary)
            End If
            ' Direct execution or binds use replace mode 3 unless the caller turns replacement
            ' off.
            If (doexec Or got_binds) And Not do_not_replace_parms Then sqlline = replace_parms(sqlline, sql_parms_value, 3, got_binds)
            If systemquery And Not db.db_group Is Nothing Then
                If Not opt.useparms(db) Or Not db.db_group.useparms Then sqlline = replace_parms(sqlline, sql_parms_value, replace_mode, False)
            End If
            ' Unicode reformatting applies only to user queries, and only for the database types
            ' listed, each behind its own option.
            If opt.do_unicode(db) And Not systemquery Then
                Select Case db.aqt_type
                    Case "O"
                        If opt.unicode_oracle(db) Then
                            sqlline = unicode_oracle_reformat(sqlline, db.aqt_type)
                        End If
                    Case "M"
                        If opt.unicode_sqlserver(db) Then
                            sqlline = unicode_sqlserver_reformat(sqlline)
                        End If
                    Case "E"
                        If opt.unicode_sybase(db) Then
                            sqlline = unicode_oracle_reformat(sqlline, db.aqt_type)
                        End If
                    Case "S"
                        If opt.unicode_sybaseASA(db) Then
                            sqlline = unicode_sybaseASA_reformat(sqlline, gotparms)
                        End If
                End Select
            End If
            ' create a query object
            q = New aqtdbinterface.aqtquery
            ' On failure the error text comes from the connection, because there is no query to
            ' ask.
            q = obdb.CreateQuery(-1)
            If q Is Nothing Then
                result = "Unable to create query: " & obdb.GetError()
                GoTo exit_sub_with_flag_view
            End If
            ' auto commit after each query
            If opt.CommitAfterEachQuery(db) Then
                ' Commit-on-close is set only when no transaction is open, so work inside a
                ' transaction the user started is not committed by closing the query.
                If Not obdb.InTransaction() Then
                    q.SetCommitOnQueryClose(True)
                End If
            End If
            ' In async mode, the abort controls are enabled and tagged with the query key for the
            ' abort handlers. They are cleared after execution unless keep_abort_button_active is
            ' set.
            If obdb.Options.AsyncMode <> aqtdbinterface.async_mode.noasync Then
                If Not ca Is Nothing Then
                    ca.Enabled = True
                    ca.Tag = q.GetKey()
                End If
                If Not abortbutton Is Nothing Then
                    abortbutton.Enabled = True
                    abortbutton.Tag = q.GetKey()
                End If
            End If
            If Not s Is Nothing Then
                q.SetQueryStatusLabel(s)
            End If
            If opt.safemode(db) And Not batchmode Then
                ' Safe mode covers UPD, DEL and TRU (except for aqt_type N), only when the
                ' connection reports txn_capable above 0 and never in batch mode.
                safecommit = ((pointer.type = "UPD") Or (pointer.type = "DEL") Or (pointer.type = "TRU" And db.aqt_type <> "N")) And db.txn_capable > 0
            Else
                safecommit = False
            End If
            If showmsgs Then s.Text = "Preparing SQL - please wait"
            ' The prepare gets a row limit only for grid display without more-rows fetching, and
            ' never for non-SELECT statements on aqt_type M.
            If get_data Or opt.allow_more_rows(db) Then
                rowcount_on_prepare = 0
            Else
                rowcount_on_prepare = maxrows
            End If
            If ((db.aqt_type = "M") And (pointer.type <> "SEL")) Then rowcount_on_prepare = 0
            ' A non-empty result means failure. do_prepare also fills sqlstate and numrows, and
            ' any status text it returns goes into diagrec.
            result = do_prepare(db, q, sqlline, rowcount_on_prepare, storedproc, syntaxcheck, always_sync, doexec, do_sqlserver_explain, sqlstatus_run, sqlstate, safecommit, numrows)
            If sqlstatus_run <> "" Then diagrec = sqlstatus_run
            If Len(result) > 0 Then GoTo exit_sub_with_flag_view
            ' Because And binds tighter than Or, caller parameters are kept when storedproc is
            ' set, or when use_pass_parm_info is set and queryparms exists.
            If Not (storedproc Or use_pass_parm_info And queryparms IsNot Nothing) Then
                ' set queryparms to the parameters known after the prepare
                queryparms = q.Parms
            End If
            If syntaxcheck Then GoTo syntax_checked
            ' get number of columns
            If showgrid = "C" Then
                ' Mode C returns as soon as the prepare gives a column count. With no columns it
                ' goes on to execute, and reads the columns afterwards.
                col_info = q.GetColInfo(numcols)
                If col_info <> 0 And col_info <> 1 Then
                    result = q.GetError()
                    GoTo exit_sub_with_flag_view
                End If
                querycols = q.Columns
                If numcols > 0 Then
                    GoTo exit_sub
                End If
            End If
            If Not doexec Then
                odbc_numparms = q.numparms
            End If
            If storedproc Or use_pass_parm_info Then
                Dim parmcol As New Collection
                ' Parameters are first copied into a separate collection so the loop does not walk
                ' a collection that ClearParms may empty. Each is then added back in order, with
                ' its value placed in sql_parms_value from index 1.
                For Each parm As aqtdbinterface.aqtparminfo In queryparms
                    parmcol.Add(parm)
                Next
                q.ClearParms()
                i = 0
                For Each parm As aqtdbinterface.aqtparminfo In parmcol
                    q.AddParm(parm.parmname, parm.parmtype, parm.parmprec, parm.parmscale, parm.parmnulls, parm.parmptype)
                    i = i + 1
                    sql_parms_value(i) = parm.parmvalue
                Next
            End If
            ' need to check number of parms
            odbc_numparms = q.numparms
            numparms = odbc_numparms
            ' The parameter dialog opens only for statements with markers that are not stored
            ' procedures and have no values yet. Values from an earlier run are reused only if
            ' every position from 1 to odbc_numparms is marked in sql_gotparms.
            If Not storedproc And odbc_numparms > 0 And Not gotparms Then
                ' need to check if we have got the new parms to set on each iteration
                If sql_gotsomeparms Then
                    For i = 1 To odbc_numparms
                        If Not sql_gotparms(i) Then
                            sql_gotsomeparms = False
                            Exit For
                        End If
                    Next
                End If
                If Not sql_gotsomeparms Then
                    ' The shared type arrays are enlarged when this statement has more markers
                    ' than they hold.
                    If numparms > UBound(parms_type) Then
                        resize_parms(numparms)
                    End If
                    For i = 1 To numparms
                        eparm = q.Parms.Item(i)
                        parms_type(i) = format_col_type(col_type(db.db_group, eparm.parmtype, False), eparm.parmprec, eparm.parmscale)
                        parms_len(i) = eparm.parmprec
                    Next i
                    dbaparms.db = db
                    dbaparms.called_from_dosql = True
                    ' Time spent in the dialog is held in gd and taken off the query time later.
                    ' For example, 10 s in the dialog out of 12.5 s total is shown as "2.50".
                    timestart = Now.TimeOfDay
                    dbaparms.ShowDialog()
                    gd = Now.TimeOfDay.Subtract(timestart).TotalSeconds
                    ' parms_done "c" means the dialog was cancelled, and the statement is not run.
                    If parms_done = "c" Then
                        result = "SQL cancelled"
                        GoTo exit_sub
                    End If
                    gotparms = True
                    ' set the sql_parms_value from the returned values from dbaparms
                    For i = 1 To numparms
                        sql_parms_value(i) = parms_value(i)
                    Next i
                End If
            End If
            ' Set the parameter values
            If sql_gotsomeparms Then
                For i = 1 To odbc_numparms
                    eparm = q.Parms.Item(i)
                    ' A direction of 0 defaults to 1. Any other value marks an output parameter,
                    ' which is read back after execution.
                    If sql_parms_ptype(i) = 0 Then sql_parms_ptype(i) = 1
                    If i <= queryparms.Count Then
                        eparm1 = queryparms.Item(i)
                        eparm1.parmptype = sql_parms_ptype(i)
                        eparm.parmptype = sql_parms_ptype(i)
                        If sql_parms_ptype(i) <> 1 Then got_out_parms = True
                        ' A declared data type overrides the type found by the prepare. Precision
                        ' is taken only when it is above 0, so a parsed precision of 0 keeps the
                        ' driver's value.
                        If sql_parms_dtype(i) <> "" Then
                            col_type_full_rev(db.db_group, sql_parms_dtype(i), eparm1.parmtype, eparm1.parmprec, eparm1.parmscale)
                            eparm.parmtype = eparm1.parmtype
                            If eparm1.parmprec > 0 Then eparm.parmprec = eparm1.parmprec
                            eparm.parmscale = eparm1.parmscale
                        End If
                    End If
                Next i
            End If
            ' Cleared so the next call asks afresh unless a caller sets it again.
            sql_gotsomeparms = False
            If odbc_numparms > 0 Then
                For i = 1 To odbc_numparms
                    ' Positions beyond the length of queryparms get no value here. The value is
                    ' also stored on queryparms so later code sees what was bound.
                    If i <= queryparms.Count Then
                        eparm1 = queryparms.Item(i)
                        eparm1.parmvalue = sql_parms_value(i)
                        col_info = q.SetParmValue(i, sql_parms_value(i))
                    End If
                Next
                ' for parm view
                If showgrid = "LI" Then
                    ix = False
                Else
                    ix = True
                End If
                ' LI passes False to BindParms. A return of 0 or 1 is success.
                col_info = q.BindParms(ix)
                If col_info <> 0 And col_info <> 1 Then
                    result = q.GetError()
                    GoTo exit_sub_with_flag_view
                End If
            End If
            ' LI stops after binding, without executing, and exit_sub leaves the query open.
            If showgrid = "LI" Then
                GoTo exit_sub
            End If
        End If
        ' Execute the query if we are not just checking the syntax
        If Not doexec Then
            is_in_transaction = db.dbobj.InTransaction()
            ' only set a txn if one is not already running
            If safecommit And Not db.dbobj.InTransaction() Then
                Call db_trans(db, True, False)
                crdb = True
            Else
                crdb = False
            End If
            If showmsgs Then s.Text = "Processing SQL - please wait"
            col_info = q.Execute(False)
            ' Only 0 and 1 count as success from Execute.
            If col_info <> 0 And col_info <> 1 Then
                result = q.GetError()
                If crdb Then
                    ' Any failure other than code 100 rolls back the owned transaction, which is
                    ' then ended in every case.
                    If col_info <> 100 Then
                        Call db_rollback(db, False, False)
                    End If
                    Call db_trans(db, False, False)
                End If
                sqlstate = q.GetSQLState()
                ' SQLSTATE 01004 or 00000, a SQL0100W message, or code 100 on a query that was not
                ' aborted count as non-fatal, so the run carries on with an empty result.
                If (sqlstate = "01004" Or sqlstate = "00000" Or InStr(result, "SQL0100W") > 0 Or col_info = 100) And Not q.IsAborted() Then
                    result = ""
                Else
                    GoTo exit_sub_with_flag_view
                End If
            End If
            numrows = q.GetNumRows()
            If safecommit Then
                ' do_safe_mode is given the affected row count and whether a transaction was
                ' already open. A non-empty result fails the run after any owned transaction is
                ' ended.
                result = do_safe_mode(db, numrows, is_in_transaction, sqlline)
                If crdb Then
                    Call db_trans(db, False, False)
                End If
                If result <> "" Then
                    GoTo exit_sub_with_flag_view
                End If
            End If
        End If
        ' get the output parms
        If got_out_parms Or storedproc Then
            procparmnum_disp = odbc_numparms
            For i = 1 To odbc_numparms
                eparm = q.Parms.Item(i)
                If eparm.parmptype <> 1 Then
                    If i <= queryparms.Count Then
                        eparm1 = queryparms.Item(i)
                        eparm1.parmvalue = q.GetParmValue(i)
                        If opt.replace_hex00(db) Or opt.replace_nonprintable.value Then eparm1.parmvalue = replace_hex00(eparm1.parmvalue)
                        If got_out_parms Then return_parms = concat(return_parms, "parmno=" & i & " value=" & RTrim(eparm1.parmvalue), vbCrLf)
                    End If
                End If
            Next
        End If
        ' save the last parameters run so we can use them again
        If Not queryparms Is Nothing Then
            lastparmcount = queryparms.Count
            If lastparmcount > 0 Then
                ReDim last_parms(lastparmcount)
                For i = 1 To lastparmcount
                    eparm = queryparms.Item(i)
                    last_parms(i) = eparm.parmvalue
                Next
            End If
        End If
        If showgrid = "LE" Then GoTo exit_sub
        ' Abort controls are disabled once execution ends, unless the caller asked to keep them
        ' active.
        If ca IsNot Nothing Then
            If keep_abort_button_active = False Then
                ca.Enabled = False
                ca.Tag = ""
            End If
        End If
        If Not abortbutton Is Nothing Then
            If keep_abort_button_active = False Then
                abortbutton.Enabled = False
                abortbutton.Tag = ""
            End If
        End If
        ' If the abort flag was raised during execution, the run stops before any columns are
        ' read.
        If abort Then
            GoTo exit_sub
        End If
        If storedproc Then pointer.procquery = True : pointer.ReadOnly_Renamed = True
' Each result set comes back here. Unlike the checks above, only a return of exactly 0 is
' accepted.
GetNextResultSetSP_LoopBack:
        col_info = q.GetColInfo(numcols)
        If col_info <> 0 Then
            result = q.GetError()
            GoTo exit_sub_with_flag_view
        End If
        querycols = q.Columns
        ' only showing columns so exit as soon as we know the num cols
        If showgrid = "C" Then
            GoTo exit_sub
        End If
        ' A result without columns gets a status line. For example, 3 affected rows give "SQL
        ' executed OK. Number of rows affected=3", and a negative count leaves the count out. For
        ' the second and later sets, the row count is read again.
        If numcols = 0 Then
            If resultset_num > 1 Then
                numrows = q.GetNumRows()
                If dbug Then
                    mod_trace("SQLRowCount", numrows.ToString, "", "", "", "", "", "", "")
                End If
            End If
            sqlstatus_run = q.GetDiagInfo()
            If sqlstatus_run <> "" Then
                diagrec = concat(diagrec, sqlstatus_run, " ")
            End If
            sqlexec_numrows = numrows
            If storedproc Then
                status_text = "Procedure executed OK"
            Else
                status_text = "SQL executed OK"
            End If
            If diagrec <> "" Then
                ' Diagnostic text replaces the standard OK wording and is then cleared so it is
                ' not reported twice.
                status_text = diagrec
                diagrec = ""
            End If
            If numrows >= 0 Then
                status_text = status_text & ". Number of rows affected=" & CStr(numrows)
            End If
            msg = concat(msg, status_text, vbCrLf)
            ' Query time minus dialog time, to two decimals; for example, 1.234 becomes "1.23".
            elapsed = q.GetQueryTime() - gd
            quotedsql = elapsed.ToString("F2")
            GoTo display_results
        End If
        col_info = q.BindCols("do_sql_new", maxcollen, showblobsasfiles, get_longer_data, always_show_blobs_as_files, Left(showgrid, 1) = "F")
        If col_info <> 0 Then
            result = q.GetError()
            GoTo exit_sub_with_flag_view
        End If
        ' lobfileseq cycles through 1 to 99: after 99 the increment gives 100, which resets to 1.
        If get_longer_data Then
            lobfileseq = lobfileseq + 1
            If lobfileseq = 100 Then
                lobfileseq = 1
            End If
            q.SetLobFileSeq(lobfileseq)
        End If
        ' tell the data window whether lob files have to be removed when it closes
        If qr IsNot Nothing Then
            qr.haslobfiles = get_longer_data
            qr.lobfileseq = lobfileseq
        End If
        ' P mode leaves with the query bound and open, skipping display and the close in exit_sub.
        If showgrid = "P" Then GoTo display_free_results
' A saved query name takes priority over the caption built from the parsed statement.
report_query_caption:
        If Len(qr.queryname) > 0 Then
            query_heading = get_short_queryname(qr.queryname)
            query_caption = query_heading
        Else
            query_heading = get_query_caption(db, pointer, procname, resultset_num, query_caption)
        End If
        ' Later result sets get their number, for example "Orders (2)", unless all sets share one
        ' window.
        If resultset_num > 1 And Not donemult Then
            query_caption = query_caption & " (" & resultset_num & ")"
        End If
        ' display the many selects in one window option
        If donemult And Not do_row_count Then
            query_heading = "Mult Results"
            pointer.sql = "Multiple Statements"
            If showgrid = "S" And Not daform Is Nothing Then
                dbamdi.set_dbadata_caption(daform, query_heading, query_heading)
            End If
            query_heading = "Multiple Results"
        End If
        ' A mode set elsewhere through new_smode overrides showgrid for this display and is
        ' cleared after display.
        If new_smode <> "" Then showgrid = new_smode
        If Left(showgrid, 1) = "F" Or showgrid = "W" Then
            ' The export dialog opens only in FP mode when outseq is 0. Its time is added to gd so
            ' it is not counted as query time.
            If showgrid = "FP" And outseq = 0 Then
                interim_sql_string = sqlline
                dbaoutput.db = db
                dbaoutput.sql = sqlline
                dbaoutput.Tname = pointer.tab1_quoted
                dbaoutput.queryname = query_heading
                dbaoutput.numcols = numcols
                dbaoutput.querycols = q.Columns
                timestart = Now.TimeOfDay
                dbaoutput.ShowDialog()
                gd = gd + Now.TimeOfDay.Subtract(timestart).TotalSeconds
                s.Text = ""
            Else
                flag1 = True
            End If
            If Left(showgrid, 1) = "F" Then
                ' flag1 False means export was not confirmed; F modes other than the dialog path
                ' set it True above.
                If flag1 = True Then
                    If rowcount_options_set = True Then
                        ' reset the row limit
                        If db.last_rowcount <> export_options.maxrows Then
                            set_rowcount(db, export_options.maxrows)
                        End If
                    End If
                    If showmsgs Then s.Text = "Fetching data - please wait, or click on Abort"
                    status_text = get_data_file(db, q, q.Columns, procok, maxrows, s, ca, showgrid, query_name_from_readquery, query_heading, pointer.tab1_quoted, , abortbutton)
                    result = status_text
                Else
                    result = "Cancel was selected from the Export Data window"
                    procok = False
                    s.Text = result
                End If
            Else
                ' W mode writes through get_data_file. If a query name comes back, it is opened in
                ' a new SQL window.
                status_text = get_data_file(db, q, q.Columns, procok, maxrows, s, ca, showgrid, query_name_from_readquery, query_heading, pointer.tab1_quoted, , abortbutton)
                If Len(query_name_from_readquery) > 0 Then
                    sqlfrm = dbamdi.getsqlform(True, True)
                    sqlfrm.setvars(query_name_from_readquery, db, "", "", "", "", "", False, True, True, 0, False, True)
                End If
            End If
            elapsed = q.GetQueryTime() - gd
            quotedsql = elapsed.ToString("F2")
            If s IsNot Nothing Then
                s.Text = status_text & " (" & quotedsql & " secs)"
            End If
            diagrec = q.GetDiagInfo()
            If diagrec <> "" Then
                msg = concat(msg, diagrec, vbCrLf)
                diagrec = ""
            End If
            msg = msg & status_text
        Else
            ' N mode cannot display rows, so a statement that returns them fails with a warning.
            If showgrid = "N" Then
                result = "Warning: SQL returns a result-set, but cannot display it"
                procok = False
            Else
                ' Because And binds tighter than Or, this reads (later set and same-window option
                ' and not grid format) or donemult, all needing xg. For example, result set 2 with
                ' mult_same_window on and grid format off reuses xg.
                same = (resultset_num > 1 And opt.mult_same_window(db) And Not opt.grid_format(db) Or donemult) And xg IsNot Nothing
                If same Then
                    ' When no grid has been shown in this run and xg has no rows, the first set
                    ' gets its own display.
                    If Not grid_shown And xg.DataRows.Count = 0 Then
                        same = False
                    End If
                End If
                grid_shown = True
                If showgrid = "S" And (Not same Or daform Is Nothing) Then
                    dataxg = Nothing
                    isdatawin = multresularrcount
                    If Not qr Is Nothing Then
                        If qr.sql_window IsNot Nothing Then
                            If same = True Then
                                dataxg = xg
                            Else
                                dataxg = qr.sql_window.get_display_grid(isdatawin, query_heading, query_caption, daform, qr)
                            End If
                        End If
                        ' The windows are checked in order, so a later one overrides an earlier
                        ' choice, and the find window never reuses xg.
                        If qr.qb_window IsNot Nothing Then
                            If same = True Then
                                dataxg = xg
                            Else
                                dataxg = qr.qb_window.get_display_grid(isdatawin, query_heading, query_caption, daform, qr)
                            End If
                        End If
                        If qr.find_window IsNot Nothing Then
                            dataxg = qr.find_window.get_display_grid(isdatawin, query_heading, query_caption, daform, qr)
                        End If
                    End If
                    ' no grid - so open a new data window
                    If dataxg Is Nothing Then
                        If dbadata_form Is Nothing Then
                            If qr IsNot Nothing Then
                                ss = qr.button_id
                            Else
                                ss = ""
                            End If
                            daform = dbamdi.getform(isdatawin, query_heading, interim_sql_string, query_caption, ss)
                        Else
                            daform = dbadata_form
                            dbamdi.set_dbadata_caption(daform, query_heading, query_caption)
                        End If
                    Else
                        ' Rows placed into a grid owned by another window are not followed by
                        ' more-rows fetching.
                        enable_get_more_rows = False
                    End If
                End If
                If showgrid = "S" Then
                    If daform IsNot Nothing Then
                        ' Old blob files are cleaned up only when the window is not collecting
                        ' several result sets.
                        If donemult = False Then daform.cleanup_lobfiles()
                        dataxg = daform.xgData
                    End If
                    If xg Is Nothing Then
                        xg = dataxg
                    End If
                Else
                    dataxg = xg
                End If
                If Not daform Is Nothing Then
                    last_window_created = daform
                End If
                s.Text = "Fetching data - please wait"
                If daform IsNot Nothing Then
                    daform.aqtq = q
                    If same = False Then
                        daform.setup_grid_cols()
                    End If
                End If
                ' displaygrid_loop reports whether rows remain. They are fetched later only if
                ' allow_more_rows is on and the caller allows it.
                status_text = get_data_xg(db, q, dataxg, maxrows, numcols, s, ca, storedproc, procok, displaygrid_loop, startrow, same, daform, abortbutton, PauseButton, qr, pointer)
                more_rows = displaygrid_loop
                If Not opt.allow_more_rows(db) Or Not enable_get_more_rows Then more_rows = False
                ' Timing here comes from qr.elap, less the time spent in dialogs.
                elapsed = Val(qr.elap) - gd
                quotedsql = elapsed.ToString("F2")
                msgbox_text = status_text & " (" & quotedsql & " secs)"
                s.Text = msgbox_text
                If showgrid = "S" Then
                    If Not daform Is Nothing Then
                        daform.dbadata_dbasql = dbasql_form
                        daform.dbadata_dbagui = dbagui_form
                        ' The window is locked against reuse when the option says so, when the
                        ' mode was T, or while rows remain to fetch.
                        daform.dbadata_locked = opt.newdatawindow(db) Or newname Or more_rows
                        ' Linking stores the data window on the SQL or design window, so the next
                        ' run can reach it.
                        If (opt.linkdatawindow(db)) Then
                            If Not dbasql_form Is Nothing Then
                                dbasql_form.dbasql_dbadata = daform
                            End If
                            If Not dbagui_form Is Nothing Then
                                ' maintain a pointer from the design window to the data window
                                dbagui_form.dbadata_form = daform
                            End If
                        End If
                        daform.more_rows = more_rows
                        daform.setvars(q, db, quotedsql, query_heading, same And Not do_row_count, layoutfile, False, Nothing)
                        If Not daform.mentotals Is Nothing Then daform.mentotals.Checked = False
                        ' hide the value rows of the footer
                        For Each footerrow As Xceed.Grid.Row In daform.xgData.FixedFooterRows
                            If TypeOf footerrow Is Xceed.Grid.ValueRow Then footerrow.Visible = False
                        Next
                        ' A window that gathers several results is not shown or activated for each
                        ' set.
                        If Not donemult Then
                            daform.Show()
                            daform.Activate()
                        End If
                    End If
                End If
                diagrec = q.GetDiagInfo()
                If diagrec <> "" Then
                    msg = concat(msg, diagrec, vbCrLf)
                    diagrec = ""
                End If
                msg = concat(msg, status_text, vbCrLf)
            End If
        End If
        new_smode = ""
        ' Marks that a set with bound columns was read, so the next set must unbind first.
        multresularrcount = True
display_results:
        ' Further result sets are read only after success, for user queries, and with
        ' EnableMultResults on. A request for the first result set with no columns forces the
        ' search, while pending more-rows stops it.
        multresults = procok And Not systemquery And opt.EnableMultResults(db)
        If numcols = 0 And get_first_result_set Then
            multresults = True
        End If
        If more_rows Then
            multresults = False
        End If
        If db.sqltype And multresults Then
            ' For aqt_type sqltype connections, a set with rows still pending stops the walk,
            ' unless multiple sets are enabled, the statement is a PROC, or the first result set
            ' is wanted.
            If displaygrid_loop And Not opt.mult_result_sets(db) And pointer.type <> "PROC" And Not get_first_result_set Then
                multresults = False
            End If
        End If
        ' stop after 30000 result sets
        If resultset_num >= 30000 Then
            multresults = False
            opt.EnableMultResults.value = False
            opt.EnableMultResults.SaveValue(OPTIONS)
        End If
        If multresults Then
            ' NextResults returning True moves to the next set, which then goes through column
            ' info and display again.
            If q.NextResults() Then
                resultset_num = resultset_num + 1
                If multresularrcount Then
                    q.UnBindCols()
                End If
                GoTo GetNextResultSetSP_LoopBack
            End If
        End If
        ' Returned output parameter values are appended to the status text.
        If return_parms <> "" Then
            msg = msg & ". Parms returned: " & return_parms
        End If
        If Len(msg) > 0 Then
            result = msg
        End If
exit_sub:
        ' The query is closed and q cleared only when no rows remain and the mode is not LI or LE.
        ' Otherwise it stays open and db.doingquery is cleared.
        If (more_rows = False) And (showgrid <> "LI") And (showgrid <> "LE") Then
            If Not q Is Nothing Then
                q.CloseQuery("do_sql_new", True)
                If dbug Then mod_trace_spacer()
                q = Nothing
            End If
            If Not ca Is Nothing Then
                If keep_abort_button_active = False Then
                    ca.Enabled = False
                    ca.Tag = ""
                End If
            End If
            If Not abortbutton Is Nothing Then
                If keep_abort_button_active = False Then
                    abortbutton.Enabled = False
                    abortbutton.Tag = ""
                End If
            End If
        Else
            db.doingquery = False
        End If
' Also reached directly from P mode, so timing, audit end and history are still recorded with the
' query open.
display_free_results:
        If Not q Is Nothing Then
            elapsed = q.GetQueryTime() - gd
            quotedsql = elapsed.ToString("F2")
        End If
        If Not qr Is Nothing Then
            qr.elap = quotedsql
        End If
        If do_audit Then do_audit_end(db, sqlline, result, quotedsql, numrows, False)
        ' Diagnostic text is added to the result only when no error message was recorded.
        If (errmsg = "") And (diagrec <> "") Then
            result = concat(result, diagrec, vbCrLf)
        End If
        ' History gets the final result and elapsed seconds, cut to the configured SQL length.
        If do_sql_history Then
            SQLHistory.result = result
            SQLHistory.elapsed = quotedsql
            history_write_one(history_filename_new, SQLHistory.To_String(opt.hist_sql_length.value))
        End If
        ' last_active is refreshed only when a disconnect interval is set.
        If opt.discint(db) > 0 Then db.last_active = TimeString
        Cursor.Current = Cursors.Default
        ' trace_it is set only by exit_sub_with_flag_view. check_autoconnect returning True
        ' re-runs the request from ReDoIt.
        If trace_it Then
            If check_autoconnect(db, s, loopcnt, result) = True Then
                GoTo ReDoIt
            End If
        End If
        Exit Sub
do_sql_new_abnormal:
        ' "Automation error" is traced and skipped.
        If Err.Description = "Automation error" Then
            If dbug Then mod_trace("SQL_Prep", "Cancel task could not be started", "", "", "", "", "", "", "")
            Resume Next
        End If
        ' Other errors fail the run, with the message passed through err_msg_simple and errmsg.
        procok = False
        err_msg_simple("do_sql_new", Err.Description, "")
        result = errmsg
        GoTo exit_sub
exit_sub_with_flag_view:
        ' Every failure path records elapsed time when a query exists, then sets procok False and
        ' trace_it True before the common exit.
        If Not q Is Nothing Then
            elapsed = q.GetQueryTime() - gd
            quotedsql = elapsed.ToString("F2")
        End If
        procok = False
        trace_it = True
        GoTo exit_sub
syntax_checked:
        ' Syntax-only requests stop here after the prepare; nothing is executed.
        result = "Syntax checked OK"
        GoTo exit_sub
    End Sub

End Module
