' Sets up and drives a chart window hosted in the MDI parent. The constructor attaches the form
' and resets the open-mode flags, and the Load handler then registers a button with the parent,
' builds the toolbar and option list boxes, fills the label and data column lists, and chooses one
' of four ways to produce the first chart. Column lists come either from a grid's columns or from
' a collection of column info, and only columns whose type classifies as numeric reach the data
' list. Chart-type items on the toolbar all route through one click handler, which changes the
' chart type and then syncs the check marks.
Imports System.Drawing.Printing

Imports Xceed.Chart
Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports Xceed.Chart.GraphicsCore
Imports Xceed.Chart.Utilities
Imports Xceed.Grid
Imports Xceed.Editors

Partial Friend Class dbachart
    Inherits System.Windows.Forms.Form

    Private WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow

    ''' <summary>
    ''' Held True only while load_cols_from_AQTChart refills the label and data lists. The reset
    ''' sits outside that method's Try, so it is cleared even if the refill throws.
    ''' </summary>
    Protected settingListBoxes As Boolean = False
    Dim DateAxis As Boolean = True
    Protected selected_axis_type As String = ""
    Public ChartLoading As Boolean = False
    Dim horzChanged As Boolean = False

    ''' <summary>
    ''' Hands the closing form to the MDI parent's unload routine. Any exception is swallowed, so a
    ''' failure there never surfaces while the form closes.
    ''' </summary>
    Private Sub dbachart_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            dbamdi.do_unload(Me)
        Catch ex As System.Exception
        End Try
    End Sub

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
            Me.MdiParent = dbamdi
            dbamdi.Show()

            ' Clearing these flags puts a new form in the default new-chart mode. A caller that
            ' wants a script or a saved chart must set chartspec, openexistingchart or
            ' SaveFileName after construction and before Load runs, because Load reads them to
            ' pick its path.
            chartspec = ""
            openexistingchart = False
            HaveLoadedCols = False

        Catch ex As Exception
        End Try
        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub dbachart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
    End Sub

    Private Sub dbachart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim has_sqlerr As Boolean

        Try
            ' Stays True for the whole load. It is reset after the Try, so it is cleared even when
            ' an error is reported.
            loading_form = True

            initialise_form(Me)
            set_backcolor(Me, db)  ' changes back color
            sc.BackColor = Me.BackColor

            SetBoxColors(Color.WhiteSmoke)

            showcaption = 0

            Dim button_caption As String = "Chart results"
            ' The counter is bumped before add_button, so each chart window registers with a new
            ' sequence number.
            dbachart_seq = dbachart_seq + 1
            button_id = dbamdi.add_button(Me, "chart", button_caption, "G", dbachart_seq, sbutt, parent_butt_id)

            HaveDoneChartMessage = False

            lblmsg.Text = do_msg()


            init_ts(ts)
            ' Passed to get_toolbar_info in show_toolbar as the default item list for this
            ' toolbar_id.
            default_toollist = "ChartLock,save,print,,charttype:a,,chart3d,charthor,,ChartRefresh"
            toolbar_id = "chart"
            show_toolbar()


            ' These setup calls run before the columns are loaded, so the chart-type and stacking
            ' lists already have their default selections when a chart is first drawn.
            set_defaults()
            load_charttype_listboxes()
            setup_grid()

            has_sqlerr = False
            ' Columns are read here only for a fresh chart with no script. The grid is preferred
            ' when xg is set; otherwise the query column collection is used, which may run the
            ' query itself.
            If Not openexistingchart And chartspec = "" Then
                If Not xg Is Nothing Then
                    load_cols(xg)
                Else
                    load_cols(chart.querycols, has_sqlerr)

                End If
                HaveLoadedCols = True

                REM ll 3.0000 0332
                If Me.lstdata.Items.Count = 0 And has_sqlerr = False Then
                    MsgBox("Your table does not have any numeric columns; as a result it cannot be charted", MsgBoxStyle.Exclamation)
                End If

            End If
            ' There are four start paths: view an existing chart, rebuild from a script, load a
            ' saved chart file if one exists, or start a new chart. For the script path, a file
            ' name of "sales.cht" with no directory part becomes the query directory &
            ' "\sales.cht" before the columns and the file are loaded.
            If openexistingchart Then
                open_chart_for_viewing(SaveFileName)
            ElseIf chartspec <> "" Then
                SetupChartNum(False)
                SaveFileName = chart.FromScript(chartspec, True)

                If file_dir(SaveFileName) = "" Then SaveFileName = opt.querydir.value & "\" & SaveFileName
                load_cols(chart.querycols, has_sqlerr)
                load_chart_file(SaveFileName, False, True, False, False, True)
                SetListBoxes()
                do_chart(False, False, True)
                haveloadedlayout = True
            ElseIf fileexists(SaveFileName, True) Then
                SetupChartNum(False)
                load_chart_file(SaveFileName, False, True, True, False, True)
                SetListBoxes()
                do_chart(False, False, True)
            Else
                SetupChartNum(True)
                do_chart(False, False, True)
            End If

            set_caption()

            REM THIS IS CURRENTLY SETTING THE CHART HORZ CHECKBOX BASED ON THE MAIN CHART
            REM WHICH NOW SHOULD BE ACCURATE

            Dim ch As Boolean = xc.Charts(0).PredefinedChartStyle = PredefinedChartStyle.HorizontalLeft

            ' When editing, the series list is reloaded with its first item selected and the
            ' orientation is re-applied through ChartHorizontal. When only viewing, the checkbox
            ' and toolbar button just mirror the chart's current orientation.
            If openexistingchart = False Then
                load_lstseries(Me.lstSeries, 0)  '2.5.0020
                '4.0.5 0207
                Load_Series_Info()

                ChartHorizontal(ch)
            Else
                chkhoriz.Checked = ch

                butt_setchecked(ts, "charthor", ch)

            End If

            chkScaling.Checked = chart.ScalingSelected

            Chart3d(chart(xc))

            REM 3.26.0 0376
            If Not menToolbar Is Nothing Then
                menToolbar.Checked = xct.Visible
            End If


            ' The form is shown before do_resize, so the resize works on a visible form.
            Me.Show()
            REM ll 3.26.0 0880
            REM causes brief display of all charts on tabs
            do_resize()

        Catch ex As Exception
            err_msg_simple("dbachart > Load: ", ex.Message, "")
        End Try

        loading_form = False
    End Sub

    Public Sub SetupChartNum(ByVal NewChart As Boolean)
        'NewChart is not currently used

        Try

        Catch

        End Try
    End Sub
    Public Sub SetHeader(ByVal caption As String)
        chart.SetHeaderFooterText(xc, True, caption)
    End Sub

#Region "handle dbachart toolbar"

    ''' <summary>
    ''' The chart-type dropdown is cleared and rebuilt on every call, so repeated calls do not
    ''' duplicate items. Click handlers are attached only after all five items have been added.
    ''' </summary>
    Private Sub show_toolbar()
        Try
            Me.toollist = get_toolbar_info(Me.toolbar_id, Me.default_toollist, Me.showcaption, 1)
            setup_toolbar_ts(Me.ts, Me.toolbar_id, Me.toollist, Me.showcaption)

            If Not ts.Items("charttype") Is Nothing Then
                Dim dropdown As ToolStripDropDownButton = ts.Items("charttype")

                dropdown.DropDownItems.Clear()
                add_toolbar_dropdownitem(dropdown, "Bar", "chartbar", "chartbar", False, "", True)
                add_toolbar_dropdownitem(dropdown, "Line", "chartline", "chartline", False, "", True)
                add_toolbar_dropdownitem(dropdown, "Pie", "chartpie", "chartpie", False, "", True)
                add_toolbar_dropdownitem(dropdown, "Area", "chartarea", "chartarea", False, "", True)
                add_toolbar_dropdownitem(dropdown, "Point", "chartpoint", "chartpoint", False, "", True)


                Dim menuItem As ToolStripMenuItem

                For Each menuItem In dropdown.DropDownItems
                    AddHandler menuItem.Click, AddressOf MenuItemClicked
                Next
            End If

        Catch ex As Exception
            err_msg_simple("dbachart > show_toolbar: ", ex.Message, "")
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Each dropdown name maps to one chart type. Names that are not listed fall through without
    ''' changing the type, but the check marks are still updated.
    ''' </summary>
    Private Sub MenuItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim MenuItem As ToolStripMenuItem = sender
            Dim MenuItemName As String = MenuItem.Name

            Select Case MenuItemName
                Case "chartbar"
                    ChangeChartType("bar")
                Case "chartline"
                    ChangeChartType("line")
                Case "chartpie"
                    ChangeChartType("pie")
                Case "chartarea"
                    ChangeChartType("area")
                Case "chartpoint"
                    ChangeChartType("point")
            End Select

            ' Stripping "chart" from the item name gives the type word, for example "chartline"
            ' becomes "line". That word matches the item's Text "Line" in SetTbSeriesChk because
            ' show_toolbar pairs each name with its text.
            Dim seriesType As String = MenuItem.Name.Replace("chart", "")
            SetTbSeriesChk(seriesType)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears every check mark and then checks the item whose text matches, ignoring case and
    ''' surrounding spaces. If no item matches, all stay unchecked. If the dropdown is absent, it
    ''' returns without doing anything.
    ''' </summary>
    Private Sub SetTbSeriesChk(ByVal chartType As String)
        'Check/Uncheck the buttons in the toolstrip menu for chart type based on the last chart type
        Try
            If ts.Items("charttype") Is Nothing Then Return

            Dim dropdown As ToolStripDropDownButton = ts.Items("charttype")
            Dim menuItem As ToolStripMenuItem

            For Each menuItem In dropdown.DropDownItems
                menuItem.Checked = False
                If menuItem.Text.ToLower.Trim = chartType.ToLower.Trim Then menuItem.Checked = True
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub menclose_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles menclose.Click
        Try
            Me.Close()
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' The label list receives every grid column title. The data list receives only the columns
    ''' whose Tag is an aqtcolinfo and whose type col_type2 classifies as "N", so untagged columns
    ''' can be labels but never data series.
    ''' </summary>
    Private Sub load_cols(ByVal xg As Xceed.Grid.GridControl)
        Try
            Me.lstlabels.Items.Clear()

            Dim xcol As Xceed.Grid.Column

            For Each xcol In xg.Columns
                Me.lstlabels.Items.Add(xcol.Title)
            Next

            Dim colinfo As aqtdbinterface.aqtcolinfo
            Dim coltype As String
            Me.lstdata.Items.Clear()
            For Each xcol In xg.Columns
                If TypeOf (xcol.Tag) Is aqtdbinterface.aqtcolinfo Then
                    colinfo = xcol.Tag
                    coltype = col_type2(colinfo.coltype)
                    If coltype = "N" Then   REM numeric
                        REM numbers only - template calcs need to enter dates as character
                        REM as do special operations
                        Me.lstdata.Items.Add(xcol.Title)
                    End If
                End If
            Next


        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' has_sqlerr is reset first, so it is True only when the query below returns no columns along
    ''' with an error message. qcols is ByVal, so re-reading chart.querycols into it does not change
    ''' the caller's variable.
    ''' </summary>
    Public Sub load_cols(ByVal qcols As Microsoft.VisualBasic.Collection, ByRef has_sqlerr As Boolean)
        Try
            has_sqlerr = False

            REM CALLED FOR OWNDATA / SQL
            REM OWN DATA RUNS OFF THIS AND not XGEX

            Dim xcol As aqtdbinterface.aqtcolinfo
            Dim errmsg As String

            ' With no collection supplied, the data is fetched through chart.get_data and the
            ' column info is re-read. If it is still missing, the status text is set and the sub
            ' exits with both lists left as they were.
            If qcols Is Nothing Then

                errmsg = chart.get_data(xc, Nothing, statmsg, comabort, Nothing, True)
                qcols = chart.querycols
                REM ll 3.0000 0332

                If qcols Is Nothing Then
                    If errmsg <> "" Then
                        statmsg.Text = "Error processing query" & errmsg
                        has_sqlerr = True
                        MsgBox(errmsg, MsgBoxStyle.OkOnly)
                    Else
                        statmsg.Text = "No column info"
                    End If
                    Exit Sub
                End If
            End If

            ' Every column is offered as a label, while only numeric columns become chartable
            ' data, following the same rule as the grid overload.
            Me.lstlabels.Items.Clear()


            For Each xcol In qcols
                REM     add each field to lst labels
                Me.lstlabels.Items.Add(xcol.colname)
            Next

            Dim colinfo As aqtdbinterface.aqtcolinfo
            Dim coltype As String
            Me.lstdata.Items.Clear()
            For Each colinfo In qcols
                coltype = col_type2(colinfo.coltype)
                If coltype = "N" Then   REM numeric
                    REM numbers only - template calcs need to enter dates as character
                    REM as do special operations
                    Me.lstdata.Items.Add(colinfo.colname)
                End If
            Next

        Catch ex As System.Exception
            err_msg_simple("dbachart > load_cols: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the lists from the chart's saved state rather than from the query. The label list
    ''' holds at most the single label column, selected. The data list holds each active series'
    ''' column, added already checked.
    ''' </summary>
    Private Sub load_cols_from_AQTChart()
        settingListBoxes = True

        Try
            lstlabels.Items.Clear()
            If chart.LabelColumnName <> "" Then
                lstlabels.Items.Add(chart.LabelColumnName)
                lstlabels.SelectedIndex = 0
            End If

            lstdata.Items.Clear()
            For Each series As AQTChartSeries In chart.chart_series_active
                lstdata.Items.Add(series.ColName, True)
            Next

        Catch ex As Exception
        End Try

        settingListBoxes = False
    End Sub

    ''' <summary>
    ''' The defaults are "bar" and "clustered" (index 1). cmbseriestype copies the chart types in
    ''' the same order, so its indexes line up with lstcharttype.
    ''' </summary>
    Private Sub load_charttype_listboxes()
        Try
            lstcharttype.Items.Clear()

            lstcharttype.Items.Add("bar")
            lstcharttype.Items.Add("pie")
            lstcharttype.Items.Add("line")
            lstcharttype.Items.Add("area")
            lstcharttype.Items.Add("point")

            lststacked.Items.Clear()
            lststacked.Items.Add("none")
            lststacked.Items.Add("clustered")
            lststacked.Items.Add("stacked")
            lststacked.Items.Add("stackedperc")
            lstcharttype.SelectedItem = lstcharttype.Items(0)
            lststacked.SelectedItem = lststacked.Items(1)
            cmbseriestype.Items.Clear()

            For Each item As Object In lstcharttype.Items
                cmbseriestype.Items.Add(item)
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Bar gets four stacking modes and area gets three, without "clustered". Any other type, such
    ''' as "line", leaves the list empty.
    ''' </summary>
    Private Sub Load_lststacked(ByVal chartT As String)
        Try

            lststacked.Items.Clear()
            Select Case chartT
                Case "bar"  'horizontal too
                    lststacked.Items.Add("none")
                    lststacked.Items.Add("clustered")
                    lststacked.Items.Add("stacked")
                    lststacked.Items.Add("stackedperc")
                Case "area"
                    lststacked.Items.Add("none")
                    lststacked.Items.Add("stacked")
                    lststacked.Items.Add("stackedperc")
            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Lists the series in sorted order and selects position selitem only if it exists. For
    ''' example, an empty series list with selitem 0 leaves nothing selected.
    ''' </summary>
    Private Sub load_lstseries(ByVal lst As ListBox, ByVal selitem As Short)
        Try
            lst.Items.Clear()
            Dim ser As AQTChartSeries

            For Each ser In chart.chart_series_sorted
                lst.Items.Add(ser)
            Next
            If lst.Items.Count > selitem Then
                lst.SelectedItem = lst.Items(selitem)
            End If

        Catch ex As Exception
            err_msg_simple("dbachart > load_lstseries: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the first legend's state into the controls. cmbRowsCols and cmbLegendPlace are set by
    ''' index from the enum values, so their item order must match those enums. The pie label format
    ''' is loaded only when the selected series is a pie series.
    ''' </summary>
    Private Sub Load_Legend()
        Try
            chkShowLegend.Checked = (xc.Legends(0).Mode = LegendMode.Automatic)
            cmbRowsCols.SelectedIndex = xc.Legends(0).Data.ExpandMode
            If Not selected_series Is Nothing Then
                If TypeOf (selected_series.Series) Is Xceed.Chart.Core.PieSeries Then

                    SetLabelFormatControls(Me.cmbLegendDisplay1, Me.cmbLegendDisplay2, selected_series.pie_LegendFormat)
                End If
            End If

            REM 3.16.0 1019
            cmbLegendPlace.SelectedIndex = CInt(chart.GetPredefinedLegendStyle((xc.Legends(0))))

            nudRow.Value = xc.Legends(0).Data.RowCount
            txtHeader.Text = xc.Legends(0).Header.Text
            txtFooter.Text = xc.Legends(0).Footer.Text
            hsbHor.Value = xc.Legends(0).HorizontalMargin
            hsbVer.Value = xc.Legends(0).VerticalMargin
            SetLegendControls(chkShowLegend.Checked, GetChartType)
            RefreshChart()
        Catch ex2 As Exception
            err_msg_simple("dbachart > Load_Legend: ", ex2.Message, "")
        End Try


    End Sub

    ''' <summary>
    ''' X and Y are always listed. Secondary Y is added only when it is visible, and Z only when
    ''' chart.ZAxisUsed is set, so later indexes shift: the Z axis is index 2 without a secondary Y
    ''' and index 3 with one.
    ''' </summary>
    Sub Load_Axes()
        Try
            lstAxes.Items.Clear()

            REM LL 3.13.0 1041
            REM Test axis visible
            lstAxes.Items.Add("X Axis (horizontal)")
            lstAxes.Items.Add("Y Axis (vertical)")

            If xc.Charts(0).Axis(StandardAxis.SecondaryY).Visible Then
                lstAxes.Items.Add("Secondary Y Axis (right)")
            End If
            If chart.ZAxisUsed Then
                lstAxes.Items.Add("Z Axis")
            End If
            lstAxes.SelectedIndex = 0

        Catch ex As Exception
            err_msg_simple("dbachart > Load_Axes: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Redraws with the opposite flag pattern to the Load handler's do_chart(False, False, True)
    ''' calls. Errors are ignored.
    ''' </summary>
    Private Sub comchart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles comchart.Click
        Try
            do_chart(True, True, False)

        Catch ex As Exception

        End Try
    End Sub

End Class
