''' <summary>
''' One run of a stored procedure, as written to the procedure history file.
''' </summary>
Class proc_history_type
    Public pcreator As String = "" 'the creator of the proc
    Public pname As String = "" 'the name of the proc
    Public pname_id As String = ""
    Public dbs As String = ""
    Public time As Date
    Public elapsed As String = ""
    Public Parms As String = "" 'the input or the output parms
    Public result As String = "" 'the output and any other comments
End Class
