' Manages the query builder form's column list, WHERE list and options tree. Changing a column
' expression or a condition rebuilds the matching grid, and WHERE edits also regenerate the
' condition text with QB.GenWhereText. Each of these edits, and each column move, finishes with
' gensql(db) to rebuild the SQL. A column move swaps ColOrder between the current row and the
' neighbour row returned by xg_MoveRow, then refreshes the up and down buttons.
Option Strict Off
Option Explicit On
Partial Friend Class dbagui
	Inherits System.Windows.Forms.Form

	Public WithEvents comexpqb As System.Windows.Forms.Button
	Public WithEvents comexpedqb As System.Windows.Forms.Button
	Public WithEvents menunion As System.Windows.Forms.ToolStripMenuItem

	Private WithEvents xgtabs_drt As Xceed.Grid.DataRow
	Private WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow

	Private WithEvents xgjoin_drt As Xceed.Grid.DataRow
	Private WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow

	Private WithEvents xgcols_drt As Xceed.Grid.DataRow
	Private WithEvents ColumnManagerRow3 As Xceed.Grid.ColumnManagerRow

	Private WithEvents xgwhere_drt As Xceed.Grid.DataRow
	Private WithEvents xgw_cmr As Xceed.Grid.ColumnManagerRow

	Public Sub build_options_tv()
		
		On Error Resume Next
		
		Dim treenode2 As System.Windows.Forms.TreeNode
		
		Dim treenode1 As System.Windows.Forms.TreeNode
		
		' "Line Breaks" is selected first, but treenode2 ends up holding the last child, "Other",
		' so EnsureVisible scrolls down to it.
		treenode1 = tvopt.Nodes.Add("opt", "Options")
		treenode2 = treenode1.Nodes.Add("brk", "Line Breaks")
		tvopt.SelectedNode = treenode2
		treenode2 = treenode1.Nodes.Add("case", "Case")
		treenode2 = treenode1.Nodes.Add("type", "Statement Type")
		treenode2 = treenode1.Nodes.Add("join", "Join Syntax")
		treenode2 = treenode1.Nodes.Add("tabid", "Table Id")
		treenode2 = treenode1.Nodes.Add("group", "Column References")
		treenode2 = treenode1.Nodes.Add("comm", "Comments and Commands")
		treenode2 = treenode1.Nodes.Add("other", "Other")
		treenode1.Expand()
		treenode2.EnsureVisible()
		
	End Sub
	Public Sub change_colexpression()
		
		build_colgrid()
		set_tabcols_sel()
		gensql(db)
		
	End Sub
	Public Sub add_where()
		
		build_wherelist()
		' Selects the last data row so the condition just added becomes current and is scrolled
		' into view.
		xgwhere.CurrentRow = xgwhere.DataRows.Item(xgwhere.DataRows.Count - 1)
		xgwhere.CurrentRow.BringIntoView()
		' The WHERE text depends on the number checkbox and on whether the second having option is
		' checked.
		txtwhere.Text = QB.GenWhereText(db, chkwnum.CheckState = System.Windows.Forms.CheckState.Checked, 0, "", opthaving.Item(1).Checked)
		gensql(db)
		
	End Sub
	Public Sub change_where()
		
		build_wherelist()
		txtwhere.Text = QB.GenWhereText(db, chkwnum.CheckState = System.Windows.Forms.CheckState.Checked, 0, "", opthaving.Item(1).Checked)
		gensql(db)
		
	End Sub
	Public Function check_file_save() As Boolean
		
		On Error GoTo err_handler
		
		'Does the user want to save the current file?
		
		Dim cSql As String
		
		' The function returns True only when the user cancels, which tells the caller to stop; in
		' every other case it returns False.
		check_file_save = False
		
		If sql_modified And queryname <> "" Then
			Dim iVal As Short
			iVal = MsgBox("Do you want to save your changes to query " & get_short_queryname(queryname) & "?", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question)
			If iVal = MsgBoxResult.Cancel Then
				check_file_save = True
			ElseIf iVal = MsgBoxResult.Yes Then
				' The saved text carries the get_tabpos() prefix, but query_sql keeps only the
				' editor text, and sql_modified is cleared only after a successful save.
				cSql = get_tabpos() & txtsql.Text
				If query_save(queryname, querytime, cSql, True, False, True, False) Then
					query_sql = txtsql.Text
					sql_modified = False
				End If
			End If
		End If
		
		Exit Function
		
err_handler: 
		
		Call err_msg_simple("check_file_save", Err.Description, "")
		
	End Function
	Private Sub col_move(ByVal moveup As Boolean)
		
		On Error GoTo err_handler
		
		Dim y As Xceed.Grid.DataRow
		Dim q As QCol
		Dim r As QCol
		Dim temp As Short
		
		If xgcols.CurrentRow Is Nothing Then
			Exit Sub
		End If
		
		' xg_MoveRow passes the swapped neighbour back in y; when there is no neighbour, y stays
		' Nothing and nothing else changes.
		xg_MoveRow(xgcols, moveup, "Seq", y)
		
		If y Is Nothing Then
			Exit Sub
		End If
		
		q = xgcols.CurrentRow.Tag
		r = y.Tag
		' The two column orders are swapped, for example 2 and 3 become 3 and 2.
		temp = q.ColOrder
		q.ColOrder = r.ColOrder
		r.ColOrder = temp
		col_set_updown()
		gensql(db)
		
		Exit Sub
		
err_handler: 
		
		Call err_msg_simple("col_move", Err.Description, "")
		
	End Sub
	Sub col_set_updown()
		Dim xseq As Short
		
		On Error Resume Next
		
		If xgcols.DataRows.Count = 0 Or xgcols.CurrentRow Is Nothing Or Not TypeOf xgcols.CurrentRow Is Xceed.Grid.DataRow Then
			comcolup.Enabled = False
			comcoldown.Enabled = False
		Else
			' The index comes from the sorted order. With 3 rows, index 0 disables Up, and index 2
			' disables Down.
			xseq = xgcols.GetSortedDataRows(False).IndexOf(xgcols.CurrentRow)
			comcolup.Enabled = xseq > 0
			comcoldown.Enabled = xseq < xgcols.DataRows.Count - 1
		End If
		
	End Sub
	Private Sub where_move(ByVal moveup As Boolean)
		
		On Error GoTo err_handler
		
		'I'm so frustrated with the built in linklist methods for moving forwards/backwards within
		'a list that I'm making my own...I give up!
		
		Call where_move_old(moveup)
		
		Exit Sub
		
err_handler: 
		
		Call err_msg_simple("where_move", Err.Description, "")
		
	End Sub
End Class
