Option Strict Off
Option Explicit On
Partial Module sysadmin
    '****************************************************************
    'Project : Advanced Query Tool
    '
    'Module  : sysadmin
    'Purpose : to provide a user interface to modify the Administration
    '          Databases. These database tables are used by the
    '          Advanced Query Tool to define the userinterface.
    '          This module provides the userinterface to maniuplate
    '          combo box selections and text data that is stored in
    '          these Administrative Tables as well as User Defined
    '          Queries.
    '
    'Warning : To work with this module, an understanding of the
    '          Object Models and the tables that make up the
    '          Administration Database is needed.
    '
    '****************************************************************


    '==================== GET OBJECT VALUES OBJ  ============================================================

    Public Sub adm_get_object_values_obj(ByRef db As AQTDatabase, ByRef adm As admobj, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, Optional ByRef pop_tab_parms As Boolean = True, Optional ByRef set_orig As Boolean = False, Optional ByRef showmsg As Boolean = False, Optional ByRef basemsg As String = "", Optional ByRef do_not_always_get_subobj As Boolean = False, Optional ByRef replace_ctl_chars As Boolean = False)
        'This procedure executes the user defined sql statements
        'attached to the admobj object. The results from these sql
        'statements(queries) are stored in the query_results array.
        'Control will be returned to the calling proc when an error
        'occurs.

        Dim _dt_start, _dt_afterSubobj As Single

        ' 9/30/2004 - sql may be undefined
        Dim sql As String
        '7/8/2009
        Dim use_dbs As AQTDBGroup
        Dim rw As String
        Dim withheld As Boolean
        Dim adm_p As admparm
        Dim adm_q As admquery
        Dim adm_sub As admsubobj
        Dim adm_so As admobj   ' added  05/12/09
        Dim runif_sql As String
        Dim i, j, k, adpos, vapos As Short
        Dim adm_cnt As Short
        Dim query_num As Short
        Dim showif_pass As Boolean
        Dim stemp As String
        Dim temp_values() As String
        ' 02/25/06
        Dim for_sql_parms_flag As Boolean
        Dim trim_data As Boolean
        Dim temp As String

        _dt_start = DateAndTime.Timer
        use_dbs = db.db_group
        rw = "adm_get_object_values"
        On Error GoTo get_object_values_eh

        If adm Is Nothing Then Exit Sub

        '* Change to set the values array for all the parameters in this obj
        ' NOT used just for the querys
        For Each adm_p In adm.Parameters
            ' When pop_tab_parms is False, name parameters keep their current value; every other
            ' parameter is cleared.
            If pop_tab_parms Or Not adm_p.Name_Parm Then
                adm_p.Value = "" '- fixed Bug  08/24/01
            End If
        Next

        adm.Schema = ""
        adm.Tname = ""
        adm.fullname = "" ' 3/28/2005
        ' Schema and name parameter numbers are read into i and j for the query loops; j is reused
        ' as a loop counter for the sub-objects later on.
        i = adm.Schema_Parmno
        j = adm.Name_Parmno

        ' 08/17/06
        If showmsg Then
            If Not (stat Is Nothing) Then stat.Text = basemsg & "Getting data for the " & LCase$(adm.title)
        End If

        adm_cnt = 0
        For Each adm_q In adm.queries
            adm_cnt = adm_cnt + 1
            query_num = adm_cnt

            ' In case there is no sql in subsequent queries!!
            ' 9/30/2004
            sql = adm_q.get_sql(db, use_dbs, False)
            ' An empty sql ends all remaining queries, not just this one.
            If Len(sql) = 0 Then Exit For
            adpos = 0
            ' 5/12/98
            showif_pass = True
            ' A false run condition skips the query entirely, so its parameters keep their cleared
            ' values.
            If adm_q.runif <> "" Then
                runif_sql = adm_gen_sql_obj(db, adm_q.runif, adm, withheld, for_sql_parms_flag)
                If Not adm_check_condition(runif_sql) Then
                    showif_pass = False
                    GoTo query_done
                End If
            End If
            ' The four query inputs are evaluated against this object before the query runs.
            For vapos = 1 To 4
                sql_parms_value(vapos) = adm_gen_sql_obj(db, adm_q(vapos), adm, withheld, for_sql_parms_flag)
            Next
            If dbug Then
                Call mod_trace(rw & "---------->", "Objname=" & adm.objname, "Query=" & CStr(query_num), "InParms=" & adm_q(1) & " " & adm_q(2) & " " & adm_q(3) & " " & adm_q(4), "SQLParms=" & sql_parms_value(1) & " " & sql_parms_value(2) & " " & sql_parms_value(3) & " " & sql_parms_value(4), "SQL=" & adm_q.Query & "=" & clean_text(sql, 100))
            End If
            ' odbc driver mods.
            If Left(sql, 1) = "O" Then
                Call adm_get_object_values_odbc(db, sql, sql_parms_value(1), sql_parms_value(2), sql_parms_value(3), sql_parms_value(4), stat, ca)
                errmsg = ""
            Else
                ' Trimming is turned off only when query_flag is "notrim", compared without regard
                ' to case.
                trim_data = Not (StrComp(adm_q.query_flag, "notrim", CompareMethod.Text) = 0)
                If Not (stat Is Nothing) Then stat.Text = basemsg & "Getting data for the " & LCase$(adm.title)
                DoEvents()
                disp_colinfo_array_new(db, sql, stat, ca, trim_data, adm_q.concat, adm_q.concat_delim, adm_q.query_flag)
            End If
            If errmsg <> "" And Not (stat Is Nothing) Then
                stat.Text = errmsg
            End If
            ' With no rows, the parameters are left unchanged for this query.
            If query_results_rows < 1 Then
                query_results_cols = 0
            Else
                ' Each row overwrites the same slots, so only the last row's values are kept; slot
                ' 0 is never filled and columns are read from 1.
                ReDim temp_values(query_results_cols)
                For vapos = 1 To query_results_rows
                    For k = 1 To query_results_cols
                        temp_values(k) = query_results(vapos, k)
                    Next
                Next
                vapos = 0
                For Each adm_p In adm.Parameters
                    vapos = vapos + 1
                    If pop_tab_parms Or Not adm_p.Name_Parm Then
                        If adm_p.showif <> "" Then
                            If Not adm_showif(db, adm_p.showif) Then
                                If adm_p.ParmType = "c" Then
                                    temp = "0"
                                Else
                                    temp = ""
                                End If
                                ' A hidden parameter gets "0" for type "c", otherwise an empty
                                ' string; withheld is reset so that value is stored.
                                withheld = False
                                GoTo notshown
                            End If
                        End If
                        temp = adm_gen_sql_obj(db, adm_p.source, adm, withheld, for_sql_parms_flag, adm_cnt, adm_p, , , , , temp_values, query_colnames, query_results_cols, replace_ctl_chars)
notshown:
                        ' A withheld result leaves the parameter's earlier value in place and is
                        ' not counted as a match.
                        If Not withheld Then
                            adm_p.Value = temp
                            If set_orig Then adm_p.Original_Value = temp ' 10/10/2003
                            ' vapos is the 1-based position in Parameters, e.g. with Schema_Parmno
                            ' = 2 the second parameter's value becomes the schema.
                            If vapos = i Then adm.Schema = temp '7/9/96
                            If vapos = j Then adm.Tname = temp
                            adpos = adpos + 1
                        End If
                    End If
                Next
            End If
query_done:

            If dbug Then
                Call mod_trace(rw & "(end)", "Rows=" & CStr(query_results_rows), "Numparms=" & CStr(adm.Parameters.Count), "Matches=" & CStr(adpos))
            End If
        Next adm_q
        ' With no queries, each source is evaluated directly and only non-empty results are
        ' stored.
        If adm.queries.Count = 0 Then
            adpos = 0
            vapos = 0
            For Each adm_p In adm.Parameters
                vapos = vapos + 1
                If pop_tab_parms Or Not adm_p.Name_Parm Then
                    temp = adm_gen_sql_obj(db, adm_p.source, adm, withheld, for_sql_parms_flag, , adm_p)
                    If temp <> "" Then
                        adm_p.Value = temp
                        If vapos = i Then adm.Schema = temp
                        If vapos = j Then adm.Tname = temp
                        adpos = adpos + 1
                    End If
                End If
            Next
            If dbug Then
                Call mod_trace(rw & "(end)", "Objname=" & adm.objname, " No sql, Matches=" & CStr(adpos), "Showif=" & CStr(showif_pass))
            End If
        End If

        _dt_afterSubobj = DateAndTime.Timer

        For Each adm_sub In adm.SubObjects
            ' Sub-objects with compare_this "n" are skipped only when do_not_always_get_subobj is
            ' set.
            If do_not_always_get_subobj And adm_sub.compare_this = "n" Then
                adm_sub.flattened_object = ""
            Else
                adm_so = adm_sub.subobj
                ' A missing definition stops all remaining sub-objects, but the steps below still
                ' run.
                If adm_so Is Nothing Then
                    stemp = "no definition for " & adm_sub.obj_name
                    MsgBox(rw & ": " & stemp)
                    If dbug Then
                        Call mod_trace(rw, stemp)
                    End If
                    Exit For
                End If

                For j = 1 To 4
                    adm_so(j) = adm_gen_sql_obj(db, adm_sub(j), adm, withheld, for_sql_parms_flag)
                Next j
                If showmsg And Not (stat Is Nothing) Then
                    stat.Text = basemsg & "Getting data for the " & LCase$(adm_so.title)
                End If
                adm_sub.flattened_object = adm_get_subobject_from_dbs_obj(db, adm_so, stat, ca)
            End If
        Next
        adm_so = Nothing

        ' This holds the time spent on sub-objects only, used in the trace.
        _dt_afterSubobj = DateAndTime.Timer - _dt_afterSubobj

        ' This runs after the sub-object loop because $fn(subobj sources read the flattened_object
        ' values filled there.
        For Each adm_p In adm.Parameters
            If InStr(1, adm_p.source, "$fn(subobj", CompareMethod.Text) > 0 Then
                adm_p.Value = adm_do_flattened_subobj_obj(adm, adm_p.source)
            End If
        Next
        ' fullname is built from the Schema and Tname set above; both stay empty if no parameter
        ' matched.
        adm.fullname = get_tabname(db, adm.Schema, adm.Tname, True, "", False, False, "")

        If dbug Then
            Call mod_trace(rw & "(finish)", "Timing tot=" & CStr(DateAndTime.Timer - _dt_start), "sub=" & CStr(_dt_afterSubobj))
        End If
        Exit Sub

get_object_values_eh:
        Call err_msg_simple(rw, Err.Description)
        Exit Sub
        Resume Next

    End Sub
    '==================== GET OBJECT DEFAULTS =================================================================
    Public Sub admin_get_object_defaults_obj(ByRef db As AQTDatabase, ByRef adm As admobj, _
                                             Optional ByRef pop_tab_parms As Boolean = True, Optional ByRef clear_values As Boolean = False)   '9/1/00
        'PARAM:  db = Database Location
        '    adm = Admin Object
        'This procedure sets the parameters of the admobj object
        'to their default values.
        Dim adpos As Short
        Dim adm_p As admparm
        Dim adm_q As admsubobj
        Dim sql As String
        Dim withheld, for_sql_parms_flag As Boolean

        ' set up the defaults.

        On Error GoTo get_obj_def_eh

        If adm Is Nothing Then Exit Sub

        ' all the parms
        ' 11/26/96
        For Each adm_p In adm.Parameters
            ' Value and Original_Value are both cleared, so each default also counts as the
            ' unchanged value.
            adm_p.Value = ""
            adm_p.Original_Value = "" ' 10/10/2003
        Next

        adm.Schema = ""
        adm.Tname = ""
        adm.fullname = "" ' 3/28/2005
        '5/8/2003
        'remember to piggy back this from the object not get obj not saved
        'to the subobj
        For Each adm_q In adm.SubObjects
            adm_q.flattened_object = ""
        Next
        ' With clear_values set, everything stays empty, including fullname.
        If clear_values Then
            Exit Sub
        End If
        adpos = 0
        For Each adm_p In adm.Parameters
            ' adpos counts every parameter, including those without a default, so it matches
            ' Schema_Parmno and Name_Parmno.
            adpos = adpos + 1
            If adm_p.DefaultVal <> "" Then
                sql = adm_gen_sql_obj(db, adm_p.DefaultVal, adm, withheld, for_sql_parms_flag, , , , , , , , , , True)
                ' The default is stored with its control characters restored.
                sql = adm_unreplace_ctl_chars(sql)
                adm_p.Value = sql
                adm_p.Original_Value = sql   ' 10/10/2003
                ' 03/29/96
                'track schema and other name separatlely
                ' 10/06/96 need to track parm number even if part of a range
                '1/19/2000
                If adpos = adm.Schema_Parmno Then adm.Schema = sql
                '1/19/2000
                If adpos = adm.Name_Parmno Then adm.Tname = sql
            End If
        Next adm_p
        adm.fullname = get_tabname(db, adm.Schema, adm.Tname, False, "", False, False, "")

        Exit Sub

get_obj_def_eh:
        Call err_msg_simple("adm_get_obj_def", Err.Description)

    End Sub
    '============================================================================================
End Module
