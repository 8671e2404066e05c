' Handles the database tab's chart, session, summary, search and navigation menu actions. Chart
' menu items act on whichever chart control was last clicked: the mouse-down handlers for xctab
' and xcdata store it in selected_chart and enable or disable the save, refresh and open items.
' The AQTChart kept in that control's Tag then drives saving, refreshing and the value count
' messages. Get_Object_SQL turns the current object (a query file or a table) into SQL for new
' chart windows and for the summary form. The admin toolbar's dock position is applied by
' set_admintoolbar_position and stored as a setting from either of two menus.
Option Strict Off
Option Explicit On
Imports Syncfusion.Windows.Forms.Edit
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Font
Imports System.Drawing.Printing
Imports Xceed.Chart.Core
Imports Xceed.Chart.Charting
Imports Xceed.Chart.Utilities
Imports Xceed.Chart.Documents
Imports Xceed.Chart.Export
Imports Xceed.Grid
Imports Xceed.Utils.Collections
Imports Xceed.Chart.Standard
Imports Xceed.Graphics
Imports Xceed.Grid.Reporting
Imports Xceed.Utils.Printing

Partial Friend Class dbatab
    Inherits System.Windows.Forms.Form
    'database tab page to display all the objects of a database

    Private Sub menadmntop_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menadmntop.DropDownItemClicked
        ' The clicked item is assigned to a ToolStripMenuItem without a cast, which compiles only
        ' because Option Strict is Off; its Tag is the position code matched in
        ' set_admintoolbar_position.
        Dim mensend As System.Windows.Forms.ToolStripMenuItem
        mensend = e.ClickedItem
        set_admintoolbar_position(mensend.Tag)
        ' conAdmin_ItemClicked does the same two steps, so both menus apply and store the position
        ' in the same way.
        Save_Setting("Options", "DBExAdminToolBarLocation", mensend.Tag, False, False, False)
    End Sub
    Public Sub set_admintoolbar_position(ByVal pos As String)
        'sets tool bar position to top/left/bottom/right
        Select Case pos
            Case "t"
                tsadmin.Dock = DockStyle.Top
            Case "l"
                tsadmin.Dock = DockStyle.Left
            Case "b"
                tsadmin.Dock = DockStyle.Bottom
            Case "r"
                tsadmin.Dock = DockStyle.Right
        End Select
        ' The dropdown and the conAdmin context menu are kept in step: an item is checked only
        ' when its Tag equals pos. For Each casts every item to ToolStripMenuItem, so both lists
        ' must hold only menu items.
        For Each mi As System.Windows.Forms.ToolStripMenuItem In menadmntop.DropDownItems
            mi.Checked = CBool(mi.Tag = pos)
        Next
        For Each mi As System.Windows.Forms.ToolStripMenuItem In conAdmin.Items
            mi.Checked = CBool(mi.Tag = pos)
        Next
    End Sub
    Private Sub mensessO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensessO.Click
        dbamdi.OpenSession(False)
    End Sub

    Private Sub mensessS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensessS.Click
        dbamdi.SaveSession(False)
    End Sub

    Private Sub mensessD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensessD.Click
        dbamdi.SaveSession(True)
    End Sub

    Private Sub menchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchart.Click
        'open chart control for current table
        Dim newchart As dbachart
        ' qn is filled ByRef by Get_Object_SQL with the query file name for a query, and left
        ' empty for a table.
        Dim qn As String = ""
        Dim sql As String = Get_Object_SQL(qn)
        ' Nothing means no table is selected; Get_Object_SQL has already shown the message.
        If sql Is Nothing Then Exit Sub
        newchart = New dbachart
        newchart.db = db
        ' Unlike do_chart, no grid is attached here: the SQL text is passed instead, with the
        ' fourth setvars argument True.
        newchart.xg = Nothing
        newchart.setvars(fullname, qn, sql, True, db, "", button_id, "", "", False)
        newchart.Show()
    End Sub

    Private Sub menchartm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartm.Click
        ' Charts the left-hand object list grid; menchartR_Click charts the right-hand data grid.
        ' Both pass an empty chart name.
        do_chart(xgtab, lblobj.Text, "")
    End Sub

    Private Sub menchartR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartR.Click
        do_chart(xgdata, lbldet.Text, "")
    End Sub

    Private Sub do_chart(ByVal xg As Xceed.Grid.GridControl, ByVal caption As String, ByVal chartname As String)
        'open chart control for current object or query
        Try
            'open chart display based on dbatab db
            Dim newchart As New dbachart
            newchart.db = db
            newchart.xg = xg
            ' With the empty chartname both callers pass, this becomes the ini directory followed
            ' by "\.xcf".
            Dim cfg As String = opt.inidir.value & "\" & chartname & ".xcf"
            newchart.setvars(fullname, caption, "", False, db, "", button_id, caption, cfg, False)
            newchart.SetHeader(caption)
            newchart.Show()
        Catch ex As Exception
            Call err_msg_simple("do_chart", ex.Message, "")
        End Try
    End Sub
    Private Sub do_chart_local(ByVal xg As Xceed.Grid.GridControl, ByVal xc As Xceed.Chart.ChartControl, _
        ByVal caption As String, ByVal chartname As String, ByVal lbl As Label)
        'open chart control for current object or query
        Try
            ' With no name there is no layout file to load, so nothing is drawn and the label is
            ' left unchanged.
            If chartname = "" Then Exit Sub
            Dim chartx As New AQTChart(xc)
            ' The first chart is hidden while it is reloaded, and DoEvents lets the "Charting
            ' data..." label repaint before the slower work starts.
            xc.Charts(0).Visible = False
            lbl.Text = "Charting data..."
            DoEvents()
            Dim layoutfile As String = opt.inidir.value & "\" & chartname & ".xcf"
            chartx.LoadLayoutFile(xc, layoutfile, True, False, False)
            chartx.get_data_from_sql = False
            chartx.ChartAll = False
            chartx.ChartHighest = True
            ' With ChartHighest on and ChartAll off, a layout that asks for 250 values is cut to
            ' 100 here, so only the highest 100 are charted.
            If chartx.ChartNumVals > 100 Then chartx.ChartNumVals = 100
            ' get_data_from_sql was just set False, so the values come from the grid xg and not
            ' from a query.
            chartx.get_data(xc, xg, Nothing, Nothing, Nothing, False)
            chartx.DrawChart(xc)
            ' The default save path is the query directory joined to the name that file_fname
            ' takes from the layout path.
            chartx.saveFileName = opt.querydir.value & "\" & file_fname(layoutfile)
            'add chart object to tag property of chart
            xc.Tag = chartx
            chartx.SetHeaderFooterText(xc, True, caption)
            xc.Refresh()
            xc.Charts(0).Visible = True
            xc.Visible = True
            ' do_chart_msg reads the AQTChart back from xc.Tag, so the Tag must be set before this
            ' call.
            do_chart_msg(xc, lbl)
        Catch ex As Exception
            Call err_msg_simple("do_chart", ex.Message, "")
        End Try
    End Sub

    Private Sub menchartprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartprint.Click
        Try
            ' selected_chart is set only by the xctab and xcdata mouse-down handlers and stays
            ' Nothing until one of them runs. Any exception in this handler is swallowed silently.
            If selected_chart Is Nothing Then
                MsgBox(Chart_not_found)
            Else
                selected_chart.PrintManager.ShowDialog()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menchartsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartsave.Click
        Try
            If selected_chart Is Nothing Then Exit Sub
            Dim chartobj As AQTChart
            ' Only a chart drawn through do_chart_local holds an AQTChart in its Tag; any other
            ' chart gets the not-found message instead.
            chartobj = selected_chart.Tag
            If Not chartobj Is Nothing Then
                chartobj.SaveChart(selected_chart)
            Else
                MsgBox(Chart_not_found)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menchartex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartex.Click
        Try
            If selected_chart Is Nothing Then
                MsgBox(Chart_not_found)
            Else
                selected_chart.ImageExport.ShowDialog()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menchartref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartref.Click
        RefreshChart()
    End Sub

    ''' <summary>
    ''' Unlike the first draw, a refresh queries the data through SQL again. An optional database
    ''' overrides the one stored on the chart object.
    ''' </summary>
    Private Sub RefreshChart(Optional ByVal RunAgainstDb As AQTDatabase = Nothing)
        Try
            Dim chartobj As AQTChart
            Dim goterr As String
            Dim numvals As Integer = 0


            If selected_chart Is Nothing Then Exit Sub
            chartobj = selected_chart.Tag
            If Not chartobj Is Nothing Then
                Cursor.Current = Cursors.WaitCursor
                ToolStripStatusLabel1.Text = "Fetching data, please wait....."

                ' This flag stays set on the object, so later refreshes of the same chart also use
                ' SQL.
                chartobj.get_data_from_sql = True
                If Not RunAgainstDb Is Nothing Then
                    'run against the database passed - this is the scenario where someone has went to UX
                    'and clicked a different db then they want to use in dbamdi - if they click v and chart
                    'the data that would have got charted should go against the database in the tab just clicked
                    'as its quite possible the dba grid is showing data against a table that only exists in the db
                    'clicked in the dbamdi dbs combo
                    chartobj.db = RunAgainstDb
                End If
                goterr = chartobj.get_data(selected_chart, Nothing, ToolStripStatusLabel1, Nothing, abortbutton, False)
                ' The cursor is reset before the error check, so the error path below does not
                ' leave the wait cursor showing.
                Cursor.Current = Cursors.Default
                ' get_data reports failure as a non-empty string; the message goes to the status
                ' bar and the chart keeps its previous data.
                If Not goterr = "" Then
                    ToolStripStatusLabel1.Text = goterr
                    Exit Sub
                End If
                ' ReloadData returns the number of points drawn, and zero gets its own note in
                ' place of a count.
                numvals = chartobj.ReloadData(selected_chart)
                If numvals = 0 Then
                    ToolStripStatusLabel1.Text = "Note: no data points charted"
                Else
                    ToolStripStatusLabel1.Text = format_word("value", numvals, False) & " charted"
                End If
                selected_chart.Refresh()
                selected_chart.Tag = chartobj
            Else
                MsgBox(Chart_not_found)
            End If
        Catch ex As Exception
            Call err_msg_simple("chartref", ex.Message, "")
        End Try
    End Sub
    Private Sub menchartopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartopen.Click
        'open a chart control
        Dim chart As dbachart = New dbachart
        Dim from_file As Boolean = False
        Dim chartname As String
        Try
            ' The layout path is chosen three ways. The list chart xctab uses the list entry's
            ' chart layout. The detail chart uses the detail entry's layout while it shows a
            ' system chart. Otherwise tname_id is taken as a chart file, with from_file True. A
            ' Nothing selection falls through to the last case.
            If selected_chart Is xctab Then
                chartname = opt.inidir.value & "\" & ObjListEntry.chartname & ".xcf"
            Else
                If xcchart_showing_system_chart Then
                    chartname = opt.inidir.value & "\" & ObjDetailEntry.chartname & ".xcf"
                Else
                    chartname = tname_id
                    from_file = True
                End If
            End If
            chart.db = db
            chart.setvars(fullname, Tname, "", from_file, db, "", button_id, Tname, chartname, True)
            chart.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menchartsaveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchartsaveas.Click
        Try
            If selected_chart Is Nothing Then Exit Sub
            Dim chartobj As AQTChart
            chartobj = selected_chart.Tag
            If chartobj Is Nothing Then
                MsgBox(Chart_not_found)
                Exit Sub
            End If
            ' The shared save dialog on dbamdi is reused, so every property the chart needs is set
            ' here, with the chart's current saveFileName as the default name.
            dbamdi.dlgSave.Filter = "Chart Files (*.xcf)|*.xcf"
            dbamdi.dlgSave.FileName = chartobj.saveFileName
            dbamdi.dlgSave.FilterIndex = 1
            dbamdi.dlgSave.Title = "Save Chart"
            ' On cancel, saveFileName keeps its old value; a new path is stored only after OK, and
            ' the chart is then saved to it.
            If dbamdi.dlgSave.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            chartobj.saveFileName = dbamdi.dlgSave.FileName
            chartobj.SaveChart(selected_chart)
        Catch ex As Exception
            Call err_msg_simple("dbatnew > SaveChart: ", ex.Message, "")
        End Try
    End Sub

    Private Sub do_chart_msg(ByVal xc As Xceed.Chart.ChartControl, ByVal lbl As Label)
        Try
            Dim chart As AQTChart = xc.Tag
            ' If the Tag holds no AQTChart, the exception is swallowed and the label keeps its
            ' "Charting data..." text.
            Dim numvals As Integer = chart.GetNumValues(xc)
            If numvals = 0 Then
                lbl.Text = "Warning: no data points charted"
            Else
                lbl.Text = format_word("value", numvals, False) & " charted"
            End If
            ToolStripStatusLabel1.Text = lbl.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub xcdata_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xcdata.MouseDown
        Try
            ' While xcdata shows a system chart, save, refresh, open and refresh-against-database
            ' are disabled; otherwise they are enabled. xctab_MouseDown always disables them.
            Dim shw_sys_chart As Boolean = xcchart_showing_system_chart
            menchartsave.Enabled = Not shw_sys_chart
            menchartref.Enabled = Not shw_sys_chart
            menchartopen.Enabled = Not shw_sys_chart
            menchartrefdb.Enabled = Not shw_sys_chart

            selected_chart = xcdata
        Catch ex As Exception
        End Try
    End Sub
    Private Sub menexitaqt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menexitaqt.Click
        'close entire program
        doexit = True 'set global flag for any other routines
        ' doexit is set before closing so routines run by the close events can see it; End then
        ' stops the process whatever those events do.
        Me.Close()
        dbamdi.Close()
        End
    End Sub
    Private Sub SummarizeTable()
        Try
            ' A literal is passed to the ByRef parameter, so the query name it returns is
            ' discarded.
            Dim sql As String = Get_Object_SQL("")
            If sql Is Nothing Then Exit Sub
            ' button_id is set before setvars so the summary form has it when setvars runs; Focus
            ' brings the form forward if it is already open.
            dbasumm.button_id = button_id
            dbasumm.setvars(db, sql, Nothing, Me, abortbutton)
            dbasumm.Show()
            dbasumm.Focus()
        Catch ex As Exception
            Call err_msg_simple("dbatab > SummarizeData: ", ex.Message, "")
        End Try
    End Sub
    Private Sub mensumm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensumm.Click
        SummarizeTable()
    End Sub

    Private Function Get_Object_SQL(ByRef queryname As String) As String
        Dim sql As String = ""
        Dim colno As Short
        Dim msg As String = ""
        ' queryname is reset first, so the table branch returns it empty.
        queryname = ""

        Dim semi As String

        ' An empty Tname gives a message and Nothing, which every caller tests before going on.
        If Len(Tname) = 0 Then
            MsgBox("Select a table first")
            Return Nothing
        End If
        If xgtab_objtype = "query" Then
            ' For a query, tname_id is the query file name, and the SQL is that file's text.
            queryname = tname_id
            semi = opt.semidelim.value
            sql = read_file(queryname, 0, False, True, False, True, True, "")
        Else
            ' get_colinfo returns an index into the tabinfo cache, and the SQL comes from that
            ' entry.
            colno = get_colinfo(db, "", creator, Tname, "", creator_id, tname_id, ToolStripStatusLabel1, Nothing, False, False, False, "", abortbutton, False, "T", True, "")
            sql = tabinfo(colno).sql
            msg = tabinfo(colno).tname
        End If
        Return sql
    End Function

    Private Sub xgtab_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgtab.MouseClick
        ' grid_sorting is set while the column manager is pressed and cleared by a plain click or
        ' once a sort completes.
        grid_sorting = False
    End Sub
    Private Sub xgtab_colmgr_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgtab_colmgr.MouseDown
        grid_sorting = True
        If xgtab_gridsel IsNot Nothing Then xgtab_gridsel.ResetSelection()
    End Sub

    Private Sub xgtab_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgtab.Sorted
        ' After a sort the current row and the right-hand details no longer match, so the row, the
        ' data grid and the editor text are cleared, the detail panel is collapsed and selection
        ' is restarted.
        xgtab.CurrentRow = Nothing
        xgdata.DataRows.Clear()
        ec.Text = ""
        scdata.Panel2Collapsed = True
        grid_sorting = False
        xgtab_gridsel.StartSel()
    End Sub

    Private Sub xctab_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xctab.MouseDown
        Try
            ' The list chart never allows save, refresh or open, whatever it shows.
            menchartsave.Enabled = False
            menchartref.Enabled = False
            menchartopen.Enabled = False
            menchartrefdb.Enabled = False
            selected_chart = xctab
        Catch ex As Exception
        End Try
    End Sub
    Private Sub menfilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menfilt.Click
        find_row()
    End Sub

    Private Sub RefreshRightGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshRightGridToolStripMenuItem.Click
        Try
            ' Passing True rebuilds the right grid for the current list item.
            ObjectListItemChanged(True)
        Catch ex As Exception
            Call err_msg_simple("dbatnew > RefreshRightGrid: ", ex.Message, "")
        End Try
    End Sub

    Private Sub conAdmin_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles conAdmin.ItemClicked
        Dim mensend As System.Windows.Forms.ToolStripMenuItem
        mensend = e.ClickedItem
        set_admintoolbar_position(mensend.Tag)
        Save_Setting("Options", "DBExAdminToolBarLocation", mensend.Tag, False, False, False)
    End Sub

    Private Sub xgtab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles xgtab.KeyDown
        Call do_keycode_press(xgtab, e.KeyCode)
    End Sub
    Private Sub do_keycode_press(ByVal xg As Xceed.Grid.GridControl, ByVal KeyCode As Keys)
        'check if user has pressed a letter key and find next row starting with that key
        Dim i As Short
        Dim Ckey As String
        Dim letter As String
        Try
            ' Only key codes from "0" (48) to "Z" (90) are handled, which covers the digit and
            ' letter keys; shifted keys are ignored.
            If KeyCode < Asc("0") Or KeyCode > Asc("Z") Then Exit Sub
            If My.Computer.Keyboard.ShiftKeyDown Then Exit Sub
            If KeyCode = Keys.OemQuestion Then Exit Sub

            'cycle through each row of the grid control until find one with 1st char of col 1 = letter entered
            letter = ChrW(CInt(KeyCode)).ToString.ToUpper
            For i = 0 To xg.DataRows.Count - 1
                ' An empty first cell makes Substring throw, which ends the scan and is reported
                ' through err_msg_simple.
                Ckey = xg.DataRows(i).Cells(0).Value.ToString.Trim.ToUpper.Substring(0, 1)
                If Ckey >= letter Then
                    If xg.DataRows(i).Visible = True Then
                        xg.CurrentRow = xg.DataRows(i)
                        xg.CurrentRow.BringIntoView()
                        Exit For
                    End If
                End If
            Next i
        Catch ex As Exception
            Call err_msg_simple("dbatnew > do_keycode_press: ", ex.Message, "")
        End Try
    End Sub
    Public Sub After_Load()
        Dim node As TreeNode
        Try
            ' The database list is loaded only when its combo is visible.
            If cmbdbs.Visible Then
                ToolStripStatusLabel1.Text = "Loading Database list - please wait"
                load_database_info(db, "")
            End If
            If explorer_displayed Then
                ' The first child of the root is selected, or its first child when it has one, and
                ' that node is expanded.
                If tv.Nodes(0).Nodes.Count > 0 Then
                    node = tv.Nodes(0).Nodes(0)
                    If node.Nodes.Count > 0 Then node = node.Nodes(0)
                    tv.SelectedNode = node
                    node.ExpandAll()
                End If
            End If
        Catch ex As Exception
            Call err_msg_simple("after_load", ex.Message, "")
        End Try
    End Sub
    Private Sub mencache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencache.Click
        Try
            Dim colno As Short
            ' Only slots 1 to 4 of tabinfo have their cached table names cleared; the fk and ix
            ' parent names are reset along with them, so earlier cached lookups no longer match.
            For colno = 1 To 4 'dimension of tabinfo array
                tabinfo(colno).tname = ""
            Next colno
            fk_tabname = "" 'parent table for fk lookup
            ix_tabname = "" 'parent table for ix lookup
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    Private Sub pnlobjlist_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlobjlist.Resize
        Try
            ' The filter box gets a quarter of the panel width, clamped to 60–200. A 600 px panel
            ' gives 150, a 160 px panel gives 40, raised to 60, and a 1000 px panel gives 250, cut
            ' to 200.
            Dim newwidth As Integer = pnlobjlist.Width / 4
            If newwidth < 60 Then newwidth = 60
            If newwidth > 200 Then newwidth = 200
            txtfilter.Width = newwidth
            ' The label stretches up to 5 pixels before the filter box.
            lblobj.Width = txtfilter.Left - 5
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menobjsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menobjsearch.Click
        ObjSearch()
    End Sub
    Private Sub ObjSearch()
        Try
            ' The panel is toggled. Turning it on hides the explorer, favourites and query panes;
            ' turning it off leaves those flags as they are.
            objsearch_displayed = Not objsearch_displayed
            If objsearch_displayed Then
                explorer_displayed = False
                fav_displayed = False
                query_displayed = False
            End If
            butt_setchecked(ts, "objsearch", objsearch_displayed)
            Call show_explorer_fav(True)
            pnlsearch.Visible = objsearch_displayed
        Catch ex As Exception
            Call err_msg_simple("menobjs", ex.Message, "")
        End Try
    End Sub

    Public Sub setup_objsearch()
        Dim list As ListItemObj
        Dim oSearch As AQTCfgObjectSearch
        Try
            ' The list is rebuilt on every call, and each item wraps one search configuration
            ' under its title.
            chkobjs.Items.Clear()
            'populate check list with searches
            For Each oSearch In db.db_group.ObjSearches
                list = New ListItemObj(oSearch.Title, oSearch)
                chkobjs.Items.Add(list)
            Next
            'check first
            If chkobjs.Items.Count > 0 Then
                chkobjs.SetItemChecked(0, True)
            End If
            ' Index 0 assumes cmbsearch has items; otherwise the exception is reported. Setting
            ' AcceptButton makes Enter run the search.
            cmbsearch.SelectedIndex = 0
            Me.AcceptButton = btnsearch
        Catch ex As Exception
            Call err_msg_simple("setup_objsearch", ex.Message, "")
        End Try
    End Sub

    Private Sub btnsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsearch.Click
        'run the object search
        Try
            ' Both inputs are checked before SearchObjects runs; any exception it throws is
            ' swallowed silently.
            If txtsearch.Text = "" Then
                MsgBox("Enter some search text")
                txtsearch.Focus()
                Exit Sub
            End If
            If chkobjs.CheckedItems.Count = 0 Then
                MsgBox("Select at least one object to search")
                chkobjs.Focus()
                Exit Sub
            End If

            SearchObjects()
        Catch ex As Exception

        End Try
    End Sub
End Class
