Partial Friend Class dbatab
	Inherits System.Windows.Forms.Form

    '080
    ' middle_grid_display_type values
    '   middle_grid_display_type = 0, items selected based on object_type
    '   middle_grid_display_type = 1, favorites selected
    '   middle_grid_display_type = 2, search started but not yet displayed.
    '         Force selection of all objects, not just the displayed type

    Private Sub menu3_setup( _
                            ByRef objtype As String, _
                            Optional ByVal do_rebuild As Boolean = False _
                            )

        ' Wraps build_context_menu for the object-list grid. Pass do_rebuild when the cached menu
        ' must be rebuilt even though objtype has not changed; any error is reported under the
        ' "menu3_setup" label and the menu stays as it was.
        On Error GoTo L0
        ' Emptying the Tag defeats the early exit in build_context_menu, which skips work when the
        ' Tag already equals objtype and the menu has items.
        If do_rebuild Then
            menObjList.Tag = ""
        End If

        ' True routes the View and Administer dropdown clicks to menObjList_ItemClicked. cmbdata
        ' is cleared and refilled with the same view entries that go into the View submenu.
        build_context_menu(menObjList, objtype, cmbdata, True, ObjDetail)

        Exit Sub

L0:
        err_msg_simple("menu3_setup: ", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Builds one context menu in a fixed order: data items for tables, queries and grd files; Run
    ''' Procedure; a View submenu from objdet; an Administer submenu from the admin config;
    ''' table-only items; and a favorites toggle. The menu's Tag caches the objtype it was built
    ''' for. When objdet is Nothing the method returns before touching cm, so the previous items
    ''' stay.
    ''' </summary>
    Private Sub build_context_menu( _
                                    ByVal cm As ContextMenuStrip, _
                                    ByVal objtype As String, _
                                    ByVal cmb As ComboBox, _
                                    ByVal xgtabgrid As Boolean, _
                                    ByVal objdet As AQTCfjObjDetail _
                                    )

        Dim obj_name As String
        Dim is_readonly As Boolean
        ' Set by build_context_menu_admin through ByRef: 0 means that submenu was already built
        ' for this type, 1 means hide it, and 2 means show it. It starts at the Short default of
        ' 0.
        Dim show_admin_button As Short
        Dim t2 As ToolStripMenuItem
        Dim t3 As ToolStripMenuItem
        Dim a3 As ToolStripSeparator
        Dim a5 As ToolStripSeparator
        Dim a7 As ToolStripSeparator
        Dim a9 As ToolStripSeparator

        Dim msgtext As String
        Dim ttext As String
        Dim utext As String

        Try

            '080 forget it if no objdetail
            If objdet Is Nothing Then Exit Sub

            'if nothing needs to be done, exit
            If cm.Tag = objtype And cm.Items.Count > 0 Then Exit Sub
            ' The Tag is recorded before the rebuild. A later call for the same objtype returns
            ' early as long as the menu still has items.
            cm.Tag = objtype

            cm.Items.Clear()

            ' In simple-menu mode the whole menu is just the view entries. cm is passed as the
            ' target, so build_context_menu_view adds them straight to the top level instead of to
            ' a View submenu.
            If optexp_simple_menus Then
                '080 for testing
                build_context_menu_view(cm, Nothing, cmb, objdet)
                Return
            End If

            If is_tabletype(objtype) Or objtype = "query" Or objtype = "grd" Then '051 include query
                obj_name = get_objname(db.db_group, objtype)

                'hardcode data menu items for tables 
                add_contextmenustrip_item(cm, "Display", "table", "Display data", "table")
                add_contextmenustrip_item(cm, "Build Query using SQL window", "sql", "", "sql")
                add_contextmenustrip_item(cm, "Build Query using Query Builder", "query", "", "query")

                'put a separator line between view and action criteria
                a7 = New ToolStripSeparator()
                cm.Items.Add(a7)

            End If

            'run procedure are hard coded
            is_readonly = db.allow_update = 2 Or opt.readonlymode(db)
            ' Run Procedure needs all three conditions: an objtype whose first character is "B", a
            ' connection that is not read-only (allow_update not 2 and not opt.readonlymode), and
            ' a db.aqt_type other than "B".
            If strLeft(objtype, 1) = "B" And Not is_readonly And db.aqt_type <> "B" Then
                add_contextmenustrip_item(cm, "Run Procedure", "run", "", "run")

                a9 = New ToolStripSeparator()
                cm.Items.Add(a9)
            End If

            'view items are data driven (stored in the cfg file)
            'Load standard views from the cfg file
            t2 = New ToolStripMenuItem()
            ' t3 starts as a detached item, so the visibility test below always has an object,
            ' even when show_adm is off and no Administer submenu is added.
            t3 = New ToolStripMenuItem()
            t2 = add_contextmenustrip_item(cm, "View...", "", "", "")
            ' Gives the View submenu a Name, which the ToolStrip item collections accept as a
            ' lookup key.
            t2.Name = "view"               '080
            ' The grid flag picks the click handler. Each rebuild creates a new item, so handlers
            ' are never attached twice to the same item.
            If xgtabgrid Then
                AddHandler t2.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)
            Else
                AddHandler t2.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjDet_ItemClicked)
            End If
            ' cm is Nothing here, so build_context_menu_view fills only t2's dropdown and cmb,
            ' leaving the items already added to cm alone.
            build_context_menu_view(Nothing, t2, cmb, objdet)

            '080
            ' changed to have only one show_adm check here
            'Load standard admin from the cfg file
            If show_adm Then

                t3 = add_contextmenustrip_item(cm, "Administer...", "", "", "")
                If xgtabgrid Then
                    AddHandler t3.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)
                Else
                    AddHandler t3.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjDet_ItemClicked)
                End If
                ' menadmn is emptied before the first admin build. The build passes it as tsi2,
                ' which only carries it along.
                menadmn.DropDownItems.Clear()

                ' Fills t3 and sets show_admin_button from what the admin config offers for this
                ' objtype.
                build_context_menu_admin(t3, objtype, xgtabgrid, menadmn, show_admin_button)

                'add standard admin actions to objtree menu
                If xgtabgrid Then
                    ' For the grid, menadmn mirrors the Administer submenu. It is emptied when
                    ' there is nothing to show; otherwise it is built with the same actions, and
                    ' that second build's result overwrites show_admin_button.
                    If show_admin_button = 1 Then
                        menadmn.DropDownItems.Clear()
                    Else
                        build_context_menu_admin(menadmn, objtype, True, Nothing, show_admin_button)
                    End If
                End If

            Else

                show_admin_button = 1

            End If

            ' A value of 0 means the menus were cached, so their visibility is left as it was last
            ' set.
            If show_admin_button > 0 Then
                If Not t3 Is Nothing Then
                    ' Shown only for 2. For example, a type whose only admin action is in the
                    ' "comp" group returns 1, so Administer is hidden.
                    t3.Visible = show_admin_button = 2
                End If

                If xgtabgrid Then
                    menadmn.Visible = show_admin_button = 2
                End If

            End If


            If is_tabletype(objtype) Then

                'add table specific items
                a5 = New ToolStripSeparator()
                cm.Items.Add(a5)

                ' Export, Data Compare, Summarize Table and Find Text stay available in read-only
                ' mode. Load Data and Add New Row are omitted there.
                add_contextmenustrip_item(cm, "Export Data", "export", "Export your data to a file", "export")
                '075 moved to opt variable
                If Not opt.readonlymode(db) Then
                    add_contextmenustrip_item(cm, "Load Data", "load", "Load your data from a file or another table", "load")
                End If

                add_contextmenustrip_item(cm, "Data Compare", "datacomp", "Compare your data to another table", "datacomp")

                '033 removed summary from hasdata section
                '016 moved to all tables
                add_contextmenustrip_item(cm, "Summarize Table", "summary", "Summarize your table", "summary")
                ' Reuses the "summary" image argument of Summarize Table, but its last argument,
                ' "find", differs.
                add_contextmenustrip_item(cm, "Find Text", "summary", "Find Text in table(s)", "find")

                'create menu item to add a new row using the datacard

                '080
                If Not opt.readonlymode(db) Then
                    add_contextmenustrip_item(cm, "Add New Row", "rownew", "Add a new row to your table", "rownew")
                End If

            End If

            'favorites menu
            a3 = New ToolStripSeparator()
            cm.Items.Add(a3)
            ' The early exit compares only objtype. A caller that changes middle_grid_display_type
            ' without clearing the Tag (do_rebuild in menu3_setup) keeps whichever favorites label
            ' was built before.
            If middle_grid_display_type = 1 Then
                obj_name = "Remove from Favorites"
                add_contextmenustrip_item(cm, obj_name, "favdel", obj_name, "favdel")
            Else
                obj_name = "Add to Favorites"
                add_contextmenustrip_item(cm, obj_name, "favadd", obj_name, "favadd")
            End If

        Catch ex As Exception
            ' Errors are caught and reported, so the menu can be left partly built, with its Tag
            ' already set to objtype.
            msgtext = "dbatnew > build_context_menu: "
            ttext = ex.Message
            utext = ""
            err_msg_simple(msgtext, ttext, utext)
        End Try

    End Sub
    ''' <summary>
    ''' Walks objdet's entries and adds each usable one either to cm (when cm is given) or to tsi's
    ''' dropdown, and also lists it in cmb. An entry is skipped when its ShowIf test fails or its
    ''' system query is missing, has no columns or has empty text. A title of exactly "-" becomes a
    ''' separator and is left out of cmb.
    ''' </summary>
    Private Sub build_context_menu_view( _
                                        ByVal cm As ContextMenuStrip, _
                                        ByVal tsi As ToolStripMenuItem, _
                                        ByVal cmb As ComboBox, _
                                        ByVal objdet As AQTCfjObjDetail _
                                        )

        Dim obj_name As String
        Dim cfg_name As String
        Dim detail_entry As AQTCfgObjDetailEntry
        Dim q As ExSysQuery
        Dim error_msg As String
        Dim txt As String
        Dim a0r As ToolStripSeparator
        Dim s1r As ToolStripMenuItem
        Dim listitemobj As ListItemObj

        Dim msgtext As String
        Dim ttext As String
        Dim utext As String

        Try

            ' Each target that was supplied is emptied first, so the menu and the combo always
            ' hold exactly one pass over the entries.
            If Not cmb Is Nothing Then
                cmb.Items.Clear()
            End If

            If Not cm Is Nothing Then
                cm.Items.Clear()
            End If

            If Not tsi Is Nothing Then
                tsi.DropDownItems.Clear()
            End If

            For Each detail_entry In objdet.ObjDetailEntry

                'showif processing
                ' skip this entry if showif for this entry is false
                If detail_entry.ShowIf <> "" Then
                    If Not adm_showif(db, detail_entry.ShowIf) Then Continue For
                End If

                cfg_name = detail_entry.query
                ' The query field is converted with CShort. A non-numeric value raises an
                ' exception, which the Catch reports, and the remaining entries are not processed.
                q = Get_System_Query(db, CShort(cfg_name))
                If Not q Is Nothing Then
                    If q.cols.Count > 0 And q.text <> "" Then

                        txt = detail_entry.title

                        'Check for divider line
                        If txt = "-" Then
                            a0r = New ToolStripSeparator()
                            If cm Is Nothing Then
                                tsi.DropDownItems.Add(a0r)
                            Else
                                cm.Items.Add(a0r)
                            End If

                        Else

                            s1r = New ToolStripMenuItem()
                            s1r.Text = txt
                            ' The config entry is kept on the menu item, so the item carries the
                            ' entry it was built from.
                            s1r.Tag = detail_entry

                            If cm Is Nothing Then
                                tsi.DropDownItems.Add(s1r)
                            Else
                                cm.Items.Add(s1r)
                            End If

                            obj_name = detail_entry.entry_obj_type
                            ' Only a non-numeric entry_obj_type is mapped to a description and
                            ' given an image. A blank or numeric type leaves the item without one.
                            If obj_name <> "" And Not IsNumeric(obj_name) Then
                                '044 fix crash if obj_name is a number (data_type)
                                obj_name = get_objdesc_from_type(db.db_group, obj_name)
                                menu_set_image(s1r, obj_name)
                            End If

                            If Not cmb Is Nothing Then

                                'Finally check for divider line 
                                If Mid(detail_entry.title, 1, 1) <> "-" Then

                                    ' Ampersands are removed for the combo text, so "&Columns" is
                                    ' listed as "Columns", while the menu item keeps the mnemonic.
                                    listitemobj = New ListItemObj(Replace(txt, "&", ""), detail_entry)
                                    cmb.Items.Add(listitemobj)
                                End If

                            End If

                        End If


                    Else

                        ' Configuration problems are only traced when dbug is set and shown when
                        ' ralmevel is set; otherwise the entry is silently skipped.
                        error_msg = "Error in system setup: query " & cfg_name & " not defined or invalid."
                        If dbug Then mod_trace(error_msg, "", "", "", "", "", "", "", "") '074
                        If ralmevel Then MsgBox(error_msg)

                    End If

                Else

                    ' This message takes its header from the form's ObjDetail field, not from the
                    ' objdet argument.
                    error_msg = "No query defined for """ & ObjDetail.header & """ menu. Probable error in system setup."
                    If dbug Then mod_trace(error_msg, "", "", "", "", "", "", "", "") '074
                    If ralmevel Then MsgBox(error_msg)

                End If

            Next

        Catch ex As Exception

            msgtext = "dbatnew > build_context_menu_view: "
            ttext = ex.Message
            utext = ""
            err_msg_simple(msgtext, ttext, utext)

        End Try

    End Sub
    ''' <summary>
    ''' Builds the Administer submenu inside tsi: ten fixed items are added first, then filled and
    ''' shown according to the admin actions configured for objtype. Query, grd and xcf files get
    ''' only file operations. Any other type gets actions from get_actions_for_obj, sorted by
    ''' menu_group. showmenu reports back 0 (cached), 1 (hide) or 2 (show).
    ''' </summary>
    Private Sub build_context_menu_admin( _
                                    ByVal tsi As ToolStripMenuItem, _
                                    ByVal objtype As String, _
                                    ByVal xgtabgrid As Boolean, _
                                    ByVal tsi2 As ToolStripMenuItem, _
                                    ByRef showmenu As Short _
                                    )

        Dim sflag As Boolean 'True if admin menu shows Show Properties item
        Dim xflag As Boolean 'True if admin menu shows Drop item
        Dim aflag As Boolean 'True if admin menu shows Alter item

        Dim ddlflag As Boolean  '045

        Dim actar(50) As Short  '75 increase array size
        Dim menu_area As Short  'number of Create entries
        Dim menu_item As Short  'number of Tools entries
        Dim ddl_count As Short  'number of Generate DDL entries
        Dim auth_count As Short 'number of Administer Authorities entries
        Dim display_tools As Boolean
        Dim obj_name As String

        'use a collection so there is no hard coded limit to the number of objects these actions apply to
        Dim actions As Collection
        Dim temp_action As admactionobj
        Dim display_compfiles As Boolean
        Dim image_name As String
        Dim action_button_name As String

        Dim s1r As ToolStripMenuItem
        Dim s1s As ToolStripMenuItem
        Dim create_menuitem As ToolStripMenuItem
        Dim ddl_menuitem As ToolStripMenuItem
        Dim prop_menuitem As ToolStripMenuItem
        Dim alter_menuitem As ToolStripMenuItem
        Dim drop_menuitem As ToolStripMenuItem
        Dim tools_menuitem As ToolStripMenuItem
        Dim compare_menuitem As ToolStripMenuItem
        Dim editfile_menuitem As ToolStripMenuItem
        Dim rename_menuitem As ToolStripMenuItem
        Dim security_menuitem As ToolStripMenuItem

        Dim ttext As String

        On Error GoTo L0

        'init
        showmenu = 1
        ' With admin menus turned off, the caller sees 1 and hides the submenu.
        If Not show_adm Then Exit Sub

        'if nothing needs to be done, exit
        If tsi.Tag = objtype Then
            showmenu = 0
            Exit Sub
        End If
        tsi.Tag = objtype

        '100 need to reload this every time as dbadmcfg can change every time window is opened
        load_admcfg_file()

        'init
        menu_area = 0 'to count number of new menu choices
        menu_item = 0
        sflag = False
        ' has_tb2_items is not declared here, so resetting it also affects any other code that
        ' reads it. Every recognised menu_group except "comp" sets it, and so do the file-type
        ' branches.
        has_tb2_items = False
        ddlflag = False
        ' With no items in ts, the method returns with showmenu still 1 and only the skeleton-free
        ' Tag set. A second call for the same type then reports 0.
        If ts.Items.Count = 0 Then Exit Sub

        'create menu
        create_menuitem = add_menuitem_item(tsi, "Create", "newtab", "", "newtab", "")

        'display Show Properties button
        prop_menuitem = add_menuitem_item(tsi, "Show Properties", "prop", "", "prop", "")

        'display alter button
        alter_menuitem = add_menuitem_item(tsi, "Alter", "alter", "", "alter", "")

        'EDIT replaces ADV View for grd and ddl files
        editfile_menuitem = add_menuitem_item(tsi, "Edit", "editfile", "", "editfile", "")

        'display rename button
        rename_menuitem = add_menuitem_item(tsi, "Rename", "rename", "", "rename", "")

        'display drop button
        drop_menuitem = add_menuitem_item(tsi, "Drop", "cancel", "", "cancel", "")

        'create tools
        tools_menuitem = add_menuitem_item(tsi, "Tools", "tools", "", "tools", "")

        'create security
        security_menuitem = add_menuitem_item(tsi, "Administer Authorities", "security", "", "security", "")

        'display ddl and compare buttons
        ddl_menuitem = add_menuitem_item(tsi, "Generate DDL", "ddl", "", "ddl", "")
        ' Create, Show Properties, Alter, Edit, Rename, Drop, Tools, Administer Authorities,
        ' Generate DDL and Compare Objects are all added before any config is read. Each is later
        ' shown or hidden, so unused items remain in the dropdown as invisible entries.
        compare_menuitem = add_menuitem_item(tsi, "Compare Objects", "compare", "", "compare", "")

        ' Only the four items that receive dropdown entries get DropDownItemClicked handlers here.
        If xgtabgrid Then
            '071 we pass the xggrid menu as an argument
            AddHandler create_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)
            AddHandler tools_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)
            AddHandler security_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)
            AddHandler ddl_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)
        Else
            '071 assume no xggrid in objectdetail menu
            AddHandler create_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjDet_ItemClicked)
            AddHandler tools_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjDet_ItemClicked)
            AddHandler security_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjDet_ItemClicked)
            AddHandler ddl_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjDet_ItemClicked)
        End If

        'Clear Dropdownitems before adding any new ones.
        create_menuitem.DropDownItems.Clear()
        security_menuitem.DropDownItems.Clear()
        tools_menuitem.DropDownItems.Clear()
        ddl_menuitem.DropDownItems.Clear()

        '021 don't display alter button for xcf files
        If objtype = "query" Or objtype = "grd" Or objtype = "xcf" Then

            'allow editing grd and query files in advanced view mode
            editfile_menuitem.Visible = (objtype = "query")
            ' Edit is visible only when objtype is "query". grd and xcf files get Rename and Drop
            ' but not Edit.
            editfile_menuitem.Tag = "admeditfile"

            'display Rename button
            rename_menuitem.Visible = True
            rename_menuitem.Tag = "admrename"

            'display Drop button
            drop_menuitem.ToolTipText = "Delete file"
            drop_menuitem.Tag = "admcancel"
            ' xflag makes Drop visible in the visibility step at the end.
            xflag = True

            has_tb2_items = True

            '070 make sure extra item handlers are built
            AddHandler editfile_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)
            ' These three handlers always go to menObjList_ItemClicked, whichever grid flag was
            ' passed.
            AddHandler rename_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)
            AddHandler drop_menuitem.DropDownItemClicked, New System.Windows.Forms.ToolStripItemClickedEventHandler(AddressOf Me.menObjList_ItemClicked)

        Else

            'hide these 2 for all objects other than grd and qry files
            editfile_menuitem.Visible = False   'no 3rd level edit for db structures
            rename_menuitem.Visible = False     'don't allow rename of db structures

            'Scan cfg file and process entries for admin
            actions = New Collection

            ' The collection is filled with the configured admin actions that apply to this object
            ' type.
            get_actions_for_obj(db, objtype, actions)

            For Each temp_action In actions

                ttext = temp_action.title

                'get image number for symbol font or picture file
                image_name = admin_get_image(temp_action)

                ' Builds the action key from the action number. For example, actionno 12 gives
                ' "adm12", in the same "adm" form as the fixed "admrename" and "admcancel" tags.
                action_button_name = "adm" & temp_action.actionno.ToString

                ' Each action lands in one place chosen by menu_group. Groups not listed here are
                ' ignored.
                Select Case temp_action.menu_group
                    Case "new"
                        menu_area = menu_area + 1
                        add_menuitem_item(create_menuitem, ttext, image_name, temp_action.title, "", action_button_name)
                        has_tb2_items = True

                    Case "action"       'process action, import and export stuff
                        menu_item += 1
                        add_menuitem_item(tools_menuitem, ttext, image_name, temp_action.title, "", action_button_name)
                        'added for drop menu
                        has_tb2_items = True

                    Case "prop"
                        ' Show Properties, Alter, Drop and Compare hold a single action each. If
                        ' several actions share one of these groups, the last one in the
                        ' collection sets the Tag and ToolTip.
                        prop_menuitem.ToolTipText = ttext
                        prop_menuitem.Tag = action_button_name
                        sflag = True
                        'added for drop menu
                        has_tb2_items = True

                    Case "ddl"
                        'add dropdown menu entry for ddl
                        ddl_count += 1
                        ' DDL entries are the only dropdown entries here that pass "ddl" as the
                        ' fifth argument; the Create, Tools and Authorities entries pass "".
                        add_menuitem_item(ddl_menuitem, ttext, image_name, temp_action.title, "ddl", action_button_name)
                        'added for drop menu
                        ddlflag = True
                        has_tb2_items = True

                    Case "alt"
                        alter_menuitem.ToolTipText = ttext
                        alter_menuitem.Tag = action_button_name
                        aflag = True
                        'added for drop menu
                        has_tb2_items = True

                    Case "drop"
                        drop_menuitem.ToolTipText = ttext
                        drop_menuitem.Tag = action_button_name
                        xflag = True
                        'added for drop menu
                        has_tb2_items = True

                    Case "auth"
                        'add dropdown menu entry for security
                        auth_count += 1
                        add_menuitem_item(security_menuitem, ttext, image_name, temp_action.title, "", action_button_name)
                        'added for drop menu
                        has_tb2_items = True

                    Case "comp"
                        compare_menuitem.Tag = action_button_name
                        ' "comp" shows Compare Objects but leaves has_tb2_items alone, so on its
                        ' own it does not make the caller show the submenu.
                        display_compfiles = True

                End Select


            Next
        End If

        ' With exactly one Create action, its Tag moves onto Create itself and the one-entry
        ' dropdown is dropped. For example, a single "new" action numbered 5 leaves Create tagged
        ' "adm5" with no dropdown.
        If menu_area = 1 Then
            'if only 1 menu item, do not put a popup menu on Create
            create_menuitem.Tag = create_menuitem.DropDownItems(0).Tag
            create_menuitem.DropDownItems.Clear()
        ElseIf menu_area > 1 Then
            ' With several entries, the parent's Tag is blanked, so only the dropdown entries
            ' carry action keys.
            create_menuitem.Tag = ""
        End If

        ' The same single-entry collapse applies to Administer Authorities.
        If auth_count = 1 Then
            security_menuitem.Tag = security_menuitem.DropDownItems(0).Tag
            security_menuitem.DropDownItems.Clear()
        ElseIf auth_count > 1 Then
            security_menuitem.Tag = ""
        End If

        ' The same single-entry collapse applies to Generate DDL.
        If ddl_count = 1 Then
            ddl_menuitem.Tag = ddl_menuitem.DropDownItems(0).Tag
            ddl_menuitem.DropDownItems.Clear()
        ElseIf ddl_count > 1 Then
            ddl_menuitem.Tag = ""
        End If

        ' Visibility follows the counters and flags gathered above. Edit and Rename were already
        ' set in the branches.
        create_menuitem.Visible = (menu_area > 0)
        prop_menuitem.Visible = sflag
        alter_menuitem.Visible = aflag
        drop_menuitem.Visible = xflag
        tools_menuitem.Visible = (menu_item > 0)
        security_menuitem.Visible = (auth_count > 0)
        ddl_menuitem.Visible = (ddl_count > 0)
        compare_menuitem.Visible = display_compfiles

        ' This result drives the visibility of both the Administer submenu and menadmn in
        ' build_context_menu.
        If has_tb2_items Then
            showmenu = 2
        Else
            showmenu = 1
        End If

        Exit Sub

L0:

        ' Errors are reported under the "menu3_setup_act" label, and showmenu keeps whatever value
        ' it had when the error happened.
        err_msg_simple("menu3_setup_act: ", Err.Description, "")

    End Sub
    ''' <summary>
    ''' Fills menobjdet with the detail entries that db_group holds for objtype, keeping the
    ''' looked-up detail in ObjDetailR. xgdata_objtype caches the last type, so a repeat call for it
    ''' does nothing. An empty objtype only clears ObjDetailR and leaves the menu items as they are.
    ''' </summary>
    Private Sub menu4_setup(ByRef objtype As String)

        Dim iv As Short
        Dim query As Short
        Dim obj_name As String
        Dim detail_entry As AQTCfgObjDetailEntry
        Dim q As ExSysQuery
        Dim error_msg As String
        Dim txt As String
        Dim tsitem As ToolStripMenuItem
        Dim a3 As ToolStripSeparator

        On Error GoTo L0

        If objtype = "" Then
            ObjDetailR = Nothing
            Exit Sub
        End If

        If xgdata_objtype = objtype Then
            Exit Sub
        End If
        ' The cache key is stored before the lookup. If FindObjDetail returns Nothing, the menu
        ' stays empty, and later calls for the same type still exit early.
        xgdata_objtype = objtype

        menobjdet.Items.Clear()
        ObjDetailR = db_group.FindObjDetail(xgdata_objtype)
        If ObjDetailR Is Nothing Then Exit Sub

        For Each detail_entry In ObjDetailR.ObjDetailEntry

            'showif processing
            ' skip this entry if showif for this entry is false
            If detail_entry.ShowIf <> "" AndAlso Not adm_showif(db, detail_entry.ShowIf) Then Continue For

            query = detail_entry.query
            q = Get_System_Query(db, query)
            If Not q Is Nothing Then
                If q.cols.Count > 0 And q.text <> "" Then
                    txt = detail_entry.title
                    If txt = "-" Then
                        a3 = New ToolStripSeparator()
                        menobjdet.Items.Add(a3)
                        ' Separators get Tag 99, while data items get their AQTCfgObjDetailEntry.
                        a3.Tag = 99
                    Else
                        tsitem = menobjdet.Items.Add(txt)
                        tsitem.Tag = detail_entry
                        obj_name = detail_entry.entry_obj_type
                        ' As in build_context_menu_view, images are set only for non-numeric,
                        ' non-blank entry types.
                        If obj_name <> "" And Not IsNumeric(obj_name) Then
                            obj_name = get_objdesc_from_type(db_group, obj_name)
                            menu_set_image(tsitem, obj_name)
                        End If

                    End If
                Else
                    error_msg = "Error in system setup: query " & CStr(query) & " not defined or invalid."
                    If ralmevel Then MsgBox(error_msg)
                End If
            Else
                If iv = 1 Then '045 add ralmevel external
                    If ralmevel Then MsgBox("No query defined for """ & ObjDetailR.header & """ menu. Probable error in system setup.")
                End If
            End If
        Next


        Exit Sub

L0:

        err_msg_simple("menu4_setup: ", Err.Description, "")

    End Sub
    ''' <summary>
    ''' Loads the object-type list from ObjList into both the cmbtab combo and the menObjTree menu,
    ''' using the same ampersand-free titles and Tags in both. Entries whose query is missing or
    ''' invalid, or whose ShowIf fails, are left out. It then clears the filter and shows the combo
    ''' only when there is more than one choice.
    ''' </summary>
    Private Sub cmbtab_load()

        On Error GoTo L0

        Dim r9 As Short
        Dim query As Short
        Dim error_msg As String
        Dim q As ExSysQuery
        Dim tsitem As ToolStripMenuItem
        Dim obtitle As String
        Dim listitemobj As ListItemObj
        Dim detail_entry As AQTCfgObjListEntry

        cmbtab.Items.Clear()
        menObjTree.Items.Clear()

        ' With no ObjList, both controls stay empty and the filter, search and visibility steps
        ' below are skipped.
        If ObjList Is Nothing Then Exit Sub

        For Each detail_entry In ObjList.ObjListEntry

            query = detail_entry.query

            q = Get_System_Query(db, query)

            If Not q Is Nothing Then
                If q.cols.Count > 0 And q.text <> "" Then

                    '056
                    'skip if ShowIf value is false
                    If detail_entry.ShowIf <> "" AndAlso Not adm_showif(db, detail_entry.ShowIf) Then
                        Continue For
                    End If


                    obtitle = detail_entry.title
                    obtitle = Replace(obtitle, "&", "")

                    '050
                    listitemobj = New ListItemObj(obtitle, detail_entry)
                    cmbtab.Items.Add(listitemobj)

                    ' Each entry remembers its combo position, counting only entries that were
                    ' added. For example, if the second configured entry is skipped, the third one
                    ' gets index 1.
                    detail_entry.cmbtab_index = cmbtab.Items.Count - 1

                    tsitem = menObjTree.Items.Add(obtitle)
                    tsitem.Tag = detail_entry

                Else
                    error_msg = "Error in system setup: query " & CStr(query) & " not defined or invalid."
                    If ralmevel Then MsgBox(error_msg)
                End If
            Else
                If ralmevel Then MsgBox("No query defined for """ & detail_entry.title & """ menu. Probable error in system setup.")

            End If


        Next

        r9 = cmbtab.Items.Count
        If r9 = 0 Then

            If ralmevel Then MsgBox("Error: no menu2 entries defined")

        End If

        search_string = ""

        ' cmbtab_Visible is updated on every load, but the control's own visibility changes only
        ' below, when it differs.
        cmbtab_Visible = r9 > 1
        txtfilter.Text = ""
        ' The filter text is emptied before set_filter, so the filter runs with no text after
        ' every reload.
        set_filter()

        '059 avoid extra form resize if not needed
        If cmbtab.Visible <> (r9 > 1) Then
            cmbtab.Visible = r9 > 1
            form_resize()
            System.Windows.Forms.Application.DoEvents()
        End If

        Exit Sub

L0:

        ' Errors are reported under the "menu2_setup" label.
        err_msg_simple("menu2_setup: ", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Saves window positions, then settles an open transaction before closing. If nothing has been
    ''' updated, it commits and ends the transaction without asking. Otherwise the user chooses Yes
    ''' to commit, No to close without a commit here, or Cancel to keep the form open.
    ''' </summary>
    Private Sub dbatab_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' Cancel is worked on as a local copy and written back at the end. An exception skips
            ' that write-back, so the close then goes ahead as originally requested.
            Dim Cancel As Boolean = eventArgs.Cancel
            Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

            '* Do not use Me.Close in either Form->Closing or Unload events.
            '* Use 'e.cancel = True' to abort the form unload.
            Dim db_resp As Short
            Dim b1 As Short
            Dim dbobj As AQTDBInterface.aqtdb

            dbobj = db.dbobj '075

            ' Positions are saved before the prompt, so they are stored even when the user cancels
            ' the close.
            save_positions()

            If dbobj.InTransaction() Then

                If db.dbobj.NumRowsUpdated = 0 Then

                    db_commit(db, True, False)
                    db_trans(db, False, True)

                Else

                    b1 = 6
                    ' The prompt text comes from do_msg, and the MsgBoxResult is compared as a
                    ' Short against the Cancel, Yes and No values.
                    db_resp = CShort(MsgBox(do_msg(b1, db), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation))
                    Select Case db_resp

                        Case MsgBoxResult.Cancel        'cancel click
                            Cancel = True
                        Case MsgBoxResult.Yes        'yes click
                            ' A non-empty return from db_commit counts as failure and keeps the
                            ' form open. db_trans still runs afterwards in either case.
                            If db_commit(db, True, False) <> "" Then
                                MsgBox("Unable to Commit" & vbNewLine & errmsg)
                                Cancel = True
                            End If
                            db_trans(db, False, True)
                        ' No does nothing in this handler, so the form closes without a commit or
                        ' an explicit rollback here.
                        Case MsgBoxResult.No        'no click

                    End Select

                End If

            End If

            eventArgs.Cancel = Cancel

        Catch ex As Exception

            ' Errors go to err_msg_debug rather than err_msg_simple.
            err_msg_debug("dbatnew > dbatab_FormClosing: ", ex.Message, "")

        End Try

    End Sub
    Private Sub dbatab_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        Try

            ' Layout runs only while this form is the active MDI child. Resize events on inactive
            ' children are ignored.
            If Not Equals(dbamdi.ActiveMdiChild, Me) Then Exit Sub

            form_resize()

        Catch ex As Exception

            err_msg_simple("dbatnew > dbatab_Resize: ", ex.Message, "")

        End Try

    End Sub

#Region "menu declarations"
    Public WithEvents B As System.Windows.Forms.ToolStripSeparator

#End Region

End Class
