' Loads a chart's saved data settings into the data tab and shows the selected series' settings in
' the series editor. It also writes changes made in the editor controls back to the Xceed chart
' series. Load_Series_Info is the hub: it stores the chosen list item in selected_series, hides
' every type panel, picks a Set*Controls method by the series' runtime type, then shows and places
' the matching panel. The style handlers change selected_series.Series and then call RefreshChart.
' The label handlers work on selected_seriesL and do nothing while TabLoading is True. Errors are
' either ignored or passed to err_msg_simple.
Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports Xceed.Chart.GraphicsCore

Partial Friend Class dbachart
    Inherits System.Windows.Forms.Form
    Public Sub load_Data_Tab()
        ' Any exception ends the load with no message, and controls set before the failure keep
        ' their new values.
        Try

            ' The stored flag picks which source option is checked: True selects optsource2 and
            ' False selects optsource1.
            Dim bget As Boolean = chart.get_data_from_sql

            If bget = True Then
                optsource2.Checked = True
            Else
                optsource1.Checked = True
            End If

            ' bget is reused here. Both source options are enabled only when xg exists and
            ' chart.sql is not empty, so with no SQL text the user cannot switch sources.
            bget = Not xg Is Nothing
            optsource1.Enabled = bget And chart.sql <> ""
            optsource2.Enabled = bget And chart.sql <> ""

            txtsource.Text = chart.sql
            ' The combo is filled first. Its text then comes from the live database's Name when
            ' chart.db is set, or from the stored dbname when it is not.
            load_cmbdbs()
            If Not chart.db Is Nothing Then
                cmbdbs.Text = chart.db.Name
            Else
                cmbdbs.Text = chart.dbname
            End If

            txtdatatime.Text = chart.DataTime

            txtnumvals.Text = chart.GetNumValues(xc).ToString

            ' Exactly one radio button ends up checked. ChartAll wins over ChartHighest, and if
            ' neither is set the rbChartOnly option is used.
            If chart.ChartAll Then
                rbChartAll.Checked = True
            ElseIf chart.ChartHighest Then
                rbChartTop.Checked = True
            Else
                rbChartOnly.Checked = True
            End If

            txtDataNum.Text = chart.ChartNumVals
            chkother.Checked = chart.ExcludeUseOther
            txtother.Text = chart.ExcludeOtherString

            ' The exclusion column combo is rebuilt from the checked data columns followed by the
            ' selected label columns, so it offers only columns currently in use.
            xgex_colname_combo.Items.Clear()
            Dim v
            For Each v In lstdata.CheckedItems
                xgex_colname_combo.Items.Add(v)
            Next
            For Each v In lstlabels.SelectedItems
                xgex_colname_combo.Items.Add(v)
            Next

            ' The grid is refilled with one row per AQTChartEx: column 0 holds the column, 1 the
            ' operator and 2 the value. EndEdit commits each new row before the next is added.
            xgex.DataRows.Clear()
            Dim e As AQTChartEx
            For Each e In chart.ExcludeVals
                With xgex.DataRows.AddNew
                    .Cells(0).Value = e.ExcludeCol
                    .Cells(1).Value = e.ExcludeOp
                    .Cells(2).Value = e.ExcludeVal
                    .EndEdit()
                End With
            Next
            ' Column widths are set only when at least one exclusion row exists.
            If xgex.DataRows.Count > 0 Then
                ModGrid.GridSetColWidth(xgex, 200)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selecting a list entry reloads the whole series editor through Load_Series_Info.
    ''' </summary>
    Private Sub lstSeries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSeries.SelectedIndexChanged
        Try

            Load_Series_Info()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the selected series and copies its settings into the editor controls. Only the panel
    ''' matching the series type is left visible, stacked below gpbseries with the apply-all button
    ''' under it.
    ''' </summary>
    Private Sub Load_Series_Info()
        Try
            Dim pnl As Panel = Nothing

            ' The flag is set before any control is touched.
            loading_series = True

            If lstSeries.SelectedItem Is Nothing Then Exit Sub
            ' Buttons follow the position in the list: with 3 items and index 2, up is enabled and
            ' down is disabled.
            btnup.Enabled = lstSeries.SelectedIndex > 0
            btndown.Enabled = lstSeries.SelectedIndex < lstSeries.Items.Count - 1

            ' selected_series changes only when the item is an AQTChartSeries; otherwise the
            ' previous selection stays in use.
            If TypeOf lstSeries.SelectedItem Is AQTChartSeries Then
                selected_series = CType(lstSeries.SelectedItem, AQTChartSeries)
            End If

            ' All five type panels are hidden first, so at most one is shown at the end.
            PnlBar.Visible = False
            pnlPie.Visible = False
            pnlLine.Visible = False
            pnlPoint.Visible = False
            pnlArea.Visible = False

            ' Apply-all needs more than one series on the first chart. The pie branch below turns
            ' it off again.
            btnapplyall.Enabled = xc.Charts(0).Series.Count > 1

            If selected_series Is Nothing Then Exit Sub
            If selected_series.Series Is Nothing Then Exit Sub

            Dim s As Series

            s = selected_series.Series

            cmbseriestype.SelectedItem = chart.GetSeriesType(s)

            txtstitle.Text = s.Name

            ' Each branch picks a panel and fills its controls. A series matching none of these
            ' types leaves pnl as Nothing, so no panel is shown.
            If TypeOf s Is BarSeries Then
                pnl = PnlBar
                Me.SetBarControls(s)
            ElseIf TypeOf s Is LineSeries Then
                pnl = pnlLine
                Me.SetLineControls(s)

            ElseIf TypeOf s Is PieSeries Then
                pnl = pnlPie
                Me.SetPieControls(s)
                btnapplyall.Enabled = False

            ElseIf TypeOf s Is AreaSeries Then
                pnl = pnlArea
                Me.SetAreaControls(s)
            ElseIf TypeOf s Is PointSeries Then
                ' The z-axis combo is set only when a column name has been stored; otherwise it
                ' keeps its current selection.
                If Not chart.ZAxisColName = "" Then
                    cmbzaxis.SelectedItem = chart.ZAxisColName
                End If
                pnl = pnlPoint
                Me.SetPointControls(s)
            End If


            ' The panel sits 5 pixels below gpbseries. For example, Top 10 and Height 100 give a
            ' panel Top of 115, and the apply-all button goes 5 pixels below the panel.
            If Not pnl Is Nothing Then
                pnl.Visible = True
                pnl.Top = gpbseries.Top + gpbseries.Height + 5
                pnl.Left = gpbseries.Left

                btnapplyall.Top = pnl.Top + pnl.Height + 5

            End If

            chkdatanull.Checked = selected_series.ShowNulls
            chkshadow.Checked = selected_series.has_shadow
            Me.SetTbSeriesChk(Me.GetChartType)
            ' The checkbox shows whether the series is currently displayed on the secondary Y
            ' axis.
            chkSecondAxis.Checked = selected_series.Series.IsDisplayedOnAxis(StandardAxis.SecondaryY)

        Catch ex As Exception

        End Try
        ' This runs after the Try completes or catches an exception. An Exit Sub inside the Try
        ' returns before reaching this line.
        loading_series = False
    End Sub
    ''' <summary>
    ''' Point depth settings are enabled only for multi-series charts.
    ''' </summary>
    Private Sub SetPointControls(ByVal point As PointSeries)
        Try
            If point Is Nothing Then Exit Sub
            If chart.IsMultiSeries(xc) Then
                gpbPoint.Enabled = True
            Else
                gpbPoint.Enabled = False
            End If
            ' The combo index is the enum's integer value, so item order in the combo has to match
            ' the enum order.
            cmbPointType.SelectedIndex = point.PointStyle
            ' Size is scaled by 10 for the integer scroll bar: a size of 2.5 becomes 25.
            hsbPointsSize.Value = CInt(point.Size * 10)


        Catch ex As Exception
            err_msg_simple("dbachart > SetPointControls: ", ex.Message, "")

        End Try
    End Sub
    ''' <summary>
    ''' Depth is enabled and loaded only for multi-series charts. Otherwise the scroll bar is
    ''' disabled and keeps whatever value it last had.
    ''' </summary>
    Private Sub SetAreaControls(ByVal area As AreaSeries)
        Try
            If area Is Nothing Then Exit Sub
            If chart.IsMultiSeries(xc) Then
                hsbAreaDepth.Enabled = True
                hsbAreaDepth.Value = area.DepthPercent
            Else
                hsbAreaDepth.Enabled = False
            End If

            chkAreaDropLines.Checked = area.DropLines

        Catch ex As Exception
            err_msg_simple("dbachart > SetAreaControls: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Style and width are always loaded. Depth is enabled and loaded only for multi-series charts.
    ''' </summary>
    Private Sub SetBarControls(ByVal bar As BarSeries)
        Try
            If bar Is Nothing Then Exit Sub
            cmbBarStyle.SelectedIndex = bar.BarStyle
            hsbBarWidth.Value = bar.WidthPercent

            If chart.IsMultiSeries(xc) Then
                hsbDepth.Enabled = True
                hsbDepth.Value = bar.DepthPercent
            Else
                hsbDepth.Enabled = False
            End If

        Catch ex As Exception
            err_msg_simple("dbachart > SetBarControls: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' There is no Nothing check here, so a missing pie raises an exception that the catch reports.
    ''' </summary>
    Private Sub SetPieControls(ByVal pie As PieSeries)
        Try
            cmbPieStyle.SelectedIndex = pie.PieStyle
            hsbRotatePie.Value = pie.BeginAngle

        Catch ex As Exception
            err_msg_simple("dbachart > SetBarControls: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Both branches load the style, depth and border width. Width is scaled by 10, so 1.5 becomes
    ''' 15. They differ only in which styles disable depth and fill.
    ''' </summary>
    Private Sub SetLineControls(ByVal line As LineSeries)
        Try
            If chart.IsMultiSeries(xc) Then
                hsbLineDepth.Enabled = True
                cmbLineStyle.Enabled = True
                cmbLineStyle.SelectedIndex = line.LineStyle
                hsbLineDepth.Value = line.DepthPercent
                hsbBorderWidth.Value = line.LineBorder.Width * 10
                btnLineFill.Enabled = True
                ' For multi-series charts only the plain Line style turns off the depth and fill
                ' controls.
                If line.LineStyle = LineSeriesStyle.Line Then
                    hsbLineDepth.Enabled = False
                    btnLineFill.Enabled = False

                End If


            Else
                cmbLineStyle.SelectedIndex = line.LineStyle
                hsbLineDepth.Value = line.DepthPercent
                hsbBorderWidth.Value = line.LineBorder.Width * 10
                hsbLineDepth.Enabled = True
                cmbLineStyle.Enabled = True
                btnLineFill.Enabled = True
                ' For single-series charts both Line and Tape turn off the depth and fill
                ' controls.
                If line.LineStyle = LineSeriesStyle.Line Or line.LineStyle = LineSeriesStyle.Tape Then
                    hsbLineDepth.Enabled = False
                    btnLineFill.Enabled = False

                End If
            End If

            chkShowPoints.Checked = line.Markers.Visible
            cmbPointStyle.SelectedIndex = line.Markers.Style
            ' Marker height is scaled by 20, the inverse of hsbPointStyle_Scroll: a height of 1.5
            ' becomes 30.
            hsbPointStyle.Value = CInt(line.Markers.Height * 20)


            ' Because cmbLineStyle_SelectedIndexChanged calls this method and then refreshes, a
            ' style change redraws the chart twice.
            RefreshChart()

        Catch ex As Exception
            err_msg_simple("dbachart > SetBarControls: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the label controls to defaults: labels shown, alignment index 1 (Center, or Rim for
    ''' pies), label number 1 and display choice 0. Setting these raises the controls' change
    ''' events, and the label handlers return early while TabLoading is True.
    ''' </summary>
    Private Sub SetLabels()
        Try
            chkShowLabel.Checked = True
            cmbAlignment.Enabled = True
            cmbAlignment.SelectedIndex = 1
            txtlabelNum.Enabled = True
            txtlabelNum.Text = 1
            cmbLabelDisplay.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Makes sure a display choice exists, defaulting to index 0. It then reruns the display and
    ''' show-label handlers directly so the series labels match the controls.
    ''' </summary>
    Private Sub DisplayLabels()
        Try

            cmbLabelDisplay.Enabled = True
            If cmbLabelDisplay.SelectedIndex = -1 Then
                cmbLabelDisplay.SelectedIndex = 0
                cmbLabelDisplay_SelectedIndexChanged(Nothing, Nothing)
            Else
                cmbLabelDisplay_SelectedIndexChanged(Nothing, Nothing)
            End If
            chkShowLabel_CheckedChanged(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The title is stored on the wrapper even when it has no series. The series Name and the chart
    ''' are updated only when a series exists.
    ''' </summary>
    Private Sub txtstitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtstitle.TextChanged
        Try
            If Not selected_series Is Nothing Then
                selected_series.SeriesTitle = txtstitle.Text
                If Not selected_series.Series Is Nothing Then
                    selected_series.Series.Name = txtstitle.Text
                    RefreshChart()
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The editor is chosen by the wrapper's SeriesType string rather than the runtime type. "pie"
    ''' opens nothing but still refreshes, and a type mismatch throws and is ignored.
    ''' </summary>
    Private Sub comscolor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            If Not selected_series Is Nothing Then
                If Not selected_series.Series Is Nothing Then
                    Select Case selected_series.SeriesType
                        Case "bar"

                            Dim b As BarSeries = selected_series.Series
                            b.BarFillEffect.ShowEditor()
                        Case "line"
                            Dim line As LineSeries = selected_series.Series
                            line.LineFillEffect.ShowEditor()
                        Case "pie"
                    End Select
                    RefreshChart()
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Index 0, 1 and 2 map to Top, Center and Bottom. This acts on selected_seriesL, the labels
    ''' selection, not on selected_series.
    ''' </summary>
    Private Sub cmbAlignment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAlignment.SelectedIndexChanged

        Try
            Dim pie As PieSeries
            Dim align As Xceed.Chart.GraphicsCore.VertAlign
            If TabLoading = True Then Exit Sub
            Select Case cmbAlignment.SelectedIndex
                Case 0
                    align = VertAlign.Top
                Case 1
                    align = VertAlign.Center
                Case 2
                    align = VertAlign.Bottom
            End Select


            If Not selected_seriesL Is Nothing Then
                If Not selected_seriesL.Series Is Nothing Then
                    Select Case selected_seriesL.SeriesType
                        ' For pies the same index sets the label mode instead: 0 Spider, 1 Rim, 2
                        ' Center.
                        Case "pie"

                            pie = selected_seriesL.Series
                            Select Case cmbAlignment.SelectedIndex
                                Case 0
                                    pie.LabelMode = PieLabelMode.Spider
                                Case 1
                                    pie.LabelMode = PieLabelMode.Rim

                                Case 2
                                    pie.LabelMode = PieLabelMode.Center
                            End Select
                        Case Else
                            selected_seriesL.Series.DataLabels.VertAlign = align
                    End Select
                    RefreshChart()
                End If
            End If

        Catch ex As Exception
            err_msg_simple("dbachart > selectedindexchanged: ", ex.Message, "")

        End Try

    End Sub

    ''' <summary>
    ''' The index is written back as the BarStyle enum value, mirroring SetBarControls. A series
    ''' that is not a bar fails the implicit cast, and the exception is ignored.
    ''' </summary>
    Private Sub cmbBarStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBarStyle.SelectedIndexChanged
        Try

            If selected_series Is Nothing Then Exit Sub
            Dim bar As BarSeries = selected_series.Series
            If Not bar Is Nothing Then
                bar.BarStyle = cmbBarStyle.SelectedIndex
            End If
            RefreshChart()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnBarFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarFill.Click

        Try
            If selected_series Is Nothing Then Exit Sub
            Dim bar As BarSeries = selected_series.Series
            If Not bar Is Nothing Then
                bar.BarFillEffect.ShowEditor()
            End If
            RefreshChart()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnBarBorder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarBorder.Click
        Try
            If selected_series Is Nothing Then Exit Sub
            Dim b As BarSeries = selected_series.Series
            If Not b Is Nothing Then
                b.BarBorder.ShowEditor()
            End If
            RefreshChart()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub hsbBarWidth_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbBarWidth.Scroll
        Try
            If selected_series Is Nothing Then Exit Sub
            Dim bar As BarSeries = selected_series.Series
            If Not bar Is Nothing Then
                bar.WidthPercent = hsbBarWidth.Value
            End If

            RefreshChart()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmbLineStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLineStyle.SelectedIndexChanged

        Try

            If selected_series Is Nothing Then Exit Sub
            ' There is no Nothing check before line is used below; a missing line series throws
            ' into the empty catch.
            Dim line As LineSeries = selected_series.Series

            Select Case cmbLineStyle.SelectedIndex
                Case 0
                    line.LineStyle = LineSeriesStyle.Line
                    line.DepthPercent = 0
                Case 1
                    line.LineStyle = LineSeriesStyle.Tape
                    line.DepthPercent = 50

                Case 2
                    line.LineStyle = LineSeriesStyle.Tube
                    line.DepthPercent = 10
                Case 3
                    line.LineStyle = LineSeriesStyle.Ellipsoid
                    line.DepthPercent = 10


            End Select

            SetLineControls(line)
            RefreshChart()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnLineFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLineFill.Click

        Try
            If selected_series Is Nothing Then Exit Sub
            Dim line As LineSeries = selected_series.Series
            If Not line Is Nothing Then
                line.LineFillEffect.ShowEditor()
            End If
            RefreshChart()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub hsbLineDepth_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbLineDepth.Scroll
        Try
            If selected_series Is Nothing Then Exit Sub
            Dim line As LineSeries = selected_series.Series
            If Not line Is Nothing Then
                ' Depth is kept at 1 or more, so a slider value of 0 sets 1.
                If hsbLineDepth.Value < 1 Then
                    line.DepthPercent = 1
                Else
                    line.DepthPercent = hsbLineDepth.Value
                End If

            End If

            RefreshChart()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Edits the line markers' fill. The chart redraws only when ShowEditor returns True.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPointcolor.Click
        Try
            If selected_series Is Nothing Then Exit Sub
            Dim line As LineSeries = selected_series.Series
            If Not line Is Nothing Then
                If line.Markers.FillEffect.ShowEditor = True Then
                    RefreshChart()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Edits the line markers' border. The chart redraws only when ShowEditor returns True.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPointBorder.Click
        Try
            If selected_series Is Nothing Then Exit Sub
            Dim line As LineSeries = selected_series.Series
            If Not line Is Nothing Then
                If line.Markers.Border.ShowEditor = True Then
                    RefreshChart()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub hsbPointStyle_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbPointStyle.Scroll
        Try
            If selected_series Is Nothing Then Exit Sub
            Dim line As LineSeries = selected_series.Series
            If Not line Is Nothing Then
                ' Dividing by 20 reverses the scaling in SetLineControls. A slider value of 45
                ' gives markers 2.25 wide and 2.25 high, so markers always stay square.
                line.Markers.Height = hsbPointStyle.Value / 20
                line.Markers.Width = hsbPointStyle.Value / 20

            End If
            RefreshChart()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmbPointStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPointStyle.SelectedIndexChanged

        Try
            If selected_series Is Nothing Then Exit Sub
            Dim line As LineSeries = selected_series.Series
            If Not line Is Nothing Then
                ' The combo index is used directly as the marker style enum value.
                line.Markers.Style = cmbPointStyle.SelectedIndex
            End If
            RefreshChart()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub chkShowPoints_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowPoints.CheckedChanged

        Try
            If selected_series Is Nothing Then Exit Sub
            Dim line As LineSeries = selected_series.Series
            If Not line Is Nothing Then
                line.Markers.Visible = chkShowPoints.Checked
            End If
            ' The four marker controls follow the checkbox, so they can only be edited while
            ' markers are visible.
            btnPointBorder.Enabled = chkShowPoints.Checked
            btnPointcolor.Enabled = chkShowPoints.Checked
            hsbPointStyle.Enabled = chkShowPoints.Checked
            cmbPointStyle.Enabled = chkShowPoints.Checked

            RefreshChart()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub hsbDepth_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbDepth.Scroll
        Try
            If selected_series Is Nothing Then Exit Sub
            Dim bar As BarSeries = selected_series.Series

            If Not bar Is Nothing Then
                ' Bar depth comes straight from the slider, with no lower limit, unlike the line
                ' depth handler.
                bar.DepthPercent = hsbDepth.Value
            End If

            RefreshChart()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Edits the line border and redraws only when ShowEditor returns True.
    ''' </summary>
    Private Sub btnBorder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorder.Click
        Try
            If selected_series Is Nothing Then Exit Sub
            Dim line As LineSeries = selected_series.Series
            If Not line Is Nothing Then
                If line.LineBorder.ShowEditor = True Then
                    RefreshChart()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns data labels on or off for the labels-tab series. When turned on, it also reapplies the
    ''' display choice through cmbLabelDisplay_SelectedIndexChanged.
    ''' </summary>
    Private Sub chkShowLabel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowLabel.CheckedChanged

        Try
            If TabLoading = True Then Exit Sub

            Dim alldata As Boolean = True
            If Not selected_seriesL Is Nothing Then
                Dim s As Series = selected_seriesL.Series
                If Not s Is Nothing Then
                    If chkShowLabel.Checked = True Then
                        s.DataLabels.Mode = DataLabelsMode.Every
                        cmbLabelDisplay_SelectedIndexChanged(Nothing, Nothing)
                    Else
                        s.DataLabels.Mode = DataLabelsMode.None
                    End If
                    RefreshChart()
                End If
            End If

            ' The dependent label controls are enabled or disabled even when no series is
            ' selected.
            If chkShowLabel.Checked = True Then
                cmbAlignment.Enabled = True
                txtlabelNum.Enabled = True
                cmbLabelDisplay.Enabled = True
                cmbLabelDisplay2.Enabled = True
            Else
                cmbAlignment.Enabled = False
                txtlabelNum.Enabled = False
                cmbLabelDisplay.Enabled = False
                cmbLabelDisplay2.Enabled = False
            End If

        Catch ex As Exception
            err_msg_simple("dbachart > chkShowLabel_CheckedChanged: ", ex.Message, "")
        End Try

    End Sub
End Class
