' Handles user events on the admsing form: the editor's toolbar and menus, the column-picker grids
' and the datasheet grids. Toolbar, context menu and drop-down clicks all go through item_clicked,
' which lets edit_item_clicked act first and then refreshes the find-next, undo/redo and
' line-number states. Datasheet edits happen in two steps: each BeginningEdit handler calls
' cell_value_before_edit to store the row, column and old value in form fields, and the matching
' CellValueChanged handler calls cell_value_changed, which compares the new value with that stored
' value to mark the row. While comaddcol_Click fills a new row it sets xg_loading, which makes
' cell_value_changed return without acting. The up/down buttons for every grid reorder rows
' through moveupdown, which swaps cell values and tags instead of moving row objects.
Imports System.Windows.Forms.DataGrid
Imports Microsoft.VisualBasic.Compatibility
Imports System.io
Imports SecUtils
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Syncfusion.Windows.Forms.Edit
Imports System.Drawing.Printing
Imports System.diagnostics
Imports Xceed.Grid
Imports System.ComponentModel

Partial Friend Class admsing
	Inherits System.Windows.Forms.Form
    Private Sub picttext_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picttext.Resize
    End Sub

    Private Sub ss_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ss.SelectedIndexChanged
        Static selindex As Short = ss.SelectedIndex
        selindex = ss.SelectedIndex

        ' The grid panel's visibility follows the grid that getcurrentxg returns for the tab just
        ' selected, and the layout is then recalculated.
        pnlgrid.Visible = getcurrentxg.Visible
        do_resize()

    End Sub
    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles statm.Click
        ' Only status texts longer than 30 characters open a message box on click; a click on a
        ' shorter text does nothing.
        If Len(statm.Text) > 30 Then msg_box(statm.Text, dbamdi)
    End Sub

    Private Sub sv_DocModifiedChange(ByVal Modified As Boolean)
        ' Set Undo/Redo control

        set_undoredo()

    End Sub

    Private Sub sv_KeyDown(ByRef KeyCode As Short, ByRef Shift As Integer)
    End Sub

    Private Sub sv_MouseDown(ByRef Buttons As Short, ByRef Shift As Short, ByRef x As Integer, ByRef y As Integer)

        If Buttons <> 2 Then Exit Sub

    End Sub

    Private Sub txt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim index As Short

        Dim txt As System.Windows.Forms.TextBox
        txt = eventSender

        ' The sender's Tag holds the parameter index. Val turns a non-numeric tag into 0.
        index = Val(txt.Tag)
        ' The box is resized to fit its text, up to maxtxtwidth, before the value is stored, so
        ' the command button placed below is positioned against the new width.
        txt.Width = setwidth(txt.Text, maxtxtwidth)
        change_value(index, txt.Text)

        ' The command button is repositioned only when ParmOK accepts the index.
        If adm.ParmOK(index) Then set_commandbutton_left(adm.Parameters(index), txt)

    End Sub
    Private Sub txt_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim txt As System.Windows.Forms.TextBox

        txt = eventSender

        If txt.ReadOnly Then Exit Sub


        ' The text goes to the detail dialog through the shared txtdetail field. Whatever that
        ' field holds after the modal dialog closes is copied back, and this also raises
        ' txt_TextChanged.
        txtdetail = txt.Text
        dbatxtdetail.ShowDialog()
        txt.Text = txtdetail

    End Sub
   
    Private Sub ec_CursorPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.CursorPositionChanged
        ' Cursor moves in a hidden editor are ignored, so the status line tracks only the visible
        ' editor.
        If Not ec.Visible Then Exit Sub
        CursorPositionChanged(ec, statline, False)
    End Sub

    Private Sub ec_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.Enter
        ' The Edit menu appears only while the editor has focus. ec_Leave hides it again.
        menedit.Visible = True


    End Sub

    Private Sub tsed_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsed.ItemClicked
        item_clicked(e.ClickedItem.Name)
    End Sub

    ''' <summary>
    ''' Shared dispatcher for toolbar, context-menu and drop-down items. Locally handled names run
    ''' only when edit_item_clicked returns False. Unknown names are reported only when philc is
    ''' set. Exceptions are shown with err_msg_simple and are not rethrown.
    ''' </summary>
    Public Overloads Sub item_clicked(ByVal itemname As String)
        Try
            ' The toolbar's "abort" button is passed to the editor helper together with comabort.
            Dim but As ToolStripButton = tsed.Items("abort")
            If Not edit_item_clicked(db, ec, itemname, statm, comabort, but) Then
                Select Case itemname
                    Case "open"
                        menopen_Click(menopen, New System.EventArgs)
                    Case "save"
                        mensave_Click(mensave, New System.EventArgs)
                    Case "abort"
                        ' Sets only the form-level abort flag. Unlike comabort_Click, it does not
                        ' call AbortQuery.
                        abort = True

                    Case Else
                        If philc Then MsgBox("Unknown item: " & itemname)
                End Select
            End If
            ' Runs after every item, handled or not. Find-next becomes enabled only when a search
            ' text exists. For example, after a search for "abc" it is on; with an empty search
            ' text it is off.
            Dim b As Boolean = ec.FindControl.SearchText <> ""
            men_setenab(menedfind(1), b)
            butt_setenabled(tsed, "findnext", b)
            set_undoredo()

            men_setchecked(menline, ec.ShowLineNumbers)


        Catch ex As Exception
            err_msg_simple("admsing.item_clicked", ex.Message)
        End Try
    End Sub

    Private Sub sctext_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles sctext.Resize
        ' Both a size change and a splitter drag end in the same layout routine.
        resize_sc()
    End Sub
    Private Sub sctext_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles sctext.SplitterMoved
        resize_sc()
    End Sub
    Private Sub xgcols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgcols.Click
        On Error GoTo err
        Dim ls1, ls2 As String
        ls1 = ""
        Dim lt As String
        ls2 = ""
        lt = ""
        Dim ln, lc As Integer
        ln = 0
        lc = 0
        Dim lci, ind As Integer
        lci = 0
        ind = 0

        ' Column names are inserted only while a constraint or trigger is displayed. Clicks in
        ' other displays do nothing.
        If constraint_display Or trigger_display Then
            lt = ec.CurrentLineText
            ' Mid is 1-based, so the character checked is at position CurrentColumn-1. Example:
            ' line "x=y" with CurrentColumn 4 gives lci 3 and the character "y", which needs a
            ' separating space. When lci is 0, no character is checked and no space is added.
            lci = ec.CurrentColumn - 1
            ls2 = ""
            If lci > 0 Then
                ls1 = Mid(lt, lci, 1)

                ' The characters that need no space before the name are space, line feed, comma,
                ' period, "(" and "=". A tab is not in this list, so a space is still added after
                ' it.
                If ls1 <> " " And ls1 <> vbLf And ls1 <> "," And ls1 <> "." And ls1 <> "(" And ls1 <> "=" Then ls2 = " "

            End If
            ' The name is formatted by format_col_name before insertion. Focus goes back to the
            ' editor so typing can continue at that spot.
            ls1 = ls2 & format_col_name(db, xgcols.CurrentCell.Value)
            ec.InsertText(ec.CurrentLine, ec.CurrentColumn, ls1)
            ec.Focus()
        End If
        Exit Sub

err:
        err_msg_simple("sgcols_cl", Err.Description)
    End Sub

    Private Sub xgcols_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols.CurrentRowChanged


        On Error GoTo err

        If xgcols.CurrentRow Is Nothing Then Exit Sub
        ' The grid row index is 0-based. show_col_info2 receives it plus one.
        Dim ind As Short = CType(xgcols.CurrentRow, DataRow).Index

        ' In link mode, moving through rows does not update the column information.
        If link_mode Then Exit Sub

        show_col_info2(statm, slotno, ind + 1)


        Exit Sub

err:
        err_msg_simple("sgcols_rc", Err.Description)

    End Sub
    Private Sub xgcols_cmr_CellValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgcols_cmr.CellValueChanged


        On Error GoTo err
        If adm Is Nothing Then Exit Sub

        Dim ind As Short

        If view_display Then

            ' In view display, the editor's Tag holds the parameter index. Any grid change marks
            ' that parameter as changed.
            ind = Val(ec.Tag)
            If adm.ParmOK(ind) Then adm.Parameters(ind).changed = True
        End If


        Exit Sub
err:
        err_msg_simple("xgcols_ae", Err.Description)

    End Sub
    Private Sub xgcols_cmr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols_cmr.DoubleClick
        ' In index display, a double-click works like the Add button, but only while that button
        ' is visible.
        If indexdisplay And comindadd.Visible Then comindadd_Click(comindadd, New System.EventArgs)
    End Sub
  
    Private Sub cmed_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmed.ItemClicked
        ' Context-menu and drop-down items are dispatched by their Tag. Toolbar items are
        ' dispatched by Name.
        item_clicked(e.ClickedItem.Tag)
    End Sub
 
    Private Sub changecase(ByVal index As Short)

        On Error GoTo err
        ' The index passed to docase chooses the case conversion applied to the selection.
        ec.SelectedText = docase(ec.SelectedText, index)
        Exit Sub
err:
        err_msg_simple("changecase", Err.Description)

    End Sub

    Private Sub init_menu()
        init_menubar(MainMenu1)

        set_menu_image(mensave, "save")
        set_menu_image(menprint, "print")
        set_menu_image(meneditor, "editfile")
        set_menu_image(mencomm(0), "comment")
        set_menu_image(mencomm(1), "uncomment")
        set_menu_image(mencommb, "commb")
        set_menu_image(menuncommb, "uncommb")
        set_menu_image(menformat, "format")
        set_menu_image(menunformat, "unformat")
        set_menu_image(menbrak(0), "brak")
        set_menu_image(menbrak(1), "braksel")
        set_menu_image(menclear, "cancel")
        set_menu_image(mengcopy, "copy")
        set_menu_image(mencut, "cut")
        set_menu_image(menpaste, "paste")

        set_menu_image(menedfind(0), "find")
        set_menu_image(menedfind(1), "findnext")
        set_menu_image(menedfind(2), "replace")

        set_menu_image(mengoto, "goto")
        set_menu_image(menundo, "undo")
        set_menu_image(menredo, "redo")
        set_menu_image(mencase(0), "lcase")
        set_menu_image(mencase(1), "ucase")
        set_menu_image(menhelp, "help")
        set_menu_image(menbook, "book")
        set_menu_image(menbookp, "bookprev")
        set_menu_image(menbookn, "booknext")

        ' The case drop-down gets its click handler here, not through a Handles clause.
        AddHandler mencaset.DropDownItemClicked, AddressOf ed_DropDownItemClicked

    End Sub

    Private Sub ed_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        item_clicked(e.ClickedItem.Tag)
    End Sub

    Private Sub menedit_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menedit.DropDownItemClicked

        item_clicked(e.ClickedItem.Tag)

    End Sub

    Private Sub ec_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.Leave
        menedit.Visible = False
    End Sub
    
    Private Sub comup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comup.Click
        moveupdown(xgindcol, True)
    End Sub
    ''' <summary>
    ''' Reorders by swapping the contents of the current row and its neighbour, not by moving the
    ''' row objects. Tags are swapped with the values, so each row's status travels with its data.
    ''' The current row then moves to dr1, so the selection follows the moved data.
    ''' </summary>
    Private Sub moveupdown(ByVal xg As Xceed.Grid.GridControl, ByVal moveup As Boolean)
        Dim dr0, dr1 As DataRow

        Dim ncols As Short = xg.Columns.Count

        dr0 = xg.CurrentRow
        If dr0 Is Nothing Or ncols = 0 Then Exit Sub

        Dim ri As Short = dr0.Index

        If moveup Then
            ' Moving up from the first row, or down from the last row, returns without any change.
            ' For example, with 3 rows, ri 2 moving down stops because 2 >= 2.
            If ri < 1 Then Exit Sub
            dr1 = xg.DataRows(ri - 1)

        Else
            If ri >= xg.DataRows.Count - 1 Then Exit Sub
            dr1 = xg.DataRows(ri + 1)
        End If

        ' do the swap


        Dim vals(ncols) As String

        Dim tag As String = dr0.Tag

        For i As Short = 1 To ncols
            vals(i) = CType(dr0, CellRow).Cells(i - 1).Value

        Next

        dr0.Tag = dr1.Tag
        dr1.Tag = tag

        For i As Short = 1 To ncols

            CType(dr0, CellRow).Cells(i - 1).Value = CType(dr1, CellRow).Cells(i - 1).Value
            CType(dr1, CellRow).Cells(i - 1).Value = vals(i)
        Next

        xg.CurrentRow = dr1


        ' Sections are read 1-based. When the first section has the "fk" style, fk_redo_grid runs
        ' after the swap.
        If adm.sections.Count = 0 Then Exit Sub
        If CType(adm.sections(1), admsection).style = "fk" Then fk_redo_grid()
    End Sub

    Private Sub comdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comdown.Click
        moveupdown(xgindcol, False)
    End Sub

    Private Sub xgindcol_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgindcol.CurrentRowChanged
        If xgindcol.CurrentRow Is Nothing Then Exit Sub

        Dim ri As Short = CType(xgindcol.CurrentRow, DataRow).Index

        ' With 3 rows, row 0 enables only Down, row 2 enables only Up, and row 1 enables both.
        comup.Enabled = ri > 0
        comdown.Enabled = ri < xgindcol.DataRows.Count - 1

    End Sub
    Private Sub xgcols_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgcols.MouseDoubleClick
        If indexdisplay And comindadd.Visible Then comindadd_Click(comindadd, New System.EventArgs)
    End Sub

    Private Sub xgindcol_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgindcol.MouseDoubleClick


        ' A double-click on an index column removes it, but only while the Remove button is
        ' visible.
        If comindrem.Visible Then comindrem_Click(comindrem, New System.EventArgs)
    End Sub
 
    Private Sub xgcols_drt_EditEnded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgcols_drt.EditEnded

        On Error GoTo err

        If adm Is Nothing Then Exit Sub
        Dim ind As Short

        If view_display Then
            ind = Val(ec.Tag)
            ' Does the same as the CellValueChanged handler above: in view display, the parameter
            ' named by the editor's Tag is marked as changed.
            If adm.ParmOK(ind) Then CType(adm.Parameters(ind), admparm).changed = True

        End If


        Exit Sub
err:
        err_msg_simple("sgcols_ae", Err.Description)

    End Sub

    Private Sub statm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statm.TextChanged
        ' The status colour is refreshed on every text change. The layout is redone only when the
        ' status height differs from the cached statmsgheight.
        set_toolstrip_color(statm)
        If statmsgheight = statm.Height Then Exit Sub
        statmsgheight = statm.Height
        do_resize()

    End Sub

    Private Sub xg0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg0.Enter

    End Sub
    Private Sub xg1_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg1.CurrentRowChanged



        If xg1 Is Nothing Then Exit Sub
        If xg1.CurrentRow Is Nothing Then Exit Sub


        ' Row deletion and undeletion are offered only in new and alt modes.
        If Mode <> "new" And Mode <> "alt" Then Exit Sub

        Dim s As String

        s = ""

        ' Rows with any other tag keep the previous button text. In new mode the button is hidden
        ' when the grid has no rows; in alt mode setup decides it.
        If xg1.CurrentRow.Tag = "existing" Or xg1.CurrentRow.Tag = "alt" Then s = "Del Row" Else If xg1.CurrentRow.Tag = "deleted" Then s = "UnDel"
        ' "existing" and "alt" rows show "Del Row", and "deleted" rows show "UnDel".
        If s <> "" Then comdelcol.Text = s
        If Mode = "new" Then comdelcol.Visible = xg1.DataRows.Count > 0

    End Sub
    Private Sub xg1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg1.Enter
    End Sub
    Private Sub xg2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg2.Enter
        

    End Sub
    Private Sub xg0_drt_BeginningEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles xg0_drt.BeginningEdit
        cell_value_before_edit(xg0, xg0.CurrentRow, xg0.CurrentCell)

    End Sub
    Private Sub xg0_drt_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg0_drt.CellValueChanged
        cell_value_changed(xg0, xg0.CurrentRow, xg0.CurrentCell)
    End Sub

    ''' <summary>
    ''' Returns at once while rows are filled by code (xg_loading) or when the grid's Tag holds no
    ''' admobj. Otherwise it sets somethingchanged, marks the row by its Tag, fills defaults into
    ''' untagged rows and reapplies read-only settings for "e" columns.
    ''' </summary>
    Public Sub cell_value_changed(ByVal xg As Xceed.Grid.GridControl, ByVal dr As Xceed.Grid.DataRow, ByVal c As Xceed.Grid.Cell)

        On Error GoTo err
        If dr Is Nothing Then Exit Sub
        If xg_loading Then Exit Sub

        ' call for new or changed value in datasheet grid
        Dim adm As admobj = xg.Tag

        If adm Is Nothing Then Exit Sub

        somethingchanged = True

        ' if the value is changed and admsing.mode is "alt" then change status of row to "alt or to "new". Color the cell, to show failed rows/cells

        Dim s1 As String
        s1 = dr.Tag

        If Mode = "alt" Then
            If s1 = "existing" Or s1 = "alt" Then
                ' before_val comes from cell_value_before_edit. The comparison is only meaningful
                ' if that call stored the value for this same cell.
                If before_val <> c.Value Then
                    ' The tag becomes "alt" here, so a row changed twice stays "alt". The whole
                    ' row turns yellow.
                    dr.Tag = Mode

                    dr.BackColor = System.Drawing.Color.Yellow
                    dr.Tag = Mode

                End If
            ElseIf s1 = "" Then

                ' In alt mode, an untagged row only has its cells coloured. The default filling
                ' below then handles it.
                For Each cc As Xceed.Grid.Cell In CType(dr, Xceed.Grid.CellRow).Cells
                    cc.BackColor = System.Drawing.Color.Yellow

                Next
            End If
        End If

        ' if admsing.mode is "new" then insert default values if value in cell is Null

        Dim ind1 As Short
        ' An empty tag means the row has not been touched since it was added.
        If s1 = "" Then

            ind1 = 0
            ' Parameters are walked in order with ind1 as the 0-based column index, so parameter
            ' order must match column order. The column being edited is skipped, so the user's
            ' value is kept.
            For Each parm As admparm In adm.Parameters
                If ind1 <> c.ParentColumn.Index Then

                    ' insert default value if it exists
                    ' NB this also sets other unspecified columns to their defaults - may be problematic

                    If parm.DefaultVal <> "" Then CType(dr, CellRow).Cells(ind1).Value = adm_gen_sql_obj(db, parm.DefaultVal, adm, blank_parms, unchanged_parms)
                Else

                End If
                ind1 += 1
            Next

        End If


        ' The tag is set after the defaults are filled, so a later edit in the same row does not
        ' fill defaults again.
        If s1 = "" Then dr.Tag = "new"

        ' if the tag for the row is Null then if the value in the current cell is not null then change the tad to "new"

        ' Enforce value from code for indexed cells (??)
        Dim ind As Short = c.ParentColumn.Index + 1

        ' Parameters are looked up 1-based here: column 0 maps to parameter 1, and column 2 maps
        ' to parameter 3.
        If adm.ParmOK(ind) Then
            If CType(adm.Parameters(ind), admparm).Special_Type = "e" Then adm_set_readonly_onerow_xg(db, Mode, dr, adm)

        End If

        Exit Sub
err:
        err_msg_simple("sg_ae", Err.Description)
    End Sub
    Public Sub cell_value_before_edit(ByVal xg As Xceed.Grid.GridControl, ByVal dr As Xceed.Grid.DataRow, ByVal c As Xceed.Grid.Cell)

        On Error GoTo err

        ' if value in segrid cell is about to be changed, then record row and value
        ' update the status line if before_edit has changed
        Dim adm As admobj = xg.Tag

        If adm Is Nothing Then Exit Sub
        Dim ind As Short

        Dim parm As admparm

        ' The parameter description is shown in the status line even when there is no row, so it
        ' appears as soon as editing starts.
        With adm
            ind = c.ParentColumn.Index + 1

            If Not .ParmOK(c.ParentColumn.Index + 1) Then
            Else

                parm = adm.Parameters(c.ParentColumn.Index + 1)

                If Len(parm.Desc) > 0 Then statm.Text = parm.Desc

            End If
        End With


        ' get coords and value
        If dr Is Nothing Then Exit Sub


        ' Stores the row object and the column object, which cell_value_changed later reads along
        ' with before_val.
        before_rowno = dr
        before_colno = c.ParentColumn


        before_val = c.Value

        Exit Sub
err:
        err_msg_simple("sg_be", Err.Description)

    End Sub

    Private Sub xg1_drt_BeginningEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles xg1_drt.BeginningEdit
        cell_value_before_edit(xg1, xg1.CurrentRow, xg1.CurrentCell)
    End Sub
    Private Sub xg1_drt_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg1_drt.CellValueChanged
        cell_value_changed(xg1, xg1.CurrentRow, xg1.CurrentCell)

    End Sub
    Private Sub xg2_drt_BeginningEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles xg2_drt.BeginningEdit
        cell_value_before_edit(xg2, xg2.CurrentRow, xg2.CurrentCell)
    End Sub
    Private Sub xg2_drt_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg2_drt.CellValueChanged
        cell_value_changed(xg2, xg2.CurrentRow, xg2.CurrentCell)
    End Sub

    Private Sub xg0_drt_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg0_drt.EditEnded
    End Sub

    Private Sub comaddcol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comaddcol.Click

        ' assumes edit is from previous last row

        On Error GoTo err

        Dim parm As admparm

        Dim ind As Integer

        Dim xg As Xceed.Grid.GridControl = getcurrentxg()



        ' New rows can be edited with a single click.
        xg.SingleClickEdit = True


        Dim ic As Integer = xg.DataRows.Count
        Dim lastrow As DataRow
        If ic > 0 Then lastrow = CType(xg.DataRows(ic - 1), DataRow) Else lastrow = Nothing

        Dim adm As admobj = xg.Tag
        If adm Is Nothing Then Exit Sub

        ' Set before AddNew so that the cell assignments below do not run cell_value_changed. The
        ' flag is also cleared in the error path.
        xg_loading = True

        Dim row As DataRow = xg.DataRows.AddNew

        ind = 0

        For Each parm In adm.Parameters

            Dim s As String = parm.DefaultVal
            ' A column with no default copies the value from the previous last row. Example:
            ' default "" and the last row holding "abc" gives "abc". A column with a default uses
            ' the default even when a last row exists.
            If s = "" And lastrow IsNot Nothing Then
                CType(row, CellRow).Cells(ind).Value = CType(lastrow, CellRow).Cells(ind).Value
            Else

                ' With no default and no previous row, Nothing is passed, and grid_set_cell_value
                ' converts it using the column's type.
                If s = "" Then s = Nothing
                grid_set_cell_value(CType(row, CellRow).Cells(ind), s, grid_get_coltype(xg.Columns(ind)))
            End If


            ind += 1

        Next

        ' abandon edit of this line

        CType(row, Global.Xceed.Grid.CellRow).EndEdit()

        row = Nothing


        xg_set_last_row(xg)

        ' The delete button is shown because the grid now has at least one row.
        comdelcol.Visible = True


        xg_loading = False

        Exit Sub
err:
        xg_loading = False

        err_msg_simple("comaddcol", Err.Description)
    End Sub

    Private Sub comgup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comgup.Click
        moveupdown(getcurrentxg(), True)
    End Sub

    Private Sub comgdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comgdown.Click
        moveupdown(getcurrentxg(), False)
    End Sub

    Private Sub comabort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comabort.Click
        abort = True
        ' Besides setting the flag, this asks AbortQuery to stop the query, passing the button's
        ' Tag.
        AbortQuery(db, comabort.Tag)

    End Sub

    Private Sub ec_ContextChoiceBeforeOpen(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cancelling the event stops the editor's context choice list from opening.
        e.Cancel = True

    End Sub
End Class
