''' <summary>
''' Pairs one query's SQL text and union operator with its query builder.
''' </summary>
Friend Class aqtQBall
    Public sql As String
    Public union_operator As String
    Public QB As aqtQB

    Public Sub New()
        sql = ""
        union_operator = ""
        QB = Nothing
    End Sub

End Class
