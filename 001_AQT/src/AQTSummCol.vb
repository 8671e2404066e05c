' Pairs a table column with an optional aggregate function and alias, and renders them as one
' select-list entry.
Option Explicit On
Option Strict On

Friend Class AQTSummCol
    Private db As AQTDatabase
    Public tabcol As QTabCol
    Public func As String
    Public aliasname As String

    Public Sub New(ByVal indb As AQTDatabase, ByVal tc As QTabCol)
        db = indb
        tabcol = tc
        func = ""
        aliasname = ""
    End Sub

    ''' <summary>
    ''' Lets the column format itself with its function, then appends the alias, formatted for the
    ''' same database, only when one is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim s As String = tabcol.formatted_name(func)
        If aliasname <> "" Then
            s &= " as " & Module1.format_col_name(db, aliasname, True, False)
        End If
        Return s
    End Function
End Class
