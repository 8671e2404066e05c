' Splits a typed table reference into server, database, creator, table and correlation parts, and
' turns user-entered values into SQL literal text for the current database type.
' sql_interpet_table_name peels off a leading database prefix or parentheses, splits dotted parts,
' applies the database's identifier case rule, and then builds unquoted and quoted full names
' through get_tabname. format_literal picks a format from a numeric SQL type code,
' format_literal_string picks one from a type name, and format_literal_string_new uses the literal
' prefix of the group's column type list. The trace and audit routines write semicolon or dash
' separated lines, and tracing runs only while dbug is set.
Option Strict Off
Option Explicit On

Partial Module Module1
#Region "Global Types"

#End Region

#Region "Bulid Sql Query"

    'The server, database, creator, table name and correlation name are
    'returned from the input tabstring. tabstring is usually a combo edit box
    'but can also be an input box. input box is used to change/return the database
    'name for a set table (using menu options, alter database)
    '---------------------------------------------------------------------------
    Public Sub sql_interpet_table_name(ByRef db As AQTDatabase, _
    ByRef tabstring As String, _
    ByRef servername As String, _
    ByRef dname As String, _
    ByRef correl As String, _
    ByRef creator As String, _
    ByRef Tname As String, _
    ByRef quoted As Boolean, _
    ByRef fullname As String, _
    ByRef quotedname As String)
        ' fullname to hold unquoted, quotedname to hold quoted

        Dim c As Integer

        servername = ""
        dname = ""
        creator = ""
        quoted = False
        Dim tname_quoted As Boolean
        Dim creator_quoted As Boolean
        Dim temp As String
        Dim x As Short
        Dim firstchar As String
        Dim leftc As String, rightc As String

        ' Without a database object, a double quote acts as both the opening and the closing
        ' identifier delimiter.
        If db Is Nothing Then
            leftc = """"
            rightc = """"
        Else
            leftc = db.dbms_char_left
            rightc = db.dbms_char_right
        End If

        'remove database name from tablename if there is one
        If Not db Is Nothing Then
            ' For database type "I", text before the colon is the database name, so
            ' "mydb:owner.tab" gives dname "mydb" and leaves "owner.tab" to be parsed.
            If db.aqt_type = "I" Then
                c = findstring(tabstring, 1, outlen, ":", False, "", False, "", False, False)
                If c > 0 Then
                    dname = Left(tabstring, c - 1)
                    tabstring = Mid(tabstring, c + 1)
                End If
            End If
        End If

        tabstring = Trim(tabstring)

        'is the input a subselect statement. for proc parms
        If Left(tabstring, 1) = "(" Then
            ' For parenthesised input, the text after the last ")" is the correlation name, with a
            ' leading "as " dropped, and only the inner text is kept: "(select a from t) as x"
            ' gives correl "x" and tabstring "select a from t". If there is no ")", only the "("
            ' is removed.
            c = InStrRev(tabstring, ")")
            If c > 0 Then
                correl = Trim(Mid(tabstring, c + 1))
                If StrComp(Left(correl, 3), "as ", CompareMethod.Text) = 0 Then
                    correl = Trim(Mid(correl, 4))
                End If
                tabstring = Mid(tabstring, 2, c - 2)
            Else
                tabstring = Mid(tabstring, 2, Len(tabstring) - 1)
            End If
            tabstring = Trim(tabstring)
        End If
        'end is the input a subselect statement. for proc parms
        '--------------------------------------------------------------


        'is the input a subselect statement. occurs in automate.
        If StrComp(Left(tabstring, 6), AQT_SELECT, CompareMethod.Text) = 0 Then
            ' An embedded query has no creator or table; its text, wrapped in parentheses, becomes
            ' the quoted name used in generated SQL.
            Tname = "(expression)"
            fullname = Tname
            ' Line breaks are replaced by spaces, so words split across lines stay separate.
            quotedname = "(" & Replace(tabstring, vbCrLf, " ") & ")"
            correl = unformat_col_name(db, Trim(correl))

        Else

            'get the creator
            'get the table name
            '----------------------------------------------------------
            c = findstring(tabstring, 1, outlen, ".", False, "", False, "", True, False)

            ' Each further separator that instr_name finds shifts the earlier parts one place
            ' left. For "srv.db.dbo.orders", the first split gives creator "srv"; the second gives
            ' dname "srv" and creator "db"; the third gives servername "srv", dname "db", creator
            ' "dbo", and leaves "orders".
            If c > 0 Then

                creator = Left(tabstring, c - 1).Trim

                tabstring = Mid(tabstring, c + 1).Trim

                'now check for a database entry
                c = instr_name(db, tabstring)
                If c > 0 Then
                    dname = creator

                    creator = Left(tabstring, c - 1)
                    tabstring = Mid(tabstring, c + 1)
                    'now check for 3 parts (sqlserv)
                    c = instr_name(db, tabstring)
                    If c > 0 Then
                        servername = dname
                        dname = creator
                        creator = Left(tabstring, c - 1)
                        tabstring = Mid(tabstring, c + 1)

                    End If
                End If
            End If

            'get the correlation name
            c = findstring(UCase(tabstring), 1, outlen, " AS ", False, "", False, "", False, False)
            ' The search runs on an uppercased copy, but the position is used on the original
            ' text; Mid(c + 4) skips " AS ", so "orders AS o" gives Tname "orders" and correl "o".
            If c > 0 Then

                Tname = Trim(Left(tabstring, c - 1))
                correl = Trim(Mid(tabstring, c + 4))
            Else

                tabstring = Trim(tabstring)
                firstchar = Left(tabstring, 1)

                ' A delimited name ends at its closing delimiter, and an undelimited one ends at
                ' the first space. The search starts at position 2 so that the opening delimiter
                ' is not matched. A delimited name keeps its closing delimiter (Left(c)) so that
                ' the quote check below still sees it; the rest becomes correl, which is trimmed
                ' later.
                If firstchar = leftc Then
                    temp = rightc
                ElseIf firstchar = """" Then
                    temp = """"
                Else
                    temp = " "
                End If

                c = findstring(tabstring, 2, outlen, temp, False, "", False, "", False, False)
                If c > 0 Then
                    If temp = " " Then
                        Tname = Left(tabstring, c - 1)

                    Else
                        Tname = Left(tabstring, c)
                    End If
                    correl = Mid(tabstring, c + 1)
                Else
                    Tname = tabstring
                End If
            End If
            '----------------------------------------------------------
            If Left(creator, 1) = leftc Or Left(creator, 1) = """" Then
                ' Quoting is recorded before unformat_col_name runs. It decides both whether case
                ' folding applies and whether quotedname is built quoted.
                creator_quoted = True
            Else
                creator_quoted = False
            End If

            creator = unformat_col_name(db, Trim(creator))

            Tname = Trim(Tname)
            If Left(Tname, 1) = leftc Or Left(Tname, 1) = """" Then
                tname_quoted = True
            Else
                tname_quoted = False
            End If
            Tname = unformat_col_name(db, Trim(Tname))

            dname = Trim(dname)

            'The rules have been changed for identifier case
            'See definition of database.casenames for an explanation

            If Not db Is Nothing Then
                ' Only unquoted creator and table names are folded, but dname is folded whenever
                ' it is non-empty, quoted or not; servername is never folded.
                Select Case db.casenames

                    Case AQTDatabase.CaseNameRules.cs_unchanged_by_default

                    Case AQTDatabase.CaseNameRules.cs_uppercase_by_default
                        If Not creator_quoted Then
                            creator = AQTUcase(creator, True)
                        End If
                        If Not tname_quoted Then
                            Tname = AQTUcase(Tname, True)
                        End If
                        If Len(dname) > 0 Then
                            dname = AQTUcase(dname, True)
                        End If


                    Case AQTDatabase.CaseNameRules.cs_lowercase_by_default
                        If Not creator_quoted Then
                            creator = AQTLcase(creator, True)
                        End If
                        If Not tname_quoted Then
                            Tname = AQTLcase(Tname, True)
                        End If

                        If Len(dname) > 0 Then
                            dname = AQTLcase(dname, True)
                        End If

                End Select
            End If

            correl = unformat_col_name(db, Trim(correl))

            ' One quoted part is enough to make the whole quoted name quoted; fullname is always
            ' built with quoting off.
            quoted = creator_quoted Or tname_quoted

            fullname = get_tabname(db, creator, Tname, False, dname, False, False, servername)
            quotedname = get_tabname(db, creator, Tname, quoted, dname, False, False, servername)


        End If

    End Sub
#End Region

    ''' <summary>
    ''' Maps a parameter direction word, compared in uppercase, to 1 to 4; any other text, including
    ''' empty, gives 0.
    ''' </summary>
    Public Function unformat_parm_type(ByRef ptype As String) As Short
        Select Case UCase(ptype)
            Case AQT_IN : Return 1
            Case "INOUT" : Return 2
            Case "RESULT" : Return 3
            Case "OUT" : Return 4
        End Select
        Return 0
    End Function
    ''' <summary>
    ''' Null detection comes first. With nulls_only_check_optnull, only an exact match of a
    ''' non-empty null display setting counts; otherwise isnullstring or Nothing does. The result
    ''' starts as the raw value, and a valtype branch may replace it. fType 1 leaves the raw value
    ''' in the date, bit and default branches.
    ''' </summary>
    Public Function format_literal(ByRef db As AQTDatabase, ByRef val_Renamed As String, ByRef valtype As Short, Optional ByRef fType As Short = 0, Optional ByRef do_to_date As Boolean = False, Optional ByRef nulls_only_check_optnull As Boolean = False, Optional ByVal do_not_add_if_already_there As Boolean = False) As String

        Dim aqt_type As String
        Dim is_null As Boolean
        Dim t As String
        Dim s As String


        If nulls_only_check_optnull Then
            t = opt.null_display(db)
            is_null = (val_Renamed = t And t <> "")
        Else
            is_null = isnullstring((val_Renamed)) Or val_Renamed Is Nothing
        End If
        If is_null Then
            format_literal = "Null"
        ElseIf val_Renamed = "(blank)" Then
            format_literal = "''"
        Else
            format_literal = val_Renamed


            aqt_type = get_aqt_type(db)

            Select Case valtype

                Case 2 To 8, -6, -5
                    ' numeric types
                    If val_Renamed = "" Then
                        ' Numeric codes are never quoted; an empty value becomes Null, because an
                        ' empty unquoted token is not valid SQL.
                        format_literal = "Null"
                    Else
                        format_literal = val_Renamed
                    End If

                Case 9 To 11
                    ' date, time and timestamp
                    If fType <> 1 Then

                        ' With do_to_date, Oracle ("O") gets format_date_todate. "H" and "MP" get
                        ' a DATE, TIME or TIMESTAMP keyword before the quoted value. Other types
                        ' wrap the value in db.datechar only when it starts with a digit, so
                        ' non-numeric text such as a function call passes unchanged. An empty
                        ' value becomes Null.
                        If Len(val_Renamed) > 0 Then

                            If do_to_date And aqt_type = "O" Then

                                format_literal = ODBCCode.format_date_todate(db, (val_Renamed), True)

                            ElseIf aqt_type = "H" Or aqt_type = "MP" Then
                                ' hsql uses date 'yyyy-mm-dd'
                                s = quote_string(db, val_Renamed, do_not_add_if_already_there)
                                Select Case valtype
                                    Case 9
                                        format_literal = AQT_DATE & " " & s
                                    Case 10
                                        format_literal = AQT_TIME & " " & s
                                    Case 11
                                        format_literal = "TIMESTAMP " & s
                                End Select

                            ElseIf Not db Is Nothing Then

                                ' Exit Function returns the raw value already assigned above, so a
                                ' value that is already delimited is not wrapped twice.
                                If do_not_add_if_already_there Then
                                    If val_Renamed.StartsWith(db.datechar) And val_Renamed.EndsWith(db.datechar) Then
                                        Exit Function
                                    End If
                                End If

                                If IsNumeric(Left(val_Renamed, 1)) Then
                                    format_literal = db.datechar & val_Renamed & db.datechar
                                End If
                            End If


                        Else
                            format_literal = "Null"
                        End If
                    End If


                Case -4 To -2
                    ' binary types
                    If fType <> 1 Then

                        ' Exiting here also skips the Oracle HEXTORAW conversion below, so an
                        ' already quoted value is returned exactly as given.
                        If do_not_add_if_already_there Then
                            If val_Renamed.StartsWith("'") And val_Renamed.EndsWith("'") Then
                                Exit Function
                            End If
                        End If

                        ' Text starting with binstart has its doubled single quotes collapsed; any
                        ' other text is wrapped in single quotes.
                        If Left(val_Renamed, 2) = binstart Then
                            format_literal = Replace(val_Renamed, "''", "'")
                        Else
                            format_literal = "'" & val_Renamed & "'"
                        End If

                    End If

                    ' This runs even when fType is 1 and reads db directly, so db must be set for
                    ' valtype -3. An empty value gives an empty string. A current result beginning
                    ' with "0x" keeps the hex digits after that prefix; otherwise the raw value
                    ' goes through StringToHex.
                    If valtype = -3 And db.aqt_type = "O" Then

                        If Len(val_Renamed) = 0 Then
                            format_literal = ""
                        Else
                            If LCase(Left(format_literal, 2)) = "0x" Then
                                t = Mid(format_literal, 3)
                            Else
                                t = StringToHex(val_Renamed)
                            End If
                            format_literal = "HEXTORAW('" & t & "')"
                        End If
                    End If

                Case -7
                    ' bit
                    If fType <> 1 Then

                        'check value for a literal true or false
                        'no quotes within boolean values

                        If aqt_type <> "Z" Then

                            ' Only the first four characters of the trimmed value are tested, so "
                            ' false" and "FALSEHOOD" both become 0. Type "Z" is excluded and keeps
                            ' the raw text.
                            Select Case UCase(Left(Trim(val_Renamed), 4))
                                Case "TRUE"
                                    format_literal = "1"
                                Case "FALS"
                                    format_literal = "0"
                                Case Else
                                    format_literal = val_Renamed
                            End Select
                        End If
                    End If

                Case 93
                    ' timestamp
                    If do_to_date And aqt_type = "O" Then

                        ' Code 93 ignores fType. Without the Oracle conversion, the value is
                        ' always quoted.
                        format_literal = ODBCCode.format_date_totimestamp(db, val_Renamed, True, False)

                    Else
                        format_literal = quote_string(db, val_Renamed, do_not_add_if_already_there)
                    End If

                Case Else

                    If fType <> 1 Then
                        ' Any code not listed above is treated as character data and quoted.
                        format_literal = quote_string(db, val_Renamed, do_not_add_if_already_there)
                    End If

            End Select
        End If



    End Function

#Region "Global Procedures"
    '***************************************************************************
    'Debug information is output to the debug file
    '***************************************************************************
    Public Sub mod_trace(ByRef p As String, Optional ByRef p1 As String = "", Optional ByRef p2 As String = "", Optional ByRef p3 As String = "", Optional ByRef p4 As String = "", Optional ByRef p5 As String = "", Optional ByRef p6 As String = "", Optional ByRef p7 As String = "", Optional ByRef p8 As String = "")

        ' The line holds Now and ten semicolon-separated fields, with empty optional arguments
        ' still giving separators. On a write failure, dbug is cleared so that later calls skip
        ' the file, and the user is told once.
        On Error GoTo trace_error


        If dbug Then
            file_write_one_line(dbugfile, Now & ";" & p & ";" & p1 & ";" & p2 & ";" & p3 & ";" & p4 & ";" & p5 & ";" & p6 & ";" & p7 & ";" & p8, True, False)
        End If
        Exit Sub

trace_error:

        dbug = False
        err_msg("Error writing to debug file " & dbugfile & ". Debug mode will be switched off" & vbCrLf & Err.Description)
        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Writes a 60-character "=" separator. Unlike mod_trace, errors are swallowed and dbug stays
    ''' on.
    ''' </summary>
    Public Sub mod_trace_spacer()
        Dim s As String
        Try
            If dbug Then
                s = New String("="c, 60)
                file_write_one_line(dbugfile, s, True, False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub set_sqlserver_database(ByRef db As AQTDatabase)
        'Specific to sql server to set the database back to the logon database
        ' this is due to sql servers need to fully qualify object owner and names

        Dim r As String

        ' Switches the session back to the logon database with a USE statement; the name passes
        ' through format_col_name so that it is delimited where the database requires.
        r = Database.SQLExecD(db, "use " & format_col_name(db, db.logon_database, False, False), False, "", False, True, Nothing, 0)

    End Sub
    Public Function do_audit_start(ByRef db As AQTDatabase, ByRef s As String, ByRef write_header As Boolean) As String
        ' Returns whatever audit.WriteLine returns, so a caller can use the header text it
        ' produced.
        Return audit.WriteLine(db, s, write_header)
    End Function
    Public Sub do_audit_end(ByRef db As AQTDatabase, ByRef sql As String, ByRef result As String, ByRef elapsed As String, ByVal numrows As Integer, ByRef write_header As Boolean)
        Dim s As String
        ' With elapsed "1.2" and result "OK", the line is "----------(1.2 secs) OK", followed by
        ' an empty line that separates entries.
        s = New String("-"c, 10)
        If elapsed <> "" Then
            s &= "(" & elapsed & " secs) "
        End If
        s &= result
        audit.WriteLine(db, s, write_header)
        audit.WriteLine(db, String.Empty, False)
    End Sub
    Public Sub do_audit_results(ByRef db As AQTDatabase, ByRef s As String)
        audit.WriteLine(db, s, False)
    End Sub
#End Region

    ''' <summary>
    ''' Chooses a format by type name: t holds the first four uppercase characters and s1 the first
    ''' six. s is quoted in advance because several branches reuse it. Unlike format_literal, the
    ''' null check does not test for Nothing, and a null becomes AQTNULL.
    ''' </summary>
    Public Function format_literal_string(ByRef db As AQTDatabase, ByRef val_Renamed As String, ByRef valtype As String, Optional ByRef do_todate As Boolean = False, Optional ByRef nulls_only_check_optnull As Boolean = False, Optional ByVal do_not_add_if_already_there As Boolean = False) As String

        ' formats the literal for comparison columns - converting the string to typed data
        Dim is_null As Boolean
        Dim t As String
        Dim s1 As String
        Dim s3 As String
        s3 = UCase(valtype)
        t = Left(s3, 4)
        s1 = Left(s3, 6)
        Dim aqt_type As String
        Dim si As Short
        Dim nullval As String
        Dim s As String = quote_string(db, val_Renamed, do_not_add_if_already_there)

        If nulls_only_check_optnull Then
            nullval = opt.null_display(db)
            is_null = (val_Renamed = nullval And nullval <> "")
        Else
            is_null = isnullstring((val_Renamed))
        End If


        If is_null Then
            format_literal_string = AQTNULL
        ElseIf val_Renamed = "(blank)" Then
            format_literal_string = "''"
        Else
            'check for a Interval type
            If s1 = "INTERV" Then
                ' For "H", the INTERVAL keyword goes in front, and the type name from its first
                ' space onward is appended, so valtype "INTERVAL DAY" gives INTERVAL, then the
                ' quoted value, then " DAY".
                format_literal_string = s
                If db.aqt_type = "H" Then
                    format_literal_string = "INTERVAL " & s
                    si = InStr(valtype, " ")
                    If si > 0 Then
                        format_literal_string = format_literal_string & Mid(valtype, si)
                    End If
                End If

            ElseIf (InStr(s3, "INT") > 0 _
            Or t = "NUMB" _
            Or t = "DOUB" _
            Or t = "NUME" _
            Or t = "CURR" _
            Or t = "DECI" _
            Or t = "COUN" _
            Or t = "MONE" _
            Or t = "REAL" _
            Or t = "FLOA" _
            Or (Not db.aqt_type = "O") And s3 = "LONG" _
            Or t = "LOGI") Then

                ' Any type name containing "INT" anywhere counts as numeric and passes unquoted.
                ' LONG is numeric except on Oracle ("O"). And binds tighter than Or here, so the
                ' LONG test stays grouped.
                format_literal_string = val_Renamed
            ElseIf s1 = "SIGNED" Or s1 = "UNSIGN" Then
                format_literal_string = val_Renamed

            ElseIf s3 = "BIT" Or t = "BOOL" Then
                'get correct rep. for the dbms
                If Not db.aqt_type = "Z" Then 'zen uses boolean
                    ' As in format_literal, only the first four trimmed characters decide between
                    ' 1 and 0; type "Z" keeps the raw value.
                    Select Case UCase(Left(Trim(val_Renamed), 4))
                        Case "TRUE"
                            format_literal_string = "1"
                        Case "FALS"
                            format_literal_string = "0"
                        Case Else
                            format_literal_string = val_Renamed
                    End Select
                Else
                    format_literal_string = val_Renamed
                End If

                'dates need to be passed as a literal
            ElseIf t = AQT_DATE Then
                If do_todate And db.aqt_type = "O" Then

                    format_literal_string = ODBCCode.format_date_todate(db, (val_Renamed), True)
                ElseIf db.aqt_type = "H" Then
                    ' hsql prefers date not {d '1998-11-19'}
                    format_literal_string = AQT_DATE & " " & s

                Else
                    format_literal_string = quote_string(db, (val_Renamed), do_not_add_if_already_there)

                End If

            ElseIf s1 = "TIMEST" And db.aqt_type = "H" Then

                ' A 10-character value gets a zero time appended and is requoted directly in
                ' single quotes, bypassing quote_string, before the TIMESTAMP keyword is added.
                If Len(val_Renamed) = 10 Then s = "'" & val_Renamed & " 00:00:00" & "'"
                format_literal_string = "TIMESTAMP " & s

            ElseIf t = AQT_TIME And db.aqt_type = "H" Then
                format_literal_string = AQT_TIME & " " & s

            Else
                format_literal_string = quote_string(db, (val_Renamed), do_not_add_if_already_there)

            End If
            If db.aqt_type = "A" And t = AQT_DATE Then
                ' For type "A", date values are wrapped in "#" around the raw, unquoted value,
                ' overriding any result above.
                format_literal_string = "#" & val_Renamed & "#"
            End If
        End If

    End Function
    Public Function format_literal_string_new(ByRef dbg As AQTDBGroup, ByRef db As AQTDatabase, ByRef val_Renamed As String, ByRef valtype As String) As String

        Dim lastrowptr As ODBC_ColType
        Dim need_quotes As Boolean = False
        Dim itemstring As String

        ' The type name is matched case-insensitively against the group's column types, and the
        ' first match wins. A type with no match, or with an empty literal_prefix, leaves the
        ' value unchanged.
        For Each lastrowptr In dbg.ODBC_ColTypes
            If StrComp(lastrowptr.Name, valtype, CompareMethod.Text) = 0 Then
                need_quotes = Len(lastrowptr.literal_prefix) > 0
                Exit For
            End If
        Next

        itemstring = val_Renamed
        If need_quotes Then

            ' A value already enclosed in single quotes is kept as is. This check runs before the
            ' "(blank)" test, so only unquoted values reach the special handling below.
            If Left(val_Renamed, 1) = "'" And Right(val_Renamed, 1) = "'" Then
                ' nothing to do
            Else
                itemstring = quote_string(db, (val_Renamed), False)

                ' For type "A", a value whose text contains the type name is wrapped in "#"
                ' instead of single quotes.
                If db.aqt_type = "A" And InStr(1, val_Renamed, valtype, CompareMethod.Text) > 0 Then
                    itemstring = "#" & val_Renamed & "#"
                End If

                ' "(blank)" becomes an empty string literal, but only for types that need quotes;
                ' for other types it passes through unchanged.
                If val_Renamed = "(blank)" Then
                    itemstring = "''"
                Else
                    'nothing to do

                End If
            End If
        Else
            ' nothing to do
        End If

        format_literal_string_new = itemstring

    End Function


End Module
