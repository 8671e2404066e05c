''' <summary>
''' One table, or parenthesised expression, in a query builder query. It holds the table's columns,
''' its candidate joins from foreign keys and the UDR file, and its name and correlation for the
''' generated SQL.
''' </summary>
Friend Class QTab
    Inherits System.Object
    Public QB As aqtQB
    Public QOpt As QOptions

    '*******************************************************************************
    ' Private variables
    '*******************************************************************************

    Private varservername As String 'servername as in Database Explorer
    Private vardbname As String     'database name (SQL Server)
    Private varschema As String     'maybe specified in query
    Private vartabname As String    'name as it appears in query
    Private varcorrel As String     'standard correlation name for this table
    Private vcols As Collection     'QTabCols
    Private vtabjoins As Collection 'QTabJoins
    Private varexpression As String 'If a table is an expression, it needs to be handled very differently
    Private vquoted As Boolean      'quotes are on/off
    Private vdb As AQTDatabase        'the database
    Private vtabname_quoted As String 'this is quoted (if appropriate) version of vname
    Private vtname As String
    Private vtname_quoted As String
    Private vgot_cols As Boolean
    Private vnumcols As Short
    Private vguitab As dbaguitab
    Private vkey As String
    Private vgotfks As Boolean
    Private vgotudrjoins As Boolean
    Private vgotpks As Boolean
    Private vpos_left As Integer
    Private vpos_width As Integer
    Private vpos_top As Integer
    Private vpos_height As Integer
    Private vgenned As Boolean
    Private vcolinfo_err As String
    Private vsql As String          'for debugging

    '*******************************************************************************
    ' Public variables
    '*******************************************************************************
    Public Deleted As Boolean 'this table has been marked as deleted from the qb
    Public QBWindow As dbagui     'the actual tool window
    ' file the UDR file_time was last checked for
    Private udr_file_time As String

    '*******************************************************************************
    ' Public properties
    '*******************************************************************************
    Public Property dbname() As String
        Get
            Return vardbname
        End Get
        Set(ByVal Value As String)
            vardbname = Value
        End Set
    End Property
    Public Property Schema() As String
        Get
            Return varschema
        End Get
        Set(ByVal Value As String)
            varschema = Value
        End Set
    End Property
    Public Property TabName() As String
        Get
            If Me.IsExpression Then
                ' Display form only. An expression over 60 characters shows as "(" plus its first
                ' 60 cleaned characters plus "...)"; for example, a 75-character expression
                ' displays as 65 characters.
                If Len(Me.Expression) > 60 Then
                    Return "(" & Left(clean_text(Me.Expression, 200), 60) & "...)"
                Else
                    Return "(" & clean_text(Me.Expression, 200) & ")"
                End If
            Else
                Return vartabname
            End If
        End Get
        Set(ByVal Value As String)
            vartabname = Value
        End Set
    End Property
    Public Property Correl() As String
        Get
            Return varcorrel
        End Get
        Set(ByVal Value As String)
            varcorrel = Value
        End Set
    End Property
    Public Function Correl_formatted() As String
        Dim ntabs As Short = QB.QTabs.Count
        Return format_col_name(vdb, varcorrel, True, False)
    End Function
    Public Property Cols() As Collection
        Get
            Return vcols
        End Get
        Set(ByVal Value As Collection)
            vcols = Value
        End Set
    End Property
    ReadOnly Property ColsSorted(Optional ByVal SortByName As Boolean = False, Optional ByVal SortAsc As Boolean = True) As Collection
        Get
            Dim sorted_cols_col As New Collection
            Dim colno, tabcolno As Short

            ' sorted_cols maps a sort position to a 1-based index in vcols. The result is keyed by
            ' sort position as text, e.g. "1", "2".
            build_sortlist(SortByName, SortAsc)
            tabcolno = vcols.Count
            For colno = 1 To tabcolno
                Dim tabcolnumber As Short = sorted_cols(colno)
                ' Positions holding 0 or an out-of-range index are skipped. With no columns the
                ' loop does not run and an empty collection is returned.
                If tabcolnumber > 0 And tabcolnumber <= tabcolno Then  'not all values will be set
                    sorted_cols_col.Add(vcols(tabcolnumber), colno.ToString)
                End If
            Next
            Return sorted_cols_col
        End Get
    End Property
    Public Property Expression() As String
        Get
            Return varexpression
        End Get
        Set(ByVal Value As String)
            varexpression = Value
            ' Any assignment, even an empty string, makes this an expression table. Nothing in
            ' this class sets is_expression back to False.
            is_expression = True
        End Set
    End Property
    Public ReadOnly Property ExpressionB() As String
        Get
            ExpressionB = "(" & varexpression & ")"
        End Get
    End Property
    Public Property Quoted() As Boolean
        Get
            Return vquoted
        End Get
        Set(ByVal Value As Boolean)
            vquoted = Value
        End Set
    End Property
    Public Property db() As AQTDatabase
        Get
            Return vdb
        End Get
        Set(ByVal Value As AQTDatabase)
            vdb = Value
        End Set
    End Property
    Public Property tabname_quoted() As String
        Get
            ' Expression tables have no quoted name, so a fixed label is returned instead.
            If Me.IsExpression Then
                Return "(expression)"
            Else
                Return vtabname_quoted
            End If
        End Get
        Set(ByVal Value As String)
            vtabname_quoted = Value
        End Set
    End Property
    Public Property tname() As String
        Get
            Return vtname
        End Get
        Set(ByVal Value As String)
            vtname = Value
        End Set
    End Property
    Public ReadOnly Property TName_quoted() As String
        Get
            Return vtname_quoted
        End Get
    End Property
    Public ReadOnly Property Key() As String
        Get
            Return vkey
        End Get
    End Property
    Private Property pos_left() As Integer
        Get
            Return vpos_left
        End Get
        Set(ByVal Value As Integer)
            vpos_left = Value
        End Set
    End Property
    Private Property pos_width() As Integer
        Get
            Return vpos_width
        End Get
        Set(ByVal Value As Integer)
            vpos_width = Value
        End Set
    End Property
    Private Property pos_top() As Integer
        Get
            Return vpos_top
        End Get
        Set(ByVal Value As Integer)
            vpos_top = Value
        End Set
    End Property
    Private Property pos_height() As Integer
        Get
            Return vpos_height
        End Get
        Set(ByVal Value As Integer)
            vpos_height = Value
        End Set
    End Property
    Public Property guitab() As dbaguitab
        Get
            Return vguitab
        End Get
        Set(ByVal Value As dbaguitab)
            vguitab = Value
        End Set
    End Property
    Public ReadOnly Property IsExpression() As Boolean
        Get
            Return is_expression
        End Get
    End Property
    Public ReadOnly Property TabJoins() As Collection
        Get
            Return vtabjoins
        End Get
    End Property
    Public Property gotfks() As Boolean
        Get
            Return vgotfks
        End Get
        Set(ByVal Value As Boolean)
            vgotfks = Value
        End Set
    End Property
    Public Property gotudrjoins() As Boolean
        Get
            Return vgotudrjoins
        End Get
        Set(ByVal Value As Boolean)
            vgotudrjoins = Value
        End Set
    End Property
    Public Property gotpks() As Boolean
        Get
            Return vgotpks
        End Get
        Set(ByVal Value As Boolean)
            vgotpks = Value
        End Set
    End Property
    Public Property genned() As Boolean
        Get
            Return vgenned
        End Get
        Set(ByVal Value As Boolean)
            vgenned = Value
        End Set
    End Property

    '*******************************************************************************
    ' Internal methods
    '*******************************************************************************

    Private Function pos_right() As Integer
        Return vpos_left + vpos_width
    End Function
    Private Function pos_bottom() As Integer
        Return vpos_top + vpos_height
    End Function

    '*******************************************************************************
    ' Public Methods
    '*******************************************************************************
    Friend Sub GetColsForTable(ByRef setinsql As Boolean, Optional ByVal refreshcols As Boolean = False, Optional ByVal ExcludeHiddenCols As Boolean = False)
        '*******************************************************************************
        '
        '   Purpose:    Get the columns for this table
        '   Parameters: setinsql - indicate whether original columns(that is
        '                   those not added later) should be removed from the
        '                   sql or just not set the insql indicator.
        '               refreshcols - whether to refresh the existing cols or
        '                   recreate the cols object
        '
        '   Overview:   get the column information for this table
        '               add the information to a group of columns
        '
        '   Dependencies: need to be connected to the database
        '
        '   History:    5/28/96 MODIFICATION HISTORY STARTED
        ' 08/23/96 When a table is no longer in the query we do
        '                  not want to have it show in the sql
        '               Retrieve column descriptions for SQL Server
        ' 09/05/96 When using ODBC, the call to get columns may
        '                  return a table, not found in tabinfo,
        '                  with an ODBC error.  In this case we
        '                  will treat is the same as no columns.
        '               If there are no columns in a table, set the
        '                   correlation to 'z'
        ' 09/06/96 Clean the text of the where clause (namely
        '               the newlines)
        '               Add new columns to the existing column
        '               collection, rather than recreating it
        '               (if refreshcols is true)
        ' 09/11/96 Only call func_type for SQL Server or Sybase
        ' 12/13/96 Handle other expressions (not just functions)
        ' 08/28/97 Don't recreate columns if refreshcols=true, but
        '                   instead, find the column if it already exists.
        '               Color the insql columns in black (set elsewhere)
        '               several uninitialized variables
        '               Initialize variables where they are declared
        '   7/8/98 timing problems.  set refreshcols true when redoing
        '               udr's
        '   5/27/99 fix to handle it you erase the owner
        '   6/6/99  Handle case when connected as non-sysadmin
        '       all tables can initially be described as 'public'
        '   6/28/99 Add the cols even for access
        '   7/10/00 If the user creates a query with tables with the
        '                   same table name (qualified in different
        '                   databases, typically, the second table
        '                   will have the wrong table name in
        '                   tabinfo after this has been modified
        '                   in the first instantiation of the table
        '
        '*******************************************************************************
        Dim q As QTabCol
        Dim column As column_type
        Dim colno As Short
        Dim ok As Boolean
        Dim colname As String
        Dim newtabno As Short
        Dim i_func As Column_function_type
        Dim qual_ownername As String
        Dim add_tabcorrel As Boolean

        Try
            vcolinfo_err = ""
            add_tabcorrel = False   'Only add table corelation if we find a function (needs tabid)
            If db Is Nothing Then
                Exit Sub
            End If
            If Me.is_expression Then
                ' Expression tables are looked up by their parenthesised text instead of by owner
                ' and name.
                newtabno = get_colinfo(vdb, "(" & varexpression & ")")
            Else
                ' ok is True only when no schema was given. Only then are the PUBLIC and admin
                ' retries tried and the resolved owner written back.
                ok = (varschema = "")
                qual_ownername = varschema

                'check if there is either and owner or db owner name
                'on logon.  (we are looking for the column names for
                'the current table)
                If varschema = "" Then
                    ' With no schema, a non-empty dbms_owner leads to qualifying by dbms_user in
                    ' the database's name case, or by nothing if qualify_unqual_tabname is off. An
                    ' empty dbms_owner leaves qual_ownername empty.
                    If Len(db.dbms_owner) > 0 Then
                        If opt.qualify_unqual_tabname(db) Then
                            Select Case db.casenames
                                Case AQTDatabase.casetype.Upper
                                    qual_ownername = db.dbms_user.ToUpper
                                Case AQTDatabase.casetype.Lower
                                    qual_ownername = db.dbms_user.ToLower
                                Case Else
                                    qual_ownername = (db.dbms_user)
                            End Select
                        Else
                            qual_ownername = ""
                        End If
                    End If
                End If
                ' we don't want to pass along the expression in any other case.
                ' If we add any special character handling, we will not have
                ' an exact match in the table cache, and we will add another
                ' copy in the cache (not a problem, but could slow down the tool
                Dim detailed_cols As Boolean = (db.aqt_type <> "O" And db.aqt_type <> "N")
                newtabno = get_colinfo(vdb, vartabname, qual_ownername, _
                vtname, dbname, , , , , , , , , , False, "T", detailed_cols, servername)
                ' if we can't find the table name, it may be in a public syn (Oracle)
                If ok And newtabno > 0 Then
                    ' When the first lookup found no columns, the lookup is retried with an empty
                    ' table name, under owner "PUBLIC" for type "O" or "admin" for type "N".
                    If tabinfo(newtabno).cols.Count = 0 _
                        And db.aqt_type = "O" Then
                        qual_ownername = "PUBLIC"
                        newtabno = get_colinfo(vdb, "", qual_ownername, vtname, dbname, , , , , , , , , , False, "T", True, servername)
                    End If
                    If tabinfo(newtabno).cols.Count = 0 _
                        And db.aqt_type = "N" Then
                        qual_ownername = "admin"
                        newtabno = get_colinfo(vdb, "", qual_ownername, vtname, dbname, , , , , , , , , , False, "T", True, servername)
                    End If
                    'if we found it this time and we didn't have it before, then
                    'get the sql (these have not been set yet)
                    If (tabinfo(newtabno).cols.Count > 0) Then
                        If Not qual_ownername = "" Then
                            varschema = qual_ownername
                            vtname = tabinfo(newtabno).tname
                            vtname_quoted = tabinfo(newtabno).tname_quoted
                        End If
                    End If
                End If
            End If
            ' Set even when no columns come back.
            vgot_cols = True ' We got the columns info
            havedonecolnohidden = False
            vnumcolsnothidden = 0

            ' vnumcols is not set properly for select * from tables
            vnumcols = tabinfo(newtabno).cols.Count
            ' Without refreshcols the collection is emptied and rebuilt with new QTabCol objects.
            ' With it, existing objects are updated in place.
            If Not refreshcols Then vcols.Clear()
            ' With refreshcols True the old columns are not cleared, but none of them get intab
            ' set back. So a table that now returns no columns loses every column when RedoCols
            ' removes the ones not found, and vsql keeps its old text.
            If vnumcols = 0 Then
                vcolinfo_err = colinfo_err
                Exit Sub
            End If
            vsql = tabinfo(newtabno).sql
            colno = 0
            For Each column In tabinfo(newtabno).cols
                ' Skipped hidden columns do not use up a number, so colno counts only the columns
                ' actually added.
                If ExcludeHiddenCols And column.HiddenCol Then Continue For ' don't add the hidden coldb
                colno = colno + 1
                colname = column.Name
                If refreshcols Then  'allows old cols to be added to the sql
                    q = FindCol(colname)
                    If q Is Nothing Then q = AddCol()
                Else
                    q = AddCol()
                End If
                q.Colname = colname
                q.coltype = column.type
                q.collen = column.len_Renamed
                q.scale = column.dscale
                q.coldesc = column.Desc
                q.colno = colno 'the first column is #1
                ' When setinsql is True every column is taken out of the SQL. When it is False,
                ' insql is left as it was.
                If setinsql Then
                    q.insql = False 'if already set, do not reset (they may be being named)
                End If
                q.pkcol = False
                ' intab True marks the column as found in this pass; RedoCols deletes any column
                ' left False.
                q.intab = True
                q.Tab = Me 'add the parent
                q.HiddenCol = column.HiddenCol
                i_func = column_function(vdb, column, colname)
                If Not i_func Is Nothing Then
                    q.DisplayFunc = i_func.func
                    ' A display function of ":" counts as none.
                    If q.DisplayFunc = ":" Then q.DisplayFunc = ""
                    q.DisplayName = i_func.asname
                    If i_func.needs_tabid Then add_tabcorrel = True
                End If
            Next column
            ' Any column whose function needs the table id forces the correlation to "z",
            ' overwriting whatever Correl held.
            If add_tabcorrel Then varcorrel = "z"
        Catch ex As Exception
            err_msg_simple("QTab.GetColsForTable", ex, "")
        End Try
    End Sub
    Private Sub build_sortlist(ByVal SortByName As Boolean, ByVal SortAsc As Boolean)
        '   Purpose:    Sort the columns
        '   Parameters: SortByName - sort by name (false = colnumber)
        '   Returns:    Nothing
        '   Side Effects: builds the sorted_cols list
        Dim tablecol As QTabCol
        On Error GoTo err_
        Dim tabcolcnt As Short = vcols.Count
        If tabcolcnt = 0 Then Exit Sub
        'we allow them to start at 1
        Dim sort_list(tabcolcnt) As String
        ReDim sorted_cols(tabcolcnt)
        Dim i As Short
        For i = 1 To tabcolcnt
            tablecol = vcols.Item(i)
            If SortByName Then
                sort_list(i) = tablecol.Colname
            Else
                ' Column numbers are stored as text here; the fourth argument to do_sort is True
                ' only in this case.
                sort_list(i) = tablecol.colno.ToString
            End If
            sorted_cols(i) = i
        Next i
        do_sort(tabcolcnt, sort_list, sorted_cols, Not SortByName, SortAsc)
        Exit Sub
err_:
        err_msg_simple("tab_build_sortlist", Err.Description, "")
    End Sub
    Public Function formatted_name() As String
        Return Me.TabName & " " & varcorrel
    End Function
    Public Sub RedoCols()
        Dim colno As Short
        Dim q As QTabCol
        Try
            For Each q In vcols
                q.intab = False
            Next q
            ' Columns still in the table are found by name and reused, so the same QTabCol objects
            ' referenced by joins and wheres survive. Only those left with intab False afterwards
            ' are deleted below.
            GetColsForTable(False, True)
            'remove the dropped cols from the collection
            For colno = vcols.Count To 1 Step -1
                q = vcols.Item(colno)
                If Not q.intab Then DeleteCol(q)
            Next colno
        Catch ex As Exception
            err_msg_simple("QTab.RedoCols", ex, "")
        End Try
    End Sub
    Public Sub DeleteCol(ByVal col As QTabCol)
        'remove the column from the table, and the joins and wheres
        'referencing it
        Dim i, j As Integer
        ' The column must be in vcols under col.key, as AddCol stores it. Collection.Remove throws
        ' on a missing key, and then no joins or wheres are touched.
        vcols.Remove(col.key)
        ' Backwards for the same reason as the removals inside. A join that has lost all of its
        ' columns is removed as a whole rather than left empty.
        For i = QB.QJoins.Count To 1 Step -1
            Dim join As QJoin = QB.QJoins.Item(i)
            ' QTab does not override Equals, so this compares object references, not table names.
            If Equals(Me, join.Table1) Or _
                Equals(Me, join.Table2) Then
                'remove the joins involving this col
                For j = join.JoinCols.Count To 1 Step -1
                    Dim JoinCol As QJoinCol = join.JoinCols.Item(j)
                    If Equals(JoinCol.TabCol1, col) Or _
                        Equals(JoinCol.TabCol2, col) Then
                        join.JoinCols.Remove(j)
                    End If
                Next j
                If join.JoinCols.Count = 0 Then QB.QJoins.Remove(i)
            End If
        Next i
        'remove the wheres involving this col
        For i = QB.QWheres.Count To 1 Step -1
            Dim qwhere As QWhere = QB.QWheres.Item(i)
            If Equals(qwhere.tabcol, col) Then
                QB.QWheres.Remove(i)
            End If
        Next
    End Sub
    Public Function FindCol(ByVal colname As String) As QTabCol
        Dim q As QTabCol

        FindCol = Nothing
        For Each q In vcols
            If q.Colname = colname Then
                FindCol = q
                Exit Function
            End If
        Next q
        If dbug Then
            mod_trace("FindCol", "Column " & colname & " not found in table " & vartabname & " #cols=" & vcols.Count & " Deleted=" & Me.Deleted.ToString)
        End If
    End Function
    Public Sub GetAllJoinsForTable()
        '*******************************************************************************
        '
        '   Purpose:    Get all of the joins in a table
        '   Parameters: None
        '
        '   Overview:   if the joins have not yet been obtained, call the sub
        '               to get the foreign keys, and the udr file
        '               if we've already got them, then check if the file
        '               has been changed, and get the file if it has.  This
        '               is a way of checking if the file has been updated.
        '
        '   Dependencies:
        '
        '   History:    8/4/98 MODIFICATION HISTORY STARTED
        '   7/27/01   also call getfks if not yet gotten
        '
        '*******************************************************************************

        Dim assume_sysadmin As Boolean
        Dim tabowner As String

        'Constants and local variables used by the error-handling routine.

        Const conProcName = "GetAllJoinsForTable"

        Dim blnResult As Boolean
        Dim strCaller As String
        Dim strInfo As String
        Dim udr_time As String

        On Error GoTo Error_Handler
        blnResult = False
        assume_sysadmin = False
        strInfo = ""
        strCaller = ""

        'get the foreign keys (we call this every time,  if we
        'have already gotten the keys, it just exits)
        If Not vgotfks And Not opt.only_look_at_UDRs(db) Then
            vtabjoins.Clear()
            vgotudrjoins = False
            sql_getfks()
        End If

        ' The file times are compared as strings. A changed time reloads the UDR joins even when
        ' they were already loaded. On the first call udr_file_time is "", but vgotudrjoins is
        ' False then anyway.
        udr_time = ModFile.FileTime(db.udr_filename)
        If Not vgotudrjoins Or udr_time <> udr_file_time Then
            get_UDR_joins_for_table()
            udr_file_time = udr_time
        End If
        Exit Sub

        'Error handler
Error_Handler:
        err_msg_simple(conProcName, Err.Description, "")
        Exit Sub
    End Sub
    Private Sub get_UDR_joins_for_table()
        ' Purpose: this next section will get the joins defined with
        'a UDR file.  These joins can be in any direction, so we will
        'call the udr_check_match which will compare the table
        'data with the udr_info data, and will also check for
        'reverse joins.
        '
        ' Overview:   Get the column information for the cols, using getcolinfo,
        '       if the collection has already been got, it will return it
        '       If not, it will get it. (ie. this call could take a long
        '       time the first time
        ' 	    if we initially enter the tool in the query builder, then the
        '       this information will be gotten immediately.  If the user
        '       goes to the database explorer, then it will be lazy evaluated
        '       when first needed (here, or in doing select * or where col null)
        '   Old udr joins are removed here, rather than after each time we edit the
        '       udr file.  this is because the joins could come from other
        '       udrs, and could come from connected databases.
        '   History
        '   Date    Reason
        '   additions for multiple UDR folders (personal and system now)
        '   we will jut look for personal now
        '   4/15/97 if not dbs_only_udrs, then we don't want to do this section
        '   1/16/05 (removed subsequent additional) connections

        On Error GoTo Error_Handler

        Const conProcName = "get_UDR_joins_for_table"

        Dim reverse_match As Boolean
        Dim udr_row As udr_type
        Dim udr_colno As Short
        Dim opener As Short
        Dim blnResult As Boolean
        Dim strCaller As String
        Dim strInfo As String
        Dim tabjoin As QTabJoin

        udr_row = New udr_type
        blnResult = False
        reverse_match = False
        strInfo = ""
        strCaller = ""

        ' Set before the work, and the error handler does not reset it. A failure here is not
        ' retried until the UDR file time changes.
        vgotudrjoins = True 'we have already done this for the table
        'remove any udr joins associated with this table.
        Dim tabjoin_counter As Short
        ' Only joins with join_source "udr" are dropped; foreign key joins ("dbs") stay. Walks
        ' backwards so removals do not shift items not yet visited.
        For tabjoin_counter = vtabjoins.Count To 1 Step -1
            Dim tabjoinrow As QTabJoin = vtabjoins.Item(tabjoin_counter)
            If tabjoinrow.join_source = "udr" Then
                vtabjoins.Remove(tabjoin_counter)
            End If
        Next

        'udr_open finds all the valid joins for a table and caches them
        'internally in the database object.

        opener = udr_open(db)

        'udr_read_one returns the next join from the cache starting at the database's
        '  first_udr_row (cache entry number 1)

        Do While Not udr_read_one(db, opener, udr_row)

            'check only one table per join - cuz if more than 1, the
            'other would show up as first.  Also, if the join is
            'already in the join collection, don't add it.
            'if the database is not specified, it applies to every
            'database   ie (either no db specified in the udr file)
            '   1) On the other hand, if the database is specified, and
            '           the connection is not to a database server (SQL Server, or
            '           higher), then it is ignored.

            blnResult = udr_check_match(db, TabName, udr_row, reverse_match, udr_row.tabfrom, udr_row.tabto)
            ' A UDR row is accepted when the connection has no dbsysowner, when the row names no
            ' database, or when the row's database equals the logon database.
            If blnResult _
                    And (Len(db.dbsysowner) = 0 Or Len(udr_row.database) = 0 Or udr_row.database = db.logon_database) Then
                tabjoin = New QTabJoin(db)
                'check for opposite direction join
                If reverse_match Then
                    tabjoin.rel_tabname = udr_row.tabto
                    tabjoin.joinwhere = udr_row.joinwhere
                    'This way, for the reverse join, when the AND and OR
                    'text are inserted, we have them in the correct order
                    For udr_colno = 1 To udr_row.numcols
                        tabjoin.AddJoinCol(udr_row.colsfrom(udr_colno), udr_row.colsto(udr_colno))
                    Next udr_colno

                Else
                    tabjoin.rel_tabname = udr_row.tabfrom
                    tabjoin.joinwhere = ""
                    For udr_colno = 1 To udr_row.numcols
                        tabjoin.AddJoinCol(udr_row.colsto(udr_colno), udr_row.colsfrom(udr_colno))
                    Next udr_colno
                End If
                tabjoin.tab = Me

                tabjoin.join_type = udr_row.jtype
                ' A blank join type in the UDR row defaults to Inner.
                If tabjoin.join_type = "" Then tabjoin.join_type = "Inner"
                tabjoin.join_source = "udr"
                'if the join is already in the tabjoin collection, just skip it
                If Not udr_code.join_already_in_table(db, vtabjoins, tabjoin) Then
                    AddTabJoin(tabjoin)
                End If
            End If
        Loop

        If dbug Then
            mod_trace(conProcName, _
                vartabname, _
                "numjoins=" & vtabjoins.Count.ToString)
        End If
        Exit Sub
        'Error handler

Error_Handler:
        err_msg_simple(conProcName, Err.Description, "")
    End Sub
    Private Function join_already_in_table_unused(ByVal newTabJoin As QTabJoin) As Boolean
        'determine if this join is already in the vtabjoins collection
        'for this table
        Dim TabJoin As QTabJoin
        Dim indx As Integer
        Dim QUDRJC, JC As QTabJoinCol

        On Error GoTo do_add_join
        join_already_in_table_unused = False
        For Each TabJoin In vtabjoins
            If Equals(TabJoin.tab, newTabJoin.tab) _
            And TabJoin.rel_tabname = newTabJoin.rel_tabname Then
                If TabJoin.numcols <> newTabJoin.numcols Then
                    'do nothing
                Else
                    'we know that the phrases in the join are identical
                    'because we will have already modified them earlier
                    For indx = 1 To newTabJoin.numcols
                        QUDRJC = newTabJoin.JoinCols.Item(indx)
                        JC = TabJoin.JoinCols.Item(indx)
                        If Not (JC.colname = QUDRJC.colname _
                        And JC.rel_colname = QUDRJC.rel_colname _
                        And JC.func = QUDRJC.func _
                        And JC.relfunc = QUDRJC.relfunc _
                        And JC.joinop = QUDRJC.joinop) Then GoTo do_next_one
                    Next indx
                    Return True
                End If
            ElseIf TabJoin.tab.TabName = newTabJoin.rel_tabname _
            And TabJoin.rel_tabname = newTabJoin.tab.TabName Then
                If TabJoin.numcols <> newTabJoin.numcols Then
                    'do nothing
                Else
                    'we know that the phrases in the join are identical
                    'because we will have already modified them earlier
                    For indx = 1 To newTabJoin.numcols
                        QUDRJC = newTabJoin.JoinCols.Item(indx)
                        JC = TabJoin.JoinCols.Item(indx)
                        If Not (JC.colname = QUDRJC.rel_colname _
                        And JC.rel_colname = QUDRJC.colname _
                        And JC.func = QUDRJC.relfunc _
                        And JC.relfunc = QUDRJC.func _
                        And JC.joinop = QUDRJC.joinop) Then GoTo do_next_one
                    Next indx
                    Return True
                End If
            End If
do_next_one:
        Next TabJoin
        Exit Function
do_add_join:
        err_msg_simple("do_add_join", Err.Description, "")
        Return False
    End Function
    Private Sub sql_getfks()
        '*******************************************************************************
        '   Purpose:    Look for the foreign keys in the database
        '   Parameters: none
        '   Returns:    Nothing
        '   Side Effects: It will add to the table joins collection
        '   Overview:   for each foreign key this table is a dependant in, add the parent
        '               table joined where fk is parent key)
        '               for each primary key this table is a parent in, add the
        '               dependant table joined with the fk = pk
        '   Dependencies: The created joins are not added to the selected tables.
        '   History:    6/3/96 Created
        ' 4/6/98 the caller now does the check if this routine should be called
        '                (only if we want the join)
        '   12/13/07 fix so not resetting pk/dep list on each pass
        '
        '*******************************************************************************
        Dim onefkey As fkobj
        Dim dep_count As Short

        Const conProcName = "sql_getfks"

        On Error GoTo Error_Handler
        ' Set before the lookup. After an error the foreign keys are not fetched again unless
        ' something resets gotfks.
        vgotfks = True
        'f_keys is a global collection filled by getODBCForeignKeys
        getODBCForeignKeys(db, 3, varschema, vtname, "D", False)
        For Each onefkey In f_keys
            add_tabjoin_from_fkey(onefkey, "D")
        Next onefkey
        dep_count = f_keys.Count

        ' After this call f_keys holds only the second pass. That is why the trace reports
        ' dep_count from before and f_keys.Count from now.
        getODBCForeignKeys(db, 3, varschema, vtname, "P", False)
        For Each onefkey In f_keys
            add_tabjoin_from_fkey(onefkey, "P")
        Next onefkey
        If dbug Then
            mod_trace(conProcName, _
                db.ToString, _
                vartabname, _
                varschema, _
                vtname, _
                " dep=" & dep_count & " parent=" & f_keys.Count)
        End If
        Exit Sub

        'Error handler

Error_Handler:
        err_msg_simple(conProcName, Err.Description, "")
    End Sub
    Private Sub add_tabjoin_from_fkey(ByVal fk As fkobj, ByVal jtype As String)
        'get the type of join - tabname and tabcorrel for the join.
        'then add the relevant columns
        Dim fkoneofkeys As fkcolobj

        Dim tabjoin As QTabJoin

        'Create new TabJoin and remember it in our tabjoins collection
        tabjoin = AddTabJoin()
        ' isfkjoin is True only in the "P" pass, where this table's side of the join is the
        ' fk_colname columns.
        tabjoin.isfkjoin = (jtype = "P")
        tabjoin.join_source = "dbs"
        tabjoin.tab = Me
        tabjoin.del_rule = fk.del_rule
        tabjoin.f_kname = fk.f_kname
        tabjoin.upd_rule = fk.upd_rule
        tabjoin.join_type = "Inner"
        ' In both passes the first AddJoinCol argument is this table's column. It is pk_colname
        ' when the related table comes from the fk_ fields, and fk_colname when it comes from the
        ' pk_ fields.
        If jtype = "D" Then
            tabjoin.rel_dbname = fk.fk_dbname
            tabjoin.rel_schema = fk.fk_schema
            tabjoin.rel_tname = fk.fk_tabname
            For Each fkoneofkeys In fk.cols
                tabjoin.AddJoinCol(fkoneofkeys.pk_colname, fkoneofkeys.fk_colname)
            Next fkoneofkeys
        Else
            tabjoin.rel_dbname = fk.pk_dbname
            tabjoin.rel_schema = fk.pk_schema
            tabjoin.rel_tname = fk.pk_tabname
            For Each fkoneofkeys In fk.cols
                tabjoin.AddJoinCol(fkoneofkeys.fk_colname, fkoneofkeys.pk_colname)
            Next fkoneofkeys
        End If

    End Sub
    Public Function AddTabJoin() As QTabJoin
        Dim TabJoin As QTabJoin = New QTabJoin(vdb)

        ' Each join gets a fresh key, so adding the same join twice is not refused here.
        ' Duplicates are filtered only where the caller checks, as the UDR loader does.
        Me.vtabjoins.Add(TabJoin, GetUniqueId)
        Return TabJoin
    End Function
    Public Sub AddTabJoin(ByVal TabJoin As QTabJoin)
        Me.vtabjoins.Add(TabJoin, GetUniqueId)
    End Sub
    Public Function AddCol() As QTabCol
        Dim q As QTabCol = New QTabCol

        ' Keyed by q.key so DeleteCol can remove it with the same key.
        Me.vcols.Add(q, q.key)
        Return q
    End Function
    Public ReadOnly Property SQLName() As String
        Get
            '*******************************************************************************
            '
            '   Purpose:    This will construct the tabname
            '   Parameters:
            '   Returns:    the tabname (before comma or join op)
            '
            '   Overview:   This should put the tabname
            '               the only thing is that if it is unquoted, then the
            '               capitalization on the case of the tablename cannot
            '               be changed (but, then by definition, the user
            '               cannot care about the cases of tabnames
            '
            '   Dependencies:
            '
            '   History: 5/6/97 MODIFICATION HISTORY STARTED
            ' 09/10/98 Implemented Get name_quoted property
            '
            '*******************************************************************************
            Dim tabname_part As String
            Dim sql As String
            Dim qualified_tabname As Boolean
            On Error GoTo gen_sql_tabname
            sql = ""

            ' The name is qualified when QOpt.qual is on, or when the schema differs from the
            ' logged-on user.
            If QOpt.qual Then  'If they specify qualification, or
                qualified_tabname = True
            Else
                qualified_tabname = (Schema <> db.dbms_user)
            End If
            ' if expression exists, then that replaces tabname
            ' note that we don't want to require owner or db qualification around it
            If is_expression Then
                sql = "(" & varexpression & ")"
            Else
                If qualified_tabname And Len(TabName) > 0 Then
                    tabname_part = Me.tabname_quoted
                ElseIf Not dbname = "" Then
                    ' this prompts the user for the owner if needed (with QO.qual)
                    tabname_part = get_tabname(db, "", vtname, True, dbname)
                Else
                    tabname_part = vtname
                End If
                sql = Trim$(docase(tabname_part, QOpt.tabnames))
            End If
            ' The normal path returns here, before the label. After an error the text built so far
            ' is returned without the correlation.
            Return sql & " " & Correl_formatted()
gen_sql_tabname:
            err_msg_simple("gen_sql_tabname", Err.Description, "")
            Return sql
        End Get
    End Property
    Public ReadOnly Property ColinfoErr() As String
        Get
            Return vcolinfo_err
        End Get
    End Property
    Public ReadOnly Property SQL() As String
        Get
            Return vsql
        End Get
    End Property
    Public Property servername() As String
        Get
            Return varservername
        End Get
        Set(ByVal Value As String)
            varservername = Value
        End Set
    End Property
    Friend Sub SetColnoWithoutHidden()
        'there are two column numbers, one is colno, the other is
        'the number not counting the hidden cols.
        'this sets the column numbers (not including the hidden cols) if not set
        Dim colno As Short
        ' Columns are numbered once per load of the columns. Hidden columns get 0 and the rest count up from 1; for
        ' example, visible, hidden, visible gives 1, 0, 2.
        If Not havedonecolnohidden Then
            For Each col As QTabCol In Me.Cols
                If col.HiddenCol Then
                    col.ColNoExclHidden = 0
                Else
                    colno += 1
                    col.ColNoExclHidden = colno
                End If
            Next
            havedonecolnohidden = True
        End If
    End Sub

    Friend Function NumColsNotHidden() As Short
        ' Zero doubles as "not yet counted", so a table whose columns are all hidden is recounted
        ' on every call. A non-zero count is kept until the columns are loaded again.
        If vnumcolsnothidden = 0 Then
            For Each col As QTabCol In Me.Cols
                If Not col.HiddenCol Then vnumcolsnothidden += 1
            Next
        End If
        Return vnumcolsnothidden
    End Function

    Public Overrides Function ToString() As String
        If Me.is_expression Then
            Return "(expression)"
        Else
            Return vartabname & " " & varcorrel
        End If
    End Function

    '*******************************************************************************
    ' Constructor
    '*******************************************************************************

    Public Sub New()

        gotfks = False ' We may or may not have gotten them
        vkey = GetUniqueId 'Unique key to ourselves, used by treeview
        vgotpks = False ' We may or may not have gotten them
        vgenned = False
        vtabjoins = New Collection
        vcols = New Collection
        vgotudrjoins = False
        vcolinfo_err = ""
        vsql = "" ' so that we can show this in the unit test 
        Me.Deleted = False
        udr_file_time = "" 'so that we initialize it when first used

    End Sub
    Dim qual_tabname As String = "" ' qualified tabname (with xxxx)
    'udr_file_time - the last timestamp of the udr file, so we
    'can tell if it has been modified, and then reload it
    Dim got_cols As Boolean = False ' We recognize this table if qual_tabname is not null
    Private havedonecolnohidden As Boolean
    Private vnumcolsnothidden As Short
    Dim got_fks As Boolean = False ' We may or may not have gotten them
    Dim got_pks As Boolean = False ' We may or may not have gotten them
    Dim Left_Renamed As Integer = 0 ' Leftmost pixel in window's scrolling area
    Dim Top As Integer = 0 ' Topmost pixel in window's scrolling area
    Private is_expression As Boolean ' Used if expression replaces the tab name
    Private sorted_cols() As Short
End Class
