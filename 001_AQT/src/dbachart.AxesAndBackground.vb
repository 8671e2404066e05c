' Provides the event handlers and helpers for the chart form's axis, wall, header/footer label,
' toolbar and caption settings. Choosing an axis sets the shared fields selected_axis,
' selected_axis_type and Xaxis. Load_Axis_Info then copies that axis's title offset, scale bounds,
' tick mode and grid flag into the controls while TabLoading is True, so chkgridmaj_CheckedChanged
' does not write those values back. The edit handlers write control values into the selected axis,
' wall or label and then call RefreshChart. Choosing a wall or label sets selected_wall or
' selected_label, and the handlers that use them check for Nothing first.
#Region "Imports"
Imports Xceed.Chart.Standard
Imports Xceed.Grid
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Syncfusion.Windows.Forms.Edit
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
#End Region

Partial Friend Class dbachart
	Inherits System.Windows.Forms.Form
#Region "controls"
    ''' <summary>
    ''' The first character of the list item picks the axis: X is primary X, Y is primary Y, S is
    ''' secondary Y and Z is depth. Any other letter falls back to primary Y. Exceptions are
    ''' swallowed, so a failure part way through leaves the earlier fields already updated.
    ''' </summary>
    Private Sub lstAxes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAxes.SelectedIndexChanged
        Try
            selected_axis_type = Microsoft.VisualBasic.Left(lstAxes.SelectedItem, 1)
            Select Case selected_axis_type
                Case "X"
                    selected_axis = xc.Charts(0).Axis(Xceed.Chart.Core.StandardAxis.PrimaryX)
                Case "Y"
                    selected_axis = xc.Charts(0).Axis(Xceed.Chart.Core.StandardAxis.PrimaryY)
                Case "S"
                    selected_axis = xc.Charts(0).Axis(Xceed.Chart.Core.StandardAxis.SecondaryY)
                Case "Z"
                    selected_axis = xc.Charts(0).Axis(Xceed.Chart.Core.StandardAxis.Depth)
                Case Else 'shouldn't happen
                    selected_axis = xc.Charts(0).Axis(Xceed.Chart.Core.StandardAxis.PrimaryY)
            End Select
            ' Xaxis comes from the list position, not the letter, so only the first entry counts
            ' as the X axis for the scaling rules below.
            Xaxis = lstAxes.SelectedIndex = 0
            cmbXLabels.SelectedIndex = chart.Get_PreDefined_TextLayout(selected_axis)

            Load_Axis_Info()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the axis controls from selected_axis. TabLoading stays True for the whole load so that
    ''' handlers which check it ignore the control changes made here.
    ''' </summary>
    Private Sub Load_Axis_Info()

        Try
            TabLoading = True
            With selected_axis
                Dim ax_val_type As String = ""
                DateAxis = False

                txtaxistit.Text = selected_axis.Title

                ' Bottom titles use the Y offset and right titles use the X offset. Left titles
                ' use a negative X offset, so the scrollbar holds its magnitude: an Offset.X of
                ' -30 shows as 30 when 30 is within the bar's range. An out-of-range offset is
                ' reset to the bar's minimum and written back, so loading can change the chart.
                ' Top titles leave the bar unchanged here.
                Select Case selected_axis.PredefinedPosition
                    Case Xceed.Chart.Core.AxisPredefinedPosition.Bottom
                        If selected_axis.TitleText.Offset.Y < hsbtitlepos.Minimum Or selected_axis.TitleText.Offset.Y > hsbtitlepos.Maximum Then
                            hsbtitlepos.Value = hsbtitlepos.Minimum
                            selected_axis.TitleText.Offset = New Point(selected_axis.TitleText.Offset.X, hsbtitlepos.Value)
                        Else
                            hsbtitlepos.Value = selected_axis.TitleText.Offset.Y
                        End If
                    Case Xceed.Chart.Core.AxisPredefinedPosition.Left
                        If Math.Abs(selected_axis.TitleText.Offset.X) < hsbtitlepos.Minimum Or Math.Abs(selected_axis.TitleText.Offset.X) > hsbtitlepos.Maximum Then
                            hsbtitlepos.Value = hsbtitlepos.Minimum
                            selected_axis.TitleText.Offset = New Point((Math.Abs(hsbtitlepos.Value)) * -1, selected_axis.TitleText.Offset.Y)
                        Else
                            hsbtitlepos.Value = Math.Abs(selected_axis.TitleText.Offset.X)
                        End If
                    Case Xceed.Chart.Core.AxisPredefinedPosition.Right
                        If selected_axis.TitleText.Offset.X < hsbtitlepos.Minimum Or selected_axis.TitleText.Offset.X > hsbtitlepos.Maximum Then
                            hsbtitlepos.Value = hsbtitlepos.Minimum
                            selected_axis.TitleText.Offset = New Point(hsbtitlepos.Value, selected_axis.TitleText.Offset.Y)
                        Else
                            hsbtitlepos.Value = selected_axis.TitleText.Offset.X
                        End If

                End Select
                ' ax_val_type starts as "Date" and is only ever replaced with "Time" or
                ' "Timestamp", so btnMin always gets a "Select ..." caption. A date axis needs
                ' scaling checked and the X entry selected, plus a LabelColType of D, T or S. Any
                ' other type falls back to numeric handling.
                ax_val_type = "Date"
                If chkScaling.Checked And Xaxis Then
                    gpbAxesScaling.Enabled = True
                    setScalingControls(True)
                    DateAxis = True
                    Select Case chart.LabelColType
                        Case "D"
                            ckbMonthStep.Enabled = True
                            cmbDateFormat.Enabled = True
                        Case "T"
                            ax_val_type = "Time"
                            ckbMonthStep.Enabled = False
                            cmbDateFormat.Enabled = False
                        Case "S"
                            ax_val_type = "Timestamp"
                            ckbMonthStep.Enabled = True
                            cmbDateFormat.Enabled = True
                        Case Else
                            DateAxis = False
                            ckbMonthStep.Enabled = False
                            cmbDateFormat.Enabled = False
                    End Select
                Else
                    gpbAxesScaling.Enabled = True
                    setScalingControls(False)
                End If
                If ax_val_type <> "" Then btnMin.Text = "Select " + ax_val_type
                btnMax.Text = btnMin.Text
                btnMin.Enabled = DateAxis
                btnMax.Enabled = DateAxis
                gbyScaleDate.Enabled = DateAxis
                ' DateTimeScale Min and Max are OLE automation date numbers. A value of 0 is
                ' treated as unset and shown as empty text instead of being converted.
                If DateAxis = True Then
                    ckbMin.Checked = selected_axis.DateTimeScale.AutoMin
                    ckbMax.Checked = selected_axis.DateTimeScale.AutoMax
                    ckbMonthStep.Checked = selected_axis.DateTimeScale.MajorTickMode = Xceed.Chart.Core.MajorTickModeDateTime.Month
                    If selected_axis.DateTimeScale.Max <> 0 Then
                        txtMax.Text = DateTime.FromOADate(selected_axis.DateTimeScale.Max).ToString
                    Else
                        txtMax.Text = ""
                    End If
                    If selected_axis.DateTimeScale.Min <> 0 Then
                        txtMin.Text = DateTime.FromOADate(selected_axis.DateTimeScale.Min).ToString
                    Else
                        txtMin.Text = ""
                    End If
                    ' Clamps the axis values into the NumericUpDown ranges, because assigning an
                    ' out-of-range Value throws. A MonthsStep below the control's Minimum is shown
                    ' as that Minimum.
                    txtMonthStep.Value = Math.Min(Math.Max(CDec(selected_axis.DateTimeScale.MonthsStep), CDec(txtMonthStep.Minimum)), CDec(txtMonthStep.Maximum))
                    txtTickCount.Value = Math.Min(Math.Max(CDec(selected_axis.DateTimeScale.MaxTickCount), CDec(txtTickCount.Minimum)), CDec(txtTickCount.Maximum))
                    ' Only three value formats map to combo entries 0 to 2. Any other format shows
                    ' entry 0 but does not change the axis format.
                    Select Case selected_axis.ValueFormatting.Format
                        Case Xceed.Chart.Utilities.ValueFormat.DateShortMonthAndMeridian
                            cmbDateFormat.SelectedIndex = 0
                        Case Xceed.Chart.Utilities.ValueFormat.DateDayOfWeekAndMeridian
                            cmbDateFormat.SelectedIndex = 1
                        Case Xceed.Chart.Utilities.ValueFormat.TimeDayOfWeekAndMeridian
                            cmbDateFormat.SelectedIndex = 2
                        Case Else
                            cmbDateFormat.SelectedIndex = 0
                    End Select
                    ' Runs the month-step change logic directly, because CheckedChanged does not
                    ' fire when loading leaves the check state unchanged.
                    ckbMonthStep_CheckedChanged(Nothing, Nothing)
                Else
                    ckbMin.Checked = selected_axis.NumericScale.AutoMin
                    ckbMax.Checked = selected_axis.NumericScale.AutoMax
                    txtMax.Text = selected_axis.NumericScale.Max.ToString
                    txtMin.Text = selected_axis.NumericScale.Min.ToString
                    ' CustomStep mode selects rblab2 and every other mode selects rblab1.
                    ' txtTickEvery is always filled with CustomStep, even when it is not in use.
                    If selected_axis.NumericScale.MajorTickMode = Xceed.Chart.Core.MajorTickModeNumeric.CustomStep Then
                        rblab2.Checked = True
                    Else
                        rblab1.Checked = True
                    End If
                    txtTickEvery.Text = selected_axis.NumericScale.CustomStep
                End If

                ' Non-X axes always get the full scaling group, which overrides the state set
                ' earlier in this method.
                If Xaxis = False Then
                    gpbAxesScaling.Enabled = True
                    setScalingControls(True)
                End If


                ' The depth axis shows its major grid on the floor wall and all other axes use the
                ' left wall. chkgridmaj_CheckedChanged uses the same pairing when it writes back.
                If selected_axis_type = "Z" Then
                    chkgridmaj.Checked = selected_axis.GetMajorShowAtWall(Xceed.Chart.Core.ChartWallType.Floor)
                Else
                    chkgridmaj.Checked = selected_axis.GetMajorShowAtWall(Xceed.Chart.Core.ChartWallType.Left)
                End If
                ' Re-applies the date-only state of the min/max buttons after setScalingControls
                ' may have enabled every control in the scaling group.
                btnMax.Enabled = DateAxis
                btnMin.Enabled = DateAxis
                ' Runs the auto-min and auto-max change logic so that the text boxes follow the
                ' loaded check states, even when the checks did not change.
                ckbMin_CheckedChanged(Nothing, Nothing)
                ckbMax_CheckedChanged(Nothing, Nothing)

            End With

        Catch ex As Exception

        End Try
        ' Cleared outside the Try, so user edits are written back again even if loading failed.
        TabLoading = False
    End Sub

    ''' <summary>
    ''' Enables or disables every control in the scaling group, then always re-enables the tick
    ''' count box, the label-frequency button and rblab1. With scaling selected or on a non-X axis,
    ''' rblab1 means tick count and loads MaxTickCount from the current scale mode. Otherwise it
    ''' means label frequency and loads the dimension scale's points between labels.
    ''' btnLabelFreq_Click branches the same way.
    ''' </summary>
    Private Sub setScalingControls(ByVal scaling As Boolean)
        Dim c As Control
        Try
            For Each c In gpbAxesScaling.Controls
                c.Enabled = scaling
            Next
            txtTickCount.Enabled = True
            btnLabelFreq.Enabled = True
            rblab1.Enabled = True
            If Not selected_axis Is Nothing Then
                If chart.ScalingSelected Or Xaxis = False Then
                    rblab1.Text = "Tick count"
                    Select Case selected_axis.ScaleMode
                        Case Xceed.Chart.Core.AxisScaleMode.DateTime
                            ' The string is converted implicitly to the control's Decimal Value. A
                            ' value outside the control's range throws and is reported through
                            ' err_msg_simple.
                            txtTickCount.Value = selected_axis.DateTimeScale.MaxTickCount.ToString
                        Case Xceed.Chart.Core.AxisScaleMode.Numeric
                            txtTickCount.Value = selected_axis.NumericScale.MaxTickCount.ToString

                    End Select
                Else
                    rblab1.Text = "Label frequency"
                    If selected_axis.ScaleMode = Xceed.Chart.Core.AxisScaleMode.Dimension Then txtTickCount.Value = selected_axis.DimensionScale.NumberOfDataPointsBetweenLabels.ToString
                End If
            End If
        Catch ex As Exception
            Module1.err_msg_simple("dbachart > setScalingControls: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and also when Load_Axis_Info sets the text, so loading an axis
    ''' writes its own title back and redraws.
    ''' </summary>
    Private Sub txtaxistit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaxistit.TextChanged
        Try
            selected_axis.Title = txtaxistit.Text
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub menprint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menprint.Click
        PrintChart()
    End Sub

    Private Sub PrintChart()
        xc.PrintManager.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only user scrolling raises this event, not the Value assignments in Load_Axis_Info. Left
    ''' titles are negated so the bar moves them further left, and Top titles take a positive X
    ''' offset like Right titles.
    ''' </summary>
    Private Sub hsbtitlepos_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbtitlepos.Scroll
        Try
            With selected_axis
                Select Case selected_axis.PredefinedPosition
                    Case Xceed.Chart.Core.AxisPredefinedPosition.Bottom
                        .TitleText.Offset = New Point(.TitleText.Offset.X, hsbtitlepos.Value)
                    Case Xceed.Chart.Core.AxisPredefinedPosition.Left
                        .TitleText.Offset = New Point(hsbtitlepos.Value * -1, .TitleText.Offset.Y)
                    Case Xceed.Chart.Core.AxisPredefinedPosition.Right
                        .TitleText.Offset = New Point(hsbtitlepos.Value, .TitleText.Offset.Y)
                    Case Xceed.Chart.Core.AxisPredefinedPosition.Top
                        .TitleText.Offset = New Point(hsbtitlepos.Value, .TitleText.Offset.Y)
                End Select
                RefreshChart()
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub sc_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles sc.SplitterMoved

    End Sub



    ''' <summary>
    ''' Entry 0 means no wall: selected_wall is cleared and the visibility check is disabled.
    ''' Entries 1 to 5 map to the left, top, right, floor and back walls. Any other index keeps the
    ''' previous selected_wall. Setting chkwallvis.Checked can fire its handler, which writes the
    ''' same value and redraws.
    ''' </summary>
    Private Sub lstback_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstback.SelectedIndexChanged
        chkwallvis.Enabled = True
        Select Case lstback.SelectedIndex
            Case 0
                selected_wall = Nothing
                chkwallvis.Enabled = False
            Case 1
                selected_wall = xc.Charts(0).Wall(Xceed.Chart.Core.ChartWallType.Left)
            Case 2
                selected_wall = xc.Charts(0).Wall(Xceed.Chart.Core.ChartWallType.Top)
            Case 3
                selected_wall = xc.Charts(0).Wall(Xceed.Chart.Core.ChartWallType.Right)
            Case 4
                selected_wall = xc.Charts(0).Wall(Xceed.Chart.Core.ChartWallType.Floor)
            Case 5
                selected_wall = xc.Charts(0).Wall(Xceed.Chart.Core.ChartWallType.Back)

        End Select
        If Not selected_wall Is Nothing Then chkwallvis.Checked = selected_wall.Visible
        btnwallbord.Enabled = Not selected_wall Is Nothing
    End Sub

    Private Sub chkwallvis_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkwallvis.CheckedChanged
        If Not selected_wall Is Nothing Then
            selected_wall.Visible = chkwallvis.Checked
            RefreshChart()
        End If
    End Sub


    ''' <summary>
    ''' Opens the library's border editor for the selected wall. The chart is redrawn even when no
    ''' wall is selected.
    ''' </summary>
    Private Sub btnwallbord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnwallbord.Click
        Try
            If Not selected_wall Is Nothing Then selected_wall.Border.ShowEditor()
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
#End Region

#Region "labels"


#End Region

    ''' <summary>
    ''' Puts both the numeric and the date scale back on automatic bounds with 0 limits. 0 matches
    ''' the unset value that Load_Axis_Info shows as empty date text.
    ''' </summary>
    Private Sub reset_scale(ByVal axis As Xceed.Chart.Core.Axis)

        axis.NumericScale.AutoMax = True
        axis.NumericScale.AutoMin = True
        axis.NumericScale.Min = 0
        axis.NumericScale.Max = 0
        axis.DateTimeScale.AutoMax = True
        axis.DateTimeScale.AutoMin = True
        axis.DateTimeScale.Min = 0
        axis.DateTimeScale.Max = 0

    End Sub

    ''' <summary>
    ''' Copies the selected series' shadow and properties onto every active series, including
    ''' itself. With no selected series the Exit Sub also skips the redraw, while an error in the
    ''' loop still reaches RefreshChart.
    ''' </summary>
    Private Sub btnapplyall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnapplyall.Click
        Try
            If selected_series Is Nothing Then Exit Sub

            Dim ser As AQTChartSeries
            For Each ser In chart.chart_series_active
                ser.set_shadow(selected_series.has_shadow())
                chart.CopyProperties(selected_series.Series, ser.Series)
            Next
        Catch ex As Exception

        End Try

        RefreshChart()

    End Sub

    ''' <summary>
    ''' Re-parses the query info only when its SQL differs from the chart's. The caption priority is
    ''' the chart's own caption, then the query caption, then the header/footer text, then "Chart".
    ''' The short caption falls back to the full caption when empty.
    ''' </summary>
    Private Sub set_caption()
        Dim result As String = ""
        Dim shortcaption As String = ""

        If Not qinfo.sql = chart.sql Then
            Module1.splitsql_queryinfo(db, chart.sql, qinfo, False, False)
        End If

        If Not chart.ChartCaption = "" Then
            result = chart.ChartCaption
        Else
            result = Module1.get_query_caption(db, qinfo, "", 0, shortcaption)
        End If

        If result = "" Then result = chart.GetHeaderFooterText(xc, True)

        If result = "" Then result = "Chart"

        If shortcaption = "" Then shortcaption = result

        ' The window title reads "Charting - caption" with the database name appended when a
        ' database is set. The MDI button gets the short caption and the full title as its
        ' tooltip.
        Dim capt As String = "Charting - " & result
        If Not db Is Nothing Then capt = capt & " - " & db.Name
        Me.Text = capt
        If Not sbutt Is Nothing Then
            My.Forms.dbamdi.set_button_caption(sbutt, shortcaption, False)
            sbutt.ToolTipText = Me.Text
        End If
    End Sub
#Region "Toolbar"

    ''' <summary>
    ''' Copies every item of the data column list into the Z axis combo and then selects the chart's
    ''' stored Z axis column.
    ''' </summary>
    Private Sub Load_ZAxis_cols()
        Try
            Dim it As Object
            cmbzaxis.Items.Clear()
            For Each it In lstdata.Items
                cmbzaxis.Items.Add(it)
            Next
            cmbzaxis.SelectedItem = chart.ZAxisColName

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Skipped during Load_Axis_Info so that loading the checkbox does not write the same grid flag
    ''' back and redraw.
    ''' </summary>
    Private Sub chkgridmaj_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkgridmaj.CheckedChanged
        Try
            If TabLoading Then Exit Sub
            'only care if changed by user on window
            If selected_axis_type = "Z" Then
                selected_axis.SetMajorShowAtWall(Xceed.Chart.Core.ChartWallType.Floor, chkgridmaj.Checked)
            Else
                selected_axis.SetMajorShowAtWall(Xceed.Chart.Core.ChartWallType.Left, chkgridmaj.Checked)
            End If
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns the help text describing how rows, data columns and the label column become chart
    ''' points.
    ''' </summary>
    Private Function do_msg() As String
        Return "How charting works....." & vbCrLf & _
       "a) There will be one point on the chart per row in your table" & vbCrLf & _
       "b) The Data Column specifies the (numeric) value you want charted" & vbCrLf & _
       "c) you can have multiple Data Columns if you want to chart multiple values" & vbCrLf & _
       "d) the Label Column is used to identify your values (these are shown on the horizontal axis)" & vbCrLf & _
       "e) if your Label Column is numeric or date, you can specify the Scaling option to scale the horizontal axis correctly" & vbCrLf & _
       vbCrLf & _
       "Charting will be slow if your table has a large number of rows! In this case you may wish to summarise your table before charting it" & vbCrLf & _
       vbCrLf & _
       "To proceed, please select a Data Column and a Label Column"

    End Function


    ''' <summary>
    ''' The tooltip shows the bar value even when no label is selected; the margin is written only
    ''' when one is.
    ''' </summary>
    Private Sub hsbLabelVpos_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbLabelVpos.Scroll
        Try
            tt.SetToolTip(hsbLabelVpos, hsbLabelVpos.Value.ToString)
            If selected_label Is Nothing Then Exit Sub
            selected_label.VerticalMargin = hsbLabelVpos.Value
            RefreshChart()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub hsbLabelHpos_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbLabelHpos.Scroll
        Try
            tt.SetToolTip(hsbLabelHpos, hsbLabelHpos.Value.ToString)
            If selected_label Is Nothing Then Exit Sub
            selected_label.HorizontalMargin = hsbLabelHpos.Value
            RefreshChart()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A custom step parses txtTickEvery as Double, so non-numeric text throws, is swallowed and
    ''' skips the redraw. Tick-count mode sets the maximum tick count. Label-frequency mode changes
    ''' only a dimension-scale axis.
    ''' </summary>
    Private Sub btnLabelFreq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLabelFreq.Click
        Try
            If rblab2.Checked Then 'custom step value
                UpdateNumberOfTicks(CDbl(txtTickEvery.Text))
            ElseIf chart.ScalingSelected Or Xaxis = False Then

                UpdateMaxTickCount(Convert.ToInt32(txtTickCount.Value))
            Else
                If Not selected_axis Is Nothing Then
                    If selected_axis.ScaleMode = Xceed.Chart.Core.AxisScaleMode.Dimension Then selected_axis.DimensionScale.NumberOfDataPointsBetweenLabels = Convert.ToInt32(txtTickCount.Value)
                End If
            End If
            RefreshChart()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The toolbar is rebuilt and the form resized only when the customise dialog returns True.
    ''' </summary>
    Private Sub Customize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Customize.Click
        Try
            If ModMenuToolBar.show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) = True Then
                show_toolbar()
                do_resize()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the toolbar and keeps the menu check mark in step with its visibility.
    ''' </summary>
    Private Sub ChartToolbarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menToolbar.Click
        Try
            xct.Visible = Not xct.Visible
            menToolbar.Checked = xct.Visible
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list in xc.Labels order, so a list index is also a label index, which
    ''' lstheader_SelectedIndexChanged relies on. Setting SelectedIndex fires that handler and loads
    ''' the label. With setlast the last entry is chosen, otherwise the first. An empty list selects
    ''' nothing.
    ''' </summary>
    Private Sub Load_Listheader(ByVal setlast As Boolean)
        Dim l As Xceed.Chart.Standard.ChartLabel
        Try
            lstlabel.Items.Clear()
            For Each l In xc.Labels
                lstlabel.Items.Add(l.Text)
            Next
            If lstlabel.Items.Count > 0 Then
                If setlast Then
                    lstlabel.SelectedIndex = lstlabel.Items.Count - 1
                Else
                    lstlabel.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds a header, reloads the list with its last entry selected and moves focus to txtHeader.
    ''' </summary>
    Private Sub btnaddh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnaddH.Click
        Try
            chart.AddHeaderFooter(xc, True, "Header")
            Load_Listheader(True)
            txtHeader.Focus()
            RefreshChart()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Skips an index of -1 and any index beyond xc.Labels. Empty label text is shown as "Label".
    ''' The bar Values set here do not raise Scroll, so the margins are not written back. An
    ''' out-of-range margin throws and leaves the later controls unchanged.
    ''' </summary>
    Private Sub lstheader_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstlabel.SelectedIndexChanged
        Dim ind As Short = lstlabel.SelectedIndex
        Try
            If ind >= 0 And ind < xc.Labels.Count Then
                selected_label = xc.Labels(ind)
                If Not selected_label Is Nothing Then
                    Dim s As String = selected_label.Text
                    If s = "" Then s = "Label"
                    txtChartLabel.Text = s
                    hsbLabelVpos.Value = selected_label.VerticalMargin
                    hsbLabelHpos.Value = selected_label.HorizontalMargin
                    chkLabelBord.Checked = selected_label.TextProps.Backplane.Visible
                    hsborient.Value = selected_label.TextProps.Orientation
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same as adding a header, but the label is added as a footer.
    ''' </summary>
    Private Sub btnaddF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnaddF.Click
        Try
            chart.AddHeaderFooter(xc, False, "Footer")
            Load_Listheader(True)
            txtHeader.Focus()
            RefreshChart()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected label, redraws, then rebuilds the list and selects its last remaining
    ''' entry.
    ''' </summary>
    Private Sub btmlabelrem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btmlabelrem.Click
        Try
            If Not selected_label Is Nothing Then xc.Labels.RemoveAsReferense(selected_label)
            RefreshChart()
            Load_Listheader(True)

        Catch ex As Exception

        End Try

    End Sub

End Class
