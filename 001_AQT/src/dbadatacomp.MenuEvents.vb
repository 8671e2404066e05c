' Handles the menus, tabs and controls of a form that compares data from two sources, each a table
' or a query, shown side by side in grids xg0 and xg1. The handlers open and save a compare spec
' as a text file, view the spec, print or select in a result grid, find the next result row not
' marked "ok", and pass results to another program. The handlers share state with the rest of the
' form: datacomp_options, compare_source_is_table, db, txtdetail and datacomp_filename. Saving and
' viewing both run check_ok(True) and then set_options before datacomp_save_settings builds the
' text, so the text matches the current controls. Changing a side's source kind or query reloads
' that side's column grid and clears its key text.
#Region "Imports"

Imports System
Imports System.Management
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data
Imports System.IO
Imports Microsoft.VisualBasic
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Utils
Imports Xceed.Editors
Imports Xceed.UI
Imports aqtdbinterface


#End Region

Partial Friend Class dbadatacomp
    Inherits System.Windows.Forms.Form

#Region "Events - dbadatacomp"

    ''' <summary>
    ''' The dialog is modal and owned by dbamdi, so build_sendto runs only after the dialog has
    ''' closed and sees whatever it changed.
    ''' </summary>
    Private Sub mencust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencust.Click
        dbasendto.ShowDialog(dbamdi)
        Call build_sendto()
    End Sub

    Private Sub mengprint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengprint.Click
        Call Grid_Print(xg0)
    End Sub

    Private Sub tsmenuPrintRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmenuPrintRight.Click
        Call Grid_Print(xg1)
    End Sub
    Private Sub pic_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
    End Sub
    ''' <summary>
    ''' The help topic depends on the selected tab: tab 1 gives 1580, the columns tab (3) gives 1582
    ''' and tab 4 gives 1581. Any other tab, for example tab 0 or 2, falls back to topic 56.
    ''' </summary>
    Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        Dim hnum As Short

        Select Case ss.SelectedIndex
            Case 1
                hnum = 1580
            Case 3 ' columns tab
                hnum = 1582
            Case 4
                hnum = 1581
            Case Else
                hnum = 56
        End Select
        Call show_help(hnum)
    End Sub

    ''' <summary>
    ''' Searches down xg0 for the next row whose first cell Tag is not "ok", starting just below the
    ''' current row. With no current data row, the search starts at row 0.
    ''' </summary>
    Private Sub mennonmatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennonmatch.Click
        On Error GoTo men_no_match

        If (xg0.DataRows.Count < 1) Then
            MsgBox("No data in the Results grids")
            Exit Sub
        End If

        Dim current_num As Integer
        If TypeOf xg0.CurrentRow Is Xceed.Grid.DataRow Then
            current_num = xg0.DataRows.IndexOf(DirectCast(xg0.CurrentRow, Xceed.Grid.DataRow))
        Else
            current_num = -1
        End If

        ' Example: if the current row has index 2, the search starts at index 3. If it was the
        ' last row, current_num now equals the row count and the handler exits with no message.
        current_num += 1

        If current_num = xg0.DataRows.Count Then
            Exit Sub
        End If

        Dim r As Integer

        ' current_num goes up once per pass, in step with r, so the row made current at a match is
        ' row r. Example: row 5 is not "ok", so row 5 becomes current and the status bar shows
        ' row=6, because it counts from one.
        For r = current_num To xg0.DataRows.Count - 1
            If CType(CType(xg0.DataRows(r), Xceed.Grid.CellRow).Cells(0), Xceed.Grid.GridElement).Tag <> "ok" Then
                xg0.CurrentRow = xg0.DataRows(current_num)
                xg0.CurrentRow.BringIntoView()
                current_num += 1
                ToolStripStatusLabel1.Text = "Non-matching row found at row=" & r + 1
                Exit Sub
            End If

            current_num += 1
        Next

        ' The loop has run to the end, so current_num now equals the number of data rows.
        MsgBox("No non-matching rows were found after row " & current_num)
        Exit Sub
men_no_match:
        Call err_msg_simple("men_no_match", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Loads a compare spec from a file. datacomp_set_options returns "" on success or message
    ''' text, and that text is shown and the load stopped. Any run-time error ends with the
    ''' invalid-format message, whatever its cause.
    ''' </summary>
    Private Sub menopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopen.Click
        On Error GoTo men_open_err
        Dim aqtfile As String
        Dim aqtset As String
        Dim dbname As String = ""
        Dim fn As String


        fn = get_open_file_name(datacomp_filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|csv Files (*.csv)|*.csv", 2, "Open Data Compare options", Nothing, "")
        If fn = "" Then Exit Sub

        If Not fileexists(fn, True) Then
            MsgBox("File " & fn & " does not exist")
            Exit Sub
        End If

        aqtfile = read_file(fn, 0, False, True, False, True, True, "")
        aqtset = datacomp_set_options(aqtfile)
        If aqtset <> "" Then
            MsgBox(aqtset)
            Exit Sub
        End If
        ' The parsed options go into the controls before check_ok(False) looks at the form again.
        Call load_options(True)

        Call check_ok(False)
        ToolStripStatusLabel1.Text = "Compare spec retrieved OK"

        ' Check if we can work with the database
        If db(0) Is Nothing Then
            ' When neither side is connected, the names are joined with ", ". Example: "A" and "B"
            ' give "A, B", and the same name on both sides is listed once. When db(0) is
            ' connected, dbname is still "" here, so only side 1's name can be added.
            dbname = datacomp_options.dbname(0)
        End If

        If db(1) Is Nothing Then
            If dbname <> datacomp_options.dbname(1) Then
                dbname = concat(dbname, datacomp_options.dbname(1), ", ")
            End If
        End If

        If dbname <> "" Then
            MsgBox("Note: " & "You are not signed onto database ".ToLower & dbname)
        End If

        Exit Sub
men_open_err:
        MsgBox("Note: file in invalid format. Will not be loaded.")
        Exit Sub


    End Sub

    Private Sub menoptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menoptions.Click
        Try

            ' opt_flag is set to "N" before the dialog opens, and the dialog gets the first side's
            ' connection.
            opt_flag = "N"

            dbaoptions.db = db(0)
            dbaoptions.ShowDialog()

        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > menoptions_Click: ", ex.Message, "")
        End Try
    End Sub


    Private Sub menprint_Click()
    End Sub


    Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
        ' save compare settings to external file

        On Error GoTo menssave_err
        Dim aqtfile As String
        Dim r As Short
        Dim fn As String


        ' check_ok(True) must pass before anything is saved, so an invalid spec is never written.
        If Not check_ok(True) Then Exit Sub


        fn = get_save_file_name(datacomp_filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|csv Files (*.csv)|*.csv", 2, "Save Data Compare options", "", True)
        If fn <> "" Then
            ' The chosen path is kept in datacomp_filename, which later open and save dialogs
            ' start from.
            datacomp_filename = fn

            ' set_options copies the controls into the options before datacomp_save_settings turns
            ' them into text. Without it, the file would hold older values.
            Call set_options()

            ' save_to_file returns 2 on failure. s_Click uses the same return code.
            r = save_to_file(fn, datacomp_save_settings(), True, True, False)
            If r = 2 Then
                MsgBox("Saved failed")
            End If

        End If

        Exit Sub
menssave_err:
        Call err_msg_simple("mensave_Click", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Only the grid with focus is acted on. If neither result grid has focus, nothing happens.
    ''' </summary>
    Private Sub mensellall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensellall.Click

        Try
            If xg0.Focused Then
                gridsel_xg0.SelectAll()
            ElseIf xg1.Focused Then
                gridsel_xg1.SelectAll()
            End If
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > mensellall_Click: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the same settings text that mensave writes, after the same check_ok and set_options
    ''' steps.
    ''' </summary>
    Private Sub menview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menview.Click


        Try

            If Not check_ok(True) Then Exit Sub

            Call set_options()
            Call msg_box(datacomp_save_settings, Me, "Compare Options", True, False, False, False, Nothing, True, db(0), False, 0, False, False, "", False)

        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > menview_Click: ", ex.Message, "")
        End Try

    End Sub


    Private Sub menviewdata_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menviewdata.Click


        Try
            If xg0.Focused Then
                Call viewdata(xg0)
            ElseIf xg1.Focused Then
                Call viewdata(xg1)
            End If
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > menviewdata_Click: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Side 0 switches between table and query. The filter box works only with a table source, so
    ''' it is disabled for a query. The column grid is reloaded and the key text cleared, because
    ''' the old keys may not exist in the new source.
    ''' </summary>
    Private Sub optcompfrom_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcompfrom.CheckedChanged
        Try

            If _optcompfrom_0.Checked Then
                compare_source_is_table(0) = True
                txtfilter(0).Enabled = True
                lblfilter(0).Enabled = True

                _txttable_0.Visible = True
                _txtquery_0.Visible = False
            Else
                compare_source_is_table(0) = False
                txtfilter(0).Enabled = False
                lblfilter(0).Enabled = False

                _txttable_0.Visible = False
                _txtquery_0.Visible = True
            End If

            Call load_xgcols(0)
            txtpk(0).Text = ""
            Call check_ok(False)

        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > optcompfrom_CheckedChanged: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Side 1 follows the same steps as optcompfrom, using index 1.
    ''' </summary>
    Private Sub optcompto_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcompto.CheckedChanged
        Try

            If _optcompto_0.Checked Then
                compare_source_is_table(1) = True
                txtfilter(1).Enabled = True
                lblfilter(1).Enabled = True

                _txttable_1.Visible = True
                _txtquery_1.Visible = False

            Else
                compare_source_is_table(1) = False
                txtfilter(1).Enabled = False
                lblfilter(1).Enabled = False

                _txttable_1.Visible = False
                _txtquery_1.Visible = True

            End If

            Call load_xgcols(1)
            txtpk(1).Text = ""
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > optcompto_CheckedChanged: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Each send-to menu item holds its sendto index in Tag. A Tag of 0 means no entry, and the
    ''' handler does nothing. An entry with no file type gets "txt".
    ''' </summary>
    Private Sub s_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles s.Click
        Dim Index As Short = s.GetIndex(eventSender)

        Dim aqtfile As String
        Dim dummy As Integer
        Dim type As Short
        Dim r As Short
        Dim sfile As String

        On Error GoTo s_click_err

        type = s(Index).Tag
        If type = 0 Then Exit Sub

        If sendto(type).fType = "" Then sendto(type).fType = "txt"

        aqtfile = get_aqtfile(xgtext)

        If aqtfile <> "" Then
            ' The results file is copied under the entry's file type; with that type already, it is
            ' used as it is.
            sfile = copy_file_with_ext(aqtfile, sendto(type).fType)
        Else

            ' When there is no results file, the grid text xgtext is written to the Windows temp
            ' folder as "aqt." plus the type. Example: type "csv" gives aqt.csv in that folder.
            sfile = wintempdir & "aqt." & sendto(type).fType

            ' Save the file
            ' v9.1.4 changed line below to use error code returned from function
            r = save_to_file(sfile, xgtext, False, False, False)

            If r = 2 Then
                MsgBox("Saved failed")

                Exit Sub
            End If

        End If

        ' With no program set, ShellExecute "open" lets Windows choose the program associated with
        ' the file's extension. Otherwise the program runs with the file path in quotes, so paths
        ' with spaces work.
        If sendto(type).prog = "" Then

            dummy = ShellExecute(Me.Handle.ToInt32, "open", sfile, 1, vbNullString, 1)

        Else
            dummy = Shell(sendto(type).prog & " """ & sfile & """", 1)
        End If

        Exit Sub

s_click_err:

        Call err_msg_simple("s_Click", Err.Description, "")

    End Sub


    ''' <summary>
    ''' Tab 4 holds the result grids and the non-match and copy menus. Tab 3 holds the column grids
    ''' and their frames. Each control is visible or enabled only on its own tab.
    ''' </summary>
    Private Sub ss_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ss.SelectedIndexChanged
        Try

            Static old_ss As Short = ss.SelectedIndex

            ' Is the 2nd column visible?
            xg0.Visible = ss.SelectedIndex = 4
            xg1.Visible = ss.SelectedIndex = 4
            xgcols0.Visible = ss.SelectedIndex = 3
            xgcols1.Visible = ss.SelectedIndex = 3
            frmcol.Visible = ss.SelectedIndex = 3
            frmcol2.Visible = ss.SelectedIndex = 3
            mennonmatch.Enabled = ss.SelectedIndex = 4
            mencopy.Enabled = ss.SelectedIndex = 4

            old_ss = ss.SelectedIndex

            ' The buttons are shown only while a compare runs and tab 4 is selected. In that same
            ' case, grid_visible gets False; in every other case it gets True.
            Call show_vis_buttons(running_compare And ss.SelectedIndex = 4)
            Call grid_visible(Not running_compare Or ss.SelectedIndex <> 4)

            If ss.SelectedIndex = 1 Then
                Call resync_msg()
            End If
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > ss_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub
    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try

            ' Only status text longer than 30 characters is shown in a message box, so the full
            ' text can be read.
            If Len(ToolStripStatusLabel1.Text) > 30 Then Call msg_box(ToolStripStatusLabel1.Text, dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > ToolStripStatusLabel1_Click: ", ex.Message, "")
        End Try
    End Sub
    Private Sub txtfilter_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.DoubleClick
        Try
            Dim Index As Short = txtfilter.GetIndex(eventSender)

            ' The text goes to the editor dialog through the shared txtdetail variable. It is set
            ' before ShowDialog and read back after the dialog closes, and that order carries the
            ' edit both ways.
            txtdetail = txtfilter(Index).Text
            dbatxtdetail.ShowDialog()
            txtfilter(Index).Text = txtdetail
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > txtfilter_DoubleClick: ", ex.Message, "")
        End Try
    End Sub

    Private Sub txtquery_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtquery.DoubleClick
        Try
            Dim Index As Short = txtquery.GetIndex(eventSender)

            ' Same round trip through txtdetail as txtfilter_DoubleClick, for the query box.
            txtdetail = txtquery(Index).Text
            dbatxtdetail.ShowDialog()
            txtquery(Index).Text = txtdetail


        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > txtquery_DoubleClick: ", ex.Message, "")
        End Try
    End Sub
    Private Sub txtquery_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtquery.Enter
        Try
            Dim Index As Short = txtquery.GetIndex(eventSender)

            ' Selects the whole query, so typing replaces it.
            If Len(txtquery(Index).Text) > 0 Then
                txtquery(Index).SelectionStart = 0
                txtquery(Index).SelectionLength = Len(txtquery(Index).Text)
            End If

            ' The status text is always taken from query box 0's tooltip, whichever box gained
            ' focus.
            ToolStripStatusLabel1.Text = ToolTip1.GetToolTip(txtquery(0))
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > txtquery_Enter: ", ex.Message, "")
        End Try
    End Sub

    Private Sub txtquery_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtquery.Leave
        Try
            Dim Index As Short = txtquery.GetIndex(eventSender)

            ' Reloading happens only when the text differs from the stored query, so leaving the
            ' box without an edit keeps the column grid and key text.
            If txtquery(Index).Text <> datacomp_options.query(Index) Then

                Call load_xgcols(Index)

                txtpk(Index).Text = ""

                ' The new text is stored last, so the next Leave compares against it.
                datacomp_options.query(Index) = txtquery(Index).Text
            End If
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > txtquery_Leave: ", ex.Message, "")
        End Try

    End Sub
    Private Sub chksep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call set_sep_enab()
    End Sub

    Private Sub set_sep_enab()

        ' The separator controls are enabled only when chksep is checked and _optgen_0 is not.
        Dim b As Boolean = chksep.Checked And Not _optgen_0.Checked

        _comfsel_2.Enabled = b
        _comfsel_3.Enabled = b
        _comfsel_4.Enabled = b
        txtgensep_0.Enabled = b
        txtgensep_1.Enabled = b
        txtgensep_2.Enabled = b
        comsepview_0.Enabled = b
        comsepview_1.Enabled = b
        comsepview_2.Enabled = b
        chkseponly.Enabled = b


    End Sub


    Private Sub _comref_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comref_0.Click
        Dim Index As Short

        Try
            Index = 0

            ' The key text is read before changed_table runs and then passed to
            ' set_pks_in_column_grid, so the keys are applied again after changed_table.
            Dim spks As String = txtpk(Index).Text

            Call changed_table(Index, False)

            Call set_pks_in_column_grid(Index, spks)
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > _comref_0_Click: ", ex.Message, "")
        End Try
    End Sub
    Private Sub _comref_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comref_1.Click
        Dim Index As Short

        Try
            Index = 1

            ' Same steps as _comref_0_Click, for side 1.
            Dim spks As String = txtpk(Index).Text

            Call changed_table(Index, False)

            Call set_pks_in_column_grid(Index, spks)
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > _comref_1_Click: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Inserts a blank row in xgCols(1) at the current row's position. A row is added at the end,
    ''' each row from there up to the insert point takes the values of the row above, and then the
    ''' row at the insert point is cleared.
    ''' </summary>
    Private Sub _cominsert_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cominsert_0.Click
        Dim k As Integer, r As Short
        On Error GoTo comabove

        If xgCols(1).CurrentRow Is Nothing Then
            r = 0
        ElseIf TypeOf xgcols1.CurrentRow Is Xceed.Grid.DataRow Then
            ' example: if current is 2
            ' Move 1 -> 3, blank line 2
            r = CShort(xgCols(1).DataRows(xgCols(1).DataRows.IndexOf(DirectCast(xgCols(1).CurrentRow, Xceed.Grid.DataRow))).Index)
        Else
            r = 0
        End If

        ' The new row's four cells are filled and EndEdit is called, so the row is committed
        ' before the loop below copies values into it.
        Dim blankrow As Xceed.Grid.DataRow = xgCols(1).DataRows.AddNew
        CType(blankrow, Xceed.Grid.CellRow).Cells(0).Value = False
        CType(blankrow, Xceed.Grid.CellRow).Cells(1).Value = False
        CType(blankrow, Xceed.Grid.CellRow).Cells(2).Value = ""
        CType(blankrow, Xceed.Grid.CellRow).Cells(3).Value = ""
        CType(blankrow, Xceed.Grid.CellRow).EndEdit()
        blankrow = Nothing

        If xgCols(1).DataRows.Count > 0 Then

            ' Example: with rows 0 to 4 and current row 2, the new row is 5. The loop copies row 4
            ' into 5, 3 into 4 and 2 into 3, and row 2 is then blanked. With no current row, r is
            ' 0 and the blank row goes to the top.
            For k = xgCols(1).DataRows.Count - 1 To r + 1 Step -1
                CType(xgCols(1).DataRows(k), Xceed.Grid.CellRow).Cells(0).Value = CType(xgCols(1).DataRows(k - 1), Xceed.Grid.CellRow).Cells(0).Value
                CType(xgCols(1).DataRows(k), Xceed.Grid.CellRow).Cells(1).Value = CType(xgCols(1).DataRows(k - 1), Xceed.Grid.CellRow).Cells(1).Value
                CType(xgCols(1).DataRows(k), Xceed.Grid.CellRow).Cells(2).Value = CType(xgCols(1).DataRows(k - 1), Xceed.Grid.CellRow).Cells(2).Value
                CType(xgCols(1).DataRows(k), Xceed.Grid.CellRow).Cells(3).Value = CType(xgCols(1).DataRows(k - 1), Xceed.Grid.CellRow).Cells(3).Value


            Next
        Else

            r = 0
        End If
        Dim row As Xceed.Grid.DataRow = xgCols(1).DataRows(r)
        CType(row, Xceed.Grid.CellRow).Cells(0).Value = False
        CType(row, Xceed.Grid.CellRow).Cells(1).Value = False
        CType(row, Xceed.Grid.CellRow).Cells(2).Value = ""
        CType(row, Xceed.Grid.CellRow).Cells(3).Value = ""
        row = Nothing


        ' Make the input line the current row so it is highlighted
        xgCols(1).CurrentRow = xgCols(1).DataRows(r)

        ' The column-grid style is set again after the rows are changed.
        Call set_xgcols_style()

        Exit Sub
comabove:
        Call err_msg_simple("comabove", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Removes the current row of xgCols(1). Nothing happens if there is no current row or it is
    ''' not a data row.
    ''' </summary>
    Private Sub _cominsert_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cominsert_1.Click

        Try
            If xgCols(1).CurrentRow Is Nothing Then
                Exit Sub
            End If

            If TypeOf xgCols(1).CurrentRow Is Xceed.Grid.DataRow Then
                xgCols(1).DataRows.Remove(DirectCast(xgCols(1).CurrentRow, Xceed.Grid.DataRow))
            End If

        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > _cominsert_1_Click: ", ex.Message, "")
        End Try
    End Sub

#End Region

#Region "Scroll - dbadatacomp"

    ''' <summary>
    ''' Keeps the second column grid in line with the first: the row with the same index becomes
    ''' selected and current. The index is capped at the last row. Example: row 7 chosen on the left
    ''' with 5 rows on the right selects row 4. Nothing happens unless both grids have rows.
    ''' </summary>
    Private Sub xgcols0_CurrentRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgcols0.CurrentRowChanged
        Dim r As Integer

        Try

            If xgCols(1).DataRows.Count >= 1 And
                    xgCols(0).DataRows.Count >= 1 Then
                r = xgCols(0).DataRows(xgCols(0).DataRows.IndexOf(DirectCast(xgCols(0).CurrentRow, Xceed.Grid.DataRow))).Index

                If r > xgCols(1).DataRows.Count - 1 Then
                    r = xgCols(1).DataRows.Count - 1
                End If
                xgCols(1).SelectedRows.Clear()
                CType(xgCols(1).DataRows(r), Xceed.Grid.CellRow).IsSelected = True
                xgCols(1).CurrentRow = xgCols(1).DataRows(r)
            End If
        Catch ex As Exception
            Call err_msg_simple("dbadatacomp > xgcols0_CurrentRowChanged: ", ex.Message, "")
        End Try

    End Sub


#End Region


End Class
