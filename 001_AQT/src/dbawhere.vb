' Lets the user build or edit a single condition of a query's WHERE (or HAVING) clause, either by
' picking a table, column, function, operator and values or by typing the whole expression as free
' text. Load copies the clause being modified (passwhere) into the working object wc, or starts a
' fresh one, and load_where pushes wc into the controls while dbawhere_setting_up is true. After
' that, control events run op_changed and set_clause, which read the controls back into wc and
' regenerate the clause text through wc.GenWhereClause. save_changes hands the result to fgui and
' QB, or to fsql, depending on pass_where_action ("n" new, "m" modify), and the Previous/Next
' menus step through the existing clauses in fgui's grid. The caller must set db, QB, QOpt and
' fgui or fsql (plus passwhere when modifying) before the form loads.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Windows.Forms
Friend Class dbawhere
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Number of clauses in QB.QWheres when the form loaded; it is the upper bound for the Next
	''' menu.
	''' </summary>
	Private sql_where_count As Short
	''' <summary>
	''' 1-based position of passwhere within QB.QWheresSorted. It stays 0 for a new clause, and 0
	''' disables both Previous and Next in set_prev_next.
	''' </summary>
	Private dbawhere_num As Short
	Public fgui As dbagui
	Public fsql As dbasql
	''' <summary>
	''' True while load_where fills the controls; handlers test it so that programmatic changes
	''' neither rebuild the clause nor mark the form as changed.
	''' </summary>
	Private dbawhere_setting_up As Boolean
	''' <summary>
	''' "V" when cmbvalue was filled with column values and "C" when filled with constants; with
	''' "C", format_val and comin skip the to_date wrapping.
	''' </summary>
	Private lstvaltype As String
	Public QB As aqtQB
	Public QOpt As QOptions
	Private selected_tab As QTab
	Private selected_col As QTabCol
	''' <summary>
	''' Type of the selected column, or of the function result; it drives quoting, the function list
	''' and the operator list.
	''' </summary>
	Private selected_coltype As String
	''' <summary>
	''' The clause being modified. Edits go to wc and are copied back into passwhere only by
	''' save_changes in modify mode, or discarded by comref.
	''' </summary>
	Public passwhere As QWhere
	Public wc As QWhere
	''' <summary>
	''' Placeholder shown in the value box; getval, get_values and comin treat it as empty, and
	''' set_clause strips it from the displayed clause.
	''' </summary>
	Const ENTER_VALUE_HERE As String = "Enter value here"
	Public db As AQTDatabase
	Public groupquery As Boolean
	''' <summary>
	''' Set by user edits and by get_values; save_changes does nothing unless it is set, and
	''' load_where clears it last.
	''' </summary>
	Dim changed As Boolean
	Public optsql_sortcols As Boolean
	''' <summary>
	''' Selects which value box (first or BETWEEN second) getval, setval and the Get Values dropdown
	''' act on.
	''' </summary>
	Private showingval1 As Boolean
    ''' <summary>
    ''' Exchanged with the dbawherein and dbawheresub dialogs: pass_rc is reset to 0 before each
    ''' dialog, and pass_sql is read back only when pass_rc is 1 afterwards.
    ''' </summary>
    Public pass_sql As String
    Public pass_rc As Integer
	
	''' <summary>
	''' Rebuilds the "other operator" list for a column type. LIKE is offered, and the starts-with
	''' and contains options are enabled, only for type "C".
	''' </summary>
	Private Sub build_ops(ByRef coltype As String)
		cmbop.Items.Clear()
		If coltype = "C" Then
			cmbop.Items.Add("LIKE")
		End If
		' Tag records how many items precede the fixed operators: "1" when LIKE was added, "0"
		' otherwise.
		cmbop.Tag = cmbop.Items.Count.ToString
		cmbop.Items.Add(">=")
		cmbop.Items.Add("<=")
		cmbop.Items.Add("<>")
		cmbop.Items.Add("!=")
		cmbop.Items.Add("EXISTS")
		Dim wildcards As Boolean = coltype = "C"
		optstarts.Enabled = wildcards
		optcontains.Enabled = wildcards
	End Sub
	
	''' <summary>
	''' Fills cmbcols with ListItemObj entries wrapping each QTabCol. When chkqcols is checked, only
	''' columns with insql set are listed. The entry named colname is selected, otherwise the first
	''' entry, otherwise the text is blanked.
	''' </summary>
	Private Sub load_cols(ByRef tab As QTab, ByVal colname As String)
        On Error GoTo load_cols_err

        Dim i As Integer = -1
        Dim a As String
        Dim p As Object
        Dim incol As Boolean
        Dim tc As QTabCol
        cmbcols.Items.Clear()
        ' Checked after the list is cleared, so a Nothing table leaves the column list empty.
        If tab Is Nothing Then Exit Sub
        For Each tc In tab.Cols
            incol = True
            If chkqcols.Checked Then incol = tc.insql
            If incol Then
                a = tc.Colname
                p = New ListItemObj(a, tc)
                cmbcols.Items.Add(p)
                If a = colname Then
                    i = cmbcols.Items.Count - 1
                End If
            End If
        Next tc
        ' With colname "" or not found, i is still -1 here and the first listed column is chosen.
        If i = -1 And cmbcols.Items.Count > 0 Then i = 0
        If Not (i < 0) Then
            ' This raises cmbcols_SelectedIndexChanged, which returns at once while
            ' dbawhere_setting_up is true.
            cmbcols.SelectedIndex = i
        Else
            cmbcols.Text = ""
        End If
        Exit Sub

load_cols_err:
        err_msg_simple("lc", Err.Description, "")
    End Sub
	
	''' <summary>
	''' Reads the controls into wc, regenerates txtclause from it and validates the result, enabling
	''' OK and Another only when the clause is usable. Column mode and free-text mode (chknocol) are
	''' handled separately.
	''' </summary>
	Private Sub set_clause()
		
		On Error GoTo set_clause_err
		
		Dim op, val1, val2, f As String
		Dim isok As Boolean
		Dim downrow As Boolean
		Dim t As QTab
		' Skipped during load_where, which calls this once itself after the guard is cleared.
		If dbawhere_setting_up Then Exit Sub
		If selected_tab Is Nothing Or selected_col Is Nothing Then Exit Sub
        isok = True
        Call set_prev_next()
        If Not chknocol.Checked Then
            If selected_tab Is Nothing Or selected_col Is Nothing Then Exit Sub
            t = selected_tab
            wc.tabcol = selected_col
            wc.func = cmbfunc.Text
            ' The parameterless get_values fills wc.value1 and wc.value2 from the value boxes
            ' according to the operator just stored.
            wc.op = getop()
            get_values()
            wc.opnot = chknot.Checked
            ' IS NULL overrides both operator and value, whatever the value box holds.
            If optnull.Checked Then
                wc.op = "is"
                wc.value1 = "NULL"
            End If
            ' NOT with a strict comparison is folded into the opposite inclusive operator and
            ' opnot is cleared: NOT < becomes >= and NOT > becomes <=. Other operators keep opnot.
            If chknot.Checked Then
                If wc.op = "<" Then
                    wc.op = ">="
                    wc.opnot = False
                ElseIf wc.op = ">" Then
                    wc.op = "<="
                    wc.opnot = False
                End If
            End If
            ' EXISTS needs a value that is_subselect accepts, for example "(select 1 from t)".
            If wc.op.ToUpper = "EXISTS" And (Not is_subselect(wc.value1)) Then
                statmsg1.Text = "EXISTS can only be used with a SubSelect"
                isok = False
            End If
            txtclause.Text = wc.GenWhereClause()
            txtclause.Text = txtclause.Text.Replace(ENTER_VALUE_HERE, "")
            ' The incomplete-clause warning is skipped while the first status panel holds a
            ' "Note:" from cmbfunc. In that case the Else branch clears the panel if no earlier
            ' check failed.
            If (Len(txtclause.Text) = 0 Or Len(wc.value1) = 0 Or selected_col Is Nothing) And strLeft(statmsg.Items(0).Text, 5) <> "Note:" Then
                statmsg1.Text = "Where Clause not complete. Specify a Table/Column, Operator and Value"
                isok = False
            Else
                If isok Then statmsg.Items(0).Text = ""
            End If
        Else
            ' In free-text mode the whole typed expression is stored as value1, and any non-empty
            ' text counts as complete.
            wc.value1 = txtclause.Text
            wc.value2 = ""
            isok = Len(txtclause.Text) > 0
            statmsg1.Text = "Type your Where Clause directly into the Where Clause box. This must be an expression which returns TRUE or FALSE."
        End If
        comok.Enabled = isok
        ' Another is never enabled in modify mode.
        comanother.Enabled = isok And pass_where_action <> "m"
        Exit Sub

set_clause_err:
        err_msg_simple("set_clause", Err.Description, "")
    End Sub
	
	Private Sub set_subselect()
	End Sub
	
	Private Sub set_subselect_value(ByVal inquery As String)
	End Sub
	
	Sub  set_value()
	End Sub
	
	''' <summary>
	''' Maps the checked operator option to its operator text; optother uses whatever is in cmbop,
	''' and no checked option gives "". The "is null" returned here is replaced by "is" in
	''' set_clause.
	''' </summary>
	Function getop() As String
		If opts.Checked Then
			getop = "="
		ElseIf optgt.Checked Then 
			getop = ">"
		ElseIf optlt.Checked Then 
			getop = "<"
		ElseIf optstarts.Checked Then 
			getop = "STARTS WITH"
		ElseIf optcontains.Checked Then 
			getop = "CONTAINS"
		ElseIf optbt.Checked Then 
			getop = "BETWEEN"
		ElseIf optin.Checked Then 
			getop = "IN"
		ElseIf optother.Checked Then 
			getop = cmbop.Text
		ElseIf optnull.Checked Then 
			getop = "is null"
		Else
			getop = ""
		End If
	End Function
	
	Sub  splitup_inlist(ByVal inval As String)
	End Sub
	
	''' <summary>
	''' Refreshes everything that depends on the selected column type: the column details in
	''' stattab, the to_date checkbox (shown only when db.aqt_type is "O" and the type starts with
	''' DATE), the quote checkbox, the function list for the current HAVING state, and the operator
	''' list.
	''' </summary>
	Private Sub set_col_info()
		On Error GoTo set_col_info_err
		Dim cattype As String
		Dim isj As Boolean
		Dim a As String
		If selected_col Is Nothing Then Exit Sub
		Call show_col_info(stattab, 0, 0, selected_col)
		chktdate.Visible = ((db.aqt_type = "O") And (strLeft(selected_coltype, 4) = "DATE"))
		Call set_chkquotes_("", selected_coltype)
		Call build_func_combobox(db, cmbfunc, selected_coltype, wc.having, "", False)
		Call build_ops(col_type2(col_type_rev(db.db_group, selected_coltype, isj)))
		Exit Sub
		
set_col_info_err: 
		Call err_msg_simple("sci", Err.Description, "")
	End Sub
	
	''' <summary>
	''' In new mode both menus are off. Otherwise Previous is off at position 0 or 1 and Next is off
	''' at 0 or the last position; for example, position 3 of 3 enables Previous only.
	''' </summary>
	Private Sub set_prev_next()
		If pass_where_action = "n" Then
			menprev.Enabled = False
			mennext.Enabled = False
		Else
			menprev.Enabled = Not (dbawhere_num = 0 Or dbawhere_num = 1)
			mennext.Enabled = Not (dbawhere_num = 0 Or dbawhere_num = sql_where_count)
		End If
	End Sub
	
	Private Sub chknot_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chknot.CheckStateChanged
		
		' set_clause returns by itself during load, so only the changed flag needs the explicit
		' guard.
		wc.opnot = chknot.Checked
		Call set_clause()
		If dbawhere_setting_up Then Exit Sub
		changed = True
	End Sub
	
	Private Sub chkquotes_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkquotes.CheckStateChanged
		
		Call set_clause()
	End Sub
	
	Private Sub chktdate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chktdate.CheckStateChanged
		Call set_clause()
	End Sub
	
	Private Sub cmbfunc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbfunc.TextChanged
		' Typed function text is handled the same way as a picked entry.
		cmbfunc_SelectedIndexChanged(cmbfunc, New System.EventArgs())
    End Sub

	''' <summary>
	''' Looks up the chosen function in db.db_group.funcs by the name before "(" in upper case, so
	''' "upper(col)" matches UPPER. A function with a to_type shows a note and sets quoting for that
	''' result type; otherwise quoting is set for an empty type.
	''' </summary>
	Private Sub cmbfunc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbfunc.SelectedIndexChanged
		On Error GoTo cmbfunc_SelectedIndexChanged_err
		
		Dim funcn As String
		Dim newtype As String
		Dim lp As Short
		If dbawhere_setting_up Then Exit Sub
		If selected_tab Is Nothing Or selected_col Is Nothing Then Exit Sub
		changed = True
		newtype = ""
		statmsg.Items(0).Text = ""
		If Len(cmbfunc.Text) > 0 Then
			lp = InStr(cmbfunc.Text, "(")
			If lp = 0 Then
				funcn = cmbfunc.Text
			Else
				funcn = strLeft(cmbfunc.Text, lp - 1)
			End If
			funcn = UCase(funcn)
			Dim fc As AQTCfgFunc
			For Each fc In db.db_group.funcs
				If funcn = fc.funcname Then
					If Len(fc.to_type) > 0 Then
						newtype = fc.to_type
						statmsg.Items(0).Text = "Note: function " & fc.funcname & " changes the column type to " & newtype
						Exit For
					End If
				End If
			Next fc
		End If
		Call set_chkquotes_("", newtype)
		changed = True
		Call set_clause()
		Exit Sub
		
cmbfunc_SelectedIndexChanged_err: 
		Call err_msg_simple("func", Err.Description, "")
	End Sub
	
	Private Sub cmbop_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbop.SelectedIndexChanged
		op_changed()
	End Sub
	
	''' <summary>
	''' Reconfigures the value controls, hint text and quote checkbox for the operator now chosen,
	''' then rebuilds the clause. setting_up is True only from Load, so that a loaded IN list is
	''' kept.
	''' </summary>
	Private Sub op_changed(Optional ByVal setting_up As Boolean = False)
		
		On Error GoTo op_changed_err
		
		Dim msglen As Short
		Dim m0 As Boolean
		Dim chkquotes_on As Boolean
		Dim chkquotes_enabled As Boolean
		Dim allow_mval As Boolean
		Dim lbl2visible As Boolean
		Dim twovals As Boolean
		Dim showquotechkbtn As Boolean
		' wc.op still holds the operator from before this change, so a comma list typed for IN is
		' cleared whenever the operator is re-evaluated, except during load.
		If StrComp(wc.op, "IN", CompareMethod.Text) = 0 And InStr(cmbvalue.Text, ",") > 0 And Not setting_up Then
			cmbvalue.Text = ""
		End If
		wc.op = getop
		' Defaults for a plain comparison. m0 shows the hint, allow_mval enables the subselect
		' button, and twovals False (set only for BETWEEN) switches the value box to a dropdown.
		m0 = False
		chkquotes_on = False
		allow_mval = True
		lbl2visible = False
		chkquotes_enabled = True
		comin.Visible = False
		twovals = True
		showquotechkbtn = False
		If StrComp(wc.op, "IN", CompareMethod.Text) = 0 Then
			m0 = True
			lblmsg.Text = "Enter your values as a comma separated list, or click on " & comin.Text
			comin.Visible = True
		ElseIf StrComp(wc.op, "LIKE", CompareMethod.Text) = 0 Then 
			m0 = True
			allow_mval = False
			chkquotes_enabled = False
			lblmsg.Text = "Wildcard values can be specified with % (any characters) and _ (any one character)"
			showquotechkbtn = True
		ElseIf wc.op = "CONTAINS" Or wc.op = "STARTS WITH" Then 
			allow_mval = False
			lblmsg.Text = "Enter your text in the box at the top"
			chkquotes_enabled = False
			showquotechkbtn = True
		ElseIf StrComp(wc.op, "BETWEEN", CompareMethod.Text) = 0 Then 
			m0 = True
			lblmsg.Text = "Enter your two values in the boxes at the top, or click on Get Values and select from the list"
			lbl2visible = True
			twovals = False
		ElseIf optnull.Checked Then 
			allow_mval = False
		ElseIf StrComp(wc.op, "EXISTS", CompareMethod.Text) = 0 Then 
			m0 = True
			lblmsg.Text = "EXISTS must be used with a SubSelect. Click on Build SubSelect"
		Else
			m0 = True
			showquotechkbtn = True
			lblmsg.Text = "Enter your column value, or click on Get Values to populate the dropdown list"
		End If
		
		' The placeholder is shown only for LIKE, CONTAINS, STARTS WITH and the default case, and
		' only when the box is empty.
		If cmbvalue.Text = "" And showquotechkbtn = True Then cmbvalue.Text = ENTER_VALUE_HERE
		
		lblmsg.Visible = m0
		
		comsubs.Enabled = allow_mval
		cmbop.Enabled = optother.Checked
		If lbl2visible Then
			cmbvalue2.Visible = True
			Label4.Visible = True
			cmbvalue.Focus()
			lbl1.Visible = True
			lbl2.Visible = False
		Else
			cmbvalue2.Visible = False
			Label4.Visible = False
			wc.value2 = ""
			lbl1.Visible = False
			lbl2.Visible = False
		End If
		If twovals Then
			cmbvalue.DropDownStyle = ComboBoxStyle.Simple
			' The single-value box is stretched down to 5 pixels above the first Get Values
			' button.
			cmbvalue.Height = (comvals.Item(0).Top - cmbvalue.Top) - 5
		Else
			cmbvalue.DropDownStyle = ComboBoxStyle.DropDown
		End If
		
		' Operators that lock the quote checkbox force it on first, so their values are always
		' treated as quoted text.
		If Not (chkquotes_enabled) Then
			chkquotes.Checked = True
		End If
		chkquotes.Enabled = chkquotes_enabled
		
        If m0 Then
            statmsg.Text = lblmsg.Text
        Else
            statmsg.Text = ""
        End If

        ' An operator change returns value editing to the first box.
        showingval1 = True
        Call set_value()
        If dbawhere_setting_up Then Exit Sub
        changed = True
        Call set_clause()

        Exit Sub

op_changed_err:
        err_msg_simple("op", Err.Description, "")
    End Sub
	
	''' <summary>
	''' The selected entry's Data is the QTab; its columns are reloaded with the first one selected.
	''' </summary>
	Private Sub cmbtabs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbtabs.SelectedIndexChanged
		On Error GoTo cmbtabs_SelectedIndexChanged_err
		
		Dim lstI As ListItemObj
		If cmbtabs.SelectedIndex < 0 Then Exit Sub
		If dbawhere_setting_up Then Exit Sub
		lstI = cmbtabs.SelectedItem
        selected_tab = lstI.Data
		Call load_cols(selected_tab, "")
		Exit Sub
		
cmbtabs_SelectedIndexChanged_err: 
		Call err_msg_simple("tabs", Err.Description, "")
	End Sub
	
	Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
		Call AbortQuery(db, comabort.Tag)
	End Sub
	
	Private Sub comanother_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comanother.Click
        On Error GoTo comanother_Click_err
		Call save_changes()
        Me.Close()
		Exit Sub
		
comanother_Click_err: 
		Call err_msg_simple("anoth", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Closes without saving; pass_where_return False tells the caller nothing was accepted.
	''' </summary>
	Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
		pass_where_return = False
        Me.Close()

	End Sub
	
	''' <summary>
	''' Edits the function text in the larger detail dialog through the shared txtdetail variable.
	''' </summary>
	Private Sub comdetailf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdetailf.Click
		txtdetail = cmbfunc.Text
        dbatxtdetail.ShowDialog()
		cmbfunc.Text = txtdetail
	End Sub
	
	Private Sub comdetailv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdetailv.Click
		' getval picks the active value box and turns the placeholder into "".
		txtdetail = getval
        dbatxtdetail.ShowDialog()
		setval(txtdetail)
	End Sub
	
	''' <summary>
	''' Saves, then in new mode starts a fresh wc that keeps the last values and the HAVING state,
	''' so another clause can be entered. The form closes here only when called from fsql; in modify
	''' mode it always closes.
	''' </summary>
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		Dim a, b As String
		Call save_changes()
		If pass_where_action = "n" Then
			statmsg.Items(0).Text = "Where Clause added. Specify another or hit Close."
			If Not (wc Is Nothing) Then
				a = wc.value1
				b = wc.value2
			Else
				a = ""
				b = ""
			End If
			wc = New QWhere
			wc.QOpt = QOpt
			If groupquery Then
				wc.having = chkhaving.Checked
			Else
				wc.having = False
			End If
			wc.value1 = a
			wc.value2 = b
			If Not (fsql Is Nothing) Then
				pass_where_return = True
                Me.Close()
			End If
		Else
			pass_where_return = True
            Me.Close()
		End If
	End Sub
	
	''' <summary>
	''' Pushes the edited clause to its owner. It does nothing when the clause text is empty or
	''' nothing changed, and clearing changed first makes a second call a no-op until the next edit.
	''' </summary>
	Sub  save_changes()
		On Error GoTo save_changes_err
		Dim t As QWhere
		If Len(txtclause.Text) = 0 Then Exit Sub
		If Not changed Then Exit Sub
		changed = False
		comok.Enabled = False
		comanother.Enabled = False
		wc.indentlevel = 0
		wc.having = chkhaving.Checked
		' In free-text mode the column, function and operator are dropped and the typed expression
		' is kept as value1.
		If chknocol.Checked Then
			wc.tabcol = Nothing
			wc.func = ""
			wc.value1 = txtclause.Text
			wc.value2 = ""
			wc.op = ""
			wc.opnot = False
		End If
		' New clauses go to QB and fgui when fgui is set; otherwise only the clause text is handed
		' to fsql.
		If pass_where_action = "n" Then
			If Not (fgui Is Nothing) Then
				Call QB.AddWhere(wc)
				Call fgui.add_where()
			Else
				If Not (fsql Is Nothing) Then
					fsql.pass_where_sql = txtclause.Text
				End If
			End If
		End If
		If pass_where_action = "m" And Not (fgui Is Nothing) Then
			' copy_where_obj copies into its first argument, so passwhere receives wc's fields
			' here.
			Call copy_where_obj(passwhere, wc)
			Call fgui.change_where()
		End If
		Exit Sub
		
save_changes_err: 
		MsgBox("Error in dbawhere.save_changes: " & Err.Description)
	End Sub
	
	Private Sub comref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comref.Click
		' Discards unsaved edits by copying passwhere back into wc and reloading the controls.
		Call copy_where_obj(wc, passwhere)
		Call load_where()
	End Sub
	
	Private Sub comvals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _comvals_1.Click, _comvals_2.Click, _comvals_0.Click
		' The index of the clicked button picks the source: 0 column values, 1 extended value
		' lookup, 2 constants.
		Call get_values(comvals.GetIndex(eventSender))
	End Sub
	
	Private Sub Form_Initialize_Renamed()
		selected_coltype = ""
		lstvaltype = ""
	End Sub
	
	''' <summary>
	''' Prepares the form. The order matters: the table list is built and the selection reset, wc is
	''' created (and, in modify mode, filled from passwhere), load_where fills the controls, and
	''' op_changed(True) then lays out the value area without clearing a loaded IN list.
	''' </summary>
	Private Sub dbawhere_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo dbawhere_Load_err
		Call initialise_form(Me)
        Call init_menubar(MainMenu1)
        Call set_backcolor(Me, db)

        Call load_ops_list(cmbop, True)

		Call window_setpos_simple(Me, 3, 1, "", False, False, 0, 0, 0, 0, False)
		Call build_tab_combobox(cmbtabs, QB.QTabs, Nothing, Nothing)
		showingval1 = True
		selected_tab = Nothing
		selected_col = Nothing
		sql_where_count = QB.QWheres.Count
		wc = New QWhere
		wc.QOpt = QOpt
		
		Select Case pass_where_action
			Case "n"
				comref.Visible = False
				comanother.Visible = True
				Me.Text = "New Where Clause"
				comok.Text = "Add and New"
				If groupquery Then
					' For a grouped query, a new clause starts as HAVING unless fgui's first
					' HAVING option is checked.
					wc.having = Not (fgui.opthaving.Item(0).Checked)
				Else
					wc.having = False
				End If
				If Not (fsql Is Nothing) Then
					comanother.Visible = False
					comok.Text = "OK"
				End If
			Case "m"
				Me.Text = "Modify Where Clause"
				comok.Text = "Save"
				comanother.Visible = False
				comref.Visible = True
				Call copy_where_obj(wc, passwhere)
		End Select
        Call load_where()
		Call op_changed(True)

		' Without fgui only columns already in the query can be chosen, and that filter cannot be
		' turned off.
		If fgui Is Nothing Then
			chkqcols.Enabled = False
			chkqcols.Checked = True
		End If
        cmbvalue.Focus()
		Exit Sub
		
dbawhere_Load_err: 
		Call err_msg_simple("dbawhere_load", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Lists every table in QB.QTabs with its formatted correlation name and selects the entry that
	''' is tab. i is 1-based and defaults to 1, so the first table is chosen when tab is Nothing or
	''' not found; only an empty list takes the Else branch.
	''' </summary>
	Private Sub load_tables(ByVal tab As QTab)
		On Error GoTo load_tables_err
		
		Dim lstI As ListItemObj
		Dim i As Integer = 1
		cmbtabs.Items.Clear()
		Dim tb As QTab
		For Each tb In QB.QTabs
			lstI = New ListItemObj(tb.TabName & " " & tb.Correl_formatted, tb)
			cmbtabs.Items.Add(lstI)
			If tab Is tb Then
				i = cmbtabs.Items.Count
			End If
		Next tb
		If i <= cmbtabs.Items.Count Then
			cmbtabs.SelectedIndex = i - 1
			' Called explicitly, but during load_where the handler returns at once because
			' dbawhere_setting_up is true, which is why load_where loads the columns itself
			' afterwards.
			Call cmbtabs_SelectedIndexChanged(cmbtabs, New System.EventArgs())
		Else
			cmbcols.Items.Clear()
		End If
		Exit Sub
		
load_tables_err: 
		Call err_msg_simple("ltab", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Fills every control from wc with dbawhere_setting_up set, so that the handlers fired by
	''' these assignments do nothing. It then clears the guard and rebuilds the clause once.
	''' </summary>
	Private Sub load_where()
		On Error GoTo load_where_err
		Dim i As Short
		Dim s, a, subop, v1, v2, cname As String
		Dim incol As Boolean
		Dim tc As QTabCol
		Dim tw As QWhere
		dbawhere_setting_up = True
		txtclause.Text = ""
		cmbvalue.Items.Clear()
		cmbvalue.Text = ""
		If pass_where_action = "n" Then
			If QB.QTabs.Count > 0 Then
				' QTabs is indexed from 1 here; a new clause defaults to the first table and its
				' first eligible column.
				selected_tab = QB.QTabs.Item(1)
			End If
			If Not (selected_tab Is Nothing) Then
				For Each tc In selected_tab.Cols
					If chkqcols.Checked Then
						incol = tc.insql
					Else
						incol = True
					End If
					If incol Then
						selected_col = tc
						Exit For
					End If
				Next tc
				If selected_col Is Nothing Then
					selected_coltype = ""
				Else
					selected_coltype = selected_col.coltype
				End If
			End If
		Else
			i = 0
			
			' Finds passwhere's 1-based position in the sorted clause list for Previous and Next.
			For Each tw In QB.QWheresSorted
				i = i + 1
				If passwhere Is tw Then
					dbawhere_num = i
				End If
			Next tw
			selected_col = wc.tabcol
			' A stored clause without a column is free text, so the form switches to free-text
			' mode.
			If selected_col Is Nothing Then
				chknocol.Checked = True
				selected_coltype = ""
				selected_tab = Nothing
			Else
				chknocol.Checked = False
				selected_coltype = selected_col.coltype
				selected_tab = selected_col.Tab
			End If
		End If
		Call load_tables(selected_tab)
		If selected_col Is Nothing Then
			cname = ""
		Else
			cname = selected_col.Colname
		End If
		Call load_cols(selected_tab, cname)
		Call set_col()
		' The case-insensitive match selects the stored operator in the other-operator list when
		' present.
		For i = 0 To cmbop.Items.Count - 1
			If StrComp(cmbop.Items.Item(i), wc.op, CompareMethod.Text) = 0 Then
				cmbop.SelectedIndex = i
			End If
		Next i
        subop = wc.op
        ' IS is treated as "=" so that a stored "is NULL" maps to the IS NULL option: op "is" with
        ' value1 "NULL" checks optnull and blanks value1.
        If StrComp(subop, "IS", CompareMethod.Text) = 0 Then subop = "="
        Select Case subop.ToUpper
            Case "="
                If wc.value1.ToLower = "null" Then
                    optnull.Checked = True
                    wc.value1 = ""
                Else
                    opts.Checked = True
                End If
            Case "<"
                optlt.Checked = True
            Case ">"
                optgt.Checked = True
            Case "CONTAINS"
                optcontains.Checked = True
            Case "STARTS WITH"
                optstarts.Checked = True
            Case "BETWEEN"
                optbt.Checked = True
            Case "IN"
                optin.Checked = True
            Case "LIKE"
                ' A LIKE value beginning with "%" is shown as contains; any other LIKE value is
                ' shown as starts with.
                If strLeft(wc.value1, 1) = "%" Then
                    optcontains.Checked = True
                Else
                    optstarts.Checked = True
                End If
            ' Any other operator is shown as a typed entry in the other-operator box.
            Case Else
                optother.Checked = True
                cmbop.Text = subop
        End Select
        If wc.tabcol Is Nothing And pass_where_action = "m" Then
            chknocol.Checked = True
            txtclause.Text = wc.value1
            cmbvalue.Text = ""
            cmbvalue2.Text = ""
            cmbfunc.Text = ""
        Else
            chknocol.Checked = False
            v1 = wc.value1
            v2 = wc.value2
            ' For DATE columns when db.aqt_type is "O", a value starting with to_date is converted
            ' back to the plain date and the to_date box is ticked; IN lists are left as they are.
            If db.aqt_type = "O" Then
                If strLeft(selected_coltype, 4) = "DATE" Then
                    chktdate.Visible = True
                    If (StrComp(strLeft(v1, 7), "to_date", CompareMethod.Text) = 0) And (StrComp(cmbop.Text, "IN", CompareMethod.Text) <> 0) Then
                        v1 = unformat_date_todate(db, v1)
                        v2 = unformat_date_todate(db, v2)
                        chktdate.Checked = True
                    Else
                        chktdate.Checked = False
                    End If
                End If
            End If
            ' set_chkquotes_ strips quotes from v1 and v2 in place, so "'O''Brien'" is shown as
            ' O'Brien with the quote box ticked. IN lists keep their quotes because they hold
            ' several items.
            If StrComp(wc.op, "IN", CompareMethod.Text) <> 0 Then
                Call set_chkquotes_(v1, selected_coltype)
                Call set_chkquotes_(v2, selected_coltype)
            End If

            showingval1 = True
            cmbvalue.Text = v1
            cmbvalue2.Text = v2

            cmbfunc.Text = wc.func
        End If

        ' The function text is saved and restored around the checkbox updates because the HAVING
        ' handler rebuilds the function list.
        s = cmbfunc.Text
        chknot.Checked = wc.opnot

        chkhaving.Checked = wc.having
        cmbfunc.Text = s
        dbawhere_setting_up = False
        chkhaving.Visible = groupquery
        Call set_clause()
        Call set_prev_next()
        ' Cleared after set_clause, because set_clause marks the form changed through get_values.
        changed = False
        Exit Sub

load_where_err:
        MsgBox("Error in dbawhere.load_where: " & Err.Description)
        ' The guard is released on error too; otherwise every handler would stay disabled.
        dbawhere_setting_up = False

	End Sub
	
	''' <summary>
	''' Sets the quote checkbox from a value and strips the quoting from v in place (v is ByRef). An
	''' empty value ticks the box when format_literal_string adds characters to "" for this type. A
	''' value starting with ' (or with # when db.aqt_type is "A") loses its first and last
	''' characters and has doubled quotes undone.
	''' </summary>
	Private Sub set_chkquotes_(ByRef v As String, ByRef coltype As String)
        On Error GoTo set_chkquotes_err
		
        Dim chkon As Boolean
        If Len(v) = 0 Then
            If Len(format_literal_string(db, "", coltype, False, False, False)) = 0 Then
                chkon = False
            Else
                chkon = True
            End If
        Else
            If strLeft(v, 1) = "'" Or (db.aqt_type = "A" And (strLeft(v, 1) = "#")) Then
                v = Mid(v, 2, Len(v) - 2)
                chkon = True
                v = Replace(v, "''", "'")
            Else
                chkon = False
            End If
        End If
        chkquotes.Checked = chkon
        chkquotes.Enabled = chkon
        Exit Sub

set_chkquotes_err:
        err_msg_simple("setq", Err.Description, "")
    End Sub
	
	Private Sub dbawhere_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		Call window_savepos_simple(Me, 1, 1, False, 0, 0)
	End Sub
	
	Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		' Only an existing clause (position above 0) is saved on close.
		If dbawhere_num > 0 Then Call save_changes()
		Me.Close()
	End Sub
	
	Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
		Call show_help(220)
	End Sub
	
	Private Sub mennext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennext.Click
		
		On Error GoTo mennext_Click_err
		' The current clause is saved only when OK is enabled, that is, when the clause is usable;
		' the form then moves one position.
		If dbawhere_num < sql_where_count Then
			If comok.Enabled Then
				Call save_changes()
			End If
			dbawhere_num = dbawhere_num + 1
			Call goto_prev_next()
		End If
		Exit Sub
		
mennext_Click_err: 
		Call err_msg_simple("next", Err.Description, "")
	End Sub
	
	Private Sub menprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprev.Click
		
		On Error GoTo menprev_Click_err
		If dbawhere_num > 1 Then
			If comok.Enabled Then
				Call save_changes()
			End If
			dbawhere_num = dbawhere_num - 1
			Call goto_prev_next()
		End If
		Exit Sub
		
menprev_Click_err: 
		Call err_msg_simple("prev", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Loads the clause at position dbawhere_num from fgui's sorted grid rows, whose Tag holds the
	''' QWhere; for example, position 2 reads row index 1. It also moves the grid's current row. It
	''' needs fgui.
	''' </summary>
	Private Sub goto_prev_next()
		Dim this_where As QWhere
		Dim grid_row As Xceed.Grid.DataRow
		If dbawhere_num >= 1 And dbawhere_num <= fgui.xgwhere.DataRows.Count Then
			grid_row = fgui.xgwhere.GetSortedDataRows(False).Item(dbawhere_num - 1)
			fgui.xgwhere.CurrentRow = grid_row
			passwhere = grid_row.Tag
			Call copy_where_obj(wc, passwhere)
			Call load_where()
		End If
	End Sub
	
	''' <summary>
	''' Returns True and sets subselect1 to the inner text when the trimmed value is bracketed and
	''' the inner text starts with select; for example, "(select a from t)" gives "select a from t".
	''' On failure subselect1 is "".
	''' </summary>
	Public Function interpret_subselect(ByVal v As String, ByRef subselect1 As String) As Boolean
		
		interpret_subselect = False
		subselect1 = ""
		v = Trim(v)
		If strLeft(v, 1) <> "(" Or strRight(v, 1) <> ")" Then Exit Function
		v = removebrak(v).Trim
		If strLeft(v, 6).ToLower <> "select" Then Exit Function
		subselect1 = v
		interpret_subselect = True
	End Function
	
	''' <summary>
	''' Fills cmbvalue from the source chosen by index, copies the items to cmbvalue2, and opens the
	''' dropdown of the active box. The dropdown opens only in dropdown style, which op_changed sets
	''' only for BETWEEN.
	''' </summary>
	Public Sub get_values(ByVal index As Integer)

		On Error GoTo vals_err

        Dim tc As QTabCol
        Dim fieldn As String
        Dim v, tname As String
        Dim obj As Object
        Dim out_rc As Integer
        Dim ii As Short
		Dim f As Xceed.Editors.WinComboBox

		' Both the table and the column combo boxes must show text before values can be fetched.
		If Len(cmbcols.Text) = 0 Or Len(cmbtabs.Text) = 0 Then
			MsgBox("Select a column first")
			Exit Sub
		End If
		If selected_tab Is Nothing Then Exit Sub
		If selected_col Is Nothing Then Exit Sub

		' The abort button is shown only while values are fetched and is hidden again on error.
		comabort.Visible = True

		cmbvalue.Items.Clear()
		
		Select Case index
			Case 0
				lstvaltype = "V"
				Call get_vals(db, selected_col.Colname, cmbvalue, statmsg1, comabort, _
                    selected_tab.tabname_quoted, "", 500, selected_coltype, Nothing, 0)
                Call set_chkquotes_("", selected_coltype)

            Case 1
                lstvaltype = "V"
                Call get_vals_extended(db, (cmbcols.Text), cmbvalue, statmsg1, comabort, selected_tab.tabname_quoted, Me, Nothing, selected_coltype, Nothing)
                Call set_chkquotes_("", selected_coltype)

            Case 2
                lstvaltype = "C"
                Call build_constants_combobox(db, cmbvalue, selected_coltype, groupquery)
                ' Constants are inserted unquoted.
                chkquotes.Checked = False
        End Select
		comabort.Visible = False
		cmbvalue2.Items.Clear()
		For Each obj In cmbvalue.Items
			cmbvalue2.Items.Add(obj)
		Next obj
		
		If cmbvalue.Items.Count > 0 And cmbvalue.DropDownStyle = ComboBoxStyle.DropDown Then
			If cmbvalue2.Visible And Not showingval1 Then
				cmbvalue2.DroppedDown = True
			Else
				cmbvalue.DroppedDown = True
			End If
		End If
		Exit Sub
		
vals_err: 
		comabort.Visible = False
		Call err_msg_simple("vals", Err.Description, "")
	End Sub
	
	Private Sub txtclause_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtclause.TextChanged
        ' OK follows the text; changed is set only in free-text mode because in column mode
        ' set_clause regenerates this text.
        comok.Enabled = Len(txtclause.Text) > 0
        If chknocol.Checked Then
            changed = True
        End If
	End Sub

	Private Sub comdetailv2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comdetailv2.Click
		txtdetail = cmbvalue2.Text
        dbatxtdetail.ShowDialog()
        cmbvalue2.Text = txtdetail
	End Sub
	
	''' <summary>
	''' Copies the clause fields one by one from fromwhere into towhere; QOpt is not among them, so
	''' towhere keeps its own.
	''' </summary>
	Private Sub copy_where_obj(ByVal towhere As QWhere, ByVal fromwhere As QWhere)

		towhere.expression = fromwhere.expression
		towhere.func = fromwhere.func
		towhere.having = fromwhere.having
		towhere.indentlevel = fromwhere.indentlevel
		towhere.join_clause = fromwhere.join_clause
		towhere.leftbrak = fromwhere.leftbrak
		towhere.op = fromwhere.op
		towhere.opnot = fromwhere.opnot
		towhere.prevop = fromwhere.prevop
		towhere.rightbrak = fromwhere.rightbrak
		towhere.tabcol = fromwhere.tabcol
		towhere.value1 = fromwhere.value1
		towhere.value2 = fromwhere.value2
		towhere.whereorder = fromwhere.whereorder
	End Sub
	
	''' <summary>
	''' Picking a column resets the function, the operator text and both values before the new
	''' column type is applied.
	''' </summary>
	Private Sub cmbcols_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcols.SelectedIndexChanged
		On Error GoTo lstcols_sic_err
		
		Dim lstI As ListItemObj
		If dbawhere_setting_up Then Exit Sub
		If cmbcols.SelectedIndex < 0 Then Exit Sub
		cmbfunc.Text = ""
		cmbop.Text = "="
		cmbvalue.Items.Clear()
		cmbvalue2.Items.Clear()

		cmbvalue.Text = ""
		cmbvalue2.Text = ""
		lstI = cmbcols.SelectedItem
		selected_col = lstI.Data
		Call set_col()
		If Not (selected_col Is Nothing) Then
			wc.value1 = ""
		End If
		
		Call set_clause()
		Exit Sub
		
lstcols_sic_err: 
		Call err_msg_simple("lstcols_sic", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Applies the selected column: it clears the type, details and function list when there is
	''' none. The date picker button is shown when the type contains "date" or "time" in any case.
	''' The value box is cleared except during load, so a loaded value survives.
	''' </summary>
	Private Sub set_col()
		If selected_col Is Nothing Then
			selected_coltype = ""
			stattab.Items.Item(0).Text = ""
			stattab.Items.Item(1).Text = ""
			stattab.Items.Item(2).Text = ""
			cmbfunc.Items.Clear()
		Else
			selected_coltype = selected_col.coltype
			Call set_col_info()
		End If
		wc.value2 = ""

		comsdate.Visible = (selected_coltype.ToLower.Contains("date")) Or (selected_coltype.ToLower.Contains("time"))
        If Not dbawhere_setting_up Then
            cmbvalue.Items.Clear()
            cmbvalue.Text = ""
        End If
	End Sub
	
	Private Sub chkqcols_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkqcols.CheckedChanged
		
		On Error GoTo chkq_err
		
		' Only checking the box reloads the column list; unchecking leaves the list as it is.
		If sender.Checked Then Call cmbtabs_SelectedIndexChanged(cmbtabs, New System.EventArgs())
		Exit Sub
		
chkq_err: 
		Call err_msg_simple("chkq", Err.Description, "")
	End Sub
	
	Private Sub opts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opts.CheckedChanged
		Call op_changed()
	End Sub
	Private Sub optgt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optgt.CheckedChanged
		Call op_changed()
	End Sub
	Private Sub optlt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optlt.CheckedChanged
		Call op_changed()
	End Sub
	Private Sub optstarts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optstarts.CheckedChanged
		Call op_changed()
	End Sub
	Private Sub optcontains_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optcontains.CheckedChanged
		Call op_changed()
	End Sub
	Private Sub optl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optin.CheckedChanged
		Call op_changed()
	End Sub
	
	''' <summary>
	''' Reads the value boxes into wc.value1 and wc.value2 (only while pnlval is visible) and marks
	''' the form changed on every call. IN, CONTAINS and STARTS WITH take the raw text; other
	''' operators go through format_val.
	''' </summary>
	Private Sub get_values()
		On Error GoTo valt_err
		
		If dbawhere_setting_up Then Exit Sub
		changed = True
        If pnlval.Visible Then
            If StrComp(wc.op, "IN", CompareMethod.Text) = 0 Or StrComp(wc.op, "CONTAINS", CompareMethod.Text) = 0 Or StrComp(wc.op, "STARTS WITH", CompareMethod.Text) = 0 Then
                If cmbvalue.Text = ENTER_VALUE_HERE Then
                    wc.value1 = ""
                Else
                    wc.value1 = cmbvalue.Text
                End If
            Else
                wc.value1 = format_val(cmbvalue.Text)
            End If
            If StrComp(wc.op, "IN", CompareMethod.Text) = 0 Then
                ' Outer brackets are removed from an IN list, so "(1,2)" is stored as "1,2". A
                ' single unquoted item with quoting on is formatted like a plain value.
                wc.value1 = removebrak(wc.value1)
                If InStr(wc.value1, ",") = 0 And chkquotes.Checked Then
                    If Not (strLeft(wc.value1, 1) = "'") And Not (strRight(wc.value1, 1) = "'") Then
                        wc.value1 = format_val(cmbvalue.Text)
                    End If
                End If
            End If
            If wc.op = "BETWEEN" Then
                wc.value2 = format_val(cmbvalue2.Text)
            Else
                wc.value2 = ""
            End If
        End If

        Exit Sub

valt_err:
        err_msg_simple("valt", Err.Description, "")
    End Sub
	
	''' <summary>
	''' Formats one value for the clause. A subselect is never quoted. to_date wrapping applies when
	''' the to_date box is visible and ticked and the value is not a constant. A quoted literal is
	''' used when quoting is on without to_date, or when the type is BIT. Anything else is formatted
	''' as INT.
	''' </summary>
	Function format_val(ByVal v As String) As String
		Dim chkquotes_checked As Boolean
		chkquotes_checked = chkquotes.Checked
		If is_subselect(v) Then
			chkquotes_checked = False
		End If
		If (chktdate.Visible And chktdate.Checked And (lstvaltype <> "C")) Then
			format_val = format_date_todate(db, v, chkquotes_checked)
		ElseIf (chkquotes_checked And Not chktdate.Checked) Or (UCase(selected_coltype) = "BIT") Then 
			format_val = format_literal_string(db, v, selected_coltype, False, False, False)
		Else
			format_val = format_literal_string(db, v, "INT", False, False, False)
		End If
	End Function
	
	''' <summary>
	''' The clause text is not rebuilt here; it refreshes on the next edit.
	''' </summary>
	Private Sub chkhaving_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhaving.CheckStateChanged
		
		On Error GoTo having_err
		
		' The function list is rebuilt whenever HAVING is switched on or off.
		wc.having = chkhaving.Checked
		Call build_func_combobox(db, cmbfunc, selected_coltype, wc.having, "", False)
		changed = True
		Exit Sub
		
having_err: 
		Call err_msg_simple("having", Err.Description, "")
	End Sub
	
	Private Sub optnull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optnull.CheckedChanged
		Call op_changed()
	End Sub
	
	Private Sub dbawhere_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
	End Sub
	
	Private Sub optbt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optbt.CheckedChanged
		Call op_changed()
	End Sub
	
	''' <summary>
	''' Switches between free-text and column mode: free-text mode makes txtclause editable and
	''' disables the column controls. When the user (not load_where) switches free text on, the
	''' values are cleared.
	''' </summary>
	Private Sub chknocol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chknocol.CheckedChanged
		
		optb.Enabled = chknocol.Checked
		On Error GoTo qtype_err
		Dim en As Boolean
		en = Not (CType(sender, CheckBox).Checked)
		txtclause.ReadOnly = en
		cmbtabs.Enabled = en
		cmbcols.Enabled = en
		cmbfunc.Enabled = en
		chkqcols.Enabled = en
		comdetailf.Enabled = en
		optb.Enabled = en
		pnlvalue.Enabled = en
        If Not en And Not dbawhere_setting_up Then
            statmsg1.Text = "Type your Where Clause directly into the Where Clause box. This must be an expression which returns TRUE or FALSE."
        Else
            statmsg1.Text = ""
        End If
		If Not (en) And Not dbawhere_setting_up Then
			wc.value1 = ""
			wc.value2 = ""
		End If
		Call set_clause()

		changed = True
		Exit Sub
		
qtype_err: 
		Call err_msg_simple("qtype", Err.Description, "")
	End Sub
	
	Private Sub comstab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
	End Sub
	
	Private Sub load_collist(ByVal schema As String, ByVal tname As String, ByRef cname As String)
	End Sub
	
	''' <summary>
	''' Focus on the first box makes it the target of getval, setval and the value dropdown.
	''' </summary>
	Private Sub cmbvalue_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbvalue.GotFocus
		cmbvalue.SelectAll()
		lbl1.Visible = cmbvalue2.Visible
		lbl2.Visible = False
		showingval1 = True
		Call set_value()
	End Sub
	
	Private Sub cmbvalue_TabStopChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbvalue.TabStopChanged
	End Sub
	Private Sub cmbvalue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbvalue.TextChanged
		' The clause text is rebuilt on every keystroke in either value box.
		Call set_clause()
	End Sub
	
	''' <summary>
	''' Focus on the second box makes it the target, so the Get Values list opens there.
	''' </summary>
	Private Sub cmbvalue2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbvalue2.GotFocus
		cmbvalue2.SelectAll()
		lbl1.Visible = False
		lbl2.Visible = True
		showingval1 = False
		Call set_value()
	End Sub
	
	Private Sub cmbvalue2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbvalue2.TextChanged
		Call set_clause()
	End Sub
	
	Private Sub comin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comin.Click
        On Error GoTo comin_Click_err

        ' provides a dialog which allows the user to enter a list of values for an "in" clause

        If selected_tab Is Nothing Then Exit Sub
        If selected_col Is Nothing Then Exit Sub
        If db Is Nothing Then Exit Sub
        pass_sql = cmbvalue.Text
        If pass_sql = ENTER_VALUE_HERE Then pass_sql = ""
        pass_rc = 0
        dbawherein.f = Me
        dbawherein.db = db
        dbawherein.tabname = selected_tab.TabName
        dbawherein.colname = selected_col.Colname
        ' These flags follow the same rules format_val uses, so the values in the list are
        ' formatted the same way as a single value.
        dbawherein.do_quotes = chkquotes.Checked And Not chktdate.Checked
        dbawherein.do_todate = chktdate.Visible And chktdate.Checked And (lstvaltype <> "C")
        dbawherein.coltype = selected_coltype
        dbawherein.ShowDialog()
        If pass_rc = 1 Then cmbvalue.Text = pass_sql

        Exit Sub

comin_Click_err:
        err_msg_simple("comin", Err.Description, "")
    End Sub
	
	Private Sub comsubs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsubs.Click
        On Error GoTo comsubs_Click_err

        If db Is Nothing Then Exit Sub
        ' The current value goes to the subselect dialog, and an accepted result replaces the
        ' active value box.
        pass_sql = getval()
        pass_rc = 0
        dbawheresub.qb = QB
        dbawheresub.db = db
        dbawheresub.f = Me
        dbawheresub.ShowDialog()
        If pass_rc = 1 Then Call setval(pass_sql)
		Exit Sub
		
comsubs_Click_err: 
		Call err_msg_simple("comsubs", Err.Description, "")
	End Sub
	
	''' <summary>
	''' True when the text, after trimming and bracket removal, starts with select in any case; for
	''' example, " (SELECT 1) " is True. Nothing or empty text gives False.
	''' </summary>
	Private Function is_subselect(ByVal sql As String) As Boolean
		If sql Is Nothing Then
			is_subselect = False
		Else
			sql = sql.Trim
			sql = removebrak(sql)
			If sql = "" Then Exit Function
			If strLeft(sql.Trim.ToLower, 6) = "select" Then
				is_subselect = True
			Else
				is_subselect = False
			End If
		End If
	End Function
	
	Private Sub comsdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsdate.Click
		
		On Error GoTo comsdate_err
		
		dbadate.db = db
		' The date dialog gets the active value, the column length as precision and the mapped
		' type; a non-empty result replaces the active value.
		dbadate.indate = getval
		dbadate.colprecision = selected_col.collen
		dbadate.datatype = col_type2(db.db_group, selected_coltype)
		dbadate.ShowDialog()
		If dbadate_result <> "" Then
            setval(dbadate_result)
        End If
		Exit Sub
		
comsdate_err: 
		Call err_msg_simple("comsdate", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Returns the active value box's text; the placeholder counts as empty only in the first box.
	''' </summary>
	Private Function getval() As String
		If showingval1 Then
			If cmbvalue.Text = ENTER_VALUE_HERE Then
				getval = ""
			Else
				getval = cmbvalue.Text
			End If
		Else
			getval = cmbvalue2.Text
		End If
	End Function
	
	Private Sub setval(ByVal v As String)
		If showingval1 Then
			cmbvalue.Text = v
		Else
			cmbvalue2.Text = v
		End If
	End Sub
	
	''' <summary>
	''' Keeps the tall single-value box 10 pixels above the buttons and sizes both value boxes to
	''' end 10 pixels before pnlval, resizing only when the width would be positive.
	''' </summary>
	Private Sub pnlvalue_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlvalue.Resize
		Dim i As Integer
		If cmbvalue.DropDownStyle = ComboBoxStyle.Simple Then
			cmbvalue.Height = (comvals.Item(0).Top - cmbvalue.Top) - 10
		End If
		i = pnlval.Left - cmbvalue.Left - 10
		If i > 0 Then
			cmbvalue.Width = i
			cmbvalue2.Width = i
		End If
	End Sub
End Class
