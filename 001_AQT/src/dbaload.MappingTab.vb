' Code-behind for the mapping tab of the load form, which pairs each target table column in xgTab
' with a load spec in xgSource by row position, so row n of one grid always describes row n of the
' other. Selecting, moving or editing a source row re-syncs the other grid and rebuilds the
' explanatory message in txtmsg via set_source_msg. Auto-mapping matches table column names
' against the source_headings array, and scanning fills type columns from get_load_column_types.
' Any change to the status label text recolors it and re-lays out the form, and the native Excel
' checkbox switches between the XlsIO engine and an Interop Excel application.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Text
Imports Syncfusion.XlsIO


Partial Friend Class dbaload
    Inherits System.Windows.Forms.Form

    'native excel vars

    'new scroll stuff for display source vs table data

#Region " grid set message text to user about source code"
    'set the message text for the user about how the column is mapped into the table
    Private Sub set_source_msg()
        ' Builds a sentence telling the user where the current table column's data comes from,
        ' reading the load spec of the source row at the same index.
        Dim Selected_Table_Row As Xceed.Grid.DataRow
        Dim index As Integer
        Dim Selected_Source_Row As Xceed.Grid.DataRow = Nothing
        Dim load_spec As String
        Dim msg As String
        Dim i As Integer

        Dim loadspec_column As String
        Dim is_scanable As Boolean

        Dim warning_flag As Boolean
        Try

            warning_flag = False

            ' Suppresses messages while the grids are being filled, since cell change events fire
            ' during loading.
            If loading_grid Then Exit Sub

            If xgTab.CurrentRow Is Nothing Then
                txtmsg.Text = ""
                Exit Sub
            End If

            If Not TypeOf xgTab.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
            Selected_Table_Row = CType(xgTab.CurrentRow, Xceed.Grid.DataRow)

            If Selected_Table_Row.Cells.Count = 0 Then Exit Sub

            ' Table and source rows are paired purely by index, so a table row past the end of
            ' xgSource has no source row.
            index = xgTab.DataRows.IndexOf(Selected_Table_Row)
            If index >= 0 And index < xgSource.DataRows.Count Then
                Selected_Source_Row = xgSource.DataRows(index)
            End If
            ' Cell 0 of a table row is treated as the load flag; cell 1 holds the column name.
            If Selected_Table_Row.Cells(0).Value Then
                'data will be loaded
                If Selected_Source_Row Is Nothing Then
                    'warn the user there is a problem
                    txtmsg.Text = "Warning: no entry in the source table for column " & Selected_Table_Row.Cells(1).Value
                Else
                    ' A load spec is either free text, shown as "using loadspec: ...", or a
                    ' reference wrapped in angle brackets such as "<3>" or "<n>".
                    load_spec = Selected_Source_Row.Cells(2).Value
                    msg = "using loadspec: " & load_spec
                    is_scanable = True
                    ' A one-character spec like ">" fails the first test, so Mid below always gets
                    ' a length of at least zero; "<>" yields an empty column that is neither
                    ' numeric nor "n" and keeps the plain loadspec text.
                    If Microsoft.VisualBasic.Left(load_spec, 1) <> "<" Or Microsoft.VisualBasic.Right(load_spec, 1) <> ">" Then
                        is_scanable = False
                    End If

                    If is_scanable Then
                        ' Strips the brackets, e.g. "<3>" gives "3" and "<n>" gives "n".
                        loadspec_column = Mid(load_spec, 2, Len(load_spec) - 2)
                        If IsNumeric(loadspec_column) Then
                            i = CInt(Val(loadspec_column))
                            Select Case load_options.source_type
                                Case "T", "Q"
                                    ' Example: spec "<3>", source type "T" and five source columns
                                    ' give "from column " plus source_headings(3) plus " of the
                                    ' source table"; out of range, the raw number is shown
                                    ' instead.
                                    If i > 0 And i <= num_source_cols Then
                                        msg = source_headings(i)
                                    Else
                                        msg = i.ToString
                                    End If
                                    msg = "from column " & msg & " of the source " & IIf(load_options.source_type = "T", "table", "query")
                                Case "F"
                                    msg = "from field " & loadspec_column & " in the source file"
                                Case "X"
                                    msg = "from column " & loadspec_column & " in the Excel worksheet"
                            End Select
                            ' The range check against num_source_cols applies to every source
                            ' type, so file and worksheet references beyond it also raise the red
                            ' warning.
                            If i < 1 Or i > num_source_cols Then
                                msg = msg & ". Warning: column " & CStr(i) & " does not exist in the source!!"
                                warning_flag = True
                            End If
                        ElseIf loadspec_column = "n" Then
                            msg = "the line number"
                        End If
                    End If
                    txtmsg.Text = "Column " & Selected_Table_Row.Cells(1).Value & " will be loaded " & msg
                End If
            Else
                txtmsg.Text = "Column " & Selected_Table_Row.Cells(1).Value & " will not be loaded"
            End If
            ' Red only when a numeric reference was out of range; every other message, including
            ' the missing source row warning, resets to black.
            If warning_flag Then
                txtmsg.ForeColor = Color.Red
            Else
                txtmsg.ForeColor = Color.Black
            End If
        Catch ex As Exception
            err_msg_simple("dbaload > set_source_msg: ", ex.Message, "")
        End Try
    End Sub
#End Region

#Region " tv after select - user clicks on the source tree view to define a load"
    Private Sub tvsource_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvsource.AfterSelect
        Dim thisNode As TreeNode
        thisNode = Me.tvsource.SelectedNode
        ' Passes the node's Name key, not its displayed text, to nodeclick.
        nodeclick(thisNode.Name)
    End Sub
#End Region

#Region " grid move up/down load sequence (user clicks on the up/down arrows)"

    Private Sub comup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comup.Click
        ' Reorders the load sequence, then refreshes the message because the source row now paired
        ' with the current table row has changed.
        xg_moveupdown(xgSource, True)
        set_source_msg()

    End Sub

    Private Sub comdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comdown.Click
        xg_moveupdown(xgSource, False)
        set_source_msg()
    End Sub

#End Region

#Region " user changes a text box in the table tab of the xg grid "

    Private Sub drtS_CellValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drtS.CellValueChanged
        'show the user the source for this load grid 
        ' repeat the message based upon which column they are on
        ' if they are on a row in the source tab
        set_source_msg()
    End Sub
#End Region

#Region " show warning/error info with the run buttons"
    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        set_toolstrip_color(ToolStripStatusLabel1)
        doresize()
    End Sub
#End Region

#Region " resize everything to fill the form"

    Private Sub doresize()

        ' Stretches the main area to fill what is left of the form; e.g. height 600, ss.Top 50,
        ' button frame 40 and status 20 give 600-50-40-20-40 = 450.
        ss.Height = (Me.Height - ss.Top - framebut.Height - statmsg.Height) - 40

        ' Places the button frame 2 pixels below the resized area, 502 in the example above.
        framebut.Top = ss.Top + ss.Height + 2

    End Sub
#End Region

#Region "  load a particular xg in an edit form"

    Private Sub comedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comedit.Click

        Dim Selected_Row As Xceed.Grid.DataRow

        Try
            If xgSource.CurrentRow Is Nothing Then Exit Sub
            If Not TypeOf xgSource.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
            Selected_Row = CType(xgSource.CurrentRow, Xceed.Grid.DataRow)
            ' txtdetail is shared with the dbatxtdetail dialog: the spec is copied in, edited
            ' modally, then copied back into cell 2.
            txtdetail = Selected_Row.Cells(2).Value
            dbatxtdetail.ShowDialog()
            Selected_Row.Cells(2).Value = txtdetail
            ' Any exception here is caught without a message.
            editor_TextChanged(Nothing, Nothing) 'use the existing editor code to set the status bar
        Catch ex As Exception
        End Try


    End Sub
#End Region

#Region " add a header row to a Xceed Grid object"
    Public Sub add_header_row(ByVal xg As Xceed.Grid.GridControl, ByVal tr As Xceed.Grid.TextRow, ByVal text As String)

        tr.BackColor = Color.FromKnownColor(KnownColor.Control)
        tr.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
        tr.Text = text
        ' Inserting at position 0 places each newly added header above any added earlier.
        xg.FixedHeaderRows.Insert(0, tr)

        Dim fhr As Xceed.Grid.Row
        fhr = xg.FixedHeaderRows(0)
        ' The header row cannot become current, so navigation and the CurrentRowChanged handlers
        ' never see it.
        fhr.CanBeCurrent = False
        fhr.Font = New Drawing.Font(fhr.Font, FontStyle.Bold)
    End Sub

#End Region

#Region " native excel selection checkbox"

    Private Sub chkxlnative_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkxlnative.CheckStateChanged

        Try
            If chkxlnative.Checked Then
                ' Checked uses the XlsIO engine to open the workbook, reporting problems through
                ' errmsg and the status label.
                OpenNativeExcel()

                excelFile = excel_open_workbook(_cmbfile_1.Text, excelEngine.Excel, excelFile, errmsg, xa, ToolStripStatusLabel1, chkro.Checked)
            Else
                'close the file
                CloseNativeExcel()
                ' Unchecked closes the native workbook and opens the file in an Interop Excel
                ' application, created only if none exists, with the Interop calls bracketed by
                ' CultureSet and CultureReset.
                CultureSet()
                If xa Is Nothing Then xa = New Excel.ApplicationClass
                xw = xa.Workbooks.Add
                xs = excel_open_file(_cmbfile_1.Text, "", xa, xw, False, False, chkro.Checked)
                CultureReset()
            End If

            ' Clearing the sheet list stops a sheet being picked from a workbook that failed to
            ' open.
            If errmsg <> "" Then
                cmbsheet.Items.Clear()
                ToolStripStatusLabel1.Text = errmsg
            End If

            ' comact is only available in Interop mode.
            comact.Enabled = Not chkxlnative.Checked
        Catch ex As Exception
            err_msg_simple("chkxlnative", ex.Message, "")
        End Try

    End Sub
#End Region

#Region " set the run buttons as appropriate"
    Sub SetRunButtons(ByVal running As Boolean)
        Try
            ' Abort is enabled only while a load runs; exit and both load buttons are its inverse.
            comabort.Enabled = running
            comexit.Enabled = Not running
            comload(0).Enabled = Not running
            comload(1).Enabled = Not running
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " grid load grid click on a source grid -> show the appropriate line in the user tab"
    Private Sub xgSource_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgSource.CurrentRowChanged
        'set the appropriate line on the data tab too and scroll stuff
        ' they are key/value pairs - key is the table column, value is the data
        Dim index As Integer
        Dim Selected_Row As Xceed.Grid.DataRow

        Try
            If xgSource.CurrentRow Is Nothing Then Exit Sub
            If Not TypeOf xgSource.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
            ' The index of the source row selects the table row at the same index.
            index = xgSource.DataRows.IndexOf(CType(xgSource.CurrentRow, Xceed.Grid.DataRow))
            'clear color for everytihng
            For Each Selected_Row In xgSource.DataRows
                ' Only the current source row stays highlighted in light blue.
                Selected_Row.ResetBackColor()
            Next

            'change the rest color for the current row
            xgSource.CurrentRow.BackColor = Color.LightBlue

            'scroll to make the data tab current
            If index >= 0 And index < xgTab.DataRows.Count Then
                xgTab.CurrentRow = CType(xgTab.DataRows(index), Xceed.Grid.Row)
                ' Scrolls xgTab so the paired table column is visible beside its source spec.
                xgTab.CurrentRow.BringIntoView()
            End If
        Catch ex As Exception
            err_msg_simple("dabload > xgSource_crc: ", ex.Message, "")
        End Try

    End Sub

    Private Sub xgSource_FirstVisibleRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgSource.FirstVisibleRowChanged
        Try

            Exit Sub

        Catch ex As Exception
            err_msg_ixsafen("xgSource_fvrc: ", ex.Message, "")
        End Try
        disable_scrolling = False

    End Sub

    Private Sub xgTab_FirstVisibleRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgTab.FirstVisibleRowChanged
        Try

            Exit Sub

        Catch ex As Exception
            err_msg_ixsafen("xgTab_fvrc: ", ex.Message, "")
        End Try
        disable_scrolling = False

    End Sub

#End Region

#Region " map the auto button -> search for column match in the source info"
    Private Sub btnauto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnauto.Click
        Dim i As Short
        Dim col_str As String
        Dim col_num As Short
        Dim load_num As Short
        Dim num_headings As Short
        Dim count_success As Short
        Dim count_fail As Short
        Dim data_row As Xceed.Grid.DataRow
        Dim source_row As Xceed.Grid.DataRow

        Try
            If source_headings Is Nothing Then Exit Sub

            num_headings = UBound(source_headings)

            count_success = 0
            count_fail = 0
            ' For each table column, finds the first source heading equal to its name ignoring
            ' case, scanning indices 1 to UBound, so index 0 of source_headings is never matched.
            For Each data_row In xgTab.DataRows
                col_str = data_row.Cells(1).Value
                i = data_row.Index
                col_num = 0
                For load_num = 1 To num_headings
                    If StrComp(source_headings(load_num), col_str, CompareMethod.Text) = 0 Then
                        col_num = load_num
                        Exit For
                    End If
                Next load_num
                ' Example: table row 2 named "Name" and source_headings(4) = "NAME" give col_num
                ' 4, so source row 2 receives heading 4, its type, mapping_info(4), Tag "4" and
                ' sequence 4.
                If i >= 0 And i < xgSource.DataRows.Count And col_num > 0 Then
                    source_row = xgSource.DataRows(i)
                    source_row.Cells(0).Value = source_headings(col_num)
                    source_row.Cells(1).Value = source_coltype(col_num)
                    source_row.Cells(2).Value = mapping_info(col_num)
                    source_row.Tag = col_num.ToString
                    ' After Exit For, load_num still equals col_num, so this stores the matched
                    ' heading index.
                    source_row.Cells(4).Value = CInt(load_num)
                    count_success = count_success + 1
                Else
                    count_fail = count_fail + 1
                End If
                source_setvalue_all()
            Next
            txtmsg.Text = CStr(count_success) & " columns matched, " & CStr(count_fail) & " columns not matched"
            txtmsg.ForeColor = Color.Black
        Catch ex As Exception
            err_msg_simple("btnauto", ex, "")
        End Try
    End Sub
#End Region

#Region "Load character_set combo"
    Public Sub load_encoding()
        ' The empty first entry, also selected below, leaves the character set unspecified.
        With cmbencoding.Items
            .Clear()
            .Add("")
            .Add("ascii")
            .Add("unicode")
            .Add("bigendian")
            .Add("utf7")
            .Add("utf8")
            .Add("utf32")
        End With
        cmbencoding.Text = ""
    End Sub
#End Region

#Region " set warning text change "
    ''' <summary>
    ''' All four column type boxes share this handler, so editing any of them refreshes the warning.
    ''' </summary>
    Private Sub txtcoltype1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtcoltype1.TextChanged, txtcoltype2.TextChanged, txtcoltype3.TextChanged, txtcoltype4.TextChanged
        set_warning()
    End Sub
#End Region

#Region " btnscan - scan the data to determine column types "
    Private Sub btnscan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnscan.Click
        Dim load_header(10) As String
        Dim ok_to_load(10) As Boolean
        Dim k As Integer
        Dim success As Boolean
        Dim selrow As Xceed.Grid.DataRow
        Dim i As Short

        Try

            ' set_options(False) runs first, then get_load_column_types fills load_header and
            ' ok_to_load and returns k.
            set_options(False)
            Cursor.Current = Cursors.WaitCursor
            success = get_load_column_types(source_db, db, load_header, ok_to_load, excelFile, k, ToolStripStatusLabel1, comabort)
            If success Then
                For i = 0 To xgTab.DataRows.Count - 1
                    selrow = xgTab.DataRows(i)
                    ' Those arrays are read from index 1: table row i takes entry i+1, for rows 0
                    ' to k; later rows are left unchanged.
                    If i <= k Then
                        selrow.Cells(2).Value = load_header(i + 1)
                        ' Cell 3 becomes "Y" or "N" from the scan's ok_to_load flag.
                        selrow.Cells(3).Value = IIf(ok_to_load(i + 1), "Y", "N")
                    End If
                Next
            End If
            GridSetColWidth(xgTab, 200) 'reset columns format to top row
        Catch ex As Exception
            err_msg_simple("dbaload > btnscan: ", ex.Message, "")
        End Try
        ' Restored after the Try block, so the wait cursor clears even when the scan throws.
        Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region " variable declarations"
#End Region

End Class
