' Event handlers and helpers of the chart editing form. They copy control values into the chart
' control xc (pie style, data-label and legend formats, legend layout, titles, margins and
' transparency, x-axis text layout and scaling), and most of them finish with RefreshChart or
' do_chart. Shared state ties them together: selected_series and selected_seriesL hold the series
' being edited, selected_label and selected_axis hold the current label and axis, and the
' TabLoading and loading_series flags make many handlers ignore changes while controls are being
' filled. setvars creates the AQTChart object that setcols, setControls, SetScalingMode and the
' data handlers use afterwards.
Option Strict Off
Option Explicit On
Imports aqtdbinterface

Imports Xceed.Chart.Core.ColorBase
Imports Xceed.Chart.GraphicsCore.Geometry


Imports Xceed.Grid
Imports Xceed.Chart.Utilities

Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard


Partial Friend Class dbachart
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Casts the edited series to PieSeries. For a series of another type the cast throws, the
    ''' empty Catch absorbs it, and the chart is left unchanged.
    ''' </summary>
    Private Sub cmbPieStyle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPieStyle.SelectedIndexChanged

        Try


            If selected_series Is Nothing Then Exit Sub
            If selected_series.Series Is Nothing Then Exit Sub
            Dim s As PieSeries = CType(selected_series.Series, PieSeries)
            If Not s Is Nothing Then
                ' The combo's SelectedIndex is converted straight to the library's pie style
                ' enumeration, which Option Strict Off allows. The combo items must therefore
                ' follow the order of that enumeration.
                s.PieStyle = cmbPieStyle.SelectedIndex
                Call RefreshChart()
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Opens the library's own fill-effect editor for the selected pie series and redraws
    ''' afterwards, so that edits made in the dialog are shown. A series that is not a pie series
    ''' fails the cast and nothing happens.
    ''' </summary>
    Private Sub btnPieFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            If selected_series Is Nothing Then Exit Sub
            Dim s As PieSeries = CType(selected_series.Series, PieSeries)

            If Not s Is Nothing Then
                s.PieFillEffect.ShowEditor()
                Call RefreshChart()
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Serves both label combos and rebuilds the whole format from the pair, whichever one changed.
    ''' While TabLoading is set, changes are ignored, so filling the combos from the series does not
    ''' write back into the series.
    ''' </summary>
    Private Sub cmbLabelDisplay_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLabelDisplay.SelectedIndexChanged, cmbLabelDisplay2.SelectedIndexChanged
        Try
            If TabLoading Then Exit Sub
            If Not selected_seriesL Is Nothing Then
                If Not selected_seriesL.Series Is Nothing Then
                    selected_seriesL.Series.DataLabels.Format = LabelFormat(cmbLabelDisplay, cmbLabelDisplay2)
                    Call RefreshChart()
                End If
            End If
        Catch ex As Exception
            err_msg_simple("dabchart > cmbLabelDisplay_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a library format string from two combos. The second combo's index 0 means "none". For
    ''' example, "Value" with index 0 gives "&lt;value&gt;", and "Value" with "Percent" at index 3
    ''' gives "&lt;value&gt; &lt;percent&gt;". An index below 1 also covers the case where nothing
    ''' is selected (-1). If the first combo has no selection, SelectedItem is Nothing, the ToString
    ''' call throws, and "" is returned.
    ''' </summary>
    Private Function LabelFormat(ByVal cmb1 As ComboBox, ByVal cmb2 As ComboBox) As String
        Try


            LabelFormat = ""
            If cmb2.SelectedIndex < 1 Then
                LabelFormat = String.Format("<" & cmb1.SelectedItem.ToString.ToLower() & ">")
            Else
                LabelFormat = String.Format("<" & cmb1.SelectedItem.ToString.ToLower() & "> " & "<" & cmb2.SelectedItem.ToString.ToLower() & ">")
            End If
            Return LabelFormat
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Does the reverse of LabelFormat by setting the two combos from a stored format. For example,
    ''' "&lt;label&gt; &lt;percent&gt;" goes to split_two with a space as separator, the angle
    ''' brackets are removed, and the result is cmb1 = 0 and cmb2 = 3. An empty format leaves both
    ''' combos as they are. Unknown words fall back to index 0.
    ''' </summary>
    Private Sub SetLabelFormatControls(ByVal cmb1 As ComboBox, ByVal cmb2 As ComboBox, ByVal labelFormat As String)
        Try

        Catch ex As Exception

        End Try
        If labelFormat = "" Then Exit Sub

        Try
            Dim fmt1 As String = ""
            Dim fmt2 As String = ""
            ' A format with a single token has no space. It is then used whole as the first part
            ' and the second part stays empty, which later selects "none".
            If labelFormat.Contains(" ") Then
                Call split_two(labelFormat, " ", fmt1, fmt2, True)
            Else
                fmt1 = labelFormat.Trim.ToLower
                fmt2 = ""
            End If
            fmt1 = fmt1.Replace("<", "")
            fmt1 = fmt1.Replace(">", "")
            fmt2 = fmt2.Replace("<", "")
            fmt2 = fmt2.Replace(">", "")
            'set values
            Select Case fmt1.ToLower.Trim
                ' The first combo is expected to list label, value and percent at indexes 0 to 2.
                ' The second combo lists the same words one position later, after "none" at index
                ' 0. This matches what LabelFormat reads back.
                Case "label"
                    cmb1.SelectedIndex = 0
                Case "value"
                    cmb1.SelectedIndex = 1
                Case "percent"
                    cmb1.SelectedIndex = 2
                Case Else
                    cmb1.SelectedIndex = 0
            End Select

            Select Case fmt2.ToLower.Trim
                Case ""
                    cmb2.SelectedIndex = 0
                Case "label"
                    cmb2.SelectedIndex = 1
                Case "value"
                    cmb2.SelectedIndex = 2
                Case "percent"
                    cmb2.SelectedIndex = 3
                Case Else
                    cmb2.SelectedIndex = 0
            End Select


        Catch ex As Exception

            err_msg_simple("dbachart > SetLabelFormatControls: ", ex.Message, "")

        End Try



    End Sub


    ''' <summary>
    ''' Applies the library's predefined legend placement for the chosen index. The margin scroll
    ''' bars are then loaded with the margins that the style produced. Setting a scroll bar value
    ''' outside its range throws, and the Catch reports it. The expand mode from cmbRowsCols is
    ''' applied again afterwards, so the rows/columns choice is kept after the style change.
    ''' </summary>
    Private Sub cmbLegendPlace_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLegendPlace.SelectedIndexChanged 'legend

        Try

			If TabLoading Then Exit Sub
            xc.Legends(0).SetPredefinedLegendStyle(cmbLegendPlace.SelectedIndex)
            hsbHor.Value = xc.Legends(0).HorizontalMargin
            hsbVer.Value = xc.Legends(0).VerticalMargin
            'legend details
            xc.Legends(0).Data.ExpandMode = cmbRowsCols.SelectedIndex
            Call RefreshChart()

        Catch ex As Exception

            err_msg_simple("dbachart > cmbLegendPlace_SelectedIndexChanged: ", ex.Message, "")

        End Try


    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles nudRow.ValueChanged
        Try
			If TabLoading Then Exit Sub
			' CInt rounds the decimal value from the up-down control. The row count only has an
			' effect on layout when the expand mode allows it; cmbRowsCols enables nudRow only for
			' RowsFixed.
			xc.Legends(0).Data.RowCount = CInt(nudRow.Value)
            Call RefreshChart()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has no TabLoading guard. Any change to the text, including one made by code, is written to
    ''' the legend header and causes a redraw on every keystroke.
    ''' </summary>
    Private Sub txtHeader_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHeader.TextChanged

        Try

            xc.Legends(0).Header.Text = txtHeader.Text
            Call RefreshChart()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Works like the header handler, but for the legend footer. It has no TabLoading guard either.
    ''' </summary>
    Private Sub txtFooter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFooter.TextChanged

        Try

            xc.Legends(0).Footer.Text = txtFooter.Text
            Call RefreshChart()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hsbTrans.Scroll
        Try

            ' The scroll bar value is passed as the transparency percentage of the legend
            ' backplane fill. The Scroll event fires repeatedly while the thumb is dragged, so the
            ' chart redraws continuously.
            xc.Legends(0).Backplane.FillEffect.SetTransparencyPercent(hsbTrans.Value)
            Call RefreshChart()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub hsbHor_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hsbHor.Scroll

        Try
            ' Writes the horizontal legend margin. cmbLegendPlace also reads this value back after
            ' applying a predefined style.
            xc.Legends(0).HorizontalMargin = hsbHor.Value
            Call RefreshChart()


        Catch ex As Exception

        End Try

    End Sub

    Private Sub hsbVer_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hsbVer.Scroll
        Try
            ' The vertical counterpart of hsbHor. The value is written directly as the legend's
            ' vertical margin.
            xc.Legends(0).VerticalMargin = hsbVer.Value
            Call RefreshChart()


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the form for a table or query. An explicit chartfile takes priority over the name
    ''' derived by get_chart_filename. A new AQTChart bound to xc is created here, and the other
    ''' members use it. The abort button is visible only when data comes from SQL. In view-only mode
    ''' the caption and the header/footer are not set. Otherwise an empty caption falls back to a
    ''' name derived from the query file, and then to the table name.
    ''' </summary>
    Public Overloads Sub setvars(ByVal tname As String, ByVal qname As String, ByVal sql As String, ByVal get_data_from_sql As Boolean, ByVal indb As AQTDatabase, ByVal chart_spec As String, ByVal parent_button As String, ByVal ChartCaption As String, Optional ByVal chartfile As String = "", Optional ByVal viewonly As Boolean = False)

        Try

            Me.parent_butt_id = parent_button
            If Not chartfile = "" Then
                SaveFileName = chartfile
            Else
                SaveFileName = Me.get_chart_filename(qname, tname)
            End If

            chart = New AQTChart(xc)
            chart.sql = sql
            chart.get_data_from_sql = get_data_from_sql
            chart.db = indb
            comabort.Visible = get_data_from_sql
            openexistingchart = viewonly
            If Not viewonly Then 'set chart caption
                Me.chart_caption = ChartCaption
                If chart_caption = "" Then
                    If Not qname = "" Then
                        chart_caption = file_name(file_fname(qname))

                    Else
                        chart_caption = tname
                    End If
                End If
                Call chart.AddHeaderFooter(xc, True, chart_caption)

            End If
            chartspec = chart_spec
            Call init_query_info_type(qinfo)

        Catch ex As Exception

            err_msg_simple("dbachart > setvars: ", ex.Message, "")

        End Try
    End Sub
    ''' <summary>
    ''' Loads the query result through chart.get_data and then splits the columns. The first
    ''' numgroupbycols columns go to lstlabels and the rest go to lstdata, checked. For example,
    ''' with columns A, B, C, D and numgroupbycols = 2, lstlabels holds A and B, and lstdata holds C
    ''' and D, both checked. The chart is drawn only when column information was returned.
    ''' </summary>
    Public Overloads Sub setcols(ByVal sql As String, ByVal numgroupbycols As Short)

        Try

            Dim ret As String
            chart.sql = sql
            chart.get_data_from_sql = True
            ret = chart.get_data(xc, Nothing, statmsg, comabort, Nothing, True)


            Dim cnt As Short = 0

            settingListBoxes = True

            'load lists
            lstdata.Items.Clear()
            lstlabels.Items.Clear()
            If Not chart.querycols Is Nothing Then

                For Each ci As aqtdbinterface.aqtcolinfo In chart.querycols
                    cnt = cnt + 1

                    ' cnt counts from 1. So when numgroupbycols is 0, every column becomes a data
                    ' column and lstlabels stays empty.
                    If cnt <= numgroupbycols Then
                        lstlabels.Items.Add(ci.colname)
                    Else
                        lstdata.Items.Add(ci.colname, True)
                    End If

                Next

                If lstlabels.Items.Count > 0 Then
                    lstlabels.SelectedIndex = 0
                End If
                Call do_chart(False, False, True)
            End If

        Catch ex As Exception

            err_msg_simple("dbachart > setcols: ", ex.Message, "")

        End Try

        ' The flag is reset after the Try block. This clears it even when loading fails and the
        ' Catch has reported the error.
        settingListBoxes = False
    End Sub

    ''' <summary>
    ''' Derives the default chart file path. With a query, the folder comes from file_dir of the
    ''' query and the name from file_name(file_fname(...)) with ".xcf" added; Mid starting at
    ''' position 1 keeps the whole name. With only a table, the name is lower-cased, spaces and dots
    ''' become underscores, and the file goes in opt.querydir; for example "My Table.x" gives
    ''' "my_table_x.xcf". With neither name, Exit Function returns "".
    ''' </summary>
    Private Function get_chart_filename(ByVal queryname As String, ByVal tabname As String) As String
        Try
            Dim sav_dir As String = opt.querydir.value
            Dim fname As String = ""
            Dim start As Short = 0
            get_chart_filename = ""
			If Not queryname = "" Then
				sav_dir = file_dir(queryname)
				fname = Mid(file_name(file_fname(queryname)), start + 1) & ".xcf"
			Else
				If Not tabname = "" Then
					fname = LCase(Replace(tabname, " ", "_"))
					fname = Replace(fname, ".", "_") & ".xcf"
				Else
					fname = "chart.xcf"
					Exit Function
				End If
			End If
			' remove_last_char is applied with a backslash before exactly one backslash is added
			' to join the folder and the file name.
			sav_dir = remove_last_char(sav_dir, "\")
			get_chart_filename = sav_dir & "\" & fname

		Catch ex As Exception
			Call err_msg_simple("dabchart > get_chart_filename: ", ex.Message, "")
			get_chart_filename = ""
		End Try

	End Function

	'general
	Private Sub SaveChartAsImageToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveChartAsImageToolStripMenuItem.Click
		Try
            ' Opens the chart library's image export dialog. Any failure is absorbed silently.
            xc.ImageExport.ShowDialog()
        Catch ex As Exception

		End Try
	End Sub

	Private Sub OpenChartToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopenchart.Click
		Try
            ' The caption is set after open_chart, so the title reflects the chart that was just
            ' loaded.
            Call Me.open_chart(False)
            Call Me.set_caption()


		Catch ex As Exception
			Call err_msg_simple("dbachart > OpenChartToolStripMenuItem_Click: ", ex.Message, "")
		End Try
	End Sub


    Private Sub setControls()
        Try
            Dim outtables_exist As Boolean
            ' A data source exists when there is SQL text or when xg is set. Because Or is used
            ' rather than OrElse, both conditions are always evaluated.
            outtables_exist = ((Not chart.sql = "") Or (Not xg Is Nothing))  'data from table, query or an outtable
            ' A read-only chart disables every editing control. The refresh menu also requires a
            ' data source.
            gbyData.Enabled = (Not readOnlyChart)
            gbyLabel.Enabled = (Not readOnlyChart)
            comchart.Enabled = (Not readOnlyChart)
            menref.Enabled = (Not readOnlyChart And outtables_exist)
            lstcharttype.Enabled = (Not readOnlyChart)
            cmbseriestype.Enabled = (Not readOnlyChart)
            lststacked.Enabled = (Not readOnlyChart)
            txtsource.Enabled = (Not readOnlyChart)
            cmbdbs.Enabled = (Not readOnlyChart)
            gpbData.Enabled = (Not readOnlyChart)
            gpbExc.Enabled = (Not readOnlyChart)

            ' Toolbar items are looked up by key. A key that is missing is skipped instead of
            ' raising an error.
            If Not ts.Items("charttype") Is Nothing Then ts.Items("charttype").Enabled = (Not readOnlyChart)
            If Not ts.Items("ChartRefresh") Is Nothing Then ts.Items("ChartRefresh").Enabled = (Not readOnlyChart)

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Switches the legend between Automatic and Disabled, then enables the legend groups to match.
    ''' The current chart type is passed along because the label group applies only to pie charts.
    ''' </summary>
    Private Sub chkShowLegend_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowLegend.CheckedChanged


        Try

            If TabLoading Then Exit Sub
            If chkShowLegend.Checked Then
                xc.Legends(0).Mode = LegendMode.Automatic
            Else
                xc.Legends(0).Mode = LegendMode.Disabled
            End If
            Call SetLegendControls(chkShowLegend.Checked, GetChartType())
            Call RefreshChart()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies the enabling rules. With the legend shown, layout, titles and transparency are
    ''' enabled, and labels are enabled only when stype is "pie". With the legend hidden, all four
    ''' are disabled.
    ''' </summary>
    Private Sub SetLegendControls(ByVal showLegend As Boolean, ByVal stype As String)

        Try

            If showLegend Then
                gpbLegendLayout.Enabled = True
                gpbLegendTitles.Enabled = True
                hsbTrans.Enabled = True
                If stype = "pie" Then
                    gpbLegendLabels.Enabled = True
                Else
                    gpbLegendLabels.Enabled = False
                End If
            Else
                gpbLegendLayout.Enabled = False
                gpbLegendTitles.Enabled = False
                hsbTrans.Enabled = False
                gpbLegendLabels.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtChartHead_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtChartLabel.TextChanged

        Try

            If TabLoading Then Exit Sub
            ' Without a selected label, nothing is written, but the chart is still refreshed.
            If Not selected_label Is Nothing Then
                selected_label.Text = txtChartLabel.Text
            End If
            Call RefreshChart()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkother_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkother.Click
        Try
            ' Saves the "other" exclusion choice on the chart and then rebuilds it through
            ' do_chart.
            chart.ExcludeUseOther = chkother.Checked
            Call do_chart(False, True, False)
        Catch ex As Exception
            Call err_msg_simple("chkother", ex.Message, "")
        End Try
    End Sub

    Private Sub chkdatanull_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdatanull.Click
        Try
            ' Only acts when a series is selected. It stores whether nulls are shown on that
            ' series and then rebuilds the chart.
            If Not selected_series Is Nothing Then
                selected_series.ShowNulls = chkdatanull.Checked
                Call do_chart(False, True, False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnup.Click

        Try
            Call move_lstseries_item(True)

        Catch ex As Exception
        End Try
    End Sub
    Private Sub btndown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btndown.Click
        Try
            Call move_lstseries_item(False)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reorders series by swapping SeqNo between the selected item and its neighbour, then reloads
    ''' the list with ind as the index to select. For example, moving index 2 up swaps its SeqNo
    ''' with index 1, and index 1 is then selected. Moving the first item up, the last item down, or
    ''' acting with no selection uses an index outside the list. Items() then throws, and the Catch
    ''' reports the error.
    ''' </summary>
    Private Sub move_lstseries_item(ByVal moveup As Boolean)
        Try
            'swap with item above or below
            Dim ind As Short = lstSeries.SelectedIndex
            Dim c1, c2 As AQTChartSeries
            c1 = CType(lstSeries.Items(ind), AQTChartSeries)
			If moveup Then
				ind = ind - 1
			Else
				ind = ind + 1
			End If
            c2 = CType(lstSeries.Items(ind), AQTChartSeries)
            Dim temp As Short = c1.SeqNo
            c1.SeqNo = c2.SeqNo
            c2.SeqNo = temp
            ' The old selection is cleared before the list is reloaded, so no handler keeps using
            ' the previous series object.
            selected_series = Nothing
            load_lstseries(Me.lstSeries, ind)
			Call do_chart(False, False, True)
			Call SetTbSeriesChk(GetChartType())


		Catch ex As Exception
			Call err_msg_simple("dbachart > move_lstseries_item: ", ex.Message, "")
		End Try
	End Sub

    ''' <summary>
    ''' Series selection on the labels tab. An item that is not an AQTChartSeries keeps the previous
    ''' selection, but Load_Labels still runs.
    ''' </summary>
    Private Sub lstseriesL_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstseriesL.SelectedIndexChanged
        Try
            If lstseriesL.SelectedItem Is Nothing Then Exit Sub
            If TypeOf lstseriesL.SelectedItem Is AQTChartSeries Then
                selected_seriesL = CType(lstseriesL.SelectedItem, AQTChartSeries)
            End If
            Call Load_Labels()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbRowsCols_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRowsCols.SelectedIndexChanged 'legend
        Try
            If TabLoading Then Exit Sub
            ' The combo index is converted to the legend expand mode enumeration, so the items
            ' must follow that order. The row count input is enabled only for RowsFixed.
            xc.Legends(0).Data.ExpandMode = cmbRowsCols.SelectedIndex
            If xc.Legends(0).Data.ExpandMode = LegendExpandMode.RowsFixed Then
                nudRow.Enabled = True
            Else
                nudRow.Enabled = False
            End If
            Call RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbXLabels_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbXLabels.SelectedIndexChanged

        'change x axis
        Try
            ' This handler is guarded by loading_series, not TabLoading. The index is converted to
            ' the predefined text layout enumeration.
            If loading_series Then Exit Sub
            Dim pl As PredefinedTextLayout = CType(cmbXLabels.SelectedIndex, PredefinedTextLayout)
            ' The layout is stored on the chart object only when the X axis is the one being
            ' edited. It is applied to selected_axis in every case.
            If Xaxis Then chart.PreDefinedTextLayout = cmbXLabels.SelectedIndex
            selected_axis.SetPredefinedTextLayout(pl)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub menscript_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menscript.Click

        Try
            ' The save reminder is shown once, tracked by a flag in Module1. After that, the
            ' script text is built from the current save file name and the caption taken from
            ' sbutt.
            If Not Module1.HaveDoneChartMessage Then
                MsgBox("Note: before running your Chart script, you must save the chart with File > Save Chart")
                Module1.HaveDoneChartMessage = True
            End If
            chart.saveFileName = Me.SaveFileName
            chart.ChartCaption = sbutt.Text
            Dim sc As String = chart.ToScript(xc, False)
            msg_box(sc, Me, "Chart script statement", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtlabelNum_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtlabelNum.ValueChanged

        Try
            If TabLoading Then Exit Sub
            If Not selected_seriesL Is Nothing Then
                If Not selected_seriesL.Series Is Nothing Then
                    ' The up-down value, rounded by CInt, is written to the series' data labels as
                    ' the DrawEvery setting.
                    selected_seriesL.Series.DataLabels.DrawEvery = CInt(txtlabelNum.Value)
                    Call RefreshChart()
                End If
            End If
        Catch ex As Exception
            Call err_msg_simple("dbachart > selectedindexchanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub cmbDisplay1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLegendDisplay1.SelectedIndexChanged, cmbLegendDisplay2.SelectedIndexChanged
        Try
            If TabLoading Then Exit Sub

            ' Legend formats are changed only for pie series. They use the same token builder as
            ' the data labels, with the legend display combos as input.
            If Not selected_series Is Nothing Then
                If Not selected_series.Series Is Nothing Then
                    If selected_series.SeriesType = "pie" Then
                        Dim sb As SeriesBase
                        sb = CType(selected_series.Series, SeriesBase)
                        sb.Legend.Format = LabelFormat(cmbLegendDisplay1, cmbLegendDisplay2)
                        Call RefreshChart()
                    End If
                End If
            End If
        Catch ex As Exception
            Call err_msg_simple("dabchart > cmbLabelDisplay_SelectedIndexChanged: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Has no TabLoading guard and no Try block. Every change, including one made by code, rebuilds
    ''' the chart, and any exception is passed on to the caller.
    ''' </summary>
    Private Sub chkScaling_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkScaling.CheckedChanged
        chart.ScalingSelected = chkScaling.Checked
        Call do_chart(False, False, True)
    End Sub

    Private Sub SetScalingMode()
        'whether to use scaling when appropriate (i.e. date, time, number)
        Try

            Dim axis As Axis
            axis = xc.Charts(0).Axis(StandardAxis.PrimaryX)
            ' Scaling is used only when it is checked and the chart reports that the label column
            ' allows it. Otherwise the X axis goes back to a numeric scale with the short format,
            ' and ScalingSelected is set to False.
            If chkScaling.Checked And chart.CanUseScaling() Then
                Dim col_type As String = chart.LabelColType
                ' The label column type code selects the format. "D" uses the date format with the
                ' date pattern from the options, "S" uses the simple time format, and "T" uses the
                ' detailed time format; all three call SetXScaleMode(True). "C" and "N" use the
                ' short format and call SetXScaleMode(False).
                If col_type = "D" Then
                    SetXScaleMode(True)
                    axis.ValueFormatting.Format = ValueFormat.DateFormat
                    axis.ValueFormatting.CustomFormat = opt.date_format.valueS
                ElseIf col_type = "S" Then
                    SetXScaleMode(True)
                    axis.ValueFormatting.Format = ValueFormat.SimpleTimeFormat
                ElseIf col_type = "T" Then
                    SetXScaleMode(True)
                    axis.ValueFormatting.Format = ValueFormat.DetailedTimeFormat

                ElseIf col_type = "C" OrElse col_type = "N" Then
                    axis.ValueFormatting.Format = ValueFormat.ShortFormat
                    SetXScaleMode(False)
                End If
                ' This is set even when the type code matches none of the branches. In that case
                ' the axis format is left as it was.
                chart.ScalingSelected = True
            Else
                axis.ScaleMode = AxisScaleMode.Numeric
                axis.ValueFormatting.Format = ValueFormat.ShortFormat
                chart.ScalingSelected = False
            End If


        Catch ex As Exception
            Call err_msg_simple("dbachart > chkScaling: ", ex.Message, "")
        End Try
    End Sub

End Class
