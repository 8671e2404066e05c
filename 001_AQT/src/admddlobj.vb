Friend Class admddlobj
    ''' <summary>
    ''' Short limits entry numbers to -32768 through 32767.
    ''' </summary>
    Public ddlno As Short
    ''' <summary>
    ''' Stays Nothing until a caller assigns it.
    ''' </summary>
    Public sql As String 'sql string
End Class
