' Helpers for a form that edits one object's parameters and its sub-object grids. change_value is
' the single entry point for a new parameter value: it marks the parameter changed, refreshes the
' object's name, title and caption, and in "alt" mode colours the control yellow or white against
' the original value. The settingup flag lets populate_grid and other loaders write values without
' marking them as edits. Grid rows carry their state in Tag strings ("new", "error", "existing",
' "alt", "deleted"), which delete_col toggles and check_grid_ok reads alongside the section
' styles. Menu helpers mirror each change onto the cmed context menu by item name.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class admsing
	Inherits System.Windows.Forms.Form
	'My Classes

	Public Sub change_value(ByRef parmno As Short, ByRef v As String)


		On Error GoTo errhand


		' Parameter numbers that fail ParmOK are ignored without any message.
		If Not adm.ParmOK(parmno) Then Exit Sub
		Dim admp As admparm
		admp = adm.Parameters.Item(parmno)

		' While settingup is true the value is stored but not flagged, so loading a form does not
		' count as an edit.
		If Not settingup Then
			If admp.Value <> v Then
				admp.changed = True
				somethingchanged = True
			End If
		End If
		admp.Value = v
		Dim namechanged As Boolean

		namechanged = False
		' Only the schema and name parameters feed adm.Schema and adm.Tname; either one forces the
		' full name and title to be rebuilt.
		If parmno = adm.Schema_Parmno Then
			adm.Schema = admp.Value
			namechanged = True
		End If
		If parmno = adm.Name_Parmno Then
			adm.Tname = admp.Value
			namechanged = True
		End If
		If namechanged Then
			adm.fullname = get_tabname(db, adm.Schema, adm.Tname, True, "", False, True, "")
			resize_title()

		End If
		If namechanged Or admp.in_caption Then
			Me.Text = adm_set_caption_obj(db, adm, Mode)
		End If
		' Parameters of Special_Type "e" drive which other controls are enabled, so set_enabled
		' runs again after each change.
		If admp.Special_Type = "e" Then
			set_enabled()
		End If
		If Mode = "alt" And Not settingup Then
			' Checkbox parameters have their stored original rewritten into 0/1 form: empty or "N"
			' becomes "0", "Y" becomes "1", and any other value is left alone.
			If admp.ParmType = "c" Then
				Dim ot As String
				ot = admp.Original_Value
				If ot = "" Then
					admp.Original_Value = "0"
				Else
					If ot = "N" Then
						admp.Original_Value = "0"
					Else
						If ot = "Y" Then
							admp.Original_Value = "1"
						End If
					End If
				End If
			End If
			' A value back at its original turns white and clears changed, but somethingchanged
			' stays set; a different value turns yellow and keeps the flag set earlier.
			If admp.Value = admp.Original_Value Then
				'it has not changed
				Call set_colour(admp, System.Drawing.Color.White)
				admp.changed = False
			Else
				Call set_colour(admp, System.Drawing.Color.Yellow)
			End If
		End If
		Exit Sub
errhand: 
		admsing_err_msg("chg_val", Err.Description, "")
	End Sub


	Private Sub delete_col(ByRef xg As Xceed.Grid.GridControl, ByRef dr As Xceed.Grid.DataRow)
		On Error GoTo errhand

		Dim da As String
		Dim ctrlstring As String
		ctrlstring = ""
		If dr Is Nothing Then Exit Sub
		da = CStr(dr.Tag)
		Dim LookupAttribute As admobj
		LookupAttribute = xg.Tag
		If LookupAttribute Is Nothing Then Exit Sub

		' An untagged row counts as "new"; new and error rows are removed outright rather than
		' struck through.
		If da = vbNullString Then da = "new"
		If da = "new" Or da = "error" Then
			dr.Remove()
		ElseIf da = "deleted" Then
			dr.Tag = "existing"
			ctrlstring = "Del Row"
			dr.BackColor = System.Drawing.Color.White

			dr.Font = New System.Drawing.Font(dr.Font, System.Drawing.FontStyle.Regular)

			adm_set_readonly_onerow_xg(db, Mode, dr, LookupAttribute)

			Dim cell As Xceed.Grid.Cell
			For Each cell In dr.Cells
				If (cell.Tag) = "alt" Then
					dr.Tag = "alt"
					cell.BackColor = System.Drawing.Color.Yellow
				Else
					cell.ResetBackColor()
				End If
			Next 
		Else
			' Any other tag ("existing" or "alt") is marked deleted, with strikeout and every cell
			' tagged "alt".
			dr.Tag = "deleted"
			ctrlstring = "UnDel"
			Dim newstate As System.Drawing.Font
			newstate = New System.Drawing.Font(dr.Font, System.Drawing.FontStyle.Strikeout)

			dr.BackColor = System.Drawing.Color.Yellow
			dr.Font = newstate
			Dim cell As Xceed.Grid.Cell
			For Each cell In dr.Cells
				cell.Tag = "alt"
				cell.BackColor = System.Drawing.Color.Yellow
			Next 
		End If
		' The button offers the reverse action ("UnDel" after deleting, "Del Row" after
		' undeleting); removing a row leaves its text unchanged.
		If Not ctrlstring = "" Then
			comdelcol.Text = ctrlstring
		End If
		comdelcol.Visible = xg.DataRows.Count > 0
		Exit Sub
errhand: 
		admsing_err_msg("delcol", Err.Description, "")
	End Sub

	Private Function getxg(ByVal index As Integer) As Xceed.Grid.GridControl
		' Index 0 maps to xg0, 1 to xg1, and any other value to xg2.
		Select Case index
			Case 0
				Return Me.xg0
			Case 1
				Return Me.xg1
			Case Else
				Return Me.xg2
		End Select
	End Function

	Private Function getcurrentxg() As Xceed.Grid.GridControl
		Dim xg As Xceed.Grid.GridControl
		xg = Me.xg0
		If ss.Visible Then
			' Tab 1 maps to xg1 and tab 2 to xg2; tab 0, any other tab, or a hidden ss gives xg0.
			Select Case ss.SelectedIndex - 1
				Case 0
					xg = Me.xg1
				Case 1
					xg = Me.xg2
			End Select
		End If
		Return xg
	End Function

	Public Sub form_resize_old()

	End Sub

	Public Sub set_colour(ByRef admp As admparm, ByRef colour As System.Drawing.Color)
		Dim a As System.Windows.Forms.Control
		On Error GoTo errhand

		If admp Is Nothing Then Exit Sub
		a = admp.control
		If a Is Nothing Then Exit Sub
		Select Case admp.ParmType
			Case "c"
				' Checkbox controls show LightGray for white; "ed" controls are never recoloured.
				If colour = System.Drawing.Color.White Then
					a.BackColor = System.Drawing.Color.LightGray
				Else
					a.BackColor = colour
				End If
			Case "ed"
				Exit Sub
			Case Else
				a.BackColor = colour
		End Select
		Exit Sub
errhand: 
		admsing_err_msg("set_col", Err.Description, "")
	End Sub

	Public Sub reset_colour(ByRef admp As admparm)
		Dim a As System.Windows.Forms.Control
		On Error GoTo errhand
		If admp Is Nothing Then Exit Sub
		a = admp.control
		If a Is Nothing Then Exit Sub
		' Only the yellow "changed" highlight is reverted, so other colours survive.
		If a.BackColor = System.Drawing.Color.Yellow Then a.BackColor = System.Drawing.Color.White

		Exit Sub
errhand: 
		admsing_err_msg("reset_col", Err.Description, "")
	End Sub

	Public Function check_grid_ok() As String
		Dim sect As Object
		Dim sectno As Short
		Dim s As admsubobj
		On Error GoTo errhand
		check_grid_ok = ""
		sectno = 0
		' Sub-objects are paired with sections by position, and scanning stops at the first
		' message; sub-objects beyond the section count are skipped.
		For Each s In adm.SubObjects
			If check_grid_ok <> "" Then Exit For
			sectno = sectno + 1
			If Not sectno > adm.sections.Count Then
				sect = adm.sections.Item(sectno).style
				If sect = "grid" Then
					check_grid_ok = check_grid_one(getxg(sectno - 1), s)
				ElseIf sect = "index" OrElse sect = "fk" OrElse sect = "pk" OrElse sect = "unique" Then
					check_grid_ok = check_grid_one(xgindcol, s)
					' When the FK grid is shown, the key column grid must have the same row count
					' as the FK column grid.
					If xgindfk.Visible Then
						If check_grid_ok = "" Then
							If xgindcol.DataRows.Count <> xgindfk.DataRows.Count Then
								check_grid_ok = "You must have the same number of Key columns and PK columns"
							End If
						End If
					End If
				End If
			End If
		Next 
		Exit Function
errhand: 
		admsing_err_msg("chk_grid_ok", Err.Description, "")
	End Function

	Public Function check_grid_one(ByRef xg As Xceed.Grid.GridControl, ByRef adms As admsubobj) As String
		check_grid_one = ""
		Dim lookupattribute As admobj
		lookupattribute = adms.subobj

		' A message is returned only when the grid is visible, the sub-object is mandatory, the
		' grid has no rows and a sub-object is attached.
		If xg.Visible And adms.mand Then
			If xg.DataRows.Count = 0 And Not lookupattribute Is Nothing Then
				check_grid_one = "You need to enter some data for " & lookupattribute.Caption
			End If
		End If
	End Function

	Public Sub fk_redo_grid()
		Dim dr As Xceed.Grid.DataRow
		Dim i As Integer
		On Error GoTo errhand

		' i starts at 0; row i of the key grid takes column 0 of FK row i, and extra key rows are
		' blanked, e.g. 3 key rows against 2 FK rows leaves the third row's column 1 empty.
		For Each dr In xgindcol.DataRows
			If i >= xgindfk.DataRows.Count Then
				dr.Cells.Item(1).Value = ""
			Else
				dr.Cells.Item(1).Value = xgindfk.DataRows(i).Cells.Item(0).Value
			End If
			i = i + 1
		Next dr

		Exit Sub
errhand: 
		admsing_err_msg("fk_redo", Err.Description, "")
	End Sub

	Public Sub load_column_list(ByRef fullname As String, ByRef Schema As String, ByRef Tname As String)

		Dim colinf As column_type
		On Error GoTo errhand
		Dim da As String
		da = ""
		' With no columns defined the grid is left untouched; rows are cleared only after
		' get_colinfo returns a nonzero slot into tabinfo.
		If xgcols.Columns.Count = 0 Then Exit Sub
		slotno = get_colinfo(db, fullname, Schema, Tname, "", "", da, statm, comabort, True, False, False, "", Nothing, False, "T", True, "")
		If slotno = 0 Then Exit Sub

		xgcols.DataRows.Clear()
		Dim dr As Xceed.Grid.DataRow
		For Each colinf In tabinfo(slotno).cols
			dr = xgcols.DataRows.AddNew
			dr.Cells.Item(0).Value = colinf.Name
			dr.EndEdit()
			dr = Nothing
		Next 

		GridSetColWidth(xgcols, opt.maxwidthSys(db), False, -1)

		Exit Sub
errhand: 
		admsing_err_msg("load_collist", Err.Description, "")
	End Sub

	Public Sub load_fk_collist(ByRef Tname As String)


		On Error GoTo errhand

		Dim tabn As String
		Dim schem As String
		Dim k As Short
		Dim ind As String
		tabn = ""
		schem = ""
		ind = ""
		k = 0
		fkname = Tname
		split_tabname(db, Tname, tabn, schem, False, ind, "")

		' The key is requested into slot 3, and the result is read back through indnum(3) and
		' indname(3, k).
		Call get_primary_key(db, 3, tabn, schem, "", statm, comabort, False, "", Nothing)

		xgindfk.DataRows.Clear()
		If indnum(3) > 0 Then
			Dim dr As Xceed.Grid.DataRow
			For k = 1 To indnum(3)
				dr = xgindfk.DataRows.AddNew
				dr.Cells.Item(0).Value = indname(3, k)
				dr.EndEdit()
				dr = Nothing
			Next k
			GridSetColWidth(xgindfk, opt.maxwidthSys.value, False, -1)
		Else
			MsgBox("Cannot find Primary Key for " & Tname & ". Click on Specify Key to select the key columns.")
		End If

		' Runs even when no key was found, which blanks column 1 of every key row.
		fk_redo_grid()

		Exit Sub
errhand: 
		admsing_err_msg("load_fk_col", Err.Description, "")
	End Sub

	Private Sub load_linked_column_list()
		On Error GoTo errhand

		' Rows are rebuilt from adm_link_cols, using Chr(1) and Chr(2) as the separators.
		grid_import(xgcols, Nothing, adm_link_cols, Chr(1), Chr(2), False)
		Exit Sub
errhand: 
		admsing_err_msg("load_linked", Err.Description, "")
	End Sub

	Public Sub populate_grid(ByRef ad As admobj, ByRef Mode As String, Optional ByRef do_not_change_name As Boolean = False)
		Dim admp As admparm
		Dim v As String
		On Error GoTo errhand
		parentname = ""
		Dim i As Short
		For Each admp In ad.Parameters
			' The counter advances before any skip, so i stays the parameter's position and can be
			' matched against Schema_Parmno and Name_Parmno.
			i = i + 1
			If admp.control Is Nothing Then GoTo contin
			v = admp.Value
			v = adm_unreplace_ctl_chars(v)
			' The character of showparm at modeindex hides the parameter in this mode when it is
			' "n".
			If Mid(admp.showparm, CInt(modeindex), 1) = "n" Then GoTo contin
			If i = ad.Schema_Parmno Then
				' With do_not_change_name the schema and name parameters are skipped entirely, so
				' their controls are not refilled.
				If do_not_change_name Then GoTo contin
				ad.Schema = v
			End If
			If i = ad.Name_Parmno Then
				If do_not_change_name Then GoTo contin
				ad.Tname = v
			End If

			If admp.Special_Type = "p" Then
				parentname = v
			End If
			If admp.Special_Type = "f" Then
				fk_tabname = v
			End If
			' List parameters fill their combo lazily, only when it is empty and the form is not
			' read-only.
			If strLeft(admp.ParmType, 1) = "l" And Not mode_readonly Then
				Dim combo As System.Windows.Forms.ComboBox
				combo = admp.control
				If combo.Items.Count = 0 Then
					admin_load_combo_obj(db, combo, admp.DataVals, comabort, statm, ad, admp, admp.parmname)
				End If
			End If
			set_grid_value(admp, v)
contin: 
		Next 

		ad.fullname = get_tabname(db, ad.Schema, ad.Tname, True, "", False, True, "")
		resize_title()
		comabort.Enabled = False
		Exit Sub
errhand: 
		admsing_err_msg("pop_grid", Err.Description, "")
	End Sub

	Public Sub set_description(ByRef in_adm As admobj, ByRef s As String)
		Dim admp As admparm
		Dim i As Short
		' s holds the parameter number as text, e.g. "3" becomes 3.
		i = Val(s)

		If in_adm Is Nothing Then
			Exit Sub
		End If
		If Not adm.ParmOK(i) Then Exit Sub
		admp = in_adm.Parameters.Item(i)
		statm.Text = admp.Desc
		If admp.Special_Type = "s" And admp.ParmType = "l" Then
			statm.Text = "Select a schema from the drop-down box, or enter a new one"
		End If
	End Sub

	Public Sub set_ed_value()
		On Error GoTo errhand
		If hased Then
			' The editor's Tag holds the parameter number, and unmodified text is not pushed back.
			If ec.IsModified Then
				Dim v As Short
				v = Val(ec.Tag)
				change_value(v, ec.Text)
			End If
		End If
		Exit Sub
errhand: 
		admsing_err_msg("set_edval", Err.Description, "")
	End Sub


	Private Sub setup_menu_items()
		Dim ed As Boolean
		' In "prop" mode every editing command, separator and toolbar button is hidden.
		ed = Mode <> "prop"

		men_setvis((menopen), ed)
		men_setvis((mencut), ed)
		men_setvis((menpaste), ed)
		men_setvis((menedfind.Item(2)), ed)
		men_setvis((meneditor), ed)
		men_setvis((menundo), ed)
		men_setvis((menredo), ed)
		men_setvis((menclear), ed)

		men_setvis((mencomm.Item(0)), ed)
		men_setvis((mencomm.Item(1)), ed)
		men_setvis((mencommb), ed)
		men_setvis((menuncommb), ed)
		men_setvis((menformat), ed)
		men_setvis((menunformat), ed)
		men_setvis((mencaset), ed)

		mensep_setvis((x1), ed)
		mensep_setvis((x2), ed)
		mensep_setvis((sep3), ed)
		mensep_setvis((sep4), ed)
		mensep_setvis((sep5), ed)
		mensep_setvis((xx), ed)
		' Errors are ignored from here, so a missing toolbar button does not stop the remaining
		' settings.
		On Error Resume Next

		butt_setvis(tsed, "open", ed)
		butt_setvis(tsed, "cut", ed)
		butt_setvis(tsed, "paste", ed)
		butt_setvis(tsed, "replace", ed)
		butt_setvis(tsed, "editfile", ed)
		butt_setvis(tsed, "undo", ed)
		butt_setvis(tsed, "redo", ed)
		butt_setvis(tsed, "cancel", ed)
		butt_setvis(tsed, "comment", ed)
		butt_setvis(tsed, "uncomment", ed)
		butt_setvis(tsed, "commb", ed)
		butt_setvis(tsed, "uncommb", ed)
		butt_setvis(tsed, "format", ed)
		butt_setvis(tsed, "unformat", ed)

		' Abort, find and find-next start disabled in every mode.
		butt_setenabled(tsed, "abort", False)
		men_setenab((menedfind.Item(1)), False)
		butt_setenabled(tsed, "findnext", False)
	End Sub

	Public Sub men_setvis(ByVal mn As System.Windows.Forms.ToolStripMenuItem, ByVal vis As Boolean)
		mn.Visible = vis
		' The context menu item with the same name is kept in step.
		cm_setvis(cmed, mn.Name, vis)
	End Sub

	Public Sub men_setenab(ByVal mn As System.Windows.Forms.ToolStripMenuItem, ByVal enab As Boolean)
		mn.Enabled = enab
		cm_setenab(cmed, mn.Name, enab)
	End Sub

	Public Sub men_setchecked(ByVal mn As System.Windows.Forms.ToolStripMenuItem, ByVal chked As Boolean)
		mn.Checked = chked
		cm_setchecked(cmed, mn.Name, chked)
	End Sub

	Public Sub mensep_setvis(ByVal mn As System.Windows.Forms.ToolStripSeparator, ByVal b As Boolean)
		mn.Visible = b
		cm_setvis(cmed, mn.Name, b)
	End Sub

End Class
