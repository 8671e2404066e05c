' Grid cells edited the way a user edits them, through the program's own windows: Tools >
' Parameters' new-row line, the Customize Shortcut keys window with its key combo and
' the Database Profiles page's new-row line; and a menu key pressed in an MDI window.
Imports AQT

Public Class GridEditorTests

    ' A key pressed in a control, routed as the message loop routes it (command keys, then dialog keys).
    Private Shared Sub Press(c As Control, k As Keys)
        Dim m = Message.Create(c.Handle, &H100, New IntPtr(CInt(k)), IntPtr.Zero)
        c.PreProcessMessage(m)
    End Sub

    Private Shared Sub TypeIn(cell As Xceed.Grid.Cell, text As String, k As Keys)
        cell.EnterEdit()
        Dim area = CType(cell.CellEditorControl, Xceed.Editors.WinTextBoxBase).TextBoxArea
        area.Text = text
        Press(area, k)
    End Sub

    ' Shows the form and gives its grid NAME and the grid's new-row line.
    Private Shared Function NewRowLine(f As Form, name As String, ByRef xg As Xceed.Grid.GridControl) As Xceed.Grid.InsertionRow
        f.Show()
        xg = CType(f.Controls.Find(name, True)(0), Xceed.Grid.GridControl)
        Return xg.HeaderRows.Concat(xg.FixedFooterRows).OfType(Of Xceed.Grid.InsertionRow)().First()
    End Function

    ' A name, Tab, a value and Return in the new-row line add the parameter (the dialog's accept
    ' button must not take Return, nor its next control Tab); Shift+Tab goes back a cell.
    <Fact>
    Public Sub Parameters_new_row_typed_with_Tab_and_Return_is_added()
        ProgramDb.StartProgram()
        Dim f As New dbaparameters, xg As Xceed.Grid.GridControl = Nothing
        Try
            Dim ins = NewRowLine(f, "xg", xg)
            Dim n = xg.DataRows.Count
            TypeIn(ins.Cells(0), "p14", Keys.Tab)
            Assert.Same(ins.Cells(3), xg.CurrentCell)
            TypeIn(ins.Cells(3), "v14", Keys.Tab Or Keys.Shift)
            Assert.Same(ins.Cells(0), xg.CurrentCell)
            TypeIn(ins.Cells(0), "p14", Keys.Return)
            Assert.Equal(n + 1, xg.DataRows.Count)
            Dim r = xg.DataRows(n)
            Assert.Equal("p14", CStr(r.Cells(0).Value))
            Assert.Equal("v14", CStr(r.Cells(3).Value))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Shortcut_keys_window_lists_commands_with_their_keys()
        ProgramDb.StartProgram()
        Dim ms As New MenuStrip
        Dim file As New ToolStripMenuItem("&File")
        file.DropDownItems.Add(New ToolStripMenuItem("&Open Query") With {.Name = "menopen", .ShortcutKeys = Keys.Control Or Keys.O})
        ms.Items.Add(file)
        Dim f As New dbaShortcutKeys With {.menuname = "T14", .tsCol = ms.Items}
        f.Show()
        Try
            Assert.Equal(1, f.xg.DataRows.Count)
            Dim r = f.xg.DataRows(0)
            Assert.Equal("File > Open Query", CStr(r.Cells("Description").Value))
            Assert.True(CBool(r.Cells("Ctrl").Value))
            Assert.Equal("O", CStr(r.Cells("Key").Value))
            Assert.Equal(49, CType(f.xg.Columns("Key").CellEditorManager, Xceed.Grid.Editors.ComboBoxEditor).Items.Count)
        Finally
            f.Close()
        End Try
    End Sub

    ' Mono's nameless window-control items (Next Ctrl+F6 while a child window is maximized) are
    ' neither saved nor matched: unnamed commands get no key, so the next OK is taken too.
    <Fact>
    Public Sub Shortcut_keys_leave_out_items_with_no_name()
        ProgramDb.StartProgram()
        Dim ms As New MenuStrip
        Dim file As New ToolStripMenuItem("&File") With {.Name = "menfile"}
        Dim create As New ToolStripMenuItem("&Create") With {.Name = "mencreate"}
        create.DropDownItems.Add(New ToolStripMenuItem("Create Table"))
        create.DropDownItems.Add(New ToolStripMenuItem("Create Index"))
        file.DropDownItems.Add(create)
        Dim sys As New ToolStripMenuItem()
        sys.DropDownItems.Add(New ToolStripMenuItem("Next") With {.ShortcutKeys = Keys.Control Or Keys.F6})
        ms.Items.AddRange({file, sys})
        For i = 1 To 2
            Dim f As New dbaShortcutKeys With {.menuname = "T19", .tsCol = ms.Items}
            f.Show()
            f.btnOK.PerformClick()
            Assert.True(f.IsDisposed, "OK " & i & " was refused")
        Next
        Assert.DoesNotContain(",:", "," & Get_Setting("Menu", "T19"))
        ApplyMenuShortCutKeys(ms.Items, ":" & CInt(Keys.Control Or Keys.F6) & ",") ' as saved before
        Assert.Equal(Keys.None, CType(create.DropDownItems(0), ToolStripMenuItem).ShortcutKeys)
    End Sub

    ' Mono fires the first-made item with the key among all MDI windows (their items' top-level form
    ' is the main window): Ctrl+A in the active Details window must run its own Select All.
    <Fact>
    Public Sub Menu_key_runs_the_active_MDI_windows_item()
        ProgramDb.StartProgram()
        Dim m As New dbamdi
        RemoveHandler m.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), m, "dbamdi_Load"), EventHandler) ' the start is not under test
        Dim w1 As New dbadetail With {.MdiParent = m}, w2 As New dbadetail With {.MdiParent = m}, hit As Form = Nothing
        AddHandler w1.mensall.Click, Sub() hit = w1
        AddHandler w2.mensall.Click, Sub() hit = w2
        Try
            m.Show() : w1.Show() : w2.Show()
            For Each w In {w2, w1}
                w.Activate()
                Press(w, Keys.Control Or Keys.A)
                Assert.Same(w, hit)
            Next
        Finally
            w1.Dispose() : w2.Dispose() : m.Dispose()
        End Try
    End Sub

    ' Options > Database Profiles: a profile typed in the grid's new-row line becomes a row for Save.
    <Fact>
    Public Sub Profiles_new_row_typed_is_added()
        ProgramDb.StartProgram()
        Dim f As New dbaoptions, xg As Xceed.Grid.GridControl = Nothing
        Try
            Dim ins = NewRowLine(f, "xgprof", xg)
            TypeIn(ins.Cells(0), "p19", Keys.Tab)
            TypeIn(ins.Cells(1), "PostgreSQL Unicode", Keys.Return)
            Dim r = xg.DataRows(xg.DataRows.Count - 1)
            Assert.Equal("p19", CStr(r.Cells(0).Value))
            Assert.Equal("PostgreSQL Unicode", CStr(r.Cells(1).Value))
            Assert.True(f.Controls.Find("comprofsave", True)(0).Enabled)
        Finally
            f.Close()
        End Try
    End Sub

End Class
