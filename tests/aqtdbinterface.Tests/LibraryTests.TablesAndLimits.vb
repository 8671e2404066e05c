' Tests of the library's table list as the program's callers use it (J4, J24), on PostgreSQL and
' MariaDB; the helpers are LibraryTests'.
Partial Public Class LibraryTests

    <Theory, MemberData(NameOf(Dbs))>
    Public Sub Tables_listed_are_the_ones_whose_columns_are_found(envvar As String)
        Dim db = MakeTables(envvar)
        Dim schema = If(envvar = "AQT_TEST_PG", "public", "")
        Dim err As String = ""
        Dim names As New List(Of String)
        ' The explorer and the table compare read each listed table's columns (Database.vb:614).
        For Each t As aqtdb_Table In db.GetTables(schema, "", False, err)
            names.Add(t.TableName)
            Assert.True(db.GetColumns("", t.SchemaName, t.TableName, False, err).Count > 0, "no columns found for listed table " & t.SchemaName & "." & t.TableName)
        Next
        Assert.Equal("", err)
        Assert.Contains("aqt_child", names)
    End Sub
End Class
