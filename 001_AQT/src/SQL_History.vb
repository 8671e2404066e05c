''' <summary>
''' The SQL statement that was last run, as one line of the history file. To_String writes the
''' fields separated by Chr(3), in the order the history readers split them.
''' </summary>
Class SQL_History
    Public key As String = ""
    Public sqltext As String = ""
    Public time As Date
    Public result As String = ""
    Public elapsed As String = ""
    Public savedas As String = ""
    Public query As String = ""
    Public querytime As String = ""
    Public dbs As String = ""
    Public expl As String = ""
    Public runfrom As String = ""
    Public have_written_record As Boolean

    Public Sub Init(ByRef db As AQTDatabase, ByRef sqlline As String, Optional ByRef queryname As String = "", Optional ByRef qtime As String = "")
        If db Is Nothing Then Exit Sub
        sqltext = Trim(sqlline)
        time = Now
        result = ""
        elapsed = ""
        savedas = ""
        expl = ""
        dbs = db.Name
        query = queryname
        querytime = qtime
        key = CStr(Now.Ticks)
    End Sub

    Public Function To_String(ByVal maxlen As Integer) As String
        Dim rstr, sqlstr As String
        If Len(sqltext) = 0 Then Return ""

        rstr = time & Chr(3) & elapsed
        rstr = rstr & Chr(3) & Left(Replace(Replace(result, vbCr, Chr(1)), vbLf, Chr(2)), 1000)
        rstr = rstr & Chr(3) & savedas
        sqltext = clean_text_start(sqltext)
        sqlstr = Replace(Replace(Left(sqltext, maxlen), vbCr, Chr(1)), vbLf, Chr(2))

        Return rstr & Chr(3) & sqlstr & Chr(3) & dbs & Chr(3) & query & Chr(3) & expl & Chr(3) & querytime & Chr(3) & key & Chr(3) & runfrom
    End Function
End Class
