Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports System.Windows.Forms.ToolBarButton
Imports System.Windows.Forms.ToolBar
Imports System.Windows.Forms.Control
Imports System.Windows.Forms.RichTextBoxStreamType
Imports System.Windows.Forms.TabControl

Partial Module Module1

    '
    ' Access Rights
    '

    Public Sub resize_procparms(ByRef s As Short)
        ' Each of the three key blocks does the same two-step long division. The leading
        ' SQL_ODBC_VER characters of the key are divided by the start key. The remainder is then
        ' put in front of the rest of the key, taken from position SQL_ROW_UPDATES on, which is
        ' scaled by ten digits. For example, with a = 100, b = 5 and a start key of 7: part1 = 14
        ' and the carry is 2. Then c = 20000000005, part2 = 2857142857 and the final carry is 6.
        Dim a, b, c As Double
        ' If any check on the first key fails, the whole routine ends, so the U and V keys are not
        ' worked out either.
        If VB.Len(regkey) <> SQL_ACCESSIBLE_PROCEDURES Then Exit Sub
        If Not IsNumeric(regkey) Then Exit Sub
        If regstartkey = 0 Then Exit Sub
        If regname_expired Then Exit Sub

        a = Val(VB.Left(regkey, SQL_ODBC_VER))
        b = Val(VB.Mid(regkey, SQL_ROW_UPDATES))
        part1 = VB.Int(a / regstartkey)
        regcarry = a - regstartkey * part1

        c = regcarry * 10 ^ 10 + b
        part2 = VB.Int(c / regstartkey)
        regcarry = c - regstartkey * part2
        ' If a check on the U key fails, only its block is skipped, and the V key is still
        ' processed.
        If VB.Len(regkeyU) <> SQL_ACCESSIBLE_PROCEDURES Then GoTo doregv

        If Not IsNumeric(regkeyU) Then GoTo doregv
        If regstartkeyU = 0 Then GoTo doregv
        If regnameU_expired Then GoTo doregv

        a = Val(VB.Left(regkeyU, SQL_ODBC_VER))
        b = Val(VB.Mid(regkeyU, SQL_ROW_UPDATES))
        part1U = VB.Int(a / regstartkeyU)
        regcarryU = a - regstartkeyU * part1U

        c = regcarryU * 10 ^ 10 + b
        part2U = VB.Int(c / regstartkeyU)
        regcarryU = c - regstartkeyU * part2U

doregv:
        If VB.Len(regkeyV) <> SQL_ACCESSIBLE_PROCEDURES Then Exit Sub
        If Not IsNumeric(regkeyV) Then Exit Sub
        If regstartkeyV = 0 Then Exit Sub
        If regnameV_expired Then Exit Sub

        a = Val(VB.Left(regkeyV, SQL_ODBC_VER))
        b = Val(VB.Mid(regkeyV, SQL_ROW_UPDATES))
        part1V = VB.Int(a / regstartkeyV)
        regcarryV = a - regstartkeyV * part1V

        c = regcarryV * 10 ^ 10 + b
        part2V = VB.Int(c / regstartkeyV)
        regcarryV = c - regstartkeyV * part2V
    End Sub

    Sub run_db2_command(ByRef db As AQTDatabase, ByVal sqlline As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, Optional ByRef syncmode As Boolean = True, Optional ByRef instancename As String = "", Optional ByVal batmode As Boolean = False)
        ' Errors are ignored while the old files are cleared. After that, errors jump to cleanup1,
        ' which reports the last reached value of step_.
        On Error Resume Next
        Dim i As Integer
        Dim scriptfile As String
        Dim outfile As String
        Dim inum As Integer
        Dim hProc As Integer
        Dim sqlconnect As String
        Dim cmdline As String
        Dim step_ As Short

        step_ = 0

        If db.uid <> "" Then
            If opt.disable_save_pwd.value Then
                MsgBox(SECMSG)
                Exit Sub
            End If
        End If
        scriptfile = wintempdir & "aqtdb2.in"
        outfile = wintempdir & "aqtdb2.out"

        ' Old input and output files are removed first, so a stale output file is not taken as the
        ' result of this run.
        If fileexists(scriptfile, True) Then DeleteFile(scriptfile)
        If fileexists(outfile, True) Then DeleteFile(outfile)

        On Error GoTo cleanup1
        step_ = 1

        ' The statement must end in a semicolon, because the script is run with db2 -t, which
        ' splits statements on ";".
        If VB.Right(Trim(sqlline), 1) <> ";" Then sqlline = sqlline & ";"

        i = FreeFile
        FileOpen(i, scriptfile, OpenMode.Output, OpenAccess.Default)
        ' When an instance name is given, the script attaches to the instance instead of
        ' connecting to the database alias. The user and password are appended only when they are
        ' non-empty.
        If instancename <> "" Then
            sqlconnect = "attach to " & instancename
            If db.uid <> "" Then
                sqlconnect = sqlconnect & " user " & db.uid
                If db.pwd <> "" Then
                    sqlconnect = sqlconnect & " using " & db.pwd
                End If
            End If
            sqlconnect = sqlconnect & ";"
            PrintLine(i, sqlconnect)
        Else
            sqlconnect = "connect to " & get_db2_alias(db)
            If db.uid <> "" Then
                sqlconnect = sqlconnect & " user " & db.uid
                If db.pwd <> "" Then
                    sqlconnect = sqlconnect & " using " & db.pwd
                End If
            End If
            sqlconnect = sqlconnect & ";"
            PrintLine(i, sqlconnect)
        End If

        PrintLine(i, sqlline)

        FileClose(i)

        step_ = 2
        If Not stat Is Nothing Then stat.Text = "Running DB2 command"

        cmdline = "db2cmd -w -i"
        If batmode Then cmdline = cmdline & " -c"
        cmdline = cmdline & " db2 -tvf """ & scriptfile & """ -z """ & outfile & """"

        step_ = 3
        ' Shell returns a process ID. Opening it with SYNCHRONIZE lets WaitForSingleObject with -1
        ' block until the DB2 window exits, but only in syncmode.
        inum = Shell(cmdline, AppWinStyle.NormalFocus)
        hProc = OpenProcess(SYNCHRONIZE, 0, inum)
        If syncmode Then
            Call WaitForSingleObject(hProc, -1)
        End If
        CloseHandle(hProc)
        If Not stat Is Nothing Then stat.Text = ""
        step_ = 4
        ' The output is opened in the editor only after a synchronous run, since only then is the
        ' output file complete.
        If syncmode Then
            If Not fileexists(outfile, True) Then
                MsgBox("Error running DB2 Command - no output to display")
                GoTo cleanup
            End If

            cmdline = Get_EditFile_Command(outfile)
            If dbug Then
                mod_trace("run_db2_command", cmdline, "", "", "", "", "", "", "")
            End If
            Shell(cmdline, AppWinStyle.NormalFocus)
        End If
        ' The output text is kept in the shared errmsg for callers. This runs whether or not the
        ' editor was opened.
        errmsg = read_file(outfile, 0, False, True, False, True, True, "")
cleanup:
        step_ = 5
        ' Without syncmode the DB2 process may not have read the script yet; the next run deletes it.
        If Not syncmode Then Exit Sub
        ' The script is overwritten with a blank line before it is deleted, so the connect line,
        ' which may hold the user and password, does not stay in the file.
        FileOpen(i, scriptfile, OpenMode.Output, OpenAccess.Default)
        PrintLine(i, "")
        FileClose(i)
        DeleteFile(scriptfile)
        Exit Sub
cleanup1:
        ' Closes the script file if the error happened while it was open, then goes on to the
        ' usual cleanup.
        FileClose(i)
        MsgBox("Error during processing " & scriptfile & "at " & step_ & vbCrLf & Err.Description)
        GoTo cleanup
    End Sub

    Public Sub set_db_options(ByRef db As AQTDatabase)

        ' Read-only mode blocks both updates and other statements. Otherwise both are allowed
        ' without prompting.
        If opt.readonlymode(db) Then
            db.allow_update = AQT.PROMPTING.NO
            db.allow_other = AQT.PROMPTING.NO
        Else
            db.allow_update = AQT.PROMPTING.YES
            db.allow_other = AQT.PROMPTING.YES
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the statement may run, or a message saying why it may not.
    ''' "SEL" statements are always allowed, even in read-only mode. "UPD" uses the update setting,
    ''' and any other type uses the "other" setting.
    ''' </summary>
    Function check_db_options(ByRef db As AQTDatabase, ByRef stype As String) As String
        Dim x As Short
        check_db_options = ""
        Select Case stype
            Case "SEL"
                Exit Function
            Case "UPD"
                x = db.allow_update
            Case Else
                x = db.allow_other
        End Select
        ' In read-only mode the database's own setting is replaced by the fixed value 2 before the
        ' check below.
        If opt.readonlymode(db) Then
            x = 2
        End If
        Select Case x
            Case CType(AQT.PROMPTING.PROMPT, Short)
                If MsgBox("Warning: you are about to run an UPDATE statement. " & "Do you wish this to proceed?", vbCritical Or vbYesNo Or vbQuestion) = vbNo Then
                    check_db_options = "Statement not run"
                End If
            Case CType(AQT.PROMPTING.NO, Short)
                check_db_options = "You are not authorized to run this statement"
                ' The refusal is shown to the user only outside batch mode. In both cases the
                ' caller still gets the message as the result.
                If Not batchmode Then MsgBox(check_db_options)
        End Select
    End Function

    Function isblobtype(ByRef ct As Short) As Boolean
        ' Matches only the two codes -4 and -98. The islobtype overload below also accepts -1.
        isblobtype = ct = -4 Or ct = -98
    End Function

    Function islobtype(ByRef ct As Short) As Boolean
        islobtype = ct = -4 Or ct = -98 Or ct = -1
    End Function

    ''' <summary>
    ''' Judges a type name by case-insensitive substring checks, and the first match wins. For
    ''' example, "long varchar" matches "long var". "varbinary" counts only when collen is at least
    ''' 1000, so varbinary(2000) is a LOB and varbinary(50) is not.
    ''' </summary>
    Function islobtype(ByRef db As AQTDatabase, ByRef t As String, ByVal collen As Integer) As Boolean
        Try
            islobtype = InStr(1, t, "lob", CompareMethod.Text) > 0
            If islobtype Then Exit Function

            islobtype = InStr(1, t, "long var", CompareMethod.Text) > 0
            If islobtype Then Exit Function

            islobtype = InStr(1, t, "longvar", CompareMethod.Text) > 0
            If islobtype Then Exit Function

            islobtype = InStr(1, t, "image", CompareMethod.Text) > 0
            If islobtype Then Exit Function

            islobtype = InStr(1, t, "long varb", CompareMethod.Text) > 0
            If islobtype Then Exit Function

            islobtype = InStr(1, t, "varb", CompareMethod.Text) > 0 And collen >= 1000
            If islobtype Then Exit Function

            islobtype = InStr(1, t, "long raw", CompareMethod.Text) > 0
            If islobtype Then Exit Function

            ' These two checks need an exact, case-insensitive match on the whole name. "long"
            ' counts only when aqt_type is "O", and "text" only when sqltype is set.
            If Not db Is Nothing Then
                islobtype = db.aqt_type = "O" And StrComp(t, "long", CompareMethod.Text) = 0
                If islobtype Then Exit Function
                islobtype = db.sqltype And StrComp(t, "text", CompareMethod.Text) = 0
                If islobtype Then Exit Function
            End If
            islobtype = InStr(1, t, "xml", CompareMethod.Text) > 0
            If islobtype Then Exit Function
        Catch e As Exception
        End Try
        ' It is reached when nothing matched or an exception was caught, and in both cases the
        ' result is False.
        Return False
    End Function

    ''' <summary>
    ''' Chooses an ODBC driver from the file's extension and builds a connection string. Access and
    ''' Excel files are named in full through Dbq. CSV and dBase files are named by their folder
    ''' through DefaultDir. Any other extension does nothing and shows no message.
    ''' </summary>
    Sub do_connect_startup(ByRef D As String)
        Dim dsn As String
        Dim drivername As String
        Dim filename As String
        Dim fext As String
        Dim idir As String
        Dim fname As String
        Dim mpwd As String

        dsn = ""
        fext = file_ext(D)
        idir = remove_last_char(file_dir(D), "\")
        fname = file_fname(D)
        mpwd = ""
        If fext = "mdb" Or fext = "accdb" Then
            filename = "*." & fext
            drivername = Get_Driver_Name_for_File(filename)
            If drivername = "" Then
                GoTo bad
            End If
            dsn = "Driver={" & drivername & "};Dbq=" & D
            dsn = do_connect(dsn, fname, "", "", "", 0, dbamdi, Nothing, False, False, "", False, "", "", "", Nothing, "", Nothing)
        ElseIf VB.Left(fext, 3) = "xls" Then
            filename = "*." & fext
            drivername = Get_Driver_Name_for_File(filename)
            If drivername = "" Then
                GoTo bad
            End If
            dsn = "Driver={" & drivername & "};Dbq=" & D & ";ReadOnly=0;"
            dsn = do_connect(dsn, fname, "", "", "", 0, dbamdi, Nothing, False, False, "", False, "", "", "", Nothing, "", Nothing)
        ElseIf fext = "csv" Then
            filename = "*.csv"
            drivername = Get_Driver_Name_for_File(filename)
            If drivername = "" Then
                GoTo bad
            End If
            dsn = "Driver={" & drivername & "};DefaultDir=" & idir & ";"
            dsn = do_connect(dsn, "CSV", "", "", "", 0, dbamdi, Nothing, False, False, "", False, "", "", "", Nothing, "", Nothing)
        ElseIf fext = "dbf" Then
            filename = "*.dbf"
            drivername = Get_Driver_Name_for_File(filename)
            If drivername = "" Then
                GoTo bad
            End If
            dsn = "Driver={" & drivername & "};DefaultDir=" & idir & ";"
            dsn = do_connect(dsn, "Dbase", "", "", "", 0, dbamdi, Nothing, False, False, "", False, "", "", "", Nothing, "", Nothing)
        End If
        ' do_connect returns error text. An empty result means the connection worked.
        If dsn <> "" Then MsgBox("Error connecting to database: " & dsn)
        Exit Sub
bad:
        MsgBox("Cannot find an ODBC driver for file type """ & fext & """", MsgBoxStyle.Critical)
    End Sub

    Function direxists(ByRef dname As String) As Boolean
        On Error Resume Next
        ' Paths accepted by IsDLFile count as existing without a file-system check. Any error
        ' leaves the result False.
        If IsDLFile(dname) Then Return True
        direxists = False
        direxists = My.Computer.FileSystem.DirectoryExists(dname)
    End Function


End Module
