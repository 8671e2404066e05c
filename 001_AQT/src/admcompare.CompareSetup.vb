' Prepares a side-by-side comparison of two object definitions, adm(0) and adm(1), and shows the
' results in the form's grids. The option loader builds compare_objects_list in a fixed order: the
' root object, then each sub-object and relationship of adm(0) that has a same-named counterpart
' in adm(1). It mirrors that list into the lstcomp checklist and then links every parameter to its
' counterpart through set_compare_xref. Other routines move saved options to and from the
' controls, lay out the results, sub-object and detail grids, and draw packed parameter records as
' grid rows. The database combo handler must resolve db(1), dbg(1) and action_number(1) before the
' options are reloaded.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Interop
Imports Xceed.Grid
Partial Friend Class admcompare
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' xgresults holds one row per compared pair: two name columns, then one status column per
    ''' checked compare item. xgsub has sub-object pair columns, and xgdetail shows parameter values
    ''' side by side.
    ''' </summary>
    Private WithEvents xgresults As GridControl
    Private WithEvents xgsub As GridControl
    Private WithEvents xgdetail As GridControl

    ' load_compare_options: object was just selected, get comparison defaults

    Private Sub old_load_compare_options()

        ' Rebuilds compare_objects_list from scratch on every call, so a successful run puts the
        ' root object at collection position 1.
        Dim relobj As admrelobj
        Dim rel_adm As admobj
        Dim subobj As admobj
        Dim sr As admsubobj
        Dim compare_obj As compare_obj_type
        Dim i, j As Integer
        Dim ix As Short
        Dim obj_name As String
        Dim pe As System.Collections.IEnumerator
        Dim re As System.Collections.IEnumerator

        Try

            ' The exit comes before the list is reset, so with no adm(0) the previous
            ' compare_objects_list stays in place.
            If adm(0) Is Nothing Then Exit Sub
            compare_objects_list = New Collection 'compare_obj_type

            '***** load the admarray(1) element if not loaded yet *****

            If (dbg(1) IsNot Nothing) And Not dbg(1) Is old_dbg Then
                ' adm(1) is rebuilt only when dbg(1) differs from old_dbg, which records the
                ' dbg(1) value adm(1) was last built from.
                If old_dbg IsNot Nothing Then adm(1) = Nothing
                old_dbg = dbg(1)
                adm(1) = New admobj
                If Not adm(1).get_parms(dbg(1), db(1), action_number(1), True, False, True, True, 0, True) Then
                    ' Both are cleared on failure, so the next call retries the load instead of
                    ' treating dbg(1) as already done.
                    adm(1) = Nothing : old_dbg = Nothing
                    MsgBox("AQT admin component cannot find the definition of object " & objname & """ in " & db(1).Name) : Exit Sub
                End If
            End If

            ' adm(1) can still be Nothing here if dbg(1) was never set.
            If adm(1) Is Nothing Then Exit Sub

            ''''' Build list of objects to compare ''''''

            '  Add/update the root object
            compare_obj = New compare_obj_type
            compare_objects_list.Add(compare_obj)
            compare_obj.title = docase(disp_objname, 3)
            compare_obj.type = "obj"
            compare_obj.obj = adm(0)
            ' The root entry is always checked by default.
            compare_obj.Do_Compare = True

            '  Add/update sub-objects with the same name
            pe = adm(0).SubObjects.GetEnumerator
            Do While pe.MoveNext
                sr = pe.Current
                ' Sub-objects flagged "n" are skipped before the reset below, so they keep
                ' whatever compare_to_subobjno they had before.
                If sr.compare_this = "n" Then GoTo nextsub
                subobj = sr.subobj
                sr.compare_to_subobjno = 0
                If Not subobj Is Nothing Then
                    obj_name = sr.obj_name
                    ' The search is linear, case-insensitive and 1-based, and the first match
                    ' wins, so duplicate names in adm(1) all map to the earliest one.
                    For i = 1 To adm(1).SubObjects.Count
                        If StrComp(obj_name, adm(1).SubObjects.Item(i).obj_name, CompareMethod.Text) = 0 Then
                            sr.compare_to_subobjno = i
                            GoTo foundsub
                        End If
                    Next i
                    ' Without a match, compare_to_subobjno stays 0 and no list entry is made;
                    ' set_compare_xref later zeroes this sub-object's parameter links.
                    GoTo nextsub
foundsub:
                    compare_obj = New compare_obj_type
                    compare_objects_list.Add(compare_obj)
                    compare_obj.title = subobj.title
                    compare_obj.type = "sub"
                    compare_obj.obj = subobj
                    ' The default check state comes from the sub-object's own compare_this, not
                    ' from the flag tested on sr.
                    compare_obj.Do_Compare = subobj.compare_this
                End If
nextsub:
            Loop

            '  Add/update relationships of the same type (and if asked also the non-default ones)
            re = adm(0).RelObjects.GetEnumerator
            Do While re.MoveNext
                relobj = re.Current
                ' As with sub-objects, excluded relationships keep their previous compare_to_relno
                ' because the reset follows this test.
                If relobj.compare_this = False Then GoTo nextrel
                relobj.compare_to_relno = 0
                ' Unnamed relationships are never matched.
                If relobj.obj_name = "" Then GoTo nextrel
                For j = 1 To adm(1).RelObjects.Count
                    If StrComp(relobj.obj_name, adm(1).RelObjects.Item(j).obj_name, CompareMethod.Text) = 0 Then
                        relobj.compare_to_relno = j
                        GoTo foundrel
                    End If
                Next j
                GoTo nextrel
foundrel:
                ' Under the default configuration, fk and index relationships are dropped from the
                ' list when the first database lacks that support. Their compare_to_relno is
                ' already set, so set_compare_xref still links their parameters.
                If dbg(0).actions.default_cfg Then
                    If relobj.obj_name = "fk" And db(0).supports_SQLForeignKeys = False Then GoTo nextrel
                End If
                If dbg(0).actions.default_cfg Then
                    If relobj.obj_name = "index" And db(0).supports_SQLStatistics = False Then GoTo nextrel
                End If
                rel_adm = relobj.relobj
                If Not rel_adm Is Nothing Then
                    compare_obj = New compare_obj_type
                    compare_objects_list.Add(compare_obj)
                    compare_obj.title = rel_adm.objname
                    compare_obj.type = "rel"
                    compare_obj.obj = rel_adm
                    compare_obj.Do_Compare = rel_adm.compare_this
                End If
nextrel:
            Loop

            '  Next load the list control with the compare items
            lstcomp.Items.Clear()
            If adm(0) Is Nothing Then Exit Sub              'could not open
            ' Collection positions start at 1 while checklist indexes start at 0, so list position
            ' ix becomes checklist item ix - 1.
            For ix = 1 To compare_objects_list.Count
                compare_obj = compare_objects_list(ix)
                lstcomp.Items.Add((compare_obj.title))
                lstcomp.SetItemChecked(lstcomp.Items.Count - 1, compare_obj.Do_Compare)
            Next ix

            ' for compcol - identifies fields in 2 objects
            set_compare_xref(adm(0), adm(1))

            ' Selects the first item so a selection always exists when the list is non-empty.
            If lstcomp.Items.Count > 0 Then lstcomp.SelectedIndex = 0

        Catch ex As Exception
            err_msg_simple("admcompare > load_compare_options: ", ex.Message)
        End Try

    End Sub
    ' load/save objcomp for options reporting
    Private Sub load_options(ByVal objcomp_options As aqtobjcomp)
        Try
            ' Copies each stored option into its control; set_options reads them back through
            ' SaveScreenVarsToObjcomp.
            chkcols.Checked = objcomp_options.compcols_by_name
            chkcase.Checked = objcomp_options.ignorecase
            txtfname.Text = objcomp_options.report_filename
            fprpt.Checked = objcomp_options.do_report
            chkrptd.Checked = objcomp_options.detailed_report
            chkrptdiffs.Checked = objcomp_options.report_only_diffs
            chkrpts.Checked = objcomp_options.show_report
            ' The three resync radio buttons encode two flags: no resync selects optresync1,
            ' resync with resync_schema1 selects optresync2, and resync without it selects
            ' optresync3.
            If objcomp_options.gen_resync = True Then
                If objcomp_options.resync_schema1 = True Then
                    optresync2.Checked = True
                Else
                    optresync3.Checked = True
                End If
            Else
                optresync1.Checked = True
            End If
            txtresync.Text = objcomp_options.resync_file
            chkresyncC.Checked = objcomp_options.resync_create
            chkresyncD.Checked = objcomp_options.resync_drop
            ' resync_show_file is used directly as a combo index. A value outside the item range
            ' throws and is reported by the Catch.
            cmbresync.SelectedIndex = objcomp_options.resync_show_file
        Catch ex As Exception
            err_msg_simple("admcompare > load_options: ", ex.Message)
        End Try
    End Sub
    Private Sub set_options(ByVal objcomp As aqtobjcomp)
        Try
            ' The controls are copied into objcomp first, so the persisted string reflects the
            ' screen and not older values.
            SaveScreenVarsToObjcomp(objcomp)
            Save_Setting("Options", "Objcomp", objcomp.SaveSettings(False))
        Catch ex As Exception
            err_msg_simple("admcompare > set_options: ", ex.Message)
        End Try
    End Sub

    ' set_compare_xref: Sets the compare_to_objno and all the parameters compare_to_paramno
    ' within them - will be used for comparing
    Private Sub set_compare_xref(ByRef admob As admobj, ByRef admob_to As admobj)
        Dim adm_rel As admrelobj
        Dim adm_rel_to As admobj
        Dim adm_sub As admsubobj
        Dim adm_sub_to As admobj
        Dim comparetono As Short

        Try
            If admob Is Nothing Or admob_to Is Nothing Then Exit Sub

            Dim se As System.Collections.IEnumerator   ' subobjs
            Dim re As System.Collections.IEnumerator   ' relobjs

            '   Cycle on all the subojects to compare
            '   Set the number of the object it will be compared to (in adm_to(1))
            set_compare_xref_one(admob, admob_to)             ' the root object

            se = admob.SubObjects.GetEnumerator
            Do While se.MoveNext
                adm_sub = se.Current
                comparetono = adm_sub.compare_to_subobjno
                ' The stored number is range-checked against admob_to. For example, 0 (no match)
                ' or a number beyond the count gives Nothing, which makes set_compare_xref_one
                ' zero that object's parameter links.
                If comparetono >= 1 And comparetono <= admob_to.SubObjects.Count Then
                    adm_sub_to = admob_to.SubObjects.Item(comparetono).subobj
                Else
                    adm_sub_to = Nothing
                End If
                ' adm_sub.subobj may be Nothing; set_compare_xref_one returns at once in that
                ' case.
                set_compare_xref_one(adm_sub.subobj, adm_sub_to)     ' the subobjs
            Loop

            '   Cycle on all the relationships to compare
            '   Set the number of the object it will be compared to (in adm_to(1))
            re = admob.RelObjects.GetEnumerator
            Do While re.MoveNext
                adm_rel = re.Current
                comparetono = adm_rel.compare_to_relno
                If comparetono >= 1 And comparetono <= admob_to.RelObjects.Count Then
                    adm_rel_to = admob_to.RelObjects.Item(comparetono).relobj
                Else
                    adm_rel_to = Nothing
                End If
                set_compare_xref_one(adm_rel.relobj, adm_rel_to)   ' the relationship objs
            Loop

        Catch ex As Exception
            err_msg_simple("admcompare > set_compare_xref: ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the parameters in enumeration order and counts them from 1. Each one gets
    ''' compare_to_parmno from a lookup by id in the counterpart object, which also receives its
    ''' position i.
    ''' </summary>
    Private Sub set_compare_xref_one(ByRef admob As admobj, ByRef admob_xref As admobj)
        Dim parm1 As admparm
        Dim i As Short
        Dim pe As System.Collections.IEnumerator

        Try
            If admob Is Nothing Then Exit Sub
            i = 0
            pe = admob.Parameters.GetEnumerator
            Do While pe.MoveNext
                parm1 = pe.Current
                i = i + 1
                If admob_xref Is Nothing Then
                    ' Without a counterpart object every parameter link becomes 0.
                    parm1.compare_to_parmno = 0
                Else
                    parm1.compare_to_parmno = adm_get_parm_from_name_obj(admob_xref, parm1.id, i)
                End If
            Loop
        Catch ex As Exception
            err_msg_simple("admcompare > set_compare_xref_one: ", ex.Message)
        End Try
    End Sub
    Private Sub set_result_unused(ByRef name1 As String, ByRef name2 As String)
        Dim compare_result_isok As String
        Dim report_detail_line As String
        Dim adm As admobj
        Dim row_num, i As Integer
        Dim compare_obj As compare_obj_type
        Dim sval As String

        Try
            compare_result_isok = ""
            report_detail_line = ""
            ' The loading flag stays raised for the whole fill and is lowered after the last cell.
            xgresultsLoading = True

            '  find last row - if file already has a compare row
            '  if not create new row - change if list is empty
            row_num = xgresults.DataRows.Count
            CType(xgresults.DataRows.AddNew, CellRow).EndEdit()

            CType(xgresults.DataRows(row_num), CellRow).Cells(0).Value = name1
            CType(xgresults.DataRows(row_num), CellRow).Cells(1).Value = name2

            i = 2
            For Each compare_obj In compare_objects_list
                If compare_obj.Do_Compare Then
                    ' i is raised before it is used, so the first checked item writes cell 2 and
                    ' the k-th writes cell k + 1. This matches setup_results, which adds a column
                    ' only for items with Do_Compare.
                    i = i + 1
                    adm = compare_obj.obj
                    sval = adm.Compare_OK
                    ' Compare_OK "0", "1" and "2" map to ok, notok and zero. split_two then
                    ' receives Compare_Result split on CRLF, and the final status is stored in the
                    ' cell Tag, not its Value.
                    If sval = "0" Then
                        compare_result_isok = "ok"
                    ElseIf sval = "1" Then
                        compare_result_isok = "notok"
                    ElseIf sval = "2" Then
                        compare_result_isok = "zero"
                    End If
                    split_two(adm.Compare_Result, vbCrLf, report_detail_line, compare_result_isok, True)
                    CType(xgresults.DataRows(row_num), CellRow).Cells(i - 1).Tag = compare_result_isok
                End If
            Next
            xgresultsLoading = False
            ' select the first result cell
            xgresults.CurrentCell = CType(xgresults.DataRows(0), CellRow).Cells(2)
        Catch ex As Exception
            err_msg_simple("admcompare > set_result: ", ex.Message)
        End Try
    End Sub
    Private Sub setup_grid()
        Try
            grid_setup_xg(xgdetail, True, True, "simple")
            ' Four columns for parameter name, both values and a status; show_parm_values fills
            ' the fourth with a bitmap.
            grid_setcols_xg(xgdetail, "Parameter,Value1,Value2,OK?", "100,100,100,30", False, "s,s,s,p")
        Catch ex As Exception
            err_msg_simple("admcompare > setup_grid: ", ex.Message)
        End Try
    End Sub
    'create results columns
    Private Sub setup_results()
        Dim col As String
        Dim sql_result As String
        Dim ixd As Short
        Dim compare_obj As compare_obj_type
        Dim ix As Short
        Try
            ' Rows and columns are both cleared because the set of columns depends on which items
            ' are currently checked.
            xgresults.DataRows.Clear()
            xgresults.Columns.Clear()

            grid_setup_xg(xgresults, True, True, "simple")
            ' the first 2 columns are the DB names
            For ixd = 0 To 1
                ' In schema mode the header is the schema text, or "All" plus the plural object
                ' name, followed by " in " and the database name. Otherwise it is the object title
                ' followed by 1 or 2.
                If schemamode Then
                    If has_schema Then
                        sql_result = txtschema(ixd).Text
                    Else
                        sql_result = "All " & objname_plural
                    End If
                    col = sql_result & " in " & db(ixd).Name
                Else
                    col = docase(disp_objname, 3) & (ixd + 1)
                End If
                col = col
                grid_setcols_xg(xgresults, col, "200", False, , , , True, , True)
            Next ixd

            ' the remaining columns are the objects picked for comparison
            For ix = 1 To compare_objects_list.Count
                compare_obj = compare_objects_list(ix)
                If compare_obj.Do_Compare Then
                    grid_setcols_xg(xgresults, compare_obj.title, "60", False, "p", , , True, , True)
                    ' The Tag keeps the item's collection position, because unchecked items get no
                    ' column. For example, if item 2 is unchecked, the third column is tagged 3.
                    CType(xgresults.Columns(compare_obj.title), GridElement).Tag = ix
                End If
            Next ix
        Catch ex As Exception
            err_msg_simple("admcompare > setup_results: ", ex.Message)
        End Try
    End Sub
    Private Sub setup_xgsub(ByRef subobjname As String)
        Try
            ' Does nothing while another grid fill has gridLoading set.
            If gridLoading = True Then Exit Sub
            xgsub.DataRows.Clear()
            xgsub.Columns.Clear()
            grid_setup_xg(xgsub, True, True, "simple")
            ' Headers are built from the name passed in. For example, "Column" gives Column1,
            ' Column2, OK? and Differences.
            grid_setcols_xg(xgsub, subobjname & "1," & subobjname & "2,OK?,Differences", "160,160,40,100", False, "s,s,p", "t,t,t,t", "f,t,t,t", True)
        Catch ex As Exception
            err_msg_simple("admcompare > setup_xgsub: ", ex.Message)
        End Try
    End Sub
    Private Sub show_parm_values(ByRef s As String)
        Dim j As Short
        Dim line(5) As String
        Dim rowx As Xceed.Grid.DataRow

        Try
            ' Clears the field buffer once; it is then reused for every record.
            init_array(line)
            ' s holds records ended by Chr(3), each split by Chr(4) into fields: 1 parameter, 2 and 3
            ' the two values, 5 the status. At most 1000 entries are read.
            words_count = splitup_line_simple(s, Chr(3), 1000, words, True, False, False, False, "", False, False)
            xgdetail.DataRows.Clear()
            ' The grid is hidden while rows are added and shown again afterwards, so it is not
            ' redrawn for each row.
            xgdetail.Visible = False

            For j = 1 To words_count
                splitup_line_simple(words(j), Chr(4), 5, line, True, True, False, False, "", False, False)
                rowx = xgdetail.DataRows.AddNew
                gridLoading = True
                ' Field 4 of each record is not shown; field 5 is turned into the status image.
                CType(rowx, CellRow).Cells(0).Value = line(1)
                CType(rowx, CellRow).Cells(1).Value = line(2)
                CType(rowx, CellRow).Cells(2).Value = line(3)
                CType(rowx, CellRow).Cells(3).Value = get_image_for_status(line(5))
                CType(rowx, CellRow).EndEdit()
                rowx = Nothing
            Next j
            xgdetail.Visible = True

            ' gridLoading is set on every row inside the loop and cleared once after it.
            gridLoading = False
        Catch ex As Exception
            err_msg_simple("admcompare > show_parm_values: ", ex.Message)
        End Try
    End Sub
    Private Function get_image_for_status(ByVal status As String) As System.Drawing.Bitmap
        ' Any unrecognised status, including "zero" or an empty string, gets the neutral BMnormal
        ' image.
        Select Case status
            Case "ok"
                Return bmok
            Case "notok"
                Return BMnotok
            Case "notcomp"
                Return BMnotcomp
            Case Else
                Return BMnormal
        End Select
    End Function
#Region "Events"
    Private Sub cmbdbs_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.TextChanged
        Try
            ' If the combo text matches no database, dbg(1) is cleared so the option loader will
            ' not rebuild adm(1).
            db(1) = Databases.GetComboItem(cmbdbs)
            If db(1) Is Nothing Then dbg(1) = Nothing : Exit Sub
            dbg(1) = db(1).db_group
            action_number(1) = adm_get_action_for_obj(db(1), dbg(1), objname)
            ' With no action for this object in the chosen database, the resync description and
            ' compare options are not refreshed.
            If action_number(1) = 0 Then MsgBox("AQT admin component cannot find definition of object " & objname & " in database " & cmbdbs.Text) : Exit Sub
            SetResyncDesc()
            load_compare_options()
        Catch ex As Exception
            err_msg_simple("admcompare > show_parm_values: ", ex.Message)
        End Try
    End Sub
    Private Sub cmbdbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.SelectedIndexChanged
        ' A selection change goes through the same path as typed text.
        cmbdbs_TextChanged(cmbdbs, New System.EventArgs())
    End Sub
    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        ' The click only raises both abort flags and stops nothing by itself.
        abort = True : abort2 = True
    End Sub
    Private Sub comclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comclose.Click
        Me.Close()
    End Sub
#End Region
End Class
