' Lets the user configure a pivot of the rows shown in another form's grid (f.xgData): group
' columns, one pivot column, an optional analysis column and optional numeric or date slots.
' Settings live in the shared pivot_options structure; load_options copies them into the controls
' and set_options validates the controls and writes them back. Preview, OK, Save and Generate SQL
' each run set_options first, then fill the local grid, set do_pivot and close, write a file, or
' show generated SQL. The local grid xg serves as the slot editor while showing_slots is True and
' as the preview output otherwise.
Imports Xceed.Grid
Imports Xceed.Editors
Partial Friend Class dbapiv
	Inherits System.Windows.Forms.Form
	Public f As dbadata 'form with grid on
	Public Tname As String 'table name
	Dim showing_slots As Boolean 'true if we are defining slots
	''' <summary>
	''' Passed to do_pivot_xg for the preview; SQL generation uses f.db instead.
	''' </summary>
	Public db As AQTDatabase
	''' <summary>
	''' Finds the named column in the source grid and reads its aqtcolinfo tag. Slot controls are
	''' shown only for mapped types N, D, S and T; any other type hides them and empties xg. If the
	''' name is blank, not found, or the tag is not an aqtcolinfo, visibility is left as it was.
	''' </summary>
	Private Sub check_pivot_type(ByRef colname As String)
		Dim coltype As String
		Dim colno As Integer
		Dim col As aqtdbinterface.aqtcolinfo
		If colname = "" Then Return
		colno = -1
		colno = grid_get_colno_from_name_xg(f.xgData, colname, True)
		If colno = -1 Then Exit Sub
        If TypeOf f.xgData.Columns(colno).Tag Is aqtdbinterface.aqtcolinfo = False Then Exit Sub
        col = f.xgData.Columns(colno).Tag
		coltype = col_type2(col.coltype)
		Select Case coltype
			Case "N", "D", "S", "T"
				chkslots.Visible = True
				comslots.Visible = True
			Case Else
				chkslots.Visible = False
				comslots.Visible = False
				fpslot.Visible = False
                xg.Width = fp1.Width
                xg.DataRows.Clear()
                xg.Columns.Clear()

		End Select
	End Sub
	''' <summary>
	''' Builds a two-level query. The inner select turns each pivot value into its own column,
	''' holding the analysis value or 0. The outer select aggregates those columns per group.
	''' isnumeric_Renamed decides whether pivot values are compared as bare numbers or as quoted
	''' strings.
	''' </summary>
	Private Function gen_pivot_sql_xg(ByRef from_xg As Xceed.Grid.GridControl, ByRef Tname As String, ByRef db As AQTDatabase, ByRef isnumeric_Renamed As Boolean) As String
		On Error GoTo err_
		Dim m, r, coln, cell, pivcol As String
		Dim from_col(1) As String
		Dim slot_col_lo, slot_col_hi As String
		Dim aggregate, otherval, ncell_t As String
		Dim true_list As String
		Dim i As Integer
		Dim pivot_colno As Short
        Dim false_list(1) As String
		slot_col_lo = ""
		Dim nfalse_list As Short = 0
		Dim ourname As String = "total"
		slot_col_hi = ""
		gen_pivot_sql_xg = ""
        Dim aqttype As String = get_aqt_type(db)
        Dim is_numeric_anal_col As Boolean
		' Tabulation takes max of the per-row cells; otherwise they are summed.
		If pivot_options.tabulation Then
			aggregate = "max"
		Else
			aggregate = "sum"
		End If
		If pivot_options.tabulation Then
			otherval = "null"
		Else
			otherval = "0"
		End If
        pivot_colno = grid_get_colno_from_name_xg(from_xg, pivot_options.pivot_col, True)
		If pivot_colno = -1 Then Exit Function
        ' nfalse_list starts at 0, and this call supplies the pivot values (false_list, 1-based)
        ' that become the column headings; a True return abandons the SQL.
        If do_pivot_slots_xg(db, from_xg, from_xg.DataRows.Count - 1, pivot_colno, nfalse_list, false_list, False) Then Exit Function
        ' Bucketed N or D columns get no "other" column, and their headings are not re-sorted,
        ' because heading i must line up with slot i below.
        is_numeric_anal_col = (pivot_options.pivot_col_type = "N" Or pivot_options.pivot_col_type = "D") And pivot_options.use_buckets
        If pivot_options.sort_cols And Not (is_numeric_anal_col) Then do_sort_array(nfalse_list, false_list, False)
		m = ""
		pivcol = format_col_name(db, pivot_options.pivot_col, False, False)
        ' m is the comma-separated group column list, reused in both selects and in the group by
        ' and order by clauses.
        For i = 1 To pivot_options.group_cols_num
            m = m & format_col_name(db, pivot_options.group_cols(i), False, False)
            If i < pivot_options.group_cols_num Then m = m & ", "
        Next
		If pivot_options.analysis_col <> "" Then
			ncell_t = format_col_name(db, pivot_options.analysis_col, False, False)
		Else
			' With no analysis column each matching row contributes 1, so sum gives a row count.
			ncell_t = "1"
		End If
        r = "--Note: this SQL may not work against all databases" & vbCrLf & _
              "select " & m & ", " & vbCrLf
		' Arrays here are used from index 1; ReDim runs only for a positive count, so from_col
		' keeps its declared size when there are no values.
		If nfalse_list > 0 Then ReDim from_col(nfalse_list)
        For i = 1 To nfalse_list
            from_col(i) = false_list(i)
            If from_col(i) = "" Then from_col(i) = "Col" & i
            ' Headings are cut to 30 characters. For type A, dots become spaces, so abc.def
            ' becomes "abc def". A null value gets the heading "NULL".
            If Len(from_col(i)) > 30 Then from_col(i) = Strings.Left(from_col(i), 30)
            If aqttype = "A" Then
                from_col(i) = Replace(from_col(i), ".", " ")
            End If
            If isnullstring(from_col(i)) Then
                from_col(i) = """NULL"""
            Else
                from_col(i) = """" & from_col(i) & """"
            End If
            ' For type A the inner columns are named col1..colN and the outer query renames them.
            ' Elsewhere the inner alias is the quoted heading itself, so the outer query
            ' aggregates that same name.
            Select Case aqttype
                Case "A"
                    r = r & aggregate & "(col" & i & ") as " & from_col(i)
                Case Else
                    r = r & aggregate & "(" & from_col(i) & ") as " & from_col(i)
            End Select
            ' A comma follows every column except the last slot column when no "other" column
            ' comes after it.
            If i < nfalse_list Or Not (is_numeric_anal_col) Then r = r & ", "
            r = r & vbCrLf
        Next
        ' The "other" column collects rows whose pivot value is not in the list; for type A it is
        ' col(n+1).
        If Not (is_numeric_anal_col) Then
            Select Case aqttype
                Case "A"
                    r = r & aggregate & "(col" & nfalse_list + 1 & ") as other" & vbCrLf
                Case Else
                    r = r & aggregate & "(other) as other" & vbCrLf
            End Select
        End If
		r = r & "from (" & vbCrLf
        r = r & "select " & m & ", " & vbCrLf
		For i = 1 To nfalse_list
			' Null values match with "is null". Numeric values compare bare. Strings are quoted
			' with embedded quotes doubled, so O'Neil becomes 'O''Neil'.
			If isnullstring(false_list(i)) Then
				coln = """NULL"""
				cell = pivcol & " is null "
			Else
				coln = """" & false_list(i) & """"
                If isnumeric_Renamed Then
                    cell = pivcol & "=" & false_list(i)
				Else
                    cell = pivcol & "='" & Replace(false_list(i), "'", "''") & "'"
                End If
                ' Slots replace the equality test with ranges. With bucket_vals 10 and 20, i=1
                ' gives <=10 and i=2 gives >10 and <=20. When buckets_inc_last is set, i=3 gives
                ' >20; slot_col_hi carries 20 because slot_col_lo is not updated past num_buckets.
                If is_numeric_anal_col Then
                    If pivot_options.pivot_col_type = "N" Then
                        If i <= pivot_options.num_buckets Then slot_col_lo = pivot_options.bucket_vals(i)
                        If i > 1 Then slot_col_hi = pivot_options.bucket_vals(i - 1)
                    Else
                        ' Date bounds pass through format_literal, while numeric bounds are
                        ' inserted as they stand.
                        Dim todate_val As Short = 9
                        If i <= pivot_options.num_buckets Then slot_col_lo = format_literal(db, pivot_options.bucket_vals(i), todate_val, 0, True, False, False)
                        If i > 1 Then slot_col_hi = format_literal(db, pivot_options.bucket_vals(i - 1), todate_val, 0, True, False, False)
                    End If
                    ' If i is num_buckets+1 and buckets_inc_last is off, none of these branches
                    ' applies and the equality condition built above stays.
                    If i = 1 Then
                        cell = pivcol & "<=" & slot_col_lo
                    ElseIf i = pivot_options.num_buckets + 1 And pivot_options.buckets_inc_last Then
                        cell = pivcol & ">" & slot_col_hi
                    ElseIf i <= pivot_options.num_buckets Then
                        cell = pivcol & ">" & slot_col_hi & " and " & pivcol & "<=" & slot_col_lo
                    End If
                End If
			End If
			coln = """" & false_list(i) & """"
			Select Case aqttype
                Case "A"
                    r = r & "iif(" & cell & "," & ncell_t & ",0) as col" & i
                Case Else
                    r = r & "case when " & cell & " then " & ncell_t & " else 0 end as " & from_col(i)
			End Select
            If i < nfalse_list Or Not (is_numeric_anal_col) Then r = r & ", "
            r = r & vbCrLf
		Next
        ' "other" matches values outside the non-null list; when that list is empty it falls back
        ' to "is not null".
        If Not (is_numeric_anal_col) Then
            true_list = ""
            For i = 1 To nfalse_list
                If Not (isnullstring(false_list(i))) Then
                    If isnumeric_Renamed Then
                        true_list = true_list & false_list(i) & ","
                    Else
                        true_list = true_list & "'" & Replace(false_list(i), "'", "''") & "',"
                    End If
                End If
            Next
            Dim other_cond As String
            If true_list = "" Then
                other_cond = pivcol & " is not null"
            Else
                ' Left drops the trailing comma added after the last value.
                other_cond = pivcol & " not in (" & Strings.Left(true_list, Len(true_list) - 1) & ")"
            End If
            Select Case aqttype
                Case "A"
                    r = r & "iif(" & other_cond & "," & ncell_t & ",0) as col" & nfalse_list + 1 & vbCrLf
                Case Else
                    r = r & "case when " & other_cond & " then " & ncell_t & " else 0 end as other" & vbCrLf
            End Select
        End If
        ' The inner query is aliased A, and Tname is inserted into the text unchanged.
        r = r & "from " & Tname & ") A " & vbCrLf
        r = r & "group by " & m & vbCrLf
        r = r & "order by " & m
        ' The SQL is only displayed; the function's return value stays an empty string.
        msg_box(r, Me, "Pivot SQL", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
		Exit Function
err_: 
		' On any error a message is shown and no SQL is displayed.
		err_msg_simple("comsql", Err.Description, "")
	End Function
	''' <summary>
	''' Refills the three lists from the source grid and restores checkboxes and group selections
	''' from pivot_options. It clears do_pivot, so only a validated OK sets it again.
	''' </summary>
	Private Sub load_options()
		Dim i, j As Short
		Call setlist(lstgroup, True, "")
		Call setlist(lstpiv, True, pivot_options.pivot_col)
		Call setlist(lstanal, False, pivot_options.analysis_col)
		Call check_pivot_type((lstpiv.Text))
        ' From here on, a failing assignment is skipped and the remaining settings still load.
        On Error Resume Next
        If pivot_options.no_anal_col Then chkanal.CheckState = CheckState.Checked
        chksort.Checked = pivot_options.sort_cols
        chkslots.Checked = pivot_options.use_buckets
		
        chktab.CheckState = set_check(pivot_options.tabulation)
		
        ' Group columns are matched by title; saved names no longer in the list are ignored.
        For i = 1 To pivot_options.group_cols_num
            For j = 0 To lstgroup.Items.Count - 1
                If pivot_options.group_cols(i) = lstgroup.Items(j) Then lstgroup.SetSelected(j, True)
            Next
        Next
        chknull.CheckState = set_check(pivot_options.buckets_inc_null)
        chklast.CheckState = set_check(pivot_options.buckets_inc_last)
        pivot_options.do_pivot = False
    End Sub
    ''' <summary>
    ''' Returns True only when every check passes. An early exit can leave pivot_options partly
    ''' updated, for example group_cols written before the pivot column is checked.
    ''' </summary>
    Private Function set_options() As Boolean
        On Error GoTo err_
        Dim n As Short
        Dim l, i, j, k As Short
        Dim col As aqtdbinterface.aqtcolinfo
        set_options = False
        l = 0
        ' At most 10 group columns are accepted; they are stored from index 1 in list order.
        If lstgroup.SelectedItems.Count > 10 Then
            MsgBox("You can not specify more than 10 Group columns", MsgBoxStyle.OkOnly)
            Exit Function
        End If

        For i = 1 To lstgroup.Items.Count
            If lstgroup.GetSelected(i - 1) Then
                l = l + 1
                pivot_options.group_cols(l) = lstgroup.Items(i - 1).ToString
            End If
        Next
        pivot_options.group_cols_num = l
        If l = 0 Then
            MsgBox("You must specify at least one Group column", MsgBoxStyle.OkOnly)
            Exit Function
        End If
        If lstpiv.SelectedIndex < 0 Then
            MsgBox("Select a Pivot column", MsgBoxStyle.OkOnly)
            Exit Function
        End If
        For j = 1 To pivot_options.group_cols_num
            If pivot_options.group_cols(j) = lstpiv.Text Then
                MsgBox("Pivot column cannot be the same as a Group column", MsgBoxStyle.OkOnly)
                Exit Function
            End If
        Next
        pivot_options.pivot_col = lstpiv.Text
        pivot_options.tabulation = chktab.Checked
        n = grid_get_colno_from_name_xg(f.xgData, pivot_options.pivot_col, True)
        If n = -1 Then Exit Function
        If TypeOf f.xgData.Columns(n).Tag Is aqtdbinterface.aqtcolinfo = False Then Exit Function
        col = f.xgData.Columns(n).Tag

		pivot_options.pivot_col_type = col_type2(col.coltype)
        ' S is stored as D, so slot validation and SQL treat it as a date.
        If pivot_options.pivot_col_type = "S" Then pivot_options.pivot_col_type = "D"
        ' Slot values are read from xg only while the slot editor is showing. Blank rows are
        ' skipped and the rest packed from index 1, so rows 30, blank, 10 give two values, which
        ' are then passed to do_sort_array.
        If showing_slots Then
            pivot_options.num_buckets = xg.DataRows.Count
			If pivot_options.num_buckets > 0 Then ReDim pivot_options.bucket_vals(pivot_options.num_buckets)
            k = 0
            For i = 1 To pivot_options.num_buckets
                If xg.DataRows(i - 1).Cells(0).Value <> "" Then
                    k = k + 1
                    pivot_options.bucket_vals(k) = xg.DataRows(i - 1).Cells(0).Value
                End If
            Next
            pivot_options.num_buckets = k
            do_sort_array(pivot_options.num_buckets, pivot_options.bucket_vals, True)
        End If
        ' Requires the box to be both checked and visible, so a checked but hidden box does not
        ' count.
        pivot_options.use_buckets = chkslots.Checked And chkslots.Visible
		
		If pivot_options.use_buckets Then
            For i = 1 To pivot_options.num_buckets
                If pivot_options.pivot_col_type = "N" Then
                    If Not IsNumeric(pivot_options.bucket_vals(i)) Then
                        MsgBox("Error - slot value " & pivot_options.bucket_vals(i) & " is not numeric")
                        Exit Function
                    End If
                Else
                    If Not IsDate(pivot_options.bucket_vals(i)) Then
                        MsgBox("Error - slot value " & pivot_options.bucket_vals(i) & " is not a valid date")
                        Exit Function
                    Else
                        ' Date slots are normalised to yyyy-MM-dd text.
                        pivot_options.bucket_vals(i) = Format(CDate(pivot_options.bucket_vals(i)), "yyyy-MM-dd")
                    End If
                End If

            Next
        End If

		' Only N or D pivots with slots switched on and zero slot values are rejected here.
		If pivot_options.use_buckets And pivot_options.num_buckets = 0 And (pivot_options.pivot_col_type = "N" Or pivot_options.pivot_col_type = "D") Then
			MsgBox("You must define some slots")
			Exit Function
		End If
		
		pivot_options.buckets_inc_null = chknull.CheckState = CheckState.Checked
		pivot_options.buckets_inc_last = chklast.CheckState = CheckState.Checked
		pivot_options.no_anal_col = chkanal.CheckState = CheckState.Checked
		' No analysis column is kept when the no-analysis box is checked or the list is empty.
		' Outside tabulation the list holds only numeric columns.
		If lstanal.Items.Count = 0 Or pivot_options.no_anal_col Then
			pivot_options.analysis_col = ""
		Else
			If lstanal.SelectedIndex < 0 Then
				MsgBox("Select an Analysis column", MsgBoxStyle.OkOnly)
				Exit Function
			End If
			For j = 1 To pivot_options.group_cols_num
				If pivot_options.group_cols(j) = lstanal.Text Then
					MsgBox("Analysis column cannot be the same as a Group column")
					Exit Function
				End If
			Next 
			pivot_options.analysis_col = lstanal.Text
		End If
        ' The pivot column may double as the analysis column only when slots are used.
        If pivot_options.analysis_col = pivot_options.pivot_col And Not (pivot_options.use_buckets) Then
            MsgBox("Analysis column cannot be the same as Pivot column")
            Exit Function
        End If
        pivot_options.sort_cols = chksort.CheckState = CheckState.Checked
        set_options = True
        Exit Function
err_:
        err_msg_simple("set_options", Err.Description, "")
    End Function
    ''' <summary>
    ''' Refills a list with the titles of visible source columns; when allcols is False, only Int32,
    ''' Decimal and Double columns are listed. The lstpiv handler is detached during the refill
    ''' whichever list is passed, so selecting items does not run check_pivot_type.
    ''' </summary>
    Private Sub setlist(ByRef lst As ListBox, ByRef allcols As Boolean, ByRef selectval As String)
        On Error GoTo err_
        Dim i As Short
        Dim n, cp As String
        lst.Items.Clear()
        RemoveHandler lstpiv.SelectedIndexChanged, AddressOf Me.lstpiv_SelectedIndexChanged
        For i = 0 To f.xgData.Columns.Count - 1
            If f.xgData.Columns(i).Visible Then
                cp = f.xgData.Columns(i).DataType.ToString
                If allcols Or cp = "System.Int32" Or cp = "System.Decimal" Or cp = "System.Double" Then
                    n = f.xgData.Columns(i).Title
                    lst.Items.Add(n)
                    If n = selectval Then lst.SetSelected(lst.Items.Count - 1, True)
                End If
            End If
        Next i
        AddHandler lstpiv.SelectedIndexChanged, AddressOf Me.lstpiv_SelectedIndexChanged
        Exit Sub
err_:
        err_msg_simple("setlist", Err.Description, "")
    End Sub
    Private Sub chkslots_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkslots.CheckStateChanged
        ' Unchecking also hides the slot panel and empties xg, discarding unsaved slot rows.
        comslots.Enabled = chkslots.CheckState = CheckState.Checked
        If chkslots.Checked = False Then
            fpslot.Visible = False
            xg.DataRows.Clear()
            xg.Columns.Clear()
            xg.Width = fp1.Width
        End If
    End Sub
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub
    Private Sub comclear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comclear.Click
        xg.DataRows.Clear()
        xg.FixedFooterRows.Clear()
        ' Leaves one empty row to type into.
        xg.DataRows.AddNew.EndEdit()
    End Sub
    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(75)
    End Sub
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        ' The flag is set only after validation; set_options does not touch it.
        If Not set_options() Then Exit Sub
        pivot_options.do_pivot = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Validates the settings, then runs the pivot into xg as a preview, which ends slot editing.
    ''' </summary>
    Private Sub comprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comprev.Click
        Dim msg As Collection
        If Not set_options() Then Exit Sub
        showing_slots = False
        fpslot.Visible = False
        Cursor.Current = Cursors.WaitCursor
        msg = Nothing
        do_pivot_xg(db, f.xgData, xg, ToolStripStatusLabel1, True, msg)
        xg.Visible = True
        xg.Width = fp1.Width
        xg.Location = New System.Drawing.Point(fp1.Location.X, xg.Location.Y)

        Cursor.Current = Cursors.Default
        ' The selector widens 5 pixels per digit of the row count; 150 rows give 25 + 15 = 40.
        xg.RowSelectorPane.Width = 25 + (xg.DataRows.Count.ToString.Length * 5)
    End Sub
    Private Sub comslots_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comslots.Click
        On Error GoTo err_
        Dim i As Integer
        xg.DataRows.Clear()
        xg.Columns.Clear()
        xg.FixedFooterRows.Clear()
        ' Rebuilds xg as a single column for slot upper bounds.
        grid_setcols_xg(Me.xg, "n", "400", False, "", "", "f", True, "Specify the upper bound of each slot", False, "")
        xg.DataRowTemplate = New DataRow(New NumberedRowSelector)
        xg.RowSelectorPane.Visible = True
        ' Existing slots are loaded first, then five blank rows are added for new entries.
        If Not pivot_options.bucket_vals Is Nothing Then
            For i = 1 To pivot_options.num_buckets
                xg.DataRows.AddNew.EndEdit()
                xg.DataRows(i - 1).Cells(0).Value = pivot_options.bucket_vals(i)
            Next
        End If
        For i = 1 To 5
            xg.DataRows.AddNew.EndEdit()
        Next
        showing_slots = True
        ' xg is narrowed so the slot panel fits beside it.
        xg.Width = Me.Width - 40 - fpslot.Width
        fpslot.Visible = True
        Exit Sub
err_:
        err_msg_simple("comslots_Click", Err.Description, "")
    End Sub
    ''' <summary>
    ''' chkslots is unchecked before load_options runs; the chktab handler is then called directly
    ''' so lstanal matches the tabulation state.
    ''' </summary>
    Private Sub dbapiv_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
        init_menubar(Me.MainMenu1)
        xg.DataRows.Clear()
        xg.Columns.Clear()
        grid_setup_xg(xg, True, True, "simple")
        chkslots.CheckState = System.Windows.Forms.CheckState.Unchecked
        load_options()
        chktab_CheckedChanged(Nothing, Nothing)
    End Sub
    Private Sub lstpiv_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstpiv.SelectedIndexChanged
        Call check_pivot_type((lstpiv.Text))
    End Sub
    Public Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        Me.Close()
    End Sub
    Public Sub menload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menload.Click
        On Error GoTo err_
        Dim msg, fname As String
        fname = get_open_file_name(pivot_file, "Pivot File (pivot*.txt)|pivot*.txt|Text Files (*.txt)|*.txt|All Files (*.*)|*.*", 1, "Load Pivot Options", Nothing, "")
        If fname = "" Then Exit Sub
        pivot_file = fname
        msg = read_file(pivot_file, 0, False, True, False, True, True, "")
        ' do_pivot_load_options returns error text, and an empty string means success; fname is
        ' reused to hold it.
        fname = do_pivot_load_options(msg)
        If fname <> "" Then
            MsgBox(fname)
            Exit Sub
        End If
        load_options()
        ToolStripStatusLabel1.Text = "Pivot spec retrieved OK"
        Exit Sub
err_:
        err_msg_simple("menload", Err.Description, "")
    End Sub
    Public Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
        On Error GoTo err_
        Dim fname As String
        Dim msg As String
        If Not set_options() Then Exit Sub
        fname = get_save_file_name(pivot_file, "Pivot File (pivot*.txt)|pivot*.txt|Text Files (*.txt)|*.txt|All Files (*.*)|*.*", 1, "Save Pivot Options", "", True)
        If fname = "" Then Exit Sub
        pivot_file = fname
        ' save_file's result is shown as status; an empty result is reported as success.
        msg = do_pivot_save_options()
        ' write output file
        msg = save_file(pivot_file, msg, False, True, False, False, False, True)
        If msg = "" Then msg = "Pivot spec saved OK"
        ToolStripStatusLabel1.Text = msg
        Exit Sub
err_:
        err_msg_simple("mensave", Err.Description, "")
    End Sub
    Private Sub optp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optp.CheckedChanged
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim j As Short
        For j = 1 To 5
            xg.DataRows.AddNew.EndEdit()
        Next
    End Sub

    Private Sub dataRowTemplate1_BeginningEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dataRowTemplate1.BeginningEdit
    End Sub

    ''' <summary>
    ''' Editing the last row of the slot editor appends another blank row, so an empty row is always
    ''' available.
    ''' </summary>
    Private Sub dataRowTemplate1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.CellValueChanged
        If TypeOf xg.CurrentRow Is DataRow And showing_slots = True Then
            If xg.DataRows.IndexOf(xg.CurrentRow) = xg.DataRows(xg.DataRows.Count - 1).Index Then
                xg.DataRows.AddNew.EndEdit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Under tabulation every column is offered as the analysis column, and the no-analysis box is
    ''' cleared and disabled; otherwise only numeric columns are listed.
    ''' </summary>
    Private Sub chktab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktab.CheckedChanged
        setlist(lstanal, chktab.Checked, pivot_options.analysis_col)
        If chktab.Checked Then
            chkanal.Checked = False
        End If
        chkanal.Enabled = Not chktab.Checked
    End Sub

    Private Sub btnGenSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenSQL.Click
        If Not set_options() Then Exit Sub
        ' Only N pivots compare bare numbers; dates and text are compared as quoted strings.
        gen_pivot_sql_xg(f.xgData, Tname, f.db, pivot_options.pivot_col_type = "N")
    End Sub

    Private Sub comabort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sets the shared abort flag.
        abort = True
    End Sub
End Class
