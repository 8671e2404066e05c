''' <summary>
''' A file to rename: the grid row that shows it, the old name (s1) and the new one (s2).
''' </summary>
Class rowclass
    Public dr As Xceed.Grid.DataRow
    Public s1 As String
    Public s2 As String
    Public Sub New(ByVal row As Xceed.Grid.DataRow, ByVal oldname As String, ByVal newname As String)
        dr = row
        s1 = oldname
        s2 = newname
    End Sub
End Class
