''' <summary>
''' Declared by callers that do not use it yet; it holds nothing.
''' </summary>
Class admrole
End Class
