Imports System.Threading

Imports System.Text.RegularExpressions
Imports System.IO


Partial Friend Class dbatab
    Inherits System.Windows.Forms.Form

    Private Sub query_show_tree_one(ByVal fdir As String, ByVal nd As TreeNode)

        Dim t1 As Double = DateAndTime.Timer
        On Error GoTo err_hand
        Dim di As IO.DirectoryInfo
        Dim dic As IO.DirectoryInfo
        Dim nod As TreeNode
        di = New IO.DirectoryInfo(fdir)
        ' Walks the tree depth first. Node names hold full paths, so each node is unique by path.
        For Each dic In di.GetDirectories
            nod = New TreeNode
            nod.Text = dic.Name
            nod.Name = dic.FullName
            nod.ImageKey = "closed"
            nod.SelectedImageKey = "open"
            nd.Nodes.Add(nod)
            ' An error in a subfolder is reported by that call's own handler. Control then returns
            ' here and the remaining sibling folders are still listed.
            query_show_tree_one(dic.FullName, nod)
        Next dic
        t1 = DateAndTime.Timer - t1
        If dbug Then mod_trace("query_show_tree", fdir, t1.ToString, "", "", "", "", "", "")
        Exit Sub
err_hand:
        err_msg_simple("query_show_tree_one", Err.Description, fdir)

    End Sub
    Private Sub set_mon_visible()
        Try
            ' The monitor button and menu item are shown only when the group supports a monitor
            ' and the option does not disable it. Both are set from the same value so they stay in
            ' step.
            Dim viz As Boolean = db_group.actions.has_monitor And Not opt.disable_sysmon.value
            ModMenuToolBar.butt_setvis(ts, "sysmon", viz)
            menmon.Visible = viz
        Catch ex As Exception
            err_msg_simple("dbatnew > set_mon_visible: ", ex.Message, "")
        End Try
    End Sub

    Private Sub unused_flexdata_populate()
        On Error GoTo err_hand
        'this is the old version of the 1-grid display
        Me.ToolStripStatusLabel1.Text = ""
        loaddatagrid = True
        xgdata_setup()
        loading_grid = True
        grdtabclick()
        loading_grid = False
        loaddatagrid = False
        datamaxcol = xgdata.Columns.Count - 1
        Exit Sub
err_hand:
        err_msg_simple("fd_pop", Err.Description, "")
        loading_grid = False

    End Sub
    Private Sub flexdata_populate_xg()
        On Error GoTo err_hand
        ' loading_grid is also set by flextab_populate and history_load_xg, so a detail load is
        ' refused while another load is running.
        If loading_grid Then
            Me.ToolStripStatusLabel1.Text = "Note: the system is busy - please wait"
            Exit Sub
        End If
        Me.ToolStripStatusLabel1.Text = ""
        loaddatagrid = True
        xgdata_setup()
        loading_grid = True
        grdtabclick()
        loading_grid = False
        loaddatagrid = False
        ' Index of the last column; this is -1 when the grid has no columns.
        datamaxcol = xgdata.Columns.Count - 1
        Exit Sub
err_hand:
        err_msg_simple("fd_pop", Err.Description, "")
        loading_grid = False
    End Sub

    Private Sub xgdata_setup()
        On Error GoTo err_hand
        Dim qno As Short
        Dim col As Xceed.Grid.Column
        qno = ObjDetailEntry.query

        ' A query number of 0 means the menu entry has no query configured.
        If qno = 0 Then
            MsgBox("No query defined for menu=" + ObjDetailEntry.title + ". Probable error in system setup.")
            doing_click = False
            Exit Sub
        End If
        ' The same query as last time keeps the existing columns and skips the rebuild.
        If flexdata_queryno = qno Then Exit Sub
        flexdata_queryno = qno
        xgdata_gridsel.ResetSelection()
        Call setup_system_grid_xg(xgdata, qno, db, Nothing, False)
        ' Any sort change resets the selection, so the selected rows cannot point at positions
        ' that have moved.
        For Each col In xgdata.Columns
            AddHandler col.SortDirectionChanged, AddressOf ResetSelection_xgdata
        Next

        ec.Visible = False

        resize_grid_xg(xgdata, 1.4)
        Exit Sub
err_hand:
        err_msg_simple("flexdata_setup", Err.Description, "")
    End Sub
    Private Sub dbatab_init()
        db.doingquery = False
    End Sub
    Private Sub find_row()
        Try
            ' Held True while the filter dialog runs, so filter changes raise one alert rather
            ' than many.
            changing_filter = True
            FilterDoubleClick(txtfilter, lblobj.Text, "Filter objects")
            changing_filter = False
        Catch ex As Exception
            err_msg_simple("dbatnew > find_row: ", ex.Message, "")
        End Try

    End Sub
    Private Sub form_resize()
        Dim adj As Integer
        Try
            ' already_doing_resize blocks re-entry while the split container is being moved.
            If loading_form Or already_doing_resize Then Exit Sub
            already_doing_resize = True
            ' A shown caption needs 45 pixels above the split container, otherwise 25. For
            ' example, with ts.Top = 0 and showcaption = 1, sc1.Top = 50 and sc1.Height =
            ' Me.Height - 50 - statmsg.Height - 45.
            If showcaption = 1 Then
                adj = 45
            Else
                adj = 25
            End If
            sc1.Top = ts.Top + adj + 5
            sc1.Height = Me.Height - sc1.Top - statmsg.Height - 45
            sc1.Left = 8
            sc1.Width = (Me.Width - 30)
            already_doing_resize = False
        Catch ex As Exception
            already_doing_resize = False
            err_msg_simple("dbatnew > form_resize: ", ex.Message, "")
        End Try

    End Sub
    Private Sub flextab_setup()
        On Error GoTo err_hand
        Dim qno As Short
        Dim col As Xceed.Grid.Column
        ' The tag is cleared before the grid is rebuilt for the new query.
        xgtab.Tag = ""
        qno = ObjListEntry.query
        If qno = 0 Then
            MsgBox("No query defined. Probable error in system setup.")
            Exit Sub
        End If
        xgtab_gridsel.ResetSelection()
        Call setup_system_grid_xg(xgtab, qno, db, Nothing, False)

        For Each col In xgtab.Columns
            AddHandler col.SortDirectionChanged, AddressOf ResetSelection_xgtab
        Next
        Dim cap As String = ""
        get_window_caption(db, qno, creator, cap)
        If Not sbutt Is Nothing Then
            sbutt.ToolTipText = lbltabs.Text
        End If
        If Not showpref Then
            Me.Text = Me.lblobj.Text
        End If
        Exit Sub
err_hand:
        err_msg_simple("flextab_setup", Err.Description, "")
    End Sub

    Private Sub flextab_populate(ByRef doing_refresh As Boolean, ByVal nd As TreeNode, Optional ByVal qno As Short = 0)
        Dim qnox As Short
        Dim orgdesc As String
        Dim read_from_cache As Boolean

        Try
            If Not ObjListEntry Is Nothing Then
                qnox = ObjListEntry.query
            Else
                qnox = qno
            End If

            ' Set for the whole load and reset in the Catch block, so an exception does not leave
            ' later loads blocked.
            loading_grid = True
            xgtab_reset(False)
            orgdesc = flextab_populate_new(db, doing_refresh, qnox, xgtab, Nothing, Me.txtfilter.Text, creator,
                 creator_id, menu2_otype, showpref, Me.ToolStripStatusLabel1, tv, cmbtab, tsexp, nd, "", abortbutton, read_from_cache)
            If read_from_cache Then
                Me.lbltabs.Text = format_word("object", xgtab.DataRows.Count, False) & " displayed from cache. Hit " & ShortCutName(menrefm) & " to Refresh"
                set_lbl_color(Me.lbltabs, 1)
            Else
                Me.lbltabs.Text = format_word("object", xgtab.DataRows.Count, False) & " displayed"
                set_lbl_color(Me.lbltabs, 0)

            End If
            loading_grid = False

            ' The caption returned by the load replaces the label. The window title follows it
            ' only when prefixes are not shown.
            If orgdesc <> "" Then
                'see call in query_menu2_string, eg site = swas
                If Not showpref Then Me.Text = orgdesc
                Me.lblobj.Text = orgdesc
            End If

            ' The chart is drawn only while its panel is visible.
            If Not Me.sctab.Panel2Collapsed Then _
                Call do_chart_local(xgtab, xctab, Me.lblobj.Text, Me.ObjListEntry.chartname, Me.lbltabs)

            ' The new list has no selected item yet, so the ids of the previous selection are
            ' cleared.
            Tname = ""
            tname_id = ""
            tname_id2 = ""
            Me.ec.Visible = False
            ObjectListItemChanged(False)
            'Removes highlighting if any of the rows were originally highlighted
            xgtab.CurrentRow = Nothing

            For Each cell As Xceed.Grid.Cell In xgtab_colmgr.Cells
                AddHandler cell.MouseDown, AddressOf xgtab_colmgr_MouseDown
            Next cell

            For Each dr As Xceed.Grid.DataRow In xgtab.DataRows
                AddHandler dr.MouseEnter, AddressOf av
            Next dr

        Catch ex As Exception
            err_msg_simple("flextab_pop", Err.Description, "")
            loading_grid = False
        End Try

    End Sub
    Public Function flextab_populate_new(ByRef db As AQTDatabase,
        ByRef doing_refresh As Boolean,
        ByRef queryno As Short,
        ByRef xg As Xceed.Grid.GridControl,
        ByRef ca As Button,
        ByRef filter As String,
        ByRef creator As String,
        ByRef creator_id As String,
        ByRef objtype As String,
        ByRef show_prefix As Boolean,
        ByRef stat As ToolStripStatusLabel,
        Optional ByRef tv As TreeView = Nothing,
        Optional ByRef cmb As ComboBox = Nothing,
        Optional ByRef tsexp As ToolStrip = Nothing,
        Optional ByRef nd As TreeNode = Nothing,
        Optional ByRef dbname As String = "",
        Optional ByVal ab As ToolStripButton = Nothing,
        Optional ByRef read_from_cache As Boolean = False
        ) As String
        'Screen 1: creator will be "" - if dbname (db_group) is present, load all dbs and the current message
        'will be the DB name (and the number of objects.) This is used in the Copy function & probably will be used in join/union
        'Screen 2: the creator will contain the creator/group name and dbname will be "". If the creator is not "" (eg it is not
        ' retrieving tables/views with no creator.), and the "filter by group" option is set, the tables/views
        '      are filtered depending on the definition in the configuration file
        'Screen 3: Get system stuff like REPRULE,REPTABLE and some SQL/Server 2000 and Sybase ASE stuff
        '          batch, Sybase functions, but that now (Oct 2005) moved to separate call

        ' objtype is WT,IX,PR,FN,TG, LP,JO
        '    prefix comes from cfgdef
        Dim errmsg As String = ""

        Dim hist As ExplorerHist
        Dim newhist As ExplorerHist
        Dim itemtext As String
        On Error GoTo err_hand
        'using "proc_caption into the label at the top of the form
        '\proc_level - lists the level at which to enter into the tvproc node
        '\proc_levelnum - compares to the level in the arrkeys (not listed) to determines if we
        '\proc_type  is proc or function or package
        flextab_populate_new = ""
        hist = Nothing
        itemtext = ""
        read_from_cache = False
        ' Listings for all databases (dbname set) are never looked up in history, and the block
        ' below never saves them.
        If dbname = "" Then hist = hist_find_entry(queryno, creator, creator_id, switchdb)
        Dim augcapt As String
        ' Memory history is used only when this is not a refresh, an entry exists and disk caching
        ' is off. With disk caching on, the cache flag goes to get_system_info_xg instead.
        If Not doing_refresh And Not hist Is Nothing And Not opt.use_disk_cache_objects(db) Then
            Me.history_load_xg(hist, xg, stat, tv, cmb, Me.txtfilter.Text, False)
            'The last param is only set to true when forward/back is called
            Return (hist.Caption)
        End If
        ' Nothing is fetched when creator is empty and prefixes are shown. The return value and
        ' itemtext then stay "", which blanks the status text, and the grid is still saved to
        ' history when dbname is empty.
        If Len(creator) > 0 Or Not show_prefix Then
            stat.Text = "Fetching data..."

            'The creator_id is allowed to be "" when we are querying for object on all databases
            flextab_populate_new = get_system_info_xg(xg, 2, queryno, db, errmsg, creator, "", dbname, show_prefix,
                           stat, ca, Nothing, creator_id, "", objtype, nd, filter.ToString, ab, Nothing, False, "T",
                           (Not doing_refresh And opt.use_disk_cache_objects(db)), read_from_cache, False, "")

            'We have a situation in procedures where there may be more than one dataset
            'for a query. The process_query function only picks up the first one. So to handle this
            'process_query intervenes - if he picks up a error/warning message in the log, it is put in
            'err_notices. This rtn may imply that the data should not be displayed.

            If Len(errmsg) > 0 Then
                stat.Text = errmsg
                Return flextab_populate_new
            End If
            augcapt = format_word("object", xg.DataRows.Count, False)
            ' "Filter objects" is the placeholder text that find_row passes, so it counts as no
            ' filter.
            If Len(filter) = 0 Or filter = "Filter objects" Then
                itemtext = augcapt & " displayed"
            Else
                itemtext = augcapt & " (" & xg.Tag & " displayed)"
            End If

            If read_from_cache Then itemtext = itemtext & " from cache. Hit F5 to refresh the data"
        End If
        ' No history if all databasenames, always for all creators
        If dbname = "" And Not opt.use_disk_cache_objects(db) And opt.num_hist_entries.value > 0 Then
            'Save it here
            stat.Text = "Saving grid to History"
            newhist = New ExplorerHist
            ' The caller's cancel and abort buttons stay enabled only while the export runs.
            ' DoEvents lets a click on them be processed during that time.
            If Not ca Is Nothing Then ca.Enabled = True
            If Not ab Is Nothing Then ab.Enabled = True
            Application.DoEvents()
            ' Chr(1) and Chr(2) are the separators that history_load_xg passes back to
            ' grid_import. Both calls must use the same pair or the saved rows will not split
            ' correctly.
            newhist.Data = grid_export(xg, Chr(1), Chr(2), False)
            If Not ca Is Nothing Then ca.Enabled = False
            If Not ab Is Nothing Then ab.Enabled = False
            Application.DoEvents()
            newhist.numrows = xg.DataRows.Count
            ' Saves column titles, types and visibility only. Widths are not kept, so a restored
            ' grid gets the fixed width set in load_gridcol_fromhist.
            newhist.coldef = get_grid_coldef_xg(xg)
            newhist.Caption = flextab_populate_new
            newhist.menu2_item = cmb.SelectedIndex
            newhist.queryno = queryno
            newhist.creator = creator
            newhist.creator_id = creator_id
            newhist.image = ""
            newhist.nd = nd
            ' Newest entry goes in at position 1, so the oldest entry is always the last one in
            ' the collection.
            If ExplorerHistory.Count = 0 Then ExplorerHistory.Add(newhist, newhist.itemkey) Else ExplorerHistory.Add(newhist, newhist.itemkey, 1) ' key is qno.menu2_item.creator
            'If the current history entry is a history entry, then it moves to the front of the list.
            '(regardless of whether he loaded it from history or not)
            'If he creates a new one, then if the entries exceed the number of entries allowed
            'we delete the last one
            If hist Is Nothing Then
                If ExplorerHistory.Count > opt.num_hist_entries.value Then _
                     ExplorerHistory.Remove(ExplorerHistory.Count)
            Else
                ExplorerHistory.Remove(hist.itemkey)
            End If
            ' Only entries tied to a tree node get an image and enable the history button.
            If Not nd Is Nothing Then
                If Not nd.Parent Is Nothing Then
                    Dim parent_aqt_objtree As aqt_objtree
                    ' For a node one level below a root, the image comes from the node's own tag.
                    ' Deeper nodes use their parent's tag.
                    If nd.Parent.Parent Is Nothing Then
                        parent_aqt_objtree = CType(nd.Tag, aqt_objtree)
                    Else
                        parent_aqt_objtree = CType(nd.Parent.Tag, aqt_objtree)
                    End If
                    If Not parent_aqt_objtree Is Nothing Then
                        newhist.image = parent_aqt_objtree.imagekey

                    End If
                End If
                If Not tstv Is Nothing Then
                    If Not tstv.Items("history") Is Nothing Then _
                        tstv.Items("history").Enabled = True
                End If

            End If
        End If    '     If dbname = "" Then

        stat.Text = itemtext
        Return flextab_populate_new

' After an error the function returns whatever value had been assigned so far, often "".
err_hand:
        err_msg_simple("flextab_popnew", Err.Description, "")
    End Function

    Private Sub gen_ddl(ByRef actno As Short, ByVal passxg As Xceed.Grid.GridControl,
                           ByVal passfilter As String, ByVal pass_selected_item As Collection,
                           ByVal pass_displaying_favorites As Boolean, ByVal grid_has_schema As Boolean, ByVal obtype As String)
        Try
            ' The flag is cleared before the dialog opens, so it shows only once until msgflag(4)
            ' is set again.
            If regtype <> "X" And msgflag(4) = True Then
                msgflag(4) = False
                dbaregx.ShowDialog()
            End If
            admddl.db = db
            admddl.dbg = db_group
            admddl.actno = actno
            admddl.creator = creator
            admddl.objtype = obtype    'what we were really doing in here was generating create stmts for all the tables in the grid.
            ' Now we want to have the type also. Thus we are passing the entire grid. If the user wants the phys plan, we have to
            ' build the cols from the schema and not allow him to invoke phys plan when the data is not appropriate.

            admddl.pass_xg = passxg
            admddl.pass_filter = passfilter
            admddl.pass_selected_item = pass_selected_item
            admddl.pass_displaying_favorites = pass_displaying_favorites
            admddl.grid_has_schema = grid_has_schema
            ' setvars runs after every field above has been assigned.
            admddl.setvars()
            admddl.Show()
            Call ActivateWindow(admddl)
        Catch ex As Exception
            err_msg_simple("dbatnew > gen_ddl: ", ex.Message, "")
        End Try

    End Sub

    Private Function unused_get_menu3_from_objtype(ByRef otype As String, ByRef defaultval As Short) As Short
        Dim i As Short
    End Function
    Private Function get_grid_coldef_xg(ByRef xg As Xceed.Grid.GridControl) As String
        'cols are separated by = and *
        Dim col As Xceed.Grid.Column
        Dim t As String = ""
        Dim pos As Integer
        Try
            pos = 1
            For Each col In xg.Columns
                Dim sx As String
                ' A trailing "*" marks a hidden column. load_gridcol_fromhist strips it and sets
                ' Visible = False, so the marker must stay the last character of the type.
                If col.Visible Then sx = "" Else sx = "*"
                'The actual title is stored in the item.
                addstring(t, col.Title + "=" + grid_get_coltype(col) + sx + ",", pos)
            Next
            ' Keeps only the pos - 1 characters that addstring has filled. A grid with no columns
            ' gives "".
            If pos > 1 Then
                t = Microsoft.VisualBasic.Left(t, pos - 1)
            Else
                t = ""
            End If
        Catch ex As Exception
            err_msg_simple("dbatnew > get_grid_coldef_xg: ", ex.Message, "")
        End Try

        Return t
    End Function

    Private Sub history_init()
        Try
            ExplorerHistory.Clear()
            If Not tstv.Items("history") Is Nothing Then
                ModMenuToolBar.butt_setenabled(tstv, "history", False)
                Dim butt_item As ToolStripDropDownItem
                butt_item = CType(tstv.Items("history"), ToolStripDropDownItem)

            End If
        Catch ex As Exception
            err_msg_simple("dbatnew > history_init: ", ex.Message, "")
        End Try

    End Sub
    Private Sub history_load_xg(ByRef hist As ExplorerHist, ByRef xg As Xceed.Grid.GridControl,
                          ByRef stat As ToolStripStatusLabel, ByRef tv As TreeView, ByRef cmb As ComboBox,
          ByRef filter As String, ByRef setnode As Boolean)
        'if forward/backwards was called we do not need to do the
        'tvNodeClick function - the objtree is from the node
        Dim fc As Integer
        Dim dispmsg As String
        On Error GoTo err_hand
        If hist Is Nothing Then Exit Sub
        Dim loc As String = "hist_load"
        If setnode Then
            '     probably should only do this at startup. Reason for occasional setnode is to
            'save speed when going forwards and back in chronological
            donotgetdata = True 'loading from cache
            'I am trying to keep the objtree in tv and the data
            ' Settings on the same tab in xgtab. So, make the settings fall into the correct
            ' page according to the objtree
            If Not tv Is Nothing And Not hist.nd Is Nothing Then
                tv.SelectedNode = hist.nd
                Call tvNodeClick(hist.nd, False)
            End If
            ' -1 means the combo had no selection when the entry was saved, so the current
            ' selection is left unchanged.
            If hist.menu2_item >= 0 Then _
            cmb.SelectedIndex = hist.menu2_item
            donotgetdata = False

        End If
        loading_grid = True
        ' Loading into the detail grid clears the object list grid first.
        If xg Is xgdata Then xgtab_reset(False)
        stat.Text = "Retrieving display from History buffer..."
        DoEvents()
        xg.Visible = False
        xg.DataRows.Clear()
        ' Columns are rebuilt from the saved definition before the rows are imported.
        load_gridcol_fromhist(xg, hist.coldef)
        grid_import(xg, db.db_group, hist.Data, Chr(1), Chr(2), False)
        ' Stops the filter box from raising repeated alerts while the saved filter is applied.
        changing_filter = True
        If filter <> "" Then
            stat.Text = "Applying filter..."
            DoEvents()
        End If
        Call do_filter_xg(filter, xg, Nothing, 0, fc, "object", -1)
        changing_filter = False
        lblobj.Text = hist.Caption
        'The lblobj may be blank ? but the filter calls data loading which sets the label once only
        dispmsg = format_word("object", xg.DataRows.Count, False)
        Dim msg2 As String
        ' fc is the row count after filtering. For example, 120 rows with 15 left after the filter
        ' adds " (15 displayed)"; with no filter nothing is added.
        If fc <> xg.DataRows.Count Then
            msg2 = " (" & fc & " displayed)"
        Else
            msg2 = ""
        End If
        stat.Text = dispmsg & " loaded from History buffer" & msg2 & ". Hit F5 if you need to refresh the data "
        lbltabs.Text = dispmsg & " displayed"
        errmsg = ""
        xg.CurrentRow = Nothing
        loading_grid = False
        grid_resize_rows_xg(xg, db)
        Exit Sub
err_hand:
        ' Cleared here too, otherwise flexdata_populate_xg would refuse to load while the flag
        ' stays set.
        loading_grid = False
        err_msg_simple(loc, Err.Description, "")

    End Sub

    Private Sub set_fwd_back_enabled()
        ModMenuToolBar.butt_setenabled(tstv, "history", True)
    End Sub
    Private Sub load_gridcol_fromhist(ByRef xg As Xceed.Grid.GridControl, ByRef s As String)
        Dim newxgcol As Xceed.Grid.Column
        Dim xrdtitle As String
        Dim exit_loop, is_numeric As Boolean
        Dim xgtitle, xgcoltype As String
        Dim pos As Integer
        Dim xctype As Type
        Try
            xgtitle = "" : xgcoltype = ""
            xg.Columns.Clear()
            exit_loop = False
            pos = 0
            ' An empty definition leaves the grid with no columns, because they were cleared just
            ' above.
            If s = "" Then Exit Sub
            'col=Title followed by sorttype or thumbnail or no_sort
            Do While Not exit_loop
                xrdtitle = get_line(s, ",", pos, exit_loop, True, False, False, "", False)
                split_two(xrdtitle, "=", xgtitle, xgcoltype, True)
                ' The "*" suffix means the column was hidden when it was saved, whatever the
                ' flag's name says.
                is_numeric = xgcoltype.EndsWith("*")
                If is_numeric Then xgcoltype = remove_last_char(xgcoltype, "*")
                xctype = grid_set_coltype(xgcoltype)
                newxgcol = New Xceed.Grid.Column(xgtitle, xctype)
                newxgcol.Visible = Not is_numeric
                newxgcol.Width = 100
                xg.Columns.Add(newxgcol)
            Loop
        Catch ex As Exception
            err_msg_simple("dbatnew > load_gridcol_fromhist: ", ex.Message, "")
        End Try
    End Sub

End Class
