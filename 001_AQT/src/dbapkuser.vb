''' <summary>
''' A dialog for editing user-defined unique keys per table, kept in the database's pk file. On load
''' it parses each line of db.pk_filename into a pk_type and fills a three-column grid of table,
''' hidden database and key columns. Add picks a table through the dbanewtab dialog, rejects a
''' duplicate for the current logon database, then asks for key columns through the dbapk dialog.
''' The columns cell gets an editor with a "..." button that reopens dbapk for that row's table.
''' Each change enables OK, which rewrites the whole file from the grid and sets db.has_pkfile.
''' </summary>
Friend Class dbapkuser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be assigned before the form is shown, since Load reads db.Name and db.pk_filename.
    ''' </summary>
    Public db As AQTDatabase
    Public Tname As String

    Dim m_previousCurrentCell As Xceed.Grid.Cell
    Dim m_cellvalue As String
    Dim m_colFlag As Boolean
    ''' <summary>
    ''' Seeds the shared key dialog by splitting cols with pk_splitcols in mode 3 and turns off its
    ''' save options, then shows it modally. On confirmation (dbapk_return) it returns the columns
    ''' from pk_setcols(3); otherwise it returns "", which both callers treat as cancel.
    ''' </summary>
    Private Function get_pks(ByRef Tname As String, ByRef cols As String) As String
        ' call macro to handle user's answer for primary keys
        pk_splitcols(cols, 3, db, Tname)
        dbapk.db = db
        dbapk.Tname = Tname
        dbapk.called_by_data = False
        dbapk.ask_to_save_pk = False
        dbapk.auto_save_pk = False
        dbapk.ShowDialog()
        If dbapk_return = True Then
            get_pks = pk_setcols(3)
        Else
            get_pks = ""
        End If
    End Function
    ''' <summary>
    ''' Sets dbanewtab to list tables only, with no database list, no cross-database choice and no
    ''' copy option. Returns the chosen dbanewtab_tabname, or "" when it is empty.
    ''' </summary>
    Private Function get_table() As String
        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False
        dbanewtab_comfrom = "S"
        dbanewtab.db = db
        dbanewtab.dbg = db.db_group
        dbanewtab.title = "Select Table"
        dbanewtab.set_table_list("")
        dbanewtab.showdblist = False
        dbanewtab.allow_diffdb = False
        dbanewtab.showcopy = False
        dbanewtab_type = ""
        dbanewtab.ShowDialog()
        If Len(dbanewtab_tabname) > 0 Then
            get_table = dbanewtab_tabname
        Else
            get_table = ""
        End If
    End Function
    Private Sub load_pks()
        ' read the pk_file, and store in collection, then load to grid
        On Error GoTo load_error
        Dim file_line As String
        Dim list As Collection
        Dim pk_class As New pk_type
        list = read_file_lines(db.pk_filename)
        For Each file_line In list
            ' The same pk_class is parsed into for every line, and lines that yield an empty table
            ' name are skipped.
            pk_class.FromString(file_line)
            If pk_class.Tname <> "" Then
                ' poulate grid for this line
                With xgpk.DataRows.AddNew
                    .Cells(0).Value = pk_class.Tname
                    .Cells(1).Value = pk_class.dbname
                    ' Columns are shown after removebrak, and pk_write_from_grid writes back the
                    ' grid text as it stands.
                    .Cells(2).Value = removebrak(pk_class.cols)
                    .EndEdit()
                End With
            End If
        Next
        xgpk.Columns(0).Width = 200
        Exit Sub
' An error stops loading; rows already added stay in the grid.
load_error:
        err_msg_simple("load_pks", Err.Description, "")
    End Sub

    Private Sub comadd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comadd.Click
        ' check if this table is already presnet if add
        On Error GoTo comadd_error
        Dim Tname As String
        Dim cols As String
        Dim i As Integer

        Tname = get_table()
        If Tname = "" Then Exit Sub
        ' HERE check if table already present and take appropriate action
        For i = 0 To xgpk.DataRows.Count - 1
            ' A duplicate needs both the table name and the current logon database to match, so an
            ' entry stored for another database does not block the add.
            If xgpk.DataRows(i).Cells(0).Value = Tname And xgpk.DataRows(i).Cells(1).Value = db.logon_database Then
                MsgBox("An entry for this table already exists", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next

        ' Starts from no columns; an empty result means the user cancelled, so no row is added.
        cols = get_pks(Tname, "")
        If cols = "" Then Exit Sub
        With xgpk.DataRows.AddNew
            .Cells(0).Value = Tname
            .Cells(1).Value = db.logon_database
            .Cells(2).Value = cols
            .EndEdit()
        End With
        resize_grid_xg(xgpk, 1.4)
        comok.Enabled = True
        Exit Sub
comadd_error:
        err_msg_simple("comadd", Err.Description, "")
    End Sub

    Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
        Me.Close()
    End Sub

    Private Sub comdelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdelete.Click
        ' delete the current row
        If xgpk.DataRows.Count < 1 Then
            Exit Sub
        End If
        ' The row leaves only the grid; the file changes only when OK is pressed.
        xgpk.DataRows.Remove(xgpk.CurrentRow)
        comok.Enabled = True
    End Sub


    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(29)
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        ' OK disables itself until the next change. Cancel just closes, so unsaved grid edits are
        ' lost.
        pk_write_from_grid()
        comok.Enabled = False
    End Sub
    Private Sub pk_write_from_grid()
        ' write out the pk_file from grid data
        On Error GoTo pk_write_error
        Dim i As Int16
        Dim pk_class As New pk_type
        Dim free_file As Int16

        free_file = 0
        free_file = FreeFile()
        ' Output mode replaces the file, so afterwards it holds only the grid rows written below,
        ' in grid order.
        FileOpen(free_file, db.pk_filename, OpenMode.Output)
        For i = 0 To xgpk.DataRows.Count - 1
            pk_class.Tname = xgpk.DataRows(i).Cells(0).Value
            pk_class.dbname = xgpk.DataRows(i).Cells(1).Value
            pk_class.cols = xgpk.DataRows(i).Cells(2).Value
            ' Rows missing a table name or columns are not written.
            If pk_class.Tname <> "" And pk_class.cols <> "" Then
                PrintLine(free_file, pk_to_string(pk_class))
            End If
        Next
        FileClose(free_file)
        ' The flag follows the grid's row count, not the number of lines written.
        If xgpk.DataRows.Count > 0 Then
            db.has_pkfile = True
        Else
            db.has_pkfile = False
        End If
        Exit Sub
pk_write_error:
        err_msg_simple("pk_write", Err.Description, "")
    End Sub
    Private Sub dbapkuser_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo form_load_error
        initialise_form(Me)
        Me.Text = "User-Defined Keys for " & db.Name & " (" & db.pk_filename & ")"
        lblmsg.Text = "You can use this window to define Unique Keys for your tables and views. This is useful in cases when these keys cannot be defined to the database."

        grid_setup_xg(xgpk, True, True, "simple")
        GroupByRow1.Visible = False
        grid_setcols_xg(xgpk, "Table,Database,Cols", "", False, "", "", "", True, "", False, "")
        ' Hidden but kept, because the duplicate check and the file writer read the database from
        ' this cell.
        xgpk.Columns(1).Visible = False
        xgpk.Columns(2).Width = 200
        ' Key columns can also be typed in directly.
        xgpk.Columns(2).ReadOnly = False
        Me.ColumnManagerRow1.Font = New System.Drawing.Font(Me.ColumnManagerRow1.Font.Name, Me.ColumnManagerRow1.Font.Size, FontStyle.Bold)

        ' load any existing pkeys
        load_pks()

        ' The button becomes a child of the text box after its text area. The activation handlers
        ' find it as Controls(1), and ButtonClick treats Controls(0) as the TextBoxArea.
        Dim tb As New Xceed.Editors.WinTextBox
        Dim MyDropDownButton1 As New System.Windows.Forms.Button
        MyDropDownButton1.Visible = False
        MyDropDownButton1.Text = "..."
        MyDropDownButton1.Width = 20
        MyDropDownButton1.BackColor = Color.LightGray
        tb.Controls.Add(MyDropDownButton1)
        xgpk.Columns(2).CellEditorManager = New Xceed.Grid.Editors.TextEditor(tb)
        ' The button is shown and its Click is wired only while a cell is being edited.
        ' Deactivating removes the handler so repeated edits do not stack up duplicate click
        ' handlers.
        AddHandler xgpk.Columns(2).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
        AddHandler xgpk.Columns(2).CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
        xgpk.Columns(2).CellViewerManager = New Xceed.Grid.Viewers.TextViewer(tb)
        Exit Sub
form_load_error:
        err_msg_simple("Form_Load", Err.Description, "")
    End Sub

    Private Sub dbapkuser_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

    End Sub

    ''' <summary>
    ''' Sorting changes row order, and that order becomes the line order in the file, so it counts
    ''' as an edit.
    ''' </summary>
    Private Sub xgpk_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgpk.Sorted
        comok.Enabled = True
    End Sub

    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        Dim textbox As Xceed.Editors.WinTextBox = CType(e.Control, Xceed.Editors.WinTextBox)
        CType(textbox.Controls(1), System.Windows.Forms.Button).Visible = True
        AddHandler CType(textbox.Controls(1), System.Windows.Forms.Button).Click, AddressOf ButtonClick
    End Sub
    Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        Dim textbox As Xceed.Editors.WinTextBox = CType(e.Control, Xceed.Editors.WinTextBox)
        Dim MyDropDownButton1 As System.Windows.Forms.Button = CType(textbox.Controls(1), System.Windows.Forms.Button)
        MyDropDownButton1.Visible = False
        RemoveHandler CType(textbox.Controls(1), System.Windows.Forms.Button).Click, AddressOf ButtonClick
    End Sub
    Private Sub ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cols As String
        Dim Tname As String
        ' find which row this invoked from 
        Dim i As Int32
        ' The "..." button has no row of its own, so the row being edited is taken from the grid's
        ' current row.
        i = xgpk.DataRows.IndexOf(xgpk.CurrentRow)
        Tname = xgpk.DataRows(i).Cells(0).Value.ToString
        cols = xgpk.DataRows(i).Cells(2).Value.ToString

        ' The row's current columns seed the dialog, so it opens with the existing key selected.
        cols = get_pks(Tname, cols)
        If cols <> "" Then
            ' Updates the open editor's text as well as the cell value, so the editor still shows
            ' the new columns.
            CType(xgpk.CurrentCell.CellEditorControl.Controls(0), Xceed.Editors.TextBoxArea).Text = cols
            xgpk.DataRows(i).Cells(2).Value = cols
            comok.Enabled = True
        End If
    End Sub
End Class
