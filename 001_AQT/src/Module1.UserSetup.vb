Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Text
Imports aqtdbinterface
Imports Xceed.Grid.Editors
Imports Xceed.Grid
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.XlsIO
Imports System.Linq
Imports AQT.HelpFiles
Partial Module Module1

    '---------------------------------------------------------------------
    Function check_trial_key(ByRef kval As String, Optional ByRef style As Short = 0) As Boolean
        '---------------------------------------------------------------------
        'DESCRIPTION: Checks if trial key, style is either 0 for v8 or 1 for v9
        'INPUT VALUES:
        '   kval is the key value
        'RETURN VALUES: true if it is a trial key, false if not
        '----------------------------------------------------------------------
        Dim retval As Boolean
        Dim kdate As String, kdate2 As Date

        ' An empty key or the literal "Trial" counts as a trial key. Every early Exit Function
        ' below returns False.
        If kval = "" Or kval = "Trial" Then
            retval = True
        Else
            retval = False
            If style = 0 Then
                ' Style 0 reads characters up to position 19, so shorter keys are rejected before
                ' Mid is called.
                If Len(kval) < 20 Then Exit Function
                ' Three 2-character pieces, taken out of order, form a 6-digit day number that is
                ' read as an OLE Automation date.
                kdate = VB.Mid(kval, 12, 2) & VB.Mid(kval, 18, 2) & VB.Mid(kval, 6, 2)
            Else
                ' Style 1 reads characters up to position 16.
                If Len(kval) < 18 Then Exit Function
                kdate = VB.Mid(kval, 8, 2) & VB.Mid(kval, 15, 2) & VB.Mid(kval, 1, 2)
            End If
            ' The date must be exactly six digits. Anything else is not a trial key.
            If Len(kdate) <> 6 Or Not IsNumeric(kdate) Then Exit Function
            kdate2 = Date.FromOADate(Val(kdate))
            ' A key dated after today is rejected.
            If kdate2 > System.DateTime.Today Then Exit Function
            retval = True
        End If

        Return retval
    End Function


    '---------------------------------------------------------------------
    Function copy_workfiles(ByRef fromdir As String, ByRef todir As String) As Boolean
        '---------------------------------------------------------------------

        'DESCRIPTION: Copy workfiles for AQT being upgraded from or to ProgramData
        'INPUT VALUES:
        '   fromdir:    directory to copy the files from
        '   todir:      directory to copy the files to
        'RETURN VALUES: true if copy succesful, false if error
        '----------------------------------------------------------------------
        On Error Resume Next

        Dim filename As String

        filename = "aqtdebug.txt"
        ' Each group of files is moved in turn. The first failure stops the sequence, so later
        ' groups stay in fromdir and the result is False.
        copy_workfiles = movefile(filename, fromdir, todir, True)
        If Not copy_workfiles Then Exit Function

        filename = "aqt_history*.txt"
        copy_workfiles = move_files(filename, fromdir, todir, 0, True)
        If Not copy_workfiles Then Exit Function

        filename = "aqt_prochistory*.txt"
        copy_workfiles = move_files(filename, fromdir, todir, 0, True)
        If Not copy_workfiles Then Exit Function

        filename = "*.udr"     'user-defined reports
        copy_workfiles = move_files(filename, fromdir, todir, 0, True)
        If Not copy_workfiles Then Exit Function

        ' The result of this last move is what the function returns.
        filename = "fav*.txt"                   'favourites/recent queries files
        copy_workfiles = move_files(filename, fromdir, todir, 0, True)
        If Not copy_workfiles Then Exit Function

    End Function
    Function AQT_Version() As String
        Return "AQT v10.0.4z (build " & text_after(My.Application.Info.Version.ToString, ".") & ")"
    End Function

    Sub disp_savedquery_info_xg(ByRef xg As Xceed.Grid.GridControl, ByRef fname As String)
        Dim c, i As Integer
        Dim ncol, nrow As Integer
        Dim tbl, sqlsel, dbname, colranges As String

        nrow = 0
        ncol = 0
        tbl = ""
        Dim histsql As String
        sqlsel = ""
        dbname = ""
        colranges = ""

        ' The grid is reset before the saved-results file is read.
        grid_resize_rows_xg(xg, Nothing)

        histsql = saved_results_sql(fname, False, dbname, colranges, nrow, ncol, tbl)
        With xg
            .DataRows.Clear()
            ' Rows 0 to 4 are indexed directly below, so all five must exist first. The grid needs
            ' at least two columns.
            For i = 1 To 5
                Dim ar2 As Xceed.Grid.DataRow
                ar2 = .DataRows.AddNew
                ar2.EndEdit()
                ar2 = Nothing
            Next i
            .DataRows.Item(0).Cells(0).Value = "Database"
            .DataRows.Item(0).Cells(1).Value = colranges

            .DataRows.Item(1).Cells(0).Value = "Query or Table"
            .DataRows.Item(1).Cells(1).Value = tbl

            .DataRows.Item(2).Cells(0).Value = "Rows"
            .DataRows.Item(2).Cells(1).Value = CStr(nrow)

            .DataRows.Item(3).Cells(0).Value = "Cols"
            .DataRows.Item(3).Cells(1).Value = CStr(ncol)

            .DataRows.Item(4).Cells(0).Value = HIST_SQL
            .DataRows.Item(4).Cells(1).Value = histsql
        End With
        resize_grid_xg(xg, 1.4)

    End Sub

    Sub disp_savedchart_info(xc As Xceed.Chart.ChartControl, chartname As String, ByRef xg As Xceed.Grid.GridControl, ByRef fname As String)
        Dim nrow As Integer
        Dim ncol As Integer
        Dim tbl As String
        Dim op As String
        Dim col1, dbname As String
        Dim ch As AQTChart
        Try
            ch = New AQTChart(xc)
            ' Any failure here, including a database in the chart that cannot be reached, falls
            ' into the empty Catch. Rows already added stay in the grid.
            ch.LoadLayoutFile(xc, fname, True, True, False)
            ch.get_data_from_sql = False
            ch.get_data(xc, xg, Nothing, Nothing, Nothing, False)

            ncol = 0
            nrow = 0
            tbl = ""
            col1 = ""
            dbname = ""
            xg.DataRows.Clear()
            op = ""
            For Each chs As AQTChartSeries In ch.chart_series_active()
                ' Active series column names are joined with commas, for example "A,B,C".
                op = op & IIf(op = "", "", ",") & chs.ColName
            Next
            grid_add_row(xg, "Series Columns", op)
            grid_add_row(xg, "Label Column", ch.LabelColumnName)
            grid_add_row(xg, "Database", ch.dbname)
            grid_add_row(xg, HIST_SQL, ch.sql)
            grid_add_row(xg, "Time", ch.DataTime)
            grid_add_row(xg, "#Values", ch.GetNumValues(xc))
            If ch.ChartAll Then
                op = "All rows"
            Else
                If ch.ChartHighest = True Then
                    op = "Highest "
                Else
                    op = "First "
                End If
                ' For example, ChartHighest with ChartNumVals = 10 gives "Highest 10 values".
                op = op & ch.ChartNumVals & " values"
            End If
            grid_add_row(xg, "Show", op)

            For Each v1 As AQTChartEx In ch.ExcludeVals
                grid_add_row(xg, "Exclude", v1.ExcludeCol & v1.ExcludeOp & v1.ExcludeVal)
            Next

            resize_grid_xg(xg, 1.4)
        Catch ex As Exception

        End Try     'ignore error from accessing database that's in the chart
    End Sub
    Function get_access_viewdefn(ByRef db As AQTDatabase, ByRef viewname As String) As String
        'NOT CURRENTLY USED 
        'm/c. dao access really messed up for 64bit. This requires 32bit dao access.
        Dim c As DAO.Database
        Dim q As DAO.QueryDef
        Dim ws As DAO.Workspace
        Dim s, dbq, uid As String

        On Error GoTo Get_access_view

        get_access_viewdefn = ""
        errmsg = ""

        ' The Access file path comes from the DBQ= entry of the connection info. With no path or
        ' no view name the result is "".
        dbq = text_between(db.dbinfo, "DBQ=", ";")        'cd.Connect (its actually ms access dao)
        If dbq = "" Or viewname = "" Then Exit Function
        'Open db
        If db.uid <> "" And db.pwd <> "" Then
            ' Credentials are passed only when both uid and pwd are non-empty.
            uid = ";uid=" & db.uid & ";pwd=" & db.pwd
        Else
            uid = ""
        End If
        ws = UpgradeSupport.DAODBEngine_definst.Workspaces.Item(0)
        ' Opens the file non-exclusive and read-only.
        c = ws.OpenDatabase(dbq, False, True, uid)


        'Get metadata from Access database
        q = c.QueryDefs.Item(viewname)
        'get SQL for the view definition from this previous call to SQL
        s = q.SQL
        ' The trailing newline is removed before the trailing ";", because the semicolon comes
        ' before the line break.
        s = remove_last_char(s, vbNewLine)
        s = remove_last_char(s, ";")
        get_access_viewdefn = s

ExitHere:
        ' Closing runs under Resume Next because c may be Nothing if the open failed.
        On Error Resume Next
        c.Close()
        ws.Close()
        Exit Function
Get_access_view:
        If dbug Then mod_trace("Get_access_view", dbq, viewname, Err.Description, "", "", "", "", "")
        ' 3265 is the DAO "item not found in this collection" error, raised when viewname is not a
        ' saved query.
        If Err.Number = 3265 Then
            errmsg = "Error: View definiton could not be found for " & viewname
        Else
            errmsg = "Error in get_access_view " & Err.Description
        End If
        Resume ExitHere


    End Function
    Sub get_data_cmb(ByRef db As AQTDatabase, ByRef cmb As Windows.Forms.ComboBox, ByRef sql As String, ByRef comabort As Button, ByRef statmsg As Windows.Forms.ToolStripStatusLabel, Optional ByRef clear_combo As Boolean = True, Optional ByRef cmb2 As Windows.Forms.ComboBox = Nothing)
        '----------------------------------------------------------------------------
        'DESCRIPTION: gets data for this database, for a drop-down combo box
        '   uses LightConnection with reduced options, 
        '   which can speed up the drop-down process, particularly for microsoft access (jet) databases with large column widths
        '   note: cmb2 is optional;  used when cmb is an Windows.Forms.Combobox (since cmb can only have one type of combobox)
        'INPUT VALUES: 
        '   db: database to query
        '   cmb:  combobox to display data into (either cmb or cmb2 should be nothing, other should be a valid combo box object)
        '   sql:  query to execute
        '   comabort: button control for aborting the query
        '   statmsg: message to display during process
        '   clear_combo: when true, combobox content is cleared before displaying any data
        '   cmb2: used when cmb is an Windows.Forms.Combobox (since cmb can only have one type of combobox)
        'MODIFIES CLASS VARIABLES: opt.null_display
        'RETURN VALUES: None
        '----------------------------------------------------------------------------
        On Error GoTo Err_Handler
        Dim cval() As String
        Dim dval As String = ""
        Dim oldcursor As Windows.Forms.Cursor
        Dim abort As Boolean
        Dim q As aqtquery = Nothing
        Dim errline As String = ""
        Dim msg As String = ""
        Dim funcname As String = ""
        funcname = "get_data_cmb"

        If dbug Then mod_trace(funcname, AQT_MSG_HIGHLIGHT, get_dbname(db), sql, "", "", "", "", "")

        ' When clear_combo is True, one of cmb or cmb2 must be non-Nothing.
        If clear_combo Then
            If cmb IsNot Nothing Then
                cmb.Items.Clear()
            Else
                cmb2.Items.Clear()
            End If
        End If

        ' This exit comes before the cursor is changed, so there is nothing to restore.
        If db Is Nothing Then Exit Sub

        oldcursor = Windows.Forms.Cursor.Current
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        msg = "Getting drop-down data for dropdown list...."
        If statmsg IsNot Nothing Then statmsg.Text = msg
        'get data for this database

        Dim ncol As Short
        abort = False
        ' The query is opened with the per-database maxrows and maxcol limits, and q receives the
        ' open query for the fetch loop.
        do_sql_new(db, sql, opt.maxrows(db), opt.maxcol(db), Nothing, "P", abort, errline, ncol, False, statmsg, comabort, q, True, False, False, False, True, Nothing, Nothing, True, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
        'get number of columns;  assume one 

        If abort = False Then
            ' The message is shown in the status bar at ExitHere.
            msg = "Error loading drop-down list: " & errline
        Else

            If statmsg IsNot Nothing Then statmsg.Text = msg

            'put data into dropdown
            ReDim cval(ncol)
            Do Until q.FetchOne(cval, opt.maxcol(db), Nothing, False, False, True, False, False, True, "", "", "", False, False)
                dval = cval(1)       'just read the first column
                'put into combobox 
                If dval Is Nothing Then dval = opt.null_display(db)
                If cmb IsNot Nothing Then cmb.Items.Add(dval) Else cmb2.Items.Add(dval)
            Loop
            msg = ""
        End If
ExitHere:
        ' Every path, including errors, closes the query and restores the cursor here.
        If q IsNot Nothing Then
            q.CloseQuery(funcname, True)
            q = Nothing
            If dbug Then mod_trace_spacer()
        End If
        If statmsg IsNot Nothing Then statmsg.Text = msg
        Windows.Forms.Cursor.Current = oldcursor
        Exit Sub

Err_Handler:
        err_msg_simple(funcname, Err.Description, "")
        GoTo ExitHere
    End Sub
    '----------------------------------------------------------------------------
    Sub get_data_Wincmb(ByRef db As AQTDatabase, ByRef WinCmb As Xceed.Editors.WinComboBox, ByRef sql As String, ByRef comabort As Button, ByRef statmsg As Windows.Forms.ToolStripStatusLabel, Optional ByRef clear_combo As Boolean = True, Optional ByRef Wincmb2 As Xceed.Editors.WinComboBox = Nothing)
        '----------------------------------------------------------------------------
        'DESCRIPTION: gets data for this database, for a drop-down combo box
        '   uses LightConnection with reduced options, 
        '   which can speed up the drop-down process, particularly for microsoft access (jet) databases with large column widths
        '   note: cmb2 is optional;  used when cmb is an Xceed.Editors combobox (since cmb can only have one type of combobox)
        'INPUT VALUES: 
        '   db: database to query
        '   cmb:  combobox to display data into 
        '   sql:  query to execute
        '   comabort: button control for aborting the query
        '   statmsg: message to display during process
        '   clear_combo: when true, combobox content is cleared before displaying any data
        'MODIFIES CLASS VARIABLES: opt.null_display
        'RETURN VALUES: None
        '----------------------------------------------------------------------------
        On Error GoTo Err_Handler
        Dim cval() As String
        Dim dval As String = ""
        Dim oldcursor As Windows.Forms.Cursor
        Dim abort As Boolean
        Dim q As aqtquery = Nothing
        Dim errline As String = ""
        Dim msg As String = ""
        Dim funcname As String = ""
        funcname = "get_data_cmb"

        If dbug Then mod_trace(funcname, AQT_MSG_HIGHLIGHT, get_dbname(db), sql, "", "", "", "", "")

        If clear_combo Then
            If WinCmb IsNot Nothing Then
                WinCmb.Items.Clear()
            Else
                Wincmb2.Items.Clear()
            End If
        End If

        If db Is Nothing Then Exit Sub

        oldcursor = Windows.Forms.Cursor.Current
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        msg = "Getting drop-down data for dropdown list...."
        If statmsg IsNot Nothing Then statmsg.Text = msg
        'get data for this database

        Dim ncol As Short
        abort = False
        ' Apart from the combo box type, this call differs from get_data_cmb only in the 21st
        ' argument, False here instead of True.
        do_sql_new(db, sql, opt.maxrows(db), opt.maxcol(db), Nothing, "P", abort, errline, ncol, False, statmsg, comabort, q, True, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
        'get number of columns;  assume one 

        If abort = False Then
            ' Unlike get_data_cmb, this message uses the global errmsg, not errline.
            msg = "Error loading drop-down list " & vbNewLine & errmsg
        Else

            If statmsg IsNot Nothing Then statmsg.Text = msg

            'put data into dropdown
            ReDim cval(ncol)
            ' Same fetch loop as get_data_cmb. Only column 1 is added, and nulls are replaced by
            ' the display text.
            Do Until q.FetchOne(cval, opt.maxcol(db), Nothing, False, False, True, False, False, True, "", "", "", False, False)
                dval = cval(1)       'just read the first column
                'put into combobox 
                If dval Is Nothing Then dval = opt.null_display(db)
                If WinCmb IsNot Nothing Then
                    WinCmb.Items.Add(dval)
                Else : Wincmb2.Items.Add(dval)
                End If
            Loop
            msg = ""
        End If
ExitHere:
        If q IsNot Nothing Then
            q.CloseQuery(funcname, True)
            q = Nothing
            If dbug Then mod_trace_spacer()
        End If
        If statmsg IsNot Nothing Then statmsg.Text = msg
        Windows.Forms.Cursor.Current = oldcursor
        Exit Sub

Err_Handler:
        err_msg_simple(funcname, Err.Description, "")
        GoTo ExitHere
    End Sub

    Sub setup_aqtoptions(dbopt As aqtoptions, db As AQTDatabase)
        'global options, database-specific options 
        dbopt.do_unicode = opt.do_unicode(db)
        dbopt.deferred_prepare = opt.deferred_prepare(db)
        dbopt.unicode_cols = opt.unicode_cols(db)
        dbopt.Use_GetData = opt.use_getdata_all(db)
        dbopt.showblob = opt.blob_showblob(db)
        dbopt.show_blobs = opt.blob_blob(db)
        dbopt.show_clobs = opt.blob_clob(db)
        dbopt.show_longvarchar = opt.blob_char(db)
        dbopt.BindAsChar = opt.bind_as_char(db)
        dbopt.cont_on_fetch_err = opt.cont_on_fetch_err(db)
        dbopt.always_use_period_delim = opt_always_use_period_delim
        dbopt.replace_hex00 = opt.replace_hex00(db)

        ' maxcol is never below EVALROWS. For example, maxcol 20 gives 50, and maxcol 80 gives 80.
        Dim evalrows_local As Integer = Math.Max(opt.maxcol(db), EVALROWS)
        dbopt.maxcol = evalrows_local
        dbopt.optbin = opt.binary_display(db)
        ' Formats 1.2 with the current culture. "1,2" means the decimal separator is a comma.
        dbopt.use_comma_dec_delimiter = (VB.Format(1.2, "") = "1,2")         'South american or similar format
        dbopt.show_varchar_len = opt.showlen(db)
        dbopt.date_format = opt.date_format(db)
        dbopt.time_format = opt.time_format(db)
        dbopt.lobfiledir = lobfiledir
        dbopt.show_zero_time = opt.showzerotime(db)
        dbopt.AsyncMode = opt.asyncmode(db)
        dbopt.SupportUnSignedColumns = opt.support_unsigned_integers(db)
        dbopt.BindTimestampToChar = opt.bind_to_char_timestamp(db)

    End Sub

    Function amend_idms_explain_sql(sql As String, acc_plan As String, acc_code As String) As String
        Dim s As String
        s = Replace(sql, "<access_plan>", acc_plan)
        s = Replace(s, "<access_code>", acc_code)
        Return s
    End Function
    '---------------------------------------------------------------------
    Function check_user_date(ByRef reghash As String, Optional date_key_issued As Boolean = False) As Date
        '---------------------------------------------------------------------
        'DESCRIPTION: check if a user is valid based on registration hash number
        'INPUT VALUES:
        '   reghash is the registration number, used to obtain issue hash number
        'RETURN VALUES: issue date, date(0) if error
        '----------------------------------------------------------------------

        'historical code for v8 (not supported in v10
        'this code uses the registered date of 1999 from v8 serial numbers to calculate date
        '1st character counts the number of years from 1999 
        '2nd character counts number of months from 1999 (in last year), and then subtract one
        '3rd character counts number of days from start of month from 1st (starting at 0)
        '1999 is year 1, so even if they're later than that, they will always be invalid
        'error handling is minimal, so it will generally fail on error
        ' "NTKMLQGUZBORYHFCXASPJEVDIW"

        On Error GoTo Err_Handler

        Dim ht1 As Integer
        Dim sv As String

        ' Date.FromOADate(0) is the error or invalid result. Callers compare against a threshold
        ' date, so this value always fails.
        check_user_date = Date.FromOADate(0)
        If reghash = "" Then Exit Function

        If date_key_issued Then
            ' Issue-date mode reads characters 1 to 3. Otherwise characters 5 to 7 are read, and
            ' characters 8 to 10 must be "NNN".
            sv = UCase(Mid(reghash, 1, 3))
        Else
            sv = UCase(Mid(reghash, 5, 3))
        End If
        If UCase(Mid(reghash, 8, 3)) <> "NNN" And date_key_issued = False Then Exit Function
        ' Each character's position in REG_ALPHA, minus one, is a base-26 digit, and 676 = 26 *
        ' 26. Digits 1, 2, 3 give 1*676 + 2*26 + 3 = 731 days after the base date.
        ht1 = (InStr(REG_ALPHA, Mid(sv, 1, 1)) - 1) * 676 + (InStr(REG_ALPHA, Mid(sv, 2, 1)) - 1) * 26 + InStr(REG_ALPHA, Mid(sv, 3, 1)) - 1
        ' The digits are a day offset from the fixed base date.
        Return DateAdd(Microsoft.VisualBasic.DateInterval.Day, ht1, CDate("2000-01-01"))
        Exit Function
Err_Handler:
        Exit Function

    End Function
    Function check_v9date(ByRef reghash As String) As Boolean
        'check issue date for v9
        If reghash = "" Then
            Return False
        Else
            ' Valid only if the issue date from characters 1 to 3 is on or after the v9 threshold.
            Return (check_user_date(reghash, True) >= DateSerial(2010, 3, 1))
        End If
    End Function
    Function check_v10date(ByRef reghash As String) As Boolean
        If reghash = "" Then
            Return False
        Else
            Return (check_user_date(reghash, True) >= DateSerial(2014, 7, 1))
        End If
    End Function
    Function check_activation_date(ByRef reghash As String) As Boolean
        If reghash = "" Then
            Return False
        Else
            ' This threshold is one day later than the one in check_v10date.
            Return (check_user_date(reghash, True) >= DateSerial(2014, 7, 2))
        End If
    End Function
    Function get_default_directory(ByRef dirtype As String) As String
        Select Case dirtype
            Case "c"
                ' Config lives under the install directory. Work files and queries live under
                ' appdir, so appdir must be set before calling with "d" or "q".
                get_default_directory = My.Application.Info.DirectoryPath & "\cfg"
            Case "d"
                get_default_directory = appdir & "\workfiles"
            Case "q"
                get_default_directory = appdir & "\queries"
            Case Else
                ' Any other dirtype returns the install directory itself.
                get_default_directory = My.Application.Info.DirectoryPath

        End Select
    End Function
    Function get_driver_from_conn_string(ByRef conn As String) As String
        'get name of driver from the connection string e.g. for "driver={SQL Server};SERVER=(local)..."
        'will return SQL Server
        'text between { and } is driver name
        get_driver_from_conn_string = text_between(text_between(conn, "driver=", ";"), "{", "}")

    End Function

    Sub init_newuser()
        ' All failures are ignored, so a directory that cannot be created leaves a saved setting
        ' pointing to a missing folder.
        On Error Resume Next
        opt.inidir.value = get_default_directory("c")
        ' Settings are saved before the directories are created.
        Save_Setting("Options", "CfgDir", opt.inidir.value, False, False, False)
        opt.querydir.value = get_default_directory("q")
        Save_Setting("Options", "QueryDir", opt.querydir.value, False, False, False)
        opt.defdir.value = get_default_directory("d")
        Save_Setting("Options", "DefDir", opt.defdir.value, False, False, False)

        'create dirs if don't exist
        Create_Dir_If_Doesnt_Exist(appdir)
        Create_Dir_If_Doesnt_Exist(opt.querydir.value)
        Create_Dir_If_Doesnt_Exist(opt.defdir.value)
        ' The config directory is created only when there are .cfg files in the install directory
        ' to move into it.
        If NumFilesInDir(My.Application.Info.DirectoryPath, "*.cfg") > 0 Then
            'move any cfg files from the application directory to the config directory
            Create_Dir_If_Doesnt_Exist(opt.inidir.value)
            move_files("*.cfg", My.Application.Info.DirectoryPath, opt.inidir.value, 0, True)
        End If
        ' Work files go to defdir, which was created above.
        copy_workfiles(My.Application.Info.DirectoryPath, opt.defdir.value)
    End Sub
    Sub init_v9_upgrade()
        On Error Resume Next
        set_options_from_v8()
    End Sub

End Module
