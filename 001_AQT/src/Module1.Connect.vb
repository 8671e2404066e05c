' Opens an ODBC connection for a data source, registers it as a new database entry and prepares
' everything later queries need. do_connect takes a connect string or builds one, checks the
' driver against an allowed list and connects through dbenv. It then adds the database to
' Databases, may save the sign-on to the history, reads driver properties, and picks a type code
' and cfg files from the INIFILES settings. Type defaults are applied first and cfg-file options
' after them, and an explorer tab is opened unless batchmode is set. Most format and quoting
' settings are written both to db and to its dbobj connection so the two stay in step.
Partial Module Module1

    ''' <summary>
    ''' Signs onto an ODBC data source and registers it as an open database. Returns an empty string
    ''' on success, "100" when the connect reported 100 (cancelled or insufficient information),
    ''' otherwise an error text. After an exception, which it reports, it returns the exception's
    ''' message. conn and drivername are ByRef and come back changed: conn holds the built
    ''' connection string and drivername holds the driver name the connection reported.
    ''' </summary>
    Public Function do_connect(ByRef conn As String, ByRef dbs As String, ByRef uid As String, ByRef pwd As String, ByRef database As String, ByRef prompt_type As Integer, ByVal calling_form As Form, Optional ByRef sb As ToolStripStatusLabel = Nothing, Optional ByRef save_connection As Boolean = False, Optional ByVal save_pwd As Boolean = False, Optional ByRef Oracle_User_type As String = "", Optional ByRef do_not_save_prompt_type As Boolean = False, Optional ByRef db_desc As String = "", Optional ByRef newpwd As String = "", Optional ByRef drivername As String = "", Optional ByVal signon_window As Form = Nothing, Optional ByVal entrytype As String = "", Optional ByVal sb2 As ToolStripStatusLabel = Nothing) As String
        ' step1 counts progress and jumps to fixed marks: 20 after a successful connect, 100 after
        ' options, and 200 and 250 during window setup. The Catch block passes its value to
        ' err_msg_simple, so a reported failure can be placed within the function.
        Dim step1 As Short
        Dim i As Short
        Dim [cstr] As String
        Dim s2 As String
        Dim dbfound As Boolean
        Dim option_value As String
        Dim uid_pwd_string As String
        Dim ModeToAdd As String
        Dim Mssql As Boolean
        Dim Sybase As Boolean
        Dim retstr As String
        Dim is_discard As Boolean
        Dim retval As Short
        Dim htemp As IntPtr
        Dim j As Short
        ' dblist holds the history record written when save_connection is set; init_DB_list_type
        ' prepares it before any field is filled.
        Dim dblist As DB_list_type
        Dim db As AQTDatabase
        Dim dbobj As aqtdbinterface.aqtdb
        Dim temp3 As dbatab
        Dim group As AQTDBGroup
        ' default_cfg is True when no admin cfg file was found and the default one is used; it is
        ' stored on the group's actions after the group is made.
        Dim default_cfg As Boolean
        Dim match_anywhere As Boolean
        Dim dblen As Short
        Dim dbms_matches As Boolean
        Dim newstring As String
        Dim confirm_dir As String
        Dim temp1 As String
        Dim disp_tables As String
        Dim fn_supported As Short
        Dim cs_type As String
        Dim temp4 As String
        Dim cfgfile As String
        Dim admcfgfile As String
        Dim showMode As Boolean

        Try
            [cstr] = ""
            s2 = ""
            i = 0
            dbfound = False
            option_value = ""
            uid_pwd_string = ""
            ModeToAdd = ""
            Mssql = False
            Sybase = False
            retstr = ""
            step1 = 0
            is_discard = False
            retval = 0
            htemp = 0
            j = 0
            dblist = Nothing
            init_DB_list_type(dblist)
            do_connect = ""
            ' is_discard is True when the caller supplied a full connect string. It later decides
            ' where the driver name comes from, whether the history keeps only the string, and
            ' whether db.connect_string is kept.
            is_discard = (conn <> "")

            ' The driver name is looked up only when the caller passed none. It is taken from the
            ' DSN first and, when a connect string was given, replaced by the driver named in that
            ' string.
            If drivername = "" Then
                drivername = get_driver_for_dbs(dbs)
                If is_discard Then drivername = get_driver_from_conn_string(conn)
            End If

            '*** Check use is authorised to use that driver ***
            option_value = opt.driverlist.value
            ' An empty driverlist option means no restriction. Otherwise the list is searched
            ' case-insensitively for the driver name followed by ";". For example, "Alpha;Beta
            ' Driver;" admits "beta driver" but refuses "Beta".
            If option_value <> "" Then
                If InStr(1, option_value, drivername & ";", Microsoft.VisualBasic.CompareMethod.Text) = 0 Then
                    do_connect = "You are not authorised to connect to this database"
                    Exit Function
                End If
            End If

            ' In interactive mode, signing onto a further database is refused once two are open,
            ' unless regtype is "R" or "X". Batch runs skip this check.
            If batchmode = False Then

                '*** do not allow more than 2 databases if this is demo version ***
                If Databases.Databases.Count >= 2 And regtype <> "R" And regtype <> "X" Then
                    do_connect = "In the Evaluation version you can only sign onto 2 databases. Sorry."
                    Exit Function
                End If
            End If

            '**** Do connect to database
            retstr = ""
            ' retstr is set only when the driver name contains the tested text and
            ' Oracle_User_type is given; type SYSDBA gives "PWD=pw as SYSDBA;". It is used only in
            ' a built string with both user id and password.
            If InStr(1, drivername, "oracle", Microsoft.VisualBasic.CompareMethod.Text) > 0 Then
                If Oracle_User_type <> "" Then
                    retstr = " as " & Oracle_User_type
                End If
            End If

            ' The status text names "database" when a connect string is used and the DSN
            ' otherwise. sb2, when given, mirrors sb, and DoEvents lets the labels repaint before
            ' the blocking connect.
            If Not (sb Is Nothing) Then

                Dim calling_form_text As String
                If conn <> "" Then
                    calling_form_text = "database"
                Else
                    calling_form_text = dbs
                End If

                sb.Text = "Signing onto " & calling_form_text & " " & s2 & " - please wait"
                If Not (sb2 Is Nothing) Then sb2.Text = sb.Text
                DoEvents()
            End If
            step1 = step1 + 1

            ' A string is built only when none was passed. dbs "Sales", uid "u1", pwd "p" and
            ' database "d1" give "DSN=Sales;UID=u1;PWD=p;Database=d1;". A user id without a
            ' password omits PWD, and no user id omits both.
            If Len(conn) = 0 Then
                '*** no connect string given, construct one from credentials given ***

                conn = "DSN=" & dbs & ";"
                If Len(uid) > 0 Then
                    If Len(pwd) > 0 Then
                        conn = conn & "UID=" & uid & ";PWD=" & pwd & retstr & ";"
                    Else
                        conn = conn & "UID=" & uid & ";"
                        s2 = "(with no password)"
                    End If
                Else
                    s2 = "(with no userid/password)"
                End If
                If Len(database) > 0 Then conn = conn & "Database=" & database & ";"
            End If
            step1 = step1 + 1

            ' When regname contains "(license", the text from that point on goes through
            ' removebrak and gets a "." prefix to form ModeToAdd; otherwise the suffix is empty.
            i = InStr(regname, "(license", Microsoft.VisualBasic.CompareMethod.Binary)
            If i > 0 Then
                ModeToAdd = "." & removebrak(Mid(regname, i))
            Else
                ModeToAdd = ""
            End If

            ' The application identifier joins the major, minor and build numbers with no
            ' separators, so version 10.2.1 gives "1021". It then adds a period, realuser and the
            ' optional suffix.
            uid_pwd_string = "AQTv" & My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & "." & realuser & ModeToAdd

            ' Drivers matching either text in the first test send the identifier as app= together
            ' with the host name cut at its first period. The second tested name gets only app=.
            ' Both flags also select the 30-second connect timeout below.
            If InStr(1, drivername, "sybase", Microsoft.VisualBasic.CompareMethod.Text) > 0 Or InStr(1, drivername, "Adaptive Server Enterprise", Microsoft.VisualBasic.CompareMethod.Text) > 0 Then
                If hostname = "" Then hostname = get_host_name()
                hostname = text_before(hostname, ".")
                conn = conn & "app=" & uid_pwd_string & ";hostname=" & hostname & ";"
                Sybase = True

            ElseIf InStr(1, drivername, "sql server", Microsoft.VisualBasic.CompareMethod.Text) > 0 Then
                conn = conn & "app=" & uid_pwd_string & ";"
                Mssql = True
            End If
            step1 = step1 + 1

            ' A CreateConnection result of Nothing ends the sign-on with dbenv's error text. The
            ' raw handle kept in htemp is reused later for the SQLGetFunctions capability checks.
            dbobj = dbenv.CreateConnection()
            If dbobj Is Nothing Then
                do_connect = dbenv.GetError
                Exit Function
            End If

            htemp = dbobj.GetHandle()
            step1 = step1 + 1

            If Mssql Or Sybase Then dbobj.SetConnectTimeout(30)

            step1 = step1 + 1

            [cstr] = New String(vbNullChar, 500)
            If dbug Then
                mod_trace("Connecting to database with " & replace_pwd_string(conn, ";"), drivername, "", "", "", "", "", "", "")
            End If
            ' prompt_type is handed to Connect so the driver may show its own dialog, owned by
            ' calling_form; the result in rc decides which of the branches below runs.
            rc = dbobj.Connect(conn, prompt_type, calling_form)

            If dbug Then
                mod_trace("Connect completed with rc=" & rc, "", "", "", "", "", "", "", "")
            End If
            ' A result of 100 returns "100" before any database entry is created. When prompting
            ' was off (prompt_type 0), the status bar also suggests turning on prompting for
            ' missing information.
            If rc = 100 Then
                'user had cancel button or supplied insufficient info
                do_connect = "100"
                If Not (sb Is Nothing) Then
                    sb.Text = "Signon failed - insufficient information supplied"
                    If prompt_type = 0 Then
                        sb.Text = sb.Text & ". Use Advanced > Prompt for Missing Info"
                    End If
                    If Not (sb2 Is Nothing) Then sb2.Text = sb.Text
                End If
                Exit Function
            End If
            step1 = step1 + 1
            ' For any result other than success or success-with-info, interactive sign-ons may get
            ' one retry. This applies to DSNs whose names contain "access", "Files" or "Prog",
            ' case-insensitive, and the retry uses prompt mode 1 with no owner form. A successful
            ' retry jumps to skip1 and continues as a normal sign-on.
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                If batchmode = False Then
                    If InStr(1, dbs, "access", Microsoft.VisualBasic.CompareMethod.Text) > 0 Or InStr(1, dbs, "Files", Microsoft.VisualBasic.CompareMethod.Text) > 0 Or InStr(1, dbs, "Prog", Microsoft.VisualBasic.CompareMethod.Text) > 0 Then
                        '**** this is probably an mdb connect sort of thing ****
                        rc = dbobj.Connect(conn, 1, Nothing)
                        If rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO Then GoTo skip1
                    End If
                End If
                ' The connection's error text becomes the return value. For an architecture
                ' mismatch, null characters are removed and an explanation is added whose bit
                ' sizes come from is_64bit_mode; True reads as a 64-bit program and a 32-bit
                ' driver.
                do_connect = dbobj.GetError
                If do_connect.Contains("architecture mismatch") Then
                    do_connect = Replace(do_connect, Chr(0), "") & vbCrLf &
                      vbCrLf & "This problem happens if you are using " & IIf(is_64bit_mode, "64", "32") & "-bit AQT to access a " & IIf(is_64bit_mode, "32", "64") & "-bit ODBC Driver. " &
                      "You need to use the " & IIf(is_64bit_mode, "32", "64") & "-bit AQT to connect to this Datasource."
                End If
                dbobj = Nothing
                Exit Function
            End If
            step1 = step1 + 1

skip1:
            If Not (sb Is Nothing) Then
                sb.Text = "Signon successful"
                If Not (sb2 Is Nothing) Then sb2.Text = sb.Text
                DoEvents()
            End If
            step1 = 20

            ' The new AQTDatabase is added to Databases and reset_dbslist is called before any
            ' driver information is read. All later steps fill in this same object.
            db = New AQTDatabase
            Databases.Add(db)
            step1 = step1 + 1

            reset_dbslist()
            step1 = step1 + 1
            db.dbms_name = dbobj.Properties.name
            db.dsn_name = dbs
            db.dbobj = dbobj
            db.dbms_name = dbobj.Properties.name
            db.dsn_name = dbs
            db.dbobj = dbobj
            step1 = step1 + 1
            ' setup_aqtoptions fills a fresh options object that is then set as the connection's
            ' Options. The cfg option "tsfix" later changes it through dbobj.Options.
            db.aqtopt = New aqtdbinterface.aqtoptions
            setup_aqtoptions(db.aqtopt, db)
            dbobj.Options = db.aqtopt
            step1 = step1 + 1

            ' The disable_save_pwd option overrides save_pwd. For a sign-on with credentials, the
            ' password is stored through do_enc with mode 2, or left empty when not saved, before
            ' database_history receives the record.
            If save_connection Then
                step1 = step1 + 1
                If opt.disable_save_pwd.value Then
                    save_pwd = False
                End If

                step1 = step1 + 1
                dblist.dbs = dbs
                dblist.Desc = ""
                dblist.driver = drivername
                dblist.entrytype = entrytype

                If is_discard Then
                    'no need to store all these elements if use the connect string
                    dblist.uid = ""
                    dblist.pwd = ""
                    dblist.database = ""
                    dblist.prompt_type = 0
                    dblist.oracle_priv = ""
                    dblist.connect_string = conn
                Else
                    dblist.uid = uid
                    If save_pwd Then
                        dblist.pwd = do_enc(pwd, 2)
                    Else
                        dblist.pwd = ""
                    End If

                    dblist.database = database
                    ' With do_not_save_prompt_type set, the record stores 0 instead of the prompt
                    ' type actually used for this sign-on.
                    dblist.prompt_type = IIf(do_not_save_prompt_type, 0, prompt_type)
                    dblist.oracle_priv = Oracle_User_type
                    dblist.connect_string = ""
                End If
                step1 = step1 + 1
                database_history(dblist)
            End If

            step1 = step1 + 1
            ' The isolation level is set from this database's uncommitted_read option right after
            ' registration, before any metadata query runs.
            db_isolation(db, opt.uncommitted_read(db))
            'now doing get info

            dblen = 0
            disp_tables = ""
            fn_supported = 0
            newstring = ""
            cs_type = ""
            temp4 = ""
            temp1 = ""
            admcfgfile = ""
            cfgfile = ""
            confirm_dir = ""

            If dbug Then
                mod_trace("get_dbinfo", retval, "", "", "", "", "", "", "")
            End If

            If Not (sb Is Nothing) Then
                sb.Text = "Getting information on your database"
                If Not (sb2 Is Nothing) Then sb2.Text = sb.Text
                DoEvents()
            End If

            '*** Get db version, owner etc
            db.dbms_ver = dbobj.Properties.Version
            db.dbms_owner = dbobj.Properties.Owner
            step1 = step1 + 1
            If InStr(1, db.dbms_name, "MySQL", Microsoft.VisualBasic.CompareMethod.Text) = 0 Then
                db.dbms_user = dbobj.Properties.User
            Else
                db.dbms_user = ""
            End If

            'v10.0.4
            drivername = dbobj.Properties.driver_name
            db.driver_name = drivername
            db.driver_ver = dbobj.Properties.driver_VERSION

            ' Only the first character of an owner longer than one character is upper-cased, so
            ' "dbo" becomes "Dbo"; a one-character owner stays as reported.
            If Len(db.dbms_owner) > 1 Then Mid(db.dbms_owner, 1, 1) = UCase(Mid(db.dbms_owner, 1, 1))
            step1 = step1 + 1
            ' With ralmevel set and db.Name equal to "aqtdemo2", the owner is forced to "owner".
            If ralmevel And db.Name = "aqtdemo2" Then db.dbms_owner = "owner"
            ' The right identifier delimiter starts as a copy of the left one. The type switch and
            ' the cfg options further down may set the two apart.
            db.dbms_char_left = dbobj.Properties.char_left
            db.dbms_char_right = db.dbms_char_left

            db.need_data_len = dbobj.Properties.Need_data_len
            db.dbsasync = dbobj.Properties.Supports_async

            db.txn_option = dbobj.Properties.txn_option
            db.txn_capable = dbobj.Properties.txn_capable

            db.getdata = dbobj.Properties.Getdata_extensions
            db.getdata_anycolumn = dbobj.Properties.Getdata_anycol
            db.casenames = dbobj.Properties.namecase

            step1 = step1 + 1
            If ralmevel And Right(dbs, 3) = "390" Then
                db.dbms_name = "DB2"
                ' When ralmevel is set, DSNs ending in "390" or "400" are forced to a DB2 name and
                ' the version is asked for. An empty answer falls back to the default shown in the
                ' prompt.
                db.dbms_ver = InputBox("Enter database version (default is 8.02)")
                If db.dbms_ver = "" Then
                    db.dbms_ver = "8.02"
                End If
            End If

            If ralmevel And Right(dbs, 3) = "400" Then
                db.dbms_name = "DB2/400"
                db.dbms_ver = InputBox("Enter database version (default is 5.2)")
                If db.dbms_ver = "" Then
                    db.dbms_ver = "5.2"
                End If
            End If


            ' With ralmevel set, these DSN names force a fixed dbms_name, which the type matching
            ' below then uses instead of the name the driver reported.
            If ralmevel Then
                If dbs = "Netezza" Then
                    db.dbms_name = "NetezzaSQL"
                End If

                If dbs = "IDMS" Then
                    db.dbms_name = "CA-IDMS"
                End If

                If dbs = "HPSQLMX" Then
                    db.dbms_name = "Nonstop"
                End If

                If dbs = "REDBRICK" Then
                    db.dbms_name = "redbrick"
                End If
            End If

            ' db.ver keeps the major part plus the numeric value of the rest. "05.02.0000" becomes
            ' "05" & "." & 2, so 5.2, and "7.6.06" gives 7.6. A version with no period goes to Val
            ' whole. This number drives the version checks used in picking the cfg file.
            j = InStr(db.dbms_ver, ".", Microsoft.VisualBasic.CompareMethod.Binary)
            If j = 0 Then
                temp1 = db.dbms_ver
            Else
                temp1 = Left(db.dbms_ver, j - 1) & "." & Val(Mid(db.dbms_ver, j + 1))
            End If

            db.ver = Val(temp1)
            step1 = step1 + 1

            ' cs_type starts as "?" and the file names as empty. They stay that way when no
            ' INIFILES slot matches, so db.inifile stays empty and the sign-on uses ODBC
            ' functions.
            match_anywhere = False


            db.inifile = ""
            admcfgfile = ""
            cs_type = "?"
            cfgfile = ""

            ' Slots dbs0 to dbs35 are read in order. A value starting with "*" matches anywhere in
            ' dbms_name; any other value must be a case-insensitive prefix. So "*abc" matches
            ' "Xabc Server" but "abc" does not. The first matching slot wins and supplies the ini,
            ' adm and type settings.
            For i = 0 To 35

                Temp = Get_Setting(INIFILES, "dbs" & i, "", False, False)
                match_anywhere = Temp.StartsWith("*")
                If match_anywhere Then
                    Temp = Mid(Temp, 2)
                End If
                dblen = Len(Temp)
                If dblen > 0 Then
                    If match_anywhere Then
                        dbms_matches = InStr(db.dbms_name, Temp, Microsoft.VisualBasic.CompareMethod.Text) > 0
                    Else
                        dbms_matches = UCase(Left(Temp, dblen)) = UCase(Left(db.dbms_name, dblen))
                    End If
                    If dbms_matches Then
                        temp1 = Get_Setting(INIFILES, "ini" & i, "", False, False)
                        ' The cfg path is inidir, or the application directory when inidir is
                        ' empty, plus the ini base and ".cfg". An empty ini value leaves
                        ' db.inifile empty, and an empty adm value defaults to the ini base plus
                        ' "_adm".
                        cfgfile = temp1 & ".cfg"
                        If temp1 = "" Then
                            db.inifile = ""
                        Else
                            db.inifile = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\" & cfgfile
                        End If

                        admcfgfile = Get_Setting(INIFILES, "adm" & i, "", False, False)
                        If admcfgfile = "" Then
                            admcfgfile = temp1 & "_adm"
                        End If

                        cs_type = Get_Setting(INIFILES, "type" & i, "", False, False)

                        Exit For

                    End If

                End If

            Next
            step1 = step1 + 1
            ' This applies when inidir equals the application directory and the chosen cfg file is
            ' missing there. The directory from get_default_directory("c") is tried, and if the
            ' file is found there it becomes inidir and is saved as the CfgDir option.
            If opt.inidir.value = My.Application.Info.DirectoryPath And db.inifile <> "" Then

                If fileexists(db.inifile, True) = False Then
                    'check for config no longer in default directory
                    confirm_dir = get_default_directory("c")
                    temp1 = confirm_dir & "\" & cfgfile
                    If fileexists(temp1, True) = True Then
                        'if file is in confirm_dir
                        db.inifile = temp1
                        opt.inidir.value = confirm_dir
                        Save_Setting(OPTIONS, "CfgDir", opt.inidir.value, False, False, False)
                    End If
                End If
            End If

            ' A file for the server's major version is preferred when it exists. The ".cfg" ending
            ' is cut off and "_v" plus Val of the text_before result is added. If text_before
            ' returns "12" for "12.1", "dir\x.cfg" is tried as "dir\x_v12.cfg".
            If db.inifile <> "" Then
                'use a cfg file for this server version if there is one
                temp1 = Left(db.inifile, Len(db.inifile) - 4) & "_v" & Val(text_before(db.dbms_ver, ".")) & ".cfg"
                If fileexists(temp1, True) = True Then db.inifile = temp1
            End If

            step1 = step1 + 1

            ' The admin cfg path is checked first. If that file is missing, "default_adm" is used
            ' instead and default_cfg is set to True.
            db.adm_inifile = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\" & admcfgfile & ".cfg"
            If fileexists(db.adm_inifile, True) = False Then
                admcfgfile = ""
            End If

            If admcfgfile = "" Then
                admcfgfile = "default_adm"
                default_cfg = True
            Else
                default_cfg = False
            End If

            db.adm_inifile = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\" & admcfgfile & ".cfg"

            step1 = step1 + 1

            ' The user admin file is the admin path with "_usr" put before ".cfg", so
            ' "dir\x_adm.cfg" gives "dir\x_adm_usr.cfg".
            db.adm_inifile_usr = Left(db.adm_inifile, Len(db.adm_inifile) - 4) & "_usr.cfg"

            'use the dbms name to see what type this database should be
            If UCase(Left(db.dbms_name, 3)) = "ACC" Then cs_type = "A"
            If UCase(Left(db.dbms_name, 3)) = "SAP" Then cs_type = "Z"
            If UCase(Left(db.dbms_name, 5)) = "MAXDB" Then cs_type = "Z"
            If UCase(Left(db.dbms_name, 4)) = "TEXT" Then cs_type = "T"
            If UCase(db.dbms_name) = "EXCEL" Then cs_type = "L"
            If db.dbms_name = "BTRIEVE" Then cs_type = "W"
            If UCase(Left(db.dbms_name, 4)) = "TERA" Then cs_type = "R"


            step1 = step1 + 1
            If db.dbms_name.StartsWith("1010") Then cs_type = "10"

            If db.dbms_name.StartsWith("Vertica ") Then cs_type = "VE"

            ' Every type first gets these defaults: binary literals start with "0x" and have no
            ' end marker, dates use a single quote, and there is no system owner prefix and no row
            ' id column. SQLDescribeParam is assumed to be available. The switch below changes
            ' only what differs per type code.
            binstart = "0x"
            binend = ""

            dbobj.Properties.supports_SQLDescribeParam = True
            db.dbsysowner = ""
            db.datechar = "'"
            db.rowid_name = ""
            db.supports_SQLDescribeParam = True
            step1 = step1 + 1
            Select Case cs_type
                Case "D", "3", "4"
                    binstart = "x'"
                    binend = "'"
                    dbobj.format_binstart = "x'"
                    dbobj.format_binend = "'"
                    db.rowid_name = "RID(:) as RID"
                Case "M"
                    db.casenames = 3
                    db.dbsysowner = "dbo."
                    db.dbms_char_left = """"
                    db.dbms_char_right = """"
                    db.dbms_char_left = "["
                    db.dbms_char_right = "]"
                    dbobj.Properties.char_left = "["
                    dbobj.Properties.char_right = "]"
                    dbobj.Properties.namecase = 3
                Case "S", "Q"
                    db.dbms_char_left = """"
                    db.dbms_char_right = """"
                    db.casenames = 3
                    dbobj.Properties.char_left = """"
                    dbobj.Properties.char_right = """"
                    dbobj.Properties.namecase = 3
                Case "O"
                    db.rowid_name = "ROWID"
                Case "E"
                    db.dbsysowner = "dbo."
                    db.casenames = 3
                    db.dbms_char_left = """"
                    db.dbms_char_right = """"
                    dbobj.Properties.namecase = 3
                    dbobj.Properties.char_left = """"
                    dbobj.Properties.char_right = """"
                Case "A"
                    db.casenames = 3
                    db.datechar = "#"
                    db.dbms_char_left = "["
                    db.dbms_char_right = "]"

                    dbobj.Properties.namecase = 3
                Case "Y"
                    db.dbms_owner = ""
                    db.dbsysowner = "dbo."
                    ' Type "Y" clears the owner and marks the database as not transaction-capable,
                    ' both on db and on the connection's properties.
                    db.txn_capable = 0
                    db.casenames = 3
                    dbobj.Properties.txn_capable = 0

                    dbobj.Properties.namecase = 3
                Case "P"
                    db.dbms_owner = "x"
                    db.dbsysowner = ""
                    db.rowid_name = "oid"
                Case "I"
                    db.casenames = 2
                    db.rowid_name = "ROWID"
                    db.dbsysowner = "informix."
                    If InStr(db.driver_ver, "3.82") > 0 Then
                        '3.82 does not support SQLDescribeParam
                        db.supports_SQLDescribeParam = False
                    End If
                    dbobj.Properties.namecase = 2
                    If InStr(db.driver_ver, "3.82") > 0 Then
                        '3.82 does not support SQLDescribeParam
                        dbobj.Properties.supports_SQLDescribeParam = False
                    End If
                Case "Z"
                    db.rowid_name = "SYSKEY"
                Case "T"

                    db.dbms_char_left = """"
                    db.dbms_char_right = """"
                Case "V"
                Case "L"
                    db.datechar = "#"
                Case "B"
                    db.rowid_name = "ROWID"
                Case "10"
                    db.dbms_owner = ""
                ' Type "VE" sets ColtypeFix on db.aqtopt, the object that was given to the
                ' connection as its Options.
                Case "VE"
                    'v10.0.4
                    db.aqtopt.ColtypeFix = True

            End Select
            step1 = step1 + 1
            ' Date, time and timestamp defaults are set for every type and then changed per type
            ' code. Types "O" and "I" read their formats from per-database options. Cfg-file
            ' options applied later can override any of these.
            db.dformat = AQT_YMD
            db.tformat = "HH:mm:ss"
            db.tsdelim = " "
            db.showts = "S"

            Select Case cs_type
                Case "D"      'db2udb
                    db.tsdelim = " "
                    db.tformat = "HH:mm:ss"
                    db.showts = "A"
                    dbobj.format_tsdelim = " "
                    dbobj.format_timeformat = "HH:mm:ss"

                Case "3"      'db2390
                    db.tsdelim = "-"
                    db.tformat = "HH.mm.ss"
                    db.showts = "A"
                    dbobj.format_tsdelim = "-"
                    dbobj.format_timeformat = "HH.mm.ss"
                Case "4"      'db2as400
                    db.tsdelim = "-"
                    db.tformat = "HH.mm.ss"
                    db.showts = "A"
                    dbobj.format_tsdelim = "-"
                    dbobj.format_timeformat = "HH.mm.ss"
                Case "O"
                    db.dformat = opt.date_format(db)
                    dbobj.format_dateformat = opt.date_format(db)
                Case "I"
                    db.dformat = opt.date_format_informix(db)
                    db.tformat = opt.time_format_informix(db)
                    dbobj.format_dateformat = opt.date_format_informix(db)
                    dbobj.format_timeformat = opt.time_format_informix(db)
                Case "Z"
                Case "H"
                    db.showts = "A"
            End Select
            step1 = step1 + 1

            ' And binds tighter than Or here. The block is entered for type "M" when the version
            ' starts "07" or has an "8" in its first two characters, and for any type with db.ver
            ' of 9 or more. The inner file-name test limits the swap to the base cfg file. Version
            ' 9 or more picks the 2005 file, an "8" the 2000 file, and anything else the 7 file,
            ' each only if that file exists.
            If cs_type = "M" And (Left(db.dbms_ver, 2) = "07" Or InStr(Left(db.dbms_ver, 2), "8") > 0) Or db.ver >= 9 Then
                If Right(db.inifile, 13) = "sqlserver.cfg" Then
                    '7 or higher supports schemas for security, so defaults to 7.cfg file which supports these
                    '2000 (v8) has several extra pieces of metadata
                    If db.ver >= 9 Then
                        newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\sqlserver2005.cfg"
                    Else
                        If InStr(Left(db.dbms_ver, 2), "8") > 0 Then
                            newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\sqlserver2000.cfg"
                        Else
                            newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\sqlserver7.cfg"
                        End If
                    End If
                    If fileexists(newstring, True) = True Then
                        db.inifile = newstring
                    End If
                End If
            End If
            step1 = step1 + 1

            ' For type "E", the character after "11.00." is read, or failing that the one after
            ' "11.0.". So "11.00.2" gives "2" and "11.0.3" gives "3". A value of 1, 2 or 3 moves
            ' the base cfg to its 1103 variant if that file exists.
            If cs_type = "E" Then
                i = InStr(db.dbms_ver, "11.00", Microsoft.VisualBasic.CompareMethod.Binary)
                temp4 = ""
                If i > 0 Then
                    temp4 = Mid(db.dbms_ver, i + 6, 1)
                Else
                    i = InStr(db.dbms_ver, "11.0", Microsoft.VisualBasic.CompareMethod.Binary)
                    If i > 0 Then
                        temp4 = Mid(db.dbms_ver, i + 5, 1)
                    End If
                End If

                If temp4 = "3" Or temp4 = "2" Or temp4 = "1" Then
                    If Right(db.inifile, 11) = "sybasee.cfg" Then
                        newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\sybasee1103.cfg"
                        If fileexists(newstring, True) = True Then
                            db.inifile = newstring
                        End If
                    End If
                End If
            End If
            step1 = step1 + 1

            ' Types "D" and "3" with a version starting "05" switch their base cfg to the
            ' version-5 file, again only when the replacement file exists.
            If cs_type = "D" And Left(db.dbms_ver, 2) = "05" Then
                If Right(db.inifile, 10) = "db2udb.cfg" Then
                    newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\db2udb5.cfg"
                    If fileexists(newstring, True) = True Then
                        db.inifile = newstring
                    End If
                End If
            End If


            If cs_type = "3" And Left(db.dbms_ver, 2) = "05" Then
                If Right(db.inifile, 10) = "db2390.cfg" Then
                    newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\db23905.cfg"
                    If fileexists(newstring, True) = True Then
                        db.inifile = newstring
                    End If
                End If
            End If
            step1 = step1 + 1
            ' Type "Z" from version 7.6 and type "Y" from version 5 move to newer cfg files, and
            ' type "Y" swaps its admin cfg as well. Each swap needs both the expected current file
            ' name and an existing replacement.
            If cs_type = "Z" And db.ver >= 7.6 Then
                If Right(db.inifile, 9) = "maxdb.cfg" Then
                    newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\maxdb_v7.cfg"
                    If fileexists(newstring, True) = True Then
                        db.inifile = newstring
                    End If


                End If
            End If

            step1 = step1 + 1

            If cs_type = "Y" And db.ver >= 5 Then
                If Right(db.inifile, 9) = "mysql.cfg" Then
                    newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\mysql5.cfg"
                    If fileexists(newstring, True) = True Then
                        db.inifile = newstring
                    End If
                End If

                If Right(db.adm_inifile, 13) = "mysql_adm.cfg" Then
                    newstring = IIf(opt.inidir.value = "", My.Application.Info.DirectoryPath, opt.inidir.value) & "\mysql5_adm.cfg"
                    If fileexists(newstring, True) = True Then
                        db.adm_inifile = newstring
                    End If
                End If
            End If

            step1 = step1 + 1

            If dbug Then
                mod_trace("cfg=" & db.inifile, "adm=" & db.adm_inifile, "always-use-ODBC=" & opt.use_odbc_functions(db).ToString(), "", "", "", "", "", "")
            End If


            If cs_type = "O" And retval = 1 Then set_oracle_nls(opt.date_format(db), db)
            step1 = step1 + 1

            ' The type code is stored on both db and the connection. db2type and sqltype each
            ' group several codes for checks elsewhere.
            db.db2type = (cs_type = "D" Or cs_type = "3" Or cs_type = "4" Or cs_type = "X")
            db.sqltype = (cs_type = "M" Or cs_type = "E")
            db.aqt_type = cs_type
            dbobj.db_type = cs_type
            step1 = step1 + 1

            db.syntaxchk = True

            ' ODBC catalog functions are used when no cfg file was chosen or when this database's
            ' option asks for them; a missing cfg file or a failed probe below can still turn this
            ' on.
            db.useodbc = (db.inifile = "") Or opt.use_odbc_functions(db)

            ' Each SQLGetFunctions call on the raw handle asks about one catalog function. The
            ' flag is True only when the driver answers SQL_TRUE, and rc is overwritten each time.
            rc = SQLGetFunctions(htemp, SQL_API_SQLFOREIGNKEYS, fn_supported)
            db.supports_SQLForeignKeys = (fn_supported = SQL_TRUE)
            rc = SQLGetFunctions(htemp, SQL_API_SQLPRIMARYKEYS, fn_supported)
            db.supports_SQLPrimaryKey = (fn_supported = SQL_TRUE)
            rc = SQLGetFunctions(htemp, SQL_API_SQLSTATISTICS, fn_supported)
            db.supports_SQLStatistics = (fn_supported = SQL_TRUE)
            rc = SQLGetFunctions(htemp, SQL_API_SQLTABLEPRIVILEGES, fn_supported)
            db.supports_SQLTablePrivileges = (fn_supported = SQL_TRUE)

            step1 = step1 + 1
            ' A chosen cfg file that cannot be found is reported to the user, and the sign-on
            ' switches to ODBC functions instead of failing.
            If db.inifile <> "" Then
                If fileexists(db.inifile, True) = False Then
                    err_msg("Could not find database config file " & db.inifile & vbCrLf &
                        "System started in default mode")

                    If dbug Then mod_trace("Cannot find cfg file " & db.inifile, "", "", "", "", "", "", "", "")
                    db.useodbc = True
                End If

            End If

            If dbug Then
                mod_trace("end of dbinfo", "", "", "", "", "", "", "", "")
            End If
            step1 = step1 + 1

            ' For type "V" a count query is run; if SQLExecD leaves errmsg non-empty, ODBC
            ' functions are used in place of cfg queries.
            If db.aqt_type = "V" Then
                'check if Pervasive has data
                disp_tables = "Select count(*) from  X$File"
                SQLExecD(db, disp_tables, False, "", True, True, Nothing, 0)

                If errmsg <> "" Then
                    db.useodbc = True
                End If
            End If

            ' The .udr file sits in defdir, or in the application directory when defdir is empty,
            ' with a trailing backslash ensured and the DSN lower-cased. defdir "D:\w" and DSN
            ' "Sales" give "D:\w\sales.udr".
            temp1 = IIf(opt.defdir.value = "", My.Application.Info.DirectoryPath, opt.defdir.value)
            If Right(temp1, 1) <> "\" Then temp1 = temp1 & "\"
            db.udr_filename = temp1 & LCase(db.dsn_name) & ".udr"

            db.have_disconnected = False



            ' The connect string is kept on db only for connect-string sign-ons, while credentials
            ' are kept either way. fav_fname and pk_filename use defdir without the fallback used
            ' for udr_filename, and has_pkfile records whether the key file already exists.
            db.dbinfo = dbobj.ConnectInfo
            db.uid = uid
            db.pwd = pwd
            db.uid = uid
            db.pwd = pwd
            If is_discard Then
                db.connect_string = conn
            Else
                db.connect_string = ""
            End If
            db.prompt_type = prompt_type
            db.logon_database = database
            db.oracleuser = Oracle_User_type
            db.fav_fname = opt.defdir.value & "\fav" & db.dsn_name & ".txt"
            db.pk_filename = opt.defdir.value & "\key" & db.dsn_name & ".txt"
            db.has_pkfile = fileexists(db.pk_filename, True)
            db.db2_instance = ""

            db.prompt_type = prompt_type
            db.logon_database = database
            db.oracleuser = Oracle_User_type
            db.fav_fname = opt.defdir.value & "\fav" & db.dsn_name & ".txt"
            db.pk_filename = opt.defdir.value & "\key" & db.dsn_name & ".txt"
            db.has_pkfile = fileexists(db.pk_filename, True)
            db.db2_instance = ""
            step1 = step1 + 1

            ' get_db_name's answer replaces logon_database, then the options profile is read and
            ' set_db_options applied. A disk cache is created when either disk-cache option is on
            ' for this database.
            db.logon_database = get_db_name(db, sb, Nothing)
            db.OptProfile = GetProfileForDbs(db)
            set_db_options(db)
            If opt.use_disk_cache_schemas(db) Or opt.use_disk_cache_objects(db) Then
                db.NewCache()
            End If
            step1 = 100

            group = Nothing

            ' dbfound is set to True just above, so each sign-on gets a new AQTDBGroup added to
            ' DB_Groups. When ODBC functions are in use, inifile is cleared first, so the group
            ' records "(none)".
            If 1 = 1 Then
                dbfound = True
                If Not db.useodbc Then
                    group = DB_Groups.GetGroupwithCfgFile(db.inifile)
                Else
                    db.inifile = ""
                End If
                If dbfound Then
                    group = New AQTDBGroup
                    DB_Groups.Add(group)
                    group.inifile = db.inifile
                    If group.inifile = "" Then group.inifile = "(none)"
                    db.db_group = group
                End If
            End If

            If dbug Then
                mod_trace("***Signon", dbs, get_dbname(db), "", "", "", "", "", "")
            End If
            group.actions.default_cfg = default_cfg
            step1 = step1 + 1
            If dbfound Then
                If Not (sb Is Nothing) Then sb.Text = "Loading cfg file"
                If Not (sb2 Is Nothing) Then sb2.Text = sb.Text
                DoEvents()

                ' getODBC_Coltypes runs first, and load_system_odbc runs only when ODBC functions
                ' are used. load_system_info then fills the group from the cfg file before its
                ' options are read in the loop below.
                getODBC_Coltypes(db)  'Load up cfg file
                If db.useodbc Then load_system_odbc(db)

                load_system_info(group, db.inifile)

                'NOW ALTER DB OPTIONS FOR EACH GROUP
                For Each cfgoption As AQTCfgOptions In group.options


                    temp1 = cfgoption.OptionValue
                    ' Option names are matched case-insensitively. casenames goes through Val, so
                    ' non-numeric text gives 0. Unknown names are ignored, with a message only
                    ' when ralmevel is set.
                    Select Case cfgoption.OptionName.ToLower()
                        Case "dateformat"
                            db.dformat = temp1
                            dbobj.format_dateformat = temp1
                        Case "timeformat"
                            db.tformat = temp1
                            dbobj.format_timeformat = temp1
                        Case "tsdelim"
                            db.tsdelim = temp1
                            dbobj.format_tsdelim = temp1
                        Case "showts"
                            db.showts = temp1
                        Case "binstart"
                            binstart = temp1
                            dbobj.format_binstart = temp1
                        Case "binend"
                            binend = temp1
                            dbobj.format_binend = temp1
                        Case "casenames"
                            db.casenames = Val(temp1)
                            dbobj.Properties.namecase = Val(temp1)
                        Case "rowidname"
                            db.rowid_name = temp1
                        Case "deliml"
                            db.dbms_char_left = temp1
                            dbobj.Properties.char_left = temp1
                        Case "delimr"
                            db.dbms_char_right = temp1
                            dbobj.Properties.char_right = temp1
                        Case "tsfix"
                            dbobj.Options.TimeStampFix = True
                        Case "usepk"
                            db.UseSQLPrimaryKey = is_yes(temp1)
                        Case "useodbc"
                            db.useodbc = is_yes(temp1)
                        Case Else
                            If ralmevel Then MsgBox("cfg file has unknown Option " + cfgoption.OptionName)
                    End Select

                Next

            End If
            step1 = step1 + 1

            ' When the group has a database-list query and no system owner has been set,
            ' dbsysowner becomes "xx".
            If Len(group.dblist_query) > 0 And _
                        Len(db.dbsysowner) = 0 Then db.dbsysowner = "xx"
            Dim sqlserver_dbname As String
            ' sqlserver_dbname comes from the connection's properties, and ralmevel with DSN
            ' "HPSQLMX" forces a fixed value. For type "H" it goes to get_sqlmx_catschema before
            ' set_dbname runs.
            sqlserver_dbname = db.dbobj.Properties.sqlserver_dbname

            If ralmevel And dbs = "HPSQLMX" Then
                sqlserver_dbname = "\NODE01(3,380)"
            End If

            If db.aqt_type = "H" Then
                get_sqlmx_catschema(db, sqlserver_dbname)
            End If

            set_dbname(db)

            ' A mode query runs only when the group has mode_sql and a non-empty mode_showif that
            ' adm_showif accepts. The text is resolved and amended before it runs. The first
            ' column of the first row of query_results becomes db.mode when there is at least one
            ' row and one column.
            If group.mode_sql <> "" Then

                If Not db.db_group.mode_showif = "" Then
                    showMode = adm_showif(db, db.db_group.mode_showif)
                Else
                    showMode = False
                End If
                If showMode Then

                    disp_tables = Get_System_Query_Text(db, group.mode_sql)
                    If disp_tables <> "" Then
                        disp_tables = amend_system_query(db, disp_tables, "", "")

                        disp_colinfo_array_new(db, disp_tables, Nothing, Nothing, True, "", "", "", Nothing, Nothing, -1, "")
                        If query_results_cols > 0 And query_results_rows > 0 Then
                            db.mode = query_results(1, 1)
                        End If
                    End If

                End If
            End If


            ' Outside batch mode, a new dbatab becomes an MDI child of dbamdi and is registered as
            ' newtab. db and its group are assigned before Show and After_Load so the tab has them
            ' while loading, and any signon window is sent behind it.
            If batchmode = False Then

                If Not (sb Is Nothing) Then sb.Text = "Setting up Database Explorer window for " & dbs & " ..."
                If Not (sb2 Is Nothing) Then sb2.Text = sb.Text
                DoEvents()
                step1 = 200

                '*** Now open Database Explorer window
                temp3 = New dbatab
                step1 = 250
                temp3.MdiParent = dbamdi
                dbamdi.newtab = temp3
                temp3.db = db
                temp3.db_group = db.db_group

                temp3.BringToFront()
                If signon_window Is Nothing = False Then
                    signon_window.SendToBack()
                End If

                temp3.Show()
                temp3.After_Load()

            End If

            If dbug Then
                mod_trace(dbobj.DisplayDBInfo(), "", "", "", "", "", "", "", "")
            End If
            step1 = step1 + 1
            ' Type "O" gets set_oracle_nls with this database's date format. When autocommit is
            ' off, db_trans is called with both flags True, and set_dbname runs again last, after
            ' these settings.
            If db.aqt_type = "O" Then set_oracle_nls(opt.date_format(db), db)
            If opt.autocommit(db) = False Then
                db_trans(db, True, True)
            End If

            step1 = step1 + 1
            set_dbname(db)
        Catch ex As Exception
            ' An exception is reported through err_msg_simple with step1 as context, and its
            ' message becomes the function's return value.
            err_msg_simple("do_connect", ex, step1.ToString())
            do_connect = ex.Message
        End Try
    End Function

End Module
