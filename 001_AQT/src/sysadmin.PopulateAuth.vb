' Fills the admin screens' grids from queries and from stored sub-object text.
' adm_populate_grid_auth_xg runs the first query of an admobj and walks the rows in order.
' Consecutive rows that share the same values for the non-"a" parameters form one group, and each
' row in a group adds read-only flags ("Y" or "G") for the "a" parameters. Each finished group
' goes to adm_populate_grid_auth_outone_xg. The other methods load or clear sub-object grids and
' return a relational object's list as a Collection of row Collections. All of them share module
' state: sql_parms_value, query_colnames, query_results, errmsg, abort and dbug.
Partial Module sysadmin

    'generate array of flags for read-only per column - for grids.
    Public Sub adm_populate_grid_auth_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef outgrants As String, ByRef adm As admobj, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, ByRef set_readonly As Boolean, ByRef filter_Renamed As String)
        Dim group As AQTDBGroup
        Dim auth_col As Short
        Dim auth_Test As Short
        Dim adm_mode As Boolean
        Dim i As Short
        Dim k As Short
        Dim n As Short
        Dim numcol As Short
        Dim querycols As Short
        Dim readonly_mode As Boolean
        Dim sql_ok As Boolean
        Dim sql_errmsg As String
        Dim numrows As Integer
        Dim suppress_error As Boolean
        Dim multi_owner As Boolean
        Dim j As Integer
        Dim changefields As Boolean
        Dim Noncon_Field As String
        Dim FieldName() As String
        Dim admo As admparm
        Dim qu As aqtdbinterface.aqtquery
        Dim zz As aqtdbinterface.aqtcolinfo
        sql_errmsg = ""
        ' curval holds the current row's non-"a" parameter values and lastVAl holds the previous
        ' row's, both indexed from 1 in parameter order; together they are the grouping key.
        Dim curval(5) As String
        Dim lastVAl(5) As String
        Dim fields(30) As String
        Dim Proc_Name As String
        Dim outNow As String
        Dim v As String
        ' readonly_cells runs parallel to fields: slot k is the flag for the k-th "a" parameter in
        ' the current group.
        Dim readonly_cells(30) As String
        Dim nonCon(30) As String
        outNow = ""
        Proc_Name = "adm_pop_grid_auth"
        On Error GoTo TrapError

        abort = False
        qu = Nothing
        group = db.db_group
        'decide whether to set grids accessible or not based on whether
        'auth_flags is "alt"
        v = adm.Auth_Flags
        ' An auth flag such as "alt25" turns on column mode with auth_col=2 and auth_Test=5. For
        ' plain "alt", Val("") gives 0, so both default to column 3.
        If Left(v, 3) = "alt" Then
            adm_mode = True
            auth_col = Val(Mid(v, 4, 1))
            auth_Test = Val(Mid(v, 5, 1))
            If auth_col = 0 Then auth_col = 3
            If auth_Test = 0 Then auth_Test = 3
        Else
            adm_mode = False
        End If

        abort = False
        If Left(filter_Renamed, 1) = "." Then
            Noncon_Field = Mid(filter_Renamed, 2)
        Else
            Noncon_Field = filter_Renamed
        End If

        outgrants = ""
        Dim adm_sql As String
        ' adm_sql is not used for the query here; it is resolved once and passed to every group
        ' output call.
        adm_sql = adm.sql(1).sql
        adm_sql = adm_get_sql_obj(group, adm_sql, adm)
        k = 0
        ' fields(1..k) gets the lowercased names of the "a" parameters, in order; column mode
        ' matches these names against a result column.
        For Each admo In adm.Parameters
            Select Case admo.Special_Type
                Case "a"
                    k = k + 1
                    fields(k) = LCase(admo.parmname)
                Case "s"
            End Select
        Next

        ' numcol counts the non-"a" parameters, which are the key values compared from one row to
        ' the next.
        numcol = 0
        For Each admo In adm.Parameters
            If admo.Special_Type <> "a" Then numcol = numcol + 1
        Next
        If Not xg Is Nothing Then
            xg.DataRows.Clear()
            numrows = (xg.DataRows.Count)
        Else
            numrows = 0
        End If
        multi_owner = (numrows > 1)
        Dim f_query As admquery
        Dim sString As String
        If adm.queries.Count > 0 Then
            f_query = adm.queries(1)
            sString = f_query.get_sql(db, group, False)
        Else
            sString = ""
            f_query = Nothing
        End If
        ' Nothing is run without a first query with non-empty SQL, but the abort button is still
        ' disabled and the grid still shown below.
        If Len(sString) Then
            ' The four shared sql_parms_value slots are filled from the query's parameters before
            ' the SQL runs.
            For i = 1 To 4
                sql_parms_value(i) = adm_gen_sql_obj(db, f_query(i), adm, readonly_mode, suppress_error, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
            Next
            If dbug Then
                v = ""
                For i = 1 To 4
                    v = v & f_query(i) & ":"
                    outNow = outNow & sql_parms_value(i) & ":"
                Next
                mod_trace(Proc_Name, get_dbname(db), sString, "inparms=" & v, "outparms=" & outNow, "", "", "", "")
            End If

            If Not xg Is Nothing Then xg.SelectedRows.Clear()
            j = 0

            If Not xg Is Nothing Then
                ' The grid stays hidden while rows are added and is shown again at the end,
                ' whether the load worked or not.
                xg.Visible = False
            End If
            do_sql_new(db, sString, DLIM, opt.maxcol(db), Nothing, "P", sql_ok, sql_errmsg, querycols, False, stat, comabort, qu, True, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
            ' A failure, or a result with no columns, shows the global errmsg, or sql_errmsg when
            ' that is empty, and then skips row processing.
            If Not sql_ok Or querycols = 0 Then
                If errmsg = "" Then errmsg = sql_errmsg
                MsgBox("Unable to retrive data for the grid. SQL being run is:" & vbCr & vbLf & sString & vbCr & vbLf & "Error message is:" & vbCr & vbLf & errmsg)
                GoTo skiptoend
            Else
                ReDim FieldName(querycols)
                'store field names for possible multiple read
                For i = 1 To querycols
                    ' Column names go into the shared query_colnames and query_results_cols so
                    ' that adm_gen_sql_obj can resolve parameter sources against the fetched row.
                    zz = qu.Columns(i)
                    query_colnames(i) = zz.colname
                Next
                query_results_cols = querycols
                comabort.Enabled = True
                ' Each pass handles one fetched row and stops on the first FetchOne result that is
                ' not SQL_SUCCESS.
                Do While qu.FetchOne(FieldName, opt.maxcol(db), Nothing, False, False, True, False, False, True, "", "", "", False, False) = SQL_SUCCESS
                    j = j + 1
                    For k = 1 To querycols
                        ' Null columns become "" so that the later comparisons and StrComp calls
                        ' see strings.
                        If FieldName(k) Is Nothing Then FieldName(k) = ""
                    Next
                    k = 0
                    n = 0
                    For Each admo In adm.Parameters
                        If admo.Special_Type <> "a" Then
                            k = k + 1
                            curval(k) = adm_gen_sql_obj(db, admo.source, adm, readonly_mode, suppress_error, 1, Nothing, Nothing, False, False, 1, FieldName, query_colnames, querycols, False)
                        End If
                    Next
                    'check to see if any differences.
                    changefields = False
                    For k = 1 To numcol
                        If curval(k) <> lastVAl(k) Then changefields = True
                    Next
                    ' Control break: for keys A, A, B, the change is found on row 3, and group A
                    ' is output with lastVAl before this row's values are stored. Group B is
                    ' output by the final call after the loop.
                    If changefields And j > 1 Then
                        'fields have changed - output the prior set
                        adm_populate_grid_auth_outone_xg(db, xg, adm, filter_Renamed, numrows, readonly_cells, fields, lastVAl, outgrants, adm_sql, multi_owner, FieldName, query_colnames, querycols)
                    End If
                    k = 0
                    n = 0
                    ' Parameter values are set only after the prior group is output; "a"
                    ' parameters are evaluated against the current row.
                    For Each admo In adm.Parameters
                        If admo.Special_Type <> "a" Then
                            k = k + 1
                            admo.Value = curval(k)
                        Else
                            admo.Value = adm_gen_sql_obj(db, admo.source, adm, readonly_mode, suppress_error, 1, Nothing, Nothing, False, False, 1, FieldName, query_colnames, querycols, False)
                        End If
                    Next
                    ' Flags are reset only when a new group starts, so they build up across all
                    ' rows of one group.
                    If changefields Then
                        For i = 1 To UBound(readonly_cells)
                            readonly_cells(i) = ""
                        Next

                    End If
                    k = 0
                    ' "G" always wins, and "Y" only fills an empty slot. Rows giving Y then G end
                    ' as "G", and G then Y also ends as "G".
                    If Not adm_mode Then
                        For Each admo In adm.Parameters
                            If admo.Special_Type = "a" Then
                                k = k + 1
                                Select Case admo.Value
                                    Case "Y"
                                        If readonly_cells(k) = "" Then readonly_cells(k) = "Y"
                                    Case "G"
                                        readonly_cells(k) = "G"
                                End Select
                            End If
                        Next
                    End If
                    ' In column mode, the row's auth_col value names the field; a case-insensitive
                    ' "yes" in the auth_Test column gives "G", anything else gives "Y".
                    If adm_mode Then
                        For i = 1 To UBound(readonly_cells)
                            If StrComp(fields(i), FieldName(auth_col), CompareMethod.Text) = 0 Then
                                If StrComp(FieldName(auth_Test), "yes", CompareMethod.Text) = 0 Then
                                    readonly_cells(i) = "G"
                                Else
                                    readonly_cells(i) = "Y"

                                End If
                            End If
                        Next
                    End If
                    For k = 1 To numcol
                        lastVAl(k) = curval(k)
                    Next
                    ' Every 100 rows the status is updated and DoEvents lets an abort click set
                    ' the shared abort flag; the loop then stops and the rows read so far are
                    ' still output.
                    If j Mod 100 = 0 Then
                        fetch_message(stat, qu.GetNumFetches, False)
                        Application.DoEvents()
                        If abort Then Exit Do
                    End If
                Loop
                'do the final one
                If j > 0 Then adm_populate_grid_auth_outone_xg(db, xg, adm, filter_Renamed, numrows, readonly_cells, fields, curval, outgrants, adm_sql, multi_owner, FieldName, query_colnames, querycols)
            End If
' This point is reached after success, after a SQL failure, or from TrapError; the query is closed
' only when the SQL itself succeeded.
skiptoend:
            If sql_ok And Not qu Is Nothing Then
                qu.CloseQuery("", True)
                qu = Nothing
            End If
        End If
        ' Final UI state: the abort button is disabled, the first row is selected when there is
        ' one, and the status shows j, the number of rows fetched.
        comabort.Enabled = False
        If Not xg Is Nothing Then
            If xg.DataRows.Count > 0 Then
                xg.CurrentRow = xg.DataRows(0)
            End If
            xg.Visible = True
            stat.Text = format_word("row", j, False) & " loaded"
        End If
        Exit Sub

' Errors are reported and then finish through skiptoend, so the query still gets closed when it
' can be.
TrapError:
        err_msg_simple(Proc_Name, Err.Description, "")
        GoTo skiptoend

    End Sub

    'adm_populate subobjects.  This gets the subobjects for all the admobj of an adm.
    Public Sub adm_populate_subobjects_obj(ByRef db As AQTDatabase, ByRef adm As admobj, ByRef Mode As String)
        Dim i As Short
        Dim parts(4) As String
        Dim setRO As Boolean

        Dim readonly_mode As Boolean
        Dim inadmin As Boolean

        On Error GoTo TrapError

        ' Read-only marking applies only in "alt" or redefine mode; other modes just load and tag
        ' the rows.
        setRO = (Mode = "alt" Or Mode = ADM_MODE_REDEF)
        For Each osub As admsubobj In adm.SubObjects
            Dim obj As admobj
            ' Each sub-object's four parameters are evaluated against the parent adm, not against
            ' the sub-object.
            obj = osub.subobj  'subobj functions like subobjects adm exapt only 1 object so here we use that fact
            If obj Is Nothing Then Continue For
            For i = 1 To 4
                obj(i) = adm_gen_sql_obj(db, osub(i), adm, readonly_mode, inadmin, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
            Next
            Dim grid As Xceed.Grid.GridControl
            grid = osub.xg
            If grid IsNot Nothing Then
                Dim obj_is_form As String
                Dim cur_row As Xceed.Grid.DataRow

                grid.DataRows.Clear()
                obj_is_form = osub.flattened_object
                'new dec 2014  embedded null can cause early truncation
                'of string during assignment.  this step eliminates that problem
                obj_is_form = Replace$(obj_is_form, Chr(0), "")
                Const max_tabs As Integer = 3
                Const max_crs As Integer = 4
                ' The text is split using the characters Chr(3) and Chr(4) built from these
                ' constants, so the stored text must use those same separators.
                grid_import(grid, Nothing, obj_is_form, Chr(max_tabs), Chr(max_crs), False)

                GridSetColWidth(grid, opt.maxwidthSys(db), False, -1)

                'now set cells read only as appropriate
                'do this cell by cell as we go through the rows of the grid'
                For Each cur_row In grid.DataRows
                    cur_row.Visible = True
                    ' Rows are tagged "new" in redefine or "new" mode, otherwise as existing; this
                    ' tag records whether the row is already stored.
                    If Mode = ADM_MODE_REDEF Or Mode = "new" Then
                        cur_row.Tag = "new"
                    Else
                        cur_row.Tag = ADM_STATUS_EXISTING
                    End If
                    'set readonly accordingly when in alt or redefine mode
                    If setRO Then
                        adm_set_readonly_onerow_xg(db, Mode, cur_row, obj)
                    End If
                Next
            End If
        Next
        Exit Sub

    ' An error stops the whole loop, so later sub-objects keep their old or empty grids.
    TrapError:
        Dim Proc_Name As String
        Proc_Name = "adm_popsub"
        err_msg_simple(Proc_Name, Err.Description, "")
    End Sub
    'adm_clear subojects: set the subframes empty
    Public Sub adm_clear_subobjects_obj(ByRef adm As admobj)


        On Error GoTo TrapError
        ' Sub-objects with no grid are skipped; the rows of each other grid are removed.
        For Each sObj As admsubobj In adm.SubObjects
            Dim ds As Xceed.Grid.GridControl
            ds = sObj.xg
            If ds IsNot Nothing Then ds.DataRows.Clear()
        Next

        Exit Sub

    TrapError:
        Dim Proc_Name As String
        Proc_Name = "adm_clear_sub"
        err_msg_simple(Proc_Name, Err.Description, "")
    End Sub
    'these functions return the list of object referred to be the relational object
    'numrows, numcols are working variables receiving the # rows and cols acquired'
    Public Function adm_get_relobject_list2_obj(ByRef db As AQTDatabase, ByRef adm As admobj, ByRef admrel As admrelobj, ByRef numrows As Integer, ByRef numcols As Short, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button) As Collection

        ' Any runtime error goes to the handler at the end, which shows a message with the error
        ' line; the result is then whatever was assigned so far, at first Nothing.
        On Error GoTo adm_get_relobject_list2_obj_Err
        Dim Proc_Name As String
        Dim row As Collection
        Dim i As Short
        Dim qno As String
        Dim readonly_mode As Boolean
        Dim inadmin As Boolean
        Dim colinfo_flag As Boolean
100:    Proc_Name = "adm_get_rel_list2"
102:    adm_get_relobject_list2_obj = Nothing
104:    If adm Is Nothing Or admrel Is Nothing Then Exit Function

106:    qno = admrel.get_list_queryno
        Dim sql As String
108:    sql = adm_get_sql2(db, qno)
110:    If Len(sql) = 0 Then GoTo adm_get_relobject_list2_end
112:    For i = 1 To 4
114:        sql_parms_value(i) = adm_gen_sql_obj(db, admrel.get_get_list_parm(i), adm, readonly_mode, inadmin, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
116:    Next

        ' SQL starting with "O" runs through adm_get_object_values_odbc, which fills the shared
        ' query_results. Each row is then copied into its own Collection, so 2 rows by 3 columns
        ' gives a Collection of two 3-item Collections. Other SQL goes to disp_colinfo_collection,
        ' which sets numrows and numcols through its arguments.
        Dim c As Short
118:    If Left$(sql, 1) = "O" Then
120:        adm_get_object_values_odbc(db, sql, sql_parms_value(1), sql_parms_value(2), sql_parms_value(3), sql_parms_value(4), stat, comabort)
122:        adm_get_relobject_list2_obj = New Collection
124:        For i = 1 To query_results_rows
126:            row = New Collection
128:            For c = 1 To query_results_cols
130:                row.Add(query_results(i, c))
            Next
132:            adm_get_relobject_list2_obj.Add(row)
134:        Next
136:        numrows = query_results_rows
138:        numcols = query_results_cols
        Else
140:        adm_get_relobject_list2_obj = disp_colinfo_collection(db, sql, stat, comabort, numrows, numcols, colinfo_flag, True, Nothing, "")
        End If
142:    If errmsg <> "" Then GoTo adm_get_relobject_list2_end
' Both success and an empty list query end here; in debug mode the trace records the row and
' column counts, the inputs, and the first 50 characters of the SQL.
adm_get_relobject_list2_end:
        '| show trace if in dbug mode
144:    If dbug Then
            mod_trace(Proc_Name, "RelObj=" & admrel.obj_name, " Rows=" & CStr(numrows) & " Cols=" & CStr(numcols), "InParms=" & admrel.get_get_list_parm(1) & " " & admrel.get_get_list_parm(2) & " " & admrel.get_get_list_parm(3), "SQLParms=" & sql_parms_value(1) & " " & sql_parms_value(2) & " " & sql_parms_value(3), "Query=" & qno, "Sql=" & clean_text(sql, 50), "", "")
        End If

        Exit Function
TrapError:
146:    MsgBox("Error processing: " & sql & vbCr & vbLf & errmsg)
148:    err_msg_simple(Proc_Name, Err.Description, "")
150:    GoTo adm_get_relobject_list2_end
152:    Resume Next
        Exit Function
' Erl gives the numbered line where the error happened, which places the failure within this
' function.
adm_get_relobject_list2_obj_Err:
        MsgBox(Err.Description & vbCrLf & "in AQT.sysadmin.adm_get_relobject_list2_obj at line " & Erl())
    End Function

End Module
