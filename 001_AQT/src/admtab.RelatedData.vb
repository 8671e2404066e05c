Option Strict Off
Option Explicit On
Imports Xceed.Grid

Partial Friend Class admtab
    Inherits System.Windows.Forms.Form

    'This file contains forms functions for tables

    '---------------------------------------------------------------------------------------
    ' procedure : populate_relobject_list
    ' date      : 1/26/2007
    ' purpose   : Populates list of related objects
    '---------------------------------------------------------------------------------------
    '
    Private Sub populate_relobject_list(ByRef xg As GridControl, ByRef objtitle As String, ByRef get_all_data As Boolean, ByRef relobj_from As admrelobj)
        Dim numxgcols, j As Short
        Dim index As Integer
        Dim ind As Short
        'from get_sub_action
        Dim dr As DataRow
        Dim ncols, ncols_total As Integer
        Dim error_message As String
        Dim relobject As admrelobj = Nothing

        On Error GoTo err_trap

        If adm Is Nothing Then Exit Sub
        If xg Is Nothing Then Exit Sub
        relobject = xg.Tag
        If relobject Is Nothing Then Exit Sub
        ' Column 0's Tag marks the list as loaded, so a later call keeps the rows as edited;
        ' reset_relobjlist_loaded or a failed load clears it.
        If xg.Columns(0).Tag = True Then Exit Sub

        xg.Columns(0).Tag = True 'so dont try this procedure until this execution has finished
        loading_relobj_list = True
        If strRight(objtitle, 1) <> "s" Then
            tsstatmsg.Text = "Getting details of " & LCase(objtitle)
        Else
            tsstatmsg.Text = "Getting list of " & adm_get_object_title_plural(objtitle)
        End If
        If dbug Then mod_trace("adm_get_relobj", "---------->", "Get list of " & objtitle, "", "", "", "", "", "")
        ' When copying from a different entry, the list is read into the copy_adm template, so adm
        ' is left alone.
        If copy_from_diff_entry And relobj_from IsNot Nothing Then
            adm_get_relobject_list_obj(copy_from_db, copy_adm, relobj_from, tsstatmsg, comabort)
        Else
            adm_get_relobject_list_obj(copy_from_db, adm, relobject, tsstatmsg, comabort)
        End If


        '------------------------------------------------------------
        'put list of relobjects into grid
        With xg
            Dim r, c As Short
            Dim txt As String
            Dim a_dt As ODBC_ColType
            Dim col_ob As Xceed.Grid.Column
            Dim row As DataRow, cur_cell As Cell
            .DataRows.Clear()
            ncols = .Columns.Count
            ' query_results is 1-based. Result column c goes to grid cell c-1, and only while c is
            ' less than the column count. With 5 grid columns, cells 0-3 get result columns 1-4,
            ' and cell 4 is never filled from the results.
            For r = 1 To query_results_rows
                row = xg.DataRows.AddNew
                'deleted isn't relevant for newly entered or redefined object
                If Mode = "new" Or Mode = "redef" Then
                    row.Tag = "new"
                Else
                    row.Tag = "existing"
                End If

                For c = 1 To query_results_cols
                    If c < ncols Then row.Cells(c - 1).Value = query_results(r, c)
                Next c
                ' An empty Tag on cell 0 means details not loaded yet. get_relobject_data fills it
                ' with the flattened entry and then reads from that cache.
                row.Cells(0).Tag = "" 'code null for data not been gathered yet from entries
                row.EndEdit()
                row = Nothing
            Next r


            ' Without get_all_data, only the first row gets its details loaded, further down.
            If get_all_data Then
                For Each dr In xg.DataRows
                    If copy_from_diff_entry Then
                        get_relobject_data(xg, dr, True, relobj_from)
                    Else
                        get_relobject_data(xg, dr, True)
                    End If
                Next dr
            End If
            GridSetColWidth(xg, opt.maxwidthSys(db), False, -1)
        End With
        tsstatmsg.Text = format_word("object", xg.DataRows.Count, False) & " found"
        loading_relobj_list = False
        'set selection in grid to be first row
        xg.CurrentRow = Nothing
        If xg.DataRows.Count > 0 Then
            xg.CurrentRow = xg.DataRows(0)
            get_relobject_data(xg, xg.DataRows(0), False)
        End If

        ' Looks up this grid among the seven list grids. If none matches, ind stays 0 and the
        ' buttons of grid 0 are set.
        For index = 0 To 6
            If Object.Equals(xg, get_xglist(index)) Then ind = index : Exit For
        Next index
        set_relobj_buttons(xg, ind)
        Exit Sub

err_trap:
        err_msg_simple(ADM_TAB & "pop_relobj_list", Err.Description, "")
        loading_relobj_list = False
        If xg IsNot Nothing AndAlso xg.Columns.Count > 0 Then xg.Columns(0).Tag = False
        Exit Sub
        Resume Next
    End Sub

    Private Sub populate_auth_data()
        Dim obj As admobj
        Dim txt As String
        Dim ind As Short
        Dim row_i, index As Short
        Dim drow As DataRow
        Dim access As String
        Dim text_maxlen As Short
        Dim no_parms As Boolean
    End Sub

    ''' <summary>
    ''' Runs only in "alt" mode. A result counts as success only if it is exactly "OK". Any other
    ''' result leaves somethingchanged True.
    ''' </summary>
    Public Sub process_results()
        '4 possible results: OK, already exists, cannot create and obj locked in database

        'change colour to grey for entries Ok
        Dim success As Boolean
        Dim i, src_col As Short
        Dim rw1, src_row As Short
        Dim alt_col As Short
        Dim p As admparm
        Dim src_type As String
        Dim no_queries As Short
        Dim rptr As admrelobj
        Dim xg As GridControl
        Dim cell_row As CellRow
        Dim row As DataRow
        On Error GoTo err_trap
        If Mode <> "alt" Then Exit Sub
        somethingchanged = False
        For i = 1 To adm_sql_count
            success = adm_sql(i).result = "OK"
            If Not success Then somethingchanged = True
            src_type = adm_sql(i).source_type
            If src_type = "p" Then
                If success Then
                    ' source_num1 is a 1-based parameter number, used directly as the Parameters
                    ' index.
                    src_col = adm_sql(i).source_num1
                    If adm.ParmOK(src_col) Then
                        p = adm.Parameters(src_col)
                        p.changed = False
                        ' The committed value becomes the new baseline, so the parameter no longer
                        ' counts as changed.
                        p.Original_Value = p.Value
                        set_colour(p, Color.White)
                    End If
                End If
            ElseIf src_type = "s" Then
                '1 row grid; used by adm_sub_tab()
                If success Then
                    ' source_num1 is a 1-based grid number, made 0-based for get_xgcol and colobj.
                    ' source_num2 is a 0-based row. source_num3 is the 1-based column of the
                    ' altered cell, with 0 for none.
                    src_col = adm_sql(i).source_num1 - 1
                    src_row = adm_sql(i).source_num2
                    alt_col = adm_sql(i).source_num3
                    xg = get_xgcol(src_col)
                    ' A missing grid ends the processing of all remaining results, not just this
                    ' one.
                    If xg Is Nothing Then Exit Sub
                    If src_row >= 0 And src_row < xg.DataRows.Count Then
                        row = xg.DataRows(src_row)
                        If row.Tag = "new" Then
                            row.ResetBackColor()
                            row.Tag = "existing"
                            adm_set_readonly_onerow_xg(db, Mode, row, colobj(src_col))
                        ElseIf row.Tag = "deleted" Then
                            ' Deleted rows are hidden, not removed, so row positions named by
                            ' later results still match.
                            row.Visible = False
                        Else 'update altcode
                            If alt_col > 0 Then
                                row.Cells(alt_col - 1).ResetBackColor()
                                ' The cell Tag keeps the committed value as the baseline for that
                                ' cell.
                                row.Cells(alt_col - 1).Tag = row.Cells(alt_col - 1).Value
                            End If
                        End If
                    End If
                    comdelcol.Visible = False
                End If
            ElseIf src_type = "r" Then

                ' 8/1/01; new code for each relobj is associated with an xg
                ' and the relobj can be found from the index of the xg

                If success Then

                    ' source_num1 is checked as a 1-based position in adm.RelObjects, and each
                    ' related object carries its own grid.
                    src_col = adm_sql(i).source_num1
                    src_row = adm_sql(i).source_num2
                    'get the corresponding xg
                    If src_col > 0 And src_col <= adm.RelObjects.Count Then
                        rptr = adm.RelObjects(src_col)
                        xg = rptr.xg
                    Else
                        xg = Nothing
                    End If

                    If xg IsNot Nothing Then

                        If src_row >= 0 And src_row < xg.DataRows.Count Then
                            row = xg.DataRows(src_row)

                            If row.Tag = "deleted" Then
                                'might still need to refresh row
                                clear_relobject_one(xg, False, 0)
                                row.Visible = False
                            Else

                                row.Tag = "existing"
                            End If
                            ' Back colour is reset for deleted and kept rows alike.
                            row.ResetBackColor()
                        End If
                    End If

                End If
            End If
        Next i
        Exit Sub
err_trap:
        err_msg_simple(ADM_TAB & "proc_results", Err.Description, "")
    End Sub

    ''' <summary>
    ''' White on a "c" parameter is shown as LightGray. Any other colour is applied as given.
    ''' </summary>
    Private Sub set_colour(ByRef admp As admparm, ByRef colour As Color)
        Dim c1 As System.Windows.Forms.Control
        Dim ptype As String
        Try
            If admp Is Nothing Then Exit Sub

            c1 = admp.control
            If c1 Is Nothing Then Exit Sub
            ptype = admp.ParmType
            If ptype = "c" Then
                If colour = Color.White Then
                    c1.BackColor = System.Drawing.Color.LightGray
                Else
                    c1.BackColor = colour
                End If
            ElseIf ptype = "ed" Then 'e-mail address fields keep their background
            Else
                c1.BackColor = colour
            End If
        Catch ex As Exception
            err_msg_simple("admtab > set_colour: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only parameters of special type "s" or "n" are recased. All other parameters keep their
    ''' value.
    ''' </summary>
    Private Sub set_entry_case(ByRef ad As admobj, ByRef c As Short)

        'case conventions for single-line text entries = upper, lower (first letter capitalised), as is, alternating
        'input is a code: 1 = upper; 2=lower, 3=first letter capitalised, 4=as is, 5 = alternating

        Try
            For Each p As admparm In ad.Parameters
                If p.Special_Type = "s" Or p.Special_Type = "n" Then
                    'the other params are selected adm (the odbc table) &
                    'selected adm.param() for the text type maxlen
                    set_grid_value(p, docase(p.Value, c, False), modeindex, ad)
                End If
            Next p
        Catch ex As Exception
            err_msg_simple("admtab > set_entry_case: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Modify is shown only for "new" or "error" rows. Delete becomes Undelete on "deleted" rows.
    ''' Both buttons are hidden when there is no grid, no rows or no current row.
    ''' </summary>
    Private Sub set_relobj_buttons(ByVal xg As GridControl, ByRef index As Short)
        'enable buttons new and copy from relevant object grid(index) depending on
        'values in the current selected row in the grid control xg
        'called by selected_row_changed; goto_relobj_row when enter related object; pop_relobj_list
        '------------------------------------------------------------------------------------------------
        Dim row As DataRow
        Dim state As String
        On Error GoTo err_trap
        If xg Is Nothing Then
        ElseIf xg.DataRows.Count < 1 Then
        Else
            row = xg.CurrentRow
            If row Is Nothing Then
            Else

                state = row.Tag

                If state = "new" Or state = "error" Then
                    get_commod(index).Visible = True
                Else
                    get_commod(index).Visible = False
                End If
                If state = "deleted" Then
                    get_comdel(index).Text = "Undelete"
                Else
                    get_comdel(index).Text = "Delete"
                End If
                get_comdel(index).Visible = True
                Exit Sub
            End If
        End If
        get_comdel(index).Visible = False
        get_commod(index).Visible = False
        Exit Sub
err_trap:
        err_msg_simple("set_relobj_buttons", Err.Description, "")
        Exit Sub
        Resume Next
    End Sub

    Private Sub set_type_na(ByVal dr As CellRow, ByRef Mode As String)
        'called by grid_values_after_kill_focus()
        'set len col to n/a if not char/numeric
        'also scale col
        Dim x As ODBC_ColType
        Dim cv As Cell
        Dim type_cell, d_val As Xceed.Grid.Cell
        Dim type_val As String
        Dim new_value As Object
        Dim row As CellRow
        Try
            ' A column number of 0 means the column was not located. A type, length or scale
            ' column at position 0 therefore turns this off.
            If type_col = 0 Or len_col = 0 Or scale_col = 0 Then Exit Sub
            Dim odbc_t As String

            'could probably be simplified


            type_cell = dr.Cells(type_col)

            type_val = type_cell.Value

            x = get_column_typeno(db.db_group, type_val) 'gets no. in Typelist

            'put back in typeval to get rid fo exceed change of case
            type_cell.Value = type_val


            'set len col to n/a if type invalid

            If x Is Nothing Then

                dr.Cells(len_col).ReadOnly = False

                dr.Cells(scale_col).ReadOnly = False
                dr.Cells(len_col).CanBeCurrent = True

                dr.Cells(scale_col).CanBeCurrent = True
            Else

                If Not x.has_length Then

                    ' The length is cleared and locked, and shows "n/a" for types without a
                    ' length.
                    dr.Cells(len_col).Value = Nothing
                    dr.Cells(len_col).ReadOnly = True
                    dr.Cells(len_col).CanBeCurrent = False
                    dr.Cells(len_col).NullText = "n/a"
                Else

                    dr.Cells(len_col).ReadOnly = False
                    dr.Cells(len_col).CanBeCurrent = True
                    dr.Cells(len_col).NullText = Nothing
                End If
                If Not x.has_scale Then
                    'scale has to be numeric or blank
                    dr.Cells(scale_col).Value = Nothing
                    dr.Cells(scale_col).ReadOnly = True
                    dr.Cells(scale_col).CanBeCurrent = False
                    dr.Cells(scale_col).NullText = "n/a"
                Else

                    dr.Cells(scale_col).ReadOnly = False
                    ' An empty scale gets 0, as text when the grid column is of type "s",
                    ' otherwise as a number.
                    If dr.Cells(scale_col).Value = Nothing Then
                        If grid_get_coltype(xgcol_0.Columns(scale_col)) = "s" Then
                            dr.Cells(scale_col).Value = "0"
                        Else
                            dr.Cells(scale_col).Value = 0
                        End If
                    End If

                    dr.Cells(scale_col).CanBeCurrent = True


                    dr.Cells(scale_col).NullText = Nothing
                End If

            End If
        Catch ex As Exception
            err_msg_simple("admtab > set_type_na: ", ex.Message, "")
        End Try
    End Sub

    Private Sub setup_auth()
    End Sub

    Private Sub get_relobject_data(ByRef xg As GridControl, ByRef dr As DataRow, ByRef copy_data As Boolean, Optional ByRef relobj_from As admrelobj = Nothing)

        'populates a relationship object from database
        Dim obj As admobj

        Dim needed_number As Short
        Dim actnum, parmcol, index, numrows As Short
        Dim c1 As Short
        Dim new_value As String
        Dim other_col, datanum As Short
        Dim rel_obj As admrelobj
        Dim ba As Boolean
        Dim rel_obj_from As admobj
        Dim relobj_action_no As Short
        Dim gotdata As Boolean
        On Error GoTo err_trap
        ' Fetches details only in "prop" or "alt" mode or when copying. Otherwise it only shows
        ' what is cached in cell 0's Tag.
        If dr Is Nothing Then Exit Sub
        rel_obj = xg.Tag
        obj = rel_obj.relobj
        relobj_action_no = rel_obj.obj_action_number

        If obj Is Nothing Then Exit Sub

        If Mode = "prop" Or Mode = "alt" Or copy_data Then
            ' An empty Tag means not fetched yet. Once filled, later visits to the row skip the
            ' database.
            If dr.Cells(0).Tag = "" Then
                tsstatmsg.Text = "Getting details of " & LCase(obj.objname)
                'copy values stored in cols to first 4 obj parms

                For parmcol = 1 To minI(4, xg.Columns.Count)

                    ' rel_obj(parmcol) is the 1-based grid column feeding key parameter parmcol,
                    ' and 0 means none. If it is 3, parameter parmcol takes cell 2. Null cells
                    ' become "".
                    needed_number = rel_obj(parmcol)
                    If needed_number > 0 Then

                        obj(parmcol) = dr.Cells(needed_number - 1).Value
                        If obj(parmcol) Is Nothing Then obj(parmcol) = ""
                    End If
                Next parmcol

                'get queries
                If obj.queries.Count > 0 Then
                    Dim q As admquery
                    q = obj.queries(1)

                    If dbug Then mod_trace("adm_get_relobject_data", "---------->", ss.TabPages(ss.SelectedIndex).Text, q(1) & " " & q(2) & " " & q(3) & " " & q(4), "", "", "", "", "")

                End If
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                gotdata = True
                ' Copying from another entry reads into the source object first and then copies
                ' into obj. gotdata is cleared, so obj is not read a second time.
                If copy_from_diff_entry And relobj_from IsNot Nothing Then
                    'copy from different entry or database or adm
                    'copyfrom will always clear the obj and its subobjects
                    'first copy fromtable name into own temp object to make sure all select values entered
                    rel_obj_from = relobj_from.relobj

                    If rel_obj_from IsNot Nothing Then
                        For parmcol = 1 To 4

                            needed_number = relobj_from(parmcol) 'target
                            If needed_number > 0 Then new_value = dr.Cells(needed_number - 1).Value Else new_value = ""
                            If new_value Is Nothing Then new_value = ""
                            rel_obj_from(parmcol) = new_value 'target
                        Next parmcol

                        adm_get_object_values_obj(copy_from_db, rel_obj_from, tsstatmsg, comabort, True, False, True, "", False, False)

                        adm_copy_entry_obj(copy_from_db, db, rel_obj_from, obj, "")

                        gotdata = False
                    End If
                End If
                If gotdata Then
                    adm_get_object_values_obj(copy_from_db, obj, tsstatmsg, comabort, True, False, True, "", False, False)
                End If
                adm_populate_subobjects_obj(db, obj, "prop")
                System.Windows.Forms.Cursor.Current = Cursors.Default
                tsstatmsg.Text = ""

                ' The flattened entry is cached in cell 0's Tag. It is what is unflattened below
                ' and what later visits reuse.
                dr.Cells(0).Tag = flatten_entry_obj(obj, db, Mode)




            End If

        End If

        unflatten_entry_obj(obj, dr.Cells(0).Tag, True)

        populate_data(obj, "prop", 1, False)

        Exit Sub
err_trap:
        err_msg_simple(ADM_TAB & "get_relobj_data", Err.Description, "")
        Exit Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Each column's Tag holds the parameter number as text. Non-numeric text gives 0, and ParmOK
    ''' guards the lookup. Empty defaults leave the cell as it is, and only the current row is
    ''' touched.
    ''' </summary>
    Private Sub set_grid_defaults(ByRef xg As GridControl, ByRef ad As admobj)
        'puts the parameter default values into the current row of the grid
        Dim row As DataRow
        Dim col, parmno As Short
        On Error GoTo err_trap
        row = xg.CurrentRow
        If row Is Nothing Then Exit Sub
        For col = 1 To xg.Columns.Count
            parmno = CShort(Val(xg.Columns(col - 1).Tag))
            If ad.ParmOK(parmno) Then
                If ad.Parameters(parmno).DefaultVal <> "" Then
                    row.Cells(col - 1).Value = ad.Parameters(parmno).DefaultVal
                End If
            End If
        Next col
        Exit Sub
err_trap:
        err_msg_simple(ADM_TAB & "set_grid_defaults", Err.Description, "")
    End Sub

End Class
