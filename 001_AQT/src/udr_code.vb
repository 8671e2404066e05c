''' <summary>
''' Stores user-defined joins as one semicolon-separated line per join in the text file at
''' db.udr_filename. Reading goes through udr_open, which returns a file handle or 0, then repeated
''' udr_read_one calls that refill one udr_type until a call returns True, by which time that call
''' has closed the file. sql_save_join builds a record from a QJoin, scans the file for an equal
''' join in either direction, and appends through udr_write_one only when none is found.
''' join_already_in_table applies the same two-way comparison to in-memory QTabJoin collections.
''' </summary>
Module udr_code

    ''' <summary>
    ''' Appends the record as the text of udr.ToString. The path always comes from db.udr_filename
    ''' because the fname argument is overwritten before use. A record with a blank tabfrom is not
    ''' written, yet the file is still opened in Append mode, which creates it if absent.
    ''' </summary>
    Public Sub udr_write_one(ByRef db As AQTDatabase, ByRef udr As udr_type, ByVal fname As String)

        On Error GoTo err_trap
        fname = db.udr_filename
        Dim filehandle As Short = FreeFile()

        FileOpen(filehandle, fname, OpenMode.Append)

        If Len(Trim(udr.tabfrom)) > 0 Then
            PrintLine(filehandle, udr.ToString)
        End If

        FileClose(filehandle)
        Exit Sub
err_trap:
        FileClose(filehandle)
        MsgBox("Error while writing UDR to file " & fname & vbCrLf & Err.Description)

    End Sub

    Function udr_open(ByRef db As AQTDatabase) As Integer
        'Attempt to open udr file - returns 0 if file not there
        'otherwise returns the filehandle

        On Error GoTo err_trap
        udr_open = 0
        Dim filehandle As Integer

        ' A missing database object or a missing file both return 0, which udr_read_one treats as
        ' an immediate end of file, so callers need no separate check.
        If db Is Nothing Then Exit Function
        Dim fname As String = db.udr_filename
        If fileexists(fname, True) = False Then Exit Function

        filehandle = FreeFile()
        FileOpen(filehandle, fname, OpenMode.Input)
        udr_open = filehandle

        Exit Function
err_trap:
        ' Error number 53 is passed over silently; any other error is reported through the
        ' database's message routine before 0 is returned.
        If Err.Number <> 53 Then
            db.err_msg_simple("read_udr", Err.Description, fname)
        End If
        FileClose(filehandle)
        udr_open = 0
    End Function


    Function udr_read_one(ByVal db As AQTDatabase, ByRef filehandle As Short, ByRef udr As udr_type) As Boolean

        'attempt to read the next udr - return true if failed. Ie End of File!!

        On Error GoTo err_trap
        Dim fields As Microsoft.VisualBasic.Collection

        Dim line As String = ""

        udr_read_one = False
        Dim i As Short = 0
        If filehandle = 0 Then Return True

        ' Lines are consumed until one real record is parsed; the function then exits with False,
        ' leaving the file positioned at the next line so the following call continues from there.
        Do Until EOF(filehandle)

            line = LineInput(filehandle)
            'skip comment lines,  and blank lines
            If Left(line, 1) = "'" Then GoTo next_line
            If Trim(line) = "" Then GoTo next_line

            ' Fields are numbered from 1: from table, to table, join type, description, column
            ' count, then the from columns, the to columns, database, foreign-key flag,
            ' ignore-schema flag and where clause.
            fields = splitup_line_coll(line, ";", True, True, False, "", False, False, False, False)
            udr.tabfrom = fields(1)
            udr.tabto = fields(2)
            udr.jtype = fields(3)
            udr.Desc = fields(4)
            udr.numcols = Val(fields(5))

            ' udr is reused between calls, so slots above numcols can still hold columns from an
            ' earlier record; only the first numcols entries belong to this one.
            For i = 1 To udr.numcols
                udr.colsfrom(i) = removechar(fields(5 + i), """", False)
                udr.colsto(i) = removechar(fields(5 + i + udr.numcols), """", False)
            Next

            ' Example: with numcols = 2 the from columns are fields 6 and 7 and the to columns 8
            ' and 9, i becomes 9, so database is field 10, the flags 11 and 12, and the where
            ' clause 13. A flag is True only for y or Y.
            i = 5 + udr.numcols * 2
            udr.database = fields(i + 1)
            udr.isfkjoin = (LCase(fields(i + 2)) = "y")
            udr.ignore_schema = (LCase(fields(i + 3)) = "y")
            udr.joinwhere = fields(i + 4)


            Exit Function
next_line:
        Loop

        ' Only lines that were comments or blank remained, so the file is closed here and the
        ' caller's loop needs no close of its own.
        udr_read_one = True
        FileClose(filehandle)
        Exit Function
err_trap:

        If Err.Number <> 53 Then
            db.err_msg_simple("read_udr_one", Err.Description, "")
        End If
        ' A parse failure, such as a line with fewer fields than its column count needs, is
        ' handled like end of file, so calling loops stop.
        udr_read_one = True
        FileClose(filehandle)
    End Function


    ''' <summary>
    ''' Tests whether Tname is either end of udr and, if so, returns the table names to use. case1
    ''' is True when Tname is the from table, including when both ends are the same table. With
    ''' ignore_schema only the table parts are compared and both result names are built by
    ''' get_tabname with Tname's schema, so one rule serves same-named tables in any schema. With no
    ''' match the output names are left unchanged.
    ''' </summary>
    Function udr_check_match(ByRef db As AQTDatabase, ByRef Tname As String, ByRef udr As udr_type, ByRef case1 As Boolean, ByRef tabname_from As String, ByRef tabname_to As String) As Boolean
        Dim sch1 As String = ""
        Dim tname_schema, tname_tab As String
        Dim tab1 As String = ""
        Dim tab3 As String = ""
        tname_schema = ""
        tname_tab = ""
        Dim tabfound As Boolean

        If udr.ignore_schema Then
            split_tabname(db, Tname, tname_schema, tname_tab, False, "", "")
            split_tabname(db, udr.tabfrom, sch1, tab1, False, "", "")
            split_tabname(db, udr.tabto, sch1, tab3, False, "", "")
            tabfound = (tname_tab = tab1) Or (tname_tab = tab3)
            case1 = (tname_tab = tab1)
        Else
            tabfound = (udr.tabfrom = Tname) Or (udr.tabto = Tname)
            case1 = (udr.tabfrom = Tname)
        End If

        If tabfound Then

            If udr.ignore_schema Then
                tabname_from = get_tabname(db, tname_schema, tab1, True, "", False, False, "")
                tabname_to = get_tabname(db, tname_schema, tab3, True, "", False, False, "")
            Else
                tabname_from = udr.tabfrom
                tabname_to = udr.tabto
            End If
        End If

        Return tabfound

    End Function


    Sub sql_save_join(ByRef db As AQTDatabase, ByVal join As QJoin)

        Dim i As Short

        On Error GoTo err_trap
        Dim udr_new As udr_type = Nothing
        Dim udr_old As udr_type = Nothing

        Dim col As QJoinCol

        udr_old = New udr_type
        udr_new = New udr_type
        udr_new.tabfrom = join.Table1.tabname_quoted
        udr_new.tabto = join.Table2.tabname_quoted
        ' The database field is filled only when db.dbsysowner is non-empty; otherwise the join is
        ' saved with a blank database.
        udr_new.database = CStr(IIf(Len(db.dbsysowner) > 0, db.logon_database, ""))

        For i = 1 To join.JoinCols.Count
            col = join.JoinCols.Item(i)
            ' A side without a table column falls back to its function text, so expression joins
            ' are stored in the same slots as column joins.
            If (col.TabCol1 Is Nothing) = False Then
                udr_new.colsfrom(i) = col.TabCol1.Colname
            Else
                udr_new.colsfrom(i) = col.Func1
            End If

            If (col.TabCol2 Is Nothing) = False Then
                udr_new.colsto(i) = col.TabCol2.Colname
            Else
                udr_new.colsto(i) = col.Func2
            End If

        Next i

        udr_new.jtype = join.jointype
        udr_new.numcols = join.JoinCols.Count
        udr_new.Desc = join.desc

        'open the udr file and check to see if the join has already been defined
        Dim filehandle As Short = udr_open(db)

        ' A line is a duplicate when it has the same tables in either direction and the same
        ' count. The forward check compares from and to columns, and the reversed check compares old
        ' from columns with new to columns and old to columns with new from columns.
        Do Until udr_read_one(db, filehandle, udr_old)


            If udr_old.tabfrom = udr_new.tabfrom And udr_old.tabto = udr_new.tabto And udr_old.numcols = udr_new.numcols Then
                For i = 1 To udr_new.numcols
                    If udr_old.colsfrom(i) <> udr_new.colsfrom(i) Or udr_old.colsto(i) <> udr_new.colsto(i) Then GoTo not_join1
                Next i
                GoTo join_already_defined
            End If

not_join1:
            If udr_old.tabfrom = udr_new.tabto And udr_old.tabto = udr_new.tabfrom And udr_old.numcols = udr_new.numcols Then
                For i = 1 To udr_new.numcols
                    If udr_old.colsfrom(i) <> udr_new.colsto(i) Or udr_old.colsto(i) <> udr_new.colsfrom(i) Then GoTo not_join2
                Next i
                GoTo join_already_defined
            End If

not_join2:

        Loop

        ' Reached only after udr_read_one returned True and closed the file; a missing file gives
        ' handle 0 and arrives here at once, so the first join saved creates the file.
        udr_write_one(db, udr_new, db.udr_filename)
        MsgBox("Join details saved")
        Exit Sub

join_already_defined:
        MsgBox("Join details not saved as already defined")
        ' Leaving the loop early bypasses udr_read_one's close, so the handle is closed here.
        FileClose(filehandle)
        Exit Sub

err_trap:
        db.err_msg_simple("save_join", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Returns True when TabJoins already holds a join equal to newTabJoin in either direction.
    ''' Both cases need the same numcols and, column by column in the same order, equal names,
    ''' functions and join operator; the reversed case swaps colname with rel_colname and func with
    ''' relfunc but keeps joinop. The forward case compares the tab objects with Equals, the
    ''' reversed case compares table name strings.
    ''' </summary>
    Function join_already_in_table(ByVal db As AQTDatabase, ByVal TabJoins As Collection, ByVal newTabJoin As QTabJoin) As Boolean
        '*See if newTabJoin is already in TabJoins

        Dim tabjoin As QTabJoin
        Dim col, new_col, i, j As Integer
        Dim tabJoinCol As QTabJoinCol, newTabJoinCol As QTabJoinCol

        Dim retval As Boolean = False
        On Error GoTo err_trap

        For Each tabjoin In TabJoins

            'check if newTabJoin is already in tabjoin
            If (Equals(tabjoin.tab, newTabJoin.tab) And (tabjoin.rel_tabname = newTabJoin.rel_tabname)) Then

                If tabjoin.numcols <> newTabJoin.numcols Then GoTo next_join

                For col = 1 To newTabJoin.numcols


                    tabJoinCol = CType(tabjoin.JoinCols(col), QTabJoinCol)
                    newTabJoinCol = CType(newTabJoin.JoinCols(col), QTabJoinCol)

                    If (tabJoinCol.colname <> newTabJoinCol.colname) Then GoTo next_join
                    If (tabJoinCol.rel_colname <> newTabJoinCol.rel_colname) Then GoTo next_join
                    If (tabJoinCol.func <> newTabJoinCol.func) Then GoTo next_join
                    If (tabJoinCol.relfunc <> newTabJoinCol.relfunc) Then GoTo next_join
                    If (tabJoinCol.joinop <> newTabJoinCol.joinop) Then GoTo next_join
                Next

                GoTo matched_join1
            End If


            If (tabjoin.tab.TabName = newTabJoin.rel_tabname) And (tabjoin.rel_tabname = newTabJoin.tab.TabName) Then

                If tabjoin.numcols <> newTabJoin.numcols Then GoTo next_join

                For col = 1 To newTabJoin.numcols

                    tabJoinCol = CType(tabjoin.JoinCols(col), QTabJoinCol)
                    newTabJoinCol = CType(newTabJoin.JoinCols(col), QTabJoinCol)

                    If (tabJoinCol.colname <> newTabJoinCol.rel_colname) Then GoTo next_join
                    If (tabJoinCol.rel_colname <> newTabJoinCol.colname) Then GoTo next_join
                    If (tabJoinCol.func <> newTabJoinCol.relfunc) Then GoTo next_join
                    If (tabJoinCol.relfunc <> newTabJoinCol.func) Then GoTo next_join
                    If (tabJoinCol.joinop <> newTabJoinCol.joinop) Then GoTo next_join
                Next

                GoTo matched_join2

            End If

next_join:
        Next tabjoin

        ' No match anywhere in the collection returns the default False.
        Exit Function

matched_join1:
matched_join2:

        Return True

err_trap:
        db.err_msg_simple("join_already_in_table", Err.Description, "")
        Return False

    End Function

End Module
