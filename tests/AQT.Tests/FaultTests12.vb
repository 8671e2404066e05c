' Faults seen when the jobs were run (issue 12): the error box, the Query Builder's default
' options, Begin Trans in the SQL window, absolute export paths and the -export switch.
Imports AQT

Public Class FaultTests12

    ' A reported error shows the error box with its text (J6 and every job), not an exception.
    <Fact>
    Public Sub Error_box_shows_the_reported_error()
        ProgramDb.StartProgram()
        Dim shown = ""
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.OfType(Of dbaerr).FirstOrDefault()
                               If f IsNot Nothing Then shown = f.lbltext.Text : f.Close()
                           End Sub
        t.Start()
        batchmode = False
        Try
            err_msg_simple("here", "went wrong")
        Finally
            batchmode = True
            t.Dispose()
        End Try
        Assert.Equal("Processing error at here" & vbCrLf & "went wrong", shown)
    End Sub

End Class
