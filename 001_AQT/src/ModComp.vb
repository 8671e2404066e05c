' Compares database content: single values normalised for numbers and timestamps, row pairs
' matched by key, two schemas' table lists, and two tables' column definitions. The shared
' datacomp_options holds the settings most routines read; compare_data_mult swaps a per-table
' clone into it and restores it afterwards. For each row, compare_row runs first and sets diffcol
' and the gen flags that the grid, report, script and difference-record writers then use.
' compare_data_two_pass reads those semicolon records back and re-fetches each row by key, and the
' last routines copy both result grids into a worksheet.
Imports System.IO
Imports Xceed.Grid

Module ModComp
    'general declarations for all compare-related stuff. Note
    'there is a lot of compare code in ModResults as well

    Public comp As AQTComp
    Public complist As AQTCompList
    Public datacomp_filename As String
    Public objcomp_filename As String
    ''' <summary>
    ''' Shared settings object. numeric_compare, matchnulls, gen_sql_flag, the script-file names and
    ''' the row counters are all read or updated through it by the routines below.
    ''' datacomp_set_defaults creates it when it is Nothing, and compare_data_mult replaces it for
    ''' the length of each table's compare.
    ''' </summary>
    Public datacomp_options As datacomp_options_type
    Public datacomp_options_mult As AQTCompOptionsM
    Public CompExportOptions As CompareExportOptions

    ''' <summary>
    ''' Returns the canonical text of s, used both for comparing and for copying; s is ByVal, so the
    ''' caller's string is untouched. numeric_compare decides when numeric rewriting applies: 0
    ''' never, 1 when either data type is "N", 2 when both are, and 3 whenever s looks numeric.
    ''' Otherwise, "D" in either type selects timestamp rewriting, "I" in both types selects the
    ''' second timestamp form, and matchnulls maps null strings to "". tstamp_len receives the
    ''' rewritten length from the two timestamp branches and stays 0 for the rest.
    ''' </summary>
    Friend Function compare_val(ByVal s As String, ByRef datatype As String, ByRef datatype2 As String, Optional ByRef tstamp_len As Integer = 0, Optional ByVal ignore_diff_in_tstamp_scale As Boolean = False) As String
        'possibly change the value of s dependent on numeric-compare settings
        'this routine is also called during copy-data to change the values to local strings
        Dim dconv As Boolean
        compare_val = s
        ' A Nothing value is returned as Nothing before tstamp_len is reset, so for a missing
        ' value the caller's tstamp_len keeps whatever it held.
        If s Is Nothing Then Return compare_val
        tstamp_len = 0
        Select Case datacomp_options.numeric_compare
            Case 0
                dconv = False
            Case 1
                dconv = datatype = "N" Or datatype2 = "N"
            Case 2
                dconv = datatype = "N" And datatype2 = "N"
            Case 3
                ' In mode 3 the data types are ignored. A numeric-looking value in a character
                ' column is rewritten too, so "1.50" and "1.5" compare equal whatever the column
                ' types.
                If IsNumeric(s) Then dconv = True
        End Select
        ' IsNumeric is tested again because modes 1 and 2 decide from the data types alone. A
        ' non-numeric value in an "N" column falls through to the timestamp and null branches
        ' instead.
        If dconv And IsNumeric(s) Then
            'yes, now change the canonical value if needed
            If Left(s, 1) = "." Then s = "0" & s
            ' A missing leading zero is added, so ".5" and "0.5", or "-.5" and "-0.5", end up as
            ' the same text.
            If Left(s, 2) = "-." Then s = "-0" & Mid(s, 2)
            ' Trailing zeros are stripped only when there is a decimal point and no exponent.
            ' Without the point test, "100" would lose its zeros. With an exponent the trailing
            ' zeros belong to the exponent, and stripping would turn "1.0E10" into "1.0E1".
            ' Example: "12.500" loses two zeros to give "12.5"; "12.000" loses all three and then
            ' the point, giving "12".
            If InStr(s, ".") > 0 And InStr(1, s, "E", CompareMethod.Text) = 0 Then
                Do While True
                    If Right(s, 1) = "0" Then
                        s = Left(s, Len(s) - 1)
                    ElseIf Right(s, 1) = "." Then
                        s = Left(s, Len(s) - 1)
                        Exit Do
                    Else
                        Exit Do
                    End If
                Loop
            End If
            compare_val = s
        ElseIf datatype = "D" Or datatype2 = "D" Then
            'timestamp
            s = Replace(s, ":", ".")
            'get rid of trailing .
            If Right(s, 1) = "." Then s = Left(s, Len(s) - 1)
            'get rid of trailing 0 milliseconds
            If Len(s) = 26 Then
                ' Colons have already become dots, so hh:mm:ss and hh.mm.ss look alike here. Only
                ' the full 26-character form with six fractional digits is checked. A value shaped
                ' YYYY-MM-DD-hh.mm.ss.000000 loses its zero fraction and becomes the 19-character
                ' form, so it matches a value stored without fractions.
                If Right(s, 7) = ".000000" Then
                    s = Left(s, Len(s) - 7)
                End If
            End If
            ' With ignore_diff_in_tstamp_scale, the fraction is dropped whatever its digits, but
            ' only when character 20 is the dot after the seconds. A value of any scale is then
            ' cut to its first 19 characters.
            If Len(s) > 19 And ignore_diff_in_tstamp_scale Then
                If Mid(s, 20, 1) = "." Then
                    s = Left(s, 19)
                End If
            End If
            'also Ora - trailing .00.00.00 for no milliseconds !
            If Len(s) = 19 Then
                ' A 19-character value ending in 00.00.00 carries a zero time. Its last 9
                ' characters (the separator plus the time) are removed, leaving the 10-character
                ' date, so it equals a plain date value.
                If Right(s, 8) = "00.00.00" Then
                    s = Left(s, Len(s) - 9)
                End If
            End If
            ' The Mid statement overwrites character 11 in place. In the 19-character form that is
            ' the separator between date and time, so a dash and a space there compare equal.
            ' Values of 11 characters or fewer are left alone.
            If Len(s) > 11 Then Mid(s, 11, 1) = " "
            compare_val = s
            ' Both timestamp branches report the final length. compare_row uses it to decide
            ' whether values of different scale are cut to a common length.
            tstamp_len = Len(s)
        ElseIf datatype = "I" And datatype2 = "I" Then
            ' This branch runs only when both types are "I". Blanks are trimmed, colons become
            ' dots and a leading plus sign is dropped. Then the same zero-fraction and zero-time
            ' suffixes are removed as in the "D" branch, here without the length checks.
            s = Trim(s)
            s = Replace(s, ":", ".")
            If Left(s, 1) = "+" Then s = Mid(s, 2)
            'this bit is specifically to change Informix DATETIME YEAR TO SECOND
            If Left(s, 1) = "0" And Mid(s, 2, 1) <> " " Then s = Mid(s, 2)
            If Right(s, 7) = ".000000" Then s = Left(s, Len(s) - 7)
            If Right(s, 8) = "00.00.00" Then s = Left(s, Len(s) - 9)
            compare_val = s
            tstamp_len = Len(s)
        ElseIf datacomp_options.matchnulls Then
            ' This is reached only when no numeric or timestamp rewrite applied. With matchnulls
            ' set, a value that isnullstring accepts becomes "", so it compares equal to an empty
            ' value from the other table.
            If isnullstring(s) Then
                compare_val = ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Three-way compare returning -1, 0 or 1. Numeric ordering through Val is used only when the
    ''' numeric_compare mode allows it and both strings pass IsNumeric. Otherwise StrComp runs with
    ''' compare_type, where CompareMethod.Binary is 0 and Text is 1. Example: "10" against "9" gives
    ''' 1 numerically but -1 as binary strings. Any exception yields 1, so failures report
    ''' greater-than rather than equal.
    ''' </summary>
    Friend Function compare_values(ByVal s1 As String, ByVal s2 As String, ByRef datatype As String, ByRef datatype2 As String, ByRef compare_type As Short) As Short
        Dim dconv As Boolean
        Try
            '-1 = less than
            '1 = greater than
            If s1 Is Nothing And s2 Is Nothing Then compare_values = 0 : Exit Function
            ' Unlike compare_val, mode 3 sets dconv without testing the values. The IsNumeric
            ' tests below still keep non-numeric pairs on the string path.
            Select Case datacomp_options.numeric_compare
                Case 0
                    dconv = False
                Case 1
                    dconv = datatype = "N" Or datatype2 = "N"
                Case 2
                    dconv = datatype = "N" And datatype2 = "N"
                Case 3
                    dconv = True
            End Select
            If dconv And IsNumeric(s1) And IsNumeric(s2) Then
                If Val(s1) < Val(s2) Then
                    compare_values = -1
                ElseIf Val(s1) > Val(s2) Then
                    compare_values = 1
                Else
                    compare_values = 0
                End If
            Else
                compare_values = StrComp(s1, s2, compare_type)
            End If
        Catch ex As Exception
            compare_values = 1
        End Try
    End Function

    ''' <summary>
    ''' A string compare after one adjustment: when type1 starts with "dec", a leading "." on either
    ''' value gets a "0" prefix, so ".5" and "0.5" compare as 0. Both checks test type1, so type2
    ''' has no effect. The result is StrComp's -1, 0 or 1 under compare_type.
    ''' </summary>
    Public Function compare_one(ByVal val1 As String, ByRef type1 As String, _
        ByVal val2 As String, ByRef type2 As String, ByRef compare_type As Short) As Short
        If Left(type1, 3) = "dec" Then
            If Left(val1, 1) = "." Then val1 = "0" & val1
        End If
        If Left(type1, 3) = "dec" Then
            If Left(val2, 1) = "." Then val2 = "0" & val2
        End If
        compare_one = StrComp(val1, val2, compare_type)
    End Function

    Public Function unused_compare_datavals(ByRef v1 As String, ByRef v2 As String, ByRef dtype As String, ByRef compare_type As Short) As Short
        'v1, v2 are canonical values, dtype is data-type
        ' A missing value sorts after any present value, and two missing values are equal.
        If v1 Is Nothing Then
            If v2 Is Nothing Then
                unused_compare_datavals = 0
            Else
                unused_compare_datavals = 1
            End If
        Else
            If v2 Is Nothing Then
                unused_compare_datavals = -1
            Else
                ' Val reads up to the first character it cannot use, so "12abc" compares as 12 and
                ' a value with no leading number compares as 0.
                Select Case dtype
                    Case "N"
                        'only compare numbers after converting them
                        If Val(v1) < Val(v2) Then
                            unused_compare_datavals = -1
                        Else
                            If Val(v1) > Val(v2) Then
                                unused_compare_datavals = 1
                            Else
                                unused_compare_datavals = 0
                            End If
                        End If
                    Case Else
                        'everything else compare as a string and hope this gets it into the right order.
                        unused_compare_datavals = StrComp(v1, v2, compare_type)
                End Select
            End If
        End If

    End Function

    ''' <summary>
    ''' Creates the shared options object on first use and reuses it afterwards. Initialize always
    ''' runs before SetDefaults, on the same object.
    ''' </summary>
    Public Sub datacomp_set_defaults()
        'reset all settings to default

        If datacomp_options Is Nothing Then datacomp_options = New datacomp_options_type(False)

        datacomp_options.Initialize()
        datacomp_options.SetDefaults()
    End Sub

    ''' <summary>
    ''' Parses an option string into the shared datacomp_options and returns FromString's result
    ''' unchanged. datacomp_save_settings produces such text with To_String(False). datacomp_options
    ''' must already exist, for example through datacomp_set_defaults.
    ''' </summary>
    Public Function datacomp_set_options(ByRef s As String) As String

        datacomp_set_options = datacomp_options.FromString(s)

    End Function

    ''' <summary>
    ''' Second pass of a two-pass compare. Each record in diff_file_in has its key split into
    ''' parameter values, and the row is fetched from each table with sql(0) and sql(1). compare_row
    ''' then runs again, and the grids, report, resync script and diff_file_out are updated. Returns
    ''' "" or an error text. numdiff comes in as the first-pass difference count, used in progress
    ''' text, and goes out as the number still differing; it is unchanged when the pass fails.
    ''' numrowsread, fetch1 and fetch2 are ByVal, so they are local counters.
    ''' </summary>
    Public Function compare_data_two_pass(ByVal diff_file_in As String, ByVal diff_file_out As String, _
        ByVal do_report As Boolean, _
        ByVal frpt As StreamWriter, _
        ByVal xg0 As GridControl, ByVal xg1 As GridControl, _
        ByVal db() As AQTDatabase, ByVal sql() As String, _
        ByVal numcols As Short, ByVal num_pkcols As Short, ByVal pkcols(,) As Short, _
        ByVal num_results_cols1 As Short, ByVal num_results_cols2 As Short, _
        ByVal compare_type As Short, _
        ByVal diffcol() As Boolean, _
        ByVal delim() As String, _
        ByVal compcols(,) As Short, ByVal slotno() As Short, ByVal stat As System.Windows.Forms.ToolStripStatusLabel, _
        ByVal ca As Button, _
        ByRef numdiff As Integer, _
        Optional ByVal numrowsread As Integer = 0, _
        Optional ByVal fetch1 As Integer = 0, _
        Optional ByVal fetch2 As Integer = 0) As String

        'this procedure does the second pass of a two-pass compare. The first pass works briskly through the sort order, reporting differences in row order.
        '
        'the first pass writes a difference file, with semicolon-delimited records of key; rownumber-1; rownumber-2; difference description
        '
        'in the second pass, the difference file is read, each row is fetched again from both tables by its key
        'and differences re-evaluated
        '
        'fiddly, but gets the best of both worlds. Hurrah!
        Dim sqlok As Boolean
        Dim reexec_flag As Boolean
        Dim do_gen As Boolean
        ' Unexpected runtime errors jump to L0. L0 records Err.Description as the result and goes
        ' straight to exit_now for cleanup, skipping the report summary.
        On Error GoTo L0

        Dim aborted As Boolean
        Dim diff As String
        Dim diff2 As String
        Dim difflist As Collection
        Dim fw As StreamWriter
        Dim fwb(3) As StreamWriter
        Dim gen_delete, gen_insert, gen_update As Boolean
        Dim fwbi As Integer
        Dim m_rec As String
        Dim diffline(3) As String
        Dim exportbatch(1) As String
        diff = Nothing
        diff2 = Nothing
        Dim key1 As String
        Dim procname As String
        Dim reportstatus As String
        Dim numdifferent, recs_no_pk, recs_with_data As Long
        Dim is_further1, is_further2 As Boolean
        Dim dbasql1, dbasql2 As aqtdbinterface.aqtquery
        Dim sqlerr As String
        Dim recno1, recno2 As Long
        Dim status As String = Nothing
        sqlerr = ""
        numrowsread = 0
        recs_with_data = 0
        recs_no_pk = 0
        fetch1 = 0
        fetch2 = 0
        gen_insert = False
        gen_delete = False
        gen_update = False
        Dim errmsg, statmsg As String
        Dim rsrow1(), rsrow2() As String
        Dim not_single_aqt_db As Boolean
        Dim timerstart As Single = CSng(DateAndTime.Timer)
        compare_data_two_pass = ""
        aborted = False
        numdifferent = 0
        dbasql1 = Nothing
        dbasql2 = Nothing
        procname = "compare_data_two_pass"
        statmsg = StrDup(60, "-")
        Dim TimePassed As Single
        Dim sqltext1, sqltext2 As String
        Dim twostep As Boolean
        Dim row As Xceed.Grid.DataRow

        If dbug Then
            Call mod_trace(procname, diff_file_in)
        End If
        fw = Nothing
        exportbatch(0) = ""
        exportbatch(1) = ""
        m_rec = ""
        ' Row buffers are indexed from 1 to numcols, the column numbers used by compcols and
        ' pkcols.
        ReDim rsrow1(numcols)
        ReDim rsrow2(numcols)

        ' The cancel button is enabled only while the pass runs; exit_now, which every exit path
        ' passes through, disables it again.
        If ca IsNot Nothing Then
            ca.Enabled = True
        End If

        ' Grids are hidden while rows are rewritten one by one, and shown after the loop. xg0 and
        ' xg1 are expected to be both present or both Nothing, since only xg0 is tested.
        If xg0 IsNot Nothing Then
            xg0.Visible = False
            xg1.Visible = False
        End If

        'for now just read the first pass file and process it again.....
        difflist = read_file_lines(diff_file_in)

        ' With no records, nothing is fetched or opened. exit_loop then writes a complete report
        ' with zero rows read, and numdiff becomes 0.
        If difflist.Count = 0 Then GoTo exit_loop

        ' diff_file_out is opened fresh (append False). It receives only rows that still differ,
        ' in the same record layout as the input.
        errmsg = file_open(fw, diff_file_out, False, opt.do_unicode.value)
        If errmsg <> "" Then
            compare_data_two_pass = errmsg
            GoTo exit_loop
        End If

        ' Index 0 is the combined script, opened unless both gen_sepfiles and gen_sepfiles_only
        ' are set. Indexes 1 to 3 are the separate update, insert and delete files that
        ' compare_gen_sql_changes fills from msgs(1..3). Any file that fails to open ends the pass
        ' with its message.
        If datacomp_options.gen_sql_flag <> 0 Then
            'set up change-log files for sql output
            If Not (datacomp_options.gen_sepfiles And datacomp_options.gen_sepfiles_only) Then
                errmsg = file_open(fwb(0), datacomp_options.actual_gen_filename(0), datacomp_options.appendmode, opt.do_unicode.value)
                If errmsg <> "" Then compare_data_two_pass = errmsg : GoTo exit_loop
            End If
            If datacomp_options.gen_sepfiles Then
                For fwbi = 1 To 3
                    errmsg = file_open(fwb(fwbi), datacomp_options.actual_gen_filename(fwbi), datacomp_options.appendmode, opt.do_unicode.value)
                    If errmsg <> "" Then compare_data_two_pass = errmsg : GoTo exit_loop
                Next
            End If

        End If

        ' When db(0) has aqt_type "M" and Equals reports both database entries as the same, each
        ' record gets a fresh do_sql_new call instead of a re-execute. The flag is also passed
        ' into do_sql_new.
        not_single_aqt_db = db(0).aqt_type = "M" And Equals(db(0), db(1))

        ' Each record is one first-pass difference. m_rec keeps the last record, so an error trace
        ' shows where the pass stopped.
        For Each m_rec In difflist
            numrowsread = numrowsread + 1
            'split it into key, rownumbers and difference
            Call splitup_line_simple(m_rec, ";", 3, diffline, False, False, True, False, "", False, False, False)
            ' diffline(1) is the key, and diffline(2) and (3) are the row numbers in the two
            ' grids. Double quotes are stripped from the key, which is then split on commas into
            ' sql_parms_value(1..num_pkcols). Example: the record 5,x;3;7;Rows are different;
            ' gives parameters 5 and x and row numbers 3 and 7.
            key1 = removechar(diffline(1), Chr(34), False)
            recno1 = Val(diffline(2))
            recno2 = Val(diffline(3))
            ' The shared parameter array must hold one slot per key column before the split writes
            ' into it.
            If num_pkcols > odbc_parms_count Then
                Call resize_parms(num_pkcols)
            End If

            '2008-09-11 we re-read the pk query for each row - main reason
            'is that DB2/400 passes a massive (2mb?) buffer out on the first row -
            'on that basis we need to disallow multiple outstanding sql

            Call splitup_line_simple(key1, ",", num_pkcols, sql_parms_value, False, False, False, False, "", False, False, False)

            For fwbi = 1 To num_pkcols
                sql_parms_value(fwbi) = replace_adm_strings(sql_parms_value(fwbi))
            Next

            ' DoEvents lets the cancel button set the shared abort flag between rows; the flag is
            ' checked straight after.
            DoEvents()

            If abort Then GoTo abort_now

            ' A new query is run on the first record, on every record when not_single_aqt_db is
            ' set, and on every record when parameterized queries are off. With parameters on,
            ' later records re-execute the same query object with the new sql_parms_value. With
            ' them off, compare_replace_parms writes the key values into the ? markers as literals
            ' each time.
            If numrowsread = 1 Or not_single_aqt_db Or Not datacomp_options.twopass_use_parameterized_query Then
                If datacomp_options.twopass_use_parameterized_query Then
                    sqltext1 = sql(0)
                Else
                    sqltext1 = compare_replace_parms(db(0), sql(0), sql_parms_value, num_pkcols, pkcols, 0, slotno(0))
                End If

                Call do_sql_new(db(0), sqltext1, datacomp_options.maxrows, 10000, Nothing, "P", sqlok, sqlerr, num_results_cols1, _
                    False, stat, ca, _
                    dbasql1, True, False, False, True, True, Nothing, Nothing, True, True, 1, not_single_aqt_db, 1, _
                    False, False, True, False, True, datacomp_options.compare_blobs, False, False, Nothing, False, False, Nothing, "", _
                    Nothing, Nothing, Nothing, Nothing, Nothing, "")
                ' The error text names the failing table and lists the key values, so the row can
                ' be found.
                If Not sqlok Then
                    compare_data_two_pass = "Error reading table1: " & sqlerr & " pk=" & delimited_list(sql_parms_value, ",", num_pkcols, False)
                    GoTo exit_loop
                End If
            Else
                Call do_sql_reexecute(dbasql1, sqlok, sqlerr, reexec_flag, sql_parms_value, "")
                If Not sqlok Then
                    ' A truncation error during re-execution is not fatal. rc is set to not-found
                    ' and control jumps past the fetch to close the statement, so the row counts
                    ' as missing from table 1 on this pass. rc is shared state that both this
                    ' branch and the fetch write.
                    If InStr(sqlerr, "truncat") > 0 Then
                        'a truncation error: treat the row as not found
                        rc = SQL_NO_DATA_FOUND
                        GoTo exit_while
                    End If
                    compare_data_two_pass = sqlerr
                    GoTo exit_loop
                End If
            End If

            ' FetchOne reads one row into rsrow1. Right-trimming follows the global right_trim
            ' option, and blob columns are fetched only when compare_blobs is set.
            rc = dbasql1.FetchOne(rsrow1, 10000, Nothing, True, False, datacomp_options.compare_blobs, False, False, opt.right_trim.value, "", "", "", False, False)

            ' SQL_SUCCESS means the row was found, and SQL_NO_DATA_FOUND means the key no longer
            ' exists. Any other code aborts the pass with the shared Module1.errmsg text.
            If rc <> SQL_SUCCESS And rc <> SQL_NO_DATA_FOUND Then
                compare_data_two_pass = Module1.errmsg
                GoTo exit_loop
            End If
' The statement is closed after each fetch, found or not, before the second table is queried, so
' only one statement is open at a time.
exit_while:
            Call dbasql1.CloseStmt()

            ' is_further1 is True only when a row came back; fetch1 counts the rows found in table
            ' 1.
            is_further1 = rc = SQL_SUCCESS
            If is_further1 Then fetch1 += 1

            If numrowsread = 1 Or not_single_aqt_db Or Not datacomp_options.twopass_use_parameterized_query Then
                ' When both sides use the same database object of type "E" that has a
                ' logon_database, set_sqlserver_database is called before the table-2 query runs
                ' on that same object.
                If Equals(db(0), db(1)) And db(0).aqt_type = "E" And db(0).logon_database <> "" Then
                    Call set_sqlserver_database(db(0))
                End If

                If datacomp_options.twopass_use_parameterized_query Then
                    sqltext2 = sql(1)
                Else
                    sqltext2 = compare_replace_parms(db(1), sql(1), sql_parms_value, num_pkcols, pkcols, 1, slotno(1))
                End If

                Call do_sql_new(db(1), sqltext2, datacomp_options.maxrows, 10000, Nothing, "P", sqlok, sqlerr, num_results_cols2, _
                    False, stat, ca, _
                    dbasql2, True, False, False, True, True, Nothing, Nothing, True, True, 2, not_single_aqt_db, 1, _
                    False, False, True, False, True, datacomp_options.compare_blobs, False, False, Nothing, False, False, Nothing, "", _
                    Nothing, Nothing, Nothing, Nothing, Nothing, "")
                If Not sqlok Then
                    compare_data_two_pass = "Error reading table2: " & sqlerr & " pk=" & delimited_list(sql_parms_value, ",", num_pkcols, False)
                    GoTo exit_loop
                End If

            Else
                Call do_sql_reexecute(dbasql2, sqlok, sqlerr, reexec_flag, sql_parms_value, "")
                If Not sqlok Then
                    If InStr(sqlerr, "truncat") > 0 Then
                        'a truncation error: treat the row as not found
                        rc = SQL_NO_DATA_FOUND
                        GoTo exit_while2
                    End If
                    compare_data_two_pass = sqlerr
                    GoTo exit_loop
                End If
            End If

            rc = dbasql2.FetchOne(rsrow2, 10000, Nothing, True, False, datacomp_options.compare_blobs, False, False, opt.right_trim.value, "", "", "", False, False)

            If rc <> SQL_SUCCESS And rc <> SQL_NO_DATA_FOUND Then
                compare_data_two_pass = Module1.errmsg
                GoTo exit_loop
            End If
exit_while2:
            Call dbasql2.CloseStmt()
            ' The same found/not-found rule as for table 1 applies. The pair of flags decides in
            ' compare_row whether the row is in both tables, one, or neither.
            is_further2 = rc = SQL_SUCCESS
            If is_further2 Then fetch2 += 1

            ' compare_row sets status to ok, notok, tab1, tab2 or none. It writes the summary into
            ' diff and per-column detail into diff2, marks diffcol, and sets at most one of the
            ' gen flags.
            Call compare_row(is_further1, is_further2, rsrow1, rsrow2, numcols, compcols, _
                        slotno, compare_type, diffcol, diff, diff2, status, gen_insert, gen_delete, _
                        gen_update, datacomp_options.ignore_diff_in_tstamp_scale)

            ' Three counters: ok rows now match, none rows were found in neither table (counted in
            ' recs_no_pk), and every other status counts as still different.
            If status = "ok" Then
                recs_with_data = recs_with_data + 1
            Else
                If status = "none" Then
                    recs_no_pk = recs_no_pk + 1
                Else
                    numdifferent = numdifferent + 1
                End If
            End If

            ' recno1 and recno2 are the grid row indexes from the first pass, so the same grid
            ' rows are rewritten in place rather than new rows being added.
            If xg0 IsNot Nothing Then
                Call compare_row_write_grid(xg0, xg1, is_further1, is_further2, rsrow1, rsrow2, _
                    CShort(tabinfo(slotno(0)).cols.Count), CShort(tabinfo(slotno(1)).cols.Count), compcols, diffcol, CInt(recno1), CInt(recno2), status, True)
            End If

            ' Only rows that still differ or are missing go to the report, each with its key and
            ' column detail.
            If do_report And (status <> "ok") Then
                errmsg = compare_row_report(frpt, diff, key1, diff2)
                If errmsg <> "" Then
                    compare_data_two_pass = errmsg
                    GoTo exit_loop
                End If
            End If

            ' compare_row sets at most one of the three flags for a row. do_gen therefore takes
            ' the matching per-kind option: gen_deletes, gen_inserts or gen_updates.
            If datacomp_options.gen_sql_flag <> 0 Then
                'generate sql-resync script from the second pass results
                If gen_delete Then do_gen = datacomp_options.gen_deletes
                If gen_insert Then do_gen = datacomp_options.gen_inserts
                If gen_update Then do_gen = datacomp_options.gen_updates

                If do_gen Then
                    twostep = False
                    ' With updates-as-delete-insert, an update becomes two statements. The first
                    ' call below is switched to a delete built from the key, and twostep makes a
                    ' second call that emits only the insert of the source row's values.
                    If datacomp_options.gen_updates_as_delete_insert And gen_update Then
                        gen_update = False : gen_delete = True : twostep = True
                    End If

                    ' The first grid's row is passed so compare_gen_sql_changes can append the
                    ' generated statement to its Tag; without grids, no Tag is kept.
                    If xg0 IsNot Nothing Then
                        row = xg0.DataRows(CInt(recno1))
                    Else
                        row = Nothing
                    End If
                    ' exportbatch holds the cached insert column lists per target table. It lives
                    ' for the whole pass, so each list is built on the first insert only.
                    errmsg = compare_gen_sql_changes(fwb, gen_delete, gen_update, gen_insert, exportbatch, rsrow1, rsrow2, num_pkcols, pkcols, db, _
                        slotno, numcols, compcols, num_results_cols1, num_results_cols2, diffcol, delim, row)

                    If twostep Then
                        errmsg = compare_gen_sql_changes(fwb, False, False, True, exportbatch, rsrow1, rsrow2, num_pkcols, pkcols, db, _
                                            slotno, numcols, compcols, num_results_cols1, num_results_cols2, diffcol, delim, row)

                    End If

                    If errmsg <> "" Then
                        compare_data_two_pass = errmsg
                        GoTo exit_loop
                    End If
                End If
            End If

            'only write diff-record if the row still differs
            If status <> "ok" Then
                ' Each still-different row is written again through compare_row_diff, in the input
                ' layout, so diff_file_out can feed another second pass.
                errmsg = compare_row_diff(fw, CInt(recno1), CInt(recno2), key1, diff)
                If errmsg <> "" Then
                    compare_data_two_pass = errmsg
                    GoTo exit_loop
                End If
            End If

            ' Progress is shown every 10 records. Example: 50 records in 2.5 seconds shows 20
            ' rows/sec against numdiff as the total.
            If numrowsread Mod 10 = 0 And stat IsNot Nothing Then
                'report on progress
                TimePassed = CSng(DateAndTime.Timer - timerstart)
                ' Guards the rate division: an elapsed time of zero is replaced by 0.1 seconds.
                If TimePassed = 0 Then TimePassed = 0.1!

                stat.Text = "Compare 2nd pass processed " & _
                    numrowsread & " of " & numdiff & _
                    ". Rows now OK=" & recs_with_data & _
                    ". Elapsed=" & format_elapsed(TimePassed) & _
                    " secs (" & Int(numrowsread / TimePassed) & " rows/sec). "

            End If
            DoEvents()
            If abort Then GoTo abort_now

        Next

exit_loop:
        ' An abort sets the result text here, so the block below treats it like an error.
        If aborted Then compare_data_two_pass = "Compare 2nd pass aborted after " & numrowsread & _
            " of " & numdiff & " rows."

        ' On any failure the report gets the message plus "Compare aborted". numdifferent is reset
        ' to the incoming numdiff, so the caller's difference count is left as it was.
        If compare_data_two_pass <> "" Then
            reportstatus = compare_data_two_pass & ". Compare aborted"
            If do_report Then
                errmsg = file_write(frpt, reportstatus)
            End If
            numdifferent = numdiff
            If dbug Then Call mod_trace(procname, compare_data_two_pass, CStr(numrowsread), m_rec)
        End If

        If Not (xg0 Is Nothing) Then
            xg0.Visible = True
            xg1.Visible = True
        End If

        '2009-06-21 Only do two-pass report stuff if doing a report
        If do_report Then
            ' This summary runs only when a report is wanted. It records aborted or complete, rows
            ' read, elapsed time and rate, and how many rows now compare OK.
            If aborted Then
                reportstatus = "aborted"
            Else
                reportstatus = "complete"
            End If
            TimePassed = CSng(DateAndTime.Timer - timerstart)
            If TimePassed = 0 Then TimePassed = 0.1!

            reportstatus = "Compare 2nd pass " & reportstatus & _
            ". Rows Read=" & numrowsread & _
            ". Elapsed=" & format_elapsed(TimePassed) & _
            " secs (" & Int(numrowsread / TimePassed) & " rows/sec). "

            reportstatus = reportstatus & vbCrLf & "Number of rows which now compare OK: " & recs_with_data
            ' recs_no_pk counts rows found in neither table on this pass. Every record came from
            ' the first pass, so such rows get a warning.
            If recs_no_pk > 0 Then
                reportstatus = reportstatus & _
                        vbCrLf & "***Warning: " & recs_no_pk & " rows were not present in either table. "
                reportstatus = reportstatus & _
                        "This is an unusual situation and could indicate that some data has been deleted between the two passes, or that there is a technical problem within AQT"
            End If
            reportstatus = statmsg & vbCrLf & reportstatus

            errmsg = file_write(frpt, reportstatus)
            If errmsg <> "" Then
                compare_data_two_pass = errmsg
                GoTo exit_now
            End If
        End If

        ' Reached only after the summary is written, or when no report is wanted. A failed report
        ' write jumps past it to exit_now, and numdiff stays as passed in.
        numdiff = CInt(numdifferent)

exit_now:
        ' Cleanup shared by every exit. Both query objects are closed and released, the cancel
        ' button is disabled, all four script writers are closed when scripts were generated, and
        ' the difference file is closed.
        If Not (dbasql1 Is Nothing) Then
            dbasql1.CloseQuery("CompData3", True) : dbasql1 = Nothing
        End If
        If Not (dbasql2 Is Nothing) Then
            dbasql2.CloseQuery("CompData4", True) : dbasql2 = Nothing
        End If
        If ca IsNot Nothing Then
            ca.Enabled = False
        End If
        If datacomp_options.gen_sql_flag <> 0 Then
            For fwbi = 0 To 3
                file_close(fwb(fwbi))
            Next
        End If

        file_close(fw)
        difflist.Clear()

        Exit Function

' Abort sets the flag and reuses the normal exit path, so partial counts are reported and files
' are closed.
abort_now:
        aborted = True
        GoTo exit_loop

L0:
        ' An error here goes to exit_now, which closes the output files and the two queries and
        ' disables the cancel button.
        Call err_msg_simple(procname, Err, "")
        ' Err.Description becomes the result. Control skips exit_loop, so no report line is
        ' written for this error and numdiff is not updated.
        compare_data_two_pass = Err.Description
        GoTo exit_now
    End Function

    ''' <summary>
    ''' Returns an empty string and uses none of its arguments.
    ''' </summary>
    Public Function compare_data_old(ByRef bat_mode As Boolean, ByRef compare_rc As Short, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, _
        ByRef xg0 As GridControl, ByRef xg1 As GridControl) As String

        compare_data_old = ""
    End Function

    ''' <summary>
    ''' Byte-for-byte comparison of two files. Returns "" when they match, including two empty
    ''' files; otherwise it returns a message with both sizes or with the first differing position.
    ''' fsize receives the common size only when the sizes agree. Example: files of 5 and 7 bytes
    ''' return "Files are different size (5,7)" without being opened.
    ''' </summary>
    Public Function compare_files(ByRef f1 As String, ByRef f2 As String, ByRef fsize As Integer) As String
        'returns a message if they do not compare - or NULL
        Dim bytes1(), bytes2() As Byte

        Dim fs1 As System.IO.FileStream = Nothing
        Dim fs2 As System.IO.FileStream = Nothing

        Dim numx1, numx2 As Integer
        Dim s1, s2 As String

        Dim bytepos As Integer
        Dim file1size, file2size As Integer
        Dim gotdata As Boolean
        Dim chardiff As Integer

        Try

            s1 = "" : s2 = ""
            bytepos = 0

            numx1 = 0 : numx2 = 0 : gotdata = False : file1size = 0 : file2size = 0 : chardiff = 0

            compare_files = ""

            file1size = FileSize(f1)

            file2size = FileSize(f2)

            If file1size <> file2size Then
                compare_files = "Files are different size (" & file1size & "," & file2size & ")"
                GoTo exit_now
            End If

            fsize = file1size
            ' Two files of zero size need no reading and count as identical.
            If file1size = 0 Then GoTo exit_now

            bytepos = 0

            fs1 = New FileStream(f1, FileMode.Open, FileAccess.Read)
            fs2 = New FileStream(f2, FileMode.Open, FileAccess.Read)

            ' Reads go in chunks of at most 100000 bytes, so memory use is bounded whatever the
            ' file size.
            If file1size > 100000 Then
                file1size = 100000
            End If

            ' ReDim gives file1size+1 elements, one more than each Read asks for.
            ReDim bytes1(file1size)
            ReDim bytes2(file1size)

            init_array_byte(bytes1)
            init_array_byte(bytes2)


            gotdata = False
            bytepos = 0
            Do While Not gotdata
                ' Both streams read the same chunk size, so files of equal size stay in step chunk
                ' by chunk.
                numx1 = fs1.Read(bytes1, 0, file1size)
                numx2 = fs2.Read(bytes2, 0, file1size)
                If numx1 > 0 Then
                    ' ISO-8859-1 maps each byte to exactly one character, so string equality
                    ' matches byte equality. Left trims the decoded buffer to the bytes actually
                    ' read, dropping stale bytes left over from an earlier, longer chunk.
                    s1 = Left(System.Text.Encoding.GetEncoding("iso-8859-1").GetString(bytes1), numx1)
                Else
                    gotdata = True : s1 = ""
                End If
                If numx2 > 0 Then
                    s2 = Left(System.Text.Encoding.GetEncoding("iso-8859-1").GetString(bytes2), numx2)
                Else
                    gotdata = True : s2 = ""
                End If
                If StrComp(s1, s2) <> 0 Then
                    ' The scan looks for the first differing index from 1 upward. The reported
                    ' position adds bytepos, the bytes consumed by earlier chunks.
                    For chardiff = 1 To numx1
                        If bytes1(chardiff) <> bytes2(chardiff) Then
                            Exit For
                        End If
                    Next
                    compare_files = "Files are different at byte " & (bytepos + chardiff)
                    gotdata = True
                End If
                bytepos = bytepos + numx1
            Loop
        Catch ex As Exception
            compare_files = "Error processing files " & Err.Description
        Finally
            ' Finally closes whichever streams were opened, including when the sizes differed or
            ' an exception occurred.
            If fs1 IsNot Nothing Then fs1.Close()
            If fs2 IsNot Nothing Then fs2.Close()
        End Try

exit_now:

        Exit Function

    End Function

    ''' <summary>
    ''' Same contract as compare_files: "" for a match, a size message otherwise, fsize set only
    ''' when the sizes agree, and errors turned into a message through L0.
    ''' </summary>
    Public Function compare_files_old(ByRef f1 As String, ByRef f2 As String, ByRef fsize As Integer) As String
        'returns a message if they do not compare - or NULL
        On Error GoTo L0
        Dim bytes1(), bytes2() As Byte

        Dim fs1 As Integer = 0
        Dim fs2 As Integer = 0

        Dim numx1, numx2 As Integer
        Dim s1 As String = ""
        Dim s2 As String = ""

        Dim bytepos As Integer
        Dim file1size, file2size As Integer
        Dim gotdata As Boolean
        Dim chardiff As Integer

        bytepos = 0

        numx1 = 0 : numx2 = 0 : gotdata = False : file1size = 0 : file2size = 0 : chardiff = 0

        compare_files_old = ""

        file1size = FileSize(f1)

        file2size = FileSize(f2)

        If file1size <> file2size Then
            compare_files_old = "Files are different size (" & file1size & "," & file2size & ")"
            Exit Function
        End If

        fsize = file1size
        If file1size = 0 Then Exit Function

        If fs1 = -1 Then
            compare_files_old = "Unable to open " & f1
            Exit Function
        End If
        If fs2 = -1 Then
            compare_files_old = "Unable to open " & f2
            Exit Function
        End If

        bytepos = 0

        If file1size > 100000 Then
            file1size = 100000
        End If

        ReDim bytes1(file1size)
        ReDim bytes2(file1size)

        init_array_byte(bytes1)
        init_array_byte(bytes2)


        gotdata = False
        bytepos = 0
        Do While Not gotdata

            If numx1 > 0 Then
                s1 = Left(System.Text.Encoding.Unicode.GetString(bytes1), numx1)
            Else
                gotdata = True : s1 = ""
            End If
            If numx2 > 0 Then
                s2 = Left(System.Text.Encoding.Unicode.GetString(bytes2), numx2)
            Else
                gotdata = True : s2 = ""
            End If
            If StrComp(s1, s2) <> 0 Then
                For chardiff = 1 To numx1
                    If bytes1(chardiff) <> bytes2(chardiff) Then
                        Exit For
                    End If
                Next
                compare_files_old = "Files are different at byte " & bytepos & chardiff
                gotdata = True
            End If
            bytepos = bytepos + numx1
        Loop
        Exit Function

L0:
        compare_files_old = "Error processing files " & Err.Description
        Exit Function

    End Function

    ''' <summary>
    ''' Returns the 1-based position of the first differing character, or 0 when the values are
    ''' identical. match_case selects Binary or Text comparison per character. Example: "abcd" and
    ''' "abXd" give 3. "abc" and "abcde" give 4, one past the shorter value. With match_case False,
    ''' "ABC" and "abc" give 0.
    ''' </summary>
    Public Function compare_vals(ByRef val1 As String, ByRef val2 As String, Optional ByRef match_case As Boolean = True) As Integer
        'finds first difference between 2 values
        'returns position of first different char or
        'returns 0 if they are identical
        Dim df As Integer = 0
        Dim i As Integer
        Dim l1, l2, minlen As Integer
        Dim matchmode As Short

        l1 = Len(val1) : l2 = Len(val2)

        If match_case Then
            matchmode = CompareMethod.Binary
        Else
            matchmode = CompareMethod.Text
        End If

        minlen = minL(l1, l2)
        ' Loops only over minlen characters, so neither value is read past its end; a difference
        ' in length is handled after the loop.
        For i = 1 To minlen
            If StrComp(Mid(val1, i, 1), Mid(val2, i, 1), matchmode) <> 0 Then
                compare_vals = i : Exit Function
            End If
        Next

        If l1 > l2 Then df = l2 + 1
        If l1 < l2 Then df = l1 + 1

        compare_vals = df

    End Function

    ''' <summary>
    ''' Returns the shared options as text through To_String(False); datacomp_set_options reads such
    ''' text back through FromString.
    ''' </summary>
    Public Function datacomp_save_settings() As String
        'build all the settings into an ini file section
        datacomp_save_settings = datacomp_options.To_String(False)
    End Function


    ''' <summary>
    ''' Compares the table lists of two schemas. Both lists are fetched, through a catalog query or
    ''' the ODBC table catalog, then sorted and merged, so each name is reported as only in schema
    ''' 1, only in schema 2, or in both. Names in both are compared by column count or, with
    ''' compcols, column by column through do_tables_compare_Net. Results go to a tab-separated file
    ''' when bat_mode is set and to grid xg otherwise. Only differences are listed unless reportall
    ''' is set.
    ''' </summary>
    Public Sub do_tablist_compare(ByRef aqtdbobj1 As AQTDatabase, ByRef query1 As String, ByRef schema1 As String, ByRef filt As String, _
                        ByRef aqtdbobj2 As AQTDatabase, ByRef query2 As String, ByRef schema2 As String, _
                        ByRef dbname2 As String, _
                        ByRef compcols As Boolean, _
                        ByRef compbycol As Boolean, _
                        ByRef ca As Button, _
                        ByRef stat As ToolStripStatusLabel, _
                        ByRef bat_mode As Boolean, ByRef fn As String, ByRef frepl As Boolean, ByRef reportall As Boolean, _
                        ByRef xg As GridControl)

        'read a list of tables from both schema1 and schema2, compare and return differences. Optionally compare the columns too.

        Dim col_status(4) As Short
        On Error GoTo L1

        Dim col1cols, col2cols, status_word As String
        Dim more1, more2, filter, end1, end2 As Boolean
        Dim currcol As Short
        Dim show_prg As Boolean
        Dim printstring As String
        Dim statmsg As String
        Dim numrows1, numrows2 As Short
        Dim tablistnum, diffnum As Integer
        Dim recsread1, recsread2 As Boolean
        Dim outtab1, outtab2 As Boolean
        Dim ok As Boolean
        Dim qtype1, qtype2 As String
        Dim errtext As String
        Dim gridrow As Integer = 0
        currcol = 0
        outtab1 = False
        outtab2 = False
        errtext = ""
        Dim tstatus As String
        Dim colcount As String
        Dim compare_result As Short
        Dim tablistsql1 As String = ""
        Dim tablistsql2 As String = ""
        colcount = ""
        Dim atstatus As Boolean
        Dim col1name As String = ""
        Dim col2name As String = ""
        col1cols = ""
        col2cols = ""
        end1 = False
        end2 = False
        printstring = ""
        statmsg = ""
        status_word = ""
        ok = False
        Dim row1, row2 As Integer
        Dim coll1, coll2 As Collection
        Dim schema_comp1, schema_comp2, tabname As String
        Dim use_odbc1 As Boolean = False
        Dim use_odbc2 As Boolean = False
        schema_comp1 = ""
        schema_comp2 = ""
        tabname = ""
        Dim fnum As Short = 0
        tablistnum = 0
        diffnum = 0
        tstatus = ""
        numrows1 = 0
        numrows2 = 0
        recsread1 = False
        recsread2 = False
        atstatus = False
        qtype1 = ""
        qtype2 = ""
        compare_result = 0
        show_prg = False
        Dim text1, text2 As String
        Dim dr As Xceed.Grid.DataRow

        Call init_array_int(col_status)
        coll1 = Nothing
        coll2 = Nothing
        row1 = 0
        row2 = 0
        more1 = True
        more2 = True
        errmsg = ""

        ' filt counts as a filter only when it is non-empty; the literal text "Filter objects" is
        ' also ignored later.
        filter = Len(filt) > 0

        ' Resets the shared abort flag that the merge loop polls, so an abort left from an earlier
        ' run does not stop this one.
        abort = False
        schema1 = Trim(schema1) : schema2 = Trim(schema2)

        If xg IsNot Nothing Then
            Call xg.DataRows.Clear()
            xg.Visible = False
        End If

        ' Batch output needs a file name. frepl chooses between overwriting (Output) and
        ' appending. fnum stays 0 when no file is opened, which the exit code uses to tell the
        ' cases apart.
        If bat_mode Then
            If Len(fn) = 0 Then
                errmsg = "Batch file not specified"
                ok = False
                GoTo exit_now
            End If
            fnum = FreeFile()
            If frepl Then
                FileOpen(fnum, fn, OpenMode.Output)
            Else
                FileOpen(fnum, fn, OpenMode.Append)
            End If
        End If

        ' get_tablist_sql picks the list query by title. numrows1 is 2 when the query comes from
        ' the group's table lists, where each row carries a column count after a tab, and 1 when
        ' it comes from the object tree.
        tablistsql1 = get_tablist_sql(aqtdbobj1, query1, numrows1, qtype1)
        tablistsql2 = get_tablist_sql(aqtdbobj2, query2, numrows2, qtype2)
        ' For table 2, a different database name can be substituted into the list query.
        If dbname2 <> "" Then
            tablistsql2 = change_sql_database(aqtdbobj2, tablistsql2, dbname2, "")
        End If

        ' The ODBC catalog is used when the database is set to ODBC, when the query type is "O",
        ' or when no list query was found.
        If aqtdbobj1.useodbc Or qtype1 = "O" Or tablistsql1 = "" Then use_odbc1 = True
        If aqtdbobj2.useodbc Or qtype2 = "O" Or tablistsql2 = "" Then use_odbc2 = True

        ' The schema wording appears in the header only for databases that have a dbms_owner
        ' value.
        If Len(aqtdbobj1.dbms_owner) > 0 Then schema_comp1 = "Schema " & schema1 & " in "
        If Not (aqtdbobj2 Is Nothing) AndAlso Len(aqtdbobj2.dbms_owner) > 0 Then
            schema_comp2 = "Schema " & schema2 & " in "
        End If


        If bat_mode Then
            statmsg = StrDup(60, "-")
            PrintLine(fnum, statmsg)
            statmsg = "Comparing: " & query1 & " in " & schema_comp1 & _
                 "database " & aqtdbobj1.Name
            PrintLine(fnum, statmsg)
            statmsg = "To: " & query2 & " in " & schema_comp2 & _
                 "database " & aqtdbobj2.Name
            PrintLine(fnum, statmsg)
            statmsg = "Compare columns details: " & IIf(compcols, "Yes", "No")
            PrintLine(fnum, statmsg)
            If compcols Then
                statmsg = "Compare columns by: " & IIf(compbycol, "Column number", _
                    "Column name")
                PrintLine(fnum, statmsg)
            End If
            statmsg = "Run at " & Now
            PrintLine(fnum, statmsg)
            statmsg = StrDup(60, "-")
            PrintLine(fnum, statmsg)
            statmsg = "Table" & vbTab & "Cols1" & vbTab & "Cols2" & vbTab & "Difference"
            PrintLine(fnum, statmsg)
            statmsg = StrDup(60, "-")
            PrintLine(fnum, statmsg)
        End If

        ' Type-specific rewrites of the list queries: one for aqt_type "H", and one for "4" when
        ' the system naming option is on.
        If aqtdbobj1.aqt_type = "H" Then
            'sqlmx
            tablistsql1 = amend_sqlmx_system_query(aqtdbobj1, tablistsql1)
        End If
        If aqtdbobj2.aqt_type = "H" Then
            'sqlmx
            tablistsql2 = amend_sqlmx_system_query(aqtdbobj2, tablistsql2)
        End If
        If aqtdbobj1.aqt_type = "4" AndAlso opt.as400_sys_naming_convention(aqtdbobj1) Then
            tablistsql1 = amend_db2400_system_query(tablistsql1)
        End If
        If aqtdbobj2.aqt_type = "4" AndAlso opt.as400_sys_naming_convention(aqtdbobj2) Then
            tablistsql2 = amend_db2400_system_query(tablistsql2)
        End If

        tstatus = "Fetching table-list...."
        If stat IsNot Nothing Then stat.Text = tstatus

        If dbug Then Call mod_trace("do_tablist_compare", tstatus)

        ' The global batchmode controls interactive effects such as the wait cursor and message
        ' boxes. The bat_mode parameter chooses file or grid output. The two are independent.
        If Not batchmode Then
            Cursor.Current = Cursors.WaitCursor
            If ca IsNot Nothing Then
                ca.Enabled = True
            End If
        End If

        DoEvents()

        If use_odbc1 Then
            If Len(aqtdbobj1.dbms_owner) > 0 Then
                tstatus = schema1
            Else
                tstatus = ""
            End If
            ' With the ODBC catalog, tstatus doubles as the schema argument: the schema name when
            ' the database has owners, empty otherwise. The four object kinds are listed
            ' explicitly.
            coll1 = GetODBCTables_coll(aqtdbobj1, "TABLE,VIEW,ALIAS,SYNONYM", tstatus, ok)
        Else
            ' Parameter 1 carries the schema. When parameters are not used for this database or
            ' its group, replace_parms writes it into the SQL text instead.
            sql_parms_value(1) = schema1
            atstatus = aqtdbobj1.aqt_type = "M"
            If Not opt.useparms(aqtdbobj1) Or Not aqtdbobj1.db_group.useparms Then
                tablistsql1 = replace_parms(tablistsql1, sql_parms_value, 3, False)
            End If
            coll1 = get_data_into_collection(aqtdbobj1, tablistsql1, DLIM, stat, ca, ok, True)
            errtext = errmsg
        End If

        ' A failure on list 1 skips list 2 and the merge; errmsg holds the reason.
        If Not ok Then
            errmsg = "Error getting table-list for schema " & schema1 & " for database " & aqtdbobj1.Name & ": " & errtext
        Else

            recsread1 = True

            If use_odbc2 Then
                If Len(aqtdbobj2.dbms_owner) > 0 Then
                    tstatus = schema2
                Else
                    tstatus = ""
                End If
                coll2 = GetODBCTables_coll(aqtdbobj2, "TABLE,VIEW,ALIAS,SYNONYM", tstatus, ok)
                errtext = errmsg
            Else
                sql_parms_value(1) = schema2
                atstatus = aqtdbobj2.aqt_type = "M"
                If Not opt.useparms(aqtdbobj2) Or Not aqtdbobj2.db_group.useparms Then
                    tablistsql2 = replace_parms(tablistsql2, sql_parms_value, 3, False)
                End If
                coll2 = get_data_into_collection(aqtdbobj2, tablistsql2, DLIM, stat, ca, ok, True)
                errtext = errmsg
            End If

            If Not ok Then
                errmsg = "Error getting table-list for schema " & schema2 & " for database " & aqtdbobj2.Name & ": " & errtext
            Else
                recsread2 = True

                ' The merge below compares names with StrComp using CompareMethod.Text. Both lists
                ' must come out of collection_sort in that same order for matching names to meet.
                coll1 = collection_sort(coll1, True)
                coll2 = collection_sort(coll2, True)

                If Not bat_mode Then
                    For currcol = 0 To 4
                        Call setgridcolor_xg(xg, 1, currcol, 0)
                        col_status(currcol) = 0
                    Next
                End If

                'loop until both table-lists are exhausted
                Do While True
                    ' Each pass takes the next name from whichever lists were consumed last time
                    ' (more1, more2). Example: list 1 has A, C and list 2 has B, C. A vs B reports
                    ' A only in schema 1 and advances list 1. C vs B reports B only in schema 2
                    ' and advances list 2. C vs C reports C in both and advances both, and then
                    ' both lists end.
                    If abort Then
                        Exit Do
                    End If
                    If more1 Then
                        'get next table from list 1
                        row1 = row1 + 1
                        end1 = row1 > coll1.Count
                        If Not end1 Then
                            text1 = coll1(row1)
                            ' Each entry is the name, a tab, and a column count. The count is kept
                            ' only when the list query supplies it (numrows = 2).
                            Call split_two(text1, vbTab, col1name, colcount, True)
                            tabname = col1name
                            If numrows1 = 2 Then
                                col1cols = Val(colcount)
                            End If
                        Else
                            If errtext <> "" Then Call err_msg(errtext)
                        End If
                    End If

                    If more2 Then
                        'get next table from list 2
                        row2 = row2 + 1
                        end2 = row2 > coll2.Count
                        If Not end2 Then
                            text2 = coll2(row2)
                            Call split_two(text2, vbTab, col2name, colcount, True)
                            tabname = col2name
                            If numrows2 = 2 Then
                                col2cols = Val(colcount)
                            End If
                        Else
                            If errtext <> "" Then Call err_msg(errtext)
                        End If
                    End If


                    If Not batchmode Then
                        Cursor.Current = Cursors.WaitCursor
                    End If

                    ' The loop ends only when both lists are exhausted. Until then, an exhausted
                    ' side keeps its last name, and the end1/end2 tests route the other list's
                    ' remaining names to one side.
                    If end1 And end2 Then Exit Do

                    more1 = False
                    more2 = False
                    show_prg = False

                    ' Padding to 100 characters lets the Mid statements below place the column
                    ' counts at positions 50 and 58 without running past the end of the string.
                    printstring = tabname & Space(100)

                    ' col_status holds the colour code for grid cells 0 to 4 (name 1, count 1,
                    ' name 2, count 2, status): 0 means none, 1 red and 2 lime, as applied by
                    ' setgridcolor_xg.
                    For currcol = 0 To 4
                        col_status(currcol) = 0
                    Next

                    'check if table is in schema1 or schema2
                    compare_result = StrComp(col1name, col2name, CompareMethod.Text)

                    ' An exhausted list always loses, so names left in the other list are reported
                    ' as present only there.
                    If end1 Then
                        outtab2 = True
                        outtab1 = False
                    ElseIf end2 Then
                        outtab1 = True
                        outtab2 = False
                    Else
                        If compare_result < 0 Then
                            outtab1 = True
                            outtab2 = False
                        ElseIf compare_result > 0 Then
                            outtab2 = True
                            outtab1 = False
                        Else
                            outtab1 = True : outtab2 = True
                        End If
                    End If

                    ' The more flags mark the lists whose current name was consumed this pass, so
                    ' only those advance next time.
                    If outtab1 Then more1 = True
                    If outtab2 Then more2 = True

                    ' A name failing the filter is not shown, and its list still advances. If
                    ' neither side is shown, the pass is skipped without counting a table.
                    If filter And filt <> "Filter objects" Then
                        If Not match_filter(col1name, filt) Then outtab1 = False : more1 = True
                        If Not match_filter(col2name, filt) Then outtab2 = False : more2 = True
                    End If
                    If Not outtab1 And Not outtab2 Then Continue Do

                    tablistnum = tablistnum + 1
                    tabname = col1name

                    ' tabname starts as the table-1 name and switches to the table-2 name when
                    ' only table 2 has the table.
                    If outtab1 And Not outtab2 Then
                        status_word = "Table not in Schema2"
                        show_prg = True
                        col_status(0) = 1
                        Mid(printstring, 50) = col1cols
                    End If

                    If outtab2 And Not outtab1 Then
                        tabname = col2name
                        status_word = "Table not in Schema1"
                        show_prg = True
                        col_status(2) = 1
                        Mid(printstring, 58) = col2cols
                    End If

                    If outtab1 And outtab2 Then

                        ' With compcols, do_tables_compare_Net runs without a grid and returns
                        ' "OK" or a text listing the column differences. A differing column count
                        ' also marks both count cells.
                        If compcols Then
                            status_word = do_tables_compare_Net( _
                            aqtdbobj1, schema1, aqtdbobj2, schema2, col1name, col2name, dbname2, compbycol, Nothing, _
                            ca, stat, bat_mode, fn)
                            If status_word <> "OK" Then
                                col_status(4) = 1
                                show_prg = True
                            Else
                                col_status(4) = 2
                            End If
                            If col1cols <> col2cols Then
                                show_prg = True : col_status(1) = 1 : col_status(3) = 1
                            End If
                        Else
                            ' Without compcols only the column counts are compared. A match is
                            ' marked "OK (*)", and the asterisk refers to the note written at the
                            ' end of batch output.
                            If col1cols <> col2cols Then
                                status_word = "Different number of columns"
                                show_prg = True : col_status(1) = 1 : col_status(3) = 1
                            Else
                                status_word = "OK (*)"
                                col_status(4) = 2
                            End If
                        End If
                    End If

                    ' A row is output when something differs or when reportall asks for every
                    ' table. gridrow tracks the 0-based index of the added grid row for colouring.
                    If reportall Or show_prg Then
                        If bat_mode Then
                            printstring = tabname & vbTab & col1cols & vbTab & _
                                col2cols & vbTab & status_word
                            PrintLine(fnum, printstring)
                        Else
                            gridrow = gridrow + 1
                            dr = xg.DataRows.AddNew()
                            If outtab1 Then
                                dr.Cells(0).Value = col1name
                                dr.Cells(1).Value = col1cols
                            End If
                            If outtab2 Then
                                dr.Cells(2).Value = col2name
                                dr.Cells(3).Value = col2cols
                            End If
                            dr.Cells(4).Value = status_word

                            For currcol = 0 To 4
                                If col_status(currcol) > 0 Then
                                    Call setgridcolor_xg(xg, gridrow - 1, currcol, col_status(currcol))
                                End If
                            Next

                            If outtab1 And Not outtab2 Then
                                ca.Enabled = True
                            End If

                            dr.EndEdit()
                            dr = Nothing

                            System.Windows.Forms.Application.DoEvents()
                        End If
                        ' diffnum counts reported rows whose status does not start with "OK", so
                        ' "OK (*)" counts as a match.
                        If Left(status_word, 2) <> "OK" Then diffnum = diffnum + 1
                    End If
                Loop
            End If
        End If
exit_now:

        If Not batchmode Then
            Cursor.Current = Cursors.Default
        End If

        If xg IsNot Nothing Then
            xg.Visible = True
        End If

        ' Summary text: the number of tables considered after filtering and how many differed.
        status_word = tablistnum & " tables compared. " & diffnum & _
        " differences found."

        ' bat_mode with fnum 0 means the output file was never opened, so errmsg is shown instead
        ' of a file summary.
        If bat_mode And fnum = 0 Then
            'no output file is open
            Call err_msg(errmsg)
        ElseIf bat_mode Then
            statmsg = StrDup(60, "-")
            PrintLine(fnum, statmsg)
            PrintLine(fnum, status_word)
            If Not compcols Then
                statmsg = "(*) note: column detail has not been compared"
                PrintLine(fnum, statmsg)
            End If
            statmsg = StrDup(60, "-")
            PrintLine(fnum, statmsg)


            FileClose(fnum)
        Else
            stat.Text = status_word
            ca.Enabled = False
        End If

        If ca IsNot Nothing Then
            ca.Enabled = False
        End If

        ' Only interactive sessions that wrote a file are offered a view of it. errtext defaults
        ' to a completion message when no error was recorded.
        If bat_mode And Not batchmode And fnum > 0 Then
            If errtext = "" Then
                errtext = "Schema Compare complete"
            End If
            If MsgBox(errtext & "." & vbCrLf & "Do you wish to view a sample of the file?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                show_file(fn, Nothing, False)
            End If
        End If
        Exit Sub

' Errors are reported and then go to exit_now, so the cursor and grid visibility are restored and
' the output file is closed.
L1:
        Call err_msg_simple("do_tablist_comp", Err.Description, "")
        ok = False
        GoTo exit_now
    End Sub
    ''' <summary>
    ''' Sorts order(1..n) by column name, case-insensitively, where n is the table's column count.
    ''' Only the index array changes; tabinfo keeps its order. Example: names C, A, B with order 1,
    ''' 2, 3 become 2, 3, 1, that is A, B, C.
    ''' </summary>
    Public Sub do_column_sort(ByRef slotno As Short, ByRef order() As Short)
        Dim numcol As Short
        Dim currcol As Short
        Dim nextcol As Short
        Dim tempcol As Short
        Dim col1, col2 As column_type
        numcol = tabinfo(slotno).cols.Count


        ' Exchange sort: each position is compared with every later one and swapped when the later
        ' name sorts first.
        For currcol = 1 To numcol - 1
            For nextcol = currcol + 1 To numcol
                col1 = tabinfo(slotno).cols.Item(order(currcol))
                col2 = tabinfo(slotno).cols.Item(order(nextcol))
                If StrComp(col1.name, col2.name, CompareMethod.Text) > 0 Then
                    tempcol = order(currcol)
                    order(currcol) = order(nextcol)
                    order(nextcol) = tempcol
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills order(1..numrows) with 1, 2, 3 and so on, the identity mapping used to compare columns
    ''' by position; numrows 0 leaves the array as it was. ReDim discards earlier contents, so this
    ''' must run before any do_column_sort on the same array.
    ''' </summary>
    Public Sub do_column_sort_reset(ByRef slotno As Short, ByRef order() As Short, ByRef numrows As Short)
        Dim row As Short

        If numrows = 0 Then Exit Sub

        ReDim order(numrows)

        For row = 1 To numrows
            order(row) = row
        Next
    End Sub

    ''' <summary>
    ''' Returns an empty string and uses none of its arguments.
    ''' </summary>
    Public Function unused_do_tables_compare(ByRef dbnum1 As Short, ByRef schema1 As String, _
        ByRef dbnum2 As Short, ByRef schema2 As String, _
        ByRef tabname1 As String, ByRef tabname2 As String, _
        ByRef dbname2 As String, _
        ByRef compbycol As Boolean, _
        ByRef sg As GridControl, ByRef ca As Button, _
        ByRef stat As ToolStripStatusLabel,
        ByRef bat_mode As Boolean, ByRef fn As String) As String

        unused_do_tables_compare = ""

    End Function

    ''' <summary>
    ''' Compares the column definitions of two tables. get_colinfo loads both into tabinfo slots.
    ''' The order arrays are positional (compbycol) or sorted by name, and a merge pairs the
    ''' columns. Unmatched columns are reported as missing on one side; paired columns are checked
    ''' for name, normalised type, length, scale and nullability. With a grid, each step writes one
    ''' coloured row. Without one, the result is "OK" or up to three lines naming missing and
    ''' differing columns.
    ''' </summary>
    Public Function do_tables_compare_Net(ByRef aqtdbobj1 As AQTDatabase, ByRef schema1 As String, _
            ByRef aqtdbobj2 As AQTDatabase, ByRef schema2 As String, _
            ByRef tabname1 As String, ByRef tabname2 As String, _
            ByRef dbname2 As String, _
            ByRef compbycol As Boolean, _
            ByRef xg As GridControl, ByRef ca As Button, _
            ByRef stat As ToolStripStatusLabel,
            ByRef bat_mode As Boolean, ByRef fn As String) As String

        Dim col1, col2 As Short
        On Error GoTo L1

        Dim col1index As Short
        Dim col2index As Short
        Dim compare_result As Short
        Dim no_diffs As Boolean
        Dim message As String
        Dim Colmissing2 As String
        Dim Colmissing1 As String
        Dim colintab As String
        do_tables_compare_Net = ""

        Dim gridmode As Boolean
        Dim qcol1 As Integer
        Dim ThisColoured As Boolean

        Dim coltotal1 As Short
        Dim coltotal2 As Short
        Dim coltotal As Short

        Dim more_col1, more_col2 As Boolean
        Dim slotno1, slotno2 As Short
        Dim s1, s2 As String
        Dim col1_colinfo, col2_colinfo As column_type

        'populate structures for both tables
        slotno1 = get_colinfo(aqtdbobj1, "", schema1, tabname1, "", "", "", stat, ca, True, True, False, "", Nothing, False, "T", True, "")
        slotno2 = get_colinfo(aqtdbobj2, "", schema2, tabname2, dbname2, "", "", stat, ca, True, True, False, "", Nothing, False, "T", True, "")

        If slotno1 > 0 Then coltotal1 = tabinfo(slotno1).cols.Count Else coltotal1 = 0
        If slotno2 > 0 Then coltotal2 = tabinfo(slotno2).cols.Count Else coltotal2 = 0
        ' coltotal, the larger count, sizes both order arrays so positional mode can index up to
        ' the longer table.
        coltotal = maxI(coltotal1, coltotal2)

        ' gridmode decides the output form. With a grid, stat must also be supplied, since its
        ' text is set.
        gridmode = xg IsNot Nothing

        If gridmode Then
            stat.Text = ""
        End If

        ' A table that yields no columns ends the compare early with a does-not-exist message.
        If coltotal1 = 0 Then
            do_tables_compare_Net = "Table " & tabname1 & " does not exist in schema " & _
                    schema1
            Exit Function
        End If

        If coltotal2 = 0 Then
            do_tables_compare_Net = "Table " & tabname2 & " does not exist in schema " & _
                    schema2
            Exit Function
        End If

        Dim col1order(coltotal), col2order(coltotal) As Short
        'reset the sort order of the columns
        Call do_column_sort_reset(slotno1, col1order, coltotal)
        ' Both arrays start in identity order, which is the final order in compbycol mode.
        ' Otherwise they are then sorted by name so the merge can pair equal names.
        Call do_column_sort_reset(slotno2, col2order, coltotal)

        If Not compbycol Then
            If coltotal1 > 0 Then Call do_column_sort(slotno1, col1order)
            If coltotal2 > 0 Then Call do_column_sort(slotno2, col2order)
        End If

        col1index = 1 : col2index = 1

        message = "" : Colmissing2 = "" : Colmissing1 = "" : colintab = ""

        ' coltotal*2 iterations are enough: every step advances at least one index, so at most
        ' coltotal1+coltotal2 steps are needed.
        no_diffs = True

        'compare all the columns
        For qcol1 = 1 To coltotal * 2

            'col1index is the position in col1order, which holds the column number in slotno1
            more_col1 = col1index <= coltotal1
            ' more_col1 and more_col2 say whether each side still has a column. They are narrowed
            ' below to the side or sides that take part in this step.
            more_col2 = col2index <= coltotal2

            'if we've reached both ends then exit
            If Not more_col1 And Not more_col2 Then Exit For

            ' When a side is exhausted, its col variable keeps the last index, so the tabinfo
            ' lookups stay in range. That side's info is ignored because its more flag is False.
            If more_col1 Then col1 = col1order(col1index)
            If more_col2 Then col2 = col2order(col2index)

            col1_colinfo = tabinfo(slotno1).cols.Item(col1)
            col2_colinfo = tabinfo(slotno2).cols.Item(col2)

            'compare the column names
            If more_col1 And more_col2 And Not compbycol Then
                'compare column name only when comparing cols by name
                compare_result = StrComp(col1_colinfo.name, col2_colinfo.name, CompareMethod.Text)
                ' In name mode the alphabetically smaller name is taken alone and reported as
                ' missing from the other table; names equal apart from case are paired. Example:
                ' A, C against B, C gives A only in table 1, then B only in table 2, then C
                ' paired.
                If compare_result > 0 Then
                    'col1name > col2name so only show col2 this time
                    more_col1 = False
                ElseIf compare_result < 0 Then
                    'col1name < col2name so only show col1 this time
                    more_col2 = False
                End If
            End If

            'display the columns....
            If gridmode Then

                ' A new empty grid row is appended each step, so this step's row index is qcol1 -
                ' 1. Cells 0 to 4 show table 1's name, type, length, scale and nulls, cells 5 to 9
                ' the same for table 2, and cell 10 the result.
                xg.DataRows.AddNew.EndEdit()

                If more_col1 Then
                    xg.DataRows(qcol1 - 1).Cells(0).Value = col1_colinfo.name.ToString
                    xg.DataRows(qcol1 - 1).Cells(1).Value = col1_colinfo.type.ToString
                    xg.DataRows(qcol1 - 1).Cells(2).Value = col1_colinfo.len_Renamed.ToString
                    xg.DataRows(qcol1 - 1).Cells(3).Value = IIf(IsDBNull(col1_colinfo.dscale), "", col1_colinfo.dscale).ToString

                    ' A scale of "0" is shown blank.
                    If xg.DataRows(qcol1 - 1).Cells(3).Value = "0" Then xg.DataRows(qcol1 - 1).Cells(3).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(4).Value = col1_colinfo.nulls.ToString
                Else
                    xg.DataRows(qcol1 - 1).Cells(0).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(1).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(2).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(3).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(4).Value = ""
                End If

                If more_col2 Then
                    xg.DataRows(qcol1 - 1).Cells(5).Value = col2_colinfo.name.ToString
                    xg.DataRows(qcol1 - 1).Cells(6).Value = col2_colinfo.type.ToString
                    xg.DataRows(qcol1 - 1).Cells(7).Value = col2_colinfo.len_Renamed.ToString
                    xg.DataRows(qcol1 - 1).Cells(8).Value = IIf(IsDBNull(col2_colinfo.dscale), "", col2_colinfo.dscale).ToString

                    If xg.DataRows(qcol1 - 1).Cells(8).Value = "0" Then xg.DataRows(qcol1 - 1).Cells(8).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(9).Value = col2_colinfo.nulls.ToString
                Else
                    xg.DataRows(qcol1 - 1).Cells(5).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(6).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(7).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(8).Value = ""
                    xg.DataRows(qcol1 - 1).Cells(9).Value = ""
                End If
                xg.DataRows(qcol1 - 1).Cells(10).Value = ""
            End If

            message = ""

            ' A missing column turns the present column's name cell red and is added to
            ' Colmissing1 or Colmissing2 for the text result.
            If Not more_col1 Then
                message = "Not in Tab1"
                Colmissing1 = Colmissing1 & col2_colinfo.name & ", "
                If gridmode Then
                    Call setgridcolor_xg(xg, qcol1 - 1, 5, 1)
                End If
                no_diffs = False
            ElseIf Not more_col2 Then
                Colmissing2 = Colmissing2 & col1_colinfo.name & ", "
                message = "Not in Tab2"
                If gridmode Then
                    Call setgridcolor_xg(xg, qcol1 - 1, 0, 1)
                End If
                no_diffs = False
            Else

                'compare actual col defs

                s1 = UCase(Trim(col1_colinfo.type))
                ' Types are compared trimmed and upper-cased, after compare_type maps variants
                ' such as TIMESTAMP(6) to TIMESTAMP.
                s2 = UCase(Trim(col2_colinfo.type))

                ThisColoured = False

                ' Names can differ here only in positional mode, because name mode has already
                ' paired equal names.
                If StrComp(Trim(col1_colinfo.name), Trim(col2_colinfo.name), CompareMethod.Text) <> 0 Then
                    message = "name,"
                    ThisColoured = True
                End If

                ' ThisColoured is reset after each colouring, so each attribute colours only its
                ' own pair of cells.
                If gridmode And ThisColoured Then
                    Call setgridcolor_xg(xg, qcol1 - 1, 0, 1)
                    Call setgridcolor_xg(xg, qcol1 - 1, 5, 1)
                    ThisColoured = False
                End If

                If compare_type(s1) <> compare_type(s2) Then
                    message &= "type,"
                    ThisColoured = True
                End If

                If gridmode And ThisColoured Then
                    Call setgridcolor_xg(xg, qcol1 - 1, 1, 1)
                    Call setgridcolor_xg(xg, qcol1 - 1, 6, 1)
                    ThisColoured = False
                End If

                ' compare_len returns 0 for types starting DATE or TIME, so the lengths of date
                ' and time columns never count as a difference.
                If compare_len(s1, col1_colinfo.len_Renamed) <> compare_len(s2, col2_colinfo.len_Renamed) Then
                    message &= "len,"
                    ThisColoured = True
                End If

                If gridmode And ThisColoured Then
                    Call setgridcolor_xg(xg, qcol1 - 1, 2, 1)
                    Call setgridcolor_xg(xg, qcol1 - 1, 7, 1)
                    ThisColoured = False
                End If

                ' Scale and nullability are compared exactly as stored.
                If col1_colinfo.dscale <> col2_colinfo.dscale Then message &= "scale, " : ThisColoured = True

                If gridmode And ThisColoured Then
                    Call setgridcolor_xg(xg, qcol1 - 1, 3, 1)
                    Call setgridcolor_xg(xg, qcol1 - 1, 8, 1)
                    ThisColoured = False
                End If

                If col1_colinfo.nulls <> col2_colinfo.nulls Then message &= "nulls," : ThisColoured = True

                If gridmode And ThisColoured Then
                    Call setgridcolor_xg(xg, qcol1 - 1, 4, 1)
                    Call setgridcolor_xg(xg, qcol1 - 1, 9, 1)
                    ThisColoured = False
                End If

                ' Example: "type,len," becomes "type,len". A trailing "scale, " loses its space to
                ' Trim and then its comma.
                message = remove_last_char(Trim(message), ",")

                ' In text mode a differing column is recorded by name, or as "Column n" (its
                ' table-1 position) in positional mode.
                If Not gridmode And Len(message) > 0 Then
                    If Not compbycol Then
                        colintab = colintab & col1_colinfo.name & ", "
                    Else
                        colintab = colintab & "Column " & col1 & ", "
                    End If
                End If
            End If

            ' An empty message means the pair matched, and cell 10 shows OK in lime.
            If gridmode Then
                If Len(message) = 0 Then
                    message = "OK"
                    Call setgridcolor_xg(xg, qcol1 - 1, 10, 2)
                Else
                    Call setgridcolor_xg(xg, qcol1 - 1, 10, 0)
                    no_diffs = False
                End If
                xg.DataRows(qcol1 - 1).Cells(10).Value = message
            End If

            ' Only the side or sides shown in this step advance.
            If more_col1 Then col1index += 1
            If more_col2 Then col2index += 1
            If Not more_col1 And Not more_col2 Then Exit For
        Next qcol1

exit_now:
        ' Grid mode ends with a beep and status text when anything differed. Text mode builds the
        ' return value from the three collected lists.
        If gridmode Then
            If no_diffs = False Then
                Call Beep()
                stat.Text = "Tables are different"
            Else
                If tabname1 = tabname2 Then
                    stat.Text = "Table " & tabname1 & " compares OK"
                Else
                    stat.Text = "Table " & tabname1 & " compares OK to " & tabname2
                End If
            End If
            Cursor.Current = Cursors.Default
        Else
            ' The return value lists columns missing from table 2, then columns missing from table
            ' 1, then differing columns, one list per line, each without its trailing comma.
            message = ""

            If Colmissing2 <> "" Then
                message = "Cols not in Table2: " & remove_last_char(Trim(Colmissing2), ",")
            End If
            If Colmissing1 <> "" Then
                message = IIf(message <> "", message & vbCrLf, "") & "Cols not in Table1: " & remove_last_char(Trim(Colmissing1), ",")
            End If
            If colintab <> "" Then
                message = IIf(message <> "", message & vbCrLf, "") & "Cols different: " & remove_last_char(Trim(colintab), ",")
            End If

            If Len(message) > 0 Then
                do_tables_compare_Net = message
            Else
                do_tables_compare_Net = "OK"
            End If
        End If
        Exit Function

' In text mode the error text is returned at once. In grid mode control goes on to exit_now, so
' the status text and cursor are still set.
L1:
        If Not gridmode Then do_tables_compare_Net = "Error comparing columns: " & Err.Description
        Call err_msg_simple("do_compare", Err.Description, "")
        If Not gridmode Then Exit Function
        GoTo exit_now

    End Function

    ''' <summary>
    ''' Normalises a type name for comparison, case-insensitively: anything starting TIMES becomes
    ''' TIMESTAMP, CHAR becomes CHAR, and VARCH becomes VARCHAR; other names pass through. Example:
    ''' "CHARACTER(10)" and "CHAR" both become CHAR. This private function is distinct from the
    ''' compare_type parameters, which hold CompareMethod values, used elsewhere in the module.
    ''' </summary>
    Private Function compare_type(ByRef t As String) As String
        Select Case True
            Case StrComp(Left(t, 5), "TIMES", CompareMethod.Text) = 0
                compare_type = "TIMESTAMP"
            Case StrComp(Left(t, 4), "CHAR", CompareMethod.Text) = 0
                compare_type = "CHAR"
            Case StrComp(Left(t, 5), "VARCH", CompareMethod.Text) = 0
                compare_type = "VARCHAR"
            Case Else
                compare_type = t
        End Select
    End Function

    ''' <summary>
    ''' Builds one resync statement for a row and writes it to the script files. gen_sql_flag picks
    ''' the target (1 for table 1, 2 for table 2), and values come from the other table's row, so
    ''' running the script makes the target match the source. Deletes and updates use a WHERE clause
    ''' of key columns. Inserts list every column mapped in both tables, and updates set only the
    ''' columns marked in diffcol. Returns "" or an error text, and appends the statement to dr.Tag
    ''' when a grid row is given.
    ''' </summary>
    Private Function compare_gen_sql_changes(ByVal fw() As StreamWriter, _
        ByVal gen_delete As Boolean, ByVal gen_update As Boolean, ByVal gen_insert As Boolean, _
        ByVal insert_col_list() As String, _
        ByVal sqldata1() As String, ByVal sqldata2() As String, ByVal num_pkcols As Short, ByVal pkcols(,) As Short, _
        ByVal db() As AQTDatabase, _
        ByVal slotno() As Short, ByVal numcols As Short, ByVal compcols(,) As Short, _
        ByVal num_results_cols1 As Short, ByVal num_results_cols2 As Short, _
        ByVal diffcol() As Boolean, _
        ByVal delim() As String, _
        ByVal dr As Xceed.Grid.DataRow) As String

        'this routine is used to generate SQL statements on the fly that can be used to synchronize
        'things in tabX with things in tabY.
        '
        'The pk (key) values make up the WHERE part of the update and delete statements.
        Dim tabno As Integer
        Dim col, col1no, col2no As Integer
        Dim status, valstring, innersql As String
        Dim msgs(3) As String
        On Error GoTo L0
        status = ""
        Dim collit As Integer
        Dim sql_text As String = ""
        Dim narg As Integer = 0
        Dim gencolp As Long
        Dim senddata As String
        Dim wherestr As String = ""
        Dim insertval As String
        Dim rowkey As String
        Dim collist As String
        Dim coldata As column_type
        Dim param_name As String

        innersql = ""

        For collit = 0 To 3
            msgs(collit) = ""
        Next

        collist = ""

        'which table the changes are applied to
        Select Case datacomp_options.gen_sql_flag
            ' Any other gen_sql_flag value leaves tabno at 0.
            Case 1 'changes applied to table1
                tabno = 0
            Case 2 'changes applied to table2
                tabno = 1
        End Select

        If gen_delete Or gen_update Then

            'determine WHERE part of Updates and Deletes - only key columns
            For collit = 1 To num_pkcols
                ' Key values come from the target table's own row, since that is the row the
                ' statement must find. Example: key columns ID and CODE with values 5 and x give
                ' ID=literal and CODE=literal joined by " and ", each literal produced by
                ' format_literal_string for the column's type.
                col = pkcols(tabno, collit)
                If tabno = 0 Then
                    senddata = sqldata1(col)
                Else
                    senddata = sqldata2(col)
                End If
                coldata = tabinfo(slotno(tabno)).cols.Item(col)
                senddata = format_col_name(db(tabno), coldata.name, False, False) & "=" & format_literal_string(db(tabno), senddata, coldata.type, True, True, False)
                wherestr = concat(wherestr, senddata, " and ")
            Next
        End If

        If gen_delete Then

            ' table(tabno) is the target table's name from the options; a delete needs only the
            ' key.
            innersql = "delete from " & datacomp_options.table(tabno) & " where " & wherestr

            ' With separate files, each statement kind is also kept in msgs: 1 for update, 2 for
            ' insert, 3 for delete, matching script file indexes 1 to 3.
            If datacomp_options.gen_sepfiles Then
                msgs(3) = innersql
            End If
            datacomp_options.num_script_statementsD += 1
        End If

        If gen_insert Then
            'do the column list first (once for this pair of tables).
            If insert_col_list(tabno) = "" Then
                ' The insert column list is built once per target table and cached in
                ' insert_col_list, the caller's exportbatch array. A column is included only when
                ' it is mapped in both tables, the same test the value loop uses.
                For collit = 1 To numcols
                    col = compcols(tabno, collit)
                    If col > 0 And compcols(1 - tabno, collit) > 0 Then
                        coldata = tabinfo(slotno(tabno)).cols.Item(col)
                        collist = concat(collist, format_col_name(db(tabno), coldata.name, False, False), ", ")
                    End If
                Next

                insert_col_list(tabno) = collist
            End If


            insertval = ""
            gencolp = 1


            For collit = 1 To numcols
                col1no = compcols(0, collit)
                col2no = compcols(1, collit)

                valstring = ""
                col = 0

                ' Columns mapped on one side only are skipped, keeping the values aligned with the
                ' cached column list.
                If col1no = 0 Or col2no = 0 Then Continue For

                ' Values come from the source table; a source column number beyond its result
                ' columns leaves the value empty.
                If tabno = 0 Then
                    If col2no <= num_results_cols2 Then
                        valstring = sqldata2(col2no)
                        col = col1no
                    End If
                Else
                    If col1no <= num_results_cols1 Then
                        valstring = sqldata1(col1no)
                        col = col2no
                    End If
                End If

                ' File-backed values are not written as literals. Each gets a numbered parameter
                ' line from parm_text, gathered in sql_text before the statement, and the value
                ' becomes a ? marker.
                If isaqtfile(valstring) Then    'this must be file or equivalent - create a bag item for it
                    narg = narg + 1
                    param_name = parm_text(narg, valstring, "", "")
                    sql_text = concat(sql_text, param_name, vbCrLf)
                    valstring = "?"
                Else
                    coldata = tabinfo(slotno(tabno)).cols.Item(col)
                    ' A missing value becomes the keyword NULL; any other value is formatted as a
                    ' literal for the target column's type.
                    If valstring Is Nothing Then
                        valstring = "NULL"
                    Else
                        'insert literal here
                        valstring = format_literal_string(db(tabno), valstring, coldata.type, True, True, False)
                    End If
                End If

                If Len(insertval) > 0 Then
                    valstring = ", " & valstring
                End If

                ' addstring appends at position gencolp and advances it; the Left below keeps only
                ' the gencolp-1 characters written.
                Call addstring(insertval, valstring, gencolp)
            Next

            If gencolp > 1 Then
                insertval = Left(insertval, gencolp - 1)
            Else
                insertval = ""
            End If

            ' Example: columns A and B with source values 1 and Nothing give insert into the
            ' target (A, B) values(1 as a literal, NULL). Any parameter lines are placed on the
            ' lines before it.
            innersql = "insert into " & datacomp_options.table(tabno) & _
                " (" & insert_col_list(tabno) & _
                ") values(" & insertval & ")"
            If Len(sql_text) > 0 Then
                innersql = sql_text & vbCrLf & innersql
            End If

            If datacomp_options.gen_sepfiles Then

                msgs(2) = innersql

            End If

            datacomp_options.num_script_statementsI += 1
        End If

        If gen_update Then
            'SET <col> = value1, <col> = value2 WHERE keyX = KEYvalueX and keyY = KEYvalueY

            insertval = ""
            gencolp = 1

            For collit = 1 To numcols
                ' Only the columns compare_row marked as different are set. Values come from the
                ' source table, and the WHERE clause reuses the key built above.
                If diffcol(collit) Then
                    col1no = compcols(0, collit)
                    col2no = compcols(1, collit)

                    If tabno = 0 Then
                        'update in table 1
                        valstring = sqldata2(col2no)
                        col = col1no
                    Else
                        'update in table2
                        valstring = sqldata1(col1no)
                        col = col2no
                    End If

                    coldata = tabinfo(slotno(tabno)).cols.Item(col)
                    If isaqtfile(valstring) Then    'this must be file or equivalent - create a bag item for it
                        narg = narg + 1
                        param_name = parm_text(narg, valstring, "", "")
                        sql_text = concat(sql_text, param_name, vbCrLf)
                        valstring = "?"
                    Else
                        If valstring Is Nothing Then
                            valstring = "NULL"
                        Else
                            valstring = format_literal_string(db(tabno), valstring, coldata.type, True, True, False)
                        End If
                    End If

                    valstring = format_col_name(db(tabno), coldata.name, False, False) & "=" & valstring

                    If Len(insertval) > 0 Then
                        valstring = ", " & valstring
                    End If

                    Call addstring(insertval, valstring, gencolp)

                End If
            Next

            If gencolp > 1 Then
                insertval = Left(insertval, gencolp - 1)
            Else
                insertval = ""
            End If

            innersql = "update " & datacomp_options.table(tabno) & _
                " set " & insertval & _
                " where " & wherestr

            If Len(sql_text) > 0 Then
                innersql = sql_text & vbCrLf & innersql
            End If

            If datacomp_options.gen_sepfiles Then

                msgs(1) = innersql

            End If

            datacomp_options.num_script_statementsU += 1
        End If

        If innersql <> "" Then
            datacomp_options.num_script_statements += 1
            innersql &= delim(tabno)
            rowkey = ""
            'changes go to the single script file unless only separate files are wanted
            If Not (datacomp_options.gen_sepfiles And datacomp_options.gen_sepfiles_only) Then
                datacomp_options.num_script_statementsA += 1
                rowkey = compare_write_to_scriptfile(fw, 0, innersql)
            End If

            ' rowkey holds any write error text, and an error jumps to error_writing_scriptfile.
            If rowkey <> "" Then GoTo error_writing_scriptfile
            ' Separate files receive only the kinds produced for this row, each statement ended
            ' with the delimiter.
            If datacomp_options.gen_sepfiles Then
                For collit = 1 To 3
                    If msgs(collit) <> "" Then
                        msgs(collit) = msgs(collit) & delim(tabno)
                        rowkey = compare_write_to_scriptfile(fw, collit, msgs(collit))
                        If rowkey <> "" Then GoTo error_writing_scriptfile
                    End If
                Next
            End If
        End If

        ' The grid row's Tag accumulates every statement generated for it, separated by Chr(1), so
        ' a delete-insert pair stays attached to the same row.
        If Not dr Is Nothing Then
            If dr.Tag Is Nothing Then
                dr.Tag = innersql
            Else
                dr.Tag = dr.Tag & Chr(1) & innersql
            End If
        End If

        ' status is only ever set to "" here, so a normal exit returns "".
        compare_gen_sql_changes = status

        Exit Function
L0:
        compare_gen_sql_changes = "Error generating change data " & Err.Description
        Call err_msg_simple("compare_data_sql", Err, "")

        Exit Function
error_writing_scriptfile:
        compare_gen_sql_changes = "Error writing change data " & rowkey
        Call err_msg_simple("write_script", Err, rowkey)

    End Function

    ''' <summary>
    ''' Writes one statement to the script file at index, opening the writer on first use under the
    ''' configured file name. In append mode, when the file already has content, file_write is
    ''' called with an empty string before the first statement. Returns "" or the error text from
    ''' opening or writing.
    ''' </summary>
    Private Function compare_write_to_scriptfile(ByVal fw() As StreamWriter, ByVal index As Integer, ByVal outline As String) As String
        Dim errmsg, fn As String
        If fw(index) Is Nothing Then
            fn = datacomp_options.actual_gen_filename(index)
            errmsg = file_open(fw(index), fn, datacomp_options.appendmode, opt.do_unicode.value)
            If errmsg <> "" Then
                err_msg_simple("comp_write_script", Err, errmsg)
                Return errmsg
            End If
            If datacomp_options.appendmode And FileLen(fn) > 0 Then
                errmsg = file_write(fw(index), "")
                If errmsg <> "" Then
                    Return errmsg
                End If
            End If
        End If

        Return file_write(fw(index), outline)

    End Function
    ''' <summary>
    ''' Compares one fetched row pair. out1 and out2 say which tables returned a row. rowstatus
    ''' becomes none, tab1 or tab2 when the row is in neither table or only one, and ok or notok
    ''' after each mapped column is compared. One-sided rows set gen flags according to
    ''' gen_sql_flag, and differing rows set gen_update when scripts are wanted. Compared positions
    ''' set diffcol to True or False, skipped positions keep their earlier value, and all positions
    ''' are cleared unless both rows exist.
    ''' </summary>
    Public Sub compare_row(ByVal out1 As Boolean, ByVal out2 As Boolean, _
      ByVal sqldata1() As String, _
      ByVal sqldata2() As String, ByVal numcols As Short, ByVal compcols(,) As Short, _
      ByVal slotno() As Short, ByVal compare_type As Short, ByRef diffcol() As Boolean, _
      ByRef diff As String, ByRef diff2 As String, ByRef rowstatus As String, _
      ByRef gen_insert As Boolean, ByRef gen_delete As Boolean, ByRef gen_update As Boolean, _
      ByVal ignore_diff_in_tstamp_scale As Boolean)

        '-> Compare 2 rows of data
        '-> diff is a summary difference for the rows
        '-> compares column by column and flags the different columns for possible update

        Dim common As Long
        Dim len1, len2 As Integer
        Dim text1, text2, file1, file2 As String
        Dim col1, col2 As column_type

        Dim cmp_result As Integer
        Dim idx, slen As Integer
        Dim dx, dy As Integer

        ' diff2 is rebuilt for every row, but diff is assigned only when a difference is found, so
        ' it is meaningful only when rowstatus is not ok.
        diff2 = ""
        rowstatus = "ok"
        gen_insert = False : gen_delete = False : gen_update = False

        If Not out1 And Not out2 Then
            'not found in either table - something's seriously gone wrong
            diff = "Row not in either table"
            rowstatus = "none"
        End If

        'Only Tab1

        If out1 And Not out2 Then
            ' Table 1 has the row and table 2 lacks it. With changes going to table 1 (flag 1) the
            ' row is deleted there; with changes going to table 2 (flag 2) it is inserted there.
            diff = "Row not in table 2"
            rowstatus = "tab1"
            Select Case datacomp_options.gen_sql_flag
                Case 1
                    gen_delete = True
                Case 2
                    gen_insert = True
            End Select
        End If

        'Only Tab2

        If out2 And Not out1 Then
            ' The mirror case: flag 1 inserts the table-2 row into table 1, and flag 2 deletes it
            ' from table 2.
            diff = "Row not in table 1"
            rowstatus = "tab2"
            Select Case datacomp_options.gen_sql_flag
                Case 1
                    gen_insert = True
                Case 2
                    gen_delete = True
            End Select
        End If

        'In both tables so compare values

        If out1 And out2 Then

            cmp_result = 0
            For idx = 1 To numcols

                ' compcols(0, i) and compcols(1, i) are the column numbers for compare position i
                ' in tables 1 and 2. A 0 means the column is absent on that side, and the position
                ' is skipped.
                dx = compcols(0, idx) : dy = compcols(1, idx)

                If dx = 0 Or dy = 0 Then GoTo next_col_in_row

                'get table-specific values for this column
                text1 = sqldata1(dx)
                text2 = sqldata2(dy)

                col1 = tabinfo(slotno(0)).cols.Item(dx)
                col2 = tabinfo(slotno(1)).cols.Item(dy)

                ' When both values are file references, the file names from character 10 onward
                ' are compared by content with compare_files instead of comparing the text.
                If isaqtfile(text1) And isaqtfile(text2) Then
                    'recognise file-objects and compare them as such
                    file1 = Mid(text1, 10)
                    file2 = Mid(text2, 10)
                    If compare_files(file1, file2, common) = "" Then
                        cmp_result = 0
                    Else
                        cmp_result = 1
                    End If
                Else
                    'convert both values to their canonical form for the compare
                    text1 = compare_val(text1, col1.datatype, col2.datatype, len1, ignore_diff_in_tstamp_scale)
                    ' Each value is normalised with its own type first and the other side's type
                    ' second, so the numeric and timestamp rules apply when either side qualifies.
                    text2 = compare_val(text2, col2.datatype, col1.datatype, len2, ignore_diff_in_tstamp_scale)

                    ' When both timestamp lengths exceed 18, both values are cut to the shorter
                    ' length. Example: lengths 26 and 22 cut both values to 22 characters, so a
                    ' value with extra trailing fractional digits equals the shorter one when
                    ' their common prefix matches.
                    If ignore_diff_in_tstamp_scale And len1 > 18 And len2 > 18 Then
                        Dim lenn1, lenn2 As Int16
                        lenn1 = len1 : lenn2 = len2
                        Dim minlen As Int16 = minI(lenn1, lenn2)
                        len2 = lenn2 : len1 = lenn1
                        slen = minlen
                        text1 = Left(text1, slen)
                        text2 = Left(text2, slen)
                    End If

                    ' compare_type is a CompareMethod value: 0 for binary, 1 for case-insensitive
                    ' text.
                    cmp_result = StrComp(text1, text2, compare_type)

                End If

                If cmp_result <> 0 Then
                    diff = "Rows are different"
                    ' Each differing column adds a line with its table-1 name and both values
                    ' passed through clean_text with a limit of 100.
                    diff2 = diff2 & vbCrLf & "column=" & col1.name & ",value1='" & clean_text(text1, 100) & _
                        "',value2='" & clean_text(text2, 100) & "'"
                    rowstatus = "notok"
                    diffcol(idx) = True
                    If datacomp_options.gen_sql_flag <> 0 Then gen_update = True
                Else
                    diffcol(idx) = False
                End If

next_col_in_row:
            Next

        Else
            For idx = 1 To numcols
                diffcol(idx) = False
            Next
        End If
    End Sub


    ''' <summary>
    ''' Writes one difference record as key;row1;row2;description;, with the Chr(1) separators
    ''' inside a composite key turned into commas. Example: key 5, Chr(1), x with rows 3 and 7 and
    ''' "Rows are different" gives 5,x;3;7;Rows are different;, the layout compare_data_two_pass
    ''' reads back. Returns the write error text or "".
    ''' </summary>
    Public Function compare_row_diff(ByVal fw As StreamWriter, ByVal gridkey1 As Integer, ByVal gridkey2 As Integer, _
        ByVal keyval As String, _
        ByVal diff As String) As String

        Dim errmsg, message As String
        errmsg = ""

        keyval = Replace(keyval, Chr(1), ",")

        message = keyval & Chr(59) & gridkey1.ToString & Chr(59) & gridkey2.ToString & _
            Chr(59) & diff & Chr(59)

        errmsg = file_write(fw, message)

        compare_row_diff = errmsg

    End Function

    ''' <summary>
    ''' Report line for a row: the key parts are joined with +, followed by diff2, whose per-column
    ''' details each begin with a line break.
    ''' </summary>
    Public Function compare_row_report(ByVal fw As StreamWriter, ByVal diff As String, ByVal key As String, _
                    ByVal diff2 As String) As String

        compare_row_report = file_write(fw, "STATUS=" & diff & " KEY=" & Replace(key, Chr(1), "+") & diff2)

    End Function

    ''' <summary>
    ''' Sets the status cell's picture and Tag from rowstatus. The Tag text is what the worksheet
    ''' export reads to colour the status column. Other statuses, such as none, leave the cell
    ''' unchanged.
    ''' </summary>
    Public Sub compare_set_cell_status(ByVal c As Cell, ByVal rowstatus As String)
        Select Case rowstatus
            Case "notok"
                c.Value = bmcan
                c.Tag = "notok"
            Case "ok"
                c.Value = bmok
                c.Tag = "ok"
            Case "tab1"
                c.Value = bmtab1
                c.Tag = "tab1"
            Case "tab2"
                c.Value = bmtab2
                c.Tag = "tab2"
        End Select

    End Sub

    ''' <summary>
    ''' Rewrites one row pair in the two result grids. Grid 1 keeps a status cell at index 0, so its
    ''' data cells start at 1; grid 2 has no status cell, so its cells are shifted down by one.
    ''' Cells for differing positions are painted yellow, and in two-pass mode a yellow cell that no
    ''' longer differs is reset. Always returns ""; errors are shown through emsg.
    ''' </summary>
    Public Function compare_row_write_grid(ByVal xg0 As GridControl, ByVal xg1 As GridControl, ByVal out1 As Boolean, ByVal out2 As Boolean, _
      ByVal sqldata1() As String, ByVal sqldata2() As String, ByVal numcols1 As Short, ByVal numcol2 As Short, _
      ByVal compcols(,) As Short, _
      ByVal diffcol() As Boolean, ByVal RowKey1 As Integer, ByVal RowKey2 As Integer, _
       ByVal rowstatus As String, ByVal doing_two_pass As Boolean) As String

        Dim tag As String
        Dim idx, jdx As Integer
        Try

            tag = "celldiff"

            Dim r0 As Xceed.Grid.DataRow
            Dim r1 As Xceed.Grid.DataRow
            r0 = xg0.DataRows(RowKey1)
            r1 = xg1.DataRows(RowKey2)

            compare_row_write_grid = ""

            ' In the second pass, rows that now match (when showdiff is set) and rows found in
            ' neither table are hidden rather than rewritten.
            If doing_two_pass Then
                If (rowstatus = "ok" And datacomp_options.showdiff) Or rowstatus = "none" Then
                    r0.Visible = False
                    r1.Visible = False
                    GoTo dont_bother_writing
                End If
            End If

            For idx = 1 To numcols1

                If out1 Then
                    r0.Cells(idx).Value = sqldata1(idx)
                Else
                    r0.Cells(idx).Value = Nothing
                End If

                ' compcols(0, idx) turns the position into a cell number in grid 1; 0 means there
                ' is no cell to colour.
                jdx = compcols(0, idx)
                If jdx > 0 Then
                    If diffcol(idx) Then
                        r0.Cells(jdx).BackColor = Color.Yellow
                    Else
                        If doing_two_pass And r0.Cells(jdx).BackColor = Color.Yellow Then
                            r0.Cells(jdx).ResetBackColor()
                        End If
                    End If
                End If

            Next

            For idx = 1 To numcol2
                If out2 Then
                    r1.Cells(idx - 1).Value = sqldata2(idx)
                Else
                    r1.Cells(idx - 1).Value = Nothing
                End If
                jdx = compcols(1, idx)
                If jdx > 0 Then
                    If diffcol(idx) Then
                        r1.Cells(jdx - 1).BackColor = Color.Yellow
                    Else
                        If doing_two_pass And r1.Cells(jdx - 1).BackColor = Color.Yellow Then
                            r1.Cells(jdx - 1).ResetBackColor()
                        End If
                    End If
                End If
            Next
            ' The status cell is set last, after the data cells.
            compare_set_cell_status(r0.Cells(0), rowstatus)

dont_bother_writing:

        Catch ex As Exception
            Call emsg("compare_row_write_grid " & ex.Message)
            compare_row_write_grid = ""
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Length used when comparing column definitions: 0 for types starting DATE or TIME, so their
    ''' lengths are ignored, and the stored length otherwise. The test is case-sensitive, and
    ''' do_tables_compare_Net passes upper-cased types. Example: DATE with 10 gives 0; VARCHAR with
    ''' 20 gives 20.
    ''' </summary>
    Public Function compare_len(ByRef t As String, ByRef l As Integer) As Integer
        If Left(t, 4) = "DATE" Or Left(t, 4) = "TIME" Then
            compare_len = 0
        Else
            compare_len = l
        End If
    End Function

    ''' <summary>
    ''' Finds the SQL that lists tables for a database's group. The group's table lists are searched
    ''' first by case-insensitive title, with an empty title taking the first entry; these report
    ''' numcols 2. Otherwise, object-tree entries that have a query are searched the same way, and
    ''' the query of the first entry in the matching object list is fetched with its type; these
    ''' report numcols 1. title is updated to the matched title. With no match the result is "",
    ''' qtype stays "M" and numcols is unchanged.
    ''' </summary>
    Public Function get_tablist_sql(ByRef db As AQTDatabase, ByRef title As String, ByRef numcols As Short, ByRef qtype As String) As String
        'identify the sql command that lists the tables of the database
        '
        Dim grp As AQTDBGroup
        grp = db.db_group
        Dim q As ExSysQuery

        Dim x, y As Short
        Dim o As AQTCfgObjTree
        Dim j As AQTCfgObjListEntry

        get_tablist_sql = ""
        qtype = "M"

        With grp
            For x = 1 To .tlist_count
                If StrComp(.tlist(x).title, title, CompareMethod.Text) = 0 Or title = "" Then
                    title = .tlist(x).title
                    get_tablist_sql = .tlist(x).sql
                    numcols = 2
                    GoTo exit_now
                End If
            Next

            For Each o In .ObjTree
                y = o.query
                If y > 0 Then
                    ' Ampersands are stripped from tree titles both before matching and in the
                    ' title handed back.
                    If StrComp(Replace(o.title, "&", ""), title, CompareMethod.Text) = 0 Or title = "" Then
                        title = Replace(o.title, "&", "")
                        y = o.showmenu
                        j = grp.FindObjList(y).ObjListEntry(1) : y = j.query
                        q = Get_System_Query(db, y)
                        If Not (q Is Nothing) Then
                            get_tablist_sql = q.text : qtype = q.type
                        End If
                        numcols = 1
                        GoTo exit_now
                    End If
                End If
            Next
        End With
exit_now:

    End Function

    ''' <summary>
    ''' Tests a name against one filter, case-insensitively. A filter starting with "." is a prefix
    ''' match: ".EMP" has length 4, so the first 3 characters of s are compared with "EMP", and
    ''' EMPLOYEE matches. Any other filter matches as a substring anywhere in s. An empty filter
    ''' matches everything.
    ''' </summary>
    Public Function match_filter(ByRef s As String, ByRef filt As String) As Boolean
        Dim zlen As Short

        zlen = Len(filt)
        If zlen = 0 Then Return True
        If Left(filt, 1) = "." Then
            match_filter = StrComp(Left(s, zlen - 1), Mid(filt, 2), CompareMethod.Text) = 0
        Else
            match_filter = InStr(1, s, filt, CompareMethod.Text) > 0
        End If

    End Function

    ''' <summary>
    ''' Array form: returns True when s matches any non-blank entry under the same prefix or
    ''' substring rules. Blank entries are skipped, and no match or an empty array returns False.
    ''' </summary>
    Public Function match_filter(ByVal s As String, ByRef filterarray() As String) As Boolean

        'does a match - string s in filterarray

        Dim sfilt As String
        Dim zlen As Short

        'so in the filters array, look at each item

        For i As Short = 0 To filterarray.Length - 1

            sfilt = filterarray(i).Trim

            zlen = Len(sfilt)

            If zlen > 0 Then
                If Left(sfilt, 1) = "." Then
                    match_filter = StrComp(Left(s, zlen - 1), Mid(sfilt, 2), CompareMethod.Text) = 0
                Else
                    match_filter = InStr(1, s, sfilt, CompareMethod.Text) > 0
                End If

                If match_filter = True Then Return True

            End If

        Next

    End Function

    ''' <summary>
    ''' Colours one grid cell: 0 white, 1 red, 2 lime, always with black text; other codes leave the
    ''' cell alone. A row index past the last row is ignored, and On Error Resume Next silences any
    ''' other failure, such as a bad column index.
    ''' </summary>
    Public Sub setgridcolor_xg(ByRef xg As GridControl, ByRef r As Integer, ByRef c As Short, ByRef colour As Short)
        'set the colour of row r and column c of the grid
        On Error Resume Next
        If xg.DataRows.Count < (r + 1) Then
            Exit Sub
        End If

        Dim cell As Cell
        cell = xg.DataRows(r).Cells(c)

        Select Case colour
            Case 0
                cell.BackColor = Color.White : cell.ForeColor = Color.Black
            Case 1
                cell.BackColor = Color.Red : cell.ForeColor = Color.Black
            Case 2
                cell.BackColor = Color.Lime : cell.ForeColor = Color.Black
        End Select

        cell = Nothing

    End Sub

    ''' <summary>
    ''' Sets the database names and full table names for one table of a multi-table compare. Table 1
    ''' uses objname directly. Table 2 uses the name load_replace_mask produces from match_tables
    ''' and schema1, so the second table's name can differ from the first.
    ''' </summary>
    Public Sub compdata_set_comp_options(ByVal compoptM As AQTCompOptionsM, ByVal co As datacomp_options_type, ByVal objname As String)
        co.dbname(0) = compoptM.dbname1
        co.dbname(1) = compoptM.dbname2

        'this handles wildcard translations from table-list files
        Dim objname2 As String
        objname2 = load_replace_mask(compoptM.match_tables, compoptM.schema1, objname)
        co.table(0) = get_tabname(compoptM.dbs1, compoptM.schema1, objname, True, "", False, True, "")
        co.table(1) = get_tabname(compoptM.dbs2, compoptM.schema2, objname2, True, "", False, True, "")

    End Sub

    ''' <summary>
    ''' Runs a data compare for each table in TableList, or for the schema's filtered tables when
    ''' TableList is Nothing. For each table, a clone of the option set gets that table's names and
    ''' becomes the shared datacomp_options for interpret_aqtcomm_datacomp. The results are
    ''' classified and written to the report and to the table's grid row. Afterwards the report is
    ''' completed, and the report and combined script can be shown or run. Returns "" or an error
    ''' text.
    ''' </summary>
    Public Function compare_data_mult(ByVal TableList As Collection, ByVal compmult As AQTCompOptionsM, ByVal ca As Button, ByVal stat As ToolStripStatusLabel, ByVal compstat As ToolStripStatusLabel, ByVal clearfiles As Boolean, ByVal deselect_rows As Boolean, ByRef compare_result As String) As String

        'read the table-list and run a compare on each table in turn
        Dim tabsok, tabswithdiffs, tabswitherrors, tabsaborted, nopkcount As Integer
        Dim totnumsrows As Integer
        Dim e As String = "compare_data_mult"
        Dim num_tables As Integer
        Dim dcno As Short
        Dim query As String
        Dim errmsg As String
        Dim ret_ok As Boolean
        Dim msg As String
        Dim compcol As Color
        Dim outputfile As String
        Dim saved_datacomp_options As datacomp_options_type
        Dim dco_local As datacomp_options_type
        Dim dco_table As datacomp_options_type
        Dim tstatus As String
        Dim is_aborted, with_errors, with_diffs, is_ok, no_pk As Boolean
        Dim show_file_ok, show_script_file_ok, run_script_file_ok As Boolean
        Dim db As AQTDatabase
        Dim semidelim As String

        Try
            If dbug Then
                Call mod_trace(e, compmult.ToString())
            End If
            msg = ""
            compare_result = ""
            num_tables = 0
            tabswitherrors = 0
            tabsaborted = 0
            nopkcount = 0
            tabswithdiffs = 0
            abort = False
            totnumsrows = 0

            outputfile = file_dir(compmult.report_filename)
            Call Create_Dir_If_Doesnt_Exist(outputfile)

            errmsg = compmult.SetDatabases()
            If errmsg <> "" Then compare_data_mult = errmsg : GoTo exit_now

            ' Saved so each table's clone can replace the shared options during its compare; it is
            ' restored near the end of the Try block.
            saved_datacomp_options = datacomp_options

            dco_local = New datacomp_options_type(True)
            Call dco_local.FromString(compmult.compopts)

            errmsg = compmult.InitializeReport(dco_local)
            If errmsg <> "" Then compare_data_mult = errmsg : GoTo exit_now
            ' clearfiles first deletes the previous combined script, the separate scripts and the
            ' report, but only when all tables share a single script file.
            If clearfiles And dco_local.IsSingleScriptFile Then
                Call DeleteFile(dco_local.gen_filename(0))
                If dco_local.gen_sepfiles Then
                    For dcno = 1 To 3
                        Call DeleteFile(dco_local.actual_gen_filename(dcno))
                    Next
                End If
                Call DeleteFile(dco_local.report_filename)
            End If

            ' Without a given list, one is built from the schema, with each name wrapped in an
            ' objlist.
            If TableList Is Nothing Then
                'build table-list here
                Dim objbag As Collection = compare_data_mult_get_table_list(compmult)
                TableList = New Collection

                For Each rec As String In objbag
                    Dim x As New AQTMultObjects.objlist : x.objname = rec : TableList.Add(x)
                Next

            End If
            If dbug Then
                outputfile = "Number of tables=" & TableList.Count
                Call mod_trace(e, outputfile)
            End If

            compmult.ReportWriteOne(format_word("Table", TableList.Count, False) & " selected for compare")
            compmult.ReportWriteOne("")
            compmult.ReportWriteSeparator()
            compmult.ReportWriteOne("")

            'loop thru the tablelist
            For Each ob As AQTMultObjects.objlist In TableList
                ' abort stops the loop and marks the report. pause also stops it, and later skips
                ' every prompt and the script run.
                If abort Then
                    Call compmult.ReportAborted()
                    Exit For
                End If
                If pause Then Exit For

                ' Each table gets a fresh clone of dco_local, so settings changed by one compare
                ' do not carry into the next.
                dco_table = dco_local.Clone
                'evaluate any replace masks
                Call compdata_set_comp_options(compmult, dco_table, ob.objname)


                ' When the table has a grid row, its Tag is pointed at the clone and cell 3 shows
                ' the running state.
                If ob.dr IsNot Nothing Then
                    Dim row As Xceed.Grid.DataRow : row = ob.dr
                    row.Tag = dco_table
                    row.Cells(3).Value = "Running compare....."
                    row.Cells(3).BackColor = Color.LightGreen
                    row.Cells(3).ResetForeColor()
                    row.BringIntoView()
                    row = Nothing
                End If

                compmult.ReportBeforeCompare(dco_table, stat)

                ' appendmode is on when all tables share a single script file, so each table adds
                ' to it. num_script_statements restarts at 0 so the per-table count can be added
                ' to totnumsrows.
                datacomp_options = dco_table
                datacomp_options.appendmode = dco_table.IsSingleScriptFile
                datacomp_options.num_script_statements = 0
                datacomp_options.doing_mult_compare = True

                'this actually compares the data
                outputfile = ""

                ' Runs the compare using the clone as the shared options. msg receives the text
                ' later stored in the row's cell 3 Tag, and ret_ok reports success.
                tstatus = interpret_aqtcomm_datacomp(outputfile, compstat, ca, msg, ret_ok)

                compmult.ReportAfterCompare(dco_table, msg)
                num_tables += 1

                ' comp_rc 1 marks an aborted compare and 4 a table without a key; errors count
                ' only when neither applies. A table counts as OK only when none of the four
                ' outcomes holds.
                is_aborted = dco_table.comp_rc = 1
                no_pk = dco_table.comp_rc = 4
                with_errors = Not ret_ok And Not is_aborted And Not no_pk
                with_diffs = datacomp_options.rows_in_tab1_not_in_tab2 > 0 Or datacomp_options.rows_in_tab2_not_in_tab1 Or datacomp_options.rows_different > 0

                is_ok = Not with_errors And Not no_pk And Not is_aborted And Not with_diffs
                If with_errors Then tabswitherrors += 1
                If is_aborted Then tabsaborted += 1
                If no_pk Then nopkcount += 1
                If with_diffs Then tabswithdiffs += 1
                If is_ok Then tabsok += 1

                totnumsrows += datacomp_options.num_script_statements

                If ob.dr IsNot Nothing Then

                    Dim row As Xceed.Grid.DataRow : row = ob.dr
                    row.Tag = dco_table

                    ' The status text is built on "Compare": for example "Compared with
                    ' differences", "Compared OK" or "Compare aborted". Orange-red marks failures
                    ' and yellow marks differences.
                    query = "Compare"
                    If no_pk Then
                        query &= " not run: no PK"
                        compcol = Color.OrangeRed
                    ElseIf is_aborted Then
                        query &= " aborted"
                        compcol = Color.OrangeRed
                    ElseIf with_errors Then
                        query &= "d with errors"
                        compcol = Color.OrangeRed
                    ElseIf with_diffs Then
                        query &= "d with differences"
                        compcol = Color.Yellow
                    Else
                        query &= "d OK"
                    End If
                    row.Cells(3).Value = query
                    row.Cells(3).Tag = msg

                    If Not deselect_rows Then
                        row.Cells(0).Value = False
                    End If

                    ' Cells 4 to 9 show rows read from each table, rows matching, rows only in
                    ' table 2, rows only in table 1, and rows different. The Tags keep a success
                    ' flag, the report file name and the script file name.
                    row.Cells(4).Value = datacomp_options.rows_read1
                    row.Cells(5).Value = datacomp_options.rows_read2
                    row.Cells(6).Value = datacomp_options.rows_compared_ok
                    row.Cells(7).Value = datacomp_options.rows_in_tab2_not_in_tab1
                    row.Cells(8).Value = datacomp_options.rows_in_tab1_not_in_tab2
                    row.Cells(9).Value = datacomp_options.rows_different

                    row.Cells(4).Tag = IIf(with_errors Or is_aborted, "N", "Y")
                    row.Cells(5).Tag = datacomp_options.actual_reportfile
                    row.Cells(6).Tag = datacomp_options.actual_gen_filename(0)

                    compare_set_cell_highlighted(row.Cells(7), datacomp_options.rows_in_tab2_not_in_tab1 > 0, Color.OrangeRed)
                    compare_set_cell_highlighted(row.Cells(8), datacomp_options.rows_in_tab1_not_in_tab2 > 0, Color.OrangeRed)
                    compare_set_cell_highlighted(row.Cells(9), datacomp_options.rows_different > 0, Color.OrangeRed)

                    compare_set_cell_highlighted(row.Cells(3), Not is_ok, compcol)

                    row = Nothing
                End If

                DoEvents()

            Next

            ' The summary uses the counts collected in the loop and returns its text through
            ' compare_result.
            compmult.ReportComplete(num_tables, tabsok, tabswitherrors, tabsaborted, nopkcount, tabswithdiffs, totnumsrows, compare_result, stat)

            ' show_rpt_file and show_script_file use 0 for never, 1 for ask first, and 2 for
            ' always, in interactive runs only.
            If Not batchmode And Not pause Then
                Select Case compmult.show_rpt_file
                    Case 0 'no
                        show_file_ok = False
                    Case 1 'prompt before
                        show_file_ok = MsgBox("Compare has completed. Do you wish to view the Report File?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes
                    Case 2 'don't prompt
                        show_file_ok = True
                End Select
                If show_file_ok Then
                    Call show_file(compmult.report_filename, Nothing, False)
                End If
            End If

            If Not batchmode And Not pause Then
                If datacomp_options.gen_sql_flag <> 0 And datacomp_options.IsSingleScriptFile Then
                    If FileSize(datacomp_options.gen_filename(0)) > 0 Then
                        Select Case compmult.show_script_file
                            Case 0 'no
                                show_script_file_ok = False
                            Case 1 'prompt before
                                show_script_file_ok = MsgBox("Do you wish to view the Script File?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes
                            Case 2 'don't prompt
                                show_script_file_ok = True
                        End Select

                        If show_script_file_ok Then Call show_file(datacomp_options.gen_filename(0), Nothing, False)
                    End If
                End If

            End If

            ' run_script_file uses the same codes, but 1 means no in batch mode, where no question
            ' can be asked. In batch mode the script becomes include_fname. Interactively it is
            ' loaded into the dbalog form against the database that receives the changes.
            If datacomp_options.gen_sql_flag <> 0 And datacomp_options.IsSingleScriptFile And Not pause Then
                If FileSize(datacomp_options.gen_filename(0)) > 0 Then
                    Select Case compmult.run_script_file
                        Case 0 'no
                            run_script_file_ok = False
                        Case 1 'prompt before
                            If batchmode Then
                                run_script_file_ok = False
                            Else
                                run_script_file_ok = MsgBox("Do you wish to run the Script File?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes
                            End If
                        Case 2 'don't prompt
                            run_script_file_ok = True
                    End Select
                    If run_script_file_ok Then
                        compmult.ReportWriteOne("")
                        compmult.ReportWriteSeparator()
                        compmult.ReportWriteOne("Running resync script (" & totnumsrows & " statments).")

                        If batchmode Then
                            include_fname = datacomp_options.gen_filename(0)
                        Else
                            Select Case datacomp_options.gen_sql_flag
                                Case 1
                                    db = compmult.dbs1
                                Case 2
                                    db = compmult.dbs2
                                Case Else
                                    compare_data_mult = vbNullString
                                    Exit Function
                            End Select


                            If db IsNot Nothing Then
                                dbalog_fname = datacomp_options.gen_filename(0)
                                semidelim = opt.semidelim(db)
                                fd_start = 1
                                dbalog_file = True
                                dbalog_run = False
                                My.Forms.dbalog.dbasql_called = Nothing
                                My.Forms.dbalog.syntaxonly = False
                                My.Forms.dbalog.smode = "S"
                                My.Forms.dbalog.db = db
                                Call My.Forms.dbalog.loadgrid_xg(semidelim, False, False)
                                My.Forms.dbalog.ShowDialog(My.Forms.dbamdi)
                            End If
                        End If


                    End If
                Else
                    ' When running was requested but the script is empty, the report says so.
                    If compmult.run_script_file = 2 Or compmult.run_script_file = 1 And Not batchmode Then
                        compmult.ReportWriteOne("")
                        compmult.ReportWriteSeparator()
                        compmult.ReportWriteOne("Resync script not run - no resync statements to run")
                    End If

                End If

            End If

            If Not compstat Is Nothing Then compstat.Text = ""

            ' The caller's options object is restored only here, after the prompts and script
            ' handling.
            datacomp_options = saved_datacomp_options
            compare_data_mult = ""

        Catch ex As Exception
            compare_data_mult = "Processing error at compare_data_mult " & ex.Message
        End Try

exit_now:
    End Function

    Public Sub compare_set_cell_highlighted(ByVal c As Cell, ByVal highlight As Boolean, ByVal highcolor As Color)

        If highlight Then
            c.BackColor = highcolor
        Else
            c.ResetBackColor()
        End If


    End Sub

    ''' <summary>
    ''' Lists the tables of compmult.schema1 in dbs1 that pass compmult.filter and ShowTable. The
    ''' schema list is loaded first when it is empty. An error text left in the shared errmsg by
    ''' GetTableCollection2 is raised as an exception, and every exception goes to the caller.
    ''' </summary>
    Public Function compare_data_mult_get_table_list(ByVal compmult As AQTCompOptionsM) As Collection
        'fetch a list of table-names in the schema required
        Dim tablist As New Collection
        Dim objbag As Collection
        Try

            Dim schema_table As String

            ' Errors are passed on to the caller.
            If compmult.dbs1.schemalist.Count = 0 Then Call get_schemalist(compmult.dbs1)

            errmsg = ""
            objbag = GetTableCollection2(compmult.dbs1, compmult.schema1, False, True)
            If errmsg <> "" Then Throw New Exception(errmsg)

            For Each schema_table In objbag
                If matches_filter(compmult.filter, schema_table) Then
                    If compmult.ShowTable(schema_table) Then
                        tablist.Add(schema_table)
                    End If
                End If
            Next

        Catch ex As Exception
            Throw
        End Try

        Return tablist

    End Function

    ''' <summary>
    ''' Replaces each ? marker in sql, in order, with the value of the matching key column,
    ''' formatted by format_literal_string for its type. The search for the next marker restarts
    ''' after the inserted literal, so a ? inside a value is not replaced again. Example: where A=?
    ''' and B=? with values 5 and x gives each marker its literal. Key columns beyond the last
    ''' marker are ignored.
    ''' </summary>
    Public Function compare_replace_parms(ByVal db As AQTDatabase, ByVal sql As String, ByVal sqldata() As String, ByVal num_pkcols As Short, ByVal pkcols(,) As Short, ByVal tabno As Short, ByVal slotno As Short) As String

        'this needs to replace the "?"s in turn with the data values provided
        Dim iter As Short
        Dim sqlpos As Integer
        Dim colnum As Short
        Dim s As String
        Dim col As column_type

        Dim r As String
        r = sql

        sqlpos = 0


        For iter = 1 To num_pkcols
            colnum = pkcols(tabno, iter)
            s = sqldata(colnum)
            col = tabinfo(slotno).cols.Item(colnum)
            s = format_literal_string(db, s, col.type, True, True, False)
            sqlpos = InStr(sqlpos + 1, r, "?")
            If sqlpos > 0 Then
                r = Left(r, sqlpos - 1) & s & Mid(r, sqlpos + 1)
                sqlpos = sqlpos + Len(s) - 1
            End If
        Next

        compare_replace_parms = r

    End Function

    ''' <summary>
    ''' Copies each row's checkbox (cell 0) into cell 1's Tag as 1 or 0, so SetCheckedItems can put
    ''' the ticks back after they change. Grids with fewer than 2 columns are left alone, and errors
    ''' are ignored.
    ''' </summary>
    Friend Sub SaveCheckedItems(ByVal xg As GridControl)
        Try
            If xg.Columns.Count < 2 Then Return
            For Each dr As Xceed.Grid.DataRow In xg.DataRows
                dr.Cells(1).Tag = IIf(CBool(dr.Cells(0).Value), 1, 0)
            Next
        Catch ex As Exception
            'swallow
        End Try
    End Sub

    ''' <summary>
    ''' Restores the ticks saved by SaveCheckedItems; rows whose cell 1 Tag was never set keep their
    ''' current value.
    ''' </summary>
    Friend Sub SetCheckedItems(ByVal xg As GridControl)

        Try
            If xg.Columns.Count < 2 Then Return
            Dim sval As Boolean
            For Each dr As Xceed.Grid.DataRow In xg.DataRows
                If dr.Cells(1).Tag IsNot Nothing Then
                    sval = dr.Cells(1).Tag = 1
                    dr.Cells(0).Value = sval
                End If
            Next
        Catch ex As Exception
            'swallow
        End Try

    End Sub

    ''' <summary>
    ''' Describes which side receives the resync changes. Example: flag 1 with schema S1 and
    ''' database D1 gives "Changes will be applied to S1 in D1". An empty schema gives "Changes will
    ''' be applied to D1", and flag 0 or any other value gives "".
    ''' </summary>
    Friend Function CompareResyncDesc(ByVal gen_sql_flag As Int16, ByVal schema1 As String, schema2 As String, ByVal dbname1 As String, ByVal dbname2 As String) As String

        Dim schema_str As String = ""
        Dim resync_message As String = "Changes will be applied to "
        'describe where the generated changes will be applied
        Select Case gen_sql_flag
            Case 0
                schema_str = ""
            Case 1
                schema_str = resync_message & IIf(schema1 <> "", schema1 & " in ", "") & dbname1
            Case 2
                schema_str = resync_message & IIf(schema2 <> "", schema2 & " in ", "") & dbname2
        End Select

        Return schema_str

    End Function

    ''' <summary>
    ''' Settings for exporting the compare grids. fname and sheet are the requested names and may
    ''' contain table-name placeholders, which load_data_replace_tname fills in from db and tabname.
    ''' actual_filename and actual_sheetname receive the resolved names. newfilemode asks for a new
    ''' numbered sheet when the named one exists.
    ''' </summary>
    Friend Class CompareExportOptions
        Public fname As String = ""
        Public sheet As String = ""
        Public format As String = ""
        Public newfilemode As Boolean = False
        Public dialogok As Boolean
        Public db As AQTDatabase = Nothing
        Public tabname As String = ""
        Public actual_filename As String = ""
        Public actual_sheetname As String = ""
    End Class

    ''' <summary>
    ''' Writes both compare grids side by side into one worksheet: a bold yellow header of column
    ''' titles, grid 1 first, then one sheet row per grid row index. Only visible rows are written,
    ''' but the sheet row follows the grid index, so the two grids stay aligned. Nulls become
    ''' (null), yellow difference cells keep their colour, and grid 1's status column is coloured
    ''' from its Tag. The cleanup block saves whenever a workbook was opened. Returns a success or
    ''' error message.
    ''' </summary>
    Friend Function ExportDataCompareToExcel(ByVal CompExportOptions As CompareExportOptions, ByVal xg0 As Xceed.Grid.GridControl, ByVal xg1 As Xceed.Grid.GridControl) As String

        'write the compare results of both grids side by side into an Excel worksheet

        Dim xai As Syncfusion.XlsIO.ExcelEngine = Nothing
        Dim result As String
        Dim xa As Syncfusion.XlsIO.IApplication = Nothing
        Dim export_timer As aqttimer
        Dim xwi As Syncfusion.XlsIO.IWorkbook = Nothing
        Dim xsi, xsf As Syncfusion.XlsIO.IWorksheet
        xsi = Nothing : xsf = Nothing

        Dim err_msg As String
        Dim procname As String
        Dim r As Syncfusion.XlsIO.IRange = Nothing

        Dim rowno As Integer
        Dim v1 As String
        Dim col As Integer

        procname = "ExportDataCompareToExcel"

        Try

            Dim msok As Boolean = False
            Dim headeradded As Boolean = True

            Dim newsheetno As Integer = 1
            export_timer = New aqttimer(1)
            export_timer.BeforeEvent(1)

            xai = New Syncfusion.XlsIO.ExcelEngine
            xa = xai.Excel
            err_msg = ""
            ' Opens or creates the workbook and target sheet. An error message skips all writing
            ' and goes straight to cleanup.
            ExportDataOpenFile(CompExportOptions, xa, xwi, xsi, err_msg)
            If Not (err_msg = "") Then
                result = err_msg
                GoTo cleanup
            End If

            Dim x, cx As Short

            For x = 1 To xg0.Columns.Count

                Dim col0 As Xceed.Grid.Column
                col0 = xg0.Columns(x - 1)

                Call ExportDataSetupCol(xwi, xsi, newsheetno, x, col0.Title, col0.Width)

            Next

            ' cx is the column offset for grid 2, placing its columns right after grid 1's.
            cx = xg0.Columns.Count

            For x = 1 To xg1.Columns.Count

                Dim col0 As Xceed.Grid.Column
                col0 = xg1.Columns(x - 1)

                Call ExportDataSetupCol(xwi, xsi, newsheetno, cx + x, col0.Title, col0.Width)

            Next

            'format the header row
            r = xsi.Range(newsheetno, 1, newsheetno, xg0.Columns.Count + xg1.Columns.Count)

            r.CellStyle.Interior.ColorIndex = Syncfusion.XlsIO.ExcelKnownColors.Light_yellow
            r.Borders.LineStyle = Syncfusion.XlsIO.ExcelLineStyle.Thin

            r.CellStyle.Borders(Syncfusion.XlsIO.ExcelBordersIndex.DiagonalDown).ShowDiagonalLine = False
            r.CellStyle.Borders(Syncfusion.XlsIO.ExcelBordersIndex.DiagonalUp).ShowDiagonalLine = False
            Dim dr As Xceed.Grid.DataRow


            r.CellStyle.Font.Bold = True

            For rowno = 1 To xg0.DataRows.Count

                If abort Then Exit For

                dr = xg0.DataRows(rowno - 1)

                If dr.Visible Then

                    Dim col1 As String

                    For col = 1 To dr.Cells.Count

                        ' Column 1 holds the status cell. Its Tag (ok, notok, or anything else)
                        ' picks green, red or orange for the sheet cell, and no value is written
                        ' there.
                        If col = 1 Then
                            col1 = dr.Cells(col - 1).Tag
                            Dim v0 As String = col1
                            Dim c As Color

                            If v0 = "ok" Then
                                c = Color.LightGreen
                            ElseIf v0 = "notok" Then
                                c = Color.Red
                            Else
                                c = Color.Orange
                            End If

                            xsi.Range(newsheetno + rowno, col).CellStyle.Color = c
                        Else
                            v1 = dr.Cells(col - 1).Value
                            ' A Nothing value is written as the text (null), so it stays
                            ' distinguishable from an empty string.
                            If v1 Is Nothing Then v1 = "(null)"
                            xsi.Range(newsheetno + rowno, col).Text = v1
                            If dr.Cells(col - 1).BackColor = Color.Yellow Then
                                xsi.Range(newsheetno + rowno, col).CellStyle.Color = dr.Cells(col - 1).BackColor
                            End If

                        End If

                    Next

                End If

                ' DoEvents every 100 rows keeps the window responsive and lets abort be set.
                If rowno Mod 100 = 0 Then DoEvents()

            Next

            For rowno = 1 To xg1.DataRows.Count

                If abort Then Exit For

                dr = xg1.DataRows(rowno - 1)

                If dr.Visible Then

                    For col = 1 To dr.Cells.Count

                        v1 = dr.Cells(col - 1).Value
                        If v1 Is Nothing Then v1 = "(null)"
                        xsi.Range(newsheetno + rowno, CShort(cx + col)).Text = v1
                        If dr.Cells(col - 1).BackColor = Color.Yellow Then
                            xsi.Range(newsheetno + rowno, CShort(cx + col)).CellStyle.Color = dr.Cells(col - 1).BackColor
                        End If

                    Next

                End If

                If rowno Mod 100 = 0 Then DoEvents()

            Next

            'put a border between the two grids' columns
            r = xsi.Range(newsheetno, xg0.Columns.Count, newsheetno + xg0.DataRows.Count, xg0.Columns.Count)

            ' A double line on the right edge of grid 1's last column separates the two tables.
            r.CellStyle.Borders(Syncfusion.XlsIO.ExcelBordersIndex.EdgeRight).LineStyle = Syncfusion.XlsIO.ExcelLineStyle.Double

            export_timer.AfterEvent(1)

            result = "Compare Results written to " & CompExportOptions.actual_filename & " (" & CompExportOptions.actual_sheetname & ")"

            If dbug Then
                Call mod_trace(procname, result, export_timer.GetElapsed)
            End If

        Catch ex As Exception
            result = "Error: " & ex.Message
            err_msg_debug(procname, ex.Message, "")
        End Try

cleanup:
        ' Cleanup runs on success and failure. The workbook is saved, the engine is disposed with
        ' ThrowNotSavedOnDestroy off, and the workbook is closed. Errors here are ignored, so the
        ' earlier result is returned.
        Try

            If Not xwi Is Nothing Then
                If dbug Then
                    Call mod_trace(procname, "Saving native export file")
                End If
                xwi.Save()
            End If

            If Not xai Is Nothing Then
                xai.ThrowNotSavedOnDestroy = False
                xai.Dispose()
            End If

            If Not xa Is Nothing Then
                If Not xwi Is Nothing Then xwi.Close()
                xa = Nothing
            End If

            If Not xwi Is Nothing Then
                xwi = Nothing
            End If
            If Not r Is Nothing Then
                r = Nothing
            End If

        Catch ex As Exception

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Writes a column title into the header row and gives the column the shared named style,
    ''' created once per workbook. The style uses the data font from the options and number format
    ''' "@", which keeps cell contents as text. The column width is set in pixels from the grid
    ''' column.
    ''' </summary>
    Private Sub ExportDataSetupCol(ByVal xwi As Syncfusion.XlsIO.IWorkbook, ByVal xsi As Syncfusion.XlsIO.IWorksheet, ByVal rowno As Integer, ByVal colno As Short, ByVal coltitle As String, ByVal colwidth As Integer)

        xsi.Range(rowno, colno).Value = coltitle

        Dim xsty As Syncfusion.XlsIO.IStyle
        Const styk As String = "aqt"

        If xwi.Styles.Contains(styk) Then
            xsty = xwi.Styles.Item(styk)
        Else
            xsty = xwi.Styles.Add(styk)
        End If

        xsty.Font.FontName = opt.dbadata_fontname.value
        xsty.Font.Size = opt.dbadata_fontsize.value
        xsty.NumberFormat = "@"

        xsi.SetDefaultColumnStyle(colno, xsty)

        xsi.SetColumnWidthInPixels(CInt(colno), colwidth)

    End Sub

    ''' <summary>
    ''' Resolves the file and sheet names from the options, opens the workbook or creates and saves
    ''' a one-sheet workbook, and sets xsi to the target sheet. An existing sheet is cleared, unless
    ''' newfilemode is set; in that case the first free name of the form sheet_0001, sheet_0002 and
    ''' so on is used for a new sheet, which is moved to the end. Errors come back in result.
    ''' </summary>
    Private Sub ExportDataOpenFile(ByRef CompExportOptions As CompareExportOptions, ByRef xai As Syncfusion.XlsIO.IApplication, ByRef xwi As Syncfusion.XlsIO.IWorkbook, ByRef xsi As Syncfusion.XlsIO.IWorksheet, ByRef result As String)
        Dim xsnamef As String
        Dim procname As String = "ExportDataOpenFile"
        Dim appendworksheet As Boolean = False
        Dim replaceworksheet As Boolean = True
        Dim screatename As String
        Try

            result = ""
            Call xl_set_application_type(xai, CompExportOptions.format)

            Dim specfname As String = CompExportOptions.fname
            Dim specsheet As String = CompExportOptions.sheet
            Dim fname As String = load_data_replace_tname(CompExportOptions.db, specfname, CompExportOptions.tabname)
            Dim sheetname As String = load_data_replace_tname(CompExportOptions.db, specsheet, CompExportOptions.tabname)

            ' The resolved names are stored before anything else, so the caller's success message
            ' can report them.
            CompExportOptions.actual_filename = fname
            CompExportOptions.actual_sheetname = sheetname

            If fileexists(fname, True) Then
                xwi = xai.Workbooks.Open(fname)
            Else
                ' A new workbook's first sheet is named at once and the file is saved, so the
                ' sheet lookup that follows finds it.
                xwi = xai.Workbooks.Create(1)
                If sheetname <> "" Then xwi.TabSheets(0).Name = sheetname
                xwi.SaveAs(fname)
            End If

            If xl_sheet_exists(xwi, sheetname) Then
                xsi = xwi.Worksheets(sheetname)

                If CompExportOptions.newfilemode Then
                    'find the first free numbered sheet name
                    xsnamef = sheetname
                    screatename = sheetname
                    Dim x As Integer
                    ' Example: with Res and Res_0001 present, Res_0001 exists so the search
                    ' continues, Res_0002 does not, and sheetname stays Res_0002 for the new
                    ' sheet. Up to 10000 numbered names are tried.
                    For x = 1 To 10000
                        sheetname = xsnamef & "_" & Format(x, "0000")
                        If xl_sheet_exists(xwi, sheetname) Then
                            screatename = sheetname
                        Else
                            Exit For
                        End If
                    Next x
                    ' xsi is cleared so a new sheet is created below under the numbered name.
                    xsi = Nothing
                Else
                    ' appendworksheet is False and replaceworksheet is True as set above, so an
                    ' existing sheet is cleared.
                    If appendworksheet Then
                        'keep the existing worksheet contents
                    ElseIf replaceworksheet Then
                        'clear the existing worksheet
                        xsi.Clear()
                    Else
                        result = "Excel Worksheet " & sheetname & " already exists. Specify APPEND or REPLACE"
                    End If

                End If

            End If

            If dbug Then
                Call mod_trace(procname, "Writuing to Excel worksheet", sheetname)
            End If

            ' A sheet is created when none was found or when a numbered name is needed. An empty
            ' sheet name lets the library choose the name.
            If xsi Is Nothing Then
                If sheetname = "" Then
                    xsi = xwi.Worksheets.Create
                Else
                    xsi = xwi.Worksheets.Create(sheetname)
                End If
            End If

            If sheetname <> "" And sheetname <> xsi.Name Then
                xsi.Name = sheetname
            End If

            ' The actual name is read back from the sheet, since the library may have chosen it.
            CompExportOptions.actual_sheetname = xsi.Name

            ' New numbered sheets are moved to the end of the workbook.
            If CompExportOptions.newfilemode And Not xsi Is Nothing Then
                xsi.Move(xwi.Worksheets.Count - 1)
            End If

        Catch ex As Exception
            Call err_msg_debug(procname, ex.Message, "")
            result = ex.Message

        End Try

    End Sub


End Module
