' Event handlers for the query builder form. The first half handles edits in the tables, joins,
' columns and where grids. Each edit finds the model object (QTab, QJoin, QCol or QWhere) stored
' in the edited row's Tag, copies the new cell value into it, and then calls gensql(db). The flags
' xgtabs_loading, xgjoins_loading, xgcols_loading and xgwhere_loading mute these handlers while a
' grid is being filled. The second half manages the result tabs in tc. Each tab's Tag holds a
' GridControl, and that grid's Tag holds an aqtsqlgridinfo. tc_SelectedIndexChanged copies these
' into current_xg and current_grdSel, and the context menu handlers then act on those two values.
Imports Excel = Microsoft.Office.Interop.Excel
Imports aqt.ParmEditor
Imports aqt.QueryParm
Imports aqt.AQTUtil
Imports System.Management
Imports System.IO.Path
Imports System.IO.File


Imports Xceed.Editors.WinComboBox
Imports Xceed.Grid

Partial Friend Class dbagui
    Inherits System.Windows.Forms.Form

    'This form holds the query builder user interface
    'The QB variable holds the query builder data structure 
    'and the db variable holds the database structure 

    Private Sub pictgui_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictgui.MouseUp
        ' A join started on the diagram (sql_startjoin_form is set) is cancelled by any mouse
        ' release on the picture box, through reset_doing_join.
        If sql_startjoin_form IsNot Nothing Then
            reset_doing_join()
        End If
    End Sub

    Private Sub pictgui_Paint1(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pictgui.Paint
        ' Every paint event redraws through do_repaint, so the picture is rebuilt whenever Windows
        ' invalidates it.
        do_repaint()
    End Sub

    '****************************************************************************************************
    'xgtabs events

    Private Sub xgtabs_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgtabs.CurrentRowChanged
        Dim drt As Xceed.Grid.DataRow
        Dim s As Boolean
        On Error GoTo L0
        ' The expression button is disabled first, so it stays off when the grid is empty, when
        ' the current row is not a data row, or when an error occurs.
        comexpr.Enabled = False
        If xgtabs.DataRows.Count = 0 Then
            Return
        End If
        If TypeOf xgtabs.CurrentRow Is Xceed.Grid.DataRow Then
            drt = CType(xgtabs.CurrentRow, Xceed.Grid.DataRow)
            ' A row tagged with a QTab reports IsExpression directly. An untagged row counts as an
            ' expression when its first cell starts with "(": e.g. "(select ...)" enables both
            ' buttons, while "orders" disables them.
            If TypeOf drt.Tag Is QTab Then
                s = CType(drt.Tag, QTab).IsExpression
            Else
                s = (strLeft(CStr(drt.Cells(0).Value), 1) = "(")
            End If
            comexpr.Enabled = s
            comexpedqb.Enabled = s
        End If
        Return
L0:
        err_msg_simple("xt_crc", Err.Description, "")
    End Sub

    Private Sub xgtabs_DataRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgtabs.DataRowsChanged
        Return
    End Sub

    Private Sub xgjoins_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgjoins.CurrentCellChanged
        On Error Resume Next

        ' While the join grid is being filled, editors are not swapped.
        If xgjoins_loading Then
            Return
        End If
        ' Only column 4 gets a combo editor, built on the shared comb2 list. Because this runs on
        ' every cell change, each visit to a column 4 cell attaches a new ComboBoxEditor.
        If xgjoins.CurrentColumn.Index = 4 Then
            xgjoins.CurrentCell.CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(comb2)
        End If
    End Sub

    Private Sub xgjoins_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgjoins.CurrentRowChanged
        On Error Resume Next
        ' selectedjoin is cleared first, so a row without a QJoin tag leaves no stale join
        ' selected, and setjbut is not called for it.
        selectedjoin = Nothing
        If xgjoins.CurrentRow Is Nothing Then
            Return
        End If
        If TypeOf xgjoins.CurrentRow.Tag Is QJoin Then
            selectedjoin = CType(xgjoins.CurrentRow.Tag, QJoin)
            setjbut()
        End If
    End Sub

    Private Sub xgjoins_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgjoins.MouseDoubleClick
        On Error Resume Next
        ' A double-click reuses the modify-join button handler and passes the grid's sender and
        ' mouse arguments through.
        commodjoin_Click(sender, e)
    End Sub

    Private Sub xgjoin_drt_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgjoin_drt.CellValueChanged
        Dim drt As Xceed.Grid.DataRow
        Dim j As QJoin
        On Error GoTo L0

        ' Value changes made while QB is absent or the grid is loading are ignored, so filling the
        ' grid does not rewrite join types.
        If QB Is Nothing Or xgjoins_loading Then
            Return
        End If
        drt = CType(sender, Xceed.Grid.DataRow)
        j = CType(drt.Tag, QJoin)
        ' Column 4 holds the join type text. It is copied as a string into the row's QJoin before
        ' gensql runs.
        j.jointype = CStr(drt.Cells(4).Value)
        gensql(db)
        Return
L0:
        err_msg_simple("xj_drt_cvc", Err.Description, "")
    End Sub

    Private Sub xgcols_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols.CurrentRowChanged
        Dim DRT As Xceed.Grid.DataRow
        Dim q As QCol
        Dim tc As QTabCol
        Dim elemt As Short
        Dim fc As String
        Dim grouporder As Boolean
        Dim acb As Xceed.Editors.WinComboBox
        On Error GoTo L0

        If xgcols_loading Or xgcols.CurrentRow Is Nothing Then
            Return
        End If
        ' The row's Tag is the QCol being edited. A row without one ends the handler before the
        ' status text or the editors change.
        q = CType(xgcols.CurrentRow.Tag, QCol)
        If q Is Nothing Then
            Return
        End If
        statmsg.Text = set_col_msg(q.TabCol, " ")
        grouporder = False

        elemt = CShort(xgcols.CurrentColumn.Index)
        DRT = xgcols.CurrentRow
        fc = ""
        tc = q.TabCol
        ' A fresh WinComboBox is built on each row change and attached as column 4's editor, so
        ' its items are built only for the current row's column.
        acb = New Xceed.Editors.WinComboBox
        DRT.Cells(4).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(acb)

        If Not tc Is Nothing Then
            ' In summary mode, grouporder is True only for a column that is not grouped
            ' (GroupOrder 0). For example, a column with GroupOrder 2 gets False. The flag goes to
            ' build_func_xg together with the column type.
            If QB.GroupBy Then
                grouporder = (q.GroupOrder = 0)
            Else
                grouporder = False
            End If
            build_func_xg(db, acb, tc.coltype, grouporder, fc, True)

        Else
            ' A QCol with no TabCol has no column type, so the combo is filled by
            ' build_constants_xg with "all" and the GroupBy flag instead.
            build_constants_xg(db, acb, "all", QB.GroupBy)
        End If

        col_set_updown()
        Return
L0:
        err_msg_simple("cols_crc", Err.Description, "")
    End Sub

    Private Sub xgcols_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgcols.MouseDoubleClick
        On Error Resume Next
        ' A double-click on the column grid reuses the modify-column button handler with a fresh
        ' EventArgs.
        commodcol_Click(commodcol, New System.EventArgs)
    End Sub

    Private Sub xgcols_drt_CellValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xgcols_drt.CellValueChanged
        Dim CurrentColumn As Short
        Dim DRT As Xceed.Grid.DataRow
        Dim qc As QCol
        Dim qw As QWhere
        Dim newq As Boolean
        Dim val1 As String
        Dim fname As String
        Dim tc As QTabCol
        On Error GoTo L0
        ' Assigning Nothing to a Boolean leaves newq False. It becomes True only for an edit in
        ' column 4, 5 or 9, or for a where condition that is added, changed or deleted, and only
        ' then is gensql called.
        newq = Nothing
        If xgcols_loading Or xgcols.CurrentRow Is Nothing Then
            Return
        End If
        DRT = CType(sender, Xceed.Grid.DataRow)
        CurrentColumn = xgcols.CurrentColumn.Index
        If TypeOf DRT.Tag Is QCol Then
            qc = CType(DRT.Tag, QCol)
            ' The current column decides which QCol property takes the new value: 4 sets the
            ' function, 5 the alias and 9 the show flag. Columns 11 and 12 hold an operator and
            ' value pair, which maps to a QWhere kept in the Tag of cell 11.
            Select Case CurrentColumn
                Case 4
                    qc.Func = DRT.Cells(4).Value
                    newq = True
                Case 5
                    qc.asname = DRT.Cells(5).Value
                    newq = True
                Case 9
                    qc.ShowCol = DRT.Cells(9).Value
                    newq = True
                Case 11, 12
                    qw = Nothing
                    If Not DRT.Cells(11).Tag Is Nothing Then
                        If TypeOf DRT.Cells(11).Tag Is QWhere Then
                            qw = CType(DRT.Cells(11).Tag, QWhere)
                        End If
                    End If
                    ' If either the operator or the value is empty, the row's existing QWhere is
                    ' removed from QB. If there is none, nothing changes and no SQL is generated.
                    If DRT.Cells(11).Value Is Nothing Or DRT.Cells(12).Value Is Nothing Then
                        If qw IsNot Nothing Then
                            QB.DeleteWhere(qw)
                            newq = True
                        End If
                    Else
                        ' The first complete operator and value pair creates a QWhere through
                        ' QB.AddWhere and binds it to the column's TabCol. It is stored in cell
                        ' 11's Tag, so later edits on this row update the same object.
                        If qw Is Nothing Then
                            qw = QB.AddWhere()
                            DRT.Cells(11).Tag = qw
                            qw.tabcol = qc.TabCol
                        End If
                        qw.op = DRT.Cells(11).Value
                        val1 = DRT.Cells(12).Value
                        fname = qw.op.ToUpper
                        ' The operator is compared in upper case, so "like" also matches. Values
                        ' for CONTAINS, LIKE and STARTS WITH are stored as typed. For any other
                        ' operator, the value goes through format_literal_string with the column
                        ' type, but only when the column has a TabCol.
                        If (fname <> "CONTAINS") And (fname <> "LIKE") And (fname <> "STARTS WITH") Then
                            tc = qc.TabCol
                            If Not tc Is Nothing Then
                                val1 = format_literal_string(db, val1, tc.coltype, False, False, True)
                            End If
                        End If
                        qw.value1 = val1
                        newq = True
                    End If
            End Select
            If newq Then
                gensql(db)
            End If
        End If
        Return
L0:
        err_msg_simple("cols_cvc", Err.Description, "")
    End Sub

    Private Sub xgcols_drt_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols_drt.EditEnded
        Return
    End Sub

    Private Sub xgcols_drt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles xgcols_drt.KeyDown
        Dim qc As QCol
        Dim curindex As Integer
        Dim curcol As Short
        Dim newq As Boolean
        On Error GoTo L0

        If xgcols.CurrentRow Is Nothing Then
            Return
        End If

        ' The current row's Tag is taken as a QCol without a type check. An error here goes to L0.
        qc = xgcols.CurrentRow.Tag
        curcol = xgcols.CurrentColumn.Index
        newq = False
        ' Delete in column 6 clears the sort position. QB.DecreaseSortorder receives the old
        ' position before the QCol's SortOrder is set to 0. A SortOrder of 0 is already unset, so
        ' nothing happens.
        If e.KeyCode = Keys.Delete And curcol = 6 Then
            If qc.SortOrder > 0 Then
                QB.DecreaseSortorder(qc.SortOrder)
                qc.SortOrder = 0
                newq = True
            End If
        End If
        ' The same pattern applies to column 8 and group order. This column is visible only in
        ' summary mode.
        If e.KeyCode = Keys.Delete And curcol = 8 Then
            If qc.GroupOrder > 0 Then
                QB.DecreaseGrouporder(qc.GroupOrder)
                qc.GroupOrder = 0
                newq = True
            End If
        End If

        If newq Then

            ' build_colgrid rebuilds the rows, so the current row's position in sorted order is
            ' saved first. The row at that same index is then made current again, which means the
            ' index survives the rebuild, not the row object.
            curindex = xgcols.GetSortedDataRows(False).IndexOf(xgcols.CurrentRow)
            build_colgrid()
            xgcols.CurrentRow = xgcols.GetSortedDataRows(False).Item(curindex)
            gensql(db)
        End If

        Return
L0:
        err_msg_simple("cols_kd", Err.Description, "")
    End Sub

    Private Sub xgcols_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgcols.MouseDown
        Return
    End Sub

    Private Sub xgcols_drt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgcols_drt.MouseDown
        Return
    End Sub

    Private Sub xgcols_drt_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols_drt.MouseEnter
        Return
    End Sub

    Private Sub comcolup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comcolup.Click
        ' col_move takes True for up and False for down. The where grid buttons use where_move the
        ' same way.
        col_move(True)
    End Sub

    Private Sub comcoldown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comcoldown.Click
        col_move(False)
    End Sub

    Private Sub xgtabs_drt_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgtabs_drt.CellValueChanged
        Dim drt As Xceed.Grid.DataRow
        Dim q As QTab
        Dim c As Xceed.Grid.Cell
        On Error GoTo L0
        If QB Is Nothing Or xgtabs_loading Then
            Return
        End If
        drt = CType(sender, Xceed.Grid.DataRow)
        c = xgtabs.CurrentCell
        ' Only edits in column 1 of a QTab row are applied, and the text is stored as the table's
        ' Correl. The column grid and join list are rebuilt, gensql runs, and then sql_newsql is
        ' written into txtsql.
        If TypeOf drt.Tag Is QTab And c.ParentColumn.Index = 1 Then
            q = CType(drt.Tag, QTab)
            q.Correl = CStr(c.Value)
            build_colgrid()
            build_joinlist()
            gensql(db)
            txtsql.Text = sql_newsql
        End If
        Return
L0:
        err_msg_simple("xt_cvc", Err.Description, "")
    End Sub

    Private Sub chksumm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chksumm.CheckedChanged
        On Error Resume Next
        ' The summary checkbox sets QB.GroupBy and shows column 8 only in that mode. Column 8 is
        ' where the Delete key clears group order.
        QB.GroupBy = chksumm.Checked
        xgcols.Columns(8).Visible = QB.GroupBy
        gensql(db)
    End Sub

    '****************************************************************************************************
    'xgwhere events

    Private Sub xgwhere_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgwhere.CurrentRowChanged
        On Error Resume Next
        If xgwhere.CurrentRow Is Nothing Then
            Return
        End If
        ' Buttons and move arrows are refreshed only when the row carries a QWhere.
        If TypeOf xgwhere.CurrentRow.Tag Is QWhere Then
            set_where_buttons()
            xgwhere_set_updown()
        End If
    End Sub

    Private Sub xgwhere_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgwhere.MouseDoubleClick
        On Error Resume Next
        ' Only double-clicks in column 2 open the modify dialog, through comwmod_Click.
        If xgwhere.CurrentColumn.Index = 2 Then
            comwmod_Click(comwmod, New System.EventArgs)
        End If
    End Sub

    Private Sub comwup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comwup.Click
        where_move(True)
    End Sub

    Private Sub comwdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comwdown.Click
        where_move(False)
    End Sub

    Private Sub xgwhere_drt_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgwhere_drt.CellValueChanged
        Dim DRT As Xceed.Grid.DataRow
        Dim q As QWhere
        On Error GoTo L0
        If xgwhere_loading Or xgwhere.CurrentRow Is Nothing Then
            Return
        End If
        DRT = CType(sender, Xceed.Grid.DataRow)
        If TypeOf DRT.Tag Is QWhere Then
            q = CType(DRT.Tag, QWhere)
            ' Column 4 toggles the having flag. txtwhere is then regenerated by QB.GenWhereText,
            ' using the chkwnum state, before gensql runs. Column 6 sets CommentedOut and only
            ' runs gensql.
            If xgwhere.CurrentColumn.Index = 4 Then
                q.having = CBool(DRT.Cells(4).Value)

                txtwhere.Text = QB.GenWhereText(db, chkwnum.Checked, 0, "", False)
                gensql(db)
            End If
            If xgwhere.CurrentColumn.Index = 6 Then
                q.CommentedOut = CBool(DRT.Cells(6).Value)
                gensql(db)
            End If
        End If
        Return
L0:
        err_msg_simple("where_cvc", Err.Description, "")
    End Sub

    Private Sub txtsqlheight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsqlheight.TextChanged
        ' Val reads the leading number and gives 0 for text that does not start with one. For
        ' example, "300px" stores 300 and "abc" stores 0.
        optsql_gui_height = Val(txtsqlheight.Text)
    End Sub

    Private Sub txtsqlwidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsqlwidth.TextChanged
        optsql_gui_width = Val(txtsqlwidth.Text)
    End Sub

    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
    End Sub

    Private Sub statmsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statmsg.TextChanged
        ' Every status text change recolours the tool strip and calls resize_gui. The status text
        ' changes on each column row change, through set_col_msg.
        set_toolstrip_color(statmsg)
        resize_gui()
    End Sub

    '********************************************************************************
    'data display grid
    '********************************************************************************

    Public Function get_display_grid(ByVal getnew As Boolean, ByVal query_caption As String, ByVal button_caption As String, ByRef fdata As dbadata, ByVal qr As AQTQueryReq) As GridControl

        'if results are displayed on this window then reuse the grid of the request
        'or add a new tab page with a new grid

        Dim newtabpage As TabPage
        Dim new_gridcontrol As GridControl

        ' When results show on this window and the request already has a grid, that grid is
        ' returned and fdata is left untouched. Otherwise fdata is set to Nothing, and a new tab
        ' with a fresh grid is added and selected. When results do not show here, Nothing is
        ' returned.
        If DisplayQueryResultsOnThisWindow Then
            If qr IsNot Nothing Then
                If qr.DisplayGrid IsNot Nothing Then
                    get_display_grid = qr.DisplayGrid
                    Exit Function
                End If
            End If
            fdata = Nothing
            newtabpage = New System.Windows.Forms.TabPage
            newtabpage.Text = set_tabcontrol_button_name(button_caption)
            tc.TabPages.Add(newtabpage)
            new_gridcontrol = New GridControl
            newtabpage.Controls.Add(new_gridcontrol)
            ' The tab's Tag holds its GridControl. tc_SelectedIndexChanged and tc_MouseClick read
            ' the Tag back to find the grid for a tab.
            newtabpage.Tag = new_gridcontrol
            newtabpage.ToolTipText = query_caption
            newtabpage.BorderStyle = BorderStyle.FixedSingle
            setup_new_grid(new_gridcontrol)
            tc.SelectedTab = newtabpage
            get_display_grid = new_gridcontrol
            Grid_Add_Numbers(new_gridcontrol)
            new_gridcontrol.RowSelectorPane.Visible = False
        Else
            get_display_grid = Nothing
        End If
    End Function

    Private Sub setup_new_grid(ByVal xg As GridControl)
        Dim cmr As Xceed.Grid.ColumnManagerRow
        Dim gbr As Xceed.Grid.GroupByRow
        Dim grdsel As GridSelection
        Dim aqtinfo As aqtsqlgridinfo

        cmr = New Xceed.Grid.ColumnManagerRow
        gbr = New Xceed.Grid.GroupByRow

        ' grid_setup_xg runs first. The group-by row is added before the column manager row, so it
        ' sits above it, and is then hidden.
        grid_setup_xg(xg, True, True, "simple")

        With xg
            .ContextMenuStrip = ConGrid
            .Dock = DockStyle.Fill
            .BorderStyle = BorderStyle.None
            .FixedHeaderRows.Add(gbr)
            .FixedHeaderRows.Add(cmr)
        End With

        gbr.Visible = False

        ' Each grid gets its own GridSelection, kept inside an aqtsqlgridinfo in the grid's Tag.
        ' tc_SelectedIndexChanged exposes it as current_grdSel.
        grdsel = New GridSelection(False)
        aqtinfo = New aqtsqlgridinfo
        grdsel.SetGrid(xg)
        aqtinfo.grdsel = grdsel
        xg.Tag = aqtinfo

        'grid event handlers
        AddHandler xg.SortedColumnsChanged, AddressOf xg_SortedColumnsChanged
        ' The handlers are attached at run time because the grids are created here. All result
        ' grids share them, and the handlers work on current_grdSel rather than on their sender's
        ' selection.
        AddHandler xg.CurrentCellChanged, AddressOf xg_CurrentCellChanged
        AddHandler xg.MouseDoubleClick, AddressOf xg_MouseDoubleClick
        ' When the new page is the only tab, the selection handler is called directly, so
        ' current_xg and current_grdSel are set for it.
        If tc.TabCount = 1 Then
            tc_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub tc_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tc.MouseClick
        Dim offset_cross As Point
        Dim offset_refresh As Point
        Dim clickloc As Point
        Dim x As Short
        Dim ctab As TabPage
        Dim rec As Rectangle

        clickloc = e.Location
        offset_refresh = New Point(13, 2)
        offset_cross = New Point(15, 5)

        ' Tab 0 is never closed here. On other tabs, a middle click closes the selected tab and a
        ' right click does nothing. For a left click, x is the distance from the selected tab's
        ' right edge: under 20 closes the tab, and 20 to 39 copies its grid to a data window when
        ' SQLShowDisplayButton is on. For example, a right edge at 200 and a click at 185 gives
        ' 15, which closes the tab.
        If tc.SelectedIndex = 0 Then

        Else
            If e.Button = Windows.Forms.MouseButtons.Middle Then
                ctab = tc.TabPages.Item(tc.SelectedIndex)
                tc.TabPages.Remove(ctab)
            Else
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Exit Sub
                End If
                rec = tc.GetTabRect(tc.SelectedIndex)
                x = rec.Left + rec.Width - e.X
                If x < 20 Then
                    ctab = tc.TabPages.Item(tc.SelectedIndex)
                    tc.TabPages.Remove(ctab)
                ElseIf x < 40 Then
                    If opt.SQLShowDisplayButton.value Then
                        current_xg = CType(tc.TabPages.Item(tc.SelectedIndex).Tag, Xceed.Grid.GridControl)
                        CopyToDataDisplayWindow(Nothing, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub tc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tc.SelectedIndexChanged
        Dim t As TabPage
        Dim agi As aqtsqlgridinfo
        Try
            ' The selected page's Tag gives current_xg, and its aqtsqlgridinfo gives
            ' current_grdSel. The status line shows the grid's database name and its SQL passed
            ' through clean_text with 200. Any exception is swallowed, which can leave these
            ' values partly updated.
            t = tc.SelectedTab
            If t Is Nothing Then
                current_xg = Nothing
                current_grdSel = Nothing
            Else
                current_xg = CType(t.Tag, GridControl)
                If t.Tag Is Nothing Then
                    current_grdSel = Nothing
                Else
                    agi = CType(current_xg.Tag, aqtsqlgridinfo)
                    current_grdSel = agi.grdsel

                    statmsg.Text = "(" & agi.grid_dbname & ") " & clean_text(agi.grid_sql, 200)
                End If
                mentotals.Checked = (grid_get_total_row(current_xg) IsNot Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' The five menu items open the row window in modes 0 to 4 on the current grid and
        ' database.
        open_dbarow(CShort(0))
    End Sub
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        open_dbarow(CShort(1))
    End Sub
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        open_dbarow(CShort(2))
    End Sub
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        open_dbarow(CShort(3))
    End Sub
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        open_dbarow(CShort(4))
    End Sub
    Private Sub open_dbarow(ByRef upmoden As Short)
        OpenDbarowWindow(upmoden, db, current_xg, dbarow_Window_GUI, Me, "")
    End Sub
    Private Sub conXglAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conXglAll.Click
        ' Select All is skipped when no grid is current. The cell, column and row items below
        ' check only current_xg's current cell, column or row.
        If current_grdSel IsNot Nothing Then
            current_grdSel.SelectAll()
        End If

    End Sub
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        Dim s As String
        If current_xg.CurrentCell IsNot Nothing Then
            ' The current cell's value is converted to a String and shown through msg_box with the
            ' current grid passed along.
            s = CType(current_xg.CurrentCell.Value, String)
            msg_box(s, Me, "", True, True, False, True, current_xg, False, Nothing, False, CShort(0), False, False, "", False)
        End If
    End Sub

    Private Sub conXgCol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conXgCol.Click
        If current_xg.CurrentColumn IsNot Nothing Then
            current_grdSel.SelectColumn(current_xg.CurrentColumn)
        End If
    End Sub

    Private Sub conXgRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conXgRow.Click
        If current_xg.CurrentRow IsNot Nothing Then
            current_grdSel.SelectRow(current_xg.CurrentRow)
        End If
    End Sub

    Private Sub conXgCell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conXgCell.Click
        ' The copy works on the current grid and its selection, and reports through statmsg and
        ' the dbamdi form.
        do_copy_new_xg(current_xg, statmsg, My.Forms.dbamdi, False, current_grdSel, False, False, False, False)
    End Sub

    Private Sub SumCellsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SumCellsToolStripMenuItem.Click
        ColSumCells(current_xg, current_grdSel)
    End Sub

    Private Sub CopyToDataDisplayWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyToDataDisplayWindowToolStripMenuItem.Click
        Dim agi As aqtsqlgridinfo
        Dim query_caption As String
        Dim fdata As dbadata
        ' This local db hides the form's db. It is Nothing when the caption is built and is looked
        ' up from the grid's database name before the link check.
        Dim db As AQTDatabase
        Dim button_caption As String
        Dim qi As query_info
        On Error GoTo L0
        fdata = Nothing
        query_caption = ""
        db = Nothing
        button_caption = ""
        If current_xg Is Nothing Then
            Exit Sub
        End If
        agi = CType(current_xg.Tag, aqtsqlgridinfo)
        qi = agi.grid_queryinfo
        ' A stored query name is shortened for the caption. Otherwise the caption is built from
        ' the grid's query_info, which also fills button_caption.
        If Len(agi.grid_queryname) > 0 Then
            query_caption = get_short_queryname(agi.grid_queryname)
        Else
            query_caption = get_query_caption(db, qi, procname, 1, button_caption)
        End If
        If dbug Then
            mod_trace("CopyToDataDisplayWindow", query_caption, "", "", "", "", "", "", "")
        End If
        ' The linked data window is reused unless it is locked. Otherwise dbamdi.getform supplies
        ' a window, and if that returns Nothing the handler ends without copying anything.
        If dbagui_dbadata IsNot Nothing Then
            If Not dbagui_dbadata.dbadata_locked Then
                fdata = dbagui_dbadata
            End If
        End If
        If fdata Is Nothing Then
            fdata = My.Forms.dbamdi.getform(False, query_caption, agi.grid_sql, query_caption, Me.button_id)
        End If
        If fdata Is Nothing Then
            Exit Sub
        End If

        ' The grid's content and info are copied into the window, and the window is locked
        ' according to the newdatawindow option. It becomes the linked window for later copies
        ' only when opt.linkdatawindow allows it for the grid's database.
        fdata.grid_copy_xg(current_xg, agi.q)

        fdata.set_gridinfo(agi)

        fdata.dbadata_locked = opt.newdatawindow.value
        fdata.num_parms = odbc_numparms
        fdata.dbadata_dbasql = Nothing
        fdata.dbadata_dbagui = Me
        db = Databases.GetDBWithName(agi.grid_dbname)
        If opt.linkdatawindow(db) Then
            dbagui_dbadata = fdata
        End If

        ' Window state is reset before setvars: more_rows is set to False, aqtq is cleared,
        ' startrow is set to 1, and the grid's history key is carried over.
        fdata.more_rows = False
        fdata.set_qinfo()
        fdata.setcols(agi.q.Columns)
        fdata.aqtq = Nothing
        fdata.startrow = 1
        fdata.sqlsave_entry = agi.grid_history_key
        fdata.setvars(agi.q, db, agi.grid_elap, query_caption, False, "", False, Nothing)
        ' Errors in Show and Activate are ignored, so they are not reported under "mencopygrid".
        On Error Resume Next
        fdata.Show()
        fdata.Activate()
        Return
L0:
        err_msg_simple("mencopygrid", Err.Description, "")
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Grid_Print(current_xg)
    End Sub

    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim xg As GridControl
        Try
            ' Selection tracking is skipped during column clicks and while a grid loads. A plain
            ' cell move starts a new selection at that cell, and holding Shift ends the selection
            ' there instead.
            If Me.colClick Then
                Exit Sub
            End If
            xg = CType(sender, GridControl)
            If GridLoading Then
                Exit Sub
            End If
            If xg.CurrentCell Is Nothing Then
                Exit Sub
            End If
            If current_grdSel IsNot Nothing Then
                If My.Computer.Keyboard.ShiftKeyDown Then
                    current_grdSel.EndSelection()
                Else
                    current_grdSel.StartSel()
                End If
            End If
        Catch ex As Exception
            err_msg_simple("dbasql_new > xg_CurrentCellChanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub xg_SortedColumnsChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Sorting reorders the rows, so any selection made before the sort is reset.
            If current_grdSel IsNot Nothing Then
                current_grdSel.ResetSelection()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mendispres_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mendispres.Click
        ' Each click flips the current display mode.
        set_viewgrid_checked(Not DisplayQueryResultsOnThisWindow)
    End Sub


    Private Sub set_viewgrid_checked(ByVal chked As Boolean)
        Try
            ' changing_checkedstate stays True while the menu item and toolbar button are updated.
            ' It is cleared after the Try block, so it is reset even when an exception is
            ' swallowed.
            changing_checkedstate = True
            DisplayQueryResultsOnThisWindow = chked
            mendispres.Checked = chked
            butt_setchecked(ts, "viewg", chked)
            ' When results show here, txtsql moves into tab 0 alongside the result tabs. Otherwise
            ' it moves back to sc.Panel2 and the tab control is hidden.
            If DisplayQueryResultsOnThisWindow Then
                tc.Visible = True
                txtsql.Parent = tc.TabPages.Item(0)
            Else
                txtsql.Parent = sc.Panel2
            End If
            tc.Visible = DisplayQueryResultsOnThisWindow
            menrefG.Enabled = DisplayQueryResultsOnThisWindow
            ' The choice is stored only once setup is over. Showing deletes the QBShowGrid setting
            ' and hiding saves "n", so a missing setting stands for showing the grid.
            If Not gui_setting_up Then
                If chked Then
                    Delete_Setting("Zalvitra", "Settings", "QBShowGrid", False)
                Else
                    Save_Setting("Settings", "QBShowGrid", "n", False, False, False)
                End If
            End If
        Catch ex As Exception

        End Try
        changing_checkedstate = False
    End Sub


End Class
