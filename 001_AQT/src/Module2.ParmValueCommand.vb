' Expands tokens in a batch-command parameter string into their values: stored query results,
' stored parameters, environment variables, angle-bracket constants, a parenthesized select that
' yields its first value, and a $list(...) spec that joins one column from a query, delimited file
' or spreadsheet. The expansions run in a fixed order on the same string, so text produced by an
' earlier step is input to later ones, and only the first occurrence of each token is replaced.
' Any expansion sets parmmsg, and failures are reported through emsg. Two helpers derive a DB2
' alias and a qualified schema name from a database object.
Option Strict Off
Option Explicit On

Imports System.Management

Partial Module Module2
	
    ''' <summary>
    ''' Takes the text after "DBALIAS=" up to the next ";" in dbinfo, so "X=1;DBALIAS=PROD;" gives
    ''' "PROD". It falls back to the DSN name when the key is absent or its value is empty.
    ''' </summary>
    Function get_db2_alias(ByVal db As AQTDatabase) As String
        Dim keystr, dbalias As String
        keystr = "DBALIAS="
        dbalias = ""
        If InStr(db.dbinfo, keystr) > 0 Then
            dbalias = text_between(db.dbinfo, keystr, ";")
        End If
        If dbalias = "" Then dbalias = db.dsn_name
        get_db2_alias = dbalias
    End Function
	
	
	''' <summary>
	''' An empty creator returns "" even when dbname is set. Otherwise dbname prefixes the creator,
	''' joined by ":" for aqt_type "I" and by "." for any other type, so SALES and DBO give
	''' "SALES:DBO" or "SALES.DBO".
	''' </summary>
	Function get_schemaname(ByRef db As AQTDatabase, ByRef creator As String, ByRef dbname As String) As String
		
		Dim schemaname As String
		
		schemaname = ""
		
        If Len(creator) = 0 Then
            get_schemaname = schemaname
            Exit Function
        End If
		
        schemaname = creator
		
        If Len(dbname) > 0 Then
            If db.aqt_type = "I" Then
                schemaname = dbname & ":" & schemaname
            Else
                schemaname = dbname & "." & schemaname
            End If
        End If
        get_schemaname = schemaname
	End Function
	
	Function GetWinDir() As String
        GetWinDir = Environment.SystemDirectory
    End Function
	
	
	Function interpret_aqtcomm_parmvalue(ByRef db As AQTDatabase, ByVal s As String, ByRef parmmsg As Boolean, ByRef emsg As String) As String
		
		Dim dtstr, sqlstr, fname, dfstr As String
		Dim is_constant As Boolean
		Dim queryok As Boolean
		Dim tc As Microsoft.VisualBasic.Collection
		Dim linerec, parmname, parmparm, parmval As String
		Dim delim, filedelim As String
		Dim datacoll As Microsoft.VisualBasic.Collection
		Dim lineno, startrow As Integer
		Dim quote As Boolean
		Dim xldb As AQTDatabase
		Dim aline, dataline, sheet As String
		Dim stopat, rowno As Integer
		Dim colno As Short
		
		Dim i As Short
		Dim retval As String
		Dim idx As Short
		Dim itemno As Short
		Dim parmstr As String
		
		
		retval = ""
		emsg = ""
		
		' The offset of 8 skips "$result(". For "$result(2)x", i=1 and idx=10, so Mid(s,9,1) gives
		' "2". Only indexes from 1 to Length-1 are read, and an out-of-range or unset slot
		' substitutes an empty string.
		i = InStr(1, s, "$result(", CompareMethod.Text)
		If i > 0 Then
			idx = InStr(i, s, ")")
			parmstr = s
			If idx > 0 Then
				parmstr = Mid(s, i + 8, idx - i - 8)
			End If
			itemno = Val(parmstr)
			retval = ""
            If itemno > 0 And itemno < last_query_results.Length Then
                If Not last_query_results(itemno) Is Nothing Then
                    retval = last_query_results(itemno)
                End If
            End If
			s = Left(s, i - 1) & retval & Mid(s, idx + 1)
			parmmsg = True
		End If
		
		' Same scheme as $result, with the 6-character "$parm(" prefix; trailing spaces of the
		' stored value are dropped.
		i = InStr(1, s, "$parm(", CompareMethod.Text)
		If i > 0 Then
			idx = InStr(i, s, ")")
			parmstr = s
			If idx > 0 Then
				parmstr = Mid(s, i + 6, idx - i - 6)
			End If
            itemno = Val(parmstr)
            retval = ""
            If itemno > 0 And itemno < last_parms.Length Then
                If Not last_parms(itemno) Is Nothing Then
                    retval = RTrim(last_parms(itemno))
                End If
            End If
			s = Left(s, i - 1) & retval & Mid(s, idx + 1)
			parmmsg = True
		End If
		
		' The 5-character "$env(" prefix is skipped, and the name between the parentheses is
		' looked up.
		i = InStr(1, s, "$env(", CompareMethod.Text)
		If i > 0 Then
			idx = InStr(i, s, ")")
			parmstr = s
			If idx > 0 Then
				parmstr = Mid(s, i + 5, idx - i - 5)
			End If
			retval = GetEnvVariable(parmstr)
			s = Left(s, i - 1) & retval & Mid(s, idx + 1)
			parmmsg = True
		End If
		
		i = InStr(1, s, "<", CompareMethod.Text)
		If i > 0 Then
			idx = InStr(i, s, ">")
			If idx > 0 Then
				retval = Mid(s, i + 1, idx - i - 1)
			End If
			is_constant = True
			
			' Keywords match case-insensitively through AQTUcase. Text that is not a keyword and
			' not date(...) is left in place, although parmmsg is still set.
			Select Case AQTUcase(retval, True)
				Case "DATE"
					retval = get_current_datetime(db, "d", "")
				Case "TIME"
					retval = get_current_datetime(db, "t", "")
				Case "TIMESTAMP"
					retval = get_current_datetime(db, "s", "")
				Case "SCRIPTNAME"
					retval = file_name(file_fname(batch_script_file))
				Case "SCRIPTPATH"
					retval = file_dir(batch_script_file)
					' The trailing backslash is dropped, and an empty directory falls back to the
					' current directory.
					retval = remove_last_char(retval, "\")
					If retval = "" Then retval = GetCurrDir()
				Case Else
					is_constant = False
			End Select
			
			' This check is case-sensitive. Mid(retval,6,Len-6) keeps what lies between "date("
			' and ")", so "date(yyyy)" (length 10) gives "yyyy", which is converted to a format
			' for the current date and time.
			If retval.StartsWith("date(") And retval.EndsWith(")") Then
				fname = Mid(retval, 6, Len(retval) - 6)
				dfstr = convert_dateformat(fname)
				retval = get_current_datetime(db, "df", dfstr)
				is_constant = True
			End If
			
			If is_constant Then s = Left(s, i - 1) & retval & Mid(s, idx + 1)
			parmmsg = True
		End If
		
		' s is cleared first, so a non-select statement or an empty result leaves "". The first
		' cell comes from the shared query_results grid filled by disp_colinfo_array_new, and on
		' failure the global errmsg is passed back.
		If Left(s, 1) = "(" And Right(s, 1) = ")" Then 'treat as SQL to exec and get 1st value of 1st return row
			sqlstr = Trim(Mid(s, 2, Len(s) - 2))
			s = ""
            If LCase(Left(sqlstr, 6)) = "select" Then
                disp_colinfo_array_new(db, sqlstr, Nothing, Nothing, True, "", "", "", Nothing, Nothing, -1, "")
                If query_results_cols > 0 And query_results_rows > 0 Then
                    retval = query_results(1, 1)
                    s = retval
                    parmmsg = True
                Else
                    If errmsg <> "" Then emsg = errmsg
                End If
            End If
		End If
		
		i = InStr(1, s, "$list(", CompareMethod.Text)
		If i > 0 Then
			xldb = db
			
			quote = True
			delim = ","
			fname = ""
			aline = ""
			sheet = ""
			filedelim = ","
			startrow = 1
			stopat = 0
			colno = 1
			sqlstr = ""
			
			' This expects s to begin with "$list(" and end with ")": for "$list(file=a.txt)"
			' (length 17), Mid(s,7,10) gives "file=a.txt".
			tc = splitup_line_coll(Trim(Mid(s, 7, Len(s) - 7)), ",", True, True, True, "", False, False, False, False)
            For Each linerec In tc
                parmname = ""
                parmval = ""
                ' Each item is a name=value pair, and double quotes are stripped from the value.
                ' Unrecognized names are ignored; a repeated name keeps its last value.
                split_two(linerec, "=", parmname, parmval, True)
                parmval = removechar(parmval, """", False)
                Select Case parmname.ToLower
                    Case "sql"
                        sqlstr = parmval
                    Case "file"
                        fname = parmval
                    Case "xlfile"
                        aline = parmval
                    Case "db"
                        ' Switches the source database for the sql option; an unknown connection
                        ' aborts with a message and an empty result.
                        xldb = get_db(parmval)
                        If xldb Is Nothing Then
                            emsg = "You are not connected to database " & parmval
                            interpret_aqtcomm_parmvalue = ""
                            Exit Function
                        End If
                    Case "quote"
                        quote = is_yes(parmval)
                    Case "delim"
                        delim = batch_delim_decode(parmval)
                    Case "filedelim"
                        filedelim = batch_delim_decode(parmval)
                    Case "startrow"
                        startrow = Val(parmval)
                    Case "sheet"
                        sheet = parmval
                    Case "maxrows"
                        stopat = Val(parmval)
                    Case "colno"
                        colno = Val(parmval)
                End Select
            Next linerec

            s = ""
            datacoll = Nothing

            dtstr = ""

            ' Only one source is used, chosen in the order sql, then file, then xlfile. With none
            ' given, datacoll stays Nothing and the result is "".
            If sqlstr <> "" Then
                If LCase(Left(sqlstr, 6)) <> "select" Then
                    emsg = "SQL is not a select statement"
                    interpret_aqtcomm_parmvalue = ""
                    Exit Function
                End If

                ' When the query fails, dtstr carries the error text that becomes emsg.
                datacoll = disp_colinfo_onecol(xldb, sqlstr, Nothing, Nothing, opt.maxrows(xldb), colno, queryok, False, Nothing, dtstr)
                If queryok = False Then
                    emsg = dtstr
                    interpret_aqtcomm_parmvalue = ""
                    Exit Function
                End If
            Else
                If fname <> "" Then
                    datacoll = read_file_lines_onecol(fname, filedelim, colno, emsg)
                    If emsg <> "" Then
                        interpret_aqtcomm_parmvalue = ""
                        Exit Function
                    End If
                Else
                    If aline <> "" Then
                        datacoll = read_file_lines_onecol_xl(aline, sheet, colno, emsg)
                        If emsg <> "" Then
                            interpret_aqtcomm_parmvalue = ""
                            Exit Function
                        End If
                    End If
                End If
            End If
            ' lineno counts every row, while rowno counts only rows from startrow on, and maxrows
            ' limits rowno. With startrow 3 and maxrows 2, only rows 3 and 4 are joined.
            lineno = 0
            rowno = 0
			If Not datacoll Is Nothing Then
                For Each dataline In datacoll
                    lineno = lineno + 1
                    If lineno >= startrow Then
                        rowno = rowno + 1

                        If stopat > 0 And rowno > stopat Then
                            Exit For
                        End If

                        'Add the quotes, if asked for...
                        If quote Then
                            ' Embedded single quotes are doubled before wrapping, so O'Neil
                            ' becomes 'O''Neil' and stays a valid SQL literal.
                            dataline = Replace(dataline, "'", "''")
                            If dataline Is Nothing Then dataline = ""
                            dataline = "'" & dataline & "'"
                        End If

                        ' The delimiter goes only between items, never before the first.
                        If s <> "" Then s = s & delim
                        s = s & dataline
                    End If
                Next dataline
            End If
		End If
		
        ' Trailing spaces are trimmed from whichever expansion produced the final string.
        interpret_aqtcomm_parmvalue = RTrim(s)
    End Function
End Module
