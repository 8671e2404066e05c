' Event handlers for an SQL editor form. Clicking entries in the keyword, operator and value lists
' pastes text into the editor `ec` through do_paste_Net and then resets lastinsert. Picking a
' table in lsttab loads that table's columns into lstcol and reports the outcome in statsql. The
' menu handlers begin and commit transactions, open another editor window, run a grouped count
' query, run DB2 commands, generate table DDL and launch admin actions. Most handlers that touch
' the database call check_database first. While dbtrans is set, the hover help in Label2 is not
' updated.
Imports Syncfusion.Windows.Forms.Edit
Imports Xceed.Grid
Imports Xceed.Grid.Reporting
Imports Xceed.Grid.Designer
Imports Syncfusion.Windows.Forms.Tools
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility


Partial Friend Class dbasql
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Shows hover help that depends on how many columns are selected. With more than one selected,
	''' only right-click adding applies, so the double-click hint is not offered.
	''' </summary>
	Private Sub lstcol_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) 
		' MouseButtons.Left is &H100000 and Right is &H200000, so integer division maps them to
		' the VB6 button codes 1 and 2. For example, &H200000 \ &H100000 = 2. The modifier keys
		' map the same way: Shift &H10000 gives 1, Control &H20000 gives 2.
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		
		If lstcol.SelectedItems.Count > 1 Then
			If Not dbtrans Then Label2.Text = "Right-click to add the columns to your SQL."
		Else
			If Not dbtrans Then Label2.Text = "Double-click to add the column to your SQL. Right-click for sample column functions."
		End If
		
	End Sub
	
	Private Sub lstcolu_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
	End Sub
	
	Private Sub lstcolu_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
	End Sub
	
	Private Sub lstcolu_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		
	End Sub
	
	Private Sub lstcolu_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		
	End Sub
	
	''' <summary>
	''' Converts the placeholder entries "&lt;newline&gt;" and "&lt;tab&gt;" into real characters
	''' and pastes any other entry as it stands. lastinsert is then cleared so no pending auto-close
	''' is carried over from earlier typing.
	''' </summary>
	Private Sub lstop_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstop.Click
		Dim t_str As String
		
		If lstop.Text = "<newline>" Then
			t_str = vbNewLine
		ElseIf lstop.Text = "<tab>" Then 
			t_str = vbTab
		Else
			t_str = lstop.Text
		End If
		do_paste_Net(t_str, True)
		
		lastinsert = ""
		
		listbox_message()
	End Sub
	
	''' <summary>
	''' Writes the hint only when the status bar is empty, so it never replaces a status message
	''' that was just set.
	''' </summary>
	Sub listbox_message()
		' If they haven't done anything, give them a message about list boxes
		If Len(statsql.Text) = 0 Then statsql.Text = "Note: use File>Edit Keywords to edit the listbox entries"
	End Sub
	
	Private Sub lstop_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		If Button = VB6.MouseButtonConstants.RightButton Then
		End If
	End Sub
	
	Private Sub lstop_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		If Not dbtrans Then Label2.Text = "Click to add the operator to your SQL. You can edit the Operators with File>Edit Keywords"
	End Sub
	
	''' <summary>
	''' Pastes the clicked keyword. For entries that end in "(", lastinsert is set to "(" (see the
	''' existing comment), so the editor can supply the closing paren later.
	''' </summary>
	Private Sub lstsql_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstsql.Click
		do_paste_Net(lstsql.Text, True)
		lastinsert = ""
		' The Length > 1 test means a lone "(" entry leaves lastinsert empty, while an entry such
		' as "COUNT(" sets it.
		If lstsql.Text.Length > 1 Then
			' if clicked on a 'option (' then default to putting the lastinsert as '(' so if they
			' type a ' ' before they type a ')', we will put in the matching paren
			If lstsql.Text.Substring(lstsql.Text.Length - 1) = "(" Then lastinsert = "("
		End If
		listbox_message()
	End Sub
	
	Private Sub lstsql_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		If Button = VB6.MouseButtonConstants.RightButton Then
		End If
	End Sub
	
	Private Sub lstsql_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		If Not dbtrans Then Label2.Text = "Click to add to your SQL. You can edit the Keywords with File>Edit Keywords"
	End Sub
	
	Private Sub lstsynt_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
	End Sub
	
	Private Sub lstsynt_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
	End Sub
	
	''' <summary>
	''' Ignores an empty selection and any list item that is not a QTab. The table is switched with
	''' its correlation name first, then its columns are loaded. lstcol is cleared when loading
	''' fails, so the columns of the previous table are not left showing.
	''' </summary>
	Private Sub lsttab_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lsttab.SelectedIndexChanged
		Dim tab As QTab
		
		If lsttab.SelectedItem Is Nothing Then Exit Sub
		
		If Not TypeOf lsttab.SelectedItem Is QTab Then Exit Sub
		
		tab = lsttab.SelectedItem
		change_table(tab, tab.Correl)
		
		If Not get_cols_for_table(tab) Then lstcol.Items.Clear()
		
	End Sub
	
	''' <summary>
	''' Returns True only when the table has at least one column. always_get forces RedoCols to
	''' refetch the column info, which is used when the sort order changes. The "table" toolbar
	''' button is enabled for any non-Nothing table, even one with no columns. When no columns are
	''' found, the table's own ColinfoErr text takes priority over the generic message.
	''' </summary>
	Private Function get_cols_for_table(ByRef tab As QTab, Optional ByRef always_get As Boolean = False) As Boolean
		get_cols_for_table = False
		
		If tab Is Nothing Then Exit Function
		
		If always_get Then tab.RedoCols()
		
		ModMenuToolBar.butt_setenabled(ts, "table", True)
		If tab.Cols.Count = 0 Then
			If Len(tab.ColinfoErr) > 0 Then
				statsql.Text = tab.ColinfoErr
			Else
				statsql.Text = "Could not find the columns for table " & tab.tabname_quoted
			End If
		Else
			statsql.Text = "Column list for " & tab.tabname_quoted & " loaded"
			loadcollist(tab)
			get_cols_for_table = True
		End If

	End Function
	
	''' <summary>
	''' When lstvaltype is "C", the item text is pasted unchanged. Otherwise it is formatted as a
	''' literal for the database group, using the column type from getvals_column_type. A formatted
	''' "Null" becomes the predicate "IS NULL". If the date option is visible and checked, the
	''' literal is replaced by a date conversion expression instead.
	''' </summary>
	Private Sub lstval_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstval.Click
		' this error was broadside'ing us all over the place
		On Error Resume Next
		
		Dim obj_type As Short
		Dim s As String
		
		If lstvaltype = "C" Then
			s = lstval.Text
			obj_type = 1
		Else
			obj_type = col_type_rev(db.db_group, getvals_column_type)
			s = format_literal(db, lstval.Text, obj_type)
		End If
		
		If s = "Null" Then
			s = "IS NULL"
		Else
			If chktdate.Visible And chktdate.Checked Then s = format_date_todate(getvals_column_type, db, lstval.Text)
		End If
		
		do_paste_Net(s, True)
		lastinsert = ""
	End Sub
	
	Private Sub lstval_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		If Not dbtrans Then Label2.Text = "Click to add the value to your SQL"
	End Sub
	
	''' <summary>
	''' Builds a value distribution query for the selected columns. For example, with tlist "dept"
	''' and table T it produces: Select dept, count(*) as &lt;delimited count&gt; from T Group by
	''' dept order by dept. The alias is wrapped in the DBMS identifier delimiters.
	''' </summary>
	Public Sub menanal_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles menanal.Click
		Dim sql_text As String
		
		Try
			If Not check_database() Then Exit Sub
			If Not check_dbasql_tab() Then Exit Sub
			
			get_tlist()
			
			If tlist = "" Then
				MsgBox("Select a column first")
				Exit Sub
			End If
			
			sql_text = "Select " & tlist & ", count(*) as " & db.dbms_char_left & "count" & db.dbms_char_right & " from " & dbasql_tab.tabname_quoted & " Group by " & tlist & " order by " & tlist
			' Appends the DB2 isolation clause "with UR" only for DB2 connections where the
			' uncommitted read option is on.
			If (db.db2type And opt.uncommitted_read(db)) Then
				sql_text = sql_text & " with UR"
			End If
			
			Call do_sql(sql_text, "S", "", "", True, True, "")
			
		Catch ex As Exception
			err_msg_simple("dbasql_new > menanal_Click: ", ex.Message)
			
		End Try
	End Sub
	
	''' <summary>
	''' Continues only when regtype is "R" or "X"; any other value shows the unreg message. The
	''' current window position is saved before the new form is created. With the sqlclear option,
	''' the new window starts blank. Otherwise it receives the current SQL text and, if one is set,
	''' the current table, with flags that keep the copied SQL text from being replaced by the
	''' table.
	''' </summary>
	Public Sub menanother_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles menanother.Click
		
		Try
			
			If Not (regtype = "R") And Not (regtype = "X") Then
				MsgBox(unreg)
				Exit Sub
			End If
			
			save_toolbar_position()
			
			Dim f As System.Windows.Forms.Form
			f = Me
			window_savepos_simple(f, 2, 6, False)
			Dim s As dbasql = dbamdi.getsqlform(True, True)
			
			If opt.sqlclear(db) Then
				s.setvars("", db)
			Else
				If Not dbasql_tab Is Nothing Then
					s.setvars(ec.Text, db, dbasql_tab.tabname_quoted, dbasql_tab.Schema, dbasql_tab.tname, "", "", False, True) ' set table but not change sql text
				Else
					s.setvars(ec.Text, db) '  no table
				End If
			End If
			
			s.Show()
			s.Activate()
			
		Catch ex As Exception
			err_msg_simple("dbasql_new > menanother: ", ex.Message)
		End Try
		
	End Sub
	
	Sub save_toolbar_position()
		
	End Sub
	
	''' <summary>
	''' db_trans returns a non-empty string on failure, and the detail is read from errmsg. On
	''' success, Commit and Rollback are enabled and Begin is disabled until one of them runs.
	''' setmode then refreshes the mode display.
	''' </summary>
	Private Sub menbegin_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles menbegin.Click
		On Error GoTo err_menbegin
		
		If Not check_database() Then Exit Sub
		
		If Len(db_trans(db, True)) > 0 Then
			MsgBox(errmsg)
		Else
			mencom.Enabled = True
			menroll.Enabled = True
			menbegin.Enabled = False
			MsgBox("System put into Transaction mode." & vbCr & "Changes will not be committed until Commit or Rollback is selected.")
			setmode()
		End If
		Exit Sub
		
err_menbegin: 
		err_msg_simple("BeginTran", Err.Description)
	End Sub
	
	Private Sub menbook_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles menbook.Click
		ec.BookmarkToggle()
		
	End Sub
	
	Private Sub mencellsum_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
		
	End Sub
	
	''' <summary>
	''' opt_flag and the dialog's start tab and database are set before ShowDialog so the options
	''' form opens on the syntax tab for this connection.
	''' </summary>
	Private Sub mencf_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mencf.Click
		opt_flag = "N"
		dbaoptions.start_tab = "synt"
		dbaoptions.db = db
		dbaoptions.ShowDialog()
	End Sub
	
	''' <summary>
	''' A True result from check_file_save cancels the clear. Both the editor text and the query
	''' state are reset.
	''' </summary>
	Private Sub menclear_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
		If check_file_save() Then Exit Sub
		set_text("")
		
		set_query("", "")
	End Sub
	
	''' <summary>
	''' Resolves owner and table and then fetches column info into slotno. Tname starting with "("
	''' is a subquery, so no splitting or owner defaulting is done. c and t are ByRef, so the caller
	''' sees any owner substituted here.
	''' </summary>
	Private Sub unused_getcols(ByRef Tname As String, Optional ByRef c As String = "", Optional ByRef t As String = "", Optional ByRef always_get As Boolean = False)
		Dim owner_blank As Boolean
		On Error GoTo getcols_err
		
		slotno = 0
		
		Dim err_message As String
		
		err_message = ""
		
		If db Is Nothing Then Exit Sub
		
		Dim owner_is_schema As Boolean
		Dim is_subquery As Boolean
		
		is_subquery = VB.Left(Tname, 1) = "("
		If is_subquery Then
		Else
			If c = "" And t = "" Then
				If Tname = "" Then Exit Sub
				
				' V5052 changed to charge C when splitting, to 'Null' if no owner
				'It was allowing the current user, if the user changed since opening the form/query
				Call split_tabname(db, Tname, c, t, True, err_message)
			End If
			
			' A blank owner is filled with the connected user, cased by casenames (1 upper, 2
			' lower), but only when the DBMS reports an owner.
			owner_blank = (Len(c) = 0)
			If owner_blank Then
				If Len(db.dbms_owner) > 0 Then
					Select Case db.casenames
						Case 1 ' opt_upper_case
							c = UCase(db.dbms_user)
						Case 2 ' opt_lower_case
							c = LCase(db.dbms_user)
						Case Else
							c = db.dbms_user
					End Select
				End If
			End If
		End If
		
		' If owner is not a schema, we accept owner same as what's passed in
		' but if it IS  schema, we watch for if they CHANGE to default owner
		' We'll consider the default owner our root owner, and here, assume PUBLIC if Oracle, and ''
		' if SQL Server
		
		slotno = get_colinfo(db, Tname, c, t, err_message, "", "", statsql, comabort, always_get, False, cols_sorted, "", Nothing, False, "T", True, "")
		
		
		' A zero slot or a slot with no columns counts as not found. That triggers a retry with
		' PUBLIC for aqt_type "O" or dbo for "M" and "E", but only when the owner was defaulted.
		If slotno = 0 Then
			owner_is_schema = True
		Else
			owner_is_schema = (tabinfo(slotno).cols.Count = 0)
		End If
		
		If owner_blank And owner_is_schema And Not is_subquery Then
			If db.aqt_type = "O" Then
				c = "PUBLIC"
				slotno = get_colinfo(db, "", c, t, "", "", "", statsql, comabort, always_get, False, False, "", Nothing, False, "T", True, "")
			End If
			
			If db.aqt_type = "M" Or db.aqt_type = "E" Then
				c = "dbo"
				slotno = get_colinfo(db, "", c, t, err_message, "", "", statsql, comabort, always_get, False, False, "", Nothing, False, "T", True, "")
			End If
		End If
		
		If slotno = 0 Then
			owner_is_schema = True
		Else
			owner_is_schema = (tabinfo(slotno).cols.Count = 0)
		End If
		
		If owner_is_schema Then Exit Sub
		
		Exit Sub
		
getcols_err: 
		err_msg_simple("getcols", Err.Description)
	End Sub
	
	''' <summary>
	''' Cycles the column sort mode 0 → 1 → 2 → 0. The menu item is checked for either non-zero
	''' mode. The column list is refetched with always_get so the new order takes effect.
	''' </summary>
	Private Sub mencolsort_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mencolsort.Click
		On Error Resume Next
		
		cols_sorted = cols_sorted + 1
		If cols_sorted > 2 Then cols_sorted = 0
		mencolsort.Checked = cols_sorted > 0
		optsql_cols_sorted = cols_sorted
		get_cols_for_table(dbasql_tab, True)
	End Sub
	
	''' <summary>
	''' After a successful commit, autocommit mode takes the connection out of transaction mode
	''' again through db_trans(db, False). If that step fails, setmode is skipped.
	''' </summary>
	Private Sub mencom_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mencom.Click
		On Error GoTo err_commit
		
		If Not check_database() Then Exit Sub
		
		If Len(db_commit(db)) > 0 Then
			MsgBox(errmsg)
		Else
			' done in vbasql and vbmdi also
			If opt.autocommit(db) Then
				If Len(db_trans(db, False)) > 0 Then
					MsgBox(errmsg)
					Exit Sub
				End If
			End If
			setmode()
		End If
		
		Exit Sub
		
err_commit: 
		err_msg_simple("Commit", Err.Description)
	End Sub
	
	''' <summary>
	''' When a grid has focus, its selection is copied. Otherwise the editor selection is copied,
	''' and an empty selection is only reported.
	''' </summary>
	Private Sub mencopysel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
		On Error GoTo copyerr
		
		If TypeOf object_with_focus Is GridControl Then
			do_copy_new_xg(current_xg, statsql, dbamdi, , current_grdSel)
		ElseIf ec.SelectedText = "" Then 
			statsql.Text = "Nothing copied"
		Else
			ec.Copy()
			do_copy_msg(statsql)
		End If
		Exit Sub
		
copyerr: 
		err_msg_simple("copy text", Err.Description)
	End Sub
	
	''' <summary>
	''' Normalises line endings. Existing CRLF pairs are first hidden as Chr(1), so only bare LFs
	''' become CRLF. For example, "a\r\nb\nc" → "a\x01b\nc" → "a\x01b\r\nc" → "a\r\nb\r\nc". Without
	''' the placeholder, every existing CRLF would turn into CR CR LF.
	''' </summary>
	Private Sub mencr_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mencr.Click
		Dim s As String
		
		s = ec.Text
		s = Replace(s, vbCrLf, Chr(1))
		s = Replace(s, vbLf, vbCrLf)
		s = Replace(s, Chr(1), vbCrLf)
		set_text(s)
	End Sub
	
	''' <summary>
	''' The action number is read from the menu item's Tag. A non-numeric Tag yields 0 through Val.
	''' </summary>
	Private Sub mencre_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mencre.Click
		Dim Index As Short = mencre.GetIndex(eventSender)
		adm_do_action(CShort(Val(mencre(Index).Tag))) ' the action_number is in the Tag
	End Sub
	
	''' <summary>
	''' Looks up the action and exits quietly when it is not found. The "mode" parameter defaults to
	''' "prop". The current table's schema, if any, and the editor text are queued in sv_array as
	''' the source objects before the admin screen is shown.
	''' </summary>
	Private Sub adm_do_action(ByRef action_number As Short)
		Dim obj_type As String
		Dim temp_admobj As admobj = Nothing
		Dim temp_action As admactionobj
		Dim sv_array(10) As String
		
		Try
			
			temp_action = adm_get_action(actions_dbg, action_number)
			If temp_action Is Nothing Then Exit Sub
			
			If Not check_database() Then Exit Sub
			
			obj_type = ""
			init_array(sv_array)
			
			' get modeOne parm
			obj_type = adm_get_one_parm_obj(temp_action, "mode")
			If obj_type = "" Then obj_type = "prop"
			
			' put current "objects" in the queue as source for the menu item
			If Not dbasql_tab Is Nothing Then
				' this will override whatever the action itself tells it to use
				' when it shows the screen in admin_show_object
				
				With dbasql_tab
					Call adm_set_passparms(sv_array, .Schema, "", ec.Text, "", "", ec.Text, "", "")
				End With
				
			Else
				Call adm_set_passparms(sv_array, "", "", ec.Text, "", "", ec.Text, "", "")
				
			End If
			
			Call admin_show_object(actions_dbg, db, sv_array, action_number, obj_type, "", Nothing, False, Nothing, False)
			
			temp_admobj = Nothing
			
		Catch ex As Exception
			err_msg_simple("dbasql_new > adm_do_action: ", ex.Message)
			
		End Try
	End Sub
	
	''' <summary>
	''' optsql_changed is set only when the new value differs from the stored option. setup_window
	''' relays out the form, and the toolbar toggle is kept in step with the menu check.
	''' </summary>
	Private Sub mendata_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mendata.Click
		
		showdata = Not showdata
		
		If optsql_showdata <> showdata Then optsql_changed = True
		optsql_showdata = showdata
		mendata.Checked = showdata
		menrefg.Enabled = showdata
		Call setup_window()
		
		Call ModMenuToolBar.butt_setchecked(ts, "viewg", showdata)
		
	End Sub
	
	''' <summary>
	''' Takes the whole or partial SQL text, depending on get_sql_text_partial, and stops on blank
	''' input before any history or command work.
	''' </summary>
	Private Sub mendb2_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mendb2.Click
		On Error Resume Next
		
		Dim t_str As String
		
		t_str = GetSQLText_Net(ec, get_sql_text_partial)
		
		If Len(Trim(t_str)) = 0 Then
			statsql.Text = "Query is blank"
			Exit Sub
		End If
		
		' this is going to clear the editbox in packup_txt
		undo_history()
		
		run_db2_command(db, t_str, statsql)
		
		' A history entry is written only when the text, the database, or the saved-as name
		' differs from the current history record, so repeated runs of the same command are not
		' logged twice.
		If Not (SQLHistory.sqltext = Trim(t_str) And SQLHistory.dbs = db.Name And SQLHistory.savedas = "") Then
			SQLHistory.Init(db, t_str)
			SQLHistory.runfrom = "SQL"
			SQLHistory.result = "DB2 command run"
			history_write_one(history_filename_new, SQLHistory.To_String(opt.hist_sql_length.value))
		End If
		
	End Sub
	
	''' <summary>
	''' Opens the database dialog for this form's connection. Errors are reported rather than
	''' raised.
	''' </summary>
	Private Sub mendbs_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mendbs.Click
		Try
			dbadbs.db = db
			dbadbs.ShowDialog()
		Catch ex As Exception
			err_msg_simple("dbasql_new > mendbs_Click: ", ex.Message, "")
		End Try
	End Sub
	
	''' <summary>
	''' Generates CREATE TABLE DDL from the editor's SQL text. An empty result shows nothing;
	''' otherwise the DDL appears in a titled message box.
	''' </summary>
	Private Sub menddl_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles menddl.Click
		Dim t_str As String
		Dim s As String
		
		t_str = GetSQLText_Net(ec, get_sql_text_partial, 5, 0)
		
		s = gen_table_create(t_str, "<table>", "", db, db, statsql, comabort)
		If s = "" Then
		Else
			msg_box(s, Me, "Create table DDL", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
		End If

		
		
	End Sub
End Class
