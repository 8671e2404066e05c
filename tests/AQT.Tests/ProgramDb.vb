' Sets the program up for its own code as init_AQT does (init_var, the global options, the
' library environment with the program's licence, get_options and init), then opens a database
' behind the library's licence check: aqtdb is set up as aqtdbenv.CreateConnection would, and
' handed to an AQTDatabase as do_connect does after CreateConnection (its options, statement
' permissions, the server's names and quotes, a DBMS group from the ODBC catalogue or, with
' asconnect, from its cfg file, its name). The connect strings come from AQT_TEST_PG and
' AQT_TEST_MARIADB (.ci/run sets both).
Imports aqtdbinterface
Imports AQT

Friend Module ProgramDb

    Public ReadOnly Dbs As New TheoryData(Of String) From {"AQT_TEST_PG", "AQT_TEST_MARIADB"}
    Private started As Boolean
    Private conn_no As Integer

    Sub StartProgram()
        If started Then Return
        init_var()
        appdir = GetAppDir()
        opt = New AQTGlobalOptions(OPTIONS)
        opt.LoadOptions()
        LoadOptionProfiles()
        batchmode = True
        dbenv = New aqtdbenv
        dbenv.SetLicense(ZALVITRA, 416960)
        dbenv.SetBatchMode()
        get_options()
        init()
        DLIM = 1000 ' init_AQT's row limit for a user who is not registered
        started = True
    End Sub

    ' Runs act; each modal window it opens is handed to look and then closed, as a user would.
    Sub WithModals(act As Action, look As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                   look(f)
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
    End Sub

    ' A data window (dbadata) in the main window, whose start (the licence and trial dialogs) is
    ' not run.
    Function DataWindow() As dbadata
        StartProgram()
        Dim m = AQT.My.MyProject.Forms.dbamdi
        RemoveHandler m.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), m, "dbamdi_Load"), EventHandler)
        Return New dbadata
    End Function

    ' With asconnect, the database is also configured as do_connect does it (Module1.Connect.vb): the cfg
    ' and adm files of its Inifiles entry in the cfg folder, its DBMS type, ODBC-catalogue mode
    ' only without a cfg file, and load_system_info with the file.
    Function Open(envvar As String, Optional asconnect As Boolean = False) As AQTDatabase
        StartProgram()
        Dim conn = Environment.GetEnvironmentVariable(envvar)
        Assert.False(String.IsNullOrEmpty(conn), envvar & " is not set: it must hold an ODBC connect string (see .ci/run)")
        Dim dbobj As New aqtdb
        dbobj.EnvHandle = dbenv.EnvHandle
        dbobj.AllocHandle()
        dbobj.batchmode = True
        dbobj.dbenv = dbenv
        dbobj.SetDebug(False)
        conn_no += 1
        dbobj.connection_id = "t" & conn_no
        dbenv.Connections.Add(dbobj, dbobj.connection_id)
        Dim rc As Integer = dbobj.Connect(conn, 0, Nothing)
        Assert.True(rc = 0 Or rc = 1, "Connect rc=" & rc & " " & dbobj.GetError())
        Dim db As New AQTDatabase
        Databases.Add(db)
        db.dbms_name = dbobj.Properties.name
        db.dsn_name = envvar
        db.dbobj = dbobj
        db.aqtopt = New aqtoptions
        setup_aqtoptions(db.aqtopt, db)
        dbobj.Options = db.aqtopt
        set_db_options(db)
        Dim p = dbobj.Properties
        db.dbms_ver = p.Version : db.dbms_owner = p.Owner : db.dbms_user = p.User : db.casenames = p.namecase
        db.dbms_char_left = p.char_left : db.dbms_char_right = p.char_left
        db.useodbc = True
        If asconnect Then Configure(db)
        db.db_group = New AQTDBGroup With {.inifile = IIf(db.inifile = "", "(none)", db.inifile)}
        DB_Groups.Add(db.db_group)
        getODBC_Coltypes(db)
        If db.useodbc Then load_system_odbc(db)
        load_system_info(db.db_group, db.inifile)
        set_dbname(db)
        Return db
    End Function

    Private Sub Configure(db As AQTDatabase)
        ' The test runner runs a shadow copy of AQT.exe, so the cfg folder (option CfgDir) is set to
        ' the build output's: the files stand beside AQT.exe there, or in its cfg folder once the
        ' program's start (StartTests) has moved them as a new user's start does.
        Dim bin = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        opt.inidir.value = IIf(fileexists(bin & "\postgresql.cfg"), bin, bin & "\cfg")
        Dim dir = opt.inidir.value & "\", ini = "", adm = ""
        db.aqt_type = "?"
        For i = 0 To 35
            Dim t = Get_Setting(INIFILES, "dbs" & i, "", False, False)
            If t <> "" AndAlso UCase(Left(db.dbms_name, Len(t))) = UCase(t) Then
                ini = Get_Setting(INIFILES, "ini" & i, "", False, False)
                adm = Get_Setting(INIFILES, "adm" & i, "", False, False)
                db.aqt_type = Get_Setting(INIFILES, "type" & i, "", False, False)
                Exit For
            End If
        Next
        If ini <> "" Then db.inifile = dir & ini & ".cfg"
        db.adm_inifile = dir & IIf(adm <> "" AndAlso fileexists(dir & adm & ".cfg"), adm, "default_adm") & ".cfg"
        db.adm_inifile_usr = Left(db.adm_inifile, Len(db.adm_inifile) - 4) & "_usr.cfg"
        db.dbobj.db_type = db.aqt_type
        db.useodbc = db.inifile = "" OrElse Not fileexists(db.inifile)
        If db.useodbc Then db.inifile = ""
    End Sub

End Module
