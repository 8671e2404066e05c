' Handles the table browser form's closing and a set of its menu commands. On close it saves the
' session's recent lists and option strings, disconnects and releases the database, tells other
' open windows the connection is gone, and removes the database and its empty group from the
' shared collections before unloading. The menu handlers copy the current database, schema and
' table into shared fields or into other forms' properties, then open those forms. Compare dialogs
' pass their choices back through the shared dbanewtab_* fields, which are read after ShowDialog
' returns.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports aqtdbinterface.nativemethods
Imports aqtdbinterface.aqtdb
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices

Partial Friend Class dbatab
	Inherits System.Windows.Forms.Form

	'Grids

	Private Sub dbatab_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim dbi As aqtdbinterface.aqtdb
        ' With this setting any runtime error in the close sequence moves on to the next
        ' statement, so one failing save or flag update does not stop the rest of the shutdown.
        On Error Resume Next
		
		dbi = db.dbobj

        Dim monform As AQT.admmon
        Dim sqlform As AQT.dbasql
        Dim dataform As AQT.dbadata
        Dim findform As AQT.dbafind
        Dim guiform As AQT.dbagui
        Dim i As Short
        Dim j As Short
        Dim errtext As String
        Dim setting_value As String
        Dim dbitem As AQT.AQTDatabase
        Dim nqueries As Short
		
		' Timer counts seconds since midnight, so settings are saved only when at least one second
		' has passed since the last save or the clock has wrapped. Example: last save at 100.2 and
		' now 100.7 gives 0.5, which is in range, so saving is skipped; after midnight the
		' difference is negative and saving runs.
		If Not (Microsoft.VisualBasic.DateAndTime.Timer - last_save_time >= 0 And Microsoft.VisualBasic.DateAndTime.Timer - last_save_time < 1) Then
            last_save_time = Microsoft.VisualBasic.DateAndTime.Timer
		
            For i = 1 To savedirs.Count
                If VB.Len(savedirs.Item(i)) > 0 Then
                    Save_Setting("Save", "dir" & i, savedirs.Item(i), False, False, False)
                End If
            Next 
            For i = 1 To savetabs.Count
                If VB.Len(savetabs.Item(i)) > 0 Then
                    Save_Setting("Save", "tab" & i, savetabs.Item(i), False, False, False)
                End If
            Next 
            ' Only the first SQLNumRecentEntries queries are written. Example: 25 queries with a
            ' limit of 20 store query1 to query20.
            nqueries = savequerys.Count
		    For i = 1 To nqueries
                If i <= opt.SQLNumRecentEntries.value Then
                    Save_Setting("Save", "query" & i, savequerys.Item(i), False, False, False)
                End If
            Next 
		
		    Save_Setting("Options", "AuthName", optauthname, False, False, False)
		
		    ' Each of the ten find words is followed by a tab, so the stored string always ends
		    ' with a tab, even when words are empty.
		    Temp = ""
		    For i = 1 To 10
			    Temp = Temp & fwords(i) & vbTab
		    Next 
		    Save_Setting("Save", "find", Temp, False, False, False)
		
		    Temp = ""
            For i = 1 To 10
                Temp = Temp & rwords(i) & vbTab
            Next 
            Save_Setting("Save", "repl", Temp, False, False, False)
		
		    ' Stored as Y/N show-data flag, list box position, Y/N line numbers, Y/N wrap mode,
		    ' then the tab setting. Example: "Y2NY" followed by the tab value.
		    If optsql_changed Then
			    'new line to add sql toolbar options
                Temp = IIf(optsql_showdata, "Y", "N") & CStr(optsql_listboxpos) & IIf(optsql_linenumbers, "Y", "N") & IIf(optsql_wrapmode, "Y", "N") & optsql_tab
			    Save_Setting("Options", "sqlopt", Temp, False, False, False)
			    optsql_changed = False
		    End If

            setting_value = load_options.ToString()
            Save_Setting("Settings", "Loadopts", setting_value, False, False, False)
            setting_value = ""
            setting_value = export_save_settings(db, True)
            Save_Setting("Settings", "Exportopts", setting_value, False, False, False)
            ' A one-row flag of "1" or "0" followed by the toolbar width, for example "1350".
            setting_value = IIf(sql_toolbar_onerow, "1", "0") & sql_toolbar_width
            Save_Setting("Toolbars", "sqlpos", setting_value, False, False, False)
            Save_Setting("Settings", "AlwaysPrompt", CStr(opt_always_prompt), False, False, False)
            If copyoptions_changed Then
                setting_value = CStr(copyhead) & CStr(copytype) & CStr(copyquote)
                setting_value = CStr(Save_Setting("Options", "CopyOptions", setting_value, False, False, False))
                Save_Setting("Options", "CopyCol", copycoldelim, False, False, False)
                Save_Setting("Options", "CopyRow", copyrowdelim, False, False, False)
                Save_Setting("Options", "CopyReplacex00", set_yn(copyoptions_replacex00, False), False, False, False)
                Save_Setting("Options", "CopyTranspose", set_yn(copyoptions_transpose, False), False, False, False)
                copyoptions_changed = False
            End If
            If opt.RememberSchemaFilters(db) Then
                db.SaveSchemaFilters()
            End If
        End If

        ' Disconnect is attempted only if the database is not already disconnected and still has a
        ' connection object. Any return code other than success or success-with-info shows the
        ' driver error. Answering No exits here, before the connection object and caches are
        ' released.
        If db.have_disconnected = False And Not dbi Is Nothing Then
            rc = dbi.Disconnect()
            If dbug Then mod_trace("Disconnected", db.Name, rc.ToString, "", "", "", "", "", "")
            If rc <> SQL_SUCCESS And rc <> SQL_SUCCESS_WITH_INFO Then
                errtext = dbi.GetError()
                If MsgBox("Unable to disconnect from database. Do you still want to exit AQT?" & vbNewLine & errtext, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If
        End If
		
		' Processes pending window messages before the connection object is released.
		System.Windows.Forms.Application.DoEvents()
		
		db.dbobj = Nothing

        If Not db.CacheA Is Nothing Then db.CacheA.CloseCache()
        If Not db.CacheB Is Nothing Then db.CacheB.CloseCache()

        'Check if form is in forms collection before doing code below
        For i = 0 To My.Application.OpenForms.Count - 1
            ' Each open window is matched by form name. A data window is flagged only when it uses
            ' this database; SQL and monitor windows are told to refresh their database lists.
            If My.Application.OpenForms.Item(i).Name = "dbadata" Then
                dataform = CType(My.Application.OpenForms.Item(i), dbadata)
                If dataform.db Is db Then
                    dataform.dbadata_dbsactive = False
                End If
            Else
                If My.Application.OpenForms.Item(i).Name = "dbagui" Then
                    guiform = CType(My.Application.OpenForms.Item(i), dbagui)
                    If TypeOf guiform.db Is AQT.AQTDatabase Then
                        guiform.dbsactive = False
                    End If
                Else
                    If My.Application.OpenForms.Item(i).Name = "dbafind" Then
                        findform = CType(My.Application.OpenForms.Item(i), dbafind)
                        If TypeOf findform.db Is AQT.AQTDatabase Then
                            findform.dbsactive = False
                        End If
                    Else
                        If My.Application.OpenForms.Item(i).Name = "dbasql" Then
                            sqlform = CType(My.Application.OpenForms.Item(i), dbasql)
                            sqlform.dbasql_cmbdbs_changed = True
                        Else
                            If My.Application.OpenForms.Item(i).Name = "admmon" Then
                                monform = CType(My.Application.OpenForms.Item(i), admmon)
                                monform.dbs_closed = True
                                monform.admmon_dbs_changed = True
                            End If
                        End If
                    End If

                End If
            End If
        Next

        'remove from the collections
        db.Name = ""
        ' The name is blanked before the group count below, so this database has a blank name and
        ' is not counted even if the collection still lists it.
        db.basename = ""
        Databases.Remove(db)

        ' Counts databases that have a name and share this form's group. When none remain, the
        ' group is removed too.
        j = 0
        For Each dbitem In Databases.Databases
            If Not dbitem.db_group Is Nothing And dbitem.Name <> "" And dbitem.db_group Is db_group Then
                j = j + 1
            End If
        Next dbitem
        If j = 0 And Not db_group Is Nothing Then
            DB_Groups.Remove(db_group)
        End If

        'If no db left then unset db_comp variable
        If db Is Nothing Then db_comp = Nothing

        ' The extra parentheses pass the form as an expression, so it is passed by value.
        dbamdi.do_unload((Me))

	End Sub
	
	Private Sub menabout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		dbaabout.ShowDialog()
	End Sub
	
	Private Sub menadmin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menadmin.Click
		show_admin(Not tsadmin.Visible)
	End Sub
	
	Private Sub menb64_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menb64.Click
		dbabase64.Show()
	End Sub
	
	Private Sub mencompare_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencompare.Click
		
		Dim tabname As String
		
		
		Try
			' Compare needs a selected table. The compare database defaults to the current one the
			' first time.
			If VB.Len(Tname) = 0 Then
				MsgBox("Select a table first")
				Exit Sub
			End If
			
			If db_comp Is Nothing Then db_comp = db
			
			dbanewtab_tabonly = True
			dbanewtab_schemaonly = False
			dbanewtab_comfrom = "C"
			
			With dbanewtab
				.db = db_comp
				.showdblist = True
				.allow_diffdb = True
				.showcopy = False
				.dbg = db_comp.db_group
				' The current table's full name, ended with Chr(1), is given to the picker as its
				' table list.
				tabname = get_tabname(db_comp, creator, Tname, False, "", False, False, "")
				.set_table_list(tabname & Chr(1))
				.title = "Select table to compare to " & tabname
			End With
			' These are cleared before the dialog, so an empty table name afterwards means nothing
			' was chosen.
			dbanewtab_type = ""
			dbanewtab_tabname = ""
			dbanewtab.ShowDialog()
			If VB.Len(dbanewtab_tabname) = 0 Then Exit Sub
			db_comp = dbanewtab_db
			' The chosen name is split into the compare schema and table. A mode 1 compare object
			' pairs them with the current schema and table, then the compare dialog opens modally.
			split_tabname(db_comp, dbanewtab_tabname, schema_comp, tabname_comp, False, "", "")
			comp = New AQTComp
			comp.mode = 1
			comp.db1 = db
			comp.db2 = db_comp
			comp.schema1 = creator
			comp.schema2 = schema_comp
			comp.tabname1 = Tname
			comp.tabname2 = tabname_comp
			comp.dbname2 = dbanewtab_dbname
			comp.compareby = optcomp_compareby
			comp.xg = Nothing
			dbacomp.ShowDialog()
		Catch excep As Exception
			err_msg_simple("dbatnew > mencompare_Click: ", excep.Message, "")
		End Try
	End Sub
	
	Private Sub mencompoptions_Click()
	End Sub
	
	Private Sub mencomps_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencomps.Click
		Try
			
			' A schema must be selected when the database defines an owner.
			If VB.Len(db.dbms_owner) > 0 And VB.Len(creator) = 0 Then
				MsgBox("Select a Schema first")
				Exit Sub
			End If
			
			db_comp = db
			
			dbanewtab_tabonly = False
			dbanewtab_schemaonly = True
			dbanewtab_comfrom = "C"
			dbanewtab_type = ""
			
			'show dblist to select db_comp
			With dbanewtab
				.db = db_comp
				.showdblist = True
				.allow_diffdb = True
				.showcopy = False
				.dbg = db_comp.db_group
				.title = "Select Schema for compare"
			End With
			dbanewtab.ShowDialog()
			
			' In schema-only mode the picker returns the chosen schema in dbanewtab_tabname and
			' its title in dbanewtab_query.
			If VB.Len(dbanewtab_tabname) = 0 Then Exit Sub
			db_comp = dbanewtab_db
			schema_comp = dbanewtab_tabname
			title_comp = dbanewtab_query
			
			complist = New AQTCompList
			
			complist.db1 = db
			complist.db2 = db_comp
			complist.schema1 = creator
			complist.schema2 = schema_comp
			complist.dbname2 = dbanewtab_dbname
			
			Dim clear_objtree As Boolean
			clear_objtree = False
			' When favorites are shown and there is no object tree, the group's first tree is
			' borrowed just to read its title, then cleared again.
			If fav_displayed And ObjTree Is Nothing Then
				If db_group.ObjTree.Count > 0 Then ObjTree = CType(db_group.ObjTree.Item(1), AQTCfgObjTree)
				clear_objtree = True
			End If
			' Ampersands, which mark menu access keys, are removed from the title. If the picker
			' gave no title, the second side uses the same text.
			complist.query1 = Replace(ObjTree.title, "&", "")
			If clear_objtree Then
				ObjTree = Nothing
				clear_objtree = False
			End If
			If title_comp = "" Then title_comp = complist.query1
			complist.query2 = title_comp
			Dim filter As String
            filter = txtfilter.Text
            ' The filter box's placeholder text is treated as no filter.
            If filter = "Filter objects" Then filter = ""
			complist.filter_Renamed = filter
			complist.compcols = False
			complist.compbycol = True
			dbacomplist.Show()
		Catch excep As Exception
			err_msg_simple("dbatnew > mencomps_Click: ", excep.Message, "")
		End Try
		
	End Sub
	
	Private Sub menconfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menconfig.Click
		Try
			dbaconfig.dbgroup = db_group
			dbaconfig.db = db
			dbaconfig.Show()
			dbaconfig.WindowState = System.Windows.Forms.FormWindowState.Normal
		Catch excep As Exception
			err_msg_simple("dbatnew > menconfig_Click: ", excep.Message, "")
		End Try
	End Sub
	
	Private Sub menconfiga_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menconfiga.Click
		Try
            MsgBox("Warning: do not make any changes to the Administration Configuration unless instructed to by Zalvitra Associates!!!" _
             & vbNewLine & "You should backup the cfg file (" & db.adm_inifile & ") before making any changes to it." _
             & vbNewLine & "Zalvitra Associates accepts no responsibility for any issues that may arise from unauthorised changes to the Administration Configuration.", MsgBoxStyle.Exclamation)
			' Loads the admin configuration file before the editor opens; the call checks whether
			' it is already loaded.
			load_admcfg_file() 'this checksto see if loaded alreadt
			admconfig.db = db
			admconfig.Show()
			admconfig.WindowState = System.Windows.Forms.FormWindowState.Normal
		Catch excep As Exception
			err_msg_simple("dbatnew > menconfiga_Click: ", excep.Message, "")
		End Try
	End Sub
	
	Private Sub menconn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menconn.Click
        Try
            ' Positions are saved first. While another click is still running, the status bar
            ' shows a busy note and no connect is started.
            save_positions()
            If doing_click Then
                ToolStripStatusLabel1.Text = "Note: the system is busy - please wait"
                Exit Sub
            End If
			dbamdi.database_connect((Nothing), False, False) 'normal connect
			
		Catch excep As Exception
			err_msg_simple("dbatnew > menconn_Click: ", excep.Message, "")
		End Try
	End Sub
	
	Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click
		Try
			'copy something to the clipboard
			
			If txtfilter_hasfocus Then
				'text selected in txtfilter
				do_copy(txtfilter.SelectedText, ToolStripStatusLabel1)
				Exit Sub
				
			ElseIf gridclicked = "ec" And ec.Visible = True Then 
				'text selected in EC
				ec_copy()
				Exit Sub
				
			ElseIf gridclicked = "xgtab" Then 
				do_copy_new_xg(xgtab, ToolStripStatusLabel1, dbamdi, False, xgtab_gridsel, False, True, False, False)
			Else
				'selection in xgdata
				do_copy_new_xg(xgdata, ToolStripStatusLabel1, dbamdi, False, xgdata_gridsel, False, True, False, False)
			End If
		Catch excep As Exception
			err_msg_simple("dbatnew > mencopy_Click: ", excep.Message, "")
		End Try
	End Sub
	
	Private Sub mendatacomp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendatacomp.Click
		compare_data(creator, Tname)
	End Sub
	
	Private Sub compare_data(ByVal c As String, ByVal t As String)
		
		Try
			' When the registration type is not "X", the registration dialog is shown once,
			' because msgflag(4) is cleared before it opens.
			If regtype <> "X" And msgflag(4) Then
				msgflag(4) = False
				dbaregx.ShowDialog()
			End If
			
			dbadatacomp.db1 = db
            dbadatacomp.tname1 = get_tabname(db, c, t, True, "", False, False, "")
			dbadatacomp.Show()
			ActivateWindow(dbadatacomp)
		Catch excep As Exception
			err_msg_simple("dbatnew > compare_data: ", excep.Message, "")
		End Try
	End Sub
	
	Private Sub mendbex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendbex.Click
		Try
			' Turning the explorer on hides the favorites, query and object search panes; turning
			' it off leaves them as they are.
			explorer_displayed = Not explorer_displayed
			If explorer_displayed = True Then
				fav_displayed = False
				query_displayed = False
				objsearch_displayed = False
			End If
			show_explorer_fav(True)
			build_tsexp()
		Catch excep As Exception
			err_msg_simple("dbatnew > mendbex_Click: ", excep.Message, "")
		End Try
	End Sub
	
	Private Sub mendbms_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendbms.Click
		dbamdi.show_oracle_dbms(db)
	End Sub
	
	Private Sub mendbshelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendbshelp.Click
		dbadbs.db = db
		dbadbs.ShowDialog()
	End Sub
	
	Private Sub menddl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menddl.Click
		Try
			dbaddl.f = Me
			dbaddl.db = db
			dbaddl.dbg = db_group
			' Favorites mode means the middle grid display type is 1. Find mode is used when
			' object search is shown or the grid rows include schema names.
			dbaddl.displaying_favorites = middle_grid_display_type = 1
			dbaddl.display_find = objsearch_displayed Or middle_grid_has_schema_name
            ' The table type is set only when an object tree exists; otherwise the DDL form keeps
            ' its previous value.
            If Not ObjTree Is Nothing Then dbaddl.tabtype = ObjTree.type
            dbaddl.creator = creator
            dbaddl.creator_id = creator_id
            dbaddl.Show()
            ActivateWindow(dbaddl)
		Catch excep As Exception
			err_msg_simple("dbatnew > menddl_Click: ", excep.Message, "")
		End Try
	End Sub
	
	Private Sub mendisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendisp.Click
		Try
			
			' Needs a selected table. Window position is saved and any SQL filter is cleared
			' before the table is shown with the table grid's object type.
			If VB.Len(Tname) = 0 Then
				MsgBox("Select a table first")
				Exit Sub
			End If
			
			window_savepos_simple(Me, 2, 5, False, 0, 0)
			
			sqlfilter = ""
			Dim label As String
			label = ""
			display_table(xgtab_objtype, "", creator, Tname, creator_id, tname_id, xgtab_objtype)
			
		Catch excep As Exception
			err_msg_simple("dbatnew > mendisp_Click: ", excep.Message, "")
		End Try
	End Sub
	
	
End Class
