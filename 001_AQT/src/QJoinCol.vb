''' <summary>
''' One column pair of a QJoin: TabCol1 JoinOp TabCol2. Func1 and Func2 hold a function
''' (or an expression when the side has no column) applied to each side.
''' </summary>
Friend Class QJoinCol
    Private vtabcol1 As QTabCol
    Private vtabcol2 As QTabCol
    Private vfunc1 As String
    Private vfunc2 As String
    Private vjoinop As String
    Private vkey As String

    Public Property TabCol1() As QTabCol
        Get
            Return vtabcol1
        End Get
        Set(ByVal Value As QTabCol)
            vtabcol1 = Value
        End Set
    End Property
    Public Property TabCol2() As QTabCol
        Get
            Return vtabcol2
        End Get
        Set(ByVal Value As QTabCol)
            vtabcol2 = Value
        End Set
    End Property
    Public Property Func1() As String
        Get
            Return vfunc1
        End Get
        Set(ByVal Value As String)
            vfunc1 = Value
        End Set
    End Property
    Public Property Func2() As String
        Get
            Return vfunc2
        End Get
        Set(ByVal Value As String)
            vfunc2 = Value
        End Set
    End Property
    Public Property JoinOp() As String
        Get
            Return vjoinop
        End Get
        Set(ByVal Value As String)
            vjoinop = Value
        End Set
    End Property
    Public ReadOnly Property key() As String
        Get
            Return vkey
        End Get
    End Property

    Public Sub New()
        vtabcol1 = Nothing
        vtabcol2 = Nothing
        vfunc1 = ""
        vfunc2 = ""
        vjoinop = "="
        vkey = GetUniqueId()
    End Sub
End Class
