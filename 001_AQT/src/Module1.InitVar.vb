Imports System.Text
Imports aqtdbinterface

Partial Module Module1
    ''' <summary>
    ''' Resets the shared module state before the options and windows are loaded. Some variables are
    ''' left alone on purpose (see the NB comments), and a few are set twice in this routine, where
    ''' the later assignment wins.
    ''' </summary>
    Public Sub init_var()
        ' Any failing statement jumps to error1, which resumes at the next one, so a single bad
        ' assignment never stops the rest of the reset and nothing is raised to the caller.
        On Error GoTo error1

        dbanewtab_schema_id = ""
        dbanewtab_tname = ""
        dbanewtab_tabname = ""
        dbanewtab_tabname_id = ""
        dbanewtab_db = Nothing
        dbanewtab_schema = ""
        dbanewtab_dbname = ""

        'NB do not init optredefdir here as it will have been initialised by get_options_initial()

        helpfile = My.Application.Info.DirectoryPath & "\aqtv10.chm"
        'NB do not init start_error_message here as set in AQT_1.vb and must be preserved
        regtype = "?"
        startupmsg = ""
        startupdisp = ""
        ' Windows code page 1252, a single-byte encoding, so each character maps to exactly one
        ' byte.
        enc_8bit_Ascii = Encoding.GetEncoding(1252)
        dbatab_seq = 0
        dbasql_seq = 0
        dbaqb_seq = 0
        dbamon_seq = 0
        dbaoraout_seq = 0
        dbachart_seq = 0
        dbadata_seq = 0
        monclosemsg = False
        ' These New assignments replace the objects rather than clearing them, so a reference
        ' taken before this call still points at the old contents.
        Databases = New AQTDatabases
        DatabaseGroups = New Collection
        DB_Groups = New AQTDBGroups
        ' ReDim without Preserve discards the old contents and gives indexes 0 to 1000 (1001
        ' entries). It must come before init_array so that the array exists.
        ReDim words(1000)
        ModString.init_array(words)
        'sqltxt3 not init
        sql_toolbar_onerow = False
        sql_toolbar_width = 0
        aqtver = ""
        'tips NB init as empty defaults to 1899 etc
        date_expiry_checked = Date.FromOADate(0)
        DLIM = 0
        'newerror NB Do not initialise as used in code that writes the log
        Temp = ""
        rc = 0
        errmsg = ""
        errcode = ""
        return_parms = ""
        Dim i As Short = 0
        Dim j As Short = 0
        Dim k As Short = 0
        hostname = ""
        dec_delimiter_is_comma = False 'do not init decimal_delimiter; set in init_options
        dtype = ""
        last_result = ""
        numprefs = 0
        regstartkey = 0 'v5.1
        regstartkeyU = 0
        regstartkeyV = 0 'V9
        regcarry = 0
        regcarryU = 0
        regcarryV = 0 'V9
        schema_comp = ""
        title_comp = ""
        tabname_comp = ""
        signon_uid = ""
        signon_pwd = ""
        realuser = ""
        signon_dbs = ""
        quotestrings = False
        ModString.init_array(lstsql_array)
        ModString.init_array(lstop_array)
        txtdetail = ""
        part1 = 0
        part2 = 0
        part1U = 0 'v5.1
        part2U = 0
        part1V = 0 'V9
        part2V = 0
        new_smode = ""
        query_sql = ""
        msgbox_fontname = ""
        msgbox_fontsize = 0
        sql_fontname = ""
        sql_fontsize = 0
        sql_fontbold = False
        savedirs = New Collection
        savetabs = New Collection
        saveinsert_fname = New Collection
        savequerys = New Collection
        philc = False 'OBS 18/05/04 NO LONGER USED
        dbugfile = ""
        doing_click = False
        colinfo_err = ""
        days_left_in_ee_trial = 0
        sql_keywords_file = ""
        sql_keywords_Intell_file = ""
        ExitCode = 0
        frmquery_tabname = ""
        frmquery_query = ""
        dbadate_result = ""
        last_save_time = 0
        background_picture = ""
        reg_start_date = ""
        fname_export = ""

        licensed_for_this_release = False

        ModString.init_array_bool(msgflag)

        'dbabrowse vars
        dbalog_file = False
        dbalog_run = False
        dbalog_fname = ""
        dbahist_return = False
        dbaselrel_return = Nothing
        dbarename_file = ""
        dbatabfilt_value = ""
        sqlexec_numrows = 0
        diagrec = ""

        dodiag = False
        lobfileseq = 0
        lobfiledir = ""
        copylobdir = "" 'NB for default in opt dlg, not current value

        batchmode = False
        startup_dbs = Nothing
        batchlog = ""
        batchfile = ""
        batch_fdir = "" 'new v8
        startupmode = 0 '1 means text (default), 2 means html
        oem_mode = False
        batchapp = ""
        batchfilein = ""
        batchfileout = ""
        batchfileintime = ""
        changeconfig = False
        changeadmconfig = False
        errplace = ""
        sortmsg = ""
        setting_up = ""
        numtabs = 0
        tabnum = 0
        savesql = ""
        history_error = ""

        abort = False
        abort2 = False
        formload = ""

        'New variables for starting in batch queue mode
        parms_done = ""
        dbug = False
        ModString.init_array(Parms)
        savepatt = ""
        dbasave_ok = False
        dbasave_fname = ""
        dbasave_runfromfile = False
        dbasave_numfiles = 0
        dbasave_multfiles = "" 'whether multiple files namelist

        'indname used in dbastuds
        ModString.init_array(indkeyname)
        ' Only indexes 1 to 4 and 1 to 40 are cleared, and row and column 0 are not touched.
        For i = 1 To 4
            For j = 1 To 40
                indname(i, j) = ""
            Next
        Next
        ModString.init_array_int(coldbnum)
        ModString.init_array_int(indnum)
        ModString.init_array(pkname)
        For i = 1 To 4
            indunique(i) = False
        Next
        numparms = 0
        words_count = 0
        gotparms = False
        'State info regarding dbamsgwrap
        dbamsgwrap = False 'wrapping (on/off)
        'batches
        binstart = ""
        binend = ""
        copycoldelim = ""
        copyrowdelim = "" 'NB used to be cr+lf, but linux db will not accept cr
        copyhead = 0
        copytype = 0 '1 means header on INTO and COPY (new v4)
        copyquote = 0 'new v8 (normally string columns are quoted)
        copyoptions_changed = False 'means the above are all params in rather than saved state
        'use these to pass filename into routine
        msgfilename = ""
        genfilename = ""
        ModString.init_array(index_tabname)
        ModString.init_array(index_dbname)
        pk_tabname = ""
        pk_dbname = ""
        'Win32 temporary directory
        wintempdir = ""
        query_results_rows = 0 'this is the last set of query results
        query_results_cols = 0
        query_results_limit = 0
        j = 0
        ' Both dimensions are cleared from 1 to SQL_ODBC_VER, so index 0 keeps whatever it held.
        For i = 1 To SQL_ODBC_VER
            For j = 1 To SQL_ODBC_VER
                query_results_basic(i, j) = ""
            Next
        Next
        query_results_rows_basic = 0 'same as cols but always has the data (most recent query)
        query_results_cols_basic = 0
        proc_sql = ""
        proc_rc = 0
        modjoinno = 0 'Each new join active window has a new unique joinno
        dbasqlcol_calltype = ""
        getsavedquery = ""
        dbarowcol_h = 0
        dbarowcol_w = 0
        lastop = ""
        laststmt = 0 'tab number
        ModString.init_array(syntax_words)
        dbasource_text = ""
        sql_layoutfile = ""
        monclosemsg = False
        tablesonly = False
        doexit = False
        xlalreadyopen = False
        xlfirsttime = False
        prevop = ""
        prevlevel = 0
        '30/04/04 changes to prevent parms? in batch mode
        showhelper = False

        'new functions
        comresult = "" 'result status parm to save_active_window_details
        'dbanewtab vars
        dbanewtab_tabonly = False
        dbanewtab_schemaonly = False
        dbanewtab_type = ""
        dbanewtab_tabname = ""
        dbanewtab_query = ""
        dbanewtab_db = Nothing
        dbanewtab_dbname = ""
        dbanewtab_schema = ""
        dbanewtab_tabname_quoted = ""
        dbanewtab_tablelist = "" 'comma-separated list of tabnames
        dbanewtab_tname = ""
        dbanewtab_schema_id = ""
        dbanewtab_tabname_id = ""
        dbanewtab_show_objects = False

        msgboxshowlen = False

        'dbarowcol vars
        dbarowcol_return = False
        dbarowcol_val = ""
        dbarowcol_selected_fromlist = False 'to indicate item has been selected from list
        datasearch_string = ""
        datasearch2_string = ""
        datasearch_style = 0
        datasearch_return = 0

        'search and replace
        search_string = ""
        search_case = 0
        search_fwd = 0
        search_whole = 0
        search_return = False
        search_repl = False

        'syntax tabbing and other formatting
        ModString.init_array(fwords)
        ModString.init_array(rwords)
        syntax_tabs = 0
        syntax_numtabs = 0
        syntax_autoindent = 0
        include_fname = ""
        include_delim = ""

        'dbapk vars
        dbapk_return = False

        'dbatabexp vars
        dbatabexp_ok = False

        function_name = ""
        get_directory_init = ""
        'NB check set_options list if default value (eg "user") would not otherwise be set
        optexpldet = False
        optexpldetpos = 0
        opt_backimage = ""
        optauthname = ""
        opt_num_recent_databases = 0
        optsql_listboxpos = 0
        optsql_showdata = False
        optsql_changed = False
        optsql_linenumbers = False
        optsql_wrapmode = False
        optsql_tab = 0
        opt_use_xp_toolbar = ""
        opt_always_use_period_delim = False 'New option
        optsql_cols_sorted = 0
        optcompdbs = ""
        optcomp_compareby = 0
        opt_enable_parms = False '( "?" ) New option
        opt_parms_char = "" '( ":" ) New option
        optsavesorted = True 'proc history
        optsavesortkey = 0
        optsavesortorder = 0
        opt_plain_menus = False
        opt_log_show_state = False 'whether to display present state after stmt on logging
        opt_log_show_num = False 'whether to display op/stmt numbers after sql stmt in history file
        opt_script_blank = False 'v8 2/2005 whether to insert a blank line before a file is run
        opt_errcodes = ""  'All errors
        got_errcodes = False
        'Used in History Dialog
        history_filename_new = "" 'if user selects File-->New this set = "" and new file created
        history_filename_proc_new = "" 'if user selects File-->New this set = "" and new file created
        hist_show_sql = ""
        pivot_file = "" 'results file for pivot options

        ' keywords1_exists is computed once here, so a keywords file added after startup is not
        ' seen until this runs again.
        keywords1_file = My.Application.Info.DirectoryPath & "\keywords.txt"
        keywords1_exists = fileexists(keywords1_file, True)
        batch_script_file = ""

        load_options = New AQTLoadOptions(False)
        audit = New AQTAuditInfo

        'init sql history
        If SQLHistory Is Nothing Then SQLHistory = New SQL_History
        SQLHistory.key = ""
        SQLHistory.sqltext = ""
        SQLHistory.time = Date.FromOADate(0)
        SQLHistory.result = ""
        SQLHistory.elapsed = ""
        SQLHistory.savedas = ""
        SQLHistory.query = ""
        SQLHistory.querytime = ""
        SQLHistory.dbs = ""
        SQLHistory.expl = ""
        SQLHistory.runfrom = ""

        'init windows
        For i = 0 To window_info.GetUpperBound(0)
            window_info(i) = New AQTWindowInfo
        Next i
        mdimax = False

        j = 0
        colinfo_lastslot = 0

        'initialise ProcHistory
        If ProcHistory Is Nothing Then ProcHistory = New proc_history_type
        ProcHistory.pcreator = "" 'the creator of the proc
        ProcHistory.pname = "" 'the name of the proc
        ProcHistory.dbs = "" 'list of dbs stored one after other
        ProcHistory.time = Date.FromOADate(0) 'the time expelled
        ProcHistory.elapsed = "" 'duration of last query when saved
        ProcHistory.Parms = "" 'the input or the output parms
        ProcHistory.result = "" 'the output and any other comments

        'Stored Procedures
        procparmnum = 0
        procparmnum_disp = 0
        ModString.init_array(parmval)
        procname = ""
        procnamefull = ""
        procretval = False
        proc_db = Nothing
        'is a new Type
        For i = 0 To SQL_ODBC_VER
            'oct06
            If sendto(i) Is Nothing Then sendto(i) = New sendto_type
            sendto(i).descr = ""
            sendto(i).fType = ""
            sendto(i).prog = ""
            sendto(i).default_Renamed = False 'NB default set in load_parms
        Next

        'pivot options
        If pivot_options Is Nothing Then pivot_options = New pivot_options_type
        pivot_options.group_cols_num = 0
        ' The loop below writes group_cols(0 .. SQL_ODBC_VER), so after Initialize the array must
        ' hold at least SQL_ODBC_VER + 1 entries.
        pivot_options.Initialize()
        For i = 0 To SQL_ODBC_VER
            pivot_options.group_cols(i) = ""
        Next i
        pivot_options.pivot_col = ""
        pivot_options.analysis_col = ""
        pivot_options.sort_cols = False
        pivot_options.do_pivot = False
        pivot_options.no_anal_col = False
        pivot_options.pivot_col_type = ""
        pivot_options.use_buckets = False
        pivot_options.num_buckets = 0
        pivot_options.buckets_inc_null = False
        pivot_options.buckets_inc_last = False
        pivot_options.tabulation = False

        'xdb_join
        If xdb_join Is Nothing Then xdb_join = New xdb_join_type
        pass_where_return = False
        pass_where_action = "" 'true=add, false=delete
        For i = 0 To SQL_ACCESSIBLE_PROCEDURES
            For j = 0 To SQL_ACCESSIBLE_PROCEDURES
                ' An empty string stands for false in this flag table.
                sql_tab_pkcols(i, j) = "" 'treat as a bool (0 / 1)
            Next j
        Next i

        sql_newtab_return = 0

        'dbajoin_1
        dbajoin_return = False
        sql_gui_closing = False

        'num_joins
        ModString.init_array(sql_where_ops)
        sql_where_ops_count = 0

        'dbanewtab
        dbanewtab_comfrom = ""

        sql_linestyle = False 'constant
        sql_joinlines = False
        opt_chgtabs = False
        'indicates whether we are currently setting up the screen
        gui_setting_up = False

        'include msgid here so can revert after a save/restore or an old stored procedure
        old_screen_msgid = ""
        For i = 0 To SQL_ACCESSIBLE_PROCEDURES
            'this now works with a UDT
            If seltabs(i) Is Nothing Then seltabs(i) = New seltab_type
            seltabs(i).Name = ""
            seltabs(i).rownum = 0
            seltabs(i).tabnum = 0
            seltabs(i).Schema = ""
            seltabs(i).tabname = ""
            seltabs(i).tabname_quoted = ""
            seltabs(i).schema_id = ""
            seltabs(i).tabname_id = ""
            seltabs(i).objtype = ""
            seltabs(i).joinwhere = ""
        Next i
        seltabsnum = 0

        'dbafktabs,dbaixtabs
        fk_tabname = ""
        fk_dbname = ""
        ix_dbname = ""
        ix_schema = ""
        ix_tabname = ""
        'new file stuff
        history_filename = ""
        history_filename_proc = "" 'for stored procs
        sql_gotsomeparms = False
        x = 0
        opt_flag = ""
        'set_options now reads and writes data
        optmdialign = 0
        optmdisize = 0
        'set_options now takes width and height from CFG file
        optmwrap = False
        optmdishrink = False
        optmdicap = 0
        opt_display_windowlist_icon = False

        flag1 = False
        'registration details
        regtype = ""
        regname = ""
        regnameU = "" 'v5.1
        regnameV = "" 'V9
        reg_trial_expiry_date = Date.FromOADate(0)
        version_trial_expired = False
        regname_expired = False
        regnameU_expired = False 'v5.1
        regnameV_expired = False 'V9
        regkey = ""
        regtdays = 0 'was 30 Now can specify number in CAD
        regdate = 0
        regkeyU = "" 'v5.1
        regkeyV = "" 'V9
        reghash = ""
        reghashU = "" 'v5.1
        reghashV = "" 'V9
        usercode = ""
        syscode = ""
        dbamsg_height = 0
        dbamsg_width = 0
        ddlfname = ""
        ddlouttype = "" 'this must be a dropdownlist control name for dbaddlout checking
        'own message (no query_results to put in all results table)
        'SQL results all in messages grid
        loaddatagrid = False
        outlen = 0
        regkey1 = ""
        regkey2 = ""
        batch_stoponerror = False
        fd_start = 0
        'Version 8.1a
        nonreg_msg = ""
        unreg = ""
        copymsg = ""
        unreg2 = "" 'ditto
        printtit = ""
        outseq = 0
        outnumrows = 0
        ddlschema = ""
        copy_msg = ""
        sqlfilter = ""
        osqlfilter = "" 'original value in case we can later clear filter
        get_vals_db = Nothing
        get_vals_tname = ""
        get_vals_cname = ""
        get_vals_where = ""
        get_vals_val1 = ""
        get_vals_val2 = ""
        get_vals_opt = 0
        get_vals_numitems = 0
        get_vals_coltype = ""
        'New item for batch parms
        batch_parms = New Collection
        batch_parms_filename = ""
        batch_parms_changed = False
        beta_tester = False
        batchoption = ""
        ' Runs after all the shared state above has been reset.
        sysadmin.init_admin()
        'V9 new controls initialisation
        TS_SelectColor = Color.FromArgb(193, 210, 238)
        TS_SelectColorBorder = Color.FromArgb(49, 106, 197)
        TS_CheckedColor = Color.FromArgb(225, 230, 232)
        ' Color is a structure, so these borders take a copy of the current select border colour
        ' and do not track later changes to it.
        TS_CheckedColorBorder = TS_SelectColorBorder
        TS_PressedColor = Color.FromArgb(152, 181, 226)
        TS_PressedColorBorder = TS_SelectColorBorder
        ' Follows the Windows colour scheme rather than a fixed value.
        TS_BackColor = SystemColors.ButtonFace

        load_files = New Collection
        load_tables = New Collection
        load_tables_source = New Collection 'v5.3
        load_files_excel = New Collection 'new 10/04/2004
        abortddl = False

        LocalMachineRegName = "SOFTWARE\Zalvitra\AQT\"
        CurrentUserRegName = "Software\VB and VBA Program Settings\Zalvitra\"

        ' Without Preserve, each array is replaced by one with indexes 0 and 1, and the old
        ' contents are lost.
        ReDim last_parms(1)
        ReDim last_query_results(1)
        global_errors = ""
        'nonprint_chars (ascii codes 0 - 31)
        ReDim nonprint_chars(SQL_MAX_OWNER_NAME_LEN - 1)
        For i = 0 To SQL_MAX_CURSOR_NAME_LEN
            ' Slot i holds the character with code i, so the array can be indexed directly by
            ' character code.
            nonprint_chars(i) = Chr(i)
        Next
        ' Keeps the normal path from falling into the error handler.
        Exit Sub
error1:
        Resume Next
    End Sub 'init_var

    ''' <summary>
    ''' Applies the settings shared by every form. Errors are ignored so that a form missing a menu
    ''' or an icon still opens.
    ''' </summary>
    Public Sub initialise_form(ByRef f As Form)

        On Error Resume Next

        ' Every form takes the main MDI window's icon.
        f.Icon = dbamdi.Icon

        'properties cannot be runtime assigned, need to work round
        'http://support.microsoft.com/kb/316249
        'http://support.microsoft.com/default.aspx?scid=kb;en-us;316249
        If f.MainMenuStrip IsNot Nothing Then init_menubar(f.MainMenuStrip)

        ' dbug is False after init_var, so this trace only appears once the debug option has been
        ' turned on.
        If dbug Then mod_trace("form_init", f.Name, "", "", "", "", "", "", "")

    End Sub

    Public Sub initialise_tooltip(ByVal tt As System.Windows.Forms.ToolTip)

        ' Plain rectangular tooltips rather than balloons.
        tt.IsBalloon = False

    End Sub

    ''' <summary>
    ''' Returns the lowest query number in 1 to 500 that no entry in dbg.sysqueries uses, or 0 when
    ''' all 500 are taken. Numbers outside 1 to 500 and duplicates are ignored. Example: used
    ''' numbers 1, 2 and 4 give 3.
    ''' </summary>
    Public Function load_system_get_unused_query(ByRef dbg As AQTDBGroup) As Short

        'Returns the number of the next currently unused system query

        'Vars
        '====
        Dim querys_used(500) As Boolean
        Dim new_unused_query As Short = 0
        Dim used_query As ExSysQuery
        Dim tquery As Short

        'Init
        '====
        For x As Short = 1 To 500
            querys_used(x) = False
        Next

        'Set all the querys to not used
        'record the ones that are already used
        '=====================================
        For Each used_query In dbg.sysqueries
            tquery = used_query.querynum
            ' The range test keeps an out-of-range querynum from indexing past the array. Both
            ' comparisons are plain, so the non-short-circuit And does no harm.
            If tquery > 0 And tquery <= 500 Then querys_used(tquery) = True
        Next

        'Find a query that is not used
        '=========================================================================================
        For x As Short = 1 To 500
            If Not querys_used(x) Then
                new_unused_query = x
                Exit For
            End If
        Next

        'Return the unused query number
        '==============================
        load_system_get_unused_query = new_unused_query

    End Function

    ''' <summary>
    ''' Adds three built-in objects (query, grid and chart), each with two tabs, and gives each tab
    ''' its own free system query, six in total. Each query must be added to dbg.sysqueries before
    ''' the next lookup, or the lookup returns the same number again. When no slot is free the
    ''' routine returns at once, leaving the entry just added with no query number.
    ''' </summary>
    Public Sub load_system_sql(ByRef dbg As AQTDBGroup)

        On Error GoTo error1

        'Vars
        '====
        Dim new_obj As AQTCfjObjDetail
        Dim new_objtabiinfo As AQTCfgObjDetailEntry
        Dim xsq As ExSysQuery
        Dim unused_query As Short

        'Code
        '====

        'SQL
        '====
        new_obj = New AQTCfjObjDetail

        dbg.ObjDetails.Add(new_obj) 'Add the doc name object
        new_obj.header = AQT_QUERY
        new_obj.obj_type(1) = AQT_QUERY

        new_objtabiinfo = New AQTCfgObjDetailEntry
        new_obj.ObjDetailEntry.Add(new_objtabiinfo) 'Add the Text
        new_objtabiinfo.title = "SQL Text"
        unused_query = load_system_get_unused_query(dbg)
        If unused_query = 0 Then Exit Sub
        new_objtabiinfo.query = unused_query

        xsq = New ExSysQuery
        xsq.querynum = unused_query
        xsq.label = "Text for query"
        xsq.text = AQT_QUERY
        xsq.type = "X"
        xsq.cols.Add(New ExSysQueryCol("Text"))
        ' Adding it here marks its number as used for the next load_system_get_unused_query call.
        dbg.sysqueries.Add(xsq)

        'New SQL
        new_objtabiinfo = New AQTCfgObjDetailEntry
        new_obj.ObjDetailEntry.Add(new_objtabiinfo) 'Add the Text
        new_objtabiinfo.title = "Contents (first 30 rows)"
        unused_query = load_system_get_unused_query(dbg)
        If unused_query = 0 Then Exit Sub
        new_objtabiinfo.query = unused_query

        xsq = New ExSysQuery
        xsq.querynum = unused_query
        xsq.label = ""
        xsq.text = AQT_QUERY
        xsq.type = "D"
        xsq.cols.Add(New ExSysQueryCol("Query"))
        ' Same pattern as above: the number is reserved before the grid tabs look for theirs.
        dbg.sysqueries.Add(xsq)

        'Grid A
        '=======

        'First select query
        new_obj = New AQTCfjObjDetail

        dbg.ObjDetails.Add(new_obj) 'Add the doc name object
        new_obj.header = AQT_GRD
        new_obj.obj_type(1) = AQT_GRD

        new_objtabiinfo = New AQTCfgObjDetailEntry
        new_obj.ObjDetailEntry.Add(new_objtabiinfo) 'Add the Text
        new_objtabiinfo.title = "SQL Text"
        unused_query = load_system_get_unused_query(dbg)
        If unused_query = 0 Then Exit Sub
        new_objtabiinfo.query = unused_query

        xsq = New ExSysQuery
        xsq.querynum = unused_query
        xsq.label = "SQL for"
        xsq.text = "grd1"
        xsq.type = "X"
        xsq.cols.Add(New ExSysQueryCol(HIST_SQL))
        dbg.sysqueries.Add(xsq)

        'New SQL
        new_objtabiinfo = New AQTCfgObjDetailEntry
        new_obj.ObjDetailEntry.Add(new_objtabiinfo) 'Add the Text
        new_objtabiinfo.title = "Details of Saved Results"
        unused_query = load_system_get_unused_query(dbg)
        If unused_query = 0 Then Exit Sub
        new_objtabiinfo.query = unused_query

        xsq = New ExSysQuery
        xsq.querynum = unused_query
        xsq.label = "Details of"
        xsq.text = "grd2"
        xsq.type = "S"
        xsq.cols.Add(New ExSysQueryCol("Parameter"))
        xsq.cols.Add(New ExSysQueryCol("Value"))
        dbg.sysqueries.Add(xsq)

        'Chart A
        '=======

        new_obj = New AQTCfjObjDetail

        dbg.ObjDetails.Add(new_obj) 'Add the doc name object
        new_obj.header = AQT_XCF
        new_obj.obj_type(1) = AQT_XCF

        new_objtabiinfo = New AQTCfgObjDetailEntry
        new_obj.ObjDetailEntry.Add(new_objtabiinfo) 'Add the Text
        new_objtabiinfo.title = "Chart"
        unused_query = load_system_get_unused_query(dbg)
        If unused_query = 0 Then Exit Sub
        new_objtabiinfo.query = unused_query

        xsq = New ExSysQuery
        xsq.querynum = unused_query
        xsq.label = "Chart for"
        xsq.text = "xcf1"
        xsq.type = "CH"
        xsq.cols.Add(New ExSysQueryCol("chart"))
        dbg.sysqueries.Add(xsq)

        'New SQL
        new_objtabiinfo = New AQTCfgObjDetailEntry
        new_obj.ObjDetailEntry.Add(new_objtabiinfo) 'Add the Text
        new_objtabiinfo.title = "Details of Chart"
        unused_query = load_system_get_unused_query(dbg)
        If unused_query = 0 Then Exit Sub
        new_objtabiinfo.query = unused_query

        xsq = New ExSysQuery
        xsq.querynum = unused_query
        xsq.label = "Details of"
        xsq.text = "xcf2"
        xsq.type = "S"
        xsq.cols.Add(New ExSysQueryCol("Parameter"))
        xsq.cols.Add(New ExSysQueryCol("Value"))
        dbg.sysqueries.Add(xsq)

        Exit Sub

error1:
        ' The error is reported and the routine resumes, so the remaining objects are still added.
        err_msg_simple("load_system_sql", Err.Description, "")
        Resume Next

    End Sub

    ''' <summary>
    ''' Builds dbugfile from the DebugFileName option. A bare name is placed under opt.defdir; any
    ''' name containing a backslash is used as given, so a relative "logs\x.txt" stays relative.
    ''' Example: "trace.log" with defdir "D:\work" gives "D:\work\trace.log". An empty option gives
    ''' aqtdebug.txt under defdir.
    ''' </summary>
    Public Sub set_debug_file()

        'called on startup and from options dialog (myoptions) before 'OK'
        'Expects dbug       to be a boolean value (True/False)
        '        dbugfile   to be a path and file name or file name or its own name
        'Returns dbugfile   to be a path and file name
        'The default file name is "aqtdebug.txt"

        'Vars
        '====
        Dim fname As String

        'Code
        '====
        fname = opt.DebugFileName.value

        If fname = "" Then fname = "aqtdebug.txt"
        ' InStr is 1-based and returns 0 when not found. A name that uses only forward slashes
        ' counts as a bare name.
        If InStr(fname, "\") > 0 Then
            dbugfile = fname
        Else
            dbugfile = opt.defdir.value & "\" & fname
        End If

    End Sub

    Public Sub unused_set_options_fixed(ByRef f As dbaoptions)

    End Sub

End Module
