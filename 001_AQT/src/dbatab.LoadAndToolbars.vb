' Sets up the database explorer form when it loads and runs the query behind a clicked detail
' entry. The Load handler applies colours and grid styles first, then builds the menus, the three
' toolbars, the splitter positions and the object tree root. Toolbars come from comma-separated
' button lists, and their dropdown buttons are wired to handlers that pass the clicked item's Name
' and Tag on to item_clicked or admin_item_clicked. show_toolbar stores the abort button, which
' grdtabclick later hands to every query call. grdtabclick reads form state set elsewhere
' (ObjDetailEntry, Tname, creator, tname_id) and picks the grid, the text editor or the chart to
' show the result.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing
Imports Xceed.Grid
Imports Xceed.Chart
Imports Xceed.Chart.Core
Imports Xceed.Chart.Utilities
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms
Imports System.Data.SqlClient
Imports AQTDatabase.db
Imports Syncfusion.XlsIO

Partial Friend Class dbatab
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' With On Error GoTo and Resume Next, a failing step is reported through err_msg_simple and
	''' setup carries on with the next statement, so one bad option does not stop the rest of the
	''' form from loading.
	''' </summary>
	Private Sub dbatab_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_handler
		Dim objentry_path As String
		initialise_form(Me)
        ' For regtype "R" or "X", image entries 3, 4 and 5 get Tags made by joining two numbers
        ' formatted with "#" placeholders. That format adds no padding or leading zeros, so the
        ' string's length depends on the values.
        If regtype = "R" Or regtype = "X" Then
            objentry_path = part1.ToString("##########") & part2.ToString("##########")
            dbamdi.imagetab.Images.Item(3).Tag = objentry_path
            objentry_path = part1U.ToString("##########") & part2U.ToString("##########")
            dbamdi.imagetab.Images.Item(4).Tag = objentry_path
            objentry_path = part1V.ToString("##########") & part2V.ToString("##########")
            dbamdi.imagetab.Images.Item(5).Tag = objentry_path
        End If

        tv.ImageList = dbamdi.imglAQT
        MainMenu1.ImageList = dbamdi.imagetab

        db.f = Me

        query_displayed = False
        menchartm.Visible = philc
        menchartR.Visible = philc
        mensess.Visible = philc
        menviewxml.Visible = philc
        menfindtext.Visible = True
        cmbtab_Visible = True

        tsexp_has_items = False
        ' Each grid gets its own selection tracker. admin_dropdown_item_clicked reads from
        ' xgtab_gridsel, and grdtabclick resets xgdata_gridsel before it loads new rows.
        xgtab_gridsel = New GridSelection(False) : xgtab_gridsel.SetGrid(xgtab)
        xgdata_gridsel = New GridSelection(False) : xgdata_gridsel.SetGrid(xgdata)

        set_database_options()

        ' The counter is raised before add_button, so each explorer form opened in this session
        ' passes a higher sequence number to the MDI parent.
        dbatab_seq = dbatab_seq + 1
        button_id = dbamdi.add_button(Me, "dbs", db.Name, "A", dbatab_seq, sbutt, "")
        window_setpos_simple(Me, 2, 5, windowname, False, False, dbatab_dividorpos1, dbatab_dividorpos2, 0, 0, False)
        setfont()
        history_init()

        Dim doing_tabs As Boolean = True
        ' primarysec is spliced into the default toolbar list. It is "squery," and becomes
        ' "squery,objsearch," when the database group has any object searches.
        Dim has_objsearches As Boolean = db.db_group.ObjSearches.Count > 0
        Dim primarysec As String
        If doing_tabs Then
            primarysec = "squery,"
        Else
            primarysec = ","
        End If
        menquery.Visible = doing_tabs
        menobjsearch.Visible = has_objsearches
        If has_objsearches Then primarysec = primarysec & "objsearch,"

        init_menu()
        init_ts(ts)
        init_ts(tsadmin)
        init_ts_simple(tstv)
        init_ts_simple(tsobj)
        init_ts_simple(tsdet)
        init_context_menu(menObjTree)
        init_context_menu(menObjList)
        init_context_menu(menobjdet)
        init_context_menu(mentoolcustt)
        toolbar_id = "tab"
        ' This is a comma-separated button list in which an empty entry sits between two adjacent
        ' commas. Because primarysec ends with a comma, "fav," & "squery," & ",favadd" yields
        ' "fav,squery,,favadd", giving an empty entry after the inserted names.
        default_toollist = "conn,reconn:d:0,,print:a:0,copy:d:0,explorer,fav," & primarysec & ",favadd:d:0,favaddm:d:0,alter:d:0,find,gridmid:a:0,gridright:a:0,,sql,table,search,query,,export,load:a," & "datacomp:a,sysmon,run,text,,prop,pause,abort," & "help"
        ' toolbar_id and default_toollist must be set before this call. show_toolbar also assigns
        ' abortbutton and pausebutton, and butt_setvis can only hide "run" once the toolbar
        ' exists.
        show_toolbar()
        butt_setvis(ts, "run", False)
        setup_tsobjdet()

        loading_form = False
        statmsg.Top = Me.Height - statmsg.Height
        txtfilter.Text = ""
        set_filter()
        form_resize()
        ' The saved first divider is used only if it is above Panel1MinSize and below half of
        ' sc1's width. For example, with a width of 1200 a saved value of 700 fails, so sc1 falls
        ' back to 300 and sc2 to 40% of its width.
        If dbatab_dividorpos1 > sc1.Panel1MinSize And dbatab_dividorpos1 < sc1.Width / 2 Then
            sc1.SplitterDistance = dbatab_dividorpos1
        Else
            sc1.SplitterDistance = sc1.Width / 4
            sc2.SplitterDistance = sc2.Width * 0.4
            If dbug Then
                mod_trace("dbatnew > load", "Cannot set Dividor1", dbatab_dividorpos1.ToString, sc1.Width.ToString, "", "", "", "", "")
            End If
        End If
        ' The second divider must leave both panels at least their minimum size. When it is
        ' rejected, sc2 keeps its current distance, which is the 40% value if the first check also
        ' failed.
        If dbatab_dividorpos2 > sc2.Panel1MinSize And dbatab_dividorpos2 < (sc2.Width - sc2.Panel2MinSize) Then
            sc2.SplitterDistance = dbatab_dividorpos2
        Else
            If dbug Then
                mod_trace("dbatnew > load", "Cannot set Dividor2", (dbatab_dividorpos2).ToString, sc2.Panel1MinSize.ToString, sc2.Width.ToString, "", "", "", "")
            End If
        End If

        ' The admin toolbar always uses its default list, with caption mode 0. show_toolbar_admin
        ' expects the newtab, tools, security and ddl buttons from this list to exist.
        toolbar_id_admin = "admin"
        default_toollist_admin = "newtab:a,prop,alter,editfile,rename,cancel,tools:a,ddl:a,security:a,compare"
        toollist_admin = default_toollist_admin
        showcaption_admin = 0
        show_toolbar_admin()


        build_tsexp()
        build_tstv()

        set_showadm(True)
        ' The timer runs only when the database's discint option is positive. A value of zero or
        ' below leaves it disabled.
        timdbs.Enabled = opt.discint(db) > 0

        set_control_positions()
        ' Favourites are shown only when the option is on and the favourites file exists. The
        ' explorer view is shown exactly when favourites are not.
        fav_displayed = opt.showfav(db) And fileexists(db.fav_fname, True)
        explorer_displayed = Not fav_displayed
        init_ec(ec, True, Nothing)
        ec.ShowHorizontalSplitters = False
        ec.ContextMenuEnabled = False
        ec.SaveOnClose = False
        mencmwrap.Checked = True
        ' Each context-menu item takes its image from its own Tag. The find item is then given the
        ' "find" image explicitly.
        For Each mnuItem As ToolStripMenuItem In cm.Items
            set_menu_image(mnuItem, mnuItem.Tag)
        Next
        set_menu_image(mencmfind, "find")

        setup_grid(xgtab, opt.stylesheet_name_dbexplorerM(db))
        setup_grid(xgdata, opt.stylesheet_name_dbexplorerR(db))

        menexit.Text = "&Close connection to " & db.Name
        menreconn.Text = "&Reconnect to " & db.Name

        gridclicked = "xgtab"
        cmbdbs.Visible = False
        ' The dbms menu shows for aqt_type "O" databases, or when adm_showif allows it for the
        ' group's oradbms setting.
        mendbms.Visible = db.aqt_type = "O" Or sysadmin.adm_showif(db, db.db_group.oradbms)
        switchdb = ""
        ' dbatab_init refreshes the database details before the tree is cleared and rebuilt below.
        dbatab_init() '--> refresh database details

        setting_up = "Y"
        ' The tree is reset to a single root node with key "db", showing db.basename and the
        ' "Database" image. Deeper nodes are added later.
        ObjTree = Nothing
        tv.Nodes.Clear()
        With tv.Nodes.Add("db", db.basename, "Database")
            .EnsureVisible()
        End With

        xgtab_display = -1
        ' blnDbatab_load is True only from here until show_explorer_fav(False) returns.
        blnDbatab_load = True
        ' For non-ODBC connections the database combo is shown only when dbsysowner is non-empty.
        ' For ODBC connections, configuration is disabled instead.
        If Not db.useodbc Then
            'check if there are objects  
            If Len(db.dbsysowner) > 0 Then
                cmbdbs.Visible = True
            End If
        Else
            menconfig.Enabled = False
        End If
        creator = ""
        creator_id = ""
        show_explorer_fav(False)
        blnDbatab_load = False
        show_checkboxes()
        menconfiga.Visible = show_adm
        ' Without admin rights the create, databaseNet and ddl actions are not set up, and the
        ' admin toolstrip and its menu are hidden.
        If show_adm Then
            setup_action_create()
            setup_action_databaseNet()
            setup_action_ddl()
        Else
            tsexp.Visible = False
            mend.Visible = False
        End If

        mensimpmen.Checked = optexp_simple_menus
        set_admintoolbar_position(optexp_admin_toolbar_location)
        ' Saved shortcut keys are stored under "Menu" by window name. They are applied to this
        ' form's menu and to the MDI parent's menu with different third arguments. If MdiParent is
        ' not a dbamdi, CType throws and the error handler resumes.
        Dim tab_sc As String = Get_Setting("Menu", windowname, "", False, False)
        If tab_sc <> "" Then
            ApplyMenuShortCutKeys(MainMenu1.Items, tab_sc, True)
            ApplyMenuShortCutKeys(CType(MdiParent, dbamdi).MainMenu1.Items, tab_sc, False)
        End If

        ' casenames 1 checks case-sensitive find and 2 unchecks it. Any other value leaves the
        ' checkbox as it was.
        Select Case db.casenames
            Case 1
                chkfindcase.Checked = True
            Case 2
                chkfindcase.Checked = False
        End Select
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
err_handler:
        err_msg_simple("dbatab_load", Err.Description, "")
        Resume Next
    End Sub

    ''' <summary>
    ''' Applies the shared grid setup with the given stylesheet, then removes the border.
    ''' </summary>
    Private Sub setup_grid(ByVal xg As Xceed.Grid.GridControl, ByVal stylesheet As String)
        grid_setup_xg(xg, True, True, stylesheet)
        With xg
            .BorderStyle = BorderStyle.None
        End With
    End Sub

    ''' <summary>
    ''' True styles the middle grid xgtab with the M stylesheet, and False styles the data grid
    ''' xgdata with the R stylesheet. Both use the "DB1" style and the database font options.
    ''' </summary>
    Public Sub set_style(ByVal middlegrid As Boolean)
        Dim xg As Xceed.Grid.GridControl
        If middlegrid Then
            xg = xgtab
            GridApplyStyle(xg, opt.stylesheet_name_dbexplorerM(db), "DB1")
        Else
            xg = xgdata
            GridApplyStyle(xg, opt.stylesheet_name_dbexplorerR(db), "DB1")
        End If


        With xg
            .Trimming = System.Drawing.StringTrimming.Character
            .BorderStyle = BorderStyle.None
        End With
        set_font_xg(xg, opt.db_fontname(db), opt.db_fontsize(db), False, True, opt.db_fontscript(db))
    End Sub

    ''' <summary>
    ''' Styles both grids, then colours the header panels and labels from the database's explorer
    ''' header colours.
    ''' </summary>
    Private Sub set_database_options()
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        Dim dlb_statbackcolornorm As Color
        Dim dlb_statforecolorsel As Color

        set_style(True)
        set_style(False)
        set_backcolor(Me, db)
        dlb_statbackcolornorm = opt.dbexplorer_header_backcolor(db)
        dlb_statforecolorsel = opt.dbexplorer_header_forecolor(db)
        pnltv.BackColor = dlb_statbackcolornorm
        pnlobjlist.BackColor = dlb_statbackcolornorm
        lblobj.BackColor = dlb_statbackcolornorm
        pnlobjdet.BackColor = dlb_statbackcolornorm
        lbltv.ForeColor = dlb_statforecolorsel
        lblobj.ForeColor = dlb_statforecolorsel
        lbldet.ForeColor = dlb_statforecolorsel
        set_db_options(db)
    End Sub

    Private Sub admin_dropdown_item_clicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        'Click a dropdown button that contains the create buttons
        Try
            ' Only the first item from the middle grid's selection is passed, together with the
            ' object type shown there.
            Dim gridsel As Collection = xgtab_gridsel.GetSelectedItems(0)
            admin_item_clicked(e.ClickedItem.Name, e.ClickedItem.Tag, xgtab_objtype, gridsel, False)
        Catch ex As Exception
            err_msg_simple("dbatnew > admin_dropdown_item_clicked: ", ex.Message, "")
        End Try
    End Sub

    Private Sub ts_dropdown_item_clicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        Try
            ' The clicked item's Name and Tag identify the action, for example "loads" or
            ' "datacompm" from the dropdowns built in show_toolbar.
            item_clicked(e.ClickedItem.Name, e.ClickedItem.Tag, False)
        Catch ex As Exception
            err_msg_simple("dbatnew > ts_dropdown_item_clicked: ", ex.Message, "")
        End Try
    End Sub

    Private Sub show_toolbar()
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        'second parameter is the list of buttons to display for a tab
        Dim ddbutt As ToolStripDropDownButton
        Dim load As ToolStripItem
        Try
            ' The button list used comes from get_toolbar_info, which is given the default list,
            ' so the built toolbar can differ from default_toollist.
            toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)
            setup_toolbar_ts(ts, toolbar_id, toollist, showcaption)

            ' Items(key) returns Nothing when a button is not in the list, so abort and pause are
            ' touched only when present.
            abortbutton = ts.Items("abort")
            pausebutton = ts.Items("pause")
            If Not abortbutton Is Nothing Then abortbutton.Enabled = False
            If Not pausebutton Is Nothing Then pausebutton.Visible = False
            set_menu_buttons(current_objtype, True)
            load = ts.Items("load")

            If Not load Is Nothing Then
                ' Dropdown entries are added only when the item is a ToolStripDropDownButton. A
                ' plain button named "load" or "datacomp" gets no submenu.
                If TypeOf load Is ToolStripDropDownButton Then
                    ddbutt = ts.Items("load")
                    ddbutt.Margin = New Padding(0, 3, 0, 3)
                    AddHandler ddbutt.DropDownItemClicked, AddressOf ts_dropdown_item_clicked
                    add_toolbar_dropdownitem(CType(ddbutt, ToolStripDropDownItem), "Load Single Table", "", "loads", False, "", True)
                    add_toolbar_dropdownitem(CType(ddbutt, ToolStripDropDownItem), "Load all Tables in Schema", "", "loadm", False, "", True)
                End If
            End If

            load = ts.Items("datacomp")
            If Not load Is Nothing Then
                If TypeOf load Is ToolStripDropDownButton Then
                    ddbutt = ts.Items("datacomp")
                    ddbutt.Margin = New Padding(0, 3, 0, 3)
                    AddHandler ddbutt.DropDownItemClicked, AddressOf ts_dropdown_item_clicked
                    add_toolbar_dropdownitem(CType(ddbutt, ToolStripDropDownItem), "Compare Two Tables", "", "datacomps", False, "", True)
                    add_toolbar_dropdownitem(CType(ddbutt, ToolStripDropDownItem), "Compare all Tables in Schema", "", "datacompm", False, "", True)
                End If
            End If

        Catch ex As Exception
            err_msg_simple("dbatnew > show_toolbar: ", ex.Message, "")
        End Try
    End Sub

    Private Sub show_toolbar_admin()
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        'second parameter is the list of buttons to the user configuration
        Dim ddbutt As ToolStripDropDownButton
        Try
            setup_toolbar_ts(tsadmin, toolbar_id_admin, toollist_admin, showcaption_admin)
            ' set click events on the dropdown buttons so they display their own drop down list
            ddbutt = CType(tsadmin.Items("newtab"), ToolStripDropDownButton)
            AddHandler ddbutt.DropDownItemClicked, AddressOf admin_dropdown_item_clicked
            ddbutt = CType(tsadmin.Items("tools"), ToolStripDropDownButton)
            AddHandler ddbutt.DropDownItemClicked, AddressOf admin_dropdown_item_clicked
            ddbutt = CType(tsadmin.Items("security"), ToolStripDropDownButton)
            AddHandler ddbutt.DropDownItemClicked, AddressOf admin_dropdown_item_clicked
            ddbutt = CType(tsadmin.Items("ddl"), ToolStripDropDownButton)
            AddHandler ddbutt.DropDownItemClicked, AddressOf admin_dropdown_item_clicked
        Catch ex As Exception
            err_msg_simple("dbatnew > show_toolbar_admin: ", ex.Message, "")
        End Try
    End Sub

    Private Sub setup_tsobjdet()
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        Dim ari As Short
        Dim alltools As String
        Try
            ' Both strips are cleared first, so calling this again rebuilds them rather than
            ' appending. The chart button exists in both but starts hidden.
            tsobj.Items.Clear()
            tsdet.Items.Clear()
            alltools = "chart,refresh"
            setup_toolbar_ts(tsobj, "tsobj", alltools, 0)
            tsobj.Items("chart").Visible = False
            alltools = "chart,updown,refresh"
            setup_toolbar_ts(tsdet, "tsdet", alltools, 0)
            tsdet.Items("chart").Visible = False
            ' On tsobj only the first item's margin is zeroed, while every tsdet item is zeroed by
            ' the loop.
            tsobj.Items(0).Margin = New Padding(0, 0, 0, 0)

            For ari = 0 To tsdet.Items.Count - 1
                tsdet.Items(ari).Margin = New Padding(0, 0, 0, 0)
            Next
        Catch ex As Exception
            err_msg_simple("dbatnew > setup_tsobjdet: ", ex.Message, "")
        End Try
    End Sub

    Private Sub set_control_positions()
        Try
            ' sc1 is placed 5 pixels below the main toolbar, and sc2 fills sc1's second panel.
            sc1.Top = ts.Top + ts.Height + 5
            sc2.Top = 0
            sc2.Left = 0
            sc2.Width = sc1.Panel2.Width
            sc2.Height = sc1.Panel2.Height
        Catch ex As Exception
            err_msg_simple("dbatnew > set_control_positions: ", ex.Message, "")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' doing_click stays True while the query runs and is cleared on every exit path, including the
    ''' missing-query exit.
    ''' </summary>
    Private Sub grdtabclick()
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        'click event for the bottom grid - (xgdata)
        On Error GoTo err_handler1
        Dim tname_idl As String
        Dim queryno As Short
        Dim msg_from_selection As String
        Dim xs As ExSysQuery
        Dim disp_delim As String
        Dim sch As String


        msg_from_selection = ""
        doing_click = True

        msg_from_selection = ""
        queryno = ObjDetailEntry.query
        ' The query number comes from the selected detail entry. If no system query has that
        ' number, the user is told and nothing is loaded.
        xs = Get_System_Query(db, queryno)

        If xs Is Nothing Then
            MsgBox("No query defined for obj=" & ObjDetail.header & " item=" & ObjDetailEntry.title & ". Probable error in system setup.")
            doing_click = False
            Exit Sub
        End If
        ToolStripStatusLabel1.Text = "Processing query - please wait"

        If dbug Then
            If Not ObjDetail Is Nothing And Not ObjDetailEntry Is Nothing Then
                mod_trace("DBExGrid", "---------->", "entry=" & ObjDetail.header, "item=" & ObjDetailEntry.title, "query=" & queryno.ToString, "parms=" & creator & "+" & Tname & "+" & creator_id & "+" & tname_id, "", "", "")
            End If
        End If
        xgdata_gridsel.ResetSelection()
        ' A query is run only when a table name or table id is set. Otherwise both result labels
        ' are cleared.
        If Len(Tname) > 0 Or Len(tname_id) > 0 Then
            ' Type "D" shows table contents, "G" shows a row count, and any other type runs the
            ' system query through get_system_info_xg.
            If xs.type = "D" Then
                'Display results of a query in grid xgdata - used in the new code.
                Me.ec.Visible = False
                disp_tabcont = True
                scdata.Panel1Collapsed = False
                scdata.Panel2Collapsed = True
                If xgtab_objtype = "query" Then
                    'xgtab contains a list of users tables/views, xgdata contains html with a link to each table
                    disp_delim = opt.semidelim(db)
                    ' Both content calls are limited to 30 rows. That is why exactly 30 rows is
                    ' reported as "First 30 rows displayed", while 12 rows gives
                    ' format_word("row", 12, False) & " displayed".
                    Me.get_query_cont_xg(xgdata, db, "Y", tname_id, Tname, msg_from_selection, 30, Me.button_id, Me.ToolStripStatusLabel1, Nothing, False, abortbutton, disp_delim, "", True)
                Else
                    Call get_tab_cont_xg(xgdata, db, "Y", 1, fullname, creator, Tname, "", msg_from_selection, 30, button_id, ToolStripStatusLabel1, Nothing, creator_id, tname_id, abortbutton, Nothing, xgtab_objtype)
                End If
                If Len(msg_from_selection) > 0 Then
                    ToolStripStatusLabel1.Text = msg_from_selection
                Else
                    ToolStripStatusLabel1.Text = ""
                    If xgdata.DataRows.Count = 30 Then
                        lbldata.Text = "First 30 rows displayed"
                    Else
                        lbldata.Text = format_word("row", xgdata.DataRows.Count, False) & " displayed"
                    End If
                End If
            ElseIf xs.type = "G" Then
                'goes to the database to get the total number of rows in a table- quick way of doing it on Oracle
                ec.Visible = False
                disp_tabcont = True
                scdata.Panel1Collapsed = False
                scdata.Panel2Collapsed = True
                get_table_count(xgdata, db, fullname, "", msg_from_selection, ToolStripStatusLabel1, Nothing, abortbutton, Nothing)

                If Len(msg_from_selection) > 0 Then
                    ToolStripStatusLabel1.Text = msg_from_selection
                Else
                    ToolStripStatusLabel1.Text = ""
                    lbldata.Text = "Row count for table " & fullname
                End If

            Else
                ' The id argument defaults to creator_id. Queries with parm_type "3" take
                ' tname_id2 instead.
                tname_idl = creator_id
                If xs.parm_type = "3" Then
                    tname_idl = tname_id2
                End If
                sch = ObjDetailEntry.entry_obj_type
                Call get_system_info_xg(xgdata, 3, queryno, db, msg_from_selection, creator, Tname, "", showpref, ToolStripStatusLabel1, Nothing, ec, tname_idl, tname_id, sch, Nothing, "", abortbutton, xcdata, False, xgtab_objtype, False, False, False, tname_id2)
                If disp_tabcont Then
                    disp_tabcont = False
                    'either a tool that displayed the data in the preview tree or it was a query
                End If

                ' Types "X", "W" and "Q" put their result in the text editor, so the grid is
                ' hidden. The XML menu appears only when the editor text is XML.
                If xs.type = "X" Or xs.type = "W" Or xs.type = "Q" Then
                    ec.Visible = True
                    xgdata.Visible = False
                    menxml.Visible = is_xml_value(ec.Text)
                Else
                    'result is a grid so ec needs to be invisible
                    ec.Visible = False
                    xgdata.Visible = True
                End If

                ' For "CH" the chart pane is shown and the grid pane collapsed. Otherwise a system
                ' chart is drawn only if the entry names one and the chart pane is not collapsed,
                ' a state that can come from an earlier click.
                If xs.type = "CH" Then
                    'displaying a query resulting chart
                    xcdata.Visible = True
                    xcchart_showing_system_chart = False
                    'make the data grid the panel with zero size (the bottom half)
                    scdata.Panel2Collapsed = False
                    scdata.Panel1Collapsed = True
                    do_chart_msg(xcdata, lbldata)
                ElseIf ObjDetailEntry.chartname <> "" And Not scdata.Panel2Collapsed Then
                    'System chart defined for this entry
                    Call do_chart_local(xgdata, xcdata, lbldet.Text, ObjDetailEntry.chartname, lbldata)
                    scdata.Panel1Collapsed = False
                Else
                    scdata.Panel2Collapsed = True
                    scdata.Panel1Collapsed = False
                End If

                ' With no message, the label reports text or an object count. Any message from the
                ' query is shown in both the label and the status bar.
                If Len(msg_from_selection) = 0 Then
                    If ec.Visible Then
                        lbldata.Text = "text displayed"
                    Else
                        lbldata.Text = format_word("object", xgdata.DataRows.Count, False) & " displayed"
                    End If
                    ToolStripStatusLabel1.Text = ""
                Else
                    lbldata.Text = msg_from_selection
                    ToolStripStatusLabel1.Text = msg_from_selection
                End If
            End If

        Else
            lbldata.Text = ""
            ToolStripStatusLabel1.Text = ""
        End If
' Both the normal exit and the error path pass through here, so the cursor and doing_click are
' always reset.
err_handler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        doing_click = False
        Exit Sub
err_handler1:
        ' The error is reported, then control jumps back to the shared cleanup above.
        err_msg_simple("grdtabclick", Err.Description, "")
        GoTo err_handler
    End Sub
End Class
