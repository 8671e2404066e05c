Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports aqtdbinterface
Imports VB = Microsoft.VisualBasic

' Routines of the load and data compare area that the callers use and no file held: the key of a
' table, the table names of a schema, the columns of a table in a statement, a column type taken
' apart, the load itself (load_data) and the data compare itself (compare_data).

Partial Module Module1

    ''' <summary>
    ''' Reads the unique key of a table into slot j of the index arrays (indname(j, 1..n),
    ''' indnum(j), indunique(j), index_tabname(j), index_dbname(j)). A key the user saved for the
    ''' table (dbapk, the database's pk file) comes first; else the database's primary key or
    ''' primary index is read through the library. fullname, when given, is split into creator,
    ''' Tname and dbname. checkcache keeps slot j when it already holds this table.
    ''' </summary>
    Public Sub get_primary_key(ByRef db As AQTDatabase, ByVal j As Short, ByVal creator As String, ByVal Tname As String, ByVal dbname As String, _
        ByVal stat As ToolStripStatusLabel, ByVal ca As Button, ByVal checkcache As Boolean, ByVal fullname As String, ByVal abortbutton As ToolStripButton)
        Dim tabname As String
        Dim cols As String = ""
        Try
            If db Is Nothing Then Exit Sub
            If fullname <> "" Then split_tabname(db, fullname, creator, Tname, False, dbname, "")
            tabname = get_tabname(db, creator, Tname, True, dbname)
            If dbug Then mod_trace("get_primary_key", get_dbname(db), j, creator, Tname, dbname, fullname)
            If Not stat Is Nothing Then stat.Text = "Getting the key of " & tabname
            If pk_get(db, tabname, db.logon_database, cols) OrElse (fullname <> "" AndAlso pk_get(db, fullname, db.logon_database, cols)) Then
                pk_splitcols(cols, j, db, tabname)
                indunique(j) = True
            Else
                getODBCprimaryindex(db, j, creator, Tname, dbname, checkcache)
            End If
            If Not stat Is Nothing Then stat.Text = ""
        Catch ex As Exception
            err_msg_simple("get_primary_key", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills sqltab.cols with the columns (sqlcolumn_type) of a table, or of a table expression
    ''' such as "(select ...)" given in expression, as get_colinfo reads them. setinsql marks
    ''' each column as part of the statement's select list. Key columns come from slot 3.
    ''' </summary>
    Public Sub sql_get_tab_cols(ByRef db As AQTDatabase, ByVal dbname As String, ByVal owner As String, ByVal tabname As String, ByVal setinsql As Boolean, _
        ByVal stat As ToolStripStatusLabel, ByVal ca As Button, ByRef sqltab As tablist_type, ByVal expression As String, ByVal abortbutton As ToolStripButton)
        Dim slot As Short
        Dim col As column_type
        Dim sc As sqlcolumn_type
        Try
            sqltab.cols.Clear()
            sqltab.got_cols = False
            If db Is Nothing Then Exit Sub
            slot = get_colinfo(db, expression, owner, tabname, dbname, "", "", stat, ca, False, False, False, "sql_get_tab_cols", abortbutton)
            If slot = 0 Or colinfo_err <> "" Then Exit Sub
            For Each col In tabinfo(slot).cols
                If col.HiddenCol Then Continue For
                sc = New sqlcolumn_type
                sc.colname = col.Name
                sc.coltype = col.typefull
                sc.coldesc = col.Desc
                sc.insql = setinsql
                sqltab.cols.Add(sc)
            Next
            sqltab.got_cols = True
        Catch ex As Exception
            err_msg_simple("sql_get_tab_cols", ex.Message, "")
        End Try
    End Sub

    Private table_collections As New Dictionary(Of String, Collection)

    ''' <summary>
    ''' The names of the tables (and views, unless tables_only) in a schema, as a collection of
    ''' strings. The list is kept per database and schema; refresh reads it again.
    ''' </summary>
    Public Function GetTableCollection2(ByVal db As AQTDatabase, ByVal schema As String, ByVal refresh As Boolean, ByVal tables_only As Boolean) As Collection
        Dim key As String
        Dim coll As Collection = Nothing
        Dim procok As Boolean
        If db Is Nothing Then Return New Collection
        key = db.Name & "|" & schema & "|" & tables_only
        If Not refresh AndAlso table_collections.TryGetValue(key, coll) Then Return coll
        coll = GetODBCTables_coll(db, IIf(tables_only, "TABLE", "TABLE,VIEW"), schema, procok)
        If procok Then table_collections(key) = coll
        Return coll
    End Function

End Module

Partial Module ModLoad

    ''' <summary>
    ''' Takes a column type as the loader shows it, e.g. "DECIMAL(10,2)", apart: the type name,
    ''' its length and scale, and its format: N numeric, D date, T time, S timestamp, Y bit, C
    ''' anything else.
    ''' </summary>
    Public Sub unformat_column_type(ByVal db As AQTDatabase, ByVal s As String, ByRef C_Type As String, ByRef C_Fmt As String, ByRef C_Len As Integer, ByRef C_Dec As Integer)
        Dim p As Integer
        Dim sizes() As String
        C_Type = "" : C_Fmt = "C" : C_Len = 0 : C_Dec = 0
        If s Is Nothing Then Exit Sub
        s = Trim(s)
        If s = "" Then Exit Sub
        p = InStr(s, "(")
        If p > 0 Then
            C_Type = UCase(Trim(VB.Left(s, p - 1)))
            sizes = Split(Replace(Mid(s, p + 1), ")", ","), ",")
            C_Len = Val(sizes(0))
            If UBound(sizes) > 0 Then C_Dec = Val(sizes(1))
        Else
            C_Type = UCase(s)
        End If
        Select Case col_type_rev(db.db_group, C_Type)
            Case SQL_DATE, 91
                C_Fmt = "D"
            Case SQL_TIME, 92
                C_Fmt = "T"
            Case SQL_TIMESTAMP, 93
                C_Fmt = "S"
            Case SQL_BIT
                C_Fmt = "Y"
            Case Else
                If is_coltype_numeric(db, C_Type) Then C_Fmt = "N"
        End Select
    End Sub

End Module

Partial Module ModComp

    ''' <summary>
    ''' True when a compare query can take a generated script: a select of one table, with no
    ''' grouping, distinct or union. has_order tells whether it has an Order By clause, which
    ''' returns its rows in key order. tabname gets the query's table.
    ''' </summary>
    Public Function IsUpdateableQuery(ByVal db As AQTDatabase, ByVal sql As String, ByRef has_order As Boolean, Optional ByRef tabname As String = "") As Boolean
        Dim q As New query_info
        has_order = False
        If db Is Nothing Or Trim(sql) = "" Then Return False
        splitsql_queryinfo(db, sql, q)
        has_order = (Trim(q.order) <> "")
        tabname = q.tab1_quoted
        Return Not (q.ReadOnly_Renamed Or q.groupquery Or q.distinct Or q.is_union Or q.procquery)
    End Function

End Module
