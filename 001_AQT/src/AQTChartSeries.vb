Option Strict Off
Option Explicit On 
Imports System.Drawing
Imports Xceed.Chart
Imports Xceed.Chart.Core
Imports Xceed.Chart.GraphicsCore
Imports Xceed.Chart.Standard
''' <summary>
''' Holds the settings of one chart series as plain fields. They can be read back from the live
''' Series, copied to another series, or partly saved as script text.
''' </summary>
Friend Class AQTChartSeries

    Public ColName As String 'column name that should be in green
    Public SeriesTitle As String ' title of series
    Public SeriesType As String 'type of graph: line,bar,area, pie
    Public Series As Series
    Public FillEffect As FillEffect
    Public Init As Boolean 'set to true only if a default sets was assigned when created, so to be able to distinguish
    'user defined groups

    Public lineBorderColor As Color
    Public ShowNulls As Boolean 'Find out if Nulls should be shown on the chart, or not taken into account at all.
    Public SeqNo As Short 'how many groups already exist
    Public Active As Boolean 'if checked true, then group should be accounted
    Public ShowOnRightAxis As Boolean
    Public HasShadow As Boolean
    Public ShowZAxis As Boolean 'True if there is a Z axis.
    Public ZAxisCol As String 'zaxis column name, empty if none. needs to be numeric.
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public Legend_Style As PredefinedLegendStyle
    Public Legend_Format As String
    Public Legend_HorMargin As Integer
    Public Legend_VerMargin As Integer
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public Legend_ExpandMode As LegendExpandMode
    Public Legend_RowCount As Integer
    Public Legend_Header As String
    Public Legend_Footer As String
    Public Legend_Trans As Integer 'transparence level in %

    Friend DataColNo As Short ' current col_no of the DataTable
    Friend DataTableIndex As Short ' corresponding index in DataTable of column. for now same as ColNo in CDatagridDataTableColInfo
    'Data label definition
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public DataLabelsMode As DataLabelsMode
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public DataLabelsAlignment As VertAlign
    Public DatalabelsFormat As String
    Public DataLabelsDrawEvery As Integer

    'options for Column series - line chart
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public bar_Style As BarStyle
    Public bar_width As Integer
    Public bar_depth As Integer 'used only for 3D charts
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public bar_Legend As LegendMode

    'options for Pie chart
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public pie_Legend As LegendMode
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public pie_Style As PieStyle
    Public pie_LegendFormat As String
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public pie_DataLabelsMode As DataLabelsMode
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public pie_DataLabelsAlignment As PieLabelMode
    Public pie_DatalabelsFormat As String
    Public pie_DataLabelsDrawEvery As Integer
    Public pie_rotate As Short

    'options for Line chart
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public line_Legend As LegendMode
    'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
    Public line_style As LineSeriesStyle
    Public line_depth As Integer 'used only for 3D charts
    Public line_bordercolor As Color
    Public line_width As Integer
    Public line_markers_visible As Boolean
    Public line_markers_height As Single
    Public line_markers_width As Single
    Public line_markers_style As Xceed.Chart.Core.PointStyle
    Public line_markers_FillEffect As FillEffect
    Public line_markers_borderColor As Color

    Public point_style As Xceed.Chart.Core.PointStyle
    Public point_size As Short

    ''' <summary>
    ''' Series_Seqno is converted with CShort, so text that is not a whole number in the Short range
    ''' throws here.
    ''' </summary>
    Public Sub New(ByVal Column_Name As String, ByVal Series_Type As String, ByVal Series_Seqno As String)
        ColName = Column_Name
        SeriesTitle = Column_Name
        SeriesType = Series_Type
        Series = Nothing
        FillEffect = Nothing
        ShowNulls = False
        SeqNo = CShort(Series_Seqno)
        DataColNo = 0
        Active = True
        ShowOnRightAxis = False
        ShowZAxis = False
        HasShadow = True
        ' Every instance built through this constructor starts with Init True.
        Init = True

        'UPGRADE_WARNING: Couldn't resolve default property of object DataLabelsMode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        DataLabelsMode = DataLabelsMode.LabelsNever
        'UPGRADE_WARNING: Couldn't resolve default property of object DataLabelsAlignment. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        DataLabelsAlignment = VertAlign.Center
        DatalabelsFormat = "<value>"
        DataLabelsDrawEvery = 1

        'UPGRADE_WARNING: Couldn't resolve default property of object bar_Style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        bar_Style = BarStyle.BarStyleNormal
        ' bar_width, bar_depth and line_depth are percentages: SaveSeriesInfo fills them from
        ' WidthPercent and DepthPercent.
        bar_width = 50
        bar_depth = 50
        'UPGRADE_WARNING: Couldn't resolve default property of object bar_Legend. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        bar_Legend = LegendMode.SeriesLegend
        'UPGRADE_WARNING: Couldn't resolve default property of object line_style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_style = LineSeriesStyle.LineSeriesStyleNormal
        line_depth = 50
        line_width = 2
        line_markers_visible = True
        line_markers_height = 1
        line_markers_width = 1
        'UPGRADE_WARNING: Couldn't resolve default property of object line_markers_style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_markers_style = Xceed.Chart.Core.PointStyle.PointStyleEllipse
        'UPGRADE_WARNING: Couldn't resolve default property of object line_Legend. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_Legend = LegendMode.SeriesLegend

        'UPGRADE_WARNING: Couldn't resolve default property of object pie_Style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        pie_Style = PieStyle.PieStyleNormal
        'UPGRADE_WARNING: Couldn't resolve default property of object pie_Legend. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        pie_Legend = LegendMode.PieLegend
        pie_LegendFormat = "<label> <percent>"
        'UPGRADE_WARNING: Couldn't resolve default property of object pie_DataLabelsMode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        pie_DataLabelsMode = DataLabelsMode.LabelsEvery
        'UPGRADE_WARNING: Couldn't resolve default property of object pie_DataLabelsAlignment. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        pie_DataLabelsAlignment = PieLabelMode.PieLabelArc
        pie_DatalabelsFormat = "<label> <percent>"
        pie_DataLabelsDrawEvery = 1
        pie_rotate = 0

        'UPGRADE_WARNING: Couldn't resolve default property of object point_style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        point_style = Xceed.Chart.Core.PointStyle.PointStyleEllipse
        point_size = 3

        'UPGRADE_WARNING: Couldn't resolve default property of object Legend_Style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Legend_Style = PredefinedLegendStyle.LegendStyle3
        Legend_Format = "<label>"
        'UPGRADE_WARNING: Couldn't resolve default property of object Legend_ExpandMode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Legend_ExpandMode = LegendExpandMode.None

        ' Get a list of 12 colors for the initial series default values
        Dim scolor As Color
        Dim ecolor As Color
        ' SeqNo is one-based for the colour choice. SeqNo 1 picks case 0 (MediumPurple/Purple) and
        ' SeqNo 12 picks case 11. SeqNo 0, negatives and anything above 12 all get Blue/DarkBlue,
        ' so series from the 13th on share one colour pair.
        Select Case SeqNo - 1
            Case 0
                scolor = Color.MediumPurple
                ecolor = Color.Purple
            Case 1
                scolor = Color.Gold
                ecolor = Color.Orange
            Case 2
                scolor = Color.Red
                ecolor = Color.DarkRed
            Case 3
                scolor = Color.Green
                ecolor = Color.DarkGreen
            Case 4
                scolor = Color.MediumBlue
                ecolor = Color.Blue
            Case 5
                scolor = Color.Yellow
                ecolor = Color.Orange
            Case 6
                scolor = Color.Orange
                ecolor = Color.DarkOrange
            Case 7
                scolor = Color.Brown
                ecolor = Color.Black
            Case 8
                scolor = Color.Blue
                ecolor = Color.BlueViolet
            Case 9
                scolor = Color.Salmon
                ecolor = Color.DarkSalmon
            Case 10
                scolor = Color.Pink
                ecolor = Color.DeepPink
            Case 11
                scolor = Color.LimeGreen
                ecolor = Color.DarkGreen
            Case Else
                scolor = Color.Blue
                ecolor = Color.DarkBlue
        End Select
        ' The first colour fills the series and the line border. The second colour fills and
        ' borders the line markers.
        FillEffect = New FillEffect(scolor)
        line_bordercolor = scolor
        line_markers_FillEffect = New FillEffect(ecolor)
        line_markers_borderColor = ecolor
    End Sub

    ''' <summary>
    ''' Returns the column name, not SeriesTitle, so this text stays tied to the column even after
    ''' the title is changed.
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = ColName
    End Function

    ''' <summary>
    ''' Only the column, the title and the right-axis flag go into the script; styles, colours and
    ''' labels do not. The title is written only when it differs from the column name, and rightaxis
    ''' only when True. Names are passed to enquote with the comma and double quote, matching the
    ''' comma split in FromScriptStatement.
    ''' </summary>
    Public Function ToScriptStatement() As String
        Dim astr As String

        astr = "col=" & enquote(ColName, ",", Chr(34), Chr(34))
        If (SeriesTitle <> ColName) Then
            astr = astr & ",title=" & enquote(SeriesTitle, ",", Chr(34), Chr(34))
        End If
        If (ShowOnRightAxis) Then
            astr = astr & ",rightaxis=Yes"
        End If
        ToScriptStatement = astr
    End Function

    Public Sub FromScriptStatement(ByVal inline As String)
        Dim keyname As String
        Dim keyval As String
        Dim item As String

        keyname = ""
        keyval = ""
        ' Pairs are applied in the order they appear, and a later duplicate key overwrites an
        ' earlier one.
        For Each item In splitup_line_coll(inline, ",", True, True, True, "", False, False, False, False)
            split_two(item, "=", keyname, keyval, True)
            Select Case keyname
                Case "col"
                    ' Reading col also resets the title, so a title pair placed before col would
                    ' be lost. ToScriptStatement always writes col first.
                    ColName = keyval
                    SeriesTitle = ColName
                Case "title"
                    SeriesTitle = keyval
                Case "rightaxis"
                    ' A missing rightaxis key leaves ShowOnRightAxis as it was. It does not force
                    ' False, so a reused instance can keep an earlier True.
                    ShowOnRightAxis = is_yes(keyval)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Copies the current state of the live Series back into these fields. Does nothing when Series
    ''' is Nothing. Legend mode and margins come from the chart's first legend rather than from the
    ''' series, so every series saved from the same chart gets the same legend values.
    ''' </summary>
    Friend Sub SaveSeriesInfo(ByVal xc As ChartControl)
        Dim AddDataLables As Boolean
        AddDataLables = True
        Dim IsLineSeries As Boolean = False
        Dim bar As BarSeries
        Dim line As LineSeries
        Dim pie As PieSeries
        Dim point As PointSeries
        Dim area As AreaSeries

        If (Series Is Nothing) Then
            Return
        End If

        ' A series is counted as being on the right axis only when it is displayed on the
        ' secondary Y axis.
        ShowOnRightAxis = Series.IsDisplayedOnAxis(StandardAxis.SecondaryY)
        HasShadow = has_shadow()
        ' Only one branch runs. A series of any other type updates just the shared fields after
        ' End If.
        If (TypeOf Series Is BarSeries) Then
            bar = CType(Series, BarSeries)
            'UPGRADE_WARNING: Couldn't resolve default property of object bar.BarStyle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            bar_Style = bar.BarStyle
            bar_width = bar.WidthPercent
            bar_depth = bar.DepthPercent
            'UPGRADE_WARNING: Couldn't resolve default property of object xc.Legends(0).Mode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            bar_Legend = xc.Legends(0).Mode
            'UPGRADE_WARNING: Couldn't resolve default property of object bar.BarFillEffect. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            FillEffect = bar.BarFillEffect
        ElseIf (TypeOf Series Is LineSeries) Then
            line = CType(Series, LineSeries)
            'UPGRADE_WARNING: Couldn't resolve default property of object line.LineStyle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            line_style = line.LineStyle
            line_depth = line.DepthPercent
            'UPGRADE_WARNING: Couldn't resolve default property of object line.LineBorder.Color. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            line_bordercolor = line.LineBorder.Color
            'UPGRADE_WARNING: Couldn't resolve default property of object line.LineBorder.Width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            line_width = line.LineBorder.Width
            'UPGRADE_WARNING: Couldn't resolve default property of object xc.Legends(0).Mode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            line_Legend = xc.Legends(0).Mode
            'UPGRADE_WARNING: Couldn't resolve default property of object line.LineFillEffect. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            FillEffect = line.LineFillEffect
            ' Marker settings are read further down, and only for line series.
            IsLineSeries = True
        ElseIf (TypeOf Series Is PieSeries) Then
            pie = CType(Series, PieSeries)
            'UPGRADE_WARNING: Couldn't resolve default property of object pie.LabelMode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            pie_DataLabelsAlignment = pie.LabelMode
            'UPGRADE_WARNING: Couldn't resolve default property of object pie.DataLabels.Format. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            pie_DatalabelsFormat = pie.DataLabels.Format
            'UPGRADE_WARNING: Couldn't resolve default property of object pie.DataLabels.Mode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            pie_DataLabelsMode = pie.DataLabels.Mode
            'UPGRADE_WARNING: Couldn't resolve default property of object pie.DataLabels.DrawEvery. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            pie_DataLabelsDrawEvery = pie.DataLabels.DrawEvery
            'UPGRADE_WARNING: Couldn't resolve default property of object xc.Legends(0).Mode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            pie_Legend = xc.Legends(0).Mode
            'UPGRADE_WARNING: Couldn't resolve default property of object pie.Legend.Format. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            pie_LegendFormat = pie.Legend.Format
            ' CShort rounds to the nearest whole number, with halves going to even: a BeginAngle
            ' of 45.6 becomes 46 and 44.5 becomes 44. Values outside the Short range throw.
            pie_rotate = CShort(pie.BeginAngle)
            ' Pie labels go into the pie_ fields instead. Because of this, the shared DataLabels
            ' fields keep their earlier values for a pie series.
            AddDataLables = False ' Setting this false, to avoid showing the datalabels on the Series customization screen
        ElseIf (TypeOf Series Is PointSeries) Then
            point = CType(Series, PointSeries)
            'UPGRADE_WARNING: Couldn't resolve default property of object point.PointStyle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            point_style = point.PointStyle
            ' Rounded the same way as pie_rotate: a Size of 2.5 is stored as 2.
            point_size = CShort(point.Size)
            'UPGRADE_WARNING: Couldn't resolve default property of object point.PointFillEffect. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            FillEffect = point.PointFillEffect
        ElseIf (TypeOf Series Is AreaSeries) Then
            area = CType(Series, AreaSeries)
            'UPGRADE_WARNING: Couldn't resolve default property of object area.DepthPercent. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            bar_depth = area.DepthPercent
            'UPGRADE_WARNING: Couldn't resolve default property of object area.AreaFillEffect. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            FillEffect = area.AreaFillEffect
        End If
        Legend_HorMargin = xc.Legends(0).HorizontalMargin
        Legend_VerMargin = xc.Legends(0).VerticalMargin
        ' Overwrites any title loaded from a script with the live series name.
        SeriesTitle = Series.Name
        If (IsLineSeries) Then
            line_markers_visible = Series.Markers.Visible
            line_markers_height = Series.Markers.Height
            line_markers_width = Series.Markers.Width
            line_markers_style = Series.Markers.Style
            'UPGRADE_WARNING: Couldn't resolve default property of object Series.Markers.FillEffect. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            line_markers_FillEffect = Series.Markers.FillEffect
            'UPGRADE_WARNING: Couldn't resolve default property of object Series.Markers.Border.Color. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            line_markers_borderColor = Series.Markers.Border.Color
        End If
        If (AddDataLables) Then
            DataLabelsMode = Series.DataLabels.Mode
            DatalabelsFormat = Series.DataLabels.Format
            DataLabelsDrawEvery = Series.DataLabels.DrawEvery
            DataLabelsAlignment = Series.DataLabels.VertAlign
        End If
    End Sub

    ''' <summary>
    ''' Changes only the live Series, not the HasShadow field. Any exception, including one from a
    ''' Series that is Nothing, is reported through err_msg_simple and not rethrown.
    ''' </summary>
    Sub set_shadow(ByVal show_shadow As Boolean)
        Try
            If (show_shadow) Then
                Series.Shadow.Type = ShadowType.Decorative_1
                Series.Shadow.Offset = New PointF(3, 3)
                Series.Shadow.FadeArea = 5
                ' Alpha 55 of 255 is black at about 22% opacity, offset 3 right and 3 down.
                Series.Shadow.Color = Color.FromArgb(55, 0, 0, 0)
            Else
                Series.Shadow.Type = ShadowType.None
            End If
        Catch ex As Exception
            err_msg_simple("AQTChartSeries > set_shadow: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False both when there is no shadow and when the shadow cannot be read, for example
    ''' when Series is Nothing.
    ''' </summary>
    Function has_shadow() As Boolean
        has_shadow = False
        Try
            has_shadow = Not (Series.Shadow.Type = ShadowType.None)
        Catch ex As Exception
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Copies only the shadow flag and the bar, line and point style sizes. Column, title, colours,
    ''' fill effects, data labels, pie and legend settings stay with the target, so each series
    ''' keeps its own colours. A Nothing source changes nothing.
    ''' </summary>
    Public Sub CopyFrom(ByVal FromChartSeries As AQTChartSeries)
        If FromChartSeries Is Nothing Then Exit Sub

        HasShadow = FromChartSeries.HasShadow

        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.bar_Style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        bar_Style = FromChartSeries.bar_Style
        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.bar_width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        bar_width = FromChartSeries.bar_width
        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.bar_depth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        bar_depth = FromChartSeries.bar_depth

        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.line_style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_style = FromChartSeries.line_style
        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.line_depth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_depth = FromChartSeries.line_depth
        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.line_width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_width = FromChartSeries.line_width
        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.line_markers_visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_markers_visible = FromChartSeries.line_markers_visible
        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.line_markers_height. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_markers_height = FromChartSeries.line_markers_height
        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.line_markers_width. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_markers_width = FromChartSeries.line_markers_width
        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.line_markers_style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        line_markers_style = FromChartSeries.line_markers_style

        'UPGRADE_WARNING: Couldn't resolve default property of object FromChartSeries.point_style. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        point_style = FromChartSeries.point_style
        point_size = FromChartSeries.point_size
    End Sub
End Class
