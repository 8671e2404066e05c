Partial Friend Class aqtline
    ''' <summary>
    ''' Draws the line in colour col and keeps its corner points p1 and p2 for DistanceFromLine:
    ''' style 0 runs across, down at the middle and across again; style 1 goes straight.
    ''' </summary>
    Private Sub drawline(ByVal StartPoint As Point, ByVal EndPoint As Point, ByVal col As Color)
        If line_style = 0 Then
            Dim midx As Integer = (StartPoint.X + EndPoint.X) \ 2
            p1 = New Point(midx, StartPoint.Y)
            p2 = New Point(midx, EndPoint.Y)
            draw(StartPoint, p1, col)
            draw(p1, p2, col)
            draw(p2, EndPoint, col)
        Else
            p1 = StartPoint
            p2 = EndPoint
            draw(StartPoint, EndPoint, col)
        End If
    End Sub
End Class
