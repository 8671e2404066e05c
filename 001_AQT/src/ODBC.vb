' Declares two ODBC installer functions from ODBCCP32.DLL and the constants the program passes to
' or compares against ODBC calls. These include SQL data type codes, C type codes, length
' indicators, DSN request codes, driver-completion modes, function ids and parameter kinds.
' ODBC_ColType is a small record describing one column data type.
Option Explicit On

Friend Module ODBC
    ''' <summary>
    ''' fRequest takes one of the ODBC_ADD_DSN to ODBC_REMOVE_SYS_DSN codes below, and
    ''' lpszAttributes holds the keyword=value pairs for the DSN; a nonzero return means success.
    ''' </summary>
    Declare Function SQLConfigDataSource Lib "ODBCCP32.DLL" (ByVal hwnd As IntPtr, ByVal fRequest As Short, ByVal lpszDriver As String, ByVal lpszAttributes As String) As Short
    ''' <summary>
    ''' Opens the ODBC Data Source Administrator dialog owned by the given window handle.
    ''' </summary>
    Declare Function SQLManageDataSources Lib "ODBCCP32.DLL" (ByVal hwnd As Integer) As Short

    'Can pass as a valid value for arguments "len" or "ind" 
    ' in SQLBindParameter
    Public Const SQL_NTS As Integer = -3 '   /* name for len or ind ptrs*/
    ''' <summary>
    ''' Length argument for connection or statement attributes whose value is a pointer.
    ''' </summary>
    Public Const SQL_IS_POINTER As Integer = -4

    Public Const SQL_SQLSTATE_SIZE As Integer = 5
    Public Const SQL_MAX_DSN_LENGTH As Integer = 32 '  /* maximum data source name size */

    ''' <summary>
    ''' Return code from a call that is still running asynchronously.
    ''' </summary>
    Public Const SQL_STILL_EXECUTING As Integer = 2
    'Used in SQLFreeStmt
    Public Const SQL_DROP As Integer = 1
    ' Close the cursor, discard pending results, 
    ' and free all resources associated with the
    ' statement handle.

    Public Const SQL_UNBIND As Integer = 2
    ' Release all columm buffers. For example as 
    ' would be bound to program variables).

    Public Const SQL_RESET_PARAMS As Integer = 3
    ' Release all parameter buffers. ! For
    ' Example as set with SQLBindParameter

    Public Const SQL_C_DEFAULT As Integer = 99  '  /* Determine conversion based on SQL type */
    ''' <summary>
    ''' Completion types for ending a transaction: commit or roll back.
    ''' </summary>
    Public Const SQL_COMMIT As Integer = 0
    Public Const SQL_ROLLBACK As Integer = 1

    ''' <summary>
    ''' Positive SQL data type codes, as reported for columns and type lists.
    ''' </summary>
    Public Const SQL_NUMERIC As Integer = 2
    Public Const SQL_DECIMAL As Integer = 3
    Public Const SQL_FLOAT As Integer = 6
    Public Const SQL_REAL As Integer = 7
    Public Const SQL_DOUBLE As Integer = 8
    Public Const SQL_VARCHAR As Integer = 12

    'Compatibility - 
    Public Const SQL_BLOB As Integer = -98
    Public Const SQL_CLOB As Integer = -99

    ''' <summary>
    ''' The positive type codes fall in the range 1 to 12; the negative codes below lie outside it.
    ''' </summary>
    Public Const SQL_TYPE_MIN As Integer = 1
    Public Const SQL_TYPE_NULL As Integer = 0
    Public Const SQL_TYPE_MAX As Integer = 12

    Public Const SQL_DATE As Integer = 9
    Public Const SQL_TIME As Integer = 10
    Public Const SQL_TIMESTAMP As Integer = 11

    Public Const SQL_LONGVARCHAR As Integer = (-1)
    Public Const SQL_BINARY As Integer = (-2)
    Public Const SQL_VARBINARY As Integer = (-3)
    Public Const SQL_LONGVARBINARY As Integer = (-4)
    Public Const SQL_BIGINT As Integer = (-5)
    Public Const SQL_TINYINT As Integer = (-6)
    Public Const SQL_BIT As Integer = (-7)
    Public Const SQL_WCHAR As Integer = (-8)
    ''' <summary>
    ''' Codes from here downward are left to individual drivers.
    ''' </summary>
    Public Const SQL_TYPE_DRIVER_START As Integer = (-80)

    Public Const SQL_C_LONG As Integer = 4
    Public Const SQL_C_SHORT As Integer = 5
    Public Const SQL_C_FLOAT As Integer = 7
    Public Const SQL_C_DOUBLE As Integer = 8

    ''' <summary>
    ''' Values in a length or indicator buffer: a NULL column value, or parameter data supplied at
    ''' execution time.
    ''' </summary>
    Public Const SQL_NULL_DATA As Integer = (-1)
    Public Const SQL_DATA_AT_EXEC As Integer = (-2)

    ''' <summary>
    ''' Request codes for SQLConfigDataSource: 1 to 3 act on user DSNs, 4 to 6 on system DSNs.
    ''' </summary>
    Public Const ODBC_ADD_DSN As Short = 1
    Public Const ODBC_CONFIG_DSN As Short = 2
    Public Const ODBC_REMOVE_DSN As Short = 3
    Public Const ODBC_ADD_SYS_DSN As Short = 4
    Public Const ODBC_CONFIG_SYS_DSN As Short = 5
    Public Const ODBC_REMOVE_SYS_DSN As Short = 6

    ''' <summary>
    ''' Driver-completion modes for SQLDriverConnect, from never prompting to always prompting.
    ''' </summary>
    Public Const SQL_DRIVER_NOPROMPT As Integer = 0
    Public Const SQL_DRIVER_COMPLETE As Integer = 1
    Public Const SQL_DRIVER_PROMPT As Integer = 2
    Public Const SQL_DRIVER_COMPLETE_REQUIRED As Integer = 3
    ''' <summary>
    ''' Function ids used to ask a driver whether it supports a catalog call.
    ''' </summary>
    Public Const SQL_API_SQLSTATISTICS As Integer = 53 ' /* 16.0   */
    Public Const SQL_API_SQLFOREIGNKEYS As Integer = 60 ' /*  9.7   */
    Public Const SQL_API_SQLPRIMARYKEYS As Integer = 65 ' /*  9.7   */
    Public Const SQL_API_SQLTABLEPRIVILEGES As Integer = 70 ' /*  8.1   */

    ''' <summary>
    ''' Cursor type values for a statement's cursor-type attribute.
    ''' </summary>
    Public Const SQL_CURSOR_FORWARD_ONLY As Integer = 0
    Public Const SQL_CURSOR_DYNAMIC As Integer = 2

    ''' <summary>
    ''' Kinds of procedure columns: input, output, input-output, result column, or return value.
    ''' </summary>
    Public Const SQL_PARAM_TYPE_UNKNOWN As Integer = 0
    Public Const SQL_PARAM_INPUT As Integer = 1
    Public Const SQL_PARAM_INPUT_OUTPUT As Integer = 2
    Public Const SQL_RESULT_COL As Integer = 3
    Public Const SQL_PARAM_OUTPUT As Integer = 4
    Public Const SQL_PARAM_RC As Integer = 5
End Module


''' <summary>
''' Describes one column data type: its type code, name, display name, whether a length or scale
''' goes with it, and its literal prefix.
''' </summary>
Friend Class ODBC_ColType
    Public Name As String
    Public disp_name As String
    Public dtype As Short
    Public has_length As Boolean
    Public has_scale As Boolean
    Public literal_prefix As String
    Public from_cfg As Boolean
    Public two_length_fields As Boolean

    ''' <summary>
    ''' Every field starts empty or False, so a fresh entry claims no length, scale or prefix.
    ''' </summary>
    Public Sub New()
        Name = ""
        disp_name = ""
        dtype = 0
        has_length = False
        has_scale = False
        literal_prefix = ""
        from_cfg = False
        two_length_fields = False
    End Sub

    ''' <summary>
    ''' For dtype 12, name VARCHAR and has_length True, the result starts "12=VARCHAR disp=", then
    ''' shows "len=True scale=False" and the literal prefix.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return CStr(dtype) & "=" & Name & " disp=" & disp_name & " len=" & CStr(has_length) & " scale=" & CStr(has_scale) & " literal=" & literal_prefix
    End Function
End Class
