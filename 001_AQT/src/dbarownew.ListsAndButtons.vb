' Drives the row-edit window's mode setup, the per-column value-list combo, the record navigation
' buttons, and the preview or execution of generated INSERT, UPDATE or DELETE SQL.
' setup_display_mode and setup_update_mode set the buttons, mentran and the grid layout.
' show_listvals builds a Collection of candidate values according to lstvaltype, and
' load_grid_combo attaches it as a combo editor on cell 4 of the current grid row. The navigation
' handlers walk xgdata's sorted visible rows, match Index against the shared rowno and call
' get_row_new. compreview_Click and comupd_Click both pick do_insert, do_delete or do_update from
' upmode, then read dosql_parms and dosql; comupd runs each line of dosql_parms before dosql.
Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Editors
Imports Microsoft.VisualBasic.Compatibility
Imports aqtdbinterface
Partial Friend Class dbarownew
	Inherits System.Windows.Forms.Form
	
	' lstvaltype: in Update mode, determines how ListVals is shown: (V)alue, e(X)tended, or (C)onstants.
	
	' qb: used for foreign key lookup
	
	Private Sub setup_display_mode()
		
		' finishes setting up the display mode
		
		Try
			
			' mentran is shown only when db and its dbobj both exist and dbobj reports an open
			' transaction; the nested checks keep a missing db or dbobj from being dereferenced.
			If Not db Is Nothing Then
				If db.dbobj Is Nothing Then
					mentran.Visible = False
				Else
					mentran.Visible = db.dbobj.InTransaction
				End If
			Else
				mentran.Visible = False
			End If
			
			' Display mode passes False here; setup_update_mode passes True.
			setup_buttons((False))
			
			resize_form()
			
			If Not display_mode Then
				change_nondisp_disp_xg()
			End If
			
		Catch ex As Exception
			
			err_msg_simple("dbarow2 > setup_display_mode: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub setup_update_mode()
		' finishes setting up the update mode
		
		Try
			
			' In update mode mentran is always shown, whereas display mode shows it only during an
			' open transaction.
			mentran.Visible = True
			
			setup_buttons((True))
			
			statupd.Text = "Click on HINT for pointers on how to use this window"
			
			' Only Update and Delete fetch and mark primary key columns; the insert modes "I" and
			' "N" skip this step.
			If upmode = "U" Or upmode = "D" Then
				get_pks()
				set_pk_cols()
			End If
			
			
			' This mirrors setup_display_mode: the grid is switched to the non-display layout only
			' if it is currently in display layout.
			If display_mode Then
				change_disp_nondisp()
			End If
			
		Catch ex As Exception
			
			err_msg_simple("dbarow2 > setup_update_mode: ", ex.Message, "")
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Reads the aqtcolinfo kept in the current row's Tag, resolves the real column name and type,
	''' and builds the candidate values. It then hands them to load_grid_combo and finally caches
	''' them on cell 0. Any runtime error jumps to err_handler.
	''' </summary>
	Private Sub show_listvals()
		' Populates the Combobox for the List Vals in Update Mode.
		
		On Error GoTo err_handler
		
		
		Dim aqtci As aqtcolinfo
		Dim coll As Microsoft.VisualBasic.Collection = Nothing
		Dim xcol As String
		
		
		' Without a current row, or with a row whose Tag is not an aqtcolinfo, the method exits
		' before any combo is built, so the cell keeps whatever editor it had.
		If xg.CurrentRow Is Nothing Then
			Exit Sub
		End If
		
		Dim dr As Xceed.Grid.DataRow = xg.CurrentRow
		
		If Not TypeOf dr.Tag Is aqtcolinfo Then
			Exit Sub
		End If
		
		aqtci = dr.Tag
		xcol = get_actual_colname(db, xgdata, aqtci)
		
		Dim actcoltype As String = col_type(db.db_group, aqtci.coltype, False)
		
		' This check comes after the column lookups, so those run even when no list type is set.
		If lstvaltype Is Nothing Then
			Exit Sub
		End If
		
        Select Case lstvaltype
            
            Case "V"
                
                ' tab is not a local variable, so a table set by an earlier call is kept. It is
                ' reused whenever the current column has no QBCol. Only when tab is still Nothing
                ' is a new aqtQB created and the edited table added by its quoted name.
                If opt.UseFKsInTableEdit(db) Then
                    Dim fk_xcol As String = ""
                    Dim fk_tabname As String = ""
                    
                    Dim qc As QCol
                    If Not aqtci.QBCol Is Nothing Then
                        qc = aqtci.QBCol
                        If Not qc.TabCol Is Nothing Then
                            tab = qc.TabCol.Tab
                        End If
                    End If
					
                    If tab Is Nothing Then
						qb = New aqtQB()
						tab = qb.AddTable(db, dbarow_tabname_quoted, True)
                    End If
					
                    ' fk_tabname starts empty and is tested right after this call. If the lookup
                    ' leaves it empty, control jumps to Raw_values; otherwise up to 500 values
                    ' come from the referenced column of the referenced table.
                    GetFKForColumn(db, tab, xcol, fk_tabname, fk_xcol)
                    If fk_tabname <> "" Then 'found a foreign table name
                        coll = get_vals_coll(db, fk_xcol, statupd, comabort, fk_tabname, "", 500, actcoltype, 0, False, Nothing, 0, True, xcol)
                    Else 'no luck
                        GoTo Raw_values
                    End If
                    
                Else 'do not use foreign keys
' Raw_values sits inside the Else branch, so it is reached in two ways: normally when foreign keys
' are off, and by GoTo when no foreign table was found. It lists up to 500 values of the column
' from the edited table itself.
Raw_values:                    
					
                    coll = get_vals_coll(db, xcol, statupd, comabort, dbarow_tabname_quoted, "", 500, actcoltype, 0, False, Nothing, 0, False, "")
                    
                End If
                
            Case "X"
                coll = get_vals_extended_coll(db, xcol, statupd, comabort, dbarow_tabname_quoted, Me, actcoltype, Nothing, False, "")
                
            Case "C"
                coll = build_constants_coll(db, actcoltype, False)
                
            ' For any other code coll stays Nothing, so load_grid_combo returns at once, but the
            ' edit-entry block below still runs.
            Case Else
                'not currently supported
                
        End Select
		
        load_grid_combo(dr, coll)
        ' If the cell is already editing, it leaves edit and re-enters, so the newly attached
        ' combo editor is the one activated.
        If Not Gridloading Then  'If its Gridloading, than dont enter edit cells
            If Not xg.CurrentCell.IsBeingEdited Then
                xg.CurrentCell.EnterEdit()
            Else
                xg.CurrentCell.LeaveEdit(True)
                xg.CurrentCell.EnterEdit()
            End If
        End If
        ' The Tag is set even when coll is Nothing, so an earlier cached list on cell 0 is
        ' replaced.
        dr.Cells(0).Tag = coll
        Exit Sub
		
err_handler: 
		err_msg_simple("show_listvals", Err.Description, "")
		
    End Sub

    ''' <summary>
    ''' Each call creates a new WinComboBox in the form-level ComboBox field, so ComboBox always
    ''' refers to the most recently built combo. The combo is filled from coll and wrapped in a
    ''' ComboBoxEditor on cell 4 of the given row. A Nothing coll leaves the cell's editor
    ''' unchanged.
    ''' </summary>
    Private Sub load_grid_combo(ByVal dr As Xceed.Grid.DataRow, ByVal coll As Microsoft.VisualBasic.Collection)

        Try
            If coll Is Nothing Then
                Exit Sub
            End If

            ComboBox = New Xceed.Editors.WinComboBox
            ComboBox.Items.Clear()

            dr.FitHeightToEditors = True


            ' Each item is cast to String. An item that cannot be cast throws before the editor is
            ' attached; the Catch then reports it, leaving a partly filled combo on no cell.
            For Each item As String In coll
                ComboBox.Items.Add(item)
            Next


            dr.Cells(4).CellEditorManager = New ComboBoxEditor(ComboBox)
            ' The deactivating handler resets the cell's editor manager, so this combo lasts for
            ' one edit session only. The next show_listvals call must build it again.
            AddHandler dr.Cells(4).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
            AddHandler dr.Cells(4).CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl

            ComboBox.Width = xg.Columns(4).Width

            ' Making cell 4 current lets the caller's EnterEdit act on the combo cell.
            xg.CurrentCell = dr.Cells(4)

        Catch ex As Exception

            err_msg_debug("load_grid_combo", ex.Message, "")

        End Try


    End Sub

	''' <summary>
	''' Variant of show_listvals that fills ComboBox directly through get_vals_xg, get_vals_extended
	''' or build_constants_xg. It caps fetches at 200 rather than 500 and caches nothing on cell 0.
	''' The new combo is created before the lstvaltype check, and the editor is attached for every
	''' list type, so an unsupported code gives an empty combo.
	''' </summary>
	Private Sub show_listvals_old()
		' Populates the Combobox for the List Vals in Update Mode.
		
		On Error GoTo err_handler
		
		
		Dim aqtci As aqtcolinfo
		Dim xcol As String
		
		
		If xg.CurrentRow Is Nothing Then
			Exit Sub
		End If
		
		Dim dr As Xceed.Grid.DataRow = xg.CurrentRow
		
		If Not TypeOf dr.Tag Is aqtcolinfo Then
			Exit Sub
		End If
		
		aqtci = dr.Tag
		
		dr.FitHeightToEditors = True
		ComboBox = New Xceed.Editors.WinComboBox
		ComboBox.Items.Clear()
		
		xcol = get_actual_colname(db, xgdata, aqtci)
		
		
		Dim actcoltype As String = col_type(db.db_group, aqtci.coltype, False)
		
		
		If lstvaltype Is Nothing Then
			Exit Sub
		End If
		
        Select Case lstvaltype
            
            Case "V"
                
                If opt.UseFKsInTableEdit(db) Then
                    Dim fk_xcol As String = ""
                    Dim fk_tabname As String = ""
                    
                    Dim qc As QCol
                    If Not aqtci.QBCol Is Nothing Then
                        qc = aqtci.QBCol
                        If Not qc.TabCol Is Nothing Then
                            tab = qc.TabCol.Tab
                        End If
                    End If
					
                    If tab Is Nothing Then
						qb = New aqtQB()
                        tab = qb.AddTable(db, dbarow_tabname_quoted, True)
                    End If

                    GetFKForColumn(db, tab, xcol, fk_tabname, fk_xcol)
                    If fk_tabname <> "" Then 'found a foreign table name
                        get_vals_xg(db, fk_xcol, ComboBox, statupd, comabort, fk_tabname, "", 200, actcoltype, Nothing, True, xcol)
                    Else 'no luck
                        GoTo Raw_values
                    End If
                    
                Else 'do not use foreign keys
Raw_values:                    
					
                    get_vals_xg(db, xcol, ComboBox, statupd, comabort, dbarow_tabname_quoted, "", 200, actcoltype, Nothing, False, "")
                    
                End If
                
            Case "X"
                get_vals_extended(db, xcol, CType(Nothing, ListBox), statupd, comabort, dbarow_tabname_quoted, Me, ComboBox, actcoltype, Nothing)
                
            Case "C"
                build_constants_xg(db, ComboBox, xcol, False)
                
            Case Else
                'not currently supported
                
        End Select
		
       
        dr.Cells(4).CellEditorManager = New ComboBoxEditor(ComboBox)
        AddHandler dr.Cells(4).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
        AddHandler dr.Cells(4).CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl

        ComboBox.Width = xg.Columns(4).Width
        
        xg.CurrentCell = dr.Cells(4)

        If Not Gridloading Then  'If its Gridloading, than dont enter edit cells
            If Not xg.CurrentCell.IsBeingEdited Then
                xg.CurrentCell.EnterEdit()
            Else
                xg.CurrentCell.LeaveEdit(True)
                xg.CurrentCell.EnterEdit()
            End If

        End If


		
        Exit Sub

err_handler: 
		err_msg_simple("show_listvals", Err.Description, "")
		
	End Sub

	''' <summary>
	''' Drops the editor_TextChanged subscription from the combo's SelectedValueChanged. It then
	''' resets the cell's editor manager, which removes the combo editor set by load_grid_combo.
	''' </summary>
	Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs) 
        If TypeOf e.Control Is Xceed.Editors.WinComboBox Then
            Dim combo As Xceed.Editors.WinComboBox = e.Control

            RemoveHandler combo.SelectedValueChanged, AddressOf editor_TextChanged

        End If

        e.Cell.ResetCellEditorManager()
    End Sub
	
	''' <summary>
	''' With Option Strict Off the assignment from e.Control is a runtime cast. If the control is
	''' not a WinTextBox it throws, and the Catch reports it without detaching anything.
	''' </summary>
	Private Sub CellEditorManager_DeactivatingTextControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs) 
		
		
		Try
			Dim tb As Xceed.Editors.WinTextBox = e.Control
			
			RemoveHandler tb.TextBoxArea.TextChanged, AddressOf editor_TextChanged
			
		Catch ex As Exception
			err_msg_simple("dbarow2 > CellEditorManager_DeactivatingTextControl: ", ex.Message, "")
		End Try
		
	End Sub
	
	''' <summary>
	''' chktdate's own state is not read here. When quotestrings is True, do_quote_strings runs once
	''' with the flag False and once with it True, ending with the flag True. When quotestrings is
	''' False nothing happens.
	''' </summary>
	Private Sub chktdate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chktdate.CheckStateChanged
		
		' Quotes or Un-quotes strings if user clicks Quote Strings checkbox
		If quotestrings = True Then
			quotestrings = False
			do_quote_strings()
			quotestrings = True
			do_quote_strings()
		End If
		
	End Sub
	
	''' <summary>
	''' comabort is also passed to the value fetches and to do_sql_new.
	''' </summary>
	Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
		abort = True
	End Sub
	
	Private Sub comcheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcheck.Click
		' Run the update WHERE clause SQL
		
		If dbarow_tabname_quoted = "" Then
			MsgBox("Sorry, unable to determine the name of the table you are changing.")
		Else
			do_update_check()
		End If
		
	End Sub
	
	Private Sub comclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comclose.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' comex is a control array whose index maps to menu handlers in a non-sequential order: 0
	''' extended, 1 menvals(0), 2 menvals(2), 3 file, 4 date, 5 menvals(1). Index 6 and any other
	''' index do nothing.
	''' </summary>
	Private Sub comex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comex.Click
		Dim Index As Short = comex.GetIndex(eventSender)
		Select Case Index
			Case 0
				menextend_Click(menextend, New System.EventArgs())
			Case 1
				menvals_Click(menvals.Item(0), New System.EventArgs())
			Case 2
				menvals_Click(menvals.Item(2), New System.EventArgs())
			Case 3
				menfile_Click(menfile, New System.EventArgs())
			Case 4
				mendate_Click(mendate, New System.EventArgs())
			Case 5
				menvals_Click(menvals.Item(1), New System.EventArgs())
			Case 6
				
		End Select
		
	End Sub
	
	''' <summary>
	''' Temp starts with the insert hint. Update and Delete replace it entirely, and any other
	''' upmode keeps it. The F2/F3 hint is appended for every mode except Delete.
	''' </summary>
	Private Sub comhow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhow.Click
		Try
			Temp = "By default, your INSERT statement will include all columns in the table." & vbCrLf
			Temp = Temp & "If you want to exclude a column from the INSERT (so it picks up the default) un-select the INCLUDE check box."
			
			Select Case upmode
				Case "U"
					Temp = "To update some rows you must: " & vbCrLf
					Temp = Temp & "a) indicate what ROWS you want updated by clicking the WHERE check box" & vbCrLf
					Temp = Temp & "b) indicate what COLUMNS you want updated by clicking the UPD check box"
				Case "D"
					Temp = "You must indicate which rows you want deleted by clicking the WHERE check box."
			End Select
			If upmode <> "D" Then
				Temp = Temp & vbCrLf & vbCrLf & "Hitting F2 will take you into Extended Edit for the column." & vbCrLf
				Temp = Temp & "Hitting F3 will show you the values for the column."
			End If
			
			MsgBox(Temp)
			
		Catch ex As Exception
			err_msg_simple("dbarow2 > comhow_Click: ", ex.Message, "")
		End Try
	End Sub
	
	''' <summary>
	''' Scans visible rows in sorted order for the one whose Index equals rowno, then loads the next
	''' visible row. Example: sorted indexes 7, 3, 9 with rowno 3 give rowno 9. If rowno is last or
	''' not among visible rows, goto_lastrow runs. Errors are silently ignored.
	''' </summary>
	Private Sub comnext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comnext.Click
        ' Handles Next Button (displays next row)
        On Error GoTo err_handle
		
        If Not check_dbadata_active() Then
            Exit Sub
        End If
        If xgdata Is Nothing Then
            Exit Sub
        End If

        Dim rows As Xceed.Grid.Collections.ReadOnlyDataRowList
        rows = xgdata.GetSortedDataRows(True)

        Dim foundit As Boolean = False
		
		Dim dr As Xceed.Grid.DataRow
		
		' foundit is tested before the match, so the matching row itself is never chosen; only a
		' later visible row is.
		For Each dr In rows
            If foundit Then
                If dr.Visible And TypeOf dr Is Xceed.Grid.DataRow Then
                    rowno = dr.Index
                    get_row_new(False, False)
                    rows = Nothing
                    Exit Sub
                End If
            End If
            
			If dr.Visible And TypeOf dr Is Xceed.Grid.DataRow Then
                If dr.Index = rowno Then
                    foundit = True
                End If
            End If
			
        Next dr
		
		goto_lastrow()
		
        Exit Sub
		
err_handle: 
	End Sub
	
	''' <summary>
	''' Walks backward from the end and loads the last visible row. If no row is visible, nothing is
	''' loaded. Errors are silently ignored.
	''' </summary>
	Private Sub goto_lastrow()
		
		On Error GoTo err_handle
		
		If Not check_dbadata_active Then
			Exit Sub
		End If
		If xgdata Is Nothing Then
			Exit Sub
		End If
		
		Dim rows As Xceed.Grid.Collections.ReadOnlyDataRowList
		rows = xgdata.GetSortedDataRows(True)
		
		Dim i As Integer
		For i = rows.Count - 1 To 0 Step -1
			If rows.Item(i).Visible And TypeOf rows.Item(i) Is Xceed.Grid.DataRow Then
				rowno = rows.Item(i).Index
                get_row_new(False, False)
				
				Exit Sub
			End If
		Next i
		
		Exit Sub
		
err_handle: 
	End Sub
	
	''' <summary>
	''' Loads the first visible row in sorted order. An empty or fully hidden grid loads nothing.
	''' </summary>
	Private Sub goto_firstrow()
		' Handles First Button (displays first row).
		
		On Error GoTo err_handle
		
		If Not check_dbadata_active Then
			Exit Sub
		End If
		If xgdata Is Nothing Then
			Exit Sub
		End If
		
		Dim rows As Xceed.Grid.Collections.ReadOnlyDataRowList
		rows = xgdata.GetSortedDataRows(True)
		
		Dim dr As Xceed.Grid.DataRow
		
		For Each dr In rows
			If dr.Visible And TypeOf dr Is Xceed.Grid.DataRow Then
				rowno = dr.Index
                get_row_new(False, False)
				
				Exit Sub
			End If
		Next dr
		
		
		Exit Sub
		
err_handle: 
	End Sub
	
	''' <summary>
	''' Mirror of comnext_Click, walking backward. Example: sorted indexes 7, 3, 9 with rowno 9 give
	''' rowno 3. If rowno is first or not found, goto_firstrow runs.
	''' </summary>
	Private Sub comprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comprev.Click
		' Handles Prev Button (displays prev row).
		
		On Error GoTo err_handle
		
		If Not check_dbadata_active Then
			Exit Sub
		End If
		If xgdata Is Nothing Then
			Exit Sub
		End If
		
        Dim rows As Xceed.Grid.Collections.ReadOnlyDataRowList
        rows = xgdata.GetSortedDataRows(True)

        Dim foundit As Boolean = False
		
		Dim i As Integer
		For i = rows.Count - 1 To 0 Step -1
			
			If foundit Then
				If rows.Item(i).Visible And TypeOf rows.Item(i) Is Xceed.Grid.DataRow Then
					rowno = rows.Item(i).Index
                    get_row_new(False, False)
					rows = Nothing
					Exit Sub
				End If
			End If
			
			
			If rows.Item(i).Visible And TypeOf rows.Item(i) Is Xceed.Grid.DataRow Then
				If rows.Item(i).Index = rowno Then
					foundit = True
				End If
			End If
			
		Next i
		
		goto_firstrow()
		
		Exit Sub
		
err_handle: 
		
	End Sub
	
    ''' <summary>
    ''' Both SQL strings are cleared before the builder chosen by upmode runs. If the builder fails,
    ''' or the mode is "*" or unknown, no dialog appears. Unlike comupd_Click, this path needs
    ''' neither a table name nor an active db, and it does not end a pending cell edit.
    ''' </summary>
    Private Sub compreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compreview.Click

        Try

            dosql_parms = ""
            dosql = ""

            Select Case upmode
                Case "*"
                    Exit Sub
                Case "I", "N"
                    Dim ok As Boolean = do_insert()
                    If Not ok Then Exit Sub

                Case "D"
                    Dim ok As Boolean = do_delete()
                    If Not ok Then Exit Sub

                Case "U"
                    Dim ok As Boolean = do_update()
                    If Not ok Then Exit Sub
                Case Else
                    Exit Sub
            End Select

            ' The parameter lines are placed ahead of the statement, matching the order in which
            ' comupd_Click executes them.
            dbaprev.sql_text = dosql_parms & dosql
            dbaprev.f = Me
            dbaprev.db = db
            dbaprev.dbaprev_tabname = dbarow_tabname_quoted
            dbaprev.statmsg.Text = ""
            dbaprev.ShowDialog()
        Catch ex As Exception
            err_msg_simple("dbarow2 > compreview_Click: ", ex.Message, "")
        End Try
	End Sub
	
	Private Sub comupd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comupd.Click
		Dim ok As Boolean
		Dim empty_int As Integer
		Dim errmsg As String = ""
		Dim i As Short
		
		On Error GoTo err_handler
		
        ' Execution requires the quoted table name, while Preview SQL does not, hence the hint in
        ' the message.
        If dbarow_tabname_quoted = "" Then
            MsgBox("Sorry, unable to determine the name of the table you are changing. Use Preview SQL.")
            Exit Sub
        End If
		
		If Not check_db_active(db, True) Then
			Exit Sub
		End If
		
		' A pending cell edit is ended first so the SQL is built from the grid's current values.
		If Not xg.CurrentCell Is Nothing Then
			If xg.CurrentCell.IsBeingEdited Then
				xg.CurrentCell.LeaveEdit(True)
			End If
		End If
		
		
		' A builder returning False falls through to Exit Sub with nothing run; only True reaches
		' update_process. "*" means the window is still being set up.
		Select Case upmode
			Case "*" 'really just setting it up, so skip it for now
				
				Exit Sub
			Case "I", "N"
				If do_insert() = False Then
				Else
					GoTo update_process
				End If
				
			Case "D"

				If do_delete() = False Then
				Else
					GoTo update_process
				End If
				
			Case "U"
				If do_update() = False Then
				Else
					GoTo update_process
				End If
		End Select
		
		
		Exit Sub
		
update_process: 
		
		If dbug Then
			mod_trace("row_update", "---------->", "", "", "", "", "", "", "")
		End If
		
        statupd.Text = "Running SQL..."
        ' splitup_line splits dosql_parms on vbCrLf into the shared words array and words_count.
        ' Each piece runs as its own statement before dosql. Example: two parameter lines give
        ' three do_sql_new calls in total. A words_count of 0 skips the loop.
        splitup_line(dosql_parms, vbCrLf, True, False)

        For i = 1 To words_count
			SQLHistory.runfrom = "Row Update"
			do_sql_new(db, words(i), opt.maxrows(db), opt.maxcol(db), Nothing, "N", ok, errmsg, empty_int, False, statupd, comabort, Nothing, False, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, opt.hist_inc_upd(db), False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
		Next 
		SQLHistory.runfrom = "Row Update"

		do_sql_new(db, dosql, opt.maxrows(db), opt.maxcol(db), Nothing, "N", ok, errmsg, empty_int, False, statupd, comabort, Nothing, False, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, opt.hist_inc_upd(db), False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
		
		' statupd and has_made_changes reflect ok and errmsg as they stand after the final call
		' for dosql.
		statupd.Text = errmsg
		If ok Then
			has_made_changes = False
			set_caption()
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		' When the prompt_tran option is set and the statement left rows updated inside an open
		' transaction, message 4 from do_msg is shown.
		If (Not db Is Nothing) And opt.prompt_tran(db) Then
			If db.dbobj.InTransaction And db.dbobj.NumRowsUpdated > 0 Then
				i = 4
				MsgBox(do_msg(i, db))
			End If
		End If
		
		Exit Sub
		
err_handler: 
		err_msg_simple("comupd", Err.Description, "")
		
	End Sub
End Class
