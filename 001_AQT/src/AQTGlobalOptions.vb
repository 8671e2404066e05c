' Holds the application's global settings as typed option objects, one public field per setting,
' and runs their lifecycle as a group. The constructor creates each option through the Add*Option
' helpers. Each helper returns the object for its field and also appends it to a private
' collection. Every bulk operation (registry load and save, reset, export, change listing, lookup
' by name) walks that collection, so registering an option is what makes it take part. LoadOptions
' must follow construction: it reads each option from the registry section given to New,
' recomputes defaults that depend on other loaded values, and then applies settings that force and
' lock particular values. LoadOptionsFromFile skips any option locked by that step.
Imports System.Drawing
Imports Xceed.Editors

''' <summary>
''' Each public field below refers to the same object that is stored in optionlist, so code can
''' reach an option either directly through its field or by name through the lookup functions.
''' </summary>
Friend Class AQTGlobalOptions

    ''' <summary>
    ''' Holds every option created by the Add*Option helpers, in constructor order. The load, save,
    ''' reset, change-listing and combo loops iterate it in that order, and the exports iterate a
    ''' sorted form of it. An option that is never added here is invisible to all of them.
    ''' </summary>
    Private optionlist As Collection
    ''' <summary>
    ''' Registry section name passed to each option's LoadValue and SaveValue. It is set once in the
    ''' constructor and read by LoadOptions and SaveOptions.
    ''' </summary>
    Friend registry_section As String

    Public uncommitted_read As AQTOptionBoolean
    Public use_odbc_functions As AQTOptionBoolean
    Public useparms As AQTOptionBoolean
    Public prompt_query As AQTOptionBoolean
    ''' <summary>
    ''' Backing field for the maxrows property. Reading maxrows instead of this field applies the
    ''' forced value of 50 that the property's getter sets for some regtype values.
    ''' </summary>
    Public Vmaxrows As AQTOptionInteger
    Public stoponerror As AQTOptionBoolean
    Public timeout As AQTOptionInteger
    Public maxcol As AQTOptionInteger
    Public null_display As AQTOptionString
    Public quotenames As AQTOptionBoolean
    Public runsql As AQTOptionBoolean
    Public showrownum As AQTOptionBoolean
    Public newsqlwindow As AQTOptionBoolean
    Public newdatawindow As AQTOptionBoolean
    Public newguiwindow As AQTOptionBoolean
    Public linkdatawindow As AQTOptionBoolean
    Public chartstamps As AQTOptionBoolean
    Public numjust As AQTOptionBoolean
    Public close_when_all_windows_closed As AQTOptionBoolean
    Public semidelim As AQTOptionString
    Public prompt_to_close As AQTOptionBoolean
    Public showgby As AQTOptionBoolean
    Public dialog As AQTOptionBoolean
    Public readonlymode As AQTOptionBoolean
    Public enforce_safemode As AQTOptionBoolean
    Public mdicap As AQTOptionBoolean
    Public autocommit As AQTOptionBoolean
    Public CommitAfterEachQuery As AQTOptionBoolean
    Public grid_sel As AQTOptionBoolean
    Public allow_more_rows As AQTOptionBoolean
    Public more_rows_append As AQTOptionBoolean
    Public discint As AQTOptionInteger
    Public do_unicode As AQTOptionBoolean
    Public unicode_oracle As AQTOptionBoolean
    Public unicode_sqlserver As AQTOptionBoolean
    Public unicode_sybase As AQTOptionBoolean
    Public unicode_sybaseASA As AQTOptionBoolean
    Public unicode_cols As AQTOptionBoolean
    Public add_fetch_rows_for_db2 As AQTOptionBoolean
    Public adm_hide_adm As AQTOptionBoolean
    Public mult_same_window As AQTOptionBoolean
    Public mult_same_window2 As AQTOptionBoolean
    Public mult_blank As AQTOptionBoolean
    Public safemode As AQTOptionBoolean
    Public safenum As AQTOptionInteger
    Public safemode_remembered As AQTOptionBoolean
    Public sqlclear As AQTOptionBoolean
    Public rowcount As AQTOptionBoolean
    Public execdirect As AQTOptionBoolean
    Public replace_hex00 As AQTOptionBoolean
    Public prompt_tran As AQTOptionBoolean
    Public grid_format As AQTOptionBoolean
    Public bind_as_char As AQTOptionBoolean
    Public use_getdata_all As AQTOptionBoolean
    Public disable_save_pwd As AQTOptionBoolean
    Public disable_odbc_admin As AQTOptionBoolean
    Public disable_sysmon As AQTOptionBoolean
    Public right_trim As AQTOptionBoolean
    Public showfav As AQTOptionBoolean
    Public autosave As AQTOptionBoolean
    Public showsaved As AQTOptionBoolean
    Public ebcdic As AQTOptionBoolean
    Public show_user_in_dbname As AQTOptionBoolean
    Public taskbar_cap_width As AQTOptionInteger
    Public apply_layout_to_query As AQTOptionBoolean
    Public apply_layout_to_table As AQTOptionBoolean
    Public as400_show_headers As AQTOptionBoolean
    Public oracle_tochar_tstamp As AQTOptionBoolean
    Public postgres_setlimit As AQTOptionBoolean
    Public remove_comments As AQTOptionBoolean
    ''' <summary>
    ''' A plain string rather than an option object. It is never added to optionlist, so loading,
    ''' saving, resetting and exporting all leave it alone.
    ''' </summary>
    Public fixed_options As String
    Public use_server_name As AQTOptionBoolean
    Public oracle_replace_crlf As AQTOptionBoolean
    Public binary_display As AQTOptionInteger
    Public backcolor As AQTOptionColor
    Public deferred_prepare As AQTOptionBoolean
    Public cont_on_fetch_err As AQTOptionBoolean
    Public blob_showblob As AQTOptionBoolean
    Public blob_blob As AQTOptionBoolean
    Public blob_clob As AQTOptionBoolean
    Public blob_char As AQTOptionBoolean
    Public showlen As AQTOptionBoolean
    Public defdir As AQTOptionString
    Public inidir As AQTOptionString
    Public querydir As AQTOptionString
    Public histdir As AQTOptionString
    Public date_format As AQTOptionString
    Public time_format As AQTOptionString
    Public date_format_informix As AQTOptionString
    Public time_format_informix As AQTOptionString
    Public edit_check_number As AQTOptionBoolean
    Public showrowid As AQTOptionBoolean
    Public showrowvar As AQTOptionBoolean
    Public maxwidth As AQTOptionInteger
    Public maxheight As AQTOptionInteger
    Public minheight As AQTOptionInteger
    Public maxwidthSys As AQTOptionInteger
    Public audit_date As AQTOptionBoolean
    Public audit_on As AQTOptionBoolean
    Public audit_results As AQTOptionBoolean
    Public audit_sels As AQTOptionBoolean
    Public edit_prompt_update As AQTOptionBoolean
    Public edit_prompt_delete As AQTOptionBoolean
    Public edit_prompt_insert As AQTOptionBoolean
    Public edit_allow_delete As AQTOptionBoolean
    Public hist_diffname As AQTOptionBoolean
    Public hist_inc_script As AQTOptionBoolean
    Public hist_inc_gui As AQTOptionBoolean
    Public hist_inc_edit As AQTOptionBoolean
    Public hist_inc_upd As AQTOptionBoolean
    Public hist_inc_search As AQTOptionBoolean
    Public hist_inc_linked As AQTOptionBoolean
    Public hist_inc_find As AQTOptionBoolean
    Public hist_sql_length As AQTOptionInteger
    Public prochist_diffname As AQTOptionBoolean
    Public mult_result_sets As AQTOptionBoolean
    Public edit_newline_top As AQTOptionBoolean
    Public stylesheet_name As AQTOptionString
    Public stylesheet_name_dbexplorerM As AQTOptionString
    Public stylesheet_name_dbexplorerR As AQTOptionString
    Public driverlist As AQTOptionString
    Public audit_file As AQTOptionString
    Public audit_Width As AQTOptionInteger
    Public audit_dir As AQTOptionString
    Public audit_rows As AQTOptionInteger
    Public num_hist_entries As AQTOptionInteger
    Public db_fontname As AQTOptionString
    Public db_fontsize As AQTOptionInteger
    Public db_fontscript As AQTOptionInteger
    Public db_rowheight As AQTOptionInteger
    Public hist_fname As AQTOptionString
    Public prochist_fname As AQTOptionString
    Public idms_access_code_name As AQTOptionString
    Public idms_access_plan_name As AQTOptionString
    Public asyncmode As AQTOptionInteger
    Public showzerotime As AQTOptionBoolean
    Public dbexplorer_header_backcolor As AQTOptionColor
    Public dbexplorer_header_forecolor As AQTOptionColor
    Public Save_Session_On_Close As AQTOptionBoolean
    Public EditorProgram As AQTOptionString
    Public EditorProgramArgs As AQTOptionString
    Public GroupWindowList As AQTOptionBoolean
    Public qualify_unqual_tabname As AQTOptionBoolean
    Public as400_sys_naming_convention As AQTOptionBoolean
    Public exclude_blob As AQTOptionBoolean
    Public only_look_at_UDRs As AQTOptionBoolean
    Public DisableDirectConnect As AQTOptionBoolean
    Public DisableFileDSN As AQTOptionBoolean
    Public DisableAccessConnect As AQTOptionBoolean
    Public WrapLimit As AQTOptionInteger
    Public db2explain_schema As AQTOptionString
    Public db2explain_queryno As AQTOptionInteger
    Public SQL_BackColor As AQTOptionColor
    Public SQL_Text_ForeColor As AQTOptionColor
    Public SQL_Text_BackColor As AQTOptionColor
    Public SQL_Keyword_ForeColor As AQTOptionColor
    Public SQL_Keyword_BackColor As AQTOptionColor
    Public SQL_String_ForeColor As AQTOptionColor
    Public SQL_String_BackColor As AQTOptionColor
    Public SQL_Number_ForeColor As AQTOptionColor
    Public SQL_Number_BackColor As AQTOptionColor
    Public SQL_Comment_ForeColor As AQTOptionColor
    Public SQL_Comment_BackColor As AQTOptionColor
    Public SQL_Operator_ForeColor As AQTOptionColor
    Public SQL_Operator_BackColor As AQTOptionColor
    Public SQL_Text_Bold As AQTOptionBoolean
    Public SQL_Text_Italic As AQTOptionBoolean
    Public SQL_Keyword_Bold As AQTOptionBoolean
    Public SQL_Keyword_Italic As AQTOptionBoolean
    Public SQL_String_Bold As AQTOptionBoolean
    Public SQL_String_Italic As AQTOptionBoolean
    Public SQL_Number_Bold As AQTOptionBoolean
    Public SQL_Number_Italic As AQTOptionBoolean
    Public SQL_Comment_Bold As AQTOptionBoolean
    Public SQL_Comment_Italic As AQTOptionBoolean
    Public SQL_Operator_Bold As AQTOptionBoolean
    Public SQL_Operator_Italic As AQTOptionBoolean
    Public SQL_Col_ForeColor As AQTOptionColor
    Public SQL_Col_BackColor As AQTOptionColor
    Public SQL_Col_Bold As AQTOptionBoolean
    Public SQL_Col_Italic As AQTOptionBoolean
    Public SQL_Tab_ForeColor As AQTOptionColor
    Public SQL_Tab_BackColor As AQTOptionColor
    Public SQL_Tab_Bold As AQTOptionBoolean
    Public SQL_Tab_Italic As AQTOptionBoolean
    Public Intellisense_ShowTables As AQTOptionBoolean
    Public Intellisense_ShowColumns As AQTOptionBoolean
    Public Intellisense_MaxItems As AQTOptionInteger
    Public Intellisense_ShowVals As AQTOptionBoolean
    Public Intellisense_ShowKeywordsOnTab As AQTOptionBoolean
    Public SQL_TabSize As AQTOptionInteger
    Public SQL_AutoIndent As AQTOptionInteger
    Public SQL_UseTabs As AQTOptionBoolean
    Public SQL_Special_Chars As AQTOptionBoolean
    Public SQL_TabStops As AQTOptionString
    Public SQL_ColumnGuides As AQTOptionString
    Public SQL_ShowChangedLineIndicator As AQTOptionBoolean
    Public SQL_ChangedLineIndicatorColor As AQTOptionColor
    Public SQL_Highlight_CurrentLine As AQTOptionBoolean
    Public SQL_Highlight_CurrentLine_Colour As AQTOptionColor
    Public Use_Remoting As AQTOptionBoolean
    Public Remoting_Hostname As AQTOptionString
    Public DBTitle As AQTOptionString
    Public QueryTimeOut As AQTOptionInteger
    Public LicenseServer As AQTOptionString
    Public LicenseEnforcement As AQTOptionString
    Public grid_format_date As AQTOptionBoolean
    Public dbug_mode As AQTOptionBoolean
    Public invalid_chars As AQTOptionString
    Public grid_selection_fore As AQTOptionColor
    Public grid_selection_back As AQTOptionColor
    Public enable_drag_select As AQTOptionBoolean
    Public grid_highlighted_row_color As AQTOptionColor
    Public grid_fixedcols_back As AQTOptionColor
    Public grid_show_splitter As AQTOptionBoolean
    Public dbadata_fontname As AQTOptionString
    Public dbadata_fontsize As AQTOptionInteger
    Public dbadata_fontscript As AQTOptionInteger
    Public ApplicationCulture As AQTOptionString
    Public UseAlternateEncryption As AQTOptionBoolean
    Public DisplayNumericAsDouble As AQTOptionBoolean
    Public AutoReconnect As AQTOptionInteger
    Public EnableMultResults As AQTOptionBoolean
    Public EnableCheckForUpdates As AQTOptionBoolean
    Public DoNotUseFilter As AQTOptionBoolean
    Public WindowListBarCloseButton As AQTOptionBoolean
    Public SQLShowDisplayButton As AQTOptionBoolean
    Public UseOracleDBATables As AQTOptionBoolean
    Public LayoutDirectory As AQTOptionString
    Public MsgOnError As AQTOptionBoolean
    Public sql_retain_comments_at_top As AQTOptionBoolean
    Public report_styles_directory As AQTOptionString
    Public dbasql_use_queryname_in_toolbar As AQTOptionBoolean
    Public support_unsigned_integers As AQTOptionBoolean
    Public SQL_HighlightTableCols As AQTOptionBoolean
    Public use_disk_cache_schemas As AQTOptionBoolean
    Public use_disk_cache_objects As AQTOptionBoolean
    Public disk_cache_dir As AQTOptionString
    Public disk_cache_num_entries As AQTOptionInteger
    Public sql_parse_on_open_query As AQTOptionBoolean
    Public teradata_add_sample_clause As AQTOptionBoolean
    Public teradata_add_top_clause As AQTOptionBoolean
    Public bind_to_char_timestamp As AQTOptionBoolean
    Public use_brak_for_noparm_proc As AQTOptionBoolean
    Public group_header_text As AQTOptionString
    Public silent_activation As AQTOptionString
    Public UseFKsInTableEdit As AQTOptionBoolean
    Public NumberTabSearchCols As AQTOptionInteger
    Public DebugFileName As AQTOptionString
    Public activation_proxy As AQTOptionString
    Public activation_proxy_credentials As AQTOptionString
    Public SQLNumRecentEntries As AQTOptionInteger
    Public RememberParms As AQTOptionBoolean
    Public DisplayAdjustColWidth As AQTOptionInteger
    Public SQLAlwaysPromptForSave As AQTOptionBoolean
    Public RememberSchemaFilters As AQTOptionBoolean
    Public replace_hex00_char As AQTOptionString
    Public replace_nonprintable As AQTOptionBoolean
    Public replace_nonprintable_chars As AQTOptionString
    Public paste_fix As AQTOptionBoolean
    Public SQL_UseBlockSelection As AQTOptionBoolean
    Public DLEnableInterface As AQTOptionBoolean
    Public DLProfileName As AQTOptionString
    Public DLExportMustUse As AQTOptionBoolean
    Public DLLocalDir As AQTOptionString
    Public DLDefaultMode As AQTOptionString
    Public DLShowImportProgressBox As AQTOptionBoolean
    Public DLPromptImportOptions As AQTOptionBoolean

    ''' <summary>
    ''' Builds and registers every option with its registry name and default; no stored values are
    ''' read until LoadOptions is called with this instance.
    ''' </summary>
    Public Sub New(ByVal regsection As String)
        registry_section = regsection
        ' Must exist before the first Add*Option call below, because each helper appends to it.
        optionlist = New Collection

        ' The arguments are the registry name, the default value and whether the option can be
        ' database-specific; leaving out the third argument makes it True. Options created with
        ' False, as here, are left out of the combo filled by LoadWinCombo.
        newdatawindow = AddBooleanOption("NewDataWindow", True, False)
        ' With no bounds passed, AddIntegerOption sets neither MinValue nor MaxValue on this
        ' option.
        maxcol = AddIntegerOption("MaxColSize", 500)
        showgby = AddBooleanOption("ShowGroupBy", True)

        prompt_query = AddBooleanOption("PromptQuery")
        dialog = AddBooleanOption("StandardSaveDialog", False, False)
        close_when_all_windows_closed = AddBooleanOption("CloseAQT", False, False)
        prompt_to_close = AddBooleanOption("PromptOnClose", True, False)
        newsqlwindow = AddBooleanOption("NewSQLWindow", True, False)
        newguiwindow = AddBooleanOption("NewQBWindow", True, False)
        quotenames = AddBooleanOption("QuoteNames")
        numjust = AddBooleanOption("RightJustify")
        showrownum = AddBooleanOption("ShowRowNumbers", True)
        mult_same_window = AddBooleanOption("MultQueries")
        mult_same_window2 = AddBooleanOption("MultQueries2")
        mult_blank = AddBooleanOption("MultQueriesBlankRow", True)
        sqlclear = AddBooleanOption("SQLWindowBlank", False, False)
        right_trim = AddBooleanOption("RightTrim", True)
        showfav = AddBooleanOption("ShowFavOnStart")
        autosave = AddBooleanOption("AutoSaveQueries", False, False)
        showsaved = AddBooleanOption("ShowSavedMsg")
        disable_odbc_admin = AddBooleanOption("DisableODBCAdmin", False, False)
        taskbar_cap_width = AddIntegerOption("TaskBarWidth", 5)
        mdicap = AddBooleanOption("MDICaptions", False, False)
        uncommitted_read = AddBooleanOption("UncommittedRead", True)
        use_odbc_functions = AddBooleanOption("ODBCMode")
        useparms = AddBooleanOption("UseParms", True)
        Vmaxrows = AddIntegerOption("MaxRows", 50)
        stoponerror = AddBooleanOption("StopOnError", True)
        timeout = AddIntegerOption("TimeOut", 30)
        null_display = AddStringOption("NullFormat", "(null)")
        runsql = AddBooleanOption("RunSQL")
        chartstamps = AddBooleanOption("CharTstamps")
        semidelim = AddStringOption("Delimiter", ";")
        readonlymode = AddBooleanOption("ReadOnlyMode")
        enforce_safemode = AddBooleanOption("EnforceSafeMode")
        autocommit = AddBooleanOption("AutoCommit", True)
        CommitAfterEachQuery = AddBooleanOption("CommitAfterEachQuery")
        grid_sel = AddBooleanOption("GridSell")
        adm_hide_adm = AddBooleanOption("HideAdmSystem")
        allow_more_rows = AddBooleanOption("MoreRowsFeature")
        more_rows_append = AddBooleanOption("MoreRowsAppend")
        discint = AddIntegerOption("DiscInt")
        safemode = AddBooleanOption("SafeMode")
        safemode_remembered = AddBooleanOption("SafeModeRem")
        safenum = AddIntegerOption("SafeModeNumber", 1)
        do_unicode = AddBooleanOption("UnicodeMode", True)
        add_fetch_rows_for_db2 = AddBooleanOption("DB2FetchRows")
        bind_as_char = AddBooleanOption("BindColsToStrings")
        use_getdata_all = AddBooleanOption("UseGetDataAll")
        unicode_oracle = AddBooleanOption("UnicodeOracle")
        unicode_sqlserver = AddBooleanOption("UnicodeSQLServer", True)
        rowcount = AddBooleanOption("RowCount")
        execdirect = AddBooleanOption("UseExecDirect")
        unicode_sybase = AddBooleanOption("UnicodeSybase", True)
        linkdatawindow = AddBooleanOption("LinkSQLDataWindow", False, False)
        unicode_sybaseASA = AddBooleanOption("UnicodeSybaseA", True)
        replace_hex00 = AddBooleanOption("ReplaceHex00")
        prompt_tran = AddBooleanOption("PromptTranMode")
        grid_format = AddBooleanOption("GridFormatForNumeric", True)
        unicode_cols = AddBooleanOption("UnicodeCols")
        ebcdic = AddBooleanOption("ConvertEBCDIC")
        disable_save_pwd = AddBooleanOption("DisableSavePwd", False, False)
        show_user_in_dbname = AddBooleanOption("ShowUserName")
        apply_layout_to_query = AddBooleanOption("ApplyLayoutToQuery")
        apply_layout_to_table = AddBooleanOption("ApplyLayoutToTable")
        as400_show_headers = AddBooleanOption("ShowAS400Headers")
        oracle_tochar_tstamp = AddBooleanOption("UseTOCHARWithOracleTstamps", True)
        postgres_setlimit = AddBooleanOption("PostgreSQLSetLimit")
        remove_comments = AddBooleanOption("RemoveComments", True)
        use_server_name = AddBooleanOption("UseOracleServerName")
        oracle_replace_crlf = AddBooleanOption("OracleReplaceCRLF", True)
        disable_sysmon = AddBooleanOption("DisableSystemMonitor")
        binary_display = AddIntegerOption("BinaryDisplay", 2)
        ' The default colour is given as one packed ARGB integer rather than as separate
        ' components.
        backcolor = AddColorOption("BackColor", System.Drawing.Color.FromArgb(-2031617))

        deferred_prepare = AddBooleanOption("DeferredPrepare")
        cont_on_fetch_err = AddBooleanOption("ContinueOnFetchError")
        blob_showblob = AddBooleanOption("WriteBlobsToFiles")
        blob_blob = AddBooleanOption("ShowBlobs")
        blob_clob = AddBooleanOption("ShowClobs")
        blob_char = AddBooleanOption("ShowVarchar")
        showlen = AddBooleanOption("ShowVarcharLen")

        ' These directory defaults are computed once, at construction, from get_default_directory
        ' with a one-letter selector. Values loaded later from the registry replace the current
        ' values but not these defaults.
        defdir = AddStringOption("DefDir", get_default_directory("d"), False)
        inidir = AddStringOption("CfgDir", get_default_directory("c"), False)
        querydir = AddStringOption("QueryDir", get_default_directory("q"), False)

        ' An empty default; nothing in this class fills it in later.
        histdir = AddStringOption("HistDir", "", False)

        date_format = AddStringOption("DateFormatV9", "yyyy-MM-dd")
        time_format = AddStringOption("TimeFormatV9", "HH:mm:ss")
        date_format_informix = AddStringOption("DateFormatInformixV9", "yyyy-MM-dd")
        time_format_informix = AddStringOption("TimeFormatInformixV9", "HH:mm:ss")
        edit_check_number = AddBooleanOption("EditCheckNumber")
        showrowid = AddBooleanOption("ShowRowID")
        showrowvar = AddBooleanOption("VariableHeight")
        ' Only a floor is set here. AddIntegerOption treats a zero maxvalue as "not given", so
        ' MaxColWidth gets a minimum of 20 and no maximum.
        maxwidth = AddIntegerOption("MaxColWidth", 500, 20)
        ' Both bounds are non-zero, so MaxRowHeight is limited to the range 10 through 10000.
        maxheight = AddIntegerOption("MaxRowHeight", 1000, 10, 10000)
        minheight = AddIntegerOption("MinRowHeight", 20, 10)
        maxwidthSys = AddIntegerOption("MaxColWidthSys", 500)

        ' A minimum of 0 cannot be applied, because AddIntegerOption skips zero bounds. Only the
        ' maximum of 100 is set, and MinValue keeps whatever AQTOptionInteger starts with.
        DisplayAdjustColWidth = AddIntegerOption("AdjustColWidth", 5, 0, 100)

        GroupWindowList = AddBooleanOption("EditCheckNumber", False, False)

        qualify_unqual_tabname = AddBooleanOption("QualifyUnqualifedTabNames", True)
        as400_sys_naming_convention = AddBooleanOption("SupportAS400SysNamingConvention")
        exclude_blob = AddBooleanOption("ExcludeBLOBs")
        only_look_at_UDRs = AddBooleanOption("OnlyLookatUDRs")
        DisableDirectConnect = AddBooleanOption("DisableDirectConnect", False, False)
        DisableFileDSN = AddBooleanOption("DisableFileDSN", False, False)
        DisableAccessConnect = AddBooleanOption("DisableAccessConnect", False, False)
        ' All five arguments are used: default 60, range 20 to 1000, and False marks the option as
        ' not database-specific.
        WrapLimit = AddIntegerOption("WrapLimit", 60, 20, 1000, False)
        db2explain_schema = AddStringOption("DB2zOSExplainSchema")
        ' -1 is non-zero, so it is applied as the minimum. A minimum of exactly 0 could not be
        ' expressed through this helper.
        db2explain_queryno = AddIntegerOption("DB2zOSExplainQueryno", 678, -1)
        audit_on = AddBooleanOption("AuditEnabled")
        ' The default is built from the construction-time default directory. SetDefaults
        ' recomputes only disk_cache_dir, so this default does not follow a loaded DefDir value.
        audit_dir = AddStringOption("AuditDir", get_default_directory("d") & "\audit")
        audit_file = AddStringOption("AuditFile", "aqt_audit_yyyymmdd.txt")
        audit_date = AddBooleanOption("AuditSepFiles")
        audit_sels = AddBooleanOption("AuditSelectStatements")
        audit_results = AddBooleanOption("AuditQueryResults")
        audit_rows = AddIntegerOption("AuditRows", 50)
        audit_Width = AddIntegerOption("AuditRowLength", 1000)
        edit_prompt_update = AddBooleanOption("EditPromptUpd")
        edit_prompt_delete = AddBooleanOption("EditPromptDel", True)
        edit_prompt_insert = AddBooleanOption("EditPromptInsrt")
        edit_allow_delete = AddBooleanOption("EditAllowDelete")
        edit_newline_top = AddBooleanOption("EditNewLineTop")
        hist_diffname = AddBooleanOption("HistDiffName", False, False)
        hist_inc_script = AddBooleanOption("HistIncScript", False, False)
        hist_inc_gui = AddBooleanOption("HistIncQB", False, False)
        hist_inc_edit = AddBooleanOption("HistIncEdit", False, False)
        hist_inc_upd = AddBooleanOption("HistIncUpd", False, False)
        hist_inc_search = AddBooleanOption("HistIncSearch", False, False)
        hist_inc_linked = AddBooleanOption("HistIncLinked", False, False)
        hist_inc_find = AddBooleanOption("HistIncFind", False, False)
        ' Minimum 100 is applied; the zero maximum means no ceiling. The zero is passed only so
        ' that the False for CanBeDbsSpecificOption can come next.
        hist_sql_length = AddIntegerOption("HistSQLLength", 20000, 100, 0, False)
        prochist_diffname = AddBooleanOption("ProcHistDiffName", False, False)
        mult_result_sets = AddBooleanOption("MultResult")
        stylesheet_name = AddStringOption("Stylesheet", "AQT0")
        ' The drop-down type is set on the returned object after creation because none of the
        ' helpers take it as an argument. The two explorer stylesheet options and the explorer
        ' font name below use the same pattern.
        stylesheet_name.DropDownType = "s"
        stylesheet_name_dbexplorerM = AddStringOption("Explorer_StyleSheet_Middle", "DB1")
        stylesheet_name_dbexplorerM.DropDownType = "s"
        stylesheet_name_dbexplorerR = AddStringOption("Explorer_StyleSheet_Right", "DB1")
        stylesheet_name_dbexplorerR.DropDownType = "s"
        driverlist = AddStringOption("DriverList")
        ' Both bounds are zero, so neither is set; they are written out only so that the fifth
        ' argument can be passed as False.
        num_hist_entries = AddIntegerOption("NumHistEntries", 20, 0, 0, False)
        db_fontname = AddStringOption("Explorer_FontName", "Microsoft Sans Serif")
        db_fontname.DropDownType = "f"
        db_fontsize = AddIntegerOption("Explorer_FontSize", 8)
        db_fontscript = AddIntegerOption("Explorer_FontGDI", 0)
        db_rowheight = AddIntegerOption("Explorer_GridRowHeight", 20, 15, 50)
        hist_fname = AddStringOption("HistFile", "aqt_history.txt", False)
        prochist_fname = AddStringOption("ProcHistFile", "aqt_prochistory.txt", False)
        idms_access_code_name = AddStringOption("IDMSAccessCode")
        idms_access_plan_name = AddStringOption("IDMSAccessPlan")
        asyncmode = AddIntegerOption("AsyncMode", 2)
        showzerotime = AddBooleanOption("ShowZeroTime")
        dbexplorer_header_backcolor = AddColorOption("Explorer_Header_BackColor", System.Drawing.Color.FromArgb(192, 192, 255))
        dbexplorer_header_forecolor = AddColorOption("Explorer_Header_ForeColor", System.Drawing.Color.White)
        ' The external editor path default is built from GetWinDir at construction time.
        EditorProgram = AddStringOption("ExternalEditorProgram", GetWinDir() & "\notepad.exe", False)
        EditorProgramArgs = AddStringOption("EditorProgramArgs", "", False)

        Save_Session_On_Close = AddBooleanOption("SaveSession", False, False)

        SQL_BackColor = AddColorOption("SQL_BackColor", System.Drawing.Color.White)
        SQL_TabStops = AddStringOption("SQL_TabStops")
        SQL_ColumnGuides = AddStringOption("SQL_ColGuides")
        SQL_HighlightTableCols = AddBooleanOption("SQL_HighlightTabCols")

        ' The prefix is reassigned before each group, so every registry name is prefix plus
        ' suffix; for example, the keyword bold option is stored as SQL_Keyword_Bold.
        Dim pre As String = "SQL_Text_"
        SQL_Text_ForeColor = AddColorOption(pre & "ForeColor", System.Drawing.Color.Black)
        SQL_Text_BackColor = AddColorOption(pre & "BackColor", System.Drawing.Color.White)
        SQL_Text_Bold = AddBooleanOption(pre & "Bold")
        SQL_Text_Italic = AddBooleanOption(pre & "Italic")
        SQL_TabSize = AddIntegerOption(pre & "TabSize", 4)
        SQL_AutoIndent = AddIntegerOption(pre & "AutoIndent", 0)
        SQL_UseTabs = AddBooleanOption(pre & "TabSpaces")
        SQL_Special_Chars = AddBooleanOption(pre & "SpecialChars")

        pre = "SQL_Keyword_"
        SQL_Keyword_ForeColor = AddColorOption(pre & "ForeColor", System.Drawing.Color.Blue)
        SQL_Keyword_BackColor = AddColorOption(pre & "BackColor", System.Drawing.Color.White)
        SQL_Keyword_Bold = AddBooleanOption(pre & "Bold", True)
        SQL_Keyword_Italic = AddBooleanOption(pre & "Italic")

        pre = "SQL_String_"
        SQL_String_ForeColor = AddColorOption(pre & "ForeColor", System.Drawing.Color.DarkRed)
        SQL_String_BackColor = AddColorOption(pre & "BackColor", System.Drawing.Color.FromArgb(255, 255, 204))
        SQL_String_Bold = AddBooleanOption(pre & "Bold")
        SQL_String_Italic = AddBooleanOption(pre & "Italic")

        pre = "SQL_Number_"
        SQL_Number_ForeColor = AddColorOption(pre & "ForeColor", System.Drawing.Color.DarkRed)
        SQL_Number_BackColor = AddColorOption(pre & "BackColor", System.Drawing.Color.FromArgb(240, 240, 255))
        SQL_Number_Bold = AddBooleanOption(pre & "Bold")
        SQL_Number_Italic = AddBooleanOption(pre & "Italic")

        pre = "SQL_Comment_"
        SQL_Comment_ForeColor = AddColorOption(pre & "ForeColor", System.Drawing.Color.Green)
        SQL_Comment_BackColor = AddColorOption(pre & "BackColor", System.Drawing.Color.White)
        SQL_Comment_Bold = AddBooleanOption(pre & "Bold", True)
        SQL_Comment_Italic = AddBooleanOption(pre & "Italic", True)

        pre = "SQL_Operator_"
        SQL_Operator_ForeColor = AddColorOption(pre & "ForeColor", System.Drawing.Color.Black)
        SQL_Operator_BackColor = AddColorOption(pre & "BackColor", System.Drawing.Color.White)
        SQL_Operator_Bold = AddBooleanOption(pre & "Bold", True)
        SQL_Operator_Italic = AddBooleanOption(pre & "Italic")

        ' The registry prefix here is SQL_Column_, although the fields use Col. Stored settings
        ' and option-file lines must use the SQL_Column_ names, and the same applies to SQL_Table_
        ' for the Tab fields further down.
        pre = "SQL_Column_"
        SQL_Col_ForeColor = AddColorOption(pre & "ForeColor", System.Drawing.Color.Maroon)
        SQL_Col_BackColor = AddColorOption(pre & "BackColor", System.Drawing.Color.White)
        SQL_Col_Bold = AddBooleanOption(pre & "Bold")
        SQL_Col_Italic = AddBooleanOption(pre & "Italic", True)

        pre = "SQL_Table_"
        SQL_Tab_ForeColor = AddColorOption(pre & "ForeColor", System.Drawing.Color.Blue)
        SQL_Tab_BackColor = AddColorOption(pre & "BackColor", System.Drawing.Color.Yellow)
        SQL_Tab_Bold = AddBooleanOption(pre & "Bold", True)
        SQL_Tab_Italic = AddBooleanOption(pre & "Italic")

        SQL_ShowChangedLineIndicator = AddBooleanOption("ShowChangedLineIndicator", False, False)
        SQL_ChangedLineIndicatorColor = AddColorOption("ChangedLineIndicatorColor", System.Drawing.Color.DarkRed, False)

        pre = "Intellisense_"
        Intellisense_ShowTables = AddBooleanOption(pre & "ShowTables", True, False)
        Intellisense_ShowColumns = AddBooleanOption(pre & "ShowCols", True, False)
        ' Both bounds are zero, so MaxItems gets no range from this call. Its only non-default
        ' setting is False for database-specific.
        Intellisense_MaxItems = AddIntegerOption(pre & "MaxItems", 500, 0, 0, False)
        Intellisense_ShowVals = AddBooleanOption(pre & "ShowVals")
        Intellisense_ShowKeywordsOnTab = AddBooleanOption(pre & "ShowKeywords", True)

        SQL_Highlight_CurrentLine = AddBooleanOption("SQLHighlightLine", False, False)
        SQL_Highlight_CurrentLine_Colour = AddColorOption("SQLHighlightLineColor", System.Drawing.Color.Green, False)
        SQL_UseBlockSelection = AddBooleanOption("SQLUseBlockSelection", False, False)

        Use_Remoting = AddBooleanOption("UseRemoting", False, False)
        Remoting_Hostname = AddStringOption("RemotingHostName", "", False)
        DBTitle = AddStringOption("DBTitle", "<dbs>")

        QueryTimeOut = AddIntegerOption("QueryTimeOut", 0)

        LicenseServer = AddStringOption("LicenseServer", "", False)
        LicenseEnforcement = AddStringOption("LicenseEnforcement", "YY", False)

        grid_format_date = AddBooleanOption("GridFormatforDate")

        dbug_mode = AddBooleanOption("Dbug", False, False)
        DebugFileName = AddStringOption("DbugFile", "aqtdebug.txt", False)

        ' Inside the literal, the doubled quote becomes a single double-quote character in the
        ' default value.
        invalid_chars = AddStringOption("InvalidChars", " *.=-\()[]'&<>/$!@{},$""", False)

        grid_selection_fore = AddColorOption("GridSelForeColor", System.Drawing.Color.Black, False)
        grid_selection_back = AddColorOption("GridSelBackColor", System.Drawing.Color.LightGray, False)
        enable_drag_select = AddBooleanOption("DragSelect", True, False)
        grid_highlighted_row_color = AddColorOption("HighlightedRowColor", System.Drawing.Color.Yellow, False)
        grid_fixedcols_back = AddColorOption("FixedColBackColor", System.Drawing.Color.Wheat, False)
        grid_show_splitter = AddBooleanOption("ShowFixedColSplitter", True)

        dbadata_fontname = AddStringOption("DataFontName", "Verdana")
        dbadata_fontsize = AddIntegerOption("DataFontSize", 8)
        dbadata_fontscript = AddIntegerOption("DataFontGDI", 0)

        ApplicationCulture = AddStringOption("AppCulture", "", False)

        UseAlternateEncryption = AddBooleanOption("UseAltEncrypt", False, False)

        DisplayNumericAsDouble = AddBooleanOption("DisplayNumericAsDouble")

        AutoReconnect = AddIntegerOption("AutoReconnect")
        EnableMultResults = AddBooleanOption("EnableMultResults", True)
        EnableCheckForUpdates = AddBooleanOption("EnableCheckForUpdates", True, False)
        DoNotUseFilter = AddBooleanOption("DoNotUseFilter", False, False)
        WindowListBarCloseButton = AddBooleanOption("ShowCloseOnWindowListButtons", True, False)
        SQLShowDisplayButton = AddBooleanOption("ShowDisplayButtonOnTabs", False, False)

        UseOracleDBATables = AddBooleanOption("UseOracleDBATables")
        LayoutDirectory = AddStringOption("LayoutDirectory", "", False)
        MsgOnError = AddBooleanOption("MsgOnSQLError")
        sql_retain_comments_at_top = AddBooleanOption("SQLRetainCommentsAtTop")
        report_styles_directory = AddStringOption("ReportStylesDir", "", False)
        dbasql_use_queryname_in_toolbar = AddBooleanOption("SQLUseQueryName", False, False)
        support_unsigned_integers = AddBooleanOption("SupportUnsignedInteger", True)
        use_disk_cache_schemas = AddBooleanOption("UseDiskCacheSchemas")
        use_disk_cache_objects = AddBooleanOption("UseDiskCacheObjects")
        disk_cache_dir = AddStringOption("DiskCacheDirectory", get_default_directory("d") & "\cache", False)
        disk_cache_num_entries = AddIntegerOption("NumDiskCacheEntries", 10, 1, 1000)
        sql_parse_on_open_query = AddBooleanOption("ParseSQLOnOpenQuery", True)
        teradata_add_sample_clause = AddBooleanOption("TeradataAddSample")
        teradata_add_top_clause = AddBooleanOption("TeradataAddTop")
        bind_to_char_timestamp = AddBooleanOption("BindTimestampToChar")
        use_brak_for_noparm_proc = AddBooleanOption("UseBrakWithNoParmsProc")
        group_header_text = AddStringOption("GroupHeaderText", "", False)
        silent_activation = AddStringOption("SilentActivation", "", False)
        UseFKsInTableEdit = AddBooleanOption("UseFKsInTableEdit")
        NumberTabSearchCols = AddIntegerOption("NumberTabSearchCols", 5, 2, 20, False)
        ' The fourth argument is True, which sets Hidden. This option and the next are the only
        ' ones in the constructor created with Hidden set. Both exports skip them, but SaveOptions
        ' and LoadOptions still process them like any other option.
        activation_proxy = AddStringOption("ActivationProxy", "", False, True)
        activation_proxy_credentials = AddStringOption("ActivationProxyCredentials", "", False, True)
        SQLNumRecentEntries = AddIntegerOption("SQLNumRecentEntries", 10, 5, 100, False)
        RememberParms = AddBooleanOption("RememberParms", True, False)
        SQLAlwaysPromptForSave = AddBooleanOption("SQLAlwaysPrompt", False, False)
        RememberSchemaFilters = AddBooleanOption("RememberSchemaFilters", True)

        replace_hex00_char = AddStringOption("ReplaceHex00Char", " ", False)
        replace_nonprintable = AddBooleanOption("ReplaceNonPrintable", True, False)
        replace_nonprintable_chars = AddStringOption("ReplaceNonPrintableWith", "$(:)", False)
        paste_fix = AddBooleanOption("PasteFix", True)

        ' The local repository default is built from the user's Documents folder. A trailing
        ' backslash is added only when missing, so the result always has one separator: a
        ' Documents path of C:\Docs becomes C:\Docs\ followed by the literal.
        Dim defaultdir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If Not defaultdir.EndsWith("\") Then defaultdir = defaultdir & "\"
        defaultdir = defaultdir & "<repository>"
        DLEnableInterface = AddBooleanOption("DLEnableInterface", False, False)
        DLProfileName = AddStringOption("DLProfileName", "", False)
        DLExportMustUse = AddBooleanOption("DLExportMustUse", False, False)
        DLLocalDir = AddStringOption("DLLocalDir", defaultdir, False)
        DLDefaultMode = AddStringOption("DLDefaultMode", "createversion", False)
        DLPromptImportOptions = AddBooleanOption("DLPromptImport", False, False)
        DLShowImportProgressBox = AddBooleanOption("DLShowImportBox", True, False)

    End Sub

    ''' <summary>
    ''' Use this property rather than Vmaxrows when the row limit must respect regtype. The getter
    ''' returns the same option object, after possibly overwriting its value.
    ''' </summary>
    Public Property maxrows() As AQTOptionInteger
        Get
            Dim opt As AQTOptionInteger = Vmaxrows
            ' The VB And operator does not short-circuit, so all three comparisons are made. A
            ' regtype of R, X or an empty string leaves the stored value alone. Any other value
            ' sets the option's value to 50 on every read, on the object that Vmaxrows holds,
            ' before returning it.
            If regtype <> "R" And regtype <> "X" And regtype <> "" Then opt.value = 50
            Return opt
        End Get
        Set(ByVal value As AQTOptionInteger)
            ' The setter replaces the stored option object. The replacement is not added to
            ' optionlist, so loops that walk that collection still see the original object.
            Vmaxrows = value
        End Set
    End Property

    ''' <summary>
    ''' Creates a string option, appends it to optionlist and returns it, so that one call both
    ''' fills a field and registers the option for bulk operations. Duplicate names are not checked
    ''' here.
    ''' </summary>
    Friend Function AddStringOption(ByVal name As String, Optional ByVal defaultvalue As String = "", Optional ByVal CanBeDbsSpecificOption As Boolean = True, Optional ByVal Hidden As Boolean = False) As AQTOptionString
        Dim opt As AQTOptionString
        opt = New AQTOptionString(name, defaultvalue, CanBeDbsSpecificOption, Hidden)
        optionlist.Add(opt)
        Return opt
    End Function

    Friend Function AddBooleanOption(ByVal name As String, Optional ByVal defaultvalue As Boolean = False, Optional ByVal CanBeDbsSpecificOption As Boolean = True, Optional ByVal Hidden As Boolean = False) As AQTOptionBoolean
        Dim opt As AQTOptionBoolean
        opt = New AQTOptionBoolean(name, defaultvalue, CanBeDbsSpecificOption, Hidden)
        optionlist.Add(opt)
        Return opt
    End Function

    ''' <summary>
    ''' The default is accepted as Long but converted with CInt, so a default outside the Integer
    ''' range raises an overflow error here. A bound of zero counts as "not given", so zero can
    ''' never be set as a minimum or maximum through this helper.
    ''' </summary>
    Friend Function AddIntegerOption(ByVal name As String, Optional ByVal defaultvalue As Long = 0, Optional ByVal minvalue As Integer = 0, Optional ByVal maxvalue As Integer = 0, Optional ByVal CanBeDbsSpecificOption As Boolean = True, Optional ByVal Hidden As Boolean = False) As AQTOptionInteger
        Dim opt As AQTOptionInteger
        opt = New AQTOptionInteger(name, CInt(defaultvalue), CanBeDbsSpecificOption, Hidden)
        ' For example, the bounds (20, 0) set only MinValue = 20, and the bounds (0, 100) set only
        ' MaxValue = 100.
        If minvalue <> 0 Then
            opt.MinValue = minvalue
        End If
        If maxvalue <> 0 Then
            opt.MaxValue = maxvalue
        End If
        optionlist.Add(opt)
        Return opt
    End Function

    ''' <summary>
    ''' Unlike the other helpers, the default colour has no optional value and must always be
    ''' supplied.
    ''' </summary>
    Friend Function AddColorOption(ByVal name As String, ByVal defaultvalue As Color, Optional ByVal CanBeDbsSpecificOption As Boolean = True, Optional ByVal Hidden As Boolean = False) As AQTOptionColor
        Dim opt As AQTOptionColor
        opt = New AQTOptionColor(name, defaultvalue, CanBeDbsSpecificOption, Hidden)
        optionlist.Add(opt)
        Return opt
    End Function

    ''' <summary>
    ''' Fills every option from the registry and then applies overrides in a fixed order: registry
    ''' values, then set_options_fixed_new, then recomputed defaults, then forced and locked values.
    ''' Later steps win over earlier ones, so a forced value overrides whatever the registry held.
    ''' </summary>
    Public Sub LoadOptions()
        Dim opt As AQTOptionBase
        Try
            For Each opt In optionlist
                ' Each option reads itself from the same section that SaveOptions writes to.
                opt.LoadValue(registry_section)
            Next opt

            ' Runs after every option has its registry value and before defaults are recomputed.
            set_options_fixed_new()

            ' Must run after the load loop, because the cache directory default is derived from
            ' the DefDir value that was just loaded.
            Call SetDefaults()

            ' Uses the same test as the maxrows getter, but also locks the option, so
            ' LoadOptionsFromFile cannot change it afterwards.
            If regtype <> "R" And regtype <> "X" And regtype <> "" Then
                maxrows.value = 50
                maxrows.locked = True
            End If

            Dim temp As String
            ' A non-empty setting replaces the loaded driver list and locks it. An empty string
            ' means no override.
            temp = Get_Setting("Settings", "DriverList", "", True, True)
            If temp <> "" Then
                driverlist.value = temp
                driverlist.locked = True
            End If
            ' Each of these settings works the same way: only the exact value "Y" forces the
            ' option to True and locks it. Any other value, including an empty one, leaves the
            ' loaded value alone and does not unlock an option that is already locked.
            If Get_Setting("Settings", "Mode", "", True, True) = "Y" Then
                readonlymode.value = True
                readonlymode.locked = True
            End If
            ' This one only locks the driver list. The value stays whatever the registry or the
            ' DriverList override above gave it.
            If Get_Setting("Settings", "Drivers", "", True, True) = "Y" Then
                driverlist.locked = True
            End If
            If Get_Setting("Settings", "Admin", "", True, True) = "Y" Then
                adm_hide_adm.value = True
                adm_hide_adm.locked = True
            End If
            If Get_Setting("Settings", "Mode2", "", True, True) = "Y" Then
                disable_save_pwd.value = True
                disable_save_pwd.locked = True
            End If
            If Get_Setting("Settings", "Admin2", "", True, True) = "Y" Then
                disable_odbc_admin.value = True
                disable_odbc_admin.locked = True
            End If
            If Get_Setting("Settings", "Sysmon", "", True, True) = "Y" Then
                disable_sysmon.value = True
                disable_sysmon.locked = True
            End If

        Catch ex As Exception
            ' Any exception ends loading at the point it occurs, so the remaining steps, such as
            ' the locks, are skipped. The error is reported rather than raised to the caller.
            Call err_msg_simple("LoadOptions", Err.Description, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns one line per option whose value differs from its default, for saving or sharing
    ''' settings. Values are compared as strings through valueS and defaultval, so only a difference
    ''' in string form counts as a change.
    ''' </summary>
    Public Function ExportOptions() As String
        ExportOptions = ""
        Dim opt As AQTOptionBase
        Dim temp As String
        ' The export goes through the sorted form of the options, so the output order follows the
        ' sort rather than constructor order.
        For Each opt In optionlist_sorted()
            'export only those that have changed and that are not hidden
            If opt.valueS <> opt.defaultval And Not opt.Hidden Then
                temp = opt.ExportValue()
                ' A separator is added only between entries, so the result has no trailing CrLf.
                ' If nothing differs, the result is an empty string.
                If Len(ExportOptions) > 0 Then ExportOptions = ExportOptions & vbCrLf
                ExportOptions = ExportOptions & temp
            End If
        Next opt
    End Function
    ''' <summary>
    ''' Works like ExportOptions, but includes every option that is not hidden, whether or not it
    ''' has changed.
    ''' </summary>
    Public Function ExportAllOptions() As String
        ExportAllOptions = ""
        Dim opt As AQTOptionBase
        Dim temp As String
        For Each opt In optionlist_sorted()
            If Not opt.Hidden Then
                temp = opt.ExportValue()
                If Len(ExportAllOptions) > 0 Then ExportAllOptions = ExportAllOptions & vbCrLf
                ExportAllOptions = ExportAllOptions & temp
            End If
        Next opt
    End Function
    ''' <summary>
    ''' Writes every registered option to the registry section, including hidden options and options
    ''' still at their defaults.
    ''' </summary>
    Public Sub SaveOptions()
        Dim opt As AQTOptionBase
        For Each opt In optionlist
            opt.SaveValue(registry_section)
        Next opt
    End Sub
    ''' <summary>
    ''' Fills the combo with the sorted names of options that can be database-specific. The combo is
    ''' cleared first, so repeated calls do not pile up entries.
    ''' </summary>
    Public Sub LoadWinCombo(ByVal cmb As WinComboBox)
        Dim opt As AQTOptionBase
        Dim col As New Collection

        cmb.Items.Clear()
        'add those that can be database dependent
        For Each opt In optionlist
            If opt.CanBeDatabaseSpecificOption Then col.Add(opt.name)
        Next opt

        ' The sorted result replaces the local collection. optionlist itself is not re-sorted.
        col = collection_sort(col, True)
        Dim itm As String
        For Each itm In col
            ' Empty names are skipped so that the combo never shows a blank entry.
            If itm <> "" Then cmb.Items.Add(itm)
        Next
    End Sub
    ''' <summary>
    ''' Calls ResetValue on every registered option. Nothing is written to the registry until
    ''' SaveOptions runs.
    ''' </summary>
    Public Sub ResetOptions()
        Dim opt As AQTOptionBase
        For Each opt In optionlist
            opt.ResetValue()
        Next opt
    End Sub
    ''' <summary>
    ''' Clears each option's change flag, which is what GetChanges reads.
    ''' </summary>
    Public Sub ResetChanged()
        Dim opt As AQTOptionBase
        For Each opt In optionlist
            opt.ResetChanged()
        Next opt
    End Sub
    ''' <summary>
    ''' The order matters: resetting first means that the save writes default values over whatever
    ''' the registry held.
    ''' </summary>
    Public Sub DeleteOptions()
        ResetOptions()
        SaveOptions()
    End Sub
    ''' <summary>
    ''' Lists the changed options as name=value pairs, each followed by a space. For example, two
    ''' changes give "MaxRows=100 TimeOut=60 " with a trailing space. No changes give an empty
    ''' string.
    ''' </summary>
    Public Function GetChanges() As String
        Dim opt As AQTOptionBase
        GetChanges = ""
        For Each opt In optionlist
            If opt.changed Then
                GetChanges = GetChanges & opt.name & "=" & opt.valueS & " "
            End If
        Next opt
    End Function
    ''' <summary>
    ''' desc is always returned empty. type receives the OptionType of the first option whose name
    ''' matches keyname without regard to case, and stays empty when no option matches.
    ''' </summary>
    Public Sub get_key_type_desc_unused(ByVal keyname As String, ByRef desc As String, ByRef type As String)
        Dim opt As AQTOptionBase
        desc = ""
        type = ""
        For Each opt In optionlist
            If StrComp(opt.name, keyname, CompareMethod.Text) = 0 Then
                type = opt.OptionType
                Exit Sub
            End If
        Next opt
    End Sub
    Public Function get_option_with_desc_unused(ByVal desc As String) As AQTOptionBase
        get_option_with_desc_unused = Nothing
    End Function
    ''' <summary>
    ''' Finds an option by name without regard to case and returns the first match in constructor
    ''' order, or Nothing when none matches.
    ''' </summary>
    Public Function get_option_with_name(ByVal name As String) As AQTOptionBase
        get_option_with_name = Nothing
        ' An empty name returns Nothing at once, without scanning.
        If name = "" Then Exit Function
        Dim opt As AQTOptionBase
        For Each opt In optionlist
            If StrComp(opt.name, name, CompareMethod.Text) = 0 Then
                get_option_with_name = opt
                Exit Function
            End If
        Next opt
    End Function

    ''' <summary>
    ''' Applies lines of the form name=value, optionally followed by ;locked, from a file. Lines
    ''' whose name matches no option are ignored. Options that are already locked keep their value,
    ''' and the file cannot unlock them.
    ''' </summary>
    Public Sub LoadOptionsFromFile(ByVal fname As String)
        ' Any error jumps to the handler and ends the whole import, so lines after the failing one
        ' are not applied. Values applied before the error stay in place.
        On Error GoTo Handler

        Dim line As String, opt As AQTOptionBase
        Dim opt_name As String = "", opt_value As String = "", temp As String = ""
        Dim str0 As String = "", str1 As String = ""
        For Each line In read_file_lines(fname)
            str0 = "" : str1 = ""
            ' For example, the line "MaxRows=100;locked" first splits at ";" into "MaxRows=100"
            ' and "locked", then at "=" into the name MaxRows and the value 100. A line without
            ' ";" leaves str1 empty.
            Call split_two(line, ";", str0, str1, True)
            Call split_two(str0, "=", opt_name, opt_value, True)
            For Each opt In optionlist
                ' The name is compared with =, not with the text-mode StrComp that the lookup
                ' functions use.
                If opt.name = opt_name Then
                    ' The locked check comes before the assignment, so values forced by
                    ' LoadOptions or by an earlier locked line in the file survive.
                    If Not opt.locked Then
                        opt.valueS = opt_value
                        ' The keyword is compared in lower case, so Locked and LOCKED also lock
                        ' the option. Locking happens only together with a value change on this
                        ' line.
                        If str1.ToLower() = "locked" Then opt.locked = True
                    End If
                    ' Stops at the first option with that name, so at most one option is set per
                    ' line.
                    Exit For
                End If
            Next
        Next

        Exit Sub
Handler:
        Call err_msg_simple("LoadOptionsFromFile", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Same search as get_option_with_name, without regard to case and returning the first match,
    ''' but without the early exit for an empty name: an empty name is compared against every
    ''' option.
    ''' </summary>
    Public Function get_option_from_name(ByVal optname As String) As AQTOptionBase
        Dim opt As AQTOptionBase
        For Each opt In optionlist
            If StrComp(opt.name, optname, CompareMethod.Text) = 0 Then
                Return opt
            End If
        Next opt
        Return Nothing
    End Function

#Region "private_functions"
    ''' <summary>
    ''' Used only by the two export functions; optionlist itself keeps constructor order.
    ''' </summary>
    Private Function optionlist_sorted() As Collection
        optionlist_sorted = collection_sort2(optionlist, True)
    End Function
    ''' <summary>
    ''' Recomputes the disk cache directory's default from the current DefDir value. For example,
    ''' with DefDir loaded as C:\Work, the default becomes C:\Work\cache, and the value follows it
    ''' only if it was still at its default.
    ''' </summary>
    Public Sub SetDefaults()
        SetDefaultOne(disk_cache_dir, defdir.value & "\cache")
    End Sub
    'set the default value (and the current value, if no value specified yet)
    '(e.g., default cache directory)
    Private Sub SetDefaultOne(ByVal optio As AQTOptionBase, ByVal defval As String)
        ' IsDefault is checked before defaultval is replaced. A user-chosen value is kept, but the
        ' default still changes, which affects the value-versus-default test in ExportOptions.
        If optio.IsDefault Then optio.valueS = defval
        optio.defaultval = defval
    End Sub
#End Region
End Class
