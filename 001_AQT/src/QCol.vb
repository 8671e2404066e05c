''' <summary>
''' Holds one output column of a query being built: a linked table column, an expression, an
''' optional function, sort, display and group positions, an alias and a text box index. Each
''' instance gets its own key from GetUniqueId when constructed, and Key is read-only. SetValue
''' copies every other field from another QCol but leaves the key and the QB reference unchanged, so
''' a copy keeps its own identity. colname_formatted starts from the table column's formatted name,
''' which is empty when there is no table column. When a function is set, it passes the function and
''' that name to replace_colon. New columns sort ascending, are shown, and have zero orders.
''' </summary>
Friend Class QCol
    Private vtabcol As QTabCol
    Private vcolname As String
    Private vexpression As String
    Private vfunc As String
    Private vsortorder As Short
    Private vsortasc As Boolean
    Private vcolorder As Short
    Private vgrouporder As Short
    Private vshowcol As Boolean
    Private vasname As String
    Private vkey As String
    Private vtextboxindex As Short
    Private QB As aqtQB

    Public Property colname() As String
        Get
            Return vcolname
        End Get
        Set(ByVal Value As String)
            vcolname = Value
        End Set
    End Property
    Public Property TabCol() As QTabCol
        Get
            Return vtabcol
        End Get
        Set(ByVal Value As QTabCol)
            vtabcol = Value
        End Set
    End Property
    Public Property Expression() As String
        Get
            Return vexpression
        End Get
        Set(ByVal Value As String)
            vexpression = Value
        End Set
    End Property
    Public Property Func() As String
        Get
            Return vfunc
        End Get
        Set(ByVal Value As String)
            vfunc = Value
        End Set
    End Property
    Public Property SortOrder() As Short
        Get
            Return vsortorder
        End Get
        Set(ByVal Value As Short)
            vsortorder = Value
        End Set
    End Property
    Public Property SortAsc() As Boolean
        Get
            Return vsortasc
        End Get
        Set(ByVal Value As Boolean)
            vsortasc = Value
        End Set
    End Property
    Public Property ColOrder() As Short
        Get
            Return vcolorder
        End Get
        Set(ByVal Value As Short)
            vcolorder = Value
        End Set
    End Property
    Public Property GroupOrder() As Short
        Get
            Return vgrouporder
        End Get
        Set(ByVal Value As Short)
            vgrouporder = Value
        End Set
    End Property
    Public Property ShowCol() As Boolean
        Get
            Return vshowcol
        End Get
        Set(ByVal Value As Boolean)
            vshowcol = Value
        End Set
    End Property
    Public Property asname() As String
        Get
            Return vasname
        End Get
        Set(ByVal Value As String)
            vasname = Value
        End Set
    End Property
    Public ReadOnly Property Key() As String
        Get
            Return vkey
        End Get
    End Property
    Public Function colname_formatted() As String
        Dim colnamef As String
        colnamef = ""
        If Not vtabcol Is Nothing Then
            colnamef = vtabcol.formatted_name
        End If
        If Len(vfunc) > 0 Then
            colnamef = replace_colon(vfunc, colnamef)
        End If
        Return colnamef
    End Function

    Public Property textboxindex() As Short
        Get
            Return vtextboxindex
        End Get
        Set(ByVal Value As Short)
            vtextboxindex = Value
        End Set
    End Property

    Public Sub SetValue(ByVal ColCopyFrom As QCol)
        vtabcol = ColCopyFrom.TabCol
        vcolname = ColCopyFrom.colname
        vexpression = ColCopyFrom.Expression
        vfunc = ColCopyFrom.Func
        vsortorder = ColCopyFrom.SortOrder
        vsortasc = ColCopyFrom.SortAsc
        vcolorder = ColCopyFrom.ColOrder
        vgrouporder = ColCopyFrom.GroupOrder
        vshowcol = ColCopyFrom.ShowCol
        vasname = ColCopyFrom.asname
        vtextboxindex = ColCopyFrom.textboxindex
    End Sub

    Public Overrides Function ToString() As String
        Return vcolname
    End Function
    Public Sub New(ByVal inQB As aqtQB)
        vcolname = ""
        vtabcol = Nothing
        vexpression = ""
        vfunc = ""
        vsortorder = 0
        vsortasc = True
        vcolorder = 0
        vgrouporder = 0
        vshowcol = True
        vasname = ""
        vkey = GetUniqueId()
        vtextboxindex = 0
        QB = inQB
    End Sub
End Class
