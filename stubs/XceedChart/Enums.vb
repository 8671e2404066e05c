' Stand-in for the Xceed Chart enumerations (namespaces Xceed.Chart.Core, Xceed.Chart.GraphicsCore,
' Xceed.Chart.Utilities and Xceed.Chart), written from the names the program uses.
Namespace Xceed.Chart.GraphicsCore
    Public Enum VertAlign
        Top
        Center
        Bottom
    End Enum
    Public Enum HorzAlign
        Left
        Center
        Right
    End Enum
End Namespace

Namespace Xceed.Chart.Utilities
    ' The chart window writes DateShort, HourMinute or HourMinuteSecond and reads the same axis
    ' back as the three *Meridian names, so each pair is one value.
    Public Enum ValueFormat
        Normal
        ShortFormat
        [Date]
        DateFormat = [Date]
        DateShort
        DateShortMonthAndMeridian = DateShort
        Time
        HourMinute
        DateDayOfWeekAndMeridian = HourMinute
        HourMinuteSecond
        TimeDayOfWeekAndMeridian = HourMinuteSecond
        SimpleTimeFormat
        DetailedTimeFormat
        Custom
    End Enum
End Namespace

Namespace Xceed.Chart
    ''' <summary>The buttons a ChartToolbarControl offers (the program sets them by number).</summary>
    Public Enum ChartToolbarButtons
        None = 0
    End Enum
End Namespace

Namespace Xceed.Chart.Core
    ''' <summary>Index of the axis in Chart.Axes: 0 left Y, 1 right Y, 2 X (categories), 3 top X, 4 depth.</summary>
    Public Enum StandardAxis
        PrimaryY = 0
        SecondaryY = 1
        PrimaryX = 2
        SecondaryX = 3
        Depth = 4
    End Enum
    Public Enum SeriesType
        Bar
        Line
        Area
        Pie
        Point
    End Enum
    Public Enum AxisScaleMode
        Category
        Dimension = Category
        Linear
        Numeric = Linear
        Time
        DateTime = Time
    End Enum
    Public Enum AxisPredefinedPosition
        Left
        Right
        Bottom
        Top
        Depth
    End Enum
    ' The chart window lists these in this order: horizontal, vertical, tilted up, tilted down,
    ' staggered in 1 and 2 rows.
    Public Enum PredefinedTextLayout
        Normal
        Rotate90
        Angled45
        Angled315
        LetterStaggered1
        LetterStaggered2
    End Enum
    Public Enum PredefinedChartStyle
        Vertical
        HorizontalLeft
        Line2D_Horizontal = HorizontalLeft
    End Enum
    ' The chart window lists the places top, bottom, left, right, top right, top left.
    Public Enum PredefinedLegendStyle
        LegendStyle0
        LegendStyle1
        LegendStyle2
        LegendStyle3
        LegendStyle4
        LegendStyle5
    End Enum
    Public Enum LegendMode
        Automatic
        Disabled
        SeriesLegend = Automatic
        PieLegend = Automatic
    End Enum
    Public Enum SeriesLegendMode
        Series
        DataPoints
        None
    End Enum
    Public Enum LegendExpandMode
        RowsOnly
        None = RowsOnly
        ColsOnly
        RowsFixed
        ColsFixed
    End Enum
    Public Enum DataLabelsMode
        None
        Every
        LabelsNever = None
        LabelsEvery = Every
    End Enum
    Public Enum PieLabelMode
        PieLabelArc
        Center = PieLabelArc
        Rim
        Spider
    End Enum
    ' Bar, pie and point shapes in the order the chart window lists them (3D shapes are drawn flat).
    Public Enum BarStyle
        Bar
        BarStyleNormal = Bar
        Cylinder
        Cone
        InvertedCone
        Pyramid
        InvertedPyramid
        Ellipsoid
        SmoothEdgeBar
        CutEdgeBar
    End Enum
    Public Enum PieStyle
        Pie
        PieStyleNormal = Pie
        Toros
        SmoothEdgePie
    End Enum
    Public Enum LineSeriesStyle
        LineSeriesStyleNormal
        Line = LineSeriesStyleNormal
        Tape
        Tube
        Ellipsoid
    End Enum
    Public Enum PointStyle
        Bar
        Cylinder
        Cone
        InvertedCone
        Pyramid
        InvertedPyramid
        Sphere
        Ellipse
        PointStyleEllipse = Ellipse
        Cross
        DiagonalCross
        Star
    End Enum
    Public Enum MultiBarMode
        None
        Clustered
        Stacked
        Stacked100
    End Enum
    Public Enum MultiAreaMode
        None
        Stacked
        Stacked100
    End Enum
    Public Enum ShadowType
        None
        Solid
        Decorative_1
    End Enum
    Public Enum AppearanceFillMode
        Series
        Cycle
    End Enum
    Public Enum LightScheme
        None
        SoftTopLeft
        SoftFrontal
        SoftTopRight
        ShinyTopLeft
        ShinyFrontal
        ShinyTopRight
        MetallicLustre
        NorthernLights
    End Enum
    Public Enum RenderDevice
        GDI
        OpenGL
    End Enum
    Public Enum ChartWallType
        Left
        Right
        Top
        Floor
        Back
    End Enum
    Public Enum MajorTickModeNumeric
        NormalNumberOfTicks
        CustomStep
        ExactValueSpacing = CustomStep
    End Enum
    Public Enum MajorTickModeDateTime
        NormalNumberOfTicks
        Month
        MonthInterval = Month
    End Enum
End Namespace
