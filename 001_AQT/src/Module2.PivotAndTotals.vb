' Builds a pivot (cross-tab) of a source Xceed grid into a target grid, adds a totals footer, and
' holds small helpers for batch delimiter names and simple UI prompts. do_pivot_xg sorts the
' source by the group columns and gives each row a pivot slot. It then creates one output column
' per slot and walks the sorted rows, so that each run of equal group values becomes one output
' row. show_totals builds or reuses a footer value row, and CalcColumnTotals fills it through
' ColumnSum from the visible data rows. Progress goes to the status label that is passed in, and
' the shared abort flag stops the walk between rows.
Partial Module Module2


  ''' <summary>
  ''' Fills to_xg from from_xg and rebuilds querycols with one column-info entry per output column,
  ''' in column order: group columns, then one column per pivot value, then Total unless tabulation
  ''' is on. With tabulation each pivot cell holds the analysis value itself. Otherwise values are
  ''' summed per cell and per row, and a row counts as 1 when no analysis column is named.
  ''' </summary>
  Public Sub do_pivot_xg(ByVal db As AQTDatabase, ByRef from_xg As Xceed.Grid.GridControl, ByRef to_xg As Xceed.Grid.GridControl, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef preview As Boolean, ByRef querycols As Collection)
    Dim analysiscolno As Short
    Dim pivot_vals(1) As String
    Dim pivot_val As Short
    Dim pivot_val_cnt As Short
    Dim analysisval As Double
    Dim over_pivot_val_count() As Object
    Dim pivot_calcs_num As Integer
    Dim pivot_currow As Xceed.Grid.DataRow
    Dim pivot_newrow As Xceed.Grid.DataRow
    Dim lastrow As Xceed.Grid.DataRow
    Dim grid As aqtsqlgridinfo
    Dim gi As aqtsqlgridinfo
    Dim i As Integer
    Dim grid_coltypes() As String
    Dim cellval As Object
    Dim group_cols_no() As Short
    Dim totsum As Double
    Dim lastcolno As Short
    Dim last_group_col As Short
    Dim lastrow_differs As Boolean
    Dim pivotcolno As Short
    Dim colno As Integer
    Dim newcell As Xceed.Grid.Cell
    Dim fld, id As String
    On Error GoTo err_handler

    to_xg.DataRows.Clear()
    abort = False

    pivot_newrow = Nothing
    Dim tcol_info As aqtdbinterface.aqtcolinfo
    Dim tcol_info_analysis As aqtdbinterface.aqtcolinfo
    Dim ncount As Integer

    Dim pivot_strname As String = "total"
    ' ncount is the highest row index, and the loop stops once pivot_calcs_num passes it, so every
    ' row is visited normally. Preview caps it, so at most 1001 source rows are walked.
    ncount = from_xg.DataRows.Count - 1
    If preview And ncount > 1000 Then ncount = 1000
    Dim pivotnumeric As Boolean = (pivot_options.pivot_col_type = "N")
    Dim pivotdate As Boolean = (pivot_options.pivot_col_type = "D" Or pivot_options.pivot_col_type = "S" Or pivot_options.pivot_col_type = "T")
    ' True when the current culture writes 1.2 as "1,2". Numeric pivot values and bucket strings
    ' then have commas turned into periods before Val, which reads only a period as the decimal
    ' point.
    Dim using_en_us As Boolean = (Format(1.2, "") = "1,2")
    Dim tabulation As Boolean

    tabulation = pivot_options.tabulation

    querycols = New Collection

    If dbug Then mod_trace("do_pivot", pivot_options.Export, "", "", "", "", "", "", "")
    pivotcolno = grid_get_colno_from_name_xg(from_xg, pivot_options.pivot_col, True)
    ' A column name that cannot be resolved ends the sub here, before to_xg is hidden or rebuilt,
    ' leaving it with its rows already cleared.
    If pivotcolno = -1 Then Exit Sub
    If pivot_options.analysis_col <> "" Then
      analysiscolno = grid_get_colno_from_name_xg(from_xg, pivot_options.analysis_col, True)
      If analysiscolno = -1 Then Exit Sub
    End If
    ReDim group_cols_no(pivot_options.group_cols_num)
    For i = 1 To pivot_options.group_cols_num
      group_cols_no(i) = grid_get_colno_from_name_xg(from_xg, pivot_options.group_cols(i), True)
      If group_cols_no(i) = -1 Then Exit Sub

    Next

    ' Sorting by every group column makes rows with equal group values adjacent. The row walk
    ' below relies on this to start a new output row only when a group value changes.
    from_xg.SortedColumns.Clear()

    For i = 1 To pivot_options.group_cols_num
      from_xg.SortedColumns.Add(from_xg.Columns(group_cols_no(i)), True)
    Next


    ' A True result skips all building and just makes to_xg visible. Otherwise
    ' pivot_vals(1..pivot_val_cnt) supply the pivot column headers, and each source row's Tag is
    ' read below as a 1-based index into that order.
    If do_pivot_slots_xg(db, from_xg, ncount, pivotcolno, pivot_val_cnt, pivot_vals, True) Then
      GoTo show_pivot
    End If

    Dim sortit_perm() As Short
    Dim sortit_inv_perm() As Short
    ReDim sortit_perm(pivot_val_cnt)
    ReDim sortit_inv_perm(pivot_val_cnt)
    ' sortit_perm maps an output position to an original pivot_vals index. It starts as the
    ' identity, so unsorted and bucketed pivots keep their original order.
    For pivot_val = 1 To pivot_val_cnt
      sortit_perm(pivot_val) = pivot_val
    Next

    If pivot_options.sort_cols And Not pivot_options.use_buckets Then
      do_sort(pivot_val_cnt, pivot_vals, sortit_perm, pivotnumeric, True)
    End If

    'note that from now on, the x-array values refer to this sort
    'order NOT the original pivot_vals order

    For pivot_val = 1 To pivot_val_cnt
      ' Builds the inverse mapping, from original index to output position. Example: if sorting
      ' gives perm (2,1,3), then inv(2)=1, inv(1)=2 and inv(3)=3, so a row tagged 1 lands in the
      ' second pivot column.
      sortit_inv_perm(sortit_perm(pivot_val)) = pivot_val
    Next

    to_xg.Font = GetFont(opt.dbadata_fontname.value, opt.dbadata_fontsize.value, opt.dbadata_fontscript.value, False)
    to_xg.Columns.Clear()
    fld = ""
    tcol_info_analysis = Nothing


    For i = 0 To pivot_options.group_cols_num - 1

      id = pivot_options.group_cols(i + 1)
      fld = grid_get_coltype(from_xg.Columns(id))
      grid_setcols_xg(to_xg, id, "", False, fld, "", "t", True, "", True, "")

      ' Copies only the name and type attributes into a new info object, so the target column's
      ' Tag is not the source column's object.
      tcol_info = CType(from_xg.Columns(id).Tag, aqtdbinterface.aqtcolinfo)
      Dim tcol_info_p As New aqtdbinterface.aqtcolinfo
      tcol_info_p.colname = tcol_info.colname
      tcol_info_p.coltype = tcol_info.coltype
      tcol_info_p.collen = tcol_info.collen
      tcol_info_p.colscale = tcol_info.colscale
      tcol_info_p.colprec = tcol_info.colprec
      id = Trim(id)
      to_xg.Columns(id).Tag = tcol_info_p
      querycols.Add(tcol_info_p)

    Next
    For pivot_val = 1 To pivot_val_cnt

      ' A Nothing value is named "Col" plus its position. Below, commas become periods, and a
      ' blank name becomes "NULL".
      id = pivot_vals(sortit_perm(pivot_val))
      If id Is Nothing Then
        id = "Col" & pivot_val
      End If
      ' Tabulation keeps the analysis column's own type. Otherwise the pivot cells hold sums or
      ' counts, typed "n" for a Decimal analysis column and "i" for anything else.
      If tabulation Then
        fld = grid_get_coltype(from_xg.Columns(analysiscolno))
        tcol_info_analysis = CType(from_xg.Columns(analysiscolno).Tag, aqtdbinterface.aqtcolinfo)
      Else
        tcol_info_analysis = New aqtdbinterface.aqtcolinfo
        If from_xg.Columns(analysiscolno).DataType.ToString = "System.Decimal" Then
          fld = "n"
          tcol_info_analysis.coltype = 3
          tcol_info_analysis.colprec = 10
        Else
          fld = "i"
          tcol_info_analysis.coltype = 4
          tcol_info_analysis.colprec = 8
        End If
      End If

      'replace "," with "."
      If id.Contains(",") Then
        id = Replace(id, ",", ".")
      End If
      id = Trim(id)
      If id = "" Then id = "NULL"


      grid_setcols_xg(to_xg, id, "", False, fld, "", "t", True, "", True, "")

      If id <> "" Then
        to_xg.Columns(id).Tag = analysiscolno


        Dim new_tcol_info As New aqtdbinterface.aqtcolinfo
        new_tcol_info.colname = id
        new_tcol_info.coltype = tcol_info_analysis.coltype
        new_tcol_info.colprec = tcol_info_analysis.colprec
        new_tcol_info.colscale = tcol_info_analysis.colscale


        to_xg.Columns(id).Tag = new_tcol_info

        querycols.Add(new_tcol_info)
      End If

    Next

    ' One past the last output column index. Example: 2 group columns and 3 pivot values give
    ' lastcolno 6, with groups at 0–1, pivot values at 2–4 and Total at lastcolno - 1 = 5.
    lastcolno = pivot_options.group_cols_num + pivot_val_cnt + 1
    If Not tabulation Then
      id = "Total"
      grid_setcols_xg(to_xg, id, "", False, fld, "", "", True, "", True, "")
      to_xg.Columns(id).Tag = analysiscolno

      Dim new_tcol_info As New aqtdbinterface.aqtcolinfo
      new_tcol_info.colname = id
      new_tcol_info.coltype = tcol_info_analysis.coltype
      new_tcol_info.colprec = tcol_info_analysis.colprec
      new_tcol_info.colscale = tcol_info_analysis.colscale

      to_xg.Columns(id).Tag = new_tcol_info

      querycols.Add(new_tcol_info)

    End If


    If to_xg.FixedHeaderRows.Count > 1 Then
      to_xg.FixedHeaderRows(1).WordWrap = True
    End If
    ' do pivot calcs

    ' get column coltypes into array
    ReDim grid_coltypes(to_xg.Columns.Count)
    ' grid_coltypes is read one above the 0-based cell index, as both the group-column writes and
    ' the pivot-cell writes below do.
    grid_coltype_info(to_xg, grid_coltypes)

    ReDim over_pivot_val_count(pivot_val_cnt)
    analysisval = 0
    totsum = 0
    pivot_calcs_num = 0


    ' Bucket bounds get the same comma-to-period change as the row values, so both sides of the
    ' Val comparison parse the same way.
    If using_en_us And (pivotnumeric) Then
      For pivot_val = 1 To pivot_options.num_buckets
        pivot_options.bucket_vals(pivot_val) = Replace(pivot_options.bucket_vals(pivot_val), ",", ".")
      Next
    End If

    Dim rowcount As Integer

    rowcount = 0
    ' The grid stays hidden while rows are added, and every exit after this point goes through
    ' show_pivot to show it again.
    to_xg.Visible = False
    lastrow = Nothing

    Dim temp_col_no As Short

    ' abort, reset to False at the start, is tested on each row. DoEvents below lets pending UI
    ' events run while the walk is going.
    For Each pivot_currow In from_xg.GetSortedDataRows(False)
      rowcount = rowcount + 1
      If abort Then
        stat.Text = "Pivot display aborted after " & rowcount & " rows"
        GoTo show_pivot
      End If
      If Not pivot_currow.Visible Then GoTo get_next_row

      temp_col_no = 0

      ' deal with bucketing
      If (pivotnumeric Or pivotdate) And pivot_options.use_buckets Then
        ' compare with previous bucket vals
        id = CStr(pivot_currow.Cells(pivotcolno).Value)
        ' With nulls bucketed, the null slot is the last pivot column, pivot_val_cnt.
        If pivot_options.buckets_inc_null Then
          If isnullstring(id) Then
            temp_col_no = pivot_val_cnt
            GoTo bucket_found
          End If
        End If
        ' Bounds are scanned in order and the first one at or above the value wins. Example:
        ' bounds 10 and 20 put 15 in slot 2 and 5 in slot 1. A value of 25 goes to slot
        ' num_buckets + 1 when buckets_inc_last is set, else to slot 0, and the row is skipped.
        For pivot_val = 1 To pivot_options.num_buckets
          If pivotnumeric Then
            If using_en_us Then
              id = Replace(id, ",", ".")
            End If
            If Val(id) <= Val(pivot_options.bucket_vals(pivot_val)) Then
              temp_col_no = pivot_val
              GoTo bucket_found
            End If
          Else

            ' An empty date goes to the Null column when nulls are bucketed, else to no column.
            If isnullstring(id) Or id = "" Then
              If pivot_options.buckets_inc_null Then temp_col_no = pivot_val_cnt
              GoTo bucket_found
            End If
            If CDate(id) <= CDate(pivot_options.bucket_vals(pivot_val)) Then
              temp_col_no = pivot_val
              GoTo bucket_found
            End If
          End If
        Next
        If pivot_options.buckets_inc_last Then
          temp_col_no = pivot_options.num_buckets + 1
        Else
          temp_col_no = 0
        End If

      Else
        ' Without buckets the slot comes from the row's Tag. A zero Tag stops the build with a
        ' message, keeping the rows done so far.
        temp_col_no = pivot_currow.Tag
        If temp_col_no = 0 Then
          MsgBox("Entry not found for tag=" & pivot_currow.Tag & " row=" & rowcount & " index=" & pivot_currow.Index)
          GoTo show_pivot
        End If

        ' temp_col_no is from the original pivot order - map it to the sorted column
        temp_col_no = sortit_inv_perm(temp_col_no)
      End If
bucket_found:
      ' Slot 0 means the row belongs to no column. It still becomes lastrow, so the next row is
      ' compared against it.
      If temp_col_no = 0 Then GoTo get_next_row
      lastrow_differs = False
      ' Any group column that differs from the previous walked row marks a new group. The first
      ' row always starts one, because pivot_newrow is still Nothing.
      If Not lastrow Is Nothing Then
        ' work back through the group cols
        For last_group_col = 1 To pivot_options.group_cols_num


          If pivot_currow.Cells(group_cols_no(last_group_col)).Value <> lastrow.Cells(group_cols_no(last_group_col)).Value Then

            lastrow_differs = True


          End If
        Next
      End If

      If pivot_newrow Is Nothing Then
        lastrow_differs = True
      End If

      If lastrow_differs Then


        ' Before moving on, the finished row's running total goes into its Total cell, and the
        ' accumulator is reset for the new group.
        If Not tabulation Then
          If Not pivot_newrow Is Nothing Then
            grid_set_cell_value(pivot_newrow.Cells(lastcolno - 1), analysisval.ToString, fld)
            analysisval = 0
          End If
        End If
        pivot_newrow = to_xg.DataRows.AddNew()
        pivot_newrow.EndEdit()
        For last_group_col = 1 To pivot_options.group_cols_num

          If pivot_currow.Cells(group_cols_no(last_group_col)).Value Is Nothing Then
            pivot_newrow.Cells(last_group_col - 1).Value = Nothing
          Else
            cellval = pivot_currow.Cells(group_cols_no(last_group_col)).Value.ToString


            grid_set_cell_value(pivot_newrow.Cells(last_group_col - 1), CStr(cellval), grid_coltypes(last_group_col))
          End If
        Next


      End If


      ' Maps the 1-based slot to a 0-based cell index after the group columns; with 2 group
      ' columns, slot 1 is cell 2.
      colno = (temp_col_no + pivot_options.group_cols_num) - 1


      ' When no analysis column is named, each row counts as 1.
      If pivot_options.analysis_col = "" And Not tabulation Then
        cellval = 1
      Else
        cellval = pivot_currow.Cells(analysiscolno).Value
      End If

      newcell = pivot_newrow.Cells(colno)
      ' Summing mode adds the value to the row total, the per-slot tally and whatever the cell
      ' already holds, so several source rows in one group and slot add up. In tabulation the cell
      ' simply takes the value of the latest row mapped to it.
      If Not tabulation Then


        cellval = Val(cellval)

        analysisval = analysisval + cellval

        over_pivot_val_count(temp_col_no) = over_pivot_val_count(temp_col_no) + cellval

        If Not newcell.Value Is Nothing Then
          cellval = newcell.Value + cellval
        End If

      End If
      If cellval Is Nothing Then
        grid_set_cell_value(newcell, Nothing, grid_coltypes(colno + 1))
      Else
        grid_set_cell_value(newcell, cellval.ToString, grid_coltypes(colno + 1))

      End If

      ' Every 100 rows the status label is updated, and DoEvents keeps the window responsive.
      If (rowcount) Mod 100 = 0 Then
        stat.Text = "Calculating Pivot information. Rows processed so far: " & rowcount & "."
        Application.DoEvents()
      End If

get_next_row:
      pivot_calcs_num = pivot_calcs_num + 1
      ' pivot_calcs_num counts every walked row, including hidden and unbucketed ones, so the
      ' preview cap applies to source rows rather than output cells.
      If pivot_calcs_num > ncount Then Exit For
      lastrow = pivot_currow

    Next


    ' The last group is never followed by a change of group, so its Total is written here. It is
    ' an Integer for "i" columns and a Decimal rounded to 8 places otherwise.
    If Not tabulation And Not pivot_newrow Is Nothing Then

      If fld = "i" Then
        pivot_newrow.Cells(lastcolno - 1).Value = CInt(analysisval)
      Else
        pivot_newrow.Cells(lastcolno - 1).Value = CDec(Math.Round(analysisval, 8))
      End If
    End If

    'total horizontal row

    If Not tabulation Then
      ' Non-tabulation output gets a footer of column sums, and its last column, Total, is
      ' highlighted.
      show_totals(to_xg)
      With to_xg.Columns(to_xg.Columns.Count - 1)
        .BackColor = Color.LightCyan
        .ForeColor = Color.DarkBlue
        .Font = New Font(.Font, FontStyle.Bold)
      End With
    Else
      'don't need to fix footers as no footers!
      If to_xg.FixedFooterRows.Count > 0 Then
        to_xg.FixedFooterRows.Item(0).Visible = False
      End If

    End If

    GridSetColWidth(to_xg, opt.maxwidth.value, False, -1)

    grid_set_rowheights_xg(to_xg, opt.showrowvar(db), opt.minheight(db), opt.maxheight(db))

    grid = New aqtsqlgridinfo
    ' The new grid info carries over only the source's database name and starts with an empty
    ' query_info.
    gi = from_xg.Tag
    grid.grid_dbname = gi.grid_dbname

    grid.grid_queryinfo = New query_info

    to_xg.Tag = grid

    stat.Text = "Pivot display completed"

show_pivot:
    to_xg.Visible = True
    Exit Sub


' Errors are reported and the status label shows errmsg. The jump to show_pivot makes sure to_xg
' is visible again.
err_handler:

    err_msg_simple("pivot", Err.Description, "")

    stat.Text = errmsg

    GoTo show_pivot
    Resume Next

  End Sub
  ''' <summary>
  ''' Creates the footer value row on first use, or restyles the first existing footer row, then
  ''' shows it and fills in its sums. An error is reported and leaves the footer as far as it got.
  ''' </summary>
  Private Sub show_totals(ByRef xg As Xceed.Grid.GridControl)
    Dim rs As Xceed.Grid.ValueRow
    Dim grsci As Xceed.Grid.Cell

    On Error GoTo err

    If xg.FixedFooterRows.Count = 0 Then


      rs = New Xceed.Grid.ValueRow
      xg.FixedFooterRows.Add(rs)

      rs.BackColor = Color.LightCyan
      rs.ForeColor = Color.DarkBlue
      rs.Font = New Font(rs.Font.Name, rs.Font.Size, FontStyle.Bold)

      ' Blank NullText makes footer cells with no value show nothing.
      For Each grsci In rs.Cells
        grsci.NullText = ""
      Next

    Else
      rs = CType(xg.FixedFooterRows.Item(0), Xceed.Grid.ValueRow)

      rs.BackColor = Color.LightCyan
      rs.ForeColor = Color.DarkBlue
      rs.Font = New Font(rs.Font.Name, rs.Font.Size, FontStyle.Bold)


    End If

    rs.Visible = True
    CalcColumnTotals(xg)


    Exit Sub

err:

    err_msg_simple("show_totals", Err.Description, "")
  End Sub

  ''' <summary>
  ''' Uses the last ValueRow among the fixed footer rows, and does nothing if there is none or it is
  ''' hidden.
  ''' </summary>
  Public Sub CalcColumnTotals(ByRef xg As Xceed.Grid.GridControl)
    Dim t As Xceed.Grid.ValueRow = Nothing
    Dim row As Xceed.Grid.Row
    For Each row In xg.FixedFooterRows
      If TypeOf row Is Xceed.Grid.ValueRow Then
        t = CType(row, Xceed.Grid.ValueRow)
      End If
    Next
    If t Is Nothing Then Exit Sub
    If Not t.Visible Then Exit Sub
    CalcColumnTotals(xg, t)

  End Sub

  ''' <summary>
  ''' Only columns whose DataType name is one of the four listed get a sum. Other columns keep
  ''' whatever their footer cell already holds.
  ''' </summary>
  Public Sub CalcColumnTotals(ByRef xg As Xceed.Grid.GridControl, ByRef vr As Xceed.Grid.ValueRow)

    Dim col As Xceed.Grid.Column
    Dim scol As Short
    Dim cell As Xceed.Grid.ValueCell
    Dim ex As Exception


    If vr Is Nothing Then Exit Sub
    If Not vr.Visible Then Exit Sub

    For Each col In xg.Columns
      If col.DataType.ToString = "System.Integer" Or col.DataType.ToString = "System.Int32" Or col.DataType.ToString = "System.Decimal" Or col.DataType.ToString = "System.Double" Then

        scol = col.Index


        cell = CType(vr.Cells(scol), Xceed.Grid.ValueCell)

        cell.Value = ColumnSum(scol, xg)
      End If

    Next
    ' A string first column with an empty footer cell is labelled "Totals". Any error here is
    ' ignored, so the sums above still stand.
    Try
      col = xg.Columns(0)
      If grid_get_coltype(col) = "s" Then
        If vr.Cells(0).Value Is Nothing Then vr.Cells(0).Value = "Totals"
      End If
    Catch ex

    End Try

  End Sub
  ''' <summary>
  ''' Adds up visible data rows only and skips values that IsNumeric rejects, with Val doing the
  ''' conversion. An empty grid, or one whose rows are all hidden, gives 0.
  ''' </summary>
  Private Function ColumnSum(ByVal colno As Short, ByRef xg As Xceed.Grid.GridControl) As Double
    Dim im As Xceed.Grid.DataRow
    Dim s As Double
    Dim v As Object

    s = 0

    For Each im In xg.DataRows
      If im.Visible Then


        v = im.Cells(colno).Value

        If IsNumeric(v) Then

          s = s + Val(v)

        End If


      End If
    Next

    Return s

  End Function
  ''' <summary>
  ''' Turns a delimiter name, matched regardless of case, into the delimiter text. Anything
  ''' unrecognised, including a literal delimiter, comes back unchanged. Example: "Semi" gives ";"
  ''' and "go" stays "go".
  ''' </summary>
  Public Function batch_delim_decode(ByRef v As String) As String

    Dim lv As String
    lv = LCase(v)

    If lv = "squote" Then Return "'"
    If lv = "dquote" Then Return Chr(34)

    If lv = "comma" Then Return ","
    If lv = "semi" Then Return ";"

    If lv = "none" Then Return ""
    If lv = "lbrak" Then Return "("
    If lv = "rbrak" Then Return ")"
    If lv = "colon" Then Return ":"


    If lv = "dot" Then Return "."
    If lv = "lf" Then Return vbLf
    If lv = "crlf" Then Return vbCrLf
    If lv = "tab" Then Return vbTab
    If lv = "go" Then Return "go"

    If lv = "none" Then Return ""

    Return v
  End Function
  ''' <summary>
  ''' Reverses batch_delim_decode for quote, double quote, comma and semicolon only. Any other
  ''' value, such as a tab, is returned as it is, and decoding it returns it unchanged too.
  ''' </summary>
  Public Function batch_delim_encode(ByRef v As String) As String

    Dim lv As String
    lv = LCase(v)

    If lv = "'" Then Return "squote"
    If lv = Chr(34) Then Return "dquote"

    If lv = "," Then Return "comma"
    If lv = ";" Then Return "semi"

    If lv = "go" Then Return "go"

    Return v
  End Function


  ''' <summary>
  ''' Has an empty body, so calls return without doing anything.
  ''' </summary>
  Public Sub unused_check_ocx(ByRef dlg As Object, Optional ByRef domsg As Boolean = False)

  End Sub

  ''' <summary>
  ''' Only shows an information message; it does not save or reopen the query itself.
  ''' </summary>
  Public Sub query_save_warning()


    MsgBox("Warning: your query has changed since you opened it." & vbCrLf & "You may wish to save it under a different name, or use File>ReOpen Query to get the most recent version of the query", MsgBoxStyle.Information)

  End Sub

  Public Sub select_textbox(ByRef t As System.Windows.Forms.TextBox)

    t.SelectAll()

  End Sub

  ''' <summary>
  ''' Has an empty body, so the toolbar is left as it is.
  ''' </summary>
  Public Sub unused_toolbar_buttons_size(ByRef tb As System.Windows.Forms.ToolStrip, ByRef bigbuttons As Boolean)

  End Sub

End Module
