' Fills the two column grids on the load dialog: xgSource, which previews the source, and xgTab,
' which lists the target table's columns. A source table, query, delimited file or Excel sheet is
' read into the parallel arrays source_headings, source_data, source_coltype and source_nulls, and
' load_xgsource_headings or load_xgsource_grid then turn those arrays into grid rows. xgTab is
' filled in one of two ways. It comes from the existing table's column info, or, when a new table
' is being created, it is copied row by row from xgSource. The shared flags something_changed,
' redo_source_data and setting_up decide whether a reload happens at all. loading_table_list and
' loading_grid are raised while a combo or a grid is being refilled.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

imports Microsoft.Office.Interop.Excel

Imports Xceed.Grid
Imports Xceed.Grid.DataDisplay

Imports Syncfusion.XlsIO

Partial Friend Class dbaload
	Inherits System.Windows.Forms.Form

    Private Sub load_file_list_unused(ByRef cmb As ComboBox, ByRef loadlist() As String, ByRef t As String)

        Dim i As Short
        Dim n As Short

        Try
            loading_table_list = True

            n = UBound(loadlist)
            cmb.Items.Clear()
            For i = 0 To n
                If loadlist(i) <> "" Then
                    cmb.Items.Add(loadlist(i))
                End If
            Next
            cmb.Text = t
        Catch excep As Exception
            err_msg_simple("dbaload > load_file_list: ", excep.Message, "")
        End Try

        loading_table_list = False

    End Sub

    ''' <summary>
    ''' Refills the combo from a collection, skips empty entries, and then puts back the caller's
    ''' text even when that text is not in the list. The flag is cleared after the Try block, so it
    ''' is reset even when an exception has been reported.
    ''' </summary>
    Private Sub load_file_list(ByRef cmb As ComboBox, ByRef loadlist As Collection, ByRef t As String)

        Dim v As String

        Try
            loading_table_list = True

            cmb.Items.Clear()
            For Each v In loadlist
                If v <> "" Then
                    cmb.Items.Add(v)
                End If
            Next
            cmb.Text = t
        Catch excep As Exception
            err_msg_simple("dbaload > load_file_list: ", excep.Message, "")
        End Try

        loading_table_list = False

    End Sub

	''' <summary>
	''' Reloads the source preview for type T (table), F (delimited file), X (Excel sheet) or Q
	''' (query). It goes through the loader for that type, rebuilds one of the grids, and then
	''' clears the change flags.
	''' </summary>
	Private Sub load_xgsource(ByRef source_type As String, ByRef redo_source_grid As Boolean)
		
		Dim sourcetitle As String
		Dim no_source As Boolean

		On Error GoTo load_source_err
		
		' Because of the parentheses and precedence, redo_source_data overrides the other flags.
		' For example, something_changed=False with redo_source_data=True still reloads, but with
		' redo_source_data=False it exits.
		If (Not something_changed Or setting_up) And Not redo_source_data Then Exit Sub

		ToolStripStatusLabel1.Text = "Getting info on source data"
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		Select Case source_type
			Case "T"
				sourcetitle = "Table"
				If _cmbtable_1.Text = "" Then GoTo load_source_end
				load_xgsource_from_sql(source_db, "select * from " & _cmbtable_1.Text, True)
			Case "F"
				sourcetitle = "File"
				If _cmbfile_0.Text = "" Then GoTo load_source_end
				load_xgsource_fromfile(_cmbfile_0.Text, txtdelim.Text, txtsdelim.Text, chkrowflag.Checked)
			Case "X"
				sourcetitle = "Excel File"
				If _cmbfile_1.Text = "" Then GoTo load_source_end
				If cmbsheet.Text <> "" Then
					load_xgsource_from_excel(_cmbfile_1.Text, cmbsheet.Text, chkrowflag_xl.Checked, redo_source_grid)
				Else
					no_source = True
				End If
			Case "Q"
				sourcetitle = "Query"
				If txtquery.Text = "" Then GoTo load_source_end
				' Query sources are only run in preview mode. Otherwise the method leaves without
				' touching the grids or the flags.
				If Not load_options.preview_mode Then GoTo load_source_end
				load_xgsource_from_sql(source_db, txtquery.Text, False)
			Case Else
				sourcetitle = ""
		End Select

		trSource.Text = "Columns in Source " & sourcetitle

		' When the source grid is not being redone, only the target grid is refreshed from the
		' rows already in xgSource. An Excel source with no sheet chosen skips the regrid but
		' still runs source_setvalue_all.
		If redo_source_grid Then
			If Not no_source Then load_xgsource_grid(num_source_cols, False)
		Else
			load_xgtarget_grid()
		End If

		source_setvalue_all()

		' The flags are cleared only when the method reaches this point. An empty selection, or an
		' error, jumps past this, so the next call retries the load.
		something_changed = False
		redo_source_data = False

load_source_end: 
		ToolStripStatusLabel1.Text = ""
		Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
load_source_err: 
		err_msg_simple("load_source", Err.Description, "")
		GoTo load_source_end
		
	End Sub
	
	''' <summary>
	''' Differs from load_xgsource in four ways: redo_source_data cannot force a reload, there is no
	''' error handler, the target grid is never refreshed, and the grid is rebuilt using the upper
	''' bound of source_headings as the column count.
	''' </summary>
	Private Sub load_xgsource_data(ByRef source_type As String, ByRef redo_source_grid As Boolean)
		
		Dim sourcetitle As String
		
		If Not something_changed Or setting_up Then Exit Sub
		
		ToolStripStatusLabel1.Text = "Getting info on source data"
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Select Case source_type
			Case "T"
				sourcetitle = "Table"
				If _cmbtable_1.Text = "" Then GoTo load_source_end
                load_xgsource_from_sql(source_db, "select * from " & _cmbtable_1.Text, True)
			Case "F"
				sourcetitle = "File"
				If _cmbfile_0.Text = "" Then GoTo load_source_end
                load_xgsource_fromfile(_cmbfile_0.Text, txtdelim.Text, txtsdelim.Text, chkrowflag.CheckState = 1)
			Case "X"
				sourcetitle = "Excel File"
				If _cmbfile_1.Text = "" Then GoTo load_source_end
				' With an empty sheet name nothing is read, so the regrid below uses whatever the
				' arrays hold from the last load.
				If cmbsheet.Text <> "" Then
                    load_xgsource_from_excel(_cmbfile_1.Text, cmbsheet.Text, chkrowflag_xl.CheckState = 1, redo_source_grid)
                End If
			Case "Q"
				sourcetitle = "Query"
                If txtquery.Text = "" Then GoTo load_source_end
                If Not load_options.preview_mode Then GoTo load_source_end
                load_xgsource_from_sql(source_db, txtquery.Text, False)
			Case Else
				sourcetitle = ""
		End Select
		
		trSource.Text = "Columns in Source " & sourcetitle
		
		If redo_source_grid Then load_xgsource_grid(CShort(UBound(source_headings)), False)
		
		source_setvalue_all()
		
		something_changed = False
		
load_source_end: 
		ToolStripStatusLabel1.Text = ""
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Reads one heading row and one sample data row from an Excel sheet. It uses either Excel
	''' interop (the native box unchecked) or the XlsIO engine, and CultureSet/CultureReset bracket
	''' only the interop path.
	''' </summary>
	Private Sub load_xgsource_from_excel(ByVal fname As String, ByRef sheetname As String, ByRef colheadings As Boolean, ByRef redo_source_grid As Boolean)

        Dim i As Integer
        Dim errtext As String = ""
        Dim exclapp As Microsoft.Office.Interop.Excel.Range
        Dim cell As IRange

        Dim readonly_file As Boolean

        Dim Sheet As IWorksheet = Nothing

        On Error GoTo load_excel_err

        If fname = "" Then Exit Sub

        ' The file name is resolved through DLGetFile first. Any error text stops the load before
        ' Excel is touched.
        fname = DLGetFile(fname, errtext)
        If errtext <> "" Then

            MsgBox(errtext)

            Exit Sub
        End If

        If chkxlnative.Checked = False Then
            CultureSet()
            xa = get_excel_application(errtext, False)
            If errtext <> "" Then
                MsgBox(errtext)
                GoTo load_excel_end
            End If
            errtext = excel_open_workbook(fname, xa, xw, readonly_file, chkro.Checked)
            If errtext <> "" Then
                MsgBox(errtext)
                GoTo load_excel_end
            End If

        Else

            OpenNativeExcel()
            excelFile = excel_open_workbook(fname, excelEngine.Excel, excelFile, errmsg, xa, ToolStripStatusLabel1, chkro.Checked)

            If errmsg <> "" Then
                MsgBox(errmsg)
                GoTo load_excel_end
            End If
            Sheet = excel_open_sheet(excelFile, sheetname, errmsg)
        End If

        If chkxlnative.Checked Then
            If Sheet Is Nothing Then GoTo sheet_not_found
        Else

            ' The match on the sheet name ignores case. If no sheet matches, the loop leaves xs on
            ' the last sheet, so the next line clears it so that sheet_not_found is reached.
            For Each xs In xw.Sheets
                If StrComp(xs.Name, sheetname, vbTextCompare) = 0 Then
                    Exit For
                End If
            Next
            If xs IsNot Nothing AndAlso StrComp(xs.Name, sheetname, vbTextCompare) <> 0 Then xs = Nothing
            If xs Is Nothing Then GoTo sheet_not_found

            lastcell = xs.Cells.SpecialCells(XlCellType.xlCellTypeLastCell)

        End If

        ' Sets the xl_start/end row and column in load_options for whichever of xs or Sheet is in
        ' use. Everything below indexes cells with those bounds.
        excel_check_startend_rowcol(load_options, xs, Sheet)

        source_data_size = load_options.xl_end_col
        num_source_cols = source_data_size

        ' The arrays are sized by the last column and indexed by the sheet column number itself.
        ' This means entries below xl_start_col are left empty.
        ReDim source_data(source_data_size)
        ReDim source_headings(source_data_size)
        ReDim source_coltype(source_data_size)
        ReDim source_nulls(source_data_size)

        ' Picks the sample row relative to the data start. For example, if txtsrow is "1",
        ' headings are on and xl_start_row is 3, then i becomes 2 and then 2+3-1=4, the row below
        ' the headings. Without headings it would be 3. Non-numeric text gives 0, which is raised
        ' to 1, and the result is capped at xl_end_row.
        i = Val(txtsrow.Text)
        If i < 1 Then i = 1
        If colheadings And i = 1 Then i = 2
        i = i + load_options.xl_start_row - 1
        If i > load_options.xl_end_row Then i = load_options.xl_end_row

        Dim x As Integer
        For x = load_options.xl_start_col To load_options.xl_end_col

            ' Headings default to FieldN and are replaced by the cell's displayed text only when
            ' the heading cell has a value. The result is then passed through clean_text4.
            source_headings(x) = "Field" & x

            If colheadings Then

                If chkxlnative.Checked Then

                    cell = Sheet.Range(load_options.xl_start_row, x)

                    If Not IsDBNull(cell.Value) And Not cell.Value Is Nothing Then

                        source_headings(x) = cell.DisplayText

                    End If

                Else
                    exclapp = xs.Cells(load_options.xl_start_row, x)
                    If Not IsDbNull(exclapp.Value()) And Not exclapp.Value() Is Nothing Then
                        source_headings(x) = exclapp.Text
                    End If

                End If
                source_headings(x) = clean_text4(source_headings(x))

            End If

            If chkxlnative.Checked Then

                cell = Sheet.Range(i, x)
                If Not IsDBNull(cell.Value) And Not cell.Value Is Nothing Then

                    source_data(x) = cell.DisplayText

                End If

            Else

                exclapp = xs.Cells(i, x)
                If Not IsDbNull(exclapp.Value()) And Not exclapp.Value() Is Nothing Then
                    source_data(x) = exclapp.Text
                End If

            End If



            ' A sheet carries no column types or nullability, so the type is left blank and every
            ' column is marked nullable.
            source_coltype(x) = ""
            source_nulls(x) = True

        Next

        ' Hides the second source-grid column, which the SQL loader makes visible.
        ' load_xgtarget_grid copies that column into the target's Type cell.
        xgSource.Columns(1).Visible = False

        load_xgsource_headings()

load_excel_end:


        If chkxlnative.Checked = False Then
            CultureReset()
        End If

        Exit Sub

load_excel_err:

        err_msg_simple("load_excel", Err.Description, "")
        GoTo load_excel_end
        Resume Next

sheet_not_found:
        MsgBox("Unable to find Excel Worksheet " & sheetname)

        GoTo load_excel_end

    End Sub

    'shouldnt have redo_source_grid here, and load_xgsource_data shouldnt either
    'redo_source_grid CAN occur when loading from structure
    'so does S (load_xg_source_Sql)option in load dialog
    'this results in load from sql being
    ' setup load
    ' possibly reload Source Grid
    ' query
    ' reset source Grid so column all visible
    ' then load table layout
    ' this gets two redos of the table, for queries without col headings messes up the grid
    Private Sub load_xgsource_from_sql(ByRef db As AQTdatabase, ByRef sql As String, ByRef is_table As Boolean)

        ' The loop below fills slots 1 to query_results_cols, leaving slot 0 of each array unused.
        Dim i As Integer

        Dim colinfo As aqtdbinterface.aqtcolinfo
        'should use the column info array, can now return this here
        Dim colinfo_array As Collection = Nothing

        On Error GoTo load_source_error

        ' Nothing is loaded when column loading is suppressed, when there is no database, or when
        ' the SQL is empty. The arrays keep their previous contents.
        If do_not_load_tab_cols Then Exit Sub
        If db Is Nothing Then Exit Sub
        If sql = "" Then Exit Sub

        ToolStripStatusLabel1.Text = "Getting information for " & IIf(is_table, "table", "query")

        trSource.Text = "Columns in Source " & IIf(is_table, "table", "query")

        ' The column descriptions come back in colinfo_array. The results are then read from
        ' query_results, query_results_cols and query_results_rows. A non-empty errmsg afterwards
        ' is treated as failure, and the message depends on whether a table or a query was asked
        ' for.
        disp_colinfo_array_new(db, sql, ToolStripStatusLabel1, comabort, True, "", "", "", colinfo_array, Nothing, 1, "")
        If errmsg <> "" Then GoTo no_results

        source_data_size = query_results_cols
        num_source_cols = query_results_cols
        ' A zero-column result leaves silently, without resizing the arrays or showing a warning.
        If source_data_size = 0 Then Exit Sub

        ReDim source_data(source_data_size)
        ReDim source_headings(source_data_size)
        ReDim source_coltype(source_data_size)
        ReDim source_nulls(source_data_size)

        For i = 1 To query_results_cols

            colinfo = colinfo_array.Item(i)
            source_headings(i) = colinfo.colname

            If query_results_rows > 0 Then
                ' The first result row serves as the sample value. An empty result gives blank
                ' samples, and the warning below is still shown after the arrays are filled.
                source_data(i) = query_results(1, i)
            Else
                source_data(i) = ""
            End If
            ' The driver's type code is mapped through col_type for the database group and then
            ' formatted with precision and scale. Nullable is true only when colnulls equals 1.
            source_coltype(i) = format_col_type(col_type(db.db_group, colinfo.coltype, False), colinfo.colprec, colinfo.colscale)
            source_nulls(i) = (colinfo.colnulls = 1)

        Next

        If query_results_rows = 0 Then

            If is_table Then
                MsgBox("Warning: source table is empty")
            Else
                MsgBox("Warning: query produces no rows")
            End If

        End If

        xgSource.Columns(1).Visible = True


load_source_end:
        ToolStripStatusLabel1.Text = ""
        Exit Sub

load_source_error:
        err_msg_simple("load_xgsource", Err.Description, "")
        GoTo load_source_end

no_results:
        If is_table Then
            MsgBox("Unable to get check source data" & vbCrLf & errmsg)
        Else
            MsgBox("Note: query text is not valid" & vbCrLf & errmsg)
        End If

        GoTo load_source_end


    End Sub
	
	''' <summary>
	''' Fills the target grid from the named table's column info. When "create" is checked, the
	''' target is instead reset and rebuilt from the source grid.
	''' </summary>
	Private Sub load_xgtab(ByRef db As AQTDatabase, ByRef Tname As String)
		
		Dim s As String = ""
		
		Dim t As Short
		Dim d As String = ""
		
		Dim tabdot As String
		
		On Error GoTo load_tab_err
		
		tabdot = ""
		
		If do_not_load_tab_cols Then Exit Sub
		
		If chkcreate.Checked Then
			reset_target()
			load_xgtarget_grid()
			Exit Sub
		End If
		
		t = 0
		
		If Tname = "" Then Exit Sub
		
		' Splits the table name into parts for get_colinfo. get_colinfo returns an index into
		' tabinfo, where 0 means no column info was found, and doing_xgtab is raised only for that
		' call.
		split_tabname(db, Tname, tabdot, d, True, s, "")
		doing_xgtab = True
		t = get_colinfo(db, Tname, tabdot, d, s, "", "", ToolStripStatusLabel1, comabort, True, False, False, "load_sgtab", Nothing, False, "T", True, "")
		doing_xgtab = False
		If t = 0 Then Exit Sub
		
		If tabinfo(t).cols.Count = 0 Then Exit Sub
		
		setup_xgtab()
		
		loading_grid = True
		
		Dim csi As column_type
		' Adds one row per column in the order Include, Name, Type, Nulls, matching the layout in
		' setup_xgtab. Columns flagged autoval start excluded, and all other columns start
		' included.
		For Each csi In tabinfo(t).cols
			
			With xgTab
				Dim xgRow As DataRow = .DataRows.AddNew
				
				'add the row in
				
				If csi.autoval Then
					CType(xgRow, CellRow).Cells(0).Value = False
				Else
					CType(xgRow, CellRow).Cells(0).Value = True
				End If
				CType(xgRow, CellRow).Cells(1).Value = csi.Name
				CType(xgRow, CellRow).Cells(2).Value = csi.typefull
				CType(xgRow, CellRow).Cells(3).Value = csi.nulls
				CType(xgRow, CellRow).EndEdit()

			End With
		Next csi
		
		xg_set_rowselector_width(xgTab)
		resize_grid_xg(xgTab, 1.4)

		loading_grid = False

load_tab_end:


		Exit Sub
load_tab_err: 
		err_msg_simple("load_xgtab", Err.Description, "")
		' loading_grid is also cleared on the error path, so a failed load does not leave the grid
		' marked as loading.
		loading_grid = False
		GoTo load_tab_end
	End Sub
	
	''' <summary>
	''' Lays out xgTab with four columns (a boolean Include and three text columns) and sets column
	''' visibility according to the create box. It adds the caption row only when no TextRow header
	''' exists yet, so repeated calls do not stack captions.
	''' </summary>
	Public Sub setup_xgtab()
		
		Dim hdr_found As Boolean
		Dim xg_r As Xceed.Grid.Row
		
        grid_setup_xg(xgTab, True, True, "simple")
        grid_setcols_xg(xgTab, "Include, Name, Type, Nulls", "20,100,200", False, "b,s,s,s", "t,t,t,f", "f,t,t,f", True, "", False, "")
		
        xgTab.RowSelectorPane.Visible = True
		xgTab.SingleClickEdit = True
		xgtab_set_cols_visible(chkcreate.Checked)
		
        ColumnManagerRow1.Font = New System.Drawing.Font(ColumnManagerRow1.Font, System.Drawing.FontStyle.Regular)
		
		For	Each xg_r In xgTab.FixedHeaderRows 
			If TypeOf xg_r Is TextRow Then
				hdr_found = True
			End If
		Next xg_r
		If Not hdr_found Then
			add_header_row(xgTab, trTab, "Columns in Table being loaded")
		End If

		hdr_found = False
		
		' New data rows take a numbered row selector from this template.
		Dim template As New DataRow(New NumberedRowSelector)
		xgTab.DataRowTemplate = template
		
		
	End Sub
	
    ''' <summary>
    ''' Used only when creating a new table. It mirrors xgSource into xgTab one row per source
    ''' column, copying the name, the type and a Y/N nullability.
    ''' </summary>
    Private Sub load_xgtarget_grid()

        Dim j As Short

        Dim nms As Short
        Dim lastr As Short
        Dim lastsparec As Integer
        Dim lastsourcer As Integer

        Try


            If Not chkcreate.Checked Then Exit Sub
            ' The grid is set up again when it has no columns or holds more rows than the source.
            ' The loop below only ever adds rows.
            If xgTab.Columns.Count = 0 Or xgTab.DataRows.Count > xgSource.DataRows.Count() Then
                setup_xgtab()
            End If

            lastr = xgTab.DataRows.Count() - 1
            ' Adds rows until the counts match. For example, with 3 target rows and 5 source rows,
            ' lastr is 2 and rows 3 and 4 are added.
            For j = lastr + 1 To xgSource.DataRows.Count() - 1
                With xgTab

                    Dim xgRow = .DataRows.AddNew
                    CType(xgRow, Xceed.Grid.CellRow).Cells(0).Value = True
                    xgRow.EndEdit()

                End With
            Next


            lastsparec = xgTab.DataRows.Count() - 1
            lastsourcer = xgSource.DataRows.Count() - 1

            ' Copies only over the shorter of the two row ranges, so a larger target grid does not
            ' index past the source rows.
            nms = minL(lastsparec, lastsourcer)
            For j = 0 To nms

                CType(xgTab.DataRows(j), CellRow).Cells(1).Value = CType(xgSource.DataRows(j), CellRow).Cells(0).Value
                CType(xgTab.DataRows(j), CellRow).Cells(2).Value = CType(xgSource.DataRows(j), CellRow).Cells(1).Value
                ' File sources get a blank Nulls cell. Otherwise the source's sixth cell is read
                ' as a boolean and shown as Y or N.
                If load_options.source_isfile Then
                    CType(xgTab.DataRows(j), CellRow).Cells(3).Value = ""
                Else
                    CType(xgTab.DataRows(j), CellRow).Cells(3).Value = IIf(CBool(CType(xgSource.DataRows(j), CellRow).Cells(5).Value), "Y", "N")
                End If
            Next

            'all it needs to do is resize and set the select
            resize_grid_xg(xgTab, 1.4)
            xg_set_rowselector_width(xgTab)


        Catch excep As Exception
            err_msg_simple("dabload > load_xgtarget_grid(): ", excep.Message, "")
        End Try
    End Sub
	
End Class
