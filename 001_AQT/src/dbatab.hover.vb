Partial Friend Class dbatab
    ' The object list row under the mouse, shown highlighted.
    Private hover_row As Xceed.Grid.DataRow

    ''' <summary>
    ''' Highlights the object list row the mouse is over (and takes the highlight off the one
    ''' before).
    ''' </summary>
    Private Sub av(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dr As Xceed.Grid.DataRow = TryCast(sender, Xceed.Grid.DataRow)
        If dr Is hover_row Then Exit Sub
        If Not hover_row Is Nothing Then hover_row.ResetBackColor()
        hover_row = dr
        If Not dr Is Nothing Then dr.BackColor = Color.LightBlue
    End Sub
End Class
