' Tools > Unicode Character Map and Environment Variables, as their windows run them, and
' the page the main Options menu opens the Options window on.
Imports AQT
Imports System.Windows.Forms

Public Class SmallToolsTests

    ' A click on a character in another row and column puts that one character in the text.
    <Fact>
    Public Sub Unicode_map_adds_the_character_picked()
        ProgramDb.StartProgram()
        Dim f As New frmunicode
        f.Show()
        Try
            f.xg.CurrentCell = f.xg.DataRows(2).Cells(2)
            f.xg.CurrentCell = f.xg.DataRows(6).Cells(5)
            Assert.Equal("AÄ", f.UniText1.Text)
            Assert.Equal("hex=C4 dec=196", f.ToolStripStatusLabel1.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' A value holding a list ("a;b;c") shows one entry a line, its row tall enough for all of them.
    <Fact>
    Public Sub Environment_window_shows_each_entry_of_a_list_value()
        ProgramDb.StartProgram()
        Environment.SetEnvironmentVariable("AQT_ENV_LIST", "a;b;c")
        Dim f As New dbaenv
        f.Show()
        Try
            f.rb3.Checked = True
            Dim xg = f.Controls.Find("xg", True).OfType(Of Xceed.Grid.GridControl)().First()
            Dim row = xg.DataRows.Cast(Of Xceed.Grid.DataRow)().First(Function(r) CStr(r.Cells(0).Value) = "AQT_ENV_LIST")
            Dim one = xg.DataRows.Cast(Of Xceed.Grid.DataRow)().First(Function(r) CStr(r.Cells(0).Value) = "HOME")
            Assert.Equal("a;" & vbCrLf & "b;" & vbCrLf & "c", row.Cells(1).Value)
            Assert.True(row.Height >= 3 * f.Font.Height, "row height " & row.Height)
            Assert.True(one.Height < 2 * f.Font.Height, "row height " & one.Height)
        Finally
            f.Close()
            Environment.SetEnvironmentVariable("AQT_ENV_LIST", Nothing)
        End Try
    End Sub

    ' The main window's Options menu asks for the Window-List bar page, under Options > General.
    <Fact>
    Public Sub Options_window_opens_on_the_page_asked_for()
        ProgramDb.StartProgram()
        Dim f As New dbaoptions
        f.start_tab = "winlist"
        f.Show()
        Try
            Assert.Equal("winlist", f.tvopt.SelectedNode.Name)
        Finally
            f.Close()
        End Try
    End Sub

End Class
