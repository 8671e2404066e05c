' Holds the objects that describe a query while it is being built: table columns, joins to related
' tables with their column pairs, a record of a parsed statement's pieces, and single where
' conditions. A QTabCol reaches its table through Tab, and that setter also copies the table's
' QOpt into the column; formatted_name and coltypefull then read the table's database. QWhere
' turns a column, an operator and up to two values into one condition string by calling the
' column's formatted_name with its own function text. Columns, join columns and conditions each
' take a GetUniqueId value as their key when constructed, and join columns are stored under that
' key.
Option Explicit On

''' <summary>
''' One column of a QTab, with its name, type, length, scale and flags; it renders its SQL name
''' through formatted_name.
''' </summary>
Friend Class QTabCol
    ''' <summary>
    ''' Owning table, and also the source of the database used by coltypefull and formatted_name, so
    ''' both need Tab set first.
    ''' </summary>
    Private vtab As QTab
    Private vcolname As String
    Private vinwhere As Boolean
    Private vcoltype As String
    Private vcoldesc As String
    Private vinsql As Boolean
    Private vpkcol As Boolean
    Private vcolno As Short
    ''' <summary>
    ''' Holds a Label control, exposed through txtbox.
    ''' </summary>
    Private vtextbox As Label
    Private vcollen As Integer
    Private vscale As Short
    ''' <summary>
    ''' Assigned once in New and exposed read-only, so a column keeps the same key for its whole
    ''' life.
    ''' </summary>
    Private vkey As String

    Private vdisplayfunc As String
    Private vdisplayname As String

    ''' <summary>
    ''' Plain Friend field with no property; New does not touch it, so it starts False.
    ''' </summary>
    Friend intab As Boolean
    Private vHiddenCol As Boolean
    ''' <summary>
    ''' Stored next to colno but never computed here; whoever hides columns must keep it in step.
    ''' </summary>
    Private vColNoExclHidden As Short

    ''' <summary>
    ''' Filled only as a side effect of the Tab setter; formatted_name reads colnames_case and
    ''' QualCol from it.
    ''' </summary>
    Public QOpt As QOptions

    Public Property Tab() As QTab
        Get
            Tab = vtab
        End Get
        Set(ByVal Value As QTab)
            vtab = Value
            ' Value must not be Nothing, because its QOpt is read here; this keeps QOpt set
            ' whenever vtab is set.
            QOpt = Value.QOpt
        End Set
    End Property
    Public Property Colname() As String
        Get
            Colname = vcolname
        End Get
        Set(ByVal Value As String)
            vcolname = Value
        End Set
    End Property
    Public Property InWhere() As Boolean
        Get
            InWhere = vinwhere
        End Get
        Set(ByVal Value As Boolean)
            vinwhere = Value
        End Set
    End Property
    Public Property coltype() As String
        Get
            coltype = vcoltype
        End Get
        Set(ByVal Value As String)
            vcoltype = Value
        End Set
    End Property

    Public Property collen() As Integer
        Get
            Return vcollen
        End Get
        Set(ByVal Value As Integer)
            vcollen = Value
        End Set
    End Property
    Public Property scale() As Short
        Get
            Return vscale
        End Get
        Set(ByVal Value As Short)
            vscale = Value
        End Set
    End Property

    Public ReadOnly Property coltypefull() As String
        Get
            ' Combines the column's own type, length and scale with the owning table's database in
            ' format_col_type_new.
            coltypefull = format_col_type_new(vtab.db, vcoltype, vcollen, vscale)
        End Get
    End Property
    Public Property coldesc() As String
        Get
            coldesc = vcoldesc
        End Get
        Set(ByVal Value As String)
            vcoldesc = Value
        End Set
    End Property
    Public ReadOnly Property key() As String
        Get
            key = vkey
        End Get
    End Property
    Public Property insql() As Boolean
        Get
            insql = vinsql
        End Get
        Set(ByVal Value As Boolean)
            vinsql = Value
        End Set
    End Property
    Public Property pkcol() As Boolean
        Get
            pkcol = vpkcol
        End Get
        Set(ByVal Value As Boolean)
            vpkcol = Value
        End Set
    End Property
    Public Property colno() As Short
        Get
            colno = vcolno
        End Get
        Set(ByVal Value As Short)
            vcolno = Value
        End Set
    End Property
    Public Property txtbox() As Label
        Get
            txtbox = vtextbox
        End Get
        Set(ByVal Value As Label)
            vtextbox = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns "" when no table is attached. Otherwise it cases the formatted column name by
    ''' colnames_case and prefixes the table's correlation name; if there is none, QualCol is on and
    ''' numtabs is above 1, the quoted table name is used instead, so a single-table query stays
    ''' unqualified.
    ''' </summary>
    Public Function formatted_name() As String
        Dim strCol, correl As String
        Dim db As AQTDatabase
        Dim strPos As Short

        formatted_name = ""
        If Not vtab Is Nothing Then
            db = vtab.db
            strCol = docase(format_col_name(db, vcolname, False, False), QOpt.colnames_case, False)
            correl = vtab.Correl_formatted()
            If QOpt.QualCol Then
                If Len(correl) = 0 And numtabs > 1 Then
                    correl = vtab.tabname_quoted
                End If
            End If
            If Len(correl) > 0 Then
                ' For an aqt_type of "O", any "@..." suffix on the qualifier moves to the end of
                ' the column. Example: correl "e@x" with column "ENAME" gives strPos 2, strCol
                ' "ENAME@x", correl "e", and the result "e.ENAME@x".
                If db.aqt_type = "O" Then
                    strPos = InStr(correl, "@")
                    If strPos > 0 Then
                        strCol = strCol & Mid(correl, strPos)
                        correl = strLeft(correl, strPos - 1)
                    End If
                End If
                formatted_name = correl & "." & strCol
            Else
                formatted_name = strCol
            End If
        End If
    End Function

    ''' <summary>
    ''' Applies a function template to the column: an empty func yields the plain formatted name,
    ''' otherwise func and that name go to replace_colon.
    ''' </summary>
    Public Function formatted_name(ByVal func As String) As String
        Dim strShort As String
        strShort = Me.formatted_name()
        formatted_name = ""
        If Len(func) > 0 Then
            formatted_name = replace_colon(func, strShort)
        Else
            formatted_name = strShort
        End If
    End Function

    Public Property DisplayName() As String
        Get
            DisplayName = vdisplayname
        End Get
        Set(ByVal Value As String)
            vdisplayname = Value
        End Set
    End Property

    Public Property DisplayFunc() As String
        Get
            DisplayFunc = vdisplayfunc
        End Get
        Set(ByVal Value As String)
            vdisplayfunc = Value
        End Set
    End Property

    Public Property HiddenCol() As Boolean
        Get
            HiddenCol = vHiddenCol
        End Get

        Set(ByVal value As Boolean)
            vHiddenCol = value
        End Set
    End Property

    Public Property ColNoExclHidden() As Short
        Get
            ColNoExclHidden = vColNoExclHidden
        End Get
        Set(ByVal Value As Short)
            vColNoExclHidden = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the raw column name, not the formatted one, so list displays show the bare name.
    ''' </summary>
    Public Overrides Function toString() As String
        Return vcolname
    End Function

    Public Sub New()
        vtab = Nothing
        vcolname = ""
        vinwhere = False
        ' Type starts at the unknown marker from DTList until a caller assigns a real type.
        vcoltype = DTList.DTUnknown
        vcoldesc = ""
        vinsql = False
        vpkcol = False
        vtextbox = Nothing
        vcollen = 0
        vscale = 0
        vkey = GetUniqueId()
        vdisplayname = ""
        vdisplayfunc = ""
        vHiddenCol = False
        QOpt = Nothing
    End Sub
End Class

''' <summary>
''' A join from the table in tab to a related table, which is known by schema and table name, with
''' the paired columns held in JoinCols.
''' </summary>
Friend Class QTabJoin
    ''' <summary>
    ''' Created in New; entries are QTabJoinCol objects keyed by their own unique keys and
    ''' enumerated in insertion order by collist.
    ''' </summary>
    Public JoinCols As Collection
    Private v_tab As QTab
    Private v_db As AQTDatabase
    'primary key part of related table
    Private v_dbname As String
    Private v_schema As String
    Private v_tname As String
    Private v_tabname As String
    Private v_upd_rule As String
    Private v_del_rule As String
    Private v_fkey_name As String

    Private v_join_type As String
    Private v_join_source As String
    Private v_Desc As String
    Private v_joinwhere As String
    Private v_isfkjoin As Boolean


    ''' <summary>
    ''' Each call adds a new pair with joinop "=" and empty functions, stored under the new object's
    ''' key.
    ''' </summary>
    Sub AddJoinCol(ByVal colname As String, ByVal related_colname As String)
        Dim joincol As New QTabJoinCol
        joincol.colname = colname
        joincol.rel_colname = related_colname
        JoinCols.Add(joincol, joincol.key, Nothing, Nothing)
    End Sub

    Property tab() As QTab
        Get
            tab = v_tab
        End Get
        Set(ByVal Value As QTab)
            v_tab = Value
        End Set
    End Property

    Property rel_dbname() As String
        Get
            rel_dbname = v_dbname
        End Get
        Set(ByVal Value As String)
            v_dbname = Value
        End Set
    End Property
    Property rel_schema() As String
        Get
            rel_schema = v_schema
        End Get
        Set(ByVal Value As String)
            v_schema = Value
        End Set
    End Property
    Property rel_tname() As String
        Get
            rel_tname = v_tname
        End Get
        Set(ByVal Value As String)
            v_tname = Value
        End Set
    End Property
    Property rel_tabname() As String
        Get
            ' Built from v_schema and v_tname with this join's own database, so it reflects
            ' whatever the setter last split.
            rel_tabname = get_tabname(v_db, v_schema, v_tname, False, "", False, False, "")
        End Get
        Set(ByVal Value As String)
            ' Keeps no copy of Value; it only passes it, with v_schema and v_tname, to
            ' split_tabname.
            split_tabname(v_db, Value, v_schema, v_tname, False, "", "")
        End Set
    End Property
    ''' <summary>
    ''' Default indexed property: the name parts and v_db come from this join, but whether names are
    ''' quoted is decided by opt.quotenames for the db argument.
    ''' </summary>
    Default ReadOnly Property rel_tabname_quoted(ByVal db As AQTDatabase) As String
        Get
            rel_tabname_quoted = get_tabname(v_db, v_schema, v_tname, opt.quotenames(db))
        End Get
    End Property
    ''' <summary>
    ''' Same call and arguments as the rel_tabname getter, so the two always agree.
    ''' </summary>
    ReadOnly Property fullname() As String
        Get
            fullname = get_tabname(v_db, v_schema, v_tname, False, "", False, False, "")
        End Get
    End Property
    Property upd_rule() As String
        Get
            upd_rule = v_upd_rule
        End Get
        Set(ByVal Value As String)
            v_upd_rule = Value
        End Set
    End Property
    Property del_rule() As String
        Get
            del_rule = v_del_rule
        End Get
        Set(ByVal Value As String)
            v_del_rule = Value
        End Set
    End Property
    ReadOnly Property numcols() As Short
        Get
            ' Collection.Count narrowed to Short.
            numcols = JoinCols.Count
        End Get
    End Property
    Property f_kname() As String
        Get
            f_kname = v_fkey_name
        End Get
        Set(ByVal Value As String)
            v_fkey_name = Value
        End Set
    End Property
    Property join_type() As String
        Get
            join_type = v_join_type
        End Get
        Set(ByVal Value As String)
            v_join_type = Value
        End Set
    End Property
    Property join_source() As String
        Get
            join_source = v_join_source
        End Get
        Set(ByVal Value As String)
            v_join_source = Value
        End Set
    End Property
    Property Desc() As String
        Get
            Desc = v_Desc
        End Get
        Set(ByVal Value As String)
            v_Desc = Value
        End Set
    End Property
    Property joinwhere() As String
        Get
            joinwhere = v_joinwhere
        End Get
        Set(ByVal Value As String)
            v_joinwhere = Value
        End Set
    End Property
    Property isfkjoin() As Boolean
        Get
            isfkjoin = v_isfkjoin
        End Get
        Set(ByVal Value As Boolean)
            v_isfkjoin = Value
        End Set
    End Property
    Public Overrides Function toString() As String
        toString = rel_tabname
    End Function

    ''' <summary>
    ''' Joins the pair columns with ", ": True lists this table's columns and False lists the
    ''' related ones. Example: pairs (DEPTNO, ID) and (REGION, RCODE) give "DEPTNO, REGION" or "ID,
    ''' RCODE"; an empty JoinCols gives "".
    ''' </summary>
    ReadOnly Property collist(ByVal colfrom As Boolean) As String
        Get
            Dim joincol As QTabJoinCol
            collist = ""
            For Each joincol In JoinCols
                If Len(collist) > 0 Then
                    collist = collist & "," & " "
                End If
                If colfrom Then
                    collist = collist & joincol.colname
                Else
                    collist = collist & joincol.rel_colname
                End If
            Next
        End Get
    End Property

    ''' <summary>
    ''' A database is required here because rel_tabname and fullname format through v_db. join_type,
    ''' join_source, Desc and joinwhere are not set, so they start as Nothing rather than "", and
    ''' isfkjoin starts False.
    ''' </summary>
    Public Sub New(ByVal db As AQTDatabase)
        v_db = db
        v_dbname = ""
        v_schema = ""
        v_tabname = ""
        v_fkey_name = ""
        v_upd_rule = ""
        v_del_rule = ""
        v_tname = ""
        JoinCols = New Collection
    End Sub
End Class

''' <summary>
''' One column pair of a join; the comparison operator defaults to "=" and the function texts
''' default to empty.
''' </summary>
Friend Class QTabJoinCol
    Private v_colname As String
    Private v_rel_colname As String
    Private v_key As String
    Private v_joinop As String
    Private v_func As String
    Private v_relfunc As String

    Property colname() As String
        Get
            colname = v_colname
        End Get
        Set(ByVal Value As String)
            v_colname = Value
        End Set
    End Property
    Property rel_colname() As String
        Get
            rel_colname = v_rel_colname
        End Get
        Set(ByVal Value As String)
            v_rel_colname = Value
        End Set
    End Property
    ReadOnly Property key() As String
        Get
            key = v_key
        End Get
    End Property
    Property joinop() As String
        Get
            joinop = v_joinop
        End Get
        Set(ByVal Value As String)
            v_joinop = Value
        End Set
    End Property
    Property func() As String
        Get
            func = v_func
        End Get
        Set(ByVal Value As String)
            v_func = Value
        End Set
    End Property
    Property relfunc() As String
        Get
            relfunc = v_relfunc
        End Get
        Set(ByVal Value As String)
            v_relfunc = Value
        End Set
    End Property
    Public Sub New()
        v_colname = ""
        v_rel_colname = ""
        v_joinop = "="
        v_func = ""
        v_relfunc = ""
        v_key = GetUniqueId
    End Sub
End Class

Friend Class QTabJoins
    Private Cols As Collection
    Private v_pk_dbname As String
    Private v_pk_schema As String
    Private v_pk_tabname As String
    Private v_pk_name As String
    Private v_pk_fullname As String
    Private v_fk_dbname As String
    Private v_fk_schema As String
    Private v_fk_tabname As String
    Private v_fk_name As String
    Private v_fk_fullname As String
    Private v_upd_rule As String
    Private v_del_rule As String
    Private v_numcols As Short
    Private v_f_kname As String

    Sub AddJoinCol(ByVal pk_colname As String, ByVal fk_colname As String)
    End Sub
End Class

''' <summary>
''' Record of one parsed SQL statement: clause texts, clause start positions, table counts and a
''' table list.
''' </summary>
Friend Class query_info
    Public sql As String = ""
    Public db As AQTDatabase = Nothing
    'statement type ...'
    Public stmt_type As String = ""
    Public type As String = "" '' parse tree statement type - proc,select,union,insert,update,delete
    Public procquery As Boolean = False
    Public procname As String = ""
    Public tabname As String = ""
    Public tabname_quoted As String = ""
    Public wrapper As String = ""
    ''' <summary>
    ''' Counts and positions here start at -1 rather than 0, which keeps an unset value distinct
    ''' from a real zero count or first position.
    ''' </summary>
    Public tabs_count As Short = -1
    Public groupquery As Boolean = False
    Public distinct As Boolean = False
    Public into As String = ""
    Public tablist As String = ""
    Public collist As String = ""
    Public Where As String = ""
    Public group As String = ""
    Public having As String = ""
    Public order As String = ""

    Public numtabs As Short = -1
    Public ReadOnly_Renamed As Boolean = False
    Public tab1 As String = ""
    Public tab1_quoted As String = ""
    Public pos_sel As Integer = -1
    Public pos_from As Integer = -1
    Public pos_having As Integer = -1
    Public pos_order As Integer = -1
    Public pos_where As Integer = -1
    Public pos_group As Integer = -1
    Public pos_collist As Integer = -1

    Public table_list As New Collection

    Public is_union As Boolean = False
    ''' <summary>
    ''' Has no initializer, so unlike the other strings it starts as Nothing.
    ''' </summary>
    Public Comments As String
    Public EndBit As String = ""
    Public SelBit As String = ""

    ''' <summary>
    ''' Pairs a table name with its correlation name.
    ''' </summary>
    Public Class table_list_type
        Public table As String
        Public correl As String
    End Class
End Class

''' <summary>
''' One where or having condition: a column with function, operator and values, or a raw expression
''' when no column is set, plus bracket counts, the joining operator and nesting details.
''' </summary>
Friend Class QWhere
    ''' <summary>
    ''' Read for keywords_case in GenWhereClause; it is separate from the column's QOpt and must be
    ''' set on the condition itself.
    ''' </summary>
    Public QOpt As QOptions
    Private vtabcol As QTabCol
    Private vfunc As String
    Private vop As String
    Private vvalue1 As String
    Private vvalue2 As String
    Private vexpression As String
    Private vwhereorder As Integer
    Private vhaving As Boolean
    Private vleftbrak As Short
    Private vrightbrak As Short
    Private vprevop As String
    Private vparent As String
    Private vpos As String
    Private vopnot As Boolean
    Private vjoin_clause As Boolean
    Private vindentlevel As Integer
    Private vkey As String
    Private vCommentedOut As Boolean


    Public Property tabcol() As QTabCol
        Get
            tabcol = vtabcol
        End Get
        Set(ByVal Value As QTabCol)
            vtabcol = Value
        End Set
    End Property

    Public Property func() As String
        Get
            func = vfunc
        End Get
        Set(ByVal Value As String)
            vfunc = Value
        End Set
    End Property

    Public Property op() As String
        Get
            op = vop
        End Get
        Set(ByVal Value As String)
            vop = Value
        End Set
    End Property
    Public Property value1() As String
        Get
            value1 = vvalue1
        End Get
        Set(ByVal Value As String)
            vvalue1 = Value
        End Set
    End Property
    Public Property value2() As String
        Get
            value2 = vvalue2
        End Get
        Set(ByVal Value As String)
            vvalue2 = Value
        End Set
    End Property
    Public Property expression() As String
        Get
            expression = vexpression
        End Get
        Set(ByVal Value As String)
            vexpression = Value
        End Set
    End Property
    Public Property whereorder() As Integer
        Get
            whereorder = vwhereorder
        End Get
        Set(ByVal Value As Integer)
            vwhereorder = Value
        End Set
    End Property
    Public Property having() As Boolean
        Get
            having = vhaving
        End Get
        Set(ByVal Value As Boolean)
            vhaving = Value
        End Set
    End Property
    Public Property leftbrak() As Short
        Get
            leftbrak = vleftbrak
        End Get
        Set(ByVal Value As Short)
            vleftbrak = Value
        End Set
    End Property
    Public Property rightbrak() As Short
        Get
            rightbrak = vrightbrak
        End Get
        Set(ByVal Value As Short)
            vrightbrak = Value
        End Set
    End Property
    Public Property prevop() As String
        Get
            prevop = vprevop
        End Get
        Set(ByVal Value As String)
            vprevop = Value
        End Set
    End Property
    Public Property oparent() As String
        Get
            oparent = vparent
        End Get
        Set(ByVal Value As String)
            vparent = Value
        End Set
    End Property
    Public Property opos() As String
        Get
            opos = vpos
        End Get
        Set(ByVal Value As String)
            vpos = Value
        End Set
    End Property
    Public Property opnot() As Boolean
        Get
            opnot = vopnot
        End Get
        Set(ByVal Value As Boolean)
            vopnot = Value
        End Set
    End Property
    Public Property join_clause() As Boolean
        Get
            join_clause = vjoin_clause
        End Get
        Set(ByVal Value As Boolean)
            vjoin_clause = Value
        End Set
    End Property
    Public Property indentlevel() As Integer
        Get
            indentlevel = vindentlevel
        End Get
        Set(ByVal Value As Integer)
            vindentlevel = Value
        End Set
    End Property
    Public ReadOnly Property Key() As String
        Get
            Key = vkey
        End Get
    End Property

    Public Property CommentedOut() As Boolean
        Get
            CommentedOut = vCommentedOut
        End Get
        Set(ByVal Value As Boolean)
            vCommentedOut = Value
        End Set
    End Property

    ''' <summary>
    ''' With no column, value1 is returned verbatim as the whole condition. Otherwise the column
    ''' text, operator and values are combined; ordinary values go in as given, so the caller
    ''' supplies any quotes.
    ''' </summary>
    Friend Function GenWhereClause() As String

        'Take the where stuff in whereobject to generate a complete where clause
        'this is passed back as str
        Dim col_text, value1str As String
        Dim where_op, where_clause_piece As String

        On Error GoTo Err_Conditions

        If Not vtabcol Is Nothing Then
            col_text = vtabcol.formatted_name(vfunc) & " "
            where_op = vop
            value1str = vvalue1
            ' CONTAINS and STARTS WITH become LIKE with the value quoted and wildcarded, so the
            ' value must be unquoted. Example: abc gives LIKE '%abc%' or LIKE 'abc%'; an empty
            ' value is left empty.
            If StrComp(vop, "CONTAINS", CompareMethod.Text) = 0 Then
                where_op = "LIKE"
                If value1str <> "" Then
                    value1str = "'%" & value1str & "%'"
                End If
            End If
            If StrComp(vop, "STARTS WITH", CompareMethod.Text) = 0 Then
                where_op = "LIKE"
                If value1str <> "" Then
                    value1str = "'" & value1str & "%'"
                End If
            End If
            ' A value1 of null in any letter case turns the operator into IS, or IS NOT when the
            ' operator is <> or !=.
            If StrComp(vvalue1, "null", CompareMethod.Text) = 0 Then
                If where_op = "<>" Or where_op = "!=" Then
                    where_op = "IS NOT"
                Else
                    where_op = "IS"
                End If
            End If
            ' EXISTS drops the column, so the piece becomes the operator followed by value1, e.g.
            ' "EXISTS (select ...)".
            If StrComp(vop, "EXISTS", CompareMethod.Text) = 0 Then
                col_text = ""
            End If
            ' Negation switches on the original vop but rewrites the already translated where_op:
            ' "=" becomes "<>" or, after the null rule, "IS NOT"; "IS" becomes "IS NOT"; anything
            ' else gets a "not " prefix, so CONTAINS with opnot yields "not LIKE".
            If vopnot Then
                Select Case UCase(vop)
                    Case "="
                        If where_op = "IS" Then
                            where_op = "IS NOT"
                        Else
                            where_op = "<>" 'not =
                        End If
                    Case "IS" : where_op = "IS NOT"
                    Case Else : where_op = "not " & where_op
                End Select
            End If

            ' An IN list is wrapped in brackets unless it already starts with one after trimming:
            ' "1,2" becomes "(1,2)".
            If StrComp(vop, "IN", CompareMethod.Text) = 0 Then
                If strLeft(value1str.Trim, 1) <> "(" Then
                    value1str = "(" & value1str & ")"
                End If
            End If

            'Make up the where condition string
            where_clause_piece = col_text & docase(where_op, QOpt.keywords_case, False) & " " & value1str

            'if user has specified a Between operator then
            'include the 2nd part of the between
            If StrComp(vop, "BETWEEN", CompareMethod.Text) = 0 And (Len(vvalue2) > 0) Then
                ' The second BETWEEN bound is added only when value2 is non-empty; otherwise the
                ' piece ends after value1.
                where_clause_piece = where_clause_piece & docase(" and ", QOpt.keywords_case, False) & vvalue2
            End If
        Else
            where_clause_piece = vvalue1
        End If


        'END:condition section

        GenWhereClause = where_clause_piece

        Exit Function

' Any runtime error is reported through err_msg_simple, and the function ends without its result
' having been assigned.
Err_Conditions:
        Call err_msg_simple("gen_where_clause", Err.Description, "")
    End Function

    ''' <summary>
    ''' A new condition is an "=" comparison joined to the previous one with AND, with no brackets
    ''' or indent, and gets its unique key here.
    ''' </summary>
    Public Sub New()
        vtabcol = Nothing
        vfunc = ""
        vop = "="
        vvalue1 = ""
        vvalue2 = ""
        vexpression = ""
        vwhereorder = 0
        vhaving = False
        vleftbrak = 0
        vrightbrak = 0
        vprevop = "AND"
        vparent = ""
        vpos = ""
        vopnot = False
        vjoin_clause = False
        vindentlevel = 0
        vCommentedOut = False
        vkey = GetUniqueId
    End Sub

End Class
