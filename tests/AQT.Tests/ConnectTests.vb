' Connecting and the data source list of the connect panel, through the program's own
' do_connect and dbaconnect2.GetDataSources, with the program's licence set up as init_AQT does.
Imports System.IO
Imports System.Windows.Forms
Imports AQT

Public Class ConnectTests

    <Fact>
    Public Sub Do_connect_with_a_connect_string_is_refused_by_the_library_licence_check()
        ProgramDb.StartProgram()
        Dim conn = Environment.GetEnvironmentVariable("AQT_TEST_PG")
        Assert.False(String.IsNullOrEmpty(conn), "AQT_TEST_PG is not set (see .ci/run)")
        Dim before = Databases.Databases.Count
        Dim result = do_connect(conn, "", "", "", "", 0, Nothing)
        Assert.Contains("You are not licensed to run this component", result)
        Assert.Equal(before, Databases.Databases.Count)
    End Sub

    ' The Options' driver list (DriverList) lets only the drivers it names connect: the driver is
    ' read from the connect string's DRIVER={...}, and one not in the list is refused before the
    ' library is asked.
    <Fact>
    Public Sub Do_connect_refuses_a_driver_the_driver_list_does_not_name()
        ProgramDb.StartProgram()
        Dim conn = Environment.GetEnvironmentVariable("AQT_TEST_PG")
        Dim old = opt.driverlist.value
        Try
            opt.driverlist.value = "MariaDB Unicode;"
            Assert.Equal("You are not authorised to connect to this database", do_connect(conn, "", "", "", "", 0, Nothing))
            opt.driverlist.value = "MariaDB Unicode;postgresql unicode;"
            Assert.Contains("You are not licensed to run this component", do_connect(conn, "", "", "", "", 0, Nothing))
        Finally
            opt.driverlist.value = old
        End Try
    End Sub

    <Fact>
    Public Sub Connect_panel_lists_a_data_source_defined_in_odbc_ini()
        ProgramDb.StartProgram()
        Dim ini = Path.Combine(Path.GetTempPath(), "aqt_conn_" & Guid.NewGuid().ToString("N") & ".ini")
        File.WriteAllText(ini, "[aqt_conn_dsn]" & vbLf & "Driver=PostgreSQL Unicode" & vbLf & "Description=AQT connect test" & vbLf)
        Dim old = Environment.GetEnvironmentVariable("ODBCINI")
        Environment.SetEnvironmentVariable("ODBCINI", ini)
        Try
            Using panel As New dbaconnect2, lvw As New ListView
                panel.GetDataSources(lvw)
                Dim item = lvw.Items.Cast(Of ListViewItem).FirstOrDefault(Function(li) li.Text = "aqt_conn_dsn")
                Assert.NotNull(item)
                Assert.Equal("PostgreSQL Unicode", CStr(item.Tag))
            End Using
        Finally
            Environment.SetEnvironmentVariable("ODBCINI", old)
            File.Delete(ini)
        End Try
    End Sub

End Class
