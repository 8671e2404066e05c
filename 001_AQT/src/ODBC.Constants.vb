Partial Friend Module ODBC
    Public Const SQL_TRUE As Short = 1
    Public Const SQL_WVARCHAR As Integer = (-9)
    Public Const SQL_WLONGVARCHAR As Integer = (-10)

    ''' <summary>
    ''' The requests of SQLConfigDataSource.
    ''' </summary>
    Public Enum SQLFlag As Short
        ''' <summary>
        ''' Each member takes the value of the module constant of the same name, so they stay equal;
        ''' those constants must fit in Short, the enum's base type.
        ''' </summary>
        ODBC_ADD_DSN = ODBC.ODBC_ADD_DSN
        ODBC_CONFIG_DSN = ODBC.ODBC_CONFIG_DSN
        ODBC_REMOVE_DSN = ODBC.ODBC_REMOVE_DSN
        ODBC_ADD_SYS_DSN = ODBC.ODBC_ADD_SYS_DSN
        ODBC_CONFIG_SYS_DSN = ODBC.ODBC_CONFIG_SYS_DSN
        ODBC_REMOVE_SYS_DSN = ODBC.ODBC_REMOVE_SYS_DSN
    End Enum
End Module
