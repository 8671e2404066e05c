' Partial form code for a row editor that shows one table row as a grid, with one grid row per
' column and the column's value in cell 4. It lays out the grid and its side and bottom panels,
' and handles the menu and context-menu commands: transactions, clipboard, date and file pickers,
' the extended value editor, row navigation and include toggling. Editor dialogs get their inputs
' through fields set just before ShowDialog and give results back through shared variables. When a
' value changes, a flag cell on the grid row is set True. Column metadata is loaded lazily into
' tabinfo(slotno) the first time a column lookup needs it.
Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Editors
Imports Xceed.Ui
Imports Xceed.Grid.Collections
Imports Xceed.Utils.Collections

Partial Friend Class dbarownew
    Inherits System.Windows.Forms.Form

    '********************************************************************
    'Private sub - required resize routine for this form
    '********************************************************************
	Private Sub resize_form()
		Dim null_width As Integer
		Dim i As Integer
		Dim temp_width As Short
		' Layout errors are ignored, so a control that is missing or too small only skips that
		' step instead of aborting the resize.
		On Error Resume Next
		xg.Top = ts.Top + ts.Height + 5
		picted.Top = xg.Top
		' Worked example: a form 800 wide gives 770; unless upmode is "*" or "D", the picted
		' panel's width (say 200) plus a 5 gap is taken off, leaving 565 for the grid.
		temp_width = Me.Width - 30
		If upmode <> "*" And upmode <> "D" Then
			temp_width = temp_width - picted.Width - 5
		End If
		' Widths of 20 or less are not applied, which keeps the grid from collapsing when the form
		' is made very small.
		If temp_width > 20 Then
			xg.Width = temp_width
		End If
		If upmode <> "*" Then
			picted.Left = xg.Left + xg.Width + 5
		End If

		' The grid gets whatever height is left below the toolbar after the status strip, the
		' status label and margins are taken off; when upmode is not "*", room is also kept for
		' the button panel under the grid.
		Dim temp_height As Short = Me.Height - xg.Top - 40 - StatusStrip1.Height - statupd.Height - 10
		If upmode <> "*" Then
			temp_height = temp_height - pictbut.Height - 5
		Else
		End If
		If temp_height > 50 Then
			' When the message label shows, the grid gives up 15 pixels so the label fits between
			' the grid and the button panel.
			If lblmsg.Visible Then
				xg.Height = temp_height - 15
				lblmsg.Top = xg.Top + xg.Height + 5
				If upmode <> "*" Then
					pictbut.Top = lblmsg.Top + lblmsg.Height + 5
				End If
			Else
				xg.Height = temp_height
				If upmode <> "*" Then
					pictbut.Top = xg.Top + xg.Height + 5
				End If
			End If
		End If

		Dim total_col_width As Integer = 0
		i = 0
		' The "Value" column is stretched to fill the space the other visible columns leave. For
		' example, a 565-wide grid with 400 of other columns gives 130, so Value becomes 115. This
		' only runs once the grid has at least 5 columns.
		If xg.Columns.Count >= 5 Then
			For i = 0 To xg.Columns.Count - 1
				If CType(xg.Columns(i), Xceed.Grid.GridElement).visible Then
					If xg.Columns(i).Title <> "Value" Then
						total_col_width = total_col_width + xg.Columns(i).Width
					End If
				End If
			Next 
			null_width = xg.Width - total_col_width - 35
			If null_width < 10 Then null_width = 10
			If null_width > 15 Then
				xg.Columns("Value").Width = null_width - 15
			End If
		End If
	End Sub

	''' <summary>
	''' Clears the back-reference held by the form that opened this window, picking the field by
	''' that form's type, so the opener does not keep using a closed window. It then saves this
	''' window's position and gives focus back to the opener.
	''' </summary>
	Private Sub dbarownew_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			If TypeOf dbarow_f Is dbadata Then
				Dim df As dbadata = CType(dbarow_f, dbadata)
				df.dbarow_window_open = False
				df.dbarow_window = Nothing
			End If

			If TypeOf dbarow_f Is dbasql Then
				Dim sqlf As dbasql = CType(dbarow_f, dbasql)
				sqlf.dbarow_Window_SQL = Nothing
			End If

			If TypeOf dbarow_f Is dbagui Then
				Dim guif As dbagui = CType(dbarow_f, dbagui)
				guif.dbarow_Window_GUI = Nothing
			End If
			If TypeOf dbarow_f Is dbafind Then
				Dim findf As dbafind = CType(dbarow_f, dbafind)
				findf.dbarow_Window = Nothing
			End If
            window_savepos_simple(Me, 3, 8, False, 0, 0)
            If dbarow_f IsNot Nothing Then
                dbarow_f.Activate()
            End If
		Catch ex As Exception
			err_msg_simple("dbarow2 > dbarownew_FormClosed: ", ex.Message, "")
		End Try
	End Sub

	Private Sub menbegin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menbegin.Click
		Try

			' db_trans returns a non-empty string on failure and leaves the text in errmsg; the
			' menu states are changed only after it succeeds.
			If Len(db_trans(db, True, True)) > 0 Then
				MsgBox(errmsg)
				Exit Sub
			End If
			mencom.Enabled = True
			menroll.Enabled = True
			menbegin.Enabled = False
			MsgBox("System put into Transaction mode." & vbCrLf & "Changes will not be committed until Commit or Rollback is selected.")
			set_trans_mode()

		Catch ex As Exception
			err_msg_simple("dbarow2 > menbegin_Click: ", ex.Message, "")
		End Try
	End Sub

	Private Sub mencom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencom.Click
		Try
			' After a commit, when the autocommit option is on for this connection, db_trans is
			' called again with False. Either failure stops before set_trans_mode, so the menus
			' are left as they were.
			If Len(db_commit(db, True, True)) > 0 Then
				MsgBox(errmsg)
				Exit Sub
			End If
			If opt.autocommit(db) = True Then
				If Len(db_trans(db, False, True)) > 0 Then
					MsgBox(errmsg)
					Exit Sub
				End If
			End If
			set_trans_mode()
		Catch ex As Exception
			err_msg_simple("dbarow2 > mencom_Click: ", ex.Message, "")
		End Try
	End Sub

	Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click, cm_mencopy.Click
		Dim str_buffer As String = ""
		Dim bytescopied As Integer
		Dim edit_cell As WinTextBox

		Try
			' A selection covering more than one row is copied by do_copy_new_xg. Otherwise only
			' the selected text of the cell being edited is copied, or, if no editor is open, the
			' whole current cell value.
			If gridsel.GetEndRow > gridsel.GetStartRow Then
				do_copy_new_xg(xg, statupd, Me, False, gridsel, False, False, False, False)
				Exit Sub
			End If
			edit_cell = Nothing
			If xg.CurrentCell Is Nothing Then
				Exit Sub
			End If
			If xg.CurrentCell.CellEditorControl IsNot Nothing Then
				edit_cell = TryCast(xg.CurrentCell.CellEditorControl, WinTextBox)
			End If
			If edit_cell IsNot Nothing Then
				str_buffer = edit_cell.TextBoxArea.SelectedText
			Else
				If xg.CurrentCell IsNot Nothing Then
					str_buffer = CStr(xg.CurrentCell.Value)
				End If
			End If
			If str_buffer = "" Then
				statupd.Text = "Nothing copied"
				Exit Sub
			End If
			My.Computer.Clipboard.SetText(str_buffer)
			bytescopied = str_buffer.Length
			' The count shown is the string's length in characters.
			statupd.Text = bytescopied.ToString & " bytes copied to clipboard"
		Catch ex As Exception
			err_msg_simple("dbarow2 > mencopy_Click: ", ex.Message, "")
		End Try
	End Sub

	Private Sub mencut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencut.Click, cm_mencut.Click
		Dim str_selected As String
		Dim selstart As Integer
		Dim edit_cell As WinTextBox
		Try

			If xg.CurrentCell Is Nothing Then Exit Sub
			' Cut only works inside an open text editor. The selected text is removed by
			' rebuilding the text around SelectionStart, and the caret is put back where the
			' selection began.
			edit_cell = TryCast(xg.CurrentCell.CellEditorControl, WinTextBox)
			If edit_cell IsNot Nothing Then
				str_selected = edit_cell.TextBoxArea.SelectedText
				If str_selected = "" Then Exit Sub
				My.Computer.Clipboard.SetText(str_selected)
				selstart = edit_cell.TextBoxArea.SelectionStart
				edit_cell.TextBoxArea.Text = edit_cell.TextBoxArea.Text.Remove(selstart, edit_cell.TextBoxArea.SelectionLength)
				edit_cell.TextBoxArea.SelectionStart = selstart
			End If

		Catch ex As Exception
			err_msg_simple("dbarow2 > mencut_Click: ", ex.Message, "")
		End Try
	End Sub

	Private Sub mendate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendate.Click, cm_mendate.Click
		Dim datarow As Xceed.Grid.DataRow
		Dim colinfo As aqtdbinterface.aqtcolinfo
		On Error GoTo err_Renamed
		If xg.CurrentRow Is Nothing Then Exit Sub
		datarow = CType(xg.CurrentRow, Xceed.Grid.DataRow)
		' Only grid rows tagged with column info can be edited. The date dialog gets the shown
		' value, precision and type, and an empty dbadate_result means the dialog was cancelled,
		' so nothing changes.
		If TypeOf datarow.Tag Is aqtdbinterface.aqtcolinfo Then
			colinfo = CType(datarow.Tag, aqtdbinterface.aqtcolinfo)
			dbadate.db = db
			dbadate.indate = datarow.Cells(4).GetDisplayText 'value
			dbadate.colprecision = colinfo.colprec
			dbadate.datatype = col_type2(colinfo.coltype)
            dbadate.ShowDialog()
            If dbadate_result <> "" Then
                datarow.Cells(4).Value = dbadate_result
                datarow.Cells(2).Value = True
            End If
		End If
		Exit Sub

err_Renamed: 
		err_msg_simple("mendate", Err.Description, "")
	End Sub

	Private Sub menent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menent.Click, cm_menent.Click
        ' Assigns the result of the comparison, which flips the check; the context-menu item and
        ' acceptsReturn are then kept in step with it.
        menent.Checked = menent.Checked = False
        cm_menent.Checked = menent.Checked
        acceptsReturn = menent.Checked
    End Sub

	Private Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
		Me.Close()
	End Sub

	Private Sub menextend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menextend.Click, cm_menextend.Click
		Dim datarow As Xceed.Grid.DataRow
		Dim colinfo As aqtdbinterface.aqtcolinfo

		On Error GoTo err_Renamed
		' Acts only while the value column (index 4) is current.
		If xg.CurrentColumn.Index <> 4 Then
			Exit Sub
		End If
        If xg.DataRows.Count < 1 Then Exit Sub
        If xg.CurrentRow Is Nothing Then
            MsgBox("Click on a column first")
            Exit Sub
        End If

		If (xg.CurrentCell IsNot Nothing) Then
			If (xg.CurrentCell.IsBeingEdited) Then
				' Ends any edit in progress first so that cell 4 holds the typed value before it
				' is handed to the dialog.
				xg.CurrentCell.LeaveEdit(True)
			End If
		End If

		datarow = CType(xg.CurrentRow, Xceed.Grid.DataRow)
		If TypeOf datarow.Tag Is aqtdbinterface.aqtcolinfo Then
			colinfo = CType(datarow.Tag, aqtdbinterface.aqtcolinfo)
			' The value goes out through dbarowcol_val and comes back in the same variable; the
			' column's name, type, length, description and read-only state are set on the dialog's
			' fields beforehand.
			dbarowcol_val = CStr(datarow.Cells(4).Value)
			dbarowcol.locked = xg.Columns(4).ReadOnly
			dbarowcol.coltype = colinfo.coltype
			dbarowcol.collen = colinfo.colprec
			dbarowcol.db = db
			dbarowcol.tabname = dbarow_tabname_quoted
			dbarowcol.colname = get_actual_colname(db, xgdata, colinfo)
			dbarowcol.coltypef = CStr(datarow.Cells(3).Value)
			dbarowcol.coldesc = get_coldesc(dbarow_tabname_quoted, colinfo.colname)
			dbarowcol.coltypec = col_type2(colinfo.coltype)
			dbarowcol.ShowDialog()
            ' A False dbarowcol_return means the dialog was dismissed without accepting, so the
            ' row is left alone.
            If dbarowcol_return = False Then Return
            If datarow.Cells(4).Value Is Nothing Then
                datarow.Cells(4).Value = dbarowcol_val
                datarow.Cells(2).Value = True
            Else
                ' The row is only flagged as changed and the editor change handler run when the
                ' returned text differs from the current value.
                If CStr(datarow.Cells(4).Value).ToString <> dbarowcol_val Then
                    datarow.Cells(4).Value = dbarowcol_val
                    datarow.Cells(2).Value = True
                    editor_TextChanged(Nothing, Nothing)

                End If
            End If

        End If

        Return
err_Renamed:
        err_msg_simple("menx", Err.Description, "")
	End Sub

	''' <summary>
	''' get_coldef, get_coldesc and get_autoval all treat a column number of 0 from
	''' get_col_number_in_table as "not found" and return an empty or False result.
	''' </summary>
	Private Function get_coldef(ByVal tabname As String, ByRef cname As String) As String
		Dim colno As Short
		colno = get_col_number_in_table(tabname, cname)
		If colno > 0 Then
			Dim x As column_type = CType(tabinfo(slotno).cols(colno), column_type)
			get_coldef = x.default_Renamed
		Else
			get_coldef = ""
		End If
	End Function

	Private Function get_coldesc(ByVal tabname As String, ByRef cname As String) As String
		Dim colno As Short
		colno = get_col_number_in_table(tabname, cname)
		If colno > 0 Then
			Dim x As column_type = CType(tabinfo(slotno).cols(colno), column_type)
			get_coldesc = x.Desc
		Else
			get_coldesc = ""
		End If
	End Function

	Private Function get_autoval(ByVal tabname As String, ByRef cname As String) As Boolean
		Dim colno As Short
		Dim col_type As String
		Dim x As column_type
		get_autoval = False
		colno = get_col_number_in_table(tabname, cname)
		If colno > 0 Then
			x = CType(tabinfo(slotno).cols(colno), column_type)
			If x.autoval = True Then
				get_autoval = True
			Else
				col_type = UCase(x.type)
				' Types COUNTER or SERIAL, or any type containing IDENTITY (ignoring case), count
				' as auto-valued even when the autoval flag is not set; x.autoval is then set
				' True.
				If col_type = "COUNTER" Or col_type = "SERIAL" Or InStr(1, col_type, "IDENTITY", CompareMethod.Text) > 0 Then
					x.autoval = True
					get_autoval = True
				End If
			End If
		End If
	End Function

	Private Function get_col_number_in_table(ByVal tabname As String, ByRef cname As String) As Short
		On Error GoTo err_h
		Dim x As column_type
		get_col_number_in_table = 0
		If db Is Nothing Then Exit Function
        If tabinfo Is Nothing Then Exit Function
        ' slotno 0 means column info has not been loaded yet. It is fetched once here, with the
        ' extra get_colinfo_mysql pass when db.aqt_type is "Y", and is then reused by later
        ' lookups.
        If slotno = 0 Then
            slotno = get_colinfo(db, tabname, "", "", "", "", "", statupd, comabort, False, False, False, "", Nothing, False, "T", True, "")
            If slotno > 0 And db.aqt_type = "Y" Then
                get_colinfo_mysql(db, tabname, slotno, statupd, comabort, Nothing)
            End If
            If slotno = 0 Then Exit Function
        End If
		For Each x In tabinfo(slotno).cols
			' Names are compared ignoring case, and the first match's colno is returned; if
			' nothing matches, the result stays 0.
			If StrComp(x.Name, cname, CompareMethod.Text) = 0 Then
				get_col_number_in_table = x.colno
				Exit Function
			End If
		Next x
		Exit Function
err_h: 
		err_msg_simple("dbarow2 > get_col_number_in_table", Err.Description, "")
	End Function

	Private Sub menfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfile.Click, cm_menfile.Click
		Dim datarow As Xceed.Grid.DataRow
		Dim filename As String

		On Error GoTo err_Renamed
		If xg.CurrentRow Is Nothing Then Exit Sub
		datarow = CType(xg.CurrentRow, Xceed.Grid.DataRow)
		dlgOpen.Filter = "All Files (*.*)|*.*"
		' A stored file reference is "<aqtfile>" followed by the path. The prefix is 9 characters,
		' so Mid from 10 gives the path. For example, "<aqtfile>C:\a.txt" gives "C:\a.txt". A path
		' starting with "click" is not used as the dialog's start name.
		If isaqtfile(CStr(datarow.Cells(4).Value)) Then
            filename = (Mid(CStr(datarow.Cells(4).Value), 10))
            If Microsoft.VisualBasic.Left(filename, 5) = "click" Then filename = ""
			dlgOpen.FileName = filename
        Else
            dlgOpen.FileName = ""
		End If
        dlgOpen.FilterIndex = 2
		If dlgOpen.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        datarow.Cells(4).Value = "<aqtfile>" & dlgOpen.FileName
		' In upmode "U" the change flag in cell 2 is set; in other modes the include flag in cell
		' 1 is set instead.
		If upmode = "U" Then
			datarow.Cells(2).Value = True
        Else
            datarow.Cells(1).Value = True
		End If
		Exit Sub
err_Renamed: 
		' If the dialog rejects the file name taken from the cell, the cell is cleared so the bad
		' reference is not offered again.
		If Err.Description = "Invalid filename" Then
			datarow.Cells(4).Value = ""
		End If
	End Sub

	Private Sub menfirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfirst.Click
		goto_firstrow()
	End Sub

	Private Sub mengoto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengoto.Click
		Dim x As String
		Dim wanted_row As Integer
		Dim datarows As ReadOnlyDataRowList
		Dim datarow As Xceed.Grid.DataRow
		Try
			datarows = xgdata.GetSortedDataRows(True)
			If check_dbadata_active = False Then Exit Sub
			' The range offered is the count of sorted data rows, which includes hidden rows.
			x = InputBox("Enter row number (1 to " & CStr(datarows.Count) & ")")
			If x = "" Then Exit Sub
			If IsNumeric(x) = False Then
				MsgBox("Invalid value", MsgBoxStyle.Critical)
				Exit Sub
			End If
			wanted_row = Val(x)
			If wanted_row < 1 Or wanted_row > datarows.Count Then
				MsgBox("Invalid row number", MsgBoxStyle.Critical)
				Exit Sub
			End If
			' The 1-based entry becomes a 0-based index. If that row is hidden, the next visible
			' row is shown instead. For example, entry 3 with row 2 hidden moves on to row 3, and
			' if no later row is visible the last row is shown.
			rowno = wanted_row - 1
			Dim cnt As Integer
			For cnt = rowno To datarows.Count - 1
				datarow = datarows(rowno)
				If datarow.Visible = True Then
					get_row_new(False, False)
					Exit Sub
				End If
				rowno = rowno + 1
			Next
			goto_lastrow()
		Catch ex As Exception
			err_msg_simple("dbarow2 > mengoto_Click: ", ex.Message, "")
		End Try
	End Sub

	Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
		show_help(20)
	End Sub

	Private Sub meninc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles meninc.Click
		Dim Index As Short = meninc.GetIndex(eventSender)
		Call include(Index)
	End Sub

	Private Sub include(ByVal index As Integer)
        Dim selected As Boolean
        Dim cnt As Short
        Try

            ' Index 0 ticks the include cell (cell 1) on every grid row; any other index clears it
            ' on every row.
            If index = 0 Then
                selected = True
            Else
                selected = False
            End If
            For cnt = 0 To xg.DataRows.Count - 1
                xg.DataRows(cnt).Cells(1).Value = selected
            Next
        Catch ex As Exception
            err_msg_simple("dbarow2 > include: ", Err.Description, "")
        End Try
    End Sub

	Private Sub menlast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menlast.Click
		goto_lastrow()
	End Sub
End Class
