' Re-runs the form's current SQL query into the Xceed grid and keeps the user's layout, edit mode,
' related-table panel and buttons as they were. It also saves the layout to a file, shows or hides
' the totals row, and sums the visible numeric cells of a column. refresh_data captures the grid
' state as a string with grid_save_state_net before do_sql_new runs, then restores it with
' grid_set_state_net and reapplies the filter row, totals, group calculations, cell highlights and
' current row. The flags fetching_data and dbadata_refresh are set during the refresh and cleared
' on its normal exits. save_layout writes the same state string format to disk.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Imports System.Collections.ObjectModel

Imports Xceed.Chart.Core.Data
Imports Xceed.Chart.Standard
Imports Xceed.Chart.Utilities
Imports System.IO
Imports aqtdbinterface

Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------
    ' REFRESH_DATA()
    '
    ' Once the initial sql is applied we can just reapply the sql
    '-----------------------------------------------------------------------
    Private Sub refresh_data(Optional ByRef index As Short = 0, Optional ByRef save_in_history As Boolean = False, Optional ByVal apply_filter As Boolean = True)
        On Error GoTo err
        Dim errmsg As String = ""
        Dim res As Boolean = False
        Dim i As Integer = 0, discard As Short = 0
        Dim uptomin As Boolean = False
        Dim s, s1 As String
        Dim found_all As Boolean = False
        Dim last_rec As Boolean = False
        Dim parm_str As String = ""
        Dim last_red As Short = 0
        Dim last_green As Short = 0
        s1 = ""
        Dim last_row_Xvalue As Integer = 0

        Dim stylesheet1 As String
        s = ""

        ' Both guards run before any grid state is captured or flag set, so an early exit leaves
        ' the form untouched.
        If Not check_dbs_active() Then Exit Sub

        If has_pending_changes Then
            MsgBox("Cannot Refresh data while you have new rows pending. Apply or Remove these (see Edit Data)")
            Exit Sub
        End If
        stylesheet1 = ""

        xgData.SelectedRows.Clear()
        gridsel.ClearSelection()

        ' fetching_data is cleared only at the index 1 exit and at the normal end, not in the
        ' error handler.
        fetching_data = True

        Dim need_init As Boolean = True

        dbadata_refresh = True ' used to know not to re-init the columns and filter

        ' save state etc
        Dim groupby_vis As Boolean = GroupByRow1.Visible
        Dim rowselect_vis As Boolean = xgData.RowSelectorPane.Visible
        Dim save_font As Font = xgData.Font

        Dim stylename As String

        ' An explicit form stylesheet wins; otherwise the per-database default from opt is used,
        ' and if that is also empty stylesheet1 stays "".
        If stylesheet = "" Then
            stylename = opt.stylesheet_name(db) 'else will not change
            If stylename <> "" Then stylesheet1 = stylename
        Else
            stylesheet1 = stylesheet
        End If

        Dim state As String

        ' The same variables are handed to grid_set_state_net below to rebuild the layout after
        ' the fetch; note the row-height flag is passed negated here but as grid_varh there.
        state = grid_save_state_net(xgData, groupcals, groupcalsTxtRow, groupcalsText, stylesheet1, groupby_vis, rowselect_vis,
                                    Not grid_varh, groupcalsShowWhenCollapsed, cellhighlights, cellhighlight_onlyshow)

        gridsel.SetCellHigh(cellhighlights)

        ' These values are restored right after the query, so the refreshed grid keeps the same
        ' update mode, index number, lock and button text whatever the query run leaves behind.
        Dim new_filter, save_upd_mode, save_locked, show_related_was As Boolean

        Dim save_button_text As String
        ' Example: hasfilter True with apply_filter False gives new_filter False, so old search
        ' settings are not passed and hasfilter is not re-set below.
        new_filter = hasfilter And apply_filter
        save_upd_mode = upd_mode
        Dim save_ind_num As Short
        save_ind_num = ind_num
        save_locked = dbadata_locked

        show_related_was = show_related

        save_button_text = sbutt.Text

        ' Copies each 1-based parameter's current value into sql_parms_value so the rerun uses the
        ' same inputs; with num_parms 0 nothing is copied.
        If num_parms > 0 Then
            For i = 1 To num_parms
                Dim parminfo As aqtparminfo
                parminfo = queryparms.Item(i)
                sql_parms_value(i) = parminfo.parmvalue
            Next
        End If
        Cursor.Current = Cursors.WaitCursor

        datacolno = 0 ' reset colno pointer

        ToolStripStatusLabel1.Text = "Fetching data - please wait"
        If dbug Then mod_trace("dbadata>refresh_data", "---------->", "", "", "", "", "", "", "")
        SQLHistory.runfrom = "Search Table"

        ' KeepInvisible goes with the explicit xgData.Visible = True calls later, which show the
        ' grid only once it has been rebuilt.
        Dim aqtqueryreq As New AQTQueryReq
        aqtqueryreq.KeepInvisible = True
        aqtqueryreq.button_id = button_id

        ' Previous search settings are only carried into the query on a full refresh (index 0)
        ' that reapplies a filter.
        If index = 0 And new_filter Then
            aqtqueryreq.DoRowFilter = True ' get the old filter settings
            aqtqueryreq.datasearch_style = datasearch_style
            aqtqueryreq.datasearch_string = datasearch_string
            aqtqueryreq.datasearch2_string = datasearch2_string
        End If

        aqtqueryreq.queryname = queryname
        aqtqueryreq.querytime = querytime

        Dim ncols As Integer

        ' Uses the per-database row and column limits; on failure res is False and errmsg goes to
        ' the status bar, but restoring state still continues.
        do_sql_new(db, qinfo_Renamed.sql,
                       opt.maxrows(db),
                       opt.maxcol(db),
                       Nothing,
                       "S", res,
                       errmsg, ncols, False, ToolStripStatusLabel1, Nothing, Nothing, True,
                       False, False, False, True,
                       dbadata_dbasql, Me, False, False, 1, False, 1,
                       save_in_history, False, False, False, True, False, True,
                       False, Nothing, False, False, Nothing, s, Nothing, queryparms,
                       abortbutton,
                       pausebutton,
                       aqtqueryreq,
                       "")

        Cursor.Current = Cursors.Default

        If Not res Then ' something failed - set status message
            ToolStripStatusLabel1.Text = errmsg
        End If

        Dim save_status As String
        save_status = ToolStripStatusLabel1.Text

        sbutt.Text = save_button_text

        show_related = show_related_was
        set_rel_buttons()

        set_buttons()

        basemsg = ToolStripStatusLabel1.Text ' save Msg set by the query

        GroupByRow1.Visible = groupby_vis
        xgData.RowSelectorPane.Visible = rowselect_vis

        upd_mode = save_upd_mode
        ind_num = save_ind_num
        dbadata_locked = save_locked

        ' Edit mode survives only if the result has rows and columns and check_pk_cols passes; for
        ' example, a query returning zero rows turns upd_mode off.
        If upd_mode Then
            If xgData.DataRows.Count = 0 Or xgData.Columns.Count = 0 Then
                upd_mode = False
            Else
                xgData.CurrentCell = xgData.DataRows(0).Cells(0)

                ' make sure there is a Primary Key defined !!!!
                If Not check_pk_cols() Then
                    upd_mode = False
                End If
                set_edit_mode_xg()
                set_buttons()
                set_pk_cols_xg() ' show col headers as bold where PK
            End If
        End If

        ' Fetch-only refresh: modes and buttons are restored, but layout, filter row, totals and
        ' group calculations are not reapplied.
        If index = 1 Then ' fetch only 
            gridsel.StartSel()
            xgData.Visible = True
            fetching_data = False
            dbadata_refresh = False
            Exit Sub
        End If

        If Not have_applied_layout Then
            If Len(s1) > 10 Then
                show_expand_buttons()
            End If
        End If

        If new_filter Then
            set_find_buttons()
            hasfilter = True
        End If
        ToolStripStatusLabel1.Text = "Reapplying grid formatting..."

        Dim show_tots As Boolean
        ' show_tots starts False and is only True afterwards if grid_set_state_net sets it, which
        ' decides whether totals are recalculated below.
        grid_set_state_net(xgData, state, GroupByRow1, groupcals, groupcalsText, groupcalsTxtRow, show_tots, m_showGridFilter, stylesheet1, need_init, grid_varh, db, False, reapply_colwidths_on_refresh, groupcalsShowWhenCollapsed, cellhighlights, cellhighlight_onlyshow)

        ' The saved font is reapplied only when the query returned rows.
        If xgData.DataRows.Count > 0 Then set_font_xg(xgData, save_font)

        ' Fixed columns get the configured background colour again because the restored state may
        ' not carry it.
        For Each col As Xceed.Grid.Column In xgData.Columns
            If col.Fixed Then col.BackColor = opt.grid_fixedcols_back.value
        Next

        ' After the first full refresh, later refreshes ask grid_set_state_net to reapply column
        ' widths.
        reapply_colwidths_on_refresh = True

        ' Writing stylesheet1 back means a per-database default picked above becomes the form's
        ' stylesheet for later refreshes.
        If stylesheet1 <> "" Then
            stylesheet = stylesheet1
        Else
            stylesheet = ""
        End If

        ToolStripStatusLabel1.Text = "Setting Filter Row..."
        Call FilterRow()

        If show_tots Then
            ToolStripStatusLabel1.Text = "Calculating Totals..."
            grid_set_totals_row_style(xgData)
            show_totals(True, True)
        End If

        Call ApplyGroupCalc()

        ' make sure rowselectorpane not affected by the filtering below 
        xgData.RowSelectorPane.Visible = rowselect_vis
        GroupByRow1.Visible = groupby_vis

        ' The first row becomes current only if it is still visible after filtering.
        If xgData.DataRows.Count > 0 Then
            If xgData.DataRows(0).Visible Then xgData.CurrentRow = xgData.DataRows(0)
        End If

        If upd_mode Then set_pk_cols_xg() ' show headers as bold where the PK is

        gridsel.StartSel()
        Call doresize()
        If Not cellhighlights Is Nothing Then
            GridHighlightCells(xgData, cellhighlights, cellhighlight_onlyshow)
        End If
        xgData.Visible = True ' turn redraw back on

        set_checked() ' checked fields on pick defs
        fetching_data = False

        need_init = False
        dbadata_refresh = False

        ToolStripStatusLabel1.Text = save_status

        ' Calls the current-row handler directly so code that follows the selected row runs
        ' against the new data.
        If xgData.DataRows.Count > 0 Then
            xgData_CurrentRowChanged(Nothing, Nothing)
        End If
        Exit Sub
' Any runtime error lands here; the grid is made visible so the form is not left blank, and the
' error is reported.
err:
        xgData.Visible = True
        err_msg_simple("refresh_data", Err.Description, "")
    End Sub

    ' save the current definition of grid,colwidths etc to std layout file
    ' calls up actual dialog to save
    Public Sub save_layout(ByRef fname As String)
        Dim emsg As String
        Dim state As String

        state = grid_save_state_net(xgData, groupcals, groupcalsTxtRow, groupcalsText, stylesheet,
                                    GroupByRow1.Visible, xgData.RowSelectorPane.Visible, Not grid_varh, groupcalsShowWhenCollapsed, cellhighlights, cellhighlight_onlyshow)

        emsg = save_file(fname, state, False, True, False, False, False, False)

        If emsg = "" Then
            layout_file = fname
            layout_fileV8 = ""
            butt_setvis(ts, "layout", False)
        Else
            MsgBox(emsg)
        End If

    End Sub

    ' set visibility of view menu
    Private Sub set_layout_visible(ByRef show_layout As Boolean)
        ' The menu item and the "layout" toolbar button follow the same flag.
        menlaya.Enabled = show_layout
        butt_setvis(ts, "layout", show_layout)
    End Sub

    ''' <summary>
    ''' When show_related is False the panel is collapsed and comrel keeps its previous enabled
    ''' state; when True, comrel is enabled only if the related grid has rows.
    ''' </summary>
    Private Sub set_rel_buttons() ' set buttons related to related tables
        ' enable or disable the related table screen
        sc.Panel2Collapsed = Not show_related

        menlinkb.Checked = show_related

        butt_setchecked(ts, "link", show_related)

        If show_related Then
            comrel.Enabled = xgRel.DataRows.Count > 0
        End If

    End Sub

    'SHOW_TOTALS()
    ' show or hide the Totals Row (grid and pivot)
    Private Sub show_totals(ByRef showtot As Boolean, ByRef showtotrow As Boolean)
        ' Keeps both menu checks and the toolbar button in step with the grid's totals row before
        ' grid_show_totals changes it.
        On Error GoTo err
        mentot.Checked = showtot 'menu option on grid
        mentotals.Checked = showtot 'menu option on grid
        butt_setchecked(ts, "totals", showtot) 'toolstrip button on grid

        Call grid_show_totals(xgData, showtot)

        Exit Sub
err:
        err_msg_simple("show_totals", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Works only when a first fixed footer row exists, is visible and is a ValueRow; each Decimal
    ''' column's footer cell gets ColumnSum and the column's NullText, and the first cell gets
    ''' "Totals" if still empty.
    ''' </summary>
    Private Sub unused_CalcColumnTotals()
        If xgData.FixedFooterRows.Count = 0 Then Exit Sub
        If xgData.FixedFooterRows(0).Visible = False Then Exit Sub

        Dim FooterValueRow As Xceed.Grid.ValueRow = Nothing
        Dim column As Xceed.Grid.Column
        Dim col_no As Short

        If TypeOf xgData.FixedFooterRows(0) Is Xceed.Grid.ValueRow Then
            FooterValueRow = CType(xgData.FixedFooterRows(0), Xceed.Grid.ValueRow)
            For Each column In xgData.Columns
                If column.DataType.ToString = "System.Decimal" Then
                    col_no = CType(column.Index, Short)

                    CType(FooterValueRow.Cells(col_no), Xceed.Grid.ValueCell).Value =
                      ColumnSum(col_no)

                    FooterValueRow.Cells(col_no).NullText =
                      xgData.Columns(col_no).NullText

                End If
            Next
        End If

        If Not FooterValueRow Is Nothing Then
            If FooterValueRow.Cells(0).Value Is Nothing Then
                FooterValueRow.Cells(0).Value = "Totals"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds Val of each visible row's cell in the column when IsNumeric accepts it; for example
    ''' visible values "3", "x" and "4.5" give 7.5, hidden rows are skipped, and no rows gives 0.
    ''' </summary>
    Private Function ColumnSum(ByVal colno As Short) As Double
        Dim sum As Double = 0
        Dim dr As Xceed.Grid.DataRow
        Dim value As String
        For Each dr In xgData.DataRows
            ' no totals on filtered out rows!
            If dr.Visible Then
                value = dr.Cells(colno).Value

                If IsNumeric(value) Then
                    sum += Val(value)
                End If
            End If
        Next
        Return sum
    End Function

End Class
