' Menu, toolbar and grid event handlers for a form that shows one table row as grid rows, one grid
' row per table column, with the value in grid column 4. The edit mode lives in the shared string
' upmode: "*" display, "U" update, "D" delete, "I" duplicate, "N" new. menmode_Click switches
' modes, reconfigures the grid columns and reloads rows through get_row_new. Toolbar clicks in
' ts_ItemClicked are routed by item name to the same menu handlers. xg_CurrentRowChanged refreshes
' the helper buttons and status text for the selected column, and it does nothing while
' Gridloading is set.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Xceed.Grid
Imports Xceed.Utils
Imports Xceed.Editors
Imports Xceed.Grid.Persistence
Imports Xceed.Grid.Editors
Imports Syncfusion.Windows.Forms
Imports Xceed.UI
#Const vbdebug = False
Partial Friend Class dbarownew


    ''' <summary>
    ''' Mode switch; index is the position in the menmode control array (0 display, 1 update, 2
    ''' delete, 3 duplicate, 4 new), so the toolbar can call it with menmode(n) as sender. The order
    ''' is: finish editing, guard unsaved changes, set menu checks, reconfigure columns, set up the
    ''' mode, reload rows if needed, refresh the current row.
    ''' </summary>
    Private Sub menmode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menmode.Click
        Dim index As Short = menmode.GetIndex(eventSender)
        On Error GoTo err_Renamed
        If gridsel IsNot Nothing Then
            gridsel.ResetSelection()
        End If
        ' Ends any cell edit in progress (passing True) so the typed value is in the grid before
        ' has_made_changes is tested below.
        If xg.CurrentCell IsNot Nothing Then
            If xg.CurrentCell.IsBeingEdited Then
                xg.CurrentCell.LeaveEdit(True)
            End If
        End If
        ' Unsaved edits are only checked when leaving an editing mode for display, delete or new;
        ' if check_changes returns False the whole switch is abandoned and the old mode stays. For
        ' display and delete the row is also reloaded here; for new the flag is just cleared,
        ' because entering "N" reloads further down.
        If (upmode = "U" Or upmode = "I" Or upmode = "N") _
                And (index = 0 Or index = 2 Or index = 4) _
                And has_made_changes Then
            If Not check_changes() Then Return
            If has_made_changes And (index = 0 Or index = 2) Then
                has_made_changes = False
                get_row_new(False, False)
            End If
            has_made_changes = False
        End If

        ' The caption is set again after upmode changes further down.
        set_caption()
        ' Exactly one of the five mode menu items ends up checked.
        Select Case index
            Case 0
                _menmode_0.Checked = True
                _menmode_1.Checked = False
                _menmode_2.Checked = False
                _menmode_3.Checked = False
                _menmode_4.Checked = False
            Case 1
                _menmode_0.Checked = False
                _menmode_1.Checked = True
                _menmode_2.Checked = False
                _menmode_3.Checked = False
                _menmode_4.Checked = False
            Case 2
                _menmode_0.Checked = False
                _menmode_1.Checked = False
                _menmode_2.Checked = True
                _menmode_3.Checked = False
                _menmode_4.Checked = False
            Case 3
                _menmode_0.Checked = False
                _menmode_1.Checked = False
                _menmode_2.Checked = False
                _menmode_3.Checked = True
                _menmode_4.Checked = False
            Case 4
                _menmode_0.Checked = False
                _menmode_1.Checked = False
                _menmode_2.Checked = False
                _menmode_3.Checked = False
                _menmode_4.Checked = True
        End Select

        ' The previous mode is kept so the reload decisions further down can compare the old and
        ' new modes.
        Dim old_upmode As String = upmode
        ' Column 1 is the check column, titled "Where" in update/delete and "Include" in
        ' duplicate/new; column 2 is shown only in update; value column 4 is editable in update,
        ' duplicate and new.
        Select Case index
            Case 0
                upmode = "*"
                xg.Columns(1).Visible = False
                xg.Columns(2).Visible = False
                xg.Columns(4).ReadOnly = True
                pictbut.Visible = False
                PreviousRow = Nothing
                lblmsg.Visible = False
            Case 1
                upmode = "U"
                comupd.Text = "Update"
                xg.Columns(1).Visible = True
                xg.Columns(1).Title = "Where"
                xg.Columns(2).Visible = True
                xg.Columns(4).ReadOnly = False
                pictbut.Visible = True
                lblmsg.Visible = True
            Case 2
                upmode = "D"
                comupd.Text = "Delete"
                xg.Columns(1).Visible = True
                xg.Columns(1).Title = "Where"
                xg.Columns(2).Visible = False
                xg.Columns(4).ReadOnly = True
                pictbut.Visible = True
                lblmsg.Visible = False
            Case 3, 4
                If index = 3 Then
                    upmode = "I"
                Else
                    upmode = "N"
                End If
                comupd.Text = "Insert"
                xg.Columns(1).Visible = True
                xg.Columns(1).Title = "Include"
                xg.Columns(2).Visible = False
                xg.Columns(4).ReadOnly = False
                pictbut.Visible = True
                lblmsg.Visible = True
        End Select
        ' Whatever the mode, a hidden check column is read-only and a visible one is editable.
        xg.Columns(1).ReadOnly = Not xg.Columns(1).Visible
        xg.Columns(2).ReadOnly = Not xg.Columns(2).Visible
        ' upmoden keeps the numeric menu index next to the letter code in upmode.
        upmoden = index

        On Error Resume Next
        On Error GoTo err_Renamed
        set_caption()
        ' Display mode hides chktdate. Other modes show it only when aqt_type is "O", and they
        ' also reset the check boxes.
        If index = 0 Then
            setup_display_mode()
            chktdate.Visible = False
        Else
            setup_update_mode()
            chktdate.Visible = (aqt_type = "O")
            setup_check_boxes(False)
        End If

        ' Any switch into or out of "N" reloads the rows with get_row_new(False, False).
        If old_upmode = "N" Or upmode = "N" Then
            get_row_new(False, False)
        End If

        ' comcheck is offered only in update and delete, the modes that use the "Where" column.
        comcheck.Visible = (upmode = "U" Or upmode = "D")
        ' Column resizing is skipped while formload is "y".
        If formload <> "y" Then
            resize_cols_new()
        End If

        If ((old_upmode = "N" Or old_upmode = "I") <> (upmode = "I" Or upmode = "N")) Then
            get_row_new(False, True)
        End If
        ToolTip1.SetToolTip(comupd, "You can also run your " & comupd.Text & " with F5")
        set_mode_checked()
        ' Called directly so the helper buttons match the new mode. It returns early when there is
        ' no current row or the grid is loading.
        Call xg_CurrentRowChanged(Nothing, Nothing)
        gridsel.StartSel()
        resize_form()
        Exit Sub
err_Renamed:
        err_msg_simple("menmode_Click", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Opens the options dialog on its "gen" tab with this form's connection, after setting
    ''' opt_flag to "N".
    ''' </summary>
    Private Sub menoptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menoptions.Click
        Try
            opt_flag = "N"
            dbaoptions.start_tab = "gen"
            dbaoptions.db = db
            dbaoptions.ShowDialog()
        Catch ex As Exception
            err_msg_simple("dbarow2 > menoptions_Click: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the selected text in the current cell's text editor with the clipboard text and
    ''' puts the caret after it. Example: text "abcdef" with SelectionStart 2 and SelectionLength 3,
    ''' pasting "XY", gives "abXYf" with the caret at 4. Exceptions, such as from a missing current
    ''' cell, are reported through err_msg_simple.
    ''' </summary>
    Private Sub menpaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpaste.Click, cm_menpaste.Click
        Try
            Dim paste_from_clipboard As String
            Dim index As Integer
            paste_from_clipboard = modunicode.clipboard_get()
            Dim wtb As WinTextBox = xg.CurrentCell.CellEditorControl
            If wtb IsNot Nothing Then
                index = wtb.TextBoxArea.SelectionStart
                Dim s As String = wtb.TextBoxArea.Text.Remove(index, wtb.TextBoxArea.SelectionLength)
                wtb.TextBoxArea.Text = s.Insert(index, paste_from_clipboard)
                wtb.TextBoxArea.SelectionStart = index + paste_from_clipboard.Length
            End If
        Catch ex As Exception
            err_msg_simple("dbarow2 > menpaste_Click: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' After get_pks, indnum(3) = 0 means no key columns were found, and the user may define one.
    ''' set_pk_cols runs whether or not a key was defined.
    ''' </summary>
    Private Sub menpk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpk.Click, cm_menpk.Click
        On Error GoTo err_Renamed
        get_pks()
        If indnum(3) = 0 Then
            If MsgBox("Could not find the Primary Key for " & dbarow_tabname_quoted & vbCrLf & "Do you want to define a Key for the table?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                set_pk(dbarow_tabname_quoted)
            End If
        End If
        set_pk_cols()
        Exit Sub
err_Renamed:
        err_msg_simple("menpk_Click", Err.Description, "")
    End Sub
    Private Sub menprintd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprintd.Click
        Grid_Print(xg)
    End Sub
    ''' <summary>
    ''' Flips quotestrings, mirrors it into the menu and toolbar check marks, then reapplies quoting
    ''' to the grid.
    ''' </summary>
    Private Sub menquotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menquotes.Click, cm_menquotes.Click

        On Error GoTo err_Renamed
        quotestrings = Not quotestrings
        set_checked()
        do_quote_strings()

        Exit Sub
err_Renamed:
        err_msg_simple("menq", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Reload: ends any edit, lets check_dbadata_active cancel, refetches the rows and resizes the
    ''' columns. Then every value cell's fore color goes back to the grid default.
    ''' </summary>
    Private Sub menreload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreload.Click
        Try
            If xg.CurrentCell IsNot Nothing Then
                If xg.CurrentCell.IsBeingEdited Then
                    xg.CurrentCell.LeaveEdit(True)
                End If
            End If
            If Not check_dbadata_active() Then
                Exit Sub
            End If
            get_row_new(False, False)
            resize_cols_new()
            For Each r As Xceed.Grid.DataRow In xg.DataRows
                CType(r.Cells(4), Xceed.Grid.Cell).ResetForeColor()
            Next
        Catch ex As Exception
            err_msg_simple("dbarow2 > menreload_Click: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' A rollback failure is shown but does not stop the handler. When autocommit is on,
    ''' db_trans(db, False, True) follows, and its failure exits before set_trans_mode. Both
    ''' messages come from the shared errmsg.
    ''' </summary>
    Private Sub menroll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menroll.Click
        Try
            If Len(db_rollback(db, True, True)) > 0 Then
                MsgBox(errmsg)
            End If
            If opt.autocommit(db) Then
                If Len(db_trans(db, False, True)) > 0 Then
                    MsgBox(errmsg)
                    Exit Sub
                End If
            End If
            set_trans_mode()
        Catch ex As Exception
            err_msg_simple("dbarow2 > menroll_Click: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' The Run menu and its context entry go through the same path as the comupd button (also
    ''' reachable by F5, per its tooltip).
    ''' </summary>
    Private Sub menrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrun.Click, cm_menrun.Click
        comupd_Click(comupd, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Selects the whole value column, so the selected cell count shown equals the number of data
    ''' rows.
    ''' </summary>
    Private Sub menselall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselall.Click, cm_menselall.Click
        gridsel.SelectColumn(xg.Columns(4))
        statupd.Text = format_word("cell", xg.DataRows.Count, False) & " selected"
    End Sub
    Private Sub mensetkey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensetkey.Click, cm_mensetkey.Click
        set_pk(dbarow_tabname_quoted)
        set_pk_cols()
    End Sub
    ''' <summary>
    ''' Toggles the column 3 display; set_checked copies the new state to the menu item and the
    ''' "Prop" toolbar button.
    ''' </summary>
    Private Sub menstype_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menstype.Click, cm_menstype.Click
        xg.Columns(3).Visible = Not xg.Columns(3).Visible
        set_checked()
        resize_form()
    End Sub
    ''' <summary>
    ''' On Error Resume Next lets a missing "Quote" or "Prop" toolbar item be skipped. The column
    ''' count guard covers a grid whose columns are not built yet.
    ''' </summary>
    Private Sub set_checked()
        On Error Resume Next
        menquotes.Checked = quotestrings
        If xg.Columns.Count > 3 Then
            menstype.Checked = xg.Columns(3).Visible
        Else
            menstype.Checked = False
        End If
        CType(ts.Items("Quote"), System.Windows.Forms.ToolStripButton).Checked = quotestrings
        CType(ts.Items("Prop"), System.Windows.Forms.ToolStripButton).Checked = menstype.Checked
    End Sub
    ''' <summary>
    ''' The toolbar is rebuilt only when the customise dialog returns True.
    ''' </summary>
    Private Sub mentbcust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentbcust.Click
        Try
            If show_toolbar_customise(toollist, showcaption, default_toollist, toolbar_id, 1) Then
                show_toolbar()
            End If
        Catch ex As Exception
            err_msg_simple("dbarow2 > mentbcust_Click: ", ex.Message, "")
        End Try
    End Sub
    Private Sub menvals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menvals.Click
        Dim Index As Integer = menvals.GetIndex(eventSender)
        GetVals(index)
    End Sub
    ''' <summary>
    ''' Does nothing in display mode. Indexes 0, 1, 2 set lstvaltype to "V", "X", "C" before
    ''' show_listvals; any other index leaves the previous lstvaltype.
    ''' </summary>
    Private Sub GetVals(ByVal index As Integer)
        Try
            If upmode = "*" Then
                Exit Sub
            End If
            Select Case index
                Case 0
                    lstvaltype = "V"
                Case 1
                    lstvaltype = "X"
                Case 2
                    lstvaltype = "C"
            End Select
            show_listvals()
        Catch ex As Exception
            err_msg_simple("dbarow2 > GetVals: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Outside grid loading, a cell change with Shift held extends the current selection and a
    ''' plain change starts a new one. Exceptions here are swallowed without a message.
    ''' </summary>
    Private Sub xg_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xg.CurrentCellChanged
        Try
            If xg.CurrentCell Is Nothing Then Exit Sub
            If Not Gridloading Then
                If gridsel IsNot Nothing Then
                    If My.Computer.Keyboard.ShiftKeyDown Then
                        gridsel.EndSelection()
                    Else
                        gridsel.StartSel()
                    End If
                End If
            End If
            ' In update, duplicate and new modes, moving onto value column 4 opens the editor at
            ' once.
            If (upmode = "U" Or upmode = "I" Or upmode = "N") _
                    And xg.CurrentColumn.Index = 4 Then
                xg.CurrentCell.EnterEdit()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The full status text is shown in a message box only when it is longer than 30 characters;
    ''' the owner here is dbamdi, while statmsg_Click uses this form.
    ''' </summary>
    Private Sub _statupd_Panel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Len(statupd.Text) > 30 Then
            msg_box(statupd.Text, dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub
    Private Sub xg_CurrentColumnChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xg.CurrentColumnChanged

    End Sub
    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg.CurrentRowChanged
        If Gridloading Then Return
        If xg.CurrentRow Is Nothing Then Return
        If db Is Nothing Then Return
        Dim current_row As Xceed.Grid.DataRow
        Dim col_name As String
        Dim tval As String = ""
        Dim l_islob As Boolean
        On Error GoTo err_Renamed
        If xg.DataRows.Count < 1 Then
            Exit Sub
        End If
        Dim i As Integer
        ' comex 0 to 3 and 5 are enabled for any row; comex(4) is handled only by its visibility
        ' below.
        For i = 0 To 3
            comex(i).Enabled = True
        Next
        comex(5).Enabled = True
        current_row = xg.CurrentRow
        PreviousRow = current_row
        ' col_name is read from the tsslType status label, which set_col_names has just filled for
        ' this row.
        set_col_names(StatusStrip1, current_row)
        col_name = tsslType.Text
        ' LOB detection only happens in editing modes. It triggers either when the value is
        ' recognised by isaqtfile or when islobtype (with 1000) says so for col_name; in display
        ' mode comex(3) stays hidden.
        If upmode = "I" Or upmode = "N" Or upmode = "U" Then
            If current_row.Cells(4).Value IsNot Nothing Then
                tval = current_row.Cells(4).Value.ToString
            Else
                tval = ""
            End If
            If isaqtfile(tval) Then
                l_islob = True
            End If
            If islobtype(db, col_name, 1000) Then
                l_islob = True
            End If
        End If
        ' beforeval records the value on entering the row. When the cell is Nothing it keeps the
        ' previous row's value.
        If current_row.Cells(4).Value IsNot Nothing Then
            beforeval = current_row.Cells(4).Value
        End If
        comex(3).Visible = l_islob
        ' Case-insensitive substring test, so "TIMESTAMP" matches on "time".
        Dim l_istime As Boolean = (InStr(1, col_name, "date", CompareMethod.Text) > 0 Or _
                InStr(1, col_name, "time", CompareMethod.Text) > 0)
        mendate.Enabled = l_istime
        comex(4).Visible = l_istime
        ' comex(4) takes comex(3)'s position, so both buttons share one slot.
        comex(4).Top = comex(3).Top
        ' Button caption; docase with 3 sets the casing of col_name, and "TIMESTAMP" gets the
        ' shorter "Sel Timestamp".
        Dim ts As String = "Select " & docase(col_name, 3, False)
        If UCase(col_name) = "TIMESTAMP" Then
            ts = "Sel Timestamp"
        End If
        comex(4).Text = ts
        ' Len of a Nothing value is 0, so an empty cell shows a length of zero.
        statupd.Text = "Text length: " & _
              format_word("character", Len(current_row.Cells("Value").Value), True)
        ' When db.aqt_type is "O", the case-sensitive InStr finds "RAW" in col_name, and the mode
        ' is not display, a binary-entry hint replaces the length text.
        If db.aqt_type = "O" And InStr(col_name, "RAW") > 0 _
                And upmode <> "*" Then
            statupd.Text = "Enter a string value or binary value in form 0x303132"
        End If
        ' The Tag of cell 0 may hold a Collection of choices; it is loaded into the grid combo
        ' only outside display mode.
        Dim c As VB.Collection
        c = current_row.Cells(0).Tag
        If Not c Is Nothing And upmode <> "*" Then
            load_grid_combo(current_row, c)
        End If
        Exit Sub
err_Renamed:
        err_msg_simple("dbarow2 > CurrentRowChanged", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Routes by the item's Name, compared case-sensitively; separators are ignored. The mode
    ''' buttons map to menmode indexes: rowdisp 0, rowupd 1, rowdel 2, rowdup 3, rownew 4. Unknown
    ''' names are reported only when philc is set.
    ''' </summary>
    Private Sub ts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts.ItemClicked
        If TypeOf e.ClickedItem Is System.Windows.Forms.ToolStripSeparator Then
            Exit Sub
        End If
        Dim t As String
        t = e.ClickedItem.Name
        If t = "cut" Then
            mencut_Click(mencut, New System.EventArgs())
        ElseIf t = "copy" Then
            mencopy_Click(mencopy, New System.EventArgs())
        ElseIf t = "print" Then
            menprintd_Click(menprintd, New System.EventArgs())
        ElseIf t = "paste" Then
            menpaste_Click(menpaste, New System.EventArgs())
        ElseIf t = "refresh" Then
            menreload_Click(menreload, New System.EventArgs())
        ElseIf t = "first" Then
            menfirst_Click(menfirst, New System.EventArgs())
        ElseIf t = "left" Then
            comprev_Click(comprev, New System.EventArgs())
        ElseIf t = "right" Then
            comnext_Click(comnext, New System.EventArgs())
        ElseIf t = "last" Then
            menlast_Click(menlast, New System.EventArgs())
        ElseIf t = "rowdisp" Then
            menmode_Click(menmode(0), New System.EventArgs())
        ElseIf t = "rowdel" Then
            menmode_Click(menmode(2), New System.EventArgs())
        ElseIf t = "rowdup" Then
            menmode_Click(menmode(3), New System.EventArgs())
        ElseIf t = "rownew" Then
            menmode_Click(menmode(4), New System.EventArgs())
        ElseIf t = "rowupd" Then
            menmode_Click(menmode(1), New System.EventArgs())
        ElseIf t = "quote" Then
            menquotes_Click(menquotes, New System.EventArgs())
        ElseIf t = "text" Then
            menextend_Click(menextend, New System.EventArgs())
        ElseIf t = "getvals" Then
            menvals_Click(menvals(0), New System.EventArgs())
        ElseIf t = "prop" Then
            menstype_Click(menstype, New System.EventArgs())
        ElseIf t = "key" Then
            menpk_Click(menpk, New System.EventArgs())
        Else
            If philc Then MsgBox("Unknown action: " & e.ClickedItem.Name)
        End If
    End Sub
    Private Sub statmsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statmsg.Click
        If Len(statupd.Text) > 30 Then
            msg_box(statupd.Text, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub
    ''' <summary>
    ''' The form is re-laid out only when the status panel's height has changed since the last time;
    ''' oldpanelheight holds that height.
    ''' </summary>
    Private Sub statupd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles statupd.TextChanged
        set_toolstrip_color(statupd)
        Dim ht As Integer
        ht = statupd.Height
        If ht <> oldpanelheight Then
            resize_form()
            oldpanelheight = ht
        End If
    End Sub
    ''' <summary>
    ''' Returns every data row to its default height.
    ''' </summary>
    Private Sub menresize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menresize.Click, cm_menresize.Click
        For Each r As Xceed.Grid.DataRow In xg.DataRows
            r.ResetHeight()
        Next
    End Sub

    ''' <summary>
    ''' The context-menu entries pass fixed indexes to GetVals and include.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cm__menvals_0.Click
        GetVals(0)
    End Sub
    Private Sub _menvals_1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        GetVals(1)
    End Sub
    Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cm__menvals_2.Click
        GetVals(2)
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cm__meninc_0.Click
        include(0)
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cm__meninc_1.Click
        include(1)
    End Sub

    Private Sub cm__menvals_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cm__menvals_1.Click
        GetVals(1)
    End Sub

    ''' <summary>
    ''' Applies the sort setting to every column and the column manager row. It saves "y" or "n"
    ''' under Settings/EnableSorting, and errors are ignored.
    ''' </summary>
    Private Sub mensort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensort.CheckedChanged
        Try
            Dim b As Boolean = mensort.Checked
            For Each c As Column In xg.Columns
                c.CanBeSorted = b
            Next
            ColumnManagerRow1.AllowSort = b
            Save_Setting("Settings", "EnableSorting", IIf(b, "y", "n"), False, False, False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mensort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensort.Click

    End Sub
End Class
