' Exporting a result set to a file the way a batch script does: "--aqt export" then the
' query, both through do_sql_new, behind the library's licence check. CSV (quoted strings and a
' header) and INSERT statements (quotes doubled in literals, NULL for a null).
Imports System.IO
Imports AQT

Public Class ExportTests
    Implements IDisposable

    Private ReadOnly olddir As String = Directory.GetCurrentDirectory()
    Private dir As String

    ' Runs one SQL line through do_sql_new as a script line is run (showgrid "S", no grid).
    Private Shared Function RunLine(db As AQTDatabase, sql As String) As String
        Dim ok As Boolean, result As String = "", numcols As Integer
        do_sql_new(db, sql, 100, 1000, Nothing, "S", ok, result, numcols)
        Return result
    End Function

    ' A fresh folder made current: a script's relative export file names go there.
    Private Function TempDir() As String
        dir = Path.Combine(Path.GetTempPath(), "aqtexp" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(dir)
        Directory.SetCurrentDirectory(dir)
        Return dir
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(olddir)
        If dir IsNot Nothing Then Directory.Delete(dir, True)
    End Sub

    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Export_command_writes_the_query_rows_as_csv(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim d = TempDir()
        Assert.Equal("Command Processed OK", RunLine(db, "--aqt export,file=out.csv,type=csv,header=yes,sdelim=dquote"))
        Assert.StartsWith("2 rows written", RunLine(db, "select 1 as n, 'a,b' as t union all select 2, 'c'"))
        Dim lines = File.ReadAllLines(Path.Combine(d, "out.csv"))
        Assert.Equal({"n,t", "1,""a,b""", "2,""c"""}, lines)
        db.dbobj.Disconnect()
    End Sub

    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Export_as_insert_statements_writes_one_statement_a_row(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim d = TempDir()
        RunLine(db, "--aqt export,file=ins.sql,type=insert,insert_tab=t1")
        Assert.StartsWith("2 rows written", RunLine(db, "select 1 as n, 'it''s' as t union all select 2, null"))
        Dim lines = File.ReadAllLines(Path.Combine(d, "ins.sql")).Where(Function(l) l <> "")
        Assert.Equal({"Insert into t1 values(1, 'it''s');", "Insert into t1 values(2, NULL);"}, lines)
        db.dbobj.Disconnect()
    End Sub

    ' Appended rows keep the encoding of the file they are added to, here UTF-8 with its mark.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Export_appended_to_a_utf8_file_stays_utf8(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim f = Path.Combine(TempDir(), "out.csv")
        File.WriteAllText(f, "n,t" & vbCrLf, New System.Text.UTF8Encoding(True))
        RunLine(db, "--aqt export,file=out.csv,type=csv,header=no,filemode=append")
        Assert.StartsWith("1 row written", RunLine(db, "select 1 as n, 'b' as t"))
        Assert.Equal({"n,t", "1,""b"""}, File.ReadAllLines(f, System.Text.Encoding.UTF8))
        db.dbobj.Disconnect()
    End Sub

    ' The xmldataset format writes the column names as element text, escaped.
    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Export_as_xml_dataset_escapes_the_column_names(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim f = Path.Combine(TempDir(), "out.xml")
        RunLine(db, "--aqt export,file=out.xml,type=xml,xmlformat=xmldataset")
        Assert.StartsWith("1 row written", RunLine(db, "select 1 as ""a&b"""))
        Assert.Equal("a&b", System.Xml.Linq.XDocument.Load(f).Descendants("column").Single().Value)
        db.dbobj.Disconnect()
    End Sub

    ' In the Export Options window, delimited output with its own delimiter left blank falls
    ' back to "@", not to no delimiter at all.
    <Fact>
    Public Sub Delimited_output_with_a_blank_own_delimiter_uses_the_default()
        ProgramDb.StartProgram()
        get_options_export()
        Using w As New dbaoutput
            w.Show()
            export_options.delim = "H"
            w.optdelim(2).Checked = True
            w.txtdelim.Text = ""
            w.nodeclick("del")
            Assert.Equal("@", export_options.delim)
        End Using
        get_options_export()
    End Sub
End Class
