' Encapsulate file system information
Friend Class FileInfo
    Public FileName As String
    Public Extension As String
    Public FullName As String
    Public Name As String
    Public Length As Long
    Public LastWriteTime As DateTime

    ''' <summary>
    ''' Returns only Name, so controls that list these objects show that field and none of the
    ''' others.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

' Encapsulate directory information
Friend Class DirInfo
    Public Name As String
    Public LastWriteTime As DateTime

    ''' <summary>
    ''' Same display rule as FileInfo: only Name is shown.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
