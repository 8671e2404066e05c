' Event handlers for a form that edits one object through parameter text boxes, a column grid
' (xgcol_0) and seven related-object list grids on tabs. The get_* functions map a number 0 to 6
' to the matching grid, button, panel or split container, so the per-control handlers can pass an
' index to shared routines such as delete_relobj and new_relobj. Edits in the column grid go
' through xgcol_cell_changed, which records each row's state in its Tag ("new", "alt", "existing")
' and colors changed cells or rows yellow in "alt" mode. The insertion-row handlers share the
' rowinsert flag and the values dictionary: EndingEdit validates and commits, EditBegun either
' prefills the next row or restores stashed idle values, and EditCanceled stashes values for that
' restore. check_data gates saving in "new" and "redef" modes.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Editors
Imports Xceed.Utils
Imports Xceed.Chart.Core
Imports Syncfusion.Windows
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.CalcEngine
Imports Syncfusion.Windows.Forms.Edit
Imports Excel = Microsoft.Office.Interop.Excel

Partial Friend Class admtab
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Double-clicking a list opens the current row for modification only when its Tag is "new"; rows
  ''' with any other tag are ignored, unlike the modify buttons, which always call
  ''' modify_related_object.
  ''' </summary>
  Public Sub xglist_dblclick(xglist As Xceed.Grid.GridControl)
    On Error GoTo L0
    Dim temp As String
    Dim drow As DataRow

    ' With Option Strict Off this is an implicit cast; a current row that is not a DataRow raises
    ' an error and lands in L0.
    drow = xglist.CurrentRow
    If drow Is Nothing Then Exit Sub
    ' An untagged row leaves temp as Nothing, which does not equal "new", so nothing happens.
    temp = drow.Tag
    If temp = "new" Then
      Call modify_related_object(xglist)
    End If

    Exit Sub
    '----------------
L0: Call err_msg_simple("xglist_dc", Err.Description)

  End Sub


  ''' <summary>
  ''' Switches behavior on the selected tab's numeric Tag, not its position: Tag 2 loads the
  ''' partition column grids, and Tags 3 to 9 each fill one related-object list.
  ''' </summary>
  Private Sub ss_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles ss.SelectedIndexChanged

    On Error GoTo L0
    ' Val returns 0 for an empty or non-numeric Tag, so such tabs fall into Case Else and fill no
    ' list.
    Dim temp_index As Short = CShort(Val(ss.SelectedTab.Tag))
    Dim list_number As Short
    Const ADM_RELATED_OBJECT_TAB As Short = 2

    Select Case temp_index
      Case ADM_RELATED_OBJECT_TAB
        Call load_partition_collist()
        xgcol1.Visible = True
        xgcol2.Visible = True

      Case Else

    End Select

    ' The edit panel follows the tab's position: it shows only while the first tab is selected,
    ' whatever that tab's Tag is.
    frmedit.Visible = (ss.SelectedIndex = 0)

    ' Worked example: Tag 5 gives list_number 5 - 3 = 2, so xglist2 is filled; Tag 9 gives 6, the
    ' last list. Lists are not filled in "new" mode.
    If temp_index > ADM_RELATED_OBJECT_TAB And temp_index < 10 And Not Mode = "new" Then
      list_number = temp_index - (ADM_RELATED_OBJECT_TAB + 1)
      ' The tab's caption is passed to populate_relobj_list, and the same index then sets that
      ' list's buttons, so the caption and list must stay in step.
      Call populate_relobject_list(get_xglist(list_number), ss.SelectedTab.Text, False, Nothing)
      Call set_relobj_buttons(get_xglist(list_number), list_number)

    End If

    ' Runs after the visibility changes above so the layout matches the panels now shown.
    Call do_resize()

    Exit Sub

    '----------
L0: Call err_msg_simple("ss_Click", Err.Description)

  End Sub

  ''' <summary>
  ''' In modes other than "new" and "redef" it returns True at once. Otherwise it shows the first
  ''' non-empty message from check_mandatory_obj, then check_numeric_obj, then the empty-column
  ''' test, and returns False. A runtime error goes to L1, and the function keeps its default of
  ''' False.
  ''' </summary>
  Private Function check_data() As Boolean

    On Error GoTo L1

    Dim parm_problem As Short = 0
    Dim show_box As Boolean = False
    Dim msg As String = ""

    ' Check the data for mandatory fields
    If Mode <> "new" And Mode <> "redef" Then
      check_data = True
      Exit Function
    End If
    ' parm_problem is passed to the checkers and later used to find the control to focus; it
    ' starts at 0.
    msg = check_mandatory_obj(adm, parm_problem)

    If Len(msg) > 0 Then

    Else
      msg = check_numeric_obj(adm, parm_problem)
      If Len(msg) > 0 Then
      Else
        ' Reached only when both checkers returned no message; zero rows in the column grid fails,
        ' and one or more passes.
        If xgcol_0.DataRows.Count = 0 Then
          msg = "Warning: your table must have some columns"
        Else
          check_data = True
          Exit Function
        End If
      End If

    End If

    ' The parameter control gets focus only when adm.ParmOK accepts the index and the control
    ' exists and is enabled.
    If adm.ParmOK(parm_problem) Then
      Dim prob_ctrl As Control
      prob_ctrl = CType(adm.Parameters.Item(parm_problem), admparm).control
      If prob_ctrl Is Nothing = False Then
        If prob_ctrl.Enabled = True Then
          prob_ctrl.Focus()
        End If

      End If
    End If

    MsgBox(msg)
    check_data = False

    Exit Function
    '-----
L1:   Call err_msg_simple(ADM_TAB & "check_data", Err.Description)

  End Function

  Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tsstatmsg.Click

    ' Only status texts longer than 40 characters open msg_box with the full text; shorter ones
    ' ignore the click.
    If Len(tsstatmsg.Text) > 40 Then

      msg_box(tsstatmsg.Text, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)

    End If

  End Sub


  ''' <summary>
  ''' Records the index of the item under a right click in ed_selected; other buttons leave it
  ''' unchanged. It has no Handles clause, so it runs only when called directly.
  ''' </summary>
  Private Sub sv_MouseDown(ByRef index As Short, ByRef Buttons As Short, ByRef Shift As Short, ByRef x As Integer, ByRef y As Integer)
    If Buttons = VB6.MouseButtonConstants.RightButton Then
      ed_selected = index
    End If

  End Sub

  ''' <summary>
  ''' Attached to text boxes at run time (there is no Handles clause), each tagged with its admparm.
  ''' It resizes the box to its text, pushes the text into the parameter, and then moves the command
  ''' button, which runs after the resize so it sees the new width.
  ''' </summary>
  Private Sub txt_TextChanged(eventSender As System.Object, eventArgs As System.EventArgs)

    Try

      Dim txt As TextBox = DirectCast(eventSender, TextBox)
      ' A Tag of another type makes CType throw and lands in Catch; a Nothing Tag exits quietly.
      Dim parmobj As admparm = CType(txt.Tag, admparm)

      If parmobj Is Nothing = True Then Exit Sub

      txt.Width = setwidth(txt.Text, maxtxtwidth, 120)

      Call change_value(parmobj, txt.Text)
      Call set_commandbutton_left(parmobj, txt)

    Catch ex As Exception
      Call err_msg_simple("admtab > txt_TextChanged: ", ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Passes the text through the shared txtdetail field to the dbatxtdetail dialog and reads it
  ''' back after the modal call returns. Writing txt.Text raises TextChanged, so the parameter value
  ''' and width update as well. Read-only boxes are skipped.
  ''' </summary>
  Private Sub txt_DoubleClick(eventSender As System.Object, eventArgs As System.EventArgs)
    Try

      Dim txt As TextBox = DirectCast(eventSender, TextBox)

      If txt.ReadOnly = True Then Exit Sub
      txtdetail = txt.Text
      dbatxtdetail.ShowDialog()
      txt.Text = txtdetail

    Catch ex As Exception
      Call err_msg_simple("admtab > txt_DoubleClick: ", ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Indexes 0 to 6 map to xglist0 through xglist6; any other index returns Nothing, and callers
  ''' must expect that.
  ''' </summary>
  Private Function get_xglist(index As Integer) As Xceed.Grid.GridControl

    get_xglist = Nothing
    Select Case index
      Case 0
        get_xglist = xglist0
      Case 1
        get_xglist = xglist1
      Case 2
        get_xglist = xglist2
      Case 3
        get_xglist = xglist3
      Case 4
        get_xglist = xglist4
      Case 5
        get_xglist = xglist5
      Case 6
        get_xglist = xglist6
    End Select

  End Function

  Private Function get_comnew(index As Integer) As System.Windows.Forms.Button

    get_comnew = Nothing
    Select Case index
      Case 0
        get_comnew = comnew0
      Case 1
        get_comnew = comnew1
      Case 2
        get_comnew = comnew2
      Case 3
        get_comnew = comnew3
      Case 4
        get_comnew = comnew4
      Case 5
        get_comnew = comnew5
      Case 6
        get_comnew = comnew6
    End Select

  End Function

  Private Function get_comdel(index As Integer) As System.Windows.Forms.Button

    get_comdel = Nothing
    Select Case index
      Case 0
        get_comdel = comdel0
      Case 1
        get_comdel = comdel1
      Case 2
        get_comdel = comdel2
      Case 3
        get_comdel = comdel3
      Case 4
        get_comdel = comdel4
      Case 5
        get_comdel = comdel5
      Case 6
        get_comdel = comdel6
    End Select

  End Function

  Private Function get_commod(index As Integer) As System.Windows.Forms.Button

    get_commod = Nothing
    Select Case index
      Case 0
        get_commod = commod0
      Case 1
        get_commod = commod1
      Case 2
        get_commod = commod2
      Case 3
        get_commod = commod3
      Case 4
        get_commod = commod4
      Case 5
        get_commod = commod5
      Case 6
        get_commod = commod6
    End Select

  End Function

  Private Function get_frm(index As Integer) As System.Windows.Forms.Panel

    get_frm = Nothing
    Select Case index
      Case 0
        get_frm = frm0
      Case 1
        get_frm = frm1
      Case 2
        get_frm = frm2
      Case 3
        get_frm = frm3
      Case 4
        get_frm = frm4
      Case 5
        get_frm = frm5
      Case 6
        get_frm = frm6
    End Select

  End Function

  ''' <summary>
  ''' Only indexes 0 to 2 are mapped here; index 0 is xgcol_0, with an underscore, unlike the other
  ''' two.
  ''' </summary>
  Private Function get_xgcol(index As Integer) As Xceed.Grid.GridControl

    get_xgcol = Nothing
    Select Case index
      Case 0
        get_xgcol = xgcol_0
      Case 1
        get_xgcol = xgcol1
      Case 2
        get_xgcol = xgcol2
    End Select

  End Function

  ''' <summary>
  ''' The numbering does not follow the control names: 1 maps to SplitContainer7 and 6 to
  ''' SplitContainer2, so keep this table in step with the list index when editing the layout.
  ''' </summary>
  Private Function get_sc(index As Integer) As System.Windows.Forms.SplitContainer

    get_sc = Nothing
    Select Case index
      Case 0
        get_sc = SplitContainer1
      Case 1
        get_sc = SplitContainer7
      Case 2
        get_sc = SplitContainer3
      Case 3
        get_sc = SplitContainer4
      Case 4
        get_sc = SplitContainer5
      Case 5
        get_sc = SplitContainer6
      Case 6
        get_sc = SplitContainer2
    End Select

  End Function

  ''' <summary>
  ''' Each list's row-change handler forwards its grid and its index to xglist_CurrentRow, where the
  ''' index selects the matching controls through the get_* functions.
  ''' </summary>
  Private Sub xglist0_CurrentRowChanged(sender As Object, e As EventArgs) Handles xglist0.CurrentRowChanged
    Call xglist_CurrentRow(xglist0, 0)
  End Sub

  Private Sub xglist1_CurrentRowChanged(sender As Object, e As EventArgs) Handles xglist1.CurrentRowChanged
    Call xglist_CurrentRow(xglist1, 1)
  End Sub

  Private Sub xglist2_CurrentRowChanged(sender As Object, e As EventArgs) Handles xglist2.CurrentRowChanged
    Call xglist_CurrentRow(xglist2, 2)
  End Sub

  Private Sub xglist3_CurrentRowChanged(sender As Object, e As EventArgs) Handles xglist3.CurrentRowChanged
    Call xglist_CurrentRow(xglist3, 3)
  End Sub

  Private Sub xglist4_CurrentRowChanged(sender As Object, e As EventArgs) Handles xglist4.CurrentRowChanged
    Call xglist_CurrentRow(xglist4, 4)
  End Sub

  Private Sub xglist5_CurrentRowChanged(sender As Object, e As EventArgs) Handles xglist5.CurrentRowChanged
    Call xglist_CurrentRow(xglist5, 5)
  End Sub

  Private Sub xglist6_CurrentRowChanged(sender As Object, e As EventArgs) Handles xglist6.CurrentRowChanged
    Call xglist_CurrentRow(xglist6, 6)
  End Sub

  ''' <summary>
  ''' Ignored while loading_cols is set, so filling the grid from code does not mark rows as
  ''' changed.
  ''' </summary>
  Private Sub drt0_CellValueChanged(sender As Object, e As EventArgs) Handles drt0.CellValueChanged
    If loading_cols = True Then Exit Sub
    xgcol_cell_changed(xgcol_0.CurrentCell)

  End Sub

  ''' <summary>
  ''' Exits early when loading, when there is no cell or column, or when type_col is 0. A change to
  ''' the type column calls set_type_na on the row. In "alt" mode it compares each cell's Tag with
  ''' its Value to mark changes, and a Special_Type "e" parameter makes the row's read-only state be
  ''' recomputed.
  ''' </summary>
  Private Sub xgcol_cell_changed(c As Xceed.Grid.Cell)

    On Error GoTo L0

    Dim colnum As Short
    Dim drow As Xceed.Grid.Row
    Dim gc As Xceed.Grid.GridControl
    Dim obj As admobj
    Dim pnum As Short
    Dim rowtype As String

    If loading_cols = True Then Exit Sub
    If c Is Nothing Then Exit Sub
    If c.ParentColumn Is Nothing Then Exit Sub


    gc = c.GridControl

    ' Set the row tag to 'new' if it is a new row, otherwise set it to 'alt'

    If type_col = 0 Then
      Exit Sub
    End If

    drow = c.ParentRow
    colnum = c.ParentColumn.Index()
    rowtype = drow.Tag
    ' Set for every change that gets past the early exits, including values that are changed back
    ' to the original.
    somethingchanged = True
    If Object.Equals(gc, xgcol_0) Then
      If colnum = type_col Then

        If TypeOf drow Is DataRow Then
          set_type_na(CType(drow, DataRow), Mode)
        End If

        If TypeOf drow Is Xceed.Grid.InsertionRow Then
          set_type_na(CType(drow, InsertionRow), Mode)
        End If

      End If
    End If

    If Mode = "alt" Then
      If rowtype = "existing" Or rowtype = "alt" Then
        ' Only the cell is reset when the value matches again; the row keeps Tag "alt" from any
        ' earlier change.
        If get_obj_value(c.Tag) <> get_obj_value(c.Value) Then
          c.BackColor = Color.Yellow
          drow.Tag = "alt"
        Else
          c.ResetBackColor()
        End If
      Else
        ' Trace: an untagged row in "alt" mode is colored yellow and tagged "alt" here, then the
        ' next If overwrites the Tag with "new", because rowtype still holds the earlier Nothing.
        If rowtype Is Nothing Then
          drow.BackColor = Color.Yellow
          drow.Tag = "alt"
        End If
      End If
    End If

    If rowtype Is Nothing Then drow.Tag = "new"
    ' Parameters are 1-based and grid columns are 0-based; column 3 maps to parameter 4.
    pnum = colnum + 1
    ' The grid's Tag holds the admobj that describes its columns; with Option Strict Off, another
    ' type would fail here and go to L0.
    obj = gc.Tag
    If obj.ParmOK(pnum) = True Then
      If CType(obj.Parameters.Item(pnum), admparm).Special_Type = "e" Then
        If TypeOf drow Is DataRow Then
          adm_set_readonly_onerow_xg(db, Mode, CType(drow, DataRow), obj)
        End If

        If TypeOf drow Is Xceed.Grid.InsertionRow Then
          adm_set_readonly_onerow_xg(db, Mode, CType(drow, InsertionRow), obj)
        End If
      End If
    End If
    Exit Sub

' Resume Next reports the error and then continues at the statement after the one that failed, so
' later steps still run.
L0:
    Call err_msg_simple("sgcol_ae", Err.Description)
    Resume Next


  End Sub

  ''' <summary>
  ''' Its body is empty, so it never cancels the edit it receives.
  ''' </summary>
  Public Sub xgcol_EndingEdit(sender As Object, e As System.ComponentModel.CancelEventArgs)


  End Sub

  Private Sub xglist0_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xglist0.MouseDoubleClick
    Call xglist_dblclick(xglist0)
  End Sub

  Private Sub xglist1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xglist1.MouseDoubleClick
    Call xglist_dblclick(xglist1)
  End Sub

  Private Sub xglist2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xglist2.MouseDoubleClick
    Call xglist_dblclick(xglist2)
  End Sub

  Private Sub xglist3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xglist3.MouseDoubleClick
    Call xglist_dblclick(xglist3)
  End Sub

  Private Sub xglist4_GridLineBackColorChanged(sender As Object, e As EventArgs) Handles xglist4.GridLineBackColorChanged
  End Sub

  Private Sub xglist4_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xglist4.MouseDoubleClick
    Call xglist_dblclick(xglist4)
  End Sub
  Private Sub xglist5_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xglist5.MouseDoubleClick

    Call xglist_dblclick(xglist5)

  End Sub

  Private Sub xglist6_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xglist6.MouseDoubleClick
    Call xglist_dblclick(xglist6)
  End Sub

  ''' <summary>
  ''' Always opens the selected row, whatever its Tag.
  ''' </summary>
  Private Sub commod0_Click(sender As Object, e As EventArgs) Handles commod0.Click
    Call modify_related_object(xglist0)

  End Sub

  Private Sub commod1_Click(sender As Object, e As EventArgs) Handles commod1.Click
    Call modify_related_object(xglist1)
  End Sub

  Private Sub commod2_Click(sender As Object, e As EventArgs) Handles commod2.Click
    Call modify_related_object(xglist2)
  End Sub

  Private Sub commod3_Click(sender As Object, e As EventArgs) Handles commod3.Click
    Call modify_related_object(xglist3)
  End Sub

  Private Sub commod4_Click(sender As Object, e As EventArgs) Handles commod4.Click
    Call modify_related_object(xglist4)
  End Sub

  Private Sub commod5_Click(sender As Object, e As EventArgs) Handles commod5.Click
    Call modify_related_object(xglist5)
  End Sub

  Private Sub commod6_Click(sender As Object, e As EventArgs) Handles commod6.Click
    Call modify_related_object(xglist6)
  End Sub

  ''' <summary>
  ''' The delete and new buttons pass only their list index; delete_relobj and new_relobj resolve
  ''' the controls from it.
  ''' </summary>
  Private Sub comdel0_Click(sender As Object, e As EventArgs) Handles comdel0.Click
    Call delete_relobj(0)

  End Sub


  Private Sub comdel1_Click(sender As Object, e As EventArgs) Handles comdel1.Click
    Call delete_relobj(1)
  End Sub


  Private Sub comdel2_Click(sender As Object, e As EventArgs) Handles comdel2.Click
    Call delete_relobj(2)
  End Sub


  Private Sub comdel3_Click(sender As Object, e As EventArgs) Handles comdel3.Click
    Call delete_relobj(3)
  End Sub


  Private Sub comdel4_Click(sender As Object, e As EventArgs) Handles comdel4.Click
    Call delete_relobj(4)
  End Sub

  Private Sub comdel5_Click(sender As Object, e As EventArgs) Handles comdel5.Click
    Call delete_relobj(5)
  End Sub

  Private Sub comdel6_Click(sender As Object, e As EventArgs) Handles comdel6.Click
    Call delete_relobj(6)
  End Sub

  Private Sub comnew0_Click(sender As Object, e As EventArgs) Handles comnew0.Click
    Call new_relobj(0)
  End Sub

  Private Sub comnew1_Click(sender As Object, e As EventArgs) Handles comnew1.Click
    Call new_relobj(1)
  End Sub

  Private Sub comnew2_Click(sender As Object, e As EventArgs) Handles comnew2.Click
    Call new_relobj(2)
  End Sub

  Private Sub comnew3_Click(sender As Object, e As EventArgs) Handles comnew3.Click
    Call new_relobj(3)
  End Sub

  Private Sub comnew4_Click(sender As Object, e As EventArgs) Handles comnew4.Click
    Call new_relobj(4)
  End Sub

  Private Sub comnew5_Click(sender As Object, e As EventArgs) Handles comnew5.Click
    Call new_relobj(5)
  End Sub

  Private Sub comnew6_Click(sender As Object, e As EventArgs) Handles comnew6.Click
    Call new_relobj(6)
  End Sub

  ''' <summary>
  ''' Rows added by the user are tagged "new" and kept in NewDatarow; rows added while loading_cols
  ''' is set get no tag here.
  ''' </summary>
  Private Sub xgcol_0_AddingDataRow(sender As Object, e As Xceed.Grid.AddingDataRowEventArgs) Handles xgcol_0.AddingDataRow

    If loading_cols = True Then Exit Sub
    ' Set the type of the next created row
    NewDatarow = e.DataRow
    NewDatarow.Tag = "new"

    NewDatarow.FitHeightToEditors = True

  End Sub

  Private Sub xgcol_0_CurrentRowChanged(sender As Object, e As EventArgs) Handles xgcol_0.CurrentRowChanged
    Call xgcol_rowchange(xgcol_0, 0)
  End Sub

  ''' <summary>
  ''' Moves the current column row up by the "index" column; comdown passes False to move it down.
  ''' </summary>
  Private Sub comup_Click(sender As Object, e As EventArgs) Handles comup.Click
    Call xg_MoveRow(xgcol_0, True, "index", Nothing)
  End Sub


  ''' <summary>
  ''' Every status message change recolors the strip and redoes the layout.
  ''' </summary>
  Private Sub tsstatmsg_TextChanged(sender As Object, e As EventArgs) Handles tsstatmsg.TextChanged
    set_toolstrip_color(tsstatmsg)
    Call do_resize()

  End Sub

  Private Sub xgcol_0_CurrentCellChanged(sender As Object, e As EventArgs) Handles xgcol_0.CurrentCellChanged

    If xgcol_0.DataRows.Count < 1 Then
      Exit Sub
    End If
    If gridLoading = True Then Return
  End Sub
  Private Sub comdown_Click(sender As Object, e As EventArgs) Handles comdown.Click
    Call xg_MoveRow(xgcol_0, False, "index", Nothing)
  End Sub


  ''' <summary>
  ''' There is no loading_cols check here because xgcol_cell_changed does that check itself.
  ''' </summary>
  Private Sub InsertionRow1_CellValueChanged(sender As Object, e As EventArgs) Handles InsertionRow1.CellValueChanged

    Call xgcol_cell_changed(xgcol_0.CurrentCell)

  End Sub

  ''' <summary>
  ''' If no row has just been committed (rowinsert False), it restores idle values stashed by
  ''' EditCanceled and sets null_col to "Y" in "alt" mode or "N" in "new" mode. After a commit it
  ''' prefills the row, from parameter defaults or from an earlier row.
  ''' </summary>
  Private Sub InsertionRow1_EditBegun(sender As Object, e As EventArgs) Handles InsertionRow1.EditBegun

    Try
      Dim cell As InsertionCell
      Dim defaultdval As admparm
      Dim drow As DataRow
      Dim i As Integer
      Dim inrow As InsertionRow = TryCast(sender, InsertionRow)
      '--------------------------------
      If rowinsert = False Then

        For Each cell In inrow.Cells

          If Not cell.IdleValue Is Nothing Then
            cell.Value = cell.IdleValue
          End If
        Next

        If Mode = "alt" Then
          CType(inrow, Xceed.Grid.CellRow).Cells(null_col).Value = "Y"
        End If

        If Mode = "new" Then
          CType(inrow, Xceed.Grid.CellRow).Cells(null_col).Value = "N"
        End If

      Else
        If inrow Is Nothing Then
          Exit Sub
        End If
        ' With zero or one data row there is no row at Count - 2, so each non-empty DefaultVal is
        ' evaluated through adm_gen_sql_obj instead.
        If Me.xgcol_0.DataRows.Count <= 1 Then


          'initialize the cell values to their default values
          i = 0
          ' i counts parameters from 1, so parameter i fills column i - 1; this relies on
          ' parameter order matching column order. For Boolean columns, only a result of "1" gives
          ' True.
          For Each defaultdval In colobj(0).Parameters

            i = i + 1
            If defaultdval.DefaultVal <> "" Then
              If xgcol_0.Columns(i - 1).DataType.ToString() = "System.Boolean" Then
                If adm_gen_sql_obj(db, defaultdval.DefaultVal, colobj(0), blank_parms, unchanged_parms, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False) = "1" Then
                  CType(inrow, Xceed.Grid.CellRow).Cells(i - 1).Value = True
                Else
                  CType(inrow, Xceed.Grid.CellRow).Cells(i - 1).Value = False
                End If
              Else
                CType(inrow, Xceed.Grid.CellRow).Cells(i - 1).Value = adm_gen_sql_obj(db, defaultdval.DefaultVal, colobj(0), blank_parms, unchanged_parms, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
              End If
            End If
          Next 'defaultdval
        Else
          ' Worked example: with 5 data rows this copies from DataRows(3), the second-to-last.
          ' Column 0 is blanked and columns 1 onward are copied.
          drow = Me.xgcol_0.DataRows(Me.xgcol_0.DataRows.Count - 2)
          '' pre-fill all the columns with their previous values
          CType(inrow, Xceed.Grid.CellRow).Cells(0).Value = ""
          For i = 1 To xgcol_0.Columns.Count - 1
            CType(inrow, Xceed.Grid.CellRow).Cells(i).Value = CType(drow, Xceed.Grid.CellRow).Cells(i).Value
          Next
          If Mode = "alt" Then
            CType(inrow, Xceed.Grid.CellRow).Cells(null_col).Value = "Y"
          End If
        End If

      End If
      '-------------------------
      tsstatmsg.Text = "Hit ENTER to add the new row"

    Catch ex As Exception
      Call err_msg_simple("admtab > InsertionRow1_EditBegun: ", ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Does nothing when values is empty. Right after a commit it only resets rowinsert and clears
  ''' values. Otherwise it copies each stashed field value into that cell's IdleValue, where the
  ''' next EditBegun restores it, then ends the edit.
  ''' </summary>
  Private Sub InsertionRow1_EditCanceled(sender As Object, e As EventArgs) Handles InsertionRow1.EditCanceled

    Try
      If values.Count = 0 Then Exit Sub
      Dim inrow As InsertionRow = TryCast(sender, InsertionRow)
      Dim fieldName As String

      insertionEdit = True
      ' Left untyped, so it is Object, which TryGetValue can fill by reference.
      Dim result

      result = Nothing
      If rowinsert = True Then
        rowinsert = False
        values.Clear()
        Exit Sub
      End If
      '-=====================================================================

      If Not inrow Is Nothing Then
        For Each fieldName In values.Keys
          If values.TryGetValue(fieldName, result) Then
            CType(CType(inrow, Xceed.Grid.CellRow).Cells(fieldName), Xceed.Grid.InsertionCell).IdleValue = result
          End If
        Next
      End If
      '------------------
      InsertionRow1 = inrow
      InsertionRow1.EndEdit()
      values.Clear()
      insertionEdit = False
    Catch ex As Exception
      Call err_msg_simple("admtab > InsertionRow1_EditCanceled: ", ex.Message)

    End Try

  End Sub

  Private Sub InsertionRow1_EditEnded(sender As Object, e As EventArgs) Handles InsertionRow1.EditEnded

    ' If the Insertion Row ends editing set the Datarow's backcolor to yellow because there is no
    ' CellValueChanged event being fired when adding a row simply by changing a cell's value
    Dim drow As DataRow
    ' Only in "alt" mode, and every row tagged "new" is recolored each time, including rows
    ' already yellow.
    If Mode = "alt" Then

      For Each drow In xgcol_0.DataRows
        If drow.Tag = "new" Then
          drow.BackColor = Color.Yellow
        End If
      Next drow
    End If

  End Sub

  ''' <summary>
  ''' A failed mandatory check cancels the edit and puts the message in the status strip. A row
  ''' whose first cell is Nothing or "" skips the commit steps. Otherwise rowinsert is set, so the
  ''' next EditBegun prefills, and the stashed values and idle values are wiped so they cannot
  ''' reappear.
  ''' </summary>
  Private Sub InsertionRow1_EndingEdit(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles InsertionRow1.EndingEdit

    Try
      Dim inrow As InsertionRow = TryCast(sender, InsertionRow)
      Dim obj As admobj
      obj = CType(xgcol_0.Tag, admobj)

      Dim msg As String = ""
      Dim parm_problem As Short

      msg = check_mandatory_grid_xg(xgcol_0, inrow, obj, parm_problem)

      If Len(msg) > 0 Then
        ' Cleared before CancelEdit so the next EditBegun takes the restore path instead of
        ' prefilling.
        rowinsert = False
        CType(CType(sender, Xceed.Grid.InsertionRow), Xceed.Grid.CellRow).CancelEdit()
        tsstatmsg.Text = msg
        Exit Sub
      End If
      '------
      If CType(inrow, Xceed.Grid.CellRow).Cells(0).Value Is Nothing = True Or CType(inrow, Xceed.Grid.CellRow).Cells(0).Value = "" Then
      Else
        Dim cell As InsertionCell
        rowinsert = True
        values.Clear()

        If Not inrow Is Nothing Then
          For Each cell In CType(inrow, Xceed.Grid.CellRow).Cells

            cell.IdleValue = Nothing

          Next
        End If

        ' Worked example: with 4 data rows the new row's "index" cell becomes 3.
        CType(inrow, Xceed.Grid.CellRow).Cells("index").Value = Me.xgcol_0.DataRows.Count - 1
      End If
      '------
      tsstatmsg.Text = ""
    Catch ex As Exception
      Call err_msg_simple("admtab > InsertionRow1_EndingEdit: ", ex.Message)

    End Try

  End Sub

End Class
