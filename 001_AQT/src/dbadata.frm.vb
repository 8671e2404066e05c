' Handles the grid events of the dbadata form: editing rows, turning updates and deletes into SQL
' through gen_changes_xg and apply_changes, showing or hiding a filter row, and reflecting the
' cell selection in status labels and context menus. Row and cell Tags carry shared state. A row
' Tag of "*" marks a row the user added that is not yet in the database; otherwise the row Tag
' holds the WHERE clause from gen_where, and EditBegun copies each cell's pre-edit value into the
' cell Tag. Selection changes flow from CurrentCellChanged through gridsel into ShowSelectionInfo
' and then SetContextMenu. The flags loading_form, fetching_data, applyingLayout and m_fillingGrid
' make handlers return early while the grid is being filled or rearranged.
Imports aqtinterface
Imports xcg = Xceed.Grid
Imports xc = Xceed.Chart.Core
Imports xcgs = Xceed.Chart.Standard
Imports Xceed.Grid.Reporting
Imports Xceed.Editors
Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form

    Private Sub dataRowTemplate1_EditCanceled(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.EditCanceled
        ' The status text is set before the type check, so it appears for any sender.
        ToolStripStatusLabel1.Text = "Row update cancelled"
        If Not TypeOf (sender) Is Xceed.Grid.DataRow Then Exit Sub
        Dim dr As Xceed.Grid.DataRow
        dr = CType(sender, Xceed.Grid.DataRow)

    End Sub

    Private Sub dataRowTemplate1_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.EditEnded
        Try
            ' meneby is enabled by EditBegun while a row is being edited; here it is disabled
            ' again, and any failure is swallowed.
            meneby.Enabled = False
        Catch ex As Exception
        End Try

    End Sub

    Private Sub xgData_GroupAdded(ByVal sender As Object, ByVal e As Xceed.Grid.GroupAddedEventArgs) Handles xgData.GroupAdded

        ' Replaces the group Header Format
        Try
            ' An empty group_header_text leaves the grid's default group title format in place.
            If group_header_text <> "" Then
                Dim gmr As Xceed.Grid.GroupManagerRow
                ' The first header row is cast to GroupManagerRow; if it is another row type the
                ' cast throws, and the Catch leaves the header as it was.
                gmr = CType(e.Group.HeaderRows(0), Xceed.Grid.GroupManagerRow)
                gmr.TitleFormat = group_header_text
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub xgData_GroupingUpdated(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgData.GroupingUpdated
        ' Regrouping during form loading is ignored, so the selection is not reset while the grid
        ' is being set up.
        If loading_form Then Exit Sub
        If Not (gridsel Is Nothing) Then
            ' Regrouping moves rows, so the stored selection range is cleared rather than left
            ' pointing at other cells.
            gridsel.ResetSelection()
        End If
        show_expand_buttons()
    End Sub

    Private Sub unused_xgdata_AfterUpdate(ByVal dr As Xceed.Grid.DataRow)
        On Error GoTo err_ctl
        ' Rows tagged "*" were added by the user and keep their marker.
        If get_obj_value(dr.Tag) = "*" Then Exit Sub
        ' The row's WHERE tag is cleared, and each cell that already has a Tag takes its current
        ' value as the new original, making these values the baseline for the next edit.
        dr.Tag = ""
        Dim c As Xceed.Grid.Cell
        For Each c In dr.Cells
            If Not c.Tag Is Nothing Then c.Tag = c.Value
        Next
        Exit Sub
err_ctl:
        err_msg_simple("after_update", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Returns True when the row is removed from the grid and False when it stays. A row tagged "*"
    ''' is dropped without touching the database; any other row is first deleted with SQL and is
    ''' removed only if apply_changes returns 0.
    ''' </summary>
    Private Function xgdata_BeforeDelete(ByVal r As Xceed.Grid.Row) As Boolean
        On Error GoTo err_ctl
        Dim msg As String
        Dim dr As Xceed.Grid.DataRow
        Dim ret As Short

        xgdata_BeforeDelete = False

        If r Is Nothing Then Exit Function
        If Not TypeOf r Is Xceed.Grid.DataRow Then Exit Function


        dr = CType(r, Xceed.Grid.DataRow)
        msg = ""

        ' When do_not_delete is set, the function returns False before anything is removed.
        If do_not_delete Then Exit Function

        If get_obj_value(dr.Tag) = "*" Then
            ' Row has been added by user; delete it
            xgData.DataRows.Remove(dr)
            xgdata_BeforeDelete = True

        Else

            ' The row exists in the DB. Delete it from there.
            dr.Tag = gen_where(dr)
            update_sql = gen_changes_xg(dr, "delete", msg)

            ' The delete-prompt option is passed through. A return of 0 means success; any other
            ' value leaves the row in the grid.
            ret = apply_changes(update_sql, "delete", opt.edit_prompt_delete.value, True, msg, False)

            If ret = 0 Then
                xgData.DataRows.Remove(dr)
                xgdata_BeforeDelete = True
            Else
                xgdata_BeforeDelete = False
            End If
        End If

        Exit Function
err_ctl:
        ' On a runtime error the message is reported and the row is kept.
        err_msg_simple("before_delete", Err.Description, "")
        xgdata_BeforeDelete = False
    End Function

    Private Sub dataRowTemplate1_EditBegun(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.EditBegun

        On Error GoTo err_ctl
        Dim x As Short
        Dim msg As String
        Dim c As Xceed.Grid.Cell
        Dim dr As Xceed.Grid.DataRow

        ' No snapshot is taken while data is being fetched, outside edit mode, or while rows are
        ' being pasted.
        If fetching_data Then Exit Sub
        If upd_mode = False Then Exit Sub
        If PasteRows Then Exit Sub

        If Not TypeOf (sender) Is Xceed.Grid.DataRow Then Exit Sub

        dr = CType(sender, Xceed.Grid.DataRow)

        If get_obj_value(dr.Tag) = "*" Then 'Row has been added, nothing to do here
            Exit Sub
        End If


        'Don't proceed if the user attempts to edit a row with auto-increment
        For x = 1 To ind_num
            ' colno is the grid index of each key column, read from key_column(1) to
            ' key_column(ind_num).
            colno = key_column(x).Index

            If dr.Cells(colno).Value Is Nothing Then
            ElseIf dr.Cells(colno).Value.ToString = "(auto)" Then
                If getautoval_xg(colno) Then
                    MsgBox("You must Refresh your data (F5) before you can edit this row")
                    If xgData.CurrentCell.IsBeingEdited Then xgData.CurrentCell.LeaveEdit(False)
                    Exit Sub
                End If
            End If
        Next
        ' Each cell's value before editing is copied into its Tag, giving gen_changes_xg the
        ' originals alongside the edited values.
        For Each c In dr.Cells
            c.Tag = c.Value
        Next

        ' The WHERE clause is built while the cells still hold their original values, so later
        ' edits to key cells do not change it.
        dr.Tag = gen_where(dr)

        msg = "Hit Enter to update the row or F12 to cancel"
        ToolStripStatusLabel1.Text = msg
        ' Copy stays disabled and meneby stays enabled for the duration of the edit; EditEnded
        ' disables meneby again.
        mencopy.Enabled = False
        meneby.Enabled = True
        Exit Sub
err_ctl:
        err_msg_simple("before_edit", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Returns True when no database work is needed or the update succeeded. CancelEdit is written
    ''' only when apply_changes runs: False on 0, True on 1, and False on any other value, so for
    ''' example a return of 2 gives False with CancelEdit False.
    ''' </summary>
    Private Function xgdata_UpdateRow(ByVal dr As Xceed.Grid.DataRow, _
        ByRef CancelEdit As Boolean) As Boolean

        On Error GoTo err_ctl
        Dim msg As String
        Dim ret As Short
        Dim error_only As Boolean

        xgdata_UpdateRow = False
        error_only = False
        msg = ""

        ' Rows added by the user return True here without any SQL.
        If get_obj_value(dr.Tag) = "*" Then
            Return True
        End If

        ' error_only comes from the update-prompt option and is handed to apply_changes.
        error_only = opt.edit_prompt_update.value
        update_sql = gen_changes_xg(dr, "update", msg)

        ' An empty SQL string means gen_changes_xg found nothing to change, which counts as
        ' success.
        If update_sql = "" Then
            xgdata_UpdateRow = True
            ToolStripStatusLabel1.Text = "Row not changed"
            Exit Function
        End If

        ret = apply_changes(update_sql, "update", error_only, False, msg, False)

        If ret = 0 Then
            xgdata_UpdateRow = True
            CancelEdit = False
        Else
            xgdata_UpdateRow = False
            CancelEdit = (ret = 1)
        End If

        Exit Function
err_ctl:
        err_msg_simple("before_upd", Err.Description, "")
        xgdata_UpdateRow = False
    End Function


    Private Sub xgData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgData.GotFocus
        On Error Resume Next
        ' Buttons are refreshed on focus only when show_related is set; errors are ignored.
        If show_related Then
            set_buttons()
        End If
    End Sub

    Private Sub xgData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles xgData.KeyDown

        ' Key handling is skipped while a column header click is in progress.
        If colClick Then Exit Sub

        On Error Resume Next

        If xgData.CurrentCell Is Nothing Then Exit Sub

        If Not My.Computer.Keyboard.AltKeyDown Then
            ' Key codes 46 to 90 cover Delete, the digits and the letters. Typing one of them
            ' without Alt or Shift outside edit mode shows a hint about how to edit.
            If Not My.Computer.Keyboard.ShiftKeyDown And e.KeyCode > 45 And e.KeyCode < 91 And Not upd_mode Then
                MsgBox("Note: if you want to update the row, hit Edit Data->Edit Mode (or Ctrl-E)")
            End If
        End If

        ' Delete outside a cell editor removes the row through the same handler as the menu item,
        ' but only in edit mode and when deletes are allowed.
        If e.KeyCode = System.Windows.Forms.Keys.Delete And Not xgData.CurrentCell.IsBeingEdited Then
            ' Delete row
            If upd_mode And opt.edit_allow_delete.value Then

                menerdel_Click((menerdel), New System.EventArgs())
            End If
        End If

        ' Ctrl+End and Ctrl+Home set scrolling, which CurrentCellChanged reads so that the jump is
        ' not treated as a Ctrl-click.
        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.KeyCode = System.Windows.Forms.Keys.End Then
                scrolling = True
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Home Then
                scrolling = True
            End If

        End If

    End Sub


    Private Sub xgData_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgData.MouseDown

        Dim no_sel As Boolean
        Dim coltype As Short

        On Error GoTo err_sd

        ' In an empty grid there is no current cell, so a right-click shows the row-options menu
        ' at the click point and stops here.
        If xgData.DataRows.Count = 0 And e.Button = System.Windows.Forms.MouseButtons.Right Then
            xgData.ContextMenuStrip = conrowopt
            conrowopt.Show(CType(sender, Control), e.Location)
            Exit Sub
        End If

        If xgData.CurrentCell Is Nothing Then
            Exit Sub
        End If
        ' Any click hides the sum panel; ShowSelectionInfo shows it again for a multi-cell
        ' selection when SumCells reports values.
        If statinfo2.Visible Then
            statinfo2.Visible = False
        End If

        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            If colClick Then
                xgData.ContextMenuStrip = ConColOpt
                Exit Sub
            End If

            ' A single selected cell gets the edit menu or the row menu; a larger selection gets
            ' the multi-selection menu.
            If gridsel.SingleCellSelected() Then no_sel = True

            If no_sel Then
                ' Right-click on one cell
                If upd_mode Then
                    menecopy.Visible = False
                    mened(2).Visible = True

                    If Not xgData.CurrentCell Is Nothing Then
                        menefr.Checked = xgData.CurrentColumn.Fixed
                    End If

                    xgData.ContextMenuStrip = cone
                Else
                    If rowno < 1 Then Exit Sub

                    xgData.Focus()

                    If Not xgData.CurrentCell.Value Is Nothing Then
                        ' The copy-file item is shown only when the cell text begins with the nine
                        ' characters "<aqtfile>".
                        mencopyfile.Visible = Strings.Left(xgData.CurrentCell.Value.ToString, 9) = "<aqtfile>"
                    End If
                    menfr(0).Checked = xgData.CurrentColumn.Fixed


                    xgData.ContextMenuStrip = conrowopt

                End If

            Else

                'More than one cell is selected
                If gridsel.GetStartCol() = gridsel.GetEndCol() Then

                    ' When the selection lies within one column, datacolno is set to that column,
                    ' and the SQL is split first if that has not been done, before the column type
                    ' is read.
                    datacolno = xgData.Columns.IndexOf(xgData.CurrentColumn)

                    If Not sql_done_split Then
                        splitup_sql()
                    End If

                    coltype = getcoltype_xg(CShort(datacolno))

                    mencellsum.Visible = True

                End If

                mencellsum.Visible = True

                mendelm.Visible = upd_mode

                xgData.ContextMenuStrip = conselmult

            End If
        End If

        Exit Sub
err_sd:
        err_msg_simple("sd_md", Err.Description, "")
    End Sub


    Private Sub statinfo_PanelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles statinfo1.Click, statinfo2.Click, statinfo3.Click, statinfo4.Click, statinfo5.Click, statinfo6.Click, statinfo7.Click
        Dim statLabel As System.Windows.Forms.ToolStripStatusLabel
        Dim msg As String

        statLabel = eventSender

        ' A panel whose text matches the query in its first 40 cleaned characters shows the full
        ' qinfo_Renamed.sql text instead of the panel text.
        If clean_text(statLabel.Text, 40) = clean_text(qinfo_Renamed.sql, 40) Then
            msg = qinfo_Renamed.sql
        Else
            msg = statLabel.Text
        End If
        msg_box(msg, Me, "View Detail", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub


    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click

        ' Only text longer than 40 characters opens the detail box.
        If Len(ToolStripStatusLabel1.Text) > 40 Then
            msg_box((ToolStripStatusLabel1.Text), Me, "View Detail", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub

    Private Sub init_collist_array(ByRef ca As collist_type)
        ' ca is ByRef, so a new entry created here reaches the caller before its name and shown
        ' flag are reset.
        If ca Is Nothing Then
            ca = New collist_type()
        End If
        ca.colname = ""
        ca.shown_Renamed = False

    End Sub

    Private Sub ts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ts.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
        End If
    End Sub

    Private Sub menfilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menfilt.Click, menfilter.Click
        ' Both filter menu items open the query through menquery_Click.
        menquery_Click(sender, e)
    End Sub

    Private Sub menreport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menreport.Click
        Dim report_form As GenerateReportForm
        Dim report_styles_dir As String

        Try
            ' Reports run only when regtype is "R" or "X"; any other value shows unreg2 instead.
            If regtype <> "R" And regtype <> "X" Then
                MsgBox(unreg2)
                Exit Sub
            End If
            If opt.report_styles_directory.value <> "" Then
                report_styles_dir = opt.report_styles_directory.value
            Else
                report_styles_dir = file_dir(Application.ExecutablePath) & "ReportStyles"
            End If

            report_form = New GenerateReportForm(xgData, report_styles_dir)
            report_form.ShowDialog()
            ' The dialog is disposed once its modal display ends.
            report_form.Dispose()
        Catch ex As Exception
            MsgBox("Cannot run report" & vbCrLf & ex.Message)
        End Try


    End Sub


    Private Sub menfilterrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menfilterrow.Click

        ' The flag is flipped first, and FilterRow then shows or removes the row to match it.
        m_showGridFilter = Not m_showGridFilter

        Me.FilterRow()

    End Sub
    Private Sub FilterRow()

        Dim filterRowDeleted As Boolean = False
        Dim foundRow As New FilterRow, btxRemoved As Boolean, i As Integer, r As xcg.Row

        If m_showGridFilter Then
            ' Any text row is removed before the filter row is set up; btxRemoved records whether
            ' one was removed, so it can be restored at the end.
            ModGrid.GridRemoveTextRow(xgData, True, m_textrow, btxRemoved)
            If m_filterRow Is Nothing Then
                Me.AddFilterRow(xgData)
            End If

            For i = 0 To xgData.FixedHeaderRows.Count - 1

                ' The filter row found among the fixed header rows is made editable and visible,
                ' its lists are refilled, and the "AQT1" style is reapplied using the stylesheet
                ' when one is set.
                If TypeOf (xgData.FixedHeaderRows(i)) Is FilterRow Then
                    xgData.FixedHeaderRows(i).ReadOnly = False
                    xgData.FixedHeaderRows(i).Visible = True
                    m_filterRow.FillFilters()
                    If stylesheet <> "" Then
                        ModGrid.GridApplyStyle(xgData, stylesheet, "AQT1")
                    Else
                        ModGrid.GridApplyStyle(xgData, "", "AQT1")
                    End If
                End If
            Next

            If btxRemoved Then
                ModGrid.SetTextRow(xgData, Nothing, m_textrow, True)
            End If
        Else
            ' Hiding removes the filter row from the header rows and clears m_filterRow, so the
            ' next show builds a new one through AddFilterRow.
            For Each r In xgData.FixedHeaderRows
                If TypeOf r Is FilterRow Then
                    filterRowDeleted = True
                    foundRow = CType(r, FilterRow)
                End If
            Next

            If filterRowDeleted Then
                xgData.FixedHeaderRows.Remove(foundRow)
                m_filterRow = Nothing
            End If
        End If

    End Sub
    ''' <summary>
    ''' Creates m_filterRow and places it just above the insertion row when one exists, otherwise
    ''' before the last fixed header row. For example, with header rows [column headers, insertion
    ''' row] it goes in at index 1, ahead of the insertion row.
    ''' </summary>
    Private Sub AddFilterRow(ByRef xg As Xceed.Grid.GridControl)

        Dim found As Boolean = False, index As Integer = 0, s As Short, cel As xcg.Cell

        xg.BeginInit()

        ' While m_fillingGrid is True, cell_ValueChanged ignores value changes caused by building
        ' the row.
        m_fillingGrid = True

        m_filterRow = New FilterRow

        m_filterRow.Height = 32

        For s = 0 To xgData.FixedHeaderRows.Count - 1
            If TypeOf (xgData.FixedHeaderRows(s)) Is xcg.InsertionRow Then
                found = True
                index = s
                Exit For
            End If
        Next

        If found Then
            xg.FixedHeaderRows.Insert(index, m_filterRow)
        Else
            xg.FixedHeaderRows.Insert(xgData.FixedHeaderRows.Count - 1, m_filterRow)
        End If

        'Make the font writing not bold
        m_filterRow.Font = New System.Drawing.Font(m_filterRow.Font, System.Drawing.FontStyle.Regular)

        '  handle the events for updating the filter data
        RemoveHandler xg.DataRowTemplate.EditEnded, AddressOf DataRowTemplate_EditEnded
        ' Removing each handler before adding it keeps a single subscription when AddFilterRow
        ' runs more than once.
        AddHandler xg.DataRowTemplate.EditEnded, AddressOf DataRowTemplate_EditEnded

        ' Each template cell's ValueChanged refreshes the matching filter list.
        For Each cel In xg.DataRowTemplate.Cells
            RemoveHandler cel.ValueChanged, AddressOf cell_ValueChanged
            AddHandler cel.ValueChanged, AddressOf cell_ValueChanged
        Next

        xg.EndInit()

        ' Filter lists are filled only after EndInit, once the row is part of the grid.
        m_filterRow.FillFilters()

        RemoveHandler xg.GroupingUpdated, AddressOf GroupingUpdated
        ' After regrouping, GroupingUpdated reapplies the filters.
        AddHandler xg.GroupingUpdated, AddressOf GroupingUpdated

        m_fillingGrid = False

    End Sub

    Private Sub GroupingUpdated(ByVal sender As Object, ByVal e As System.EventArgs)

        ' These handlers stay attached after the filter row is removed, so an absent row must end
        ' them here.
        If m_filterRow Is Nothing Then
            Exit Sub
        End If
        m_filterRow.ApplyFilters()

    End Sub

    Private Sub DataRowTemplate_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs)

        If m_filterRow Is Nothing Then
            Exit Sub
        End If
        m_filterRow.ApplyFilters()

    End Sub

    Private Sub cell_ValueChanged(ByVal sender As System.Object, ByVal e As EventArgs)
        If m_fillingGrid Then
            Exit Sub
        End If
        If m_filterRow Is Nothing Then
            Exit Sub
        End If

        Dim changedCell As xcg.Cell = CType(sender, xcg.Cell)
        ' IIf evaluates both branches, so the cell for this field is always looked up; the result
        ' is Nothing when that cell is not a FilterCell, and then no list is refilled.
        Dim targetCell As FilterCell = _
            CType(IIf(TypeOf m_filterRow.Cells(changedCell.FieldName) Is FilterCell, m_filterRow.Cells(changedCell.FieldName), Nothing), FilterCell)
        If Not targetCell Is Nothing Then targetCell.FillFilterList()

    End Sub

    Private Sub xgData_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgData.CurrentCellChanged
        Dim upd_flag As Boolean
        Dim latestRow As Integer
        Dim rowIndex As Integer
        Dim c As Xceed.Grid.Cell
        Dim gridRow As Xceed.Grid.DataRow
        ' Nothing is done while a layout is being applied or data is being fetched.
        If applyingLayout Then Exit Sub

        If fetching_data Then Exit Sub

        ' The grid's read-only state follows upd_mode on every current-cell change.
        If upd_mode Then
            xgData.ReadOnly = False
        Else
            xgData.ReadOnly = True
        End If

        If colClick Then
            gridsel.StartSel()
        ElseIf TypeOf xgData.CurrentRow Is FilterRow Then
            Exit Sub

        ElseIf xgData.CurrentCell Is Nothing Then
            Exit Sub
        Else

            upd_flag = False

            If upd_mode Then
                ' After a row is added, the data row with the highest Index is scrolled into view
                ' once. For example, rows indexed 0 to 9 bring row 9 into view, and RowAdded is
                ' then cleared.
                If RowAdded Then
                    For Each gridRow In xgData.DataRows
                        rowIndex = gridRow.Index
                        If rowIndex > latestRow Then
                            latestRow = rowIndex
                        End If
                    Next
                    xgData.DataRows(latestRow).BringIntoView()
                    RowAdded = False
                End If
            End If

            If TypeOf xgData.CurrentRow Is Xceed.Grid.InsertionRow Then
                ' On the insertion row, every cell's color is reset and only the current cell is
                ' shaded light gray.
                For Each c In InsertionRow1.Cells
                    c.ResetBackColor()
                    If c.IsCurrent Then
                        c.BackColor = System.Drawing.Color.LightGray
                    End If
                Next

                gridsel.StartSel()
            Else
                If Not TypeOf xgData.CurrentRow Is Xceed.Grid.DataRow Then
                    Exit Sub
                End If

                If Not gridsel Is Nothing Then
                    ' Shift extends the selection to this cell. Ctrl without a Ctrl+Home/End jump
                    ' clears the current row and shows a hint. Otherwise a new selection starts
                    ' here.
                    If My.Computer.Keyboard.ShiftKeyDown Then
                        gridsel.EndSelection()

                    ElseIf My.Computer.Keyboard.CtrlKeyDown And Not scrolling Then
                        upd_flag = True
                        xgData.CurrentRow = Nothing
                    Else
                        gridsel.StartSel()
                    End If

                End If

                If upd_mode Then
                    For Each c In InsertionRow1.Cells
                        c.ResetBackColor()
                    Next
                End If
                statmsg.Visible = True

                ShowSelectionInfo(xgData, gridsel)

                If upd_flag Then
                    ToolStripStatusLabel1.Text = "Note: use Shift to select a range of cells"
                End If
                ' currCellIndex records the column of the cell that just became current.
                currCellIndex = xgData.CurrentColumn.Index
            End If
        End If
    End Sub

#Region "Selecting Rows, columns and cells"
    ''' <summary>
    ''' Shows the selection information (the selection message and the sum of the selected cells) for
    ''' the Data and Related grids, then sets the context menu. It is called whenever the selection changes.
    ''' </summary>
    Private Sub ShowSelectionInfo(ByVal xg As Xceed.Grid.GridControl, ByVal grdSel As GridSelection)

        Dim hasvals As Boolean, cell As Xceed.Grid.Cell, s As String, val As String
        Try
            If grdSel Is Nothing Then
                Exit Sub
            End If

            ' A single cell hides the sum panel. The status hint is updated only when the second
            ' panel of sc is collapsed; otherwise the code jumps straight to SetContextMenu.
            If grdSel.SingleCellSelected Then
                statinfo2.Text = ""
                statinfo2.Visible = False
                If Not sc.Panel2Collapsed Then GoTo bottom_ssi
                If Not upd_mode Then ToolStripStatusLabel1.Text = ""
                cell = xgData.CurrentCell

                s = "To view a row in detail hit F2, or right-click for other options"

                If Not cell Is Nothing Then
                    If Not cell.Value Is Nothing Then
                        val = cell.Value.ToString
                        ' Values longer than 30 characters after trimming get the double-click
                        ' hint instead of the F2 hint.
                        If Len(Trim(val)) > 30 Then
                            s = "Double-click to view the value in detail"
                        End If
                    End If
                End If

                If Not upd_mode Then ToolStripStatusLabel1.Text = s

            Else
                ToolStripStatusLabel1.Text = grdSel.GetSelectionMessage

                ' The sum is shown only when SumCells sets hasvals, for example when the selection
                ' holds some numeric cells.
                statinfo2.Text = "Sum=" & grdSel.SumCells(hasvals, xg).ToString
                statinfo2.Visible = hasvals
            End If
bottom_ssi:
            SetContextMenu(xg, grdSel)
        Catch ex As Exception
            err_msg_simple("dabdata > ShowSelectionInfo: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' This function is supposed to be called from one place after showing the selection information.
    ''' </summary>
    Private Sub SetContextMenu(ByVal xg As Xceed.Grid.GridControl, ByVal grdSel As GridSelection)
        Dim isDataGrid As Boolean
        Try
            If grdSel Is Nothing Then
                Exit Sub
            End If

            If xg Is Nothing Then
                Exit Sub
            End If

            ' isDataGrid picks the menu set: the data grid uses cone, conrowopt or conselmult, and
            ' any other grid uses ConRel or conselMultRel. Errors are swallowed.
            isDataGrid = Object.Equals(xg, xgData)
            'If it is a column selection of the data grid, there is no need for the following code
            If isDataGrid And colClick Then
                xgData.ContextMenuStrip = ConColOpt
                Exit Sub
            End If

            If grdSel.SingleCellSelected Then
                If isDataGrid Then
                    If upd_mode Then
                        xg.ContextMenuStrip = cone
                    Else
                        xg.ContextMenuStrip = conrowopt
                    End If
                Else
                    xg.ContextMenuStrip = ConRel
                End If
            Else
                If isDataGrid Then
                    xg.ContextMenuStrip = conselmult
                Else
                    xg.ContextMenuStrip = conselMultRel
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This function is supposed to handle the case "Select Row in the context menu"
    ''' </summary>
    Private Sub SelectRow(ByVal xg As Xceed.Grid.GridControl, ByVal grdSel As GridSelection)

        ' Keeps the selected start and end rows and widens the selection to every displayable
        ' column; with 5 displayable columns it spans columns 0 to 4.
        gridsel.SetSelection(gridsel.GetStartRow, gridsel.GetEndRow, CInt(0), xgData.Columns.DisplayableColumnCount - 1)

        ShowSelectionInfo(xg, grdSel)
    End Sub
    ''' <summary>
    ''' This function is supposed to handle the case "Select All in the context menu"
    ''' </summary>
    Private Sub SelectAll(ByVal xg As Xceed.Grid.GridControl, ByVal grdSel As GridSelection)
        ' The grid's own selection is widened first, so ShowSelectionInfo reports the full range.
        grdSel.SelectAll()
        ShowSelectionInfo(xg, grdSel)
    End Sub
    ''' <summary>
    ''' This function is supposed to handle the case "Select Column in the context menu or ColHeader menu"
    ''' </summary>
    Private Sub SelectCol(ByVal xg As Xceed.Grid.GridControl, ByVal grdSel As GridSelection)
        Try

            ' Keeps the selected columns and spans every data row; with 100 rows the selection
            ' covers rows 0 to 99.
            gridsel.SetSelection(0, xgData.DataRows.Count - 1, gridsel.GetStartCol, gridsel.GetEndCol)

            ShowSelectionInfo(xg, grdSel)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Not used; the sum of the selected cells is taken by GridSelection.SumCells.
    ''' </summary>
    Private Function SumCells_unused_now_in_gridsel(ByRef hasvals As Boolean, ByVal xg As Xceed.Grid.GridControl) As Double

    End Function
#End Region

End Class
