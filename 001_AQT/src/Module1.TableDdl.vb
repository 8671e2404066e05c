' Gathers helpers for AQT database work: it derives a day count from a date key kept in both the
' settings store and a temp file, loads foreign-key rows into fkobj entries, classifies column
' types as numeric, builds CREATE TABLE or VIEW text from tabinfo columns, runs transaction start,
' commit and rollback, and reformats SQL by statement type. get_FK_system and get_schema call
' disp_colinfo_array_new, which fills the shared query_results array and its row and column
' counts, and they read those results straight away. Errors go through On Error handlers to
' err_msg_simple, or to a fixed return of 100 for the day count.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Module Module1
	
	'UPGRADE_NOTE: Object dbenv may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
	'UPGRADE_NOTE: Object opt may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
	'query parm variables
	'array of table info
	
	Public Function get_upgrade_days() As Integer
		' Any runtime error, and any key that fails the regeneration check below, ends at L1 with
		' a result of 100.
		On Error GoTo L1
		Dim days As Integer, filen As String, masterhash As Boolean, hashdate As String
		Dim datestr As String, hashdate_m As String
		Dim hashdate_f As String, lastrundate As String = ""
		hashdate_f = ""
		masterhash = False
		hashdate = ""
		filen = wintempdir & "qzf57.tmp"
		hashdate_m = Get_Setting(REGISTER, "masterhash", "", False, False)
		days = 0
		hashdate_f = read_file(filen, days, False, True, False, True, True, "")
		' A key that fails check_trial_key is blanked and masterhash is set; if neither key
		' survives, execution falls through to L1 and returns 100.
		If check_trial_key(hashdate_m, 1) = False Then
			hashdate_m = ""
			masterhash = True
		End If
		If check_trial_key(hashdate_f, 1) = False Then
			hashdate_f = ""
			masterhash = True
		End If
		' The registry copy takes precedence over the temp-file copy when both are valid.
		If hashdate_m <> "" Then
			hashdate = hashdate_m
		End If
		If hashdate_f <> "" And hashdate = "" Then
			hashdate = hashdate_f
		End If
		If hashdate = "" And masterhash = True Then
			'okay must not be there - offer trial
		Else
			'String in continuous registry
			If hashdate = "" Then
				' With no stored key and no rejected key, a new key is generated from today's
				' six-digit date value.
				datestr = VB6.Format(Today, "000000")
				hashdate = gen_key_date(datestr, 1)
			End If
			' Whichever copy was missing or rejected is rewritten from the chosen key, so the
			' registry and the file are brought back in step.
			If hashdate_m = "" Then
				Save_Registration_Key("Mainkey2", hashdate)
			End If
			If hashdate_f = "" Then
				Call save_file(filen, hashdate, False, True, False, False, False, False)
				SetFileSystem(filen)
			End If
			
			' Rebuilds the six-character date from characters 8–9, 15–16 and 1–2 of the key;
			' regenerating the key from it must reproduce the key exactly, or control falls
			' through to L1.
			lastrundate = CStr(Mid(hashdate, 8, 2)) & CStr(Mid(hashdate, 15, 2)) & CStr(Mid(hashdate, 1, 2))
			If hashdate = gen_key_date(lastrundate, 1) Then 'date not been tweaked
				' With Option Strict Off the string is compared as a number, and anything below
				' 38899 is raised to that floor.
				If lastrundate < 38899 Then
					lastrundate = CStr(38899)
				End If
				' Counts inclusively, so a key stamped today gives 1; a stored 38899 with today at
				' 38905 gives 7, and a future stored date is clamped to 1.
				get_upgrade_days = Val(VB6.Format(Today, "000000")) - Val(lastrundate) + 1
				If get_upgrade_days < 1 Then
					get_upgrade_days = 1
				End If
				Exit Function
			End If
		End If
L1: 
		get_upgrade_days = 100
	End Function
	
	''' <summary>
	''' querytype "D" treats Tname as the parent, so each row names a dependent table; any other
	''' value treats Tname as the child, so each row names its parent. Columns 4 and 5 swap meaning
	''' between the two modes.
	''' </summary>
	Public Sub get_FK_system(ByRef db As AQTDatabase, ByRef j As Short, ByRef creator As String, ByRef Tname As String, ByRef querytype As String, ByRef qno As Short)
		On Error GoTo L1
		Dim m, mysql, lastpkeyname As String
		Dim fk As fkobj
		Dim i, parmno As Short
		m = "" : i = 0 : mysql = ""
		Dim sname As String = "get_FK_system"
		If dbug = True Then mod_trace(sname, get_dbname(db), creator, Tname, querytype, CStr(qno), "", "", "")
		'-- following needed to fix Informix getting crashy syntax error
		sql_parms_value(1) = creator
		sql_parms_value(2) = Tname
		'----------------------------------------------
		m = get_system_query_text(db, qno) '### get foreign key stuff ###
		If db.aqt_type = "H" Then
			m = amend_sqlmx_system_query(db, m)
		End If
		' Parameters are substituted into the text unless both the option and the database group
		' allow bound parameters.
		If opt.useparms(db) = False Or db.db_group.useparms = False Then
			m = replace_parms(m, sql_parms_value, parmno, False)
		End If
		disp_colinfo_array_new(db, m, Nothing, Nothing, True, "", "", "", Nothing, Nothing, -1, "")
		For i = 1 To query_results_rows
			fk = New fkobj
			fk.pk_dbname = "" : fk.fk_dbname = ""
			If querytype = "D" Then
				fk.pk_schema = creator
				fk.pk_tabname = Tname
				fk.fk_schema = query_results(i, 1)
				fk.fk_tabname = query_results(i, 2)
				lastpkeyname = query_results(i, 4)
				mysql = query_results(i, 5)
			Else
				fk.fk_schema = creator
				fk.fk_tabname = Tname
				fk.pk_schema = query_results(i, 1)
				fk.pk_tabname = query_results(i, 2)
				mysql = query_results(i, 4)
				lastpkeyname = query_results(i, 5)
			End If
			' Delete and update rules are read only when the query returned a sixth or seventh
			' column; otherwise fkobj keeps its defaults.
			If query_results_cols >= 6 Then
				fk.del_rule = query_results(i, 6)
			End If
			If query_results_cols >= 7 Then
				fk.upd_rule = query_results(i, 7)
			End If
			fk.f_kname = query_results(i, 3)
			fk.pk_fullname = get_tabname(db, fk.pk_schema, fk.pk_tabname, False, "", False, False, "")
			fk.fk_fullname = get_tabname(db, fk.fk_schema, fk.fk_tabname, False, "", False, False, "")
			' Each row becomes a new fkobj, handed to get_fk_addone with the primary-key name and
			' the other column-4/5 text.
			get_fk_addone(db, fk, lastpkeyname, mysql)
		Next 
		Exit Sub
L1: 
		err_msg_simple(sname, Err.Description, "")
	End Sub
	
	Public Function is_coltype_numeric(ByVal db As AQTDatabase, ByRef coltype As String) As Boolean
		Dim f As ODBC_ColType
		' When the driver's type list knows the type, it counts as numeric if its literal prefix
		' is empty or "$".
		f = get_column_typeno(db.db_group, coltype)
		If f Is Nothing Then
			Dim s As String, s3 As String
			s = coltype.ToUpper() : s3 = VB.Left(s, 4)
			' Falls back to name matching: "BIGINT" matches on INT, "DECIMAL" on DECI, "VARCHAR"
			' on nothing. LONG counts as numeric only when aqt_type is not "O".
			is_coltype_numeric = InStr(s, "INT") > 0 Or s3 = "NUMB" Or s3 = "DOUB" Or s3 = "NUME" Or s3 = "CURR" Or s3 = "DECI" Or s3 = "COUN" Or s3 = "MONE" Or s3 = "REAL" Or s3 = "FLOA" Or (db.aqt_type <> "O" And s = "LONG") 'N.B. in Oracle LONG is really a link to a blob store - not directly numeric
		Else
			is_coltype_numeric = f.literal_prefix = "" Or f.literal_prefix = "$"
		End If
	End Function
	
	Public Sub get_options_export()
		Dim aaqt As String
		' An empty stored setting loads the defaults instead of parsing options.
		aaqt = Get_Setting(SETTINGS, "Exportopts", "", False, False)
		''parse items setting values as necessary
		If aaqt = "" Then
			export_set_defaults()
		Else
			export_set_options(aaqt)
		End If
	End Sub
	
	Public Sub unsued_get_options_lobs()
	End Sub
	
	Public Function get_schema(ByRef db As AQTDatabase) As String
		Dim q As String
		get_schema = ""
		' Only types "D" and "3" run a query; every other type returns an empty string.
		Select Case db.aqt_type
			Case "D" 'db2
				q = "values current schema, user"
			Case "3" 'db2 on as400
				q = "select current schema, user from sysibm.sysdummy"
			Case Else
				Exit Function
		End Select
		disp_colinfo_array_new(db, q, Nothing, Nothing, True, "", "", "", Nothing, Nothing, -1, "")
		'N.B. Use Query_results(1,1) so that can fudge it for the DB2Err COUSER as query_results shows col order in query
		If query_results_rows > 0 And query_results(1, 1) <> query_results(1, 2) Then
			get_schema = query_results(1, 1)
		End If
	End Function
	
	Public Function gen_tab_ddl(ByRef source_db As AQTDatabase, ByRef target_db As AQTDatabase, ByRef slotno As Short, ByRef tabname As String, ByRef tabtype As String, ByRef tabcomm As String, ByRef typenative As Boolean) As String
		On Error GoTo L1
		Dim dstr, str1 As String, spaces As Integer, i As Integer, c2 As String
		If dbug = True Then mod_trace("gen_tab_ddl", get_dbname(target_db), tabname, tabtype, "", "", "", "", "")
		Dim column As column_type
		' The header and the commented Drop line are built first but discarded if the early exits
		' below apply.
		str1 = New String("-", 60) & vbNewLine & "-- DDL statements for " & LCase(tabtype) & tabname & vbNewLine & New String("-", 60) & vbNewLine
		str1 = str1 & "--Drop " & tabtype & tabname & ";" & vbNewLine
		str1 = str1 & "Create " & tabtype & tabname & "(" & vbNewLine
		gen_tab_ddl = ""
		If slotno = 0 Then Exit Function 'no table selected
		If tabinfo(slotno).cols.Count = 0 Then Exit Function 'no cols selected
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		i = 0
		For	Each column In tabinfo(slotno).cols
			i = i + 1
			dstr = format_col_name(target_db, column.Name, True, False)
			' Each line is padded to 200 spaces, and later fields are overlaid at fixed column
			' positions with Mid, so columns line up across rows.
			dstr = dstr & New String(" ", 200)
			' Views list only column names, skipping type, default and null clauses.
			If VB.Left(tabtype, 1) = "V" Then
				GoTo nextcol
			End If
			' The type starts two past the trimmed name or at SQL_MAX_CURSOR_NAME_LEN, whichever
			' is larger.
			spaces = maxl(Len(Trim(dstr)) + 2, SQL_MAX_CURSOR_NAME_LEN)
			c2 = column.type
			c2 = convert_coltype(source_db.db_group, target_db.db_group, c2)
			' For target types E, M, S and Q, when native types are not requested, a non-empty
			' column description replaces the converted type.
			If (target_db.aqt_type = "E" Or target_db.aqt_type = "M" Or target_db.aqt_type = "S" Or target_db.aqt_type = "Q") And typenative = False AndAlso column.Desc <> "" Then 
				c2 = column.Desc
			End If
			'UPGRADE_WARNING: Using new Visual Basic Mid statement can cause extra instances of the source string to remain in memory. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
			Mid(dstr, spaces) = format_col_type_new(target_db, c2, column.len_Renamed, column.dscale)
			' The default clause starts at column 51, or two past the text so far if longer: 40
			' characters gives 51, 55 gives 57. NOT NULL likewise uses 61.
			spaces = maxl(Len(Trim(dstr)) + 2, 51)
			' Defaults are emitted only when the dbaddl checkbox is ticked, the default is
			' non-blank and the target does not use ODBC.
			If My.Forms.dbaddl.chkdef.CheckState = System.Windows.Forms.CheckState.Checked And Trim(column.default_Renamed) <> "" And target_db.useodbc = False Then 
				'UPGRADE_WARNING: Using new Visual Basic Mid statement can cause extra instances of the source string to remain in memory. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
				Mid(dstr, spaces) = "Default " & column.default_Renamed
			End If
			spaces = maxl(Len(Trim(dstr)) + 2, 61)
			If column.nulls = "N" Then
				'UPGRADE_WARNING: Using new Visual Basic Mid statement can cause extra instances of the source string to remain in memory. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
				Mid(dstr, spaces) = "NOT NULL"
			End If
nextcol: 
			' The last column closes the list with ")", and earlier ones end with ",".
			If i = tabinfo(slotno).cols.Count Then
				str1 = str1 & Trim(dstr) & ")" & vbNewLine
			Else
				str1 = str1 & Trim(dstr) & "," & vbNewLine
			End If
		Next column
		' A view ends with " AS " so a query body can follow; a table ends with ";".
		If VB.Left(tabtype, 1) = "V" Then
			str1 = str1 & " AS " & vbNewLine
		Else
			str1 = str1 & ";" & vbNewLine
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		gen_tab_ddl = str1
		Exit Function
L1: 
		err_msg_simple("gen_tab_dll", Err.Description, "")
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Function
	
	Public Sub do_trans(ByRef db As AQTDatabase, ByRef opt_ As Short)
		On Error GoTo L1
		' opt_ 0 starts, 1 commits and 2 rolls back; each db_ call returns a non-empty string on
		' failure, and errmsg is shown.
		Select Case opt_
			Case 0 'start transaction
				If Len(db_trans(db, True, True)) > 0 Then
					MsgBox(errmsg)
					Exit Sub
				End If
				MsgBox("System put into Transaction mode." & Chr(13) & "Changes will not be committed until Commit or Rollback is selected.")
			Case 1 'commit
				If Len(db_commit(db, True, True)) > 0 Then
					MsgBox(errmsg)
					Exit Sub
				End If
				If opt.autocommit(db) = True Then
					If Len(db_trans(db, False, True)) > 0 Then
						MsgBox(errmsg)
						Exit Sub
					End If
				End If
			Case 2 'rollback
				' A failed rollback is reported but does not stop the autocommit step that
				' follows.
				If Len(db_rollback(db, True, True)) > 0 Then MsgBox(errmsg)
				' When autocommit is set, db_trans is called again with False after a commit or
				' rollback.
				If opt.autocommit(db) = True Then
					If Len(db_trans(db, False, True)) > 0 Then
						MsgBox(errmsg)
						Exit Sub
					End If
				End If
		End Select
		Exit Sub
L1: 
		err_msg_simple("Transaction error", Err.Description, Str(opt_))
	End Sub
	
	Public Function format_sql_one(ByRef s As String, ByRef fstring As String, ByRef indentchars As Short) As String
		Dim ii, j As Integer
		Dim spaces, st, st2 As String
		st = s : spaces = ""
		If indentchars > 0 Then spaces = Space(indentchars)
		' Puts a newline and indentchars spaces before each occurrence of fstring bounded on both
		' sides by is_ctl_char characters; a match at position 1 is left unchanged.
		ii = findstring(UCase(st), 1, outlen, UCase(fstring), False, "", False, "", False, False)
		Do While ii > 0
			st2 = Mid(st, ii + Len(fstring), 1)
			If Not is_ctl_char(st2) Then GoTo nextone
			If ii > 1 Then 'searching for FROM when have tablename FROM
				st2 = Mid(st, ii - 1, 1)
				If Not is_ctl_char(st2) Then GoTo nextone
				' findnb steps back over the blanks before the match, so they are dropped rather
				' than left at the end of the previous line.
				j = findnb(st, ii - 1, -1, True)
				st = VB.Left(st, j) & vbNewLine & spaces & Mid(st, ii)
			End If
nextone: 
			st2 = UCase(st)
			' The search resumes indentchars plus 3 past the old position, which skips the
			' inserted newline and spaces so the same keyword is not matched again.
			ii = findstring(st2, ii + indentchars + 3, outlen, UCase(fstring), False, "", False, "", False, False)
		Loop 
		format_sql_one = st
	End Function
	
	Public Function format_sql(ByRef db As AQTDatabase, ByRef s As String, Optional ByRef msg As String = "", Optional ByVal rewrite As Boolean = False) As String
		Dim s3, s2, s1 As String, i As Integer
		Dim parens_on_end As Boolean
		On Error GoTo L1
		msg = ""
		' s is ByRef, so the caller's string also gets the space replacement, and the unformatted
		' return paths give back this replaced text.
		s = Replace(s, Chr(160), " ") 'replace nbsp characters with spaces
		s2 = clean_text3(s, 0, False)
		format_sql = s
		If s = "" Then Exit Function
		s3 = ""
		s2 = Trim(s2)
		'handle any open/close parens at beginning of command
		If Left(s2, 1) = "(" Then
			' A leading bracketed command is formatted without its outer parentheses; text after
			' the closing one is kept in s3 and appended after re-wrapping.
			i = findstring(s2, 2, outlen, ")", True, "", False, "", False, False)
			If i > 0 Then
				parens_on_end = True
				s3 = Mid(s2, i + 1)
				s2 = Mid(s2, 2, i - 2).Trim()
			End If
		End If
		s1 = ""
		Call split_two(s2, " ", s1, (s), True)
		splitup_line_simple(s2, " ", 4, words, True, True, True, False, "", False, False, False)
		s1 = words(1)
		Select Case LCase(s1)
			Case AQT_SELECT
				format_sql = format_sql_select(db, s2, , rewrite)
			Case "insert"
				format_sql = format_sql_insert(db, s2)
			Case "create", "replace"
				' CREATE OR REPLACE VIEW is handled by moving the fourth word into the second slot
				' before the view check.
				If LCase(words(2)) = "or" And LCase(words(3)) = "replace" Then
					words(2) = words(4)
				End If
				Select Case LCase(words(2))
					Case "view"
						format_sql = format_sql_view(db, s2)
					Case Else
						GoTo L2
				End Select
			Case Else
				GoTo L2
		End Select
		If parens_on_end Then format_sql = "(" & format_sql & ")" & s3
		Exit Function
L2: 
		format_sql = s
		msg = "SQL not formatted, as not a SELECT, INSERT or CREATE VIEW statement"
		Exit Function
L1: 
		err_msg_simple("format_sql", Err.Description, "")
	End Function
	
	Public Function get_aqtfile(ByRef s As String) As String
		' Returns everything from the tenth character when the first nine characters equal
		' AQTFILE, otherwise an empty string.
		If Left(s, 9) = AQTFILE Then
			get_aqtfile = Mid(s, 10)
		Else
			get_aqtfile = ""
		End If
	End Function
	
	'returns description of datasource (odbc vendor string)
	'given the data source name
	Public Function get_driver_for_dbs(ByRef dbs As String) As String
		get_driver_for_dbs = ""
		Dim ds As Collection
		Dim d As aqtdbinterface.aqtdb_DataSource
		ds = dbenv.GetDataSources()
		For	Each d In ds
			' Data source names are compared case-insensitively, and the first match wins; no
			' match leaves the result empty.
			If StrComp(d.DataSourceName, dbs, CompareMethod.Text) = 0 Then
				get_driver_for_dbs = d.DataSourceDesc
				Exit For
			End If
		Next d
	End Function
End Module
