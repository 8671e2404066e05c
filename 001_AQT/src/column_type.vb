''' <summary>
''' One column of a table as read from the catalog (tabinfo(slot).cols). typefull is the type as
''' written in DDL, e.g. VARCHAR(20); datatype the generic kind (C, N, D, T...) of the type.
''' </summary>
Class column_type
    Private db As AQTDatabase
    Public Name As String = ""
    Public type As String = ""
    Public type_schema As String = ""
    Public len_Renamed As Integer
    Public dscale As Short
    Public nulls As String = ""
    Public Desc As String = ""
    Public default_Renamed As String = ""
    Public quote As String = "'"
    Public autoval As Boolean
    Public colno As Short
    Public HiddenCol As Boolean

    Public Sub New()
    End Sub

    Public Sub New(ByVal indb As AQTDatabase)
        db = indb
    End Sub

    Public ReadOnly Property typefull() As String
        Get
            If db Is Nothing Then Return type
            Return format_col_type_new(db, type, len_Renamed, dscale)
        End Get
    End Property

    Public ReadOnly Property datatype() As String
        Get
            If db Is Nothing Then Return ""
            Return col_type2(db.db_group, type)
        End Get
    End Property
End Class
