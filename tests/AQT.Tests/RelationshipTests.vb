' Following relationships between tables, through the program's own windows.
Imports AQT

Public Class RelationshipTests

    ' Link > "..." lists the relationships in Select Relationship as the data window fills it
    ' (comsel_Click); OK at once gives back the first one, the row the window opens on.
    <Fact>
    Public Sub Select_Relationship_OK_gives_the_row_it_opens_on()
        Dim j1 As New QTabJoin(Nothing), j2 As New QTabJoin(Nothing), dbaselrel = AQT.My.MyProject.Forms.dbaselrel
        grid_setup_xg(dbaselrel.xgrel, True, True, "simple")
        grid_setcols_xg(dbaselrel.xgrel, "Related Table,Cols in Table", "200,200", False, "s,s", "", "", True, "", False, "")
        For Each j In {j1, j2}
            Dim r = dbaselrel.xgrel.DataRows.AddNew()
            r.Tag = j
            r.EndEdit()
        Next
        dbaselrel_return = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Try
                                   dbaselrel.comok.PerformClick()
                               Finally
                                   dbaselrel.Close()
                               End Try
                           End Sub
        t.Start()
        dbaselrel.ShowDialog()
        t.Dispose()
        Assert.Same(j1, dbaselrel_return)
    End Sub

    ' Tools > Edit List of Related Tables, Edit on a relationship, Another entry with a second
    ' column pair, OK: the list shows both pairs.
    <Fact>
    Public Sub Editing_a_user_relationship_keeps_the_added_column_pair()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        SQLExecD(db, "drop table if exists aqt_udr_a, aqt_udr_b", False, "", True, False)
        For Each s In {"create table aqt_udr_a (id integer, name varchar(20))", "create table aqt_udr_b (a integer, b varchar(20))"}
            Assert.Equal("", SQLExecD(db, s, False, "", True, False))
        Next
        Dim w As New dbaudr With {.db = db, .addmode = True}
        w.Show()
        Dim r = w.xgJoins.DataRows.AddNew()
        For Each c In {0, 1, 2, 3, 4, 5}
            r.Cells(c).Value = {"public.aqt_udr_a", "public.aqt_udr_b", "id", "a", "1", "Inner"}(c)
        Next
        r.EndEdit()
        w.xgJoins.CurrentRow = r
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim j = Application.OpenForms.OfType(Of dbajoin)().FirstOrDefault()
                               If j Is Nothing Then Return
                               t.Stop()
                               Try
                                   j.comanother.PerformClick()
                                   j.lsttabfrom.SelectedIndex = 1
                                   j.lsttabto.SelectedIndex = 1
                                   j.comok.PerformClick()
                               Finally
                                   j.Close()
                               End Try
                           End Sub
        t.Start()
        w.comedit.PerformClick()
        t.Dispose()
        Assert.Equal("id,name|a,b", w.xgJoins.DataRows(0).Cells(2).Value & "|" & w.xgJoins.DataRows(0).Cells(3).Value)
        w.Close()
        db.dbobj.Disconnect()
    End Sub

    ' Tools > Edit List of Related Tables, OK when the relationship file cannot be written (its
    ' folder is gone): Save stays enabled, so closing still asks about the unsaved change.
    <Fact>
    Public Sub A_failed_save_of_user_relationships_keeps_Save_enabled()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        db.udr_filename = IO.Path.Combine(IO.Path.GetTempPath(), "aqt_no_dir_" & Guid.NewGuid().ToString("N"), "x.udr")
        Dim w As New dbaudr With {.db = db, .addmode = True}
        w.Show()
        Dim r = w.xgJoins.DataRows.AddNew()
        For Each c In {0, 1, 2, 3, 4, 5}
            r.Cells(c).Value = {"public.aqt_udr_a", "public.aqt_udr_b", "id", "a", "1", "Inner"}(c)
        Next
        r.EndEdit()
        w.comok.PerformClick()
        Assert.True(w.comok.Enabled)
        w.Close()
        db.dbobj.Disconnect()
    End Sub

End Class
