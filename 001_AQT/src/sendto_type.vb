''' <summary>
''' One "View As" program: description, file type and the program that opens it.
''' </summary>
Class sendto_type
    Public descr As String = ""
    Public fType As String = ""
    Public prog As String = ""
    Public default_Renamed As Boolean
End Class
