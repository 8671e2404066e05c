' Menu commands for a query-results grid form: fetching further rows of the open query, opening
' the query in a GUI builder, loading and saving grid layouts, switching to related-table
' browsing, and pasting clipboard text into the grid. Clipboard text is treated as a table, with
' lines split on CRLF and cells split on Tab, and a column type list from grid_coltype_info
' decides how empty cells are stored. Pasting over existing rows builds one UPDATE per row from a
' WHERE clause kept in row.Tag, while pasting as new rows only adds grid rows tagged "*" for a
' later insert. GetMoreRows saves the update mode, ind_num, column 0 visibility and font before
' calling do_sql_new and restores them afterwards.
#Region "Imports"

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Interop
Imports winfeatures
Imports Xceed
Imports Xceed.Grid
Imports Xceed.Chart.Standard
Imports Xceed.Editors
Imports aqtdbinterface

#End Region
Partial Friend Class dbadata
	Inherits System.Windows.Forms.Form

	'local variable to reference (zero-based) database
	'object for this form instance

	'global variable to indicate what the first row of
	'existing results displayed is

	Private Sub mengby_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengby.Click
		' Each click flips the group-by row's visibility; set_checked runs after the flip, so it
		' sees the new state.
		GroupByRow1.Visible = Not GroupByRow1.Visible
		set_checked()

    End Sub

	Private Sub mengetmore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengetmore.Click
		' True makes the fetched rows go into the existing grid rather than being fetched with no
		' grid passed.
		GetMoreRows(True)
	End Sub

	''' <summary>
	''' Continues the open query aqtq from row startrow plus the number of rows already shown. With
	''' appendrows True, do_sql_new gets xgData and mode "A"; otherwise it gets no grid and mode
	''' "S". Afterwards it moves to the first new row and restores the font, edit state and status
	''' text. DoingGetMoreRows stays True for the whole call, and every exit path clears it.
	''' </summary>
	Public Sub GetMoreRows(ByVal appendrows As Boolean)
		' Errors go to L1, which restores opt.mult_blank on the append path and reports the error,
		' then jumps to L0 to re-enable closequery and clear DoingGetMoreRows.
		On Error GoTo L1
		Const PROC_NAME As String = "getmore"
		Dim l As Integer
		Dim rows_to_add As Boolean
		Dim b As Boolean
		Dim rows As Integer
		Dim oldcolcount As Short
		Dim rows_before As Integer

		Dim cur_row_ind As Integer
		Dim elapsedtime As String
		Dim n_s_r As Boolean
		Dim rowstart As Integer
		Dim b_scroll As Boolean
		Dim mode_save As Boolean
		Dim ind_num_save As Short
		Dim setgridinsertion_mode As Boolean
		Dim main_table_only As Boolean
		Dim AQTQueryReq As AQTQueryReq

		Dim msg As String = ""
		elapsedtime = ""

		n_s_r = False
		oldcolcount = 0
		mode_save = False
		rows_to_add = opt.mult_blank.value
		ind_num_save = 0
		setgridinsertion_mode = False
		main_table_only = False
		rows = 0
		' Set before the early exits below, so each of those exits must clear the flag again.
		DoingGetMoreRows = True
		Dim saveFont As Font
		saveFont = Me.xgData.Font

		If Not check_dbs_active() Then
			DoingGetMoreRows = False
			Exit Sub
		End If

		If aqtq Is Nothing Then
			DoingGetMoreRows = False
			Exit Sub
		End If

		' Update mode, ind_num and the visibility of column 0 are saved here and put back after
		' the fetch.
		mode_save = upd_mode
		ind_num_save = ind_num
		setgridinsertion_mode = Not xgData.Columns(0).Visible

		' Close Query stays disabled while rows are fetched and is enabled again at L0.
		butt_setenabled(ts, "closequery", False)

		If dbug Then
			mod_trace(PROC_NAME, "---------->", "", "", "", "", "", "", "")
		End If

		' The query is resumed before any further rows are requested.
		aqtq.UnPauseQuery()


        ' Carries the query name and time into do_sql_new and brings back elap, the elapsed time
        ' shown in the status bar.
        AQTQueryReq = New AQTQueryReq

        AQTQueryReq.queryname = Me.queryname
        AQTQueryReq.querytime = Me.querytime

		' mult_blank is switched off only for the fetch, then restored here or in the error
		' handler. rows_before records where the new rows will begin.
		If appendrows Then
			rows_to_add = opt.mult_blank.value
			opt.mult_blank.value = False
			rows_before = xgData.DataRows.Count
            ' The start row is startrow plus the rows already in the grid; for example, with
            ' startrow 1 and 500 rows shown, fetching resumes at 501.
            do_sql_new(db, qinfo_Renamed.sql, opt.maxrows(db), opt.maxcol(db), xgData, "A", n_s_r, msg, l, False, Me.ToolStripStatusLabel1, Nothing, aqtq, _
                        True, False, False, False, True, Nothing, Me, False, False, 1, False, _
                        startrow + xgData.DataRows.Count, False, False, False, False, True, False, False, False, Nothing, _
                        False, False, Nothing, "", Nothing, Nothing, abortbutton, pausebutton, AQTQueryReq, "")
            opt.mult_blank.value = rows_to_add

		Else
            ' On this path rows_before is never set, so it stays 0 for the scrolling step below.
            do_sql_new(db, qinfo_Renamed.sql, opt.maxrows(db), opt.maxcol(db), Nothing, "S", n_s_r, msg, l, False, _
                        Me.ToolStripStatusLabel1, Nothing, aqtq, True, False, False, False, True, Nothing, Me, _
                        False, False, 1, False, startrow + xgData.DataRows.Count, False, False, False, False, True, False, False, False, Nothing, _
                        False, False, Nothing, "", Nothing, Nothing, abortbutton, pausebutton, AQTQueryReq, "")
        End If


        set_buttons()

		'ensure new rows appear on screen
		If xgData.DataRows.Count > 0 Then
			' When the more_rows_append option is on and rows were added, the target moves one
			' further; for example, 500 rows before and 600 after select DataRows(501).
			If opt.more_rows_append(db) Then
				If xgData.DataRows.Count > rows_before Then
				rows_before = rows_before + 1
				End If
			End If

			' Only scrolls when the target index exists, which also covers the case where nothing
			' new arrived.
			If rows_before < xgData.DataRows.Count Then

				' scrolling is True only while the current row is being moved.
				scrolling = True
				Me.xgData.CurrentRow = Me.xgData.DataRows(rows_before)
				scrolling = False

				If Me.xgData.CurrentRow IsNot Nothing Then
					' Makes the chosen row the top visible row so the new rows are on screen.
					Me.xgData.FirstVisibleRow = Me.xgData.CurrentRow
				End If

			End If
		End If

		' Puts back the font captured before the fetch.
		set_font_xg(Me.xgData, saveFont)

		' An empty elap means no time came back; otherwise it is read as a Single and formatted.
		If AQTQueryReq.elap <> "" Then
			elapsedtime = format_elapsed(CSng(AQTQueryReq.elap))
		Else
			elapsedtime = ""
		End If

		ToolStripStatusLabel1.Text = msg & " (" & elapsedtime & " secs)" & open_cursor_msg()
		' Restores column 0 to the visibility it had before the fetch.
		xgData.Columns(0).Visible = Not setgridinsertion_mode
		upd_mode = mode_save
		ind_num = ind_num_save
		' Update mode survives only if check_pk_cols passes. Column 0 is switched on through the
		' row-number menu handler if it is hidden, and the key columns are then set again.
		If upd_mode Then
            If Not check_pk_cols() Then upd_mode = False
            set_edit_mode_xg() 'xgrid
            set_buttons()
            If Me.xgData.Columns(0).Visible = False Then
                Me.menrownumbers_Click(Me.menrownumbers, New System.EventArgs())
            End If

            set_pk_cols()
        End If

L0:
        butt_setenabled(Me.ts, "closequery", True)

        Me.DoingGetMoreRows = False
		Exit Sub
L1:
		msg = "getmore"
        ' Only the append path changed mult_blank, so only that path restores it.
        If appendrows Then opt.mult_blank.value = rows_to_add
        err_msg_simple(msg, Err.Description, "")
        GoTo L0
    End Sub

	''' <summary>
	''' Opens the GUI query form with this form's connection, query name and time, and SQL, and
	''' links it back to this form and its SQL form. It needs a live db.
	''' </summary>
	Private Sub mengui_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengui.Click
		On Error GoTo L0
        Dim frm As dbagui
		If db Is Nothing Then
			MsgBox("Function not available." & "There is no connection to the database")
			Exit Sub
		End If
		frm = dbamdi.getguiform(False, True)

		frm.db = db
        frm.queryname = queryname
        frm.querytime = querytime
		frm.query_read_only = False
		If db IsNot Nothing Then
			frm.dbname = db.Name
		End If
		frm.dbasql_form = Me.dbadata_dbasql
		frm.dbadata_form = Me

        frm.SetSQL(qinfo_Renamed.sql)
		frm.query_source = "S"
		frm.viewowner = ""
		' setgui runs only after the SQL, source and owner have been set.
		frm.setgui(0)
		frm.Show()
		frm.Activate()

		Exit Sub
L0:
        err_msg_simple("mengui", Err.Description, "")

    End Sub

	Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click

        show_help(15)

    End Sub

	Private Sub unused_menlay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

	End Sub

	''' <summary>
	''' With savemode True, asks for a file name and saves the grid layout to it; otherwise asks for
	''' a file and applies that layout. An empty file name means the dialog was cancelled, and the
	''' method returns without change.
	''' </summary>
	Public Sub Layout_Load_Save(ByVal savemode As Boolean)
		On Error GoTo L0
		'XGrid
		Dim tResult As Boolean
		Dim shForce As Boolean
		Dim betablayout As String
		Dim slayout As String
		Dim file_name As String
		Dim file_dir As String

		Application.DoEvents()
		file_name = ""
		file_dir = ""
		betablayout = ""
        ' file_dir is empty here, so the filter text reads "Layout Files (*.txt)" and the filter
        ' matches lay*.txt.
        slayout = "All Files (*.*)|*.*|Layout Files (" & file_dir & "*.txt)|lay*.txt"
        If savemode Then

            file_name = get_save_file_name(layout_file, slayout, 2, "Save Grid Layout", "", True)
            If file_name = "" Then
                Exit Sub
            End If

            save_layout(file_name)
        Else
            file_name = get_open_file_name(layout_file, slayout, 2, "Load Grid Layout", dbamdi.dlgOpen, "")
            If file_name = "" Then
                Exit Sub
            End If
            apply_layout(file_name, True, False, True, False)
        End If
        Exit Sub
L0:
        err_msg_simple("Unable to save/load the layout", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Applies layout_file if that file exists and otherwise layout_fileV8. applyingLayout is True
    ''' only during the apply.
    ''' </summary>
    Private Sub menlaya_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menlaya.Click
        'XGrid
        Dim file_name As String

        Me.applyingLayout = True

        If fileexists(Me.layout_file, True) Then
            file_name = Me.layout_file
        Else
            file_name = Me.layout_fileV8
        End If

        apply_layout(file_name, False, , True, True)
        Me.applyingLayout = False
    End Sub


    ''' <summary>
    ''' Switches related-data browsing on or off. Turning it on needs the query's main table, a live
    ''' connection and at least one join. When no join is found, the user is offered the
    ''' relationship dialog and the joins are read once more. If there are still none, the method
    ''' returns without switching.
    ''' </summary>
    Private Sub menlinkb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menlinkb.Click

        If fetching_data Then
            MsgBox("Function not available while data is being fetched")
            Exit Sub
        End If

        If Not show_related Then

            Dim table_name As String = qinfo_Renamed.tab1

            If table_name = "" Then
                MsgBox("Function not available, as AQT is unable to determine the name of your table")
                Exit Sub
            End If

            If db Is Nothing Then
                MsgBox("No database connection")
                Exit Sub
            End If
            If db.dbobj Is Nothing Then
                MsgBox("Database has been closed")
                Exit Sub
            End If

            If Me.QB Is Nothing Then
                Me.QB = New aqtQB
                tab = QB.AddTable(db, table_name, True)
                If tab Is Nothing Then
                    emsg("menlinkb table " & table_name & " not found")
                    Exit Sub
                End If
            End If


            ' False on the first pass; True after the user has been offered a new relationship, so
            ' the second pass with no joins ends the loop.
            Dim blank_fld As Boolean

            'If table join exists and has no joins,then it must have been previously added
            'and it may have had its joins removed. In this case,we must refresh from the database,
            'so that in the case where this table now does have joins,the new joins will be detected

            While True

                If Me.QB.QTabs.Count = 0 Then
                    Exit Sub
                End If

                If Me.tab Is Nothing Then
                    ' QTabs is indexed from 1 here.
                    Me.tab = Me.QB.QTabs(1)
                End If

                If blank_fld Then
                    Me.tab.gotfks = False
                End If

                Me.tab.GetAllJoinsForTable()

                If Me.tab.TabJoins.Count = 0 Then

                    If blank_fld Then
                        Exit Sub
                    Else
                        Me.cmbrel.Items.Clear()
                        'Show relationship dialogue to allow add join
                        If MsgBox("There are no relationships for this table. Do you wish to add one?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            show_udr(table_name)
                        End If
                        blank_fld = True

                    End If
                Else
                    Exit While
                End If
            End While

            ' Fills the relationship combo for the table once at least one join exists.
            load_cmbrel(table_name)
        End If
        Me.gridselRel.StartSel()
        ' Reached directly when switching the view off, because the whole setup block is skipped.
        Me.show_related = Not Me.show_related

        set_rel_buttons()

    End Sub
	Private Sub menlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menlock.Click
		dolock()
	End Sub

	Private Sub menole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        On Error GoTo L0
        Exit Sub
L0:
        MsgBox(Err.Description)
    End Sub


	''' <summary>
	''' Opens the options dialog modally on its display tab, using this form's connection.
	''' </summary>
	Private Sub menoptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menoptions.Click
		opt_flag = "N"
		'bring in form
		dbaoptions.start_tab = "disp"
		dbaoptions.db = db
		dbaoptions.ShowDialog()
    End Sub

	''' <summary>
	''' Pastes clipboard text over existing rows, starting at the current cell and following the
	''' grid's sorted display order. The rows used are the fewer of the clipboard lines and the rows
	''' from the current one down. For example, 5 lines with the current row at index 7 of 10 paste
	''' into 3 rows. The columns used are the fewer of the line's cells and the columns from the
	''' current column rightwards. Rows tagged "*" are not-yet-inserted rows and are skipped.
	''' </summary>
	Private Sub menpaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpaste.Click
		Dim startind As Integer
		Dim coll As Collection
		Dim colname As String
		Dim colindx As Integer
		Dim totcols As Short
		Dim col_types As String()
		Dim msg As String
		Dim row As Xceed.Grid.DataRow
		Dim rowoff As Short
		Dim sql As String
		Dim j As Short
		Dim coll2 As Collection
		Dim v As Integer
		Dim rowind As Integer
		Dim rowcount As Integer
		Dim clip As String
		Dim upd_col_clause As String
		Dim upd_where_clause As String
        Dim grd_rows As Xceed.Grid.Collections.ReadOnlyDataRowList
        Dim ovals As Object

        Try
            'check for insertion row
            If TypeOf Me.xgData.CurrentRow Is InsertionRow Then
                'nothing to paste here
                Exit Sub
            End If

            rowoff = 0
            j = 0
            clip = ""
            v = 0
            sql = ""
            startind = 0
            rowind = 0
            colname = ""
            upd_col_clause = ""
            msg = ""
            upd_where_clause = ""
            rowcount = 0
            totcols = 0

            ReDim col_types(1)
            clip = clipboard_get()
            ' The column index is taken before the null-row check below.
            startind = xgData.Columns.IndexOf(xgData.CurrentColumn)
            If xgData.CurrentRow Is Nothing Then
                MsgBox("Select a cell first")
                Exit Sub
            End If

            grid_coltype_info(xgData, col_types)
            ' While a cell is being edited, the whole clipboard text goes into that one cell and
            ' no rows are touched.
            If Me.xgData.CurrentCell.IsBeingEdited Then

                Grid_Cell_Paste(xgData.CurrentCell, clip)
                Exit Sub
            End If

            'use collection to hold sub-items
            coll2 = splitup_line_coll(clip, vbCrLf, False, False, False, "", False, False, False, False)
            grd_rows = Me.xgData.GetSortedDataRows(True)
            ' The position is looked up in the sorted list, so the paste follows the order the
            ' user sees.
            rowind = grd_rows.IndexOf(CType(Me.xgData.CurrentRow, Xceed.Grid.DataRow))
            Dim tcol As Int32 = coll2.Count
            Dim trows As Int32 = xgData.DataRows.Count - rowind
            rowcount = minL(tcol, trows)
            For rowoff = 1 To rowcount
                row = grd_rows(rowind + rowoff - 1)
                coll = splitup_line_coll(coll2(rowoff), vbTab, False, False, False, "", False, False, False, False)
                Dim tcol2 As Int16 = coll.Count
                Dim tcol1 As Int16 = Me.xgData.Columns.Count - startind
                totcols = minI(tcol2, tcol1)
                ' The confirmation is asked once, before the first row, and only when more than
                ' one row will change.
                If rowoff = 1 Then
                    If rowcount > 1 Then
                        If MsgBox("You are about to update " & format_word("row", rowcount, False) & " (" & format_word("column", totcols, False) & ").  Do you want this to proceed?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                End If
                colname = ""
                upd_col_clause = ""

                If get_obj_value(row.Tag) = "*" Then
                    'do nothing
                Else
                    xgData.CurrentRow = row
                    row.BeginEdit()

                    ' The WHERE clause is built before any cell is overwritten.
                    row.Tag = gen_where(row)

                    For j = 1 To totcols
                        colindx = startind + j - 1
                        clip = coll.Item(j)
                        Dim valf As Boolean = False
                        ' A null marker, or empty text in any column whose type is not "s", is
                        ' stored as Nothing; empty text is kept only for string columns. col_types
                        ' is offset by one from the column index.
                        If ModString.isnullstring(clip) Then
                            valf = True
                        ElseIf clip = "" Then
                            If col_types(colindx + 1) <> "s" Then
                                valf = True
                            End If
                        End If

                        If valf Then
                            clip = Nothing
                        End If

                        row.Cells(colindx).ErrorDescription = ""
                        ovals = row.Cells(colindx).Value
                        ' The old value is kept in the cell's Tag and in ovals, so a declined
                        ' error can restore it.
                        row.Cells(colindx).Tag = ovals

                        grid_set_cell_value(row.Cells(colindx), clip, col_types(colindx + 1))
                        If row.Cells(colindx).ErrorDescription <> "" Then
                            ' Answering No restores only this cell and stops; cells already pasted
                            ' in this row, and rows already updated, keep their new values.
                            If MsgBox("Error pasting " & ControlChars.Quote & clip & ControlChars.Quote & " into column " & xgData.Columns(colindx).Title & ". Do you wish to continue?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                row.Cells(colindx).ResetErrorDescription()
                                row.Cells(colindx).Value = ovals
                                Exit Sub
                            End If

                        End If

                        colname = getcolname_xg(colindx)
                        ' Builds the SET list one "column = value" item at a time, joined with
                        ' commas.
                        upd_col_clause = concat(upd_col_clause, gen_upd(colname, clip), ", ")

                    Next

                    ' A single-row paste issues no UPDATE here; the row is left in edit mode with
                    ' its WHERE clause in Tag.
                    If rowcount > 1 Then
                        upd_where_clause = " WHERE " & row.Tag
                        sql = "UPDATE " & qinfo_Renamed.tab1_quoted & " SET " & upd_col_clause & upd_where_clause
                        msg = "select count(*) from " & qinfo_Renamed.tab1_quoted & upd_where_clause

                        ' A return of 0 counts as success and adds one to the updated-row count v.
                        If apply_changes(sql, "update", opt.edit_prompt_update.value, False, msg, True) = 0 Then
                            v = v + 1

                            'Allow next change to go
                            row.Tag = Nothing
                            row.EndEdit()
                        Else
                            ' The first failure cancels this row's edit and stops; the status bar
                            ' shows how many rows were updated before it.
                            CancelEdit = True
                            row.CancelEdit()
                            ToolStripStatusLabel1.Text = "Update terminated after updating " & format_word("row", v, True)
                            Exit Sub
                        End If
                        Me.meneby.Enabled = False

                    End If

                End If

            Next rowoff

            ToolStripStatusLabel1.Text = format_word("row", v, False) & " updated"

        Catch ex As Exception
            ' Type-conversion errors from the grid are recognised by their message text and get a
            ' friendlier message.
            If ex.Message.StartsWith("The value of the cell") Then
                MsgBox("Cannot paste value as not compatible with the Data Type of the column", MsgBoxStyle.Exclamation)
            Else
                err_msg_simple("menpaste", ex, "")
            End If
        End Try
	End Sub

	Private Sub menpaste2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpaste2.Click

        ' Runs the same paste as the main menu item.
        menpaste_Click(menpaste, New System.EventArgs())
    End Sub

	''' <summary>
	''' Handles both paste-as-new-rows menu items. It appends one green grid row per clipboard line,
	''' fills the cells from the line's tab-separated values, and tags the row "*". The rows are not
	''' sent to the database here; they wait for the Apply or Remove new rows commands.
	''' </summary>
	Private Sub menpastea_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpastea2.Click, menpastea.Click
		'paste data in from the clipboard
		Dim coll As Collection
		Dim colind As Short
		Dim autocol As Short
		Dim line_string As String
		Dim rowcount As Integer
		Dim clip As String
		Dim col_types As String()
		Dim coll2 As Collection
		Dim row As Xceed.Grid.DataRow
		Dim founduncompatDT As Boolean
		Dim loop_ends_at As Integer

        Try

            colind = 0
            autocol = 0
            rowcount = 0

            ReDim col_types(1)
            clip = clipboard_get()

            loop_ends_at = Me.xgData.DataRows.Count - 1
            coll2 = splitup_line_coll(clip, vbCrLf, False, False, False, "", False, False, False, False)

            grid_coltype_info(Me.xgData, col_types)
            For Each line_string In coll2

                ' has_pending_changes marks unsaved rows. PasteRows is True only while the empty
                ' row is added and committed.
                has_pending_changes = True
                PasteRows = True

                row = Me.xgData.DataRows.AddNew()
                With row
                    .BackColor = Color.LightGreen
                    .EndEdit()
                End With
                PasteRows = False

                'fill in values from clipboard
                coll = splitup_line_coll(line_string, vbTab, False, False, False, "", False, False, False, False)
                ' Lines with fewer cells than the grid has columns are padded with the text
                ' "NULL", which then goes through the same null test as real values.
                For colind = 0 To Me.xgData.Columns.Count - 1
                    If colind < coll.Count Then
                        clip = coll.Item(colind + 1)
                    Else
                        clip = "NULL"
                    End If
                    founduncompatDT = False
                    ' Same rule as the overwrite paste: null markers, or empty text in non-string
                    ' columns, become Nothing.
                    If ModString.isnullstring(clip) Then
                        founduncompatDT = True
                    ElseIf clip = "" Then
                        If col_types(colind + 1) <> "s" Then
                            founduncompatDT = True
                        End If
                    End If

                    If founduncompatDT Then
                        clip = Nothing
                    End If

                    grid_set_cell_value(row.Cells(colind), clip, col_types(colind + 1))
                Next

                'auto-increments handled by db engine
                For autocol = 0 To Me.xgData.Columns.Count - 1
                    ' Auto-increment columns are cleared and shown as "(auto)", whatever the
                    ' clipboard held for them.
                    If getautoval_xg(autocol) Then
                        'for new rows set Row.Cells.Value to nothing
                        row.Cells.Item(autocol).Value = Nothing
                        'and set the Cells.NullText to "(auto)"
                        row.Cells.Item(autocol).NullText = "(auto)"
                    End If
                Next

                'may have only partial values here,so
                'need to set a non-empty string as all rows and columns in the grid
                'have cells in the collection
                'use asterisk here,but will be replaced with insert statement
                row.Tag = "*"
                rowcount = rowcount + 1
            Next

            Me.set_buttons()
            ' The message reports how many rows were added and tells the user how to apply or
            ' remove them.
            MsgBox(format_word("new row", rowcount, False) & " have been added to the grid. You can edit these values, then you must apply them to the database with Edit Data > Apply new rows, or remove them from the grid with Edit Data > Remove new rows", MsgBoxStyle.Information)
        Catch ex As Exception
            err_msg_simple("Dbadata > menpastea: ", ex.Message, "")
        End Try
	End Sub

	Private Sub menpastea2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpastea.Click
	End Sub
End Class
