' Reshapes stored view definitions, loads foreign keys and indexes for one table into shared
' collections, and converts or reads SQL history files. The key and index loaders keep the last
' database and table they fetched in module-level variables, so a repeat call with checkcache set
' can return at once. History records are single lines whose fields are split on Chr(3), with
' Chr(1) and Chr(2) standing in for CR and LF inside multi-line fields. The convert routines read
' the old file and rewrite each kept line into the new file, which the explain-id lookup then
' searches.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Xceed.Grid
Imports System.Data.Odbc
Imports Microsoft.Win32
Imports System.IO
Imports System.Windows.Forms
Imports System.Data
Imports System
Imports aqtdbinterface
Partial Module Module1
	
	''' <summary>
	''' For database types O, B and 4 with add_oracle set, the text gets a "Create View name As"
	''' prefix. Comments are then removed if asked. Formatting removal swaps each CR, LF, tab and
	''' NUL for one space, so "a" &amp; vbCrLf &amp; "b" becomes "a  b" with two spaces.
	''' </summary>
	Public Function get_viewtext_format(ByRef db As AQTDatabase, ByVal viewdefn As String, ByRef tabname As String, ByRef remove_comm As Boolean, ByRef remove_formatting As Boolean, ByRef add_oracle As Boolean) As String
		
		'The ODBC function SQLColumns returns sql views as "Select" statement (which works in ACCESS)
		'Change the "select" to "CREATE view"
		
		If (db.aqt_type = "O" Or db.aqt_type = "B" Or db.aqt_type = "4") And add_oracle = True Then viewdefn = "Create View " & tabname & " As " & viewdefn
		If remove_comm = True Then viewdefn = remove_comments(viewdefn, False)
		If remove_comm = True Then viewdefn = remove_block_comments(viewdefn)
		If remove_formatting = True Then
			viewdefn = Replace(viewdefn, vbCr, " ")
			viewdefn = Replace(viewdefn, vbLf, " ")
			viewdefn = Replace(viewdefn, vbTab, " ")
			viewdefn = Replace(viewdefn, Chr(0), " ")
		End If
		
		get_viewtext_format = viewdefn
	End Function
	
	''' <summary>
	''' The flattened copy in lviewdefn keeps the same length as viewdefn because each replacement
	''' swaps one character for one space. Positions found in the copy can therefore be applied to
	''' the original text, which keeps its line breaks.
	''' </summary>
	Public Function get_view_text(ByRef db As AQTDatabase, ByVal viewdefn As String) As String
		'return only the view command (not the "create view" part)
		'there will be no comments in this text string
		
		Dim i, parens As Integer
		Dim word(2) As String
		i = 0
		init_array(word)
		
		Dim lviewdefn As String = ""
		lviewdefn = Replace(viewdefn, vbCr, " ")
		lviewdefn = Replace(lviewdefn, vbCr, " ")
		lviewdefn = Replace(lviewdefn, vbLf, " ")
		lviewdefn = Replace(lviewdefn, vbTab, " ")
		lviewdefn = Replace(lviewdefn, Chr(0), " ")
		
		' For types other than O, B and 4, everything up to the first " as " (or ")as ") is
		' dropped. In "create view v1 as select a", i=15 and i+4=19, which is the "s" of select.
		' findnb is called from there, and its result marks where the kept text starts.
		If db.aqt_type <> "O" And db.aqt_type <> "B" And db.aqt_type <> "4" Then
			i = InStr(1, lviewdefn, " as ", CompareMethod.Text)
			If i = 0 Then i = InStr(1, lviewdefn, ")as ", CompareMethod.Text)
			If i > 0 Then
				parens = i + 4
				i = findnb(lviewdefn, parens, 1, False)
				viewdefn = Trim(Mid(viewdefn, i))
				lviewdefn = Trim(Mid(lviewdefn, i))
			End If
		End If
		
		' The search runs backwards from the end for the last " with ". If the next word is check
		' or read, or the second word is check, the clause is cut off. For example, "... with
		' check option", "... with read only" and "... with local check option" all end just
		' before "with".
		i = InStrRev(lviewdefn, " with ", - 1, CompareMethod.Text)
		If i > 0 Then
			Dim rest_of_line As String = Mid(lviewdefn, i + 6)
			splitup_line_simple(rest_of_line, " ", 2, word, True, True, True, True, "", False, False, False)
			If StrComp(word(1), "check", CompareMethod.Text) = 0 Or StrComp(word(2), "check", CompareMethod.Text) = 0 Or StrComp(word(1), "read", CompareMethod.Text) = 0 Then
				viewdefn = Left(viewdefn, i)
			End If
		End If
		
		viewdefn = Trim(viewdefn)
		
		' Trim only removes spaces, so a trailing CR/LF pair survives the Trim above and has to be
		' stripped here.
		If Right(viewdefn, 2) = vbCrLf Then
			' if we end with a vbcrlf then remove it (occurs for the mysql views)
			viewdefn = Trim(Mid(viewdefn, 1, Len(viewdefn) - 2))
		End If
		
		get_view_text = Trim(viewdefn)
	End Function
	
	'UPGRADE_NOTE: ctype was upgraded to ctype_Renamed.
	Public Sub getODBCForeignKeys(ByRef db As AQTDatabase, ByRef j As Short, ByRef creator As String, ByRef Tname As String, ByRef ctype_Renamed As String, Optional ByRef checkcache As Boolean = False)
		On Error GoTo err_handler
		
		Dim cnt, rs, i As Short
		Dim viewdefn As String = ""
		Dim tabname As String = ""
		Dim errmsg As String = ""
		
		Dim fkcol As fkcolobj
		Dim fkname As fkobj
		
		Dim dbg As AQTDBGroup
		dbg = db.db_group
		
		Dim function_name As String = "getODBCForeignKeys"
		If dbug Then mod_trace(function_name, get_dbname(db), creator, Tname, ctype_Renamed, "", "", "", "")
		
		If db Is Nothing Then Exit Sub
		If db.dbobj Is Nothing Then
			If dbug Then mod_trace(function_name, "dbobj is nothing - database may have been closed", "", "", "", "", "", "", "")
			Exit Sub
		End If
		db.last_active = CDate(TimeString)
		
		' The cache test uses the full table name with the database name, and it runs before
		' creator and Tname are swapped.
		tabname = get_tabname(db, creator, Tname, False, "", False, False, "")
		If checkcache = True Then
			If fk_tabname = tabname And fk_dbname = db.Name Then Exit Sub
		End If
		
		fk_tabname = tabname
		fk_dbname = db.Name
		' The shared f_keys list is emptied before any fetch. After an error it is left empty or
		' partly filled.
		f_keys.Clear()
		
		If creator <> "" And Tname = "" Then
			swap(creator, Tname)
		End If
		
		Dim o As Short
		' ctype "P" selects the group's parent-table query, and any other value selects the
		' dependent-table query. A positive query number sends the work to get_FK_system.
		' Otherwise the driver's GetForeignKeys result is copied into fkobj and fkcolobj entries.
		If ctype_Renamed = "P" Then
			o = dbg.fktab_query
		Else
			o = dbg.deptab_query
		End If
		If o > 0 Then
			get_FK_system(db, j, creator, Tname, ctype_Renamed, o)
		Else
			Dim r As aqtdb_ForeignKey
			Dim fkc As aqtdb_ForeignKeyCol
			Dim fks As Collection
			fks = db.dbobj.GetForeignKeys(creator, Tname, ctype_Renamed, errmsg)
			If errmsg <> "" Then
				err_msg_simple(function_name, errmsg, "")
			Else
				For	Each r In fks
					rs = rs + 1
					fkname = New fkobj
					f_keys.Add(fkname)
					fkname.pk_dbname = r.pk_dbname
					fkname.pk_schema = r.pk_schema
					fkname.pk_tabname = r.pk_tabname
					
					fkname.fk_dbname = r.fk_dbname
					fkname.fk_schema = r.fk_schema
					fkname.fk_tabname = r.fk_tabname
					
					fkname.upd_rule = r.upd_rule
					fkname.del_rule = r.del_rule
					fkname.f_kname = r.f_kname
					
					fkname.pk_fullname = get_tabname(db, fkname.pk_schema, fkname.pk_tabname, False, "", False, False, "")
					fkname.fk_fullname = get_tabname(db, fkname.fk_schema, fkname.fk_tabname, False, "", False, False, "")
					' For database type M, a "Restrict" update or delete rule is shown as "No
					' Action".
					If db.aqt_type = "M" Then
						If fkname.upd_rule = "Restrict" Then fkname.upd_rule = "No Action"
						If fkname.del_rule = "Restrict" Then fkname.del_rule = "No Action"
					End If
					For	Each fkc In r.fkcols
						fkcol = New fkcolobj
						fkcol.pk_colname = fkc.pkcol
						fkcol.fk_colname = fkc.fkcol
						fkname.cols.Add(fkcol)
					Next fkc
					If dbug Then mod_trace("FK", fkname.pk_dbname, fkname.pk_schema, fkname.pk_tabname, fkname.fk_dbname, fkname.fk_schema, fkname.fk_tabname, "", "")
				Next r
			End If
		End If
		
sub_exit: 
		' The summary text is always built, but it is only traced when dbug is set. Both the error
		' path and the normal path end here.
		Temp = "Get " & IIf(ctype_Renamed = "P", "parent ", "dep ") & "tabs for " & fk_tabname & ". Num found=" & f_keys.Count & vbCrLf
		If dbug Then
			For	Each fkname In f_keys
				Temp = Temp & CStr(i) & ": pktab=" & fkname.pk_tabname & " fktab=" & fkname.fk_tabname & " numcols=" & CStr(fkname.cols.Count) & " pkcol1=" & fkname.pklist & " fkcol1=" & fkname.fklist & vbCrLf
			Next fkname
			mod_trace(function_name, Temp, "", "", "", "", "", "", "")
		End If
		Exit Sub
		
err_handler: 
		err_msg_simple(function_name, Err.Description, "")
		GoTo sub_exit
	End Sub
	
	Public Sub getODBCIndexes(ByRef db As AQTDatabase, ByRef creator As String, ByRef Tname As String, Optional ByRef checkcache As Boolean = False)
		On Error GoTo err_handler
		
		Dim dummy_desc As String = ""
		Dim rs As Short
		
		Dim ixcol As IndexCol
		Dim ixname As IndexType
		Dim ixlist As Collection
		
		rc = 0
		Dim function_name As String = "getODBCIndexes"
		If dbug Then mod_trace(function_name, get_dbname(db), creator, Tname, "", "", "", "", "")
		
		' When only a creator is passed, it is treated as the table name. The cache key is taken
		' after this swap.
		If creator <> "" And Tname = "" Then
			swap(creator, Tname)
		End If
		
		If checkcache = True Then
			If ix_schema = creator And ix_tabname = Tname And ix_dbname = db.Name Then Exit Sub
		End If
		
		ix_dbname = db.Name
		ix_schema = creator
		ix_tabname = Tname
		
		ixlist = db.dbobj.GetIndexes(creator, Tname, errmsg)
		' ix_list is created on first use and cleared before the error check. As a result, a
		' failed fetch leaves it empty. Blanking ix_dbname makes the next checkcache call miss the
		' cache, so it fetches again.
		If ix_list Is Nothing Then
			ix_list = New Collection
		End If
		ix_list.Clear()
		If errmsg <> "" Then
			ix_dbname = ""
			err_msg_simple(function_name, errmsg, "")
			GoTo sub_exit
		End If
		
		Dim r As aqtdb_Index
		Dim collist As String
		Dim s As aqtdb_IndexColumn
		For	Each r In ixlist
			ixname = New IndexType
			ix_list.Add(ixname)
			ixname.Schema = r.IndexSchema
			' The schema is blanked for database type A and for DBASE.
			If db.aqt_type = "A" Then ixname.Schema = ""
			If db.dbms_name = "DBASE" Then ixname.Schema = ""
			
			ixname.Name = r.IndexName
			' An unnamed index has already been added to ix_list, so it stays in the list with no
			' columns, uniqueness or collist.
			If ixname.Name = "" Then GoTo skip_next_ixname ' this means that its one column indexes without a name
			ixname.Unique = r.Unique
			
			collist = ""
			
			For	Each s In r.IndexCols
				ixcol = New IndexCol
				ixname.Columns.Add(ixcol)
				
				ixcol.ColName = s.IndexColName
				ixcol.Asc = s.Ascending
				ixcol.ColPos = s.OrdinalPosition
				
				' The list is comma-separated, and descending columns are marked. Ascending A
				' followed by descending B gives "A, B(desc)".
				collist = collist & IIf(collist <> "", ", ", "") & ixcol.ColName & IIf(s.Ascending, "", "(desc)").ToString()
			Next s
			ixname.Collist = collist
skip_next_ixname: 
		Next r
sub_exit: 
		Temp = "Indexes for " & ix_tabname & ". Num found=" & CStr(ix_list.Count) & vbCrLf
		For	Each ixname In ix_list
			Temp = Temp & CStr(rs) & ": schema=" & ixname.Schema & " name=" & ixname.Name & " numcols=" & CStr(ixname.Columns.Count) & " cols=" & ixname.Collist
		Next ixname
		If dbug Then mod_trace(function_name, Temp, "", "", "", "", "", "", "")
		Exit Sub
err_handler: 
		err_msg_simple(function_name, Err.Description, "")
		GoTo sub_exit
	End Sub
	
	Public Sub history_convert()
		Dim H As String
		Dim line As String
		Dim word(10) As String
		init_array(word)
		
		If dbug Then mod_trace("history_convert", "", "", "", "", "", "", "", "")
		
		On Error GoTo exit_sub
		
		H = history_filename
		'open file for reading
		'open file for appending
		'read one line at a time from the open file, split it up into the separate values
		
		Dim lines As Collection
		' Any error, including a first field that CDate cannot parse, jumps to exit_sub. Lines
		' already written stay in the new file, and the rest are not converted.
		lines = read_file_lines(H)
		DeleteFile(history_filename_new)
		
		For	Each line In lines
			If Left(line, 1) = "'" Then GoTo next_line
			If Trim(line) = "" Then GoTo next_line
			
			' Lines are split on Chr(3) into up to 10 fields. Field 5 holds the SQL text, and
			' lines without it are dropped. Each kept record is loaded into the shared SQLHistory
			' object and written back in its current format, limited by the hist_sql_length
			' option.
			splitup_line_simple(line, Chr(3), 10, word, True, True, False, False, "", False, False, False)
			
			If Trim(word(5)) = "" Then GoTo next_line
			
			SQLHistory.time = CDate(word(1))
			SQLHistory.elapsed = word(2)
			SQLHistory.result = word(3)
			SQLHistory.savedas = word(4)
			SQLHistory.sqltext = word(5)
			SQLHistory.dbs = word(6)
			SQLHistory.query = word(7)
			SQLHistory.expl = word(8)
			SQLHistory.querytime = word(9)
			
			history_write_one(history_filename_new, SQLHistory.To_String(opt.hist_sql_length.value))
next_line: 
		Next line
		
exit_sub: 
	End Sub
	
	Public Sub historyproc_convert()
		Dim H As String
		
		On Error GoTo exit_sub
		
		H = history_filename_proc
		'open file for reading
		'open file for appending
		'read one line at a time from the open file and write it to the new file
		
		Dim lines As Collection
		lines = read_file_lines(H)
		' The new file is deleted first so that the appended lines do not follow old content. Each
		' line is copied unchanged.
		DeleteFile(history_filename_proc_new)
		
		Dim raw_line As String
		For	Each raw_line In lines
			history_write_one(history_filename_proc_new, raw_line)
		Next raw_line
		
exit_sub: 
	End Sub
	
	
	Public Sub history_read_proc_xg(ByRef fname As String, ByRef xg As Xceed.Grid.GridControl)
		Dim word(11) As String
		
		On Error GoTo err_handler
		
		Dim cnt As Integer
		
		Dim r2 As Xceed.Grid.DataRow
		
		Dim dat As Date = DateTime.FromOADate(0)
		Dim tim As String
		tim = ""
		init_array(word)
		
		Dim lines As Collection
		lines = read_file_lines(fname)
		
		cnt = 0
		Dim line, temps2 As String
		For	Each line In lines
			If Left(line, 1) = "'" Then GoTo next_line
			If Trim(line) = "" Then GoTo next_line
			
			' Lines are skipped when field 5 is blank or field 1 is not a date. As a result, cell
			' 11 holds a running count of only the accepted rows, with no gaps.
			splitup_line_simple(line, Chr(3), 11, word, True, True, False, False, "", False, False, False)
			If Trim(word(5)) = "" Then GoTo next_line
			
			If Not IsDate(word(1)) Then GoTo next_line
			
			cnt = cnt + 1
			dat = CDate(word(1))
			r2 = xg.DataRows.AddNew()
			r2.Cells(0).Value = dat.ToString(opt.date_format.value)
			r2.Cells(1).Value = dat.ToString(opt.time_format.value)
			r2.Cells(2).Value = word(7)
			' The qualified name is built with the database of the dbarunproc form from fields 4
			' and 5. Cell 4 shows field 6 with "|" replaced by ",". Cell 9 shows the same field 6
			' with its Chr(1)/Chr(2) line breaks restored.
			r2.Cells(3).Value = get_tabname(My.Forms.dbarunproc.db, word(4), word(5), False, "", False, False, "")
			r2.Cells(4).Value = Replace(word(6), "|", ",")
			r2.Cells(5).Value = word(2) ' elapsed
			tim = word(3)
			tim = Replace(tim, Chr(1), vbCr)
			tim = Replace(tim, Chr(2), vbLf)
			r2.Cells(6).Value = tim 'takes care of the fact that the result may be multiple lines
			r2.Cells(7).Value = word(4)
			r2.Cells(8).Value = word(5)
			tim = word(6)
			tim = Replace(tim, Chr(1), vbCr)
			tim = Replace(tim, Chr(2), vbLf)
			r2.Cells(9).Value = tim 'takes care of the fact that the sql text may be multiple lines
			r2.Cells(10).Value = word(1) ' timestart date and time
			r2.Cells(11).Value = cnt.ToString()
			r2.Cells(12).Value = word(8) 'explainid date and time
			r2.EndEdit()
			
			r2 = Nothing
next_line: 
		Next line
		
		temps2 = CStr(xg.Columns(11).Index)
		Exit Sub
err_handler: 
		' Rows added before an error remain in the grid.
		err_msg_simple("history_read", Err.Description, "")
	End Sub
	
	Public Function history_get_sql_with_explainid(ByRef explid As String) As String
		'this function finds the sql statement for the given explainid in the history_file only
		Dim word(10) As String
		
		On Error GoTo err_handler
		
		Dim line As String = ""
		init_array(word)
		
		Dim x_expl As String
		x_expl = ""
		history_get_sql_with_explainid = ""
		
		Dim lines As Collection
		' Only the new-format history file is searched, and no lines are skipped before splitting.
		' The first line whose field 8 equals explid wins. The SQL in field 5 is returned with its
		' line breaks restored, or "" if nothing matches or an error occurs.
		lines = read_file_lines(history_filename_new)
		
		For	Each line In lines
			splitup_line_simple(line, Chr(3), 10, word, True, True, False, False, "", False, False, False)
			If word(8) = explid Then
				history_get_sql_with_explainid = Replace(Replace(word(5), Chr(1), vbCr), Chr(2), vbLf)
				Exit For
			End If
		Next line
		
		Exit Function
err_handler: 
		err_msg_simple("history_explainid", Err.Description, "")
	End Function
	
	Public Sub history_save_column_order(ByVal xghist As Xceed.Grid.GridControl)
		Dim v As String
		Dim i As Integer
		
		On Error GoTo err_handler
		
		v = ""
		' Titles are collected in visible order, each followed by ";". Three visible columns Date,
		' Time and SQL give "Date;Time;SQL;".
		For i = 0 To xghist.Columns.Count - 1
			v = v & xghist.Columns.GetColumnAtVisibleIndex(i).Title & ";"
		Next i
		Call Save_Setting(ZALVITRA, OPTIONS, v, False, False, False)
		Exit Sub
err_handler: 
	End Sub
	
	Public Sub history_set_column_order(ByVal xghist As Xceed.Grid.GridControl)
		Dim vis As String
		Dim i As Integer
		
		On Error GoTo err_handler
		
		' The saved list is split into the shared words array, which is 1-based, so words(i + 1)
		' is the title meant for visible position i. Titles that match no column are passed over,
		' and any error silently leaves the current order.
		vis = Get_Setting(ZALVITRA, OPTIONS, "hist_cols", False, False)
		If vis = "" Then Exit Sub
		
		words_count = splitup_line_simple(vis, ";", 15, words, True, False, False, False, "", False, False, False)
		
		For i = 0 To xghist.Columns.Count - 1
			If Not xghist.Columns(words(i + 1)) Is Nothing Then
				xghist.Columns(words(i + 1)).VisibleIndex = i
			End If
		Next i
		
		Exit Sub
err_handler: 
	End Sub
	
End Module
