' Runs a chosen stored procedure, or builds a call statement for it, from an editable grid of its
' parameters. set_proc prepares the form: it builds the four-column grid, lists procedures from
' the visible rows of the parent form's grid, preselects the requested one, then refreshes
' parameter info and grid rows. Grid row n-1, its Tag and item n of the 1-based parminfo
' collection describe the same parameter, and most loops rely on that position match. comrun_Click
' copies the grid values into parminfo, records history, calls do_proc and writes output values
' back. The gridLoading flag stops the grid change handlers from running while rows are rebuilt.
Imports Microsoft.VisualBasic.Compatibility

Friend Class dbarunproc
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Creator the procedure list was built for, shown in lblc; lstproc_SelectedIndexChanged copies
	''' it back into proc_creator on each pick.
	''' </summary>
	Dim pc As String
	''' <summary>
	''' Parent form whose grid (getxgtab) supplies the rows that Load_Procs lists; only visible rows
	''' are used.
	''' </summary>
	Public f As dbatab
	Public db As AQTDatabase
	Public proc_creator As String
	Public proc_creator_id As String
	Public proc_name As String
	Public proc_id As String
	Public proc_id2 As String

	''' <summary>
	''' Set False before dbaprochist is shown; menhist_Click loads the chosen history entry only if
	''' this is True once the dialog returns.
	''' </summary>
	Public prochist_return As Boolean
	''' <summary>
	''' Set by set_history_proc when creator, name, database and encoded parameters match
	''' ProcHistory; comrun_Click then writes history only if the result text differs.
	''' </summary>
	Dim history_same As Boolean
	''' <summary>
	''' 1-based collection of parameter descriptors; item n pairs with grid row n-1, and load_grid
	''' stores each item in its row's Tag.
	''' </summary>
	Dim parminfo As Collection
	''' <summary>
	''' True while the parameter grid is being rebuilt; the current cell, row and column handlers
	''' exit at once while it is set.
	''' </summary>
	Dim gridLoading As Boolean

	''' <summary>
	''' One text box serves as editor and viewer template for the Value column; GridSetUp adds a
	''' hidden "..." button to it, which the activation handlers fetch as Controls(1).
	''' </summary>
	Dim wtb As New Xceed.Editors.WinTextBox()
	Dim dr As Xceed.Grid.DataRow
	Dim gridsel As GridSelection
	Dim colWidth As Integer


	''' <summary>
	''' Builds a "{ call name (?,?) }" escape preceded by one "--aqt parms" line per parameter,
	''' giving its number, name, value (input kinds only), direction and declared type, then loads
	''' it into a SQL window. Placeholders are added one per parameter, so three parameters give "
	''' (?,?,?)". The loop runs to procparmnum_disp, so parminfo and the grid must have at least
	''' that many entries.
	''' </summary>
	Private Sub gen_proc_sql()
		On Error GoTo err_Renamed

		Dim userparms As dbasql = Nothing

		' No descriptors means there is nothing to describe, so no SQL window is opened.
		If parminfo Is Nothing Then Exit Sub

		Dim txt As String
		Dim rowno As Short
		Dim sql As String
		Dim parminf As aqtdbinterface.aqtparminfo
		Dim parmstr As String
		Dim parmvalue As String
		Dim parmdtype As String

		' Copies the Parm Type column, which the user can change, into parmptype before those
		' codes choose which attributes are written.
		set_parm_type()

		proc_sql = "{ call " & procnamefull
		txt = ""
		If procparmnum_disp > 0 Then
			proc_sql = proc_sql & " ("
			For rowno = 1 To procparmnum_disp
				parminf = parminfo.Item(rowno)
				parmvalue = xgParms.DataRows(rowno - 1).Cells(1).Value
				' Null-like values are written as the word Null; a value containing a comma is
				' wrapped in quotes so the comma is not read as an attribute separator.
				If isnullstring(parmvalue) Then
					parmstr = "Null"
				Else
					If InStr(parmvalue, ",") > 0 Or parmvalue = vbNullString Then
						parmstr = """" & parmvalue & """"
					Else
						parmstr = parmvalue
					End If
				End If

				' parmvalue is reused here to build the description line, and sql to hold the name
				' from column 0.
				parmvalue = "--aqt parms,parmno=" & CStr(rowno)
				sql = xgParms.DataRows(rowno - 1).Cells(0).Value
				If sql <> vbNullString Then
					parmvalue = parmvalue & ",parmname=" & sql
				End If
				' Codes 1 and 2 get a value attribute; 2 adds ptype=inout and 4 adds ptype=out,
				' while code 1 has no ptype attribute.
				If parminf.parmptype = 1 Or parminf.parmptype = 2 Then
					parmvalue = parmvalue & ",value=" & parmstr
				End If
				If parminf.parmptype = 2 Then
					parmvalue = parmvalue & ",ptype=inout"
				ElseIf parminf.parmptype = 4 Then
					parmvalue = parmvalue & ",ptype=out"
				End If
				parmstr = col_type(db.db_group, parminf.parmtype, False)
				' Precision 10 with scale 2 gives "(10,2)", which contains a comma and so is
				' quoted below; scale 0 gives "(10)" unquoted.
				parmstr = parmstr & "(" & parminf.parmprec & IIf(parminf.parmscale > 0, "," & CStr(parminf.parmscale), "") & ")"
				If InStr(parmstr, ",") > 0 Then
					parmstr = """" & parmstr & """"
				End If
				parmvalue = parmvalue & ",dtype=" & parmstr
				txt = txt & parmvalue & vbCrLf

				proc_sql = proc_sql & "?"

				' Comma between placeholders and a closing bracket after the last, so the list is
				' closed inside the loop.
				proc_sql = proc_sql & IIf(rowno < procparmnum_disp, ",", ")")
			Next rowno
		End If
		'   If user wants no parms' brackets then remove them
		If procparmnum_disp = 0 Then
			'check to see if the user wants () set around no parm procs
			If opt.use_brak_for_noparm_proc.item(db) Then
				proc_sql = proc_sql & "()"
			End If
		End If
		' Description lines go before the call text so the SQL window receives both together.
		proc_sql = txt & proc_sql & " }"

		userparms = dbamdi.getsqlform(False, True)
		' When check_file_save reports True the routine stops without loading the generated text.
		If userparms.check_file_save = True Then Exit Sub
		Call userparms.setvars(proc_sql, db, "", "", "", "", "", False, True, True, 0, False, True)
		userparms.Show()
		userparms.Activate()

		Exit Sub
err_Renamed: 
		err_msg_simple("gen_proc_sql", Err.Description, "")
	End Sub

	''' <summary>
	''' Blanks the value of every OUT or RETURN row, in both its descriptor and the grid, so output
	''' from an earlier run is not shown as current. Rows are 0-based and collection items 1-based,
	''' hence parmno + 1.
	''' </summary>
	Private Sub init_fields()
		Dim parmno As Integer
		Dim parm As aqtdbinterface.aqtparminfo

		On Error GoTo err_Renamed

		parmno = 0
		If Not parminfo Is Nothing Then
			For	Each parm In parminfo
				If xgParms.DataRows(parmno).Cells(3).Value = "OUT" Or xgParms.DataRows(parmno).Cells(3).Value = "RETURN" Then
					parm = parminfo.Item(parmno + 1)
					parm.parmvalue = vbNullString
					xgParms.DataRows(parmno).Cells(1).Value = ""
				End If
				parmno = parmno + 1
			Next parm
		End If
		Exit Sub
err_Renamed: 
		err_msg_simple("init_fields", Err.Description, "")
	End Sub

	''' <summary>
	''' Packs the first procparmnum values into one string, each followed by "|", with any "|"
	''' inside a value replaced by Chr(4) so menhist_Click can split on "|" and restore it. Values
	''' "a|b" and "1" give "a" &amp; Chr(4) &amp; "b|1|". A repeat of the last call only sets
	''' history_same; otherwise ProcHistory is overwritten with a new time and empty elapsed and
	''' result, which comrun_Click fills in after the run.
	''' </summary>
	Private Sub set_history_proc()
		Dim parm As aqtdbinterface.aqtparminfo
		Dim pstr As String
		Dim parmno As Integer

		On Error GoTo err_Renamed

		pstr = vbNullString
		history_same = False
		For parmno = 1 To procparmnum
			parm = parminfo.Item(parmno)
			pstr = pstr & Replace(parm.parmvalue, "|", Chr(4)) & "|"
		Next parmno

		If ProcHistory.pcreator = proc_creator And ProcHistory.pname = proc_name And ProcHistory.Parms = pstr And ProcHistory.dbs = db.Name Then
			history_same = True
			Exit Sub
		End If

		ProcHistory.pcreator = proc_creator
		ProcHistory.pname = proc_name
		ProcHistory.dbs = db.Name
		ProcHistory.time = Now
		ProcHistory.elapsed = vbNullString
		ProcHistory.Parms = pstr
		ProcHistory.result = vbNullString
		ProcHistory.pname_id = proc_id
		Exit Sub
err_Renamed: 
		err_msg_simple("set_history_proc", Err.Description, "")
	End Sub
	''' <summary>
	''' Public entry point; callers set db, f and proc_creator, and optionally proc_name and
	''' proc_id, first. The grid is built before the list, and gridLoading stays True until the
	''' parameter rows, types and values are in place, so the change handlers ignore that work.
	''' </summary>
	Public Sub set_proc()
		Try
			initialise_form(Me)
			Call window_setpos_simple(Me, 3, 23, "RunProcedure", False, False, 0, 0, 0, 0, False)
			Me.BackColor = opt.backcolor.item(db)
			procname = vbNullString
			gridsel = New GridSelection(False)
			gridsel.SetGrid(xgParms)
			gridLoading = True

			Call GridSetUp()

			pc = proc_creator
			lblc.Text = pc
			comresult = vbNullString
			Call load_procs(vbNullString)
			Call GridApplyStyle(xgParms, "", "AQT1")
			xgParms.BorderStyle = BorderStyle.FixedSingle
			' Row template with a numbered selector, so each parameter row shows its position.
			Dim dr As New Xceed.Grid.DataRow(New NumberedRowSelector())
			Me.xgParms.DataRowTemplate = dr
			Me.xgParms.DataRowTemplate.Visible = True
			statlabel.Text = vbNullString
			' Preselects the list item whose s2 equals proc_id; with no match, the name is just
			' put in the list text.
			If proc_id <> vbNullString Then
				Dim lb As ListItemObj
				For Each lb In lstproc.Items
					If CType(lb.Data, threevals).s2 = proc_id Then
						lstproc.SelectedItem = lb
						Exit For
					End If
				Next
			End If
			If lstproc.SelectedIndex < 0 Then
				lstproc.Text = proc_name
			End If

			Call get_proc_info()
			Call setup_screen()

			Call load_grid()
			Call set_inout(True)
			Call init_fields()

			If db.aqt_type = "E" Then
				statlabel.Text = "Note: for Sybase the Parameter Types can be incorrect. You can change a Parm Type by double-clicking it."
			End If
			gridLoading = False


			comabort.Enabled = False

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

			xgParms.Focus()
			' Puts the caret on the first Value cell so the first parameter can be typed at once.
			If xgParms.DataRows.Count > 0 Then
				xgParms.CurrentCell = xgParms.DataRows(0).Cells("Value")
				gridsel.StartSel()
			End If
			' Fits each column to its contents plus 20 px, keeping Value at least 120 px wide.
			For Each c As Xceed.Grid.Column In Me.xgParms.Columns
				c.Width = c.GetFittedWidth() + 20
			Next
			If Me.xgParms.Columns.Item(1).Width < 120 Then
				Me.xgParms.Columns.Item(1).Width = 120
			End If
		Catch ex As Exception
			err_msg_simple("dbarunproc > Set_proc(): ", ex.Message, "")
		End Try
	End Sub

	''' <summary>
	''' OUT, RC and RETURN rows get a blanked, read-only Value cell; every other type makes the cell
	''' editable again.
	''' </summary>
	Private Sub set_row_style(ByRef rowno As Short, ByRef parmtype As String)
		If parmtype = "OUT" Or parmtype = "RC" Or parmtype = "RETURN" Then
			xgParms.DataRows(rowno).Cells(1).ReadOnly = True
			xgParms.DataRows(rowno).Cells(1).Value = ""
		Else
			xgParms.DataRows(rowno).Cells(1).ReadOnly = False
		End If
	End Sub

	Private Sub setup_screen()
		On Error GoTo err_Renamed

		Me.Text = db.Name & " - Run Procedure " & procname
		Exit Sub
err_Renamed: 
		err_msg_simple("setup_screen", Err.Description, "")
	End Sub

	''' <summary>
	''' Rebuilds one row per descriptor with name, data type and formatted parameter type.
	''' set_row_style runs before the value is written, so it only fixes editability, and the row
	''' still shows the descriptor's stored value. Because the rows are cleared first, rowno is the
	''' index of the row just added.
	''' </summary>
	Private Sub load_grid()
		On Error GoTo err_Renamed

		Me.Text = db.Name & " - Run Procedure " & procname

		gridLoading = True
		Me.xgParms.DataRows.Clear()

		Dim rowno As Short
		rowno = 0

		Dim parm As aqtdbinterface.aqtparminfo
		Dim parmtype As String
		Dim parmstr As String

		If Not parminfo Is Nothing Then
			For	Each parm In parminfo
				Dim dataRow As Xceed.Grid.DataRow = Me.xgParms.DataRows.AddNew
				dataRow.Cells(0).Value = parm.parmname
				dataRow.Cells(2).Value = parm.parmdtype

				parmtype = format_parm_type(parm.parmptype)
				dataRow.Cells(3).Value = parmtype

				Call set_row_style(rowno, parmtype)

				dataRow.Cells(1).Value = parm.parmvalue

				' Tag links the row to its descriptor; set_cell_colour reads it to check the typed
				' value.
				dataRow.Tag = parm
				dataRow.EndEdit()
				dataRow = Nothing

				rowno = rowno + 1
			Next parm
		End If

		Me.xgParms.Columns(0).BackColor = System.Drawing.Color.LightBlue
		GridSetColWidth(Me.xgParms, 1000, False, -1)
		Me.xgParms.Columns(1).Width = Me.xgParms.Columns(1).Width + 20
		SetRowSelectorWidth(Me.xgParms)
		gridLoading = False
		Exit Sub
err_Renamed: 
		err_msg_simple("setup_screen", Err.Description, "")
	End Sub

	''' <summary>
	''' Sets the shared abort flag; comabort is handed to do_proc with statlabel during a run.
	''' </summary>
	Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click

		abort = True

	End Sub

	Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click

		' Left at 0 on cancel, whereas comrun_Click sets 2 at the start of a run.
		proc_rc = 0
		Me.Close()

	End Sub

	''' <summary>
	''' Fills input rows with type-based defaults instead of "(null)".
	''' </summary>
	Private Sub comdef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdef.Click

		Call set_inout(False)

	End Sub

	''' <summary>
	''' For each row that is not OUT or RETURN, writes "(null)" when setnull is True. Otherwise it
	''' writes a default for the col_type2 category: empty for C, 0 for N, B and Y, and the current
	''' date, time or both (joined by tsdelim) in the database's formats for D, T and S.
	''' </summary>
	Private Sub set_inout(ByRef setnull As Boolean)
		Dim pstr As String
		Dim parmno As Integer
		Dim parm As aqtdbinterface.aqtparminfo
		Dim parm2 As aqtdbinterface.aqtparminfo
		Dim pvalue As String
		Dim ptype As String

		pstr = ""
		parmno = 0
		If Not parminfo Is Nothing Then
			For	Each parm In parminfo
				If xgParms.DataRows(parmno).Cells(3).Value <> "OUT" And xgParms.DataRows(parmno).Cells(3).Value <> "RETURN" Then
					If setnull Then
						xgParms.DataRows(parmno).Cells(1).Value = "(null)"
					Else
						Select Case col_type2(parm.parmtype)
							Case "C"
								pvalue = vbNullString
							Case "N"
								pvalue = CStr(0)
							Case "D"
								pvalue = VB6.Format(Now, db.dformat)
							Case "T"
								pvalue = VB6.Format(Now, db.tformat)
							Case "S"
								pvalue = VB6.Format(Now, db.dformat) & db.tsdelim & VB6.Format(Now, db.tformat)
							Case "B"
								pvalue = CStr(0)
							Case "Y"
								pvalue = CStr(0)
						End Select
						xgParms.DataRows(parmno).Cells(1).Value = pvalue
					End If
				End If
				parmno = parmno + 1
			Next parm
			xgParms.Columns("Value").Width = xgParms.Columns("Value").GetFittedWidth() + 20
		End If
	End Sub

	''' <summary>
	''' Rebuilds the list with the filter and puts a space in its text, so no earlier name stays
	''' shown.
	''' </summary>
	Private Sub comgo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comgo.Click
		load_procs((txtfilter.Text))
		lstproc.Text = " "
		statlabel.Text = "Listbox rebuilt with " & format_word("procedure", lstproc.Items.Count, False)
	End Sub

	''' <summary>
	''' For each visible parent row: the first cell gives the name, the last column a second value,
	''' and the second-to-last column a third value when the row has more than two cells. When
	''' aqt_type is "3" and the third value is set, the entry shows as "NAME (x)". filt only decides
	''' whether to filter; the case-insensitive substring match itself reads txtfilter.Text.
	''' </summary>
	Private Sub Load_Procs(ByVal filt As String)
		lstproc.Items.Clear()
		Dim s1, s2, s3, s4 As String
		For Each dr As Xceed.Grid.DataRow In f.getxgtab.DataRows
			If dr.Visible Then
				s2 = Trim(dr.Cells(0).Value)
				s1 = Trim(dr.Cells(f.getxgtab.Columns.Count - 1).Value)
				If dr.Cells.Count > 2 Then
					s3 = Trim(dr.Cells(f.getxgtab.Columns.Count - 2).Value)
				Else
					s3 = ""
				End If
				s4 = s2
				If db.aqt_type = "3" And Not s3 = vbNullString Then
					s4 = s2 & " (" & s3 & ")"
				End If
				If Len(filt) = 0 Then
					Dim lio As New ListItemObj(s4, New threevals(s2, s1, s3))
					lstproc.Items.Add(lio)
				Else
					If InStr(1, s2, txtfilter.Text, CompareMethod.Text) > 0 Then
						Dim lio As New ListItemObj(s4, New threevals(s2, s1, s3))
						lstproc.Items.Add(lio)
					End If
				End If
			End If
		Next dr
	End Sub

	''' <summary>
	''' Runs the procedure. It commits any open edit and clears old outputs. It copies grid values
	''' into descriptors, turning null-like or missing text into "NULL", then syncs parameter types
	''' and history and calls do_proc. Output rows are refreshed and history is written. Resume Next
	''' in the error handler continues after a failing line, so later steps such as re-enabling
	''' Cancel still run.
	''' </summary>
	Private Sub comrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrun.Click

		Dim drsuccess As Boolean
		Dim elap As String
		Dim dbres As String = ""
		Dim rowno As Integer
		Dim colno As Integer
		Dim cwidth As Integer
		Dim txt_orig As String
		Dim col As Xceed.Grid.Column
		On Error GoTo err_Renamed

		proc_rc = 2
		If Not xgParms.CurrentCell Is Nothing Then
			' Ends any edit in progress so the typed text reaches the cell before values are read.
			If xgParms.CurrentCell.IsBeingEdited Then xgParms.CurrentCell.LeaveEdit(True)
		End If

		Call init_fields()

		Dim parm As aqtdbinterface.aqtparminfo
		'  Set parm values
		For rowno = 1 To procparmnum_disp
			parm = parminfo.Item(rowno)
			txt_orig = xgParms.DataRows(rowno - 1).Cells(1).Value
			If isnullstring(txt_orig) Or txt_orig Is Nothing Then
				txt_orig = "NULL"
			End If
			parm.parmvalue = txt_orig
		Next
		Call set_parm_type()
		Call set_history_proc()

		If dbug Then
			txt_orig = "Numparms=" & parminfo.Count
			For	Each parm In parminfo
				txt_orig = txt_orig & ";Name=" & parm.parmname & ",parmtype=" & parm.parmptype & ",coltype=" & parm.parmtype & "=" & parm.parmdtype & ",prec=" & parm.parmprec & ",scale=" & parm.parmscale
			Next parm
			Call mod_trace("Runproc > Parminfo", txt_orig, "", "", "", "", "", "", "")
		End If

		Dim txt As String
		For rowno = 1 To procparmnum_disp
			parm = parminfo.Item(rowno)
			txt = parm.parmvalue.Trim
			' A value like x'3a' (either case of x) is sent as the decoded text: length 5, so Mid
			' from position 3 for 2 characters gives "3a" for HexToStr.
			If txt.ToLower.StartsWith("x'") And txt.EndsWith("'") Then
				'here handle X'3a'
				txt_orig = Mid(txt, 3, Len(txt) - 3)
				txt_orig = HexToStr(txt_orig)
				parm.parmvalue = txt_orig
			End If
		Next rowno

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		statlabel.Text = "Running procedure - please wait"
		' Cancel is disabled while do_proc runs and re-enabled afterwards.
		comcancel.Enabled = False


		' ds gives do_proc a request object whose elap field supplies the elapsed time reported
		' below.
		Dim ds As New AQTQueryReq


		dbres = do_proc(db, proc_creator, proc_name, parminfo, proc_creator_id, proc_id, statlabel, comabort, ds)

		comcancel.Enabled = True
		Me.Activate()
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		drsuccess = False

		' Every row whose type is not IN (INOUT, OUT, RETURN, RC) gets its descriptor's value
		' back, with hex 00 or non-printable replacement when those options are on.
		For rowno = 1 To procparmnum_disp
			parm = parminfo.Item(rowno)
			If xgParms.DataRows(rowno - 1).Cells(3).Value <> "IN" Then
				If opt.replace_hex00.item(db) Or opt.replace_nonprintable.value Then
					parm.parmvalue = replace_hex00(parm.parmvalue)
				End If
				xgParms.DataRows(rowno - 1).Cells(1).Value = parm.parmvalue
				drsuccess = True
			End If
		Next rowno

		If drsuccess Then
			col = xgParms.Columns(1)
			cwidth = col.GetFittedWidth() + 20
			' After a run the Value column is fitted but kept between 120 and 400 px.
			If cwidth < 120 Then cwidth = 120
			If cwidth > 400 Then cwidth = 400
			col.Width = cwidth
		End If
		elap = ds.elap
		' A repeated call with the same result is not written again; a new call or a changed
		' result updates and appends the history record.
		If Not history_same Or ProcHistory.result <> dbres Then
			ProcHistory.result = dbres
			ProcHistory.elapsed = elap
			Call history_write_one(history_filename_proc_new, history_proc_record_to_string())
		End If
		'
		comresult = dbres & " (" & elap & " secs)"
		statlabel.Text = comresult
		Exit Sub
err_Renamed: 
		err_msg_simple("dbarunproc.comrun", Err.Description, "")
		Resume Next

	End Sub

	Private Sub comsql_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsql.Click

		Call gen_proc_sql()

	End Sub
	''' <summary>
	''' Refreshes the transaction menu items whenever the form is activated.
	''' </summary>
	Private Sub dbarunproc_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		setmode()
	End Sub

	Private Sub dbarunproc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		initialise_form(Me)

	End Sub
	''' <summary>
	''' Sets up four columns by position: 0 name (fixed, read-only), 1 value, 2 data type
	''' (read-only), 3 parameter type. Column 3 is edited through an IN/INOUT/OUT combo box. Column
	''' 1 uses wtb as editor and viewer, and its activation handlers show the "..." button and track
	''' typing. Other routines address these columns by index, so their order must not change.
	''' </summary>
	Private Sub GridSetUp()
		Dim du As System.Windows.Forms.Button
		Try
			xgParms.DataRows.Clear()
			xgParms.Columns.Clear()
			grid_setup_xg(xgParms, True, True, "AQT0")
			grid_setcols_xg(xgParms, "Parameter Name,Value,Data Type,Parm Type", "160,300,100,100", False, "", "", "", True, "", False, "")

			Me.xgParms.SingleClickEdit = True
			Me.xgParms.RowSelectorPane.Visible = True
			Me.xgParms.WordWrap = False
			Me.xgParms.Trimming = System.Drawing.StringTrimming.EllipsisWord

			Me.ColumnManagerRow1.AllowColumnReorder = False
			Me.ColumnManagerRow1.AllowSort = False

			Me.xgParms.Columns(0).Fixed = True
			Me.xgParms.Columns(0).BackColor = System.Drawing.Color.LightBlue
			Me.xgParms.Columns(0).ReadOnly = True
			Me.xgParms.Columns(2).ReadOnly = True

			Dim cb As New Xceed.Grid.Editors.ComboBoxEditor()

			cb.Items.Add("IN")
			cb.Items.Add("INOUT")
			cb.Items.Add("OUT")
			Me.xgParms.Columns(3).CellEditorManager = cb
			cb.TemplateControl.DropDownSize = New System.Drawing.Size(100, 150)
			Me.xgParms.Columns(3).ReadOnly = False

			wtb.Name = "wtb1"

			du = New Windows.Forms.Button
			du.Visible = False
			du.Text = "..."
			du.Width = 20
			du.BackColor = System.Drawing.Color.LightGray
			du.Visible = False
			wtb.Controls.Add(du)
			Me.xgParms.Columns("Value").CellEditorManager = New Xceed.Grid.Editors.TextEditor(wtb)
			AddHandler Me.xgParms.Columns("Value").CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
			AddHandler Me.xgParms.Columns("Value").CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
			Me.xgParms.Columns("Value").CellViewerManager = New Xceed.Grid.Viewers.TextViewer(wtb)

		Catch ex As Exception
			err_msg_simple("dbarunproc > GridSetUp: ", ex.Message, "")
		End Try
	End Sub
	''' <summary>
	''' While a Value cell is being edited, shows the "..." button and subscribes its click and the
	''' text-change event. DeactivatingControl removes both, so handlers do not pile up across
	''' edits.
	''' </summary>
	Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
		Dim bt As Button
		bt = CType(CType(e.Control, Xceed.Editors.WinTextBox).Controls(1), Button)
		bt.Visible = True
		AddHandler bt.Click, AddressOf CellButtonClick

		If TypeOf e.Control Is Xceed.Editors.WinTextBox Then
			Dim wtb As Xceed.Editors.WinTextBox = CType(e.Control, Xceed.Editors.WinTextBox)
			AddHandler wtb.TextBoxArea.TextChanged, AddressOf editor_TextChanged
		Else

		End If
	End Sub

	Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
		Dim bt As Button
		bt = CType(CType(e.Control, Xceed.Editors.WinTextBox).Controls(1), Button)
		bt.Visible = False
		RemoveHandler bt.Click, AddressOf CellButtonClick

		Dim wtb As Xceed.Editors.WinTextBox = CType(e.Control, Xceed.Editors.WinTextBox)
		RemoveHandler wtb.TextBoxArea.TextChanged, AddressOf editor_TextChanged
	End Sub
	''' <summary>
	''' Acts only for the Value column (index 1). It reads the live editor text during editing, or
	''' the stored value otherwise. set_parm_comment resets the status text before set_cell_colour
	''' may append a warning, so that order keeps warnings from accumulating. Also called directly,
	''' with no arguments, by CellButtonClick.
	''' </summary>
	Private Sub editor_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
		Dim dr As Xceed.Grid.DataRow
		Try
			If Not xgParms.Columns.IndexOf(xgParms.CurrentColumn) = 1 Then Exit Sub
			If xgParms.DataRows.Count < 1 Then Exit Sub
			If xgParms.CurrentRow Is Nothing Then Exit Sub

			dr = CType(xgParms.CurrentRow, Xceed.Grid.DataRow)

			Dim ss As String = ""
			Dim cwidth As Integer
			If Not xgParms.CurrentCell Is Nothing Then
				If Not xgParms.CurrentCell.CellEditorControl Is Nothing Then
					ss = CType(xgParms.CurrentCell.CellEditorControl, Xceed.Editors.WinTextBox).TextBoxArea.text
				Else
					cwidth = xgParms.CurrentColumn.Width
					ss = xgParms.CurrentCell.Value.ToString
				End If
				Call set_parm_comment(ss)

				If Not xgParms.CurrentCell.CellEditorControl Is Nothing Then
					Call set_cell_colour(dr, False, CType(xgParms.CurrentCell.CellEditorControl, Xceed.Editors.WinTextBox).TextBoxArea.text)
				Else
					Call set_cell_colour(dr, False, xgParms.CurrentCell.Value.ToString)
				End If
			End If

		Catch ex As Exception
			err_msg_simple("dbarow2 > editor_TextChanged: ", ex.Message, "")
		End Try
	End Sub
	''' <summary>
	''' Checks text against the row's descriptor from Tag: for N it must be numeric, and for C its
	''' length must not exceed parmprec. A failure turns the value red and appends a warning. Text
	''' 'abcdef' against precision 5 gives 5 &lt; 6, so it is red. Empty or null-like text and D
	''' types stay black. A missing or foreign Tag exits and leaves the colour unchanged.
	''' </summary>
	Private Sub set_cell_colour(ByRef dr As Xceed.Grid.DataRow, ByRef setwhite As Boolean, Optional ByVal txt As String = vbNullString)
		Try

			Dim conform As Boolean = True
			Dim parminfo As aqtdbinterface.aqtparminfo
			Dim collpt As Short
			Dim dty As String

			If txt = vbNullString Then
				'Nothing
			ElseIf isnullstring(txt) Then
			ElseIf dr.Tag Is Nothing Then
				Exit Sub
			ElseIf Not TypeOf dr.Tag Is aqtdbinterface.aqtparminfo Then
				Exit Sub
			Else
				'assume here that dr.tag is an aqtparminfo (which it should be)
				parminfo = CType(dr.Tag, aqtdbinterface.aqtparminfo)
				collpt = parminfo.parmtype
				dty = col_type2(collpt)
				parminfo.parmtype = collpt
				If dty = "N" Then
					If Not IsNumeric(txt) Then
						conform = False
						statlabel.Text = statlabel.Text & ". Warning: value is not numeric"
					End If
				ElseIf dty = "D" Then
				ElseIf dty = "C" Then
					If CType(dr.Tag, aqtdbinterface.aqtparminfo).parmprec < txt.Length Then
						conform = False
						statlabel.Text = statlabel.Text & ".  Warning: value is too long."
					End If
				End If
			End If

			If conform Then
				dr.Cells(1).ForeColor = System.Drawing.Color.Black
			Else
				dr.Cells(1).ForeColor = System.Drawing.Color.Red
			End If

		Catch ex As Exception
			err_msg_simple("dbarunproc > set_cell_colour: ", ex.Message, "")
		End Try
	End Sub

	''' <summary>
	''' Saves the window position under the same 3, 23 key that set_proc restores from, then
	''' reactivates the main window, ignoring errors.
	''' </summary>
	Private Sub dbarunproc_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

		Call window_savepos_simple(Me, 3, 23, False, 0, 0)

		On Error Resume Next
		dbamdi.Activate()

	End Sub

	''' <summary>
	''' Takes name and ids from the picked item, restores proc_creator from pc and reloads the
	''' parameter grid. It writes "(null)" to inputs, clears outputs and refits the columns, with a
	''' minimum Value width of 100 here. With nothing selected, reading d.Data fails and the error
	''' is reported through the Catch.
	''' </summary>
	Private Sub lstproc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstproc.SelectedIndexChanged
		Dim d As ListItemObj
		Try
			d = lstproc.SelectedItem
			proc_name = CType(d.Data, threevals).s1

			proc_id = CType(d.Data, threevals).s2

			proc_id2 = CType(d.Data, threevals).s3

			proc_creator = pc
			Call get_proc_info()
			Call setup_screen()
			Call load_grid()
			Call set_inout(True)
			Call init_fields()
			For Each col As Xceed.Grid.Column In Me.xgParms.Columns
				col.Width = col.GetFittedWidth() + 20
			Next
			If Me.xgParms.Columns.Item(1).Width < 100 Then
				Me.xgParms.Columns.Item(1).Width = 100
			End If

		Catch ex As Exception
			err_msg_simple("dabrunproc > lstproc_SelectedIndexChanged: ", ex.Message, "")
		End Try
	End Sub

	Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
		show_help(123)
	End Sub

	''' <summary>
	''' Loads the procedure chosen in the history dialog. It splits the saved parameter string on
	''' "|" and turns Chr(4) back into "|", filling at most procparmnum descriptors. Unlike a list
	''' pick, set_inout and init_fields are not called, so load_grid shows the restored values.
	''' </summary>
	Private Sub menhist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhist.Click
		Dim parminfo As aqtdbinterface.aqtparminfo
		Dim parmcol As Collection
		Dim parmno As Integer
		Try
			prochist_return = False
			dbaprochist.ShowDialog()
			If prochist_return = False Then Exit Sub

			proc_creator = ProcHistory.pcreator
			proc_name = ProcHistory.pname
			proc_id = ProcHistory.pname_id
			Call get_proc_info()
			If proc_creator = pc Then
				lstproc.Text = proc_name
			Else
				lstproc.Text = procname
			End If
			parmcol = Module1.splitup_line_coll(ProcHistory.Parms, "|", False, True, False, "", False, False, False, False)
			For parmno = 1 To procparmnum
				If parmno <= parmcol.Count Then
					parminfo = Me.parminfo.Item(parmno)
					parminfo.parmvalue = Replace(CStr(parmcol.Item(parmno)), Chr(4), "|")
					If parminfo.parmvalue Is Nothing Then
						parminfo.parmvalue = ""
					End If
				End If
			Next parmno

			Call setup_screen()
			Call load_grid()
			Exit Sub
		Catch ex As Exception
			err_msg_simple("dabrunproc > menhist_Click: ", ex.Message, "")
		End Try

	End Sub

	''' <summary>
	''' Prompts for a procedure name; an empty answer or Cancel exits. split_tabname divides the
	''' name into creator pc and name pown. The list is cleared when the creator changes, and
	''' set_proc rebuilds the form before the selection handler is forced to load the typed
	''' procedure. proc_creator_id is cleared because a typed name carries no id.
	''' </summary>
	Private Sub menpname_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpname.Click
		Try
			Dim pown As String
			Dim pname As String
			pown = ""
			pname = InputBox("Enter Procedure name", "")
			If pname = vbNullString Then Exit Sub
			Call split_tabname(db, pname, pc, pown, False, "", "")
			If pc <> proc_creator Then
				lstproc.Items.Clear()
			End If
			proc_creator = pc
			proc_creator_id = vbNullString
			lblc.Text = pc
			Call set_proc()
			lstproc.Text = pown
			Call lstproc_SelectedIndexChanged(lstproc, New System.EventArgs())
		Catch ex As Exception
			err_msg_simple("dabrunproc > menpname_Click: ", ex.Message, "")
		End Try
	End Sub
	''' <summary>
	''' db_trans returns error text; anything non-empty shows errmsg, otherwise the menus switch to
	''' commit/rollback.
	''' </summary>
	Private Sub mentrans_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentrans.Click
		On Error GoTo err_Renamed

		If Len(db_trans(db, True, True)) > 0 Then
			MsgBox(errmsg)
		Else
			setmode()
			MsgBox("System put into Transaction mode." & Chr(13) & "Changes will not be committed until Commit or Rollback is selected.")
		End If

		Exit Sub
err_Renamed: 
		err_msg_simple("BeginTran", Err.Description, "")
	End Sub

	''' <summary>
	''' Enables either Begin or Commit/Rollback from the connection's current state; with no db the
	''' menus are left as they are.
	''' </summary>
	Private Sub setmode()
		If db Is Nothing Then Exit Sub
		If Not db.dbobj.InTransaction() Then
			mentransc.Enabled = False
			mentransr.Enabled = False
			mentrans.Enabled = True
		Else
			mentransc.Enabled = True
			mentransr.Enabled = True
			mentrans.Enabled = False
		End If
	End Sub

	''' <summary>
	''' After a successful commit, and only if the autocommit option is set for this database,
	''' db_trans is called again with False. Any error text stops before setmode.
	''' </summary>
	Private Sub mentransc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentransc.Click
		Try
			If Len(db_commit(db, True, True)) > 0 Then
				MsgBox(errmsg)
				Exit Sub
			End If

			If opt.autocommit.item(db) Then
				If Len(db_trans(db, False, True)) > 0 Then
					MsgBox(errmsg)
					Exit Sub
				End If
			End If
			setmode()
		Catch ex As Exception
			err_msg_simple("dbarunproc > mentransc_Click: ", ex.Message, "")
		End Try
	End Sub
	''' <summary>
	''' Mirrors mentransc_Click with a rollback in place of the commit.
	''' </summary>
	Private Sub mentransr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentransr.Click
		Try
			If Len(db_rollback(db, True, True)) > 0 Then
				MsgBox(errmsg)
				Exit Sub
			End If

			If opt.autocommit.item(db) Then
				If Len(db_trans(db, False, True)) > 0 Then
					MsgBox(errmsg)
					Exit Sub
				End If
			End If
			setmode()
		Catch ex As Exception
			err_msg_simple("dbarunproc > mentransr_Click: ", ex.Message, "")
		End Try
	End Sub

	''' <summary>
	''' Menu shortcut that runs the same path as the Run button.
	''' </summary>
	Private Sub mr2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mr2.Click
		Call comrun_Click(comrun, New System.EventArgs())
	End Sub
	''' <summary>
	''' After an edit ends in column 2, reports the cell's text length in the status bar.
	''' </summary>
	Private Sub dataRowTemplate1_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.EditEnded
		Try
			Dim c As Xceed.Grid.Cell
			Dim ss As String

			If xgParms.CurrentColumn.Index = 2 Then
				c = xgParms.CurrentCell
				ss = c.Value
				Me.set_parm_comment(ss)
				c.Value = ss
			End If

			If xgParms.CurrentColumn.Index <> 0 Then
			End If
		Catch ex As Exception
			err_msg_simple("dbarunproc > dataRowTemplate1_EditEnded: ", ex.Message, "")

		End Try
	End Sub


	''' <summary>
	''' Shared by the "..." button and btnEditParm. For the Value column it ends the edit and copies
	''' the value to txtdetail. OUT rows are shown read-only and the routine returns. Other rows
	''' open dbatxtdetail, and whatever txtdetail holds afterwards is written back. For column 3 it
	''' reapplies the row style, then refreshes status and colour.
	''' </summary>
	Private Sub CellButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim rowno As Integer = xgParms.DataRows.IndexOf(xgParms.CurrentRow)

			Dim valu As String
			Dim dtype As String = ""
			Dim cell As Xceed.Grid.Cell
			If rowno < 0 Then Exit Sub

			If xgParms.CurrentColumn.Index = 1 Then
				dbatxtdetail.Text = "Parameter Detail"
				dbatxtdetail.txtvalue.ReadOnly = xgParms.DataRows(rowno).Cells(1).ReadOnly
				If xgParms.DataRows(rowno).Cells(1).IsBeingEdited Then xgParms.DataRows(rowno).Cells(1).LeaveEdit(True)
				txtdetail = xgParms.DataRows(rowno).Cells(1).Value.ToString()

				'Changed as was running out of memory with parms such as "a,1"
				'    This might still cause problems as a parameter
				'    can be large so maybe remove box only if
				'    it is strictly necessary
				dtype = CStr(xgParms.DataRows(rowno).Cells(3).Value)
				If dtype.ToUpper = "OUT" Then
					Call msg_box(txtdetail, Me, "Parameter Value", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
					Exit Sub
				Else
					dbatxtdetail.ShowDialog()
				End If
				xgParms.DataRows(rowno).Cells(1).Value = txtdetail

			End If

			If xgParms.CurrentColumn.Index = 3 Then
				cell = xgParms.DataRows(rowno).Cells(3)
				valu = CStr(cell.Value)
				Call set_row_style(rowno, valu)
				cell.Value = valu
			End If
			Call editor_TextChanged(Nothing, Nothing)
		Catch ex As Exception
			err_msg_simple("dbarunproc > CellButtonClick: ", ex.Message, "")
		End Try

	End Sub

	''' <summary>
	''' Ignored while loading; otherwise restarts selection tracking and enables Edit only on the
	''' Value column.
	''' </summary>
	Private Sub xgParms_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xgParms.CurrentCellChanged
		If gridLoading Then Exit Sub
		gridsel.StartSel()
		If xgParms.CurrentColumn.Index = 1 Then
			Me.btnEditParm.Enabled = True
		Else
			Me.btnEditParm.Enabled = False
		End If
	End Sub

	Private Sub xgParms_CurrentColumnChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xgParms.CurrentColumnChanged
		Dim ss As String
		Try
			' do not turn red

			If gridLoading = True Then Exit Sub
			' Moving onto a Value cell shows its length or NULL state in the status bar.
			If xgParms.CurrentColumn.Index = 1 Then
				Dim c As Xceed.Grid.Cell = xgParms.DataRows(xgParms.DataRows.IndexOf(xgParms.CurrentRow)).Cells(1)
				ss = c.Value
				set_parm_comment(ss)
				c.Value = ss
			End If

		Catch ex As Exception
			err_msg_simple("dbarunproc > xgParms_CurrentColumnChanged: ", ex.Message, "")

		End Try
	End Sub
	Private Sub xgParms_CurrentRowChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xgParms.CurrentRowChanged
		Dim ss As String
		Try
			' do not turn red

			If gridLoading = True Then Exit Sub
			' No current column means no cell to describe.
			If xgParms.CurrentColumn Is Nothing Then Exit Sub
			If xgParms.CurrentColumn.Index = 1 Then
				Dim c As Xceed.Grid.Cell = xgParms.DataRows(xgParms.DataRows.IndexOf(xgParms.CurrentRow)).Cells(1)
				ss = c.Value
				set_parm_comment(ss)
				c.Value = ss
			End If

		Catch ex As Exception
			err_msg_simple("dbarunproc > xgParms_CurrentRowChanged: ", ex.Message, "")
		End Try
	End Sub
	''' <summary>
	''' Status text over 30 characters may be cut off, so clicking shows it in full.
	''' </summary>
	Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles statlabel.Click
		If Len(statlabel.Text) > 30 Then
			msg_box((statlabel.Text), dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
		End If
	End Sub

	''' <summary>
	''' Null-like text reports "Parameter is NULL"; other text reports its length, and an empty
	''' value adds how to pass NULL. Both event handlers and set_cell_colour build on this text.
	''' </summary>
	Private Sub set_parm_comment(ByRef txt As String)
		Try
			If isnullstring((txt)) Then
				statlabel.Text = "Parameter is NULL"
			Else
				statlabel.Text = "Text length: " & format_word("character", Len(txt), True)
				If Len(txt) = 0 Then
					statlabel.Text = statlabel.Text & " . Note: to pass a NULL value, enter NULL or (null)"

				End If
			End If
		Catch ex As Exception
			err_msg_simple("dbarunproc > set_parm_comment: ", ex.Message, "")
		End Try
	End Sub

	''' <summary>
	''' Converts each row's Parm Type text with unformat_parm_type into parmptype, matching rows to
	''' descriptors by position. It must run after user edits and before parmptype is read, as in
	''' gen_proc_sql and comrun_Click.
	''' </summary>
	Private Sub set_parm_type()
		Dim rowno As Integer
		Dim ptype As String

		Try
			rowno = 0
			If Not parminfo Is Nothing Then
				For	Each par As aqtdbinterface.aqtparminfo In parminfo
					With xgParms.DataRows(rowno).Cells(3)
						ptype = .Value
						par.parmptype = unformat_parm_type(ptype)
						.Value = ptype
						rowno = rowno + 1
					End With
				Next par
			End If

		Catch ex As Exception
			err_msg_simple("dbarunproc > set_parm_type: ", ex.Message, "")
		End Try
	End Sub

	Private Sub menclose_Click(sender As System.Object, e As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Recolours the status strip and re-lays out the form, since the grid height depends on
	''' statmsg's height.
	''' </summary>
	Private Sub statlabel_TextChanged(sender As System.Object, e As System.EventArgs) Handles statlabel.TextChanged
		Try
			set_toolstrip_color(statlabel)
			do_resize()
		Catch
		End Try
	End Sub

	''' <summary>
	''' The grid spans the width less 20 px and leaves room for the status strip, frame1 and 50 px;
	''' frame1 sits 10 px below it. Form 600 tall, status 22, grid top 40, frame 60 gives height 428
	''' and frame top 478.
	''' </summary>
	Private Sub do_resize()
		' Size frame for comboboxes & buttons here & then deduct from xgparms top

		On Error Resume Next
		xgParms.Height = Me.Height - Me.statmsg.Height - xgParms.Top - frame1.Height - 50
		xgParms.Left = 5
		xgParms.Width = Me.Width - 20
		frame1.Top = xgParms.Top + xgParms.Height + 10

	End Sub

	Private Sub dbarunproc_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
		Call do_resize()
	End Sub

	Private Sub menprnt_Click(sender As System.Object, e As System.EventArgs) Handles menprnt.Click
		Grid_Print(xgParms)
	End Sub

	''' <summary>
	''' Errors are already reported inside CellButtonClick; anything else is ignored here.
	''' </summary>
	Private Sub btnEditParm_Click(sender As System.Object, e As System.EventArgs) Handles btnEditParm.Click
		Try
			Call CellButtonClick(Nothing, Nothing)
		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Shows the current row's Value display text in a detail box; with no current data row nothing
	''' happens.
	''' </summary>
	Private Sub btnview_Click(sender As Object, e As EventArgs) Handles btnview.Click
		Try
			Dim rowno As Integer
			Dim valu As String
			Dim dtype As String = ""
			Dim dr As Xceed.Grid.DataRow

			dr = CType(xgParms.CurrentRow, Xceed.Grid.DataRow)
			If dr Is Nothing Then Exit Sub
			valu = dr.Cells(1).GetDisplayText()
			msg_box(valu, Me, "Detail of Parameter", True, True, False, True, xgParms, False, Nothing, False, 0, False, False, "", False)
		Catch ex As Exception
			err_msg_simple("dbarunproc > CellButtonClick: ", ex.Message, "")

		End Try
	End Sub

End Class
