' Stand-in for the Xceed Chart series (namespace Xceed.Chart.Core): Series and its bar, line,
' area, pie and point kinds, their value lists and settings, written from the program's calls.
' A series keeps its values, labels and X/Z values; ChartControl draws them.
Imports Xceed.Chart.GraphicsCore

Namespace Xceed.Chart.Core

    ''' <summary>A list of data values (numbers, or label texts).</summary>
    Public Class DataSeries
        Inherits System.Collections.ObjectModel.Collection(Of Object)

        Public Function ToDoubleArray() As Double()
            Dim a(Count - 1) As Double
            For i = 0 To Count - 1
                Dim v = Me(i)
                If v Is Nothing OrElse TypeOf v Is DBNull Then
                    a(i) = Double.NaN
                ElseIf TypeOf v Is DateTime Then
                    a(i) = CDate(v).ToOADate
                Else
                    a(i) = Val(v.ToString)
                    If IsNumeric(v) Then a(i) = CDbl(v)
                End If
            Next
            Return a
        End Function
    End Class

    Public Class DataLabels
        Public Property Mode As DataLabelsMode = DataLabelsMode.None
        ''' <summary>Text of a label; &lt;value&gt;, &lt;label&gt; and &lt;percent&gt; are replaced.</summary>
        Public Property Format As String = "<value>"
        Public Property DrawEvery As Integer = 1
        Public Property VertAlign As VertAlign = VertAlign.Center
        Public ReadOnly Property Text As New TextProperties
    End Class

    Public Class SeriesLegend
        Public Property Format As String = "<label>"
        Public Property Mode As SeriesLegendMode = SeriesLegendMode.Series
    End Class

    Public Class Markers
        Public Property Visible As Boolean
        Public Property Style As PointStyle = PointStyle.PointStyleEllipse
        Public Property Width As Single = 1
        Public Property Height As Single = 1
        Public Property Depth As Single = 1
        Public Property FillEffect As FillEffect = New FillEffect(Color.DarkBlue)
        Public Property Border As LineProperties = New LineProperties(1, Color.DarkBlue)
    End Class

    Public Class Shadow
        Public Property Type As ShadowType = ShadowType.None
        Public Property Offset As PointF
        Public Property FadeArea As Integer
        Public Property Color As Color = Color.Gray
    End Class

    Public Class SeriesAppearance
        Public Property FillMode As AppearanceFillMode = AppearanceFillMode.Series
        Public ReadOnly Property FillEffects As New List(Of FillEffect)
        Public ReadOnly Property LineProperties As New List(Of LineProperties)
    End Class

    Public MustInherit Class SeriesBase
        Public Property Name As String = ""
        Public Property Visible As Boolean = True
        Public ReadOnly Property Values As New DataSeries
        Public ReadOnly Property Labels As New DataSeries
        Public ReadOnly Property DataLabels As New DataLabels
        Public ReadOnly Property Legend As New SeriesLegend
        Public ReadOnly Property Markers As New Markers
        Public ReadOnly Property Shadow As New Shadow
        Public ReadOnly Property Appearance As New SeriesAppearance
        ''' <summary>The axes the series is shown on (StandardAxis numbers).</summary>
        Public Property OnAxes As New List(Of Integer) From {StandardAxis.PrimaryY, StandardAxis.PrimaryX}

        Public Sub DisplayOnAxis(ByVal axis As StandardAxis, ByVal display As Boolean)
            OnAxes.Remove(axis)
            If display Then OnAxes.Add(axis)
        End Sub

        Public Function IsDisplayedOnAxis(ByVal axis As StandardAxis) As Boolean
            Return OnAxes.Contains(axis)
        End Function

        ''' <summary>The colour the series is drawn with.</summary>
        Friend MustOverride Function MainFill() As FillEffect

        ''' <summary>The text of data label or legend entry number i, from a format.</summary>
        Friend Function FormatText(ByVal fmt As String, ByVal i As Integer) As String
            Dim v = Values.ToDoubleArray
            Dim total = v.Where(Function(d) Not Double.IsNaN(d)).Sum(Function(d) Math.Abs(d))
            Dim s = If(fmt, "")
            If i >= 0 AndAlso i < v.Length Then
                s = s.Replace("<value>", v(i).ToString("G6"))
                s = s.Replace("<percent>", If(total = 0, "", (Math.Abs(v(i)) / total).ToString("0.#%")))
            End If
            If i >= 0 AndAlso i < Labels.Count Then s = s.Replace("<label>", CStr(Labels(i)))
            Return s.Replace("<series>", Name).Replace("<label>", Name)
        End Function
    End Class

    Public MustInherit Class Series
        Inherits SeriesBase
    End Class

    ''' <summary>A series with X values (used when the category axis is scaled by value).</summary>
    Public MustInherit Class XYSeries
        Inherits Series
        Public ReadOnly Property XValues As New DataSeries
        Public Property UseXValues As Boolean
    End Class

    Public Class BarSeries
        Inherits Series
        Public Property BarStyle As BarStyle = BarStyle.BarStyleNormal
        Public Property WidthPercent As Integer = 50
        Public Property DepthPercent As Integer = 50
        Public Property BarFillEffect As FillEffect = New FillEffect(Color.SteelBlue)
        Public Property BarBorder As LineProperties = New LineProperties(1, Color.Black)
        Public Property MultiBarMode As MultiBarMode = MultiBarMode.None
        Friend Overrides Function MainFill() As FillEffect
            Return BarFillEffect
        End Function
    End Class

    Public Class LineSeries
        Inherits XYSeries
        Public Property LineStyle As LineSeriesStyle = LineSeriesStyle.LineSeriesStyleNormal
        Public Property DepthPercent As Integer = 50
        Public Property LineWidth As Integer = 50
        Public Property LineFillEffect As FillEffect = New FillEffect(Color.SteelBlue)
        Public Property LineBorder As LineProperties = New LineProperties(2, Color.SteelBlue)
        Friend Overrides Function MainFill() As FillEffect
            Return New FillEffect(LineBorder.Color)
        End Function
    End Class

    Public Class AreaSeries
        Inherits XYSeries
        Public Property DepthPercent As Integer = 50
        Public Property DropLines As Boolean
        Public Property AreaFillEffect As FillEffect = New FillEffect(Color.SteelBlue)
        Public Property AreaBorder As LineProperties = New LineProperties(1, Color.Black)
        Public Property MultiAreaMode As MultiAreaMode = MultiAreaMode.None
        Friend Overrides Function MainFill() As FillEffect
            Return AreaFillEffect
        End Function
    End Class

    Public Class PointSeries
        Inherits XYSeries
        Public Property PointStyle As PointStyle = PointStyle.PointStyleEllipse
        Public Property Size As Single = 3
        Public Property PointFillEffect As FillEffect = New FillEffect(Color.SteelBlue)
        Public Property PointBorder As LineProperties = New LineProperties(1, Color.Black)
        Public ReadOnly Property ZValues As New DataSeries
        Public Property UseZValues As Boolean
        Friend Overrides Function MainFill() As FillEffect
            Return PointFillEffect
        End Function
    End Class

    Public Class PieSeries
        Inherits Series
        Public Property PieStyle As PieStyle = PieStyle.PieStyleNormal
        Public Property LabelMode As PieLabelMode = PieLabelMode.PieLabelArc
        Public Property BeginAngle As Single
        Public Property PieFillEffect As FillEffect = New FillEffect(Color.SteelBlue)
        Friend Overrides Function MainFill() As FillEffect
            Return PieFillEffect
        End Function

        ''' <summary>The colour of slice i: cycled through Appearance.FillEffects when set so.</summary>
        Friend Function SliceColor(ByVal i As Integer) As Color
            If Appearance.FillMode = AppearanceFillMode.Cycle AndAlso Appearance.FillEffects.Count > 0 Then
                Return Appearance.FillEffects(i Mod Appearance.FillEffects.Count).DrawColor
            End If
            Return PieFillEffect.DrawColor
        End Function
    End Class

    Public Class SeriesCollection
        Inherits System.Collections.ObjectModel.Collection(Of Series)

        Public Overloads Function Add(ByVal type As SeriesType) As Series
            Dim s As Series
            Select Case type
                Case SeriesType.Bar : s = New BarSeries
                Case SeriesType.Line : s = New LineSeries
                Case SeriesType.Area : s = New AreaSeries
                Case SeriesType.Pie : s = New PieSeries
                Case Else : s = New PointSeries
            End Select
            MyBase.Add(s)
            Return s
        End Function
    End Class

End Namespace
