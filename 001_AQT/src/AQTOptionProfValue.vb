''' <summary>
''' Pairs one option name with its string value for a profile.
''' </summary>
Friend Class AQTOptionProfValue
    Public OptionName As String
    Public OptionValue As String
End Class
