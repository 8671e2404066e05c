' Turns clicks on the three object trees (database objects, favorites, saved query folders) and on
' admin menu items into what the form's middle grid shows or does. A tree selection goes from its
' AfterSelect handler to tvNodeClick, tvFavNodeClick or tvQueryNodeClick. Each of these sets
' middle_grid_display_type (0 for database objects, 1 for favorites, 2 for query files), resets
' xgtab and then fills it. Form-wide state such as ObjTree, selectednode, creator, tname_id,
' loading_grid and doing_click is written here and read by the grid and menu code, so the order of
' these assignments matters. Admin menu choices go through admin_item_clicked, which handles DDL
' generation and file operations itself and passes everything else to adm_do_action, while a timer
' disconnects an idle database connection.
Partial Friend Class dbatab
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Dispatches an admin menu choice. A key starting "ddl" generates DDL numbered by itemtag.
	''' "cancel" on a query, grid or chart file deletes tname_id after confirmation. editfile,
	''' refresh and print are handled directly. Any other key falls through to adm_do_action with
	''' Val(itemtag), and so does rename for a type that is not a file. rightgrid makes xgdata, not
	''' xgtab, the source grid.
	''' </summary>
	Private Sub admin_item_clicked(ByVal itemkey As String, _
								   ByVal itemtag As String, _
								   ByVal obtype As String, _
								   ByVal selected_item As Collection, _
								   Optional ByVal rightgrid As Boolean = False)
		Dim filename As String
		Dim show_schema As Boolean
		Dim ddlno As Short
		
		If itemkey = vbNullString And itemtag = vbNullString Then
			'Just in case a menu opens in empty grid. Shouldn't be but safeguard
			Exit Sub
		ElseIf strLeft(itemkey, 3) = "ddl" Then
			' Val of a non-numeric tag gives 0, so that tag produces no DDL, but the Exit Sub
			' below still keeps it from reaching adm_do_action.
			ddlno = Val(itemtag)
			If ddlno > 0 Then
				If Not rightgrid Then
					' Schema names go into the DDL when the object search is shown or the middle
					' grid already lists schema names; for the right grid the call always passes
					' True.
					show_schema = objsearch_displayed Or middle_grid_has_schema_name
					' The favorites flag is middle_grid_display_type = 1, so DDL is told when the
					' middle grid is listing favorites.
					gen_ddl(ddlno, xgtab, txtfilter.Text, selected_item, (middle_grid_display_type = 1), show_schema, xgtab_objtype)
				Else
					gen_ddl(ddlno, xgdata, "", selected_item, False, True, xgdata_objtype)
				End If
			End If
			Exit Sub
		ElseIf (obtype = "query" Or obtype = "grd" Or obtype = "xcf") And itemkey = "cancel" Then 
			' Deletion works on tname_id, the path of the file currently selected.
			If MsgBox("Do you want to delete file " & tname_id, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
				DeleteFile(tname_id)
				' A results grid file has a companion layout file whose name is built from
				' file_name(tname_id) plus "_layout.txt", and it is deleted along with it.
				If obtype = "grd" Then 'this is to delete the associated layout file
					filename = file_name(tname_id) & "_layout" & ".txt"
					DeleteFile(filename)
				End If
				' The favorites entry is only changed once the file is confirmed gone, with empty
				' strings in place of a new name; if the file still exists the user is told
				' instead.
				If Not fileexists(tname_id, True) Then
					favourites_rename_delete_file(db.fav_fname, tname_id, "", "")
				Else
					MsgBox("Could not delete file")
				End If
				' Reruns the refresh menu handler so the listing is rebuilt after the delete.
				Call menrefm_Click(menrefm, New System.EventArgs())
			End If
			Exit Sub
		Else
			Select Case itemkey
				Case "editfile"
					call edit_file(tname_id)
					Exit Sub
				Case "rename"
					' Rename is handled here only for file types; for any other type the Select
					' ends without exiting and the call goes on to adm_do_action.
					If obtype = "query" Or obtype = "grd" Or obtype = "xcf" Then
						Call rename_file(tname_id)
						Exit Sub
					End If
				Case "refresh"
					Call menrefm_Click(menrefm, New System.EventArgs())
					Exit Sub
				Case "print"
					Call menprintm_Click(menprintm, New System.EventArgs())
					Exit Sub
			End Select
		End If
		
		' Reached by every itemkey not handled above; a non-numeric tag becomes 0.
		Call adm_do_action(Val(itemtag), obtype, selected_item, True, rightgrid)
	End Sub
	
	''' <summary>
	''' Opens the rename dialog with the current base name, passing it both ways through the
	''' form-wide dbarename_file. Only a non-empty name that differs from the old one triggers a
	''' rename. The new path keeps the directory from file_dir and the original extension, so only
	''' the base name changes.
	''' </summary>
	Private Sub rename_file(ByVal filename As String)
		Dim old_name As String
		Dim new_name As String
		
		old_name = file_name(file_fname(filename))
		
		dbarename_file = old_name
		dbarename.ShowDialog()
		
		If dbarename_file <> old_name And dbarename_file <> vbNullString Then
			new_name = file_dir(filename) & dbarename_file & "." & file_ext(filename)
			' Error handling is turned on only for the rename and favorites update, so a failure
			' there reports both names with Err.Description and skips the refresh.
			On Error GoTo err_rename_file
			Call Rename(filename, new_name)
			Call favourites_rename_delete_file(db.fav_fname, filename, new_name, dbarename_file)
			
			Call menrefm_Click(menrefm, New System.EventArgs())
		End If
		
		Exit Sub
		
err_rename_file: 
		MsgBox("Error renaming file " & filename & " to " & new_name & vbNewLine & Err.Description)
	End Sub
	
	Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
		Dim btn_txt As String
		
		' Only status texts longer than 50 characters, which may be cut short in the status bar,
		' open in a message box when clicked.
		If Len(ToolStripStatusLabel1.Text) > 50 Then
			btn_txt = ToolStripStatusLabel1.Text
			call msg_box(btn_txt, dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
		End If
	End Sub
	
	Private Sub sv3_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' Records the right-hand data grid as the grid last entered.
		gridclicked = "xgdata"
	End Sub
	
	''' <summary>
	''' Idle auto-disconnect. opt.discint gives the idle limit in minutes, and 0 turns it off.
	''' Nothing happens when the connection is already disconnected or while a query is running.
	''' </summary>
	Private Sub timdbs_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timdbs.Tick
		Dim mytimeout As Integer
		Dim rcds As aqtdbinterface.aqtdb
		Dim msg As String
		
		mytimeout = opt.discint(db)
		If mytimeout = 0 Then Exit Sub
		
		rcds = db.dbobj
		If db.have_disconnected Or db.doingquery Then Exit Sub
		
		' DateDiff counts whole minutes from last activity to the current time of day. For
		' example, last active at 10:00 with a 15-minute limit disconnects on the first tick at or
		' after 10:15.
		If DateDiff(DateInterval.Minute, db.last_active, TimeOfDay) >= mytimeout Then
			'commit in case we were doing something ... a delete might be pending?
			If rcds.InTransaction Then
				' An open transaction is committed and ended before disconnecting only when
				' NumRowsUpdated is 0; with updated rows outstanding it disconnects without this
				' step.
				If db.dbobj.NumRowsUpdated = 0 Then
					Call db_commit(db, True, False) 'make sure it's committed (because no pending updates)
					Call db_trans(db, False, True)
				End If
			End If
			If dbug Then Call mod_trace("Auto-disconnect as idle period exceeded", db.Name, mytimeout.ToString, "", "", "", "", "", "")
			rc = rcds.Disconnect
			' Both success codes count as success. On failure the driver's error text goes to the
			' status bar and have_disconnected stays False, so the next tick tries again.
			If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
				msg = rcds.GetError
				ToolStripStatusLabel1.Text = "Unable to disconnect from database. " & msg
			Else
				ToolStripStatusLabel1.Text = "Disconnected from database (idle period exceeded). Use File > Reconnect to reconnect."
				db.have_disconnected = True
			End If
			
			' DoEvents lets the status text repaint before the tick handler returns.
			System.Windows.Forms.Application.DoEvents()
		End If
	End Sub
	
	Private Sub tooltab_ButtonClick(ByVal Button As System.Windows.Forms.ToolStripButton)
	End Sub
	
	Private Sub tooltab_ButtonMenuClick(ByVal ButtonMenu As System.Windows.Forms.ToolStripMenuItem)
	End Sub
	
	''' <summary>
	''' Applies the newly selected object type to the menu buttons and read-only mode. Schema
	''' prefixes are shown only when the type has schemas ("Y") and db.dbms_owner is non-empty. The
	''' cached list and detail entries are cleared so they are chosen afresh for this type.
	''' </summary>
	Private Sub setup_window()
		
		On Error GoTo setup_window_err
		menu2_otype = ObjTree.type
		call set_menu_buttons(ObjTree.type, False)
		set_readonlymode()
		
		showpref = (ObjTree.Schema = "Y")
		If db.dbms_owner = vbNullString Then showpref = False
		
		ObjListEntry = Nothing
		ObjDetailEntry = Nothing
        
		Exit Sub
		
setup_window_err: 
		Call err_msg_simple("setup_window", Err.Description, "")
	End Sub
	
	''' <summary>
	''' "refresh" clears ObjTree, so tvNodeClick's cached key becomes 0 and a later click on a type
	''' with a non-zero key rebuilds the window. "collap" collapses expanded nodes from index 1
	''' upward. Any other tag is a numeric action passed to adm_do_action with no selection.
	''' </summary>
	Private Sub tooltv_ButtonClick(ByVal Button As System.Windows.Forms.ToolStripButton)
		Dim i As Short
		
		Select Case Button.Tag
			Case "refresh"
				ObjTree = Nothing
				tv_refresh(True)
			Case "collap"
				For i = 1 To tv.Nodes.Count - 1
					If tv.Nodes.Item(i).IsExpanded Then
						tv.Nodes.Item(i).Collapse()
					End If
				Next 
			Case Else
				Call adm_do_action(Val(Button.Tag), "", Nothing, True, False)
		End Select
	End Sub
	
	Private Sub tooltv_ButtonMenuClick(ByVal ButtonMenu As System.Windows.Forms.ToolStripMenuItem)
	End Sub
	
	Private Sub tv_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
	End Sub
	
	Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
		tvNodeClick(tv.SelectedNode, True)
	End Sub
	
	''' <summary>
	''' Loads the middle grid for a database tree node. The node's aqt_objtree tag supplies the
	''' object key, schema (creator) and filter. Window setup, the query dropdown and the grid reset
	''' run only when that key differs from the cached ObjTree. A parent item of a type with schemas
	''' is filled with schema child nodes instead of filling the grid. doing_click is set True while
	''' the click is processed.
	''' </summary>
	Private Sub tvNodeClick(ByVal node As System.Windows.Forms.TreeNode, show_schema_msg As Boolean)
		
		Dim cacht As Short
		Dim filter As String
		Dim myobjtree As aqt_objtree = Nothing
		Dim msg As String
		Dim i As Integer
		Dim frmsnap As Boolean
		
		On Error GoTo tvNodeClick_err
		
		' While a grid is loading, the click is turned away with a status note and is not queued.
		If loading_grid Then
			ToolStripStatusLabel1.Text = "Note: the system is busy - please wait"
			Exit Sub
		End If
		
		filter = ""
		msg = ""
		ToolStripStatusLabel1.Text = ""
		
		' A root node has no parent and no object type to show.
		If node.Parent Is Nothing Then
			Exit Sub '(could click an icon?)
		End If
		
		doing_click = True
		
		middle_grid_display_type = 0
		menfavd.Enabled = False
		Call butt_setenabled(ts, "favaddm", True)
		cmbtab.Visible = cmbtab.Items.Count > 1
		cmbtab_Visible = cmbtab.Items.Count > 1
		
		selectednode = node
		
		myobjtree = node.Tag
		
		Dim myobjkey As Short
		Dim is_parentitem As Boolean
		
		If Not myobjtree Is Nothing Then
			is_parentitem = myobjtree.is_parentitem
			myobjkey = myobjtree.objkey
			creator = myobjtree.creator
			creator_id = myobjtree.creatorid
			filter = myobjtree.nodefilter
			
			' selectedobjtype_node is set to the object-type level: the node itself for a parent
			' item, otherwise its parent. The schema filter text below is read from that node's
			' tag.
			If is_parentitem Then 'only remember when a parent item is selected, otherwise ddl will use it
				selectedobjtype_node = node
			Else
				selectedobjtype_node = node.Parent
			End If
			
			' A child node with objkey 0 takes the key from its parent's tag; if that tag is not
			' an aqt_objtree the error handler reports it.
			If myobjkey = 0 Then
				myobjkey = CType(node.Parent.Tag, aqt_objtree).objkey
			End If
		End If
		
		If dbug Then
			Call mod_trace("tv_click", node.FullPath, creator, creator_id, myobjkey, "", "", "", "")
		End If
		
		creator = RTrim(creator)
		
		If ObjTree Is Nothing Then
			cacht = 0
		Else
			cacht = ObjTree.key
		End If
		
		' A key equal to the cached ObjTree.key means this type is already set up, so menus,
		' dropdown and grid reset are skipped and only the selection variables below are cleared.
		If myobjkey = cacht Then
			'do nothing (different ObjTreeList which has different db structure give false positives)
		Else
			ObjTree = db_group.FindObjTree(myobjkey)
			ObjList = db_group.FindObjList(ObjTree.showmenu)
			
			call setup_window()
			
			'Dropdown list for queries
			Call cmbtab_load()
			
			Call xgtab_reset(True)
			
			If Not myobjtree Is Nothing Then
				txtfilters.Visible = ObjTree.Schema = "Y" And Not db.dbms_owner = vbNullString
			End If
			
			' Shows the type node's saved schema filter, or the prompt "Filter schemas" when it is
			' empty. changing_filterS is raised while the text box is set by code.
			Dim objtreeitem2 As aqt_objtree = CType(selectedobjtype_node.Tag, aqt_objtree)
			If Not objtreeitem2 Is Nothing Then
				changing_filterS = True
				txtfilters.Text = objtreeitem2.nodefilter
				If txtfilters.Text = "" Then txtfilters.Text = "Filter schemas"
				changing_filterS = False
			End If
			
			' Reopens the list entry last used for this type. If there is none, the first dropdown
			' entry is used, and Nothing when the dropdown is empty.
			Dim mylistentry As AQTCfgObjListEntry = ObjTree.LastObjListEntry
			If mylistentry Is Nothing Then
				If cmbtab.Items.Count > 0 Then
					Dim itm As ListItemObj = CType(cmbtab.Items.Item(0), ListItemObj)
					mylistentry = CType(itm.Data, AQTCfgObjListEntry)
				Else
					mylistentry = Nothing
				End If
			End If
			Call ObjectTreeItemClicked(mylistentry, False)
			
			Me.Text = get_window_caption(db, ObjTree.query, "", "")
			lblobj.Text = Me.Text
		End If
		
		' Selected object names are cleared so no row from the previous grid stays selected.
		Tname = ""
		tname_id = ""
		tname_id2 = ""
		
		' Each visible admin toolbar item from index 1 upward is disabled.
		If tsadmin.Visible Then
			For i = 1 To tsadmin.Items.Count - 1
				If tsadmin.Items(i).Visible Then
					tsadmin.Items(i).Enabled = False
				End If
			Next 
		End If
		
		fullname = ""
		
		If myobjtree Is Nothing Then Exit Sub
		
		' For a type with schemas on a DBMS that has owners, clicking the type node fills its
		' schema child nodes, not the grid. If children already exist, they are only expanded.
		If is_parentitem And ObjTree.Schema = "Y" And Not db.dbms_owner = vbNullString Then 'if it has schema holders, populate them instead of the grid
			If node.Nodes.Count > 0 Then
				'Shortcircuit the fact that already has nodes
				doing_click = False
				ToolStripStatusLabel1.Text = ""
				node.Expand()
				Exit Sub
			End If
			
			setting_up = "Y"
			Dim hasnodes As Boolean = False
			Dim myfilter As String = txtfilters.Text
			Dim use_disk As Boolean = opt.use_disk_cache_schemas(db)
			' The node and the schema filter are passed in so schema nodes can be added under this
			' node; afterwards the code reads msg, hasnodes and frmsnap to build the status text.
			Me.Text = get_system_info_xg(xgtab, 1, ObjTree.query, db, msg, "", "", "", showpref, ToolStripStatusLabel1, Nothing, Nothing, "", "", ObjTree.type, node, myfilter, abortbutton, Nothing, False, "T", use_disk, frmsnap, hasnodes, "")
			
			ToolStripStatusLabel1.Text = msg
			If hasnodes Then
				ToolStripStatusLabel1.Text = format_word("schema", node.Nodes.Count, False) & " displayed"
				If frmsnap Then
					ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text & " from cache. Hit " & ShortCutName(menreftv) & " to refresh"
					ToolStripStatusLabel1.BackColor = System.Drawing.Color.LightGreen
				End If
			End If
			
			' If query 1 finds no schema nodes over ODBC, db.dbms_owner is cleared. Later clicks
			' then skip schema handling, and setup_window stops showing prefixes.
			If node.Nodes.Count = 0 And ObjTree.query = 1 And db.useodbc Then
				'Crude way to test it check if a child... (looking for system tables)
				'ODBC schemas are nothing much. Assume no error wrong db version
				db.dbms_owner = ""
			Else
				node.ExpandAll()
				' With exactly one schema it is selected automatically, which raises AfterSelect
				' and runs tvNodeClick again for that child; doing_click is cleared first. With
				' several schemas, none is selected.
				If node.GetNodeCount(False) = 1 Then
					'Safeguard against multiple time recursion, only expand (potentially) once
					'Only happens mainly if auth is wrong (out of date grants.txt) and it finds objects like triggers that it shouldn't
					doing_click = False
					tv.SelectedNode = node.FirstNode
				Else
					'Don't even start to show children since don't know which one selected (recursion)
				End If
				doing_click = False
				Exit Sub
			End If
		End If
		
		'So we've list the database or schema level, now show the grid with the requested object type
		do_not_do_filter = True
		txtfilter.Text = filter
		set_filter()
		do_not_do_filter = False
		
		' When donotgetdata is set, the filter is still applied but flextab_populate is not
		' called.
		If Not donotgetdata Then
			flextab_populate(False, node, 0)
		End If
		
		Call form_resize() 'Need this to set width of grid - may be comboboxes and so on (besides grid) that affect width
		
		' errmsg is form-wide; any text left in it is shown in the status bar.
		If Len(errmsg) > 0 Then ToolStripStatusLabel1.Text = errmsg
		
		doing_click = False
		Exit Sub
		
tvNodeClick_err: 
		Call err_msg_simple("tv_click", Err.Description, "")
		doing_click = False
	End Sub
	
	Private Sub tvfav_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvfav.AfterSelect
		tvFavNodeClick(tvfav.SelectedNode, False)
	End Sub
	
    ''' <summary>
    ''' Fills the middle grid for a favorites node. A favorite that is a schema entry is shown like
    ''' a database tree click: the list entry whose query number matches is found and
    ''' flextab_populate is called. Any other node lists its favorites in the grid with display type
    ''' 1. For node names other than "db", Mid from position 4 drops the first three characters to
    ''' give the folder name.
    ''' </summary>
    Private Sub tvFavNodeClick(ByVal node As System.Windows.Forms.TreeNode, Optional ByVal do_refresh As Boolean = False)
        Dim myobj As favobj
        Dim myobjtree As aqt_objtree
        Dim caption As String = "Favorites"

        selectednode = node

        Call xgtab_reset(False)

        loading_grid = True

        If node.Name <> "db" Then
            caption = caption & " in folder " & Mid(node.Name, 4)
        End If

        lblobj.Text = caption

        myobjtree = node.Tag

        If myobjtree Is Nothing Then
            myobj = Nothing
        Else
            myobj = myobjtree.tag
        End If

        If Not myobj Is Nothing Then
            If myobj.IsSchemaEntry Then
                do_not_do_filter = True
                txtfilter.Text = ""
                set_filter()
                do_not_do_filter = False
                ' Menus are rebuilt only when the display type actually changes, because the
                ' middle grid's menus depend on it.
                If middle_grid_display_type <> 0 Then force_menus_to_be_rebuilt()
                middle_grid_display_type = 0
                Dim queryno As Short = myobj.queryno
                creator = myobj.schema
                creator_id = myobj.schema_id

                menu2_otype = myobj.objtype
                showpref = myobj.showpref

                ' The nested search stops at the first entry in any list whose query equals
                ' queryno; if none matches, ObjListEntry keeps its previous value.
                Dim x As AQTCfgObjList
                Dim y As AQTCfgObjListEntry
                For Each x In db_group.ObjList
                    For Each y In x.ObjListEntry
                        If y.query = queryno Then
                            ObjListEntry = y
                            GoTo entry_found
                        End If
                    Next y
                Next x
entry_found:
                flextab_populate(do_refresh, node, queryno)
                Call form_resize() 'Need this to set width of grid - may be comboboxes and so on (besides grid) that affect width
                If Len(errmsg) > 0 Then
                    ToolStripStatusLabel1.Text = errmsg
                End If
                Exit Sub
            End If
        End If

        ' Switching into favorites mode rebuilds menus only if the grid was showing something
        ' else.
        If middle_grid_display_type <> 1 Then force_menus_to_be_rebuilt()
        middle_grid_display_type = 1 'favorite

        Call favorites_setup_xg(xgtab, opt.stylesheet_name_dbexplorerM(db))

        Call favourites_show_objects_in_node_xg(db, node.Name, xgtab, "%", switchdb)
        loading_grid = False
        lbltabs.Text = format_word("favorite", xgtab.DataRows.Count, False) & " displayed"
        lbltabs.BackColor = System.Drawing.SystemColors.Control

        'We want to allow these grid selections (can match on db & favourite folder names) ... but block other grids
        middle_grid_display_type = 1
        menfavd.Enabled = True
        menfavmult.Enabled = False '(only if root node selected)
        Call butt_setenabled(ts, "favaddm", False)


        cmbtab.Visible = False 'don't show while favs are displayed
        cmbtab_Visible = False
    End Sub
	
	''' <summary>
	''' Lists .sql, .grd and .xcf files from dirname into xg, one row per file with name, kind,
	''' modified time, size and full path. The row Tag holds the object type: "query" for .sql
	''' files, otherwise the extension. ItemsToShow 1, 2 or 3 narrows the file pattern; any other
	''' value uses *.*.
	''' </summary>
	Private Sub queries_show_queries_in_dir(ByRef xg As Xceed.Grid.GridControl, ByRef dirname As String, ByVal ItemsToShow As Short)
		Dim filespec As String
        Dim fextn As String
        Dim row As Xceed.Grid.DataRow
        Dim prev_objtype As String = ""
        Dim img As System.Drawing.Bitmap = Nothing
        Dim myobjtype As String
        Dim show_it As Boolean
        Dim myobjdesc As String
        Dim di As System.IO.DirectoryInfo

        On Error GoTo list_files_err

        loading_grid = True
        xg.DataRows.Clear()
        xg.Visible = False

        ToolStripStatusLabel1.Text = "Retrieving queries ... please wait"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        di = New System.IO.DirectoryInfo(dirname)

        Select Case ItemsToShow
            Case 1 'sql only
                filespec = "*.sql"
            Case 2 'grd only
                filespec = "*.grd"
            Case 3 'xcf only
                filespec = "*.xcf"
            Case Else
                filespec = "*.*"
        End Select
        For Each fil As System.IO.FileInfo In di.GetFiles(filespec)
            ' The extension is lowercased and its dot removed, so "Report.SQL" gives "sql". Files
            ' with other extensions picked up by *.* are skipped.
            fextn = fil.Extension.ToLower
            If fextn.StartsWith(".") Then fextn = Mid(fextn, 2)
            If fextn = "sql" Or fextn = "grd" Or fextn = "xcf" Then
                myobjtype = fextn
                Select Case fextn
                    Case "grd"
                        myobjdesc = "Results"
                        show_it = (ItemsToShow = 2)
                    Case "xcf"
                        myobjdesc = "Chart"
                        show_it = (ItemsToShow = 3)
                    Case Else
                        myobjtype = "query"
                        myobjdesc = "SQL"
                        show_it = (ItemsToShow = 1)
                End Select
                show_it = True
                If ItemsToShow = 0 Or show_it Then

                    row = xg.DataRows.AddNew

                    row.Cells(0).Value = file_name(fil.Name)
                    row.Cells(1).Value = myobjdesc
                    row.Cells(2).Value = fil.LastWriteTime.ToString("yyyy-MM-dd HH:mm")
                    row.Cells(3).Value = CInt(fil.Length)
                    row.Cells(4).Value = fil.FullName
                    CType(row, Xceed.Grid.GridElement).Tag = myobjtype

                    ' img is cleared whenever the type differs from the previous row, so a row of
                    ' a new type does not receive the previous type's image.
                    If myobjtype <> prev_objtype Or prev_objtype = vbNullString Then
                        prev_objtype = myobjtype
                        img = Nothing
                    End If

                    Call grid_set_image(row.Cells(0), grid_get_cell_icon_xg(db.db_group, myobjtype), img)

                    row.EndEdit()
                    row = Nothing
                End If
            End If
        Next

        'Set max width
        Call GridSetColWidth(xg, opt.maxwidthSys(db), False, -1)

        loading_grid = False

        ' If no column carries a sort, the first (name) column is sorted ascending; a sort already
        ' set by the user is kept.
        xg.CurrentRow = Nothing
        Dim hasgridsort As Boolean = False
        Dim col As Xceed.Grid.Column
        For Each col In xg.Columns
            If col.SortDirection <> Xceed.Grid.SortDirection.None Then hasgridsort = True
        Next
        If Not hasgridsort Then xg.Columns.Item(0).SortDirection = Xceed.Grid.SortDirection.Ascending
        xg.Visible = True
        ToolStripStatusLabel1.Text = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

' The error path restores loading_grid, grid visibility, status text and cursor before reporting.
list_files_err: 
		loading_grid = False
		xg.Visible = True
		ToolStripStatusLabel1.Text = ""
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Call err_msg_simple("queries_show_queries_in_dir", Err.Description, "")
	End Sub
	
	Private Sub tvquery_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvquery.AfterSelect
		tvQueryNodeClick(tvquery.SelectedNode)
	End Sub
	
	''' <summary>
	''' node.Name is the folder path. The caption takes the part after the root node's name plus one
	''' separator; for example, root "q" and node "q\sales" give Mid from position 3, which is
	''' "sales". The root itself gives an empty string and just "Queries".
	''' </summary>
	Private Sub tvQueryNodeClick(ByVal node As System.Windows.Forms.TreeNode)
		Dim prefix_len As Short
		Dim caption As String
		
		Try
			If node Is Nothing Then Exit Sub
			
			Call xgtab_reset(False)
			
			selectednode = node
			
			prefix_len = tvquery.Nodes.Item(0).Name.Length
			caption = "Queries"
			Temp = Mid(node.Name, prefix_len + 2)
			If Temp <> "" Then
				caption = caption & " in folder " & Temp
			End If
			lblobj.Text = caption
			
			middle_grid_display_type = 2 'query
			
			' cmbtab.SelectedIndex selects the file kind: 1 sql, 2 grd, 3 xcf. 0, or -1 when
			' nothing is selected, lists all three.
			Call queries_show_queries_in_dir(xgtab, node.Name, cmbtab.SelectedIndex)
			
			xgtab.CurrentRow = Nothing
			lbltabs.Text = format_word("query", xgtab.DataRows.Count, False) & " in directory " & node.Name
			lbltabs.BackColor = System.Drawing.SystemColors.Control
			
			menfavd.Enabled = True
			menfavmult.Enabled = False '(only if root node selected)
			Call butt_setenabled(ts, "favaddm", False)
		Catch ex As Exception
			Call err_msg_simple("tvQueryNodeClick", ex.Message, "")
		End Try
	End Sub
	
	''' <summary>
	''' Clears the row selection held by the grid's selection object; nothing happens while that
	''' object is Nothing.
	''' </summary>
	Private Sub ResetSelection_xgtab(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not xgtab_gridsel Is Nothing Then xgtab_gridsel.ResetSelection()
    End Sub
	
	Private Sub ResetSelection_xgdata(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not xgdata_gridsel Is Nothing Then xgdata_gridsel.ResetSelection()
    End Sub
End Class
