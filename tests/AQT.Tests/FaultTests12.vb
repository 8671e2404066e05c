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

    ' A new user's Query Builder options (J9) are values its option tab accepts: build_options
    ' sets them into the table-id scroll bars, whose Minimum is 1 (the builder's window needs the
    ' main window, so the options are read here as the window's load_options reads them).
    <Fact>
    Public Sub Query_builder_default_options_fit_its_scroll_bars()
        ProgramDb.StartProgram()
        Dim o As New QOptions
        o.LoadOptions(Nothing)
        Assert.InRange(o.tabid_numchars, 1S, 20S)
        Assert.InRange(o.tabid_numchars_end, 1S, 20S)
    End Sub

End Class
