' Builds the SELECT text used to read a table, with per-column conversions chosen from database
' settings and column types. It also pluralises counts for messages and writes history lines,
' reporting a failing file once. It derives registration keys from a name or a six-character
' string, and fills SQL/MX catalog placeholders from a node name found through a catalog query. It
' places forms from saved window settings, keeping them on the visible screens. gen_tabsql reads
' column lists already loaded into tabinfo(slotno); window_setpos_simple reads and fills
' window_info(num) and positions relative to dbamdi.
Partial Module Module1


    ''' <summary>
    ''' Read by amend_sqlmx_system_query: when True, queries against databases named HPSQLMX... have
    ''' the node catalog prefix removed.
    ''' </summary>
    Public ralmevel As Boolean


    ''' <summary>
    ''' save_file_history returns an empty string on success and error text otherwise; history_error
    ''' remembers the last failing file, so repeated failures on the same file raise only one
    ''' message. Runtime errors go to local_error and are dropped without a message.
    ''' </summary>
    Public Sub history_write_one(ByRef fname As String, ByRef outline As String)
        On Error GoTo local_error
        Dim ret As String
        If Len(outline) > 0 Then
            ret = save_file_history(fname, outline)
            If ret <> "" Then
                If Not history_error = fname Then
                    history_error = fname
                    err_msg("Error writing to history file " & fname & vbCrLf & ret)
                End If
            End If
        End If
        Exit Sub

local_error:

    End Sub

    ''' <summary>
    ''' Examples: ("box", 2) gives "2 boxes", ("entry", 0, True) gives "no entries", ("table", 1)
    ''' gives "1 table". Any count other than 1, including 0, takes the plural.
    ''' </summary>
    Public Function format_word(ByRef txt As String, ByRef num As Integer, Optional ByRef lcaseno As Boolean = False) As String
        format_word = txt
        If num <> 1 Then
            If Right(txt, 1) = "x" Then
                format_word = format_word & "es"
            ElseIf Right(txt, 1) = "y" Then
                format_word = Left(format_word, Len(format_word) - 1) & "ies"
            Else
                format_word = format_word & "s"
            End If
        End If
        If num = 0 Then
            format_word = IIf(lcaseno, "no ", "No ") & format_word
        Else
            format_word = num & " " & format_word
        End If
    End Function

    ''' <summary>
    ''' Returns "" when the trimmed name has fewer than 5 characters, or fewer than 5 once spaces
    ''' are removed. Otherwise it returns 20 digits in five groups of four.
    ''' </summary>
    Public Function gen_key(ByVal uname As String, ByRef rtype As String) As String
        Dim x As Integer, y As Short, magicnum As String
        Dim s_time As Integer, num As Integer, need As Integer, magic As String
        Dim ukey As String
        uname = Trim(UCase(uname))
        gen_key = ""
        y = Len(uname)
        If y < 5 Then
            Exit Function
        End If

        ' Temp is not declared here, so this overwrites a variable shared with other code, such as
        ' gen_key_date.
        Temp = ""
        For x = 1 To y
            If Mid(uname, x, 1) <> " " Then Temp = Temp & Mid(uname, x, 1)
        Next
        y = Len(Temp) 'strip out the spaces for generating

        If Len(Temp) < 5 Then
        Else
            If y >= 20 Then 'size of the key source
                magicnum = Left(Temp, 20)
            Else
                ' Four copies always reach 20 characters, because at least 5 remain after
                ' stripping.
                magicnum = Left(Temp & Temp & Temp & Temp, 20)
            End If

            s_time = 9525
            magic = "32"
            ukey = ""
            num = 0
            ' Checksum weighted by position: each character code times its 1-based index. It is
            ' subtracted in every round below.
            For x = 1 To y
                num = num + Asc(Mid(Temp, x, 1)) * x
            Next

            ' Each round takes the last three characters of the number's text. The first of them
            ' is appended to the key, and the last two are carried as magic into the next round's
            ' sum. A string magic is converted to a number in the addition.
            For x = 1 To 20
                need = ((Asc(Mid(magicnum, x, 1)) + magic + x * x) * s_time) - num
                Temp = Right(Str(need), 3)
                ukey = ukey & Left(Temp, 1)
                magic = Right(Temp, 2)
            Next
            ' The last two groups are emitted in swapped order: characters 17-20 come before
            ' 13-16.
            gen_key = Left(ukey, 4) & "-" & Mid(ukey, 5, 4) & "-" & Mid(ukey, 9, 4) & "-" & Mid(ukey, 17, 4) & "-" & Mid(ukey, 13, 4)
        End If

    End Function


    Public Function get_dbname(ByVal db As AQTDatabase) As String
        If db Is Nothing Then
            get_dbname = "No database"
        Else
            get_dbname = db.Name
        End If
    End Function

    ''' <summary>
    ''' Returns a plain "Select * from tabname" unless a rowid column or a column function changes
    ''' the select list. It falls back to that plain form when there are no loaded columns or when
    ''' an error occurs.
    ''' </summary>
    Function gen_tabsql(ByRef db As AQTDatabase, ByRef slotno As Short, ByRef tabname As String, ByRef hasblob As Boolean, ByRef tabtype As String, ByRef DoNotAddRowID As Boolean) As String
        Dim cname, tname, default_sql, test_sql, fixed_sql, fullcname As String
        Dim dbg As AQTDBGroup
        Dim blob, is_as400, oracle_tochar_tstamp As Boolean
        Dim i As Integer
        Dim cmd As Column_function_type
        Dim got_special_func As Boolean
        Dim needs_alias As Boolean
        Dim tablealias As String

        On Error GoTo local_error
        'works out the sql to get the table
        If tabtype = "" Then tabtype = "T"
        gen_tabsql = ""

        ' "RowID" is only a marker meaning a rowid column is wanted. The real expression comes
        ' from db.rowid_name below.
        If opt.showrowid(db) And Not db.rowid_name = "" Then
            gen_tabsql = "RowID"
            If DoNotAddRowID Then gen_tabsql = ""
        End If

        ' For aqt_type "B" or DB2 databases, the rowid is kept only for plain tables (tabtype
        ' "T").
        If gen_tabsql <> "" And (db.aqt_type = "B" Or db.db2type) Then
            gen_tabsql = IIf(tabtype = "T", gen_tabsql, "")
        End If


        default_sql = "Select * from " & tabname

        dbg = db.db_group
        blob = opt.exclude_blob(db)
        oracle_tochar_tstamp = opt.oracle_tochar_tstamp(db)
        is_as400 = db.aqt_type = "4" And opt.as400_show_headers(db)

        ' Short cut: with no rowid, no Oracle or "H" type, no LOB exclusion, no AS/400 headers and
        ' no display column types, no column needs changing.
        If gen_tabsql = "" And Not db.aqt_type = "O" And Not db.aqt_type = "H" And Not blob And Not is_as400 And (dbg.display_coltypes.Count = 0) Then
            gen_tabsql = default_sql
            Exit Function
        End If


        fixed_sql = "Select "
        If gen_tabsql <> "" Then
            tname = db.rowid_name
            ' A ":" in rowid_name is replaced by the table name, so a template can qualify the
            ' rowid with its table.
            tname = Replace(db.rowid_name, ":", tabname)
            fixed_sql = "Select " & tname & ", "
            got_special_func = True
        End If

        ' aqt_type "I" always reads the rowid with every column, whatever the column list holds.
        If db.aqt_type = "I" Then
            gen_tabsql = "Select rowid,* from " & tabname
            Exit Function
        End If
        If tabinfo(slotno).cols.Count = 0 Then
            gen_tabsql = default_sql
            Exit Function
        End If

        i = 0
        gen_tabsql = ""
        Dim [ctype] As column_type
        For Each [ctype] In tabinfo(slotno).cols
            i = i + 1
            fullcname = format_col_name(db, [ctype].Name, False, False)
            cname = fullcname
            ' column_function returns Nothing when the column needs no conversion, and the
            ' formatted name is then used as it is.
            cmd = column_function(db, [ctype], cname)
            If Not cmd Is Nothing Then
                got_special_func = True
                ' Template placeholders are filled only outside single-quoted literals. For
                ' example, func "upper(:)" on column B gives "upper(B)", assuming format_col_name
                ' leaves B unchanged.
                cname = replace_outside_quotes(cmd.func, ":", cname, "'")

                cname = replace_outside_quotes(cname, "<len>", format_column_length([ctype].len_Renamed), "'")
                cname = replace_outside_quotes(cname, "<scale>", CStr([ctype].dscale), "'")
                If Not cmd.asname = "" Then
                    ' A ":" in the alias template stands for the column name, so the converted
                    ' column can keep its original heading.
                    tablealias = Replace(cmd.asname, ":", fullcname)
                    tablealias = format_col_name(db, tablealias, False, False)
                    cname = cname & " as " & tablealias
                End If
                If cmd.needs_tabid Then
                    needs_alias = True
                End If
            End If
            If gen_tabsql <> "" Then gen_tabsql = gen_tabsql & ", "
            gen_tabsql = gen_tabsql & cname
        Next

        fixed_sql = fixed_sql & gen_tabsql & " from " & tabname
        ' Templates flagged needs_tabid expect the table to be reachable through the alias z.
        If needs_alias Then fixed_sql = fixed_sql & " z" 'temporary

        ' If no column used a function and no rowid was added, the built list is the same as "*",
        ' so the shorter default is returned.
        If got_special_func Then
            gen_tabsql = fixed_sql
        Else
            gen_tabsql = default_sql
        End If
        Exit Function

local_error:
        ' Reports the error, then returns the plain select so the caller still has a runnable
        ' statement.
        err_msg_simple("gen_tabsql", Err.Description, "")
        gen_tabsql = default_sql
    End Function

    ''' <summary>
    ''' Older form of gen_tabsql with the conversions written inline rather than taken from
    ''' column_function. The first matching display_coltypes entry replaces any Oracle or AS/400
    ''' change made earlier for that column.
    ''' </summary>
    Function gen_tabsql_old(ByRef db As AQTDatabase, ByRef slotno As Short, ByRef tabname As String, ByRef hasblob As Boolean, ByRef tabtype As String, ByRef DoNotAddRowID As Boolean) As String
        Dim cname, tname, default_sql, dtype, test_sql, fixed_sql, fullcname As String
        Dim dbg As AQTDBGroup
        Dim [ctype] As column_type
        Dim blob, oracle_xml, oracle_tochar_tstamp, utype, is_as400, dbg_sql_gen As Boolean
        Dim has_xml As Boolean
        Dim coltemp As display_coltype
        Dim i As Integer

        On Error GoTo local_error
        'works out the sql to get the table
        If tabtype = "" Then tabtype = "T"
        gen_tabsql_old = ""

        If opt.showrowid(db) And Not db.rowid_name = "" Then
            gen_tabsql_old = "RowID"
            If DoNotAddRowID Then gen_tabsql_old = ""
        End If

        If gen_tabsql_old <> "" And (db.aqt_type = "B" Or db.db2type) Then
            gen_tabsql_old = IIf(tabtype = "T", gen_tabsql_old, "")
        End If
        ' For Oracle ("O"), the type text has its bracketed part removed before the comparisons
        ' below. The interval test still uses the raw type.
        oracle_xml = db.aqt_type = "O"


        default_sql = "Select * from " & tabname

        dbg = db.db_group
        blob = opt.exclude_blob(db)
        oracle_tochar_tstamp = opt.oracle_tochar_tstamp(db)
        is_as400 = db.aqt_type = "4" And opt.as400_show_headers(db)

        If gen_tabsql_old = "" And Not oracle_xml And Not db.aqt_type = "H" And Not blob And Not is_as400 And (dbg.display_coltypes.Count = 0) Then
            gen_tabsql_old = default_sql
            Exit Function
        End If


        fixed_sql = "Select "
        If gen_tabsql_old <> "" Then
            tname = db.rowid_name
            tname = Replace(db.rowid_name, ":", tabname)
            fixed_sql = "Select " & tname & ", "
            dbg_sql_gen = True
        End If


        If db.aqt_type = "I" Then
            gen_tabsql_old = "Select rowid,* from " & tabname
            Exit Function
        End If
        If tabinfo(slotno).cols.Count = 0 Then
            gen_tabsql_old = default_sql
            Exit Function
        End If

        i = 0
        gen_tabsql_old = ""
        For Each [ctype] In tabinfo(slotno).cols
            i = i + 1
            utype = False
            cname = format_col_name(db, [ctype].Name, False, False)
            fullcname = cname
            dtype = [ctype].Type
            If db.aqt_type = "O" Then dtype = removeinbrak(dtype)
            ' With LOB exclusion on, a LOB column becomes a literal placeholder text under its own
            ' name. The GoTo skips all other rules for that column.
            If blob Then
                If islobtype(db, dtype, [ctype].len_Renamed) Then
                    dbg_sql_gen = True
                    cname = "'(LOB value, not displayed)' as " & cname
                    GoTo found
                End If
            End If

            If oracle_xml Then
                If StrComp(dtype, "nclob", CompareMethod.Text) = 0 Then
                    cname = "to_clob(" & cname & ") as " & cname
                    dbg_sql_gen = True
                End If
                If oracle_tochar_tstamp Then
                    If InStr(1, dtype, AQT_TIMESTAMP, CompareMethod.Text) > 0 Or InStr(1, [ctype].Type, "interval", CompareMethod.Text) > 0 Then
                        cname = "to_char(" & cname & ") as " & cname
                        dbg_sql_gen = True
                    End If
                End If
                ' XMLTYPE is read through the table alias "a" added after the FROM, and is marked
                ' utype so the user-defined-type rule does not replace it.
                If StrComp(dtype, "xmltype", CompareMethod.Text) = 0 Then
                    cname = "a." & cname & ".getClobval() as " & cname
                    has_xml = True
                    utype = True
                    dbg_sql_gen = True
                End If
                If Not [ctype].type_schema = "" And Not utype Then
                    cname = "'(user-defined type, not displayed)' as " & cname
                    dbg_sql_gen = True
                End If
            End If

            If is_as400 Then
                ' For AS/400, a type_schema value that differs from the column name becomes the
                ' column heading, passed through clean_text3 with SQL_MAX_COLUMN_NAME_LEN.
                If Not [ctype].type_schema = "" And Not [ctype].type_schema = cname Then
                    cname = cname & " as """ & clean_text3([ctype].type_schema, SQL_MAX_COLUMN_NAME_LEN, False) & """"
                    dbg_sql_gen = True
                End If
            End If

            'check columntype
            For Each coltemp In dbg.display_coltypes
                If StrComp(dtype, coltemp.coltype, CompareMethod.Text) = 0 Then
                    ' Type names are matched case-insensitively. The entry's function is applied
                    ' to the bare column name, discarding any earlier change to cname.
                    cname = replace_outside_quotes(coltemp.func, ":", fullcname, "'") & " as " & fullcname
                    dbg_sql_gen = True
                    Exit For
                End If
            Next
found:
            If Not gen_tabsql_old = "" Then gen_tabsql_old = gen_tabsql_old & ", "
            gen_tabsql_old = gen_tabsql_old & cname
        Next

        fixed_sql = fixed_sql & gen_tabsql_old & " from " & tabname
        If has_xml Then
            fixed_sql = fixed_sql & " a" 'the xml columns are read through the table alias a
        End If
        If dbg_sql_gen Then
            gen_tabsql_old = fixed_sql
        Else
            gen_tabsql_old = default_sql
        End If
        Exit Function

local_error:

        err_msg_simple("gen_tabsql", Err.Description, "")
        gen_tabsql_old = default_sql
    End Function


    ''' <summary>
    ''' Sets two fields on db: sqlmx_node_catalog, left "" when no usable node name is found, and
    ''' sqlmx_catschema, which keeps its default unless the catalog query returns a row.
    ''' </summary>
    Public Sub get_sqlmx_catschema(ByVal db As AQTDatabase, ByVal instancename As String)
        Dim sqlo_name As String
        db.sqlmx_catschema = "DEFINITION_SCHEMA_VERSION_1200"
        db.sqlmx_node_catalog = ""
        Dim flen As Integer
        ' The node name sits between the first character and "(": "\NODE1(x)" has "(" at position
        ' 7, so Mid(…, 2, 5) gives "NODE1".
        flen = InStr(instancename, "(")
        If flen > 2 Then
            sqlo_name = Mid(instancename, 2, flen - 2)
        Else
            sqlo_name = InputBox("AQT was unable to determine your SQL/MX node name. Please enter this now")
            If sqlo_name = "" Then Exit Sub
        End If
        ' Any character other than a letter, digit or underscore stops here, before the name is
        ' placed into SQL text.
        If sqlo_name Like "*[!A-Za-z0-9_]*" Then Exit Sub

        db.sqlmx_node_catalog = "NONSTOP_SQLMX_" & sqlo_name

        ' Results arrive in the shared query_results array. Only the first row and column is used.
        disp_colinfo_array_new(db, "SELECT DISTINCT SCHEMA_NAME FROM " & db.sqlmx_node_catalog & ".SYSTEM_SCHEMA.SCHEMATA WHERE SCHEMA_NAME LIKE 'DEFINITION_SCHEMA_VERSION%'", Nothing, Nothing, True, "", "", "", Nothing, Nothing, -1, "")
        If query_results_cols > 0 And query_results_rows > 0 Then
            db.sqlmx_catschema = query_results(1, 1) 'schema name
        End If

        If dbug Then Call mod_trace("sqlmx_nodecat", instancename, db.sqlmx_node_catalog, db.sqlmx_catschema, "", "", "", "", "")
    End Sub


    ''' <summary>
    ''' Fills the &lt;defschema&gt; and &lt;nodecatalog&gt; placeholders from the values
    ''' get_sqlmx_catschema stored on db, so it must run after that call.
    ''' </summary>
    Public Function amend_sqlmx_system_query(ByVal db As AQTDatabase, ByVal sql As String) As String
        amend_sqlmx_system_query = Replace(sql, "<defschema>", db.sqlmx_catschema)
        amend_sqlmx_system_query = Replace(amend_sqlmx_system_query, "<nodecatalog>", db.sqlmx_node_catalog)
        If ralmevel And Left(db.Name, 7) = "HPSQLMX" And db.sqlmx_node_catalog <> "" Then
            amend_sqlmx_system_query = Replace(amend_sqlmx_system_query, db.sqlmx_node_catalog & ".", "")
        End If
    End Function

    ''' <summary>
    ''' udate must have at least 6 characters, since positions 1-6 are read. The input is doubled to
    ''' 12 characters, and these go through the same chained rounds as gen_key.
    ''' </summary>
    Public Function gen_key_date(ByRef udate As String, Optional ByRef style As Short = 0) As String
        Dim magic, s_time As Integer, magicnum As String, x As Short, num As Integer
        Dim nkey, mystr As String
        s_time = 6523
        magicnum = "41"
        nkey = ""
        num = 0
        gen_key_date = ""
        For x = 1 To 6
            num = num + Asc(Mid(udate, x, 1)) * x
        Next

        mystr = udate & udate
        For x = 1 To 12
            magic = ((Asc(Mid(mystr, x, 1)) + magicnum + x * x) * s_time) - num
            Temp = Right(Str(magic), 3)
            nkey = nkey & Left(Temp, 1)
            magicnum = Right(Temp, 2)
        Next

        ' Style 0 prefixes TEMP_REG and interleaves udate characters 5-6, 1-2 and 3-4 with key
        ' digits 4-7, 1-4 and 9-10. Style 1 uses the same pieces separated by dashes, without the
        ' prefix. Any other style returns "".
        Select Case style
            Case 0
                gen_key_date = TEMP_REG & Mid(udate, 5, 2) & Mid(nkey, 4, 4) & Mid(udate, 1, 2) & Mid(nkey, 1, 4) & Mid(udate, 3, 2) & Mid(nkey, 9, 2)
            Case 1
                gen_key_date = Mid(udate, 5, 2) & Mid(nkey, 4, 4) & "-" & Mid(udate, 1, 2) & Mid(nkey, 1, 4) & "-" & Mid(udate, 3, 2) & "-" & Mid(nkey, 9, 2)
        End Select
    End Function

    ''' <summary>
    ''' Emits one "Comment on Column" statement per column with a non-empty description. Single
    ''' quotes are doubled, so "Emp's id" becomes 'Emp''s id'. Column names are used as stored, not
    ''' formatted.
    ''' </summary>
    Public Function gen_ddl_comm(ByRef db As AQTDatabase, ByRef slotno As Short, ByRef tabname As String, ByRef ttype As String, ByRef tabcomm As String) As String
        Dim [ctype] As column_type
        On Error GoTo local_error
        gen_ddl_comm = ""
        For Each [ctype] In tabinfo(slotno).cols
            If Not [ctype].Desc = "" Then
                gen_ddl_comm = gen_ddl_comm & "Comment on Column " & tabname & "." & [ctype].Name & " is '" & Replace([ctype].Desc, "'", "''") & "';" & vbCrLf
            End If
        Next
        Exit Function

local_error:
        ' On error all statements built so far are dropped and "" is returned.
        err_msg_simple("gen_ddl_comm", Err.Description, "")
        gen_ddl_comm = ""
    End Function


    ''' <summary>
    ''' Has no body, so it returns 0 for any input.
    ''' </summary>
    Public Function unused_get_icon_fromval(ByRef testval As String, ByRef obj_type As String) As Short

    End Function

    Public Function unused_get_icon_number(ByRef dbg As AQTDBGroup, ByRef objtype As String) As Short
        unused_get_icon_number = 0
    End Function

    ''' <summary>
    ''' Dividor1 and Dividor2 are outputs filled from the saved settings. For min_width and
    ''' min_height, Nothing is 0, which means no minimum.
    ''' </summary>
    Public Sub window_setpos_simple(ByRef f As System.Windows.Forms.Form, ByRef fType As Short, ByRef num As Short, Optional ByRef tabkey As String = "", Optional ByRef never_maximised As Boolean = False, Optional ByRef check_valid_pos As Boolean = False, Optional ByRef Dividor1 As Integer = Nothing, Optional ByRef Dividor2 As Integer = Nothing, Optional ByRef min_width As Integer = Nothing, Optional ByRef min_height As Integer = Nothing, Optional ByVal is_dbamdi_form As Boolean = False)
        On Error GoTo local_error
        Dim wstr As String
        Dim Top, Left, width, height, maxx As Integer
        Dim mywininfo As AQTWindowInfo
        Dim wstring_set As Boolean
        Dim scr_width As Integer
        Dim orig_form As System.Windows.Forms.Form
        Dim val, loop_own, fname As String
        Dim found_window_old_version As System.Windows.Forms.Form
        found_window_old_version = Nothing

        loop_own = "window_setpos"
        Dim callclosemenu As Short
        Dim posit_maxim As Boolean
        posit_maxim = False
        'remember - they need to make sure Form.startposition = manual
        mywininfo = window_info(num)
        ' The first call for a window number loads its saved geometry string. An empty string
        ' marks it as unsaved, and the window is then centred below.
        If Not mywininfo.Initialized And Len(tabkey) <> 0 Then
            wstr = Get_Setting(SCREENPOS, tabkey, "", False, False)
            mywininfo.FromString(wstr)
            mywininfo.Initialized = True
            mywininfo.fType = fType
            mywininfo.tabkey = tabkey
            If wstr = "" Then wstring_set = True

        End If


        Left = mywininfo.LeftPos
        Top = mywininfo.Top
        height = mywininfo.height
        width = mywininfo.width

        If Not min_width = Nothing And width < min_width Then
            width = min_width
        End If
        If Not min_height = Nothing And height < min_height Then
            height = min_height
        End If

        ' Saved positions are relative to dbamdi, except for fType 2 and the
        ' SQL_ODBC_SAG_CLI_CONFORMANCE window, so they are converted to screen coordinates here.
        If Not fType = 2 And Not num = SQL_ODBC_SAG_CLI_CONFORMANCE Then
            Left = Left + dbamdi.Left
            Top = Top + dbamdi.Top
        End If


        Dim screen_width As Integer = 0
        For Each screeny As Screen In Screen.AllScreens
            If screeny.Bounds.Width > screen_width Then
                screen_width = screeny.Bounds.Width
            End If
        Next

        ' Sizes that are too small to be real saved values fall back to the form's current size.
        If height < 100 Then height = f.Height
        If width < 200 Then width = f.Width

        ' A 0,0 position or a missing setting centres the window: on the primary screen for the
        ' SQL_ODBC_SAG_CLI_CONFORMANCE window, otherwise on dbamdi.
        If (Left = 0 And Top = 0) Or wstring_set Then

            'if this is the first window
            If num = SQL_ODBC_SAG_CLI_CONFORMANCE Then
                Left = (Screen.PrimaryScreen.Bounds.Width - width) / 2
                Top = (Screen.PrimaryScreen.Bounds.Height - height) / 2

            Else
                If num = SQL_MAX_COLUMN_NAME_LEN Then
                    height = 520
                    width = 500 'making the screen smaller
                End If
                Left = dbamdi.Left + ((dbamdi.Width - width) / 2)
                Top = dbamdi.Top + ((dbamdi.Height - height) / 2)
            End If
        End If

        Dividor1 = mywininfo.Dividor1
        Dividor2 = mywininfo.Dividor2
        maxx = 0
        scr_width = 0

        ' Finds the leftmost screen edge (never above 0) and the rightmost edge less 200. With
        ' screens at 0-1920 and 1920-3840, Left is clamped to 0…3640, so part of the window stays
        ' visible.
        For Each screeny As Screen In Screen.AllScreens
            If screeny.Bounds.Left < scr_width Then
                scr_width = screeny.Bounds.Left
            End If
            If screeny.Bounds.Right - 200 > maxx Then
                maxx = screeny.Bounds.Right - 200
            End If
        Next


        If Left < scr_width Then Left = scr_width
        If Left > maxx Then Left = maxx

        If Top > Screen.PrimaryScreen.Bounds.Height Then Top = Screen.PrimaryScreen.Bounds.Height - f.Height

        If fType = 2 Then
            'find window is tricky.
            val = f.Name
            ' If another open form has the same Name, the new one is shifted 15 pixels right and
            ' down so it does not hide the first.
            For Each orig_form In My.Application.OpenForms
                If orig_form.Name = val And Not orig_form Is f Then
                    found_window_old_version = orig_form
                End If
            Next

            If Not found_window_old_version Is Nothing Then callclosemenu = 15
        End If


        If check_valid_pos Then
            'dont allow the window to go outside the visible array
            If Top > (Screen.PrimaryScreen.Bounds.Height - EVALROWS) Then Top = Screen.PrimaryScreen.Bounds.Height / 2
            If height < 5 Then height = 20
            If width < 5 Then width = 20
        End If


        ' The main MDI form may sit at the top edge; other forms are kept at least EVALROWS down.
        If is_dbamdi_form Then
            If Top < 0 Then Top = 0
        Else
            If Top < EVALROWS Then Top = EVALROWS
        End If
        f.Top = Top + callclosemenu
        f.Left = Left + callclosemenu
        ' Only fTypes 2 and 3 get a size or window state. Other types are only moved.
        Select Case fType
            Case 2  '' if this is a non leftnav window
                If width > 0 Then f.Width = width
                If height > 0 Then f.Height = height
                ' A non-leftnav window is maximised only when it is the sole MDI child and mdimax
                ' is set.
                If dbamdi.MdiChildren.Length = 1 Then
                    If mdimax Then
                        f.WindowState = FormWindowState.Maximized
                        posit_maxim = True
                    End If
                End If

            Case 3  '' if this is an off to the right window
                If width > 0 Then f.Width = width
                If height > 0 Then f.Height = height
                If mywininfo.Maximised And Not never_maximised Then
                    f.WindowState = FormWindowState.Maximized
                    posit_maxim = True
                Else
                    f.WindowState = FormWindowState.Normal
                End If
        End Select
        If dbug Then
            Call mod_trace(loop_own, num.ToString, fType.ToString, "top=" & Top.ToString, "left=" & Left.ToString, "width=" & width.ToString, "height=" & height.ToString, "max=" & posit_maxim.ToString, "")
        End If
        Exit Sub

local_error:
        ' Errors are reported with the window number, and the form keeps whatever position was
        ' already applied.
        err_msg_simple(loop_own, Err.Description, CStr(num))

    End Sub

End Module
