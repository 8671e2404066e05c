' Handles the object browser form's events: the object filter box, the object-tree and object-list
' menus, the context-menu actions on the selected object, and the current cell and row of the
' detail grid. A tree menu click runs ObjectTreeItemClicked, which sets the object type and the
' xgtab columns, then calls ObjectListItemClicked to pick the detail tab and rebuild xgdata, and
' can then refill xgtab through flextab_populate. Changing rows in xgdata stores detail1, detail2,
' detail1_id and detail2_id, and ObjectDetailItemClicked later hands them to the dbadetail dialog.
' The handlers share form fields such as Tname, ObjListEntry, ObjDetailEntry, ObjDetail,
' ObjDetailR, search_string and gridclicked, so the order in which these fields are set and
' cleared matters.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports AQT.AQTUtil
Imports AQTAdvancedReporting
Imports System.Collections.ObjectModel
Imports Syncfusion.Windows.Forms.Edit
Imports System.Windows.Forms
Imports Xceed.Grid
Imports Xceed.Grid.Reporting
Imports Xceed.Chart

Partial Friend Class dbatab
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Filters the xgtab rows as the user types. The filter is stored on the selected tree node's
    ''' aqt_objtree tag even when do_not_do_filter stops the filtering itself. On Error Resume Next
    ''' lets a failing step be skipped, so changing_filter is still reset at the end.
    ''' </summary>
    Private Sub txtfilter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.TextChanged
        On Error Resume Next
        If selectednode Is Nothing Then Exit Sub
        Dim row As Xceed.Grid.DataRow
        Dim ss As String
        Dim dp As Short
        ' The placeholder text that FilterEnter and FilterReset show must count as an empty
        ' filter, so these strings have to match exactly.
        If txtfilter.Text = "Filter objects" Then
            ss = ""
        Else
            ss = txtfilter.Text
        End If
        ' Returns when the filter has not changed, such as when the placeholder is put back on
        ' Leave after the filter was already cleared.
        If search_string = ss Then Exit Sub
        search_string = ss
        Dim t As aqt_objtree
        If Not selectednode.Tag Is Nothing Then
            t = selectednode.Tag
            t.nodefilter = search_string
        End If
        If do_not_do_filter Then Exit Sub
        changing_filter = True
        ' Clears the current row and the detail rows first, so xgdata does not keep showing
        ' details for an object the filter may hide.
        xgtab.CurrentRow = Nothing
        xgdata.DataRows.Clear()
        ' An empty filter makes every row visible again and shows the total count in the status
        ' bar.
        If search_string = "" Then
            For Each row In Me.xgtab.DataRows
                row.Visible = True
            Next
            Dim rcnt As Integer = Me.xgtab.DataRows.Count
            Me.ToolStripStatusLabel1.Text = format_word("object", rcnt, False) & " displayed"
        Else
            ' dp is the column argument given to do_filter_xg. It stays -1 unless the middle grid
            ' holds the schema name.
            dp = -1
            If middle_grid_has_schema_name Or objsearch_displayed Then dp = 1 ' Object search contains the schema name and the object name in the 2nd column
            Call do_filter_xg(search_string, xgtab, Me.ToolStripStatusLabel1, 0, 0, "object", dp)
        End If
        ' Copies the status text to lbltabs and resets its colour, so both labels show the same
        ' count.
        Me.lbltabs.Text = Me.ToolStripStatusLabel1.Text
        Me.lbltabs.BackColor = SystemColors.Control
        changing_filter = False
    End Sub

    ''' <summary>
    ''' The status text set in txtfilter_Enter offers this double-click as the larger filter window.
    ''' </summary>
    Private Sub txtfilter_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.DoubleClick
        find_row()
    End Sub

    ''' <summary>
    ''' FilterEnter gets the same placeholder text that txtfilter_TextChanged compares against.
    ''' set_filter on Leave puts that text back through FilterReset.
    ''' </summary>
    Private Sub txtfilter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.Enter
        Me.ToolStripStatusLabel1.Text = "Double-click for a larger filter window"
        txtfilter_hasfocus = True
        FilterEnter(txtfilter, "Filter objects")
    End Sub

    Private Sub txtfilter_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.Leave
        txtfilter_hasfocus = False
        set_filter()
    End Sub
    Private Sub set_filter()
        FilterReset(txtfilter, "Filter objects")
    End Sub

    ''' <summary>
    ''' This is the schema filter box's version of set_filter, and it uses its own placeholder text.
    ''' </summary>
    Private Sub set_filterS()
        FilterReset(txtfilters, "Filter schemas")
    End Sub

    ''' <summary>
    ''' Uses tv.SelectedNode rather than e.Node, so it acts on whatever node the tree view reports
    ''' as selected.
    ''' </summary>
    Private Sub tv_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        tvNodeClick(tv.SelectedNode, True)
    End Sub

    ''' <summary>
    ''' These _1 wrappers only forward to the named handlers. Only the cmbtab wrapper is wired
    ''' through a Handles clause in this file.
    ''' </summary>
    Private Sub cmbtab_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbtab.SelectedIndexChanged
        cmbtab_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub cmbdata_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbdata_SelectedIndexChanged(sender, e)
    End Sub


    Private Sub cmbdbs_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbdbs_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub CustomizeMainToolbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomizeMainToolbar.Click
        ' The toolbar is rebuilt only when the customise dialog returns True.
        If show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) Then
            show_toolbar()
        End If
    End Sub

    Private Sub ts_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ts.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
        End If
    End Sub

    ''' <summary>
    ''' Runs the same code as the mentbcust item by simulating a click on it.
    ''' </summary>
    Private Sub mentoolcust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mentoolcust.Click
        mentbcust.PerformClick()
    End Sub

    ''' <summary>
    ''' A menu item's Tag can be a ListItemObj that wraps an AQTCfgObjListEntry in Data, or the
    ''' entry itself. Any other Tag is ignored. Errors are reported through err_msg_simple.
    ''' </summary>
    Private Sub menObjTree_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menObjTree.ItemClicked
        On Error GoTo ErrorHandler
        Dim tagobj As Object
        Dim li As ListItemObj
        tagobj = e.ClickedItem.Tag
        If Not tagobj Is Nothing Then
            If TypeOf tagobj Is ListItemObj Then
                li = tagobj
                If TypeOf li.Data Is AQTCfgObjListEntry Then
                    ObjectTreeItemClicked(li.Data, True)
                End If
            Else
                If TypeOf tagobj Is AQTCfgObjListEntry Then
                    ObjectTreeItemClicked(tagobj, True)
                End If
            End If
        End If
        Exit Sub
ErrorHandler:
        Call err_msg_simple("menObjTree_click", Err.Description, "")
    End Sub

    ''' <summary>
    ''' While doing_click is set, it only shows a busy message. Otherwise xgdata is rebuilt with
    ''' xgdata_setup only when a different detail entry is chosen. The menu checks are refreshed
    ''' every time.
    ''' </summary>
    Private Sub ObjectListItemClicked(ByVal Selected_Item As AQTCfgObjDetailEntry, ByVal donotchangemenu3sel As Boolean)
        If doing_click Then
            Me.ToolStripStatusLabel1.Text = "Note: the system is busy - please wait"
        Else
            If Not Object.Equals(ObjDetailEntry, Selected_Item) Then
                ObjDetailEntry = Selected_Item
                xgdata_setup()
            End If
            ' If donotchangemenu3sel is False, as when called from menObjList, the chosen tab is
            ' remembered on ObjDetail. ObjectTreeItemClicked passes True, so its default tab is
            ' not saved.
            If Not donotchangemenu3sel Then
                If Not ObjDetail Is Nothing And Not ObjDetailEntry Is Nothing Then
                    ObjDetail.LastObjectDetailEntry = ObjDetailEntry
                End If
            End If
            menu3_set_checked()
            ' Detail data is loaded only when an object is selected. ObjectTreeItemClicked empties
            ' Tname, so switching object lists rebuilds the columns without filling them.
            If Len(Tname) > 0 Then
                flexdata_populate_xg()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens dbadetail as a modal dialog for the detail row last selected in xgdata, using detail1,
    ''' detail2 and their ids. It returns without a dialog when ObjDetailR is Nothing, which
    ''' xgdata_CurrentRowChanged sets for rows with an empty sub type.
    ''' </summary>
    Private Sub ObjectDetailItemClicked(ByVal Selected_Item As AQTCfgObjDetailEntry)
        Dim query_type As String
        Dim query_no As Short
        Dim object_type As String
        Dim status_msg As String
        Dim detail_name As String = ""
        On Error GoTo ErrorHandler
        status_msg = ""
        If ObjDetailR Is Nothing Then Exit Sub
        query_no = Selected_Item.query
        object_type = Selected_Item.entry_obj_type
        dbadetail.f = Me
        Dim exsq As ExSysQuery
        ' The detail grid is set up read-only and given its system-query columns before any data
        ' is fetched.
        Call grid_setup_xg(dbadetail.xgDetail, True, True, opt.stylesheet_name_dbexplorerR(db)) ' Read only
        Call setup_system_grid_xg(dbadetail.xgDetail, query_no, db, Nothing, False)
        dbadetail.ToolStripStatusLabel1.Text = ""
        If dbug Then mod_trace("DBMenu4", "---------->", "query=" & query_no, "", "", "", "", "", "")


        ' When no object is selected the grid is set up but left empty, and the dialog still
        ' opens.
        If Len(Tname) > 0 Then
            exsq = Get_System_Query(db, query_no)
            If exsq Is Nothing Then
                query_type = ""
            Else
                query_type = exsq.type
            End If

            ' A query missing from Get_System_Query gives an empty type and takes the else branch.
            ' Only type D goes through get_tab_cont_xg, and in that case both editor panes are
            ' hidden.
            If query_type = "D" Then
                dbadetail.Text = get_tab_cont_xg(dbadetail.xgDetail, db, "Y", 3, "", detail1, detail2, "", status_msg, 30, button_id, dbadetail.ToolStripStatusLabel1, Nothing, detail1_id, detail2_id, abortbutton, Nothing, "")
                dbadetail.ToolStripStatusLabel1.Text = status_msg

                Me.ec.Visible = False
                dbadetail.ec.Visible = False
            Else
                dbadetail.objtype = object_type

                dbadetail.Text = get_system_info_xg(dbadetail.xgDetail, 4, query_no, db, detail_name, detail1, detail2, "", showpref, dbadetail.ToolStripStatusLabel1, dbadetail.comabort, dbadetail.ec, detail1_id, detail2_id, object_type, Nothing, "", abortbutton, Nothing, False, "T", False, False, False, "")
                ' If get_system_info_xg leaves detail_name empty, the status bar shows the row
                ' count instead.
                If Len(detail_name) = 0 Then
                    dbadetail.ToolStripStatusLabel1.Text = format_word("object", dbadetail.xgDetail.DataRows.Count.ToString, False) & " displayed"
                Else
                    dbadetail.ToolStripStatusLabel1.Text = detail_name
                End If
                If query_type = "X" Or query_type = "W" Or query_type = "Q" Then dbadetail.ec.Visible = True Else dbadetail.ec.Visible = False
                ' System Query Types:
                '   X   SQL  - display in editor window
                '   W   SQL  - display in editor window
                '   Q       - displayed as a query in the WHERE box
                '   M   SQL - execute within a message box
            End If
        End If
        ' The context is copied onto the dialog before ShowDialog, which blocks until the dialog
        ' is closed.
        dbadetail.ObjDetailEntry = Selected_Item
        dbadetail.query_flag = ObjDetailR.flag
        dbadetail.db = db
        dbadetail.button_id = button_id
        dbadetail.dbg = db_group
        dbadetail.ShowDialog()
        Exit Sub
ErrorHandler:
        Call err_msg_simple("ObjectDetailItemClicked", Err.Description, "")
    End Sub

    Private Sub ObjectTreeItemClicked(ByVal Selected_Item As AQTCfgObjListEntry, ByVal fetch_data As Boolean)
        'This is called directly from more than one place so method of execution must not rely on event parameters (Button and Shift)
        Dim I As Short
        Dim ityp As String
        Dim mitem As ToolStripMenuItem
        Dim DetailEntry As AQTCfgObjDetailEntry
        Dim objxref As AQTCfgObjectXref
        On Error GoTo ErrorHandler
        ' With an empty cmbtab there is no index to select, so nothing changes.
        If cmbtab.Items.Count = 0 Then Exit Sub

        ' The selected object names are cleared before the cmbtab index changes. loaddatagrid is
        ' True only while the index and the menu checks change.
        Tname = ""
        tname_id = ""
        tname_id2 = ""
        loaddatagrid = True
        cmbtab.SelectedIndex = Selected_Item.cmbtab_index
        For Each mitem In menObjTree.Items
            ' Only the menu item whose Tag equals the chosen entry ends up checked.
            mitem.Checked = Object.Equals(mitem.Tag, Selected_Item)
        Next
        loaddatagrid = False
        ' This is recorded even when the same entry is clicked again.
        ObjTree.LastObjListEntry = Selected_Item 'Remember the last object the user selected for this object tree
        ' The type, columns and detail tab are rebuilt only for a new entry. A repeat click only
        ' refetches the data when fetch_data is True.
        If Not Object.Equals(ObjListEntry, Selected_Item) Then
            ObjListEntry = Selected_Item
            If Not ObjListEntry Is Nothing Then
                menu2_otype = ObjListEntry.objtype
                ' An entry with no object type falls back to the tree's type.
                If menu2_otype = "" Then menu2_otype = ObjTree.type
            End If

            ' queryflag "s" marks a middle grid that carries the schema name.
            ' txtfilter_TextChanged then filters on column 1.
            middle_grid_has_schema_name = Me.ObjListEntry.queryflag = "s"

            ityp = menu2_otype
            ' Type Z is handled as T. A numeric type is looked up in the xref table, so "12"
            ' becomes objtype(1) of entry 12. It stays "12" if no entry is found.
            If ityp = "Z" Then
                ityp = "T"
            End If
            If VB.IsNumeric(ityp) Then
                I = Val(ityp)
                objxref = db_group.FindXrefEntry(I)
                If Not objxref Is Nothing Then ityp = objxref.objtype(1)
            End If
            ObjectTypeChanged(ityp)
            flextab_setup()        'changes xg columns
            ' The detail tab comes from the entry's remembered tab, or else the first entry of
            ' ObjDetail's 1-based list. A remembered tab with query 0 is also replaced by the
            ' first entry.
            DetailEntry = Selected_Item.LastObjDetailEntry
            ' The last ObjectDetailEntry (viz. which tab user was in last time the user viewed this object type
            If DetailEntry Is Nothing Then
                If ObjDetail.ObjDetailEntry.Count > 0 Then
                    DetailEntry = ObjDetail.ObjDetailEntry(1)
                End If
            End If
            If DetailEntry.query = 0 Then
                DetailEntry = ObjDetail.ObjDetailEntry(1)
                If Ralmevel Then MsgBox("Bad value for ObjDetail.queryno. ObjTree=" & ObjTree.title)
            End If
            ' ObjDetail is cleared after the default tab has been read from it, so the following
            ' ObjectListItemClicked call cannot store a last entry on it.
            ObjDetail = Nothing

            Me.ObjectListItemClicked(DetailEntry, True)
            ' The chart button is shown only for entries with a chart name. Without one, the chart
            ' panel is collapsed. Otherwise the button's checked state follows the panel.
            Me.tsobj.Items("chart").Visible = ObjListEntry.chartname <> ""
            If ObjListEntry.chartname = "" Then
                sctab.Panel2Collapsed = True
            Else
                butt_setchecked(Me.tsobj, "chart", Not sctab.Panel2Collapsed)
            End If
        End If
        ' Passing False for fetch_data changes the object list without loading its rows.
        If fetch_data Then flextab_populate(False, tv.SelectedNode, 0) 'calls set_tab if successful

        Exit Sub
ErrorHandler:
        Call err_msg_simple("ObjectTreeItemClicked", Err.Description, "")
        Exit Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Items that open a submenu, and items that are not menu items, do nothing. An
    ''' AQTCfgObjDetailEntry tag switches the detail tab and remembers it. A string tag is either an
    ''' admin action or one of the named actions below, and unknown strings are ignored.
    ''' </summary>
    Private Sub menObjList_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menObjList.ItemClicked
        'This is used to display the popup menu for the selected object and selected grid cell
        Dim clickeditem As ToolStripMenuItem
        Dim tagvalue As Object
        On Error GoTo ErrorHandler

        tagvalue = e.ClickedItem
        If TypeOf tagvalue Is ToolStripMenuItem Then
            clickeditem = tagvalue
            If clickeditem.DropDownItems.Count > 0 Then Exit Sub
        Else
            Exit Sub
        End If
        Dim action As String
        Dim x As Collection
        tagvalue = clickeditem.Tag
        If tagvalue Is Nothing Then Exit Sub
        If TypeOf tagvalue Is AQTCfgObjDetailEntry Then
            Me.ObjectListItemClicked(tagvalue, False)
        ElseIf TypeOf tagvalue Is String Then
            action = tagvalue
            If action = "" Then Exit Sub
            ' For admin actions the "adm" prefix is removed, so a tag "admxyz" reaches
            ' admin_item_clicked as "xyz", together with the rows selected in xgtab.
            If strLeft(action, 3) = "adm" Then
                x = xgtab_gridsel.GetSelectedItems(0)
                admin_item_clicked(e.ClickedItem.Name, Mid(action, 4), xgtab_objtype, x, False)
            Else

                Select Case action
                    Case "table"
                        display_table(xgtab_objtype, fullname, creator, Tname, creator_id, tname_id, xgtab_objtype)
                    Case "query"
                        show_query_builder(xgtab_objtype, creator, Tname, creator_id, tname_id)
                    Case "sql"
                        show_sql_window(xgtab_objtype, creator, Tname, creator_id, tname_id)
                    Case "export"
                        export_data(creator, Tname, creator_id, tname_id)
                    Case "load"
                        load_data(xgtab_objtype, creator, Tname)
                    Case "datacomp"
                        compare_data(creator, Tname)
                    Case "run"
                        run_procedure(creator, Tname, creator_id, tname_id, tname_id2)
                    Case "editfile"
                        edit_file(tname_id)
                    Case "rename"
                        rename_file(tname_id)
                    Case "summary"
                        SummarizeTable()
                    Case "find"
                        FindTextInTable()
                    Case "favadd"
                        menfavadd_Click(Nothing, Nothing)
                    Case "favdel"
                        menfavd_Click(Nothing, Nothing)
                    Case "rownew"
                        AddNewRow()
                End Select
            End If
        End If
        Exit Sub
ErrorHandler:
        Call err_msg_simple("menObjList_ItemClicked", Err.Description, "")
        ' The cursor is reset so that a failed action does not leave a busy cursor behind.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Unlike the context menu, the toolbar passes the item's Tag to admin_item_clicked as it is,
    ''' without removing a prefix.
    ''' </summary>
    Private Sub tsadmin_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsadmin.ItemClicked
        Dim x As Collection
        x = xgtab_gridsel.GetSelectedItems(0)
        admin_item_clicked(e.ClickedItem.Name, e.ClickedItem.Tag, xgtab_objtype, x, False)
    End Sub

    Private Sub sc2_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles sc2.SplitterMoved
        form_resize()
    End Sub

    Private Sub menc_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menh.DropDownItemClicked
        Dim action_tag As Short
        ' The Tag is converted to a Short, so it must hold a whole number in that range. There is
        ' no error handler here.
        action_tag = CStr(e.ClickedItem.Tag)
        adm_do_action(action_tag, False, Nothing, True, False)
    End Sub

    Private Sub menqueries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menqueries.Click
        dbaqueries.Show()
    End Sub

    Private Sub xgdata_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgdata.CurrentCellChanged
        ' Holding Shift extends the xgdata selection to the new cell. Otherwise a new selection
        ' starts there.
        If My.Computer.Keyboard.ShiftKeyDown Then
            xgdata_gridsel.EndSelection()
        Else
            xgdata_gridsel.StartSel()
        End If
    End Sub

    ''' <summary>
    ''' Group header rows are skipped. A row's Tag holds its object sub type. A row with no Tag
    ''' clears the context menu and xgdata_objtype. An empty Tag clears only ObjDetailR and keeps
    ''' the detail values of the previous row.
    ''' </summary>
    Private Sub xgdata_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgdata.CurrentRowChanged
        Dim dr As Xceed.Grid.DataRow
        Dim kt As Short
        Dim ot As String
        If TypeOf xgdata.CurrentRow Is Xceed.Grid.GroupManagerRow Then Exit Sub
        dr = CType(xgdata.CurrentRow, Xceed.Grid.DataRow)
        If dr Is Nothing Then Exit Sub
        If dr.Tag Is Nothing Then GoTo Blank
        ot = CStr(dr.Tag) 'Object sub type
        If ot = "" Then
            ObjDetailR = Nothing
            Exit Sub
        End If
        ' ObjDetailR and the detail context menu are rebuilt only when the sub type changes.
        If xgdata_objtype <> ot Then
            xgdata_objtype = ot
            ObjDetailR = db_group.FindObjDetail(xgdata_objtype)
            build_context_menu(Me.menobjdet, ot, Nothing, False, ObjDetailR)

        End If
        detail1 = LTrim(CType(dr.Cells(0).Value, String))

        ' kt is the last column index. With five columns, kt is 4, so detail1_id comes from cell 3
        ' and detail2_id from cell 4. detail1 and detail2 come from cells 0 and 1. With a single
        ' column, kt is 0 and the only id comes from cell 0.
        kt = xgdata.Columns.Count - 1
        If kt > 0 Then
            detail2 = CType(dr.Cells(1).Value, String)
            detail1_id = CStr(dr.Cells(kt - 1).Value)
            detail2_id = CStr(dr.Cells(kt).Value)
        Else
            detail1_id = CType(dr.Cells(kt).Value, String)
            detail2_id = ""
            detail2 = ""
        End If

        If Not ObjDetailR Is Nothing Then
            ' Flag "*" moves the second id into the first and drops the second name and id. Flag
            ' "@" drops only the second name.
            If ObjDetailR.flag = "*" Then
                detail2 = ""
                detail1_id = detail2_id
                detail2_id = ""
            End If
            If ObjDetailR.flag = "@" Then
                detail2 = ""
            End If
        End If
        Exit Sub
Blank:
        menobjdet.Items.Clear()
        xgdata_objtype = ""
        Exit Sub
    End Sub

    Private Sub xgdata_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgdata.Enter
        ' gridclicked records the grid that last got focus, and menselall_Click uses it to choose
        ' which grid to select in.
        gridclicked = "xgdata"
    End Sub
    Private Sub xgtab_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgtab.Enter
        gridclicked = "xgtab"
    End Sub
    Private Sub menopt_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menopt.Click
        ' After the modal options dialog closes, the monitor visibility and database options are
        ' applied again, and the cache handler runs with empty arguments.
        opt_flag = "N"
        dbaoptions.start_tab = "tabinfo"
        dbaoptions.db = db
        dbaoptions.ShowDialog()
        Call set_mon_visible()
        Call set_database_options()
        Call mencache_Click(Nothing, Nothing)
    End Sub

    Private Sub xgtab_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgtab.MouseDoubleClick
        'xgtab = Object type grid
        Dim ss As String
        Try
            If xgtab.CurrentCell Is Nothing Then Exit Sub
            ' Double-clicking a column other than the first only shows the cell text, and only
            ' when it is longer than 10 characters. The first column runs do_double_click and then
            ' clears grid_sorting.
            If xgtab.CurrentColumn.Index > 0 Then
                ss = xgtab.CurrentCell.Value.ToString
                If Len(ss) > 10 Then msg_box(ss, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
                Exit Sub
            End If
            do_double_click()
            grid_sorting = False
        Catch ex As Exception
            Call err_msg_simple("xgtab_dbclick", ex.Message, "")
        End Try
    End Sub

    Private Sub menselall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menselall.Click
        If gridclicked = "xgdata" And ec.Visible Then 'Text editor
        End If
        ' Any value of gridclicked other than "xgtab", including an empty one, selects everything
        ' in xgdata.
        If gridclicked = "xgtab" Then
            xgtab_gridsel.SelectAll()
        Else
            xgdata_gridsel.SelectAll()
        End If
    End Sub

End Class
