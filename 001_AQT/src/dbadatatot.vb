' Provides a dialog for choosing group calculations (Sum, Avg, Max, Min, Count) over the columns
' of the owning data form's grid `f.xgData` and handing them back to that form. On load,
' setup_grid builds a six-column tick grid and load_grid adds one row per source column and
' re-ticks any saved calculations. Each tick change goes through checkBox_CheckedChanged into
' sample_text, which rebuilds the GroupCalc collection and the footer text from every ticked cell.
' OK copies that collection and the option boxes back to `f` and calls its ApplyGroupCalc.
' change_text and unchange_text convert footer text between the "$n" notation and "' &
' GroupCalc(n) & '" form.
Imports Xceed.Grid
Imports Xceed.Grid.Collections
Imports Xceed.Grid.Editors
Imports Xceed.Utils.Collections
Imports Xceed.Editors

Friend Class dbadatatot
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Owning data form; it must be set before the dialog loads, because load_grid reads its grid
    ''' columns and saved group settings.
    ''' </summary>
    Public f As dbadata

    ''' <summary>
    ''' Label text per calculation, filled from index 1 by sample_text so index 0 stays unused; it
    ''' is enlarged with ReDim Preserve once more than 20 calculations are ticked.
    ''' </summary>
    Private calc_cols_text(20) As String
    ''' <summary>
    ''' Running number given to each calculation in sample_text, reset to zero on every rebuild, so
    ''' GroupCalc(n) numbering follows grid row order and then Sum-to-Count column order.
    ''' </summary>
    Private numcalcs As Short
    Private gridLoading As Boolean
    ''' <summary>
    ''' Stays Nothing until sample_text runs, which lets comok_Click tell whether any tick was
    ''' changed in this dialog.
    ''' </summary>
    Dim groupCalsCol As Collection

    ''' <summary>
    ''' For each "groupcalc" match it takes the text between the next "(" and the following ")", and
    ''' requires a number from 1 to numgroups; any other value shows a message and returns False.
    ''' </summary>
    Private Function check_formula(ByRef formula As String, ByRef numgroups As Short) As Boolean
        Dim ok As Boolean
        Dim x, posleft, posright As Integer
        Dim tgroup As String
        x = 1
        Do While x <> 0
            x = InStr(x, formula, "groupcalc", CompareMethod.Text)
            If x > 0 Then x = InStr(x, formula, "(")
            If x > 0 Then
                posleft = x
                posright = InStr(posleft, formula, ")")
                tgroup = Mid(formula, posleft + 1, posright - posleft - 1)
                If Not IsNumeric(tgroup) Then GoTo invalid_group
                Val(tgroup)
                If tgroup < 1 Or tgroup > numgroups Then GoTo invalid_group
            End If
        Loop
        ok = True
        GoTo skip_invalid
invalid_group:
        MsgBox("Formula contains an invalid GroupCalc")
skip_invalid:
        check_formula = ok
    End Function

    Private Sub load_grid()
        On Error GoTo err_load_grid

        Dim i, j As Short
        Dim i1 As Integer
        Dim thisrow As DataRow
        Dim non_numeric As Boolean

        ' One row per source column: Cells(0) holds the column title and the row Tag holds the
        ' column's index in f.xgData, which sample_text uses to look the title up again.
        For i = 0 To f.xgData.Columns.Count - 1
            thisrow = xg.DataRows.AddNew
            thisrow.Cells(0).Value = f.xgData.Columns(i).Title
            thisrow.Tag = f.xgData.Columns(i).Index
            ' For non-numeric columns only the Sum and Avg cells are locked and greyed with the
            ' form colour; xg_CurrentRowChanged later reads this ReadOnly flag to show its note.
            non_numeric = Not GridColIsNumeric(f.xgData.Columns(i))
            thisrow.Cells(1).ReadOnly = non_numeric
            thisrow.Cells(2).ReadOnly = non_numeric
            If non_numeric = True Then
                thisrow.Cells(1).BackColor = Me.BackColor
                thisrow.Cells(2).BackColor = Me.BackColor
            End If
            thisrow.EndEdit()
            thisrow = Nothing
        Next
        ' Every tick cell starts as False so the `<> False` test in sample_text has a value to
        ' compare on every row.
        For i = 0 To xg.DataRows.Count - 1
            For i1 = 1 To xg.Columns.Count - 1
                xg.DataRows(i).Cells(i1).Value = False
            Next
        Next
        ' Columns 1 to 5 are the five statistic columns set up in setup_grid.
        For i = 1 To 5
            AddHandler xg.Columns(i).CellEditorManager.ActivatingControl, AddressOf CheckBoxEditor_ActivatingControl
            AddHandler xg.Columns(i).CellEditorManager.DeactivatingControl, AddressOf CheckBoxEditor_DeactivatingControl
        Next

        ' With no saved calculations the method returns here, so the footer text and the two
        ' option check boxes keep their designer values.
        If f.groupcals Is Nothing Then Exit Sub
        If f.groupcals.Count < 1 Then Exit Sub
        txtfooter.Text = f.groupcalsText

        Dim col As String
        Dim stat As Xceed.Grid.StatFunction
        ' Saved calculations are matched back to rows by column title, not by index.
        For j = 1 To f.groupcals.Count
            col = DirectCast(f.groupcals(j), GroupCalc).colname
            stat = DirectCast(f.groupcals(j), GroupCalc).statistic
            setGridValues(col, stat)
        Next j

        ckbTextRow.Checked = f.groupcalsTxtRow
        chkscoll.Checked = f.groupcalsShowWhenCollapsed
        xg.SingleClickEdit = True
        Exit Sub
err_load_grid:
        err_msg_simple("load_grid", Err.Description, "")
    End Sub

    Private Sub CheckBoxEditor_ActivatingControl(ByVal sender As Object, ByVal e As CellEditorEventArgs)
        Dim checkBox_f As WinCheckBox = DirectCast(e.Control, WinCheckBox)
        ' Attached only while a cell's editor is active and detached again on deactivation, so
        ' just the editor being used pushes changes.
        AddHandler checkBox_f.CheckedChanged, AddressOf checkBox_CheckedChanged
    End Sub 'CheckBoxEditor_ActivatingControl

    Private Sub CheckBoxEditor_DeactivatingControl(ByVal sender As Object, ByVal e As CellEditorEventArgs)
        Dim checkBox_f As WinCheckBox = DirectCast(e.Control, WinCheckBox)
        RemoveHandler checkBox_f.CheckedChanged, AddressOf checkBox_CheckedChanged
    End Sub 'CheckBoxEditor_DeactivatingControl

    Private Sub checkBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Copies the new state into the template control and the cell straight away, so the value
        ' counts at once instead of only when the cell is left, and the footer is rebuilt on every
        ' click.
        DirectCast(xg.CurrentCell.CellEditorManager.TemplateControl,  _
            WinCheckBox).Checked = DirectCast(sender, WinCheckBox).Checked

        xg.CurrentCell.Value = DirectCast(sender, WinCheckBox).Checked

        'update the footer value
        sample_text()
    End Sub

    Private Sub setGridValues(ByVal col As String, ByVal stat As Xceed.Grid.StatFunction)
        If xg.Columns.Count < 1 Then Exit Sub
        If xg.DataRows.Count < 1 Then Exit Sub
        'Check rows for column name match and then set correct stat
        'This is a little painful, but will work OK
        'The whole way of making the group calcs is painful too (everytime we refresh the grid) due to problem of renaming variables and correspondence
        For i As Integer = 0 To xg.DataRows.Count - 1
            ' A title that appears on more than one row gets the tick on each such row; a
            ' statistic outside the five handled cases ticks nothing.
            If xg.DataRows(i).Cells(0).Value.ToString.Trim = col Then
                Select Case stat
                    Case Xceed.Grid.StatFunction.Sum
                        xg.DataRows(i).Cells(1).Value = True
                    Case Xceed.Grid.StatFunction.Avg
                        xg.DataRows(i).Cells(2).Value = True
                    Case Xceed.Grid.StatFunction.Max
                        xg.DataRows(i).Cells(3).Value = True
                    Case Xceed.Grid.StatFunction.Min
                        xg.DataRows(i).Cells(4).Value = True
                    Case Xceed.Grid.StatFunction.Count
                        xg.DataRows(i).Cells(5).Value = True
                End Select
            End If
        Next i
    End Sub

    Private Sub sample_text()
        Dim tcol As String
        Dim curr_stat As String
        Dim calc_text As String
        Dim footer_text As String
        Dim s_stat As Xceed.Grid.StatFunction
        Dim tgc As GroupCalc

        Try
            'run through grids and apply
            groupCalsCol = New Collection
            calc_text = ""
            footer_text = ""
            numcalcs = 0
            txtfooter.Text = ""

            For row_loop As Integer = 0 To xg.DataRows.Count - 1
                'Now check each row of the grid for ticks
                For i As Short = 1 To 5
                    ' Example: row "Price" ticked for Sum and Max and row "Qty" ticked for Count
                    ' give GroupCalc(1) Sum of Price, GroupCalc(2) Max of Price and GroupCalc(3)
                    ' Count of Qty.
                    If xg.DataRows(row_loop).Cells(i).Value <> False Then
                        Select Case i
                            Case 1
                                curr_stat = "Sum"
                                s_stat = Xceed.Grid.StatFunction.Sum 'note reordering making valid with the GroupCalc function
                            Case 2
                                curr_stat = "Average"
                                s_stat = Xceed.Grid.StatFunction.Avg
                            Case 3
                                curr_stat = "Max"
                                s_stat = Xceed.Grid.StatFunction.Max
                            Case 4
                                curr_stat = "Min"
                                s_stat = Xceed.Grid.StatFunction.Min
                            Case 5
                                curr_stat = "Count"
                                s_stat = Xceed.Grid.StatFunction.Count
                            Case Else
                                curr_stat = ""
                        End Select
                        tgc = New GroupCalc
                        tcol = CStr(xg.DataRows(row_loop).Tag)
                        numcalcs = numcalcs + 1
                        ' The stored column name comes from the grid cell, while the label text
                        ' below uses the Tag index into f.xgData.
                        tgc.colname = CStr(xg.DataRows(row_loop).Cells(0).Value)
                        tgc.statistic = s_stat
                        groupCalsCol.Add(tgc)

                        calc_text = curr_stat & " of " & Me.f.xgData.Columns(Integer.Parse(tcol)).Title & " is GroupCalc(" & numcalcs & ") "

                        If numcalcs > UBound(calc_cols_text) Then ReDim Preserve calc_cols_text(numcalcs)
                        calc_cols_text(numcalcs) = curr_stat & " of " _
                            & Me.f.xgData.Columns(Integer.Parse(tcol)).Title & ":"

                        ' Each calc_text ends in a space and pieces are joined with another space,
                        ' so the footer reads "Sum of Price is GroupCalc(1)  Max of Price is
                        ' GroupCalc(2) ".
                        If footer_text = "" Then
                            footer_text = calc_text
                        Else
                            footer_text = footer_text & " " & calc_text
                        End If
                    End If
                Next i
            Next row_loop
            txtfooter.Text = footer_text
            ' The caller's settings are replaced only when OK is pressed.
        Catch ex As Exception
            MsgBox("dbadatatot > sample_text: " & ex.Message)
        End Try
    End Sub

    Private Sub setup_grid()
        xg.DataRows.Clear()
        xg.Columns.Clear()
        ' Builds one string column for the title and five boolean tick columns, in the Sum, Avg,
        ' Max, Min, Count order that the rest of the form addresses by position.
        grid_setcols_xg(xg, "Column,Sum,Avg,Max,Min,Count", "200,60,60,60,60,60", False, "s,b,b,b,b,b", "", "t,f,f,f,f,f", True, "", False, "")
        xg.Title = "Calculations"
        ColumnManagerRow1.Visible = True
        GroupByRow1.Visible = False
        ' Column reordering is turned off because cells are read and written by fixed position 1
        ' to 5.
        ColumnManagerRow1.AllowColumnReorder = False
        set_font_xg(xg, opt.db_fontname.value, opt.db_fontsize.value, True, True, opt.db_fontscript.value)
        xg.SingleClickEdit = True
    End Sub
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub

    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(44)
    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        ' groupCalsCol is only created in sample_text; with no tick changed in this dialog the
        ' saved calculations are used.
        If groupCalsCol Is Nothing Then groupCalsCol = f.groupcals
        ' With neither a new nor a saved collection, a message is shown and the dialog stays open.
        If groupCalsCol Is Nothing Then
            MsgBox("Could not find any groupings")
            Exit Sub
        End If
        f.groupcals = groupCalsCol
        f.groupcalsTxtRow = ckbTextRow.Checked
        f.groupcalsText = txtfooter.Text
        f.groupcalsShowWhenCollapsed = chkscoll.Checked

        ' Settings are written to `f` before ApplyGroupCalc runs so it works from the new values.
        f.ApplyGroupCalc()
        If ckbTextRow.Checked = False Then
            ' Without a text row only one calculation per column is shown, so the user is told
            ' when a column has more than one.
            If CheckNumCalsOnColumn(groupCalsCol) Then
                MsgBox("Only one calculation will be made for each column. To calculate more, select: Show as text row")
            End If
        End If

        Me.Close()
    End Sub

    Private Function CheckNumCalsOnColumn(ByVal c As Collection) As Boolean
        Try
            'check if more than one calculation is being made for a column
            'do this by comparing colname in gc collection
            Dim exists As Boolean = False
            Dim col As String = ""
            Dim i_Curr As Integer = 0
            Dim i_colin As Integer = 0
            ' Counts, for each entry, how many entries share its column name; a count above 1
            ' means a duplicate and returns True at once.
            For i = 1 To c.Count
                i_Curr = 0
                col = CType(c(i), GroupCalc).colname
                For Each grpcall As GroupCalc In c
                    If grpcall.colname = col Then i_Curr += 1
                Next
                'i_Curr goes up if matching column occurs in collection
                If i_Curr > 1 Then Return True
            Next i
            'outside loop which runs all through the collection
            Return False
        Catch ex As Exception
        End Try
    End Function

    Private Function change_text(ByRef s As String) As String
        'this is to convert text to -- format used in the proc - i.e. ' & stats(i) & '
        Dim tstring As String
        Dim a As Short
        ' Text with no "$" is returned unchanged and is not quoted.
        If InStr(s, "$") = 0 Then
            tstring = s
            GoTo skip_conversion
        End If
        tstring = "'" & s & "'"
        ' Example: "Total $1" becomes "'Total ' & GroupCalc(1) & ''" and, after the trailing "&
        ' ''" is cut off, "'Total ' & GroupCalc(1) ".
        For a = 1 To 10
            tstring = Replace(tstring, "$" & a, "' & GroupCalc(" & a & ") & '")
        Next
        If Microsoft.VisualBasic.Right(tstring, 4) = "& ''" Then
            tstring = Microsoft.VisualBasic.Left(tstring, Len(tstring) - 4)
        End If
skip_conversion:
        change_text = tstring
    End Function

    Private Function unchange_text(ByRef s As String) As String
        Dim tstring As String
        Dim a As Short
        tstring = s
        ' Reverses change_text for $1 to $10, also turning any bare GroupCalc(n) into $n, then
        ' drops the leading quote and passes the text to remove_last_char to drop a final quote.
        For a = 1 To 10
            tstring = Replace(tstring, "' & GroupCalc(" & a & ") & '", "$" & a)
            tstring = Replace(tstring, "GroupCalc(" & a & ")", "$" & a)
        Next
        If Microsoft.VisualBasic.Left(tstring, 1) = "'" Then tstring = Mid(tstring, 2)
        tstring = remove_last_char(tstring, "'")
        unchange_text = tstring
    End Function

    Private Sub dbadatatot_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)

        txtfooter.Text = ""
        groupCalsCol = Nothing

        ' gridLoading is True only while the grid is built and filled from the saved settings.
        gridLoading = True
        grid_setup_xg(xg, True, True, "simple")
        setup_grid()
        load_grid()  'load grid values from data
        gridLoading = False
        ' The footer text can be edited only when the text row option is ticked;
        ' ckbTextRow_CheckStateChanged keeps this in step afterwards.
        If ckbTextRow.Checked = False Then
            txtfooter.Enabled = False
        End If
        ' Group calculations need typed grid columns, so the user is warned when that display
        ' option is off.
        If opt.grid_format.value = False Then
            MsgBox("Note: to use Group Calculations you should set Options > Display Options > ""Use Correct Data Types for Grid Columns"" (then refresh the grid)", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxHelp)
        End If

    End Sub

    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged
        If xg.CurrentRow Is Nothing Then Exit Sub
        ' The Sum cell's ReadOnly flag, set in load_grid, marks a non-numeric source column.
        If xg.DataRows(xg.DataRows.IndexOf(DirectCast(xg.CurrentRow, DataRow))).Cells(1).ReadOnly = True Then
            ToolStripStatusLabel1.Text = "Note: column is not numeric. Sum and Avg are disabled"
        Else
            ToolStripStatusLabel1.Text = ""
        End If
    End Sub

    Private Sub dataRowTemplate1_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.CellValueChanged
    End Sub

    Private Sub ckbTextRow_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbTextRow.CheckStateChanged
        If ckbTextRow.Checked = False Then
            txtfooter.Enabled = False
        Else
            txtfooter.Enabled = True
        End If
    End Sub

End Class
