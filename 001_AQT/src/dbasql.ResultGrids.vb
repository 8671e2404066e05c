' Manages the result-grid tabs of the SQL editor form and the menu actions around them.
' get_display_grid creates a tab or reuses the last one, and setup_new_grid links each tab and
' grid through their Tag properties (tab → grid, grid → aqtsqlgridinfo).
' tcgrid_SelectedIndexChanged follows those tags to set current_xg and current_grdSel. Most other
' handlers act on those two fields, so they work on whichever tab was last selected rather than on
' the sender. Other handlers copy a grid to a data window, close tabs by click position, open the
' chart, summary, options and sqlplus tools, and wrap long SQL lines.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports system
Imports system.text
Imports System.io
Imports System.ComponentModel


Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form

    'running query, show abort


    Private Sub CopyToDataDisplayWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencopygrid.Click
        On Error GoTo L0

        Dim dbIconTypeName As String
        Dim new_db As AQTDatabase
        Dim fDataWin As aqt.dbadata = Nothing
        Dim myInfo As aqtsqlgridinfo
        Dim XmlInfo As query_info
        Dim newcaption As String = ""

        new_db = Nothing
        dbIconTypeName = ""

        'does not check for xml
        If current_xg Is Nothing Then
            Exit Sub
        End If

        ' The grid's Tag is the aqtsqlgridinfo created in setup_new_grid; its grid_queryinfo may
        ' be Nothing, which is checked before it is used below.
        myInfo = current_xg.Tag
        XmlInfo = myInfo.grid_queryinfo

        ' A saved query name is shortened for the caption; otherwise the caption is built from the
        ' query info, with new_db still Nothing at this point.
        If Len(myInfo.grid_queryname) > 0 Then

            newcaption = get_short_queryname(myInfo.grid_queryname)
        Else
            newcaption = get_query_caption(new_db, XmlInfo, procname, 1, dbIconTypeName)
        End If


        If Not dbasql_dbadata Is Nothing Then
            ' The linked data window is reused only while it is unlocked; a locked window makes
            ' dbamdi.getform supply another one.
            If dbasql_dbadata.dbadata_locked = False Then

                'reuse the dbadata - we assume that user means it when 
                'he chooses to copy a grid to the display window
                fDataWin = dbasql_dbadata
            End If
        End If


        If fDataWin Is Nothing Then
            fDataWin = dbamdi.getform(False, newcaption, myInfo.grid_sql, newcaption, button_id)
        End If

        ' getform can return Nothing, and then there is no window to copy into.
        If fDataWin Is Nothing Then
            Exit Sub
        End If

        ' Keeps the query info's SQL in step with the SQL stored for this grid.
        If Not XmlInfo Is Nothing Then
            XmlInfo.sql = myInfo.grid_sql
        End If

        'doing this will reset fDataWin startrow to 1
        fDataWin.grid_copy_xg(current_xg, myInfo.q)

        'dataWindow formload event sets this to false
        fDataWin.dbadata_locked = opt.newdatawindow.value
        ' Setting the lock from the newdatawindow option decides whether the next copy may reuse
        ' this window at the check above.
        fDataWin.set_gridinfo(myInfo)

        fDataWin.num_parms = odbc_numparms
        fDataWin.dbadata_dbasql = Me
        fDataWin.dbadata_dbagui = Nothing

        ' The window becomes this form's linked data window only when the linkdatawindow option is
        ' set for the grid's database.
        If (opt.linkdatawindow.item(Databases.GetDBWithName(myInfo.grid_dbname)) = True) Then
            dbasql_dbadata = fDataWin
        End If

        ' Resets paging state: the copied grid already holds all its rows, there is no live query
        ' object, and display starts at row 1.
        fDataWin.more_rows = False
        fDataWin.set_qinfo()
        fDataWin.setcols(myInfo.q.Columns)
        fDataWin.aqtq = Nothing
        fDataWin.startrow = 1
        fDataWin.sqlsave_entry = myInfo.grid_history_key


        'Replace because we have already made the grid 
        new_db = Databases.GetDBWithName(myInfo.grid_dbname)

        ' The database object is looked up by the grid's stored name, so it may differ from this
        ' form's current db.
        fDataWin.setvars( _
        myInfo.q, _
        new_db, _
        myInfo.grid_elap, _
        newcaption, False, "", False, Nothing)
        ' From here on, a failure in Show or Activate is ignored instead of reaching L0.
        On Error Resume Next
        fDataWin.Show()
        fDataWin.Activate()
        Exit Sub


L0:
        err_msg_simple("mencopygrid", VB.Err.Description, "")
    End Sub

    Private Sub menchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menchart.Click
        chart_sql()
    End Sub
    ''' <summary>
    ''' Builds the chart SQL from the editor's words, joining each one with CRLF. It stops after
    ''' including the first word that isaqtcomm rejects. For example, if words 1 and 2 pass and word
    ''' 3 fails, summsql holds words 1 to 3. With no words the loop is skipped, summsql stays "",
    ''' and the overload reports a blank query.
    ''' </summary>
    Private Sub chart_sql()
        Dim summsql As String
        Dim i As Short

        get_sql_text(False, db, False, "")

        summsql = ""
        For i = 1 To words_count

            summsql = concat(summsql, words(i), vbCrLf)

            If Not isaqtcomm(words(i)) Then
                Exit For
            End If
        Next
        chart_sql(summsql)
    End Sub
    ''' <summary>
    ''' Parses the SQL only to get its first table name (tab1) as the chart name; the chart is
    ''' opened with no grid, so it runs the SQL itself.
    ''' </summary>
    Private Sub chart_sql(ByVal sql As String)
        Dim newtruncname As String
        Dim daat_query As query_info

        Try
            If check_database() = False Then
                Exit Sub
            End If

            'make sure there is SQL
            If sql = "" Then
                MsgBox("Query is blank", MsgBoxStyle.Information)
                Exit Sub
            End If

            daat_query = Nothing
            ' The query_info must be initialised before splitsql_queryinfo fills it in.
            init_query_info_type(daat_query)
            splitsql_queryinfo(db, sql, daat_query, False, False)

            newtruncname = daat_query.tab1
            Dim achart As New dbachart
            achart.db = db
            achart.xg = Nothing
            achart.setvars(newtruncname, queryname, sql, True, db, "", button_id, "", "", False)

            achart.Show()


        Catch ex As Exception
            err_msg_simple("chart_sql", ex.Message, "")
        End Try
    End Sub

    Private Sub mensumm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensumm.Click
        Try

            ' Exceptions are swallowed here because SummarizeData reports its own errors.
            SummarizeData()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub SummarizeData()
        Try

            Dim newtruncname As String = ""
            ' parse_sql gets the editor's line count and returns the table name through
            ' newtruncname.
            parse_sql(ec.Lines.Length, newtruncname)
            dbasumm.button_id = Me.button_id
            ' The summary window receives this form and its abort button along with the database
            ' and table name.
            dbasumm.setvars(db, newtruncname, Me, Nothing, abortbutton)
            dbasumm.Show()
            dbasumm.Focus()

        Catch ex As Exception
            err_msg_simple("dbasql_new > SummarizeData: ", ex.Message, "")

        End Try
    End Sub

    Private Sub menrunall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menrunall.Click
        ' Ignored while a query is running, so a second run cannot start over it.
        If runningquery Then Exit Sub

        ' Runs the whole editor text, not just the statement at the caret.
        do_sql(ec.Text, "S", queryname, querytime, True, True, "", Nothing, Nothing)
    End Sub

    Private Sub cmsql_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsql.Opening

        Try
            ' Items 0 and 1 are taken to be Undo and Redo by position, so reordering the context
            ' menu would enable the wrong items.
            cmsql.Items(0).Enabled = ec.CanUndo
            cmsql.Items(1).Enabled = ec.CanRedo

            Dim tsi As ToolStripItem
            For Each tsi In cmsql.Items
                ' The right-to-left item is found by its Tag "lr" rather than by position.
                If (tsi.Tag = "lr") Then
                    CType(tsi, ToolStripMenuItem).Checked = ec.RenderRightToLeft
                    Exit For
                End If
            Next

        Catch ex As Exception


        End Try
    End Sub
    Private Sub menedit_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menedit.DropDownOpening
        ' Same state refresh as the context menu, but for the main Edit menu items by name.
        menundo.Enabled = ec.CanUndo
        menredo.Enabled = ec.CanRedo
        menlr.Checked = ec.RenderRightToLeft
    End Sub
    Private Sub menintcol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menintcol.Click

        ' The list type and the manual-open flag are set only for the ShowContextChoice call and
        ' reset afterwards, so lists opened while typing see the defaults.
        ContextUserList = "col"
        doing_manual_context_open = True
        ContextType = ShowContextType.Column
        ' After a ".", the qualified column list "col2" is offered instead of "col".
        If get_previous_char() = "." Then
            ContextUserList = "col2"
        End If
        ec.ShowContextChoice()
        doing_manual_context_open = False
        ContextType = ShowContextType.None
        ContextUserList = ""

    End Sub

    Private Sub meninttab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles meninttab.Click

        ContextUserList = "schema"
        ContextType = ShowContextType.Schema
        doing_manual_context_open = True
        ' After a ".", table names ("tab") are offered instead of schemas.
        If get_previous_char() = "." Then
            ContextUserList = "tab"
        End If
        ec.ShowContextChoice()
        ContextUserList = ""
        doing_manual_context_open = False
        ContextType = ShowContextType.None

    End Sub

    Private Sub menintkey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menintkey.Click
        ' Keyword list; unlike the column and schema items, no user list name is set.
        doing_manual_context_open = True
        ContextType = ShowContextType.Keyword
        ec.ShowContextChoice()
        doing_manual_context_open = False
        ContextType = ShowContextType.None
    End Sub
    Public Function get_display_grid(ByVal getnew As Boolean, ByVal query_caption As String, ByVal button_caption As String, ByRef fdata As dbadata, ByVal qr As AQTQueryReq) As Xceed.Grid.GridControl

        ' Returns Nothing when data display is off. The early returns leave fdata untouched; only
        ' the new-grid path sets it to Nothing.
        If Not showdata Then
            Return Nothing
        End If

        ' A request that already carries a grid gets that grid back, and no tab is created.
        If Not qr Is Nothing Then
            If Not (qr.DisplayGrid Is Nothing) Then
                Return qr.DisplayGrid
            End If
        End If


        Dim tPage As TabPage
        Dim xg As Xceed.Grid.GridControl

        fdata = Nothing

        ' A new tab is added when several grids are allowed or none exist. Otherwise the last tab
        ' is emptied and reused: with showMultipleGrids off and 3 tabs, tab index 2 is cleared.
        If showMultipleGrids Or tcgrid.TabPages.Count < 1 Then
            tPage = New TabPage
            tcgrid.TabPages.Add(tPage)

        Else
            tPage = tcgrid.TabPages(tcgrid.TabPages.Count - 1)
            tPage.Controls.Clear()
        End If


        tPage.Text = set_tabcontrol_button_name(button_caption)

        xg = New Xceed.Grid.GridControl
        tPage.Controls.Add(xg)
        'so that we can get back to grid using tabpage
        tPage.Tag = xg
        ' The full query caption goes in the tooltip, while the tab text is the shortened button
        ' name.
        tPage.ToolTipText = query_caption
        tPage.BorderStyle = BorderStyle.FixedSingle

        ' The name comes from the tab count after the add, e.g. "xg1" for the first tab. Reusing
        ' the third of 3 tabs also gives "xg3", so names can repeat after tabs are closed.
        xg.Name = "xg" & (tcgrid.TabPages.Count).ToString
        last_xg = xg
        ' The tab's Tag is already set here, which setup_new_grid relies on when it calls
        ' tcgrid_SelectedIndexChanged for a single tab.
        Me.setup_new_grid(xg)

        tcgrid.SelectedTab = tPage

        get_display_grid = xg

        last_tab_created = tPage

        Grid_Add_Numbers(xg)

        ' Row-number visibility follows the showrownum option of this form's database.
        xg.RowSelectorPane.Visible = opt.showrownum.item(db)

    End Function
    Public Sub setup_new_grid(ByVal xg As Xceed.Grid.GridControl)
        'sets up grid and single cell row and column selection
        Try
            Dim columnmanagerrow As Xceed.Grid.ColumnManagerRow
            Dim Groupbyrow As Xceed.Grid.GroupByRow
            Dim grdSel As GridSelection
            Dim grdinfo As aqtsqlgridinfo
            Dim cel As Xceed.Grid.Cell

            columnmanagerrow = New Xceed.Grid.ColumnManagerRow
            Groupbyrow = New Xceed.Grid.GroupByRow

            ' Applies the shared grid settings before this form adds its own menu, docking and
            ' header rows.
            grid_setup_xg(xg, True, True, "simple")

            With xg
                .ContextMenuStrip = ConGrid
                .Dock = DockStyle.Fill
                .BorderStyle = BorderStyle.None


                ' The group-by row is added before the column manager row so it sits above it; it
                ' is hidden just below.
                .FixedHeaderRows.Add(Groupbyrow)
                .FixedHeaderRows.Add(columnmanagerrow)
            End With

            Groupbyrow.Visible = False

            grdSel = New GridSelection(True)

            ' Each grid gets a fresh aqtsqlgridinfo holding its selection helper; other handlers
            ' cast the Tag to aqtsqlgridinfo, so it must stay this type.
            grdinfo = New aqtsqlgridinfo

            grdSel.SetGrid(xg)


            'so that we can show data grid 
            grdinfo.grdsel = grdSel
            xg.Tag = grdinfo
            AddHandler xg.SortedColumnsChanged, AddressOf xg_SortedColumnsChanged
            AddHandler xg.CurrentCellChanged, AddressOf xg_CurrentCellChanged
            AddHandler xg.MouseDoubleClick, AddressOf xg_MouseDoubleClick
            AddHandler xg.GotFocus, AddressOf xg_GotFocus
            AddHandler xg.MouseDown, AddressOf xg_mousedown


            For Each cel In xg.DataRowTemplate.Cells
                AddHandler cel.MouseMove, AddressOf xg_Cell_MouseMove
            Next

            ' With only one tab, the handler is called directly so current_xg, current_grdSel and
            ' the status text are set for it.
            If tcgrid.TabCount = 1 Then
                tcgrid_SelectedIndexChanged(Nothing, Nothing)
            End If
        Catch ex As Exception
            err_msg_simple("setup_grid_new", ex.Message, "")
        End Try

    End Sub

    Private Sub xg_mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A right click always shows ConGrid at the click point.
        If e.Button = MouseButtons.Right Then
            ConGrid.Show(CType(sender, Control), e.Location)
        End If


    End Sub

    Private Sub xg_SortedColumnsChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Sorting reorders rows, so the current tab's selection is cleared; it acts on
            ' current_grdSel, not on the sender's selection.
            If Not current_grdSel Is Nothing Then current_grdSel.ResetSelection()


        Catch ex As Exception

        End Try


    End Sub


    Private Sub tcgrid_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcgrid.MouseLeave
        ' Restores the tab images and hides the tooltip once the mouse leaves the tab strip.
        TabControl_ResetImages(tcgrid, Nothing)
        ToolTip1.Hide(Me)
    End Sub
    Private Sub tcgrid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcgrid.SelectedIndexChanged

        Try

            Dim t As TabPage
            Dim myinfo As aqtsqlgridinfo


            ' Follows tab Tag → grid and grid Tag → aqtsqlgridinfo. If the cast fails, the
            ' exception is swallowed and current_xg keeps its old value.
            t = Me.tcgrid.SelectedTab()

            If t Is Nothing Then
                current_xg = Nothing
                current_grdSel = Nothing
            Else
                current_xg = DirectCast(t.Tag, Xceed.Grid.GridControl)
                myinfo = current_xg.Tag
                current_grdSel = myinfo.grdsel

                ' The status bar shows the grid's database name and its SQL, passed through
                ' clean_text with a limit of 1000.
                statsql.Text = "(" & myinfo.grid_dbname & ") " & clean_text(myinfo.grid_sql, 1000)

                'turns off totals if grid does not have total row for current tab
                mentotals.Checked = Not grid_get_total_row(current_xg) Is Nothing
            End If
            object_with_focus = current_xg

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws the tab title offset 2,2 into the tab and the close image at a fixed y of 2. Its x is
    ''' r.X (already +2) plus the width minus 20, i.e. 18 pixels left of the tab's right edge.
    ''' </summary>
    Private Sub old_Tc_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Try
            Dim closeImage As New Bitmap(dbamdi.imglAQT.Images().Item("close"))
            Dim r As Rectangle = e.Bounds

            Dim minoffsetfromright As New Point(13, 2)
            Dim maxoffsetfromright As New Point(20, 2)


            r = tcgrid.GetTabRect(e.Index)
            r.Offset(2, 2)


            Dim bb As Brush = New SolidBrush(Color.Black)
            Dim f As Font = Me.Font
            Dim strTitle As String = tcgrid.TabPages(e.Index).Text


            e.Graphics.DrawString(strTitle, f, bb, New PointF(r.X, r.Y))

            e.Graphics.DrawImage(closeImage, New Point(r.X + (tcgrid.GetTabRect(e.Index).Width - maxoffsetfromright.X), maxoffsetfromright.Y))
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' A middle click falls through to close the tab and a right click does nothing. For other
    ''' clicks, the distance from the click to the selected tab's right edge decides. For example,
    ''' Left 100 and Width 120 give an edge at 220: X 210 (10) closes, X 190 (30) copies to the data
    ''' window, and X 170 (50) does nothing.
    ''' </summary>
    Private Sub TabControl1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tcgrid.MouseClick


        Dim tc As TabControl = CType(sender, TabControl)
        Dim mouse_loc As Point = e.Location
        Dim minoffsetfromright As New Point(13, 2)
        Dim maxoffsetfromright As New Point(15, 5)

        Dim r As Rectangle
        Dim selected_index As Short
        Dim tPage As TabPage
        Dim lenfromright As Short

        Try

            If e.Button = Windows.Forms.MouseButtons.Middle Then
                'middle click closes the tab

            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                Exit Sub

            Else
                r = tcgrid.GetTabRect(tc.SelectedIndex)
                lenfromright = r.Left + (r.Width) - e.X

                If lenfromright >= 20 Then
                    If lenfromright < 40 Then
                        'copy grid contents to data window.
                        'only for copy datawindow 
                        If opt.SQLShowDisplayButton.value = True Then
                            ' The copy handler works on current_xg, so it is pointed at the
                            ' clicked tab's grid first.
                            current_xg = tc.TabPages(tc.SelectedIndex).Tag
                            CopyToDataDisplayWindowToolStripMenuItem_Click(Nothing, Nothing)
                        End If
                    End If
                    Exit Sub
                End If
            End If

            'close

            tPage = tc.TabPages(tc.SelectedIndex)
            If TypeOf tPage.Tag Is Xceed.Grid.GridControl Then
                'delete the data from this tab page
                Dim xg1 As Xceed.Grid.GridControl
                xg1 = tPage.Tag
                ' The grid's rows and columns are cleared before the tab is removed, so the data
                ' does not stay attached to the removed page.
                xg1.DataRows.Clear()
                xg1.Columns.Clear()
            End If

            selected_index = tc.SelectedIndex
            tc.TabPages.Remove(tPage)
            ' Drops the reference so later code does not reuse a removed tab.
            If Object.Equals(tPage, last_tab_created) Then
                last_tab_created = Nothing
            End If

            ' Keeps a neighbour selected. With 3 tabs, closing index 2 leaves 2 tabs and selects
            ' 1; closing index 0 selects 0, which is now the former second tab.
            If tc.TabCount > 0 Then
                If selected_index = tc.TabCount Then
                    tc.SelectedIndex = selected_index - 1
                Else
                    tc.SelectedIndex = selected_index
                End If
            End If

        Catch ex As System.Exception
            err_msg_simple("tcmc", ex.Message, "")
        End Try
    End Sub

    Private Sub xg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'show the cell value
        On Error GoTo L0

        ' colClick is true while a column header is pressed, so header double-clicks do not open
        ' the value box.
        If colClick Then
            Exit Sub
        End If

        Dim currentCell As Xceed.Grid.Cell

        ' Uses current_xg rather than the sender, relying on focus having already switched the
        ' current tab.
        currentCell = current_xg.CurrentCell

        If current_xg.DataRows.Count < 1 Then Exit Sub

        If currentCell Is Nothing Then

        ElseIf TypeOf current_xg.CurrentRow Is Xceed.Grid.DataRow Then
            Dim stmp As String

            ' A null value is shown as the cell's NullText.
            If VB.IsNothing(currentCell.Value) Then
                stmp = currentCell.NullText
            Else
                stmp = currentCell.Value.ToString
            End If
            msg_box(stmp, Me, "", True, True, False, True, current_xg, False, Nothing, False, 0, False, False, "", False)

        End If
        Exit Sub
L0:
        err_msg_simple("dbasql_new > xg_MouseDoubleClick: ", VB.Err.Description, "")

    End Sub

    Private Sub xg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.object_with_focus = sender

    End Sub


    Private Sub ColumnManagerRow1_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' Makes the pressed header's column current by its FieldName; colClick stays true
            ' until the matching MouseUp.
            current_xg.CurrentColumn = current_xg.Columns(CType(sender, Xceed.Grid.ColumnManagerCell).FieldName)

            colClick = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ColumnManagerRow1_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        colClick = False
    End Sub


    Private Sub menintopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menintopt.Click
        opt_flag = "N"
        ' Opens the options dialog modally on its "int" tab, using this form's database.
        dbaoptions.start_tab = "int"
        'would change onlin oracle to onlin odbc
        dbaoptions.db = Me.db
        dbaoptions.ShowDialog()
    End Sub

    Private Sub mensqlplus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensqlplus.Click
        On Error GoTo L0

        Dim start_line As Integer
        Dim sqlplusfile As String
        Dim DBasedir As String
        Dim SID As String
        Dim retval As String
        Dim sqltext As String

        ' A fixed file name in the temp directory is used, and any earlier copy is deleted first.
        sqlplusfile = wintempdir & "sqlplus.sql"

        DeleteFile(sqlplusfile)

        start_line = ec.Lines.Length

        Dim maxlen As Short
        maxlen = 2450

        ' A ";" is appended so sqlplus runs the statement, and the text is then split into lines
        ' of at most 2450 characters.
        sqltext = GetSQLText_Net(ec, start_line, get_sql_text_partial, 5, 0) & ";"
        sqltext = split_to_len(sqltext, maxlen)
        sqltext = adm_unreplace_ctl_chars(sqltext)

        retval = save_file(sqlplusfile, sqltext, False, True, False, False, False, False)

        ' save_file returns "" on success or an error text otherwise.
        If retval = "" Then

            ' The connect string uses the user id and the text between "DBQ=" and the next ";" in
            ' the connection info.
            DBasedir = text_between(db.dbinfo, "DBQ=", ";")

            SID = "sqlplus " & db.uid & "@" & DBasedir & " @" & sqlplusfile
            Shell(SID, AppWinStyle.NormalFocus)
        Else
            MsgBox("Unable to save text " & retval, MsgBoxStyle.Exclamation)
        End If
        Exit Sub
L0:
        err_msg_simple("mensqlplus_Click", Err, "")

    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        'select col
        With current_grdSel
            ' Selects every row within the current column range.
            .SetSelection(0, current_xg.DataRows.Count - 1, CInt(.GetStartCol), CInt(.GetEndCol))
        End With

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        'select row
        With current_grdSel
            ' Selects every column within the current row range.
            .SetSelection(CInt(.GetStartRow), CInt(.GetEndRow), 0, current_xg.Columns.Count - 1)
        End With
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        do_copy_new_xg(current_xg, statsql, dbamdi, False, current_grdSel, False, False, False, False)
    End Sub

    Private Sub ShowSelectionInfo(ByVal xg As Xceed.Grid.GridControl, ByVal grdSel As GridSelection)
        Dim cel As Xceed.Grid.Cell
        Try
            If grdSel Is Nothing Then Exit Sub

            ' A single cell keeps the normal grid menu; a multi-cell selection switches to the
            ' conselMultRel menu.
            If grdSel.SingleCellSelected Then
                cel = xg.CurrentCell
                xg.ContextMenuStrip = ConGrid
            Else
                xg.ContextMenuStrip = conselMultRel
            End If

        Catch ex As Exception
            err_msg_simple("dbasql_new > ShowSelectionInfo: ", ex.Message, "")
        End Try
    End Sub


    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ColSumCells(current_xg, current_grdSel)
    End Sub

    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        CopyColNamesToSQL()
    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        CopyCellValuesToSQL()
    End Sub

    ''' <summary>
    ''' Repeatedly scans the first wraplimit characters, tracking single quotes, double quotes and
    ''' dbms name delimiters. It breaks after the last space (lastbreak = i) or one character past
    ''' the last comma (lastbreak = i + 1) found outside them. For "select a, b from t" with limit
    ''' 10, the space at 7 and the comma at 9 give lastbreak 10, producing "select a, " and then "b
    ''' from t".
    ''' </summary>
    Private Function wrapline(ByVal inline As String, ByVal wraplimit As Integer) As String
        'Splits a line into lines no longer than wraplimit, breaking outside strings and quoted names
        On Error GoTo L0

        Dim ch As String
        Dim quoted_str As String = "--"
        Dim start_with_comment As Boolean
        Dim is_done As Boolean
        Dim inside_string As Boolean
        Dim inside_string2 As Boolean
        Dim inside_column As Boolean
        Dim newline As String
        Dim lastbreak As Long
        Dim outline As String = ""
        Dim i As Integer
        outline = ""
        start_with_comment = (VB.Left(inline, 2) = quoted_str)


        While Not is_done
            If Len(inline) <= wraplimit Then
                ' If the input began with "--", every piece, including this last one, gets the
                ' prefix so continuation lines stay comments; such lines may exceed wraplimit by
                ' 2.
                If start_with_comment = True AndAlso VB.Left(inline, 2) <> quoted_str Then
                    inline = quoted_str & inline
                End If
                outline = outline & inline & vbCrLf
                is_done = True
                Continue While
            End If

            ' Quote state is reset for each piece, so it covers only the characters of the current
            ' scan.
            inside_string = False
            inside_string2 = False
            inside_column = False

            lastbreak = 0

            For i = 1 To wraplimit
                ch = Mid(inline, i, 1)
                Select Case ch
                    Case "'"
                        inside_string = Not (inside_string)
                    Case """"
                        inside_string2 = Not (inside_string2)
                    Case " "
                        If inside_string = False And inside_string2 = False And inside_column = False Then lastbreak = i
                    Case ","
                        If inside_string = False And inside_string2 = False And inside_column = False Then lastbreak = i + 1
                    Case db.dbms_char_left
                        inside_column = True
                    Case db.dbms_char_right
                        inside_column = False
                End Select

            Next
            ' With no break point, the rest is emitted whole even though it is longer than
            ' wraplimit, and the loop ends.
            If lastbreak = 0 Then
                newline = inline
                is_done = True
            Else
                newline = VB.Left(inline, lastbreak)
                inline = Mid(inline, lastbreak + 1)
            End If
            If start_with_comment = True AndAlso VB.Left(newline, 2) <> quoted_str Then
                newline = quoted_str & newline
            End If
            outline = outline & newline & vbCrLf
        End While

        ' Removes the trailing CRLF added after the last piece.
        If VB.Right(outline, 2) = vbCrLf Then
            Return VB.Left(outline, Len(outline) - 2)
        Else
            Return outline
        End If

' On an error, the error is reported and the text built so far is returned.
L0:
        err_msg_simple("wrapline", Err, "")
        Return outline
    End Function
End Class
