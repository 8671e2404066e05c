' Lets the user view and change keyboard shortcuts for a set of menu items in an Xceed grid, then
' saves them as a setting and applies them to the menus. On load, each leaf menu item reachable
' from tsCol becomes one grid row holding its full menu path, the modifier check boxes, the key
' and the item name, so the caller must set tsCol and menuname before the form loads. OK checks
' every row, writes a keycode string into each row's Tag and runs a duplicate check over those
' tags. It saves only when no row was flagged. Revert deletes the stored setting for menuname
' instead of editing the grid.
Imports System.text
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports System.windows.forms
Imports System.ComponentModel
Imports Xceed.Utils
Imports Xceed.Editors
Friend Class dbaShortcutKeys
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Top-level menu items to edit; read on load to fill the grid and read again on OK to apply
    ''' the new keys.
    ''' </summary>
    Public tsCol As ToolStripItemCollection
    ''' <summary>
    ''' Names the stored setting, and the value "SQL" turns on the extra menu filtering in
    ''' populate_grid_xg.
    ''' </summary>
    Public menuname As String

    Private gridsel As GridSelection

    ''' <summary>
    ''' True while the grid is being built, so xg_CurrentCellChanged does not call StartSel before
    ''' gridsel has been created.
    ''' </summary>
    Private GridLoading As Boolean = False
    ''' <summary>
    ''' Index of the first flagged row to scroll to after a failed OK; -1 means none has been found
    ''' yet.
    ''' </summary>
    Private rowToView As Integer

    ''' <summary>
    ''' Tag marker for a row that failed validation, so CheckForMatch leaves that row out when
    ''' comparing keycodes.
    ''' </summary>
    Const AQTERR As String = "AQTerror"

    Private Sub ShortcutKeys_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initialise_form(Me)
            Me.Text = "Customize Shortcuts Keys"

            ' The guard is set before any rows are added, since populating the grid moves the
            ' current cell.
            GridLoading = True
            grid_setup_xg(xg, True, True, "simple")
            ' Columns in order with their widths; Name holds the menu item's Name, which becomes
            ' the key under which its shortcut is saved.
            grid_setcols_xg(xg, _
                            "Description,Ctrl,Alt,Shift,Key,Name", _
                            "320,60,60,60,60,60", _
                            False, _
                            "s,b,b,b,s,s", _
                            "t,t,t,t,t,f", _
                            "t,f,f,f,f,t", _
                            True, _
                            "", _
                            False, _
                            "")

            ' Together with the ActivatingControl handler, this lets one click on a Key cell open
            ' its list.
            xg.SingleClickEdit = True
            xg.RowSelectorPane.Visible = True

            Grid_Add_Numbers(xg)
            populate_grid_xg()
            SetRowSelectorWidth(xg)
            ColumnManagerRow1.AllowSort = False
            GridLoading = False

            ' The selection helper is created only after loading ends; StartSel is then called
            ' again on every later current-cell change.
            gridsel = New GridSelection(False)
            gridsel.SetGrid(xg)
            gridsel.StartSel()


        Catch ex As Exception
            err_msg_simple("dbaShortcutKeys > ShortcutKeys_Load: ", ex.Message, "")
        End Try
    End Sub

    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Editors.CellEditorEventArgs)
        Try
            ' The Key column's combo opens its list as soon as the editor activates, so a key can
            ' be picked with a single click.
            If TypeOf e.Control Is WinComboBox Then
                Dim keys As WinComboBox = DirectCast(e.Control, WinComboBox)
                If Not (keys.DroppedDown) Then
                    Call keys.OpenDropDown()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub populate_grid_xg()
        Dim i As Integer
        Dim menuPath As String
        Try
            menuPath = ""
            ' The Key column gets a fixed list editor, so keys can only be picked from the entries
            ' LoadKeyboardKeys builds.
            Dim cbo As ComboBoxEditor = LoadKeyboardKeys()
            xg.Columns("Key").CellEditorManager = cbo
            With cbo.TemplateControl
                .DropDownSize = New Size(100, 150)
            End With
            xg.Columns("Key").ReadOnly = False

            AddHandler xg.Columns("Key").CellEditorManager.ActivatingControl, New Editors.CellEditorEventHandler(AddressOf CellEditorManager_ActivatingControl)

            ' Each top-level menu's text, with its ampersand accelerators removed, starts the path
            ' shown in Description.
            For Each item As ToolStripMenuItem In tsCol
                menuPath = (item.Text & "").Replace("&", "")
                For i = 0 To item.DropDownItems.Count - 1
                    If TypeOf item.DropDownItems(i) Is ToolStripMenuItem Then
                        Dim tsmen As System.Windows.Forms.ToolStripMenuItem = CType(item.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem)
                        ' An item with empty text ends the scan of the rest of that menu.
                        If tsmen.Text.Length > 0 Then
                            ' For the SQL menu, the Window, Grid and untitled menus are skipped as
                            ' soon as their first item is seen. Under Table or File the scan stops
                            ' at the first item whose text starts with a digit, so that item and
                            ' everything after it are not listed.
                            If menuname = "SQL" Then
                                If (menuPath = "Table" Or menuPath = "File") And IsNumeric(tsmen.Text.Replace("&", "").Substring(0, 1)) _
                                    Or menuPath = "Window" Or menuPath = "Grid" Or menuPath = "" Then
                                    Exit For
                                End If
                            End If
                        Else
                            Exit For
                        End If
                        AddShortCut(tsmen, menuPath)
                    End If
                Next
            Next

        Catch ex As Exception
            err_msg_simple("dbaShortcutKeys > populate_grid_xg: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Walks a menu item recursively and adds one grid row per leaf. Each level appends " &gt; "
    ''' and the item text, so Edit holding Find holding Next gives the description "Edit &gt; Find
    ''' &gt; Next". Items that have children get no row of their own; only their leaves do.
    ''' </summary>
    Private Sub AddShortCut(ByVal tsmItemRef As ToolStripMenuItem, ByVal menuPath As String)
        Try
            Dim ctrl As Boolean
            Dim alt As Boolean
            Dim shft As Boolean
            Dim comboKey As String
            Dim ckey As New KeysConverter
            Dim menuText As String = ""
            Dim menuPathNew As String = ""
            Dim gridMenuText As String = ""
            Dim gridShortcutKeyName As String = ""
            menuPath += " > "
            If TypeOf tsmItemRef Is ToolStripMenuItem Then
                menuText = menuPath & tsmItemRef.Text.Replace("&", "")
                menuPathNew = ""
                If tsmItemRef.DropDownItems.Count > 0 Then
                    For i As Int16 = 0 To tsmItemRef.DropDownItems.Count - 1
                        ' TryCast passes over separators and other entries that are not menu
                        ' items.
                        Dim tsMenuItemRef As ToolStripMenuItem = TryCast(tsmItemRef.DropDownItems(i), ToolStripMenuItem)
                        If tsMenuItemRef IsNot Nothing Then
                            gridShortcutKeyName = tsMenuItemRef.Name
                            menuPathNew = menuText
                            AddShortCut(tsMenuItemRef, menuPathNew)
                        End If
                    Next
                Else
                    menuPathNew = ""
                    If menuPathNew = "" Then
                        gridMenuText = menuText
                        gridShortcutKeyName = tsmItemRef.Name
                    Else
                        gridMenuText = menuPathNew
                    End If
                    comboKey = ""
                    ' Splits the item's current ShortcutKeys into the three modifier flags and the
                    ' key name that fill the row.
                    interpret_keycode(ckey, tsmItemRef.ShortcutKeys, ctrl, alt, shft, comboKey)
                    Dim row1 As Xceed.Grid.DataRow = xg.DataRows.AddNew()
                    row1.Cells("Ctrl").Value = ctrl
                    row1.Cells("Alt").Value = alt
                    row1.Cells("Shift").Value = shft
                    row1.Cells("Key").Value = comboKey
                    row1.Cells("Description").Value = gridMenuText.Replace("&", "")
                    row1.Cells("Name").Value = gridShortcutKeyName
                    ' EndEdit commits the new row to the grid.
                    row1.EndEdit()
                    row1 = Nothing
                End If
            End If
        Catch ex As Exception
            err_msg_simple("dbaShortcutKeys > AddShortCut: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Key column's choices: a blank entry to clear the key, A to Z, F1 to F12 and 0 to
    ''' 9, which is 49 items in all. Returns Nothing if building fails.
    ''' </summary>
    Private Function LoadKeyboardKeys() As ComboBoxEditor
        Dim i As Integer
        Try
            Dim cboeditor As New ComboBoxEditor
            With cboeditor
                .Items.Add("")
                For i = Asc("A") To Asc("Z")
                    .Items.Add(Chr(i))
                Next
                For i = 1 To 12
                    .Items.Add("F" + i.ToString)
                Next
                For i = 0 To 9
                    .Items.Add(i.ToString)
                Next
            End With
            Return cboeditor
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks every row, then saves and applies the shortcuts only if no row is incomplete and no
    ''' keycode repeats. res records how far the method got and is shown in the error message if an
    ''' exception occurs.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim res As Integer = 0
        Try
            Dim sb As New System.Text.StringBuilder
            Dim ckey As New KeysConverter
            Dim shortcutKeysUsed As Boolean = False, shortcutsIncompleted As Boolean = False
            Dim keysHashtable As Collection = New Collection
            gridsel.ResetSelection()
            rowToView = -1
            res = 1
            If tsCol Is Nothing Then
                err_msg("Menu Collection is Nothing")
                Exit Sub
            End If
            For Each row3 As Xceed.Grid.DataRow In xg.DataRows
                res = 2
                ' Tag and colour are reset on each pass, so flags from an earlier failed OK do not
                ' linger.
                row3.Tag = "" : row3.BackColor = Color.White
                Dim key As String = CStr(row3.Cells("Key").Value)
                ' An empty Key cell can read as Nothing; treating it as blank keeps the
                ' comparisons below simple.
                If key Is Nothing Then key = ""
                Dim ctl As Boolean = CBool(row3.Cells("Ctrl").Value)
                Dim it_alt As Boolean = CBool(row3.Cells("Alt").Value)
                Dim shft As Boolean = CBool(row3.Cells("Shift").Value)

                ' A modifier without a key is incomplete; for example, Ctrl ticked with a blank
                ' Key turns the row yellow and tags it AQTERR.
                If ctl Or it_alt Or shft Then
                    If key <> "" Then
                        res = 3
                        row3.Tag = get_keycode(ckey, ctl, it_alt, shft, key)
                    Else
                        res = 4
                        row3.BackColor = Color.Yellow : row3.Tag = AQTERR
                        shortcutsIncompleted = True
                        If rowToView = -1 Then
                            rowToView = row3.Index
                        End If
                    End If
                Else
                    ' With no modifier, only multi-character keys are accepted: F5 alone is kept,
                    ' but A or 7 alone is flagged. A row with neither modifiers nor a key keeps an
                    ' empty Tag and means no shortcut.
                    If key <> "" Then
                        If key.Length <= 1 Then
                            res = 5
                            row3.BackColor = Color.Yellow : row3.Tag = AQTERR
                            shortcutsIncompleted = True
                            If rowToView = -1 Then
                                rowToView = row3.Index
                            End If
                        Else
                            res = 6
                            row3.Tag = get_keycode(ckey, ctl, it_alt, shft, key)
                        End If
                    End If
                End If
            Next
            res = 7
            ' This runs only after every tag is set, since CheckForMatch compares the tags the
            ' loop above wrote.
            shortcutKeysUsed = CheckForMatch()
            res = 8
            If shortcutKeysUsed Or shortcutsIncompleted Then
                res = 9
                err_msg("Either you have matching shortcuts or have not added a Shortcut Key correctly ie. Ctrl and/or Alt and/or Shift and Shortcut key. (Note: F keys do not need Ctrl, Alt or Shift)" & vbCrLf & "Please revise yellow rows.")
                ' The bounds check comes before scrolling to the first row that needs attention.
                If rowToView >= 0 And rowToView < xg.DataRows.Count Then
                    xg.DataRows(rowToView).BringIntoView()
                End If
                Exit Sub
            Else
                res = 10
                For Each dr As Xceed.Grid.DataRow In xg.DataRows
                    ' Rows with an empty tag have no shortcut and rows with no name (Mono's window
                    ' items) no key to save them under, so both are left out. The saved string
                    ' looks like "Name:keycode,Name:keycode," with a trailing comma.
                    If dr.Tag <> "" And dr.Cells("Name").Value & "" <> "" Then
                        sb.Append(dr.Cells("Name").Value & ":" & dr.Tag.ToString & ",")
                    End If
                Next
                res = 11
                Dim menuToAdd As String = sb.ToString
                res = 12
                ' The same string is stored under menuname and then applied to the menu items in
                ' tsCol, so the saved and live shortcuts match.
                Save_Setting("Menu", menuname, menuToAdd, False, False, False)
                res = 13
                ApplyMenuShortCutKeys(tsCol, menuToAdd, True)
                res = 14
                Me.Close()
            End If
        Catch ex As Exception
            err_msg_simple("dbaShortcutKeys > btnOK_Click: ErrCode = " & res.ToString & " - ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' After loading, every move of the current cell restarts the selection helper.
    ''' </summary>
    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentCellChanged
        If Not GridLoading Then
            gridsel.StartSel()
        End If
    End Sub

    ''' <summary>
    ''' Compares each row's tag with every other row's tag. Each pair of equal keycodes on different
    ''' rows turns both rows yellow, and the first such row is recorded in rowToView if no row was
    ''' recorded yet. Rows tagged AQTERR or left empty are not used as the first value. Returns True
    ''' when any duplicate was found.
    ''' </summary>
    Private Function CheckForMatch() As Boolean
        Try
            Dim foundInvalid As Boolean = False
            For Each dr1 As Xceed.Grid.DataRow In xg.DataRows
                If Not (dr1.Tag Is Nothing) Then
                    If dr1.Tag.ToString <> AQTERR And dr1.Tag.ToString <> "" Then
                        Dim firstVal As String = CStr(dr1.Tag)
                        For Each dr2 As Xceed.Grid.DataRow In xg.DataRows
                            If Not (dr2.Tag Is Nothing) Then
                                If dr2.Tag <> AQTERR And dr1.Tag.ToString <> "" Then
                                    Dim secndVal As String = CStr(dr2.Tag)
                                    If firstVal = secndVal And dr1.Index <> dr2.Index Then
                                        If rowToView = -1 Then
                                            rowToView = dr1.Index
                                        End If
                                        dr1.BackColor = Color.Yellow : dr2.BackColor = Color.Yellow
                                        foundInvalid = True
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            Return foundInvalid
        Catch ex As Exception
            err_msg_simple("dbaShortcutKeys > CheckShortcuts: ", ex.Message, "")
        End Try
    End Function

    ''' <summary>
    ''' Removes the saved shortcut setting for menuname. The grid and the menus in tsCol are left as
    ''' they are, so the message defers the effect until the window is next opened.
    ''' </summary>
    Private Sub btnRevert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRevert.Click
        Try
            Delete_Setting("Zalvitra", "Menu", menuname, False)
            MessageBox.Show("Changes will come into effect the next time the window is opened")
            Me.Close()
        Catch ex As Exception
            err_msg_simple("dbaShortcutKeys > btnRevert_Click: ", ex.Message, "")
        End Try
    End Sub

 
End Class
