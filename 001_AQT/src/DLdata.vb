''' <summary>
''' Holds one file name in a public field, with no other state or behaviour.
''' </summary>
Public Class DLdata
	Public DLFileName As String
End Class
