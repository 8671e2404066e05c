' Following relationships between tables (J19), through the program's own windows.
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

End Class
