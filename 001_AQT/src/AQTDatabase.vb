Option Strict Off
Option Explicit On
Imports System.Web.Mail
Imports Microsoft.VisualBasic.Strings
Imports System.Data.Odbc
Imports System.IO
Imports aqtdbinterface


''' <summary>
''' Properties of one connected database, its two disk caches and its saved schema filters.
''' </summary>
Friend Class AQTDatabase
    Public Name As String = "" 'name of database as displayed in db list and used in queries
    Public basename As String = ""
    Public dsn_name As String = ""  'odbc data source name senstive to case   renamed from 5/3/00
    Public dbms_name As String = ""  'SQLGetInfo(04)
    Public dbms_ver As String = ""   ' SQLGetInfo(18)
    Public dbms_user As String = ""  'SQLGetInfo(28)
    Public aqt_type As String = ""   'type in aqt    renamed from 5/4/00
    Public txn_option As Short = 0  'do we control commit stmt   renamed from 5/8/00
    Public txn_capable As Short = 0 ' SQLGetInfo(25)
    Public dbsasync As Boolean = False 'does dbms support asynchronous execution aqt_async
    Public db2type As Boolean = False ' this is a db2 type db (SQLGetInfo(17)="DB2 ....
    Public sqltype As Boolean = False 'does dbms support sql server api
    Public getdata As Integer = 0 'does the dbms support getdata      
    Public getdata_anycolumn As Boolean = False   'the odbc seems like it will retrieve any column independent of order
    Public supports_SQLDescribeParam As Boolean = False 'True if database supports odbc sqlDescribeparam call (used to get parameter type data
    Public supports_SQLForeignKeys As Boolean = False 'True if database supports odbc sqlforeignkeys call 
    Public supports_SQLPrimaryKey As Boolean = False  'True if database supports odbc sqlPrimaryKey call 
    Public supports_SQLStatistics As Boolean = False  'True if database supports odbc SQLStatistics 
    Public supports_SQLTablePrivileges As Boolean = False 'True if database supports odbc SQLTableprivileges 
    Public dformat As String = ""  'SQLGetInfo(22) date format
    Public tformat As String = ""  'calculated from dformat and SQLGetInfo(24) time/timestamp order, blank if not known right now (5/5.00)
    Public tsformat As String = ""  'SQLGetInfo(24) time/timestamp format
    Public tsdelim As String = ""  'SQLGetInfo(24) delimiter for times and timestamps 
    Public driver_name As String = ""   'SQLGetInfo(06)
    Public driver_ver As String = ""   ' SQLGetInfo(07)
    Public syntaxchk As Boolean = False            'can we validate stmts at runtime 
    Public showts As String = ""  'show timestamps in result sets with this
    Public useodbc As Boolean = False   'for older information_schema format files use odbc calls to get data dictionary info (does not properly get temp tables) 
    Public dbinfo As String = "" 'DB status information
    Public dbms_owner As String = ""   'Current database schema name
    Public ver As Double = 0        'of database if known (parsed from version) not what user inputs may cause aqt to confuse dbms with sql
    Public inifile As String = ""   'name of ini_file to get extensions from (<none>=do not use)
    Public adm_inifile As String = ""   'name of admin ini_file for administrator to set system defaults
    Public adm_inifile_usr As String = "" 'name of admin iniifile user may not modify
    Public dbsysowner As String = ""  'who owns the datadictionary components schema (defaults to public)
    Public uid As String = ""  'user logon i.d.
    Public pwd As String = ""
    Public dbms_char_left As String = ""  'left brace around system tables
    Public dbms_char_right As String = ""  'right brace around system tables
    Public udr_filename As String = ""  'update count files
    Public pk_filename As String = ""  'name of pk information file 
    Public casenames As Short = 0 'must tab names be cased for odbc compliance?
    ''' <summary>
    ''' Values of casenames: how the DBMS stores unquoted names (ODBC SQL_IDENTIFIER_CASE).
    ''' </summary>
    Public Enum CaseNameRules As Short
        cs_uppercase_by_default = 1
        cs_lowercase_by_default = 2
        cs_unchanged_by_default = 3
    End Enum
    Public Enum casetype As Short
        Upper = CaseNameRules.cs_uppercase_by_default
        Lower = CaseNameRules.cs_lowercase_by_default
    End Enum
    Public switchdbs As String = "" 'do verify view dbs rely on use db command(only used by db2)
    Public datechar As String = "" ' should dates if datetime be surrounded with quotes in extract/load/delete/update statements
    Public need_data_len As Boolean = False  'need a length for char and varchar fields in a sqlbindcol for this ODBC driver
    Public allow_update As Short = 0   'used to allow capability for disabling update due to catalog corruption 1=yes 0=no allow_update
    Public allow_other As Short = 0    'used to allow data in other schemas to be updated and deleted from (1=yes)
    Public rowid_name As String = ""   'if dbms supports a rowid what is it's name? (db2=rowid,oracle=rid, else null string)
    Public prompt_type As Integer = 0  'does login have uid and pwd or just uid (1=default no pwd prompt)
    'keep track of database context for data dictionary checking 
    Public logon_database As String = "" '  used to represent the database that was logged into.
    ''' <summary>
    ''' Starts at construction time, so a new object counts as active from then on.
    ''' </summary>
    Public last_active As Date = Now       'last time command was processed for database (used for logging off idle sessions)
    Public have_disconnected As Boolean = False 'set to true when the user manually disconnects from the database
    Public doingquery As Boolean = False   'set to true when this database is being processed by a query
    Public last_rowcount As Integer = 0 'set to rowcount returned by query if known
    Public f As dbatab = Nothing            ' enumeration of databases currently opened by user
    Public oracleuser As String = ""  'oracle database user (db2=schema
    Public fav_fname As String = ""  'filename for favorites
    Public has_pkfile As Boolean = False 'do we have a pkfile ocx control
    Public connect_string As String = ""  ' if connected via odbc connect string save it.
    Public db2_instance As String = ""
    'Declare dbobject
    Public dbobj As aqtdb = Nothing
    Public sqlmx_node_catalog As String = ""  'sets node;catalog  for subsequent operations (1/4/06)
    Public sqlmx_catschema As String = "" 'holds current catalog.schema so can see if has changed (1/4/06)
    Public schemalist As New Collection
    Public tablist As New Collection
    Public aqtopt As New aqtoptions  ' properties to be shared w/ form
    Public OptProfile As AQTOptionProfile = Nothing
    ''' <summary>
    ''' Each instance gets its own key when it is built.
    ''' </summary>
    Public key As String = GetUniqueId()
    Public db_group As AQTDBGroup = Nothing 'show which group adf belongs to
    Public mode As String = ""

    Public CacheA As DiskCache
    Public CacheB As DiskCache
    Public UseSQLPrimaryKey As Boolean = False 'True if Primary Key strings obtained from the database are to be used instead of setting via pk.cfg or sqlprimarykey=y lines in odbc.ini file

    ''' <summary>
    ''' Any existing cache is closed before it is replaced. Errors are only logged, so a failure
    ''' part way through can leave CacheA or CacheB as Nothing.
    ''' </summary>
    Public Sub NewCache()
        Try
            If Not CacheA Is Nothing Then
                CacheA.CloseCache()
                CacheA = Nothing
            End If
            If Not CacheB Is Nothing Then
                CacheB.CloseCache()
                CacheB = Nothing
            End If
            Call Create_Dir_If_Doesnt_Exist(opt.disk_cache_dir.values(Me))
            Dim CacheDir As String = opt.disk_cache_dir.values(Me)
            ' Adds a trailing backslash before the file name is appended.
            If Not CacheDir.EndsWith("\") Then CacheDir &= "\"
            ' Example: directory C:\cache, dsn PROD and logon_database SALES give
            ' C:\cache\PROD(SALES), which then gets the suffix _A or _B.
            Dim FileName As String = CacheDir & Me.dsn_name & IIf(Me.logon_database = "", "", "(" & Me.logon_database & ")")
            CacheA = New DiskCache(FileName & "_A", opt.disk_cache_num_entries.values(Me), 1)
            CacheB = New DiskCache(FileName & "_B", opt.disk_cache_num_entries.values(Me), 10)
        Catch ex As Exception
            err_msg_debug("AQTDatabase>NewCache", ex.Message)
        End Try
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function


    ''' <summary>
    ''' "" means not yet checked, and "y" or "n" is the cached answer. Once set, the answer is never
    ''' checked again for this object.
    ''' </summary>
    Private vExplainTablesExist As String = ""
    Public Function ExplainTablesExist() As Boolean
        If vExplainTablesExist = "" Then
            If table_exists(Me, "EXPLAIN_INSTANCE") Then
                vExplainTablesExist = "y"
            Else
                vExplainTablesExist = "n"
            End If
        End If
        ExplainTablesExist = (vExplainTablesExist = "y")
    End Function
    ''' <summary>
    ''' True when the table, unqualified or qualified as get_colinfo resolves it, has columns.
    ''' </summary>
    Private Function table_exists(ByVal db As AQTDatabase, ByVal tabname As String) As Boolean
        Dim slot As Short = get_colinfo(db, tabname)
        ' get_colinfo gives slot 0, which holds no table, when it fails early.
        Return slot > 0 AndAlso tabinfo(slot).cols.Count > 0
    End Function

#Region "database proxy methods"
    Public Sub err_msg_simple(ByRef place As String, ByRef erdesc As String, Optional ByRef errdata As String = "")
        Call Module1.err_msg_simple(place, erdesc, errdata)
    End Sub
    Public Function SQLExecD(ByRef sql As String, ByRef doaudit As Boolean, ByRef sqlstate As String, Optional ByRef check_query_already_running As Boolean = True, Optional ByRef do_dbug As Boolean = True, Optional ByVal ca As Button = Nothing, Optional ByRef return_code As Integer = 0) As String
        Return Database.SQLExecD(Me, sql, doaudit, sqlstate, check_query_already_running, do_dbug, ca, return_code)
    End Function

#Region "schema filters"
    ''' <summary>
    ''' Created on first use for basename. Values are kept per logon_database and object type.
    ''' </summary>
    Private schemafilters As dbaschemafilters = Nothing
    ''' <summary>
    ''' OpenSavedFilters matters only on the call that creates the filters. Later calls reuse
    ''' whatever was loaded. Any error returns "".
    ''' </summary>
    Public Function GetSchemaFilter(ByVal objecttype As String, ByVal OpenSavedFilters As Boolean) As String
        Try
            If schemafilters Is Nothing Then
                schemafilters = New dbaschemafilters(Me.basename)
                If OpenSavedFilters Then schemafilters.OpenFilters()
            End If
            Return schemafilters.GetFilterValue(Me.logon_database, objecttype)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The saved filters are always opened when this call creates them. Errors are ignored.
    ''' </summary>
    Public Sub SetSchemaFilter(ByVal objecttype As String, ByVal filtervalue As String)
        Try
            If schemafilters Is Nothing Then
                schemafilters = New dbaschemafilters(Me.basename)
                schemafilters.OpenFilters()
            End If
            schemafilters.SetFilter(Me.logon_database, objecttype, filtervalue)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves nothing if no filter was ever read or set. Errors are ignored.
    ''' </summary>
    Public Sub SaveSchemaFilters()
        Try
            If Not schemafilters Is Nothing Then schemafilters.SaveFilters()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

End Class
