' Keeps the load form's controls in step with the shared load_options settings and the chosen
' target table. get_options copies saved options into the form. With loadall it also rebuilds the
' target column grid xgTab from column_spec and the source mapping grid xgSource from load_spec,
' and restores the source-type fields. change_load_mode enables controls by mode index (0 load, 1
' load-update, 2 update, the items get_options adds to cmbmode). change_table_name reacts to a
' change of the target (index 0) or source (index 1) table. excel_load_sheets fills the sheet list
' from a workbook, either through Syncfusion XlsIO or through Excel interop.
Option Strict Off
Option Explicit On

Imports aqtdbinterface
Partial Friend Class dbaload
    Inherits System.Windows.Forms.Form

    Public WithEvents txtcolfunc5 As System.Windows.Forms.TextBox
    Public WithEvents txtcoltype5 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Filled from load_options.create_scan_rows when options are applied.
    ''' </summary>
    Public WithEvents txtnumrows As System.Windows.Forms.TextBox
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents btnscan As System.Windows.Forms.Button
    ''' <summary>
    ''' Filled from load_options.database_name when options are applied.
    ''' </summary>
    Public WithEvents txtdbname As System.Windows.Forms.TextBox
    Public WithEvents Label34 As System.Windows.Forms.Label

#Region "Load Setup"
    ''' <summary>
    ''' Index 0 (load) enables only the delete/create boxes, 1 (load-update) enables both those and
    ''' the key controls, and 2 (update) enables only the key controls.
    ''' </summary>
    Private Sub change_load_mode()
        Dim need_to_delete As Boolean
        Dim need_update_pk As Boolean

        Try
            need_to_delete = (cmbmode.SelectedIndex < 2)
            need_update_pk = (cmbmode.SelectedIndex > 0)

            chkdel.Enabled = need_to_delete
            chkcreate.Enabled = need_to_delete
            txtkey.Enabled = need_update_pk
            comkey.Enabled = need_update_pk

            If need_to_delete Then
                comload(0).Text = "Load" & " Data"
            Else
                comload(0).Text = "Update" & " Data"
            End If
            ' Update mode cannot keep Create New Table, so the box is cleared and the user is
            ' told.
            If cmbmode.SelectedIndex = 2 And chkcreate.Checked = True Then
                chkcreate.Checked = False
                MsgBox("Note: Create New Table cannot be used in Update mode. This option has been de-selected", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Errors are reported here and not passed to the caller.
            Call err_msg_simple("dbaload > change_load_mode(): ", ex.Message, "")
        End Try

    End Sub
    Private Sub change_table_name(ByRef index As Short)
        '++
        'find to which username/dbname the selected table belongs
        '--
        Try
            If loading_table_list Then Exit Sub  'prevent recursive triggers in SQL Server

            ' Index 0 is the target table combo and 1 is the source side.
            Select Case index
                Case 0

                    Call set_dbs_color(db)

                    'select column details
                    If chkcreate.Checked = False Then
                        ' has to happen all the time to get default columns
                        Call load_xgtab(db, _cmbtable_0.Text)
                    End If

                    ' same_schema_name is tested first, so when both flags are set only the
                    ' schema-name variant runs.
                    If load_options.same_schema_name Then
                        Call set_source_same_schema_name()
                    ElseIf load_options.same_name Then
                        Call set_source_same_name()
                    End If

                    ' The primary key is fetched only for modes 1 and 2, the same modes in which
                    ' change_load_mode enables the key controls.
                    If cmbmode.SelectedIndex > 0 Then
                        Call get_pk_for_table()
                    End If

                Case Is = 1
                    ' Only table sources reset here, and not while setting_up; get_options sets
                    ' setting_up and calls reset_source itself once the source fields are filled.
                    If load_options.source_type = "T" And Not setting_up Then
                        Call reset_source()
                    End If
            End Select
        Catch ex As Exception
            Call err_msg_simple("dbaload > change_table_name: ", ex.Message, "")

        End Try
    End Sub
    Private Sub get_options(ByRef loadall As Boolean)
        'get the passed options and use it to set the GUI; this is used when saving/loadiing options
        ' and when finding the default options that were saved
        '--
        Dim old_setting_up As Boolean
        Dim spec_cols, spec_types As Collection
        Dim i As Short

        Try
            ' setting_up is raised for the whole restore and put back both at the end and in the
            ' Catch, so a failure cannot leave it stuck at True.
            old_setting_up = setting_up
            setting_up = True

            'keep track of source rows
            Dim fromcols As New Collection
            If loadall Then
                xgTab.DataRows.Clear()
                xgSource.DataRows.Clear()
                source_data_size = 0
                mapping_items = 0
            End If
            ' Builds the grid columns on first use, before any rows are added.
            If xgTab.Columns.Count = 0 Then setup_xgtab()
            If loadall Then
                Dim tdb As AQTDatabase
                ' get_db gives Nothing when the database is not signed on; db then keeps its
                ' previous value and the combo is blanked.
                tdb = get_db(load_options.dbname)
                ' Set before change_table_name runs, because that routine loads xgTab from this
                ' combo's text.
                Me._cmbtable_0.Text = load_options.Tname
                If Not tdb Is Nothing Then
                    db = tdb
                    cmbdbs(0).Text = load_options.dbname
                    Call change_table_name(0)
                Else
                    MsgBox("Note: " & ("You are not signed onto database ".ToLower) & load_options.dbname, MsgBoxStyle.Exclamation)
                    cmbdbs(0).Text = ""
                End If
            End If
            ' Empty delimiters fall back to a comma and a double quote.
            If load_options.delim = "" Then load_options.delim = ","
            If load_options.sdelim = "" Then load_options.sdelim = ControlChars.Quote
            Me.txtdelim.Text = load_options.delim
            Me.txtsdelim.Text = load_options.sdelim

            If loadall Then
                'position to the source type
                nodeclick(load_options.source_type)
                set_tv_selected(load_options.source_type)

                Select Case load_options.source_type
                    Case "F" 'file
                        Me._cmbfile_0.Text = load_options.filename
                        Me.chkrowflag.Checked = load_options.fileheader

                    Case "X" 'excel
                        Me.chkxlnative.Checked = load_options.xl_use_native
                        Me._cmbfile_1.Text = load_options.filename
                        Me.chkrowflag_xl.Checked = load_options.fileheader
                        Me.cmbsheet.Text = load_options.sheetname
                        Me.txtscellr.Text = load_options.xl_start_row
                        Me.txtscellc.Text = load_options.xl_start_col
                        Me.txtecellr.Text = load_options.xl_end_row
                        Me.txtecellc.Text = load_options.xl_end_col
                        Me.comact.Enabled = Not chkxlnative.Checked
                        Me.chkro.Checked = load_options.xl_readonly

                    Case "T"  'table
                        Me._cmbtable_1.Text = load_options.source_tname
                        cmbdbs(1).Text = load_options.source_dbname

                    Case "Q"  'query
                        Me.txtquery.Text = load_options.querytext
                        Me.cmbdbs(2).Text = load_options.source_dbname

                End Select
                ' Runs once, after all source-type fields are filled.
                reset_source()
            End If

            chkfblank.CheckState = IIf(load_options.ignoreblank, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            txtsrow.Text = load_options.startrow
            txtmaxrows.Text = load_options.numrows
            txtoutfile(0).Text = load_options.dupfile
            txtoutfile(1).Text = load_options.errorfile
            txtoutfile(2).Text = load_options.reportfile

            ' Every column is unselected first, so only the columns named in column_spec end up
            ' selected.
            If loadall Then
                'deselect
                For Each col As Xceed.Grid.DataRow In xgTab.DataRows
                    col.Cells(0).Value = False
                Next
                'load from column_spec, which is the target map
                '   ,load-col@no1not-null@type,load-col@no2@type,...
                spec_cols = splitup_line_coll(load_options.column_spec, ",", True, False, True, "", False, False, False, False)
                spec_types = splitup_line_coll(load_options.column_spec_types, ",", True, False, True, "", False, False, False, False)
                Dim spec_nulls As Collection
                spec_nulls = splitup_line_coll(load_options.column_null, ",", True, False, True, "", False, False, False, False)

                Dim colrow As Xceed.Grid.DataRow
                Dim colno As Short
                colno = 0
                Dim colname As String
                Dim s As String
                ' colno is the 1-based position that pairs each name with the same position in
                ' spec_types and spec_nulls.
                For Each colname In spec_cols
                    colno = colno + 1
                    ' Double quotes are stripped so the name can match the plain name in cell 1.
                    colname = removechar(colname, Chr(34), False)
                    colrow = Nothing
                    For Each row As Xceed.Grid.DataRow In xgTab.DataRows

                        If row.Cells(1).Value = colname Then
                            colrow = row
                            Exit For
                        End If
                    Next
                    ' A spec column with no match in the grid is appended with a blank type and
                    ' function, so it is still selected.
                    If colrow Is Nothing Then 'cannot find this column?!
                        colrow = xgTab.DataRows.AddNew()
                        colrow.EndEdit()
                        colrow.Cells(1).Value = colname
                        colrow.Cells(2).Value = "" 'type
                        colrow.Cells(3).Value = "" 'func
                    End If
                    'mark as 'select' which is column 0
                    colrow.Cells(0).Value = True

                    'keep track of columns in the exact order specified
                    fromcols.Add(colrow.Index)

                    'get column type
                    If colno <= spec_types.Count Then
                        ' An empty type keeps the grid's own type. For example, column_spec "A,B"
                        ' with types ",int" leaves A unchanged and sets B to int.
                        If spec_types(colno) <> "" Then colrow.Cells(2).Value = spec_types(colno)
                    End If
                    'get column constraint
                    If colno <= spec_nulls.Count Then
                        ' Unlike the type, the constraint is copied even when empty.
                        colrow.Cells(3).Value = spec_nulls(colno)
                    End If
                Next

                Call xg_set_rowselector_width((xgTab))
                resize_grid_xg(xgTab, 1.4)

            End If

            If loadall Then
                'get the column mapping from load_spec

                xgSource.DataRows.Clear()
                Dim coll As Collection
                'from:to:transform:srctype:blankval:nullval:charset
                Dim collname As Collection
                Dim collftype As Collection
                ' Mappings are split on "^", because each mapping's fields (from:to:transform:...)
                ' may themselves contain commas; names and types are comma lists.
                coll = splitup_line_coll(load_options.load_spec, "^", True, False, True, "", False, False, False, False)
                collname = splitup_line_coll(load_options.load_spec_names, ",", True, False, True, "", False, False, False, False)
                collftype = splitup_line_coll(load_options.load_spec_types, ",", True, False, True, "", False, False, False, False)

                Dim i2 As Short
                i = CType(coll.Count, Short)
                i2 = CType(xgTab.DataRows.Count, Short)
                Dim maxnum As Short
                ' One placeholder row per mapping or per target row, whichever count is larger.
                ' For example, 3 mappings and 5 target rows give rows <1> to <5>.
                maxnum = maxI(i, i2)

                For i = 1 To maxnum
                    Dim row As Xceed.Grid.DataRow
                    row = xgSource.DataRows.AddNew
                    row.EndEdit()
                    row.Cells(0).Value = "" 'type
                    row.Cells(1).Value = "" 'column
                    row.Cells(2).Value = "<" & CStr(i) & ">"
                    row.Cells(3).Value = ""
                    ' Cell 4 keeps the mapping order even if the grid is later re-sorted.
                    row.Cells(4).Value = CInt(i) 'keep track of mapping order
                Next i

                'now go thru each mapping and match column in order found
                i = 0
                ' Each mapping goes to the xgSource row whose index matches the xgTab row recorded
                ' for the same column_spec position. Mappings beyond the number of spec columns
                ' are not placed.
                For Each s In coll
                    i = i + 1
                    If i <= fromcols.Count Then
                        Dim col As Short
                        col = CType(fromcols(i), Short)

                        If col <= xgTab.DataRows.Count Then
                            'use match by position
                            Dim row As Xceed.Grid.DataRow
                            row = xgSource.DataRows(col) 'this is precreated for every mappable column

                            row.Cells(2).Value = s
                            If i <= collname.Count Then
                                If collname(i) <> "" Then
                                    row.Cells(0).Value = collname(i) 'name
                                End If
                            End If
                            If i <= collftype.Count Then
                                If collftype(i) <> "" Then row.Cells(1).Value = collftype(i) 'type
                            End If
                        End If
                    End If
                Next

                Call xg_set_rowselector_width((xgSource))
                resize_grid_xg(xgSource, 1.4)
                ' Leaves no row current after the rebuild.
                xgSource.CurrentRow = Nothing
            End If

            txtmsg.Text = ""
            ' txtcomm is cleared first, so it holds a value only in the custom commit case below.
            txtcomm.Text = ""

            ' 1 means commit each row, 0 selects the second option, and any other count selects
            ' the third option with the count shown in txtcomm.
            Select Case load_options.rows_before_commit
                Case 1
                    optcommit(0).Checked = True
                Case 0
                    optcommit(1).Checked = True
                Case Else
                    optcommit(2).Checked = True
                    txtcomm.Text = load_options.rows_before_commit
            End Select

            optdupstop(0).Checked = load_options.dup_continue
            optdupstop(1).Checked = Not load_options.dup_continue
            ' The handler is called directly for whichever option is now checked, so its dependent
            ' controls are updated even while setting_up.
            optdupstop_CheckedChanged(optdupstop(IIf(load_options.dup_continue, 0, 1)), New System.EventArgs())
            txtdup.Text = load_options.dup_stopafter
            optdup(0).Checked = load_options.dup_commit
            optdup(1).Checked = Not load_options.dup_commit

            optotherstop(0).Checked = load_options.err_continue
            optotherstop(1).Checked = Not load_options.err_continue
            optotherstop_CheckedChanged(optotherstop(IIf(load_options.err_continue, 0, 1)), New System.EventArgs())
            txterr.Text = load_options.err_stopafter
            optother(0).Checked = load_options.err_commit
            optother(1).Checked = Not load_options.err_commit

            ' Restored here, before load_xgsource and the remaining controls, so handlers fired
            ' from this point run as they would for user input.
            setting_up = old_setting_up
            something_changed = True

            Call load_xgsource(load_options.source_type, False)

            If Not db Is Nothing Then
                ' When the database reports allow_other, table creation is turned off and its box
                ' disabled.
                If db.allow_other <> 0 Then
                    load_options.create_table = False
                    Me.chkcreate.Enabled = False
                End If
            End If

            If Not loadall Then
                'these two should not be used in update
                load_options.drop_table = False
                load_options.create_table = False
            End If
            ' Set after the allow_other and loadall overrides, so the box shows the final value.
            Me.chkcreate.Checked = load_options.create_table
            Me.chkdrop.Checked = load_options.drop_table
            Me.txttspace.Text = load_options.tablespace_name
            Me.txtdbname.Text = load_options.database_name
            Me.chkreview.CheckState = IIf(load_options.create_table_prompt, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            Me.txtmapping.Text = load_options.type_mapping

            Me.chkmode(0).CheckState = IIf(load_options.insert_mode, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            Me.chkmode(1).CheckState = IIf(load_options.update_mode, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            Me.chkscript.CheckState = IIf(load_options.gen_script, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            Me.chkdel.CheckState = IIf(load_options.delete_contents, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            Call set_warning()

            ' The items are rebuilt before Mode is applied, so the stored index always maps to
            ' load, load-update or update.
            Me.cmbmode.Items.Clear()
            Me.cmbmode.Items.Add("load")
            Me.cmbmode.Items.Add("load-update")
            Me.cmbmode.Items.Add("update")
            Me.cmbmode.SelectedIndex = load_options.Mode
            Me.txtkey.Text = load_options.update_pk
            Me.chkidentity.CheckState = IIf(load_options.identity_insert, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)

            Me.chkcommadec.Checked = load_options.convert_comma_to_dec
            Me.cmbencoding.Text = load_options.file_encoding
            Me.txtnumrows.Text = load_options.create_scan_rows

            ' Every column type and function box is blanked first, so boxes with no saved
            ' colfunction entry end up empty.
            For Each t As TextBox In coltypes
                t.Text = ""
            Next
            For Each t As TextBox In colfuncs
                t.Text = ""
            Next
            i = 0
            ' Entries are paired with the boxes by 1-based position.
            For Each c As AQTLoadOptions.colfunction_type In load_options.colfunctions
                i = i + 1
                CType(coltypes(i), TextBox).Text = c.coltype
                CType(colfuncs(i), TextBox).Text = c.colfunction
            Next
            ' Called last so the enabled states follow the final mode; for example, Mode 2 with
            ' create_table set clears Create New Table and shows the note.
            Call change_load_mode()

        Catch ex As Exception
            setting_up = old_setting_up
            Call err_msg_simple("load:get_options", ex.Message, "")
        End Try
    End Sub
    Private Sub excel_load_sheets(ByRef fname As String, ByVal xl_use_native_import As Boolean)
        ' Any runtime error jumps to err_handler, which ends at exit_here, so the cursor is always
        ' restored.
        On Error GoTo err_handler

        ' An empty name returns at once and leaves the sheet list unchanged.
        If fname = "" Then Exit Sub

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Me.cmbsheet.Items.Clear()
        Dim esp As Syncfusion.XlsIO.IWorksheet
        If xl_use_native_import Then
            ' Native path: the workbook opens through the XlsIO engine, and the result and errmsg
            ' are read from shared fields.
            Call OpenNativeExcel()
            excelFile = excel_open_workbook(fname, excelEngine.Excel, excelFile, errmsg, Me.xa, Me.ToolStripStatusLabel1, chkro.Checked)
            If errmsg = "" And (Not IsNothing(excelFile)) Then
                For Each esp In excelFile.Worksheets
                    cmbsheet.Items.Add(esp.Name)
                Next
            End If
        Else
            ToolStripStatusLabel1.Text = "Starting Excel..."
            ' DoEvents lets the status text repaint before the slow Excel startup.
            DoEvents()
            ' The culture change is undone at exit_here only on this interop path, matching where
            ' it is set.
            CultureSet()
            xa = New Microsoft.Office.Interop.Excel.ApplicationClass
            xw = xa.Workbooks.Add

            ToolStripStatusLabel1.Text = "Opening Excel file..."
            DoEvents()
            ' errmsg is a shared field that the check below reads after this call.
            xs = excel_open_file(fname, "", xa, xw, False, False, chkro.Checked)
            If errmsg = "" And (Not IsNothing(xw)) Then
                ' xs is reused as the loop variable, so after the loop it no longer holds the
                ' value excel_open_file returned.
                For Each xs In xw.Sheets
                    cmbsheet.Items.Add(xs.Name)
                Next
            End If
        End If

        ' Any error text is both shown and left in the status bar; otherwise the status bar shows
        ' the sheet count.
        If errmsg <> "" Then
            MsgBox(errmsg)
            ToolStripStatusLabel1.Text = errmsg
        Else
            ToolStripStatusLabel1.Text = "Excel file has " & cmbsheet.Items.Count & " Worksheets"
        End If


' Both the success and the error paths end here, so culture and cursor are restored either way.
exit_here:
        If Not xl_use_native_import Then
            CultureReset()
        End If
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Exit Sub

err_handler:
        ' Reports the error, then goes to the common exit.
        Call err_msg_simple("excel_sheets", Err.Description, "")
        GoTo exit_here

    End Sub
#End Region

End Class
