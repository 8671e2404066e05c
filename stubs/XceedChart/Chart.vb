' Stand-in for the Xceed Chart model (namespace Xceed.Chart.Core): Chart, Axis and its scales,
' walls, Legend, Settings and the collections that hold them, written from the program's calls.
' They hold the chart's settings; ChartControl draws from them.
Imports Xceed.Chart.GraphicsCore
Imports Xceed.Chart.Utilities

Namespace Xceed.Chart.Core

    Public Class AxisLabels
        Inherits System.Collections.ObjectModel.Collection(Of String)
    End Class

    Public Class DimensionScale
        Public Property AutoLabels As Boolean = True
        Public Property NumberOfDataPointsBetweenLabels As Integer = 1
    End Class

    Public Class NumericScale
        Public Property AutoLabels As Boolean = True
        Public Property AutoMin As Boolean = True
        Public Property AutoMax As Boolean = True
        Public Property Min As Double
        Public Property Max As Double = 100
        Public Property MajorTickMode As MajorTickModeNumeric = MajorTickModeNumeric.NormalNumberOfTicks
        Public Property CustomStep As Double = 10
        Public Property MaxTickCount As Integer = 10
    End Class

    Public Class DateTimeScale
        Public Property AutoLabels As Boolean = True
        Public Property AutoMin As Boolean = True
        Public Property AutoMax As Boolean = True
        Public Property Min As Double
        Public Property Max As Double
        Public Property MajorTickMode As MajorTickModeDateTime = MajorTickModeDateTime.NormalNumberOfTicks
        Public Property MonthsStep As Integer = 1
        Public Property MaxTickCount As Integer = 10
    End Class

    Public Class ValueFormatting
        Public Property Format As ValueFormat = ValueFormat.Normal
        Public Property CustomFormat As String = ""
    End Class

    Public Class Axis
        Public Property Visible As Boolean = True
        Public Property Title As String = ""
        Public Property ScaleMode As AxisScaleMode = AxisScaleMode.Linear
        Public Property PredefinedPosition As AxisPredefinedPosition
        Public Property StaggerTexts As Boolean
        Public Property StaggerLevels As Integer = 1
        Public ReadOnly Property Labels As New AxisLabels
        Public ReadOnly Property Text As New TextProperties
        Public ReadOnly Property TitleText As New TextProperties With {.Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Bold)}
        Public ReadOnly Property DimensionScale As New DimensionScale
        Public ReadOnly Property NumericScale As New NumericScale
        Public ReadOnly Property DateTimeScale As New DateTimeScale
        Public ReadOnly Property ValueFormatting As New ValueFormatting
        ''' <summary>Walls on which major grid lines are drawn (ChartWallType numbers).</summary>
        Public Property GridWalls As New List(Of Integer)

        Public Sub SetPredefinedTextLayout(ByVal layout As PredefinedTextLayout)
            StaggerTexts = layout = PredefinedTextLayout.LetterStaggered1 OrElse layout = PredefinedTextLayout.LetterStaggered2
            StaggerLevels = If(layout = PredefinedTextLayout.LetterStaggered2, 2, 1)
            Select Case layout
                Case PredefinedTextLayout.Angled45 : Text.Orientation = 45
                Case PredefinedTextLayout.Rotate90 : Text.Orientation = 90
                Case PredefinedTextLayout.Angled315 : Text.Orientation = 315
                Case Else : Text.Orientation = 0
            End Select
        End Sub

        Public Sub SetMajorShowAtWall(ByVal wall As ChartWallType, ByVal show As Boolean)
            GridWalls.Remove(wall)
            If show Then GridWalls.Add(wall)
        End Sub

        Public Function GetMajorShowAtWall(ByVal wall As ChartWallType) As Boolean
            Return GridWalls.Contains(wall)
        End Function
    End Class

    Public Class AxisCollection
        Inherits System.Collections.ObjectModel.Collection(Of Axis)
    End Class

    Public Class ChartWall
        Public Property Visible As Boolean = True
        Public ReadOnly Property FillEffect As New FillEffect(Color.White)
        Public ReadOnly Property Border As New LineProperties(1, Color.Gray)
    End Class

    Public Class LightModel
        Public Property Scheme As LightScheme
        ''' <summary>
        ''' In this stub the scheme is only stored and no light sources are set up from it, unlike
        ''' Xceed Chart, whose predefined schemes configure the chart's lights.
        ''' </summary>
        Public Sub SetPredefinedScheme(ByVal scheme As LightScheme)
            Me.Scheme = scheme
        End Sub
    End Class

    Public Class Chart
        Public Property Visible As Boolean = True
        Public Property PredefinedChartStyle As PredefinedChartStyle = PredefinedChartStyle.Vertical
        Public Property Width As Single = 70
        Public Property Height As Single = 50
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Axes As New AxisCollection
        Public ReadOnly Property Walls As New List(Of ChartWall)
        Public ReadOnly Property LightModel As New LightModel

        Public Sub New()
            For i = 0 To 4
                Axes.Add(New Axis With {.ScaleMode = If(i >= 2, AxisScaleMode.Category, AxisScaleMode.Linear), .PredefinedPosition = i})
            Next
            Axes(StandardAxis.SecondaryY).Visible = False
            Axes(StandardAxis.SecondaryX).Visible = False
            Axes(StandardAxis.Depth).Visible = False
            Axes(StandardAxis.PrimaryY).SetMajorShowAtWall(ChartWallType.Back, True)
            For i = 0 To 4
                Walls.Add(New ChartWall)
            Next
        End Sub

        Public Function Axis(ByVal which As StandardAxis) As Axis
            Return Axes(which)
        End Function

        Public Function Wall(ByVal which As ChartWallType) As ChartWall
            Return Walls(which)
        End Function
    End Class

    Public Class ChartCollection
        Inherits System.Collections.ObjectModel.Collection(Of Chart)
    End Class

    Public Class LegendData
        Public Property ExpandMode As LegendExpandMode = LegendExpandMode.None
        Public Property RowCount As Integer = 1
    End Class

    Public Class Legend
        Public Property Mode As LegendMode = LegendMode.Automatic
        ''' <summary>Position of the legend in percent of the control's width and height.</summary>
        ''' <summary>When set, the legend's top left corner in percent of the control's size.</summary>
        Public Property HorizontalMargin As Integer
        Public Property VerticalMargin As Integer
        Public Property HorzAlign As HorzAlign = HorzAlign.Right
        Public Property VertAlign As VertAlign = VertAlign.Top
        Public ReadOnly Property Data As New LegendData
        Public ReadOnly Property Header As New Xceed.Chart.Standard.ChartLabel
        Public ReadOnly Property Footer As New Xceed.Chart.Standard.ChartLabel
        Public ReadOnly Property Backplane As New Backplane

        ''' <summary>The place chosen last: 0 top, 1 bottom, 2 left, 3 right, 4 top right, 5 top left.</summary>
        Public Property Style As PredefinedLegendStyle = PredefinedLegendStyle.LegendStyle3

        ''' <summary>Places the legend. The alignments set per style are those the chart window reads
        ''' back to find the style again.</summary>
        Public Sub SetPredefinedLegendStyle(ByVal style As PredefinedLegendStyle)
            Dim h() = {HorzAlign.Left, HorzAlign.Left, HorzAlign.Center, HorzAlign.Right, HorzAlign.Right, HorzAlign.Center}
            Dim v() = {VertAlign.Center, VertAlign.Bottom, VertAlign.Top, VertAlign.Top, VertAlign.Center, VertAlign.Center}
            Dim i = Math.Max(0, Math.Min(5, CInt(style)))
            Me.Style = i
            HorizontalMargin = 0
            VerticalMargin = 0
            HorzAlign = h(i)
            VertAlign = v(i)
        End Sub
    End Class

    Public Class LegendCollection
        Inherits System.Collections.ObjectModel.Collection(Of Legend)
    End Class

    Public Class Settings
        Public Property RenderDevice As RenderDevice = RenderDevice.GDI
    End Class

    ''' <summary>The interactive operations of a chart control (none are kept).</summary>
    Public Class InteractivityOperationsCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
    End Class

End Namespace
