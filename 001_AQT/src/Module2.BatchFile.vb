' Runs scripted work and a few shared helpers. A leading-dash startup argument becomes an aqt
' command and ends the process with an exit code. process_batch_file reads a script, possibly
' fetched from a repository, and pulls statements one at a time from get_next_sql_stmt_Net.
' Position is carried between calls in spos, inline, line_no and start_line, so the same variables
' must be passed back on every call. Each statement goes either to interpret_aqtcomm or to SQL
' execution, and include requests recurse one batch level deeper. Module-level ExitCode,
' include_fname, include_delim, batch_delim and batch_stoponerror link these steps.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Module Module2

    Public Function run_startup_command(ByRef c As String) As Boolean

        Dim s, s2 As String
        Dim db As AQTDatabase
        Dim targdb As AQTDatabase
        Dim auth As String
        Dim sb1 As ToolStripStatusLabel
        Dim sb2 As Button

        ' The argument must start with a dash or False is returned untouched; otherwise the dash
        ' becomes the aqt command prefix, e.g. "-connect x" is processed as "--aqt connect x".
        s = Trim(c)
        If Not s.StartsWith("-") Then Return False
        s = "--aqt " & Mid(s, 2)
        db = Nothing
        targdb = Nothing
        auth = ""
        sb1 = Nothing
        sb2 = Nothing
        s2 = interpret_aqtcomm(s, db, targdb, auth, sb1, sb2, Nothing)
        ' interpret_aqtcomm signals success with an empty string, which gives exit code 0; any
        ' message is printed and the exit code becomes 12.
        If s2 = "" Then
            ExitCode = 0
            Console.WriteLine("Command Processed OK")
        Else
            Console.WriteLine(s2)
            ExitCode = 12
        End If
        ' The process terminates here once a startup command has been handled, so a caller only
        ' carries on after the False return above.
        System.Environment.Exit(ExitCode)
        Return True

    End Function

    Public Function find_parm(ByRef parmstring As String, ByRef parm As String) As Short

        Dim i As Short
        Dim parts(32) As String
        Dim num_parts As Short
        i = 0
        ' Splits on commas into at most 32 parts; the match below ignores case, so "a,B,c"
        ' searched for "b" gives 1.
        num_parts = splitup_line_simple(parmstring, ",", 32, parts, True, False, False, False, "", False, False, False)
        ' When nothing matches, the loop ends without a Return and the Short result is 0.
        For i = 0 To num_parts
            If StrComp(parts(i), parm, CompareMethod.Text) = 0 Then
                Return i
            End If
        Next
    End Function

    Public Function reset_dbslist() As Short

        Dim dbsql As dbasql
        Dim admm As admmon
        Dim i As Short

        ' Sets a change flag on every open dbasql and admmon form found by name; the function
        ' returns no explicit value, so its Short result is 0.
        For i = 0 To My.Application.OpenForms.Count - 1
            If My.Application.OpenForms(i).Name = "dbasql" Then
                dbsql = My.Application.OpenForms(i)
                dbsql.dbasql_cmbdbs_changed = True
            End If
            If My.Application.OpenForms(i).Name = "admmon" Then
                admm = My.Application.OpenForms(i)
                admm.admmon_dbs_changed = True
            End If
        Next i

    End Function

    Public Function get_usercode(ByRef sys As Boolean) As String
        Dim sectn$, attrn$, default_value$
        Dim show_error_msg, uppercase_val As Boolean
        Dim dt As Date

        ' sys chooses between two cached codes: syscode, kept under Register/RegDate, and
        ' usercode, kept under Options/MaxWidth. Each is read from settings only while its field
        ' is still empty.
        If sys Then
            If syscode = "" Then
                sectn = "Register"
                attrn = "RegDate"
                default_value = ""
                show_error_msg = True
                uppercase_val = False
                syscode = Get_Setting(sectn, attrn, default_value, show_error_msg, uppercase_val)
                If syscode = "" Then
                    dt = Now()
                    ' With no stored value, a code is made from the last four digits of the
                    ' current time, e.g. 14:05:37 gives "140537" and then "0537". It is saved so
                    ' that later runs read back the same code.
                    syscode = Microsoft.VisualBasic.Right(dt.ToString("HHmmss"), 4)
                    Call Save_Registration_Key("RegDate", syscode)
                End If
            End If
            Return syscode
        Else
            If usercode = "" Then
                sectn = "Options"
                attrn = "MaxWidth"
                default_value = ""
                show_error_msg = False
                uppercase_val = False
                ' Unlike the system code, a missing user setting is read without an error message.
                usercode = Get_Setting(sectn, attrn, default_value, show_error_msg, uppercase_val)
                If usercode = "" Then
                    dt = Now()
                    usercode = Microsoft.VisualBasic.Right(dt.ToString("HHmmss"), 4)
                    Call Save_Setting("Options", "MaxWidth", usercode, False, False, False)
                End If
            End If
            Return usercode
        End If
    End Function

    Public Function process_batch_file_old(ByRef db As AQTDatabase, ByRef fname As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' On Error sends any runtime error to err_handler, which logs it and returns res. res may
    ''' still be True at that point.
    ''' </summary>
    Public Function process_batch_file(ByRef db As AQTDatabase, ByRef fname As String, ByVal delim As String, ByVal batch_level As Short) As Boolean

        'Delim is the delmeter to use for this file if no override in the file

        'Read and process batch file

        On Error GoTo err_handler
        Dim sql As String
        Dim dbsql As dbasql
        Dim err_msg As String = ""
        Dim buffer As String = ""
        Dim inline As String
        Dim spos, start_line, line_no As Integer
        Dim nomore As Boolean
        Dim res As Boolean
        Dim is_aqtcomm As Boolean
        Dim lastqid As Integer
        res = True
        Dim ok As Boolean = True
        Dim localfname, reason As String
        Dim dl_status_msg As String = ""
        Dim newdelim As String

        batch_message("-----Processing file " & fname, "")
        localfname = ""
        ' reason starts as the given name and is only replaced for repository names. The
        ' empty-string check treats an empty return as the file being missing, which sets ExitCode
        ' 8.
        reason = fname
        If IsDLFile(fname) Then
            reason = DLGetFileFromRepository(fname, localfname, False)   'Returns local file loc if found and reason is returned Null if missing
            If reason = "" Then
                err_msg = "Cannot get file from repository " & localfname
                ok = False
                batch_message(err_msg, "")
                ExitCode = 8
                res = False
                Return res
            End If
        End If
        buffer = read_file(reason, 0, False, True, False, True, True, dl_status_msg)
        spos = 1
        line_no = 1
        start_line = 0
        nomore = False
        inline = ""
        ' One line can hold several statements, so the loop goes on until the reader reports no
        ' more input and nothing is left over in inline.
        Do Until (nomore And Len(inline) = 0)
            ' spos, inline, line_no and start_line are passed by reference and hold the read
            ' position between calls. is_aqtcomm reports whether the statement is an aqt command
            ' rather than SQL.
            sql = get_next_sql_stmt_Net(db, buffer, delim, spos, True, nomore, Nothing, 0, inline, line_no, start_line, 0, 0, 0, 0, is_aqtcomm, Nothing)
            sql = Trim(sql)
            If sql <> "" Then
                ' Parameter substitution happens before the statement is logged and run, so the
                ' log shows the substituted text.
                sql = parms_replace(sql)
                batch_message("Running : " & clean_text3(sql, 1000, False), "")
                If is_aqtcomm Then
                    ' Both fields are cleared before the command runs, so any value found in them
                    ' afterwards was set by this command.
                    include_fname = ""
                    batch_delim = vbNullString
                    err_msg = interpret_aqtcomm(sql, db, db, "", Nothing, Nothing, Nothing)
                    If Len(err_msg) = 0 Then
                        err_msg = "Command processed OK"
                        ok = True
                    Else
                        ok = False
                    End If
                    batch_message("Finished: " & err_msg, "")
                    ' A delimiter set by a command applies to the rest of this file, because delim
                    ' is what is passed to the reader on later passes.
                    If Not batch_delim Is Nothing Then
                        delim = batch_delim
                    End If
                    If include_fname <> "" Then
                        If include_delim <> vbNullString Then
                            newdelim = include_delim
                        Else
                            newdelim = delim
                        End If
                        ' An included file uses its own delimiter if one was given, otherwise the
                        ' current one. It runs one batch level deeper, given a copy of the name (its own commands clear include_fname).
                        ok = process_batch_file(db, (include_fname), newdelim, batch_level + 1)
                    End If
                Else
                    ' Interactive runs use an SQL form from dbamdi. Batch runs call do_sql_new
                    ' directly and need an open connection in db.
                    If Not batchmode Then
                        dbsql = dbamdi.getsqlform(False, True)
                        dbsql.setvars(sql, db, "", "", "", "", "", False, True, True, 0, False, True)
                        dbsql.do_sql(sql, "S", "", "", False, ok, err_msg, Nothing, Nothing)
                        batch_message("Finished: " & err_msg, "")
                    Else
                        If db Is Nothing Then
                            batch_message("Cannot run an SQL command, as no current database connection. Use --aqt connect", "")
                            ok = False
                        Else
                            ' Row and column limits come from the options for this database; a
                            ' lastqid value comes back by reference.
                            Call do_sql_new(db, sql, opt.maxrows(db), opt.maxcol(db), Nothing, "F",
                                    ok, err_msg, lastqid, False, Nothing, Nothing, Nothing, True, False, False, False, True,
                                    Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False,
                                    Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
                            If Len(err_msg) = 0 Then
                                err_msg = "SQL statement processed OK"
                            End If
                            batch_message("Finished: " & err_msg, "")
                        End If
                    End If
                End If
            End If
            ' ExitCode is only ever raised to 8 here and never reset, so one failed statement
            ' marks the whole run. A failed include also counts, since ok then holds the recursive
            ' result.
            If Not ok Then ExitCode = 8
            ' With stop-on-error set, only this file's loop ends; the parent file sees the False
            ' result through ok.
            If (batch_stoponerror And Not ok) Then
                batch_message("-----File processing terminated due to error", "")
                res = False
                Exit Do
            End If
        Loop

        batch_message("-----End of file " & fname, "")
        Return res

err_handler:
        Call err_msg_simple("process_batch_file", Err.Description, "")
        Return res

    End Function

    Public Function get_next_sql_stmt_Net( _
                                        ByRef db As AQTDatabase, _
                                        ByRef infile As String, _
                                        ByVal delim As String, _
                                        ByRef spos As Integer, _
                                        ByRef remove_comments_from_sql As Boolean, _
                                        ByRef nomore As Boolean, _
                                        ByVal ec As Syncfusion.Windows.Forms.Edit.EditControl, _
                                        ByVal ecLineLength As Integer, _
                                        ByRef inline As String, _
                                        ByRef line_no As Integer, _
                                        ByRef start_line As Integer, _
                                        ByRef startrow As Integer, ByRef startcol As Integer, ByRef endrow As Integer, ByRef endcol As Integer, ByRef is_aqtcomm As Boolean, _
                                        ByVal eclines As Collection) As String
        'eg SELECT * from test
        'Reads a statement from an sql template file. Returns empty if no more or an error occurs or is an SQL command eg nocache
        'File position is retained in spos to start at the beginning when called again.
        'delim is the delimiter for SQL statements
        'Returned sql is the complete sql statement
        'When called multiple times inline must contain any part of a line unused (when multiple sql statements actually there)
        'Do not get confused between inline and sql. If infile is null, then read lines from ec
        Dim ss As String
        Dim q As Long
        Dim i, j As Integer
        Dim is_comment As Boolean
        Dim aqtcomm_found As Boolean
        Dim toline, tocol As Boolean
        Dim ex As Exception
        Dim repl As Boolean
        Dim len0 As Short
        Dim sql As String
        ' j is the next write position that addstring keeps in sql, so j > 1 means some statement
        ' text has already been gathered.
        Try
            sql = ""
            j = 1
            is_aqtcomm = False
            get_next_sql_stmt_Net = ""
            Do
                ' On the first pass inline and sql are both empty, so control jumps straight to
                ' reading a line.
                If Len(inline) = 0 And Len(sql) = 0 Then
                    GoTo get_line
                End If
                ' iscomment also sets aqtcomm_found when the line is an aqt command. When comments
                ' are being removed, plain comment lines are skipped whole and command lines keep
                ' their comment markers.
                is_comment = iscomment(db, inline, aqtcomm_found)
                If is_comment And remove_comments_from_sql Then GoTo get_line
                If (remove_comments_from_sql And Not aqtcomm_found) Then inline = remove_comments(inline, False)
                If start_line = 0 Then start_line = line_no
                ' A command line is returned alone as its own statement. If SQL has already been
                ' gathered, the loop exits to return that SQL first and the command is left in
                ' inline.
                If aqtcomm_found Then
                    If j > 1 Then
                        i = 0
                        is_aqtcomm = False
                        Exit Do
                    Else
                        get_next_sql_stmt_Net = inline
                        inline = ""
                        start_line = line_no
                        is_aqtcomm = True
                        Exit Function
                    End If
                End If
                ' scan_for_delim gives the position of the delimiter in inline, or 0 when there is
                ' none, and reports its length in len0.
                i = scan_for_delim(db, inline, delim, 1, True, toline, tocol, repl, len0)
                If i > 0 Then
                    ss = Mid(inline, 1, i - 1)
                    If Len(Trim(ss)) > 0 Then
                        If j > 1 Then
                            ' Text before the delimiter goes on a new line when earlier lines were
                            ' gathered, so the statement keeps its line breaks.
                            ss = Chr(13) & Chr(10) & ss    'New line in case prev. lines terminated by blank line (so go together)
                        End If
                        addstring(sql, ss, j)
                    End If
                    Exit Do
                End If
                ' The first gathered line records where the statement starts; each later line is
                ' prefixed with CRLF before it is appended.
                If j = 1 Then
                    start_line = line_no
                Else
                    inline = vbCrLf & inline
                End If
                addstring(sql, inline, j)
get_line:
                ' At end of input, whatever was gathered is returned even without a closing
                ' delimiter, and inline is cleared so the caller's loop can finish.
                If nomore Then
                    q = findnb(sql, Len(sql), -1, True)   'strip trailing comments and blanks
                    sql = Left(sql, q)
                    get_next_sql_stmt_Net = sql
                    inline = ""
                    Exit Function
                End If
                line_no = line_no + 1
                If ec Is Nothing Then
                    ' File mode reads up to each LF and drops a trailing CR, so files with CRLF
                    ' and with LF line endings both split the same way.
                    inline = get_line(infile, vbLf, spos, nomore, False, False, False, "", False)   'Get next line from file
                    inline = remove_last_char(inline, Chr(13))
                Else
                    ' Editor mode reads only up to endrow. Lines come from eclines, which is a
                    ' one-based Collection, when it is given; otherwise they come from ec.Lines,
                    ' which is zero-based, hence line_no - 1. Rows that are out of range or fail
                    ' to read count as empty.
                    If line_no <= endrow Then
                        If line_no <= ecLineLength Then
                            Try
                                If eclines IsNot Nothing Then
                                    If line_no <= eclines.Count Then
                                        inline = eclines.Item(line_no)
                                    Else
                                        inline = ""
                                    End If
                                Else
                                    inline = ec.Lines(line_no - 1)
                                End If
                            Catch ex
                                inline = ""
                            End Try
                        Else
                            inline = ""
                        End If
                    Else
                        inline = ""
                    End If
                    ' Reaching endrow ends the input. On that row only text before endcol is kept,
                    ' e.g. endcol 5 keeps 4 characters; on startrow, text before startcol is
                    ' dropped.
                    If line_no >= endrow Then nomore = True
                    If (line_no = endrow And endcol <> 0) Then inline = Left(inline, endcol - 1)
                    If (line_no = startrow And startcol > 1) Then inline = Mid(inline, startcol)
                End If
            Loop

            If j > 1 Then
                ' Only the first j - 1 characters, the part addstring has filled, form the
                ' statement; findnb then strips trailing comments and blanks.
                sql = Left(sql, j - 1)
            Else
                sql = ""
            End If
            q = findnb(sql, Len(sql), -1, True)   'strip trailing comments and blanks
            sql = Left(sql, q)
            get_next_sql_stmt_Net = Trim(sql)
            If len0 = 0 Then len0 = 1
            ' The leftover after the delimiter is kept for the next call, with a zero len0 treated
            ' as 1. For example, inline "select 1; select 2" with delim ";" gives i = 9, returns
            ' "select 1" and leaves "select 2".
            inline = Trim(Mid(inline, i + len0))
        Catch err_ex As Exception
            ' Any exception is logged and sets nomore, so an empty statement comes back and the
            ' reader reports no further input.
            Call err_msg_simple("get_next_sql_stmt_Net", err_ex, "")
            nomore = True
            get_next_sql_stmt_Net = ""
        End Try

    End Function


    Public Function query_save(ByRef fname As String, ByRef qtime As String, ByRef sql As String,
                               Optional ByRef writeparms As Boolean = True, Optional ByRef prompt_overwrite As Boolean = True, Optional ByRef save_msg As Boolean = True,
                               Optional ByRef HasBeenUpLoadedToRepository As Boolean = False) As Boolean

        On Error GoTo savequeyerr
        Dim parms, res, dir, ext As String
        Dim localname As String
        Dim i As Short
        Dim HasTag As Boolean
        Dim saved As Boolean = False

        dir = ""
        ext = ""
        HasBeenUpLoadedToRepository = False

        ' Saving is refused unless regtype is "R" or "X", and a blank name is refused as well;
        ' both cases return False.
        If regtype <> "R" And regtype <> "X" Then MsgBox(unreg) : Return saved

        If Trim(fname) = "" Then MsgBox("Enter a file name ") : Return saved

        ' Repository names skip the directory, overwrite and read-only checks. They are written to
        ' a local copy and then uploaded, and the upload flag is only set when both steps return
        ' an empty result.
        HasTag = IsDLFile(fname)
        If Not HasTag Then
            split_filename(fname, dir, ext)   'Check existence of directory.
            If prompt_overwrite Then
                If fileexists(fname, True) Then
                    ' Answering No leaves the file untouched and returns False.
                    If MsgBox("Overwrite contents of " & fname & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return saved
                End If
            End If
            If FileReadOnly(fname) Then
                MsgBox("Cannot save a Read Only file", MsgBoxStyle.Exclamation)
                res = "Cannot save a Read Only file"
                Return False
            End If
        End If
        parms = ""
        If writeparms Then
            ' Each parameter that has a description or a value is written ahead of the SQL as a
            ' pair of lines, e.g. description "Start" with value "10" becomes "--#Start" and then
            ' "--@10".
            For i = 1 To numparms
                If Len(parms_desc(i)) > 0 Or Len(parms_value(i)) > 0 Then
                    parms = parms & "--#" & clean_text(parms_desc(i), 200) & vbCrLf    'added (clean text) Ver 6
                    parms = parms & "--@" & parms_value(i) & vbCrLf
                End If
            Next
        End If
        parms = parms & sql
        If HasTag Then
            localname = DLGetLocalFile(fname)
            res = save_file(localname, parms, False, True, False, False, False, False)
            If res = "" Then
                Call DLSaveFileToRepository(localname, "default", opt.DLProfileName.value, fname, "", "", "", res, Nothing, Nothing)
                If res = "" Then HasBeenUpLoadedToRepository = True
            End If
        Else
            res = save_file(fname, parms, False, True, False, False, False, False)
        End If
        ' save_file and the upload report failure as a non-empty message, which is shown by
        ' savequeyerr. Messages containing "denied" get guidance on choosing another directory.
        If res <> "" Then GoTo savequeyerr
        If save_msg Then MsgBox("Query saved to file " & fname)
        saved = True
        ' qtime is read from the saved file, so it is only set after a successful save; a failed
        ' save leaves the caller's time as it was.
        qtime = FileDateTimeS(fname)
        ' ext comes from split_filename, so it stays empty for repository names.
        set_save_history(ext, fname)
        Return saved

savequeyerr:
        If InStr(res, "denied") > 0 Then
            res = res & "You must save your query into a different directory. You can change the directory queries are saved in with Options > File Locations"
        End If
        MsgBox(res, MsgBoxStyle.Exclamation)
        Return False
    End Function

    Public Sub show_col_info(ByRef sb As StatusStrip, ByRef slotno As Short, ByRef cnum As Short, ByVal tcol As QTabCol)
        'Display column info in statusbar
        'Shows name, desc and values

        Dim c As column_type

        ' At least three status items are needed: name, full type and description.
        If sb.Items.Count < 3 Then Exit Sub
        If tcol Is Nothing Then
            ' Without a QTabCol, the column is looked up in tabinfo by slot and column number; a 0
            ' in either means no column is selected and the status bar is left as it is.
            If slotno = 0 Or cnum = 0 Then Exit Sub
            c = tabinfo(slotno).cols(cnum)
            sb.Items.Item(0).Text = c.Name
            sb.Items.Item(1).Text = c.typefull
            ' Descriptions are passed through clean_text with a limit of 200 before being shown.
            sb.Items.Item(2).Text = clean_text(c.Desc, 200)
        Else
            sb.Items.Item(0).Text = tcol.Colname
            sb.Items.Item(1).Text = tcol.coltypefull
            sb.Items.Item(2).Text = clean_text(tcol.coldesc, 200)
        End If
    End Sub

    Public Sub show_col_info2(ByRef sb As ToolStripStatusLabel, ByRef slotno As Short, ByRef cnum As Short)
        'Version for show in toolstrip status bar item
        'Shows name, desc and values

        Dim c As column_type
        Dim fullstr As String

        If slotno = 0 Or cnum = 0 Then Exit Sub
        c = tabinfo(slotno).cols(cnum)
        ' Name, full type and description are joined with single spaces into one label; here the
        ' description is not cleaned or limited.
        fullstr = c.Name
        fullstr = fullstr & " " & c.typefull
        fullstr = fullstr & " " & c.Desc
        sb.Text = fullstr

    End Sub

End Module
