' Runs application startup: init_AQT loads stored options and then overrides them from an
' aqtoptions.txt file beside the executable, sets up the database environment and tracing,
' rebuilds the recent-database list, and reads the command line. It records the run date, has
' check_stuff read the registration keys and derive the numeric start keys, and loads the
' remaining options. It then either runs a startup command and ends, or checks registration and
' sets the row limit DLIM from the registration type.
Partial Module Module1





    Public Sub init_AQT()
        Dim accdmainfile As String
        Dim namelen As Integer
        Dim dbslist As String
        Dim startupcommand As String = ""
        ' A failing call moves on to the next statement, so startup continues past any step that
        ' raises an error.
        On Error Resume Next
        Dim t As String
        init_var()
        appdir = GetAppDir()


        Dim timestart As Date = Now
        Dim timestartt As TimeSpan = timestart.TimeOfDay

        opt = New AQTGlobalOptions(OPTIONS)
        opt.LoadOptions()
        LoadOptionProfiles()


        set_debug_file()
        accdmainfile = My.Application.Info.DirectoryPath & "\aqtoptions.txt"
        If fileexists(accdmainfile, True) Then
            dbug = opt.dbug_mode.value
            If dbug Then mod_trace("Loading options from file " & accdmainfile)
            opt.LoadOptionsFromFile(accdmainfile)
        End If
        ' Elapsed seconds since start, taken from times of day with two decimals, for example 2.50
        ' for 10:00:01.25 to 10:00:03.75; traced near the end.
        Dim mrec As String = "LoadOptions elapsed="
        Dim mt As Date = Now
        Dim ts As TimeSpan = mt.TimeOfDay
        Dim d As TimeSpan = ts.Subtract(timestartt)
        mrec = mrec & d.TotalSeconds.ToString("F2")


        batchmode = False
        days_left_in_ee_trial = -1

        ' Read again because the options file may have changed it.
        dbug = opt.dbug_mode.value

        opt_use_xp_toolbar = Get_Setting("Toolbars", "XPStyle", "x")

        dbenv = New aqtdbinterface.aqtdbenv
        dbenv.SetLicense(ZALVITRA, 416960)
        If dbug Then
            init_dbug()
            dbenv.SetDebug(dbug, dbugfile)
        End If


        FirstTimeAQTRun = False
        ' A missing LastDate marks a first run; LastDate is written further down, so the dialog
        ' shows only until a start gets that far.
        t = Get_Setting(SETTINGS, "LastDate")
        If t = "" Then
            FirstTimeAQTRun = True
            dbalic.ShowDialog()

        End If

        opt_num_recent_databases = Get_Setting(OPTIONS, "NumRecent", "10")
        ' Clamped to 1..100, so "0" gives 1 and "250" gives 100.
        If opt_num_recent_databases < 1 Then opt_num_recent_databases = 1
        If opt_num_recent_databases > 100 Then opt_num_recent_databases = 100
        dbslist = ""
        recentdbs = New Collection
        Dim n As Short
        For n = 1 To opt_num_recent_databases
            Dim tr As String = ""
            t = Get_Setting(recent_signon_entry(), "dbs" & n, tr)
            ' The empty default comes back for an absent entry, so only stored entries are added.
            If t <> tr Then
                Dim tdbref As New DB_list_type
                tdbref.FromString(t)
                tdbref.driver = get_driver_for_dbs(tdbref.dbs)
                ' A repeated key makes Collection.Add raise an error, which is skipped, but the
                ' name still goes into dbslist.
                recentdbs.Add(tdbref, tdbref.key)
                dbslist = dbslist & tdbref.dbs & ";"
            End If
        Next
        If dbug Then mod_trace("init_AQT", dbslist)

        t = Command()
        If Len(t) > 0 Then
            ' A leading "-" switches to a mode, except for the word "-e" (-e file), which goes to batch
            ' handling with any other argument.
            If t.StartsWith("-") And Not (t & " ").StartsWith("-e ") Then
                'Switch to a mode
                startupcommand = t
            Else
                check_batch_run(t)
            End If
        End If

        namelen = 199
        t = New String(ChrW(0), 200)
        ' The buffer holds 200 characters and namelen starts at 199; the last counted character is
        ' dropped from the name.
        getusername(t, namelen)
        If namelen > 1 Then
            realuser = Left(t, namelen - 1)
        End If

        signon_uid = Get_Setting("Signon", "Uid", realuser)
        signon_dbs = Get_Setting("Signon", "Dbs")
        signon_pwd = ""

        t = Now.ToString(AQT_YMD)
        Save_Setting(SETTINGS, "LastDate", t, True)

        check_stuff()

        regtype = "?"
        export_options = New export_options_type

        get_options()
        get_options_load()
        get_options_hist()
        init()
        ' The startup command runs in batch mode and End stops the program, so registration checks
        ' and DLIM are skipped on that path.
        If startupcommand <> "" Then
            batchmode = True

            run_startup_command(startupcommand)
            End
        End If

        check_reg()
        'set regtype
        get_options_export()

        date_expiry_checked = Today

        If dbug Then mod_trace(mrec)

        '    last element save the new regtype
        Select Case regtype
            ' regtype stays "?" unless set later, which saves EVALUATION.
            Case "R"
                t = STANDARD
            Case "X"
                t = EXTENDED
            Case Else
                t = EVALUATION
        End Select


        Save_Setting(SETTINGS, "RegType", t, True)
        Save_Setting(SETTINGS, "RegV10", set_yn(licensed_for_this_release), True)

        ' Registered types get a limit of 500000; anything else gets 1000.
        If regtype = "R" Or regtype = "X" Then
            DLIM = 500000
        Else
            DLIM = 1000
        End If

        ' The default "Y" means child forms open maximised.
        mdimax = Get_Setting(SCREENPOS, "ChildFormsMaximised", "Y") = "Y"
        Exit Sub


    End Sub

    ''' <summary>
    ''' Reads three name and hash pairs from the registration store, checks each user type, and
    ''' turns each pair into a start key as a position-weighted sum of character codes.
    ''' </summary>
    Public Sub check_stuff()
        regname = Get_Registration_Key("Name4")

        regnameU = Get_Registration_Key("NameU")
        regnameV = Get_Registration_Key("NameV")

        reghash = Get_Registration_Key("Keyh")

        reghashU = Get_Registration_Key("KeyhU")
        reghashV = Get_Registration_Key("KeyhV")


        ' The fourth hash character picks the user type, with "k" when the hash is shorter.
        Dim utype As String = LCase(Mid(reghash, 4, 1))
        If utype = "" Then utype = "k"
        check_user_type(regname, utype, reghash, reg_trial_expiry_date, True, False)
        check_user_type(regnameU, "u", reghashU, #1/1/2007#, True, False)
        check_user_type(regnameV, "v", reghashV, #1/1/2007#, True, False)

        Dim s As String = Trim(UCase(Replace(regname, " ", "")))
        s = s + UCase(reghash)

        Dim i As Short

        ' Strings under 5 characters are replaced and others are repeated four times, so s always
        ' has at least 20 characters. For example "AB" becomes "GetData" and then 28 characters.
        If Len(s) < 5 Then s = "GetData"
        If Len(s) > 20 Then
            s = Right(s, 20)
        Else
            s = s + s + s + s
        End If
        regstartkey = 0

        If Len(s) < 20 Then  '**** set me to the number of asc(instr) in row below ******
            Exit Sub
        End If

        For i = 1 To 20
            ' Each code is weighted by its position 1 to 20, so "A" (65) in position 3 adds 195.
            regstartkey = regstartkey + Asc(Mid(s, i, 1)) * i
        Next i
        s = Trim(UCase(Replace(regnameU, " ", "")))
        s = s + UCase(reghashU)
        If Len(s) < 5 Then s = "Fred"
        If Len(s) > 20 Then
            s = Right(s, 20)
        Else
            s = s + s + s + s
        End If
        regstartkeyU = 0

        If Len(s) >= 20 Then  '**** set me to the number of asc(instr) in row below ******
            For i = 1 To 20
                regstartkeyU = regstartkeyU + Asc(Mid(s, i, 1)) * i
            Next i
        End If
        s = Trim(UCase(Replace(regnameV, " ", "")))
        s = s + UCase(reghashV)
        If Len(s) < 5 Then s = "Fred"
        If Len(s) > 20 Then
            s = Right(s, 20)
        Else
            s = s + s + s + s
        End If
        regstartkeyV = 0

        If Len(s) < 20 Then  '**** set me to the number of asc(instr) in row below ******
            Exit Sub
        End If

        For i = 1 To 20
            regstartkeyV = regstartkeyV + Asc(Mid(s, i, 1)) * i
        Next i

    End Sub

End Module
