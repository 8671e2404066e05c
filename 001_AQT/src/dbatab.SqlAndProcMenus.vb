' Handlers for the explorer form's menu items and for row and cell changes in its object grid.
' Most menu handlers take the current selection from form fields (creator, Tname, their ids and
' xgtab_objtype) and pass it to another form: the SQL editor, the query builder, the procedure
' runner or the search dialog. Where the object type allows, they first load column metadata with
' get_colinfo into the shared tabinfo array and use the returned index. A row change in the object
' grid goes through ObjectListItemChanged, which calls ObjectTypeChanged to rebuild menus and
' toolbars only when the type differs from the last one, then loads the detail grid. The flags
' loading_grid, grid_sorting, blnDbatab_load, changing_filter and doing_click make these handlers
' return early while the form is loading or busy.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Xceed.Expression
Imports Xceed.Grid
Imports Xceed.Chart
Imports System
Imports System.Runtime.InteropServices
Partial Friend Class dbatab
#Region "Vars"
    Inherits System.Windows.Forms.Form

#End Region

    ''' <summary>
    ''' Reconnects each database in Databases.Databases and shows progress in the status label. When
    ''' the combo is visible, it is then set to the current connection's switchdbs value, and only
    ''' if it differs, so the same text is not assigned again.
    ''' </summary>
    Private Sub menreconna_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menreconna.Click
        Dim db As AQTDatabase
        For Each db In Databases.Databases
            do_reconnect(db, ToolStripStatusLabel1)
        Next db
        If cmbdbs.Visible Then
            If cmbdbs.Text <> Me.db.switchdbs Then
                cmbdbs.Text = Me.db.switchdbs
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads whichever middle pane is showing. A middle_grid_display_type of 0 repopulates the
    ''' data grid for the selected explorer node, 1 and 2 replay a click on the selected favourites
    ''' or queries node, and any other value does nothing.
    ''' </summary>
    Private Sub menrefm_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menrefm.Click
        Dim i As Short
        Select Case middle_grid_display_type
            Case 0 'this is the data grid
                flextab_populate(True, tv.SelectedNode, 0)
            Case 1 'this is the favourites display
                ' With no node selected in the favourites tree there is nothing to replay, so the
                ' refresh is skipped.
                If Not tvfav.SelectedNode Is Nothing Then
                    tvFavNodeClick(tvfav.SelectedNode, True)
                End If
            Case 2 'this is the queries display
                If Not tvquery.SelectedNode Is Nothing Then
                    tvQueryNodeClick(tvquery.SelectedNode)
                End If
        End Select
    End Sub

    Private Sub menreftv_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menreftv.Click
        RefreshExplorer()
    End Sub

    ''' <summary>
    ''' Drops the current ObjTree, then either redraws the query tree or reloads database info and
    ''' rebuilds the explorer tree.
    ''' </summary>
    Public Sub RefreshExplorer()
        ObjTree = Nothing
        If query_displayed Then
            query_show_tree(tvquery)
        Else
            Dim dbname As String
            ' blnDbatab_load stays True throughout load_database_info, which makes
            ' ObjectListItemChanged return at once if grid rows change during the reload.
            If cmbdbs.Visible Then
                dbname = cmbdbs.Text
                blnDbatab_load = True
                tv_refreshing = True
                load_database_info(db, dbname)
                tv_refreshing = False
                blnDbatab_load = False
            End If
            ' When ralmevel is set, the object tree definitions in db_group are cleared and read
            ' again from the database's ini file before the tree is redrawn.
            If ralmevel Then
                'this should be in ini.vb but because of the way it is structured, easier to do here.
                'Reload objecttree info
                db_group.ObjTree.Clear()
                load_system_info(db_group, db.inifile)
            End If
            Dim q As AQTCfgObjTree
            Dim objtreefilename As String
            ' Deletes the cached result file of each object tree query, so the lists are not taken
            ' from cached files. This is skipped when the connection has no CacheA.
            If Not db.CacheA Is Nothing Then
                For Each q In db_group.ObjTree
                    objtreefilename = db.CacheA.GetFilename(db, q.query, "", "", "")
                    db.CacheA.DeleteFileFromCache(objtreefilename)
                Next q
            End If
            tv_refresh(True)
        End If
    End Sub

    Private Sub menrel_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menrel.Click
        ' Opens the dbaudr dialog modally, in add mode, for the selected object's full name.
        dbaudr.Tname = fullname
        dbaudr.db = Me.db
        dbaudr.called_from_dbagui = False
        dbaudr.addmode = True
        dbaudr.ShowDialog()

    End Sub

    Private Sub menrunproc_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menrunproc.Click
        'Run a DBMS procedure
        If Tname = "" Then
            MsgBox("Select a procedure")
            Exit Sub
        End If
        Call run_procedure(creator, Tname, creator_id, tname_id, tname_id2)

    End Sub
    ''' <summary>
    ''' Returns with a status message while doing_click is set. Otherwise it hands the procedure's
    ''' identity to dbarunproc, which set_proc prepares before the form is shown with dbamdi as
    ''' owner. Any error is reported through err_msg_simple and the cursor is reset.
    ''' </summary>
    Private Sub run_procedure(ByVal c As String, ByVal t As String, ByVal cid As String, ByVal tid As String, Optional ByVal tid2 As String = "")
        On Error GoTo wegot

        If doing_click Then
            Me.ToolStripStatusLabel1.Text = "Note: the system is busy - please wait"
            Exit Sub
        End If

        Dim q As Short
        ' Clears parmval slots 1 to 20 so values from an earlier procedure run do not carry over
        ' into this one.
        For q = 1 To 20 'reset parms
            parmval(q) = ""
        Next q

        dbarunproc.f = Me
        dbarunproc.db = db
        dbarunproc.proc_creator = c
        dbarunproc.proc_creator_id = cid
        dbarunproc.proc_name = t
        dbarunproc.proc_id = tid
        dbarunproc.proc_id2 = tid2

        dbarunproc.set_proc()
        dbarunproc.Visible = False
        dbarunproc.Show(dbamdi)
        Exit Sub
wegot:
        Call err_msg_simple("menrunproc", Err.Description, "")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub menscol_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menscol.Click
        ' gridclicked names the grid last clicked. Its selection is cleared and then its whole
        ' current column is selected, or left empty when there is no current column. Any other
        ' value leaves both grids as they are.
        Select Case gridclicked
            Case "xgtab"
                xgtab_gridsel.ResetSelection()
                If Not xgtab.CurrentColumn Is Nothing Then
                    xgtab_gridsel.SelectColumn(xgtab.CurrentColumn)
                End If
            Case "xgdata"
                xgdata_gridsel.ResetSelection()
                If Not xgdata.CurrentColumn Is Nothing Then
                    xgdata_gridsel.SelectColumn(xgdata.CurrentColumn)
                End If
        End Select
    End Sub

    Private Sub mensql_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles mensql.Click
        show_sql_window(xgtab_objtype, creator, Tname, creator_id, tname_id)
    End Sub
    ''' <summary>
    ''' Column info is loaded only for table-type objects that are not saved queries. tabno stays 0
    ''' in the other cases, or when get_colinfo returns 0.
    ''' </summary>
    Private Sub show_sql_window(ByVal obtype As String, _
ByVal c As String, ByVal t As String, ByVal cid As String, ByVal tid As String)
        Dim tabno As Short
        tabno = 0

        Call window_savepos_simple(Me, 2, 5, False, 0, 0)

        Dim filetxt As String
        filetxt = ""

        Dim doit As Boolean
        doit = True
        If Not is_tabletype(obtype) Then doit = False
        If obtype = "query" Then doit = False
        If doit Then
            tabno = get_colinfo(db, "", c, t, "", cid, tid, _
            ToolStripStatusLabel1, Nothing, False, False, False, "", abortbutton, False, obtype, True, "")
        End If

        Dim f As dbasql
        f = dbamdi.getsqlform(False, True)
        If f.check_file_save Then Exit Sub
        ' Without column info, the editor is filled from the saved query file, from a saved grid's
        ' SQL, or left empty.
        If tabno = 0 Then
            If xgtab_objtype = "query" Then

                filetxt = get_query_text(tid, errmsg, 0)

                f.setvars(filetxt, db, "", "", "", tid, FileTime(tid), False, True, True, 0, False, True)

            ElseIf xgtab_objtype = "grd" Then
                filetxt = saved_results_sql(tid, True, "", "", 0, 0, "")
                f.setvars(filetxt, db, "", "", "", "", "", False, True, True, 0, False, True)
            Else
                ' menu2_tabtype decides whether an empty editor still receives the creator and
                ' table name.
                If menu2_tabtype Then
                    f.setvars("", db, "", c, t, "", "", False, True, True, 0, False, True)
                Else
                    f.setvars("", db, "", "", "", "", "", False, True, True, 0, False, True)
                End If
            End If
            f.retrieved_text = filetxt
        Else
            ' With column info, the editor receives the SQL generated in tabinfo. For a synonym
            ' ("SN") on aqt_type "3", the creator argument is passed empty.
            filetxt = tabinfo(tabno).sql
            If db.aqt_type = "3" And obtype = "SN" Then
                'Synonym
                f.setvars(filetxt, db, tabinfo(tabno).tname_quoted, "", t, "", "", False, True, True, 0, False, True)
            Else
                f.setvars(filetxt, db, tabinfo(tabno).tname_quoted, c, t, "", "", False, True, True, 0, False, True)
            End If

            f.retrieved_text = ec.Text

            f.ed_goto_end()
        End If

        f.MdiParent = dbamdi
        f.Show()
        f.Activate()
    End Sub

    Private Sub menqueryb_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menqueryb.Click
        show_query_builder(xgtab_objtype, creator, Tname, creator_id, tname_id)
    End Sub
    ''' <summary>
    ''' Column info is skipped when the tree type is "X" or the object is a saved query. It is
    ''' always requested as type "T", whatever obtype is.
    ''' </summary>
    Private Sub show_query_builder(ByVal obtype As String, _
ByVal c As String, ByVal t As String, ByVal cid As String, ByVal tid As String)
        On Error GoTo wegot

        Call window_savepos_simple(Me, 2, 5, False, 0, 0)
        Dim doit As Boolean
        doit = True
        If Not ObjTree Is Nothing Then
            doit = Not ObjTree.type = "X"
        End If
        If obtype = "query" Then
            doit = False
        End If
        Dim tabno As Short
        tabno = 0
        If doit Then
            tabno = get_colinfo(db, "", c, t, "", cid, tid, _
            ToolStripStatusLabel1, Nothing, False, False, False, "", abortbutton, False, "T", True, "")
        End If

        Dim q As dbagui
        q = dbamdi.getguiform(False, True)
        q.db = db
        q.dbname = db.Name
        q.queryname = ""
        q.querytime = ""
        q.query_read_only = False
        q.query_source = "S"
        ' The SQL taken from tabinfo, or an empty string, is only a default: the query and grd
        ' branches below call SetSQL again, and the later call replaces it.
        If tabno > 0 Then
            q.SetSQL(tabinfo(tabno).sql)
        Else
            q.SetSQL("")
        End If
        ' A saved query replaces that SQL with the file's text and also supplies the query name,
        ' file time and read-only state.
        If obtype = "query" Then
            q.queryname = tid
            q.querytime = FileTime(tid)
            Dim filetxt As String = read_file(tid, 0, False, True, False, True, True, "")
            q.SetSQL(filetxt)
            q.query_read_only = FileReadOnly(tid)
        End If
        If obtype = "grd" Then
            q.SetSQL(saved_results_sql(tid, False, "", "", 0, 0, ""))
        End If

        q.dbasql_form = Nothing
        q.viewowner = ""
        q.setgui(0)

        q.Show()
        q.Activate()
        Exit Sub
wegot:
        Call err_msg_simple("menqueryb", Err.Description, "")
    End Sub

    Private Sub mentabfilt_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles mentabfilt.Click
        'Filter the selected table
        Dim rowsread As Boolean
        On Error GoTo wegot
        Dim f As System.Windows.Forms.Form
        Dim savetext As String
        Dim sel As String
        Dim nrows As Integer
        Dim sql As String
        sel = ""
        nrows = 0

        ' Requires a selected table. Any open frmquery is detached by clearing its f and is closed
        ' before the shared instance is set up for this form ("E") and shown modally.
        If Len(fullname) = 0 Then
            MsgBox("Select a table first")
            Exit Sub
        End If
        'see if frmquery is in use
        f = dbamdi.getform_with_name("frmquery")
        If Not f Is Nothing Then

            'Clean up first
            frmquery.f = Nothing
            frmquery.Close()
        End If

        savetext = Me.ToolStripStatusLabel1.Text

        ' The saved status text is put back only if the label still shows use_text, so a message
        ' set while the dialog was open is kept.
        Const use_text As String = "Waiting for the Search Table dialog to close"
        Me.ToolStripStatusLabel1.Text = use_text

        frmquery.ckbCloseWindow.Checked = True
        frmquery.ckbCloseWindow.Enabled = False

        frmquery_query = ""
        frmquery.db = db
        frmquery.comefrom = "E"
        frmquery.detach_window()
        frmquery.Tname = Me.fullname
        frmquery.rowno = 0
        frmquery.f = Nothing
        frmquery.setvars()

        frmquery.ShowDialog()

        If Me.ToolStripStatusLabel1.Text = use_text Then
            Me.ToolStripStatusLabel1.Text = savetext
        End If

        'Now fetch the latest data
        sql = get_tabsql(db, fullname, creator, Tname, "", creator_id, tname_id, ToolStripStatusLabel1, Nothing, abortbutton, xgtab_objtype)

        ' An empty frmquery_query ends the method without running anything. "*" runs the table's
        ' SQL unfiltered. Any other value is appended as a where clause; for example "id > 5"
        ' gives "<table sql> where id > 5".
        If frmquery_query = "" Then Exit Sub

        If frmquery_query <> "*" Then
            sql = sql & " where " & frmquery_query

        End If

        'The where clause is just the bit after "where" in the SQL query
        ToolStripStatusLabel1.Text = "Fetching data"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        SQLHistory.runfrom = "Search Table"

        ' Runs the query with the per-database row and column limits from opt. sel receives the
        ' text shown in the status bar afterwards.
        do_sql_new(db, sql, opt.maxrows(db), opt.maxcol(db), Nothing, "S", rowsread, sel, _
            nrows, False, Me.ToolStripStatusLabel1, Nothing, Nothing, False, False, False, False, True, Nothing, Nothing, _
            False, False, 1, False, 1, opt.hist_inc_search(db), False, False, False, True, False, False, False, _
            Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, "")

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ToolStripStatusLabel1.Text = sel
        Exit Sub

wegot:
        Dim errmsg As String
        errmsg = VB.Err.Description
        ' An error while the search dialog is still shown (ShowDialog of a form already open
        ' elsewhere) is reported as such. Every other error goes to the generic handler.
        If frmquery.Visible Then
            MsgBox("Search table window is open elsewhere. Please close this", MsgBoxStyle.Exclamation)
        Else
            Call err_msg_simple("data_filt", Err.Description, "")
        End If
    End Sub

    Private Sub mentbcust_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles mentbcust.Click

        ' The toolbar is rebuilt only when the customise dialog returns True.
        If show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) Then
            Call show_toolbar()

        End If
    End Sub

    Private Sub mentile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentile.Click
        ' The clicked item's index goes straight to LayoutMdi as an MdiLayout value (0 Cascade, 1
        ' TileHorizontal, 2 TileVertical, 3 ArrangeIcons), so the order of the menu items must
        ' match that enum.
        Dim Index As Short = mentile.GetIndex(eventSender)
        'toggle feedback for Window menu
        dbamdi.LayoutMdi(Index)
    End Sub

    Private Sub unused_menu3_Click()
    End Sub

    Private Sub menunicode_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menunicode.Click
        frmunicode.Show()
    End Sub

    ''' <summary>
    ''' Builds a select that turns each row into comma-separated text, wrapping non-numeric columns
    ''' in double quotes. It uses &amp; for aqt_type "A" and || for any other type. For a numeric id
    ''' and a text name it gives: select id || ',' || '"' || name || '"' from &lt;tname_quoted&gt;.
    ''' </summary>
    Private Sub menxsql_Click(ByVal eventSender As System.Object, _
ByVal eventArgs As System.EventArgs) Handles menxsql.Click
        Dim concat As String

        If db.aqt_type = "A" Then
            concat = " & "
        Else
            concat = " || "
        End If

        Dim tno As Short
        tno = get_colinfo(db, "", creator, Tname, "", creator_id, tname_id, ToolStripStatusLabel1, Nothing, False, False, False, "", abortbutton, False, "T", True, "")
        Dim sql As String
        sql = "select "
        Dim q As Short
        q = 0
        Dim x As column_type
        Dim coltype As Short
        For Each x In tabinfo(tno).cols
            q = q + 1
            coltype = col_type_rev(db_group, x.type, False)
            ' col_type_rev maps the column's database type to an index. Columns whose col_type2
            ' class is "N" are added bare, without quotes.
            If col_type2(coltype) = "N" Then
                sql = sql & x.Name
            Else
                sql = sql & "'" & """" & "'" & concat & x.Name & concat & "'" & """" & "'"
            End If
            ' The separator is added after every column except the last, so the select list does
            ' not end with a trailing comma expression.
            If q < tabinfo(tno).cols.Count Then
                sql = sql & concat & "','" & concat
            End If
        Next x
        sql = sql & " from " & tabinfo(tno).tname_quoted
        msg_box(sql, Me, "Export SQL", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)

    End Sub

    ''' <summary>
    ''' Ignored while the grid is loading or sorting. Holding Shift when the current cell changes
    ''' ends the range at the new cell; otherwise a new selection starts there.
    ''' </summary>
    Private Sub xgtab_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgtab.CurrentCellChanged
        If Me.loading_grid = True Then Exit Sub
        If Me.grid_sorting = True Then Exit Sub
        If My.Computer.Keyboard.ShiftKeyDown Then
            xgtab_gridsel.EndSelection()
        Else
            xgtab_gridsel.StartSel()
        End If
    End Sub

    Private Sub xgtab_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgtab.CurrentRowChanged
        If Me.loading_grid = True Or Me.grid_sorting = True Then Exit Sub
        ObjectListItemChanged()

    End Sub

    ''' <summary>
    ''' Returns at once during form load, grid loading or filter changes, or when the grid has no
    ''' current row or no data rows.
    ''' </summary>
    Private Sub ObjectListItemChanged(Optional ByVal GetObjData As Boolean = True)
        On Error GoTo wegot
        If Me.blnDbatab_load = True Then Exit Sub
        If Me.loading_grid = True Then Exit Sub
        If xgtab.CurrentRow Is Nothing Then Exit Sub
        If Me.changing_filter Then Exit Sub
        If (xgtab.DataRows.Count < 1) Then Exit Sub

        Dim objtype As String
        objtype = xgtab.CurrentRow.Tag

        ' The row's Tag gives the object type. Only when the object search results are not
        ' displayed does an empty Tag fall back to the tree's type. If the type is still empty,
        ' nothing is updated.
        If Not objsearch_displayed Then

            If objtype = "" And Not ObjTree Is Nothing Then
                objtype = ObjTree.type
            End If
        End If
        If objtype = "" Then Exit Sub

        ' Menus and toolbars are rebuilt only when the type differs from xgtab_objtype or when
        ' ObjList is Nothing.
        If Not objtype = xgtab_objtype Or ObjList Is Nothing Then
            ObjectTypeChanged(objtype)
        End If
        ' doing_rowcolchange is held True while the object name, the detail label and the data
        ' grid are refreshed.
        Me.doing_rowcolchange = True

        Call set_tname_xg()
        lbldet.Text = docase(get_objname(db_group, objtype), 3, False) & " " & fullname
        'Now get the data for the database object
        If GetObjData Then Call flexdata_populate_xg()

        'Populate data graph if applicable
        If Not scdata.Panel2Collapsed And Not ObjDetailEntry.chartname = "" Then
            Call do_chart_local(xgdata, xcdata, lbldet.Text, ObjDetailEntry.chartname, lbldata)
        End If

        If Len(Me.ToolStripStatusLabel1.Text) = 0 Then
            Me.ToolStripStatusLabel1.Text = "Hint: use up and down keys to scroll through the entries"

        End If


        Me.doing_rowcolchange = False
        Exit Sub
wegot:

        ' An error while the explorer tree has fewer than two nodes offers to reload the object
        ' tree definitions and redraw the tree. Any other error goes to err_msg_simple.
        If tv.Nodes.Count < 2 And explorer_displayed Then
            If MsgBox("The Database Explorer has failed to load correctly. Retry?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                'Reload objecttree info
                load_system_info(db_group, db.inifile)

                'Be caeful of tv_refresh, causes the program to crash
                tv_refresh(True)
            End If
        Else
            Call err_msg_simple("sgtab_rc_change", Err.Description, "")
        End If
    End Sub

    ''' <summary>
    ''' Looks up the detail definition for the type. When none is found, ObjDetailEntry keeps the
    ''' entry from the previous type.
    ''' </summary>
    Private Sub ObjectTypeChanged(ByVal objtype As String)
        'Find the correct obj details for the objtype
        Me.ObjDetail = Me.db_group.FindObjDetail(objtype)

        If Not ObjDetail Is Nothing Then
            Me.ObjDetailEntry = Me.ObjDetail.GetDefaultEntry(Me.db)
        End If


        menu3_setup(objtype, False)
        menu3_setup_action(objtype)
        set_menu_buttons(objtype, False)
        set_toolbar_buttons(objtype)

        ' xgtab_objtype is recorded only after menus and toolbars are set up, and before
        ' menu3_set_checked runs.
        xgtab_objtype = objtype
        menu3_set_checked()
    End Sub

End Class
