Option Strict Off
Option Explicit On
Imports Xceed.Grid
Partial Friend Class dbadata
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns the 1-based number of the column named cname, compared case-insensitively, in the
	''' cached metadata for Tname. Returns 0 when there is no connection, no table name, metadata
	''' could not be loaded, or no name matches. Errors are reported and also leave 0.
	''' </summary>
	Private Function get_col_number_in_table(ByRef cname As String, Optional ByRef cno As Short = 0, Optional ByRef Tname As String = "") As Short
		On Error GoTo err_handler
		
		'UPGRADE_WARNING: Array has a new behavior. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="FCDE1AFB-4AB9-4710-9D31-D434CEF0FF59"'
		Dim cols(0) As column_type
		'UPGRADE_WARNING: Dimension ctin was previously set to 0. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="92AFD504-88F4-475E-8189-C11AA3EAFDDF"'
		Dim ctin, ctix As Boolean
		'UPGRADE_WARNING: Couldn't resolve default property of object cols(). Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Dim c As column_type
		
		Dim ctname As String = ""
		
		get_col_number_in_table = 0
		' Tname is ByRef, so a caller passing an empty variable gets it filled with the query's
		' first table name.
		If Tname = "" Then
			Tname = qinfo_Renamed.tab1_quoted
		End If
		If db Is Nothing Then
			Exit Function
		End If
		If slotno > 0 Then
			ctname = tabinfo(slotno).tname
		End If
		
		' Metadata is reloaded only on the first call or when the requested table differs from the
		' table in the cached slot. A failed load leaves slotno at 0, so ctname stays empty and
		' the next call with a table name tries again.
		If got_colinfo = False Or ctname <> Tname Then
			If Tname = "" Then
				Exit Function
			End If
			got_colinfo = True
			slotno = get_colinfo(db, Tname, , , , , , ToolStripStatusLabel1, , , , , , abortbutton, , "T")
			' When db.aqt_type is "Y", get_colinfo_mysql adds to the same slot.
			If slotno > 0 And db.aqt_type = "Y" Then
				get_colinfo_mysql(db, Tname, slotno, ToolStripStatusLabel1, , abortbutton)
			End If
		End If
		
		If slotno = 0 Then
			Exit Function
		End If
		' cno is only a position hint. It is used only when the table column at that position has
		' the same name, because the query may select a subset of columns or reorder them. A
		' mismatch or an out-of-range cno falls through to the full scan.
		If cno > 0 And cno <= tabinfo(slotno).cols.Count Then
			c = New column_type(db)
			'UPGRADE_WARNING: Couldn't resolve default property of object qinfo.cols(cno). Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			c = tabinfo(slotno).cols.Item(cno)
			If StrComp(c.Name, cname, CompareMethod.Text) = 0 Then
				get_col_number_in_table = cno
				Exit Function
			End If
		End If
		' The full scan returns c.colno, not the loop position, so the result follows the
		' metadata's own numbering.
		For	Each c In tabinfo(slotno).cols
			If StrComp(c.Name, cname, CompareMethod.Text) = 0 Then
				get_col_number_in_table = c.colno
				Exit Function
			End If
		Next c
		
		Exit Function
err_handler: 
		ctname = "get_col_number"
		err_msg_simple(ctname, Err.Description)
	End Function
	
	''' <summary>
	''' Returns the 0-based grid Index of the column whose metadata name matches cname
	''' case-insensitively, and sets coltype from it. Returns -1 with coltype 0 when no column
	''' matches. Columns without aqtcolinfo in their Tag are skipped.
	''' </summary>
	Private Function get_col_number_in_query(ByRef cname As String, ByRef coltype As Short) As Short
		On Error GoTo err_handler
		
		Dim c As column_type
		Dim colinfo As aqtdbinterface.aqtcolinfo
		
		get_col_number_in_query = -1
		coltype = 0
		
		For	Each col As Xceed.Grid.Column In xgData.Columns
			If TypeOf col.Tag Is aqtdbinterface.aqtcolinfo Then
				colinfo = CType(col.Tag, aqtdbinterface.aqtcolinfo)
				If StrComp(colinfo.colname, cname, CompareMethod.Text) = 0 Then
					get_col_number_in_query = col.Index
					coltype = colinfo.coltype
					Exit Function
				End If
			End If
		Next col
		
		
		Exit Function
err_handler: 
		err_msg_debug("get_col_number_in_query", Err.Description)
	End Function
	
	''' <summary>
	''' Errors are swallowed; the result is then 0, the same as the first row.
	''' </summary>
	Private Function get_rowno() As Integer
		On Error Resume Next
		
		get_rowno = xgData.DataRows.IndexOf(xgData.CurrentRow)
	End Function
	
	''' <summary>
	''' Returns 0 when the column has no aqtcolinfo Tag.
	''' </summary>
	Private Function getcoltype_xg(ByRef gridcolnum As Short) As Short
		Dim i As Short
		Dim ctypdesc As String
		Dim colinfo As aqtdbinterface.aqtcolinfo
		
		If TypeOf xgData.Columns(gridcolnum).Tag Is aqtdbinterface.aqtcolinfo Then
			colinfo = CType(xgData.Columns(gridcolnum).Tag, aqtdbinterface.aqtcolinfo)
			getcoltype_xg = colinfo.coltype
		End If
	End Function
	
	''' <summary>
	''' The length reported is the column precision, colprec. Returns 0 when the column has no
	''' aqtcolinfo Tag.
	''' </summary>
	Private Function getcollen_xg(ByRef gridcolnum As Short) As Integer
		Dim i As Short
		Dim ctypdesc As String
		Dim colinfo As aqtdbinterface.aqtcolinfo
		
		If TypeOf xgData.Columns(gridcolnum).Tag Is aqtdbinterface.aqtcolinfo Then
			colinfo = CType(xgData.Columns(gridcolnum).Tag, aqtdbinterface.aqtcolinfo)
			getcollen_xg = colinfo.colprec
		End If
	End Function
	
	''' <summary>
	''' Finds the table column through the grid column's name, using the grid index as a position
	''' hint. Returns "" for query columns not found in the first table's metadata.
	''' </summary>
	Private Function getcoldef(ByRef gridcolnum As Short) As String
		Dim i As Short
		'UPGRADE_WARNING: Array has a new behavior. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="FCDE1AFB-4AB9-4710-9D31-D434CEF0FF59"'
		Dim cols(0) As column_type 'contains table field definitions
		'UPGRADE_WARNING: Couldn't resolve default property of object cols(). Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Dim cdef As column_type
		
		i = get_col_number_in_table(getcolname_xg(gridcolnum), gridcolnum)
		If i > 0 Then
			'UPGRADE_WARNING: Couldn't resolve default property of object qinfo.cols(i). Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			cdef = tabinfo(slotno).cols.Item(i)
			getcoldef = cdef.default_Renamed
		Else
			getcoldef = ""
		End If
	End Function
	
	''' <summary>
	''' The type name from col_type is combined with precision and scale. Returns "" when the column
	''' has no aqtcolinfo Tag.
	''' </summary>
	Private Function getcoltypef_xg(ByRef gridcolnum As Short) As String
		Dim i As Short
		Dim colinfo As aqtdbinterface.aqtcolinfo
		
		Dim coltyp As String
		
		If TypeOf xgData.Columns(gridcolnum).Tag Is aqtdbinterface.aqtcolinfo Then
			colinfo = CType(xgData.Columns(gridcolnum).Tag, aqtdbinterface.aqtcolinfo)
			coltyp = col_type(dbg, colinfo.coltype)
			getcoltypef_xg = format_col_type(coltyp, colinfo.colprec, colinfo.colscale)
		Else
			getcoltypef_xg = ""
		End If
	End Function
	
	Private Function unused_getcoltypec(ByRef gridcolnum As Short) As String
		unused_getcoltypec = ""
	End Function
	Private Function getcoltypec_xg(ByRef gridcolnum As Short) As String
		Dim colinfo As aqtdbinterface.aqtcolinfo
		
		If TypeOf xgData.Columns(gridcolnum).Tag Is aqtdbinterface.aqtcolinfo Then
			colinfo = CType(xgData.Columns(gridcolnum).Tag, aqtdbinterface.aqtcolinfo)
			getcoltypec_xg = col_type(dbg, colinfo.coltype)
		Else
			getcoltypec_xg = ""
		End If
	End Function
	
	Private Function getcoldesc_xg(ByRef gridcolnum As Short) As String
		Dim i As Short
		'UPGRADE_WARNING: Array has a new behavior. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="FCDE1AFB-4AB9-4710-9D31-D434CEF0FF59"'
		Dim cols(0) As column_type 'contains table field definitions
		'UPGRADE_WARNING: Couldn't resolve default property of object cols(). Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Dim cdef As column_type
		
		i = get_col_number_in_table(getcolname_xg(gridcolnum), gridcolnum)
		If i > 0 Then
			'UPGRADE_WARNING: Couldn't resolve default property of object qinfo.cols(i). Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			cdef = tabinfo(slotno).cols.Item(i)
			getcoldesc_xg = cdef.Desc
		Else
			getcoldesc_xg = ""
		End If
	End Function
	
	''' <summary>
	''' The auto column list is built once, on first use, and then reused. Membership is tested with
	''' the name wrapped in semicolons so one name cannot match inside another; for example "id"
	''' does not match ";userid;". This assumes every name in auto_col_list is enclosed in
	''' semicolons.
	''' </summary>
	Private Function getautoval_xg(ByRef gridcolnum As Short) As Boolean
		Dim colname As String = ""
		Dim retval As Boolean
		If TypeOf xgData.Columns(gridcolnum).Tag Is aqtdbinterface.aqtcolinfo Then
			Dim colinfo As aqtdbinterface.aqtcolinfo
			colinfo = CType(xgData.Columns(gridcolnum).Tag, aqtdbinterface.aqtcolinfo)
			colname = colinfo.colname
		End If
		If got_auto_cols = False Then
			get_auto_cols_xg()
		End If
		getautoval_xg = InStr(auto_col_list, ";" & colname & ";") > 0
	End Function
	
	Private Function getcolname_xg(ByRef gridcolnum As Short) As String
		If TypeOf xgData.Columns(gridcolnum).Tag Is aqtdbinterface.aqtcolinfo Then
			Dim colinfo As aqtdbinterface.aqtcolinfo
			colinfo = CType(xgData.Columns(gridcolnum).Tag, aqtdbinterface.aqtcolinfo)
			getcolname_xg = colinfo.colname
		Else
			getcolname_xg = ""
		End If
	End Function
	
	Private Function getlocked() As Boolean
		getlocked = dbadata_locked
	End Function
	
	''' <summary>
	''' True only for a data row whose Tag reads "*". Filter rows, the insertion row, no current
	''' row, or any error give False.
	''' </summary>
	Private Function is_modified_row() As Boolean
		On Error GoTo err_handler
		If xgData.CurrentRow Is Nothing Then
			Exit Function
		End If
		If TypeOf xgData.CurrentRow Is FilterRow Then
			Exit Function
		End If
		If TypeOf xgData.CurrentRow Is Xceed.Grid.InsertionRow Then
			Exit Function
		End If
		If xgData.CurrentRow Is Nothing Then
			is_modified_row = False
			Exit Function
		End If
		If get_obj_value(xgData.CurrentRow.Tag) = "*" Then
			is_modified_row = True
		End If
		
		Exit Function
err_handler: 
	End Function
	
	
	''' <summary>
	''' Builds the suffix appended to the status text. The Paused check comes first, so its warning
	''' takes precedence over the still-active one. The Display Limits hint depends on the status
	''' label text starting with "First"; if that wording changes, the hint silently disappears.
	''' </summary>
	Private Function open_cursor_msg() As String
		Dim ctmp As String = ". This may be locking database resources. Click on More (Ctrl+M) to get more rows or Close (Ctrl+Z) to close the query"
		If Not aqtq Is Nothing Then
			If aqtq.GetStatus() = "Paused" Then
				Return ". Warning: query is Paused" & ctmp
			End If
		End If
		If more_rows Then
			Return ". Warning: your query is still active" & ctmp
		ElseIf Strings.Left(ToolStripStatusLabel1.Text, 5) = "First" Then 
			Return ". Note: to display more rows, use Options > Display Limits."
		End If
		Return ""
	End Function
	
	
	'***********************************************************************
	' Description:
	' Open a dbarow window. This does two things:
	' 1. Checks that an open upd_mode row is not waiting to save the row.
	' It is left up to the user to check this.
	' 2. Checks that we are not still fetching data.
	' This function therefore need not do any checking.
	'***********************************************************************
	Private Sub open_dbarow(ByRef upmoden As Short, ByVal xg As Xceed.Grid.GridControl)
		
		If fetching_data Then
			MsgBox("Cannot do this while still fetching data")
			Exit Sub
		End If
		' xg.Tag must hold an aqtsqlgridinfo. The table name comes from the grid passed in, not
		' from qinfo_Renamed.
		Dim sqlgridinfo As AQT.aqtsqlgridinfo = xg.Tag
		Dim qi As AQT.query_info = sqlgridinfo.grid_queryinfo
		AQT.OpenDbarowWindow(upmoden, db, xg, dbarow_window, Me, qi.tab1_quoted)
		Exit Sub
	End Sub
	
	Private Sub unused_open_dbarow_xg(ByRef upmoden As Short)
		
		'Description: Open a dbarow window. This does two things:
		'1. Checks that an open upd_mode row is not waiting to save the row.
		'It is left up to the user to check this.
		'2. Checks that we are not still fetching data.
		'This function therefore need not do any checking.
		
		On Error GoTo err_handler
		
		If upmoden > 0 And dbadata_dbsactive = False Then
			MsgBox("There is no connection to database " & dbadata_dbname & " - you can only display the row.")
			Exit Sub
		End If
		
		If fetching_data = True Then
			MsgBox("Cannot do this while still fetching data")
			Exit Sub
		End If
		
		Dim actmode As String
		actmode = Mid("*UDIN", upmoden + 1, 1)
		
		Dim readonly_mode As Boolean
		If upd_mode Then
			readonly_mode = True
		Else
			readonly_mode = qinfo_Renamed.ReadOnly_Renamed
		End If
		If dbarow_window Is Nothing Then
			dbarow_window = New dbarownew
		Else
			If dbarow_window.has_made_changes = True Then
				If MsgBox("You have a Data Display window open with unsaved changes. Do you want to continue and lose the changes?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
					GoTo show_window
				End If
			End If
		End If
		With dbarow_window
			.setvars(Me, xgData, db, qinfo_Renamed.tab1_quoted, actmode, upmoden, dbadata_dbsactive, dbadata_dbname, readonly_mode, dbadata_caption, allow_update, qinfo_Renamed.procquery Or mult_result_sets)
		End With
		dbarow_window.Show()
		setmode()
show_window: 
		On Error Resume Next
		dbarow_window.BringToFront()
		If dbarow_window.WindowState = FormWindowState.Minimized Then
			dbarow_window.WindowState = FormWindowState.Normal
		End If
		Exit Sub
err_handler: 
		err_msg_simple("open_dbarow", Err.Description)
	End Sub
	
	'***********************************************************************
	' Description:
	' Set the auto_fields
	' New parameters:
	' In datastore 1 the length is set by the column definition in the database;
	' in datastores 2 and 3 the length is set in the array colsd.
	'***********************************************************************
	Private Sub set_auto_fields(Optional ByRef alwaysset As Boolean = False)
		Dim i As Short
		
		For i = 0 To xgData.Columns.Count - 1
			'UPGRADE_WARNING: Couldn't resolve default property of object xgData.DataRows().Cells(). Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If getautoval_xg(i) And (xgData.DataRows(xgData.DataRows.IndexOf(xgData.CurrentRow)).Cells(i).Value = "" Or alwaysset) Then
				'UPGRADE_WARNING: Couldn't resolve default property of object xgData.DataRows().Cells(). Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				xgData.DataRows(xgData.DataRows.IndexOf(xgData.CurrentRow)).Cells(i).Value = "(auto)"
			End If
		Next 
	End Sub
	
	'***********************************************************************
	' Description:
	' Set the buttons in the toolbar and menubar.
	'***********************************************************************
	Private Sub set_buttons()
		Dim got_cols As Boolean
		
		Dim got_rows, data_enabled, upddel_enabled, edit_enabled, disp_enabled As Boolean
		
		' An empty toolbar means the form is not set up yet, so nothing is refreshed.
		If ts.Items.Count = 0 Then 'toolbar was not set
			Exit Sub
		End If
		' Errors are ignored so that one failing item does not stop the remaining menus and
		' buttons from being updated.
		On Error Resume Next
		got_rows = xgData.DataRows.Count > 0
		' Editing is offered only for a single, non-read-only, non-procquery result whose rows are
		' all fetched. An open cursor (more_rows) or multiple result sets disable it.
		edit_enabled = Not (xgData.DataRows Is Nothing Or qinfo_Renamed.procquery Or qinfo_Renamed.ReadOnly_Renamed Or mult_result_sets Or more_rows)
		' In edit mode the row-window actions for new, update, delete and duplicate are off,
		' because changes are made in the grid itself.
		data_enabled = edit_enabled And Not upd_mode
		upddel_enabled = xgData.DataRows.Count > 0 And data_enabled
		' Display of a row is allowed for read-only results too, but never while in edit mode.
		disp_enabled = (xgData.DataRows.Count > 0) And upd_mode = False
		
		butt_setenabled(ts, "rowdisp", disp_enabled)
		butt_setenabled(ts, "rowupd", upddel_enabled)
		butt_setenabled(ts, "rowdel", upddel_enabled)
		butt_setenabled(ts, "rowdup", upddel_enabled)
		butt_setenabled(ts, "rownew", data_enabled)
		
		'UPGRADE_ISSUE: MenuItem property dbadata.menedata.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menedata.Visible = edit_enabled And allow_update
		
		'UPGRADE_ISSUE: MenuItem property dbadata.menedata.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		butt_setenabled(ts, "edit", edit_enabled And allow_update)
		_menshowrow_0.Enabled = xgData.DataRows.Count > 0 And upd_mode = False
		'UPGRADE_ISSUE: MenuItem property dbadata._menrowu_0.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menrowu_0.Enabled = xgData.DataRows.Count > 0 And upd_mode = False
		_menrowu_1.Enabled = upddel_enabled
		_menrowu_2.Enabled = upddel_enabled
		_menrowu_3.Enabled = upddel_enabled
		_menshowrow_1.Enabled = upddel_enabled
		_menshowrow_2.Enabled = upddel_enabled
		_menshowrow_3.Enabled = upddel_enabled
		_menrowu_4.Enabled = data_enabled
		_menshowrow_4.Enabled = data_enabled
		'UPGRADE_ISSUE: MenuItem property dbadata.menpaste.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menpaste.Enabled = upd_mode
		'UPGRADE_ISSUE: MenuItem property dbadata.menpastea.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menpastea.Enabled = upd_mode
		'UPGRADE_ISSUE: MenuItem property dbadata.menapply.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menapply.Enabled = has_pending_changes And upd_mode
		'UPGRADE_ISSUE: MenuItem property dbadata.menrempend.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menrempend.Enabled = has_pending_changes And upd_mode
		'UPGRADE_ISSUE: MenuItem property dbadata.menapply2.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menapply2.Enabled = has_pending_changes
		'UPGRADE_ISSUE: MenuItem property dbadata.menrempend2.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menrempend2.Enabled = has_pending_changes
		
		'UPGRADE_WARNING: Couldn't resolve default property of object allow_update. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		butt_setvis(ts, "rowupd", CStr(allow_update))
		'UPGRADE_WARNING: Couldn't resolve default property of object allow_update. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		butt_setvis(ts, "rowdel", CStr(allow_update))
		'UPGRADE_WARNING: Couldn't resolve default property of object allow_update. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		butt_setvis(ts, "rowdup", CStr(allow_update))
		'UPGRADE_WARNING: Couldn't resolve default property of object allow_update. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		butt_setvis(ts, "rownew", CStr(allow_update))
		
		'UPGRADE_ISSUE: MenuItem property dbadata._menshowrow_1.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menshowrow_1.Visible = allow_update
		'UPGRADE_ISSUE: MenuItem property dbadata._menshowrow_2.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menshowrow_2.Visible = allow_update
		'UPGRADE_ISSUE: MenuItem property dbadata._menshowrow_3.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menshowrow_3.Visible = allow_update
		'UPGRADE_ISSUE: MenuItem property dbadata._menshowrow_4.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menshowrow_4.Visible = allow_update
		'UPGRADE_ISSUE: MenuItem property dbadata._menrowu_1.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menrowu_1.Visible = allow_update
		'UPGRADE_ISSUE: MenuItem property dbadata._menrowu_2.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menrowu_2.Visible = allow_update
		'UPGRADE_ISSUE: MenuItem property dbadata._menrowu_3.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menrowu_3.Visible = allow_update
		'UPGRADE_ISSUE: MenuItem property dbadata._menrowu_4.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menrowu_4.Visible = allow_update
		
		' got_cols is reused here. It first means some columns are hidden, and later means there
		' is SQL to re-run.
		got_cols = hidden_cols.Count > 0
		menundoh2.Enabled = got_cols
		menundoha2.Enabled = got_cols
		menunhideL.Enabled = got_cols
		ConColHUndoAll.Enabled = got_cols
		menunhideall.Enabled = got_cols
		
		' An empty SQL text, as set for a pivot display, disables refresh.
		got_cols = Len(qinfo_Renamed.sql) > 0
		'UPGRADE_ISSUE: MenuItem property dbadata.menref0.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menref0.Enabled = got_cols
		'UPGRADE_ISSUE: MenuItem property dbadata.menref1.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menref1.Enabled = got_cols
		butt_setenabled(ts, "refresh", got_cols)
		
		Dim upEdit As Boolean
		' Query editing and search need a plain, non-pivot, single-result query. Search is also
		' blocked in edit mode.
		upEdit = (qinfo_Renamed.procquery = False) And pivot_display = False And mult_result_sets = False
		'UPGRADE_ISSUE: MenuItem property dbadata.menquery.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menquery.Enabled = upEdit And upd_mode = False
		butt_setenabled(ts, "search", upEdit And upd_mode = False)
		
		'UPGRADE_ISSUE: MenuItem property dbadata.mensql.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mensql.Enabled = pivot_display = False
		butt_setenabled(ts, "sqla", pivot_display = False)
		
		'UPGRADE_ISSUE: MenuItem property dbadata.mengui.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mengui.Enabled = upEdit
		butt_setenabled(ts, "query", upEdit)
		
		' The transaction menu shows only while a transaction is open or in edit mode. It is
		' hidden when there is no connection or no connection object.
		If Not db Is Nothing Then
			If db.dbobj Is Nothing Then
				'UPGRADE_ISSUE: MenuItem property dbadata.mentranst.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				mentranst.Visible = False
			Else
				'UPGRADE_ISSUE: MenuItem property dbadata.mentranst.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
				mentranst.Visible = db.dbobj.InTransaction Or upd_mode
			End If
		Else
			'UPGRADE_ISSUE: MenuItem property dbadata.mentranst.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			mentranst.Visible = False
		End If
		
		'UPGRADE_ISSUE: MenuItem property dbadata.menerdel.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menerdel.Enabled = upd_mode
		'UPGRADE_ISSUE: MenuItem property dbadata.menex.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menex.Enabled = upd_mode
		
		'UPGRADE_ISSUE: MenuItem property dbadata.mengby.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mengby.Enabled = upd_mode = False
		
		butt_setenabled(ts, "groupbar", upd_mode = False)
		
		set_checked()
		set_find_buttons()
		
		' The More and Close query controls exist only while the query still has rows to fetch.
		butt_setvis(ts, "more", CStr(more_rows))
		butt_setvis(ts, "closequery", CStr(more_rows))
		
		'UPGRADE_ISSUE: MenuItem property dbadata.mengetmore.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mengetmore.Visible = more_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.menqclose.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menqclose.Visible = more_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.menqdiv.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menqdiv.Visible = more_rows
		
		'UPGRADE_ISSUE: MenuItem property dbadata.mengetmoreR.Visible was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mengetmoreR.Visible = more_rows
		' The lock toggle cannot be changed while a query is still open.
		butt_setenabled(ts, "security", more_rows = False)
		
		'UPGRADE_ISSUE: MenuItem property dbadata.mengetmore.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mengetmore.Enabled = more_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.menqclose.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menqclose.Enabled = more_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.menqdiv.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menqdiv.Enabled = more_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.mengetmoreR.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mengetmoreR.Enabled = more_rows
		
		'UPGRADE_ISSUE: MenuItem property dbadata.menhidenull.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menhidenull.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.menhidew.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menhidew.Enabled = got_rows
		' disp_enabled is reused here to mean that linking is possible: one result set and a
		' connection.
		disp_enabled = Not mult_result_sets And Not (db Is Nothing)
		'UPGRADE_ISSUE: MenuItem property dbadata.menlinkb.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menlinkb.Enabled = disp_enabled
		butt_setenabled(ts, "link", disp_enabled)
		
		set_layout_visible(show_layout)
		
		butt_setvis(ts, "pause", CStr(opt.allow_more_rows.Item(db)))
		'UPGRADE_ISSUE: MenuItem property dbadata._mensel_0.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_mensel_0.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata._mensel_1.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_mensel_1.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata._mensel_2.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_mensel_2.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.menc3.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menc3.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata._menshowval_0.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menshowval_0.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.menshowanother.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menshowanother.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata._menshowval_1.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		_menshowval_1.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.menval.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menval.Enabled = got_rows
		'UPGRADE_ISSUE: MenuItem property dbadata.mensas.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mensas.Enabled = got_rows
	End Sub
	
	'***********************************************************************
	' Description:
	' Set the text for the Caption toolbar
	'***********************************************************************
	Private Sub set_caption()
		Dim ctmp As String = ""
		dbamdi.set_caption(db)
		' The title reads, for example, "Editing - tab - db" in edit mode or "Results - caption -
		' db" otherwise. The database part is left out when dbadata_dbname is empty.
		If upd_mode = True Then
			Me.Text = "Editing - " & qinfo_Renamed.tab1_quoted
		Else
			Me.Text = "Results - " & dbadata_caption
		End If
		If dbadata_dbname <> "" Then
			ctmp = " - " & dbadata_dbname
		End If
		Me.Text = Me.Text & ctmp
		' The taskbar button tooltip mirrors the window title.
		If Not sbutt Is Nothing Then
			sbutt.ToolTipText = Me.Text
		End If
	End Sub
	
	'***********************************************************************
	' Description:
	' set the Checked property of several menu items, depending on
	' whether some settings are on or off.
	'***********************************************************************
	Private Sub set_checked()
		Dim varwidth As Boolean
		
		Try
			'UPGRADE_ISSUE: MenuItem property dbadata.menrownumbers.Checked was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			menrownumbers.Checked = xgData.RowSelectorPane.Visible
			'UPGRADE_ISSUE: MenuItem property dbadata.mengby.Checked was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			mengby.Checked = GroupByRow1.Visible
			' The height mode is read from the first row only, and only when there is at least
			' one row. Otherwise varwidth stays False and grid_varh keeps its previous value.
			If xgData.DataRows.Count > 0 Then
				'UPGRADE_WARNING: Couldn't resolve default property of object xgData.DataRows().AutoHeightMode. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				varwidth = xgData.DataRows(0).AutoHeightMode = Xceed.Grid.AutoHeightMode.AllContent
				' grid_varh is stored as the inverse of varwidth.
				grid_varh = Not varwidth
			End If
			'UPGRADE_ISSUE: MenuItem property dbadata.menrh.Checked was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			menrh.Checked = varwidth
			'UPGRADE_ISSUE: MenuItem property dbadata.menlock.Checked was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			menlock.Checked = dbadata_locked
			'UPGRADE_ISSUE: MenuItem property dbadata.menemode.Checked was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
			menemode.Checked = upd_mode
			
			'UPGRADE_WARNING: Couldn't resolve default property of object xgData.RowSelectorPane.Visible. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			butt_setchecked(ts, "rownum", xgData.RowSelectorPane.Visible)
			butt_setchecked(ts, "varwidth", varwidth)
			butt_setchecked(ts, "security", dbadata_locked)
			'UPGRADE_WARNING: Couldn't resolve default property of object GroupByRow1.Visible. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			butt_setchecked(ts, "groupbar", GroupByRow1.Visible)
			butt_setchecked(ts, "edit", upd_mode)
			'UPGRADE_WARNING: Couldn't resolve default property of object xgData.FixedColumnSplitter.Visible. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			butt_setchecked(ts, "colsplit", xgData.FixedColumnSplitter.Visible)
		Catch exc As Exception
			err_msg_simple("set_checked", exc.Message)
		End Try
	End Sub
	
	Private Sub set_edit_mode()
	End Sub
	''' <summary>
	''' Switches the grid between editing and viewing. The insertion row goes at the top or the
	''' bottom according to opt.edit_newline_top.
	''' </summary>
	Private Sub set_edit_mode_xg()
		Try
			If upd_mode = True Then
				'UPGRADE_WARNING: Couldn't resolve default property of object xgData.RowSelectorPane.Visible. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				xgData.RowSelectorPane.Visible = True
				If opt.edit_newline_top.value Then
					InsertionrowAdd(xgData, True, InsertionRow1, m_spacerRow)
				Else
					InsertionrowAdd(xgData, False, InsertionRow1, m_spacerRow)
				End If
				'UPGRADE_WARNING: Couldn't resolve default property of object ioRowT.Visible. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				InsertionRow1.Visible = True
				'UPGRADE_WARNING: Couldn't resolve default property of object ioRowTS.Visible. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				m_spacerRow.Visible = True
				InsertionRow1.BackColor = Drawing.Color.Yellow
				' Pending values and the insertion cells' idle values are cleared so each edit
				' session starts with an empty new row.
				values.Clear()
				If Not InsertionRow1 Is Nothing Then
					For	Each c As Xceed.Grid.InsertionCell In InsertionRow1.Cells
						c.IdleValue = Nothing
					Next c
				End If
				'UPGRADE_WARNING: Couldn't resolve default property of object dataRowTemplate1.ReadOnly. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				dataRowTemplate1.ReadOnly = False
				' The cell-change handler is called directly with Nothing for sender and args, so
				' it must not use either.
				xgData_CurrentCellChanged(Nothing, Nothing)
			Else
				' Leaving edit mode turns single-click editing off and makes the data rows
				' read-only again.
				xgData.SingleClickEdit = False
				'UPGRADE_WARNING: Couldn't resolve default property of object dataRowTemplate1.ReadOnly. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				dataRowTemplate1.ReadOnly = True
				'UPGRADE_WARNING: Couldn't resolve default property of object ioRowT.Visible. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				InsertionRow1.Visible = False
				'UPGRADE_WARNING: Couldn't resolve default property of object ioRowTS.Visible. Click for more: 'ms-help://MS.MSDNQTR.v90.en/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				m_spacerRow.Visible = False
			End If
			' These run after the mode switch so that check marks, key column colouring and the
			' context menu reflect the new mode.
			set_checked()
			set_pk_cols_xg()
			SetContextMenu(xgData, gridsel)
		Catch exc As Exception
			err_msg_simple("set_edit_mode", exc)
		End Try
	End Sub
	
	
	'***********************************************************************
	' Description:
	' Set the status bar at the bottom of the screen.
	' This says which database tables are connected to, etc. See SQL in query-info.
	'***********************************************************************
	Private Sub set_info()
		
		If qinfo_Renamed Is Nothing Then
			'no query info - exit.
			Exit Sub
		End If
		statinfo1.Text = clean_text(qinfo_Renamed.sql, 200) 'query-text
		' dbadata_sql is kept in step with the query shown in the status bar.
		dbadata_sql = qinfo_Renamed.sql
		statinfo3.Text = format_word("row", xgData.DataRows.Count)
		statinfo4.Text = format_word("col", xgData.Columns.Count)
		statinfo5.Text = dbadata_elap & " secs"
		statinfo6.Text = dbadata_rtime
		statinfo7.Text = dbadata_dbname
		set_caption()
	End Sub
	
	'***********************************************************************
	' Description:
	' Set the pivot display variables when a pivot table is displayed
	'***********************************************************************
	Private Sub set_pivot()
		On Error Resume Next
		' The query info is replaced with a read-only one with empty SQL. set_buttons then turns
		' off editing, refresh and the row actions for the pivot grid.
		qinfo_Renamed = New query_info
		qinfo_Renamed.ReadOnly_Renamed = True
		qinfo_Renamed.sql = ""
		' pivot_display must be set before set_info and set_buttons because both read it.
		pivot_display = True
		
		set_info()
		set_buttons()
		set_checked()
		dbadata_elap = "0.00"
		'UPGRADE_ISSUE: MenuItem property dbadata.menpiv.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menpiv.Enabled = False
		'UPGRADE_ISSUE: MenuItem property dbadata.menfilt.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menfilt.Enabled = False
		'UPGRADE_ISSUE: MenuItem property dbadata.menlinkb.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menlinkb.Enabled = False
		'UPGRADE_ISSUE: MenuItem property dbadata.menudr.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		menudr.Enabled = False
		'UPGRADE_ISSUE: MenuItem property dbadata.mencalc.Enabled was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		mencalc.Enabled = False
		butt_setenabled(ts, "link", False)
		butt_setenabled(ts, "pivot", False)
	End Sub
	
	
	''' <summary>
	''' Returns False on the first key column not found on screen, after telling the user. Returns
	''' True only when every key name maps to a grid column.
	''' </summary>
	Private Function check_pk_cols() As Boolean
		'The key columns are by definition the ones that the user chose
		'if the table had more than one unique index, or the first unique
		'index, or any non-unique index if no unique indexes were defined.
		'This function makes sure that the columns on screen contain the
		'key columns. Otherwise we cannot do updates, deletes or inserts
		'because we do not know the unique record identifier.
		'******************************************************************************
		Dim i As Short
		Dim found As Boolean
		
		' With ind_num at 0 the loop does nothing and the function returns True. Columns found
		' before a missing one stay assigned in key_column.
		For i = 1 To ind_num
			found = False
			For	Each c As Xceed.Grid.Column In xgData.Columns
				' Key names are matched against the column Title (header text),
				' case-insensitively, not against the metadata name in the column Tag.
				If StrComp(ind_name(i), c.Title, CompareMethod.Text) = 0 Then
					key_column(i) = c
					found = True
					Exit For
				End If
			Next c
			If Not found Then
				MsgBox("Could not find key column """ & ind_name(i) & """ in your table or query-results. Please specify the unique columns for your table.")
				check_pk_cols = False
				Exit Function
			End If
		Next i
		check_pk_cols = True
	End Function
	
	Private Sub set_pk_cols()
	End Sub
	Private Sub set_pk_cols_xg()
		Dim i As Short
		
		For i = 1 To ind_num
			' Only key columns that check_pk_cols found are changed. In edit mode they are fixed
			' and shown in light blue; otherwise their colour is reset.
			If key_column(i) IsNot Nothing Then
				key_column(i).Fixed = upd_mode
				If upd_mode Then
					key_column(i).BackColor = Drawing.Color.LightBlue
				Else
					key_column(i).ResetBackColor()
				End If
			End If
		Next 
		If Not upd_mode Then
			If xgData.CurrentCell Is Nothing Then Exit Sub
			' Leaving edit mode ends any cell edit still in progress, so no cell stays open for
			' editing once the rows become read-only.
			If xgData.CurrentCell.IsBeingEdited Then xgData.CurrentCell.LeaveEdit(True)
		End If
	End Sub
	
	''' <summary>
	''' When the grid Tag holds no aqtsqlgridinfo, qinfo_Renamed becomes Nothing and set_info then
	''' does nothing.
	''' </summary>
	Public Sub set_qinfo()
		If TypeOf xgData.Tag Is AQT.aqtsqlgridinfo Then
			Dim qgi As AQT.aqtsqlgridinfo = xgData.Tag
			qinfo_Renamed = qgi.grid_queryinfo
		Else
			qinfo_Renamed = Nothing
		End If
	End Sub
	
	Private Sub set_style()
		On Error Resume Next
		Dim tmpstyle As String
		If is_modified_row() Then
			tmpstyle = "upd"
		Else
			tmpstyle = "Normal"
		End If
	End Sub
	
End Class
