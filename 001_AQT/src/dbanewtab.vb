' Lets the user pick database objects, a schema, a database, or joins to tables related to those
' already in a query, and leaves the choice in variables such as dbanewtab_tabname, seltabs and
' seljoins for the caller to read after the form closes. The load event sets the mode from flags
' such as dbanewtab_tabonly, dbanewtab_schemaonly and dbanewtab_type. It copies the database and
' menu combos from the database's dbatab window, then showdata rebuilds either the object tree or
' the favourites tree. Clicking a tree node resolves its configuration entries and fills the
' middle grid through flextab_populate_xg, which hands the work to the dbatab window; the search
' box then filters that grid. The flags setting_up, doing_click, do_not_do_filter and
' do_not_do_cmbtab_click stop event handlers from re-entering while controls are being filled from
' code.
Imports Xceed.Grid
Imports Xceed.Utils.Collections
Partial Friend Class dbanewtab
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Current configuration tree entry. tvNodeClick compares its key with the clicked node's
    ''' objkey to decide whether ObjTree, ObjList and ObjListEntry must be reloaded, and
    ''' flextab_populate_xg falls back to item 1 of each when they are Nothing.
    ''' </summary>
    Private ObjTree As AQTCfgObjTree
    Private ObjList As AQTCfgObjList
    Private ObjListEntry As AQTCfgObjListEntry
    ''' <summary>
    ''' Schema of the objects now shown. It is taken from the clicked node's tag, or split out of a
    ''' favourite's name, and "(noschema)" is mapped to an empty string.
    ''' </summary>
    Private newtab_creator As String
    Private newtab_creator_id As String
    Private newtab As Short
    ''' <summary>
    ''' Qualified name of the grid row last made current, used by selection_msg for the single-row
    ''' status text.
    ''' </summary>
    Private seltab As String
    Private seljointab As String
    Private rowno As Integer
    ''' <summary>
    ''' Last node clicked in either tree. txtsearch_TextChanged stores the filter on its tag, so
    ''' that tvNodeClick can put the filter back when the node is visited again.
    ''' </summary>
    Private selectednode As TreeNode
    ''' <summary>
    ''' Last filter text acted on. txtsearch_TextChanged returns early when the box text equals it.
    ''' </summary>
    Private search_string As String
    ''' <summary>
    ''' Database chosen in cmbdbs when it differs from the owner window's choice (olddbs), or always
    ''' the chosen text for aqt_type "I". An empty value means the owner's current database, and
    ''' names starting with "(def" are also mapped to empty.
    ''' </summary>
    Private newdbs As String
    Private olddbs As String
    ''' <summary>
    ''' True when dbanewtab_type is "DB" and the database is not db2type; OK then returns a database
    ''' name instead of an object.
    ''' </summary>
    Private dbonly As Boolean
    Private selected_dbs As String
    ''' <summary>
    ''' The public fields are set by the caller before the form is shown: db and dbg pick the
    ''' database and its configuration group, title becomes the caption, showcopy shows the copy
    ''' button, and allow_diffdb enables the database combo.
    ''' </summary>
    Public db As AQTDatabase
    Public dbg As AQTDBGroup
    Public showcopy As Boolean
    Public title As String
    Public showdblist As Boolean
    Public changedb As Boolean
    ''' <summary>
    ''' Word used in status and prompt messages for the kind of object being picked; the load event
    ''' sets it to "table" when empty and FormClosed clears it again.
    ''' </summary>
    Public objname As String
    Public allow_diffdb As Boolean
    Public dbname As String
    ''' <summary>
    ''' Set while tvNodeClick runs. tv_BeforeSelect cancels other selections meanwhile, and a nested
    ''' click only shows a busy note.
    ''' </summary>
    Private doing_click As Boolean = False
    ''' <summary>
    ''' True while trees and combos are rebuilt from code, so that the cmbdbs and xgJoins handlers
    ''' ignore the events this raises.
    ''' </summary>
    Private setting_up As Boolean
    Private double_clicked As Boolean

    ''' <summary>
    ''' Set while code writes txtsearch.Text, so that TextChanged records the filter on the node but
    ''' does not run the grid filter.
    ''' </summary>
    Private do_not_do_filter As Boolean
    ''' <summary>
    ''' Database at load time. check_already_inquery_xg highlights only while db is still this one,
    ''' because tables_already_in_query holds names from that database.
    ''' </summary>
    Private init_db As AQTDatabase
    ''' <summary>
    ''' The database's dbatab window, source of the object tree, the menu lists, the combos and the
    ''' grid population routine.
    ''' </summary>
    Private f As dbatab
    Public fgui As dbagui
    ''' <summary>
    ''' Whether object names are shown with a schema prefix; it is True only when ObjTree.Schema is
    ''' "Y" and db.dbms_owner is non-empty.
    ''' </summary>
    Private showpref As Boolean
    Private do_not_do_cmbtab_click As Boolean
    Private show_favorites As Boolean
    ''' <summary>
    ''' 0 when the grid was filled by an object query (name in column 0, id in the last column); 1
    ''' when it was filled with favourites (schema-qualified name in column 0, ids in columns 3 and
    ''' 4). get_selection_one parses rows by this value.
    ''' </summary>
    Private middle_grid_display_type As Short
    ''' <summary>
    ''' Query builder whose tables feed the related-tables tab, the "already in query" check on
    ''' joins and the udr refresh.
    ''' </summary>
    Public QB As aqtQB
    Public Qopt As QOptions
    ''' <summary>
    ''' Query table last chosen in cmbseltab, kept so that comudr_Click can reload its joins after
    ''' the dialog closes.
    ''' </summary>
    Private selected_tab As QTab
    Private loading_grid As Boolean
    Private currentcell As Cell
    ''' <summary>
    ''' Names set through set_table_list; grid rows whose qualified name matches one of them,
    ''' ignoring case, are painted yellow.
    ''' </summary>
    Private tables_already_in_query As Collection
    ''' <summary>
    ''' Fills cmbtab with one ListItemObj per entry of ObjList whose ShowIf condition passes and
    ''' whose system query has both columns and text. Each item carries its entry, so that
    ''' cmbtab_SelectedIndexChanged can refetch the grid for it.
    ''' </summary>
    Private Sub menu2_setup()
        'This sub sets up the second menu based on current 
        'application.

        On Error GoTo menu2_setup_error
        Dim tname As String
        Dim ok As Boolean
        Dim session As Short
        Dim asysq As ExSysQuery
        Dim obj As AQTCfgObjListEntry

        cmbtab.Items.Clear()

        If ObjList Is Nothing Then Exit Sub

        For Each obj In ObjList.ObjListEntry
            session = obj.query
            ' An empty ShowIf means the entry is always offered; otherwise adm_showif decides, and
            ' a failing test jumps to the label at the end of the loop.
            If obj.ShowIf <> "" Then
                If adm_showif(db, obj.ShowIf) = False Then
                    GoTo endfor
                End If
            End If

            asysq = Get_System_Query(db, session)
            If Not asysq Is Nothing Then
                If asysq.cols.Count > 0 And asysq.text <> "" Then
                    tname = obj.title
                    tname = Replace(tname, "&", "")
                    cmbtab.Items.Add(New ListItemObj(tname, obj))
                End If
            End If
endfor:
        Next obj
        ' Resetting search_string first means the TextChanged event raised by clearing the box
        ' finds the two equal and returns without refiltering.
        search_string = ""
        txtsearch.Text = ""
        ' The combo is shown only when there are at least two entries, since one entry offers no
        ' choice.
        ok = cmbtab.Items.Count > 1
        If cmbtab.Visible <> ok Then cmbtab.Visible = ok

        ' The combo's visibility decides where the search box starts, so the row is laid out
        ' again.
        Call panelResize()

        Exit Sub
menu2_setup_error:
        err_msg_simple("menu2_setup: ", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Builds a one-level tree straight from dbg.ObjTree: a root named after the database and one
    ''' child per configuration entry with a usable system query that passes ShowIf and showthis.
    ''' Children are named "T" &amp; i, and i counts every entry including skipped ones, so the
    ''' third entry becomes "T3" even when the second is left out.
    ''' </summary>
    Private Sub build_tv()
        'Build the object tree

        Dim tname As String
        Dim session As Short
        Dim i As Short

        On Error GoTo build_tv_error

        setting_up = True

        tv.Nodes.Clear()
        Dim new_root As TreeNode = tv.Nodes.Add("db", db.Name, "Database")
        Dim new_node As TreeNode

        new_root.EnsureVisible()
        i = 0

        Dim key As String
        Dim type As String
        Dim asysq As ExSysQuery

        For Each obj As AQTCfgObjTree In dbg.ObjTree
            i = i + 1
            session = obj.query
            asysq = Get_System_Query(db, session)
            If Not asysq Is Nothing Then
                If asysq.cols.Count > 0 And asysq.text <> "" Then
                    If obj.ShowIf <> "" Then
                        If adm_showif(db, obj.ShowIf) = False Then
                            GoTo endfor
                        End If
                    End If
                    type = obj.type
                    If showthis(type) Then
                        new_node = New TreeNode()
                        new_node.Name = "T" & i
                        ' The icon key comes from the object type; a key missing from the image
                        ' list is reported under philc or dbug and replaced by "unknown".
                        key = AQTLcase(grid_get_cell_icon_xg(dbg, obj.type))
                        If Not tv.ImageList.Images(key) Is Nothing Then
                        Else
                            Dim g As String = String.Concat("Build_TV: image key ", key, " not found in dbamdi.imglAQT")
                            If philc Then MsgBox(g)
                            If dbug Then mod_trace(g)
                            key = "unknown"
                        End If

                        new_node.ImageKey = key
                        new_node.SelectedImageKey = key
                        new_node.Text = Replace(obj.title, "&", "")
                        new_root.Nodes.Add(new_node)
                        ' The tag carries the configuration key and an empty schema, with
                        ' is_parentitem set; tvNodeClick reads objkey to find the configuration
                        ' entry.
                        Dim custom As New aqt_objtree
                        custom.creator = ""
                        custom.creatorid = ""
                        custom.is_parentitem = True
                        custom.objkey = obj.key
                        custom.imagekey = key
                        new_node.Tag = custom
                        new_node.EnsureVisible()
                    End If
                End If
            End If
endfor:
        Next obj
        setting_up = False

        Exit Sub
build_tv_error:
        err_msg_simple("build_tv", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Lays out the object combo, the search box and its label left to right. The combo width is
    ''' whatever minL returns for the panel width less the search box width and 8, and 200; without
    ''' the combo, the search box takes its place.
    ''' </summary>
    Private Sub panelResize()
        If cmbtab.Visible Then
            cmbtab.Left = xgNewTab.Left
            cmbtab.Width = minL(sc.Panel2.Width - txtsearch.Width - 8, 200)
            txtsearch.Left = cmbtab.Left + cmbtab.Width + 5
        Else
            txtsearch.Left = xgNewTab.Left
        End If
        lblsearch.Left = txtsearch.Left + txtsearch.Width + 5
    End Sub
    ''' <summary>
    ''' Hides grid rows whose object type tag does not fit dbanewtab_type, by the same rules as
    ''' showthis but compared case-insensitively. Rows with an empty tag are left alone, and rows
    ''' are only ever hidden here, never shown again.
    ''' </summary>
    Private Sub check_object_types()
        Dim i As Integer
        Dim tname, store_tab As String
        Dim ok As Boolean
        For i = 0 To xgNewTab.DataRows.Count - 1
            tname = CType(xgNewTab.DataRows(i).Tag, String)
            If tname <> "" Then
                If dbanewtab_type = "%" Then
                    ok = True
                ElseIf (dbanewtab_type = "") Or (dbanewtab_type = "Z") Then
                    ok = is_tabletype(tname)
                ElseIf tname = "Z" Then
                    ok = is_tabletype(dbanewtab_type)
                Else
                    ok = (StrComp(dbanewtab_type, tname, CompareMethod.Text) = 0)

                End If
                If ok = False Then xgNewTab.DataRows(i).Visible = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads every join known for the table through GetAllJoinsForTable, lists in xgJoins those not
    ''' yet in the query, and reports how many rows were listed. After an error the wait cursor is
    ''' not reset here.
    ''' </summary>
    Private Sub get_known(ByVal tab As QTab)
        Dim j As Integer

        On Error GoTo get_known_error


        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ToolStripStatusLabel1.Text = "Getting information on tables related to " & tab.TabName

        tab.GetAllJoinsForTable()

        Call build_joinlist_xg(tab)

        ToolStripStatusLabel1.Text = format_word("relationship", xgJoins.DataRows.Count) & " found"
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Exit Sub
get_known_error:
        err_msg_simple("get_known", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Rebuilds the selection that OK and copy act on. On the first tab, each selected grid row
    ''' goes into seltabs, and the current row is used when none is selected. On the related-tables
    ''' tab, outside table-only and schema-only modes, the QTabJoin tags of the selected join rows
    ''' go into seljoins.
    ''' </summary>
    Private Sub get_selection_xg()
        'Loads get_selection array
        Dim objrow As DataRow
        Dim row As Row


        On Error GoTo get_selection_err

        ' seltabsnum is reset, so seltabs is refilled from index 1 on each call.
        seltabsnum = 0
        If sstable.SelectedIndex = 0 Then
            For Each row In xgNewTab.SelectedRows
                objrow = CType(row, DataRow)
                Call get_selection_one(objrow)
            Next
            'if nothing selected, just take current row
            If seltabsnum = 0 Then
                objrow = CType(xgNewTab.CurrentRow, DataRow)
                If Not objrow Is Nothing Then
                    Call get_selection_one(objrow)
                End If
            End If
        End If
        seljoins.Clear()
        Dim j As QTabJoin
        If Not dbanewtab_tabonly And Not dbanewtab_schemaonly And sstable.SelectedIndex = 1 Then 'row in selected join
            For Each row In xgJoins.SelectedRows
                objrow = CType(row, DataRow)

                ' Rows without a QTabJoin tag are skipped and only traced.
                If TypeOf objrow.Tag Is QTabJoin Then
                    j = CType(objrow.Tag, QTabJoin)
                    seljoins.Add(j)
                Else
                    If dbug Then mod_trace("gsxg1")
                End If
            Next
        End If

        Exit Sub
get_selection_err:
        err_msg_simple("get_selection", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Adds one grid row to seltabs at the next 1-based index, filling the schema, the names, the
    ''' ids, the object type and the database.
    ''' </summary>
    Private Sub get_selection_one(ByVal dr As DataRow)
        'The DataRow can be in various formats,
        Dim obj, AttrPK As String
        Dim i As Integer
        Dim minimum As String
        Dim ok As Boolean
        Dim colcount As Short
        colcount = CShort(xgNewTab.Columns.Count)
        ' At most 20 rows are kept; a 21st shows a status note and is dropped, and so are any
        ' further rows.
        If seltabsnum >= 20 Then
            ToolStripStatusLabel1.Text = "A maximum of 20 tables can be selected"
            Exit Sub
        End If
        seltabsnum = seltabsnum + 1
        'if grid has been built with a class definition, use collection else column names

        obj = dr.Cells(0).Value.ToString.Trim

        ' In favourites mode column 0 holds a qualified name, which split_tabname breaks into
        ' schema and table, overwriting newtab_creator; otherwise column 0 is the bare name and
        ' the schema comes from the clicked node.
        If middle_grid_display_type = 1 Then
            Call split_tabname(db, obj, newtab_creator, seltabs(seltabsnum).tabname)
            newtab_creator_id = CType(dr.Cells(3).Value, String)
            seltabs(seltabsnum).tabname_id = CType(dr.Cells(4).Value, String)
        Else
            seltabs(seltabsnum).tabname = obj
            If Not (dr.Cells(colcount - 1).Value Is Nothing) Then
                seltabs(seltabsnum).tabname_id = dr.Cells(colcount - 1).Value.ToString.Trim
            End If
        End If
        seltabs(seltabsnum).objtype = CType(dr.Tag, String)
        seltabs(seltabsnum).Schema = newtab_creator
        ' An empty schema id falls back to the schema name.
        If newtab_creator_id = "" Then newtab_creator_id = newtab_creator
        seltabs(seltabsnum).schema_id = newtab_creator_id

        ' get_tabname builds the plain and the quoted names, both against newdbs, so a switched
        ' database is part of the name.
        seltabs(seltabsnum).Name = get_tabname(db, newtab_creator, seltabs(seltabsnum).tabname, False, newdbs)
        seltabs(seltabsnum).tabname_quoted = get_tabname(db, newtab_creator, seltabs(seltabsnum).tabname, True, newdbs)
        seltabs(seltabsnum).dbs = ""
        ' dbs is set only when the database combo shows a database other than the owner window's.
        If cmbdbs.Visible Then
            If cmbdbs.Text <> olddbs Then seltabs(seltabsnum).dbs = cmbdbs.Text
        End If
    End Sub
    ''' <summary>
    ''' Joins the trimmed column-0 values of the visible rows, each followed by Chr(1); rows A and B
    ''' give "A" Chr(1) "B" Chr(1). The result is empty when no row is visible.
    ''' </summary>
    Private Function get_tablelist() As String
        Dim row As DataRow
        get_tablelist = ""
        For Each row In xgNewTab.DataRows
            If row.Visible Then
                get_tablelist = get_tablelist & Trim(CType(row.Cells(0).Value, String)) & Chr(1)
            End If
        Next
    End Function

    ''' <summary>
    ''' Copies up to three levels of the owner window's object tree into tv, keeping names, icons,
    ''' tags and the selected node. Second-level nodes are copied only when showthis passes the type
    ''' of their configuration entry.
    ''' </summary>
    Private Sub load_grid()
        ' Purpose : look through dbagui's treeview - transferring to our treeview using dbaobjtree array

        On Error GoTo dbanewtab_lg

        Dim key, tname As String
        Dim new_root, new_node, new_subnode, new_subsubnode As TreeNode
        Dim cfgtree As AQTCfgObjTree

        new_root = Nothing

        ' Without an open database, a message is shown and the routine ends through the label that
        ' clears setting_up.
        If db Is Nothing Then GoTo no_database
        If db.Name = "" Then GoTo no_database

        ' Configuration entries follow the owner window, falling back to item 1 of each collection
        ' in the group.
        ObjTree = f.ObjTree
        ObjList = f.ObjList
        ObjListEntry = f.ObjListEntry
        If ObjTree Is Nothing Then ObjTree = DirectCast(dbg.ObjTree.Item(1), AQTCfgObjTree)
        If ObjList Is Nothing Then ObjList = DirectCast(dbg.ObjList.Item(1), AQTCfgObjList)
        If ObjListEntry Is Nothing Then ObjListEntry = DirectCast(ObjList.ObjListEntry.Item(1), AQTCfgObjListEntry)

        setting_up = True
        tv.Nodes.Clear()
        Dim sel_node As Boolean = False

        With f.tv
            ' build_tv is used instead when the owner's tree is empty, its root has fewer than two
            ' children, or another database is chosen (newdbs is set), because the copied tree
            ' reflects the owner's database.
            If .Nodes.Count < 1 Then
                Call build_tv()
                Call setup_window()
                Exit Sub
            End If
            If (.Nodes(0).Nodes.Count < 2) Or (newdbs <> "") Then
                Call build_tv()
                Call setup_window()
                Exit Sub
            End If
            new_subnode = Nothing

            For Each cm As TreeNode In .Nodes
                new_root = tv.Nodes.Add(cm.Name, cm.Text, cm.ImageKey, cm.SelectedImageKey)
                new_root.Tag = cm.Tag
                ' new_subnode starts as the first root, so that something is selected even when no
                ' node is selected in the source tree.
                If new_subnode Is Nothing Then
                    new_subnode = new_root
                End If
                For Each smn As TreeNode In cm.Nodes
                    tname = ""
                    If TypeOf smn.Tag Is aqt_objtree Then
                        If Not dbg Is Nothing Then
                            cfgtree = dbg.FindObjTree(CType(smn.Tag, aqt_objtree).objkey)
                            If Not cfgtree Is Nothing Then
                                tname = cfgtree.type
                            End If
                        End If
                    End If
                    If showthis(tname) Then
                        new_node = new_root.Nodes.Add(smn.Name, smn.Text, smn.ImageKey, smn.SelectedImageKey)
                        new_node.Tag = smn.Tag
                        If smn.IsSelected Then
                            new_subnode = new_node
                        End If
                        For Each ssm As TreeNode In smn.Nodes
                            new_subsubnode = new_node.Nodes.Add(ssm.Name, ssm.Text, ssm.ImageKey, ssm.SelectedImageKey)
                            new_subsubnode.Tag = ssm.Tag
                            If ssm.IsSelected Then
                                new_subnode = new_subsubnode
                            End If
                        Next 'subsubmenu
                    End If
                Next 'submenu
            Next 'menu
        End With
        If Not new_root Is Nothing Then new_root.EnsureVisible()
        Call setup_window()
        ' Setting SelectedNode raises tv_AfterSelect, and so tvNodeClick fills the grid for the
        ' copied selection.
        If new_subnode IsNot Nothing Then
            tv.SelectedNode = new_subnode
            new_subnode.EnsureVisible()
            new_subnode.ExpandAll()
        End If
        key = ObjTree.type
        If dbanewtab_schemaonly Then
            ToolStripStatusLabel1.Text = String.Concat("Selected schema: ", newtab_creator)
        End If
        seltabsnum = 0
        ' Schema-only mode shows the schema instead of highlighting tables already in the query.
        If Not dbanewtab_schemaonly Then Call check_already_inquery_xg()
dbanewtab_lg_end:
        setting_up = False
        Exit Sub


dbanewtab_lg:
        err_msg_simple("dbanewtab_lg", Err.Description, "")
        ' After the message, execution goes on with the statement after the one that failed.
        Resume Next

no_database:
        MsgBox("Object Tree cannot be built as the database connection has been closed.")
        GoTo dbanewtab_lg_end

    End Sub
    ''' <summary>
    ''' Switches the grid to favourites layout and builds the favourites tree for the chosen
    ''' database, or for the owner's switchdb when none is chosen. Clearing ObjTree makes the next
    ''' object-tree click reload its configuration.
    ''' </summary>
    Private Sub load_grid_fav()

        ObjTree = Nothing
        Call favorites_setup_xg(xgNewTab, opt.stylesheet_name_dbexplorerM(db))

        Dim switchdb As String
        If newdbs = "" Then
            switchdb = f.switchdb
        Else
            switchdb = newdbs
        End If

        Call favourites_show_tree(db, tvfav, switchdb, True, dbanewtab_type)
        tvNodeClick(tvfav.Nodes(0))

    End Sub

    ''' <summary>
    ''' Refetches the grid only when fetch_data is True; tvNodeClick passes False after a
    ''' configuration change and fills the grid itself afterwards.
    ''' </summary>
    Private Sub menu2_Click(ByVal fetch_data As Boolean)
        Dim do_refresh As Boolean

        On Error GoTo menu2_click_Error

        If fetch_data Then
            Call flextab_populate_xg(False, tv.SelectedNode)
        End If

        Exit Sub

menu2_click_Error:
        err_msg_simple("menu2_click", Err.Description, "")
    End Sub

    ''' <summary>
    ''' One row per join of the table that the query does not contain yet: from table with its
    ''' correlation name, to table, column lists, type, source, description and the where text in
    ''' the hidden column 7. The QTabJoin is kept in the row tag for get_selection_xg.
    ''' </summary>
    Private Sub build_joinlist_xg(ByVal tab As QTab)
        Dim row As DataRow
        xgJoins.DataRows.Clear()

        For Each tj As QTabJoin In tab.TabJoins
            If Not QB.JoinIsInQuery(tj) Then
                row = xgJoins.DataRows.AddNew
                row.Cells(0).Value = tab.TabName & " " & tab.Correl
                row.Cells(1).Value = tj.rel_tabname
                Dim fromcols As String = ""
                Dim tocols As String = ""

                For Each tjc As QTabJoinCol In tj.JoinCols
                    fromcols = fromcols & tjc.colname & ","
                    tocols = tocols & tjc.rel_colname & ","
                Next

                ' The trailing comma is cut off, so columns ID and CODE give "ID,CODE".
                row.Cells(2).Value = strLeft(fromcols, Len(fromcols) - 1)
                row.Cells(3).Value = strLeft(tocols, Len(tocols) - 1)
                row.Cells(4).Value = tj.join_type
                row.Cells(5).Value = tj.join_source
                row.Cells(6).Value = tj.Desc
                row.Cells(7).Value = tj.joinwhere
                row.Tag = tj
                row.EndEdit()
                row = Nothing
            End If

        Next

        GridSetColWidth(xgJoins, opt.maxwidth(db))

    End Sub

    ''' <summary>
    ''' Shows one tree and hides the other, and checks the matching view item: menview(0) for
    ''' objects, menview(1) for favourites.
    ''' </summary>
    Private Sub setup_fav_objects()

        tvfav.Visible = show_favorites
        tv.Visible = Not show_favorites

        menview(0).Checked = Not show_favorites
        menview(1).Checked = show_favorites
    End Sub
    Private Sub setup_joingrid_xg()

        On Error GoTo setup_joingrid_err

        Call grid_setcols_xg(xgJoins, "From Table,To Table,From Cols,To Cols,Type,Source,Desc,Where")

        With xgJoins
            .SelectionMode = SelectionMode.MultiExtended
            .ReadOnly = True
            ' The Where column stays filled but hidden.
            .Columns(7).Visible = False
        End With


        cmr2.AllowSort = True

        Exit Sub
setup_joingrid_err:
        err_msg_simple("setup_joingrid", Err.Description, "")
    End Sub


    ''' <summary>
    ''' Mirrors the owner window's database combo and object combo. The database list is shown only
    ''' when the caller asks, the owner shows it, and the database is not aqt_type "Y" below version
    ''' 5.
    ''' </summary>
    Private Sub show_dbs_list()
        Dim i As Short
        Dim tab_item As Object
        On Error GoTo show_dbs_list_err

        If f Is Nothing Then Exit Sub

        If showdblist = True And f.cmbdbs.Visible = True And Not (db.aqt_type = "Y" And db.ver < 5) Then
            ' olddbs records the owner's choice, so that a later pick can be told apart from it.
            olddbs = f.cmbdbs.Text
            cmbdbs.Visible = True
            cmbdbs.Items.Clear()
            For i = 0 To f.cmbdbs.Items.Count - 1
                cmbdbs.Items.Add(Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(f.cmbdbs, i))
            Next
            cmbdbs.Text = f.cmbdbs.Text
            If db.aqt_type = "I" Then
                newdbs = cmbdbs.Text
            End If
            'should not show master dbs
            If Microsoft.VisualBasic.Left(newdbs, 4) = "(def" Then newdbs = ""
        Else
            cmbdbs.Visible = False
            cmbdbs.Text = ""
        End If

        cmbtab.Visible = f.cmbtab.Visible
        cmbtab.Items.Clear()
        For Each tab_item In f.cmbtab.Items
            cmbtab.Items.Add(tab_item)
        Next
        ' With the flag set, copying the owner's selected index does not make
        ' cmbtab_SelectedIndexChanged refetch the grid.
        do_not_do_cmbtab_click = True
        cmbtab.SelectedIndex = f.cmbtab.SelectedIndex
        do_not_do_cmbtab_click = False

        selected_dbs = cmbdbs.Text
        Exit Sub

show_dbs_list_err:
        err_msg_simple("show_dbs_list", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Empties both trees, then calls menview_Click with the menu item of the current view as if
    ''' the user had picked it; the empty tree makes that handler rebuild from scratch.
    ''' </summary>
    Private Sub showdata()
        setting_up = True
        tvfav.Nodes.Clear()
        tv.Nodes.Clear()
        setup_fav_objects()
        menview_Click(menview(CType(IIf(show_favorites, 1, 0), Short)), New System.EventArgs())
        setting_up = False
    End Sub

    ''' <summary>
    ''' Decides whether object type t is shown for dbanewtab_type: "%" shows everything, "" or "Z"
    ''' shows table types, and t "Z" is shown when dbanewtab_type is a table type. Otherwise the two
    ''' must match exactly, so "V" with t "Z" depends on is_tabletype("V").
    ''' </summary>
    Private Function showthis(ByRef t As String) As Boolean


        If dbanewtab_type = "%" Then
            showthis = True
        ElseIf (dbanewtab_type = "") Or (dbanewtab_type = "Z") Then
            showthis = is_tabletype(t)
        ElseIf t = "Z" Then
            showthis = is_tabletype(dbanewtab_type)
        Else
            showthis = (dbanewtab_type = t)
        End If
    End Function

    ''' <summary>
    ''' Switches the form to another database. The same database or an unknown name does nothing;
    ''' otherwise the group and owner window follow the new database, newdbs is cleared, and the
    ''' combos and trees are rebuilt.
    ''' </summary>
    Private Sub cmbdb_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdb.SelectedIndexChanged
        Dim tdb As AQTDatabase

        tdb = get_db(cmbdb.Text)

        If Object.Equals(db, tdb) Or tdb Is Nothing Then
            Exit Sub
        End If

        db = tdb
        dbg = db.db_group
        newdbs = ""
        f = db.f
        show_dbs_list()
        showdata()

    End Sub
    ''' <summary>
    ''' Picking the owner's own database clears newdbs, while aqt_type "I" always keeps the text.
    ''' Names starting with "(def" are cleared, and showdata rebuilds the trees for the new choice.
    ''' </summary>
    Private Sub cmbdbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.SelectedIndexChanged
        If setting_up Then Exit Sub

        If cmbdbs.Text = olddbs Then
            newdbs = ""
        Else
            newdbs = cmbdbs.Text
        End If
        If db.aqt_type = "I" Then
            newdbs = cmbdbs.Text
        End If
        If strLeft(newdbs, 4) = "(def" Then newdbs = ""
        Call showdata()
        ' In database-only mode this pick is the answer that OK returns.
        If dbonly Then
            selected_dbs = cmbdbs.Text
            ToolStripStatusLabel1.Text = "Selected database: " & selected_dbs
        End If
    End Sub

    Private Sub cmbtab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbtab.SelectedIndexChanged
        Dim pt As ListItemObj

        If do_not_do_cmbtab_click Then Exit Sub

        If cmbtab.Items.Count = 0 Then Exit Sub

        ' Items carrying an AQTCfgObjListEntry, as added by menu2_setup, refetch the grid.
        If Not cmbtab.SelectedItem Is Nothing Then
            If TypeOf cmbtab.SelectedItem Is ListItemObj Then
                pt = CType(cmbtab.SelectedItem, ListItemObj)
                If TypeOf pt.Data Is AQTCfgObjListEntry Then
                    ObjListEntry = CType(pt.Data, AQTCfgObjListEntry)
                    Call menu2_Click(True)
                End If
            End If
        End If

        ' A filter already typed is applied again to the newly fetched rows.
        If Len(txtsearch.Text) > 0 Then
            do_filter_xg(txtsearch.Text, xgNewTab, ToolStripStatusLabel1, , , "object")
        End If

    End Sub
    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        ' The grid fetch reads the abort flag.
        AbortQuery(db, CStr(comabort.Tag))
        abort = True
        'abort is used with flextab_populate
    End Sub
    Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
        ' A return of 0 tells the caller that nothing was chosen; in table-only or schema-only
        ' mode the returned name is also cleared.
        sql_newtab_return = 0
        If dbanewtab_tabonly Or dbanewtab_schemaonly Then dbanewtab_tabname = ""
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only in table-only mode does this copy the first selected name to the clipboard and close
    ''' the form; in other modes it does nothing.
    ''' </summary>
    Private Sub comcopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcopy.Click
        Call get_selection_xg()
        If dbanewtab_tabonly Then
            If seltabsnum = 0 Then
                MsgBox("You have not selected a table")
            Else
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(seltabs(1).Name)
                dbanewtab_tabname = "" 'so the object explorer does not think a selection has been made
                Me.Close()
            End If
        Else

        End If


    End Sub
    ''' <summary>
    ''' Returns the choice according to the mode. Database-only mode returns the database in
    ''' dbanewtab_tabname. Table-only mode returns the first selected object's details in the
    ''' dbanewtab_ variables. Schema-only mode returns the schema. Otherwise sql_newtab_return is
    ''' set to 1, and seltabs and seljoins hold the rows. The double-click handlers also come here.
    ''' </summary>
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click

        On Error GoTo comok_click_err

        Call get_selection_xg()
        If dbonly Then
            ' Picking the owner's own database leaves newdbs empty (except for aqt_type "I"), so
            ' that counts as no choice.
            If newdbs = "" Then
                MsgBox("You have not selected a database")
            Else
                dbanewtab_tabname = selected_dbs
                Me.Close()
            End If
        ElseIf dbanewtab_tabonly Then
            If seltabsnum = 0 Then
                MsgBox("You have not selected a " & objname)
            Else
                dbanewtab_schema = seltabs(1).Schema
                dbanewtab_tabname = seltabs(1).Name
                dbanewtab_tabname_quoted = seltabs(1).tabname_quoted
                dbanewtab_tname = seltabs(1).tabname
                dbanewtab_type = seltabs(1).objtype
                dbanewtab_schema_id = seltabs(1).schema_id
                dbanewtab_tabname_id = seltabs(1).tabname_id
                dbanewtab_db = db
                dbanewtab_dbname = newdbs
                ' The query title is returned only when the owner shows favourites and a
                ' configuration entry is loaded; load_grid_fav clears ObjTree.
                If f.fav_displayed And Not ObjTree Is Nothing Then
                    dbanewtab_query = Replace(ObjTree.title, "&", "")
                End If
                Me.Close()

            End If
        ElseIf dbanewtab_schemaonly Then
            ' Without a chosen schema, a database with a dbms_owner refuses; otherwise a single
            ' space is returned as the schema name.
            If Len(newtab_creator) = 0 Then
                If db.dbms_owner <> "" Then
                    MsgBox("You have not selected a schema")
                    Exit Sub
                Else
                    newtab_creator = " "
                End If
            End If
            dbanewtab_tabname = newtab_creator
            dbanewtab_db = db
            dbanewtab_dbname = newdbs
            dbanewtab_query = Replace(ObjTree.title, "&", "")
            If dbanewtab_comfrom = "A" Then
                dbanewtab_tablelist = get_tablelist()
            End If
            Me.Close()

        Else
            If seltabsnum = 0 And seljoins.Count = 0 Then
                If sstable.SelectedIndex = 1 Then
                    MsgBox("You have not selected a Related Table")
                Else
                    MsgBox("You have not selected a Table")
                End If
            Else
                sql_newtab_return = 1
                If double_clicked = False Then
                    double_clicked = False
                    Me.Close()
                End If

            End If
        End If
        Exit Sub

comok_click_err:
        err_msg_simple("comok_Click", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Replaces the list of names already in the query with a single table name.
    ''' </summary>
    Public Sub set_table_list(ByVal tablename As String)

        tables_already_in_query = New Collection
        tables_already_in_query.Add(tablename)

    End Sub
    ''' <summary>
    ''' Replaces that list with the TabName of every table in the builder.
    ''' </summary>
    Public Sub set_table_list(ByVal QB As aqtQB)
        tables_already_in_query = New Collection
        For Each qt As QTab In QB.QTabs
            tables_already_in_query.Add(qt.TabName)
        Next
    End Sub

    ''' <summary>
    ''' Opens the udr dialog in add mode. Afterwards it clears gotudrjoins on every query table and
    ''' reloads the join list of the selected table, so that a join added in the dialog can appear.
    ''' </summary>
    Private Sub comudr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comudr.Click
        dbaudr.db = db
        dbaudr.Tname = ""
        dbaudr.addmode = True
        dbaudr.called_from_dbagui = True
        dbaudr.ShowDialog()

        For Each qt As QTab In QB.QTabs
            qt.gotudrjoins = False
        Next

        If Not selected_tab Is Nothing Then
            Call get_known(selected_tab)
        End If
    End Sub

    ''' <summary>
    ''' Sets up the form for its mode: grids, tabs, selection mode, icons and combos. It mirrors the
    ''' owner window's lists, shows the form and then fills the active tree through showdata.
    ''' </summary>
    Private Sub dbanewtab_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Locate the dbanewtab window to user specified location

        On Error GoTo dbanewtab_load_Error
        Dim col_count As Short

        initialise_form(Me)
        init_menubar(MainMenu1)

        Call window_setpos_simple(Me, enum_window_action.aqtwa_newtab, enum_window_posn.aqtwp_tr_up, "SelectTable")

        setting_up = True

        Me.Text = title
        set_backcolor(Me, db)

        newdbs = ""
        dbanewtab_db = db
        init_db = db

        If objname = "" Then objname = "table"

        seljoins = New Collection

        sstable.SelectedIndex = 0
        cmbseltab.Items.Clear()

        ' A leading "*" is stripped from the type, so "*T" becomes "T".
        If strLeft(dbanewtab_type, 1) = "*" Then
            dbanewtab_type = Mid(dbanewtab_type, 2)
        End If
        dbonly = (dbanewtab_type = "DB") And Not db.db2type

        grid_setup_xg(xgNewTab, True, True, opt.stylesheet_name_dbexplorerM(db))
        With xgNewTab
            .BorderStyle = System.Windows.Forms.BorderStyle.None
        End With

        If Not dbanewtab_tabonly Then
            Label1.Visible = True
            ToolStripStatusLabel1.Text = Label1.Text
        Else
            Label1.Visible = False
            ToolStripStatusLabel1.Text = ""
        End If
        set_selection_mode()

        cmr1.AllowSort = True
        cmbdb.Enabled = allow_diffdb

        If Not dbanewtab_tabonly And Not dbanewtab_schemaonly Then
            grid_setup_xg(xgJoins, True, True, "simple")
            Call setup_joingrid_xg()
        End If

        comcopy.Visible = showcopy
        tv.ImageList = dbamdi.imglAQT 'use standard icons
        tvfav.ImageList = dbamdi.imagetab 'use standard icons
        If Not dbanewtab_tabonly And Not dbanewtab_schemaonly Then
            Label1.Visible = True
        End If

        If dbanewtab_schemaonly Then
            sstable.TabPages.Item(0).Text = "Select Schema"
        End If
        If QB Is Nothing Then
            col_count = 0
        Else
            col_count = CType(QB.QTabs.Count, Short)
        End If
        ' The related-tables page stays in sstable only when the builder already has tables and
        ' the mode is neither table-only nor schema-only; otherwise it is moved into tc.
        If dbanewtab_tabonly Or dbanewtab_schemaonly Or col_count = 0 Then
            If sstable.TabPages.Count = 2 Then sstable.TabPages.Remove(_sstable_TabPage1)
            tc.TabPages.Add(_sstable_TabPage1)
        Else
            If sstable.TabPages.Count = 1 Then sstable.TabPages.Add(_sstable_TabPage1)
        End If

        load_cmbdbs(cmbdb, db)
        If Not db Is Nothing Then
            f = db.f
        End If
        ' The favourites view is used when the owner shows favourites and the mode is not
        ' schema-only; dbanewtab_show_objects forces the object view.
        If Not f Is Nothing And Not db Is Nothing Then
            show_favorites = db.f.fav_displayed And Not dbanewtab_schemaonly
        End If
        If dbanewtab_show_objects Then show_favorites = False
        show_dbs_list()
        Show()

        Call showdata()
        Exit Sub

dbanewtab_load_Error:
        err_msg_simple("dbanewtab_load", Err.Description, "")
        ' On success showdata clears setting_up; this clears it when loading failed.
        setting_up = False

    End Sub

    ''' <summary>
    ''' Paints a row yellow when its name, qualified with the current schema and newdbs, equals any
    ''' entry of tables_already_in_query, ignoring case. Nothing is done when the grid has no
    ''' columns or the database has changed since load. Rows are never painted back.
    ''' </summary>
    Public Sub check_already_inquery_xg()
        Dim tname, t As String
        Dim row As DataRow


        If xgNewTab.Columns.Count < 1 Then Exit Sub

        If Object.Equals(init_db, db) = False Then
            Exit Sub
        End If
        For Each row In xgNewTab.DataRows
            tname = get_tabname(db, newtab_creator, Trim(CType(row.Cells(0).Value, String)), False, newdbs)

            If Not tables_already_in_query Is Nothing Then

                For Each t In tables_already_in_query
                    If StrComp(tname, t, CompareMethod.Text) = 0 Then
                        CType(row, GridElement).BackColor = Drawing.Color.Yellow
                        If dbanewtab_tabonly Then ToolStripStatusLabel1.Text = "Note: highlighted table(s) already in query"
                        Exit For
                    End If
                Next t
            End If
        Next
    End Sub
    ''' <summary>
    ''' Resets objname and dbanewtab_show_objects, so the next use of the form starts from the
    ''' defaults, and empties both trees and grids before saving the window position.
    ''' </summary>
    Private Sub dbanewtab_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        objname = ""
        tv.Nodes.Clear()
        tvfav.Nodes.Clear()
        dbanewtab_show_objects = False
        xgJoins.DataRows.Clear()
        xgNewTab.DataRows.Clear()

        Call window_savepos_simple(Me, enum_window_action.aqtwa_newtab, enum_window_posn.aqtwp_tr_up)
    End Sub
    Private Sub menref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menref.Click
        ' do_refresh True asks the owner's populate routine to refetch.
        Call flextab_populate_xg(True, tv.SelectedNode) 'get the tables for the selected treenode and load into the list
    End Sub
    ''' <summary>
    ''' Switches between the object view (index 0) and the favourites view (index 1). An empty
    ''' favourites tree is loaded once, and then its selected or first node is clicked. An object
    ''' tree with fewer than two nodes is rebuilt by load_grid and its first child selected;
    ''' otherwise the selected node is clicked again.
    ''' </summary>
    Private Sub menview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menview.Click
        Dim Index As Short = menview.GetIndex(CType(eventSender, System.Windows.Forms.ToolStripMenuItem))

        On Error GoTo menview_error

        show_favorites = Index = 1
        setup_fav_objects()

        If show_favorites Then
            If tvfav.GetNodeCount(True) = 0 Then
                load_grid_fav()
            End If

            Call favorites_setup_xg(xgNewTab, opt.stylesheet_name_dbexplorerM(db))
            set_selection_mode()
            If Not tvfav.SelectedNode Is Nothing Then
                tvfavNodeClick(tvfav.SelectedNode)
            Else
                If tvfav.Nodes.Count > 0 Then
                    tvfavNodeClick(tvfav.Nodes(0))
                End If
            End If
            xgNewTab.SelectedRows.Clear()
            cmbtab.Visible = False

        Else
            If tv.GetNodeCount(True) < 2 Then
                xgNewTab.DataRows.Clear()
                Call load_grid()
                If tv.Nodes.Count > 0 Then
                    If tv.Nodes(0).Nodes.Count > 1 Then
                        If tv.SelectedNode Is Nothing Then
                            tv.SelectedNode = tv.Nodes(0).Nodes(0)
                        End If
                        tv.Nodes(0).Nodes(0).ExpandAll()
                    End If
                End If
            Else
                If Not tv.SelectedNode Is Nothing Then
                    If tv.SelectedNode.GetNodeCount(True) > 0 Then
                        tv.SelectedNode.EnsureVisible()
                    End If
                    ' Clearing ObjTree makes tvNodeClick see key 0 and reload the configuration
                    ' entries for the node.
                    ObjTree = Nothing
                    tvNodeClick(tv.SelectedNode)
                Else
                    If tv.Nodes(0).Nodes.Count > 1 Then
                        tv.SelectedNode = tv.Nodes(0).Nodes(0)
                    End If
                End If
            End If
            cmbtab.Visible = cmbtab.Items.Count > 1
        End If
        Call check_already_inquery_xg()
        ' Refresh applies to object queries, so it is enabled only in the object view.
        menref.Enabled = Index = 0

        Call panelResize()

        Exit Sub

menview_error:
        err_msg_simple("menview", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Tab 1 is the related-tables page: the query-table combo is filled the first time it is
    ''' shown, the udr button appears, and the status text changes.
    ''' </summary>
    Private Sub sstable_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sstable.SelectedIndexChanged
        Static prev_index As Short = CShort(sstable.SelectedIndex)

        Dim obj As String
        obj = ""
        If sstable.SelectedIndex = 1 Then
            If cmbseltab.Items.Count = 0 Then
                Call load_cmbseltabs()
            End If
        End If
        comudr.Visible = sstable.SelectedIndex = 1
        If sstable.SelectedIndex = 1 Then obj = "related "
        ToolStripStatusLabel1.Text = "Select the " & obj & "tables you wish to add to the query"

        prev_index = CShort(sstable.SelectedIndex)
        'controls tables for which related tables are known
        Label1.Visible = sstable.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Selecting index 0 raises cmbseltab_SelectedIndexChanged, which lists the joins of the first
    ''' query table.
    ''' </summary>
    Private Sub load_cmbseltabs()
        cmbseltab.Items.Clear()
        For Each qt As QTab In QB.QTabs
            cmbseltab.Items.Add(qt)
        Next
        If cmbseltab.Items.Count > 0 Then
            cmbseltab.SelectedIndex = 0
        End If
    End Sub
    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
        ' Status text longer than 30 characters is also shown in a message box.
        If Len(ToolStripStatusLabel1.Text) > 30 Then msg_box(ToolStripStatusLabel1.Text, Me)
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tv.AfterSelect

        tvNodeClick(tv.SelectedNode)

    End Sub

    ''' <summary>
    ''' Handles a click on an object-tree node; root nodes are ignored. The node tag gives the
    ''' configuration key (0 means use the parent's), the schema and the saved filter. Configuration
    ''' entries are reloaded only when the key differs from ObjTree's. Schema-level parents list
    ''' their schemas as child nodes. Other nodes fill the grid.
    ''' </summary>
    Private Sub tvNodeClick(ByVal node As TreeNode)
        Dim thiskey, tname As String
        Dim desc As String
        Dim siz, objk As Short
        Dim filter As String = ""

        On Error GoTo new_tv_click_Error
        tname = ""

        If doing_click Then
            ToolStripStatusLabel1.Text = "Note: the system is busy - please wait"
            Exit Sub
        End If
        ToolStripStatusLabel1.Text = ""
        If node.Parent Is Nothing Then
            Exit Sub
        End If
        doing_click = True
        middle_grid_display_type = 0
        selectednode = node

        Dim nodeobj As aqt_objtree = CType(node.Tag, aqt_objtree)
        Dim is_parentitem As Boolean = nodeobj.is_parentitem
        objk = nodeobj.objkey
        newtab_creator = nodeobj.creator
        newtab_creator_id = nodeobj.creatorid
        If newtab_creator = "(noschema)" Then
            newtab_creator = ""
            newtab_creator_id = ""
            showpref = False
        End If
        filter = nodeobj.nodefilter

        If objk = 0 Then
            ' A node whose tag has no key inherits its parent's, as schema children do.
            objk = CType(node.Parent.Tag, aqt_objtree).objkey
        End If
        If dbug Then
            thiskey = CStr(objk)
            mod_trace("new_tv_click", thiskey)
            objk = CShort(thiskey)
        End If

        newtab_creator = RTrim(newtab_creator)

        If ObjTree Is Nothing Then
            siz = 0
        Else
            siz = ObjTree.key
        End If


        If objk <> siz Then
            ObjTree = dbg.FindObjTree(objk)
            ObjList = dbg.FindObjList(ObjTree.showmenu)
            setup_window()

            menu2_setup()

            ' The list entry last used for this tree entry is restored, else its first entry, else
            ' Nothing.
            ObjListEntry = ObjTree.LastObjListEntry
            If ObjListEntry Is Nothing Then
                If ObjList.ObjListEntry.Count > 0 Then
                    ObjListEntry = DirectCast(ObjList.ObjListEntry.Item(1), AQTCfgObjListEntry)
                Else
                    ObjListEntry = Nothing
                End If
            End If

            Call menu2_Click(False)
        End If

        ' A schema-aware entry on a database with a dbms_owner lists schemas into the tree instead
        ' of the grid; once the node has children, a click on it does nothing more.
        If is_parentitem And ObjTree.Schema = "Y" And db.dbms_owner <> "" Then
            If node.Nodes.Count > 0 Then
                doing_click = False
                ToolStripStatusLabel1.Text = ""
                Exit Sub 'for clicks on other object types
            End If
            setting_up = False
            Temp = get_system_info_xg(xgNewTab, 1, ObjTree.query, db, tname, "", "", newdbs, showpref, ToolStripStatusLabel1, comabort, Nothing, "", "", ObjTree.type, node)
            ToolStripStatusLabel1.Text = tname
            node.ExpandAll()
            ' With exactly one schema it is selected for the user. doing_click is cleared first,
            ' so tv_BeforeSelect lets the selection through and the nested tvNodeClick runs.
            If node.GetNodeCount(False) = 1 Then
                doing_click = False
                tv.SelectedNode = node.FirstNode
            End If

        Else
            ' The filter saved on the node is put back without filtering, because
            ' flextab_populate_xg passes txtsearch.Text into the fetch.
            do_not_do_filter = True
            txtsearch.Text = filter
            do_not_do_filter = False
            Call flextab_populate_xg(False, node)
            Call check_already_inquery_xg()

            If Len(errmsg) > 0 Then ToolStripStatusLabel1.Text = errmsg
        End If
        If dbanewtab_schemaonly And newtab_creator <> "" Then
            ToolStripStatusLabel1.Text = String.Concat("Selected schema: ", newtab_creator)
        End If
        doing_click = False
        Exit Sub

new_tv_click_Error:
        doing_click = False

        err_msg_simple("new_tv_click", Err.Description, "")

        Exit Sub
        Resume Next
    End Sub
    ''' <summary>
    ''' Example: ObjTree.Schema "Y" on a database whose dbms_owner is empty gives showpref False.
    ''' </summary>
    Private Sub setup_window()

        On Error GoTo setup_window_err

        If ObjTree.Schema = "Y" Then showpref = True Else showpref = False
        If db.dbms_owner = "" Then
            showpref = False
        End If


        Exit Sub
setup_window_err:
        err_msg_simple("setup_window", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Fills the middle grid for query qno, or for ObjListEntry's query when qno is 0. It sets up
    ''' the grid columns, then calls the owner's flextab_populate_new with the filter, the schema,
    ''' an object type key (ObjListEntry.objtype, else ObjTree.type), showpref and newdbs.
    ''' </summary>
    Private Sub flextab_populate_xg(ByRef do_refresh As Boolean, ByVal nd As TreeNode, Optional ByVal qno As Short = 0)

        Dim key As String
        Dim query_no As Short

        Try
            ' Cancel is disabled and abort enabled only while the fetch runs; both are restored
            ' after the Try block, even when it fails.
            comcancel.Enabled = False
            comabort.Enabled = True

            If ObjList Is Nothing Then ObjList = CType(dbg.ObjList.Item(1), AQTCfgObjList)
            If ObjTree Is Nothing Then ObjTree = CType(dbg.ObjTree.Item(1), AQTCfgObjTree)
            If ObjListEntry Is Nothing Then ObjListEntry = CType(ObjList.ObjListEntry.Item(1), AQTCfgObjListEntry)
            If qno = 0 Then
                query_no = ObjListEntry.query
            Else
                query_no = qno
            End If

            setup_system_grid_xg(xgNewTab, query_no, db)

            showpref = (ObjTree.Schema = "Y")
            If db.dbms_owner = "" Then
                showpref = False
            End If
            loading_grid = True
            set_selection_mode()

            key = ""
            If Not ObjListEntry Is Nothing Then
                key = ObjListEntry.objtype
                If key = "" Then
                    If Not ObjTree Is Nothing Then key = ObjTree.type
                End If
            End If

            f.flextab_populate_new(db, do_refresh, query_no, xgNewTab, comabort,
            txtsearch.Text, newtab_creator, newtab_creator_id,
            key, showpref, ToolStripStatusLabel1, , cmbtab, , nd, newdbs)
            ' The selection is cleared, so no fetched row starts out selected.
            xgNewTab.SelectedRows.Clear()
            loading_grid = False
        Catch ex As Exception
            err_msg_simple("flextab_populate_xg", ex)
        End Try
        comcancel.Enabled = True
        comabort.Enabled = False
    End Sub
    ''' <summary>
    ''' Handles a click on a favourites node. A schema entry works like an object-tree click, using
    ''' the favourite's query number, schema and prefix flag. Any other node lists its favourite
    ''' objects with middle_grid_display_type 1, so that get_selection_one splits their qualified
    ''' names.
    ''' </summary>
    Private Sub tvfavNodeClick(ByVal node As TreeNode)
        ' Purpose : clicking on a node in the favourites treeview displays objects
        Dim ft As favobj
        Dim nodeobj As aqt_objtree
        Dim queryno As Short
        Dim ol As AQTCfgObjList
        Dim ole As AQTCfgObjListEntry
        Dim do_refresh As Boolean

        selectednode = node

        nodeobj = CType(node.Tag, aqt_objtree)
        If Not nodeobj Is Nothing Then
            ft = DirectCast(nodeobj.tag, favobj)
        Else
            ft = Nothing
        End If


        If Not ft Is Nothing Then
            If ft.IsSchemaEntry Then
                do_not_do_filter = True
                txtsearch.Text = ""
                do_not_do_filter = False
                middle_grid_display_type = 0
                queryno = ft.queryno
                newtab_creator = ft.schema
                newtab_creator_id = ft.schema_id
                showpref = ft.showpref

                ' The first list entry in any list with the favourite's query number becomes
                ' ObjListEntry; if none matches, it keeps its old value.
                For Each ol In dbg.ObjList
                    For Each ole In ol.ObjListEntry
                        If ole.query = queryno Then
                            ObjListEntry = ole
                            GoTo got_ole
                        End If
                    Next
                Next
got_ole:
                Call flextab_populate_xg(False, node, queryno)
                If Len(errmsg) > 0 Then ToolStripStatusLabel1.Text = errmsg
            Else
                middle_grid_display_type = 1
                Call favorites_setup_xg(xgNewTab, opt.stylesheet_name_dbexplorerM(db))
                Call favourites_show_objects_in_node_xg(db, node.Name, xgNewTab, dbanewtab_type, cmbdbs.Text)
                ToolStripStatusLabel1.Text = format_word("favorite", xgNewTab.DataRows.Count) & " displayed"
            End If
        Else
            middle_grid_display_type = 1
            Call favorites_setup_xg(xgNewTab, opt.stylesheet_name_dbexplorerM(db))
            Call favourites_show_objects_in_node_xg(db, node.Name, xgNewTab, dbanewtab_type, cmbdbs.Text)
            ToolStripStatusLabel1.Text = format_word("favorite", xgNewTab.DataRows.Count) & " displayed"
        End If
    End Sub
    ''' <summary>
    ''' Edits the filter in the dbatabfilt dialog through dbatabfilt_value; the box is written back
    ''' only when the text changed, which then runs TextChanged.
    ''' </summary>
    Private Sub txtsearch_DoubleClick(sender As Object, e As EventArgs) Handles txtsearch.DoubleClick
        dbatabfilt_value = txtsearch.Text
        dbatabfilt.dbatabfilt_title = "objects"
        dbatabfilt.ShowDialog()
        If dbatabfilt_value <> txtsearch.Text Then
            txtsearch.Text = dbatabfilt_value
        End If
    End Sub

    ''' <summary>
    ''' The filter is stored on the selected node's tag so that it comes back with the node. Then
    ''' the grid is filtered, and rows of the wrong object type are hidden again.
    ''' </summary>
    Private Sub txtsearch_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsearch.TextChanged
        'filter items in the Treeview based on contents of textbox

        On Error Resume Next
        If search_string = txtsearch.Text Then Exit Sub
        search_string = txtsearch.Text
        Dim nodeobj As aqt_objtree
        If Not selectednode.Tag Is Nothing Then
            nodeobj = CType(selectednode.Tag, aqt_objtree)
            nodeobj.nodefilter = search_string
        End If
        If do_not_do_filter Then Exit Sub
        do_filter_xg(search_string, xgNewTab, ToolStripStatusLabel1, , , "object")
        check_object_types()

    End Sub

    Private Sub xgNewTab_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgNewTab.CurrentCellChanged
        GridSetCurrentCellColor(xgNewTab, currentcell)
    End Sub

    ''' <summary>
    ''' Builds the qualified name of the new current row into seltab for the status bar. In
    ''' favourites mode the name is split first, which also updates newtab_creator.
    ''' </summary>
    Private Sub xgNewTab_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgNewTab.CurrentRowChanged

        Dim ttname, key, desc, obj As String
        'this event is also triggered by clicking on criteria button
        Dim qj As QTabJoin
        Dim row As DataRow

        On Error GoTo xgNewTab_CurrentRowChanged_err

        If xgNewTab.DataRows.Count < 1 Then Exit Sub
        If xgNewTab.CurrentRow Is Nothing Then Exit Sub
        If Not TypeOf xgNewTab.CurrentRow Is DataRow Then Exit Sub

        row = CType(xgNewTab.CurrentRow, DataRow)
        obj = Trim(CType(row.Cells(0).Value, String))
        If middle_grid_display_type = 1 Then
            Call split_tabname(db, obj, newtab_creator, obj)
        End If
        seltab = get_tabname(db, newtab_creator, obj, False, newdbs)

        If Not dbanewtab_schemaonly Then ToolStripStatusLabel1.Text = "Selected " & objname & ": " & seltab

        Exit Sub
xgNewTab_CurrentRowChanged_err:
        err_msg_simple("xgNewTab_CurrentRowChanged", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Shows selection status for the active tab: one row shows its name, several show a count with
    ''' "s" appended (3 rows of "table" give "3 tables selected"), and none clears the text.
    ''' </summary>
    Private Sub selection_msg()
        Dim row As DataRow

        If sstable.SelectedIndex = 0 Then
            If xgNewTab.SelectedRows.Count = 1 Then
                ToolStripStatusLabel1.Text = "Selected " & objname & ": " & seltab
            ElseIf xgNewTab.SelectedRows.Count = 0 Then
                ToolStripStatusLabel1.Text = ""
            Else
                ToolStripStatusLabel1.Text = xgNewTab.SelectedRows.Count.ToString & " " & objname & "s selected"
            End If
        Else
            If xgJoins.SelectedRows.Count = 1 Then
                row = CType(xgJoins.SelectedRows.Item(0), DataRow)
                ToolStripStatusLabel1.Text = "Selected join: " & (row.Cells(0).Value) & " to " & (row.Cells(1).Value)
            Else
                ToolStripStatusLabel1.Text = xgJoins.SelectedRows.Count & " joins selected"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Picking a query table lists its joins not yet in the query, and the table is remembered for
    ''' comudr_Click.
    ''' </summary>
    Private Sub cmbseltab_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbseltab.SelectedIndexChanged
        Dim qt As QTab

        If cmbseltab.SelectedIndex < 0 Then Exit Sub

        If TypeOf cmbseltab.SelectedItem Is QTab Then
            qt = CType(cmbseltab.SelectedItem, QTab)
            selected_tab = qt
            get_known(qt)
        End If
    End Sub

    Private Sub xgJoins_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgJoins.CurrentRowChanged
        ' row. 0=from table,1=to table,2=from col,3=to col,4=join type,5=source,6=desc

        If setting_up Then Exit Sub

        seltab = ""
        If xgJoins.CurrentRow Is Nothing Then Exit Sub
        If Not TypeOf xgJoins.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
        Dim row As DataRow = CType(xgJoins.CurrentRow, DataRow)

    End Sub

    ''' <summary>
    ''' Double-clicking either grid acts as OK.
    ''' </summary>
    Private Sub xgJoins_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xgJoins.MouseDoubleClick
        comok_Click(sender, e)
    End Sub
    Private Sub xgNewTab_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles xgNewTab.MouseDoubleClick
        comok_Click(sender, e)
    End Sub
    Private Sub xgJoins_SelectedRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgJoins.SelectedRowsChanged
        selection_msg()
    End Sub

    Private Sub xgNewTab_SelectedRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgNewTab.SelectedRowsChanged
        selection_msg()
    End Sub


    ''' <summary>
    ''' Cancels selection changes while tvNodeClick is running, so that a second click cannot start
    ''' another fetch while the first is loading.
    ''' </summary>
    Private Sub tv_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles tv.BeforeSelect
        If doing_click Then
            e.Cancel = True
        End If
    End Sub

    Private Sub tvfav_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvfav.AfterSelect
        tvfavNodeClick(tvfav.SelectedNode)
    End Sub

    Private Sub sc_Resize(sender As Object, e As EventArgs) Handles sc.Resize
        Call panelResize()
    End Sub
    Private Sub dbanewtab_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub ToolStripStatusLabel1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripStatusLabel1.TextChanged

    End Sub
    ''' <summary>
    ''' In table-only mode rows cannot be selected, so get_selection_xg falls back to the current
    ''' row; other modes allow extended multi-row selection with grey highlighting.
    ''' </summary>
    Private Sub set_selection_mode()
        If Not dbanewtab_tabonly Then
            xgNewTab.SelectionMode = SelectionMode.MultiExtended
            xgNewTab.SelectionForeColor = Color.Black
            xgNewTab.SelectionBackColor = Color.LightGray
        Else
            xgNewTab.SelectionMode = SelectionMode.None
        End If
    End Sub
End Class
