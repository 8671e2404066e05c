' Handles the data grid's column visibility, its context menus, new-row insertion and group
' footers for the dbadata form. Hiding, showing or moving a column resets the cell selection and,
' unless a layout is being applied or a pivot is shown, rebuilds the query SQL from the current
' columns. A new row is typed into InsertionRow1: each cell edit is recorded in the shared values
' dictionary, EndingEdit turns the row into an insert statement and applies it, and a cancel keeps
' the typed values as idle values so the next edit can restore them. The applyingLayout flag is
' raised while the grid is restyled, so the change handlers ignore the events that restyling
' fires. ApplyGroupCalc rebuilds each group's footer either as visible summary rows or as a text
' row filled in from a template.
Option Strict Off
Option Explicit On

Imports Xceed.Editors
Imports Xceed.Grid
Imports Xceed.Grid.Collections

Partial Friend Class dbadata
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Does nothing on a grid without data rows; otherwise passes the given selection and the
	''' status label to do_copy_new_xg.
	''' </summary>
	Private Sub CopyXG(ByVal xg As GridControl, ByVal grdSel As GridSelection)

		If xg.DataRows.Count < 1 Then Exit Sub

		do_copy_new_xg(xg, ToolStripStatusLabel1, Me, False, grdSel, False, False, False, False)

	End Sub
	''' <summary>
	''' Row changes are ignored while a layout is applied, while scrolling or during a refresh, so
	''' only real navigation repopulates the related view.
	''' </summary>
	Private Sub xgData_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgData.CurrentRowChanged
		On Error GoTo err_

		If applyingLayout Then Exit Sub
		if scrolling then exit sub
		If upd_mode Then
		End If
		If dbadata_refresh = True Then Exit Sub

		' In related mode the selected join is shown again for the new current row; an empty
		' selection, or one that is not a QTabJoin, leaves the view unchanged.
		If show_related Then
			'just repopulate the grid
			If IsNothing(cmbrel.SelectedItem) Then Exit Sub
			If Not TypeOf cmbrel.SelectedItem Is QTabJoin Then Exit Sub

			Dim rel As QTabJoin = cmbrel.SelectedItem
            show_related_table(rel)

        Else
        End If

        Exit Sub
' Any runtime error is reported under this handler's name instead of escaping the event.
err_:
		err_msg_simple("xg_currentrowchanged", Err.Description, "")
	End Sub

	Private Sub xgData_SortedColumnsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgData.SortedColumnsChanged
		' Sorting reorders the rows, so the stored cell selection is dropped unless the sort came
		' from applying a layout.
		If applyingLayout = True Then Exit Sub 'ignore
		If Not gridsel Is Nothing Then gridsel.ResetSelection()
	End Sub
	Private Sub ResetSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)

		If Not gridsel Is Nothing Then gridsel.ResetSelection()

	End Sub
	''' <summary>
	''' Runs when a column is moved and, through ColVisibleChanged, when columns are hidden or shown
	''' again.
	''' </summary>
	Private Sub ColVisibleIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try

			'some column has been moved
			If Not gridsel Is Nothing Then gridsel.ResetSelection()

			'only need to regenerate sql if in update mode
			If applyingLayout = True Then Exit Sub
			' With a pivot display the selection is reset but the SQL is left as it is.
			If pivot_display = True Then Exit Sub

			'generate new sql
			sql_changed_columns = True
			' The SQL is split into its parts only while sql_done_split is False, and
			' sql_gen_simple then rebuilds it from the current columns.
			If sql_done_split = False Then splitup_sql()
			qinfo_Renamed.sql = sql_gen_simple

			set_buttons()

		Catch ex As Exception
			err_msg_simple("ColVisibleIndexChanged", ex, "")
		End Try
	End Sub

	''' <summary>
	''' Passes Nothing for both arguments, which ColVisibleIndexChanged never reads.
	''' </summary>
	Private Sub ColVisibleChanged()

		'column has been hidden

		ColVisibleIndexChanged(Nothing, Nothing)

	End Sub
	''' <summary>
	''' Hides the copy item, shows the third item of mened, and ticks the freeze item to match the
	''' current column's Fixed state.
	''' </summary>
	Private Sub cone_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cone.Opening
		menecopy.Visible = False
		mened.Item(2).Visible = True
		If Not xgData.CurrentColumn Is Nothing Then menefr.Checked = xgData.CurrentColumn.Fixed

	End Sub
	Private Sub conrowopt_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles conrowopt.Opening
		Dim dims As Boolean

		' When the menu opens after a column click, its items are left as they were.
		If colClick Then
			Exit Sub
		End If


		'file
		dims = False 'don't assume anything
		' The copy-file item is shown only when the current cell holds a string that isaqtfile
		' accepts; a missing or non-string cell hides it.
		If Not xgData.CurrentCell Is Nothing Then
			If TypeOf xgData.CurrentCell.Value Is String Then
				With xgData.CurrentCell
					'see if this is in this DBs dir
					dims = isaqtfile(.Value)
				End With
			End If
		End If

		mencopyfile.Visible = dims

		'fixing
		If Not xgData.CurrentColumn Is Nothing Then menfr.Item(0).Checked = xgData.CurrentColumn.Fixed

	End Sub
	''' <summary>
	''' The delete item is shown only in update mode; the cell-sum item is always shown.
	''' </summary>
	Private Sub conselmult_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles conselmult.Opening

		If colClick Then
			Exit Sub
		End If

		'we were finding calculations for the cell or column
		'include number cruncher

		mendelm.Visible = upd_mode

		mencellsum.Visible = True

		Exit Sub


	End Sub

	''' <summary>
	''' Every column is made visible and the hidden list is emptied, so ColumnShowLast has nothing
	''' left to undo; the SQL is then rebuilt to include those columns.
	''' </summary>
	Private Sub ColumnShowAll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menundoha2.Click, ConColHUndoAll.Click, menunhideall.Click
		On Error GoTo hide_undo
		Dim c As Xceed.Grid.Column
		For Each c In xgData.Columns
			c.Visible = True
		Next c
		hidden_cols.Clear()


		ToolStripStatusLabel1.Text = "All hidden columns have been re-displayed"

		'regenerate sql
		ColVisibleChanged()

		Exit Sub
hide_undo:
		err_msg_simple("hide_undo", Err.Description, "")
	End Sub
	Private Sub ColumnShowLast(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menundoh2.Click, ConColHUndoLast.Click, menunhideL.Click
		On Error GoTo hide_undo

		Dim c_undo As Xceed.Grid.Column
		' hidden_cols is read 1-based, with position Count as the last entry: with three hidden
		' columns, item 3 identifies the column to show again and Remove(3) drops it.
		If hidden_cols.Count < 1 Then Exit Sub
		c_undo = xgData.Columns.Item(hidden_cols.Item(hidden_cols.Count))

		If c_undo Is Nothing Then Exit Sub

		c_undo.Visible = True
		ToolStripStatusLabel1.Text = "Column " & c_undo.Title & " has been re-displayed"

		'remove from list of hidden columns
		hidden_cols.Remove(hidden_cols.Count)

		'regenerate the sql with new column
		ColVisibleChanged()

		Exit Sub
hide_undo:
		err_msg_simple("hide_undo", Err.Description, "")
	End Sub

	''' <summary>
	''' Hides the current column, then rebuilds the SQL without it.
	''' </summary>
	Private Sub ColumnHide(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhidecol.Click, ConColH.Click

		HideColumn(xgData.CurrentColumn, True)
		ColVisibleChanged()

	End Sub

	Private Sub InsertionRow1_EditBegun(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertionRow1.EditBegun
		Dim editingrow As insertionrow = TryCast(sender, insertionrow)

		' rowinsert is True right after a successful insert; only when it is False are the idle
		' values from a cancelled attempt copied back, so the user continues where they left off.
		If rowinsert = False Then

			For Each cell1 As InsertionCell In editingrow.Cells

				If Not cell1.IdleValue Is Nothing Then CType(cell1, Cell).Value = cell1.IdleValue

				' Columns that getautoval_xg flags by index show "(auto)" while empty.
				If getautoval_xg(cell1.ParentColumn.Index) Then
					'preset value needs merge in some way
					cell1.NullText = "(auto)"
				End If
			Next cell1

		End If


		ToolStripStatusLabel1.Text = "Hit Enter to insert the row or F12 to cancel"

		meneby.Enabled = True
	End Sub

	Private Sub InsertionRow1_EditCanceled(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertionRow1.EditCanceled

		Try
			' If nothing was typed, there is nothing to keep or clear.
			If values.Count = 0 Then Exit Sub

			Dim editingrow2 As InsertionRow = TryCast(sender, InsertionRow)


			Dim value As Object = Nothing


			' After a successful insert the flag is cleared here and the leftover values are
			' discarded instead of kept.
			If rowinsert Then
				rowinsert = False
				values.Clear()
				Exit Sub
			End If

			' Each typed value becomes the cell's idle value, which EditBegun copies back on the
			' next edit.
			If Not editingrow2 Is Nothing Then
				For Each key As String In values.Keys
					If values.TryGetValue(key, value) Then
						CType(editingrow2.Cells.Item(key), Xceed.Grid.InsertionCell).IdleValue = value
					End If
				Next
			End If
			InsertionRow1 = editingrow2
			InsertionRow1.EndEdit()

			values.Clear()



			ToolStripStatusLabel1.Text = "Row insertion cancelled"
		Catch ex As Exception
			err_msg_simple("dbadata > InsertionRow1_EditCanceled: ", ex.Message, "")
		End Try

	End Sub

	Private Sub InsertionRow1_EndingEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles InsertionRow1.EndingEdit
        On Error GoTo err_
        Dim b As Short


        If CloseForm = True Then Exit Sub

        'insert row or adjust data

        Dim ir As InsertionRow
        ir = TryCast(sender, InsertionRow)

        Dim change As Short = 0
        Dim sqlchange As String = ""
        Dim ic As InsertionCell
        Dim error_details As String
        error_details = ""

        ' gen_changes_xg builds the insert SQL from the insertion row, and apply_changes returns 0
        ' on success; any other value counts as a failure.
        sqlchange = gen_changes_xg(Nothing, "insert", error_details)
        b = apply_changes(sqlchange, "insert", opt.edit_prompt_insert.value, False, error_details, False)

        If b = 0 Then
            'row added OK
            RowAdded = True
            ' Setting rowinsert makes the next EditBegun start with empty cells instead of
            ' restoring idle values.
            rowinsert = True
            values.Clear()
            If Not ir Is Nothing Then
                For Each ic In ir.Cells
                    ic.IdleValue = Nothing
                Next
            End If

            ToolStripStatusLabel1.Text = "Row inserted OK"
        Else
            'error inserting row
            RowAdded = False
            rowinsert = False

            ' On failure the edit is cancelled and the grid is not restyled; values still holds
            ' what was typed.
            If Not ir Is Nothing Then ir.CancelEdit()
            Exit Sub
        End If

        'need to line up sql and dataset yet still have same number
        has_pending_changes = False
        set_buttons()
        ' applyingLayout stays True while the text row is removed, the style is reapplied and the
        ' text row is restored, so the handlers above ignore the events this causes.
        applyingLayout = True
        Dim hasText As Boolean = False
        ModGrid.GridRemoveTextRow(xgData, True, m_textrow, hasText)
        ModGrid.GridApplyStyle(xgData, "", "AQT1")
        If hasText Then
            ModGrid.SetTextRow(xgData, Nothing, m_textrow, True)
        End If
        set_pk_cols_xg()

        applyingLayout = False
        Exit Sub

err_:
        err_msg_simple("menapply_Click", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Writes the new value both into the insertion row's cell and into values under the field
    ''' name, so a second edit of the same field replaces the earlier entry.
    ''' </summary>
    Private Sub insertionCell_LeavingEdit(ByVal sender As Object, ByVal e As Xceed.Grid.LeavingEditEventArgs)

        Try
            If dbadata_refresh = True Then Exit Sub


            Dim isender As InsertionCell = TryCast(sender, InsertionCell)

            If Not isender Is Nothing Then
                InsertionRow1.Cells(isender.FieldName).Value = e.NewValue
                values(isender.FieldName) = e.NewValue

            End If

        Catch ex As Exception
            err_msg_simple("dbadata > insertionCell_LeavingEdit: ", ex.Message, "")
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Leaves the grid untouched when groupcals is Nothing; otherwise it rebuilds the footers of
    ''' the top-level groups, recurses into subgroups, and finally reapplies the grid style.
    ''' </summary>
    Sub ApplyGroupCalc()

        'applies the group calcs to the footer of the grid
        Dim stmp As String
        Dim style As String
        Dim g As Group

        Dim s0 As Int32


        Try
            If groupcals Is Nothing Then Exit Sub

            If groupcalsTxtRow = False Then
                'use new method
                If xgData.Groups.Count > 0 Then
                    ' Subgroups are handled first, then this group's footer is replaced by one
                    ' summary row.
                    For Each g In xgData.Groups
                        GroupRecursiveSummary(g)
                        g.FooterRows.Clear()

                        'summary row
                        Dim sr As New SummaryRow
                        sr.CanBeCurrent = False
                        g.FooterRows.Add(sr)


                        'initial summary row
                        sr.BackColor = Color.LightGray
                        sr.ForeColor = Color.Black
                        ' groupcals is 1-based, and each GroupCalc names a column and a statistic;
                        ' the new SummaryCell is replaced by that column's existing cell in the
                        ' row, which receives the statistic.
                        For s0 = 1 To groupcals.Count
                            Dim summcell As New SummaryCell
                            summcell = sr.Cells(CType(groupcals.Item(s0), GroupCalc).colname)

                            summcell.StatFunction = CType(groupcals.Item(s0), GroupCalc).statistic
                            sr.Visible = True
                            sr.VisibleWhenCollapsed = groupcalsShowWhenCollapsed
                        Next

                    Next
                End If
            Else
                'use original group cals
                Dim vis_footer As Xceed.Grid.TextRow = Nothing
                If xgData.Groups.Count > 0 Then

                    ' In text mode the hidden summary row computes the values, and the text row
                    ' displays them through the groupcalsText template.
                    For Each g In xgData.Groups
                        GroupRecursiveTextrow(g)

                        g.FooterRows.Clear()
                        Dim summroww As New SummaryRow
                        g.FooterRows.Add(summroww)


                        Dim txt As New Xceed.Grid.TextRow
                        txt.CanBeCurrent = False
                        g.FooterRows.Add(txt)

                        Dim j As Int16
                        ' Checks the footer rows by type, so vis_footer ends up as the text row
                        ' just added.
                        For j = 0 To g.FooterRows.Count - 1

                            If TypeOf (g.FooterRows.Item(j)) Is Xceed.Grid.TextRow Then
                                vis_footer = g.FooterRows.Item(j)
                                vis_footer.Visible = True
                                vis_footer.VisibleWhenCollapsed = groupcalsShowWhenCollapsed
                            End If
                            If TypeOf (g.FooterRows.Item(j)) Is Xceed.Grid.SummaryRow Then
                                Dim sr As SummaryRow
                                sr = g.FooterRows.Item(j)
                                sr.Visible = False
                                sr.VisibleWhenCollapsed = groupcalsShowWhenCollapsed
                            End If


                        Next


                        'initial summary row
                        stmp = groupcalsText

                        Dim sc As SummaryCell
                        Dim ncals As Int32
                        ' stmp restarts from the template for each group, and every "GroupCalc(n)"
                        ' placeholder is replaced by the formatted value of the nth calculation.
                        For ncals = 1 To groupcals.Count
                            sc = New SummaryCell
                            sc.BackColor = Color.LightGray
                            sc.ForeColor = Color.Black

                            sc = summroww.Cells(CType(groupcals.Item(ncals), GroupCalc).colname)
                            sc.StatFunction = CType(groupcals.Item(ncals), GroupCalc).statistic

                            Dim strrep As String


                            Dim calcvalue As String
                            ' A "c" specifier gives "$" plus the value rounded to two places, so
                            ' 3.14159 becomes $3.14; "p" always gives "NA %"; a specifier
                            ' containing "##" reformats numeric text, so "#,##0.00" turns 1234.5
                            ' into 1,234.50 in a culture using comma grouping.
                            If sc.FormatSpecifier = "c" Then
                                calcvalue = "$" & Decimal.Round(CDec(sc.Value), 2).ToString
                            ElseIf sc.FormatSpecifier = "p" Then
                                calcvalue = "NA %"
                            Else
                                If sc.Value Is Nothing Then
                                    calcvalue = ""
                                Else
                                    calcvalue = sc.Value.ToString

                                    If sc.FormatSpecifier.Contains("##") Then
                                        If IsNumeric(calcvalue) Then
                                            calcvalue = CDec(calcvalue).ToString(sc.FormatSpecifier)
                                        End If
                                    End If

                                End If
                            End If
                            ' Replacing "GroupCalc(1)" leaves "GroupCalc(10)" intact, because the
                            ' closing bracket must follow the digit directly.
                            strrep = "GroupCalc(" & ncals.ToString & ")"
                            stmp = stmp.Replace(strrep, calcvalue)

                        Next ncals
                        If Not vis_footer Is Nothing Then
                            vis_footer.WordWrap = True
                            vis_footer.Text = stmp
                        End If

                    Next

                End If
            End If

            ' Uses the form's stylesheet if it has one, otherwise the default stylesheet set in
            ' the options for this database.
            If stylesheet Is Nothing Or stylesheet = "" Then
                style = opt.stylesheet_name.Item(db)
            Else
                style = stylesheet
            End If
            ModGrid.GridApplyStyle(xgData, style, "AQT1")
 
        Catch ex As Exception
            MsgBox("Dbadata > ApplyGroupCalc - Error applying totals: " & Err.Description)

        End Try

        Exit Sub

    End Sub
    ''' <summary>
    ''' Descends into subgroups before building this group's footer, and sets VisibleWhenCollapsed
    ''' to True instead of following groupcalsShowWhenCollapsed.
    ''' </summary>
    Private Sub GroupRecursiveSummary(ByVal g As Group)

        Try


            Dim sgrp As Group

            If g.Groups.Count > 0 Then
                For Each sgrp In g.Groups
                    GroupRecursiveSummary(sgrp)

                    ' The footer is cleared before each add, so after the loop it holds a single
                    ' summary row.
                    g.FooterRows.Clear()

                    'summary row
                    Dim sr As New SummaryRow
                    sr.CanBeCurrent = False
                    g.FooterRows.Add(sr)


                    'initial summary row
                    sr.BackColor = Color.LightGray
                    sr.ForeColor = Color.Black
                    Dim k As Int32
                    For k = 1 To groupcals.Count
                        Dim summcell As New SummaryCell
                        summcell = sr.Cells(CType(groupcals.Item(k), GroupCalc).colname)

                        summcell.StatFunction = CType(groupcals.Item(k), GroupCalc).statistic
                        sr.Visible = True
                        sr.VisibleWhenCollapsed = True
                    Next
                Next


            Else
                ' A group without subgroups gets one summary row, with one statistic for each
                ' GroupCalc.
                g.FooterRows.Clear()

                'summary row
                Dim sr As New SummaryRow
                sr.CanBeCurrent = False
                g.FooterRows.Add(sr)


                'initial summary row
                sr.BackColor = Color.LightGray
                sr.ForeColor = Color.Black
                Dim k As Int32
                For k = 1 To groupcals.Count
                    Dim summcell As New SummaryCell
                    summcell = sr.Cells(CType(groupcals.Item(k), GroupCalc).colname)
                    summcell.StatFunction = CType(groupcals.Item(k), GroupCalc).statistic
                    sr.Visible = True
                    sr.VisibleWhenCollapsed = True
                Next

            End If
        Catch ex As Exception
            ' A failure in any group shows a message box and stops the rest of this recursion
            ' branch.
            MsgBox("Dbadata > GroupRecursiveSummary - Error applying totals: " & Err.Description)
        End Try

    End Sub

End Class
