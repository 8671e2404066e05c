Option Strict Off
Option Explicit On
''' <summary>
''' One ODBC connection (HDBC) of an aqtdbenv, with its properties, options, open queries and the
''' catalog functions. Written from the callers in the program and in aqtdbenv.
''' Catalog results: aqtdb_Column.ColNull is True when the column is NOT nullable (NULLABLE = 0);
''' the program shows True as "N". aqtdb_ProcedureParm.ParmNull is True when the parameter is
''' nullable.
''' </summary>
<System.Runtime.InteropServices.ProgId("aqtdb_NET.aqtdb")> Public Class aqtdb
    Inherits System.MarshalByRefObject

    Public Enum TransactionIsolation
        ReadCommitted = 0
        ReadUncommitted = 1
    End Enum

    ''' <summary>
    ''' Environment handle of the owning aqtdbenv. It must be set before AllocHandle, and
    ''' GetErrorMsg and stmt_error pass it to SQLError with the connection handle.
    ''' </summary>
    Private mvarEnvHandle As IntPtr
    ''' <summary>
    ''' Connection handle. It stays IntPtr.Zero until AllocHandle succeeds and stays allocated
    ''' across Disconnect and ReConnect.
    ''' </summary>
    Private hdbc As IntPtr
    ''' <summary>
    ''' Passed to init_query by CreateQuery, so each query takes the value current when it was
    ''' created, and later changes do not reach existing queries.
    ''' </summary>
    Public batchmode As Boolean
    Public dbenv As aqtdbenv
    ''' <summary>
    ''' Every trace line of this connection is prefixed with "db" plus this id (see mod_trace).
    ''' </summary>
    Public connection_id As String = ""
    Public db_type As String = ""
    ' native literal formats of the DBMS, used by FetchOne when nativedt is True
    Public format_dateformat As String = "yyyy-MM-dd"
    Public format_timeformat As String = "HH:mm:ss"
    Public format_tsdelim As String = " "
    Public format_binstart As String = "0x"
    Public format_binend As String = ""

    Private mvarProperties As aqtdb_Properties
    ''' <summary>
    ''' Template options: CreateQuery gives each query a copy through copy_options, so later changes
    ''' here affect only queries created afterwards.
    ''' </summary>
    Private mvarOptions As aqtoptions
    ''' <summary>
    ''' Open queries, keyed by each query's ObjectKey; remove_query deletes by that key and
    ''' Disconnect closes every entry.
    ''' </summary>
    Private mvarQueries As Collection
    Private dbug As Boolean
    ''' <summary>
    ''' Most public operations clear this first, so GetError reports only the most recent failure.
    ''' </summary>
    Private errmsg As String = ""
    ''' <summary>
    ''' The caller's connection string, stored only when Connect succeeds.
    ''' </summary>
    Private conn_in As String = ""
    ''' <summary>
    ''' The completed string the driver returned on the last successful Connect; ConnectInfo and
    ''' ConnectString read it.
    ''' </summary>
    Private conn_out As String = ""
    Private mvarConnected As Boolean
    ''' <summary>
    ''' Set only by a successful SetTransMode(True) and cleared by Connect, ReConnect, Disconnect
    ''' and SetTransMode(False); add_updates counts rows only while it is True.
    ''' </summary>
    Private in_trans As Boolean
    Private mvarNumUpdates As Integer
    Private mvarNumRowsUpdated As Integer
    ''' <summary>
    ''' Shared by every aqtdb instance, so the names "Q1", "Q2", ... that CreateQuery hands out
    ''' never repeat between connections in the same process.
    ''' </summary>
    Private Shared query_no As Integer = 0

    Public Sub New()
        MyBase.New()
        ' Properties keeps a back reference to this connection through its db field.
        mvarProperties = New aqtdb_Properties
        mvarProperties.db = Me
        mvarQueries = New Collection
        mvarOptions = New aqtoptions
        hdbc = IntPtr.Zero
        mvarEnvHandle = IntPtr.Zero
    End Sub

    Public Property EnvHandle() As IntPtr
        Get
            EnvHandle = mvarEnvHandle
        End Get
        Set(ByVal value As IntPtr)
            mvarEnvHandle = value
        End Set
    End Property

    Public ReadOnly Property Properties() As aqtdb_Properties
        Get
            Properties = mvarProperties
        End Get
    End Property

    Public Property Options() As aqtoptions
        Get
            Options = mvarOptions
        End Get
        Set(ByVal value As aqtoptions)
            mvarOptions = value
        End Set
    End Property

    Public ReadOnly Property Queries() As Collection
        Get
            Queries = mvarQueries
        End Get
    End Property

    Public ReadOnly Property ConnectInfo() As String
        Get
            ConnectInfo = conn_out
        End Get
    End Property

    ''' <summary>
    ''' The string the connection is made with again by ReConnect: the completed string from the
    ''' driver, or the caller's string when the driver returned none.
    ''' </summary>
    Public ReadOnly Property ConnectString() As String
        Get
            ' An empty completed string means the driver returned nothing, so the caller's
            ' original string is used instead.
            If conn_out <> "" Then
                ConnectString = conn_out
            Else
                ConnectString = conn_in
            End If
        End Get
    End Property

    Public ReadOnly Property Connected() As Boolean
        Get
            Connected = mvarConnected
        End Get
    End Property

    Public ReadOnly Property NumUpdates() As Integer
        Get
            NumUpdates = mvarNumUpdates
        End Get
    End Property

    Public ReadOnly Property NumRowsUpdated() As Integer
        Get
            NumRowsUpdated = mvarNumRowsUpdated
        End Get
    End Property

    ' called by the queries for each updating statement; with autocommit on, each statement is
    ' already committed, so only rows changed inside a transaction are counted
    Friend Sub add_updates(ByVal numrows As Integer)
        ' The counters are reset by Connect, ReConnect and a successful Commit or Rollback.
        ' Between those resets they accumulate only transactional changes.
        If Not in_trans Then Exit Sub
        mvarNumUpdates = mvarNumUpdates + 1
        mvarNumRowsUpdated = mvarNumRowsUpdated + numrows
    End Sub

    Public Function AllocHandle() As Short
        Dim rc As Short
        ' EnvHandle must already hold an allocated environment; on failure errmsg gets the
        ' diagnostics, and the raw return code goes back to the caller either way.
        rc = SQLAllocConnect(mvarEnvHandle, hdbc)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            errmsg = "Unable to allocate a connection handle: " & GetErrorMsg()
        End If
        AllocHandle = rc
    End Function

    Public Function GetHandle() As IntPtr
        GetHandle = hdbc
    End Function

    Public Sub SetDebug(ByVal DebugMode As Boolean)
        Dim q As aqtquery
        dbug = DebugMode
        ' Existing queries switch at once; queries created later receive the current mode through
        ' CreateQuery.
        For Each q In mvarQueries
            q.SetDebug(DebugMode)
        Next
    End Sub

    Friend Sub mod_trace(ByVal p As String, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "", Optional ByVal p3 As String = "")
        ' Nothing is traced unless debug mode is on and an aqtdbenv is attached.
        If dbug And Not dbenv Is Nothing Then dbenv.mod_trace_env("db" & connection_id & " " & p, p1, p2, p3)
    End Sub

    Public Function SetConnectTimeout(ByVal seconds As Integer) As Short
        ' ODBC applies the login timeout when connecting, so this must be called before Connect.
        ' It returns the raw code and leaves errmsg unchanged.
        SetConnectTimeout = SQLSetConnectAttrL(hdbc, SQL_LOGIN_TIMEOUT, New IntPtr(seconds), 0)
    End Function

    Public Function Connect(ByVal conn As String, ByVal prompt_type As Integer, ByVal form As Form) As Short
        Dim rc As Short
        Dim hwnd As IntPtr = IntPtr.Zero
        Dim outstr As String
        Dim outlen As Short
        On Error GoTo err_routine
        errmsg = ""
        ' A window handle lets the driver show its connection dialog when prompt_type asks for
        ' one; with no form, IntPtr.Zero is passed.
        If Not form Is Nothing Then hwnd = form.Handle
        ' The buffer holds 2048 spaces, the driver may write up to 2047 characters, and outlen
        ' reports how many it wrote. For example, outlen 60 keeps the first 60 characters as
        ' conn_out.
        outstr = Space(2048)
        rc = SQLDriverConnect(hdbc, hwnd, conn, SQL_NTS, outstr, 2047, outlen, prompt_type)
        mod_trace("Connect", "rc=" & rc)
        ' On success the transaction state and update counters start fresh, and the DBMS and
        ' driver properties are read again for this connection.
        If rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO Then
            conn_in = conn
            conn_out = Left(outstr, outlen)
            mvarConnected = True
            in_trans = False
            mvarNumUpdates = 0
            mvarNumRowsUpdated = 0
            fill_properties()
        ElseIf rc <> SQL_NO_DATA_FOUND Then
            errmsg = GetErrorMsg()
        End If
        Connect = rc
        Exit Function
err_routine:
        ' Any runtime error in this method ends up here and is reported as SQL_ERROR with the
        ' error text.
        errmsg = "Processing error at Connect: " & Err.Description
        Connect = SQL_ERROR
    End Function

    ''' <summary>
    ''' Connects again, without prompting, after Disconnect or a lost connection, and then switches
    ''' to dbname when it is given.
    ''' </summary>
    Public Function ReConnect(ByVal form As Form, ByVal dbname As String) As Short
        Dim rc As Short
        Dim hwnd As IntPtr = IntPtr.Zero
        Dim outstr As String
        Dim outlen As Short
        On Error GoTo err_routine
        errmsg = ""
        ' Disconnect also closes the open queries; when the connection was only marked lost, the
        ' queries are left as they are.
        If mvarConnected Then
            Disconnect()
        Else
            ' a lost connection may still be open in the driver manager
            SQLDisconnect(hdbc)
        End If
        If Not form Is Nothing Then hwnd = form.Handle
        outstr = Space(2048)
        ' It never prompts. It tries the driver-completed string first, then the caller's original
        ' string if the two differ and the first attempt failed.
        rc = SQLDriverConnect(hdbc, hwnd, ConnectString, SQL_NTS, outstr, 2047, outlen, SQL_DRIVER_NOPROMPT)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO And conn_in <> ConnectString Then
            rc = SQLDriverConnect(hdbc, hwnd, conn_in, SQL_NTS, outstr, 2047, outlen, SQL_DRIVER_NOPROMPT)
        End If
        mod_trace("ReConnect", "rc=" & rc, dbname)
        ' On failure mvarConnected stays False and the connect return code is returned.
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            errmsg = GetErrorMsg()
            ReConnect = rc
            Exit Function
        End If
        mvarConnected = True
        in_trans = False
        mvarNumUpdates = 0
        mvarNumRowsUpdated = 0
        ' When a database name is given, its return code becomes the result. A failed switch sets
        ' errmsg but leaves the connection marked as connected.
        If dbname <> "" Then
            rc = SQLSetConnectAttr(hdbc, SQL_CURRENT_QUALIFIER, dbname, SQL_NTS)
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then errmsg = GetErrorMsg()
        End If
        ReConnect = rc
        Exit Function
err_routine:
        errmsg = "Processing error at ReConnect: " & Err.Description
        ReConnect = SQL_ERROR
    End Function

    ''' <summary>
    ''' Closes the open queries and disconnects. The connection handle stays allocated, so the
    ''' object can connect again through ReConnect.
    ''' </summary>
    Public Function Disconnect() As Short
        Dim rc As Short
        Dim q As aqtquery
        ' The queries are copied to a separate list first, so the loop stays valid if closing a
        ' query removes it from mvarQueries through remove_query.
        Dim qlist As New Collection
        errmsg = ""
        For Each q In mvarQueries
            qlist.Add(q)
        Next
        For Each q In qlist
            q.CloseQuery("Disconnect", True)
        Next
        ' SQLDisconnect closes the link but keeps hdbc allocated, which ReConnect relies on.
        rc = SQLDisconnect(hdbc)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then errmsg = GetErrorMsg()
        mod_trace("Disconnect", "rc=" & rc)
        ' The object counts as disconnected even when SQLDisconnect fails.
        mvarConnected = False
        in_trans = False
        Disconnect = rc
    End Function

    ' a query saw the connection fail (SQLSTATE 08xxx)
    Friend Sub lost_connection()
        ' This only clears the flag; the handle is left connected in the driver manager, which
        ' ReConnect handles by calling SQLDisconnect before connecting again.
        mvarConnected = False
        mod_trace("Connection lost")
    End Sub

    ' collects the connection's diagnostic records as SQLSTATE(native)text lines
    Friend Function GetErrorMsg() As String
        Dim retval As String = ""
        Dim sts As Short
        Dim errnum As Integer
        Dim errlen As Short
        Dim errtext As String
        Dim errstate As String
        Dim n As Integer
        ' Each SQLError call returns the next pending record. The loop stops at the first
        ' non-success or after 20 records. A record with state HY000, native code 5 and text "x"
        ' becomes "HY000(5)x", and records are joined by CRLF.
        Do
            errtext = Space(512)
            errstate = Space(10)
            sts = SQLError(mvarEnvHandle, hdbc, IntPtr.Zero, errstate, errnum, errtext, 511, errlen)
            If sts <> SQL_SUCCESS And sts <> SQL_SUCCESS_WITH_INFO Then Exit Do
            retval = retval & IIf(Len(retval) = 0, "", vbCrLf) & Left(errstate, 5) & "(" & errnum & ")" & Left(errtext, minL(errlen, 511))
            n = n + 1
        Loop While n < 20
        GetErrorMsg = retval
    End Function

    ' the text of the last failed operation; each operation clears it first
    Public Function GetError() As String
        ' With no message recorded while disconnected, a fixed text is returned instead of an
        ' empty string.
        If Not mvarConnected And errmsg = "" Then
            GetError = "Database connection does not exist"
        Else
            GetError = errmsg
        End If
    End Function

    Public Function CreateQuery(ByVal id As Integer) As aqtquery
        Dim q As aqtquery
        Dim hstmt As IntPtr
        Dim rc As Short
        errmsg = ""
        CreateQuery = Nothing
        ' No statement handle is allocated on a closed or lost connection; the caller receives
        ' Nothing and GetError explains why.
        If Not mvarConnected Then
            errmsg = "Database connection does not exist"
            Exit Function
        End If
        rc = SQLAllocStmt(hdbc, hstmt)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            errmsg = GetErrorMsg()
            Exit Function
        End If
        q = New aqtquery
        ' The counter is incremented before use, so the first query in the process is named "Q1".
        query_no = query_no + 1
        q.init_query(Me, hstmt, copy_options(mvarOptions), "Q" & query_no.ToString, dbug, batchmode)
        ' The collection key is the query's ObjectKey, which remove_query later uses to drop the
        ' entry.
        mvarQueries.Add(q, q.ObjectKey)
        CreateQuery = q
    End Function

    Friend Sub remove_query(ByVal key As String)
        ' Errors are suppressed, so removing a key that is already gone, for example a second
        ' close, does nothing.
        On Error Resume Next
        mvarQueries.Remove(key)
    End Sub

    ' each query works on its own copy of the options
    Private Function copy_options(ByVal o As aqtoptions) As aqtoptions
        Dim n As New aqtoptions
        Dim p As System.Reflection.PropertyInfo
        ' Without source options, the query gets a default aqtoptions.
        If o Is Nothing Then Return n
        ' Reflection copies every public property that has both a getter and a setter.
        ' Reference-type values end up shared by both objects; only value-type and string
        ' properties are independent.
        For Each p In GetType(aqtoptions).GetProperties()
            If p.CanRead And p.CanWrite Then p.SetValue(n, p.GetValue(o, Nothing), Nothing)
        Next
        Return n
    End Function

    Public Function InTransaction() As Boolean
        InTransaction = in_trans
    End Function

    ' on: autocommit off (transaction mode); off: autocommit on
    Public Function SetTransMode(ByVal seton As Boolean) As Short
        Dim rc As Short
        errmsg = ""
        If seton Then
            rc = SQLSetConnectAttrL(hdbc, SQL_AUTOCOMMIT, New IntPtr(SQL_AUTOCOMMIT_OFF), 0)
        Else
            rc = SQLSetConnectAttrL(hdbc, SQL_AUTOCOMMIT, New IntPtr(SQL_AUTOCOMMIT_ON), 0)
        End If
        ' in_trans changes only when the driver accepts the new autocommit mode, so a failed
        ' switch leaves the previous state in place.
        If rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO Then
            in_trans = seton
        Else
            errmsg = GetErrorMsg()
        End If
        SetTransMode = rc
    End Function

    Public Function Commit() As Short
        Commit = end_trans(SQL_COMMIT)
    End Function

    Public Function Rollback() As Short
        Rollback = end_trans(SQL_ROLLBACK)
    End Function

    Private Function end_trans(ByVal ftype As Short) As Short
        Dim rc As Short
        errmsg = ""
        ' With a zero environment handle and this connection's handle, only this connection's
        ' transaction ends. The update counters reset only when that succeeds.
        rc = SQLTransact(IntPtr.Zero, hdbc, ftype)
        mod_trace(IIf(ftype = SQL_COMMIT, "Commit", "Rollback"), "rc=" & rc)
        If rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO Then
            mvarNumUpdates = 0
            mvarNumRowsUpdated = 0
        Else
            errmsg = GetErrorMsg()
        End If
        end_trans = rc
    End Function

    Public Function SetIsolationMode(ByVal t As TransactionIsolation) As Short
        Dim rc As Short
        errmsg = ""
        ' Any other enum value is sent as read committed.
        If t = TransactionIsolation.ReadUncommitted Then
            rc = SQLSetConnectAttrL(hdbc, SQL_TXN_ISOLATION, New IntPtr(SQL_TXN_READ_UNCOMMITTED), 0)
        Else
            rc = SQLSetConnectAttrL(hdbc, SQL_TXN_ISOLATION, New IntPtr(SQL_TXN_READ_COMMITTED), 0)
        End If
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then errmsg = GetErrorMsg()
        SetIsolationMode = rc
    End Function

    Public Function GetIsolationMode() As TransactionIsolation
        Dim v As Integer
        Dim outlen As Integer
        Dim rc As Short
        ' The attribute is read into a 4-byte integer.
        rc = SQLGetConnectAttrL(hdbc, SQL_TXN_ISOLATION, v, 4, outlen)
        ' A failed call, or any level other than read uncommitted (for example serializable), is
        ' reported as ReadCommitted.
        If (rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO) And v = SQL_TXN_READ_UNCOMMITTED Then
            GetIsolationMode = TransactionIsolation.ReadUncommitted
        Else
            GetIsolationMode = TransactionIsolation.ReadCommitted
        End If
    End Function

    Public Function DisplayDBInfo() As String
        DisplayDBInfo = mvarProperties.ToString & vbCrLf & mvarOptions.GetOptions
    End Function

    Private Function info_string(ByVal infotype As Short) As String
        Dim buf As String
        Dim outlen As Short
        Dim rc As Short
        ' The buffer is 512 characters and the driver may fill 511. minL caps outlen at 511, so an
        ' over-long value is cut rather than read past the buffer.
        buf = Space(512)
        rc = SQLGetInfo(hdbc, infotype, buf, 511, outlen)
        If rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO Then
            info_string = Left(buf, minL(outlen, 511))
        Else
            info_string = ""
        End If
    End Function

    Private Function info_number(ByVal infotype As Short) As Integer
        Dim v As Integer
        Dim outlen As Short
        v = 0
        ' Only an exact SQL_SUCCESS counts. Failure and SQL_SUCCESS_WITH_INFO both yield 0, which
        ' callers cannot tell apart from a real 0.
        If SQLGetInfoL(hdbc, infotype, v, 4, outlen) = SQL_SUCCESS Then
            info_number = v
        Else
            info_number = 0
        End If
    End Function

    ' fills Properties after a connect
    Private Sub fill_properties()
        Dim p As aqtdb_Properties = mvarProperties
        Dim exists As Short
        p.Name = info_string(SQL_DBMS_NAME)
        p.Version = info_string(SQL_DBMS_VER)
        p.Owner = info_string(SQL_OWNER_TERM)
        p.User = info_string(SQL_USER_NAME)
        ' Drivers report a single space when identifiers cannot be quoted; Trim turns that into
        ' "", so callers add no quote characters.
        p.Char_left = Trim(info_string(SQL_IDENTIFIER_QUOTE_CHAR))
        ' ODBC reports one quote character, used on both sides of an identifier.
        p.Char_right = p.Char_left
        ' The driver answers "Y" or "N"; anything other than "Y" becomes False.
        p.Need_data_len = (info_string(SQL_NEED_LONG_DATA_LEN) = "Y")
        p.Supports_async = (info_number(SQL_ASYNC_MODE) <> 0)
        p.Txn_option = info_number(SQL_TXN_ISOLATION_OPTION)
        ' These info types are 16-bit values read into a 4-byte integer, so the mask keeps only
        ' the low 16 bits.
        p.Txn_capable = info_number(SQL_TXN_CAPABLE) And &HFFFF
        p.Getdata_extensions = info_number(SQL_GETDATA_EXTENSIONS)
        ' Bit test. For example, a Getdata_extensions value of 3 includes SQL_GD_ANY_COLUMN (1),
        ' so Getdata_anycol becomes True; a value of 2 gives False.
        p.Getdata_anycol = (p.Getdata_extensions And SQL_GD_ANY_COLUMN) <> 0
        p.Driver_name = info_string(SQL_DRIVER_NAME)
        p.Driver_version = info_string(SQL_DRIVER_VER)
        p.Namecase = info_number(SQL_IDENTIFIER_CASE) And &HFFFF
        p.Datasource = info_string(SQL_DATA_SOURCE_NAME)
        p.Sqlserver_dbname = info_string(SQL_DATABASE_NAME)
        ' When the driver reports no current database name, the server name fills the field
        ' instead.
        If p.Sqlserver_dbname = "" Then p.Sqlserver_dbname = info_string(SQL_SERVER_NAME)
        p.Odbc_version = info_string(SQL_DRIVER_ODBC_VER)
        p.Owner_Usage = info_number(SQL_OWNER_USAGE)
        exists = 0
        ' The property is updated only when SQLGetFunctions succeeds; otherwise it keeps its
        ' previous value.
        If SQLGetFunctions(hdbc, SQL_API_SQLDESCRIBEPARAM, exists) = SQL_SUCCESS Then p.Supports_SQLDescribeParam = (exists <> 0)
    End Sub

    '---------------------------------------------------------------- catalog functions
    ' Runs one catalog call on a new statement and returns its rows as 1-based String arrays
    ' (Nothing for NULL). The call gets the statement handle.
    Private Function cat_rows(ByVal place As String, ByVal catcall As Func(Of IntPtr, Short), ByRef err As String) As Collection
        Dim hstmt As IntPtr
        Dim rc As Short
        Dim ncols As Short
        Dim row() As String
        Dim i As Short
        Dim buf As IntPtr
        Dim ind As IntPtr
        Const bufsize As Integer = 4096
        ' On every failure path the result is an empty collection, with the message in both err
        ' and errmsg; callers check err rather than the count.
        cat_rows = New Collection
        err = ""
        errmsg = ""
        If Not mvarConnected Then
            err = "Database connection does not exist"
            errmsg = err
            Exit Function
        End If
        rc = SQLAllocStmt(hdbc, hstmt)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            err = GetErrorMsg()
            errmsg = err
            Exit Function
        End If
        ' One unmanaged 4096-byte buffer is reused for every column of every row and freed after
        ' the Try block.
        buf = System.Runtime.InteropServices.Marshal.AllocHGlobal(bufsize)
        Try
            rc = catcall(hstmt)
            mod_trace(place, "rc=" & rc)
            If rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO Then
                SQLNumResultCols(hstmt, ncols)
                rc = SQLFetch(hstmt)
                Do While rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO
                    ' ReDim row(ncols) gives indexes 0 to ncols; slot 0 stays unused so each index
                    ' equals the ODBC column number.
                    ReDim row(ncols)
                    For i = 1 To ncols
                        ' The indicator is reset for each column, so a value from the previous
                        ' column cannot leak into this one.
                        ind = IntPtr.Zero
                        ' names are read as UTF-16, whatever the 8-bit code page of the driver
                        rc = SQLGetDataP(hstmt, i, SQL_WCHAR, buf, bufsize, ind)
                        ' A NULL value, or a column the driver fails to return, leaves the slot as
                        ' Nothing, which col later turns into "".
                        If (rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO) And ind.ToInt64 <> SQL_NULL_DATA Then
                            ' The byte length from the indicator is clamped to 0..4094, leaving
                            ' room for the two-byte terminator. For example, 20 bytes gives ten
                            ' UTF-16 characters, 6000 bytes is cut to 4094, and a negative length
                            ' becomes 0.
                            row(i) = BufferToString(buf, CInt(Math.Min(Math.Max(ind.ToInt64, 0), bufsize - 2)), True)
                        End If
                    Next
                    cat_rows.Add(row)
                    rc = SQLFetch(hstmt)
                Loop
            End If
            ' After the loop, rc is the last fetch result, and SQL_NO_DATA_FOUND is the normal
            ' end. Any other failure, from the catalog call or a fetch, collects the statement's
            ' diagnostics.
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO And rc <> SQL_NO_DATA_FOUND Then
                err = stmt_error(hstmt)
                errmsg = err
            End If
        Catch ex As Exception
            err = "Processing error at " & place & ": " & ex.Message
            errmsg = err
        End Try
        System.Runtime.InteropServices.Marshal.FreeHGlobal(buf)
        SQLFreeStmt(hstmt, SQL_DROP)
    End Function

    Private Function stmt_error(ByVal hstmt As IntPtr) As String
        Dim retval As String = ""
        Dim errnum As Integer
        Dim errlen As Short
        Dim errtext As String
        Dim errstate As String
        Dim n As Integer
        Do
            errtext = Space(512)
            errstate = Space(10)
            ' Unlike GetErrorMsg, this includes the statement handle and stops at anything other
            ' than an exact SQL_SUCCESS.
            If SQLError(mvarEnvHandle, hdbc, hstmt, errstate, errnum, errtext, 511, errlen) <> SQL_SUCCESS Then Exit Do
            retval = retval & IIf(Len(retval) = 0, "", vbCrLf) & Left(errstate, 5) & "(" & errnum & ")" & Left(errtext, minL(errlen, 511))
            n = n + 1
        Loop While n < 20
        stmt_error = retval
    End Function

    Private Function col(ByVal row() As String, ByVal i As Integer) As String
        ' Asking for a column beyond the row, such as column 17 from a 13-column result, gives ""
        ' instead of raising an error.
        If i > UBound(row) Then Return ""
        If row(i) Is Nothing Then Return ""
        Return row(i)
    End Function

    Public Function GetSchemas(ByVal tabletype As String, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim s As aqtdb_Schema
        Dim seen As New Collection
        ' A non-empty table type lists tables of that type in every schema ("%"); otherwise every
        ' table is listed.
        If tabletype <> "" Then
            rows = cat_rows("GetSchemas", Function(h) SQLTablesTS(h, IntPtr.Zero, 0, "%", SQL_NTS, IntPtr.Zero, 0, tabletype, SQL_NTS), err)
        Else
            rows = cat_rows("GetSchemas", Function(h) SQLTablesN(h, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0), err)
        End If
        GetSchemas = New Collection
        For Each row In rows
            ' Column 2 is TABLE_SCHEM. seen keeps each schema only once, in the order it first
            ' appears; a NULL schema is recorded as "".
            If Not seen.Contains("k" & col(row, 2)) Then
                seen.Add(col(row, 2), "k" & col(row, 2))
                s = New aqtdb_Schema
                s.SchemaName = col(row, 2)
                GetSchemas.Add(s)
            End If
        Next
    End Function

    Public Function GetTableTypes(ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        rows = cat_rows("GetTableTypes", Function(h) SQLTablesT(h, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0, "%", SQL_NTS), err)
        GetTableTypes = New Collection
        For Each row In rows
            ' Column 4 is TABLE_TYPE. The collection is keyed by the type itself, so Contains
            ' drops repeats and empty types are skipped.
            If col(row, 4) <> "" And Not GetTableTypes.Contains(col(row, 4)) Then GetTableTypes.Add(col(row, 4), col(row, 4))
        Next
    End Function

    ''' <summary>
    ''' Tables of schema (all schemas when ""), of the given table types (all when ""). With
    ''' get_remarks False the descriptions are left empty.
    ''' </summary>
    Public Function GetTables(ByVal schema As String, ByVal tabletype As String, ByVal get_remarks As Boolean, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim t As aqtdb_Table
        Dim cat As IntPtr = IntPtr.Zero
        Dim catname As String = ""
        ' A driver without schemas (MariaDB) lists the tables of every catalogue unless it is given
        ' one; the column, key and index look-ups search the current one, so the list holds that.
        If mvarProperties.Owner_Usage = 0 Then catname = info_string(SQL_DATABASE_NAME)
        ' The catalogue name is passed as an ANSI string in unmanaged memory, freed once all rows
        ' have been read.
        If catname <> "" Then cat = Marshal.StringToHGlobalAnsi(catname)
        If schema <> "" And tabletype <> "" Then
            rows = cat_rows("GetTables", Function(h) SQLTablesTS(h, cat, SQL_NTS, schema, SQL_NTS, IntPtr.Zero, 0, tabletype, SQL_NTS), err)
        ElseIf tabletype <> "" Then
            rows = cat_rows("GetTables", Function(h) SQLTablesT(h, cat, SQL_NTS, IntPtr.Zero, 0, IntPtr.Zero, 0, tabletype, SQL_NTS), err)
        Else
            ' no form takes the owner alone: all tables, filtered on the owner pattern here
            rows = cat_rows("GetTables", Function(h) SQLTablesN(h, cat, SQL_NTS, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0), err)
        End If
        ' FreeHGlobal on IntPtr.Zero does nothing, so the call is unconditional.
        Marshal.FreeHGlobal(cat)
        GetTables = New Collection
        For Each row In rows
            If schema <> "" And tabletype = "" Then
                ' The SQL pattern is turned into a Like pattern: literal [, ?, * and # are
                ' bracketed, % becomes * and _ becomes ?. For example, "dbo_%" becomes "dbo?*",
                ' which matches "dbo_x" and "dbo1".
                If Not col(row, 2) Like schema.Replace("[", "[[]").Replace("?", "[?]").Replace("*", "[*]").Replace("#", "[#]").Replace("%", "*").Replace("_", "?") Then Continue For
            End If
            t = New aqtdb_Table
            t.SchemaName = col(row, 2)
            t.TableName = col(row, 3)
            t.TableType = col(row, 4)
            ' Column 5 is REMARKS.
            If get_remarks Then t.TableDesc = col(row, 5)
            GetTables.Add(t)
        Next
    End Function

    Public Function GetColumns(ByVal dbname As String, ByVal creator As String, ByVal tname As String, ByVal get_remarks As Boolean, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim c As aqtdb_Column
        Dim n As Short = 0
        ' The three forms differ only in which of catalogue and schema are passed as strings and
        ' which as null pointers; the column argument is always null, which returns every column.
        If dbname <> "" And creator <> "" Then
            rows = cat_rows("GetColumns", Function(h) SQLColumnsDCT(h, dbname, SQL_NTS, creator, SQL_NTS, tname, SQL_NTS, IntPtr.Zero, 0), err)
        ElseIf creator <> "" Then
            rows = cat_rows("GetColumns", Function(h) SQLColumnsCT(h, IntPtr.Zero, 0, creator, SQL_NTS, tname, SQL_NTS, IntPtr.Zero, 0), err)
        Else
            rows = cat_rows("GetColumns", Function(h) SQLColumnsT(h, IntPtr.Zero, 0, IntPtr.Zero, 0, tname, SQL_NTS, IntPtr.Zero, 0), err)
        End If
        GetColumns = New Collection
        For Each row In rows
            n = n + 1
            c = New aqtdb_Column
            ' Result columns: 4 COLUMN_NAME, 6 TYPE_NAME, 7 COLUMN_SIZE, 9 DECIMAL_DIGITS, 12
            ' REMARKS, 13 COLUMN_DEF. Val turns an empty or NULL size into 0.
            c.ColName = col(row, 4)
            c.ColType = col(row, 6)
            c.ColPrec = Val(col(row, 7))
            c.ColScale = Val(col(row, 9))
            ' NULLABLE 0 gives True; both 1 (nullable) and 2 (unknown) give False.
            c.ColNull = (col(row, 11) = "0")
            If get_remarks Then c.ColDesc = col(row, 12)
            c.ColDefault = col(row, 13)
            ' Column 17 is ORDINAL_POSITION. When it is missing or 0, the running row count is
            ' used, so the third row gets Colno 3.
            c.Colno = IIf(Val(col(row, 17)) > 0, Val(col(row, 17)), n)
            GetColumns.Add(c)
        Next
    End Function

    Public Function GetProcedureParms(ByVal dbname As String, ByVal creator As String, ByVal tname As String, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim p As aqtdb_ProcedureParm
        Dim n As Short = 0
        If dbname <> "" And creator <> "" Then
            rows = cat_rows("GetProcedureParms", Function(h) SQLProcedureColumnsDCT(h, dbname, SQL_NTS, creator, SQL_NTS, tname, SQL_NTS, "%", SQL_NTS), err)
        ElseIf creator <> "" Then
            rows = cat_rows("GetProcedureParms", Function(h) SQLProcedureColumnsCT(h, IntPtr.Zero, 0, creator, SQL_NTS, tname, SQL_NTS, IntPtr.Zero, 0), err)
        Else
            rows = cat_rows("GetProcedureParms", Function(h) SQLProcedureColumnsT(h, IntPtr.Zero, 0, IntPtr.Zero, 0, tname, SQL_NTS, "%", SQL_NTS), err)
        End If
        GetProcedureParms = New Collection
        For Each row In rows
            n = n + 1
            p = New aqtdb_ProcedureParm
            ' Result columns: 4 COLUMN_NAME, 5 COLUMN_TYPE, 6 DATA_TYPE, 7 TYPE_NAME, 8
            ' COLUMN_SIZE, 10 DECIMAL_DIGITS.
            p.ParmName = col(row, 4)
            p.ParmType = Val(col(row, 5))
            p.ParmDataType = Val(col(row, 6))
            p.ParmTypeC = col(row, 7)
            p.ParmPrec = Val(col(row, 8))
            p.ParmScale = Val(col(row, 10))
            ' Only NULLABLE 1 (SQL_NULLABLE) gives True; 0 and 2 give False.
            p.ParmNull = (col(row, 12) = "1")
            ' Column 18 is ORDINAL_POSITION; when it is missing or 0, the running row number is
            ' used instead.
            p.ParmNo = IIf(Val(col(row, 18)) > 0, Val(col(row, 18)), n)
            GetProcedureParms.Add(p)
        Next
    End Function

    Private Function rule_text(ByVal r As String) As String
        ' Maps the ODBC referential-action code to its display text; any code not listed becomes
        ' "No Action".
        Select Case Val(r)
            Case SQL_CASCADE : rule_text = "Cascade"
            Case SQL_RESTRICT : rule_text = "Restrict"
            Case SQL_SET_NULL : rule_text = "Set Null"
            Case SQL_SET_DEFAULT : rule_text = "Set Default"
            Case Else : rule_text = "No Action"
        End Select
    End Function

    ''' <summary>
    ''' fctype "P" or "F": the keys this table holds (its parents), as the query builder ("P") and
    ''' the explorer's referenced tables ("F") ask; otherwise ("D") the keys of other tables that
    ''' refer to this one. One aqtdb_ForeignKey per key name, its columns in KEY_SEQ order.
    ''' </summary>
    Public Function GetForeignKeys(ByVal creator As String, ByVal tname As String, ByVal fctype As String, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim fk As aqtdb_ForeignKey = Nothing
        Dim fc As aqtdb_ForeignKeyCol
        Dim key As String
        Dim lastkey As String = Nothing
        ' "P" and "F" behave the same; every other value, including "D", asks for referencing
        ' keys.
        Dim parents As Boolean = (fctype = "P" Or fctype = "F")
        ' For parents, this table is passed as the foreign-key table; otherwise it is passed as
        ' the primary-key table, as the ODBC call defines.
        If parents And creator <> "" Then
            rows = cat_rows("GetForeignKeys", Function(h) SQLForeignKeysF1(h, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0, creator, SQL_NTS, tname, SQL_NTS), err)
        ElseIf parents Then
            rows = cat_rows("GetForeignKeys", Function(h) SQLForeignKeysF2(h, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0, tname, SQL_NTS), err)
        ElseIf creator <> "" Then
            rows = cat_rows("GetForeignKeys", Function(h) SQLForeignKeysP1(h, IntPtr.Zero, 0, creator, SQL_NTS, tname, SQL_NTS, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0), err)
        Else
            rows = cat_rows("GetForeignKeys", Function(h) SQLForeignKeysP2(h, IntPtr.Zero, 0, IntPtr.Zero, 0, tname, SQL_NTS, IntPtr.Zero, 0, IntPtr.Zero, 0, IntPtr.Zero, 0), err)
        End If
        GetForeignKeys = New Collection
        ' rows come ordered by table and KEY_SEQ; a new key starts when the name or the tables change
        For Each row In rows
            ' The group key is FK_NAME|PK schema.table|FK schema.table. For example,
            ' "fk1|s.parent|s.child".
            key = col(row, 12) & "|" & col(row, 2) & "." & col(row, 3) & "|" & col(row, 6) & "." & col(row, 7)
            ' Column 9 is KEY_SEQ. A value of 1 always starts a new key, so two unnamed keys
            ' between the same tables, whose group strings are equal, still come out as separate
            ' objects.
            If fk Is Nothing Or key <> lastkey Or Val(col(row, 9)) = 1 Then
                fk = New aqtdb_ForeignKey
                fk.pk_dbname = col(row, 1)
                fk.pk_schema = col(row, 2)
                fk.pk_tabname = col(row, 3)
                fk.fk_dbname = col(row, 5)
                fk.fk_schema = col(row, 6)
                fk.fk_tabname = col(row, 7)
                fk.upd_rule = rule_text(col(row, 10))
                fk.del_rule = rule_text(col(row, 11))
                fk.f_kname = col(row, 12)
                GetForeignKeys.Add(fk)
                lastkey = key
            End If
            fc = New aqtdb_ForeignKeyCol
            fc.pkcol = col(row, 4)
            fc.fkcol = col(row, 8)
            ' Each row adds one column pair to the current key, in the order the rows arrive.
            fk.fkcols.Add(fc)
        Next
    End Function

    Public Function GetIndexes(ByVal creator As String, ByVal tname As String, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim ix As aqtdb_Index = Nothing
        Dim ic As aqtdb_IndexColumn
        If creator <> "" Then
            rows = cat_rows("GetIndexes", Function(h) SQLStatisticsCT(h, IntPtr.Zero, 0, creator, SQL_NTS, tname, SQL_NTS, SQL_INDEX_ALL, SQL_QUICK), err)
        Else
            rows = cat_rows("GetIndexes", Function(h) SQLStatisticsT(h, IntPtr.Zero, 0, IntPtr.Zero, 0, tname, SQL_NTS, SQL_INDEX_ALL, SQL_QUICK), err)
        End If
        GetIndexes = New Collection
        For Each row In rows
            ' Column 7 is TYPE. Table-statistics rows and rows without an index name describe no
            ' index column, so they are skipped.
            If Val(col(row, 7)) = SQL_TABLE_STAT Or col(row, 6) = "" Then Continue For
            ' Grouping needs the rows of one index to be consecutive, which the ODBC ordering
            ' provides; schema is compared as well, so equal index names on tables in different
            ' schemas stay apart.
            If ix Is Nothing OrElse ix.IndexName <> col(row, 6) OrElse ix.IndexSchema <> col(row, 2) Then
                ix = New aqtdb_Index
                ix.IndexSchema = col(row, 2)
                ix.IndexName = col(row, 6)
                ' Column 4 is NON_UNIQUE; 0 means the index is unique.
                ix.Unique = (Val(col(row, 4)) = 0)
                GetIndexes.Add(ix)
            End If
            ic = New aqtdb_IndexColumn
            ic.IndexColName = col(row, 9)
            ic.OrdinalPosition = Val(col(row, 8))
            ' Column 10 is ASC_OR_DESC. Only "D" is descending; "A", NULL or an empty value count
            ' as ascending.
            ic.Ascending = (col(row, 10) <> "D")
            ix.IndexCols.Add(ic)
        Next
    End Function

    Public Function GetPrimaryKey(ByVal dbname As String, ByVal creator As String, ByVal tname As String, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim pk As aqtdb_PrimaryKey
        ' The list is keyed by KEY_SEQ*10000 plus the row number, so columns come out in key order
        ' even when the driver returns them in another order.
        Dim sorted As New SortedList(Of Integer, aqtdb_PrimaryKey)
        Dim n As Integer = 0
        If dbname <> "" And creator <> "" Then
            rows = cat_rows("GetPrimaryKey", Function(h) SQLPrimaryKeysDCT(h, dbname, SQL_NTS, creator, SQL_NTS, tname, SQL_NTS), err)
        ElseIf creator <> "" Then
            rows = cat_rows("GetPrimaryKey", Function(h) SQLPrimaryKeysCT(h, IntPtr.Zero, 0, creator, SQL_NTS, tname, SQL_NTS), err)
        Else
            rows = cat_rows("GetPrimaryKey", Function(h) SQLPrimaryKeysT(h, IntPtr.Zero, 0, IntPtr.Zero, 0, tname, SQL_NTS), err)
        End If
        GetPrimaryKey = New Collection
        For Each row In rows
            n = n + 1
            pk = New aqtdb_PrimaryKey
            pk.IndColName = col(row, 4)
            pk.PKName = col(row, 6)
            ' For example, a row with KEY_SEQ 2 read first gets 20001 and a row with KEY_SEQ 1
            ' read second gets 10002, so the KEY_SEQ 1 column comes first.
            sorted(Val(col(row, 5)) * 10000 + n) = pk
        Next
        For Each pk In sorted.Values
            GetPrimaryKey.Add(pk)
        Next
    End Function

    ' the columns of the best unique row identifier
    Public Function GetPrimaryIndex(ByVal dbname As String, ByVal creator As String, ByVal tname As String, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim pi As aqtdb_PrimaryIndex
        If dbname <> "" And creator <> "" Then
            ' Asks for the best row identifier valid for the current row, including nullable
            ' columns.
            rows = cat_rows("GetPrimaryIndex", Function(h) SQLSpecialColumns(h, SQL_BEST_ROWID, dbname, SQL_NTS, creator, SQL_NTS, tname, SQL_NTS, SQL_SCOPE_CURROW, SQL_NULLABLE), err)
        ElseIf creator <> "" Then
            rows = cat_rows("GetPrimaryIndex", Function(h) SQLSpecialColumns1(h, SQL_BEST_ROWID, IntPtr.Zero, 0, creator, SQL_NTS, tname, SQL_NTS, SQL_SCOPE_CURROW, SQL_NULLABLE), err)
        Else
            rows = cat_rows("GetPrimaryIndex", Function(h) SQLSpecialColumns2(h, SQL_BEST_ROWID, IntPtr.Zero, 0, IntPtr.Zero, 0, tname, SQL_NTS, SQL_SCOPE_CURROW, SQL_NULLABLE), err)
        End If
        GetPrimaryIndex = New Collection
        For Each row In rows
            pi = New aqtdb_PrimaryIndex
            ' Column 2 is COLUMN_NAME; PKName is filled only by the unique-index fallback below.
            pi.IndColName = col(row, 2)
            GetPrimaryIndex.Add(pi)
        Next
        ' The fallback runs only when the driver returned no columns and no error occurred.
        If GetPrimaryIndex.Count > 0 Or err <> "" Then Exit Function
        ' no row identifier from the driver: the columns of the first unique index
        Dim ix As aqtdb_Index
        Dim ic As aqtdb_IndexColumn
        ' The index look-up uses only creator and tname and overwrites err with its own result.
        For Each ix In GetIndexes(creator, tname, err)
            If ix.Unique Then
                For Each ic In ix.IndexCols
                    pi = New aqtdb_PrimaryIndex
                    pi.PKName = ix.IndexName
                    pi.IndColName = ic.IndexColName
                    GetPrimaryIndex.Add(pi)
                Next
                ' Only the first unique index, in GetIndexes order, is used.
                Exit For
            End If
        Next
    End Function

    Public Function GetTablePrivileges(ByVal creator As String, ByVal tname As String, ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim tp As aqtdb_TablePrivilege
        If creator <> "" Then
            ' Column 2 is the schema, 3 the table, 4 GRANTOR, 5 GRANTEE, 6 PRIVILEGE, 7
            ' IS_GRANTABLE. All are kept as text, with NULL as "".
            rows = cat_rows("GetTablePrivileges", Function(h) SQLTablePrivileges(h, IntPtr.Zero, 0, creator, SQL_NTS, tname, SQL_NTS), err)
        Else
            rows = cat_rows("GetTablePrivileges", Function(h) SQLTablePrivilegesT(h, IntPtr.Zero, 0, IntPtr.Zero, 0, tname, SQL_NTS), err)
        End If
        GetTablePrivileges = New Collection
        For Each row In rows
            tp = New aqtdb_TablePrivilege
            tp.SchemaName = col(row, 2)
            tp.TableName = col(row, 3)
            tp.Grantor = col(row, 4)
            tp.Grantee = col(row, 5)
            tp.Privilege = col(row, 6)
            tp.Grantable = col(row, 7)
            GetTablePrivileges.Add(tp)
        Next
    End Function

    Public Function GetTypes(ByRef err As String) As Collection
        Dim rows As Collection
        Dim row() As String
        Dim t As aqtdb_Type
        ' Result columns used: 1 TYPE_NAME, 2 DATA_TYPE, 4 LITERAL_PREFIX, 6 CREATE_PARAMS.
        rows = cat_rows("GetTypes", Function(h) SQLGetTypeInfo(h, SQL_ALL_TYPES), err)
        GetTypes = New Collection
        For Each row In rows
            t = New aqtdb_Type
            t.TypeName = col(row, 1)
            t.DataType = Val(col(row, 2))
            t.LiteralPrefix = col(row, 4)
            t.TypeParms = col(row, 6)
            GetTypes.Add(t)
        Next
    End Function

End Class
