' Save Session names the session file and its companion files after the name the user gave,
' whichever separator the path holds (a Unix path from the save dialog here).
Imports System.IO
Imports System.Reflection
Imports AQT

Public Class SessionResultTests

    <Fact>
    Public Sub Session_saved_under_a_Unix_path_writes_its_session_file()
        ProgramDb.StartProgram()
        Dim dir = Path.Combine(Path.GetTempPath(), "aqtsess" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim m As New dbamdi
        GetType(dbamdi).GetMethod("SaveSessionToFiles", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(m, New Object() {dir & "/work.aqt", dir})
        Assert.True(File.Exists(dir & "/work.aqt"))
        Directory.Delete(dir, True)
    End Sub

End Class
