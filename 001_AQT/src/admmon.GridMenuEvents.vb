Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports Xceed.Grid.Editors
Imports Xceed.Editors
Imports Xceed.Chart.Utilities
Imports Xceed.Chart.GraphicsCore
Imports Syncfusion.XlsIO
Imports Syncfusion.XlsIO.Base
Imports Syncfusion.Edit.Windows
Imports Syncfusion.Shared.Base
Imports Syncfusion.Tools.Windows
Imports Xceed.Grid.Reporting
Imports System.Drawing.Color


Partial Friend Class admmon
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the main grid and marks in blue each row whose first-column value was not in the
    ''' grid before, so new entries stand out after a manual or timed refresh. Rows already seen get
    ''' the default fore colour back.
    ''' </summary>
    Private Sub menref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menref.Click
        On Error GoTo L1

        Dim I, j, cnt As Integer
        Dim note() As String = New String(1) {}
        ' The old keys are read before get_data clears and refills xgMon, because afterwards the
        ' previous rows are gone.
        cnt = xgMon.DataRows.Count

        If cnt > 0 Then
            ' ReDim note(cnt) gives indices 0 to cnt. Keys go in 1 to cnt, matching the For loops,
            ' and note(0) is never read.
            ReDim note(cnt)

            For I = 1 To cnt
                note(I) = CStr(CType(xgMon.DataRows(I - 1), Xceed.Grid.CellRow).Cells(0).Value)
            Next
        End If


        ' The filter text is passed on so a refresh keeps the rows the user filtered to; get_data
        ' itself reselects the previously current row by its key.
        get_data(False, txtfilter.Text)
        ' Each new row is compared with every old key. A match jumps to sortie and skips the blue
        ' colouring. With cnt = 0 the inner loop never runs, so after a refresh from an empty grid
        ' every row is blue. Example: old keys A, B and new rows A, C give A default and C blue.
        For Each dbAvis As Xceed.Grid.DataRow In xgMon.DataRows
            For j = 1 To cnt
                If CType(dbAvis, Xceed.Grid.CellRow).Cells(0).Value = note(j) Then
                    dbAvis.ResetForeColor()
                    GoTo sortie
                End If
            Next
            dbAvis.ForeColor = System.Drawing.Color.Blue
sortie:
        Next

        Exit Sub
L1:
        err_msg_simple("menref", Err.Description, "")

    End Sub


    Private Sub menright_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menright.Click
        Try
            ' Toggles the right pane; the menu check mark follows the pane's new state.
            SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
            menright.Checked = Not SplitContainer1.Panel2Collapsed

            If SplitContainer1.Panel2Collapsed = False Then
                ' True rebuilds the detail columns, because the grid may have missed row changes
                ' while the pane was collapsed.
                get_data_det(True)
            End If


            ' mencust(1) belongs to the right pane, as set in setup_window. set_con_visible then
            ' hides the conr menu while the pane is collapsed.
            mencust.Item(1).Enabled = Not SplitContainer1.Panel2Collapsed
            set_con_visible()
        Catch ex As Exception
            err_msg_simple("admmon > menright_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub mensellall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensellall.Click
        Try
            ' ec_hasfocus is kept by the ec Enter, Leave and MouseDown handlers, and
            ' gridsel_withfocus by the grid Enter and MouseClick handlers. Select All goes to
            ' whichever of these holds focus.
            If ec_hasfocus Then
                ec.SelectAll()
            Else
                If Not gridsel_withfocus Is Nothing Then
                    gridsel_withfocus.SelectAll()
                End If

            End If
        Catch ex As Exception
            err_msg_simple("admmon > mensellall_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub mentb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' The toolbar is rebuilt only when the customise dialog reports a change.
            If show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) Then
                show_toolbar()
            End If
        Catch ex As Exception
            err_msg_simple("admmon > mentb_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub mentwo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentwo.Click
        Try
            Dim enab As Boolean
            ' The same state is applied to all three grids so they keep the same look.
            enab = mentwo.Checked
            grid_two_color_net(xgMon, enab)
            grid_two_color_net(xgDet, enab)
            grid_two_color_net(xgBot, enab)
            mentwo.Checked = enab
        Catch ex As Exception
            err_msg_simple("admmon > mentwo_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub menvarh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menvarh.Click
        Try
            Dim min, max As Integer
            Dim enab As Boolean
            ' get_data treats a MaxHeight other than -1 as variable heights being on. So -1 here
            ' means they are off, and enab turns them on. Each click flips the state, and all
            ' three grids follow xgMon's template.
            If (xgMon.DataRowTemplate.MaxHeight = -1) Then
                enab = True
            Else
                enab = False
            End If
            min = Module1.opt.minheight(db)
            max = Module1.opt.maxheight(db)
            grid_set_rowheights_xg(xgMon, enab, min, max)
            grid_set_rowheights_xg(xgDet, enab, min, max)
            grid_set_rowheights_xg(xgBot, enab, min, max)
            menvarh.Checked = enab
        Catch ex As Exception
            err_msg_simple("admmon > menvarh_Click: ", ex.Message, "")
        End Try
    End Sub



    Private Sub monflags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles monflags.Click
        Try
            If (is_connected() = False) Then Exit Sub
            ' The flags form gets the current database before it is shown. The monflags item is
            ' visible only for aqt_type "D" databases, as set in set_database.
            dbamonflags.db = db
            dbamonflags.Show()
        Catch ex As Exception
            err_msg_simple("admmon > monflags_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub picbotx_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picbotx.Click
        Try
            ' Routes through the menu handler, so closing the pane runs the same toggle logic as
            ' the menu. The pane is open when its close picture can be clicked, so the toggle
            ' collapses it.
            do_close_msg("Bottom")
            menbot_Click(menbot, New System.EventArgs)
        Catch ex As Exception
            err_msg_simple("admmon > picbotx_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub picdetx_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picdetx.Click
        Try
            do_close_msg("Right")
            menright_Click(menright, New System.EventArgs)
        Catch ex As Exception
            err_msg_simple("admmon > picdetx_Click: ", ex.Message, "")
        End Try

    End Sub

#Region "Bottom Grid Events"


    Private Sub xgBot_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgBot.CurrentCellChanged


        Try
            ' With Shift held, the selection is extended to the new cell; otherwise a new
            ' selection starts there. Errors are dropped without a message.
            If My.Computer.Keyboard.ShiftKeyDown Then
                xgbot_gridsel.EndSelection()
            Else
                xgbot_gridsel.StartSel()
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub xgBot_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgBot.MouseDoubleClick
        Try
            If xgBot.CurrentCell Is Nothing Then Exit Sub
            ' Empty values are skipped; otherwise the whole cell text opens in a message window,
            ' which helps with long values cut off in the grid.
            If xgBot.CurrentCell.Value.ToString.Length < 1 Then Exit Sub
            msg_box(xgBot.CurrentCell.Value.ToString, Me, "", True, True, False, True, Nothing, False, Nothing, False, 0, False, False, "", False)
        Catch ex As Exception
            err_msg_simple("admmon > xgBot_MouseDoubleClick: ", ex.Message, "")
        End Try
    End Sub
    Private Sub xgBot_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgBot.Enter
        ' These two fields tell mensellall_Click and cons1_Click which grid's selection object to
        ' act on.
        gridwithfocus = xgBot
        gridsel_withfocus = xgbot_gridsel
    End Sub
    Private Sub xgBot_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgBot.MouseClick
        Try
            ' A right-click marks this grid as the one with focus for the context menu commands.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ec_hasfocus = False
                gridwithfocus = xgBot
            End If
        Catch ex As Exception
            err_msg_simple("admmon > xgBot_MouseClick: ", ex.Message, "")
        End Try
    End Sub
#End Region
#Region "Det Grid Events"

    Private Sub xgDet_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgDet.CurrentCellChanged
        Try
            If My.Computer.Keyboard.ShiftKeyDown Then
                xgdet_gridsel.EndSelection()
            Else
                xgdet_gridsel.StartSel()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub xgDet_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgDet.MouseDoubleClick
        Try
            If xgDet.CurrentCell Is Nothing Then Exit Sub
            If xgDet.CurrentCell.Value.ToString.Length < 1 Then Exit Sub
            msg_box(xgDet.CurrentCell.Value.ToString, Me, "", True, True, False, True, Nothing, False, Nothing, False, 0, False, False, "", False)

        Catch ex As Exception
            err_msg_simple("admmon > xgDet_MouseDoubleClick: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Makes the detail grid the target of the Select All commands.
    ''' </summary>
    Private Sub xgDet_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgDet.Enter
        gridwithfocus = xgDet
        gridsel_withfocus = xgdet_gridsel
    End Sub
    Private Sub xgDet_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgDet.MouseClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ec_hasfocus = False
                gridwithfocus = xgDet
                gridsel_withfocus = xgdet_gridsel
            End If
        Catch ex As Exception
            err_msg_simple("admmon > xgDet_MouseClick: ", ex.Message, "")
        End Try
    End Sub

#End Region
#Region "Mon Grid Events"
    Private Sub xgMon_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgMon.CurrentCellChanged
        Try
            If My.Computer.Keyboard.ShiftKeyDown Then
                xgmon_gridsel.EndSelection()
            Else
                xgmon_gridsel.StartSel()
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub xgMon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgMon.MouseDoubleClick
        Try
            If xgMon.CurrentCell Is Nothing Then Exit Sub
            If xgMon.CurrentCell.Value.ToString.Length < 1 Then Exit Sub
            msg_box(xgMon.CurrentCell.Value.ToString, Me, "", True, True, False, True, Nothing, False, Nothing, False, 0, False, False, "", False)
        Catch ex As Exception
            err_msg_simple("admmon > xgMon_MouseDoubleClick: ", ex.Message, "")
        End Try
    End Sub
    Private Sub xgMon_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgMon.Enter
        gridwithfocus = xgMon
        gridsel_withfocus = xgmon_gridsel
    End Sub
    Private Sub xgMon_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgMon.MouseClick

        Dim enab, enib As Boolean
        Try
            enab = False : enib = False
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' The edit control loses the focus flag, so a following Select All acts on the
                ' main grid's selection.
                ec_hasfocus = False
                gridwithfocus = xgMon
                gridsel_withfocus = xgmon_gridsel
                If ec_hasfocus Then
                Else
                    enab = Not SplitContainer1.Panel2Collapsed
                    enib = Not SplitContainer2.Panel2Collapsed
                End If
                mendett.Visible = enab
                menitemst.Visible = enib

                mendett.Visible = False
                menitemst.Visible = False


            End If
        Catch ex As Exception
            err_msg_simple("admmon > xgMon_MouseClick: ", ex.Message, "")
        End Try



    End Sub

    Private Sub xgMon_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgMon.CurrentRowChanged
        Try
            ' Nothing happens while get_data is refilling the grid, since rows are half loaded.
            ' Otherwise only the panes that are open are reloaded.
            If xgMon.CurrentRow Is Nothing Then Exit Sub
            If xgmon_loading Then Exit Sub
            If xgmon_sorting Then Exit Sub
            If SplitContainer1.Panel2Collapsed = False Then
                ' False keeps the existing columns, so the user's column layout survives moving
                ' from row to row.
                get_data_det(False)
            End If
            If SplitContainer2.Panel2Collapsed = False Then
                get_data_bot(False)
            End If

        Catch ex As Exception
            err_msg_simple("admmon > xgMon_CurrentRowChanged: ", ex.Message, "")
        End Try
    End Sub

#End Region

    Private Sub toolmon_ButtonClick(ByVal Button As System.Windows.Forms.ToolStripButton)
        Dim b As Object = Button.Tag
        ' Only a Tag of "refresh" is acted on; any other tag does nothing.
        Select Case b
            Case "refresh"
                menref_Click(menref, New System.EventArgs)

        End Select
    End Sub

    Private Sub load_dbs_list()
        Dim tsc As ToolStripComboBox
        Dim cb As ComboBox
        Try

            ' The database combo exists only when the toolbar has an item named "dbslist", which
            ' depends on the toolbar setup.
            If ts.Items.Item("dbslist") Is Nothing Then
                Exit Sub
            End If

            tsc = ts.Items.Item("dbslist")
            cb = tsc.ComboBox

            Databases.LoadComboBox(cb, db, True)
            ' Picking an entry goes to dbs_clicked and then set_database.
            AddHandler cb.SelectedValueChanged, AddressOf dbs_clicked
        Catch ex As Exception
            err_msg_simple("admmon > load_dbs_list: ", ex.Message, "")
            Exit Sub
        End Try

    End Sub
    Private Sub dbs_clicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cb As ComboBox = CType(sender, System.Windows.Forms.ComboBox)
        ' set_database does nothing for Nothing, updates only the status text for the current
        ' database, and for another database refreshes the data and, across groups, the colours
        ' and the action toolbar.
        set_database(Databases.GetComboItem(cb))
    End Sub


    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Only texts longer than 30 characters are opened in a message window for reading in full.
        If Len(ToolStripStatusLabel1.Text) > 30 Then msg_box((ToolStripStatusLabel1.Text), Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub

    Private Sub ec_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.Enter
        ec_hasfocus = True
    End Sub

    Private Sub ec_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.Leave
        ec_hasfocus = False
    End Sub
    Private Sub ec_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ec.MouseDown
        ' A right-click counts as focus, so Select All from the context menu acts on the edit
        ' control.
        If e.Button = Windows.Forms.MouseButtons.Right Then ec_hasfocus = True
    End Sub

    Private Sub txtfilter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.TextChanged
        Try

            ' The detail grids are cleared first, so they don't show data for a row the filter may
            ' hide.
            xgBot.DataRows.Clear()
            xgDet.DataRows.Clear()
            ' Clearing the current row raises CurrentRowChanged with Nothing, which that handler
            ' ignores, so no detail query runs.
            xgMon.CurrentRow = Nothing

            do_filter_xg(txtfilter.Text, xgMon, ToolStripStatusLabel1, -1, 0, "object", -1)


        Catch ex As Exception
            err_msg_simple("admmon > load_dbs_list: ", ex.Message, "")


        End Try

    End Sub

    Private Sub txtfilter_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.DoubleClick
        Try

            ' dbatabfilt_value is how the filter dialog gets and returns its value.
            dbatabfilt_value = txtfilter.Text
            dbatabfilt.dbatabfilt_title = Label1.Text
            dbatabfilt.ShowDialog()
            ' The text is set only if the dialog changed it, and setting it runs
            ' txtfilter_TextChanged to filter again.
            If Not dbatabfilt_value = txtfilter.Text Then txtfilter.Text = dbatabfilt_value


        Catch ex As Exception
            err_msg_simple("admmon > txtfilter_DoubleClick: ", ex.Message, "")


        End Try
    End Sub

    Private Function check_errmsg() As String
        Dim e As Boolean
        Try
            check_errmsg = ""
            ' Returns a hint when errmsg holds either error code, otherwise "". get_data and
            ' get_data_sub add the result to errmsg before showing it.
            e = InStr(errmsg, "SQL1092") > 0
            If Not e Then e = InStr(errmsg, "ORA-00942") > 0
            If e Then check_errmsg = vbCrLf & "The most probable cause of this error is that you do not have the authority (within your database) to display this information"
        Catch ex As Exception
            err_msg_simple("admmon > check_errmsg: ", ex.Message, "")
            check_errmsg = ex.Message
        End Try
    End Function

    Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        Dim b As String
        Dim s As Short
        Try
            ' Without regtype "X", every toolbar click only shows the licence message.
            If Not regtype = "X" Then
                licmsg()
                Exit Sub
            End If
            Dim con As Boolean
            b = e.ClickedItem.Name
            If b = "refresh" Then
                menref_Click(menref, New System.EventArgs)
            ElseIf b = "abort" Then
                ' The abort item's Tag is passed to AbortQuery as a string.
                Database.AbortQuery(CStr(e.ClickedItem.Tag))
            ElseIf b = "twocolor" Then
                mentwo_Click(mentwo, New System.EventArgs)
            ElseIf b = "varwidth" Then
                menvarh_Click(menvarh, New System.EventArgs)
            ElseIf b = "viewg" Then
                menbot_Click(menbot, New System.EventArgs)
            ElseIf b = "viewl" Then
                menright_Click(menright, New System.EventArgs)
            ElseIf IsNumeric(e.ClickedItem.Tag) Then
                s = CType(e.ClickedItem.Tag, Short)
                con = False
                show_entry(s, e.ClickedItem, con)
            End If
        Catch ex As Exception
            err_msg_simple("admmon > ts_ItemClicked: ", ex.Message, "")
        End Try


    End Sub

    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        ' The layout is recalculated every time the status text changes.
        form_resize()
    End Sub

    Private Sub Panel5_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel5.Paint
        ' Each panel paint redraws a two-pixel black line; only pnlbutt passes True as the last
        ' argument.
        draw_panel_line(Panel5, Black, 2, False)
    End Sub

    Private Sub Panel4_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint
        draw_panel_line(Panel4, Black, 2, False)
    End Sub

    Private Sub Panel6_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel6.Paint
        draw_panel_line(Panel6, Black, 2, False)
    End Sub

    Private Sub pnlbutt_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlbutt.Paint
        draw_panel_line(pnlbutt, Black, 2, True)
    End Sub

    Private Sub xgMon_SortedColumnsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgMon.SortedColumnsChanged

    End Sub

    Private Sub pictrefr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictrefr.Click
        get_data_det(False)
    End Sub

    Private Sub pictrefB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictrefB.Click
        get_data_bot(False)
    End Sub

    Private Sub mentbcust_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mentbcust.Click
        Try
            Dim change As Boolean
            ' Rebuilds the toolbar and the form layout only if the dialog reports a change.
            change = show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1)
            If change Then
                show_toolbar()
                form_resize()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub _menprint_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menprint_0.Click
        ' Print items 0, 1 and 2 match the main, detail and bottom grids.
        Grid_Print(xgMon)
    End Sub

    Private Sub _menprint_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menprint_1.Click
        Grid_Print(xgDet)
    End Sub

    Private Sub _menprint_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menprint_2.Click
        Grid_Print(xgBot)
    End Sub
    ''' <summary>
    ''' Sets the refresh period in seconds. Periods up to 30 fire once per timer tick. Longer ones
    ''' are split into several equal ticks, counted in Timer1_Tick.
    ''' </summary>
    Sub set_autorefresh_period(ByVal tim As Long)
        refresh_interval = tim
        ' Periods below 5 seconds, including 0 from a non-numeric setting, become 5.
        If refresh_interval < 5 Then refresh_interval = 5
        If refresh_interval <= 30 Then


            refresh_interval2 = 0
            refresh_interval = refresh_interval
        Else
            ' Example: 90 gives Int(3) + 1 = 4 ticks of 90000 / 4 = 22500 ms, so a refresh runs
            ' every 90 seconds. For 45, Int(1.5) + 1 = 2 ticks of 22500 ms.
            refresh_interval2 = Int(refresh_interval / 30) + 1
        End If
        ' Math.Max keeps the divisor at least 1 when refresh_interval2 is 0, so short periods use
        ' the whole period as one tick.
        Timer1.Interval = refresh_interval * 1000 / Math.Max(refresh_interval2, 1)
        ' Resetting the count makes a new period start from zero ticks.
        refresh_tick_count = 0
        menauto.Text = "Auto Refresh (" & refresh_interval & " secs)"
        ' The status label shows the period only while auto refresh is on.
        If menauto.Checked Then
            statauto.Text = "Auto-refresh (" & refresh_interval & " secs)"
            statauto.BorderSides = ToolStripStatusLabelBorderSides.All

        Else
            statauto.Text = ""
            statauto.BorderSides = ToolStripStatusLabelBorderSides.None
        End If


    End Sub

    Private Sub menauto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menauto.Click
        ' The timer follows the menu check. Calling set_autorefresh_period again updates the
        ' status label for the new state and restarts the tick count.
        menauto.Checked = Not menauto.Checked
        Timer1.Enabled = menauto.Checked
        set_autorefresh_period(refresh_interval)

    End Sub

    Private Sub menautos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menautos.Click
        On Error GoTo L0
        Dim temp As String
        temp = InputBox("Set auto-refresh period (in seconds)")
        ' An empty reply, such as from Cancel, changes nothing.
        If temp = "" Then Exit Sub
        If Not IsNumeric(temp) Then
            MsgBox("Entered value is not numeric", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The raw text is saved, and setvars reads it back with Val at start-up.
        Save_Setting("Settings", "monrefint", temp, False, False, False)
        ' Values below 5 are raised to 5 by set_autorefresh_period, though the saved setting keeps
        ' the typed value.
        set_autorefresh_period(Val(temp))
        Exit Sub
L0:
        err_msg_simple("menautos", Err, "")

    End Sub

    ''' <summary>
    ''' Counts timer ticks when a long period is split over several ticks.
    ''' </summary>
    Private refresh_tick_count As Integer = 0

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' With a split period, a refresh runs only on every refresh_interval2-th tick; for 4,
        ' ticks 1 to 3 return early.
        If refresh_interval2 > 0 Then
            refresh_tick_count += 1
            If refresh_tick_count < refresh_interval2 Then Exit Sub
            refresh_tick_count = 0
        End If
        ' menref_Click does not use its arguments, so Nothing is passed.
        menref_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Handles both cons1 and conSelectAll, and acts on the selection object of the grid last
    ''' marked as focused.
    ''' </summary>
    Private Sub cons1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cons1.Click, conSelectAll.Click
        Try
            If gridsel_withfocus Is Nothing Then Exit Sub
            gridsel_withfocus.SelectAll()
        Catch ex As Exception

        End Try
    End Sub



End Class
