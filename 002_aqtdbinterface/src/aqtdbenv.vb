''' <summary>
''' Wraps one ODBC environment handle, allocated in the constructor, and creates and tracks the
''' aqtdb connection objects that share it. CreateConnection refuses to work until the handle is
''' non-zero and SetLicense has succeeded. Each new connection gets the environment handle, the
''' batch and debug settings, a back reference, and a sequential string key under which it is stored
''' in Connections. Driver-manager-wide trace settings are read and written through connection
''' handle 0. Failures go into errmsg, which GetError returns; err_msg_simple also shows them
''' through do_msg, which skips the message box in batch mode, and logs them when debugging is on.
''' </summary>
<System.Runtime.InteropServices.ProgId("aqtdbenv_NET.aqtdbenv")> Public Class aqtdbenv
    Inherits System.MarshalByRefObject

    ''' <summary>
    ''' Handle filled by SQLAllocEnv. Zero means there is no environment: CreateConnection checks
    ''' for it, and CloseHandle restores it.
    ''' </summary>
    Private mvarEnvHandle As IntPtr 'local copy
    ''' <summary>
    ''' Set only by SetLicense. CreateConnection returns Nothing while this is false.
    ''' </summary>
    Private registered As Boolean
    ''' <summary>
    ''' Last error text, returned by GetError. GetErrorMsg, err_msg_simple and the refusals in
    ''' CreateConnection each overwrite it.
    ''' </summary>
    Private errmsg As String

    ''' <summary>
    ''' When true, do_msg shows no message box. The value is copied into each connection created
    ''' afterwards.
    ''' </summary>
    Private batchmode As Boolean
    Private dbugfile As String
    Private dbug As Boolean
    Friend last_query_results() As String
    ''' <summary>
    ''' Counter for connection ids and collection keys. It is incremented before use, so the first
    ''' connection is keyed "1".
    ''' </summary>
    Private conn_no As Int32
    ''' <summary>
    ''' ODBC attribute ids for the driver manager's trace switch and trace file name. They are
    ''' always used with connection handle 0.
    ''' </summary>
    Const SQL_OPT_TRACE As Integer = 104
    Const SQL_OPT_TRACEFILE As Integer = 105

    Const SQL_OPT_TRACE_OFF As Integer = 0
    Const SQL_OPT_TRACE_ON As Integer = 1

    Const SQL_OPT_TRACE_DEFAULT As Integer = 0
    Const SQL_OPT_TRACE_FILE_DEFAULT As String = "\\SQL.LOG"


    ''' <summary>
    ''' Holds aqtdb objects keyed by conn_no as a string. GetQuery and SetDebug walk it in insertion
    ''' order.
    ''' </summary>
    Private mvarConnections As Collection 'local copy
    ''' <summary>
    ''' Written into every debug line, so lines from several processes appending to one file can be
    ''' told apart.
    ''' </summary>
    Private pid As Int32

    Public Property Connections() As Collection
        Get
            Connections = mvarConnections
        End Get
        Set(ByVal value As Collection)
            mvarConnections = value
        End Set
    End Property

    Public ReadOnly Property EnvHandle() As IntPtr
        Get
            EnvHandle = mvarEnvHandle
        End Get
    End Property

    ''' <summary>
    ''' Both ByRef outputs are reset to empty and False first, so after a failed read the caller
    ''' sees no trace file and tracing off.
    ''' </summary>
    Public Sub GetODBCTraceInfo(ByRef traceon As Boolean, ByRef TraceFile As String)
        On Error GoTo err_routine
        Dim fname As String
        Dim fname_len As Int32
        Dim trcon As Integer
        Dim rc As Integer
        Dim place As String
        trcon = 0
        fname_len = 0
        TraceFile = ""
        traceon = False
        place = "GetODBCTraceInfo"
        ' A 100-character padded buffer; the driver manager reports the written length in
        ' fname_len, and Left keeps only that many characters.
        fname = Space(100)
        ' Connection handle 0 addresses the driver manager, where the trace attributes live,
        ' rather than one connection.
        rc = aqtdbinterface.SQLGetConnectAttr(0, SQL_OPT_TRACEFILE, fname, Len(fname), fname_len)
        ' A failure is shown but not returned; execution continues with whatever the buffer holds.
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            GetErrorMsg(place & "1")
            msg_box(errmsg)
        End If
        TraceFile = Left(fname, fname_len)

        ' fname_len is reused here as the output length of the 4-byte integer.
        rc = aqtdbinterface.SQLGetConnectAttrL(0, SQL_OPT_TRACE, trcon, 4, fname_len)
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            GetErrorMsg(place & "2")
            msg_box(errmsg)
        End If
        ' Only the exact value SQL_OPT_TRACE_ON counts as on.
        traceon = (trcon = SQL_OPT_TRACE_ON)
        Exit Sub
err_routine:
        err_msg_simple(place, CStr(Err.Number))

    End Sub




    ''' <summary>
    ''' Only ever sets true; nothing in this class clears it again.
    ''' </summary>
    Public Sub SetBatchMode()
        batchmode = True
    End Sub
    ''' <summary>
    ''' Returns three semicolon-separated parts: the assembly path, the four-part file version, and
    ''' a 32 or 64 bit label. The label is picked from IntPtr.Size, which is 4 in a 32-bit process.
    ''' </summary>
    Public Function GetVersion() As String
        Dim fname As String
        Dim info As System.Diagnostics.FileVersionInfo
        GetVersion = ""
        fname = GetPath()
        info = System.Diagnostics.FileVersionInfo.GetVersionInfo(fname)


        GetVersion = fname & ";" & info.FileMajorPart & "." & info.FileMinorPart & "." & info.FileBuildPart & "." & info.FilePrivatePart
        If IntPtr.Size = 4 Then
            fname = "32"
        Else
            fname = "64"
        End If
        GetVersion = GetVersion & ";" & fname & "-bit mode - 29Mar2017"

        info = Nothing
    End Function
    ''' <summary>
    ''' Location of the assembly that contains this class, not of the calling program.
    ''' </summary>
    Public Function GetPath() As String
        GetPath = System.Reflection.Assembly.GetExecutingAssembly.Location
    End Function
    ''' <summary>
    ''' Scans every connection's Queries in collection order and returns the first query whose
    ''' ObjectKey equals QueryKey, or Nothing when none matches.
    ''' </summary>
    Public Function GetQuery(ByVal QueryKey As String) As aqtquery
        Dim dbs As aqtdb
        Dim qy As aqtquery
        GetQuery = Nothing
        For Each dbs In mvarConnections
            For Each qy In dbs.Queries
                If qy.ObjectKey = QueryKey Then
                    GetQuery = qy
                    Exit Function
                End If
            Next
        Next

    End Function


    ''' <summary>
    ''' The first call uses SQL_FETCH_FIRST and the later calls use SQL_FETCH_NEXT, until the return
    ''' code is neither success code. If a runtime error occurs, the collection built so far is
    ''' still returned.
    ''' </summary>
    Public Function GetDrivers() As Collection
        'returns a collection of aqtdb_Driver structures
        On Error GoTo err_routine
        Dim rc As Short
        Dim direction As Short
        Dim driverdesc As String
        Dim DescLen As Short
        Dim drivername As String
        Dim NameLen As Short
        Dim driver As aqtdb_Driver

        GetDrivers = New Collection

        direction = SQL_FETCH_FIRST
        drivername = New String(" "c, 255)
        driverdesc = New String(" "c, 255)
        ' The same 255-character buffers are reused on every call; only the lengths returned by
        ' the current call decide how much of each buffer is kept.
        rc = SQLDrivers(mvarEnvHandle, direction, drivername, CShort(Len(drivername)), NameLen, driverdesc, CShort(Len(driverdesc)), DescLen)
        Do While rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO
            driver = New aqtdb_Driver
            driver.DriverName = Mid(drivername, 1, NameLen)
            driver.DriverDesc = Mid(driverdesc, 1, DescLen)
            GetDrivers.Add(driver)
            direction = SQL_FETCH_NEXT
            rc = SQLDrivers(mvarEnvHandle, direction, drivername, CShort(Len(drivername)), NameLen, driverdesc, CShort(Len(driverdesc)), DescLen)
        Loop

        Exit Function
err_routine:
        err_msg_simple("GetDrivers", Err.Description)

    End Function

    ''' <summary>
    ''' Follows the same fetch-first, fetch-next pattern as GetDrivers, but with a 32-character name
    ''' buffer.
    ''' </summary>
    Public Function GetDataSources() As Collection
        'returns a collection of aqtdb_DataSource structures
        On Error GoTo err_routine
        Dim rc As Short
        Dim direction As Short
        Dim SourceDesc As String
        Dim DescLen As Short
        Dim SourceName As String
        Dim NameLen As Short
        Dim source As aqtdb_DataSource

        GetDataSources = New Collection

        DescLen = 0
        NameLen = 0
        direction = SQL_FETCH_FIRST
        SourceName = New String(" "c, 32)
        SourceDesc = New String(" "c, 255)
        rc = SQLDataSources(mvarEnvHandle, direction, SourceName, CShort(Len(SourceName)), NameLen, SourceDesc, CShort(Len(SourceDesc)), DescLen)
        Do While rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO
            source = New aqtdb_DataSource
            source.DataSourceName = Mid(SourceName, 1, NameLen)
            source.DataSourceDesc = Mid(SourceDesc, 1, DescLen)
            GetDataSources.Add(source)
            direction = SQL_FETCH_NEXT
            rc = SQLDataSources(mvarEnvHandle, direction, SourceName, CShort(Len(SourceName)), NameLen, SourceDesc, CShort(Len(SourceDesc)), DescLen)
        Loop

        Exit Function
err_routine:
        err_msg_simple("GetDataSources", Err.Description)

    End Function


    ''' <summary>
    ''' Stores the mode and file, pushes the mode to every existing connection, and logs the path
    ''' and version when the mode is on. Any exception is swallowed, so connections after a failing
    ''' one silently keep their old mode.
    ''' </summary>
    Public Sub SetDebug(ByRef DebugMode As Boolean, ByRef DebugFile As String)
        Try
            Dim dbs As aqtdb
            dbug = DebugMode
            dbugfile = DebugFile
            For Each dbs In mvarConnections
                dbs.SetDebug(DebugMode)
            Next
            If dbug Then
                mod_trace_env("aqtdb path=" & GetPath())
                mod_trace_env("aqtdb version=" & GetVersion())

            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns the raw ODBC code. On failure it shows the message directly, even in batch mode.
    ''' </summary>
    Public Function SetODBCTraceFile(ByRef fname As String) As Short
        Dim rc As Short

        rc = SQLSetConnectAttr(0, SQL_OPT_TRACEFILE, fname, CShort(Len(fname)))
        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then msg_box(GetErrorMsg("SetODBCTraceFile"))
        SetODBCTraceFile = rc
    End Function

    ''' <summary>
    ''' If allocation fails it exits before the connection collection is created, so mvarConnections
    ''' stays Nothing.
    ''' </summary>
    Private Sub Class_Init()

        Dim result As Integer

        mvarEnvHandle = 0
        Try
            result = SQLAllocEnv(mvarEnvHandle)

            If result <> SQL_SUCCESS And result <> SQL_SUCCESS_WITH_INFO Then
                msg_box("Unable to allocate an environment handle: " & vbCrLf & GetErrorMsg("SQLAllocHandle"))
                Exit Sub
            End If
            mvarConnections = New Collection
            registered = False
            batchmode = False
            dbugfile = ""
            dbug = False
            conn_no = 0

            ' The Windows-1252 encoding is stored in a shared CommonRoutines field for use by
            ' other code.
            CommonRoutines.enc_8bit_Ascii = System.Text.Encoding.GetEncoding(1252)

            pid = System.Diagnostics.Process.GetCurrentProcess.Id

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns "" on success, otherwise the ODBC or exception text. mvarEnvHandle is zeroed first.
    ''' </summary>
    Private Function AllocHandle() As String
        Dim rc As Integer

        mvarEnvHandle = 0
        AllocHandle = ""
        Try
            rc = SQLAllocEnv(mvarEnvHandle)
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                AllocHandle = "Unable to allocate an environment handle. " & GetErrorMsg("SQLAllocHandle")
                Exit Function
            End If

        Catch ex As Exception
            AllocHandle = ex.Message
        End Try

    End Function
    Public Sub New()
        MyBase.New()
        Class_Init()
    End Sub
    ''' <summary>
    ''' Builds "Processing error at &lt;place&gt;", then the description, and adds errdata on a
    ''' third line only when it is non-empty.
    ''' </summary>
    Private Sub err_msg_simple(ByRef place As String, ByRef errdesc As String, Optional ByRef errdata As String = "")
        errmsg = "Processing error at " & place & vbCrLf & errdesc & IIf(Len(errdata) > 0, vbCrLf & errdata, "")
        If dbug = True Then mod_trace_env("Processing error", place, errdesc, errdata)
        do_msg(errmsg)

    End Sub
    Friend Sub do_msg(ByRef msg As String)
        If Not batchmode Then
            msg_box(msg)
        End If
    End Sub

    ''' <summary>
    ''' Returns the ODBC code, or -2 after a runtime error. An ODBC failure only updates errmsg and
    ''' shows no message.
    ''' </summary>
    Public Function SetODBCTrace(ByRef seton As Boolean) As Short
        Dim place As String
        Dim rc As Short

        '*** Sets trace environment for all connections in a Microsoft SQLServer environment
        On Error GoTo err_routine
        place = "SetODBCTrace"
        If seton Then
            rc = SQLSetConnectAttrL(0, SQL_OPT_TRACE, SQL_OPT_TRACE_ON, 4)
        Else
            rc = SQLSetConnectAttrL(0, SQL_OPT_TRACE, SQL_OPT_TRACE_OFF, 4)
        End If

        If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
            GetErrorMsg(place)
        End If

        SetODBCTrace = rc
        Exit Function
err_routine:
        err_msg_simple(place, CStr(Err.Number))
        SetODBCTrace = -2

    End Function
    Public Function CreateConnection() As aqtdb
        Dim newdb As aqtdb
        Dim place As String

        On Error GoTo err_routine
        place = "CreateConnection"
        ' The environment is checked before the license, so a missing handle wins when both
        ' problems apply.
        If mvarEnvHandle = 0 Then
            errmsg = "Database environment does not exist"
            CreateConnection = Nothing
            Exit Function
        End If

        If registered = False Then
            errmsg = "You are not licensed to run this component"
            CreateConnection = Nothing
            Exit Function
        End If

        newdb = New aqtdb
        newdb.EnvHandle = mvarEnvHandle
        newdb.AllocHandle()
        newdb.batchmode = batchmode
        newdb.dbenv = Me
        newdb.SetDebug(dbug)
        ' For example, the third connection gets the id and key "3". conn_no never decreases, so
        ' keys are not reused, which matters because Collection.Add raises on a duplicate key.
        conn_no = conn_no + 1
        newdb.connection_id = conn_no.ToString
        mvarConnections.Add(newdb, conn_no.ToString)
        CreateConnection = newdb
        Exit Function
err_routine:
        err_msg_simple(place, CStr(Err.Number))
        CreateConnection = Nothing
    End Function
    ''' <summary>
    ''' Appends one line of the form "time;pid;p;p1;...;p8" to dbugfile, always with every field
    ''' even when empty. Any error turns dbug off, so later calls stop trying to write.
    ''' </summary>
    Friend Sub mod_trace_env(ByRef p As String, Optional ByRef p1 As String = "", Optional ByRef p2 As String = "", Optional ByRef p3 As String = "", _
                        Optional ByRef p4 As String = "", Optional ByRef p5 As String = "", Optional ByRef p6 As String = "", Optional ByRef p7 As String = "", Optional ByRef p8 As String = "")
        On Error GoTo err_routine
        Dim outstr As String
        Dim tf As Short
        tf = CShort(FreeFile())
        FileOpen(tf, dbugfile, OpenMode.Append)
        outstr = Now() & ";" & pid & ";" & p & ";" & p1 & ";" & p2 & ";" & p3 & ";" & p4 & ";" & p5 & ";" & p6 & ";" & p7 & ";" & p8
        PrintLine(tf, outstr)
        FileClose(tf)
        Exit Sub
err_routine:
        ' The file is closed under Resume Next because the error may have happened before it was
        ' ever opened.
        dbug = False
        On Error Resume Next
        FileClose(tf)
    End Sub


    Public Sub SetLicense(ByRef LicenseName As String, ByRef LicenseKey As Long)
        ' ********************************************************
        ' Verifies that the LicenseName and LicenseKey are valid combinations
        ' If so, sets registered=true enabling commands
        ' ********************************************************

        registered = False

        ' The length check counts spaces, which do_enc removes before hashing.
        If Len(LicenseName) < 5 Then Exit Sub
        registered = (LicenseKey = do_enc(LicenseName))
    End Sub

    ''' <summary>
    ''' Starts from a fixed constant and adds character code times weight times position over the
    ''' lower-cased, space-free name. The weight is 28 for positions 1 to 4, 19 up to 10, 13 up to
    ''' 20, and 8 beyond that. At position 5 no branch matches, so the weight stays 28 from position
    ''' 4.
    ''' </summary>
    Private Function do_enc(ByVal LicenseName As String) As Long
        Dim i As Integer, c As Integer
        Dim btx As String
        btx = LCase(LicenseName)
        btx = Replace(btx, " ", "")
        do_enc = 345188
        For i = 1 To Len(btx)
            If i < 5 Then c = 28
            If i > 5 Then c = 19
            If i > 10 Then c = 13
            If i > 20 Then c = 8
            do_enc = do_enc + (Asc(Mid$(btx, i, 1)) * c * i)
        Next

    End Function


    Public Function GetError() As String
        GetError = errmsg
    End Function

    ''' <summary>
    ''' Reads every pending diagnostic record from the environment handle until SQLError stops
    ''' returning SQL_SUCCESS. Each record becomes "SQLSTATE(native)text": the first is prefixed by
    ''' a space and the rest go on new lines. The joined text is also stored in errmsg under "Error
    ''' during &lt;place&gt;".
    ''' </summary>
    Private Function GetErrorMsg(ByRef errplace As String) As String
        On Error Resume Next

        'collects ODBC diagnostic data for sqlreturn function
        Dim retval As String
        Dim rc As Short
        Dim errlen As Short
        Dim errnum As Integer
        Dim errtext As String
        Dim errstate As String
        Dim sts As Short

        errtext = Space(512) ' SQLHandle.SQL_MAX_MESSAGE_LENGTH)
        errstate = Space(10) ' SQLHandle.SQL_SQLSTATE_SIZE)
        sts = SQL_SUCCESS
        retval = ""
        Do While sts = SQL_SUCCESS
            sts = SQLError(EnvHandle, 0, 0, errstate, errnum, errtext, 512, errlen) 'SQLHandle.SQL_MAX_MESSAGE_LENGTH
            If sts = SQL_SUCCESS Then
                ' Left(errstate, 5) keeps only the five-character SQLSTATE from the 10-character
                ' buffer.
                retval = retval & IIf(Len(retval) = 0, " ", vbCrLf) & Left(errstate, 5) & "(" & errnum & ")" & Trim(errtext)
            End If
        Loop
        GetErrorMsg = retval
        errmsg = "Error during " & errplace & vbCrLf & retval
    End Function


    ''' <summary>
    ''' Frees the handle only when it is non-zero and then zeroes it, so a second call does nothing.
    ''' After this, CreateConnection refuses to create connections.
    ''' </summary>
    Public Sub CloseHandle()
        Try
            If mvarEnvHandle <> 0 Then
                SQLFreeHandle(SQL_HANDLE_ENV, mvarEnvHandle)
            End If
            mvarEnvHandle = 0
        Catch ex As Exception

        End Try
    End Sub

End Class
