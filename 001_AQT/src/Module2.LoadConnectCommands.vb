Option Strict Off
Option Explicit On
Imports Xceed.Chart.Core
Imports Xceed.Chart.GraphicsCore
Imports Xceed.Chart.Standard
Imports Xceed.Chart.Utilities
Imports Xceed.Chart
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Module2

    ''' <summary>
    ''' Runs a single load using the settings already in load_options rather than parsing
    ''' load_string. It returns an empty string on success with any message left in res, and error
    ''' text when load_data reports failure. load_rc is reset to 0 here and then set by load_data.
    ''' </summary>
    Public Function interpret_aqtcomm_load(ByRef load_string As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef res As String, _
        ByRef load_rc As Short) As String
        Dim worked As Boolean
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim err_ind, i As Short
        Dim res1 As String = ""
        load_rc = 0
        Dim fn(1), fn_or(1) As String
        With load_options
            ' The comma lists are split into the shared words buffer. column_spec_types is copied
            ' into fn before column_null is split, because the second split overwrites words.
            err_ind = splitup_line_simple(.column_spec_types, ",", 1000, words, True, False, True, True, "", False, False, False)
            If err_ind > 0 Then
                ' fn is only resized when at least one type was found; otherwise it keeps its two
                ' empty slots and err_ind of 0 is passed on as the count.
                ReDim fn(err_ind)
                For i = 1 To err_ind
                    fn(i) = words(i)
                Next i
            End If
            words_count = splitup_line_simple(.column_null, ",", 1000, words, True, False, True, False, "", False, False, False)
            If words_count > 0 Then
                ' fn_or is sized to the larger of the two counts and initialised, so load_data can
                ' index it for every column in fn. For example, 5 types and 3 null entries gives
                ' indices up to 5, with 4 and 5 left at their initial values.
                ReDim fn_or(maxI(words_count, err_ind))
                init_array(fn_or)
                For i = 1 To words_count
                    fn_or(i) = words(i)
                Next i
            End If
            ' err_ind, the number of column types, goes in as the column count. worked and load_rc
            ' come back through ByRef.
            res = load_data(stat, ca, False, fn, fn_or, worked, load_rc, Nothing, Nothing, Nothing, err_ind, "", Nothing, Nothing)
            ' A return code of 16 or a false worked flag counts as failure. An empty res is
            ' replaced by a generic message so the caller never sees an empty, success-like
            ' result.
            If load_rc = 16 Or Not worked Then
                If res = "" Then
                    res = "Error during load"
                End If
                Return res
            End If
            ' The xa window is only shown for source type "X" loads, and only when it exists.
            If .source_type = "X" And Not xa Is Nothing Then
                xa.Visible = True
            End If
        End With
        Return res1
err_handler:
        Return "Processing error: " & Err.Description
    End Function
    ''' <summary>
    ''' Parses load_string into a multi-load options object and runs load_data_mult with it. Parse
    ''' errors come back as text without anything being loaded. The ca button is enabled only while
    ''' the run lasts.
    ''' </summary>
    Public Function interpret_aqtcomm_loadmult(ByRef load_string As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef res As String) As String
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim ret_err As String = ""
        Dim laot As New AQTLoadOptionsMult
        ret_err = laot.FromString(load_string)
        If ret_err <> "" Then
            Return ret_err
        End If
        If Not ca Is Nothing Then
            ca.Enabled = True
        End If
        ' The function result is whatever load_data_mult returns. In this function res is not
        ' written.
        interpret_aqtcomm_loadmult = load_data_mult(Nothing, laot, stat, Nothing, Nothing)
        If Not ca Is Nothing Then
            ca.Enabled = False
        End If
        Exit Function
err_handler:
        Return "Processing error: " & Err.Description
    End Function
    ''' <summary>
    ''' Runs compare_data with the current datacomp_options and appends, for each output file that
    ''' was produced, a line naming it. procok is true only when no differences were found.
    ''' </summary>
    Public Function interpret_aqtcomm_datacomp(ByRef load_string As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef res As String, ByRef procok As Boolean) As String
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim num_diffs As Short
        res = compare_data(True, num_diffs, stat, ca, Nothing, Nothing)
        If datacomp_options.do_report Then
            res = res & vbCrLf & "Compare report has been written to " & datacomp_options.actual_reportfile
        End If
        If datacomp_options.gen_sql_flag <> 0 Then
            ' The resync script is only reported when its file is non-empty, so a compare that
            ' needed no resync statements adds no line.
            If FileSize(datacomp_options.gen_filename(0)) > 0 Then
                res = res & vbCrLf & "Resync script has been written to " & datacomp_options.gen_filename(0)
            End If
        End If
        If datacomp_options.diff_file_in <> "" Then
            res = res & vbCrLf & "Difference file has been written to " & datacomp_options.diff_file
        End If
        ' When this compare is one step of a multi-compare, the batch message is left to the
        ' caller.
        If Not datacomp_options.doing_mult_compare And batchmode Then
            batch_message(res, "")
        End If
        interpret_aqtcomm_datacomp = res
        procok = (num_diffs = 0)
        Exit Function
err_handler:
        Return "Processing error: " & Err.Description
    End Function
    ''' <summary>
    ''' Parses comp_string into multi-compare options and runs compare_data_mult. In batch mode the
    ''' text that compare_data_mult places in ret_err is printed; the function result is
    ''' compare_data_mult's return value.
    ''' </summary>
    Public Function interpret_aqtcomm_compmult(ByRef comp_string As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef res As String) As String
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim ret_err As String = ""
        Dim opta As New AQTCompOptionsM
        ret_err = opta.FromString(comp_string)
        If ret_err <> "" Then
            Return ret_err
        End If
        If Not ca Is Nothing Then
            ca.Enabled = True
        End If
        interpret_aqtcomm_compmult = compare_data_mult(Nothing, opta, ca, stat, Nothing, True, False, ret_err)
        If batchmode Then
            batch_message(ret_err, "")
        End If
        If Not ca Is Nothing Then
            ca.Enabled = False
        End If
        Exit Function
err_handler:
        Return "Processing error: " & Err.Description
    End Function
    ''' <summary>
    ''' Builds connection settings from numbered parameters and connects. It returns an empty string
    ''' on success with db set to the new database, otherwise the error text with db set to Nothing.
    ''' The parameter codes are 1 connection string, 2 data source, 3 user, 4 plain password, 5
    ''' encoded password, 6 database, 7 prompt mode, 8 version.
    ''' </summary>
    Public Function interpret_aqtcomm_connect(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String, ByRef db As AQTDatabase) As String
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim res0, res1 As String
        Dim connect_string, dsn, uid, pwd, prompt, _
            dbs, ver As String
        Dim i, fp As Short
        Dim prompt_in As Integer
        res0 = ""
        connect_string = "" : dsn = "" : uid = "" : pwd = "" : dbs = "" : ver = ""
        ' The loop runs to numentries inclusive, so parmnum and parmvalue need numentries+1
        ' entries. A repeated code keeps its last value.
        For i = 0 To numentries
            Select Case parmnum(i)
                Case 1
                    connect_string = parmvalue(i)
                Case 2
                    dsn = parmvalue(i)
                Case 3
                    uid = parmvalue(i)
                Case 4
                    pwd = parmvalue(i)
                Case 5
                    ' A non-empty encoded password that decodes to nothing is rejected instead of
                    ' connecting with a blank password.
                    pwd = do_dec(parmvalue(i))
                    If parmvalue(i) <> "" And pwd = "" Then
                        Return "Password invalid"
                    End If
                Case 6
                    dbs = parmvalue(i)
                Case 7
                    ' The position of the value in this list maps to the prompt mode: NONE gives
                    ' 0, MISSING 1 and ALWAYS 2. Without a code 7 entry, prompt_in stays 0.
                    prompt = "NONE,MISSING,ALWAYS"
                    fp = find_parm(prompt, parmvalue(i))
                    Select Case fp
                        Case 1 : prompt_in = 0
                        Case 2 : prompt_in = 1
                        Case 3 : prompt_in = 2
                        Case Else
                            Return "Prompt " & UCase(parmvalue(i)) & " invalid. Specify one of: " & prompt
                    End Select
                Case 8
                    ver = parmvalue(i)
            End Select
        Next i
        If connect_string = "" And dsn = "" Then
            Return "Must specify either CONN or DBS"
        End If
        ' newtab is cleared first, so a non-Nothing value after do_connect means this connect
        ' created a tab that still has to be shown and loaded.
        dbamdi.newtab = Nothing
        If Not batchmode Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        End If
        If connect_string = "" Then 'do odbc style connect
            res1 = do_connect("", _
                dsn, uid, pwd, dbs, prompt_in, dbamdi, Nothing, False, False, _
                ver, False, "", "", "", Nothing, "", Nothing)
        Else
            ' With a connection string, user, password, database and version are passed empty, so
            ' values given for codes 3 to 6 and 8 are ignored.
            res1 = do_connect(connect_string, dsn, "", "", "", prompt_in, dbamdi, Nothing, False, False, "", False, "", "", "", Nothing, "", Nothing)
        End If
        If Not batchmode Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
        If res1 = "" Then
            ' On success the newly connected database is taken as the most recent one in
            ' Databases.
            db = Databases.GetLastDB
            If dbamdi.newtab IsNot Nothing Then
                dbamdi.newtab.Show()
                dbamdi.newtab.After_Load()
            End If
        Else
            res0 = res1
            db = Nothing
        End If
        Return res0
err_handler:
        Return "Processing error: " & Err.Description
    End Function
    ''' <summary>
    ''' Runs a chart script. In interactive mode with no saveas or exportfile option it opens a
    ''' dbachart window. Otherwise it builds the chart on an off-screen ChartControl, exports it
    ''' and/or saves it, and returns the first error text or an empty string.
    ''' </summary>
    Public Function interpret_aqtcomm_chart(ByRef chart_string As String, ByVal db As AQTDatabase, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef res As String) As String
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim err, res1 As String
        Dim b_visible As Boolean
        err = ""
        ' Batch mode always takes the off-screen path. The option tests match case-insensitively
        ' and need the leading comma, so an option at the very start of the string is not
        ' detected.
        b_visible = batchmode
        If InStr(chart_string, ",saveas=", CompareMethod.Text) > 0 Then
            b_visible = True
        End If
        If InStr(chart_string, ",exportfile=", CompareMethod.Text) > 0 Then
            b_visible = True
        End If
        If b_visible = False Then
            Dim dbchart As dbachart
            dbchart = New dbachart
            dbchart.db = db
            dbchart.xg = Nothing
            dbchart.setvars("", "", "", True, db, chart_string, "", "", "", False)
            dbchart.Show()
        Else
            Dim chrt As AQTChart
            Dim cc As New ChartControl
            chrt = New AQTChart(cc)
            ' The value returned by FromScript is passed to LoadLayoutFile before the data is read
            ' and the chart drawn.
            res1 = chrt.FromScript(chart_string, True)
            chrt.LoadLayoutFile(cc, res1, False, False, True)
            chrt.get_data_from_sql = True
            err = chrt.get_data(cc, Nothing, Nothing, Nothing, Nothing, False)
            If err <> "" Then
                Return err
            End If
            chrt.DrawChart(cc)
            If chrt.ExportFile <> "" Then
                ' The export size defaults to 800 by 600. ExportImageSize, given as
                ' "width,height", replaces it.
                Dim sz As New System.Drawing.Size(800, 600)
                If chrt.ExportImageSize <> "" Then
                    split_two_num(chrt.ExportImageSize, ",", sz.Width, sz.Height)
                End If
                ' The chart's own width and height are set to one eighth of the pixel size. For
                ' 800 by 600 that is 100 by 75, and the control itself is sized to the full pixel
                ' size before export.
                cc.Charts(0).Width = sz.Width / 8
                cc.Charts(0).Height = sz.Height / 8
                cc.Size = sz
                cc.Refresh()
                err = chrt.ExportChart(cc, chrt.ExportFile, sz)
                If err <> "" Then
                    Return err
                End If
            End If
            If chrt.saveFileName <> "" Then
                chrt.SaveChart(cc)
            End If
        End If

        Return ""
err_handler:
        Return "Processing error: " & Microsoft.VisualBasic.Information.Err.Description
    End Function
    ''' <summary>
    ''' Gathers the current user name, a unique id and the Register settings from the two setting
    ''' stores into one text block. It then adds every non-empty activation code for the sets k, u
    ''' and v. The text is printed in batch mode and shown in a message box otherwise, and the
    ''' function always returns an empty string.
    ''' </summary>
    Public Function interpret_aqtcomm_showreg() As String
        Dim sec, setname, res, key, user As String
        Dim type, code_ind As Short
        sec = "Register"
        user = "User=" & My.User.Name & vbCrLf
        user = user & "Id=" & reg_get_user_uniqueid() & vbCrLf
        ' Lines ending in L read through Get_Setting_reg and lines ending in U through
        ' Get_Setting, so the two stores can be compared side by side.
        user = user & "MainL=" & enquoteD(Get_Setting_reg(sec, "Name4")) & " " & Get_Setting_reg(sec, "Keyh") & " " & Get_Setting_reg(sec, "Key4") & vbCrLf
        user = user & "UpgL =" & enquoteD(Get_Setting_reg(sec, "NameU")) & " " & Get_Setting_reg(sec, "KeyhU") & " " & Get_Setting_reg(sec, "KeyU") & vbCrLf
        user = user & "VerL =" & enquoteD(Get_Setting_reg(sec, "NameV")) & " " & Get_Setting_reg(sec, "KeyhV") & " " & Get_Setting_reg(sec, "KeyV") & vbCrLf
        user = user & "MainU=" & enquoteD(Get_Setting(sec, "Name4", "", False, False)) & " " & Get_Setting(sec, "Keyh", "", False, False) & " " & Get_Setting(sec, "Key4", "", False, False) & vbCrLf
        user = user & "UpgU =" & enquoteD(Get_Setting(sec, "NameU", "", False, False)) & " " & Get_Setting(sec, "KeyhU", "", False, False) & " " & Get_Setting(sec, "KeyU", " ", False, False) & vbCrLf
        user = user & "VerU =" & enquoteD(Get_Setting(sec, "NameV", "", False, False)) & " " & Get_Setting(sec, "KeyhV", "", False, False) & " " & Get_Setting(sec, "KeyV", "", False, False)
        res = user
        For type = 1 To 3
            ' The nested single-line If maps 1 to "k", 2 to "u" and 3 to "v".
            If type = 1 Then setname = "k" Else If type = 2 Then setname = "u" Else setname = "v"
            ' Code slots 1 to 20 are probed for each set, and empty slots are skipped.
            For code_ind = 1 To 20
                key = reg_get_activation_code(setname, code_ind)
                If key <> "" Then
                    res = res & vbCrLf & reg_get_regkey(setname, code_ind) & "=" & key
                End If
            Next
        Next
        If batchmode Then
            batch_message(res, "")
        Else
            msg_box(res, dbamdi, "This info is used by Zalvitra Associates to diagnose problems with license keys", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Parses ddlgen_string into the shared ddlopt options and runs sysadmin.adm_gen_ddl_batch with
    ''' them. The ca and abort buttons are enabled only for the duration of that run.
    ''' </summary>
    Public Function interpret_aqtcomm_ddlgen(ByRef ddlgen_string As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button, ByRef res As String, _
        ByVal abortbutton As System.Windows.Forms.ToolStripButton) As String
        Dim res1 As String = ""
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim ret_err As String = ""
        ' ddlopt is replaced on every call, so options from an earlier ddlgen run do not carry
        ' over.
        ddlopt = New ddl_options
        ret_err = ddlopt.FromString(ddlgen_string)
        If ret_err <> "" Then
            Return ret_err
        End If

        If Not ca Is Nothing Then ca.Enabled = True
        If Not abortbutton Is Nothing Then
            abortbutton.Enabled = True
        End If
        ret_err = sysadmin.adm_gen_ddl_batch(ddlopt, ca, stat, res1)
        If Not abortbutton Is Nothing Then
            abortbutton.Enabled = False
        End If
        If Not ca Is Nothing Then ca.Enabled = False
        If batchmode And (ret_err <> "") Then
            batch_message(ret_err, "")
        End If
        interpret_aqtcomm_ddlgen = ret_err
        If Not stat Is Nothing Then
            ' The status label shows the error when there is one, and the result text from
            ' adm_gen_ddl_batch otherwise.
            stat.Text = IIf(ret_err <> "", ret_err, res1)
        End If
        Exit Function
err_handler:
        Return "Processing error: " & Err.Description
    End Function
    ''' <summary>
    ''' Writes the value of the last code 1 parameter to the batch output, and to the trace when
    ''' dbug is set. In interactive mode without dbug nothing is written.
    ''' </summary>
    Public Function interpret_aqtcomm_writemsg(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim i As Short
        Dim res0, msg As String
        msg = ""
        res0 = ""
        For i = 0 To numentries
            If parmnum(i) = 1 Then msg = parmvalue(i)
        Next i
        If batchmode Then
            batch_message(msg, "")
        End If
        If dbug Then
            mod_trace(msg, "", "", "", "", "", "", "", "")
        End If
        Return res0
err_handler:
        Return "Processing error: " & Err.Description
    End Function
    ''' <summary>
    ''' Sets a user-level environment variable from code 1 (name) and code 2 (value). It does
    ''' nothing when no name is given.
    ''' </summary>
    Public Function interpret_aqtcomm_setenv(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        'called from interpret_aqtcomm
        On Error GoTo err_handler
        Dim i As Short
        Dim res0, envname, envvalue As String
        envname = ""
        envvalue = ""
        res0 = ""
        For i = 0 To numentries
            Select Case parmnum(i)
                Case 1
                    envname = parmvalue(i)
                Case 2
                    envvalue = parmvalue(i)
            End Select
        Next i
        If envname <> "" Then
            ' With the User target the value is stored in the user's environment rather than this
            ' process's, and an empty envvalue deletes the variable.
            Environment.SetEnvironmentVariable(envname, envvalue, EnvironmentVariableTarget.User)
        End If
        Return res0
err_handler:
        Return "Processing error: " & Err.Description
    End Function
    ''' <summary>
    ''' Reverses do_enc_old's scheme. It reads character pairs back into character codes, takes the
    ''' key set from the final character, applies the position mappings to the first nine characters
    ''' in reverse key order, and cuts the text at the Chr(1) terminator. Any runtime error returns
    ''' the error description instead of a result.
    ''' </summary>
    Public Function do_dec_old(ByVal s As String) As String
        'This function decodes the passed string to return the original string before encoding
        Dim type, slen As Short
        Dim c1, c2 As String
        Dim i, k, i1, j As Short
        Dim s1, code_str, key_string As String
        Dim sr(6) As String
        Dim encoded_key(4) As Short
        code_str = ""
        On Error GoTo err_handler
        do_dec_old = ""
        ' Input starting with "*" always decodes to an empty string.
        If Left(s, 1) = "*" Then
            Return ""
        End If
        slen = Len(s)
        sr(1) = "<PERMUTATION_KEY_1>" : sr(2) = "<PERMUTATION_KEY_2>" : sr(3) = "<PERMUTATION_KEY_3>" : sr(4) = "<PERMUTATION_KEY_4>" : sr(5) = "<PERMUTATION_KEY_5>" : sr(6) = "<PERMUTATION_KEY_6>"
        s1 = ""
        For i = 1 To CShort(slen / 2)
            c2 = Mid$(s, i * 2 - 1, 1)
            c1 = Mid$(s, i * 2, 1)
            ' Each pair stores one character code. The uppercase letter holds the units digit and
            ' the lowercase letter the hundreds and tens. For example, "Ch" gives "07" and "2", so
            ' code 72.
            k = CShort(VB6.Format(Asc(c1) - 97, "00") & VB6.Format(Asc(c2) - 65, "0"))
            s1 = s1 & Chr(Val(CStr(k)))
        Next i
        s = s1
        For i = 1 To 4
            encoded_key(i) = 0
        Next
        ' The last character holds the key type as an offset from "A". Anything above 10 returns
        ' an empty string.
        If CShort(Asc(Right(s, 1)) - 65) > 10 Then
            'error
            Return do_dec_old
        Else
            type = CShort(Asc(Right(s, 1)) - 65)
        End If
        If type = 0 Or type = 10 Then  'code_pad
            If type = 0 Then
                code_str = get_usercode(False)
            End If
            If type = 10 Then  'real pad
                code_str = get_usercode(True)
            End If
            ' Each of the first four code digits maps to a key index from 1 to 6 by subtracting 6
            ' from digits 6 to 9. For example, 8 becomes 2, then 3.
            For i = 1 To 4
                i1 = CShort(Val(Mid$(code_str, i, 1)))
                If i1 >= 6 Then
                    i1 = i1 - 6
                End If
                encoded_key(i) = i1 + 1
            Next
        Else
            encoded_key(1) = type
        End If
        ' Keys are walked from the fourth back to the first, the reverse of the encoder's order.
        ' Each key string is read as nine single-digit positions for characters 1 to 9.
        For j = 4 To 1 Step -1
            If encoded_key(j) > 0 Then 'offset the string
                key_string = sr(encoded_key(j))
                s1 = s
                For i = 1 To 9
                    k = CShort(Val(Mid(key_string, i, 1)))
                    Mid(s1, k, 1) = Mid(s, i, 1)
                Next i
                s = s1
            End If
        Next j
        s1 = s1 & Mid$(s, 10)

        ' Cutting at Chr(1) drops the terminator, the padding and everything after it, including
        ' the type character.
        i = InStr(s1, Chr(1))
        If i > 0 Then
            s1 = Left(s1, i - 1)
        End If
        Return s1
err_handler:
        Return Err.Description
    End Function
    ''' <summary>
    ''' Encodes s into a string made only of letters. It appends a Chr(1) terminator and pads the
    ''' text, applies one to four position mappings to the first nine characters, appends a type
    ''' letter, and writes each character code as two letters. ptype 1 uses the real user code (type
    ''' 10), another positive value uses the coded user code (type 0), and zero or less picks a
    ''' single time-based key.
    ''' </summary>
    Public Function do_enc_old(ByVal s As String, ByRef ptype As Short) As String
        Dim pad As Short
        Dim i, j, i1, R, pos, slen As Short
        Dim encrypt_key, bigs, code_str As String
        Dim now_time As Date
        Const format_str As String = "000"
        Dim s1 As String = ""
        Dim sr(6) As String
        Dim encoded_key(4) As Short
        On Error GoTo err_handler
        do_enc_old = ""

        s &= Chr(1)
        slen = Len(s)
        If slen < 10 Then
            pad = CShort(10 - slen)
        End If
        ' The text is padded to at least ten characters because the mappings only move positions 1
        ' to 9. For example, "abc" becomes "abc", then Chr(1), then "thequi".
        s = s & Left("thequickbrownfoxjumps", pad)
        slen = Len(s)

        sr(1) = "<PERMUTATION_KEY_1>" : sr(2) = "<PERMUTATION_KEY_2>" : sr(3) = "<PERMUTATION_KEY_3>" : sr(4) = "<PERMUTATION_KEY_4>" : sr(5) = "<PERMUTATION_KEY_5>" : sr(6) = "<PERMUTATION_KEY_6>"
        For i = 1 To 4
            encoded_key(i) = 0
        Next
        If ptype > 0 Then  'coded or real pad
            If ptype = 1 Then
                code_str = get_usercode(True)
                R = 10
            Else
                code_str = get_usercode(False)
                R = 0
            End If
            For i = 1 To 4
                i1 = CShort(Val(Mid$(code_str, i, 1)))
                If i1 >= 6 Then
                    i1 = i1 - 6
                End If
                encoded_key(i) = i1 + 1
            Next
        Else
            now_time = Now
            ' The last digit of the current seconds plus one, folded into 1 to 6, picks the key.
            ' For example, second 47 gives 8, which becomes 2.
            R = CShort(Val(Right(now_time.ToString("HHmmss"), 1)) + 1)
            If R > 6 Then
                R = R - 6
            End If
            encoded_key(1) = R
        End If
        ' Keys are applied from the first to the fourth, stopping at the first zero entry. The
        ' time-based case therefore applies only one mapping.
        For j = 1 To 4
            s1 = s
            If encoded_key(j) = 0 Then
                Exit For
            End If
            encrypt_key = sr(encoded_key(j))
            For i = 1 To slen
                If i < 10 Then
                    pos = CShort(Val(Mid$(encrypt_key, i, 1)))
                    Mid$(s1, pos, 1) = Mid$(s, i, 1)
                End If
            Next i
            s = s1
        Next j

        ' The type letter is Chr(65 + R), which do_dec_old reads back as the key type.
        s = s1 & Mid$(s, 10) & Chr(65 + R)
        slen = Len(s)
        For i = 1 To slen
            bigs = VB6.Format(Asc(Mid$(s, i, 1)), format_str)
            ' Each code is formatted as three digits. The third digit becomes an uppercase letter
            ' and the first two a lowercase letter, so codes 0 to 255 stay within "a" to "z".
            do_enc_old = do_enc_old & Chr(65 + CShort(Mid$(bigs, 3, 1))) & Chr(97 + CShort(Val(Mid$(bigs, 1, 2))))
        Next i
        Return do_enc_old
err_handler:
        Return Err.Description
    End Function


End Module
