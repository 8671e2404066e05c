' Handlers for the query-builder form that turn option buttons, scroll bars, text boxes, canvas
' mouse actions and toolbar clicks into changes on QB and Qopt, usually followed by gensql(db) to
' regenerate the SQL text. New tables come through the dbanewtab dialog, which hands back its
' choice in the shared variables sql_newtab_return, seltabsnum/seltabs or seljoins. add_table then
' puts each choice into QB, draws it with newtab and may open dbajoin. While gui_setting_up is
' True, several handlers skip regeneration so that filling in the form does not fire rebuilds.
' Toolbar items are dispatched by their Name in toolbar_item_clicked.
#Region "Imports statements"
Option Strict Off
Option Explicit On

Imports syncfusion.tools

Imports Syncfusion.Edit.Windows
Imports aqtdbinterface
Imports Xceed.Grid
Imports Xceed.Chart
Imports System.Drawing.Imaging
Imports Microsoft.Office.Interop
Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports System.Deployment.Application
#End Region

Partial Friend Class dbagui
    Inherits System.Windows.Forms.Form

    Private Sub optouterjoin_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optouterjoin.CheckedChanged

        ' Errors from GetIndex or gensql are ignored here, so a failed regeneration leaves the
        ' previous SQL text in place.
        On Error Resume Next
        ' GetIndex gives the sender's position in the option-button array, and that position is
        ' stored directly as the outer join type code.
        Dim Index As Short = optouterjoin.GetIndex(eventSender)

        ' CheckedChanged fires both for the button being cleared and for the one being set, so
        ' acting only on the checked sender regenerates the SQL once per change. eventSender is
        ' used late-bound because Option Strict is Off.
        If eventSender.Checked Then
            Qopt.outer_jtype = Index
            gensql(db)
        End If

    End Sub

    Private Sub optstype_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optstype.CheckedChanged
        Dim Index As Short = optstype.GetIndex(eventSender)

        On Error GoTo err_rtn

        If eventSender.Checked Then

            ' The selected-table list is fetched only once. If nothing is selected, the handler
            ' exits without changing the statement type or regenerating the SQL.
            If Not seltabs_done Then
                get_selected_tables()
                If seltabsnum = 0 Then

                    Exit Sub

                End If
                seltabs_done = True

            End If

            ' All four type-specific inputs are disabled first, so that only the input for the
            ' chosen type ends up enabled.
            txtselinto.Enabled = False
            txtviewname.Enabled = False
            chkviewcol.Enabled = False
            txtwrapper.Enabled = False

            ' Index 0 gives "S". Index 1 gives "I", resets Qopt.intotype to 0 and enables the INTO
            ' box. Index 2 gives "V" and enables the view inputs. Index 3 gives "O" with the
            ' wrapper box.
            Select Case Index
                Case 0
                    QB.StmtType = "S"
                    txtselinto.Enabled = False

                Case 1
                    Qopt.intotype = 0
                    txtselinto.Enabled = True
                    QB.StmtType = "I"

                Case 2
                    txtviewname.Enabled = True
                    chkviewcol.Enabled = True

                    QB.StmtType = "V"

                Case 3
                    'should wrap the select in another statement
                    txtwrapper.Enabled = True
                    QB.StmtType = "O"
                    txtwrapper.Text = QB.SQLWrapper
                    ' With no stored wrapper, the box gets the default "$sql". Setting Text fires
                    ' txtwrapper_TextChanged, which writes that default back into QB.SQLWrapper
                    ' before gensql runs.
                    If QB.SQLWrapper = "" Then
                        txtwrapper.Text = "$sql"
                    End If

            End Select

            gensql(db)
        End If

        Exit Sub
' Errors in any step report the handler name through err_msg and leave the remaining steps undone.
err_rtn:
        err_msg("optstype")
        Exit Sub

    End Sub

    Private Sub opttabcase_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opttabcase.CheckedChanged
        Dim Index As Short = opttabcase.GetIndex(eventSender)

        On Error Resume Next

        If eventSender.Checked Then
            ' The button's index becomes the table-name option without any mapping.
            Qopt.tabnames = Index
            gensql(db)

        End If

    End Sub

    Private Sub opttabid_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opttabid.CheckedChanged
        Dim Index As Short = opttabid.GetIndex(eventSender)
        Dim cnt As Short

        On Error GoTo err_rtn
        If eventSender.Checked Then

            ' Skipped while the form is being set up, so checking the stored option during setup
            ' does not recompute correlation ids.
            If gui_setting_up Then Exit Sub

            ' The loop rescans all five buttons rather than using Index, and keeps the last
            ' checked one as tabid_opt.
            For cnt = 0 To 4
                If opttabid(cnt).Checked = True Then
                    Qopt.tabid_opt = cnt
                End If
            Next cnt

            do_change_correl_options()


        End If

        Exit Sub

err_rtn:
        err_msg("opttabid")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Shared by the table-id option buttons and both scroll handlers. It recomputes the table
    ''' correlation ids and then regenerates the SQL, and does neither during setup.
    ''' </summary>
    Sub do_change_correl_options()

        If gui_setting_up Then Exit Sub

        QB.SetTableCorrelids(True)
        gensql(db)

    End Sub

    Private Function format_tabname(ByRef tab As QTab) As String

        ' Formatting is left entirely to the table's own formatted_name.
        Return tab.formatted_name()

    End Function

    Private Sub pictgui_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles pictgui.Click

        On Error Resume Next
        ' A single click on empty canvas clears any column selection.
        reset_selected_cols()

    End Sub

    Private Sub pictgui_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles pictgui.DoubleClick

        ' The current query tab number is recorded before the dialog opens, so the tables are
        ' added for this query. Origin "I" keeps add_table from opening the join dialog
        ' afterwards.
        newtab_querytabnum = querytabnum
        add_table("I", True)

    End Sub

    Private Sub pictgui_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles pictgui.MouseMove
        ' MouseButtons.Left is &H100000, so integer division turns Left into 1, Right (&H200000)
        ' into 2 and no button into 0. Only the comparison with None (0) is used below.
        Dim Button As Short = eventArgs.Button \ &H100000

        On Error Resume Next

        ' A join drag in progress is cancelled once the mouse moves over the canvas with no button
        ' held. Both sides of And are evaluated.
        If sql_startjoin_form IsNot Nothing And Button = MouseButtons.None Then
            reset_doing_join()
        End If

        ' If the canvas hint is already the current message and the helper is on, the tooltip
        ' window is only reactivated rather than the message being sent again.
        If old_screen_msgid = "gui" And showhelper Then
            dbattip.Activate()
            Exit Sub
        End If


        ' The hint depends on counts. Linking n tables needs at least n-1 joins, so 3 tables with
        ' 1 join (1 < 2) shows the warning, while 3 tables with 2 joins falls to the last branch.
        If QB.QTabs.Count = 0 Then
            do_screen_msg("DOUBLE CLICK to add a new table to your query.", Me, 50, 1, "")

        ElseIf QB.QTabs.Count = 1 Then
            do_screen_msg("DOUBLE CLICK to add a new table to your query." & vbNewLine & "Click on the WHERE tab to add a search condition to your query." & vbNewLine & "Click on the COLUMNS tab to review or change your query columns.", Me, 50, 3, "gui")

        ElseIf QB.QTabs.Count = 2 And QB.QJoins.Count = 0 Then


            do_screen_msg("You must join your tables." & vbNewLine & _
                "Click on a column and drag it to a related column in the other table.", Me, 50, 2, "gui")

        ElseIf QB.QJoins.Count < QB.QTabs.Count - 1 Then
            do_screen_msg("Warning: you have some tables that are not joined to any other tables." & vbNewLine & _
                "For your query to be valid, all table must be in a join.", Me, 50, 2, "gui")

        Else
            do_screen_msg("Click on the WHERE tab to add a search condition to your query." & vbNewLine & _
             "Click on the COLUMNS tab to review or change your query columns.", Me, 50, 3, "gui")

        End If

    End Sub

    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedIndexChanged
        ' The static newtab flag survives between calls and stops nested page changes: if a build
        ' routine triggers this event again, the inner call exits at once.
        Static lasttab As Short
        Static newtab As Boolean

        If Not newtab Then
            newtab = True
            lasttab = SSTab.SelectedIndex

        Else
            Exit Sub
        End If

        On Error GoTo tab_click

        ' Each page rebuilds its controls from QB when shown: 0 the canvas columns, 1 the table
        ' and join lists, 2 the column grid, 3 the WHERE list and text, 5 the wizard. Page 4 needs
        ' nothing.
        Select Case SSTab.SelectedIndex
            Case 0
                build_guicols()

            Case 1
                build_tablist()
                build_joinlist()
                resize_tablist()

            Case 2
                build_tabcmb()
                build_colgrid()

            Case 3
                build_wherelist()
                set_where_buttons()
                txtwhere.Text = QB.GenWhereText(db, False, 0, "", False)
                resize_where()


            Case 4

            Case 5
                build_wizbox()

        End Select

        ' Leaving the canvas page clears the highlighted join.
        If SSTab.SelectedIndex > 0 Then
            reset_selected_join()
        End If


        newtab = False
        Exit Sub

' The guard is cleared on error too; otherwise every later tab change would exit at the first
' check.
tab_click:
        err_msg("tab_click")
        lasttab = SSTab.SelectedIndex
        newtab = False


    End Sub

    Private Sub sstab_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles sstab.MouseMove

        On Error Resume Next
        Select Case SSTab.SelectedIndex
            Case 0
            Case 1
            Case 2
                ' On the columns page with GROUP BY on, moving the mouse re-runs the summary
                ' check.
                If QB.GroupBy Then check_summary()

            Case 3
                do_screen_msg("Use this tab to add a WHERE statement (search condition) to your Query " & vbNewLine & _
                    "A WHERE statement consists of a number of WHERE clauses, connected by ANDs and ORs." & vbNewLine & _
                    "To add a new Where Clause, click on NEW", Me, 70, 3, "")

            Case 4

            Case 5

        End Select

    End Sub

    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles statmsg.Click
        Dim mess As String
        Dim sqlinfo As aqtsqlgridinfo
        ' If the status text begins with the current result grid's "(dbname) " prefix, clicking it
        ' shows that grid's SQL, which is taken from the aqtsqlgridinfo kept in the grid's Tag.
        If Not current_xg Is Nothing And DisplayQueryResultsOnThisWindow Then
            sqlinfo = current_xg.Tag
            mess = "(" & sqlinfo.grid_dbname & ") "
            If statmsg.Text.StartsWith(mess) Then
                msg_box(sqlinfo.grid_sql, Me, "SQL Text", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
                Exit Sub
            End If
        End If
        ' Other status texts longer than 30 characters are shown in full in a message box, since
        ' the label may cut them off.
        If Len(statmsg.Text) > 30 Then msg_box(statmsg.Text, dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)

    End Sub

    Private Sub add_table(ByVal ComeFrom As String, Optional ByVal newtab_setpos As Boolean = False)

        Dim cnt As Integer
        On Error GoTo err_rtn

        ' The dialog reads its setup from these shared fields and properties, so they must all be
        ' set before ShowDialog.
        dbanewtab_comfrom = ComeFrom

        dbanewtab_tabonly = False
        dbanewtab_schemaonly = False

        dbanewtab.allow_diffdb = False
        dbanewtab.showdblist = True

        dbanewtab.db = db
        dbanewtab.fgui = Me
        dbanewtab.dbg = db.db_group

        dbanewtab.title = "Add Table to Query"
        dbanewtab_type = ""

        dbanewtab.QB = QB
        dbanewtab.Qopt = Qopt

        dbanewtab.set_table_list(QB)

        dbanewtab.ShowDialog()

        ' A return value of 0 means the dialog produced nothing to add.
        If sql_newtab_return = 0 Then Exit Sub

        ' There are two result shapes. A 1-based seltabs array of seltabsnum tables is added as
        ' plain tables. With none, each join in seljoins creates its table from tjoin(db) and
        ' joins it to tjoin.tab.
        If seltabsnum > 0 Then

            For cnt = 1 To seltabsnum
                sql_newtab = QB.AddTable(db, "", seltabs(cnt).dbs, seltabs(cnt).Schema, seltabs(cnt).tabname, "", True, True)
                ' With Qopt.newcols set, every column of the new table is put in the query before
                ' it is drawn.
                If Qopt.newcols Then
                    QB.AddAllColsForTable(sql_newtab, False)
                End If
                newtab(sql_newtab, db, 0, False)
            Next cnt
        Else 'multiselect of queries
            For Each tjoin As QTabJoin In seljoins

                sql_newtab = QB.AddTable(db, tjoin(db), True)
                If Qopt.newcols Then
                    QB.AddAllColsForTable(sql_newtab, False)
                End If
                newtab(sql_newtab, db, 0, False)
                sql_addjoin(tjoin, tjoin.tab, sql_newtab)
            Next

        End If
        'if only selected one new tab and a join, then put it in
        'need to do the stuff with deciding with tab was dragged into from
        'this is same as when drop
        If seltabsnum = 1 And QB.QTabs.Count > 1 And ComeFrom = "T" Then
            dbajoin.joinmode = "a"
            dbajoin.QB = QB
            'this is the same as the sql_startjoin_tab
            dbajoin.passtabfrom = QB.QTabs.Item(1)
            'this is the same as the passed tabto
            dbajoin.passtabto = QB.QTabs.Item(QB.QTabs.Count)
            dbajoin.fgui = Me
            dbajoin.db = db
            dbajoin.ShowDialog()

        End If


        ' After any addition the table and join lists are rebuilt, the SQL is regenerated, the
        ' count hint is updated and the canvas is repainted, in that order.
        opt_chgtabs = True

        build_tablist()
        build_joinlist()

        gensql(db)

        num_tables_message()

        do_repaint()
        Exit Sub
err_rtn:
        err_msg("gui_newtab_click")
    End Sub


    Public Sub add_related_tables()
        Dim cnt As Short
        Dim reltabname, globtxt As String
        Dim reljoin As QTabJoin
        Dim numadded As Short
        Dim tab As QTab
        'gets all related tables and adds them to the query

        On Error GoTo err_rtn

        ' Related tables are found through the table currently selected on the canvas, so nothing
        ' happens without one.
        If dbagui_seltab Is Nothing Then
            MsgBox("Select a table first (this function will add all the tables related to the table you select)")
            Exit Sub
        End If

        numadded = 0

        ' This fills dbagui_seltab.TabJoins, which the loop walks from 1 to Count.
        dbagui_seltab.GetAllJoinsForTable()

        newtab_querytabnum = querytabnum

        ' globtxt collects a trace of each join found or skipped. It is written only when dbug is
        ' on.
        globtxt = dbagui_seltab.TabName & " Num joins found=" & dbagui_seltab.TabJoins.Count & " added"
        tab = dbagui_seltab

        For cnt = 1 To dbagui_seltab.TabJoins.Count

            reljoin = dbagui_seltab.TabJoins(cnt)

            ' Joins already in the query are skipped, so running this twice adds no duplicates.
            If QB.JoinIsInQuery(reljoin) Then

                globtxt = globtxt & " join-already-exists=" & reljoin.rel_tabname

            Else
                Dim realdbname As String = reljoin.rel_dbname
                ' The database name is blanked when it equals the logon database; any other name
                ' is passed on as is.
                If realdbname = db.logon_database Then realdbname = ""

                sql_newtab = QB.AddTable(db, "", realdbname, reljoin.rel_schema, reljoin.rel_tname, "", Opt.quotenames(db), True)
                ' The join is created right after AddTable, linking the selected table to the new
                ' one, before columns are added or the table is drawn.
                sql_addjoin(reljoin, tab, sql_newtab)
                If Qopt.newcols Then
                    QB.AddAllColsForTable(sql_newtab, False)
                End If

                globtxt = globtxt & " table " & sql_newtab.TabName & _
                        " Join=" & reljoin.rel_tabname
                newtab(sql_newtab, db, 0, False)
                opt_chgtabs = True


                numadded = numadded + 1
            End If


        Next
        ' numadded is 0 both when the table has no joins and when every join is already in the
        ' query; both give this message.
        If numadded = 0 Then
            MsgBox("Did not find any tables related to " & tab.TabName)
        End If
        If dbug Then
            mod_trace("add_related_tables", globtxt, tab.TabName, "", "", "", "", "", "")
        End If
        gensql(db)
        do_repaint()

        ' When a page other than the canvas is open, calling the tab handler directly rebuilds
        ' that page so it lists the new tables.
        If numadded > 0 And SSTab.SelectedIndex > 0 Then
            SSTab_SelectedIndexChanged(Nothing, Nothing)
        End If

        num_tables_message()
        Exit Sub

err_rtn:
        err_msg("addrel")

    End Sub


    Sub sql_getpks(ByRef db As AQTDatabase)

        On Error GoTo err_rtn

        Dim cnt_tabs As Short
        Dim cnt_pks As Short
        Dim cnt_cols2 As Short
        Dim tab As QTab

        If dbug Then
            mod_trace("sql_getpks", get_dbname(db), "", "", "", "", "", "", "")
        End If

        cnt_tabs = 0
        cnt_pks = 0
        cnt_cols2 = 0

        For Each tab In QB.QTabs
            cnt_tabs = cnt_tabs + 1
            ' gotpks is set before the lookup, so a table is queried once even if the lookup fails
            ' or finds no key.
            If Not tab.gotpks Then
                tab.gotpks = True

                ' Key column names come back through slot 3 of the shared indnum/indname arrays:
                ' indnum(3) is the count and indname(3, k) the k-th name.
                get_primary_key(db, 3, tab.Schema, tab.tname, tab.dbname, statmsg, comabort, False, "", Nothing)

                ' Every key name is compared with every column (both 1-based), so a table with 2
                ' key columns and 10 columns takes 20 comparisons. Matching columns get pkcol set.
                For cnt_pks = 1 To indnum(3)
                    For cnt_cols2 = 1 To tab.Cols.Count
                        If tab.Cols(cnt_cols2).colname = indname(3, cnt_pks) Then
                            tab.Cols(cnt_cols2).pkcol = True
                        End If
                    Next cnt_cols2
                Next cnt_pks
            End If
        Next

        Exit Sub

err_rtn:
        err_msg("getpks")

    End Sub


    Private Sub tvopt_NodeClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvopt.NodeMouseClick
        Dim fpselected As GroupBox
        Dim xnode As TreeNode = e.Node

        Dim cntp As Short
        On Error Resume Next
        ' fpopt(0) is the fallback, so a node with no matching panel still shows the first panel.
        fpselected = fpopt(0)

        ' Panels are matched to tree nodes by Tag equal to the node Name. The matching panel is
        ' kept and all others are hidden. gpcomm is checked the same way after the array.
        For cntp = 0 To fpopt.Count - 1
            If fpopt(cntp).Tag = xnode.Name Then
                fpselected = fpopt(cntp)
            Else
                fpopt(cntp).Visible = False
            End If
        Next cntp
        If gpcomm.Tag = xnode.Name Then
            fpselected = gpcomm
        Else
            gpcomm.Visible = False
        End If

        fpselected.Visible = True
        ' The chosen panel is aligned with the tree's top edge and placed 20 pixels to its right.
        fpselected.Top = tvopt.Top
        fpselected.Left = tvopt.Left + tvopt.Width + 20
    End Sub

    Private Sub txtselinto_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtselinto.TextChanged

        ' Only QB is updated here. The SQL text is not regenerated until some other handler calls
        ' gensql.
        QB.IntoClause = txtselinto.Text

    End Sub

    Private Sub txtsql_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsql.TextChanged
        On Error GoTo err_rtn

        ' Modification is tracked only for a named query that has loaded SQL to compare against.
        If Len(queryname) = 0 Then Exit Sub
        If Len(query_sql) = 0 Then Exit Sub

        ' set_caption runs only when sql_modified actually changes, not on every keystroke.
        If txtsql.Text <> query_sql Then
            If Not sql_modified Then
                sql_modified = True

                set_caption()
            End If
        Else
            If sql_modified Then
                sql_modified = False
                set_caption()
            End If
        End If

        Exit Sub

err_rtn:
        err_msg("txtsql")
    End Sub

    Private Sub txtviewname_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtviewname.TextChanged
        QB.viewname = txtviewname.Text
    End Sub

    Private Sub txtwrapper_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtwrapper.TextChanged
        QB.SQLWrapper = txtwrapper.Text
    End Sub

    Private Sub vsoff_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles vsoff1.Scroll, vsoff0.Scroll
        ' The index comes from the sender's Tag: 0 sets the leading-character count and 1 the
        ' trailing count, read from vstabid0 and vstabid1.
        Dim Index As Short = CShort(eventSender.tag)
        Dim scrollvalue As Short
        Dim scrolltype As System.Windows.Forms.ScrollEventType

        scrolltype = eventArgs.Type

        If gui_setting_up Then Exit Sub

        On Error GoTo err_rtn

        ' Values are applied only at EndScroll, so dragging the thumb does not recompute the
        ' correlation ids at every step.
        If scrolltype = ScrollEventType.EndScroll Then

            Select Case Index
                Case 0
                    scrollvalue = vstabid0.Value
                    Qopt.tabid_numchars = scrollvalue
                    txttabid0.Text = scrollvalue.ToString
                Case 1
                    scrollvalue = vstabid1.Value
                    Qopt.tabid_numchars_end = scrollvalue
                    txttabid1.Text = scrollvalue.ToString
            End Select

            do_change_correl_options()

        End If

        Exit Sub
err_rtn:
        err_msg("vsoff")
        Exit Sub

    End Sub

    Private Sub vstabid_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles vstabid0.Scroll
        Dim Index As Short = CShort(eventSender.tag)
        Dim scrollvalue As Short
        Dim scrolltype As System.Windows.Forms.ScrollEventType

        scrolltype = eventArgs.Type

        If gui_setting_up Then Exit Sub

        On Error GoTo err_rtn

        If scrolltype = ScrollEventType.EndScroll Then

            Select Case Index
                Case 0
                    ' Math.Abs turns a negative scroll value such as -3 into a count of 3
                    ' characters before it is stored and shown.
                    scrollvalue = Math.Abs(vstabid0.Value)
                    Qopt.tabid_numchars = scrollvalue
                    txttabid0.Text = scrollvalue.ToString
                Case 1
                    scrollvalue = Math.Abs(vstabid1.Value)
                    Qopt.tabid_numchars_end = scrollvalue
                    txttabid1.Text = scrollvalue.ToString
            End Select

            do_change_correl_options()

        End If
        Exit Sub
err_rtn:
        err_msg("vstabid")
        Exit Sub
    End Sub

    Sub toolbar_item_clicked(ByVal itemtag As String)
        Dim tab As QTab
        Dim retcode As Short
        Dim dbatab As dbaguitab

        On Error GoTo err_rtn

        ' itemtag is the ToolStrip item's Name. Several items simply call the matching menu
        ' handler with the same sender the menu would pass.
        Select Case itemtag
            Case "open"
                menopen_Click(menopen, New System.EventArgs())
            Case "save"
                mensave_Click(mensave, New System.EventArgs())
            Case "saveas"
                mensaveas_Click(Nothing, Nothing)
            Case "run"
                RunQuery(txtsql.Text, db, "S", queryname, querytime, Nothing)

            Case "stop"
                ' Only the shared abort flag is set here; nothing else is stopped by this handler.
                abort = True

            Case "sqla"

                ' The SQL item does nothing when query_source is "P".
                Select Case query_source
                    Case "P"
                        Exit Sub
                End Select
                mensql_Click(mensql, New System.EventArgs())


            Case "cancel"
                Me.Close()

            Case "export"
                RunQuery(txtsql.Text, db, "FP", queryname, querytime, Nothing)


            Case "newtab"
                newtab_querytabnum = querytabnum
                add_table("I")

            Case "newtabs"
                add_related_tables()

            Case "key"
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                statmsg.Text = "Getting primary keys for tables"

                sql_getpks(db)

                ' After the keys are fetched, each table's canvas box reloads its text so that the
                ' key flags become visible.
                For Each tab In QB.QTabs
                    dbatab = tab.guitab
                    dbatab.loadtxt(False)
                Next

                Windows.Forms.Cursor.Current = Cursors.Default
                statmsg.Text = ""


            Case "assistant"

                menassist_Click(menassist, New System.EventArgs())

            Case "help"

                menhelp_Click(menhelp, New System.EventArgs())


            Case "place"

            Case "refresh"
                ' The current page index is saved first so setgui can rebuild on that page. If
                ' check_file_save returns True, the refresh is abandoned.
                retcode = sstab.SelectedIndex
                If check_file_save() Then Exit Sub

                setgui(retcode)

            Case "viewg"

                ' Results switch between being shown on this window and elsewhere by inverting the
                ' current setting.
                set_viewgrid_checked(Not DisplayQueryResultsOnThisWindow)


        End Select

        Exit Sub

err_rtn:
        err_msg("dbagui_toolclick")
        Exit Sub

        Resume Next
    End Sub

    Private Sub pictgui_MouseDown_1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictgui.MouseDown
        Dim cntt As Short
        Dim tline As aqtline
        On Error GoTo err_rtn

        ' The first join whose drawn line lies within 10 pixels of the click is selected. It is
        ' highlighted, gets the join context menu and becomes selectedjoin.
        For Each qj As QJoin In QB.QJoins
            tline = qj.JoinLine
            If Not tline Is Nothing Then


                If tline.DistanceFromLine(e.Location) < 10 Then
                    reset_selected_cols()
                    hightlight_join(qj, Color.Blue, Color.Yellow)
                    statmsg.Text = "Note: right-click to modify or delete the join"

                    pictgui.ContextMenuStrip = menj
                    selectedjoin = qj


                    menremem.Visible = True
                    menjdelim.Visible = True

                    ' The four join-type menu items are checked by comparing jtype_toint of the
                    ' join's type with each index from 0 to 3, so exactly the matching one is
                    ' ticked.
                    For cntt = 0 To 3
                        menjt(cntt).Checked = (jtype_toint(qj.jointype) = cntt)
                    Next

                    Exit Sub

                End If
            End If
        Next

        ' A click away from every join line clears any join selection.
        reset_selected_join()

        Exit Sub

err_rtn:

        err_msg("p_md")

    End Sub

    Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        ' Toolbar items are identified by their Name, which must match the cases in
        ' toolbar_item_clicked.
        toolbar_item_clicked(e.ClickedItem.Name)
    End Sub
End Class
