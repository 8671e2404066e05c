' Event handlers and setup routines for a form that defines a database object by editing
' parameters, an SQL text editor and column grids. setvars is the entry point: it loads the
' parameter definition into adm, records the mode and database, builds menus, toolbar and grids,
' and fills the window. Control handlers find their parameter through the control's Tag and pass
' new values to change_value. The column, index and foreign-key grids hand rows to one another.
' The settingup flag is raised while the window is being filled, and modeindex, set in setvars,
' picks the per-mode character that setup_view_display reads.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Xceed.Utils
Imports Xceed.Grid
Imports Xceed.Chart

Partial Friend Class admsing
	Inherits System.Windows.Forms.Form
    'set up view and constraint grid ctrls
    Private Sub setup_view_display(ByRef disptype As String)
        ' Lays out the column grid beside the editor for one display type. "view" shows the grid
        ' only if the first subobject's showparm has "y" at modeindex. Constraints and triggers
        ' show it only in "new" mode, "sumtab" always shows it, and "sql" hides both grid and
        ' button.
        On Error GoTo err_handler

        Dim setup_grid, show_button As Boolean
        setup_grid = True
        show_button = False

        ' A disptype not matched below keeps the defaults: grid shown and column-reference button
        ' hidden.
        Select Case disptype
            Case "view"
                If adm.SubObjects.Count > 0 Then
                    setup_grid = Mid(adm.SubObjects.Item(1).showparm, modeindex, 1) = "y"
                End If
                show_button = setup_grid
                lblvcols.Text = "View Columns"
                view_display = True
                help_id = 601
            Case "cons"
                constraint_display = True
                setup_grid = (Mode = "new")
            Case "trig"
                'assumes viewdisplay type already checked
                trigger_display = True
                setup_grid = (Mode = "new")
                help_id = 604
            Case "sumtab"
                lblvcols.Text = "Summary Table Columns"
                show_button = True
                help_id = 601
            Case "sql" 'no columns and no sql button
                show_button = False
                setup_grid = False
                help_id = 604
        End Select
        'change label for constraint
        If constraint_display Or trigger_display Then
            lblvcols.Text = "Double-click to add column to text"

        End If

        'need a table defn for constraint/trigger dispay - define table defn on the fly
        If setup_grid Then
            ' The grid sits in the left split panel, level with the editor's top, and is 10 pixels
            ' shorter than picttext.
            xgcols.Parent = sctext.Panel1
            xgcols.Visible = True
            xgcols.Top = ec.Top
            xgcols.Left = 10
            xgcols.Height = picttext.Height - 10
            ' Constraints and triggers get a one-column, read-only list of names with the column
            ' edit buttons hidden. Double-clicking a name adds it to the text, so the handler is
            ' not wired in read-only "prop" mode.
            If constraint_display Or trigger_display Then
                grid_setup_xg(xgcols, True, True, "simple")
                grid_setcols_xg(xgcols, "Column", 3000, , , , , , , , )
                With xgcols
                    .ReadOnly = True
                    .Columns(0).ReadOnly = True
                End With
                With xgcols_cmr
                    .AllowColumnResize = True
                    .AllowSort = False
                End With
                comaddcol.Visible = False
                comdelcol.Visible = False
                comgup.Visible = False
                comgdown.Visible = False
                If Mode <> "prop" Then
                    AddHandler xgcols.MouseDoubleClick, AddressOf Me.xgcols_Click
                End If
            End If
        End If

        ' Collapsing Panel1 when no grid is set up lets the editor fill the split container.
        sctext.Panel1Collapsed = Not setup_grid
        sctext.Panel2Collapsed = False
        ' The button that rebuilds the columns from the SQL appears only where the definition can
        ' change: new, redef and alt modes.
        comcolref.Visible = show_button And (Mode = "new" Or Mode = "redef" Or Mode = "alt")
        lblvcols.Visible = setup_grid
        Exit Sub
err_handler:
        Call admsing_err_msg("set_view", Err.Description)
    End Sub
    'set width of a textbox to size of string
    Function setwidth(ByRef s As String, ByRef maxw As Integer, Optional ByVal minw As Short = 120) As Integer

        'return width of textbok given a string
        'check for blanks and min width
        On Error Resume Next
        ' Width is about 7 pixels per character plus 10, raised to minw and lowered to maxw only
        ' when maxw is positive. For example, "abc" gives 31 and is raised to 120, and 30
        ' characters give 220, which becomes 200 if maxw is 200.
        setwidth = Len(s) * 7 + 10

        If setwidth < minw Then setwidth = minw
        If maxw > 0 Then
            If setwidth > maxw Then setwidth = maxw
        End If
    End Function
    Private Sub chk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim chk As System.Windows.Forms.CheckBox = eventSender
        Dim pnum As Short
        Dim ischecked As String

        ' The Tag holds the parameter number, and ParmOK rejects numbers with no parameter behind
        ' them.
        pnum = Val(chk.Tag)
        If Not adm.ParmOK(pnum) Then Exit Sub
        ' Stores the CheckState enum as a number string: "0" unchecked, "1" checked, "2"
        ' indeterminate.
        change_value(pnum, CStr(CInt(chk.CheckState)))

        ' need to change description at top to reflect grid position
        set_description(adm, chk.Tag)
    End Sub
    Private Sub control_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim control As System.Windows.Forms.Control = eventSender
        set_description(adm, control.Tag)
    End Sub
    Private Sub cmb_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo err_handler
        Dim cmb As System.Windows.Forms.ComboBox = eventSender

        Dim pnum As Short
        Dim sindex As String
        Dim value As String
        Dim li As ListItemObj
        Dim parm As admparm

        ' Picks the value to store from the combo's state: typed text when nothing is selected;
        ' the Data of a ListItemObj for extended combos; the data value behind the list position
        ' when the parameter has data values; otherwise the shown text.
        pnum = Val(cmb.Tag)
        sindex = cmb.SelectedIndex
        If Not adm.ParmOK(pnum) Then Exit Sub
        parm = adm.Parameters.Item(pnum)

        If CDbl(sindex) < 0 Then 'text value
            value = cmb.Text
        ElseIf parm.extended_combo_id > 0 Then
            If cmb.SelectedIndex < 0 Then
                value = ""
            Else
                li = cmb.SelectedItem
                value = li.Data
            End If
        Else
            If parm.num_datavals > 0 Then 'data list values
                ' The list is one-based, so a selected index of 0 reads data value 1.
                value = parm.get_dataval_array_passval(sindex + 1)
                'must be a value that is also reachable from combobox or else set server function can't find it
            Else
                value = cmb.Text
            End If
        End If
        change_value(pnum, value)
        ' Grows the combo with its text, 50 pixels past setwidth's result and capped by
        ' maxtxtwidth.
        cmb.Width = setwidth(cmb.Text, maxtxtwidth) + 50
        ' The title shows the schema and name, so a change to either parameter relayouts it.
        If pnum = adm.Schema_Parmno Or pnum = adm.Name_Parmno Then resize_title()
        ' Resetting the caret to the start before moving it to the end keeps the text in view
        ' after the width change.
        cmb.SelectionStart = 0
        cmb.SelectionStart = Len(cmb.Text)
        Exit Sub
err_handler:
        Call err_msg_simple("cmb_Change", Err.Description)
    End Sub
    Private Sub cmb_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim cmb As System.Windows.Forms.ComboBox = eventSender
        ' Updates the description for this parameter, then reuses the text-change logic so a
        ' selection stores its value the same way typing does.
        set_description(adm, cmb.Tag)
        cmb_TextChanged(cmb, New System.EventArgs())
    End Sub
    'button events.
    Private Sub com_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles com.Click
        ' Lets the user pick an existing object to copy or base the definition on, then refills
        ' the window from it.
        Dim newname, schema As String
        Dim orig_starred, orig_ateed As Boolean

        Dim parmschema, parmname, vid, id, copyf, tablistpass As String
        Dim schemaonly, tabonly As Boolean
        Dim pnum As Short
        Dim chkok As Boolean
        Dim parm As admparm

        schema = ""
        newname = ""
        parmschema = ""
        parmname = ""
        copyf = adm.CopyFrom
        ' CopyFrom may end in "*", then "@", and both flags are tested in that order. For example,
        ' "T@*" loses "*" first and then "@", leaving "T" with both flags set.
        orig_starred = Microsoft.VisualBasic.Right(copyf, 1) = "*"
        If orig_starred Then
            copyf = Microsoft.VisualBasic.Left(copyf, Len(copyf) - 1)
            orig_starred = True
        End If
        orig_ateed = Microsoft.VisualBasic.Right(copyf, 1) = "@"
        If orig_ateed Then
            copyf = Microsoft.VisualBasic.Left(copyf, Len(copyf) - 1)
            orig_ateed = True
        End If
        ' dbanewtab reads its options from these shared variables and returns its choice through
        ' dbanewtab_tabname and the id variables. An empty name after the dialog means nothing was
        ' picked.
        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False
        dbanewtab_comfrom = "S"
        dbanewtab.db = db
        dbanewtab.dbg = dbg
        dbanewtab.title = "Select object"
        dbanewtab.set_table_list("")
        dbanewtab.showdblist = True
        dbanewtab.allow_diffdb = False
        dbanewtab.showcopy = False
        dbanewtab_type = copyf
        dbanewtab.ShowDialog()
        If Len(dbanewtab_tabname) = 0 Then Exit Sub

        ' A "DB" copy source names a whole database, so the choice is not split into schema and
        ' name.
        If adm.CopyFrom = "DB" Then
            newname = dbanewtab_tabname
            schema = ""
        Else
            split_tabname(db, dbanewtab_tabname, newname, schema, False)
        End If
        'if price starred need to set name appropriately
        If orig_starred Then
            newname = dbanewtab_schema_id
            schema = dbanewtab_tabname_id
        End If
        'table copied must set the name_id so -> get set_def
        If orig_ateed Then
            newname = dbanewtab_tabname_id
            schema = ""
        End If
        adm.Item(1) = newname
        adm.Item(2) = schema
        ' In new mode, the schema and name the user has entered are saved here and restored after
        ' repopulating, so copying from another object does not overwrite them.
        If Mode = "new" Then
            If adm.ParmOK(adm.Schema_Parmno) Then parmschema = adm.Parameters.Item(adm.Schema_Parmno).Value
            If adm.ParmOK(adm.Name_Parmno) Then parmname = adm.Parameters.Item(adm.Name_Parmno).Value
        End If
        settingup = True
        Call populate_window_data((Mode = "new"), True)
        ' For Oracle with copy source "B", the editor text is reformatted with the "oraproc2"
        ' format after repopulating.
        If db.aqt_type = "O" And adm.CopyFrom = "B" Then
            'this label refers to package
            schema = ec.Text
            schema = adm_format_value_obj(db, schema, "oraproc2")
            ec.Text = schema
        End If
        settingup = False
        If Mode = "new" Then
            If adm.Schema_Parmno > 0 Then Call change_value(adm.Schema_Parmno, parmschema)
            If adm.Name_Parmno > 0 Then Call change_value(adm.Name_Parmno, parmname)
        End If
        Call admsing_Resize(Me, New System.EventArgs())
    End Sub

    Private Sub comcolref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcolref.Click
        On Error GoTo err_handler
        Dim ti As Short
        Dim s As String
        Dim col As column_type

        ' Rebuilds the column list by asking the database for the columns the view text would
        ' produce. Nothing happens when the grid has no columns defined.
        If xgcols.Columns.Count = 0 Then
        Else
            s = Trim(ec.Text)
            If Len(s) = 0 Then
                MsgBox("Your View Text is blank")
                Exit Sub
            End If
            errmsg = ""
            ' The text is wrapped in parentheses and used as a derived table. get_colinfo returns
            ' an index into tabinfo and reports failure through the shared errmsg, which is
            ' cleared just before the call.
            ti = get_colinfo(db, "(" & s & ")", "", "", "", "", "", statm, comabort, False, False, False, "", Nothing, False, "T", True, "")
            ' The rows are cleared before the error check, so invalid SQL leaves the column list
            ' empty and shows the error in the status text.
            xgcols.DataRows.Clear()
            statm.Text = errmsg
            If errmsg <> "" Then
                MsgBox("Your View SQL is invalid" & vbCrLf & errmsg)
                Exit Sub
            End If

            For Each col In tabinfo(ti).cols
                With xgcols.DataRows.AddNew()
                    .Cells(0).Value = col.Name
                    .EndEdit()
                End With
            Next
            Call GridSetColWidth(xgcols, opt.maxwidthSys(db))
        End If
        Exit Sub

err_handler:
        Call err_msg_simple("admsing.ref.click", Err.Description)
    End Sub
    Private Sub comdelcol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdelcol.Click
        Try
            Dim grd As GridControl
            Dim drow As Xceed.Grid.DataRow

            ' Deletes the current row of whichever column grid getcurrentxg reports as active.
            ' Nothing happens when there is none.
            grd = getcurrentxg()
            If grd Is Nothing Then Exit Sub
            drow = grd.CurrentRow
            delete_col(grd, drow)
        Catch ex As Exception
            Call err_msg_simple("admsing > comdelcol_Click: ", ex.Message)
        End Try
    End Sub
    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        Me.Close()
    End Sub

    'set variables/global parms
    Public Sub setvars(ByRef indb As AQTDatabase, _
    ByRef action_number As Short, _
    ByRef pass_parms() As String, _
    ByRef passed_mode As String, _
    ByRef otype As String, _
    ByRef acttype As String, _
    ByRef lmode As Boolean, _
    ByVal right_grid As String)

        ' Entry point that must run before the form is shown. It builds adm from the action's
        ' definition and the passed parameters, and sets up every control from it.
        On Error GoTo err_handler

        Dim new_type_id, cpy_ct, i, rem_subs As Short
        Dim res, invar As Boolean
        Dim copyradio, tlist, title, s, system, indopt As String
        Dim pnum As Short
        Dim sect As admsection
        settingup = True
        hased = False
        db = indb
        dbg = db.db_group 'added for gen_code
        action_no = action_number
        objtype = otype
        'initialize empty admin object
        adm = New admobj
        ' Without a definition the form cannot be built, so setup stops after the message.
        If Not adm.get_parms(db.db_group, db, action_number) Then
            MsgBox("AQT admin component cannot find the definition of object ")
            Exit Sub
        End If

        adm_get_passparms(adm, pass_parms, right_grid) 'populate from passed parmss
        If lmode Then adm.ParentObj = adm_link_parent
        'set global vars

        Mode = passed_mode
        action_type = acttype
        link_mode = lmode

        ' When linked from a parent object, the form acts as a dialog: Run becomes OK, and in new
        ' mode the return value starts empty.
        If link_mode Then
            If Mode = "new" Then adm_link_return = ""
            comrun.Text = "OK"
            comexit.Text = "Cancel"

        End If
        comrun.Enabled = (regtype = "X" Or link_mode)
        menrun.Enabled = (regtype = "X" Or link_mode)
        'initialize variables
        inited = False

        tabind = -1

        Me.Text = adm_set_caption_obj(db, adm, Mode)

        Me.lbltitle.Text = adm.title 'would like active tab to identify title as well...

        'set up col tab and index tab again in case restoring view
        '   add sections dynamically
        If adm.sections.Count > 1 Then
        End If
        lblselt.Text = "Select"
        ' modeindex selects the character for this mode in per-mode flag strings such as showparm
        ' in setup_view_display.
        modeindex = adm_get_modeindex(Mode)

        'handle parm changes according to mode
        frame1_visible = True
        mode_readonly = False
        ' "prop" mode only displays properties, so the selection frame and its menus are hidden.
        ' "new" mode relabels the selector "Copy from".
        Select Case Mode
            Case "prop"
                mode_readonly = True
                frame1_visible = False
            Case "new"
                lblselt.Text = "Copy from"
        End Select
        frame1.Visible = frame1_visible
        mens.Visible = frame1_visible
        ment.Visible = frame1_visible

        ' The drop option appears only for new objects that have drop SQL, or on Oracle when the
        ' object type does not start with "J".
        chkdrop.Visible = Mode = "new" And (Len(adm.DelSQL) > 0 Or db.aqt_type = "O" And Not Microsoft.VisualBasic.Left(objtype, 1) = "J")


        init_menu()

        init_ec(ec)
        inited = True

        init_context_menu(cmed)
        ' set up event handler to respond to right mouse click
        AddHandler ec.ContextChoiceBeforeOpen, AddressOf Me.ec_ContextChoiceBeforeOpen
        ec.SaveOnClose = False

        ec.ContextMenuEnabled = False
        Call set_undoredo()

        init_ts(tsed)
        default_toollist = "open,save,print,rownum,,cut,copy,paste,,find,findnext,replace,goto,,editfile,abort,,undo,redo,,cancel,,comment,uncomment,commb,uncommb,,format,unformat,,brak,braksel,,book,booknext,bookprev"
        toolbar_id = "adm"
        toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)

        ' Captions are turned off here whatever the stored toolbar settings hold.
        showcaption = 0

        setup_toolbar_ts(tsed, toolbar_id, toollist, showcaption)

        'set up window defaults
        Call setup_window()

        'setup grids
        setup_grid_new()

        setup_subobjects()
        FillContextMenuFromMenu(cmed, menedit)
        Call setup_menu_items()
        resize_title()
        Call set_line_numbers()
        'set up description
        s = adm.Desc
        If Len(s) > 0 Then
            txtdesc.Text = s
            txtdesc.Top = 30

        Else
            txtdesc.Text = ""
            txtdesc.Height = 0
            txtdesc.Visible = False
            pict(0).Top = txtdesc.Top
        End If
        'set up copy from
        res = Len(adm.CopyFrom) > 0 And Not link_mode And Not Microsoft.VisualBasic.Left(adm.CopyFrom, 1) = "*"
        com.Visible = res
        lblselt.Visible = res
        pnlgrid.Visible = xg0_visible
        'if new get all the defaults and update
        Call populate_window_data(False)
        If adm.sections.Count > 0 Then
            sect = adm.sections.Item(1)
            ' A new view that already has text gets its column list filled at once from that SQL.
            If Mode = "new" And sect.style = "view" Then
                If ec.Text <> "" Then
                    comcolref_Click(comcolref, New System.EventArgs())
                End If
            End If
        End If
        If Mode = "new" Then comref.Enabled = False 'not allowed until can get a version of the new code in preview

        menalt.Visible = ralmevel And Mode = "new"
        settingup = False
        Exit Sub
err_handler:

        Call admsing_err_msg("setvars", Err.Description)
    End Sub
    Sub show_toolbar()
        ' Rebuilds the toolbar from the stored settings. Unlike setvars, it passes 0 as the last
        ' argument and keeps showcaption as returned.
        toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 0)
        setup_toolbar_ts(tsed, toolbar_id, toollist, showcaption)
    End Sub

    Private Sub comindadd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comindadd.Click

        On Error GoTo err_handler
        ' adds a column to the index if the index column grid is being shown
        'put row in col
        Dim i, j As Short
        Dim row, firstindrow As Xceed.Grid.DataRow
        ' Moves the current column into the index or key column grid. The source row is hidden
        ' rather than removed, so comindrem can show it again, and its position is kept in the new
        ' row's Tag.
        firstindrow = xgcols.CurrentRow
        If firstindrow Is Nothing Then Exit Sub
        If Not firstindrow.Visible Then Exit Sub
        Dim colrow As Integer
        Dim selrow As Xceed.Grid.DataRow
        Dim s As String
        colrow = firstindrow.Index
        row = xgindcol.DataRows.AddNew()
        row.Cells(0).Value = firstindrow.Cells(0).Value
        row.Tag = colrow
        row.EndEdit()
        Call xg_set_last_row(xgindcol)
        selrow = xgindcol.CurrentRow
        GridSetColWidth(xgindcol, opt.maxwidthSys.value)
        firstindrow.Visible = False

        ' Moves the selection to the next visible column after the one just used. If none follows,
        ' the selection does not move.
        For j = colrow + 1 To xgcols.DataRows.Count - 1
            If xgcols.DataRows.Item(j).Visible Then
                xgcols.CurrentRow = xgcols.DataRows.Item(j)
                Exit For
            End If
        Next

        'handle fks, indexes as well

        If Not selrow Is Nothing And adm.sections.Count > 0 Then
            Dim sect As admsection
            sect = adm.sections.Item(1)
            Select Case sect.style
                Case "fk"
                    ' For foreign keys, the key column is paired with the referenced key column at
                    ' the same position in xgindfk. For example, the second chosen column gets the
                    ' second primary-key column, and is left blank when there are fewer key
                    ' columns.
                    colrow = selrow.Index
                    If colrow < xgindfk.DataRows.Count Then
                        selrow.Cells(1).Value = xgindfk.DataRows.Item(colrow).Cells(0).Value
                    End If
                Case "index"
                    ' New index columns default to ascending order.
                    selrow.Cells(1).Value = "Asc"
            End Select
        End If
        Exit Sub
err_handler:
        Call err_msg_simple("cominadd", Err.Description)
    End Sub
    Private Sub comindrem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comindrem.Click

        On Error GoTo err_handler
        ' removes a column from the index if the index ind grid is being shown
        'put row in col
        Dim row, firstindrow As Xceed.Grid.DataRow
        Dim colname, s, veryfirstcol, colc, s5 As String
        ' Removes the current index column and shows its source again. Rows are matched by name,
        ' and only the first match in xgcols is made visible and current.
        firstindrow = xgindcol.CurrentRow
        If firstindrow Is Nothing Then Exit Sub
        colname = firstindrow.Cells(0).Value
        For Each row In xgcols.DataRows
            If row.Cells.Item(0).Value = colname Then
                row.Visible = True
                xgcols.CurrentRow = row
                Exit For
            End If
        Next
        firstindrow.Remove()
        Exit Sub
err_handler:

        Call err_msg_simple("cominrem", Err.Description)
    End Sub

    'view sections
    Private Sub compk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compk.Click
        'connect to db and return array of primary key
        'send db, and table name if not null...
        Dim i, ndx As Short
        Dim row As Xceed.Grid.DataRow
        'populate pk w fk or run descisioin tree to get it
        dbapk.db = db
        ' Asks the primary-key dialog for the key of table fkname, with saving turned off. The
        ' result comes back through dbapk_return, indnum(3) and indname(3, i).
        dbapk.Tname = fkname
        dbapk.called_by_data = False
        dbapk.ask_to_save_pk = False
        dbapk.auto_save_pk = False
        dbapk.ShowDialog()

        If dbapk_return Then
            xgindfk.DataRows.Clear()
            If indnum(3) > 0 Then
                ' Slot 3 of indname holds the returned key columns, one-based up to indnum(3).
                ' They refill the referenced-key grid in order.
                For i = 1 To indnum(3)
                    row = xgindfk.DataRows.AddNew()
                    row.Cells(0).Value = indname(3, i)
                    row.EndEdit()
                Next
                GridSetColWidth(xgindfk, opt.maxwidthSys.value)
            End If

        End If
        ' Runs whether or not the dialog returned a key.
        Call fk_redo_grid()
    End Sub
    ' preview of the generated SQL
    Private Sub comprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comprev.Click

        Dim sql As String
        ' Edits still open in grids and the editor are committed first, so the check and the
        ' generated SQL use the latest values.
        end_editing()
        set_ed_value()
        If Not check_data() Then Exit Sub
        Call gen_sql()
        ' gen_sql builds the statements into a shared array. If it produced none, there is nothing
        ' to preview.
        If adm_sql_count = 0 Then Exit Sub
        sql = adm_sql_from_array(db)

        msg_box(sql, Me, "Generated SQL", , True, , , , True, db, , , regtype <> "X")

    End Sub
End Class
