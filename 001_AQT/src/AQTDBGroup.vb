' Holds the configuration for one group of databases: query numbers, menu, object and explain
' settings, plus nested helper types for type conversion, SQL parsing and data-find searches. The
' constructor runs init, which sets the numeric settings to zero, creates empty collections, fills
' the six list-query slots, seeds four default character search templates and assigns the Key that
' AQTDBGroups uses as its collection key. The Find functions then look up loaded ObjList,
' ObjDetails, object_xref and ObjTree entries by linear scan.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class AQTDBGroup


    Public Class typeconv
        Public to_db_type As String
        Public from_type As String
        Public to_type As String
        Public to_len As String
        Public to_dec As String
    End Class
    Public Class datafind_columns_searched
        Public colname As String
        Public coltype As String
        Public searched As Boolean
        Public comments As String = ""
    End Class
    Public Class AQTsqlparse
        Public location As String
        Public word1 As String
        Public word2 As String
    End Class
    ''' <summary>
    ''' Describes one data-find search: the column types it applies to and an SQL template in
    ''' searchstring with &lt;colname&gt; and &lt;value&gt; placeholders, as the defaults in init
    ''' show.
    ''' </summary>
    Public Class datafind_column_type
        Public displayname As String
        Public coltypes As New Collection
        Public searchstring As String
        Public CanDoCaseIndependentSearch As Boolean = True
        Public searchtype As String
        Public NumericType As Boolean = False
        Public Overrides Function ToString() As String
            Return displayname
        End Function

        ''' <summary>
        ''' MemberwiseClone is a shallow copy, so the clone shares the same coltypes Collection as
        ''' the original, and adding a type to one copy's coltypes shows up in every copy.
        ''' </summary>
        Public Function Clone() As datafind_column_type
            Return CType(Me.MemberwiseClone, datafind_column_type)
        End Function
    End Class
	Public inifile As String 'this is a file path only if individually configured DB
	Public col_query(4) As Integer
	Public col_parms(4) As String
	Public acc_query As Short
	Public acc_query2 As Short
	Public acc_user As Short
	Public acc_role As Short
	Public view_query As Short
	Public useparms As Boolean
	Public aqtprocparms As Boolean
	Public proc_query As Short
    Public pk_query As Short
    Public tlist_count As Short
    ''' <summary>
    ''' Six slots, indices 0 to 5; init puts a new AQTCfgListQuery in each, so every slot holds an
    ''' object after construction.
    ''' </summary>
    Public tlist(5) As AQTCfgListQuery
	Public expl_queries As Collection
    Public action_count As Short
    Public fktab_query As Short
    Public deptab_query As Short
    Public db2advis As String
    Public db2exfmt As String
	Public uniq_query As Short
	Public dbms_function As String
	Public ObjTree As Collection
	Public ObjList As Collection
	Public ObjDetails As Collection
	Public sysqueries As Collection
	Public dblist_query As String
	Public display_coltypes As Collection
	Public funcs As Collection
    Public consts As Collection
    Public actions As AQTCfgActions
	Public ODBC_ColTypes As Collection
	Public object_types As Collection
	Public object_xref As Collection
	Public schema_query As Short
	Public table_query As Short
	Public table_query_tabtype As String
	Public explain_sql As String
	Public explain_sql_parms(20) As String
	Public explain_list, explain_cost As Short
	Public explain_timestamp As Short
	Public monitor_switches As Short
	Public oradbms As String
	Public ObjSearches As Collection
	Public options As Collection
	Public keywords As Collection
	Friend Key As String 'Unique key
	Public mode_sql As String 'mode query
	Public mode_showif As String
    Public disconnect_errcodes As String
    Public sqlparse As Collection 'sql parse rules
	'Datafind stuff
	Public datafind_types As Collection
	Public datafind_changecase As Collection
	Public datafind_caseon As Collection
	Public datafind_caseoff As Collection
	Public datafind_caseq As Collection
	Public datafind_lower As String
    Public typeconvs As Collection

    Public Sub New()
        init()
    End Sub

    ''' <summary>
    ''' Called by the constructor to give a fresh instance empty collections and zero query numbers;
    ''' calling it again replaces every collection and reassigns Key.
    ''' </summary>
    Sub init()
        Dim i As Short
        Dim _dftype As AQTDBGroup.datafind_column_type
        Dim _dftype2 As AQTDBGroup.datafind_column_type

        For i = 0 To 4
            col_query(i) = 0
            col_parms(i) = ""
        Next i

        acc_query = 0
        acc_query2 = 0
        acc_user = 0
        acc_role = 0
        view_query = 0
        useparms = True
        aqtprocparms = False
        proc_query = 0
        pk_query = 0
        tlist_count = 0
        expl_queries = New Collection
        action_count = 0
        fktab_query = 0
        deptab_query = 0
        db2advis = ""
        db2exfmt = ""
        uniq_query = 0
        dbms_function = ""
        ODBC_ColTypes = New Collection
        sysqueries = New Collection
        schema_query = 0
        table_query = 0
        table_query_tabtype = ""
        dblist_query = ""
        display_coltypes = New Collection
        funcs = New Collection
        consts = New Collection
        actions = New AQTCfgActions
        object_types = New Collection
        object_xref = New Collection
        ObjTree = New Collection
        ObjList = New Collection
        ObjDetails = New Collection
        For i = 0 To 5
            tlist(i) = New AQTCfgListQuery
        Next i
        explain_sql = ""
        For i = 1 To 20
            explain_sql_parms(i) = ""
        Next i
        explain_list = 0
        explain_cost = 0
        explain_timestamp = 0
        mode_sql = ""
        ObjSearches = New Collection
        options = New Collection
        keywords = New Collection
        disconnect_errcodes = ""
        sqlparse = New Collection

        'default datafind_types
        datafind_types = New Collection
        _dftype = New datafind_column_type
        _dftype2 = New datafind_column_type
        _dftype.displayname = "character"
        _dftype.coltypes.Add("*char")
        _dftype.searchtype = "Contains"
        _dftype.CanDoCaseIndependentSearch = True
        _dftype.searchstring = "<colname> like '%<value>%'"
        datafind_types.Add(_dftype)
        ' Each variant clones the Contains template and changes only searchtype and searchstring,
        ' so all four keep displayname character and the *char coltypes entry; putting column NAME
        ' and value abc into the Starts with template gives NAME like 'abc%'.
        _dftype2 = _dftype.Clone
        _dftype2.searchtype = "Equals"
        _dftype2.searchstring = "<colname> = '<value>'"
        datafind_types.Add(_dftype2)
        _dftype2 = _dftype.Clone
        _dftype2.searchtype = "Starts with"
        _dftype2.searchstring = "<colname> like '<value>%'"
        datafind_types.Add(_dftype2)
        _dftype2 = _dftype.Clone
        _dftype2.searchtype = "Ends with"
        _dftype2.searchstring = "<colname> like '%<value>'"
        datafind_types.Add(_dftype2)

        ' These case settings start as Nothing rather than empty collections, so code reading them
        ' must test for Nothing first.
        datafind_caseon = Nothing
        datafind_caseoff = Nothing
        datafind_caseq = Nothing
        datafind_lower = Nothing

        Key = GetUniqueId()
    End Sub

	''' <summary>
	''' Returns the first entry whose menunum equals MenuNumber, else falls back to the first entry
	''' (Collection indexes from 1); Nothing comes back only when ObjList is empty.
	''' </summary>
	Public Function FindObjList(ByVal MenuNumber As Short) As AQTCfgObjList
		Dim e As AQTCfgObjList
		Dim procname As String = "FindObjList"
		For Each e In ObjList
			If e.menunum = MenuNumber Then Return e
		Next e
		If ObjList.Count > 0 Then Return ObjList(1)
		Return Nothing
	End Function

	''' <summary>
	''' Looks for an entry listing ObjType in any of its obj_type slots 1 to 5, and an empty ObjType
	''' never matches. On a miss, a longer code is retried with its first character alone, so VW
	''' becomes V and recursion goes one level at most; after that the first entry is the default,
	''' and Nothing is returned only for an empty ObjDetails.
	''' </summary>
	Public Function FindObjDetail(ByVal ObjType As String) As AQTCfjObjDetail
		Dim e As AQTCfjObjDetail
        Dim procname As String = "FindObjDetail"
		Dim i As Integer
		For Each e In ObjDetails
			For i = 1 To 5
                If e.obj_type(i) = ObjType And ObjType <> "" Then Return e
			Next i
		Next e
		If Len(ObjType) > 1 Then Return FindObjDetail(Left(ObjType, 1))
        If ObjDetails.Count > 0 Then
            If dbug Then mod_trace(procname, "No entry found for object, so Default entry", ObjType, "", "", "", "", "", "")
            Return ObjDetails(1)
        End If
        If dbug Then mod_trace(procname, "No entry found", ObjType, "", "", "", "", "", "")
        Return Nothing
    End Function
	
	''' <summary>
	''' Unlike FindObjList there is no default entry; a miss returns Nothing.
	''' </summary>
	Public Function FindXrefEntry(ByVal XRefEntry As Short) As AQTCfgObjectXref
		Dim e As AQTCfgObjectXref
        For Each e In object_xref
            If e.xrefno = XRefEntry Then Return e
        Next e
        Return Nothing
    End Function

    Public Function FindObjTree(ByVal ObjSeq As Short) As AQTCfgObjTree
        Dim e As AQTCfgObjTree
        For Each e In ObjTree
            If e.key = ObjSeq Then Return e
        Next e
        Return Nothing
    End Function
End Class
