' Runs SQL through do_sql_new and turns the open aqtquery cursor into Visual Basic collections or
' a shared array, closing the cursor at a common procexit label so it is released on the normal,
' failure and error paths alike. get_data_into_collection keeps one string per row,
' disp_colinfo_collection keeps a nested collection of column strings per row, and
' disp_colinfo_onecol calls the latter to pull out a single column. Failures are signalled through
' the procok flag and errmsg text rather than by raising. The remaining routines copy text or a
' grid selection to the clipboard and build an ODBC call escape to run a stored procedure or
' function.
Imports aqtdbinterface

Partial Module Module1

    ''' <summary>
    ''' Returns one string per fetched row: the trimmed first column, or with ConcatVals all columns
    ''' trimmed and tab-joined, e.g. a row (" A ", "B ", Nothing) becomes "A" &amp; vbTab &amp; "B"
    ''' &amp; vbTab &amp; "". The collection is returned even on failure, possibly empty, so callers
    ''' must check procok.
    ''' </summary>
    Public Function get_data_into_collection(ByRef db As AQTDatabase, ByRef sql As String, ByRef maxrows As Integer, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef procok As Boolean, Optional ByVal ConcatVals As Boolean = False) As Collection
        Dim numcols As Short
        On Error GoTo errexit
        Dim coll As New Collection
        Dim rowcnt As Integer
        Dim procname As String
        Dim SQLCMD As aqtquery
        Dim qerr As String = ""
        ' The shared errmsg is cleared so a message left by an earlier call is not read as this
        ' call's failure.
        errmsg = ""
        procok = False
        rowcnt = 0
        ' SQLCMD starts as Nothing so the cleanup at procexit closes a cursor only when do_sql_new
        ' actually opened one.
        SQLCMD = Nothing
        procname = "get_data_into_collection"
        Dim rowval As String
        Dim vals() As String
        Dim colno As Short
        Dim colval As String
        If dbug Then
            Call mod_trace(procname, "db=" & get_dbname(db), sql, sql_parms_value(1) & "+" & sql_parms_value(2) & "+" & sql_parms_value(3) & "+" & sql_parms_value(4), "", "", "", "", "")
        End If
        If db Is Nothing Then
            errmsg = "db is zero"
            GoTo procexit
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' do_sql_new opens the cursor in SQLCMD and reports success, error text and column count
        ' through its ByRef arguments; maxrows and MAXCOLSLIMIT bound the result.
        Call do_sql_new(db, sql, maxrows, MAXCOLSLIMIT, Nothing, "P", procok, qerr, numcols, False, stat, ca, SQLCMD, True, False, False, True, False, Nothing, Nothing, True, False, 1, False, 1, False, False, True, True, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
        If Not procok Then
            errmsg = "Query failed with: " & qerr
            GoTo procexit
        End If
        If numcols = 0 Then
            errmsg = "Query returned no data"
            GoTo procexit
        End If
        ' ReDim's bound is inclusive, so vals gets numcols + 1 slots and columns are read from
        ' index 1 to numcols, leaving index 0 unused.
        ReDim vals(numcols)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' FetchOne returns 0 while it delivers a row; any other result ends the loop.
        Do While SQLCMD.FetchOne(vals, 10000, Nothing, False, False, False, False, False, True, "", "", True, False, False) = 0
            rowcnt = rowcnt + 1
            ' A null first column is stored as Nothing when ConcatVals is off; with ConcatVals it
            ' concatenates as an empty string, so the row starts with a tab.
            If vals(1) Is Nothing Then
                rowval = Nothing
            Else
                rowval = vals(1).Trim
            End If
            If ConcatVals Then
                For colno = 2 To numcols
                    If vals(colno) Is Nothing Then
                        colval = ""
                    Else
                        colval = vals(colno).Trim
                    End If
                    rowval = rowval & vbTab & colval
                Next
            End If
            coll.Add(rowval)
        Loop
        ' qerr can still hold text from do_sql_new when procok was True; it is copied into errmsg
        ' while procok and the fetched rows are left as they are.
        If Len(qerr) > 0 Then
            errmsg = "Query failed with: " & qerr
        End If
        GoTo procexit
' Runtime errors land here, clear procok and fall through to procexit, so the cursor is still
' closed and any rows already added are returned.
errexit:
        Call err_msg_simple(procname, Err.Description, "")
        procok = False
procexit:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not SQLCMD Is Nothing Then
            SQLCMD.CloseQuery(procname, True)
            SQLCMD = Nothing
            If dbug Then
                Call mod_trace_spacer()
            End If
        End If
        If dbug Then
            Call mod_trace(procname, "Rows=" & rowcnt.ToString, errmsg, "", "", "", "", "", "")
        End If
        Return coll
    End Function

    ''' <summary>
    ''' Returns a Collection of rows, each row a Collection of numcols strings, capped at
    ''' MAXROWSLIMIT rows; numrows receives the count actually added, and querycols receives the
    ''' cursor's column metadata.
    ''' </summary>
    Public Function disp_colinfo_collection(ByRef db As AQTDatabase, ByRef sql As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef numrows As Integer, ByRef numcols As Short, ByRef procok As Boolean, Optional ByRef trimdata As Boolean = True, Optional ByRef querycols As Collection = Nothing, Optional ByRef errmsg As String = "") As Collection
        Dim coll As Collection
        Dim fetchflag As Boolean
        Dim rowcnt As Integer
        Dim colno As Short
        Dim procname As String
        Dim colval As String
        Dim SQLCMD As aqtquery
        Dim qerr As String
        Dim rowcoll As Collection
        Dim timemsg As String
        Dim vals() As String
        Dim qtimer As New aqttimer(1)
        On Error GoTo errexit
        qerr = ""
        SQLCMD = Nothing
        rowcnt = 0
        colno = 0
        colval = ""
        errmsg = ""
        procname = "disp_colinfo_collection"
        coll = New Collection
        fetchflag = False
        If dbug Then
            Call mod_trace(procname, sql, sql_parms_value(1), sql_parms_value(2), sql_parms_value(3), sql_parms_value(4), CStr(fetchflag), "", "")
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' With no database the empty collection comes back at once, leaving numrows, numcols and
        ' procok as the caller passed them.
        If db Is Nothing Then
            Return coll
        End If
        numrows = 0
        numcols = 0
        errmsg = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call do_sql_new(db, sql, MAXROWSLIMIT, 10000, Nothing, "P", procok, qerr, numcols, False, stat, ca, SQLCMD, True, False, False, True, False, Nothing, Nothing, True, False, 1, False, 1, False, False, True, True, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
        ' Column metadata is captured before procok is checked, so the caller gets it even when
        ' the query failed or returned no columns.
        If Not SQLCMD Is Nothing Then
            querycols = SQLCMD.Columns
        End If
        If Not procok Then
            errmsg = "Query failed with: " & qerr
            GoTo procexit
        End If
        If numcols = 0 Then
            errmsg = "Query returned no data"
            ' Unlike get_data_into_collection, a query with no columns also clears procok here.
            procok = False
            GoTo procexit
        End If
        ReDim vals(numcols)
        rowcnt = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Do While SQLCMD.FetchOne(vals, 10000, "", False, False, False, fetchflag, False, trimdata, "", "", "", False, False) = 0
            ' abort is tested before each row, so a flag set while DoEvents below runs stops the
            ' fetch and keeps the rows already read.
            If abort Then
                Exit Do
            End If
            rowcnt = rowcnt + 1
            rowcoll = New Collection
            For colno = 1 To numcols
                ' trimdata removes trailing spaces only; leading spaces are kept.
                If trimdata Then
                    colval = RTrim(vals(colno))
                Else
                    colval = vals(colno)
                End If
                rowcoll.Add(colval)
            Next
            ' Event 1 of qtimer times only the Add into the outer collection; its total is
            ' reported in the trace at procexit.
            qtimer.BeforeEvent(1)
            coll.Add(rowcoll)
            qtimer.AfterEvent(1)
            ' Every 100th row (100, 200, ...) the message loop is pumped and the status label
            ' updated, which keeps the window responsive during long fetches.
            If rowcnt Mod 100 = 0 Then
                System.Windows.Forms.Application.DoEvents()
                Database.fetch_message(stat, rowcnt, False)
            End If
        Loop
        If Len(qerr) > 0 Then
            errmsg = "Query failed with: " & qerr
            procok = False
        End If
        GoTo procexit
' Here errmsg gets the raw error text and procok keeps whatever value it already had.
errexit:
        Call err_msg_simple(procname, Err.Description, "")
        errmsg = Err.Description
procexit:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not SQLCMD Is Nothing Then
            SQLCMD.CloseQuery(procname, True)
            SQLCMD = Nothing
            If dbug Then
                Call mod_trace_spacer()
            End If
        End If
        timemsg = qtimer.GetElapsed() & " coll=" & qtimer.EventTime(1).ToString("####0.00")
        If dbug Then
            Call mod_trace(procname, timemsg, "", "", "", "", "", "", "")
        End If
        ' numrows is set last so it matches the rows in coll on every path past the database
        ' check, including an abort or an error part-way through.
        numrows = rowcnt
        Return coll
    End Function

    ''' <summary>
    ''' Calls disp_colinfo_collection and keeps only column colno of each row, e.g. colno = 2 with
    ''' three columns yields every row's second value. An out-of-range colno gives an empty
    ''' collection with errmsg set but procok left True, and any exception is swallowed, returning
    ''' whatever was gathered.
    ''' </summary>
    Public Function disp_colinfo_onecol(ByRef db As AQTDatabase, ByRef sql As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef numrows As Integer, ByRef colno As Short, ByRef procok As Boolean, Optional ByRef trimdata As Boolean = True, Optional ByRef querycols As Collection = Nothing, Optional ByRef errmsg As String = "") As Collection
        Dim numcols As Short
        Dim rows As Collection
        Dim colvals As New Collection
        Dim rowcoll As Collection
        Dim colval As String
        Try
            rows = disp_colinfo_collection(db, sql, stat, ca, numrows, numcols, procok, trimdata, querycols, errmsg)
            If Not procok Then
                Exit Try
            End If
            If colno < 1 Or colno > numcols Then
                errmsg = "Invalid column number=" & CStr(colno)
                Exit Try
            End If
            For Each rowcoll In rows
                ' Null values become empty strings so every row adds exactly one item and the
                ' result's count matches numrows.
                colval = CStr(rowcoll(colno))
                If colval Is Nothing Then colval = ""
                colvals.Add(colval)
            Next
        Catch ex As Exception
        End Try
        Return colvals
    End Function

    ''' <summary>
    ''' Fills the shared two-dimensional query_results_basic array, 1-based, and records its used
    ''' size in query_results_cols_basic and query_results_rows_basic. Columns are capped at
    ''' minI(numcols, SQL_ODBC_VER) and rows at 200 and at SQL_ODBC_VER.
    ''' </summary>
    Public Sub disp_colinfo_array_basic(ByRef db As AQTDatabase, ByRef sql As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, Optional ByRef trimdata As Boolean = True)
        Dim numcols As Short
        On Error GoTo errexit
        Dim rowcnt As Integer
        Dim colno As Short
        Dim procname As String
        Dim procok As Boolean
        Dim SQLCMD As aqtquery
        Dim qerr As String = ""
        SQLCMD = Nothing
        procok = False
        rowcnt = 0
        colno = 0
        Dim vals() As String
        Dim colval As String = ""
        procname = "disp_colinfo_array_basic"
        If dbug Then
            Call mod_trace(procname, sql, "", "", "", "", "", "", "")
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If db Is Nothing Then
            Exit Sub
        End If
        errmsg = ""
        ' The 200 passed here limits rows on the query side as well as in the fetch loop below.
        Call do_sql_new(db, sql, 200, 10000, Nothing, "P", procok, qerr, numcols, False, stat, ca, SQLCMD, True, False, False, True, False, Nothing, Nothing, True, True, 2, False, 1, False, False, False, True, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
        If Not procok Then
            errmsg = "Query failed with: " & qerr
            GoTo procexit
        End If
        If numcols = 0 Then
            errmsg = "Query returned no data"
            GoTo procexit
        End If
        ReDim vals(numcols)
        query_results_cols_basic = minI(numcols, SQL_ODBC_VER)
        rowcnt = 0
        ' Three row caps apply: FetchOne running out, rowcnt reaching SQL_ODBC_VER, and the
        ' 200-row exit inside the loop, which stops before FetchOne is called again because And
        ' evaluates both operands.
        Do While SQLCMD.FetchOne(vals, 10000, "", False, False, False, False, False, True, "", "", "", False, False) = 0 And rowcnt < 200
            If Not rowcnt < SQL_ODBC_VER Then
                Exit Do
            End If
            rowcnt = rowcnt + 1
            For colno = 1 To query_results_cols_basic
                If trimdata Then
                    colval = RTrim(vals(colno))
                Else
                    colval = vals(colno)
                End If
                query_results_basic(rowcnt, colno) = colval
            Next
            If rowcnt = 200 Then
                Exit Do
            End If
        Loop
        If Len(qerr) > 0 Then
            errmsg = "Query failed with: " & qerr
        End If
        GoTo procexit
errexit:
        Call err_msg_simple(procname, Err.Description, "")
procexit:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Not SQLCMD Is Nothing Then
            SQLCMD.CloseQuery(procname, True)
            SQLCMD = Nothing
            If dbug Then
                Call mod_trace_spacer()
            End If
        End If
        ' The row count is written on every path past the database check, so a failed query leaves
        ' it at 0.
        query_results_rows_basic = CShort(rowcnt)
    End Sub

    ''' <summary>
    ''' Clears the clipboard before copying and reports the byte count; an empty string leaves the
    ''' clipboard untouched and only updates the status label.
    ''' </summary>
    Public Sub do_copy(ByRef t As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel)
        On Error GoTo errexit
        If Len(t) = 0 Then
            stat.Text = "Nothing copied"
        Else
            System.Windows.Forms.Clipboard.Clear()
            Call clipboard_copy(t)

            stat.Text = format_word("byte", Len(t), False) & " copied to clipboard"
        End If
        Exit Sub
errexit:
        MsgBox("Error copying text: " & Err.Description)
    End Sub 'do_copy
    ''' <summary>
    ''' Reports the length of whatever text is on the clipboard now; any error is ignored and the
    ''' label is left unchanged.
    ''' </summary>
    Public Sub do_copy_msg(ByRef stat As System.Windows.Forms.ToolStripStatusLabel)
        On Error Resume Next
        stat.Text = format_word("byte", Len(My.Computer.Clipboard.GetText), False) & " copied"
    End Sub
    ''' <summary>
    ''' A multi-cell selection is copied through the dbacopy dialog; with no selection object or a
    ''' single selected cell, the current cell is copied directly. When cut is set, a non-bitmap
    ''' cell contributes an empty string, and with copy_graphics a bitmap cell copies its Tag.
    ''' </summary>
    Public Sub do_copy_new_xg(ByRef xg As Xceed.Grid.GridControl, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef f As System.Windows.Forms.Form, Optional ByRef trimvals As Boolean = False, Optional ByRef xgsel As GridSelection = Nothing, Optional ByVal cut As Boolean = False, Optional ByVal trimleftval As Boolean = False, Optional ByVal copy_graphics As Boolean = False, Optional ByVal remove_crlf As Boolean = False)
        'serious errors only
        Dim t As String
        On Error GoTo errexit
        t = ""
        If xgsel Is Nothing Then
            GoTo skip
        End If

        If xgsel.SingleCellSelected Then
            GoTo skip
        End If

        If xgsel.GetNumberOfCellsSelected = 0 Then
            MsgBox("No cells selected")
            Exit Sub
        End If
        ' The dialog's fields are set before ShowDialog; afterwards the status shows copy_msg,
        ' which this routine does not assign on this path.
        dbacopy.copy_graphics = copy_graphics
        dbacopy.xg = xg
        dbacopy.gridsel = xgsel
        dbacopy.trimvals = trimvals
        dbacopy.trimleftval = trimleftval
        dbacopy.remove_crlf = remove_crlf
        dbacopy.ShowDialog()
        stat.Text = copy_msg
        Exit Sub
skip:
        'with a coll, if we have seleted the colname we must alert the caller that the
        'grid has changed on the heading itself
        If xg.CurrentCell Is Nothing Then
            MsgBox("No cell selected")
            Exit Sub
        End If

        ' A null cell value copies the cell's NullText instead.
        If xg.CurrentCell.Value Is Nothing Then
            t = ""
            t = xg.CurrentCell.NullText
        Else
            If copy_graphics And TypeOf xg.CurrentCell.Value Is System.Drawing.Bitmap Then
                t = CType(xg.CurrentCell.Value, Bitmap).Tag
            Else
                If cut = False Then
                    t = xg.CurrentCell.GetDisplayText()
                Else
                End If
            End If
        End If
        If trimleftval Then
            t = t.TrimStart
        End If
        ' Clipboard.SetText throws on an empty string, so it is called only when there is text.
        If t <> "" Then
            System.Windows.Forms.Clipboard.SetText(t)
        End If

        ' Trimming happens after SetText, so only the text passed to clipboard_copy has trailing
        ' spaces removed.
        If trimvals Then
            t = RTrim(t)
        End If
        Call clipboard_copy(t)
        copy_msg = "One cell copied to the clipboard"
        stat.Text = copy_msg
        Exit Sub
errexit:
        MsgBox("Error copying text: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Builds an ODBC call escape from the shared procnamefull, procretval and procparmnum_disp
    ''' rather than from pcreator or pname, e.g. a function with two parameters gives "{ ?=call name
    ''' (?,?) }", and runs it with parminfo bound through do_sql_new. Returns the message text from
    ''' the call.
    ''' </summary>
    Public Function do_proc(ByRef db As AQTDatabase, ByRef pcreator As String, ByRef pname As String, ByVal parminfo As Collection, Optional ByRef pcreator_id As String = "", Optional ByRef ptname_id As String = "", Optional ByRef s As System.Windows.Forms.ToolStripStatusLabel = Nothing, Optional ByRef ca As System.Windows.Forms.Button = Nothing, Optional ByVal qr As AQTQueryReq = Nothing) As String
        Dim procok As Boolean
        Dim parminfo1 As aqtparminfo
        Dim sql As String
        Dim numcols As Integer
        Dim SQLCMD As aqtquery
        Dim parmcnt As Short
        Dim retmsg As String
        On Error GoTo errexit
        procok = False
        sql = ""
        SQLCMD = Nothing
        parmcnt = 0
        retmsg = ""
        comresult = ""
        'do our callproc or executedirect via sqlexteout
        '-----------------------
        If dbug Then
            Call mod_trace("do_proc", AQT_MSG_HIGHLIGHT, procnamefull, "", "", "", "", "", "")
        End If
        'build sql text includeing their params and handle no params case
        If procretval Then 'func
            sql = "{ ?=call " & procnamefull
        Else 'proc
            sql = "{ call " & procnamefull
        End If
        If procparmnum_disp > 0 Then
            sql = sql & " ("
            ' Each parameter adds "?," except the last, which adds "?)" to close the list.
            For parmcnt = 1 To procparmnum_disp
                'show arg
                sql = sql & IIf(parmcnt < procparmnum_disp, "?,", "?)")
            Next 'each parm to disp
        End If
        'append needed () for proc that according to db accepts 0 parms
        If procparmnum_disp = 0 Then
            ' When the database option asks for brackets, a parameterless call gets "()", giving
            ' "{ call name() }".
            If opt.use_brak_for_noparm_proc(db) Then
                sql = sql & "()"
            End If
        End If
        sql = sql & " }"
        Call do_sql_new(db, sql, opt.maxrows(db), opt.maxcol(db), Nothing, "S", procok, retmsg, numcols, True, s, ca, SQLCMD, False, False, False, True, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, parminfo, Nothing, Nothing, qr, "")
        ' Also bails when the shared errmsg is non-empty; this early return skips the parameter
        ' trace and the cursor reset below.
        If procok = False Or errmsg <> "" Then
            s.Text = retmsg
            Return retmsg 'bail if problems
        End If
' In debug mode, each parameter's type and its value cut to EVALROWS characters are traced.
procexit:
        If dbug Then
            Temp = ""
            For parmcnt = 1 To procparmnum_disp
                parminfo1 = parminfo(parmcnt)
                Temp = Temp & "ptype=" & CStr(parminfo1.parmptype) & " val=" & Microsoft.VisualBasic.Left(parminfo1.parmvalue, EVALROWS) & ";"
            Next 'each parm
            Call mod_trace("do_proc", Temp, "", "", "", "", "", "", "")
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Return retmsg
' On a runtime error retmsg takes the shared errmsg and control jumps back to procexit, so the
' function still returns through the single Return above.
errexit:
        Call err_msg_simple("do_proc", Err.Description, "")
        retmsg = errmsg
        GoTo procexit
    End Function
End Module
