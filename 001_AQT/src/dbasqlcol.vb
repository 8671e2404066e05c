' A dialog that adds one column to a query builder's column list, or edits one that already exists
' there. load_info fills a working QCol and the form's controls. It copies from passcol when the
' call type is "m" and starts from a new column when it is "a". Control handlers mark the form as
' changed. save_changes then either adds the working column to QB or copies it into passcol and
' tells fgui. The prev/next menus move through fgui's column grid, saving first when OK is
' enabled, and then reload.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Xceed.Grid
Friend Class dbasqlcol
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' While true, the table and column selection handlers return without acting; load_info clears
	''' it once the controls are filled.
	''' </summary>
	Private setting_up As Boolean
	Public QB As aqtQB
	Public db As AQTDatabase
	Public groupquery As Boolean
	''' <summary>
	''' The column being edited in "m" mode; load_info copies it into col, and save_changes writes
	''' col back into it.
	''' </summary>
	Public passcol As QCol
	''' <summary>
	''' Working copy that all edits go into; load_info recreates it, so unsaved edits are dropped on
	''' refresh or navigation.
	''' </summary>
	Private col As QCol
	Private selected_tab As QTab
	Private selected_tabcol As QTabCol
	
	''' <summary>
	''' One-based position of the current column among the grid's sorted rows; prev/next bounds are
	''' checked against it.
	''' </summary>
	Public dbasqlcol_colid As Short
	
	Public fgui As dbagui
	
	Private changed As Boolean
	
	Public optsql_sortcols As Boolean
	
	''' <summary>
	''' Rebuilds the column list from the table, with each item carrying its QTabCol. It selects the
	''' entry that equals tabcol and falls back to the first entry when none matches, for example
	''' when tabcol is Nothing.
	''' </summary>
	Private Sub load_cols(ByRef tab As QTab, ByRef tabcol As QTabCol)
		Dim reccol As QTabCol
		Dim achosen As Short
		
		achosen = 0
		cmbcols.Items.Clear()
		For	Each reccol In tab.Cols
			cmbcols.Items.Add(New ListItemObj(reccol.Colname, reccol))
			If Object.Equals(reccol, tabcol) Then
				achosen = CShort(cmbcols.Items.Count - 1)
			End If
		Next reccol
		cmbcols.SetSelected(achosen, True)
	End Sub
	
	''' <summary>
	''' In expression mode the function text is the expression. Otherwise the chosen column is
	''' formatted with its table's correlation, the function, the table name and the query's table
	''' count.
	''' </summary>
	Private Sub build_expr()
		Dim t As QTab
		If optqtype(1).Checked Then
			txtexpr.Text = cmbfuncs.Text
		Else
			If selected_tabcol Is Nothing Then Exit Sub
			t = selected_tabcol.Tab
			txtexpr.Text = Module2.sql_format_colname_simple(db, selected_tabcol.Colname, t.Correl, (cmbfuncs.Text), t.TabName, CShort(QB.QTabs.Count), 0)
		End If
	End Sub
	
	''' <summary>
	''' OK needs a chosen column in column mode, or non-empty text in expression mode.
	''' </summary>
	Private Sub checkok()
		If optqtype(0).Checked Then
			comok.Enabled = Not (selected_tabcol Is Nothing)
		Else
			comok.Enabled = (Len(txtexpr.Text) > 0)
		End If
	End Sub
	
	Private Sub checkprevnext()
		' Navigation is off in add mode; prev is off at the first column and next at the last.
		menprev.Enabled = Not (dbasqlcol_calltype = "a" Or dbasqlcol_colid = 1)
		mennext.Enabled = Not (dbasqlcol_calltype = "a" Or dbasqlcol_colid = QB.QCols.Count)
	End Sub
	
	''' <summary>
	''' The flag is cleared first, so a second call before any further edit writes nothing.
	''' </summary>
	Private Sub save_changes()
		On Error GoTo err_handler
		If Not changed Then Exit Sub
		changed = False
		' The old column is unmarked before the new one is marked, so reselecting the same column
		' leaves it marked in the SQL.
		If dbasqlcol_calltype = "m" And Not (passcol Is Nothing) Then
			If Not (passcol.TabCol Is Nothing) Then
				passcol.TabCol.insql = False
			End If
		End If
		If optqtype(0).Checked Then
			col.TabCol = selected_tabcol
			If Not (selected_tabcol Is Nothing) Then
				selected_tabcol.insql = True
			End If
			col.Func = cmbfuncs.Text
		Else
			col.TabCol = Nothing
			col.Func = txtexpr.Text
		End If
		col.asname = txtcolas.Text
		If groupquery Then
			col.GroupOrder = CShort(Val(txtgby.Text))
		End If
		' Val gives 0 for blank or non-numeric text, so those fall to the defaults: no sort,
		' ascending, column shown.
		If Val(txtoby.Text) > 0 Then
			col.SortOrder = CShort(Val(txtoby.Text))
			col.SortAsc = optordasc(0).Checked
			col.ShowCol = chkorddisp.Checked
		Else
			col.SortOrder = 0
			col.SortAsc = True
			col.ShowCol = True
		End If
		
		' Add mode appends the working column; edit mode copies it into the grid's column and has
		' the GUI refresh that column's expression.
		If dbasqlcol_calltype = "a" Then
			QB.AddCol(col)
		Else
			passcol.SetValue(col)
			fgui.change_colexpression()
		End If
Exit Sub
err_handler: 
		err_msg_simple("save_changes", Err.Description, "")
	End Sub
	
	Private Sub chkorddisp_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkorddisp.CheckStateChanged
		changed = True
	End Sub
	
	Private Sub cmbcols_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbcols.SelectedIndexChanged
		Dim reccol As ListItemObj
		If cmbcols.SelectedIndex = -1 Or setting_up Then Exit Sub
		changed = True
		reccol = cmbcols.SelectedItem
		selected_tabcol = reccol.Data
		checkok()
		stattab.Items.Item(0).Text = selected_tabcol.Colname
		stattab.Items.Item(1).Text = selected_tabcol.coltype
		stattab.Items.Item(2).Text = selected_tabcol.coldesc
		' Rebuilds the function list for the column's type. The flag is true when grouping and
		' this column has no group-by position, which lets the function list differ for aggregated
		' columns.
		Module2.build_func_combobox(db, cmbfuncs, selected_tabcol.coltype, groupquery And col.GroupOrder = 0, "", False)
		build_expr()
	End Sub
	
	Private Sub cmbfuncs_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbfuncs.TextChanged
		' Routes typed text through the selection handler, so typing a function behaves like
		' picking one.
		cmbfuncs_SelectedIndexChanged(cmbfuncs, New System.EventArgs())
	End Sub
	
	Private Sub cmbfuncs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbfuncs.SelectedIndexChanged
		checkok()
		build_expr()
		changed = True
	End Sub
	
	Private Sub cmbtabs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbtabs.SelectedIndexChanged
		Dim rectab As ListItemObj
		If cmbtabs.SelectedIndex = -1 Or setting_up Then Exit Sub
		changed = True
		rectab = cmbtabs.SelectedItem
		selected_tab = rectab.Data
		If Not (selected_tab Is Nothing) Then
			' Nothing is passed, so the first column of the new table becomes selected.
			load_cols(selected_tab, Nothing)
			checkok()
		End If
	End Sub
	
	Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
		Me.Close()
	End Sub
	
	Private Sub comdetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdetail.Click
		' Show the pop-up text detail field, so the user can read
		' and/or edit the contents of the text.
		txtdetail = cmbfuncs.Text
		dbatxtdetail.ShowDialog()
		cmbfuncs.Text = txtdetail
	End Sub
	
	Private Sub cominc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cominc.Click
		MsgBox("For some databases it is possible to ORDER BY a column but not have it in the SELECT list. This box specifies whether or not the column is to be in the SELECT list.")
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		save_changes()
		Me.Close()
	End Sub
	
	Private Sub comref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comref.Click
		load_info()
	End Sub
	
	Private Sub Form_Initialize_Renamed()
	End Sub
	
	Private Sub dbasqlcol_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		initialise_form(Me)
		Label7.Enabled = groupquery
		txtgby.Enabled = groupquery
		window_setpos_simple(Me, 1, 2, "", False, False, 0, 0, 0, 0, False)
		load_info()
		init_menubar(MainMenu1)
	End Sub
	
	Public Sub load_info()
		On Error GoTo err_handler
		Dim seltab As QTab
		seltab = Nothing
		'start off by creating a new column, and initialise it to
		'the default for this particular QGrid.
		col = New QCol(QB)
		If dbasqlcol_calltype = "m" Then
			col.SetValue(passcol)
		End If
		'if viewing, editing, etc.
		If Not (col.TabCol Is Nothing) Then
			' A column's own table is preselected; otherwise the first table of the one-based
			' collection is, if there is one.
			seltab = col.TabCol.Tab
		Else
			If QB.QTabs.Count > 0 Then
				seltab = CType(QB.QTabs.Item(1), QTab)
			End If
		End If
		
		Call build_tab_combobox(cmbtabs, QB.QTabs, seltab, Nothing)
		
		'if there is an associated tab, load its columns
		If Not (seltab Is Nothing) Then
			load_cols(seltab, col.TabCol)
		End If
		
		txtcolas.Text = col.asname
		
		If groupquery Then
			txtgby.Text = CStr(col.GroupOrder)
		Else
			txtgby.Text = ""
		End If
		
		' check whether the orderby and display ones
		' of the same selection
		If col.SortOrder > 0 Then
			txtoby.Text = CStr(col.SortOrder)
			optordasc(0).Checked = col.SortAsc
			chkorddisp.Checked = col.ShowCol
		Else
			txtoby.Text = ""
			optordasc(0).Checked = True
			cominc.Enabled = False
			chkorddisp.CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		' Whatever the branch above set, the info button ends up enabled only when the display box
		' is unchecked.
		cominc.Enabled = (chkorddisp.CheckState = System.Windows.Forms.CheckState.Unchecked)
		
		' Only an edited column with no table column opens in expression mode. The radio is set
		' before the text, because its handler clears the expression box and rebuilds the function
		' list.
		If col.TabCol Is Nothing And dbasqlcol_calltype = "m" Then
			optqtype(1).Checked = True
			txtexpr.Text = RTrim(col.Func)
			cmbfuncs.Text = ""
		Else
			optqtype(0).Checked = True
			cmbfuncs.Text = RTrim(col.Func)
		End If
		setting_up = False
		' Table, column and frame3 choices are editable only when adding.
		cmbtabs.Enabled = (dbasqlcol_calltype = "a")
		cmbcols.Enabled = (dbasqlcol_calltype = "a")
		frame3.Enabled = (dbasqlcol_calltype = "a")
		checkok()
		checkprevnext()
		' Reset last, since setting the controls above fires handlers that mark the form changed.
		changed = False
		Exit Sub
err_handler: 
		err_msg_simple("load_info", Err.Description, "")
	End Sub
	
	Private Sub lstconst_Click()
	End Sub
	
	
	Private Sub Frame2_DragDrop(ByRef source As System.Windows.Forms.Control, ByRef x As Single, ByRef y As Single)
	End Sub
	
	Private Sub lstvars_Click()
	End Sub
	
	Private Sub dbasqlcol_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		window_savepos_simple(Me, 1, 2, False, 0, 0)
	End Sub
	
	Public Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub
	
	Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
		show_help(240)
	End Sub
	
	Public Sub mennext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennext.Click
		On Error GoTo err_handler
		If dbasqlcol_colid < QB.QCols.Count Then
			' Saving only when OK is enabled keeps an incomplete column from being written.
			If comok.Enabled Then save_changes()
			dbasqlcol_colid = dbasqlcol_colid + 1
			goto_prev_next()
		End If
		Exit Sub
err_handler: 
		err_msg_simple("next", Err.Description, "")
	End Sub
	
	Public Sub menprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprev.Click
		If dbasqlcol_colid > 1 Then
			If comok.Enabled Then save_changes()
			dbasqlcol_colid = dbasqlcol_colid - 1
			goto_prev_next()
		End If
	End Sub
	
	Private Sub goto_prev_next()
		Dim passdr As Xceed.Grid.DataRow
		If dbasqlcol_colid >= 1 And dbasqlcol_colid <= fgui.xgcols.DataRows.Count Then
			' Rows are taken in the grid's displayed order; colid 3 picks zero-based item 2, which
			' also becomes the grid's current row.
			passdr = fgui.xgcols.GetSortedDataRows(False).Item(dbasqlcol_colid - 1)
			fgui.xgcols.CurrentRow = passdr
			passcol = passdr.Tag
			load_info()
		End If
	End Sub
	
	Private Sub optordasc_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optordasc.CheckedChanged
		If eventSender.Checked Then changed = True
	End Sub
	
	Private Sub optqtype_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optqtype.CheckedChanged
		' Both radios raise this event; only the one becoming checked does the work.
		Dim Index As Short = optqtype.GetIndex(eventSender)
		If eventSender.Checked Then
			If Index = 0 Then
				' Column mode empties the list; selecting a column fills it with functions for
				' that column's type.
				cmbfuncs.Items.Clear()
				sstatmsg.Text = ""
				Label1.Text = "Column Function"
			Else
				Module2.build_constants_combobox(db, cmbfuncs, "all", groupquery)
				sstatmsg.Text = "Select an Expression, or type one into the Column Expression box"
				Label1.Text = "Expression"
			End If
			cmbtabs.Enabled = (Index = 0)
			cmbcols.Enabled = (Index = 0)
			' In column mode build_expr writes the box, so the user cannot type into it.
			txtexpr.ReadOnly = Index = 0
			txtexpr.Text = ""
			checkok()
			changed = True
		End If
	End Sub
	
	Private Sub txtcolas_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtcolas.TextChanged
		changed = True
	End Sub
	
	Private Sub txtexpr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtexpr.TextChanged
		comok.Enabled = (Len(txtexpr.Text) > 0)
		If optqtype(1).Checked Then
			' In column mode the text is generated, so only typing in expression mode counts as a
			' change.
			changed = True
		End If
	End Sub
	
	Private Sub txtgby_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtgby.Leave
		' A value of 0 or a non-numeric value shows as blank; "3x" becomes "3".
		txtgby.Text = CStr(IIf(Val(txtgby.Text) = 0, "", Val(txtgby.Text)))
		changed = True
	End Sub
	
	Private Sub txtoby_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtoby.TextChanged
		' The order options apply only to a positive sort position. With no sort, display is
		' forced on so the column stays in the SELECT list.
		frame1.Enabled = Len(txtoby.Text) > 0
		chkorddisp.Enabled = Val(txtoby.Text) > 0
		cominc.Enabled = Val(txtoby.Text) > 0
		If Val(txtoby.Text) = 0 Then
			chkorddisp.CheckState = System.Windows.Forms.CheckState.Checked
		End If
		changed = True
	End Sub
	
	Private Sub txtoby_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtoby.Leave
		' Normalises the number, so "02" becomes "2" and "0" or non-numeric text becomes blank.
		txtoby.Text = CStr(Val(txtoby.Text))
		If txtoby.Text = "0" Then
			txtoby.Text = ""
		End If
		
	End Sub
	
	Private Sub VScroll1_Change(ByVal newScrollValue As Integer)
		' The scroll value is negated, so a value of -3 shows as group position 3. Functions are
		' rebuilt because group-by status changes the allowed functions.
		txtgby.Text = CStr(newScrollValue * -1)
		col.GroupOrder = CShort(Val(txtgby.Text))
		If optqtype(0).Checked And Not (selected_tabcol Is Nothing) Then Module2.build_func_combobox(db, cmbfuncs, selected_tabcol.coltype, groupquery And col.GroupOrder = 0, "", False)
		changed = True
	End Sub
	
	Private Sub VScroll2_Change(ByVal newScrollValue As Integer)
		On Error GoTo err_handler
		' Negated as for the group position; txtoby's change handler then updates the order
		' controls.
		txtoby.Text = CStr(newScrollValue * -1)
		Exit Sub
err_handler: 
		err_msg_simple("VScroll2_Change", Err.Description, "")
	End Sub
	
	Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
		' Acts only when scrolling ends, not on every intermediate step.
		Select Case eventArgs.Type
			Case System.Windows.Forms.ScrollEventType.EndScroll
				VScroll1_Change(eventArgs.NewValue)
		End Select
	End Sub
	
	Private Sub VScroll2_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll2.Scroll
		Select Case eventArgs.Type
			Case System.Windows.Forms.ScrollEventType.EndScroll
				VScroll2_Change(eventArgs.NewValue)
		End Select
	End Sub
End Class
