' Moves the data-compare settings between the form's controls and a shared datacomp_options
' structure, and fills the two column grids (index 0 and 1) from a table, a query or a saved
' column list. load_options pushes saved settings into the controls, then rebuilds each grid with
' set_column_grid, marks key columns with set_pks_in_column_grid, falls back to load_xgcols when
' no column list was saved, and finally runs set_xgcols_style. set_options reads everything back,
' pairing top and bottom grid rows by position to build the two column lists. The grids share one
' cell layout: cell 0 is the key flag, cell 1 the sort flag, cell 2 the column name and cell 3 the
' type. The shared words/words_count fields are overwritten by every list split.
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Data
Imports System.Management
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic
Imports Xceed.Editors
Imports Xceed.Grid
Imports Xceed.Utils
Imports Xceed.Chart
Imports Syncfusion.Windows.Forms.Edit
Imports <xmlns:ss="http://schemas.microsoft.com/office/excel/2003/spreadsheetml">
Imports System.IO

Partial Friend Class dbadatacomp
    Inherits System.Windows.Forms.Form

#Region "Methods"
#Region "Grid Methods"
    ''' <summary>
    ''' Fills grid index with every column of the selected table or query, as reported by
    ''' get_colinfo through tabinfo. A grid with no columns defined is left untouched.
    ''' </summary>
    Private Sub load_xgcols(ByRef index As Short)
        ' retrieves column name/types for table or query
        ' index indicates top or bottom grid
        ' table_name is selected table or query
        Dim table_name As String
        Dim dbcol As column_type
        Dim dbi As Short
        Dim r As Xceed.Grid.DataRow

        On Error GoTo err_load_sgcols
        ' A grid with no column definitions cannot hold rows, so nothing is loaded.
        If xgCols(index).Columns.Count = 0 Then
            Exit Sub
        End If
        If compare_source_is_table(index) Then
            table_name = txttable(index).Text
        Else
            table_name = txtquery(index).Text
            ' Query text that is empty or begins with "Enter" is skipped. Any other query is
            ' wrapped in parentheses before it is passed to get_colinfo.
            If Strings.Left(table_name, 5) = "Enter" Or table_name = "" Then
                Exit Sub
            Else
                table_name = "(" & table_name & ")"
            End If
        End If
        dbi = get_colinfo(db(index), table_name, "", "", "", "", "", ToolStripStatusLabel1, comabort, False, False, False, "", Nothing, False, "T", True, "")
        ToolStripStatusLabel1.Text = ""
        ' dbi indexes tabinfo, and 0 means no column information was found, so the existing rows
        ' are kept.
        If dbi = 0 Then
            Exit Sub
        End If
        xgCols(index).DataRows.Clear()
        ' This exit is reachable only for a table source with an empty name whose lookup still
        ' succeeded. The grid is left cleared.
        If table_name = "" Then
            Exit Sub
        End If
        ' add columns to grid row
        For Each dbcol In tabinfo(dbi).cols
            r = xgCols(index).DataRows.AddNew()
            r.Cells(0).Value = False
            r.Cells(1).Value = True
            r.Cells(2).Value = dbcol.Name
            r.Cells(3).Value = dbcol.typefull
            r.EndEdit()
        Next
        ' Both grid loaders leave the cursor on the last row and refresh the header caption once
        ' the rows are in.
        xgCols(index).CurrentRow = lastrow(xgCols(index))
        set_grid_caption(index)
        Exit Sub
err_load_sgcols:
        err_msg_simple("load_sgcols", Err.Description, "")
    End Sub

    Private Sub purgelobs()
        ' purge LOB directory
        Try
            ' The sequence values serve as conditions, so a zero sequence means that purge is
            ' skipped.
            If lobfileseq1 Then purgedir(lobfiledir, lobfileseq1)
            If lobfileseq2 Then purgedir(lobfiledir, lobfileseq2)
        Catch ex As Exception
            err_msg_simple("dbadatacomp > purgelobs: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the dbapk dialog for the source of grid index after confirming that get_colinfo finds
    ''' it with at least one column. Otherwise it tells the user the table cannot be found.
    ''' </summary>
    Private Sub query_pk_for_table(ByRef index As Short)
        ' opens select pk form with name of table or query and its database
        ' allows user to select pk(s)
        Dim tname As String
        Dim o As String
        Dim t As String
        Dim q As String
        Dim dbi As Short

        Try
            o = ""
            t = ""
            q = ""
            If compare_source_is_table(index) Then
                tname = txttable(index).Text
                If tname = "" Then
                    Exit Sub
                End If
                ' split_tabname receives o, t and q by reference. For table sources they are then
                ' passed to get_primary_key before the dialog opens.
                split_tabname(db(index), tname, o, t, False, q, "")
                If dbug Then mod_trace("dbadatacompPK", tname, o, t, q, "", "", "", "")
                get_primary_key(db(index), 3, o, t, q, ToolStripStatusLabel1, comabort, True, "", Nothing)
            Else
                tname = "(" & Trim(txtquery(index).Text) & ")"
                ' A blank or whitespace-only query trims to "", giving "()" with length 2, so
                ' there is nothing to look up.
                If Len(tname) = 2 Then
                    Exit Sub
                End If
            End If
            dbi = get_colinfo(db(index), tname, "", "", "", "", "", ToolStripStatusLabel1, comabort, False, False, False, "", Nothing, False, "T", True, "")
            If dbi = 0 Then
            ElseIf tabinfo(dbi).cols.Count Then
                dbapk.db = db(index)
                dbapk.Tname = tname
                dbapk.called_by_data = False
                dbapk.ask_to_save_pk = True
                dbapk.auto_save_pk = False
                dbapk.ShowDialog()
                Exit Sub
            End If
            MsgBox("Cannot find table " & tname & " in database " & db(index).Name, MsgBoxStyle.Information)
        Catch ex As Exception
            err_msg_simple("dbadatacomp > query_pk_for_table: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds grid index from a comma-separated saved column list. A leading "*" clears the sort
    ''' flag. For example, "*ID,NAME" gives row ID with cell 1 False and row NAME with cell 1 True.
    ''' The type cell stays empty because the list carries only names.
    ''' </summary>
    Private Sub set_column_grid(ByRef index As Short, ByRef collist As String)
        ' parses collist into words and fills grid
        Dim i As Short
        Dim r As Xceed.Grid.DataRow
        Try
            ' Splits into the shared words array, up to 1000 entries. words(1) is the first name.
            words_count = splitup_line_simple(collist, ",", 1000, words, True, False, True, False, "", False, False, False)
            xgCols(index).DataRows.Clear()

            For i = 1 To words_count
                r = xgCols(index).DataRows.AddNew()
                If Strings.Left(words(i), 1) = "*" Then ' no sort order
                    words(i) = Mid(words(i), 2)
                    r.Cells(1).Value = False
                Else
                    r.Cells(1).Value = True
                End If
                r.Cells(0).Value = False
                ' Names are stored unformatted here. set_options turns them back into formatted
                ' names with format_col_name.
                r.Cells(2).Value = unformat_col_name(db(index), words(i))
                r.Cells(3).Value = ""
                r.EndEdit()
            Next
            xgCols(index).CurrentRow = lastrow(xgCols(index))
            set_grid_caption(index)
        Catch ex As Exception
            err_msg_simple("dbadatacomp > set_column_grid: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The header caption reads, for example, "orders in database prod" for a table. A query source
    ''' shows its text passed through clean_text with 20, in quotes, followed by "against" and the
    ''' database name.
    ''' </summary>
    Private Sub set_grid_caption(ByRef index As Short)
        ' sets caption in first row of column grids
        ' index indicates top or bottom grid
        Try
            If compare_source_is_table(index) Then
                CType(xgCols(index).FixedHeaderRows(0), Xceed.Grid.TextRow).Text = txttable(index).Text & " in database " & cmbdbs(index).Text
            Else
                CType(xgCols(index).FixedHeaderRows(0), Xceed.Grid.TextRow).Text = _
                    """" & clean_text(txtquery(index).Text, 20) & """ against " & cmbdbs(index).Text
            End If
        Catch ex As Exception
            err_msg_simple("dbadatacomp > set_grid_caption: ", ex.Message, "")
        End Try
    End Sub
#End Region
#Region "Load/Set Options"
    ''' <summary>
    ''' Copies every control into datacomp_options, creating it if absent. It does nothing until
    ''' db(0) has been set. It ends by calling check_databases.
    ''' </summary>
    Private Sub set_options()
        ' puts contents of controls in options structure (datacomp_options)
        ' fetches current settings from form and puts in structure
        Dim i As Short
        Dim j As Short
        Dim s As String
        Dim str As String
        Dim sc1 As String
        Dim sc2 As String

        On Error GoTo err_set_options
        If db(0) Is Nothing Then   ' not initialized
            Exit Sub
        End If
        ' create new datacomp_option and populate with current settings
        If datacomp_options Is Nothing Then
            datacomp_options = New datacomp_options_type(False)
        End If

        sc1 = ""
        sc2 = ""
        ' get sources to compare
        datacomp_options.comp_table(0) = optcompfrom(0).Checked
        datacomp_options.comp_table(1) = optcompto(0).Checked
        For i = 0 To 1
            datacomp_options.table(i) = txttable(i).Text
            datacomp_options.pklist(i) = txtpk(i).Text
            datacomp_options.query(i) = txtquery(i).Text
            datacomp_options.dbname(i) = cmbdbs(i).Text
            datacomp_options.whereclause(i) = txtfilter(i).Text
            ' Drops a leading WHERE keyword, in any case, so the stored clause is bare. For
            ' example, "WHERE id>5" is stored as "id>5".
            If LCase(Strings.Left(datacomp_options.whereclause(i), 6)) = "where " Then     ' get rid of keyword "where" if present
                datacomp_options.whereclause(i) = Mid(datacomp_options.whereclause(i), 7)
            End If
        Next
        ' gen_sql appears on the options screen r/n and is independent of the compare_source settings
        ' on the source compare screen.
        datacomp_options.gen_sql_flag = gen_sql_flag
        ' gen_filename slots: 0 is the main script file, and 1 to 3 are the three separate-file
        ' names. load_options restores them in the same order.
        datacomp_options.gen_filename(0) = txtgenfile(0).Text
        datacomp_options.gen_filename(1) = txtgensep_0.Text
        datacomp_options.gen_filename(2) = txtgensep_1.Text
        datacomp_options.gen_filename(3) = txtgensep_2.Text
        datacomp_options.gen_sepfiles = chksep.Checked
        datacomp_options.gen_sepfiles_only = chkseponly.Checked
        datacomp_options.showdiff = (chkshowdiff.CheckState = CheckState.Checked)
        datacomp_options.compare_blobs = (chkblobs.CheckState = CheckState.Checked)
        datacomp_options.do_report = (chkrep.CheckState = CheckState.Checked)
        datacomp_options.report_filename = txtgenfile(1).Text
        datacomp_options.maxrows = CInt(Val(txtrows.Text))
        ' maxrows is forced to 100 whenever regtype is not "X", whatever the textbox holds.
        ' load_options applies the same cap.
        If regtype <> "X" Then datacomp_options.maxrows = 100
        ' The checkbox has the opposite sense: checked means case is ignored, so matchcase is True
        ' only when it is unchecked.
        datacomp_options.matchcase = (chkcase.CheckState = CheckState.Unchecked)   ' reversed
        datacomp_options.maxdiffs = CInt(Val(txtdiff.Text))
        datacomp_options.matchnulls = (chknulls.CheckState = CheckState.Checked)
        datacomp_options.appendmode = (chkscriptappend.CheckState = CheckState.Checked)
        datacomp_options.report_show = (chkrshow.CheckState = CheckState.Checked)
        datacomp_options.twopass = chktwopass.Checked
        ' Val gives 0 for empty or non-numeric text, so bad input is stored as 0 rather than
        ' raising.
        datacomp_options.twopass_delay = CInt(Val(txttwopassd.Text))
        datacomp_options.twopass_use_parameterized_query = chk2parm.Checked
        datacomp_options.gen_diff = chkgendiff.Checked
        datacomp_options.diff_file = txtdifffile.Text
        datacomp_options.diff_file_in = ""
        datacomp_options.ignore_diff_in_tstamp_scale = chktstamp.Checked
        datacomp_options.orderby_mask(0) = txtorder0.Text
        datacomp_options.orderby_mask(1) = txtorder1.Text

        ' take selected column name from grid
        ' sc1 and sc2 save columns for double end of col mapping
        For j = 0 To xgCols(0).DataRows.Count - 1
            If xgCols(0).DataRows(j).Cells(1).Value <> False Then
                s = ""    ' sort this column
            Else
                s = "*"   ' do not sort this column
            End If
            str = s & format_col_name(db(0), xgCols(0).DataRows(j).Cells(2).Value, False, True)
            sc1 = concat(sc1, str, ",")
            If j < xgCols(1).DataRows.Count Then
                str = s & format_col_name(db(1), xgCols(1).DataRows(j).Cells(2).Value, False, True)
                sc2 = concat(sc2, str, ",")
            End If
        Next
        datacomp_options.cols(0) = sc1
        datacomp_options.cols(1) = sc2
        datacomp_options.numeric_compare = CShort(Val(txtnc.Text))
        ' Only 0 to 3 are accepted. Out-of-range input such as 7 or -1 becomes 1, while empty or
        ' non-numeric text yields 0 and is kept.
        If datacomp_options.numeric_compare < 0 Or datacomp_options.numeric_compare > 3 Then
            datacomp_options.numeric_compare = 1
        End If

        datacomp_options.gen_updates = chkgenupd.Checked
        datacomp_options.gen_inserts = chkgeninsert.Checked
        datacomp_options.gen_deletes = chkgendel.Checked
        datacomp_options.gen_updates_as_delete_insert = chkgenupddelinsert.Checked
        datacomp_options.show_script_file = cmbshowscript.SelectedIndex

        ' Excel Comparison report options
        datacomp_options.xl_rpt_write = chkxlwrite.Checked
        datacomp_options.xl_rpt_filename = txtxlfile.Text
        datacomp_options.xl_rpt_file_format = cmbxlformat.Text
        datacomp_options.xl_rpt_sheetname = txtxlsheet.Text
        datacomp_options.xl_rpt_onlydiff = chkxldiff.Checked

        check_databases()
        Exit Sub
err_set_options:
        err_msg_simple("set_options", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Restores the controls from datacomp_options. setting_up is held True while the controls are
    ''' being changed and set back to False at the end.
    ''' </summary>
    Private Sub load_options(ByRef fulloptions As Boolean)
        ' retrieves settings from datacomp_options and puts them in form controls
        Dim i As Short
        Dim Flag As Boolean

        On Error GoTo err_load_options

        setting_up = True

        If datacomp_options.comp_table(0) Then
            optcompfrom(0).Checked = True
        Else
            optcompfrom(1).Checked = True
        End If
        If datacomp_options.comp_table(1) Then
            optcompto(0).Checked = True
        Else
            optcompto(1).Checked = True
        End If

        For i = 0 To 1
            ' compare_source_is_table must be set before the grid routines run, because
            ' load_xgcols and set_grid_caption branch on it.
            compare_source_is_table(i) = datacomp_options.comp_table(i)
            Flag = False
            If datacomp_options.comp_table(i) Then
                txttable(i).Text = datacomp_options.table(i)
                txtquery(i).Text = ""
                ' Flag is True only when the chosen source has text. Without it, the database,
                ' grids and keys for that side are not restored and the key box is cleared.
                If txttable(i).Text <> "" Then Flag = True
                txtfilter(i).Text = datacomp_options.whereclause(i)
            Else
                txttable(i).Text = ""
                txtquery(i).Text = datacomp_options.query(i)
                If txtquery(i).Text <> "" Then Flag = True
            End If
            If Flag Then
                txtpk(i).Text = datacomp_options.pklist(i)
                db(i) = Databases.GetDBWithName(datacomp_options.dbname(i))
                cmbdbs(i).Text = datacomp_options.dbname(i)
                If Not db(i) Is Nothing Then
                    db(i).Name = datacomp_options.dbname(i)
                    ' set whether column is in sort order and retrieve primary keys
                    set_column_grid(i, datacomp_options.cols(i))
                    set_pks_in_column_grid(i, datacomp_options.pklist(i))
                    If datacomp_options.cols(i) = "" Then load_xgcols(i)
                    ' Only table sources with no saved key list ask get_pk_for_table for keys.
                    ' Query sources keep whatever key list was saved.
                    If datacomp_options.comp_table(i) And (datacomp_options.pklist(i) = "") Then
                        get_pk_for_table(i, True)
                    End If
                End If
            Else
                txtpk(i).Text = ""
            End If
        Next

        ' The separate-files option is enabled only when gen_sql_flag is above 0. gen_sql_flag
        ' also indexes optgen, so it must be a valid button index.
        chksep.Enabled = (datacomp_options.gen_sql_flag > 0)
        set_sep_enab()
        txtgenfile(0).Text = datacomp_options.gen_filename(0)
        txtgensep_0.Text = datacomp_options.gen_filename(1)
        txtgensep_1.Text = datacomp_options.gen_filename(2)
        txtgensep_2.Text = datacomp_options.gen_filename(3)
        chksep.Checked = datacomp_options.gen_sepfiles
        chkseponly.Checked = datacomp_options.gen_sepfiles_only
        optgen(datacomp_options.gen_sql_flag).Checked = True
        gen_sql_flag = datacomp_options.gen_sql_flag

        chkshowdiff.CheckState = CType(IIf(datacomp_options.showdiff, 1, 0), CheckState)
        chkblobs.CheckState = CType(IIf(datacomp_options.compare_blobs, 1, 0), CheckState)
        chkrep.CheckState = CType(IIf(datacomp_options.do_report, 1, 0), CheckState)
        txtgenfile(1).Text = datacomp_options.report_filename
        ' This is the reverse of the mapping in set_options: a stored matchcase of True leaves the
        ' box unchecked.
        chkcase.CheckState = CType(IIf(datacomp_options.matchcase, 0, 1), CheckState)
        txtdiff.Text = datacomp_options.maxdiffs
        chknulls.CheckState = CType(IIf(datacomp_options.matchnulls, 1, 0), CheckState)
        chkscriptappend.CheckState = set_check(datacomp_options.appendmode)
        chkrshow.CheckState = CType(IIf(datacomp_options.report_show, 1, 0), CheckState)
        If regtype <> "X" Then datacomp_options.maxrows = 100
        txtrows.Text = datacomp_options.maxrows
        chktwopass.Checked = datacomp_options.twopass
        txttwopassd.Text = datacomp_options.twopass_delay
        chk2parm.Checked = datacomp_options.twopass_use_parameterized_query
        chkgendiff.Checked = datacomp_options.gen_diff
        txtdifffile.Text = datacomp_options.diff_file
        chktstamp.Checked = datacomp_options.ignore_diff_in_tstamp_scale
        txtorder0.Text = datacomp_options.orderby_mask(0)
        txtorder1.Text = datacomp_options.orderby_mask(1)
        txtnc.Text = CStr(datacomp_options.numeric_compare)
        chkgenupd.Checked = datacomp_options.gen_updates
        chkgeninsert.Checked = datacomp_options.gen_inserts
        chkgendel.Checked = datacomp_options.gen_deletes
        chkgenupddelinsert.Checked = datacomp_options.gen_updates_as_delete_insert
        cmbshowscript.SelectedIndex = datacomp_options.show_script_file
        ' Runs after both grids are populated, so it can compare rows at the same position in
        ' each.
        set_xgcols_style()

        ' Excel Comparison report options
        chkxlwrite.Checked = datacomp_options.xl_rpt_write
        txtxlfile.Text = datacomp_options.xl_rpt_filename
        cmbxlformat.Text = datacomp_options.xl_rpt_file_format
        txtxlsheet.Text = datacomp_options.xl_rpt_sheetname
        chkxldiff.Checked = datacomp_options.xl_rpt_onlydiff

        setting_up = False
        Exit Sub
err_load_options:
        err_msg_simple("load_options", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Sets cell 0 True on each row of grid index whose name exactly matches a key in pklist, and
    ''' False on every other row. For example, "ID,REGION" marks rows ID and REGION. Names are
    ''' unformatted first so they compare like the stored grid names.
    ''' </summary>
    Private Sub set_pks_in_column_grid(ByRef index As Short, ByRef pklist As String)
        ' initialize pk column in results grids
        Dim i As Short
        Dim k As Integer
        Try
            ' Reuses the shared words array, here limited to 50 entries, replacing whatever
            ' set_column_grid left in it.
            words_count = splitup_line_simple(pklist, ",", 50, words, True, False, True, False, "", False, False, False)
            For i = 1 To words_count
                words(i) = unformat_col_name(db(index), words(i))
            Next
            For i = 0 To xgCols(index).DataRows.Count - 1
                For k = 1 To words_count
                    If xgCols(index).DataRows(i).Cells(2).Value = words(k) Then
                        xgCols(index).DataRows(i).Cells(0).Value = True
                        ' The jump skips the reset to False below, so a matched row stays marked.
                        GoTo next_row
                    End If
                Next
                xgCols(index).DataRows(i).Cells(0).Value = False
next_row:
            Next
        Catch ex As Exception
            err_msg_simple("dbadatacomp > set_pks_in_column_grid: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' For each top-grid row whose bottom-grid row at the same position has an empty name, the top
    ''' row's sort flag in cell 1 is cleared. Top rows beyond the bottom grid's count are left as
    ''' they are.
    ''' </summary>
    Private Sub set_xgcols_style()
        'sets column flags after grids are populated, checked or unchecked
        Dim addfilter As Boolean
        Dim i As Short

        Try
            For i = 0 To xgCols(0).DataRows.Count - 1
                addfilter = True
                If i > xgCols(0).DataRows.Count - 1 Then addfilter = False
                If i <= xgCols(1).DataRows.Count - 1 Then
                    If xgCols(1).DataRows(i).Cells(2).Value = "" Then
                        ' Column is not checked - do not compare
                        xgCols(0).DataRows(i).Cells(1).Value = False
                    End If
                End If
                If xgCols(0).DataRows(i).Cells(1).Value = False Then
                    addfilter = False
                End If
            Next
        Catch ex As Exception
            err_msg_simple("dbadatacomp > set_xgcols_style: ", ex.Message, "")
        End Try
    End Sub
#End Region
#End Region

End Class
