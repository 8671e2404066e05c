''' <summary>
''' Holds a query as tables, joins, selected columns and where clauses, builds that model by parsing
''' SQL text, and writes SQL back out from it. InterpretSQL drives the parse: it fills qinfo through
''' splitsql_queryinfo, adds the tables, reads joins from the FROM text, then the select list, the
''' view header, and the group, order, where and having parts, in that order because the later steps
''' match their terms against columns already added. GenSQL runs the other way, assembling SELECT,
''' INTO, FROM, WHERE, GROUP BY, HAVING and ORDER BY from GenCols, GenWhere, GenWhereText,
''' GenGroupBy and GenOrderBy, then wrapping the result for a view or a $sql wrapper. The four
''' public collections are keyed by each object's Key, and the ColOrder, whereorder, SortOrder and
''' GroupOrder numbers carry the ordering that the sorted views and generators rely on. Qopt is
''' handed to every table and where clause added here, so options set once apply across the whole
''' model.
''' </summary>
Friend Class aqtQB
    ''' <summary>
    ''' Each collection is keyed by the item's Key, so adding an item whose Key is already present
    ''' raises a Collection error; the adding methods report it through their handlers, except
    ''' AddJoin(QJoin), which has none and lets the error reach its caller.
    ''' </summary>
    Public QTabs As Collection ' of QTab
    Public QJoins As Collection ' of QJoin
    Public QCols As Collection  ' of QCol
    Public QWheres As Collection ' of QWhere
    ''' <summary>
    ''' InterpretSQL writes the join syntax it found into these options, so GenWhere later writes
    ''' joins back in the same style.
    ''' </summary>
    Public Qopt As QOptions
    Dim db As AQTDatabase

    ''' <summary>
    ''' Parse result of the last InterpretSQL call; splitsql_analyse_view rewrites its stmt_type and
    ''' wrapper, and GenCols still reads its stmt_type when deciding whether to write aliases.
    ''' </summary>
    Dim qinfo As query_info
    ''' <summary>
    ''' Zero means no join syntax was seen; splitsql_tablist stores 1 when JOIN keywords are written
    ''' out, and sql_interpret_where_clause stores 2 for the (+), *= and =* forms. InterpretSQL
    ''' turns the outer value into Qopt.outer_jtype by subtracting one.
    ''' </summary>
    Dim sql_outer_jtype_used, sql_inner_jtype_used As Short
    Dim sql_viewname As String
    Dim vGroupBy As Boolean
    Dim vDistinct As Boolean
    ''' <summary>
    ''' Index array filled by build_sortlist for columns and by build_sortlistW for where clauses;
    ''' both sorted properties share it, so each reads it straight after rebuilding it.
    ''' </summary>
    Dim sorted_cols() As Short
    Dim vStmtType As String
    Dim vIntoClause As String
    Dim vSQLWrapper As String
    Dim vIsUnion As Boolean
    Dim vComments As String
    Dim vEndBit As String
    Dim vSelBit As String 'for SQL server e.g. SELECT TOP 1 x
    Public sql_gen_viewcols As Boolean ' whether to generate the columns themselves when we create the view
    Public parse_errors As Collection 'used when we compare the query with the database metadata

    ''' <summary>
    ''' init_vars runs first so the four collections exist before any Add method or InterpretSQL
    ''' touches them.
    ''' </summary>
    Sub New()
        init_vars()
        Qopt = New QOptions
        vGroupBy = False
        vStmtType = ""
        vIntoClause = False
        vSQLWrapper = ""
        vIsUnion = False
        qinfo = New query_info
        vComments = ""
        vEndBit = ""
        vSelBit = ""
        parse_errors = Nothing
    End Sub

    ''' <summary>
    ''' Empties the existing collections in place rather than replacing them, so any code holding a
    ''' reference to one of them sees it emptied as well.
    ''' </summary>
    Private Sub Clear()
        If Not QTabs Is Nothing Then QTabs.Clear()
        If Not QJoins Is Nothing Then QJoins.Clear()
        If Not QCols Is Nothing Then QCols.Clear()
        If Not QWheres Is Nothing Then QWheres.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds the model from sql; UnionWarning goes straight to splitsql_queryinfo. Any error
    ''' jumps to the handler, which reports it and leaves the model as far as it had been built.
    ''' </summary>
    Public Sub InterpretSQL(ByVal indb As AQTDatabase, ByVal sql As String, Optional ByVal UnionWarning As Boolean = False)
        On Error GoTo err_handler
        sql_viewname = ""
        db = indb
        Dim proc As String = "aqtQB.InterpretSQL"

        Dim tab As QTab
        Dim col As QTabCol
        ' The timer is only read for the trace written at the end.
        Dim t As aqttimer = New aqttimer(1)
        If dbug Then
            mod_trace(proc, get_dbname(db), clean_text(sql, 20), "", "", "", "", "", "")
        End If

        'gets formed part of the query as follows 
        ' MAIN_STMT     e.g. SELECT DISTINCT
        ' WRAPPER       e.g. CREATE VIEW blah AS SELECT DISTINCT
        ' CORE          the remaining part of the SQL following the leading select
        '   COLLIST     e.g. SELECT DISTINCT a,b
        '   TABLIST
        '   GROUP
        '   ORDER
        '   WHERE
        '   HAVING
        splitsql_queryinfo(db, sql, qinfo, UnionWarning, False)

        ' Statement-level values are copied into the fields that the properties and GenSQL read,
        ' before the collections are cleared.
        vGroupBy = qinfo.groupquery
        vStmtType = qinfo.stmt_type
        vIntoClause = qinfo.into
        vSQLWrapper = qinfo.wrapper
        vIsUnion = qinfo.is_union
        vComments = qinfo.Comments
        vEndBit = qinfo.EndBit
        vSelBit = qinfo.SelBit

        Clear() ' lists are cleared so we can add elements from the sql query

        'We split each table string to get the table names then lookup the metadata relating to that table
        For Each tabstr As query_info.table_list_type In qinfo.table_list
            ' SetCorrels False stops the plain-table overload from handing out correlation names
            ' while the FROM list is being loaded; table and correlation are joined with a space
            ' for the string overload to split again.
            AddTable(db, tabstr.table & " " & tabstr.correl, False)
        Next

        'If this query is using stored procedures, then forget about the rest of the information.
        If qinfo.procquery Then
            Exit Sub
        End If
        'The tablist is the equivalent of the From clause, and consists of table names and joins.
        If qinfo.numtabs > 0 Then
            ' Only joins come from the FROM text here; the tables themselves were already added
            ' from table_list above.
            splitsql_tablist(db, qinfo.tablist)
        End If

        'Clear the flag insql, which tells us whether a column is in the query.
        For Each tab In QTabs
            ' The reset must come before the column list is read, because AnalyseColumn and
            ' AddAllColsForTable set insql on each table column they select.
            For Each col In tab.Cols
                col.insql = False
            Next
        Next

        'SELECT
        If qinfo.collist = "*" Then
            For Each tab In QTabs
                ' ExcludeHiddenCols is True, so a plain * selects only the non-hidden columns of
                ' each table.
                AddAllColsForTable(tab, True)
            Next
        Else
            splitsql_collist(qinfo.collist)
        End If

        'Set view name and if we are going to generate the column names then remove the view's column list from the sql
        splitsql_analyse_view(db, sql_viewname)
        ' The view step runs after the column list because it copies a view column list onto QCols
        ' by position; stmt_type is read again because that step may have changed it from O to V.
        vStmtType = qinfo.stmt_type

        'Group, Order by and Where clauses
        If vGroupBy Then sql_analyse_grouplist(db, qinfo.group)
        ' Group and order terms are matched against QCols, which is why they follow the select
        ' list; an ORDER BY term with no match adds a hidden column.
        If Len(qinfo.order) > 0 Then sql_analyse_orderlist(db, qinfo.order)
        ' The where text has its first five characters dropped before interpretation, while the
        ' having text is passed whole; both calls start at indent level 0, the level at which join
        ' conditions are removed from QWheres afterwards.
        If Len(qinfo.Where) > 0 Then sql_interpret_where(db, Trim(Mid(qinfo.Where, 6)), "", 0, "", False)

        If Len(qinfo.having) > 0 Then
            ' These are not locals of this method; prevlevel is also read and written by
            ' sql_interpret_where to work out bracket counts, so both are reset before the having
            ' clauses build their own levels.
            prevop = ""
            prevlevel = 0
            sql_interpret_where(db, Trim(qinfo.having), "", 0, "", True)
        End If

        ' The join syntax options are only overwritten when this parse found joins and saw the
        ' matching style; a zero flag leaves the existing setting.
        If QJoins.Count > 0 Then
            If sql_outer_jtype_used > 0 Then 'if we have just built the join then we set the outer join type to whatever we found there
                ' Example: LEFT JOIN written in the FROM text stores 1, giving outer_jtype 0,
                ' which GenWhere writes as 'left outer join'; a (+) or *= condition stores 2,
                ' giving outer_jtype 1, the native form.
                Qopt.outer_jtype = sql_outer_jtype_used - 1
            End If
            If sql_inner_jtype_used > 0 Then 'if we have just built the join then we set the inner join type to whatever we found there
                ' A flag of 1 comes from an INNER keyword in the FROM text and selects the sql92
                ' inner join form.
                If sql_inner_jtype_used = 1 Then
                    Qopt.inner_jtype = aqtQOpt.sql92
                Else
                    Qopt.inner_jtype = aqtQOpt.old
                End If
            End If
        End If

        If dbug Then mod_trace(proc, t.GetElapsed(), "", "", "", "", "", "", "")

        Exit Sub
err_handler:
        err_msg_simple("Error in " & proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Creates the QTab, loads its column metadata and stores it under its Key. TabName holds the
    ''' name built without quoting and tabname_quoted the one quoted as the quoted flag asks, both
    ''' from get_tabname on the same parts; tname keeps the bare table name, which
    ''' Get_Column_In_String and Get_Column_Table also compare qualifiers against.
    ''' </summary>
    Public Function AddTable(ByVal db As AQTDatabase, ByVal servername As String, ByVal dbname As String, ByVal schema As String, ByVal tabname As String, ByVal correl As String, ByVal quoted As Boolean, Optional ByVal SetCorrels As Boolean = True) As QTab
        'Add a table object to our collection of tables.
        'NOTE - if readonly properties are not set here, they will be set when we get the metadata for this table
        On Error GoTo err_handler
        Dim newtab As New QTab
        newtab.db = db
        newtab.servername = servername
        newtab.dbname = dbname
        newtab.Schema = schema
        newtab.TabName = get_tabname(db, schema, tabname, False, dbname, False, False, servername)
        newtab.Correl = correl
        newtab.Quoted = quoted
        newtab.tabname_quoted = get_tabname(db, schema, tabname, quoted, dbname, False, False, servername)
        newtab.tname = tabname
        newtab.QB = Me
        newtab.QOpt = Qopt
        newtab.GetColsForTable(False, False, False)
        'We feed a key into the collection so we can refer to it directly.
        QTabs.Add(newtab, newtab.Key)
        ' The result is set only after the Add, so when a table with the same Key is already
        ' present the Add raises, the handler reports it and the function returns Nothing.
        AddTable = newtab
        ' With SetCorrels True each table still lacking a correlation name gets one straight away;
        ' False lets a caller add several tables first.
        If SetCorrels Then SetTableCorrelids(False)
        If dbug Then mod_trace("AddTable", dbname, schema, tabname, "NumCols=" & QCols.Count, "", "", "", "")
        Exit Function
err_handler:
        err_msg_simple("AddTable", Err.Description, "")
    End Function

    ''' <summary>
    ''' sql_interpet_table_name splits tabstring into server, database, schema, table, correlation,
    ''' quoting and any expression text; the parts go to the first overload, or to
    ''' AddTableExpression when the expression starts with a bracket.
    ''' </summary>
    Public Function AddTable(ByRef db As AQTDatabase, ByVal tabstring As String, Optional ByVal SetCorrels As Boolean = True) As QTab
        'This is used when adding tables back into the object from temp files, saved queries or the FROM list.
        'The table string may contain: servername, dbname, schema, tabname, correl
        On Error GoTo err_handler
        Dim server, tabname, schema, dbname, correl, tname, Expression As String
        schema = ""
        correl = ""
        Dim quoted As Boolean = False
        tabname = ""
        Expression = ""
        tname = ""
        dbname = ""
        server = ""
        sql_interpet_table_name(db, tabstring, server, dbname, correl, schema, tabname, quoted, Expression, tname)
        ' For an expression the first and last characters of tname are dropped, so '(select a from
        ' t)' is passed on as 'select a from t'.
        If strLeft(Expression, 1) = "(" Then
            'we have a view or derived table expression
            AddTable = AddTableExpression(db, Mid(tname, 2, Len(tname) - 2), correl)
        Else
            AddTable = AddTable(db, server, dbname, schema, tabname, correl, quoted, SetCorrels)
        End If
        Exit Function
err_handler:
        err_msg_simple("AddTable2", Err.Description, "")
    End Function

    ''' <summary>
    ''' A table built from an expression has no server, schema or table name; only the expression
    ''' and correlation name are set before its metadata is read. Unlike AddTable, SetTableCorrelids
    ''' is called here every time.
    ''' </summary>
    Private Function AddTableExpression(ByVal db As AQTDatabase, ByVal expression As String, ByVal correl As String) As QTab
        'Add a table object to our collection of tables relating to an expression, for example a sub-query
        Dim proc As String = "AddTableX"
        On Error GoTo err_handler
        Dim newtab As New QTab
        newtab.db = db
        newtab.Expression = expression
        newtab.Correl = correl
        newtab.QOpt = Qopt
        newtab.GetColsForTable(False, False, False)
        newtab.QB = Me
        QTabs.Add(newtab, newtab.Key)
        SetTableCorrelids(False)
        AddTableExpression = newtab
        Exit Function
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Makes a join with no column pairs yet; pairs are added later, for example by
    ''' sql_addjoin_onecol, and always read with TabCol1 from Table1. JoinWhere is left Nothing so
    ''' GenWhere adds no extra conditions for this join.
    ''' </summary>
    Public Function AddJoin(ByVal tab1 As QTab, ByVal tab2 As QTab, ByVal jointype As String, ByVal joinsource As String) As QJoin
        'Add a join to our collection of joins.
        Dim newjoin As New QJoin
        On Error GoTo err_handler
        newjoin.Table1 = tab1
        newjoin.Table2 = tab2
        newjoin.jointype = jointype
        newjoin.joinsource = joinsource
        newjoin.JoinWhere = Nothing
        QJoins.Add(newjoin, newjoin.Key)
        AddJoin = newjoin
        Exit Function
err_handler:
        err_msg_simple("AddJoin", Err.Description, "")
    End Function

    ''' <summary>
    ''' Adds an existing join under its Key; unlike the function form this has no error handler, so
    ''' a duplicate Key raises to the caller.
    ''' </summary>
    Public Sub AddJoin(ByVal join As QJoin)
        QJoins.Add(join, join.Key)
    End Sub

    ''' <summary>
    ''' Builds a new collection on each call; QCols itself stays in insertion order and only the
    ''' ColOrder values decide where each column appears.
    ''' </summary>
    Public ReadOnly Property QColsSorted() As Collection
        'The columns in column order
        Get
            Dim proc As String = "QColsSorted"
            On Error GoTo err_handler
            Dim i, actualno, count As Short
            Dim sortedcols As New Collection
            build_sortlist()
            count = QCols.Count
            For i = 1 To count
                actualno = sorted_cols(i)
                ' Indexes outside 1 to count are skipped rather than raising, so a sorted_cols
                ' array left by another build cannot index past QCols.
                If actualno > 0 And actualno <= count Then
                    sortedcols.Add(QCols(actualno))
                End If
            Next
            QColsSorted = sortedcols
            Exit Property
err_handler:
            err_msg_simple(proc, Err.Description, "")
            QColsSorted = sortedcols
        End Get
    End Property

    ''' <summary>
    ''' Same as QColsSorted but over QWheres and whereorder; it overwrites sorted_cols, so a column
    ''' collection already returned is unaffected but the array now holds where indexes.
    ''' </summary>
    Public ReadOnly Property QWheresSorted() As Collection
        'The where clauses in where order
        Get
            Dim proc As String = "QWheresSorted"
            On Error GoTo err_handler
            Dim i, actualno, count As Short
            Dim sortedwheres As New Collection
            build_sortlistW()
            count = QWheres.Count
            For i = 1 To count
                actualno = sorted_cols(i)
                If actualno > 0 And actualno <= count Then
                    sortedwheres.Add(QWheres(actualno))
                End If
            Next
            QWheresSorted = sortedwheres
            Exit Property
err_handler:
            err_msg_simple(proc, Err.Description, "")
            QWheresSorted = sortedwheres
        End Get
    End Property

    ''' <summary>
    ''' The collection is in QCols order and only keyed by the group number padded to two digits, so
    ''' lookup by number works; two columns with the same group number make the second Add fail, and
    ''' the handler returns what was gathered so far.
    ''' </summary>
    Private ReadOnly Property unused_GroupbyCols() As Collection
        Get ' unused now as we use the GroupCols function
            'Collects the columns with a group number, keyed by the group number with leading zeros.
            Dim proc As String = "GroupbyCols"
            On Error GoTo err_handler
            Dim col As QCol
            Dim GroupbyColsSorted As New Collection
            Dim highestgroupno As Short
            highestgroupno = 0
            For Each col In QCols
                If col.GroupOrder <> 0 Then
                    GroupbyColsSorted.Add(col, col.GroupOrder.ToString("00"))
                End If
            Next
            unused_GroupbyCols = GroupbyColsSorted
            Exit Property
err_handler:
            If dbug Then
                mod_trace(proc, Err.Description, "", "", "", "", "", "", "")
            End If
            unused_GroupbyCols = GroupbyColsSorted
        End Get
    End Property

    ''' <summary>
    ''' Fills sorted_cols with 1 to n and a parallel key array holding each ColOrder as text, then
    ''' relies on do_sort to reorder the indexes by those keys. Element 0 of both arrays is never
    ''' filled because the loops start at 1.
    ''' </summary>
    Private Sub build_sortlist()
        Dim proc As String = "Qb_build_sortlist"
        On Error GoTo err_handler
        Dim i, n As Short
        Dim col As QCol
        Dim ksort() As String

        n = QCols.Count
        ' With no columns the array keeps its previous contents; callers then loop to a count of
        ' zero and never read it.
        If n = 0 Then Exit Sub
        ReDim sorted_cols(n)
        ReDim ksort(n)
        For i = 1 To n
            col = QCols.Item(i)
            sorted_cols(i) = i
            ksort(i) = col.ColOrder.ToString()
        Next
        'now we have the keys, we can sort so we end up with the collection sorted by column order.
        do_sort(n, ksort, sorted_cols, True, True)
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Mirror of build_sortlist for where clauses keyed by whereorder, writing into the same
    ''' sorted_cols array.
    ''' </summary>
    Private Sub build_sortlistW()
        Dim proc As String = "Qb_build_sortlistW"
        On Error GoTo err_handler
        Dim i, n As Short
        Dim whereclause As QWhere
        Dim ksort() As String

        n = QWheres.Count
        If n = 0 Then Exit Sub
        ReDim sorted_cols(n)
        ReDim ksort(n)
        For i = 1 To n
            whereclause = QWheres.Item(i)
            sorted_cols(i) = i
            ksort(i) = whereclause.whereorder.ToString()
        Next
        'now we have the keys, we can sort so we end up with the collection sorted by where order.
        do_sort(n, ksort, sorted_cols, True, True)
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Tells whether the relationship in TabJoin, a table and a related table with their column
    ''' pairs, already exists in QJoins. A join matches when its table names agree in either
    ''' orientation and every pair matches by position, with the names swapped when the tables are
    ''' reversed. Joins with a missing table or column are reported through emsg and skipped; the
    ''' first full match returns True.
    ''' </summary>
    Public Function JoinIsInQuery(ByVal TabJoin As QTabJoin) As Boolean
        Dim proc As String = "JoinIsInQuery"
        Dim j As QJoin
        Dim jc1 As QJoinCol
        Dim tabjc As QTabJoinCol
        Dim i As Short

        JoinIsInQuery = False
        On Error GoTo err_handler
        If TabJoin Is Nothing Then
            emsg(proc & "0")
            Exit Function
        End If
        For Each j In QJoins
            If (j.Table1 Is Nothing) Or (j.Table2 Is Nothing) Then
                emsg(proc & "1")
            ElseIf TabJoin.tab Is Nothing Then
                emsg(proc & "2")
            Else
                ' Pairs are compared by position only, so the counts must agree first: a join on
                ' (id) never matches a relationship on (id, version).
                If j.JoinCols.Count <> TabJoin.JoinCols.Count Then
                    GoTo nextJoin
                End If
                If (j.Table1.TabName = TabJoin.tab.TabName And j.Table2.TabName = TabJoin.rel_tabname) Then
                    For i = 1 To j.JoinCols.Count
                        jc1 = j.JoinCols.Item(i)
                        tabjc = TabJoin.JoinCols.Item(i)
                        If (jc1.TabCol1 Is Nothing) Or (jc1.TabCol2 Is Nothing) Then
                            emsg(proc & "3")
                            GoTo nextJoin
                        End If
                        If (jc1.TabCol1.Colname <> tabjc.colname) Then GoTo nextJoin
                        If (jc1.TabCol2.Colname <> tabjc.rel_colname) Then GoTo nextJoin
                    Next
                ElseIf (j.Table1.TabName = TabJoin.rel_tabname And j.Table2.TabName = TabJoin.tab.TabName) Then
                    'the tables are the other way round.
                    For i = 1 To j.JoinCols.Count
                        jc1 = j.JoinCols.Item(i)
                        tabjc = TabJoin.JoinCols.Item(i)
                        If (jc1.TabCol1 Is Nothing) Or (jc1.TabCol2 Is Nothing) Then
                            emsg(proc & "4")
                            GoTo nextJoin
                        End If
                        ' all of the columns in the join relationship must be in our query
                        If (jc1.TabCol1.Colname <> tabjc.rel_colname) Then GoTo nextJoin
                        If (jc1.TabCol2.Colname <> tabjc.colname) Then GoTo nextJoin
                    Next
                Else
                    'the join is between other tables.
                    JoinIsInQuery = False
                    GoTo nextJoin
                End If
                ' if we have survived the join testing above, then we can return true.
                Return True
            End If
nextJoin:
        Next
        Exit Function
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Creates a column owned by this query and appends it with the next column order.
    ''' </summary>
    Public Function AddCol() As QCol
        Dim newcol As New QCol(Me)
        AddCol(newcol)
        AddCol = newcol
    End Function

    ''' <summary>
    ''' Stores the column under its Key and gives it a ColOrder one above the highest present. The
    ''' column is already in QCols when the maximum is taken, so its own value counts: with other
    ''' orders 1, 2 and 5 and its own at 0 it gets 6, while a column already holding 7 gets 8.
    ''' </summary>
    Public Sub AddCol(ByVal col As QCol)
        Dim proc As String = "AddCol"
        On Error GoTo err_handler
        Dim newcol As QCol
        ' A duplicate Key raises here and the handler reports it, leaving ColOrder unchanged.
        QCols.Add(col, col.Key)
        Dim largestorder As Short = 0
        For Each newcol In QCols
            If newcol.ColOrder > largestorder Then
                largestorder = newcol.ColOrder
            End If
        Next
        col.ColOrder = largestorder + 1
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    Public Function AddWhere() As QWhere
        'create a new where clause and put it in the top available where order
        Dim newwhere As New QWhere
        AddWhere(newwhere)
        AddWhere = newwhere
    End Function

    ''' <summary>
    ''' Same numbering rule as AddCol on whereorder, so with clauses at 1 to 3 a new clause at 0
    ''' gets 4; the clause also takes the shared Qopt.
    ''' </summary>
    Public Sub AddWhere(ByVal whereclause As QWhere)
        'Used for adding a new where clause object to an existing collection
        Dim proc As String = "AddWhere"
        On Error GoTo err_handler
        Dim newwhere As QWhere
        whereclause.QOpt = Qopt
        QWheres.Add(whereclause, whereclause.Key)
        Dim largestorder As Short = 0
        For Each newwhere In QWheres
            If newwhere.whereorder > largestorder Then
                largestorder = newwhere.whereorder
            End If
        Next
        whereclause.whereorder = largestorder + 1
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Only joins are built here. Each comma-separated element is walked JOIN by JOIN: the text
    ''' before a JOIN keyword holds the previous table and the join type, the text after it holds
    ''' the next table and, after ON, that join's conditions. The type found in one step is carried
    ''' in tabname1 to the ON conditions read in the next.
    ''' </summary>
    Private Sub splitsql_tablist(ByRef db As AQTDatabase, ByRef sql_tablist As String)
        'Reads through tablist - separates out to be processed
        'Each element will be either a table name or a join condition which includes either one or two joins e.g.
        'join1
        'join1 inner join join2
        'join1 left join join2 on join1.aaa=join2.bbb
        'join1 inner join join2 on join1.aaa=join2.bbb inner join join3 on join2.ccc=join3.ddd
        Dim JoinsOutOfOrder As Boolean
        On Error GoTo err_handler
        Dim proc As String = "splitsql_tablist"
        Dim pos As Short = 0
        Dim wi As Short = 0
        Dim joinpos As Short = 0
        Dim rpos, joinpos2 As Integer
        Dim w As String = ""
        Dim join_table As String = ""
        Dim table1, table2 As QTabCol
        Dim cnames As Collection
        Dim cname As String = ""
        Dim opnot As Boolean = False
        Dim join_type As String = ""
        Dim tabname1 As String = ""
        Dim cfunc1 As String = ""
        Dim op As String = ""
        Dim colval As String = ""
        Dim colval2 As String = ""
        Dim jtype As String = ""
        Dim conjunc As Short = 0
        Dim i As Short = 0
        Dim join_on As String = ""
        Dim cfunc2 As String = ""
        Dim inner_join_detected As Short = 0
        Dim outer_join_detected As Short = 0
        Dim rposstring As String
        Dim j As QJoin
        table1 = Nothing
        table2 = Nothing
        ' rposstring first holds a masked copy of the whole list and is later reused for the
        ' upper-case copy of each element.
        rposstring = sql_tablist

        'mask any sub-queries so that their contents are not taken as part of the table list
        pos = findstring(rposstring, 1, outlen, "select ", False, "", False, "", False, True)
        ' Each 'select ' whose nearest non-blank character before it is an opening bracket has the
        ' text up to the closing bracket found by findstring replaced, so 't1 a, (select x, y from
        ' t2) b' becomes 't1 a, (<aqt>) b' and the inner comma no longer splits the list.
        While pos <> 0
            rpos = findnb(rposstring, pos - 1, -1, False)
            If rpos > 0 Then
                If Mid(rposstring, rpos, 1) = "(" Then
                    joinpos2 = findstring(rposstring, rpos + 1, outlen, ")", True, "", False, "", False, False)
                    If joinpos2 > 0 Then
                        rposstring = Left(rposstring, rpos) & "<aqt>" & Mid(rposstring, joinpos2)
                    End If
                End If
            End If
            pos = findstring(rposstring, pos + 1, outlen, "select ", False, "", False, "", False, True)
        End While

        cnames = splitup_line_coll(rposstring, ",", True, True, False, "", False, False, False, False)

        For Each w In cnames

            ' ')left' gets a space so the ' LEFT ' search below also finds a left join written
            ' straight after a closing bracket.
            w = Replace(w, ")left", ") left", 1, -1, CompareMethod.Text)

            conjunc = 0
            joinpos = 1 ' the starting pos for the next search
            i = 1
            ' Worked example for 't1 a inner join t2 b on a.x = b.y': the first pass takes 't1 a
            ' inner', records Inner and keeps 't2 b on a.x = b.y'; the second pass finds no JOIN,
            ' splits off the ON text, and with conjunc now 2 sends 'a.x = b.y' with type Inner to
            ' sql_addjoin_onecol2.
            While Len(w) <> 0

                rposstring = UCase(w)
                joinpos = findstring(rposstring, i, outlen, " JOIN ", True, "", False, "", False, False)

                ' An element with no JOIN at all is a plain table, already added, and is left
                ' alone.
                If joinpos = 0 And conjunc = 0 Then Exit While
                If joinpos = 0 Then
                    join_table = Trim(w)
                    w = ""
                Else
                    join_table = Trim(strLeft(w, joinpos))
                    w = Mid(w, joinpos + 6)
                End If
                pos = 0

                If joinpos = 0 Then
                    'the last table of the element, there is no join type to find
                Else
                    ' A bare JOIN is Inner; OUTER on its own gives Outer, and LEFT, RIGHT or FULL
                    ' then override it, each setting the outer flag.
                    join_type = "Inner"
                    cname = UCase(join_table) & " "
                    pos = findstring(cname, 1, outlen, " INNER ", True, "", False, "", False, False)
                    If pos > 0 Then
                        inner_join_detected = 1
                    Else
                        pos = findstring(cname, 1, outlen, " OUTER ", True, "", False, "", False, False)
                        If pos > 0 Then
                            outer_join_detected = 1
                            cname = strLeft(cname, pos)
                            join_type = "Outer"
                        End If
                        pos = findstring(cname, 1, outlen, " LEFT ", True, "", False, "", False, False)
                        If pos > 0 Then
                            outer_join_detected = 1
                            join_type = "Left"
                        Else
                            pos = findstring(cname, 1, outlen, " RIGHT ", True, "", False, "", False, False)
                            If pos > 0 Then
                                outer_join_detected = 1
                                join_type = "Right"
                            Else
                                pos = findstring(cname, 1, outlen, " FULL ", True, "", False, "", False, False)
                                If pos > 0 Then
                                    outer_join_detected = 1
                                    join_type = "Full"
                                End If
                            End If
                        End If
                    End If
                End If

                ' The join-type words are cut off the table text before ON is looked for.
                If pos > 0 Then join_table = Trim(strLeft(join_table, pos))
                cname = UCase(join_table)
                pos = findstring(cname, 1, outlen, " ON ", True, "", False, "", False, False)
                If pos = 0 Then
                    join_on = ""
                Else
                    join_on = Mid(join_table, pos + 4)
                    join_table = strLeft(join_table, pos)
                End If
                conjunc += 1
                j = Nothing ' the actual join object. We assume no join exists until we find one.
                ' The first segment of an element has no ON of its own, so conditions are only
                ' read from the second segment on.
                If conjunc > 1 And Len(join_on) > 0 Then
                    ' this is where we have a join on clause such as
                    ' Table1 JOIN Table2 ON Table1.ColA=Table2.ColB JOIN Table3 ON Table2.ColC = Table3.ColD
                    join_on = remove_enclosing_brackets(join_on)
                    'Split up the join condition to get the individual ones. Normally there should be just one.
                    words_count = splitup_line_simple(UCase(join_on), " AND ", 1000, words, True, False, True, False, "", False, False, False)
                    ' Each AND-separated condition is read with change_op False so LIKE stays
                    ' LIKE, and sql_addjoin_onecol2 adds it to j, creating j on the first call and
                    ' extending the same join after that.
                    For wi = 1 To words_count
                        words(wi) = remove_enclosing_brackets(words(wi))
                        'Analyse the word to establish which columns are involved.
                        sql_interpret_where_clause(db, words(wi), table1, cfunc1, op, colval, colval2, table2, cfunc2, jtype, opnot, False)
                        'This adds the clause to the relevant join object
                        sql_addjoin_onecol2(table1, table2, tabname1, "dbs", op, cfunc1, cfunc2, j, JoinsOutOfOrder)
                        If JoinsOutOfOrder And dbug Then
                            mod_trace(proc, "***Error: ON clause involves a table which is not part of the join. Clause ignored", words(wi), "", "", "", "", "", "")
                        End If
                    Next
                    ' A join that still lacks one of its tables after all its conditions cannot be
                    ' written and is removed.
                    If Not j Is Nothing Then
                        If j.Table1 Is Nothing Or j.Table2 Is Nothing Then
                            If dbug Then
                                mod_trace(proc, "***Error: ON clause does not refer to two tables, so will be ignored", join_on, "", "", "", "", "", "")
                            End If
                            QJoins.Remove(j.Key)
                        End If
                    End If
                End If
                ' The type found before this segment's JOIN keyword belongs to the join whose ON
                ' text comes in the next segment.
                tabname1 = join_type
            End While

        Next

        ' The flags are only written when a keyword was seen, so a zero here leaves the field as
        ' it was.
        If inner_join_detected > 0 Then sql_inner_jtype_used = inner_join_detected
        If outer_join_detected > 0 Then sql_outer_jtype_used = outer_join_detected

        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Turns a wrapper that creates or replaces a view into statement type V: it records the view
    ''' name, cuts the wrapper at AS, copies any bracketed view column list onto QCols as aliases in
    ''' order, and clears the wrapper text in qinfo. Other wrappers are left as they are.
    ''' </summary>
    Private Sub splitsql_analyse_view(ByRef db As AQTDatabase, ByRef sql_viewname As String)
        On Error GoTo err_handler
        Dim mycol As QCol
        Dim colstr As String
        Dim c As Short
        Dim pos, pos2 As Integer
        Dim ViewDefLine, sav As String

        If dbug Then mod_trace("splitsql_analyse_view", "", "", "", "", "", "", "", "")

        If qinfo.stmt_type = "O" Then
            qinfo.wrapper = get_viewtext_format(db, qinfo.wrapper, qinfo.tabname, True, True, False)
            ViewDefLine = UCase(qinfo.wrapper)
            ' Worked example: a wrapper 'CREATE VIEW v1 (a, b) AS' gives the view name v1, sets
            ' sql_gen_viewcols, and makes a and b the aliases of the first two columns in QCols.
            pos = InStr(ViewDefLine, " VIEW ")
            ' we are avoiding any tables which are called something with view in its name.
            If (strLeft(Trim(ViewDefLine), 6) = "CREATE" Or strLeft(Trim(ViewDefLine), 7) = "REPLACE") And pos > 0 Then
                qinfo.stmt_type = "V"
                sav = Trim(Mid(qinfo.wrapper, pos + 6))
                pos2 = findstring(sav, 1, outlen, " ", True, "", False, "", False, False)
                ' The view name ends at the first space after VIEW; with no space, sql_viewname
                ' keeps the empty value InterpretSQL gave it, since it is passed by reference.
                If pos2 > 0 Then sql_viewname = Mid(sav, 1, pos2)

                pos = findstring(ViewDefLine, 1, outlen, " AS ", True, "", False, "", False, False)
                If pos = 0 Then
                    ' The ')AS ' form covers a column list closed right before AS.
                    pos = findstring(ViewDefLine, 1, outlen, ")AS ", False, "", False, "", False, False)
                End If
                If pos > 0 Then qinfo.wrapper = strLeft(qinfo.wrapper, pos)
                'If the user defines the view columns we remove them from the wrapper so that
                'GenSQL regenerates the view column list. The names are kept as the column aliases.
                pos = findstring(qinfo.wrapper, 1, outlen, "(", True, "", False, "", False, False)
                sql_gen_viewcols = pos > 0
                If pos > 0 Then
                    'column list in view def.
                    pos2 = findstring(qinfo.wrapper, pos + 1, outlen, ")", True, "", False, "", False, False)
                    If pos2 = 0 Then
                        colstr = Mid(qinfo.wrapper, pos + 1)
                    Else
                        colstr = Mid(qinfo.wrapper, pos + 1, pos2 - pos - 1)
                    End If
                    ' At most QCols.Count names are split off, and they are given to the columns
                    ' in QCols collection order.
                    splitup_line_simple(Trim(colstr), ",", QCols.Count, words, True, True, True, False, "", False, False, False)
                    c = 0
                    For Each mycol In QCols
                        c = c + 1
                        mycol.asname = words(c)
                    Next
                End If
                qinfo.wrapper = ""
            End If
        End If
        Exit Sub

err_handler:
        err_msg_simple("sav", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Gives each GROUP BY term a GroupOrder equal to its position, starting at 1. A term is first
    ''' looked up as a column number, expression or alias, and Qopt.groupnames records the kind
    ''' matched (1, 0 or 2) so GenGroupBy writes terms back the same way; otherwise the term is
    ''' parsed into a table column and function and matched against the selected columns.
    ''' </summary>
    Private Sub sql_analyse_grouplist(ByRef db As AQTDatabase, ByRef sql_group As String)
        Dim proc As String = "sql_analyse_grouplist"
        On Error GoTo err_handler

        Dim w, cfunc, asname As String
        Dim mycol As QCol
        Dim usecol As QCol
        Dim cnames As Collection
        Dim groupcolinstring As Boolean
        Dim numcols, i As Short
        Dim isbak As Boolean
        Dim groupcolnum As Short
        Dim ThisCol As QTabCol = Nothing
        i = 0
        numcols = 0
        asname = ""
        cfunc = ""
        groupcolinstring = False
        groupcolnum = 0
        usecol = Nothing

        If dbug Then mod_trace(proc, sql_group, "", "", "", "", "", "", "")
        ' A '[' left delimiter tells the splitter that square-bracketed names are in use.
        isbak = db.dbms_char_left = "["
        cnames = splitup_line_coll(sql_group, ",", True, True, True, "", isbak, False, False, False)
        Qopt.groupnames = 0
        i = 0
        For Each w In cnames
            i = i + 1
            mycol = find_column_in_expression_list(w, groupcolnum)
            If Not mycol Is Nothing Then
                mycol.GroupOrder = i
                ' With mixed kinds of term, the kind of the last matched term is the one kept.
                Qopt.groupnames = groupcolnum
            Else

                AnalyseColumn(w, ThisCol, cfunc, asname) 'Gets the tab col and if we have a function then gets that.

                usecol = Nothing
                groupcolinstring = False
                If Not ThisCol Is Nothing Then
                    ' An exact match needs both the table column and the function, compared
                    ' without case; usecol remembers a column on the same table column with a
                    ' different function as the fallback.
                    For Each mycol In QCols
                        If Object.Equals(mycol.TabCol, ThisCol) Then
                            'the table column matches - now we find whether the function also matches
                            If UCase(mycol.Func) = UCase(cfunc) Then
                                mycol.GroupOrder = i
                                groupcolinstring = True
                                Exit For
                            End If
                            usecol = mycol
                        End If
                        If UCase(mycol.asname) = UCase(cfunc) And Len(cfunc) > 0 Then
                            mycol.GroupOrder = i
                            Qopt.groupnames = 2
                            Exit For
                        End If
                    Next
                End If
                'if we cannot find the exact table column and function, then we pick the last column
                'with the same table column
                If Not groupcolinstring And Not usecol Is Nothing Then usecol.GroupOrder = i
            End If
        Next
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Gives each ORDER BY term a SortOrder equal to its position and a direction, and makes the
    ''' matched column visible. Terms are matched like group terms; a term with no matching column
    ''' becomes a new hidden column that carries only the sort, so GenCols leaves it out while
    ''' GenOrderBy still writes it.
    ''' </summary>
    Private Sub sql_analyse_orderlist(ByRef db As AQTDatabase, ByRef sql_order As String)
        Dim proc As String = "sql_analyse_orderlist"
        On Error GoTo err_handler
        Dim spacepos As Short = 0
        Dim pos As Integer = 0
        Dim ordercolnum As Short = 0
        Dim w As String
        Dim cfunc As String = ""
        Dim asname As String = ""
        Dim mycol As QCol
        Dim cnames As Collection
        Dim asc As Boolean = False
        Dim isbak As Boolean
        Dim ThisCol As QTabCol = Nothing

        isbak = db.dbms_char_left = "["
        If dbug Then mod_trace(proc, sql_order, "", "", "", "", "", "", "")

        cnames = splitup_line_coll(sql_order, ",", True, True, True, "", isbak, False, False, False)
        Qopt.ordnames = 0
        pos = 0
        For Each w In cnames
            pos = pos + 1
            ' Everything after the first space is read as the direction: 'amount desc' leaves w as
            ' 'amount' with SortAsc False, and any other word keeps ascending order.
            spacepos = findstring(w, 1, outlen, " ", True, "", False, "", isbak, False)
            asc = True
            If spacepos > 0 Then
                If strLeft(UCase(Trim(Mid(w, spacepos + 1))), 4) = "DESC" Then asc = False
                w = Trim(strLeft(w, spacepos - 1))
            End If
            mycol = find_column_in_expression_list(w, ordercolnum)
            If Not mycol Is Nothing Then
                mycol.SortOrder = CShort(pos)
                mycol.SortAsc = asc
                mycol.ShowCol = True
                ' Qopt.ordnames records the kind of match (1 number, 0 expression, 2 alias) so
                ' GenOrderBy writes the term back the same way.
                Qopt.ordnames = ordercolnum
            Else
                AnalyseColumn(w, ThisCol, cfunc, asname) 'Gets the tab col and if we have a function then gets that.
                If Not ThisCol Is Nothing Then
                    For Each mycol In QCols
                        If Object.Equals(mycol.TabCol, ThisCol) And UCase(mycol.Func) = UCase(cfunc) Then
                            mycol.SortOrder = CShort(pos)
                            mycol.SortAsc = asc
                            mycol.ShowCol = True
                            GoTo nextcol
                        End If
                        If UCase(mycol.asname) = UCase(cfunc) And Len(cfunc) > 0 Then
                            mycol.SortOrder = CShort(pos)
                            mycol.SortAsc = asc
                            mycol.ShowCol = True
                            Qopt.ordnames = 2
                            GoTo nextcol
                        End If
                    Next
                End If
                'the sort column is not in the select list, so add it as a hidden column
                mycol = New QCol(Me)
                mycol.Func = cfunc
                mycol.Expression = Trim(w)
                mycol.SortOrder = CShort(pos)
                mycol.SortAsc = asc
                mycol.ShowCol = False
                ' The hidden column keeps the table column when one was found, so GenOrderBy
                ' writes its formatted name rather than the alias.
                If Not ThisCol Is Nothing Then mycol.TabCol = ThisCol
                ' AddCol places it after every existing column.
                AddCol(mycol)
nextcol:
            End If
        Next
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Appends one visible column for each column of the table, each getting the next column order
    ''' from AddCol. The expression is the correlation name, when there is one, and the column name,
    ''' each through format_col_name. A nonempty DisplayFunc becomes the function, and a DisplayName
    ''' becomes the alias with ':' replaced by the column name: DisplayName 'old_:' on column price
    ''' gives 'old_price'.
    ''' </summary>
    Public Sub AddAllColsForTable(ByRef tab As QTab, Optional ByVal ExcludeHiddenCols As Boolean = False)
        Dim col As QCol
        Dim proc As String = "aqtQB.AddAllColsForTable"
        On Error GoTo err_handler
        Dim colstring As String
        Dim tabcol As QTabCol

        If tab Is Nothing Then Exit Sub ' fail silently here.
        If dbug Then mod_trace(proc, tab.tabname_quoted, "", "", "", "", "", "", "")
        For Each tabcol In tab.Cols
            If Not (ExcludeHiddenCols And tabcol.HiddenCol) Then
                ' insql marks the table column as selected, the flag InterpretSQL clears before
                ' the select list is read.
                tabcol.insql = True
                col = New QCol(Me)
                col.TabCol = tabcol
                col.ShowCol = True
                If Len(tab.Correl) > 0 Then
                    colstring = format_col_name(db, tab.Correl, True, False) & "."
                Else
                    colstring = ""
                End If
                col.Expression = colstring & format_col_name(db, tabcol.Colname, False, False)
                If tabcol.DisplayFunc <> "" Then
                    col.Func = tabcol.DisplayFunc
                End If
                If tabcol.DisplayName <> "" Then
                    col.asname = Replace(tabcol.DisplayName, ":", tabcol.Colname)
                End If
                AddCol(col)
            End If
        Next
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Turns each select-list item into a QCol in order. An item ending in '.*' is expanded to all
    ''' columns of the table whose correlation name or quoted name matches the prefix, ignoring
    ''' case; if no table matches, the item falls through and is kept as an ordinary expression.
    ''' Every other item keeps its full text as Expression, with table column, function and alias
    ''' from AnalyseColumn.
    ''' </summary>
    Private Sub splitsql_collist(ByVal sql_collist As String)
        Dim proc As String = "aqtQB.splitsql_collist"
        On Error GoTo err_handler
        Dim cfunc, asname As String
        Dim mycol As QCol
        Dim words As Collection
        Dim w As String
        Dim isbak, found As Boolean
        Dim Tname As QTab
        Dim ThisCol As QTabCol = Nothing

        cfunc = ""
        asname = ""

        If dbug Then mod_trace(proc, sql_collist, "", "", "", "", "", "", "")

        isbak = db.dbms_char_left = "["
        words = splitup_line_coll(sql_collist, ",", True, True, True, "", isbak, False, False, False)

        For Each w In words
            If Right(w, 2) = ".*" Then
                Dim ts As String = unformat_col_name(db, Left(w, Len(w) - 2))
                found = False
                For Each Tname In QTabs
                    found = StrComp(Tname.Correl, ts, vbTextCompare) = 0
                    If Not found Then
                        found = StrComp(Tname.tabname_quoted, ts, vbTextCompare) = 0
                    End If
                    If found Then
                        ' Hidden columns are included for 't.*', unlike a bare '*'.
                        AddAllColsForTable(Tname, False)
                        GoTo NextCol
                    End If
                Next
            End If

            mycol = New QCol(Me)
            mycol.Expression = Trim(w)
            ' AnalyseColumn resets ThisCol, cfunc and asname on each call, so nothing from the
            ' previous item carries over.
            AnalyseColumn(w, ThisCol, cfunc, asname) 'Gets the tab col and if we have a function then gets that.
            If Not ThisCol Is Nothing Then mycol.TabCol = ThisCol
            mycol.Func = cfunc
            mycol.asname = asname
            AddCol(mycol)
NextCol:
        Next

        Exit Sub
err_handler:
        err_msg_simple("splitsql_collist", Err.Description, sql_collist)
    End Sub

    'AnalyseColumn splits up the search string into the actual column, function and alias
    Private Sub AnalyseColumn(ByVal colstring1 As String, ByRef tabcol As QTabCol, ByRef cfunc As String, ByRef asname As String)
        On Error GoTo err_handler
        cfunc = ""
        asname = ""
        tabcol = Nothing
        Dim colstring As String
        Dim pos As Short
        Dim wdelims As String = ", ()=|><""+-*/"
        colstring = UCase(colstring1) 'We always ignore case but write out any columns in the case which was specified by the user
        '
        'Firstly, get any Alias. This looks for AS in capitals
        '
        pos = findstring(colstring, 1, outlen, " AS ", True, "", False, "", False, False)
        If pos > 0 Then
            asname = Trim(Mid(colstring1, pos + 4))
            colstring = Left(colstring, pos)
            colstring1 = Left(colstring1, pos)
        Else
            'We have no AS - so we check for the alias=column form
            pos = findstring(colstring, 1, outlen, "=", True, "", False, "", False, False)
            If pos > 0 Then
                asname = Trim(Mid(colstring1, 1, pos - 1))
                ' 'a b = c' is not read as an alias because the left side has an unquoted space,
                ' while a quoted left side such as "total sum" = c is.
                If InStr(asname, " ") > 0 And Not (Left(asname, 1) = Chr(34)) Then
                    asname = "" 'If there is a space and no quote this isn't an alias
                Else
                    colstring = Trim(Mid(colstring, pos + 1))
                    colstring1 = Trim(Mid(colstring1, pos + 1))
                End If
            End If
        End If
        '
        'Having got the alias - if it exists get rid of the quotes
        '
        If Len(asname) > 0 Then
            asname = unformat_col_name(db, asname)
        End If

        'column name
        If Get_Column_In_String(db, colstring1, colstring, tabcol, cfunc) Then
            tabcol.insql = True
        Else
            ' With no table column the function is the whole text, which is how constants and
            ' column-free expressions are kept.
            cfunc = unformat_col_name(db, colstring1)
        End If

        'an expression without AS may still end with an alias
        If Not (cfunc = "") And asname = "" Then
            ' Delimited trailing alias: the text between the last left delimiter and the final
            ' right delimiter becomes the alias, and what comes before it the function.
            If Right(cfunc, 1) = db.dbms_char_right Then
                pos = InStrRev(cfunc, db.dbms_char_left, Len(cfunc) - 1)
                If pos = 0 Then Exit Sub
                asname = Mid(cfunc, pos + 1, Len(cfunc) - pos - 1)
                cfunc = Trim(Left(cfunc, pos - 1))
            Else
                pos = InStrRev(cfunc, " ", -1)
                If pos = 0 Then Exit Sub
                'We read the last character before the last word to see whether that word is
                'a column alias
                wdelims = Right(Trim(Left(cfunc, pos - 1)), 1)
                ' Example: for a function text ': tot' the character before the last word is ':',
                ' so the alias becomes 'tot' and the function ':', which is then cleared below.
                If wdelims = ")" Or wdelims = ":" Then
                    If StrComp(Left(cfunc, 5), "CASE ", vbTextCompare) <> 0 Then
                        asname = Mid(cfunc, pos + 1, Len(cfunc) - pos)
                        cfunc = Trim(Left(cfunc, pos - 1))
                    End If
                End If
            End If
            ' A bare ':' means the column stands alone, so no function is kept.
            If cfunc = ":" Then cfunc = ""
        End If
        Exit Sub
err_handler:
        err_msg_simple("AnalCol", Err.Description, "")

    End Sub

    ' find a column of the query's tables in a string, and return the
    ' column and the function around it
    Private Function Get_Column_In_String(ByVal db As AQTDatabase, ByVal colstring1 As String, ByVal colstring As String, ByRef tabcol As QTabCol, ByRef cfunc As String) As Boolean
        On Error GoTo err_handler
        Dim ch1pos As Integer
        Dim tcol As QTabCol
        Dim cname, tword As String
        Dim ch1 As Integer
        Dim pos, quipos, prchr_pos, tpos, endpos, tries As Integer
        Dim correl As String
        Dim prevchr As String = ""
        Dim prchrX As String
        Dim nextchr As String = ""
        Dim ct As Integer
        Dim cts As Short
        prchrX = ""
        tries = 0
        tpos = 0
        endpos = 0
        tword = ""
        pos = 0
        quipos = 0
        ch1 = 0
        ch1pos = 0
        cname = ""
        Dim t As QTab
        Dim wdelims As String = ""
        wdelims = ", ()=|><""+-*/&"
        Get_Column_In_String = False
        For Each t In QTabs
            correl = "" 'correlation part of the table name
            ' For database type O a table name carrying an '@' suffix keeps that suffix in correl;
            ' it must then follow the column name, and it is added to a qualifier before table
            ' names are compared.
            If db.aqt_type = "O" Then
                pos = InStr(t.TabName, "@")
                If pos > 0 Then correl = Mid(t.TabName, pos)
            End If
            For Each tcol In t.Cols
                cname = UCase(tcol.Colname)
                pos = 0 'position in sql clause of colname
                tries = 1
                Do
                    pos = InStr(pos + 1, colstring, cname)
                    If pos = 0 Then Exit Do
                    quipos = pos + Len(cname)
                    ' quipos is the first position after the name and may be at most one past the
                    ' end of the text.
                    If quipos > Len(colstring) + 1 Then Exit Do
                    endpos = 0
                    If pos > 1 Then
                        ' A name starting right after an opening delimiter must run exactly to the
                        ' closing one: with '[' and ']' as delimiters, a search for ID inside
                        ' [IDX] fails and the search for that column stops.
                        If Mid(colstring, pos - 1, 1) = db.dbms_char_left Then
                            endpos = InStr(pos, colstring, db.dbms_char_right)
                        ElseIf Mid(colstring, pos - 1, 1) = Chr(34) Then
                            endpos = InStr(pos, colstring, Chr(34))
                        End If
                        If endpos > 0 Then
                            If Mid(colstring, pos, endpos - pos) <> cname Then Exit Do
                        End If
                    End If
                    'if it is preceded and followed by column name markers
                    'include the markers in the substring.
                    If pos > 1 Then
                        ' Delimiters on both sides are taken into the match so the template drops
                        ' them too: '[AMOUNT]+1' gives the template ':+1'.
                        If (Mid(colstring, pos - 1, 1) = db.dbms_char_left Or Mid(colstring, pos - 1, 1) = Chr(34)) And (Mid(colstring, quipos, 1) = db.dbms_char_right Or Mid(colstring, quipos, 1) = Chr(34)) Then
                            pos = pos - 1
                            quipos = quipos + 1
                        End If
                    End If

                    If quipos > Len(colstring) Then
                        nextchr = ""
                    Else
                        nextchr = Mid(colstring, quipos, 1)
                    End If
                    If pos = 1 Then
                        prevchr = ""
                    Else
                        prevchr = Mid(colstring, pos - 1, 1)
                    End If
                    prchr_pos = pos - 1
                    'jump back over spaces to see whether the column is qualified by a table name
                    If prevchr = " " Then
                        ' Blanks between a dot and the name are skipped so 'T . AMOUNT' still
                        ' counts as qualified; any other character before the blanks is treated as
                        ' a plain space.
                        prchr_pos = findnb(colstring, pos - 1, -1, False)
                        If prchr_pos > 0 Then
                            prevchr = Mid(colstring, prchr_pos, 1)
                            If prevchr <> "." Then
                                prevchr = " "
                                prchr_pos = 0
                            End If
                        End If
                    End If
                    ' The text after '@' up to the next delimiter must equal the table's suffix,
                    ' otherwise the search for this column stops.
                    If db.aqt_type = "O" And nextchr = "@" Then
                        'search for delim chars
                        tpos = instr_any(colstring, ", ()=|><+-*/&", quipos + 1, ch1)
                        If tpos > 0 Then
                            prchrX = Mid(colstring, quipos, tpos - quipos)
                        Else
                            prchrX = Mid(colstring, quipos)
                        End If
                        If prchrX <> correl Then Exit Do
                        quipos = quipos + Len(prchrX)
                        If quipos > Len(colstring) Then
                            nextchr = ""
                        Else
                            nextchr = Mid(colstring, quipos, 1)
                        End If
                    End If
                    If nextchr = "." Then
                        ' the name is followed by a dot, so it is not this column
                    Else
                        If prevchr = "." Then
                            'the column is qualified - find the qualifier
                            ch1pos = findnb(colstring, prchr_pos - 1, -1, False)
                            ' A delimited qualifier is read back to its opening delimiter; if
                            ' another dot comes before that, the qualifier is taken back to the
                            ' previous delimiter character so a schema-qualified name is compared
                            ' whole.
                            If Mid(colstring, ch1pos, 1) = db.dbms_char_right Or Mid(colstring, ch1pos, 1) = Chr(34) Then
                                'the qualifier is delimited so we find the left delimiter
                                tpos = instrrev_any(colstring, db.dbms_char_left, ch1pos - 1, ch1)
                                If tpos = 0 Then
                                    tpos = instrrev_any(colstring, Chr(34), ch1pos - 1, ch1)
                                End If
                                If tpos > 1 Then
                                    If Mid(colstring, tpos - 1, 1) = "." Then
                                        tpos = instrrev_any(colstring, ", ()=|><+-*/&", tpos - 2, ch1)
                                        tword = Mid(colstring, tpos + 1, prchr_pos - tpos - 1)
                                        GoTo getwordProposed
                                    End If
                                End If
                                tword = Mid(colstring, tpos + 1, ch1pos - tpos - 1)
                                If tpos > 0 Then tpos = tpos - 1
                            Else
                                'the qualifier is not delimited
                                tpos = instrrev_any(colstring, ", ()=|><+-*/&", ch1pos, ch1)
                                tword = Mid(colstring, tpos + 1, ch1pos - tpos)
                                tword = unformat_col_name(db, tword)
                            End If
' The qualifier is compared, ignoring case, with the correlation name, then, with any '@' suffix
' added, with the quoted table name, that name with its delimiters turned into double quotes, the
' bare name and TabName; no match stops the search for this column.
getwordProposed:
                            'Now make sure the qualifier refers to this table.
                            If StrComp(tword, t.Correl, vbTextCompare) = 0 Then
                            Else
                                If correl <> "" Then
                                    tword = tword & correl
                                End If
                                If StrComp(tword, t.tabname_quoted, vbTextCompare) = 0 Then
                                    GoTo found
                                End If
                                If db.dbms_char_left <> Chr(34) Then
                                    prevchr = t.tabname_quoted
                                    prevchr = Replace(prevchr, db.dbms_char_left, Chr(34))
                                    prevchr = Replace(prevchr, db.dbms_char_right, Chr(34))
                                    If StrComp(tword, prevchr, vbTextCompare) = 0 Then
                                        GoTo found
                                    End If
                                End If
                                If StrComp(tword, t.tname, vbTextCompare) = 0 Then
                                    GoTo found
                                End If
                                If StrComp(tword, t.TabName, vbTextCompare) = 0 Then
                                    GoTo found
                                End If
                                Exit Do
                            End If
found:
                            ' After a qualifier match, pos moves back to the qualifier's start so
                            ' the template replaces 'T.AMOUNT' as a whole and the delimiter test
                            ' looks at the character before the qualifier.
                            pos = tpos + 1
                            If tpos = 0 Then
                                prevchr = ""
                            Else
                                prevchr = Mid(colstring, tpos, 1)
                            End If
                        End If
                        ' An odd count of double quotes after the name means it sits inside a
                        ' quoted literal, as in '"the AMOUNT"', where one quote follows AMOUNT.
                        If InStr(quipos, colstring, Chr(34)) > 0 Then
                            ct = count_char(Mid(colstring, quipos), Chr(34))
                            If (ct Mod 2 = 1) Then
                                Exit Do 'if we have an odd number then we are inside a quoted string
                            End If
                        End If
                        ' Unequal counts of ']' and '[' after the name mean it is inside a
                        ' bracketed name.
                        If InStr(quipos, colstring, "]") > 0 Then
                            ct = count_char(Mid(colstring, quipos), "]")
                            cts = count_char(Mid(colstring, quipos), "[")
                            If ct <> cts Then
                                Exit Do 'we are inside a bracketed name
                            End If
                        End If
                        ' Example: in 'MAX(T.AMOUNT)+1' the qualifier starts at position 5 and
                        ' quipos is 13, so the template is the first four characters, ':' and the
                        ' rest from position 13, that is 'MAX(:)+1', taken from the original-case
                        ' text so the user's case is kept.
                        If (nextchr = "" Or InStr(wdelims, nextchr) > 0) And (prevchr = "" Or InStr(wdelims, prevchr) > 0) Then
                            If pos > 1 Then
                                cfunc = Left(colstring1, pos - 1) & ":" & Mid(colstring1, quipos)
                            Else
                                cfunc = ":" & Mid(colstring1, quipos)
                            End If
                            If Trim(cfunc) = ":" Then cfunc = ""
                            tabcol = tcol
                            Return True
                        End If
                    End If
                    tries = tries + 1
                Loop While tries <= 6
            Next
        Next
        Exit Function
err_handler:
        err_msg("Error in sql_get_column_in_string  " & Err.Description & vbCrLf & colstring1)
    End Function

    ''' <summary>
    ''' Finds the selected column an ORDER BY or GROUP BY term refers to. A positive number within
    ''' range is a position in QCols collection order and sets whatmatched to 1; otherwise the first
    ''' column whose expression, then alias, equals the trimmed term ignoring case is returned with
    ''' whatmatched 0 or 2. With no match whatmatched is untouched and Nothing is returned.
    ''' </summary>
    Private Function find_column_in_expression_list(ByRef s As String, ByRef whatmatched As Short) As QCol
        'looks for a string in the expression list, by column number, expression or alias.
        Dim proc As String = "fcie"
        On Error GoTo err_handler
        Dim mycol, col As QCol
        Dim n As Integer
        find_column_in_expression_list = Nothing
        mycol = Nothing
        ' A number out of range, such as 0 or one above the column count, falls through to the
        ' text comparison.
        If IsNumeric(s) Then
            n = CInt(Val(s))
            If n > 0 And n <= QCols.Count Then
                mycol = QCols.Item(n)
                whatmatched = 1
                Return mycol
            End If
        End If
        Dim str As String = Trim(s)
        For Each col In QCols
            If StrComp(Trim(col.Expression), str, vbTextCompare) = 0 Then
                mycol = col
                whatmatched = 0
                Return mycol
            End If
            If StrComp(Trim(col.asname), str, vbTextCompare) = 0 Then
                mycol = col
                whatmatched = 2
                Return mycol
            End If
        Next
        Exit Function
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Finds the query table a column reference belongs to and splits off the column name and
    ''' function. A fully bracketed string gives Nothing. For a call, the first argument up to any
    ''' comma is the column name and the function is the text with that name replaced by ':'. The
    ''' part before the last dot is compared, ignoring case, with each table's correlation name,
    ''' formatted name, bare name and TabName; no dot or no match gives Nothing, and errors also
    ''' return Nothing without a message.
    ''' </summary>
    Private Function Get_Column_Table(ByVal db As AQTDatabase, ByVal colstring As String, ByRef colname As String, ByRef cfunc As String) As QTab
        On Error GoTo err_handler
        Dim schema As String = ""
        Dim pos As Short = 0
        colname = ""
        cfunc = ""
        Get_Column_Table = Nothing
        Dim t As QTab

        If InStr(colstring, "(") > 0 Then
            If colstring.StartsWith("(") And colstring.EndsWith(")") Then
                'if this is a subquery, forget it
                Exit Function
            End If
            Dim st As Integer = 1
            Dim BetweenBrak As String = text_between_brak(colstring, st)
            pos = InStr(BetweenBrak, ",")
            If pos = 0 Then
                colname = BetweenBrak
            Else
                colname = Left(BetweenBrak, pos - 1)
            End If
            If colname = "" Then
                cfunc = colstring
            Else
                cfunc = Replace(colstring, colname, ":")
            End If
        End If

        ' Example: 't1.amount' gives 't1' to compare and 'amount' as the column, replacing any
        ' name found inside brackets.
        pos = InStrRev(colstring, ".")
        If pos > 0 Then
            colname = Mid(colstring, pos + 1)
            schema = Left(colstring, pos - 1)
        End If

        colname = remove_delim(db, colname, False)
        schema = remove_delim(db, schema, False)

        'schema will be either the table name or the correlation name
        For Each t In QTabs
            If StrComp(schema, t.Correl, vbTextCompare) = 0 Or StrComp(schema, t.formatted_name(), vbTextCompare) = 0 Or StrComp(schema, t.tname, vbTextCompare) = 0 Or StrComp(schema, t.TabName, vbTextCompare) = 0 Then
                Return t
            End If
        Next
        Exit Function
err_handler:
    End Function

    ''' <summary>
    ''' Splits a WHERE or HAVING text at top-level AND and OR into clauses, each becoming a QWhere
    ''' with its indent level, brackets and connecting operator; a bracketed clause is read by
    ''' recursion one level deeper. Column-to-column conditions also create join columns, and the
    ''' outermost call then removes those conditions from QWheres. prevlevel, which is not a local,
    ''' carries the level of the last clause across calls so bracket counts can be derived.
    ''' </summary>
    Private Sub sql_interpret_where(ByRef db As AQTDatabase, ByRef w As String, ByRef parentlevel As String, ByRef indentlevel As Short, ByRef prevop As String, ByRef having As Boolean)
        Dim undodepth As Short
        On Error GoTo err_handler
        Dim cfunc1, cfunc2, nextbit As String
        Dim clauseno As Integer
        Dim op, colval, colval2 As String
        Dim cnt As Short
        Dim bracketDifference As Short = 0
        colval = ""
        colval2 = ""
        cfunc2 = ""
        Dim jtype As String = ""
        cfunc1 = ""
        op = ""
        Dim wc As String
        Dim cw1 As Integer
        Dim opnot As Boolean = False
        Dim pop, newprevop As String
        Dim clausepos, endpos, orpos, betandpos As Integer
        Dim newwhereclause, prevwhere As QWhere
        Dim my_dependant_indent As Boolean = False
        Dim startpos As Integer
        Dim tabcol1 As QTabCol = Nothing
        Dim tabcol2 As QTabCol = Nothing

        ' Nesting is capped at 50 levels; deeper text is ignored.
        If indentlevel > 50 Then Exit Sub
        If Len(w) = 0 Then Exit Sub
        Dim uw As String = UCase(w)
        'mask the AND of each BETWEEN ... AND ... so that it is not taken as a conjunction
        clausepos = 1
        ' Example: in 'X BETWEEN 1 AND 5 AND Y = 2' the leading space of the first ' AND ' after
        ' BETWEEN becomes '.' in uw only, so the conjunction search finds the second AND; the Mid
        ' statement keeps the length, so positions in uw still index w.
        While clausepos <> 0
            clausepos = findstring(uw, clausepos, outlen, " BETWEEN ", True, "", False, "", False, False)
            If clausepos > 0 Then
                betandpos = findstring(uw, clausepos, outlen, " AND ", True, "", False, "", False, False)
                If betandpos > 0 Then
                    Mid(uw, betandpos, 1) = "."
                Else
                    ' Without an AND after it, the search goes on from just after the BETWEEN.
                    betandpos = clausepos
                End If
                clausepos = betandpos + 5
            End If
        End While
        pop = ""
        wc = ""
        clauseno = 0
        clausepos = 0
        While Not clausepos < 0
            clausepos = clausepos + 1
            startpos = clausepos

            'We look for the conjunctions AND and OR.
            endpos = findstring(uw, clausepos, outlen, " AND ", True, "", False, "", False, False)
            orpos = findstring(uw, clausepos, outlen, " OR ", True, "", False, "", False, False)
            clauseno = clauseno + 1
            cw1 = Len(uw)
            If endpos > 0 And endpos < cw1 Then
                cw1 = endpos
                wc = "AND"
                If Not my_dependant_indent Then startpos = clausepos
                undodepth = 3
            End If
            If orpos > 0 And orpos < cw1 Then
                cw1 = orpos
                startpos = clausepos
                wc = "OR"
                undodepth = 2
            End If
            ' Example for 'A = 1 AND B = 2': endpos is 6, so the clause is characters 1 to 6,
            ' trimmed to 'A = 1', and the next clause starts at 6 + 3 + 1 + 1 = 11, the B; for OR
            ' the step of 2 covers the four characters of ' OR '.
            nextbit = Trim(Mid(w, startpos, cw1 - startpos + 1))

            sql_interpret_where_clause(db, nextbit, tabcol1, cfunc1, op, colval, colval2, tabcol2, cfunc2, jtype, opnot, True)

            If strLeft(nextbit, 1) = "(" And strRight(nextbit, 1) = ")" Then
                'a bracketed clause is interpreted at the next indent level
                If clauseno = 1 Then
                    ' A bracketed group inherits the operator in front of it: the caller's prevop
                    ' for the first clause, otherwise the conjunction just passed.
                    newprevop = prevop
                Else
                    newprevop = pop
                End If
                sql_interpret_where(db, removebrak(nextbit), "", indentlevel + 1, newprevop, having)

                ' When the group ended deeper than this level, its last clause gets the missing
                ' closing brackets. Example: 'A = 1 AND (B = 2 OR C = 3)' gives A no brackets, B
                ' one left bracket with prevop AND, C prevop OR, and then one right bracket on C
                ' once the recursion returns.
                If prevlevel >= indentlevel And QWheres.Count > 0 Then
                    newwhereclause = QWheres.Item(QWheres.Count)
                    newwhereclause.rightbrak = newwhereclause.rightbrak + (prevlevel - indentlevel)
                End If
                prevlevel = indentlevel
            Else
                ' A column-to-column condition becomes a join column with source 'qry'; the QWhere
                ' is still created and marked join_clause so its brackets can be moved later.
                If Len(jtype) > 0 Then sql_addjoin_onecol(tabcol1, tabcol2, jtype, "qry", op, cfunc1, cfunc2, Nothing)
                newwhereclause = New QWhere
                QWheres.Add(newwhereclause, newwhereclause.Key)
                If clauseno = 1 Then
                    newwhereclause.prevop = prevop
                Else
                    newwhereclause.prevop = pop
                End If
                If QWheres.Count = 1 Then
                    ' The very first clause defaults to AND when no operator came before it.
                    If newwhereclause.prevop = "" Then newwhereclause.prevop = "AND"
                End If
                newwhereclause.indentlevel = indentlevel
                newwhereclause.value1 = colval
                newwhereclause.value2 = colval2
                newwhereclause.tabcol = tabcol1
                newwhereclause.func = cfunc1
                newwhereclause.op = op
                ' leftbrak is the number of levels entered since the previous clause; when the
                ' level drops it is left as created, and the drop shows up as right brackets on
                ' the earlier clause.
                If Not indentlevel < prevlevel Then
                    newwhereclause.leftbrak = indentlevel - prevlevel
                End If
                newwhereclause.rightbrak = 0
                newwhereclause.having = having
                newwhereclause.opnot = opnot
                newwhereclause.join_clause = (Len(jtype) > 0)
                newwhereclause.QOpt = Qopt
                ' whereorder is the position at the moment of adding; removing join clauses below
                ' leaves gaps in these numbers, and QWheresSorted only sorts by them.
                newwhereclause.whereorder = QWheres.Count
                prevlevel = indentlevel
                ' A clause with no table column keeps its whole text in value1.
                If tabcol1 Is Nothing Then
                    newwhereclause.value1 = nextbit
                End If
            End If
            pop = wc
            If cw1 = Len(uw) Then Exit While
            clausepos = cw1 + undodepth + 1
        End While

        ' Only the outermost call does this, after every nested call has added its clauses.
        If indentlevel = 0 Then
            'Join clauses are removed from the where clauses; their brackets are passed on
            'to the neighbouring where clauses.
            clausepos = 0
            endpos = 0
            Dim NewQWheres As New Collection
            cnt = 0
            Dim nextwhere As QWhere
            For Each nextwhere In QWheres
                cnt = cnt + 1
                Dim joinWasDropped As Boolean = False
                If nextwhere.join_clause Then
                    ' Example: for '(A.X = B.Y AND A.Z = 1)' the join clause has one left and no
                    ' right bracket, so its difference of 1 is added to the left brackets of A.Z =
                    ' 1, the clause after it; a negative difference is added as right brackets to
                    ' the last kept clause before it.
                    bracketDifference = nextwhere.leftbrak - nextwhere.rightbrak
                    If bracketDifference > 0 Then
                        ' When no clause follows, the extra left brackets go nowhere.
                        If cnt < QWheres.Count Then
                            prevwhere = QWheres.Item(cnt + 1)
                            prevwhere.leftbrak = prevwhere.leftbrak + bracketDifference
                        End If
                    End If
                    If bracketDifference < 0 Then
                        If clausepos > 0 Then
                            prevwhere = QWheres.Item(clausepos)
                            prevwhere.rightbrak = prevwhere.rightbrak - bracketDifference
                        End If
                    End If
                    nextwhere = Nothing
                    joinWasDropped = True
                    endpos = 1
                Else
                    clausepos = cnt
                End If
                If Not joinWasDropped Then NewQWheres.Add(nextwhere, nextwhere.Key)
            Next
            ' QWheres is replaced by a new collection, so code still holding the old collection
            ' does not see the result.
            QWheres = NewQWheres
        End If
        Exit Sub
err_handler:
        err_msg_simple("sql_interpret_where", Err.Description, w)
    End Sub

    ''' <summary>
    ''' Reads one condition into its parts. The first operator in sql_where_ops order that occurs in
    ''' the text splits it into a left side, read for a column and function, and a right side kept
    ''' as the value; with no operator colval keeps the whole text. Columns on both sides, if they
    ''' differ, make a join: Inner by default, Left or Right for a '(+)' marker or the '*=' and '=*'
    ''' operators, which also set sql_outer_jtype_used to 2.
    ''' </summary>
    Private Sub sql_interpret_where_clause(ByVal db As AQTDatabase, ByVal wstring As String, ByRef tabcol1 As QTabCol, ByRef cfunc1 As String, ByRef op As String, ByRef colval As String, ByRef colval2 As String, ByRef tabcol2 As QTabCol, ByRef cfunc2 As String, ByRef jtype As String, ByRef opnot As Boolean, Optional ByVal change_op As Boolean = True)
        'the where clause is split into the two elements compared by one of the operators
        'and each element is processed separately
        Dim eqpos As Integer
        On Error GoTo err_handler
        cfunc1 = ""
        op = ""
        colval = wstring
        colval2 = ""
        jtype = ""

        wstring = Trim(wstring)
        Dim i, oplen As Short
        Dim val1, val2, v1, v2, v4 As String
        Dim w As String = UCase(wstring)
        tabcol1 = Nothing
        tabcol2 = Nothing
        For i = 1 To sql_where_ops_count
            eqpos = findstring(w, 1, outlen, sql_where_ops(i), True, "", False, "", False, False)
            If eqpos > 0 Then
                Exit For
            End If
        Next
        If eqpos = 0 Then
            Exit Sub
        End If
        op = Trim(sql_where_ops(i))
        val1 = Trim(strLeft(wstring, eqpos - 1))
        oplen = Len(sql_where_ops(i))
        If strRight(sql_where_ops(i), 1) = "(" Then
            oplen = oplen - 1
            op = remove_last_char(op, "(")
        End If
        val2 = Trim(Mid(wstring, eqpos + Len(sql_where_ops(i))))
        ' A left side ending in ' not', as in 'x not in (1, 2)', sets opnot and loses those four
        ' characters; 'is not null' is caught on the right side instead, leaving the value 'null'.
        If StrComp(strRight(val1, 4), " not", vbTextCompare) = 0 Then
            opnot = True
            val1 = strLeft(val1, Len(val1) - 4)
        Else
            opnot = False
        End If
        If StrComp(op, "is", vbTextCompare) = 0 Then
            If StrComp(strLeft(val2, 4), "not ", vbTextCompare) = 0 Then
                opnot = True
                val2 = Mid(val2, 5)
            End If
        End If
        If Not Get_Column_In_String(db, val1, UCase(val1), tabcol1, cfunc1) Then
            cfunc1 = val1
        End If
        colval = val2
        ' For BETWEEN the value is split at ' AND ': '1 and 5' gives colval 1 and colval2 5.
        If StrComp(op, "BETWEEN", vbTextCompare) = 0 Then
            v4 = UCase(val2)
            eqpos = findstring(v4, 1, outlen, " AND ", True, "", False, "", False, False)
            If eqpos > 0 Then
                colval = Trim(strLeft(val2, eqpos))
                colval2 = Trim(Mid(val2, eqpos + 5))
            End If
        End If
        If StrComp(op, "IN", vbTextCompare) = 0 Then
            colval = removebrak(colval)
        End If
        ' When change_op allows, LIKE patterns become simpler operators: '%ab%' in quotes becomes
        ' CONTAINS with value ab, and 'ab%' in quotes becomes STARTS WITH with value ab;
        ' GenWhereClause turns both back into LIKE.
        If StrComp(op, "LIKE", vbTextCompare) = 0 And change_op And Len(colval) > 3 Then
            If strRight(colval, 2) = "%'" Then
                If strLeft(colval, 2) = "'%" Then
                    colval = Mid(colval, 3, Len(colval) - 4)
                    op = "CONTAINS"
                Else
                    colval = Mid(colval, 2, Len(colval) - 3)
                    op = "STARTS WITH"
                End If
            End If
        End If
        ' Blanks are removed from the function text so a marker written as ': (+)' still compares
        ' equal to ':(+)'.
        v1 = Replace(cfunc1, " ", "")
        'the other side may also be a column.
        If Not Get_Column_In_String(db, val2, UCase(val2), tabcol2, cfunc2) Then
            ' With no column on the right side, the raw value is kept as its function text and no
            ' join is made.
            cfunc2 = val2
            Exit Sub
        End If
        v2 = Replace(cfunc2, " ", "")
        'columns on both sides make a join.
        If tabcol1 Is Nothing Or tabcol2 Is Nothing Then
            Exit Sub
        End If
        ' The same column on both sides is not treated as a join.
        If Object.Equals(tabcol1, tabcol2) Then Exit Sub

        jtype = "Inner"
        ' A '(+)' after the right column makes a Left join and after the left column a Right join;
        ' the marker is cleared from the function because GenWhere adds it back from the join
        ' type.
        If v2 = ":(+)" Then
            jtype = "Left"
            cfunc2 = ""
            sql_outer_jtype_used = 2
        End If

        If v1 = ":(+)" Then
            jtype = "Right"
            cfunc1 = ""
            sql_outer_jtype_used = 2
        End If

        If op = "*=" Then jtype = "Left" : sql_outer_jtype_used = 2 : op = "="
        If op = "=*" Then jtype = "Right" : sql_outer_jtype_used = 2 : op = "="
        Exit Sub
err_handler:
        err_msg_simple("sql_interpret_where_clause", Err.Description, wstring)
    End Sub

    ''' <summary>
    ''' Adds one column pair to the join between the two columns' tables, looking it up in either
    ''' orientation and creating a join of type jtype when none exists. In reversed orientation the
    ''' pair is stored swapped and the comparison mirrored, so 'b.y &gt; a.x' on a join from a to b
    ''' is kept as a.x &lt; b.y; an operator other than the six comparisons stops the lookup and a
    ''' new join is made. A pair already present is not added and Nothing is returned; with jdef
    ''' 'def' a message is also shown.
    ''' </summary>
    Public Function sql_addjoin_onecol(ByRef tabcol1 As QTabCol, ByRef tabcol2 As QTabCol, ByRef jtype As String, ByRef jdef As String, ByVal colop As String, ByRef cfunc1 As String, ByRef cfunc2 As String, Optional ByVal usejoin As QJoin = Nothing) As QJoin
        'Adds a column relationship to an existing join between the two tables, or to a new join.
        Dim proc As String = "aqtQB.sqjo"
        On Error GoTo err_handler
        Dim ir As Short = 0
        Dim jc As QJoinCol
        Dim reason As String
        Dim join As QJoin = Nothing
        Dim j As QJoin
        sql_addjoin_onecol = Nothing
        If Not tabcol1 Is Nothing And Not tabcol2 Is Nothing Then
            For Each j In QJoins
                If (Object.Equals(tabcol1.Tab, j.Table1) And Object.Equals(tabcol2.Tab, j.Table2)) Then
                    join = j
                    ir = 1
                    Exit For
                ElseIf (Object.Equals(tabcol1.Tab, j.Table2) And Object.Equals(tabcol2.Tab, j.Table1)) Then
                    'the tables are the other way round, so the operator is reversed
                    Select Case colop
                        Case "="
                        Case "<>"
                        Case "<"
                            colop = ">"
                        Case ">"
                            colop = "<"
                        Case "<="
                            colop = ">="
                        Case ">="
                            colop = "<="
                        Case Else
                            Exit For
                    End Select

                    join = j
                    ir = 2
                    Exit For
                End If
            Next
        Else
            ' With either column missing, the pair goes straight into usejoin in the order given.
            join = usejoin
            ir = 1
            GoTo addjoincol
        End If
        If ir = 0 Then
            join = New QJoin
            QJoins.Add(join, join.Key)
            join.Table1 = tabcol1.Tab
            join.Table2 = tabcol2.Tab
            join.jointype = jtype
        Else
            reason = "Relationship not added - already exists in the join"
            For Each jc In join.JoinCols
                If ir = 1 Then
                    If Object.Equals(jc.TabCol1, tabcol1) And Object.Equals(jc.TabCol2, tabcol2) Then
                        If jdef = "def" Then MsgBox(reason)
                        Exit Function
                    End If
                ElseIf ir = 2 Then
                    If Object.Equals(jc.TabCol1, tabcol2) And Object.Equals(jc.TabCol2, tabcol1) Then
                        If jdef = "def" Then MsgBox(reason)
                        Exit Function
                    End If
                End If
            Next

            If jdef = "def" Then MsgBox("This relationship has been added to the existing join")
        End If

addjoincol:
        jc = New QJoinCol
        join.JoinCols.Add(jc)
        If ir = 0 Or ir = 1 Then
            jc.TabCol1 = tabcol1
            jc.TabCol2 = tabcol2
            jc.Func1 = cfunc1
            jc.Func2 = cfunc2
        Else
            jc.TabCol1 = tabcol2
            jc.TabCol2 = tabcol1
            jc.Func1 = cfunc2
            jc.Func2 = cfunc1
        End If
        ' Each added pair overwrites the join's source with jdef.
        join.joinsource = jdef
        jc.JoinOp = colop
        Return join
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Used for ON conditions: join is passed by reference so all conditions of one ON clause land
    ''' in one join, created on the first call. ir records whether tabcol1 sits on Table1 (1) or
    ''' Table2 (2); an empty side is filled from the column, and a column from a third table sets
    ''' mismatch and the pair is taken back out.
    ''' </summary>
    Private Sub sql_addjoin_onecol2(ByRef tabcol1 As QTabCol, ByRef tabcol2 As QTabCol, ByRef jtype As String, ByRef jdef As String, ByVal colop As String, ByRef cfunc1 As String, ByRef cfunc2 As String, ByRef join As QJoin, ByRef mismatch As Boolean)
        'Adds one ON condition of a join clause to the join, creating the join if needed.
        'If the condition involves a table which is not part of the join it is not added and mismatch is set.
        On Error GoTo err_handler
        Dim ir As Short = 0
        Dim jc As QJoinCol
        mismatch = False
        If join Is Nothing Then
            join = New QJoin
            QJoins.Add(join, join.Key)
            join.jointype = jtype
            join.joinsource = jdef
            If Not tabcol1 Is Nothing Then
                join.Table1 = tabcol1.Tab
            End If
            If Not tabcol2 Is Nothing Then
                join.Table2 = tabcol2.Tab
            End If
            ir = 1
        End If
        'find out which way round the columns are relative to the join tables
        If ir = 0 And Not tabcol1 Is Nothing Then
            If Not join.Table1 Is Nothing Then
                If Object.Equals(tabcol1.Tab, join.Table1) Then
                    ir = 1
                End If
            End If
            If ir = 0 And Not join.Table2 Is Nothing Then
                If Object.Equals(tabcol1.Tab, join.Table2) Then
                    ir = 2
                End If
            End If
        End If
        If ir = 0 And Not tabcol2 Is Nothing Then
            If Not join.Table1 Is Nothing Then
                If Object.Equals(tabcol2.Tab, join.Table1) Then
                    ir = 2
                End If
            End If
            If ir = 0 And Not join.Table2 Is Nothing Then
                If Object.Equals(tabcol2.Tab, join.Table2) Then
                    ir = 1
                End If
            End If
        End If
        ' Only the ordering operators are mirrored; '=' and '<>' read the same either way.
        If ir = 2 Then
            'the columns are the other way round, so the operator is reversed
            Select Case colop
                Case "<"
                    colop = ">"
                Case ">"
                    colop = "<"
                Case "<="
                    colop = ">="
                Case ">="
                    colop = "<="
            End Select
        End If
        jc = New QJoinCol

        ' The pair is keyed by its position so the mismatched branch can remove it again by that
        ' key.
        Dim keyid As String = (join.JoinCols.Count + 1).ToString()
        join.JoinCols.Add(jc, keyid)
        If ir = 0 Or ir = 1 Then
            jc.TabCol1 = tabcol1
            jc.TabCol2 = tabcol2
            jc.Func1 = cfunc1
            jc.Func2 = cfunc2
            If Not tabcol1 Is Nothing Then
                If join.Table1 Is Nothing Then
                    join.Table1 = tabcol1.Tab
                ElseIf Not Object.Equals(join.Table1, tabcol1.Tab) Then
                    GoTo mismatched
                End If
            End If
            If Not tabcol2 Is Nothing Then
                If join.Table2 Is Nothing Then
                    join.Table2 = tabcol2.Tab
                ElseIf Not Object.Equals(join.Table2, tabcol2.Tab) Then
                    GoTo mismatched
                End If
            End If
        Else
            jc.TabCol1 = tabcol2
            jc.TabCol2 = tabcol1
            jc.Func1 = cfunc2
            jc.Func2 = cfunc1
            If Not tabcol1 Is Nothing Then
                If join.Table2 Is Nothing Then
                    join.Table2 = tabcol1.Tab
                ElseIf Not Object.Equals(join.Table2, tabcol1.Tab) Then
                    GoTo mismatched
                End If
            End If
            If Not tabcol2 Is Nothing Then
                If join.Table1 Is Nothing Then
                    join.Table1 = tabcol2.Tab
                ElseIf Not Object.Equals(join.Table1, tabcol2.Tab) Then
                    GoTo mismatched
                End If
            End If
        End If
        jc.JoinOp = colop
        Exit Sub
mismatched:
        join.JoinCols.Remove(keyid)
        mismatch = True
        Exit Sub
err_handler:
        err_msg_simple("sqjo2", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Removes a table and everything depending on it: its selected columns, every join touching it
    ''' (its diagram line set to white and released), and every where clause on one of its columns.
    ''' The loops run from the end so removing by index does not skip items. The table is flagged
    ''' Deleted and its column list emptied before it leaves QTabs.
    ''' </summary>
    Public Sub DeleteTab(ByVal deltab As QTab)
        Dim j As QJoin
        Dim listpos As Integer
        Dim whereclause As QWhere

        Dim proc As String = "DelTab"
        On Error GoTo err_handler

        'All cols which include this table are removed
        DeleteAllColsForTable(deltab)

        For listpos = QJoins.Count To 1 Step -1
            j = QJoins(listpos)
            If Object.Equals(deltab, j.Table1) Or Object.Equals(deltab, j.Table2) Then
                j.JoinCols.Clear()
                QJoins.Remove(listpos)
                If Not j.JoinLine Is Nothing Then
                    j.JoinLine.Colour = Color.White
                    j.JoinLine = Nothing
                End If
            End If
        Next

        For listpos = QWheres.Count To 1 Step -1
            whereclause = QWheres.Item(listpos)
            If Not whereclause.tabcol Is Nothing Then
                If Object.Equals(whereclause.tabcol.Tab, deltab) Then
                    QWheres.Remove(listpos)
                End If
            End If
        Next
        deltab.Cols.Clear()

        deltab.Deleted = True
        ' Contains covers a table that was never added or is already gone.
        If QTabs.Contains(deltab.Key) Then
            QTabs.Remove(deltab.Key)
        End If
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    Public Sub DeleteJoin(ByVal join As QJoin)
        Dim proc As String = "AddJoin"
        On Error GoTo err_handler
        'Removes the join from the QJoins collection and clears its line on the diagram.
        If Not join.JoinLine Is Nothing Then
            join.JoinLine.Colour = Color.White
            join.JoinLine = Nothing
        End If
        ' Removal is by Key; a join not in the collection raises and the handler reports it.
        QJoins.Remove(join.Key)
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")

    End Sub

    Public Sub DeleteWhere(ByVal wh As QWhere)
        'We remove the where clause from the collection. We then loop through and decrement the whereorder by 1
        'if it's greater than the where clause we have just removed.
        Dim proc As String = "DelWhere"
        Dim tempwhere As QWhere
        Dim tempwhereorder As Integer
        On Error GoTo err_handler
        tempwhereorder = wh.whereorder
        QWheres.Remove(wh.Key)
        ' Example: orders 1 to 4 with 2 removed become 1, 2 and 3, so the numbering stays without
        ' gaps.
        For Each tempwhere In QWheres
            If tempwhere.whereorder > tempwhereorder Then
                tempwhere.whereorder = tempwhere.whereorder - 1
            End If
        Next
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Closes the gaps in sort and group numbering the column leaves, then removes it; ColOrder
    ''' values are not renumbered, since QColsSorted sorts on them rather than using them as
    ''' positions.
    ''' </summary>
    Public Sub DeleteCol(ByVal col As QCol)
        Dim proc As String = "DelCol"
        'Removes a column object from the columns collection
        On Error GoTo err_handler
        DecreaseSortorder(col.SortOrder)
        DecreaseGrouporder(col.GroupOrder)

        ' The table column is marked as no longer selected.
        If Not col.TabCol Is Nothing Then col.TabCol.insql = False
        QCols.Remove(col.Key)
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Iterates by index from the end so a removal does not shift items still to be checked;
    ''' columns without a table column are kept.
    ''' </summary>
    Public Sub DeleteAllColsForTable(ByVal tab As QTab)
        Dim proc As String = "DelColAll"
        On Error GoTo err_handler
        'Remove all column objects of the table from the collection
        Dim col As QCol
        For i As Integer = QCols.Count To 1 Step -1
            col = QCols.Item(i)
            If Not col.TabCol Is Nothing Then
                If Object.Equals(col.TabCol.Tab, tab) Then
                    col.TabCol.insql = False
                    QCols.Remove(i)
                End If
            End If
        Next
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Example: removing a column with sort order 2 turns orders 3 and 4 into 2 and 3.
    ''' </summary>
    Public Sub DecreaseSortorder(ByRef sortno As Short)
        Dim proc As String = "DecSort"
        'Used whenever a column is removed - thus the columns with higher sort order get renumbered
        On Error GoTo err_handler
        If sortno <= 0 Then Exit Sub ' if the column is not sorted on at all then it cant change the others
        Dim fc As QCol
        For Each fc In QCols
            If fc.SortOrder > sortno Then
                fc.SortOrder -= 1
            End If
        Next
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Example: removing a column with group order 1 turns orders 2 and 3 into 1 and 2.
    ''' </summary>
    Public Sub DecreaseGrouporder(ByRef groupno As Short)
        Dim proc As String = "DecGroup"
        'Used whenever a column is removed - thus the columns with higher group order get renumbered
        On Error GoTo err_handler
        If groupno <= 0 Then Exit Sub ' if the column is not grouped on at all then it cant change the others
        Dim fc As QCol
        For Each fc In QCols
            If fc.GroupOrder > groupno Then
                fc.GroupOrder -= 1
            End If
        Next
        Exit Sub
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Sub

    Public Function unusedFindJoin(ByVal lineno As Short) As QJoin
        'Not currently used
        Return Nothing
    End Function

    ''' <summary>
    ''' Set from the parsed query by InterpretSQL; GenSQL writes HAVING, GROUP BY and the summary
    ''' check only when it is True.
    ''' </summary>
    Public Property GroupBy() As Boolean
        Get
            Return vGroupBy
        End Get
        Set(ByVal Value As Boolean)
            vGroupBy = Value
        End Set
    End Property

    ''' <summary>
    ''' Single-letter statement type from splitsql_queryinfo; GenSQL adds INTO for I, places the
    ''' statement at $sql in the wrapper for O and writes a CREATE VIEW header for V.
    ''' </summary>
    Public Property StmtType() As String
        Get
            Return vStmtType
        End Get
        Set(ByVal Value As String)
            vStmtType = Value
        End Set
    End Property

    Public Property IntoClause() As String
        'The target of SELECT ... INTO x
        Get
            Return vIntoClause
        End Get
        Set(ByVal Value As String)
            vIntoClause = Value
        End Set
    End Property

    Public Property HasDistinctClause() As Boolean
        Get
            Return vDistinct
        End Get
        Set(ByVal Value As Boolean)
            vDistinct = Value
        End Set
    End Property

    Public Property SQLWrapper() As String
        'Holds the create view command or whatever else sits at the front of the sql statement.
        Get
            Return vSQLWrapper
        End Get
        Set(ByVal Value As String)
            vSQLWrapper = Value
        End Set
    End Property

    ''' <summary>
    ''' GenSQL writes this after SELECT and any DISTINCT, ahead of the column list, in keyword case.
    ''' </summary>
    Public Property SelBit() As String
        Get
            Return vSelBit
        End Get
        Set(ByVal Value As String)
            vSelBit = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when there are no tables. Layout follows Qopt: keyb and whereb
    ''' decide whether clause and where keywords start new lines, tabb breaks the table list and
    ''' colb wraps the column list. Notes about unjoined tables or a wrong summary query are put in
    ''' front as '--' comment lines.
    ''' </summary>
    Public Function GenSQL(ByVal db As AQTDatabase, Optional ByRef cross_dbs_query As String = "") As String
        'Generates the SQL statement from the query objects
        On Error GoTo err_handler
        Dim el3 As String
        Dim mc As QCol
        Dim newline, newcolpart, colpart As String
        Dim cols As Collection
        Dim groupbypart, orderpart As String
        Dim gensql_msg As String = ""
        GenSQL = ""
        If QTabs.Count = 0 Then Exit Function
        colpart = ""
        Dim havingpart As String
        Dim cpos As Short
        Dim wwdelim As String
        Dim keyword_width As Short
        Dim joinwhere, onpart As String
        Dim i As Integer
        Dim summarymsg, stmt As String
        Dim tabpart As String = ""
        joinwhere = ""
        Dim el3sp, el4, whereclause, cname As String
        Dim fieldwhere As Short
        Dim wheretext As String = ""
        onpart = ""
        orderpart = ""
        cpos = 0
        newcolpart = ""
        el3 = ""
        keyword_width = 0
        el3sp = ""
        el4 = ""
        havingpart = ""
        wwdelim = ""
        whereclause = ""
        groupbypart = ""
        cname = ""
        newline = ""
        fieldwhere = 0
        ' Keywords are padded to nine characters when keyb is set, else to one; see gensql_clause.
        keyword_width = 9
        If vGroupBy Then keyword_width = 9
        If Qopt.keyb = 0 Then keyword_width = 1

        fieldwhere = CShort(IIf(Qopt.whereb = 0, 0, 9))

        wwdelim = New String(" "c, keyword_width)
        newline = New String(" "c, 9)
        el3 = CStr(IIf(Qopt.keyb = 0, "", vbCrLf))
        el3sp = CStr(IIf(Qopt.whereb = 0, "", vbCrLf))
        el4 = CStr(IIf(Qopt.tabb = 0, "", vbCrLf & wwdelim))
        wheretext = ""
        ' This changes the shared Qopt, so the reset stays in force after the call.
        If opt.quotenames(db) Then
            Qopt.colnames_case = 0
            Qopt.tabnames = 0
        End If
        cols = GenCols(db)

        'first add the columns
        newcolpart = ""
        colpart = ""
        cpos = 0
        Dim colentry As String
        For Each colentry In cols
            cpos = cpos + 1
            If cpos > 1 Then
                ' And is evaluated before Or: a new line starts when colb is 1 and the line would
                ' pass 60 characters, or always when colb is 2, and each continuation is indented
                ' by nine spaces.
                If Qopt.colb = 1 And Len(newcolpart & colentry) > 60 Or Qopt.colb = 2 Then
                    colpart = colpart & newcolpart & vbCrLf & newline : newcolpart = ""
                End If
            End If
            newcolpart = newcolpart & colentry & IIf(cpos < cols.Count, ", ", "")
        Next
        colpart = colpart & newcolpart

        'then the tables, joins and where clauses.
        GenWhere(tabpart, onpart, joinwhere, el3sp, el4, fieldwhere, gensql_msg)
        wheretext = GenWhereText(db, False, fieldwhere, el3sp, False)
        ' GenWhere has filled tabpart and joinwhere by reference; conditions of joins written in
        ' WHERE form come first, followed by the user's where text joined with AND.
        If Len(joinwhere) = 0 Then
            whereclause = wheretext
        Else
            whereclause = joinwhere & gensql_clause("AND", wheretext, fieldwhere, el3sp)
        End If

        havingpart = ""
        If vGroupBy Then
            havingpart = GenWhereText(db, False, fieldwhere, el3sp, True)
        End If

        orderpart = GenOrderBy(db)
        If vGroupBy Then
            summarymsg = gen_check_summary()
            If summarymsg <> "" Then
                gensql_msg = gensql_msg & summarymsg
            End If
            groupbypart = GenGroupBy(db)
        End If

        ' SELECT goes through gensql_clause with a single space so it is padded like the other
        ' keywords, and LTrim drops the leading blank gensql_clause adds.
        stmt = gensql_msg & LTrim(gensql_clause("SELECT", " ", keyword_width, "")) & _
            IIf(vDistinct, docase("DISTINCT ", Qopt.keywords_case + 1, True), "") & _
            IIf(vSelBit <> "", docase(vSelBit, Qopt.keywords_case + 1, True) & " ", "") & _
            colpart

        If vStmtType = "I" And Len(vIntoClause) > 0 Then
            stmt = stmt & gensql_clause("INTO", vIntoClause, keyword_width, el3)
        End If
        stmt = stmt & gensql_clause("FROM", tabpart, keyword_width, el3)
        stmt = stmt & gensql_clause("WHERE", whereclause, keyword_width, el3)
        stmt = stmt & gensql_clause("GROUP BY", groupbypart, keyword_width, el3)
        stmt = stmt & gensql_clause("HAVING", havingpart, keyword_width, el3)
        stmt = stmt & gensql_clause("ORDER BY", orderpart, keyword_width, el3)

        'a query against a stored procedure or function is put into its wrapper at $sql
        If vStmtType = "O" Then
            ' If the wrapper has no $sql marker, the function ends with an empty result.
            i = InStr(vSQLWrapper, "$sql", vbBinaryCompare)
            If i = 0 Then
                Exit Function
            End If
            ' The four characters of $sql are replaced by the statement.
            stmt = strLeft(vSQLWrapper, i - 1) & stmt & Mid(vSQLWrapper, i + 4)
        End If

        If vStmtType = "V" Then
            'Add the create view bit, with the view column list if we are generating it.
            colpart = ""
            newcolpart = ""
            ' View header names come from the alias, else the table column name, else 'unnamed';
            ' the last name closes the bracket.
            If sql_gen_viewcols Then
                newcolpart = "("
                cpos = 0
                If Qopt.colb <> 0 Then newcolpart = vbCrLf & newline & newcolpart
                For Each mc In QCols
                    If Len(mc.asname) > 0 Then
                        cname = format_col_name(db, mc.asname, True, False)
                    Else
                        If Not mc.TabCol Is Nothing Then
                            cname = docase(mc.TabCol.Colname, Qopt.colnames_case, True)
                        Else
                            cname = "unnamed"
                        End If
                    End If

                    cpos = cpos + 1
                    If cpos > 1 Then
                        If Qopt.colb = 1 And Len(newcolpart & cname) > 60 Or Qopt.colb = 2 Then
                            colpart = colpart & newcolpart & vbCrLf & newline : newcolpart = ""
                        End If
                    End If
                    newcolpart = newcolpart & cname & IIf(cpos < QCols.Count, ", ", ") ")
                Next
                colpart = colpart & newcolpart
            End If
            ' The header is CREATE VIEW, the view name, the column list, then AS, with el3 line
            ' breaks around AS when keyb is set.
            stmt = docase("CREATE VIEW ", Qopt.keywords_case + 1, True) & docase(sql_viewname, Qopt.tabnames, True) & " " & colpart & el3 & docase("AS ", Qopt.keywords_case + 1, True) & el3 & stmt
        End If

        ' Leading comments and end text such as a semicolon are put back last, around the whole
        ' statement.
        If vComments <> "" Then
            stmt = vComments & vbCrLf & stmt
        End If
        If vEndBit <> "" Then
            stmt = stmt & vbCrLf & docase(vEndBit, Qopt.keywords_case + 1, True)
        End If
        Return stmt

err_handler:
        err_msg_simple("GenSQL", Err.Description, "")
    End Function

    ''' <summary>
    ''' Counts columns, hidden ones included, that neither group nor carry a function; any such
    ''' column yields a four-line SQL comment stating the count, which GenSQL puts in front of the
    ''' statement.
    ''' </summary>
    Private Function gen_check_summary() As String
        Dim proc As String = "gcs"
        Dim col As QCol
        Dim counter As Integer = 0
        On Error GoTo err_handler
        gen_check_summary = ""
        For Each col In QCols
            If col.GroupOrder = 0 AndAlso Len(col.Func) = 0 Then
                counter += 1
            End If
        Next
        If counter > 0 Then
            Return "--Note: your SUMMARY query is not correct. ALL columns must be EITHER:" & vbCrLf & _
            "--1) a column you are SUMMARISING BY (select this by clicking in GROUP BY)" & vbCrLf & _
            "--2) a column you are SUMMARISING (for these you must specify a summary FUNCTION)" & vbCrLf & _
            "--You have " & counter & " columns which do not follow this rule." & vbCrLf
        End If
        Exit Function
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Builds the list by placing each term in an array slot numbered by its sort order and joining
    ''' the filled slots in order. The number written for option 1 counts shown columns in QCols
    ''' collection order, not ColOrder.
    ''' </summary>
    Private Function GenOrderBy_old(ByVal db As AQTDatabase) As String
        'Builds the order by clause from the sort order of the columns
        Dim proc As String = "gensql_order"
        On Error GoTo err_handler
        Dim y As String
        Dim col As QCol
        Dim cnum As Short
        Dim orderby As String = ""
        Dim i, allords As Short
        Dim highestorder As Integer
        Dim orderlist() As String
        GenOrderBy_old = ""
        cnum = 0
        highestorder = 0
        For Each col In QCols
            If col.SortOrder > highestorder Then
                highestorder = col.SortOrder
            End If
        Next
        If highestorder = 0 Then Exit Function
        ReDim orderlist(highestorder)
        init_array(orderlist)
        For Each col In QCols
            allords = col.SortOrder
            If col.ShowCol Then cnum = cnum + 1
            If allords > 0 Then
                If Not col.TabCol Is Nothing Then
                    y = col.colname_formatted()
                Else
                    y = col.asname
                End If
                Select Case Qopt.ordnames
                    Case 0
                        orderlist(allords) = y
                    Case 1 'NUMBERS:
                        If Not col.ShowCol Then
                            orderlist(allords) = y
                        Else
                            orderlist(allords) = CStr(cnum)
                        End If
                    Case 2 'COLUMN NAME
                        If Len(col.asname) > 0 Then
                            orderlist(allords) = format_col_name(db, col.asname, Qopt.qualcase, False)
                        Else
                            orderlist(allords) = y
                        End If
                End Select

                If col.SortAsc = False Then
                    orderlist(allords) = orderlist(allords) & docase(" desc", Qopt.keywords_case + 1, True)
                End If
            End If
        Next
        For i = 1 To highestorder
            If Len(orderlist(i)) > 0 Then
                orderby = orderby & _
                    IIf(Len(orderby) > 0, ", ", "") & _
                    orderlist(i)
            End If
        Next
        Return orderby
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Writes each column from SortCols in sort order. Option 0 writes the formatted column name,
    ''' or the alias when there is no table column; option 1 writes a shown column's position in the
    ''' result from GetActualColNum and falls back to the name for hidden columns; option 2 prefers
    ''' the alias. Descending columns get ' desc' in keyword case, and any other option value writes
    ''' an empty term.
    ''' </summary>
    Private Function GenOrderBy(ByVal db As AQTDatabase) As String
        'Builds the order by clause from the sorted columns, by expression, result column number or alias
        Dim proc As String = "gensql_order"
        On Error GoTo err_handler
        Dim y, tempstr As String
        Dim mycol As QCol
        Dim cnum As Short
        Dim orderby As String = ""
        GenOrderBy = ""
        cnum = 0
        ' sorted is filled by the first GetActualColNum call and reused for later columns, so
        ' QColsSorted is built only once per call.
        Dim sorted As Collection = Nothing ' only set this if you need to.
        For Each mycol In SortCols()
            If Not mycol.TabCol Is Nothing Then
                tempstr = mycol.colname_formatted()
            Else
                tempstr = mycol.asname
            End If
            Select Case Qopt.ordnames
                Case 0
                    y = tempstr
                Case 1 'NUMBERS:
                    If Not mycol.ShowCol Then
                        y = tempstr
                    Else
                        'the number of the column in the results
                        cnum = GetActualColNum(mycol, sorted)
                        If cnum > 0 Then
                            y = CStr(cnum)
                        Else
                            y = tempstr
                        End If
                    End If
                Case 2 'COLUMN NAME
                    If Len(mycol.asname) > 0 Then
                        y = format_col_name(db, mycol.asname, Qopt.qualcase, False)
                    Else
                        y = tempstr
                    End If
                Case Else
                    y = ""
            End Select

            If mycol.SortAsc = False Then
                y = y & docase(" desc", Qopt.keywords_case + 1, True)
            End If
            orderby = orderby & IIf(Len(orderby) > 0, ", ", "") & y

        Next
        Return orderby
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Same three forms as GenOrderBy, for GroupCols and Qopt.groupnames. With colb 2 each term
    ''' after the first starts on a new line; tempstr stays empty, so that line has no indent.
    ''' </summary>
    Private Function GenGroupBy(ByVal db As AQTDatabase) As String
        'Builds the group by clause from the grouped columns, by expression, result column number or alias
        Dim proc As String = "gen_sql_group"
        On Error GoTo err_handler
        Dim col_name_change As String
        Dim col_name As String = ""
        Dim col As QCol
        Dim groupno As Short
        Dim groupbystr As String
        Dim tempstr As String = ""
        groupno = 0
        groupbystr = ""
        GenGroupBy = ""
        Dim sorted As Collection = Nothing
        For Each col In GroupCols()
            groupno = col.ColOrder
            If Not col.TabCol Is Nothing Then
                col_name = col.colname_formatted()
            Else
                col_name = col.asname
            End If
            Select Case Qopt.groupnames
                Case 0
                    col_name_change = col_name
                Case 1 'NUMBERS
                    groupno = GetActualColNum(col, sorted)
                    If col.ShowCol = False Or groupno = 0 Then
                        col_name_change = col_name
                    Else
                        col_name_change = CStr(groupno)
                    End If
                Case 2 'COLUMN NAME
                    If Len(col.asname) > 0 Then
                        col_name_change = format_col_name(db, col.asname, Qopt.qualcase, False)
                    Else
                        col_name_change = col_name
                    End If
                Case Else
                    col_name_change = ""
            End Select
            groupbystr = groupbystr & IIf(Len(groupbystr) > 0, _
                ", " & IIf(Qopt.colb = 2, vbCrLf & tempstr, ""), "") & col_name_change
        Next
        Return groupbystr
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Array form of the group list, with a slot per GroupOrder; option 1 writes the column's
    ''' ColOrder rather than its position among shown columns.
    ''' </summary>
    Private Function GenGroupBy_old(ByVal db As AQTDatabase) As String
        'Constructs a group by clause from the group order of the columns.
        Dim proc As String = "gen_sql_group"
        On Error GoTo err_handler
        Dim col_name As String = ""
        Dim v_select_count As Short
        Dim groupbystr As String
        Dim groupslist() As String
        Dim i As Short
        Dim grptemp As String = ""
        Dim highestgroup, allgroups As Short
        Dim col As QCol

        v_select_count = 0
        groupbystr = ""
        GenGroupBy_old = ""
        highestgroup = 0
        'Get the highest group order
        For Each col In QCols
            If col.GroupOrder > highestgroup Then
                highestgroup = col.GroupOrder
            End If
        Next

        If highestgroup = 0 Then Exit Function

        ReDim groupslist(highestgroup)
        init_array(groupslist)
        'populate the groups list
        For Each col In QCols
            allgroups = col.GroupOrder
            If col.ShowCol Then v_select_count = v_select_count + 1
            If allgroups > 0 Then

                If Not col.TabCol Is Nothing Then
                    col_name = col.colname_formatted()
                Else
                    col_name = col.asname
                End If
                Select Case Qopt.groupnames
                    Case 0
                        groupslist(allgroups) = col_name
                    Case 1 'NUMBERS
                        v_select_count = col.ColOrder
                        If col.ShowCol = False Or v_select_count = 0 Then
                            groupslist(allgroups) = col_name
                        Else
                            groupslist(allgroups) = CStr(v_select_count)
                        End If
                    Case 2 'COLUMN NAME
                        If Len(col.asname) > 0 Then
                            groupslist(allgroups) = format_col_name(db, col.asname, Qopt.qualcase, False)
                        Else
                            groupslist(allgroups) = col_name
                        End If
                End Select
            End If
        Next
        'Generate groupby clause from the list
        groupbystr = ""
        For i = 1 To highestgroup
            If Len(groupslist(i)) > 0 Then
                groupbystr = groupbystr & _
                    IIf(Len(groupbystr) > 0, _
                    ", " & IIf(Qopt.colb = 2, vbCrLf & grptemp, ""), "") & _
                    groupslist(i)
            End If
        Next
        Return groupbystr
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Hidden columns are skipped but still make their table renumber through
    ''' SetColnoWithoutHidden. An alias is written unless the view header carries it or it only
    ''' repeats the plain column name.
    ''' </summary>
    Private Function GenCols(ByRef db As AQTDatabase) As Collection
        'Returns the list of column expressions to be selected, in column order.
        'When the option is set, a run of all the visible columns of a table in table order
        'is replaced by correl.*
        Dim lastcolintable As Short
        Dim proc As String = "GenCols"
        On Error GoTo err_handler
        Dim mc As QCol ' model column
        Dim col_name, corr_cname_formatted As String
        Dim OK As Boolean
        Dim useSortedCols As Boolean = Qopt.selast And Not Qopt.sortcols
        GenCols = New Collection
        OK = False
        Dim firsttab As QTab
        Dim lastcol As Collection = Nothing
        firsttab = Nothing
        Dim tempstr As String = ""
        Dim actual_table_column_exists As Boolean = False
        Dim lastmctab As QTab
        Dim tc As QTabCol
        For Each mc In QColsSorted
            tc = mc.TabCol
            If Not tc Is Nothing Then
                lastmctab = tc.Tab
                lastmctab.SetColnoWithoutHidden()
            Else
                lastmctab = Nothing
            End If
            If Not mc.ShowCol Then Continue For

            If Not tc Is Nothing Then
                col_name = tc.Colname
                tempstr = mc.colname_formatted()
            Else
                col_name = ""
                tempstr = Trim(mc.Func)
            End If

            If Len(mc.asname) > 0 Then
                ' Example: column amount with alias amount and no function is written without an
                ' alias; with function SUM(:) it gets ' AS amount', or just a space before the
                ' name when Qopt.useAS is off.
                If Not (Me.qinfo.stmt_type = "V" And sql_gen_viewcols) And Not (StrComp(mc.asname, col_name, vbTextCompare) = 0 And Len(mc.Func) = 0) Then
                    tempstr = tempstr & If(Qopt.useAS, docase(" AS ", Qopt.keywords_case + 1, True), " ") & format_col_name(db, mc.asname, Qopt.qualcase, False)
                End If
            End If

            ' Collapsing to correl.* works only while every earlier written column was a plain
            ' table column; one with a function, an alias or no table column turns it off for the
            ' rest. A run starts at a table's first column with a copy of the list made before it;
            ' if the run reaches the table's last non-hidden column with consecutive numbers, the
            ' list is restored from the copy and one 'correl.*' entry is added instead.
            If useSortedCols Then
                If tc Is Nothing Or Len(mc.asname) > 0 Or Len(mc.Func) > 0 Then
                    OK = False
                    actual_table_column_exists = True
                ElseIf Not actual_table_column_exists Then
                    If tc.colno = 1 Then
                        firsttab = lastmctab
                        lastcolintable = 0
                        OK = True
                        lastcol = ModString.collection_copy(GenCols)
                    End If
                    If OK Then
                        If tc.HiddenCol Then
                            OK = False
                        Else
                            If Object.Equals(lastmctab, firsttab) And tc.ColNoExclHidden = lastcolintable + 1 Then
                                lastcolintable = lastcolintable + 1
                            Else
                                OK = False
                            End If
                            ' Example: columns x, y and z of one table, all non-hidden, selected
                            ' plainly in that order, come out as a single '<correlation>.*' item.
                            If OK And tc.ColNoExclHidden = lastmctab.NumColsNotHidden() Then
                                GenCols = ModString.collection_copy(lastcol)
                                corr_cname_formatted = lastmctab.Correl_formatted()
                                tempstr = IIf(Len(corr_cname_formatted) > 0, corr_cname_formatted & ".", "") & "*"
                                OK = False
                            End If
                        End If
                    End If
                End If
            End If
            GenCols.Add(tempstr)
        Next
        Return GenCols
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Writes the where clauses, or the having clauses when dohaving is True, in whereorder, each
    ''' with its own brackets and joined by its prevop through gensql_clause; the first written
    ''' clause has no operator. usenums writes each clause's number instead of its text. A
    ''' commented-out clause keeps only its net brackets so the rest still balance.
    ''' </summary>
    Public Function GenWhereText(ByRef db As AQTDatabase, ByRef usenums As Boolean, Optional ByRef indentamount As Short = 0, Optional ByRef delim As String = "", Optional ByRef dohaving As Boolean = False) As String
        'Generates the where clause or the having clause
        Dim proc As String = "gwt"
        On Error GoTo err_handler
        Dim wstring, w1 As String
        Dim whereclause As QWhere
        Dim count, lb, rb As Short
        count = 0
        wstring = ""
        GenWhereText = ""
        For Each whereclause In QWheresSorted
            If whereclause.having = dohaving Then
                If whereclause.CommentedOut Then
                    lb = whereclause.leftbrak
                    rb = whereclause.rightbrak
                    ' Example: a commented-out clause with one left and one right bracket writes
                    ' nothing at all, while two left and one right leave a single '(' with no
                    ' operator.
                    If rb >= lb And lb > 0 Then
                        rb = rb - lb
                        lb = 0
                    End If
                    If lb >= rb And rb > 0 Then
                        lb = lb - rb
                        rb = 0
                    End If
                    w1 = New String("("c, lb) & New String(")"c, rb)
                Else
                    w1 = New String("("c, whereclause.leftbrak)
                    If usenums Then
                        w1 = w1 & CStr(whereclause.whereorder)
                    Else
                        w1 = w1 & whereclause.GenWhereClause()
                    End If
                    w1 = w1 & New String(")"c, whereclause.rightbrak)
                End If
                If w1 <> "" Then
                    count = count + 1
                    If count = 1 Then
                        wstring = w1
                    Else
                        wstring = wstring & gensql_clause(If(whereclause.CommentedOut, "", whereclause.prevop), w1, indentamount, delim)
                    End If
                End If
            End If
        Next
        Return wstring
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Builds the FROM text in tabpart and the join conditions meant for WHERE in joinwhere. Each
    ''' join goes either into WHERE (i = 0) or into the table list as JOIN ... ON (i = 1), chosen
    ''' from its type and Qopt.inner_jtype and outer_jtype; native outer joins use '(+)', an 'outer
    ''' ' table prefix or '*=' depending on the database type. Each table is written once, tracked
    ''' by genned, and unjoined tables are appended with commas.
    ''' </summary>
    Private Function GenWhere(ByRef tabpart As String, ByRef onpart As String, ByRef joinwhere As String, ByRef delim As String, ByRef tdelim As String, ByRef indentamount As Short, ByRef gensql_msg As String) As String
        'Generates the FROM list with the joins, and the join conditions which go into the where clause
        On Error GoTo err_handler
        tabpart = ""
        joinwhere = ""
        Dim jc As QJoinCol
        Dim j As QJoin
        Dim innerside, oper As String
        Dim i As Short
        Dim ondelim As String
        Dim sro As String = ""
        gensql_msg = ""
        GenWhere = ""
        Dim op As String
        Dim addallts As Boolean
        Dim ojoin As Short
        Dim rightouter_deqoper As String
        Dim tab, t1, t2 As QTab
        Dim joinline As String
        Dim prestring_t1 As String = ""
        Dim prestring_t2 As String = ""
        Dim leftouter_deqoper, prestring, all_tabnames, jline, jwhere As String

        ondelim = CStr(IIf(Qopt.onb = 0, " ", tdelim))
        ' Database types O and B write native outer joins with the '(+)' marker.
        addallts = (db.aqt_type = "O") Or (db.aqt_type = "B")

        ' n tables need at least n - 1 joins to be connected, so fewer joins produce the warning
        ' comment.
        If QJoins.Count < QTabs.Count - 1 Then
            gensql_msg = gensql_msg & "--Note: your SQL is not valid as some tables are not joined" & vbCrLf
        End If

        ' With no joins at all, the tables are written comma-separated.
        If QJoins.Count = 0 Then
            If QTabs.Count > 0 Then
                tabpart = ""
                For Each tab In QTabs
                    tabpart = tabpart & If(Len(tabpart) > 0, ", " & tdelim, "") & tab.SQLName
                Next
                Exit Function
            End If
        End If

        ojoin = 0
        ' Only joins whose two tables both belong to db count; if none do, only the first table of
        ' db is written.
        For Each j In QJoins
            If Object.Equals(j.Table1.db, db) And Object.Equals(j.Table2.db, db) Then
                ojoin = ojoin + 1
            End If
        Next
        If ojoin = 0 Then
            'there are no joins in this database
            For Each tab In QTabs
                If Object.Equals(tab.db, db) Then
                    tabpart = tab.SQLName
                    Exit Function
                End If
            Next
            Exit Function
        End If
        For Each tab In QTabs
            tab.genned = False
        Next
        For Each j In QJoins
            i = 0
            leftouter_deqoper = ""
            rightouter_deqoper = ""
            op = "="
            oper = ""
            prestring = ""
            all_tabnames = ""
            Select Case j.jointype
                Case "Inner"
                    If Qopt.inner_jtype = 0 Then
                        i = 0
                    Else
                        i = 1
                        oper = "inner"
                    End If
                Case "Left"
                    If Qopt.outer_jtype = 0 Then
                        i = 1
                        oper = "left outer"
                    Else
                        i = 0
                        If addallts Then
                            rightouter_deqoper = "(+)"
                        ElseIf db.aqt_type = "I" Then
                            prestring = "outer "
                        Else
                            op = "*="
                        End If
                    End If
                Case "Right"
                    If Qopt.outer_jtype = 0 Then
                        i = 1
                        oper = "right outer"
                    Else
                        i = 0
                        If addallts Then
                            leftouter_deqoper = "(+)"
                        ElseIf db.aqt_type = "I" Then
                            sro = "Informix does not support Right joins with Native join syntax"
                        Else
                            op = "=*"
                        End If
                    End If
                Case "Full"
                    If Qopt.outer_jtype = 0 Then
                        i = 1
                        oper = "full outer"
                    Else
                        i = 0
                        sro = "you cannot do Full Outer joins with Native join syntax"
                        If addallts Then
                            leftouter_deqoper = ""
                            rightouter_deqoper = "(+)"
                        Else
                            op = "*="
                        End If
                    End If
            End Select
            joinline = ""
            ' While op stays '=' each pair's own operator is used; a native outer operator such as
            ' '*=' replaces it for every pair. Operators other than '=' get spaces around them.
            For Each jc In j.JoinCols
                If op = "=" Then
                    innerside = jc.JoinOp
                Else
                    innerside = op
                End If
                If innerside <> "=" Then innerside = " " & innerside & " "
                jline = format_colname(jc.TabCol1, jc.Func1) & _
                    leftouter_deqoper & _
                    innerside & _
                    format_colname(jc.TabCol2, jc.Func2) & _
                    rightouter_deqoper
                If Len(joinline) = 0 Then
                    joinline = jline
                ElseIf i = 0 Then
                    ' In WHERE form further pairs are joined with AND through gensql_clause; in ON
                    ' form with ondelim and AND.
                    joinline = joinline & gensql_clause("AND", jline, indentamount, delim)
                Else
                    joinline = joinline & ondelim & docase("AND ", Qopt.keywords_case + 1, True) & jline
                End If
            Next
            If Not j.JoinWhere Is Nothing Then
                For Each jwhere In j.JoinWhere
                    joinline = joinline & ondelim & docase("AND ", Qopt.keywords_case + 1, True) & jwhere
                Next
            End If

            'work out which tables of the join are still to be added to the FROM list
            t1 = Nothing : t2 = Nothing
            ' The first join starts the list with its Table1.
            If Len(tabpart) = 0 Then
                tabpart = all_tabnames & j.Table1.SQLName
                j.Table1.genned = True
            End If
            If Not j.Table1.genned Then
                t1 = j.Table1
            End If
            If Not j.Table2 Is Nothing Then
                If Not j.Table2.genned Then
                    If t1 Is Nothing Then
                        t1 = j.Table2
                    Else
                        t2 = j.Table2
                    End If
                End If
            Else
                t1 = Nothing
            End If
            If Not t1 Is Nothing Then
                prestring_t1 = t1.SQLName
                t1.genned = True
            End If

            If Not t2 Is Nothing Then
                prestring_t2 = t2.SQLName
                t2.genned = True
            End If

            ' If both tables are already listed there is no new table to join, so the conditions
            ' go to WHERE.
            If t1 Is Nothing Then
                i = 0
            End If

            ' Example with inner_jtype nonzero, outer_jtype 0 and tabb and onb at 0: an Inner join
            ' a to b then a Left join b to c give 'a inner join b on ...' and then ' left outer
            ' join c on ...', c being the only new table of the second join.
            If i = 0 Or (db.aqt_type = "I" And Qopt.outer_jtype = 1) Then
                If Not t1 Is Nothing Then tabpart = tabpart & ", " & tdelim & prestring & prestring_t1
                If Not t2 Is Nothing Then tabpart = tabpart & ", " & tdelim & all_tabnames & prestring_t2

                If Len(joinwhere) = 0 Then
                    joinwhere = joinline
                Else
                    joinwhere = joinwhere & gensql_clause("AND", joinline, indentamount, delim)
                End If
            Else
                ' When both tables of the join are new, they are appended after a comma as 't1
                ' <type> join t2'.
                If Not t2 Is Nothing Then
                    tabpart = tabpart & ", " & tdelim & prestring_t1 & tdelim & docase(oper & " join ", Qopt.keywords_case + 1, True) & prestring_t2
                Else
                    If tdelim = "" Then
                        tabpart = tabpart & " " & docase(oper & " join ", Qopt.keywords_case + 1, True) & prestring_t1
                    Else
                        tabpart = tabpart & tdelim & docase(oper & " join ", Qopt.keywords_case + 1, True) & prestring_t1
                    End If
                End If
                tabpart = tabpart & ondelim & docase("on ", Qopt.keywords_case + 1, True) & joinline
            End If
        Next
        If Len(sro) > 0 Then gensql_msg = gensql_msg & "--Note: " & sro & ". See Options>Join Syntax to change the join syntax" & vbCrLf

        'tables which are not joined are added so we get a cartesian join.
        For Each tab In QTabs
            If Not tab.genned And Object.Equals(tab.db, db) Then
                tabpart = tabpart & ", " & tdelim & tab.SQLName
            End If
        Next
        Exit Function
err_handler:
        err_msg_simple("gen_sql_where", Err.Description, "")
    End Function

    ''' <summary>
    ''' Writes one side of a join pair: the column's formatted name, placed into the ':' template by
    ''' replace_colon when there is a function; with no table column the name is empty.
    ''' </summary>
    Private Function format_colname(ByRef tabcol As QTabCol, ByRef cfunc As String) As String
        Dim proc As String = "forcol"
        On Error GoTo err_handler
        Dim col_name As String = ""
        format_colname = ""
        If Not tabcol Is Nothing Then col_name = tabcol.formatted_name()

        If Len(cfunc) > 0 Then
            Return replace_colon(cfunc, col_name)
        End If
        Return col_name
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' Example with indentamount 9: 'FROM' (4 characters) gets 4 padding spaces plus the separating
    ''' space, 'GROUP BY' (8) gets none plus the space, so text after every keyword starts at the
    ''' same offset. An empty keyword gets no padding, and an empty instring returns an empty string
    ''' so the clause is left out.
    ''' </summary>
    Private Function gensql_clause(ByRef inclause As String, ByRef instring As String, ByRef indentamount As Short, ByRef clausedelim As String) As String
        'Generates the SQL clause for a key word such as SELECT, FROM, WHERE, assuming it is not empty.
        'The key word is padded so that the clauses line up.
        Dim proc As String = "gensql_cl"
        On Error GoTo err_handler
        Dim padding As String = ""
        gensql_clause = ""
        If Len(instring) = 0 Then Exit Function
        Dim inlen As Short = Len(inclause)
        If inlen > 0 And inlen < indentamount Then
            padding = New String(" "c, indentamount - inlen - 1)
        End If
        Return " " & clausedelim & docase(inclause, Qopt.keywords_case + 1, True) & padding & " " & Trim(instring)
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' The name written after CREATE VIEW by GenSQL; InterpretSQL clears it and
    ''' splitsql_analyse_view sets it.
    ''' </summary>
    Public Property viewname() As String
        Get
            Return sql_viewname
        End Get
        Set(ByVal Value As String)
            sql_viewname = Value
        End Set
    End Property

    ''' <summary>
    ''' A lone table with no correlation name that is not an expression is left without one.
    ''' Otherwise each table, numbered by its position in QTabs, gets a name from get_correlname
    ''' when it has none, or whatever it has when redo is set.
    ''' </summary>
    Public Sub SetTableCorrelids(ByVal redo As Boolean)
        'Gives each table without a correlation name one (or every table if redo is set)
        On Error GoTo err_handler
        Dim tab As QTab
        Dim tabnum As Short
        If QTabs.Count = 1 Then
            For Each tab In QTabs
                If tab.Correl = "" And Not tab.IsExpression Then Exit Sub
                Exit For
            Next
        End If
        tabnum = 0
        For Each tab In QTabs
            tabnum = tabnum + 1
            If Len(tab.Correl) = 0 Or redo Then
                tab.Correl = get_correlname(db, tab.TabName, tabnum, tab.IsExpression)
            End If
        Next
        Exit Sub
err_handler:
        err_msg_simple("SetTabCorr", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Returns the first where clause on this table column in QWheres collection order, or Nothing.
    ''' </summary>
    Public Function GetWhere(ByVal tabcol As QTabCol) As QWhere
        Dim wh As QWhere
        For Each wh In QWheres
            If Object.Equals(tabcol, wh.tabcol) Then Return wh
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Derives a correlation name from the table name by Qopt.tabid_opt, then makes it unique
    ''' against tables earlier in QTabs by adding 1, 2 and so on. Option 0 takes tabid_numchars
    ''' characters from an offset, 1 the table part from split_tabname, 2 the full name, 3 a letter
    ''' code from the position and 4 characters from the end; expressions get 'exp' under options 0,
    ''' 1 and 4.
    ''' </summary>
    Private Function get_correlname(ByRef db As AQTDatabase, ByRef Tname As String, ByRef tabnum As Short, ByVal IsExpression As Boolean) As String
        'Works out a correlation name for a table according to the table id options
        On Error GoTo err_handler
        Dim schema, dbname As String
        Dim cnt, num As Short
        Dim correl As String = ""
        cnt = 0
        num = 0
        Dim tabname As String
        Dim tab As QTab
        Dim newname As String = ""
        tabname = ""
        schema = ""
        dbname = ""
        get_correlname = ""
        split_tabname(db, Tname, schema, tabname, True, dbname, "")
        Select Case Qopt.tabid_opt
            Case 0
                ' A zero width is replaced by 3 in the shared options, so the default stays for
                ' later tables.
                If Qopt.tabid_numchars = 0 Then Qopt.tabid_numchars = 3
                If IsExpression Then
                    correl = "exp"
                Else
                    num = Qopt.tabid_numchars_off
                    num = minI(num, Len(tabname) - Qopt.tabid_numchars)
                    If num < 0 Then num = 0
                    correl = Mid(tabname, num + 1, Qopt.tabid_numchars)
                End If
            Case 1
                If IsExpression Then
                    correl = "exp"
                Else
                    correl = tabname
                End If
            Case 2
                correl = Tname
            Case 3
                ' Example: table 1 gives a, 26 gives z, 27 gives cnt 1 and num 1 so aa, and 28
                ' gives ab.
                cnt = CShort(Int((tabnum - 1) / 26))
                num = tabnum - cnt * 26
                If cnt = 0 Then
                    correl = Chr(96 + num)
                Else
                    correl = Chr(96 + cnt) & Chr(96 + num)
                End If
            Case 4
                If Qopt.tabid_numchars_end = 0 Then Qopt.tabid_numchars_end = 3
                If IsExpression Then
                    correl = "exp"
                Else
                    ' Example: 'customers' with 3 end characters and offset 0 gives num 9 - 3 - 0
                    ' + 1 = 7 and the name 'ers'; a name shorter than the width starts at 1.
                    num = Len(tabname) - Qopt.tabid_numchars_end - Qopt.tabid_numchars_end_off + 1
                    If num < 1 Then num = 1
                    correl = Mid(tabname, num, Qopt.tabid_numchars_end)
                End If
        End Select
        'a number is added if an earlier table already has the name
        num = 0
        newname = correl
' The scan restarts after each change: with earlier tables named ord and ord1, 'ord' becomes ord1
' and then ord2.
checkname:
        cnt = 0
        For Each tab In QTabs
            cnt = cnt + 1
            If cnt < tabnum Then
                If StrComp(tab.Correl, newname, vbTextCompare) = 0 Then
                    num = num + 1
                    newname = correl & CStr(num)
                    GoTo checkname
                End If
            End If
        Next
        get_correlname = newname
        ' Under option 2 a name equal to the table name is returned empty, as it would only repeat
        ' it.
        If Qopt.tabid_opt = 2 AndAlso get_correlname = Tname Then Return ""
        Exit Function
err_handler:
        err_msg_simple("GetCorrName", Err.Description, "")
    End Function

    ''' <summary>
    ''' Resets the parse state and gives the four collections new instances; On Error Resume Next
    ''' lets the remaining lines run if one fails.
    ''' </summary>
    Private Sub init_vars()
        On Error Resume Next
        db = Nothing
        sql_outer_jtype_used = 0
        sql_inner_jtype_used = 0
        sql_viewname = ""
        QTabs = New Collection
        QJoins = New Collection
        QCols = New Collection
        QWheres = New Collection
        vComments = ""
    End Sub

    ''' <summary>
    ''' Scans QCols once per group number from 1 to the highest, so columns sharing a number all
    ''' appear in QCols order and missing numbers are skipped: orders 3, 1 and 1 come back as the
    ''' two 1s, then the 3.
    ''' </summary>
    Public Function GroupCols() As Collection
        'Returns the grouped columns in group order
        Dim i As Short
        Dim col As QCol
        Dim sortedcolsGroup As New Collection
        Try
            Dim highestgroupno As Short = 0
            For Each col In QCols
                If col.GroupOrder > highestgroupno Then highestgroupno = col.GroupOrder
            Next
            For i = 1 To highestgroupno
                For Each col In QCols
                    If col.GroupOrder = i Then
                        sortedcolsGroup.Add(col)
                    End If
                Next
            Next
        Catch ex As Exception
            err_msg_simple("GroupCols", ex.Message, "")
        End Try
        Return sortedcolsGroup
    End Function

    ''' <summary>
    ''' Same scan as GroupCols on SortOrder; columns with order 0 are left out.
    ''' </summary>
    Public Function SortCols() As Collection
        'Returns the sorted columns in sort order
        Dim i As Short
        Dim mycol As QCol
        Dim sortedcols As New Collection
        Try
            Dim highestsortno As Short = 0
            For Each mycol In QCols
                If mycol.SortOrder > highestsortno Then highestsortno = mycol.SortOrder
            Next
            For i = 1 To highestsortno
                For Each mycol In QCols
                    If mycol.SortOrder = i Then
                        sortedcols.Add(mycol)
                    End If
                Next
            Next
        Catch ex As Exception
            err_msg_simple("SortCols", ex.Message, "")
        End Try
        Return sortedcols
    End Function

    ''' <summary>
    ''' Besides a single table and no where clauses, every column of the table must have intab set
    ''' and every selected column must be a table column without a function; an exception also gives
    ''' False.
    ''' </summary>
    Public Function IsSimpleQuery() As Boolean
        'A simple query selects the columns of a single table without functions or where clauses.
        Try
            If QTabs.Count <> 1 Then Return False
            If QWheres.Count > 0 Then Return False
            For Each tabcol As QTabCol In CType(QTabs(1), QTab).Cols
                If tabcol.intab = False Then Return False
            Next
            For Each mycol As QCol In QCols
                If mycol.Func <> "" Then Return False
                If mycol.TabCol Is Nothing Then Return False
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Property IsUnion() As Boolean
        'Where UNION commands are encountered we try to interpret them, not perfectly but usably.
        Get
            Return vIsUnion
        End Get
        Set(ByVal Value As Boolean)
            vIsUnion = Value
        End Set
    End Property

    Public Property Comments() As String
        'Used to contain any comments which start a statement
        Get
            Return vComments
        End Get
        Set(ByVal Value As String)
            vComments = Value
        End Set
    End Property

    Public Property EndBit() As String
        'Used to contain anything which ends a statement such as semicolons
        Get
            Return vEndBit
        End Get
        Set(ByVal Value As String)
            vEndBit = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts shown columns in column order up to the one given, so with a hidden column in second
    ''' place the third column reports 2. sortedcols is filled from QColsSorted when Nothing and
    ''' handed back by reference for reuse.
    ''' </summary>
    Friend Function GetActualColNum(ByVal col As QCol, ByRef sortedcols As Collection) As Short
        'Returns the number of the column in the results, or 0 if it is not shown
        Dim mc As QCol
        If sortedcols Is Nothing Then sortedcols = QColsSorted
        GetActualColNum = 0
        For Each mc In sortedcols
            If mc.ShowCol Then
                GetActualColNum = GetActualColNum + 1
                If Object.Equals(mc, col) Then
                    Return GetActualColNum
                End If
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Builds 'name op value' from stored parts, reversing sql_interpret_where_clause: CONTAINS and
    ''' STARTS WITH go back to LIKE with % and quotes, a null value turns = into IS and &lt;&gt; or
    ''' != into IS NOT, EXISTS drops the column and opnot negates. Example: '=' with value null and
    ''' opnot gives IS, then IS NOT. An IN value without a bracket gets one, and BETWEEN adds ' and
    ''' ' with the second value.
    ''' </summary>
    Public Function GenWhereClause(ByVal tabcol As QTabCol, ByVal func As String, ByVal op As String, ByVal opnot As Boolean, ByVal v1 As String, ByVal v2 As String) As String
        'Takes the raw parameters for a where clause and builds the where text.
        Dim proc As String = "GenWhereClause"
        On Error GoTo err_handler
        Dim wc, wc1 As String
        wc = tabcol.formatted_name(func) & " "
        If StrComp(op, "CONTAINS", vbTextCompare) = 0 Then
            op = "LIKE"
            If v1 <> "" Then
                v1 = "'%" & v1 & "%'"
            End If
        End If
        If StrComp(op, "STARTS WITH", vbTextCompare) = 0 Then
            op = "LIKE"
            If v1 <> "" Then
                v1 = "'" & v1 & "%'"
            End If
        End If
        If StrComp(v1, "null", vbTextCompare) = 0 Then
            If op = "<>" Or op = "!=" Then
                op = "IS NOT"
            Else
                op = "IS"
            End If
        End If
        If StrComp(op, "EXISTS", vbTextCompare) = 0 Then
            wc = ""
        End If
        If opnot Then
            Select Case UCase(op)
                Case "="
                    op = "<>"
                Case "IS"
                    op = "IS NOT"
                Case Else
                    op = "not " & op
            End Select
        End If
        If StrComp(op, "IN", vbTextCompare) = 0 AndAlso strLeft(v1.Trim(), 1) <> "(" Then
            v1 = "(" & v1 & ")"
        End If
        wc1 = wc & docase(op, Qopt.keywords_case, False) & " " & v1

        If StrComp(op, "BETWEEN", vbTextCompare) = 0 And Len(v2) > 0 Then
            wc1 = wc1 & docase(" and ", Qopt.keywords_case, False) & v2
        End If
        Return wc1
err_handler:
        err_msg_simple(proc, Err.Description, "")
    End Function

    ''' <summary>
    ''' True once any column has a nonzero sort order; an exception leaves False.
    ''' </summary>
    Friend Function HasOrderByClause() As Boolean
        Dim col As QCol
        HasOrderByClause = False
        Try
            For Each col In QCols
                If col.SortOrder <> 0 Then
                    HasOrderByClause = True
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

End Class
