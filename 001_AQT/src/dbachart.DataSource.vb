' Event handlers for a chart designer form: they set where the chart's data comes from, how many
' values it plots, which rows are excluded, and how labels, pie angle and lighting look. Most
' settings are stored on the shared chart object and then either redrawn through do_chart or
' repainted through RefreshChart. Most handlers return early while TabLoading is True, so filling
' controls from existing settings does not write those values back or redraw. Many handlers
' swallow exceptions in an empty Catch, so a failed change leaves the chart as it was.
Imports aqtdbinterface
Imports Xceed.Chart.Core
Imports Xceed.Drawing
Imports Xceed.Chart.Standard
Imports Xceed.Chart.Utilities
Imports Xceed.Chart.GraphicsCore
Imports Xceed.Editors
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Syncfusion.Edit.Windows
Partial Friend Class dbachart
    Inherits System.Windows.Forms.Form

    Private Sub chkLabelBord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLabelBord.CheckedChanged
        ' Returns at once while TabLoading is True. The same guard used by most handlers here
        ' keeps control population from writing into the selected label.
        If TabLoading = True Then Exit Sub
        Try
            If selected_label Is Nothing = False Then
                ' The checkbox shows or hides the backplane behind the selected label's text,
                ' which acts as the label border.
                selected_label.TextProps.Backplane.Visible = chkLabelBord.Checked
                RefreshChart()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub hsborient_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsborient.Scroll
        Try
            ' The tooltip echoes the current scroll value. That value is then assigned directly as
            ' the label's text orientation.
            tt.SetToolTip(hsborient, hsborient.Value.ToString)
            If selected_label Is Nothing = False Then
                selected_label.TextProps.Orientation = hsborient.Value()
                RefreshChart()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbLightScheme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLightScheme.SelectedIndexChanged
        Try
            If TabLoading = True Then Exit Sub
            Dim ls As LightScheme
            ' The selected index is converted implicitly to a LightScheme value, so the combo's
            ' item order has to follow the numeric order of that enumeration.
            ls = cmbLightScheme.SelectedIndex()
            xc.Charts(0).LightModel.SetPredefinedScheme(ls)
            RefreshChart()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub gbyData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbyData.Enter
        ' Tints the group box while focus is inside it; gbyData_Leave restores the transparent
        ' background.
        gbyData.BackColor = System.Drawing.Color.WhiteSmoke
    End Sub

    Private Sub gbyData_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbyData.Leave
        gbyData.BackColor = System.Drawing.Color.Transparent
    End Sub
    ''' <summary>
    ''' Entry point: passes every tab page of tc to the recursive overload below.
    ''' </summary>
    Private Sub SetBoxColors(ByVal bc As Color)
        Try
            Dim c As Control
            For Each c In tc.TabPages
                SetBoxColors(c, bc)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Recolours each GroupBox among the control's children and fixes its width at 260. It recurses
    ''' only into Panels, so group boxes nested inside another group box are not reached.
    ''' </summary>
    Private Sub SetBoxColors(ByVal c As Control, ByVal bc As Color)
        Dim cc As Control

        For Each cc In c.Controls
            If TypeOf cc Is GroupBox Then
                cc.BackColor = bc
                cc.Width = 260
            End If
            If TypeOf cc Is Panel Then
                SetBoxColors(cc, bc)
            End If

        Next
    End Sub





    ''' <summary>
    ''' CheckedChanged fires both on the button losing its check and on the one gaining it, so only
    ''' the newly checked button acts. "All" clears ChartHighest and disables the count box because
    ''' no count applies.
    ''' </summary>
    Private Sub rbChartAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbChartAll.CheckedChanged
        Try
            If TabLoading = True Then Exit Sub
            If rbChartAll.Checked = False Then Exit Sub
            If chart Is Nothing = False Then
                chart.ChartAll = True
                chart.ChartHighest = False
                txtDataNum.Enabled = False
                do_chart(False, True, True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub rbChartOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbChartOnly.CheckedChanged
        Try
            If TabLoading = True Then Exit Sub
            ' An empty count is filled with 20 before the checked test. Setting Text raises
            ' txtDataNum_TextChanged, which stores 20 in ChartNumVals before do_chart runs.
            If txtDataNum.Text = "" Then txtDataNum.Text = 20
            If rbChartOnly.Checked = False Then Exit Sub
            If chart Is Nothing = False Then
                chart.ChartAll = False
                chart.ChartHighest = False
                txtDataNum.Enabled = True
                do_chart(False, True, True)
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Stores the plotted value count but does not redraw; the next do_chart call uses it.
    ''' </summary>
    Private Sub txtDataNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataNum.TextChanged
        Try
            If TabLoading = True Then Exit Sub
            If txtDataNum.Text = "" Then Exit Sub
            ' IsNumeric accepts text such as "2.5", but Integer.Parse then throws. The Catch
            ' swallows that, so ChartNumVals keeps its previous value with no message.
            If IsNumeric(txtDataNum.Text) = True Then
                chart.ChartNumVals = Integer.Parse(txtDataNum.Text)
            Else
                MessageBox.Show("Enter a number")
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtsource_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsource.TextChanged
        If TabLoading = True Then Exit Sub
        ' Only stores the SQL text; nothing is redrawn until a later do_chart call.
        chart.sql = txtsource.Text
    End Sub

    Private Sub optsource1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optsource1.CheckedChanged
        ' When optsource1 is checked, the SQL box is disabled and the chart is told not to fetch
        ' its data through SQL.
        txtsource.Enabled = Not optsource1.Checked
        chart.get_data_from_sql = Not optsource1.Checked
    End Sub


    Private Sub dbachart_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub dbachart_MaximizedBoundsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximizedBoundsChanged

    End Sub

    Private Sub dbachart_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        do_resize()
    End Sub
    ''' <summary>
    ''' Places the split container sc below the toolstrip. The gap is 45 with a caption (showcaption
    ''' = 1) and 25 without, plus 5. Example: ts.Top = 0 with a caption gives sc.Top = 50 and a
    ''' height of form height minus status bar height minus 90. On Error Resume Next skips any
    ''' failing assignment individually.
    ''' </summary>
    Private Sub do_resize()
        On Error Resume Next
        Dim d As Short
        If showcaption = 1 Then d = 45 Else d = 25
        sc.Top = ts.Top + d + 5
        sc.Height = Me.Height - stat.Height - sc.Top - 40
        sc.Left = 5
        sc.Width = Me.Width - 20
    End Sub

    ''' <summary>
    ''' Paints a vertical Lavender-to-White gradient over a group box's display area. A zero-height
    ''' rectangle returns early because LinearGradientBrush rejects an empty rectangle.
    ''' </summary>
    Private Sub GPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As GroupBox
        g = sender
        If g.DisplayRectangle.Height = 0 Then Exit Sub
        Dim lgb As New System.Drawing.Drawing2D.LinearGradientBrush(g.DisplayRectangle, Color.Lavender, Color.White, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(lgb, g.DisplayRectangle)
        lgb.Dispose()
    End Sub

    ''' <summary>
    ''' Collapses the design panel and unchecks its menu item so the two stay in step;
    ''' Hide_Design_Panel below does the same inside a Try.
    ''' </summary>
    Public Sub HideToolbar()
        menpanel.Checked = False
        sc.Panel1Collapsed = True
    End Sub


    ''' <summary>
    ''' redrawing_chart blocks nested refreshes, such as those that DoEvents could trigger by
    ''' running pending events. The early Exit Sub skips the reset at the end, so the outer refresh
    ''' keeps the flag until it finishes. The status text is saved and restored around the redraw.
    ''' </summary>
    Public Sub RefreshChart()
        Try
            Dim st As String
            st = statmsg.Text
            If redrawing_chart = True Then Exit Sub
            redrawing_chart = True
            statmsg.Text = "Note: redrawing chart...."
            ' DoEvents lets the "redrawing" message paint, but is skipped while loading_form is
            ' True.
            If loading_form = False Then DoEvents()
            xc.Refresh()
            statmsg.Text = st
        Catch ex As Exception
        End Try
        redrawing_chart = False
    End Sub

    Private WithEvents xgex As GridControl
    ''' <summary>
    ''' Builds the exclusion grid with Colname, Op and Value columns of widths 120, 40 and 60. Combo
    ''' editors serve the first two columns, and only the operator combo is filled here, with six
    ''' comparison operators.
    ''' </summary>
    Public Sub setup_grid()
        ModGrid.grid_setup_xg(xgex, True, True, "simple")
        ModGrid.grid_setcols_xg(xgex, "Colname,Op,Value", "120,40,60", False, "", "", "", True, "", False, "")
        xgex_colname_combo = New WinComboBox
        xgex_colop_combo = New WinComboBox
        xgex.DataRowTemplate.MinHeight = 20
        With xgex
            .ReadOnly = False
            .Columns(0).CellEditorManager = New ComboBoxEditor(xgex_colname_combo)
            .Columns(1).CellEditorManager = New ComboBoxEditor(xgex_colop_combo)
        End With
        xgex_colop_combo.Items.Clear()
        xgex_colop_combo.Items.Add("<")
        xgex_colop_combo.Items.Add("<=")
        xgex_colop_combo.Items.Add(">")
        xgex_colop_combo.Items.Add(">=")
        xgex_colop_combo.Items.Add("=")
        xgex_colop_combo.Items.Add("<>")

    End Sub
    ''' <summary>
    ''' Rebuilds ExcludeVals from scratch on each save, so rows deleted from the grid disappear from
    ''' the chart's rules. A row becomes a rule only when all three cells hold non-empty values;
    ''' partial rows are skipped silently.
    ''' </summary>
    Private Sub btnxsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxsave.Click
        Try
            Dim dr As DataRow
            Dim ex As AQTChartEx
            chart.ExcludeVals.Clear()
            For Each dr In xgex.DataRows
                If Not dr.Cells(0).Value Is Nothing And dr.Cells(0).Value <> "" And Not dr.Cells(1).Value Is Nothing And dr.Cells(1).Value <> "" And Not dr.Cells(2).Value Is Nothing And dr.Cells(2).Value <> "" Then
                    ex = New AQTChartEx
                    chart.ExcludeVals.Add(ex)
                    ex.ExcludeCol = dr.Cells(0).Value
                    ex.ExcludeOp = dr.Cells(1).Value
                    ex.ExcludeVal = dr.Cells(2).Value
                End If
            Next
            ' Redraws with the new rules, then shows the resulting value count from the chart in
            ' txtnumvals.
            do_chart(False, True, True)
            txtnumvals.Text = chart.GetNumValues(xc).ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnxadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxadd.Click
        Try
            Dim dr As DataRow
            ' Adds a row and prefills its column name with the first column of the combo's first
            ' item, when the combo has items. The operator and value are left for the user.
            dr = xgex.DataRows.AddNew
            dr.EndEdit()
            If xgex_colname_combo.Items.Count > 0 Then
                dr.Cells(0).Value = xgex_colname_combo.Items(0)(0).ToString
            End If
            xgex.SingleClickEdit = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnxdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxdel.Click
        Try
            Dim dr As DataRow
            ' Removes only the grid row; the chart's rules change when btnxsave is clicked.
            dr = xgex.CurrentRow
            If dr Is Nothing = False Then
                dr.Remove()
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' "Top" mode: ChartAll False and ChartHighest True, with the same default of 20 as "Only",
    ''' which instead leaves ChartHighest False.
    ''' </summary>
    Private Sub rbChartTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbChartTop.CheckedChanged
        Try
            If TabLoading = True Then Exit Sub
            If txtDataNum.Text = "" Then txtDataNum.Text = 20
            If rbChartTop.Checked = False Then Exit Sub
            If chart Is Nothing = False Then
                chart.ChartAll = False
                chart.ChartHighest = True
                txtDataNum.Enabled = True
                do_chart(False, True, True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtother_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtother.TextChanged
        ' Stored on the chart without redrawing.
        chart.ExcludeOtherString = txtother.Text
    End Sub

    Private Sub btnvalgo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnvalgo.Click
        Try
            If chart Is Nothing Then Exit Sub
            ' Redraws with False as the second argument, unlike the data source and count
            ' handlers, which pass True.
            do_chart(False, False, True)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads a saved layout for viewing only. The database link is dropped and the chart is locked,
    ''' with the lock menu item and toolbar button set to match. HaveLoadedCols is reset after the
    ''' columns are read back from the chart.
    ''' </summary>
    Public Sub open_chart_for_viewing(ByVal fname As String)
        Try
            chart.LoadLayoutFile(xc, fname, True, True, False)
            chart.db = Nothing
            xc.Visible = True
            RefreshChart()
            readOnlyChart = True
            menlocked.Checked = readOnlyChart
            butt_setchecked(ts, "ChartLock", readOnlyChart)
            setControls()
            load_cols_from_AQTChart()
            HaveLoadedCols = False
            xc.Visible = True
        Catch ex As Exception
            err_msg_simple("dbachart > open_chart_for_viewing: ", ex.Message, "")
        End Try
    End Sub

    Private Sub xgex_CurrentColumnChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgex.CurrentColumnChanged
        Try
            ' Acts only when the operator column (index 1) becomes current. It attaches a handler
            ' that opens the combo's drop-down as soon as the editor activates, so one click shows
            ' the operator list.
            If xgex.CurrentColumn.Index <> 1 Then Exit Sub
            If TypeOf xgex.CurrentCell.CellEditorManager.TemplateControl Is WinComboBox Then
                AddHandler xgex.CurrentCell.CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, _
            ByVal e As CellEditorEventArgs)
        Try
            If TypeOf e.Control Is WinComboBox Then
                CType(e.Control, WinComboBox).OpenDropDown()
            End If
            ' The handler detaches itself after one activation, so each attach from the column
            ' change opens the drop-down once.
            RemoveHandler e.Cell.CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
        Catch ex As Exception
            err_msg_simple("dbachart > CellEditorManager_ActivatingControl: ", ex.Message, "")
        End Try
    End Sub
    Private Sub load_cmbdbs()
        Try
            Dim db As AQTDatabase
            cmbdbs.Items.Clear()
            ' Fills the combo with AQTDatabase objects, which cmbdbs_SelectedIndexChanged tells
            ' apart from plain items.
            For Each db In Databases.Databases
                cmbdbs.Items.Add(db)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmbdbs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbdbs.SelectedIndexChanged
        Try
            If TabLoading = False Then
                If cmbdbs.SelectedItem Is Nothing = False Then
                    ' A selected AQTDatabase becomes the chart's connection. Any other item is
                    ' treated as a database name, and the connection is cleared.
                    If TypeOf cmbdbs.SelectedItem Is AQTDatabase Then
                        chart.db = cmbdbs.SelectedItem
                    Else
                        chart.db = Nothing
                        chart.dbname = cmbdbs.SelectedItem

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub hsbRotatePie_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbRotatePie.Scroll
        Try
            If selected_series Is Nothing Then Exit Sub
            If selected_series.Series Is Nothing Then Exit Sub
            Dim p As PieSeries
            ' The cast to PieSeries throws for any other series type; the Catch leaves the chart
            ' unchanged. For a pie, the scroll value becomes its begin angle.
            p = selected_series.Series
            If p Is Nothing Then Exit Sub
            p.BeginAngle = hsbRotatePie.Value
            RefreshChart()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chklabauto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklabauto.CheckedChanged
        ' Stores the setting, reapplies automatic labels to xc, and reloads the list header.
        chart.autolabel = chklabauto.Checked
        chart.do_auto_label(xc)
        Load_Listheader(True)
    End Sub

    Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        Try
            Select Case e.ClickedItem.Name
                Case "save" : SaveChart()
                Case "print" : PrintChart()
                Case "chart3d" : Chart3d(Not chart.threeD(xc))
                ' Toggles orientation: a Line2D_Horizontal style switches horizontal off, and any
                ' other style switches it on.
                Case "charthor" : If xc.Charts(0).PredefinedChartStyle = PredefinedChartStyle.Line2D_Horizontal Then ChartHorizontal(False) Else ChartHorizontal(True)
                Case "ChartRefresh" : ChartRefresh()
                ' Toggles the lock by passing the inverse of readOnlyChart.
                Case "ChartLock" : ChartLocked(Not readOnlyChart)
            End Select
        Catch ex As Exception
        End Try
    End Sub


    Private Sub menhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhelp.Click
        Call show_help(1401)
    End Sub


    Private Sub chkcumm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkcumm.CheckedChanged
        chart.Cummulative = chkcumm.Checked
        ' Redraws with False as the third argument, unlike the source and count handlers, which
        ' pass True.
        do_chart(False, True, False)
    End Sub

    Private Sub mendbs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mendbs.Click
        Try
            dbamdi.database_connect(Nothing, False, False)
        Catch ex As Exception
            err_msg_simple("dbachart > menconn_Click: ", ex.Message, "")
        End Try
    End Sub
    Public Sub Hide_Design_Panel()
        Try
            menpanel.Checked = False
            sc.Panel1Collapsed() = True
        Catch ex As Exception
        End Try
    End Sub
    Private Sub mendata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mendata.Click
        Try
            dbadetail.f = Nothing
            Dim a As AQTChart
            a = xc.Tag
            ' Fills the detail dialog's grid with the chart's data values and hides its editor.
            ' The form's db and button_id are passed along, and the db group only when db is set.
            chart.DisplayValues(xc, dbadetail.xgDetail)
            dbadetail.ToolStripStatusLabel1.Text = ""
            dbadetail.Text = "Data Values"
            dbadetail.xgDetail.Visible = True
            dbadetail.ec.Visible = False
            dbadetail.db = db
            dbadetail.button_id = button_id
            If db Is Nothing = False Then dbadetail.dbg = db.db_group
            dbadetail.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnedsql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnedsql.Click
        ' Passes the SQL through the shared txtdetail. When the chart is not read-only, the edited
        ' text is copied back, which raises txtsource_TextChanged and updates chart.sql.
        txtdetail = txtsource.Text
        dbatxtdetail.ShowDialog()
        If readOnlyChart = False Then txtsource.Text = txtdetail
    End Sub


End Class
