' Holds one query's number, SQL text, parameter count (as a string) and userentry flag.
Option Strict Off
Option Explicit On
Friend Class admqueryobj
	Public queryno As Short
	Public sql As String
	Public numparms As String
	Public userentry As Boolean
	Public Sub New()
		MyBase.New()
		queryno = 0
		sql = ""
		numparms = ""
		userentry = False
	End Sub
End Class
