' Turns parsed --aqtcomm command parameters into changes to shared program state: procedure
' parameter slots, the current database, the layout file, the connection list, and the captions of
' the newest window button and tab. Most interpret_ functions read parallel arrays in which
' parmnum(i) gives the parameter code and parmvalue(i) its text. They return "" on success or a
' message on failure, and their On Error handlers turn runtime errors into "Processing error:"
' text. split_sql_delim splits a script into statements and --aqt lines, rewriting the shared
' words array and words_count for the caller to read back. The remaining helpers save text to
' files, qualify catalog names in SQL, attach to Excel, format Win32 errors and read registry
' settings.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Windows.Forms

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Partial Module Module2
    'Constants
    Public Const HKEY_CURRENT_USER As Integer = &H80000001

    ''' <summary>
    ''' Entries are walked from 0 through numentries in order. A code-1 entry selects the parameter
    ''' number n, and the code-2 (value), code-3 (data type) and code-4 (direction) entries after it
    ''' apply to that number, so the number must come first. Entries before any code 1 are ignored
    ''' because n is still zero.
    ''' </summary>
    Public Function interpret_aqtcomm_parms(ByRef db As AQTDatabase, ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        'Sets values for procedure executed by --aqtcomm execproc or running batch file
        On Error GoTo errhandler
        Dim t As String = ""
        Dim parmsize_t As Boolean
        Dim k, i, n As Short
        Dim x, w As String

        For i = 0 To numentries
            Select Case (parmnum(i))
                Case 1
                    ' Val of non-numeric text yields 0. An out-of-range number grows the arrays to
                    ' n+10; for example, n=25 with 20 slots resizes to 35.
                    n = CShort(Val(parmvalue(i)))
                    If n < 1 Or n > odbc_parms_count Then
                        resize_parms(CShort(n + 10))
                    End If
                    ' The reset of every slot to no value, input direction and empty type runs
                    ' only for the first number seen. sql_gotsomeparms stays True afterwards, so
                    ' later numbers keep what earlier entries set.
                    If Not sql_gotsomeparms Then
                        For k = 1 To odbc_parms_count
                            sql_gotparms(k) = 0
                            sql_parms_ptype(k) = 1
                            sql_parms_dtype(k) = ""
                        Next k
                    End If
                    sql_gotsomeparms = True

                Case 2
                    If n > 0 Then
                        parms_value(n) = parmvalue(i)
                        sql_parms_value(n) = parmvalue(i)
                        ' Text of the form x'...' is treated as hex. Mid from position 3 for Len-3
                        ' characters drops the x' prefix and the closing quote, so x'4142' passes
                        ' 4142 to HexToStr.
                        w = parms_value(n).Trim
                        If w.ToLower.StartsWith("x'") And w.EndsWith("'") Then
                            sql_parms_value(n) = HexToStr(Mid(w, 3, Len(w) - 3))
                        End If
                        x = ""
                        ' interpret_aqtcomm_parmvalue may set x to an error text, which is
                        ' reported at once. It may also set parmsize_t, which makes batch mode log
                        ' the resulting value with a limit of 50.
                        sql_parms_value(n) = interpret_aqtcomm_parmvalue(db, sql_parms_value(n), parmsize_t, x)
                        If x <> "" Then
                            err_msg(x)
                        End If
                        If batchmode And parmsize_t Then
                            batch_message("Parameter " & CStr(n) & " set to: " & clean_text(sql_parms_value(n), 50), "")
                        End If
                        sql_gotparms(n) = True
                    End If

                Case 3
                    If n > 0 Then
                        sql_parms_dtype(n) = parmvalue(i)
                    End If

                Case 4
                    If n > 0 Then
                        ' Direction words are compared lower-cased. "out" also marks the slot as
                        ' having a value, since no input is sent for it; "in" and "inout" still
                        ' need a code-2 entry.
                        Select Case LCase(parmvalue(i))
                            Case "out"
                                sql_parms_ptype(n) = 4
                                sql_gotparms(n) = True
                            Case "inout"
                                sql_parms_ptype(n) = 2
                            Case "in"
                                sql_parms_ptype(n) = 1
                            Case Else
                                t = "PTYPE " & parmvalue(i) & " is not valid. Must be one of in,inout,out"
                        End Select
                    End If

            End Select
        Next i

        ' This check covers only the number selected last. Its message replaces any
        ' invalid-direction text collected in t.
        If Not sql_gotparms(n) Then
            If sql_parms_ptype(n) = 1 Or sql_parms_ptype(n) = 2 Then
                Return "VALUE must be specified for parameter " & CStr(n)
            End If
        End If
        Return t

errhandler:
        Return "Processing error: " & Err.Description

    End Function

    ''' <summary>
    ''' The caption comes from the second array element. Nothing happens when no window has been
    ''' created yet.
    ''' </summary>
    Public Function interpret_aqtcomm_renamebutt(ByRef parmvalue() As String) As String
        On Error GoTo errhandler
        Dim t As String = ""
        Dim sb As ToolStripButton

        If last_window_created Is Nothing Then
            Return t
        End If
        sb = last_window_created.sbutt
        sb.Text = parmvalue(1)

        Return t

errhandler:
        Return "Processing error: " & Err.Description
    End Function

    Public Function interpret_aqtcomm_renametab(ByRef parmvalue() As String) As String
        On Error GoTo errhandler
        Dim t As String = ""

        If Not last_tab_created Is Nothing Then
            ' last_tab_created is cleared afterwards, so a second rename with no new tab in
            ' between changes nothing.
            last_tab_created.Text = parmvalue(1) & "      x"
            last_tab_created = Nothing
        End If

        Return t

errhandler:
        Return "Processing error: " & Err.Description
    End Function

    Public Function interpret_aqtcomm_use(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String, ByRef db As AQTDatabase) As String
        'Sets database to operate upon
        On Error GoTo errhandler
        Dim t As String = ""

        parmvalue(1) = Trim(parmvalue(1))
        If parmvalue(1) = "" Then
            Return "Dbs name is missing"
        End If
        ' The assignment happens before the check, so a name that is not found leaves the caller's
        ' db set to Nothing.
        db = Databases.GetDBWithName(parmvalue(1))
        If db Is Nothing Then
            Return "Dbs " & parmvalue(1) & " not found"
        End If
        Return t

errhandler:
        Return "Processing error: " & Err.Description
    End Function

    Public Function interpret_aqtcomm_layout(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        'Sets layout file
        Dim p As String = Trim(parmvalue(1))
        ' A name without a backslash is taken from the query directory; for example, "grid.lay"
        ' becomes querydir\grid.lay. A missing file clears sql_layoutfile as well as returning the
        ' error.
        If InStr(p, "\", CompareMethod.Binary) = 0 Then
            p = opt.querydir.value & "\" & p
        End If
        If fileexists(p, True) Then
            sql_layoutfile = p
            Return ""
        Else
            sql_layoutfile = ""
            Return "Layout file " & p & " does not exist"
        End If

    End Function

    Public Function interpret_aqtcomm_disconnect(ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        'Disconnects the named database
        On Error GoTo errhandler
        Dim t As String = ""
        Dim odbcdb As aqtdbinterface.aqtdb
        Dim db As AQTDatabase

        parmvalue(1) = Trim(parmvalue(1))
        If parmvalue(1) = "" Then
            Return "DBS name is missing"
        End If
        ' Names are matched against each connection's DSN name, ignoring case. The function
        ' returns inside the loop, so the Remove call never lets the enumeration continue over the
        ' changed collection.
        For Each db In Databases.Databases
            If StrComp(db.dsn_name, parmvalue(1), CompareMethod.Text) = 0 Then
                If dbug Then
                    mod_trace("Disconnect command being processed....", get_dbname(db))
                End If
                ' An open transaction is committed and ended before the driver disconnect.
                If db.dbobj.InTransaction Then
                    Call db_commit(db, True, False)
                    Call db_trans(db, False, True)
                End If
                odbcdb = db.dbobj
                rc = odbcdb.Disconnect
                ' The entry leaves the collection only when the driver reports success, with or
                ' without info; otherwise the driver's error text is returned and the entry stays.
                If rc = SQL_SUCCESS Or rc = SQL_SUCCESS_WITH_INFO Then
                    db.Name = ""
                    db.basename = ""
                    Databases.Databases.Remove(db.key)
                Else
                    Return odbcdb.GetError
                End If
                Return t
            End If
        Next
        Return "Database " & parmvalue(1) & " not currently connected"

errhandler:
        Return "Processing error: " & Err.Description
    End Function

    Public Function interpret_aqtcomm_objcomp(ByVal db As AQTDatabase, ByRef comp_string As String, ByRef stat As Windows.Forms.ToolStripStatusLabel, _
                            ByRef ca As Windows.Forms.Button, ByRef res As String, ByVal abortbutton As Windows.Forms.ToolStripButton) As String
        On Error GoTo errhandler

        Dim result As String

        ' Admin settings are loaded from the shared ini file and then the user ini file, once per
        ' database group, as tracked by loaded_cfg.
        If Not db.db_group.actions.loaded_cfg Then
            load_admin_info(db.db_group, db.adm_inifile, db, False)
            load_admin_info(db.db_group, db.adm_inifile_usr, db, True)
        End If

        Dim aco As New aqtobjcomp
        aco.LoadOptions(comp_string)

        ' The comparison options are parsed from comp_string above. The batch comparison receives
        ' the status label, the button and the abort button, and any non-empty result it returns
        ' becomes the error text.
        result = adm_compare_objects_batch(aco, stat, ca, abortbutton)
        If result <> "" Then
            Return result
        End If

        Return ""

errhandler:
        Return "Processing error: " & Err.Description
    End Function

    Public Function interpret_aqtcomm_activate(ByVal do_activation As Boolean, ByRef numentries As Short, ByRef parmnum() As Short, ByRef parmvalue() As String) As String
        On Error GoTo errhandler
        Dim i As Short
        Dim activationid As String = "", key As String = "", t As String = ""

        ' Code 1 supplies the key and code 2 the activation id; a later duplicate overrides an
        ' earlier one.
        For i = 0 To numentries
            Select Case (parmnum(i))
                Case 1
                    key = parmvalue(i)
                Case 2
                    activationid = parmvalue(i)
            End Select
        Next i

        ' Dialogs are allowed only outside batch mode. The function returns "" unless a runtime
        ' error occurs.
        If do_activation Then
            reg_show_activation_if_required(key, activationid, True, Not batchmode, True)
        Else
            reg_deactivate_all(key, activationid, Not batchmode)
        End If

        Return t
errhandler:
        Return "Processing error: " & Err.Description

    End Function

    ''' <summary>
    ''' The text is split into lines, and statements are built up line by line. A line whose trimmed
    ''' text starts with delim, ignoring case, and is followed by nothing, a space, a tab or '-'
    ''' ends the pending statement. With delim "go", both "go" and "go -- end" separate statements,
    ''' but "gone" does not. Output is written back into words(idx); idx never exceeds the line
    ''' index i, so lines not yet read are never overwritten.
    ''' </summary>
    Public Function split_sql_delim(ByRef s As String, ByRef delim As String, ByRef db As AQTDatabase, ByRef numaqt As Short) As String
        Dim idx As Short
        Dim errstring As String = ""
        Dim tword As String
        Dim n As Short
        Dim o1 As Short
        Dim pos As Integer
        Dim firstchar As String
        Dim sqlwork As String
        Dim i As Short

        n = Len(delim)
        ' The array is resized here only when the text has more than 1000 lines.
        words_count = count_char(s, Chr(10)) + 1
        If words_count > 1000 Then
            ReDim words(words_count)
        End If
        init_array(words)
        words_count = splitup_line_simple(s, Chr(10), words_count, words, False, False, False, False, "", False, False, False)
        idx = 0
        numaqt = 0
        sqlwork = ""
        For i = 1 To words_count
            ' Removes the carriage return left by CRLF line ends so the delimiter and prefix tests
            ' see clean text.
            words(i) = remove_last_char(words(i), Chr(13))
            '2011-12-19 bug fix to remove carraiage return
            tword = Trim(words(i))
            o1 = StrComp(Left(tword, n), delim, CompareMethod.Text)
            If o1 = 0 Then
                firstchar = Mid(tword, n + 1, 1)
                If firstchar <> "" And firstchar <> " " And firstchar <> Chr(9) And firstchar <> "-" Then
                    o1 = 1
                End If
            End If
            If o1 = 0 Then
                If Len(sqlwork) > 0 Then
                    idx = idx + 1
                    words(idx) = sqlwork
                    sqlwork = ""
                End If
            Else
                ' For aqt_type "O", lines starting with "rem " or "@" are dropped entirely.
                If StrComp(Left(tword, 4), "rem ", CompareMethod.Text) = 0 And db.aqt_type = "O" Then
                    'Ignore this line
                ElseIf StrComp(Left(tword, 1), "@", CompareMethod.Text) = 0 And db.aqt_type = "O" Then
                    'Ignore this line
                ElseIf StrComp(Left(tword, 5), "--aqt", CompareMethod.Text) = 0 Then
                    ' An --aqt line becomes its own entry and is counted in numaqt. It does not
                    ' flush the pending statement, so an --aqt line inside a statement is listed
                    ' ahead of that statement.
                    idx = idx + 1
                    words(idx) = words(i)
                    numaqt = CShort(numaqt + 1)
                Else
                    pos = InStr(words(i), "--", CompareMethod.Binary)
                    If pos <> 1 Then
                        If pos > 1 Then
                            pos = findstring(words(i), 1, outlen, "--", False, "", False, "", False, False)
                            If pos > 0 Then
                                If InStrRev(words(i), "/*", pos) = 0 And InStr(pos, words(i), "*/") = 0 Then
                                    'Truncate trailing comments
                                    words(i) = Left(words(i), pos - 1)
                                End If
                            End If
                        End If
                        If Len(Trim(words(i))) > 0 Then
                            sqlwork = concat(sqlwork, words(i), vbCrLf)
                        End If
                    End If
                End If
            End If
        Next i
        ' A final statement with no delimiter after it is still emitted.
        If Len(sqlwork) > 0 Then
            idx = idx + 1
            words(idx) = sqlwork
        End If
        words_count = idx
        Return errstring

    End Function

    Public Function change_sql_database(ByRef db As AQTDatabase, ByRef sql As String, ByRef D As String, Optional ByVal servername As String = "") As String
        'Change sql to operate against specified catalog
        Dim sqlwork As String
        Dim qsurname, tt As String

        ' For types M and E, every "dbo." and "sys." is prefixed with the catalog formatted by
        ' format_col_name: catalog sales gives sales.dbo., and with server srv gives
        ' srv.sales.dbo. These Replace calls, and the one for H, are case-sensitive.
        Select Case db.aqt_type
            Case "M", "E"
                qsurname = format_col_name(db, D, False, False)
                If servername <> "" Then
                    qsurname = format_col_name(db, servername, False, False) & "." & qsurname
                End If
                sqlwork = sql
                sqlwork = Replace(sqlwork, "dbo.", qsurname & ".dbo.")
                sqlwork = Replace(sqlwork, "sys.", qsurname & ".sys.")

            Case "I"
                ' "informix." is prefixed with D and a colon, ignoring case, but only when no
                ' ":informix." is present yet, which avoids qualifying the text twice.
                If InStr(1, sql, ":informix.", CompareMethod.Text) = 0 Then
                    sqlwork = Replace(sql, "informix.", D & ":informix.", 1, -1, CompareMethod.Text)
                Else
                    sqlwork = sql
                End If

            Case "H"
                qsurname = format_col_name(db, D, False, False)
                sqlwork = sql
                tt = "DEFINITION_SCHEMA"
                sqlwork = Replace(sqlwork, tt, qsurname & "." & tt)

            Case "Y"
                ' database() becomes the quoted catalog name. Any type not listed returns the SQL
                ' unchanged.
                sqlwork = Replace(sql, "database()", "'" & D & "'")

            Case Else
                sqlwork = sql
        End Select

        Return sqlwork
    End Function

    Public Sub copy_gridtext_tofile(ByRef dlg As Object, ByRef t As String, ByRef sdir As String)
        Dim localdir As String
        On Error GoTo errhandler

        ' Text beginning "<aqtfile>" holds a file path from character 10 onward. That path seeds
        ' the save dialog, and the file itself is copied instead of the text.
        If Left(t, 9) = "<aqtfile>" Then
            localdir = Mid(t, 10)
        Else
            localdir = sdir
        End If
        Dim fname As String = get_save_file_name(localdir, "All Files (*.*)|*.*", 1, "", "", True)
        If fname = "" Then Exit Sub
        'Locate the last /
        Dim dp As Short = InStrRev(fname, "\")
        ' The chosen folder, including its trailing backslash, is remembered in copylobdir.
        If dp > 0 Then
            copylobdir = Left(fname, dp)
        End If
        If fileexists(fname, True) Then
            If MsgBox("Overwrite contents of " & fname & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
            DeleteFile(fname)
        End If

        ' An existing target has already been deleted after the user confirmed, so the copy or
        ' save writes a fresh file.
        If isaqtfile(t) Then
            localdir = Mid(t, 10)
            CopyFile(localdir, fname, False)
            MsgBox("File copied to " & fname)
        Else
            If save_to_file(fname, t, False, False, False) <> 0 Then
                MsgBox("Saved failed")
                Exit Sub
            End If
            MsgBox("Value copied to " & fname)
        End If
        Exit Sub

' Errors end the routine with a message.
errhandler:
        MsgBox("Copy to " & fname & " failed" & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)

    End Sub

    Public Function save_to_file(ByRef fname As String, ByRef t As String, Optional ByRef promptoverride As Boolean = False, Optional ByRef savemsg As Boolean = False, _
                Optional ByRef appendmode As Boolean = False) As Short
        'If promptoverride is true, check if file exists before saving
        'If savemsg is true, display a message after saving
        On Error GoTo errhandler
        Dim errmsg As String

        ' Returns 0 on success, 1 when the user declines to overwrite, and 2 on failure. A
        ' save_file failure also stores its message in Module1.errmsg. Names accepted by IsDLFile
        ' skip the overwrite prompt.
        If promptoverride And Not IsDLFile(fname) Then
            If fileexists(fname, True) Then
                If MsgBox("Overwrite contents of " & fname & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Return 1
                End If
            End If
        End If

        errmsg = save_file(fname, t, appendmode, True, False, False, False, False)
        If errmsg = "" Then
            If savemsg Then
                MsgBox("Saved to " & fname)
            End If
            Return 0

        End If
        If savemsg Then
            MsgBox("Saved to " & fname & " failed" & vbCrLf & errmsg, MsgBoxStyle.Exclamation)
        End If
        Module1.errmsg = errmsg
        Return 2

errhandler:
        Return 2

    End Function

    ''' <summary>
    ''' Behaves like save_to_file, except that the overwrite prompt applies to every file name, with
    ''' no IsDLFile exception.
    ''' </summary>
    Public Function save_to_file_net(ByRef fname As String, ByRef t As String, Optional ByRef promptoverride As Boolean = False, Optional ByRef savemsg As Boolean = False, _
             Optional ByRef appendmode As Boolean = False) As Short
        'If promptoverride is true, check if file exists before saving
        'If savemsg is true, display a message after saving
        On Error GoTo errhandler
        Dim errmsg As String

        If promptoverride Then
            If fileexists(fname, True) Then
                If MsgBox("Overwrite contents of " & fname & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Return 1

                End If

            End If
        End If

        errmsg = save_file(fname, t, appendmode, True, False, False, False, False)
        If errmsg = "" Then
            If savemsg Then
                MsgBox("Saved to " & fname)
            End If
            Return 0

        End If
        If savemsg Then
            MsgBox("Saved to " & fname & " failed" & vbCrLf & errmsg, MsgBoxStyle.Exclamation)
        End If
        Module1.errmsg = errmsg
        Return 2

errhandler:
        Return 2

    End Function

    Public Function get_short_queryname(ByRef s As String) As String
        Dim n As Short

        get_short_queryname = ""
        If Len(s) = 0 Then Exit Function
        n = InStrRev(s, "\")
        If n = 0 Then
            get_short_queryname = s
        Else
            get_short_queryname = Mid(s, n + 1)
        End If
        ' Only a lowercase ".sql" is removed: "C:\q\Sales.sql" gives "Sales", while "Sales.SQL"
        ' keeps its extension.
        If Right(get_short_queryname, 4) = ".sql" Then
            get_short_queryname = Left(get_short_queryname, Len(get_short_queryname) - 4)
        End If
    End Function

    Public Function geterror() As String
        Dim l As Integer
        ' Reads the Win32 error code recorded by the last platform call; zero yields "".
        l = Err.LastDllError
        If l <> 0 Then
            geterror = FormatError(l)
        Else
            geterror = ""
        End If
    End Function

    Public Function get_excel_application(ByRef result As String, Optional ByRef xl_already_open As Boolean = False) As Excel.Application
        Dim xl As Excel.Application = Nothing

        result = ""
        xl_already_open = False

        Try
            ' GetObject throws when no Excel instance is running, and the handler then starts a
            ' new one. If both fail, Nothing is returned and result holds the reason.
            xl = CType(GetObject(, "Excel.Application"), Excel.Application)
            If xl IsNot Nothing Then xl_already_open = True
        Catch ex As Exception
            Try
                xl = New Excel.ApplicationClass()
            Catch ex2 As Exception
                result = "Unable to start Excel:" & ex2.Message
            End Try
        End Try
        Return xl
    End Function

    Public Function FormatError(ByRef errcode As Integer) As String
        'Return a textual description for an error
        Dim s As String = Space(200)
        Dim l As Integer
        Dim t As String

        ' FormatMessage fills the 200-space buffer; the text before the first null is kept and
        ' trimmed.
        l = FormatMessage(FORMAT_MESSAGE_FROM_SYSTEM, 0, errcode, 0, s, 200, 0)
        t = Chr(0)
        t = Trim(text_before(s, t))
        ' These two codes get fixed texts that replace the system message.
        If errcode = -2147467259 Then
            t = "Insufficient authority"
        End If
        If errcode = -2147220992 Then
            t = "Undefined error - may be insufficient authority"
        End If
        Return t
    End Function

    Public Function Get_Setting(ByRef sys2 As String, ByRef key As String, Optional ByRef default_value As String = "", Optional ByRef machine_key As Boolean = False, _
        Optional ByRef machine_key_only As Boolean = False) As String
        On Error GoTo errhandler
        Get_Setting = ""
        Dim regkey As String
        Dim result As String

        ' When machine_key is set, Get_Setting_reg is tried first. With machine_key_only its
        ' result is returned ("" when it is Nothing) with no fallback; otherwise a non-empty
        ' machine value wins.
        If machine_key Then
            result = Get_Setting_reg(sys2, key)
            If machine_key_only Then
                If result Is Nothing Then
                    result = ""
                End If
                Return result
            End If
            If Not result Is Nothing And result <> "" Then
                Return result
            End If
        End If

        ' This is the per-user location that VB's SaveSetting writes to.
        regkey = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\Zalvitra\" & sys2
        result = CStr(My.Computer.Registry.GetValue(regkey, key, default_value))
        ' GetValue returns Nothing when the key itself is missing and default_value when only the
        ' value is missing; both cases end with default_value. After a runtime error the message
        ' is shown and "" is returned.
        If result Is Nothing Then
            result = default_value
        End If
        Return result

errhandler:
        Call err_msg_simple("Get_Setting", Err.Description, "")
    End Function

End Module
