' The program's start, run as its users run it: mono AQT.exe under the X display the tests
' have (xvfb-run), as a new user (an empty home folder, so the trial path with the licensing
' agreement shown on the first run). The windows are read from the X server with xwininfo;
' the agreement's OK is clicked with xdotool.
Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports System.Text.RegularExpressions

Public Class StartTests

    Private Shared Function Run(exe As String, args As String) As String
        Dim psi As New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ' The line of the first window named name, and the lines of the windows inside it.
    Private Shared Function WindowTree(tree As String, name As String) As List(Of String)
        Dim lines = tree.Split(New Char() {ControlChars.Lf}).ToList()
        Dim i = lines.FindIndex(Function(l) l.Contains("""" & name & """:"))
        Dim found As New List(Of String)
        If i < 0 Then Return found
        Dim indent = lines(i).Length - lines(i).TrimStart().Length
        found.Add(lines(i))
        For j = i + 1 To lines.Count - 1
            If lines(j).Trim() = "" OrElse lines(j).Length - lines(j).TrimStart().Length <= indent Then Exit For
            found.Add(lines(j))
        Next
        Return found
    End Function

    <Fact>
    Public Sub Start_shows_the_main_window_with_its_connect_panel()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AQT.exe")
        Dim home = Path.Combine(Path.GetTempPath(), "aqt-start-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(home)
        Dim psi As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = Path.GetDirectoryName(exe)}
        psi.EnvironmentVariables("HOME") = home
        Dim aqt = Process.Start(psi)
        Dim main As New List(Of String)
        Try
            For i = 1 To 90
                Thread.Sleep(1000)
                Dim tree = Run("xwininfo", "-root -tree")
                ' The first run shows the licensing agreement: the user clicks its OK.
                Dim lic = WindowTree(tree, "AQT Licensing Agreement")
                Dim ok = lic.FirstOrDefault(Function(l) l.Contains("""OK"":"))
                If ok IsNot Nothing Then
                    Dim m = Regex.Match(ok, "(\d+)x(\d+)[+-]\d+[+-]\d+\s+\+(\d+)\+(\d+)")
                    Run("xdotool", String.Format("mousemove {0} {1} click 1", CInt(m.Groups(3).Value) + 5, CInt(m.Groups(4).Value) + 5))
                End If
                main = WindowTree(tree, "AQT")
                If main.Any(Function(l) l.Contains("""Connect to a Database"":")) Then Exit For
            Next
            Assert.False(aqt.HasExited, "the program ended at start")
            Assert.True(main.Count > 0, "the main window was not shown")
            Assert.Contains(main, Function(l) l.Contains("""Connect to a Database"":"))
            Assert.Contains(main, Function(l) l.Contains("""Recent Connections"":"))
        Finally
            If Not aqt.HasExited Then aqt.Kill()
        End Try
    End Sub

End Class
