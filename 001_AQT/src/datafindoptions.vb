''' <summary>
''' Options for one data search; defaults: case-insensitive, Contains, OR-combined terms.
''' </summary>
Friend Class datafindoptions
	Public SearchString As New Collection 
	Public ClearResults As Boolean = True
	Public Filter As String = ""
	Public CaseInsensitive As Boolean = True
    Public SearchType As String = "Contains"
    Public ColTypes As New Collection()
	Public ORSearch As Boolean = True 'whether to OR or AND the search terms
End Class
