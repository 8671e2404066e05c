' Builds the display text for a subobject by running each of its queries and formatting every
' fetched row through the subobject's parameter list. It also fills a combo box from a load spec.
' adm_get_subobject_from_dbs_obj walks adm.queries in order and fills the shared sql_parms_value
' slots for each one. It then runs the query as SQL, or hands it to
' adm_get_subobject_from_dbs_odbc_obj, and builds one chunk per query: fields are separated by
' ChrW(3) and each row ends with ChrW(4). Each parameter's source position is learned on the first
' row and cached in its admparm, using the module-level adm_qno, adm_colno and adm_func.
' admin_load_combo_obj clears a combo box and refills it from a "<" query spec or from an
' admparm's preloaded values.
Partial Module sysadmin

    ''' <summary>
    ''' Returned by adm_get_subobject_from_dbs_obj when the subobject has no queries at all.
    ''' </summary>
    Public Const nodata As String = "Data not available"
    ''' <summary>
    ''' Reset to 0 before a parameter source is evaluated and read right after it; a nonzero value
    ''' then gives the query that parameter maps to, and adm_colno and adm_func are cached alongside
    ''' it.
    ''' </summary>
    Public adm_qno As Short
    Public adm_colno As Short
    Public adm_func As String

    ''' <summary>
    ''' Returns the chunk of the first query, or the merged chunks when a later query contributed
    ''' values. It returns nodata when there are no queries, and a "Query failed" message ending in
    ''' ChrW(4) when an SQL query fails. It returns Nothing when adm or its query list is missing.
    ''' query_results_rows is left set for callers.
    ''' </summary>
    Public Function adm_get_subobject_from_dbs_obj(ByRef db As AQTDatabase, ByRef adm As admobj, ByRef stat As ToolStripStatusLabel, ByRef ca As Button) As String
        Dim dataout As String
        Dim admp As admparm
        Dim admq As admquery
        Dim colno As Short
        Dim ustr As String
        Dim start_time, ftime, format_done As Single
        Dim showif, combine_parts, queryok As Boolean
        Dim genflag1, genflag2 As Boolean
        Dim tstr As String
        Dim queryrows, tot_rows As Integer
        Dim splitval, out_rows As Short
        Dim ii As Integer
        Dim queryno As Short

        Dim func As String
        Dim fldval As String
        Dim v As String
        Dim qcnt As Short
        ' One output chunk per query, indexed by queryno from 1; element 0 is not used.
        Dim qarray(5) As String
        Dim ctr, strt As Short
        Dim funcn As String = "adm_get_subobj_from_dbs"
        Dim values(1) As String
        Dim sqlerr As String = ""
        Dim dbsgroup As AQTDBGroup
        Dim aqtquery As aqtdbinterface.aqtquery
        ' Holds up to 10 column values of one fetched row for the "invert" flag, at indexes 1 to
        ' 10.
        Dim prall(10) As String

        dbsgroup = db.db_group
        On Error GoTo en
        aqtquery = Nothing
        If adm Is Nothing Then
            err_msg_debug(funcn, "adm Nothing", "")
            GoTo fin
        End If
        If adm.queries Is Nothing Then
            err_msg_debug(funcn, "adm.queries Nothing", "")
            GoTo fin
        End If
        If adm.queries.Count = 0 Then
            adm_get_subobject_from_dbs_obj = nodata
            GoTo ex
        End If
        ' Clears every cached source so positions are learned again on this call: 0 means not yet
        ' resolved, -1 means the value is always evaluated from its source expression.
        For Each admp In adm.Parameters
            admp.source_qno = 0
        Next admp
        queryno = 0
        tot_rows = 0
        For Each admq In adm.queries
            Dim runif As String
            queryno = queryno + 1
            qarray(queryno) = ""
            queryrows = 0
            tstr = admq.get_sql(db, dbsgroup, False) 'get db specific SQL if any
            If tstr Is Nothing Then
                err_msg_debug(funcn, "sql is Nothing", "")
                GoTo fin
            End If
            ' An empty statement for this database skips the query and leaves its chunk empty.
            If Len(tstr) = 0 Then GoTo next_q
            ' Evaluates the query's four parameter expressions against the subobject into the
            ' shared slots; the SQL text and the external path both read these slots.
            For i As Short = 1 To 4
                If admq(i) Is Nothing Then
                    err_msg_debug(funcn, "admq parms is Nothing", i.ToString)
                    GoTo fin
                End If
                sql_parms_value(i) = adm_gen_sql_obj(db, admq(i), adm, genflag1, genflag2, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
            Next
            If dbug Then mod_trace(funcn, "---------->", "SubObj=" & adm.title, " Queryno=" & CStr(queryno) & " Runif=" & admq.runif & " InParms=" & adm(1) & " " & adm(2) & " " & adm(3), " SQLParms=" & sql_parms_value(1) & " " & sql_parms_value(2) & " " & sql_parms_value(3) & " " & sql_parms_value(4), " Sql=" & clean_text(tstr, 100), "", "", "")


            showif = True
            ' The run condition is evaluated against the parent object, not the subobject; when it
            ' is false the query is skipped and its chunk stays empty.
            If admq.runif <> "" Then
                runif = adm_gen_sql_obj(db, admq.runif, adm.ParentObj, genflag1, genflag2, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                If False = adm_check_condition(runif) Then
                    showif = False
                    GoTo next_q
                End If
            End If
            ' Statements starting with "O" go to the external path, which returns a finished chunk
            ' and leaves its row count in query_results_rows.
            If Left(tstr, 1) = "O" Then 'assume call to external object to get data
                qarray(queryno) = adm_get_subobject_from_dbs_odbc_obj(db, tstr, adm, sql_parms_value, stat, ca)
                queryrows = query_results_rows

            Else
                If dbug Then start_time = DateAndTime.Timer
                Cursor.Current = Cursors.WaitCursor
                do_sql_new(db, tstr, 1000, 10000, Nothing, "P", queryok, sqlerr, qcnt, False, stat, ca, aqtquery, True, False, False, True, False, Nothing, Nothing, True, False, 1, False, 1, False, False, True, True, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
                If dbug Then ftime = ftime + (DateAndTime.Timer - start_time)
                ' A failure or a result with zero columns ends the whole call, so later queries
                ' are not run.
                If queryok = False Or qcnt = 0 Then
                    errmsg = "Query failed with: " & sqlerr
                    adm_get_subobject_from_dbs_obj = errmsg & ChrW(4)
                    GoTo ex
                End If
                ' Sized qcnt+1 so that columns are addressed 1..qcnt, matching source_colno and
                ' query_colnames.
                values = New String(qcnt) {}
                For colno = 1 To qcnt
                    query_colnames(colno) = aqtquery.Columns(colno).colname
                Next
                ' Stores the column count in the shared query_results_cols.
                query_results_cols = qcnt 'used when calling user ocx 
                If dbug Then start_time = DateAndTime.Timer
                Cursor.Current = Cursors.WaitCursor
                'now start fetching rows from the subobject's queries

                Do While aqtquery.FetchOne(values, 10000, Nothing, False, False, True, False, False, True, "", "", "", False, False) = SQL_SUCCESS And queryno < 200
                    If dbug Then ftime = ftime + (DateAndTime.Timer - start_time)
                    queryrows = queryrows + 1
                    out_rows = 1
                    ' "postindex" reads only the first row, takes the text between the first "("
                    ' and the next ")" in column 1, drops spaces and turns commas into row ends.
                    ' For example "idx (a, b)" gives "a", ChrW(4), "b", ChrW(4).
                    If admq.query_flag = "postindex" Then
                        Dim p1, p2 As Short
                        qarray(queryno) = ""
                        p1 = InStr(values(1), "(")
                        If p1 > 0 Then
                            p2 = InStr(p1, values(1), ")")
                            If p2 > 0 Then
                                fldval = Mid(values(1), p1 + 1, p2 - p1 - 1)
                                qarray(queryno) = Replace(Replace(fldval, " ", ""), ",", ChrW(4)) & ChrW(4)
                            End If
                        End If
                        Exit Do
                    ElseIf Left(admq.query_flag, 5) = "split" Then
                        'answer will be split into strings at "split" intervals  e.g. split2 at each vbtab ,split4 at every 4th vbtab
                        qarray(queryno) = ""
                        ' "splitN" also reads only the first row and groups its columns N at a
                        ' time, with Val giving 0 (then 1) when no number follows. With split2 and
                        ' columns A..E the result is A,3,B,4 C,3,D,4 E,3,4. A group whose first
                        ' field is empty is dropped entirely.
                        splitval = Val(Mid(admq.query_flag, 6))
                        If splitval = 0 Then splitval = 1
                        For ii = 1 To qcnt Step splitval
                            For ctr = 0 To splitval - 1
                                fldval = If(ii + ctr <= qcnt, values(ii + ctr), "")
                                If isnullstring(fldval) Then
                                    fldval = ""
                                End If
                                If fldval <> "" Then
                                    qarray(queryno) = qarray(queryno) & fldval
                                ElseIf ctr = 0 Then 'handle empty field
                                    GoTo next_group
                                End If
                                If ctr < splitval - 1 Then qarray(queryno) = qarray(queryno) & ChrW(3)
                            Next
                            qarray(queryno) = qarray(queryno) & ChrW(4)
next_group:
                        Next
                        Exit Do
                    ElseIf admq.query_flag = "invert" Then
                        ' Each non-null column of the row becomes its own output row, to at most
                        ' 10 per fetched row.
                        out_rows = 0
                        'note- invert only handles results being inverted1 column at a time max no opf fields=10
                        For ii = 1 To qcnt
                            If (Not values(ii) Is Nothing) And out_rows < 10 Then
                                out_rows = out_rows + 1
                                prall(out_rows) = values(ii)
                                values(ii) = ""
                            End If
                        Next ii
                    End If
                    ' out_rows is 1 for ordinary rows, giving one output row per fetched row. For
                    ' "invert" it is the number of collected columns.
                    For ctr = 1 To out_rows '>1 means invert operation needed
                        ' For invert, the collected value is put in column 1 and column 2 is
                        ' blanked, so parameters reading those columns see one value per output
                        ' row.
                        If admq.query_flag = "invert" Then
                            values(1) = prall(ctr)
                            values(2) = ""
                        End If
                        v = ""
                        If dbug Then start_time = DateAndTime.Timer
                        colno = 0
                        For Each admp In adm.Parameters
                            colno = colno + 1
                            strt = admp.source_colno
                            fldval = ""
                            ' Cached path: the parameter's column is read straight from the row,
                            ' then passed through its format function if one was recorded.
                            If (admp.source_qno = queryno) And (strt > 0) Then 'get data from current row of parent object
                                func = admp.source_func
                                fldval = values(strt)
                                If Len(func) > 0 Then
                                    fldval = adm_format_value_obj(db, fldval, func, admp)
                                End If
                            Else   ' handle won't have come from parent query row - don't need
                                adm_qno = 0

                                ' Uncached path: the full source expression is evaluated against
                                ' the current row's values and column names.
                                fldval = adm_gen_sql_obj(db, admp.source, adm, genflag1, genflag2, queryno, admp, Nothing, False, False, 1, values, query_colnames, qcnt, False)
                                ' Only on the first evaluation of an unresolved parameter: a
                                ' source that is one "<...>" tag, for which a query was reported,
                                ' is cached to that query, column and function. Any other source
                                ' is marked -1 and is evaluated on every row.
                                If admp.source_qno = 0 Then
                                    ustr = admp.source
                                    If Left(ustr, 1) = "<" And Right(ustr, 1) = ">" Then
                                        If count_char(ustr, "<") = 1 And adm_qno > 0 Then
                                            admp.source_qno = adm_qno
                                            admp.source_colno = adm_colno
                                            admp.source_func = adm_func
                                        Else
                                            admp.source_qno = -1
                                        End If
                                    Else
                                        admp.source_qno = -1
                                    End If
                                End If

                            End If
                            ' ChrW(3) goes between parameter values, with none after the last one.
                            v = v & fldval & IIf(colno < adm.Parameters.Count, ChrW(3), "")
                            ' Any non-empty value from the second query onward makes the result a
                            ' merge of all chunks instead of only the first.
                            If queryno > 1 Then
                                If fldval <> "" Then combine_parts = True
                            End If
                        Next admp
                        If dbug Then format_done = format_done + (DateAndTime.Timer - start_time)
                        ' Each output row ends with ChrW(4) and is appended to this query's chunk.
                        qarray(queryno) = qarray(queryno) & v & ChrW(4)

                    Next ctr
                    If dbug Then start_time = DateAndTime.Timer
                Loop
                If Len(sqlerr) > 0 Then
                    errmsg = "Query failed with: " & sqlerr
                End If
                ' Closes the query after every SQL query, so the next iteration opens a new one in
                ' aqtquery.
                If Not aqtquery Is Nothing Then
                    aqtquery.CloseQuery(funcn, True)
                    aqtquery = Nothing
                    If dbug Then mod_trace_spacer()
                End If
            End If
next_q:

            If dbug Then mod_trace(funcn & "(end)", " Rows=" & CStr(queryrows), " Fetch-time=" & CStr(ftime) & " Format time=" & CStr(format_done) & " showif=" & CStr(showif), "", "", "", "", "", "")
            'end of query loop

            If queryno = 1 Or tot_rows = 0 Then tot_rows = queryrows
        Next admq
        ' tot_rows is the row count of the first query that returned rows; the merge receives it
        ' together with the query and parameter counts.
        If combine_parts Then
            dataout = adm_combine_subobject_parts(adm.queries.Count, qarray, adm.Parameters.Count, tot_rows)
        Else
            dataout = qarray(1)
        End If

        ' Reports the row count of the last query run, not the total.
        query_results_rows = queryrows
        adm_get_subobject_from_dbs_obj = dataout 'string to display in parent object
        GoTo ex
' Error handler: reports the error and falls through to cleanup, returning whatever result was set
' before.
en:
        err_msg_simple(funcn, Err.Description, "")
ex:
        ' Closes a query left open only when the last SQL run succeeded.
        If queryok Then
            If Not aqtquery Is Nothing Then
                aqtquery.CloseQuery(funcn, True)
                aqtquery = Nothing
            End If
        End If
' Reached directly by the early Nothing checks, which skip the query cleanup above.
fin:
        Cursor.Current = Cursors.Default
    End Function
    ''' <summary>
    ''' Calls adm_get_object_values_odbc with the first four parameter slots, then reads the shared
    ''' query_results, query_results_rows and query_results_cols. Each row is formatted through
    ''' every subobject parameter into the same ChrW(3)/ChrW(4) chunk layout. After an error it
    ''' returns Nothing.
    ''' </summary>
    Public Function adm_get_subobject_from_dbs_odbc_obj(ByRef db As AQTDatabase, ByRef sql As String, ByRef adm As admobj, ByRef Parms() As String, ByRef stat As ToolStripStatusLabel, ByRef ca As Button) As String
        Dim funcn As String = "adm_get_subobj_from_dbs_odbc"
        Dim admp As admparm
        Dim colno As Integer
        Dim rowcnt, x As Short
        Dim rowstr, valu As String
        Dim subobj_str As String = ""
        Dim flist() As String
        Dim genflag1, genflag2 As Boolean

        On Error GoTo en
        adm_get_object_values_odbc(db, sql, Parms(1), Parms(2), Parms(3), Parms(4), stat, ca)
        For rowcnt = 1 To query_results_rows
            colno = colno + 1
            rowstr = ""
            ' Rebuilt for every row, with index 0 unused, so columns line up 1-based with
            ' query_colnames.
            ReDim flist(query_results_cols)
            For x = 1 To query_results_cols
                flist(x) = query_results(rowcnt, x)
            Next
            x = 0

            For Each admp In adm.Parameters
                x = x + 1
                ' Query number 1 is passed, so sources are resolved against this single result
                ' set.
                valu = adm_gen_sql_obj(db, admp.source, adm, genflag1, genflag2, 1, admp, Nothing, False, False, 1, flist, query_colnames, query_results_cols, False)
                rowstr = rowstr & valu & IIf(x < adm.Parameters.Count, ChrW(3), "")
            Next admp
            subobj_str = subobj_str & rowstr & ChrW(4)
        Next
        Return (subobj_str)

en:
        err_msg_simple(funcn, Err.Description, "")
    End Function
    ''' <summary>
    ''' Always clears the combo first. A "&lt;" spec runs a query and adds one ListItemObj per row,
    ''' a "(" spec copies admp's preloaded display values, and any other spec leaves the combo
    ''' empty.
    ''' </summary>
    Public Sub admin_load_combo_obj(ByRef db As AQTDatabase, ByRef cmb As ComboBox, ByRef loadspec As String, ByRef comabort As Button, ByRef statmsg As ToolStripStatusLabel, ByRef adm As admobj, ByRef admp As admparm, ByRef title As String)
        'function deals with possible different specs in a loadspec for the combo column
        'i.e. ""  nothing, 'dropdown list as defined for object column, "(" (valaluelist) - a predefined list of values in ValueList array
        'an SQL select stmt - used to load a drop down list, "<" - access "code" lookup field in another table that corresponds to
        'a given "plain language" text in first field-returns code for given text in lang_str
        'cmb = combobox that has been set up to be used by admin procedures to display particulars of the current object
        '(but is not a field column in the current object)
        Dim splitval As Short, lang_str As String
        Dim qcnt, listrows As Short
        Dim aqtquery As aqtdbinterface.aqtquery
        Dim colinfo As aqtdbinterface.aqtcolinfo
        Dim displayval As ListItemObj
        Dim hold As System.Windows.Forms.Cursor
        Dim cidstr, retr(), fldlist() As String
        Dim selstr As String
        Dim genflag1, genflag2 As Boolean
        Dim colno As Short
        Dim tstr As String


        Dim sqlerr, dstring, idstring As String
        sqlerr = ""
        On Error GoTo enden
        aqtquery = Nothing
        cidstr = ""
        selstr = ""
        lang_str = ""
        dstring = ""
        idstring = ""
        ' Cleared before the spec is checked, so an empty spec leaves an empty combo.
        cmb.Items.Clear()
        If loadspec = "" Then Exit Sub
        hold = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Dim noerr As Boolean
        tstr = "Getting drop-down data for " & title
        statmsg.Text = tstr
        If Left(loadspec, 1) = "<" Then 'create Id string for use by e.g. lookup procedures
            'loadingspec in form"<1>[1].[3].[2]"
            'set up list for drop down for this column
            admin_split_queryno(db, loadspec, selstr, splitval, dstring, cidstr, idstring, lang_str)
            ' admin_split_queryno yields the select text, the index of the column used for
            ' display, and optional id and language expressions; nothing is loaded without select
            ' text.
            If Len(selstr) = 0 Then Exit Sub
            ' The optional expressions go into shared slots 1 to 3 for the select statement to
            ' use.
            If cidstr <> "" Then sql_parms_value(1) = adm_gen_sql_obj(db, cidstr, adm, genflag1, genflag2, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
            If idstring <> "" Then sql_parms_value(2) = adm_gen_sql_obj(db, idstring, adm, genflag1, genflag2, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
            If lang_str <> "" Then sql_parms_value(3) = adm_gen_sql_obj(db, lang_str, adm, genflag1, genflag2, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)

            listrows = 0
            If dbug Then mod_trace("adm_load_combo", "---------->", loadspec, selstr, "", "", "", "", "")
            do_sql_new(db, selstr, opt.maxrows(db), opt.maxcol(db), Nothing, "P", noerr, sqlerr, qcnt, False, statmsg, comabort, aqtquery, True, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
            ' On failure or zero columns a message is shown, and the error path then closes any
            ' open query.
            If noerr = False Or qcnt = 0 Then
                MsgBox("Error loading drop-down list " & vbNewLine & errmsg)
                GoTo enden
            End If
            retr = New String(qcnt) {}
            fldlist = New String(qcnt) {}
            For colno = 1 To qcnt 'get col names
                colinfo = aqtquery.Columns(colno)
                fldlist(colno) = colinfo.colname
            Next
            statmsg.Text = tstr
            Do While aqtquery.FetchOne(retr, opt.maxcol(db), Nothing, False, False, True, False, False, True, "", "", "", False, False) = SQL_SUCCESS
                ' Display text is the chosen column evaluated against the row. The item's value is
                ' column 2 when there are two or more columns, otherwise the display text itself.
                dstring = adm_gen_sql_obj(db, retr(splitval), adm, genflag1, genflag2, 0, Nothing, Nothing, False, False, 1, retr, fldlist, qcnt, False)
                If qcnt > 1 Then
                    Dim idd As String = retr(2)
                    displayval = New ListItemObj(dstring, idd)
                Else
                    displayval = New ListItemObj(dstring, dstring)
                End If
                cmb.Items.Add(displayval)
            Loop
' Reached both after the fetch loop and from the error handler.
en:
            If noerr And Not aqtquery Is Nothing Then
                aqtquery.CloseQuery("admin_load_combo", True)
                aqtquery = Nothing
            End If
        ElseIf Left(loadspec, 1) = "(" Then 'data preloaded in values array of admparm object
            If Not admp Is Nothing Then
                ' Values are added in order from 1 to num_datavals; nothing is added without an
                ' admparm.
                For i As Short = 1 To admp.num_datavals
                    cmb.Items.Add(admp.get_dataval_array_dispval(i))
                Next i
            End If
        End If
        ' Restores the cursor saved before loading, on both the query and preloaded paths.
        Cursor.Current = hold
        Exit Sub
' After reporting the error, control jumps back to en so the query is closed and the saved cursor
' is restored.
enden:
        err_msg_simple("admin_load_combo", Err.Description, "")
        GoTo en

    End Sub
End Module
