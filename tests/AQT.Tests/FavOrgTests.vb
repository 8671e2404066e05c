' Organize Favorites: the window moves and deletes entries below a folder, and OK writes the
' favourites file in the new order.
Imports System.IO
Imports AQT

Public Class FavOrgTests

    <Fact>
    Public Sub Organize_favorites_moves_up_and_deletes_entries_in_a_folder()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim fn = Path.Combine(Path.GetTempPath(), "jtf_favorg_" & Guid.NewGuid().ToString("N") & ".txt")
        Dim w As New dbafavorg
        Try
            File.WriteAllText(fn, "type=node;folder=f1;" & vbCrLf & "type=obj;folder=f1;name=s.a;objtype=T;" & vbCrLf &
                              "type=obj;folder=f1;name=s.b;objtype=T;" & vbCrLf & "type=obj;folder=f1;name=s.c;objtype=T;")
            db.fav_fname = fn
            w.db = db
            w.dbname = ""
            w.Show()
            Dim folder = w.tv.Nodes(0).Nodes(0)
            w.tv.SelectedNode = folder.Nodes(2)
            w.btnMoveUp.PerformClick()
            w.tv.SelectedNode = folder.Nodes(0)
            w.comdelf.PerformClick()
            w.comok.PerformClick()
            Dim names = read_file_lines(fn).Cast(Of String).Where(Function(l) l.Contains("name=")).Select(Function(l) favourites_info(l).ObjName)
            Assert.Equal({"s.c", "s.b"}, names)
        Finally
            w.Dispose()
            File.Delete(fn)
            db.dbobj.Disconnect()
            Databases.Remove(db)
        End Try
    End Sub

    ' A folder whose parent folder is not in the file is loaded under the top entry, so OK keeps
    ' it and its object in the file.
    <Fact>
    Public Sub Organize_favorites_keeps_a_folder_whose_parent_is_missing()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim fn = Path.GetTempFileName()
        File.WriteAllText(fn, "type=node;folder=gone\f2;" & vbCrLf & "type=obj;folder=gone\f2;name=s.a;objtype=T;")
        db.fav_fname = fn
        Using w As New dbafavorg With {.db = db, .dbname = ""}
            w.Show()
            w.comok.PerformClick()
        End Using
        Dim kept = File.ReadAllText(fn)
        File.Delete(fn)
        db.dbobj.Disconnect()
        Databases.Remove(db)
        Assert.Contains("name=s.a;", kept)
    End Sub

End Class
