''' <summary>
''' One column of a table named in an SQL statement.
''' </summary>
Class sqlcolumn_type
    Public colname As String = ""
    Public coltype As String = ""
    Public coldesc As String = ""
    Public pkcol As Boolean
    Public insql As Boolean
End Class
