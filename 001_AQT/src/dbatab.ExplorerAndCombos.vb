Partial Friend Class dbatab
	Inherits System.Windows.Forms.Form
	Private Sub setup_action_ddl()
		On Error GoTo bye
		Dim menitem As System.Windows.Forms.ToolStripItem
		Dim cfile, lngText As String
		Dim act As admactionobj
		Dim rows As Collection

		load_admcfg_file()
		rows = sysadmin.get_actions_ddl_all(db)
		With mend
			.DropDownItems.Clear()
			For Each act In rows
				lngText = act.title
				cfile = sysadmin.admin_get_image(act)

				menitem = .DropDownItems.Add(lngText)
				Call set_menu_image(menitem, cfile)

				' The action number is stored as a string, for the click handler to read back.
				menitem.Tag = act.actionno.ToString
			Next act
			' The menu is hidden when no actions exist.
			.Visible = .DropDownItems.Count > 0
		End With

		Exit Sub
bye:
		err_msg_simple("setup_action_ddl", Err.Description, "")
	End Sub
	Private Sub setup_action_databaseNet()
		On Error GoTo bye
		Dim rows As Collection
		Dim act As admactionobj

		Dim prop_tab_found, new_tab_found, tool_found, alt_found, drop_found As Boolean

		' Both early exits leave the toolbars exactly as they were.
		If db.aqt_type = "3" Then Exit Sub
		If Not show_adm Then Exit Sub

		Dim t As String

		load_admcfg_file()

		prop_tab_found = False
		new_tab_found = False
		tool_found = False
		alt_found = False
		drop_found = False
		'UPGRADE_WARNING: Couldn't resolve default property of object tsadmin.Items.Item(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Dim ts As System.Windows.Forms.ToolStripDropDownButton = tsadmin.Items("tools")

		ts.DropDownItems.Clear()
		rows = New Collection
		sysadmin.get_actions_for_obj(db, "DB", rows)
		For Each act In rows
			t = act.title
			Select Case act.menu_group
				Case "new"
					tsexp.Items("newtab").Visible = True
					'UPGRADE_WARNING: Couldn't resolve default property of object dbexp.tsexp.Item().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tsexp.Items("newtab").Tag = act.actionno
					new_tab_found = True

				Case "action"
					Dim mnuItem As New System.Windows.Forms.ToolStripMenuItem
					' Items are named "tools" plus the action number. Here the Tag holds actionno
					' itself, whereas setup_action_ddl stores its string form.
					mnuItem.Name = "tools" & CInt(act.actionno)
					mnuItem.Text = t
					mnuItem.Visible = True
					mnuItem.Tag = act.actionno
					tool_found = True
					ts.DropDownItems.Add(mnuItem)
				Case "prop"
					'UPGRADE_WARNING: Couldn't resolve default property of object tsexp.Items(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tsexp.Items("prop").Tag = act.actionno
					prop_tab_found = True
				Case "drop"
					'UPGRADE_WARNING: Couldn't resolve default property of object tsexp.Items(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tsexp.Items("cancel").Tag = act.actionno
					drop_found = True
				Case "alt"
					'UPGRADE_WARNING: Couldn't resolve default property of object tsexp.Items(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tsexp.Items("alter").Tag = act.actionno
					alt_found = True

			End Select
		Next act
		' Each button is shown only when at least one action of its group was found. For the
		' single-tag buttons, a later action in the same group replaces the tag of an earlier one.
		tsexp.Items("prop").Visible = prop_tab_found
		tsexp.Items("newtab").Visible = new_tab_found
		tsexp.Items("tools").Visible = tool_found
		tsexp.Items("alter").Visible = alt_found
		tsexp.Items("cancel").Visible = drop_found
		' The result is kept so show_admin can keep tsexp hidden when no actions exist, even with
		' admin shown.
		tsexp_has_items = prop_tab_found Or new_tab_found Or tool_found Or alt_found Or drop_found
		tsexp.Visible = tsexp_has_items

		Exit Sub
bye:
		err_msg_simple("setup_action_dbs: ", Err.Description, "")
	End Sub
	Private Sub show_checkboxes()
	End Sub
	Private Sub show_explorer()
	End Sub
	Private Sub show_admin(ByVal showit As Boolean)
		' Admin parts can only be shown when show_adm allows it, whatever the caller asks.
		If showit And (Not show_adm) Then showit = False

		tsadmin.Visible = showit
		menadmin.Checked = showit

		menh.Visible = showit
		mend.Visible = showit
		tsexp.Visible = showit And tsexp_has_items
		If showit Then
			' The grid is moved down by the toolbar height so the admin toolbar does not cover it.
			xgtab.Top = tsadmin.Height
		Else
			xgtab.Top = 0
		End If
		' Errors raised during the resize are ignored.
		On Error Resume Next
		Me.form_resize()

	End Sub
	Private Sub show_explorer_fav(Optional ByVal fetch_data As Boolean = True)
		On Error GoTo bye
		Dim cell As Xceed.Grid.Cell
		build_tsexp()
		build_tstv()
		Call force_menus_to_be_rebuilt()
		tv.Visible = explorer_displayed
		tvfav.Visible = fav_displayed
		' If more than one of these flags is set, each block below runs in order, so the last
		' block's lbltv text and xgtab_display value are the ones left.
		If explorer_displayed Or fav_displayed Or query_displayed Or objsearch_displayed Then
			'UPGRADE_WARNING: Couldn't resolve default property of object Len(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			cmbdbs.Visible = Len(db.dbsysowner) > 0
			sc1.Panel1Collapsed = False
			pnltv2.Visible = True
		Else
			cmbdbs.Visible = False
			sc1.Panel1Collapsed = True
			pnltv2.Visible = False
		End If
		If explorer_displayed Then
		End If
		Call butt_setchecked(ts, "explorer", explorer_displayed)
		Call butt_setchecked(ts, "fav", fav_displayed)
		Call butt_setchecked(ts, "squery", query_displayed)
		Call butt_setchecked(ts, "objsearch", objsearch_displayed)

		mendbex.Checked = explorer_displayed
		menfav.Checked = fav_displayed
		menobjsearch.Checked = objsearch_displayed

		If explorer_displayed Then
			lbltv.Text = "Database"
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If xgtab_display <> 0 Then
				Call xgtab_reset(True)
				' An empty tree is rebuilt fully. A root with fewer than two children is refreshed
				' with the caller's fetch_data. Otherwise the current selection is replayed with
				' ObjTree cleared, so the grid is refilled without rebuilding the tree.
				If tv.Nodes.Count = 0 Then
					Call tv_refresh(True)
				Else
					'UPGRADE_WARNING: Couldn't resolve default property of object tv.Nodes().Nodes.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					If tv.Nodes(0).Nodes.Count < 2 Then
						Call tv_refresh(fetch_data)
					Else
						If Not tv.SelectedNode Is Nothing Then
							ObjTree = Nothing
							Call tvNodeClick(tv.SelectedNode, False)
						Else
							'UPGRADE_WARNING: Couldn't resolve default property of object tv.Nodes().Nodes.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If tv.Nodes(0).Nodes.Count > 1 Then
								'UPGRADE_WARNING: Couldn't resolve default property of object tv.SelectedNode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								tv.SelectedNode = tv.Nodes(0).Nodes(0)
							Else

							End If
						End If
					End If

				End If
			End If
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			xgtab_display = 0
			pnltv2.Visible = True
		Else
			tvfav.Visible = False
		End If

		'fav menu appears if anything on it, or if something is about to be added
		If fav_displayed Then
			lbltv.Text = "Favorites"
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If xgtab_display <> 1 Then
				Call xgtab_reset(True)
				Call favorites_setup_xg(xgtab, opt.stylesheet_name_dbexplorerM.Item(db))
				xgtab.BorderStyle = System.Windows.Forms.BorderStyle.None
				'UPGRADE_WARNING: Couldn't resolve default property of object tvfav.Nodes.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If tvfav.Nodes.Count = 0 Or fav_rebuild Then
					Call show_fav_tree()
				Else
					ObjTree = Nothing
					If Not tvfav.SelectedNode Is Nothing Then
						Call tvFavNodeClick(tvfav.SelectedNode, False) 'no refresh
					Else
						'UPGRADE_WARNING: Couldn't resolve default property of object tvfav.SelectedNode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						If tvfav.Nodes.Count > 0 Then tvfav.SelectedNode = tvfav.Nodes(0)
					End If
				End If
			End If
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			xgtab_display = 1
			search_string = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object txtfilter.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			txtfilter.Text = ""
			Call set_filter()
			fav_rebuild = False
			tvfav.Visible = True
		Else
			tvfav.Visible = False
		End If


		'query menu appears if anything on it, or if something is about to be added

		If query_displayed Then
			lbltv.Text = "Queries"
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If xgtab_display <> 2 Then
				Call xgtab_reset(True)
				Call queries_setup_xg(xgtab)
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.Items. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmbtab.Items.Clear()
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.Items. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmbtab.Items.Add("Queries,Results,Charts")
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.Items. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmbtab.Items.Add("Queries only")
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.Items. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmbtab.Items.Add("Results only")
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.Items. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmbtab.Items.Add("Charts only")
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.SelectedIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmbtab.SelectedIndex = 0
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.Visible. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				cmbtab.Visible = True
				'UPGRADE_WARNING: Couldn't resolve default property of object tvquery.Nodes.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If tvquery.Nodes.Count < 2 Then
					' Fewer than two nodes means only the root (or nothing) is loaded, so the
					' directory tree is read again.
					Call show_query_tree()
				Else
					ObjTree = Nothing
					If Not tvquery.SelectedNode Is Nothing Then
						Call tvQueryNodeClick(tvquery.SelectedNode)
					Else
						Call tvQueryNodeClick(tvquery.Nodes(0))
					End If
				End If

			End If
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			xgtab_display = 2
			search_string = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object txtfilter.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			txtfilter.Text = ""
			Call set_filter()
			tvquery.Visible = True
		Else
			tvquery.Visible = False
		End If
		If Not explorer_displayed Then
			'UPGRADE_WARNING: Couldn't resolve default property of object tsobj.Items(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			tsobj.Items("chart").Visible = False
		End If
		pnlsearch.Visible = objsearch_displayed

		If objsearch_displayed Then
			lbltv.Text = "Find Objects"
			' Unlike the other views, object search resets the grid on every call. setup_objsearch
			' runs only while the checklist is still empty.
			Call xgtab_reset(True)
			If chkobjs.Items.Count = 0 Then Call setup_objsearch()
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			xgtab_display = 3
		End If

		' The view combo is disabled while object search is shown.
		cmbtab.Enabled = Not objsearch_displayed

		For Each cell In xgtab_colmgr.Cells
			AddHandler cell.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf Me.xgtab_colmgr_MouseDown)
		Next
		'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If xgtab_display <> old_xgtab_display Then
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_display. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			old_xgtab_display = xgtab_display
			sctab.Panel2Collapsed = True
			scdata.Panel2Collapsed = True
		End If
		Call Me.form_resize()

		Exit Sub
bye:
		err_msg_simple("show_exp", Err.Description, "")
	End Sub
	Private Sub queries_setup_xg(ByRef xg As Xceed.Grid.GridControl)

		Try
			xg.DataRows.Clear()
			xg.Columns.Clear()
			Call grid_setup_xg(xg, True, True, opt.stylesheet_name_dbexplorerM.Item(db))
			Call grid_lines_xg(xg, False)
			' Each comma list lines up by position with the five column names, so the lists must
			' change together.
			Call grid_setcols_xg(xg, "Name,Type,Changed,Size,Fullname", "", False, "s,s,s,i,s", "t,t,t,t,f", "", True, "", False, "")
			With xg
				.Trimming = System.Drawing.StringTrimming.Character
				.BorderStyle = System.Windows.Forms.BorderStyle.None
			End With
		Catch exc As Exception
			err_msg_simple("dbatnew > queries_setup_xg: ", exc.Message, "")
		End Try

	End Sub
	Private Sub tv_refresh(Optional ByVal fetch_data As Boolean = True)
		Dim b As Boolean
		Dim node As System.Windows.Forms.TreeNode
		Dim exc As Exception

		Try
			ToolStripStatusLabel1.Text = "Loading Schema information - please wait"
			'UPGRADE_WARNING: Couldn't resolve default property of object Me.xgtab_objtype. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			xgtab_objtype = ""
			Call build_tv()
			Call history_init()
			' The selection is cleared first, so the next assignment is a real change of
			' selection.
			tv.SelectedNode = Nothing
			'UPGRADE_WARNING: Couldn't resolve default property of object tv.Nodes().Nodes.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			b = tv.Nodes(0).Nodes.Count > 0
			If b Then
				'UPGRADE_WARNING: Couldn't resolve default property of object tv.Nodes().Nodes. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				node = tv.Nodes(0).Nodes(0)
				'UPGRADE_WARNING: Couldn't resolve default property of object fetch_data. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If fetch_data Then
					'UPGRADE_WARNING: Couldn't resolve default property of object tv.SelectedNode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tv.SelectedNode = node
				End If
				node.ExpandAll()
			End If
		Catch exc
			err_msg_simple("dbatnew > tv_refresh: ", exc.Message, "")
		End Try

	End Sub


	Private Sub cmbdata_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdata.SelectedIndexChanged
		On Error GoTo bye
		Dim objlist As AQTCfgObjDetailEntry
		Dim it As ListItemObj

		'UPGRADE_WARNING: Couldn't resolve default property of object cmbdata.Items.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If cmbdata.Items.Count = 0 Then Exit Sub

		'UPGRADE_WARNING: Couldn't resolve default property of object cmbdata.SelectedItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Not cmbdata.SelectedItem Is Nothing Then
			'UPGRADE_WARNING: Couldn't resolve default property of object cmbdata.SelectedItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If TypeOf cmbdata.SelectedItem Is ListItemObj Then
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbdata.SelectedItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				it = cmbdata.SelectedItem
				objlist = it.Data
				' While loaddatagrid is set, the change comes from repositioning the grid, so the
				' item is not reloaded.
				If Not loaddatagrid Then
					ObjectListItemClicked(objlist, False)
				End If
				' The chart button is shown only for entries that name a chart. If a system chart
				' is displayed and the new entry has none, the chart panel collapses and the
				' button is unchecked.
				Dim has_chart As Boolean = (objlist.chartname <> "")
				tsdet.Items("chart").Visible = has_chart
				If xcchart_showing_system_chart Then
					If Not has_chart Then
						scdata.Panel2Collapsed = True
						Call butt_setchecked(tsdet, "chart", False)
					End If
				End If
			Else
			End If
		Else
		End If


		Exit Sub
bye:
		err_msg_simple("cmbdata_SelectedIndexChanged", Err.Description, "")
	End Sub
	Private Sub cmbdbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.SelectedIndexChanged
		On Error GoTo bye
		Dim sql, msg As String
		Dim i As Short

		'UPGRADE_WARNING: Couldn't resolve default property of object Left(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Strings.Left(cmbdbs.Text, 1) = "(" Or blnDbatab_load Then Exit Sub
		switchdb = cmbdbs.Text
		db.logon_database = switchdb

		If dbug Then Call mod_trace("Switching to a new dbs", switchdb)
		' Each server type uses its own switch statement. "H" changes the catalog, "N" uses its
		' own routine where a non-empty message means failure, and the rest use "use <name>". A
		' failure shows the message and leaves the window as it was.
		If db.aqt_type = "I" Then
			sql = "database " & format_col_name(db, switchdb, False, False)
			msg = SQLExecD(db, sql, False, "", True, True, Nothing, 0)
			db.switchdbs = switchdb 'odbc does this automatically
			If Len(errmsg) > 0 Then
				ToolStripStatusLabel1.Text = msg
				Exit Sub
			End If
		ElseIf db.aqt_type = "H" Then 'SQL MX
			'changing catalog not same as changing dbs, but allow for it
			sql = "set catalog " & format_col_name(db, switchdb, False, False)
			msg = SQLExecD(db, sql, False, "", True, True, Nothing, 0)
			If Len(errmsg) > 0 Then
				ToolStripStatusLabel1.Text = msg
				Exit Sub
			End If
			db.switchdbs = switchdb
		ElseIf db.aqt_type = "N" Then
			msg = change_netezza_database(db, switchdb)
			If msg <> "" Then
				ToolStripStatusLabel1.Text = msg
				Exit Sub
			End If
		Else
			sql = "use " & format_col_name(db, switchdb, False, False)
			msg = SQLExecD(db, sql, False, "", True, True, Nothing, 0)
			If Len(errmsg) > 0 Then
				ToolStripStatusLabel1.Text = msg
				Exit Sub
			End If
			'NB no danger of exiting before this occurs
		End If
		Call set_dbname(db)

		' The button takes the name produced by set_dbname before the suffix below is applied.
		sbutt.Text = db.Name
		'UPGRADE_WARNING: Couldn't resolve default property of object opt.DBTitle(db). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Not opt.DBTitle.Item(db).Contains("<dbname") Then db.Name = db.basename & " (" & switchdb & ")"

		' The disk cache is replaced only when schema or object caching is enabled, so cached
		' entries from the previous database are not reused.
		If opt.use_disk_cache_schemas.Item(db) Or opt.use_disk_cache_objects.Item(db) Then
			db.NewCache()
		End If
		ObjTree = Nothing

		' The refresh is skipped while a tree refresh is already under way.
		If Not tv_refreshing Then
			Call do_refresh()
		End If

		i = CShort(cmbdbs.SelectedIndex)
		setting_up = "Y"
		'UPGRADE_WARNING: Couldn't resolve default property of object Left(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object GetItemString(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Strings.Left(Compatibility.VB6.GetItemString(cmbdbs, 0), 1) = "(" Then
			cmbdbs.Items.RemoveAt(0)
		End If
		Call reset_dbslist()
		Call history_init()
		Call getODBC_Coltypes(db)
		Dim old_profile As String
		' The profile name is read before OptProfile is replaced. Database options are reapplied
		' only when the new database maps to a different profile.
		old_profile = GetProfileName(db)
		db.OptProfile = GetProfileForDbs(db)
		If old_profile <> GetProfileName(db) Then
			Call set_database_options()
		End If

		If fav_displayed Then Call show_fav_tree()
		setting_up = "N"
		Exit Sub
bye:

		setting_up = "N"
		Call err_msg_simple("dbs_change", Err.Description, "")
		ToolStripStatusLabel1.Text = errmsg

	End Sub

	Private Sub cmbtab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		On Error GoTo bye
		Dim it As ListItemObj
		Dim obj As AQTCfgObjListEntry
		Dim node As System.Windows.Forms.TreeNode

		'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.Items.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If cmbtab.Items.Count = 0 Then Exit Sub
		'this is only for queries
		' ignore the code if the grid is changing - ie the query simply repositions here to select a row
		If Not loaddatagrid Then
			'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If Not cmbtab.SelectedItem Is Nothing Then
				'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If TypeOf cmbtab.SelectedItem Is ListItemObj Then
					'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.SelectedItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					it = cmbtab.SelectedItem
					'UPGRADE_WARNING: Couldn't resolve default property of object TypeOf. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					If TypeOf it.Data Is AQTCfgObjListEntry Then
						obj = it.Data
						Call ObjectTreeItemClicked(obj, True)
					End If
				ElseIf TypeOf cmbtab.SelectedItem Is String Then
					'UPGRADE_WARNING: Couldn't resolve default property of object cmbtab.SelectedItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'

					ObjListEntry = Nothing
					node = tvquery.SelectedNode
					If Not node Is Nothing Then
						If node.Nodes.Count > 0 Then
							node = tvquery.Nodes.Item(0)
						End If
					End If

					Call tvQueryNodeClick(node)
				End If
			End If
		End If

		Exit Sub
bye:
		err_msg_simple("cmbtab_SelectedIndexChanged", Err.Description, "")
	End Sub

	Private Sub dbatab_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Try
			' The window is made active in the parent only once sbutt exists. The caption is
			' updated on every activation.
			If Not sbutt Is Nothing Then
				Call dbamdi.setactive(Me)
			End If
			Call dbamdi.set_caption(db)
			gotfocus_Renamed = True

		Catch exc As Exception
			err_msg_simple("dbatnew > dbatab_Activated: ", exc.Message, "")
		End Try
	End Sub
	Private Sub show_fav_tree()
		On Error GoTo bye
		Dim selnode, nodeobj As System.Windows.Forms.TreeNode
		Dim oldnode As String


		oldnode = ""
		' The selection is remembered by node name, because the rebuild creates new node objects.
		If Not tvfav.SelectedNode Is Nothing Then oldnode = tvfav.SelectedNode.Name
		Call favourites_show_tree(db, tvfav, switchdb, True, "%")
		selnode = Nothing
		If oldnode <> "" Then
			' Only top-level nodes are searched for the old name.
			For Each nodeobj In tvfav.Nodes
				If nodeobj.Name = oldnode Then
					'UPGRADE_WARNING: Couldn't resolve default property of object tvfav.SelectedNode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tvfav.SelectedNode = nodeobj
					selnode = nodeobj
					Exit For
				End If
			Next nodeobj
		End If
		' If the name is no longer present, the first node is selected. An empty tree raises an
		' error here, which goes to the handler.
		If selnode Is Nothing Then selnode = tvfav.Nodes(0)
		'UPGRADE_WARNING: Couldn't resolve default property of object tvfav.SelectedNode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		tvfav.SelectedNode = selnode
		tvfav.ExpandAll()

		Exit Sub
bye:
		err_msg_simple("show_fav_tree", Err.Description, "")
	End Sub
	Private Sub query_show_tree(ByRef tv As System.Windows.Forms.TreeView)
		On Error GoTo bye
		Dim nodeF As System.Windows.Forms.TreeNode

		'UPGRADE_WARNING: Form property PnlAdmin.ImageList has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		tv.ImageList = dbamdi.imagetab
		tv.Nodes.Clear()

		'NB NB this code is the same as build_trees ()
		ToolStripStatusLabel1.Text = "Retrieving directories ... please wait"
		'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The root node is keyed by the query directory path.
		nodeF = tv.Nodes.Add(opt.querydir.value, "Queries", "run", "run")
		Call query_show_tree_one(opt.querydir.value, nodeF)
		tv.Nodes.Item(0).Expand()
		ToolStripStatusLabel1.Text = ""
		'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
bye:
		err_msg_simple("show_tree", Err.Description, "")
	End Sub
	Private Sub show_query_tree()
		On Error GoTo bye
		Dim nodeobj As System.Windows.Forms.TreeNode
		Dim oldnode As String


		oldnode = ""
		If Not tvquery.SelectedNode Is Nothing Then oldnode = tvquery.SelectedNode.Name
		Call query_show_tree(tvquery)
		'UPGRADE_WARNING: Couldn't resolve default property of object tvquery.Nodes(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Call tvQueryNodeClick(tvquery.Nodes(0))

		' From here on, errors are ignored so a failed re-selection leaves the root selected.
		On Error Resume Next
		'UPGRADE_WARNING: Couldn't resolve default property of object tvquery.Nodes(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		tvquery.SelectedNode = tvquery.Nodes(0)
		If oldnode <> "" Then
			' Unlike the favorites tree, every node at every depth is searched.
			For Each nodeobj In get_all_nodes(tvquery)
				If nodeobj.Name = oldnode Then
					'UPGRADE_WARNING: Couldn't resolve default property of object tvquery.SelectedNode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					tvquery.SelectedNode = nodeobj
					Exit For
				End If
			Next nodeobj
		End If

		Call tvQueryNodeClick(tvquery.SelectedNode)
		Exit Sub
bye:
		err_msg_simple("show_query_tree", Err.Description, "")
	End Sub

	Private Sub load_database_info(ByRef db As AQTDatabase, ByRef dbname As String)
		On Error GoTo bye

		Dim sql As String
		Dim gotname As Boolean
		Dim i, j As Short

		If dbug Then Call mod_trace("load_database_info")
		sql = ""

		' A non-zero length counts as True. An empty dbname falls back to the logon database, and
		' gotname records which case applied.
		If Len(dbname) Then
			gotname = True
		Else
			dbname = db.logon_database
			gotname = False
		End If
		Select Case db.aqt_type
			Case "Y"
				sql = "show databases"
			Case "E", "M"
				sql = "SELECT distinct name from master.dbo.sysdatabases order by 1"
			Case "I"
				sql = "Select name from sysmaster:informix.sysdatabases order by 1"
		End Select
		' A dblist_query from the group overrides the built-in per-type query. For type "H" it is
		' first passed through amend_sqlmx_system_query.
		If db_group.dblist_query.Length > 0 Then
			sql = db_group.dblist_query
			If db.aqt_type = "H" Then
				sql = amend_sqlmx_system_query(db, sql)
			End If
		End If


		'new code 20030402 - just get all the dbs. Then set the one we are interested in (if there are
		'any security precautions, they will be taken in dbs_change
		cmbdbs.Items.Clear()
		' The placeholder exists only when there is no database name, and it is selected at index
		' 0 below.
		If dbname = "" Then
			If db.aqt_type = "H" Then
				cmbdbs.Items.Add("(default catalog)")
			Else
				cmbdbs.Items.Add("(default database)")
			End If
		End If

		get_data_cmb(db, Nothing, sql, Nothing, Nothing, False, cmbdbs)
		j = 0

		' The loop does not stop at a match, so with duplicate names the last matching index wins.
		' When nothing matches, j stays 0.
		If Not dbname = "" Then
			For i = 0 To CShort(cmbdbs.Items.Count - 1)
				'UPGRADE_WARNING: Couldn't resolve default property of object GetItemString(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If dbname = Compatibility.VB6.GetItemString(cmbdbs, i) Then j = i
			Next i
		End If
		If Len(dbname) = 0 Then
			cmbdbs.SelectedIndex = 0
		Else
			If cmbdbs.Items.Count > 0 Then
				' When j is 0, the first list entry is taken as the database name. If the caller
				' supplied a name, blnDbatab_load is cleared, so the SelectedIndex change below is
				' handled as a switch.
				If j = 0 Then
					dbname = Compatibility.VB6.GetItemString(cmbdbs, 0)
					If gotname Then blnDbatab_load = False
				End If
				cmbdbs.SelectedIndex = j
			End If
			switchdb = dbname
		End If


		Exit Sub
bye:
		err_msg_simple("load_database_info", Err.Description, "")
	End Sub
	Private Sub Form_Initialize_Renamed()
		'this is where you set things that need to be done once only. Not in _activate as
		'the activate event is called lots of times
		'this is a variable that appears in the listview
		Try
			'UPGRADE_WARNING: Couldn't resolve default property of object gridclicked. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridclicked = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object detail1. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			detail1 = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object detail2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			detail2 = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object detail3. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			detail3 = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object detail1_id. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			detail1_id = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object detail2_id. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			detail2_id = ""
			gotfocus_Renamed = False
			'UPGRADE_WARNING: Couldn't resolve default property of object current_objtype. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			current_objtype = ""
			search_string = ""

			disp_tabcont = False
			menu2_tabtype = False
			blnDbatab_load = False


			do_not_do_filter = False
			has_tb2_items = False
			show_adm = False
			showpref = False
			flexdata_queryno = 0
			doing_rowcolchange = False
			txtfilter_hasfocus = False
			fav_rebuild = False

			explorer_displayed = False
			query_displayed = False
			'UPGRADE_WARNING: Couldn't resolve default property of object xgtab_objtype. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			xgtab_objtype = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object xgdata_objtype. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			xgdata_objtype = ""
			cmbtab_Visible = False
			selected_node = Nothing

			toollist = ""
			default_toollist = ""
			toolbar_id = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object showcaption. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			showcaption = 0

			toollist_admin = ""
			default_toollist_admin = ""
			toolbar_id_admin = ""
			'UPGRADE_WARNING: Couldn't resolve default property of object showcaption_admin. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			showcaption_admin = 0
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdown_style_admin. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdown_style_admin = 0
			toollist_exp = ""
			toolbar_id_exp = ""

			donotgetdata = False
			changing_filter = False
			loading_grid = False
			' -1 lies outside the 0 to 3 range of xgtab_display, so the first show_explorer_fav
			' call always sees a change and collapses the sctab and scdata detail panels.
			old_xgtab_display = -1
			Chart_not_found = "Cannot find information on your chart"
		Catch exc As Exception
			err_msg_simple("dbatnew > Form_Initialize_Renamed: ", exc.Message, "")
		End Try

	End Sub

End Class
