' Builds and refreshes the menus, toolbars and grid-derived name fields of the dbatab form as the
' selected object type or row changes. init_menu attaches images to menu items, while
' set_menu_buttons and set_toolbar_buttons enable or show commands. Those two decide from whether
' the object type is table-like, from oem_mode and from read-only settings. menu3_setup_action and
' setup_action_create fill the admin toolbar drop-downs and the create menu from the action
' configuration loaded by load_admcfg_file. set_tname_xg reads the current xgtab row into the
' shared Tname, creator, tname_id and fullname fields, interpreting columns by
' middle_grid_display_type.
Imports System.Data.OleDb
Imports System.Collections
Imports Syncfusion.Windows.Forms.Edit.Enums
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Tools
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.ColumnHeader

Partial Friend Class dbatab
	Inherits System.Windows.Forms.Form
#Region "Old Code"
	Private Sub init_menu()
		' On Error Resume Next lets a failure on one item skip only that call, so the remaining
		' menu images are still set.
		On Error Resume Next
		Call set_menu_image(menreconn, "reconn")
		Call set_menu_image(mencopy, "copy")
		Call set_menu_image(mendbex, "explorer")
		Call set_menu_image(menadmin, "alter")
		Call set_menu_image(menrefm, "refresh")
		Call set_menu_image(mendisp, "display")
		Call set_menu_image(mentabfilt, "search")
		Call set_menu_image(mendatacomp, "datacomp")
		Call set_menu_image(menddl, "ddl")
		Call set_menu_image(mengensource, "text")
		Call set_menu_image(menrunproc, "run")
		Call set_menu_image(menexport, "export")
		Call set_menu_image(menload, "load")
		Call set_menu_image(mendbshelp, "dbs")
		Call set_menu_image(menb64, "hex")
		Call set_menu_image(menepass, "security")
		Call set_menu_image(menfav, "fav")
		Call set_menu_image(menfavadd, "favadd")
		Call set_menu_image(menfavmult, "favaddm")
		Call set_menu_image(menfavd, "favdel")
		Call set_menu_image(mendbms, "oradbms")
		Call set_menu_image(menopenres, "grd")
		Call set_menu_image(menmon, "sysmon")
		Call set_menu_image(menchart, "chart")
		Call set_menu_image(mensumm, "summary")
		Call set_menu_image(menNewRow, "rownew")
	End Sub
	''' <summary>
	''' The detail grid xgdata is always emptied, while the object list grid xgtab is emptied only
	''' when clear_xgtab is True; the labels go back to their default captions and colour.
	''' </summary>
	Private Sub xgtab_reset(ByVal clear_xgtab As Boolean)
		Try
			xgtab_gridsel.ResetSelection()
			xgdata_gridsel.ResetSelection()
			If clear_xgtab Then xgtab.DataRows.Clear()
			xgdata.DataRows.Clear()
			ec.Text = ""
			lbltabs.Text = ""
			lbldata.Text = ""
            lblobj.Text = "Object List"
            lbldet.Text = "Object Details"
            lbltabs.BackColor = SystemColors.Control


        Catch ex As Exception
            Call err_msg_simple("dbatnew > xgtab_reset: ", ex.Message, "")
        End Try
	End Sub

	Private Sub menu3_set_checked()
		On Error GoTo err_label
		' loaddatagrid stays True while the check marks and the cmbdata selection are changed
		' here, and is set back to False afterwards.
		loaddatagrid = True
		Dim i As Int16
		Dim ilist As ListItemObj
		Dim mi As ToolStripMenuItem
		Dim bi As ToolStripItem
		Dim mnu As ToolStripMenuItem
		' When menObjList has a "view" submenu, its entries are checked; otherwise the top-level
		' items are scanned. The TypeOf test skips separators and other non-menu items.
		mnu = menObjList.Items("view")
		If (mnu Is Nothing) Then
			For Each bi In menObjList.Items
				If TypeOf bi Is ToolStripMenuItem Then
					mi = bi
					' Object.Equals accepts a Nothing Tag, and the assignment unchecks every item
					' except the one matching ObjDetailEntry.
					mi.Checked = Object.Equals(mi.Tag, ObjDetailEntry)
				End If
			Next
		Else
			For Each bi In mnu.DropDownItems
				If TypeOf bi Is ToolStripMenuItem Then
					mi = bi
					mi.Checked = Object.Equals(mi.Tag, ObjDetailEntry)
				End If
			Next
		End If
		' Only the first cmbdata item whose Data equals ObjDetailEntry is selected; if none
		' matches, the current selection is left alone.
		For i = 0 To cmbdata.Items.Count - 1
			ilist = cmbdata.Items(i)
			If Object.Equals(ilist.Data, ObjDetailEntry) Then
				cmbdata.SelectedIndex = i
				Exit For
			End If
		Next
		loaddatagrid = False
		Exit Sub
err_label:
		Call err_msg_simple("menu3_setc", Err.Description, "")
	End Sub
	''' <summary>
	''' Rebuilds the admin toolbar tsadmin for objtype: query, grd and xcf objects get rename and
	''' delete, while other types get actions from get_actions_for_obj grouped by menu_group into
	''' drop-downs or single buttons.
	''' </summary>
	Private Sub menu3_setup_action(ByRef objtype As String)
        Dim sel_images(50) As Int16
        Dim exp_c, prop_f, alt_f, comp_f, cancel_f, ddl_f As Boolean
        Dim i, new_cnt, tool_cnt, auth_cnt, ddl_cnt As Int16
        Dim a As Collection

        Dim n As admactionobj
        Dim ac, img As String
        Dim mnu, mi As ToolStripMenuItem
        Dim miNew, miTool, miAuth, miDDL As ToolStripDropDownButton
        Dim x As Int16

        On Error GoTo err_label
        ' The method returns without touching tsadmin when admin display is off, and again when
        ' the main toolbar ts has no items; in that second case has_tb2_items has already been
        ' reset to False.
        If Not show_adm Then Exit Sub
        Call load_admcfg_file()
        miNew = tsadmin.Items("newtab")
        miTool = tsadmin.Items("tools")
        miAuth = tsadmin.Items("security")
        miDDL = tsadmin.Items("ddl")
        new_cnt = 0
        tool_cnt = 0
        prop_f = False
        ddl_f = False
        has_tb2_items = False
        If ts.Items.Count = 0 Then
            Exit Sub
        End If

        ' Drop-down lists are cleared before refilling, so repeated calls for different object
        ' types do not accumulate entries.
        miNew.DropDownItems.Clear()
        miAuth.DropDownItems.Clear()
        miTool.DropDownItems.Clear()
        miDDL.DropDownItems.Clear()

        Call butt_setvis(tsadmin, "editfile", False)
        Call butt_setvis(tsadmin, "rename", False)
        ' For these three types no action lookup is done; the delete button's tooltip names a file
        ' or a chart.
        If objtype = "query" Then
            Call butt_setvis(tsadmin, "editfile", True)
            Call butt_setvis(tsadmin, "rename", True)
            tsadmin.Items("cancel").ToolTipText = "Delete file"
            cancel_f = True
            has_tb2_items = True
        ElseIf objtype = "grd" Then
            Call butt_setvis(tsadmin, "rename", False)
            tsadmin.Items("cancel").ToolTipText = "Delete file"
            Call butt_setvis(tsadmin, "rename", True)
            cancel_f = True
            has_tb2_items = True
        ElseIf objtype = "xcf" Then
            Call butt_setvis(tsadmin, "rename", False)
            tsadmin.Items("cancel").ToolTipText = "Delete chart"
            Call butt_setvis(tsadmin, "rename", True)
            cancel_f = True
            has_tb2_items = True
        Else
            a = New Collection
            Call get_actions_for_obj(db, objtype, a)
            For Each n In a
                ac = n.title
                img = admin_get_image(n)
                ' Groups "new", "action", "ddl" and "auth" add drop-down items tagged with the
                ' action number, and "prop", "alt", "drop" and "comp" store it on a single button.
                ' A "comp" action alone does not set has_tb2_items, and unknown groups are
                ' ignored.
                Select Case n.menu_group
                    Case "new"
                        new_cnt += 1
                        mi = add_toolbar_dropdownitem(miNew, ac, img, img, False, "", True)
                        mi.Tag = n.actionno
                        has_tb2_items = True
                    Case "action"
                        tool_cnt += 1
                        mi = add_toolbar_dropdownitem(miTool, ac, img, img, False, "", True)
                        mi.Tag = n.actionno
                        has_tb2_items = True
                    Case "prop"
                        tsadmin.Items("prop").ToolTipText = n.title
                        tsadmin.Items("prop").Tag = n.actionno
                        prop_f = True
                        has_tb2_items = True
                    Case "ddl"
                        ddl_cnt += 1
                        ' DDL entries always use the "ddl" image instead of the one from
                        ' admin_get_image.
                        mi = add_toolbar_dropdownitem(miDDL, ac, img, "ddl", False, "", True)
                        mi.Tag = n.actionno
                        ddl_f = True
                        has_tb2_items = True
                    Case "alt"
                        tsadmin.Items("alter").ToolTipText = n.title
                        tsadmin.Items("alter").Tag = n.actionno
                        alt_f = True
                        has_tb2_items = True
                    Case "drop"
                        tsadmin.Items("cancel").ToolTipText = n.title
                        tsadmin.Items("cancel").Tag = n.actionno
                        cancel_f = True
                        has_tb2_items = True
                    Case "auth"
                        auth_cnt += 1
                        mi = add_toolbar_dropdownitem(miAuth, ac, img, img, False, "", True)
                        mi.Tag = n.actionno
                        has_tb2_items = True
                    Case "comp"
                        tsadmin.Items("compare").Tag = n.actionno
                        comp_f = True
                End Select
            Next
        End If
        ' With exactly one "new" action, its action number moves onto the button and the drop-down
        ' is emptied, so a click runs it directly; for example, one action numbered 12 leaves
        ' miNew.Tag = 12 and no items. With several, Tag is emptied and the arrow shown. With
        ' none, the button is hidden below.
        If new_cnt = 1 Then
            miNew.Tag = miNew.DropDownItems(0).Tag
            miNew.ShowDropDownArrow = False
            miNew.DropDownItems.Clear()
        ElseIf new_cnt > 1 Then
            miNew.Tag = ""
            miNew.ShowDropDownArrow = True
        End If
        ' Same single-versus-many collapse as for the new button.
        If auth_cnt = 1 Then
            miAuth.Tag = miAuth.DropDownItems(0).Tag
            miAuth.ShowDropDownArrow = False
            miAuth.DropDownItems.Clear()
        ElseIf auth_cnt > 1 Then
            miAuth.Tag = ""
            miAuth.ShowDropDownArrow = True
        End If
        ' Same collapse for the DDL button.
        If ddl_cnt = 1 Then
            miDDL.Tag = miDDL.DropDownItems(0).Tag
            miDDL.ShowDropDownArrow = False
            miDDL.DropDownItems.Clear()
        ElseIf ddl_cnt > 1 Then
            miDDL.Tag = ""
            miDDL.ShowDropDownArrow = True
        End If
        ' Each button is shown only if its group produced at least one action during this call.
        Call butt_setvis(tsadmin, "prop", prop_f)
        If prop_f Then
            Call butt_setenabled(tsadmin, "prop", True)
        End If

        Call butt_setvis(tsadmin, "alter", alt_f)
        Call butt_setvis(tsadmin, "newtab", (new_cnt > 0))
        Call butt_setvis(tsadmin, "tools", (tool_cnt > 0))
        Call butt_setvis(tsadmin, "security", (auth_cnt > 0))
        Call butt_setvis(tsadmin, "cancel", cancel_f)
        Call butt_setvis(tsadmin, "ddl", ddl_f)
        Call butt_setvis(tsadmin, "compare", comp_f)
        ' When no action was found, the prop button stays visible but disabled and without a
        ' tooltip.
        If Not has_tb2_items Then
            tsadmin.Items("prop").Visible = True
            tsadmin.Items("prop").Enabled = False
            tsadmin.Items("prop").ToolTipText = ""
        End If
        Exit Sub
err_label:
        Call err_msg_simple("menu3_setup_act: ", Err.Description, "")
    End Sub
    ''' <summary>
    ''' A double-click opens the object for display when that menu is enabled; otherwise it runs the
    ''' procedure if the run button is visible, and otherwise does nothing.
    ''' </summary>
    Private Sub do_double_click()
        Try
            If mendisp.Enabled Then
                Call mendisp_Click(mendisp, New System.EventArgs())
            Else
                If butt_isvis(ts, "run") Then Call menrunproc_Click(menrunproc, New System.EventArgs())
            End If
            Exit Sub
        Catch ex As Exception
            Call err_msg_simple("dbatnew > do_double_click: ", ex.Message, "")
        End Try
    End Sub
    Private Sub set_ed_text_unused(ByRef t As String)
        ec.Visible = True
        ec.Text = t
        ec.MoveToBeginning()
    End Sub
    ''' <summary>
    ''' current_objtype is updated before any work, so a later call with the same type returns at
    ''' once unless always_build is True.
    ''' </summary>
    Private Sub set_menu_buttons(ByRef objtype As String, Optional ByVal always_build As Boolean = False)
        On Error Resume Next
        Dim tabtype, edfound, proc_exists, readonlymode As Boolean
        If current_objtype = objtype And Not always_build Then Exit Sub
        current_objtype = objtype
        'Check for table types (tables, views, etc.)
        tabtype = is_tabletype(objtype)
        ' Read-only applies when db.allow_update equals 2 or the per-database option is set.
        readonlymode = (db.allow_update = 2) Or opt.readonlymode(db)
        menu2_tabtype = tabtype
        mendisp.Enabled = tabtype Or objtype = "query" Or objtype = "grd"
        mencomp.Enabled = tabtype And Not oem_mode
        menrel.Enabled = tabtype
        menddl.Enabled = tabtype And Not oem_mode
        mendatacomp.Enabled = tabtype And Not oem_mode
        menexport.Enabled = tabtype And Not oem_mode And objtype <> "grd"
        menqueryb.Enabled = tabtype And objtype <> "grd"
        ' Running a procedure is offered only for object types whose code starts with "B", outside
        ' read-only mode, and when db.aqt_type is not "B".
        proc_exists = (Strings.Left(objtype, 1) = "B") And Not readonlymode And db.aqt_type <> "B"
        menrunproc.Visible = proc_exists
        butt_setvis(ts, "run", proc_exists)
        mentable.Enabled = tabtype
        ' This method only ever switches source generation off; outside oem_mode its Enabled state
        ' is left as it was.
        If oem_mode Then
            mengensource.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Derives the selected object's name, schema and id fields from the current xgtab row; the
    ''' column layout depends on middle_grid_display_type.
    ''' </summary>
    Private Sub set_tname_xg()
        On Error GoTo None
        Dim y As Xceed.Grid.DataRow
        Dim qf As String
        Dim l, l2, z As Int16
        z = xgtab.Columns.Count - 1
        fullname = ""
        If xgtab.DataRows.Count > 0 Then
            y = xgtab.DataRows(xgtab.DataRows.IndexOf(xgtab.CurrentRow))
            ' Mid is 1-based, so the name is the first cell's text from its fifth character on; a
            ' cell "abcdNAME" gives "NAME".
            Tname = Mid(y.Cells(0).Value, 5)
            If creator = "(noschema)" Then
                creator = ""
                showpref = False
            End If
            ' Type 1 splits the name into creator and name with split_tabname, except for query
            ' and grd entries, which get no creator; ids come from cells 3 and 4.
            If middle_grid_display_type = 1 Then
                If xgtab_objtype <> "query" And xgtab_objtype <> "grd" Then
                    split_tabname(db, Tname, creator, Tname, False, "", "")
                Else
                    creator = ""
                End If
                showpref = creator <> ""
                creator_id = y.Cells(3).Value
                tname_id = y.Cells(4).Value
                tname_id2 = ""
            Else
                ' Type 2 sets fullname to Tname directly, so the get_tabname call at the end is
                ' skipped.
                If middle_grid_display_type = 2 Then
                    showpref = (creator <> "")
                    creator_id = ""
                    tname_id = y.Cells(4).Value
                    tname_id2 = ""
                    fullname = Tname
                Else
                    ' Type 3 takes schema and name from the first two cells and the ids from the
                    ' last two.
                    If middle_grid_display_type = 3 Then
                        showpref = True
                        creator = Trim(y.Cells(0).Value)
                        Tname = y.Cells(1).Value
                        creator_id = y.Cells(y.Cells.Count - 2).Value
                        tname_id = y.Cells(y.Cells.Count - 1).Value
                        tname_id2 = ""
                        fullname = get_tabname(db, creator, Tname, True, "", False, False, "")
                    Else
                        ' Temporary names are trimmed at their last underscore and any trailing
                        ' underscores removed: "#t____0001" becomes "#t___" and then "#t".
                        If switchdb = "tempdb" And Strings.Left(Tname, 1) = "#" And db.aqt_type = "E" Then
                            l = InStrRev(Tname, "_")
                            If l > 1 Then
                                Tname = Strings.Left(Tname, l - 1)
                                Do While Strings.Right(Tname, 1) = "_"
                                    Tname = Strings.Left(Tname, Len(Tname) - 1)
                                Loop
                            End If
                        End If
                        ' The id comes from the last column and the second id from the one before
                        ' it; z > 0 guards a grid with a single column.
                        tname_id = Trim(y.Cells(z).Value)
                        If z > 0 Then tname_id2 = Trim(y.Cells(z - 1).Value)
                        If db.aqt_type = "Y" Then
                            If ObjTree.type = "U" Then
                                creator = Trim(y.Cells(0).Value)
                                Tname = Trim(y.Cells(1).Value)
                            End If
                        End If
                        qf = ObjListEntry.queryflag
                        ' When the list entry's queryflag is "s", creator and name come from the
                        ' first two cells and override the earlier values.
                        If qf = "s" Then
                            creator = Trim(y.Cells(0).Value)
                            Tname = Trim(y.Cells(1).Value)
                        End If
                    End If

                End If
            End If
            ' Once a row is current, visible admin buttons are enabled, but only if
            ' menu3_setup_action found actions.
            If tsadmin.Visible Then
                Dim t As ToolStripItem
                For Each t In tsadmin.Items
                    If t.Visible And has_tb2_items Then
                        t.Enabled = True
                    End If
                Next
            End If
        Else
            ' An empty grid clears the name and ids but keeps creator, which still feeds fullname
            ' below.
            Tname = ""
            tname_id = ""
            tname_id2 = ""
        End If
        ' fullname is built from creator and Tname unless a display type has already set it.
        If fullname = "" Then
            fullname = get_tabname(db, creator, Tname, True, "", False, False, "")
        End If
        Exit Sub
None:
        Call err_msg_simple("set_tname_sg", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Toolbar counterpart of set_menu_buttons. The "text" button copies mengensource.Enabled,
    ''' which set_menu_buttons may have switched off in oem_mode.
    ''' </summary>
    Private Sub set_toolbar_buttons(ByRef objtype As String)
        Dim tabtype, datacomp_enab As Boolean
        On Error Resume Next
        tabtype = is_tabletype(objtype)
        datacomp_enab = tabtype And Not oem_mode
        butt_setenabled(ts, "table", tabtype Or objtype = "query" Or objtype = "grd")
        Call butt_setvis(ts, "export", (tabtype Or objtype = "query") And Not oem_mode And objtype <> "grd")
        butt_setvis(ts, "datacomp", datacomp_enab)
        Call set_loadbutton_visible(objtype)
        Call butt_setvis(ts, "search", datacomp_enab)
        Call butt_setenabled(ts, "query", (tabtype Or objtype = "query") And Not objtype = "grd")
        Call butt_setenabled(ts, "text", mengensource.Enabled)
        Call butt_setvis(ts, "alter", show_adm)
        Call set_mon_visible()
    End Sub
    Public Sub setfont()
        ' The tree font name and size come from the per-database options for db.
        tv.Font = New Font(opt.db_fontname(db), CSng(opt.db_fontsize(db)))
    End Sub
    ''' <summary>
    ''' Fills the create menu menh with the "new" actions of the admin configuration, skipping
    ''' actions whose ShowIf condition fails and duplicate captions.
    ''' </summary>
    Private Sub setup_action_create()
        Dim sel_images(50) As Int16
        Dim acf As Boolean
        Dim i As Int16
        Dim a As Collection
        Dim n As admactionobj
        Dim ac As String
        Dim mnu As ToolStripItem
        Dim act_new, act_img As String
        Dim miAction As ToolStripMenuItem
        On Error GoTo err_label
        Call load_admcfg_file()
        a = New Collection
        Call get_actions_new(db, a)
        menh.DropDownItems.Clear()
        For Each n In a
            ' An empty ShowIf means the action is always listed; otherwise adm_showif decides.
            If n.ShowIf <> "" Then
                acf = adm_showif(db, n.ShowIf)
                If Not acf Then GoTo next_item
            End If
            act_new = n.title
            ' A leading "New " is stripped, so "New Table" is shown as "Table". Captions are
            ' compared case-insensitively, so only the first action per caption is kept.
            If Mid(act_new, 1, 4) = "New " Then act_new = Mid(act_new, 5)
            For Each mnu In menh.DropDownItems
                If StrComp(mnu.Text, act_new, vbTextCompare) = 0 Then GoTo next_item
            Next
            act_img = admin_get_image(n)
            miAction = menh.DropDownItems.Add(act_new)
            Call set_menu_image(miAction, act_img)
            ' The action number is stored in Tag as a string.
            miAction.Tag = n.actionno.ToString
next_item:
        Next
        ' The create menu is hidden when no action was added.
        menh.Visible = (menh.DropDownItems.Count > 0)
        Exit Sub
err_label:
        Call err_msg_simple("setup_create", Err.Description, "")
    End Sub
#End Region
End Class
