''' <summary>
''' Runs, prepares, aborts and pauses SQL through the aqtdbinterface connection and query objects,
''' controls transaction mode and isolation, and loads catalog metadata (drivers, schemas, tables,
''' columns, procedure parameters, table types) into list boxes, grids, tree nodes and shared
''' arrays. Nearly every routine takes db.dbobj, calls the interface, and treats SQL_SUCCESS or
''' SQL_SUCCESS_WITH_INFO as success; on any other code it reads the text from GetError. Results and
''' flags pass between calls through module-wide state such as rc, errmsg, abort, dbug, batchmode,
''' dodiag and the query_results array with its row and column counts. do_prepare calls db_trans and
''' db_rollback to wrap a safe-mode execute in a temporary transaction. get_db_name reads the first
''' cell of query_results after disp_colinfo_array_new has filled it.
''' </summary>
Module Database
    ''' <summary>
    ''' The return codes match the ODBC values. Callers in this module count both 0 and 1 as
    ''' success, while 100 (no data) takes the failure path unless a caller checks for it on its
    ''' own.
    ''' </summary>
    Public Const SQL_ERROR As Integer = -1
    Public Const SQL_INVALID_HANDLE As Integer = -2
    Public Const SQL_NO_DATA_FOUND As Integer = 100
    Public Const SQL_SUCCESS As Integer = 0
    Public Const SQL_SUCCESS_WITH_INFO As Integer = 1
    ''' <summary>
    ''' ODBC SQL data type codes for character, integer and small integer columns.
    ''' </summary>
    Public Const SQL_CHAR As Integer = 1
    Public Const SQL_INTEGER As Integer = 4
    Public Const SQL_SMALLINT As Integer = 5

    ''' <summary>
    ''' Binds the ODBC driver manager export that reports, for a connection handle, whether the
    ''' driver supports the function id passed in func, writing the answer to funcsup.
    ''' </summary>
    Declare Function SQLGetFunctions Lib "odbc32.dll" ( _
            ByVal hdbc As IntPtr, _
            ByVal func As Short, _
            ByRef funcsup As Short) As Short


    ''' <summary>
    ''' Looks the query up by tag alone, as the one-argument overload does, so both overloads act
    ''' the same for a given tag.
    ''' </summary>
    Public Sub AbortQuery(ByVal db As AQTDatabase, ByVal querytag As String)
        Dim q As aqtdbinterface.aqtquery
        q = dbenv.GetQuery(querytag)
        If Not q Is Nothing Then
            q.AbortQuery()
        End If
        ' The shared abort flag is raised even when no query matches the tag, for example after
        ' the query has already been closed and removed.
        abort = True
    End Sub
    '--------------------------------------------------------------------
    '  ABORTQUERY - abort a query (possibly in another thread)
    '--------------------------------------------------------------------
    Public Sub AbortQuery(ByVal querytag As String)
        Dim q As aqtdbinterface.aqtquery
        q = dbenv.GetQuery(querytag)
        If Not q Is Nothing Then
            q.AbortQuery()
        End If
        ' As in the other overload, the flag is set whether or not a query was found.
        abort = True
    End Sub
    ''' <summary>
    ''' Pausing sets no shared flag, and an unknown tag does nothing at all.
    ''' </summary>
    Public Sub PauseQuery(ByVal querytag As String)
        Dim q As aqtdbinterface.aqtquery
        q = dbenv.GetQuery(querytag)
        If Not q Is Nothing Then
            q.PauseQuery()
        End If
    End Sub

    '--------------------------------------------------------------------
    '  DB_COMMIT - commit changes in db
    '--------------------------------------------------------------------
    Public Function db_commit(ByRef db As AQTDatabase, Optional ByRef doaudit As Boolean = True, Optional ByRef do_mess As Boolean = False) As String
        ' Returns "" on success and also when there is no connection object, so an empty result
        ' does not prove that a commit took place.
        Dim dbobj As aqtdbinterface.aqtdb = db.dbobj
        Dim messag As String
        Const mod_name As String = "Commit"
        db_commit = ""
        If dbobj Is Nothing Then Return db_commit
        ' The confirmation text is fetched before the commit, but it is shown only when the commit
        ' succeeds and do_mess is set.
        messag = do_msg(2, db)
        rc = dbobj.Commit()
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            db_commit = dbobj.GetError
            ' A failed commit is audited whenever auditing is on, even if doaudit is False. A
            ' successful commit is audited only when doaudit is also set.
            If opt.audit_on(db) Then
                do_audit_end(db, mod_name, "Failed " & db_commit, "", -1, True)
            End If
        Else
            If doaudit And opt.audit_on(db) Then
                do_audit_end(db, mod_name, "Successful", "", -1, True)
            End If
            If do_mess Then
                MsgBox(messag)
            End If
        End If

    End Function
    ''' <summary>
    ''' Maps the Boolean onto ReadUncommitted or ReadCommitted and applies it to the connection. It
    ''' returns the driver's error text on failure, the exception message on a thrown error, and ""
    ''' on success or when there is no connection.
    ''' </summary>
    Public Function db_isolation(ByRef db As AQTDatabase, ByRef uncommitted_read As Boolean) As String
        Try
            db_isolation = ""
            If db Is Nothing Then
                Return db_isolation
            End If
            Dim dbobj As aqtdbinterface.aqtdb = db.dbobj
            If dbobj Is Nothing Then Return db_isolation
            Dim t As aqtdbinterface.aqtdb.TransactionIsolation
            If uncommitted_read Then
                t = aqtdbinterface.aqtdb.TransactionIsolation.ReadUncommitted
            Else
                t = aqtdbinterface.aqtdb.TransactionIsolation.ReadCommitted
            End If
            rc = dbobj.SetIsolationMode(t)
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then db_isolation = dbobj.GetError
        Catch ex As Exception
            db_isolation = ex.Message
        End Try
    End Function

    '--------------------------------------------------------------------
    '  DB_ROLLBACK - rollback changes in db
    '--------------------------------------------------------------------
    Public Function db_rollback(ByRef db As AQTDatabase, Optional ByRef doaudit As Boolean = True, Optional ByRef do_mess As Boolean = False) As String
        ' Works like db_commit, but also writes a trace entry with the connection name when
        ' debugging is on.
        Dim dbobj As aqtdbinterface.aqtdb = db.dbobj
        Dim messag As String
        Const mod_name As String = "Rollback"
        db_rollback = ""
        If dbobj Is Nothing Then Return db_rollback
        If dbug Then
            mod_trace(mod_name, dbobj.Properties.Name)
        End If
        ' As in db_commit, the message is built before the call and shown only after a successful
        ' rollback when do_mess is set.
        messag = do_msg(3, db)
        rc = dbobj.Rollback()
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            db_rollback = dbobj.GetError
            If opt.audit_on(db) Then
                do_audit_end(db, mod_name, "Failed " & db_rollback, "", -1, True)
            End If
        Else
            If doaudit And opt.audit_on(db) Then
                do_audit_end(db, mod_name, "Successful", "", -1, True)
            End If
            If do_mess Then
                MsgBox(messag)
            End If
        End If
    End Function

    '--------------------------------------------------------------------
    '  DB_TRANS - ready database for transaction mode
    '--------------------------------------------------------------------
    Public Function db_trans(ByRef db As AQTDatabase, Optional ByRef seton As Boolean = False, Optional ByRef doaudit As Boolean = True) As String
        ' seton is passed straight to SetTransMode. The audit label includes the Boolean as text,
        ' for example "Transaction mode set True", so on and off can be told apart in the audit
        ' log.
        Dim dbobj As aqtdbinterface.aqtdb = db.dbobj
        db_trans = ""
        If dbobj Is Nothing Then Exit Function
        rc = dbobj.SetTransMode(seton)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            db_trans = dbobj.GetError
            If opt.audit_on(db) Then
                do_audit_end(db, "Transaction mode set " & seton, "Failed " & db_trans, "", -1, True)
            End If
        Else
            If doaudit And opt.audit_on(db) Then
                do_audit_end(db, "Transaction mode set " & seton, "Successful", "", -1, True)
            End If
        End If

    End Function


    ''' <summary>
    ''' Sets up an existing query object, then either prepares the SQL or, when doexec is set,
    ''' executes it directly. It returns "" on success and message text otherwise. diaginfo,
    ''' sqlstate and numrows are outputs, and numrows is filled only when executing. Every exit
    ''' path, including errors, runs through L_skip2 so that a temporary transaction opened here is
    ''' always switched off again.
    ''' </summary>
    Public Function do_prepare(ByVal db As AQTDatabase, ByVal q As aqtdbinterface.aqtquery, ByVal sql As String, ByVal maxrows As Long, ByVal storedproc As Boolean, ByVal syntaxcheck As Boolean, ByVal always_sync As Boolean, ByVal doexec As Boolean, ByVal do_sqlserver_explain As Boolean, ByRef diaginfo As String, ByRef sqlstate As String, ByVal smode As Boolean, ByRef numrows As Integer) As String
        ' Do prepare and describe input and output columns
        On Error GoTo E_handler
        Dim doingrc As Integer
        Dim mStrMessageText As String = ""
        Dim dbobj As aqtdbinterface.aqtdb = db.dbobj
        sqlstate = ""
        numrows = 0
        Const d_prepare As String = "prepare"
        Dim committed As Boolean = False
        Dim ExecFunc As String
        If doexec Then
            ExecFunc = "SQLExecDirect"
        Else
            ExecFunc = "SQLPrepare"
        End If
        ' The shared parameter count is cleared up front so that a failed prepare does not leave
        ' the previous statement's count behind.
        ODBCCode.odbc_numparms = 0
        diaginfo = ""
        Dim include_maxrows As Boolean = True
        ' For type "Y", SQL containing "limit" keeps its own row cap and SetMaxRows is skipped.
        ' For example, "select * from t limit 5" with maxrows 100 sends no max-rows setting.
        If db.aqt_type = "Y" Then
            If InStr(1, sql, "limit") > 0 Then
                include_maxrows = False
            End If
        End If
        ' A value of 10000000 is treated as no limit, and explain requests never get a row cap or
        ' a cursor setting.
        If maxrows > 0 And Not do_sqlserver_explain And include_maxrows And maxrows <> 10000000 Then
            doingrc = q.SetMaxRows(maxrows)
        End If
        If always_sync And Not do_sqlserver_explain Then
            doingrc = q.SetAsyncMode(0)
        End If

        If Not do_sqlserver_explain Then
            ' Only a direct execute on type "M" gets cursor type 2; every other case gets 0.
            If doexec And db.aqt_type = "M" Then
                doingrc = q.SetCursorType(2)
            Else
                doingrc = q.SetCursorType(0)
            End If
        End If

        ' Deferred prepare is switched off when a syntax check is requested or the deferred option
        ' is off, so that the prepare reaches the server and reports errors at once. If the driver
        ' refuses, syntaxchk is cleared on this connection so later calls skip the attempt. The
        ' user is warned only when a check was explicitly asked for outside batch mode.
        If db.syntaxchk And (syntaxcheck Or Not opt.deferred_prepare.value) Then
            doingrc = q.SetDeferredPrepare(False)
            If doingrc Then
                If db.syntaxchk And syntaxcheck And Not batchmode Then
                    MsgBox("Warning: syntax check may not be available for this database")
                End If
                db.syntaxchk = False
            End If
        End If
        ' A zero or negative option leaves the driver's default timeout in place.
        Dim QueryTimeOut As Integer = opt.QueryTimeOut(db)
        If QueryTimeOut > 0 Then
            doingrc = q.SetQueryTimeout(QueryTimeOut)
        End If

        ' Records whether a transaction was already open before this call changes anything;
        ' do_safe_mode uses this to decide how to finish.
        Dim had_trans As Boolean = db.dbobj.InTransaction
        ' In safe mode, an execute outside a transaction first switches transaction mode on so the
        ' statement can be undone. committed marks that this function opened the transaction and
        ' must close it at L_skip2.
        If doexec And smode And Not db.dbobj.InTransaction Then
            db_trans(db, True, False)
            committed = True
        End If
        If doexec Then
            doingrc = q.ExecDirect(sql)
        Else
            doingrc = q.Prepare(sql)
        End If
        Dim Errmsg As String
        ' Any code other than 0 or 1 is a failure here, including 100. The temporary transaction
        ' is rolled back except when the code is 100 (no data), and that rollback is not audited.
        If doingrc <> SQL_SUCCESS And doingrc <> SQL_SUCCESS_WITH_INFO Then
            Errmsg = q.GetError()
            sqlstate = q.GetSQLState()

            mStrMessageText = Errmsg
            If committed Then
                If doingrc <> SQL_NO_DATA_FOUND Then
                    db_rollback(db, False)
                End If
            End If
            GoTo L_done
        End If

        If doingrc = SQL_SUCCESS_WITH_INFO Then
            If dodiag Then
                diaginfo = q.GetDiagInfo()
            End If
        End If
        ' An abort during the call turns into the "Execution cancelled" message, even though the
        ' call itself returned success.
        If q.IsAborted Then
            GoTo L_abort
        End If
        If doexec Then
            numrows = q.GetNumRows()
        End If

        ' do_safe_mode returns non-empty text to stop processing, and that text becomes the
        ' result.
        If doexec And smode Then
            Errmsg = do_safe_mode(db, numrows, had_trans, sql)
            If Errmsg <> "" Then
                mStrMessageText = Errmsg
                GoTo L_done
            End If
        End If
        ' A syntax check stops after the prepare, skipping the resource-limit prompt and the
        ' parameter description.
        If syntaxcheck Then
            GoTo L_skip2
        End If

        If doingrc = SQL_SUCCESS_WITH_INFO Then
            ' This prompt appears only in interactive mode. Answering No turns the warning into a
            ' failure with the message "resource limit exceeded".
            If q.GetSQLState() = "01616" And Not batchmode Then
                ' res limit exceeded - give small chance to quit
                If MsgBox("Warning: you have exceeded a resource limit threshold. " & vbCrLf & "Do you wish to continue processing your SQL?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Errmsg = "resource limit exceeded"
                    mStrMessageText = Errmsg
                    GoTo L_done
                End If
            End If
        End If
        ' The parameter count is published only on the prepare path, because a direct execute
        ' leaves it at the 0 set earlier.
        If Not doexec Then
            ODBCCode.odbc_numparms = q.numparms
        End If

        If storedproc Then GoTo L_skip2 'no param info

        ' Describes the input parameters of the prepared statement. Stored procedures never reach
        ' this point.
        doingrc = q.GetParmInfo()
        If doingrc <> SQL_SUCCESS And doingrc <> SQL_SUCCESS_WITH_INFO Then
            mStrMessageText = q.GetError() 'get error

            GoTo L_done    'done
        End If

        If doingrc = SQL_SUCCESS_WITH_INFO Then     'warning
            If dodiag Then
                diaginfo = q.GetError()    'get warning text
            End If
        End If

' Common exit: transaction mode is turned off only if this call turned it on, so an enclosing
' transaction the caller already had stays open.
L_skip2:

        If committed Then
            db_trans(db, False, False)
        End If
        If dbug And mStrMessageText <> "" Then
            mod_trace("do_prepare", "Ended with error", mStrMessageText)
        End If
        ' Return function value
        Return mStrMessageText
' Guarantees that a failure never returns "", so callers can tell it apart from success, then
' returns through L_skip2.
L_done:
        If mStrMessageText = "" Then
            mStrMessageText = "Undiagnosed error in SQLPrepare"
        End If
        GoTo L_skip2
' A runtime error becomes text prefixed "SQLPrepare:" and still passes through the transaction
' cleanup.
E_handler:
        mStrMessageText = "SQLPrepare: " & Err.Description
        GoTo L_skip2
L_abort:
        mStrMessageText = "Execution cancelled"
        GoTo L_skip2
    End Function
    ''' <summary>
    ''' Fills query_results with one row per procedure parameter, using seven columns: name,
    ''' parameter type, data type, precision (shown capped at 20000), formatted type text, scale,
    ''' and nullable as Y or N. It then publishes the row and column counts and procparmnum. At most
    ''' 500 rows are kept.
    ''' </summary>
    Public Sub getODBCProcCols(ByRef db As AQTDatabase, ByVal creator As String, ByVal Tname As String, ByVal dbname As String)
        Dim rownum As Short
        Const mod_name As String = "getODBCProcCols"
        On Error GoTo E_handler
        Dim x As Integer
        If dbug Then
            mod_trace(mod_name, creator, Tname, dbname)
        End If
        Dim type_len As Short = 4
        Dim parmtype As Short
        Dim strsize As Integer
        Dim cstrg As String
        Dim mStrMessageText As String
        If db Is Nothing Then
            err_msg_debug(mod_name, "No database connection", "")
            Exit Sub
        End If
        If db.dbobj Is Nothing Then
            err_msg_debug(mod_name, "Not connected", "")
            Exit Sub
        End If
        ' Makes sure the shared array has at least the seven columns needed. ReDim without
        ' Preserve discards whatever the array held before.
        If query_results_limit < 7 Then
            query_results_limit = 8
            ReDim query_results(500, query_results_limit)
        End If
        Dim db_group As AQTDBGroup = db.db_group
        Dim dbobj As aqtdbinterface.aqtdb = db.dbobj
        db.last_active = TimeOfDay()
        Dim dataname As String = Space(255)
        ' When only one name is given, it is taken as the procedure name and the creator is left
        ' blank.
        If Tname = "" And creator <> "" Then
            Tname = creator
            creator = ""
        End If
        ' For type "I", an empty database name falls back to the connection's switchdbs value.
        If db.aqt_type = "I" And dbname = "" Then
            dbname = db.switchdbs
        End If
        Dim procparms As Collection
        procparms = dbobj.GetProcedureParms(dbname, creator, Tname, errmsg)
        If errmsg <> "" Then
            mStrMessageText = errmsg
            MsgBox(errmsg)
            GoTo L_exit
        End If
        rownum = 0
        Dim procparm_primary As aqtdbinterface.aqtdb_ProcedureParm
        For Each procparm_primary In procparms
            rownum = rownum + 1
            ' When a 501st parameter arrives, the count is set back to 500 and the loop ends, so
            ' later parameters are dropped.
            If rownum > 500 Then
                rownum = 500
                Exit For
            End If
            query_results(rownum, 1) = procparm_primary.ParmName
            parmtype = procparm_primary.ParmType
            ' For type "E", a parameter type of 0 becomes 1, and a parameter named RETURN_VALUE is
            ' forced to type 5, which the next test then drops.
            If db.aqt_type = "E" Then
                If parmtype = 0 Then parmtype = 1
                If query_results(rownum, 1) = "RETURN_VALUE" Then parmtype = 5
            End If

            query_results(rownum, 2) = parmtype.ToString
            ' And binds tighter than Or, so type 5 is always dropped and type 3 is dropped only
            ' for V, S and Q. Decrementing rownum lets the next parameter overwrite the slot whose
            ' name and type were already written.
            If parmtype = 5 Or (db.aqt_type = "V" Or db.aqt_type = "S" Or db.aqt_type = "Q") And parmtype = 3 Then
                rownum = rownum - 1
                GoTo L_ignore_parm
            End If
            Dim datatype As Short = procparm_primary.ParmDataType
            query_results(rownum, 3) = datatype
            cstrg = procparm_primary.ParmTypeC
            ' When the driver gives no type name, the name is looked up from the numeric data type
            ' for this database group.
            If cstrg = "" Then
                cstrg = col_type(db_group, datatype, False)
            End If

            strsize = procparm_primary.ParmPrec
            ' Only the displayed precision is capped; format_col_type still receives the full
            ' precision through x.
            If strsize > 20000 Then
                query_results(rownum, 4) = "20000"
            Else
                query_results(rownum, 4) = strsize
            End If
            x = procparm_primary.ParmPrec
            Dim cscale As Short = procparm_primary.ParmScale
            query_results(rownum, 5) = format_col_type(cstrg, x, cscale)
            query_results(rownum, 6) = cscale
            ' ParmNull True is shown as "Y".
            query_results(rownum, 7) = IIf(procparm_primary.ParmNull, "Y", "N")
L_ignore_parm:
        Next
' Reached on success, on the empty-message path and after errors, so the counts always match the
' rows written so far.
L_exit:
        query_results_cols = 7
        query_results_rows = rownum
        procparmnum = rownum
        procparmnum_disp = procparmnum
        ' For type "I", the displayed count stops before the first type "3" parameter. For
        ' example, types 1, 1, 3 give procparmnum 3 and procparmnum_disp 2.
        If db.aqt_type = "I" Then
            For x = 1 To procparmnum
                If query_results(x, 2) = "3" Then ' don't show result column
                    procparmnum_disp = x - 1
                    Exit For
                End If
            Next
        End If
        If dbug Then
            Temp = ""
            For x = 1 To procparmnum
                Temp = Temp & "name=" & query_results(x, 1) & " ptype=" & query_results(x, 2) & " clen=" & query_results(x, 4) & " cscale=" & query_results(x, 6) & " dtype=" & query_results(x, 3) & " ctype=" & query_results(x, 5) & ";"
            Next
            mod_trace(mod_name, Temp)
        End If
        Exit Sub
E_handler:
        err_msg_simple(mod_name, Err.Description, "")
        GoTo L_exit

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch, adding one entry per driver name that the environment
    ''' reports. An error is shown, and the list keeps whatever was added before the error.
    ''' </summary>
    Public Sub load_drivers(ByRef lstdriver As ListBox)
        On Error GoTo E_handler
        lstdriver.Items.Clear()
        Dim Drivers As Collection = dbenv.GetDrivers
        Dim Driver As aqtdbinterface.aqtdb_Driver
        For Each Driver In Drivers
            lstdriver.Items.Add(Driver.DriverName)
        Next
        Exit Sub
E_handler:
        err_msg_simple("load_drivers", Err.Description, "")
    End Sub

    '--------------------------------------------------------------------
    '  SQLEXECD - execute SQL statement
    '--------------------------------------------------------------------
    Public Function SQLExecD(ByRef db As AQTDatabase, ByRef sql As String, ByRef doaudit As Boolean, ByRef sqlstate As String, Optional ByRef check_query_already_running As Boolean = True, Optional ByRef do_dbug As Boolean = True, Optional ByVal ca As Button = Nothing, Optional ByRef return_code As Integer = 0) As String
        'Do direct execution of a sql statement
        On Error GoTo E_handler
        ' Executes one statement on a fresh query object and collects the error text, SQLSTATE,
        ' affected row count and elapsed time, then closes the query and writes the audit entry.
        ' It returns "" on success and message text otherwise; return_code receives the raw driver
        ' code.
        Dim mess, buf As String
        Dim mStrMessageText As String = ""
        Dim mFuncName As String
        Dim dbobj As aqtdbinterface.aqtdb
        Dim numrows As Integer
        Dim qreturn_code As Integer
        Dim q As aqtdbinterface.aqtquery
        errmsg = ""
        diagrec = ""
        mFuncName = "SQLExecD"
        Dim local_msg As String = ""
        sqlstate = ""
        return_code = 0

        ' The audit start is written before the connection check, so a missing connection still
        ' leaves a start entry with no matching end.
        If opt.audit_on(db) And doaudit Then
            do_audit_start(db, sql, True)
        End If
        ' With no connection object the function returns "", the same as success.
        If db.dbobj Is Nothing Then
            Return local_msg
        End If

        dbobj = db.dbobj
        q = dbobj.CreateQuery(-1)
        If q Is Nothing Then
            Return dbobj.GetError
        End If
        ' The button's Tag holds the query key, the same key dbenv.GetQuery resolves in AbortQuery
        ' and PauseQuery.
        If Not ca Is Nothing Then
            ca.Enabled = True
            ca.Tag = q.GetKey
        End If
        qreturn_code = q.ExecDirect(sql)

        ' Any non-zero code is taken as a message, including 1 (with info) and 100 (no data). With
        ' info, the diagnostic text replaces the error text when diagnostics are enabled.
        If qreturn_code Then
            local_msg = q.GetError()
            If qreturn_code = SQL_SUCCESS_WITH_INFO And dodiag Then
                local_msg = q.GetDiagInfo()
            End If
            sqlstate = q.GetSQLState
        End If
        numrows = q.GetNumRows
        Dim elapsed As Single
        return_code = qreturn_code
        ' Only the elapsed-time slot is read; the other arguments are placeholders.
        q.GetQueryStats(0, 0, 0, elapsed, 0, 0, 0, 0, 0, 0, 0)

        ' The query is closed before auditing, so the statement does not stay open while the audit
        ' is written.
        q.CloseQuery(mFuncName, True)

        If opt.audit_on(db) And doaudit Then
            buf = format_elapsed(elapsed)
            mess = local_msg
            If mess = "" Then
                mess = "SQL executed OK"
            End If

            ' The audit end records the statement, the outcome text, the formatted elapsed time
            ' and the row count.
            do_audit_end(db, sql, mess, buf, 0, numrows) 'close audit
            If numrows > -1 Then
                mess &= ". Number of rows affected=" & numrows
            End If
        End If
        GoTo L_done
E_handler:

        ' Runtime errors are reported at once, and the returned text adds the shared errmsg value.
        err_msg_simple(mFuncName, Err.Description, "")
        local_msg = "Processing error during " & mFuncName & ": " & errmsg
L_done:
        ' The cancel button is turned off on the normal path and on the error path alike.
        If Not ca Is Nothing Then ca.Enabled = False
        Return local_msg
    End Function

    '--------------------------------------------------------------------
    '     SQLINSTALLERR - get an error message from SQLInstallError()
    '--------------------------------------------------------------------
    Public Function SQLInstallErr(ByRef errplace As String) As String
        ' Collects up to eight installer error records, one per line, stopping at the first call
        ' that does not return SQL_SUCCESS. If none are returned, the result is "".
        Const mod_name As String = "SQLInstallErr"
        Dim errorcode, nativeerror, RetCode As Integer
        Dim errormsg, mess As String
        Dim index As Integer

        SQLInstallErr = ""
        ' Pre-sizes a 255-character buffer for the installer API to write each message into.
        errormsg = New String(Chr(0), 255)

        '  Loop through and extract any/all error message(s)

        For index = 1 To 8
            ' index is the 1-based error record number, passed with the buffer length of 255.
            RetCode = SQLInstallerError(index, errorcode, errormsg, 255, nativeerror)
            If RetCode = SQL_SUCCESS Then
                SQLInstallErr = SQLInstallErr & Microsoft.VisualBasic.Left(errormsg, nativeerror) & vbCrLf
            Else
                Exit For
            End If
        Next index
        If dbug Then
            mess = clean_text(SQLInstallErr, 200)
            mod_trace(mod_name, errplace, mess)
        End If
    End Function

    ''' <summary>
    ''' Rebuilds tabinfo(slotno).cols as column_type objects for one table. It sets hasblob when a
    ''' type name contains "lob", and on error it leaves the list empty.
    ''' </summary>
    Public Sub getODBCColumns(ByRef db As AQTDatabase, ByRef slotno As Short, ByVal creator As String, ByVal Tname As String, ByVal dbname As String, ByRef hasblob As Boolean, ByVal stat As ToolStripStatusLabel)
        Dim numreconnects As Short
        Const mod_name As String = "getODBCColumns"
        On Error GoTo E_handler
        Dim col As column_type
        Dim [CType] As String
        Dim local_msg As String

        ' The loop repeats only through Continue Do after a successful reconnect.
        ' check_autoconnect acts only while numreconnects is 0 and then increments it, so there is
        ' at most one retry.
        Do
            If dbug Then
                mod_trace(mod_name, slotno, get_dbname(db), creator, Tname, dbname)
            End If

            If db Is Nothing Then
                err_msg_debug(mod_name, "No database connection", "")
                Exit Sub
            End If
            If db.dbobj Is Nothing Then
                err_msg_debug(mod_name, "Not connected", "")
                Exit Sub
            End If

            db.last_active = TimeString()
            local_msg = ""
            dbname = Trim(dbname)
            creator = Trim(creator)
            Tname = Trim(Tname)
            ' Clearing at the start of each pass keeps a retry from appending duplicate columns.
            tabinfo(slotno).cols.Clear()
            If db.aqt_type = "I" And dbname = "" Then
                dbname = db.switchdbs
            End If

            Dim columns As Collection
            Dim column_primary As aqtdbinterface.aqtdb_Column
            ' The fourth argument is False only for type "Y".
            columns = db.dbobj.GetColumns(dbname, creator, Tname, db.aqt_type <> "Y", local_msg)
            If local_msg <> "" Then
                ' A driver error first goes to the reconnect check; only if no reconnect happens
                ' is it shown.
                If check_autoconnect(db, stat, numreconnects, local_msg) Then
                    Continue Do
                End If
                err_msg_simple(mod_name, local_msg, "")
                Exit Sub
            End If
            For Each column_primary In columns
                col = New column_type(db)
                ' The object is added to the list first and filled in afterwards, since the list
                ' holds a reference to the same object.
                tabinfo(slotno).cols.Add(col)
                col.quote = "'"
                col.Name = column_primary.ColName

                [CType] = column_primary.ColType
                col.type = UCase([CType])
                ' The match ignores case, so types such as BLOB or clob count. hasblob is only
                ' ever set here, never cleared, so the caller's starting value stands when no such
                ' column exists.
                If InStr(1, [CType], "lob", CompareMethod.Text) > 0 Then hasblob = True

                ' For type "A", columns whose type starts with DATE are quoted with "#" instead of
                ' the default "'".
                If db.aqt_type = "A" Then
                    If StrComp(Left([CType], 4), "DATE", CompareMethod.Text) = 0 Then
                        col.quote = "#"
                    End If
                End If
                ' Only "VE" and "I" get their type names normalized, through vertica_change_type
                ' and removeinbrak respectively.
                If db.aqt_type = "VE" Then col.type = vertica_change_type(col.type)
                If db.aqt_type = "I" Then
                    col.type = removeinbrak(col.type)
                End If

                col.len_Renamed = column_primary.ColPrec
                col.dscale = column_primary.ColScale
                col.Desc = column_primary.ColDesc
                ' ColNull True is stored as "N" and False as "Y".
                col.nulls = IIf(column_primary.ColNull, "N", "Y")
                col.default_Renamed = column_primary.ColDefault
                col.colno = column_primary.Colno
            Next
            Exit Do
        Loop

L_done:
        If dbug Then
            mod_trace(mod_name & " ended", tabinfo(slotno).cols.Count)
        End If
        Exit Sub
E_handler:
        ' On error the partial list is cleared, so callers see either all the columns or none.
        tabinfo(slotno).cols.Clear()
        err_msg_simple(mod_name, Err.Description, "")
        GoTo L_done
    End Sub

    ''' <summary>
    ''' Lists tables of the requested types into the grid. For table and view lists, it also refills
    ''' a collection of schematab records (name and icon) for the connection or the schema object.
    ''' Afterwards it applies the text filter, records the hidden row count in xg.Tag and resizes
    ''' the grid.
    ''' </summary>
    Public Sub GetODBCTables_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef Schema As String, ByRef tabletype As String, ByRef objtype As String, ByRef filter_Renamed As String)


        On Error GoTo E_handler
        Dim tabname, tabarg As String
        Dim Tabrec As schematab
        Dim imagename As String = ""
        Dim objuser As String
        Dim strarray(2) As String
        Dim db_group As AQTDBGroup
        Dim tablist As Collection
        Dim bm As Bitmap = Nothing
        Dim previmage As String = ""
        Dim previmagename As String = ""
        Dim hidden As Short = 0
        numprefs = 0
        Dim do_filter As Boolean = False
        Dim filter_mess As String = ""
        Dim is_system As Boolean = False
        Dim mod_name As String = "GetODBCTables"
        Dim q As schemaobj
        If dbug Then
            mod_trace(mod_name, Schema, tabletype)
        End If

        If db Is Nothing Then
            err_msg_debug(mod_name, "No database connection", "")
            Exit Sub
        End If
        If db.dbobj Is Nothing Then
            err_msg_debug(mod_name, "Not connected", "")
            Exit Sub
        End If
        ' The text "Filter objects" counts as no filter. A leading "." is stripped, so ".emp"
        ' filters on "emp".
        If Len(filter_Renamed) > 0 And filter_Renamed <> "Filter objects" Then
            do_filter = True
            is_system = Left(filter_Renamed, 1) = "."
            If is_system Then
                filter_Renamed = Mid(filter_Renamed, 2)
            End If
            If filter_Renamed <> "" Then
                do_filter = True
            End If
        End If

        tablist = Nothing
        ' The record collection is refreshed only for type lists starting "TABLE,VIEW". With no
        ' dbms_owner it is the connection's tablist; otherwise it comes from the schema object for
        ' Schema.
        If ModString.strLeft(tabletype, 10) = "TABLE,VIEW" Then

            If db.dbms_owner = "" Then
                tablist = db.tablist
            Else
                q = get_schemaobj(db, Schema)
                If q IsNot Nothing Then
                    tablist = q(opt.Intellisense_MaxItems.value, True, False)
                End If
            End If
        End If
        If Not tablist Is Nothing Then
            ' Cleared before the loop so that it ends up holding exactly this fetch.
            tablist.Clear()
        End If
        db_group = db.db_group
        If Not xg Is Nothing Then
            xg.DataRows.Clear()
        End If
        Dim t2 As String = tabletype
        ' For type "L", SYS types are fetched with no type filter. The rows are then labelled
        ' "Worksheet" when their type starts with SYS and "Range" otherwise, with single quotes
        ' removed from the names.
        If db.aqt_type = "L" And Left(tabletype, 3) = "SYS" Then
            t2 = ""
        End If
        Dim tables As Collection
        tables = db.dbobj.GetTables(Schema, t2, db.aqt_type <> "Y", errmsg)
        Dim table As aqtdbinterface.aqtdb_Table
        For Each table In tables
            ' For type "O", rows from other schemas are skipped when a schema name is given.
            If db.aqt_type = "O" Then
                If Len(Schema) > 0 And Schema <> table.SchemaName Then
                    Continue For
                End If
            End If
            objuser = ""
            tabname = table.TableName
            tabarg = table.TableType
            If db.aqt_type = "L" Then
                If Left(tabarg, 3) = "SYS" Then
                    tabarg = "Worksheet"
                Else
                    tabarg = "Range"
                End If
                tabname = removechar(tabname, "'", False)
            End If
            ' Slots 1 and 2 carry the name and type; slot 0 is not set.
            strarray.SetValue(tabname, 1)
            strarray.SetValue(tabarg, 2)
            objuser = get_objtype_fromgrid(db_group, objtype, 2, strarray)
            If Not objuser = "" Then
                ' The icon name is looked up only when the object type changes from the previous
                ' row. bm is reset so that grid_set_image loads the new image. A row with no
                ' object type keeps the last icon name in its schematab record.
                If Not objuser = previmagename Or previmagename = "" Then
                    imagename = grid_get_cell_icon_xg(db_group, objuser).ToLower
                    previmagename = objuser
                    bm = Nothing
                End If
            End If

            Dim dr As Xceed.Grid.DataRow
            If Not xg Is Nothing Then
                dr = xg.DataRows.AddNew
                If objuser <> "" Then grid_set_image(dr.Cells(0), imagename, bm)

                dr.Tag = objuser
                ' The name is indented by four spaces in the first cell, which also holds the
                ' icon.
                dr.Cells(0).Value = "    " & tabname
                dr.Cells(1).Value = tabarg
                ' Type "Y" rows get no description cell.
                If db.aqt_type <> "Y" Then
                    dr.Cells(2).Value = table.TableDesc
                End If
                dr.EndEdit()
            End If
            If Not tablist Is Nothing Then
                Tabrec = New schematab
                Tabrec.tabname = tabname
                Tabrec.imagename = imagename
                tablist.Add(Tabrec)
            End If
        Next

' Also reached after an error, so the filter, hidden count and resizing still apply to whatever
' rows were loaded.
L_done:
        If Not xg Is Nothing Then
            If do_filter Then
                do_filter_xg(filter_Renamed, xg, Nothing, 0, hidden, "object", -1)
            End If
            xg.Tag = hidden
            resize_grid_xg(xg, 1.4)
            ModGrid.grid_resize_rows_xg(xg, db)
        End If
        Exit Sub
E_handler:
        ' Errors are only stored in the shared errmsg, with no message box.
        errmsg = Err.Description
        GoTo L_done
    End Sub

    ''' <summary>
    ''' Adds one tree node per schema under basenode, in sorted order, and refills db.schemalist
    ''' with a schemaobj for each. Each node's Tag carries an aqt_objtree holding the schema name.
    ''' </summary>
    Public Sub GetODBCSchemas(ByRef db As AQTDatabase, ByRef tabletype As String, ByRef basenode As System.Windows.Forms.TreeNode)
        ' For odbc and mysql - results appended to schemalist3
        On Error GoTo E_handler
        Dim i As Integer = 0
        Dim node As System.Windows.Forms.TreeNode
        Dim tabname As String

        Dim c As String = ""
        Const proc_name As String = "GetODBCSchemas"
        If dbug Then
            mod_trace(proc_name, tabletype)
        End If

        ' Child keys are "C", the base node's name without its first character, a dot and a
        ' running index. For example, base "B3" gives "C3.0", "C3.1" and so on.
        Dim level As String = Mid(basenode.Name, 2)
        If db Is Nothing Then
            err_msg_debug(proc_name, "No database connection", "")
            Exit Sub
        End If
        If db.dbobj Is Nothing Then
            err_msg_debug(proc_name, "Not connected", "")
            Exit Sub
        End If
        Dim schemalist3 As Collection = db.schemalist
        If schemalist3 IsNot Nothing Then
            schemalist3.Clear()
        End If
        Dim schemas As Collection
        ' c receives the driver's error text; a non-empty value aborts before anything is added.
        schemas = db.dbobj.GetSchemas(tabletype, c)
        If c <> "" Then
            err_msg_simple(proc_name, c, "")
            Exit Sub
        End If
        Dim schemas2 As New Collection
        Dim schema As aqtdbinterface.aqtdb_Schema
        For Each schema In schemas
            schemas2.Add(schema.SchemaName)
        Next
        schemas2 = collection_sort(schemas2, True)
        Dim schema1 As String
        For Each schema1 In schemas2

            tabname = schema1
            ' A blank schema is shown as "(noschema)". If it sorts first, dbms_owner is cleared,
            ' which makes GetODBCTables_xg use the connection's own table list.
            If tabname = "" Then
                tabname = "(noschema)"
                If i = 0 Then
                    db.dbms_owner = ""
                End If
            End If

            ' Each node uses the "closed" image normally and the "open" image when selected.
            node = basenode.Nodes.Add("C" & level & "." & i, tabname, "closed", "open")
            If schemalist3 IsNot Nothing Then
                Dim q As New schemaobj
                q.schemaname = tabname
                q.db = db
                schemalist3.Add(q)
            End If
            Dim nodedata As New aqt_objtree
            nodedata.creator = tabname
            nodedata.creatorid = ""
            nodedata.is_parentitem = False
            nodedata.objkey = 0
            node.Tag = nodedata
            node.EnsureVisible()
            i = i + 1
        Next


        Exit Sub
E_handler:
        ' Any runtime error is reported and the remaining schemas are not added.
        err_msg_simple(proc_name, Err, "")
    End Sub
    '--------------------------------------------------------------------
    '  GETODBCTABLETYPES - Get a list of table types
    '--------------------------------------------------------------------
    Public Function getodbcTableTypes(ByRef db As AQTDatabase) As String
        ' Returns the table types as a ", "-separated list. If an exception occurs, its message is
        ' returned in place of the list.
        Dim c As String
        Const mod_name As String = "getodbcTableTypes"
        Try
            getodbcTableTypes = ""
            If db Is Nothing Then
                err_msg_debug(mod_name, "No database connection", "")
                Exit Function
            End If
            If db.dbobj Is Nothing Then
                err_msg_debug(mod_name, "Not connected", "")
                Exit Function
            End If
            Dim tableTypes As Collection
            c = ""
            tableTypes = db.dbobj.GetTableTypes(c)
            getodbcTableTypes = delimited_list_obj(tableTypes, ", ", False)
        Catch ex As Exception
            getodbcTableTypes = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Updates the fetch progress text with the row count so far. Nothing changes in batch mode or
    ''' when no label is given.
    ''' </summary>
    Public Sub fetch_message(ByVal stat As ToolStripLabel, ByVal i As Long, Optional ByVal HasPauseButton As Boolean = False)
        Dim mess As String
        If HasPauseButton Then
            mess = " or Pause to pause the query."
        Else
            mess = "."
        End If
        If Not batchmode And Not stat Is Nothing Then
            stat.Text = ("Fetching data - " & i & " rows fetched so far. Click on Abort to cancel" & mess)
        End If
    End Sub
    ''' <summary>
    ''' Asks the server for the current database name with a query chosen by type, stores it in
    ''' logon_database and returns it. Types without a query return "" and leave logon_database
    ''' unchanged.
    ''' </summary>
    Public Function get_db_name(ByRef db As AQTDatabase, ByVal ToolStripStatusLabel1 As ToolStripStatusLabel, Optional ByVal abortbutton As Button = Nothing) As String
        Try
            Dim searchstring As String
            get_db_name = ""
            Select Case db.aqt_type
                Case "M", "E"
                    searchstring = "select db_name()"
                Case "Y"
                    searchstring = "select database()"
                ' Type "H" runs no query; the name is read from the CATALOG= entry in the
                ' connection info, and logon_database is set even when no entry is found.
                Case "H"
                    Dim tag As String = "CATALOG="
                    If InStr(db.dbinfo, tag) > 0 Then get_db_name = text_between(db.dbinfo, tag, ";")
                    db.logon_database = get_db_name
                    Exit Function
                Case "N"
                    searchstring = "select database from admin._v_database where objid = current_db"
                Case Else
                    Exit Function
            End Select
            ' The query fills the shared query_results array, and the first cell of the first row
            ' is taken as the name.
            disp_colinfo_array_new(db, searchstring, ToolStripStatusLabel1, abortbutton, True, "", "", "", Nothing, Nothing, -1, "")
            If query_results_rows > 0 And query_results_cols > 0 Then
                get_db_name = query_results(1, 1)
                db.logon_database = query_results(1, 1)
            End If
            Exit Function
        Catch ex As Exception
            err_msg_simple("dbatnew > get_db_name: ", ex.Message, "")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Tries one automatic reconnect per operation. It acts only when numreconnects is 0 and the
    ''' AutoReconnect option is positive, and it returns True only after a successful reconnect.
    ''' Exceptions are logged and give False.
    ''' </summary>
    Public Function check_autoconnect(ByVal db As AQTDatabase, ByVal s As System.Windows.Forms.ToolStripStatusLabel, ByRef numreconnects As Short, ByRef result As String) As Boolean
        'If db not connected and db logs on more than once then 
        'possible that your session times out
        'Return True if reconnected
        Const mod_name As String = " check_autoconnect"
        Try
            ' The connection counts as lost when the driver reports it disconnected, or when the
            ' message contains any of the group's disconnect codes or the fixed phrase, ignoring
            ' case.
            If numreconnects = 0 And opt.AutoReconnect(db) > 0 Then
                Dim disconnect1 As Boolean = False
                If Not db.dbobj.Connected Then
                    disconnect1 = True
                Else
                    Dim s1 As Microsoft.VisualBasic.Collection = splitup_line_coll(db.db_group.disconnect_errcodes, ",", True, False, False, "", False, False, False, False)
                    s1.Add("Database connection does not exist")
                    Dim s2 As String
                    For Each s2 In s1
                        If InStr(result, s2, CompareMethod.Text) > 0 Then
                            disconnect1 = True
                        End If
                    Next
                End If
                If disconnect1 Then
                    ' A setting of 1 asks the user first, except in batch mode; higher settings
                    ' reconnect without asking.
                    If opt.AutoReconnect(db) = 1 And Not batchmode Then
                        If MsgBox("Your database connection has failed, do you wish to reconnect?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                            disconnect1 = False
                        End If
                    End If
                    If disconnect1 Then
                        If dbug Then
                            mod_trace(mod_name, "Doing automatic reconnect")
                        End If
                        If Not s Is Nothing Then
                            s.Text = "Note: connection has failed, trying automatic reconnect...."
                            DoEvents()
                        End If
                        ' The reconnect returns to logon_database, so a database chosen after
                        ' logon (see get_db_name) is restored.
                        rc = db.dbobj.ReConnect(My.Forms.dbamdi, db.logon_database)
                        If rc = SQL_SUCCESS Then
                            numreconnects = numreconnects + 1
                            db.have_disconnected = False
                            Return True
                        Else
                            ' On failure the caller's message is replaced by the reconnect error,
                            ' so callers report that error and not the original one.
                            result = "Unable to reconnect to your database. " & db.dbobj.GetError
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            err_msg_debug(mod_name, ex.Message, "")
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Holders for time, date and timestamp parts as Short fields, with an Integer fraction and
    ''' filler for timestamps; they have no methods.
    ''' </summary>
    Class time_type
        Public hh, nn, ss As Short
    End Class
    Class date_type
        Public yy, mm, dd As Short
    End Class
    Class timestamp_type
        Public yy, mm, dd, hh, nn, ss As Short
        Public fraction As Integer
        Public filler As Integer
    End Class

    ''' <summary>
    ''' Returns the rows of a system query as a collection, filling querycols with the column
    ''' information. If get_from_cache is set and a cache file exists, the rows are read from it and
    ''' read_from_cache is set; otherwise the query runs and the result is written to the cache when
    ''' one is given. Exceptions return Nothing with errmsg set.
    ''' </summary>
    Public Function get_system_info_coll(ByVal db As AQTDatabase, ByVal sql As String, ByVal queryno As Short, ByRef querycols As Collection, _
                                         ByRef stat As ToolStripStatusLabel, ByRef ca As Button, _
                                         ByVal parm1 As String, ByVal parm2 As String, ByVal parm3 As String, _
                                         ByVal get_from_cache As Boolean, ByRef errmsg As String, ByRef read_from_cache As Boolean, _
                                         ByVal Cache As DiskCache) As Collection

        'insert into cache now or later depending

        read_from_cache = False
        ' errmsg is cleared first, so any text in it afterwards comes from the cache read or the
        ' query.
        errmsg = ""
        Try
            Dim cache_file As String
            If Not Cache Is Nothing Then
                cache_file = Cache.GetFilename(db, queryno, parm1, parm2, parm3)
            Else
                cache_file = ""
            End If
            If get_from_cache Then
                ' The cache is used only when the caller asks for it; the cache file name depends
                ' on the connection, query number and the three parameters.
                If fileexists(cache_file, True) Then
                    stat.Text = ("Fetching data from cache...")
                    DoEvents() 'display message
                    Dim cachedrows As Collection = Cache.cache_read(cache_file, querycols, errmsg)
                    read_from_cache = True
                    Return cachedrows
                End If
            End If
            ' Every live fetch overwrites the cache file whenever a cache object is given.
            Dim sstream As Collection = disp_colinfo_collection(db, sql, stat, ca, 0, 0, False, True, querycols, errmsg)
            If Not Cache Is Nothing Then
                Cache.cache_write(cache_file, querycols, sstream)
            End If
            Return sstream

        Catch ex As Exception
            errmsg = ex.Message
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns False when there is no connection or its dbobj is gone, optionally telling the user
    ''' which case applies. Otherwise it returns True, including when an exception is swallowed.
    ''' </summary>
    Public Function check_db_active(ByVal db As AQTDatabase, Optional ByVal showmsg As Boolean = True) As Boolean
        Try
            If db Is Nothing Then
                If showmsg Then
                    MsgBox("No database connection")
                End If
                Return False
            End If
            If db.dbobj Is Nothing Then
                If showmsg Then
                    MsgBox("The connection to your database has been closed")
                End If
                Return False
            End If
        Catch ex As Exception

        End Try
        Return True
    End Function

End Module
