' Runs an object search across several configured queries, fills and filters the schema tree, and
' handles this form's favorites, chart-data, XML and new-row menu commands. SearchObjects resets
' xgtab through setup_xgtab_objsearch, turns the search text into a pattern with % wildcards, and
' appends each checked query's results through get_system_info_xg. It then sets
' middle_grid_display_type to 3, a value that menfavt_DropDownOpening reads when it enables the
' favorites items. For the schema filter box, the Enter and Leave handlers raise changing_filterS
' around their own text updates. TextChanged returns early while that flag is set, so only the
' user's typing reloads the schema node through do_filter_schema.
Imports System.ComponentModel
Imports Xceed.Grid
Imports Xceed.Chart

Partial Friend Class dbatab
    Inherits System.Windows.Forms.Form

#Region " Search Objects "
    ''' <summary>
    ''' Builds one pattern from txtsearch and cmbsearch. It then runs the query of every checked
    ''' entry in chkobjs and collects all the matches in xgtab, which has the columns Schema, Name,
    ''' Type and Info.
    ''' </summary>
    Private Sub SearchObjects()
        Try
            Dim sql, filter, schema_in_filter, filter_C As String
            setup_xgtab_objsearch()
            middle_grid_display_type = 3
            xgtab.DataRows.Clear()
            Dim ls As ListItemObj

            sql = ""
            Dim searchobj As AQTCfgObjectSearch
            filter = txtsearch.Text
            ' When chkfindcase is checked, the text is uppercased before the wildcards are added.
            ' For example, "emp" with "Starts With" becomes "EMP%".
            If chkfindcase.Checked Then
                filter = filter.ToUpper
            End If
            ' The wildcards follow the chosen mode: "emp" gives "emp%", "%emp%" or "%emp". Any
            ' other cmbsearch text passes the search text through with no wildcards.
            Select Case cmbsearch.Text.ToUpper
                Case "STARTS WITH"
                    filter = filter & "%"
                Case "CONTAINS"
                    filter = "%" & filter & "%"
                Case "ENDS WITH"
                    filter = "%" & filter
                Case Else
            End Select

            ' loading_grid stays True for the whole search. It is reset after the Try block, so it
            ' is cleared even when a query throws.
            loading_grid = True
            ' Each checked item carries an AQTCfgObjectSearch in its data. Rows were cleared once
            ' before the loop, so results from every checked query pile up in the same grid.
            For Each ls In chkobjs.CheckedItems
                searchobj = ls.data
                get_system_info_xg(xgtab,
                    2,
                    searchobj.Query,
                    db,
                    sql,
                    filter,
                    "", "", True,
                    ToolStripStatusLabel1,
                    Nothing, Nothing, "", "", searchobj.ObjType,
                    Nothing, "",
                    abortbutton,
                     Nothing,
                     True, "T", False, False, False,
                     "")
            Next
            ' The count is taken from xgtab after all queries have run, so it is the total across
            ' every checked search.
            ToolStripStatusLabel1.Text = format_word("object", xgtab.DataRows.Count) & " found"

            menfavmult.Enabled = True

        Catch ex As Exception
            err_msg_simple("SearchObjects", ex.Message)
        End Try
        loading_grid = False
    End Sub
    ''' <summary>
    ''' Prepares xgtab for search results: it drops the tag and columns, also clears the xgdata rows
    ''' and the ec text, and applies the connection's font. Any exception here is swallowed without
    ''' a message.
    ''' </summary>
    Public Sub setup_xgtab_objsearch()
        Try

            With xgtab
                .Tag = Nothing
                .Columns.Clear()
                .WordWrap = False
                .Trimming = StringTrimming.Character
            End With
            xgdata.DataRows.Clear()
            ec.Text = ""
            set_font_xg(xgtab, opt.db_fontname(db), opt.db_fontsize(db), False, True, opt.db_fontscript(db))
            grid_setcols_xg(xgtab,
                "Schema,Name,Type,Info",
                 "", False, "", "", "", True, "")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' On double-click, shows the current xgdata cell in a message box, but only for long values.
    ''' It returns quietly when there is no row, no cell or a null value.
    ''' </summary>
    Private Sub xgdata_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgdata.MouseDoubleClick
        Try
            Dim s As String
            If xgdata.CurrentRow Is Nothing Then
                Exit Sub
            End If
            If xgdata.CurrentCell Is Nothing Then
                Exit Sub
            End If
            If xgdata.CurrentCell.Value Is Nothing Then
                Exit Sub
            End If

            s = xgdata.CurrentCell.Value.ToString

            ' Only strings longer than 30 characters get the box. A 31-character value opens it; a
            ' 30-character value does nothing.
            If Len(s) > 30 Then
                msg_box(s, Me, "", True, False, False, False, xgdata)
                Exit Sub
            End If
        Catch ex As Exception
            err_msg_simple("xgdata_dblclick", ex.Message)
        End Try

    End Sub
    Private Sub menNewRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menNewRow.Click
        AddNewRow()
    End Sub
    ''' <summary>
    ''' Opens the new-row dialog for the current table. It first runs the table's query through
    ''' do_sql_new to get column information and the Query_open collection, then hands both to
    ''' dbarownew.
    ''' </summary>
    Public Sub AddNewRow()
        Try

            Dim reason_cannot As String = ""
            Dim reason_cannot_tran As String = ""
            Dim Query_open As Collection = Nothing
            Dim QueryDatabase As aqtdbinterface.aqtquery = Nothing
            Dim objtype_simp As Short

            ' Tname must be set; an empty table name stops here with a prompt.
            If Len(Tname) = 0 Then
                MsgBox("Select a table first")
                Exit Sub
            End If

            Dim tab1_quoted As String = get_tabname(db, creator, Tname)
            Dim sql As String = get_tabsql(db, tab1_quoted, creator, Tname, , creator_id, tname_id,
                ToolStripStatusLabel1, Nothing, abortbutton)
            Dim gotall_tran As Boolean


            'First get column information about the table.  
            Dim grd As aqtsqlgridinfo

            do_sql_new(db, sql, opt.maxrows(db), opt.maxcol(db), Nothing,
                  "C", gotall_tran, reason_cannot_tran, objtype_simp, False, ToolStripStatusLabel1, Nothing, Nothing,
                  False, False, True, False, True,
                  Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Query_open, Nothing, abortbutton, Nothing, Nothing, "")
            ' The reason text is shown in the status bar even on success. On failure it is also
            ' repeated in the message box below.
            ToolStripStatusLabel1.Text = reason_cannot_tran
            If gotall_tran = False Then
                MsgBox("Cannot get information on table for reason: " & reason_cannot_tran)
                Exit Sub
            End If

            ' The grid info passed to the dialog carries only the quoted table name in its
            ' query_info.
            Dim qinfo As New query_info
            qinfo.tab1_quoted = tab1_quoted
            grd = New aqtsqlgridinfo
            With grd
                .grid_queryinfo = qinfo
            End With

            qinfo = grd.grid_queryinfo
            ' The dialog receives the same Query_open that do_sql_new filled. It is shown
            ' modeless, so this method returns right away.
            Dim new_row_dlg As New dbarownew
            new_row_dlg.SetUpdbaLoad(Nothing, db, grd, Query_open)
            new_row_dlg.setvars(Me, Nothing, db, tab1_quoted, "N", 4, True, db.Name, False, tab1_quoted, True, False, Query_open)
            new_row_dlg.Show()

        Catch ex As Exception
            err_msg_simple("dbatnew > menNewRow", ex.Message)
        End Try
    End Sub
    Private Sub menshortcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshortcut.Click
        ' takes you to the Keyboard shortcut options
        Try
            Dim pr As dbaShortcutKeys
            pr = New dbaShortcutKeys
            pr.menuname = windowname
            ' The shortcut dialog is given the MDI parent's main menu items. The cast needs
            ' MdiParent to be a dbamdi; otherwise the exception is caught and reported.
            pr.tsCol = CType(Me.MdiParent, dbamdi).MainMenu1.Items
            pr.ShowDialog(Me.MdiParent)
        Catch ex As Exception
            err_msg_simple("dbasql > Shortcut: ", ex.Message)
        End Try
    End Sub
    Private Sub btnall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnall.Click
        chksel(True)
    End Sub
    ''' <summary>
    ''' Checks or unchecks every entry in chkobjs; btnall and btnnone share it. Errors are ignored.
    ''' </summary>
    Private Sub chksel(ByVal setchecked As Boolean)
        Dim i As Short
        Try
            For i = 0 To chkobjs.Items.Count - 1
                chkobjs.SetItemChecked(i, setchecked)
            Next

        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnnone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnnone.Click
        chksel(False)
    End Sub
#End Region
#Region " Chart Form Click"
    ''' <summary>
    ''' Shows the selected chart's data in the dbadetail dialog. selected_chart.Tag must hold an
    ''' AQTChart, which writes its values into xgDetail. The grid is made visible, the editor
    ''' hidden, and the dialog opened modally with this form's db and group.
    ''' </summary>
    Private Sub menchdata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchdata.Click
        Try
            If selected_chart Is Nothing Then
                Exit Sub
            End If

            Dim achtab As AQTChart = CType(selected_chart.Tag, AQTChart)
            dbadetail.f = Nothing

            achtab.DisplayValues(selected_chart, dbadetail.xgDetail)
            dbadetail.ToolStripStatusLabel1.Text = ""
            dbadetail.Text = "Data Values"
            dbadetail.xgDetail.Visible = True
            dbadetail.ec.Visible = False
            dbadetail.db = db
            dbadetail.button_id = Me.button_id
            dbadetail.dbg = Me.db_group
            dbadetail.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region " Future "
    ''' <summary>
    ''' Reformats the SQL in ec for this connection and moves the caret back to the start.
    ''' </summary>
    Private Sub ec_format()
        ec.Text = format_sql(db, ec.Text)
        ec.MoveToBeginning()
    End Sub
#End Region
#Region " Explorer ObjTree "
    Private Sub cm_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cm.Opening
        ' The format item appears only while xgtab_objtype is "V".
        mencmformat.Visible = xgtab_objtype = "V"
    End Sub
    Private Sub menxml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menxml.Click
        Try
            msg_box(ec.Text, Me, "XML Value", True, True, False, True, xgdata)
        Catch ex As Exception
            err_msg_simple("menxml", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a favorite from the explorer tree. At schema level, on a DBMS with a non-empty
    ''' dbms_owner, it stores the current schema and its id. Otherwise it stores the node title with
    ''' every "&amp;" removed and an empty creator id. The favorites tree is redrawn afterwards if
    ''' it is on screen.
    ''' </summary>
    Private Sub menfavaddschema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menfavaddschema.Click
        Try
            dbafavadd.db = db
            If ObjTree.Schema = "Y" And Not db.dbms_owner = "" Then
                dbafavadd.objname = creator
                dbafavadd.creator_id = creator_id
            Else
                dbafavadd.objname = Replace(ObjTree.title, "&", "")
                dbafavadd.creator_id = ""
            End If
            dbafavadd.schema = creator
            dbafavadd.tname_id = ""
            dbafavadd.tname_id2 = ""
            dbafavadd.dbname = switchdb
            dbafavadd.objtype = ObjTree.type
            dbafavadd.cannot_change_query = True
            dbafavadd.queryno = ObjListEntry.query
            dbafavadd.AddSchema = True
            dbafavadd.showpref = showpref
            dbafavadd.ShowDialog()
            If fav_displayed Then
                show_fav_tree()
            End If
        Catch ex As Exception
            err_msg_simple("dbatnew > menfavadd_Click: ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the favorites menu state before it opens. The add item is disabled outside the
    ''' explorer, when no tree is loaded, or at schema level with no schema selected. Its caption
    ''' names either the schema or the node title.
    ''' </summary>
    Private Sub menfavt_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles menfavt.DropDownOpening
        Try
            If explorer_displayed Then
                Dim schema_or_table As Boolean
                schema_or_table = True
                If ObjTree Is Nothing Then
                    schema_or_table = False
                ElseIf ObjTree.Schema = "Y" And Not db.dbms_owner = "" Then
                    menfavaddschema.Text = "Add Schema to Favorites"
                    If creator = "" Then
                        'If the parent node is selected, then you cannot add a schema to favorite which does not exist.
                        schema_or_table = False
                    End If
                Else
                    menfavaddschema.Text = "Add " & ObjTree.title & " to Favorites"
                End If
                menfavaddschema.Enabled = schema_or_table
            Else
                menfavaddschema.Enabled = False
            End If
            ' menfavd is enabled only when middle_grid_display_type is 1, and menfavmult only when
            ' it is 0. So after an object search, which sets 3, both are disabled here.
            menfavd.Enabled = middle_grid_display_type = 1
            menfavmult.Enabled = middle_grid_display_type = 0
        Catch
        End Try
    End Sub
    Public Sub force_menus_to_be_rebuilt()
        ' Clearing these values means the next cm_Opening hides the format item, because
        ' xgtab_objtype no longer equals "V".
        xgtab_objtype = ""
        menObjList.Tag = ""
    End Sub
    Private Sub menchartrefdb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartrefdb.Click
        RefreshChart(db)
    End Sub
    ''' <summary>
    ''' Lets the user pick a file and shows its text in the XML viewer box. Nothing happens if the
    ''' dialog is cancelled.
    ''' </summary>
    Private Sub menviewxml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menviewxml.Click
        Try
            Dim s As String
            dlgOpen.Title = "Select XML file"
            dlgOpen.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
            dlgOpen.FilterIndex = 1
            If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
                s = ModFile.read_file(dlgOpen.FileName, Show_Error_msgs:=True)
                ' Embedded null characters are turned into spaces, because Windows text controls
                ' can stop displaying at a null.
                s = Replace(s, Chr(0), " ")
                msg_box(s, Me, "XML Value", True, True, False, True, Nothing)
            End If
        Catch ex As Exception
            err_msg_simple("menviewxml", ex.Message)
        End Try
    End Sub
    Private Sub menopenfav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menopenfav.Click
        Try
            Dim fn As String
            fn = get_open_file_name(db.fav_fname, "Favorites Files (fav*.txt)|fav*.txt|All Files (*.*)|*.*", 1, "Select Favorites File")
            ' An empty name, as returned on cancel, keeps the current favorites file. The tree is
            ' still redrawn if it is displayed.
            If fn <> "" Then
                db.fav_fname = fn
            End If
            If fav_displayed Then
                show_fav_tree()
            End If

        Catch

        End Try
    End Sub
#End Region
#Region " Splitter bar positions"
    Public Sub save_splitter_positions()
        Try
            ' Copies both splitter distances into the shared fields. save_positions then passes
            ' the same values to window_savepos_simple.
            dbatab_dividorpos1 = sc1.SplitterDistance
            dbatab_dividorpos2 = sc2.SplitterDistance
        Catch ex As Exception
        End Try
    End Sub

#End Region
#Region " dbato's procedure "
    Private Sub ec_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ec.Enter
        gridclicked = "ec"
    End Sub
    Private Sub menfindtext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menfindtext.Click
        FindTextInTable()
    End Sub
    Private Sub FindTextInTable()
        dbafind.setvars(Me, db, fav_displayed, creator, txtfilter.Text)
        dbafind.Show()
    End Sub
    Private Sub mendd_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mend.DropDownItemClicked
        Dim groupitems As Collection
        groupitems = xgtab_gridsel.GetSelectedItems()

        admin_item_clicked("ddl", CStr(e.ClickedItem.Tag), e.ClickedItem.Name, groupitems)
    End Sub
    Private Sub menloadM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menloadM.Click
        dbaloadM.Show()
        dbaloadM.setvars(db, creator, Tname, xgtab, txtfilter.Text)
    End Sub
    Private Sub mencompM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencompM.Click
        dbadatacompM.Show()
        dbadatacompM.setvars(db, creator, Tname, xgtab, txtfilter.Text)
    End Sub
    Private Sub save_positions()
        save_splitter_positions()
        window_savepos_simple(Me, 2, 5, False, sc1.SplitterDistance, sc2.SplitterDistance)
    End Sub
    Private Sub set_lbl_color(ByVal lbl As Label, ByVal severity As Short)
        ' Severity 0 gives the default control colour and 1 gives light green. Any other value
        ' leaves the label's colour as it was.
        Select Case severity
            Case 0
                lbl.BackColor = SystemColors.Control
            Case 1
                lbl.BackColor = Color.LightGreen
        End Select
    End Sub
    Friend Function MiddleGridHasSchemas() As Boolean
        ' True when the middle grid shows favorites or search results, or when
        ' middle_grid_has_schema_name is set.
        Return fav_displayed Or objsearch_displayed Or middle_grid_has_schema_name
    End Function
    Private Sub txtfilters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilters.DoubleClick
        Try
            Dim objectname As String
            ' The larger filter window is titled after the parent of the selected tree node. With
            ' no selection or no parent, it falls back to "Schemas".
            If tv.SelectedNode IsNot Nothing AndAlso tv.SelectedNode.Parent IsNot Nothing Then
                objectname = tv.SelectedNode.Parent.Text
            Else
                objectname = "Schemas"
            End If
            FilterDoubleClick(txtfilters, objectname, "Filter schemas")
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtfilters_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilters.Enter
        ToolStripStatusLabel1.Text = "Double-click for a larger filter window"
        ' The flag makes txtfilters_TextChanged ignore text changes made during FilterEnter.
        changing_filterS = True
        FilterEnter(txtfilters, "Filter schemas")
        changing_filterS = False
    End Sub
    Private Sub txtfilters_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilters.Leave
        ' The flag keeps set_filterS from starting a second schema reload through TextChanged.
        changing_filterS = True
        set_filterS()
        changing_filterS = False
    End Sub
    ''' <summary>
    ''' Applies the typed filter to the schema tree. It stores the filter in the node's aqt_objtree
    ''' tag, then reloads that node's children.
    ''' </summary>
    Private Sub txtfilters_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilters.TextChanged
        Try
            'if obj_search dont change the textbox
            If tv.Nodes.Count = 0 Then
                Exit Sub
            End If
            If changing_filterS Then
                Exit Sub
            End If
            Dim n As TreeNode
            ' With no object-type node selected, the second root node is used. This needs at least
            ' two root nodes; otherwise the error is swallowed.
            n = selectedobjtype_node
            If n Is Nothing Then
                n = tv.Nodes(1)
            End If
            Dim obn As aqt_objtree
            obn = CType(n.Tag, aqt_objtree)
            obn.nodefilter = txtfilters.Text
            do_filter_schema(txtfilters.Text, n, creator)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Refills a tree node's children with the schemas that match the filter, reselects the current
    ''' schema among them, and saves the filter on db under the node's text.
    ''' </summary>
    Private Sub do_filter_schema(ByVal filter As String, ByVal node As TreeNode, ByVal creator As String)
        Dim stopped As Boolean
        Dim show_msg_strip As String = ""

        Try
            node.Nodes.Clear()
            ' Mode 1 loads into the tree node rather than grid rows. The stopped flag comes back
            ' set when loading ended early.
            get_system_info_xg(xgtab, 1,
                               ObjTree.query,
                               db,
                               show_msg_strip, "", "", "", showpref,
                               ToolStripStatusLabel1, Nothing, Nothing, "", "", ObjTree.type,
                               node, filter,
                               abortbutton, Nothing, False, "T", True, True, stopped)
            ToolStripStatusLabel1.Text = show_msg_strip
            ' When loading stopped early, the status bar shows how many schemas actually made it
            ' into the tree.
            If stopped Then
                ToolStripStatusLabel1.Text = format_word("schema", node.Nodes.Count, False) & " displayed"
            End If
            'Here also select the current schema.
            For Each n As TreeNode In node.Nodes
                If n.Text = creator Then
                    ' donotgetdata is True only while the matching node is selected in code, and
                    ' is reset right after.
                    donotgetdata = True
                    tv.SelectedNode = n
                    donotgetdata = False
                End If
            Next

            db.SetSchemaFilter(node.Text, filter)
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Gives other forms access to the object grid; getxgdata below does the same for the data
    ''' grid.
    ''' </summary>
    Public Function getxgtab() As Xceed.Grid.GridControl
        getxgtab = xgtab
    End Function
    Public Function getxgdata() As Xceed.Grid.GridControl
        getxgdata = xgdata
    End Function
    Private Sub menenv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menenv.Click
        dbaenv.ShowDialog()
    End Sub

End Class
