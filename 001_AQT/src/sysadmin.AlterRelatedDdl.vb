' Generates ALTER DDL for an administered object from its edited state and emits each statement
' through adm_sqlline. The top routine handles changed parameters first, then each sub-object
' grid, then each related-object grid, and passes position numbers with every statement. Each grid
' row's Tag holds a status (new, alt, deleted, existing) that selects which SQL template is
' generated. Related-object rows also keep a flattened copy of the object in their first cell's
' Tag, which unflatten_entry_obj loads back into the object before its SQL is built.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Windows.forms
Imports System.Math

Partial Module sysadmin
    ''' <summary>
    ''' Row Tag status values. Rows marked existing are skipped by the sub-object pass, and deleted
    ''' rows produce the object's DelSQL; the new and alt statuses appear as literals below.
    ''' </summary>
    Public Const ADM_STATUS_EXISTING As String = "existing"
    Public Const ADM_STATUS_DELETED As String = "deleted"

    '================================================================================
    Public Sub adm_gen_ddl_fromgrid_alter_obj(ByRef db As AQTDatabase, ByRef dbg As AQTDBGroup, ByRef objname As String, ByRef adm As admobj, ByRef include_title As Boolean, ByRef check_relobj_parent As Boolean, ByRef statmsg As ToolStripStatusLabel, ByRef comabort As Button)
        '================================================================================

        Dim admparm1 As admparm
        Dim relobj As admrelobj
        Dim w_altsql As String
        Dim i As Short
        Dim admsub As admsubobj
        Dim subobj As admobj
        Dim xg As Xceed.Grid.GridControl
        Dim w_altsql2 As String
        Dim sql_s As String
        Dim w_flag, w_disable As Boolean

        'need to build the alter-string and then
        'loop thru aparms that have changed and build the proper SQL
        'objects that are used in the SQL templates

        On Error GoTo oops
        ' Shared module counter, cleared at the start of each generation run.
        adm_sql_count = 0
        ' The object's AltSQL is expanded once here and reused as the <altsql> text inside every
        ' changed parameter's Alter_SQL.
        w_altsql = adm_gen_sql_obj(db, adm.AltSQL, adm, w_flag, w_disable)

        For i = 1 To adm.Parameters.Count
            admparm1 = adm.Parameters(i)
            ' Only parameters flagged as changed emit SQL, each written with type p and its
            ' parameter index.
            If admparm1.changed Then
                sql_s = admparm1.Alter_SQL
                ' The group-level template is resolved before <altsql> is inserted; the combined
                ' text is then generated and its control characters restored.
                sql_s = adm_get_sql_obj(dbg, sql_s, adm)
                sql_s = Replace(sql_s, "<altsql>", w_altsql)
                w_altsql2 = adm_gen_sql_obj(db, sql_s, adm, w_flag, w_disable, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, True)
                w_altsql2 = adm_unreplace_ctl_chars((w_altsql2))
                adm_sqlline(w_altsql2, "p", i)
            End If
        Next

        ' Sub-objects without an object or without a grid are skipped; i is passed on as the
        ' sub-object number.
        For i = 1 To adm.SubObjects.Count
            admsub = adm.SubObjects(i)
            subobj = admsub.subobj
            If subobj IsNot Nothing Then
                xg = admsub.xg
                If xg IsNot Nothing Then
                    adm_gen_ddl_subobject_alt_obj(db, xg, subobj, i)
                End If
            End If
        Next

        ' Related objects are walked with For Each, so a separate 1-based counter supplies
        ' relobjno.
        i = 0
        For Each relobj In adm.RelObjects
            i = i + 1
            adm_gen_ddl_relobject_obj(db, dbg, relobj, include_title, check_relobj_parent, statmsg, comabort, "", i)
        Next

        Exit Sub
oops:
        ' Any error abandons the remaining passes after reporting it with objname; lines already
        ' handed to adm_sqlline are not withdrawn here.
        err_msg_simple("adm_gen_ddl_fg_alt", Err.Description, objname)
    End Sub
    '================================================================================
    Public Function adm_gen_ddl_relobject_obj(ByRef db As AQTDatabase, ByRef dbg As AQTDBGroup, ByRef admrel As admrelobj, ByRef include_title As Boolean, ByRef check_relobj_parent As Boolean, ByRef statmsg As ToolStripStatusLabel, ByRef comabort As Button, Optional ByRef Mode As String = "", Optional ByRef relobjno As Short = 0, Optional ByRef check_mandatory As Boolean = False) As String
        '================================================================================

        Dim w_mand As String = ""
        Dim dataitem As admparm
        Dim parentobj As admobj
        Dim xg As Xceed.Grid.GridControl
        Dim row1 As Xceed.Grid.DataRow
        Dim sstring As String
        Dim w_missing_mandatory As Boolean
        Dim val As Object
        Dim genned As Short
        Dim written As Boolean
        Dim relobj1 As admobj
        Dim sresult, status, w_w, w_d As String
        Dim j As Short
        Dim vernum As Integer
        Dim w_flag As Boolean
        Dim w_disable As Boolean

        On Error GoTo oops
        Dim noisy As Short
        Dim noiselevel As Short
        Const sname As String = "adm_gen_ddl_relobject"

        ' Text is returned only in check_mandatory mode; otherwise the result is always empty and
        ' all output goes through adm_sqlline.
        adm_gen_ddl_relobject_obj = ""
        If admrel Is Nothing Then Exit Function

        xg = admrel.xg
        If xg Is Nothing Then Exit Function

        ' The single relobj1 instance is overwritten from each row, so its parameter values always
        ' reflect the current row.
        relobj1 = admrel.relobj

        For Each row1 In xg.DataRows
            If row1.Visible = False Then Continue For
            w_d = "r"
            vernum = relobjno
            j = row1.Index
            ' Cell 0's Tag holds the flattened entry. Loading it with populategrid True also
            ' refills the related object's sub-object grids and marks their rows new.
            unflatten_entry_obj(relobj1, row1.Cells(0).Tag, True)

            ' Parameters of special type p are set to the parent object's fullname, replacing the
            ' stored row value. If there is no parent, the stored value is kept.
            If check_relobj_parent Then
                For Each dataitem In relobj1.Parameters
                    If dataitem.Special_Type = "p" Then
                        parentobj = relobj1.ParentObj
                        If parentobj IsNot Nothing Then
                            dataitem.Value = parentobj.fullname
                        End If
                    End If
                Next dataitem
            End If

            sresult = ""
            val = row1.Tag
            ' The row Tag picks the action. Deleted emits DelSQL, new generates the full DDL for
            ' the row, and any other status, such as existing, produces nothing. An empty DelSQL
            ' only raises a message box, and generation still runs on the empty template.
            Select Case val
                Case ADM_STATUS_DELETED
                    If relobj1.DelSQL = "" Then
                        MsgBox("delete-sql not defined for " & relobj1.objname)
                    End If
                    sresult = adm_gen_sql_obj(db, relobj1.DelSQL, relobj1, w_flag, w_disable)
                    adm_sqlline(sresult, w_d, vernum, j)
                    genned = genned + 1
                Case "new"
                    sresult = adm_gen_ddl_fromgrid_obj(db, "", relobj1, include_title, False, check_relobj_parent, Mode, statmsg, comabort, w_d, vernum, j, 0, check_mandatory, False)
                    genned = genned + 1
                    ' In mandatory-check mode, non-empty results from new rows are concatenated;
                    ' for example, rows returning "a" and "b" give "ab".
                    If check_mandatory And Len(sresult) > 0 Then
                        w_mand = w_mand & sresult
                    End If
            End Select
            sresult = RTrim(sresult)

        Next row1

Restart:
        ' When dbug is set, the grid's row count and the number of generated statements are
        ' traced.
        If dbug Then
            sstring = "List has=" & xg.DataRows.Count
            sresult = "Genned=" & genned
            Call mod_trace(sname, sstring, sresult)
        End If
        If check_mandatory Then
            Return w_mand
        Else
            Return ""
        End If

        Exit Function
oops:
        MsgBox("Error processing: " & w_w & vbCrLf & errmsg)
        err_msg_simple(sname, Err.Description)
        ' After reporting, control jumps to Restart instead of leaving, so the trace runs and any
        ' text gathered before the error is still returned.
        GoTo Restart
    End Function
    '================================================================================
    Public Sub unflatten_entry_obj(ByRef adm As admobj, ByRef instring As String, Optional ByRef populategrid As Boolean = True)
        '================================================================================

        Dim text(5) As String
        Dim idx As Short
        Dim ctr3 As Short
        Dim j As Short
        Dim subobj As admobj
        Dim xg As Xceed.Grid.GridControl
        Dim row1 As Xceed.Grid.DataRow

        'must supply instring
        'assumes <adm> is set to what is in instring
        On Error GoTo oops
        If adm Is Nothing Then Exit Sub

        ' Fields in instring are separated by Chr(2). The first field holds the object's own
        ' values, and the following fields hold flattened sub-object data in order.
        idx = splitup_line_simple(instring, Chr(2), 5, text, True, True)

        j = adm.Parameters.Count
        ' The first field is split on Chr(1) into the parameter count plus three words. With two
        ' parameters, a,b,s,t,f sets the values a and b, Schema s, Tname t and fullname f.
        words_count = splitup_line_simple(text(1), Chr(1), j + 3, words, False, True)
        For ctr3 = 1 To j
            adm.Parameters(ctr3).Value = words(ctr3)
        Next ctr3
        adm.Schema = words(j + 1)
        adm.Tname = words(j + 2)
        adm.fullname = words(j + 3)
        For ctr3 = 1 To adm.SubObjects.Count

            ' With populategrid, each sub-object grid is cleared and refilled. Only the first
            ' three import rows, using Chr(3) and Chr(4) as separators, and every row is tagged
            ' new so later generation treats it as an addition.
            If populategrid Then
                xg = adm.SubObjects(ctr3).xg
                If xg Is Nothing Then
                Else
                    xg.DataRows.Clear()
                    If ctr3 < 4 Then
                        Call grid_import(xg, Nothing, text(ctr3 + 1), Chr(3), Chr(4), False)
                    End If
                    Call GridSetColWidth(xg, opt.maxwidthSys.value, False)
                    For Each row1 In xg.DataRows
                        row1.Tag = "new"
                    Next row1
                End If
            Else
                ' Without a grid refresh, the raw text is stored on the first four sub-objects and
                ' later ones are blanked, since text holds at most five fields.
                If ctr3 < 5 Then
                    adm.SubObjects(ctr3).flattened_object = text(ctr3 + 1)
                Else
                    adm.SubObjects(ctr3).flattened_object = ""
                End If
            End If
        Next ctr3

        Exit Sub
oops:
        Call err_msg_simple("unflatten_entry", Err.Description, instring)
    End Sub
    '================================================================================
    Public Sub adm_gen_ddl_subobject_alt_obj(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef adm As admobj, ByRef subobjno As Short)
        '================================================================================

        Dim adm2 As admobj
        Dim atypestr2 As String
        Dim lc1 As String
        Dim colno As Short
        Dim nullstr As String
        Dim row1 As Xceed.Grid.DataRow
        Dim val As Object
        Dim stsql2, w_sql, valu As String
        Dim atypestr As String
        Dim sql_w() As String = New String(5) {}
        Dim i As Short
        Dim check_mandatory, w_secsort As Boolean
        Dim altsql As String
        Const sname As String = "adm_gen_ddl_subobject_alt_obj"


        On Error GoTo oops

        w_sql = ""
        ' Each of the object's SQL templates is resolved against the group and generated into
        ' sql_w, starting at index 1.
        For i = 1 To adm.sql.Count
            sql_w(i) = adm_get_sql_obj(db.db_group, adm.sql.Item(i).sql, adm)
            sql_w(i) = adm_gen_sql_obj(db, sql_w(i), adm, check_mandatory, w_secsort, 0, Nothing, Nothing, True)
        Next

        For Each row1 In xg.DataRows
            ' Rows already existing and hidden rows emit nothing.
            If row1.Tag = ADM_STATUS_EXISTING Then Continue For
            If row1.Visible = False Then Continue For
            ' Columns map to parameters by position, but only where ParmOK accepts that index.
            ' Boolean cells become "Y" or "N", so a ticked checkbox sets the value Y.
            For colno = 1 To xg.Columns.Count
                val = row1.Cells(colno - 1).Value
                If TypeOf val Is Boolean Then
                    If val Then
                        val = "Y"
                    Else
                        val = "N"
                    End If
                End If
                If adm.ParmOK(colno) Then adm.Parameters(colno).Value = val
            Next colno

            ' Here AltSQL is generated first and resolved against the group afterwards, using this
            ' row's parameter values.
            altsql = adm_gen_sql_obj(db, adm.AltSQL, adm, check_mandatory, w_secsort)
            altsql = adm_get_sql_obj(db.db_group, altsql, adm)

            Select Case row1.Tag
                Case "new"
                    ' A new row can emit up to two add statements. Empty templates are skipped,
                    ' and each result passes through adm_do_colpos before being written with type
                    ' s and the row index.
                    For i = 1 To 2
                        stsql2 = adm_get_sql_obj(db.db_group, adm.AddSQL(i), adm)
                        If Len(stsql2) > 0 Then
                            w_sql = adm_gen_sql_obj(db, stsql2, adm, check_mandatory, w_secsort)
                            w_sql = adm_do_colpos((w_sql))
                            Call adm_sqlline(w_sql, "s", subobjno, row1.Index)
                        End If
                    Next i
                Case ADM_STATUS_DELETED
                    w_sql = adm_gen_sql_obj(db, adm.DelSQL, adm, check_mandatory, w_secsort)
                    Call adm_sqlline(w_sql, "s", subobjno, row1.Index)
                Case "alt"
                    ' For altered rows, each cell's Tag holds its earlier value. Only columns
                    ' whose current value differs, compared as text through get_obj_value, emit
                    ' that parameter's Alter_SQL, and the column number is passed so each change
                    ' becomes its own line.
                    For colno = 1 To xg.Columns.Count
                        valu = get_obj_value(row1.Cells(colno - 1).Value)
                        If get_obj_value(row1.Cells(colno - 1).Tag) <> valu And adm.ParmOK(colno) Then
                            lc1 = adm.Parameters(colno).Alter_SQL
                            lc1 = adm_get_sql_obj(db.db_group, lc1, adm)
                            lc1 = Replace(lc1, "<altsql>", altsql)
                            w_sql = adm_gen_sql_obj(db, (lc1), adm, check_mandatory, w_secsort)
                            Call adm_sqlline(w_sql, "s", subobjno, row1.Index, colno)
                        End If
                    Next colno
            End Select

        Next row1
        Exit Sub
oops:
        ' Errors are reported and the routine exits, leaving any remaining rows unprocessed.
        err_msg_simple(sname, Err.Description)
        Exit Sub
        Resume Next
    End Sub
End Module
