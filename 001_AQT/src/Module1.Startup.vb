' Startup and session helpers for the query tool. init fills the shared module variables from
' stored settings read through Get_Setting, plus fixed tables of SQL keywords, operators and
' statement prefixes, so it has to run before any code that reads those variables. do_reconnect
' drops and re-opens the connection held by one database object and reports the result in a status
' label. regmsg turns the shared registration variables into status text, while show_file and
' show_help present a file or a help topic to the user.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Web
Imports DialogPkg
Imports Xceed.Grid
Imports aqtdbinterface
Imports System.Windows.Forms
Partial Module Module1
	
	'-----------------------------------------------------------
	Public Sub init()
		
		' With Resume Next in the handler, a failing step is reported through err_msg_simple and
		' startup carries on with the next statement, so one bad setting does not stop the rest
		' from loading; the variable whose step failed keeps its previous value.
		On Error GoTo init_err
		
		startupmode = 0
		oem_mode = False
		tablesonly = False
		dodiag = True
		
		xlfirsttime = True
		
		
		' The parts are joined with no separators, so version 10.2.5 yields "1025".
		aqtver = My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision
		
		' This formats 1.2 under the current locale and compares the text, so it is true where the
		' decimal separator is a comma, as in German, which produces "1,2".
		dec_delimiter_is_comma = VB6.Format(1.2, "") = "1,2"
		
		' 12 twips per pixel means 120 DPI (1440 / 120), so the larger background image is used;
		' at 96 DPI the value is 15 and the normal image is chosen.
		If VB6.TwipsPerPixelX = 12 Then
			background_picture = My.Application.Info.DirectoryPath & "\back2.jpg"
		Else
			background_picture = My.Application.Info.DirectoryPath & "\back.jpg"
		End If
		
		changeconfig = False
		
		dbasource_text = "$1.$2"
		nonreg_msg = "This " & LCase(FUNC_NOT_AVAIL) & " as your trial period has expired"
		unreg = "This option is not available in the Evaluation version. Sorry."
		unreg2 = "This function is disabled in the Evaluation version. Sorry."
		copymsg = "-- Thank you for evaluating Advanced Query Tool." & vbNewLine & "-- Please support the developer by purchasing the product." & vbNewLine & "-- AQT is very cheap for the features provided." & vbNewLine & "-- See http://www.sqlvendor.example for further information." & vbNewLine
		
		'-- set the initial install directory
		If My.Application.Info.DirectoryPath <> Get_Setting("Signon", "Install Dir") Then
			' The setting is written only when it differs, so the stored value tracks the folder
			' the program last ran from.
			Save_Setting("Signon", "Install Dir", My.Application.Info.DirectoryPath)
		End If
		
		sortmsg = "Note: this has only sorted the rows displayed in the grid. To sort the entire table use an ORDER BY clause in your SQL."
		
		opt.mult_result_sets.value = False 'see do_execute()
		
		regcarry = 123132
		regcarryU = regcarry
		regcarryV = regcarry
		
		set_debug_file()
		
		copy_msg = "Data copied to clipboard"
		
		' CopyOptions is three digit characters for header, copy type and quoting, so "102" gives
		' copyhead 1, copytype 0 and copyquote 2; the delimiter, replace and transpose settings
		' are read only when the stored string is non-empty.
		Dim tmp As String = Get_Setting(OPTIONS, "CopyOptions", "000")
		If tmp = "" Then
			copyhead = 0
			copytype = 0
			copyquote = 0
			copycoldelim = ","
			copyrowdelim = vbNewLine
		Else
			copyhead = Val(Mid(tmp, 1, 1))
			copytype = Val(Mid(tmp, 2, 1))
			copyquote = Val(Mid(tmp, 3, 1))
			copycoldelim = Get_Setting(OPTIONS, "CopyCol", ",")
			copyrowdelim = Get_Setting(OPTIONS, "CopyRow", vbNewLine)
			tmp = Get_Setting(OPTIONS, "CopyReplacex00", "n")
			copyoptions_replacex00 = is_yes(tmp)
			tmp = Get_Setting(OPTIONS, "CopyTranspose", "n")
			copyoptions_transpose = is_yes(tmp)
		End If
		copyoptions_changed = False
		showhelper = False
		save_settingerrmsg = False
		ODBCCode.resize_parms(SQL_MAX_COLUMN_NAME_LEN)
		resize_procparms(SQL_ACCESSIBLE_PROCEDURES)
		
		Dim data As String = Get_Setting(OPTIONS, "FileTypes", "Text,txt;Html,html;Image,jpg")
		sendto_build(data)
		
		msgbox_fontname = Get_Setting(FONTS, "msgname", DEFAULT_FONT)
		msgbox_fontsize = Val(Get_Setting(FONTS, "msgsize", "8"))
		sql_fontname = Get_Setting(FONTS, "sqlname", "Courier New")
		sql_fontsize = Val(Get_Setting(FONTS, "sqlsize", "9"))
		sql_fontbold = IIf(Get_Setting(FONTS, "sqlbold", "0") = "1", True, False)
		Dim i As Integer
		' Directories are passed from dir9 down to dir0, with the query directory last, so
		' set_save_history receives them in that order.
		For i = 9 To 0 Step - 1
			set_save_history(Get_Setting("Save", "dir" & i, ""))
		Next i
		set_save_history(opt.querydir.value)
		
		'-- load the previously saved queries
		savequerys.Clear()
		Dim tmp2 As String
		' Saved queries are numbered from 1, and the first empty key ends the load, so a gap hides
		' every later entry; at most 100 are read.
		For i = 1 To 100
			tmp2 = Get_Setting("Save", AQT_QUERY & i, "")
			If tmp2 <> "" Then
				savequerys.Add(tmp2)
			Else
				Exit For
			End If
		Next i
		'-- load the previously saved tabs
		For i = 0 To 9
			' Unlike the queries, all ten tab slots from 0 to 9 are checked and empty ones are
			' simply skipped.
			tmp2 = Get_Setting("Save", "tab" & i, "")
			If tmp2 <> "" Then
				savetabs.Add(tmp2)
			End If
		Next i
		
		' A stored SQL font size below 6 resets the name, size and bold flag together to a small
		' plain font.
		If sql_fontsize < 6 Then '- bad registry entry popup is very big
			sql_fontname = "MS Sans Serif"
			sql_fontsize = 8
			sql_fontbold = False
		End If
		
		For i = 0 To 9
			msgflag(i) = True
		Next 
		
		For i = 1 To 4
			tabinfo(i) = New table_info
		Next i
		
		lstsql_array(0) = "" '-- array will be init`d with the blank entry as well.
		lstsql_array(1) = "WHERE"
		lstsql_array(2) = "AND"
		lstsql_array(3) = "OR"
		lstsql_array(4) = "SELECT"
		' In read-only mode the indexes of the data-changing keywords (5, 6, 7, 14 and 16) are
		' left unassigned, while every other keyword keeps its fixed index.
		If Not (opt.readonlymode.value) Then
			lstsql_array(5) = "UPDATE"
			lstsql_array(6) = "DELETE"
			lstsql_array(7) = "INSERT"
		End If
		lstsql_array(8) = "ORDER BY"
		lstsql_array(9) = "GROUP BY"
		lstsql_array(10) = "COUNT(*)"
		lstsql_array(11) = "SUM("
		lstsql_array(12) = "MAX("
		lstsql_array(13) = "FROM"
		If Not (opt.readonlymode.value) Then
			lstsql_array(14) = "SET"
		End If
		lstsql_array(15) = AQT_DISTINCT
		If Not (opt.readonlymode.value) Then
			lstsql_array(16) = "TRUNCATE"
		End If
		
		'-- set the operator array
		lstop_array(0) = ""
		lstop_array(1) = "="
		lstop_array(2) = AQT_LIKE
		lstop_array(3) = AQT_BETWEEN
		lstop_array(4) = AQT_IN
		lstop_array(5) = "NOT"
		lstop_array(6) = "<"
		lstop_array(7) = "<="
		lstop_array(8) = ">"
		lstop_array(9) = ">="
		lstop_array(10) = "<>"
		lstop_array(11) = ","
		lstop_array(12) = "%"
		lstop_array(13) = "("
		lstop_array(14) = ")"
		' Chr(172) is the not sign in the Windows Latin code page, which makes this entry "¬=".
		lstop_array(15) = Chr(172) & "="
		lstop_array(16) = "||"
		lstop_array(17) = "IS NULL"
		lstop_array(18) = "IS NOT NULL"
		lstop_array(19) = "<newline>"
		lstop_array(20) = "<tab>"
		
		' The count matches the last filled index because slot 0 is unused; the two-character
		' operators come before the single "=", "<" and ">".
		sql_where_ops_count = 15
		sql_where_ops(1) = ">="
		sql_where_ops(2) = "<="
		sql_where_ops(3) = "<>"
		sql_where_ops(4) = "!="
		sql_where_ops(5) = "*="
		sql_where_ops(6) = "=*"
		sql_where_ops(7) = "="
		sql_where_ops(8) = "<"
		sql_where_ops(9) = ">"
		sql_where_ops(10) = " LIKE "
		sql_where_ops(11) = " BETWEEN "
		sql_where_ops(12) = " IS "
		sql_where_ops(13) = " IN "
		sql_where_ops(14) = "(+)"
		sql_where_ops(15) = " IN("
		
		ralmevel = regname = "RalmeVel" Or regname.ToLower = "pelranix"
		
		syntax_words(0) = ""
		syntax_words(1) = AQT_SELECT
		syntax_words(2) = "update"
		syntax_words(3) = "delete"
		syntax_words(4) = "insert"
		syntax_words(5) = "and"
		syntax_words(6) = "or"
		syntax_words(7) = "where"
		syntax_words(8) = "like"
		syntax_words(9) = "("
		syntax_words(10) = ")"
		optcompdbs = ""
		optcomp_compareby = 0
		
		i = 0
		stmt_types = New Collection
		' Each entry pairs a statement prefix of up to five characters with a three-letter type
		' code; WITH and VALUE are treated as SEL, and MERGE is treated as UPD.
		stmt_types.Add(New stmt_type_type("SELEC", "SEL"))
		stmt_types.Add(New stmt_type_type("INSER", "INS"))
		stmt_types.Add(New stmt_type_type("UPDAT", "UPD"))
		stmt_types.Add(New stmt_type_type("DELET", "DEL"))
		stmt_types.Add(New stmt_type_type("COMMI", "COM"))
		stmt_types.Add(New stmt_type_type("ROLLB", "ROL"))
		stmt_types.Add(New stmt_type_type("WITH", "SEL"))
		stmt_types.Add(New stmt_type_type("VALUE", "SEL"))
		stmt_types.Add(New stmt_type_type("TRUNC", "TRU"))
		stmt_types.Add(New stmt_type_type("CREAT", "CRE"))
		stmt_types.Add(New stmt_type_type("DROP", "DRO"))
		stmt_types.Add(New stmt_type_type("ALTER", "ALT"))
		stmt_types.Add(New stmt_type_type("EXPLA", "EXP"))
		stmt_types.Add(New stmt_type_type("MERGE", "UPD"))
		lobfiledir = opt.defdir.value & "\lobs"
		copylobdir = lobfiledir
		
		
		sql_gotsomeparms = False
		optexpldet = True
		optexpldetpos = 7500
		search_fwd = 1
		
		' The tabs setting is read by position: character 1 is the tabs flag, characters 2 and 3
		' are the tab count, and character 4 is auto-indent, so the default "00410" gives 0, 4 and
		' 1.
		Dim data2 As String = Get_Setting(HIST_SQL, "tabs", "00410")
		syntax_tabs = Val(Microsoft.VisualBasic.Left(data2, 1))
		syntax_numtabs = Val(Mid(data2, 2, 2))
		syntax_autoindent = Val(Mid(data2, 4, 1))
		
		data2 = Get_Setting("Save", "find", "")
		splitup_line_simple(data2, vbTab, SQL_ODBC_VER, fwords, True, False, False)
		data2 = Get_Setting("Save", "repl", "")
		splitup_line_simple(data2, vbTab, SQL_ODBC_VER, rwords, True, False, False)
		
		' sqlopt positions are: 1 show data (Y), 2 list box position (0 to 2), 3 line numbers (Y),
		' 4 wrap unless "N", and 5 tab (0 to 3). With the default "N0", positions 3 to 5 read as
		' empty, which gives no line numbers, wrapping on and tab 0.
		data = Get_Setting(OPTIONS, "sqlopt", "N0")
		optsql_showdata = Mid(data, 1, 1) = "Y"
		optsql_listboxpos = Val(Mid(data, 2, 1))
		If optsql_listboxpos < 0 Or optsql_listboxpos > 2 Then
			optsql_listboxpos = 0
		End If
		optsql_linenumbers = Mid(data, 3, 1) = "Y"
		optsql_wrapmode = Not (Mid(data, 4, 1) = "N")
		optsql_tab = Val(Mid(data, 5, 1))
		If optsql_tab > 3 Then optsql_tab = 0
		
		sysadmin.adm_sql_size = SQL_ODBC_VER
		ReDim sysadmin.adm_sql(sysadmin.adm_sql_size)
		For i = 1 To sysadmin.adm_sql_size
			ModString.init_adm_sql_type(sysadmin.adm_sql(i))
		Next i
		
		ReDim query_colnames(200)
		ModString.init_array(query_colnames)
		
		load_filename = opt.querydir.value & "\loadspec.txt"
		
		datacomp_filename = opt.querydir.value & "\datacomp_spec.txt"
		export_filename = opt.querydir.value & "\export_spec.txt"
		pivot_file = opt.querydir.value & "\pivot_spec.txt"
		objcomp_filename = opt.querydir.value & "\objcomp_spec.txt"
		
		datasearch_style = -1
		get_vals_numitems = 500
		
		sql_keywords_file = My.Application.Info.DirectoryPath & "\sqlkeywords.txt"
		sql_keywords_Intell_file = My.Application.Info.DirectoryPath & "\keywords.txt"
		
		datacomp_set_defaults()
		
		opt_always_prompt = Get_Setting(SETTINGS, "AlwaysPrompt", "1")
		opt_use_xp_toolbar = Get_Setting("Toolbars", "XPStyle", "x")
		Dim tmp3 As String = Get_Setting(SETTINGS, "CacheSize", "10")
		' Val turns non-numeric text into 0, and the result is then clamped to the range 0 to 100.
		opt.num_hist_entries.value = Val(tmp3)
		If opt.num_hist_entries.value < 0 Then
			opt.num_hist_entries.value = 0
		ElseIf opt.num_hist_entries.value > 100 Then 
			opt.num_hist_entries.value = 100
		End If
		opt_plain_menus = False
		opt_script_blank = False
		got_errcodes = False
		opt_always_use_period_delim = False
		
		batch_parms_filename = opt.defdir.value & "\parms.txt"
		'-- read parms only if remember parms is set
		If opt.RememberParms.value Then
			Call parms_read()
		End If
		
		'-- env vars for batchmode parms
		opt_enable_parms = Get_Setting(OPTIONS, "parms", "") = "Y"
		opt_parms_char = Get_Setting(OPTIONS, "parmchar", "$")
		
		opt_log_show_state = False
		opt_log_show_num = False
		do_pivot_set_defaults()
		
		fname_export = opt.querydir.value & "\export.xls"
		
		' Safe mode is forced on at each start unless the user chose to remember the safe-mode
		' setting.
		If Not opt.safemode_remembered.value Then
			'--- this makes sense on a TS server, but not if safemode is remembered w/ DB password stored
			opt.safemode.value = True
		End If
		
		optexp_simple_menus = Get_Setting(OPTIONS, "DBExSimpleMenus", "N") = "Y"
		optexp_admin_toolbar_location = Get_Setting(OPTIONS, "DBExAdminToolBarLocation", "t")
		
		f_keys = New Collection
		
		invalid_chars = opt.invalid_chars.value
		
		Exit Sub
		
init_err: 
		err_msg_simple("init", Err.Description)
		Resume Next
		
	End Sub
	
	
	''' <summary>
	''' The object is disconnected only if it is not already disconnected. Answering No to the
	''' open-transaction warning leaves the connection untouched, and a failed disconnect is only
	''' reported before the reconnect is attempted.
	''' </summary>
	Public Sub do_reconnect(ByRef db As AQTDatabase, ByRef stat As ToolStripStatusLabel)
		
		Dim db_name As String
		Dim rc As Integer
		Dim msg, sname As String
		Dim msg_code As Short
		
		If db Is Nothing Then
			MsgBox(DB_NOTHING)
			Exit Sub
		End If
		db_name = db.Name
		If Not db.have_disconnected Then
			'-- first check that we aren't in the middle  of a transaction
			If db.dbobj.InTransaction() Then
				msg_code = 5
				msg = do_msg(msg_code, db)
				If MsgBox(msg & vbNewLine & "Do you still want to disconnect?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.No Then
					Exit Sub
				End If
			End If
			
			rc = db.dbobj.Disconnect
			If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
				msg = db.dbobj.GetError
				MsgBox("Note: error disconnecting from database " & db_name & vbNewLine & msg)
			End If
		End If
		
		Cursor.Current = Cursors.WaitCursor
		' A logon database starting with "(def" passes an empty database name to ReConnect.
		If db.logon_database.StartsWith("(def") Then
			rc = db.dbobj.ReConnect(dbamdi, "")
		Else
			rc = db.dbobj.ReConnect(dbamdi, db.logon_database)
		End If
		Cursor.Current = Cursors.Default
		
		' Only return codes 0 and 1 count as success, matching the ODBC values for SQL_SUCCESS and
		' SQL_SUCCESS_WITH_INFO; any other value shows the driver error.
		If rc < 0 Or rc > 1 Then
			msg = db.dbobj.GetError()
			MsgBox("Signon failed" & vbNewLine & msg, CType(MsgBoxStyle.MsgBoxHelp + MsgBoxStyle.OkOnly, MsgBoxStyle), "Signon Error")
			stat.Text = "Signon to " & db_name & " failed"
		Else
			stat.Text = "Signon to " & db_name & " successful"
		End If
		
		If db.aqt_type = "O" Then
			' Databases of type "O" also get the configured date format applied through
			' set_oracle_nls.
			set_oracle_nls(opt.date_format(db), db)
		End If
		
		' A non-empty name returned by get_db_name is stored in switchdbs; an empty result leaves
		' the previous value in place.
		sname = get_db_name(db, stat)
		If sname <> "" Then db.switchdbs = sname
		
	End Sub
	
	
	''' <summary>
	''' The text is chosen by regtype, and an unrecognised type returns an empty string. If an
	''' exception occurs, it is reported and whatever text was built so far is returned.
	''' </summary>
	Public Function regmsg() As String
		
		Dim Ndays As Integer
		
		regmsg = ""
		
		Try
			
			Select Case regtype
				Case "N"
					regmsg = "Welcome to AQT!"
				Case "F"
					If regname_expired Then
						regmsg = "Expired license"
					Else
						' regtdays is rounded with CInt before display, so 4.6 shows as day 5.
						regmsg = "Day " & CStr(CInt(regtdays)) & " of your 30-day trial period"
						If regtdays > SQL_MAX_COLUMN_NAME_LEN Then
							regmsg = regmsg & ". You are using AQT illegally."
						End If
					End If
				Case "D"
					regmsg = "Demo key expiring on " & regdate
				Case "R", "X"
					If Not regname_expired Then
						regmsg = "Product registered to " & regname
						' A date above the zero OLE Automation date means a trial expiry is set;
						' if none is set, the text falls back to the per-release upgrade trial day
						' when this release is not licensed.
						If reg_trial_expiry_date > Date.FromOADate(0) Then
							regmsg = regmsg & " (trial key expiring on " & reg_trial_expiry_date & ")"
						ElseIf Not licensed_for_this_release Then 
							Ndays = get_upgrade_days()
							regmsg = regmsg & " (day " & Ndays & " of your v10 trial period)"
						End If
					Else
						regmsg = "Trial key has expired"
					End If
			End Select
			
		Catch ex As Exception
			err_msg_simple("regmsg", ex.Message)
		End Try
		
	End Function
	
	
	Public Sub unused_Main()
		
	End Sub
	
	
	Public Sub show_file(ByVal showfname As String, Optional ByRef frm As System.Windows.Forms.Form = Nothing, Optional ByRef show_mono As Boolean = False)
		
		On Error GoTo show_file_err
		
		Dim result As String
		Dim readok As Boolean
		
		If dbug Then mod_trace("show_file", showfname)
		
		' flag1 is cleared here so read_file can set it when it returns only a sample of the file;
		' the dialog title then says a sample is shown.
		flag1 = False
		' Files recognised by IsDLFile go to DLViewFile instead of the text reader, and a missing
		' file or a failed read ends the routine silently.
		If IsDLFile(showfname) Then
			DLViewFile(showfname)
			Exit Sub
		End If
		If Not fileexists(showfname, True) Then Exit Sub
		result = read_file(showfname, MAXCOLSLIMIT, False, True, flag1, readok, True, "", True)
		If Not readok Then Exit Sub
		If flag1 Then
			msg_box(result, frm, "Sample of " & showfname & " (first 100K bytes shown)", False, False, False, False, Nothing, False, Nothing, show_mono, 0, False, False, "", False)
		Else
			msg_box(result, frm, showfname, False, False, False, False, Nothing, False, Nothing, show_mono, 0, False, False, "", False)
		End If
		Exit Sub
		
' On any error the routine reports the error and closes file number x.
show_file_err: 
		err_msg_simple("show_file", Err.Description)
		FileClose(x)
		
	End Sub
	
	
	Public Sub show_help(ByRef contextid As Integer)
		'--help no longer modal
		
		If dbug Then mod_trace("Help", contextid.ToString())
		
		' A missing help file produces a message instead of a call to ShowHelp.
		If Not fileexists(helpfile, True) Then
			MsgBox("Help file " & helpfile & "  could not be found", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		
		' The topic is opened by numeric context id with the main window as its parent, so the
		' help window does not block the program.
		System.Windows.Forms.Help.ShowHelp(dbamdi, helpfile, HelpNavigator.TopicId, contextid.ToString())
		
	End Sub
	
	
End Module
