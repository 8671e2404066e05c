' Event handlers for a query-builder form. Each button edits the in-memory query model QB (its
' tables, joins, columns and where clauses), then rebuilds the affected grid or list and calls
' gensql(db). Several handlers then copy sql_newsql into txtsql. The modal dialogs dbasqlcol,
' dbajoin, dbawhere and dbatxtdetail get QB, db, this form and the sort option through their
' fields before ShowDialog. They report back through shared variables such as txtdetail,
' dbajoin_return and pass_where_return. Form_Initialize_Renamed clears the loading flags and calls
' setup_form, which makes sure QB exists and takes Qopt from it; Load sizes the window and sets up
' menus, and Activated reloads the query when its file has changed.
Imports AQTDB

Partial Friend Class dbagui
    Inherits System.Windows.Forms.Form

    Private Sub chkwnum_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkwnum.CheckStateChanged
        ' Rebuilds the where-clause preview whenever the numbering checkbox changes, so the text
        ' always matches chkwnum.
        txtwhere.Text = QB.GenWhereText(db, chkwnum.Checked, 0, "", False)
    End Sub

    Private Sub cmbtabs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbtabs.SelectedIndexChanged

        ' A new table has been selected for select cols
        On Error GoTo dberror
        ' SelectedIndex is -1 when the combo has no selection; leaving here avoids reading a
        ' Nothing SelectedItem.
        If cmbtabs.SelectedIndex < 0 Then Exit Sub
        Dim tabitem As ListItemObj = cmbtabs.SelectedItem
        ' Each combo entry is a ListItemObj whose Data holds the QTab it stands for.
        Dim qt As QTab = tabitem.Data

        build_tabcols_list(qt)

        Exit Sub
dberror:
        err_msg_simple("cmbtabs", Err.Description, "")
    End Sub

    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        ' Only sets the shared abort flag; this same button is handed to get_colinfo in
        ' comexpnew_Click.
        abort = True
    End Sub

    Private Sub comapp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comapp.Click
        Dim Index As Short = comapp.GetIndex(eventSender)
        gensql(db)
    End Sub

    Private Sub comdef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdef.Click
        load_options()
        flash_caption(comdef)
    End Sub

    Private Sub comdelcol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdelcol.Click

        ' User has selected delete col(s)
        On Error GoTo dberror

        ' With no current row there is nothing to delete, and the single-row branch below would
        ' fail on CurrentRow.Tag.
        If xgcols.CurrentRow Is Nothing Then Exit Sub
        Dim col As QCol
        Dim gr As Xceed.Grid.DataRow
        Dim delcol As New Collection

        ' No multi-selection means only the current row is deleted; otherwise every selected row
        ' is processed.
        If xgcols.SelectedRows.Count = 0 Then
            ' only 1 row was selected
            col = xgcols.CurrentRow.Tag
            QB.DeleteCol(col)
            delcol.Add(xgcols.CurrentRow)
        Else
            For Each gr In xgcols.SelectedRows
                ' Selected rows whose Tag is not a QCol are neither deleted from the model nor
                ' removed from the grid.
                If TypeOf gr.Tag Is QCol Then
                    col = gr.Tag
                    QB.DeleteCol(col)
                    delcol.Add(gr)
                End If
            Next
        End If

        ' Grid rows are removed only after the loop, so SelectedRows is not changed while it is
        ' being enumerated.
        For Each gr In delcol
            gr.Remove()
        Next gr

        set_tabcols_sel()
        gensql(db)
        txtsql.Text = sql_newsql
        Exit Sub
dberror:
        err_msg_simple("delcol", Err.Description, "")
    End Sub

    Private Sub comdeltab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdeltab.Click

        On Error GoTo dberror
        If xgtabs.CurrentRow Is Nothing Then Exit Sub
        ' A current row that holds something other than a QTab is ignored, so DeleteTab only ever
        ' gets a table.
        If TypeOf xgtabs.CurrentRow.Tag IsNot QTab Then Exit Sub
        Dim t As QTab = xgtabs.CurrentRow.Tag

        QB.DeleteTab(t)
        ' The table's own detail window and its QB window are closed so neither stays open on a
        ' table that no longer belongs to the query.
        Dim gtab As dbaguitab = t.guitab()
        If gtab IsNot Nothing Then gtab.Close()
        If t.QBWindow IsNot Nothing Then t.QBWindow.Close()
        opt_chgtabs = True
        ' Table, join and column lists are all rebuilt, because deleting a table can also affect
        ' the joins and columns that used it.
        build_tablist()
        build_joinlist()
        build_colgrid()
        gensql(db)
        txtsql.Text = sql_newsql
        num_tables_message()

        Exit Sub
dberror:
        err_msg_simple("comdelt", Err.Description, "")
    End Sub

    Private Sub comexpnew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexpnew.Click

        ' New Table Expression
        On Error GoTo dberror

        ' The prompt text doubles as a sentinel: if the dialog returns it unchanged, the user is
        ' treated as having entered nothing.
        Dim lText As String = "You use a table expression (also called an ""inline view"") when your data is to come from an SQL statement, rather than from a Table." & vbCrLf & _
        "Enter a valid SQL Select statement in this textbox, or hit Cancel."
        txtdetail = lText
        dbatxtdetail.Text = "New Table Expression"
        dbatxtdetail.ShowDialog()
        Dim newsql As String
        ' An empty or untouched text box acts as Cancel.
        If txtdetail = "" Or txtdetail = lText Then Exit Sub
        ' The statement is wrapped in parentheses so it can stand in the FROM clause as an inline
        ' view.
        newsql = "(" & txtdetail & ")"
        Dim tcis As Boolean
        ' tnum is an index into tabinfo. 0 means no column information came back, and a nonzero
        ' index with zero columns is also rejected. For example, tnum = 3 with
        ' tabinfo(3).cols.Count = 0 gives tcis = True and the expression is refused.
        Dim tnum As Short = get_colinfo(db, newsql, "", "", "", "", "", statmsg, comabort, False, False, False, "", Nothing, False, "T", True, "")
        If tnum = 0 Then
            tcis = True
        Else
            tcis = (tabinfo(tnum).cols.Count = 0)
        End If
        If tcis Then
            MsgBox("Your SQL is not valid. Table Expression will not be added" & vbCrLf & last_result)
            Exit Sub
        End If
        ' The True argument marks the new table as an expression; the returned table is kept in
        ' sql_newtab and then passed to newtab.
        sql_newtab = QB.AddTable(db, newsql, True)
        newtab(sql_newtab, db, 0, False)
        opt_chgtabs = True
        build_tablist()
        gensql(db)
        Exit Sub
dberror:
        err_msg_simple("comexpn", Err.Description, "")
    End Sub

    Private Sub comexpr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexpr.Click

        ' Edit Expression
        On Error GoTo dberror

        If xgtabs.CurrentRow Is Nothing Then Exit Sub

        Dim qt As QTab
        Dim gr As Xceed.Grid.DataRow

        qt = xgtabs.CurrentRow.Tag
        If qt Is Nothing Then Exit Sub
        ' Only expression tables can be edited here; ordinary tables leave the handler without a
        ' message.
        If qt.IsExpression = False Then Exit Sub
        Dim gtab As dbaguitab
        Dim osql As String = qt.Expression
        txtdetail = osql
        dbatxtdetail.Text = "Edit Table Expression"
        dbatxtdetail.ShowDialog()
        ' An unchanged text returns early, so RedoCols and the window updates run only on a real
        ' edit.
        If osql = txtdetail Then Exit Sub
        qt.Expression = txtdetail
        qt.RedoCols()
        ' An expression that yields no columns is treated as invalid: the previous text is put
        ' back, wrapped in parentheses, and the columns are rebuilt from it.
        If qt.Cols.Count = 0 Then
            MsgBox("Warning: Expression not changed as is not valid" & vbCrLf & last_result)
            qt.Expression = "(" & osql & ")"
            qt.RedoCols()
            Exit Sub
        End If
        ' When the table has a QB window, that window gets the new SQL and refreshes, and the
        ' handler returns before the grid row, the table form and gensql are touched.
        If qt.QBWindow IsNot Nothing Then
            qt.QBWindow.SetSQL(txtdetail)
            qt.QBWindow.setgui(0)
            Exit Sub
        End If
        gr = xgtabs.CurrentRow
        ' Column 0 of the table grid shows the table name, which is refreshed after the expression
        ' changes.
        gr.Cells(0).Value = qt.TabName

        gtab = qt.guitab
        If gtab Is Nothing Then Exit Sub
        gtab.set_info(Me, qt)
        gtab.loadform()
        gensql(db)
        Exit Sub
dberror:
        err_msg_simple("comexpr", Err.Description, "")
    End Sub

    Private Sub comgroupexp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comgroupexp.Click

        Dim Index As Short = comgroupexp.GetIndex(eventSender)
        ' Button 0 opens help topic 210 and button 1 opens topic 230; any other index does
        ' nothing.
        Select Case Index
            Case 0
                show_help(210)
            Case 1
                show_help(230)
        End Select

    End Sub

    Private Sub comjdel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comjdel.Click
        ' Delete a Join
        On Error GoTo dberror

        If xgjoins.CurrentRow Is Nothing Then Exit Sub

        ' The join is taken from the row Tag, deleted from the model, and then selectedjoin is
        ' cleared so no later handler works on the deleted join.
        selectedjoin = xgjoins.CurrentRow.Tag
        QB.DeleteJoin(selectedjoin)
        selectedjoin = Nothing
        build_joinlist()
        gensql(db)
        txtsql.Text = sql_newsql
        setjbut()
        Exit Sub
dberror:
        err_msg_simple("comjdet", Err.Description, "")
    End Sub

    Private Sub comlinb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comlinb.Click

        Dim Index As Short = comlinb.GetIndex(eventSender)
        Dim [ctype] As Short
        ' The button's index is used directly as a CheckState value. For example, index 1 sets the
        ' key, where and table boxes to Checked (1) and selects optbcol(1); chkbon is cleared
        ' whatever the index.
        [ctype] = Index
        ' Blanket action

        On Error GoTo dberror
        chkbkey.CheckState = [ctype]
        chkbwhere.CheckState = [ctype]
        chkbtab.CheckState = [ctype]
        chkbon.CheckState = System.Windows.Forms.CheckState.Unchecked
        optbcol([ctype]).Checked = True

        Exit Sub
dberror:
        err_msg_simple("comlinb", Err.Description, "")
    End Sub

    Private Sub commodcol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles commodcol.Click

        ' Modify Existing Columns
        On Error GoTo dberror

        Dim col As QCol
        ' Reads as "current row is not Nothing"; without a row the user is asked to pick one
        ' instead.
        If xgcols.CurrentRow Is Nothing = False Then
            col = xgcols.CurrentRow.Tag
            ' Call type "m" opens the column dialog in modify mode on passcol; comnewcol uses "a"
            ' and sets no passcol.
            dbasqlcol_calltype = "m"
            dbasqlcol.QB = QB
            dbasqlcol.groupquery = QB.GroupBy
            dbasqlcol.optsql_sortcols = Qopt.sortcols
            dbasqlcol.fgui = Me
            dbasqlcol.passcol = col
            dbasqlcol.db = db
            dbasqlcol.ShowDialog()
            build_colgrid()
            ' After the dialog closes, the grid, the column selection and the SQL are refreshed
            ' even if the user cancelled.
            set_tabcols_sel()
            gensql(db)
            txtsql.Text = sql_newsql
        Else
            MsgBox("Select a Column first (click in the first column)")
        End If
        Exit Sub
dberror:
        err_msg_simple("modcol", Err.Description, "")
    End Sub

    Private Sub commodjoin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles commodjoin.Click

        ' User wants to modify a join
        On Error GoTo dberror

        If xgjoins.CurrentRow Is Nothing Then Exit Sub
        selectedjoin = xgjoins.CurrentRow.Tag
        dbajoin.joinmode = "m"
        dbajoin.passjoin = selectedjoin
        dbajoin.optsql_sortcols = Qopt.sortcols
        dbajoin.fgui = Me
        dbajoin.db = db
        dbajoin.QB = QB
        dbajoin.ShowDialog()
        ' A False dbajoin_return means the dialog made no change, so the lists and SQL are left as
        ' they are.
        If dbajoin_return = False Then Exit Sub
        build_joinlist()

        ' re-generate the sql
        gensql(db)
        txtsql.Text = sql_newsql
        Exit Sub
dberror:
        err_msg_simple("gui_mod_join", Err.Description, "")
    End Sub

    Private Sub comnewcol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comnewcol.Click

        ' New Column

        On Error GoTo dberror

        ' Add mode; groupquery tells the dialog whether the query currently uses GROUP BY.
        dbasqlcol_calltype = "a"
        dbasqlcol.QB = QB
        dbasqlcol.db = db
        dbasqlcol.optsql_sortcols = Qopt.sortcols
        dbasqlcol.fgui = Me
        dbasqlcol.groupquery = QB.GroupBy
        dbasqlcol.ShowDialog()
        build_colgrid()
        set_tabcols_sel()
        gensql(db)
        Exit Sub
dberror:
        err_msg_simple("newcol", Err.Description, "")
    End Sub

    Private Sub comnewjoin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comnewjoin.Click

        ' New Join gui interface
        On Error GoTo dberror

        ' Join mode "n" creates a join, as opposed to "m" in commodjoin_Click, which also passes
        ' the existing join.
        dbajoin.joinmode = "n"
        dbajoin.QB = QB
        dbajoin.fgui = Me
        dbajoin.db = db
        dbajoin.optsql_sortcols = Qopt.sortcols
        dbajoin.ShowDialog()
        If dbajoin_return = False Then Exit Sub
        build_joinlist()

        gensql(db)
        Exit Sub
dberror:
        err_msg_simple("newjoin", Err.Description, "")
    End Sub

    Private Sub comnewtab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comnewtab.Click
        ' new table or view

        add_table("T", False)
    End Sub

    Private Sub comsave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsave.Click
        save_options()
        flash_caption(comsave)
    End Sub

    Private Sub comselall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comselall.Click

        On Error GoTo dberror
        Dim tabitem As ListItemObj = cmbtabs.SelectedItem
        If tabitem Is Nothing Then Exit Sub
        Dim qt As QTab = tabitem.Data
        ' With sorted columns shown, only the listed columns not already in the SQL are added one
        ' by one. Otherwise colselall adds the whole table. The loop reuses tabitem, but qt has
        ' already been read from it.
        If chksortcols.Checked Then
            Dim listitem As ListItemObj
            For Each tabitem In lstcols.Items
                listitem = tabitem
                Dim col As QTabCol = listitem.Data
                If Not col.insql Then
                    addto_colexpressions(db, col)
                End If
            Next
        Else
            colselall(db, qt)
        End If

        build_colgrid()
        set_tabcols_sel()
        gensql(db)
        Exit Sub
dberror:
        err_msg_simple("selall", Err.Description, "")
    End Sub

    Private Sub comselnone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comselnone.Click

        On Error GoTo dberror
        Dim tabitem As ListItemObj = cmbtabs.SelectedItem
        If tabitem Is Nothing Then Exit Sub
        Dim qt As QTab = tabitem.Data
        sql_colselnone(qt)
        Exit Sub
dberror:
        err_msg_simple("selnone", Err.Description, "")
    End Sub

    Private Sub comwdel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comwdel.Click

        Dim delcol As New Collection

        On Error GoTo dberror
        ' Fewer than two selected rows means the current row is used. With a multi-selection,
        ' every selected row leaves the grid, but only rows with a QWhere tag are deleted from the
        ' model.
        If xgwhere.SelectedRows.Count < 2 Then
            If (xgwhere.CurrentRow Is Nothing) OrElse (xgwhere.CurrentRow.Tag Is Nothing) Then
                MsgBox("Select a Where clause to delete")
                Exit Sub
            End If
            Dim w As QWhere = CType(xgwhere.CurrentRow.Tag, QWhere)
            QB.DeleteWhere(w)
            delcol.Add(xgwhere.CurrentRow)
        Else
            Dim gr As Xceed.Grid.Row
            For Each gr In xgwhere.SelectedRows
                Dim w As QWhere = CType(gr.Tag, QWhere)
                If w IsNot Nothing Then
                    QB.DeleteWhere(w)
                End If
                delcol.Add(gr)
            Next
        End If

        For Each gr As Xceed.Grid.Row In delcol
            gr.Remove()
        Next

        ' The preview is rebuilt with False as the last argument, whereas comwmod_Click passes the
        ' state of opthaving(1).
        txtwhere.Text = QB.GenWhereText(db, chkwnum.Checked, 0, "", False)

        gensql(db)
        set_where_buttons()
        Exit Sub
dberror:
        err_msg_simple("wdel", Err.Description, "")
    End Sub

    Private Sub comwmod_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comwmod.Click

        ' modify where clause
        On Error GoTo dberror

        If (xgwhere.CurrentRow Is Nothing) OrElse (xgwhere.CurrentRow.Tag Is Nothing) Then
            MsgBox("Select a Where Clause to modify")
            Exit Sub
        End If
        Dim w As QWhere = CType(xgwhere.CurrentRow.Tag, QWhere)

        ' Mode "m" tells dbawhere to edit passwhere; fsql is cleared so the dialog works only
        ' against this form and QB.
        pass_where_action = "m"
        dbawhere.QB = QB
        dbawhere.QOpt = Qopt
        dbawhere.passwhere = w
        dbawhere.optsql_sortcols = Qopt.sortcols
        dbawhere.fgui = Me
        dbawhere.fsql = Nothing
        dbawhere.groupquery = QB.GroupBy
        dbawhere.db = db
        dbawhere.ShowDialog()
        ' A False pass_where_return means the dialog was cancelled, so the where list and SQL are
        ' not rebuilt.
        If pass_where_return = False Then Exit Sub
        build_wherelist()

        txtwhere.Text = QB.GenWhereText(db, chkwnum.checkstate = CheckState.Checked, 0, "", opthaving(1).Checked)
        gensql(db)
        Exit Sub
dberror:
        err_msg_simple("comwmod_Click", Err.Description, "")
    End Sub

    Private Sub comwnew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comwnew.Click

        On Error GoTo dberror
        ' Mode "n" opens the dialog for a new clause; after it closes, only the where grid's
        ' row-selector width is adjusted here.
        pass_where_action = "n"
        dbawhere.db = db
        dbawhere.optsql_sortcols = Qopt.sortcols
        dbawhere.fgui = Me
        dbawhere.fsql = Nothing
        dbawhere.groupquery = QB.GroupBy
        dbawhere.QB = QB
        dbawhere.QOpt = Qopt
        dbawhere.ShowDialog()
        SetRowSelectorWidth(xgwhere)
        Exit Sub
dberror:
        ' The error report also carries the current number of tables in QB.
        err_msg_simple("comwnew_click", Err.Description, QB.QTabs.Count.ToString())
    End Sub

    Private Sub dbagui_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim did_load As Boolean
        Dim args As String = ""
        On Error GoTo dberror

        ' Tells the MDI parent which child is active.
        dbamdi.setactive(Me)

        ' The connect menu appears only when no database connection exists.
        menconn.Visible = (Databases.Databases.Count = 0)
        menresults.Visible = opt.linkdatawindow(db)
        ' If the query file changed since querytime, it is re-read. On a successful load, the GUI
        ' is rebuilt from the new SQL, the modified flag is cleared, and querytime is refreshed so
        ' the next activation does not reload it again.
        If query_check_changed(queryname, querytime) Then
            query_read(queryname, True, args, did_load, False, Nothing)
            If did_load Then
                sql = args
                setgui(0)
                sql_modified = False
                query_sql = txtsql.Text
                querytime = FileDateTimeS(queryname)
            End If
        End If


        ' Calls the resize handler directly so the layout is redone each time the form is
        ' activated.
        dbagui_Resize(Me, New System.EventArgs())

        Exit Sub
dberror:
        err_msg_simple("guiact", Err.Description, "")
    End Sub

    Private Sub dbagui_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
        ' Saves the window position with the same 2 and 7 arguments that Load passes to
        ' window_setpos_simple.
        window_savepos_simple(Me, 2, 7, False, 0, 0)
    End Sub

    Private Sub Form_Initialize_Renamed()
        ' Any error during initialisation is skipped, so setup_form still runs.
        On Error Resume Next
        selectedjoin = Nothing

        ' All loading flags start False before any list or grid is filled.
        xgtabs_loading = False
        xgjoins_loading = False
        lstcols_loading = False
        xgcols_loading = False
        xgwhere_loading = False
        setup_form()
    End Sub
    Private Sub dbagui_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim dw As Integer
        On Error GoTo dberror

        initialise_form(Me)
        window_setpos_simple(Me, 2, 7, windowname, False, False, dw, 0, 0, 0, False)
        ' dw comes back from window_setpos_simple. A nonzero value between 101 and 999 becomes the
        ' SQL box height, and the height is then capped at 200 below the form height. For example,
        ' dw = 900 on an 800-high form gives 900, then 600.
        If dw <> 0 Then
            If dw > 100 And dw < 1000 Then
                txtsql.Height = dw
            End If
            If txtsql.Height > (Me.Height - 200) Then txtsql.Height = Me.Height - 200
        End If
        Dim butt As String = "Build Query"
        If parent_window IsNot Nothing Then butt = "Build Expression"
        ' Later builder windows are numbered. + binds tighter than &, so dbagui_num = 2 gives
        ' "Build Query (3)".
        If dbagui_num > 0 Then butt = butt & " (" & dbagui_num + 1 & ")"
        sbutt.Text = butt

        sql_syntax = False

        init_menu()
        init_ts(ts)
        toolbar_id = "gui"
        default_toollist = "open,save,saveas:d:0,run,stop,export:d,viewg,sqla,,newtab,newtabs,,key,refresh,,help"
        toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)
        show_toolbar()

        ' put icons in the menu options
        set_menu_image(ToolStripMenuItem3, "rowdisp")
        set_menu_image(ToolStripMenuItem4, "rowupd")
        set_menu_image(ToolStripMenuItem5, "rowdel")
        set_menu_image(ToolStripMenuItem6, "rowdup")
        set_menu_image(ToolStripMenuItem7, "rownew")
        set_menu_image(PrintToolStripMenuItem, "print")
        set_menu_image(conXgCell, "copy")

        load_databases()
        ' For registration types R and X only, saved shortcut keys are applied to this menu and to
        ' the parent's menu, and the tab control is owner-drawn.
        If regtype = "R" Or regtype = "X" Then
            Dim menstring As String = Get_Setting("Menu", windowname, "", False, False)
            If menstring <> "" Then
                ApplyMenuShortCutKeys(MainMenu1.Items, menstring, True)
                ' DirectCast requires the MDI parent to be a dbamdi; anything else raises an
                ' error, which goes to dberror.
                ApplyMenuShortCutKeys(DirectCast(Me.MdiParent, dbamdi).MainMenu1.Items, menstring, False)
            End If

            tc.DrawMode = TabDrawMode.OwnerDrawFixed
        End If

        Exit Sub
dberror:
        err_msg_simple("gui_load", Err.Description, "")
    End Sub

    Sub setup_form()
        On Error GoTo dberror
        Dim button_text As String = "Build Query"
        ' Each new form raises dbaqb_seq, so every taskbar button added for it gets its own
        ' sequence number.
        dbaqb_seq = dbaqb_seq + 1
        button_id = dbamdi.add_button(Me, "query", button_text, "D", dbaqb_seq, sbutt, "")
        build_options_tv()
        init_menu()
        init_ts(ts)
        toolbar_id = "gui"
        default_toollist = "open,save,saveas:d:0,run,stop,export:d,viewg,sqla,,newtab,newtabs,,key,refresh,,help"
        toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)
        show_toolbar()
        ' A QB that already exists is kept, and a new one is made only when none exists; in both
        ' cases Qopt is taken from QB.
        If QB Is Nothing Then
            QB = New aqtQB
        End If
        Qopt = QB.Qopt
        Exit Sub
dberror:
        err_msg_simple("setup_form", Err.Description, "")
    End Sub

End Class
