''' <summary>
''' One table named in an SQL statement, with the columns looked up for it (cols holds
''' sqlcolumn_type entries).
''' </summary>
Class tablist_type
    Public dbname As String = ""
    Public correl As String = ""
    Public tabname As String = ""
    Public tabname_quoted As String = ""
    Public unqual_tabname As String = ""
    Public unqualified_tabname As String = ""
    Public quoted As Boolean
    Public got_cols As Boolean
    Public got_pks As Boolean
    Public got_fks As Boolean
    Public Left_Renamed As Integer
    Public Width As Integer
    Public Top As Integer
    Public Height As Integer
    Public f As Object
    Public deleted_flag As Boolean
    Public qual_tabname As String = ""
    Public subselect As String = ""
    Public genned As Boolean
    Public db As AQTDatabase
    Public cols As New Microsoft.VisualBasic.Collection
End Class
