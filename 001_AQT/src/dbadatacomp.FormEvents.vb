' Event handlers for a form that compares data between two database tables or queries and shows
' both sides in two result grids, xg0 and xg1. On load the form builds its grids, points both
' sides at db1 and clears saved options when the starting table differs. The Compare button
' disables controls, runs compare_data, then restores the form on success and after an error.
' Scroll handlers keep the two result grids aligned by row and, with an offset of one column, by
' column. Several flags are shared: running_compare blocks closing, disable_scroll stops
' re-entrant column syncing, and gen_sql_flag picks which database a generated script targets.
Imports Xceed.Grid
Partial Friend Class dbadatacomp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the designer grids into the xgCols and xg arrays so other code can address them by
    ''' index. It then applies the shared setup, fonts, column layout, selection handling and header
    ''' rows. Any error jumps to err_handler, which reports it and skips the rest of the setup.
    ''' </summary>
    Private Sub setup_grids()
        On Error GoTo err_handler

        xgCols(0) = xgcols0
        xgCols(1) = xgcols1

        ModGrid.grid_setup_xg(xgCols(0), True, True, "simple")
        ModGrid.grid_setup_xg(xgCols(1), True, True, "simple")
        Dim i As Short

        For i = 0 To 1
            xgCols(i).SingleClickEdit = True
        Next

        xg(0) = xg0
        xg(1) = xg1

        ModGrid.grid_setup_xg(xg(0), True, True, "simple")
        ModGrid.grid_setup_xg(xg(1), True, True, "simple")
        ' Gives the rows drt3 and drt4 a minimum height of 20.
        DirectCast(drt3, Xceed.Grid.Row).MinHeight = 20
        DirectCast(drt4, Row).MinHeight = 20

        ModGrid.set_font_xg(xg(0), opt.dbadata_fontname.value, opt.dbadata_fontsize.value, True, False, opt.dbadata_fontscript.value)
        ModGrid.set_font_xg(xg(1), opt.dbadata_fontname.value, opt.dbadata_fontsize.value, True, False, opt.dbadata_fontscript.value)

        ' Columns and rows are cleared first so that grid_setcols_xg defines the layout from an
        ' empty grid.
        xgCols(0).Columns.Clear()
        xgCols(1).Columns.Clear()
        xgCols(0).DataRows.Clear()
        xgCols(1).DataRows.Clear()

        ' Both column grids get the same four columns (Key, Compare?, Column, Type) with widths
        ' 60,100,180,120. The only difference is the sixth argument, "t,t,t,t" here and "t,f,t,t"
        ' for xgCols(1), which differs for the Compare? column.
        ModGrid.grid_setcols_xg(xgCols(0), "Key,Compare?,Column,Type", "60,100,180,120", False, "b,b,s,s", "t,t,t,t", "f,f,t,t", True, "", False, "")
        ModGrid.grid_setcols_xg(xgCols(1), "Key,Compare?,Column,Type", "60,100,180,120", False, "b,b,s,s", "t,f,t,t", "f,f,t,t", True, "", False, "")

        ModGrid.set_font_xg(xgCols(0), opt.dbadata_fontname.value, opt.dbadata_fontsize.value, True, False, opt.dbadata_fontscript.value)
        ModGrid.set_font_xg(xgCols(1), opt.dbadata_fontname.value, opt.dbadata_fontsize.value, True, False, opt.dbadata_fontscript.value)

        ' Each of the four grids gets its own GridSelection. mencopy_Click later passes
        ' gridsel_xg0 or gridsel_xg1 to do_copy_new_xg.
        gridsel_xgcols0 = New GridSelection(False)
        gridsel_xgcols0.SetGrid(xgCols(0))
        gridsel_xgcols0.StartSel()

        gridsel_xgcols1 = New GridSelection(False)
        gridsel_xgcols1.SetGrid(xgCols(1))
        gridsel_xgcols1.StartSel()

        gridsel_xg0 = New GridSelection(False)
        gridsel_xg0.SetGrid(xg0)
        gridsel_xg0.StartSel()

        gridsel_xg1 = New GridSelection(False)
        gridsel_xg1.SetGrid(xg1)
        gridsel_xg1.StartSel()

        DirectCast(xgCols(0).RowSelectorPane, Xceed.Grid.GridElement).Visible = True
        DirectCast(xgCols(1).RowSelectorPane, Xceed.Grid.GridElement).Visible = True

        ' Inserts one TextRow as the first fixed header row of each grid, with the system Control
        ' background colour and HorizontalAlignment 0.
        Dim drcol0 As Xceed.Grid.TextRow
        Dim drcol1 As Xceed.Grid.TextRow
        Dim drdata0 As Xceed.Grid.TextRow
        Dim drdata1 As Xceed.Grid.TextRow
        drcol0 = New Xceed.Grid.TextRow
        drcol1 = New Xceed.Grid.TextRow
        drdata0 = New Xceed.Grid.TextRow
        drdata1 = New Xceed.Grid.TextRow
        DirectCast(drcol0, Xceed.Grid.GridElement).BackColor = Color.FromKnownColor(KnownColor.Control)
        DirectCast(drcol1, Xceed.Grid.GridElement).BackColor = Color.FromKnownColor(KnownColor.Control)
        DirectCast(drdata0, Xceed.Grid.GridElement).BackColor = Color.FromKnownColor(KnownColor.Control)
        DirectCast(drdata1, Xceed.Grid.GridElement).BackColor = Color.FromKnownColor(KnownColor.Control)
        DirectCast(drcol0, Xceed.Grid.GridElement).HorizontalAlignment = 0
        DirectCast(drcol1, Xceed.Grid.GridElement).HorizontalAlignment = 0
        DirectCast(drdata0, Xceed.Grid.GridElement).HorizontalAlignment = 0
        DirectCast(drdata1, Xceed.Grid.GridElement).HorizontalAlignment = 0
        xgCols(0).FixedHeaderRows.Insert(0, drcol0)
        xgCols(1).FixedHeaderRows.Insert(0, drcol1)
        xg(0).FixedHeaderRows.Insert(0, drdata0)
        xg(1).FixedHeaderRows.Insert(0, drdata1)
        ' The bitmaps are built only once, while bmcan is still Nothing, so reopening the grids
        ' reuses them. Each Tag holds a text label: cancel is "Difference", Ok is "OK", tab1 is
        ' "Not in Tab2" and tab2 is "Not in Tab1".
        If bmcan Is Nothing Then
            bmcan = New Bitmap(dbamdi.imglAQT.Images("cancel"))
            bmcan.Tag = "Difference"
            bmok = New Bitmap(dbamdi.imglAQT.Images("Ok"))
            bmok.Tag = "OK"
            bmtab1 = New Bitmap(dbamdi.imagetab.Images("tab1"))
            bmtab1.Tag = "Not in Tab2"
            bmtab2 = New Bitmap(dbamdi.imagetab.Images("tab2"))
            bmtab2.Tag = "Not in Tab1"
        End If

        Exit Sub
err_handler:
        err_msg_simple("setup_grids", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Shows both sides of the current cell in the dbadatacompval dialog. It needs a data row and a
    ''' current column. A column with no Tag is reported as not compared. The column Tag and the row
    ''' index go to get_grid_vals, which fills val0 and val1 by reference.
    ''' </summary>
    Private Sub viewdata(ByVal xg As Xceed.Grid.GridControl)
        Try
            If TypeOf (xg.CurrentRow) Is Xceed.Grid.DataRow = False Then Exit Sub

            Dim val0 As String = ""
            Dim val1 As String = ""
            If xg.CurrentColumn Is Nothing Then Exit Sub
            If xg.CurrentColumn.Tag Is Nothing Then
                MsgBox("Column was not compared")
                Exit Sub
            End If
            get_grid_vals(xg.CurrentColumn.Tag, xg.DataRows.IndexOf(xg.CurrentRow), val0, val1)
            dbadatacompval.setvars(val0, val1)
            ' The value dialog takes its case-matching setting from datacomp_options.matchcase.
            dbadatacompval.compare_case = ModComp.datacomp_options.matchcase
            ToolStripStatusLabel1.Text = ""
            dbadatacompval.ShowDialog()
        Catch ex As Exception
            err_msg_simple("dabdatacomp > viewdata: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' When checked, enables the second generated-file box, its selector and chkrshow. When
    ''' unchecked, disables all three.
    ''' </summary>
    Private Sub chkrep_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkrep.CheckStateChanged
        Dim chk As Boolean
        chk = (chkrep.CheckState = CheckState.Checked)
        txtgenfile(1).Enabled = chk
        comfsel(1).Enabled = chk
        chkrshow.Enabled = chk
    End Sub

    ''' <summary>
    ''' Forwards to the TextChanged handler for the same combo index, so picking from the list and
    ''' typing follow the same path.
    ''' </summary>
    Private Sub cmbdbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.SelectedIndexChanged
        Dim index As Short = cmbdbs.GetIndex(eventSender)
        cmbdbs_TextChanged(cmbdbs(index), New System.EventArgs())
    End Sub

    Private Sub cmbdbs_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.TextChanged
        Try

            Dim index As Short = cmbdbs.GetIndex(eventSender)

            ' While setting_up is True, text changes are ignored and db(index) keeps its current
            ' value.
            If setting_up Then Exit Sub

            ' If no database matches the combo text, db(index) becomes Nothing and the primary key
            ' is not reloaded.
            db(index) = Databases.GetComboItem(cmbdbs(index))
            If db(index) IsNot Nothing Then
                get_pk_for_table(index, True)
            End If
        Catch ex As Exception
            err_msg_simple("dbadatacomp > cmbdbs_TextChanged: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only sets the abort field. comabort itself is also passed to compare_data by comcomp_Click.
    ''' </summary>
    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        abort = True
    End Sub

    Private Sub combview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles combview.Click
        edit_file((txtgenfile(1).Text))

    End Sub

    ''' <summary>
    ''' Validation through check_ok(True) must pass before anything changes. After compare_data,
    ''' control falls through to errhand2, the same label the error handler returns to. This means
    ''' buttons, running_compare, lblmsg and grid visibility are restored on both success and
    ''' failure.
    ''' </summary>
    Private Sub comcomp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcomp.Click
        On Error GoTo err_handler
        Dim msg As String
        Dim shown_last As Boolean
        Dim [ctype] As Short
        If Me.check_ok(True) = False Then Exit Sub
        set_options()
        comview.Enabled = False
        comrunscript.Enabled = False
        comexit.Enabled = False
        purgelobs()
        ' Saves the LOB file counter before the compare so the numbers that compare_data consumes
        ' can be worked out afterwards.
        old_lobfileseq = lobfileseq
        comcomp.Enabled = False
        running_compare = True
        lblmsg.Visible = True
        xg0.DataRows.Clear()
        xg1.DataRows.Clear()
        grid_visible(False)
        If ss.SelectedIndex = 4 Then show_vis_buttons(True)
        msg = compare_data(False, [ctype], ToolStripStatusLabel1, comabort, xg0, xg1)
        'note if lob files are used we will loose the file numbers if someone decides to run another compare
        If old_lobfileseq + 1 <= lobfileseq Then lobfileseq1 = old_lobfileseq + 1 Else lobfileseq1 = 0
        If old_lobfileseq + 2 <= lobfileseq Then lobfileseq2 = old_lobfileseq + 2 Else lobfileseq2 = 0
        ' compare_data fills ctype by reference. For any value other than 12, the tab at index 4
        ' is selected.
        If [ctype] <> 12 Then ss.SelectedIndex = 4
errhand2:
        ToolStripStatusLabel1.Text = msg

        shown_last = False
        ' The view and run-script buttons are enabled only when SQL generation is on and the first
        ' generated file has a non-zero size.
        If datacomp_options.gen_sql_flag <> 0 Then shown_last = (FileSize(datacomp_options.gen_filename(0)) > 0)

        comview.Enabled = shown_last
        comrunscript.Enabled = shown_last
        comexit.Enabled = True
        comcomp.Enabled = True
        running_compare = False
        lblmsg.Visible = False
        grid_visible(True)
        xg0.Scroll(ScrollDirection.Up)
        show_vis_buttons(False)
        Exit Sub
err_handler:
        ' Erl() is appended to the routine name in the report, and control then goes back to
        ' errhand2 for the restore steps.
        err_msg_simple("comcomp_Click" & Erl(), Err.Description, "")
        GoTo errhand2
    End Sub


    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        Me.Close()
    End Sub

    Private Sub cominsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cominsert.Click

    End Sub

    Private Sub compksel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compksel.Click

    End Sub
    ''' <summary>
    ''' Loads the first generated script into dbalog and shows it modally against db(gen_sql_flag -
    ''' 1). A flag of 1 means db(0) and 2 means db(1). The statement delimiter comes from that
    ''' database's options.
    ''' </summary>
    Private Sub comrunscript_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrunscript.Click
        Try
            If gen_sql_flag = 0 Then Exit Sub
            If datacomp_options.gen_filename(0) = "" Then Exit Sub

            dbalog_fname = datacomp_options.gen_filename(0)
            Dim delim As String = opt.semidelim(db(gen_sql_flag - 1))
            ' These dbalog globals are all set before loadgrid_xg and ShowDialog are called.
            fd_start = 1
            dbalog_file = True
            dbalog_run = False
            dbalog.dbasql_called = Nothing
            dbalog.syntaxonly = False
            dbalog.smode = "S"
            dbalog.db = db(gen_sql_flag - 1) 'we know it is defined since gen file > 0
            dbalog.loadgrid_xg(delim, False, False)
            dbalog.ShowDialog(dbamdi)

        Catch ex As Exception
            err_msg_simple("dbadatacomp > comrunscript_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens dbanewtab to choose the table for side index. The list passed is the other side's
    ''' table text: side 0 gets txttable(1) and side 1 gets txttable(0). An empty dbanewtab_tabname
    ''' leaves everything unchanged. Otherwise this side's database, combo and table text are
    ''' updated, then changed_table and check_ok(False) run.
    ''' </summary>
    Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        Try
            Dim TableList As String

            Dim index As Short = comsel.GetIndex(eventSender)

            check_databases()
            dbanewtab_tabonly = True
            dbanewtab_schemaonly = False
            dbanewtab_comfrom = "C"
            dbanewtab.db = db(index)
            If Not db(index) Is Nothing Then dbanewtab.dbg = db(index).db_group
            dbanewtab.title = "Select table"
            ' The title mentions side 0's table whenever txttable(0) is not empty, even when side
            ' 0 itself is being chosen.
            If txttable(0).Text <> "" Then dbanewtab.title = dbanewtab.title + " to compare to " + txttable(0).Text + " in " + cmbdbs(0).Text

            If index = 0 Then
                TableList = txttable(1).Text
            Else
                TableList = txttable(0).Text
            End If
            dbanewtab.set_table_list(TableList)
            dbanewtab.showdblist = True
            dbanewtab.allow_diffdb = True
            dbanewtab.showcopy = False
            dbanewtab_type = ""
            dbanewtab.ShowDialog()
            If Len(dbanewtab_tabname) = 0 Then Exit Sub
            db(index) = dbanewtab_db
            cmbdbs(index).Text = db(index).Name
            txttable(index).Text = dbanewtab_tabname_quoted
            Me.changed_table(index, True)

            Me.check_ok(False)

        Catch ex As Exception
            err_msg_simple("dbadatacomp > comsel_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub comview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comview.Click
        Try
            Dim run_db As AQTDatabase
            ' gen_sql_flag of 1 or 2 selects db(0) or db(1). Any other value leaves without
            ' showing anything.
            Select Case gen_sql_flag - 1
                Case 0
                    run_db = db(0)
                Case 1
                    run_db = db(1)
                Case Else
                    Exit Sub
            End Select
            If datacomp_options.gen_filename(0) = "" Then Exit Sub

            ' The first generated file is read and shown in msg_box together with run_db, and the
            ' window title names the target database.
            msg_box(read_file(datacomp_options.gen_filename(0), 0, False, True, False, True, True, ""), Me, "Synchronization script (note: this will run against " + db(gen_sql_flag - 1).Name + ")", False, True, False, False, Nothing, True, run_db, False, 0, False, False, "", False)

        Catch ex As Exception
            err_msg_simple("dbadatacomp > comview_Click: ", ex.Message, "")
        End Try
    End Sub
    Private Sub dbadatacomp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' running_compare is True only between the start and the restore section of comcomp_Click,
        ' so the form cannot close mid-compare.
        If running_compare Then
            MsgBox("Cannot exit while a compare is running", MsgBoxStyle.Information)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The order matters. Grids are built by setup_grids before ss_SelectedIndexChanged and
    ''' load_options use them. Both sides start on db1 with table sources. The scroll-sync handlers
    ''' are attached last.
    ''' </summary>
    Private Sub dbadatacomp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Call initialise_form(Me)
            Call window_setpos_simple(Me, 3, 25, "DataCompare", False, False, 0, 0, 0, 0, False)
            ' The row-limit box stays enabled only when regtype is "X".
            If regtype <> "X" Then txtrows.Enabled = False
            Dim col As System.Drawing.Color
            col = opt.backcolor(db1)
            Me.BackColor = col
            Me.frame1.BackColor = col
            ss.BackColor = col
            running_compare = False
            setup_grids()
            LoadXLFileTypes()

            ss_SelectedIndexChanged(ss, New System.EventArgs())
            db(0) = db1
            db(1) = db1
            compare_source_is_table(0) = True
            compare_source_is_table(1) = True
            Module2.load_cmbdbs(cmbdbs(0), db(0))
            Module2.load_cmbdbs(cmbdbs(1), db(1))
            build_sendto()
            ' The second query box reuses the tooltip of the first.
            ToolTip1.SetToolTip(_txtquery_1, Me.ToolTip1.GetToolTip(txtquery(0)))
            If tname1 <> "" Then
                txttable(0).Text = tname1
                ' If tname1 differs from the saved side-0 table, or db(0) differs from the saved
                ' database, the saved side-0 key and column lists, the order-by masks and all of
                ' side 1 are cleared. For example, opening on a different table starts side 1
                ' empty instead of reusing old settings.
                If datacomp_options.table(0) <> tname1 Or datacomp_options.dbname(0) <> db(0).Name Then
                    datacomp_options.pklist(0) = ""
                    datacomp_options.cols(0) = ""
                    datacomp_options.table(1) = ""
                    datacomp_options.Query(1) = ""
                    datacomp_options.dbname(1) = ""
                    datacomp_options.pklist(1) = ""
                    datacomp_options.comp_table(1) = True
                    datacomp_options.orderby_mask(0) = ""
                    datacomp_options.orderby_mask(1) = ""
                End If
                datacomp_options.table(0) = tname1
                datacomp_options.dbname(0) = db(0).Name
                datacomp_options.Query(0) = ""
                datacomp_options.comp_table(0) = True
            End If
            Call Me.load_options(True)
            Call Me.check_ok(False)
            Call Create_Dir_If_Doesnt_Exist(lobfiledir)
            AddHandler xg0.FirstVisibleRowChanged, AddressOf xg0_FirstVisibleRowChanged
            AddHandler xg0.FirstVisibleColumnChanged, AddressOf xg0_FirstVisibleColumnChanged
            AddHandler xg1.FirstVisibleRowChanged, AddressOf xg1_FirstVisibleRowChanged
            AddHandler xg1.FirstVisibleColumnChanged, AddressOf xg1_FirstVisibleColumnChanged

        Catch ex As Exception
            err_msg_simple("dbadatacomp > dbadatacomp_Load: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' When xg0's first visible row changes, xg1 scrolls to the data row with the same index.
    ''' Exceptions, such as xg1 having fewer rows or the first visible row not being a DataRow, are
    ''' ignored.
    ''' </summary>
    Private Sub xg0_FirstVisibleRowChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If xg0.DataRows.Count < 1 Then Exit Sub
            If xg1.DataRows.Count < 0 Then Exit Sub
            xg1.FirstVisibleRow = xg1.DataRows(CType(xg0.FirstVisibleRow, Xceed.Grid.DataRow).Index)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Column sync relies on an offset: xg1 column i matches xg0 column i+1. For example, xg0
    ''' showing index 3 first scrolls xg1 to index 2. Index 0 gives -1, so xg1 is left alone.
    ''' </summary>
    Private Sub xg0_FirstVisibleColumnChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim i As Short
            If disable_scroll Then Exit Sub
            ' While disable_scroll is set, the other grid's column handler exits at once, so a
            ' change made here cannot bounce back into xg0.
            disable_scroll = True
            If (xg0.FirstVisibleColumn Is Nothing) = False And (xg1.FirstVisibleColumn Is Nothing) = False Then
                i = CType(xg0.FirstVisibleColumn, Xceed.Grid.Column).Index - 1
                If i >= 0 And i < xg1.Columns.Count Then xg1.FirstVisibleColumn = xg1.Columns(i)
            End If
        Catch ex As Exception
            err_msg_simple("datacomp_xg0_fvcc", Err, "")
        End Try

        ' The flag is reset after the Try block, so it is cleared even when an exception was
        ' reported.
        disable_scroll = False
    End Sub
    ''' <summary>
    ''' Mirror of the xg0 row handler, scrolling xg0 to the same data-row index as xg1.
    ''' </summary>
    Private Sub xg1_FirstVisibleRowChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If xg0.DataRows.Count < 1 Then Exit Sub
            If xg1.DataRows.Count < 0 Then Exit Sub
            xg0.FirstVisibleRow = xg0.DataRows(CType(xg1.FirstVisibleRow, Xceed.Grid.DataRow).Index)

        Catch ex As Exception
        End Try
    End Sub
    Private Sub xg1_FirstVisibleColumnChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim i As Short
            If disable_scroll Then Exit Sub
            disable_scroll = True
            If (xg1.FirstVisibleColumn Is Nothing) = False And (xg0.FirstVisibleColumn Is Nothing) = False Then
                ' Reverse offset: xg1 showing index 2 first scrolls xg0 to index 3.
                i = CType(xg1.FirstVisibleColumn, Xceed.Grid.Column).Index + 1
                If i >= 0 And i < xg0.Columns.Count Then xg0.FirstVisibleColumn = xg0.Columns(i)
            End If
        Catch ex As Exception
            err_msg_simple("datacomp_xg1_fvcc", Err, "")
        End Try
        disable_scroll = False

    End Sub
    ''' <summary>
    ''' Purges LOB files, saves options, clears the data rows of the grids and saves the window
    ''' position. Only grids placed directly on a tab page are found by the loop, not grids nested
    ''' in other containers.
    ''' </summary>
    Private Sub dbadatacomp_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            purgelobs()
            set_options()
            Dim tp As System.Windows.Forms.TabPage
            Dim ctrl As System.Windows.Forms.Control
            For Each tp In ss.TabPages
                For Each ctrl In tp.Controls
                    If TypeOf (ctrl) Is Xceed.Grid.GridControl Then
                        If ctrl Is Nothing = False Then CType(ctrl, Xceed.Grid.GridControl).DataRows.Clear()
                    End If
                Next
            Next
            Call window_savepos_simple(Me, 3, 25, False, 0, 0)
        Catch ex As Exception
            err_msg_simple("dbadatacomp > dbadatacomp_FormClosed: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Serves both copy menu items and copies from whichever result grid has focus, using that
    ''' grid's GridSelection. The eighth argument is True for xg0 and False for xg1.
    ''' </summary>
    Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click, mencopy2.Click
        If xg0.Focused Then
            Call do_copy_new_xg(xg0, ToolStripStatusLabel1, Me, False, gridsel_xg0, False, False, True, False)
        ElseIf xg1.Focused Then
            Call do_copy_new_xg(xg1, ToolStripStatusLabel1, Me, False, gridsel_xg1, False, False, False, False)
        End If
    End Sub

End Class
