Partial Module Database
    ''' <summary>
    ''' The kinds of column type, by their ODBC type codes.
    ''' </summary>
    Public Enum davailtypes As Short
        CHAR_T = 1
        DATE_T = 9
        TIME_T = 10
        TIMESTAMP_T = 11
        BINARY_T = -2
        BOOLEAN_T = -7
    End Enum
End Module
