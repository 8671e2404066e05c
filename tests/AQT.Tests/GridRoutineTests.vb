' The grid routines' callers that a test can build: the option grids of Load / Compare all Tables
' in Schema (J22, J23) and the explorer's history buffer (J27). The data window (J11 layouts and
' highlights, J26 compare) opens the main window, whose start runs the licence and trial dialogs,
' so it is not built here.
Imports System.Reflection
Imports AQT

Public Class GridRoutineTests

    Private Shared Function Invoke(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

    Private Shared Function Member(o As Object, name As String) As Object
        Dim t = o.GetType(), fl = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p = t.GetProperty(name, fl)
        Return If(p IsNot Nothing, p.GetValue(o), t.GetField(name, fl).GetValue(o))
    End Function

    ' Load and Compare all Tables in Schema read back their options grids, a check option set to a
    ' choice of its own editor included.
    <Fact>
    Public Sub Schema_load_and_compare_windows_read_back_their_option_grids()
        ProgramDb.StartProgram()
        If load_options_mult Is Nothing Then load_options_mult = New AQTLoadOptionsMult
        For Each w In {New Object() {New dbaloadM, "SaveOptions", 14S, "base_loadopt", "identity_insert"},
                       New Object() {New dbadatacompM, "SaveOptionsFromGrid", 6S, "base_compopt", "compare_blobs"}}
            Invoke(w(0), "LoadOptions", "")
            Dim xg As Xceed.Grid.GridControl = Member(w(0), "xgopts")
            Dim r = xg.DataRows.Cast(Of Xceed.Grid.DataRow).First(Function(x) CShort(x.Tag) = w(2))
            Assert.False(CBool(Member(Member(w(0), w(3)), w(4))))
            r.Cells(1).Value = CType(r.Cells(1).CellEditorManager, Xceed.Grid.Editors.ComboBoxEditor).Items(0).Values(0)
            Invoke(w(0), w(1))
            Assert.True(CBool(Member(Member(w(0), w(3)), w(4))), w(1))
        Next
    End Sub

    ' An object list reloaded from the explorer's history buffer (saved and read back as dbatab does)
    ' keeps each row's object type.
    <Fact>
    Public Sub Explorer_history_keeps_each_objects_type()
        Dim db = ProgramDb.Open("AQT_TEST_PG")
        Dim t = "jtg" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Assert.Equal("", SQLExecD(db, "create table " & t & " (id int)", False, ""))
        Try
            Dim xg As New Xceed.Grid.GridControl, m = ""
            setup_system_grid_xg(xg, 1, db, Nothing, False)
            get_system_info_xg(xg, 2, 1, db, m, "public", "", "", True, New ToolStripStatusLabel, Nothing, Nothing, "", "", "T")
            Dim types = xg.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Tag)).ToArray()
            Dim data = grid_export(xg, Chr(1), Chr(2), False)
            xg.DataRows.Clear()
            grid_import(xg, db.db_group, data, Chr(1), Chr(2), False)
            Assert.Contains("T", types)
            Assert.Equal(types, xg.DataRows.Cast(Of Xceed.Grid.DataRow).Select(Function(r) CStr(r.Tag)).ToArray())
        Finally
            SQLExecD(db, "drop table " & t, False, "")
            db.dbobj.Disconnect()
        End Try
    End Sub

End Class
