' Keeps a window's size, position, maximised flag and two divider positions, and converts them to
' and from one comma-separated settings string.
Option Explicit On
Friend Class AQTWindowInfo
    Public LeftPos As Integer = 0
    Public Top As Integer = 0
    Public Height As Integer = 0
    Public Width As Integer = 0
    Public fType As Integer = 0
    Public tabkey As String = ""
    Public Maximised As Boolean = False
    Public changed As Boolean = False
    Public Dividor1 As Integer = 0
    Public Dividor2 As Integer = 0
    Public Initialized As Boolean = False

    ''' <summary>
    ''' The field order is Height, Width, Top, LeftPos, then Y or N for maximised, so 300x400 at top
    ''' 10, left 20, not maximised, gives "300,400,10,20,N".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim outstr As String
        outstr = Height.ToString & "," & Width.ToString & "," & Top.ToString & "," & LeftPos.ToString & "," & IIf(Maximised, "Y", "N")
        ' The two divider values are appended only when either is nonzero, so strings for windows
        ' without dividers stay five fields long.
        If Dividor1 <> 0 Or Dividor2 <> 0 Then
            outstr &= "," & Dividor1.ToString & "," & Dividor2.ToString
        End If
        Return outstr
    End Function

    Public Sub FromString(ByVal windowsettings As String)
        ' --------------------------------------------------------------------------
        ' reverse of ToString
        ' --------------------------------------------------------------------------
        Dim wskey(7) As String
        Module1.splitup_line_simple(windowsettings, ",", 7, wskey, True, True, False, False, "", False, False, False)
        ' The parts are read from index 1 on, in the same order that ToString writes them.
        Height = CInt(Val(wskey(1)))
        Width = CInt(Val(wskey(2)))
        Top = CInt(Val(wskey(3)))
        LeftPos = CInt(Val(wskey(4)))
        Maximised = wskey(5) = "Y"
        Dividor1 = CInt(Val(wskey(6)))
        Dividor2 = CInt(Val(wskey(7)))
        ' A zero height or width, as from an empty or malformed string, falls back to 50.
        If Height = 0 Then Height = 50
        If Width = 0 Then Width = 50
    End Sub
End Class
