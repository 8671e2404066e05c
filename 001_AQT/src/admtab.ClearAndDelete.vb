' Clears, deletes and undeletes rows and related objects in the table-administration form, and
' sets up a few of its helper controls. Deletion uses a state kept in each grid row's Tag: rows
' tagged "new" or "error" are removed or hidden at once, while saved rows are only marked
' "deleted" (yellow, struck through) and can be restored. Clearing reloads object defaults,
' repopulates the form, then clears sub-objects, with the window-level clear running the
' per-object clear for every related-object grid.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports System.Drawing
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Syncfusion.Windows.Forms.Edit
Imports Xceed.Editors

Partial Friend Class admtab
	Inherits System.Windows.Forms.Form

    Public WithEvents pict_adv As System.Windows.Forms.Panel
    Public WithEvents _comsel_0 As System.Windows.Forms.Button
    Public WithEvents comdown As System.Windows.Forms.Button
    Public WithEvents comup As System.Windows.Forms.Button
	
    ''' <summary>
    ''' Applies the shared editor setup, then makes the control a bordered, read-only display that
    ''' is skipped by the Tab key.
    ''' </summary>
    Sub initec(ByRef ec As Syncfusion.Windows.Forms.Edit.EditControl)

        Call init_ec(ec, True, Nothing)

        With ec
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .ReadOnly = True
            .TabStop = False
        End With

    End Sub

    ''' <summary>
    ''' Fills the combo box used as the first-column editor of xgcol1 with the first-column values
    ''' of every row in xgcol_0, so entries are picked from the defined partitions; it returns early
    ''' if either grid has no columns yet.
    ''' </summary>
    Private Sub load_partition_collist()

        Try

            If xgcol_0.Columns.Count = 0 Then Exit Sub
            If xgcol1.Columns.Count = 0 Then Exit Sub

            ' The combo box is created and attached only once; later calls just refill its items.
            If PartitionList_ComboBox Is Nothing Then

                PartitionList_ComboBox = New Xceed.Editors.WinComboBox
                xgcol1.Columns(0).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(PartitionList_ComboBox)

                PartitionList_ComboBox.AllowFreeText = True
                PartitionList_ComboBox.SearchMode = Xceed.Editors.SearchMode.StartsWith

            End If

            ' Cleared before refilling so repeated calls do not duplicate entries.
            PartitionList_ComboBox.Items.Clear()

            Dim dr As DataRow
            For Each dr In xgcol_0.DataRows
                PartitionList_ComboBox.Items.Add(dr.Cells(0).Value)
            Next

        Catch ex As Exception
            Call err_msg_simple("admtab > load_partition_collist: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Places the parameter's command button 5 pixels right of its text box, e.g. a box at Left 100
    ''' with Width 200 puts the button at 305. Parameters without a button are left alone.
    ''' </summary>
    Private Sub set_commandbutton_left(ByRef admp As admparm, ByRef tx As System.Windows.Forms.TextBox)

        On Error GoTo errout

        If admp Is Nothing Then Exit Sub

        If Not admp.combutton Is Nothing Then
            admp.combutton.Left = tx.Left + tx.Width + 5
        End If

        Exit Sub
        '
errout:
        Call err_msg_simple("set_comm", Err(), "")

    End Sub

    ''' <summary>
    ''' Returns False when adm is Nothing, or in "new" mode when no table name has been entered yet
    ''' (after warning the user); otherwise True.
    ''' </summary>
    Private Function check_has_tabname() As Boolean

        Try

            If adm Is Nothing Then Exit Function

            check_has_tabname = True

            If Mode = "new" Then
                If adm.fullname = "" Then
                    MsgBox("Warning: you must specify a table name first")
                    check_has_tabname = False
                End If

                Exit Function
            End If

            Exit Function

        Catch ex As Exception
            Call err_msg_simple("admtab > check_has_tabname: ", ex.Message, "")
        End Try


    End Function

    ''' <summary>
    ''' Resets the related object held in the grid's Tag to its defaults and redisplays it,
    ''' optionally emptying the grid's rows, and hides that slot's modify and delete buttons.
    ''' </summary>
    Private Sub clear_relobject_one(ByVal xglist As GridControl, ByRef clear_relobj_list As Boolean, ByVal indexno As Integer)

        On Error GoTo errout

        Dim obj As admobj

        If xglist Is Nothing Then Exit Sub
        If xglist.Tag Is Nothing Then Exit Sub

        obj = CType(xglist.Tag, admrelobj).relobj
        If obj Is Nothing Then Exit Sub


        If clear_relobj_list Then xglist.DataRows.Clear()

        ' Defaults are loaded before populate_data so the form shows the reset values, and
        ' sub-objects are cleared afterwards.
        Call admin_get_object_defaults_obj(db, obj, True, True)
        populate_data(obj, "prop", 1, False)
        Call adm_clear_subobjects_obj(obj)

        If get_comdel(indexno).Visible Then
            ' The label is reset to "Delete" so a button left showing "Undelete" does not reappear
            ' with stale text.
            get_comdel(indexno).Text = "Delete"
            get_comdel(indexno).Visible = False
        End If
        get_commod(indexno).Visible = False


        Exit Sub
errout:
        Call err_msg_simple(ADM_TAB & "clr_relobj_one", Err.Description, "")
    End Sub

    Private Sub clear_relobjects()

        Try

            Dim jj As Short

            ' Clears the six related-object grids, indices 0 to 5, emptying each one's rows.
            For jj = 0 To 5
                Call clear_relobject_one(get_xglist(jj), True, jj)
            Next

        Catch ex As Exception
            Call err_msg_simple("admtab > clear_relobjects: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the whole window: the main object's defaults and display, its sub-objects, then every
    ''' related-object grid.
    ''' </summary>
    Private Sub clear_window_data()

        On Error GoTo errout

        Dim ii As Short

        Call admin_get_object_defaults_obj(db, adm, True, True)
        populate_data(adm, Mode, modeindex, True)

        Call adm_clear_subobjects_obj(adm)

        Call clear_relobjects()

        ' In "alt" mode the parameter change flags are reset so that no parameter is still counted
        ' as changed after the reset; the Parameters collection is 1-based.
        If Mode = "alt" Then
            For ii = 1 To adm.Parameters.Count
                CType(adm.Parameters.Item(ii), admparm).changed = False
            Next
        End If

        Exit Sub
errout:
        Call err_msg_simple(ADM_TAB & "clr_win_data", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Toggles deletion of the current column row. Unsaved rows, and every row in "new" mode, are
    ''' removed outright; saved rows flip between "deleted" and "existing".
    ''' </summary>
    Private Sub delete_col(ByRef xg As GridControl, ByVal index As Short)

        On Error GoTo errout

        Dim sx As String
        Dim txt As String
        Dim fn1 As Font
        Dim fn2 As Font
        Dim dr As DataRow

        dr = xg.CurrentRow
        txt = ""
        If dr Is Nothing Then Exit Sub

        sx = dr.Tag
        If (sx = "new") Or (sx = "error") Or (Mode = "new") Then
            dr.Remove()
            Exit Sub
        End If

        If sx = "deleted" Then
            dr.Tag = "existing"
            txt = "D"
            dr.BackColor = Color.White
            fn1 = New Font(dr.Font, FontStyle.Regular)
            dr.Font = fn1

            ' Restoring a row re-applies the mode's read-only cell rules for the column object.
            Call adm_set_readonly_onerow_xg(db, Mode, dr, colobj(index))
        ElseIf Len(colobj(index).DelSQL) > 0 Then
            dr.Tag = "deleted"
            txt = "Und"
            fn2 = New Font(dr.Font, FontStyle.Strikeout)
            dr.BackColor = Color.Yellow
            dr.Font = fn2
        End If

        ' "D" means the row was just restored, so the button offers deletion again; otherwise it
        ' offers to undo.
        If txt <> "" Then
            If txt = "D" Then
                comdelcol.Text = "Delete Column"
            Else
                comdelcol.Text = "Undelete"
            End If
        End If

        Exit Sub
errout:
        Call err_msg_simple(ADM_TAB & "delcol", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Same toggle as delete_col for sub-object rows, but unsaved rows are removed regardless of
    ''' the form's mode.
    ''' </summary>
    Private Sub delete_sub(ByRef xg As GridControl, ByRef subobj As admobj)

        On Error GoTo errout

        Dim sx As String
        Dim fn1 As System.Drawing.Font
        Dim fn2 As System.Drawing.Font
        Dim cell As Cell
        Dim dr As DataRow

        dr = xg.CurrentRow
        If dr Is Nothing Then Exit Sub

        sx = dr.Tag
        If (sx = "new") Or (sx = "error") Then
            dr.Remove()
            Exit Sub
        End If

        If sx = "deleted" Then
            dr.Tag = "existing"
            dr.BackColor = Color.White
            fn1 = New Font(dr.Font, FontStyle.Regular)
            dr.Font = fn1
            Call adm_set_readonly_onerow_xg(db, Mode, dr, subobj)

            ' After restoring, cells tagged "alt" carry pending edits, so the row is tagged "alt"
            ' and those cells are highlighted again.
            For Each cell In dr.Cells
                If cell.Tag = "alt" Then
                    dr.Tag = "alt"
                    cell.BackColor = Color.Yellow
                End If
            Next cell

            Exit Sub
        End If

        ' Marking a row deleted needs delete SQL on the sub-object; every cell is highlighted and
        ' the row ends tagged "deleted".
        If Len(subobj.DelSQL) > 0 Then
            fn2 = New Font(dr.Font, FontStyle.Strikeout)
            dr.BackColor = Color.Yellow
            dr.Font = fn2

            For Each cell In dr.Cells
                dr.Tag = "alt"
                cell.BackColor = Color.Yellow
            Next cell
            dr.Tag = "deleted"
        End If

        Exit Sub
errout:
        Call err_msg_simple(ADM_TAB & "delcol", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Toggles deletion of a related-object row. Unsaved rows are hidden rather than removed, and
    ''' selection moves to a neighbouring visible row.
    ''' </summary>
    Private Sub delete_relobj(ByRef xg As GridControl, ByRef dr As DataRow, ByRef deleterow As Boolean, ByVal comdel As System.Windows.Forms.Button, ByVal index As Short)

        On Error GoTo errout

        Dim sx As String
        Dim obj As admobj = Nothing
        Dim zz As Integer
        Dim jj As Short
        Dim fn1 As Font
        Dim fn2 As Font

        If dr Is Nothing Then Exit Sub

        sx = dr.Tag
        If (sx = "new") Or (sx = "error") Then
            ' The row's related object is reset to defaults so its unsaved values no longer show
            ' in the form.
            dr.Visible = False
            obj = CType(xg.Tag, admrelobj).relobj
            If Not obj Is Nothing Then
                Call admin_get_object_defaults_obj(db, obj, True, True)
                populate_data(obj, "prop", 1, False)
                Call adm_clear_subobjects_obj(obj)
            End If

            ' Searches forward for the nearest visible row, then backward. For example, with rows
            ' 0 to 4 and row 2 hidden, row 3 is picked if visible; if rows 3 and 4 are both
            ' hidden, row 1 is picked.
            zz = dr.Index
            For jj = zz + 1 To xg.DataRows.Count - 1
                If xg.DataRows(jj).Visible Then
                    xg.CurrentRow = xg.DataRows(jj)
                    GoTo found_row
                End If
            Next

            For jj = zz - 1 To 0 Step -1
                If xg.DataRows(jj).Visible Then
                    xg.CurrentRow = xg.DataRows(jj)
                    GoTo found_row
                End If
            Next

            ' No visible row remains, so the grid is left with no current row.
            xg.CurrentRow = Nothing

found_row:
            ' Refreshes the form for whichever row is now current.
            Call xglist_CurrentRow(xg, index)

            Exit Sub
        End If

        If sx = "deleted" Then
            dr.Tag = "existing"
            comdel.Text = "Delete"
            fn1 = New Font(dr.Font, FontStyle.Regular)
            dr.Font = fn1
            dr.BackColor = Color.White
        Else
            dr.Tag = "deleted"
            comdel.Text = "Undelete"
            fn2 = New Font(dr.Font, FontStyle.Strikeout)
            dr.Font = fn2
            dr.BackColor = Color.Yellow
        End If

        Exit Sub
errout:
        Call err_msg_simple(ADM_TAB & "del_relobj", Err.Description, "")
    End Sub

End Class
