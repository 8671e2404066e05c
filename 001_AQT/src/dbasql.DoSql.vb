' Runs the SQL typed in this query window and reports the outcome, and also handles editor,
' column-list, undo and menu chores for the same form. do_sql resets per-run form state (qr, elap,
' last_xg, GridLoading, runningquery) and splits the text through get_sql_text, which fills
' Module1.words. When the statements can run here, each one is either interpreted as a tool
' command or passed to Module1.do_sql_new, and mode changes made by one statement carry over to
' the ones after it. Otherwise the whole script is handed to the dbalog form. Afterwards the
' status bar, autosave, history record and open-transaction warning all read the msg, elap and
' run_ok values left by that loop.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class dbasql
	Inherits System.Windows.Forms.Form

    Public Sub do_sql(ByRef sql As String, ByVal smode As String, ByRef qname As String, ByRef qtime As String, Optional ByRef onlyonestmt As Boolean = False, Optional ByVal processed_ok As Boolean = True, Optional ByVal run_result As String = "", Optional ByVal DisplayGrid As Xceed.Grid.GridControl = Nothing, Optional ByVal DisplayDB As AQTDatabase = Nothing)
        ' A runtime error clears comrunnew, runningquery and GridLoading before leaving, so the
        ' window does not stay stuck in a running state.
        On Error GoTo ErrHandler
        Dim fulltext As String
        Dim write_hist As Boolean
        Dim stmt_no As Short
        Dim newdb As AQTDatabase
        Dim rowcount As Integer
        Dim run_ok As Boolean = False
        Dim comm_msg As String
        Dim msg As String = ""
        rowcount = 0
        stmt_no = 0
        elap = ""
        newdb = Nothing
        Dim run_here As Boolean = False
        Dim showplan_on As Boolean = False
        comm_msg = ""
        write_hist = False
        processed_ok = True
        run_result = ""
        Module1.sql_layoutfile = ""
        fulltext = ""
        ' GridLoading is cleared again at the normal end, in the error handler and at QueryBlank,
        ' but not on the early Exit Sub paths.
        GridLoading = True
        ' Each run gets a fresh query request object; it is passed to do_sql_new or to dbalog, and
        ' elap is read back from it after the statement runs.
        qr = New AQTQueryReq
        qr.button_id = button_id
        qr.sql_window = Me
        qr.queryname = qname
        qr.querytime = qtime
        qr.DisplayGrid = DisplayGrid
        If DisplayDB Is Nothing Then
            DisplayDB = db
        End If
        Module1.procname = ""
        Module1.outseq = 0
        ' The blank test comes before the connection test, so an empty editor reports "Query is
        ' blank" even when no database is connected.
        If Len(Trim(sql)) = 0 Then
            GoTo QueryBlank
        End If
        If DisplayDB Is Nothing Then
            MsgBox("No database connection", MsgBoxStyle.Exclamation)
            statsql.Text = "No database connection"
            processed_ok = False
            run_result = "No database connection"
            Exit Sub
        End If
        write_hist = True
        ' History is skipped when the same trimmed text is rerun on the same database and was not
        ' saved under a name, so repeated runs do not add duplicate records.
        If Module1.SQLHistory.sqltext = Trim(sql) And Module1.SQLHistory.dbs = DisplayDB.Name And Module1.SQLHistory.savedas = "" Then
            write_hist = False
        End If
        If smode = "X" And DisplayDB.aqt_type = "O" And DisplayDB.aqt_type = "3" Then
            write_hist = True
        End If
        Module1.SQLHistory.have_written_record = False
        Module1.SQLHistory.runfrom = "SQL"
        Module1.SQLHistory.Init(DisplayDB, sql, queryname, querytime)
        Module1.gotparms = False
        Dim stmt As String
        Dim stmts() As String
        Dim stmt_count As Integer
        Dim nlines As Integer
        If ModString.strLeft(sql, 6) = "<file>" Then
            do_sql_runfromfile(sql, smode)
        Else
            ' With onlyonestmt the whole text is treated as one statement, with no splitting;
            ' otherwise get_sql_text both fills the word list and decides whether to run inline.
            If onlyonestmt Then
                run_here = True
                Module1.words_count = 1
                Module1.words(1) = sql
            Else
                run_here = get_sql_text(False, DisplayDB, False, fulltext)
            End If
            ' And binds tighter than Or, so this means no statements at all, or exactly one
            ' statement that is empty.
            If Module1.words_count = 0 Or Module1.words_count = 1 And Module1.words(1) = "" Then
                GoTo QueryBlank
            End If
            If run_here Then
                ' Statements are copied into a local 1-based array (slot 0 unused), and the count
                ' is fixed before the loop starts.
                ReDim stmts(Module1.words_count)
                For stmt_no = 1 To Module1.words_count
                    stmts(stmt_no) = Module1.words(stmt_no)
                Next
                stmt_count = Module1.words_count
                For stmt_no = 1 To stmt_count
                    stmt = stmts(stmt_no)
                    ' Tool commands are skipped entirely in explain mode "X"; otherwise parameters
                    ' may be substituted before the command is interpreted.
                    If Module1.isaqtcomm(stmt) Then
                        If smode <> "X" Then
                            If Module1.opt_enable_parms Then
                                stmt = Module2.parms_replace(stmt)
                            End If
                            ' Any non-empty message from a tool command stops the remaining
                            ' statements, and that message becomes the status text.
                            msg = Module2.interpret_aqtcomm(stmt, DisplayDB, newdb, comm_msg, statsql, comabort, abortbutton)
                            ' After an output command, smode becomes "FP" for every later
                            ' statement in this run.
                            If ModExport.is_output_stmt Then
                                smode = "FP"
                            End If
                            elap = ""
                            setmode()
                            If Len(msg) > 0 Then
                                Exit For
                            End If
                        End If
                    Else
                        ' Mode "MP" turns the statement into a select of a text literal, so `x`
                        ' becomes SELECT "tdm: sql x". smode then stays "S" for later statements.
                        If smode = "MP" Then
                            stmt = "SELECT ""tdm: sql " & stmt & """"
                            smode = "S"
                        End If
                        ' Explain for database types Y and R is done by prefixing the statement;
                        ' type M instead uses SHOWPLAN_ALL, which is switched off again after the
                        ' statement.
                        If smode = "X" And (DisplayDB.aqt_type = "Y" Or DisplayDB.aqt_type = "R") Then
                            stmt = "explain " & stmt
                            smode = "S"
                        End If
                        If smode = "X" And DisplayDB.aqt_type = "M" Then
                            msg = Database.SQLExecD(DisplayDB, "set showplan_all on", False, "", True, True, Nothing, 0)
                            smode = "S"
                            showplan_on = True
                        End If
                        If smode <> "X" Then
                            If Module1.dbug Then
                                Module1.mod_trace("run_sql", "---------->", "", "", "", "", "", "", "")
                            End If
                            runningquery = True
                            ' Mode "FT" first asks for a target table name through a dialog. The
                            ' default is tabname_quoted plus "_new", for example orders_new, or
                            ' "newtable" when there is no table. Cancelling leaves without running
                            ' anything.
                            If smode = "FT" Then
                                My.Forms.dbatabexp.db = DisplayDB
                                nlines = ec.Lines.Length
                                My.Forms.dbatabexp.sql = stmt
                                If dbasql_tab Is Nothing Then
                                    My.Forms.dbatabexp.txttable.Text = "newtable"
                                Else
                                    My.Forms.dbatabexp.txttable.Text = dbasql_tab.tabname_quoted & "_new"
                                End If
                                My.Forms.dbatabexp.ShowDialog()
                                If Not Module1.dbatabexp_ok Then
                                    runningquery = False
                                    Exit Sub
                                End If
                            End If
                            ' A locked data window is detached from this form, so this run does
                            ' not feed its results into it.
                            If Not dbasql_dbadata Is Nothing Then
                                If dbasql_dbadata.dbadata_locked Then
                                    dbasql_dbadata.dbadata_dbasql = Nothing
                                    dbasql_dbadata = Nothing
                                End If
                            End If
                            ' Leading comments are stripped only when neither comment-keeping
                            ' option is set for this database.
                            If Not Module1.opt.remove_comments(DisplayDB) And Not Module1.opt.sql_retain_comments_at_top(DisplayDB) Then
                                stmt = ModString.remove_comments_from_start_of_sql(stmt)
                            End If
                            ' last_xg is cleared so that the grid wiring below only acts on a grid
                            ' set during this statement's run.
                            last_xg = Nothing
                            qr.queryname = qname
                            qr.querytime = qtime
                            If Not pausebutton Is Nothing Then
                                pausebutton.Visible = Module1.opt.allow_more_rows(DisplayDB) And Not showdata
                            End If
                            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                            ' The parentheses around maxrows and maxcol make VB pass those values
                            ' by value, so do_sql_new cannot change the option values.
                            Module1.do_sql_new(DisplayDB, stmt, (Module1.opt.maxrows(DisplayDB)), (Module1.opt.maxcol(DisplayDB)), Nothing, smode, run_ok, msg, rowcount, False, statsql, comabort, Nothing, False, sql_syntax, True, False, True, Me, dbasql_dbadata, False, False, 1, False, 1, False, showplan_on, True, False, True, False, False, False, Nothing, False, False, Nothing, Module1.sql_layoutfile, Nothing, Nothing, abortbutton, pausebutton, qr, "")
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            ' For a displayed select, the first cell is made current and the
                            ' selection-changed handler is called directly. Then mouse handlers
                            ' are hooked onto the header cells and columns, and drag-select
                            ' handlers are added when that option is on.
                            If showdata And smode = "S" Then
                                If Not qr Is Nothing Then
                                    elap = qr.elap
                                End If
                                If Not last_xg Is Nothing Then
                                    If last_xg.DataRows.Count > 0 Then
                                        last_xg.CurrentCell = last_xg.DataRows(0).Cells(0)
                                        xg_CurrentCellChanged(Nothing, Nothing)
                                    End If
                                    For Each cell As Xceed.Grid.Cell In CType(ModGrid.grid_get_column_manager_row(last_xg), Xceed.Grid.CellRow).Cells
                                        AddHandler cell.MouseDown, AddressOf ColumnManagerRow1_MouseDown
                                        AddHandler cell.MouseUp, AddressOf ColumnManagerRow1_MouseUp
                                    Next
                                    For Each col As Xceed.Grid.Column In last_xg.Columns
                                        AddHandler col.VisibleIndexChanged, AddressOf ColVisibleIndexChanged
                                    Next
                                    If Module1.opt.enable_drag_select.value Then
                                        For Each tcell As Xceed.Grid.Cell In last_xg.DataRowTemplate.Cells
                                            AddHandler tcell.MouseMove, AddressOf xg_Cell_MouseMove
                                        Next
                                    End If
                                End If
                            End If
                            If Not pausebutton Is Nothing Then
                                pausebutton.Visible = False
                            End If
                            If Not abortbutton Is Nothing Then
                                abortbutton.Enabled = False
                            End If
                            comabort.Enabled = False
                            If Not qr Is Nothing Then
                                elap = qr.elap
                            End If
                            runningquery = False
                            dbasql_return_parms = Module1.return_parms
                            menproc2.Visible = Not (Module1.return_parms = "")
                            processed_ok = run_ok
                            run_result = msg
                            If Module1.opt.MsgOnError(db) And Not run_ok And Not (msg = "") Then
                                MsgBox(msg)
                            End If
                        Else
                            ' In explain mode the statement goes to do_expl, which also receives
                            ' the history flag.
                            msg = do_expl(stmt, write_hist)
                        End If
                        If showplan_on Then
                            msg = Database.SQLExecD(DisplayDB, "set showplan_all off", False, "", True, True, Nothing, 0)
                        End If
                    End If
                Next
            Else
                ' When get_sql_text says the text cannot run here, the script goes to the dbalog
                ' window. Explain is refused because it needs a single statement.
                If smode = "X" Then
                    MsgBox("Cannot do EXPLAIN with multiple SQL statements. Select a single statement")
                    Exit Sub
                End If
                Module1.dbalog_file = False
                Module1.dbalog_run = False
                My.Forms.dbalog.smode = smode
                My.Forms.dbalog.queryname = Module2.get_short_queryname(qname)
                My.Forms.dbalog.queryname_full = qname
                My.Forms.dbalog.db = DisplayDB
                My.Forms.dbalog.syntaxonly = sql_syntax
                My.Forms.dbalog.dbasql_called = Me
                ' Abort is enabled only while dbalog loads the script into its grid.
                set_abort_enabled(True)
                My.Forms.dbalog.xgLog.DataRows.Clear()
                My.Forms.dbalog.loadgrid_xg(fulltext, False, True)
                set_abort_enabled(False)
                My.Forms.dbalog.qr = qr
                My.Forms.dbalog.button_id = button_id
                My.Forms.dbalog.Show()
                My.Forms.dbalog.Activate()
                msg = "Ran multiple statements"
                elap = ""
                smode = ""
                ' When scripts are recorded in history elsewhere, this run does not write its own
                ' record.
                If Module1.opt.hist_inc_script(DisplayDB) Then
                    write_hist = False
                End If
            End If
        End If
        ' outseq was reset to 0 at the start, so a positive value means this run produced output
        ' data, and its message is shown unless the mode is "W".
        If Module1.outseq > 0 And Not (smode = "W") Then
            ModExport.get_data_file_msg()
        End If
        If Len(msg) = 0 Then
            msg = comm_msg
        End If
        ' A message with more than three CRLFs is flattened with Chr(1) separators for the status
        ' bar. For example, four result lines become one line, and the line breaks are restored
        ' when the message is written to history.
        If ModString.count_char(msg, vbCrLf) > 3 Then
            msg = Replace(msg, vbCrLf, Chr(1))
        End If
        ' The elapsed time is appended only when both it and the message are non-empty, giving for
        ' example "5 rows (0.3 secs)".
        If Len(elap) = 0 Then
            statsql.Text = msg
        Else
            If Len(msg) = 0 Then
                statsql.Text = ""
            Else
                statsql.Text = msg & " (" & elap & " secs)"
            End If
        End If
        ' Autosave needs a successful run and a current query name; (ec.Text) is passed by value.
        If Module1.opt.autosave(DisplayDB) And run_ok And Not (queryname = "") Then
            sql_query_save(queryname, (ec.Text), False, False)
        End If
        ' have_written_record stops a second history record when one was already written during
        ' the run.
        If write_hist Then
            If Not Module1.SQLHistory.have_written_record Then
                Module1.SQLHistory.result = Replace(msg, Chr(1), vbCrLf)
                Module1.SQLHistory.elapsed = elap
                Module1.history_write_one(Module1.history_filename_new, Module1.SQLHistory.To_String(Module1.opt.hist_sql_length.value))
            End If
        End If
        sql_syntax = False
        ' When transaction prompting is on, a transaction that is still open with updated rows
        ' triggers a warning message.
        If Not (DisplayDB Is Nothing) And Module1.opt.prompt_tran.value Then
            If Not DisplayDB.dbobj Is Nothing AndAlso (DisplayDB.dbobj.InTransaction() And DisplayDB.dbobj.NumRowsUpdated > 0) Then
                MsgBox(Module2.do_msg(4, DisplayDB))
            End If
        End If
        GridLoading = False
        Exit Sub
ErrHandler:
        Module1.err_msg_simple("dbasql_do_sql", Err.Description, "")
        comrunnew.Enabled = True
        runningquery = False
        GridLoading = False
        Exit Sub
' Reached by GoTo when the text or the statement list is blank; nothing runs and no history is
' written.
QueryBlank:
        statsql.Text = "Query is blank"
        GridLoading = False
    End Sub

    Public Sub ed_goto_endline()
        ec.MoveToEnd()
    End Sub

    ''' <summary>
    ''' reset_sql calls this after loading a table's default SQL.
    ''' </summary>
    Public Sub ed_goto_end()
        ec.MoveToLineEnd()
    End Sub

    Private Function unused_get_text(Optional ByRef maxlines As Integer = 0) As String
        Return ""
    End Function

    ''' <summary>
    ''' Builds tlist as a comma list of the selected columns, each formatted for the database and
    ''' prefixed with txttabid when usetabid is set. For example, with alias t and columns a and b
    ''' selected, tlist is "t.a, t.b". With nothing selected it falls back to lstcol.Text, without
    ''' the prefix.
    ''' </summary>
    Private Sub get_tlist(Optional ByRef usetabid As Boolean = False)
        tlist = ""
        Dim colname As String
        Dim idx As Short
        Dim prefix As String
        If usetabid And Len(txttabid.Text) > 0 Then prefix = txttabid.Text & "." Else prefix = ""
        For idx = 0 To lstcol.Items.Count - 1
            colname = Module1.format_col_name(db, VB6.GetItemString(lstcol, idx), False, False)
            If Not (prefix = "") Then colname = prefix & colname
            If lstcol.GetSelected(idx) Then tlist = tlist & IIf(Len(tlist) = 0, "", ", ") & colname
        Next
        If tlist = "" Then
            tlist = Module1.format_col_name(db, (lstcol.Text), False, False)
        End If
    End Sub

    ''' <summary>
    ''' Restores the editor text and query name of a numbered change by scanning undo slots 0 to 10.
    ''' Numbers above max_change_no are reported as too high, and 0 is ignored silently.
    ''' </summary>
    Private Sub get_undoredo(ByRef cno As Short)
        Dim idx As Short
        If cno > max_change_no Then
            statsql.Text = "Change " & CStr(cno) & " too high"
        Else
            If cno = 0 Then
                Exit Sub
            End If
            For idx = 0 To 10
                If undo_hist(idx).change_no = cno Then
                    statsql.Text = "Change " & CStr(cno) & " retrieved"
                    curr_change_no = cno
                    ec.Text = undo_hist(idx).txt
                    set_query(undo_hist(idx).qname, "")
                    comrunnew.Focus()
                    Exit Sub
                End If
            Next
            statsql.Text = "Change " & CStr(cno) & " not found"
        End If
    End Sub

    ''' <summary>
    ''' Fills the actions menu from sysadmin for the current database group. The menu is rebuilt
    ''' only when the group differs from the one cached in actions_dbg, and nothing happens when no
    ''' database is set.
    ''' </summary>
    Private Sub load_actions()
        Dim flags(10) As Short
        On Error GoTo ErrHandler
        Dim actions As Collection
        Dim action As admactionobj
        Dim idx As Short = 0
        Dim image As String
        Dim item_no As Short = 0
        image = ""
        ModString.init_array_int(flags)
        If db Is Nothing Then
            Exit Sub
        End If
        ' Object.Equals also returns True when both groups are Nothing, so an unset group is not
        ' reloaded twice.
        If Object.Equals(actions_dbg, db.db_group) Then
            Exit Sub
        End If
        actions_dbg = db.db_group
        actions = New Collection
        sysadmin.get_actions_for_obj(db, "sql", actions)
        For Each action In actions
            ' Menu items are created only when more actions exist than loaded items; existing
            ' items are reused by index.
            If Not (item_no < mencre.Count()) Then
                mencre.Load(item_no)
            End If
            image = sysadmin.admin_get_image(action)
            mencre(item_no).Text = "&" & action.title
            mencre(item_no).Visible = True
            mencre(item_no).Tag = action.actionno
            item_no = item_no + 1
        Next
        mencret.Visible = item_no > 0
        ' Leftover items are hidden only when at least one action exists. With zero actions the
        ' parent menu is hidden, so its items do not show anyway.
        If item_no > 0 Then
            For idx = item_no To mencre.Count() - 1
                mencre(idx).Visible = False
            Next
        End If
        Exit Sub
ErrHandler:
        Module1.err_msg_simple("load_actions: ", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Loads the toolbar database combo and marks it unchanged. It returns quietly when the toolbar
    ''' has no "dbslist" item, and clears db when the load leaves nothing selected.
    ''' </summary>
    Private Sub load_dbs_list()
        On Error GoTo ErrHandler
        If ts.Items("dbslist") Is Nothing Then
            Exit Sub
        End If
        Dim cmb As ComboBox
        Dim tscmb As ToolStripComboBox = CType(ts.Items("dbslist"), ToolStripComboBox)
        cmb = tscmb.ComboBox
        dbasql_cmbdbs_changed = False
        Module1.Databases.LoadComboBox(cmb, db, False)
        If cmb.SelectedItem Is Nothing Then
            db = Nothing
        End If
        AddHandler cmb.SelectedIndexChanged, AddressOf dbs_clicked
        ModString.Set_CMB_Width(cmb)
        Exit Sub
ErrHandler:
        Module1.err_msg_simple("ld_dbs", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Switches the window to the database picked in the combo. The editor selection is saved first
    ''' as virtual line and column positions and reapplied afterwards, so the user's selection
    ''' survives the switch.
    ''' </summary>
    Private Sub dbs_clicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim endcol As Integer
        Dim cmb As ComboBox
        Dim startcol, endline, startline As Integer
        Dim has_sel As Boolean
        Try
            cmb = CType(sender, ComboBox)
            has_sel = False
            If Not ec.Selection Is Nothing Then
                startcol = ec.Selection.Start.VirtualColumn
                startline = ec.Selection.Start.VirtualLine
                endcol = ec.Selection.End.VirtualColumn
                endline = ec.Selection.End.VirtualLine
                has_sel = True
            End If
            set_database(Module1.Databases.GetComboItem(cmb))
            If has_sel Then ec.SetSelection(startcol, startline, endcol, endline)
        Catch ex As Exception
            Module1.err_msg_simple("dbasql_new > dbs_clicked: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Refills the SQL keyword and operator lists from slots 1 to 30 of the module arrays, skipping
    ''' empty slots, so blank entries never appear.
    ''' </summary>
    Private Sub load_lists()
        lstsql.Items.Clear()
        Dim idx As Short
        For idx = 1 To 30
            If Len(Module1.lstsql_array(idx)) > 0 Then lstsql.Items.Add(Module1.lstsql_array(idx))
        Next
        lstop.Items.Clear()
        For idx = 1 To 30
            If Len(Module1.lstop_array(idx)) > 0 Then lstop.Items.Add(Module1.lstop_array(idx))
        Next
    End Sub

    ''' <summary>
    ''' Fills the column list for a table in cols_sorted order. Because no column is selected
    ''' afterwards, the value list, column status fields and column buttons are reset.
    ''' </summary>
    Private Sub loadcollist(ByVal tab As QTab)
        lstcol.Items.Clear()
        For Each col As QTabCol In GetColumnList(tab, cols_sorted)
            lstcol.Items.Add(col)
        Next
        collist_tab = tab
        comvals.Enabled = False
        comconsts.Enabled = False
        comex.Enabled = False
        selected_col = Nothing
        ctype_Renamed = ""
        lstval.Items.Clear()
        statcol1.Text = ""
        statcol2.Text = ""
        statcol3.Text = ""
        set_col_buttons()
    End Sub

    ''' <summary>
    ''' Loads query text into the editor and starts a fresh change and undo history. A named file
    ''' also sets the query name, and for non-DL files its timestamp and read-only flag; query
    ''' history is rebuilt only when a name is given.
    ''' </summary>
    Private Sub open_query(ByRef fname As String, ByRef sql As String, Optional ByRef clearundo As Boolean = True)
        On Error GoTo ErrHandler
        ec.Text = sql
        ec.MoveToBeginning()
        ResetChanges()
        set_undoredo()
        If Len(fname) <> 0 Then
            If Not ModDocLoc.IsDLFile(fname) Then
                set_query(fname, Module2.FileDateTimeS(fname))
                If ModFile.FileReadOnly(fname) Then
                    query_read_only = True
                End If
            Else
                set_query(fname, "")
                query_read_only = False
            End If
            build_query_hist()
        End If
        Exit Sub
ErrHandler:
        MsgBox("Unable to open query " & fname & vbCrLf & Err.Description)
    End Sub

    ''' <summary>
    ''' Replaces the editor text with the current table's default SQL. This happens only when
    ''' check_file_save returns False and check_dbasql_tab confirms a table, and a table with no
    ''' columns is reported as not found.
    ''' </summary>
    Private Sub reset_sql()
        If Not check_file_save() Then
            If Not check_dbasql_tab() Then
                Exit Sub
            End If
            If dbasql_tab.Cols.Count = 0 Then
                statsql.Text = "Could not find table " & dbasql_tab.tabname_quoted
            Else
                set_text((dbasql_tab.SQL))
                set_query("", "")
                ed_goto_end()
                lastinsert = ""
            End If
        End If
    End Sub

End Class
