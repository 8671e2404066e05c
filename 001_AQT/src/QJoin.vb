''' <summary>
''' Holds a join between two tables: the join type, a collection of join columns, a collection of
''' where entries, a source string, a description and a line object. The jointype setter keeps only
''' the text before the first space, and jointypefull appends " Outer" to any type other than
''' "Inner". sql builds the join condition from each QJoinCol, joining each column with its
''' function, the operator and the other column with its function. It pads the operator with spaces
''' only when it is "in" (any case) and links clauses with " and "; no join columns gives an empty
''' string. AddJoinCol adds a new QJoinCol under its own key. New joins get a unique key, empty
''' collections and type "0".
''' </summary>
Friend Class QJoin
    Private vtable1 As QTab
    Private vtable2 As QTab
    Private vjoinwhere As Collection
    Private vjoincols As Collection
    Private vjointype As String
    Private vjoinsource As String
    Private vkey As String
    Private vdesc As String
    Private vline As aqtline

    Public Property Table1() As QTab
        Get
            Return vtable1
        End Get
        Set(ByVal Value As QTab)
            vtable1 = Value
        End Set
    End Property
    Public Property Table2() As QTab
        Get
            Return vtable2
        End Get
        Set(ByVal Value As QTab)
            vtable2 = Value
        End Set
    End Property
    Public Property JoinWhere() As Collection
        Get
            Return vjoinwhere
        End Get
        Set(ByVal Value As Collection)
            vjoinwhere = Value
        End Set
    End Property
    Public Property JoinCols() As Collection
        Get
            Return vjoincols
        End Get
        Set(ByVal Value As Collection)
            vjoincols = Value
        End Set
    End Property
    Public Property jointype() As String
        Get
            Return vjointype
        End Get
        Set(ByVal Value As String)
            vjointype = text_before(Value, " ")
        End Set
    End Property
    Public Property joinsource() As String
        Get
            Return vjoinsource
        End Get
        Set(ByVal Value As String)
            vjoinsource = Value
        End Set
    End Property
    Public ReadOnly Property Key() As String
        Get
            Return vkey
        End Get
    End Property
    Public Property desc() As String
        Get
            Return vdesc
        End Get
        Set(ByVal Value As String)
            vdesc = Value
        End Set
    End Property
    Public Property JoinLine() As aqtline
        Get
            Return vline
        End Get
        Set(ByVal Value As aqtline)
            vline = Value
        End Set
    End Property
    Public ReadOnly Property jointypefull() As String
        Get
            Dim fulltype As String
            fulltype = vjointype
            If vjointype <> "Inner" Then fulltype = fulltype & " Outer"
            Return fulltype
        End Get
    End Property
    Public ReadOnly Property sql() As String
        Get
            Dim op As String
            Dim sqltext As String
            Dim clause As String
            Dim jc As QJoinCol
            sqltext = ""
            For Each jc In vjoincols
                op = jc.JoinOp
                If LCase(op) = "in" Then op = " " & op & " "
                clause = jc.TabCol1.formatted_name(jc.Func1) & op & jc.TabCol2.formatted_name(jc.Func2)
                If Len(sqltext) = 0 Then
                    sqltext = clause
                Else
                    sqltext = sqltext & " and " & clause
                End If
            Next
            Return sqltext
        End Get
    End Property

    Public Function AddJoinCol() As QJoinCol
        Dim jc As New QJoinCol
        vjoincols.Add(jc, jc.key)
        Return jc
    End Function

    Public Sub New()
        vtable1 = Nothing
        vtable2 = Nothing
        vjoinwhere = Nothing
        vjoincols = Nothing
        vjointype = CStr(0)
        vjoinsource = ""
        vkey = GetUniqueId()
        vdesc = ""
        vjoinwhere = New Collection
        vjoincols = New Collection
    End Sub
End Class
