' Part of the Xceed Chart stand-in: draws a ChartControl's first chart, its legend and its labels.
' The plot itself is handed to ZedGraph (a GraphPane built from the series, axes and legend);
' the chart labels (header, footer, others) are drawn around it with System.Drawing. 3D settings
' are kept but drawn flat.
Imports Xceed.Chart.Core
Imports Xceed.Chart.GraphicsCore
Imports Xceed.Chart.Standard
Imports ZedGraph

Namespace Xceed.Chart

    Friend Module ChartRenderer

        Sub Draw(ByVal cc As ChartControl, ByVal g As Graphics, ByVal bounds As Rectangle)
            Using b As New SolidBrush(cc.Background.FillEffect.DrawColor)
                g.FillRectangle(b, bounds)
            End Using
            If bounds.Width < 20 OrElse bounds.Height < 20 Then Return

            ' Labels above the middle push the plot down, those below push it up.
            Dim top As Single = bounds.Top, bottom As Single = bounds.Bottom
            For Each l As ChartLabel In cc.Labels
                If String.IsNullOrEmpty(l.Text) Then Continue For
                Dim r = LabelRect(g, l, bounds)
                If l.VerticalMargin < 50 Then top = Math.Max(top, r.Bottom + 2)
                If l.VerticalMargin > 50 Then bottom = Math.Min(bottom, r.Top - 2)
            Next

            ' Only the first chart is laid out and drawn here, whereas Xceed Chart's control can
            ' hold several charts in its Charts collection and draws each of them.
            Dim chart = cc.Charts(0)
            If chart.Visible AndAlso bottom - top > 20 Then
                Dim pane = BuildPane(cc, chart, New RectangleF(bounds.Left, top, bounds.Width, bottom - top))
                pane.AxisChange(g)
                pane.Draw(g)
            End If

            For Each l As ChartLabel In cc.Labels
                DrawLabel(g, l, bounds)
            Next
        End Sub

        Private Function LabelRect(ByVal g As Graphics, ByVal l As ChartLabel, ByVal bounds As Rectangle) As RectangleF
            Dim sz = g.MeasureString(If(l.Text, ""), l.TextProps.Font, bounds.Width)
            Dim x = bounds.Left + bounds.Width * l.HorizontalMargin / 100 - sz.Width / 2
            Dim y = bounds.Top + bounds.Height * l.VerticalMargin / 100 - sz.Height / 2
            x = Math.Max(bounds.Left, Math.Min(x, bounds.Right - sz.Width))
            y = Math.Max(bounds.Top, Math.Min(y, bounds.Bottom - sz.Height))
            Return New RectangleF(x, y, sz.Width, sz.Height)
        End Function

        Private Sub DrawLabel(ByVal g As Graphics, ByVal l As ChartLabel, ByVal bounds As Rectangle)
            If String.IsNullOrEmpty(l.Text) Then Return
            Dim r = LabelRect(g, l, bounds)
            Dim bp = l.TextProps.Backplane
            If bp.Visible Then
                Using b As New SolidBrush(bp.FillEffect.DrawColor), p As New Pen(bp.Border.Color, bp.Border.Width)
                    g.FillRectangle(b, r)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
            Using b As New SolidBrush(l.TextProps.Color)
                g.DrawString(l.Text, l.TextProps.Font, b, r)
            End Using
        End Sub

        Private Function BuildPane(ByVal cc As ChartControl, ByVal chart As Core.Chart, ByVal rect As RectangleF) As GraphPane
            Dim pane As New GraphPane(rect, "", "", "")
            pane.IsFontsScaled = False
            pane.Title.IsVisible = False
            pane.Border.IsVisible = False
            pane.Fill = New Fill(cc.Background.FillEffect.DrawColor)
            Dim wall = chart.Wall(ChartWallType.Back)
            pane.Chart.Fill = If(wall.Visible, New Fill(wall.FillEffect.DrawColor), New Fill(Color.Transparent))
            pane.Chart.Border.Color = wall.Border.Color

            Dim horizontal = chart.PredefinedChartStyle = PredefinedChartStyle.HorizontalLeft
            Dim catAxis = chart.Axis(StandardAxis.PrimaryX)
            Dim catScale As ZedGraph.Axis = If(horizontal, CType(pane.YAxis, ZedGraph.Axis), pane.XAxis)
            Dim valScale As ZedGraph.Axis = If(horizontal, CType(pane.XAxis, ZedGraph.Axis), pane.YAxis)
            Dim val2Scale As ZedGraph.Axis = If(horizontal, CType(pane.X2Axis, ZedGraph.Axis), pane.Y2Axis)

            ' Category labels: those set on the X axis, else the first series' labels.
            Dim cats As New List(Of String)(catAxis.Labels)
            If cats.Count = 0 AndAlso chart.Series.Count > 0 Then
                cats.AddRange(chart.Series(0).Labels.Select(Function(o) If(o Is Nothing, "", o.ToString)))
            End If
            Dim scaled = catAxis.ScaleMode <> AxisScaleMode.Category
            If scaled Then
                catScale.Type = If(catAxis.ScaleMode = AxisScaleMode.Time, AxisType.Date, AxisType.Linear)
                If catAxis.ScaleMode = AxisScaleMode.Time AndAlso catAxis.ValueFormatting.CustomFormat <> "" Then catScale.Scale.Format = catAxis.ValueFormatting.CustomFormat
            Else
                catScale.Type = AxisType.Text
                catScale.Scale.TextLabels = cats.ToArray
                If catAxis.DimensionScale.NumberOfDataPointsBetweenLabels > 1 Then catScale.Scale.MajorStep = catAxis.DimensionScale.NumberOfDataPointsBetweenLabels
            End If
            SetAxis(catScale, catAxis)
            SetAxis(valScale, chart.Axis(StandardAxis.PrimaryY))
            SetAxis(val2Scale, chart.Axis(StandardAxis.SecondaryY))
            valScale.MajorGrid.IsVisible = chart.Axis(StandardAxis.PrimaryY).GridWalls.Count > 0
            val2Scale.IsVisible = chart.Axis(StandardAxis.SecondaryY).Visible

            Dim bars = chart.Series.OfType(Of BarSeries).ToList
            If bars.Any(Function(s) s.MultiBarMode = MultiBarMode.Stacked100) Then
                pane.BarSettings.Type = BarType.PercentStack
            ElseIf bars.Any(Function(s) s.MultiBarMode = MultiBarMode.Stacked) Then
                pane.BarSettings.Type = BarType.Stack
            Else
                pane.BarSettings.Type = BarType.Cluster
            End If
            If horizontal Then pane.BarSettings.Base = BarBase.Y

            Dim areaSums As Double() = Nothing
            For Each s As Series In chart.Series
                If Not s.Visible Then Continue For
                Dim y = s.Values.ToDoubleArray.Select(Function(d) If(Double.IsNaN(d), PointPair.Missing, d)).ToArray
                Dim x(y.Length - 1) As Double
                Dim xy = TryCast(s, XYSeries)
                Dim xs = If(xy IsNot Nothing AndAlso scaled AndAlso xy.XValues.Count = y.Length, xy.XValues.ToDoubleArray, Nothing)
                For i = 0 To y.Length - 1
                    x(i) = If(xs IsNot Nothing, xs(i), i + 1)
                Next
                Dim color = s.MainFill.DrawColor
                Dim legendText = s.FormatText(s.Legend.Format, -1)
                Dim item As CurveItem

                If TypeOf s Is PieSeries Then
                    DrawPie(pane, CType(s, PieSeries), y)
                    Continue For
                ElseIf TypeOf s Is BarSeries Then
                    Dim bar = If(horizontal, pane.AddBar(legendText, y, x, color), pane.AddBar(legendText, x, y, color))
                    bar.Bar.Fill = New Fill(color)
                    item = bar
                Else
                    If TypeOf s Is AreaSeries AndAlso CType(s, AreaSeries).MultiAreaMode <> MultiAreaMode.None AndAlso areaSums IsNot Nothing Then
                        For i = 0 To Math.Min(y.Length, areaSums.Length) - 1
                            If y(i) <> PointPair.Missing AndAlso areaSums(i) <> PointPair.Missing Then y(i) += areaSums(i)
                        Next
                    End If
                    If TypeOf s Is AreaSeries Then areaSums = y
                    Dim line = If(horizontal, pane.AddCurve(legendText, y, x, color, SymbolType.None), pane.AddCurve(legendText, x, y, color, SymbolType.None))
                    If TypeOf s Is LineSeries Then
                        line.Line.Width = Math.Max(1, CType(s, LineSeries).LineBorder.Width)
                        line.Line.Color = CType(s, LineSeries).LineBorder.Color
                        SetSymbol(line, s.Markers.Visible, s.Markers.Style, 4 + s.Markers.Width * 2, s.Markers.FillEffect.DrawColor)
                    ElseIf TypeOf s Is AreaSeries Then
                        line.Line.Fill = New Fill(color)
                    Else
                        Dim p = CType(s, PointSeries)
                        line.Line.IsVisible = False
                        SetSymbol(line, True, p.PointStyle, 2 + p.Size * 2, color)
                    End If
                    item = line
                End If
                If s.IsDisplayedOnAxis(StandardAxis.SecondaryY) Then
                    If horizontal Then item.IsX2Axis = True Else item.IsY2Axis = True
                    val2Scale.IsVisible = True
                End If
                If s.DataLabels.Mode = DataLabelsMode.Every AndAlso Not String.IsNullOrEmpty(s.DataLabels.Format) Then
                    Dim every = Math.Max(1, s.DataLabels.DrawEvery)
                    For i = 0 To y.Length - 1 Step every
                        If y(i) = PointPair.Missing Then Continue For
                        Dim t As New TextObj(s.FormatText(s.DataLabels.Format, i), If(horizontal, y(i), x(i)), If(horizontal, x(i), y(i)),
                                             If(item.IsY2Axis, CoordType.AxisXY2Scale, CoordType.AxisXYScale),
                                             If(horizontal, AlignH.Left, AlignH.Center), If(horizontal, AlignV.Center, AlignV.Bottom))
                        t.FontSpec.Border.IsVisible = False
                        t.FontSpec.Fill.IsVisible = False
                        t.FontSpec.Size = 9
                        pane.GraphObjList.Add(t)
                    Next
                End If
            Next
            If chart.Series.Count > 0 AndAlso chart.Series.All(Function(s) TypeOf s Is PieSeries) Then
                pane.XAxis.IsVisible = False
                pane.YAxis.IsVisible = False
                pane.Chart.Border.IsVisible = False
                pane.Chart.Fill = New Fill(Color.Transparent)
            End If

            ' Only the first legend is used, whereas Xceed Chart's control can hold several
            ' legends in its Legends collection and shows each of them.
            Dim leg = cc.Legends(0)
            ' The legend's header and footer are entries without a line or symbol.
            For Each t In {leg.Header.Text, leg.Footer.Text}
                If String.IsNullOrEmpty(t) Then Continue For
                Dim entry = New LineItem(t, New Double() {}, New Double() {}, Color.Black, SymbolType.None)
                entry.Line.IsVisible = False
                If t Is leg.Header.Text Then pane.CurveList.Insert(0, entry) Else pane.CurveList.Add(entry)
            Next
            pane.Legend.IsVisible = leg.Mode <> LegendMode.Disabled
            pane.Legend.Fill = New Fill(leg.Backplane.FillEffect.DrawColor)
            pane.Legend.Border.IsVisible = leg.Backplane.Visible
            Dim places() = {LegendPos.Top, LegendPos.Bottom, LegendPos.Left, LegendPos.Right, LegendPos.InsideTopRight, LegendPos.InsideTopLeft}
            pane.Legend.Position = places(Math.Max(0, Math.Min(5, CInt(leg.Style))))
            If leg.HorizontalMargin <> 0 OrElse leg.VerticalMargin <> 0 Then
                pane.Legend.Position = LegendPos.Float
                pane.Legend.Location = New Location(leg.HorizontalMargin / 100, leg.VerticalMargin / 100, CoordType.PaneFraction, AlignH.Left, AlignV.Top)
            End If
            pane.Legend.IsHStack = leg.Data.ExpandMode = LegendExpandMode.ColsOnly OrElse leg.Data.ExpandMode = LegendExpandMode.ColsFixed
            Return pane
        End Function

        Private Sub SetAxis(ByVal z As ZedGraph.Axis, ByVal a As Core.Axis)
            z.IsVisible = a.Visible
            z.Title.Text = a.Title
            z.Title.IsVisible = a.Title <> ""
            z.Title.FontSpec.Size = a.TitleText.Font.SizeInPoints
            z.Scale.FontSpec.Angle += a.Text.Orientation
            z.Scale.FontSpec.Size = a.Text.Font.SizeInPoints
            If a.ScaleMode = AxisScaleMode.Linear Then
                Dim n = a.NumericScale
                If Not n.AutoMin Then z.Scale.Min = n.Min
                If Not n.AutoMax Then z.Scale.Max = n.Max
                If n.MajorTickMode = MajorTickModeNumeric.CustomStep AndAlso n.CustomStep > 0 Then z.Scale.MajorStep = n.CustomStep
            ElseIf a.ScaleMode = AxisScaleMode.Time Then
                Dim d = a.DateTimeScale
                If Not d.AutoMin Then z.Scale.Min = d.Min
                If Not d.AutoMax Then z.Scale.Max = d.Max
                If d.MajorTickMode = MajorTickModeDateTime.Month Then
                    z.Scale.MajorUnit = DateUnit.Month
                    z.Scale.MajorStep = Math.Max(1, d.MonthsStep)
                End If
            End If
        End Sub

        Private Sub SetSymbol(ByVal line As LineItem, ByVal visible As Boolean, ByVal style As PointStyle, ByVal size As Single, ByVal color As Color)
            If Not visible Then
                line.Symbol.Type = SymbolType.None
                Return
            End If
            Select Case style
                Case PointStyle.Bar, PointStyle.Cylinder : line.Symbol.Type = SymbolType.Square
                Case PointStyle.Cone, PointStyle.Pyramid : line.Symbol.Type = SymbolType.Triangle
                Case PointStyle.InvertedCone, PointStyle.InvertedPyramid : line.Symbol.Type = SymbolType.TriangleDown
                Case PointStyle.Cross : line.Symbol.Type = SymbolType.Plus
                Case PointStyle.DiagonalCross : line.Symbol.Type = SymbolType.XCross
                Case PointStyle.Star : line.Symbol.Type = SymbolType.Star
                Case Else : line.Symbol.Type = SymbolType.Circle
            End Select
            line.Symbol.Size = size
            line.Symbol.Fill = New Fill(color)
            line.Symbol.Border.Color = color
        End Sub

        Private Sub DrawPie(ByVal pane As GraphPane, ByVal s As PieSeries, ByVal y As Double())
            For i = 0 To y.Length - 1
                If y(i) = PointPair.Missing Then Continue For
                Dim slice = pane.AddPieSlice(Math.Abs(y(i)), s.SliceColor(i), 0, s.FormatText(s.Legend.Format, i))
                slice.Fill = New Fill(s.SliceColor(i))
                slice.LabelType = If(s.DataLabels.Mode = DataLabelsMode.Every, PieLabelType.Name, PieLabelType.None)
                slice.LabelDetail.FontSpec.Size = 9
            Next
        End Sub

    End Module

End Namespace
