''' <summary>
''' The statement type (outtype, e.g. SEL) of SQL starting with the word intype (at most its
''' first five letters, e.g. SELEC).
''' </summary>
Class stmt_type_type
    Public intype As String
    Public outtype As String
    Public Sub New(ByVal inword As String, ByVal outword As String)
        intype = inword
        outtype = outword
    End Sub
End Class
