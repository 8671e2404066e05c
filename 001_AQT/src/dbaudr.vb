' Lets the user view and edit the user-defined relationships (joins between tables) of one
' database in an 11-column grid, loaded from and written back to the database's udr file. At form
' load, load_udrs fills the grid one row per stored relationship while the cell-change handler is
' detached. The Add, Edit and "..." buttons open the table picker (dbanewtab) and the join dialog
' (dbajoin), passing data through their fields and module-level variables, and get_joins copies
' the result back into the row's cells. comok.Enabled serves as the unsaved-changes flag: edits,
' sorts and deletes set it, saving clears it, and Cancel checks it before closing. Saving rewrites
' the whole file from the grid rows, in grid order.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Collections
Imports System.Windows.Forms
Friend Class dbaudr
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Database whose relationships are shown; its udr_filename, dbsysowner and logon_database
	''' decide where the rows are saved and how they are filled in.
	''' </summary>
	Public db As AQTDatabase
	''' <summary>
	''' Copied into comadd.Enabled at load, so when False no new relationships can be added.
	''' </summary>
	Public addmode As Boolean
    ''' <summary>
    ''' Table name used to prefill the From Table of new rows; when empty, comadd asks for the From
    ''' Table first.
    ''' </summary>
    Public Tname As String
    ''' <summary>
    ''' When True, get_table returns at once, so the table picker is never shown, and the From
    ''' Table, To Table and Where columns are made writable for typing instead.
    ''' </summary>
    Public called_from_dbagui As Boolean
	''' <summary>
	''' Opens the join dialog for grid row rowno and writes the chosen columns and join type back
	''' into that row. Both tables are loaded into a fresh query builder, the stored column lists
	''' become QJoinCol pairs, and the dialog edits that join. Nothing in the row changes if either
	''' table is missing or the dialog reports no success.
	''' </summary>
	Private Sub get_joins(ByRef rowno As Integer)
        On Error GoTo err_handler
        Dim db_a As String
        Dim db_b As String
        Dim maxcol As Short
        Dim cola(20) As String
        Dim colb(20) As String
        Dim i As Short
        Dim mydatarow As Xceed.Grid.DataRow
		mydatarow = Me.xgJoins.DataRows(rowno)
        Dim tabnamefrom As String
        Dim tabnameto As String
		tabnamefrom = CStr(mydatarow.Cells(0).Value)
		tabnameto = CStr(mydatarow.Cells(1).Value)
		' Both table names are needed, because the join columns are looked up in the tables' own
		' column lists.
		If tabnamefrom = "" Or tabnameto = "" Then
			MsgBox("Select the table names first")
			mydatarow = Nothing
			Exit Sub
		End If
		Dim QB As aqtQB
		QB = New aqtQB
		Dim QJ As QJoin
		QJ = New QJoin

        Dim tabfrom As QTab
        tabfrom = QB.AddTable(db, tabnamefrom, True)
		If tabfrom Is Nothing Then
			MsgBox("Cannot find table " & tabnamefrom)
			mydatarow = Nothing
			Exit Sub
		End If

		tabfrom.Correl = ""
		QJ.Table1 = tabfrom

        Dim tabto As QTab
        tabto = QB.AddTable(db, tabnameto, True)
		If tabto Is Nothing Then
			MsgBox("Cannot find table " & tabnameto)
			Exit Sub
		End If
        tabto.Correl = "" ' So build_code_core does NOT add the correlation name ( = until first space)
        QJ.Table2 = tabto
        Dim mycell As Xceed.Grid.Cell = mydatarow.Cells(2)
		' The column lists are comma-separated, with entries read from index 1 up to the returned
		' count, so at most 20 pairs fit in cola and colb.
		maxcol = splitup_line_simple(CStr(mycell.Value), ",", 20, cola)
		Dim XmaxCol As Short
		XmaxCol = maxcol
		mycell = mydatarow.Cells(3)
		maxcol = splitup_line_simple(CStr(mycell.Value), ",", 20, colb)
		' For example, From Cols "id,code" with To Cols "cust_id,cust_code" gives two pairs, id
		' with cust_id and code with cust_code; a pair is skipped if either name is empty once its
		' double quotes are removed.
		For i = 1 To XmaxCol
            db_a = removechar(cola(i), """")
            db_b = removechar(colb(i), """")
            If Not db_a = "" And Not db_b = "" Then
                Dim qjoincol As QJoinCol
                qjoincol = QJ.AddJoinCol
                qjoincol.TabCol1 = tabfrom.FindCol(db_a)
                qjoincol.TabCol2 = tabto.FindCol(db_b)
            End If
        Next

        ' With at least one column pair the dialog opens on the existing join ("m"); with none it
        ' gets mode "a", which is the path for a newly made join.
        If QJ.JoinCols.Count > 0 Then
            dbajoin.joinmode = "m"
        Else
            dbajoin.joinmode = "a"
        End If
		QJ.jointype = CStr(xgJoins.DataRows(rowno).Cells(5).Value)
		
		' The dialog takes its inputs from shared fields, and its result comes back in the
		' module-level dbajoin_return.
		dbajoin.fgui = Nothing
		dbajoin.passjoin = QJ
		dbajoin.QB = QB
		dbajoin.db = db
		dbajoin.passtabfrom = tabfrom
		dbajoin.passtabto = tabto
		dbajoin.ShowDialog()
		
		If dbajoin_return = False Then
			Exit Sub
		End If
		
        ' A new join is the first in the builder (the collection is 1-based); a modified one is QJ,
        ' which the join window changed in place.
        If QB.QJoins.Count > 0 Then QJ = QB.QJoins(1)

        maxcol = QJ.JoinCols.Count

        ' Rebuilds the column-name arrays from the edited join, so the row shows exactly the pairs
        ' the dialog kept.
        For i = 1 To maxcol
            Dim qjoincol As QJoinCol
            qjoincol = QJ.JoinCols(i)
            cola(i) = qjoincol.TabCol1.Colname
            colb(i) = qjoincol.TabCol2.Colname
        Next

		Dim s As String
        s = delimited_list(cola, ",", maxcol)
        ' When the user is typing in the cell, the text goes into the open editor's text box;
        ' setting Value instead would be overwritten when the edit is committed.
        If mydatarow.Cells(2).IsBeingEdited Then
            CType(mydatarow.Cells(2).CellEditorControl.Controls(0), Xceed.Editors.TextBoxArea).Text = s
        Else
            mydatarow.Cells(2).Value = s
        End If
        s = delimited_list(colb, ",", maxcol)
        If mydatarow.Cells(3).IsBeingEdited Then
            CType(mydatarow.Cells(3).CellEditorControl.Controls(0), Xceed.Editors.TextBoxArea).Text = s
        Else
            mydatarow.Cells(3).Value = s
        End If

        ' Num Cols is the pair count from the join, which keeps it in step with the two lists just
        ' written.
        mydatarow.Cells(4).Value = maxcol.ToString
		Me.xgJoins.DataRows(rowno).Cells(5).Value = QJ.jointype
        comok.Enabled = True
        resize_grid_xg(xgJoins, 2)
        Exit Sub
err_handler:
        err_msg_simple("get_joins", Err.Description)
        Exit Sub
    End Sub
	
	''' <summary>
	''' Shows the table picker limited to tables in this database and puts the chosen name into cell
	''' c. The optional tabname only adds "to join to ..." to the picker's title.
	''' </summary>
	Private Sub get_table(ByVal c As Xceed.Grid.Cell, Optional ByRef tabname As String = "")
		If Me.called_from_dbagui = True Then
			Exit Sub
		End If
        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False
		dbanewtab_comfrom = "S"
		dbanewtab.db = db
		dbanewtab.dbg = db.db_group
		dbanewtab.title = "Select Table"
		If VB.Len(tabname) > 0 Then dbanewtab.title = dbanewtab.title & " to join to " & tabname
		dbanewtab.showdblist = False
		dbanewtab.allow_diffdb = False
		dbanewtab.showcopy = False
        dbanewtab_type = ""

        dbanewtab.ShowDialog()
		
		' An empty dbanewtab_tabname after the dialog means nothing was picked, and the cell is
		' left as it was.
		If Len(dbanewtab_tabname) > 0 Then
            If c.IsBeingEdited Then
                CType(c.CellEditorControl.Controls(0), Xceed.Editors.TextBoxArea).Text = dbanewtab_tabname
            Else
                c.Value = dbanewtab_tabname
            End If
        End If
    End Sub
	
	''' <summary>
	''' Packs the row's two table names into one Chr(1)-separated string of six fields: name, empty
	''' field, 1, then name, empty field, 2.
	''' </summary>
	Private Function get_tablist(ByRef rowno As Integer) As String
        get_tablist = CStr(xgJoins.DataRows(rowno).Cells(0).Value & Chr(1) & "" & Chr(1) & 1 & Chr(1) & xgJoins.DataRows(rowno).Cells(1).Value & Chr(1) & "" & Chr(1) & 2)
    End Function
	
	''' <summary>
	''' Appends one grid row per relationship read from the udr file. Each row's Tag is its 0-based
	''' read order, while rows added by comadd get the Tag "*".
	''' </summary>
	Private Sub load_udrs(ByRef do_resize As Boolean)
        On Error GoTo err_handler

        Dim udr As New udr_type
        Dim c As Short = 0
        Dim f As Short = udr_open(db)
        Dim cola As String
        Dim colb As String
        Dim maxcol As Short

        Dim x As Short
        Dim indx As Xceed.Grid.DataRow

        ' Detached while filling so the loaded values do not enable OK or recompute Num Cols; the
        ' Handles clause keeps one subscription, which AddHandler restores at the end.
        RemoveHandler dataRowTemplate1.CellValueChanged, AddressOf dataRowTemplate1_CellValueChanged
        ' Keeps reading until udr_read_one returns True.
        While Not udr_read_one(db, f, udr)
            cola = ""
            colb = ""
            For x = 1 To udr.numcols
                If x > 1 Then
                    cola = cola & ","
                    colb = colb & ","
                End If
                ' Column names are joined with commas through add_delim, so the cell holds the
                ' same comma-separated form that get_joins and the save code split.
                cola = cola & add_delim(udr.colsfrom(x), ",")
                colb = colb & add_delim(udr.colsto(x), ",")
            Next
            indx = xgJoins.DataRows.AddNew
            indx.Cells(0).Value = udr.tabfrom
            indx.Cells(1).Value = udr.tabto
            indx.Cells(2).Value = cola
            indx.Cells(3).Value = colb
            indx.Cells(4).Value = udr.numcols.ToString
            indx.Cells(5).Value = udr.jtype
            indx.Cells(6).Value = udr.database
            indx.Cells(7).Value = udr.isfkjoin
            indx.Cells(8).Value = udr.Desc
            indx.Cells(9).Value = udr.ignore_schema
            indx.Cells(10).Value = udr.joinwhere
            indx.Tag = c
            indx.EndEdit()
            indx = Nothing
            c = c + 1
        End While

        If do_resize Then resize_grid_xg(xgJoins, 2)
        AddHandler dataRowTemplate1.CellValueChanged, AddressOf dataRowTemplate1_CellValueChanged
        Exit Sub
err_handler:
        ' Remove-then-add leaves exactly one subscription whether the failure came before or after
        ' the handler was detached.
        RemoveHandler dataRowTemplate1.CellValueChanged, AddressOf dataRowTemplate1_CellValueChanged
        AddHandler dataRowTemplate1.CellValueChanged, AddressOf dataRowTemplate1_CellValueChanged
        err_msg_simple("load_udrs", Err.Description)
        Exit Sub
    End Sub
	
	''' <summary>
	''' Overwrites the udr file with every complete grid row, so rows that are left out are dropped
	''' from the file.
	''' </summary>
	Private Sub udr_write_from_grid()
        On Error GoTo err_handler
        Dim udr As New udr_type
        Dim i, x As Short

        Dim fn As Short = FreeFile()

        FileOpen(fn, db.udr_filename, OpenMode.Output)

        For i = 0 To xgJoins.DataRows.Count - 1
            ' A row is saved only when From Table, To Table, both column lists and Num Cols are
            ' all filled; incomplete rows are skipped silently.
            If CStr(xgJoins.DataRows(i).Cells(0).Value) <> "" And CStr(xgJoins.DataRows(i).Cells(1).Value) <> "" And CStr(xgJoins.DataRows(i).Cells(2).Value) <> "" And CStr(xgJoins.DataRows(i).Cells(3).Value) <> "" And CStr(xgJoins.DataRows(i).Cells(4).Value) <> "" Then
                udr.tabfrom = CStr(xgJoins.DataRows(i).Cells(0).Value)
                udr.tabto = CStr(xgJoins.DataRows(i).Cells(1).Value)
                udr.jtype = CStr(xgJoins.DataRows(i).Cells(5).Value)
                If udr.jtype = "" Then udr.jtype = "Inner"


                splitup_line((CStr(xgJoins.DataRows(i).Cells(2).Value)), ",")
                For x = 1 To words_count
                    udr.colsfrom(x) = words(x)
                Next
                udr.numcols = words_count
                splitup_line((CStr(xgJoins.DataRows(i).Cells(3).Value)), ",")
                For x = 1 To words_count
                    udr.colsto(x) = words(x)
                Next
                ' The stored count is the shorter of the two lists; for example 3 From Cols and 2
                ' To Cols saves 2 pairs.
                udr.numcols = minI(words_count, udr.numcols)

                ' The Database cell is kept only for databases with a dbsysowner; otherwise an
                ' empty database is written.
                If Len(db.dbsysowner) > 0 Then
                    udr.database = CStr(xgJoins.DataRows(i).Cells(6).Value)
                Else
                    udr.database = ""
                End If

                ' Any checkbox value that does not compare equal to "0" is stored as True.
                udr.isfkjoin = (xgJoins.DataRows(i).Cells(7).Value <> "0")
                ' Semicolons in the description are turned into commas before saving.
                udr.Desc = Replace(CStr(xgJoins.DataRows(i).Cells(8).Value), ";", ",")
                udr.ignore_schema = (xgJoins.DataRows(i).Cells(9).Value <> "0")
                Dim mycell As Xceed.Grid.Cell = xgJoins.DataRows(i).Cells(10)
                udr.joinwhere = clean_text2(CStr(mycell.Value))

                PrintLine(fn, udr.ToString)
            End If
        Next

        FileClose(fn)

        Exit Sub
err_handler:
        ' comok_Click disabled OK before calling this, so re-enabling it here keeps the unsaved
        ' changes marked and lets the user save again.
        FileClose(fn)
        comok.Enabled = True
        err_msg_simple("udr_write", Err.Description)
        Exit Sub
    End Sub

	''' <summary>
	''' Adds a row that defaults to an Inner join, then walks the user through picking the From
	''' Table (unless Tname is set), the To Table and the join columns. If a picker is cancelled the
	''' later steps are skipped, and the row stays with whatever has been filled.
	''' </summary>
	Private Sub comadd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comadd.Click
        On Error GoTo err_handler

        Dim mydatarow As Xceed.Grid.DataRow
        mydatarow = Me.xgJoins.DataRows.AddNew()

        ' Marks the row as added in this session, unlike loaded rows, whose Tag is their read
        ' index.
        mydatarow.Tag = "*"

        mydatarow.Cells(0).Value = Tname
        mydatarow.Cells(5).Value = "Inner"
        ' Database is prefilled only where the save code keeps it, that is, when dbsysowner is
        ' set.
        If Len(db.dbsysowner) > 0 Then
            mydatarow.Cells(6).Value = db.logon_database
        End If
        mydatarow.Cells(7).Value = False
        mydatarow.Cells(9).Value = False  ' generic checkbox
        mydatarow.EndEdit()
        mydatarow = Nothing

        Dim indx As Xceed.Grid.DataRow = xgJoins.DataRows(Me.xgJoins.DataRows.Count - 1)

        If Tname = "" Then
            get_table(indx.Cells(0))
        End If

        If xgJoins.DataRows(Me.xgJoins.DataRows.Count - 1).Cells(0).Value <> "" Then
            get_table(indx.Cells(1), Tname)
            If xgJoins.DataRows(Me.xgJoins.DataRows.Count - 1).Cells(1).Value <> "" Then
                get_joins(Me.xgJoins.DataRows.Count - 1)
                comok.Enabled = True
            End If
        End If

        Exit Sub
err_handler:
        err_msg_simple("comadd", Err.Description)
        Exit Sub
	End Sub
	
	Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
        ' OK being enabled is the only sign of unsaved changes, and answering Yes saves before the
        ' form closes.
        If comok.Enabled Then

            If MsgBox("You have unsaved changes. Do you want to save these before exiting?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                comok_Click(comok, New System.EventArgs())
            End If

        End If

        Me.Close()
    End Sub
	
	Private Sub comdelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdelete.Click
        ' delete the marked row

        On Error Resume Next

        Dim currentRow As Xceed.Grid.DataRow = TryCast(xgJoins.CurrentRow, Xceed.Grid.DataRow)
        If currentRow Is Nothing Then
            Exit Sub
        End If

        ' Only the grid row is removed; the file changes only when OK saves the grid.
        xgJoins.DataRows.Remove(currentRow)

        comok.Enabled = True
        Exit Sub
	End Sub
	
	Private Sub comedit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comedit.Click
        On Error GoTo err_handler


        If Me.xgJoins.DataRows.Count = 0 Then Exit Sub
        If Me.xgJoins.CurrentRow Is Nothing Then Exit Sub

        ' Edits the current row by its index among the data rows, which is also the index
        ' get_joins uses.
        get_joins(Me.xgJoins.DataRows.IndexOf(Me.xgJoins.CurrentRow))
        comok.Enabled = True
        Exit Sub
err_handler:
        err_msg_simple("comedit", Err.Description)
        Exit Sub
    End Sub

    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(209)
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        ' Disabled before writing so the grid counts as saved; the write's error handler turns it
        ' back on.
        comok.Enabled = False
        udr_write_from_grid()
    End Sub
	
	Private Sub dbaudr_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_handler

        initialise_form(Me)

        Me.Text = "User Defined Relationships for database " & db.Name & " (" & db.udr_filename & ")"

        lblmsg.Text = "You can use this window to define relationships between your tables and views. This is used by:" & Chr(13) & Chr(10) & "a) the GUI Query Builder. These become Known Relationships and can be added to your query with the Add all Related Tables button" & Chr(13) & Chr(10) & "b) the Link to Related Tables function of the Data Display window"


        xgJoins.DataRows.Clear()
        xgJoins.Columns.Clear()
        grid_setup_xg(xgJoins, True, True, "simple")
        ' Column index order used throughout: 0 From Table, 1 To Table, 2 From Cols, 3 To Cols, 4
        ' Num Cols, 5 Join Type, 6 Database, 7 FK Join?, 8 Description, 9 Generic?, 10 Where.
        grid_setcols_xg(xgJoins, "From Table,To Table,From Cols,To Cols,Num Cols,Join Type,Database,FK Join?,Description,Generic?,Where", "", False, "s,s,s,s,s,s,s,b,s,b,s", "t,t,t,t,f,t,f,t,t,t,t", " f,f,f,f,f,f,f,f,f,f,f", True, "", False, "")


        ' A hidden "..." button is put inside one text box that serves as editor and viewer for
        ' columns 0 to 3. The editor's text area is Controls(0) and this button is Controls(1),
        ' which get_joins and CellEditorManager_ActivatingControl rely on.
        Dim button As New Button

        button.Visible = False
        button.Text = "..."
        button.Width = 20
        button.BackColor = Color.LightGray

        Dim textedit As New Xceed.Editors.WinTextBox

        textedit.Controls.Add(button)

        xgJoins.Columns(0).CellEditorManager = New Xceed.Grid.Editors.TextEditor(textedit)
        xgJoins.Columns(1).CellEditorManager = New Xceed.Grid.Editors.TextEditor(textedit)
        xgJoins.Columns(2).CellEditorManager = New Xceed.Grid.Editors.TextEditor(textedit)
        xgJoins.Columns(3).CellEditorManager = New Xceed.Grid.Editors.TextEditor(textedit)

        AddHandler xgJoins.Columns(0).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
        AddHandler xgJoins.Columns(1).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
        AddHandler xgJoins.Columns(2).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
        AddHandler xgJoins.Columns(3).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl

        xgJoins.Columns(0).CellViewerManager = New Xceed.Grid.Viewers.TextViewer(textedit)
        xgJoins.Columns(1).CellViewerManager = New Xceed.Grid.Viewers.TextViewer(textedit)
        xgJoins.Columns(2).CellViewerManager = New Xceed.Grid.Viewers.TextViewer(textedit)
        xgJoins.Columns(3).CellViewerManager = New Xceed.Grid.Viewers.TextViewer(textedit)

        Dim cellEditor As New Xceed.Grid.Editors.ComboBoxEditor
        cellEditor.Items.Add("Inner")
        cellEditor.Items.Add("Left")
        cellEditor.Items.Add("Right")
        cellEditor.Items.Add("Full")

        ' Join Type is chosen from a fixed list, matching the "Inner" default used when adding and
        ' saving.
        xgJoins.Columns.Item("Join Type").CellEditorManager = cellEditor
        cellEditor.TemplateControl.DropDownSize = New Size(100, 150)

        If called_from_dbagui Then
            Me.xgJoins.Columns(0).ReadOnly = False
            Me.xgJoins.Columns(1).ReadOnly = False
            Me.xgJoins.Columns(10).ReadOnly = False
        End If

        load_udrs(True)

        comadd.Enabled = addmode
        comok.Enabled = False

        Exit Sub
err_handler:
        err_msg_simple("Form_Load", Err.Description)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Shows the "..." button each time an editor opens. The click handler is removed before it is
    ''' added so that it stays attached only once, however often the shared editor is activated.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        CType(CType(e.Control, Xceed.Editors.WinTextBox).Controls(1), Button).Visible = True
        RemoveHandler CType(CType(e.Control, Xceed.Editors.WinTextBox).Controls(1), Button).Click, AddressOf xgjoins_ButtonClick
        AddHandler CType(CType(e.Control, Xceed.Editors.WinTextBox).Controls(1), Button).Click, AddressOf xgjoins_ButtonClick
    End Sub

    Private Sub dbaudr_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

    End Sub

    ''' <summary>
    ''' Sorting counts as a change because saving writes the rows in grid order.
    ''' </summary>
    Private Sub xgJoins_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgJoins.Sorted

        comok.Enabled = True

    End Sub
    ''' <summary>
    ''' Any cell change marks the grid unsaved. Editing either column list also resets Num Cols to
    ''' the shorter list's count, for example "a,b,c" against "x,y" gives 2.
    ''' </summary>
    Private Sub dataRowTemplate1_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.CellValueChanged
        On Error GoTo err_handler
        comok.Enabled = True

        If Me.xgJoins.CurrentColumn Is Nothing Then
            Exit Sub
        End If

        If Me.xgJoins.CurrentRow Is Nothing Then
            Exit Sub
        End If

        Dim colid As Integer = Me.xgJoins.Columns.IndexOf(Me.xgJoins.CurrentColumn)

        Dim rowid As Integer = Me.xgJoins.DataRows.IndexOf(Me.xgJoins.CurrentRow)

        Dim cnta, cntb As Short

		If colid = 2 Or colid = 3 Then
            splitup_line(CStr(xgJoins.DataRows(rowid).Cells(2).Value), ",")
            cnta = words_count
            splitup_line(CStr(xgJoins.DataRows(rowid).Cells(3).Value), ",")
            cntb = words_count
            xgJoins.DataRows(rowid).Cells(4).Value = minI(cnta, cntb).ToString
        End If

        Exit Sub

err_handler:
        err_msg_simple("sgae", Err.Description)

	End Sub
    ''' <summary>
    ''' Sends a "..." click to the action for the current cell's column: a table picker for the From
    ''' or To Table (the latter titled with the From Table), the join dialog for either column list,
    ''' or the detail text dialog for Where.
    ''' </summary>
    Private Sub xgjoins_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo err_handler
        Dim cell As Xceed.Grid.Cell

        If Me.xgJoins.CurrentCell Is Nothing Then Exit Sub

        cell = Me.xgJoins.CurrentCell

        Dim currentrowidx As Integer
        currentrowidx = Me.xgJoins.DataRows.IndexOf(Me.xgJoins.CurrentRow)

        ' Which button is this?
        Select Case cell.ParentColumn.Index
            Case 0
                get_table(cell)
            Case 1
                get_table(cell, CType(cell.ParentRow.Cells(0).Value, String))
            Case 2, 3
                get_joins(currentrowidx)
            Case 10
                ' The Where text goes through the shared txtdetail variable both into and out of
                ' the detail dialog.
                txtdetail = CType(cell.Value, String)
                dbatxtdetail.ShowDialog()
                cell.Value = txtdetail

        End Select

        Exit Sub
err_handler:
        err_msg_simple("sgbc", Err.Description)
        Exit Sub
    End Sub
	''' <summary>
	''' Edit stays disabled until a row has become current.
	''' </summary>
	Private Sub xgJoins_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgJoins.CurrentRowChanged
        comedit.Enabled = True
    End Sub

End Class
