''' <summary>
''' An environment variable: name and value.
''' </summary>
Class env_var
    Public envname As String = ""
    Public envvalue As String = ""
    Public Overrides Function ToString() As String
        Return envname
    End Function
End Class
