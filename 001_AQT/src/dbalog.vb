' Runs a list of SQL statements one at a time from a grid. Each row holds a run flag, a source
' line number, the statement, its elapsed time, its result, its SQLState, a Y/N status and a row
' count. loadgrid_xg fills the grid, either from the shared words array or, through
' splitup_sql_file and put_stmt_xg, from a script file or the calling editor's text. comrun_Click
' then walks the rows, passes each flagged statement to do_sql_new and writes the outcome back to
' that row. The methods share form fields for run state: sqlpause and the module-level abort flag
' stop loops between steps, results_string keeps one character per row, and numerrs and ns count
' errors and executed statements. On close, the results go back to whichever admtab, admsing,
' admauth or admmult form opened this one.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Windows.Forms
Partial Friend Class dbalog
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by the Pause button. comrun_Click checks it before each flagged statement, clears it,
    ''' marks that row Paused and stops the run there.
    ''' </summary>
    Private sqlpause As Boolean
    ''' <summary>
    ''' This field is separate from the local rowno declared in xgLog_CurrentRowChanged, which hides
    ''' it inside that handler.
    ''' </summary>
    Dim rowno As Integer
    ''' <summary>
    ''' Counts statements actually sent to do_sql_new (or accepted as blank) during a run. It is
    ''' reset by loadgrid_xg, comall_Click and txtstart_TextChanged, and reported in the final
    ''' status text.
    ''' </summary>
    Dim ns As Integer
    ''' <summary>
    ''' Connection used for every statement. comrun_Click replaces it when do_sql_new returns a
    ''' different selected database.
    ''' </summary>
    Public db As AQTDatabase
    Public dbasql_called As dbasql
    Public queryname, queryname_full As String
    Public syntaxonly As Boolean
    ''' <summary>
    ''' Output mode passed to do_sql_new. Values used here are S, T, A and FP. Any value starting
    ''' with F is left as is between statements, so export mode survives the whole run.
    ''' </summary>
    Public smode As String
    ''' <summary>
    ''' Exactly which of these from_ flags is set decides which caller gets process_results on
    ''' close, and also changes the error-stop default and how comments are stripped.
    ''' </summary>
    Public from_admtab As Boolean
    Public from_admsing As Boolean
    Public from_admmult As Boolean
    Public from_admauth As Boolean

    ''' <summary>
    ''' One character per grid row, created as spaces in loadgrid_xg. comrun_Click writes Y or N at
    ''' position row index + 1, and set_results and admmult read it back. A space means the row
    ''' never ran.
    ''' </summary>
    Dim results_string As String
    ''' <summary>
    ''' True when opened from admtab or admsing (set in the Load handler). It is passed unchanged to
    ''' do_sql_new for every statement.
    ''' </summary>
    Dim doexec As Boolean
    ''' <summary>
    ''' Failure count for the current run. It builds the " (n errors)" suffix in the status bar.
    ''' </summary>
    Dim numerrs As Integer
    ''' <summary>
    ''' Fixed height that DataRowTemplate_HeightChanged forces onto rows while variable-height rows
    ''' are off.
    ''' </summary>
    Dim rowHeight As Integer
    Public calling_admtab As admtab
    Public calling_admsing As admsing
    Public calling_admmult As admmult
    Public calling_admauth As admauth
    ''' <summary>
    ''' Copied onto qr at the start of each run, when qr exists.
    ''' </summary>
    Public button_id As String = ""

    ''' <summary>
    ''' Handed to do_sql_new for each statement. Once it is set and same-window output applies, its
    ''' form is kept in frm/f and shown at the end of the run.
    ''' </summary>
    Dim xg As Xceed.Grid.GridControl
    ''' <summary>
    ''' Set by comrun_Click once a grid from an earlier statement can be reused. It then switches
    ''' smode to A for the following statements.
    ''' </summary>
    Dim appendmode As Boolean
    Dim f As dbadata
    Dim gridsel As GridSelection
    ''' <summary>
    ''' True while rows are being added, so xgLog_CurrentCellChanged does not start or extend a
    ''' selection for each new row.
    ''' </summary>
    Dim gridloading As Boolean = False
    ''' <summary>
    ''' When set, it receives each statement's query name and supplies the elapsed time shown in the
    ''' Elapsed column. loadgrid_xg leaves it as Nothing.
    ''' </summary>
    Public qr As AQTQueryReq

    ''' <summary>
    ''' Fills the log grid and resets the run state. In append mode it only adds the rows from
    ''' dbalog_fname to the existing grid. Otherwise it rebuilds the grid from one of three sources:
    ''' words(1..words_count), the caller's editor text (read_sv), or a script file. It then
    ''' auto-runs when dbalog_run is set.
    ''' </summary>
    Public Sub loadgrid_xg(ByVal delim As String, Optional ByRef appendmode As Boolean = False, Optional ByRef read_sv As Boolean = False)
        Try
            ' This is the ByRef parameter, which hides the form field of the same name. Appending
            ' skips every reset below, so counters, the commit option and the existing rows are
            ' kept.
            If appendmode = True Then
                splitup_sql_file(dbalog_fname, delim, ToolStripStatusLabel1, comhalt, True)
                Return
            End If

            outseq = 0
            txtsql.Text = ""
            comhalt.Enabled = False
            lblmode.Text = ""
            f = Nothing
            If db IsNot Nothing Then
                ' Brings the Auto Commit radio buttons in line with the connection's real
                ' transaction state: index 1 when a transaction is open, 0 otherwise.
                If db.dbobj.InTransaction() = True Then
                    lblmode.Text = "Transaction mode set"
                End If
                optcommit.Item(IIf(db.dbobj.InTransaction(), 1, 0)).Checked = True ' Autocommit is off, so tran on 
            End If
            sqlpause = False

            comrun.Enabled = True
            ' Default error handling is "stop on error" (optstop index 1). The auto-run branch
            ' below may switch it to continue.
            optstop.Item(1).Checked = True
            chksyntax.CheckState = IIf(Me.syntaxonly, System.Windows.Forms.CheckState.Checked, CheckState.Unchecked)

            Dim i As Integer
            ns = 0
            numerrs = 0
            ' Columns are created only once per form instance; the Load handler and put_stmt_xg
            ' use the same guard.
            If xgLog.Columns.Count = 0 Then
                setup_grid_log()
            End If

            If appendmode = False Then
                xgLog.DataRows.Clear()
            End If

            ' The words array is used only when neither a script file nor the calling editor is
            ' the source.
            If dbalog_file = False And read_sv = False Then
                gridloading = True
                For i = 1 To words_count
                    Dim nodelem As Boolean = False
                    words(i) = Trim(words(i))
                    ' VB Trim strips spaces only, so this loop removes leading tabs, CRs and LFs
                    ' one at a time, trimming spaces again after each. For example, vbTab & vbLf &
                    ' "  select 1" becomes "select 1" after two passes.
                    Do While nodelem = False
                        nodelem = True
                        Dim x As String
                        x = strLeft(words(i), 1)
                        If x = vbTab Or x = vbCr Or x = vbLf Then
                            words(i) = Trim(Mid(words(i), 2))
                            nodelem = False
                        End If
                    Loop

                    ' Words that are empty after trimming get no row, so the grid row count can be
                    ' lower than words_count.
                    If Len(words(i)) > 0 Then
                        Dim xrow As Xceed.Grid.DataRow
                        xrow = xgLog.DataRows.AddNew()
                        'First one is the checkbox
                        xrow.Cells(0).Value = "Y"
                        ' Column 1 (line number) is left unset on this path. As a result,
                        ' xgLog_CurrentRowChanged and comrun_Click never move an editor caret for
                        ' these rows.
                        xrow.Cells(2).Value = words(i).TrimStart ' - that's the SQL!!
                        xrow.Cells(3).Value = ""
                        xrow.Cells(4).Value = ""
                        xrow.Cells(5).Value = ""
                        xrow.Cells(6).Value = ""

                        ' The click handler lets a single click on column 0 toggle the row between
                        ' Y and N.
                        AddHandler xrow.Cells(0).Click, AddressOf cell_SingleClick
                        xrow.EndEdit()
                        xrow = Nothing
                    End If
                Next i
                gridloading = False
            Else
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' read_sv reads from the dbasql editor control and reports to that form's status
                ' label and abort button. Without a dbasql caller, this form's own label and Halt
                ' button are used.
                If read_sv = True Then
                    splitup_sql_file(dbalog_fname, delim, dbasql_called.statsql, dbasql_called.comabort, False, read_sv, dbasql_called.ec)
                ElseIf dbasql_called IsNot Nothing Then
                    splitup_sql_file(dbalog_fname, delim, dbasql_called.statsql, dbasql_called.comabort, False, False)
                Else
                    splitup_sql_file(dbalog_fname, delim, ToolStripStatusLabel1, comhalt, False, False)
                End If
                ' abort is the module-level flag that comhalt_Click sets and splitup_sql_file
                ' polls. It is reset here so the next load or run does not stop at once.
                If abort = True Then
                    ToolStripStatusLabel1.Text = "Aborted after loading " + xgLog.DataRows.Count.ToString() + " statements from file " + dbalog_fname
                Else
                    ToolStripStatusLabel1.Text = "Loaded " + xgLog.DataRows.Count.ToString() + " statements from file " + dbalog_fname
                End If
                If dbasql_called IsNot Nothing Then
                    'make it available to the calling dbasql so it properly remembers
                    dbasql_called.statsql.Text = ToolStripStatusLabel1.Text
                End If
                abort = False
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If

            lblmode.Text = "Click on RUN to run your SQL statements"
            ' One space per loaded row; see results_string.
            results_string = Space(xgLog.DataRows.Count)

            ' Auto-run mode. Callers from admtab, admsing or admauth stop on the first error; any
            ' other caller continues past errors. The form must be shown before comrun_Click so
            ' progress is visible.
            If dbalog_run = True Then
                If from_admtab = True Or from_admsing = True Or from_admauth = True Then
                    optstop.Item(1).Checked = True
                Else
                    optstop.Item(2).Checked = True
                End If
                Show()
                comrun_Click(comrun, New System.EventArgs())
            End If
            lblmode.Visible = True
            If smode = "FP" Then
                lblmode.Text = "Export Data has been specified. You will be prompted for Export options when you run the first query that produces some data"
            End If
            gridloading = False

            qr = Nothing
        Catch excep As System.Exception
            err_msg_simple("dbalog > loadgrid_xg: ", excep.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Appends one statement row. l becomes the Line No cell, which the row-change and run code use
    ''' to move the caller's editor. On return, s is cleared and strpos is reset to 1 through ByRef,
    ''' so the caller's buffers are ready for the next statement.
    ''' </summary>
    Public Sub put_stmt_xg(ByRef s As String, ByRef l As Integer, ByRef r As Integer, ByRef strpos As Integer)
        On Error GoTo err_handler
        gridloading = True
        ' The first row added also creates the columns and switches to a numbered row-selector
        ' template, so later rows show their sequence number.
        If xgLog.Columns.Count = 0 Then
            setup_grid_log()
            xgLog.RowSelectorPane.Visible = True
            xgLog.DataRowTemplate = New Xceed.Grid.DataRow(New NumberedRowSelector())
        End If

        Dim xrow As Xceed.Grid.DataRow
        xrow = xgLog.DataRows.AddNew()
        'First one is the checkbox
        xrow.Cells(0).Value = "Y"
        xrow.Cells(1).Value = CStr(l)
        xrow.Cells(2).Value = s.TrimStart
        xrow.Cells(3).Value = ""
        xrow.Cells(4).Value = ""
        AddHandler xrow.Cells(0).Click, AddressOf cell_SingleClick
        xrow.EndEdit()
        xrow = Nothing
        gridloading = False
        s = ""
        strpos = 1
        Exit Sub
err_handler: err_msg_simple("put_stmt", Err.Description)
    End Sub


    ''' <summary>
    ''' Strips comments from a whole script, line by line. It splits on LF, drops a trailing CR and
    ''' passes each line to sql_remove_comment, then rejoins the lines with CRLF. The same
    ''' inbcom/inlcom variables are passed for every line rather than fresh ones per line. If
    ''' anything fails, the original text is returned unchanged after the message.
    ''' </summary>
    Public Function remove_comments_from_sql(ByRef sql As String) As String
        On Error GoTo err_handler
        Dim line, newsql As String
        Dim inbcom, inlcom As Boolean
        Dim reached_eof As Boolean = False
        Dim line_pos As Integer = 1
        inbcom = False
        inlcom = False
        newsql = ""
        Do While reached_eof = False
            line = get_line(sql, vbLf, line_pos, reached_eof)
            line = remove_last_char(line, vbCr)
            line = sql_remove_comment(db, line, inbcom, inlcom)
            newsql = concat(newsql, line, vbCrLf)
        Loop
        Return newsql
err_handler:
        remove_comments_from_sql = sql
        err_msg_simple("remove_comments_from_sql", Err.Description)
    End Function


    ''' <summary>
    ''' Shows the current database name in the title and applies that database's back colour.
    ''' comrun_Click calls it again after a statement switches databases.
    ''' </summary>
    Public Sub set_database()
        Try
            If db IsNot Nothing Then
                Me.Text = db.Name + " - Run Multiple SQL Statements"
            End If
            Module1.set_backcolor(Me, db)
        Catch excep As System.Exception
            err_msg_simple("dbalog > set_database: ", excep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Converts results_string into adm_sql results for the calling admin form. For example, "YN "
    ''' over three entries gives OK, then the Result text of grid row 1, then NR. It assumes adm_sql
    ''' entries line up one-to-one with grid rows.
    ''' </summary>
    Public Sub set_results()
        Try
            Dim resword As String
            Dim i As Short
            For i = 1 To adm_sql_count
                resword = Mid(results_string, i, 1)
                If resword = "Y" Then
                    adm_sql(i).result = "OK"
                ElseIf resword = "N" Then
                    adm_sql(i).result = CStr(xgLog.DataRows(i - 1).Cells(4).Value)
                ElseIf resword = " " Then
                    adm_sql(i).result = "NR"
                End If
            Next i
        Catch excep As System.Exception
            err_msg_simple("dbalog > set_results: ", excep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' SQLState (column 5) and #Rows (column 7) follow the global options, and the menu ticks are
    ''' kept in step with them. Errors are swallowed because the columns may not exist yet.
    ''' </summary>
    Public Sub show_cols()
        Try
            xgLog.Columns(5).Visible = opt_log_show_state
            menstate.Checked = opt_log_show_state
            xgLog.Columns(7).Visible = opt_log_show_num
            menrows.Checked = opt_log_show_num
        Catch excep As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits a script into statements and adds each one through put_stmt_xg. The text comes from
    ''' file fname (read_sv False) or from the editor ec (read_sv True). get_next_sql_stmt_Net
    ''' advances the shared cursors fl, it, p, line and comments on each call. The loop ends when
    ''' comments is set and no line remains, or when abort is raised from the Abort button.
    ''' </summary>
    Public Sub splitup_sql_file(ByRef fname As String, ByVal delim As String, ByRef sb As ToolStripStatusLabel, ByRef ca As Button, _
    Optional ByRef appendmode As Boolean = False, Optional ByRef read_sv As Boolean = False, _
    Optional ByRef ec As Syncfusion.Windows.Forms.Edit.EditControl = Nothing)
        On Error GoTo err_handler
        Dim got_parms As Boolean = False
        Dim good_file As Boolean
        Dim fl As Integer = 0
        Dim line As String = "", stbuf As String = "", sql As String = ""
        Dim strpos As Integer = 0
        Dim tot_lines As Integer
        ' From a file, any parameter definitions are taken out first. A delimiter found in the
        ' file replaces the delim argument only when sql_get_delim reports good_file.
        If read_sv = False Then
            sb.Text = "Reading file...."
            Application.DoEvents()
            sql = read_file(fname, 0, False, True, False, True, True, "")
            sql = get_query_parms(sql, numparms, parms_desc, parms_value)
            Dim cdelim As String = sql_get_delim(sql, db, good_file)
            If good_file = True Then
                delim = cdelim
            End If
        End If
        Dim comments As Boolean
        comments = False
        abort = False

        Dim outlevel As Integer
        ' In append mode, outlevel starts at the existing row count; otherwise it is zero.
        If appendmode = True Then
            outlevel = xgLog.DataRows.Count
        Else
            outlevel = 0
        End If
        Dim it, p As Integer
        it = 0
        p = 0
        Dim l1, l2, c1, c2 As Integer
        If read_sv = True Then
            Dim vis_parms As Boolean = (ec.SelectedText <> "")
            If vis_parms = True Then
                ec_get_selected_rowcol(ec, l1, l2, c1, c2)
                If l1 = l2 And (c2 - c1 < 6) Then vis_parms = False
            End If
            tot_lines = ec.Lines.Length
            If vis_parms = False Then
                l1 = 1
                l2 = tot_lines
                c1 = 1
                c2 = 0
            End If
            it = l1 - 1
            ' fd_start applies only to file input, so it is zeroed when reading the editor.
            fd_start = 0
        End If

        ' When a start line is set, the first fd_start lines of the file are read and discarded.
        ' The cursor it then resumes from that line, and line numbers stay relative to the whole
        ' file.
        If read_sv = False And fd_start > 1 Then
            Dim skip_line As Integer
            For skip_line = 1 To fd_start
                line = get_line(sql, vbLf, fl, comments, True)
                If comments = True Then Exit For
            Next skip_line
            line = remove_last_char(line, vbCr)
            it = fd_start
        End If

        Dim ec_full_coll As New Collection
        If read_sv = True Then
            ' The editor text split on LF is handed to the statement reader in read_sv mode. For
            ' file input the collection stays empty.
            ec_full_coll = splitup_line_coll(ec.Text, vbLf)
        End If


        While Not (comments = True And Len(line) = 0)
            stbuf = get_next_sql_stmt_Net(db, sql, delim, fl, False, comments, ec, tot_lines, line, it, p, l1, c1, l2, c2, got_parms, ec_full_coll)
            stbuf = Trim(stbuf)
            If Len(stbuf) > 0 Then
                put_stmt_xg(stbuf, p, outlevel, strpos)
            End If

            ' p carries the starting line number of the next statement into put_stmt_xg. It
            ' becomes zero once the reader has no current line.
            If Len(line) > 0 Then
                p = it
            Else
                p = 0
            End If
            ' Every 100 lines read, the abort button is enabled, progress is shown, and DoEvents
            ' lets a click on Abort set the abort flag that the next line checks.
            If (it Mod 100 = 0) Then
                If ca.Enabled = False Then
                    ca.Enabled = True
                End If

                sb.Text = "Reading SQL statements. " & CStr(it) & " lines read so far. " & "Click on Abort to stop."
                System.Windows.Forms.Application.DoEvents()
            End If
            If abort = True Then Exit While
        End While

        ' put_stmt_xg clears stbuf through its ByRef parameter, so this only adds a statement that
        ' the loop read but did not store.
        If Len(stbuf) > 0 Then
            put_stmt_xg(stbuf, p, outlevel, strpos)
        End If

        ' Row selector width is recalculated once after loading, to fit the largest row number.
        SetRowSelectorWidth(xgLog)

        sb.Text = format_word("statement", xgLog.DataRows.Count) + " loaded"
        ca.Enabled = False

        Exit Sub
' On error the status text and Abort button are left as they were, since the normal end is
' skipped.
err_handler: err_msg_simple("splitup_sql_file", Err.Description)
    End Sub
    Private Sub cmdMore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMore.Click
        Try
            menerrcodes_Click(Me.menerrcodes, New System.EventArgs())
        Catch excep As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets every visible row to Y. Rows hidden by a Show filter keep their flag. It also resets
    ''' counters and the reuse state so the next run starts fresh. smode returns to S unless export
    ''' (FP) was chosen.
    ''' </summary>
    Private Sub comall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comall.Click
        Try
            Dim i As Integer
            For i = 0 To xgLog.DataRows.Count - 1
                If xgLog.DataRows(i).Visible = True Then
                    xgLog.DataRows(i).Cells(0).Value = "Y"
                End If
            Next
            outseq = 0
            appendmode = False
            numerrs = 0
            ns = 0
            f = Nothing
            If Me.smode <> "FP" Then
                Me.smode = "S"
            End If
        Catch excep As System.Exception
            err_msg_simple("dbalog > comall_Click: ", excep.Message)
        End Try
    End Sub
    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click, menexit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only raises the shared abort flag. splitup_sql_file checks it every line and ends its loop
    ''' when it is set.
    ''' </summary>
    Private Sub comhalt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhalt.Click
        abort = True
    End Sub
    ''' <summary>
    ''' Sets every visible row to N; hidden rows are untouched. Errors are ignored.
    ''' </summary>
    Private Sub comnone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comnone.Click
        Try
            Dim i As Integer
            For i = 0 To xgLog.DataRows.Count - 1
                If xgLog.DataRows(i).Visible = True Then
                    xgLog.DataRows(i).Cells(0).Value = "N"
                End If
            Next
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Takes effect before the next flagged statement, not during the one running. Close is enabled
    ''' so the user can leave while paused.
    ''' </summary>
    Private Sub compause_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compause.Click
        Try
            sqlpause = True
            comexit.Enabled = True
        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reruns from the top. Rows already Completed or Skipped are passed over because only rows
    ''' whose flag starts with Y, P or E run.
    ''' </summary>
    Private Sub comret_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comret.Click
        Try
            comrun.Enabled = True
            comrun_Click(Me.comrun, New System.EventArgs())
        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the flagged statements in grid order. A row runs when its flag starts with Y, P or E,
    ''' so rows left as Paused or Error run again on the next click, while Completed, Skipped,
    ''' Running and N rows do not. Each statement may be stripped of comments, then goes through
    ''' do_sql_new, and its elapsed time, result, SQLState, status and row count are written into
    ''' its row. Pausing or an error that is not ignored jumps to run_end, which restores the
    ''' buttons.
    ''' </summary>
    Private Sub comrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrun.Click
        On Error GoTo err_handler
        comskip.Visible = False
        lblmode.Visible = False
        compause.Enabled = True
        comexit.Enabled = False
        gotparms = False
        is_output_stmt = False
        appendmode = False
        ' While running, Enter presses Pause instead of Run. run_end makes Run the default again.
        Me.AcceptButton = compause

        Dim t As Integer

        Dim frm As System.Windows.Forms.Form = Nothing

        Dim qrqname As String
        qrqname = ""

        Dim success As Boolean
        Dim result_msg As String = ""
        Dim stmt_count As Integer
        Dim pick As String = ""
        Dim n As String
        If Not qr Is Nothing Then qr.button_id = Me.button_id

        For t = 0 To (Me.xgLog.DataRows.Count - 1)
            ' The flag's first character decides whether the row runs. For example, "Paused"
            ' starts with P and "Error" with E.
            n = VB.Left(Me.xgLog.DataRows(t).Cells(0).Value, 1)
            If n = "Y" Or n = "P" Or n = "E" Then
                ' qrqname is empty until the first error, then carries the " (n errors)" suffix.
                ToolStripStatusLabel1.Text = "Running statement " + (t + 1).ToString + " of " + Me.xgLog.DataRows.Count.ToString() + qrqname
                Me.xgLog.DataRows(t).Cells(0).Value = "Running"
                ' Leaves the row marked Paused, so the next Run starts again from this statement.
                If sqlpause = True Then
                    sqlpause = False
                    lblmode.Text = "Processing paused. Hit Run to continue"
                    Me.ToolStripStatusLabel1.Text = Me.lblmode.Text
                    lblmode.Visible = True
                    Me.xgLog.DataRows(t).Cells(0).Value = "Paused"
                    GoTo run_end
                End If

                ' Hidden rows still run, but only visible rows are scrolled into view and made
                ' current.
                If Me.xgLog.DataRows(t).Visible = True Then
                    xgLog.CurrentRow = Me.xgLog.DataRows(t)
                    xgLog.CurrentRow.BringIntoView()
                End If
                Me.xgLog.SelectedRows.Clear()
                Me.xgLog.SelectedRows.Add(Me.xgLog.DataRows(t))
                Dim rownum As Integer
                ' When opened from a dbasql editor, its caret moves to the statement's source
                ' line. Rows without a numeric line number are skipped.
                If Me.dbasql_called IsNot Nothing Then
                    Dim rowstr As String
                    rowstr = Me.xgLog.DataRows(t).Cells(1).Value
                    If IsNumeric(rowstr) Then
                        rownum = CInt(Val(rowstr))
                        Me.dbasql_called.ec.GoTo(rownum)
                    End If
                End If


                pick = CStr(Me.xgLog.DataRows(t).Cells(2).Value)
                txtsql.Text = pick
                lblerr.Text = ""
                Dim qname As String
                ' The query name shown for a statement is the form's query name plus the
                ' zero-based row index, for example "q(0)", "q(1)".
                If queryname <> "" Then
                    qname = queryname + "(" + CStr(t) + ")"
                Else
                    qname = ""
                End If
                'Put in set false for output stuff
                If VB.Left(Me.smode, 1) <> "F" Then
                    If Me.smode = "S" Then Me.smode = "T"
                    If appendmode Then Me.smode = "A"
                    If Me.smode = "A" And xg Is Nothing Then Me.smode = "S"
                End If

                SQLHistory.runfrom = "Script"
                ' With Prompt for parameters ticked, gotparms is reset each statement, so
                ' parameters are asked for again every time.
                If chkparms.CheckState = System.Windows.Forms.CheckState.Checked Then gotparms = False

                Dim selected_db As AQTDatabase = Nothing
                Dim sql_remove_comments As String
                ' Comment handling. With the remove-comments option on (and not from admsing), all
                ' comments go. Otherwise, leading comments are kept only when the retain-at-top
                ' option is on and no admin form opened this one; in every other case just the
                ' leading comments are stripped.
                If opt.remove_comments.Item(Me.db) = True And from_admsing = False Then
                    sql_remove_comments = remove_comments_from_sql(pick)
                Else
                    If opt.sql_retain_comments_at_top.Item(Me.db) = False Or Me.from_admsing = True Or Me.from_admtab = True Or Me.from_admauth = True Or Me.from_admmult = True Then
                        sql_remove_comments = remove_comments_from_start_of_sql(pick)
                    Else
                        sql_remove_comments = pick
                    End If
                End If

                Dim machine_msg As String = ""
                ' Elapsed, Result and SQLState are cleared first so a failed rerun does not show
                ' old values.
                Me.xgLog.DataRows(t).Cells(3).Value = ""
                Me.xgLog.DataRows(t).Cells(4).Value = ""
                Me.xgLog.DataRows(t).Cells(5).Value = ""

                Application.DoEvents()
                ' A statement that is empty after comment removal is recorded as a success with
                ' zero rows and never reaches the database.
                If Len(sql_remove_comments) > 0 Then
                    If Not qr Is Nothing Then
                        qr.queryname = qname
                        qr.querytime = ""
                    End If
                    do_sql_new(db, sql_remove_comments, opt.maxrows.Item(db), opt.maxcol.Item(db), _
                    xg, smode, success, result_msg, stmt_count, False, ToolStripStatusLabel1, comhalt, Nothing, gotparms, _
                    chksyntax.CheckState = System.Windows.Forms.CheckState.Checked, False, False, True, Nothing, f, _
                    False, False, 1, doexec, 1, opt.hist_inc_script.Item(db), False, False, False, True, False, False, _
                    from_admsing, Nothing, False, True, selected_db, "", Nothing, Nothing, Nothing, Nothing, qr, machine_msg)
                Else 'Blank statement 
                    success = True
                    machine_msg = ""
                    result_msg = "No SQL statement"
                    sqlexec_numrows = 0
                    If qr IsNot Nothing Then qr.elap = CStr(0)
                End If

                ' do_sql_new may hand back a different database in selected_db, for example when a
                ' statement changes connection. The form then adopts it and retitles itself, and
                ' later statements run against it.
                If Not selected_db Is Nothing And Not db Is selected_db Then
                    db = selected_db
                    set_database()
                    If success = True Then
                        result_msg = "Database changed to " + db.Name
                    End If
                End If

                ' With same-window output on and grid format off, the first grid produced is kept.
                ' Later results are appended to it and its form is shown at the end.
                If (xg IsNot Nothing) And opt.mult_same_window2.Item(db) = True And appendmode = False And opt.grid_format(db) = False Then
                    appendmode = True
                    frm = Me.xg.FindForm()
                    If TypeOf (frm) Is dbadata Then f = CType(frm, dbadata)
                End If

                ' If the statement just run was an output statement, FP mode stays for the rest of
                ' the run.
                If is_output_stmt = True Then Me.smode = "FP"
                ns = ns + 1

                Me.xgLog.DataRows(t).Cells(4).Value = result_msg
                Me.xgLog.DataRows(t).Cells(5).Value = machine_msg
                ' Status column: Y for success, N for failure. The Show filters and set_results
                ' use this value.
                Me.xgLog.DataRows(t).Cells(6).Value = IIf(success, "Y", "N")
                'Use sqlexec_numrows instead, and Convert to string
                Me.xgLog.DataRows(t).Cells(7).Value = sqlexec_numrows.ToString()
                Me.lblerr.Text = result_msg

                If Not qr Is Nothing Then Me.xgLog.DataRows(t).Cells(3).Value = qr.elap
                Me.xgLog.DataRows(t).Cells(0).Value = "Completed"
                Application.DoEvents()
                If success = True Then
                    ' Guards against rows added after results_string was sized. For example, with
                    ' 3 rows loaded the string has 3 characters and a fourth row's result is not
                    ' recorded.
                    If t < Len(results_string) Then
                        Mid(results_string, t + 1, 1) = "Y"
                    End If
                Else
                    If t < Len(results_string) Then
                        Mid(results_string, t + 1, 1) = "N"
                    End If

                    numerrs = numerrs + 1
                    If numerrs > 0 Then
                        qrqname = " (" + CStr(numerrs) + " errors)"
                    End If
                    ' Three cases let the run go on after a failure: Continue on error is selected
                    ' (optstop 2); the default stop option (optstop 1) is set and the statement
                    ' begins with "drop "; or the SQLState appears in the user's error-code list.
                    If optstop.Item(2).Checked = True Then
                        ' Do nothing - next please
                        Continue For
                    End If
                    Dim strsql2 As String
                    strsql2 = Trim(remove_comments(pick, False))
                    If optstop.Item(1).Checked And strsql2.StartsWith("drop ", StringComparison.OrdinalIgnoreCase) Then
                        ' Errors on drops are ignored
                        Continue For
                    End If
                    If opt_errcodes <> "" Then
                        ' InStr matches anywhere in opt_errcodes. A short code therefore also
                        ' matches when it is part of a longer listed code.
                        If machine_msg <> "" AndAlso InStr(opt_errcodes, machine_msg) > 0 Then Continue For 'Error code is in the filter - carry on
                    End If
                    ' Marking the row Error keeps it flagged to run, so fixing the text and
                    ' clicking Run retries it. Skip marks it Skipped instead.
                    Me.xgLog.DataRows(t).Cells(0).Value = "Error"
                    lblmode.Text = "Processing stopped. Click on SKIP to bypass this statement, or amend it and click on RUN"
                    lblmode.Visible = True
                    ToolStripStatusLabel1.Text = lblmode.Text
                    comskip.Visible = True
                    GoTo run_end
                End If
            End If
            SetRowSelectorWidth(xgLog)
        Next

        ToolStripStatusLabel1.Text = "Completed processing " + CStr(ns) + " statements" + qrqname
        ' The reused result form is shown only when the loop finished; a pause or error stop skips
        ' this.
        If appendmode = True And Not frm Is Nothing Then
            frm.Show()
            frm.Activate()
        End If

run_end:
        compause.Enabled = False
        comexit.Enabled = True
        VB6.SetDefault(comrun, True)
        ' outseq above zero means statements wrote data out, so the user gets the data file
        ' message.
        If outseq > 0 Then
            get_data_file_msg()
        End If
        On Error Resume Next
        Me.Activate()

        Exit Sub
err_handler: err_msg_simple("dbalog_run", Err.Description)
    End Sub
    ''' <summary>
    ''' Marks the current row, which is normally the failed one that comrun_Click made current, as
    ''' Skipped so its flag no longer starts with Y, P or E. Then it continues the run.
    ''' </summary>
    Private Sub comskip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comskip.Click
        Try
            If xgLog.CurrentRow Is Nothing Then Exit Sub 'Or will have an error
            xgLog.DataRows(xgLog.DataRows.IndexOf(xgLog.CurrentRow)).Cells(0).Value = "Skipped"
            comrun.Enabled = True
            comrun_Click(comrun, New System.EventArgs())
        Catch excep As System.Exception
            err_msg_simple("dbalog > comskip_Click: ", excep.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sets up the form: position, grid columns, saved column widths, selection helper and option
    ''' ticks. The error-code filter is read from settings only once per session, guarded by
    ''' got_errcodes.
    ''' </summary>
    Private Sub dbalog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_handler
        initialise_form(Me)
        set_database()
        window_setpos_simple(Me, 3, 29, "RunMultiple")

        If xgLog.Columns.Count = 0 Then setup_grid_log()

        ' Row height used by DataRowTemplate_HeightChanged to keep rows at one fixed height.
        rowHeight = 17 'default rowheight

        grid_set_colwidths(xgLog, Module2.Get_Setting("Screen Positions V9", "RunMultipleWidths"))

        ' The height-pinning handler and the start-row value of 1 are set only when rows already
        ' exist at load.
        If xgLog.DataRows.Count > 0 Then
            AddHandler xgLog.DataRowTemplate.HeightChanged, New EventHandler(AddressOf DataRowTemplate_HeightChanged)
            Me.txtstart.Text = "1"
        End If

        gridsel = New GridSelection(False)
        gridsel.SetGrid(xgLog)
        gridsel.StartSel()

        _menshow_0.Checked = True
        outseq = 0
        chkparms.CheckState = CType(opt_always_prompt, System.Windows.Forms.CheckState)
        menblank.Checked = opt_script_blank

        ' Copy to editor (menscript 0) needs a calling dbasql form, so it is disabled without one.
        menscript(0).Enabled = Not dbasql_called Is Nothing

        show_cols()
        If got_errcodes = False Then
            opt_errcodes = Get_Setting("Options", "ErrCodes", "")
            got_errcodes = True
        End If
        ' doexec stays fixed for the life of the form and is not affected by later flag changes.
        doexec = (Me.from_admtab Or Me.from_admsing)
        Exit Sub
err_handler: err_msg_simple("Form_Load", Err.Description)
    End Sub

    ''' <summary>
    ''' Rebuilds the eight columns: Run?, Line No, Statement, Elapsed, Result, SQLState, Status,
    ''' #Rows. All index-based cell access in this form relies on this order. Status and #Rows start
    ''' hidden; show_cols may show #Rows again.
    ''' </summary>
    Sub setup_grid_log()
        Try
            xgLog.Columns.Clear()
            grid_setup_xg(xgLog, True, True, "simple")
            grid_setcols_xg(xgLog, "Run?,Line No,Statement,Elapsed,Result,SQLState,Status,#Rows", "70,70,300,70,250,70,100,70,70,70", False, "", "", "", True, "", False, "")
            ColumnManagerRow1.AllowSort = False
            Me.xgLog.RowSelectorPane.Visible = True
            Grid_Add_Numbers(xgLog)
            xgLog.Trimming = StringTrimming.EllipsisCharacter
            With xgLog
                .Columns(6).Visible = False
                .Columns(7).Visible = False
            End With
        Catch excep As System.Exception
            err_msg_simple("dbalog > setup_grid_log: ", excep.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Clean-up on close. abort stops any load loop still reading, the transaction prompt warns
    ''' about updated rows that are not committed, and results are reported to the calling admin
    ''' form before its from_ flags are cleared.
    ''' </summary>
    Private Sub dbalog_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error Resume Next
        abort = True
        sqlpause = False
        opt_always_prompt = CShort(chkparms.CheckState)
        dbalog_fname = ""
        If dbasql_called IsNot Nothing Then
            dbasql_called.setmode()
        End If
        If db IsNot Nothing And opt.prompt_tran.value = True Then
            If db.dbobj.InTransaction() = True And db.dbobj.NumRowsUpdated <> 0 Then
                MsgBox(do_msg(4, db))
            End If
        End If

        ' admtab, admsing and admauth read results through adm_sql, filled by set_results. admmult
        ' receives the raw results_string instead.
        If Me.from_admtab = True Or Me.from_admsing = True Or Me.from_admauth = True Then
            set_results()
            If Me.from_admtab = True Then
                calling_admtab.process_results()
            End If
            If Me.from_admsing = True Then
                calling_admsing.process_results()
            End If
            If Me.from_admauth = True Then
                calling_admauth.process_results()
            End If
        End If
        If Me.from_admmult = True Then
            calling_admmult.process_results(results_string)
        End If
        from_admtab = False
        from_admsing = False
        from_admauth = False
        from_admmult = False
        'Do this last!
        If VB6.PixelsToTwipsY(Me.Height) > 1000 Then
            window_savepos_simple(Me, 3, 29)
            Save_Setting("Screen Positions V9", "multdiv", CStr(VB6.PixelsToTwipsY(txtsql.Height)))
            Save_Setting("Screen Positions V9", "multdiv2", CStr(VB6.PixelsToTwipsY(lblerr.Height)))
        End If
        Save_Setting("Screen Positions V9", "RunMultipleWidths", grid_save_colwidths(xgLog))
    End Sub

    ''' <summary>
    ''' Controls whether Copy Script puts a blank line between statements.
    ''' </summary>
    Public Sub menblank_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menblank.Click
        Try
            opt_script_blank = Not opt_script_blank
            menblank.Checked = opt_script_blank
        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' db_commit's returned message length decides the status text. When it is non-empty, the
    ''' shared errmsg is shown.
    ''' </summary>
    Private Sub mencomm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencomm.Click
        Try
            If Len(db_commit(db, True, True)) > 0 Then ToolStripStatusLabel1.Text = errmsg
        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies from the log grid without a selection object. mencop_Click passes gridsel instead.
    ''' </summary>
    Public Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click
        Try
            do_copy_new_xg(xgLog, ToolStripStatusLabel1, Me, False, Nothing)
        Catch excep As System.Exception
        End Try
    End Sub

    Public Sub menerrcodes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menerrcodes.Click
        Try
            My.Forms.dbalogcode.ShowDialog()
        Catch excep As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause. menexit.Click is already wired to comexit_Click, which closes the
    ''' form without clearing sqlpause.
    ''' </summary>
    Public Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            sqlpause = False
            Me.Close()
        Catch excep As System.Exception
        End Try
    End Sub

    Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        Try
            show_help(250)
        Catch excep As System.Exception
        End Try
    End Sub
    Public Sub menprintg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprint.Click
        Try
            Grid_Print(xgLog)
        Catch excep As System.Exception
            err_msg_simple("dbalog > menprintg_Click: ", excep.Message)
        End Try
    End Sub
    Private Sub menroll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menroll.Click
        Try
            If Len(db_rollback(db, True, True)) > 0 Then ToolStripStatusLabel1.Text = errmsg
        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the #Rows column through the shared option and show_cols.
    ''' </summary>
    Public Sub menrows_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrows.Click
        Try
            opt_log_show_num = Not opt_log_show_num
            show_cols()
        Catch excep As System.Exception
        End Try
    End Sub
    Public Sub menrunsql_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrunsql.Click
        Try
            comrun_Click(Me.comrun, New System.EventArgs())

        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Empty. The two script targets are handled by _menscript_0_Click and _menscript_1_Click.
    ''' </summary>
    Public Sub menscript_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menscript.Click

    End Sub
    Public Sub mensellall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensellall.Click
        Try
            gridsel.SelectAll()
        Catch excep As System.Exception
            err_msg_simple("dablog > mensellall_Click: ", excep.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Show filter over the Status (6) and #Rows (7) cells: 0 shows all rows, 1 only failures, 2
    ''' only successes, 3 rows with no status (never run), 4 rows whose #Rows text is exactly "0".
    ''' Hidden rows are skipped by Select All/None, start-row changes and Copy Script, but still
    ''' run.
    ''' </summary>
    Public Sub menshow_Click(ByVal index As Integer)
        On Error GoTo err_handler
        Dim msg As String = ""
        Select Case index
            Case 0
                For Each r As Xceed.Grid.DataRow In xgLog.DataRows
                    r.Visible = True
                Next
            Case 1
                For Each r As Xceed.Grid.DataRow In xgLog.DataRows
                    If r.Cells(6).Value <> "N" Then
                        r.Visible = False
                    Else
                        r.Visible = True
                    End If
                Next
            Case 2
                For Each r As Xceed.Grid.DataRow In xgLog.DataRows
                    If r.Cells(6).Value <> "Y" Then
                        r.Visible = False
                    Else
                        r.Visible = True
                    End If
                Next
            Case 3
                For Each r As Xceed.Grid.DataRow In xgLog.DataRows
                    If r.Cells(6).Value <> "" Then
                        r.Visible = False
                    Else
                        r.Visible = True
                    End If
                Next
            Case 4
                For Each r As Xceed.Grid.DataRow In xgLog.DataRows
                    If r.Cells(7).Value <> "0" Then
                        r.Visible = False
                    Else
                        r.Visible = True
                    End If
                Next
        End Select
        menshowClick(index)
        Exit Sub
err_handler:
        err_msg_simple("menshow", Err.Description)
    End Sub
    ''' <summary>
    ''' Keeps exactly one Show menu item ticked: all five are cleared, then the one matching the
    ''' index is set.
    ''' </summary>
    Public Sub menshowClick(ByVal i As Integer)
        Try
            _menshow_0.Checked = False
            _menshow_1.Checked = False
            _menshow_2.Checked = False
            _menshow_3.Checked = False
            _menshow_4.Checked = False
            Select Case i
                Case 0
                    _menshow_0.Checked = True
                Case 1
                    _menshow_1.Checked = True
                Case 2
                    _menshow_2.Checked = True
                Case 3
                    _menshow_3.Checked = True
                Case 4
                    _menshow_4.Checked = True
            End Select
        Catch excep As System.Exception
        End Try
    End Sub
    Public Sub menstate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menstate.Click
        Try
            opt_log_show_state = Not opt_log_show_state
            show_cols()
        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles variable row height. When on, rows wrap up to 100 pixels and the height-pinning
    ''' handler is removed. When off, every row goes back to rowHeight and the handler is attached
    ''' again.
    ''' </summary>
    Public Sub menvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menvar.Click
        Try
            menvar.Checked = Not menvar.Checked
            If menvar.CheckState <> vbUnchecked Then
                xgLog.DataRowTemplate.MaxHeight = 100
                xgLog.DataRowTemplate.WordWrap = True
                RemoveHandler xgLog.DataRowTemplate.HeightChanged, AddressOf DataRowTemplate_HeightChanged
            Else
                For Each row As Xceed.Grid.DataRow In xgLog.DataRows
                    row.Height = rowHeight
                Next
                AddHandler xgLog.DataRowTemplate.HeightChanged, AddressOf DataRowTemplate_HeightChanged
                xgLog.DataRowTemplate.WordWrap = False
            End If
        Catch excep As System.Exception
            err_msg_simple("dablog > menvar_Click: ", excep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Undoes any height change by setting the row back to rowHeight. It is attached only while
    ''' variable height is off.
    ''' </summary>
    Private Sub DataRowTemplate_HeightChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            CType(sender, Xceed.Grid.DataRow).Height = rowHeight
        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs only for the radio button being checked. Index 0 means autocommit, and any open
    ''' transaction is ended. Index 1 means transaction mode, and one is started if none is open;
    ''' Commit and Rollback menus are visible only in this mode. A database with txn_capable 0 is
    ''' refused, and rechecking index 0 re-enters this handler.
    ''' </summary>
    Private Sub optcommit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcommit.CheckedChanged

        If eventSender.Checked Then

            Dim Index As Short = optcommit.GetIndex(eventSender)
            On Error GoTo err_handler
            mencomm.Visible = (Index = 1)
            menroll.Visible = (Index = 1)
            If db Is Nothing Then Exit Sub
            If Index = 0 Then
                If db.dbobj.InTransaction() Then ' We are about to switch off (autocommit on and transaction mode off)
                    If Len(db_trans(db, False, True)) > 0 Then
                        ToolStripStatusLabel1.Text = errmsg
                    Else
                        ToolStripStatusLabel1.Text = "Transaction mode switched off"
                    End If

                End If
            Else
                If db.txn_capable = 0 Then
                    MsgBox("Your database does not support transactions. Option ignored.")
                    optcommit.Item(0).Checked = True
                    Return
                Else
                    ' The warning appears when bit 2 of txn_capable is clear.
                    If (Not db.txn_capable And 2) <> 0 Then
                        MsgBox("Warning: you can only run Data Manipulation statements (Update/Delete/Insert) if you have Auto Commit Off")
                    End If
                End If

                If db.dbobj.InTransaction() = False Then
                    If Len(db_trans(db, True, True)) > 0 Then
                        ToolStripStatusLabel1.Text = errmsg
                    Else
                        ToolStripStatusLabel1.Text = "Transaction mode switched on"
                    End If
                End If
            End If
            optcommit.Item(Index).Checked = True
            lblmode.Text = "Transaction mode "

            ' The label reports the connection's actual state after the switch, not just the
            ' option chosen.
            If db.dbobj.InTransaction = True Then
                lblmode.Text = lblmode.Text & "set"
            Else
                lblmode.Text = lblmode.Text & "switched off"
            End If

            Exit Sub

err_handler: err_msg_simple("optcommit_Click", Err.Description)
        End If

    End Sub
    Private Sub pictdiv_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Sub pictdiv2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
    End Sub
    ''' <summary>
    ''' Flips the Run? cell: Y becomes N, and any other value (N, Completed, Error and so on)
    ''' becomes Y. It acts only when the current column is column 0.
    ''' </summary>
    Private Sub cell_SingleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If xgLog.Columns(xgLog.Columns.IndexOf(xgLog.CurrentColumn)).Index = 0 Then
                If CType(sender, Xceed.Grid.Cell).Value = "Y" Then
                    xgLog.CurrentCell.Value = "N"
                Else
                    xgLog.CurrentCell.Value = "Y"
                End If
            End If
        Catch excep As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' With Shift held, the selection extends to the new cell; otherwise a new selection starts
    ''' there. This is ignored while rows are being loaded or when no cell is current.
    ''' </summary>
    Private Sub xgLog_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgLog.CurrentCellChanged
        If gridloading = True Then
        ElseIf xgLog.CurrentCell Is Nothing Then
        ElseIf Not gridsel Is Nothing Then
            If My.Computer.Keyboard.ShiftKeyDown = True Then
                gridsel.EndSelection()
            Else
                gridsel.StartSel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the current row's statement and result in the text boxes. When opened from a dbasql
    ''' editor, it moves that editor's caret to the row's source line. A line number of 0 or a blank
    ''' one leaves the caret where it is.
    ''' </summary>
    Private Sub xgLog_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgLog.CurrentRowChanged
        Try
            If xgLog.DataRows.Count < 1 Then Exit Sub
            If xgLog.CurrentRow Is Nothing Then Exit Sub
            Dim r As Integer
            r = xgLog.DataRows.IndexOf(xgLog.CurrentRow)
            txtsql.Text = xgLog.DataRows(r).Cells(2).Value.ToString
            lblerr.Text = xgLog.DataRows(r).Cells(4).Value.ToString
            If Not dbasql_called Is Nothing Then
                Dim rowno As Integer  'Rowno in the GridView, Linenumber in the SQLedit Control
                rowno = CInt(Val(xgLog.DataRows(r).Cells(1).Value))
                If rowno > 0 Then
                    dbasql_called.ec.GoTo(rowno)
                End If
            End If
        Catch excep As System.Exception
            err_msg_simple("dablog > xgLog_CurrentRowChanged: ", excep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Edits in the text box are written straight into the current row's Statement cell.
    ''' comrun_Click reads that cell, so changed text is what runs.
    ''' </summary>
    Private Sub txtsql_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsql.TextChanged
        Try
            Dim t As Integer
            t = xgLog.DataRows.IndexOf(xgLog.CurrentRow)
            If Not xgLog.CurrentRow Is Nothing Then
                xgLog.DataRows(t).Cells(2).Value = txtsql.Text
            End If

        Catch excep As System.Exception

        End Try
    End Sub

    Private Sub txtsql_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsql.Click
        ToolStripStatusLabel1.Text = "Double-click for a larger editing window"
    End Sub
    ''' <summary>
    ''' The shared txtdetail variable carries the text into the larger editing dialog and back. The
    ''' result goes back through txtsql, whose change handler updates the grid.
    ''' </summary>
    Private Sub txtsql_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsql.DoubleClick
        Try
            txtdetail = txtsql.Text
            My.Forms.dbatxtdetail.ShowDialog()
            txtsql.Text = txtdetail
        Catch excep As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Start-at-row control. Rows before the chosen one are flagged N and rows from it onward Y,
    ''' for visible rows only. With 5 rows and a start of 3, rows 0–1 become N and rows 2–4 become
    ''' Y. Values above the row count are reduced to it, and 0 does nothing.
    ''' </summary>
    Private Sub txtstart_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtstart.TextChanged

        On Error GoTo err_handler
        If IsNumeric(txtstart.Text) = False Then Exit Sub
        If Val(txtstart.Text) > xgLog.DataRows.Count Then txtstart.Text = xgLog.DataRows.Count.ToString()
        Dim t As Integer
        t = CInt(Val(txtstart.Text))
        Dim i As Integer
        If t = 0 Then Exit Sub

        'Turn off all rows before this one 
        For i = 0 To t - 1
            If Me.xgLog.DataRows(i).Visible = True Then
                Me.xgLog.DataRows(i).Cells(0).Value = "N"
            End If
        Next i

        For i = t - 1 To Me.xgLog.DataRows.Count - 1
            If Me.xgLog.DataRows(i).Visible = True Then
                Me.xgLog.DataRows(i).Cells(0).Value = "Y"
            End If
        Next i

        numerrs = 0
        ns = 0
        Exit Sub
err_handler: err_msg_simple("strt_chg", Err.Description)
    End Sub

    ''' <summary>
    ''' Moves the start row by one and clamps it to 1..row count. For example, with 4 rows, "u" at 4
    ''' stays 4 and "d" at 1 stays 1. Setting txtstart then reflags the rows through its change
    ''' handler.
    ''' </summary>
    Private Sub VScroll1_Change(ByVal dir As String)
        Try
            Dim v As Integer
            If IsNumeric(txtstart.Text) = False Then Exit Sub
            v = Integer.Parse(txtstart.Text)

            If dir = "u" Then
                v = v + 1
            Else
                v = v - 1
            End If
            If v < 1 Then v = 1
            If v > xgLog.DataRows.Count Then v = xgLog.DataRows.Count
            txtstart.Text = String.Format(CStr(v))
        Catch excep As System.Exception
            err_msg_simple("dbalog > VScroll1_Change: ", excep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' SmallIncrement maps to "d" and SmallDecrement to "u".
    ''' </summary>
    Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        Try
            Select Case eventArgs.Type
                Case System.Windows.Forms.ScrollEventType.SmallIncrement
                    VScroll1_Change("d")
                Case System.Windows.Forms.ScrollEventType.SmallDecrement
                    VScroll1_Change("u")
            End Select
        Catch excep As System.Exception

        End Try
    End Sub

    Private Sub _menscript_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menscript_0.Click
        Try
            Copy_Script(0)
        Catch excep As System.Exception
        End Try

    End Sub

    Private Sub _menscript_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menscript_1.Click
        Try
            Copy_Script(1)
        Catch excep As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a script from the visible rows. A delimiter is appended to each statement that
    ''' isaqtcomm rejects. Rows are joined with CRLF, plus an extra blank line when opt_script_blank
    ''' is on, and no newline follows the last row. With delimiter ";" and rows "select 1" and
    ''' "select 2", the result is "select 1;" CRLF "select 2;". Index 0 replaces the calling
    ''' editor's text; index 1 asks for a file name and saves there.
    ''' </summary>
    Private Sub Copy_Script(ByVal index As Short)
        On Error GoTo err_handler
        Dim filename As String = ""
        ' When loading started partway into a file, the earlier lines were never in the grid and
        ' cannot be copied.
        If Module1.dbalog_file = True And fd_start > 1 Then
            MsgBox("Note: because you have started your script at line " + fd_start.ToString + ", this will not copy the entire script", MsgBoxStyle.Exclamation)
        End If

        If index = 1 Then
            ' The save dialog starts from the loaded script file, then the query's full name, then
            ' script.sql in the query folder. The chosen name becomes queryname_full for the next
            ' save.
            If Module1.dbalog_fname <> "" Then
                filename = Module1.dbalog_fname
            ElseIf queryname_full <> "" Then
                filename = queryname_full
            Else
                filename = opt.querydir.value + "\" + "script.sql"
            End If

            filename = get_save_file_name(filename, "SQL Files (*.sql)|*.sql|DDL Files (*.ddl)|*.ddl|All Files (*.*)|*.*")
            If filename = "" Then
                Exit Sub
            End If
            queryname_full = filename

            If FileReadOnly(filename) = True Then
                MsgBox("Cannot save a Read Only file", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        Dim line As String = ""
        Dim buffer As String = ""
        Dim curpos As Integer = 1
        Dim delim As String = put_semidelim(db)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim t As Short
        For t = 0 To CShort(xgLog.DataRows.Count - 1)
            If (xgLog.DataRows(t).Visible = True) Then ' Need to check for visible row ????
                line = CStr(xgLog.DataRows(t).Cells(2).Value)
                If isaqtcomm(line) = True Then
                Else
                    line = line & delim
                End If

                ' Separators go only between rows by index, so no newline is added after the final
                ' grid row, whether or not it is visible.
                If t < xgLog.DataRows.Count - 1 Then
                    line = line & vbCrLf
                    If opt_script_blank = True Then line = line & vbCrLf
                End If
                addstring(buffer, line, curpos)
            End If
        Next t

        ' addstring leaves curpos one past the last character written, so the buffer is cut to
        ' curpos - 1 characters. When nothing was written it becomes empty.
        If curpos > 1 Then
            buffer = Microsoft.VisualBasic.Left(buffer, curpos - 1)
        Else
            buffer = ""
        End If

        If index = 0 Then
            dbasql_called.ec.Text = buffer
            dbasql_called.ec.MoveToBeginning()
            ' Activating the caller can fail without any harm to the copy, so errors are ignored
            ' from here on.
            On Error Resume Next
            dbasql_called.Activate()
        Else
            save_to_file_net(filename, buffer)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
err_handler:
        err_msg_simple("menscript", Err.Description)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub _menshow_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menshow_0.Click
        Try
            menshow_Click(0)
        Catch excep As System.Exception
        End Try
    End Sub

    Private Sub _menshow_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menshow_1.Click
        Try
            menshow_Click(1)
        Catch excep As System.Exception
        End Try
    End Sub

    Private Sub _menshow_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menshow_2.Click
        Try
            menshow_Click(2)
        Catch excep As System.Exception

        End Try
    End Sub

    Private Sub _menshow_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menshow_3.Click
        Try
            menshow_Click(3)
        Catch excep As System.Exception

        End Try
    End Sub

    Private Sub _menshow_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menshow_4.Click
        Try
            menshow_Click(4)
        Catch excep As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking the Statement column (2) opens the larger editor, the same way
    ''' double-clicking the text box does. Other columns and non-data rows are ignored.
    ''' </summary>
    Private Sub xgLog_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgLog.MouseDoubleClick
        Dim currentcell As Xceed.Grid.Cell
        currentcell = xgLog.CurrentCell
        Try
            If xgLog.DataRows.Count < 1 Then Exit Sub 'Required
            If currentcell Is Nothing Then Exit Sub
            If Not TypeOf xgLog.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
            If xgLog.Columns(xgLog.Columns.IndexOf(xgLog.CurrentColumn)).Index = 2 Then
                txtdetail = txtsql.Text
                My.Forms.dbatxtdetail.ShowDialog()
                txtsql.Text = txtdetail
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected cells by passing gridsel. An empty grid returns before the copy.
    ''' </summary>
    Private Sub mencop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencop.Click
        If xgLog.DataRows.Count < 1 Then Exit Sub
        Try
            do_copy_new_xg(xgLog, ToolStripStatusLabel1, Me, False, gridsel)
        Catch excep As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Strips comments from every row, visible or not, then refreshes the text boxes for the
    ''' current row.
    ''' </summary>
    Private Sub menrcomm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menrcomm.Click
        Try
            For Each row As Xceed.Grid.DataRow In xgLog.DataRows
                Dim x As String = CStr(row.Cells(2).Value)
                x = remove_comments(x, True)
                row.Cells(2).Value = x
            Next
            xgLog_CurrentRowChanged(Nothing, Nothing)
        Catch excep As System.Exception
            err_msg_simple("RemoveComm", excep)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the full result text in a message box; the label is given the same text again
    ''' afterwards.
    ''' </summary>
    Private Sub lblerr_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblerr.DoubleClick
        Try
            Dim s As String = lblerr.Text
            Call msg_box(s, Me, "Result", True)
            lblerr.Text = s
        Catch excep As System.Exception

        End Try
    End Sub
End Class
