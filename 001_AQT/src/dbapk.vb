Friend Class dbapk
	Inherits System.Windows.Forms.Form
	
	Public db As AQTDatabase
	Public Tname As String
	Public called_by_data As Boolean
	Public ask_to_save_pk As Boolean
	Public auto_save_pk As Boolean 'whether to ask to save primary key or save automatically
	
	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		Close()
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		On Error GoTo ErrorHandler
		
		'store the columns in the indname(3, x) variable
		Dim num_selected As Short
		Dim pk_string As String
		
        pk_string = ""
		Dim cnt As Short
		For cnt = 0 To chkcol.Items.Count - 1
			If chkcol.GetItemChecked(cnt) Then
				num_selected = num_selected + 1
                indname(3, num_selected) = Compatibility.VB6.Support.GetItemString(chkcol, cnt)
				' At most 40 ticked columns are stored in slot 3; any ticked after the 40th are
				' ignored.
				If num_selected = 40 Then Exit For
			End If
		Next cnt
		
		' Nothing is stored and the form stays open for another choice.
		If num_selected = 0 Then
            MsgBox("You have not selected any columns")
            Exit Sub
		End If
		
		indnum(3) = num_selected
		index_tabname(3) = Tname
		index_dbname(3) = db.Name
		indunique(3) = False
		' Set only once at least one column is stored, so closing by Cancel or after an error
		' leaves it False.
		dbapk_return = True
        'this lets the calling routine know that we returned from this function
        'with some columns.  Otherwise, a cancel or error will be assumed
		
		If auto_save_pk = False Then
			If ask_to_save_pk = True Then
                If MsgBox("Do you want AQT to remember these columns as the Unique Key of this table?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then GoTo PK_SAVE
			End If
		Else
' Reached either directly when auto_save_pk is True, or by the GoTo after the user answers Yes.
PK_SAVE: 
			' Any stored key for this table is removed first, so pk_add replaces it rather than
			' adding a second one.
			If pk_get(db, Tname, db.logon_database, pk_string) = True Then
				pk_remove(db, Tname, db.logon_database)
			End If
			pk_add(db, Tname, db.logon_database, 3)
		End If
		
PK_CANCEL: 
		Close()
		
		Exit Sub
ErrorHandler: 
		err_msg_simple("comok_Click", Err.Description, "")
	End Sub
	
	Private Sub dbapk_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrorHandler
		'form to ask the user for the columns of the current table
		Dim tmp_tabpointer As Short
		
		initialise_form(Me)
		Text = "Specify Key for " & Strings.Left(Tname, 50)
		
		'the next section is to try to make the header of the label
		Dim label_string As String
		If called_by_data = True Then
			Label1.Text = "In order to edit " & Tname & " you must specify the unique columns"
		Else
			label_string = Tname
			If Strings.Left(Tname, 1) = "(" Then
				' A 100-character query shows its first 80 characters followed by "...)".
				label_string = "query " & Strings.Left(Tname, 80) & IIf(Len(Tname) > 80, "...)", "")
			End If
            Label1.Text = "Specify the unique columns for " & label_string
		End If
		
		chkcol.Items.Clear()
		
		' Cleared before the column lookup, so an early exit below still reads as a cancel.
		dbapk_return = False
		'this is set to false, so that if a Cancel is selected, a different
		' option can be taken
        tmp_tabpointer = get_colinfo(db, Tname, "", "", "", "", "", ToolStripStatusLabel1, comabort, False, False, False, "", Nothing, False, "T", True, "")
		If tmp_tabpointer = 0 Then GoTo DBAPK_EXIT
		
		If tabinfo(tmp_tabpointer).cols.Count = 0 Then
            MsgBox("Warning: unable to find the columns for your table. Reason=" & colinfo_err)
			GoTo DBAPK_EXIT
		End If
		
		Dim col As column_type
		Dim cnt As Short
		cnt = 0
		For	Each col In tabinfo(tmp_tabpointer).cols
			cnt = cnt + 1
			chkcol.Items.Add(col.Name)
			chkcol.SetItemChecked(cnt - 1, False)
		Next col
		
		' fill in the index variables if the tname is the same as the
		' current db system table
		Dim cnt2 As Short
		' Pre-tick only when slot 3 was last filled for this same table and database, compared
		' ignoring case.
		If StrComp(Tname, index_tabname(3), CompareMethod.Text) = 0 And StrComp(db.Name, index_dbname(3), CompareMethod.Text) = 0 Then
			For cnt = 1 To indnum(3)
				For cnt2 = 0 To chkcol.Items.Count - 1
					If indname(3, cnt) = Compatibility.VB6.Support.GetItemString(chkcol, cnt2) Then
						chkcol.SetItemChecked(cnt2, True)
						Exit For
					End If
				Next cnt2
			Next cnt
		End If
		
DBAPK_EXIT: 
		Exit Sub
ErrorHandler: 
		err_msg_simple("Form_Load", Err.Description, "")
	End Sub
	
	Private Sub statmsg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles statmsg.Click
		' Only messages longer than 30 characters open in a box.
		If Len(ToolStripStatusLabel1.Text) > 30 Then msg_box(ToolStripStatusLabel1.Text, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
	End Sub
	
	Private Sub statmsg_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles statmsg.ItemClicked
		
	End Sub
End Class
