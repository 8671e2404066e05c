' Previews a load source in the dbadetail grid, and handles the load-spec menus and the option
' panels and controls of the loader form. comview_Click reads either a delimited text file line by
' line or a cell range of an Excel sheet into that grid. The sheet is read through Office interop
' or through a Syncfusion XlsIO engine that OpenNativeExcel creates and CloseNativeExcel disposes
' when the form closes. The form-level flags abort, something_changed, redo_source_data and
' mapping_changed link the handlers: one handler sets a flag and a later handler or the load loop
' acts on it. menopen and mensave round-trip load_options through its ToString and FromString
' text.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports Xceed.Grid
Imports Xceed.Grid.Printing
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports Syncfusion.XlsIO

Partial Friend Class dbaload
	Inherits System.Windows.Forms.Form
    
	
	''' <summary>
	''' index 0 previews a delimited text file and index 1 previews an Excel sheet. Every exit path
	''' goes through get_out, which clears abort, resets the run buttons, closes the reader and
	''' restores the culture.
	''' </summary>
	Private Sub comview_Click(ByVal index As Integer)
		
        Dim excelsheet As Excel.Worksheet = Nothing
        Dim excelsheet1 As Syncfusion.XlsIO.IWorksheet = Nothing
        ' Any runtime error jumps to err_handler, which makes the grid visible again and then runs
        ' the get_out cleanup.
        On Error GoTo err_handler
		Dim col As Xceed.Grid.Column
		Dim dtrow As Xceed.Grid.DataRow
		
        Dim m As Short
		Dim errmsg As String
		Dim lin As StreamReader
        Dim k As Integer
		Dim line As String
		Dim res_changed As Boolean
		Dim endfile As Boolean
		Dim rowsread As Long
        Dim numcol As Short
        Dim xl_native As Boolean = False
        Dim ee As System.Text.Encoding
        Dim xlcell As Excel.Range
        Dim filename As String
		Dim lcount As Integer
        Dim start_row As Integer
        Dim start_col As Integer
        Dim end_row As Integer
        Dim end_col As Integer
		Dim xg As Xceed.Grid.GridControl
		
		line = ""
		
		endfile = False
		rowsread = 0
		
		res_changed = False
		
        numcol = 0
        ' If set_options fails, return before the grid, the files or the run buttons are touched.
        If Not set_options(False) Then
            Exit Sub
        End If
        xg = My.Forms.dbadetail.xgDetail


        grid_setup_xg(xg, True, True, "simple")

        ' The grid stays hidden while rows are added. It is shown again after the load or in
        ' err_handler.
        xg.Visible = False

        xg.DataRows.Clear()
        ' Each new row uses a NumberedRowSelector, so the row selector pane shows row numbers.
        dtrow = New Xceed.Grid.DataRow(New NumberedRowSelector)
        xg.DataRowTemplate = dtrow

        xg.RowSelectorPane.Visible = True

        errmsg = ""

        filename = load_options.local_filename

        '.....open file
        If index = 1 Then
            If chkxlnative.Checked Then
                OpenNativeExcel()
                excelFile = excel_open_workbook(filename, excelEngine.Excel, excelFile, errmsg, _
                xa, ToolStripStatusLabel1, chkro.Checked)
                If errmsg <> "" Then GoTo show_error
                excelsheet1 = excel_open_sheet(excelFile, load_options.sheetname, errmsg)
            Else
                ' xl_native is set only on the interop path, so CultureReset in get_out runs only
                ' when CultureSet was called here.
                xl_native = True
                CultureSet()
                excelsheet = excel_open_file(filename, load_options.sheetname, _
                xa, xw, False, False, chkro.Checked)
            End If

            If errmsg <> "" Then GoTo show_error
            '.....end excel open file
        End If

        'set run buttons to stop.....
        SetRunButtons(True)

        lcount = 0

        If index = 0 Then
            'csv file
            ee = load_options.GetEncoding()
            If ee IsNot Nothing Then
                lin = New StreamReader(filename, ee)
            Else
                lin = New StreamReader(filename)
            End If

            'read in line....then either pass to load_ routines
            'or just read it in
            numparms = 0
            m = 0

            Do While Not endfile
                If lin.EndOfStream Then
                    Exit Do
                End If
                line = lin.ReadLine
                ' With a space delimiter the line is trimmed first, so leading or trailing blanks
                ' do not produce empty fields.
                If load_delim_decode(load_options.delim) = " " Then
                    line = Trim(line)
                End If

                ' words is read as 1-based below, from words(1) to words(words_count).
                words_count = splitup_line_simple(line, load_delim_decode(load_options.delim), 500, _
                    words, False, False, False, False, load_options.sdelim, False, False, False)
                lcount = lcount + 1

                ' Columns are added only as needed. For example, a first line of 3 fields creates
                ' Column 1 to Column 3, and a later line of 5 fields adds Column 4 and Column 5.
                ' Shorter lines leave their trailing cells empty.
                If words_count > numcol Then
                    For k = numcol + 1 To words_count
                        col = New Xceed.Grid.Column("Column " & k.ToString)
                        xg.Columns.Add(col)
                    Next k

                    numcol = words_count
                End If

                With xg.DataRows.AddNew()
                    For m = 1 To words_count
                        ' The string delimiter sdelim is stripped from each field before it is
                        ' stored.
                        words(m) = removechar(words(m), load_options.sdelim, False)

                        .Cells(m - 1).Value = words(m)
                    Next m

                    .EndEdit()  'end editing cell
                End With

                ' Every 10 rows the status text is updated and DoEvents lets the Abort button run
                ' and set abort, which is checked at the end of each row.
                If lcount Mod 10 = 0 Then
                    ToolStripStatusLabel1.Text = "Note: " & lcount & " rows loaded. Click on Abort to stop loading."
                    Application.DoEvents()
                End If

                ' Column widths are sized once, at row 100, from the rows loaded so far.
                ' res_changed then skips a second sizing after the loop. Shorter files are sized
                ' after the loop.
                If lcount = 100 Then
                    GridSetColWidth(xg, opt.maxwidth.value, False, -1)
                    res_changed = True
                End If

                If abort Then
                    Exit Do
                End If
            Loop
            lin.Close()
        Else
            'excel file load
            excel_check_startend_rowcol(load_options, excelsheet, excelsheet1)

            start_row = load_options.xl_start_row
            start_col = load_options.xl_start_col
            end_row = load_options.xl_end_row
            end_col = load_options.xl_end_col

            ' Only the columns are checked. If start_row is greater than end_row, the row loop
            ' below runs zero times and the grid stays empty.
            If start_col > end_col Then
                MsgBox("End cell less than start cell")
                GoTo get_out
            End If

            'create column headings
            For k = 1 To end_col - start_col + 1
                col = New Xceed.Grid.Column("Column " & k.ToString)
                xg.Columns.Add(col)
            Next k

            For k = start_row To end_row
                lcount = lcount + 1

                With xg.DataRows.AddNew()
                    'how do we know we've got a work-sheet??
                    For m = 0 To xg.Columns.Count - 1
                        ' Grid column m reads sheet column m + start_col, so with start_col 3 grid
                        ' column 0 reads sheet column 3. Both APIs use 1-based rows and columns.
                        ' Empty cells leave the grid cell unset, and the formatted text is stored,
                        ' not the raw value.
                        If load_options.xl_use_native Then
                            If excelsheet1.Range(k, m + 1 + start_col - 1).DisplayText _
                            IsNot Nothing Then
                                .Cells(m).Value = excelsheet1.Range(k, m + 1 + start_col - 1).DisplayText
                            End If
                        Else
                            xlcell = excelsheet.Cells(k, m + 1 + start_col - 1)
                            If xlcell.Value IsNot Nothing Then
                                .Cells(m).Value = xlcell.Text
                            End If
                        End If
                    Next m

                    .EndEdit()  'end editing cell
                End With

                If lcount Mod 10 = 0 Then
                    ToolStripStatusLabel1.Text = "Note: " & lcount & " rows loaded. Click on Abort to stop loading."
                    Application.DoEvents()
                End If

                If lcount = 100 Then
                    GridSetColWidth(xg, opt.maxwidth.value, False, -1)
                    res_changed = True
                End If

                If abort Then
                    Exit For
                End If
            Next k
            'xls scan complete
        End If

		' The row selector width is fitted once all row numbers are known.
		xg_set_rowselector_width(xg)
        ''adjust column width
        If Not res_changed Then
            GridSetColWidth(xg, opt.maxwidth.value, False, -1)
        End If

		xg.Visible = True
        ToolStripStatusLabel1.Text = ""

        ' The detail form's f, db and dbg are cleared and ec is hidden before the form is shown as
        ' a plain file viewer.
        My.Forms.dbadetail.f = Nothing
        My.Forms.dbadetail.db = Nothing
        My.Forms.dbadetail.dbg = Nothing
        My.Forms.dbadetail.ec.Visible = False

        With My.Forms.dbadetail.xgDetail
            .BorderStyle = System.Windows.Forms.BorderStyle.None

        End With
        My.Forms.dbadetail.ToolStripStatusLabel1.Text = ""
        My.Forms.dbadetail.Text = "View File " & load_options.local_filename
        My.Forms.dbadetail.button_id = ""

        ' The dialog is modal, so the get_out cleanup runs only after the user closes the viewer.
        My.Forms.dbadetail.ShowDialog(Me)

get_out:
		
		' abort is cleared so the next load is not stopped at once.
		abort = False
        SetRunButtons(False)

        ' lin is Nothing on the Excel path. On the text path it was already closed after the loop.
        If lin IsNot Nothing Then
            lin.Close()
        End If

        If xl_native Then
            CultureReset()
        End If
		Exit Sub
show_error:
        MsgBox(errmsg)
        GoTo get_out
' The grid was hidden before the load, so it is made visible here in case the error happened
' before the normal reveal.
err_handler: 
		xg.Visible = True

        err_msg_simple("comview", Err.Description, "")
		GoTo get_out
		
	End Sub
	''' <summary>
	''' Resolves the text file name in the combo through DLGetFile and opens it with the configured
	''' edit command. Shell returns without waiting for the editor.
	''' </summary>
	Private Sub comviewf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comviewf.Click
        Dim filen, errmsg As String

        filen = _cmbfile_0.Text
        errmsg = ""
        filen = DLGetFile(filen, errmsg)

		If fileexists(filen, True) Then
            Shell(Get_EditFile_Command(filen), AppWinStyle.NormalFocus, False, -1)
		Else
			MsgBox("File does not exist")
		End If
		
	End Sub
	
	''' <summary>
	''' The index of the clicked button in the control array picks the matching txtoutfile box. An
	''' empty name from DLGetFile means the lookup failed, and its errmsg is shown.
	''' </summary>
	Private Sub comviewoutfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comviewoutfile.Click
		Dim Index As Short
		Dim fi As String
		
		Try
			Index = comviewoutfile.GetIndex(eventSender)
			fi = txtoutfile(Index).Text
            fi = DLGetFile(fi, errmsg)
            If fi = "" Then
                MsgBox(errmsg)
                Exit Sub
            End If

			If fileexists(fi, True) Then
                Call Shell(Get_EditFile_Command(fi), AppWinStyle.NormalFocus, False, -1)
			Else
				MsgBox("File does not exist")
			End If
		Catch excep As Exception
            err_msg_simple("dbaload > comviewoutfile_Click: ", excep.Message, "")
		End Try
	End Sub	

    ''' <summary>
    ''' k is ByRef, so mapping "opt" to "F" also changes the caller's variable. All four panels are
    ''' hidden first, so only the one for the chosen source type shows, placed to the right of
    ''' tvsource. An unknown key leaves gb as Nothing, so the next access raises an exception that
    ''' the Catch reports, and source_type is left unchanged.
    ''' </summary>
    Private Sub nodeclick(ByRef k As String)

        Dim gb As GroupBox

        Try

            If k = "opt" Then
                k = "F"
            End If

            _frm_4.Visible = False
            _frm_5.Visible = False
            _frm_2.Visible = False
            _frm_3.Visible = False

            Select Case k
                Case "F"
                    gb = _frm_4
                    ' The scan row count comes from saved settings, with a default of 1000 for
                    ' text files and 100 for Excel.
                    txtnumrows.Text = Get_Setting("Settings", "LoadFileScan", "1000", False, False)
                Case "X"
                    gb = _frm_5
                    txtnumrows.Text = Get_Setting("Settings", "LoadXLScan", "100", False, False)
                Case "T"
                    gb = _frm_2
                Case "Q"
                    gb = _frm_3
                Case Else
                    gb = Nothing

            End Select

            gb.Visible = True
            gb.Top = tvsource.Top
            gb.Left = tvsource.Left + tvsource.Width + 5

            load_options.source_type = k

            ' The scan button shows only when creation is checked and the source is a file.
            btnscan.Visible = chkcreate.Checked And load_options.source_isfile

            reset_source()

        Catch excep As Exception
            err_msg_simple("dbaload > nodeclick: ", excep.Message, "")
        End Try
    End Sub	

''' <summary>
''' Under On Error Resume Next a failure in the directory check or the menu set-up does not stop the
''' form from loading.
''' </summary>
Private Sub dbaload_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		initialise_form(Me)
	
		Me.mapping_items = 0
		
		window_setpos_simple(Me, 3, 20, "DataLoader", True, False, 0, 0, 0, 0, False)

        ss.SelectedTab = _ss_TabPage0

		'try to add a menu bar...
		On Error Resume Next 
		
		check_dir(lobfiledir)
        init_menubar(MainMenu1)
        set_menu_image(menopen, "open")
        set_menu_image(mensave, "save")
        set_menu_image(menhelp, "help")

		cmbmode.Items.Clear()

		' The three load modes are added in a fixed order, so their positions in cmbmode are
		' stable.
		cmbmode.Items.Add("load")
		cmbmode.Items.Add("load-update")
        cmbmode.Items.Add("update")

        doresize()
		
	End Sub
	
	''' <summary>
	''' Reads the primary key of the table named in _cmbtable_0 into key slot 3 and then shows it
	''' through set_pk_list. An empty table name just clears txtkey.
	''' </summary>
	Private Sub get_pk_for_table()
		
		Dim t As String 
		
		Try
			t = _cmbtable_0.Text
			
			If t = "" Then
				txtkey.Text = ""
				Exit Sub
			End If
			
			Call get_primary_key(db, 3, "", "", "", ToolStripStatusLabel1, comabort, False, t, Nothing)
			
			Call set_pk_list()
		
		Catch excep As Exception
            err_msg_simple("dbaload > get_pk_for_table: ", excep.Message, "")
		End Try

	End Sub

	Private Sub set_pk_list()
		' Shows the key read into slot 3 as the update key of the target table.
		Dim i As Short
		Dim s As String = ""
		' Joins the indnum(3) key column names, each passed through format_col_name, with commas.
		For i = 1 To indnum(3)
			s = concat(s, format_col_name(db, indname(3, i)), ",")
		Next
		txtkey.Text = s
	End Sub
	
	''' <summary>
	''' Closes the interop workbook if one is open and disposes the Syncfusion engine. It then saves
	''' the window position and the four recent-item lists, each joined with "+".
	''' </summary>
	Private Sub dbaload_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) _
	Handles Me.FormClosed
		
		If Not xa Is Nothing Then
			Call excel_close_file(xa, xw, False, False)
		End If	

		CloseNativeExcel()
        
		Call window_savepos_simple(Me, 3, 20, False, 0, 0)
		
		'save what the next time loadftables had (but maybe chose a diff one this session)
		Call Save_Setting("Settings", "LoadTables", collection_tostring(load_tables, "+", False, False), False, False, False)
		Call Save_Setting("Settings", "LoadFiles", collection_tostring(load_files, "+", False, False), False, False, False)
		Call Save_Setting("Settings", "LoadExcelFiles", collection_tostring(load_files_excel, "+", False, False), False, False, False)
		Call Save_Setting("Settings", "LoadSourceTables", collection_tostring(load_tables_source, "+", False, False), False, False, False)
		
        'try to show mdi, will fail if closing at start prog
        On Error Resume Next
		My.Forms.dbamdi.Activate()
		
	End Sub
	
    ''' <summary>
    ''' The workbook is closed before its engine is disposed. Both fields are set to Nothing so the
    ''' next OpenNativeExcel creates a fresh engine.
    ''' </summary>
    Private Sub CloseNativeExcel()


        If Not excelFile Is Nothing Then
            excelFile.Close()
            excelFile = Nothing
        End If

        If Not excelEngine Is Nothing Then
            excelEngine.Dispose()
            excelEngine = Nothing
        End If

    End Sub

    ''' <summary>
    ''' One engine is reused across previews. excelFile is cleared only when a new engine is
    ''' created.
    ''' </summary>
    Private Sub OpenNativeExcel()

        If excelEngine Is Nothing Then
            excelEngine = New ExcelEngine()
            excelFile = Nothing
        End If


    End Sub
	
	Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub
	
	Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
		
		Call show_help(505)
	End Sub
	
	''' <summary>
	''' Reads a saved load spec as text and parses it into load_options with FromString, then calls
	''' get_options(True). Any runtime error shows a single invalid-format message.
	''' </summary>
	Private Sub menopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopen.Click
		
        On Error GoTo err_handler

		Dim filt As String 
		Dim fst As String 
		Dim errmsg As String = ""
		
        fst = get_open_file_name(load_filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|csv Files (*.csv)|*.csv", 2, "", Nothing, "")
		If fst = "" Then Exit Sub 
		load_filename = fst
		
		filt = get_file_text(fst, errmsg)
		
		If errmsg <> "" Then
			MsgBox(errmsg)
			Exit Sub 
		End If
		
		errmsg = load_options.FromString(filt, True)

		If errmsg <> "" Then
			MsgBox(errmsg)
			Exit Sub
		End If

        get_options(True)

        ToolStripStatusLabel1.Text = "Load spec retrieved OK"

		Exit Sub


err_handler:
        MsgBox("Note: file in invalid format. Will not be loaded.")

		
	End Sub
	''' <summary>
	''' set_options(True) must succeed before a file name is asked for. The text written is
	''' load_options.ToString, the same format menopen parses. Errors are swallowed by the empty
	''' err_handler.
	''' </summary>
	Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
		
        On Error GoTo err_handler

		Dim st As String
		Dim fst As String

        If Not set_options(True) Then
            Exit Sub
        End If

        fst = get_save_file_name(load_filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|csv Files (*.csv)|*.csv", 2, "", "", True)
		If fst = "" Then Exit Sub
		load_filename = fst
		
		st = load_options.ToString
		
        save_to_file(fst, st, True, True, False)

		Exit Sub


err_handler:

	End Sub
	''' <summary>
	''' Shows the current options in the same text form that mensave writes.
	''' </summary>
	Private Sub menviewload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menviewload.Click
        If Not set_options(True) Then
            Exit Sub
        End If
        msg_box(load_options.ToString, Me, "Load Options", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
	End Sub
	
	''' <summary>
	''' A radio button raises this event both when it is checked and when it is unchecked, so only
	''' the checked one acts. Index 0 disables the optdup and optother choices, and any higher index
	''' enables them.
	''' </summary>
	Private Sub optcommit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcommit.CheckedChanged
		Try
			If eventSender.Checked Then
				Dim t As Boolean
				Dim Index As Short = optcommit.GetIndex(eventSender)
				
				t = (Index > 0)
	            
	            optdup(0).Enabled = t
	            optdup(1).Enabled = t
	            
	            optother(0).Enabled = t
	            optother(1).Enabled = t

			End If
		Catch excep As Exception
            err_msg_simple("dbaload > optcommit_CheckedChanged: ", excep.Message, "")
		End Try
		
	End Sub	

	''' <summary>
	''' Only index 1 enables the optdup choices.
	''' </summary>
	Private Sub optdupstop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optdupstop.CheckedChanged
		Try
			If eventSender.Checked Then
	            Dim Index As Short = optdupstop.GetIndex(eventSender)

	            optdup(0).Enabled = (Index = 1)
	            optdup(1).Enabled = (Index = 1)

	        End If
		Catch excep As Exception
            err_msg_simple("dbaload > optdupstop_CheckedChanged: ", excep.Message, "")
		End Try

    End Sub
    ''' <summary>
    ''' Only index 1 enables the optother choices.
    ''' </summary>
    Private Sub optotherstop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optotherstop.CheckedChanged
		Try
	        If eventSender.Checked Then
	            Dim Index As Short = optotherstop.GetIndex(eventSender)

	            optother(0).Enabled = (Index = 1)
	            optother(1).Enabled = (Index = 1)

	        End If
		Catch excep As Exception
            err_msg_simple("dbaload > optotherstop_CheckedChanged: ", excep.Message, "")
		End Try

    End Sub	

	''' <summary>
	''' lastpanel is initialised once, on the first change, to the tab being entered, and is then
	''' updated on each change. Entering tab 1 reloads the source grid: a full reload when
	''' something_changed is set, otherwise the lighter reload when only redo_source_data is set.
	''' Leaving tab 1 saves the mapping if it changed.
	''' </summary>
	Private Sub ss_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ss.SelectedIndexChanged
		Try
			Static lastpanel As Short = ss.SelectedIndex
			
			If ss.SelectedIndex = 1 Then
				If something_changed Then
					Call load_xgsource(load_options.source_type, True)
				ElseIf redo_source_data Then
					Call load_xgsource(load_options.source_type, False)
				End If
			ElseIf lastpanel = 1 Then
				If mapping_changed Then
					Call save_mapping_info()
				End If
			End If
			lastpanel = ss.SelectedIndex
			
		Catch excep As Exception
            err_msg_simple("dabload > ss_SelectedIndexChanged: ", excep.Message, "")
		End Try
		
	End Sub
	
	''' <summary>
	''' The status strip may cut long messages short, so text over 30 characters can be read in full
	''' in a message box.
	''' </summary>
	Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
		If Len(ToolStripStatusLabel1.Text) > 30 Then
			msg_box(ToolStripStatusLabel1.Text, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
		End If
	End Sub	
	''' <summary>
	''' setting_up stops this handler while controls are filled in code. An unchanged delimiter
	''' returns early, so the reload flags are not set for nothing.
	''' </summary>
	Private Sub txtdelim_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdelim.TextChanged
		Try
			If setting_up Then Exit Sub
			
			If load_options.delim = txtdelim.Text Then
				Exit Sub 
			End If
			
	        load_options.delim = txtdelim.Text

			' These flags make the next visit to tab 1 reload the source data.
			redo_source_data = True
			something_changed = True
			
		Catch excep As Exception
            err_msg_simple("dbaload > txtdelim_TextChanged: ", excep.Message, "")
		End Try
		
	End Sub
	
    ''' <summary>
    ''' index 0 is the text file combo and index 1 is the Excel file combo. reloading_combo
    ''' suppresses this handler while the combos are refilled in code.
    ''' </summary>
    Private Sub cmbfile_TextChanged(ByVal index As Integer)
        Dim ext As String
        Dim f As String
        On Error GoTo err_handler

        Dim errmsg As String = ""

        If reloading_combo Then
            Exit Sub
        End If

        If index = 0 Then
            Dim comboBox As System.Windows.Forms.ComboBox
            comboBox = _cmbfile_0
            f = comboBox.Text
            ext = file_ext(f)
            comboBox.Text = f
            ' Any extension containing "xls", in any case, is rejected here. For example,
            ' "data.XLSX" is cleared from the text file combo.
            If InStr(ext, "xls", CompareMethod.Text) > 0 Then
                MsgBox("Use Excel File option")
                _cmbfile_0.Text = ""
                Exit Sub
            End If
            comviewf.Enabled = True
            _comview_0.Enabled = True
        Else
            ' The sheet name is cleared first because it belongs to the previous workbook. If the
            ' file exists, its sheet names are loaded using the engine the native checkbox
            ' selects.
            cmbsheet.Text = ""
            f = _cmbfile_1.Text
            f = DLGetFile(f, errmsg)
            If Not errmsg = "" Then
                ToolStripStatusLabel1.Text = errmsg
                Exit Sub
            End If

            If fileexists(f, True) Then
                excel_load_sheets(f, chkxlnative.Checked)
                _comview_1.Enabled = False
            Else
                ToolStripStatusLabel1.Text = "File " & f & " does not exist"
            End If
        End If

        ' Runs on every path that reaches here, after either combo changes.
        reset_source()

        Exit Sub

err_handler:

        err_msg_simple("cmbfile_Change", Err.Description, "")

    End Sub
	
End Class
