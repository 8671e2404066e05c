' Reads the first rows of a delimited source file or the bounds of an Excel sheet, and builds the
' source-column arrays that fill the xgSource grid mapping source columns to target rows.
' load_xgsource_fromfile sizes source_data, source_headings, source_coltype and source_nulls to
' the widest line read, and then calls load_xgsource_headings. That routine copies headings into
' grid rows whose Tag holds a column number set by load_xgsource_grid. load_xgsource_grid rebuilds
' those rows from mapping_info or default "<n>" references, saves the mapping and reloads the
' target grid. Text box and checkbox handlers copy values into load_options and set the
' something_changed or redo_source_data flags; query changes also go through reset_source. Row
' buttons keep the hidden column 4 target index in order, and selecting a row in xgTab moves
' xgSource to the row at the same index.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.Office.Interop
Partial Friend Class dbaload
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Reads lines only until the starting data row. The lines before it supply headings, and the
	''' starting row itself fills source_data as the single sample row. delim is ByRef, so a blank
	''' value given by the caller is replaced with a comma.
	''' </summary>
	Private Sub load_xgsource_fromfile(ByVal fname As String, ByRef delim As String, ByRef sdelim As String, ByRef colheadings As Boolean)
		
		On Error GoTo get_csvdata_err
		
		Dim row As Integer
		Dim text_row As String = ""
		Dim source_file As StreamReader = Nothing
		Dim ss As Short
		Dim srow As Integer
		
		If delim = "" Then delim = ","
		' An empty name exits before num_source_cols is cleared, so the earlier column count and
		' arrays stay as they were.
		If fname = "" Then GoTo get_csvdata_exit
        num_source_cols = 0
        ' Val gives 0 for blank or non-numeric text, and the next line lifts that to 1.
        srow = Val(txtsrow.Text)
		If srow < 1 Then srow = 1
		If srow = 1 And colheadings Then
			srow = 2
		End If

        fname = DLGetFile(fname, "")
		' The name from DLGetFile replaces fname. An empty result returns straight away, and no
		' reader is open yet.
		If fname = "" Then Exit Sub
		If Not fileexists(fname, True) Then GoTo get_csvdata_exit
		
		source_file = New StreamReader(fname)
        
		row = 0 'first row will be 1
		
		Do While source_file.EndOfStream = False
			
			text_row = source_file.ReadLine
			
			' Trimming is driven by the stored load_options delimiter, not the delim argument.
			' When that is a space, leading and trailing blanks would otherwise split into empty
			' fields.
			If load_delim_decode(load_options.delim) = " " Then text_row = Trim(text_row)

            ' Fields go into the shared words array, capped at 1000. The loop below reads from
            ' index 1.
            words_count = splitup_line_simple(text_row, load_delim_decode(delim), 1000, words, False, False, False, False, sdelim, False, False, False)

            'size our arrays and set num_sources
            If words_count > num_source_cols Then num_source_cols = words_count

            ' The arrays grow to the widest line seen so far, and Preserve keeps headings already
            ' stored. source_nulls is reallocated without Preserve on each line; the loop below
            ' sets it again for the columns it visits.
            source_data_size = num_source_cols
            ReDim Preserve source_data(source_data_size)
            ReDim Preserve source_headings(source_data_size)
            ReDim Preserve source_coltype(source_data_size)
            ReDim source_nulls(source_data_size)

            row = row + 1
			
			' A line shorter than the widest one is widened to the full column count when words is
			' long enough. For example, after a 5-field heading line, a 3-field data line still
			' loops over 5 columns, and columns 4 and 5 take whatever words holds after the split.
			If words_count < source_data_size Then
				If source_data_size > words.Length Then
					'dont change words_count
				Else
					words_count = source_data_size
				End If
			End If


            For ss = 1 To words_count
                ' Strips the string delimiter stored in load_options, not the sdelim argument,
                ' from each field.
                words(ss) = removechar(words(ss), load_options.sdelim, False)

                If row = 1 Then 'we have a header record
                    If colheadings Then
                        source_headings(ss) = words(ss) 'assume first row is headings
                    Else
                        source_headings(ss) = "Field" & ss 'constuct our own headings
                    End If
                End If

                If row >= srow Then 'only look at the data after starting row, maybe offset by 1
                    source_data(ss) = words(ss)
                End If
                ' Column type is blanked and nullable set on every line read, so only the defaults
                ' reach the grid.
                source_coltype(ss) = ""
                source_nulls(ss) = True
			Next ss

            ' Leaving at the starting row means any rows after it in the file are never read here.
            If row >= srow Then Exit Do

        Loop

        'text column no longer needed
        xgSource.Columns(1).Visible = False

        'load the headings column
        load_xgsource_headings()


' Both the normal path and the error path end here, so the reader is closed either way. Resume
' Next keeps a failing Close from re-entering the handler.
get_csvdata_exit:
		On Error Resume Next
		If Not source_file Is Nothing Then source_file.Close()
		Exit Sub

' Reports the error and then routes through the exit label so that the file is released.
get_csvdata_err:
        Dim msg As String = "load_fromfile"
		err_msg_simple(msg, Err.Description, "")
		GoTo get_csvdata_exit
	End Sub
	
	''' <summary>
	''' numrows is the number of valid source columns: a row whose "&lt;n&gt;" reference falls
	''' outside 1..numrows is left blank. loading_grid stays True for the whole fill and is cleared
	''' on both the normal and the error path.
	''' </summary>
	Private Sub load_xgsource_grid(ByVal numrows As Short, Optional ByVal resetmapping As Boolean = False)

        On Error GoTo load_sgsource_grid_err
        Dim i As Integer

        'we are reloading data so clear all old data out of grid
        xgSource.DataRows.Clear()

        Dim srcrow As Xceed.Grid.DataRow
        Dim cbcoldef As Integer

        ' For example, with numrows 3 and 5 rows in xgTab when not creating a table, 5 rows are
        ' built. Rows 4 and 5 get "<4>" and "<5>", which exceed numrows, so they show empty cells
        ' and an empty Tag.
        Dim rows_needed As Integer = numrows
        'if we are creatiing an new table we have just one row
        'if not make sure we have enough to cover our target table
        If Not chkcreate.Checked AndAlso rows_needed < xgTab.DataRows.Count Then rows_needed = xgTab.DataRows.Count
        'row template is  a composite grid
        srcrow = New Xceed.Grid.DataRow(New NumberedRowSelector(i))
        ' i is still 0 here, so the template's selector is built with 0 and each added row copies
        ' this template.
        xgSource.DataRowTemplate = srcrow

        loading_grid = True
        For i = 0 To rows_needed - 1
            srcrow = xgSource.DataRows.AddNew()
            ' mapping_info is read 1-based, while grid rows are 0-based, hence the i + 1.
            If i < mapping_items Then 'we have stored mapping info
                srcrow.Cells(2).Value = mapping_info(i + 1) 'source column (offset) ... keep this
            Else 'no mapping store, pick our own sources
                srcrow.Cells(2).Value = "<" & i + 1 & ">"
            End If

            cbcoldef = 0
            ' The reference is read back from the grid so that stored and default values are
            ' parsed the same way.
            Dim srccol As String = xgSource.DataRows(i).Cells(2).Value
            ' A value such as "<12>" gives "12" and then 12. Any other text, such as a plain
            ' column name, leaves cbcoldef at 0 and the row blank.
            If VB.Left(srccol, 1) = "<" And VB.Right(srccol, 1) = ">" Then
                srccol = Mid(srccol, 2, Len(srccol) - 2)
                If IsNumeric(srccol) Then
                    cbcoldef = Val(srccol)

                End If
            End If

            If cbcoldef < 1 Or cbcoldef > numrows Then
                srcrow.Cells(0).Value = ""
                srcrow.Cells(1).Value = ""
                srcrow.Tag = ""
            Else
                ' Tag keeps the source column number, which load_xgsource_headings later uses to
                ' refresh the heading text.
                srcrow.Cells(0).Value = source_headings(cbcoldef) 'value of selected row (1)header at top of table column
                srcrow.Cells(1).Value = source_coltype(cbcoldef) ' & forward types

                srcrow.Cells(5).Value = source_nulls(cbcoldef) 'val is nullable
                srcrow.Tag = cbcoldef.ToString 'column number
            End If

            ' Column 4 holds the target position (0-based). The insert button shifts these values
            ' to keep the order.
            srcrow.Cells(4).Value = i 'target (offset) ....hidden column .... this is our mapping key
            

            srcrow.EndEdit()

            srcrow = Nothing

        Next
        trSource.Text = "Columns in Source Table"

        'for our common save routine we need to put info in this array from the grid cells
        save_mapping_info()
        xg_set_rowselector_width(xgSource)
        resize_grid_xg(xgSource, 1.4)

        load_xgtarget_grid()

        loading_grid = False
        Exit Sub
load_sgsource_grid_err:
        Dim msg As String = "load_sgsource_grid"
        err_msg_simple(msg, Err.Description, "")
        loading_grid = False
	End Sub
	
	Private Sub load_xgsource_headings()
		
		'this routine will load the source column headings into the xgsource column from the headings array....called when new data loaded and
		'maybe when column is changed in combobox?!
		'this is the first column in xg...the column index does not change

        Try

            Dim row As Short
            Dim cbcoldef As Integer

            ' Rows whose Tag is empty or non-numeric give 0 and are skipped. So are rows pointing
            ' past source_data_size, such as rows added by the insert button.
            For row = 0 To xgSource.DataRows.Count - 1
                cbcoldef = Val(xgSource.DataRows(row).Tag) 'header col (1)
                If cbcoldef > 0 And cbcoldef <= source_data_size Then
                    xgSource.DataRows(row).Cells(0).Value = source_headings(cbcoldef) 'value of selected row (1)header at top of table column
                End If
            Next row
            resize_grid_xg(xgSource, 1.4)

        Catch ex As Exception
            err_msg_simple("dbaload > load_xgsource_headings: ", ex.Message, "")
        End Try
	End Sub
	
	Private Sub txtecellc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtecellc.TextChanged
		Try
		
            ' Val is compared, so text such as "12x" counts as 12. End-cell edits only set
            ' something_changed; the start-cell handlers below set redo_source_data instead.
            If load_options.xl_end_col <> Val(txtecellc.Text) Then
                load_options.xl_end_col = Val(txtecellc.Text)
                something_changed = True
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > txtecellc_TextChanged: ", ex.Message, "")
        End Try
	End Sub
	
	Private Sub txtecellr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtecellr.TextChanged
		Try
		
			If load_options.xl_end_row <> Val(txtecellr.Text) Then
                load_options.xl_end_row = Val(txtecellr.Text)
                something_changed = True
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > txtecellr_TextChanged: ", ex.Message, "")
        End Try
	End Sub
	
	Private Sub txtmaxrows_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmaxrows.TextChanged
		
		set_warning()
		
	End Sub
	
	Private Sub txtquery_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtquery.Leave

        Try

            ' The TextChanged handler has usually stored the same text already, so on Leave this
            ' normally finds no difference and does nothing.
            If load_options.querytext <> txtquery.Text Then
                load_options.querytext = txtquery.Text
                reset_source()
            End If

        Catch ex As Exception
            err_msg_simple("dbaload > txtquery_Leave: ", ex.Message, "")
        End Try
    End Sub

    Private Sub txtscellc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtscellc.TextChanged
        Try

            If load_options.xl_start_col <> Val(txtscellc.Text) Then
                load_options.xl_start_col = Val(txtscellc.Text)
                redo_source_data = True
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > txtscellc_TextChanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub txtscellr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtscellr.TextChanged
        Try

            If load_options.xl_start_row <> Val(txtscellr.Text) Then
                load_options.xl_start_row = Val(txtscellr.Text)
                redo_source_data = True
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > txtscellr_TextChanged: ", ex.Message, "")
        End Try

    End Sub

    Private Sub txtsdelim_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsdelim.TextChanged
        Try

            ' A change to the string delimiter affects both parsing and the saved settings, so
            ' both flags are raised.
            If load_options.sdelim <> txtsdelim.Text Then
                load_options.sdelim = txtsdelim.Text
                redo_source_data = True
                something_changed = True
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > txtsdelim_TextChanged: ", ex.Message, "")
        End Try

    End Sub

    Private Sub reset_source()

        'they changed our source so all the columns have to be reconstituted
        'unless the table already exists
        Try

            ' The mapping is saved first so the current grid state is kept. Target rows are
            ' cleared only when a new table is being created, since an existing table's columns
            ' stay valid.
            save_mapping_info()
            something_changed = True
            If chkcreate.Checked Then reset_target()

        Catch ex As Exception
            err_msg_simple("dbaload > reset_source: ", ex.Message, "")
        End Try

    End Sub

    Private Sub reset_target()
        xgTab.DataRows.Clear()
    End Sub

    Private Sub txtsrow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsrow.TextChanged

        redo_source_data = True
        set_warning()

    End Sub
	
	Private Sub txtquery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtquery.TextChanged
        Try


            If load_options.querytext <> txtquery.Text Then
                load_options.querytext = txtquery.Text
                reset_source()
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > txtquery_TextChanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub _comsel_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comsel_1.Click
        comselClick(1)
    End Sub
	
	Private Sub _comabove_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comabove_0.Click
		
		'add a row to the grid
		
		On Error GoTo comabove_err
		
		Dim srcrow As Xceed.Grid.DataRow
		
		mapping_changed = True
		
		' With an empty grid a single row is added with target 0, and no shifting is needed.
		If xgSource.DataRows.Count < 1 Then 'add one at the end
			
			srcrow = xgSource.DataRows.AddNew
            srcrow.EndEdit()
			
			srcrow.Cells(4).Value = 0 'target
			
			Exit Sub
		End If
		
		' A text row has no target value to insert before, so nothing is done.
		If TypeOf xgSource.CurrentRow Is Xceed.Grid.TextRow Then Exit Sub
		
		Dim cur_row As Xceed.Grid.DataRow = xgSource.CurrentRow
		
		Dim cur_index As Integer = xgSource.DataRows.IndexOf(cur_row)
		Dim cut_row_cols As Integer = cur_row.Cells(4).Value
		
		Dim u As Short
		
		' Every row whose target is at or after the current one moves down by one position, which
		' frees the current position for the new row.
		For u = 0 To xgSource.DataRows.Count - 1
			
			If xgSource.DataRows(u).Cells(4).Value >= cut_row_cols Then
				xgSource.DataRows(u).Cells(4).Value = xgSource.DataRows(u).Cells(4).Value + 1
			End If
			
		Next u
		
		' The new row is appended at the end with the freed target and then moved up. For example,
		' with 5 rows and the current row at index 1, the count becomes 6 and the row moves up 6 -
		' 1 - 1 = 4 times to land at index 1.
		srcrow = xgSource.DataRows.AddNew
		
		srcrow.EndEdit()
		
		srcrow.Cells(4).Value = cut_row_cols
		
		'make the new row the current row to avoid errors in getting target links
		xgSource.CurrentRow = srcrow
		
		'have to move up so many times to get in the right place
		For u = 1 To xgSource.DataRows.Count - cur_index - 1
			xg_moveupdown(xgSource, True)
		Next u
		
        set_source_msg()
        Exit Sub
comabove_err: 
        Dim comment As String = "comabove"
        err_msg_simple(comment, Err.Description, "")
    End Sub
	
	Private Sub _comabove_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comabove_2.Click
        'delete a row
        Try


            ' Only the current data row is removed. Column 4 targets of the remaining rows are
            ' left as they are.
            If xgSource.DataRows.Count < 1 Then Exit Sub
            If xgSource.CurrentRow Is Nothing Then Exit Sub
            If Not TypeOf xgSource.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub 'text row selected look up or down for a data row
            xgSource.DataRows.Remove(xgSource.CurrentRow)
            set_source_msg()
        Catch ex As Exception
            err_msg_simple("dbaload > _comabove_2_Click: ", ex.Message, "")
        End Try

    End Sub

	
	Private Sub _comsel_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comsel_0.Click
		comselClick(0)
	End Sub
	
	Private Sub _comselfile_0_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comselfile_0.Click
		comselfile_click(0)
	End Sub
	
	Private Sub _comselfile_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comselfile_1.Click
		comselfile_click(1)
	End Sub
	
	Private Sub _cmbfile_1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmbfile_1.TextChanged
		cmbfile_TextChanged(1)
	End Sub
	
	Private Sub _cmbfile_0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmbfile_0.TextChanged
		cmbfile_TextChanged(0)
	End Sub
	
	Private Sub _comview_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comview_1.Click
		comview_Click(1)
	End Sub
	
	Private Sub _comview_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comview_0.Click
		comview_Click(0)
	End Sub
	
	Private Sub _comload_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comload_1.Click
		
		' True and False pick the two load variants that comload_Click handles.
		comload_Click(True)
		
	End Sub
	
	Private Sub _comload_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comload_0.Click
		
		comload_Click(False)
		
	End Sub
	
	''' <summary>
	''' Sets the start cell to 1,1 and the end cell to the sheet's last used cell. The native path
	''' uses XlsIO Range.LastRow/LastColumn, with 0 raised to 1; the interop path uses the
	''' xlCellTypeLastCell special cell of the sheet matched by name.
	''' </summary>
	Private Sub cmbsheet_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbsheet.SelectedIndexChanged
		
		'xl sheet selected on xl screen
		Dim namebook As String
		Dim wksSHT As Microsoft.Office.Interop.Excel.Worksheet
        Dim source_sheet As Syncfusion.XlsIO.IWorksheet
        Dim last_row As Integer
        Dim last_col As Integer

        Try

            ToolStripStatusLabel1.Text = "Loading Worksheet"
            _comview_1.Enabled = True 'save datatable info
            xgSource.Columns(1).Visible = False
            reset_source()

            namebook = _cmbfile_1.Text

            If chkxlnative.Checked Then
                OpenNativeExcel()

                excelFile = excel_open_workbook(namebook, excelEngine.Excel, excelFile, errmsg, xa, ToolStripStatusLabel1, chkro.Checked)
                source_sheet = excel_open_sheet(excelFile, cmbsheet.Text, errmsg)
                ' Returning here leaves the status label showing "Loading Worksheet".
                If source_sheet Is Nothing Then Exit Sub

                last_row = source_sheet.Range.LastRow
                last_col = source_sheet.Range.LastColumn
                If last_row = 0 Then last_row = 1
                If last_col = 0 Then last_col = 1
                load_options.xl_start_row = 1
                load_options.xl_start_col = 1
                load_options.xl_end_row = last_row
                load_options.xl_end_col = last_col
            Else
                'lookup the sheet object
                CultureSet()
                Dim fileFilter As String = ""
                wksSHT = excel_open_file(namebook, fileFilter, xa, xw, False, False, chkro.Checked)
                ' errmsg is a shared field filled by the open routine. On failure the culture is
                ' restored before the early return, since the final reset after the Try is
                ' skipped.
                If errmsg <> "" Then
                    CultureReset()
                    If dbug Then mod_trace("cmbsheet", errmsg, "", "", "", "", "", "", "")
                    Exit Sub
                End If

                If Not xw Is Nothing Then
                    'lookup a work sheet by name
                    For Each wksSHT In xw.Sheets
                        ' The sheet name comparison is case-insensitive.
                        If StrComp(wksSHT.Name, cmbsheet.Text, CompareMethod.Text) = 0 Then
                            Exit For
                        End If
                    Next
                    If wksSHT Is Nothing Then Exit Sub

                    'use end cell
                    lastcell = wksSHT.Cells.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell) '  load into last cell for the active sheet 
                    load_options.xl_start_row = 1
                    load_options.xl_start_col = 1
                    load_options.xl_end_row = lastcell.row
                    load_options.xl_end_col = lastcell.column
                End If
            End If

            ' load_options already holds these values, so the TextChanged handlers fired by these
            ' assignments see no difference and raise no flags.
            txtscellr.Text = load_options.xl_start_row.ToString
            txtscellc.Text = load_options.xl_start_col.ToString
            txtecellr.Text = load_options.xl_end_row.ToString
            txtecellc.Text = load_options.xl_end_col.ToString 'End cell is set in sub above


            ToolStripStatusLabel1.Text = "Worksheet Loaded"
        Catch ex As Exception
            Dim msg As String = "dbaload > cmbsheet_SelectedIndexChanged_1: "
            err_msg_simple(msg, ex.Message, "")
        End Try


        ' Only the interop path changed the culture, so only that path restores it here.
        If Not chkxlnative.Checked Then CultureReset()

    End Sub
	
	Private Sub chkrowflag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkrowflag.CheckedChanged
		
		' Changing the row flag only marks the source data for reloading.
		redo_source_data = True
		
	End Sub
	
	Private Sub chkrowflag_xl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkrowflag_xl.CheckedChanged
		redo_source_data = True
	End Sub
	
	Private Sub _comssel_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comssel_0.Click
        Try

            ' Column 0 is the select checkbox of each target row, here set for all rows.
            For Each tabrow As Xceed.Grid.DataRow In xgTab.DataRows
                tabrow.Cells(0).Value = True
            Next tabrow
        Catch ex As Exception
            err_msg_simple("dabload > _comssel_0_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub _comssel_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comssel_1.Click
        Try

            For Each tabrow As Xceed.Grid.DataRow In xgTab.DataRows
                tabrow.Cells(0).Value = False
            Next tabrow
        Catch ex As Exception
            err_msg_simple("dabload > _comssel_1_Click: ", ex.Message, "")
        End Try

    End Sub

    Private Sub xgTab_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgTab.CurrentRowChanged

        'move the current row marker to our current source row in the source
        Dim r As Integer
        Dim sr As Xceed.Grid.DataRow

        Try

            If xgTab.CurrentRow Is Nothing Then Exit Sub
            If Not TypeOf xgTab.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub

            ' Source and target rows are matched by position, so the xgTab index is used directly
            ' as the xgSource index.
            r = xgTab.DataRows.IndexOf(xgTab.CurrentRow)
            'reset the row backgrounds
            For Each sr In xgTab.DataRows
                ' Clearing every row's color first leaves only the current row highlighted in
                ' light blue.
                sr.ResetBackColor()
            Next

            xgTab.CurrentRow.BackColor = Drawing.Color.LightBlue

            ' The bounds check covers the case where the target has more rows than the source
            ' grid.
            If r >= 0 And r < xgSource.DataRows.Count Then
                'currentrow will "select" it... however can be reset when source selected change
                'we need to add it to the selected rows
                xgSource.CurrentRow = xgSource.DataRows(r)
                xgSource.CurrentRow.BringIntoView()
            End If
            set_source_msg()
        Catch ex As Exception
            err_msg_simple("dabload > xgTab_CurrentRowChanged: ", ex.Message, "")
        End Try
        
    End Sub

End Class
