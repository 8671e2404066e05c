' Event handlers for a form that compares data from two database sources and shows the results in
' two grids. The main grids are xg0 and xg1, with column grids xgcols0 and xgcols1. The handlers
' keep the two column grids on the same row position. They route file-picker buttons through
' comfset_Click, which uses an index to choose a text box and a dialog filter. Radio buttons and
' check boxes set gen_sql_flag and the enabled state of related controls. Primary-key lookups,
' per-grid range selection, window layout and an Excel export are handled here too. The export
' reads its defaults from saved settings and writes them back after a successful export.
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.ComponentModel
Imports Xceed.Grid
Imports Xceed.Grid.Collections
Imports Xceed.Utils.Collections
#End Region

Partial Friend Class dbadatacomp
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'selection setting for the column xgrids

#End Region

#Region "Grid Row Position"
    ''' <summary>
    ''' Runs when the current row of the second column grid moves, for example after a sort, filter,
    ''' add or delete. It reads that row's position and selects the same position in the first
    ''' column grid. Both grids must hold rows, which is not the case on start or reset. Any
    ''' exception goes to err_msg_simple instead of escaping the event.
    ''' </summary>
    Private Sub xgcols1_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols1.CurrentRowChanged
        Try
            'on start and reset we wont have 2 grids yet.
            If xgCols(0).DataRows.Count >= 1 And xgCols(1).DataRows.Count >= 1 Then
                'if we have moved in one by applying a filter or sort or deleting or adding rows
                'we can ensure that both grid rows are kept in unison
                Dim n As Integer = xgCols(1).DataRows(xgCols(1).DataRows.IndexOf(xgCols(1).CurrentRow)).Index
                ' The first grid can be shorter than the second, so the position is clamped to its
                ' last row. For example, with the current row at index 7 in xgCols(1) and 5 rows
                ' in xgCols(0), n becomes 4.
                If n > xgCols(0).DataRows.Count - 1 Then
                    n = xgCols(0).DataRows.Count - 1
                End If
                ' Clearing first leaves exactly one selected row in the first grid before the
                ' matching row is selected and made current.
                xgCols(0).SelectedRows.Clear()
                xgCols(0).DataRows(n).IsSelected = True
                xgCols(0).CurrentRow = xgCols(0).DataRows(n)
            End If
        Catch ex As Exception
            err_msg_simple("dbadatacomp > xgcols1_CurrentRowChanged: ", ex.Message, "")
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Opens the separate script file named in the matching text box, with surrounding spaces
    ''' trimmed.
    ''' </summary>
    Private Sub comsepview_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        edit_file(txtgensep_0.Text.Trim)
    End Sub
    Private Sub comsepview_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        edit_file(txtgensep_1.Text.Trim)
    End Sub
    Private Sub comsepview_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        edit_file(txtgensep_2.Text.Trim)
    End Sub
    ''' <summary>
    ''' Indexes 2, 3 and 4 map to the update, insert and delete file boxes inside comfset_Click.
    ''' </summary>
    Private Sub _comfsel_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        comfset_Click(2)
    End Sub
    Private Sub _comfsel_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        comfset_Click(3)
    End Sub
    Private Sub _comfsel_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        comfset_Click(4)
    End Sub
    ''' <summary>
    ''' Index 0 or 1 selects a txtgenfile entry. Indexes 2 to 6 select the update, insert, delete,
    ''' diff and Excel text boxes. The box's current text seeds the dialog, and only a non-empty
    ''' result is written back, so an empty return keeps the old path.
    ''' </summary>
    Private Sub comfset_Click(ByVal index As Integer)
        '----------------------------------------------------------------------------------
        'display a dialog to allow a file to be selected or entered by the user
        'and stores it in the appropriate textbox
        '----------------------------------------------------------------------------------
        On Error GoTo err
        Dim f, filetype, s As String
        Dim i As Short = 1

        s = ""
        filetype = ""

        ' Only indexes 0 and 1 live in the txtgenfile control array. Higher indexes use separately
        ' named text boxes.
        If index < 2 Then
            s = txtgenfile(index).Text
        Else
            Select Case index
                Case 2
                    s = txtgensep_0.Text
                Case 3
                    s = txtgensep_1.Text
                Case 4
                    s = txtgensep_2.Text
                Case 5
                    s = txtdifffile.Text
                Case 6
                    s = txtxlfile.Text
            End Select
        End If

        ' filetype is used only to build the dialog title.
        Select Case index
            Case 0 : filetype = "Script"
            Case 1 : filetype = "Report"
            Case 2 : filetype = "Update"
            Case 3 : filetype = "Insert"
            Case 4 : filetype = "Delete"
            Case 5 : filetype = "Diff"
            Case 6 : filetype = "Excel "
        End Select

        ' Index 0 offers .sql files and index 6 offers .xlsx or .xls with no All Files choice.
        ' Every other index offers .txt files.
        If index = 0 Then
            f = "sql Files (*.sql)|*.sql|All Files (*.*)|*.*"
        Else
            If index = 6 Then
                f = "xlsx Files (*.xlsx)|*.xlsx|xls Files (*.xls)|*.xls"
            Else
                f = "txt Files (*.txt)|*.txt|All Files (*.*)|*.*"
            End If
        End If

        s = get_save_file_name(s, f, i, "Select " & filetype & " file", "", False)
        ' An empty string from the dialog leaves the text box untouched.
        If s <> "" Then
            If index < 2 Then
                txtgenfile(index).Text = s
            Else
                Select Case index
                    Case 2
                        txtgensep_0.Text = s
                    Case 3
                        txtgensep_1.Text = s
                    Case 4
                        txtgensep_2.Text = s
                    Case 5
                        txtdifffile.Text = s
                    Case 6
                        txtxlfile.Text = s
                End Select

            End If
        End If
        Exit Sub

' Any runtime error in the routine lands here and is discarded without a message.
err:

    End Sub
    Private Sub _comfsel_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _comfsel_0.Click
        comfset_Click(0)
    End Sub
    Private Sub _comfsel_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _comfsel_1.Click
        comfset_Click(1)
    End Sub
    ''' <summary>
    ''' The event fires for the button being unchecked as well as the one being checked. Each run
    ''' reads the Checked state of all three buttons, so both runs end in the same state.
    ''' </summary>
    Private Sub optgen_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optgen_0.CheckedChanged, _optgen_1.CheckedChanged, _optgen_2.CheckedChanged
        '---------------------------------------------------------------------------------
        'controls the enable flags that allow the selection of sql/reports to run
        'the sets the gen_sql flag which is 0=no sql gen,1=gen before compare,2=gen after compare
        '-----------------------------------------------------------------------------------------
        Try
            'not fully initialised
            If ((CType(eventSender, System.Windows.Forms.RadioButton).Name = "")) Then Exit Sub

            ' Option 0 disables the script file box, its picker and chksep. Options 1 and 2 enable
            ' the same controls and differ only in the flag value.
            If (_optgen_0.Checked) Then
                _txtgenfile_0.Enabled = False
                _comfsel_0.Enabled = False
                chksep.Enabled = False
                gen_sql_flag = 0
            ElseIf (_optgen_1.Checked) Then
                _txtgenfile_0.Enabled = True
                _comfsel_0.Enabled = True
                chksep.Enabled = True
                gen_sql_flag = 1
            ElseIf (_optgen_2.Checked) Then
                _txtgenfile_0.Enabled = True
                _comfsel_0.Enabled = True
                chksep.Enabled = True
                gen_sql_flag = 2
            End If
            ' set_sep_enab runs after chksep's enabled state changes, so the separate-file
            ' controls follow it. resync_msg then rebuilds the label text from the new flag.
            set_sep_enab()
            resync_msg()
        Catch ex As Exception
            err_msg_simple("dbadatacomp > optgen_CheckedChanged: ", ex.Message, "")
        End Try

    End Sub


    ''' <summary>
    ''' Opens the main generated script file. Unlike the separate-file viewers, the text is not
    ''' trimmed.
    ''' </summary>
    Private Sub comviews_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
    comviews.Click
        edit_file(txtgenfile(0).Text)

    End Sub


    ''' <summary>
    ''' Source 0 calls check_databases first, so both connections exist before the key is queried.
    ''' </summary>
    Private Sub _compksel_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
    _compksel_0.Click
        '--------------------------------------------------------------------------------
        'query the pk for a table
        '--------------------------------------------------------------------------------
        Dim index As Short = 0
        ' c is never assigned, so check_ok receives False.
        Dim c As Boolean
        Try
            check_databases()

            If compare_source_is_table(index) = True Then
                If txttable(index).Text = "" Then
                    MsgBox("Specify a table first")
                    ' With no table given, the table selector for this source opens before the
                    ' handler returns.
                    comsel_Click(Me.comsel(index), New System.EventArgs())
                    Exit Sub
                End If
            Else
                If txtquery(index).Text = "" Then
                    MsgBox("Enter a query first")
                    Exit Sub
                End If
            End If
            ' The key is queried, then set_pk_list fills the key list, then check_ok runs.
            query_pk_for_table(index)
            set_pk_list(index)
            check_ok(c)
        Catch ex As Exception
            err_msg_simple("dbadatacomp > _compksel_0_Click: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Source 1 does the same lookup but skips check_databases and does not open the table selector
    ''' when the table box is empty.
    ''' </summary>
    Private Sub _compksel_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
    _compksel_1.Click
        '--------------------------------------------------------------------------------
        'query the pk for a table
        '--------------------------------------------------------------------------------
        Dim index As Short = 1
        Dim c As Boolean
        Try
            If compare_source_is_table(index) = True Then
                If txttable(index).Text = "" Then
                    MsgBox("Specify a table first")
                    Exit Sub
                End If
            Else
                If txtquery(index).Text = "" Then
                    MsgBox("Enter a query first")
                    Exit Sub
                End If
            End If
            query_pk_for_table(index)
            set_pk_list(index)
            check_ok(c)
        Catch ex As Exception
            err_msg_simple("dbadatacomp > _compksel_1_Click: ", ex.Message, "")
        End Try

    End Sub

#Region "Grid Events"

    Private Sub xg0_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg0.CurrentCellChanged
        Try
            ' The selection helper is Nothing until it has been created, and then nothing happens.
            ' With Shift held, the move ends a range that started at the earlier cell. Otherwise a
            ' new selection starts at the new cell. Exceptions are swallowed.
            If gridsel_xg0 IsNot Nothing Then
                If My.Computer.Keyboard.ShiftKeyDown Then
                    gridsel_xg0.EndSelection()
                Else
                    gridsel_xg0.StartSel()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub 'xg0_CurrentCellChanged


    Private Sub xg0_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xg0.MouseDoubleClick
        'pop up form to show cell contents if someone double clicks on a blob cell
        If xg0.CurrentCell Is Nothing Then Exit Sub
        ' ViewData opens a view of the current cell of the grid passed in. The guard above stops
        ' it when no cell is current.
        ViewData(xg0)
    End Sub

    Private Sub xg1_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg1.CurrentCellChanged
        Try
            If gridsel_xg1 IsNot Nothing Then
                If My.Computer.Keyboard.ShiftKeyDown Then
                    gridsel_xg1.EndSelection()
                Else
                    gridsel_xg1.StartSel()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub 'xg1_CurrentCellChanged


    Private Sub xg1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xg1.MouseDoubleClick
        'pop up form to show cell contents if someone double clicks on a blob cell
        If xg1.CurrentCell Is Nothing Then Exit Sub
        ViewData(xg1)
    End Sub


    ''' <summary>
    ''' Moves the chosen row in the second column grid, with the Boolean choosing the direction. If
    ''' the move changes the current row, xgcols1_CurrentRowChanged realigns the first column grid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        xg_moveupdown(xgcols1, False)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        xg_moveupdown(xgcols1, True)
    End Sub
#End Region

    'latest change in ms write disposition to 2 steps, ie autocommit of transaction
    'used to be the default
    Private Sub chktwopass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktwopass.CheckedChanged
        ' The delay box is usable only in two-pass mode. chkgendiff follows this box both ways, so
        ' clearing two-pass also clears chkgendiff.
        txttwopassd.Enabled = chktwopass.Checked
        chkgendiff.Checked = chktwopass.Checked
    End Sub

    Private Sub comdiffsel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comdiffsel.Click
        ' Index 5 is the diff file box in comfset_Click.
        comfset_Click(5)
    End Sub
    Private Sub comdiffview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comdiffview.Click
        edit_file(txtdifffile.Text)
    End Sub


    Private Sub comshowg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comshowg.Click
        grid_visible(True)
    End Sub

    Private Sub menhideg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comhideg.Click
        grid_visible(False)
    End Sub

    ''' <summary>
    ''' Both result grids are always shown or hidden together.
    ''' </summary>
    Private Sub grid_visible(ByVal vis As Boolean)
        '----------------------------------------------------------
        'make the grid visible or not
        '----------------------------------------------------------
        xg0.Visible = vis
        xg1.Visible = vis
    End Sub
#Region "Control resizing"
    Private Sub show_vis_buttons(ByVal vis As Boolean)
        comshowg.Visible = vis
        comhideg.Visible = vis
    End Sub

    Private Sub menclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The ss control is anchored 30 pixels from the top. Its height fills the space left after the
    ''' status bar, a 60-pixel margin and frame1, which sits 10 pixels below it. For example, a form
    ''' height of 700, statmsg height of 22 and frame1 height of 200 give ss.Height =
    ''' 700-30-22-60-200 = 388 and frame1.Top = 428. Exceptions are swallowed, so a failed layout
    ''' leaves the controls where they were.
    ''' </summary>
    Public Sub form_resize()
        '-------------------------
        'handle resizing
        '-------------------------
        Try
            ss.Top = 30
            ss.Height = Me.Height - ss.Top - statmsg.Height - 60 - frame1.Height
            frame1.Top = ss.Top + ss.Height + 10
            ss.Left = 5
            ss.Width = Me.Width - 20
        Catch ex As Exception

        End Try


    End Sub

    Private Sub dbadatacomp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        form_resize()
    End Sub

    Private Sub ToolStripStatusLabel1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click
        ' Messages over 50 characters open in full in msg_box when clicked. Shorter ones do
        ' nothing.
        If VB.Len(ToolStripStatusLabel1.Text) > 50 Then
            msg_box(ToolStripStatusLabel1.Text, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub

    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        '-----------------------------------------------------------------------------------
        'see if the msg text length has changed if it has we need to resize
        '-----------------------------------------------------------------------------------
        Dim t As Integer = ToolStripStatusLabel1.Height

        ' The colour is updated on every text change, even when no resize follows.
        set_toolstrip_color(ToolStripStatusLabel1)

        ' Layout is redone only when the label height differs from the one seen last time.
        ' oldpanelheight is updated afterwards, so a repeated height is skipped.
        If t = oldpanelheight Then Exit Sub
        form_resize()
        oldpanelheight = t

    End Sub

#End Region

#Region "Columns"


    ''' <summary>
    ''' Same Shift-driven range selection as the result grids, but without a Try block.
    ''' </summary>
    Private Sub xgcols0_CurrentCellChanged(sender As Object, e As EventArgs) Handles xgcols0.CurrentCellChanged
        If gridsel_xgcols0 IsNot Nothing Then
            If My.Computer.Keyboard.ShiftKeyDown Then
                gridsel_xgcols0.EndSelection()
            Else
                gridsel_xgcols0.StartSel()
            End If
        End If
    End Sub

    Private Sub xgcols1_CurrentCellChanged(sender As Object, e As EventArgs) Handles xgcols1.CurrentCellChanged
        If gridsel_xgcols1 IsNot Nothing Then
            If My.Computer.Keyboard.ShiftKeyDown Then
                gridsel_xgcols1.EndSelection()
            Else
                gridsel_xgcols1.StartSel()
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Does nothing when neither result grid has focus.
    ''' </summary>
    Private Sub View_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewToolStripMenuItem.Click
        If xg0.Focused Then
            ViewData(xg0)
        ElseIf xg1.Focused Then
            ViewData(xg1)
        End If
    End Sub

    Private Sub txttable_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txttable.Leave
        Dim index As Short

        Try
            ' The index of the text box that lost focus selects which source's database and key
            ' box are used.
            index = txttable.GetIndex(CType(sender, System.Windows.Forms.TextBox))
            Dim ret As String
            ' ret is a String that is compared with 0 and used as a tabinfo index, which relies on
            ' implicit numeric conversion. A value that cannot convert throws, and the Catch
            ' reports it.
            ret = get_colinfo(db(index), txttable(index).Text.Trim, "", "", "", "", "", ToolStripStatusLabel1, comabort, False, False, False, "", Nothing, False, "T", True, "")
            ToolStripStatusLabel1.Text = ""
            ' The status text and key box are cleared before the result is checked, so a failed
            ' lookup still empties the key.
            txtpk(index).Text = ""
            If ret = 0 Then Exit Sub
            ' On success the box is replaced with the quoted table name, then changed_table and
            ' check_ok refresh the dependent state.
            txttable(index).Text = tabinfo(ret).tname_quoted
            changed_table(index, True)
            check_ok(False)
        Catch ex As Exception
            err_msg_simple("txttable_Leave: ", ex.Message, "")
        End Try

    End Sub

    Sub resync_msg()
        'display status message based on the options set
        lblresync.Text = CompareResyncDesc(gen_sql_flag, txttable(0).Text, txttable(1).Text, cmbdbs(0).Text, cmbdbs(1).Text)

    End Sub

    Private Sub ShowDetailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mendet.Click, mendet2.Click
        'show row detail form
        Try
            'set db based on where PK is coming from
            Dim rowdb As AQTDatabase = Nothing
            ' Flag 1 takes rows from the first database and flag 2 from the second. Flag 0 leaves
            ' rowdb as Nothing.
            Select Case gen_sql_flag
                Case 1 : rowdb = db(0)
                Case 2 : rowdb = db(1)
            End Select

            For i As Short = 0 To 1
                ' The captions are set before the empty-grid check, so they are updated even when
                ' the detail form is not shown.
                dbadatacomprow.msg(i) = txttable(i).Text & " in " & cmbdbs(i).Text 'since the table can change when we process,get the name here
            Next i
            If xg0.DataRows.Count = 0 Then Exit Sub
            dbadatacomprow.xg1 = xg0
            dbadatacomprow.xg2 = xg1
            dbadatacomprow.db = rowdb
            dbadatacomprow.Show()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Undoes a filter such as the one in menshowD_Click by making every row in both grids visible
    ''' again.
    ''' </summary>
    Private Sub menshowA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshowA.Click
        '---------------------------------------------------------------------------------
        'set all rows visible
        '---------------------------------------------------------------------------------
        grid_set_allrows_visible(xg0)
        grid_set_allrows_visible(xg1)
    End Sub

    Private Sub menshowD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshowD.Click
        '---------------------------------------------------------------------------
        'show different records only
        '---------------------------------------------------------------------------
        Try
            Dim rowisok As Boolean
            Dim r As Xceed.Grid.DataRow
            Dim i As Integer

            Cursor.Current = Cursors.WaitCursor
            For Each r In xg0.DataRows
                ' A row counts as matching when the Tag of its first cell equals "ok". Matching
                ' rows are hidden, and every other row is made visible.
                rowisok = r.Cells(0).Tag = "ok"
                r.Visible = Not rowisok
                i = xg0.DataRows.IndexOf(r)
                ' The xg1 row at the same index gets the same visibility. For example, with 10
                ' rows in xg0 and 8 in xg1, rows 8 and 9 change only in xg0.
                If i >= 0 And i < xg1.DataRows.Count Then xg1.DataRows(i).Visible = Not rowisok
            Next
        Catch ex As Exception
        End Try
        ' This sits after the Try block, so the cursor is restored even when the loop fails.
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub menexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menexcel.Click
        '---------------------------------------------------------------------
        'show excel export form
        '---------------------------------------------------------------------
        Dim ret As String

        Try
            ' The options object is created once and reused. Its fields are reloaded from saved
            ' settings each time the dialog opens.
            If CompExportOptions Is Nothing Then CompExportOptions = New CompareExportOptions

            With CompExportOptions
                .fname = [Get_Setting]("Settings", "DatacompExcelFile", opt.defdir.value & "\DataCompExport.xlsx", False, False)
                .format = [Get_Setting]("Settings", "DatacompExcelType", "2010", False, False)
                .sheet = [Get_Setting]("Settings", "DatacompExcelSheet", "<tname>", False, False)
                .newfilemode = is_yes([Get_Setting]("Settings", "DatacompExcelNewMode", "n", False, False))

                .dialogok = False
                ' Database and table always come from source 0 of the current compare options.
                .db = Databases.GetDBWithName(datacomp_options.dbname(0))
                .tabname = datacomp_options.table(0)
                dbadatacompexp.ShowDialog()

                If .dialogok Then
                    'store values for nxt time
                    ToolStripStatusLabel1.Text = "Exporting results...."
                    ' Lets the status text repaint before the export runs. abort is cleared and
                    ' the abort button enabled, so the export can be cancelled.
                    DoEvents()
                    abort = False
                    comabort.Enabled = True

                    'export to file
                    ret = ExportDataCompareToExcel(CompExportOptions, xg0, xg1)
                    ToolStripStatusLabel1.Text = ret

                    'save default back
                    [Save_Setting]("Settings", "DatacompExcelFile", .fname, False, False, False)
                    [Save_Setting]("Settings", "DatacompExcelType", .format, False, False, False)
                    [Save_Setting]("Settings", "DatacompExcelSheet", .sheet, False, False, False)
                    [Save_Setting]("Settings", "DatacompExcelNewMode", VB.IIf(.newfilemode, "y", "n"), False, False, False)
                End If
            End With

        Catch ex As Exception
            err_msg_simple("Excel Export", ex.Message, "")
        End Try
        ' Both lines run on every path, so the abort button and flag are reset after any outcome.
        comabort.Enabled = False
        abort = False

    End Sub

    ''' <summary>
    ''' Only missing connections are created, through get_db, from the names in the database combos.
    ''' Errors are ignored, so an entry can stay Nothing.
    ''' </summary>
    Private Sub check_databases()
        '---------------------------------------------------------------------
        'if the dbs dont exists ask user for password
        '---------------------------------------------------------------------

        Try
            For i As Short = 0 To 1
                If db(i) Is Nothing Then db(i) = get_db(cmbdbs(i).Text)
            Next i
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnxlselfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxlselfile.Click
        comfset_Click(6)
    End Sub
    ''' <summary>
    ''' Fills the format combo, newest format first, after clearing it so repeated calls do not add
    ''' duplicates.
    ''' </summary>
    Private Sub LoadXLFileTypes()
        cmbxlformat.Items.Clear()
        cmbxlformat.Items.Add("2013")
        cmbxlformat.Items.Add("2010")
        cmbxlformat.Items.Add("2007")
        cmbxlformat.Items.Add("1997")
    End Sub

    Private Sub comxlview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comxlview.Click
        Dim f As String
        Try
            f = txtxlfile.Text
            ' A name containing "<" holds a placeholder, so the resolved report file name from the
            ' compare options is opened instead.
            If f.Contains("<") Then f = datacomp_options.xl_rpt_filename_actual
            ' Opens the file through the shell with the "open" verb. Failures are swallowed.
            rc = ShellExecute(dbamdi.Handle.ToInt32, "open", f, CStr(1), vbNullString, 1)
        Catch ex As Exception

        End Try

    End Sub


    Private Sub chksep_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chksep.CheckedChanged
        ' Keeps the separate-file controls in step with chksep.
        set_sep_enab()
    End Sub

    ''' <summary>
    ''' Wired viewer for the update file. Unlike comsepview_0_Click, it passes the text without
    ''' trimming.
    ''' </summary>
    Private Sub comsepview_0_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsepview_0.Click
        edit_file(txtgensep_0.Text)
    End Sub

    Private Sub comsepview_1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsepview_1.Click
        edit_file(txtgensep_1.Text)

    End Sub

    Private Sub comsepview_2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsepview_2.Click
        edit_file(txtgensep_2.Text)
    End Sub
#Region "Designer Events"

    ''' <summary>
    ''' Designer-wired picker buttons that pass indexes 2 to 4 to comfset_Click.
    ''' </summary>
    Private Sub _comfsel_2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comfsel_2.Click
        comfset_Click(2)
    End Sub

    Private Sub _comfsel_3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comfsel_3.Click
        comfset_Click(3)
    End Sub

    Private Sub _comfsel_4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comfsel_4.Click
        comfset_Click(4)
    End Sub


#End Region
End Class
