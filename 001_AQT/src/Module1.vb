' Holds the application's shared global state as Public module fields: fixed-size work arrays,
' option and registration flags, form-to-form return values, message and keyword constants, and
' ODBC information-type codes. Forms and other modules read and write these fields directly, so no
' field has an owner, the last writer's value wins, and values live for the whole run. The module
' also declares Win32 and ODBC installer entry points, and provides helpers that launch an
' external program with or without waiting. check_date_expired re-runs the trial and registration
' checks; it can end the process or drop a licence to the evaluation row cap.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Xceed.Grid
Imports System.Threading
Imports Syncfusion.XlsIO
Imports Microsoft.Office.Interop
Imports System.Management

Partial Module Module1
    ''' <summary>
    ''' VB array bounds are inclusive upper bounds, so lstsql_array and lstop_array each have 31
    ''' slots, 0 to 30. Indexing past 30 throws IndexOutOfRangeException.
    ''' </summary>
    Public lstsql_array(30) As String
    Public lstop_array(30) As String
    ''' <summary>
    ''' msgflag has 11 entries (0 to 10) and Parms has 10 (0 to 9). Loops over them must use these
    ''' bounds, not a count of 10 for both.
    ''' </summary>
    Public msgflag(10) As Boolean
    Public Parms(9) As String
    ''' <summary>
    ''' The index arrays indkeyname, coldbnum, indnum, pkname, indunique, index_tabname,
    ''' index_dbname, and tabinfo on the lines below, all use upper bound 4. That gives five slots,
    ''' 0 to 4, matching NUMCOLSLOTS. indname's second bound of 40 matches NUMINDEXCOLS, so each
    ''' slot holds up to 41 names (0 to 40). If a constant changes, these declarations must change
    ''' with it.
    ''' </summary>
    Public indkeyname(4) As String
    Public indname(4, 40) As String
    Public coldbnum(4) As Short
    Public indnum(4) As Short
    Public pkname(4) As String
    Public indunique(4) As Boolean
    Public index_tabname(4) As String
    Public index_dbname(4) As String
    ''' <summary>
    ''' query_results_basic is a fixed 11 by 11 grid (0 to 10 on each axis). The dynamic
    ''' query_results declared further down is instead Nothing until it is ReDim'd.
    ''' </summary>
    Public query_results_basic(10, 10) As String
    ''' <summary>
    ''' syntax_words has 101 entries (0 to 100). fwords and rwords have 11 each.
    ''' </summary>
    Public syntax_words(100) As String
    Public fwords(10) As String
    Public rwords(10) As String
    ''' <summary>
    ''' window_info has 41 slots (0 to 40). Each element is an AQTWindowInfo value or reference,
    ''' depending on how that type is declared.
    ''' </summary>
    Public window_info(40) As AQTWindowInfo
    Public tabinfo(4) As table_info
    Public parmval(20) As String
    Public sendto(10) As sendto_type
    ''' <summary>
    ''' sql_tab_pkcols is 21 by 21 (0 to 20 on each axis). sql_where_ops and seltabs also have 21
    ''' slots, so counters such as sql_where_ops_count and seltabsnum must not pass 20 when used as
    ''' indexes.
    ''' </summary>
    Public sql_tab_pkcols(20, 20) As String
    Public sql_where_ops(20) As String
    Public seltabs(20) As seltab_type
    ''' <summary>
    ''' Equals the upper bound 4 of the index arrays above. A loop written For i = 0 To NUMCOLSLOTS
    ''' therefore visits exactly five slots.
    ''' </summary>
    Public Const NUMCOLSLOTS As Short = 4


    Public SQLHistory As SQL_History
    Public dbenv As aqtdbinterface.aqtdbenv

    Public uses_large_fonts As Boolean
    ''' <summary>
    ''' Like every Collection field here, this is Nothing until some code assigns New Collection. VB
    ''' Collection items are indexed from 1, not 0.
    ''' </summary>
    Public fonts_changed As Collection

    Public audit As AQTAuditInfo

    Public sql_toolbar_onerow As Boolean
    Public sql_toolbar_width As Integer 'pixels

    Public aqtver As String
    Public date_expiry_checked As Date

    Public global_errors As String

    Public mdimax As Boolean

    Public ProcHistory As proc_history_type
    Public procparmnum As Short
    Public procparmnum_disp As Short
    Public procname As String
    Public procnamefull As String
    Public procretval As Boolean
    Public proc_db As AQTDatabase
    Public appdir As String
    Public helpfile As String
    Public startupmsg As String
    Public startupdisp As String
    Public HaveDoneChartMessage As Boolean
    Public dbatab_seq As Short
    Public dbasql_seq As Short
    Public dbaqb_seq As Short
    Public dbamon_seq As Short
    Public dbaoraout_seq As Short
    Public dbachart_seq As Short
    Public dbadata_seq As Short
    ''' <summary>
    ''' This Encoding stays Nothing until assigned. Any conversion that uses it must run after that
    ''' assignment, or it throws NullReferenceException.
    ''' </summary>
    Public enc_8bit_Ascii As System.Text.Encoding
    Public FirstTimeAQTRun As Boolean

    'this variable is used to stop invalid characters being entered in the filter dialogue
    Public invalid_chars As String
    ''' <summary>
    ''' An unsized array is Nothing until assigned. Code that loops over it must test for Nothing
    ''' first.
    ''' </summary>
    Public nonprint_chars() As Char
    Public aqtlic_coll As Collection
    Public finddata_filename As String

    ''' <summary>
    ''' Ten million rows and one hundred thousand columns each fit in Integer. Their product
    ''' (10,000,000 x 100,000 = 10^12) would overflow Integer, so any size computed from both needs
    ''' Long.
    ''' </summary>
    Public Const MAXROWSLIMIT As Integer = 10000000
    Public Const MAXCOLSLIMIT As Integer = 100000
    Public Const aqtcomm As String = "--aqt"
    Public Const AQTFILE As String = "<aqtfile>"
    ''' <summary>
    ''' Inside a VB string literal, a doubled quote is an escaped quote, so DQUOTE is one
    ''' double-quote character. SQUOTE is one apostrophe.
    ''' </summary>
    Public Const DQUOTE As String = """"
    ''' <summary>
    ''' check_date_expired writes this value (50) into opt.maxrows when a registered licence falls
    ''' back to evaluation mode.
    ''' </summary>
    Public Const EVALROWS As Integer = 50
    Public Const SQUOTE As String = "'"
    ''' <summary>
    ''' Both choices sit in one comma-separated string. Code that needs them separately has to split
    ''' on the comma.
    ''' </summary>
    Public Const YN As String = "YES,NO"
    Public Const AUTO_Renamed As String = "(auto)"
    Public Const WINWHITE As Integer = 80000005
    Public Const ZALVITRA As String = "Zalvitra"
    Public Const OPTIONS As String = "Options"
    Public Const FONTS As String = "Fonts"
    Public Const INIFILES As String = "Inifiles"
    Public Const SETTINGS As String = "Settings"
    Public Const CPRINT As String = "Print"
    Public Const SCREENPOS As String = "Screen Positions V9"
    Public Const NONAME As String = "(noname)"

    Public pivot_options As pivot_options_type

    Public xdb_join As xdb_join_type

    Public stmt_types As Collection

    Public pass_where_return As Boolean
    Public pass_where_action As String
    Public sql_newtab_return As Short
    Public dbajoin_return As Boolean
    Public sql_gui_closing As Boolean
    Public sql_where_ops_count As Short

    'syntax for dbanewtab in the comma-delim syntax
    Public dbanewtab_comfrom As String

    Public sql_linestyle As Boolean
    Public sql_joinlines As Boolean
    Public opt_chgtabs As Boolean

    'flagging that GUI is setting up the DB tabs
    Public gui_setting_up As Boolean

    Public old_screen_msgid As String

    Public tabnum As Short
    Public seltabsnum As Short
    Public savesql As String

    Public f_keys As Collection
    Public fk_tabname As String
    Public fk_dbname As String

    Public history_error As String

    Public ix_schema As String
    Public ix_dbname As String
    Public ix_tabname As String
    Public ix_list As Collection
    Public history_filename As String
    Public history_filename_proc As String

    ''' <summary>
    ''' These fields hold references to UI objects. The objects stay reachable until the fields are
    ''' overwritten or set to Nothing, even after their windows close.
    ''' </summary>
    Public last_window_created As dbadata
    Public last_tab_created As TabPage
    ''' <summary>
    ''' These are plain Boolean flags with no locking. Any code or thread in the process sees and
    ''' changes the same value.
    ''' </summary>
    Public abort As Boolean
    Public abort2 As Boolean
    Public pause As Boolean
    Public formload As String
    Public parms_done As String

    Public dbug As Boolean
    Public savepatt As String
    Public dbasave_ok As Boolean
    Public dbasave_runfromfile As Boolean
    Public dbasave_fname As String
    Public dbasave_numfiles As Short
    Public dbasave_multfiles As String
    ''' <summary>
    ''' The parms_* and sql_parms_* arrays are unsized and remain Nothing until ReDim. Reading an
    ''' element before that throws NullReferenceException.
    ''' </summary>
    Public parms_desc() As String
    Public parms_value() As String
    Public parms_type() As String
    Public parms_len() As Integer
    Public parms_dropdown() As String
    Public parms_filedir() As String
    Public parms_filetype() As String
    Public sql_parms_value() As String
    Public sql_parms_ptype() As Short
    Public sql_parms_dtype() As String
    Public numparms As Short
    Public sql_gotparms() As Integer
    Public sql_gotsomeparms As Boolean
    Public x As Short
    Public opt_flag As String
    Public optmdialign As Short
    Public optmdisize As Short
    Public oldoptmdialign As Short
    Public optmwrap As Boolean
    Public optmdishrink As Boolean
    Public optmdicap As Short
    Public opt_display_windowlist_icon As Boolean
    Public outlen As Short
    Public flag1 As Boolean
    ''' <summary>
    ''' check_date_expired tests this for "F", "R" and "X", and rewrites "R" or "X" to "F" on
    ''' downgrade.
    ''' </summary>
    Public regtype As String
    Public regnameU As String
    Public regname As String
    Public regnameV As String
    Public reg_trial_expiry_date As Date
    Public version_trial_expired As Boolean
    Public regnameU_expired As Boolean
    Public regname_expired As Boolean
    Public regnameV_expired As Boolean
    Public regkeyU As String
    Public regkey As String
    Public regkeyV As String
    ''' <summary>
    ''' check_date_expired reads this right after calling get_trial_days and ends the program when
    ''' it exceeds 90.
    ''' </summary>
    Public regtdays As Short
    Public regdate As Integer
    Public reghashU As String
    Public reghash As String
    Public reghashV As String
    Public usercode As String
    Public syscode As String
    Public dbamsg_height As Short
    Public dbamsg_width As Short
    Public words() As String
    Public words_count As Short
    Public gotparms As Boolean
    Public dbamsgwrap As Boolean
    Public binstart As String
    Public binend As String
    Public copycoldelim As String
    Public copyrowdelim As String
    Public copyhead As Short
    Public copytype As Short
    Public copysgrid As Xceed.Grid.GridControl
    Public copyquote As Short
    Public copyoptions_changed As Boolean
    Public copyoptions_replacex00 As Boolean
    Public copyoptions_transpose As Boolean

    Public msgfilename As String
    Public genfilename As String
    Public pk_tabname As String
    Public pk_dbname As String
    Public wintempdir As String

    ''' <summary>
    ''' A two-dimensional array declared with no bounds is Nothing until ReDim. ReDim Preserve can
    ''' grow only its last dimension, so rows must be on the second index if rows are appended with
    ''' Preserve.
    ''' </summary>
    Public query_results(,) As String
    Public query_colnames() As String
    ''' <summary>
    ''' These counters are Short, so each holds at most 32,767.
    ''' </summary>
    Public query_results_rows As Short
    Public query_results_cols As Short
    Public query_results_limit As Short
    Public query_results_rows_basic As Short
    Public query_results_cols_basic As Short
    Public proc_sql As String
    Public proc_rc As Short
    Public modjoinno As Short
    Public dbasqlcol_calltype As String
    Public getsavedquery As String
    Public dbarowcol_h As Short
    Public dbarowcol_w As Short
    Public lastop As String
    Public laststmt As Integer
    Public dbasource_text As String
    Public sql_layoutfile As String

    Public monclosemsg As Boolean
    Public default_ini As Collection
    Public tablesonly As Boolean
    Public doexit As Boolean
    ''' <summary>
    ''' These fields hold Excel interop COM objects. An object referenced here stays alive, along
    ''' with the Excel process behind it, for as long as the field points at it.
    ''' </summary>
    Public xw As Excel.Workbook
    Public xa As Excel.Application
    Public xlalreadyopen As Boolean
    Public xlfirsttime As Boolean
    Public prevop As String
    Public prevlevel As Short
    Public showhelper As Boolean
    Public errcode As String
    Public errmsg As String
    Public comresult As String
    Public dbanewtab_tabonly As Boolean
    Public dbanewtab_schemaonly As Boolean
    Public dbanewtab_type As String
    Public dbanewtab_dbname As String
    Public dbanewtab_tabname As String
    Public dbanewtab_query As String
    Public dbanewtab_schema As String
    Public dbanewtab_db As AQTDatabase
    Public dbanewtab_tablelist As String
    Public dbanewtab_tabname_quoted As String
    Public dbanewtab_tname As String
    Public dbanewtab_schema_id As String
    Public dbanewtab_tabname_id As String
    Public dbanewtab_show_objects As Boolean

    Public seljoins As Collection

    Public msgboxshowlen As Boolean
    Public xgPG As Xceed.Grid.GridControl
    Public dbarowcol_return As Boolean
    Public dbarowcol_val As String
    Public dbarowcol_selected_fromlist As Boolean
    Public datasearch_string As String
    Public datasearch2_string As String
    Public datasearch_style As Short
    Public datasearch_return As Short
    Public search_string As String
    Public search_case As Integer
    Public search_fwd As Integer
    Public search_whole As Integer
    Public search_return As Boolean
    Public search_repl As Boolean
    Public find_sql As dbasql

    Public syntax_numtabs As Short
    Public syntax_tabs As Short
    Public syntax_autoindent As Short

    Public include_fname As String
    Public include_delim As String
    Public batch_delim As String

    Public dbapk_return As Boolean

    Public dbatabexp_ok As Boolean

    Public function_name As String
    Public get_directory_init As String

    Public beta_tester As Boolean

    Public CurrentUserRegName As String
    Public LocalMachineRegName As String

    Public xgRelLoading As Boolean


    ''' <summary>
    ''' check_date_expired writes opt.maxrows.value. opt must therefore be assigned before that
    ''' check runs, or the write throws NullReferenceException.
    ''' </summary>
    Public opt As AQTGlobalOptions
    Public OptionProfiles As Collection 'array of options - selection index, name, option class for completion
    Public OptionProfiles_Locked As Boolean
    Public optexpldet As Boolean
    Public optexpldetpos As Integer
    Public opt_backimage As String
    Public optauthname As String
    Public opt_num_recent_databases As Short
    Public optsql_listboxpos As Short
    Public optsql_showdata As Boolean 'if true, an answer to the sql statement will be returned
    Public optsql_changed As Boolean 'if true, the maximum number of characters per cell has been changed
    Public optsql_linenumbers As Boolean 'if true, line numbers will be displayed in the sql editor
    Public optsql_wrapmode As Boolean 'if true, the SQL editor text will be wrapped to the window
    Public optsql_tab As Short 'specifies number of characters on tabs for sql editor
    Public opt_always_prompt As Short 'if true, the DB signon window will always be displayed at startup 0/1
    Public opt_use_xp_toolbar As String 'if true, the SQL editor toolbar will appear above the window, o/w ajacent to table window
    Public opt_always_use_period_delim As Boolean 'decimal separator  true for set dec-point to expect .'s for decimal separators
    Public optsql_cols_sorted As Short 'if true, columns in sql table window are sorted by name
    Public optcompdbs As String
    Public optcomp_compareby As Short
    Public opt_enable_parms As Boolean
    Public opt_parms_char As String
    Public opt_fixed_options As String
    Public optsavesorted As Boolean
    Public optsavesortkey As Short 'sort directory tree by name or date modified
    Public optsavesortorder As Short 'sort order for directory tree
    Public opt_plain_menus As Boolean 'controls if menus have pictures or not
    Public opt_log_show_state As Boolean 'default for Log Show State dialogue - true or false
    Public opt_log_show_num As Boolean 'default for Log Show State # of statements - true or false
    Public opt_script_blank As Boolean 'default for Script Blank dialogue - true or false
    Public opt_errcodes As String 'the list of error codes to append to the user messages text in preferences > user messages
    Public got_errcodes As Boolean 'used to determine if errcodes has already been copied into errmsg

    Public history_filename_new As String 'explorer to filename for hist file
    Public history_filename_proc_new As String 'explorer to filename for hist file
    Public history_filename_DL As String
    Public history_filename_proc_DL As String
    Public hist_show_sql As String

    Public pivot_file As String

    Public optexp_simple_menus As Boolean 'controls if the explorer menus are simple or full
    Public optexp_admin_toolbar_location As String

    'the default language - read in during AQT startup - to set to the user's actual language
    Public CurrentCulture As System.Globalization.CultureInfo

    'the last type of Excel file opened in SaveAS - used to set default file type for the next save
    Public LastExcelFileType As String
    Public LastExcelFileTypeLoad As String
    Public ClosingAQT As Boolean

    'recent databases - collection. Key = name
    Public recentdbs As Collection

    Public regstartkeyU As Double
    Public regstartkey As Double
    Public regstartkeyV As Double
    Public numprefs As Short
    Public regcarryU As Double
    Public regcarry As Double
    Public regcarryV As Double
    Public db_comp As AQTDatabase
    Public title_comp As String
    Public schema_comp As String
    Public tabname_comp As String
    Public realuser As String
    Public signon_uid As String
    Public signon_pwd As String
    Public signon_dbs As String
    Public quotestrings As Boolean
    Public txtdetail As String
    Public part1V As Double
    Public part1U As Double
    Public part1 As Double
    Public part2 As Double
    Public part2U As Double
    Public part2V As Double
    Public new_smode As String
    Public query_sql As String
    Public msgbox_fontname As String
    Public msgbox_fontsize As Short
    Public sql_fontname As String
    Public sql_fontsize As Short
    Public sql_fontbold As Boolean
    Public savedirs As Collection
    Public savetabs As Collection
    Public saveinsert_fname As Collection
    Public savequerys As Collection
    Public philc As Boolean
    Public dbugfile As String
    Public doing_click As Boolean
    Public colinfo_err As String
    ''' <summary>
    ''' Matches indname's second bound, so loops For j = 0 To NUMINDEXCOLS stay inside that array.
    ''' </summary>
    Public Const NUMINDEXCOLS As Integer = 40
    Public colinfo_lastslot As Short
    Public days_left_in_ee_trial As Short
    Public sql_keywords_file As String
    Public sql_keywords_Intell_file As String
    Public Const SECMSG As String = "For security reasons, this function can not be run"
    Public ExitCode As Integer

    'structure to save last query parameters
    Public frmquery_savespecs(,) As String
    Public frmquery_tabname As String
    Public frmquery_query As String
    Public frmquery_CloseOnSearch As Boolean

    Public dbadate_result As String

    Public last_save_time As Double
    Public background_picture As String

    Public reg_start_date As String

    Public fname_export As String

    Public last_query_results() As String
    Public last_parms() As String
    Public dbatab_dividorpos1 As Integer
    Public dbatab_dividorpos2 As Integer
    Public licensed_for_this_release As Boolean

    'the icons used for OK and cancel (buttons 0 and 1 in dw's below)
    Public bmok As System.Drawing.Bitmap
    Public bmcan As System.Drawing.Bitmap
    ''' <summary>
    ''' A Bitmap field keeps its GDI resources until it is disposed or collected. Replacing one
    ''' without disposing the old image leaves the old resources waiting for collection.
    ''' </summary>
    Public bmtab1 As System.Drawing.Bitmap
    Public bmtab2 As System.Drawing.Bitmap

    'global variables for Log file
    Public dbalog_file As Boolean
    Public dbalog_run As Boolean
    Public dbalog_fname As String
    Public dbahist_return As Boolean

    'set by compare form when record selected and OK clicked
    Public dbacompform_f As dbadata

    Public dbaselrel_return As QTabJoin
    Public Const SYSTEM_BUSY As String = "Note: the system is busy - please wait"
    Public dbarename_file As String
    Public dbatabfilt_value As String
    Public Const READONLY_MSG As String = "Cannot save a Read Only file"
    Public Const AQTNULL As String = "NULL"
    Public Const FUNC_NOT_AVAIL As String = "Function not available"
    Public sqlexec_numrows As Integer
    Public diagrec As String
    Public dodiag As Boolean
    Public lobfileseq As Short
    Public lobfiledir As String
    Public copylobdir As String
    Public batchmode As Boolean
    Public batch_setexitcode As Boolean
    Public batchlog As String
    Public startup_dbs As String
    Public batchfile As String
    Public batchoption As String
    Public batch_fdir As String
    Public startupmode As Short
    Public startupfile As String
    Public oem_mode As Boolean
    Public batchapp As String
    Public batchfilein As String
    Public batchfileout As String
    Public batchfileintime As String
    Public changeconfig As Boolean
    Public changeadmconfig As Boolean
    Public errplace As String
    Public sortmsg As String
    Public setting_up As String
    Public numtabs As Short
    Public Const PK_MSG As String = "Could not find the Primary Key for "
    Public Const AQTNULLB As String = "(null)"
    Public Const EDITION As String = "Edition"
    Public Const EXTENDED As String = "Extended"
    Public Const STANDARD As String = "Standard"
    Public Const EVALUATION As String = "Evaluation"
    Public Const REG_ALPHA As String = "NTKMLQGUZBORYHFCXASPJEVDIW"
    Public Const BLANK As String = " "
    Public Const SEMI As String = ";"
    Public Const PARM_MSG As String = "Parameters have not been enabled. Click on Tools > Parameters (in the Run SQL window) to do this"
    Public Const AQT_DATE As String = "DATE"
    Public Const AQT_TIME As String = "TIME"
    Public Const AQT_TIMESTAMP As String = "TIMESTAMP"
    Public Const AQT_SELECT As String = "select"
    Public Const AQT_FILEOPEN As String = "FILEOPEN"
    Public Const AQT_FILESAVE As String = "FILESAVE"
    Public Const REG_EXPIRED_MSG As String = "AQT has exceeded the trial period and has ceased working. "

    Public Const TEMP_REG As String = "TEMP-"
    Public Const REGISTER As String = "Register"
    Public Const NUM_ACTIVATION_SLOTS As Short = 20

    Public Const FAVORITES As String = "Favorites"
    ''' <summary>
    ''' A zero of the Integer type that the Declare functions below use for handle and pointer
    ''' arguments.
    ''' </summary>
    Public Const NULLPTR As Integer = 0

    ''' <summary>
    ''' GetUserNameA is the ANSI form. lpBuffer must be pre-filled to nSize characters, for example
    ''' Space(256) with nSize = 256, because the API writes into that space. On return, nSize holds
    ''' the length including the terminating null, so the name is the first nSize - 1 characters.
    ''' </summary>
    Declare Function getusername Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    ''' <summary>
    ''' Blocks the calling thread until the handle becomes signalled or dwMilliseconds pass. Passing
    ''' INFINITE waits with no timeout.
    ''' </summary>
    Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' Returns zero on failure. To wait on the process, dwDesiredAccess must include SYNCHRONIZE.
    ''' Each non-zero handle returned must be passed to CloseHandle once done.
    ''' </summary>
    Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    ''' <summary>
    ''' Delegates to Thread.Sleep, which blocks the current thread. On the UI thread, the window
    ''' neither repaints nor handles input for the whole interval.
    ''' </summary>
    Sub Sleep(ByVal dwMilliseconds As Integer)
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub
    ''' <summary>
    ''' ShellExecuteA returns a value above 32 on success. A value of 32 or less is an error code.
    ''' </summary>
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal loperation As String, ByVal lpfile As String, ByVal lpparameters As String, ByVal lpdirectory As String, ByVal nshowcmd As Integer) As Integer
    ''' <summary>
    ''' The API writes the path into a preallocated lpBuffer of nBufferLength characters and returns
    ''' its length. A returned length larger than nBufferLength means the path did not fit and
    ''' nothing usable was written.
    ''' </summary>
    Declare Function GetTempPath Lib "kernel32.dll" Alias "GetTempPathA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    ''' <summary>
    ''' Reads the error record numbered iError, counting from 1, left by the last ODBC installer
    ''' call. lpszErrorMsg must be pre-sized to cbErrorMsgMax characters, and pcbErrorMsg receives
    ''' the message length.
    ''' </summary>
    Declare Function SQLInstallerError Lib "ODBCCP32.DLL" (ByVal iError As Integer, ByRef pfErrorCode As Integer, ByVal lpszErrorMsg As String, ByVal cbErrorMsgMax As Integer, ByRef pcbErrorMsg As Integer) As Integer
    Public hostname As String
    Public cpuID As String
    Public dec_delimiter_is_comma As Boolean
    Public dtype As String
    Public last_result As String
    Public DB_Groups As AQTDBGroups
    Public Databases As AQTDatabases
    Public DatabaseGroups As Collection
    Public datafindopt As datafindoptions
    Public DLIM As Integer
    Public Temp As String
    Public rc As Short
    Public return_parms As String
    Public Const AQT_DISTINCT As String = "DISTINCT"
    Public Const AQT_PUBLIC As String = "PUBLIC"
    Public Const AQT_SQL As String = "sql"
    Public Const AQT_QUERY As String = "query"
    Public Const AQT_XCF As String = "xcf"
    Public Const AQT_GRD As String = "grd"
    Public Const AQT_SCHEMA As String = "schema"
    Public Const AQT_FILTER_MSG As String = "Double-click for a larger filter window"
    Public Const AQT_SCHEMA_MSG As String = "Select a schema from the drop-down box, or enter a new one"
    Public Const AQT_DBATAB As String = "dbatab"
    Public Const AQT_DBASQL As String = "dbasql"
    Public Const AQT_DBADATA As String = "dbadata"
    Public Const AQT_DBAGUI As String = "dbagui"
    Public Const AQT_DBAFIND As String = "dbafind"
    Public Const AQT_ADMMON As String = "admmon"
    Public Const AQT_MSG_HIGHLIGHT As String = "---------->"
    Public Const PERC As String = "%"

    '20110202 - these are used in Search Data to determine how to handle the query
    Public Const AQT_CONTAINS As String = "CONTAINS"
    Public Const AQT_IN As String = "IN"
    Public Const AQT_BETWEEN As String = "BETWEEN"
    Public Const AQT_STARTS_WITH As String = "STARTS WITH"
    Public Const AQT_ENDS_WITH As String = "ENDS WITH"
    Public Const AQT_PERCENT As String = "Percent"
    Public Const AQT_EXISTS As String = "EXISTS"
    Public Const AQT_LIKE As String = "LIKE"

    Public Const JOINTYPE_INNER As String = "Inner"
    Public Const JOINTYPE_LEFT As String = "Left"
    Public Const JOINTYPE_RIGHT As String = "Right"
    Public Const JOINTYPE_FULL As String = "Full"

    Public Const FILTER_MSG As String = "Filter objects"
    Public Const FILTERS_MSG As String = "Filter schemas"

    Public Const AQTGO As String = "go"

    Public Const DB_NOTHING As String = "No database connection"
    Public Const DBOBJ_NOTHING As String = "Not connected"

    Public Const QUERY_BLANK As String = "Query is blank"

    Public Const AQT_ACTIVATED As String = "Activated"
    Public Const AQT_NOTACTIVATED As String = "Not activated"
    Public Const AQT_PAUSE As String = "Pause"
    Public Const AQT_RESUME As String = "Resume"

    Public Const MSGRESYNC As String = "--Note: AQT is unable to generate the SQL for the following change"

    ''' <summary>
    ''' In .NET format strings MM is the month and mm is minutes, so this pattern formats the 5th of
    ''' March as yyyy-03-05. Changing the letter case changes the meaning.
    ''' </summary>
    Public Const AQT_YMD As String = "yyyy-MM-dd"

    Public Const DEFAULT_FONT As String = "Verdana"

    'used by dbagui
    Public Const NOT_SIGNED_ON As String = "You are not signed onto database "
    Public Const ADM_CANT_FIND_DEFN As String = "AQT admin component cannot find definition of object "
    Public Const DL_MSG1 As String = "Unable to activate Document Locator"
    Public Const DL_MSG2 As String = "Cannot connect to the Document Locator repository "
    Public Const DL_MSG3 As String = "The file that you have selected is not managed by Document Locator.  Please select another file and retry."

    Public ddlfname As String
    Public ddlouttype As String
    Public ddldir As String
    Public ddlmask As String
    Public ddlopt As ddl_options
    Public loaddatagrid As Boolean
    Public regkey1 As String
    Public regkey2 As String

    Public batch_stoponerror As Boolean
    Public fd_start As Integer
    Public copymsg As String
    Public nonreg_msg As String
    Public unreg As String
    Public unreg2 As String

    Public printtit As String
    Public outseq As Short
    Public outnumrows As Integer

    Public Const HIST_SEARCH As String = "Search Table"
    Public Const HIST_SQL As String = "SQL"
    Public Const HIST_QB As String = "Query Builder"
    Public Const HIST_UPD As String = "Row Update"
    Public Const HIST_EDIT As String = "Inline Edit"
    Public Const HIST_SCRIPT As String = "Script"
    Public Const HIST_FIND As String = "Find Data"
    Public Const HIST_LINK As String = "Link Table"

    Public ddlschema As String
    Public copy_msg As String
    Public sqlfilter As String
    Public osqlfilter As String

    Public get_vals_db As AQTDatabase
    Public get_vals_tname As String
    Public get_vals_cname As String
    Public get_vals_where As String
    Public get_vals_val1 As String
    Public get_vals_val2 As String
    Public get_vals_opt As Short
    Public get_vals_numitems As Integer
    Public get_vals_coltype As String

    'toolstrip color variables
    Public TS_SelectColor As System.Drawing.Color
    Public TS_SelectColorBorder As System.Drawing.Color
    Public TS_CheckedColor As System.Drawing.Color
    Public TS_CheckedColorBorder As System.Drawing.Color
    Public TS_PressedColor As System.Drawing.Color
    Public TS_PressedColorBorder As System.Drawing.Color
    Public TS_BackColor As System.Drawing.Color

    Public batch_parms As Collection
    Public batch_parms_filename As String
    Public batch_parms_changed As Boolean
    Public batch_script_file As String

    ''' <summary>
    ''' There are 1440 twips per inch and 25.4 millimetres per inch, so 1440 / 25.4 is about 56.7
    ''' twips per millimetre. For example, 10 mm converts to 567 twips.
    ''' </summary>
    Public Const TwipsPerMM As Double = 56.7

    ''' <summary>
    ''' These are ODBC SQLGetInfo information-type codes, fixed by the ODBC API, so they must keep
    ''' these exact values. SQL_INFO_FIRST and SQL_ACTIVE_CONNECTIONS share the value 0.
    ''' </summary>
    Public Const SQL_INFO_FIRST As Integer = 0
    Public Const SQL_ACTIVE_CONNECTIONS As Integer = 0
    Public Const SQL_ACTIVE_STATEMENTS As Integer = 1
    Public Const SQL_DATA_SOURCE_NAME As Integer = 2
    Public Const SQL_DRIVER_HDBC As Integer = 3
    Public Const SQL_DRIVER_HENV As Integer = 4
    Public Const SQL_DRIVER_HSTMT As Integer = 5
    Public Const SQL_DRIVER_NAME As Integer = 6
    Public Const SQL_DRIVER_VER As Integer = 7
    Public Const SQL_FETCH_DIRECTION As Integer = 8
    Public Const SQL_ODBC_API_CONFORMANCE As Integer = 9
    Public Const SQL_ODBC_VER As Integer = 10
    Public Const SQL_ROW_UPDATES As Integer = 11
    Public Const SQL_ODBC_SAG_CLI_CONFORMANCE As Integer = 12
    Public Const SQL_SERVER_NAME As Integer = 13
    Public Const SQL_SEARCH_PATTERN_ESCAPE As Integer = 14
    Public Const SQL_ODBC_SQL_CONFORMANCE As Integer = 15
    Public Const SQL_DBMS_NAME As Integer = 17
    Public Const SQL_DBMS_VER As Integer = 18
    Public Const SQL_ACCESSIBLE_TABLES As Integer = 19
    Public Const SQL_ACCESSIBLE_PROCEDURES As Integer = 20
    Public Const SQL_PROCEDURES As Integer = 21
    Public Const SQL_CONCAT_NULL_BEHAVIOR As Integer = 22
    Public Const SQL_CURSOR_COMMIT_BEHAVIOR As Integer = 23
    Public Const SQL_CURSOR_ROLLBACK_BEHAVIOR As Integer = 24
    Public Const SQL_DATA_SOURCE_READ_ONLY As Integer = 25
    Public Const SQL_DEFAULT_TXN_ISOLATION As Integer = 26
    Public Const SQL_EXPRESSIONS_IN_ORDERBY As Integer = 27
    Public Const SQL_IDENTIFIER_CASE As Integer = 28
    Public Const SQL_IDENTIFIER_QUOTE_CHAR As Integer = 29
    ''' <summary>
    ''' Besides its ODBC meaning, this constant (30) is the threshold check_date_expired compares
    ''' get_upgrade_days against.
    ''' </summary>
    Public Const SQL_MAX_COLUMN_NAME_LEN As Integer = 30
    Public Const SQL_MAX_CURSOR_NAME_LEN As Integer = 31
    Public Const SQL_MAX_OWNER_NAME_LEN As Integer = 32
    Public Const SQL_MAX_PROCEDURE_NAME_LEN As Integer = 33
    Public Const SQL_MAX_QUALIFIER_NAME_LEN As Integer = 34
    Public Const SQL_MAX_TABLE_NAME_LEN As Integer = 35
    Public Const SQL_MULT_RESULT_SETS As Integer = 36
    Public Const SQL_MULTIPLE_ACTIVE_TXN As Integer = 37
    Public Const SQL_OUTER_JOINS As Integer = 38
    Public Const SQL_OWNER_TERM As Integer = 39
    Public Const SQL_PROCEDURE_TERM As Integer = 40
    Public Const SQL_QUALIFIER_NAME_SEPARATOR As Integer = 41
    Public Const SQL_QUALIFIER_TERM As Integer = 42
    Public Const SQL_SCROLL_CONCURRENCY As Integer = 43
    Public Const SQL_SCROLL_OPTIONS As Integer = 44
    Public Const SQL_TABLE_TERM As Integer = 45
    Public Const SQL_TXN_CAPABLE As Integer = 46
    Public Const SQL_USER_NAME As Integer = 47
    ''' <summary>
    ''' &amp;HFFFFS is a Short literal with all bits set, which is -1. Widened to Integer for
    ''' WaitForSingleObject it stays -1, i.e. 0xFFFFFFFF, the Win32 value for no timeout.
    ''' </summary>
    Public Const INFINITE As Short = &HFFFFS  '  Infinite timeout

    ''' <summary>
    ''' 0x00100000 is the Win32 access right a process handle from OpenProcess needs before
    ''' WaitForSingleObject can wait on it.
    ''' </summary>
    Public Const SYNCHRONIZE As Integer = &H100000

    ''' <summary>
    ''' These are the ODBC SQLSpecialColumns identifier types. SQL_BEST_ROWID asks for the columns
    ''' that best identify a row uniquely. SQL_ROWVER asks for columns updated automatically
    ''' whenever the row changes.
    ''' </summary>
    Public Const SQL_BEST_ROWID As Integer = 1,
               SQL_ROWVER As Integer = 2


    ''' <summary>
    ''' Launches fileName with the requested window style and blocks the caller until the launched
    ''' process exits. Exceptions, including a failed start, are reported through err_msg_simple and
    ''' not rethrown, so callers cannot tell success from failure.
    ''' </summary>
    Sub StartProcessAndWait(fileName As String, Optional winStyle As ProcessWindowStyle = ProcessWindowStyle.Normal)
        Try
            Dim proc As Process
            Dim procInfo As New ProcessStartInfo
            proc = New Process
            procInfo.FileName = fileName
            procInfo.WindowStyle = winStyle
            ' Process.Start can return Nothing when no new process is started. The WaitForExit
            ' call below then throws, and control lands in the Catch.
            proc = System.Diagnostics.Process.Start(procInfo)
            ' WaitForExit with no timeout blocks indefinitely. Called from the UI thread, the
            ' application stays unresponsive until the child process ends.
            proc.WaitForExit()

        Catch ex As Exception
            ' err_msg_simple receives a fixed location prefix plus the exception text. The empty
            ' third argument is passed as given.
            err_msg_simple("code > StartProcessAndWait: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same launch as StartProcessAndWait but returns as soon as Process.Start does.
    ''' The returned Process reference is discarded, so the caller cannot wait on or inspect the
    ''' child.
    ''' </summary>
    Sub StartProcess(fileName As String, Optional winStyle As ProcessWindowStyle = ProcessWindowStyle.Normal)
        Try
            Dim proc As Process
            Dim procInfo As New ProcessStartInfo
            proc = New Process
            procInfo.FileName = fileName
            procInfo.WindowStyle = winStyle
            proc = System.Diagnostics.Process.Start(procInfo)

        Catch ex As Exception
            ' Reports under the same "StartProcessAndWait" prefix text as the waiting variant, so
            ' the message alone does not say which helper failed.
            err_msg_simple("code > StartProcessAndWait: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Runs up to three checks in order: trial age, registration hash, then release upgrade window.
    ''' The first two end the process outright on failure. The third only downgrades the licence in
    ''' memory.
    ''' </summary>
    Public Sub check_date_expired()
        ' Today carries no time part, so every call on the same calendar day stores the same
        ' value.
        date_expiry_checked = Today

        'check that the date has not expired
        If regtype = "F" And Not version_trial_expired Then
            ' The trial-age check runs only for regtype "F" when version_trial_expired is False.
            ' With And (not AndAlso), both conditions are evaluated every time.
            get_trial_days()
            ' The test is strictly greater than 90. With regtdays = 90 the program continues; with
            ' 91 it shows REG_EXPIRED_MSG and stops.
            If regtdays > 90 Then
                ' The critical MsgBox blocks until dismissed. The End that follows then stops the
                ' process at once, without running Finally blocks, Dispose, or form closing code.
                MsgBox(REG_EXPIRED_MSG, MsgBoxStyle.Critical)
                End
            End If
        End If

        ' When reghash is empty, the hash check is skipped completely and check_user_type is not
        ' called.
        If reghash <> "" Then
            ' The second argument is reghash's fourth character lowercased: for a hash whose
            ' fourth character is "Q", check_user_type receives "q". If reghash is shorter than
            ' four characters, Mid returns "". Any False result ends the program immediately.
            If Not check_user_type(regname, LCase(Mid(reghash, 4, 1)), reghash, #1/1/2007#, True, False) Then End
        End If

        ' Only registered types "R" and "X" that are not licensed for this release reach the
        ' upgrade check. get_upgrade_days is called only inside this branch.
        If (regtype = "R" Or regtype = "X") And Not licensed_for_this_release Then
            ' The threshold is 30 and the test is strictly greater: a result of 30 keeps the
            ' licence, while 31 triggers the downgrade below.
            If get_upgrade_days() > SQL_MAX_COLUMN_NAME_LEN Then
                ' The downgrade changes only in-memory state and does not end the program. Because
                ' regtype is now "F", a later call of check_date_expired enters the trial-age
                ' check at the top as well.
                regtype = "F"
                opt.maxrows.value = EVALROWS
            End If
        End If
    End Sub

End Module
