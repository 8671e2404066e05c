Option Strict Off
Option Explicit On

''' <summary>
''' How a query waits for the ODBC driver: not at all, through the driver's own asynchronous mode,
''' or on a worker thread while the UI keeps running.
''' </summary>
Public Enum async_mode
    noasync = 0
    odbcasync = 1
    threadasync = 2
End Enum

''' <summary>
''' ODBC data type codes the program compares column types with (ODBC 2 codes, as the environment
''' is allocated with SQLAllocEnv).
''' </summary>
Public Enum datatype_enum
    dt_date = 9
End Enum

''' <summary>
''' One ODBC statement (HSTMT) of an aqtdb connection: prepare or execute SQL, parameters, the
''' description of the result set and the fetching of its rows as strings. Created only by
''' aqtdb.CreateQuery. Written from the callers in the program.
''' </summary>
<System.Runtime.InteropServices.ProgId("aqtquery_NET.aqtquery")> Public Class aqtquery
    Inherits System.MarshalByRefObject

    ''' <summary>
    ''' ODBC's codes for wide-character data: the C type used to bind text as UTF-16, and the two
    ''' wide SQL types that is_char_type and is_lob treat like their narrow counterparts.
    ''' </summary>
    Private Const SQL_C_WCHAR As Short = -8
    Private Const SQL_WVARCHAR As Short = -9
    Private Const SQL_WLONGVARCHAR As Short = -10
    ''' <summary>
    ''' Size in bytes of each piece sent by put_data and read by the unbound SQLGetData loop in
    ''' col_value.
    ''' </summary>
    Private Const chunksize As Integer = 32768

    ''' <summary>
    ''' The statement handle; set to zero by CloseQuery, after which UnBindCols and AbortQuery skip
    ''' their ODBC calls.
    ''' </summary>
    Private hstmt As IntPtr = IntPtr.Zero
    Private db As aqtdb
    Private mvarOptions As aqtoptions
    Private mvarObjectKey As String = ""
    Private mvarsql As String = ""
    Private mvarColumns As New Collection
    Private mvarParms As New Collection
    ''' <summary>
    ''' Number of parameter markers: set by Prepare through SQLNumParams, or kept equal to the Parms
    ''' count by AddParm; reset to zero by ClearParms and by a failed Prepare.
    ''' </summary>
    Private mvarnumparms As Short
    ''' <summary>
    ''' One of the async_mode values, taken from the options in init_query and changeable with
    ''' SetAsyncMode; run_call reads it on every call.
    ''' </summary>
    Private asyncmode As Short
    ''' <summary>
    ''' True only while run_call has switched the driver's asynchronous mode on, so that end_async
    ''' switches it off again.
    ''' </summary>
    Private async_on As Boolean
    Private dbug As Boolean
    Private batchmode As Boolean
    Private commit_on_close As Boolean
    Private aborted As Boolean
    Private paused As Boolean
    Private closed As Boolean
    ''' <summary>
    ''' One of "Open", "Executing", "Fetching", "Completed", "Aborted", "Paused" or "Closed", as set
    ''' by the methods below; GetStatus hands it out.
    ''' </summary>
    Private status As String = ""
    Private worker As System.Threading.Thread
    Private status_label As ToolStripStatusLabel
    Private qtimer As New Stopwatch
    ''' <summary>
    ''' Seconds on qtimer when the last Execute or ExecDirect finished, so GetQueryStats can split
    ''' the elapsed time into execution and fetching.
    ''' </summary>
    Private exec_time As Single
    ''' <summary>
    ''' Rows fetched by FetchOne and FetchSimple. It is not reset in this class, so after_exec sets
    ''' the row limit relative to it.
    ''' </summary>
    Private num_fetches As Integer
    ''' <summary>
    ''' Row limit per result set; 0 or less means none.
    ''' </summary>
    Private max_rows As Long
    ''' <summary>
    ''' Value of num_fetches at which fetching stops, or 0 for no limit; computed by after_exec.
    ''' </summary>
    Private last_row As Long
    Private num_execs As Integer
    ''' <summary>
    ''' Rows reported by SQLRowCount after the last execution; -1 when the driver gave no count.
    ''' </summary>
    Private num_rows As Integer = -1
    Private errmsg As String = ""
    ''' <summary>
    ''' SQLSTATE of the first diagnostic record of the last failing call; "00000" after begin_call.
    ''' </summary>
    Private sqlstate As String = "00000"
    ''' <summary>
    ''' Warning texts collected by get_diag across calls, until ResetDiagInfo clears them.
    ''' </summary>
    Private diaginfo As String = ""
    ''' <summary>
    ''' Two-digit sequence put into LOB file names by lob_file_name; lobfile_no counts the files
    ''' written since SetLobFileSeq.
    ''' </summary>
    Private lobseq As Short
    Private lobfile_no As Integer
    ' column bindings, 1-based
    Private colbuf() As IntPtr
    ''' <summary>
    ''' Per column: the 8-byte length/indicator buffer, the data buffer size in bytes, the C type it
    ''' is read as, whether it is bound with SQLBindCol (otherwise read with SQLGetData), and
    ''' whether its value goes to a file.
    ''' </summary>
    Private colind() As IntPtr
    Private colbuflen() As Integer
    Private colctype() As Short
    Private colbound() As Boolean
    Private coltofile() As Boolean
    ''' <summary>
    ''' True when BindColSimple bound the columns as UTF-16, so FetchSimple decodes and encodes the
    ''' row that way.
    ''' </summary>
    Private simple_unicode As Boolean
    ' parameter bindings, 1-based
    Private parmbuf() As IntPtr
    ''' <summary>
    ''' One unmanaged length/indicator per parameter; parmbuf holds the value buffers, whose
    ''' addresses also serve as data-at-execution tokens in put_data.
    ''' </summary>
    Private parmind() As IntPtr

    ''' <summary>
    ''' Called once by the owning connection after it allocates the statement; the async mode starts
    ''' from the options and can later be overridden with SetAsyncMode.
    ''' </summary>
    Friend Sub init_query(ByVal parent As aqtdb, ByVal stmt As IntPtr, ByVal opts As aqtoptions, ByVal key As String, ByVal debugmode As Boolean, ByVal batch As Boolean)
        db = parent
        hstmt = stmt
        mvarOptions = opts
        mvarObjectKey = key
        dbug = debugmode
        batchmode = batch
        asyncmode = opts.AsyncMode
        status = "Open"
    End Sub

    Public Property ObjectKey() As String
        Get
            ObjectKey = mvarObjectKey
        End Get
        Set(ByVal value As String)
            mvarObjectKey = value
        End Set
    End Property

    Public Function GetKey() As String
        GetKey = mvarObjectKey
    End Function

    Public ReadOnly Property sql() As String
        Get
            sql = mvarsql
        End Get
    End Property

    Public ReadOnly Property Options() As aqtoptions
        Get
            Options = mvarOptions
        End Get
    End Property

    Public ReadOnly Property Columns() As Collection
        Get
            Columns = mvarColumns
        End Get
    End Property

    Public ReadOnly Property Parms() As Collection
        Get
            Parms = mvarParms
        End Get
    End Property

    Public ReadOnly Property numparms() As Short
        Get
            numparms = mvarnumparms
        End Get
    End Property

    Friend Sub SetDebug(ByVal DebugMode As Boolean)
        dbug = DebugMode
    End Sub

    Private Sub mod_trace(ByVal p As String, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "")
        ' Trace lines only go out in debug mode and while a parent connection is set, prefixed
        ' with the query's key.
        If dbug And Not db Is Nothing Then db.mod_trace(mvarObjectKey & " " & p, p1, p2)
    End Sub

    '---------------------------------------------------------------- statement settings
    Private Function set_attr(ByVal attr As Integer, ByVal value As Integer, ByVal place As String) As Short
        Dim rc As Short
        ' The value is passed by value inside the pointer argument, as ODBC expects for integer
        ' attributes; the string-length argument is then ignored.
        rc = SQLSetStmtAttr(hstmt, attr, New IntPtr(value), 0)
        ' a value the driver changed (rc 1) is no warning of the statement itself
        If rc <> SQL_SUCCESS Then get_diag(IIf(rc = SQL_SUCCESS_WITH_INFO, SQL_ERROR, rc), place)
        ' The driver's return code is passed back unchanged, so a caller sees 1 when the driver
        ' substituted a value even though the text went to the error text and not to the warnings.
        set_attr = rc
    End Function

    ' The row limit holds for the rows of each result set and is applied as they are fetched: as
    ' the driver's SQL_MAX_ROWS it reached statements that return none, and MariaDB's driver adds
    ' a LIMIT to every statement (a CREATE TABLE failed, a DELETE removed only that many rows).
    Public Function SetMaxRows(ByVal n As Long) As Short
        ' Only stored here; after_exec turns it into last_row at the next Execute, ExecDirect or
        ' NextResults, so a change before execution takes effect for that execution.
        max_rows = n
        SetMaxRows = SQL_SUCCESS
    End Function

    ' 0 none, 1 the driver's asynchronous mode, 2 a worker thread
    Public Function SetAsyncMode(ByVal mode As Short) As Short
        ' Stored as is; run_call treats any value other than 1 or 2 as no async.
        asyncmode = mode
        SetAsyncMode = SQL_SUCCESS
    End Function

    Public Function SetCursorType(ByVal t As Integer) As Short
        ' All three setters return the driver's code through set_attr, which has already read the
        ' diagnostics when it is not 0.
        SetCursorType = set_attr(SQL_CURSOR_TYPE, t, "SetCursorType")
    End Function

    ''' <summary>
    ''' False prepares at once, so syntax errors show up at Prepare. A non-zero result means the
    ''' driver does not support the setting.
    ''' </summary>
    Public Function SetDeferredPrepare(ByVal deferred As Boolean) As Short
        SetDeferredPrepare = set_attr(SQL_ATTR_DEFERRED_PREPARE, IIf(deferred, SQL_DEFERRED_PREPARE_ON, SQL_DEFERRED_PREPARE_OFF), "SetDeferredPrepare")
    End Function

    Public Function SetQueryTimeout(ByVal seconds As Integer) As Short
        SetQueryTimeout = set_attr(SQL_QUERY_TIMEOUT, seconds, "SetQueryTimeout")
    End Function

    Public Sub SetCommitOnQueryClose(ByVal b As Boolean)
        ' Read only by CloseQuery, which commits on the connection after dropping the statement.
        commit_on_close = b
    End Sub

    Public Sub SetQueryStatusLabel(ByVal lbl As ToolStripStatusLabel)
        ' wait_step writes the waiting time into this label, and run_call clears it after an
        ' asynchronous call; without a label nothing is shown.
        status_label = lbl
    End Sub

    '---------------------------------------------------------------- diagnostics
    ' Reads the statement's diagnostic records. Warnings (rc 1) are added to the diagnostic
    ' info; errors become the error text. Both set the SQLSTATE.
    Private Function get_diag(ByVal rc As Short, ByVal place As String) As String
        Dim retval As String = ""
        Dim errnum As Integer
        Dim errlen As Short
        Dim errtext As String
        Dim errstate As String
        Dim firststate As String = ""
        Dim n As Integer
        ' SQLError returns the next record on each call and a non-zero code once they are used up;
        ' the loop stops there or after 50 records, joining them with line breaks as
        ' "STATE(native)text".
        Do
            errtext = Space(512)
            errstate = Space(10)
            If SQLError(db.EnvHandle, db.GetHandle, hstmt, errstate, errnum, errtext, 511, errlen) <> SQL_SUCCESS Then Exit Do
            If firststate = "" Then firststate = Left(errstate, 5)
            ' The message length is capped at 511 characters, the size given to SQLError; IIf
            ' evaluates both of its branches, which is harmless here as both are plain strings.
            retval = retval & IIf(Len(retval) = 0, "", vbCrLf) & Left(errstate, 5) & "(" & errnum & ")" & Left(errtext, minL(errlen, 511))
            n = n + 1
        Loop While n < 50
        ' An invalid handle yields no records, so a fixed text naming the calling place becomes
        ' the error.
        If rc = SQL_INVALID_HANDLE And retval = "" Then retval = "Invalid handle at " & place
        If firststate <> "" Then sqlstate = firststate
        ' SQLSTATEs 08S01 and 08003 are ODBC's communication-link failure and connection-not-open,
        ' so the connection is told it was lost.
        If firststate = "08S01" Or firststate = "08003" Then db.lost_connection()
        If rc = SQL_SUCCESS_WITH_INFO Then
            If retval <> "" Then diaginfo = diaginfo & IIf(diaginfo = "", "", vbCrLf) & retval
        End If
        ' A warning with records leaves its text in errmsg as well as in diaginfo; a warning with
        ' no records leaves errmsg as it was, while any other code overwrites it, even with an
        ' empty text.
        If retval <> "" Or rc <> SQL_SUCCESS_WITH_INFO Then errmsg = retval
        mod_trace(place, "rc=" & rc, retval)
        get_diag = retval
    End Function

    Public Function GetError() As String
        GetError = errmsg
    End Function

    Public Function GetSQLState() As String
        GetSQLState = sqlstate
    End Function

    Public Function GetDiagInfo() As String
        GetDiagInfo = diaginfo
    End Function

    Public Sub ResetDiagInfo()
        diaginfo = ""
    End Sub

    Private Sub begin_call()
        ' Clears the error state of the previous call; diaginfo is left to accumulate.
        errmsg = ""
        sqlstate = "00000"
    End Sub

    ' Counts the updated rows of a statement that returned no result columns.
    Private Sub after_exec(ByVal rc As Short)
        Dim nc As Short
        Dim rows As IntPtr
        ' Failed executions leave the row count and row limit as they were.
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO And rc <> SQL_NO_DATA_FOUND Then Exit Sub
        ' The limit counts from the rows already fetched: with 120 rows fetched earlier and
        ' max_rows 50, last_row is 170, so the next 50 fetches return rows.
        last_row = IIf(max_rows > 0, num_fetches + max_rows, 0)
        num_rows = -1
        nc = 0
        SQLNumResultCols(hstmt, nc)
        ' The row count is an SQLLEN and is clamped into the Integer range.
        If SQLRowCount(hstmt, rows) = SQL_SUCCESS Then num_rows = CInt(Math.Max(Math.Min(rows.ToInt64, Integer.MaxValue), Integer.MinValue))
        ' No data with no row count means nothing was affected, e.g. an UPDATE matching no rows
        ' gives 0 instead of -1.
        If rc = SQL_NO_DATA_FOUND And num_rows < 0 Then num_rows = 0
        ' Only statements without result columns add to the connection's update totals, so a
        ' SELECT's row count is never counted as updates.
        If nc = 0 And num_rows > 0 Then db.add_updates(num_rows)
    End Sub

    '---------------------------------------------------------------- waiting for the driver
    ' Runs an ODBC call the way the async mode says, keeping the UI alive while it waits.
    Private Function run_call(ByVal place As String, ByVal odbccall As Func(Of Short)) As Short
        Dim rc As Short
        Dim started As Date = Now
        status = "Executing"
        Select Case asyncmode
            Case async_mode.odbcasync
                ' ODBC asynchronous mode requires calling the same function with the same
                ' arguments until it stops returning SQL_STILL_EXECUTING, so odbccall is simply
                ' called again after each wait step.
                async_on = (SQLSetStmtAttr(hstmt, SQL_ASYNC_ENABLE, New IntPtr(SQL_ASYNC_ENABLE_ON), 0) = SQL_SUCCESS)
                rc = odbccall()
                Do While rc = SQL_STILL_EXECUTING
                    wait_step(place, started)
                    rc = odbccall()
                Loop
            Case async_mode.threadasync
                ' Starts as SQL_ERROR, so an exception inside the thread leaves an error code,
                ' with the exception text put into errmsg.
                Dim trc As Short = SQL_ERROR
                worker = New System.Threading.Thread(Sub()
                                                         Try
                                                             trc = odbccall()
                                                         Catch ex As Exception
                                                             errmsg = ex.Message
                                                         End Try
                                                     End Sub)
                ' A background thread does not keep the process alive if the program exits during
                ' a long call.
                worker.IsBackground = True
                worker.Start()
                ' Join(20) polls every 20 ms, letting wait_step update the label and pump window
                ' messages so the user can press Abort.
                Do While Not worker.Join(20)
                    wait_step(place, started)
                Loop
                rc = trc
            Case Else
                rc = odbccall()
        End Select
        ' Only the asynchronous modes write to the label, so only they clear it.
        If Not status_label Is Nothing And asyncmode <> async_mode.noasync Then status_label.Text = ""
        status = "Fetching"
        run_call = rc
    End Function

    ' switched off after the diagnostics are read, as setting an attribute clears them
    Private Sub end_async()
        If async_on Then SQLSetStmtAttr(hstmt, SQL_ASYNC_ENABLE, New IntPtr(SQL_ASYNC_ENABLE_OFF), 0)
        async_on = False
    End Sub

    Private Sub wait_step(ByVal place As String, ByVal started As Date)
        If Not status_label Is Nothing Then
            ' Shows e.g. "Execute executing... 12 secs, Abort to cancel", the seconds rounded by
            ' CInt.
            status_label.Text = place & " executing... " & CInt(Now.Subtract(started).TotalSeconds) & " secs, Abort to cancel"
        End If
        ' Window messages are pumped only when forms are open; otherwise the thread sleeps 10 ms
        ' so the wait loops do not spin.
        If Application.OpenForms.Count > 0 Then
            Application.DoEvents()
        Else
            System.Threading.Thread.Sleep(10)
        End If
    End Sub

    '---------------------------------------------------------------- prepare and execute
    Public Function Prepare(ByVal sqltext As String) As Short
        Dim rc As Short
        Dim p As IntPtr
        Dim n As Integer
        begin_call()
        mvarsql = sqltext
        aborted = False
        qtimer.Reset()
        qtimer.Start()
        ' The length passed is the count of characters, which StringToBuffer's buffer holds as
        ' wide or 8-bit characters according to do_unicode.
        n = Len(sqltext)
        p = StringToBuffer(sqltext, mvarOptions.do_unicode)
        If mvarOptions.do_unicode Then
            rc = run_call("Prepare", Function() SQLPrepareWP(hstmt, p, n))
        Else
            rc = run_call("Prepare", Function() SQLPrepareP(hstmt, p, n))
        End If
        ' The buffer is freed only after run_call has returned, as the asynchronous modes keep
        ' using it until then.
        Marshal.FreeHGlobal(p)
        ' Diagnostics are read before end_async, since setting the attribute clears them.
        If rc <> SQL_SUCCESS Then get_diag(rc, "Prepare")
        end_async()
        mvarnumparms = 0
        If rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO Then SQLNumParams(hstmt, mvarnumparms)
        mod_trace("Prepare", "rc=" & rc, sqltext)
        Prepare = rc
    End Function

    ''' <summary>
    ''' Executes sqltext at once. The timer restarts here, so exec_time is the time of this call,
    ''' including sending file parameters.
    ''' </summary>
    Public Function ExecDirect(ByVal sqltext As String) As Short
        Dim rc As Short
        Dim p As IntPtr
        Dim n As Integer
        begin_call()
        mvarsql = sqltext
        aborted = False
        qtimer.Reset()
        qtimer.Start()
        ' Closing the cursor first lets the same statement run again while a previous result set
        ' is still open.
        SQLFreeStmt(hstmt, SQL_CLOSE)
        n = Len(sqltext)
        p = StringToBuffer(sqltext, mvarOptions.do_unicode)
        If mvarOptions.do_unicode Then
            rc = run_call("ExecDirect", Function() SQLExecDirectWP(hstmt, p, n))
        Else
            rc = run_call("ExecDirect", Function() SQLExecDirectP(hstmt, p, n))
        End If
        Marshal.FreeHGlobal(p)
        ' A statement with data-at-execution parameters (file values bound by BindParms) returns
        ' SQL_NEED_DATA; put_data then sends the files and its result replaces the code.
        If rc = SQL_NEED_DATA Then rc = put_data()
        num_execs = num_execs + 1
        exec_time = qtimer.Elapsed.TotalSeconds
        ' SQL_NO_DATA (e.g. a searched DELETE that matched nothing) is not treated as an error and
        ' its diagnostics are not read.
        If rc <> SQL_SUCCESS And rc <> SQL_NO_DATA_FOUND Then get_diag(rc, "ExecDirect")
        end_async()
        after_exec(rc)
        mod_trace("ExecDirect", "rc=" & rc, sqltext)
        ExecDirect = rc
    End Function

    ''' <summary>
    ''' Executes the prepared statement again, closing an open cursor first. severe_error is set
    ''' when the statement or the connection can no longer be used.
    ''' </summary>
    Public Function Execute(ByRef severe_error As Boolean) As Short
        Dim rc As Short
        severe_error = False
        begin_call()
        ' Discards the pending results of the previous execution so the prepared statement can be
        ' executed again with new parameter values.
        SQLFreeStmt(hstmt, SQL_CLOSE)
        rc = run_call("Execute", Function() SQLExecute(hstmt))
        If rc = SQL_NEED_DATA Then rc = put_data()
        num_execs = num_execs + 1
        ' The timer is not reset, so exec_time counts from Prepare.
        exec_time = qtimer.Elapsed.TotalSeconds
        If rc <> SQL_SUCCESS And rc <> SQL_NO_DATA_FOUND Then get_diag(rc, "Execute")
        end_async()
        after_exec(rc)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO And rc <> SQL_NO_DATA_FOUND Then
            ' Invalid handles and SQLSTATE class 08 (connection errors) make the statement or
            ' connection unusable; other errors, e.g. a constraint violation, leave it usable for
            ' the next Execute.
            severe_error = (rc = SQL_INVALID_HANDLE) Or Left(sqlstate, 2) = "08"
        End If
        mod_trace("Execute", "rc=" & rc)
        Execute = rc
    End Function

    ' sends the files of data-at-exec parameters
    Private Function put_data() As Short
        Dim rc As Short
        Dim token As IntPtr
        Dim i As Integer
        Dim data() As Byte
        Dim offset, n As Integer
        Dim p As aqtparminfo
        rc = SQLParamDataP(hstmt, token)
        Do While rc = SQL_NEED_DATA
            ' When no parameter's buffer matches the token, this single zero byte is what gets
            ' sent.
            data = New Byte() {0}
            For i = 1 To mvarParms.Count
                If parmbuf(i) = token Then
                    p = mvarParms(i)
                    data = System.IO.File.ReadAllBytes(p.filename)
                    Exit For
                End If
            Next
            offset = 0
            ' Sends the file in pieces of chunksize bytes: a 70000-byte file goes as 32768, 32768
            ' and 4464 bytes. An empty file gets one SQLPutData call with length 0.
            Do
                n = Math.Min(chunksize, data.Length - offset)
                If n <= 0 Then
                    rc = SQLPutData(hstmt, data(0), IntPtr.Zero)
                Else
                    rc = SQLPutData(hstmt, data(offset), New IntPtr(n))
                End If
                offset = offset + n
            Loop While offset < data.Length And (rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO)
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then Exit Do
            ' Asks for the next parameter needing data; the last call returns the code of the
            ' execution itself.
            rc = SQLParamDataP(hstmt, token)
        Loop
        put_data = rc
    End Function

    '---------------------------------------------------------------- parameters
    Public Function GetParmInfo() As Short
        Dim rc As Short
        Dim rc1 As Short
        Dim i As Short
        Dim p As aqtparminfo
        Dim t, scale, nullable As Short
        Dim prec As IntPtr
        rc = SQL_SUCCESS
        free_parms()
        mvarParms = New Collection
        For i = 1 To mvarnumparms
            p = New aqtparminfo
            p.parmptype = SQL_PARAM_INPUT
            rc1 = SQL_ERROR
            ' Drivers without SQLDescribeParam, or a failing describe, give VARCHAR(254) nullable
            ' input parameters, which the driver converts from text.
            If db.Properties.Supports_SQLDescribeParam Then
                rc1 = SQLDescribeParam(hstmt, i, t, prec, scale, nullable)
                If rc1 <> SQL_SUCCESS And rc1 <> SQL_SUCCESS_WITH_INFO Then
                    get_diag(rc1, "GetParmInfo")
                    rc = SQL_SUCCESS_WITH_INFO
                End If
            End If
            If rc1 = SQL_SUCCESS Or rc1 = SQL_SUCCESS_WITH_INFO Then
                p.parmtype = t
                ' Precision is an SQLULEN and is capped at Integer.MaxValue.
                p.parmprec = CInt(Math.Min(prec.ToInt64, Integer.MaxValue))
                p.parmscale = scale
                p.parmnulls = (nullable <> SQL_NO_NULLS)
            Else
                p.parmtype = SQL_VARCHAR
                p.parmprec = 254
                p.parmscale = 0
                p.parmnulls = True
            End If
            mvarParms.Add(p)
        Next
        GetParmInfo = rc
    End Function

    Public Sub ClearParms()
        ' Frees the bound buffers and the driver's bindings as well, so BindParms must run before
        ' the next execution with parameters.
        free_parms()
        SQLFreeStmt(hstmt, SQL_RESET_PARAMS)
        mvarParms = New Collection
        mvarnumparms = 0
    End Sub

    ''' <summary>
    ''' Builds parameters by hand, e.g. for procedure calls with output parameters; nothing is bound
    ''' until BindParms.
    ''' </summary>
    Public Sub AddParm(ByVal name As String, ByVal parmtype As Short, ByVal prec As Integer, ByVal scale As Short, ByVal nulls As Boolean, ByVal ptype As Short)
        Dim p As New aqtparminfo
        p.parmname = name
        p.parmtype = parmtype
        p.parmprec = prec
        p.parmscale = scale
        p.parmnulls = nulls
        p.parmptype = ptype
        mvarParms.Add(p)
        ' numparms follows the number of parameters added.
        mvarnumparms = mvarParms.Count
    End Sub

    ''' <summary>
    ''' A value starting with "&lt;aqtfile&gt;" sends the contents of that file; "(null)" or NULL in
    ''' any case (the program's null marks) sends NULL.
    ''' </summary>
    Public Function SetParmValue(ByVal i As Integer, ByVal value As String) As Short
        Dim p As aqtparminfo
        SetParmValue = SQL_SUCCESS
        ' Indexes are 1-based, as in the Parms collection.
        If i < 1 Or i > mvarParms.Count Then
            errmsg = "Parameter " & i & " does not exist"
            SetParmValue = SQL_ERROR
            Exit Function
        End If
        p = mvarParms(i)
        p.parmvalue = value
        ' The file name is what follows the marker; BindParms checks that it exists and binds it
        ' for data at execution. Any other value clears an earlier file name.
        If Left(value, Len(AQTFILE)) = AQTFILE Then
            p.filename = Mid(value, Len(AQTFILE) + 1)
        Else
            p.filename = ""
        End If
    End Function

    ' vals is 1-based; the values replace the bound ones
    Public Function SetParms(ByVal vals() As String) As Short
        Dim i As Integer
        Dim rc As Short
        For i = 1 To mvarParms.Count
            If i <= UBound(vals) Then SetParmValue(i, vals(i))
        Next
        rc = BindParms(True)
        If rc = SQL_SUCCESS_WITH_INFO Then rc = SQL_SUCCESS
        SetParms = rc
    End Function

    Private Sub free_parms()
        Dim i As Integer
        ' Nothing to free before the first binding or after the last free; index 0 is never
        ' allocated.
        If parmbuf Is Nothing Then Exit Sub
        For i = 1 To UBound(parmbuf)
            If parmbuf(i) <> IntPtr.Zero Then Marshal.FreeHGlobal(parmbuf(i))
            If parmind(i) <> IntPtr.Zero Then Marshal.FreeHGlobal(parmind(i))
        Next
        parmbuf = Nothing
        parmind = Nothing
    End Sub

    ''' <summary>
    ''' The SQL types whose file values are sent as character data and whose column size is raised
    ''' to the value's length.
    ''' </summary>
    Private Function is_char_type(ByVal t As Integer) As Boolean
        Select Case t
            Case SQL_CHAR, SQL_VARCHAR, SQL_LONGVARCHAR, SQL_WCHAR, SQL_WVARCHAR, SQL_WLONGVARCHAR, SQL_CLOB, SQL_XML
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Binds every parameter from its aqtparminfo (type, precision and direction may have been
    ''' changed by the caller) to unmanaged buffers kept until the statement is closed. Values go as
    ''' text; files go as data at execution.
    ''' </summary>
    Public Function BindParms(ByVal execflag As Boolean) As Short
        Dim rc As Short
        Dim i As Short
        Dim n As Integer
        Dim p As aqtparminfo
        Dim sqltype, fctype, ptype As Short
        Dim bytes() As Byte
        Dim bufsize, colsize As Integer
        Dim ind As Long
        Dim unicode As Boolean = mvarOptions.do_unicode
        begin_call()
        ' Earlier buffers are freed and the driver's bindings reset, as the driver may still hold
        ' pointers into the old buffers.
        free_parms()
        SQLFreeStmt(hstmt, SQL_RESET_PARAMS)
        n = mvarParms.Count
        ReDim parmbuf(n)
        ReDim parmind(n)
        BindParms = SQL_SUCCESS
        For i = 1 To n
            p = mvarParms(i)
            sqltype = p.parmtype
            ' A type or direction of 0 (never set) falls back to VARCHAR input.
            If sqltype = 0 Then sqltype = SQL_VARCHAR
            ptype = p.parmptype
            If ptype = 0 Then ptype = SQL_PARAM_INPUT
            ' 8 bytes hold the length/indicator whether SQLLEN is 4 or 8 bytes wide.
            parmind(i) = Marshal.AllocHGlobal(8)
            If p.filename <> "" And ptype = SQL_PARAM_INPUT Then
                ' data at execution: the buffer only marks the parameter for SQLParamData
                If Not System.IO.File.Exists(p.filename) Then
                    errmsg = "File not found: " & p.filename
                    BindParms = SQL_ERROR
                    Exit Function
                End If
                ' FileLen gives the total length the driver is told; colsize is at least 1 so an
                ' empty file still has a valid column size.
                ind = FileLen(p.filename)
                colsize = CInt(Math.Max(ind, 1))
                fctype = IIf(is_char_type(sqltype), SQL_C_CHAR, SQL_C_BINARY)
                bufsize = 0
                parmbuf(i) = Marshal.AllocHGlobal(8)
                ' The ODBC SQL_LEN_DATA_AT_EXEC macro: for a 1000-byte file the indicator is -100
                ' - 1000 = -1100, telling the driver the data follows through
                ' SQLParamData/SQLPutData.
                ind = SQL_LEN_DATA_AT_EXEC_OFFSET - ind
            Else
                fctype = IIf(unicode, SQL_C_WCHAR, SQL_C_CHAR)
                If p.parmvalue Is Nothing Then p.parmvalue = ""
                If unicode Then
                    bytes = System.Text.Encoding.Unicode.GetBytes(p.parmvalue)
                Else
                    ' Without unicode the text is converted with the program's 8-bit encoding, one
                    ' byte per character.
                    bytes = enc_8bit_Ascii.GetBytes(p.parmvalue)
                End If
                bufsize = bytes.Length
                ' Output and input-output parameters need room for what the driver returns: prec+1
                ' characters, at least 256 and at most 65536, doubled for UTF-16. A unicode output
                ' with prec 10 and empty value gets 512 bytes, then 514 with the terminator.
                If ptype <> SQL_PARAM_INPUT Then bufsize = Math.Max(bufsize, Math.Min(Math.Max(p.parmprec + 1, 256), 65536) * IIf(unicode, 2, 1))
                bufsize = bufsize + 2
                parmbuf(i) = Marshal.AllocHGlobal(bufsize)
                Marshal.Copy(bytes, 0, parmbuf(i), bytes.Length)
                ' Two zero bytes after the value terminate it as a narrow or a wide string; the 2
                ' extra bytes were added to bufsize for this.
                Marshal.WriteInt16(parmbuf(i), bytes.Length, 0)
                colsize = p.parmprec
                ' Character types get a column size of at least the value's length in characters,
                ' so a value longer than the described precision is not rejected by the binding.
                If colsize <= 0 Or is_char_type(sqltype) Then colsize = Math.Max(colsize, Math.Max(Len(p.parmvalue), 1))
                ' The program's null marks and any output-only parameter are bound as NULL; other
                ' values pass their byte length.
                If p.parmvalue = AQTNULLB Or UCase(p.parmvalue) = "NULL" Or (ptype = SQL_PARAM_OUTPUT) Then
                    ind = SQL_NULL_DATA
                Else
                    ind = bytes.Length
                End If
            End If
            Marshal.WriteInt64(parmind(i), ind)
            ' The C type and buffer size are kept so GetParmValue can read the buffer back after
            ' execution; bufsize 0 marks a file parameter.
            p.bindtype = fctype
            p.bindprec = bufsize
            ' The declaration is chosen by pointer size since SQLLEN/SQLULEN arguments are 8 bytes
            ' on 64-bit.
            If IntPtr.Size = 8 Then
                rc = SQLBindParameterP64(hstmt, i, ptype, fctype, sqltype, colsize, p.parmscale, parmbuf(i), bufsize, parmind(i))
            Else
                rc = SQLBindParameterP(hstmt, i, ptype, fctype, sqltype, colsize, p.parmscale, parmbuf(i), bufsize, parmind(i))
            End If
            If rc <> SQL_SUCCESS Then
                get_diag(rc, "BindParms")
                If rc <> SQL_SUCCESS_WITH_INFO Then
                    BindParms = rc
                    Exit Function
                End If
                ' A warning is remembered and binding continues; an error stops at that parameter,
                ' leaving the later ones unbound.
                BindParms = SQL_SUCCESS_WITH_INFO
            End If
        Next
        mod_trace("BindParms", "n=" & n)
    End Function

    Public Function GetParmValue(ByVal i As Integer) As String
        Dim p As aqtparminfo
        Dim ind As Long
        GetParmValue = ""
        If i < 1 Or i > mvarParms.Count Then Exit Function
        p = mvarParms(i)
        ' Parameters not bound yet, or bound as files (bindprec 0), return the text stored by
        ' SetParmValue.
        If parmbuf Is Nothing OrElse i > UBound(parmbuf) OrElse p.bindprec <= 0 Then
            GetParmValue = p.parmvalue
            Exit Function
        End If
        ind = Marshal.ReadInt64(parmind(i))
        If ind = SQL_NULL_DATA Then Exit Function
        ' After execution the indicator holds the output's byte length; lengths beyond the buffer
        ' minus its 2-byte terminator are clamped, e.g. to 512 bytes for a 514-byte buffer.
        If ind < 0 Or ind > p.bindprec - 2 Then ind = p.bindprec - 2
        GetParmValue = BufferToString(parmbuf(i), CInt(ind), p.bindtype = SQL_C_WCHAR)
    End Function

    '---------------------------------------------------------------- result set description
    ''' <summary>
    ''' Describes the current result set into a new Columns collection (the one handed out before
    ''' stays as it was). numcols 0 means no result set.
    ''' </summary>
    Public Function GetColInfo(ByRef numcols As Integer) As Short
        Dim rc As Short
        Dim n As Short
        Dim i As Short
        Dim c As aqtcolinfo
        Dim cols As New Collection
        Dim namebuf As IntPtr
        Dim namelen, sqltype, scale, nullable As Short
        Dim colsize As IntPtr
        Dim slen As IntPtr
        Dim num As IntPtr
        begin_call()
        numcols = 0
        ' A statement without a result set gives n = 0, and the loop below leaves an empty
        ' collection.
        rc = SQLNumResultCols(hstmt, n)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            get_diag(rc, "GetColInfo")
            GetColInfo = rc
            Exit Function
        End If
        ' 1026 bytes hold 512 wide or 1024 narrow characters plus a terminator; the same buffer is
        ' reused for the type names.
        namebuf = Marshal.AllocHGlobal(1026)
        For i = 1 To n
            c = New aqtcolinfo
            namelen = 0
            If mvarOptions.unicode_cols Then
                rc = SQLDescribeColWP(hstmt, i, namebuf, 512, namelen, sqltype, colsize, scale, nullable)
                ' namelen counts characters; it is clamped to 511, one below the 512 given, and
                ' doubled to bytes for the wide buffer.
                c.colname = BufferToString(namebuf, Math.Min(Math.Max(namelen, 0), 511) * 2, True)
            Else
                rc = SQLDescribeColP(hstmt, i, namebuf, 1024, namelen, sqltype, colsize, scale, nullable)
                c.colname = BufferToString(namebuf, Math.Min(Math.Max(namelen, 0), 1023), False)
            End If
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                get_diag(rc, "GetColInfo")
                Marshal.FreeHGlobal(namebuf)
                ' On failure the buffer is freed and the previous Columns collection stays, with
                ' numcols 0.
                GetColInfo = rc
                Exit Function
            End If
            c.coltype = sqltype
            ' SQLULEN column sizes are clamped to 0..Integer.MaxValue.
            c.colprec = CInt(Math.Max(Math.Min(colsize.ToInt64, Integer.MaxValue), 0))
            c.colscale = scale
            c.colnulls = nullable
            c.ColNo = i
            slen = IntPtr.Zero
            c.colptype = ""
            If SQLColAttribute(hstmt, i, SQL_COLUMN_TYPE_NAME, namebuf, 1024, slen, num) = SQL_SUCCESS Then
                ' Only the low 16 bits of the returned length are used, capped at 1023 bytes.
                c.colptype = BufferToString(namebuf, Math.Min(CInt(slen.ToInt64 And &HFFFF), 1023), False)
            End If
            ' coltypename supplies a type name from the SQL type when the driver gave none.
            If c.colptype = "" Then c.colptype = coltypename(sqltype)
            num = IntPtr.Zero
            If SQLColAttribute(hstmt, i, SQL_COLUMN_DISPLAY_SIZE, IntPtr.Zero, 0, slen, num) = SQL_SUCCESS Then
                ' Display size clamped to 0..32767; when the attribute fails the precision is used
                ' instead.
                c.collen = CShort(Math.Max(Math.Min(num.ToInt64, Short.MaxValue), 0))
            Else
                c.collen = CShort(Math.Min(c.colprec, Short.MaxValue))
            End If
            If mvarOptions.SupportUnSignedColumns Then
                num = IntPtr.Zero
                If SQLColAttribute(hstmt, i, SQL_COLUMN_UNSIGNED, IntPtr.Zero, 0, slen, num) = SQL_SUCCESS AndAlso num <> IntPtr.Zero Then
                    ' an unsigned value needs the next wider signed type
                    Select Case sqltype
                        Case SQL_TINYINT : c.coltype = SQL_SMALLINT
                        Case SQL_SMALLINT : c.coltype = SQL_INTEGER
                        ' BIGINT has no wider type and stays as it is.
                        Case SQL_INTEGER : c.coltype = SQL_BIGINT
                    End Select
                End If
            End If
            ' Keyed by the column number as text, and added in column order so the position equals
            ' ColNo.
            cols.Add(c, CStr(i))
        Next
        Marshal.FreeHGlobal(namebuf)
        mvarColumns = cols
        numcols = n
        mod_trace("GetColInfo", "numcols=" & n)
        GetColInfo = SQL_SUCCESS
    End Function

    Private Function is_lob(ByVal t As Integer) As Boolean
        Select Case t
            Case SQL_LONGVARCHAR, SQL_LONGVARBINARY, SQL_BLOB, SQL_CLOB, SQL_XML, SQL_WLONGVARCHAR
                Return True
        End Select
        Return False
    End Function

    Private Function is_binary(ByVal t As Integer) As Boolean
        Return t = SQL_BINARY Or t = SQL_VARBINARY Or t = SQL_LONGVARBINARY Or t = SQL_BLOB
    End Function

    Private Function is_datetime(ByVal t As Integer) As Boolean
        Select Case t
            ' Both the ODBC 2 codes and the listed numeric codes are treated as date/time types.
            Case SQL_DATE, SQL_TIME, SQL_TIMESTAMP, 91, 92, 93
                Return True
        End Select
        Return False
    End Function

    ' the C type a column is read as
    Private Function fetch_ctype(ByVal t As Integer) As Short
        ' With BindTimestampToChar, dates and times come back as the driver's text instead of ODBC
        ' date structures.
        If is_datetime(t) And Not mvarOptions.BindTimestampToChar Then
            Select Case t
                Case SQL_DATE, 91 : Return SQL_C_DATE
                Case SQL_TIME, 92 : Return SQL_C_TIME
                Case Else : Return SQL_C_TIMESTAMP
            End Select
        End If
        ' Binary types are read as raw bytes and turned into text by format_binary.
        If is_binary(t) Then Return SQL_C_BINARY
        If mvarOptions.do_unicode Then Return SQL_C_WCHAR
        Return SQL_C_CHAR
    End Function

    ' whether the options ask for this LOB type to go to files
    Private Function lob_to_file(ByVal t As Integer, ByVal always As Boolean) As Boolean
        ' Non-LOB columns never go to files here; SetColBindToFile can still mark them.
        If Not is_lob(t) Then Return False
        ' always overrides the per-type options; otherwise showblob must be on and the option for
        ' the type's group decides, with LONGVARCHAR and its wide form falling to
        ' show_longvarchar.
        If always Then Return True
        If Not mvarOptions.showblob Then Return False
        Select Case t
            Case SQL_LONGVARBINARY, SQL_BLOB : Return mvarOptions.show_blobs
            Case SQL_CLOB, SQL_XML : Return mvarOptions.show_clobs
            Case Else : Return mvarOptions.show_longvarchar
        End Select
    End Function

    ''' <summary>
    ''' Arrays are sized n+1 so columns use 1..n; fresh arrays leave every column unbound with no
    ''' buffer.
    ''' </summary>
    Private Sub alloc_cols(ByVal n As Integer)
        ReDim colbuf(n)
        ReDim colind(n)
        ReDim colbuflen(n)
        ReDim colctype(n)
        ReDim colbound(n)
        ReDim coltofile(n)
    End Sub

    ''' <summary>
    ''' Binds the columns of the described result set to unmanaged buffers. Long and LOB columns,
    ''' columns wider than maxcollen (and, when the driver needs it, every column after them) are
    ''' read with SQLGetData at fetch time. get_longer_data comes back True when LOB columns will be
    ''' written to files.
    ''' </summary>
    Public Function BindCols(ByVal place As String, ByVal maxcollen As Integer, ByVal showblobsasfiles As Boolean, ByRef get_longer_data As Boolean, ByVal always_show_blobs_as_files As Boolean, ByVal to_file As Boolean) As Short
        Dim rc As Short
        Dim i As Short
        Dim n As Integer
        Dim c As aqtcolinfo
        Dim any_unbound As Boolean = False
        Dim size As Integer
        begin_call()
        ' Frees the previous buffers and the driver's bindings first, as the column count or types
        ' may have changed with a new result set.
        UnBindCols()
        n = mvarColumns.Count
        alloc_cols(n)
        get_longer_data = False
        For i = 1 To n
            c = mvarColumns(i)
            colctype(i) = fetch_ctype(c.coltype)
            ' coltofile is set for every column, bound or not; col_value only writes files when
            ' FetchOne is called with lobs.
            coltofile(i) = lob_to_file(c.coltype, always_show_blobs_as_files)
            If coltofile(i) Then get_longer_data = True
            ' Every column gets an indicator, including those read with SQLGetData; UnBindCols
            ' frees them all.
            colind(i) = Marshal.AllocHGlobal(8)
            ' Once one column is left unbound, later ones stay unbound unless the driver can use
            ' SQLGetData on any column, as ODBC drivers may otherwise require unbound columns to
            ' follow the last bound one.
            If is_lob(c.coltype) Or c.colprec <= 0 Or (maxcollen > 0 And c.colprec > maxcollen) Or mvarOptions.Use_GetData _
                Or (any_unbound And Not db.Properties.Getdata_anycol) Then
                any_unbound = True
                colbound(i) = False
                Continue For
            End If
            Select Case colctype(i)
                Case SQL_C_DATE, SQL_C_TIME, SQL_C_TIMESTAMP
                    size = 16
                Case SQL_C_BINARY
                    size = c.colprec
                Case Else
                    ' Text buffers take the larger of precision and display size plus 3, at least
                    ' 32 characters, doubled for UTF-16, plus a 2-byte terminator: VARCHAR(10) as
                    ' wide text gets 32*2+2 = 66 bytes.
                    size = Math.Max(Math.Max(c.colprec, c.collen) + 3, 32) * IIf(colctype(i) = SQL_C_WCHAR, 2, 1) + 2
            End Select
            colbuflen(i) = size
            colbuf(i) = Marshal.AllocHGlobal(size)
            If IntPtr.Size = 8 Then
                rc = SQLBindColP64(hstmt, i, colctype(i), colbuf(i), size, colind(i))
            Else
                rc = SQLBindColP(hstmt, i, colctype(i), colbuf(i), size, colind(i))
            End If
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                get_diag(rc, "BindCols " & place)
                ' A failed binding returns at once; that column and the later ones stay unbound.
                BindCols = rc
                Exit Function
            End If
            colbound(i) = True
        Next
        mod_trace("BindCols", place, "numcols=" & n)
        BindCols = SQL_SUCCESS
    End Function

    Public Sub UnBindCols()
        Dim i As Integer
        ' SQL_UNBIND is skipped once CloseQuery has dropped the statement.
        If hstmt <> IntPtr.Zero And Not closed Then SQLFreeStmt(hstmt, SQL_UNBIND)
        If colbuf Is Nothing Then Exit Sub
        For i = 1 To UBound(colbuf)
            If colbuf(i) <> IntPtr.Zero Then Marshal.FreeHGlobal(colbuf(i))
            If colind(i) <> IntPtr.Zero Then Marshal.FreeHGlobal(colind(i))
        Next
        ' The other per-column arrays stay allocated until the next alloc_cols; FetchOne tests
        ' colbuf to see whether any binding exists.
        colbuf = Nothing
        colind = Nothing
    End Sub

    ' LOB files are named aqtNN_... so that the program can delete them with aqtNN*.*
    Public Sub SetLobFileSeq(ByVal seq As Short)
        ' Restarts the file counter, so the next file of this query is number 1 within the new
        ' sequence.
        lobseq = seq
        lobfile_no = 0
    End Sub

    Public Sub SetColBindToFile(ByVal colno As Integer)
        ' Only has an effect after BindCols or a first FetchOne allocated the arrays; column
        ' numbers outside 1..n are ignored.
        If coltofile Is Nothing Then Exit Sub
        If colno >= 1 And colno <= UBound(coltofile) Then coltofile(colno) = True
    End Sub

    '---------------------------------------------------------------- fetching
    ''' <summary>
    ''' Fetches one row into values(1..numcols) as text; NULL gives nullvalue (Nothing by default).
    ''' Returns 0 for a row, 100 at the end, 123 while the query is paused, 1 after an abort, and
    ''' otherwise the error code (text through GetError). See the argument names for the rest.
    ''' </summary>
    Public Function FetchOne(ByRef values() As String, Optional ByVal maxcollen As Integer = 1000, Optional ByVal nullvalue As Object = Nothing,
                             Optional ByVal nativedt As Boolean = False, Optional ByVal show_len As Boolean = False, Optional ByVal lobs As Boolean = False,
                             Optional ByVal readlong As Boolean = False, Optional ByVal rawbin As Boolean = False, Optional ByVal right_trim As Boolean = False,
                             Optional ByVal lob_path As String = "", Optional ByVal lob_filetype As String = "", Optional ByVal lob_prefix As String = "",
                             Optional ByVal ebcdic As Boolean = False, Optional ByVal unused As Boolean = False) As Short
        Dim rc As Short
        Dim i As Integer
        Dim n As Integer
        Dim isnull As Boolean
        Dim v As String
        Dim nullstr As String = Nothing
        ' A paused query returns before SQLFetch, so no row is lost; the caller retries after
        ' UnPauseQuery.
        If paused Then Return 123
        If aborted Then
            status = "Aborted"
            Return 1
        End If
        ' Without BindCols every column is fetched through col_value's SQLGetData path, as
        ' alloc_cols leaves colbound False.
        If colbuf Is Nothing Then
            ' not bound: every column is read with SQLGetData
            alloc_cols(mvarColumns.Count)
            For i = 1 To mvarColumns.Count
                colctype(i) = fetch_ctype(mvarColumns(i).coltype)
            Next
        End If
        n = UBound(colbuf)
        ' NULL values are given as this string, or as Nothing when no nullvalue is passed.
        If Not nullvalue Is Nothing Then nullstr = CStr(nullvalue)
        ' Once the row limit is reached, SQL_NO_DATA is returned without calling the driver,
        ' leaving any further rows unread.
        rc = If(last_row > 0 And num_fetches >= last_row, SQL_NO_DATA_FOUND, SQLFetch(hstmt))
        If rc = SQL_NO_DATA_FOUND Then
            status = "Completed"
            Return SQL_NO_DATA_FOUND
        End If
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            get_diag(rc, "FetchOne")
            If aborted Then Return 1
            ' With cont_on_fetch_err, a data exception (SQLSTATE class 22, e.g. an overflowing
            ' conversion) still yields a row: the error text in column 1 and the null string
            ' elsewhere.
            If mvarOptions.cont_on_fetch_err And Left(sqlstate, 2) = "22" Then
                If values Is Nothing OrElse UBound(values) < n Then ReDim Preserve values(n)
                For i = 1 To n
                    values(i) = IIf(i = 1, errmsg, nullstr)
                Next
                num_fetches = num_fetches + 1
                Return SQL_SUCCESS
            End If
            Return rc
        End If
        If rc = SQL_SUCCESS_WITH_INFO Then get_diag(rc, "FetchOne")
        num_fetches = num_fetches + 1
        ' The array only grows, by ReDim Preserve; a longer array keeps its extra entries from
        ' earlier rows.
        If values Is Nothing OrElse UBound(values) < n Then ReDim Preserve values(n)
        For i = 1 To n
            rc = SQL_SUCCESS
            v = col_value(i, rc, isnull, maxcollen, nativedt, readlong, lobs, rawbin, lob_path, lob_filetype, lob_prefix, ebcdic)
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                ' With cont_on_fetch_err a column that fails shows the error text and the other
                ' columns are still read.
                If mvarOptions.cont_on_fetch_err Then
                    values(i) = errmsg
                    Continue For
                End If
                Return rc
            End If
            If isnull Then
                values(i) = nullstr
            Else
                values(i) = format_value(i, v, maxcollen, show_len, right_trim, readlong)
            End If
        Next
        FetchOne = SQL_SUCCESS
    End Function

    ' the value of column i of the current row, as fetched
    Private Function col_value(ByVal i As Integer, ByRef rc As Short, ByRef isnull As Boolean, ByVal maxcollen As Integer, ByVal nativedt As Boolean,
                               ByVal readlong As Boolean, ByVal lobs As Boolean, ByVal rawbin As Boolean,
                               ByVal lob_path As String, ByVal lob_filetype As String, ByVal lob_prefix As String, ByVal ebcdic As Boolean) As String
        ' Returns "" and sets rc when a column cannot be read; isnull tells NULL from an empty
        ' value. Bound columns are read from their buffers, others through SQLGetData.
        Dim c As aqtcolinfo = mvarColumns(i)
        Dim fctype As Short = colctype(i)
        Dim ind As Long
        Dim buf As IntPtr
        Dim tofile As Boolean
        Dim fname As String = ""
        Dim fs As System.IO.FileStream = Nothing
        Dim ms As New System.IO.MemoryStream
        Dim chunk() As Byte
        Dim avail, nbytes As Integer
        Dim indp As IntPtr
        Dim term As Integer
        Dim wdec As System.Text.Decoder = Nothing
        Dim wchars() As Char
        Dim wbytes() As Byte
        isnull = False
        col_value = ""
        If colbound(i) Then
            ' SQLLEN indicator read as 8 bytes from the 8-byte buffer.
            ind = Marshal.ReadInt64(colind(i))
            If ind = SQL_NULL_DATA Then
                isnull = True
                Exit Function
            End If
            If coltofile(i) And lobs And fctype <> SQL_C_DATE And fctype <> SQL_C_TIME And fctype <> SQL_C_TIMESTAMP Then
                ' a bound column marked by SetColBindToFile: its value goes to a file too
                term = IIf(fctype = SQL_C_WCHAR, 2, IIf(fctype = SQL_C_CHAR, 1, 0))
                ' The byte count leaves out the terminator (2 for UTF-16, 1 for narrow text, none
                ' for binary); a negative or too large indicator means the value was cut to the
                ' buffer.
                nbytes = CInt(IIf(ind < 0 Or ind > colbuflen(i) - term, colbuflen(i) - term, ind))
                ReDim chunk(Math.Max(nbytes - 1, 0))
                If nbytes > 0 Then Marshal.Copy(colbuf(i), chunk, 0, nbytes)
                ' UTF-16 text is written to the file as UTF-8, the same as the unbound path below.
                If fctype = SQL_C_WCHAR Then chunk = System.Text.Encoding.UTF8.GetBytes(System.Text.Encoding.Unicode.GetString(chunk, 0, nbytes)) : nbytes = chunk.Length
                fname = lob_file_name(lob_path, lob_filetype, lob_prefix)
                fs = New System.IO.FileStream(fname, System.IO.FileMode.Create)
                fs.Write(chunk, 0, nbytes)
                fs.Close()
                Return AQTFILE & fname
            End If
            Select Case fctype
                Case SQL_C_DATE, SQL_C_TIME, SQL_C_TIMESTAMP
                    Return format_datetime(colbuf(i), fctype, c, nativedt)
                Case SQL_C_BINARY
                    ' Binary values have no terminator, so the whole buffer may be used.
                    nbytes = CInt(IIf(ind < 0 Or ind > colbuflen(i), colbuflen(i), ind))
                    ReDim chunk(nbytes - 1)
                    If nbytes > 0 Then Marshal.Copy(colbuf(i), chunk, 0, nbytes)
                    Return format_binary(chunk, rawbin, ebcdic)
                Case Else
                    term = IIf(fctype = SQL_C_WCHAR, 2, 1)
                    nbytes = CInt(IIf(ind < 0 Or ind > colbuflen(i) - term, colbuflen(i) - term, ind))
                    Return BufferToString(colbuf(i), nbytes, fctype = SQL_C_WCHAR)
            End Select
        End If
        ' unbound: SQLGetData, in chunks for long data
        buf = Marshal.AllocHGlobal(chunksize + 2)
        Try
            If fctype = SQL_C_DATE Or fctype = SQL_C_TIME Or fctype = SQL_C_TIMESTAMP Then
                indp = IntPtr.Zero
                ' Date and time structures are 16 bytes at most (timestamp: six 2-byte fields and
                ' a 4-byte fraction), so one call reads them.
                rc = SQLGetDataP(hstmt, i, fctype, buf, 16, indp)
                If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                    get_diag(rc, "FetchOne")
                ElseIf indp.ToInt64 = SQL_NULL_DATA Then
                    isnull = True
                Else
                    col_value = format_datetime(buf, fctype, c, nativedt)
                End If
                Exit Function
            End If
            term = 0
            If fctype = SQL_C_CHAR Then term = 1
            If fctype = SQL_C_WCHAR Then term = 2
            tofile = coltofile(i) And lobs
            ' chunk has chunksize+1 elements, enough for any nbytes computed below.
            ReDim chunk(chunksize)
            Do
                indp = IntPtr.Zero
                ' Each call returns the next part of the value: SQL_SUCCESS_WITH_INFO (truncation)
                ' means more remains, SQL_SUCCESS marks the last part, and SQL_NO_DATA means
                ' nothing was left to read.
                rc = SQLGetDataP(hstmt, i, fctype, buf, chunksize, indp)
                If rc = SQL_NO_DATA_FOUND Then
                    rc = SQL_SUCCESS
                    Exit Do
                End If
                If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                    get_diag(rc, "FetchOne")
                    Exit Function
                End If
                ind = indp.ToInt64
                If ind = SQL_NULL_DATA Then
                    isnull = True
                    Exit Do
                End If
                avail = chunksize - term
                ' A full part fills the buffer less its terminator. A 100000-byte narrow value
                ' arrives as 32767, 32767 and 32767 bytes, then the last 1699 with SQL_SUCCESS;
                ' SQL_NO_TOTAL also counts as a full part.
                nbytes = CInt(IIf(ind = SQL_NO_TOTAL Or ind > avail Or ind < 0, avail, ind))
                Marshal.Copy(buf, chunk, 0, nbytes)
                If tofile Then
                    ' The file is opened at the first part, so a NULL value creates no file.
                    If fs Is Nothing Then
                        fname = lob_file_name(lob_path, lob_filetype, lob_prefix)
                        fs = New System.IO.FileStream(fname, System.IO.FileMode.Create)
                    End If
                    If fctype = SQL_C_WCHAR Then
                        ' text goes to the file as UTF-8
                        If wdec Is Nothing Then wdec = System.Text.Encoding.Unicode.GetDecoder
                        ' Room for the characters of this part plus one held back from the
                        ' previous part.
                        ReDim wchars(nbytes \ 2 + 1)
                        wbytes = System.Text.Encoding.UTF8.GetBytes(wchars, 0, wdec.GetChars(chunk, 0, nbytes, wchars, 0))
                        fs.Write(wbytes, 0, wbytes.Length)
                    Else
                        fs.Write(chunk, 0, nbytes)
                    End If
                Else
                    ms.Write(chunk, 0, nbytes)
                End If
                If rc = SQL_SUCCESS Then Exit Do
                ' For display, reading stops once maxcollen characters are collected (bytes
                ' doubled for UTF-16); the rest of the value stays unread. With maxcollen 1000 and
                ' UTF-16 text, the first 32766-byte part already suffices.
                If Not tofile And Not readlong And maxcollen > 0 And ms.Length >= maxcollen * IIf(term = 2, 2, 1) Then
                    rc = SQL_SUCCESS
                    Exit Do
                End If
            Loop
            rc = SQL_SUCCESS
            If tofile Then
                ' An empty non-NULL LOB read to a file still produces an empty file, so every
                ' non-NULL value gets a file name.
                If fs Is Nothing And Not isnull Then
                    fname = lob_file_name(lob_path, lob_filetype, lob_prefix)
                    fs = New System.IO.FileStream(fname, System.IO.FileMode.Create)
                End If
                If Not fs Is Nothing Then fs.Close()
                If Not isnull Then col_value = AQTFILE & fname
            ElseIf Not isnull Then
                If fctype = SQL_C_BINARY Then
                    col_value = format_binary(ms.ToArray, rawbin, ebcdic)
                ElseIf fctype = SQL_C_WCHAR Then
                    col_value = System.Text.Encoding.Unicode.GetString(ms.ToArray)
                Else
                    col_value = enc_8bit_Ascii.GetString(ms.ToArray)
                End If
            End If
        Catch ex As Exception
            ' File errors and conversion errors become the column's error; FetchOne then stops or
            ' shows errmsg, as cont_on_fetch_err decides.
            errmsg = "Processing error at FetchOne: " & ex.Message
            rc = SQL_ERROR
        Finally
            If Not fs Is Nothing Then fs.Close()
            Marshal.FreeHGlobal(buf)
        End Try
    End Function

    Private Function lob_file_name(ByVal lob_path As String, ByVal lob_filetype As String, ByVal lob_prefix As String) As String
        Dim dir As String
        Dim name As String
        ' The counter increases for every file, so names within one sequence do not repeat.
        lobfile_no = lobfile_no + 1
        If lob_path <> "" Then
            dir = lob_path
            ' With a path given the name is the prefix, or "aqt", plus the counter: "aqt7" or with
            ' filetype "txt" "aqt7.txt".
            name = IIf(lob_prefix <> "", lob_prefix, "aqt") & lobfile_no.ToString
        Else
            dir = mvarOptions.lobfiledir
            If dir = "" Then dir = System.IO.Path.GetTempPath
            ' Otherwise the file goes to the options' LOB directory or the temp directory as "aqt"
            ' plus the two-digit sequence and the counter, e.g. "aqt03_7" for sequence 3.
            name = "aqt" & lobseq.ToString("00") & "_" & lobfile_no.ToString
        End If
        If lob_filetype <> "" Then name = name & "." & lob_filetype
        lob_file_name = System.IO.Path.Combine(dir, name)
    End Function

    ' display rules for text values
    Private Function format_value(ByVal i As Integer, ByVal v As String, ByVal maxcollen As Integer, ByVal show_len As Boolean, ByVal right_trim As Boolean, ByVal readlong As Boolean) As String
        Dim c As aqtcolinfo = mvarColumns(i)
        ' File references are returned untouched, so trimming and truncation never change a file
        ' name.
        If Left(v, Len(AQTFILE)) = AQTFILE Then Return v
        If right_trim Then v = RTrim(v)
        If mvarOptions.replace_hex00 Then v = Replace(v, Chr(0), " ")
        Select Case c.coltype
            Case SQL_NUMERIC, SQL_DECIMAL, SQL_FLOAT, SQL_REAL, SQL_DOUBLE
                ' Only numeric types switch the decimal point to a comma; text and dates keep
                ' their periods.
                If mvarOptions.use_comma_dec_delimiter And Not mvarOptions.always_use_period_delim Then v = Replace(v, ".", ",")
            Case SQL_VARCHAR, SQL_LONGVARCHAR, SQL_WVARCHAR, SQL_WLONGVARCHAR
                If show_len Then
                    If maxcollen > 0 And Not readlong Then v = Left(v, maxcollen)
                    ' The length shown is after truncation: "hello" with maxcollen 3 gives
                    ' "(3)hel".
                    Return "(" & Len(v) & ")" & v
                End If
        End Select
        ' readlong keeps the whole value; otherwise maxcollen characters at most, 0 meaning no
        ' limit.
        If maxcollen > 0 And Not readlong Then v = Left(v, maxcollen)
        format_value = v
    End Function

    ' binary as hex (format_binstart..format_binend) or as characters, after Options.optbin
    Private Function format_binary(ByVal b() As Byte, ByVal rawbin As Boolean, ByVal ebcdic As Boolean) As String
        Dim s As String
        Dim ascii As Boolean
        Dim x As Byte
        ' optbin 0 shows binary as text, 2 shows it as text only when every byte is printable
        ' ASCII, tab, LF or CR, and any other value always shows hex.
        Select Case mvarOptions.optbin
            Case 0 : ascii = True
            Case 2
                ascii = True
                For Each x In b
                    If (x < 32 Or x > 126) And x <> 9 And x <> 10 And x <> 13 Then
                        ascii = False
                        Exit For
                    End If
                Next
            Case Else : ascii = False
        End Select
        ' rawbin or ebcdic force the text conversion whatever optbin says; EBCDIC bytes are
        ' translated to ASCII first.
        If rawbin Or ebcdic Or ascii Then
            s = enc_8bit_Ascii.GetString(b)
            If ebcdic Then s = Translate_EBCDIC_Ascii(s, True)
            If mvarOptions.replace_hex00 Then s = Replace(s, Chr(0), " ")
            Return s
        End If
        ' Hex without separators between the connection's start and end marks: bytes 0x41 0x00
        ' give "4100" inside the marks.
        Return db.format_binstart & BitConverter.ToString(b).Replace("-", "") & db.format_binend
    End Function

    ''' <summary>
    ''' Dates, times and timestamps: the DBMS's native literal formats when nativedt, else the
    ''' user's display formats. A timestamp at midnight with no fraction shows the date only unless
    ''' Options.show_zero_time; the fraction has as many digits as the column length allows beyond
    ''' 20 (23 gives 3), padded to 6 digits for db_type "H".
    ''' </summary>
    Private Function format_datetime(ByVal p As IntPtr, ByVal fctype As Short, ByVal c As aqtcolinfo, ByVal nativedt As Boolean) As String
        Dim yy, mm, dd, hh, nn, ss As Short
        Dim fraction As Integer
        Dim dformat, tformat, tsdelim As String
        Dim d As Date
        Dim s As String
        Dim dec, trunc As Integer
        Dim showtime As Boolean = mvarOptions.show_zero_time
        If nativedt Then
            dformat = db.format_dateformat
            tformat = db.format_timeformat
            tsdelim = db.format_tsdelim
        Else
            dformat = mvarOptions.date_format
            tformat = mvarOptions.time_format
            tsdelim = " "
        End If
        Try
            Select Case fctype
                Case SQL_C_DATE
                    ' The ODBC date structure: year, month and day as 2-byte fields.
                    yy = Marshal.ReadInt16(p, 0) : mm = Marshal.ReadInt16(p, 2) : dd = Marshal.ReadInt16(p, 4)
                    Return Format(New Date(yy, mm, dd), dformat)
                Case SQL_C_TIME
                    hh = Marshal.ReadInt16(p, 0) : nn = Marshal.ReadInt16(p, 2) : ss = Marshal.ReadInt16(p, 4)
                    ' Times are formatted through an arbitrary date, with the hour taken modulo 24
                    ' so a Date can be built.
                    Return Format(New Date(1899, 12, 30, hh Mod 24, nn, ss), tformat)
            End Select
            yy = Marshal.ReadInt16(p, 0) : mm = Marshal.ReadInt16(p, 2) : dd = Marshal.ReadInt16(p, 4)
            hh = Marshal.ReadInt16(p, 6) : nn = Marshal.ReadInt16(p, 8) : ss = Marshal.ReadInt16(p, 10)
            ' The timestamp's fraction, a 4-byte field at offset 12, counts nanoseconds.
            fraction = Marshal.ReadInt32(p, 12)
            d = New Date(yy, mm, dd)
            ' Midnight with no fraction shows the date alone unless show_zero_time is on.
            If hh = 0 And nn = 0 And ss = 0 And fraction = 0 And Not showtime Then Return Format(d, dformat)
            s = Format(d, dformat) & tsdelim & Format(New Date(1899, 12, 30, hh Mod 24, nn, ss), tformat)
            dec = 0
            trunc = 0
            ' Digits of fraction come from the column length beyond 20, at most 9: colprec 23
            ' gives 3, so fraction 123456789 shows ".123". A length below 19 cuts the formatted
            ' text instead: colprec 16 removes its last 3 characters.
            If c.colprec > 20 Then
                dec = Math.Min(c.colprec - 20, 9)
            ElseIf c.colprec < 19 And c.colprec > 0 Then
                trunc = 19 - c.colprec
            End If
            If dec > 0 And (showtime Or fraction > 0) Then
                If db.db_type = "H" Then
                    ' For db_type "H" the fraction is turned into microseconds and shown from 6
                    ' digits.
                    s = s & "." & Left(Format(fraction \ 1000, "000000"), dec)
                Else
                    s = s & "." & Left(Format(fraction, "000000000"), dec)
                End If
            ElseIf trunc > 0 And trunc < Len(s) Then
                s = Left(s, Len(s) - trunc)
            End If
            Return s
        Catch ex As Exception
            ' Values that cannot form a Date (e.g. month 0) show as text instead of failing the
            ' fetch.
            Return "Invalid date " & yy & "-" & mm & "-" & dd
        End Try
    End Function

    '---------------------------------------------------------------- fast export
    ' every column bound as text of bufflen bytes (characters when unicode)
    Public Function BindColSimple(ByVal bufflen As Integer, ByVal unicode As Boolean) As Short
        Dim rc As Short
        Dim i As Short
        Dim n As Short
        Dim size As Integer
        begin_call()
        UnBindCols()
        rc = SQLNumResultCols(hstmt, n)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            get_diag(rc, "BindColSimple")
            Return rc
        End If
        alloc_cols(n)
        simple_unicode = unicode
        For i = 1 To n
            colctype(i) = IIf(unicode, SQL_C_WCHAR, SQL_C_CHAR)
            ' Each buffer is bufflen+2 bytes, the 2 holding the terminator.
            size = bufflen + 2
            colbuflen(i) = size
            colbuf(i) = Marshal.AllocHGlobal(size)
            colind(i) = Marshal.AllocHGlobal(8)
            colbound(i) = True
            If IntPtr.Size = 8 Then
                rc = SQLBindColP64(hstmt, i, colctype(i), colbuf(i), size, colind(i))
            Else
                rc = SQLBindColP(hstmt, i, colctype(i), colbuf(i), size, colind(i))
            End If
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                get_diag(rc, "BindColSimple")
                Return rc
            End If
        Next
        BindColSimple = SQL_SUCCESS
    End Function

    ''' <summary>
    ''' Fetches one row bound by BindColSimple into buf as one line: the columns separated by tabs,
    ''' NULL as nothing, UTF-16LE when bound as unicode. outlen is the number of bytes.
    ''' </summary>
    Public Function FetchSimple(ByRef buf() As Byte, ByVal bufflen As Integer, ByRef outlen As Short) As Short
        Dim rc As Short
        Dim i As Integer
        Dim ind As Long
        Dim row As New System.Text.StringBuilder
        Dim bytes() As Byte
        Dim term As Integer = IIf(simple_unicode, 2, 1)
        outlen = 0
        If aborted Then
            ' An aborted query is reported as an error with SQLSTATE S1010, so an export loop
            ' stops at once.
            sqlstate = "S1010"
            errmsg = "Query aborted"
            Return SQL_ERROR
        End If
        rc = If(last_row > 0 And num_fetches >= last_row, SQL_NO_DATA_FOUND, SQLFetch(hstmt))
        If rc = SQL_NO_DATA_FOUND Then Return SQL_NO_DATA_FOUND
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            get_diag(rc, "FetchSimple")
            Return rc
        End If
        num_fetches = num_fetches + 1
        For i = 1 To UBound(colbuf)
            If i > 1 Then row.Append(vbTab)
            ind = Marshal.ReadInt64(colind(i))
            If ind <> SQL_NULL_DATA Then
                ' Values cut by the driver keep what fits, the terminator excluded.
                If ind < 0 Or ind > colbuflen(i) - term Then ind = colbuflen(i) - term
                ' A NULL adds nothing between its tabs: "a", NULL, "b" give "a<tab><tab>b".
                row.Append(BufferToString(colbuf(i), CInt(ind), simple_unicode))
            End If
        Next
        If simple_unicode Then
            bytes = System.Text.Encoding.Unicode.GetBytes(row.ToString)
        Else
            bytes = enc_8bit_Ascii.GetBytes(row.ToString)
        End If
        ' The line is cut to the smallest of its byte length, bufflen and the size of buf.
        outlen = CShort(Math.Min(Math.Min(bytes.Length, bufflen), UBound(buf) + 1))
        Array.Copy(bytes, buf, outlen)
        FetchSimple = SQL_SUCCESS
    End Function

    '---------------------------------------------------------------- more results, close
    Public Function NextResults() As Boolean
        Dim rc As Short
        begin_call()
        rc = SQLMoreResults(hstmt)
        ' Warnings and errors are both read; SQL_NO_DATA, the normal end, is not.
        If rc = SQL_SUCCESS_WITH_INFO Or (rc <> SQL_SUCCESS And rc <> SQL_NO_DATA_FOUND) Then get_diag(rc, "NextResults")
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then Return False
        after_exec(rc)
        NextResults = True
    End Function

    ' closes the cursor; the statement stays prepared and bound
    Public Sub CloseStmt()
        SQLFreeStmt(hstmt, SQL_CLOSE)
    End Sub

    ''' <summary>
    ''' Frees the statement and its buffers, commits when SetCommitOnQueryClose asked for it, and
    ''' leaves the connection's Queries. Columns and Parms stay readable. Safe to call twice.
    ''' </summary>
    Public Sub CloseQuery(ByVal calledfrom As String, Optional ByVal flag As Boolean = True)
        ' Every step is attempted even when an earlier one fails, so the statement is dropped and
        ' removed from the connection anyway.
        On Error Resume Next
        If closed Then Exit Sub
        ' A call still running on the worker thread is cancelled and given up to 5 seconds to
        ' return before its statement is freed.
        If Not worker Is Nothing AndAlso worker.IsAlive Then
            SQLCancel(hstmt)
            worker.Join(5000)
        End If
        ' Unbinding and freeing the buffers come before SQL_DROP, while the handle is still valid
        ' for SQL_UNBIND.
        UnBindCols()
        free_parms()
        SQLFreeStmt(hstmt, SQL_CLOSE)
        SQLFreeStmt(hstmt, SQL_DROP)
        closed = True
        ' A zero handle stops AbortQuery and UnBindCols from using the dropped statement.
        hstmt = IntPtr.Zero
        ' The commit comes after the statement is dropped, so its cursor is closed first.
        If commit_on_close Then db.Commit()
        db.remove_query(mvarObjectKey)
        qtimer.Stop()
        status = "Closed"
        mod_trace("CloseQuery", calledfrom)
    End Sub

    '---------------------------------------------------------------- abort, pause, status
    Public Sub AbortQuery()
        ' FetchOne returns 1 on its next call and FetchSimple an error; Prepare and ExecDirect
        ' clear the flag, Execute does not.
        aborted = True
        status = "Aborted"
        ' SQLCancel stops a statement still running, e.g. on the worker thread or in the driver's
        ' async mode.
        If hstmt <> IntPtr.Zero Then SQLCancel(hstmt)
        mod_trace("AbortQuery")
    End Sub

    Public Function IsAborted() As Boolean
        IsAborted = aborted
    End Function

    Public Sub PauseQuery()
        ' Only FetchOne looks at this flag.
        paused = True
        status = "Paused"
    End Sub

    Public Sub UnPauseQuery()
        paused = False
        status = "Fetching"
    End Sub

    Public Function GetStatus() As String
        GetStatus = status
    End Function

    Public Function GetThread() As System.Threading.Thread
        ' The worker of the last threadasync call, or Nothing when none was started.
        GetThread = worker
    End Function

    ' seconds since Prepare or ExecDirect started the timer, execution and fetching included (Execute
    ' keeps it running: do_sql_new subtracts the time its parameter dialog took after Prepare)
    Public Function GetQueryTime() As Double
        GetQueryTime = qtimer.Elapsed.TotalSeconds
    End Function

    Public Function GetNumFetches() As Integer
        GetNumFetches = num_fetches
    End Function

    Public Function GetNumExecs() As Integer
        GetNumExecs = num_execs
    End Function

    Public Function GetNumRows() As Integer
        GetNumRows = num_rows
    End Function

    Public Sub GetQueryStats(ByRef numexecs As Integer, ByRef numfetches As Integer, ByRef numrows As Integer, ByRef elapsed As Single,
                             ByRef exectime As Single, ByRef fetchtime As Single, ByRef numcols As Integer, ByRef numparm As Integer,
                             ByRef numupdates As Integer, ByRef rowsupdated As Integer, ByRef asyncmodeused As Integer)
        numexecs = num_execs
        numfetches = num_fetches
        numrows = num_rows
        elapsed = CSng(qtimer.Elapsed.TotalSeconds)
        exectime = exec_time
        ' Fetch time is what elapsed after the last execution finished.
        fetchtime = elapsed - exec_time
        numcols = mvarColumns.Count
        numparm = mvarnumparms
        ' Update totals come from the connection, which after_exec feeds, so they cover all its
        ' queries.
        numupdates = db.NumUpdates
        rowsupdated = db.NumRowsUpdated
        asyncmodeused = asyncmode
    End Sub

End Class
