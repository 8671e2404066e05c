' The chart window's Select Date dialog (dbadate): a timestamp picked for the axis scale.
Imports AQT

Public Class ChartDateTests

    <Fact>
    Public Sub Select_date_dialog_formats_the_picked_timestamp()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim w As New dbadate
        Try
            db.dformat = "yyyy-MM-dd" : db.tformat = "HH:mm:ss" : db.tsdelim = " " ' as do_connect sets them
            w.db = db
            w.datatype = "S"
            w.indate = "2024-05-01 10:00:00"
            w.Show()
            ' the picked date and time are formatted into the result box (it stayed empty, then held the date only)
            Assert.Equal("2024-05-01 10:00:00", w.txtdate.Text)
        Finally
            w.Dispose()
            db.dbobj.Disconnect()
            Databases.Remove(db)
        End Try
    End Sub

End Class
