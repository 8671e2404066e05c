' Drives the chart options of the dbachart form: column list boxes, chart type, stacking,
' horizontal and 3D toggles, saving and loading chart layout files, and filling each tab's
' controls. Event handlers funnel into do_chart, which validates the selections with
' check_chart_options and applies them with set_chart_options. It then fetches data through
' chart.get_data, reloads and draws the chart, and refreshes the status text. Shared form flags
' prevent re-entry and feedback loops: drawing_chart blocks nested redraws, TabLoading stops
' redraws while Load_Controls fills controls, settingListBoxes mutes list box handlers, and
' horzChanged mutes the horizontal check box echo.
Imports Xceed.Chart
Imports Xceed.Chart.Core

Partial Class dbachart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' getdata forces a data fetch, loaddata reloads points into xc, and fullrefresh reapplies
    ''' options, fetches and redraws. For example, do_chart(False, False, True) from a list box
    ''' handler sets options, fetches (getdata Or fullrefresh), skips the reload, calls DrawChart
    ''' and then counts points with chart.NumPoints.
    ''' </summary>
    Private Sub do_chart(ByVal getdata As Boolean, ByVal loaddata As Boolean, ByVal fullrefresh As Boolean)
        If TabLoading Then Return
        If readOnlyChart Then Return
        If drawing_chart Then Return
        ' Set before the Try so a nested call from a handler fired during drawing returns at once;
        ' both the success path and the fall-through at the end clear it again.
        drawing_chart = True

        Dim mess As String
        Dim numPoints As Integer

        Try
            numPoints = 0
            mess = check_chart_options()
            ' A non-empty message hides the chart and jumps to nodata, so the message itself
            ' becomes the status text.
            If mess <> "" Then
                xc.Visible = False
                GoTo nodata
            End If
            If fullrefresh Then
                set_chart_options()
            End If

            ' Asking to reload with an empty data table would chart nothing, so a fetch is forced
            ' first.
            If loaddata And Not getdata Then
                If chart.NumRowsInDataTab = 0 Then getdata = True
            End If
            If getdata Or fullrefresh Then

                ' With no xg, the status label and comabort are handed to get_data and a wait
                ' message and cursor are shown; otherwise xg is passed in their place.
                If xg Is Nothing Then
                    statmsg.Text = "Fetching data, please wait....."
                    Cursor.Current = Cursors.WaitCursor
                    mess = chart.get_data(xc, Nothing, statmsg, comabort, Nothing, False)
                Else
                    mess = chart.get_data(xc, xg, Nothing, Nothing, Nothing, False)
                End If
                ' A fetch error is reported via nodata and the chart is left as it was.
                If mess <> "" Then GoTo nodata
                statmsg.Text = ""
            End If
            If loaddata Then
                numPoints = chart.ReloadData(xc)
            End If
            If fullrefresh Then
                chart.DrawChart(xc)
            End If
            ' Covers calls without a reload, or a reload that returned 0, by asking the chart
            ' itself for its point count.
            If numPoints = 0 Then numPoints = chart.NumPoints(xc)
            statmsg.Text = format_word("value", numPoints, False) & " charted"

            xc.Visible = True
            RefreshChart()
            ' Index 6 is the tab whose controls come from load_Data_Tab, so it is refilled to
            ' match the newly charted data.
            If tc.SelectedIndex = 6 Then
                Load_Controls(tc.SelectedIndex)
            End If
            lblmsg.Visible = False
            Cursor.Current = Cursors.Default
            ' Reset here because Exit Sub skips the shared reset after the Try.
            drawing_chart = False
            Exit Sub
' Reached only by GoTo; after showing the message it falls out of the Try to the cursor and flag
' reset below.
nodata:
            statmsg.Text = mess
            lblmsg.Visible = True
        Catch ex As Exception
            err_msg_simple("dbachart > do_chart: ", ex.Message, "")
        End Try
        Cursor.Current = Cursors.Default
        drawing_chart = False
    End Sub
    ''' <summary>
    ''' Returns the first missing selection as a message, or "" when both a checked data column and
    ''' a selected label column exist; any exception also yields "".
    ''' </summary>
    Private Function check_chart_options() As String
        Try
            If lstdata.CheckedItems.Count = 0 Then
                Return "Select a Data column"
            End If
            If lstlabels.SelectedItems.Count = 0 Then
                Return "Select a Label column"
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Copies the list box selections into the chart object: series for checked columns, label
    ''' column, stacking type and the null-label setting. Columns without a series get a new one of
    ''' the current chart type with Init set False. Errors are reported, not thrown.
    ''' </summary>
    Private Sub set_chart_options()
        Dim colname As String
        Dim ser As AQTChartSeries
        Dim stype As String
        Dim firstser As AQTChartSeries
        Try
            For Each ser In chart.chart_series
                ser.Active = False   'turn off all charts, then turn on the ones checked
            Next
            ' Taken from the chart's first series when there is one, so newly added series match
            ' the existing type.
            stype = GetChartType()
            firstser = Nothing
            For Each colname In lstdata.CheckedItems
                ser = chart.GetSeriesWithColName(colname)
                If ser Is Nothing Then
                    ser = chart.AddSeries(colname, stype)
                    ser.Init = False
                Else
                    If firstser Is Nothing Then firstser = ser
                End If
                ser.Active = True
            Next

            If lstlabels.SelectedItem IsNot Nothing Then
                chart.LabelColumnName = lstlabels.SelectedItem
            Else
                chart.LabelColumnName = ""
            End If
            ' With nothing selected the stacking type defaults to "clustered".
            If lststacked.SelectedItem Is Nothing Then
                chart.stacked_type = "clustered"
            Else
                chart.stacked_type = lststacked.SelectedItem.ToString
            End If
            chart.inc_labelnull = chklabelnull.Checked
        Catch ex As Exception
            err_msg_simple("dbachart > set_chart_options: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Applies fixed colours and legend margins; a failure, for example no legend present, is
    ''' silently ignored.
    ''' </summary>
    Private Sub set_defaults()
        Try
            xc.Background.FillEffect.Color = Color.Lavender

            sc.Panel2.BackColor = Color.WhiteSmoke
            With xc.Legends(0)
                .VerticalMargin = 10
                .HorizontalMargin = 90
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only bar and area enable gpbmult and reload the stacking list; pie, line and point leave it
    ''' disabled. While TabLoading is set, which is how Load_Controls selects the current type, only
    ''' the message label and series check box state are updated, and chart settings, series types
    ''' and the redraw are skipped.
    ''' </summary>
    Private Sub lstcharttype_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstcharttype.SelectedIndexChanged
        Dim stype As String
        Dim ser As AQTChartSeries
        Dim mess As String

        Try
            gpbmult.Enabled = False
            stype = lstcharttype.SelectedItem.ToString
            Select Case stype
                Case "bar"
                    Load_lststacked(stype)
                    gpbmult.Enabled = True
                Case "pie"
                Case "line"
                Case "area"
                    Load_lststacked(stype)
                    gpbmult.Enabled = True
                Case "point"
            End Select

            If stype = "pie" Then
                mess = ""
                ' A warning is prepended only when more than one series exists.
                If chart.chart_series.Count > 1 Then
                    mess = "For a Pie chart, only the first series will be charted." & vbCrLf & vbCrLf
                End If
                mess = mess & "By default, only the highest 10 values will be included in the Pie Chart. This can be changed on the Data tab"
                lblChartTypeMess.Text = mess
                ' Pie defaults to charting the highest 10 values; every other type switches back
                ' to charting all values.
                If Not TabLoading Then
                    chart.ChartAll = False
                    chart.ChartHighest = True
                    chart.ChartNumVals = 10
                End If
            Else
                If Not TabLoading Then
                    chart.ChartAll = True
                    chart.ChartHighest = False
                End If
                lblChartTypeMess.Text = ""
            End If
            SetTbSeriesChk(stype)
            If Not TabLoading Then
                ' Every series is switched to the new type before a full redraw so the chart stays
                ' uniform.
                For Each ser In chart.chart_series
                    ser.SeriesType = stype
                Next
                do_chart(False, False, True)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Prefers the type of the chart's first series, then the chart type list selection, and falls
    ''' back to "bar" when both are empty or an exception occurs.
    ''' </summary>
    Public Function GetChartType() As String
        Dim stype As String = ""
        Try
            If xc.Charts(0).Series.Count > 0 Then
                stype = chart.GetSeriesType(xc.Charts(0).Series(0))
            Else
                If lstcharttype.SelectedItem IsNot Nothing Then
                    stype = lstcharttype.SelectedItem.ToString
                End If
            End If
        Catch ex As Exception

        End Try
        If stype = "" Then stype = "bar"
        Return stype
    End Function
    ''' <summary>
    ''' Shared by the label and data lists; settingListBoxes is set while SetListBoxes fills them,
    ''' so programmatic changes cause no redraw.
    ''' </summary>
    Private Sub lststats_SelectedIndexChanged( _
    ByVal sender As Object, ByVal e As EventArgs) Handles lstlabels.SelectedIndexChanged, lstdata.SelectedIndexChanged

        Try
            If settingListBoxes Then Return
            reset_scale(xc.Charts(0).Axis(StandardAxis.PrimaryX))   'will get chart scale if using actual values
            do_chart(False, False, True)
            ' Updated after the redraw, once the newly chosen columns have been applied.
            chkScaling.Enabled = (chart.CanUseScaling)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Edits the selected wall's fill when one is set, otherwise the chart background, and redraws
    ''' afterwards.
    ''' </summary>
    Private Sub comcback_Click(ByVal sender As Object, ByVal e As EventArgs) Handles comcback.Click
        Try
            If selected_wall Is Nothing Then
                xc.Background.FillEffect.ShowEditor()
            Else
                selected_wall.FillEffect.ShowEditor()
            End If
            RefreshChart()
        Catch
        End Try
    End Sub
    Private Sub mensave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mensave.Click
        Try
            SaveChart()
        Catch ex As Exception
            err_msg_simple("dbachart > mensave_Click: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' A name not ending in xcf gets .xcf appended, so "sales" becomes "sales.xcf". The caption
    ''' from sbutt is stored in the chart before saving.
    ''' </summary>
    Private Sub SaveChart()
        Dim fname As String
        Try
            fname = get_save_file_name(SaveFileName, "Chart Files (*.xcf)|*.xcf", 1, "Save Chart", opt.querydir.value, True)
            If fname = "" Then Exit Sub
            If Not fname.EndsWith("xcf") Then fname += ".xcf"
            SaveFileName = fname
            chart.ChartCaption = sbutt.Text
            chart.saveFileName = SaveFileName
            chart.SaveChart(xc)
        Catch ex As Exception
            err_msg_simple("dbachart > SaveChart: ", ex.Message, "")
        End Try
    End Sub
    Private Sub menload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menload.Click
        open_chart(True)
    End Sub
    ''' <summary>
    ''' ApplyToData loads the layout onto the current data with all three load options off and
    ''' redraws. Otherwise the file is opened for viewing only. Either way the current tab's
    ''' controls and the caption are refreshed.
    ''' </summary>
    Private Sub open_chart(ByVal ApplyToData As Boolean)
        Dim fname As String
        Try
            fname = opt.querydir.value
            fname = get_open_file_name(SaveFileName, "Chart Files (*.xcf)|*.xcf", 1, "Open Chart", Nothing, "")
            If fname = "" Then Exit Sub
            ' The name must be a DL file or an existing file, otherwise nothing happens.
            If Not IsDLFile(fname) AndAlso Not fileexists(fname, True) Then Exit Sub
            If ApplyToData Then
                chart.LoadLayoutFile(xc, fname, False, False, False)
                do_chart(False, False, True)
            Else
                open_chart_for_viewing(fname)
            End If
            Load_Controls(tc.SelectedIndex)
            set_caption()
        Catch ex As Exception
            err_msg_simple("dabchart > menload: ", ex.Message, "")
        End Try
    End Sub
    Private Sub unused_load_layout_file(ByVal fname As String)
    End Sub

    ''' <summary>
    ''' The layout loads only when the file exists; the column reload and list box resync run
    ''' regardless.
    ''' </summary>
    Private Sub load_chart_file(ByVal chartfile As String, ByVal GetColInfo As Boolean, ByVal RedoListBoxes As Boolean, ByVal LoadChartInfo As Boolean, ByVal LoadSQLInfo As Boolean, ByVal SetScriptAttributes As Boolean)
        Dim has_sqlerr As Boolean

        If fileexists(chartfile, True) Then chart.LoadLayoutFile(xc, chartfile, LoadChartInfo, LoadSQLInfo, SetScriptAttributes)
        If GetColInfo Then
            ' querycols is cleared so load_cols rebuilds the column info from scratch.
            chart.querycols = Nothing
            load_cols(chart.querycols, has_sqlerr)
        End If
        If RedoListBoxes Then
            SetListBoxes()
        End If
    End Sub
    Private Sub unused_load_layout_string(ByVal inline As String, ByVal layoutdir As String, ByVal LoadCheckBoxes As Boolean)
        Dim file As String
        Dim axs As Xceed.Chart.Core.Axis
        Dim acf As Xceed.Chart.Utilities.ValueFormat
        Dim ser As AQTChartSeries
        Try
            file = chart.FromScript(inline, False)
            ' A script path without a directory is resolved against layoutdir.
            If file_dir(file) = "" Then file = layoutdir & "\" & file
            load_chart_file(file, False, True, False, False, True)
            SetListBoxes()
            If LoadCheckBoxes Then
                ' Suppresses the list box handlers while the lists are rebuilt from the loaded
                ' series.
                settingListBoxes = True
                lstdata.Items.Clear()
                For Each ser In chart.chart_series
                    lstdata.Items.Add(ser.ColName, True)
                Next
                lstlabels.Items.Clear()
                If chart.LabelColumnName <> "" Then
                    lstlabels.Items.Add(chart.LabelColumnName)
                    lstlabels.SelectedIndex = 0
                End If
                settingListBoxes = False
                axs = xc.Charts(0).Axis(StandardAxis.PrimaryX)
                acf = axs.ValueFormatting.Format
                If acf <> CType(2, Xceed.Chart.Utilities.ValueFormat) Then
                    chart.AxisDateFormat = acf
                    chart.AxisCustomFormat = axs.ValueFormatting.CustomFormat
                End If
                do_chart(True, True, False)
            End If
            Load_Controls(tc.SelectedIndex)
        Catch ex As Exception
            err_msg_simple("dbachart > load_layout_string: ", ex.Message, "")
            settingListBoxes = False
        End Try
    End Sub
    ''' <summary>
    ''' Selects the chart's label column in lstlabels, adding it when absent and non-empty. It then
    ''' checks every lstdata item whose name matches a series column. Items already checked are
    ''' never unchecked here.
    ''' </summary>
    Private Sub SetListBoxes()
        Dim i As Int16
        Dim ser As AQTChartSeries

        Try
            settingListBoxes = True
            For i = 0 To lstlabels.Items.Count - 1
                If lstlabels.Items(i) = chart.LabelColumnName Then
                    lstlabels.SetSelected(i, True)
                    ' After the first match, skips the add-and-select fallback.
                    GoTo labelset
                End If
            Next
            If chart.LabelColumnName <> "" Then
                lstlabels.Items.Add(chart.LabelColumnName)
                lstlabels.SelectedItem = chart.LabelColumnName
            End If
labelset:
            For i = 0 To lstdata.Items.Count - 1
                For Each ser In chart.chart_series
                    If lstdata.Items(i) = ser.ColName Then lstdata.SetItemChecked(i, True)
                Next
            Next
            settingListBoxes = False

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Returns while ChartHorizontal runs, because setting chkhoriz.Checked there raises this event
    ''' again.
    ''' </summary>
    Private Sub chkhoriz_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkhoriz.CheckedChanged
        Try
            If horzChanged Then Exit Sub
            ChartHorizontal(chkhoriz.Checked)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Text layouts of four axes are read before the style change and written back after it, so
    ''' each axis keeps the layout it had. The check box and toolbar button are then synced to hor.
    ''' </summary>
    Private Sub ChartHorizontal(ByVal hor As Boolean)
        Dim bot As Integer
        Dim top As Integer
        Dim lefta As Integer
        Dim righta As Integer
        Try
            horzChanged = True

            bot = chart.Get_PreDefined_TextLayout(xc.Charts(0).Axis(StandardAxis.PrimaryX))
            top = chart.Get_PreDefined_TextLayout(xc.Charts(0).Axis(StandardAxis.PrimaryY))
            lefta = chart.Get_PreDefined_TextLayout(xc.Charts(0).Axis(StandardAxis.SecondaryY))
            righta = chart.Get_PreDefined_TextLayout(xc.Charts(0).Axis(StandardAxis.Depth))

            If hor Then
                xc.Charts(0).PredefinedChartStyle = PredefinedChartStyle.HorizontalLeft
            Else
                xc.Charts(0).PredefinedChartStyle = PredefinedChartStyle.Vertical
            End If
            CType(xc.Charts(0).Axes(StandardAxis.PrimaryX), Axis).SetPredefinedTextLayout(bot)
            CType(xc.Charts(0).Axes(StandardAxis.PrimaryY), Axis).SetPredefinedTextLayout(top)
            CType(xc.Charts(0).Axes(StandardAxis.SecondaryY), Axis).SetPredefinedTextLayout(lefta)
            CType(xc.Charts(0).Axes(StandardAxis.Depth), Axis).SetPredefinedTextLayout(righta)

            chkhoriz.Checked = hor
            ' Keeps the "charthor" toolbar button in step with the check box.
            butt_setchecked(ts, "charthor", hor)
            RefreshChart()
            horzChanged = False
        Catch
        End Try
    End Sub
    Private Sub lststacked_SelectedIndexChanged( _
    ByVal sender As Object, ByVal e As EventArgs) Handles lststacked.SelectedIndexChanged
        Try
            do_chart(False, False, True)
        Catch
        End Try
    End Sub

    Private Sub chk3d_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk3d.CheckedChanged
        Try
            Chart3d(chk3d.Checked)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Setting chk3d.Checked to the value it already has raises no event, so this call cannot loop
    ''' back into itself. The current tab is reloaded because controls such as the shadow option and
    ''' the wall list depend on 3D.
    ''' </summary>
    Private Sub Chart3d(ByVal threeD As Boolean)
        Try
            chart.ThreeD(xc) = threeD
            chk3d.Checked = threeD
            butt_setchecked(ts, "chart3d", threeD)
            Load_Controls(tc.SelectedIndex)
        Catch

        End Try
    End Sub
    Private Sub tc_TabIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tc.TabIndexChanged, tc.SelectedIndexChanged
        Try
            Load_Controls(tc.SelectedIndex)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Fills the controls of one tab from the chart. TabLoading stays True throughout so handlers
    ''' fired by these assignments do not redraw or change settings. The Catch swallows errors, so
    ''' TabLoading is always cleared at the end. Indexes with no case, and tab 0 with no chart, only
    ''' toggle the flag.
    ''' </summary>
    Public Sub Load_Controls(ByVal tabindex As Int16)
        TabLoading = True
        Try
            Select Case tabindex
                Case 0
                    If chart IsNot Nothing Then chkScaling.Enabled = chart.CanUseScaling
                Case 1

                    lstcharttype.SelectedItem = GetChartType()
                    chk3d.Checked = chart.ThreeD(xc)
                    chkhoriz.Checked = (xc.Charts(0).PredefinedChartStyle = Xceed.Chart.Core.PredefinedChartStyle.HorizontalLeft)
                    lststacked.SelectedItem = chart.stacked_type
                    chkcumm.Checked = chart.Cummulative
                Case 2
                    ' Selection is cleared before the series list is refilled so no stale series
                    ' drives the controls.
                    selected_series = Nothing
                    load_lstseries(lstSeries, 0)
                    Load_ZAxis_cols()
                    Load_SeriesControls()
                Case 3
                    selected_seriesL = Nothing
                    load_lstseries(lstseriesL, 0)
                    Load_Labels()
                Case 4
                    Load_Legend()
                Case 5
                    Load_Axes()
                Case 7
                    Load_General()
                Case 6
                    load_Data_Tab()
            End Select
        Catch

        End Try
        TabLoading = False
    End Sub

    ''' <summary>
    ''' Shadow is allowed only in 2D, and the second axis option is disabled as soon as any series
    ''' is a pie.
    ''' </summary>
    Private Sub Load_SeriesControls()
        Dim ser As Xceed.Chart.Core.Series

        Try
            chkshadow.Enabled = Not chart.ThreeD(xc)
            If selected_axis IsNot Nothing Then
            End If
            chkSecondAxis.Enabled = True
            For Each ser In xc.Charts(0).Series
                If TypeOf ser Is PieSeries Then
                    chkSecondAxis.Enabled = False
                    Exit For
                End If
            Next
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' One alignment combo serves both cases: for pie series, index 0, 1 and 2 mean Center, Rim and
    ''' Spider labels; for other series they mean Center, Top and Bottom alignment. The enabled
    ''' state of the label controls follows chkShowLabel even when no series is selected.
    ''' </summary>
    Private Sub Load_Labels()
        Dim ser As Xceed.Chart.Core.Series
        Dim lmode As Xceed.Chart.Core.PieLabelMode
        Dim al As Xceed.Chart.GraphicsCore.VertAlign
        Try
            TabLoading = True
            If selected_seriesL IsNot Nothing Then
                If selected_seriesL.Series IsNot Nothing Then
                    ser = selected_seriesL.Series
                    chkShowLabel.Checked = (ser.DataLabels.Mode = Xceed.Chart.Core.DataLabelsMode.Every)
                    txtlabelNum.Value = ser.DataLabels.DrawEvery.ToString
                    SetLabelFormatControls(cmbLabelDisplay, cmbLabelDisplay2, ser.DataLabels.Format)
                    If TypeOf ser Is PieSeries Then
                        lmode = CType(ser, PieSeries).LabelMode
                        Select Case lmode
                            Case PieLabelMode.Center
                                cmbAlignment.SelectedIndex = 0
                            Case PieLabelMode.Rim
                                cmbAlignment.SelectedIndex = 1
                            Case PieLabelMode.Spider
                                cmbAlignment.SelectedIndex = 2
                        End Select
                    Else
                        al = ser.DataLabels.VertAlign
                        Select Case al
                            Case Xceed.Chart.GraphicsCore.VertAlign.Center
                                cmbAlignment.SelectedIndex = 0
                            Case Xceed.Chart.GraphicsCore.VertAlign.Top
                                cmbAlignment.SelectedIndex = 1
                            Case Xceed.Chart.GraphicsCore.VertAlign.Bottom
                                cmbAlignment.SelectedIndex = 2
                        End Select

                    End If
                End If
            End If
            If chkShowLabel.Checked Then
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
            TabLoading = False
        Catch ex As Exception
            err_msg_simple("dbachart > Load_Labels: ", ex.Message, "")
            TabLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Background and Back wall are always listed; Floor and the front, left and right walls are
    ''' added only in 3D, where the light scheme is also enabled and defaults to index 1 when unset.
    ''' </summary>
    Private Sub Load_General()
        Dim threeD As Boolean

        Try

            Load_Listheader(False)
            chklabauto.Checked = chart.autolabel
            lstback.Items.Clear()
            lstback.Items.Add("Background")
            lstback.Items.Add("Back wall")
            threeD = chart.ThreeD(xc)
            If threeD Then
                lstback.Items.Add("Floor")
                lstback.Items.Add("Front wall")
                lstback.Items.Add("Left wall")
                lstback.Items.Add("Right wall")
            End If
            cmbLightScheme.Enabled = threeD

            If threeD And cmbLightScheme.SelectedItem Is Nothing Then  'set default to light
                cmbLightScheme.SelectedIndex = 1
            End If
        Catch
        End Try
    End Sub

End Class
