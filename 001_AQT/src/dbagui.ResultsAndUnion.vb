' Handlers on the dbagui query window for the result grids, the query builder options, expression
' subqueries and UNION parts. Most grid commands work on current_xg, whose Tag holds an
' aqtsqlgridinfo with the SQL, database name and query details that produced it, so a refresh or
' revert replays that query. Each option checkbox or text box writes one setting into Qopt or QB
' and then calls gensql(db) to rebuild the SQL. An expression table is edited in a second dbagui
' window: this form opens it with parent_window and parent_QTab set, and that window reports its
' SQL back through child_sql_changed. A UNION query is kept as parts in QBall, with the 1-based
' QBAll_current selecting the part loaded into sql before setgui(0) redraws.
Imports System.IO
Imports aqtdbinterface
Imports System.Runtime.InteropServices
Imports Syncfusion.Windows.Shared
Imports Xceed.Grid

Partial Friend Class dbagui
	Inherits System.Windows.Forms.Form

		'****** SQL Options ********

    Private Sub xg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error GoTo PROC_ERR

        ' colClick is True only between ColumnManagerRow1_MouseDown and MouseUp, so a double click
        ' on the column header row does not open the value viewer.
        If colClick Then Exit Sub

        Dim Cel As Xceed.Grid.Cell = current_xg.CurrentCell
        If current_xg.DataRows.Count < 1 Then Exit Sub
        If Cel Is Nothing Then Exit Sub
        ' Only real data rows are shown, so group headers and other row types are ignored.
        If TypeOf (current_xg.CurrentRow) Is Xceed.Grid.DataRow Then
            Dim msg As String
            ' A null cell shows the grid's NullText rather than an empty box, so the viewer
            ' matches what the grid displays.
            If IsNothing(Cel.Value) Then
                msg = Cel.NullText
            Else
                msg = Cel.Value.ToString
            End If
            msg_box(msg, Me, "", True, True, False, True, current_xg, False, Nothing, False, 0, False, False, "", False)
        End If
        Exit Sub
PROC_ERR:
        err_msg_simple("dbasql_new > xg_MouseDoubleClick: ", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Paired with the MouseUp handler below to flag a mouse press on the column header row for
    ''' xg_MouseDoubleClick.
    ''' </summary>
    Private Sub ColumnManagerRow1_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        colClick = True
    End Sub
    Private Sub ColumnManagerRow1_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        colClick = False
    End Sub

	''' <summary>
	''' Puts back the full SQL stored with the current result grid and rebuilds the builder from it
	''' through setgui(0).
	''' </summary>
	Private Sub menrevert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menrevert.Click
        Dim info As aqtsqlgridinfo = DirectCast((current_xg.Tag), aqtsqlgridinfo)
		sql = info.FullSQL
		setgui(0)
	End Sub
	
	Private Sub chkAS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAS.CheckedChanged
		On Error GoTo PROC_ERR
		' With no Qopt yet there is nothing to update, so the change is ignored.
		If Qopt Is Nothing Then Exit Sub
		Qopt.useAS = chkAS.Checked
		gensql(db)
		Exit Sub
PROC_ERR:
		err_msg_simple("chkAS", Err.Description, "")
	End Sub
	
	''' <summary>
	''' Reruns the query that filled the current grid, taken from the grid's Tag rather than from
	''' the editor text, so editing the SQL box does not change what refresh shows.
	''' </summary>
	Private Sub RefreshGrid()
		'Don't allow refresh if the grid is gone

		Try
            If current_xg Is Nothing Or Not DisplayQueryResultsOnThisWindow Then Exit Sub
            Dim tf_sql_length_is_ok As Boolean
            tf_sql_length_is_ok = False

            Dim info As aqtsqlgridinfo = DirectCast((current_xg.Tag), aqtsqlgridinfo)

            Dim local_db As AQTDatabase
            ' The connection is looked up again by name, because the database may have been
            ' disconnected after the grid was filled.
            local_db = get_db(info.grid_dbname)
            If local_db Is Nothing Then
                MsgBox("You are no longer connected to " + info.grid_dbname)
                Exit Sub
            End If
            ' Unlike the menu runs, which pass Nothing, this passes current_xg so the run is tied
            ' to the existing grid.
            RunQuery(info.FullSQL, local_db, "S", _
                 info.grid_queryname, info.grid_querytime, current_xg)

            ' The totals option is reapplied after the rerun so the grid keeps its totals.
            If mentotals.Checked Then grid_show_totals(current_xg, True)


        Catch ex As Exception
            err_msg_simple("dbasql.menref", ex.Message, "")
        End Try
    End Sub

	Private Sub menexport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menexport.Click
		' Export runs the editor text against the form's database in mode "FP"; mensynt below
		' differs only in passing mode "X".
		RunQuery(txtsql.Text, db, "FP", queryname, querytime, Nothing)
	End Sub
	
	Private Sub mensynt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensynt.Click
		RunQuery(txtsql.Text, db, "X", queryname, querytime, Nothing)
	End Sub
	
	Private Sub menref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrefG.Click, menref.Click
		RefreshGrid()
	End Sub
	
	Private Sub menruna_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menruna.Click
	End Sub

	''' <summary>
	''' Each drop-down item built by load_databases carries its AQTDatabase in Tag, so the editor
	''' SQL runs against that connection instead of the form's db.
	''' </summary>
	Private Sub menruna_DropDownItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menruna.DropDownItemClicked

		Dim d As AQTDatabase
        Dim i As System.Windows.Forms.ToolStripItem
        i = eventArgs.ClickedItem
        If TypeOf i.Tag Is AQTDatabase Then
            d = DirectCast(i.Tag, AQTDatabase)
            RunQuery(txtsql.Text, d, "S", queryname, querytime, Nothing)
        End If
    End Sub

    Private Sub menruna_DropDownOpening(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menruna.DropDownOpening

        ' The list is rebuilt each time the menu opens so it shows the connections open at that
        ' moment.
        load_databases()

    End Sub
    Public Sub load_databases()

        Dim d As AQTDatabase
        Dim i As System.Windows.Forms.ToolStripItem


        Try

            ' Clearing first stops repeated openings from adding duplicate entries; any error is
            ' swallowed, which can leave a partly filled list.
            menruna.DropDownItems.Clear()
            For Each d In Databases.Databases
                i = menruna.DropDownItems.Add(d.Name)
                i.Tag = d
                i = Nothing
            Next

        Catch ex As Exception

        End Try

    End Sub

	Public Sub num_tables_message()
		' Uses format_word for counts other than one, including zero, and a fixed singular
		' sentence for exactly one table.
		If QB.QTabs.Count <> 1 Then
			statmsg.Text = "There are " & format_word("table", QB.QTabs.Count, False) & " in the query"
		Else
			statmsg.Text = "There is 1 table in the query"
		End If
	End Sub

	Public Function set_table_name_for_expressions(ByVal sql As String) As String
		'Make table names shorter if expression is long
		Dim temp As String
		' Long expressions are cut for display: a 45-character expression is passed through
		' clean_text with a limit of 200, then its first 30 characters become "(...30 chars...)"
		' followed by "...)", while a 20-character one is just wrapped in brackets.
		If Len(sql) > 30 Then
			temp = clean_text(sql, 200)
			set_table_name_for_expressions = "(" & Strings.Left(temp, 30) & "...)"
		Else
			set_table_name_for_expressions = "(" & sql & ")"
		End If
	End Function
	
	Private Sub menshortcut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menshortcut.Click
		Try
			'Shortcut Keys
			Dim ShortcutKeysDialog As New dbaShortcutKeys
			ShortcutKeysDialog.menuname = windowname
			' The dialog is handed the main menu items of the MDI parent; if the parent is not a
			' dbamdi the cast fails and the error is reported.
			ShortcutKeysDialog.tsCol = DirectCast(MdiParent, dbamdi).MainMenu1.Items
			ShortcutKeysDialog.ShowDialog(MdiParent)
		Catch ex As Exception
			err_msg_simple("dbasql > menshortcut_Click: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub txtcomm_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtcomm.Leave
		' Start comments are rebuilt from the comment box for the current database and stored in
		' QB so gensql includes them.
		QB.Comments = get_start_comments(db, txtcomm.Text)
		gensql(db)
	End Sub
	
	Private Sub btngo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btngo.Click
		' Reuses the Leave handler so comments can be applied without moving focus away from the
		' box.
		txtcomm_Leave(Nothing, Nothing)
		flash_caption(Me.btngo)
	End Sub
	
	Private Sub comexpqb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexpqb.Click
		EditSQLInQueryBuilder(Nothing)
	End Sub
	
	''' <summary>
	''' Called by a child window editing an expression so this window can take the new SQL. Empty
	''' SQL is ignored. With no table yet, a new expression table wrapped in brackets is added,
	''' shown and listed, and because the argument is ByRef the caller receives it. Otherwise the
	''' existing table gets the new expression, rebuilds its columns, is renamed in xgtabs and has
	''' its form reloaded.
	''' </summary>
	Public Sub child_sql_changed(ByVal sql As String, ByRef expression_newtab As QTab, ByVal QBWindow As dbagui)
        'called by form being edited to tell its parent form about its value
        'used when editing expressions in QB
        Try

            If sql = "" Then Exit Sub

            If expression_newtab Is Nothing Then
                ' The caller gets back the new QTab through ByRef, so later edits from the same
                ' child update this table instead of adding another.
                expression_newtab = QB.AddTable(db, "(" + sql + ")", True)
                newtab(expression_newtab, db, 0, False)
                opt_chgtabs = True
                build_tablist()
            Else
                'Change the name and stuff
                expression_newtab.Expression = remove_comments_from_start_of_sql(sql)

                ' Columns are rebuilt because the new expression may select different columns.
                expression_newtab.RedoCols()
                'reload the name
                Dim r As Xceed.Grid.DataRow
                For Each r In xgtabs.DataRows
                    ' The xgtabs row is found by the QTab object kept in its Tag, not by name,
                    ' since the name itself is what changes.
                    If Object.Equals(r.Tag, expression_newtab) Then
                        r.Cells(0).Value = expression_newtab.TabName
                        Exit For
                    End If
                Next

                'this is a form getitng edited
                Dim cur_guitab As dbaguitab
                cur_guitab = expression_newtab.guitab
                If cur_guitab IsNot Nothing Then
                    cur_guitab.set_info(Me, expression_newtab)
                    cur_guitab.set_tabname(expression_newtab.formatted_name(), expression_newtab.tabname_quoted, expression_newtab.Correl)
                    cur_guitab.loadform()
                End If

            End If
            ' Linking the table to the editing window lets comexpedqb_Click bring that window
            ' forward instead of opening a second one.
            expression_newtab.QBWindow = QBWindow
            gensql(db)

        Catch ex As Exception
            err_msg_simple("child_sql_changed", ex, "")
        End Try
    End Sub

    Public Sub init()
        ' Clears any earlier parent link before a reused form is set up as a child editor.
        parent_window = Nothing
    End Sub
    Private Sub comexpedqb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexpedqb.Click
        'check if there is a sel tabs row selected


        Try
            If xgtabs.CurrentRow Is Nothing Then Exit Sub

            Dim t As QTab = DirectCast((xgtabs.CurrentRow.Tag), QTab)
            If t Is Nothing Then Exit Sub
            ' Only expression tables can be edited as SQL; plain tables are ignored.
            If Not t.IsExpression Then Exit Sub

            ' If a live window already edits this expression it is only focused; a disposed window
            ' is replaced by a new one.
            If Not t.QBWindow Is Nothing Then
                If Not t.QBWindow.IsDisposed Then
                    t.QBWindow.Focus()
                    Exit Sub
                End If
            End If

            EditSQLInQueryBuilder(t)


        Catch ex As Exception
            err_msg_simple("comexpedqb_Click", ex, "")
        End Try

    End Sub
    ''' <summary>
    ''' Opens another dbagui in query builder mode for a subquery. Nothing starts an empty
    ''' expression, and the child later adds it through child_sql_changed. parent_window and
    ''' parent_QTab tell the child where to send its SQL. setgui(0) runs before Show so the form
    ''' opens already filled.
    ''' </summary>
    Private Sub EditSQLInQueryBuilder(ByVal Expression_QTab As QTab)
        Dim DBAGUI_form As dbagui
        Try
            DBAGUI_form = My.Forms.dbamdi.getguiform(True, True)
            DBAGUI_form.init()
            DBAGUI_form.db = db
            DBAGUI_form.queryname = ""
            DBAGUI_form.querytime = ""
            DBAGUI_form.query_read_only = False
            DBAGUI_form.dbname = db.Name
            DBAGUI_form.dbasql_form = Nothing
            DBAGUI_form.parent_window = Me
            DBAGUI_form.parent_QTab = Expression_QTab
            If Expression_QTab Is Nothing Then
                DBAGUI_form.sql = ""
            Else
                DBAGUI_form.sql = Expression_QTab.Expression
            End If
            DBAGUI_form.query_source = "QB"
            DBAGUI_form.viewowner = ""
            DBAGUI_form.setgui(0)
            DBAGUI_form.Show()
            DBAGUI_form.Activate()

        Catch ex As Exception
            err_msg_simple("EdSQLinQB", ex.Message, "")
        End Try
    End Sub

	Private Sub mentotals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentotals.Click
        Try
            ' The check mark is toggled by hand, then the grid is set to match it.
            mentotals.Checked = Not (mentotals.Checked)
            grid_show_totals(current_xg, mentotals.Checked)
        Catch ex As Exception
        End Try
    End Sub

	Private Sub menrename_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrename.Click

		Try

			If tc.SelectedTab Is Nothing Then Exit Sub
			'1st get the tab name
			Dim tp As System.Windows.Forms.TabPage
			tp = tc.SelectedTab

			' The trimmed tab text is placed in the shared dbarename_file before the modal dialog
			' and read back afterwards as the new name.
			dbarename_file = remove_last_char(tp.Text, "x").Trim

            dbarename.Text = "Rename Tab"
            dbarename.ShowDialog()
            tc.SelectedTab.Text = set_tabcontrol_button_name(dbarename_file)

		Catch ex As Exception
            err_msg_simple("dbagui > RenameTab: ", ex.Message, "")
		End Try
		
	End Sub
	
	Private Sub chkQualCol_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkQualCol.CheckedChanged
		On Error GoTo PROC_ERR
		If Qopt Is Nothing Then Exit Sub
		Qopt.QualCol = chkQualCol.Checked
		gensql(db)
		Exit Sub
PROC_ERR:
        err_msg_simple("chkQualCol", Err.Description, "")
	End Sub
	
	Private Sub txtfetch_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfetch.TextChanged
		' Every keystroke updates the fetch text in QB and regenerates the SQL.
		QB.EndBit = txtfetch.Text
		gensql(db)
	End Sub
	
	Private Sub txttop_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtinitial.TextChanged
		' Same as the fetch box, for the text that goes into the select part.
		QB.SelBit = txtinitial.Text
		gensql(db)
	End Sub
	
	Private Sub menrownum_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrownum.Click
        Try
            If Not current_xg Is Nothing Then _
                current_xg.RowSelectorPane.Visible = Not current_xg.RowSelectorPane.Visible
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ConGrid_Opening(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles ConGrid.Opening
        Try
            If Not current_xg Is Nothing Then
                ' Check marks are synced to the grid's current state just before the menu appears,
                ' since the grid can change between openings.
                menrownum.Checked = current_xg.RowSelectorPane.Visible
                mengby.Checked = grid_get_groupby_box(current_xg).Visible
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tc_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tc.DrawItem


        TabControl_DrawButton(Me.tc, e)


    End Sub
    Private Sub tp_MouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tc.MouseMove


        TabControl_MouseMove(Me.tc, Me.ToolTip1)

    End Sub
    Private Sub tc_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tc.MouseLeave
        TabControl_ResetImages(Me.tc, Nothing)
        Me.ToolTip1.Hide(Me)
    End Sub

    Public Sub save_msg(ByVal fname As String, ByVal HasBeenUpLoadedToRepository As Boolean)

        ' This first message is always replaced by one of the branches below.
        statmsg.Text = "Note: query saved to " & fname
        If HasBeenUpLoadedToRepository Then
            statmsg.Text = "Note: query saved to DL file " & fname
        Else
            statmsg.Text = "Note: query saved to " & fname
        End If

    End Sub

    ''' <summary>
    ''' Splits the statement into its UNION parts and selects part 1. sql is set back to the whole
    ''' statement afterwards, so it holds the full text while QBAll_current points at the first
    ''' part.
    ''' </summary>
    Public Sub SetSQL(ByVal insql As String)
        sql = insql
        QBall = splitsql_union(insql)
        QBAll_current = 1
        SetOneSQL()

        sql = insql

        menunion.Visible = False

    End Sub
    Public Sub SetOneSQL()
        'set only the sql without populate the db window      
        If QBAll_current <= QBall.Count And QBAll_current > 0 Then
            sql = CType(QBall.Item(QBAll_current), aqtQBall).sql
        End If
    End Sub
    Private Sub menunnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menunnext.Click
        ' Stops at the last part; with 3 parts and QBAll_current at 3 nothing happens.
        If QBAll_current < QBall.Count Then
            QBAll_current = QBAll_current + 1
            SetOneSQL()
            setgui(0)
        End If

    End Sub

    Private Sub menunprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menunprev.Click
        If QBAll_current > 1 Then
            QBAll_current = QBAll_current - 1
            SetOneSQL()
            setgui(0)
        End If
    End Sub

    Private Sub menunrem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menunrem.Click
        Try
            QBall.Remove(QBAll_current)
            ' Removing the last part steps back one: with 3 parts and part 3 current, 2 parts
            ' remain and part 2 becomes current.
            If QBAll_current > QBall.Count Then QBAll_current = QBAll_current - 1
            SetOneSQL()
            setgui(0)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub menunadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menunadd.Click
        Dim aqtNewQB As New aqtQBall
        Try

            ' A new empty part is appended and made current, so the builder opens on it.
            QBall.Add(aqtNewQB)
            QBAll_current = QBall.Count
            SetOneSQL()
            setgui(0)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chktypes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chktypes.CheckedChanged
        ' Column 2 of the columns grid shows the types and column 3 the descriptions.
        xgcols.Columns.Item(2).Visible = chktypes.Checked
    End Sub
    Private Sub chkdesc_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdesc.CheckedChanged
        xgcols.Columns.Item(3).Visible = chkdesc.Checked
    End Sub

    Private Sub chksortcols_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksortcols.CheckedChanged
        lstcols.Sorted = chksortcols.Checked
        ' Turning sorting off does not restore the list order, so the list is reloaded through the
        ' table combo handler.
        If Not chksortcols.Checked Then cmbtabs_SelectedIndexChanged(Nothing, Nothing)
    End Sub
    ' These 2 methods subscribe and unsubscribe to the CheckedChanged event
    '   of the Xceed checkbox editor
    '   Needed if you want more control of the checkbox editor,
    '   like with WhereGrid
    Private Sub checkBox_activating(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        ' Subscribe to the CheckedChanged event for the xceed WinCheckBox
        Dim Checkbox As Xceed.Editors.WinCheckBox = CType(e.Control, Xceed.Editors.WinCheckBox)
        ' The handler is attached while the checkbox editor is active and detached in
        ' checkbox_Deactivating, so each activation adds only one subscription.
        AddHandler Checkbox.CheckedChanged, AddressOf checkBox_CheckedChanged
    End Sub
    Private Sub checkbox_Deactivating(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        Dim Checkbox As Xceed.Editors.WinCheckBox = CType(e.Control, Xceed.Editors.WinCheckBox)
        'Unsubscribe the handler
        RemoveHandler Checkbox.CheckedChanged, AddressOf checkBox_CheckedChanged
    End Sub
    ''' <summary>
    ''' A checked box marks the current WHERE condition as commented out and an unchecked one clears
    ''' it. Then the WHERE text and the full SQL are rebuilt.
    ''' </summary>
    Private Sub checkBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Chedcking or unchedcking
        Dim qw As QWhere
        Try
            'Find the row of the current cell
            qw = DirectCast(xgwhere.CurrentRow.Tag, QWhere)
            If TypeOf sender Is Xceed.Editors.WinCheckBox Then
                'Set commentout to "yes" is the box is checked,
                'otherwise just make sure the where clause displays properly in the txt box
                If CType(sender, Xceed.Editors.WinCheckBox).Checked Then qw.CommentedOut = True Else qw.CommentedOut = False
                ' The WHERE box is refreshed so it shows the condition's new commented state
                ' before the whole SQL is regenerated.
                txtwhere.Text = QB.GenWhereText(db, chkwnum.Checked, 0, "", False)
                gensql(db)
            End If
        Catch ex As Exception
            'Ignore any exception - an incorrect cast will throw an exception
            'no need to anything else
        End Try

    End Sub
    Private Sub mengby_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengby.Click
        Dim grow As Xceed.Grid.GroupByRow

        Try

            If Not current_xg Is Nothing Then
                grow = grid_get_groupby_box(current_xg)
                ' The group-by box is toggled only when the grid has one.
                If Not grow Is Nothing Then grow.Visible = Not (grow.Visible)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub mencleargrids_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencleargrids.Click
        Dim i As Int16
        Try
            ' Walks backward from the last tab down to the second, so removing a page does not
            ' shift the pages still to be visited and the first tab is always kept.
            For i = tc.TabPages.Count To 2 Step -1
                Dim tp As System.Windows.Forms.TabPage = tc.TabPages(i - 1)
                tc.TabPages.RemoveAt(i - 1)
                ' The removed page is disposed so the grid it holds is released.
                tp.Dispose()
            Next
        Catch ex As Exception
            'do nothing for now
        End Try

    End Sub
End Class
