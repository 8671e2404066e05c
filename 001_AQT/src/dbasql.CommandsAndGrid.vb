' Routes the SQL window's toolbar, menu and context-menu commands to their handlers, and
' implements the result grid's context-menu actions. item_clicked is the central dispatcher: cmsql
' and menedit pass the clicked item's Tag as a command key, edit_item_clicked gets the first
' chance at it, and the remaining keys call the matching menu Click handlers directly. The grid
' handlers share the form-level current_xg and current_grdSel, so they act on whichever grid and
' selection are current when the menu is used. CopyCellValuesToSQL and CopyColNamesToSQL turn the
' current selection into text and insert it into ec; show_where_dialog exchanges data with
' dbawhere through shared fields set before and read after ShowDialog.
Option Strict Off
Option Explicit On

Imports Syncfusion.Windows.Forms.Edit
Imports Xceed.Grid
Imports System.ComponentModel
Imports Xceed.Grid.Collections
Imports Xceed.Chart.Standard
Imports System.Runtime.InteropServices

Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs the command named by itemkey, usually by calling a menu Click handler with that menu
    ''' item as sender, so toolbar and menu share one code path. itemtag carries extra data for the
    ''' "pause" and prefixed "table" keys. Any runtime error jumps to err_handler, which reports it
    ''' together with the key.
    ''' </summary>
    Private Sub item_clicked(ByVal itemkey As String, Optional ByVal itemtag As String = "")
        On Error GoTo err_handler

        Dim newtabnum As Short
        Dim sp As ToolStripSplitButton

        ' A menu item with no Tag gives Nothing through CStr, so such clicks do nothing.
        If itemkey Is Nothing Then Exit Sub

        ' When data isn't shown, focus is forced to ec, so copy is not handled here and falls
        ' through to edit_item_clicked. Only a focused grid copies its selection here and stops.
        If itemkey.ToLower = "copy" Then
            If Not showdata Then object_with_focus = ec
            If TypeOf object_with_focus Is GridControl Then
                do_copy_new_xg(current_xg, statsql, dbamdi, False, current_grdSel, False, False, False, False)
                Exit Sub
            End If
        End If

        ' This check is case-sensitive, unlike the lowercased Select below. When check_file_save
        ' returns True, the clear never runs.
        If itemkey = "cancel" Then
            If check_file_save() Then Exit Sub
        End If

        ' Every key reaches edit_item_clicked first. True means it was handled there, so undo/redo
        ' state is refreshed and the Select is skipped.
        If edit_item_clicked(db, ec, itemkey, statsql, comabort, abortbutton, Me) Then
            set_undoredo()
            Exit Sub
        End If

        Select Case itemkey.ToLower
            Case "viewg"
                Call mendata_Click(mendata, New System.EventArgs())

            Case "viewl"
                ' Cycles listboxpos to the next of 0, 1, 2. Example: 2 becomes 3, wraps to 0, and
                ' becomes 1 when showdata is set, because index 0 is skipped while data is shown.
                newtabnum = listboxpos + 1
                If newtabnum >= 3 Then newtabnum = 0
                If showdata And newtabnum = 0 Then newtabnum = 1
                Call menlistbox_Click(menlistbox(newtabnum), New System.EventArgs())

            Case "help"
                Call menhelp_Click(menhelp, New System.EventArgs())

            Case "conn"
                Call menconn_Click(menconn, New System.EventArgs())

            Case "reconn"
                Call menreconnect_Click(menreconnect, New System.EventArgs())

            Case "cancel"
                Call menclear_Click(menclear, New System.EventArgs())

            Case "table"
                ' For the "table", "open" and "anal" split buttons, the action runs only when
                ' ButtonPressed is set, not when only the arrow was used. "anal" opens its
                ' drop-down instead.
                sp = CType(ts.Items(itemkey), ToolStripSplitButton)
                If sp.ButtonPressed Then
                    Call mennewtab_Click(mennewtab, New System.EventArgs())
                End If

            Case "cut"
                Call mencut_Click(mencut, New System.EventArgs())

            Case "paste"
                Call menpastepos_Click(menpastepos, New System.EventArgs())

            Case "save"
                Call mensave_Click(mensave, New System.EventArgs())

            Case "saveas"
                Call mensaveas_Click(mensaveas, New System.EventArgs())

            Case "open"
                sp = CType(ts.Items(itemkey), ToolStripSplitButton)
                If sp.ButtonPressed Then
                    Call menget_Click(menget, New System.EventArgs())
                End If

            Case "history"
                Call menhist_Click(menhist, New System.EventArgs())

            Case "run"
                RunSQL()

            Case "reset"
                reset_sql()

            Case "sql"
                Call menanother_Click(menanother, New System.EventArgs())

            Case "sum"
                Call menrows_Click(menrows, New System.EventArgs())

            Case "distinct"
                Call mendistinct_Click(mendistinct, New System.EventArgs())

            Case "analcol"
                Call menanal_Click(menanal, New System.EventArgs())

            Case "dupcol"
                Call mendup_Click(mendup, New System.EventArgs())

            Case "export"
                Call menfile_Click(menfile, New System.EventArgs())

            Case "query"
                Call mengui_Click(mengui, New System.EventArgs())

            Case "search"
                filter_table()

            Case "rownum"
                Call menline_Click(menline, New System.EventArgs())

            Case "anal"
                sp = CType(ts.Items(itemkey), ToolStripSplitButton)
                If sp.ButtonPressed Then sp.ShowDropDown()

            Case "book"
                Call menbook_Click(menbook, New System.EventArgs())

            Case "db2"
                Call mendb2_Click(mendb2, New System.EventArgs())

            Case "selcurrent"
                Call menrunc_Click(menrunc, New System.EventArgs())

            Case "abort"
                ' The abort button's Tag, as a string, names the query to abort. pause and
                ' sysadmin.abortddl are then set.
                Database.AbortQuery(db, CStr(abortbutton.Tag))
                pause = True
                sysadmin.abortddl = True

            Case "pasteall"
                Call menpasteall_Click(menpasteall, New System.EventArgs())

            Case "changefont"
                Call mencf_Click(mencf, New System.EventArgs())

            Case "convertlf"
                Call mencr_Click(mencr, New System.EventArgs())

            Case "dbslist"
                ' The dbslist item's current Text is the database name that is looked up.
                Dim selected_db As AQTDatabase = Databases.GetDBWithName(ts.Items("dbslist").Text)
                set_database(selected_db)

            Case "chart"
                chart_sql()

            Case "summary"
                SummarizeData()

            Case "pause"
                Database.PauseQuery(itemtag)

            Case "rewrite"
                edit_format(db, ec, True)
                ' After reformatting, table and column highlighting is redone only when the option
                ' is on for db.
                If opt.SQL_HighlightTableCols(db) Then
                    HighlightTableCols(True)
                End If

            ' Exact "open" and "table" matched earlier, so only longer keys reach these prefix
            ' tests, which use the key's original case. Val reads the number after "open": "open3"
            ' gives 3, and a non-numeric suffix gives 0. "table…" keys use itemtag, not the
            ' suffix. An empty key is ignored, and other unknown keys are reported only when philc
            ' is set.
            Case Else
                If Mid(itemkey, 1, 4) = "open" Then
                    ShowRecentQuery(CInt(Val(Mid(itemkey, 5))))
                ElseIf Mid(itemkey, 1, 5) = "table" Then
                    change_table(itemtag)
                ElseIf itemkey <> "" And philc Then
                    MsgBox("Unknown item: " & itemkey)
                End If

        End Select

        Exit Sub

err_handler:
        err_msg_simple("dbasql_new item_clicked", Err.Description, itemkey)
    End Sub
    ''' <summary>
    ''' Any exception from the customization dialog becomes a message box instead of propagating.
    ''' </summary>
    Private Sub CustomizeColorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencust.Click
        Try
            ec.ShowFormatsCustomizationDialog()
        Catch ex As Exception
            MsgBox("Unable to start the configurator. " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Context-menu items carry their command key in Tag; itemtag stays "".
    ''' </summary>
    Private Sub cmsql_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsql.ItemClicked
        item_clicked(CStr(e.ClickedItem.Tag))
    End Sub
    Private Sub menw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menw.Click
        On Error GoTo err_handler

        ' Nothing happens unless check_database succeeds. The error handler includes
        ' QB.QTabs.Count as context.
        If Not check_database() Then Exit Sub

        show_where_dialog()

        Exit Sub

err_handler:
        err_msg_simple("menw_click", Err.Description, CStr(QB.QTabs.Count))
    End Sub
    ''' <summary>
    ''' parse_sql over every line of ec sets QB; Nothing means no query was found. Otherwise
    ''' dbawhere's fields are filled before ShowDialog, and the result comes back through
    ''' pass_where_return and pass_where_sql.
    ''' </summary>
    Private Sub show_where_dialog()
        Try
            parse_sql(ec.Lines.Length, "")
            If QB Is Nothing Then
                MsgBox("Cannot find a query in your SQL", MsgBoxStyle.Information)
            Else
                pass_where_action = "n"
                dbawhere.db = db
                ' Sorted columns are turned on only when cols_sorted is positive.
                dbawhere.optsql_sortcols = cols_sorted > 0
                dbawhere.fgui = Nothing
                dbawhere.fsql = Me
                dbawhere.groupquery = QB.GroupBy
                dbawhere.QB = QB
                dbawhere.QOpt = QB.Qopt
                dbawhere.ShowDialog()
                If pass_where_return Then
                    ' The undo group makes the whole inserted clause a single undo step at the
                    ' cursor position.
                    ec.UndoGroupOpen()
                    ec.InsertText(ec.CurrentLine, ec.CurrentColumn, pass_where_sql)
                    ec.UndoGroupClose()
                End If
            End If
        Catch ex As Exception
            err_msg_simple("show_where", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' The item whose text equals LSTMENU inserts the full list built by get_tlist. Any other
    ''' item's text is a template in which replace_colon substitutes the formatted name of the
    ''' column selected in lstcol. That name gets txttabid and a dot in front only when txttabid is
    ''' non-empty and chktabid is checked.
    ''' </summary>
    Private Sub cmlstcol_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmlstcol.ItemClicked
        If e.ClickedItem.Text = LSTMENU Then
            get_tlist(chktabid.Checked)
            addcolname_new(tlist)
        Else
            Dim newcol As String = format_col_name(db, lstcol.Text, False, False)
            If txttabid.Text <> "" And chktabid.CheckState = CheckState.Checked Then
                newcol = txttabid.Text & "." & newcol
            End If
            Dim s As String = replace_colon(e.ClickedItem.Text, newcol)
            addcolname_new(s)
        End If
    End Sub
    Private Sub cmtabs_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmtabs.ItemClicked
        Dim selected_tab As QTab
        ' Items whose Tag isn't a QTab are ignored.
        If Not TypeOf e.ClickedItem.Tag Is QTab Then Exit Sub
        selected_tab = DirectCast(e.ClickedItem.Tag, QTab)
        If display_table_mode Then
            display_tab(selected_tab.TabName)
        Else
            ' Outside display_table_mode, lsttab and the current table change only if the table's
            ' columns load successfully; the table's Correl is passed along.
            If get_cols_for_table(selected_tab, False) Then
                lsttab.Text = selected_tab.TabName
                change_table(selected_tab, selected_tab.Correl)
            End If
        End If
    End Sub

    Private Sub menedkeywords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menedkeywords.Click
        edit_file(sql_keywords_file)
    End Sub

    Private Sub menreloadkey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menreloadkey.Click
        load_keywords()
    End Sub
    Private Sub menedit_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menedit.DropDownItemClicked
        item_clicked(CStr(e.ClickedItem.Tag))
    End Sub
    Private Sub statsql_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statsql.TextChanged
        ' The toolstrip is recoloured on every change. statsqlheight caches the last height, so
        ' form_resize runs only when the status box actually changed height.
        set_toolstrip_color(statsql)
        If statsqlheight <> statsql.Height Then
            statsqlheight = statsql.Height
            form_resize()
        End If
    End Sub
    Private Sub menconn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menconn.Click
        dbamdi.database_connect(Nothing, False, False)
    End Sub
    Private Sub menprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menprint.Click
        ec.PrintPreview()
    End Sub
    Public Sub apply_syntax_colors()
        init_ec_FontColours(ec, sql_fontname, sql_fontsize, sql_fontbold, db)
    End Sub
    ''' <summary>
    ''' Cancels the menu when no grid is current; the later steps are then skipped and unhide ends
    ''' up disabled.
    ''' </summary>
    Private Sub ConGrid_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ConGrid.Opening
        Try
            'get whether or not menu should open
            If current_xg Is Nothing Then
                e.Cancel = True
            End If

            If Not current_xg Is Nothing Then

                ' Every item is enabled only when the grid has data rows. The five items below are
                ' re-enabled regardless, so they stay usable on an empty grid.
                Dim enabled = current_xg.DataRows.Count > 0

                For Each mnu As ToolStripItem In ConGrid.Items
                    mnu.Enabled = enabled
                Next

                mennewrow.Enabled = True
                mencopygrid.Enabled = True
                menrevert.Enabled = True
                menrename.Enabled = True
                menref.Enabled = True

            End If

            'make sure options are turned on or off if they have been selected/deselected
            Dim enableunhide As Boolean = False

            If Not current_xg Is Nothing Then

                ' Check marks follow the grid's actual row selector and group-by box visibility.
                ' Unhide is enabled only when the grid's aqtsqlgridinfo Tag lists hidden columns.
                menrownum.Checked = current_xg.RowSelectorPane.Visible
                mengby.Checked = ModGrid.grid_get_groupby_box(current_xg).Visible
                Dim xginfo As aqtsqlgridinfo = CType(current_xg.Tag, aqtsqlgridinfo)
                If Not xginfo.hidden_cols Is Nothing Then
                    enableunhide = xginfo.hidden_cols.Count > 0
                End If

            End If

            menunhidecol.Enabled = enableunhide

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The database is looked up by the grid_dbname stored in the grid's Tag, so the row window
    ''' uses the grid's own database rather than this window's db. upmoden is the mode number 0 to 4
    ''' passed by the handlers below.
    ''' </summary>
    Private Sub open_dbarow(ByRef upmoden As Short)
        Dim xginfo As aqtsqlgridinfo
        xginfo = CType(current_xg.Tag, aqtsqlgridinfo)
        Dim thisdb As AQTDatabase = Databases.GetDBWithName(xginfo.grid_dbname)
        OpenDbarowWindow(upmoden, thisdb, current_xg, dbarow_Window_SQL, Me, "")
    End Sub

    ''' <summary>
    ''' These five handlers differ only in the mode number; mennewrow passes 4.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshowrow.Click
        open_dbarow(0)
    End Sub
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        open_dbarow(1)
    End Sub
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        open_dbarow(2)
    End Sub
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        open_dbarow(3)
    End Sub
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mennewrow.Click
        open_dbarow(4)
    End Sub
    Private Sub conXgAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conXglAll.Click
        ' SelectAll runs only when a selection object exists.
        If Not current_grdSel Is Nothing Then
            current_grdSel.SelectAll()
        End If
    End Sub

    Private Sub conXgCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conXgCol.Click
        If Not current_xg.CurrentColumn Is Nothing Then
            current_grdSel.SelectColumn(current_xg.CurrentColumn)
        End If
    End Sub
    Private Sub conXgRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conXgRow.Click
        If Not current_xg.CurrentRow Is Nothing Then
            ' CurrentRow is cast to DataRow before its row is selected.
            current_grdSel.SelectRow(CType(current_xg.CurrentRow, Xceed.Grid.DataRow))
        End If
    End Sub
    Private Sub conXgCell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conXgCell.Click
        do_copy_new_xg(current_xg, statsql, dbamdi, False, current_grdSel, False, False, False, False)
    End Sub
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click

        ' Shows the current cell's value, converted with CStr, in msg_box together with the grid.
        If Not current_xg.CurrentCell Is Nothing Then
            Dim mystring As String = CStr(current_xg.CurrentCell.Value)
            msg_box(mystring, Me, "", True, True, False, True, current_xg, False, Nothing, False, 0, False, False, "", False)
        End If

    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        ModGrid.Grid_Print(current_xg)
    End Sub
    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Returns early while colClick or GridLoading is set, so those moves leave the
            ' selection alone.
            If colClick = True Then Exit Sub

            Dim xg As Xceed.Grid.GridControl = CType(sender, Xceed.Grid.GridControl)
            If GridLoading Then Exit Sub

            If xg.CurrentCell Is Nothing Then Exit Sub

            If Not current_grdSel Is Nothing Then
                ' Moves made with Shift held call EndSelection; plain moves call StartSel.
                ' ShowSelectionInfo then reports the selection.
                If My.Computer.Keyboard.ShiftKeyDown Then
                    current_grdSel.EndSelection()
                Else
                    current_grdSel.StartSel()
                End If
            End If

            ShowSelectionInfo(xg, current_grdSel)

        Catch ex As Exception
            err_msg_simple("dbasql_new > xg_CurrentCellChanged: ", ex.Message, "")
        End Try
    End Sub
    Private Sub SumCellsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ModGrid.ColSumCells(current_xg, current_grdSel)
    End Sub
    Private Sub CopyCellValueToSQLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyCellValueToSQLToolStripMenuItem.Click
        CopyCellValuesToSQL()
    End Sub
    ''' <summary>
    ''' Walks the selected rectangle row by row in the grid's displayed sort order, mapping each
    ''' displayable column index to its column. A null cell becomes NULL; otherwise format_literal
    ''' uses the coltype from the column's aqtcolinfo Tag. Values are joined with commas, so two
    ''' rows by two columns give r1c1,r1c2,r2c1,r2c2, and the trailing comma is removed before
    ''' pasting.
    ''' </summary>
    Private Sub CopyCellValuesToSQL()

        Dim colcounter As Integer, colend As Long
        Dim cellvalue As String
        Dim coltype As Short
        Dim mycell As Cell

        Try

            If current_grdSel Is Nothing Then Exit Sub

            ' A negative start row means nothing is selected.
            If current_grdSel.GetStartRow < 0 Then
                MsgBox("Select some cells first", MsgBoxStyle.Information)
                Exit Sub
            End If

            Dim rowcounter As Short

            Dim colstart As Long = current_grdSel.GetStartCol
            colend = current_grdSel.GetEndCol

            Dim drows As ReadOnlyDataRowList = current_xg.GetSortedDataRows(True)

            Dim mystring As String = ""

            ' Row bounds are narrowed to Short, so a row index above 32767 raises an overflow,
            ' which the Catch reports.
            Dim rowstart As Short = CShort(current_grdSel.GetStartRow)
            Dim rowend As Short = CShort(current_grdSel.GetEndRow)

            For rowcounter = rowstart To rowend
                For colcounter = CInt(colstart) To CInt(colend)
                    coltype = CShort(Val(CType(current_xg.Columns.GetColumnAtDisplayableIndex(colcounter).Tag, aqtdbinterface.aqtcolinfo).coltype))
                    Dim row As Xceed.Grid.DataRow = drows.Item(CInt(rowcounter))

                    mycell = row.Cells.Item(current_xg.Columns.GetColumnAtDisplayableIndex(colcounter).Index)
                    If mycell.Value Is Nothing Then
                        cellvalue = "NULL"
                    Else
                        cellvalue = format_literal(db, mycell.GetDisplayText, coltype, 0, False, False, False)
                        ' When db.aqt_type is "O" and coltype is 11, the raw Value is formatted
                        ' through format_date_todate instead of the display-text literal.
                        If db.aqt_type = "O" And coltype = 11 Then
                            cellvalue = format_date_todate(db, mycell.Value, True)
                        End If
                    End If

                    mystring += cellvalue & ","
                Next

            Next

            do_paste_Net(remove_last_char(mystring, ","), True)
            ' lastinsert is cleared after the paste.
            lastinsert = ""

        Catch ex As Exception
            err_msg_simple("dbasql_new > CopyCellValuesToSQL: ", ex.Message, "")
        End Try
    End Sub
    Private Sub CopyColumnNameToSQLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyColumnNameToSQLToolStripMenuItem.Click
        CopyColNamesToSQL()
    End Sub
    ''' <summary>
    ''' Inserts column titles, not formatted column names. A single-column selection uses the
    ''' current column's title. A range joins titles in display order with ", ": columns 1 to 3
    ''' titled A, B, C give "A, B, C".
    ''' </summary>
    Private Sub CopyColNamesToSQL()

        Try

            Dim column As String

            If current_grdSel.GetStartCol < 0 Then Exit Sub

            If current_grdSel.GetStartCol = current_grdSel.GetEndCol Then
                column = current_xg.CurrentColumn.Title
            Else
                Dim colcounter As Short
                column = ""
                For colcounter = CShort(current_grdSel.GetStartCol) To CShort(current_grdSel.GetEndCol)
                    If column <> "" Then column &= ", "
                    column &= current_xg.Columns.Item(current_xg.Columns.GetColumnAtDisplayableIndex(CInt(colcounter)).Index).Title
                Next
            End If

            addcolname_new(column)

        Catch ex As Exception
            err_msg_simple("dbasql_new > CopyColNamesToSQL: ", ex.Message, "")
        End Try
    End Sub

End Class
