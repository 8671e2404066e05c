' Fills grid drop-down editors, evaluates the condition strings used by admin definitions, and
' collects generated SQL statements. Combo items come from a query run through
' disp_colinfo_array_new, from a parameter's inline value list, or from the database group's
' column types. adm_showif tests database properties such as version, schema owner and mode.
' adm_check_condition evaluates comparison and flag expressions, and reports an unrecognised
' function name through a module flag. adm_sqlline appends statements to the shared adm_sql array,
' and adm_sql_from_array later joins them, so lines must be queued before the script is read.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Xceed.Grid
Imports Xceed.Editors

Partial Module sysadmin

    ''' <summary>
    ''' Set by every adm_check_condition call. It is True only when the function name matched no
    ''' case, which is the only way to tell an unknown check from a passed one, since both return
    ''' True.
    ''' </summary>
    Public adm_check_condition_not_found As Boolean
    ''' <summary>
    ''' Queue written by adm_sqlline and read by adm_sql_from_array. It is used from index 1 to
    ''' adm_sql_count; index 0 stays unused.
    ''' </summary>
    Public adm_sql() As adm_sql_type
    ''' <summary>
    ''' Number of filled entries. adm_sqlline compares a new line with the entry at this index to
    ''' drop an immediate repeat.
    ''' </summary>
    Public adm_sql_count As Integer
    ''' <summary>
    ''' Current upper bound of adm_sql. adm_sqlline doubles it when full, so it must be positive
    ''' before the first line is queued, e.g. 10 grows to 20, then 40.
    ''' </summary>
    Public adm_sql_size As Integer

    ''' <summary>
    ''' Picks the item source from the value text. A leading '&lt;' means a stored query, a leading
    ''' '(' means an inline list, and the literal 'coltype' means the database group's column types.
    ''' Any other text leaves the combo empty. Items are cleared first, so an early exit never
    ''' leaves stale entries.
    ''' </summary>
    Public Sub adm_setup_grid_combo(ByRef db As AQTDatabase, ByRef adm As admobj, ByRef admp As admparm, ByRef cmb As Xceed.Grid.Editors.ComboBoxEditor, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, Optional abortbutton As ToolStripButton = Nothing)
        On Error GoTo err_handler
        'Load values in combo control based on definition line.
        Dim dummy_rcpairs As Boolean
        Dim buildstmt As Boolean
        Dim maxcol As Short
        Dim dummytablename As String = ""
        Dim sql1 As String = ""
        Dim sql2 As String = ""
        Dim sql3 As String = ""
        cmb.Items.Clear()
        Dim vals As String = admp.DataVals
        If vals = "" Then Exit Sub

        If VB.Left(vals, 1) = "<" Then
            ' Splits the query reference into a table name and up to three SQL fragments. Without
            ' a table name there is nothing to run.
            admin_split_queryno(db, vals, dummytablename, maxcol, "", sql1, sql2, sql3)
            If Len(dummytablename) = 0 Then Exit Sub
            ' Each non-empty fragment is expanded against the admin object into sql_parms_value
            ' slot 1, 2 or 3 before the query runs. An empty fragment leaves its slot unchanged.
            If sql1 <> "" Then sql_parms_value(1) = adm_gen_sql_obj(db, sql1, adm, dummy_rcpairs, buildstmt)
            If sql2 <> "" Then sql_parms_value(2) = adm_gen_sql_obj(db, sql2, adm, dummy_rcpairs, buildstmt)
            If sql3 <> "" Then sql_parms_value(3) = adm_gen_sql_obj(db, sql3, adm, dummy_rcpairs, buildstmt)
            disp_colinfo_array_new(db, dummytablename, stat, ca, True,,,, Nothing, abortbutton)
            ' A load error is traced only in debug mode and only when a status label was passed.
            ' The loop below still adds whatever rows query_results holds.
            If errmsg <> "" And Not stat Is Nothing Then
                If dbug Then mod_trace("adm_set_gr_combo", "Error loading drop-down list", errmsg)
            End If
            ' Only the first column of each result row becomes an item.
            For i As Short = 1 To query_results_rows
                cmb.Items.Add(query_results(i, 1))
            Next i
            Exit Sub
        ElseIf VB.Left(vals, 1) = "(" Then
            ' Adds the display form of each inline value, indexed from 1.
            For i As Short = 1 To admp.num_datavals
                cmb.Items.Add(admp.get_dataval_array_dispval(i))
            Next i
            Exit Sub
        End If
        If vals = "coltype" Then
            ' Errors while reading the column types are skipped, so a partial list can be added.
            On Error Resume Next
            Dim dbgroup As AQTDBGroup
            dbgroup = db.db_group
            For Each cltype As ODBC_ColType In dbgroup.ODBC_ColTypes
                cmb.Items.Add(cltype.disp_name)
            Next
        End If
        Exit Sub
err_handler:
        ' The table name is passed as context; it is still empty if the failure came before the
        ' query reference was split.
        err_msg_simple("adm_set_gr_combo", Err.Description, dummytablename)
    End Sub
    ''' <summary>
    ''' Copies the first five strings into adm.parm_val slots 1 to 5. A null admin object makes this
    ''' do nothing.
    ''' </summary>
    Public Sub adm_setup_parms_obj(ByRef adm As admobj, ByRef parm1 As String, ByRef parm2 As String, ByRef parm3 As String, ByRef parm4 As String, Optional ByRef parm5 As String = "", Optional ByRef parm6 As String = "")
        If adm Is Nothing Then Exit Sub
        adm.parm_val(1) = parm1
        adm.parm_val(2) = parm2
        adm.parm_val(3) = parm3
        adm.parm_val(4) = parm4
        adm.parm_val(5) = parm5
    End Sub

    ''' <summary>
    ''' Attaches a new combo editor to the grid column and fills it with column-type display names
    ''' in sorted order. Free text is allowed, so a type that is not listed can still be typed.
    ''' </summary>
    Public Sub adm_setup_typelist_xg(ByRef dbg As AQTDBGroup, ByRef col As Xceed.Grid.Column)
        On Error Resume Next
        Dim cmb As Xceed.Editors.WinComboBox
        cmb = New Xceed.Editors.WinComboBox
        col.CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(cmb)
        cmb.AllowFreeText = True
        cmb.SearchMode = Xceed.Editors.SearchMode.StartsWith
        cmb.Items.Clear()
        ' Sized to the collection count so each name has a slot. An empty collection gives a
        ' zero-length array and an empty list.
        Dim s(dbg.ODBC_ColTypes.Count - 1) As String
        Dim i As Integer = 0
        Dim cltype As ODBC_ColType
        For Each cltype In dbg.ODBC_ColTypes
            s(i) = cltype.disp_name
            i += 1
        Next
        Array.Sort(s)
        For Each ss As String In s
            cmb.Items.Add(ss)
        Next
    End Sub
    ''' <summary>
    ''' Builds the same sorted column-type list, but uses the grid's own combo editor with a 150 by
    ''' 150 drop-down. Free text is turned off, so only listed types can be chosen.
    ''' </summary>
    Public Sub adm_setup_typelist_xg_test(ByRef dbg As AQTDBGroup, ByRef col As Xceed.Grid.Column)
        On Error Resume Next
        Dim cmbv As Xceed.Grid.Editors.ComboBoxEditor
        cmbv = New Xceed.Grid.Editors.ComboBoxEditor
        cmbv.TemplateControl.DropDownSize = New Size(150, 150)
        cmbv.TemplateControl.AllowFreeText = False
        cmbv.TemplateControl.SearchMode = Xceed.Editors.SearchMode.StartsWith
        col.CellEditorManager = cmbv
        cmbv.Items.Clear()
        Dim s(dbg.ODBC_ColTypes.Count - 1) As String
        Dim i As Integer = 0
        Dim cltype As ODBC_ColType
        For Each cltype In dbg.ODBC_ColTypes
            s(i) = cltype.disp_name
            i += 1
        Next
        Array.Sort(s)
        For Each ss As String In s
            cmbv.Items.Add(ss)
        Next
    End Sub

    ''' <summary>
    ''' Reads up to five comma-separated conditions of the form name:comparison:value. It returns
    ''' True only when every one holds and stops at the first that fails. Known names are hasschema,
    ''' v, vd and mode; an unknown name or comparison counts as False. If the split yields no
    ''' pieces, the result stays False.
    ''' </summary>
    Public Function adm_showif(ByRef db As AQTDatabase, ByRef cond As String) As Boolean
        On Error GoTo err_handler
        Dim pp(5) As String
        Dim n As Short
        Dim i As Short
        Dim num As Short
        Dim pcond1 As String
        Dim pcond2 As String
        Dim pp2(5) As String

        adm_showif = False
        n = splitup_line_simple(cond, ",", 5, pp)
        For i = 1 To n
            adm_showif = False
            num = splitup_line_simple(pp(i), ":", 5, pp2)
            pcond1 = VB.LCase(pp2(1))
            ' hasschema takes no comparison. It is True when the database has a non-empty owner.
            If pcond1 = "hasschema" Then
                If Len(db.dbms_owner) > 0 Then
                    adm_showif = True
                End If
                GoTo AdmShowifNext
            End If
            If pcond1 = "v" Then
                Dim ver As Short
                ' The value is rounded into a Short, so 'v:ge:9.6' compares against 10. The vd
                ' form keeps fractions.
                ver = Val(pp2(3))
                pcond2 = VB.LCase(pp2(2))
                If pcond2 = "gt" Then
                    If db.ver > ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "ge" Then
                    If db.ver >= ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "lt" Then
                    If db.ver < ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "le" Then
                    If db.ver <= ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "eq" Then
                    If db.ver = ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "ne" Then
                    If db.ver <> ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "ve" Then
                    ' ve compares only the whole part of the database version. For example,
                    ' version 9.7 with 'v:ve:9' gives Int(9.7) = 9, so the condition is True.
                    If Int(db.ver) = ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                ' An unknown comparison counts as False.
                GoTo AdmShowifNext
            End If
            If pcond1 = "vd" Then
                Dim ver As Single
                ' Keeps the fraction as a Single, so 'vd:ge:9.5' is True for version 9.7 but False
                ' for 9.1. vd has no ve comparison.
                ver = Val(pp2(3))
                pcond2 = VB.LCase(pp2(2))
                If pcond2 = "gt" Then
                    If db.ver > ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "ge" Then
                    If db.ver >= ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "lt" Then
                    If db.ver < ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "le" Then
                    If db.ver <= ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "eq" Then
                    If db.ver = ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "ne" Then
                    If db.ver <> ver Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                GoTo AdmShowifNext
            End If
            If pcond1 = "mode" Then
                pcond2 = VB.LCase(pp2(2))
                If pcond2 = "eq" Then
                    ' mode compares the database mode with the third piece as text, using eq or ne
                    ' only.
                    If db.mode = pp2(3) Then adm_showif = True
                    GoTo AdmShowifNext
                End If
                If pcond2 = "ne" Then
                    If db.mode <> pp2(3) Then adm_showif = True
                End If
                GoTo AdmShowifNext
            End If

AdmShowifNext:
            ' Conditions combine with AND. The first False ends the function with False, and
            ' passing the last one leaves True.
            If adm_showif = False Then Exit Function
        Next i
        Exit Function
err_handler:
        err_msg_simple("adm_showif", Err.Description, cond)
    End Function



    ''' <summary>
    ''' Joins queued entries 1 to adm_sql_count into one script and skips empty ones. Entries of
    ''' source type c are written without a delimiter and preceded by a blank line unless they are
    ''' entry 1. Every other entry ends with the delimiter from put_semidelim. With removedb2, every
    ''' 'db2 ' occurrence is removed before the length check, so an entry holding only that text is
    ''' skipped.
    ''' </summary>
    Public Function adm_sql_from_array(ByVal db As AQTDatabase, Optional ByRef removedb2 As Boolean = False) As String
        On Error Resume Next
        Dim i As Integer
        Dim sqlstring As New System.Text.StringBuilder
        Dim semidelim As String
        semidelim = ModString.put_semidelim(db)
        Dim s As String
        For i = 1 To adm_sql_count
            s = adm_sql(i).sql
            If removedb2 Then s = Replace(s, "db2 ", "")
            If Len(s) > 0 Then
                If (adm_sql(i).source_type = "c") Then
                    If i > 1 Then
                        sqlstring.Append(vbCrLf)
                    End If
                    sqlstring.Append(s & vbCrLf)
                Else
                    sqlstring.Append(s & semidelim & vbCrLf)
                End If
            End If
        Next i
        Return sqlstring.ToString
    End Function
    ''' <summary>
    ''' Queues one SQL text, split on Chr(4) into separate entries that share the same source type
    ''' and numbers. Empty text and a lone '.' are ignored. Text that equals the last queued entry
    ''' after trimming is dropped, which stops an immediate repeat but not an earlier one.
    ''' </summary>
    Public Sub adm_sqlline(ByRef sql As String, ByRef source_type As String, Optional ByRef num1 As Integer = 0, Optional ByRef num2 As Short = 0, Optional ByRef num3 As Short = 0)
        On Error GoTo err_handler
        If Len(sql) = 0 Then Exit Sub
        If sql = "." Then Exit Sub
        If adm_sql_count > 0 Then
            If VB.Trim(sql) = VB.Trim(adm_sql(adm_sql_count).sql) Then Exit Sub
        End If
        Dim wordnum As Short
        ' Overwrites the shared words and words_count, taking at most 1000 pieces.
        words_count = splitup_line_simple(sql, Chr(4), 1000, words, True, False, False, False)
        For wordnum = 1 To words_count
            ' Grows the array before the slot is needed. For example, count 10 at size 10 resizes
            ' to 20 and keeps entries 0 to 10.
            If adm_sql_count >= adm_sql_size Then
                adm_sql_size = adm_sql_size * 2
                ReDim Preserve adm_sql(adm_sql_size)
            End If
            adm_sql_count = adm_sql_count + 1
            ' An object already in the slot is reused and overwritten, so slots left from an
            ' earlier, longer queue are not reallocated.
            If adm_sql(adm_sql_count) Is Nothing Then adm_sql(adm_sql_count) = New adm_sql_type
            adm_sql(adm_sql_count).sql = RTrim(words(wordnum))
            adm_sql(adm_sql_count).source_type = source_type
            adm_sql(adm_sql_count).source_num1 = num1
            adm_sql(adm_sql_count).source_num2 = num2
            adm_sql(adm_sql_count).source_num3 = num3
        Next
        Exit Sub
err_handler:
        err_msg_simple("adm_sqlline", Err.Description, sql)
    End Sub
    ''' <summary>
    ''' Returns True unless the condition is shown false. Text containing = is split on it as
    ''' equality; otherwise text containing &lt;&gt; is split as inequality. Any other text is read
    ''' as function(parm, ...) with up to four parameters.
    ''' </summary>
    Public Function adm_check_condition(ByRef c As String) As Boolean
        Dim chk_function As String
        Dim parms(4) As String
        Dim num_parms As Short
        Dim i As Short
        On Error GoTo err_handler
        chk_function = ""
        adm_check_condition = True
        adm_check_condition_not_found = False
        If InStr(c, "=") > 0 Then
            split_two(c, "=", parms(1), parms(2))
            chk_function = "eq"
            num_parms = 2
        ElseIf InStr(c, "<>") > 0 Then
            split_two(c, "<>", parms(1), parms(2))
            chk_function = "ne"
            num_parms = 2
        Else
            splitup_function(c, chk_function, num_parms, parms, 4)
            ' A lone parameter is compared with an empty second one, so eq(x) tests x against an
            ' empty string.
            If num_parms = 1 Then
                num_parms = 2
                parms(2) = ""
            End If
        End If

        Select Case chk_function
            Case "ne"
                ' ne is True only when the first parameter differs from every other one under text
                ' comparison.
                For i = 2 To num_parms
                    adm_check_condition = Not (AQTStrComp(parms(1), parms(i), CompareMethod.Text) = 0)
                    If Not adm_check_condition Then Exit Function
                Next i
            Case "eq"
                ' eq is True when the first parameter matches any of the others. For example,
                ' eq(x,a,x) fails on a and then succeeds on the second x.
                For i = 2 To num_parms
                    adm_check_condition = AQTStrComp(parms(1), parms(i), CompareMethod.Text) = 0
                    If adm_check_condition Then Exit Function
                Next i
            Case "gt"
                ' Numeric checks use Val, so non-numeric text counts as 0. For example, gt(abc,-1)
                ' is True.
                adm_check_condition = Val(parms(1)) > Val(parms(2))
            Case "ge"
                adm_check_condition = Val(parms(1)) >= Val(parms(2))
            Case "lt"
                adm_check_condition = Val(parms(1)) < Val(parms(2))
            Case "le"
                adm_check_condition = Val(parms(1)) <= Val(parms(2))
            Case "if"
                ' if accepts Y under text comparison, or -1, 1 or True. ifnot accepts N, 0 or
                ' False, so a value such as 2 fails both.
                adm_check_condition = AQTStrComp(parms(1), "Y", CompareMethod.Text) = 0 Or parms(1) = "-1" Or parms(1) = "1" Or parms(1) = "True"
            Case "ifnb"
                adm_check_condition = VB.Trim(parms(1)) <> ""
            Case "ifb"
                adm_check_condition = VB.Trim(parms(1)) = ""
            Case "ifnot"
                adm_check_condition = AQTStrComp(parms(1), "N", CompareMethod.Text) = 0 Or parms(1) = "0" Or parms(1) = "False"
            Case "con"
                ' con is a case-insensitive test for the second parameter inside the first.
                adm_check_condition = InStr(1, parms(1), parms(2), CompareMethod.Text) > 0
            Case "nb"
                adm_check_condition = Len(Trim(parms(1))) > 0
            Case Else
                ' The result stays True here, so the flag is the only sign that the name was not
                ' recognised.
                adm_check_condition_not_found = True
        End Select
        Exit Function
err_handler:
        err_msg_simple("adm_check_cond", Err.Description, c)
    End Function

End Module
