' Checks user-entered parameter values before an admin action runs, opens the form that matches an
' action's type, locks row cells that may not be edited, runs a relationship list query, and
' parses query specifier strings. The two check functions build a comma-separated list of
' offending parameter names and return either a warning sentence or an empty string. They also
' report the first offending position through parmno. Each routine catches runtime errors with On
' Error, reports them through err_msg_simple and returns normally, so a failure yields an empty or
' partial result rather than an exception. The relationship query writes module-level state such
' as sql_parms_value, query_results_rows and ComPopup, which other code shares.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Imports System.Windows.Forms
Partial Module sysadmin
    ''' <summary>
    ''' Walks the grid columns by position and uses each visible column's Tag as an index into
    ''' adm.Parameters. A mandatory parameter whose cell in the insertion row is empty is reported.
    ''' parmno receives the 1-based column number of the first missing value, or 0 when none is
    ''' missing.
    ''' </summary>
    Public Function check_mandatory_grid_xg(ByRef xg As Xceed.Grid.GridControl, ByVal dr As Xceed.Grid.InsertionRow, ByRef adm As admobj, ByRef parmno As Short) As String
        On Error GoTo errprocess
        Dim errmsg, tempmsg As String
        Dim colno As Short
        Dim parmx As Short
        Dim parmok, nullable As Boolean
        Dim checkval As String
        errmsg = ""
        tempmsg = ""
        parmno = 0
        For colno = 1 To xg.Columns.Count
            If xg.Columns(colno - 1).Visible = False Then GoTo ContinueFor
            parmx = Val(xg.Columns(colno - 1).Tag)
            ' Columns whose Tag does not give a parameter that ParmOK accepts are skipped
            ' entirely.
            If adm.ParmOK(parmx) = False Then
                GoTo ContinueFor
            End If
            parmok = adm.Parameters.Item(parmx).mand
            If parmok = True Then
                checkval = dr.Cells.Item(colno - 1).Value
                ' Check for NULL Flag
                nullable = False
                ' An "n/a" marker in either the cell Tag or its NullText means the parameter may
                ' be left blank, so an empty value is accepted for that cell.
                If dr.Cells(colno - 1).Tag = "n/a" Then nullable = True
                If dr.Cells(colno - 1).NullText = "n/a" Then nullable = True
                If checkval = "" Or checkval Is Nothing Then
                    If nullable = False Then
                        ' Names are joined with ", ", so missing A and then B gives "A, B".
                        errmsg = errmsg & IIf(Len(errmsg) > 0, ", ", "")
                        errmsg = errmsg & adm.Parameters.Item(parmx).parmname
                        If parmno = 0 Then parmno = colno
                    End If
                End If
            End If
ContinueFor:
        Next colno
        If Len(errmsg) > 0 Then
            Return "Warning: you must supply a value for the following parameters: " & errmsg
        End If
        Return tempmsg
errprocess:
        ' After a runtime error the function reports the current parmno and returns the empty
        ' string, the same value a successful check returns.
        err_msg_simple("check_mand_gr", Err.Description, Str(parmno))
        Return tempmsg
    End Function
    ''' <summary>
    ''' Checks each parameter that is displayed and has data type "n". Unlike the grid check, it
    ''' reads values from adm.Parameters rather than a grid row, so parmno here is the 1-based
    ''' position in that collection.
    ''' </summary>
    Public Function check_numeric_obj(ByRef adm As admobj, ByRef parmno As Short) As String
        On Error GoTo errprocess
        Dim errmsg, tempmsg As String
        Dim errmsg2 As String
        Dim parmx As Short
        errmsg = ""
        tempmsg = ""
        parmno = 0
        ' Check that adm_Object or Index is an Object of Type ADMOBJ
        If adm Is Nothing Then Return errmsg
        parmx = 0
        Dim parm As admparm
        For Each parm In adm.Parameters
            parmx = parmx + 1
            If parm.DataType = "n" And parm.is_displayed Then
                Dim strVal As String
                Dim p_last_char As String
                strVal = Trim(parm.Value)
                ' "n/a" and blank values count as no value and are not tested.
                If strVal <> "n/a" And strVal <> "" Then
                    ' One trailing K, M or G, in either case, is treated as a size suffix and
                    ' removed before IsNumeric. So "512m" tests "512" and passes, while "5KB" ends
                    ' in B, is tested whole and fails.
                    p_last_char = UCase(Right(strVal, 1))
                    If p_last_char = "K" Or p_last_char = "M" Or p_last_char = "G" Then
                        strVal = Left(strVal, Len(strVal) - 1)
                    End If
                    If Not IsNumeric(strVal) Then
                        errmsg = errmsg & IIf(Len(errmsg) > 0, ", ", "")
                        errmsg = errmsg & parm.parmname
                        If parmno = 0 Then parmno = parmx
                    End If
                End If
            End If
        Next
        If Len(errmsg) > 0 Then
            Return "Warning: the following parameters are not numeric: " & errmsg
        End If
        Return tempmsg
errprocess:
        err_msg_simple("check_num", Err.Description, Str(parmno))
        Return tempmsg
    End Function
    ''' <summary>
    ''' Returns the trimmed text after the first "=" of the first ActionParms entry that begins with
    ''' parm followed by "=", compared without regard to case. For example, parm "SCHEMA" and entry
    ''' "schema=HR " give "HR". "SCHEMAX=1" does not match because the "=" must follow directly.
    ''' Returns empty when admact is Nothing or no entry matches.
    ''' </summary>
    Public Function adm_get_one_parm_obj(ByRef admact As admactionobj, ByRef parm As String) As String
        'Get One Parm Value from ActionParms Array
        On Error GoTo errprocess
        Dim parms As String
        Dim i As String
        Dim j As Short
        parms = ""
        If admact Is Nothing Then Return parms
        Dim findparm As String
        findparm = parm & "="
        For Each i In admact.ActionParms
            If InStr(1, i, findparm, CompareMethod.Text) = 1 Then
                j = InStr(i, "=")
                Return Trim(Mid(i, j + 1))
            End If
        Next
        Return parms
errprocess:
        err_msg_simple("adm_get_oneparm", Err.Description, admact.actionno.ToString)
        Return parms
    End Function
    Public Sub admin_show_object(ByRef dbg As AQTDBGroup, ByRef db As AQTDatabase, ByRef pass_parms() As String, ByRef action_number As Short, ByRef Mode As String, ByRef objtype As String, ByVal selected_object As Microsoft.VisualBasic.Collection, Optional ByRef link_mode As Boolean = False, Optional ByRef f As dbatab = Nothing, Optional ByVal right_grid As Boolean = False)
        Dim adm_act As admactionobj
        On Error GoTo defaultp
        ' The action is looked up in db's group; when none is found, nothing is shown. An
        ' actiontype not listed below also opens nothing.
        adm_act = adm_get_action(db.db_group, action_number)
        If adm_act Is Nothing Then Exit Sub
        Dim sing1 As admsing
        Dim tab1 As admtab
        Dim mult1 As admmult
        Dim comp1 As admcompare
        Dim auth1 As admauth
        Select Case adm_act.actiontype
            ' The four single-object types share admsing, which opens as a modal dialog in
            ' link_mode and otherwise as a resized, modeless window.
            Case "sing", "index", "pk", "fk"
                sing1 = New admsing
                sing1.setvars(db, action_number, pass_parms, Mode, objtype, adm_act.actiontype, link_mode, right_grid)
                If link_mode Then
                    sing1.ShowDialog()
                Else
                    sing1.Show()
                    sing1.Activate()
                    sing1.do_resize()
                End If
            Case "tab"
                tab1 = New admtab
                tab1.setvars(db, action_number, pass_parms, Mode, objtype, right_grid)
                tab1.Show()
                tab1.Activate()
            Case "mult"
                mult1 = New admmult
                ' From the left grid, the form gets the object grid, the current filter text, the
                ' favourites flag and the schema flag. From the right grid, it gets the data grid
                ' with an empty filter. Both paths read from f, so f is needed for "mult", as it
                ' is for "comp".
                If right_grid = False Then
                    mult1.setvars(db, action_number, pass_parms, objtype, False, _
                                  f.getxgtab, f.txtfilter.Text, f.fav_displayed, f.MiddleGridHasSchemas, _
                                  selected_object, right_grid)
                Else
                    mult1.setvars(db, action_number, pass_parms, objtype, False, _
                                  f.getxgdata, "", False, True, selected_object, right_grid)
                End If
                mult1.Show()
                mult1.Activate()
            Case "comp"
                comp1 = New admcompare
                ' The compare form is shown only when setvars returns True.
                If comp1.setvars(db, action_number, pass_parms, f.txtfilter.Text, right_grid) Then
                    comp1.Show()
                    comp1.Activate()
                End If
            Case "auth"
                auth1 = New admauth
                auth1.setvars(db, action_number, pass_parms, f, objtype, right_grid)
                auth1.Show()
                auth1.Activate()
        End Select
        Exit Sub
defaultp:
        err_msg_simple("adm_show_object", Err.Description, Str(action_number))
        Exit Sub
    End Sub
    ''' <summary>
    ''' Decides for each cell of one row whether it is editable and stores the outcome in the
    ''' matching parameter's Is_Enabled. Parameters and cells are matched by position, with cell
    ''' index equal to parameter number minus 1.
    ''' </summary>
    Public Sub adm_set_readonly_onerow_xg(ByRef db As AQTDatabase, ByRef Mode As String, ByRef dr As Xceed.Grid.CellRow, ByRef adm As admobj)
        Dim i As Short
        Dim parmx As admparm
        Dim sql As String
        Dim parmok, have_enabler As Boolean
        Dim canchange As Boolean
        Dim isenabled As Boolean
        Dim enabled As Boolean
        Dim is_new As Boolean
        ' Set ReadOnly flag based on row status
        On Error GoTo errprocess
        If adm Is Nothing Then Exit Sub
        Dim MustDo As Short
        have_enabler = adm.Has_Enabler
        is_new = (CStr(dr.Tag) = "new")
        ' When enabler conditions exist, the row's current cell values are first copied into the
        ' parameters, before condition SQL is generated from adm.
        If have_enabler Then
            For MustDo = 1 To adm.Parameters.Count
                If MustDo <= dr.Cells.Count Then
                    CType(adm.Parameters.Item(MustDo), admparm).Value = dr.Cells(MustDo - 1).Value
                End If
            Next
        End If
        For MustDo = 1 To dr.Cells.Count
            If adm.ParmOK(MustDo) = False Then GoTo ContinueFor
            parmx = adm.Parameters.Item(MustDo)
            canchange = True
            isenabled = False
            enabled = True
            ' On an existing row in "alt" mode, the parameter's Can_Alter flag decides first. New
            ' rows and other modes start as editable.
            If is_new = False And Mode = "alt" Then canchange = parmx.Can_Alter : isenabled = True
            ' Enabled and then Alt_Enabled conditions are evaluated only while the cell is still
            ' editable, and Alt_Enabled only for existing rows in "alt" mode. Each result both
            ' sets editability and becomes Is_Enabled.
            If canchange And have_enabler Then
                If parmx.Enabled <> "" Then
                    sql = adm_gen_sql_obj(db, parmx.Enabled, adm, False, False)
                    canchange = adm_check_condition(sql)
                    enabled = canchange : isenabled = True
                End If
            End If
            If canchange And have_enabler And is_new = False And Mode = "alt" Then
                If parmx.Alt_Enabled <> "" Then
                    sql = adm_gen_sql_obj(db, parmx.Alt_Enabled, adm, False, False)
                    canchange = adm_check_condition(sql)
                    enabled = canchange : isenabled = True
                End If
            End If
            ' Locked cells are greyed only in "alt" mode; in other modes they keep the default
            ' colour.
            If canchange Then
                dr.Cells(MustDo - 1).ReadOnly = False
                dr.Cells(MustDo - 1).ResetBackColor()
            Else
                dr.Cells(MustDo - 1).ReadOnly = True
                If Mode = "alt" Then
                    dr.Cells(MustDo - 1).BackColor = System.Drawing.SystemColors.ButtonFace
                Else
                    dr.Cells(MustDo - 1).ResetBackColor()
                End If
            End If
            ' Is_Enabled stays True when Can_Alter alone locked the cell; only a false enabler
            ' condition sets it False.
            parmx.Is_Enabled = enabled
ContinueFor:
        Next
        Exit Sub
errprocess:
        err_msg_simple("adm_set_ro_one", Err.Description)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Fetches the list query for a relationship object and substitutes values from adm into it and
    ''' into up to four list parameters. It then runs the query through one of two loaders.
    ''' </summary>
    Public Sub adm_get_relobject_list_obj(ByRef db As AQTDatabase, ByRef adm As admobj, ByRef admr As admrelobj, ByRef stat As ToolStripStatusLabel, ByRef comabort As System.Windows.Forms.Button)
        ' Perform a Sysadim type Relationship List Query
        ' Replace Parameters and Execute the Query
        ' Load Data from Database
        Dim sql, sqlparm, comment_text As String
        Dim i, parmno, startcol, MustDo As Short
        Dim parmx As admparm
        Dim check_enabler As Boolean
        Dim cv As admset
        Dim c_user As admuser
        Dim c_role As admrole
        On Error GoTo errprocess
        If adm Is Nothing Or admr Is Nothing Then Exit Sub
        sql = adm_get_sql2(db, admr.get_list_queryno)
        ' Launch Qyery with Parameters Substituted
        If Len(sql) = 0 Then
            query_results_rows = 0
            GoTo metout
        End If
        ' Substitute Parameters
        ComPopup = 0
        ' Substitute Parameters
        Dim check_link As Boolean = False
        sql = adm_gen_sql_obj(db, sql, adm, check_link, False)
        For i = 1 To 4
            sql_parms_value(i) = adm_gen_sql_obj(db, admr.get_get_list_parm(i), adm, check_link, False)
        Next i
        ' SQL text beginning with "O" goes to the ODBC helper together with the four substituted
        ' parameters. Any other text goes to disp_colinfo_array_new.
        If Left(sql, 1) = "O" Then
            adm_get_object_values_odbc(db, sql, sql_parms_value(1), sql_parms_value(2), sql_parms_value(3), sql_parms_value(4), stat, comabort)
        Else
            disp_colinfo_array_new(db, sql, stat, comabort, True)
        End If
metout:
        ' With dbug set, traces the object name, the row count, the first three raw and
        ' substituted list parameters, and the SQL passed through clean_text. This block runs
        ' after both success and error.
        If dbug Then
            Dim file As String = ""
            Dim temp As String = ""
            Dim parms As String = ""
            Dim ss As String = ""
            file = "RelObj=" & admr.obj_name
            temp = " Rows=" & CStr(query_results_rows)
            parms = "InParms=" & admr.get_get_list_parm(1) & " " & admr.get_get_list_parm(2) & " " & admr.get_get_list_parm(3)
            ss = "SQLParms=" & sql_parms_value(1) & " " & _
                sql_parms_value(2) & " " & _
                sql_parms_value(3)
            mod_trace("adm_get_rel_list", file, temp, parms, ss, "Sql=" & clean_text(sql, 50))
        End If
        Exit Sub
errprocess:
        ' The error path shows the SQL in a message box and logs the error, then still reaches the
        ' trace block.
        MsgBox("Error processing: " & sql & vbCrLf & errmsg)
        err_msg_simple("adm_get_rel_list", Err.Description)
        GoTo metout
    End Sub
    ''' <summary>
    ''' The first character of qspec is skipped, and the second character selects a Q or S query.
    ''' parm1 to parm3 are reset here, but sql and colno are not.
    ''' </summary>
    Public Sub admin_split_queryno(ByRef db As AQTDatabase, ByRef qspec As String, ByRef sql As String, ByRef colno As Short, ByRef fn As String, ByRef parm1 As String, ByRef parm2 As String, ByRef parm3 As String)
        'Action:Get SQL,Field,OutColumn,ReturnURL for QuerySpecifier
        '-ENV0032>
        'Qnnnn >
        'QNNNN.CC>
        'QNNNN<url>
        'QNNNN.CC<url>
        'QNNNN(Parm1,Parm2,Parm3)<url>
        'QNNNN(Parm1,Parm2,Parm3).CC<url>
        Dim mg_name As String
        Dim v, xx, len1, ap_temp, action_id As Short
        Dim workstr, al_temp As String
        Dim dbg As AQTDBGroup
        Dim arr(5) As String
        On Error GoTo errprocess
        ReDim arr(5)
        parm1 = ""
        parm2 = ""
        parm3 = ""
        ' Get Action Text (Copy string)
        dbg = db.db_group
        workstr = Mid(qspec, 3)
        workstr = remove_last_char(workstr, ">")
        ' Get Column Number and Field Name
        v = findstring(workstr, 1, outlen, ",", True)
        If v > 0 Then
            fn = Mid(workstr, v + 1)
            workstr = Left(workstr, v - 1)
            action_id = Val(Mid(qspec, 2, v - 2))
        Else
            fn = ""
        End If
        ' Get Parms if Any
        v = InStr(workstr, "(")
        If v > 0 Then
            al_temp = Mid(workstr, v + 1)
            al_temp = remove_last_char(al_temp, ")")
            workstr = Left(workstr, v - 1)
            ' Only the first three comma-separated values inside the parentheses are kept.
            ap_temp = splitup_line_simple(al_temp, ",", 5, arr, True, False, False, False, "", False, False)
            If ap_temp > 0 Then parm1 = arr(1)
            If ap_temp > 1 Then parm2 = arr(2)
            If ap_temp > 2 Then parm3 = arr(3)
        End If
        ' Get Column Number
        v = InStr(workstr, ".")
        ' Example: "xQ12.3" leaves "12.3" here, which gives colno 3 and action_id 12. Without a
        ' ".", colno keeps the caller's value, and 0 becomes 1.
        If v > 0 Then
            colno = Val(Mid(workstr, v + 1))
            workstr = Left(workstr, v - 1)
            action_id = Val(Left(workstr, v - 1))
        Else
            action_id = Val(workstr)
        End If
        If colno = 0 Then colno = 1
        ' Get SQL
        If action_id < 1 Then Exit Sub
        workstr = Mid(qspec, 2, 1)
        If workstr = "Q" Then
            ' For Q, the system query is tried first, and the non-system query with the same
            ' number is used when that gives empty text.
            sql = adm_get_query_text(dbg, action_id, True)
            If sql = "" Then
                'Try Non-System Query with # Number
                sql = adm_get_query_text(dbg, action_id, False)
            End If
        ElseIf workstr = "S" Then
            sql = Get_System_Query_Text(db, action_id)
        End If
        Exit Sub
errprocess:
        err_msg_simple("admin_split_query", Err.Description, qspec)
        Exit Sub
    End Sub
End Module
