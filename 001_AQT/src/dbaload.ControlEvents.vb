' Drives the controls of a data-load form: it builds the source-field grid and the source-type
' tree, keeps each row's sample value and field name in step with its load spec while the user
' types, and turns checkbox and combo changes into updates of load options, target-table state and
' warnings. setup_xgsource must run first, because it wires the Load Spec column's editor events.
' ActivatingControl then attaches editor_TextChanged to the open text box, and DeactivatingControl
' detaches it, so only the editor being used feeds the live preview. The handlers share form-level
' state such as xgSource, source_data, source_headings, db, source_db, load_options and
' table_name_changed.
Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class dbaload
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Columns are defined only while the grid has none, so later calls keep the existing layout
	''' and rows. The Remove-then-Add pairs below leave exactly one subscription per event however
	''' often this runs.
	''' </summary>
	Private Sub setup_xgsource()
		Dim found_textrow As Boolean
		Try
			
			If xgSource.Columns.Count = 0 Then
				grid_setup_xg(xgSource, True, True, "simple")
				' Other code reads cells by position in this list: 0 is Field Name, 2 is Load Spec
				' and 3 is Sample of Data, so reordering the names here would break
				' editor_TextChanged and source_setvalue_all.
				grid_setcols_xg(xgSource, "Field Name,Type,Load Spec,Sample of Data,Sort, Nulls", "", False, "s,s,s,s,i,b", "t,t,t,t,f,f", "t,t,f,t,t", True, "", False, "")
				'turn off reorder cols as drtarget stuff makes it unstable/unpredicatable after mods
				'uses current load_flds for presets
				xgSource.RowSelectorPane.Visible = True
				xgSource.SelectionMode = System.Windows.Forms.SelectionMode.None
			End If
			
            'have to set this here as grid_setcols messes with the Row added elements
            ColumnManagerRow2.Font = New Font(ColumnManagerRow2.Font, FontStyle.Regular)
			
            'use drtarget instead of drstaget 5/19/2005
            RemoveHandler drtS.CellValueChanged, AddressOf drtS_CellValueChanged
            AddHandler drtS.CellValueChanged, AddressOf drtS_CellValueChanged
			
			' Column 2 is Load Spec; hooking its editor's activate and deactivate events lets the
			' preview update on each keystroke rather than only when the edit is committed.
			RemoveHandler xgSource.Columns(2).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
			AddHandler xgSource.Columns(2).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
            RemoveHandler xgSource.Columns(2).CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
            AddHandler xgSource.Columns(2).CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
			
			'Added this to support custom heading bar in the original columns row
			For Each r As Xceed.Grid.Row In xgSource.FixedHeaderRows
				If TypeOf r Is TextRow Then
					found_textrow = True
				End If
			Next 
			If Not found_textrow Then
				add_header_row(xgSource, trSource, "Columns in Source")
			Else
                found_textrow = False
			End If

        Catch ex As Exception
            err_msg_simple("dbaload > setup_xgsource: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only WinTextBox editors get the listener; any other editor type is left alone.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        Try
            If TypeOf e.Control Is Xceed.Editors.WinTextBox Then
                Dim winTextBox As Xceed.Editors.WinTextBox
                winTextBox = CType(e.Control, Xceed.Editors.WinTextBox)
                ' Each activation adds one handler and the matching deactivation removes it, so
                ' the two must stay paired or one keystroke would fire editor_TextChanged several
                ' times.
                AddHandler winTextBox.TextBoxArea.TextChanged, AddressOf editor_TextChanged
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > CellEditorManager_ActivatingControl: ", ex.Message, "")
        End Try
    End Sub
	
    Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        Try
            Dim winTextBox As Xceed.Editors.WinTextBox
            winTextBox = CType(e.Control, Xceed.Editors.WinTextBox)
            RemoveHandler winTextBox.TextBoxArea.TextChanged, AddressOf editor_TextChanged
        Catch ex As Exception
            err_msg_simple("dbaload > CellEditorManager_DeactivatingControl: ", ex.Message, "")
        End Try
	End Sub
	
	''' <summary>
	''' Recomputes the current row's sample value and field name from its load spec; while the cell
	''' is being edited the cell Value is still the old text, so the live editor text is read
	''' instead.
	''' </summary>
	Private Sub editor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dr As Xceed.Grid.DataRow
        Dim sstr As String
        Dim q As Integer
        Dim cur_spec As String
        Dim tspec As String
        Try
            dr = CType(xgSource.CurrentRow, Xceed.Grid.DataRow)
            If xgSource.CurrentCell.IsBeingEdited() Then
                cur_spec = CType(xgSource.CurrentCell.CellEditorControl, Xceed.Editors.WinTextBox).TextBoxArea.Text
            Else
                cur_spec = CStr(dr.Cells.Item(2).Value)
            End If
            'update sample of data
            dr.Cells.Item(3).Value = load_setvalue(cur_spec, source_data, source_data_size, dr.Index + 1)
            'update heading
            If source_headings Is Nothing Then Exit Sub
            sstr = ""
            tspec = cur_spec
            ' Only specs wrapped in angle brackets name a heading; for "<3>" Mid strips the first
            ' and last characters, leaving "3".
            If tspec.StartsWith("<") And tspec.EndsWith(">") Then
                tspec = Mid(tspec, 2, Len(tspec) - 2)
                tspec = text_before(tspec, ":")
                If IsNumeric(tspec) Then
                    q = CInt(Val(tspec))
                    ' The heading index must lie between 1 and the array's upper bound; element 0
                    ' is never used, and a non-numeric or out-of-range value leaves sstr empty.
                    If q > 0 And q <= UBound(source_headings) Then
                        sstr = source_headings(q)
                    End If
                End If
            End If
            ' Runs for every spec, so an unbracketed or unmatched spec clears the Field Name cell.
            dr.Cells.Item(0).Value = sstr
        Catch ex As Exception
            err_msg_simple("dbaload > editor_TextChanged: ", ex.Message, "")
        End Try

    End Sub
	
	''' <summary>
	''' Builds the tree only once; the child keys F, X, T and Q become the node Names that
	''' set_tv_selected compares against, and Find with searchAllChildren locates the "opt" root
	''' again for each add.
	''' </summary>
	Private Sub build_tv()
		Dim k As String
		Try
			If tvsource.Nodes.Count > 0 Then Exit Sub
			k = "opt"
			tvsource.Nodes.Add(k, "Load data from")
			tvsource.Nodes.Find(k, True)(0).Nodes.Add("F", "File").EnsureVisible()
            tvsource.Nodes.Find(k, True)(0).Nodes.Add("X", "Excel Worksheet")
            tvsource.Nodes.Find(k, True)(0).Nodes.Add("T", "Table")
            tvsource.Nodes.Find(k, True)(0).Nodes.Add("Q", "Query")

        Catch ex As Exception
            err_msg_simple("dbaload > build_tv: ", ex.Message, "")
        End Try
	End Sub
	
	''' <summary>
	''' Searches only the direct children of the first root node; if no Name matches, the current
	''' selection is left unchanged.
	''' </summary>
	Private Sub set_tv_selected(ByRef tvkey As String)
		Dim startindex As Short
		Dim endindex As Short
		Dim i As Short
		Try
			startindex = 0
			endindex = tvsource.Nodes(0).Nodes.Count - 1
			For i = startindex To endindex
				If (tvsource.Nodes(0).Nodes(i).Name = tvkey) Then
					tvsource.SelectedNode = tvsource.Nodes(0).Nodes(i)
				End If
			Next 
        Catch ex As Exception
            err_msg_simple("dbaload > set_tv_selected: ", ex.Message, "")
        End Try
	End Sub
	
	''' <summary>
	''' Refreshes Sample of Data for every row from the committed Load Spec values, the batch form
	''' of what editor_TextChanged does for one row.
	''' </summary>
	Private Sub source_setvalue_all()
		Dim i As Short
		Dim reset_culture As Boolean
		Try
			' For an Excel source read without the native option, the culture is switched while
			' values are formatted.
			If load_options.source_type = "X" And Not chkxlnative.Checked Then
				CultureSet()
				reset_culture = True
			End If
			'update sample of data
			For i = 0 To xgSource.DataRows.Count - 1
                DirectCast(xgSource.DataRows(i), Xceed.Grid.CellRow).Cells.Item(3).Value = load_setvalue(CStr(DirectCast(xgSource.DataRows(i), Xceed.Grid.CellRow).Cells.Item(2).Value), source_data, source_data_size, i + 1)
			Next 
        Catch ex As Exception
            err_msg_simple("dbaload > source_setvalue_all: ", ex.Message, "")
        End Try
		' Placed after the Try block so the culture is restored even when the loop fails, since
		' the Catch handles the error and execution continues here.
		If reset_culture Then CultureReset()
	End Sub
	
	''' <summary>
	''' Switches create-table mode on or off and makes the table grid, mapping box and scan button
	''' follow it.
	''' </summary>
	Private Sub chkcreate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkcreate.CheckStateChanged
		Dim cval As Boolean
		cval = chkcreate.Checked
		frmtab.Enabled = cval
        create_table_mode = cval
        txtmapping.Enabled = cval
        xgtab_set_cols_visible(cval)
        ' The scan button appears only when creating a table and the source is a file.
        btnscan.Visible = cval And load_options.source_isfile
		If chkcreate.Checked Then
            load_xgtarget_grid()
            ' From here on any error, for example the combo being unable to take focus, is skipped
            ' so the status text is still set.
            On Error Resume Next
            _cmbtable_0.Focus()
            ToolStripStatusLabel1.Text = "See the Options tab for Create Table Options"
		Else
			' When leaving create mode, the target table is reapplied only if a target database is
			' selected.
			If db IsNot Nothing Then
                change_table_name(0)
            End If
		End If
		set_warning()
	End Sub

    ''' <summary>
    ''' Columns 1 and 2 become editable, and column 3 visible, only in create mode.
    ''' </summary>
    Private Sub xgtab_set_cols_visible(ByVal createmode As Boolean)
        xgTab.Columns(1).ReadOnly = Not createmode
        'Type and Width enabled in createmode
        xgTab.Columns(2).ReadOnly = Not createmode
        xgTab.Columns(3).Visible = createmode
    End Sub
	
	Private Sub chkdel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdel.CheckStateChanged
        set_warning()
    End Sub
	
	Private Sub chkdrop_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdrop.CheckStateChanged
		set_warning()
	End Sub
	
	''' <summary>
	''' The script option is usable only when at least one of the two mode boxes is checked.
	''' </summary>
	Private Sub chkmode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _chkmode_1.CheckedChanged, _chkmode_0.CheckedChanged, chkmode.CheckStateChanged
        Try
            Dim Index As Short = chkmode.GetIndex(CType(eventSender, System.Windows.Forms.CheckBox))
            chkscript.Enabled = ((chkmode(0).CheckState = System.Windows.Forms.CheckState.Checked) Or (chkmode(1).CheckState = System.Windows.Forms.CheckState.Checked))
        Catch ex As Exception
            err_msg_simple("dbaload > chkmode_CheckStateChanged: ", ex.Message, "")
        End Try
	End Sub
	
	''' <summary>
	''' Unchecking only clears the option; names already set by set_source_same_schema_name are not
	''' undone.
	''' </summary>
	Private Sub chksametab1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksametab1.CheckStateChanged
        Try
            load_options.same_schema_name = (chksametab1.CheckState = System.Windows.Forms.CheckState.Checked)
            If load_options.same_schema_name Then
                set_source_same_schema_name()
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > chksametab1_CheckStateChanged: ", ex.Message, "")
        End Try
	End Sub
	
	Private Sub chksametab2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksametab2.CheckStateChanged
        Try
            load_options.same_name = (chksametab2.CheckState = System.Windows.Forms.CheckState.Checked)
            If load_options.same_name Then
                set_source_same_name()
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > chksametab1_CheckStateChanged: ", ex.Message, "")
        End Try
	End Sub
	
	''' <summary>
	''' Index identifies which combo changed: 0 sets the target database, 1 and 2 set the source
	''' database; the second Select runs after the assignment so load_xgtab and reset_source see the
	''' new database.
	''' </summary>
	Private Sub cmbdbs_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.TextChanged
		Dim Index As Short
        Dim Items As AQTDatabase
		Try
			Index = cmbdbs.GetIndex(CType(eventSender, System.Windows.Forms.ComboBox))
			Items = Databases.GetComboItem(cmbdbs(Index))
            Select Case Index
                Case 0
                    db = Items
                    set_dbs_color(db)
                Case 1
                    source_db = Items
                Case 2
                    source_db = Items
                    ' For combo 2, column 1 of the source grid is hidden.
                    xgSource.Columns(1).Visible = False
                    'turn off target column changes (embeded msql query change)
            End Select
			Select Case Index
                Case 0
                    load_xgtab(db, _cmbtable_0.Text)
                Case 1, 2
                    reset_source()
            End Select

            If db IsNot Nothing Then
                ' The to-date checkbox is shown only when the target database's aqt_type is "O".
                chktodate.Visible = (db.aqt_type = "O")
            End If
		Catch ex As Exception
			err_msg_simple("dbaload > cmbdbs_TextChanged: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub cmbdbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmbdbs_1.SelectedIndexChanged, cmbdbs.SelectedIndexChanged
		Try
			Dim Index As Short = cmbdbs.GetIndex(CType(eventSender, System.Windows.Forms.ComboBox))
			' Routes selection changes through the TextChanged handler so both events share one
			' path.
			cmbdbs_TextChanged(cmbdbs(Index), New System.EventArgs())
		Catch ex As Exception
			err_msg_simple("dbaload > cmbdbs_SelectedIndexChanged: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub cmbmode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbmode.TextChanged
		set_warning()
	End Sub
	
	Private Sub cmbmode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbmode.SelectedIndexChanged
        Try
            set_warning()
            change_load_mode()
            ' Any mode other than the first needs key columns, so an empty key box triggers a
            ' primary-key lookup.
            If cmbmode.SelectedIndex > 0 And txtkey.Text = "" Then
                get_pk_for_table()
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > cmbmode_SelectedIndexChanged: ", ex.Message, "")
        End Try
	End Sub
	
	Private Sub cmbsheet_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' The view button is enabled only once a sheet name is entered.
		comview(1).Enabled = Not (cmbsheet.Text = "")
	End Sub
	
	Private Sub cmbtable_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' The flag is raised only outside create mode; the Leave handlers clear it after applying
		' the name.
		If chkcreate.CheckState = System.Windows.Forms.CheckState.Unchecked Then table_name_changed = True
	End Sub

	Private Sub _cmbtable_0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmbtable_0.SelectedIndexChanged
		Try
			change_table_name(0)
		Catch ex As Exception
			err_msg_simple("dbaload > _cmbtable_0_SelectedIndexChanged: ", ex.Message, "")
		End Try
	End Sub

    Private Sub _cmbtable_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmbtable_1.SelectedIndexChanged
        Try
            change_table_name(1)
        Catch ex As Exception
            err_msg_simple("dbaload > _cmbtable_1_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub

	''' <summary>
	''' Leave applies names typed into the box, which never raise SelectedIndexChanged.
	''' </summary>
	Private Sub _cmbtable_0_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmbtable_0.Leave
		Try
			change_table_name(0)
			table_name_changed = False
		Catch ex As Exception
			err_msg_simple("dbaload > _cmbtable_0_Leave: ", ex.Message, "")
		End Try
	End Sub
    Private Sub _cmbtable_1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmbtable_1.Leave
        Try
            change_table_name(1)
            table_name_changed = False
        Catch ex As Exception
            err_msg_simple("dbaload > _cmbtable_1_Leave: ", ex.Message, "")
        End Try
    End Sub
	
	Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
		' The abort flag is set before AbortQuery is called, and the button's Tag text is passed
		' along with the target database.
		abort = True
		AbortQuery(db, CStr(comabort.Tag))
	End Sub
	
	Private Sub comabove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabove.Click
	End Sub
	
	Private Sub comact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comact.Click
        Try
            ' errmsg is treated as the status of the open; only when it is empty is the workbook
            ' activated and the application window made visible.
            xs = excel_open_file(load_options.local_filename, "", xa, xw, False, False, chkro.Checked)
            If errmsg = "" Then
                'UPGRADE_WARNING: Couldn't resolve default property of object xw. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                xw.Activate()
                'UPGRADE_WARNING: Couldn't resolve default property of object xa. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                xa.Visible = True
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > comact_Click: ", ex.Message, "")
        End Try
	End Sub
	
    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        Me.Close()
    End Sub

	Private Sub comkey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comkey.Click
        ' A target table is required; otherwise the user is told and sent back to the table box.
        If _cmbtable_0.Text = "" Then
            MsgBox("Specify a target table first")
            On Error Resume Next
            _cmbtable_0.Focus()
            Exit Sub
        End If
        query_pk_for_table()
        set_pk_list()
    End Sub
    ''' <summary>
    ''' Queries the target table's primary key, then shows dbapk modally with this form as owner;
    ''' after it closes, a zero indnum(3) means there is nothing to put in the key list.
    ''' </summary>
    Private Sub query_pk_for_table()
        Dim save_targetname As String
        Try
            save_targetname = _cmbtable_0.Text

            If dbug Then mod_trace("dbaloadPK", save_targetname, "", "", "", "", "", "", "")
            ' Slot 3 here matches the indnum(3) check made after the dialog closes.
            get_primary_key(db, 3, "", "", "", ToolStripStatusLabel1, comabort, True, save_targetname, Nothing)
            dbapk.db = db
            dbapk.Tname = save_targetname
            dbapk.called_by_data = False
            dbapk.ask_to_save_pk = True
            dbapk.auto_save_pk = False
            'UPGRADE_WARNING: Change form showing from vb6 to vb.net. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            VB6.ShowForm(dbapk, 1, Me)
            If indnum(3) = 0 Then Exit Sub
            set_pk_list()
        Catch ex As Exception
            err_msg_simple("dbaload > query_pk_for_table: ", ex.Message, "")
        End Try
    End Sub
	
End Class
