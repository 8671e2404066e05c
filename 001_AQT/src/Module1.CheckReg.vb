' Looks up system queries for a database group, lists ODBC table names, builds window captions and
' fills a grid of per-object flags from a query result. It also settles the startup registration
' state. check_reg reads the stored key and name, checks three user hashes and moves regtype
' through a fixed series of tests. Last, it limits the row options unless the final type is "R" or
' "X". check_user_type checks a key's expiry date and sets the expired flags that check_reg reads.
' create_sample_database registers a data source for the demo .mdb file that sits beside the
' executable.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing

Imports System.Collections.ObjectModel
Imports System.ComponentModel

Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Edit

Partial Module Module1





    ''' <summary>
    ''' Returns the first system query in the group whose querynum matches and whose showif is empty
    ''' or passes adm_showif. A matching entry that fails its showif test is skipped, so a later
    ''' entry with the same number can still be returned. If nothing qualifies, the function ends
    ''' without assigning and returns Nothing.
    ''' </summary>
    Public Function Get_System_Query(ByVal db As AQTDatabase, ByVal queryno As Short) As ExSysQuery
        Dim exsq As ExSysQuery = Nothing
        For Each exsq In db.db_group.sysqueries
            If exsq.querynum = queryno Then
                If exsq.showif = "" Then
                    Get_System_Query = exsq
                    Exit Function
                Else
                    If adm_showif(db, exsq.showif) = True Then
                        Get_System_Query = exsq
                        Exit Function
                    End If
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Gives "" when Get_System_Query finds no visible query for the number, so callers never have
    ''' to test for Nothing.
    ''' </summary>
    Public Function Get_System_Query_Text(ByVal db As AQTDatabase, ByVal queryno As Short) As String
        Dim exsq As ExSysQuery

        exsq = Get_System_Query(db, queryno)
        If exsq Is Nothing Then
            Return ("")
        Else
            Return (exsq.text)
        End If
    End Function

    ''' <summary>
    ''' Copies each table name from db.dbobj.GetTables into a new Collection. procok turns False
    ''' when GetTables leaves text in the shared errmsg, or when a runtime error jumps to
    ''' Err_handler. In both cases the collection built so far is still returned.
    ''' </summary>
    Function GetODBCTables_coll(ByRef db As AQTDatabase, ByRef tabletype As String, ByRef Schema As String, ByRef procok As Boolean) As Collection
        On Error GoTo Err_handler

        Dim tabs As Collection
        Dim tablist As Collection
        Dim t As aqtdbinterface.aqtdb_Table
        Dim procname As String
        procname = "GetODBCTablesnew"
        procok = True
        tabs = New Collection

        If dbug = True Then mod_trace(procname, Schema, tabletype, "", "", "", "", "", "")
        tablist = db.dbobj.GetTables(Schema, tabletype, False, errmsg)
        ' Names are added before errmsg is checked, so on a reported error the caller still gets
        ' whatever tables came back.
        For Each t In tablist
            tabs.Add(t.TableName)
        Next
        If errmsg <> "" Then
            procok = False
            Return tabs
        End If
        Return tabs

Err_handler:
        procok = False
        errmsg = Err.Description
        Return tabs
    End Function


    ''' <summary>
    ''' With p1 empty, the caption is the database name plus the label. For example, "Prod" and
    ''' "Tables within" give "Prod - Tables within Database". With p1 "dbo" and p2 "T1" it gives
    ''' "label dbo.T1". If no query matches stmtno, it returns "".
    ''' </summary>
    Public Function get_window_caption(ByRef db As AQTDatabase, ByRef stmtno As Short, ByRef p1 As String, Optional ByRef p2 As String = "") As String
        Dim cap As String
        Dim sq As ExSysQuery
        cap = ""
        sq = Get_System_Query(db, stmtno)
        If sq Is Nothing Then
        Else
            cap = sq.label
            If Len(p1) = 0 Then
                cap = db.Name & " - " & cap
                If Right(cap, 6) = "within" Then
                    cap = cap & " Database"
                End If
            Else
                cap = cap & " " & Trim(p1)
                If Len(p2) > 0 Then
                    cap = cap & "." & p2
                End If
            End If
        End If
        get_window_caption = cap
    End Function

    Private Sub check_reg()
        On Error GoTo procerr
        Dim key As String
        Dim name As String
        Dim expired As Boolean

        Dim upgdays As Integer

        Dim hfUC As Boolean

        Dim trialdays As Short

        key = "" : name = "" : expired = False
        upgdays = 0 : hfUC = False
        key = Get_Setting(REGISTER, "Key", "", False, False)
        name = Get_Setting(REGISTER, "Name", "", False, False)

        expired = False

        ' A key and a name both longer than three characters set "R" only when encrypt_key(key)
        ' equals gen_key(name, ""). If they don't match, regtype keeps whatever value it had
        ' before.
        If Len(key) > 3 And Len(name) > 3 Then
            If encrypt_key(key) = gen_key(name, "") Then
                regtype = "R"
            End If
        Else
            expired = False

            regtype = "F"
        End If

        ' A failed hash check sets that user's carry value to a fixed number. That number can
        ' never equal the values tested later (regcarry 19, regcarryU 7, regcarryV 51), so the
        ' user can't be promoted.
        If check_user_hash(regname, reghash) = False Then
            regcarry = 559

        End If

        If check_user_hash(regnameU, reghashU) = False Then
            regcarryU = 349.0#

        End If

        If check_user_hash(regnameV, reghashV) = False Then
            regcarryV = 9721.0#

        End If

        ' The trial days are reset here, then the flag is cleared. The expired tests in the Select
        ' Case below therefore see False unless a called routine sets the flag again.
        If regname_expired = True Then
            trialdays = SQL_IDENTIFIER_QUOTE_CHAR
            Call set_trial_days(trialdays, "")
            regname_expired = False

        End If

        ' Without a usable regkey, the type becomes "N" when the key is empty or shorter than
        ' SQL_ACCESSIBLE_TABLES, and "F" otherwise. Both cases cap maxrows at EVALROWS and maxcol
        ' at 200.
        If (regkey <> "") And (regname_expired = False) Then

            regtype = "R"
        Else
            If (regkey = "") Or (Len(regkey) < SQL_ACCESSIBLE_TABLES) Then
                regtype = "N"
                Call get_trial_days()
            Else
                regtype = "F"
            End If

            opt.maxrows.value = EVALROWS

            opt.maxcol.value = 200


        End If
        Call gen_key(regname, "")

        ' A registered type drops to "F" unless regcarry is 0 or 19.
        If (regtype = "R") And (regcarry <> 0) And (regcarry <> 19) Then
            regtype = "F"
        End If

        If regtype = "F" Then
            Call get_trial_days()

            startupdisp = "S"


        End If


        ' New users ("N") always get the demo data source and the new-user setup. Other types get
        ' them only on the first run.
        If regtype = "N" Then
            startupdisp = "S"

            Call create_sample_database(False)
            Call init_newuser()
        Else
            If FirstTimeAQTRun = True Then
                Call create_sample_database(False)
                Call init_newuser()

            End If
        End If


        ' This runs after the sample setup, so a new user past 30 trial days still gets the demo
        ' before being treated as a trial user.
        If regtype = "N" And regtdays > 30 Then
            regtype = "F"
        End If


        ' Type "I" ends the application at once. For "F", regtdays of 45 gives startupmode 98, and
        ' 120 gives 99. At 30 or fewer days the mode is left unchanged.
        Select Case regtype

            Case "I"

                End
            Case "F"
                If regname_expired = True Then

                Else
                    startupmsg = "Day " & regtdays & " of your 30-day trial period"
                    If regtdays > 30 Then
                        startupmode = 98
                        If regtdays > 90 Then
                            startupmode = 99
                        End If
                    End If
                End If

            Case "R", "X"
                If regname_expired = True Then
                Else
                    If regtype = "R" Then

                        ' regcarry 19 promotes "R" to "X". regcarryU 7 with an unexpired U name
                        ' also promotes it and sets hfUC, so the U hash is read below.
                        If regcarry = 19 Then

                            regtype = "X"

                        End If

                        If regcarryU = 7 Then
                            If regnameU_expired = False Then
                                regtype = "X"
                                hfUC = True
                            End If

                        End If
                    End If
                End If
        End Select

        ' Three checks run in order: the V hash, then the main hash, then the U hash. Any of them
        ' can set True, and the "d", "a", "b" and "c" cases set False. A later check can therefore
        ' undo an earlier one. For example, a valid V hash followed by a main hash with "a" ends
        ' False.
        licensed_for_this_release = False

        If regtype = "R" Or regtype = "X" Then
            If (regnameV <> "") And (regcarryV = 51) And (regnameV_expired = False) Then
                ' The fourth character of the hash, lowercased, picks the case. Letters not listed
                ' leave the flag unchanged.
                Select Case LCase(Mid(reghashV, 4, 1))
                    Case "d"
                        licensed_for_this_release = False

                    Case "k"
                        If check_v10date(reghashV) = True Then
                            licensed_for_this_release = True

                        End If
                    Case "v"
                        If check_v10date(reghashV) = True Then
                            licensed_for_this_release = True

                        End If
                End Select

            End If

            Dim dekey As String = LCase(Mid(reghash, 4, 1))
            If reghash <> "" Then
                Select Case dekey
                    Case "s", "x"
                        If check_v10date(reghash) = True Then
                            licensed_for_this_release = True

                        End If

                    Case "a", "b"
                        licensed_for_this_release = False

                    Case "h", "i"
                        If check_v10date(reghash) = True Then
                            licensed_for_this_release = True

                        End If

                End Select

            End If

            If hfUC = True And (reghashU <> "") Then
                dekey = LCase(Mid(reghashU, 4, 1))
                Select Case dekey
                    Case "u"
                        If check_v10date(reghashU) = True Then
                            licensed_for_this_release = True

                        End If

                    Case "c"
                        licensed_for_this_release = False

                    Case "j"
                        If check_v10date(reghashU) = True Then
                            licensed_for_this_release = True

                        End If

                End Select

            End If

            ' An unlicensed release shows dbavercheck with the upgrade day count. If that count
            ' exceeds SQL_MAX_COLUMN_NAME_LEN, the session becomes a trial: regtype "F",
            ' version_trial_expired set, and rows capped.
            If licensed_for_this_release = False Then
                upgdays = get_upgrade_days()
                dbavercheck.numdays = CShort(upgdays)
                dbavercheck.ShowDialog()
                If upgdays > SQL_MAX_COLUMN_NAME_LEN Then
                    regtype = "F"
                    version_trial_expired = True
                    opt.maxrows.value = EVALROWS
                End If
            End If
        End If

        ' The final startup message comes from regmsg() and replaces any text set in the Select
        ' Case above.
        startupmsg = regmsg()

        ' This runs after every downgrade above, so any type other than "R" or "X" loses
        ' allow_more_rows and gets the row cap.
        If regtype <> "R" And regtype <> "X" Then
            opt.allow_more_rows.value = False
            opt.maxrows.value = EVALROWS

        End If

        Exit Sub
' A runtime error skips all remaining steps and is reported through err_msg.
procerr:
        Call err_msg("Error in check_reg: " & Err.Description)

    End Sub


    ''' <summary>
    ''' Needs a driver registered for *.mdb and the demo file in the application directory. If
    ''' either is missing, it exits, showing a message only when showmsg is True. Errors reach an
    ''' empty handler and end the sub quietly.
    ''' </summary>
    Public Sub create_sample_database(ByRef showmsg As Boolean)
        On Error GoTo procerr
        Dim driver_name As String
        Dim file_name As String
        Dim retcode As Short
        Dim attrib_str As String

        driver_name = Get_Driver_Name_for_File("*.mdb")

        If driver_name = "" Then

            If showmsg = True Then
                MsgBox("MS Access Driver not installed")
            End If
            Exit Sub
        End If

        file_name = My.Application.Info.DirectoryPath & "\" & "aqtdemo.mdb"
        If fileexists(file_name, True) = False Then
            If showmsg = True Then
                MsgBox("Warning: cannot find demo database " & file_name)

            End If
            Exit Sub
        End If


        ' The attribute pairs are separated by Chr(0) and end with a double Chr(0), the layout
        ' SQLConfigDataSource expects.
        attrib_str = "DSN=AQTDemo" & Chr(0) & "DBQ=" & file_name & Chr(0) & Chr(0)

        ' A return of 0 means failure. The system DSN is tried first, then a per-user DSN. Only
        ' when both fail is the demo reported as not created.
        retcode = SQLConfigDataSource(IntPtr.Zero, ODBC_ADD_SYS_DSN, driver_name, attrib_str)

        If retcode = 0 Then

            retcode = SQLConfigDataSource(IntPtr.Zero, ODBC_ADD_DSN, driver_name, attrib_str)
        End If


        If retcode = 0 Then

            If showmsg = True Then
                MsgBox("Warning: unable to create demo database")
            End If
            Exit Sub
        End If

        If showmsg = True Then
            MsgBox("Demo database created OK")
        End If
        ' Runs only after a data source was created. Hides the menu entry on dbasign.
        dbasign.mennewt.Visible = False

        Exit Sub

procerr:

    End Sub

    ''' <summary>
    ''' A name starting with "(oem)", in any case, switches to read-only, tables-only mode and
    ''' returns False without any other check. A name like "(0001-02-03..." has digits at positions
    ''' 2–5, 7–8 and 10–11, so it is rejected as an old trial key.
    ''' </summary>
    Public Function check_user_type(ByRef uname As String, ByRef keytype As String, ByRef keyhash As String, Optional ByRef trial_expiry_date As Date = #1/1/2007#, Optional ByRef do_msg As Boolean = True, Optional ByVal loading_key As Boolean = False) As Boolean

        Dim tcomp, x, dm As String

        oem_mode = False
        check_user_type = False

        If StrComp(Left(uname, 5), "(oem)", CompareMethod.Text) = 0 Then
            oem_mode = True
            opt.readonlymode.value = True
            tablesonly = True
            Exit Function
        End If

        On Error GoTo procerr

        tcomp = Mid(uname, 2, 4)
        dm = Mid(uname, 7, 2)
        x = Mid(uname, 10, 2)
        If Left(uname, 1) = "(" And IsNumeric(tcomp) And IsNumeric(dm) And IsNumeric(x) Then
            If do_msg = True Then
                MsgBox("AQT v7 trial keys are not valid in AQT v9", MsgBoxStyle.Exclamation)
            End If

            GoTo err_end
        End If

        'create a date from key and check that it hasnt yet expired

        trial_expiry_date = check_user_date(keyhash, False)
        ' Only dates after the OLE zero date are compared with Today, so a key with no date
        ' passes. An expired key being loaded returns False without setting any expired flag.
        ' Otherwise it goes to err_end.
        If trial_expiry_date > Date.FromOADate(0) Then

            If trial_expiry_date < Today Then


                If loading_key = True Then
                    MsgBox("Key has expired - will not be loaded", MsgBoxStyle.Exclamation)
                    Exit Function
                End If

                Dim expmsg As String
                expmsg = get_key_name(keytype, keyhash)

                If expmsg <> "" Then
                    expmsg = expmsg & " "

                End If
                If do_msg = True Then
                    MsgBox("Your " & expmsg & "trial key has expired", MsgBoxStyle.Exclamation)
                End If

                GoTo err_end
            End If
        End If

        check_user_type = True
        Exit Function

err_end:
        'if we get here - then need to flag the relevant user name as expired

        Select Case keytype
            ' The key type letter picks which user's expired flag is set. Any other letter sets
            ' none.
            Case "k", "s", "x", "a", "b"
                regname_expired = True
            Case "u", "c"
                regnameU_expired = True
            Case "v", "d"
                regnameV_expired = True

        End Select


        check_user_type = False

        Exit Function
procerr:

    End Function

    ''' <summary>
    ''' Runs sql through do_sql_new and builds one grid row for each run of consecutive results that
    ''' share their first two values. Each result row names a grid column in its third value. That
    ''' cell gets "G" when the fourth value starts with Y, and "Y" otherwise. reclen records the
    ''' last step reached, for the error message.
    ''' </summary>
    Public Sub disp_access_grid_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef sgrid As Boolean, ByRef sql As String, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, ByVal objtype As String)


        On Error GoTo err_end
        Dim ritem As Xceed.Grid.DataRow
        Dim stext As String
        Dim bgcol, sgcol As String
        Dim collen As Integer
        Dim summary_cols, ccnt, cnt As Integer
        Dim nvals() As String
        Dim col, icol As Integer
        Dim firstcol, lastcol As String
        Dim procname As String
        Dim numcols As Integer
        Dim res As String
        Dim sqlok As Boolean
        Dim knm, cc, thisobj, objt, rowicon As String
        Dim bimg As System.Drawing.Bitmap
        Dim Rows As aqtdbinterface.aqtquery
        Dim reclen As Integer

        Dim totcnt As Integer
        Dim keyn As Integer
        Dim lastc As Short
        keyn = 0
        numcols = 0
        col = 0
        totcnt = 0
        res = ""
        sqlok = False
        sgcol = ""
        bgcol = ""
        lastc = 0
        firstcol = ""
        lastcol = ""
        knm = ""
        summary_cols = 0
        Rows = Nothing
        thisobj = ""
        rowicon = ""
        bimg = Nothing

        procname = "disp_access_grid"


        If dbug = True Then mod_trace(procname, sql, xg.Name, "", "", "", "", "", "")
        reclen = 0

        do_sql_new(db, sql, opt.maxrows(db), 1000, Nothing, "P", sqlok, res, totcnt, False, stat, ca, Rows,
                   True, False, False, True, False, Nothing, Nothing, True, False, 1, False, 1, False,
                   False, False, False, True, False, False, False, Nothing, False, False, Nothing, "",
                   Nothing, Nothing, Nothing, Nothing, Nothing, "")
        reclen = 1
        ' A failed query or an empty result skips straight to cleanup, so the grid is cleared only
        ' when there is data.
        If Not sqlok Or totcnt = 0 Then
            errmsg = "Query failed with: " & res
            GoTo err_ret
        End If

        ReDim nvals(totcnt)

        reclen = 2

        For col = 0 To xg.Columns.Count - 1
            xg.Columns(col).HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
        Next

        reclen = 3
        icol = 0
        summary_cols = 0

        bgcol = ""
        collen = xg.Columns.Count - 1
        lastc = 0

        numcols = Rows.Columns.Count

        ' When the last grid column is hidden, lastc is 1. That cell is then filled from the last
        ' result column instead of getting the "N" default.
        If Not xg.Columns(xg.Columns.Count - 1).Visible Then
            lastc = 1
        End If

        sgcol = ""

        reclen = 4
        xg.DataRows.Clear()

        ritem = Nothing
        ' Fetching stops when FetchOne returns nonzero or after 1000 result rows.
        Do While Rows.FetchOne(nvals, opt.maxcol(db), "", False, False, True, False, False, True, "", "", "", False, False) = 0 And icol < 1000

            icol = icol + 1
            firstcol = nvals(1)
            lastcol = nvals(2)

            ' Only the previous pair is compared, so the same pair appearing again after a
            ' different one starts a new grid row.
            If firstcol <> bgcol Or lastcol <> sgcol Or ritem Is Nothing Then
                bgcol = firstcol
                sgcol = lastcol
                ritem = xg.DataRows.AddNew
                With ritem
                    .Cells(0).Value = firstcol
                    .Cells(1).Value = lastcol

                    objt = get_objtype_fromgrid(db.db_group, objtype, 2, nvals)
                    ritem.Tag = objt

                    If objt <> "" Then
                        ' The icon name is looked up again only when the object type changes. bimg
                        ' is cleared then, and otherwise passed on with each row.
                        If objt <> thisobj Or thisobj = "" Then
                            rowicon = grid_get_cell_icon_xg(db.db_group, objt).ToLower
                            thisobj = objt
                            bimg = Nothing
                        End If
                        grid_set_image(ritem.Cells(0), rowicon, bimg)
                    End If


                    ' Example: 6 grid columns with the last hidden gives collen 5 and lastc 1.
                    ' Cells 2–4 get "N", and cell 5 gets nvals(numcols).
                    For cnt = 2 To collen - lastc
                        .Cells(cnt).Value = "N"

                    Next

                    reclen = 5
                    For ccnt = 1 To lastc
                        .Cells(collen - lastc + ccnt).Value = nvals(numcols - lastc + ccnt)
                    Next
                    .EndEdit()
                End With


                reclen = 6

            End If

            knm = UCase(nvals(3))
            keyn = 0

            ' The title search covers columns 2 through collen, including a hidden last column. A
            ' name that matches no title sets nothing.
            For col = 2 To collen
                If knm = UCase(xg.Columns(col).Title) Then
                    keyn = col
                    Exit For
                End If
            Next

            reclen = 7


            If keyn > 0 Then
                If UCase(Left(nvals(4), 1)) = "Y" Then
                    ritem.Cells(keyn).Value = "G"
                Else
                    ritem.Cells(keyn).Value = "Y"

                End If

            End If
            reclen = 8


        Loop
        If Len(res) > 0 Then
            errmsg = "Query failed with: " & res

        End If
        reclen = 9

        GoTo err_ret


' The error text includes the reclen step number. Execution then falls into err_ret.
err_end:


        stext = Err.Description & " Error Num: " & reclen.ToString
        cc = ""

        Call err_msg_simple(procname, stext, cc)


' Every path ends here: the open query is closed and the grid is resized, even after an error.
err_ret:


        If Not Rows Is Nothing Then
            Call Rows.CloseQuery(procname, True)
            Rows = Nothing

            If dbug = True Then mod_trace_spacer()

        End If

        Call resize_grid_xg(xg, 1.4)
        Call grid_resize_rows_xg(xg, db)

    End Sub

End Module
