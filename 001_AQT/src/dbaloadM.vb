' Lets the user load many tables in one run into a target database schema, taking the data from
' tables in a source schema, from files in a directory, or from worksheets in an Excel file.
' setvars fills the shared load_options_mult, reads the target and source name lists, restores the
' saved options into base_loadopt and fills the xg grid with one row per table.
' CheckSourceTablesExist then marks each row against those lists and sets its selection. xgopts
' holds the per-load options as rows keyed by a numeric Tag, and SaveOptions reads them back into
' base_loadopt. btnload turns the selected visible rows into a collection for load_data_mult. The
' loading_grid flag must be set around any programmatic change to the grid or the text boxes so
' that their change handlers do not run.
Imports Syncfusion.Windows.Forms.Edit
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Xceed.Grid
Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports Microsoft.VisualBasic.CallType

Friend Class dbaloadM
    ''' <summary>
    ''' Names of the objects available in the chosen source: tables in the source schema, files in
    ''' the directory or worksheets in the Excel file. get_source_coll replaces it, and it is
    ''' Nothing when the source is not yet specified.
    ''' </summary>
    Private source_coll As Collection
    ''' <summary>
    ''' Names of the tables in the target schema, read through load_options_mult.GetTargetColl.
    ''' SourceTableExists treats a Nothing list as "not found".
    ''' </summary>
    Private target_coll As Collection
    ''' <summary>
    ''' Options shared by every table in the run. Its values come from the xgopts grid through
    ''' SaveOptions and are persisted under the "loadoptM" setting. GenerateScript clones it once
    ''' per table.
    ''' </summary>
    Private base_loadopt As AQTLoadOptions
    ''' <summary>
    ''' While True, the TextChanged, CheckedChanged, EditEnded and source-type handlers return
    ''' early, so filling the grid or the screen controls does not trigger re-filtering or
    ''' re-checking halfway through.
    ''' </summary>
    Private loading_grid As Boolean
    ''' <summary>
    ''' True only while load_data_mult is running. The form refuses to close and the options tab
    ''' skips re-checking while it is set.
    ''' </summary>
    Private running_load As Boolean
    ''' <summary>
    ''' Set after a create-table-mode load, because that run may have created new target tables. The
    ''' next load then re-reads target_coll with refresh before it starts.
    ''' </summary>
    Private target_coll_needs_refreshing As Boolean
    ''' <summary>
    ''' Choices for the "Load Mode" option row. A choice's 1-based position minus one is the value
    ''' stored in base_loadopt.Mode.
    ''' </summary>
    Private options_coll0 As Collection
    ''' <summary>
    ''' Remains True after a load that stopped because of Pause. The next Load click then keeps the
    ''' selection saved by the first run, so menlast can still restore it.
    ''' </summary>
    Private has_been_paused As Boolean

    ''' <summary>
    ''' Tracks the rectangular cell selection in xg for the copy and select-all context menu items.
    ''' </summary>
    Private xgsel As GridSelection

    ''' <summary>
    ''' Closing is cancelled while a load runs. Otherwise the window position is saved, using the
    ''' same arguments that window_setpos_simple reads in the Load handler.
    ''' </summary>
    Private Sub dbaloadM_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If running_load Then
            MsgBox("Cannot close the window while the load is running")
            e.Cancel = True
        Else
            window_savepos_simple(Me, 3, 35, False, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Sets up the form once: window position, the source-type tree and the xg grid. The column
    ''' specification strings are positional, one comma-separated entry per column. The columns are
    ''' used by index throughout the form: 0 is the select checkbox, 1 the table being loaded, 2 the
    ''' object loaded from, 3 comments, and 4 to 7 the counts that set_cols_vis shows only for a
    ''' load.
    ''' </summary>
    Private Sub dbaloadM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        window_setpos_simple(Me, 3, 35, "LoadMult", False, False, 0, 0, 0, 0, False)
        initialise_form(Me)
        If regtype <> "X" And msgflag(4) Then
            msgflag(4) = False
            dbaregx.ShowDialog()
        End If

        build_tv()

        ' The grid helpers receive the grid through the local g, and the result is assigned back
        ' to xg after each call.
        Dim g As GridControl = xg
        grid_setup_xg(g, True, True, "simple")
        xg = g

        g = xg
        grid_setcols_xg(g, _
                        "Select,Table (being loaded),Table (loading from),Comments,Read,Loaded,Dup,Error", _
                        "50,150,200,250,50,50,50,50", _
                        False, _
                        "b,s,s,s,i,i,i,i", _
                        "t,t,t,t,f,f,f,f", _
                        "f,t,t,t,t,t,t,t", _
                        True, "", False, "")
        xg = g

        xg.RowSelectorPane.Visible = True
        xg.ReadOnly = False
        xg.SingleClickEdit = True
        ' EditEnded is wired to the row template, so it applies to every data row added later. It
        ' updates the selection count in the status bar after a checkbox edit.
        AddHandler xg.DataRowTemplate.EditEnded, AddressOf xg_endedit

        ' The selection helper is attached only after the columns exist, so it works with the
        ' final layout.
        xgsel = New GridSelection(False)
        xgsel.SetGrid(xg)
    End Sub
    ''' <summary>
    ''' Builds the "Load data from" tree once. The Tag of each child node ("T", "F" or "X") is the
    ''' source type that tv_AfterSelect passes to SetSourceType. The early exit keeps a second call
    ''' from adding duplicate nodes.
    ''' </summary>
    Private Sub build_tv()
        Try
            If tv.Nodes.Count > 0 Then Exit Sub
            Dim parentnode, subnode As TreeNode
            parentnode = tv.Nodes.Add("opt", "Load data from")
            subnode = parentnode.Nodes.Add("T", "Tables")
            subnode.Tag = "T"
            subnode = parentnode.Nodes.Add("F", "Files")
            subnode.Tag = "F"
            subnode = parentnode.Nodes.Add("X", "Excel File")
            subnode.Tag = "X"
            parentnode.Expand()
        Catch excp As Exception
            err_msg_simple("dbaloadM > build_tv: ", excp.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Entry point called before the form is shown. load_options_mult is shared and created only on
    ''' the first call, so the source settings from an earlier use of this window are kept. The
    ''' order of calls matters. The target list is read first. The screen is then filled from the
    ''' options, which also sets the source type. The source list is read, prompting if it is
    ''' missing. The saved "loadoptM" options replace those loaded from the spec. Last, the grid is
    ''' filled and checked.
    ''' </summary>
    Public Sub setvars(ByVal indb As AQTDatabase, ByVal inschema As String, _
    ByVal intabname As String, ByVal inxg As GridControl, ByVal filter As String)
        If load_options_mult Is Nothing Then
            load_options_mult = New AQTLoadOptionsMult
            ' A new multi-load starts in the directory of the file used by the single-table load
            ' options, when that file is set.
            If Not load_options.filename = "" Then _
                load_options_mult.directory = file_dir(load_options.filename)
        End If
        running_load = False

        load_options_mult.db = indb
        load_options_mult.dbname = indb.Name
        load_options_mult.schema = inschema
        load_options_mult.filter = filter

        Me.BackColor = get_background_color(load_options_mult.db)

        get_target_coll(False)
        set_screen_variables_from_options()
        get_source_coll(True)

        ' This second LoadOptions call runs after set_screen_variables_from_options has loaded
        ' load_options_mult.loadopts, so the saved setting wins when both exist.
        LoadOptions(Get_Setting("Settings", "loadoptM", "", False, False))
        LoadTablesGrid()

        CheckSourceTablesExist()
    End Sub
    ''' <summary>
    ''' Fills xg with one checked row per name. In create-table mode the names come from source_coll
    ''' and go into column 2, and the target names in column 1 are then derived from the mask.
    ''' Otherwise the names come from target_coll and go into column 1, and the source names in
    ''' column 2 are derived. Errors go to Err_Lvopen, which restores visibility and the loading
    ''' flag and then rejoins the normal cleanup at L0.
    ''' </summary>
    Private Sub LoadTablesGrid()
        Dim i As Short
        Dim tcoll As Collection
        Dim mask As String
        Dim dr As DataRow
        Dim tstr As New aqttimer(1)

        On Error GoTo Err_Lvopen
        statmsg.Text = "Loading grid - please wait"

        If Me.chkcreate.Checked Then
            tcoll = Me.source_coll
            i = 2
        Else
            tcoll = Me.target_coll
            i = 1
        End If
        mask = load_options_mult.filter

        Cursor.Current = Cursors.WaitCursor
        DoEvents()
        ' The old rows are cleared before the Nothing check, so an empty source leaves an empty
        ' grid rather than stale rows.
        xg.DataRows.Clear()
        dr = Nothing
        If tcoll Is Nothing Then
            MsgBox("Unable to find any tables")
            Exit Sub
        End If

        ' The grid is hidden and loading_grid is set while rows are added, so xg_endedit does not
        ' recount the selection for every new row.
        xg.Visible = False
        loading_grid = True

        For Each tabname As String In tcoll
            dr = xg.DataRows.AddNew()
            dr.Cells(0).Value = True
            dr.Cells(i).Value = tabname
            dr.EndEdit()
            dr = Nothing
        Next
        loading_grid = False

        SetRowSelectorWidth(xg)
        ' "Filter objects" is the placeholder text of the filter box, so it is not applied as a
        ' real filter.
        If Len(mask) > 0 And Not mask = "Filter objects" Then _
            do_filter_xg(mask, xg, statmsg, 1, 0, "object", -1)

        SetSourceTableNamesFromMask()
        GridSetColWidth(xg, 1000, False, -1)

L0:
        If Not tcoll Is Nothing Then
            If dbug Then _
                mod_trace("dbaloadM>xgload", _
                    "Total " & tstr.GetElapsed, CStr(tcoll.Count), "", "", "", "", "", "")
        End If

        statmsg.Text = ""
        Cursor.Current = Cursors.Default
        xg.Visible = True
        ' The saved selection belongs to the previous set of rows, so "restore last selection" is
        ' disabled until a load saves a new one.
        menlast.Enabled = False
        DoEvents()
        Exit Sub

Err_Lvopen:
        xg.Visible = True
        loading_grid = False
        err_msg_simple("LoadTablesGrid", Err.Description, "")
        GoTo L0
    End Sub

    ''' <summary>
    ''' Checks every row and then, outside create-table mode, unchecks rows whose cell 0 Tag is
    ''' False. CheckSourceTablesExist sets that Tag False when the source object was not found, so
    ''' the rows left checked are those that can be loaded.
    ''' </summary>
    Private Sub menselall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menselall.Click
        Try
            SelectItems(True)
            If Not chkcreate.Checked Then
                For Each dr As DataRow In xg.DataRows
                    If Not CBool(dr.Cells(0).Tag) Then
                        dr.Cells(0).Value = False
                    End If
                Next
                GridSelectedMsg(statmsg, xg)
            End If
        Catch excp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checks or unchecks all rows through GridSelectItems and refreshes the selected-count
    ''' message. Any error is ignored.
    ''' </summary>
    Private Sub SelectItems(ByVal sel As Boolean)
        Try
            GridSelectItems(xg, sel)
            GridSelectedMsg(statmsg, xg)
        Catch excp As Exception
        End Try
    End Sub
    Private Sub menselnone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menselnone.Click
        SelectItems(False)
    End Sub
    Private Sub btnsel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsel2.Click
        prompt_for_source_database()
    End Sub
    ''' <summary>
    ''' Opens the shared dbanewtab dialog in schema-only mode and reads the result back from the
    ''' dbanewtab_* variables. The dialog starts on the current source database, or on the target
    ''' database when no source has been chosen. A non-empty dbanewtab_tabname is taken as the
    ''' chosen schema. It is stored as the source, the text boxes are updated, and ChangeSource
    ''' re-reads the source list and re-checks the grid.
    ''' </summary>
    Public Sub prompt_for_source_database()
        Try
            dbanewtab_tabonly = False
            dbanewtab_schemaonly = True
            dbanewtab_comfrom = "C"
            dbanewtab.db = IIf(load_options_mult.source_db Is Nothing, _
                load_options_mult.db, load_options_mult.source_db)
            dbanewtab.showdblist = True
            dbanewtab.allow_diffdb = True
            dbanewtab.dbg = load_options_mult.db.db_group
            dbanewtab.title = "Select Schema for Load Source"
            dbanewtab_type = ""
            dbanewtab.ShowDialog()

            If Len(dbanewtab_tabname) > 0 Then
                With load_options_mult
                    .source_db = dbanewtab_db
                    .source_dbname = dbanewtab_db.Name
                    .source_schema = dbanewtab_tabname.Trim
                    txtdbs2.Text = .source_dbname
                    txtschema2.Text = .source_schema
                End With

                ChangeSource()
            End If
        Catch excp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same dialog as prompt_for_source_database, used for the target. A new target database resets
    ''' the default column functions for that database type and redisplays the options grid. The
    ''' target table list is then re-read. The grid is rebuilt only outside create-table mode,
    ''' because in that mode the rows come from the source list. The rows are then re-checked.
    ''' </summary>
    Public Sub prompt_for_target_database()
        Try
            dbanewtab_tabonly = False
            dbanewtab_schemaonly = True
            dbanewtab_comfrom = "C"
            dbanewtab.db = load_options_mult.db
            dbanewtab.showdblist = True
            dbanewtab.allow_diffdb = True
            If Not load_options_mult.db Is Nothing Then _
                dbanewtab.dbg = load_options_mult.db.db_group
            dbanewtab.title = "Select Schema for Tables to Load"
            dbanewtab_type = ""
            dbanewtab.ShowDialog()

            If Len(dbanewtab_tabname) > 0 Then
                Dim lom As AQTLoadOptionsMult = load_options_mult
                With lom
                    .db = dbanewtab_db
                    .dbname = dbanewtab_db.Name
                    .schema = dbanewtab_tabname.Trim
                    txtdbs1.Text = .dbname
                    txtschema1.Text = .schema
                    Me.BackColor = get_background_color(load_options_mult.db)
                    set_db_load_options(load_options_mult.db, base_loadopt)
                    LoadOptionGrid()

                    get_target_coll(False)
                    If Not load_options_mult.create_table_mode Then _
                        LoadTablesGrid()
                    CheckSourceTablesExist()
                End With
            End If
        Catch excp As Exception
        End Try
    End Sub
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Derives the name in the other name column of every row, hidden rows included, by passing the
    ''' mask, the target schema and the row's name to load_replace_mask. In create-table mode the
    ''' source name in column 2 gives column 1; otherwise column 1 gives column 2.
    ''' </summary>
    Private Sub SetSourceTableNamesFromMask()
        Dim sno, tno As Short
        Dim mask, sname As String
        If Me.chkcreate.Checked Then
            sno = 2 : tno = 1
        Else
            sno = 1 : tno = 2
        End If
        mask = txtmask.Text
        For Each dr As DataRow In xg.DataRows

            sname = dr.Cells(sno).Value
            dr.Cells(tno).Value = _
            load_replace_mask(mask, load_options_mult.schema, sname)
        Next
    End Sub

    ''' <summary>
    ''' Marks each row with a comment and a yellow name cell when it needs attention. The name that
    ''' is checked is the target (column 1, against target_coll) in create-table mode and the source
    ''' (column 2, against source_coll) otherwise. The result is stored in cell 0's Tag. With
    ''' DoNotChangeSelection the user's checkboxes and the create-mode Tag are left alone, and only
    ''' the comments and colours are refreshed.
    ''' </summary>
    Private Sub CheckSourceTablesExist(Optional ByVal DoNotChangeSelection As Boolean = False)
        Dim tsame, substab As Boolean
        Dim tabname As String
        Dim msg As String
        Dim errcol As Short
        Dim tabexists, notexists, is_create_mode As Boolean
        Dim objtype As String

        Try
            If load_options_mult.source_type = "T" Then
                ' Loading a table onto itself is reported only for table sources, when the source
                ' and target database objects are the same, the schema text boxes match and the
                ' row's two names are equal.
                tsame = (Object.Equals(load_options_mult.db, load_options_mult.source_db) _
                        And (txtschema1.Text = txtschema2.Text))
            Else
                tsame = False
            End If

            is_create_mode = Me.chkcreate.Checked
            If is_create_mode Then
                errcol = 1 : objtype = "Table"
            Else
                errcol = 2
                Select Case load_options_mult.source_type
                Case "T"
                    objtype = "Table"
                Case "F"
                    objtype = "File"
                Case Else
                    objtype = "Worksheet"
                End Select
            End If

            ' Example outside create mode with files: if the source name in column 2 is not in
            ' source_coll, the row gets "File does not exist", a yellow column 2, an unchecked box
            ' and Tag False. In create mode, when the target exists and drop_table is set, the row
            ' gets "Table will be dropped and created" but stays checked.
            For Each dr As DataRow In xg.DataRows
                substab = (dr.Cells(1).Value = dr.Cells(2).Value)
                tabname = dr.Cells(errcol).Value
                msg = ""
                notexists = False
                If is_create_mode Then
                    tabexists = SourceTableExists(target_coll, tabname)
                Else
                    tabexists = SourceTableExists(source_coll, tabname)
                End If
                dr.Cells(0).Tag = tabexists
                If tabexists Then
                    If tsame And substab Then
                        msg = "Tables are the same"
                    ElseIf load_options_mult.create_table_mode And base_loadopt.drop_table Then
                        msg = "Table will be dropped and created"
                    End If
                Else
                    msg = objtype & " does not exist"
                    If load_options_mult.create_table_mode Then _
                        msg = msg & " - will be created"
                    notexists = True
                End If
                If msg = "" Then
                    dr.Cells(errcol).ResetBackColor()
                    dr.Cells(3).Value = ""
                    If Not DoNotChangeSelection Then _
                        dr.Cells(0).Value = True
                Else
                    dr.Cells(errcol).BackColor = Color.Yellow
                    dr.Cells(3).Value = msg
                    If Not DoNotChangeSelection Then _
                        dr.Cells(0).Value = is_create_mode
                End If
                dr.Cells(3).ResetBackColor()
                If is_create_mode Then
                    If Not DoNotChangeSelection Then _
                        dr.Cells(0).Tag = notexists
                End If
            Next
            msg = ""
            ' A problem with the configuration takes the place of the selected-count message in
            ' the status bar.
            If Not CheckSourceOK(msg) Then
                statmsg.Text = msg
            Else
                GridSelectedMsg(statmsg, xg)
            End If
            If chkshowsel.Checked And Not DoNotChangeSelection Then _
                ShowSelected(True)
            GridSetColWidth(xg, 1000, False, -1)
        Catch excp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Changing the mask renames the derived column for every row, so the existence checks and
    ''' selection are redone.
    ''' </summary>
    Private Sub txtmask_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmask.TextChanged
        If loading_grid Then Exit Sub
        SetSourceTableNamesFromMask()
        CheckSourceTablesExist()
    End Sub

    Private Sub btnsel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsel1.Click
        prompt_for_target_database()
    End Sub
    ''' <summary>
    ''' Case-insensitive linear search of a list of names. For example, "Orders" matches "ORDERS". A
    ''' Nothing list returns False.
    ''' </summary>
    Public Function SourceTableExists(ByVal tablistcoll As Collection, ByVal tabname As String) As Boolean
        If tablistcoll Is Nothing Then Return False

        Dim t As String
        For Each t In tablistcoll
            If t.ToLower = tabname.ToLower Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Clears the "Filter objects" placeholder when the box gets focus, so the user types into an
    ''' empty box. txtfilter_Leave puts the placeholder back when the box is left empty.
    ''' </summary>
    Private Sub txtfilter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilter.Enter
        Try
            If txtfilter.Text = "Filter objects" Then
                txtfilter.Text = ""
            End If
        Catch excp As Exception
        End Try
    End Sub
    Private Sub txtfilter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilter.Leave
        If txtfilter.Text = "" Then
            txtfilter.Text = "Filter objects"
        End If
    End Sub

    ''' <summary>
    ''' Applies the filter to column 1 of the grid as the user types and stores it in
    ''' load_options_mult. If "show selected only" is on, ShowSelected reapplies both conditions,
    ''' since do_filter_xg alone would show unchecked rows again.
    ''' </summary>
    Private Sub txtfilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilter.TextChanged
        If loading_grid Then Exit Sub

        load_options_mult.filter = Me.txtfilter.Text
        do_filter_xg(txtfilter.Text, xg, statmsg, 1, 0, "object", -1)
        If chkshowsel.Checked Then _
            ShowSelected(True)
        GridSelectedMsg(statmsg, xg)
    End Sub

    ''' <summary>
    ''' Returns one load command per selected visible row. SaveOptions runs first so that
    ''' base_loadopt reflects the options grid. Each row gets its own clone of base_loadopt, stored
    ''' in the row's Tag, filled with the per-table settings by load_data_set_load_options and then
    ''' serialised. On an error it reports the problem and returns Nothing instead of a partial
    ''' list.
    ''' </summary>
    Private Function GenerateScript() As Collection
        Dim lo As AQTLoadOptions
        Dim scrcmd, tname As String
        Dim c As New Collection

        SaveOptions()
        Try
            For Each dr As DataRow In xg.DataRows
                ' A checkbox still being edited has not committed its value, so the edit is ended
                ' before the value is read.
                If dr.IsBeingEdited Then dr.EndEdit()
                If dr.Cells(0).Value And dr.Visible Then
                    lo = New AQTLoadOptions(False)
                    lo = CType(base_loadopt.Clone, AQTLoadOptions)
                    dr.Tag = lo
                    ' The table name passed on is the source name (column 2) in create-table mode
                    ' and the target name (column 1) otherwise.
                    If load_options_mult.create_table_mode Then
                        tname = dr.Cells(2).Value
                    Else
                        tname = dr.Cells(1).Value
                    End If
                    load_data_set_load_options(load_options_mult, lo, tname, target_coll)

                    scrcmd = lo.ToString
                    scrcmd = load_data_replace_tname(load_options_mult.db, scrcmd, lo.Tname)
                    c.Add(scrcmd)
                End If
            Next
        Catch excp As Exception
            err_msg_simple("dbaloadM > GenerateScript: ", excp.Message, "")
            Return Nothing
        End Try
        Return c
    End Function

    ''' <summary>
    ''' Shows the report file named in txtreportfile, but only if it exists.
    ''' </summary>
    Private Sub btnscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnrpt.Click
        If Not fileexists(txtreportfile.Text, True) Then
            MsgBox("File does not exist")
        Else
            show_file(txtreportfile.Text, Me, False)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the options grid from a serialised options string. Before the string is applied,
    ''' create_table_prompt is forced off and xl_use_native on, so the string can still override
    ''' both. The database's default column functions are added only when the string supplied none.
    ''' </summary>
    Private Sub LoadOptions(ByVal loadoptionstring As String)
        Try
            grid_setup_xg(xgopts, True, True, "simple")
            grid_setcols_xg(xgopts, "Option,Value", "400,400", False, _
                            "s,s", "", "t,f", True, "", False, "")
            xgopts.Columns(0).Fixed = True
            base_loadopt = New AQTLoadOptions(True)
            base_loadopt.create_table_prompt = False
            base_loadopt.xl_use_native = True
            If loadoptionstring <> "" Then base_loadopt.FromString(loadoptionstring, False)
            If base_loadopt.colfunctions.Count = 0 Then _
                set_db_load_options(load_options_mult.db, base_loadopt)
            LoadOptionGrid()
        Catch excp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds one row per option to xgopts. The number passed with each row becomes its Tag, and
    ''' SaveOptions uses that number to know which field a row edits. The "c" and "d" arguments
    ''' select the checkbox-style and drop-down rows. Options that the grid does not show keep their
    ''' base_loadopt values.
    ''' </summary>
    Private Sub LoadOptionGrid()
        Dim con As String
        Dim i As Short

        xgopts.DataRows.Clear()
        LoadOptionGridOne(xgopts, "Maximum rows to load", base_loadopt.numrows, _
                           18, "", Nothing)
        LoadOptionGridOne(xgopts, "Delete table contents before loading?", base_loadopt.delete_contents, _
                           1, "c", Nothing)

        options_coll0 = New Collection
        options_coll0.Add("load")
        options_coll0.Add("load_update")
        options_coll0.Add("update")
        ' Mode is 0-based and the collection 1-based. Mode 1 shows "load_update"; a value outside
        ' 0 to 2 falls back to "load".
        i = base_loadopt.Mode + 1
        If i < 1 Or i > 3 Then i = 1
        con = options_coll0.Item(i)
        LoadOptionGridOne(xgopts, "Load Mode", con, _
                           2, "d", options_coll0)

        LoadOptionGridOne(xgopts, "Load using Insert Statements?", base_loadopt.insert_mode, _
                           3, "c", Nothing)
        LoadOptionGridOne(xgopts, "Update using Update Statements?", base_loadopt.update_mode, _
                           4, "c", Nothing)
        LoadOptionGridOne(xgopts, "Error File", base_loadopt.reportfile, 5, "", Nothing)
        LoadOptionGridOne(xgopts, "Write Duplicate Rows to", base_loadopt.dupfile, 6, "", Nothing)
        LoadOptionGridOne(xgopts, "Continue after duplicate row errors?", base_loadopt.dup_continue, _
                           7, "c", Nothing)
        LoadOptionGridOne(xgopts, "Number of dup errors before stopping", base_loadopt.dup_stopafter, _
                           8, "", Nothing)
        LoadOptionGridOne(xgopts, "When stop - Commit or Rollback?", base_loadopt.dup_commit, _
                           9, "c", Nothing)
        LoadOptionGridOne(xgopts, "Write Error rows to", base_loadopt.errorfile, 10, "", Nothing)
        LoadOptionGridOne(xgopts, "Continue after errors?", base_loadopt.err_continue, 11, "", Nothing)
        LoadOptionGridOne(xgopts, "Number of errors before stopping", base_loadopt.err_stopafter, 12, "", Nothing)
        LoadOptionGridOne(xgopts, "When stop - Commit or Rollback?", base_loadopt.err_commit, 13, "c", Nothing)
        LoadOptionGridOne(xgopts, "For Sybase/SQL Server, use IDENTITY INSERT", base_loadopt.identity_insert, _
                           14, "c", Nothing)
        LoadOptionGridOne(xgopts, "Max rows to load (0=no limit)", base_loadopt.numrows, _
                           15, "", Nothing)
        LoadOptionGridOne(xgopts, "Commit frequency ", base_loadopt.rows_before_commit, _
                           16, "", Nothing)
        LoadOptionGridOne(xgopts, "For Oracle, use TO_DATE?", base_loadopt.todate, _
                           17, "c", Nothing)
        LoadOptionGridOne(xgopts, "Column Type Mapping", base_loadopt.type_mapping, _
                           27, "", Nothing)
        Dim [ctype], colf As String
        ' Always shows five "Column Function" rows, tagged 101 to 105, each holding
        ' "type;function". Rows past the existing list are blank. SaveOptions splits them back
        ' into colfunction_type entries.
        For i = 1 To 5
            If i <= base_loadopt.colfunctions.Count Then
                [ctype] = CType(base_loadopt.colfunctions.Item(i), AQTLoadOptions.colfunction_type).coltype
                colf = CType(base_loadopt.colfunctions.Item(i), AQTLoadOptions.colfunction_type).colfunction
                If Not [ctype] = "" And Not colf = "" Then
                    con = [ctype] & ";" & colf
                End If
            Else
                con = ""
            End If
            LoadOptionGridOne(xgopts, "Column Function" & CStr(i), con, _
                100 + i, "", Nothing)
        Next
        LoadOptionGridOne(xgopts, "Ignore blank lines (when loading files)?", base_loadopt.ignoreblank, _
                           19, "c", Nothing)
        LoadOptionGridOne(xgopts, "Treat zero-length strings as NULL (when loading files)?", base_loadopt.nullifblank, _
                           20, "c", Nothing)
        LoadOptionGridOne(xgopts, "Review Create Table stmt (create-table mode only)?" _
         , base_loadopt.create_table_prompt, 21, "c", Nothing)
        LoadOptionGridOne(xgopts, "Drop Tables before Creating (create-table mode only)?" _
         , base_loadopt.drop_table, 24, "c", Nothing)

        ' A create_scan_rows of -1 is shown as an empty cell, and SaveOptions turns an empty cell
        ' back into -1.
        If base_loadopt.create_scan_rows = -1 Then
            con = ""
        Else
            con = base_loadopt.create_scan_rows.ToString
        End If
        LoadOptionGridOne(xgopts, "Rows to Scan (create-table mode only)?", con, 29, "", Nothing)

        LoadOptionGridOne(xgopts, "Tablespace name (when creating tables)", base_loadopt.tablespace_name, 22, "", Nothing)
        LoadOptionGridOne(xgopts, "Database name (when creating DB2 z/OS tables)", base_loadopt.database_name, 30, "", Nothing)
        LoadOptionGridOne(xgopts, "Use Native Excel interface", base_loadopt.xl_use_native, 23, "c", Nothing)
        LoadOptionGridOne(xgopts, "Format Excel date values as yyyy-mm-dd", base_loadopt.format_dates, 28, "c", Nothing)


    End Sub
    ''' <summary>
    ''' Copies every option row back into base_loadopt by its numeric Tag and persists the result as
    ''' the "loadoptM" setting. The column function list is cleared first and rebuilt from rows 101
    ''' to 105, so deleting a row's text removes that function. Clearing CurrentRow before reading
    ''' ends any edit in progress, so its value is committed.
    ''' </summary>
    Private Sub SaveOptions()
        Dim pt1, pt2 As String
        pt1 = "" : pt2 = ""
        Dim i As Short

        base_loadopt.colfunctions.Clear()

        xgopts.CurrentRow = Nothing

        For Each dr As DataRow In xgopts.DataRows
            i = dr.Tag
            Dim s As String = dr.Cells(1).Value
            base_loadopt.source_type = load_options_mult.source_type
            Select Case i
            Case 1
                base_loadopt.delete_contents = is_yes(s)
            Case 2
                ' Reverse of the mapping in LoadOptionGrid. The position of the chosen text in
                ' options_coll0, minus one, becomes Mode. Text that matches no choice leaves Mode
                ' unchanged.
                For i = 1 To options_coll0.Count
                    If options_coll0.Item(i) = s Then base_loadopt.Mode = i - 1
                Next
            Case 3
                base_loadopt.insert_mode = is_yes(s)
            Case 4
                base_loadopt.update_mode = is_yes(s)
            Case 5
                base_loadopt.reportfile = s
            Case 6
                base_loadopt.dupfile = s
            Case 7
                base_loadopt.dup_continue = is_yes(s)
            Case 8
                base_loadopt.dup_stopafter = s
            Case 9
                base_loadopt.dup_commit = is_yes(s)
            Case 10
                base_loadopt.errorfile = s
            Case 11
                base_loadopt.err_continue = is_yes(s)
            Case 12
                base_loadopt.err_stopafter = s
            Case 13
                base_loadopt.err_commit = is_yes(s)
            Case 14
                base_loadopt.identity_insert = s
            Case 15
                ' The "Max rows" row tagged 15 only takes effect while numrows is still 0. Row 18
                ' assigns numrows whenever its text is numeric.
                If IsNumeric(s) And base_loadopt.numrows = 0 Then base_loadopt.numrows = Val(s)
            Case 16
                base_loadopt.rows_before_commit = s
            Case 17
                base_loadopt.todate = is_yes(s)
            Case 18
                If IsNumeric(s) Then
                    base_loadopt.numrows = Val(s)
                Else
                    ' Non-numeric text in the maximum rows cell leaves the previous numrows in
                    ' place.
                    MsgBox("Maximum Rows is not numeric")
                    'Else use existing value
                End If
            Case 19
                base_loadopt.ignoreblank = is_yes(s)
            Case 20
                base_loadopt.nullifblank = is_yes(s)
            Case 21
                base_loadopt.create_table_prompt = is_yes(s)
            Case 22
                base_loadopt.tablespace_name = s
            Case 23
                base_loadopt.xl_use_native = is_yes(s)
            Case 24
                base_loadopt.drop_table = is_yes(s)
            Case 27
                base_loadopt.type_mapping = s
            Case 28
                base_loadopt.format_dates = is_yes(s)
            Case 29
                If s = "" Then
                    base_loadopt.create_scan_rows = -1
                ElseIf IsNumeric(s) Then
                    base_loadopt.create_scan_rows = Val(s)
                Else
                    MsgBox("Scan Rows is not numeric")
                    'Else use existing value
                End If
            Case 30
                base_loadopt.database_name = s
            End Select
            ' A column function row is kept only when split_two gives a non-empty type and
            ' function. For example, "date;date(d)" becomes coltype "date" and colfunction
            ' "date(d)", while "date;" is dropped.
            If i > 100 And i <= 105 Then
                split_two(s, ";", pt1, pt2, True)
                If Not pt1 = "" And Not pt2 = "" Then
                    Dim cft As New AQTLoadOptions.colfunction_type
                    cft.coltype = pt1
                    cft.colfunction = pt2
                    base_loadopt.colfunctions.Add(cft)
                End If
            End If
        Next

        Save_Setting("Settings", "loadoptM", base_loadopt.ToString, False, False, False)
    End Sub

    ''' <summary>
    ''' Runs the multi-table load. The steps are: validate the configuration without the drop
    ''' warning, which is asked separately below; require a selection; refresh the stale target
    ''' list; copy the screen into load_options_mult; confirm any drop; open the report; lock the
    ''' buttons. The sorted selected visible rows then become objlist entries carrying the row, and
    ''' load_data_mult processes them. running_load and the buttons are reset after the Try, whether
    ''' or not an error occurred.
    ''' </summary>
    Private Sub btnload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnload.Click
        Dim lodr As DataRow = Nothing
        Dim msg As String = ""
        Dim succ As Integer = 0
        Dim retry As Short = 0

        Dim errmsg As String = ""

        Try
            ' Both flags are cleared before each run, so a Pause or Abort from the previous run
            ' does not stop this one.
            pause = False
            abort = False

            If Not CheckSourceOK(errmsg, False) Then
                MsgBox(errmsg)
                Exit Sub
            End If

            If Not GridCheckSelected(xg) Then Exit Sub

            If target_coll_needs_refreshing Then get_target_coll(True)

            set_options()

            If load_options_mult.create_table_mode And base_loadopt.drop_table Then
                If MsgBox("Warning: your existing tables will be dropped. Do you want this to proceed?", _
                    vbExclamation + vbYesNo) = vbNo Then _
                        Exit Sub
            End If

            errmsg = load_options_mult.InitializeReport()
            If Not errmsg = "" Then
                MsgBox(errmsg)
                Exit Sub
            End If

            set_buttons(True)
            set_cols_vis(True)
            With xg
                ' The comments column is widened when narrower than 170 pixels, so per-table load
                ' messages are readable.
                If .Columns(3).Width < 170 Then .Columns(3).Width = 180
            End With

            Dim coll As New Collection
            For Each dr As DataRow In xg.GetSortedDataRows(True)
                If dr.IsBeingEdited Then dr.EndEdit()
                If dr.Cells(0).Value And dr.Visible Then
                    If lodr Is Nothing Then lodr = dr

                    ' Each entry carries its grid row, so the load routine has the row for each
                    ' table it processes.
                    Dim obj As New AQTMultObjects.objlist
                    If load_options_mult.create_table_mode Then
                        obj.objname = dr.Cells(2).Value
                    Else
                        obj.objname = dr.Cells(1).Value
                    End If
                    obj.dr = dr
                    coll.Add(obj)
                End If
            Next

            ' The selection is saved only for a fresh run. After a pause the saved set from the
            ' first run is kept, so "restore last selection" still brings back the full original
            ' list.
            If Not has_been_paused Then SaveCheckedItems(xg)
            running_load = True
            load_data_mult(coll, load_options_mult, statmsg, target_coll, statload)

            lodr = xg.CurrentRow
            xg.CurrentRow = Nothing
            menlast.Enabled = True

            ' pause is still True here only when this run was stopped by Pause, so has_been_paused
            ' stays set for the next Load click.
            If Not pause Then has_been_paused = False
            If load_options_mult.create_table_mode Then _
                target_coll_needs_refreshing = True

        Catch excp As Exception
            err_msg_simple("dbaloadM > btnload: ", excp.Message, "")
        End Try
        running_load = False
        set_buttons(False)
    End Sub
    ''' <summary>
    ''' Only sets the shared abort flag. The running load decides when to stop.
    ''' </summary>
    Private Sub btnabort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnabort.Click
        abort = True
    End Sub

    ''' <summary>
    ''' Sets the shared pause flag and records that the current run was paused.
    ''' </summary>
    Private Sub btnpause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpause.Click
        pause = True
        has_been_paused = True
    End Sub
    ''' <summary>
    ''' While a load runs, only Abort and Pause are usable. Load, report, close and reset are
    ''' disabled, and all of these are restored when running is False.
    ''' </summary>
    Public Sub set_buttons(ByVal running As Boolean)
        btnload.Enabled = Not running
        btnrpt.Enabled = Not running
        btnclose.Enabled = Not running
        btnabort.Visible = running
        btnpause.Visible = running
        btnreset.Enabled = Not running
    End Sub

    ''' <summary>
    ''' Holding Shift extends the tracked cell selection to the new cell; otherwise the new cell
    ''' becomes the start of a new selection.
    ''' </summary>
    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentCellChanged
        Try
            If My.Computer.Keyboard.ShiftKeyDown Then
                xgsel.EndSelection()
            Else
                xgsel.StartSel()
            End If
        Catch excp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the message panel when the current row has a message and an AQTLoadOptions in its Tag,
    ''' as GenerateScript attaches. The report, error and duplicate buttons are enabled only when
    ''' that table wrote at least one row to the matching file. For file sources, View File is
    ''' enabled whenever a row is current.
    ''' </summary>
    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged
        Dim msgfound As Boolean
        Dim oloadopt As AQTLoadOptions
        Try
            Dim dr As DataRow = xg.CurrentRow
            msgfound = False

            If Not dr Is Nothing Then
                If Not dr.Tag Is Nothing And dr.Cells(3).Value <> "" Then
                    msgfound = True
                    lblmsg.Text = clean_text(dr.Cells(3).Tag, 200)
                    oloadopt = CType(dr.Tag, AQTLoadOptions)
                    btnreport.Enabled = oloadopt.report_rows_written > 0
                    btnerr.Enabled = oloadopt.error_rows_written > 0
                    btndup.Enabled = oloadopt.dup_rows_written > 0
                End If
            End If
            If load_options_mult.source_type = "F" Then
                btnviewfile.Enabled = Not dr Is Nothing
            End If
            sc.Panel2Collapsed = Not msgfound
        Catch excp As Exception
        End Try
    End Sub
    Private Sub btnreport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnreport.Click
        showfile(0)
    End Sub
    ''' <summary>
    ''' Opens one of the files written for the current row's table: index 0 is the report file, 1
    ''' the error file, and any other value the duplicate file. Nothing happens for a row with no
    ''' AQTLoadOptions in its Tag.
    ''' </summary>
    Public Sub showfile(ByVal index As Integer)
        Dim filename As String
        Dim drr As DataRow
        Dim oloadopt As AQTLoadOptions

        Try
            drr = xg.CurrentRow
            If drr Is Nothing Then Exit Sub
            If drr.Tag Is Nothing Then Exit Sub

            oloadopt = CType(drr.Tag, AQTLoadOptions)
            Select Case index
            Case 0
                filename = oloadopt.actual_reportfile
            Case 1
                filename = oloadopt.actual_errorfile
            Case Else
                filename = oloadopt.actual_dupfile
            End Select

            view_file(filename, Me)
        Catch excp As Exception
        End Try
    End Sub

    Private Sub btnerr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnerr.Click
        showfile(1)
    End Sub

    Private Sub btndup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndup.Click
        showfile(2)
    End Sub

    ''' <summary>
    ''' Returns the grid to its state before any load. Every row is checked, comments and counts are
    ''' cleared, row Tags are removed, the count columns and message panel are hidden, and the
    ''' target list is re-read. The rows are re-checked, which may uncheck some, and finally the
    ''' selection saved by the last load is reapplied.
    ''' </summary>
    Private Sub btnreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnreset.Click
        Try
            For Each dr As DataRow In xg.DataRows
                dr.Cells(0).Value = True
                dr.Cells(3).Value = ""
                Dim i As Short
                For i = 3 To 7
                    dr.Cells(i).Value = Nothing
                    dr.Cells(i).ResetBackColor()
                Next
                dr.Cells(4).Tag = Nothing
                dr.Tag = Nothing
            Next
            set_cols_vis(False)
            sc.Panel2Collapsed = True
            btnreport.Enabled = False
            get_target_coll(True)
            CheckSourceTablesExist()
            SetCheckedItems(xg)
            GridSelectedMsg(statmsg, xg)
        Catch excp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the full multi-load spec as it would be saved, after copying the screen into
    ''' load_options_mult.
    ''' </summary>
    Private Sub menviewopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menviewopt.Click
        If Not GridCheckSelected(xg) Then Exit Sub
        set_options()
        msg_box(load_options_mult.ToString, Me, "Load Options", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub

    ''' <summary>
    ''' Saves the multi-load spec to a file chosen by the user. set_options runs first so the file
    ''' matches the screen. Any error exits silently through Err_menu.
    ''' </summary>
    Private Sub mensaveopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensaveopt.Click
        Dim filename As String

        On Error GoTo Err_menu
        If Not GridCheckSelected(xg) Then Exit Sub

        set_options()
        filename = get_save_file_name(load_filename, _
            "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|csv Files (*.csv)|*.csv", 2, "", "", True)
        If filename = "" Then Exit Sub
        load_filename = filename

        save_to_file(filename, load_options_mult.ToString, True, True, False)
        Exit Sub

Err_menu:
    End Sub

    ''' <summary>
    ''' Reads a saved spec file into load_options_mult. FromString returns an empty string on
    ''' success, in which case the screen is refilled from the options; otherwise its text is shown.
    ''' Any run-time error is reported as an invalid file format.
    ''' </summary>
    Private Sub menopenopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menopenopt.Click
        Dim s, error_msg, filename, content As String

        On Error GoTo Err_menu
        error_msg = ""
        filename = get_open_file_name(load_filename, _
            "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "", Nothing, "")
        load_filename = filename
        content = get_file_text(filename, error_msg)

        If Not error_msg = "" Then
            MsgBox(error_msg)
        Else
            s = load_options_mult.FromString(content)
            If s = "" Then
                set_screen_variables_from_options()
                statmsg.Text = "Load spec retrieved OK"
            Else
                MsgBox(s)
            End If
        End If

        Exit Sub

Err_menu:
        MsgBox("Note: file in invalid format. Will not be loaded.")
    End Sub
    ''' <summary>
    ''' Copies the screen into load_options_mult before a load, a save or a view. It then records
    ''' which rows are selected, as the shorter of an include or an exclude list over the visible
    ''' rows. When every visible row is selected, both lists stay Nothing.
    ''' </summary>
    Public Sub set_options()
        SaveOptions()

        With load_options_mult
            .dbname = txtdbs1.Text
            .source_dbname = txtdbs2.Text
            .schema = txtschema1.Text
            .source_schema = txtschema2.Text
            .filter = txtfilter.Text
            .match_tables = txtmask.Text
            ' The first 11 characters of base_loadopt's serialised form are dropped before it is
            ' stored in loadopts.
            .loadopts = base_loadopt.ToString.Substring(11)
            .report_filename = txtreportfile.Text

            .directory = txtdir.Text
            .filetype = txtftype.Text
            .delim = txtdelim.Text

            .excel_filename = txtxlfile.Text

            ' The two "first line has column names" checkboxes belong to the file and Excel
            ' panels; the one shown for the current source type is used.
            If load_options_mult.source_type = "F" Then
                .first_line_has_colnames = chknames1.Checked
            Else
                .first_line_has_colnames = chknames2.Checked
            End If
            .create_table_mode = chkcreate.Checked

            .show_report_file = Me.cmbshowrpt.SelectedIndex
        End With

        Dim rowsel, rowvis As Integer
        Dim sno As Short

        rowsel = 0 : rowvis = 0
        For Each dr As DataRow In xg.DataRows
            If dr.IsBeingEdited Then dr.EndEdit()
            If dr.Visible Then
                rowvis = rowvis + 1
                If CBool(dr.Cells(0).Value) Then rowsel = rowsel + 1
            End If
        Next
        load_options_mult.include_tables = Nothing
        load_options_mult.exclude_tables = Nothing
        If load_options_mult.create_table_mode Then
            sno = 2
        Else
            sno = 1
        End If
        Dim inc_tables As Boolean
        ' Example: with 10 visible rows and 3 checked, 3 <= 5, so the 3 checked names become
        ' include_tables. With 7 checked, the 3 unchecked names become exclude_tables instead.
        ' Names come from column 2 in create-table mode and column 1 otherwise.
        If Not rowsel = rowvis Then
            inc_tables = (rowsel <= rowvis / 2)
            Dim c As New Collection

            For Each dr As DataRow In xg.DataRows
                If dr.Visible Then
                    If (dr.Cells(0).Value And inc_tables) Or _
                    (Not dr.Cells(0).Value And Not inc_tables) Then
                        c.Add(format_col_name(load_options_mult.db, dr.Cells(sno).Value, False, True))
                    End If
                End If
            Next
            If inc_tables Then
                load_options_mult.include_tables = c
            Else
                load_options_mult.exclude_tables = c
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the screen from load_options_mult. loading_grid stays set throughout so the control
    ''' change events do not reload or re-check. Selecting the tree node for the source type fires
    ''' SetSourceType, which with loading_grid set only switches the visible panel. When the spec
    ''' holds include or exclude lists, each existing row's checkbox is set from ShowTable.
    ''' </summary>
    Private Sub set_screen_variables_from_options()
        Try
            loading_grid = True
            With load_options_mult
                txtdbs1.Text = .dbname
                txtschema1.Text = .schema
                txtdbs2.Text = .source_dbname
                txtschema2.Text = .source_schema
                txtfilter.Text = .filter
                txtmask.Text = .match_tables
                txtreportfile.Text = .report_filename
                chkcreate.Checked = .create_table_mode
                cmbshowrpt.SelectedIndex = .show_report_file
            End With

            LoadOptions(load_options_mult.loadopts)

            Dim s As String
            ' SetDatabases returns an empty string when the database objects were resolved;
            ' otherwise the message is shown. Databases that could not be found leave their name
            ' boxes blank.
            s = load_options_mult.SetDatabases()
            If Not s = "" Then MsgBox(s)

            If load_options_mult.db Is Nothing Then _
                txtdbs1.Text = ""
            If load_options_mult.source_db Is Nothing Then _
                txtdbs2.Text = ""

            With load_options_mult
                txtdir.Text = .directory
                txtftype.Text = .filetype
                txtdelim.Text = .delim
                txtxlfile.Text = .excel_filename

                chknames1.Checked = .first_line_has_colnames
                chknames2.Checked = .first_line_has_colnames
            End With
            For Each tnode As TreeNode In get_all_nodes(tv)
                If tnode.Tag = load_options_mult.source_type Then
                    tv.SelectedNode = tnode
                End If
            Next

            loading_grid = False

            If Not load_options_mult.include_tables Is Nothing Or _
                Not load_options_mult.exclude_tables Is Nothing Then
                For Each dr As DataRow In xg.DataRows
                    dr.Cells(0).Value = load_options_mult.ShowTable(CStr(dr.Cells(CInt(IIf(load_options_mult.create_table_mode, 2, 1))).Value))
                Next
            End If
        Catch excp As Exception
        End Try

        ' Repeated after the Try, so an exception does not leave the change handlers disabled.
        loading_grid = False
    End Sub
    ''' <summary>
    ''' Chooses the report file through a save dialog. A cancelled dialog returns an empty name and
    ''' the box is left unchanged.
    ''' </summary>
    Private Sub btnselfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselfile.Click
        Dim filename As String
        filename = get_save_file_name(txtreportfile.Text, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, _
            "Select Report File", "", True)
        If Not filename = "" Then txtreportfile.Text = filename
    End Sub

    ''' <summary>
    ''' Shows the load commands that GenerateScript builds for the selected visible rows, one per
    ''' line. A table source must have a source database before anything is generated.
    ''' </summary>
    Private Sub menscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menscript.Click
        Dim tabc As Collection
        Dim s As String
        Try
            If Not GridCheckSelected(xg) Then Exit Sub

            If load_options_mult.db Is Nothing Or (load_options_mult.source_type = "T" And load_options_mult.source_db Is Nothing) Then
                MsgBox("You need to specify the Source database")
                Exit Sub
            Else
                s = ""
                tabc = GenerateScript()
                words_count = tabc.Count
                For Each ts As String In tabc
                    s = s & ts & vbCrLf
                Next
                If Not s = "" Then
                    msg_box(s, Me, "Load Script", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
                Else
                    MsgBox("No tables selected")
                End If
            End If
        Catch excp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the count columns 4 to 7, which only matter during and after a load.
    ''' </summary>
    Public Sub set_cols_vis(ByVal vis As Boolean)
        Dim i As Short
        For i = 4 To 7
            xg.Columns(i).Visible = vis
        Next
    End Sub
    ''' <summary>
    ''' Stores the chosen directory and re-reads the file list from it.
    ''' </summary>
    Private Sub btnseldir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnseldir.Click
        txtdir.Text = get_directory("Select Directory for Files being loaded from", txtdir.Text, True)
        load_options_mult.directory = txtdir.Text
        ChangeSource()
    End Sub

    ''' <summary>
    ''' Stores the chosen workbook and re-reads its worksheet list; a cancelled dialog changes
    ''' nothing.
    ''' </summary>
    Private Sub btnselxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselxl.Click
        Dim filename As String
        filename = get_open_file_name(txtxlfile.Text, "Excel Files (*.xls)|*.xls|Excel 2007 Files (*.xlsx,*.xlsm,*.xlsb)|*.xlsx;*.xlsm;*.xlsb", 1, "Select Excel File", Nothing, "")
        If Not filename = "" Then
            txtxlfile.Text = filename
            load_options_mult.excel_filename = filename
            ChangeSource()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes everything that depends on the source after it changes. In create-table mode the
    ''' rows come from the source list, so the grid is rebuilt; otherwise only the derived source
    ''' names in column 2 are recomputed. Existence and selection are then re-checked.
    ''' </summary>
    Private Sub ChangeSource()
        get_source_coll(False)
        If load_options_mult.create_table_mode Then
            LoadTablesGrid()
        Else
            SetSourceTableNamesFromMask()
        End If
        CheckSourceTablesExist()
    End Sub

    ''' <summary>
    ''' Switches the visible source panel ("T", "F" or "X") and, unless the screen is being filled,
    ''' reads the new source list. ChangeSource then reads the list again and re-checks the grid.
    ''' </summary>
    Public Sub SetSourceType(ByVal stype As String, Optional ByVal PromptIfMissing As Boolean = True)
        load_options_mult.source_type = stype
        PanelT.Visible = stype = "T"
        PanelF.Visible = stype = "F"
        PanelX.Visible = stype = "X"
        If loading_grid Then Exit Sub
        get_source_coll(PromptIfMissing)
        ChangeSource()
    End Sub
    ''' <summary>
    ''' Reads the object list for the current source type into source_coll. When the setting it
    ''' needs is blank it may prompt the user, and the prompt handlers call ChangeSource, which
    ''' comes back here with PromptIfMissing False, so there is no further prompting. Any type other
    ''' than "T" or "F" is treated as Excel. The grid's source column title is set to match the
    ''' type.
    ''' </summary>
    Public Sub get_source_coll(ByVal PromptIfMissing As Boolean)
        source_coll = Nothing
        statmsg.Text = ""
        Dim objname, msg As String
        Select Case load_options_mult.source_type
        Case "T"
            If load_options_mult.source_db Is Nothing Then
                If PromptIfMissing Then prompt_for_source_database()
                ' The source database is still missing after any prompt, so the rows are rebuilt
                ' or renamed and re-checked without a source list.
                If load_options_mult.source_db Is Nothing Then
                    If load_options_mult.create_table_mode Then
                        LoadTablesGrid()
                    Else
                        SetSourceTableNamesFromMask()
                    End If
                    CheckSourceTablesExist()
                End If
            Else
                source_coll = load_options_mult.GetSourceColl(False)
            End If
            xg.Columns(2).Title = "Table (loading from)"
            objname = "Table"
        Case "F"
            If load_options_mult.directory = "" Then
                If PromptIfMissing Then btnseldir_Click(Nothing, Nothing)
            Else
                source_coll = load_options_mult.GetFilesInDirectory
            End If
            objname = load_options_mult.filetype & " file"
        Case Else
            If load_options_mult.excel_filename = "" Then
                If PromptIfMissing Then btnselxl_Click(Nothing, Nothing)
            Else
                source_coll = load_options_mult.GetWorksheetsInExcelFile(statmsg)
            End If
            objname = "Worksheet"
        End Select
        xg.Columns(2).Title = "Load from " & objname
        msg = ""
        If Not CheckSourceOK(msg) Then statmsg.Text = msg
    End Sub
    ''' <summary>
    ''' Reads the target table list; refresh is passed through to GetTargetColl. Only a refreshed
    ''' read clears the flag set after create-table loads.
    ''' </summary>
    Public Sub get_target_coll(ByVal refresh As Boolean)
        target_coll = load_options_mult.GetTargetColl(refresh)
        If refresh Then target_coll_needs_refreshing = False
    End Sub

    ''' <summary>
    ''' A new file type changes which files in the directory count as sources, so the source list is
    ''' re-read when the box loses focus.
    ''' </summary>
    Private Sub txtftype_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtftype.Leave
        load_options_mult.filetype = txtftype.Text
        ChangeSource()
    End Sub

    ''' <summary>
    ''' Lists the current source objects, one per line, with a title built from the screen fields
    ''' for the given type.
    ''' </summary>
    Private Sub ShowSourceObjects(ByVal objtype As String)
        Dim s, msg As String
        Dim sch As String
        Try
            msg = ""
            s = collection_tostring(source_coll, vbCrLf, False, False)
            Select Case objtype
            Case "T"
                If txtschema2.Text <> "" Then
                    sch = " in schema " & txtschema2.Text
                Else
                    sch = ""
                End If

                msg = "Tables" & sch & " in Database " & txtdbs2.Text
            Case "F"
                msg = "Files of type " & txtftype.Text & _
                    " in directory " & txtdir.Text
            Case "X"
                msg = "Worksheets in Excel file " & txtxlfile.Text

            End Select
            msg_box(s, Me, msg, True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        Catch excp As Exception
        End Try
    End Sub

    Private Sub btngoto1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngoto1.Click
        If txtdir.Text = "" Then Exit Sub
        OpenDirectoryInExplorer(txtdir.Text)
    End Sub

    Private Sub btngoto2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngoto2.Click
        OpenDirectoryInExplorer(file_dir(txtreportfile.Text))
    End Sub

    ''' <summary>
    ''' The schema button is only shown in create-table mode, where the target schema can be typed
    ''' in. Changing the mode swaps which list fills the grid, so the rows are rebuilt and
    ''' re-checked.
    ''' </summary>
    Private Sub chkcreate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkcreate.CheckedChanged
        Me.btnschema.Visible = Me.chkcreate.Checked
        If loading_grid Then Exit Sub
        load_options_mult.create_table_mode = Me.chkcreate.Checked
        LoadTablesGrid()
        CheckSourceTablesExist()
    End Sub

    ''' <summary>
    ''' Updates the selected-count message after a grid cell edit, except while the grid is being
    ''' filled.
    ''' </summary>
    Private Sub xg_endedit(ByVal sender As Object, ByVal e As System.EventArgs)
        If loading_grid Then Exit Sub
        GridSelectedMsg(statmsg, xg)
    End Sub
    ''' <summary>
    ''' Sets the target schema from typed text; blank input changes nothing. The target list is
    ''' re-read, and the grid is rebuilt only outside create-table mode, where its rows come from
    ''' that list.
    ''' </summary>
    Private Sub btnschema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnschema.Click
        Try
            Dim schema As String
            schema = InputBox("Specify the Schema name")
            schema = Trim(schema)
            If schema = "" Then Exit Sub
            Me.txtschema1.Text = schema
            load_options_mult.schema = schema
            get_target_coll(False)
            If Not load_options_mult.create_table_mode Then _
                LoadTablesGrid()
            CheckSourceTablesExist()
        Catch excp As Exception
        End Try
    End Sub

    Private Sub statmsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statmsg.TextChanged
        set_toolstrip_color(statmsg)
    End Sub

    ''' <summary>
    ''' Checks, in order: the load database, the load schema (needed only when the database's
    ''' dbms_owner is set), and the setting the source type needs. With check_options it also
    ''' returns the CheckOptions warning. The first problem found is returned in msg with False.
    ''' </summary>
    Public Function CheckSourceOK(ByRef msg As String, Optional ByVal check_options As Boolean = True) As Boolean
        msg = ""
        With load_options_mult
            If .dbname = "" Or load_options_mult.db Is Nothing Then
                msg = "Note: you need to specify the Load database"
                Return False
            ElseIf .schema = "" And Not .db.dbms_owner = "" Then
                msg = "Note: you need to specify the Load Schema"
                Return False
            Else
                Select Case .source_type
                    Case "T"
                        If load_options_mult.source_db Is Nothing Then
                            msg = "Note: you need to specify the Source database"
                            Return False
                        End If
                    Case "F"
                        If .directory = "" Then
                            msg = "Note: you need to specify the file Directory"
                            Return False
                        End If
                    Case "X"
                        If .excel_filename = "" Then
                            msg = "Note: you need to specify the Excel file"
                            Return False
                        End If
                End Select
                If check_options Then
                    msg = CheckOptions()
                    If Not msg = "" Then Return False
                End If
                Return True
            End If
        End With

    End Function

    ''' <summary>
    ''' Returns a warning when tables will be dropped before loading, and an empty string otherwise
    ''' or when the options objects are not yet created.
    ''' </summary>
    Public Function CheckOptions() As String
        If load_options_mult Is Nothing Or base_loadopt Is Nothing Then
            Return ""
        End If
        If load_options_mult.create_table_mode And base_loadopt.drop_table Then
            Return "Note: your tables will be dropped prior to being loaded"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' On returning to the first tab, the option rows edited on the other tab are saved. Outside a
    ''' load the rows are then re-checked with the selection kept, since changing drop_table changes
    ''' the comments.
    ''' </summary>
    Private Sub tc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tc.SelectedIndexChanged
        Dim msg As String
        If tc.SelectedIndex = 0 Then
            SaveOptions()
            If Not running_load Then
                msg = CheckOptions()
                If Not msg = "" Then
                    statmsg.Text = msg
                End If
                CheckSourceTablesExist(True)
            End If
        End If
    End Sub

    Private Sub menclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub

    Private Sub chkshowsel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkshowsel.CheckedChanged
        ShowSelected(chkshowsel.Checked)
    End Sub
    ''' <summary>
    ''' Sets each row's visibility from the stored filter, matched against column 1. With showsel
    ''' only checked rows that also match the filter stay visible.
    ''' </summary>
    Private Sub ShowSelected(ByVal showsel As Boolean)
        Dim show As Boolean
        Try
            For Each dr As DataRow In xg.DataRows
                show = matches_filter(load_options_mult.filter, CStr(dr.Cells(1).Value))
                If showsel Then
                    dr.Visible = CBool(dr.Cells(0).Value) And show
                Else
                    dr.Visible = show
                End If
            Next
        Catch excp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the column function list with the defaults for the database. For aqt_type "D", "3"
    ''' and "4" these are date(d) for date columns and date(dt1) for timestamp columns; any other
    ''' type gets an empty list. A Nothing database leaves the list untouched.
    ''' </summary>
    Public Sub set_db_load_options(ByVal db As AQTDatabase, ByVal loadopt As AQTLoadOptions)
        Dim colfunc As AQTLoadOptions.colfunction_type
        Dim colfunc_date As AQTLoadOptions.colfunction_type
        Dim doit As Boolean
        Try
            If db Is Nothing Then Exit Sub
            loadopt.colfunctions.Clear()

            Select Case db.aqt_type
            Case "D", "3", "4"
                doit = True
            Case Else
                doit = False
            End Select

            If doit Then
                colfunc = New AQTLoadOptions.colfunction_type
                colfunc.coltype = "date"
                colfunc.colfunction = "date(d)"
                loadopt.colfunctions.Add(colfunc)

                colfunc_date = New AQTLoadOptions.colfunction_type
                colfunc_date.coltype = "timestamp"
                colfunc_date.colfunction = "date(dt1)"
                loadopt.colfunctions.Add(colfunc_date)
            End If
        Catch excp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The selected node's Tag is the source type; the parent node has no Tag and is ignored.
    ''' </summary>
    Private Sub tv_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        Dim st As TreeNode
        Dim stype As String
        Try
            st = tv.SelectedNode
            If st Is Nothing Then Exit Sub
            stype = CStr(st.Tag)
            If Not stype Is Nothing Then _
                SetSourceType(stype)
        Catch excp As Exception
        End Try
    End Sub

    Private Sub btnshowF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnshow.Click
        ShowSourceObjects("F")
    End Sub

    Private Sub btnshowT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnshowT.Click
        ShowSourceObjects("T")
    End Sub

    Private Sub btnshowX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnshowX.Click
        ShowSourceObjects("X")
    End Sub

    ''' <summary>
    ''' Builds the file path from the directory, the row's column 2 name and the file type. For
    ''' example, directory C:\data, name orders and type csv give C:\data\orders.csv. The file is
    ''' opened only if it exists.
    ''' </summary>
    Private Sub btnviewfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnviewfile.Click
        Dim dr As DataRow
        Dim filename As String
        Try
            dr = xg.CurrentRow
            If dr Is Nothing Then Exit Sub
            filename = load_options_mult.directory & "\" & dr.Cells(2).Value & "." & load_options_mult.filetype
            If fileexists(filename, True) Then
                If Not filename Is Nothing And filename <> "" Then _
                    view_file(filename, Me)
            Else
                MsgBox("File " & filename & " does not exist")
            End If
        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
    End Sub

    Private Sub menhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhelp.Click
        show_help(1547)
    End Sub

    ''' <summary>
    ''' Reapplies the selection saved when the last load started.
    ''' </summary>
    Private Sub menlast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menlast.Click
        SetCheckedItems(xg)
        GridSelectedMsg(statmsg, xg)
    End Sub

    ''' <summary>
    ''' Selects every row across columns 1 to the last displayable column, leaving out the checkbox
    ''' column.
    ''' </summary>
    Private Sub mencmsel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencmsel.Click
        xgsel.SetSelection(0, xg.DataRows.Count - 1, 1, xg.Columns.DisplayableColumnCount - 1)
    End Sub

    Private Sub mencmcopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencmcopy.Click
        do_copy_new_xg(xg, statmsg, Me, True, xgsel, False, False, False, False)
    End Sub

    ''' <summary>
    ''' Holds one AQTLoadOptions together with a string.
    ''' </summary>
    Private Class loadinfo
        Public loadopt As AQTLoadOptions
        Public loadstring As String
    End Class

End Class
