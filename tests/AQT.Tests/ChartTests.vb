' Charting a query the way a batch script does: a "--aqt chart" line through do_sql_new,
' behind the library's licence check, charts the query's rows, exports the chart as an image of
' the asked size and saves it as an .xcf that LoadLayoutFile reopens with the same series.
Imports System.IO
Imports AQT

Public Class ChartTests

    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Chart_command_exports_an_image_and_saves_a_chart_file(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim dir = Path.Combine(Path.GetTempPath(), "aqtchart" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(dir)
        Dim png = Path.Combine(dir, "c.png"), xcf = Path.Combine(dir, "c.xcf")
        Try
            Dim ok As Boolean, result As String = "", numcols As Integer
            do_sql_new(db, "--aqt chart,dbs=" & db.name & ",sql=""select 'a' as l, 3 as n union all select 'b', 5"",labelcol=l,series=(col=n),exportfile=(" & png &
                       "),exportimagesize=(400,300),saveas=" & xcf, 100, 1000, Nothing, "S", ok, result, numcols)
            Assert.Equal("Command Processed OK", result)
            Using img = System.Drawing.Image.FromFile(png)
                Assert.Equal(New System.Drawing.Size(400, 300), img.Size)
            End Using
            Dim cc As New Xceed.Chart.ChartControl
            Dim chrt As New AQTChart(cc)
            chrt.LoadLayoutFile(cc, xcf)
            Assert.Equal("n", chrt.chart_series(1).ColName)
            Assert.Equal(1, cc.Charts(0).Series.Count)
        Finally
            db.dbobj.Disconnect()
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub Chart_export_refuses_an_image_type_it_does_not_know()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim f = Path.Combine(Path.GetTempPath(), "aqtchart" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".jpeg")
        Dim ok As Boolean, result As String = "", numcols As Integer
        do_sql_new(db, "--aqt chart,dbs=" & db.name & ",sql=""select 'a' as l, 3 as n"",labelcol=l,series=(col=n),exportfile=(" & f & ")", 100, 1000, Nothing, "S", ok, result, numcols)
        db.dbobj.Disconnect()
        Assert.Contains("Unknown file type jpeg", result)
        Assert.False(File.Exists(f))
    End Sub

    ' Top values of a series titled apart from its column (charthighest, numvals=1): the highest
    ' row is the one charted.
    <Fact>
    Public Sub Chart_of_the_top_values_keeps_the_highest_row_when_the_series_has_a_title()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim xcf = Path.Combine(Path.GetTempPath(), "aqtchart" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".xcf")
        Dim ok As Boolean, result As String = "", numcols As Integer
        do_sql_new(db, "--aqt chart,dbs=" & db.name & ",sql=""select 'a' as l, 3 as n union all select 'b', 5"",labelcol=l,series=(col=n,title=Total)" &
                   ",charthighest=y,numvals=1,saveas=" & xcf, 100, 1000, Nothing, "S", ok, result, numcols)
        db.dbobj.Disconnect()
        Assert.Equal("Command Processed OK", result)
        Dim cc As New Xceed.Chart.ChartControl
        Call New AQTChart(cc).LoadLayoutFile(cc, xcf)
        File.Delete(xcf)
        Dim ser = CType(cc.Charts(0).Series(0), Xceed.Chart.Core.Series)
        Assert.Equal("b=5", ser.Labels(0) & "=" & ser.Values(0))
    End Sub

End Class
