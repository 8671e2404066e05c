' The SQL history: a query run with history on is written to the history file and read back
' by the history routines; and favourites: an object and a query added to a favourites file
' are read back by modFav, as the Explorer's Favorites dialogs do, without the windows.
Imports System.IO
Imports AQT

Public Class HistoryFavTests

    <Theory>
    <MemberData(NameOf(ProgramDb.Dbs), MemberType:=GetType(ProgramDb))>
    Public Sub Query_run_with_history_is_written_once_and_read_back(envvar As String)
        Dim db = ProgramDb.Open(envvar)
        Dim oldfile = history_filename_new
        history_filename_new = Path.Combine(Path.GetTempPath(), "jtf_hist_" & Guid.NewGuid().ToString("N") & ".txt")
        Dim sql = "select 'jtf" & Guid.NewGuid().ToString("N").Substring(0, 8) & "'" & vbCrLf & "as a"
        Try
            For i = 1 To 2 ' the same statement again on the same database is not recorded twice
                Dim ok As Boolean, result As String = "", numcols As Integer, q As aqtdbinterface.aqtquery = Nothing
                do_sql_new(db, sql, 100, 1000, Nothing, "P", ok, result, numcols, q:=q, do_sql_history:=True)
                Assert.True(ok, result)
                q.CloseQuery("test", True)
            Next
            Assert.Equal(1, read_file_lines(history_filename_new).Count)
            ' a statement run without explain is recorded with an empty explain id; its line break comes back
            Assert.Equal(sql, history_get_sql_with_explainid(""))
        Finally
            File.Delete(history_filename_new)
            history_filename_new = oldfile
            db.dbobj.Disconnect()
            Databases.Remove(db)
        End Try
    End Sub

    <Fact>
    Public Sub Favourite_object_and_query_are_added_and_read_back()
        ProgramDb.StartProgram()
        Dim fn = Path.Combine(Path.GetTempPath(), "jtf_fav_" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            favourites_add(fn, "db\sales", "pgdb", "public.orders", "T", "Orders; open", "public", "orders", "")
            favourites_add(fn, FAV_ROOT, "", "Open orders", "Q", "", "", "select * from orders", "")
            Dim f = favourites_get_entry(fn, "PGDB", FAV_OBJ, "db\sales", "public.orders", "T")
            Assert.Equal("Orders, open|public|orders", f.Desc & "|" & f.schema_id & "|" & f.tname_id)
            Dim q = favourites_get_entry(fn, "", FAV_OBJ, FAV_ROOT, "Open orders", "Q")
            Assert.Equal("select * from orders", q.tname_id)
            ' an object favourite belongs to its database
            Assert.False(favourites_object_exists(fn, "mydb", FAV_OBJ, "db\sales", "public.orders", "T"))
        Finally
            File.Delete(fn)
        End Try
    End Sub

End Class
