' The command line (a batch script, the -cmd switch), run as users run it: mono AQT.exe with
' its arguments under the tests' X display, as a new user (a fresh home folder). The first run
' shows the licensing agreement whatever the arguments (init_AQT shows it before it reads the
' command line): the user clicks its OK, found with xwininfo and clicked with xdotool.
Imports System.Diagnostics
Imports System.IO
Imports System.Text.RegularExpressions

Public Class CommandLineTests

    Private Shared Function Tool(exe As String, args As String) As String
        Dim psi As New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ' Runs AQT.exe with args in the folder of the exe and home as HOME; returns the exit code and
    ' what it wrote to the console.
    Private Shared Function RunAqt(args As String, home As String, ByRef output As String) As Integer
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AQT.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Path.GetDirectoryName(exe)}
        psi.EnvironmentVariables("HOME") = home
        Using aqt = Process.Start(psi)
            Dim text = aqt.StandardOutput.ReadToEndAsync()
            For i = 1 To 120
                If aqt.WaitForExit(500) Then Exit For
                Dim ok = Regex.Match(Tool("xwininfo", "-root -tree"), """AQT Licensing Agreement"":(?:[^\n]*\n){1,12}?\s*0x\w+ ""OK"":[^\n]*\s\+(\d+)\+(\d+)")
                If ok.Success Then Tool("xdotool", String.Format("mousemove {0} {1} click 1", CInt(ok.Groups(1).Value) + 5, CInt(ok.Groups(2).Value) + 5))
            Next
            If Not aqt.HasExited Then aqt.Kill()
            Assert.True(aqt.HasExited, "AQT did not end")
            aqt.WaitForExit()
            output = text.Result
            Return aqt.ExitCode
        End Using
    End Function

    Private Shared Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "aqt-cmd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub Batch_script_runs_its_commands_and_logs_them_next_to_the_script()
        Dim dir = NewFolder()
        File.WriteAllText(Path.Combine(dir, "inc.sql"), "--aqt writemsg,msg=included says $who" & vbLf)
        Dim script = Path.Combine(dir, "job.sql")
        File.WriteAllText(script, "--aqt setparm,parm=who,value=jtd" & vbLf & "--aqt writemsg,msg=hello $who" & vbLf & "--aqt include,file=inc.sql" & vbLf)
        Dim output = ""
        Assert.Equal(0, RunAqt("""" & script & """", NewFolder(), output))
        Dim log = File.ReadAllText(Path.Combine(dir, "aqt_output.log"))
        Assert.Contains(" hello jtd" & vbCrLf, log)
        Assert.Contains(" included says jtd" & vbCrLf, log)
        Assert.Contains("-----End of file " & Path.Combine(dir, "inc.sql"), log)
        Assert.Contains("-----AQT terminating code 0", log)
    End Sub

    ' A failed line sets exit code 8: the connect is refused by the library's licence check, the
    ' SQL after it has no connection, and with STOPONERROR the script stops at the next error.
    <Fact>
    Public Sub Batch_script_errors_end_with_code_8_and_stoponerror_stops_the_script()
        Dim dir = NewFolder()
        Dim script = Path.Combine(dir, "job.sql")
        Dim conn = Environment.GetEnvironmentVariable("AQT_TEST_PG")
        File.WriteAllText(script, "--aqt connect,conn=" & conn & vbLf & "select 1;" & vbLf & "--aqt options,stoponerror=yes" & vbLf &
                          "--aqt sleep,for=x" & vbLf & "--aqt writemsg,msg=not reached" & vbLf)
        Dim logfile = Path.Combine(dir, "run.log")
        Dim output = ""
        Assert.Equal(8, RunAqt("""" & script & """ """ & logfile & """", NewFolder(), output))
        Dim log = File.ReadAllText(logfile)
        Assert.Contains("Finished: ***ERROR: You are not licensed to run this component", log)
        Assert.Contains("Cannot run an SQL command, as no current database connection", log)
        Assert.Contains("-----File processing terminated due to error", log)
        Assert.DoesNotContain("not reached" & vbCrLf, log)
        Assert.Contains("-----AQT terminating code 8", log)
    End Sub

    ' A STARTUP line with an unknown mode is an error; the batch run still ends as a batch run.
    <Fact>
    Public Sub Batch_script_with_an_unknown_startup_mode_still_ends()
        Dim dir = NewFolder()
        Dim script = Path.Combine(dir, "job.sql")
        File.WriteAllText(script, "--aqt startup,mode=nightly" & vbLf & "--aqt writemsg,msg=after" & vbLf)
        Dim output = ""
        Assert.Equal(8, RunAqt("""" & script & """", NewFolder(), output))
        Assert.Contains("-----AQT terminating code 8", File.ReadAllText(Path.Combine(dir, "aqt_output.log")))
    End Sub

    <Fact>
    Public Sub Switch_runs_one_command_and_ends_with_its_exit_code()
        Dim home = NewFolder()
        Dim output = ""
        Assert.Equal(0, RunAqt("-sleep,for=1", home, output))
        Assert.Contains("Command Processed OK", output)
        Assert.Equal(12, RunAqt("-sleep,for=x", home, output))
        Assert.Contains("***ERROR: Sleep FOR not numeric", output)
        Assert.Equal(0, RunAqt("-export,file=" & Path.Combine(home, "x.csv"), home, output))
        Assert.Contains("Command Processed OK", output)
    End Sub

End Class
