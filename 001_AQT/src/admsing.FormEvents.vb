' Event handlers and helpers for a form that administers one database object: it validates the
' entered parameters, generates DDL from the parameter grid into adm_sql, and runs it.
' comrun_Click drives the main path. It finishes any editing, calls check_data, saves parameters,
' and in link mode returns a flattened entry instead of running anything. Otherwise it calls
' gen_sql and executes the result: a single statement runs inline in the editor ec, with error
' positions mapped back to editor lines or parameter rows, while several statements go to the
' dbalog window. The Mode string ("new", "alt", "redef", "prop"), link_mode, adm, and
' adm_sql/adm_sql_count are shared by almost every method here. A ten-slot save_entries ring,
' indexed by read and write pointers, backs the undo menu.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Drawing.Color
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Syncfusion.Windows.Forms.Edit

Partial Friend Class admsing
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Runs the mandatory, numeric and grid checks in that order and stops at the first non-empty
	''' message, so it returns True only when all three messages are empty. On failure, whatever
	''' slotno holds at err_display picks the parameter whose control receives focus, and only if
	''' that control exists and is enabled.
	''' </summary>
	Public Function check_data() As Boolean
		
		On Error GoTo vbe_error
		
		Dim slotno As Short
		Dim objname As String
		Dim thisbtn As System.Windows.Forms.Button
		Dim msg As String
		Dim prm As admparm
		Dim pos As String
		
		slotno = 0
		objname = ""
		msg = ""
		' Set before any check so that both the message exit and the vbe_error exit leave the
		' result False.
		check_data = False
		
        msg = sysadmin.check_mandatory_obj(adm, slotno)
		If VB.Len(msg) > 0 Then GoTo err_display
        msg = sysadmin.check_numeric_obj(adm, slotno)
		If VB.Len(msg) > 0 Then GoTo err_display
		
		msg = check_grid_ok()
		If VB.Len(msg) > 0 Then GoTo err_display
		
		check_data = True
		Exit Function
		
err_display: 
		' move cursor to field if on screen
        If adm.ParmOK(slotno) Then
            prm = adm.Parameters(slotno)
            If Not prm.control Is Nothing AndAlso prm.control.Enabled Then
                prm.control.Focus()
            End If
        End If
		MsgBox(msg)
		
		Exit Function
		
vbe_error: 
		' Runtime errors are reported here and the function returns False, so comrun_Click stops
		' without generating SQL.
		admsing_err_msg("check_data", Err.Description, "")
		
	End Function
	
	' Generates SQL
    Public Sub gen_sql(Optional ByRef include_title As Boolean = False)

        ' Fills adm_sql and adm_sql_count from the grid: "alt" mode uses the alter generator and
        ' every other mode the create generator. comrun_Click reads the count afterwards to decide
        ' whether to run anything.
        On Error GoTo vbe_error

        Dim callername As String

        Dim ddl_replace As Boolean

        If dbug Then mod_trace("adm_gen_sql", "---------->", "Gen SQL for " & Me.Text, "", "", "", "", "", "")

        ' Reset first, so after generation a zero count means nothing was produced; that drives
        ' the messages below and the early exit in comrun_Click.
        adm_sql_count = 0

        If Mode = "alt" Then
            adm_gen_ddl_fromgrid_alter_obj(db, db.db_group, "", adm, include_title, False, statm, comabort)
        Else
            ' include_title is ByRef, so forcing it to False here is visible to the caller; only
            ' "new", "redef" or link mode keep a title.
            If Not Mode = "new" And Not Mode = "redef" And Not link_mode Then
                include_title = False
            End If
            ' Example: Mode "redef" gives True; Mode "new" gives True only with chkdrop checked;
            ' link_mode makes it False in every case. The final argument below is True only when
            ' replacing and adm.UseCreateReplace is also set.
            ddl_replace = (Mode = "redef" Or (Mode = "new" And chkdrop.CheckState = CheckState.Checked)) And Not link_mode
            adm_gen_ddl_fromgrid_obj(db, "", adm, include_title, ddl_replace, False, Mode, statm, comabort, "p", 0, 0, 0, False, (ddl_replace And adm.UseCreateReplace))
        End If
        If adm_sql_count = 0 Then
            If Mode = "alt" Then
                MsgBox("You haven't made any changes")
            Else
                MsgBox("There is no SQL to run")
            End If
        End If

        Exit Sub

vbe_error:

        admsing_err_msg("gensql", Err.Description, "")

    End Sub
	
	''' <summary>
	''' Reloads the window data with an empty third argument while settingup is held True around the
	''' call.
	''' </summary>
	Private Sub comref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comref.Click
		settingup = True
		populate_window_data(False, False, "")
		settingup = False
		
	End Sub
	
	''' <summary>
	''' Run button. Mode "prop" only closes the form. Other modes validate, optionally save
	''' parameters, and then either return the link entry or generate and execute SQL.
	''' </summary>
	Private Sub comrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrun.Click
		
		Const ddl_replace As Boolean = False
		Dim nxt As Short
		
		Dim posn As String
		Dim js As Boolean
		Dim sql_count As Integer
		Dim curline As Integer
		Dim curpos As Short
		Dim origline As Integer
		Dim origcolumn As Short
		Dim has_error As Boolean
		Dim sql_parm As Integer
		Dim sql_col As Short
		Dim caused_return As Boolean
		Dim rows_done As Integer
		Dim descr As String = ""
		Dim query_sql As String = ""
		Dim line_msg As String
		
		sql_parm = 0
		sql_col = 0
		caused_return = False
		
		If Mode = "prop" Then
			Me.Close()
			Exit Sub
		End If
		
		' Pending editor and grid edits are committed first, so check_data and gen_sql see the
		' values on screen.
		end_editing()
		set_ed_value()
		
		If Not check_data Then Exit Sub
		
		If Not adm.SaveParms = "" Then
			SaveParms()
		End If
		
		' In link mode no SQL is run: the flattened entry is left in adm_link_return for the
		' calling code, and the form closes.
		If link_mode Then
			adm_link_return = flatten_entry_obj(adm, db, Mode)
			Me.Close()
			Exit Sub
		End If
		
		gen_sql(False)
		' gen_sql has already shown the "no changes" or "no SQL" message in this case.
		If adm_sql_count = 0 Then Exit Sub
		
        ' When the first statement starts with "db2 ", the whole array is joined by
        ' adm_sql_from_array and sent as one DB2 command instead of going through the statement
        ' path.
        If strLeft(adm_sql(1).sql, 4) = "db2 " Then
            query_sql = adm_sql_from_array(db, True)
            run_db2_command(db, query_sql, statm, True, "", False)
        Else

            ' Statements are copied into the shared words array and their previous results are
            ' cleared.
            words_count = adm_sql_count
            For nxt = 1 To adm_sql_count
                words(nxt) = adm_sql(nxt).sql
                adm_sql(nxt).result = ""
            Next
            If words_count > 0 Then
                ' A trailing statement holding only line breaks is dropped. For example, three
                ' entries whose last is blank leave words_count at 2, which sends them to dbalog
                ' rather than the inline run.
                If Trim(Replace(words(words_count), vbCrLf, "")) = "" Then
                    words_count = words_count - 1
                End If
            End If

            ' Exactly one statement runs inline here; a count of zero after trimming also falls
            ' through to the dbalog branch.
            If words_count = 1 Then
                ' if only 1 statement, run in this page
                do_sql_new(db, words(1), opt.maxrows(db), opt.maxcol(db), Nothing, "N", js, descr, rows_done, False, statm, comabort, Nothing, False, False, True, False, False, Nothing, Nothing, False, False, 1, True, 1, False, False, False, False, True, False, False, True, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
                caused_return = False
                ' js is treated as the success flag. When it is set but descr mentions
                ' "compilation error", the run counts as a failure and caused_return marks that
                ' the error-position lookup below should run.
                If js Then
                    If InStr(descr, "compilation error") Then
                        js = False
                        caused_return = True
                    End If
                End If

                If js Then
                    statm.Text = descr
                    adm_sql(1).result = "OK"
                Else
                    ' capture any message from query and display
                    If Not adm.Msg_Query = "" And caused_return Then
                        query_sql = adm_get_sql2(db, adm.Msg_Query)
                        ' Force schema and tablename to be uppercase
                        sql_parms_value(1) = UCase(adm.Schema)
                        sql_parms_value(2) = UCase(adm.Tname)
                        ' The results are read back from query_results: column 1 is the line,
                        ' column 2 the position and column 3 the text, with query_results_rows as
                        ' the count.
                        disp_colinfo_array_new(db, query_sql, statm, comabort, False, "", "", "", Nothing, Nothing, -1, "")
                        ' on failure of the check query gives connection failure e.g. no select permission on syscat.tables
                        If query_results_rows > 0 Then
                            errmsg = descr
                            For nxt = 1 To query_results_rows
                                sql_parm = CInt(Val(query_results(nxt, 1)))
                                ' Converts the reported line to a zero-based index; for example 5
                                ' becomes 4, while 0 stays 0.
                                If sql_parm > 0 Then sql_parm = sql_parm - 1
                                sql_col = CShort(Val(query_results(nxt, 2)))

                                has_error = False
                                ' Only the first result row moves the editor selection or marks a
                                ' parameter error; later rows only add text to errmsg.
                                If nxt = 1 Then
                                    If Mode = "new" Then
                                        If sql_parm > xg1.DataRows.Count Then
                                            sql_parm = sql_parm - xg1.DataRows.Count - 1 'Deduct the added lines
                                        Else
                                            has_error = True
                                        End If
                                    End If
                                    ' Selects from the reported column to the end of that word on
                                    ' the line; line index 0 leaves the selection alone.
                                    If sql_parm > 0 Then
                                        ec.CurrentPosition = New System.Drawing.Point(sql_col, sql_parm)
                                        ec.MoveRightWord()
                                        ec.SetSelection(sql_col, sql_parm, ec.CurrentPosition.X, sql_parm)
                                    End If
                                End If

                                If has_error Then
                                    line_msg = "Error with parameter " & CStr(sql_parm) & ": " & query_results(nxt, 3)
                                    ss.SelectedIndex = 1
                                    ' Bounds check so that a row number beyond the parameter grid
                                    ' only switches the tab and does not select a row.
                                    If sql_parm >= 0 And sql_parm < xg0.DataRows.Count Then
                                        xg0.CurrentRow = xg0.DataRows(sql_parm)
                                    End If
                                Else
                                    line_msg = "Line " & CStr(sql_parm) & " position " & CStr(sql_col) & ": " & query_results(nxt, 3)
                                End If
                                errmsg = errmsg & vbNewLine & line_msg
                            Next
                        Else
                            ' show error message to user as object may exist already
                            errmsg = descr
                        End If
                    Else
                        ' show error message to user as object may exist already
                        errmsg = descr
                    End If

                    ' Display message and react if object exists
                    If check_object_exists(db, descr) Then errmsg = descr & vbNewLine & "This indicates that your object already exists. Select ""Replace if Exists"" to replace the existing object, or exit then use the Alter button"
                    If Len(errmsg) > 0 Then
                        statm.Text = errmsg
                        adm_sql(1).result = errmsg
                        MsgBox(errmsg)
                    End If
                End If

                ' Process the results on values retrieved
                process_results()
            Else
                ' Several statements are passed to the dbalog window, which loads them from words.
                ' from_admsing and calling_admsing tell it which form started the run.
                dbalog_file = False
                dbalog_run = True
                dbalog.dbasql_called = Nothing
                dbalog.syntaxonly = False
                dbalog.smode = "S"
                dbalog.db = db
                dbalog.from_admsing = True
                dbalog.calling_admsing = Me
                dbalog.loadgrid_xg(";", False, False)
                dbalog.Show()
            End If
        End If
		
	End Sub
	
	''' <summary>
	''' Lookup button. Its Tag is split at ":" into a parameter number and the form-level objtype.
	''' The object type comes from a ParmType beginning "obj" (for example "objV" gives "V") or else
	''' from the tag. Trigger, index or constraint displays with an empty tag type default to "T".
	''' </summary>
	Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
		Dim Index As Short = comsel.GetIndex(eventSender)
		
		Dim objecttype As String
		Dim prm As admparm
		Dim p As Short
		Dim padd As String
		
		On Error GoTo comsel_err
		
		p = 0
		padd = ""
		objecttype = ""
        With comsel(Index)

            ModString.split_two(.Tag, ":", padd, objtype, True)

            p = Val(padd)

            If Not adm.ParmOK(p) Then Exit Sub
            prm = adm.Parameters(p)

            If strLeft(prm.ParmType, 3) = "obj" Then
                objecttype = Mid(prm.ParmType, 4)
            Else
                objecttype = objtype
            End If
            If (trigger_display Or indexdisplay Or constraint_display) And objtype = "" Then objecttype = "T"
            dbanewtab_tabonly = True
            dbanewtab_schemaonly = False
            dbanewtab_comfrom = "S"
            dbanewtab.db = db
            dbanewtab.dbg = dbg
            dbanewtab.title = "Select object"
            dbanewtab.set_table_list("")
            dbanewtab.showdblist = False
            dbanewtab.allow_diffdb = False
            dbanewtab.showcopy = False
            dbanewtab_type = objecttype
            dbanewtab.ShowDialog()

            ' An empty table name after the dialog closes means nothing was chosen, so the
            ' parameter control is left unchanged.
            If VB.Len(dbanewtab_tabname) = 0 Then
                Exit Sub
            End If
            If Not prm.control Is Nothing Then prm.control.Text = dbanewtab_tabname_quoted
        End With
        ' Special type "f" shows compk just right of the pressed button and loads the foreign-key
        ' columns of the chosen table. Types "p" and "index" load its column list and clear the
        ' selected index columns.
        If prm.Special_Type = "f" Then
            compk.Visible = True
            compk.Left = comsel(Index).Left + comsel(Index).Width + 5
            compk.Top = comsel(Index).Top
            load_fk_collist(dbanewtab_tabname)
        End If
        If prm.Special_Type = "p" Or prm.Special_Type = "index" Then
            load_column_list(dbanewtab_tabname, "", "")
            xgindcol.DataRows.Clear()

        End If

		
		Exit Sub
comsel_err: 
		err_msg_simple("comsel", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Errors are ignored so that a failed focus cannot block activation. setmode refreshes the
	''' transaction menu on every activation.
	''' </summary>
	Private Sub admsing_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		
		' Cursor should be in the first text box when displaying
		On Error Resume Next
		
		If Not name_textbox Is Nothing Then name_textbox.Focus()
		setmode()
        If ec.Visible Then ec.Focus() ' Since in a tabctl won't focus automatic
		
		If Not Mode = "prop" Then adm_default_msg(db)
	End Sub
	
	''' <summary>
	''' Resets every form field to empty or zero; admsing_Load later sets the save pointers to 1.
	''' </summary>
	Private Sub Form_Initialize_Renamed()
		
		Mode = ""
		action_type = ""
		mode_readonly = False
		maxtxtwidth = 0
		objtype = ""
		comcount = 0
		indexmode = False
		indexdisplay = False
		constraint_display = False
		trigger_display = False
		view_display = False
		parentname = ""
		fk_tabname = ""
		link_mode = False
		inited = False
		hased = False
		modeindex = 0
		slotno = 0
		name_textbox = Nothing
		simple_window = False
		somethingchanged = False
		fkname = ""
		help_id = 0
		before_rowno = Nothing
		before_colno = Nothing
		before_val = ""
		tabind = 0
		frame1_visible = False
		save_filename = ""
		linenumbers = False
		default_toollist = ""
		showcaption = 0
		toollist = ""
		toolbar_id = ""
		sggrid_with_focus = 0
		action_no = 0
		init_array(save_entries)
		save_write_pointer = 0
		save_read_pointer = 0
		has_ss = False
		
		
	End Sub
	
	Private Sub admsing_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim form_backcolor As System.Drawing.Color
		
		' Restores the saved window position, applies the configured background colour to the
		' frame, description, tab control and checkbox, and sets the button images.
		window_setpos_simple(Me, 3, 16, "AdministerObject", True, False, 0, 0, 0, 0, False)
		initialise_form(Me)
		form_backcolor = opt.backcolor(db)
		Me.BackColor = form_backcolor
		Me.frame1.BackColor = form_backcolor
        Me.txtdesc.BackColor = form_backcolor
        ss.BackColor = form_backcolor
		chkdrop.BackColor = form_backcolor
		set_button_image(comup, "up")
		set_button_image(comdown, "down")
		set_button_image(comindadd, "right")
		set_button_image(comindrem, "left")
		
		' The default SQL file sits in the configured query folder, and the open and save menus
		' start from it.
		save_filename = opt.querydir.Value & "\savesql.sql"
        linenumbers = optsql_linenumbers
        ' The undo ring uses slots 1 to 10, so both pointers start at 1 rather than the 0 set at
        ' initialisation.
        save_write_pointer = 1
        save_read_pointer = 1

		
	End Sub
	
	''' <summary>
	''' Asks for confirmation only when an open transaction has updated rows; answering No cancels
	''' the close and re-shows the form. A missing dbobj exits without touching Cancel, so the close
	''' goes ahead.
	''' </summary>
	Private Sub admsing_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		Dim msg As String
		
		If (db Is Nothing) Then
		Else
			If (db.dbobj Is Nothing) Then Exit Sub
			If (db.dbobj.InTransaction And db.dbobj.NumRowsUpdated > 0) Then
				
				msg = do_msg(4, db)
				
                If MsgBox(msg & vbNewLine & "Do you still want to exit?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.No Then
					Cancel = True
					eventArgs.Cancel = Cancel
					Me.Show()
					Exit Sub
				End If
			End If
		End If
		eventArgs.Cancel = Cancel
		
	End Sub
	
	
	Private Sub admsing_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		On Error Resume Next
		do_resize()
		
	End Sub
	
	Private Sub admsing_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		' The position is saved before adm is released; in link mode adm is kept rather than
		' cleared.
		window_savepos_simple(Me, 3, 16, simple_window, 0, 0)
		
		If Not link_mode Then
			adm = Nothing
		End If
		
		
		On Error Resume Next
		dbamdi.Activate()
		
	End Sub
	
	
	Public Sub menalt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menalt.Click
		
	End Sub
	
	
    Public Sub mencase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencase.Click
        ' The menu item's index selects the case conversion that docase applies to the editor's
        ' selected text.
        Dim Index As Short = mencase.GetIndex(eventSender)

		On Error GoTo mencase_err
        ec.SelectedText = docase(ec.SelectedText, Index, False)
        Exit Sub
mencase_err: 
		err_msg_simple("mencase_click", Err.Description, "")
	End Sub
	
	Public Sub mencust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencusttb.Click
        ' The toolbar is rebuilt and resized only when the customise dialog reports a change.
        If show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) Then
            show_toolbar()
            resize_sc()
        End If

	End Sub
	
	
	Public Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        Me.Close()
	End Sub
	
	
	Public Sub mengcopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengcopy.Click
        do_copy_new_xg(getcurrentxg(), statm, dbamdi, False, Nothing, False, False, False, False)
	End Sub
	
	
	Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        ' Falls back to help topic 511 when no help_id has been set.
        If help_id > 0 Then
            show_help(help_id)
        Else
            show_help(511)
        End If
	End Sub
	
	Public Sub menopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopen.Click
        Dim file_name As String

        file_name = get_open_file_name(save_filename, "All Files (*.*)|*.*|SQL Files (*.sql)|*.sql", 2, "", Nothing, "")
        If file_name <> "" Then
            ' The opened file becomes the default for later saves; set_undoredo runs after the
            ' editor text is replaced.
            save_filename = file_name
            ec.Text = read_file(save_filename, 0, False, True, False, True, True, "")
            set_undoredo()
        End If
	End Sub
	
	
	Public Sub menprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprev.Click
		comprev_Click(comprev, New System.EventArgs())
	End Sub
	
	
	Public Sub menrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrun.Click
        comrun_Click(comrun, New System.EventArgs())
	End Sub
	
	
    Public Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click

        Dim file_name As String

        On Error GoTo mensave_click_err

        ' Saving is allowed only for regtype "R" or "X"; any other value shows the unreg message.
        If regtype <> "R" And regtype <> "X" Then
            MsgBox(unreg)
            Exit Sub
        End If

        file_name = get_save_file_name(save_filename, "All Files (*.*)|*.*|SQL Files (*.sql)|*.sql", 2, "", "", True)
        If file_name <> "" Then

            save_filename = file_name

            If fileexists(save_filename, True) Then
                If MsgBox("Overwrite contents of " & save_filename & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' save_file returns an empty string on success and error text otherwise; that text is
            ' added to the failure message.
            file_name = save_file(save_filename, ec.Text, False, True, False, False, False, False)
            If file_name = "" Then
                MsgBox("SQL saved to file " & save_filename)
            Else
                MsgBox("Error writing to file " & save_filename & vbNewLine & file_name)
            End If

        End If
        Exit Sub

' Errors end the handler with no message.
mensave_click_err:
    End Sub
	
	Public Sub mentrans_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentrans.Click
        Dim transtype As Short = mentrans.GetIndex(eventSender)
		do_trans(db, transtype)
		setmode()
	End Sub
	
	''' <summary>
	''' When a transaction is open, item 0 is disabled and items 1 and 2 are enabled; when none is
	''' open this is reversed. Without a db or dbobj the items are left as they are.
	''' </summary>
	Public Sub setmode()
		If db Is Nothing Then
			
		Else
			If db.dbobj Is Nothing Then Exit Sub
			If db.dbobj.InTransaction Then
				mentrans.Item(0).Enabled = False
				mentrans.Item(1).Enabled = True
				mentrans.Item(2).Enabled = True
			Else
				mentrans.Item(0).Enabled = True
				mentrans.Item(1).Enabled = False
				mentrans.Item(2).Enabled = False
			End If
		End If
    End Sub

	''' <summary>
	''' Steps the read pointer back one slot, wrapping from 1 to 10. Landing on the write pointer
	''' reloads nothing, but the pointer stays moved.
	''' </summary>
	Public Sub menundoE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menundoE.Click
		save_read_pointer = save_read_pointer - 1
		If save_read_pointer < 1 Then save_read_pointer = 10
		If save_read_pointer = save_write_pointer Then
		Else
			populate_window_data(False, False, save_entries(save_read_pointer))
		End If
	End Sub
	
	
	''' <summary>
	''' Lays out the column grids side by side. Height is the panel height minus 25; below 15
	''' nothing is laid out. The width is split evenly among the index-column grid and whichever
	''' optional grids are visible, after margins and the button strip. Example: width 630 with
	''' buttons 25 wide and both optional grids visible gives (630-30-30)/3 = 190. That places
	''' xgcols at 10, the buttons at 210, xgindcol at 240 and xgindfk at 435.
	''' </summary>
	Private Sub pictind_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pictind.Resize
		Dim b As Integer
		Dim child_width As Integer
		Dim xpos As Integer
		Dim numchild As Short
		
		On Error Resume Next
		b = pictind.Height - 25
		If b < 15 Then Exit Sub
		xgcols.Height = b
		xgindcol.Height = b
		xgindfk.Height = b
		numchild = 1
		If xgcols.Visible Then numchild = numchild + 1
		If xgindfk.Visible Then numchild = numchild + 1
		child_width = comindrem.Width + 5
		
		child_width = (pictind.Width - 30 - child_width) / numchild
		
		If child_width < 10 Then Exit Sub
		xpos = 10
		If xgcols.Visible Then
			xgcols.Width = child_width
			xgcols.Left = xpos
			xpos = xpos + child_width + 10
			comindadd.Left = xpos
			comindrem.Left = xpos
			comdown.Left = xpos
			comup.Left = xpos
			xpos = xpos + comindrem.Width + 5
		End If
		xgindcol.Left = xpos
		lblindcol.Left = xpos
		xgindcol.Width = child_width
		xpos = xpos + child_width + 5
		If xgindfk.Visible Then
            xgindfk.Left = xpos
            lblindfk.Left = xpos

			xgindfk.Width = child_width
		End If
		
	End Sub
	
	
	
End Class
