' Declares the native ODBC API for the rest of the program: P/Invoke entry points into the driver
' manager odbc32.dll and the installer ODBCCP32.DLL, plus the numeric codes and fixed-layout
' structures those calls take and return. Many exports are declared several times under different
' names through Alias, so a given argument can be sent as an ANSI String, as a raw IntPtr (0 for a
' null pointer), as a pointer-sized or 64-bit length, or as a typed ByRef buffer. Callers follow
' the ODBC handle chain: allocate an environment, then a connection on it, then statements on the
' connection; run SQL, fetch or read columns, and free the handles in reverse order. The
' odbc32.dll calls return a Short code that is compared against SQL_SUCCESS,
' SQL_SUCCESS_WITH_INFO, SQL_NO_DATA_FOUND and the other return constants, and SQLError or
' SQLGetDiagRec reads the reason after a failure. MAXCOLS is the only variable; everything else is
' constant.
Option Strict Off
Option Explicit On
''' <summary>
''' Because this is a Module, its declarations, constants and structures can be used anywhere in the
''' project without qualifying them by ODBC.
''' </summary>
Module ODBC

    ''' <summary>
    ''' Shared and writable by any code in the project; nothing in this module assigns it, so it
    ''' holds 0 until some caller does.
    ''' </summary>
    Public MAXCOLS As Short
    ''' <summary>
    ''' ODBC 2.x form of statement allocation: phstmt receives the new statement handle for
    ''' connection hdbc, and that handle is what every statement-level call below expects.
    ''' </summary>
    Public Declare Function SQLAllocStmt Lib "odbc32.dll" (ByVal hdbc As IntPtr, ByRef phstmt As IntPtr) As Short
    ''' <summary>
    ''' htype is one of the SQL_HANDLE_ENV to SQL_HANDLE_DESC codes, and hdbc is the parent handle
    ''' (the environment for a connection, the connection for a statement); for an environment pass
    ''' IntPtr.Zero as the parent. The new handle arrives in phstmt whatever its kind.
    ''' </summary>
    Public Declare Function SQLAllocHandle Lib "odbc32.dll" (ByVal htype As Short, ByVal hdbc As IntPtr, ByRef phstmt As IntPtr) As Short
    ''' <summary>
    ''' A Declare without Ansi or Unicode marshals Strings as ANSI, so the SQL text reaches the
    ''' driver as single-byte characters; cbSqlStr is a byte count, or SQL_NTS (-3) to let the
    ''' driver find the terminator.
    ''' </summary>
    Public Declare Function SQLPrepare Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal szSqlStr As String, ByVal cbSqlStr As Integer) As Short
    ''' <summary>
    ''' Pointer form of SQLPrepare: the caller supplies unmanaged ANSI text in hValPtr and keeps
    ''' that memory alive at least until the call returns.
    ''' </summary>
    Public Declare Function SQLPrepareP Lib "odbc32.dll" Alias "SQLPrepare" (ByVal hstmt As IntPtr, ByVal hValPtr As IntPtr, ByVal cbSqlStr As Integer) As Short
    ''' <summary>
    ''' Unicode form: hValPtr must point at UTF-16 text and cbSqlStr counts characters, not bytes,
    ''' so a 20-character statement passes 20 (or SQL_NTS).
    ''' </summary>
    Public Declare Function SQLPrepareWP Lib "odbc32.dll" Alias "SQLPrepareW" (ByVal hstmt As IntPtr, ByVal hValPtr As IntPtr, ByVal cbSqlStr As Integer) As Short
    ''' <summary>
    ''' Runs the statement last prepared on this handle. It may return SQL_NEED_DATA (99) when a
    ''' parameter was bound as data-at-execution, after which SQLParamData and SQLPutData must
    ''' supply the value before execution finishes.
    ''' </summary>
    Public Declare Function SQLExecute Lib "odbc32.dll" (ByVal hstmt As IntPtr) As Short
    ''' <summary>
    ''' ODBC 2.x connection allocation; henv must come from SQLAllocEnv or from SQLAllocHandle with
    ''' SQL_HANDLE_ENV.
    ''' </summary>
    Public Declare Function SQLAllocConnect Lib "odbc32.dll" (ByVal henv As IntPtr, ByRef phdbc As IntPtr) As Short
    ''' <summary>
    ''' First call of the handle chain in ODBC 2.x style; phenv receives the environment handle that
    ''' connection allocation needs.
    ''' </summary>
    Public Declare Function SQLAllocEnv Lib "odbc32.dll" (ByRef phenv As IntPtr) As Short
    ''' <summary>
    ''' Binds a result column to caller-owned unmanaged memory. The driver writes into rgbValue and
    ''' into the length indicator at pcbValue on each later SQLFetch, so both blocks must stay
    ''' allocated until the column is unbound (SQLFreeStmt with SQL_UNBIND) or the statement is
    ''' freed. cbValueMax is a 32-bit Integer in this form.
    ''' </summary>
    Public Declare Function SQLBindColP Lib "odbc32.dll" Alias "SQLBindCol" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByVal rgbValue As IntPtr, ByVal cbValueMax As Integer, ByVal pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Same export with cbValueMax as Int64, matching the 8-byte buffer-length argument of a 64-bit
    ''' process; the Integer form matches a 32-bit process, so the caller picks the declaration by
    ''' process bitness.
    ''' </summary>
    Public Declare Function SQLBindColP64 Lib "odbc32.dll" Alias "SQLBindCol" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByVal rgbValue As IntPtr, ByVal cbValueMax As Int64, ByVal pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Stops a statement that is still executing on hstmt, or abandons a data-at-execution sequence
    ''' that is under way.
    ''' </summary>
    Public Declare Function SQLCancel Lib "odbc32.dll" (ByVal hstmt As IntPtr) As Short
    ''' <summary>
    ''' Connects hdbc to a named data source; each length may be SQL_NTS (-3) so the driver measures
    ''' the ANSI String itself.
    ''' </summary>
    Public Declare Function SQLConnect Lib "odbc32.dll" (ByVal hdbc As IntPtr, ByVal szDSN As String, ByVal cbDSN As Short, ByVal szUID As String, ByVal cbUID As Short, ByVal szAuthStr As String, ByVal cbAuthStr As Short) As Short
    ''' <summary>
    ''' Describes one result column: icol counts from 1, the name goes into an unmanaged buffer of
    ''' cbColNameMax bytes, and pcbColDef is pointer-sized because the column size is a
    ''' pointer-width integer. pfSqlType receives a code such as SQL_VARCHAR (12) or SQL_INTEGER
    ''' (4), and pfNullable receives SQL_NO_NULLS, SQL_NULLABLE or SQL_NULLABLE_UNKNOWN.
    ''' </summary>
    Public Declare Function SQLDescribeColP Lib "odbc32.dll" Alias "SQLDescribeCol" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal szColNamePtr As IntPtr, ByVal cbColNameMax As Short, ByRef pcbColName As Short, ByRef pfSqlType As Short, ByRef pcbColDef As IntPtr, ByRef pibScale As Short, ByRef pfNullable As Short) As Short
    ''' <summary>
    ''' Unicode form: cbColNameMax and pcbColName count characters, so a 64-character name buffer
    ''' needs 128 bytes of unmanaged memory.
    ''' </summary>
    Public Declare Function SQLDescribeColWP Lib "odbc32.dll" Alias "SQLDescribeColW" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal szColNamePtr As IntPtr, ByVal cbColNameMax As Short, ByRef pcbColName As Short, ByRef pfSqlType As Short, ByRef pcbColDef As IntPtr, ByRef pibScale As Short, ByRef pfNullable As Short) As Short
    ''' <summary>
    ''' The first argument is the statement handle whose result set is described. FieldIdentifier
    ''' takes a code from SQL_COLUMN_COUNT (0) through SQL_COLUMN_LABEL (18); text attributes land
    ''' in CharacterAttributePtr and numeric ones in NumericAttributePtr.
    ''' </summary>
    Public Declare Function SQLColAttribute Lib "odbc32.dll" (ByVal hdbc As IntPtr, ByVal ColumnNumber As Short, ByVal FieldIdentifier As Short, ByVal CharacterAttributePtr As IntPtr, ByVal BufferLength As Short, ByRef StringLengthPtr As IntPtr, ByRef NumericAttributePtr As IntPtr) As Short
    ''' <summary>
    ''' Ends the link held by hdbc; the connection handle itself stays allocated until
    ''' SQLFreeConnect or SQLFreeHandle frees it.
    ''' </summary>
    Public Declare Function SQLDisconnect Lib "odbc32.dll" (ByVal hdbc As IntPtr) As Short
    ''' <summary>
    ''' Prepares and executes in one step; szSqlPtr points to unmanaged ANSI text whose length in
    ''' bytes is cbSqlStr, or SQL_NTS.
    ''' </summary>
    Public Declare Function SQLExecDirectP Lib "odbc32.dll" Alias "SQLExecDirect" (ByVal hstmt As IntPtr, ByVal szSqlPtr As IntPtr, ByVal cbSqlStr As Integer) As Short
    ''' <summary>
    ''' Unicode counterpart of SQLExecDirectP; cbSqlStr counts UTF-16 characters.
    ''' </summary>
    Public Declare Function SQLExecDirectWP Lib "odbc32.dll" Alias "SQLExecDirectW" (ByVal hstmt As IntPtr, ByVal szSqlPtr As IntPtr, ByVal cbSqlStr As Integer) As Short
    ''' <summary>
    ''' Advances the cursor one row and fills every bound column; it returns SQL_NO_DATA_FOUND (100)
    ''' once the rows run out, which ends a typical read loop.
    ''' </summary>
    Public Declare Function SQLFetch Lib "odbc32.dll" (ByVal hstmt As IntPtr) As Short
    ''' <summary>
    ''' Frees the connection handle; the connection must be disconnected first, and its statements
    ''' freed before that.
    ''' </summary>
    Public Declare Function SQLFreeConnect Lib "odbc32.dll" (ByVal hdbc As IntPtr) As Short
    ''' <summary>
    ''' Last step of the chain: frees the environment after all of its connections are freed.
    ''' </summary>
    Public Declare Function SQLFreeEnv Lib "odbc32.dll" (ByVal henv As IntPtr) As Short
    ''' <summary>
    ''' Installer call, not a driver-manager call: fRequest takes ODBC_ADD_DSN (1) through
    ''' ODBC_REMOVE_SYS_DSN (6), and lpszAttributes is a list of keyword=value pairs each ended by a
    ''' null character, with one more null at the end. It reports success as a non-zero value rather
    ''' than as SQL_SUCCESS.
    ''' </summary>
    Public Declare Function SQLConfigDataSource Lib "ODBCCP32.DLL" (ByVal hwnd As Integer, ByVal fRequest As Short, ByVal lpszDriver As String, ByVal lpszAttributes As String) As Short
    ''' <summary>
    ''' Opens the ODBC data source administrator dialog, owned by window hwnd.
    ''' </summary>
    Public Declare Function SQLManageDataSources Lib "ODBCCP32.DLL" (ByVal hwnd As Integer) As Short
    ''' <summary>
    ''' szCursor is an output buffer: pass a String already at least cbCursorMax characters long,
    ''' since the driver writes the name into it and pcbCursor reports how many characters it wrote.
    ''' </summary>
    Public Declare Function SQLGetCursorName Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal szCursor As String, ByVal cbCursorMax As Short, ByRef pcbCursor As Short) As Short
    ''' <summary>
    ''' pccol becomes 0 for a statement that produced no result set, such as an UPDATE, which lets
    ''' callers tell queries from other statements.
    ''' </summary>
    Public Declare Function SQLNumResultCols Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByRef pccol As Short) As Short
    ''' <summary>
    ''' pcrow is pointer-sized; it holds the rows affected by the last INSERT, UPDATE or DELETE, and
    ''' may be -1 when the driver cannot tell.
    ''' </summary>
    Public Declare Function SQLRowCount Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByRef pcrow As IntPtr) As Short
    ''' <summary>
    ''' Names the cursor on hstmt so that positioned UPDATE or DELETE statements can refer to it.
    ''' </summary>
    Public Declare Function SQLSetCursorName Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal szCursor As String, ByVal cbCursor As Short) As Short
    ''' <summary>
    ''' The same SQLTables export is declared several times so that each name argument can be passed
    ''' either as a String or as IntPtr 0. The driver receives 0 as a null pointer, meaning that
    ''' argument does not restrict the result. In this form only the table type is a String; pass 0
    ''' with length 0 for the others.
    ''' </summary>
    Public Declare Function SQLTablesT Lib "odbc32.dll" Alias "SQLTables" (ByVal hstmt As IntPtr, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As IntPtr, ByVal cbTblOwner As Short, ByVal szTblName As IntPtr, ByVal cbTblName As Short, ByVal szTblType As String, ByVal cbTblType As Short) As Short
    ''' <summary>
    ''' Every argument is an IntPtr, so passing 0 for all of them lists every table.
    ''' </summary>
    Public Declare Function SQLTablesN Lib "odbc32.dll" Alias "SQLTables" (ByVal hstmt As IntPtr, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As IntPtr, ByVal cbTblOwner As Short, ByVal szTblName As IntPtr, ByVal cbTblName As Short, ByVal szTblType As IntPtr, ByVal cbTblType As Short) As Short
    ''' <summary>
    ''' Owner and table type are Strings here while the qualifier and table name are IntPtr 0, so
    ''' passing an owner and the type TABLE lists every table of that owner.
    ''' </summary>
    Public Declare Function SQLTablesTS Lib "odbc32.dll" Alias "SQLTables" (ByVal hstmt As IntPtr, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As IntPtr, ByVal cbTblName As Short, ByVal szTblType As String, ByVal cbTblType As Short) As Short
    ''' <summary>
    ''' The SQLColumns forms differ only in which arguments are Strings. Here the qualifier, owner
    ''' and table are text, and the column pattern is IntPtr 0 so that all columns are returned.
    ''' </summary>
    Public Declare Function SQLColumnsDCT Lib "odbc32.dll" Alias "SQLColumns" (ByVal hstmt As IntPtr, ByVal szCatQualifier As String, ByVal cbCatQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short, ByVal szColumns As IntPtr, ByVal cbColumns As Short) As Short
    ''' <summary>
    ''' Qualifier passed as IntPtr 0; owner and table are text, and the column pattern is 0 so every
    ''' column of the table comes back.
    ''' </summary>
    Public Declare Function SQLColumnsCT Lib "odbc32.dll" Alias "SQLColumns" (ByVal hstmt As IntPtr, ByVal szCatQualifier As IntPtr, ByVal cbCatQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short, ByVal szColumns As IntPtr, ByVal cbColumns As Short) As Short
    ''' <summary>
    ''' Only the table name is text; qualifier, owner and column pattern are 0, so columns of any
    ''' table with that name are returned whatever its owner.
    ''' </summary>
    Public Declare Function SQLColumnsT Lib "odbc32.dll" Alias "SQLColumns" (ByVal hstmt As IntPtr, ByVal szCatQualifier As IntPtr, ByVal cbCatQualifier As Short, ByVal szTblOwner As IntPtr, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short, ByVal szColumns As IntPtr, ByVal cbColumns As Short) As Short
    ''' <summary>
    ''' Lists privileges on a table named by owner and name, with the qualifier passed as 0.
    ''' </summary>
    Public Declare Function SQLTablePrivileges Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal szCatQualifier As IntPtr, ByVal cbCatQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short) As Short
    ''' <summary>
    ''' Only the table name is given as text; qualifier and owner are 0.
    ''' </summary>
    Public Declare Function SQLTablePrivilegesT Lib "odbc32.dll" Alias "SQLTablePrivileges" (ByVal hstmt As IntPtr, ByVal szCatQualifier As IntPtr, ByVal cbCatQualifier As Short, ByVal szTblOwner As IntPtr, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short) As Short
    ''' <summary>
    ''' Primary-key side given by owner and name, foreign-key side all 0: the result lists the
    ''' foreign keys in other tables that refer to this table's primary key.
    ''' </summary>
    Public Declare Function SQLForeignKeysP1 Lib "odbc32.dll" Alias "SQLForeignKeys" (ByVal hstmt As IntPtr, ByVal PTQual As IntPtr, ByVal p2 As Short, ByVal PTOwnr As String, ByVal p4 As Short, ByVal PTName As String, ByVal p6 As Short, ByVal FTQual As IntPtr, ByVal FTQf As Short, ByVal FTOwnr As IntPtr, ByVal p10 As Short, ByVal FTName As IntPtr, ByVal p12 As Short) As Short
    ''' <summary>
    ''' Same search with only the primary-key table name, the owner left as 0.
    ''' </summary>
    Public Declare Function SQLForeignKeysP2 Lib "odbc32.dll" Alias "SQLForeignKeys" (ByVal hstmt As IntPtr, ByVal PTQual As IntPtr, ByVal p2 As Short, ByVal PTOwnr As IntPtr, ByVal p4 As Short, ByVal PTName As String, ByVal p6 As Short, ByVal FTQual As IntPtr, ByVal FTQf As Short, ByVal FTOwnr As IntPtr, ByVal p10 As Short, ByVal FTName As IntPtr, ByVal p12 As Short) As Short
    ''' <summary>
    ''' Foreign-key side given by owner and name, primary-key side all 0: the result lists this
    ''' table's foreign keys and the primary keys they point at.
    ''' </summary>
    Public Declare Function SQLForeignKeysF1 Lib "odbc32.dll" Alias "SQLForeignKeys" (ByVal hstmt As IntPtr, ByVal PTQual As IntPtr, ByVal p2 As Short, ByVal PTOwnr As IntPtr, ByVal p4 As Short, ByVal PTName As IntPtr, ByVal p6 As Short, ByVal FTQual As IntPtr, ByVal FTQf As Short, ByVal FTOwnr As String, ByVal p10 As Short, ByVal FTName As String, ByVal p12 As Short) As Short
    ''' <summary>
    ''' Same search with only the foreign-key table name, the owner left as 0.
    ''' </summary>
    Public Declare Function SQLForeignKeysF2 Lib "odbc32.dll" Alias "SQLForeignKeys" (ByVal hstmt As IntPtr, ByVal PTQual As IntPtr, ByVal p2 As Short, ByVal PTOwnr As IntPtr, ByVal p4 As Short, ByVal PTName As IntPtr, ByVal p6 As Short, ByVal FTQual As IntPtr, ByVal FTQf As Short, ByVal FTOwnr As IntPtr, ByVal p10 As Short, ByVal FTName As String, ByVal p12 As Short) As Short
    ''' <summary>
    ''' fType is SQL_COMMIT (0) or SQL_ROLLBACK (1); passing 0 for hdbc applies it to every
    ''' connection on henv.
    ''' </summary>
    Public Declare Function SQLTransact Lib "odbc32.dll" (ByVal henv As IntPtr, ByVal hdbc As IntPtr, ByVal fType As Short) As Short
    ''' <summary>
    ''' Binds a statement parameter to caller memory: fParamType is SQL_PARAM_INPUT (1) or a related
    ''' code, fCType the C type of rgbValue and fSqlType the column type. The driver reads rgbValue
    ''' and the indicator at pcbValue when the statement runs, not at bind time, so both must stay
    ''' valid until then. Sizes are 32-bit Integers in this form.
    ''' </summary>
    Public Declare Function SQLBindParameterP Lib "odbc32.dll" Alias "SQLBindParameter" (ByVal hstmt As IntPtr, ByVal ipar As Short, ByVal fParamType As Short, ByVal fCType As Short, ByVal fSqlType As Short, ByVal cbColDef As Integer, ByVal ibScale As Short, ByVal rgbValue As IntPtr, ByVal cbValueMax As Integer, ByVal pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Sizes as IntPtr, which are 4 bytes in a 32-bit process and 8 in a 64-bit one, so this form
    ''' fits either bitness.
    ''' </summary>
    Public Declare Function SQLBindParameterIP Lib "odbc32.dll" Alias "SQLBindParameter" (ByVal hstmt As IntPtr, ByVal ipar As Short, ByVal fParamType As Short, ByVal fCType As Short, ByVal fSqlType As Short, ByVal cbColDef As IntPtr, ByVal ibScale As Short, ByVal rgbValuePtr As IntPtr, ByVal cbValueMax As IntPtr, ByVal pcbValue As IntPtr) As Short
    ''' <summary>
    ''' 64-bit size form; cbColDef and cbValueMax are Int64 for a 64-bit process.
    ''' </summary>
    Public Declare Function SQLBindParameterP64 Lib "odbc32.dll" Alias "SQLBindParameter" (ByVal hstmt As IntPtr, ByVal ipar As Short, ByVal fParamType As Short, ByVal fCType As Short, ByVal fSqlType As Short, ByVal cbColDef As Int64, ByVal ibScale As Short, ByVal rgbValue As IntPtr, ByVal cbValueMax As Int64, ByVal pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Same parameter types as SQLBindParameterP64; only the name of the value pointer differs.
    ''' </summary>
    Public Declare Function SQLBindParameterIP64 Lib "odbc32.dll" Alias "SQLBindParameter" (ByVal hstmt As IntPtr, ByVal ipar As Short, ByVal fParamType As Short, ByVal fCType As Short, ByVal fSqlType As Short, ByVal cbColDef As Int64, ByVal ibScale As Short, ByVal rgbValuePtr As IntPtr, ByVal cbValueMax As Int64, ByVal pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Connects with a connection string. szCSOut must be a String already cbCSMax characters long
    ''' to receive the completed string, whose true length lands in cbCSOut. fDrvrComp takes
    ''' SQL_DRIVER_NOPROMPT (0) through SQL_DRIVER_COMPLETE_REQUIRED (3), and the prompting modes
    ''' need a real window handle in hwnd.
    ''' </summary>
    Public Declare Function SQLDriverConnect Lib "odbc32.dll" (ByVal hdbc As IntPtr, ByVal hwnd As IntPtr, ByVal szCSIn As String, ByVal cbCSIn As Short, ByVal szCSOut As String, ByVal cbCSMax As Short, ByRef cbCSOut As Short, ByVal fDrvrComp As Short) As Short
    ''' <summary>
    ''' Text-valued connection attribute read into a pre-sized String of cbInfoMax bytes, with the
    ''' written length returned in cbInfoOut.
    ''' </summary>
    Public Declare Function SQLGetConnectAttr Lib "odbc32.dll" (ByVal hdbc As IntPtr, ByVal fOption As Short, ByVal pvParam As String, ByVal cbInfoMax As Integer, ByRef cbInfoOut As Integer) As Short
    ''' <summary>
    ''' Integer-valued connection attribute written straight into pvParam; for example
    ''' SQL_AUTOCOMMIT (102) yields SQL_AUTOCOMMIT_OFF (0) or SQL_AUTOCOMMIT_ON (1).
    ''' </summary>
    Public Declare Function SQLGetConnectAttrL Lib "odbc32.dll" Alias "SQLGetConnectAttr" (ByVal hdbc As IntPtr, ByVal fOption As Short, ByRef pvParam As Integer, ByVal cbInfoMax As Integer, ByRef cbInfoOut As Integer) As Short
    ''' <summary>
    ''' fFunction is one SQL_API_* id; pfExists becomes 1 if the driver supports that function and 0
    ''' if not, for example SQL_API_SQLEXTENDEDFETCH (59) checked before calling SQLExtendedFetch.
    ''' </summary>
    Public Declare Function SQLGetFunctions Lib "odbc32.dll" (ByVal hdbc As IntPtr, ByVal fFunction As Short, ByRef pfExists As Short) As Short
    ''' <summary>
    ''' Text-valued info such as SQL_DBMS_NAME (17) read into a pre-sized String of cbInfoMax bytes;
    ''' cbInfoOut gives the length written.
    ''' </summary>
    Public Declare Function SQLGetInfo Lib "odbc32.dll" (ByVal hdbc As IntPtr, ByVal fInfoType As Short, ByVal rgbInfoValue As String, ByVal cbInfoMax As Short, ByRef cbInfoOut As Short) As Short
    ''' <summary>
    ''' Numeric info read into an Integer. Some info types are 16-bit and the driver then writes
    ''' only the low two bytes, so start the Integer at 0 to read them correctly. Bitmask answers
    ''' such as SQL_STRING_FUNCTIONS (50) are tested against the SQL_FN_STR_* bits.
    ''' </summary>
    Public Declare Function SQLGetInfoL Lib "odbc32.dll" Alias "SQLGetInfo" (ByVal hdbc As IntPtr, ByVal fInfoType As Short, ByRef rgbInfoValue As Integer, ByVal cbInfoMax As Short, ByRef cbInfoOut As Short) As Short
    ''' <summary>
    ''' Opens a result set describing data types; SQL_ALL_TYPES (0) lists every type, while a single
    ''' type code lists just that one.
    ''' </summary>
    Public Declare Function SQLGetTypeInfo Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal fSqlType As Short) As Short
    ''' <summary>
    ''' After SQL_NEED_DATA, returns in prgbValue the rgbValue pointer that was bound for the
    ''' parameter now needing data, so the caller can tell which value to send. It returns
    ''' SQL_NEED_DATA again while parameters remain and finishes execution after the last.
    ''' </summary>
    Public Declare Function SQLParamData Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByRef prgbValue As IntPtr) As Short
    ''' <summary>
    ''' Identical declaration of the same export under another name.
    ''' </summary>
    Public Declare Function SQLParamDataP Lib "odbc32.dll" Alias "SQLParamData" (ByVal hstmt As IntPtr, ByRef prgbValue As IntPtr) As Short
    ''' <summary>
    ''' Sends one chunk of a data-at-execution value: pass the first element of a Byte array ByRef
    ''' and the chunk length in cbValue. Repeated calls append, so a 10,000-byte value can go as
    ''' 4,096 + 4,096 + 1,808 bytes.
    ''' </summary>
    Public Declare Function SQLPutData Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByRef rgbValue As Byte, ByVal cbValue As IntPtr) As Short
    ''' <summary>
    ''' Pointer form for a chunk held in unmanaged memory.
    ''' </summary>
    Public Declare Function SQLPutDataP Lib "odbc32.dll" Alias "SQLPutData" (ByVal hstmt As IntPtr, ByVal rgbValuePtr As IntPtr, ByVal cbValue As IntPtr) As Short
    ''' <summary>
    ''' Index and table statistics: fUnique is SQL_INDEX_UNIQUE (0) or SQL_INDEX_ALL (1), and
    ''' fAccuracy is SQL_QUICK (0) or SQL_ENSURE (1). Owner and name are text, the qualifier 0.
    ''' </summary>
    Public Declare Function SQLStatisticsCT Lib "odbc32.dll" Alias "SQLStatistics" (ByVal hstmt As IntPtr, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short, ByVal fUnique As Short, ByVal fAccuracy As Short) As Short
    ''' <summary>
    ''' Same call with only the table name as text.
    ''' </summary>
    Public Declare Function SQLStatisticsT Lib "odbc32.dll" Alias "SQLStatistics" (ByVal hstmt As IntPtr, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As IntPtr, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short, ByVal fUnique As Short, ByVal fAccuracy As Short) As Short
    ''' <summary>
    ''' Enumerates installed drivers: call with SQL_FETCH_FIRST (2), then SQL_FETCH_NEXT (1) until
    ''' it returns SQL_NO_DATA_FOUND. Both output Strings must be pre-sized to their Max lengths;
    ''' the attribute text holds keyword=value pairs separated by null characters.
    ''' </summary>
    Public Declare Function SQLDrivers Lib "odbc32.dll" (ByVal henv As IntPtr, ByVal fDirection As Short, ByVal szDriverDesc As String, ByVal cbDriverDescMax As Short, ByRef pcbDriverDesc As Short, ByVal szDriverAttr As String, ByVal cbDrvrAttrMax As Short, ByRef pcbDrvrAttr As Short) As Short
    ''' <summary>
    ''' Enumerates data sources in the same FETCH_FIRST then FETCH_NEXT loop; a DSN buffer of
    ''' SQL_MAX_DSN_LENGTH (32) plus one character for the terminator fits any name.
    ''' </summary>
    Public Declare Function SQLDataSources Lib "odbc32.dll" (ByVal henv As IntPtr, ByVal fDirection As Short, ByVal szDSN As String, ByVal cbDSNMax As Short, ByRef pcbDSN As Short, ByVal szDescription As String, ByVal cbDescriptionMax As Short, ByRef pcbDescription As Short) As Short
    ''' <summary>
    ''' Reports the SQL type, size, scale and nullability the driver expects for parameter ipar,
    ''' counted from 1; pcbColDef is pointer-sized.
    ''' </summary>
    Public Declare Function SQLDescribeParam Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal ipar As Short, ByRef pfSqlType As Short, ByRef pcbColDef As IntPtr, ByRef pibScale As Short, ByRef pfNullable As Short) As Short
    ''' <summary>
    ''' Block or scrolling fetch: fFetchType is SQL_FETCH_NEXT (1) through SQL_FETCH_BOOKMARK (8),
    ''' and irow is the target row for absolute or relative moves. pcrow receives the number of rows
    ''' fetched, and rgfRowStatus, a single Short here, receives a SQL_ROW_* status.
    ''' </summary>
    Public Declare Function SQLExtendedFetch Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal fFetchType As Short, ByVal irow As IntPtr, ByRef pcrow As IntPtr, ByRef rgfRowStatus As Short) As Short
    ''' <summary>
    ''' All-pointer form; pass 0 for any side of the search that is not used.
    ''' </summary>
    Public Declare Function SQLForeignKeys Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal PTQual As IntPtr, ByVal p2 As Short, ByVal PTOwnr As IntPtr, ByVal p4 As Short, ByVal PTName As IntPtr, ByVal p6 As Short, ByVal FTQual As IntPtr, ByVal FTQf As Short, ByVal FTOwnr As IntPtr, ByVal p10 As Short, ByVal FTName As IntPtr, ByVal p12 As Short) As Short
    ''' <summary>
    ''' Moves to the next result set of a batch or procedure; SQL_NO_DATA_FOUND means none remain.
    ''' </summary>
    Public Declare Function SQLMoreResults Lib "odbc32.dll" (ByVal hstmt As IntPtr) As Short
    ''' <summary>
    ''' Returns the driver's translation of szSqlStrIn in the pre-sized output String szSqlStr, with
    ''' its length in pcbSqlStr, without executing it.
    ''' </summary>
    Public Declare Function SQLNativeSql Lib "odbc32.dll" (ByVal hdbc As IntPtr, ByVal szSqlStrIn As String, ByVal cbSqlStrIn As Integer, ByVal szSqlStr As String, ByVal cbSqlStrMax As Integer, ByRef pcbSqlStr As Integer) As Short
    ''' <summary>
    ''' pcpar receives the number of parameter markers in the prepared statement.
    ''' </summary>
    Public Declare Function SQLNumParams Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByRef pcpar As Short) As Short
    ''' <summary>
    ''' Sets how many rows of parameter values, crow, the next execution uses; pirow receives the
    ''' index of the row being processed.
    ''' </summary>
    Public Declare Function SQLParamOptions Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal crow As IntPtr, ByRef pirow As IntPtr) As Short
    ''' <summary>
    ''' Primary key columns of a table given by qualifier, owner and name, all as text.
    ''' </summary>
    Public Declare Function SQLPrimaryKeysDCT Lib "odbc32.dll" Alias "SQLPrimaryKeys" (ByVal hstmt As IntPtr, ByVal szTblQualifier As String, ByVal cbTblQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short) As Short
    ''' <summary>
    ''' Qualifier passed as 0; owner and name are text.
    ''' </summary>
    Public Declare Function SQLPrimaryKeysCT Lib "odbc32.dll" Alias "SQLPrimaryKeys" (ByVal hstmt As IntPtr, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short) As Short
    ''' <summary>
    ''' Only the table name is text; qualifier and owner are 0.
    ''' </summary>
    Public Declare Function SQLPrimaryKeysT Lib "odbc32.dll" Alias "SQLPrimaryKeys" (ByVal hstmt As IntPtr, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As IntPtr, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short) As Short
    ''' <summary>
    ''' fColType is SQL_BEST_ROWID (1) for the columns that identify a row, or SQL_ROWVER (2) for
    ''' columns updated on any change. fScope takes SQL_SCOPE_CURROW (0) to SQL_SCOPE_SESSION (2),
    ''' and fNullable takes SQL_NO_NULLS (0) or SQL_NULLABLE (1). All three names are text.
    ''' </summary>
    Public Declare Function SQLSpecialColumns Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal fColType As Short, ByVal szTblQualifier As String, ByVal cbTblQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short, ByVal fScope As Short, ByVal fNullable As Short) As Short
    ''' <summary>
    ''' Qualifier 0; owner and table name as text.
    ''' </summary>
    Public Declare Function SQLSpecialColumns1 Lib "odbc32.dll" Alias "SQLSpecialColumns" (ByVal hstmt As IntPtr, ByVal fColType As Short, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As String, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short, ByVal fScope As Short, ByVal fNullable As Short) As Short
    ''' <summary>
    ''' Qualifier and owner 0; table name as text.
    ''' </summary>
    Public Declare Function SQLSpecialColumns2 Lib "odbc32.dll" Alias "SQLSpecialColumns" (ByVal hstmt As IntPtr, ByVal fColType As Short, ByVal szTblQualifier As IntPtr, ByVal cbTblQualifier As Short, ByVal szTblOwner As IntPtr, ByVal cbTblOwner As Short, ByVal szTblName As String, ByVal cbTblName As Short, ByVal fScope As Short, ByVal fNullable As Short) As Short
    ''' <summary>
    ''' Parameters and result columns of procedures; all four name arguments are text.
    ''' </summary>
    Public Declare Function SQLProcedureColumnsDCT Lib "odbc32.dll" Alias "SQLProcedureColumns" (ByVal hstmt As IntPtr, ByVal szProcQualifier As String, ByVal cbProcQualifier As Short, ByVal szProcOwner As String, ByVal cbProcOwner As Short, ByVal szProcName As String, ByVal cbProcName As Short, ByVal szColName As String, ByVal cbColName As Short) As Short
    ''' <summary>
    ''' Qualifier and column pattern passed as 0, so every column of the named procedure comes back.
    ''' </summary>
    Public Declare Function SQLProcedureColumnsCT Lib "odbc32.dll" Alias "SQLProcedureColumns" (ByVal hstmt As IntPtr, ByVal szProcQualifier As IntPtr, ByVal cbProcQualifier As Short, ByVal szProcOwner As String, ByVal cbProcOwner As Short, ByVal szProcName As String, ByVal cbProcName As Short, ByVal szColName As IntPtr, ByVal cbColName As Short) As Short
    ''' <summary>
    ''' Qualifier and owner 0; procedure name and column pattern as text.
    ''' </summary>
    Public Declare Function SQLProcedureColumnsT Lib "odbc32.dll" Alias "SQLProcedureColumns" (ByVal hstmt As IntPtr, ByVal szProcQualifier As IntPtr, ByVal cbProcQualifier As Short, ByVal szProcOwner As IntPtr, ByVal cbProcOwner As Short, ByVal szProcName As String, ByVal cbProcName As Short, ByVal szColName As String, ByVal cbColName As Short) As Short
    ''' <summary>
    ''' Acts on a row of the current rowset: irow 0 (SQL_ENTIRE_ROWSET) means every row, fOption
    ''' runs from SQL_POSITION (0) to SQL_ADD (4), and fLock from SQL_LOCK_NO_CHANGE (0) to
    ''' SQL_LOCK_UNLOCK (2).
    ''' </summary>
    Public Declare Function SQLSetPos Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal irow As IntPtr, ByVal fOption As Short, ByVal fLock As Short) As Short
    ''' <summary>
    ''' crowKeyset is one of the SQL_SCROLL_* codes (0, -1, -2, -3) or a positive keyset size;
    ''' crowRowset is the number of rows per fetch block.
    ''' </summary>
    Public Declare Function SQLSetScrollOptions Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal fConcurrency As Short, ByVal crowKeyset As IntPtr, ByVal crowRowset As Short) As Short
    ''' <summary>
    ''' vParam carries either an integer value cast to IntPtr or a pointer, and vLen says which:
    ''' SQL_IS_INTEGER (-6), SQL_IS_SMALLINT (-8), SQL_IS_POINTER (-4), or a byte length. For
    ''' example, SQL_QUERY_TIMEOUT (0) is set with New IntPtr(30) and SQL_IS_INTEGER.
    ''' </summary>
    Public Declare Function SQLSetStmtAttr Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal fAttr As Short, ByVal vParam As IntPtr, ByVal vLen As Short) As Short
    ''' <summary>
    ''' Reads a statement attribute into the pointer-sized ValuePtr; SQL_ATTR_APP_PARAM_DESC
    ''' (10011), for example, returns a descriptor handle usable with SQLSetDescField.
    ''' </summary>
    Public Declare Function SQLGetStmtAttr Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal Attr As Short, ByRef ValuePtr As IntPtr, ByVal BufferLen As Short, ByRef BufferLenPtr As Integer) As Short
    ''' <summary>
    ''' The first argument is the connection handle. In this text form vParam holds a String value,
    ''' such as a catalog name for SQL_CURRENT_QUALIFIER (109), with vLen its length or SQL_NTS.
    ''' </summary>
    Public Declare Function SQLSetConnectAttr Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal fAttr As Short, ByVal vParam As String, ByVal vLen As Short) As Short
    ''' <summary>
    ''' Integer form: the value travels inside vParam, for example New IntPtr(SQL_AUTOCOMMIT_OFF)
    ''' with SQL_AUTOCOMMIT (102), after which work stays open until SQLTransact ends it.
    ''' </summary>
    Public Declare Function SQLSetConnectAttrL Lib "odbc32.dll" Alias "SQLSetConnectAttr" (ByVal hstmt As IntPtr, ByVal fAttr As Short, ByVal vParam As IntPtr, ByVal vLen As Short) As Short

    ''' <summary>
    ''' Reads a column of the current row into unmanaged memory after SQLFetch. Long text comes in
    ''' chunks: a 10,000-byte column with a 4,096-byte buffer gets 4,095 bytes plus a terminator,
    ''' SQL_SUCCESS_WITH_INFO and pcbValue 10000; then 4,095 more with pcbValue 5905; then the last
    ''' 1,810 with SQL_SUCCESS, and one more call gives SQL_NO_DATA_FOUND. pcbValue is SQL_NULL_DATA
    ''' (-1) for a null.
    ''' </summary>
    Public Declare Function SQLGetDataP Lib "odbc32.dll" Alias "SQLGetData" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByVal rgbValue As IntPtr, ByVal cbValueMax As Integer, ByRef pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Reads into a Short; use fCType SQL_C_SSHORT, which is 5 + (-20) = -15. The driver ignores
    ''' cbValueMax for fixed-size types.
    ''' </summary>
    Public Declare Function SQLGetDataI Lib "odbc32.dll" Alias "SQLGetData" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByRef rgbValue As Short, ByVal cbValueMax As IntPtr, ByRef pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Reads into an Integer; use fCType SQL_C_SLONG, which is 4 + (-20) = -16.
    ''' </summary>
    Public Declare Function SQLGetDataL Lib "odbc32.dll" Alias "SQLGetData" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByRef rgbValue As Integer, ByVal cbValueMax As IntPtr, ByRef pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Reads into a Double; use fCType SQL_C_DOUBLE (8).
    ''' </summary>
    Public Declare Function SQLGetDataD Lib "odbc32.dll" Alias "SQLGetData" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByRef rgbValue As Double, ByVal cbValueMax As IntPtr, ByRef pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Reads into timestamp_type with fCType SQL_C_TIMESTAMP (11); the driver writes its 16-byte
    ''' layout into the first 16 bytes of the 20-byte structure.
    ''' </summary>
    Public Declare Function SQLGetDataTS Lib "odbc32.dll" Alias "SQLGetData" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByRef rgbValue As timestamp_type, ByVal cbValueMax As IntPtr, ByRef pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Reads into date_type with fCType SQL_C_DATE (9).
    ''' </summary>
    Public Declare Function SQLGetDataDATE Lib "odbc32.dll" Alias "SQLGetData" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByRef rgbValue As date_type, ByVal cbValueMax As IntPtr, ByRef pcbValue As IntPtr) As Short
    ''' <summary>
    ''' Reads into time_type with fCType SQL_C_TIME (10).
    ''' </summary>
    Public Declare Function SQLGetDataTIME Lib "odbc32.dll" Alias "SQLGetData" (ByVal hstmt As IntPtr, ByVal icol As Short, ByVal fCType As Short, ByRef rgbValue As time_type, ByVal cbValueMax As IntPtr, ByRef pcbValue As IntPtr) As Short

    ''' <summary>
    ''' fOption SQL_CLOSE (0) closes the cursor but keeps the handle for reuse, SQL_DROP (1) frees
    ''' the handle, SQL_UNBIND (2) releases column bindings and SQL_RESET_PARAMS (3) releases
    ''' parameter bindings. The cursor must be closed before executing again on the same handle.
    ''' </summary>
    Public Declare Function SQLFreeStmt Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal fOption As Short) As Short
    ''' <summary>
    ''' Argument order is the reverse of SQLFreeStmt: the handle type (a SQL_HANDLE_* code) comes
    ''' first, then the handle.
    ''' </summary>
    Public Declare Function SQLFreeHandle Lib "odbc32.dll" (ByVal fOption As Short, ByVal hstmt As IntPtr) As Short

    ''' <summary>
    ''' ODBC 2.x diagnostics: pass the most specific handle and 0 for the others. szSqlState must be
    ''' pre-sized to at least 6 characters (SQL_SQLSTATE_SIZE plus a terminator) and szErrorMsg to
    ''' cbErrorMsgMax; repeated calls return the next record until SQL_NO_DATA_FOUND.
    ''' </summary>
    Public Declare Function SQLError Lib "odbc32.dll" (ByVal henv As IntPtr, ByVal hdbc As IntPtr, ByVal hstmt As IntPtr, ByVal szSqlState As String, ByRef pfNativeError As Integer, ByVal szErrorMsg As String, ByVal cbErrorMsgMax As Short, ByRef pcbErrorMsg As Short) As Short
    ''' <summary>
    ''' recno starts at 1; raising it one at a time reads each diagnostic record until
    ''' SQL_NO_DATA_FOUND. Buffers follow the same sizing as SQLError.
    ''' </summary>
    Public Declare Function SQLGetDiagRec Lib "odbc32.dll" (ByVal htype As Short, ByVal handle As IntPtr, ByVal recno As Short, ByVal szSqlState As String, ByRef pfNativeError As Integer, ByVal szErrorMsg As String, ByVal cbErrorMsgMax As Short, ByRef pcbErrorMsg As Short) As Short
    ''' <summary>
    ''' The first argument is a descriptor handle, such as one read through SQLGetStmtAttr with
    ''' SQL_ATTR_APP_PARAM_DESC. Value carries an integer cast to IntPtr or a pointer, described by
    ''' BufferLength as in SQLSetStmtAttr.
    ''' </summary>
    Public Declare Function SQLSetDescField Lib "odbc32.dll" (ByVal hstmt As IntPtr, ByVal RecNumber As Short, ByVal FieldId As Short, ByVal Value As IntPtr, ByVal BufferLength As Integer) As Short
    ''' <summary>
    ''' Identical declaration of the same export under another name.
    ''' </summary>
    Public Declare Function SQLSetDescFieldP Lib "odbc32.dll" Alias "SQLSetDescField" (ByVal hstmt As IntPtr, ByVal RecNumber As Short, ByVal FieldId As Short, ByVal ValuePtr As IntPtr, ByVal BufferLength As Integer) As Short
    ''' <summary>
    ''' Passed as a length to say the String or buffer ends at its null character.
    ''' </summary>
    Public Const SQL_NTS As Integer = -3
    ''' <summary>
    ''' Length code telling SQLSetStmtAttr or SQLSetDescField that the value argument is a pointer.
    ''' </summary>
    Public Const SQL_IS_POINTER As Integer = -4

    ''' <summary>
    ''' A SQLSTATE is 5 characters, so its buffer needs 6 with the terminator.
    ''' </summary>
    Public Const SQL_SQLSTATE_SIZE As Integer = 5
    Public Const SQL_MAX_DSN_LENGTH As Integer = 32
    ''' <summary>
    ''' Return codes: both SQL_SUCCESS (0) and SQL_SUCCESS_WITH_INFO (1) mean the call worked, the
    ''' latter leaving a diagnostic to read, such as truncation in SQLGetData.
    ''' </summary>
    Public Const SQL_ERROR As Integer = -1
    Public Const SQL_INVALID_HANDLE As Integer = -2
    ''' <summary>
    ''' Returned by fetch, enumeration and diagnostic calls when nothing remains; it is not an
    ''' error.
    ''' </summary>
    Public Const SQL_NO_DATA_FOUND As Integer = 100
    Public Const SQL_SUCCESS As Integer = 0
    Public Const SQL_SUCCESS_WITH_INFO As Integer = 1
    ''' <summary>
    ''' Returned only when asynchronous execution is enabled with SQL_ASYNC_ENABLE; the same call is
    ''' repeated until it stops returning this.
    ''' </summary>
    Public Const SQL_STILL_EXECUTING As Integer = 2
    ''' <summary>
    ''' fOption values for SQLFreeStmt, together with SQL_CLOSE (0) below.
    ''' </summary>
    Public Const SQL_DROP As Integer = 1
    Public Const SQL_UNBIND As Integer = 2
    Public Const SQL_RESET_PARAMS As Integer = 3
    ''' <summary>
    ''' Same value (99) as SQL_NEED_DATA, but used as a C type that lets the driver pick the buffer
    ''' type from the SQL type; the two never share an argument.
    ''' </summary>
    Public Const SQL_C_DEFAULT As Integer = 99
    ''' <summary>
    ''' fType values for SQLTransact.
    ''' </summary>
    Public Const SQL_COMMIT As Integer = 0
    Public Const SQL_ROLLBACK As Integer = 1
    ''' <summary>
    ''' Standard SQL type codes as reported in pfSqlType by SQLDescribeCol and SQLDescribeParam and
    ''' passed as fSqlType to SQLBindParameter.
    ''' </summary>
    Public Const SQL_NUMERIC As Integer = 2
    Public Const SQL_DECIMAL As Integer = 3
    Public Const SQL_INTEGER As Integer = 4
    Public Const SQL_SMALLINT As Integer = 5
    Public Const SQL_FLOAT As Integer = 6
    Public Const SQL_REAL As Integer = 7
    Public Const SQL_DOUBLE As Integer = 8
    Public Const SQL_VARCHAR As Integer = 12
    ''' <summary>
    ''' Negative codes outside the standard ones; they match only when a driver reports these exact
    ''' values.
    ''' </summary>
    Public Const SQL_BLOB As Integer = -98
    Public Const SQL_CLOB As Integer = -99
    ''' <summary>
    ''' SQL_TYPE_MIN and SQL_TYPE_MAX bound the positive standard codes, 1 through 12, a range that
    ''' takes in the date and time codes 9 to 11 below.
    ''' </summary>
    Public Const SQL_TYPE_MIN As Integer = 1
    Public Const SQL_TYPE_NULL As Integer = 0
    Public Const SQL_TYPE_MAX As Integer = 12
    Public Const SQL_DATE As Integer = 9
    Public Const SQL_TIME As Integer = 10
    Public Const SQL_TIMESTAMP As Integer = 11

    ''' <summary>
    ''' The standard codes below zero, from SQL_LONGVARCHAR (-1) to SQL_BIT (-7).
    ''' </summary>
    Public Const SQL_LONGVARCHAR As Integer = (-1)
    Public Const SQL_BINARY As Integer = (-2)
    Public Const SQL_VARBINARY As Integer = (-3)
    Public Const SQL_LONGVARBINARY As Integer = (-4)
    Public Const SQL_BIGINT As Integer = (-5)
    Public Const SQL_TINYINT As Integer = (-6)
    Public Const SQL_BIT As Integer = (-7)

    ''' <summary>
    ''' Same value as SQL_IS_SMALLINT (-8); one is a type code and the other a length code, so the
    ''' argument decides which is meant.
    ''' </summary>
    Public Const SQL_WCHAR As Integer = (-8)
    ''' <summary>
    ''' Driver-defined type codes begin at this value and go further negative.
    ''' </summary>
    Public Const SQL_TYPE_DRIVER_START As Integer = (-80)
    ''' <summary>
    ''' Declared Long unlike its neighbours; comparing it with a Short type code still works because
    ''' the Short widens.
    ''' </summary>
    Public Const SQL_XML As Long = (-370)   'Sqlncli.h http://download.microsoft.com/download/2/2/8/228DEC89-3DDB-4295-BA16-E95924A8090B/sqlncli.h
    ''' <summary>
    ''' C type codes that equal SQL type codes: SQL_C_LONG is 4, SQL_C_SHORT 5, SQL_C_FLOAT 7 and
    ''' SQL_C_DOUBLE 8.
    ''' </summary>
    Public Const SQL_C_LONG As Integer = SQL_INTEGER
    Public Const SQL_C_SHORT As Integer = SQL_SMALLINT
    Public Const SQL_C_FLOAT As Integer = SQL_REAL
    Public Const SQL_C_DOUBLE As Integer = SQL_DOUBLE
    ''' <summary>
    ''' Declared Short, matching the fCType arguments directly, while most type codes here are
    ''' Integer and narrow on the way in.
    ''' </summary>
    Public Const SQL_C_TIMESTAMP_EXT_TZ As Short = (-364)

    ''' <summary>
    ''' Largest diagnostic message text; a buffer of this many characters passed as cbErrorMsgMax
    ''' holds any message.
    ''' </summary>
    Public Const SQL_MAX_MESSAGE_LENGTH As Integer = 512
    Public Const SQL_CHAR As Integer = 1
    ''' <summary>
    ''' SQL_C_CHAR asks SQLGetData or SQLBindCol for null-terminated text.
    ''' </summary>
    Public Const SQL_C_CHAR As Integer = SQL_CHAR
    Public Const SQL_CLOSE As Integer = 0
    ''' <summary>
    ''' htype values for SQLAllocHandle, SQLFreeHandle and SQLGetDiagRec, declared Short like those
    ''' arguments.
    ''' </summary>
    Public Const SQL_HANDLE_ENV As Short = 1
    Public Const SQL_HANDLE_DBC As Short = 2
    Public Const SQL_HANDLE_STMT As Short = 3
    Public Const SQL_HANDLE_DESC As Short = 4
    ''' <summary>
    ''' pfNullable results from SQLDescribeCol and SQLDescribeParam.
    ''' </summary>
    Public Const SQL_NO_NULLS As Integer = 0
    Public Const SQL_NULLABLE As Integer = 1
    Public Const SQL_NULLABLE_UNKNOWN As Integer = 2

    ''' <summary>
    ''' Length-indicator values: SQL_NULL_DATA marks a null column or parameter, SQL_DATA_AT_EXEC a
    ''' parameter whose value comes later through SQLPutData.
    ''' </summary>
    Public Const SQL_NULL_DATA As Integer = -1
    Public Const SQL_DATA_AT_EXEC As Integer = -2

    ''' <summary>
    ''' FieldIdentifier codes for SQLColAttribute, numbered 0 through 18.
    ''' </summary>
    Public Const SQL_COLUMN_COUNT As Integer = 0
    Public Const SQL_COLUMN_NAME As Integer = 1
    Public Const SQL_COLUMN_TYPE As Integer = 2
    Public Const SQL_COLUMN_LENGTH As Integer = 3
    Public Const SQL_COLUMN_PRECISION As Integer = 4
    Public Const SQL_COLUMN_SCALE As Integer = 5
    Public Const SQL_COLUMN_DISPLAY_SIZE As Integer = 6
    Public Const SQL_COLUMN_NULLABLE As Integer = 7
    Public Const SQL_COLUMN_UNSIGNED As Integer = 8
    Public Const SQL_COLUMN_MONEY As Integer = 9
    Public Const SQL_COLUMN_UPDATABLE As Integer = 10
    Public Const SQL_COLUMN_AUTO_INCREMENT As Integer = 11
    Public Const SQL_COLUMN_CASE_SENSITIVE As Integer = 12
    Public Const SQL_COLUMN_SEARCHABLE As Integer = 13
    Public Const SQL_COLUMN_TYPE_NAME As Integer = 14
    Public Const SQL_COLUMN_TABLE_NAME As Integer = 15
    Public Const SQL_COLUMN_OWNER_NAME As Integer = 16
    Public Const SQL_COLUMN_QUALIFIER_NAME As Integer = 17
    Public Const SQL_COLUMN_LABEL As Integer = 18
    ''' <summary>
    ''' Highest code in the list above, so valid codes run from 0 to SQL_COLATT_OPT_MAX.
    ''' </summary>
    Public Const SQL_COLATT_OPT_MAX As Integer = SQL_COLUMN_LABEL

    ''' <summary>
    ''' Results for SQL_COLUMN_UPDATABLE (10).
    ''' </summary>
    Public Const SQL_ATTR_READONLY As Integer = 0
    Public Const SQL_ATTR_WRITE As Integer = 1
    Public Const SQL_ATTR_READWRITE_UNKNOWN As Integer = 2

    ''' <summary>
    ''' Results for SQL_COLUMN_SEARCHABLE (13).
    ''' </summary>
    Public Const SQL_UNSEARCHABLE As Integer = 0
    Public Const SQL_LIKE_ONLY As Integer = 1
    Public Const SQL_ALL_EXCEPT_LIKE As Integer = 2
    Public Const SQL_SEARCHABLE As Integer = 3

    ''' <summary>
    ''' Zero handles, passed where a call takes a handle that does not apply, such as the unused
    ''' handles of SQLError.
    ''' </summary>
    Public Const SQL_NULL_HENV As Integer = 0
    Public Const SQL_NULL_HDBC As Integer = 0
    Public Const SQL_NULL_HSTMT As Integer = 0
    ''' <summary>
    ''' Buffer size for text options and attributes.
    ''' </summary>
    Public Const SQL_MAX_OPTION_STRING_LENGTH As Short = 256

    ''' <summary>
    ''' Returned by SQLExecute, SQLExecDirect or SQLParamData while a data-at-execution parameter
    ''' still needs its value.
    ''' </summary>
    Public Const SQL_NEED_DATA As Integer = (99)

    ''' <summary>
    ''' Offsets that turn a base C type into its signed or unsigned form; see the sums below.
    ''' </summary>
    Public Const SQL_SIGNED_OFFSET As Integer = (-20)
    Public Const SQL_UNSIGNED_OFFSET As Integer = (-22)
    ''' <summary>
    ''' C type aliases for the date, time, timestamp, binary, bit and tinyint SQL codes, with the
    ''' same values.
    ''' </summary>
    Public Const SQL_C_DATE As Integer = SQL_DATE
    Public Const SQL_C_TIME As Integer = SQL_TIME
    Public Const SQL_C_TIMESTAMP As Integer = SQL_TIMESTAMP
    Public Const SQL_C_BINARY As Integer = SQL_BINARY
    Public Const SQL_C_BIT As Integer = SQL_BIT
    Public Const SQL_C_TINYINT As Integer = SQL_TINYINT

    ''' <summary>
    ''' Signed forms: SQL_C_SLONG = 4 - 20 = -16, SQL_C_SSHORT = 5 - 20 = -15, SQL_C_STINYINT = -6 -
    ''' 20 = -26.
    ''' </summary>
    Public Const SQL_C_SLONG As Integer = (SQL_C_LONG + SQL_SIGNED_OFFSET)
    Public Const SQL_C_SSHORT As Integer = (SQL_C_SHORT + SQL_SIGNED_OFFSET)
    Public Const SQL_C_STINYINT As Integer = (SQL_TINYINT + SQL_SIGNED_OFFSET)
    ''' <summary>
    ''' Unsigned forms: SQL_C_ULONG = 4 - 22 = -18, SQL_C_USHORT = 5 - 22 = -17, SQL_C_UTINYINT = -6
    ''' - 22 = -28.
    ''' </summary>
    Public Const SQL_C_ULONG As Integer = (SQL_C_LONG + SQL_UNSIGNED_OFFSET)
    Public Const SQL_C_USHORT As Integer = (SQL_C_SHORT + SQL_UNSIGNED_OFFSET)
    Public Const SQL_C_UTINYINT As Integer = (SQL_TINYINT + SQL_UNSIGNED_OFFSET)
    ''' <summary>
    ''' A bookmark is read as an unsigned 32-bit value, so it shares -18 with SQL_C_ULONG.
    ''' </summary>
    Public Const SQL_C_BOOKMARK As Integer = SQL_C_ULONG

    ''' <summary>
    ''' fSqlType for SQLGetTypeInfo that lists every type.
    ''' </summary>
    Public Const SQL_ALL_TYPES As Integer = 0

    ''' <summary>
    ''' Length codes for SQLSetStmtAttr and SQLSetDescField saying the value argument is itself a
    ''' 16-bit or 32-bit integer.
    ''' </summary>
    Public Const SQL_IS_SMALLINT As Integer = (-8)
    Public Const SQL_IS_INTEGER As Integer = (-6)
    ''' <summary>
    ''' Descriptor field ids for SQLSetDescField.
    ''' </summary>
    Public Const SQL_DESC_PRECISION As Integer = 1005
    Public Const SQL_DESC_CARDINALITY As Short = 1040
    Public Const SQL_DESC_CARDINALITY_PTR As Short = 1043

    ''' <summary>
    ''' fRequest values for SQLConfigDataSource: 1 to 3 act on user data sources, 4 to 6 on system
    ''' data sources.
    ''' </summary>
    Public Const ODBC_ADD_DSN As Short = 1
    Public Const ODBC_CONFIG_DSN As Short = 2
    Public Const ODBC_REMOVE_DSN As Short = 3
    Public Const ODBC_ADD_SYS_DSN As Short = 4
    Public Const ODBC_CONFIG_SYS_DSN As Short = 5
    Public Const ODBC_REMOVE_SYS_DSN As Short = 6

    ''' <summary>
    ''' Statement attribute ids; the four descriptor ones return descriptor handles through
    ''' SQLGetStmtAttr.
    ''' </summary>
    Public Const SQL_ATTR_AUTO_IPD As Integer = 10001
    Public Const SQL_ATTR_APP_ROW_DESC As Integer = 10010
    Public Const SQL_ATTR_APP_PARAM_DESC As Integer = 10011
    Public Const SQL_ATTR_IMP_ROW_DESC As Integer = 10012
    Public Const SQL_ATTR_IMP_PARAM_DESC As Integer = 10013
    Public Const SQL_ATTR_METADATA_ID As Integer = 10014
    ''' <summary>
    ''' Negative attribute ids, passed through the same Short fAttr argument as the others.
    ''' </summary>
    Public Const SQL_ATTR_CURSOR_SCROLLABLE As Integer = (-1)
    Public Const SQL_ATTR_CURSOR_SENSITIVITY As Integer = (-2)

    ''' <summary>
    ''' fDrvrComp values for SQLDriverConnect: NOPROMPT fails when the connection string is
    ''' incomplete, while the other three may show a dialog.
    ''' </summary>
    Public Const SQL_DRIVER_NOPROMPT As Integer = 0
    Public Const SQL_DRIVER_COMPLETE As Integer = 1
    Public Const SQL_DRIVER_PROMPT As Integer = 2
    Public Const SQL_DRIVER_COMPLETE_REQUIRED As Integer = 3
    ''' <summary>
    ''' Written into a length indicator when the driver cannot tell how much data remains; it shares
    ''' -4 with SQL_IS_POINTER and SQL_LONGVARBINARY, which belong to other arguments.
    ''' </summary>
    Public Const SQL_NO_TOTAL As Integer = (-4)
    ''' <summary>
    ''' Indicator values for parameters: use the parameter's default, or leave the column out of the
    ''' operation.
    ''' </summary>
    Public Const SQL_DEFAULT_PARAM As Integer = (-5)
    Public Const SQL_IGNORE As Integer = (-6)
    ''' <summary>
    ''' Data-at-execution length code: for a value of known length n the indicator is -n +
    ''' SQL_LEN_DATA_AT_EXEC_OFFSET, so a 500-byte value gives -600.
    ''' </summary>
    Public Const SQL_LEN_DATA_AT_EXEC_OFFSET As Integer = (-100)

    ''' <summary>
    ''' Function ids for SQLGetFunctions; the core functions run from 1 to SQL_NUM_FUNCTIONS (23).
    ''' </summary>
    Public Const SQL_API_SQLALLOCCONNECT As Integer = 1
    Public Const SQL_API_SQLALLOCENV As Integer = 2
    Public Const SQL_API_SQLALLOCSTMT As Integer = 3
    Public Const SQL_API_SQLBINDCOL As Integer = 4
    Public Const SQL_API_SQLCANCEL As Integer = 5
    Public Const SQL_API_SQLCOLATTRIBUTES As Integer = 6
    Public Const SQL_API_SQLCONNECT As Integer = 7
    Public Const SQL_API_SQLDESCRIBECOL As Integer = 8
    Public Const SQL_API_SQLDISCONNECT As Integer = 9
    Public Const SQL_API_SQLERROR As Integer = 10
    Public Const SQL_API_SQLEXECDIRECT As Integer = 11
    Public Const SQL_API_SQLEXECUTE As Integer = 12
    Public Const SQL_API_SQLFETCH As Integer = 13
    Public Const SQL_API_SQLFREECONNECT As Integer = 14
    Public Const SQL_API_SQLFREEENV As Integer = 15
    Public Const SQL_API_SQLFREESTMT As Integer = 16
    Public Const SQL_API_SQLGETCURSORNAME As Integer = 17
    Public Const SQL_API_SQLNUMRESULTCOLS As Integer = 18
    Public Const SQL_API_SQLPREPARE As Integer = 19
    Public Const SQL_API_SQLROWCOUNT As Integer = 20

    Public Const SQL_API_SQLSETCURSORNAME As Integer = 21
    Public Const SQL_API_SQLSETPARAM As Integer = 22
    Public Const SQL_API_SQLTRANSACT As Integer = 23
    Public Const SQL_NUM_FUNCTIONS As Integer = 23
    ''' <summary>
    ''' Extension ids start at 40, leaving a gap after the core range.
    ''' </summary>
    Public Const SQL_EXT_API_START As Integer = 40

    Public Const SQL_API_SQLCOLUMNS As Integer = 40
    Public Const SQL_API_SQLDRIVERCONNECT As Integer = 41
    Public Const SQL_API_SQLGETCONNECTOPTION As Integer = 42
    Public Const SQL_API_SQLGETDATA As Integer = 43
    Public Const SQL_API_SQLGETFUNCTIONS As Integer = 44
    Public Const SQL_API_SQLGETINFO As Integer = 45
    Public Const SQL_API_SQLGETSTMTOPTION As Integer = 46
    Public Const SQL_API_SQLGETTYPEINFO As Integer = 47
    Public Const SQL_API_SQLPARAMDATA As Integer = 48
    Public Const SQL_API_SQLPUTDATA As Integer = 49
    Public Const SQL_API_SQLSETCONNECTOPTION As Integer = 50
    Public Const SQL_API_SQLSETSTMTOPTION As Integer = 51
    Public Const SQL_API_SQLSPECIALCOLUMNS As Integer = 52
    Public Const SQL_API_SQLSTATISTICS As Integer = 53
    Public Const SQL_API_SQLTABLES As Integer = 54
    Public Const SQL_API_SQLBROWSECONNECT As Integer = 55
    Public Const SQL_API_SQLCOLUMNPRIVILEGES As Integer = 56
    Public Const SQL_API_SQLDATASOURCES As Integer = 57
    Public Const SQL_API_SQLDESCRIBEPARAM As Integer = 58
    Public Const SQL_API_SQLEXTENDEDFETCH As Integer = 59
    Public Const SQL_API_SQLFOREIGNKEYS As Integer = 60
    Public Const SQL_API_SQLMORERESULTS As Integer = 61
    Public Const SQL_API_SQLNATIVESQL As Integer = 62
    Public Const SQL_API_SQLNUMPARAMS As Integer = 63
    Public Const SQL_API_SQLPARAMOPTIONS As Integer = 64
    Public Const SQL_API_SQLPRIMARYKEYS As Integer = 65
    Public Const SQL_API_SQLPROCEDURECOLUMNS As Integer = 66
    Public Const SQL_API_SQLPROCEDURES As Integer = 67
    Public Const SQL_API_SQLSETPOS As Integer = 68
    Public Const SQL_API_SQLSETSCROLLOPTIONS As Integer = 69
    Public Const SQL_API_SQLTABLEPRIVILEGES As Integer = 70
    Public Const SQL_API_SQLDRIVERS As Integer = 71
    Public Const SQL_API_SQLBINDPARAMETER As Integer = 72
    ''' <summary>
    ''' Extension ids run from 40 to 72 inclusive, which gives the 33 stated by SQL_NUM_EXTENSIONS.
    ''' </summary>
    Public Const SQL_EXT_API_LAST As Integer = SQL_API_SQLBINDPARAMETER

    ''' <summary>
    ''' fFunction value that asks about every function at once.
    ''' </summary>
    Public Const SQL_API_ALL_FUNCTIONS As Integer = 0
    Public Const SQL_NUM_EXTENSIONS As Integer = 33
    ''' <summary>
    ''' SQLGetInfo types whose answer is a bitmask of the SQL_FN_CVT_, SQL_FN_NUM_, SQL_FN_STR_,
    ''' SQL_FN_SYS_ and SQL_FN_TD_ bits below.
    ''' </summary>
    Public Const SQL_CONVERT_FUNCTIONS As Integer = 48
    Public Const SQL_NUMERIC_FUNCTIONS As Integer = 49
    Public Const SQL_STRING_FUNCTIONS As Integer = 50
    Public Const SQL_SYSTEM_FUNCTIONS As Integer = 51
    Public Const SQL_TIMEDATE_FUNCTIONS As Integer = 52

    ''' <summary>
    ''' SQLGetInfo types asking which types a column of the named type converts to; the answer is a
    ''' bitmask of SQL_CVT_* bits.
    ''' </summary>
    Public Const SQL_CONVERT_BIGINT As Integer = 53
    Public Const SQL_CONVERT_BINARY As Integer = 54
    Public Const SQL_CONVERT_BIT As Integer = 55
    Public Const SQL_CONVERT_CHAR As Integer = 56
    Public Const SQL_CONVERT_DATE As Integer = 57
    Public Const SQL_CONVERT_DECIMAL As Integer = 58
    Public Const SQL_CONVERT_DOUBLE As Integer = 59
    Public Const SQL_CONVERT_FLOAT As Integer = 60
    Public Const SQL_CONVERT_INTEGER As Integer = 61
    Public Const SQL_CONVERT_LONGVARCHAR As Integer = 62
    Public Const SQL_CONVERT_NUMERIC As Integer = 63
    Public Const SQL_CONVERT_REAL As Integer = 64
    Public Const SQL_CONVERT_SMALLINT As Integer = 65
    Public Const SQL_CONVERT_TIME As Integer = 66
    Public Const SQL_CONVERT_TIMESTAMP As Integer = 67
    Public Const SQL_CONVERT_TINYINT As Integer = 68
    Public Const SQL_CONVERT_VARBINARY As Integer = 69
    Public Const SQL_CONVERT_VARCHAR As Integer = 70
    Public Const SQL_CONVERT_LONGVARBINARY As Integer = 71

    ''' <summary>
    ''' SQLGetInfo types for driver capabilities, read with SQLGetInfo or SQLGetInfoL depending on
    ''' whether the answer is text or a number.
    ''' </summary>
    Public Const SQL_ODBC_SQL_OPT_IEF As Integer = 73

    Public Const SQL_CORRELATION_NAME As Integer = 74
    Public Const SQL_NON_NULLABLE_COLUMNS As Integer = 75
    Public Const SQL_DRIVER_HLIB As Integer = 76
    Public Const SQL_DRIVER_ODBC_VER As Integer = 77
    Public Const SQL_LOCK_TYPES As Integer = 78
    Public Const SQL_POS_OPERATIONS As Integer = 79
    Public Const SQL_POSITIONED_STATEMENTS As Integer = 80
    Public Const SQL_GETDATA_EXTENSIONS As Integer = 81
    Public Const SQL_BOOKMARK_PERSISTENCE As Integer = 82
    Public Const SQL_STATIC_SENSITIVITY As Integer = 83
    Public Const SQL_FILE_USAGE As Integer = 84
    Public Const SQL_NULL_COLLATION As Integer = 85
    Public Const SQL_ALTER_TABLE As Integer = 86
    Public Const SQL_COLUMN_ALIAS As Integer = 87
    Public Const SQL_GROUP_BY As Integer = 88
    Public Const SQL_KEYWORDS As Integer = 89
    Public Const SQL_ORDER_BY_COLUMNS_IN_SELECT As Integer = 90
    ''' <summary>
    ''' Declared Long; it narrows to the Short fInfoType argument because Option Strict is Off. Its
    ''' answer is a bitmask of SQL_OU_* bits.
    ''' </summary>
    Public Const SQL_OWNER_USAGE As Long = 91
    Public Const SQL_SPECIAL_CHARACTERS As Integer = 94
    Public Const SQL_SUBQUERIES As Integer = 95
    Public Const SQL_UNION As Integer = 96
    Public Const SQL_MAX_COLUMNS_IN_GROUP_BY As Integer = 97
    Public Const SQL_MAX_COLUMNS_IN_INDEX As Integer = 98
    Public Const SQL_MAX_COLUMNS_IN_ORDER_BY As Integer = 99
    Public Const SQL_MAX_COLUMNS_IN_SELECT As Integer = 100
    Public Const SQL_MAX_COLUMNS_IN_TABLE As Integer = 101
    Public Const SQL_MAX_INDEX_SIZE As Integer = 102
    Public Const SQL_MAX_ROW_SIZE_INCLUDES_LONG As Integer = 103
    Public Const SQL_MAX_ROW_SIZE As Integer = 104
    Public Const SQL_MAX_STATEMENT_LEN As Integer = 105
    Public Const SQL_MAX_TABLES_IN_SELECT As Integer = 106
    Public Const SQL_MAX_USER_NAME_LEN As Integer = 107
    Public Const SQL_MAX_CHAR_LITERAL_LEN As Integer = 108
    Public Const SQL_TIMEDATE_ADD_INTERVALS As Integer = 109
    Public Const SQL_TIMEDATE_DIFF_INTERVALS As Integer = 110
    Public Const SQL_NEED_LONG_DATA_LEN As Integer = 111
    Public Const SQL_MAX_BINARY_LITERAL_LEN As Integer = 112
    Public Const SQL_LIKE_ESCAPE_CLAUSE As Integer = 113
    Public Const SQL_QUALIFIER_LOCATION As Integer = 114
    ''' <summary>
    ''' Last standard info type in this group; driver-defined types begin at SQL_INFO_DRIVER_START
    ''' (1000).
    ''' </summary>
    Public Const SQL_INFO_LAST As Integer = SQL_QUALIFIER_LOCATION
    Public Const SQL_INFO_DRIVER_START As Integer = 1000

    ''' <summary>
    ''' Conversion bits, each a distinct power of two tested with And; an answer of &amp;H101 means
    ''' SQL_CVT_CHAR (&amp;H1) and SQL_CVT_VARCHAR (&amp;H100) are both supported.
    ''' </summary>
    Public Const SQL_CVT_CHAR As Integer = &H1
    Public Const SQL_CVT_NUMERIC As Integer = &H2
    Public Const SQL_CVT_DECIMAL As Integer = &H4
    Public Const SQL_CVT_INTEGER As Integer = &H8
    Public Const SQL_CVT_SMALLINT As Integer = &H10
    Public Const SQL_CVT_FLOAT As Integer = &H20
    Public Const SQL_CVT_REAL As Integer = &H40
    Public Const SQL_CVT_DOUBLE As Integer = &H80
    Public Const SQL_CVT_VARCHAR As Integer = &H100
    Public Const SQL_CVT_LONGVARCHAR As Integer = &H200
    Public Const SQL_CVT_BINARY As Integer = &H400
    Public Const SQL_CVT_VARBINARY As Integer = &H800
    Public Const SQL_CVT_BIT As Integer = &H1000
    Public Const SQL_CVT_TINYINT As Integer = &H2000
    Public Const SQL_CVT_BIGINT As Integer = &H4000
    Public Const SQL_CVT_DATE As Integer = &H8000
    Public Const SQL_CVT_TIME As Integer = &H10000
    Public Const SQL_CVT_TIMESTAMP As Integer = &H20000
    Public Const SQL_CVT_LONGVARBINARY As Integer = &H40000

    ''' <summary>
    ''' Bit in the SQL_CONVERT_FUNCTIONS (48) answer.
    ''' </summary>
    Public Const SQL_FN_CVT_CONVERT As Integer = &H1

    ''' <summary>
    ''' Bits in the SQL_STRING_FUNCTIONS (50) answer.
    ''' </summary>
    Public Const SQL_FN_STR_CONCAT As Integer = &H1
    Public Const SQL_FN_STR_INSERT As Integer = &H2
    Public Const SQL_FN_STR_LEFT As Integer = &H4
    Public Const SQL_FN_STR_LTRIM As Integer = &H8
    Public Const SQL_FN_STR_LENGTH As Integer = &H10
    Public Const SQL_FN_STR_LOCATE As Integer = &H20
    Public Const SQL_FN_STR_LCASE As Integer = &H40
    Public Const SQL_FN_STR_REPEAT As Integer = &H80
    Public Const SQL_FN_STR_REPLACE As Integer = &H100
    Public Const SQL_FN_STR_RIGHT As Integer = &H200
    Public Const SQL_FN_STR_RTRIM As Integer = &H400
    Public Const SQL_FN_STR_SUBSTRING As Integer = &H800
    Public Const SQL_FN_STR_UCASE As Integer = &H1000
    Public Const SQL_FN_STR_ASCII As Integer = &H2000
    Public Const SQL_FN_STR_CHAR As Integer = &H4000
    Public Const SQL_FN_STR_DIFFERENCE As Integer = &H8000
    Public Const SQL_FN_STR_LOCATE_2 As Integer = &H10000
    Public Const SQL_FN_STR_SOUNDEX As Integer = &H20000
    Public Const SQL_FN_STR_SPACE As Integer = &H40000

    ''' <summary>
    ''' Bits in the SQL_NUMERIC_FUNCTIONS (49) answer.
    ''' </summary>
    Public Const SQL_FN_NUM_ABS As Integer = &H1
    Public Const SQL_FN_NUM_ACOS As Integer = &H2
    Public Const SQL_FN_NUM_ASIN As Integer = &H4
    Public Const SQL_FN_NUM_ATAN As Integer = &H8
    Public Const SQL_FN_NUM_ATAN2 As Integer = &H10
    Public Const SQL_FN_NUM_CEILING As Integer = &H20
    Public Const SQL_FN_NUM_COS As Integer = &H40
    Public Const SQL_FN_NUM_COT As Integer = &H80
    Public Const SQL_FN_NUM_EXP As Integer = &H100
    Public Const SQL_FN_NUM_FLOOR As Integer = &H200
    Public Const SQL_FN_NUM_LOG As Integer = &H400
    Public Const SQL_FN_NUM_MOD As Integer = &H800
    Public Const SQL_FN_NUM_SIGN As Integer = &H1000
    Public Const SQL_FN_NUM_SIN As Integer = &H2000
    Public Const SQL_FN_NUM_SQRT As Integer = &H4000
    Public Const SQL_FN_NUM_TAN As Integer = &H8000
    Public Const SQL_FN_NUM_PI As Integer = &H10000
    Public Const SQL_FN_NUM_RAND As Integer = &H20000
    Public Const SQL_FN_NUM_DEGREES As Integer = &H40000
    Public Const SQL_FN_NUM_LOG10 As Integer = &H80000
    Public Const SQL_FN_NUM_POWER As Integer = &H100000
    Public Const SQL_FN_NUM_RADIANS As Integer = &H200000
    Public Const SQL_FN_NUM_ROUND As Integer = &H400000
    Public Const SQL_FN_NUM_TRUNCATE As Integer = &H800000

    ''' <summary>
    ''' Bits in the SQL_TIMEDATE_FUNCTIONS (52) answer.
    ''' </summary>
    Public Const SQL_FN_TD_NOW As Integer = &H1
    Public Const SQL_FN_TD_CURDATE As Integer = &H2
    Public Const SQL_FN_TD_DAYOFMONTH As Integer = &H4
    Public Const SQL_FN_TD_DAYOFWEEK As Integer = &H8
    Public Const SQL_FN_TD_DAYOFYEAR As Integer = &H10
    Public Const SQL_FN_TD_MONTH As Integer = &H20
    Public Const SQL_FN_TD_QUARTER As Integer = &H40
    Public Const SQL_FN_TD_WEEK As Integer = &H80
    Public Const SQL_FN_TD_YEAR As Integer = &H100
    Public Const SQL_FN_TD_CURTIME As Integer = &H200
    Public Const SQL_FN_TD_HOUR As Integer = &H400
    Public Const SQL_FN_TD_MINUTE As Integer = &H800
    Public Const SQL_FN_TD_SECOND As Integer = &H1000
    Public Const SQL_FN_TD_TIMESTAMPADD As Integer = &H2000
    Public Const SQL_FN_TD_TIMESTAMPDIFF As Integer = &H4000
    Public Const SQL_FN_TD_DAYNAME As Integer = &H8000
    Public Const SQL_FN_TD_MONTHNAME As Integer = &H10000

    ''' <summary>
    ''' Bits in the SQL_SYSTEM_FUNCTIONS (51) answer.
    ''' </summary>
    Public Const SQL_FN_SYS_USERNAME As Integer = &H1
    Public Const SQL_FN_SYS_DBNAME As Integer = &H2
    Public Const SQL_FN_SYS_IFNULL As Integer = &H4

    ''' <summary>
    ''' Interval bits in the SQL_TIMEDATE_ADD_INTERVALS (109) and SQL_TIMEDATE_DIFF_INTERVALS (110)
    ''' answers.
    ''' </summary>
    Public Const SQL_FN_TSI_FRAC_SECOND As Integer = &H1
    Public Const SQL_FN_TSI_SECOND As Integer = &H2
    Public Const SQL_FN_TSI_MINUTE As Integer = &H4
    Public Const SQL_FN_TSI_HOUR As Integer = &H8
    Public Const SQL_FN_TSI_DAY As Integer = &H10
    Public Const SQL_FN_TSI_WEEK As Integer = &H20
    Public Const SQL_FN_TSI_MONTH As Integer = &H40
    Public Const SQL_FN_TSI_QUARTER As Integer = &H80
    Public Const SQL_FN_TSI_YEAR As Integer = &H100

    ''' <summary>
    ''' Single values, not bits, returned for SQL_ODBC_API_CONFORMANCE (9); compare them with =.
    ''' </summary>
    Public Const SQL_OAC_NONE As Integer = &H0
    Public Const SQL_OAC_LEVEL1 As Integer = &H1
    Public Const SQL_OAC_LEVEL2 As Integer = &H2

    ''' <summary>
    ''' Values for SQL_ODBC_SAG_CLI_CONFORMANCE (12).
    ''' </summary>
    Public Const SQL_OSCC_NOT_COMPLIANT As Integer = &H0
    Public Const SQL_OSCC_COMPLIANT As Integer = &H1

    ''' <summary>
    ''' Values for SQL_ODBC_SQL_CONFORMANCE (15).
    ''' </summary>
    Public Const SQL_OSC_MINIMUM As Integer = &H0
    Public Const SQL_OSC_CORE As Integer = &H1
    Public Const SQL_OSC_EXTENDED As Integer = &H2

    ''' <summary>
    ''' Values for SQL_CONCAT_NULL_BEHAVIOR (22): whether joining text with a null gives null or the
    ''' non-null part.
    ''' </summary>
    Public Const SQL_CB_NULL As Integer = &H0
    Public Const SQL_CB_NON_NULL As Integer = &H1

    ''' <summary>
    ''' Values for SQL_CURSOR_COMMIT_BEHAVIOR (23) and SQL_CURSOR_ROLLBACK_BEHAVIOR (24): what
    ''' happens to open cursors and prepared statements after a commit or rollback.
    ''' </summary>
    Public Const SQL_CB_DELETE As Integer = &H0
    Public Const SQL_CB_CLOSE As Integer = &H1
    Public Const SQL_CB_PRESERVE As Integer = &H2

    ''' <summary>
    ''' Values for SQL_IDENTIFIER_CASE (28); SQL_IC_SENSITIVE is 3, the same as UPPER Or LOWER, so
    ''' these must be compared as whole values, not tested as bits.
    ''' </summary>
    Public Const SQL_IC_UPPER As Integer = &H1
    Public Const SQL_IC_LOWER As Integer = &H2
    Public Const SQL_IC_SENSITIVE As Integer = &H3
    Public Const SQL_IC_MIXED As Integer = &H4

    ''' <summary>
    ''' Values for SQL_TXN_CAPABLE (46).
    ''' </summary>
    Public Const SQL_TC_NONE As Integer = &H0
    Public Const SQL_TC_DML As Integer = &H1
    Public Const SQL_TC_ALL As Integer = &H2
    Public Const SQL_TC_DDL_COMMIT As Integer = &H3
    Public Const SQL_TC_DDL_IGNORE As Integer = &H4

    ''' <summary>
    ''' Bits in the SQL_SCROLL_OPTIONS (44) answer.
    ''' </summary>
    Public Const SQL_SO_FORWARD_ONLY As Integer = &H1
    Public Const SQL_SO_KEYSET_DRIVEN As Integer = &H2
    Public Const SQL_SO_DYNAMIC As Integer = &H4
    Public Const SQL_SO_MIXED As Integer = &H8
    Public Const SQL_SO_STATIC As Integer = &H10

    ''' <summary>
    ''' Bits in the SQL_SCROLL_CONCURRENCY (43) answer.
    ''' </summary>
    Public Const SQL_SCCO_READ_ONLY As Integer = &H1
    Public Const SQL_SCCO_LOCK As Integer = &H2
    Public Const SQL_SCCO_OPT_ROWVER As Integer = &H4
    Public Const SQL_SCCO_OPT_VALUES As Integer = &H8

    ''' <summary>
    ''' Bits in the SQL_FETCH_DIRECTION (8) answer; each corresponds to a SQL_FETCH_* type usable
    ''' with SQLExtendedFetch.
    ''' </summary>
    Public Const SQL_FD_FETCH_NEXT As Integer = &H1
    Public Const SQL_FD_FETCH_FIRST As Integer = &H2
    Public Const SQL_FD_FETCH_LAST As Integer = &H4
    Public Const SQL_FD_FETCH_PRIOR As Integer = &H8
    Public Const SQL_FD_FETCH_ABSOLUTE As Integer = &H10
    Public Const SQL_FD_FETCH_RELATIVE As Integer = &H20
    Public Const SQL_FD_FETCH_RESUME As Integer = &H40
    Public Const SQL_FD_FETCH_BOOKMARK As Integer = &H80

    ''' <summary>
    ''' Isolation levels: a bitmask in the SQL_TXN_ISOLATION_OPTION (72) answer, and a single value
    ''' for SQL_DEFAULT_TXN_ISOLATION (26) and for the SQL_TXN_ISOLATION (108) connection attribute.
    ''' </summary>
    Public Const SQL_TXN_READ_UNCOMMITTED As Integer = &H1
    Public Const SQL_TXN_READ_COMMITTED As Integer = &H2
    Public Const SQL_TXN_REPEATABLE_READ As Integer = &H4
    Public Const SQL_TXN_SERIALIZABLE As Integer = &H8
    Public Const SQL_TXN_VERSIONING As Integer = &H10

    ''' <summary>
    ''' Values for SQL_CORRELATION_NAME (74).
    ''' </summary>
    Public Const SQL_CN_NONE As Integer = &H0
    Public Const SQL_CN_DIFFERENT As Integer = &H1
    Public Const SQL_CN_ANY As Integer = &H2

    ''' <summary>
    ''' Values for SQL_NON_NULLABLE_COLUMNS (75).
    ''' </summary>
    Public Const SQL_NNC_NULL As Integer = &H0
    Public Const SQL_NNC_NON_NULL As Integer = &H1

    ''' <summary>
    ''' Values for SQL_NULL_COLLATION (85): where nulls sort.
    ''' </summary>
    Public Const SQL_NC_HIGH As Integer = &H0
    Public Const SQL_NC_LOW As Integer = &H1

    Public Const SQL_NC_START As Integer = &H2
    Public Const SQL_NC_END As Integer = &H4

    ''' <summary>
    ''' Values for SQL_FILE_USAGE (84).
    ''' </summary>
    Public Const SQL_FILE_NOT_SUPPORTED As Integer = &H0
    Public Const SQL_FILE_TABLE As Integer = &H1
    Public Const SQL_FILE_QUALIFIER As Integer = &H2

    ''' <summary>
    ''' Bits for SQL_GETDATA_EXTENSIONS (81); without SQL_GD_ANY_COLUMN, SQLGetData may read only
    ''' columns after the last bound one, and without SQL_GD_ANY_ORDER only in increasing column
    ''' order.
    ''' </summary>
    Public Const SQL_GD_ANY_COLUMN As Integer = &H1
    Public Const SQL_GD_ANY_ORDER As Integer = &H2
    Public Const SQL_GD_BLOCK As Integer = &H4
    Public Const SQL_GD_BOUND As Integer = &H8

    ''' <summary>
    ''' Bits for SQL_ALTER_TABLE (86).
    ''' </summary>
    Public Const SQL_AT_ADD_COLUMN As Integer = &H1
    Public Const SQL_AT_DROP_COLUMN As Integer = &H2

    ''' <summary>
    ''' Bits for SQL_POSITIONED_STATEMENTS (80).
    ''' </summary>
    Public Const SQL_PS_POSITIONED_DELETE As Integer = &H1
    Public Const SQL_PS_POSITIONED_UPDATE As Integer = &H2
    Public Const SQL_PS_SELECT_FOR_UPDATE As Integer = &H4

    ''' <summary>
    ''' Values for SQL_GROUP_BY (88).
    ''' </summary>
    Public Const SQL_GB_NOT_SUPPORTED As Integer = &H0
    Public Const SQL_GB_GROUP_BY_EQUALS_SELECT As Integer = &H1
    Public Const SQL_GB_GROUP_BY_CONTAINS_SELECT As Integer = &H2
    Public Const SQL_GB_NO_RELATION As Integer = &H3

    ''' <summary>
    ''' Bits for SQL_OWNER_USAGE (91).
    ''' </summary>
    Public Const SQL_OU_DML_STATEMENTS As Integer = &H1
    Public Const SQL_OU_PROCEDURE_INVOCATION As Integer = &H2
    Public Const SQL_OU_TABLE_DEFINITION As Integer = &H4
    Public Const SQL_OU_INDEX_DEFINITION As Integer = &H8
    Public Const SQL_OU_PRIVILEGE_DEFINITION As Integer = &H10

    ''' <summary>
    ''' Bits describing where qualifiers may be used, laid out like the owner bits above.
    ''' </summary>
    Public Const SQL_QU_DML_STATEMENTS As Integer = &H1
    Public Const SQL_QU_PROCEDURE_INVOCATION As Integer = &H2
    Public Const SQL_QU_TABLE_DEFINITION As Integer = &H4
    Public Const SQL_QU_INDEX_DEFINITION As Integer = &H8
    Public Const SQL_QU_PRIVILEGE_DEFINITION As Integer = &H10

    ''' <summary>
    ''' Bits for SQL_SUBQUERIES (95).
    ''' </summary>
    Public Const SQL_SQ_COMPARISON As Integer = &H1
    Public Const SQL_SQ_EXISTS As Integer = &H2
    Public Const SQL_SQ_IN As Integer = &H4
    Public Const SQL_SQ_QUANTIFIED As Integer = &H8
    Public Const SQL_SQ_CORRELATED_SUBQUERIES As Integer = &H10

    ''' <summary>
    ''' Bits for SQL_UNION (96).
    ''' </summary>
    Public Const SQL_U_UNION As Integer = &H1
    Public Const SQL_U_UNION_ALL As Integer = &H2

    ''' <summary>
    ''' Bits for SQL_BOOKMARK_PERSISTENCE (82).
    ''' </summary>
    Public Const SQL_BP_CLOSE As Integer = &H1
    Public Const SQL_BP_DELETE As Integer = &H2
    Public Const SQL_BP_DROP As Integer = &H4
    Public Const SQL_BP_TRANSACTION As Integer = &H8
    Public Const SQL_BP_UPDATE As Integer = &H10
    Public Const SQL_BP_OTHER_HSTMT As Integer = &H20
    Public Const SQL_BP_SCROLL As Integer = &H40

    ''' <summary>
    ''' Bits for SQL_STATIC_SENSITIVITY (83).
    ''' </summary>
    Public Const SQL_SS_ADDITIONS As Integer = &H1
    Public Const SQL_SS_DELETIONS As Integer = &H2
    Public Const SQL_SS_UPDATES As Integer = &H4

    ''' <summary>
    ''' Bits for SQL_LOCK_TYPES (78); each is 2 to the power of the matching SQL_LOCK_* value passed
    ''' to SQLSetPos, so SQL_LOCK_EXCLUSIVE (1) maps to &amp;H2.
    ''' </summary>
    Public Const SQL_LCK_NO_CHANGE As Integer = &H1
    Public Const SQL_LCK_EXCLUSIVE As Integer = &H2
    Public Const SQL_LCK_UNLOCK As Integer = &H4

    ''' <summary>
    ''' Bits for SQL_POS_OPERATIONS (79), each 2 to the power of the matching SQLSetPos option, so
    ''' SQL_ADD (4) maps to &amp;H10 (16).
    ''' </summary>
    Public Const SQL_POS_POSITION As Integer = &H1
    Public Const SQL_POS_REFRESH As Integer = &H2
    Public Const SQL_POS_UPDATE As Integer = &H4
    Public Const SQL_POS_DELETE As Integer = &H8
    Public Const SQL_POS_ADD As Integer = &H10

    ''' <summary>
    ''' Values for SQL_QUALIFIER_LOCATION (114): whether the qualifier leads or trails a name.
    ''' </summary>
    Public Const SQL_QL_START As Integer = &H1
    Public Const SQL_QL_END As Integer = &H2

    'Statement Attribute Definitions
    Public Const SQL_QUERY_TIMEOUT As Integer = 0        'number of seconds to wait for a SQL statement to execute before returning to the application
    Public Const SQL_MAX_ROWS As Integer = 1             'maximum number of rows to return to the application
    Public Const SQL_ASYNC_ENABLE As Integer = 4         'whether functions called on the handle are executed asynchronously
    ''' <summary>
    ''' Takes SQL_CURSOR_FORWARD_ONLY (0), SQL_CURSOR_DYNAMIC (2) or SQL_CURSOR_STATIC (3).
    ''' </summary>
    Public Const SQL_CURSOR_TYPE As Integer = 6
    Public Const SQL_KEYSET_SIZE As Integer = 8          'number of rows in the keyset used by the cursor
    Public Const SQL_ROWSET_SIZE As Integer = 9          'number of rows returned for each block by a fetch operation
    ''' <summary>
    ''' SQL_SIMULATE_CURSOR, SQL_RETRIEVE_DATA and SQL_USE_BOOKMARKS take the SQL_SC_*, SQL_RD_* and
    ''' SQL_UB_* values defined further down.
    ''' </summary>
    Public Const SQL_SIMULATE_CURSOR As Integer = 10
    Public Const SQL_RETRIEVE_DATA As Integer = 11
    Public Const SQL_USE_BOOKMARKS As Integer = 12
    Public Const SQL_GET_BOOKMARK As Integer = 13
    ''' <summary>
    ''' Each SQL_ATTR_ name repeats the value of its shorter name (both 1250 here), so either
    ''' spelling sets the same attribute.
    ''' </summary>
    Public Const SQL_CURSOR_HOLD As Integer = 1250
    Public Const SQL_ATTR_CURSOR_HOLD As Integer = SQL_CURSOR_HOLD
    Public Const SQL_NODESCRIBE_OUTPUT As Integer = 1251
    Public Const SQL_ATTR_NODESCRIBE_OUTPUT As Integer = SQL_NODESCRIBE_OUTPUT
    Public Const SQL_NODESCRIBE_INPUT As Integer = 1264
    Public Const SQL_ATTR_NODESCRIBE_INPUT As Integer = SQL_NODESCRIBE_INPUT
    ''' <summary>
    ''' Both plain NODESCRIBE names alias the output attribute 1251, not the input one 1264.
    ''' </summary>
    Public Const SQL_NODESCRIBE As Integer = SQL_NODESCRIBE_OUTPUT
    Public Const SQL_ATTR_NODESCRIBE As Integer = SQL_NODESCRIBE_OUTPUT
    Public Const SQL_CLOSE_BEHAVIOR As Integer = 1257
    Public Const SQL_ATTR_CLOSE_BEHAVIOR As Integer = SQL_CLOSE_BEHAVIOR
    Public Const SQL_ATTR_CLOSEOPEN As Integer = 1265
    Public Const SQL_ATTR_CURRENT_PACKAGE_SET As Integer = 1276
    Public Const SQL_ATTR_DEFERRED_PREPARE As Integer = 1277
    Public Const SQL_ATTR_EARLYCLOSE As Integer = 1268
    Public Const SQL_ATTR_PROCESSCTL As Integer = 1278
    Public Const SQL_ATTR_PREFETCH As Integer = 1285
    Public Const SQL_ATTR_ENABLE_IPD_SETTING As Integer = 1286

    'Statement Attribute Values

    Public Const SQL_DEFERRED_PREPARE_ON As Integer = 1
    ''' <summary>
    ''' Values for SQL_ATTR_DEFERRED_PREPARE (1277), whose default constant is ON (1).
    ''' </summary>
    Public Const SQL_DEFERRED_PREPARE_OFF As Integer = 0
    Public Const SQL_DEFERRED_PREPARE_DEFAULT As Integer = SQL_DEFERRED_PREPARE_ON
    ''' <summary>
    ''' Zero means no limit for SQL_QUERY_TIMEOUT and SQL_MAX_ROWS.
    ''' </summary>
    Public Const SQL_QUERY_TIMEOUT_DEFAULT As Integer = 0
    Public Const SQL_MAX_ROWS_DEFAULT As Integer = 0
    ''' <summary>
    ''' Values for the no-scan option; ON stops the driver from scanning the SQL text for escape
    ''' sequences.
    ''' </summary>
    Public Const SQL_NOSCAN_OFF As Integer = 0
    Public Const SQL_NOSCAN_ON As Integer = 1
    Public Const SQL_NOSCAN_DEFAULT As Integer = 0
    Public Const SQL_MAX_LENGTH_DEFAULT As Integer = 0
    ''' <summary>
    ''' Values for SQL_ASYNC_ENABLE (4); with ON, calls may return SQL_STILL_EXECUTING.
    ''' </summary>
    Public Const SQL_ASYNC_ENABLE_OFF As Integer = 0
    Public Const SQL_ASYNC_ENABLE_ON As Integer = 1
    Public Const SQL_ASYNC_ENABLE_DEFAULT As Integer = 0
    ''' <summary>
    ''' Binding orientation 0 gives each bound column its own buffer.
    ''' </summary>
    Public Const SQL_BIND_BY_COLUMN As Integer = 0

    'Cursor Modes/Options
    Public Const SQL_CURSOR_FORWARD_ONLY As Integer = 0
    ''' <summary>
    ''' Values for SQL_CURSOR_TYPE (6).
    ''' </summary>
    Public Const SQL_CURSOR_DYNAMIC As Integer = 2
    Public Const SQL_CURSOR_STATIC As Integer = 3
    ''' <summary>
    ''' SQL_ROWSET_SIZE defaults to 1 row per fetch; a keyset size of 0 makes the keyset the whole
    ''' result set.
    ''' </summary>
    Public Const SQL_ROWSET_SIZE_DEFAULT As Integer = 1
    Public Const SQL_KEYSET_SIZE_DEFAULT As Integer = 0

    ''' <summary>
    ''' Values for SQL_SIMULATE_CURSOR (10).
    ''' </summary>
    Public Const SQL_SC_NON_UNIQUE As Integer = &H0
    Public Const SQL_SC_TRY_UNIQUE As Integer = &H1
    Public Const SQL_SC_UNIQUE As Integer = &H2

    ''' <summary>
    ''' Values for SQL_RETRIEVE_DATA (11); OFF lets a fetch position the cursor without filling the
    ''' buffers.
    ''' </summary>
    Public Const SQL_RD_OFF As Integer = 0
    Public Const SQL_RD_ON As Integer = 1
    Public Const SQL_RD_DEFAULT As Integer = SQL_RD_ON

    ''' <summary>
    ''' Values for SQL_USE_BOOKMARKS (12).
    ''' </summary>
    Public Const SQL_UB_OFF As Integer = 0
    Public Const SQL_UB_ON As Integer = 1
    Public Const SQL_UB_DEFAULT As Integer = SQL_UB_ON
    'Connection Attributes
    Public Const SQL_ACCESS_MODE As Integer = 101
    ''' <summary>
    ''' Connection attribute ids from 101 to 112, bounded by SQL_CONN_OPT_MIN and SQL_CONN_OPT_MAX,
    ''' for SQLSetConnectAttr and SQLGetConnectAttr.
    ''' </summary>
    Public Const SQL_AUTOCOMMIT As Integer = 102
    Public Const SQL_LOGIN_TIMEOUT As Integer = 103
    Public Const SQL_OPT_TRACE As Integer = 104
    Public Const SQL_OPT_TRACEFILE As Integer = 105
    Public Const SQL_TRANSLATE_DLL As Integer = 106
    Public Const SQL_TRANSLATE_OPTION As Integer = 107
    Public Const SQL_TXN_ISOLATION As Integer = 108
    Public Const SQL_CURRENT_QUALIFIER As Integer = 109
    ''' <summary>
    ''' Driver-defined connection attributes start at 1000, well clear of the 101 to 112 range.
    ''' </summary>
    Public Const SQL_CONNECT_OPT_DRVR_START As Integer = 1000
    Public Const SQL_ODBC_CURSORS As Integer = 110
    Public Const SQL_QUIET_MODE As Integer = 111
    Public Const SQL_PACKET_SIZE As Integer = 112
    Public Const SQL_CONN_OPT_MAX As Integer = SQL_PACKET_SIZE
    Public Const SQL_CONN_OPT_MIN As Integer = SQL_ACCESS_MODE

    'Connection Attribute Values
    'AccessMode
    Public Const SQL_MODE_READ_WRITE As Integer = 0
    ''' <summary>
    ''' Values for SQL_ACCESS_MODE (101).
    ''' </summary>
    Public Const SQL_MODE_READ_ONLY As Integer = 1
    Public Const SQL_MODE_DEFAULT As Integer = SQL_MODE_READ_WRITE
    'AutoCommit
    Public Const SQL_AUTOCOMMIT_OFF As Integer = 0
    ''' <summary>
    ''' Values for SQL_AUTOCOMMIT (102); with OFF, work is kept until SQLTransact commits or rolls
    ''' it back.
    ''' </summary>
    Public Const SQL_AUTOCOMMIT_ON As Integer = 1
    Public Const SQL_AUTOCOMMIT_DEFAULT As Integer = SQL_AUTOCOMMIT_ON
    'LoginTimeout
    Public Const SQL_LOGIN_TIMEOUT_DEFAULT As Integer = 15
    'OptionTrace
    Public Const SQL_OPT_TRACE_OFF As Integer = 0
    ''' <summary>
    ''' Values for SQL_OPT_TRACE (104).
    ''' </summary>
    Public Const SQL_OPT_TRACE_ON As Integer = 1
    Public Const SQL_OPT_TRACE_DEFAULT As Integer = SQL_OPT_TRACE_OFF
    ''' <summary>
    ''' VB strings have no escapes, so this literal holds two backslashes before SQL.LOG.
    ''' </summary>
    Public Const SQL_OPT_TRACE_FILE_DEFAULT As String = "\\SQL.LOG"
    'ODBC Cursors

    Public Const SQL_CUR_USE_IF_NEEDED As Integer = 0
    ''' <summary>
    ''' Values for SQL_ODBC_CURSORS (110), which decide whether the ODBC cursor library is used;
    ''' this attribute must be set before connecting.
    ''' </summary>
    Public Const SQL_CUR_USE_ODBC As Integer = 1
    Public Const SQL_CUR_USE_DRIVER As Integer = 2
    Public Const SQL_CUR_DEFAULT As Integer = SQL_CUR_USE_DRIVER

    'SQLSpecialColumns
    Public Const SQL_BEST_ROWID As Integer = 1
    ''' <summary>
    ''' fColType values for SQLSpecialColumns.
    ''' </summary>
    Public Const SQL_ROWVER As Integer = 2

    ''' <summary>
    ''' fScope values for SQLSpecialColumns: how long the returned row identifier stays valid.
    ''' </summary>
    Public Const SQL_SCOPE_CURROW As Integer = 0
    Public Const SQL_SCOPE_TRANSACTION As Integer = 1
    Public Const SQL_SCOPE_SESSION As Integer = 2

    'Identifiers of fFetchType in SQLExtendedFetch()
    Public Const SQL_FETCH_NEXT As Integer = 1
    ''' <summary>
    ''' fFetchType values for SQLExtendedFetch; SQL_FETCH_NEXT (1) and SQL_FETCH_FIRST (2) also
    ''' serve as fDirection for SQLDrivers and SQLDataSources.
    ''' </summary>
    Public Const SQL_FETCH_FIRST As Integer = 2
    Public Const SQL_FETCH_LAST As Integer = 3
    Public Const SQL_FETCH_PRIOR As Integer = 4
    Public Const SQL_FETCH_ABSOLUTE As Integer = 5
    Public Const SQL_FETCH_RELATIVE As Integer = 6
    Public Const SQL_FETCH_BOOKMARK As Integer = 8

    'Row status values
    Public Const SQL_ROW_SUCCESS As Integer = 0
    ''' <summary>
    ''' Per-row status written by SQLExtendedFetch into rgfRowStatus.
    ''' </summary>
    Public Const SQL_ROW_DELETED As Integer = 1
    Public Const SQL_ROW_UPDATED As Integer = 2
    Public Const SQL_ROW_NOROW As Integer = 3
    Public Const SQL_ROW_ADDED As Integer = 4
    Public Const SQL_ROW_ERROR As Integer = 5

    'Defines for SQLForeignKeys (UPDATE_RULE and DELETE_RULE)
    Public Const SQL_CASCADE As Integer = 0
    Public Const SQL_RESTRICT As Integer = 1
    Public Const SQL_SET_NULL As Integer = 2
    Public Const SQL_NO_ACTION As Integer = 3
    Public Const SQL_SET_DEFAULT As Integer = 4

    'Options in SQLBindParameter
    Public Const SQL_PARAM_TYPE_UNKNOWN As Integer = 0
    ''' <summary>
    ''' SQLProcedureColumns results use the same numbers to describe each procedure column.
    ''' </summary>
    Public Const SQL_PARAM_INPUT As Integer = 1
    Public Const SQL_PARAM_INPUT_OUTPUT As Integer = 2
    Public Const SQL_RESULT_COL As Integer = 3
    Public Const SQL_PARAM_OUTPUT As Integer = 4
    Public Const SQL_PARAM_RC As Integer = 5

    ''' <summary>
    ''' fUnique and fAccuracy values for SQLStatistics; SQL_INDEX_ALL and SQL_ENSURE are both 1 but
    ''' belong to different arguments.
    ''' </summary>
    Public Const SQL_INDEX_UNIQUE As Integer = 0
    Public Const SQL_INDEX_ALL As Integer = 1
    Public Const SQL_ENSURE As Integer = 1
    Public Const SQL_QUICK As Integer = 0

    ''' <summary>
    ''' Values in the TYPE column of a SQLStatistics result; the SQL_TABLE_STAT (0) row describes
    ''' the table itself, not an index.
    ''' </summary>
    Public Const SQL_TABLE_STAT As Integer = 0
    Public Const SQL_INDEX_CLUSTERED As Integer = 1
    Public Const SQL_INDEX_HASHED As Integer = 2
    Public Const SQL_INDEX_OTHER As Integer = 3

    ''' <summary>
    ''' Values in the PROCEDURE_TYPE column of a procedure listing.
    ''' </summary>
    Public Const SQL_PT_UNKNOWN As Integer = 0
    Public Const SQL_PT_PROCEDURE As Integer = 1
    Public Const SQL_PT_FUNCTION As Integer = 2


    ''' <summary>
    ''' Values in the PSEUDO_COLUMN column of a SQLSpecialColumns result.
    ''' </summary>
    Public Const SQL_PC_UNKNOWN As Integer = 0
    Public Const SQL_PC_NON_PSEUDO As Integer = 1
    Public Const SQL_PC_PSEUDO As Integer = 2

    ''' <summary>
    ''' irow value for SQLSetPos meaning every row of the rowset.
    ''' </summary>
    Public Const SQL_ENTIRE_ROWSET As Integer = 0
    'Options for SQLSetPos fOption
    Public Const SQL_POSITION As Integer = 0
    ''' <summary>
    ''' fOption values for SQLSetPos, counting 0 to 4 where the SQL_POS_* bits count &amp;H1 to
    ''' &amp;H10.
    ''' </summary>
    Public Const SQL_REFRESH As Integer = 1
    Public Const SQL_UPDATE As Integer = 2
    Public Const SQL_DELETE As Integer = 3
    Public Const SQL_ADD As Integer = 4

    'Options for SQLSetPos fLock
    Public Const SQL_LOCK_NO_CHANGE As Integer = 0
    ''' <summary>
    ''' fLock values for SQLSetPos.
    ''' </summary>
    Public Const SQL_LOCK_EXCLUSIVE As Integer = 1
    Public Const SQL_LOCK_UNLOCK As Integer = 2

    ''' <summary>
    ''' SQLGetInfo type 16, sitting between SQL_ODBC_SQL_CONFORMANCE (15) and SQL_DBMS_NAME (17) in
    ''' the list below.
    ''' </summary>
    Public Const SQL_DATABASE_NAME As Integer = 16 '/* Also in SQL.H */

    '/* Driver bitmasks added in 2.0 */
    Public Const SQL_FD_FETCH_PREV As Integer = SQL_FD_FETCH_PRIOR '/* Also in SQL.H */
    ''' <summary>
    ''' The PREV names alias the PRIOR values, &amp;H8 and 4.
    ''' </summary>
    Public Const SQL_FETCH_PREV As Integer = SQL_FETCH_PRIOR '/* Also in SQL.H */

    '/* Bitmasks for ODBC extensions. */
    Public Const SQL_SCCO_OPT_TIMESTAMP As Integer = 4L '/* Also in SQL.H */

    ''' <summary>
    ''' Cursor commit and rollback aliases with the same 0 to 2 values as SQL_CB_DELETE,
    ''' SQL_CB_CLOSE and SQL_CB_PRESERVE; the L suffix makes 1L and 2L Long literals, which fit the
    ''' Integer constants.
    ''' </summary>
    Public Const SQL_CC_DELETE As Integer = 0 '/* Also in SQL.H */
    Public Const SQL_CR_DELETE As Integer = SQL_CC_DELETE '/* Also in SQL.H */

    Public Const SQL_CC_CLOSE As Integer = 1L '/* Also in SQL.H */
    Public Const SQL_CR_CLOSE As Integer = SQL_CC_CLOSE '/* Also in SQL.H */

    Public Const SQL_CC_PRESERVE As Integer = 2L '/* Also in SQL.H */
    Public Const SQL_CR_PRESERVE As Integer = SQL_CC_PRESERVE '/* Also in SQL.H */

    ''' <summary>
    ''' Resume fetch type 7, set apart from the other SQL_FETCH_* values.
    ''' </summary>
    Public Const SQL_FETCH_RESUME As Integer = 7


    'ODBC cursor scrolling options
    Public Const SQL_SCROLL_FORWARD_ONLY As Integer = 0
    ''' <summary>
    ''' crowKeyset codes for SQLSetScrollOptions; a positive number instead, at least crowRowset,
    ''' asks for a keyset of that many rows.
    ''' </summary>
    Public Const SQL_SCROLL_KEYSET_DRIVEN As Integer = -1
    Public Const SQL_SCROLL_DYNAMIC As Integer = -2
    Public Const SQL_SCROLL_STATIC As Integer = -3

    ''' <summary>
    ''' Unrelated to ODBC calls: a twip is 1/1440 inch and an inch is 25.4 mm, so 1440 / 25.4 =
    ''' 56.69, rounded to 56.7; 10 mm is then 567 twips.
    ''' </summary>
    Public Const TwipsPerMM As Double = 56.7

    '!! INFO TYPES SQLGetInfo()
    Public Const SQL_INFO_FIRST As Integer = 0
    ''' <summary>
    ''' SQL_INFO_FIRST and SQL_ACTIVE_CONNECTIONS share 0; text answers such as SQL_DBMS_NAME go
    ''' through SQLGetInfo, numeric ones such as SQL_MAX_COLUMN_NAME_LEN through SQLGetInfoL.
    ''' </summary>
    Public Const SQL_ACTIVE_CONNECTIONS As Integer = 0
    Public Const SQL_ACTIVE_STATEMENTS As Integer = 1
    Public Const SQL_DATA_SOURCE_NAME As Integer = 2
    Public Const SQL_DRIVER_HDBC As Integer = 3
    Public Const SQL_DRIVER_HENV As Integer = 4
    Public Const SQL_DRIVER_HSTMT As Integer = 5
    Public Const SQL_DRIVER_NAME As Integer = 6
    Public Const SQL_DRIVER_VER As Integer = 7
    Public Const SQL_FETCH_DIRECTION As Integer = 8
    Public Const SQL_ODBC_API_CONFORMANCE As Integer = 9
    Public Const SQL_ODBC_VER As Integer = 10
    Public Const SQL_ROW_UPDATES As Integer = 11
    Public Const SQL_ODBC_SAG_CLI_CONFORMANCE As Integer = 12
    Public Const SQL_SERVER_NAME As Integer = 13
    Public Const SQL_SEARCH_PATTERN_ESCAPE As Integer = 14
    Public Const SQL_ODBC_SQL_CONFORMANCE As Integer = 15
    Public Const SQL_DBMS_NAME As Integer = 17
    Public Const SQL_DBMS_VER As Integer = 18
    Public Const SQL_ACCESSIBLE_TABLES As Integer = 19
    Public Const SQL_ACCESSIBLE_PROCEDURES As Integer = 20
    Public Const SQL_PROCEDURES As Integer = 21
    Public Const SQL_CONCAT_NULL_BEHAVIOR As Integer = 22
    Public Const SQL_CURSOR_COMMIT_BEHAVIOR As Integer = 23
    Public Const SQL_CURSOR_ROLLBACK_BEHAVIOR As Integer = 24
    Public Const SQL_DATA_SOURCE_READ_ONLY As Integer = 25
    Public Const SQL_DEFAULT_TXN_ISOLATION As Integer = 26
    Public Const SQL_EXPRESSIONS_IN_ORDERBY As Integer = 27
    Public Const SQL_IDENTIFIER_CASE As Integer = 28
    Public Const SQL_IDENTIFIER_QUOTE_CHAR As Integer = 29
    Public Const SQL_MAX_COLUMN_NAME_LEN As Integer = 30
    Public Const SQL_MAX_CURSOR_NAME_LEN As Integer = 31
    Public Const SQL_MAX_OWNER_NAME_LEN As Integer = 32
    Public Const SQL_MAX_PROCEDURE_NAME_LEN As Integer = 33
    Public Const SQL_MAX_QUALIFIER_NAME_LEN As Integer = 34
    Public Const SQL_MAX_TABLE_NAME_LEN As Integer = 35
    Public Const SQL_MULT_RESULT_SETS As Integer = 36
    Public Const SQL_MULTIPLE_ACTIVE_TXN As Integer = 37
    Public Const SQL_OUTER_JOINS As Integer = 38
    Public Const SQL_OWNER_TERM As Integer = 39
    Public Const SQL_PROCEDURE_TERM As Integer = 40
    Public Const SQL_QUALIFIER_NAME_SEPARATOR As Integer = 41
    Public Const SQL_QUALIFIER_TERM As Integer = 42
    Public Const SQL_SCROLL_CONCURRENCY As Integer = 43
    Public Const SQL_SCROLL_OPTIONS As Integer = 44
    Public Const SQL_TABLE_TERM As Integer = 45
    Public Const SQL_TXN_CAPABLE As Integer = 46
    Public Const SQL_USER_NAME As Integer = 47
    Public Const SQL_TXN_ISOLATION_OPTION As Integer = 72
    ''' <summary>
    ''' Higher-numbered info type; it still fits the Short fInfoType argument, whose limit is 32767.
    ''' </summary>
    Public Const SQL_ASYNC_MODE As Integer = 10021
    ''' <summary>
    ''' Structures use sequential layout by default, so the three 16-bit fields line up with what
    ''' SQL_C_DATE writes: year, month and day in that order, 6 bytes.
    ''' </summary>
    Public Structure DATE_STRUCT
        Dim year_Renamed As Short
        Dim month_Renamed As Short
        Dim day_Renamed As Short
    End Structure

    ''' <summary>
    ''' Same 6-byte layout as DATE_STRUCT under other field names; SQLGetDataDATE fills it.
    ''' </summary>
    Public Structure date_type
        Dim yy As Short
        Dim mm As Short
        Dim dd As Short
    End Structure

    ''' <summary>
    ''' Three 16-bit fields, 6 bytes, matching the hour, minute and second that SQL_C_TIME writes.
    ''' </summary>
    Public Structure TIME_STRUCT
        Dim hour_Renamed As Short
        Dim minute_Renamed As Short
        Dim second_Renamed As Short
    End Structure

    ''' <summary>
    ''' Same layout as TIME_STRUCT; SQLGetDataTIME fills it.
    ''' </summary>
    Public Structure time_type
        Dim hh As Short
        Dim nn As Short
        Dim ss As Short
    End Structure
    ''' <summary>
    ''' Six 16-bit fields and a 32-bit fraction, 16 bytes with no padding, since the fraction starts
    ''' at offset 12.
    ''' </summary>
    Public Structure TIMESTAMP_STRUCT
        Dim year_Renamed As Short
        Dim month_Renamed As Short
        Dim day_Renamed As Short
        Dim hour_Renamed As Short
        Dim minute_Renamed As Short
        Dim second_Renamed As Short
        ''' <summary>
        ''' Fraction of a second in billionths, so half a second is 500,000,000.
        ''' </summary>
        Dim fraction As Integer
    End Structure

    ''' <summary>
    ''' Same first 16 bytes as TIMESTAMP_STRUCT with four more after them, 20 bytes in all;
    ''' SQLGetDataTS fills the first 16.
    ''' </summary>
    Public Structure timestamp_type 'SQL_TIMESTAMP_STRUCT
        Dim yy As Short
        Dim mm As Short
        Dim dd As Short
        Dim hh As Short
        Dim nn As Short
        Dim ss As Short
        Dim fraction As Integer
        ''' <summary>
        ''' SQL_C_TIMESTAMP does not write this field, so it keeps whatever value it held before the
        ''' call.
        ''' </summary>
        Dim filler As Integer
    End Structure

End Module
