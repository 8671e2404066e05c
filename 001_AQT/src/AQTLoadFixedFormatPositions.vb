' Holds one fixed-format column definition and renders it as start:end, adding the data type and
' options only when they are set.
Option Strict On
Option Explicit On

Public Class AQTLoadFixedFormatPositions
    Public startpos As Integer = 0
    Public endpos As Integer = 0
    Public colname As String = ""
    Public datatype As String = ""
    Public options As String = ""
    Public Overrides Function ToString() As String
        Dim s As String = startpos & ":" & endpos
        ' If only options are set, an empty data type slot is still written, giving 1:5::x, so
        ' options always stay in the fourth field.
        If datatype <> "" Or options <> "" Then
            s = s & ":" & datatype
        End If
        If options <> "" Then
            s = s & ":" & options
        End If
        Return s
    End Function
End Class
