''' <summary>
''' Declared by callers that do not use it yet; it holds nothing.
''' </summary>
Class admset
End Class
