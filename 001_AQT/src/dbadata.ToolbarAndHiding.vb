' Handles the data grid form's toolbar and status caption, and lets the user hide, show and
' highlight rows and columns of the main grid (xgData). Toolbar clicks are routed by item name to
' the same handlers the menus use, so both paths share one implementation. Hidden rows are tracked
' only through each DataRow's Visible flag, while hidden columns also have their index added to
' hidden_cols and are followed by one ColVisibleChanged call. Drag selection works only after
' AfterLoad has attached Cell_MouseMove to the row template cells, and it extends the shared
' gridsel selection.
Imports aqtinterface.aqtinterface
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Xceed.Editors
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Grid.Enums
Imports Xceed.Grid.Events
Imports Xceed.Utils
Imports Xceed.Utils.Collections
Imports Xceed.Utils.Math
Imports _Excel = Microsoft.Office.Interop.Excel
Imports Xceed.Chart.Core


Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form

#Region "toolstrip"
    ''' <summary>
    ''' Each item's Name picks the action, and the matching menu item is passed as sender so the
    ''' handler runs exactly as on a menu click. Separators are ignored, and an unmatched name shows
    ''' a message only when philc is set.
    ''' </summary>
    Private Sub ts_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        If TypeOf e.ClickedItem Is ToolStripSeparator Then Exit Sub
        Dim name As String = e.ClickedItem.Name
        Select Case name
            Case "security" : dolock()
            Case "print" : menprint_Click(menprint, New EventArgs)
            Case "copy" : mencopy_Click(mencopy, New EventArgs)
            Case "export" : menexport_Click(menexport, New EventArgs)
            Case "rowdisp" : _menshowrow_0_Click(_menshowrow_0, New EventArgs)
            Case "rowdup" : _menshowrow_3_Click(_menshowrow_3, New EventArgs)
            Case "rowupd" : _menshowrow_1_Click(_menshowrow_1, New EventArgs)
            Case "rownew" : _menshowrow_4_Click(_menshowrow_4, New EventArgs)
            Case "rowdel" : _menshowrow_2_Click(_menshowrow_2, New EventArgs)
            Case "refresh" : refresh_data(0, False, True)
            Case "find" : menfindtext_Click(menfindtext, New EventArgs)
            Case "findnext" : menrefindtext_Click(menrefindtext, New EventArgs)
            Case "unfind" : UnHideRows()
            Case "search" : menquery_Click(menquery, New EventArgs)
            Case "rownum" : menrownumbers_Click(menrownumbers, New EventArgs)
            Case "groupbar" : mengby_Click(mengby, New EventArgs)
            Case "varwidth" : menrh_Click(menrh, New EventArgs)
            Case "sqla" : mensql_Click(mensql, New EventArgs)
            Case "query" : mengui_Click(mengui, New EventArgs)
            Case "collapse" : GroupExpandCollapse(True, False)
            Case "expand" : GroupExpandCollapse(False, False)
            Case "collapseA" : GroupExpandCollapse(True, True)
            Case "expandA" : GroupExpandCollapse(False, True)
            Case "edit" : menemode_Click(menemode, New EventArgs)
            ' Both "more" and "formgrid" are split buttons, and they act only when ButtonPressed
            ' reports the button portion as pressed.
            Case "more" : If CType(e.ClickedItem, ToolStripSplitButton).ButtonPressed Then GetMoreRows(True)
            Case "closequery" : menqclose_Click(menqclose, New EventArgs)
            Case "subtotals" : mencalc_Click(mencalc, New EventArgs)
            Case "link" : menlinkb_Click(menlinkb, New EventArgs)
            Case "help" : menhelp_Click(menhelp, New EventArgs)
            Case "formgrid"
                If CType(e.ClickedItem, ToolStripSplitButton).ButtonPressed Then mendataformat_Click(mendataformat, New EventArgs)
            Case "layout" : menlaya_Click(menlaya, New EventArgs)
            Case "pivot" : menpiv_Click(menpiv, New EventArgs)
            Case "totals" : show_totals(Not mentotals.Checked, True)
            Case "abort"
                ' The abort flag is raised before AbortQuery runs, and the clicked item's Tag is
                ' passed through unchanged, as it is for PauseQuery.
                abort = True
                AbortQuery(db, e.ClickedItem.Tag)
            Case "pause"
                PauseQuery(e.ClickedItem.Tag)
            Case "chart" : do_chart()
            Case "colsplit"
                ' Flipping Checked raises menfixedsplit.CheckedChanged at once, so by the next
                ' line the splitter visibility has already been updated by menfixedsplit_Click.
                menfixedsplit.Checked = Not menfixedsplit.Checked
                butt_setchecked(ts, "colsplit", xgData.FixedColumnSplitter.Visible)
            Case "lays" : Layout_Load_Save(True)
            Case "layt" : Layout_Load_Save(False)
            Case Else : If philc Then MsgBox("No action defined for: " & name)
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Nothing changes while DoingGetMoreRows is set. Otherwise the caption is cut to
    ''' opt.taskbar_cap_width characters, so a 35-character caption with a width of 20 shows its
    ''' first 20 characters, while the full tooltip is kept.
    ''' </summary>
    Friend Sub SetButtonCaption(ByVal cap As String, ByVal ttip As String)
        If DoingGetMoreRows Then Exit Sub
        sbutt.Text = Strings.Left(cap, opt.taskbar_cap_width.value)
        sbutt.ToolTipText = ttip
    End Sub

#Region "Shortcut"
    ''' <summary>
    ''' The dialog gets this window's name and the main menu items of the parent form. If MdiParent
    ''' is not a dbamdi, the cast throws and the error is reported instead.
    ''' </summary>
    Private Sub menshortcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshortcut.Click
        Dim dbashortcut As dbaShortcutKeys
        Try
            dbashortcut = New dbaShortcutKeys
            dbashortcut.menuname = windowname
            dbashortcut.tsCol = CType(MdiParent, dbamdi).MainMenu1.Items
            dbashortcut.ShowDialog(MdiParent)
        Catch ex As Exception
            err_msg_simple("dbadata > menshortcut_Click: ", ex.Message, "")
        End Try
    End Sub
#End Region

    Private Sub mencontot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencontot.Click
        ' The flag is toggled first, and the totals row of the related grid then follows the new
        ' checked state.
        On Error GoTo err_Renamed
        mencontot.Checked = Not mencontot.Checked
        grid_show_totals(xgRel, mencontot.Checked)
        Exit Sub
        'jump here to pick up error
err_Renamed:
        err_msg_simple("show_totals", Err.Description, "")
    End Sub

#Region "Related Form"
    ''' <summary>
    ''' A right click opens ConRel at the click point, which is taken relative to the grid that
    ''' raised the event.
    ''' </summary>
    Private Sub xgRel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles xgRel.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ConRel.Show(sender, e.Location)
        End If
    End Sub
    ''' <summary>
    ''' Sorting reorders rows, so any selection held by gridselRel is reset. Errors are swallowed.
    ''' </summary>
    Private Sub xgRel_SortedColumnsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgRel.SortedColumnsChanged
        Try
            If gridselRel IsNot Nothing Then
                gridselRel.ResetSelection()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' The button states are refreshed each time the View menu is about to drop down.
    ''' </summary>
    Private Sub menview_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles menview.DropDownOpening
        set_buttons()
    End Sub
    ''' <summary>
    ''' A left click on a row selector selects the row through gridsel. A right click switches the
    ''' grid menu to conrow and labels the highlight item "Unhighlight" when the current row already
    ''' has the highlight color, which matches the toggle in menrowhigh_Click.
    ''' </summary>
    Private Sub Xgdata_RowSelector_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            SelectRow(xgData, gridsel)
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            xgData.ContextMenuStrip = conrow
            Dim txt As String = ""
            If xgData.CurrentRow IsNot Nothing Then
                If xgData.CurrentRow.BackColor = opt.grid_highlighted_row_color.value Then
                    txt = "Un"
                End If
            End If
            menrowhigh.Text = txt & "Highlight Row"
        End If
    End Sub
    Private Sub menselrow2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menselrow2.Click
        SelectRow(xgData, gridsel)
    End Sub
    Private Sub menhiderow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhiderow.Click
        HideRows()
    End Sub
    Private Sub menunhiderow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menunhiderow.Click
        UnHideRows()
    End Sub
    ''' <summary>
    ''' Every data row is made visible again. Cell back colors are reset only when FindHighlight is
    ''' set, and afterwards both hasfilter and FindHighlight are cleared, column totals are
    ''' recalculated and the status text is emptied. Any error stops the loop silently.
    ''' </summary>
    Private Sub UnHideRows()
        Try
            Dim c As Cell
            For Each dr As DataRow In xgData.DataRows
                dr.Visible = True
                If FindHighlight Then
                    For Each c In dr.Cells
                        c.ResetBackColor()
                    Next
                End If
            Next
            hasfilter = False : FindHighlight = False
            CalcColumnTotals(xgData)
            ToolStripStatusLabel1.Text = ""
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The selection is cleared first, then the current row's color is toggled between the
    ''' highlight option color and its default. Nothing happens when there is no current row.
    ''' </summary>
    Private Sub menrowhigh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menrowhigh.Click, HighlightCurrentRowToolStripMenuItem.Click
        Try
            gridsel.ResetSelection()
            If xgData.CurrentRow IsNot Nothing Then
                If xgData.CurrentRow.BackColor = opt.grid_highlighted_row_color.value Then
                    xgData.CurrentRow.ResetBackColor()
                Else
                    xgData.CurrentRow.BackColor = opt.grid_highlighted_row_color.value
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only the row-level back color is reset. Cell colors set by a find are left for UnHideRows to
    ''' reset.
    ''' </summary>
    Private Sub menrowunhighA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menrowunhighA.Click, UnHighlightAllRowsToolStripMenuItem.Click
        Try
            For Each dr As DataRow In xgData.DataRows
                dr.ResetBackColor()
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The handler is removed before it is added, so calling AfterLoad again does not attach
    ''' Cell_MouseMove twice to a template cell. The grid's default context menu becomes conrowopt.
    ''' </summary>
    Public Sub AfterLoad()
        If opt.enable_drag_select.value Then
            For Each c As Cell In xgData.DataRowTemplate.Cells
                RemoveHandler c.MouseMove, AddressOf Cell_MouseMove
                AddHandler c.MouseMove, AddressOf Cell_MouseMove
            Next
        End If
        menfixedsplit.Checked = opt.grid_show_splitter.value
        xgData.ContextMenuStrip = conrowopt
        group_header_text = opt.group_header_text.value
    End Sub
    ''' <summary>
    ''' While the left button is held and drag select is enabled, the selection is extended to the
    ''' cell under the mouse. For a multi-cell selection, statinfo2 shows the sum, and its
    ''' visibility follows ths after the SumCells call.
    ''' </summary>
    Private Sub Cell_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ths As Boolean
        If e.Button = MouseButtons.Left Then
            If opt.enable_drag_select.value Then
                If TypeOf sender Is Cell Then
                    Dim c As Cell = CType(sender, Cell)
                    gridsel.EndSelection(c)
                    SetContextMenu(xgData, gridsel)
                    ShowSelectionInfo(xgData, gridsel)

                    If gridsel.SingleCellSelected Then
                        statinfo2.Visible = False
                    Else
                        statinfo2.Text = "Sum=" & gridsel.SumCells(ths, xgData).ToString
                        statinfo2.Visible = ths
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub menunhiderows_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menunhiderows.Click, UnHideAllRowsToolStripMenuItem.Click
        UnHideRows()
    End Sub
    ''' <summary>
    ''' Each selected column is hidden and its index recorded until grid_check_number_nohidden_cols
    ''' returns false. ColVisibleChanged runs once after the loop, even when it stopped early.
    ''' </summary>
    Private Sub menhidecols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhidecols.Click
        Try
            For Each col As Xceed.Grid.Column In gridsel.GetCols
                If Not grid_check_number_nohidden_cols(xgData) Then Exit For
                col.Visible = False
                hidden_cols.Add(col.Index)
            Next
            ColVisibleChanged()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub menhiderows_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menhiderows.Click, HideCurrentRowToolStripMenuItem.Click
        HideRows()
    End Sub
    ''' <summary>
    ''' Only Visible is cleared here. Totals, hasfilter and the status text are left unchanged,
    ''' unlike in UnHideRows.
    ''' </summary>
    Public Sub HideRows()
        Try
            For Each dr As DataRow In gridsel.GetRows
                dr.Visible = False
            Next
        Catch ex As Exception
        End Try
    End Sub
    Public Sub SetSelectionColor()
        gridsel.SetSelectionColors(True)
        gridselRel.SetSelectionColors(True)
    End Sub
    Private Sub menhidec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhidec.Click
        HideColumn(xgData.CurrentColumn, True)
        ColVisibleChanged()
    End Sub
    ''' <summary>
    ''' Nothing happens for a null column or when the visible-column check refuses. Otherwise the
    ''' status line can read, for example, Column "Name" has been hidden. Use &lt;shortcut of
    ''' menunhideL&gt; to reshow it.
    ''' </summary>
    Private Sub HideColumn(ByVal col As Xceed.Grid.Column, Optional ByVal showmsg As Boolean = True)
        Try
            If col Is Nothing Then Exit Sub
            If Not grid_check_number_nohidden_cols(xgData) Then Exit Sub
            col.Visible = False
            hidden_cols.Add(col.Index)
            Dim shortcut As String = ShortCutName(menunhideL)
            If shortcut <> "" Then
                shortcut = " Use " & shortcut & " to reshow it. "
            End If
            If showmsg Then ToolStripStatusLabel1.Text = "Column """ & col.Title & """ has been hidden." & shortcut
        Catch
        End Try
    End Sub
    Private Sub menhidenull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhidenull.Click
        HideRowsWhere(True)
    End Sub
    Private Sub menhidew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhidew.Click
        HideRowsWhere(False)
    End Sub
    ''' <summary>
    ''' Despite the name, this hides columns. A visible column is hidden only when every data row
    ''' matches: all values are Nothing in null mode, or in value mode each value equals one of the
    ''' semicolon-separated entries. For example, "&lt;b&gt;;null;0" hides a column whose cells are
    ''' all blank, null or "0".
    ''' </summary>
    Private Sub HideRowsWhere(ByVal HideWhereNull As Boolean)
        On Error GoTo err_Renamed
        Dim s As String = ""
        Dim cnt As Int16
        Dim cols As String = ""
        If xgData.DataRows.Count = 0 Then Exit Sub
        If Not HideWhereNull Then
            'ask user what to hide
            If HideAllColsWhere Is Nothing Then
                ' The saved default is read once and then cached in HideAllColsWhere. An empty
                ' answer cancels, and a non-empty one is saved for the next prompt.
                HideAllColsWhere = Get_Setting("Settings", "HideAllColsWhere", "", False, False)
            End If
            s = InputBox("Enter a value. Columns will be hidden if they contain only this value." & vbCrLf & _
            "Enter <b> to represent a blank, null for Null" & vbCrLf & _
            "You can enter multiple values delimited with a semi-colon", _
             "Hide all cols where...", HideAllColsWhere)
            If s = "" Then Exit Sub
            HideAllColsWhere = s
            Save_Setting("Settings", "HideAllColsWhere", HideAllColsWhere, False, False, False)
        End If

        Dim coll As Collection = splitup_line_coll(s, ";", True, False, False, "", False, False, False, False)
        If s = "<b>" Then s = ""
        Cursor.Current = Cursors.WaitCursor
        Dim colcnt As Int16
        Dim dr As DataRow
        Dim val As String
        ' Columns are counted from 1, so every access subtracts 1. A single row that does not
        ' match jumps to nextc and leaves that column visible.
        For colcnt = 1 To xgData.Columns.Count
            If Not xgData.Columns(colcnt - 1).Visible Then
                GoTo nextc
            End If
            For Each dr In xgData.DataRows
                val = dr.Cells(colcnt - 1).Value
                If HideWhereNull Then
                    If val IsNot Nothing Then
                        GoTo nextc
                    End If
                Else
                    Dim v As String
                    Dim ok As Boolean = False
                    For Each v In coll
                        If v = "<b>" Then v = ""
                        If v = "null" Then
                            If val Is Nothing Then
                                ok = True
                            End If
                        Else
                            ' VB string equality treats Nothing as an empty string, so a "<b>"
                            ' entry also matches null cells.
                            If v = val Then
                                ok = True
                            End If
                        End If

                    Next
                    If Not ok Then
                        GoTo nextc
                    End If
                End If
            Next
            ' HideColumn can refuse when the visible-column check fails, so Visible is checked
            ' again before the column is counted and its title is listed.
            HideColumn(xgData.Columns(colcnt - 1))
            If Not xgData.Columns(colcnt - 1).Visible Then
                cnt += 1
                cols = concat(cols, xgData.Columns(colcnt - 1).Title, ", ")
            End If
nextc:
        Next
        ' Visibility is recalculated once for all columns rather than once for each hidden column.
        ColVisibleChanged()
' The error path jumps back here, so the cursor is always restored and the status line still
' reports what was hidden before the failure.
Continue1:
        Cursor.Current = Cursors.Default
        If cols <> "" Then cols = " (" & cols & ")"
        ToolStripStatusLabel1.Text = format_word("column", cnt, False) & " hidden" & cols
        Exit Sub

        'jump here to pick up error
err_Renamed:
        err_msg_simple("menhide", Err.Description, "")
        GoTo Continue1
    End Sub
    Private Sub menlaysave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menlaysave.Click
        Layout_Load_Save(True)
    End Sub
    Private Sub menlayload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menlayload.Click
        Layout_Load_Save(False)
    End Sub
    ''' <summary>
    ''' A column that becomes fixed gets the fixed-column back color from the options, and an
    ''' unfixed one returns to its default. A sender that is not a Column is ignored.
    ''' </summary>
    Public Sub FixedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim c As Column = CType(sender, Column)
            If c.Fixed Then
                c.BackColor = opt.grid_fixedcols_back.value
            Else
                c.ResetBackColor()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This runs on CheckedChanged rather than Click, so it also fires when Checked is set from
    ''' code, as in AfterLoad and in the toolbar "colsplit" case.
    ''' </summary>
    Private Sub menfixedsplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menfixedsplit.CheckedChanged
        Try
            xgData.FixedColumnSplitter.Visible = menfixedsplit.Checked
            butt_setchecked(ts, "colsplit", xgData.FixedColumnSplitter.Visible)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The call uses the same arguments as the toolbar "collapseA" case, so it collapses every
    ''' group.
    ''' </summary>
    Private Sub menexp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menexp2.Click
        GroupExpandCollapse(True, True)
    End Sub

End Class
