' Draws a two-point line on a panel with a 2-pixel pen, and moves or recolours it by first
' redrawing the old position in white and then drawing the new one. The constructor and MoveLine
' store the endpoints and the style (straight or elbow) that DistanceFromLine branches on. The hit
' test reads p1 and p2, not spoint and epoint. Drawing goes straight to CreateGraphics rather than
' through a Paint handler, so a repaint of the panel wipes the line.
Imports System.Drawing.Drawing2D

Partial Friend Class aqtline
    Private pan As Panel
    Private spoint, epoint As Point
    Private line_colour As Color
    'line_style: 0=straight 1=elbow
    Private line_style As Short
    Private p1, p2 As Point

    Public Sub New( _
            ByVal BackgroundPanel As Panel, _
            ByVal StartPoint As Point, ByVal EndPoint As Point, ByVal StraightLine As Boolean)
        pan = BackgroundPanel
        spoint = StartPoint
        epoint = EndPoint
        If StraightLine Then
            line_style = 0
        Else
            line_style = 1
        End If
        drawline(spoint, epoint, Color.Black)
    End Sub

    ''' <summary>
    ''' The old line has to be erased while spoint and epoint still hold the old positions; erasing
    ''' paints white, so it only hides the line where the panel is white.
    ''' </summary>
    Public Sub MoveLine( _
            ByVal NewStartPoint As Point, ByVal NewEndPoint As Point, ByVal StraightLine As Boolean)
        'clear old line
        drawline(spoint, epoint, Color.White)
        'draw new line
        spoint = NewStartPoint
        epoint = NewEndPoint
        If StraightLine Then
            line_style = 0
        Else
            line_style = 1
        End If
        drawline(spoint, epoint, Color.Black)
    End Sub

    Public Property Colour() As Color
        Get
            Return line_colour
        End Get
        Set(ByVal Value As Color)
            ' Redraws only on a real change: the white pass erases the current line before it is
            ' drawn again in the new colour.
            If line_colour <> Value Then
                drawline(spoint, epoint, Color.White)
                drawline(spoint, epoint, Value)
            End If
        End Set
    End Property

    Private Sub draw( _
            ByVal StartPoint As Point, _
            ByVal EndPoint As Point, _
            ByVal col As Color)
        Dim gdraw As Graphics
        Dim pen1, pen2 As Pen
        Dim PointsToDraw(1) As Point
        pen1 = New Pen(Color.Blue)
        pen2 = New Pen(Color.Red)
        gdraw = pan.CreateGraphics
        With pen1
            .Width = 2
            .Color = col
        End With
        PointsToDraw(0) = StartPoint
        PointsToDraw(1) = EndPoint
        ' Every call leaves line_colour equal to col, so a white erase made through this method
        ' also sets it to white.
        line_colour = col
        ' A polygon of two points renders as a single segment between them.
        gdraw.DrawPolygon(pen1, PointsToDraw)
        gdraw.Dispose()
        pen1.Dispose()
        pen2.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the pixel distance from FromPoint to the line, or 100 when the point lies outside
    ''' the segment's span or an error occurs.
    ''' </summary>
    Public Function DistanceFromLine(ByVal FromPoint As Point) As Integer
        Dim m, theta, x, y As Single
        Dim np As Integer = 100
        Dim dis_x, dis_y, height_dis As Integer
        Dim mypoint As Point = FromPoint
        Dim FromX As Integer = mypoint.X
        Dim FromY As Integer = mypoint.Y
        ' Any runtime error jumps to L1, which shows the message and returns 100.
        On Error GoTo L1
        Select Case line_style
            Case 0
                height_dis = 0
                dis_x = 100
                dis_y = 100
                ' A negative product means FromY lies strictly between p1.Y and p2.Y. For example,
                ' p1.Y=0, p2.Y=50 and FromY=20 give 20*-30=-600, so the horizontal gap to the
                ' vertical leg is measured.
                If ((FromY - p1.Y) * (FromY - p2.Y)) < 0 Then
                    dis_x = Math.Abs(FromX - p1.X)
                End If
                ' When the line runs rightwards, the horizontal leg is checked between p2.X and
                ' epoint.X, otherwise between p1.X and spoint.X; a leg the point doesn't span
                ' keeps 100.
                If spoint.X < epoint.X Then
                    If ((FromX - p2.X) * (FromX - epoint.X)) < 0 Then
                        dis_y = Math.Abs(FromY - epoint.Y)
                    End If
                Else
                    If ((FromX - p1.X) * (FromX - spoint.X)) < 0 Then
                        dis_y = Math.Abs(FromY - spoint.Y)
                    End If
                End If
                DistanceFromLine = mins(dis_x, dis_y)
            Case 1
                ' A negative product means FromX is outside p1.X..p2.X, so the point is rejected
                ' as far away.
                If ((FromX - p1.X) * (p2.X - FromX)) < 0 Then
                    Return (np)
                End If
                If ((FromY - p1.Y) * (p2.Y - FromY)) < 0 Then
                    Return (np)
                End If
                dis_x = p1.X - p2.X
                dis_y = p1.Y - p2.Y
                If dis_x = 0 Then
                    If FromY > maxs(p1.Y, p2.Y) Or FromY < mins(p1.Y, p2.Y) Then
                        Return (100)
                    Else
                        DistanceFromLine = FromX - p1.X
                    End If
                ElseIf dis_y = 0 Then
                    If FromX > maxs(p1.X, p2.X) Or FromX < mins(p1.X, p2.X) Then
                        Return (np)
                    Else
                        DistanceFromLine = FromY - p1.Y
                    End If
                Else
                    ' theta is the segment's angle, height_dis its signed length and m the angle
                    ' from the point to p1. Rotating by theta-m splits the distance x into a
                    ' perpendicular part (returned) and a part y along the segment. For p1=(0,0)
                    ' and p2=(3,4), height_dis comes out as -5.
                    theta = Math.Atan(dis_y / dis_x)
                    height_dis = dis_y / Math.Sin(theta)
                    m = Math.Atan2(p1.Y - FromY, p1.X - FromX)
                    theta = theta - m
                    x = Math.Sqrt((p1.X - FromX) ^ 2 + (p1.Y - FromY) ^ 2)
                    DistanceFromLine = Math.Sin(theta) * x
                    y = (Math.Cos(theta)) * x
                End If
        End Select
        ' Straight and axis-aligned cases leave y and height_dis at 0, so they pass the range
        ' check; only the sloped case is rejected for falling beyond either end.
        If height_dis < 0 Then
            y = y * (-1)
            height_dis = height_dis * (-1)
        End If
        If y < 0 Or y > height_dis Then
            Return (np)
        End If
' The signed results from the axis and rotation cases become non-negative here.
L2:     Return (Math.Abs(DistanceFromLine))
L1:     MsgBox(Err.Description)
        Return (np)
    End Function

    Private Sub clearline()

    End Sub

    Private Function maxs(ByVal v1 As Integer, ByVal v2 As Integer) As Integer
        If v1 > v2 Then
            Return v1
        Else
            Return v2
        End If
    End Function

    ''' <summary>
    ''' The straight branch uses this to pick the nearer leg, so a point near neither leg keeps 100.
    ''' </summary>
    Private Function mins(ByVal v1 As Integer, ByVal v2 As Integer) As Integer
        If v1 < v2 Then
            Return v1
        Else
            Return v2
        End If
    End Function
End Class
