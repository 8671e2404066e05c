' Handles the query builder form's menu and option events. Most handlers change form state, such
' as the selected join, a formatting index or the loaded query file, and then call gensql(db) to
' rebuild the SQL text. The file handlers share queryname, querytime, query_read_only,
' sql_modified and query_sql, so that Open, Reopen, Save and Save As agree on which file is loaded
' and when it was last written. RunQuery is the single execution path. It runs any leading AQT
' comment commands, then the comment-stripped statement through do_sql_new, and reports the
' outcome on statmsg.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class dbagui
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The five menjt items are handled as a radio group of four join types. Clicking an unchecked
	''' item checks it and clears the other three. Clicking the checked item unchecks it, so item 0
	''' is re-checked and used instead. Example: with 0 checked, clicking 2 leaves only 2 checked;
	''' clicking 2 again falls back to 0.
	''' </summary>
	Sub menjt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menjt.Click, _menjt_0.Click, _menjt_1.Click, _menjt_2.Click, _menjt_3.Click
		Dim Checkedndx As Short
		Dim ndx, t As Short
		' This runs before On Error is set, so a failure here goes to the caller rather than to
		' err_handler.
		ndx = menjt.GetIndex(eventSender)
		On Error GoTo err_handler
		menjt(ndx).Checked = Not menjt(ndx).Checked
		
		If menjt(ndx).Checked Then
			Checkedndx = ndx
			' The bound 3 matches the four indexed items _menjt_0 to _menjt_3.
			For t = 0 To 3
				If t <> ndx Then menjt(t).Checked = False
			Next t
		Else 
			menjt(0).Checked = True
			Checkedndx = 0
		End If
		
		' With no join selected only the checkmarks change and no SQL is regenerated.
		If selectedjoin Is Nothing = False Then
			selectedjoin.jointype = jtype_tochar(Checkedndx)
			gensql(db)
		End If
		
		Exit Sub
		
err_handler: 
		err_msg_simple("menjt", Err.Description, "")
	End Sub
	
	''' <summary>
	''' The options dialog opens modally on its general tab for this form's database.
	''' </summary>
	Sub menopt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopt.Click
		On Error Resume Next
		opt_flag = "N"
		dbaoptions.start_tab = "gen"
		dbaoptions.db = db
		dbaoptions.ShowDialog()
	End Sub
	
	''' <summary>
	''' Discards the current edits by reloading the named query from disk.
	''' </summary>
	Sub menreopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreopen.Click
		Dim lsql As String
		Dim ans As Boolean
		On Error GoTo err_handler
		
		lsql = ""
		' An unsaved query has no file to reload, so nothing happens.
		If queryname = "" Then Exit Sub
		query_read(queryname, False, lsql, ans, False, Nothing)
		If ans = True Then
			sql = lsql
			' Rebuilds the builder from sql. query_sql and querytime then become the new baseline
			' for later modified and changed-on-disk checks.
			setgui(0)
			sql_modified = False
			query_sql = txtsql.Text
			querytime = FileDateTimeS(queryname)
			set_caption()
		End If
		Exit Sub
		
err_handler: 
		err_msg_simple("gui_reopen", Err.Description, "")
	End Sub
	
	Sub menresults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menresults.Click
		On Error Resume Next
		' Only brings an existing results window forward and never creates one.
		If dbadata_form Is Nothing Then Exit Sub
		dbadata_form.Activate()
	End Sub
	
	Sub menrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrun.Click
		RunQuery(txtsql.Text, db, "S", queryname, querytime)
	End Sub
	
    ''' <summary>
    ''' DisplayGrid is optional and is handed to do_sql_new through the request object, together
    ''' with the query name, time and full text.
    ''' </summary>
    Private Sub RunQuery(ByVal sqlline As String, ByVal rundb As AQTDatabase, ByVal runmode As String, ByVal pass_queryname As String, ByVal pass_querytime As String, Optional ByVal DisplayGrid As Xceed.Grid.GridControl = Nothing)
		Dim nrows As Integer
		Dim dur As String
		Dim doquit As Boolean
		Dim msg As String
		dur = ""
		
		On Error GoTo err_handler
		
		msg = ""
		' A closed connection stops the run before any prompt or execution.
		If dbsactive = False Then
			MsgBox("Cannot run the query as the database connection has been closed")
            Exit Sub
        End If

        ' The prompt is driven by the builder's statement type, not by parsing sqlline.
        If QB.StmtType <> "S" Then
            If MsgBox("You are about to run a non-Select statement. Do you want this to go ahead?" & vbNewLine & "Note: you can change your statement type in Options->Statement Type.", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        End If
        If Not sql_syntax Then

            Dim c As String, coll As Collection

            ' Each line of the leading comments that isaqtcomm recognises is executed as its own
            ' statement before the main query runs.
            c = get_start_comments(db, sqlline)

            coll = splitup_line_coll(c, vbNewLine, True, False, False, "", False, False, False, False)
            Dim sqltext As String
            For Each c In coll
                If isaqtcomm(c) Then
                    sqltext = c
                    do_sql_new(rundb, sqltext, opt.maxrows(rundb), opt.maxcol(rundb), Nothing, runmode, doquit, msg, nrows, False, statmsg, comabort, Nothing, False, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
                End If
            Next

        End If
        new_smode = ""
        outseq = 0
        ' sql_syntax is true only in mode "X". It is passed into do_sql_new and cleared again
        ' after the run.
        sql_syntax = (runmode = "X")

        SQLHistory.runfrom = "Query Builder"

        ' req is read back after do_sql_new, at least for the elapsed time shown in the status
        ' bar.
        Dim req As New AQTQueryReq
		req.qb_window = Me
        ' The stop button, when present on the toolbar, is enabled only for the length of the
        ' do_sql_new call.
        If ts.Items("stop") IsNot Nothing Then
            Me.ts.Items("stop").Enabled = True
        End If

        req.queryname = pass_queryname
        req.querytime = pass_querytime
        req.DisplayGrid = DisplayGrid
        req.FullSQL = sqlline
        ' FullSQL keeps the comments while the executed text has them removed.
        sqlline = remove_comments(sqlline, False)

        do_sql_new(rundb, sqlline, opt.maxrows(rundb), opt.maxcol(rundb), Nothing, runmode, doquit, msg, nrows, False, statmsg, comabort, Nothing, False, sql_syntax, True, False, True, Nothing, Nothing, False, False, 1, False, 1, opt.hist_inc_gui(rundb), False, False, False, True, False, False, False, Me, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, req, "")

        If Me.ts.Items("stop") IsNot Nothing Then
            Me.ts.Items("stop").Enabled = False
        End If

        ' The handlers are removed before being added so that each header cell ends up with
        ' exactly one subscription when the same grid is reused. RemoveHandler on a handler that
        ' is not attached does nothing.
        If current_xg Is Nothing = False Then
            'find the new cols we added to the tab and make sure the columns process the mouse as well
            For Each c As Xceed.Grid.Cell In grid_get_column_manager_row(current_xg).Cells
                RemoveHandler c.MouseDown, AddressOf ColumnManagerRow1_MouseDown
                RemoveHandler c.MouseUp, AddressOf ColumnManagerRow1_MouseUp
                AddHandler c.MouseDown, AddressOf ColumnManagerRow1_MouseDown
                AddHandler c.MouseUp, AddressOf ColumnManagerRow1_MouseUp
            Next
        End If

        dur = req.elap
		If runmode = "FP" Then get_data_file_msg()
        ' Example: msg "10 rows" with elap "1.5" gives "10 rows (1.5 secs)", and an empty elap
        ' gives just "10 rows".
        If dur = "" Then
            Me.statmsg.Text = msg
        Else
            Me.statmsg.Text = msg & " (" & dur & " secs)"
        End If
        sql_syntax = False
        ' Autosave needs the option on, doquit set by do_sql_new and a named query. It saves the
        ' editor text, comments included, not the executed line.
        If opt.autosave(rundb) And doquit And (pass_queryname <> "") Then sql_query_save(pass_queryname, txtsql.Text, False)

        Exit Sub

err_handler:
		err_msg_simple("menrun", Err.Description, "")
	End Sub
	
	Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
		On Error GoTo err_handler
		' An unnamed or read-only query is redirected to Save As.
		If Len(queryname) = 0 Or query_read_only = True Then
			mensaveas_Click(mensaveas, New System.EventArgs())
			Exit Sub
		End If
		
		' If the file has changed on disk since it was loaded or saved, the user is warned and
		' nothing is written.
		If SameTime(queryname, querytime) = False Then
			query_save_warning()
			Exit Sub
		End If
		
		sql_query_save(queryname, txtsql.Text, True)
		Exit Sub
		
err_handler: 
	End Sub
	
	Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		
		On Error Resume Next
		Close()
	End Sub
	
	Sub menconn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menconn.Click
		dbamdi.database_connect(Nothing, False, False)
	End Sub
	
	''' <summary>
	''' Removes the selected join from the builder and then refreshes the join list, the SQL and the
	''' drawing, in that order.
	''' </summary>
	Sub menjoindel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menjoindel.Click
		Dim tj As QJoin
		On Error GoTo err_handler
		
		If selectedjoin Is Nothing Then Exit Sub
		' The join is held in tj so the deletion uses the join chosen from the menu, whatever
		' reset_selected_join does to selectedjoin.
		tj = selectedjoin
		reset_selected_join()
		QB.DeleteJoin(tj)
		build_joinlist()
		gensql(db)
		do_repaint()
		Exit Sub
		
err_handler: 
		err_msg_simple("joindel", Err.Description, "")
	End Sub
	
	Sub menjoindet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menjoindet.Click
		On Error GoTo err_handler
		
		If selectedjoin Is Nothing Then
			emsg("menjoindet")
			Exit Sub
		End If
		
		' The join dialog is set up in mode "m" with the current join and runs modally. A false
		' dbajoin_return means nothing changed, so the refresh below is skipped.
		dbajoin.joinmode = "m"
		dbajoin.QB = QB
		dbajoin.passjoin = selectedjoin
		dbajoin.fgui = Me
		dbajoin.db = db
		dbajoin.ShowDialog()
		If dbajoin_return = False Then
			Exit Sub
		End If
		
		build_joinlist()
		reset_selected_join()
		gensql(db)
		
		Exit Sub
err_handler: 
		err_msg_simple("joindet", Err.Description, "")
	End Sub
	
	Sub mennew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennew.Click
		Dim ws As Short
		Dim t As Short
		Dim max_ws As Short
		Dim tgui As dbagui
		Dim new_gui As dbagui
		On Error GoTo err_handler
		
		' Only registration types "R" and "X" may open more builder windows.
		If (regtype <> "R") And (regtype <> "X") Then
			MsgBox(unreg)
			Exit Sub
		End If
		window_savepos_simple(Me, 2, 7, False, 0, 0)
		
		new_gui = New dbagui()
		new_gui.db = db
		new_gui.dbname = dbname
		
		' The new window gets a number one higher than the largest among open dbagui forms.
		' Example: with windows 1 and 3 open, the new one is 4.
		max_ws = 0
		For t = 0 To My.Application.OpenForms.Count - 1
			
			If My.Application.OpenForms.Item(t).Name = "dbagui" Then
				tgui = My.Application.OpenForms.Item(t)
				ws = tgui.dbagui_num
				If ws > max_ws Then max_ws = ws
			End If
			
		Next t
		
		new_gui.dbagui_num = max_ws + 1
		' The copied SQL is prefixed with get_tabpos, the same prefix written on save.
		new_gui.sql = get_tabpos & sql
		new_gui.viewowner = ""
		new_gui.setgui(0)
		new_gui.Show()
		new_gui.Activate()
		Exit Sub
		
err_handler: 
		err_msg_simple("mennew", Err.Description, "")
	End Sub
	
	Sub mennewtab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennewtab.Click
		newtab_querytabnum = querytabnum
		add_table("I", True)
	End Sub
	
	''' <summary>
	''' Open returns early when check_file_save reports the current query should not be replaced.
	''' </summary>
	Sub menopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopen.Click
		Dim filt As String
		Dim sql As String
		Dim ok As Boolean
		On Error GoTo err_handler
		
		sql = ""
		If check_file_save() Then Exit Sub
		
		dbasave_fname = queryname
		filt = "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
		
		' A file name comes from one of three sources: the DL interface, the standard open dialog
		' when opt.dialog is set, or the program's own dbasave form in read mode "R".
		If opt.DLEnableInterface.value Then
			dbasave_fname = DLShowOpenDialog(filt, 1, False, errmsg)
			If errmsg <> "" Then
				MsgBox(errmsg)
			End If
			If dbasave_fname = "" Then Exit Sub
		Else 
			If opt.dialog(db) = True Then
				dlgOpen.Filter = filt
				dlgOpen.FileName = dbasave_fname
				dlgOpen.FilterIndex = 1
				If dlgOpen.ShowDialog = System.Windows.Forms.DialogResult.OK Then
					' Keeping the save dialog's name in step means a later Save As starts from the
					' opened file.
					dlgSave.FileName = dlgOpen.FileName
					dbasave_fname = dlgOpen.FileName
				Else 
					Exit Sub
				End If
			Else 
				dbasave.smode = "R"
				dbasave.db = db
				dbasave.ShowDialog()
				If dbasave_ok = False Then Exit Sub
				query_read_only = False
			End If
		End If
		query_read(dbasave_fname, True, sql, ok, False, Nothing)
		
		If ok Then
			queryname = dbasave_fname
			menreopen.Enabled = True
			txtsql.Text = sql
			' Me is needed because the local sql hides the form's sql field.
			Me.sql = sql
			setgui(0)
			sql_modified = False
			query_sql = txtsql.Text
			querytime = FileDateTimeS(queryname)
			' A read-only file makes a later Save go through Save As.
			query_read_only = FileReadOnly(queryname)
			set_caption()
		End If
		Exit Sub
		
err_handler: 
	End Sub
	
	Sub menremem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menremem.Click
		sql_save_join(db, selectedjoin)
		reset_selected_join()
	End Sub
	
	''' <summary>
	''' Save As builds the text to write, then asks for a name through the same three dialog sources
	''' as Open, with dbasave in mode "S".
	''' </summary>
	Sub mensaveas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensaveas.Click
		Dim filt As String
		Dim wrote As Boolean
		On Error GoTo err_handler
		
		dbasave_fname = queryname
		savesql = get_tabpos & txtsql.Text
		' Line endings are normalised only when the text has no CRLF at all. Example: "a" LF "b"
		' becomes "a" CRLF "b", while text already holding one CRLF is left untouched.
		If VB.InStr(savesql, vbCrLf) = 0 Then savesql = Replace(savesql, vbLf, vbCrLf)
		filt = "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
		
		If opt.DLEnableInterface.value Then
			errmsg = ""
			dbasave_fname = DLShowSaveDialog(filt, 1, False, "")
			If errmsg <> "" Then
				MsgBox(errmsg)
			End If
			If dbasave_fname = "" Then Exit Sub
		Else 
			If opt.dialog(db) = True Then
				dlgSave.Filter = filt
				dlgSave.FileName = dbasave_fname
				dlgSave.FilterIndex = 1
				If dlgSave.ShowDialog = System.Windows.Forms.DialogResult.OK Then
					dlgOpen.FileName = dlgSave.FileName
					dbasave_fname = dlgOpen.FileName
				Else 
					Exit Sub
				End If
			Else 
				dbasave.smode = "S"
				dbasave.db = db
				dbasave.ShowDialog()
				If dbasave_ok = False Then Exit Sub
			End If
		End If
		
		' The name, caption and message change only when saving under a new name. querytime is
		' refreshed on any successful save so the next Save's SameTime check passes.
		If query_save(dbasave_fname, querytime, savesql, False, True, False, wrote) Then
			If queryname <> dbasave_fname Then
				queryname = dbasave_fname
				menreopen.Enabled = True
				set_caption()
				save_msg(dbasave_fname, wrote)
			End If
			querytime = FileDateTimeS(dbasave_fname)
		End If
		query_read_only = False
		Exit Sub
		
err_handler: 
	End Sub
	
	''' <summary>
	''' Opens the SQL editor with this query, reusing the editor form or creating a new one when it
	''' is missing or disposed.
	''' </summary>
	Sub mensql_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensql.Click
		Dim dumtab As String
		Dim asql As String
		Dim t As QTab
		
		On Error GoTo err_handler
		
		asql = get_tabpos & txtsql.Text
		
		dumtab = ""
		' Only the first table is taken. dumtab stays empty for a query with no tables.
		For	Each t In QB.QTabs
			dumtab = t.tabname_quoted
			Exit For
		Next t
		
		If dbasql_form Is Nothing Then
			dbasql_form = dbamdi.getsqlform(False, True)
		Else 
			If dbasql_form.IsDisposed Then dbasql_form = dbamdi.getsqlform(False, True)
		End If
		
		If dbasql_form.check_file_save() = True Then Exit Sub
		' With the connection closed, the editor receives no database and the user is told it
		' cannot switch to it.
		If dbsactive = False Then
			dbasql_form.setvars(asql, Nothing, dumtab, "", "", queryname, querytime, False, True, True, 0, False, True)
			MsgBox("Note: cannot switch to database " & dbname & " as this is no longer active")
		Else 
			dbasql_form.setvars(asql, db, dumtab, "", "", queryname, querytime, False, True, True, 0, False, True)
		End If
		dbasql_form.query_read_only = query_read_only
        dbasql_form.ed_goto_endline()
		
		dbasql_form.Show()
		dbasql_form.Activate()
		
		Exit Sub
		
err_handler: 
		err_msg_simple("mensql", Err.Description, "")
		
	End Sub
	
	''' <summary>
	''' Pastes the query into the SQL editor through the clipboard.
	''' </summary>
	Sub mensqlp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensqlp.Click
		Dim cliptext As String
		On Error GoTo err_handler
		
		If dbasql_form Is Nothing Then dbasql_form = dbamdi.getsqlform(False, True)
		If dbasql_form.IsDisposed Then dbasql_form = dbamdi.getsqlform(False, True)
		
		' Earlier clipboard text is kept and put back after the paste. Empty earlier text leaves
		' the clipboard cleared.
		cliptext = My.Computer.Clipboard.GetText
		My.Computer.Clipboard.Clear()
		My.Computer.Clipboard.SetText(txtsql.Text)
		dbasql_form.ec.Paste()
		
		My.Computer.Clipboard.Clear()
		If cliptext <> "" Then My.Computer.Clipboard.SetText(cliptext)
		
		dbasql_form.Show()
		dbasql_form.Activate()
		Exit Sub
err_handler: 
		err_msg_simple("gui_replace", Err.Description, "")
	End Sub
	
	Sub mentabadd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentabadd.Click
		On Error Resume Next
		add_table("I", False)
	End Sub
	
	Sub mentabrel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentabrel.Click, menaddr.Click
		add_related_tables()
	End Sub
	
	Sub mentabtype_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentabtype.Click, mentabe.Click
		Dim tn, t1, nm, snm, schema, fulltab As String
		Dim ndx As Short
		On Error GoTo err_handler
		
		tn = ""
		ndx = 0
		fulltab = ""
		nm = ""
		t1 = ""
		snm = ""
		schema = ""
		
		' An empty or blank name cancels.
		tn = InputBox("Name of the table to be added to the query")
		tn = Trim(tn)
		If tn = "" Then Exit Sub
		
		split_tabname(db, tn, nm, t1, False, snm, schema)
		fulltab = get_tabname(db, nm, t1, True, snm, False, False, schema)
		' A zero index or a table with no columns counts as not found, and colinfo_err is added to
		' the message.
		ndx = get_colinfo(db, fulltab, nm, t1, snm, "", "", statmsg, comabort, False, False, False, "", Nothing, False, "T", True, schema)
		
		If ndx = 0 Or tabinfo(ndx).cols.Count = 0 Then
			MsgBox("Cannot find table " & tn & vbNewLine & colinfo_err)
			Exit Sub
		End If
		
		
		' The table is added to the builder model first; newtab then places it on the form.
		sql_newtab = QB.AddTable(db, schema, snm, nm, t1, "", False, True)
		newtab(sql_newtab, db, 0, False)
		Exit Sub
		
err_handler: 
		err_msg_simple("entertab", Err.Description, "")
	End Sub
	
	Private Sub mentbcap_Click()
		' Toggles toolbar captions and redraws the toolbar.
		showcaption = Not showcaption
        show_toolbar()
	End Sub
	
	Sub mentbcust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentbcust.Click
        ' The toolbar is redrawn only when the customise call returns true.
        If show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) Then show_toolbar()
	End Sub
	
	Sub mentiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		dbawin.f = Me
		dbawin.Mode = "tile"
		dbawin.ShowDialog()
	End Sub
	
	''' <summary>
	''' CheckedChanged fires for both the button that clears and the one that sets. Acting only on
	''' the checked one stores its index and regenerates the SQL once per change. The option
	''' handlers below follow the same pattern.
	''' </summary>
	Private Sub optbcol_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optbcol.CheckedChanged
		Dim Index As Short = optbcol.GetIndex(eventSender)
		Dim ans As Boolean
		On Error Resume Next
		ans = eventSender.Checked
		If ans Then
			colb = Index
			gensql(db)
		End If
	End Sub
	
	Private Sub optcolcase_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcolcase.CheckedChanged
		Dim Index As Short = optcolcase.GetIndex(eventSender)
		Dim ans As Boolean
		On Error Resume Next
		ans = eventSender.Checked
		If ans Then
			colnames_case = Index
			gensql(db)
		End If
	End Sub
	
	Private Sub optgroupname_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optgroupname.CheckedChanged
		Dim Index As Short = optgroupname.GetIndex(eventSender)
		Dim ans As Boolean
		On Error Resume Next
		ans = eventSender.Checked
		If ans Then
			groupnames = Index
			gensql(db)
		End If
	End Sub
	
	''' <summary>
	''' Here only the where text is regenerated, with opthaving(1) choosing the having variant and
	''' chkwnum passed as a flag.
	''' </summary>
	Private Sub opthaving_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opthaving.CheckedChanged
		Dim Index As Short = opthaving.GetIndex(eventSender)
		Dim ans As Boolean
		On Error Resume Next
		ans = eventSender.Checked
		If ans Then
			txtwhere.Text = QB.GenWhereText(db, chkwnum.CheckState = System.Windows.Forms.CheckState.Checked, 0, "", opthaving(1).Checked)
		End If
	End Sub
	
	Private Sub optinnerjoin_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optinnerjoin.CheckedChanged
		Dim Index As Short = optinnerjoin.GetIndex(eventSender)
		Dim ans As Boolean
		On Error Resume Next
		ans = eventSender.Checked
		If ans Then
			inner_jtype = Index
			gensql(db)
		End If
	End Sub
	
	Private Sub optkeycase_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optkeycase.CheckedChanged
		Dim Index As Short = optkeycase.GetIndex(eventSender)
		Dim ans As Boolean
		On Error Resume Next
		ans = eventSender.Checked
		If ans Then
			keywords_case = Index
			gensql(db)
		End If
	End Sub
	
	Private Sub optordname_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optordname.CheckedChanged
		Dim Index As Short = optordname.GetIndex(eventSender)
		Dim ans As Boolean
		On Error Resume Next
		ans = eventSender.Checked
		If ans Then
			ordnames = Index
			gensql(db)
		End If
	End Sub
End Class
