''' <summary>
''' Holds a primary-key entry: table name, database name and a column string. FromString splits the
''' input on ";" into the shared words and words_count, then splits each word at "=". The keys
''' table, db and cols set the matching field, and any other key is ignored. Any error is reported
''' through err_msg_simple under "pk_read_st".
''' </summary>
Friend Class pk_type
    Public Tname As String
    Public dbname As String
    Public cols As String

    Sub New()
        Tname = ""
        dbname = ""
        cols = ""
    End Sub
    Public Sub FromString(ByVal inline As String)
        On Error GoTo ErrorHandler
        Dim ii As Short
        Dim phrase1 As String
        Dim phrase2 As String
        phrase1 = ""
        phrase2 = ""
        words_count = splitup_line_simple(inline, ";", 3, words, True, False, False, False, "", False, False, False)
        For ii = 1 To words_count
            If inline <> "" Then
                split_two(words(ii), "=", phrase1, phrase2, True)
                Select Case phrase1
                    Case "table"
                        Tname = phrase2
                    Case "db"
                        dbname = phrase2
                    Case "cols"
                        cols = phrase2
                End Select
            End If
        Next
        Exit Sub
ErrorHandler:
        err_msg_simple("pk_read_st", Err.Description, "")
    End Sub
End Class
