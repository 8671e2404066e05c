' These are the SQL window form's event handlers for its menus, toolbars, editor, status bar and
' panel layout. Saving goes through mensave_Click, and any error there drops into mensaveas_Click.
' That routine picks a file through one of three dialogs, checks the extension and overwrite,
' saves, then makes the saved file the current query and rebuilds history. Toolbar, column-toolbar
' and context-menu clicks are routed to item_clicked or to existing menu handlers, and the editor
' context menu is rebuilt from the Edit menu and mapped back by item text. Editor events keep
' object_with_focus, the caption, undo/redo state and status column statcol4 current, and two
' routines fill the completion list with keywords or column names.
Imports System.Windows.Forms.Form
Imports xceed.grid
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Edit.Interfaces
Imports Syncfusion.Windows.Forms.Edit.Search
Imports Syncfusion.Windows.Forms.Edit.Enums
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class dbasql
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Saves straight to the current query file. It does nothing when there is no query name or the
	''' query is read-only. It stops with a warning when SameTime reports that the file no longer
	''' matches querytime, and calls ResetChanges only when sql_query_save reports success.
	''' </summary>
	Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
		On Error GoTo local_error
		If Len(queryname) = 0 Or query_read_only Then Exit Sub
		If Not SameTime(queryname, querytime) Then
			query_save_warning()
			Exit Sub
		End If
		If sql_query_save(queryname, ec.Text, True, True) Then
			ResetChanges()
		End If
		' From here on a failure to focus the editor is ignored, so it cannot reach the Save As
		' fallback below.
		On Error Resume Next
		ec.Focus()
		Exit Sub
		
' Any error in the time check or the save falls through to Save As, letting the user choose
' another file.
local_error: 
		mensaveas_Click(mensaveas, New System.EventArgs())
	End Sub
	''' <summary>
	''' Save As works on a snapshot of the editor text in savesql, starting from the current query
	''' name as the default file name.
	''' </summary>
	Private Sub mensaveas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensaveas.Click
		Dim olddir As String
		Dim fname As String
		On Error GoTo local_error
		savesql = ec.Text
		' Bare LF line ends become CRLF only when the text holds no CRLF at all; for example "a"
		' LF "b" becomes "a" CRLF "b". Text that already contains any CRLF is saved unchanged,
		' including mixed endings.
		If InStr(savesql, Chr(13) & Chr(10)) = 0 Then
			savesql = Replace(savesql, Chr(10), Chr(13) & Chr(10))
		End If
		dbasave_fname = queryname
		Dim filt As String
		filt = "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|DDL Files (*.ddl)|*.ddl|All Files (*.*)|*.*"
		' There are three ways to choose the file: the DL interface, the standard save dialog when
		' opt.dialog(db) is set, or the dbasave form, whose outcome is read from dbasave_ok.
		If opt.DLEnableInterface.value Then
			dbasave_fname = DLShowSaveDialog(filt, 1, False, "")
			If errmsg <> "" Then
				MsgBox(errmsg)
			End If
			If dbasave_fname = "" Then Exit Sub
		Else
			If opt.dialog(db) Then
				dlgSave.Filter = filt
				dlgSave.FileName = dbasave_fname
				dlgSave.FilterIndex = 1
				' The dialog's own overwrite prompt is off because the overwrite question is asked
				' below, after the extension check.
				dlgSave.OverwritePrompt = False
				If dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
					' dlgOpen's FileName is kept in step with the chosen save name.
					dlgOpen.FileName = dlgSave.FileName
					dbasave_fname = dlgOpen.FileName
				Else
					Exit Sub
				End If
			Else
				dbasave.smode = "S"
				dbasave.db = db
				dbasave.ShowDialog()
				If Not dbasave_ok Then
					statsql.Text = ""
					Exit Sub
				End If
			End If
		End If
		' Files that IsQryFile recognises are refused whichever dialog supplied the name.
		If IsQryFile(dbasave_fname) Then
			MsgBox("Cannot save a *.qry file")
			Exit Sub
		End If
		' Names that IsDLFile accepts skip the existence check and overwrite question; all other
		' existing files need a Yes.
		If Not IsDLFile(dbasave_fname) Then
			If fileexists(dbasave_fname, True) Then
				fname = file_fname(dbasave_fname)
				If MsgBox("Overwrite contents of " & fname & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					Exit Sub
				End If
			End If
		End If
		' History is recorded before the save, so the directory and name are stored even if
		' sql_query_save then fails.
		olddir = file_dir(dbasave_fname)
		set_save_history(olddir, dbasave_fname)
		' Only after a successful save does the window switch to the new file and rebuild the
		' query history menu.
		If sql_query_save(dbasave_fname, savesql, True, True) Then
			set_query(dbasave_fname, querytime)
			build_query_hist()
		End If
		On Error Resume Next
		ec.Focus()
		Exit Sub
		
' Errors in Save As end the command with a message.
local_error: 
		err_msg_simple("mensaveas_Click", Err.Description, "")
	End Sub
	''' <summary>
	''' Sets sql_syntax before calling do_sql in mode "S" on the editor text from GetSQLText_Net,
	''' then refreshes the mode with setmode.
	''' </summary>
	Private Sub mensynt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensynt.Click
		sql_syntax = True
		Me.do_sql(GetSQLText_Net(ec, get_sql_text_partial, 5, 0), "S", "", "", False, True, "", Nothing, Nothing)
		setmode()
	End Sub
	
	''' <summary>
	''' The table name travels in the menu item's Tag; senders that are not menu items are ignored.
	''' </summary>
	Private Sub ment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ment.Click
		If TypeOf eventSender Is System.Windows.Forms.ToolStripMenuItem Then
			Dim menu_tag As String = DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem).Tag
			change_table(menu_tag)
			Exit Sub
		End If
	End Sub
	''' <summary>
	''' Replaces the query builder's tables with the single named table, then rebuilds the table
	''' list and SQL. The status message appears only when slotno is positive, since it indexes
	''' tabinfo.
	''' </summary>
	Private Sub change_table(ByVal tname As String)
		If Not check_database() Then Exit Sub
		QB.QTabs.Clear()
		dbasql_tab = QB.AddTable(db, tname, True)
		set_table_list_one(dbasql_tab)
		new_table(dbasql_tab, "")
		reset_sql()
		If slotno > 0 Then statsql.Text = "SQL switched to table " & tabinfo(slotno).tname_quoted
	End Sub
	''' <summary>
	''' Passing 1 to VB6.ShowForm shows dbawin modally, owned by dbamdi, in "tile" mode for this
	''' form.
	''' </summary>
	Private Sub mentiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		dbawin.f = Me
		dbawin.Mode = "tile"
		VB6.ShowForm(dbawin, 1, dbamdi)
	End Sub
	Private Sub unused_menunformat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
	End Sub
	Private Sub menwin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menwin.Click
		' A regtype of "E" blocks this output with nonreg_msg.
		If regtype = "E" Then
			MsgBox(nonreg_msg)
			Exit Sub
		End If
		' The comma delimiter is set before do_sql runs in mode "W", so that run uses it.
		export_options.delim = "," ' WIN output in Excel uses commas
		Me.do_sql(GetSQLText_Net(ec, get_sql_text_partial, 5, 0), "W", "", "", False, True, "", Nothing, Nothing)
	End Sub
	Private Sub menwind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menwind.Click
		' The clicked item's position in the menwind array is used directly as the MdiLayout value
		' (0 cascade, 1 tile horizontal, 2 tile vertical, 3 arrange icons), so the menu order must
		' match.
		Dim Index As Short = menwind.GetIndex(DirectCast(eventSender, System.Windows.Forms.ToolStripMenuItem))
		dbamdi.LayoutMdi(Index)
	End Sub
	Private Sub menwrap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menwrap.Click
		' Toggle word wrap
		wrapmode = Not wrapmode
		' Options are flagged as changed only when the new state differs from the stored
		' optsql_wrapmode.
		If optsql_wrapmode <> wrapmode Then optsql_changed = True
		optsql_wrapmode = wrapmode
		menwrap.Checked = wrapmode
		ec.WordWrap = wrapmode
	End Sub
	
	Private Sub Picture1_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		resize_picture1()
	End Sub
	''' <summary>
	''' Lays out the four list panels side by side inside Picture1. Layout happens only when
	''' listboxpos is 0, and panel heights change only when more than 20 pixels remain. Because
	''' errors resume at the next line, one failing control does not stop the rest.
	''' </summary>
	Private Sub resize_picture1()
		Dim colwidth, hgt, htlist As Integer
		On Error GoTo local_error
		If loading_form Then Exit Sub
		hgt = Picture1.Height - Picture2.Height - 5
		If listboxpos = 0 Then
			If hgt > 20 Then
				pansql.Height = hgt
				pancol.Height = hgt
				panops.Height = hgt
				panvals.Height = hgt
				lsttab.Top = 0
				' The list height leaves room for the table list above and the buttons below, plus
				' 16 pixels of gaps.
				htlist = hgt - pictvals.Height - lsttab.Height - 16
				Dim toplist As Integer
				toplist = lsttab.Top + lsttab.Height + 3
				lstsql.Top = toplist
				lstcol.Top = toplist
				lstop.Top = toplist
				lstval.Top = toplist
				lstsql.Height = htlist
				lstcol.Height = htlist
				lstop.Height = htlist
				lstval.Height = htlist
				pictcols.Top = toplist + htlist + 5
				pictvals.Top = toplist + htlist + 5
				pictcols.Left = 5
			End If
			pansql.Width = 150
			panops.Width = 120
			' The two fixed panels take 270 pixels plus 20 of gaps, and the rest is split in two
			' and clamped to 10..350. For example, width 800 gives (800-270-20)/2 = 255, while
			' width 1500 gives 605, which is cut to 350.
			colwidth = (Picture1.Width - pansql.Width - panops.Width - 20) / 2
			If colwidth < 10 Then colwidth = 10
			If colwidth > 350 Then colwidth = 350
			pansql.Left = 5
			lstsql.Width = pansql.Width - 5
			pancol.Left = pansql.Left + pansql.Width + 5
			pancol.Width = colwidth
			lstcol.Width = colwidth - 5
			lsttab.Width = colwidth - 5
			panops.Left = pancol.Left + pancol.Width + 5
			lstop.Width = panops.Width - 5
			panvals.Left = panops.Left + panops.Width + 5
			' The values panel keeps its old width unless more than 10 pixels would remain for it.
			If Picture1.Width - panvals.Left - 10 > 10 Then
				panvals.Width = Picture1.Width - panvals.Left - 10
			End If
			lstval.Width = panvals.Width - 5
		End If
		Exit Sub
		
local_error: 
		Resume Next
	End Sub
	Private Sub ss_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ss.SelectedIndexChanged
		Static at As Short = CShort(ss.SelectedIndex)
		' On tab 1, a pending table-list change selects the first table once; the changed_tablist
		' flag is then cleared.
		If ss.SelectedIndex = 1 Then 'New tab (index=1) or Edit tab (index=2)
			If changed_tablist Then ' tab on tablist has changed
				If lsttab.Items.Count > 0 Then
					lsttab.SelectedIndex = 0
					ec.Focus()
				End If
				changed_tablist = False
			End If
		End If
		' Every tab change is recorded in optsql_tab and marks options as changed.
		optsql_changed = True
		optsql_tab = CShort(ss.SelectedIndex)
		at = CShort(ss.SelectedIndex)
	End Sub
	Private Sub statsql_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles statsql.Click
		Dim s As String
		Dim grid_info As aqtsqlgridinfo
		Dim fcallback As System.Windows.Forms.Form
		fcallback = Me
		' When a grid is shown and the status text starts with "(database) " for that grid, the
		' click shows the grid's full SQL instead of the status text.
		If Not current_xg Is Nothing And showdata Then
			grid_info = current_xg.Tag
			s = "(" & grid_info.grid_dbname & ") "
			If statsql.Text.StartsWith(s) Then
				msg_box(grid_info.grid_sql, fcallback, "SQL Text", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
				Exit Sub
			End If
		End If
		' Status texts of 30 characters or fewer are not expanded. Longer ones are shown in a
		' message box with each Chr(1) turned into a line break.
		If Len(statsql.Text) <= 30 Then Exit Sub
		s = statsql.Text
		s = Replace(s, Chr(1), vbCrLf)
		msg_box(s, fcallback, "Message detail", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
	End Sub
	Private Sub unused_sv_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
	End Sub
	Private Sub sv_KeyDown(ByRef KeyCode As Short, ByRef Shift As Integer)
	End Sub
	
	Private Sub sv_MouseDown(ByRef Buttons As Short, ByRef Shift As Short, ByRef x As Integer, ByRef y As Integer)
		If Buttons = 2 Then
		End If
	End Sub
	''' <summary>
	''' Polls while batchfilein is set. Once get_linked_sql succeeds, it enables comret and stops
	''' the timer, so the linked SQL is loaded only once.
	''' </summary>
	Private Sub timlink_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timlink.Tick
		If batchfilein <> "" Then
			If get_linked_sql() Then
				comret.Enabled = True
				timlink.Enabled = False
			End If
		End If
	End Sub
	
	''' <summary>
	''' The text makes a round trip through the shared txtdetail variable and the modal detail form,
	''' and the edited result is written back.
	''' </summary>
	Private Sub txttabid_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		txtdetail = txttabid.Text
		VB6.ShowForm(dbatxtdetail, 1, dbamdi)
		txttabid.Text = txtdetail
	End Sub
	Private Sub txttabid_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim Button As Short = eventArgs.Button \ &H100000
		Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		' The only visible effect of this handler is the help text in Label2.
		Label2.Text = "Enter table-id, or hit F2 to do this automatically."
	End Sub
	''' <summary>
	''' Both listbox menu entries share menlistbox_Click, which receives the original sender.
	''' </summary>
	Private Sub _menlistbox_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menlistbox_0.Click
		menlistbox_Click(sender, e)
	End Sub
	Private Sub _menlistbox_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menlistbox_1.Click
		menlistbox_Click(sender, e)
	End Sub
	Private Sub Picture2_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Picture2.Resize
	End Sub
	
	Private Sub cm_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
		' Context-menu items identify their action through Tag alone.
		item_clicked(e.ClickedItem.Tag, "")
	End Sub
	
	''' <summary>
	''' Main toolbar items pass both Name and Tag to item_clicked, and separators are ignored.
	''' </summary>
	Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
		If TypeOf e.ClickedItem Is System.Windows.Forms.ToolStripSeparator Then
		Else
			item_clicked(e.ClickedItem.Name, e.ClickedItem.Tag)
		End If
	End Sub
	Private Sub tsed_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsed.ItemClicked
		If TypeOf e.ClickedItem Is System.Windows.Forms.ToolStripSeparator Then
		Else
			' Edit toolbar items pass only their Name, with an empty second argument.
			item_clicked(e.ClickedItem.Name, "")
		End If
	End Sub
	Private Sub mentoolcuste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mentoolcuste.Click, _mentbcust_1.Click
		' The edit toolbar is customised with its own lists and id and a final argument of 0,
		' while the main toolbar below uses 1. Each toolbar is redrawn only when the customise
		' dialog returns True.
		If show_toolbar_customise(toollist_edit, showcaption_edit, default_toollist_edit, toolbar_id_edit, 0) Then show_toolbar()
	End Sub
	Private Sub mentoolcustm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mentoolcustm.Click, _mentbcust_0.Click
		If show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) Then show_toolbar()
	End Sub
	Private Sub ss_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ss.Resize
		resize_ss()
	End Sub
	Private Sub Picture1_Resize1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture1.Resize
		resize_picture1()
	End Sub
	
	''' <summary>
	''' Rebuilds the editor context menu from menedit each time it fills. Separators are copied,
	''' items with blank text are skipped, and the mencaset submenu is flattened so its children
	''' appear at the top level. Every entry calls ContextMenuClick.
	''' </summary>
	Private Sub cm_FillMenu(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim i As Integer
		
		Dim contextMenu1 As Implementation.ContextMenuManager
		contextMenu1 = sender
		contextMenu1.ClearMenu()
		For i = 0 To menedit.DropDownItems.Count - 1
			If TypeOf menedit.DropDownItems(i) Is System.Windows.Forms.ToolStripSeparator Then
				contextMenu1.AddSeparator()
			ElseIf menedit.DropDownItems(i).Text <> "" Then
				If menedit.DropDownItems(i).Name = "mencaset" Then
					Dim j As Integer
					For j = 0 To DirectCast(menedit.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem).DropDownItems.Count - 1
						contextMenu1.AddMenuItem(DirectCast(menedit.DropDownItems(i), System.Windows.Forms.ToolStripMenuItem).DropDownItems(j).Text, AddressOf ContextMenuClick)
					Next 
				Else
					contextMenu1.AddMenuItem(menedit.DropDownItems(i).Text, AddressOf ContextMenuClick)
				End If
			End If
		Next 
	End Sub
	''' <summary>
	''' Context entries carry only their text, so the matching Edit item is found by text. The first
	''' match wins, so duplicate texts resolve to the earliest item, and mencaset's children are
	''' checked before mencaset itself.
	''' </summary>
	Private Sub ContextMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim itag As Short
		On Error GoTo local_error
		Dim mtext As String
		mtext = DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Text
		For itag = 0 To menedit.DropDownItems.Count - 1
			If TypeOf menedit.DropDownItems(itag) Is System.Windows.Forms.ToolStripSeparator Then GoTo next_item
			If menedit.DropDownItems(itag).Name = "mencaset" Then
				Dim submenu As System.Windows.Forms.ToolStripMenuItem = DirectCast(menedit.DropDownItems(itag), System.Windows.Forms.ToolStripMenuItem)
				Dim jtag As Integer
				For jtag = 0 To submenu.DropDownItems.Count - 1
					If mtext = submenu.DropDownItems(jtag).Text Then
						item_clicked(submenu.DropDownItems(jtag).Tag, "")
						Exit Sub
					End If
				Next
			End If
			If mtext = menedit.DropDownItems(itag).Text Then
				item_clicked(menedit.DropDownItems(itag).Tag, "")
				Exit Sub
			End If
next_item: 
		Next 
		Exit Sub
		
local_error: 
		err_msg_simple("ContextMenuClick", Err.Description, "")
	End Sub
	
	Private Sub menSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menSplit.Click
		' The splitter state is kept in one flag and mirrored to both the editor and the menu
		' check mark.
		Splitter = Not Splitter
		ec.ShowHorizontalSplitters = Splitter
		menSplit.Checked = Splitter
	End Sub
	
	
	Private Sub tsCol_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsCol.ItemClicked
		On Error GoTo local_error
		' "refresh" rebuilds the table list and selects the first table. The other names reuse the
		' matching menu handlers, passing that menu item as sender, and unknown names do nothing.
		Select Case e.ClickedItem.Name
			Case "refresh"
				build_table_list(True, False, False, True, True)
				If lsttab.Items.Count > 0 Then
					lsttab.SelectedIndex = 0
					ec.Focus()
				End If
			Case "sum"
				menrows_Click(menrows, New System.EventArgs())
			Case "distinct"
				mendistinct_Click(mendistinct, New System.EventArgs())
			Case "analcol"
				menanal_Click(menanal, New System.EventArgs())
			Case "dupcol"
				mendup_Click(mendup, New System.EventArgs())
			Case "table"
				Call display_tab(lsttab.Text)
			Case "sort"
				mencolsort_Click(mencolsort, New System.EventArgs())
		End Select
		Exit Sub
		
local_error: 
		err_msg_simple("tsCol_ItemClicked", Err.Description, "")
	End Sub
	Private Sub ec_CursorPositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.CursorPositionChanged
		' Cursor changes and selection changes both feed the same ModEdit status update.
		ModEdit.CursorPositionChanged(ec, statcol4, show_hex_value)
	End Sub
	Private Sub CursorPositionChanged_unused()
	End Sub
	Private Sub ec_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.Enter
		Try
			object_with_focus = ec
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ec_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.GotFocus
		Try
			object_with_focus = ec
		Catch ex As Exception
		End Try
	End Sub
	
	Private Sub ec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ec.KeyDown
		Try
			' Ctrl+S removes the editor's own Ctrl+S key binding, so that combination is no longer
			' bound inside the editor.
			If My.Computer.Keyboard.CtrlKeyDown Then
				If (e.KeyCode = Keys.S) Then
					ec.KeyBinder.RemoveBinding(Keys.S Or Keys.Control)
				End If
			End If
			' Delete and Backspace refresh the caption and undo/redo buttons right away.
			If (e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back) Then
				set_caption(False)
				set_undoredo()
			End If
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ec_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.Leave
		Try
		Catch ex As Exception
			err_msg_simple("ec_Leave", ex.Message, "")
		End Try
	End Sub
	Private Sub ec_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ec.MouseDown
		object_with_focus = ec
	End Sub
	
	Private Sub ec_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.SelectionChanged
		Try
			object_with_focus = ec
			ModEdit.CursorPositionChanged(ec, statcol4, show_hex_value)
		Catch ex As Exception
			err_msg_simple("dbasql_new > ec_SelectionChanged: ", ex.Message, "")
		End Try
	End Sub
	'=========================================================================================================
	Private Sub ec_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.TextChanged
		Try
			' Nothing is updated until the main toolbar has items, because set_undoredo works on
			' the toolbar state.
			If ts.Items.Count < 1 Then Exit Sub
			' The caption is rebuilt only when the editor's modified flag differs from
			' is_modified; undo/redo are refreshed on every change.
			If ec.IsModified <> is_modified Then set_caption(False)
			set_undoredo()
		Catch ex As Exception
			err_msg_simple("dbasql_new > ec_TextChanged: ", ex.Message, "")
		End Try
	End Sub
	' keywordlistIntell holds the keywords specific to AQT
	Private Sub ShowContextKeyword(ByVal controller As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceController)
		Dim keyword As String
		Dim imagename As String
		' The keyword file is read once and cached in keywordlistIntell. The list is then replaced
		' with every keyword, each with the "blank" image, and names are left unquoted.
		Try
			' Read the keywords, if we have not read them before
			If keywordlistIntell Is Nothing Then
				keywordlistIntell = New Collection
				keywordlistIntell = read_file_lines(sql_keywords_Intell_file)
			End If
			' Reset the list
			controller.Items.Clear()
			imagename = ""
			For Each keyword In keywordlistIntell
				imagename = "blank"
				AddContextImage(imagename)
				controller.Items.Add(keyword, ec.ContextChoiceController.Images(imagename))
			Next keyword
			EnquoteName = False
		Catch ex As Exception
			err_msg_simple("ShowContextKeyword", ex.Message, "")
		End Try
	End Sub
	''' <summary>
	''' Fills the completion list with column names. It exits without clearing the list when there
	''' are no query tables, or when column display is off and ContextUserList is empty.
	''' </summary>
	Private Sub ShowContextColumn(ByVal controller As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceController)
		Dim col As QTabCol
		Dim itab As QTab
		Dim imagename As String
		Dim count As Integer
		On Error GoTo local_error
		If QB Is Nothing Then Exit Sub
		If QB.QTabs Is Nothing Then Exit Sub
		If QB.QTabs.Count < 1 Then Exit Sub
		If Not opt.Intellisense_ShowColumns.value And ContextUserList = "" Then Exit Sub
		' Reset the list
		controller.Items.Clear()
		Dim columns As Collection
		imagename = "blank"
		AddContextImage(imagename)
		If QB.QTabs.Count = 1 Then
			itab = QB.QTabs.Item(1)
			count = 0
			columns = GetColumnList(itab, cols_sorted)
			For Each col In columns
				' Opt.Intellisense_MaxItems caps how many columns are added for a single table.
				If count >= opt.Intellisense_MaxItems.value Then Exit For
				controller.Items.Add(col.Colname, ec.ContextChoiceController.Images(imagename))
				count = count + 1
			Next col
			EnquoteName = True
		ElseIf QB.QTabs.Count > 1 Then
			' A table with a correlation name adds only that name. Other tables add their columns,
			' sharing one count, so MaxItems caps the total across tables; correlation names are
			' not counted. For example, with a limit of 50 and two 30-column tables, the first
			' adds 30 and the second adds 20. EnquoteName ends up reflecting the last table
			' handled.
			For Each itab In QB.QTabs
				If itab.Correl <> "" Then
					controller.Items.Add(itab.Correl, ec.ContextChoiceController.Images(imagename))
					EnquoteName = False
				Else
					columns = GetColumnList(itab, cols_sorted)
					For Each col In columns
						If count >= opt.Intellisense_MaxItems.value Then Exit For
						controller.Items.Add(col.Colname, ec.ContextChoiceController.Images(imagename))
						count = count + 1
					Next col
					EnquoteName = True
				End If
			Next itab
		End If
		Exit Sub
local_error: 
		err_msg_simple("ShowContextColumn", Err.Description, "")
	End Sub
End Class
