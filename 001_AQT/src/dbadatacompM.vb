' Drives a data comparison between many tables in a "Compare" schema and a "Compare-to" schema,
' sharing its settings with the compare engine through the global datacomp_options_mult. setvars
' seeds the first database, loads both table lists, applies the saved options and fills grid xg.
' Each xg row is one source table: column 0 selects it, column 1 is the source name, column 2 the
' target name built from the mask, column 3 comments, and columns 4 to 9 results. The option grid
' xgopts edits the template base_compopt. GenerateScript stores a clone of that template in a
' row's Tag, and the result panel, file buttons and view menu read that Tag. btncomp copies the
' screen into datacomp_options_mult through set_options and hands the checked, visible rows to
' compare_data_mult. The loading flags stop change handlers from reacting while code fills
' controls.
Imports Xceed.Grid
Imports Xceed.Utils.Data
Imports Xceed.Utils.Collections
Imports System.Math
Imports System.IO
Imports System.Text.RegularExpressions

Partial Friend Class dbadatacompM
    ''' <summary>
    ''' Table names read from the first database and schema. get_schema1_coll sets this to Nothing
    ''' before every reload. LoadTablesGrid stops with a message if it is still Nothing.
    ''' </summary>
    Dim schema1_coll As Collection
    ''' <summary>
    ''' Table names in the Compare-to schema. SourceTableExists treats Nothing as an empty list, so
    ''' every row is then marked "Table does not exist".
    ''' </summary>
    Dim schema2_coll As Collection
    ''' <summary>
    ''' Option template edited through xgopts. SaveOptionsFromGrid writes it back and saves it under
    ''' the setting "datacompoptM". GenerateScript clones it once per table.
    ''' </summary>
    Dim base_compopt As datacomp_options_type
    ''' <summary>
    ''' Set while code fills xg or writes control text. xg_endedit, txtfilter_TextChanged and
    ''' txtmask_TextChanged then exit at once, so programmatic changes do not trigger filtering,
    ''' status updates or rebuilt target names.
    ''' </summary>
    Dim loading_grid As Boolean
    ''' <summary>
    ''' True while LoadOptionGrid runs. It stops chkappend_CheckedChanged from rewriting the script
    ''' file name when the check box is set from the stored options.
    ''' </summary>
    Dim loading_option_grid As Boolean
    ''' <summary>
    ''' True for the length of compare_data_mult in btncomp. FormClosing refuses to close the window
    ''' while it is set.
    ''' </summary>
    Dim running_compare As Boolean
    Dim target_coll_needs_refreshing As Boolean
    ''' <summary>
    ''' Set as the last step of setvars. chktabs_CheckedChanged reloads only after this, so setting
    ''' up the form does not load the table list twice.
    ''' </summary>
    Private form_loaded As Boolean
    ''' <summary>
    ''' Set by the pause button. While it is set, btncomp keeps the previously saved checked items
    ''' and leaves chkreset unchecked. It is cleared after a compare run that ends without a pause.
    ''' </summary>
    Private has_been_paused As Boolean
    ''' <summary>
    ''' Tracks a cell range in xg for select-all and copy. It is created in Load, and
    ''' xg_CurrentCellChanged starts or extends the range.
    ''' </summary>
    Private xgsel As GridSelection
    Private Sub btnsel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsel1.Click
        prompt_for_database1()
    End Sub
    Private Sub btnsel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsel2.Click
        prompt_for_database2()
    End Sub
    ''' <summary>
    ''' Sets the shared dbanewtab dialog globals for a schema-only pick and shows the dialog
    ''' modally. A non-empty dbanewtab_tabname afterwards means the user chose something, and that
    ''' name is stored as schema1. The source list, grid and existence checks are then rebuilt. Any
    ''' exception is swallowed, so a failed pick leaves the form as it was.
    ''' </summary>
    Public Sub prompt_for_database1()
        ' Prompt for the 1st database to compare to
        Try
            ' The dialog reads these globals when it opens. Schema-only mode makes
            ' dbanewtab_tabname come back holding a schema name rather than a table name.
            dbanewtab_tabonly = False
            dbanewtab_schemaonly = True
            dbanewtab_comfrom = "C"
            dbanewtab.db = datacomp_options_mult.dbs1
            If Not (datacomp_options_mult.dbs1 Is Nothing) Then dbanewtab.dbg = datacomp_options_mult.dbs1.db_group
            dbanewtab.title = "Select Schema for Tables to Compare"
            dbanewtab.showdblist = True
            dbanewtab.allow_diffdb = True
            dbanewtab_type = "" ' current object
            dbanewtab.ShowDialog()
            ' An empty name is treated as a cancel, so no option or control changes.
            If Len(dbanewtab_tabname) > 0 Then
                With datacomp_options_mult
                    .dbs1 = dbanewtab_db
                    .dbname1 = dbanewtab_db.Name
                    .schema1 = dbanewtab_tabname.Trim
                    txtdbs1.Text = .dbname1
                    txtschema1.Text = .schema1
                End With
                ' The form colour follows the first database, so it changes only when dbs1
                ' changes.
                Me.BackColor = get_background_color(datacomp_options_mult.dbs1)
                ' Load the collection of possible tables and then load the grig
                get_schema1_coll(False)
                ' The grid is rebuilt before CheckSourceTablesExist, because that check reads the
                ' target names in column 2, which LoadTablesGrid fills through
                ' SetSourceTableNamesFromMask.
                Me.LoadTablesGrid()
                ' Now check all sources exist in target
                CheckSourceTablesExist()
                Me.SetResyncDesc()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as prompt_for_database1, but for the Compare-to side. Because the source rows do
    ''' not change, the grid is kept and only the target names and existence marks are refreshed.
    ''' </summary>
    Public Sub prompt_for_database2()
        'Prompt for the database to compare to
        Try
            dbanewtab_tabonly = False
            dbanewtab_schemaonly = True
            dbanewtab_comfrom = "C"
            Dim db As AQTDatabase
            ' With no target chosen yet, the dialog opens on the first database, so choosing a
            ' second schema in the same database takes one step.
            If Not (datacomp_options_mult.dbs2 Is Nothing) Then
                db = datacomp_options_mult.dbs2
            Else : db = datacomp_options_mult.dbs1
            End If
            dbanewtab.db = db
            If Not (db Is Nothing) Then dbanewtab.dbg = db.db_group
            dbanewtab.title = "Select Schema for Tables to Compare to"
            dbanewtab.showdblist = True
            dbanewtab.allow_diffdb = True
            dbanewtab_type = "" ' current object
            dbanewtab.ShowDialog()
            If Len(dbanewtab_tabname) > 0 Then
                ' make all settings to new comp database
                With datacomp_options_mult
                    .dbs2 = dbanewtab_db
                    .dbname2 = dbanewtab_db.Name
                    .schema2 = dbanewtab_tabname.Trim
                    txtdbs2.Text = .dbname2
                    txtschema2.Text = .schema2
                End With
                ' Load the collection of possible tables and then load the grig
                get_schema2_coll(False)
                ' The grid is not reloaded; target names are rebuilt for the new schema and
                ' existence is re-checked against the new collection.
                SetSourceTableNamesFromMask()
                Me.CheckSourceTablesExist()
                Me.SetResyncDesc()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Entry point that must run before the form is used. indb must not be Nothing, because its
    ''' Name is read at once. The order matters: load the source list, copy the options to the
    ''' controls (this sets txtmask, which target names need), make sure a target exists, load the
    ''' target list, apply the saved option template, build the grid, and then check the targets.
    ''' </summary>
    Sub setvars(ByVal indb As AQTDatabase, ByVal inschema As String, ByVal intabname As String, _
                ByVal inxg As GridControl, ByVal filter As String)
        ' Set the initial database and tabname in the options
        If datacomp_options_mult Is Nothing Then
            ' Options survive between openings of this form. They are created only the first time,
            ' so a previous Compare-to database and mask are reused.
            datacomp_options_mult = New AQTCompOptionsM
        End If
        running_compare = False
        With datacomp_options_mult
            .dbs1 = indb
            .dbname1 = indb.Name
            .schema1 = inschema
            .filter = filter
        End With
        Me.BackColor = get_background_color(datacomp_options_mult.dbs1)
        get_schema1_coll(False)

        ' and set extra properties from the options structure
        set_screen_variables_from_options()
        If datacomp_options_mult.dbs2 Is Nothing Then
            ' Called only when the stored options have no target. If the user cancels, dbs2 stays
            ' Nothing and the rows below are all marked missing.
            Me.prompt_for_database2()
        End If
        ' Reloads the target list even after the prompt, because set_screen_variables_from_options
        ' may have resolved dbs2 through SetDatabases.
        get_schema2_coll(False)

        ' This replaces the template that set_screen_variables_from_options built from the
        ' compopts text. The option grid therefore shows the last saved settings, not the options
        ' string.
        LoadOptions(Get_Setting("Settings", "datacompoptM", ""))
        Me.LoadTablesGrid()
        ' check existence of tables
        Me.CheckSourceTablesExist()
        form_loaded = True
    End Sub
    ''' <summary>
    ''' Clears xg and adds one checked row per name in schema1_coll. It then applies the stored
    ''' filter, builds the target names and sets chkreset. Runtime errors jump to err_handler, which
    ''' reports the error and resumes at exit_here, so the cursor and grid visibility are still
    ''' restored.
    ''' </summary>
    Private Sub LoadTablesGrid()
        Dim dr As DataRow
        Dim filterstr As String
        Dim tmr As New aqttimer
        On Error GoTo err_handler
        statmsg.Text = "Loading grid - please wait"
        filterstr = datacomp_options_mult.filter
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        DoEvents()
        xg.DataRows.Clear()
        dr = Nothing
        Dim tname As String
        ' Leaves the grid empty when no source list was loaded, for example when dbs1 is missing
        ' or the table query failed.
        If schema1_coll Is Nothing Then
            MsgBox("Unable to find any tables")
            Exit Sub
        End If
        ' Hidden while filling, so the grid is not redrawn once for each added row.
        xg.Visible = False
        ' Each EndEdit below raises EditEnded. The flag keeps xg_endedit from rewriting the status
        ' for every row.
        loading_grid = True
        For Each tname In schema1_coll
            With xg.DataRows.AddNew
                .Cells(0).Value = True
                .Cells(1).Value = tname
                .EndEdit()
            End With
        Next
        loading_grid = False
        SetRowSelectorWidth(xg)
        ' "Filter objects" is the placeholder that txtfilter_Leave writes, so it is never applied
        ' as a filter.
        If Len(filterstr) > 0 And filterstr <> "Filter objects" Then
            do_filter_xg(filterstr, xg, statmsg, 1, 0, "object", -1)
        End If
        ' Target names can only be built after the rows exist, because they are derived from
        ' column 1.
        SetSourceTableNamesFromMask()
        GridSetColWidth(xg, 1000)
        chkreset.Checked = True 'This will wipe out any previous comparision info
exit_here:
        If Not (schema1_coll Is Nothing) Then
            If dbug Then mod_trace("datacompM>LoadTables", "Total " & tmr.GetElapsed, schema1_coll.Count)
        End If
        statmsg.Text = ""
        Windows.Forms.Cursor.Current = Cursors.Default
        xg.Visible = True

        ' The saved selection from the last compare is not offered after a reload. btncomp enables
        ' this menu item again after each run.
        menlast.Enabled = False
        DoEvents()
        Exit Sub
err_handler:
        xg.Visible = True
        err_msg_simple("datacompM>LoadTables", Err.Description)
        Resume exit_here
    End Sub
    ''' <summary>
    ''' For every row, looks up the column 2 target name in schema2_coll without regard to case. It
    ''' stores the result in Cells(0).Tag, which menselall reads, and writes a comment. Unless
    ''' DoNotChangeSelection is set, a row stays selected only when its target exists and is not the
    ''' same table. The status bar then shows either the first missing setting or the number of
    ''' selected tables.
    ''' </summary>
    Private Sub CheckSourceTablesExist(Optional ByVal DoNotChangeSelection As Boolean = False)
        'Checks that all tables in col exist in coll2
        Dim ss As String
        Dim same_tabs As Boolean
        Dim tabs_notexist As Boolean
        Dim exists As Boolean
        Dim dr As DataRow
        Try
            ' The same database object with the same schema text means each row would be compared
            ' with itself. Example: dbs1 = dbs2 and schema "HR" on both sides gives target EMP =
            ' source EMP, which is marked "Tables are the same" and unchecked.
            same_tabs = Object.Equals(datacomp_options_mult.dbs1, datacomp_options_mult.dbs2) And _
                        (txtschema1.Text = txtschema2.Text)
            For Each dr In xg.DataRows
                ss = ""
                exists = SourceTableExists(schema2_coll, dr.Cells(2).Value)
                dr.Cells(0).Tag = exists
                If exists Then
                    If same_tabs Then ss = "Tables are the same"
                Else
                    ss = "Table does not exist"
                    tabs_notexist = True
                End If
                If ss = "" Then
                    dr.Cells(2).ResetBackColor()
                    dr.Cells(3).Value = ""
                    If Not DoNotChangeSelection Then dr.Cells(0).Value = True
                Else
                    dr.Cells(2).BackColor = Color.Yellow
                    dr.Cells(3).Value = ss
                    If Not DoNotChangeSelection Then dr.Cells(0).Value = False
                End If
                ' Column 3 may hold a result colour from an earlier compare. It is reset for every
                ' row, whatever its status.
                dr.Cells(3).ResetBackColor()
            Next
            ss = ""
            If Not Me.CheckDBSOK(ss) Then
                statmsg.Text = ss
            Else : GridSelectedMsg(statmsg, xg)
            End If
            ' Selection may just have changed, so rows hidden for being unselected are recomputed.
            If chkshowsel.Checked And Not DoNotChangeSelection Then
                ShowSelected(True)
            End If
            GridSetColWidth(xg, 1000)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets each row's visibility from the stored filter on column 1. When showsel is True, a row
    ''' must also be checked. This overrides whatever do_filter_xg set for visibility.
    ''' </summary>
    Private Sub ShowSelected(ByVal showsel As Boolean)
        ' Show only selected objects
        Try
            Dim match As Boolean
            For Each dr As DataRow In xg.DataRows
                match = matches_filter(datacomp_options_mult.filter, dr.Cells(1).Value)
                If showsel Then
                    dr.Visible = (dr.Cells(0).Value And match)
                Else
                    dr.Visible = match
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub SelectItems(ByVal sel As Boolean)
        Try
            GridSelectItems(xg, sel)
            GridSelectedMsg(statmsg, xg)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Checks the settings in a fixed order and returns False with a message for the first problem:
    ''' database 1, schema 1, database 2, schema 2, then the options. msg is always reset first, so
    ''' an empty msg after a True result means nothing is missing.
    ''' </summary>
    Function CheckDBSOK(ByRef msg As String, Optional ByVal check_options As Boolean = True) As Boolean
        'Checks all the databases. If check_options is false then only checks the 2nd database
        msg = ""
        If datacomp_options_mult.dbname1 = "" Or datacomp_options_mult.dbs1 Is Nothing Then
            msg = "Note: you need to specify the Compare database"
            Return False
        End If
        ' dbs1 is known to be set here because of the check above. A schema is required only when
        ' the database reports a non-empty dbms_owner.
        If datacomp_options_mult.schema1 = "" And datacomp_options_mult.dbs1.dbms_owner <> "" Then
            msg = "Note: you need to specify the Compare Schema"
            Return False
        End If
        If datacomp_options_mult.dbname2 = "" Or datacomp_options_mult.dbs2 Is Nothing Then
            msg = "Note: you need to specify the Compare-to database"
            Return False
        End If
        If datacomp_options_mult.schema2 = "" And datacomp_options_mult.dbs2.dbms_owner <> "" Then
            msg = "Note: you need to specify the Compare-to Schema"
            Return False
        End If
        ' btncomp passes False for this check and so skips the options check. CheckOptions returns
        ' an empty string, so this stage does not fail.
        If check_options Then
            msg = CheckOptions()
            If msg <> "" Then Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reloads schema1_coll for dbs1 and schema1. It uses chktabs.Checked as the last
    ''' GetTableCollection2 argument, so ticking that box changes which names come back. When dbs1
    ''' is still missing, the rows are re-marked against the target. The status bar shows the first
    ''' missing setting, if any.
    ''' </summary>
    Sub get_schema1_coll(ByVal PromptIfMissing As Boolean)
        Dim ss As String
        schema1_coll = Nothing
        statmsg.Text = ""
        If datacomp_options_mult.dbs1 Is Nothing Then
            ' Should never come here, but just in case
            If PromptIfMissing Then prompt_for_database1()
            If datacomp_options_mult.dbs1 Is Nothing Then
                SetSourceTableNamesFromMask()
                CheckSourceTablesExist()
            End If
        Else
            ' errmsg is cleared first, so any text found after the call belongs to this table
            ' fetch.
            errmsg = ""
            schema1_coll = GetTableCollection2(datacomp_options_mult.dbs1, datacomp_options_mult.schema1, False, chktabs.Checked)
            If errmsg <> "" Then MsgBox("Error getting the table list: " & errmsg)
        End If
        ss = ""
        If Not Me.CheckDBSOK(ss) Then statmsg.Text = ss
    End Sub
    ''' <summary>
    ''' The refresh flag is passed through to GetTableCollection2. Only a refreshing call clears
    ''' target_coll_needs_refreshing.
    ''' </summary>
    Sub get_schema2_coll(ByVal refresh As Boolean)
        'Gets collection for RHS database
        schema2_coll = GetTableCollection2(datacomp_options_mult.dbs2, datacomp_options_mult.schema2, refresh, False)
        If refresh Then target_coll_needs_refreshing = False
    End Sub
    ''' <summary>
    ''' Writes column 2 (the target name) for every row by passing the mask text, schema2 and the
    ''' column 1 source name to load_replace_mask. Callers run CheckSourceTablesExist afterwards,
    ''' because this step does not touch the existence marks.
    ''' </summary>
    Private Sub SetSourceTableNamesFromMask()
        'Sets target table names from source and mask
        Dim match_tables As String = txtmask.Text
        Dim tname1 As String
        For Each dr As DataRow In xg.DataRows
            tname1 = dr.Cells(1).Value
            dr.Cells(2).Value = load_replace_mask(match_tables, datacomp_options_mult.schema2, tname1)
        Next
    End Sub
    ''' <summary>
    ''' Linear search that ignores case. For example, "Emp" matches "EMP". A Nothing list returns
    ''' False.
    ''' </summary>
    Public Function SourceTableExists(ByVal tablistcoll As Collection, ByVal tabname As String) As Boolean
        Dim tname1 As String
        If tablistcoll Is Nothing Then Return False
        For Each tname1 In tablistcoll
            If tname1.ToLower = tabname.ToLower Then Return True
        Next
        Return False
    End Function
    Function CheckOptions() As String
        ' Check validity of options
        Return "" ' assume OK
    End Function
    ''' <summary>
    ''' Copies datacomp_options_mult into the controls, with loading_grid set so the filter and mask
    ''' change handlers do not fire. It rebuilds the option grid from compopts and resolves the
    ''' database objects through SetDatabases. It then applies any include or exclude list to the
    ''' existing rows' selections.
    ''' </summary>
    Private Sub set_screen_variables_from_options()
        ' This procedure sets various screen variables to reflect the current options
        Dim msg As String
        Dim dr As Xceed.Grid.DataRow
        Try
            loading_grid = True
            With datacomp_options_mult
                txtdbs1.Text = .dbname1
                txtschema1.Text = .schema1
                txtdbs2.Text = .dbname2
                txtschema2.Text = .schema2
                txtfilter.Text = .filter
                txtmask.Text = .match_tables
                txtreportfile.Text = .report_filename
                ' The show-report, show-script and run-script choices are stored as combo indexes,
                ' so the item order in these combos must stay fixed.
                cmbshowrpt.SelectedIndex = .show_rpt_file
                cmbshowscript.SelectedIndex = .show_script_file
                cmbrunscript.SelectedIndex = .run_script_file
                ' Load the grid with the various options
                LoadOptions(.compopts)
            End With
            msg = datacomp_options_mult.SetDatabases()
            If msg <> "" Then
                MsgBox(msg)
            End If
            ' A name that SetDatabases could not resolve is blanked, so the text box does not show
            ' a database that is not connected.
            If datacomp_options_mult.dbs1 Is Nothing Then txtdbs1.Text = ""
            If datacomp_options_mult.dbs2 Is Nothing Then txtdbs2.Text = ""
            loading_grid = False
            ' Only rows already in the grid are affected. menopen therefore reapplies this after
            ' rebuilding the grid.
            If Not (datacomp_options_mult.include_tables Is Nothing) Or _
                    Not (datacomp_options_mult.exclude_tables Is Nothing) Then
                For Each dr In xg.DataRows
                    dr.Cells(0).Value = datacomp_options_mult.ShowTable(dr.Cells(1).Value)
                Next
            End If
        Catch ex As Exception
        End Try
        ' Repeated after the Try, so the flag is also cleared when an exception skips the earlier
        ' reset.
        loading_grid = False
    End Sub
    ''' <summary>
    ''' Cancelling the close while a compare runs keeps the form and its grid alive for
    ''' compare_data_mult, which is writing to them.
    ''' </summary>
    Private Sub dbadatacompM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If running_compare Then
            MsgBox("Cannot close the window while the compare is running")
            e.Cancel = True
            Exit Sub
        End If
        ' save position of window
        window_savepos_simple(Me, 3, 36)
    End Sub
    Private Sub dbadatacompM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' set position of window
        window_setpos_simple(Me, 3, 36, "CompMult")
        initialise_form(Me)
        ' The flag is cleared before the dialog opens, so the dialog appears once each time the
        ' flag is set.
        If regtype <> "X" Then 'not Express edition
            If msgflag(4) Then
                msgflag(4) = False
                dbaregx.ShowDialog()
            End If
        End If

        grid_setup_xg(xg, True, True, "simple")
        ' Defines ten columns at fixed indexes: 0 Select, 1 Table1, 2 Table2, 3 Comments, and 4 to
        ' 9 the numeric results. The rest of the form addresses cells by these indexes, so
        ' inserting or reordering a column breaks selection, target naming, comments and
        ' set_cols_vis.
        grid_setcols_xg(xg, "Select,Table1,Table2,Comments,Read1,Read2,OK,Not in Tab1,Not in Tab2,Diff", _
                        "50,150,200,250,50,50,50,50,50,50", False, "b,s,s,s,i,i,i,i,i,i", _
                        "t,t,t,t,f,f,f,f,f,f", "f,t,t,t,t,t,t,t,t,t", True, "", False, "")

        xg.RowSelectorPane.Visible = True
        xg.ReadOnly = False
        xg.SingleClickEdit = True
        ' Attached to the row template, so rows added later by LoadTablesGrid carry the handler.
        AddHandler xg.DataRowTemplate.EditEnded, AddressOf xg_endedit
        ' Objects for doing selection/copy
        xgsel = New GridSelection
        xgsel.SetGrid(Me.xg)
    End Sub
    ''' <summary>
    ''' Updates the selected-table count after a user edit, such as ticking a row. Programmatic
    ''' fills are skipped by checking loading_grid.
    ''' </summary>
    Private Sub xg_endedit(ByVal sender As Object, ByVal e As EventArgs)
        If loading_grid Then Exit Sub
        GridSelectedMsg(Me.statmsg, Me.xg)
    End Sub

    ''' <summary>
    ''' Opens the report path that btncomp stored in btnreport.Tag after the last run. A missing or
    ''' empty file gets a message instead.
    ''' </summary>
    Private Sub btnrpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnrpt.Click
        Dim fname As String
        Try
            fname = btnreport.Tag
            If Not (fileexists(fname)) Then
                filemsg(fname)
            Else
                show_file(fname, Me)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Clears the comments, the result cells 3 to 9 and the row options, then hides the result
    ''' columns and the result panel. CheckSourceTablesExist then re-selects rows by target
    ''' existence. SetCheckedItems then restores the selection saved by the last compare.
    ''' </summary>
    Private Sub btnreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnreset.Click
        Try
            For Each dr As Xceed.Grid.DataRow In xg.DataRows
                dr.Cells(0).Value = True
                dr.Cells(3).Value = "" 'set the comments to ""
                For i As Short = 3 To 9
                    dr.Cells(i).Value = Nothing
                    dr.Cells(i).ResetBackColor()
                Next
                ' Clearing the row Tag makes xg_CurrentRowChanged, GetFile and the view menu treat
                ' the row as never compared.
                dr.Cells(4).Tag = Nothing
                dr.Tag = Nothing
            Next
            set_cols_vis(False)
            sc.Panel2Collapsed = True
            CheckSourceTablesExist()
            SetCheckedItems(xg)
            Me.chkreset.Checked = True
            GridSelectedMsg(Me.statmsg, Me.xg)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnabort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnabort.Click
        ' Sets the shared abort flag. btncomp clears this flag before every run.
        abort = True
    End Sub
    Private Sub btnpause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpause.Click
        ' Along with the shared pause flag, chkreset is unchecked so the next start continues the
        ' paused compare instead of wiping its results.
        pause = True
        has_been_paused = True
        chkreset.Checked = False
    End Sub
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Disables compare, report and close while running and shows abort and pause in their place.
    ''' Any exception is ignored.
    ''' </summary>
    Sub set_buttons(ByVal running As Boolean)
        Try
            btncomp.Enabled = Not running
            btnrpt.Enabled = Not running
            btnclose.Enabled = Not running
            btnabort.Visible = running
            btnpause.Visible = running
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Columns 4 to 9 hold the compare results. They are shown when a run starts and hidden by
    ''' reset.
    ''' </summary>
    Sub set_cols_vis(ByVal vis As Boolean)
        For i As Short = 4 To 9
            Me.xg.Columns(i).Visible = vis
        Next
    End Sub
    Private Sub txtfilter_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtfilter.Enter
        ' Clean selection text
        Try
            If txtfilter.Text = "Filter objects" Then txtfilter.Text = ""
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writing the placeholder would fire TextChanged, so loading_grid is set to suppress it and
    ''' the placeholder is not stored as the filter.
    ''' </summary>
    Private Sub txtfilter_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtfilter.Leave
        ' Writing the placeholder fires TextChanged, which is suppressed so it is not stored as the filter.
        If txtfilter.Text = "" Then
            loading_grid = True
            txtfilter.Text = "Filter objects"
            loading_grid = False
        End If
    End Sub
    ''' <summary>
    ''' Stores the text as the active filter and filters the grid on column 1. When "show selected"
    ''' is on, ShowSelected then recomputes visibility on top of that filter.
    ''' </summary>
    Private Sub txtfilter_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtfilter.TextChanged
        If loading_grid Then Exit Sub
        datacomp_options_mult.filter = Me.txtfilter.Text
        do_filter_xg(Me.txtfilter.Text, Me.xg, Me.statmsg, 1, 0, "object", -1)
        If Me.chkshowsel.Checked Then ShowSelected(True)
        GridSelectedMsg(statmsg, xg)
    End Sub
    Private Sub chkshowsel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkshowsel.CheckedChanged
        ShowSelected(chkshowsel.Checked)
    End Sub
    ''' <summary>
    ''' The target names depend on the mask, so every row is renamed and rechecked. This can change
    ''' which rows are selected.
    ''' </summary>
    Private Sub txtmask_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtmask.TextChanged
        'This changes the mask - will need to reset all the target names
        If loading_grid Then Exit Sub
        SetSourceTableNamesFromMask()
        CheckSourceTablesExist()
    End Sub
    ''' <summary>
    ''' Copies the controls and the option grid into datacomp_options_mult. It then records which
    ''' tables to compare as the shorter of an include list or an exclude list, taken over visible
    ''' rows only. Example: 10 visible rows with 3 checked gives 3 &lt;= 5, so there is an include
    ''' list of 3 names. With 8 checked, there is an exclude list of the 2 unchecked names. When
    ''' every visible row is checked, both lists stay Nothing.
    ''' </summary>
    Sub set_options()
        SaveOptionsFromGrid()
        Dim cnt As Integer
        Dim cnt_checked As Integer
        With datacomp_options_mult
            .dbname1 = txtdbs1.Text
            .dbname2 = txtdbs2.Text
            .schema1 = txtschema1.Text
            .schema2 = txtschema2.Text
            .filter = txtfilter.Text
            .match_tables = txtmask.Text
            ' compopts keeps the template text with its first 15 characters removed.
            .compopts = Me.base_compopt.To_String.Substring(15)
            .report_filename = txtreportfile.Text
            .show_rpt_file = Me.cmbshowrpt.SelectedIndex
            .show_script_file = Me.cmbshowscript.SelectedIndex
            .run_script_file = Me.cmbrunscript.SelectedIndex
        End With
        ' Now work out whether to do include or exclude tables in compare
        ' Use the one whose count is smaller
        cnt = 0
        cnt_checked = 0
        For Each dr As Xceed.Grid.DataRow In xg.DataRows
            ' Commits a checkbox edit that is still open, so the count sees the value the user
            ' just set.
            If dr.IsBeingEdited Then dr.EndEdit()
            If dr.Visible Then
                cnt_checked += 1
                If dr.Cells(0).Value Then cnt += 1
            End If
        Next
        ' Both lists are cleared first, so a value left from an earlier call can never sit
        ' alongside the new one.
        datacomp_options_mult.include_tables = Nothing
        datacomp_options_mult.exclude_tables = Nothing
        If cnt = cnt_checked Then Exit Sub
        Dim getinclude As Boolean = (cnt <= cnt_checked / 2)
        Dim coll As New Collection
        For Each dr As Xceed.Grid.DataRow In xg.DataRows
            If dr.Visible Then 'Hidden rows can get ignored
                If (dr.Cells(0).Value And getinclude) Or (Not dr.Cells(0).Value And Not getinclude) Then
                    ' Names are formatted for dbs1 before storing. ShowTable later checks grid
                    ' names against these lists when a saved spec is reopened.
                    coll.Add(format_col_name(datacomp_options_mult.dbs1, dr.Cells(1).Value))
                End If
            End If
        Next
        If getinclude Then    ' < 1/2 tables included
            datacomp_options_mult.include_tables = coll
        Else                ' > 1/2 tables included
            datacomp_options_mult.exclude_tables = coll
        End If
    End Sub
    Private Sub btnselfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselfile.Click
        ' An empty result means the dialog was cancelled, so the current name is kept.
        Dim fname As String = get_save_file_name(txtreportfile.Text, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "Select Report File")
        If fname <> "" Then txtreportfile.Text = fname
    End Sub

    Private Sub btngoto2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngoto2.Click
        OpenDirectoryInExplorer(file_dir(txtreportfile.Text))
    End Sub
    ''' <summary>
    ''' Rebuilds the xgopts columns and a fresh default template on every call. It then parses the
    ''' option string over those defaults, so any option missing from the string keeps its default.
    ''' An empty string leaves all defaults. Exceptions are swallowed, so a bad string can leave the
    ''' grid partly filled.
    ''' </summary>
    Private Sub LoadOptions(ByVal compoptionstring As String)
        Try
            grid_setup_xg(xgopts, True, True, "simple")
            grid_setcols_xg(xgopts, "Option,Value", "300,400", False, "s,s", "", "t,f", True, "", False, "")
            With xgopts.DataRowTemplate
                .FitHeightToEditors = True
            End With
            xgopts.Columns(0).Fixed = True

            base_compopt = New datacomp_options_type(True)

            With base_compopt
            End With
            If compoptionstring <> "" Then
                base_compopt.FromString(compoptionstring)
            End If
            LoadOptionGrid()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbresync, txtscript and one xgopts row per option. The number passed for each row is
    ''' what SaveOptionsFromGrid reads back from the row Tag. Any new option row needs a matching
    ''' Case there, or its edits are never saved.
    ''' </summary>
    Private Sub LoadOptionGrid()
        ' Display options in the grid
        Dim enc As String
        Try
            loading_option_grid = True
            enc = "c"

            xgopts.DataRows.Clear()
            ' Filled only once. The item order matches the datacomp_resync values, because
            ' gen_sql_flag is used directly as the SelectedIndex and RunDB reads 1 and 2 as
            ' database 1 and database 2.
            If cmbresync.Items.Count = 0 Then
                cmbresync.Items.Add("None")
                cmbresync.Items.Add("Make 'Compare' tables the same as 'Compare-To' tables")
                cmbresync.Items.Add("Make 'Compare-to' tables the same as 'Compare' tables")
            End If
            ' The range check keeps a stored flag outside the list from raising an exception on
            ' SelectedIndex.
            If base_compopt.gen_sql_flag >= datacomp_resync.compare_none And _
                    base_compopt.gen_sql_flag <= datacomp_resync.compare_2 Then
                cmbresync.SelectedIndex = base_compopt.gen_sql_flag
            End If
            Me.txtscript.Text = base_compopt.gen_filename(0)
            ' A name with no "<" placeholder means one script file for all tables.
            chkusesinglefile.Checked = (InStr(txtscript.Text, "<") = 0)
            LoadOptionGridOne(xgopts, "Generate Compare Report?", base_compopt.do_report, 4, enc)
            LoadOptionGridOne(xgopts, "Compare Report file name", base_compopt.report_filename, 5)
            LoadOptionGridOne(xgopts, "Maximum rows to compare (0=all)", base_compopt.maxrows, 9)
            LoadOptionGridOne(xgopts, "Stop after number of differences (0=no limit)", base_compopt.maxdiffs, 10)
            LoadOptionGridOne(xgopts, "Compare full LOB value?", base_compopt.compare_blobs, 6, enc)
            ' Shown inverted as "Ignore case". SaveOptionsFromGrid inverts it back in Case 7.
            LoadOptionGridOne(xgopts, "Ignore case?", Not base_compopt.matchcase, 7, enc)
            LoadOptionGridOne(xgopts, "Treat zero-length strings as nulls?", base_compopt.matchnulls, 8, enc)
            LoadOptionGridOne(xgopts, "Ignore difference in timestamp scale?", base_compopt.ignore_diff_in_tstamp_scale, 11, enc)
            LoadOptionGridOne(xgopts, "Numeric compare option", base_compopt.numeric_compare, 12)
            LoadOptionGridOne(xgopts, "Two-pass mode?", base_compopt.twopass, 13, enc)
            LoadOptionGridOne(xgopts, "Two-pass delay (secs)?", base_compopt.twopass_delay, 14)
            LoadOptionGridOne(xgopts, "Two-pass use parameterized query?", base_compopt.twopass_use_parameterized_query, 21)
            LoadOptionGridOne(xgopts, "Generate updates?", base_compopt.gen_updates, 22, enc)
            LoadOptionGridOne(xgopts, "Generate inserts?", base_compopt.gen_inserts, 23, enc)
            LoadOptionGridOne(xgopts, "Generate deletes?", base_compopt.gen_deletes, 24, enc)
            LoadOptionGridOne(xgopts, "Generate updates as delete/inserts?", base_compopt.gen_updates_as_delete_insert, 25, enc)
            LoadOptionGridOne(xgopts, "Generate upd/insert/del as separate files?", base_compopt.gen_sepfiles, 17, enc)
            LoadOptionGridOne(xgopts, "Generate separate files only?", base_compopt.gen_sepfiles_only, 31, enc)
            LoadOptionGridOne(xgopts, "File for updates", base_compopt.gen_filename(1), 18)
            LoadOptionGridOne(xgopts, "File for inserts", base_compopt.gen_filename(2), 19)
            LoadOptionGridOne(xgopts, "File for deletes", base_compopt.gen_filename(3), 20)
            LoadOptionGridOne(xgopts, "Create a Difference File?", base_compopt.gen_diff, 16, enc)
            LoadOptionGridOne(xgopts, "Difference File name", base_compopt.diff_file, 15)
            LoadOptionGridOne(xgopts, "Write results to Excel file?", base_compopt.xl_rpt_write, 26, enc)
            LoadOptionGridOne(xgopts, "Excel file name", base_compopt.xl_rpt_filename, 27)
            LoadOptionGridOne(xgopts, "Excel sheet name", base_compopt.xl_rpt_sheetname, 28)
            LoadOptionGridOne(xgopts, "Excel file format", base_compopt.xl_rpt_file_format, 29)
            LoadOptionGridOne(xgopts, "Only write diffences?", base_compopt.xl_rpt_onlydiff, 30, enc)
        Catch ex As Exception
        End Try
        ' Cleared outside the Try, so an exception while filling cannot leave the script-name
        ' handler disabled.
        loading_option_grid = False
    End Sub
    ''' <summary>
    ''' The options are refreshed from the controls first, so the text shown matches what a compare
    ''' would use now.
    ''' </summary>
    Private Sub menview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menview.Click
        If Not GridCheckSelected(xg) Then Exit Sub
        ' show full options
        set_options()
        msg_box(datacomp_options_mult.ToString, Me, "Compare Options", True)
    End Sub
    ''' <summary>
    ''' After selecting every row, rows whose target was not found are unticked again. A row that
    ''' was never checked has a Nothing Tag, which converts to False, so it is unticked too.
    ''' </summary>
    Private Sub menselall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menselall.Click
        SelectItems(True)

        Dim table_exists As Boolean

        For Each dr As Xceed.Grid.DataRow In xg.DataRows
            table_exists = dr.Cells(0).Tag
            If Not table_exists Then dr.Cells(0).Value = False
        Next

        GridSelectedMsg(statmsg, Me.xg)
    End Sub
    Private Sub menselnone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menselnone.Click
        SelectItems(False)
    End Sub
    Private Sub menclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads a saved compare spec into datacomp_options_mult and shows it on screen. It then
    ''' reloads both table lists and rebuilds the grid, and reapplies the spec's include or exclude
    ''' list, because the rebuild resets every row's selection. Any runtime error shows the
    ''' invalid-format message.
    ''' </summary>
    Private Sub menopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menopen.Click
        ' Get a file name from the user
        Dim compoptionstring As String
        Dim ss As String
        Dim fname As String
        ss = ""
        On Error GoTo err_handler
        fname = get_open_file_name(datacomp_filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt")
        If fname = "" Then Exit Sub
        datacomp_filename = fname

        compoptionstring = get_file_text(fname, ss)
        If ss <> "" Then
            MsgBox(ss)
            Exit Sub
        End If
        ' A non-empty return is a parse error. Nothing else is reloaded, but fields assigned
        ' before the error may already be in the options.
        ss = datacomp_options_mult.FromString(compoptionstring)
        If ss <> "" Then
            MsgBox(ss)
            Exit Sub
        End If
        set_screen_variables_from_options()
        ' Reload the table lists and the grid for the databases and schemas in the spec
        get_schema1_coll(False)
        get_schema2_coll(False)
        Me.LoadTablesGrid()
        Me.CheckSourceTablesExist()
        If Not (datacomp_options_mult.include_tables Is Nothing) Or _
                Not (datacomp_options_mult.exclude_tables Is Nothing) Then
            For Each dr As DataRow In xg.DataRows
                dr.Cells(0).Value = datacomp_options_mult.ShowTable(dr.Cells(1).Value)
            Next
        End If
        statmsg.Text = "Compare spec retrieved OK"
        Exit Sub
err_handler:
        MsgBox("Note: file in invalid format. Will not be loaded.")
    End Sub
    ''' <summary>
    ''' set_options runs before the dialog, so the include and exclude lists reflect the current
    ''' grid when the spec is serialised. A save_to_file result of 2 is reported as a failure,
    ''' together with errmsg.
    ''' </summary>
    Private Sub mensave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensave.Click
        Dim ctxt As String
        Dim fname As String
        On Error GoTo err_handler
        If Not GridCheckSelected(xg) Then Exit Sub
        set_options()
        fname = get_save_file_name(datacomp_filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|csv Files (*.csv)|*.csv")
        If fname = "" Then Exit Sub
        datacomp_filename = fname
        ctxt = datacomp_options_mult.ToString()
        If save_to_file(fname, ctxt, True) = 2 Then MsgBox("Saved to " & fname & " failed" & vbCrLf & errmsg)
        Exit Sub
err_handler:
        MsgBox(Err.Description)
    End Sub
    ''' <summary>
    ''' Shows the per-table option text that GenerateScript builds, one entry per line.
    ''' GenerateScript also sets row Tags as a side effect.
    ''' </summary>
    Private Sub menviewI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menviewI.Click
        ' Views the individual compare scripts
        Dim ss As String
        Dim ss1 As String
        Dim coll As Collection
        Try
            If Not GridCheckSelected(xg) Then Exit Sub
            If datacomp_options_mult.dbs1 Is Nothing Or datacomp_options_mult.dbs2 Is Nothing Then
                MsgBox("You need to specify the Compare databases")
                Exit Sub
            End If
            ss = ""
            coll = GenerateScript()
            words_count = coll.Count
            For Each ss1 In coll
                ss = ss + ss1 + vbCrLf
            Next
            If ss <> "" Then
                msg_box(ss, Me, "Compare Script", True)
            Else
                MsgBox("No tables selected")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Saves the option grid into base_compopt first, so the clones carry the latest edits. For
    ''' each checked, visible row, it clones the template, keeps the clone in the row's Tag, tailors
    ''' it to the row's source table with compdata_set_comp_options, and serialises it with the
    ''' table name substituted. Rows are returned in grid storage order.
    ''' </summary>
    Private Function GenerateScript() As Collection
        ' Generate the script(s) and return as a collection
        Dim coll As New Collection
        Dim opts As datacomp_options_type
        Dim key As String
        SaveOptionsFromGrid()
        Try
            For Each dr As Xceed.Grid.DataRow In xg.DataRows
                If dr.IsBeingEdited Then dr.EndEdit()
                If dr.Cells(0).Value And dr.Visible Then
                    opts = New datacomp_options_type(False)
                    opts = CType(base_compopt.Clone, datacomp_options_type)
                    dr.Tag = opts
                    compdata_set_comp_options(datacomp_options_mult, opts, dr.Cells(1).Value)
                    key = opts.To_String(True)
                    key = load_data_replace_tname(datacomp_options_mult.dbs1, key, opts.table(0))

                    coll.Add(key)
                End If
            Next
        Catch ex As Exception
        End Try
        Return coll
    End Function
    ''' <summary>
    ''' Writes the edited option values back into base_compopt by row Tag index. String values go
    ''' into Boolean and numeric members through implicit conversion. Numeric entries use Val, so
    ''' "12abc" becomes 12 and "abc" becomes 0. The result is saved to the "datacompoptM" setting,
    ''' which setvars loads next time.
    ''' </summary>
    Private Sub SaveOptionsFromGrid()
        Dim indx As Short
        Dim sval As String
        Try
            With base_compopt
                .gen_filename(0) = txtscript.Text
                .gen_sql_flag = cmbresync.SelectedIndex
            End With
            For Each dr As Xceed.Grid.DataRow In xgopts.DataRows
                indx = dr.Tag
                sval = dr.Cells(1).Value
                Select Case indx
                    Case 4 : base_compopt.do_report = sval
                    Case 5 : base_compopt.report_filename = sval
                    Case 6 : base_compopt.compare_blobs = sval
                    Case 7 : base_compopt.matchcase = Not CBool(sval)
                    Case 8 : base_compopt.matchnulls = sval
                    Case 9 : base_compopt.maxrows = Val(sval)
                    Case 10 : base_compopt.maxdiffs = Val(sval)
                    Case 11 : base_compopt.ignore_diff_in_tstamp_scale = sval
                    Case 12 : base_compopt.numeric_compare = Val(sval)
                    Case 13 : base_compopt.twopass = sval
                    Case 14 : base_compopt.twopass_delay = Val(sval)
                    Case 15 : base_compopt.diff_file = sval
                    Case 16 : base_compopt.gen_diff = sval
                    Case 17 : base_compopt.gen_sepfiles = sval
                    Case 18 : base_compopt.gen_filename(1) = sval
                    Case 19 : base_compopt.gen_filename(2) = sval
                    Case 20 : base_compopt.gen_filename(3) = sval
                    Case 21 : base_compopt.twopass_use_parameterized_query = sval
                    Case 22 : base_compopt.gen_updates = sval
                    Case 23 : base_compopt.gen_inserts = sval
                    Case 24 : base_compopt.gen_deletes = sval
                    Case 25 : base_compopt.gen_updates_as_delete_insert = sval
                    Case 26 : base_compopt.xl_rpt_write = sval
                    Case 27 : base_compopt.xl_rpt_filename = sval
                    Case 28 : base_compopt.xl_rpt_sheetname = sval
                    Case 29 : base_compopt.xl_rpt_file_format = sval
                    Case 30 : base_compopt.xl_rpt_onlydiff = sval
                    Case 31 : base_compopt.gen_sepfiles_only = sval
                End Select
            Next
            sval = base_compopt.To_String
            Save_Setting("Settings", "datacompoptM", sval)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the compare. It validates the databases (but not the options), requires a selection,
    ''' copies the screen into the options, and collects checked, visible rows in displayed order.
    ''' It then calls compare_data_mult, updates the script, report and last-selection controls from
    ''' the result, and restores the buttons.
    ''' </summary>
    Private Sub btncomp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncomp.Click
        Dim first_dr As DataRow
        Dim msg As String
        Dim tot_cnt As Integer
        Dim chs As Short
        Dim vs As Boolean
        Dim do_reset As Boolean
        Try
            first_dr = Nothing
            msg = ""
            tot_cnt = 0
            chs = 0
            pause = False
            abort = False
            ' Save options and get tables to be compared
            If Not CheckDBSOK(msg, False) Then
                MsgBox(msg)
                Exit Sub
            End If
            If Not GridCheckSelected(xg) Then Exit Sub

            set_options()
            set_buttons(True)
            set_cols_vis(True)
            btnvscript.Visible = False
            btnrscript.Visible = False


            ' Widens a narrow comments column so compare messages are readable. Widths of 170 or
            ' more are kept.
            If xg.Columns(3).Width < 170 Then xg.Columns(3).Width = 180
            ' Create new collection in case any get deselected
            Dim coll As New Collection
            Dim lst As AQTMultObjects.objlist
            ' Sorted rows give the compare the order the user sees.
            For Each dr As DataRow In xg.GetSortedDataRows(True)
                If dr.IsBeingEdited Then dr.EndEdit()
                If dr.Cells(0).Value And dr.Visible Then
                    If first_dr Is Nothing Then first_dr = dr
                    lst = New AQTMultObjects.objlist
                    lst.objname = dr.Cells(1).Value
                    lst.dr = dr
                    coll.Add(lst)
                End If
            Next
            ' When resuming after a pause, the selection saved at the original start is kept, so
            ' "last compare" and reset still restore it.
            If Not has_been_paused Then SaveCheckedItems(xg)
            running_compare = True
            ' A fresh run resets earlier results. After a pause, chkreset was unchecked, so the
            ' run continues instead.
            do_reset = chkreset.Checked
            sc.Panel2Collapsed = True
            sc.Refresh()
            msg = compare_data_mult(coll, datacomp_options_mult, Me.btnabort, Me.statmsg, _
                                             Me.statcomp, do_reset, menretain.Checked, "")
            If msg <> "" Then statmsg.Text = msg
            first_dr = xg.CurrentRow
            ' set current row to nothing so it doesn't re-select this row
            xg.CurrentRow = Nothing
            ' A run that was paused leaves chkreset off, so pressing compare again resumes rather
            ' than resets.
            chkreset.Checked = Not has_been_paused

            ' Is the output using a single script file?
            If base_compopt.IsSingleScriptFile Then
                vs = fileok(base_compopt.gen_filename(0))
                btnvscript.Tag = base_compopt.gen_filename(0)
            Else : vs = False
            End If
            btnvscript.Visible = vs
            btnrscript.Visible = vs

            btnreport.Tag = datacomp_options_mult.report_filename

            ' Enable the view last results menu
            menlast.Enabled = True
            ' if paused, form remains! Reset pause to False
            If Not pause Then has_been_paused = False
        Catch ex As Exception
        End Try
        ' Runs after the Try, so the close guard is released and the buttons come back even when
        ' the compare throws.
        running_compare = False
        set_buttons(False)
    End Sub
    ''' <summary>
    ''' Shift extends the current cell range, and any other move starts a new one. xgsel then drives
    ''' copy.
    ''' </summary>
    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg.CurrentCellChanged
        Try
            If My.Computer.Keyboard.ShiftKeyDown Then
                xgsel.EndSelection()
            Else
                xgsel.StartSel()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Shows the result panel only for a row that has both per-table options in its Tag and a
    ''' non-empty comment. The panel text comes from the comment cell's Tag, not its value. The
    ''' row's report and script buttons are enabled from the file paths held in those options.
    ''' </summary>
    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As system.EventArgs) Handles xg.CurrentRowChanged
        Dim scriptenabled, showpanel As Boolean
        Dim fname, filename As String
        Dim opts As datacomp_options_type
        Dim dr As Xceed.Grid.DataRow
        Try
            dr = Me.xg.CurrentRow
            showpanel = False
            If Not (dr Is Nothing) Then
                If Not (dr.Tag Is Nothing) And (dr.Cells(3).Value <> "") Then
                    showpanel = True
                    Me.lblresult.Text = clean_text(dr.Cells(3).Tag)
                    opts = dr.Tag
                    filename = opts.actual_reportfile
                    fname = opts.actual_gen_filename(0)
                    btnreport.Enabled = opts.do_report And fileok(filename)
                    If Not (opts.gen_sql_flag = datacomp_resync.compare_none) And _
                            Not (Me.base_compopt.IsSingleScriptFile) Then
                        ' Per-table script buttons need a resync direction and separate script
                        ' files. The file must also be longer than 2 bytes, a stricter test than
                        ' fileok's non-zero length.
                        scriptenabled = fileok(fname)
                        If scriptenabled Then scriptenabled = (FileLen(fname) > 2)
                    Else : scriptenabled = False
                    End If
                    btnscript.Visible = scriptenabled
                    btnscriptR.Visible = scriptenabled
                End If
            End If
            sc.Panel2Collapsed = Not showpanel
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike btnrpt, which uses the run-level report path, this opens the report recorded in the
    ''' current row's options.
    ''' </summary>
    Private Sub btnreport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnreport.Click
        Dim fname As String
        fname = GetFile(xg.CurrentRow, 0)
        If fname <> "" Then showfile(fname)
    End Sub
    ''' <summary>
    ''' The dr argument is replaced by xg.CurrentRow, so the result always follows the current row.
    ''' Index 0 gives the report, 1 the difference file and 2 the main script. Any other index, no
    ''' row or a row without options gives an empty string.
    ''' </summary>
    Function GetFile(ByVal dr As DataRow, ByVal index As Short) As String
        Dim opts As datacomp_options_type
        GetFile = ""
        Try
            dr = xg.CurrentRow
            If dr Is Nothing Then Exit Function
            If dr.Tag Is Nothing Then Exit Function
            opts = dr.Tag
            Select Case index
                Case 0 : GetFile = opts.actual_reportfile
                Case 1 : GetFile = opts.actual_diff_file
                Case 2 : GetFile = opts.actual_gen_filename(0)
            End Select
        Catch ex As Exception
            GetFile = ""
        End Try
    End Function

    ''' <summary>
    ''' Missing or empty files get a message. Scripts open through ShowScript, which needs a resync
    ''' database, and other files open in the plain viewer.
    ''' </summary>
    Sub showfile(ByVal fname As String, Optional ByVal showasscript As Boolean = False)
        Try
            If fname <> "" Then
                If Not fileok(fname) Then
                    filemsg(fname)
                ElseIf showasscript Then
                    ShowScript(fname)
                Else : view_file(fname, Me)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnscript.Click
        Dim fname As String
        fname = GetFile(xg.CurrentRow, 2)
        If fname <> "" Then showfile(fname)
    End Sub

    ''' <summary>
    ''' The file dialog is given the name with the &lt;tname&gt; placeholder replaced by plain
    ''' "tname". Afterwards every "tname" in the chosen path becomes "&lt;tname&gt;" again,
    ''' including any that appears in a folder name.
    ''' </summary>
    Private Sub btnselscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselscript.Click
        Dim fname As String
        Dim s As String = txtscript.Text
        s = Replace(s, "<tname>", "tname")
        fname = get_save_file_name(s, "All Files (*.*)|*.*|SQL Files (*.sql)|*.sql", 2, "Select Script File")
        If fname <> "" Then
            ' replace tname by <tname>
            fname = Replace(fname, "tname", "<tname>")
            ' Saved first because Change_Script_FileName reloads the option grid from base_compopt,
            ' which would discard unsaved grid edits.
            SaveOptionsFromGrid()
            txtscript.Text = fname
            Change_Script_FileName(fname)
        End If
    End Sub
    ''' <summary>
    ''' The script name decides whether output goes to one file, so the check box is synced before
    ''' the template derives its other file names. The option grid is then rebuilt to show them.
    ''' </summary>
    Private Sub Change_Script_FileName(ByVal fname As String)
        chkusesinglefile.Checked = (InStr(fname, "<") = 0)
        base_compopt.gen_filename(0) = fname
        base_compopt.SetScriptFileNames()
        LoadOptionGrid()
    End Sub
    ''' <summary>
    ''' Handles the single-file check box. It removes any "&lt;tname...&gt;" placeholder, together
    ''' with an underscore just before it, and adds "_&lt;tname&gt;" back through file_addtoname
    ''' when per-table files are wanted. Example: "C:\out\sync_&lt;tname&gt;.sql" gives suffix
    ''' ".sql", steps back over the "_", and becomes "C:\out\sync.sql". The run-script and
    ''' show-report combos are enabled only for a single file.
    ''' </summary>
    Private Sub chkappend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkusesinglefile.CheckedChanged
        ' If appending, need to include <tname> in script file name
        Dim fname As String
        Dim indx As Short
        Dim indx2 As Short
        Dim suffix As String
        Dim isenabled As Boolean
        Try
            ' Skipped while LoadOptionGrid sets the check box from the stored name, since that
            ' name is already consistent.
            If loading_option_grid Then Exit Sub
            SaveOptionsFromGrid()

            fname = txtscript.Text
            indx = InStr(fname, "<tname")
            If indx > 0 Then
                indx2 = InStr(indx, fname, ">")
                If indx2 > 0 Then
                    suffix = Mid(fname, indx2 + 1)
                    If Mid(fname, indx - 1, 1) = "_" Then
                        indx = indx - 1
                    End If
                    fname = Strings.Left(fname, indx - 1) & suffix
                End If
            End If
            If Not chkusesinglefile.Checked Then
                fname = file_addtoname(fname, "_<tname>")
            End If
            txtscript.Text = fname
            base_compopt.gen_filename(0) = fname
            base_compopt.SetScriptFileNames()
            LoadOptionGrid()
            isenabled = chkusesinglefile.Checked
            cmbrunscript.Enabled = isenabled
            cmbshowrpt.Enabled = isenabled
            Label11.Enabled = isenabled
            Label12.Enabled = isenabled
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Index 0 ("None") generates no script, so the script name controls are disabled.
    ''' </summary>
    Private Sub cmbresync_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbresync.SelectedIndexChanged
        Dim doscript As Boolean = (cmbresync.SelectedIndex > 0)
        txtscript.Enabled = doscript
        btnselscript.Enabled = doscript
        chkusesinglefile.Enabled = doscript
        Me.SetResyncDesc()
    End Sub
    ''' <summary>
    ''' The description uses the text boxes rather than the option fields, so it reflects what is on
    ''' screen.
    ''' </summary>
    Private Sub SetResyncDesc()
        Me.Label10.Text = CompareResyncDesc(cmbresync.SelectedIndex, Me.txtschema1.Text, _
                                                Me.txtschema2.Text, Me.txtdbs1.Text, Me.txtdbs2.Text)
    End Sub
    ''' <summary>
    ''' True only for an existing file of non-zero length. Any file access exception gives False.
    ''' </summary>
    Public Function fileok(ByVal fname As String) As Boolean
        Try
            If Not fileexists(fname) Then Return False
            Return (FileLen(fname) > 0)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub btnvscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnvscript.Click
        Try
            ShowScript(btnvscript.Tag)
        Catch ex As Exception
        End Try

    End Sub
    Public Sub filemsg(ByVal fname As String)
        MsgBox("File " & fname & " does not exist or is empty")
    End Sub
    Private Sub btnrscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnrscript.Click
        ' Uses the single-script path that btncomp stored in btnvscript.Tag, since this button is
        ' shown only in single-file mode.
        RunScript(btnvscript.Tag)
    End Sub
    ''' <summary>
    ''' Loads the script into the shared dbalog form and shows it modally, owned by dbamdi. The
    ''' database comes from RunDB. Without a resync direction or a file name, nothing happens. The
    ''' dbalog globals and properties are set before loadgrid_xg, which reads them.
    ''' </summary>
    Public Sub RunScript(ByVal fname As String)
        Dim db As AQTDatabase
        Dim delim As String
        Try
            ' Run the specified Script file using dbalog
            db = RunDB()
            If db Is Nothing Then Exit Sub
            If fname = "" Then Exit Sub
            dbalog_fname = fname
            delim = opt.semidelim(db)
            fd_start = 1
            dbalog_file = True
            dbalog_run = False
            dbalog.dbasql_called = Nothing
            dbalog.syntaxonly = False
            dbalog.smode = "S"
            dbalog.db = db
            dbalog.loadgrid_xg(delim, False, False)
            dbalog.ShowDialog(dbamdi)
        Catch ex As Exception
            err_msg_simple("dbadatacompM > RunScript", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resync option 1 makes the Compare tables match the Compare-to tables, so its script runs
    ''' against dbs1. Option 2 runs against dbs2. "None" returns Nothing, and callers then stop.
    ''' </summary>
    Public Function RunDB() As AQTDatabase
        ' Determines which database to use for running the resync script
        Select Case base_compopt.gen_sql_flag
            Case 1 : Return datacomp_options_mult.dbs1
            Case 2 : Return datacomp_options_mult.dbs2
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Shows the script read-only together with the target database's name. msg_box receives that
    ''' database, and nothing is shown when no resync direction is set.
    ''' </summary>
    Sub ShowScript(ByVal fname As String)
        Try
            Dim ss As String
            Dim db As AQTDatabase

            If Not fileok(fname) Then
                filemsg(fname)
                Exit Sub
            End If

            db = RunDB()
            If db Is Nothing Then Exit Sub

            ss = read_file(fname, 0, False, True, False, True, True)
            msg_box(ss, Me, _
                    "Synchronization script (note: this will run against " & db.Name & ")", False, True, False, False, Nothing, True, db)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The count comes from GridNumSelected, so it follows the grid's select column.
    ''' </summary>
    Public Sub GridSelectedMsg(ByVal statmsg As ToolStripStatusLabel, ByVal xg As GridControl)
        statmsg.Text = format_word("table", GridNumSelected(xg)) & " will be compared"
    End Sub
    Private Sub menscriptU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menscriptU.Click
        showfile(menscriptU.Tag, True)
    End Sub
    Private Sub menscriptI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menscriptI.Click
        showfile(menscriptI.Tag, True)
    End Sub
    Private Sub menscriptD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles menscriptD.Click
        showfile(menscriptD.Tag, True)
    End Sub
    Private Sub mendiff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mendiff.Click
        showfile(mendiff.Tag, False)
    End Sub

    ''' <summary>
    ''' Chooses which files the view menu offers. In single-file mode the template is used, and
    ''' otherwise the current row's options. The actual paths are stored in the item Tags for the
    ''' click handlers, and an item is enabled only when its file exists and is non-empty. With no
    ''' current row, the sub exits before the Enabled lines, so the items keep their previous state.
    ''' </summary>
    Private Sub menviewT_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles menviewT.DropDownOpening
        ' Decides whether to enable the view script and/or diff file menu items
        Dim isenabled(4) As Boolean '0==> Script, 1==>Update, 2==>Insert, 3==>Delete, 4==Diff
        Dim i As Short
        Dim opts As datacomp_options_type
        Dim dr As Xceed.Grid.DataRow
        Try
            For i = 0 To 4 : isenabled(i) = False : Next
            If Me.base_compopt.IsSingleScriptFile Then
                opts = base_compopt
            Else : dr = xg.CurrentRow
                If dr Is Nothing Then Exit Sub
                ' A row without compare options enables none of the items.
                If dr.Tag Is Nothing Then GoTo set_enabled
                opts = dr.Tag
            End If
            menscript.Tag = opts.actual_gen_filename(0)
            menscriptU.Tag = opts.actual_gen_filename(1)
            menscriptI.Tag = opts.actual_gen_filename(2)
            menscriptD.Tag = opts.actual_gen_filename(3)
            mendiff.Tag = opts.actual_diff_file
            If opts.gen_sql_flag <> datacomp_resync.compare_none Then
                isenabled(0) = fileok(opts.actual_gen_filename(0))
                If opts.gen_sepfiles Then
                    For i = 1 To 3
                        isenabled(i) = fileok(opts.actual_gen_filename(i))
                    Next
                End If
            End If
            If opts.gen_diff Then isenabled(4) = fileok(opts.actual_diff_file)
set_enabled:
            menscript.Enabled = isenabled(0)
            menscriptU.Enabled = isenabled(1)
            menscriptI.Enabled = isenabled(2)
            menscriptD.Enabled = isenabled(3)
            mendiff.Enabled = isenabled(4)
        Catch ex As Exception
        End Try


    End Sub

    Private Sub menscript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menscript.Click
        'Views the script file
        showfile(menscript.Tag, True)
    End Sub

    ''' <summary>
    ''' Runs the current row's own script file, which is separate from the single-file path used by
    ''' btnrscript.
    ''' </summary>
    Private Sub btnscriptR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnscriptR.Click
        Dim fname As String
        fname = GetFile(xg.CurrentRow, 2)
        If fname <> "" Then RunScript(fname)
    End Sub

    Private Sub menhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhelp.Click
        show_help(1556)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenDirectoryInExplorer(file_dir(txtscript.Text))
    End Sub

    ''' <summary>
    ''' The check box is also passed to GetTableCollection2, so the source list is reloaded. Before
    ''' setvars finishes, the reload is skipped because setvars loads the list itself.
    ''' </summary>
    Private Sub chktabs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chktabs.CheckedChanged
        ' Changing the tables check box changes the list of sources tables, so reload
        Try
            If form_loaded Then
                get_schema1_coll(False)
                Me.LoadTablesGrid()
                Me.CheckSourceTablesExist()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Restores the selection that btncomp saved before its last run.
    ''' </summary>
    Private Sub menlast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menlast.Click
        SetCheckedItems(xg)
        GridSelectedMsg(Me.statmsg, Me.xg)
    End Sub

    ''' <summary>
    ''' A script name typed directly is applied when focus leaves. Grid edits are saved first,
    ''' because Change_Script_FileName rebuilds the option grid from base_compopt.
    ''' </summary>
    Private Sub txtscript_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtscript.LostFocus
        'User may have directly changed the script file in the options
        Try
            If txtscript.Text <> base_compopt.gen_filename(0) Then
                SaveOptionsFromGrid()
                Change_Script_FileName(txtscript.Text)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub mengselall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mengselall.Click
        ' Selects every row from column 1 to the last displayable column. The select checkbox
        ' column is left out of the copy range.
        xgsel.SetSelection(0, xg.DataRows.Count - 1, 1, Me.xg.Columns.DisplayableColumnCount - 1)
    End Sub

    Private Sub mengcopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mengcopy.Click
        do_copy_new_xg(xg, statmsg, Me, True, xgsel, False, False, False, False)
    End Sub
End Class
