' Builds footer summaries for grouped data and handles mouse, context-menu and navigation actions
' on the main grid (xgData) and the related grid (xgRel). GroupRecursiveTextrow walks the group
' tree and fills a text-row template from the groupcals entries. The colClick flag is shared: the
' column header events set it, and the grid click handlers return early while it is True.
' Selection-based actions go through gridsel for xgData and gridselRel for xgRel. Filtering, row
' windows and charts pass the current cell, column metadata and db on to helper routines.
Imports Microsoft.Office.Interop
Imports Syncfusion.Windows.Forms.Tools
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Grid.Data
Imports Syncfusion.Windows.Forms.Edit
Imports System.ComponentModel
Imports System.Xml
Imports Xceed.Grid.Exporting
Imports Xceed.Grid.Printing
Imports Xceed.Grid.Visuals
Imports Xceed.Grid.Serialization
Imports System.IO
Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Works depth-first through the group tree. Each group's footer is replaced by a hidden
    ''' SummaryRow and a visible TextRow. The text row shows groupcalsText with each "GroupCalc(i)"
    ''' token replaced by the value of the summary cell for the i-th GroupCalc.
    ''' </summary>
    Private Sub GroupRecursiveTextrow(ByVal g As Xceed.Grid.Group)
        Try
            Dim i As Integer
            Dim col As String
            Dim newVal As String
            Dim f As Integer
            Dim sumrow As Xceed.Grid.SummaryRow
            Dim txtrow As Xceed.Grid.TextRow
            txtrow = Nothing
            ' When a group has subgroups, each child is handled recursively first. This group's
            ' own footer is then cleared and rebuilt after each child, so the footer built after
            ' the last child is the one that remains.
            If g.Groups.Count > 0 Then
                For Each grow As Group In g.Groups
                    GroupRecursiveTextrow(grow)

                    'set grid footer to summary row & textrow
                    g.FooterRows.Clear()

                    ' After the clear, the footer holds exactly these two rows: the summary row at
                    ' index 0 and the text row at index 1. The type scan below sets sumrow and
                    ' txtrow to these two rows.
                    sumrow = New Xceed.Grid.SummaryRow
                    g.FooterRows.Add(sumrow)
                    Dim newTxtRow As New TextRow()
                    newTxtRow.CanBeCurrent = False
                    g.FooterRows.Add(newTxtRow)

                    ' The summary row is hidden because it only computes the statistics. The text
                    ' row is the part the user sees.
                    For f = 0 To g.FooterRows.Count - 1
                        If TypeOf g.FooterRows(f) Is TextRow Then
                            txtrow = CType(g.FooterRows(f), TextRow)
                            txtrow.Visible = True
                        End If
                        If TypeOf g.FooterRows(f) Is SummaryRow Then
                            sumrow = CType(g.FooterRows(f), SummaryRow)
                            sumrow.Visible = False
                        End If
                    Next f
                    ' groupcals is read 1-based (1 To Count), so the token number matches the
                    ' collection index. Example: template "Total: GroupCalc(1)" with a currency
                    ' sum of 1234.567 becomes "Total: $1234.57".
                    newVal = groupcalsText
                    For i = 1 To groupcals.Count
                        Dim sumcell As New Xceed.Grid.SummaryCell
                        sumcell.BackColor = System.Drawing.Color.LightGray
                        sumcell.ForeColor = System.Drawing.Color.Black
                        ' Looks up the summary cell by the GroupCalc's column name. Its
                        ' StatFunction is set before Value is read, so Value is that statistic
                        ' over this group's rows.
                        sumcell = CType(sumrow.Cells(CType(groupcals(i), GroupCalc).colname), SummaryCell)
                        ' If you have multiple summaries, you need to specify which summary to use.
                        sumcell.StatFunction = CType(CType(groupcals(i), GroupCalc).statistic, StatFunction)
                        ' Decimal.Round defaults to banker's rounding, so 0.125 becomes "$0.12". A
                        ' Nothing value converts to 0 and gives "$0". The "p" format always shows
                        ' the fixed text "NA %". Any other format uses ToString, or "" when there
                        ' is no value.
                        If sumcell.FormatSpecifier = "c" Then
                            col = "$" & Decimal.Round(CType(sumcell.Value, Decimal), 2).ToString()
                        ElseIf sumcell.FormatSpecifier = "p" Then
                            col = "NA %"
                        Else
                            If Not sumcell.Value Is Nothing Then
                                col = sumcell.Value.ToString()
                            Else
                                col = ""
                            End If
                        End If
                        ' Each token is replaced wherever it occurs in the template. Tokens with
                        ' no matching GroupCalc stay in the text unchanged.
                        newVal = newVal.Replace("GroupCalc(" & i.ToString & ")", col)
                    Next i
                    ' add groupcals to last cell in last row
                    If Not txtrow Is Nothing Then
                        txtrow.WordWrap = True
                        txtrow.Text = newVal
                        txtrow.VisibleWhenCollapsed = True
                    End If
                Next grow
            Else
                ' A leaf group with no subgroups gets the same two footer rows and the same
                ' template substitution, with no recursion.
                g.FooterRows.Clear()

                sumrow = New Xceed.Grid.SummaryRow
                g.FooterRows.Add(sumrow)
                Dim newTxtRow As New TextRow()
                newTxtRow.CanBeCurrent = False
                g.FooterRows.Add(newTxtRow)

                For f = 0 To g.FooterRows.Count - 1
                    If TypeOf g.FooterRows(f) Is TextRow Then
                        txtrow = CType(g.FooterRows(f), TextRow)
                        txtrow.Visible = True
                        txtrow.VisibleWhenCollapsed = True
                    End If
                    If TypeOf g.FooterRows(f) Is SummaryRow Then
                        sumrow = CType(g.FooterRows(f), SummaryRow)
                        sumrow.Visible = False
                    End If
                Next f
                newVal = groupcalsText
                For i = 1 To groupcals.Count
                    Dim sumcell As New Xceed.Grid.SummaryCell
                    sumcell.BackColor = System.Drawing.Color.LightGray
                    sumcell.ForeColor = System.Drawing.Color.Black
                    sumcell = CType(sumrow.Cells(CType(groupcals(i), GroupCalc).colname), SummaryCell)
                    sumcell.StatFunction = CType(CType(groupcals(i), GroupCalc).statistic, StatFunction)
                    If sumcell.FormatSpecifier = "c" Then
                        col = "$" & Decimal.Round(CType(sumcell.Value, Decimal), 2).ToString()
                    ElseIf sumcell.FormatSpecifier = "p" Then
                        col = "NA %"
                    Else
                        If Not sumcell.Value Is Nothing Then
                            col = sumcell.Value.ToString()
                        Else
                            col = ""
                        End If
                    End If
                    newVal = newVal.Replace("GroupCalc(" & i.ToString & ")", col)
                Next i
                If Not txtrow Is Nothing Then
                    txtrow.WordWrap = True
                    txtrow.Text = newVal
                    txtrow.VisibleWhenCollapsed = True
                End If
            End If
        Catch ex As System.Exception
            ' Each recursive call has its own Try. An error in one child group shows this message
            ' and returns, and the parent then continues with its remaining children.
            MsgBox("Dbadata > GroupRecursiveSummary - Error applying totals: " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when colClick is set, when upd_mode is on, or when the grid has no data rows. A
    ''' double-click on the group-by row toggles every group with the clicked title. A double-click
    ''' elsewhere opens the current cell's value through a default send-to entry or a detail box.
    ''' </summary>
    Private Sub xgData_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgData.MouseDoubleClick
        Dim isCollapsed As Boolean
        If colClick Then
            Exit Sub
        End If
        ' Errors raised after this point jump to grid_grid_dclick and are reported through
        ' err_msg_simple.
        On Error GoTo grid_grid_dclick
        Dim xc As Xceed.Grid.Cell
        xc = xgData.CurrentCell
        If upd_mode Then
            Exit Sub
        End If
        If xgData.DataRows.Count < 1 Then
            Exit Sub
        End If
        ' Hit-tests the click position to decide between group toggling and cell detail.
        If TypeOf (xgData.GetVisualGridElementAtPoint(e.Location)) Is Xceed.Grid.GroupByRow Then

            Dim g As Xceed.Grid.Group
            Dim gval As String
            gval = ""
            Dim gbc As Xceed.Grid.GroupByRow.GroupByCell
            ' gval takes the title of the group-by cell under the pointer; if several cells
            ' contain the point, the last one wins. A click on an empty part of the row leaves
            ' gval as "", and nothing happens.
            For Each gbc In GroupByRow1.GetCells()
                If gbc.DisplayRectangle.Contains(e.Location) Then
                    gval = gbc.Title
                End If
            Next
            If gval <> "" Then ' group expand and collapse
                If xgData.Groups.Count > 0 Then
                    ' The collapsed state is taken from the first top-level group only. All groups
                    ' with that title then move in the same direction: they expand if it was
                    ' collapsed and collapse otherwise.
                    isCollapsed = is_group_collapsed(xgData.Groups(0), gval)
                End If
                For Each g In xgData.Groups
                    If g.GroupByRowTitle = gval Then
                        If isCollapsed Then
                            g.Expand()
                        Else
                            g.Collapse()
                        End If
                    End If
                    ' Called for every top-level group, whether or not its own title matched, with
                    ' the inverted state and the clicked title.
                    GroupExpandCollapseAll(g, Not isCollapsed, gval)
                Next
            End If
        Else
            If xc Is Nothing Then
                Exit Sub
            End If
            ' Group header and footer rows are not DataRows, so double-clicking them shows
            ' nothing.
            If Not TypeOf xgData.CurrentRow Is DataRow Then 'Group Cell Row
                Exit Sub
            End If
            'Add support to shortcut to details window
            Dim data As String = xc.GetDisplayText
            ' When get_aqtfile recognises the cell text, the first of send-to entries 1 to 10
            ' marked default_Renamed is run through its menu click. If no entry is marked, the
            ' value falls through to the detail box.
            If get_aqtfile(data) <> "" Then
                For i As Int16 = 1 To 10
                    If sendto(i).default_Renamed Then
                        s_Click(s(i), New System.EventArgs())
                        Exit Sub
                    End If
                Next
            End If
            ' Shows the cell's display text in the detail window, attached to xgData.
            msg_box(data, Me, "Detail of Data Value", True, True, False, True, xgData, False, Nothing, False, 0, False, False, "", False)
        End If
        Exit Sub

grid_grid_dclick:
        err_msg_simple("grid_dclick", Err.Description, "")
    End Sub
    Private Sub xgData_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgData.MouseClick
        Dim mn As String
        If colClick Then
            Exit Sub
        End If
        If xgData.ContextMenuStrip Is Nothing Then
            mn = "Nothing"
        Else
            mn = xgData.ContextMenuStrip.Name
        End If
    End Sub
    Private Sub ColumnManagerRow1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ColumnManagerRow1.DragDrop
    End Sub
    ''' <summary>
    ''' A right-click makes the clicked column current. It shows the sum item only for column types
    ''' "n" and "i", syncs the freeze check mark with Fixed, and switches the grid to the column
    ''' context menu. A left-click only clears the grid selection. In both cases colClick stays True
    ''' until MouseLeave.
    ''' </summary>
    Private Sub ColumnManagerRow1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColumnManagerRow1.MouseDown
        Dim s2 As String
        Try
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                colClick = True
                ' sender is cast to ColumnManagerCell and its FieldName selects the column, so
                ' this handler relies on the event coming from a header cell.
                xgData.CurrentColumn = xgData.Columns(CType(sender, Xceed.Grid.ColumnManagerCell).FieldName)
                s2 = grid_get_coltype(xgData.CurrentColumn)
                If s2 = "n" Or s2 = "i" Then
                    ConColsum.Visible = True
                Else
                    ConColsum.Visible = False
                End If
                If xgData.CurrentColumn.Fixed Then
                    ConColf.Checked = True
                Else
                    ConColf.Checked = False
                End If
                xgData.ContextMenuStrip = ConColOpt
            Else
                If Not gridsel Is Nothing Then
                    gridsel.ResetSelection()
                End If
                colClick = True
            End If
        Catch ex As Exception
            err_msg_simple("Dbadata > ColumnManagerRow1_MouseDown: ", ex.Message, "")
        End Try
    End Sub
    Private Sub ColumnManagerRow1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnManagerRow1.MouseEnter
        ' While the pointer is over the header row, the grid click and double-click handlers
        ' return early.
        colClick = True
    End Sub
    Private Sub ColumnManagerRow1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnManagerRow1.MouseLeave
        ' Leaving the header row re-enables grid clicks and restores the grid's normal context
        ' menu through SetContextMenu.
        colClick = False
        SetContextMenu(xgData, gridsel)
    End Sub
    Private Sub _menshowval_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menshowval_0.Click
        ShowHideRows(0)
    End Sub
    Private Sub _menshowval_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menshowval_1.Click
        ShowHideRows(1)
    End Sub
    Private Sub _menshowval_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menshowval_2.Click
        ShowHideRows(2)
    End Sub
    ''' <summary>
    ''' Re-runs the query filtered on the current cell. Index 0 shows rows equal to the value, index
    ''' 1 rows not equal, and index 2 all rows with an empty condition. Index 3 builds the "="
    ''' condition and passes True as the last argument of frmquery_showdata.
    ''' </summary>
    Private Sub ShowHideRows(ByVal index As Integer)
        On Error GoTo menshowval_click
        If check_dbs_active() = False Then
            Exit Sub
        End If
        ' Nothing happens if check_dbs_active reports no active database.
        Dim actual_colname As String, coltype As Short, colprec As Integer
        Dim data As String, i As Integer, missing_prefix As String
        Dim ci As aqtdbinterface.aqtcolinfo
        Dim cn As Xceed.Grid.Column
        If index = 2 Then
            Me.frmquery_showdata("", True, False)
            Exit Sub
        End If
        If xgData.CurrentCell Is Nothing Then
            Exit Sub
        End If
        If Not TypeOf xgData.CurrentRow Is DataRow Then 'is a GROUP cell
            Exit Sub
        End If

        ' A null cell value gives Nothing here, which produces an IS NULL or IS NOT NULL condition
        ' instead of a comparison.
        data = CType(xgData.CurrentCell.Value, String)
        cn = xgData.CurrentColumn

        ' Columns without aqtcolinfo metadata in Tag cannot be turned into a condition and are
        ' ignored.
        If Not TypeOf cn.Tag Is aqtdbinterface.aqtcolinfo Then
            Exit Sub
        End If
        ci = CType(cn.Tag, aqtdbinterface.aqtcolinfo)
        coltype = ci.coltype

        colprec = ci.colprec
        If data Is Nothing Then
            missing_prefix = " is " & IIf(index = 1, "NOT ", "") & "NULL"
        Else
            ' Take out trailing spaces
            data = RTrim(data)
            ' The trimmed display text is converted with the column's type and precision, then
            ' formatted as a literal for db. Example: "Boston  " on column CITY with index 0 gives
            ' "CITY=" followed by format_literal's output for "Boston".
            data = do_disp_nondisp(data, coltype, colprec, db)
            data = format_literal(db, data, coltype, 0, False, False, False)
            ' With index 3, "=" is used, just as with index 0.
            missing_prefix = IIf(index = 0 Or index = 3, "=", "<>") & data
        End If
        ' The condition uses the column name resolved from ci by get_actual_colname, formatted for
        ' db, not the grid's field name.
        actual_colname = get_actual_colname(db, xgData, ci)
        Me.frmquery_showdata(format_col_name(db, actual_colname, False, False) & missing_prefix, True, (index = 3))
        Exit Sub

menshowval_click:
        err_msg_simple("menshowval", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Concolsel, ConColcopy and ConColsum each select the whole current column in gridsel and then
    ''' select, copy or sum it.
    ''' </summary>
    Private Sub Concolsel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Concolsel.Click
        If xgData.CurrentColumn Is Nothing Then
            Exit Sub
        End If
        gridsel.SelectColumn(xgData.CurrentColumn)
        SelectCol(xgData, gridsel)
    End Sub
    Private Sub ConColcopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConColcopy.Click
        If xgData.CurrentColumn Is Nothing Then
            Exit Sub
        End If
        gridsel.SelectColumn(xgData.CurrentColumn)
        CopyXG(xgData, gridsel)
    End Sub
    Private Sub ConColsum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConColsum.Click
        If xgData.CurrentColumn Is Nothing Then
            Exit Sub
        End If
        gridsel.SelectColumn(xgData.CurrentColumn)
        ColSumCells(xgData, gridsel)
    End Sub
    ''' <summary>
    ''' Toggles freezing of the current column and keeps the menu check mark in step. colClick is
    ''' held True during the change, so click handlers that check it return early.
    ''' </summary>
    Private Sub ConColf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConColf.Click
        If xgData.CurrentColumn Is Nothing Then
            Exit Sub
        End If
        colClick = True
        If xgData.CurrentColumn.Fixed Then
            xgData.CurrentColumn.Fixed = False
            ConColf.Checked = False
        Else
            xgData.CurrentColumn.Fixed = True
            ConColf.Checked = True
        End If
        colClick = False
    End Sub
    Private Sub Customize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Customize.Click
        mentbcust.PerformClick()
    End Sub
    ''' <summary>
    ''' The status label colour is reapplied on every text change. doresize runs only when the label
    ''' height differs from oldpanelheight, for example when longer text wraps to a new height.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As Object, ByVal po As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        Dim h As Integer
        h = Me.ToolStripStatusLabel1.Height
        set_toolstrip_color(Me.ToolStripStatusLabel1)
        If h = oldpanelheight Then
            Exit Sub
        End If
        Call doresize()
        oldpanelheight = h
    End Sub
    Private Sub mengetmoreR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mengetmoreR.Click
        GetMoreRows(False)
    End Sub
    ''' <summary>
    ''' Ignored while xgRel is loading or has no current cell. With Shift held the selection is
    ''' extended to the new cell; without it a new selection starts. The selection info is shown
    ''' either way.
    ''' </summary>
    Private Sub xgRel_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgRel.CurrentCellChanged
        If xgRelLoading Then
            Exit Sub
        End If
        If xgRel.CurrentCell Is Nothing Then
            Exit Sub
        End If

        If Not gridselRel Is Nothing Then
            If My.Computer.Keyboard.ShiftKeyDown Then
                gridselRel.EndSelection()
            Else
                gridselRel.StartSel()
            End If
        End If

        statmsg.Visible = True
        ShowSelectionInfo(xgRel, gridselRel)
        Exit Sub
    End Sub
    Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        'Add support to display value if <ctrl><v> is used
        If xgRel.CurrentCell IsNot Nothing Then
            ' Shows the related grid's current cell value as a string in the detail window.
            msg_box(CStr(xgRel.CurrentCell.Value), Me, "View Detail", True, True, False, True, xgRel, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub
    ''' <summary>
    ''' The _menrowu handlers pass codes 0 to 4 to open_dbarow, always on xgData.
    ''' </summary>
    Private Sub _menrowu_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menrowu_0.Click
        open_dbarow(0, Me.xgData)
    End Sub
    Private Sub _menrowu_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menrowu_1.Click
        open_dbarow(1, Me.xgData)
    End Sub
    Private Sub _menrowu_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menrowu_2.Click
        open_dbarow(2, Me.xgData)
    End Sub
    Private Sub _menrowu_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menrowu_3.Click
        open_dbarow(3, Me.xgData)
    End Sub
    Private Sub _menrowu_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menrowu_4.Click
        open_dbarow(4, Me.xgData)
    End Sub
    Private Sub _menshowrow_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menshowrow_0.Click
        ' The _menshowrow handlers apply codes 0 to 4 to xgRel when it has focus, and to xgData
        ' otherwise.
        If xgRel.Focused Then
            open_dbarow(0, Me.xgRel)
        Else
            open_dbarow(0, Me.xgData)
        End If
    End Sub
    Private Sub _menshowrow_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menshowrow_1.Click
        If xgRel.Focused Then
            open_dbarow(1, Me.xgRel)
        Else
            open_dbarow(1, Me.xgData)
        End If
    End Sub
    Private Sub _menshowrow_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menshowrow_2.Click
        If xgRel.Focused Then
            open_dbarow(2, Me.xgRel)
        Else
            open_dbarow(2, Me.xgData)
        End If
    End Sub
    Private Sub _menshowrow_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menshowrow_3.Click
        If xgRel.Focused Then
            open_dbarow(3, Me.xgRel)
        Else
            open_dbarow(3, Me.xgData)
        End If
    End Sub
    Private Sub _menshowrow_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _menshowrow_4.Click
        If xgRel.Focused Then
            open_dbarow(4, Me.xgRel)
        Else
            open_dbarow(4, Me.xgData)
        End If
    End Sub
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menrelshow.Click
        ' These related-grid menu items always use xgRel, with codes 0 to 4.
        open_dbarow(0, Me.xgRel)
    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        open_dbarow(1, Me.xgRel)
    End Sub
    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        open_dbarow(2, Me.xgRel)
    End Sub
    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        open_dbarow(3, Me.xgRel)
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menrelnew.Click
        open_dbarow(4, Me.xgRel)
    End Sub
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Extends the selection to every row of xgRel and keeps the current column range. With no
        ' rows the end row is -1.
        gridselRel.SetSelection(0, xgRel.DataRows.Count - 1, gridselRel.GetStartCol, gridselRel.GetEndCol)
    End Sub
    Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        ' Extends the selection to every column and keeps the current row range.
        gridselRel.SetSelection(gridselRel.GetStartRow, gridselRel.GetEndRow, 0, xgRel.Columns.Count - 1)
    End Sub
    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        CopyXG(xgRel, gridselRel)
    End Sub
    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menrelref.Click
        ' Refreshes the related grid by calling the main grid's row-changed handler directly with
        ' Nothing for sender and e.
        xgData_CurrentRowChanged(Nothing, Nothing)
    End Sub
    Private Sub menconn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menconn.Click
        Try
            ' The window position is saved before the busy check, so it is saved even when the
            ' connect is refused.
            window_savepos_simple(Me, 2, 5, False, 0, 0)
            ' While doing_click is set, the request is refused with a status message instead of
            ' opening the connect dialog.
            If doing_click Then
                Me.ToolStripStatusLabel1.Text = "Note: the system is busy - please wait"
                Exit Sub
            End If
            dbamdi.database_connect(Nothing, False, False)
        Catch ex As Exception
            err_msg_simple("dbatnew > menconn_Click: ", ex.Message, "")
        End Try
    End Sub
    Private Sub InsertionRow1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertionRow1.VisibleChanged
        ' The spacer row follows the insertion row's visibility. Before m_spacerRow exists, the
        ' change is ignored.
        If m_spacerRow Is Nothing Then
            Exit Sub
        End If
        m_spacerRow.Visible = InsertionRow1.Visible
    End Sub
    Private Sub ConRel_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ConRel.Opening
    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menrelprint.Click

    End Sub

    Private Sub do_chart()
        ' The chart window shares db and the main grid. setvars receives the query's table, name
        ' and SQL before the window is shown.
        Dim dc As New dbachart
        dc.db = db
        dc.xg = xgData
        Call dc.setvars(qinfo_Renamed.tab1, queryname, qinfo_Renamed.sql, False, db, "", button_id, "", "", False)
        dc.Show()
    End Sub
    Public Sub set_gridinfo(ByVal grid_info As aqtsqlgridinfo)
        ' this routine is used to set database query info and all the gridinfo structure
        ' from dbasql when the grid is refreshed from the sql window
        gridinfo = grid_info
        ' The grid info is also stored on xgData.Tag. When it is Nothing, queryname, querytime and
        ' diagrec keep their earlier values.
        xgData.Tag = grid_info
        If gridinfo Is Nothing Then
            Exit Sub
        End If
        queryname = gridinfo.grid_queryname
        querytime = gridinfo.grid_querytime
        diagrec = gridinfo.grid_diagrec
    End Sub

    ''' <summary>
    ''' On the first call, QBMainQuery is built by parsing the query's SQL. The result is the table
    ''' column name when the QCol in colinfo.Tag has TabCol, otherwise its Expression, and "" when
    ''' Tag holds no QCol.
    ''' </summary>
    Public Function get_actual_colname_unused(ByVal colinfo As aqtdbinterface.aqtcolinfo) As String
        Dim s2 As String
        Dim qc As QCol
        If QBMainQuery Is Nothing Then
            QBMainQuery = New aqtQB
            QBMainQuery.InterpretSQL(db, qinfo_Renamed.sql, False)
        End If
        qc = CType(colinfo.Tag, QCol)
        s2 = ""
        If Not qc Is Nothing Then
            s2 = qc.Expression
            If Not qc.TabCol Is Nothing Then
                s2 = qc.TabCol.Colname
            End If
        End If
        Return s2
    End Function


    ''' <summary>
    ''' dbadata_dbasql is preferred over dbadata_dbagui, the same order mengoto_visible uses for its
    ''' caption. With neither set, nothing happens; a disposed window only produces a message.
    ''' </summary>
    Public Sub mengotosql_click()
        Dim sqlForm As Form = Nothing
        If Not dbadata_dbasql Is Nothing Then
            sqlForm = dbadata_dbasql
        ElseIf Not dbadata_dbagui Is Nothing Then
            sqlForm = dbadata_dbagui
        End If
        If sqlForm Is Nothing Then
            Exit Sub
        End If
        If sqlForm.IsDisposed Then
            MsgBox("Window cannot be found - may have been closed")
        Else
            sqlForm.Activate()

        End If
    End Sub
    Private Sub menvsql_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menvsql.Click
        ' Shows the query's SQL text in a detail window owned by dbamdi.
        msg_box(Me.qinfo_Renamed.sql, dbamdi, "SQL Text", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub
    ''' <summary>
    ''' Returns whether a source window exists and sets the menu caption to match. When it returns
    ''' False the caption is "".
    ''' </summary>
    Public Function mengoto_visible(ByRef caption As String) As Boolean
        If Not dbadata_dbasql Is Nothing Then
            caption = "Go to SQL window"
            Return True
        ElseIf Not dbadata_dbagui Is Nothing Then
            caption = "Go to Query-Builder window"
            Return True
        Else
            caption = ""
            Return False
        End If
    End Function
    Private Sub xgData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles xgData.KeyUp
        ' Releasing any key on the grid clears the scrolling flag.
        scrolling = False
    End Sub
    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ' Selects every cell of xgData and sums the selection.
        gridsel.SelectAll()
        ColSumCells(xgData, gridsel)
    End Sub
    Private Sub GroupByRow1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupByRow1.MouseDown
        ' Pressing on the group-by row clears any cell selection on xgData.
        If Not gridsel Is Nothing Then
            gridsel.ResetSelection()
        End If
    End Sub
    Private Sub menexgrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menexgrid.Click
        Dim fname As String
        Dim xlApp As Xceed.Grid.Exporting.ExcelExporter

        Try
            ' The default file is output.xml in the query folder configured for db. An empty name
            ' from the save dialog cancels the export.
            fname = opt.querydir.Item(db) & "\output.xml"

            fname = get_save_file_name(fname, "*.xml|XML Files", 1, "Export to Excel", opt.querydir.Item(db), True)
            If fname = "" Then Exit Sub


            ' Exports xgData with its grid styles and column headers to the chosen file. Any
            ' failure is reported through err_msg_simple.
            xlApp = New Xceed.Grid.Exporting.ExcelExporter
            xlApp.IncludeGridStyles = True
            xlApp.IncludeColumnHeaders = True
            xlApp.Export(xgData, fname)
        Catch ex As Exception
            err_msg_simple("dbadata > menexgrid_Click: ", ex.Message, "")
        End Try

    End Sub

End Class
