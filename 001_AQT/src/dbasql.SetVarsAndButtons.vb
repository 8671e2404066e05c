' Keeps the SQL window's title, taskbar button, status bar, menus and toolbar buttons in step with
' its current database, table and saved query, and loads a new SQL text or query into the window.
' setvars picks the database, builds the table through QB, loads the text, applies window options
' and then calls set_query, which calls set_caption, which calls set_queryinfo; setmode then sets
' the transaction menus. Saving through sql_query_save ends in set_caption(True), which drops the
' "*" marker and disables Save for a named query. The value-list buttons fill lstval and store the
' column type that set_chktdate_visible reads, and the mouse-move hints are suppressed while
' dbtrans is set.
Imports System.IO
Imports Syncfusion.Windows.Forms.Edit
Imports vb = Microsoft.VisualBasic
Imports System.ComponentModel

Partial Friend Class dbasql
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds the caption in layers: "Run SQL", then the window number, then the table or
	''' "(expression)", then the short query name, then the database name. The taskbar button gets a
	''' shorter caption and the full caption as its tooltip. Any runtime error jumps to the empty
	''' handler, so the rest of the updates are skipped.
	''' </summary>
	Public Sub set_caption(Optional ByVal Saved As Boolean = False)
		On Error GoTo err_
		Dim Modified As Boolean
		Dim cpt, sbutt_caption As String
		Dim exp As Boolean
		cpt = "Run SQL"

		If dbasql_num > 1 Then cpt = cpt & " (" & dbasql_num & ")"
		' Mid from position 5 drops "Run ", so for window 2 the button caption is "SQL (2)".
		sbutt_caption = Mid(cpt, 5)
		dbamdi.set_caption(db)

		If Not dbasql_tab Is Nothing Then
			If dbasql_tab.IsExpression Then
				cpt = cpt & " - (expression)"
			Else
				cpt = cpt & " - " & trunc(dbasql_tab.tabname_quoted, 30)
				If dbasql_tab.tabname_quoted <> "" AndAlso opt.dbasql_use_queryname_in_toolbar.value Then sbutt_caption = dbasql_tab.tabname_quoted
			End If
		End If

		If Len(queryname) > 0 Then
			Dim n As String
			' n is the position where the query name starts once " - " is appended. For example,
			' with cpt = "Run SQL" (length 7), n = 11, and Mid(cpt, 11) returns just the short
			' query name.
			n = Len(cpt) + 4
			cpt = cpt & " - " & get_short_queryname(queryname)
			If opt.dbasql_use_queryname_in_toolbar.value Then sbutt_caption = Mid(cpt, CInt(n))
			' The "*" marker is only used when a query name exists, because an unnamed text has no
			' saved copy to differ from.
			If ec.IsModified And Not Saved Then
				cpt = cpt & "*"
				Modified = True
				If statsql.Text.StartsWith("Note: query saved") Then statsql.Text = ""
			End If
		End If

		is_modified = Not Saved

		If db IsNot Nothing Then cpt = cpt & " - " & db.Name
		If sbutt IsNot Nothing Then
			sbutt.ToolTipText = cpt
			' A renamed window keeps its own button caption, but the modified "*" is still added
			' after it.
			If window_renamed <> "" Then sbutt_caption = window_renamed
			If Modified Then sbutt_caption = sbutt_caption & "*"

			dbamdi.set_button_caption(sbutt, sbutt_caption, False)

		End If

		Me.Text = cpt

		Dim en As Boolean
		' An unnamed query can always be saved, while a named one can only be saved when the
		' caption was not set from a just-saved state.
		If Len(queryname) = 0 Then
			en = True
		Else
			en = Not Saved
		End If
		mensave.Enabled = en
		butt_setenabled(ts, "save", en)

		If db IsNot Nothing Then
			' The explain menu appears if the database group defines explain queries, or if the
			' database type or sqltype flag allows it. The third explain menu depends only on the
			' group queries.
			If Not db.db_group Is Nothing Then exp = db.db_group.expl_queries.Count > 0 Else exp = False
			menexpl.Visible = exp Or db.aqt_type = "Y" Or db.sqltype Or db.aqt_type = "R"
		Else
			exp = False
			menexpl.Visible = False
		End If
		menexpl3.Visible = exp

		If dbug And Not db Is Nothing Then
			Dim d As String
			d = get_dbname(db)
			mod_trace(cpt, d, "", "", "", "", "", "", "")
		End If


		If db IsNot Nothing Then
			mensqlplus.Visible = db.aqt_type = "O"
		Else
			mensqlplus.Visible = False
		End If

		Dim show_db2 As Boolean
		show_db2 = db2_button_visible()
		mendb2.Visible = show_db2
		butt_setvis(ts, "db2", show_db2)

		mensqlmp.Visible = (db IsNot Nothing AndAlso db.aqt_type = "MP")

		set_queryinfo()

		Exit Sub
err_:
	End Sub

	''' <summary>
	''' Enables the column-dependent commands only while a column is selected. It applies the same
	''' state to the menus, the "anal" dropdown on ts and the tsCol buttons. Errors are ignored so
	''' that a missing item does not block the others.
	''' </summary>
	Private Sub set_col_buttons()

		Dim will_enable As Boolean
		Try
			will_enable = Not selected_col Is Nothing
			comvals.Enabled = will_enable
			comconsts.Enabled = will_enable
			comex.Enabled = will_enable
			If Not db Is Nothing Then
				' For aqt_type "A" the distinct menu is left in whatever state it already has.
				If db.aqt_type <> "A" Then mendistinct.Enabled = will_enable
			End If
			menanal.Enabled = will_enable
			mendup.Enabled = will_enable
			pictvals.Enabled = will_enable

			If ts.Items("anal") IsNot Nothing Then
				Dim mi As ToolStripMenuItem
				' Items in the dropdown are matched by Name, so renaming one of them in the
				' toolbar setup would stop it following the column selection.
				For Each mi In CType(ts.Items("anal"), ToolStripSplitButton).DropDown.Items
					If mi.Name = "distinct" Then mi.Enabled = will_enable
					If mi.Name = "analcol" Then mi.Enabled = will_enable
					If mi.Name = "dupcol" Then mi.Enabled = will_enable
				Next
			End If

			butt_setenabled(tsCol, "distinct", will_enable)
			butt_setenabled(tsCol, "analcol", will_enable)
			butt_setenabled(tsCol, "dupcol", will_enable)
		Catch ex As Exception
		End Try

	End Sub

	''' <summary>
	''' Records the query name and its time. The status text differs for a new name and for the same
	''' name reopened. Calling set_caption(True) treats the loaded query as unmodified, so no "*" is
	''' shown and Save is disabled for a named query.
	''' </summary>
	Private Sub set_query(ByRef q As String, ByRef qt As String)

		If queryname <> q Then
			queryname = q
			If Len(queryname) > 0 Then statsql.Text = "Query changed to " & queryname
		Else
			If Len(queryname) > 0 Then statsql.Text = "Query " & queryname & " reopened"
		End If
		is_modified = False
		Me.set_caption(True)
		menreopen.Enabled = Len(queryname) > 0
		querytime = qt
		querytimemsg = False
		query_read_only = False
		ec.ShowLineNumbers = linenumbers
	End Sub

	''' <summary>
	''' The second status column shows the table, but a query name takes precedence over it.
	''' </summary>
	Private Sub set_queryinfo()
		On Error GoTo err_
		If db IsNot Nothing Then
			statcol1.Text = db.Name
		Else
			statcol1.Text = "No database"
		End If
		If dbasql_tab IsNot Nothing Then
			If dbasql_tab.IsExpression Then
				statcol2.Text = "(expression)"
			Else
				statcol2.Text = dbasql_tab.tabname_quoted
			End If
		Else
			statcol2.Text = ""
		End If

		If Len(queryname) > 0 Then statcol2.Text = get_short_queryname(queryname)

		Exit Sub
err_:
		err_msg_simple("set_queryinfo", Err.Description, "")

	End Sub

	''' <summary>
	''' Replaces the table list with this single table, but only when it has a tname; otherwise the
	''' existing list stays.
	''' </summary>
	Private Sub set_table_list_one(ByRef Tab As QTab)

		Dim _dbasql_tab As QTab
		If Tab Is Nothing Then Exit Sub
		_dbasql_tab = Tab
		If _dbasql_tab.tname <> "" Then
			lsttab.Items.Clear()
			lsttab.Items.Add(_dbasql_tab)
		End If
	End Sub

	''' <summary>
	''' Loads text without resetting the editor's undo buffer; setvars does that separately when
	''' clear_undo_buffer is set.
	''' </summary>
	Private Sub set_text(ByRef t As String)

		Try
			If ec Is Nothing Then Exit Sub
			ec.Text = t
			ec.MoveToBeginning()
			ec.Focus()
			is_modified = False
		Catch ex As Exception
			err_msg_simple("dbasql > set_text: ", ex.Message, "")
		End Try
	End Sub

	Private Sub set_undoredo()

		On Error Resume Next
		If ec Is Nothing Then Exit Sub
		butt_setenabled(tsed, "undo", ec.CanUndo)
		butt_setenabled(tsed, "redo", ec.CanRedo)

	End Sub

	''' <summary>
	''' Commit and rollback are only enabled inside an open transaction, and Begin only outside one.
	''' dbtrans mirrors the connection's state for the hint handlers. With no database the menus are
	''' untouched and dbtrans stays False.
	''' </summary>
	Public Sub setmode()
		Dim is_trans As Boolean
		dbtrans = False

		If db Is Nothing Then

		Else
			mencom.Enabled = False
			menroll.Enabled = False
			menbegin.Enabled = True

			If Not db.dbobj Is Nothing Then
				If db.dbobj.intransaction Then
					is_trans = True
					mencom.Enabled = True
					menroll.Enabled = True
					menbegin.Enabled = False
				End If
				dbtrans = db.dbobj.intransaction
			End If
			stattran.Visible = is_trans
			statcol.Refresh()
			mensynt.Enabled = db.syntaxchk
		End If
	End Sub

	''' <summary>
	''' Entry point that loads a window with SQL text s for database indb. The call order matters:
	''' the table and text are loaded before set_query, so the caption reflects the loaded state. x
	''' counts completed stages, and the error handler reports it to show where a failure happened.
	''' </summary>
	Public Sub setvars(ByRef s As String, ByRef indb As AQTDatabase, Optional ByRef tnq As String = "", Optional ByRef cr As String = "", Optional ByRef Tname As String = "", Optional ByRef qname As String = "", Optional ByRef qtime As String = "", Optional ByRef paste_selected As Boolean = False, Optional ByRef clear_undo_buffer As Boolean = True, Optional ByVal use_window_defaults As Boolean = True, Optional ByVal in_listboxpos As Integer = 0, Optional ByVal in_showdata As Boolean = False, Optional ByVal parse_sql As Boolean = True)
		On Error GoTo err_

		Dim x As Short
		Dim first_db As AQTDatabase
		x = 0
		Dim bd As AQTDatabase

		' With no database passed in, the first entry of Databases.Databases is used, and bd stays
		' Nothing when that list is empty.
		If Not indb Is Nothing Then
			bd = indb
		Else
			For Each first_db In Databases.Databases
				bd = first_db
				Exit For
			Next
		End If

		x = x + 1

		set_backcolor(Me, bd)

		dbasql_dbadata = Nothing

		' The editor setup and its ContextChoice handlers run once per form, so later calls do not
		' attach the handlers again.
		If Not IsInitialised Then
			IsInitialised = True
			init_ec(ec, False, db)
			load_intellKeywords()
			LoadIntellCollectionsRunThread()

			AddHandler ec.ContextChoiceOpen, AddressOf EditControl_ContextChoiceOpen
			AddHandler ec.ContextChoiceBeforeOpen, AddressOf EditControl_ContextChoiceBeforeOpen
			AddHandler ec.ContextChoiceUpdate, AddressOf EditControl_ContextChoiceUpdate
			AddHandler ec.ContextChoiceSelectedTextInsert, AddressOf EditControl_ContextChoiceSelectedTextInsert
			AddHandler ec.ContextChoiceItemSelected, AddressOf EditControl_ContextChoiceSelectedItemSelected

			ec.ContextChoiceSize = New System.Drawing.Size(200, 200)
			AddContextImage("blank")
		End If

		menrewrite.Visible = True

		ec.Focus()
		Me.Show()
		x = x + 1
		db = bd

		' Each call starts a fresh aqtQB, so dbasql_tab is rebuilt rather than kept from an
		' earlier load.
		QB = New aqtQB

		' With no creator or table name given, tnq is split into cr and Tname through the ByRef
		' arguments, and the table is added by its full name. Otherwise the table is added from
		' the separate parts.
		If cr = "" And Tname = "" Then
			If Not db Is Nothing Then
				split_tabname(db, tnq, cr, Tname, True, "", "")
			End If
			If tnq <> "" Then
				dbasql_tab = QB.AddTable(db, tnq, True)
			Else
				dbasql_tab = Nothing
			End If
		Else
			dbasql_tab = QB.AddTable(db, "", "", cr, Tname, "", False, True)
		End If
		x = x + 1

		' The text goes straight into the editor only when neither the caller nor the window has a
		' query name; otherwise it is loaded through open_query.
		If qname = "" And queryname = "" Then
			set_text(s)
		Else
			open_query("", s, True)
		End If
		x = x + 1

		query_read_only = False
		' -- turn off listboxesatbot so you can control
		'    listboxpos/showdata/listboxpos.

		listboxesatbot = False
		' The caller's listbox position and data display are used only when window defaults are
		' turned off.
		If use_window_defaults Then
			listboxpos = optsql_listboxpos
			showdata = optsql_showdata
		Else
			listboxpos = CShort(in_listboxpos)
			showdata = in_showdata

		End If
		linenumbers = optsql_linenumbers
		menline.Checked = linenumbers
		ec.ShowLineNumbers = linenumbers
		x = x + 1

		wrapmode = optsql_wrapmode
		menwrap.Checked = wrapmode
		ec.WordWrap = wrapmode

		If Not db Is Nothing Then
			menoraout.Visible = db.aqt_type = "O" OrElse (db.db_group IsNot Nothing AndAlso sysadmin.adm_showif(db, db.db_group.oradbms))
		End If
		x = x + 1
		setup_window()
		ss.SelectedIndex = optsql_tab

		set_query(qname, qtime)

		x = x + 1

		statsql.Text = ""

		' Without a database, the later steps (table parsing, undo reset, shortcuts, actions and
		' setmode) are skipped.
		If db Is Nothing Then Exit Sub
		x = x + 1
		If Not ts.Items("dbslist") Is Nothing And Not db Is Nothing Then ts.Items("dbslist").Text = db.Name
		x = x + 1

		If parse_sql Then
			build_table_list(True, False, False, False, False)
		End If
		x = x + 1

		If clear_undo_buffer Then ec.ResetUndoInfo()

		set_undoredo()

		' Get the saved menu shortcuts
		Dim newkeyb As String
		' Saved shortcuts are stored under this window's name and applied to the main menu, which
		' needs MdiParent to be a dbamdi.
		newkeyb = Get_Setting("Menu", windowname, "", False, False)

		' Apply the saved shortcuts
		If newkeyb <> "" Then
			ApplyMenuShortCutKeys(CType(MdiParent, dbamdi).MainMenu1.Items, newkeyb, True)
		End If

		load_actions()

		setmode()

		Exit Sub
err_:
		err_msg_simple("sql_setvars", Err.Description, x.ToString())

	End Sub

	''' <summary>
	''' Refuses to save unless regtype is "R" or "X", and never saves over a *.qry file. Line breaks
	''' are turned into CRLF only when the text contains no CRLF at all, so mixed text is left as
	''' is.
	''' </summary>
	Private Function sql_query_save(ByRef dbasave_fname As String, ByRef savesql As String, Optional ByRef showmsg As Boolean = True, Optional ByVal showmsg_in_taskbar As Boolean = True) As Boolean

		On Error GoTo err_
		Dim return_val As Boolean
		sql_query_save = False

		If regtype <> "R" And regtype <> "X" Then
			MsgBox(unreg)
			return_val = False
			Exit Function
		End If

		If IsQryFile(dbasave_fname) Then
			MsgBox("Cannot save a *.qry file")
			Exit Function
		End If

		If InStr(savesql, vbCrLf) = 0 Then savesql = Replace(savesql, vbLf, vbCrLf)

		Dim was_unsaved As Boolean
		If numparms > 0 Or Not return_val Then
			sql_query_save = query_save(dbasave_fname, querytime, savesql, True, False, False, was_unsaved)
		Else
			sql_query_save = True
		End If

		' After a successful save, the file time becomes the new querytime and the saved text
		' becomes retrieved_text. set_caption(True) then removes the "*" and disables Save.
		If sql_query_save Then
			querytime = FileDateTimeS(dbasave_fname)
			query_read_only = False
			retrieved_text = savesql
			If opt.showsaved.value And showmsg Then
				If was_unsaved Then
					MsgBox("Query saved and imported to " & dbasave_fname)
				Else
					MsgBox("Query saved to " & dbasave_fname)
				End If
			End If
			If (showmsg_in_taskbar) Then
				save_msg(dbasave_fname)
			End If
			set_caption(True)
		End If

		Exit Function
err_:
		err_msg_simple("sql_query_save", Err.Description, "")

	End Function

	''' <summary>
	''' Lays out the tab panels only when listboxpos is 1. Heights are recomputed only when the
	''' usable height differs from lstsql's. For example, ss.Height = 300 gives panels of 280 and
	''' lstsql 265, and ss.Width = 400 gives panels 390 wide and lists 380. Errors resume at the
	''' next line.
	''' </summary>
	Private Sub resize_ss()
		On Error GoTo err_
		Dim ht, wd As Integer

		If loading_form Then Exit Sub

		' -- don't resize the tab control if listboxes are at top.

		If listboxpos <> 1 Then Exit Sub
		pansql.Left = 0
		pancol.Left = 0
		panops.Left = 0
		panvals.Left = 0
		ht = ss.Height - 20

		' -- limit minimum height to something that makes sense

		If ht <= 5 Then
			' -- too small, nothing to do.
		Else
			If lstsql.Height <> ht Then

				' -- we have a change in size
				pansql.Height = ht
				pancol.Height = ht - tsCol.Height
				panops.Height = ht
				panvals.Height = ht
				ht = ht - 15

				Dim boxht, fromtop As Integer
				boxht = ht - pictvals.Height - lsttab.Height - 10
				fromtop = lsttab.Top + lsttab.Height + 10

				lstsql.Top = 5
				lstsql.Height = ht

				pancol.Top = tsCol.Height
				lsttab.Top = 1
				lstcol.Top = lsttab.Top + lsttab.Height + 2
				lstcol.Height = ht - lstcol.Top - pictcols.Height - 15
				pictcols.Top = lstcol.Top + lstcol.Height + 5
				lstop.Top = 5
				lstop.Height = ht
				lstval.Top = 5
				lstval.Height = ht - pictvals.Height - 5
				pictvals.Top = lstval.Top + lstval.Height + 3
			End If

		End If

		wd = ss.Width - 10
		If wd > 0 And wd <> lstsql.Width Then
			pansql.Width = wd
			pancol.Width = wd
			panops.Width = wd
			panvals.Width = wd
			wd = wd - 10
			lstsql.Width = wd
			lstcol.Width = wd
			lsttab.Width = wd
			lstop.Width = wd
			lstval.Width = wd
		End If
		Exit Sub
err_:
		Resume Next
	End Sub

	''' <summary>
	''' Stores the editor text in a ring of slots 1 to 9, so slot 9 is followed by slot 1. Nothing
	''' is stored when the text matches the latest entry apart from trailing spaces. max_change_no
	''' is reset to the new change number, which drops any redo steps beyond it.
	''' </summary>
	Private Sub undo_history()
		If bypass_hist Then Exit Sub
		If histno > 0 Then
			If RTrim(ec.Text) = RTrim(undo_hist(histno).txt) Then Exit Sub
		End If
		histno = CShort(histno + 1)
		If histno >= 10 Then
			histno = 1
		End If
		curr_change_no = curr_change_no + 1
		max_change_no = curr_change_no
		undo_hist(histno).txt = ec.Text
		undo_hist(histno).qname = queryname
		undo_hist(histno).change_no = curr_change_no
		On Error Resume Next
		butt_setenabled(ts, "undo", (histno > 1))
	End Sub

	Private Sub chkcomma_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Label2.Text = "Add a comma after every column"
	End Sub

	Private Sub chktabid_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Label2.Text = "Add table-id with column name"
	End Sub

	''' <summary>
	''' Sets the window's abort flag, passes the button's Tag to AbortQuery, and also flags sysadmin
	''' so DDL work stops.
	''' </summary>
	Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
		abort = True
		AbortQuery(db, CStr(comabort.Tag))

		sysadmin.abortddl = True
	End Sub


	''' <summary>
	''' lstvaltype "C" marks lstval as holding constants instead of column values.
	''' </summary>
	Private Sub comconsts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comconsts.Click
		lstvaltype = "C"
		build_constants_listbox(db, lstval, ctype_Renamed, False)
	End Sub

	Private Sub comconsts_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		If dbtrans Then Exit Sub
		Label2.Text = "Get constants of type " & ctype_Renamed
	End Sub

	''' <summary>
	''' Needs a current table; fetches the extended values for the selected column and stores its
	''' type for the TO_DATE checkbox.
	''' </summary>
	Private Sub comex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comex.Click
		Dim colname As String
		Try
			If Not check_dbasql_tab() Then Exit Sub
			lstvaltype = "V"
			comvalsclicked = True
			colname = lstcol.Text
			get_vals_extended(db, colname, lstval, statsql, comabort, dbasql_tab.tabname_quoted, dbamdi, Nothing, ctype_Renamed, abortbutton)

			getvals_column_type = ctype_Renamed

			chktdate.Visible = set_chktdate_visible(ctype_Renamed)
		Catch ex As Exception
			err_msg_simple("dbasql>comex_Click", ex, "")
		End Try
	End Sub

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comwhere.Click
		show_where_dialog()
	End Sub

	''' <summary>
	''' Writes the editor text to batchfileout, then disables this button and starts timlink. On a
	''' write error the file handle is still closed.
	''' </summary>
	Private Sub comret_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comret.Click
		On Error GoTo err_
		Dim r As Short
		r = FreeFile()
		FileOpen(r, batchfileout, OpenMode.Output)
		PrintLine(r, ec.Text)
		FileClose(r)
		flash_caption(comret)
		timlink.Enabled = True
		comret.Enabled = False
		Exit Sub
err_:
		err_msg_simple("Error writing to file", Err.Description, "")
		On Error Resume Next
		FileClose(r)

	End Sub

	Private Sub comrunnew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrunnew.Click

		RunSQL()

	End Sub

	''' <summary>
	''' Does nothing while a query is running. After do_sql, a grid with rows gets a cell-changed
	''' call so the displays that depend on the current cell refresh.
	''' </summary>
	Private Sub RunSQL()

		Try
			If runningquery Then Exit Sub

			Dim linecount As Integer = ec.Lines.Length
			Dim sql As String = GetSQLText_Net(ec, linecount, get_sql_text_partial, 5, 0)

			do_sql(sql, "S", queryname, querytime, False, True, "", Nothing, Nothing)

			If Not current_xg Is Nothing Then
				If current_xg.DataRows.Count > 0 Then
					xg_CurrentCellChanged(current_xg, Nothing)
				End If
			End If
		Catch ex As Exception
			err_msg_simple("dbasql>RunSQL", ex, "")
		End Try

	End Sub

	Private Sub comrunnew_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		If dbtrans Then Exit Sub
		Label2.Text = "You can also run your SQL by hitting F5"
	End Sub

	''' <summary>
	''' Needs a database and a table; fetches at most 500 existing values of the selected column
	''' into lstval.
	''' </summary>
	Private Sub comvals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comvals.Click
		Dim colname As String
		Try
			If Not check_database() Then Exit Sub
			If Not check_dbasql_tab() Then Exit Sub
			colname = lstcol.Text
			lstvaltype = "V"
			comvalsclicked = True
			get_vals(db, colname, lstval, statsql, comabort, dbasql_tab.tabname_quoted, "", 500, ctype_Renamed, abortbutton, False, "")
			getvals_column_type = ctype_Renamed

			chktdate.Visible = set_chktdate_visible(ctype_Renamed)
		Catch ex As Exception
			err_msg_simple("dbasql>comvals_Click", ex, "")
		End Try
	End Sub

	''' <summary>
	''' Applies only to aqt_type "O" and sets the checkbox label as a side effect. The type prefix
	''' decides the label: "DATE" gives TO_DATE, and any type starting with "TIME", such as
	''' "TIMESTAMP(6)", gives TO_TIMESTAMP.
	''' </summary>
	Public Function set_chktdate_visible(ByVal getvals_coltype As String) As Boolean
		If db Is Nothing Then Return False
		If db.aqt_type <> "O" Then Return False

		If strLeft(getvals_coltype, 4) = "DATE" Then
			chktdate.Text = "Add TO_DATE"
			Return True
		ElseIf strLeft(getvals_coltype, 4) = "TIME" Then
			chktdate.Text = "Add TO_TIMESTAMP"
			Return True
		End If
		Return False
	End Function

	''' <summary>
	''' The hint is not shown once values have been fetched or while a transaction is open.
	''' </summary>
	Private Sub comvals_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles comvals.MouseMove
		Dim colname As String = Me.lstcol.Text
		Try
			If dbasql_tab Is Nothing Then Exit Sub
			If comvalsclicked = False And dbtrans = False Then
				If dbasql_tab.IsExpression Then
					Label2.Text = "Get existing values of " & colname & " (in (expression))"
				Else
					Label2.Text = "Get existing values of " & colname & " (in " & dbasql_tab.tabname_quoted & ")"
				End If
			End If
		Catch ex As Exception
			Exit Sub
		End Try
	End Sub

End Class
