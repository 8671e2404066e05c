' Button handlers for a data-load form: running a load or a preview, filling default source
' values, refreshing or resetting the column mapping, showing the generated SQL script, and
' picking tables or files. comload_Click rebuilds the combo history lists and validates options
' through set_options. It then saves scan-row counts, waits for any running grid query, calls
' load_data, and reports through the dbadetail dialog or load_show_msg. scriptfile is written by
' the load and read later by comscript_Click. The table and file pickers put the choice into the
' combos, then change_table_name reloads the columns.
Option Strict Off
Option Explicit On
Imports Syncfusion.XlsIO
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class dbaload
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' PreviewMode decides three things: whether the previous load report is deleted, whether
    ''' results go to the dbadetail dialog, and whether load_show_msg runs at the end.
    ''' </summary>
    Private Sub comload_Click(ByVal PreviewMode As Boolean)
        Dim failed As Boolean
        Dim errcode As Integer
        Dim msg As String
        Dim load_type As String
        Dim c As System.Windows.Forms.ComboBox
        Try

            failed = False
            errcode = 0
            ' This guard refuses to start at all while doing_xgtab is set. The loop further down
            ' covers a query that becomes active later in this method.
            If doing_xgtab Then
                MsgBox("Cannot run the load now as query in currently in process. Please try again.", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Both flags stay raised only while the combo lists are rebuilt, and they are lowered
            ' again before set_options is called.
            reloading_combo = True
            do_not_load_tab_cols = True
            c = _cmbtable_0
            ' Each combo's current text is passed to set_list_value with its list and the value
            ' 10. load_file_list then refills that combo from the same list, given the same text.
            set_list_value(c.Text, load_tables, 10)
            load_file_list(_cmbtable_0, load_tables, _cmbtable_0.Text)
            ' Only the source combo matching source_type is refreshed: F uses
            ' _cmbfile_0/load_files, T uses _cmbtable_1/load_tables_source, and X uses
            ' _cmbfile_1/load_files_excel.
            If load_options.source_type = "F" Then 'load loopup list
                c = _cmbfile_0
                set_list_value(c.Text, load_files, 10)
                load_file_list(_cmbfile_0, load_files, _cmbfile_0.Text)
            ElseIf load_options.source_type = "T" Then
                c = _cmbtable_1
                set_list_value(c.Text, load_tables_source, 10)
                load_file_list(_cmbtable_1, load_tables_source, _cmbtable_1.Text)
            ElseIf load_options.source_type = "X" Then
                c = _cmbfile_1
                set_list_value(c.Text, load_files_excel, 10)
                load_file_list(_cmbfile_1, load_files_excel, _cmbfile_1.Text)
            End If
            reloading_combo = False
            do_not_load_tab_cols = False
            ' A False result from set_options ends the handler before the run buttons are touched
            ' or any file is deleted.
            If Not set_options(True) Then
                Exit Sub
            End If

            'Save Scan rows settings
            If load_options.source_type = "F" Then
                ' 1000 and -1 count as the default for text files, so the saved key is removed for
                ' them. Any other value is stored; for example, 5000 saves LoadFileScan=5000,
                ' while 1000 deletes the key.
                If load_options.create_scan_rows <> 1000 And load_options.create_scan_rows <> -1 Then
                    Save_Setting("Settings", "LoadFileScan", load_options.create_scan_rows, False, False, False)
                Else
                    Delete_Setting("Zalvitra", "Settings", "LoadFileScan", False)
                End If
            End If
            If load_options.source_type = "X" Then
                ' The same rule applies to Excel sources, except that the default there is 100
                ' instead of 1000.
                If load_options.create_scan_rows <> 100 And load_options.create_scan_rows <> -1 Then
                    Save_Setting("Settings", "LoadXLScan", load_options.create_scan_rows, False, False, False)
                Else
                    Delete_Setting("Zalvitra", "Settings", "LoadXLScan", False)
                End If
            End If

            ' The run buttons stay in their running state until load_data returns, or until the
            ' Catch block resets them.
            SetRunButtons(True)
            scriptfile = opt.defdir.value & "\loadscript.sql"
            ' The old script is removed first, so comscript cannot show a script left over from an
            ' earlier run.
            DeleteFile(scriptfile)
            If Not PreviewMode Then DeleteFile(load_options.reportfile) 'delete any previous load report


            ' Instead of aborting, this loop polls every 100 ms. DoEvents lets the query finish
            ' and keeps the form responsive, and the load starts as soon as doing_xgtab clears.
            While doing_xgtab
                ToolStripStatusLabel1.Text = "Waiting for query to complete"
                Sleep(100)
                System.Windows.Forms.Application.DoEvents()
            End While

            'Run load
            msg = load_data(ToolStripStatusLabel1, comabort, PreviewMode, full_typelist, null_list, failed, errcode, _
                            xa, xw, xs, xgTab.DataRows.Count, scriptfile, excelEngine, excelFile)

            SetRunButtons(False) 'enable run button
            ToolStripStatusLabel1.Text = msg

            If PreviewMode Then 'if preview mode, no need to load_show_msg below as it is already in the dbadetail form
                ' In preview mode, a True failed value opens dbadetail as a plain grid viewer.
                ' Otherwise msg is shown with errcode used as the MsgBox style.
                If failed Then 'need to show preview data
                    ' Clearing f, db, dbg and button_id and hiding ec leaves only the borderless
                    ' xgDetail grid in the dialog.
                    dbadetail.f = Nothing : dbadetail.db = Nothing : dbadetail.dbg = Nothing
                    dbadetail.ec.Visible = False
                    dbadetail.xgDetail.BorderStyle = Windows.Forms.BorderStyle.None
                    dbadetail.xgDetail.Visible = True
                    dbadetail.button_id = ""
                    dbadetail.ToolStripStatusLabel1.Text = msg
                    dbadetail.Text = "Preview of data that will be loaded into your table"

                    dbadetail.ShowDialog(Me)
                Else
                    MsgBox(msg, errcode)
                End If
            End If

            ' The script button is shown only for insert or update loads with gen_script set, and
            ' only when read_file returns a non-empty string from scriptfile.
            comscript.Visible = False
            If (load_options.insert_mode Or load_options.update_mode) And load_options.gen_script Then
                load_type = read_file(scriptfile, 10, False, True, False, True, True, "")
                If load_type <> "" Then comscript.Visible = True
            End If

            If PreviewMode = False Then
                load_show_msg(msg, errcode)
            End If

        Catch ex As Exception
            SetRunButtons(False)
            err_msg_simple("dabload > comload_Click: ", ex.Message, "")

        End Try

    End Sub
    ''' <summary>
    ''' Adds default values for source rows that the target table has but the source grid lacks.
    ''' Only rows created in this call are filled, because rowcount is captured before any rows are
    ''' added.
    ''' </summary>
    Private Sub comdef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Comdef.Click
        Dim rowcount As Short
        Dim sourcerow As Short
        Dim value As String
        Dim rowitem As Xceed.Grid.DataRow
        Dim timestamp As Database.timestamp_type
        Dim C_Type, C_Fmt As String
        Dim C_Len, C_Dec As Integer
        Try

            'If no source columns exist set default
            rowcount = xgSource.DataRows.Count
            ' The mapping is flagged as changed before any rows are added or edited.
            mapping_changed = True
            set_row_number()

            ' Example: with 3 source rows and 5 table rows, two rows are added with Cells(4) set
            ' to 10003 and 10004. The loop below then visits indexes 3 and 4. When the source
            ' already has as many rows as the table, both loops do nothing.
            If xgSource.DataRows.Count < xgTab.DataRows.Count Then
                For sourcerow = xgSource.DataRows.Count + 1 To xgTab.DataRows.Count
                    rowitem = (xgSource.DataRows.AddNew)
                    rowitem.Cells(4).Value = sourcerow + 9999
                    rowitem.EndEdit()
                    rowitem = Nothing
                Next
            End If

            For sourcerow = rowcount To xgTab.DataRows.Count - 1

                ' Only rows whose Cells(2) is empty get a default; Option Strict Off lets the
                ' length be compared with "0".
                If Len((xgSource.DataRows(sourcerow).Cells(2).Value)) = "0" Then
                    value = ""
                    C_Type = ""
                    C_Fmt = ""
                    unformat_column_type(db, xgTab.DataRows(sourcerow).Cells(2).Value, C_Type, C_Fmt, C_Len, C_Dec)
                    ' The default follows the target column's format. N and Y give "0", D and T
                    ' give the current date or time in the database's formats, and S gives the
                    ' current time built into a timestamp. Any other format leaves the value
                    ' empty.
                    Select Case C_Fmt
                        Case "N"
                            value = "0"
                        Case "D"
                            value = VB6.Format(Now, db.dformat)
                        Case "T"
                            value = VB6.Format(Now, db.tformat)
                        Case "S"
                            'convert time to timestamp
                            timestamp = New Database.timestamp_type
                            timestamp.yy = Year(Now)
                            timestamp.mm = VB.Month(Now)
                            timestamp.dd = VB.Day(Now)
                            timestamp.hh = Hour(Now)
                            timestamp.nn = Minute(Now)
                            timestamp.ss = Second(Now)
                            value = format_timestamp(timestamp, True, 0, 0, 0, db, False)
                        Case "Y"
                            value = "0"
                    End Select
                    ' The same default is written into both Cells(2) and Cells(3).
                    xgSource.DataRows(sourcerow).Cells(2).Value = value
                    xgSource.DataRows(sourcerow).Cells(3).Value = value

                End If

            Next

            source_setvalue_all()

        Catch ex As Exception

            err_msg_simple("dabload > comdef_Click: ", ex.Message, "")
        End Try

    End Sub
    Private Sub comrefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrefresh.Click
        change_table_name(0)
    End Sub
    Private Sub comreset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comreset.Click
        ' mapping_items is zeroed so that the source grid is rebuilt from num_source_cols without
        ' the earlier mapping.
        mapping_items = 0
        load_xgsource_grid(num_source_cols, True)
        source_setvalue_all()
    End Sub
    Private Sub comscript_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comscript.Click
        Dim body As String
        If scriptfile <> "" Then
            ' Up to 100000 is requested from the script file, while the title notes a partial view
            ' once the text exceeds 49000 characters. For example, a 60000-character body gets "
            ' (first 60000 bytes)".
            body = read_file(scriptfile, 100000, False, True, False, True, True, "")
        Else
            body = ""
        End If
        msg_box(body, Me, scriptfile & IIf(Len(body) > 49000, " (first " & Len(body) & " bytes)", ""), False, True, False, False, Nothing, True, db, False, 0, False, False, "", False)
    End Sub
    ''' <summary>
    ''' Index 0 picks the target table against db. Any other index picks the source table against
    ''' source_db, which may be Nothing. set_table_list receives the table name from the opposite
    ''' combo.
    ''' </summary>
    Private Sub comselClick(ByVal index As Integer)
        Dim msg As String
        On Error GoTo msg_handler

        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False
        dbanewtab_comfrom = "T"
        If index = 0 Then
            dbanewtab.db = db
            dbanewtab.dbg = db.db_group
            dbanewtab.set_table_list(_cmbtable_1.Text)
        Else
            dbanewtab.db = source_db
            If source_db Is Nothing Then
                dbanewtab.dbg = Nothing
            Else
                dbanewtab.dbg = source_db.db_group
            End If
            dbanewtab.set_table_list(_cmbtable_0.Text)
        End If

        If index = 0 Then
            dbanewtab.title = "Select table to be loaded"
        Else
            dbanewtab.title = "Select table to load into " & _cmbtable_0.Text
        End If
        dbanewtab.showdblist = True
        dbanewtab.allow_diffdb = True
        dbanewtab.showcopy = False
        dbanewtab_type = ""
        dbanewtab.ShowDialog()
        ' If nothing was selected in the dialog, the combos and connections are left unchanged.
        If seltabsnum = 0 Then Exit Sub

        ' The combo text and connection are changed with the flag raised, and change_table_name
        ' then reloads the columns explicitly for the chosen side.
        do_not_load_tab_cols = True

        If index = 0 Then
            _cmbtable_0.Text = seltabs(1).tabname_quoted
            _cmbdbs_0.Text = dbanewtab_db.Name
            db = dbanewtab_db
        Else
            _cmbtable_1.Text = seltabs(1).tabname_quoted
            _cmbdbs_1.Text = dbanewtab_db.Name
            source_db = dbanewtab_db
        End If

        do_not_load_tab_cols = False
        change_table_name(index)
        Exit Sub

msg_handler:
        msg = "dabload > comsel: "
        err_msg_simple(msg, Err.Description, "")

    End Sub
    ''' <summary>
    ''' Index 0 picks a csv or text file and keeps the chosen filter in filetype. Otherwise an Excel
    ''' file is picked, with filter 1 meaning .xls and filter 2 meaning the 2007 formats.
    ''' </summary>
    Private Sub comselfile_click(ByVal index As Integer)
        Dim original As String
        Dim tmp, filter, filetype_string As String
        Dim selected_type As Integer
        On Error GoTo msg_handler

        ' The last Excel type is read from settings once, defaulting to "xls", and is then held in
        ' LastExcelFileTypeLoad.
        If LastExcelFileTypeLoad = "" Then
            LastExcelFileTypeLoad = GetSetting("Zalvitra", "Settings", "ExcelFileTypeLoad", "xls")
        End If

        selected_type = 1
        If index = 0 Then
            filter = "csv Files (*.csv)|*.csv|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            selected_type = filetype
            original = _cmbfile_0.Text
        Else
            filter = "Excel Files (*.xls)|*.xls|Excel 2007 Files (*.xlsx,*.xlsm,*.xlsb)|*.xlsx;*.xlsm;*.xlsb"
            original = _cmbfile_1.Text
            If LastExcelFileTypeLoad <> "xls" Then selected_type = 2
        End If

        ' An empty result, such as from a cancelled dialog, leaves the combos and saved settings
        ' unchanged.
        tmp = get_open_file_name(original, filter, selected_type, "", Nothing, "")
        If tmp = "" Then Exit Sub
        If index = 0 Then
            _cmbfile_0.Text = tmp
            filetype = selected_type
        Else
            _cmbfile_1.Text = tmp
            If selected_type = 1 Then
                filetype_string = "xls"
            Else
                filetype_string = "xlsx"
            End If

            ' The Excel type is written to settings only when it differs from the last one, judged
            ' from selected_type as it stands after the dialog.
            If LastExcelFileTypeLoad <> filetype_string Then
                LastExcelFileTypeLoad = filetype_string
                Save_Setting("Settings", "ExcelFileTypeLoad", LastExcelFileTypeLoad, False, False, False)
            End If
        End If

        Exit Sub
msg_handler:
    End Sub
    Private Sub comseloutfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comseloutfile.Click
        ' The button's index in the control array selects which txtoutfile box is read and
        ' updated. Index 2 offers text files, and the other indexes offer CSV files.
        Dim index As Short = comseloutfile.GetIndex(eventSender)
        Dim tmp, filter As String
        On Error GoTo msg_handler

        If index = 2 Then
            filter = "All Files (*.*)|*.*|Text Files (*.txt)|*.txt"
        Else
            filter = "All Files (*.*)|*.*|CSV Files (*.csv)|*.csv"
        End If

        ' The dialog opens with filter index 2, so it starts on the text or CSV entry rather than
        ' on All Files.
        tmp = get_save_file_name(txtoutfile(index).Text, filter, 2, "", "", False)
        If tmp <> "" Then txtoutfile(index).Text = tmp

        Exit Sub
msg_handler:
    End Sub
    Private Sub comssel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comssel.Click

    End Sub


End Class
