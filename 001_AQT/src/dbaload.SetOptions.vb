' Copies the state of the load dialog's controls into load_options before a load runs, and keeps a
' few dependent controls and labels in step with those settings. set_options is the central step.
' It refreshes the source grid xgSource when needed, validates the options, and then pairs each
' selected row of the target grid xgTab with the source row at the same index to build the column
' spec and the load spec. setvars prepares the form for a database and table and sets
' something_changed, so the next set_options call rebuilds xgSource. The setting_up and
' reloading_combo flags are raised while controls are filled programmatically.
Imports Xceed.Grid
Imports Xceed.Grid.Collections
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports System.Drawing

Partial Friend Class dbaload
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves column 2 of each source grid row into the one-based mapping_info array, growing it
    ''' when the grid has more rows than mapping_items. Slots past the grid's row count are reset to
    ''' "&lt;j&gt;" placeholders. For example, with 3 rows and mapping_items of 5, entries 1 to 3
    ''' come from the grid and entries 4 and 5 become "&lt;4&gt;" and "&lt;5&gt;".
    ''' </summary>
    Private Sub save_mapping_info()

        Try

            Dim j As Short
            Dim maxitems As Integer
            Dim changed As Boolean

            If xgSource.DataRows.Count = 0 Then
                Exit Sub
            End If
            maxitems = xgSource.DataRows.Count
            If maxitems > mapping_items Then
                mapping_items = maxitems
                ' ReDim without Preserve discards the old entries, but the loop below refills
                ' every index from 1 to mapping_items. Index 0 is never used.
                ReDim mapping_info(mapping_items)
            End If

            For j = 1 To mapping_items
                If j <= xgSource.DataRows.Count Then
                    mapping_info(j) = CType(xgSource.DataRows(j - 1), Xceed.Grid.CellRow).Cells(2).Value
                    If mapping_info(j) <> "<" & CStr(j) & ">" Then
                        changed = True
                    End If
                Else
                    mapping_info(j) = "<" & CStr(j) & ">"
                End If
            Next
            mapping_changed = False


        Catch excep As System.Exception

            Call err_msg_simple("dbaload > save_mapping_info: ", excep.Message, "")

        End Try


    End Sub


    ''' <summary>
    ''' Returns True only when every step completes. The validation failures, the repository
    ''' download failure and the error handler all leave the function False. Each one updates the
    ''' status bar or shows a message box.
    ''' </summary>
    Private Function set_options(ByRef check_loadspec As Boolean) As Boolean
        On Error GoTo set_options_err

        Dim errmsg As String = ""

        Dim col_spec As String = ""
        Dim col_spec_types As String = ""
        Dim col_spec_null As String = ""
        Dim load_spec As String = ""
        Dim load_spec_names As String = ""
        Dim load_spec_types As String = ""

        Dim i As Short
        Dim j As Short
        Dim k As Short

        Dim s As String
        Dim x As String
        Dim null_list() As String

        Dim got_types As Boolean = False
        Dim got_load_types As Boolean = False
        Dim terminate_load As Boolean = True

        Dim z As AQTLoadOptions.colfunction_type

        ' Rebuilds the source grid fully when settings changed or it is empty. Otherwise it
        ' reloads with the False flag only when redo_source_data asks for it.
        If something_changed Or xgSource.DataRows.Count = 0 Then
            Call load_xgsource(load_options.source_type, True)
        Else
            If redo_source_data Then
                Call load_xgsource(load_options.source_type, False)
            End If
        End If


        load_options.dbname = cmbdbs(0).Text
        load_options.db = db
        load_options.Tname = _cmbtable_0.Text
        load_options.startrow = string_to_long(txtsrow.Text)
        load_options.numrows = string_to_long(txtmaxrows.Text)
        load_options.nullifblank = chknull.Checked
        load_options.todate = chktodate.Checked

        load_options.dupfile = txtoutfile(0).Text
        load_options.errorfile = txtoutfile(1).Text
        load_options.reportfile = txtoutfile(2).Text

        load_options.ignoreblank = chkfblank.Checked
        load_options.create_table = chkcreate.Checked
        load_options.create_table_prompt = chkreview.Checked
        load_options.tablespace_name = txttspace.Text
        load_options.database_name = txtdbname.Text
        load_options.drop_table = chkdrop.Checked
        load_options.type_mapping = txtmapping.Text
        load_options.insert_mode = chkmode(0).Checked
        load_options.update_mode = chkmode(1).Checked
        load_options.gen_script = chkscript.Checked

        load_options.colfunctions.Clear()

        ' Keeps only column-function pairs where both the type box and the function box are
        ' non-empty. Half-filled pairs are silently dropped.
        For k = 1 To colfuncs.Count
            If coltypes(k).Text <> "" And colfuncs(k).Text <> "" Then
                z = New AQTLoadOptions.colfunction_type
                z.coltype = coltypes(k).Text
                z.colfunction = colfuncs(k).Text
                load_options.colfunctions.Add(z)
            End If
        Next

        Select Case load_options.source_type
            Case "F"
                load_options.filename = _cmbfile_0.Text
                load_options.fileheader = chkrowflag.Checked
                load_options.delim = txtdelim.Text
                load_options.sdelim = txtsdelim.Text
                If load_options.fixed_format Then Call load_options.Fixed_Get_Positions()

            Case "X"
                load_options.filename = _cmbfile_1.Text
                load_options.fileheader = chkrowflag_xl.Checked
                load_options.sheetname = cmbsheet.Text
                load_options.xl_start_row = Val(txtscellr.Text)
                load_options.xl_start_col = Val(txtscellc.Text)
                load_options.xl_end_row = Val(txtecellr.Text)
                load_options.xl_end_col = Val(txtecellc.Text)
                load_options.xl_use_native = chkxlnative.Checked
                load_options.xl_readonly = chkro.Checked
                load_options.format_dates = chkxldates.Checked

            Case "T"
                load_options.source_dbname = cmbdbs(1).Text
                load_options.source_tname = _cmbtable_1.Text

            Case "Q"
                load_options.querytext = txtquery.Text
                load_options.source_dbname = cmbdbs(2).Text

        End Select

        ' Runs after the general and source-specific fields are copied. The duplicate, error,
        ' commit and column-spec settings below are assigned only once this check passes.
        errmsg = check_load_options()
        If Len(errmsg) > 0 Then
            MsgBox(errmsg)
            set_options = False
            ToolStripStatusLabel1.Text = errmsg
            Exit Function
        End If


        'Deal with duplicates
        load_options.dup_continue = optdupstop(0).Checked
        load_options.dup_stopafter = Val(txtdup.Text)
        load_options.dup_commit = optdup(0).Checked

        'Deal with other errors
        load_options.err_continue = optotherstop(0).Checked
        load_options.err_stopafter = Val(txterr.Text)
        load_options.err_commit = optother(0).Checked

        'Deal with commit
        If optcommit(0).Checked Then
            ' Option 0 commits after every row (1) and option 1 stores 0. Any other choice takes
            ' the count typed in txtcomm.
            load_options.rows_before_commit = 1
        ElseIf optcommit(1).Checked Then
            load_options.rows_before_commit = 0
        Else
            load_options.rows_before_commit = Val(txtcomm.Text)
        End If
        ' Defaults local_filename to the chosen file. For file or Excel sources held in the
        ' repository, it is replaced with the path returned by DLGetFileFromRepository. A
        ' non-empty errmsg then aborts with a status message only, and no message box.
        load_options.local_filename = load_options.filename
        If load_options.source_type = "F" Or load_options.source_type = "X" Then
            If IsDLFile(load_options.filename) Then
                load_options.local_filename = DLGetFileFromRepository(load_options.filename, errmsg, False)
                If errmsg <> "" Then
                    If dbug Then mod_trace(errmsg, "", "", "", "", "", "", "", "")
                    set_options = False
                    ToolStripStatusLabel1.Text = errmsg
                    Exit Function
                End If
            End If
        End If

        'Get the column spec (the names of the header columns selected by the user -
        'note that the user does not have to select all the columns - and their types.
        '(We also get the null_list as it saves having to loop again later)
        If xgTab.DataRows.Count > 0 Then
            ' Both arrays are filled from index 1 using j, which counts only the selected rows.
            ' After the loop, j holds the number of selected target columns, and the load-spec
            ' loop below relies on it.
            ReDim full_typelist(xgTab.DataRows.Count)
            ReDim null_list(xgTab.DataRows.Count)
            j = 0
            For i = 0 To xgTab.DataRows.Count - 1
                k = k + 1
                If xgTab.DataRows(i).Cells(0).Value <> False Then
                    s = xgTab.DataRows(i).Cells(1).Value
                    If s = "" Then
                        ' An unnamed column takes its zero-based grid position, so a blank third
                        ' row becomes "Col2" before formatting.
                        s = "Col" & i
                    End If

                    x = format_col_name(db, s, False, True)
                    col_spec = col_spec & x & ","
                    j = j + 1
                    full_typelist(j) = xgTab.DataRows(i).Cells(2).Value
                    null_list(j) = xgTab.DataRows(i).Cells(3).Value
                    col_spec_types = col_spec_types & full_typelist(j) & ","
                    If full_typelist(j) <> "" Then got_types = True
                    col_spec_null = col_spec_null & null_list(j) & ","

                    'Check user has given a load spec for every column
                    If check_loadspec Then
                        ' When check_loadspec is set, any selected target row with no source row
                        ' at the same index ends the call with False.
                        If i >= xgSource.DataRows.Count Then
                            MsgBox("Column " & x & " does not have a Load Spec (see the Mapping tab)")
                            Return False
                        End If
                    End If

                End If
            Next i
            If Len(col_spec) = 0 Then
                MsgBox("There are no selected columns in your Target Table (see the Mapping tab)")
                Return False
            End If
            ' Only the name list loses its trailing comma. The types and null lists keep theirs.
            col_spec = remove_last_char(col_spec, ",")
        Else
            col_spec = ""
        End If
        load_options.column_spec = col_spec
        ' column_spec_types is kept only if at least one selected column has a non-blank type.
        ' column_null is always stored.
        If got_types Then
            load_options.column_spec_types = col_spec_types
        Else
            load_options.column_spec_types = ""
        End If
        load_options.column_null = col_spec_null


        'Now get the load spec (i.e. the fields selected for load and their positions.)
        'Note that the column spec could be different to the load spec, though normally
        'the order of the fields will be the same.

        'this version checks the mapping from the target table to the source and only
        'includes fields in the load spec that match to columns in the target
        For i = 0 To minL(xgSource.DataRows.Count - 1, xgTab.DataRows.Count - 1)
            If xgTab.DataRows(i).Cells(0).Value <> False And i <= j Then
                load_spec = load_spec & xgSource.DataRows(i).Cells(2).Value & "^"
                load_spec_names = load_spec_names & xgSource.DataRows(i).Cells(0).Value & ","
                load_spec_types = load_spec_types & xgSource.DataRows(i).Cells(1).Value & ","
                If xgSource.DataRows(i).Cells(1).Value <> "" Then got_load_types = True
            End If
        Next
        load_options.load_spec = load_spec
        load_options.load_spec_names = load_spec_names
        If got_load_types Then
            load_options.load_spec_types = load_spec_types
        Else
            load_options.load_spec_types = ""
        End If

        load_options.delete_contents = (chkdel.CheckState = CheckState.Checked)

        'Get the mode
        load_options.Mode = 0
        ' Mode becomes the index of the item matching the combo's text, and stays 0 if none
        ' matches.
        For i = 0 To cmbmode.Items.Count - 1
            If cmbmode.Items.Item(i) = cmbmode.Text Then
                load_options.Mode = i
                Exit For
            End If
        Next i
        load_options.update_pk = txtkey.Text
        load_options.identity_insert = (chkidentity.CheckState = CheckState.Checked)
        load_options.convert_comma_to_dec = chkcommadec.Checked

        load_options.file_encoding = cmbencoding.Text

        ' CInt raises an error on non-numeric text. The handler below then reports it, and the
        ' function returns False.
        load_options.create_scan_rows = CInt(txtnumrows.Text)

        Return True

set_options_err:
        err_msg_simple("set_options", Err.Description, "")
        Exit Function

    End Function


    Private Sub set_row_number()

        Try

            Dim i As Integer

            For i = 0 To xgSource.DataRows.Count - 1
                ' Stores each source row's zero-based position in column 4, so the first row gets
                ' 0.
                CType(xgSource.DataRows(i), Xceed.Grid.CellRow).Cells(4).Value = i
            Next

        Catch excep As System.Exception

            Call err_msg_simple("dbaload > set_row_number: ", excep.Message, "")

        End Try

    End Sub


    ''' <summary>
    ''' Points the source table at the target table's name. If the source text has no schema, the
    ''' target text is copied whole. Otherwise the source schema is kept and joined to the target's
    ''' table name through get_tabname.
    ''' </summary>
    Private Sub set_source_same_name()

        Try

            Dim source_schema_name, source_tab_name As String
            Dim target_schema_name, target_tab_name As String

            source_schema_name = ""
            source_tab_name = ""
            target_schema_name = ""
            target_tab_name = ""

            Call split_tabname(db, _cmbtable_1.Text, source_schema_name, source_tab_name, False, "", "")
            If source_schema_name = "" Then
                _cmbtable_1.Text = _cmbtable_0.Text
            Else

                Call split_tabname(db, _cmbtable_0.Text, target_schema_name, target_tab_name, False, "", "")

                'Now we set it up in the standard way for the source as per usual
                _cmbtable_1.Text = get_tabname(db, source_schema_name, target_tab_name, True, "", False, False, "")
            End If

            ' Applies the new source name through change_table_name for index 1. It then clears
            ' table_name_changed.
            Call change_table_name(1)

            table_name_changed = False

        Catch excep As System.Exception

            Call err_msg_simple("dbaload > set_source_same_name: ", excep.Message, "")

        End Try


    End Sub

    Private Sub set_source_same_schema_name()

        Try

            ' Copies the target table text, schema included, into the source combo unchanged.
            _cmbtable_1.Text = _cmbtable_0.Text

            Call change_table_name(1)

            table_name_changed = False

        Catch excep As System.Exception

            Call err_msg_simple("dbaload > set_source_same_schema_name: ", excep.Message, "")

        End Try

    End Sub
    ''' <summary>
    ''' Builds the note shown above the load options. Each matching condition overwrites lblwarning,
    ''' so only the last one survives. The column-functions note is the exception: it is appended
    ''' with ". " as the separator.
    ''' </summary>
    Private Sub set_warning()

        On Error GoTo set_warning_err

        Dim maxrow As Integer
        Dim startrow As Integer
        Dim extraWarning As Boolean
        Dim msg As String

        extraWarning = False

        maxrow = Val(txtmaxrows.Text)
        If maxrow <> 0 Then
            lblwarning.Text = "Note: load will stop after " & CStr(maxrow) & " rows"
            extraWarning = True
        End If

        startrow = Val(txtsrow.Text)
        If startrow > 1 Then
            lblwarning.Text = "Note: load will start from row " & CStr(startrow)
            extraWarning = True
        End If
        ' Mode index 2 skips the drop and delete notes. In that mode lblmode is shown below as
        ' well.
        If cmbmode.SelectedIndex <> 2 Then
            If chkcreate.CheckState = CheckState.Checked And chkdrop.CheckState = CheckState.Checked Then
                lblwarning.Text = "Note: table will be dropped/recreated prior to load"
                extraWarning = True
            End If
            If chkdel.CheckState = CheckState.Checked And chkcreate.CheckState = CheckState.Unchecked Then
                lblwarning.Text = "Note: table contents will be deleted prior to load"
                extraWarning = True
            End If
        End If

        If txtcoltype1.Text <> "" Or txtcoltype2.Text <> "" Or _
           txtcoltype3.Text <> "" Or txtcoltype4.Text <> "" Then
            ' Clears leftover label text when no earlier note was written, so concat does not join
            ' the new note to stale text.
            If Not extraWarning Then lblwarning.Text = ""
            lblwarning.Text = concat(lblwarning.Text, "Note: you have Column Functions defined", ". ")
            extraWarning = True
        End If

        If extraWarning Then
            lblwarning.Text = lblwarning.Text & " (see Options tab)"
        End If

        lblwarning.Visible = extraWarning

        lblmode.Visible = cmbmode.SelectedIndex = 2

        ' chkmode(0) is enabled for mode indexes 0 and 1, and chkmode(1) for indexes 1 and 2.
        ' Index 1 enables both.
        chkmode(0).Enabled = cmbmode.SelectedIndex < 2
        chkmode(1).Enabled = cmbmode.SelectedIndex > 0

        ' The status bar always names the start row when either limit is set. The row count is
        ' added only for a positive maximum, so maxrow 50 with startrow 1 reads "start from row 1
        ' and will processes 50 rows".
        If startrow > 1 Or maxrow <> 0 Then
            If maxrow > 0 Then
                msg = " and will processes " & CStr(maxrow) & " rows"
            Else
                msg = ""
            End If
            ToolStripStatusLabel1.Text = "Note: load will start from row " & CStr(startrow) & msg
        Else
            ' Clears the status only if it holds one of these notes, so other status messages are
            ' left in place.
            If ToolStripStatusLabel1.Text.StartsWith("Note:") Then
                ToolStripStatusLabel1.Text = ""
            End If
        End If

        Exit Sub

set_warning_err:
        err_msg_simple("set_warning", Err.Description, "")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Prepares the form for database D and table t in schema c. It loads combos, options and
    ''' recent lists while setting_up is True. It finishes by selecting the source type node and
    ''' running nodeclick for it.
    ''' </summary>
    Sub setvars(ByRef D As AQTDatabase, ByRef c As String, ByRef t As String, Optional ByRef loadall As Boolean = False)

        On Error GoTo setvarserr

        'sets the current module level active database to D. Basically when called
        'this will refresh all the combos to the values in the current database.
        db = D

        ' Marks the form as being set up programmatically. The flag is reset only at the end of
        ' the normal path.
        setting_up = True

        'Load the dbs and get the table names for this db.
        _cmbtable_0.SelectedIndex = _cmbtable_0.Items.Add(get_tabname(D, c, t, True, "", False, False, ""))

        Call change_table_name(0)

        setup_xgsource()

        txtdelim.Text = ","

        set_dbs_color(db)

        build_tv()

        Dim i As Integer
        For i = 0 To 2
            load_cmbdbs(cmbdbs(i), db)
        Next i

        Call get_options(loadall)

        ' Clears both specs so that set_options rebuilds them from the grids.
        load_options.column_spec = ""
        load_options.load_spec = ""

        If cmbmode.SelectedIndex > 0 Then Call get_pk_for_table()

        ' reloading_combo stays True while checkboxes and history combos are refilled from saved
        ' settings. Each history list is stored as a single "+"-separated setting.
        reloading_combo = True
        chksametab1.CheckState = IIf(load_options.same_schema_name, CheckState.Checked, CheckState.Unchecked)
        chksametab2.CheckState = IIf(load_options.same_name, CheckState.Checked, CheckState.Unchecked)
        chknull.CheckState = IIf(load_options.nullifblank, CheckState.Checked, CheckState.Unchecked)
        chktodate.CheckState = IIf(load_options.todate, CheckState.Checked, CheckState.Unchecked)
        load_tables = splitup_line_coll(Get_Setting("Settings", "LoadTables", "", False, False), "+", True, False, False, "", False, False, False, False)
        load_files = splitup_line_coll(Get_Setting("Settings", "LoadFiles", "", False, False), "+", True, False, False, "", False, False, False, False)
        load_files_excel = splitup_line_coll(Get_Setting("Settings", "LoadExcelFiles", "", False, False), "+", True, False, False, "", False, False, False, False)
        load_tables_source = splitup_line_coll(Get_Setting("Settings", "LoadSourceTables", "", False, False), "+", True, False, False, "", False, False, False, False)
        load_file_list(_cmbtable_0, load_tables, _cmbtable_0.Text)
        load_file_list(_cmbfile_0, load_files, _cmbfile_0.Text)
        load_file_list(_cmbfile_1, load_files_excel, _cmbfile_1.Text)
        load_file_list(_cmbtable_1, load_tables_source, _cmbtable_1.Text)
        reloading_combo = False


        filetype = 1
        chkxlnative.Checked = load_options.xl_use_native
        chkxldates.Checked = load_options.format_dates

        'then set the node corresponding to the database and un-dims the column
        '(This should trigger the next step which is a click event on node...)

        set_tv_selected(load_options.source_type)


        ' Any registration type other than "X" fixes the maximum rows at 100 and locks the box.
        If AQT.regtype <> "X" Then
            txtmaxrows.Text = 100
            txtmaxrows.Enabled = False
        End If

        ' Forces the next set_options call to rebuild the source grid completely.
        something_changed = True

        Call nodeclick(load_options.source_type)
        Call load_encoding()

        setting_up = False

        Exit Sub

setvarserr:
        Call err_msg_simple("setvars", Err.Description, "")
        Exit Sub

    End Sub


    ''' <summary>
    ''' Applies the database's configured color from opt.backcolor to the form, the status strip ss
    ''' and the button frame framebut.
    ''' </summary>
    Private Sub set_dbs_color(ByVal db As AQTDatabase)

        Dim color As System.Drawing.Color
        color = opt.backcolor(db)
        Me.BackColor = color
        ss.BackColor = color
        framebut.BackColor = color

    End Sub

End Class
