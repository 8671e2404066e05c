' Routes clicks from the form's toolstrips, context menu and detail menu to the form's existing
' menu Click handlers and helper routines, so the toolbars and the menus share one code path. Each
' handler reads the clicked item's Name, or its Tag, as a key and runs it through an If/ElseIf
' chain. The ts strip and the cm context menu both pass through item_clicked, which lower-cases
' the key before matching it. The favourites buttons reset the shared dbafavadd form's fields,
' show it modally and then rebuild the favourites tree. The chart buttons toggle a split
' container's second panel, and the remaining routines set the visibility of load, admin and
' new-row entries from opt settings or change splitter orientations.
Imports Microsoft.VisualBasic.Compatibility
Imports AQTBase10
Imports parseandsearch
Imports AQTBase10.ADBase
Imports AQTBase10.ADODB


Partial Friend Class dbatab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the clicked item's Name. Items whose names start with "Hist" may carry an
    ''' ExplorerHist in Tag. Any name not matched by an earlier branch ends up in adm_do_action,
    ''' with Val of the Tag as the action argument.
    ''' </summary>
    Private Sub tsexp_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsexp.ItemClicked
        Dim n As Short
        Dim dbname As String
        Dim hist As ExplorerHist
        Dim histbutt As ToolStripDropDownButton

        Dim butt_key As String = e.ClickedItem.Name

        If butt_key = "refresh" Then
            ' ObjTree is set to Nothing before either reload path runs, so both the query branch
            ' and the database branch start without it.
            ObjTree = Nothing
            If query_displayed Then
                query_show_tree(tvquery)
            Else
                ' The database is reloaded only when the database combo is visible, and its text
                ' is used as the database name. blnDbatab_load is True only for the duration of
                ' that load.
                If cmbdbs.Visible Then
                    dbname = cmbdbs.Text
                    blnDbatab_load = True
                    load_database_info(db, dbname)
                    blnDbatab_load = False
                End If
                tv_refresh(True)
            End If

        ElseIf butt_key = "collapse" Then
            ' The loop starts at index 1, so the first root node is never collapsed, and only
            ' root-level nodes are visited. For example, with three roots n runs from 1 to 2. With
            ' zero or one root the body never runs.
            For n = 1 To tv.Nodes.Count - 1
                If tv.Nodes(n).IsExpanded() Then
                    tv.Nodes(n).Collapse()
                End If
            Next n

        ElseIf butt_key = "favadd" Then
            ' dbafavadd is reused between calls, so each object field is blanked here and only db
            ' and dbname (taken from switchdb) are supplied. Otherwise values from an earlier use
            ' would carry over into this add.
            dbafavadd.db = db
            dbafavadd.objname = ""
            dbafavadd.objtype = ""
            dbafavadd.creator_id = ""
            dbafavadd.tname_id = ""
            dbafavadd.tname_id2 = ""
            dbafavadd.dbname = switchdb
            dbafavadd.cannot_change_query = False
            dbafavadd.AddSchema = False
            dbafavadd.ShowDialog()
            ' The favourites tree is rebuilt once the modal dialog closes, whether or not anything
            ' was added.
            show_fav_tree()

        ElseIf butt_key = "favorg" Then
            ' Organise and delete call the menu handlers directly with a fresh EventArgs.
            menfavp_Click(menfavp, New System.EventArgs())

        ElseIf butt_key = "favdel" Then
            menfavd_Click(menfavd, New System.EventArgs())

        ElseIf butt_key = "history" Then
            ' drop-down - don't need to do anything

        ElseIf strLeft(e.ClickedItem.Name, 4) = "Hist" Then
            'History
            If TypeOf e.ClickedItem.Tag Is ExplorerHist Then
                ' history_load_xg receives the chosen entry together with the grid, status label,
                ' tree, table combo and current filter text.
                hist = CType(e.ClickedItem.Tag, ExplorerHist)
                history_load_xg(hist, xgtab, ToolStripStatusLabel1, tv, cmbtab, txtfilter.Text, True)
            End If
            ' The history drop-down is emptied after any "Hist" click, even when the Tag held no
            ' ExplorerHist. The assignment relies on the "history" item being a
            ' ToolStripDropDownButton.
            If Not tsexp.Items("history") Is Nothing Then
                histbutt = tsexp.Items("history")
                histbutt.DropDownItems.Clear()
            End If
        Else
            ' This local shadows the form member of the same name, so Me. is needed to reach the
            ' grid selection object.
            Dim xgtab_gridsel As Collection = Me.xgtab_gridsel.GetSelectedItems(0)
            ' call menu item clicked
            adm_do_action(Val(e.ClickedItem.Tag), xgtab_objtype, xgtab_gridsel, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Handles the same keys as tsexp, with two differences: refresh goes through RefreshExplorer
    ''' and collapse visits every node. Unmatched names are ignored rather than sent to
    ''' adm_do_action, and the whole body is guarded so that errors are reported instead of thrown.
    ''' </summary>
    Private Sub tstv_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tstv.ItemClicked
        Try
            Dim hist As ExplorerHist
            Dim histbutt As ToolStripDropDownButton

            Dim butt_key As String = e.ClickedItem.Name

            If butt_key = "refresh" Then
                RefreshExplorer()

            ElseIf butt_key = "collapse" Then
                ' get_all_nodes supplies nodes at every depth, and nodes without a Parent are
                ' skipped. For example, with root A expanded and its child B expanded, B collapses
                ' and A stays open.
                For Each nd As TreeNode In Module1.get_all_nodes(tv)
                    If Not nd.Parent Is Nothing AndAlso nd.IsExpanded Then
                        nd.Collapse()
                    End If
                Next
            ElseIf butt_key = "favadd" Then
                dbafavadd.db = db
                dbafavadd.objname = ""
                dbafavadd.objtype = ""
                dbafavadd.creator_id = ""
                dbafavadd.tname_id = ""
                dbafavadd.tname_id2 = ""
                dbafavadd.dbname = switchdb
                dbafavadd.cannot_change_query = False
                dbafavadd.AddSchema = False
                dbafavadd.ShowDialog()
                show_fav_tree()

            ElseIf butt_key = "favorg" Then
                menfavp_Click(menfavp, New System.EventArgs())

            ElseIf butt_key = "favdel" Then
                menfavd_Click(menfavd, New System.EventArgs())

            ElseIf butt_key = "history" Then
                ' drop-down - don't need to do anything

            ElseIf strLeft(e.ClickedItem.Name, 4) = "Hist" Then
                'History
                If TypeOf e.ClickedItem.Tag Is ExplorerHist Then
                    hist = CType(e.ClickedItem.Tag, ExplorerHist)
                    history_load_xg(hist, xgtab, ToolStripStatusLabel1, tv, cmbtab, txtfilter.Text, True)
                End If
                ' Even though the click came from tstv, this clears the history button on tsexp.
                If Not tsexp.Items("history") Is Nothing Then
                    histbutt = CType(tsexp.Items("history"), ToolStripDropDownButton)
                    histbutt.DropDownItems.Clear()
                End If

            End If
            Exit Sub

        Catch ex As Exception
            ' Any exception is reported, and tv_refreshing is reset.
            tv_refreshing = False
            err_msg_simple("dbatab>tstv_ItemClicked", ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Refresh is delegated to menrefm_Click. For the chart, drawing happens only when the panel is
    ''' being opened; closing it just collapses the panel.
    ''' </summary>
    Private Sub tsobj_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsobj.ItemClicked
        Dim butt_key As String = e.ClickedItem.Name
        If butt_key = "refresh" Then
            menrefm_Click(sender, New System.EventArgs())
        ElseIf butt_key = "chart" Then
            If sctab.Panel2Collapsed Then
                sctab.Panel2Collapsed = False
                do_chart_local(xgtab, xctab, lblobj.Text, ObjListEntry.chartname, lbltabs)
            Else
                sctab.Panel2Collapsed = True
            End If
            ' The checked state is read back from the panel instead of being toggled, so the
            ' button and the panel cannot disagree.
            butt_setchecked(tsobj, "chart", Not sctab.Panel2Collapsed)
        End If

    End Sub

    Private Sub tsdet_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsdet.ItemClicked
        Dim butt_key As String = e.ClickedItem.Name
        If butt_key = "refresh" Then
            ObjectListItemChanged(True)
        ElseIf butt_key = "updown" Then
            mendetbelow_Click(sender, New System.EventArgs())
        ElseIf butt_key = "chart" Then
            If scdata.Panel2Collapsed Then
                scdata.Panel2Collapsed = False
                ' xcchart_showing_system_chart is set True when the detail chart opens and is not
                ' cleared here when it closes.
                xcchart_showing_system_chart = True
                do_chart_local(xgdata, xcdata, lbldet.Text, ObjDetailEntry.chartname, lbldata)
            Else
                scdata.Panel2Collapsed = True
            End If
            butt_setchecked(tsdet, "chart", Not scdata.Panel2Collapsed)
        End If
    End Sub

    ''' <summary>
    ''' Separators are ignored. For this strip the Name is the action key, and the Tag is passed
    ''' along as a string.
    ''' </summary>
    Private Sub ts_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        If TypeOf e.ClickedItem Is ToolStripSeparator Then
            Exit Sub
        End If

        'tag is a string...
        item_clicked(e.ClickedItem.Name, CStr(e.ClickedItem.Tag), False)

    End Sub
    ''' <summary>
    ''' Central dispatcher for named actions. The key is lower-cased, so "SQL" and "sql" both reach
    ''' mensql_Click. A Nothing key returns at once. itemtag is used only by abort and pause, and
    ''' EditControlItemClicked only affects copy. Exceptions are reported together with the original
    ''' key.
    ''' </summary>
    Private Sub item_clicked(ByVal itemkey As String, ByVal itemtag As String, ByVal EditControlItemClicked As Boolean)
        Dim err_msg As String
        Try
            Dim item_key As String
            Dim msg As String

            If itemkey Is Nothing Then Exit Sub

            item_key = itemkey.ToLower()
            If item_key = "conn" Then
                menconn_Click(Nothing, New System.EventArgs())

            ElseIf item_key = "reconn" Then
                menreconn_Click(menreconn, New System.EventArgs())


            ElseIf item_key = "help" Then
                show_help(5)

            ElseIf item_key = "table" Then
                mendisp_Click(mendisp, New System.EventArgs())

            ElseIf item_key = "sql" Then
                mensql_Click(mensql, New System.EventArgs())

            ElseIf item_key = "find" Then
                find_row()

            ElseIf item_key = "copy" Then
                ' Copy invoked from the context menu copies from the editor control; copy from the
                ' toolbar goes through the menu handler.
                If (EditControlItemClicked) Then
                    ec_copy()
                Else
                    mencopy_Click(mencopy, New System.EventArgs())
                End If

            ElseIf item_key = "load" Then
                'do nothing

            ElseIf item_key = "loads" Then
                ' "load" is a no-op, while "loads" and "loadm" both act and both pass menload as
                ' the sender. Likewise "datacomp" is a no-op and its variants pass mendatacomp.
                menload_Click(menload, New System.EventArgs())

            ElseIf item_key = "loadm" Then
                menloadM_Click(menload, New System.EventArgs())

            ElseIf item_key = "export" Then
                menexport_Click(menexport, New System.EventArgs())

            ElseIf item_key = "datacomp" Then
                ' do nothing

            ElseIf item_key = "datacomps" Then
                mendatacomp_Click(mendatacomp, New System.EventArgs())

            ElseIf item_key = "datacompm" Then
                mencompM_Click(mendatacomp, New System.EventArgs())

            ElseIf item_key = "text" Then
                mengensource_Click(mengensource, New System.EventArgs())

            ElseIf item_key = "run" Then
                menrunproc_Click(menrunproc, New System.EventArgs())


            ElseIf item_key = "prop" Then
                mendbshelp_Click(mendbshelp, New System.EventArgs())


            ElseIf item_key = "explorer" Then
                mendbex_Click(mendbex, New System.EventArgs())


            ElseIf item_key = "alter" Then
                ' Toggles the admin panel based on the current visibility of tsadmin.
                show_admin(Not tsadmin.Visible)

            ElseIf item_key = "query" Then
                menqueryb_Click(menqueryb, New System.EventArgs())

            ElseIf item_key = "search" Then
                mentabfilt_Click(mentabfilt, New System.EventArgs())

            ElseIf item_key = "fav" Then
                menfav_Click(menfav, New System.EventArgs())

            ElseIf item_key = "favadd" Then
                menfavadd_Click(menfavadd, New System.EventArgs())
            ElseIf item_key = "favaddm" Then
                menfavmult_Click(menfavmult, New System.EventArgs())

            ElseIf item_key = "sysmon" Then
                menmon_Click(menmon, New System.EventArgs())

            ElseIf item_key = "squery" Then
                menquery_Click(menquery, New System.EventArgs())

            ElseIf item_key = "place" Then
                'do nothing

            ElseIf item_key = "selall" Then
                ec_selectall()

            ElseIf item_key = "wrap" Then
                ec_wordwrap()

            ElseIf item_key = "save" Then
                ec_copytofile()

            ElseIf item_key = "findtxt" Then
                ec_find()

            ElseIf item_key = "findnext" Then
                ec_findnext()

            ElseIf item_key = "abort" Then
                ' AbortQuery receives the item's tag. The abort flag is set only after that call
                ' returns.
                AbortQuery(db, itemtag)
                abort = True

            ElseIf item_key = "pause" Then
                PauseQuery(itemtag)

            ElseIf item_key = "summary" Then
                SummarizeTable()

            ElseIf item_key = "print" Then
                ec_print()

            ElseIf item_key = "objsearch" Then
                ObjSearch()

            ElseIf item_key = "format" Then
                ec_format()

            Else
                ' Unknown keys are reported only when ralmevel is set and are otherwise ignored.
                If (ralmevel) Then
                    msg = "Unknown action: " & itemkey
                    MsgBox(msg)
                End If
            End If
            Exit Sub

        Catch ex As Exception
            err_msg = "dbatab>item_clicked"
            err_msg_simple(err_msg, ex, itemkey)

        End Try

    End Sub

    ''' <summary>
    ''' Context-menu items carry their action key in Tag, which is passed as both key and tag. True
    ''' routes copy to the editor control.
    ''' </summary>
    Private Sub cm_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cm.ItemClicked
        item_clicked(CStr(e.ClickedItem.Tag), CStr(e.ClickedItem.Tag), True)
    End Sub
    ''' <summary>
    ''' ec_findnext and ec_find do nothing while the editor is hidden, and report only the exception
    ''' message on failure.
    ''' </summary>
    Private Sub ec_findnext()
        Try
            If Not ec.Visible Then Return
            ec.FindNext()
        Catch ex As Exception
            err_msg_simple("dbatnew > ec_findnext: ", ex.Message, "")
        End Try
    End Sub
    Private Sub ec_find()
        Try
            If Not ec.Visible Then Return
            ec.ShowFindDialog()
        Catch ex As Exception
            err_msg_simple("dbatnew > ec_find: ", ex.Message, "")
        End Try
    End Sub

    Private Sub mendbex_DisplayStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mendbex.DisplayStyleChanged

    End Sub

    ''' <summary>
    ''' The new-row menu is shown only outside read-only mode. Load visibility is then recomputed
    ''' for the current grid object type.
    ''' </summary>
    Sub set_readonlymode()
        menNewRow.Visible = opt.readonlymode(db) = False
        set_loadbutton_visible(xgtab_objtype)
    End Sub
    ''' <summary>
    ''' The admin system starts out enabled unless opt hides it. Even when enabled, it is turned off
    ''' if db.adm_inifile does not exist. Trace messages appear only when both dbug and dbugmsg are
    ''' True.
    ''' </summary>
    Sub set_showadm(ByVal dbugmsg As Boolean)
        show_adm = Not opt.adm_hide_adm(db)
        Dim msg As String = ""
        If show_adm Then
            If Not fileexists(db.adm_inifile) Then
                msg = "Admin system not shown "
                If dbug And dbugmsg Then
                    mod_trace(msg & " as cannot find admin file " & db.adm_inifile)
                End If

                show_adm = False
            End If
        Else
            ' msg is still empty at this point, so the trace reads "Admin system not shown  on
            ' user request".
            msg &= " on user request"
            If dbug And dbugmsg Then
                mod_trace("Admin system not shown " & msg)
            End If
        End If

        ' show_admin runs in both cases. Only when admin is off are the alter and sysmon buttons
        ' and the admin and monitor menus also hidden.
        show_admin(show_adm)
        If Not show_adm Then
            butt_setvis(ts, "alter", CStr(False))
            butt_setvis(ts, "sysmon", CStr(False))
            menadmin.Visible = False
            menmon.Visible = False
        End If
    End Sub

    Private Sub set_loadbutton_visible(ByVal objtype As String)
        Dim fn_return_val As Boolean

        ' Load is offered only outside read-only mode and for table-type objects. The same value
        ' is then applied to the toolbar and to both context menus.
        menload.Visible = opt.readonlymode(db) = False And is_tabletype(objtype)

        fn_return_val = Get_Setting("Options", "LoadMult", "n") = "y"
        butt_setvis(ts, "load", menload.Visible)

        butt_setvis(menObjList, "load", menload.Visible)
        butt_setvis(menobjdet, "load", menload.Visible)

    End Sub

    ''' <summary>
    ''' A Tag may be an AQTCfgObjDetailEntry, which is handed to ObjectDetailItemClicked, or a
    ''' string. Strings starting with "adm" go to admin_item_clicked with the first three characters
    ''' removed, so "adm12" becomes "12". Other strings select an action on detail1 and detail2, and
    ''' unrecognised ones do nothing. Errors jump to ehdet.
    ''' </summary>
    Private Sub menObjDet_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menobjdet.ItemClicked
        ' admin menu item clicked
        Dim tag As String
        Dim item As ToolStripMenuItem
        On Error GoTo ehdet
        If Not TypeOf e.ClickedItem Is ToolStripMenuItem Then Exit Sub

        item = CType(e.ClickedItem, ToolStripMenuItem)
        If item.Tag Is Nothing Then Exit Sub
        Dim det As AQTCfgObjDetailEntry
        If TypeOf item.Tag Is AQTCfgObjDetailEntry Then
            det = CType(item.Tag, AQTCfgObjDetailEntry)
            ObjectDetailItemClicked(det)
            Exit Sub

        End If

        tag = item.Tag
        If strLeft(tag, 3) = "adm" Then
            Dim xgdata_items As Collection = Me.xgdata_gridsel.GetSelectedItems()
            ' call menu item clicked
            admin_item_clicked(e.ClickedItem.Name, Mid(tag, 4), xgdata_objtype, xgdata_items, True)

        Else
            Select Case tag
                Case "table"
                    display_table(xgdata_objtype, "", detail1, detail2, detail1_id, detail2_id, xgdata_objtype)

                Case "query"
                    show_query_builder(xgdata_objtype, detail1, detail2, detail1_id, detail2_id)

                Case "sql"
                    show_sql_window(xgdata_objtype, detail1, detail2, detail1_id, detail2_id)

                Case "export"
                    export_data(detail1, detail2, detail1_id, detail2_id)

                Case "load"
                    load_data(xgdata_objtype, detail1, detail2)

                Case "datacomp"
                    compare_data(detail1, detail2)

                Case "run"
                    run_procedure(detail1, detail2, detail1_id, detail2_id)

                Case Else

            End Select
        End If
        Exit Sub
ehdet:
        err_msg_simple("menObjList_ItemClicked", Err.Description)

    End Sub
    Private Sub tv_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tv.BeforeSelect
        ' While doing_click is set, every selection change in tv is cancelled, so the selected
        ' node stays fixed while a click is being processed.
        If doing_click Then e.Cancel = True
    End Sub

    Private Sub mendetbelow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mendetbelow.Click
        ' The inner containers are always given the orientation opposite to sc2. The menu check
        ' mark is on whenever sc2 is horizontal.
        If sc2.Orientation = System.Windows.Forms.Orientation.Horizontal Then
            sc2.Orientation = System.Windows.Forms.Orientation.Vertical
            scdata.Orientation = System.Windows.Forms.Orientation.Horizontal
            sctab.Orientation = System.Windows.Forms.Orientation.Horizontal


        Else
            sc2.Orientation = System.Windows.Forms.Orientation.Horizontal
            scdata.Orientation = System.Windows.Forms.Orientation.Vertical
            sctab.Orientation = System.Windows.Forms.Orientation.Vertical
        End If
        mendetbelow.Checked = (sc2.Orientation = System.Windows.Forms.Orientation.Horizontal)
    End Sub

    ''' <summary>
    ''' Flips the option, persists it under Options/DBExSimpleMenus, and rebuilds menu3 for the
    ''' current object type so the change takes effect immediately.
    ''' </summary>
    Private Sub mensimpmen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mensimpmen.Click
        optexp_simple_menus = Not optexp_simple_menus
        Save_Setting("Options", "DBExSimpleMenus", set_yn(optexp_simple_menus, False))
        mensimpmen.Checked = optexp_simple_menus
        menu3_setup(xgtab_objtype, True)
    End Sub

    ''' <summary>
    ''' The label height is captured before recolouring and compared with oldpanelheight. For
    ''' example, if the stored value is 20 and the height is 34, form_resize runs and 34 is stored;
    ''' a later change at 34 does not resize again.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        Dim oldheight As Integer
        oldheight = ToolStripStatusLabel1.Height
        set_toolstrip_color(ToolStripStatusLabel1)
        If Not oldheight = oldpanelheight Then
            form_resize()
            oldpanelheight = oldheight
        End If
    End Sub

    ''' <summary>
    ''' Works like the "adm" branch of the detail menu, but uses the object-list grid selection and
    ''' passes False as the final argument where the detail menu passes True.
    ''' </summary>
    Private Sub menadmn_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menadmn.DropDownItemClicked
        ' admin menu item clicked
        Dim xgtab_gridsel As Collection = Me.xgtab_gridsel.GetSelectedItems(0)

        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim tag As String = e.ClickedItem.Tag
        admin_item_clicked(e.ClickedItem.Name, Mid(tag, 4), xgtab_objtype, xgtab_gridsel, False)
    End Sub
End Class
