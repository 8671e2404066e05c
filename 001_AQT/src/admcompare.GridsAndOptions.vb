' Handles the comparison grids and the saved compare options for the admcompare form. Entering a
' grid records it in selected_grid and selected_gridsel, which the context menu uses to select
' all, copy or print. Moving to a result cell unpacks that cell's Tag. "obj" data goes straight to
' show_parm_values. "sub" and "rel" data is split into rows of xgsub, and each row's Tag is shown
' in turn by xgsub_CurrentCellChanged. SaveCompOptions and LoadCompOptions share one fixed
' ';'-separated field order, used by the open, save and batch-script menus.
Imports System.io
Imports System.ComponentModel
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Compatibility

Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports xen = Xceed.Chart.Core.Enumerations
Imports xe = Xceed.Editors

Partial Friend Class admcompare
    Inherits System.Windows.Forms.Form
#Region "Grid events"

    Private Sub xgresults_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgresults.Enter
        ' Records this grid and its selection helper so ContextMenuStrip1_ItemClicked acts on the
        ' grid the user last entered.
        selected_grid = xgresults
        selected_gridsel = gridselResults
    End Sub
    Private Sub xgresults_DataRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgresults.DataRowsChanged
    End Sub

    Private Sub xgresults_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgresults.CurrentCellChanged
        ' Ignores cell moves while xgresults is being filled, so detail panes are not rebuilt for
        ' each row added.
        If xgresultsLoading Then Exit Sub
        ' Holding Shift extends the current selection; any other cell move starts a new selection
        ' at this cell.
        If My.Computer.Keyboard.ShiftKeyDown Then gridselResults.EndSelection() Else gridselResults.StartSel()

        Try
            Dim cols(5) As String
            init_array(cols)
            Dim msg As String = ""
            Dim i As Short = xgresults.CurrentColumn.Index
            ' Columns 0 and 1 hold the object's names in db(0) and db(1), as the title line below
            ' shows, so they carry no detail.
            If i < 2 Then Exit Sub
            ' The column Tag is a 1-based index into compare_objects_list; any value outside
            ' 1..Count leaves the panes unchanged.
            Dim j As Short = xgresults.Columns(i).Tag
            Dim k As Short
            Dim dr As Xceed.Grid.DataRow = xgresults.CurrentRow
            If dr Is Nothing Then Exit Sub
            If j < 1 Or j > compare_objects_list.Count Then Exit Sub
            Dim compare_obj As compare_obj_type = compare_objects_list.Item(j)
            ' The cell Tag holds the packed detail string for this object and column; its format
            ' depends on compare_obj.type.
            Dim obj As String = dr.Cells(i).Tag
            Dim obj_name As String = xgresults.Columns(i).Title
            ' The column title is passed through remove_last_char with "s" before it is given to
            ' setup_xgsub.
            obj_name = remove_last_char(obj_name, "s")
            lbltit.Text = "Comparing " & dr.Cells(0).Value & " in " & db(0).Name & " to " & dr.Cells(1).Value & " in " & db(1).Name & ": detail of " & xgresults.Columns(i).Title
            Select Case compare_obj.type
                Case "obj"
                    '   e.g. TABLE AL_FIELD
                    Call show_parm_values(obj)
                    xgsub.DataRows.Clear()
                    xgsub.Visible = False
                    SplitContainer2.Panel1Collapsed = True
                    If obj = "" Then
                        msg = "Data is not available for this object"
                        lbltit.Text = msg
                    End If
                Case "sub"
                    Dim sep As String = Chr(1)
                    ' Chr(1) separates records, with up to 1000 records taken into the shared
                    ' words array; words_count is how many were found.
                    words_count = splitup_line_simple_net(obj, sep, 1000S, words, True, False, False, False, "", False, False)
                    SplitContainer2.Panel1Collapsed = False
                    xgsub.Visible = True
                    setup_xgsub(obj_name)
                    xgdetail.DataRows.Clear()

                    ' Records are copied out of the shared words array before the row loop, and
                    ' strings(0) is left unused to keep the 1-based numbering.
                    Dim strings(words_count) As String
                    For k = 1 To words_count
                        strings(k) = words(k)
                    Next
                    Dim cnt As Integer = words_count
                    If words_count > 0 Then
                        ' The grid is hidden while rows are added and shown again once every row
                        ' is in.
                        xgsub.Visible = False
                        For k = 1 To words_count
                            ' Chr(2) separates the fields of one record; cols(0) is a status
                            ' turned into an image, cols(1) through cols(3) are shown text, and
                            ' cols(4) becomes the row Tag.
                            Call splitup_line_simple_net(strings(k), Chr(2), 5S, cols, True, True, False, False, "", False, False)
                            Dim drow As Xceed.Grid.DataRow = xgsub.DataRows.AddNew
                            drow.Cells(0).Value = cols(2)
                            drow.Cells(1).Value = cols(3)
                            drow.Cells(2).Value = get_image_for_status(cols(0))
                            drow.Cells(3).Value = cols(1)
                            ' The row Tag keeps this record's parameter values for
                            ' xgsub_CurrentCellChanged to show when the row is selected.
                            drow.Tag = cols(4)
                            drow.EndEdit()
                        Next
                        xgsub.Visible = True
                        Dim postfix As String
                        If cnt = 1 Then
                            postfix = "is"
                        Else
                            postfix = "are"
                        End If
                        msg = "There " & postfix & " " & format_word("column", cnt, True)
                    Else
                        msg = "Data is not available for this object"
                        lbltit.Text = msg
                        xgsub.DataRows.Clear()
                    End If
                    ' Clears gridLoading once the sub-grid is filled.
                    gridLoading = False
                Case "rel"
                    'VIEW|SEARCH_PROCEDURE_LINES|PROCEDURE_ID;LINE_NO||<||XF_Stat_Info
                    'VIEW|SEARCH_PROCEDURE_LINES|EQUAL;EQUAL;EQUAL||<>|>|CREATE
                    Dim sep As String = Chr(1)
                    ' Same Chr(1)/Chr(2) packing as the "sub" case, but it is split with
                    ' splitup_line_simple, and the fields sit one position further along.
                    words_count = splitup_line_simple(obj, sep, 1000S, words, True, False, False, False, "", False, False, False)
                    SplitContainer2.Panel1Collapsed = False
                    xgsub.Visible = True
                    setup_xgsub(obj_name)
                    xgdetail.DataRows.Clear()

                    Dim strings(words_count) As String
                    For k = 1 To words_count
                        strings(k) = words(k)
                    Next
                    Dim cnt As Integer = words_count
                    For k = 1 To words_count
                        Dim drow As Xceed.Grid.DataRow = xgsub.DataRows.AddNew
                        ' Field mapping here: cols(3) and cols(4) go to cells 0 and 1 through the
                        ' loop below, cols(1) is the status image, cols(2) goes to cell 3, and
                        ' cols(5) is the row Tag.
                        Call splitup_line_simple(strings(k), Chr(2), 5S, cols, True, True, False, False, "", False, False, False)
                        Dim ii As Integer = 3
                        Do
                            drow.Cells(ii - 3).Value = cols(ii)
                            ii = ii + 1
                        Loop While ii <= 4

                        drow.Cells(2).Value = get_image_for_status(cols(1))
                        drow.Cells(3).Value = cols(2)
                        drow.Tag = cols(5)
                        drow.EndEdit()
                    Next
                    Select Case words_count
                        Case 0
                            msg = "Data is not available for this object"
                            lbltit.Text = msg
                        Case 1
                            ' The count message names the items by the title of the column left of
                            ' the current one, lowercased; for example, 3 records give "There are
                            ' " followed by format_word of that title and 3.
                            msg = "There is 1 " & LCase(xgresults.Columns(i - 1).Title)
                        Case Else
                            msg = "There are " & format_word(LCase(xgresults.Columns(i - 1).Title), cnt, True)
                    End Select
            End Select
        Catch ex As Exception
            err_msg_simple("admcompare > xgresults_DataRowsChanged: ", ex.Message, "")
        End Try
    End Sub
    Private Sub xgsub_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsub.Enter
        selected_grid = xgsub
        selected_gridsel = gridselSub
    End Sub

    Private Sub xgsub_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsub.CurrentCellChanged
        Try
            If My.Computer.Keyboard.ShiftKeyDown Then gridselSub.EndSelection() Else gridselSub.StartSel()
            ' IndexOf returns -1 when there is no current row, and the method then returns without
            ' showing anything.
            Dim i As Integer = xgsub.DataRows.IndexOf(xgsub.CurrentRow)
            If i < 0 Then Exit Sub
            ' This Tag was set from the last field of the record when the row was filled by
            ' xgresults_CurrentCellChanged.
            Dim parm_values As String = xgsub.DataRows(i).Tag
            Call show_parm_values(parm_values)
        Catch ex As Exception
            err_msg_simple("admcompare > xgsub_CurrentCellChanged: ", ex.Message, "")
        End Try
    End Sub

#End Region

    Private Sub ss_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ss.SelectedIndexChanged
        Static h1 As Short = ss.SelectedIndex
        Try
            ' The mened menu is enabled only while the tab at index 1 is selected.
            mened.Enabled = (ss.SelectedIndex = 1)
            h1 = ss.SelectedIndex
        Catch ex As Exception
            err_msg_simple("admcompare > ss_SelectedIndexChanged: ", ex.Message, "")
        End Try
        Exit Sub
    End Sub
    Private Sub txtfilter_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.DoubleClick
        Try
            ' The current filter is handed to the dbatabfilt dialog through the shared
            ' dbatabfilt_value, and the dialog returns its edit in the same variable.
            dbatabfilt_value = txtfilter.Text
            dbatabfilt.dbatabfilt_title = "Specify filter"
            dbatabfilt.ShowDialog()
            ' The text box is written only if the dialog changed the value.
            If dbatabfilt_value <> txtfilter.Text Then
                txtfilter.Text = dbatabfilt_value
            End If
        Catch ex As Exception
            err_msg_simple("admcompare > txtfilter_DoubleClick: ", ex.Message, "")
        End Try
    End Sub
    Private Sub chkdiff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mendiff.Click
        On Error GoTo err_
        ' The menu item's check mark is toggled here in code and then read as the new filter
        ' state.
        mendiff.Checked = Not (mendiff.Checked)
        Dim show_only_diffs As Boolean = mendiff.Checked
        Dim msg As String = ""
        For Each dr As Xceed.Grid.DataRow In xgresults.DataRows
            ' A first-cell Tag of "ok" or "zero" marks a row as having no difference; only those
            ' rows are hidden, and turning the option off shows every row again.
            Dim blank As Boolean = (dr.Cells(0).Tag = "ok" Or dr.Cells(0).Tag = "zero")
            If show_only_diffs Then dr.Visible = Not blank Else dr.Visible = True
        Next
        Exit Sub
err_:
        Call err_msg_simple("mendiff", Err.Description, "")
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fprpt.CheckedChanged
        ' The report file name, its selectors and the report options are usable only while report
        ' generation is checked.
        If fprpt.Checked Then
            txtfname.Enabled = True
            comfsel.Enabled = True
            comview.Enabled = True
            chkrptdiffs.Enabled = True
            chkrptd.Enabled = True
            chkrpts.Enabled = True
        Else
            txtfname.Enabled = False
            comfsel.Enabled = False
            comview.Enabled = False
            chkrptdiffs.Enabled = False
            chkrptd.Enabled = False
            chkrpts.Enabled = False
        End If
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        ' Dispatch uses the first three characters of the item text, including the "&" mnemonic of
        ' the print item, so renaming a menu item changes which action runs.
        Dim selitem As String = Microsoft.VisualBasic.Left(e.ClickedItem.Text, 3)
        If selitem = "Sel" Then
            Call SelectAll()
        ElseIf selitem = "Cop" Then
            Call DoCopy()
        ElseIf selitem = "&Pr" Then
            Grid_Print(selected_grid)
        End If
    End Sub
    Private Sub mensave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mensave.Click
        Try

            Dim tmp As String = adm(0).title & vbCrLf & SaveCompOptions() & vbCrLf
            tmp = tmp & SaveCompareDetails(";", vbCrLf)
            Dim filename As String = objcomp_filename
            filename = get_save_file_name(filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "Save Object Compare options", file_dir(filename), True)
            ' An empty name means the dialog was cancelled; the remembered file name changes only
            ' when a file is actually chosen.
            If filename <> "" Then
                objcomp_filename = filename
                save_to_file(filename, tmp, False, True, False)
            End If
        Catch ex As Exception
            Call err_msg_simple("SaveOptions", ex, "")
        End Try


    End Sub
    Private Sub menopen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menopen.Click
        Try
            Dim tmp As String = ""
            Dim filename As String = objcomp_filename
            Dim initialDirectory As String = ""
            filename = get_open_file_name(filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "Open Object Compare options", Nothing, file_dir(filename))
            If filename = "" Then Exit Sub
            Dim compopts As String = ""
            tmp = read_file(filename, 0, False, True, False, True, True, "")
            ' Parses the file into adm(0) and compare_objects_list, and fills compopts with the
            ' options line. A non-empty message is shown and the load stops before any control is
            ' changed.
            Dim msg As String = adm_load_compoptions(tmp, adm(0), compare_objects_list, vbCrLf, ";", True, compopts)
            If msg <> "" Then
                MsgBox(msg)
                Exit Sub
            End If
            LoadCompOptions(compopts)
            'checked compare objects
            Dim compare_obj As compare_obj_type
            Dim i As Short
            For i = 1 To compare_objects_list.Count
                compare_obj = compare_objects_list.Item(i)
                ' The list box is 0-based and the Collection is 1-based, so list item i-1 takes
                ' the Do_Compare flag of collection item i.
                lstcomp.SetItemChecked(i - 1, compare_obj.Do_Compare)
            Next
            ' Calls the selection handler directly with Nothing arguments so the form refreshes
            ' for the newly loaded list.
            If lstcomp.Items.Count > 0 Then Call lstcomp_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            Call err_msg_simple("LoadOptions", ex, "")
        End Try
    End Sub

    Public Function SaveCompOptions() As String
        Try
            ' Holds 14 values, each followed by ';' (indexes 0 to 27). LoadCompOptions reads item
            ' n from tmp(2n-2); for example, item 9 is optresync1 at tmp(16), so both methods must
            ' keep this order.
            Dim tmp(27) As String
            tmp(0) = set_yn(chkcols.Checked, False)
            tmp(1) = ";"
            tmp(2) = set_yn(chkcase.Checked, False)
            tmp(3) = ";"
            tmp(4) = set_yn(fprpt.Checked, False)
            tmp(5) = ";"
            tmp(6) = txtfname.Text
            tmp(7) = ";"
            tmp(8) = set_yn(chkrptdiffs.Checked, False)
            tmp(9) = ";"
            tmp(10) = set_yn(chkrptd.Checked, False)
            tmp(11) = ";"
            tmp(12) = set_yn(chkrpts.Checked, False)
            tmp(13) = ";"
            tmp(14) = set_yn(chkschema.Checked, False)
            tmp(15) = ";"
            tmp(16) = set_yn(optresync1.Checked, False)
            tmp(17) = ";"
            tmp(18) = set_yn(optresync2.Checked, False)
            tmp(19) = ";"
            tmp(20) = txtresync.Text
            tmp(21) = ";"
            tmp(22) = set_yn(chkresyncC.Checked, False)
            tmp(23) = ";"
            tmp(24) = set_yn(chkresyncD.Checked, False)
            tmp(25) = ";"
            tmp(26) = CStr(cmbresync.SelectedIndex)
            tmp(27) = ";"

            SaveCompOptions = Join(tmp, "")
        Catch
            ' Any exception yields an empty string, and the save then writes an empty options
            ' line.
            SaveCompOptions = ""
        End Try
    End Function
    ''' <summary>
    ''' Copies the form's compare settings into an aqtobjcomp, which menbatch then turns into a
    ''' script line with SaveSettings.
    ''' </summary>
    Private Sub SaveScreenVarsToObjcomp(ByVal objcomp As aqtobjcomp)
        Try
            With objcomp
                .dbname(0) = db(0).Name
                .dbname(1) = db(1).Name
                ' A database name is copied only when a switch database is set; otherwise the
                ' object's existing value stays.
                If db(0).switchdbs <> "" Then .database(0) = db(0).switchdbs
                If db(1).switchdbs <> "" Then .database(1) = db(1).switchdbs
                ' The filter is skipped when it is empty or still shows the "Filter objects" text.
                If txtfilter.Text <> "" And txtfilter.Text <> "Filter objects" Then .filt = txtfilter.Text
                .schema(0) = _txtschema_0.Text
                .schema(1) = _txtschema_1.Text
                .objname = objname
                .compcols_by_name = chkcols.Checked
                .ignorecase = chkcase.Checked
                .do_report = fprpt.Checked
                .report_filename = txtfname.Text
                .report_only_diffs = chkrptdiffs.Checked
                .detailed_report = chkrptd.Checked
                .show_report = chkrpts.Checked
                .ignore_schema_names = chkschema.Checked
                ' Resync generation counts as on whenever the first resync option is not checked.
                .gen_resync = Not optresync1.Checked
                .resync_file = txtresync.Text
                .resync_schema1 = optresync2.Checked
                .resync_create = chkresyncC.Checked
                .resync_drop = chkresyncD.Checked
                .resync_show_file = cmbresync.SelectedIndex
            End With
        Catch ex As Exception
            If ralmevel Then MsgBox("SaveCompOptions " & ex.Message)
        End Try
    End Sub

    Private Sub LoadCompOptions(ByVal opt As String)
        Try
            Dim coll As Collection = splitup_line_coll(opt, ";", True, False, False, "", False, False, False, False)
            ' Fewer than 8 items leaves every control unchanged. Items 1–8 set the compare and
            ' report flags, and the resync fields are read only when there are at least 13 items.
            If coll.Count < 8 Then Exit Sub
            With coll
                chkcols.Checked = is_yes(coll.Item(1))
                chkcase.Checked = is_yes(coll.Item(2))
                fprpt.Checked = is_yes(coll.Item(3))
                txtfname.Text = coll.Item(4)
                chkrptdiffs.Checked = is_yes(coll.Item(5))
                chkrptd.Checked = is_yes(coll.Item(6))
                chkrpts.Checked = is_yes(coll.Item(7))
                chkschema.Checked = is_yes(coll.Item(8))
                If coll.Count >= 13 Then
                    optresync1.Checked = is_yes(coll.Item(9))
                    optresync2.Checked = is_yes(coll.Item(10))
                    txtresync.Text = coll.Item(11)
                    ' Called after optresync1 has been set, so SetResyncButtons receives the newly
                    ' loaded value.
                    Call SetResyncButtons(optresync1.Checked)
                    chkresyncC.Checked = is_yes(coll.Item(12))
                    chkresyncD.Checked = is_yes(coll.Item(13))
                    ' Item 14 is converted to the combo index. With exactly 13 items this read
                    ' throws, and the empty Catch ends the load while keeping the fields already
                    ' set.
                    cmbresync.SelectedIndex = coll.Item(14)
                End If
            End With
        Catch  'field not located
        End Try
    End Sub
    Private Sub menbatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menbatch.Click
        Try
            Dim objcomp As New aqtobjcomp
            Call SaveScreenVarsToObjcomp(objcomp)
            ' The script line appends the compare block as ",compare=(title;details)", using ','
            ' between fields and ';' between records instead of the file's ';' and CRLF.
            msg_box(objcomp.SaveSettings(True) & ",compare=(" & adm(0).title & ";" & SaveCompareDetails(",", ";") & ")", Me, "Object Compare Script", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        Catch ex As Exception
            Call err_msg_simple("SaveOptions", ex, "")
        End Try

    End Sub

End Class
