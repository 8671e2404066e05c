' Builds and reads the application's configuration. When asked, it seeds a table of database-type
' entries in stored settings. It also maps object-type codes to positions and descriptions for a
' database group, and works out an object type from a result-grid row through cross-reference test
' values. Other routines build the history file paths from options with date tokens, load the load
' options, build the default select statement for a table, and write history records as
' Chr(3)-separated fields. It also sets toolbar and menu render modes.
Option Strict Off
Option Explicit On
Partial Module Module1
    ''' <summary>
    ''' Writes each database-type entry through config_add_entry, passing an index, a description,
    ''' two setting names and a short type code. This happens when no "dbs0" setting is stored or
    ''' when loadnew is True, so an explicit reload always rebuilds the table.
    ''' </summary>
    Public Sub config_get_options(ByRef loadnew As Boolean)

        Dim ct As Short
        ' VB's Or does not short-circuit, so Get_Setting is evaluated even when loadnew is already
        ' True.
        If Get_Setting(INIFILES, "dbs0", "", False, False) = "" Or loadnew Then
            'v3.3
            ct = 0 'db2400 
            ' Entries 0, 1 and 2 share the same two setting names and type code "4" and differ
            ' only in the description passed.
            config_add_entry(ct, "DB2/4", "db2400", "db2400_adm", "4")
            ct = 1 'db2400
            config_add_entry(ct, "DB2 UDB", "db2400", "db2400_adm", "4")
            ct = 2 'db2400
            config_add_entry(ct, "AS", "db2400", "db2400_adm", "4")
            ct = 3 'db2390 
            config_add_entry(ct, "DB2/MVS", "db2390", "db2390_adm", "3")
            ct = 4 'db2udb 
            config_add_entry(ct, "DB2/", "db2udb", "db2udb_adm", "D")
            ct = 5 'db2390
            config_add_entry(ct, "DB2", "db2390", "db2390_adm", "3")
            ct = 6 'oracle
            config_add_entry(ct, "ORA", "oracle", "oracle_adm", "O")
            ct = 7
            config_add_entry(ct, "SQL Server", "sybasee", "sybasee_adm", "E")
            ct = 8
            config_add_entry(ct, "Microsoft SQL", "sqlserver", "sqlserver_adm", "M")
            ct = 9 'sybasea
            config_add_entry(ct, "Sybase SQL Any", "sybasea", "sybasea_adm", "S")
            ' From here most indices come from named constants, so each entry lands at whatever
            ' slot its constant holds; ct = 16 is the only literal among them.
            ct = SQL_ODBC_VER 'mysql
            config_add_entry(ct, "MySQL", "mysql", "mysql_adm", "Y")
            ct = SQL_ROW_UPDATES
            config_add_entry(ct, "SQLBASE", "sqlbase", "sqlbase_adm", "B")
            ct = SQL_ODBC_SAG_CLI_CONFORMANCE
            config_add_entry(ct, "Gupta", "sqlbase", "sqlbase_adm", "B")
            ct = SQL_SERVER_NAME 'informix
            config_add_entry(ct, "INFORMIX", "informix", "informix_adm", "I")
            ct = SQL_SEARCH_PATTERN_ESCAPE 'sybasea
            config_add_entry(ct, "Adaptive Server", "sybasea", "sybasea_adm", "S")
            ct = SQL_ODBC_SQL_CONFORMANCE 'pervasive
            config_add_entry(ct, "Pervasive", "pervasive", "pervasive_adm", "V")
            ct = 16 'postgresql
            config_add_entry(ct, "Postgres", "postgresql", "postgresql_adm", "P")
            ct = SQL_DBMS_NAME 'access
            ' This entry passes an empty first setting name and only an administrative one.
            config_add_entry(ct, "Access", "", "access_adm", "A")
            ct = SQL_DBMS_VER
            config_add_entry(ct, "XDB", "db2390", "db2390_adm", "X")
            'Version 8.6
            ct = SQL_ACCESSIBLE_TABLES
            config_add_entry(ct, "Sybase SQL IQ", "sybaseiq", "sybaseiq_adm", "Q")
            ct = SQL_ACCESSIBLE_PROCEDURES
            ' Several of the later entries pass an empty administrative setting name.
            config_add_entry(ct, "Firebird", "interbase", "", "F")
            ct = SQL_PROCEDURES
            config_add_entry(ct, "Interbase", "interbase", "", "F")
            ct = SQL_CONCAT_NULL_BEHAVIOR
            config_add_entry(ct, "MaxDB", "maxdb", "", "Z")
            ct = SQL_CURSOR_COMMIT_BEHAVIOR
            config_add_entry(ct, "SAP", "maxdb", "", "Z")
            ct = SQL_CURSOR_ROLLBACK_BEHAVIOR
            config_add_entry(ct, "Netezza", "netezza", "", "N")
            ct = SQL_DATA_SOURCE_READ_ONLY
            config_add_entry(ct, "SQL Anywhere", "sybasea", "sybasea_adm", "S")
            ct = SQL_DEFAULT_TXN_ISOLATION
            config_add_entry(ct, "CA-IDMS", "idms", "", "C")
            ct = SQL_EXPRESSIONS_IN_ORDERBY
            config_add_entry(ct, "*SQL/MX", "hpsqlmx", "", "H")
            ct = SQL_IDENTIFIER_CASE
            config_add_entry(ct, "Tandem NonStop SQL", "hpsqlmp", "", "MP")
            ct = SQL_IDENTIFIER_QUOTE_CHAR
            config_add_entry(ct, "RedBrick", "redbrick", "", "RB")
            ct = SQL_MAX_COLUMN_NAME_LEN
            config_add_entry(ct, "OpenEdge", "progress", "", "PR")
            ct = SQL_MAX_CURSOR_NAME_LEN
            config_add_entry(ct, "EXASol", "exasol", "", "EX")
            ct = SQL_MAX_OWNER_NAME_LEN
            config_add_entry(ct, "Teradata", "teradata", "", "R")
            ct = SQL_MAX_PROCEDURE_NAME_LEN
            config_add_entry(ct, "Sybase IQ", "sybaseiq", "sybaseiq_adm", "Q")
            'v8.8 
            ct = SQL_MAX_QUALIFIER_NAME_LEN
            config_add_entry(ct, "SQLite", "sqlite", "sqlite_adm", "SL")
            ct = SQL_MAX_TABLE_NAME_LEN
            ' The type code here comes from the AQT_IN constant rather than a literal.
            config_add_entry(ct, "ingres", "ingres", "ingres_adm", AQT_IN)
            ct = SQL_MULT_RESULT_SETS
            config_add_entry(ct, "Greenplum", "postgresql", "postgresql_adm", "P")
        End If
        If loadnew Then
            'INCLUDE NAME CONVERSION
            'include the conversion of old names
            On Error Resume Next
            For ct = SQL_MULTIPLE_ACTIVE_TXN To 40
                'dbgroup no longer needed in V6.Dbtype will equal object type from V5
                config_add_entry(ct, "x", "x", "", "x")
                DeleteSetting(ZALVITRA, INIFILES, "dbs" & ct)
                DeleteSetting(ZALVITRA, INIFILES, "ini" & ct)
                DeleteSetting(ZALVITRA, INIFILES, "adm" & ct)
                DeleteSetting(ZALVITRA, INIFILES, "type" & ct)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Returns the 1-based position of the first object type in dbg.object_types whose type equals
    ''' s. For example, a match on the third item gives 3. It returns 0 when s is empty or nothing
    ''' matches.
    ''' </summary>
    Public Function get_objnumber(ByRef dbg As AQTDBGroup, ByRef s As String) As Short

        Dim ctr As Short
        Dim c As AQTCfgObjectTypes


        get_objnumber = 0
        If Len(s) = 0 Then Exit Function


        ctr = 0
        For Each c In dbg.object_types
            ctr = ctr + 1
            If s = c.type Then
                get_objnumber = ctr
                Exit For
            End If

        Next c
        Exit Function

    End Function
    ''' <summary>
    ''' Returns the Desc of the first object type whose type equals s, and otherwise s itself.
    ''' AQT_GRD and AQT_XCF get fixed labels only when no group type matched, because a match exits
    ''' the function first.
    ''' </summary>
    Public Function get_objname(ByRef dbg As AQTDBGroup, ByRef s As String) As String

        Dim c As AQTCfgObjectTypes

        get_objname = s
        If Len(s) = 0 Then Exit Function

        For Each c In dbg.object_types
            If s = c.type Then
                get_objname = c.Desc
                Exit Function
            End If

        Next c

        If s = AQT_GRD Then get_objname = "Saved Results"
        If s = AQT_XCF Then get_objname = "Chart"


    End Function
    ''' <summary>
    ''' Takes the colour straight from opt.backcolor for the given database.
    ''' </summary>
    Public Function get_background_color(ByVal db As AQTDatabase) As System.Drawing.Color
        get_background_color = opt.backcolor(db)
    End Function
    ''' <summary>
    ''' Chooses an object-type code in one of three ways. Type "Z" on grid 2 is classified by the
    ''' text in column 2 of the row. A numeric objtype is resolved through a cross-reference entry.
    ''' Any other value is returned unchanged. Any runtime error ends in the handler, which returns
    ''' "T".
    ''' </summary>
    Public Function get_objtype_fromgrid(ByRef dbg As AQTDBGroup, ByRef objtype As String, ByRef gridno As Short, ByRef sqldata() As String) As String
        '-------------------------------------------------------------------------------
        On Error GoTo ErrorHandler

        '-------------------------------------------------------------------------------
        Dim i, wkint, t_Renamed As Short
        Dim tval, wkstr As String
        Dim x As AQTCfgObjectXref

        get_objtype_fromgrid = ""


        i = 0

        ' The result stays "Z" when the first letter of column 2 matches no case, including when
        ' that column is empty.
        If objtype = "Z" And gridno = 2 Then
            tval = UCase(Trim(sqldata(2)))
            get_objtype_fromgrid = "Z"
            Select Case Left(tval, 1)
                'TABLE|VIEW|ALIAS|SYNONYM

                Case "T" 'table OR TABLE IREF, TABLE DIC
                    get_objtype_fromgrid = "T"
                Case "V" 'view
                    get_objtype_fromgrid = "V"
                Case "A" 'alias
                    get_objtype_fromgrid = "S" 'oraref
                Case "S" 'synonym
                    get_objtype_fromgrid = "T"
                    ' Only text starting with "SYN" counts as a synonym; other "S" text such as
                    ' "SYSTEM TABLE" is treated as a table.
                    wkstr = Left(tval, 3)
                    If wkstr = "SYN" Then get_objtype_fromgrid = "S"
                Case "P"
                    get_objtype_fromgrid = "J"
                Case "L"
                    get_objtype_fromgrid = "K"
                Case "N"
                    get_objtype_fromgrid = "NN"
                Case "W"
                    get_objtype_fromgrid = "T" 'whtable
                Case "R"
                    get_objtype_fromgrid = "V" 'view
                Case "B"
                    ' A second character of "T", as in "BT...", gives "T"; any other "B" value
                    ' keeps "Z".
                    wkstr = Mid(tval, 2, 1)
                    If wkstr = "T" Then get_objtype_fromgrid = "T"
            End Select

        ElseIf IsNumeric(objtype) Then
            ' Val turns the numeric objtype into the key for FindXrefEntry; with no entry the
            ' result stays "".
            wkint = Val(objtype)
            x = Nothing
            x = dbg.FindXrefEntry(wkint)
            If x Is Nothing Then
                Exit Function
            End If
            ' colno selects which element of sqldata is tested, and a value outside 1 to
            ' SQL_ODBC_VER returns "".
            i = x.colno
            If i < 1 Or i > SQL_ODBC_VER Then
                Exit Function
            End If
            ' Test values are checked in slot order and the scan stops at the first empty one. The
            ' comparison is a case-insensitive prefix match, so a test value "TAB" matches
            ' "table1" because Left(…, 3) is compared with CompareMethod.Text.
            For t_Renamed = 1 To SQL_ODBC_SAG_CLI_CONFORMANCE
                wkint = Len(x.testval(t_Renamed))
                If wkint = 0 Then Exit For
                If Not sqldata Is Nothing Then
                    If StrComp(Left(sqldata(i), wkint), x.testval(t_Renamed), CompareMethod.Text) = 0 Then
                        get_objtype_fromgrid = x.objtype(t_Renamed)
                        Exit Function
                    End If
                End If
            Next t_Renamed
            ' When no prefix matched, or sqldata is Nothing, the first object type slot is the
            ' default.
            get_objtype_fromgrid = x.objtype(1)

        Else
            get_objtype_fromgrid = objtype
        End If

        Exit Function
ErrorHandler:

        ' The call is traced only when dbug is set, and the result is forced to "T" whatever path
        ' failed.
        If dbug Then mod_trace("get_objtype_fromgrid", objtype, Err.Description, "", "", "", "", "", "")
        get_objtype_fromgrid = "T"

    End Function

    ''' <summary>
    ''' Reads the "editing" option with a default of "0001000" into a local and reports any
    ''' exception through err_msg_simple.
    ''' </summary>
    Public Sub get_options_editing()
        '-----------------------------------------------------------------------
        Dim j, wkstr As String

        Try
            wkstr = Get_Setting(OPTIONS, "editing", "0001000", False, False)
        Catch ex As Exception
            err_msg_simple("Code > get_options_editing: ", ex.Message, "")
        End Try

    End Sub


    ''' <summary>
    ''' Sets history_filename_new and history_filename_proc_new to full paths built from the history
    ''' options, and switches them to locally fetched copies when they name repository files.
    ''' </summary>
    Public Sub get_options_hist()
        '-----------------------------------------------------------------------
        Dim tname, dirname, wkstr As String

        Try
            tname = opt.hist_fname.value
            If tname = "" Then tname = opt.hist_fname.defaultval


            ' Only the SQL history name gets a default value and a ".txt" extension; the procedure
            ' name below is used as stored.
            If file_ext(tname) = "" Then tname = tname & ".txt"


            If opt.hist_diffname.value Then

                ' Replace is case-sensitive, so only the lower-case tokens yyyy, mm, dd and ww are
                ' filled with the year, month, day and week number.
                tname = Replace(tname, "yyyy", Today.ToString("yyyy"))
                tname = Replace(tname, "mm", Today.ToString("MM"))
                tname = Replace(tname, "dd", Today.ToString("dd"))
                wkstr = CStr(DatePart(DateInterval.WeekOfYear, Today))
                ' This pads the week number to two digits: week 7 becomes "07", while "023" for
                ' week 23 is cut back to "23".
                wkstr = Right("0" & wkstr, 2)
                tname = Replace(tname, "ww", wkstr)

            End If

            ' The directory falls back from histdir to defdir and then to the application folder,
            ' and a trailing backslash is added before the name.
            dirname = opt.histdir.value

            If dirname = "" Then dirname = opt.defdir.value

            If dirname = "" Then dirname = My.Application.Info.DirectoryPath
            If Not dirname.EndsWith("\") Then dirname = dirname & "\"
            history_filename_new = dirname & tname

            'PROC
            tname = opt.prochist_fname.value
            If opt.prochist_diffname.value Then

                tname = Replace(tname, "yyyy", Today.ToString("yyyy"))
                tname = Replace(tname, "mm", Today.ToString("MM"))
                tname = Replace(tname, "dd", Today.ToString("dd"))
                wkstr = CStr(DatePart(DateInterval.WeekOfYear, Today))
                wkstr = Right("0" & wkstr, 2)
                tname = Replace(tname, "ww", wkstr)

            End If
            ' The procedure history file shares the directory chosen for the SQL history.
            history_filename_proc_new = dirname & tname

            'dir location
            If IsDLFile(history_filename_new) Then
                ' The repository path is kept in history_filename_DL and the working name becomes
                ' whatever DLGetFileFromRepository returns.
                history_filename_DL = history_filename_new
                history_filename_new = DLGetFileFromRepository(history_filename_DL, errmsg, True)
            End If
            If IsDLFile(history_filename_proc_new) Then
                history_filename_proc_DL = history_filename_proc_new
                history_filename_proc_new = DLGetFileFromRepository(history_filename_proc_DL, errmsg, True)
            End If
        Catch ex As Exception
            err_msg_simple("Code > get_options_hist: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' An empty "Loadopts" setting resets load_options to defaults. Otherwise the stored string is
    ''' parsed and export_options.startfrom is cleared.
    ''' </summary>
    Public Sub get_options_load()
        ' this loads the load_options
        '-----------------------------------------------------------------------
        Dim wkstr As String

        Try
            wkstr = Get_Setting(SETTINGS, "Loadopts", "", False, False)
            If wkstr = "" Then
                load_options.SetDefaults()
            Else
                load_options.FromString(wkstr, True)
                export_options.startfrom = False
            End If
        Catch ex As Exception
            err_msg_simple("Code > get_options_load: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Starts with a plain "Select * from" statement and returns it unless a rowid override, type
    ''' O, L or H, blob exclusion, or display column types call for column info. In that case
    ''' get_colinfo is run and the statement it stored in tabinfo is returned. Errors keep the plain
    ''' statement and show a message.
    ''' </summary>
    Public Function get_tabsql(ByRef db As AQTDatabase, ByRef tabname As String _
    , Optional ByRef Schema As String = "", Optional ByRef Tname As String = "" _
    , Optional ByRef dbname As String = "", Optional ByRef schema_id As String = "", Optional ByRef name_id As String = "" _
    , Optional ByRef stat As ToolStripStatusLabel = Nothing, Optional ByRef ca As Button = Nothing _
    , Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByVal tabtype As String = "") As String
        'quick return the info for this table.
        'this is used to create the select from ....  statement
        'if lrecl is not computed, build and go through colinfo
        '---------------------------------------------------------------------------------------------
        On Error GoTo ErrorHandler
        '---------------------------------------------------------------------------------------------

        Dim tabno As Short
        Dim dbg As AQTDBGroup = db.db_group
        Dim isoracle As Boolean
        Dim gottype As Boolean

        get_tabsql = "Select * from " & tabname
        ' For type "3" with tabtype "SN", the formatted Tname replaces tabname in the statement.
        If db.aqt_type = "3" And tabtype = "SN" Then  'use schema.tabname
            get_tabsql = "Select * from " & format_col_name(db, Tname, False, False)
        End If

        'V3.3 always include rowid. subsequnt editingn
        gottype = (opt.showrowid(db) And (db.rowid_name <> "")) 'this is an override
        isoracle = (db.aqt_type = "O")
        If Not gottype And Not isoracle And db.aqt_type <> "L" And db.aqt_type <> "H" _
      And Not opt.exclude_blob(db) And dbg.display_coltypes.Count = 0 Then
            Exit Function
        End If
        tabno = get_colinfo(db, tabname, Schema, Tname, dbname, schema_id, name_id, stat, ca, _
        False, False, False, "", abortbutton, False, tabtype, True, "")

        ' An index of 0, or a table with no columns, means no better statement was built, so the
        ' plain select is kept.
        If tabno = 0 Then
            Exit Function
        End If
        If tabinfo(tabno).cols.Count = 0 Then
            Exit Function
        End If
        get_tabsql = tabinfo(tabno).sql

        Exit Function
ErrorHandler:
        err_msg_simple("get_tabsql", Err.Description, "")

    End Function

    ''' <summary>
    ''' Returns "" when no procedure name is set. Otherwise it joins time, elapsed, result, creator,
    ''' name, parameters, database and name id with Chr(3). CR and LF become Chr(1) and Chr(2), so
    ''' "a" &amp; vbCrLf &amp; "b" becomes "a" &amp; Chr(1) &amp; Chr(2) &amp; "b" and the record
    ''' stays on one line.
    ''' </summary>
    Public Function history_proc_record_to_string() As String
        'this is the full record for the History File
        '------------------------------------------------------------------------------
        Dim rstr As String
        rstr = ""
        If Len(ProcHistory.pname) = 0 Then Exit Function

        rstr = ProcHistory.time
        rstr = rstr & Chr(3) & ProcHistory.elapsed

        rstr = rstr & Chr(3) & Replace(Replace(ProcHistory.result, vbCr, Chr(1)), vbLf, Chr(2))
        rstr = rstr & Chr(3) & ProcHistory.pcreator
        rstr = rstr & Chr(3) & ProcHistory.pname
        rstr = rstr & Chr(3) & Replace(Replace(ProcHistory.Parms, vbCr, Chr(1)), vbLf, Chr(2))

        rstr = rstr & Chr(3) & ProcHistory.dbs
        rstr = rstr & Chr(3) & ProcHistory.pname_id
        history_proc_record_to_string = rstr
    End Function
    ''' <summary>
    ''' Builds the same kind of record for SQL history, returning "" for empty SQL text. The result
    ''' is cut to 1000 characters after CR/LF replacement, and fields come after it in a fixed
    ''' order. Because Hist is ByRef, the caller sees the sqltext cleaned by clean_text_start.
    ''' </summary>
    Public Function history_record_to_string_unused(ByRef Hist As SQL_History) As String

        Dim rstr, sqlstr As String
        rstr = ""
        If Len(Hist.sqltext) = 0 Then Exit Function

        rstr = Hist.time & Chr(3) & Hist.elapsed

        rstr = rstr & Chr(3) & Left(Replace(Replace(Hist.result, vbCr, Chr(1)), vbLf, Chr(2)), 1000)


        rstr = rstr & Chr(3) & Hist.savedas
        Hist.sqltext = clean_text_start(Hist.sqltext)
        ' Truncation to hist_sql_length happens before the CR/LF replacement, so the limit counts
        ' the original characters.
        sqlstr = Replace(Replace(Left(Hist.sqltext, opt.hist_sql_length.value), vbCr, Chr(1)), vbLf, Chr(2))

        'new ones after release 7. all numbers added at end
        history_record_to_string_unused = rstr & Chr(3) & _
        sqlstr & Chr(3) & _
        Hist.dbs & Chr(3) & _
        Hist.query & Chr(3) & _
        Hist.expl & Chr(3) & _
        Hist.querytime & Chr(3) & _
        Hist.key & Chr(3) & _
        Hist.runfrom

    End Function

    ''' <summary>
    ''' Appends a "save" record for the given entry and file name to the current SQL history file.
    ''' </summary>
    Public Sub history_write_savedas(ByRef sqlsave_entry As String, ByRef grdfilename As String)
        '----------------------------------------------------
        'This surves for result set fname and for chart file name
        '----------------------------------------------------
        save_file_history(history_filename_new, history_savedas_tostring(sqlsave_entry, grdfilename))
    End Sub
    ''' <summary>
    ''' Produces "save", the entry and the file name separated by Chr(3).
    ''' </summary>
    Public Function history_savedas_tostring(ByRef sqlsave_entry As String, ByRef grdfilename As String) As String
        '----------------------------------------------------
        ' Surves for both GRID and XCEED grid file names
        'This surves for result set fname and for chart file name
        '----------------------------------------------------
        history_savedas_tostring = "save" & Chr(3) & sqlsave_entry & Chr(3) & _
        grdfilename
    End Function

    ''' <summary>
    ''' Maps opt_use_xp_toolbar to a render mode. "c" gives system, "o" gives professional, and "x"
    ''' gives manager mode with a professional renderer using Toolstrip_Colors; any other value
    ''' leaves the strip unchanged.
    ''' </summary>
    Public Sub init_menubar(ByRef mn As ToolStrip)
        '-------------------------------------------------
        'on2017 this is supposed to set the shadow color
        '-------------------------------------------------

        Select Case opt_use_xp_toolbar
            Case "c"
                mn.RenderMode = ToolStripRenderMode.System
            Case "o"
                mn.RenderMode = ToolStripRenderMode.Professional
            Case "x"
                mn.RenderMode = ToolStripRenderMode.ManagerRenderMode
                mn.Renderer = New ToolStripProfessionalRenderer(New Toolstrip_Colors())
        End Select

    End Sub

    ''' <summary>
    ''' Applies the same mapping as the ToolStrip overload to a MenuStrip.
    ''' </summary>
    Public Sub init_menubar(ByRef mn As MenuStrip)
        '-------------------------------------------------
        'on2017 this is supposed to set the shadow color
        '-------------------------------------------------

        Select Case opt_use_xp_toolbar
            Case "c"
                mn.RenderMode = ToolStripRenderMode.System
            Case "o"
                mn.RenderMode = ToolStripRenderMode.Professional
            Case "x"
                mn.RenderMode = ToolStripRenderMode.ManagerRenderMode
                mn.Renderer = New ToolStripProfessionalRenderer(New Toolstrip_Colors())
        End Select

    End Sub

    Public Sub load_system_info_convert_v6(ByRef dbgroup As Short)

    End Sub

End Module
