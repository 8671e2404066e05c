Option Explicit On

Imports System.Text

Friend Class AQTLoadOptions
    Public dbname As String         ' name of data server containing table
    Public db As AQTDatabase        ' db variable pointing to "dbname"
    Public Tname As String          ' name of table to load
    Public column_spec As String      ' list of columns in table to load
    Public column_spec_types As String  ' list of corresponding datatypes
    Public column_null As String    ' list of corresponding null flags ("n" = not allowed)
    Public source_type As String     ' file, table, or query, and if a file: X if Microsoft Excel spreadsheet; F otherwise
    Public load_spec As String      ' list of columns from input file to load
    Public load_spec_names As String ' list of column names from input file to use
    Public load_spec_types As String ' list of types of those columns in the input file
    Public filename As String       ' name of file to load from
    Public fileheader As Boolean  ' first line of file contains column names
    Public sheetname As String      ' name of xls worksheet, if X
    Public delim As String          ' presumed delimiter
    Public sdelim As String         ' string delimiter now
    Public source_tname As String    ' name of table to load from
    Public source_dbname As String   ' dbname to load from
    Public startrow As Integer       ' first row to load from file
    Public numrows As Integer        ' number of rows to load (0 = load all)
    Public nullifblank As Boolean ' null if blank
    Public todate As Boolean      ' y = convert MM/dd/yy to MM/dd/yyyy (Year 2000)
    Public ignoreblank As Boolean ' ignore blank input lines
    Public create_table As Boolean  ' create table if not present
    Public create_table_prompt As Boolean ' prompt before creating tables
    Public tablespace_name As String ' tablespace in which table is to be created
    Public database_name As String ' database in which table is to be created
    Public drop_table As Boolean
    Public dupfile As String        ' name of file for duplicate rows
    Public dup_continue As Boolean  ' continue after dup error
    Public dup_stopafter As Integer ' how many dup errors before stopping?
    Public dup_commit As Boolean    ' commit after dup error?
    Public errorfile As String      ' name of file for error rows
    Public err_continue As Boolean  ' continue after other errors
    Public err_stopafter As Integer ' how many errors before we stop
    Public err_commit As Boolean    ' commit after all other errors?
    Public reportfile As String     ' name of file for loader report - not given by user (written by LR_Open)
    Public rows_before_commit As Integer ' how often to commit
    Public xl_start_row As Integer
    Public xl_start_col As Short
    Public xl_end_row As Integer
    Public xl_end_col As Short
    Public querytext As String
    Public preview_mode As Boolean
    Public same_schema_name As Boolean
    Public same_name As Boolean
    Public insert_mode As Boolean
    Public gen_script As Boolean
    Public delete_contents As Boolean
    Public Mode As Short
    Public update_pk As String
    Public update_mode As Boolean
    Public identity_insert As Boolean
    Public xl_use_native As Boolean
    Public convert_comma_to_dec As Boolean
    Public xl_readonly As Boolean
    Public actual_reportfile As String ' actual name of reportfile
    Public actual_errorfile As String ' actual name of errorfile
    Public actual_dupfile As String  ' actual name of dupfile
    Public local_filename As String ' local copy of file we are loading from, from DL_PROCESS
    Public DL_reportfile As String ' reportfile node from DL_PROCESS
    Public DL_errorfile As String  ' errorfile node from DL_PROCESS
    Public DL_dupfile As String    ' dupfile node from DL_PROCESS
    ' following are counts of output lines (not written for errfile)
    Public report_rows_written As Integer
    Public error_rows_written As Integer
    Public dup_rows_written As Integer
    Public rows_read As Integer
    Public rows_loaded As Integer
    Public default_reportfile As String ' default report file name
    Public default_errorfile As String  ' default error file name
    Public default_dupfile As String    ' default dup file name
    Public reportx As Short ' which report file xno does this belong to?
    Private Doing_Load_Mult As Boolean  ' True if Load_Mult has done the creation
    Public file_encoding As String      'encoding for file to load (name is as in .net class System.Text.Encoding)
    Public type_mapping As String        ' mapping of types from file_type to internal AQT types
    Public format_dates As Boolean       ' convert dates from files to internal formats
    Public colfunctions As Collection    ' collection of colfunction_type class
    Public create_scan_rows As Integer     ' number of rows to scan to create table - -1 if scanning disabled
    Public fixed_format As Boolean       ' fixed format?
    Public fixed_format_control_file As String      ' format is in control file (must be in syntax, eg Oracle SQL Loader control file
    Public fixed_format_style As String ' "O" = Oracle SQL*Loader, "X" is DB2 xml
    Public fixed_format_positions As Collection    ' start and end position of columns  (collection of AQTLoadFixedFormatPositions)
    Private fixed_format_positions_file As String   ' name of file we read fixed positions from
    Public fixed_format_data_in_control_file As Boolean ' data is included in control file under BEGINDATA (Oracle)
    Public fixed_format_tablename_in_control_file As Boolean ' tablename is given in control file (Oracle)
    Public fixed_format_tablename As String         ' tablename as given by sqlldr control file ("into table XXX")
    Public fixed_format_datastart As Integer        ' line # of first row of data (if within control file) (oracle), -1 if not found

    ''' <summary>
    ''' Resets the options to their defaults. Called by New and at the start of FromString.
    ''' </summary>
    Public Sub SetDefaults()
        dbname = ""
        Tname = ""
        column_spec = ""
        source_type = "F"
        column_spec_types = ""
        column_null = "" ' unknown
        load_spec = ""
        filename = ""
        fileheader = False
        ignoreblank = False
        sheetname = ""
        delim = ","
        sdelim = ControlChars.Quote
        source_tname = ""
        source_dbname = ""
        startrow = 1
        numrows = 0
        preview_mode = True
        nullifblank = True
        create_table = False
        create_table_prompt = True
        tablespace_name = ""
        database_name = ""
        drop_table = False
        dup_commit = True
        dup_continue = True
        dup_stopafter = 20
        err_commit = True
        err_continue = False
        err_stopafter = 20

        ' When opt is Nothing, the dup, error and report file names stay empty.
        If Not opt Is Nothing Then
            ' Multi-table defaults go into a "load" subfolder and keep the literal <tname> in the
            ' name, one file set per table.
            If Doing_Load_Mult Then
                default_dupfile = opt.defdir.value & "\load\load_dups_<tname>.csv"
                default_errorfile = opt.defdir.value & "\load\load_errors_<tname>.csv"
                default_reportfile = opt.defdir.value & "\load\load_report_<tname>.txt"
            Else
                default_dupfile = opt.defdir.value & "\load_dups.csv"
                default_errorfile = opt.defdir.value & "\load_errors.csv"
                default_reportfile = opt.defdir.value & "\load_report.txt"
            End If
            dupfile = default_dupfile
            errorfile = default_errorfile
            reportfile = default_reportfile
        Else
            dupfile = ""
            errorfile = ""
            reportfile = ""
        End If
        rows_before_commit = 1
        querytext = ""
        todate = True
        insert_mode = False
        update_mode = False
        delete_contents = False
        Mode = 0
        update_pk = ""
        identity_insert = False
        xl_use_native = False
        convert_comma_to_dec = False
        xl_readonly = False
        xl_start_row = 0
        xl_end_row = 0
        xl_start_col = 0
        xl_end_col = 0
        actual_reportfile = ""
        actual_errorfile = ""
        actual_dupfile = ""
        ' This comes after the general assignments to source_type and delete_contents on purpose.
        ' For multi-table loads the defaults become source "T" with table contents deleted.
        If Doing_Load_Mult Then
            delete_contents = True
            source_type = "T"
        End If
        file_encoding = ""
        type_mapping = ""
        format_dates = True
        colfunctions = New Collection
        create_scan_rows = -1
        fixed_format = False
        fixed_format_control_file = ""
        fixed_format_style = "O" 'oracle SQL loader
        fixed_format_positions = Nothing
        fixed_format_positions_file = ""
        fixed_format_data_in_control_file = True
        fixed_format_tablename_in_control_file = True
        fixed_format_tablename = ""
        fixed_format_datastart = 0

    End Sub

    ''' <summary>
    ''' Pairs a column type with the function text applied to it. Read back with double quotes
    ''' stripped from both parts.
    ''' </summary>
    Class colfunction_type
        Public coltype As String
        Public colfunction As String
    End Class

    ''' <summary>
    ''' Builds "--aqt load" followed by comma-separated name=value items that FromString reads back.
    ''' Each source type writes only its own keys.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim a As String = "--aqt load"

        If dbname <> "" Then a = a & ",dbs=" & dbname
        If Tname <> "" Then a = a & ",tab=" & Tname
        If column_spec <> "" Then a = a & ",tabcols=(" & column_spec & ")"
        If column_spec_types <> "" Then a = a & ",tabcols_types=(" & column_spec_types & ")"
        ' Null flags are kept only when the table is to be created.
        If column_null <> "" And create_table Then a = a & ",tabcols_nulls=(" & column_null & ")"
        ' This is written only when the flag is False, so the value written is always "n". The
        ' same pattern holds for todate and tabprompt.
        If Not nullifblank Then a = a & ",nullifblank=" & IIf(nullifblank, "y", "n")
        If Not todate Then a = a & ",todate=" & IIf(todate, "y", "n")
        If source_type = "F" Then
            a = a & ",source=file"
            If filename <> "" Then a = a & ",filename=" & filename
            If fileheader Then a = a & ",fileheader=" & IIf(fileheader, "y", "n")
            If ignoreblank Then a = a & ",ignoreblank=y"
            ' Delimiters go through batch_delim_encode and come back through batch_delim_decode.
            ' The default delim "," is also the character that separates options.
            If delim <> "" Then a = a & ",delim=" & batch_delim_encode(delim)
            If sdelim <> ControlChars.Quote Then a = a & ",sdelim=" & batch_delim_encode(sdelim)
            If file_encoding <> "" Then a = a & ",encoding=" & file_encoding
            ' Scan counts of 1000 (file) and -1 (disabled) are left out. When read back, a missing
            ' scanrows becomes -1 from SetDefaults.
            If create_scan_rows <> 1000 And create_scan_rows <> -1 Then
                a = a & ",scanrows=" & create_scan_rows
            End If
            If fixed_format Then
                a = a & ",fixed=y"
                If fixed_format_control_file <> "" Then
                    a = a & ",fixedfile=" & fixed_format_control_file
                End If
                If fixed_format_style <> "" Then
                    a = a & ",fixedstyle=" & fixed_format_style
                End If
                If fixed_format_data_in_control_file Then a = a & ",fixeddata=y"
                If fixed_format_tablename_in_control_file Then a = a & ",fixedtname=y"
            End If
        ElseIf source_type = "X" Then
            a = a & ",source=excel"
            If filename <> "" Then a = a & ",filename=" & filename
            If fileheader Then a = a & ",fileheader=" & IIf(fileheader, "y", "n")
            If ignoreblank Then a = a & ",ignoreblank=y"
            If sheetname <> "" Then a = a & ",sheet=" & sheetname
            If xl_start_row <> 0 Then a = a & ",xl_srow=" & xl_start_row
            If xl_start_col <> 0 Then a = a & ",xl_scol=" & xl_start_col
            If xl_end_row <> 0 Then a = a & ",xl_erow=" & xl_end_row
            If xl_end_col <> 0 Then a = a & ",xl_ecol=" & xl_end_col
            If xl_use_native Then a = a & ",xl_native=y"
            If xl_readonly Then a = a & ",xl_readonly=y"
            If Not format_dates Then a = a & ",xl_formatdates=n"
            ' For Excel the scan count left out is 100 instead of the 1000 used for delimited
            ' files.
            If create_scan_rows <> 100 And create_scan_rows <> -1 Then
                a = a & ",scanrows=" & create_scan_rows
            End If
        ElseIf source_type = "T" Then
            a = a & ",source=table"
            If source_dbname <> "" Then a = a & ",fromdbs=" & source_dbname
            If source_tname <> "" Then a = a & ",fromtab=" & source_tname
        ElseIf source_type = "Q" Then
            a = a & ",source=query"
            Dim tmp As String = clean_text(querytext, 10000)
            ' Double quotes in the query become "&dquote." so the whole query stays inside one
            ' quoted value. FromString turns them back into quotes, so a query that already holds
            ' the text "&dquote." reads back with a quote in its place.
            tmp = Replace(tmp, ControlChars.Quote, "&dquote.")
            a = a & ",querytext=" & Chr(34) & tmp & Chr(34)
            a = a & ",fromdbs=" & source_dbname
        End If
        If load_spec <> "" Then a = a & ",loadcols=(" & load_spec & ")"
        If load_spec_names <> "" Then a = a & ",loadcols_names=(" & load_spec_names & ")"
        If load_spec_types <> "" Then a = a & ",loadcols_types=(" & load_spec_types & ")"
        If startrow > 1 Then a = a & ",startrow=" & startrow
        If numrows > 0 Then a = a & ",numrows=" & numrows
        If rows_before_commit <> 1 Then a = a & ",commitrows=" & rows_before_commit
        ' These compare against the single-load default names. Under Doing_Load_Mult the per-table
        ' defaults differ from them and so are always written.
        If dupfile <> opt.defdir.value & "\load_dups.csv" Then a = a & ",dupfile=" & dupfile
        If errorfile <> opt.defdir.value & "\load_errors.csv" Then a = a & ",errorfile=" & errorfile
        If reportfile <> opt.defdir.value & "\load_report.txt" Then a = a & ",reportfile=" & reportfile
        If Not dup_continue Then a = a & ",dupcont=" & set_yn(dup_continue, False)
        If dup_stopafter <> 20 Then a = a & ",dupstopafter=" & dup_stopafter
        If Not dup_commit Then a = a & ",dupcommit=" & set_yn(dup_commit, False)
        If err_continue Then a = a & ",errcont=" & err_continue
        If err_stopafter <> 20 Then a = a & ",errstopafter=" & err_stopafter
        If Not err_commit Then a = a & ",errcommit=" & err_commit
        If create_table Then a = a & ",tabcreate=" & IIf(create_table, "y", "n")
        If Not create_table_prompt Then a = a & ",tabprompt=" & IIf(create_table_prompt, "y", "n")
        If tablespace_name <> "" Then a = a & ",tabspace=" & tablespace_name
        If create_table And database_name <> "" Then a = a & ",dbname=" & database_name
        If drop_table Then a = a & ",tabdrop=" & IIf(drop_table, "y", "n")
        If insert_mode Then a = a & ",imode=y"
        If update_mode Then a = a & ",umode=y"
        If (insert_mode Or update_mode) And gen_script Then a = a & ",script=y"
        ' del is always written, even when False, unlike most keys, which are left out at their
        ' defaults.
        a = a & ",del=" & set_yn(delete_contents, False)
        If Mode <> 0 Then a = a & ",mode=" & load_format_mode(Mode)
        If update_pk <> "" Then a = a & ",pk=(" & update_pk & ")"
        If identity_insert Then a = a & ",ident=y"
        If convert_comma_to_dec Then a = a & ",commatodec=y"
        If type_mapping <> "" Then a = a & ",typemapping=" & Chr(34) & type_mapping & Chr(34)
        Dim colfunc As colfunction_type
        ' Each column function is written as its own colfunc=(type,"function") item. FromString
        ' adds one entry per occurrence, so order and repeats are kept.
        For Each colfunc In colfunctions
            a = a & ",colfunc=(" & colfunc.coltype & "," & enquoteD(colfunc.colfunction) & ")"
        Next

        Return (a)

    End Function

    ' set options from string. First (currently) string must be "aqt load" if HasInitialPart is true
    Public Function FromString(ByVal OptionString As String, Optional ByVal HasInitialPart As Boolean = True) As String

        ' On any error the handler reports it and the function returns what FromString held at
        ' that point ("" or the last unknown-parameter message). Options parsed before the error
        ' stay set.
        On Error GoTo err_handler

        Dim tmpstring, param_name, param_value As String
        param_name = "" : param_value = ""

        Dim tmpcoll_type_value As colfunction_type
        Dim tmpcoll As Collection
        FromString = ""

        ' get initial "aqt load"
        If HasInitialPart Then
            If Left(OptionString, 10) = "--aqt load" Then
                ' Position 12 is the first character after "--aqt load,". A string with no options
                ' after the prefix leaves an empty list.
                OptionString = Mid(OptionString, 12) ' 12 = just after "--aqt load,"
            Else
                Return ("Not an AQT load spec")
            End If
        End If

        ' Defaults are set before any option is read, so keys left out of the string keep their
        ' default values. ToString leaves out most values that equal these defaults, so the writer
        ' and the reader both depend on SetDefaults. This also replaces colfunctions with a new
        ' collection, so calling FromString again does not add to the old entries.
        SetDefaults()

        ' Values such as tabcols=(a,b), colfunc=(t,"f") and querytext="..." have commas inside
        ' brackets or quotes, so each must come out of this split as one item.
        tmpcoll = splitup_line_coll(OptionString, ",", True, True, True, "", False, False, False, False)

        Dim optstr As String
        For Each optstr In tmpcoll
            split_two(optstr, "=", param_name, param_value, True)
            Select Case param_name

                Case "dbs"
                    dbname = param_value

                Case "tab"
                    Tname = param_value

                Case "tabcols"
                    column_spec = removebrak(param_value)

                Case "tabcols_types"
                    column_spec_types = removebrak(param_value)

                Case "tabcols_lens"
                ' this fragment is no longer used

                Case "tabcols_nulls"
                    column_null = removebrak(param_value)

                Case "nullifblank"
                    nullifblank = (LCase(param_value) <> "n")

                Case "todate"
                    todate = (LCase(param_value) <> "n")

                Case "source"
                    Select Case param_value
                        Case "file"
                            source_type = "F"
                        Case "excel"
                            source_type = "X"
                        Case "table"
                            source_type = "T"
                        Case "query"
                            source_type = "Q"
                    End Select

                Case "loadcols"
                    load_spec = removebrak(param_value)

                Case "loadcols_names"
                    load_spec_names = removebrak(param_value)

                Case "loadcols_types"
                    load_spec_types = removebrak(param_value)

                Case "filename"
                    filename = param_value

                Case "fileheader"
                    fileheader = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "ignoreblank"
                    ignoreblank = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "sdelim"
                    sdelim = batch_delim_decode(param_value)

                Case "fromtab"
                    source_tname = param_value

                Case "fromdbs"
                    source_dbname = param_value

                Case "sheet"
                    sheetname = param_value

                Case "startrow"
                    startrow = Val(param_value)

                Case "numrows"
                    numrows = Val(param_value)

                Case "dupfile"
                    ' ignore empty dupfile - use opt.dupfile
                    If param_value <> "" Then dupfile = param_value

                Case "errorfile"
                    ' ignore empty errorfile - use opt.errorfile
                    If param_value <> "" Then errorfile = param_value

                Case "reportfile"
                    ' ignore empty reportfile - use opt.reportfile
                    If param_value <> "" Then reportfile = param_value

                Case "dupcont"
                    dup_continue = is_yes(param_value)

                Case "dupstopafter"
                    dup_stopafter = Val(param_value)

                Case "dupcommit"
                    dup_commit = is_yes(param_value)

                Case "errcont"
                    If IsNumeric(param_value) Then
                        ' NOTE: old values of 0 & 1 reversed
                        err_continue = Val(param_value) = 1
                    Else
                        err_continue = is_yes(param_value)
                    End If

                Case "errstopafter"
                    err_stopafter = Val(param_value)

                Case "errcommit"
                    err_commit = param_value

                Case "xl_srow"
                    xl_start_row = Val(param_value)

                Case "xl_scol"
                    xl_start_col = Val(param_value)

                Case "xl_erow"
                    xl_end_row = Val(param_value)

                Case "xl_ecol"
                    xl_end_col = Val(param_value)

                Case "xl_native"
                    xl_use_native = is_yes(param_value)

                Case "xl_formatdates"
                    format_dates = is_yes(param_value)

                Case "querytext"
                    param_value = Replace(param_value, "&dquote.", Chr(34))
                    querytext = param_value

                Case "commitrows"
                    rows_before_commit = Val(param_value)

                Case "delim"
                    delim = batch_delim_decode(param_value)

                Case "tabcreate"
                    create_table = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "tabprompt"
                    create_table_prompt = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "tabspace"
                    tablespace_name = param_value

                Case "dbname"
                    database_name = param_value

                Case "tabdrop"
                    drop_table = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "imode"
                    insert_mode = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "umode"
                    update_mode = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "script"
                    gen_script = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "del"
                    delete_contents = (StrComp(param_value, "y", CompareMethod.Text) = 0)

                Case "mode"
                    Mode = load_unformat_mode(param_value)

                Case "pk"
                    update_pk = removebrak(param_value)

                Case "ident"
                    identity_insert = is_yes(param_value)

                Case "commatodec"
                    convert_comma_to_dec = is_yes(param_value)

                Case "xl_readonly"
                    xl_readonly = is_yes(param_value)

                Case "encoding"
                    file_encoding = param_value

                Case "typemapping"
                    type_mapping = removechar(param_value, ControlChars.Quote, False)

                ' colfunctions must already exist. SetDefaults, called above, creates it new.
                Case "colfunc"
                    ' this is a special parameter since it can occur more than once:
                    ' To process this correctly, we actually add each occurance to
                    ' our colfunctions collection
                    Dim tmpstring2 As String
                    tmpstring = "" : tmpstring2 = ""
                    split_two(removebrak(param_value), ",", tmpstring, tmpstring2, True)
                    tmpcoll_type_value = New colfunction_type
                    tmpcoll_type_value.coltype = removechar(tmpstring, Chr(34), False)
                    tmpcoll_type_value.colfunction = removechar(tmpstring2, Chr(34), False)
                    colfunctions.Add(tmpcoll_type_value)

                Case "scanrows"
                    create_scan_rows = Val(param_value)

                Case "fixed"
                    fixed_format = is_yes(param_value)

                Case "fixedfile"
                    fixed_format_control_file = param_value

                Case "fixedstyle"
                    fixed_format_style = param_value

                Case "fixeddata"
                    fixed_format_data_in_control_file = is_yes(param_value)

                Case "fixedtname"
                    fixed_format_tablename_in_control_file = is_yes(param_value)

                Case Else
                    ' Parsing goes on after an unknown name. Only the last unknown name is
                    ' returned, and an empty result means every name was known.
                    FromString = "Unknown parameter: " & param_name

            End Select

        Next
        Return (FromString)

err_handler:
        err_msg_simple("AQTLoadOptions.FromString", Err.Description, OptionString)

    End Function

    ''' <summary>
    ''' Doing_Load_Mult must be set before SetDefaults, because the default file names, source type
    ''' and delete flag depend on it.
    ''' </summary>
    Public Sub New(Optional ByVal DoingLoadMult As Boolean = False)

        Doing_Load_Mult = DoingLoadMult
        SetDefaults()

    End Sub

    Public Function Clone() As Object

        ' MemberwiseClone is shallow. The clone shares the colfunctions and fixed_format_positions
        ' collections and the db object with the original, so adding to a collection in one shows
        ' in the other.
        Return MemberwiseClone()

    End Function

    Public Function GetEncoding() As System.Text.Encoding

        ' The names are not case sensitive. Any other name, including "", returns Nothing, so
        ' callers must handle Nothing. file_encoding must not be Nothing, and SetDefaults sets it
        ' to "".
        Select Case file_encoding.ToLower
            Case "ascii"
                Return System.Text.Encoding.ASCII
            Case "unicode"
                Return System.Text.Encoding.Unicode
            Case "bigendian"
                Return System.Text.Encoding.BigEndianUnicode
            Case "utf8"
                Return System.Text.Encoding.UTF8
            Case "utf7"
                Return System.Text.Encoding.UTF7
            Case "utf32"
                Return System.Text.Encoding.UTF32
            Case Else
                Return Nothing
        End Select

    End Function

    Public ReadOnly Property source_isfile() As Boolean
        Get
            ' True for both delimited files ("F") and Excel ("X"). Table and query sources give
            ' False.
            Return source_type = "F" Or source_type = "X"
        End Get
    End Property

    Private Function fixed_positions_tostring() As String
        ' in the form (col1start:col1end,col2start,col2end ....)
        Dim ans As String = "("
        ' With no positions the result is "()".
        If Not fixed_format_positions Is Nothing Then
            Dim fpp As AQTLoadFixedFormatPositions
            For Each fpp In fixed_format_positions
                ans = concat(ans, fpp.ToString, ",")
            Next
        End If
        ans = ans & ")"
        Return (ans)
    End Function

    ' fixed_get_positions
    ' note - this (for now) only get data from a fixed_format_control_file in the oracle
    ' SQL*Loader style (or rather subset thereof
    ' sets fixed_format_positions & fixed_format positions_file (unless error)
    Friend Sub Fixed_Get_Positions()

        ' With no control file name, the positions collection and file name are left unchanged.
        If fixed_format_control_file = "" Then
            Return
        End If

        Try
            ' The collection is replaced before reading. If the read fails or the file is empty,
            ' callers see an empty collection, not the earlier positions.
            fixed_format_positions = New Collection
            Dim infile As String = read_file(fixed_format_control_file, 0, False, True, False, True, True, "")
            If infile = "" Then
                Exit Try
            End If
            Select Case fixed_format_style
                Case "O"
                    Fixed_Get_Positions_Oracle(infile)
            End Select
            ' Reached only when the file was read and parsed without an exception. An empty file
            ' exits the Try first, so the previous file name is kept. Styles other than "O" record
            ' the file name with no positions.
            fixed_format_positions_file = fixed_format_control_file
        Catch ex As Exception
            err_msg_simple("AQTLO_FGP", ex.Message, "")
        End Try

    End Sub

    Private Sub Fixed_Get_Positions_Oracle(ByVal infile As String)
        ' parse oracle sqlldr control file and get column positions

        Dim ipos, epos As Integer
        ' The first "(" in the file starts the column list. Both ends must be found or no
        ' positions, table name or data start are read.
        ipos = InStr(infile, "(") ' start of column descriptions
        epos = findstring(infile, ipos + 1, outlen, ")", True, "", False, "", False, False)
        If ipos = 0 Or epos = 0 Then
            Exit Sub ' not found
        End If

        Dim firstpart, Inner, lastpart As String
        Dim Inner_coll As Collection
        Dim fpos As AQTLoadFixedFormatPositions
        firstpart = Left(infile, ipos - 1)
        ' Inner is the text strictly between the brackets. firstpart, the text before them, is
        ' where the table name is looked for.
        Inner = Mid(infile, ipos + 1, epos - ipos - 1)
        lastpart = Mid(infile, epos + 1)
        Inner_coll = splitup_line_coll(Inner, ",", True, True, True, "", False, False, False, False)
        Dim colline As String
        ' Example: EMPNO position (1:4) integer external gives colname EMPNO, startpos 1, endpos
        ' 4, datatype "integer external". The first entry lacking a space, "position" or brackets
        ' ends the loop, and the columns before it are kept.
        For Each colline In Inner_coll
            ' format for each column line is: <column name> <position> (<startpos>:<endpos>) <datatype>
            ' find position names
            ipos = findstring(colline, 1, outlen, " ", False, "", False, "", False, False)
            If ipos = 0 Then
                Exit For
            End If
            fpos = New AQTLoadFixedFormatPositions
            fpos.colname = removechar(Left(colline, ipos - 1).Trim, Chr(34), False)

            ' The search starts at the space after the name, so the name itself is never taken as
            ' the "position" keyword.
            ipos = InStr(ipos, colline, "position", CompareMethod.Text)
            If ipos = 0 Then
                Exit For
            End If
            ipos = InStr(ipos, colline, "(", CompareMethod.Text)
            If ipos = 0 Then
                Exit For
            End If
            epos = InStr(ipos, colline, ")", CompareMethod.Text)
            If epos = 0 Then
                Exit For
            End If
            Dim tmpposstr, tmpstart, tmpend As String
            tmpposstr = Mid(colline, ipos + 1, epos - ipos - 1)
            tmpstart = ""
            tmpend = ""
            split_two(tmpposstr, ":", tmpstart, tmpend, True)
            fpos.startpos = Val(tmpstart)
            fpos.endpos = Val(tmpend)
            ' Everything after the closing bracket of the position is taken as the datatype.
            fpos.datatype = Mid(colline, epos + 1).Trim
            fixed_format_positions.Add(fpos)
        Next

        ' now try to get the tablename (only if fixed_format_control_file)
        Dim tmpstring As String
        tmpstring = clean_text(firstpart, 200)
        Dim toks_coll As Collection
        toks_coll = splitup_line_coll(tmpstring, " ", True, True, False, "", False, False, False, False)
        Dim i As Short
        For i = 1 To toks_coll.Count
            ' Tokens are compared in lower case, so INTO TABLE "EMP" gives EMP once the quotes are
            ' removed.
            If toks_coll(i).ToString.ToLower = "into" And i + 1 < toks_coll.Count Then
                If toks_coll(i + 1).ToString.ToLower = "table" Then
                    fixed_format_tablename = toks_coll(i + 2).ToString
                    fixed_format_tablename = removechar(fixed_format_tablename, Chr(34), False)
                    Exit For
                End If
            End If
        Next

        ' now try to get start of data in control file
        fixed_format_datastart = 0
        ' Lines are split on LF only, so CRLF files still give one entry per line.
        toks_coll = splitup_line_coll(infile, vbLf, True, False, False, "", False, False, False, False)
        For i = 1 To toks_coll.Count
            If toks_coll(i).ToString.ToLower.StartsWith("begindata") Then
                fixed_format_datastart = i + 1
                Exit For
            End If
        Next

    End Sub

    Public Function fixed_format_colnames() As String
        ' return a comma delimited column names from fixed_format_positions

        Dim tmpstring As String = ""
        ' fixed_format_positions must be set first, for example by Fixed_Get_Positions. When it is
        ' Nothing, For Each throws here because there is no Try.
        For Each fpos As AQTLoadFixedFormatPositions In fixed_format_positions
            tmpstring = concat(tmpstring, fpos.colname, ",")
        Next
        Return (tmpstring)

    End Function

    Public Function fixed_format_types() As String
        ' return a comma delimited column datatypes from fixed_format_positions

        Dim tmpstring As String = ""
        ' Any exception ends the loop and returns the types gathered so far. With no positions
        ' set, this is "".
        Try
            For Each fpos As AQTLoadFixedFormatPositions In fixed_format_positions
                Dim thistype As String
                thistype = fpos.datatype
                If thistype.ToLower = "char" Then
                    Dim collen As Short
                    ' A char column's length comes from its positions, inclusive at both ends.
                    ' Positions 5 to 14 give char(10).
                    collen = fpos.endpos - fpos.startpos + 1
                    thistype = thistype & "(" & collen & ")"
                End If
                tmpstring = concat(tmpstring, thistype, ",")
            Next
        Catch ex As Exception
        End Try
        Return (tmpstring)

    End Function

End Class
