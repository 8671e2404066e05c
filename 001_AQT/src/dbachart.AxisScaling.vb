' Handlers on the dbachart form that turn control changes into settings on the chart's axes and
' series, then redraw it. Most of them act on the shared selected_axis or selected_series and
' finish with RefreshChart for a simple redraw or do_chart for a rebuild. Axis bounds follow one
' path: the Min and Max check boxes switch automatic scaling, seed the text box from the chart's
' current value when automatic is turned off, and SetMinMax parses that text into the scale that
' DateAxis selects. The flags TabLoading, loading_series and settingListBoxes make handlers return
' early, so that filling controls from code does not write back into the chart or rebuild it.
Option Strict Off
Option Explicit On

Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports Xceed.Chart.Utilities
Imports Xceed.Grid
Imports System.Management
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Class dbachart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the primary X axis of the first chart between date-time and numeric scaling, and
    ''' sets the chosen scale's minimum, maximum and labels to automatic so that it takes its range
    ''' from the data.
    ''' </summary>
    Private Sub SetXScaleMode(ByVal d As Boolean)
        Try
            Dim axisX As Axis = xc.Charts(0).Axis(StandardAxis.PrimaryX)

            If d = True Then
                axisX.ScaleMode = AxisScaleMode.DateTime
                axisX.DateTimeScale.AutoMax = True
                axisX.DateTimeScale.AutoMin = True
                axisX.DateTimeScale.AutoLabels = True
            Else
                axisX.ScaleMode = AxisScaleMode.Numeric
                axisX.NumericScale.AutoMax = True
                axisX.NumericScale.AutoMin = True
                axisX.NumericScale.AutoLabels = True
            End If

        Catch ex As Exception
            err_msg_simple("dbachart > SetXScaleMode: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the database, the current text and the label column type to the dbadate dialog. After
    ''' the modal ShowDialog returns, a non-empty dbadate_result is written to txtMin and applied as
    ''' the axis minimum; an empty result leaves both unchanged. ckbMin_CheckedChanged also calls
    ''' this with Nothing arguments.
    ''' </summary>
    Private Sub btnMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMin.Click
        'display date/time editing form
        Try
            dbadate.db = db
            dbadate.indate = txtMin.Text
            dbadate.datatype = chart.LabelColType
            dbadate.ShowDialog()
            If dbadate_result <> "" Then
                txtMin.Text = dbadate_result
                SetMinMax(True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of btnMin_Click for the maximum: a non-empty dbadate_result replaces txtMax and is
    ''' applied through SetMinMax(False).
    ''' </summary>
    Private Sub btnMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMax.Click
        'display date/time editing form
        Try
            dbadate.db = db
            dbadate.indate = txtMax.Text
            dbadate.datatype = chart.LabelColType
            dbadate.ShowDialog()
            If dbadate_result <> "" Then
                txtMax.Text = dbadate_result
                SetMinMax(False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A checked box means an automatic minimum. The flag goes to DateTimeScale or NumericScale
    ''' depending on DateAxis, so it lands on the scale that selected_axis is using.
    ''' </summary>
    Private Sub ckbMin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbMin.CheckedChanged
        Dim autoM As Boolean
        Dim min As String
        Try

            ' While the tab fills its controls from the chart, setting the check state must not
            ' write back to the axis.
            If TabLoading = True Then Exit Sub
            autoM = ckbMin.Checked
            txtMin.Enabled = Not autoM
            ' The picker button is enabled only on a date axis, because it opens the date editor.
            btnMin.Enabled = (Not autoM) And DateAxis
            commin.Enabled = Not autoM
            commin.Enabled = Not autoM
            If DateAxis Then
                selected_axis.DateTimeScale.AutoMin = autoM
            Else
                selected_axis.NumericScale.AutoMin = autoM
            End If

            'if auto is off populate the auto value into the box
            If ckbMin.Checked = False Then
                ' On the X axis the value comes from the label values, on other axes from the axis
                ' itself; True asks for the minimum, where ckbMax passes False.
                If Xaxis Then
                    min = chart.MinMaxLabelValue(xc.Charts(0), True)
                Else
                    min = chart.MinMaxAxisValue(xc.Charts(0), selected_axis, True)
                End If
                ' A Nothing result keeps whatever text the box holds. Only a blank box falls back:
                ' a date axis opens the picker, and a numeric axis gets "0". For example, a
                ' numeric Y axis with no value and an empty box ends with NumericScale.Min = 0.
                If min Is Nothing = False Then txtMin.Text = min
                If txtMin.Text = "" Then
                    If DateAxis Then
                        btnMin_Click(Nothing, Nothing)
                    Else
                        txtMin.Text = "0"
                    End If
                End If

                ' Applying the value at once fixes the current extent instead of waiting for the
                ' box to be edited.
                SetMinMax(True)
            End If

            ' Runs on both paths, so re-enabling automatic scaling also redraws with the computed
            ' minimum.
            RefreshChart()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of ckbMin_CheckedChanged for the maximum. Unlike the minimum, a numeric axis with no
    ''' value and a blank box gets no default text, so SetMinMax applies Val("") and the maximum
    ''' becomes 0.
    ''' </summary>
    Private Sub ckbMax_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbMax.CheckedChanged
        Dim autoM As Boolean
        Dim max As String
        Try
            If TabLoading = True Then Exit Sub
            autoM = ckbMax.Checked
            txtMax.Enabled = Not autoM
            btnMax.Enabled = (Not autoM) And DateAxis
            commax.Enabled = Not autoM
            If DateAxis Then
                selected_axis.DateTimeScale.AutoMax = autoM
            Else
                selected_axis.NumericScale.AutoMax = autoM
            End If
            'if auto is off populate the auto value into the box
            If ckbMax.Checked = False Then
                If Xaxis Then
                    max = chart.MinMaxLabelValue(xc.Charts(0), False)
                Else
                    max = chart.MinMaxAxisValue(xc.Charts(0), selected_axis, False)
                End If

                If max Is Nothing = False Then txtMax.Text = max
                If txtMax.Text = "" Then
                    If DateAxis Then
                        btnMax_Click(Nothing, Nothing)
                    End If
                End If
                SetMinMax(False)
            End If
            RefreshChart()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Index 0 selects short dates with the custom format taken from the options, index 1 selects
    ''' hour:minute and index 2 selects hour:minute:second. The format is stored both on the axis
    ''' and in chart.AxisDateFormat.
    ''' </summary>
    Private Sub cmbDateFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDateFormat.SelectedIndexChanged
        Dim format As ValueFormat
        Try
            Select Case cmbDateFormat.SelectedIndex
                Case 0
                    format = ValueFormat.DateShort
                    ' The custom format string is refreshed from the options only for choice 0;
                    ' the DateShort check below then pushes it to the axis.
                    chart.AxisCustomFormat = opt.date_format.value
                Case 1
                    format = ValueFormat.HourMinute
                Case 2
                    format = ValueFormat.HourMinuteSecond
            End Select
            selected_axis.ValueFormatting.Format = format
            chart.AxisDateFormat = format
            If format = ValueFormat.DateShort Then selected_axis.ValueFormatting.CustomFormat = chart.AxisCustomFormat

            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' How nCount is read depends on the scale mode. For date-time and numeric scales it caps the
    ''' number of major ticks. The numeric scale is first switched back to NormalNumberOfTicks, so
    ''' the cap replaces any fixed step set by UpdateNumberOfTicks. For a dimension scale it is the
    ''' number of data points between labels. With no selected axis, only the redraw happens.
    ''' </summary>
    Private Sub UpdateMaxTickCount(ByVal nCount As Integer)
        Try
            If selected_axis IsNot Nothing Then
                Select Case selected_axis.ScaleMode
                    Case AxisScaleMode.DateTime
                        selected_axis.DateTimeScale.MaxTickCount = nCount
                    Case AxisScaleMode.Numeric
                        selected_axis.NumericScale.MajorTickMode = MajorTickModeNumeric.NormalNumberOfTicks
                        selected_axis.NumericScale.MaxTickCount = nCount
                    Case AxisScaleMode.Dimension
                        selected_axis.DimensionScale.NumberOfDataPointsBetweenLabels = nCount
                End Select
            End If
            RefreshChart()

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Gives the numeric axis a fixed step: a value of 0.5 places a tick every 0.5 units. Other
    ''' scale modes are left alone. No redraw happens here, so the caller has to refresh the chart.
    ''' </summary>
    Public Sub UpdateNumberOfTicks(ByVal nCount As Double)

        If selected_axis.ScaleMode = AxisScaleMode.Numeric Then
            selected_axis.NumericScale.MajorTickMode = MajorTickModeNumeric.ExactValueSpacing
            selected_axis.NumericScale.CustomStep = nCount
        End If

    End Sub

    ''' <summary>
    ''' True writes txtMin to the scale minimum, and False writes txtMax to the maximum.
    ''' </summary>
    Private Sub SetMinMax(ByVal min As Boolean)
        Dim a As Axis
        Try
            a = selected_axis
            ' On a numeric axis, Val reads the leading number and never rejects the text: "12abc"
            ' gives 12 and "" gives 0.
            If Not DateAxis Then
                If min = True Then
                    a.NumericScale.Min = Val(txtMin.Text)
                Else
                    a.NumericScale.Max = Val(txtMax.Text)
                End If
            Else
                ' On a date axis the text must pass IsDate. It is then stored as an OLE Automation
                ' date, a day count where a time of 12:00 adds 0.5. Invalid text shows the message
                ' and leaves the bound as it was, but the chart is still redrawn.
                Dim msg As String = "Value is not a valid Date"
                If min = True Then
                    If IsDate(txtMin.Text) Then
                        a.DateTimeScale.Min = DateTime.Parse(txtMin.Text).ToOADate
                    Else
                        MessageBox.Show(msg)
                    End If
                Else
                    If IsDate(txtMax.Text) Then
                        a.DateTimeScale.Max = DateTime.Parse(txtMax.Text).ToOADate
                    Else
                        MessageBox.Show(msg)
                    End If
                End If
            End If
            RefreshChart()

        Catch ex As Exception
            err_msg_simple("dbachart > SetMinMax: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' A checked box places ticks at month intervals using the step in txtMonthStep, and disables
    ''' the tick count box, which this mode does not use. Unchecking returns to NormalNumberOfTicks,
    ''' where MaxTickCount applies again. The stored MonthsStep is kept for later.
    ''' </summary>
    Private Sub ckbMonthStep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbMonthStep.CheckedChanged
        Try
            If ckbMonthStep.Checked = True Then
                txtMonthStep.Enabled = True
                selected_axis.DateTimeScale.MajorTickMode = MajorTickModeDateTime.MonthInterval
                selected_axis.DateTimeScale.MonthsStep = Convert.ToInt32(txtMonthStep.Value)
                txtTickCount.Enabled = False
            Else
                txtMonthStep.Enabled = False
                selected_axis.DateTimeScale.MajorTickMode = MajorTickModeDateTime.NormalNumberOfTicks
                txtTickCount.Enabled = True
            End If
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The step is written even while month mode is off, so it takes effect as soon as
    ''' MonthInterval is chosen. Convert.ToInt32 rounds a decimal to the nearest integer, with ties
    ''' going to the even number.
    ''' </summary>
    Private Sub txtMonthStep_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonthStep.ValueChanged
        Try
            selected_axis.DateTimeScale.MonthsStep = Convert.ToInt32(txtMonthStep.Value)
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies a typed minimum when focus leaves the box. Invalid date text shows the message again
    ''' each time the box is left.
    ''' </summary>
    Private Sub txtMin_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMin.Leave
        Try
            SetMinMax(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as txtMin_Leave, for the maximum.
    ''' </summary>
    Private Sub txtMax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMax.Leave
        Try
            SetMinMax(False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The series type lives on the selected_series wrapper. The chart is rebuilt, and then the
    ''' series info and controls are reloaded, because the controls depend on the type.
    ''' </summary>
    Private Sub cmbseriestype_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbseriestype.SelectedIndexChanged
        Try
            If loading_series = True Then Exit Sub

            If (Not selected_series Is Nothing) And Not (cmbseriestype.SelectedItem Is Nothing) And Not TabLoading Then
                selected_series.SeriesType = CStr(cmbseriestype.SelectedItem)
                do_chart(False, False, True)
                Load_Series_Info()
                Load_SeriesControls()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects the type in the list and reloads the controls for the current tab. A type that is
    ''' not in the list is ignored.
    ''' </summary>
    Private Sub ChangeChartType(ByVal seriesType As String)
        'changes the chart type of graph
        Try
            If lstcharttype.Items.Contains(seriesType) Then
                lstcharttype.SelectedItem = seriesType
                Load_Controls(tc.SelectedIndex)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The scroll value is in tenths, so 25 gives a border width of 2.5. With Option Strict Off the
    ''' series is converted at run time. A series that is not a line series makes the conversion
    ''' throw, and the handler ends in the Catch without redrawing.
    ''' </summary>
    Private Sub hsbBorderWidth_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbBorderWidth.Scroll
        Try
            Dim l As LineSeries = selected_series.Series
            If Not l Is Nothing Then
                l.LineBorder.Width = hsbBorderWidth.Value / 10
            End If

            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as leaving txtMin: applies the typed minimum.
    ''' </summary>
    Private Sub commin_Click(sender As System.Object, e As System.EventArgs) Handles commin.Click
        Try
            SetMinMax(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as leaving txtMax: applies the typed maximum.
    ''' </summary>
    Private Sub commax_Click(sender As System.Object, e As System.EventArgs) Handles commax.Click
        Try
            SetMinMax(False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the Z-axis visibility on the chart settings and rebuilds the chart. This is skipped
    ''' while the series controls load.
    ''' </summary>
    Private Sub ckbPointSeries(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbPoint.CheckedChanged
        Try
            If loading_series = True Then Exit Sub
            chart.ShowZaxis = ckbPoint.Checked
            do_chart(False, False, True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadZAxis()
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the text editor for the selected label and always redraws afterwards. With no label
    ''' selected, nothing happens.
    ''' </summary>
    Private Sub btnHeaderProp_Click(sender As System.Object, e As System.EventArgs) Handles btnLbelProp.Click
        If selected_label Is Nothing Then
            Exit Sub
        End If
        selected_label.TextProps.ShowEditor()
        RefreshChart()
    End Sub


    ''' <summary>
    ''' Moves the selected series between the primary and secondary Y axis. Titles are cleared
    ''' first. Then, while any series is on the secondary axis, each series name is set as the title
    ''' of the axis it is shown on, so with several series on one axis the last one in the list wins.
    ''' </summary>
    Private Sub chkSecondAxis_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSecondAxis.CheckedChanged
        Dim s As Series
        Dim ax0 As Axis
        Dim ax As StandardAxis
        Dim ax1 As Axis
        Dim visible_flag As Boolean
        Try

            If loading_series = True Then Exit Sub
            If (Not selected_series Is Nothing) And Not (cmbseriestype.SelectedItem Is Nothing) And Not TabLoading Then
                ' The loop below writes the names of primary-axis series into ax0's title and the
                ' names of secondary-axis series into ax1's title.
                ax0 = xc.Charts(0).Axes(0)
                ax1 = xc.Charts(0).Axes(1)
                s = selected_series.Series
                If s Is Nothing Then Exit Sub

                ax0.Title = ""
                ax1.Title = ""

                If chkSecondAxis.Checked Then
                    ax = StandardAxis.SecondaryY
                    s.DisplayOnAxis(StandardAxis.PrimaryY, False)
                    s.DisplayOnAxis(StandardAxis.SecondaryY, True)
                Else
                    ax = StandardAxis.PrimaryY
                    s.DisplayOnAxis(StandardAxis.PrimaryY, True)
                    s.DisplayOnAxis(StandardAxis.SecondaryY, False)
                End If

                RefreshChart()
                visible_flag = False
                ' Reuses s for every series, because the selected series is no longer needed at
                ' this point.
                For Each s In xc.Charts(0).Series
                    If s.IsDisplayedOnAxis(StandardAxis.SecondaryY) Then visible_flag = True
                    'show axis label if axis
                    If s.IsDisplayedOnAxis(StandardAxis.PrimaryY) Then ax0.Title = s.Name
                    If s.IsDisplayedOnAxis(StandardAxis.SecondaryY) Then ax1.Title = s.Name
                Next
                ' With nothing on the secondary axis, the primary title is cleared too and the
                ' secondary axis is hidden, so a single-axis chart shows no series name as its
                ' title.
                If Not visible_flag Then ax0.Title = ""
                ax1.Visible = visible_flag
                Load_Series_Info()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub menref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menref.Click
        Try
            ChartRefresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the chart with a different set of do_chart flags from the (False, False, True) that
    ''' the series and option handlers pass.
    ''' </summary>
    Private Sub ChartRefresh()
        Try
            do_chart(True, True, False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Relies on menpanel.Checked already holding the new state when Click fires: an unchecked item
    ''' collapses the first panel.
    ''' </summary>
    Private Sub menpanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menpanel.Click
        Try
            sc.Panel1Collapsed = Not menpanel.Checked
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After the chart's own editor closes, the controls for the current tab are reloaded so they
    ''' match any changes made there.
    ''' </summary>
    Private Sub menced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menced.Click
        Try
            xc.ShowEditor()
            Load_Controls(tc.SelectedIndex)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Skipped while SetListBoxes-style filling is under way (settingListBoxes); otherwise the
    ''' chart is rebuilt with the label option.
    ''' </summary>
    Private Sub chklabelnull_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chklabelnull.CheckedChanged
        Try
            If settingListBoxes = True Then Exit Sub
            do_chart(False, False, True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The shadow is applied through the series wrapper and redrawn only outside series loading and
    ''' when a series is selected.
    ''' </summary>
    Private Sub chkshadow_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkshadow.CheckedChanged
        Try
            If loading_series = False And Not selected_series Is Nothing Then
                selected_series.set_shadow(chkshadow.Checked)
                RefreshChart()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub menlocked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menlocked.Click
        Try
            ChartLocked(menlocked.Checked)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets readOnlyChart before setControls so that the controls reflect the new state. Unlocking
    ''' reloads the query columns and list boxes and marks them as loaded; locking does nothing
    ''' further. At the end, the menu item and the "ChartLock" toolbar button are both synced,
    ''' whichever of them triggered the change.
    ''' </summary>
    Private Sub ChartLocked(ByVal lock As Boolean)
        'changes whether chart data can be updated
        Try
            Dim refrequest As Boolean = False
            readOnlyChart = lock

            Call setControls()

            If readOnlyChart = True Then
            Else
                load_cols(chart.querycols, refrequest)
                SetListBoxes()
                HaveLoadedCols = True
            End If

            menlocked.Checked = lock
            butt_setchecked(ts, "ChartLock", lock)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Only text longer than 30 characters opens the message box; shorter status text is ignored on
    ''' click.
    ''' </summary>
    Private Sub statmsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statmsg.Click
        Dim s As String
        Try
            If Len(statmsg.Text) > 30 Then
                s = statmsg.Text
                msg_box(s, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every text change recolors the status item and reruns the form layout.
    ''' </summary>
    Private Sub statmsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statmsg.TextChanged
        Try

            Call set_toolstrip_color(statmsg)
            Call do_resize()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen column name as the Z-axis column and rebuilds the chart, unless the series
    ''' controls are loading.
    ''' </summary>
    Private Sub cmbzaxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbzaxis.SelectedIndexChanged
        Try

            If loading_series = True Then Exit Sub
            chart.ZAxisColName = CStr(cmbzaxis.SelectedItem)
            do_chart(False, False, True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The combo index is used directly as the PointStyle value, so the combo items must stay in
    ''' the same order as the enumeration.
    ''' </summary>
    Private Sub cmbPointType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPointType.SelectedIndexChanged
        Try
            Dim p As PointSeries

            p = selected_series.Series
            p.PointStyle = cmbPointType.SelectedIndex
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Redraws only when ShowEditor returns True.
    ''' </summary>
    Private Sub btnPointsColor_Click(sender As System.Object, e As System.EventArgs) Handles btnPointsColor.Click
        Try
            Dim p As PointSeries

            p = selected_series.Series
            If p.PointFillEffect.ShowEditor = True Then
                RefreshChart()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Values below 2 snap to 1. The value is then divided by ten: 0 becomes 1 and gives a size of
    ''' 0.1, and 35 gives 3.5.
    ''' </summary>
    Private Sub hsbPointsSize_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbPointsSize.Scroll
        Try
            Dim p As PointSeries

            p = selected_series.Series
            If hsbPointsSize.Value < 2 Then hsbPointsSize.Value = 1
            p.Size = hsbPointsSize.Value / 10
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnPointsBorder_Click(sender As System.Object, e As System.EventArgs) Handles btnPointsBorder.Click
        Try
            Dim p As PointSeries

            p = selected_series.Series
            If p.PointBorder.ShowEditor = True Then
                RefreshChart()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Redraws only when the area fill editor returns True.
    ''' </summary>
    Private Sub btnAreaColor_Click(sender As System.Object, e As System.EventArgs) Handles btnAreaColor.Click
        Try
            Dim p As AreaSeries

            p = selected_series.Series
            If p.AreaFillEffect.ShowEditor = True Then
                RefreshChart()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same snapping as the point size, but the value is used unscaled as the depth
    ''' percent: 0 becomes 1%.
    ''' </summary>
    Private Sub hsbAreaDepth_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbAreaDepth.Scroll
        Try
            Dim a As AreaSeries
            a = selected_series.Series
            If hsbAreaDepth.Value < 2 Then hsbAreaDepth.Value = 1
            a.DepthPercent = hsbAreaDepth.Value
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Redraws only when the area border editor returns True.
    ''' </summary>
    Private Sub btnAreaBorder_Click(sender As System.Object, e As System.EventArgs) Handles btnAreaBorder.Click
        Try
            Dim p As AreaSeries

            p = selected_series.Series
            If p.AreaBorder.ShowEditor = True Then
                RefreshChart()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the check state to the area series drop lines and redraws.
    ''' </summary>
    Private Sub chkDropLines_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAreaDropLines.CheckedChanged
        Try
            Dim p As AreaSeries

            p = selected_series.Series
            p.DropLines = chkAreaDropLines.Checked
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the editor for the selected axis's label text and redraws when it returns True. With
    ''' no axis selected, nothing happens.
    ''' </summary>
    Private Sub btnYAxisText1_Click(sender As System.Object, e As System.EventArgs) Handles btnYAxisText1.Click
        Try
            If selected_axis Is Nothing Then Exit Sub
            If selected_axis.Text.ShowEditor = True Then
                RefreshChart()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the editor for the selected axis's title and redraws when it returns True. With no
    ''' axis selected, nothing happens.
    ''' </summary>
    Private Sub btnYaxisTile1_Click(sender As System.Object, e As System.EventArgs) Handles btnYaxisTitle1.Click
        Try
            If selected_axis Is Nothing Then Exit Sub
            If selected_axis.TitleText.ShowEditor = True Then
                RefreshChart()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
