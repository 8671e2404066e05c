' Menu, toolbar and context-menu handlers of the data window. They run a pivot into a new result
' window, open the filter window seeded from the current cell, repeat searches, select, save and
' reload grid results, control transactions and send a cell value to an outside program. Most
' handlers read state the form shares (the xgData grid, the db connection and qinfo_Renamed) and
' hand the real work to helper routines. The send-to items are filled from the sendto table by
' build_sendto, and each item's Tag holds its table index, which s_Click reads back.
Imports System.Data.OleDb
Imports Syncfusion.XlsIO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class dbadata
	Inherits System.Windows.Forms.Form
	
	
    ''' <summary>
    ''' Shows the pivot dialog for this window's table, then builds a second dbadata window and
    ''' fills its grid from this grid through do_pivot_xg. Abort is enabled only while the pivot
    ''' runs.
    ''' </summary>
    Private Sub menpiv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpiv.Click
        Dim ncols, errinfo As Integer
        Dim desc As String
        Dim f2 As dbadata
        Dim sqlginfo As aqtsqlgridinfo
        Dim row As Xceed.Grid.DataRow
        Dim i As Integer
        Dim colinfo As aqtdbinterface.aqtcolinfo

        ' A pivot is refused while the grid has any grouping.
        If xgData.Groups.Count > 0 Then
            MsgBox("Cannot run the Pivot Private Function  when the grouping is used")
            Exit Sub
        End If


        dbapiv.Tname = qinfo_Renamed.tab1_quoted
        dbapiv.f = Me
        dbapiv.db = db
        dbapiv.ShowDialog()

        ' Nothing is created unless the dialog left do_pivot set, named a pivot column and chose
        ' at least one group column; any failed check ends the handler before a new window exists.
        If Not pivot_options.do_pivot Then
            Exit Sub
        End If
        If pivot_options.pivot_col = "" Then
            Exit Sub
        End If
        If pivot_options.group_cols_num = 0 Then
            Exit Sub
        End If

        ' The target window is prepared before it is shown: its lob files are cleaned, its lock
        ' comes from the options, its query name is cleared and its SQL editor link is dropped, so
        ' mensql there opens a fresh editor.
        f2 = dbamdi.getform(True, "Pivot Results", savesql, "Pivot", button_id)
        f2.cleanup_lobfiles()
        f2.dbadata_locked = opt.newdatawindow(db)

        f2.queryname = ""

        f2.dbadata_dbasql = Nothing
        f2.set_qinfo()

        ' The grid info is stored as the grid Tag before setvars runs, marking the pivot grid as
        ' having no lob files.
        sqlginfo = New aqtsqlgridinfo
        sqlginfo.grid_haslobfiles = False

        ' Example: pivot column REGION with analysis column SALES gives "Pivot of REGION. Analysis
        ' of SALES"; with no analysis column only "Pivot of REGION".
        desc = "Pivot of " & pivot_options.pivot_col
        If pivot_options.analysis_col <> "" Then
            desc = desc & ". Analysis of " & pivot_options.analysis_col
        End If
        f2.xgData.Tag = sqlginfo
        f2.setvars(Nothing, db, 0, desc, False, "", True, Nothing)
        f2.set_pivot()
        f2.Show()
        f2.Activate()
        f2.abortbutton.Enabled = True

        ' The abort flag is cleared first so that an abort from an earlier run does not stop this
        ' pivot at once.
        abort = False
        do_pivot_xg(db, xgData, f2.xgData, f2.ToolStripStatusLabel1, False, f2.querycols)

        If querycols Is Nothing Then
            ncols = 0
        End If

        For i = 0 To f2.xgData.Columns.Count - 1
            If TypeOf f2.xgData.Columns(i).Tag Is Xceed.Grid.Column Then
                colinfo = f2.xgData.Columns(i).Tag

            End If
        Next i
        ' Column setup, info and AfterLoad run only after do_pivot_xg has filled the grid.
        f2.setcols(Nothing)


        f2.set_info()
        f2.AfterLoad()

        ' The new window opens with totals shown, and both the toolbar button and the menu item
        ' are marked checked to match.
        butt_setchecked(f2.ts, "totals", True)
        f2.mentotals.Checked = True
        f2.abortbutton.Enabled = False
    End Sub
    ''' <summary>
    ''' The primary key dialog needs a live connection; without one only a message is shown.
    ''' </summary>
    Private Sub menpk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpk.Click
        If db Is Nothing Then
            MsgBox("Function not available.There is no connection to the database")
        Else
            dbapkuser.db = db
            dbapkuser.ShowDialog()
        End If


    End Sub
    Private Sub menprint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprint.Click
        Grid_Print(xgData)
    End Sub

    ''' <summary>
    ''' Button states are refreshed after the query closes so they reflect the closed state.
    ''' </summary>
    Private Sub menqclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menqclose.Click
        close_query()

        set_buttons()
    End Sub
    ''' <summary>
    ''' Opens the filter window for this grid. When the current cell is a data cell, its value is
    ''' used as the starting condition. Any error jumps to cont and is reported.
    ''' </summary>
    Private Sub menquery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menquery.Click
        Dim f As Integer = 0
        Dim p As Integer = 0
        Dim filter_list As String = ""
        Dim cd As String = ""
        Dim datetimelist As String = ""
        Dim ecol As Xceed.Grid.Column
        Dim r As Xceed.Grid.DataRow
        On Error GoTo cont

        If Not check_dbs_active() Then Exit Sub

        ' The SQL is split only once. osqlfilter keeps sql_where from the position findnb returns
        ' onward, or stays empty when there is no where clause.
        If Not sql_done_split Then splitup_sql()
        If Len(sql_where) > 0 Then
            osqlfilter = Mid(sql_where, findnb(sql_where, 6, 1, False))
        Else
            osqlfilter = ""
        End If

        ' The row index and column are taken only when the current row is a data row; otherwise r
        ' stays Nothing, which skips seeding a condition below.
        If Not xgData.CurrentRow Is Nothing And TypeOf xgData.CurrentRow Is Xceed.Grid.DataRow Then 'but only if we have data in the grid
            rowno = xgData.DataRows.IndexOf(CType(xgData.CurrentRow, Xceed.Grid.DataRow))
            ecol = xgData.CurrentColumn
            r = xgData.CurrentRow
        Else
            rowno = 0
            r = Nothing
        End If
        If Not xgData.CurrentColumn Is Nothing Then
            datacolno = xgData.CurrentColumn.DisplayableIndex
        Else
            datacolno = 0
        End If


        frmquery.ckbCloseWindow.Enabled = True

        showing_filter_window = True


        frmquery.db = db
        frmquery.detach_window()

        frmquery.Tname = qinfo_Renamed.tab1_quoted
        ' frmquery.rowno receives the current column's displayable index, not a row number.
        frmquery.rowno = datacolno
        frmquery.comefrom = ""
        frmquery.f = Me

        frmquery.setvars()

        Dim p2 As String
        Dim cinfo As aqtdbinterface.aqtcolinfo
        Dim bb As String
        p2 = ""

        ' The cell text is trimmed, passed through do_disp_nondisp with the column's type and
        ' precision, then formatted as a literal for this database before it becomes the condition
        ' for that column.
        If Not r Is Nothing Then
            If TypeOf ecol.Tag Is aqtdbinterface.aqtcolinfo Then
                cinfo = CType(ecol.Tag, aqtdbinterface.aqtcolinfo)
                f = cinfo.coltype
                p = cinfo.colprec
                If TypeOf xgData.CurrentRow Is Xceed.Grid.DataRow Then
                    p2 = RTrim(CStr(xgData.CurrentCell.Value))
                    p2 = do_disp_nondisp(p2, f, p, db)
                    p2 = format_literal(db, p2, f, 0, False, False, False)
                    frmquery.set_condition(cinfo.colname, p2)
                End If
            End If
        End If



        frmquery.Show()

        frmquery.xg.CurrentCell = frmquery.xg.DataRows(0).Cells(3) 'this will change so it puts us in the where cell, which we assume to be 3
        Exit Sub
cont:

        err_msg_simple("data_filt", Err.Description, "")

    End Sub
    ''' <summary>
    ''' Both refresh items call refresh_data the same way except for its first argument, 0 here and
    ''' 1 below.
    ''' </summary>
    Private Sub menref0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menref0.Click
        refresh_data(0, False, True)
    End Sub
    Private Sub menref1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menref1.Click
        refresh_data(1, False, True)
    End Sub
    ''' <summary>
    ''' Repeats the last search from the cell after the current one, counting in the grid's sorted
    ''' row order.
    ''' </summary>
    Private Sub menrefindtext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrefindtext.Click
        Dim rowindex As Integer
        Dim colindex As Short
        Dim rowsars As Xceed.Utils.Collections.SortedList
        ' Does nothing when the grid is empty, has no current data row or there is no saved search
        ' text.
        If xgData.Columns.Count = 0 Or xgData.DataRows.Count = 0 Or Not TypeOf xgData.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
        If Len(datasearch_string) = 0 Then
            Exit Sub
        End If

        rowsars = xgData.GetSortedDataRows(True)
        rowindex = rowsars.IndexOf(xgData.CurrentRow)

        colindex = CShort(xgData.CurrentColumn.DisplayableIndex)
        ' If the current row is not in the sorted list, the search restarts at row 0, column 0;
        ' from row 4, column 2 it starts at row 4, column 3.
        If rowindex < 0 Or colindex < 0 Then
            rowindex = 0
            colindex = 0
        End If

        ' The current cell's back colour is reset so the highlight from the previous find is
        ' cleared before findit marks the next match.
        xgData.CurrentCell.ResetBackColor()
        findit(rowindex, colindex + 1, False, False)

        xgData.CurrentRow.BringIntoView()
    End Sub

    ''' <summary>
    ''' Removes every row whose Tag is "*", meaning a pending new row, then clears the
    ''' pending-changes flag.
    ''' </summary>
    Private Sub menrempend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrempend.Click
        Dim i, j As Short

        ' The loop runs from the last row down so that removing a row does not shift rows still to
        ' be visited.
        i = CShort(xgData.DataRows.Count - 1)
        Do While i >= 0
            'we test for ucase so we don;t remove checked/highlighted rows
            If get_obj_value(xgData.DataRows(i).Tag) = "*" Then
                xgData.DataRows.Remove(xgData.DataRows(i))
            End If
            i = i - 1
        Loop


        has_pending_changes = False

        set_buttons()

    End Sub
    ''' <summary>
    ''' Second menu entry for the same action.
    ''' </summary>
    Private Sub menrempend2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrempend2.Click
        Call menrempend_Click(menrempend, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Loads a saved .grd result into this grid, offering aqt.grd in the query directory as the
    ''' default name.
    ''' </summary>
    Private Sub menretrieve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menretrieve.Click
        ' Any error ends the handler with a message.
        On Error GoTo cont
        Dim ofilename, filetype, dir_Renamed As String
        Dim f As Font


        ofilename = opt.querydir.value & "\aqt.grd"
        filetype = "AQT Results (*.grd)|*.grd|All Files (*.*)|*.*"

        ofilename = get_open_file_name(ofilename, filetype, 1, "Open Saved Result", Nothing, "")
        If ofilename = "" Then Exit Sub


        ' The current font is kept and applied again after grid_read, so loading a file does not
        ' change the window's font.
        f = xgData.Font

        grid_read(Me, ofilename)
        set_font_xg(xgData, f)

        Call set_info()

        ' With a connection, the SQL restored into qinfo_Renamed is split again so the query info
        ' matches the loaded result.
        If Not db Is Nothing Then Call splitsql_queryinfo(db, qinfo_Renamed.sql, qinfo_Renamed, False, False)

        Exit Sub
cont:
        err_msg_simple("menretrieve", Err.Description, "")
    End Sub
    ''' <summary>
    ''' grid_varh is passed before it is inverted, so each click switches between the two row-height
    ''' modes, bounded by the minimum and maximum heights set for this database.
    ''' </summary>
    Private Sub menrh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrh.Click

        Cursor.Current = Cursors.WaitCursor

        grid_set_rowheights_xg(xgData, grid_varh, opt.minheight(db), opt.maxheight(db))


        Cursor.Current = Cursors.Default
        grid_varh = Not grid_varh

        set_checked()
    End Sub

    ''' <summary>
    ''' Toggles the row-number pane; set_checked brings the menu tick in line with it.
    ''' </summary>
    Private Sub menrownumbers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrownumbers.Click
        xgData.RowSelectorPane.Visible = Not xgData.RowSelectorPane.Visible
        set_checked()
    End Sub
    ''' <summary>
    ''' Saves the grid to a file chosen by the user. The default name carries a date and time stamp,
    ''' for example aqt-yymmdd-hhnnss.grd in the query directory.
    ''' </summary>
    Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
        ' Any error ends the handler with a message.
        On Error GoTo cont
        Dim desc As String
        Dim layoutfile As String

        desc = get_save_file_name(opt.querydir.value & "\aqt" & VB6.Format(Today, "-yymmdd") & VB6.Format(TimeOfDay, "-hhnnss") & ".grd", "All Files (*.*)|*.*|AQT Results (*.grd)|*.grd", 2, "", "", True)

        If desc <> "" Then
            ' The layout file is named from the chosen file plus "_layout.txt" and written first,
            ' because grid_write is given its name.
            layoutfile = file_name(desc) & "_layout.txt"
            save_layout(layoutfile)

            ' A history entry records the saved file only when this query came from a history
            ' entry.
            If sqlsave_entry <> "" Then
                Call history_write_savedas(sqlsave_entry, desc)
            End If
            grid_write(db, qinfo_Renamed.tab1_quoted, xgData, desc, layoutfile)
        End If

        Exit Sub
cont:
        err_msg_simple("mensave", Err.Description, "")
    End Sub
    ''' <summary>
    ''' The select handlers act on the related grid when it has focus and on the main grid
    ''' otherwise, each with its own selection state.
    ''' </summary>
    Private Sub menselall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselall.Click
        If XgRel.Focused Then
            SelectAll(xgRel, gridselRel)
        Else
            SelectAll(XgData, gridsel)
        End If

    End Sub
    Private Sub menselc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselc.Click
        If XgRel.Focused Then
            SelectCol(xgRel, gridselRel)
        Else
            SelectCol(XgData, gridsel)
        End If

    End Sub
    Private Sub menselcol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselcol.Click
        SelectCol(xgData, gridsel)

    End Sub
    Private Sub menselr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselr.Click
        If XgRel.Focused Then
            SelectRow(xgRel, gridselRel)
        Else
            SelectRow(XgData, gridsel)
        End If

    End Sub

    Private Sub _mensel_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _mensel_0.Click
        SelectAll(XgData, gridsel)
    End Sub

    Private Sub _mensel_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _mensel_1.Click
        SelectCol(XgData, gridsel)
    End Sub

    Private Sub _mensel_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _mensel_2.Click
        SelectRow(XgData, gridsel)
    End Sub

    ''' <summary>
    ''' Context-menu handlers for the related grid always act on that grid, whatever has focus.
    ''' </summary>
    Private Sub conXgRelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conXgRelAll.Click
        SelectAll(XgRel, gridselRel)
    End Sub

    Private Sub conXgRelCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conXgRelCol.Click
        SelectCol(XgRel, gridselRel)
    End Sub

    Private Sub conXgRelRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conXgRelRow.Click
        SelectRow(XgRel, gridselRel)
    End Sub

    ''' <summary>
    ''' Copies from the related grid using its own selection state.
    ''' </summary>
    Private Sub conXgRelCell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conXgRelCell.Click
        do_copy_new_xg(xgRel, ToolStripStatusLabel1, dbamdi, False, gridselRel, False, False, False, False)
    End Sub

    Private Sub menselrow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselrow.Click
        SelectRow(XgData, gridsel)
    End Sub
    ''' <summary>
    ''' Shows every row again and resets every cell's back colour, undoing find highlights and
    ''' hidden rows, then clears the filter flag and the status text.
    ''' </summary>
    Private Sub menshowall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim row As Xceed.Grid.DataRow
        Dim cell As Xceed.Grid.Cell

        For Each row In xgData.DataRows
            For Each cell In row.Cells
                cell.ResetBackColor()
            Next
            row.Visible = True
        Next

        hasfilter = False
        ToolStripStatusLabel1.Text = ""
        ' Errors are ignored only from here on, so a failure while resetting the find buttons
        ' cannot stop the handler.
        On Error Resume Next
        set_find_buttons()


    End Sub
	''' <summary>
	''' Opens the SQL editor linked to this window, reusing it unless it was never made or has been
	''' disposed. The editor is linked back to this window before being loaded with this window's
	''' query, table, name and time.
	''' </summary>
	Private Sub mensql_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensql.Click
        On Error GoTo cont
        Dim f As dbasql

        If dbadata_dbasql Is Nothing Then
            f = dbamdi.getsqlform(False, True)
            dbadata_dbasql = f
        Else
            If dbadata_dbasql.IsDisposed Then dbadata_dbasql = dbamdi.getsqlform(False, True)
            f = dbadata_dbasql
        End If

        f.dbasql_dbadata = Me

        ' When check_file_save returns True the editor is left as it is and not reloaded.
        If f.check_file_save() Then
            Exit Sub
        End If

        f.setvars(qinfo_Renamed.sql, db, qinfo_Renamed.tab1_quoted, "", "", queryname, querytime, False, True, True, 0, False, True)

        f.ed_goto_end()

        f.Show()
        f.Activate()
        Exit Sub
cont:

        err_msg_simple("mensql", Err.Description, "")
    End Sub


    ''' <summary>
    ''' Handles both toolbar menu items; the toolbar is rebuilt only when the customise dialog
    ''' returns True.
    ''' </summary>
    Private Sub mentbcust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentb.Click, mentbcust.Click
        If show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) Then Call show_toolbar()
    End Sub

    Private Sub mentiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        dbawin.f = Me
        dbawin.Mode = "tile"
        dbawin.ShowDialog()

    End Sub
    Private Sub mentot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentot.Click
        MsgBox("show totals")

    End Sub
    ''' <summary>
    ''' Passes the opposite of the current tick, so each click switches totals on or off.
    ''' </summary>
    Private Sub mentotals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentotals.Click
        show_totals(Not mentotals.Checked, True)
    End Sub
    ''' <summary>
    ''' db_trans returns error text, which is empty on success; on failure errmsg is shown and the
    ''' mode is left as it was.
    ''' </summary>
    Private Sub mentrans_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentrans.Click
        On Error GoTo cont

        If Len(db_trans(db, True, True)) > 0 Then
            MsgBox(errmsg)
            Exit Sub
        End If

        setmode()

        MsgBox("System put into Transaction mode." & Chr(13) & "Changes will not be committed until Commit or Rollback is selected.")
        Exit Sub
cont:
        err_msg_simple("BeginTran", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Commits the open transaction. With the autocommit option on, db_trans is then called with
    ''' False; a failure there returns before setmode refreshes the mode display.
    ''' </summary>
    Private Sub mentransc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentransc.Click
        If Not check_dbs_active() Then
            Exit Sub
        End If

        If Len(db_commit(db, True, True)) > 0 Then
            MsgBox(errmsg)
        Else
            If opt.autocommit(db) Then
                If Len(db_trans(db, False, True)) > 0 Then
                    MsgBox(errmsg)
                    Exit Sub
                End If
            End If
            setmode()
        End If

    End Sub
	''' <summary>
	''' Rolls back like the commit handler. When this window edits rows and some were updated, it
	''' warns that the grid still shows the edited values until refreshed.
	''' </summary>
	Private Sub mentransr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentransr.Click
        If Not check_dbs_active() Then
            Exit Sub
        End If

        If Len(db_rollback(db, True, True)) > 0 Then
            MsgBox(errmsg)
        Else
            If opt.autocommit(db) Then
                If Len(db_trans(db, False, True)) > 0 Then
                    MsgBox(errmsg)
                    Exit Sub
                End If
            End If
            If upd_mode And db.dbobj.NumRowsUpdated > 0 Then
                MsgBox("Note: you will need to Refresh the data (F5) to restore the data in the grid")
            End If

            setmode()
        End If
    End Sub
	
	Private Sub menudr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menudr.Click
        show_udr(qinfo_Renamed.tab1)
    End Sub
	
    ''' <summary>
    ''' Unfixes all columns so every column scrolls.
    ''' </summary>
    Private Sub menufc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menufc.Click
        Dim col As Xceed.Grid.Column
        For Each col In xgData.Columns
            col.Fixed = False
        Next
    End Sub
	''' <summary>
	''' The send-to items are rebuilt after the dialog so they reflect any edits made there.
	''' </summary>
	Private Sub menvaddat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menvaddat.Click
        dbasendto.ShowDialog()
        build_sendto()
	End Sub
	
	
	''' <summary>
	''' Shows the current cell's full value in a detail box tied to this grid.
	''' </summary>
	Private Sub menval_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menval.Click
        Dim a As String
        a = CStr(xgData.CurrentCell.Value)
        msg_box(a, Me, "Detail of Data Value", True, True, False, True, xgData, False, Nothing, False, 0, False, False, "", False)
    End Sub
    Private Sub menwin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menwin.Click
        ' The menu item's index is cast straight to MdiLayout, so the item order must match that
        ' enum's values.
        Dim Index As Short = Me.menwin.GetIndex(eventSender)
        dbamdi.LayoutMdi(CType(Index, System.Windows.Forms.MdiLayout))
    End Sub
	
    Private Sub picdiv_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
    End Sub
	
    ''' <summary>
    ''' Sends the current cell's value to a program. The item's Tag gives the sendto index; a Tag of
    ''' 0 does nothing, and any error is reported through the Catch.
    ''' </summary>
    Private Sub s_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles s.Click
        Dim Index As Short = s.GetIndex(eventSender)
        Dim val1 As Short
        Dim cell As Xceed.Grid.Cell
        Dim outstr, aqtfile, outfile As String
        Dim val2 As Short

        Try
            val1 = CShort(s(Index).Tag)
            If val1 = 0 Then Exit Sub

            cell = xgData.CurrentCell

            If cell Is Nothing Then Exit Sub


            ' An entry with no file type uses txt, so the value goes to wintempdir plus "aqt.txt".
            If sendto(val1).fType = "" Then sendto(val1).fType = "txt"


            ' A null cell sends the grid's null text instead of an empty value.
            If IsNothing(cell.Value) Then
                outstr = cell.NullText
            Else
                outstr = cell.Value.ToString()
            End If

            ' When get_aqtfile returns an existing file for the value, that file is copied with
            ' the entry's extension; otherwise the value is written to a temp file, and a result
            ' of 2 from save_to_file means the write failed.
            aqtfile = get_aqtfile(outstr)
            If aqtfile <> "" Then
                'sendto the already existing aqt file unchanged 
                outfile = copy_file_with_ext(aqtfile, sendto(val1).fType)
            Else
                outfile = wintempdir & "aqt." & sendto(val1).fType

                val2 = save_to_file(outfile, outstr, False, False, False)
                If val2 = 2 Then
                    MsgBox("Saved failed")
                    Exit Sub
                End If
            End If

            Dim prog As String = sendto(val1).prog
            ' With no program set, the file is opened with the program Windows associates with its
            ' extension. Otherwise the program is run with the path in quotes so that spaces in it
            ' survive.
            If prog = "" Then
                ShellExecute(Handle.ToInt32, "open", outfile, 1, Nothing, 1)
            Else
                If fileexists(prog, True) Then
                    Shell(prog & " " & Chr(34) & outfile & Chr(34), AppWinStyle.NormalFocus)
                Else
                    MsgBox("File viewer program " & Chr(34) & prog & Chr(34) & " does not exist")
                End If
            End If

        Catch ex As Exception
            err_msg_simple("dbadata.s_click", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills send-to items 1 to 10 from the sendto table. Entries with no description are hidden,
    ''' and each shown item's Tag holds its index as text for s_Click.
    ''' </summary>
    Public Sub build_sendto()
        Dim i As Short

        For i = 1 To 10
            If Len(sendto(i).descr) > 0 Then
                s(i).Text = sendto(i).descr
                s(i).Tag = CStr(Val(CStr(i)))
                s(i).Visible = True
                s(i).Checked = sendto(i).default_Renamed
            Else
                s(i).Visible = False
            End If
        Next i
    End Sub
    Private Sub sgrel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Outside update mode, or on a pending new row tagged "*", nothing changes; otherwise it
    ''' clears the status text and enables copy. Errors are reported under after_edit.
    ''' </summary>
    Private Sub unused_AfterCellEdit()

        On Error GoTo cont

        If Not upd_mode Then Exit Sub

        If get_obj_value(xgData.CurrentRow.Tag) = "*" Then Exit Sub
        If is_modified_row() Then
        Else
        End If
        ToolStripStatusLabel1.Text = ""
        mencopy.Enabled = True
        Exit Sub
cont:

        err_msg_simple("after_edit", Err.Description, "")
    End Sub
End Class
