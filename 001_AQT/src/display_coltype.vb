''' <summary>
''' Pairs a column type string with a function string, both empty by default.
''' </summary>
Class display_coltype
	Public coltype As String = ""
	Public func As String = ""
End Class
