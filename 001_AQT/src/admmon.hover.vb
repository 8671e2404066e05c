Partial Class admmon
    ' The monitor row under the mouse, shown highlighted.
    Private hover_row As Xceed.Grid.DataRow

    ''' <summary>
    ''' Highlights the monitor row the mouse is over (and takes the highlight off the one before).
    ''' </summary>
    Private Sub aa(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dr As Xceed.Grid.DataRow = TryCast(sender, Xceed.Grid.DataRow)
        If dr Is hover_row Then Exit Sub
        If Not hover_row Is Nothing Then hover_row.ResetBackColor()
        hover_row = dr
        If Not dr Is Nothing Then dr.BackColor = Color.LightBlue
    End Sub
End Class
