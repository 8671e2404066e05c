' Fills the query-builder form's grids from the QB query model and handles the form's closing,
' resizing and menu events. build_grids creates the columns, cell editors and footer rows once.
' build_tablist, build_joinlist and build_colgrid then clear and refill the tables, joins and
' columns grids from QB.QTabs, QB.QJoins and QB.QColsSorted. Each row keeps its model object in
' Tag so handlers can map a row back to the query. While a grid refills, its *_loading flag is
' raised so handlers that test it can ignore the changes. build_colgrid returns at once until
' build_grids has created its columns, so build_grids must run first.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Partial Friend Class dbagui
	Inherits System.Windows.Forms.Form
	
	' next var evets firing all over the place

	Private Sub build_joinlist()
		' Builds one row per join, with the QJoin in the row Tag. selectedjoin is cleared before
		' the rows are discarded so it never points at a join whose row is gone.
		On Error GoTo err_nmsg
		Dim s1, s2 As String
		Dim qjc As QJoinCol
		Dim qj1 As QJoin
		Dim dr As Xceed.Grid.DataRow
		Dim j As String
		
		' The flag is reset both on the normal path and in the error handler below.
		xgjoins_loading = True
		selectedjoin = Nothing
		setjbut()
		xgjoins.DataRows.Clear()
		For Each qj1 In QB.QJoins
			dr = xgjoins.DataRows.AddNew
			dr.Tag = qj1
			' A join with no table gets an empty table cell rather than an error on Nothing.
			If qj1.Table1 IsNot Nothing Then
				dr.Cells(0).Value = qj1.Table1.Correl
			Else
				dr.Cells(0).Value = ""
			End If
			If qj1.Table2 IsNot Nothing Then
				dr.Cells(2).Value = qj1.Table2.Correl
			Else
				dr.Cells(2).Value = ""
			End If
			s1 = ""
			s2 = ""
			' Every join column pair is appended with a trailing space, so a two-pair join shows
			' e.g. "a b ". When a column is set, any function is merged with the column name by
			' replace_colon; with no column, the function text is shown alone.
			For Each qjc In qj1.JoinCols
				If qjc.TabCol1 IsNot Nothing Then
					j = qjc.TabCol1.Colname
					If VB.Len(qjc.Func1) > 0 Then j = replace_colon(qjc.Func1, j)
				Else
					j = qjc.Func1
				End If
				s1 = s1 & j & " "
				If qjc.TabCol2 IsNot Nothing Then
					j = qjc.TabCol2.Colname
					If Len(qjc.Func2) > 0 Then j = replace_colon(qjc.Func2, j)
				Else
					j = qjc.Func2
				End If
				s2 = s2 & j & " "
			Next
			dr.Cells(1).Value = s1
			dr.Cells(3).Value = s2
			dr.Cells(4).Value = qj1.jointypefull
			' Only the first pair's operator is shown, and JoinCols is indexed from 1, so Item(1)
			' is that first pair. With no pairs the Op cell stays empty.
			If qj1.JoinCols.Count > 0 Then
				qjc = qj1.JoinCols.Item(1)
				dr.Cells(5).Value = qjc.JoinOp
			End If
			dr.EndEdit()
			dr = Nothing
		Next
		If xgjoins.DataRows.Count > 0 Then
			xgjoins.CurrentRow = xgjoins.DataRows(0)
		End If
		xgjoins_loading = False
		Exit Sub
err_nmsg: 
		err_msg_simple("build_joinlist", Err.Description, "")
		xgjoins_loading = False
	End Sub
	''' <summary>
	''' Builds one row per table with the QTab in Tag. The table name is locked and the correlation
	''' stays editable, matching the "click to amend" header set in build_grids.
	''' </summary>
	Private Sub build_tablist()
		On Error GoTo err_nmsg
		Dim qt As QTab
		Dim dr As Xceed.Grid.DataRow
		xgtabs_loading = True
		xgtabs.DataRows.Clear()
		For Each qt In QB.QTabs
			dr = xgtabs.DataRows.AddNew
			dr.Cells(0).Value = qt.TabName
			dr.Cells(0).ReadOnly = True
			dr.Cells(1).Value = qt.Correl
			dr.Cells(1).ReadOnly = False
			dr.Tag = qt
			dr.EndEdit()
			dr = Nothing
		Next
		' The flag is already False when the first row is made current below, so that selection is
		' not suppressed for handlers that test it.
		xgtabs_loading = False
		comexpr.Enabled = False
		' A join needs two tables, so the new-join button is enabled only when more than one table
		' exists.
		comnewjoin.Enabled = QB.QTabs.Count > 1
		If xgtabs.DataRows.Count > 0 Then
			xgtabs.CurrentRow = xgtabs.DataRows(0)
		End If
		Exit Sub
err_nmsg: 
		err_msg_simple("build_tablist", Err.Description, "")
		xgtabs_loading = False
	End Sub
	
	''' <summary>
	''' Takes the largest right edge and bottom edge over all open table windows and moves bscroll
	''' there. For example, a window at Left 50 with Width 200 gives 250. With no windows, both
	''' values are 0.
	''' </summary>
	Public Sub SetCanvasSize()
		On Error GoTo msg_nonexist
		Dim qt As QTab
		Dim dbagtab As dbaguitab
		Dim l2, t2 As Integer
		Dim maxl, maxt As Integer
		
		maxl = 0
		maxt = 0
		For Each qt In QB.QTabs
			dbagtab = qt.guitab
			If Not dbagtab Is Nothing Then
				l2 = dbagtab.Left + dbagtab.Width
				t2 = dbagtab.Top + dbagtab.Height
				If l2 > maxl Then maxl = l2
				If t2 > maxt Then maxt = t2
			End If
		Next
		bscroll.Left = maxl
		bscroll.Top = maxt
		Exit Sub
msg_nonexist: 
		err_msg_simple("SetCanvasSize", Err.Description, "")
	End Sub
	Public Sub build_colgrid()
		On Error GoTo err_nmsg
		Dim qc, qcs As QCol
		Dim qtc As QTabCol
		Dim qw As QWhere
		Dim dr As Xceed.Grid.DataRow
		Dim sc As Short
		Dim s, j As String
		Dim b As Boolean
		
		qcs = Nothing
		' build_grids creates the columns. Until it has run there are fewer than four, and the
		' method returns without touching xgcols_loading.
		If xgcols.Columns.Count < 4 Then Exit Sub 'not setup yet
		xgcols_loading = True
		
		chkdistinct.Checked = QB.HasDistinctClause
		
		sc = 0
		' The current QCol is remembered so the same item can be made current again at col_done,
		' matched by comparing row Tags.
		If xgcols.DataRows.Count > 0 And Not xgcols.CurrentRow Is Nothing Then
			'get the currently selected column item - we'll set it again later
			qcs = xgcols.CurrentRow.Tag
		End If
		
		xgcols.DataRowTemplate.FitHeightToEditors = True
		xgcols.DataRows.Clear()
		For Each qc In QB.QColsSorted
			sc = sc + 1
			qtc = qc.TabCol
			dr = xgcols.DataRows.AddNew
			dr.Tag = qc
			If Not qtc Is Nothing Then
				dr.Cells(2).Value = qtc.coltypefull
				dr.Cells(3).Value = qtc.coldesc
			Else
				dr.Cells(2).Value = ""
				dr.Cells(3).Value = ""
			End If
			dr.Cells(5).Value = qc.asname
			If Not qtc Is Nothing Then
				s = qtc.Tab.Correl
				' The Table Id cell shows the correlation. When that is empty and the query has
				' several tables, the table name is shown instead; with one table it stays blank.
				If s = "" And Me.QB.QTabs.Count > 1 Then s = qtc.Tab.TabName
				dr.Cells(0).Value = s
				dr.Cells(1).Value = LCase(qtc.Colname)
				' The display name is blanked when it equals the column name ignoring case and no
				' function is set. For example, column "Name" with asname "NAME" shows nothing.
				If StrComp(qtc.Colname, qc.asname, CompareMethod.Text) = 0 And Len(qc.Func) = 0 Then
					dr.Cells(5).Value = ""
				End If
			Else
				dr.Cells(0).Value = ""
				dr.Cells(1).Value = ""
			End If
			dr.Cells(4).Value = qc.Func
			' A SortOrder of 0 means the column is not sorted, so both the order cell and the
			' direction cell are set to Nothing.
			If qc.SortOrder > 0 Then
				dr.Cells(6).Value = CInt(qc.SortOrder)
				If qc.SortAsc Then
					dr.Cells(7).Value = "Asc"
				Else
					dr.Cells(7).Value = "Desc"
				End If
			Else
				dr.Cells(6).Value = Nothing
				dr.Cells(7).Value = Nothing
			End If
			' The group order is filled only for grouped queries; build_grids hides column 8
			' otherwise.
			If QB.GroupBy Then
				If qc.GroupOrder > 0 Then
					dr.Cells(8).Value = CInt(qc.GroupOrder)
				Else
					dr.Cells(8).Value = Nothing
				End If
			End If
			dr.Cells(9).Value = qc.ShowCol
			sc = qc.ColOrder
			dr.Cells(10).Value = CInt(sc)
			' The where condition is looked up by this column's table column. The QWhere is kept
			' in the operator cell's Tag, and value1 is passed through removechar with a single
			' quote before it is displayed.
			qw = QB.GetWhere(qtc)
			If Not qw Is Nothing Then
				dr.Cells(11).Value = qw.op
				dr.Cells(11).Tag = qw
				s = qw.value1
				j = "'"
				b = False
				s = removechar(s, j, b)
				dr.Cells(12).Value = s
			End If
			' Handlers are attached to the cells of each new row, since all rows are rebuilt on
			' every call.
			AddHandler dr.Cells(6).MouseDown, AddressOf xgcols_cell_mousedown
			AddHandler dr.Cells(7).MouseDown, AddressOf xgcols_cell_mousedown
			AddHandler dr.Cells(8).MouseDown, AddressOf xgcols_cell_mousedown
			For sc = 1 To 8
				AddHandler dr.Cells(sc).MouseEnter, AddressOf xgcols_cell_mouseenter
				AddHandler dr.Cells(sc).MouseLeave, AddressOf xgcols_cell_mouseleave
			Next 
			dr.EndEdit()
			dr = Nothing
		Next
' The error handler also jumps here, so sorting by the hidden Seq column, reselecting the row and
' resetting xgcols_loading still happen when filling fails.
col_done: 
		xgcols.SortedColumns.Clear()
		xgcols.SortedColumns.Add("Seq")
		If Not qcs Is Nothing Then
			For Each dr In xgcols.DataRows
				If Object.Equals(dr.Tag, qcs) Then
					xgcols.CurrentRow = dr
					xgcols.CurrentRow.BringIntoView()
					Exit For
				End If
			Next
		End If
		coledit = True
		col_set_updown()
		GridSetColWidth(xgcols, 0, False, -1)
		xgcols_loading = False
		Exit Sub
err_nmsg: 
		err_msg_simple("build_collist", Err.Description, "")
		GoTo col_done
	End Sub
	
	''' <summary>
	''' Lists the given table's columns, checked when already in the SQL. lstcols_loading makes
	''' lstcols_ItemCheck return early while the items are added.
	''' </summary>
	Public Sub build_tabcols_list(ByVal tab As QTab)
		On Error GoTo err_nmsg
		Dim li As ListItemObj
		Dim qtc As QTabCol
		
		lstcols_loading = True
		lstcols.Items.Clear()
		For Each qtc In tab.Cols
			li = New ListItemObj(qtc.Colname, qtc)
			lstcols.Items.Add(li, qtc.insql)
		Next
		lstcols_loading = False
		Exit Sub
err_nmsg: 
		err_msg_simple("btl", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Defines headers, widths, read-only columns and cell editors for the four grids. It must run
	''' before the build_* methods fill any rows.
	''' </summary>
	Private Sub build_grids()
		On Error GoTo err_nmsg
		
		Dim sc As Short
		Dim wc2 As Xceed.Editors.WinComboBox
		
		grid_setup_xg(xgtabs, True, True, "simple")
		grid_setcols_xg(xgtabs, "Table Name,Table Id (click to amend)", "300,50", False, "s,s", "", "t,f", True, "", False, "")
		xgtabs.Columns.Item(0).Trimming = Drawing.StringTrimming.EllipsisCharacter
		xgtabs.ReadOnly = False
		xgtabs.RowSelectorPane.Visible = True
		xgtabs.SingleClickEdit = True
		ColumnManagerRow1.AllowSort = False
		ColumnManagerRow1.AllowColumnReorder = False
		
		grid_setup_xg(xgjoins, True, True, "simple")
		grid_setcols_xg(xgjoins, "From Table,From Cols,To Table,To Cols,Join Type,Op", "60,100,60,100,80,40", False, "", "", "t,t,t,t,f", True, "", False, "")
		xgjoins.RowSelectorPane.Visible = True
		xgjoins.Trimming = Drawing.StringTrimming.EllipsisCharacter
		' comb2 edits the join type cell. Free text is off, so only the four listed join types can
		' be chosen.
		wc2 = New Xceed.Editors.WinComboBox
		comb2.Width = 100
		comb2.AllowFreeText = False
		xgjoin_drt.Trimming = Drawing.StringTrimming.EllipsisCharacter
		xgjoin_drt.Cells(4).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(comb2)
		comb2.Items.Clear()
		comb2.Items.Add("Inner")
		comb2.Items.Add("Left Outer")
		comb2.Items.Add("Right Outer")
		comb2.Items.Add("Full Outer")
		ColumnManagerRow2.AllowSort = False
		ColumnManagerRow2.AllowColumnReorder = False
		AddHandler comb2.SelectedIndexChanged, AddressOf xgjoins_cmb_click
		
		grid_setup_xg(xgcols, True, True, "simple")
		' Type, Desc and Seq are hidden, and Group By is hidden unless the query groups. Columns 0
		' to 3 and 6 to 8 are read-only for typing; build_colgrid attaches mouse-down handlers to
		' cells 6 to 8.
		grid_setcols_xg(xgcols, "Table Id,Column,Type,Desc,Function,Display Name,Order By,Asc/Desc,Group By,Show?,Seq,Where Op,Where Value", "80,200,100,150,120,120,80,80,120,80", False, "s,s,s,s,s,s,i,s,i,b,i", "", "", True, "", False, "")
		If QB.GroupBy = False Then
			xgcols.Columns(8).Visible = False
		End If
		xgcols.RowSelectorPane.Visible = True
		xgcols.ReadOnly = False
		xgcols.SelectionMode = SelectionMode.None
		For sc = 0 To 3
			xgcols.Columns.Item(sc).ReadOnly = True
		Next 
		xgcols.Columns(2).Visible = False
		xgcols.Columns(3).Visible = False
		xgcols.Columns(10).Visible = False
		xgcols.Columns.Item(11).ReadOnly = False
		xgcols.Columns.Item(12).ReadOnly = False
		For sc = 6 To 8
			xgcols.Columns.Item(sc).ReadOnly = True
		Next 
		xgcols.AllowCellNavigation = True
		xgcols.ScrollBars = Xceed.Grid.GridScrollBars.None
		xgcols.SingleClickEdit = True
		Dim asc As Xceed.Grid.Editors.ComboBoxEditor
		asc = New Xceed.Grid.Editors.ComboBoxEditor
		xgcols_drt.Cells(7).CellEditorManager = asc
		asc.Items.Clear()
		asc.Items.Add("Asc")
		asc.Items.Add("Desc")
		asc.Items.Add("None")
		ColumnManagerRow3.AllowSort = False
		ColumnManagerRow3.AllowColumnReorder = False
		wc2 = New Xceed.Editors.WinComboBox
		wc2.AllowFreeText = True
		' The where operator editor allows free text, so operators beyond this list can be typed.
		xgcols_drt.Cells(11).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(wc2)
		wc2.Items.Clear()
		wc2.Items.Add("=")
		wc2.Items.Add("<>")
		wc2.Items.Add("Contains")
		wc2.Items.Add("Starts with")
		wc2.Items.Add("Like")
		wc2.Items.Add(">")
		wc2.Items.Add(">=")
		wc2.Items.Add("<")
		wc2.Items.Add("<=")
		
		' The footer row is created on the first call only; later calls reuse row 0, so repeated
		' setup never stacks footers.
		If xgcols.FixedFooterRows.Count = 0 Then
			xgcols_footer = New Xceed.Grid.TextRow
			xgcols.FixedFooterRows.Add(xgcols_footer)
			xgcols_footer.BackColor = Color.LightCyan
			xgcols_footer.ForeColor = Color.DarkBlue
			xgcols_footer.CanBeCurrent = False
		Else
			xgcols_footer = xgcols.FixedFooterRows.Item(0)
		End If
		xgcols_footer.Visible = True
		
		grid_setup_xg(xgwhere, True, True, "simple")
		grid_setcols_xg(xgwhere, "Operator,(,Text,),Having,Seq,Disabled", "80,30,400,30,30,30", False, "s,s,s,s,b,i,b", "", "", True, "", False, "")
		
		Grid_Add_Numbers(xgwhere)
		xgwhere.Columns.Item(5).Visible = False
		xgwhere.ReadOnly = False
		' Of the where grid's columns, only Disabled (column 6) stays editable; the hidden Seq is
		' column 5.
		For sc = 0 To 5
			xgwhere.Columns.Item(sc).ReadOnly = True
		Next 
		xgwhere.Columns.Item(6).ReadOnly = False
		xgwhere.SingleClickEdit = True
		xgwhere.RowSelectorPane.Visible = True
		xgwhere.AllowCellNavigation = True
		xgwhere.ScrollBars = Xceed.Grid.GridScrollBars.Vertical
		xgwhere.SelectionMode = SelectionMode.None
		xgw_cmr.AllowSort = False
		xgw_cmr.AllowColumnReorder = False
		If xgwhere.FixedFooterRows.Count = 0 Then
			xgwhere_footer = New Xceed.Grid.TextRow
			xgwhere.FixedFooterRows.Add(xgwhere_footer)
			xgwhere_footer.BackColor = Color.LightCyan
			xgwhere_footer.ForeColor = Color.DarkBlue
			xgwhere_footer.CanBeCurrent = False
		Else
			xgwhere_footer = xgwhere.FixedFooterRows.Item(0)
		End If
		xgwhere_footer.Visible = True
		Exit Sub
err_nmsg: 
		err_msg_simple("build_headers", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Closing is cancelled when check_file_save returns True.
	''' </summary>
	Private Sub dbagui_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		If check_file_save = True Then
			Cancel = True
		End If
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub dbagui_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		On Error Resume Next
		' The layout is recalculated only while this form is the active MDI child.
		If dbamdi.ActiveMdiChild Is Me Then
			resize_gui()
		End If
	End Sub
	''' <summary>
	''' Closes each table window and clears the back-references held by dbadata_form and
	''' parent_QTab. sql_gui_closing is set first, before the windows close. The window position is
	''' saved only when the form is taller than 100.
	''' </summary>
	Private Sub dbagui_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		On Error Resume Next
		Dim qt As QTab
		Dim dbtab As dbaguitab
		sql_gui_closing = True
		For Each qt In QB.QTabs
			dbtab = qt.guitab
			If dbtab IsNot Nothing Then
				dbtab.Close()
			End If
		Next
		If Not dbadata_form Is Nothing Then
			dbadata_form.dbadata_dbagui = Nothing
		End If
		If Me.Height > 100 Then
			window_savepos_simple(Me, 2, 7, False, Me.txtsql.Height, 0)
		End If
		If Not Me.parent_QTab Is Nothing Then
			Me.parent_QTab.QBWindow = Nothing
		End If
		dbamdi.do_unload(Me)
		dbattip.Hide()
	End Sub
	Private Sub lstcols_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstcols.ItemCheck
		On Error GoTo err_nmsg
		Dim index As Integer
		Dim li As ListItemObj
		Dim qc As QTabCol
		If gui_setting_up Or lstcols_loading Then Exit Sub
		index = e.Index
		If index < 0 Then Exit Sub
		li = lstcols.Items(index)
		qc = li.Data
		statmsg.Text = set_col_msg(qc, " ")
		' ItemCheck fires before the check state changes, so GetItemChecked returns the old state.
		' Unchecked and not in the SQL means the user is checking the item: the column is added,
		' the grid rebuilt and the SQL regenerated. Checked and in the SQL means unchecking, so
		' the column is excluded.
		If lstcols.GetItemChecked(index) = False And qc.insql = False Then
			Call addto_colexpressions(db, qc)
			build_colgrid()
			gensql(db)
			txtsql.Text = sql_newsql
		End If
		If lstcols.GetItemChecked(index) = True And qc.insql = True Then
			set_col_exclude(qc)
		End If
		Exit Sub
err_nmsg: 
		err_msg_simple("lstcols", Err.Description, "")
	End Sub
	Public Sub menassist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menassist.Click
		On Error Resume Next
		' Toggles the helper. When it is turned on, the standard tooltips are blanked; when turned
		' off, the custom tip window is hidden. old_screen_msgid is reset either way.
		showhelper = Not showhelper
		If showhelper = True Then
			ToolTip1.SetToolTip(pictgui, "")
			ToolTip1.SetToolTip(xgwhere, "")
		Else
			dbattip.Hide()
		End If
		old_screen_msgid = ""
	End Sub
	Public Sub mencache_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencache.Click
		On Error GoTo err_nmsg
		Dim qt As QTab
		Dim dbagtab As dbaguitab
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		' Each table's columns are redone and its FK, PK and join flags are cleared so they
		' reload. Any open table window is re-initialised and reloaded.
		For Each qt In QB.QTabs
			qt.RedoCols()
			qt.gotfks = False
			qt.gotpks = False
			qt.gotudrjoins = False
			dbagtab = qt.guitab
			If Not dbagtab Is Nothing Then
				dbagtab.set_info(Me, qt)
				dbagtab.loadform()
			End If
		Next
		System.Windows.Forms.Cursor.Current = Cursors.Default
		statmsg.Text = "Table info has been refreshed"
		Exit Sub
err_nmsg: 
		err_msg_simple("cache", Err.Description, "")
	End Sub
	Public Sub mencopyc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopyc.Click
		On Error GoTo err_nmsg
		My.Computer.Clipboard.Clear()
		' Copies the selected SQL text, or all of it when nothing is selected.
		If Len(txtsql.SelectedText) = 0 Then
			My.Computer.Clipboard.SetText(txtsql.Text)
		Else
			My.Computer.Clipboard.SetText(txtsql.SelectedText)
		End If
		Exit Sub
err_nmsg: 
		MsgBox("Error copying text" & vbCrLf & VB.Err.Description)
	End Sub
	Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
		Dim ht As Integer
		' The help topic is 201 plus the selected tab index; for example, the third tab gives 203.
		ht = 201 + sstab.SelectedIndex
		show_help(ht)
	End Sub
End Class
