''' <summary>
''' A table selected for the query builder.
''' </summary>
Class seltab_type
    Public Name As String = ""
    Public rownum As Integer
    Public tabnum As Integer
    Public Schema As String = ""
    Public tabname As String = ""
    Public tabname_quoted As String = ""
    Public schema_id As String = ""
    Public tabname_id As String = ""
    Public objtype As String = ""
    Public joinwhere As String = ""
    Public dbs As String = ""
End Class
