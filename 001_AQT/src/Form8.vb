''' <summary>
''' Declares Form8 with an empty body and no code of its own.
''' </summary>
Public Class Form8

End Class
