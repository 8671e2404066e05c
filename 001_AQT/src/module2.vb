' Collects general helpers and Windows API declarations. One group checks whether a database error
' message reports a name already in use. Another turns an entered key into its stored form. The
' pivot routines share the module-level pivot_options record: do_pivot_set_defaults resets it,
' do_pivot_load_options fills it from a saved "--aqt pivot" line, do_pivot_save_options writes it
' back as such a line, and do_pivot_slots_xg reads it to build and label the pivot column slots
' from a grid. Smaller helpers map transaction capability codes and key codes to display text,
' look up object type names, read a query file with its parameters, and read environment
' variables.
Option Strict Off
Option Explicit On
Partial Module Module2
    Public save_settingerrmsg As Boolean

    ''' <summary>
    ''' GetEnvVariable below reads environment values through System.Environment rather than through
    ''' this declaration.
    ''' </summary>
    Declare Function GetEnvironmentVariable Lib "kernel32" Alias "GetEnvironmentVariableA" (ByVal lpName As String, ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

    '================================================================
    ' Registry functions
    '================================================================
    Public Const HKEY_CLASSES_ROOT = &H80000000
    Public Const HKEY_CURRENT_CONFIG = &H80000005
    Public Const HKEY_DYN_DATA = &H80000006
    Public Const HKEY_PERFORMANCE_DATA = &H80000004
    Public Const HKEY_USERS = &H80000003

    ''' <summary>
    ''' Registry value type codes with the standard Windows numbering; REG_DWORD and
    ''' REG_DWORD_LITTLE_ENDIAN share the value 4 because a plain DWORD is little-endian.
    ''' </summary>
    Public Const REG_BINARY As Short = 3
    Public Const REG_DWORD As Short = 4
    Public Const REG_DWORD_BIG_ENDIAN As Short = 5
    Public Const REG_DWORD_LITTLE_ENDIAN As Short = 4
    Public Const REG_EXPAND_SZ As Short = 2
    Public Const REG_LINK As Short = 6
    Public Const REG_MULTI_SZ As Short = 7
    Public Const REG_NONE As Short = 0
    Public Const REG_RESOURCE_LIST As Short = 8
    Public Const REG_SZ As Short = 1
    ''' <summary>
    ''' Access masks passed when opening a registry key, one for writing and one for reading.
    ''' </summary>
    Public Const KEY_WRITE = &H20006
    Public Const KEY_READ As Integer = &H20019

    Public lpPrevWndProc As Integer
    Public Const DT_RIGHT As Short = 2

    ' Encryption constants
    Private Const MS_DEF_PROV As String = "Microsoft Base Cryptographic Provider v1.0"
    Private Const PROV_RSA_FULL As Short = 1
    Private Const CRYPT_NEWKEYSET As Short = 8
    Private Const PP_CONTAINER As Short = 6
    Private Const AT_KEYEXCHANGE As Short = 1
    Private Const AT_SIGNATURE As Short = 2
    Private Const SIMPLEBLOB As Short = 1
    Private Const ALG_CLASS_DATA_ENCRYPT As Short = (3 * 2 ^ 13)
    ''' <summary>
    ''' ALG_CLASS_HASH is Integer because 4 * 2^13 = 32768 exceeds the Short range, while
    ''' ALG_CLASS_DATA_ENCRYPT, 3 * 2^13 = 24576, still fits in a Short.
    ''' </summary>
    Private Const ALG_CLASS_HASH As Integer = (4 * 2 ^ 13)
    Private Const ALG_TYPE_ANY As Short = 0
    Private Const ALG_TYPE_BLOCK As Short = (3 * 2 ^ 9)
    Private Const ALG_TYPE_STREAM As Short = (4 * 2 ^ 9)
    Private Const ALG_SID_RC2 As Short = 2
    Private Const ALG_SID_RC4 As Short = 1
    Private Const ALG_SID_MD5 As Short = 3
    ''' <summary>
    ''' The algorithm ids are built by OR-ing class, type and sub-id: MD5 gives 32768 Or 0 Or 3 =
    ''' 32771 (&amp;H8003), RC2 gives 24576 Or 1536 Or 2 = 26114 (&amp;H6602), and RC4 gives 24576
    ''' Or 2048 Or 1 = 26625 (&amp;H6801).
    ''' </summary>
    Private Const CALG_MD5 As Integer = (ALG_CLASS_HASH Or ALG_TYPE_ANY Or ALG_SID_MD5)
    Private Const CALG_RC2 As Integer = (ALG_CLASS_DATA_ENCRYPT Or ALG_TYPE_BLOCK Or ALG_SID_RC2)
    Private Const CALG_RC4 As Integer = (ALG_CLASS_DATA_ENCRYPT Or ALG_TYPE_STREAM Or ALG_SID_RC4)
    Private Const CALG_DES As Integer = (ALG_CLASS_DATA_ENCRYPT Or ALG_TYPE_BLOCK Or 1)
    Private Const NTE_NO_KEY As Integer = &H8009000D
    Private Const NTE_BAD_SIGNATURE As Integer = &H80090006
    Private Const CFB_BUSY As Short = 0
    Private Const CFB_READY As Short = 1
    Private Const CFB_VALID As Short = 2
    ''' <summary>
    ''' RC4 is a stream cipher, so ENCRYPT_BLOCK_SIZE is 1 rather than a multi-byte block length.
    ''' </summary>
    Private Const ENCRYPT_ALGORITHM As Integer = CALG_RC4
    Private Const ENCRYPT_BLOCK_SIZE As Short = 1
    Private Const CRYPT_EXPORTABLE As Short = 1

    ' encrypt/decrypt functions
    Private Declare Function CryptAcquireContext Lib "advapi32.dll" Alias "CryptAcquireContextA" (ByRef phProv As Integer, ByVal pszContainer As String, ByVal pszProvider As String, ByVal dwProvType As Integer, ByVal dwFlags As Integer) As Integer
    Private Declare Function CryptCreateHash Lib "advapi32.dll" (ByVal hProv As Integer, ByVal Algid As Integer, ByVal hKey As Integer, ByVal dwFlags As Integer, ByRef phHash As Integer) As Integer
    Private Declare Function CryptDeriveKey Lib "advapi32.dll" (ByVal hProv As Integer, ByVal Algid As Integer, ByVal hBaseData As Integer, ByVal dwFlags As Integer, ByRef phKey As Integer) As Integer
    Private Declare Function CryptDestroyHash Lib "advapi32.dll" (ByVal hHash As Integer) As Integer
    Private Declare Function CryptDestroyKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
    ''' <summary>
    ''' CryptEncrypt works in place on pbData: pdwDataLen carries the input length in and the output
    ''' length out, and dwBufLen gives the space available in the buffer.
    ''' </summary>
    Private Declare Function CryptEncrypt Lib "advapi32.dll" (ByVal hKey As Integer, ByVal hHash As Integer, ByVal Final As Integer, ByVal dwFlags As Integer, ByVal pbData As String, ByRef pdwDataLen As Integer, ByVal dwBufLen As Integer) As Integer
    Private Declare Function CryptDecrypt Lib "advapi32.dll" (ByVal hKey As Integer, ByVal hHash As Integer, ByVal Final As Integer, ByVal dwFlags As Integer, ByVal pbData As String, ByRef pdwDataLen As Integer) As Integer
    Private Declare Function CryptExportKey Lib "advapi32.dll" (ByVal hKey As Integer, ByVal hExpKey As Integer, ByVal dwBlobType As Integer, ByVal dwFlags As Integer, ByVal pbData As String, ByRef pdwDataLen As Integer) As Integer
    Private Declare Function CryptGenKey Lib "advapi32.dll" (ByVal hProv As Integer, ByVal Algid As Integer, ByVal dwFlags As Integer, ByRef phKey As Integer) As Integer
    Private Declare Function CryptGetUserKey Lib "advapi32.dll" (ByVal hProv As Integer, ByVal dwKeySpec As Integer, ByRef phUserKey As Integer) As Integer
    Private Declare Function CryptHashData Lib "advapi32.dll" (ByVal hHash As Integer, ByVal pbData As String, ByVal dwDataLen As Integer, ByVal dwFlags As Integer) As Integer
    Private Declare Function CryptReleaseContext Lib "advapi32.dll" (ByVal hProv As Integer, ByVal dwFlags As Integer) As Integer
    Private Declare Function CryptSignHash Lib "advapi32.dll" Alias "CryptSignHashA" (ByVal hHash As Integer, ByVal dwKeySpec As Integer, ByVal sDescription As String, ByVal dwFlags As Integer, ByVal pbSignature As String, ByRef pdwSigLen As Integer) As Integer
    Private Declare Function CryptVerifySignature Lib "advapi32.dll" Alias "CryptVerifySignatureA" (ByVal hHash As Integer, ByVal pbSignature As String, ByVal dwSigLen As Integer, ByVal hPubKey As Integer, ByVal sDescription As String, ByVal dwFlags As Integer) As Integer

    ''' <summary>
    ''' The caller must pass a pszPath string already sized to hold the returned folder path,
    ''' because the API writes into that buffer.
    ''' </summary>
    Private Declare Function SHGetFolderPath Lib "shfolder" Alias "SHGetFolderPathA" (ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByVal hToken As Integer, ByVal dwFlags As Integer, ByVal pszPath As String) As Integer

    ''' <summary>
    ''' CSIDL_APPDATA selects the per-user application data folder, and OR-ing in CSIDL_FLAG_CREATE
    ''' asks the shell to create the folder if it does not exist.
    ''' </summary>
    Private Const CSIDL_FLAG_CREATE = &H8000
    Private Const CSIDL_APPDATA As Short = &H1A
    Private Const SHGFP_TYPE_CURRENT As Short = 0

    Function check_object_exists(ByRef db As AQTDatabase, ByRef error_msg As String) As Boolean
        ' Check is the error message indicates an object couldn't be created because it already exists
        Dim found As Boolean

        found = False
        ' Vendor-specific codes are checked only for the four listed aqt_type letters; any other
        ' type depends on the generic text check after the Select.
        Select Case db.aqt_type
            Case "A"
                If InStr(error_msg, "-1314") > 0 Then found = True ' name in use
            Case "D"
                If InStr(error_msg, "42710") > 0 Then found = True ' name in use
                If InStr(error_msg, "42723") > 0 Then found = True ' name in use
            Case "O"
                If InStr(error_msg, "ORA-00955") > 0 Then found = True ' name in use
            Case "E"
                If InStr(error_msg, "2714") > 0 Then found = True ' name in use
        End Select
        ' This test runs for every database type after the Select, so a message containing
        ' "already" counts as a name clash even when no code matched.
        If InStr(error_msg, "already") > 0 Then found = True ' generic bit of the message
        check_object_exists = found
    End Function

    Public Function descramble(ByRef rkey As String) As String
        ' 24 (#16) Replace with ModString.translate
        Dim tmp As String

        ' A key beginning with "TEMP-" is returned unchanged, hyphens included.
        If Left(rkey, 5) = "TEMP-" Then
            ' Allow a temp key to be entered as-is
            tmp = rkey
        Else
            ' Any other key goes through ModString.translate with the regkey1 and regkey2 tables,
            ' and then every hyphen is removed from the result.
            tmp = ModString.translate(rkey, regkey1, regkey2)
            tmp = Replace(tmp, "-", "")
        End If
        descramble = tmp
    End Function

    Public Function do_pivot_save_options() As String
        Dim s As String

        ' do_pivot_load_options checks for this exact prefix and drops the first 12 characters,
        ' which are the prefix plus the comma that follows it.
        s = "--aqt pivot"
        ' The grouping columns are written inside parentheses; the loader removes them with
        ' removebrak before splitting the list on commas.
        s = s & ",group=(" & ModString.delimited_list(pivot_options.group_cols, ",", pivot_options.group_cols_num, True) & ")"
        s = s & ",pivot=" & pivot_options.pivot_col
        s = s & ",anal=" & pivot_options.analysis_col
        ' sort is always written; on load, any value other than "n" turns it on.
        s = s & ",sort=" & ModString.set_yn(pivot_options.sort_cols, False)
        ' noanal and tabulation are written only when set, and on load their absence leaves the
        ' False values set by do_pivot_set_defaults.
        If pivot_options.no_anal_col Then
            s = s & ",noanal=y"
        End If
        s = s & ",pivot_coltype=" & pivot_options.pivot_col_type
        If pivot_options.tabulation Then
            s = s & ",tabulation=y"
        End If
        ' The slot list and its two flags are written only when buckets are in use, and on load
        ' the presence of a slots entry turns use_buckets back on.
        If pivot_options.use_buckets Then
            s = s & ",slots=(" & ModString.delimited_list(pivot_options.bucket_vals, ",", pivot_options.num_buckets, True) & ")"
            If pivot_options.buckets_inc_null Then
                s = s & ",incnull=y"
            End If
            If pivot_options.buckets_inc_last Then
                s = s & ",incend=y"
            End If
        End If
        do_pivot_save_options = s
    End Function

    ''' <summary>
    ''' Returns "" on success or an error message. s is ByRef and is cut down in place, so the
    ''' caller's variable loses its prefix.
    ''' </summary>
    Public Function do_pivot_load_options(ByRef s As String) As String
        On Error GoTo err_handler

        Dim i As Short, j As Short
        Dim x As String
        Dim parm_name As String, parm_val As String

        do_pivot_load_options = "" ' If we have an error, return zero-length string

        ' Check the encoded spec line starts with the right bit
        If Left(s, 11) = "--aqt pivot" Then
            ' OK - remove this bit from the line
            s = Mid(s, 13)
        Else
            ' Not a pivot string at all
            do_pivot_load_options = "Not an AQT pivot spec"
            Exit Function
        End If
        ' Reset the options to defaults in case not all are specified
        do_pivot_set_defaults()

        ' splitup_line fills the module-level words and words_count, which the loop then walks
        ' from index 1.
        splitup_line(s, ",", True, True)
        For i = 1 To words_count
            ' Each word is split at "=" into a name and a value, and the Select dispatches on that
            ' name.
            Call ModString.split_two(words(i), "=", parm_name, parm_val, True)

            Select Case parm_name
                Case "group" ' List of grouping columns
                    x = removebrak(parm_val) ' Spaces in grouping cols allowed
                    ' Quotes are removed from each name after splitting, so quoted column names
                    ' come back as bare identifiers.
                    pivot_options.group_cols_num = splitup_line_simple(x, ",", 10, pivot_options.group_cols, True, False, True, False, "", False, False, False)
                    For j = 1 To pivot_options.group_cols_num
                        pivot_options.group_cols(j) = ModString.removechar(pivot_options.group_cols(j), """", False)
                    Next
                Case "pivot" ' Name of col to take pivot values from
                    pivot_options.pivot_col = ModString.removechar(parm_val, """", False)
                Case "anal" ' Name of col to take aggregation values from
                    pivot_options.analysis_col = ModString.removechar(parm_val, """", False)
                Case "sort" ' Do we sort the columns?
                    ' Any value other than "n", compared case-insensitively and including an empty
                    ' value, turns the flag on; the flags below follow the same rule.
                    pivot_options.sort_cols = (LCase(parm_val) <> "n")
                Case "pivot_coltype" ' Type of pivot column (Numeric, date, string, date/time, boolean)
                    pivot_options.pivot_col_type = parm_val
                Case "noanal" ' Don't require an analysis column (counts only)
                    pivot_options.no_anal_col = (LCase(parm_val) <> "n")
                Case "incnull" ' Include Nulls in list of slots
                    pivot_options.buckets_inc_null = (LCase(parm_val) <> "n")
                Case "incend" ' Include open-ended slot (e.g. >9999)
                    pivot_options.buckets_inc_last = (LCase(parm_val) <> "n")
                Case "tabulation" ' Make output into a tabulation style (rest of fields are just values, labels are produced)
                    pivot_options.tabulation = (LCase(parm_val) <> "n")
                Case "slots" ' A set of bucket values
                    x = removebrak(parm_val)
                    ' The value count is the comma count plus one. For example, "(10,20,30)"
                    ' becomes "10,20,30", which has 2 commas and so gives 3 values; bucket_vals is
                    ' resized to hold indexes 1 to 3.
                    j = ModString.count_char(x, ",") + 1
                    ReDim pivot_options.bucket_vals(j)
                    pivot_options.num_buckets = splitup_line_simple(x, ",", j, pivot_options.bucket_vals, True, False, False, False, "", False, False, False)
                    For j = 1 To pivot_options.num_buckets
                        pivot_options.bucket_vals(j) = removechar(pivot_options.bucket_vals(j), """", False)
                    Next
                    pivot_options.use_buckets = True

                Case Else
                    ' Parsing continues after an unknown name, so later parameters still apply and
                    ' the message names the last unknown parameter met.
                    do_pivot_load_options = "Unknown parameter: " & parm_name
            End Select
        Next i

        Exit Function
err_handler:
        ' After a runtime error is reported here, the function returns whatever message had
        ' already been set, or "" if none had.
        err_msg_simple("pivot_load_options", Err.Description, "")
    End Function

    ''' <summary>
    ''' do_pivot_load_options calls this before parsing, so any key missing from a saved line takes
    ''' these values. "C" as the column type sends do_pivot_slots_xg down the value-scanning path.
    ''' </summary>
    Public Sub do_pivot_set_defaults()
        pivot_options.sort_cols = True
        pivot_options.analysis_col = ""
        pivot_options.group_cols_num = 0
        pivot_options.use_buckets = False
        pivot_options.group_cols_num = 0
        pivot_options.no_anal_col = False
        pivot_options.pivot_col_type = "C"
        pivot_options.buckets_inc_last = True
        pivot_options.buckets_inc_null = False
        pivot_options.tabulation = False
    End Sub

    ''' <summary>
    ''' Slots are 1-based. Returns True only when the scan exceeds the distinct-value limit;
    ''' otherwise it returns False. With setgrid, each scanned row's Tag receives its slot index.
    ''' </summary>
    Public Function do_pivot_slots_xg(ByVal db As AQTDatabase, ByRef from_xg As Xceed.Grid.GridControl, ByRef numrows_to_read As Integer, ByRef pivot_colno As Short, ByRef pivot_slots_count As Short, ByRef pivot_slots As String(), ByRef setgrid As Boolean) As Boolean
        ' If we have bucket vals, then set the slot names appropriately, else scan column values
        On Error Resume Next

        Const increment_size As Short = 2000

        Dim i As Integer, slotno As Integer
        Dim slot_val As String
        Dim drow As Xceed.Grid.DataRow

        do_pivot_slots_xg = False

        ' Buckets are used only for the N, D, S and T column types; any other type always scans
        ' the grid values.
        If (pivot_options.pivot_col_type = "N" Or pivot_options.pivot_col_type = "D" Or pivot_options.pivot_col_type = "S" Or pivot_options.pivot_col_type = "T") _
            And pivot_options.use_buckets Then
            ' If using buckets, redim the slots array
            pivot_slots_count = pivot_options.num_buckets
            ' Example: bucket values 10, 20 and 30 with incend and incnull set give 5 slots:
            ' "<=10", ">10 to 20", ">20 to 30", ">30" and "Null".
            If pivot_options.buckets_inc_last Then pivot_slots_count = pivot_slots_count + 1
            If pivot_options.buckets_inc_null Then pivot_slots_count = pivot_slots_count + 1
            ReDim pivot_slots(pivot_slots_count)
            pivot_slots(1) = "<=" & pivot_options.bucket_vals(1)
            For i = 2 To pivot_options.num_buckets
                Select Case pivot_options.pivot_col_type
                    Case "N"
                        pivot_slots(i) = ">" & pivot_options.bucket_vals(i - 1) & " to " & pivot_options.bucket_vals(i)
                    Case "D"
                        ' A date slot is labelled from the previous bound plus one day, formatted
                        ' yyyy-MM-dd, up to its own bound.
                        If IsDate(pivot_options.bucket_vals(i - 1)) Then
                            ' Label the slots with an extra day so that the dates match up with the previous bucket
                            pivot_slots(i) = Format(DateTime.FromOADate(CDate(pivot_options.bucket_vals(i - 1)).ToOADate() + 1), "yyyy-MM-dd") & " to " & pivot_options.bucket_vals(i)
                        End If
                    Case "S", "T"
                        If IsDate(pivot_options.bucket_vals(i - 1)) Then
                            pivot_slots(i) = pivot_options.bucket_vals(i - 1) & " to " & pivot_options.bucket_vals(i)
                        End If
                End Select
            Next
            ' After the For loop, i is num_buckets + 1, so bucket_vals(i - 1) is the last bound;
            ' the open-ended slot sits just after the regular buckets.
            If pivot_options.buckets_inc_last Then
                ' NB See comment above re: dates !
                pivot_slots(pivot_options.num_buckets + 1) = ">" & pivot_options.bucket_vals(i - 1)
            End If
            If pivot_options.buckets_inc_null Then
                ' Null takes the final index, which is num_buckets + 1 without the open-ended slot
                ' and num_buckets + 2 with it.
                pivot_slots(pivot_slots_count) = "Null"
            End If
        Else
            ' Redim the slots
            ReDim pivot_slots(increment_size)
            pivot_slots_count = 0

            Dim ctr As Integer
            ctr = 0
            ' Only visible rows are examined, so slots appear in the order their values are first
            ' met among the returned rows.
            For Each drow In from_xg.GetSortedDataRows(False)
                If drow.Visible Then
                    ' Get value from pivot column of this row
                    slot_val = drow.Cells(pivot_colno).Value
                    ' An empty cell is given the database's null display text, so all nulls fall
                    ' into one slot.
                    If slot_val Is Nothing Then slot_val = opt.null_display(db)
                    ' Check if already in the slots
                    For slotno = 1 To pivot_slots_count
                        If pivot_slots(slotno) = slot_val Then
                            ' In the list, break from loop
                            GoTo cont
                        End If
                    Next


                    ' The check runs before adding, so 2000 distinct values fit. The 2001st
                    ' distinct value shows the message and returns True with pivot_slots_count
                    ' still 2000.
                    If pivot_slots_count = increment_size Then
                        ' Overflow
                        MsgBox("Pivot column " & pivot_options.pivot_col & " takes more than " & increment_size & " values " & vbCrLf & " - use a different Pivot column", MsgBoxStyle.Exclamation)
                        do_pivot_slots_xg = True
                        Exit Function
                    End If

                    ' Add this value to the list
                    pivot_slots_count = pivot_slots_count + 1
                    slotno = pivot_slots_count
                    pivot_slots(pivot_slots_count) = slot_val
cont:

                    ' Set the slotno in the drow tag
                    If setgrid Then drow.Tag = slotno
                    ctr = ctr + 1
                    ' ctr counts only visible rows and stops once it passes numrows_to_read; for
                    ' example, a limit of 100 processes 101 visible rows.
                    If ctr > numrows_to_read Then
                        Exit For
                    End If
                End If
            Next drow
        End If
    End Function

    Public Function format_txn_capable(ByRef txn_capable As Short) As String
        ' Return strings! Easier to debug / read this way.
        Select Case txn_capable
            Case 0
                format_txn_capable = "None"
            Case 1
                format_txn_capable = "DML"
            Case 2
                format_txn_capable = "ALL"
            Case 3
                format_txn_capable = "DDL_Commit"
            Case 4
                format_txn_capable = "DDL_Ignore"
            Case Else
                ' Codes outside 0 to 4 come back as their number in text, so 7 returns "7".
                format_txn_capable = CStr(txn_capable)
        End Select
    End Function

    Public Function get_aqt_type(ByRef db As AQTDatabase) As String
        ' Replaced with function call for debugging. Don't need variable
        If db Is Nothing Then
            ' Returning "" for Nothing lets callers compare the type without checking for a
            ' missing database first.
            get_aqt_type = ""
        Else
            get_aqt_type = db.aqt_type
        End If
    End Function

    Public Function get_key_name(ByRef KeyCode As String, ByVal KeyHash As String) As String
        Dim verstr As String

        If check_v9date(KeyHash) Then
            verstr = "9 "
        Else
            verstr = "8 "
        End If
        ' The v10 check runs after the v9/v8 choice and overrides it. verstr keeps its trailing
        ' space, so the labels end with text such as "v9 ".
        If check_v10date(KeyHash) Then
            verstr = "10 "
        End If
        ' The key code is lowercased, so "X" and "x" both map to Extended Edition; unknown codes
        ' give "".
        Select Case LCase(KeyCode)
            Case "x", "b", "i"
                get_key_name = "Extended Edition"
            Case "s", "r", "a", "h"
                get_key_name = "Standard Edition"
            Case "u"
                get_key_name = "Edition Upgrade to v" & verstr
            Case "v"
                get_key_name = "Version " & verstr & " Upgrade"
            Case "c", "j"
                get_key_name = "Edition Upgrade to v" & verstr
            Case "d", "k"
                get_key_name = "Version " & verstr & " Upgrade"
            Case Else
                get_key_name = ""
        End Select
    End Function

    Public Function get_objname_from_type(ByRef dbg As AQTDBGroup, ByRef objtype As String, ByRef doplural As Boolean) As String
        ' Return the name of the object from the objecttype
        Dim obj As AQTCfgObjectTypes
        Dim name As String

        name = ""
        ' The loop does not stop on a match, so the last matching entry wins. The comparison
        ' ignores case, and "" is returned when nothing matches.
        For Each obj In dbg.object_types
            If StrComp(obj.type, objtype, CompareMethod.Text) = 0 Then
                name = obj.Desc
                If doplural Then name = sysadmin.adm_get_object_title_plural(name)
            End If
        Next obj
        get_objname_from_type = name
    End Function

    Public Function get_query_text(ByRef fname As String, ByRef errm As String, Optional ByVal maxbytes As Integer = 0) As String
        Dim q As String

        ' Routine to read a query from a file
        errm = "" ' Return null string on normal exit
        ' maxbytes defaults to 0 and is passed unchanged to ModFile.read_file.
        q = ModFile.read_file(fname, maxbytes, False, True, False, True, True, "")
        ' get_query_parms fills the module-level numparms, parms_desc and parms_value and returns
        ' the query text. An empty result, whether from a missing file or an empty one, produces
        ' the not-found message.
        q = modunicode.get_query_parms(q, numparms, parms_desc, parms_value)
        If q = "" Then
            errm = "Query " & fname & " can not be found"
        End If
        get_query_text = q
    End Function

    Public Function GetEnvVariable(ByRef varname As String) As String
        ' VB.Net Common class equivalent
        On Error Resume Next ' Just in case varname does not exist

        ' System.Environment.GetEnvironmentVariable returns Nothing for an undefined variable, so
        ' callers may receive Nothing rather than "".
        GetEnvVariable = System.Environment.GetEnvironmentVariable(varname)
    End Function

End Module
