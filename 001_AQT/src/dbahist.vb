Option Explicit On
''' <summary>
''' The SQL history: the statements recorded in the history file (history_filename_new), most
''' recent first. "Copy to SQL Window" puts the chosen statement into the SQL window that opened
''' this one; a statement whose results were saved also reopens them.
''' Each record is one line with its fields separated by Chr(3) (see SQL_History.To_String); a
''' line "save", key, file records the results file saved for the statement with that key.
''' </summary>
Friend Class dbahist
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set by setform. While it is Nothing, comret stays disabled and HistReturn stops after
	''' filling the shared variables.
	''' </summary>
	Private sqlform As dbasql
	Private history_file As String
	''' <summary>
	''' These are sub-item indexes into the column order built in dbahist_Load: 3 is SQL and 6 is
	''' Saved As. Reordering the headings there would break them.
	''' </summary>
	Private Const COL_SQL As Integer = 3
	Private Const COL_SAVED As Integer = 6

	Public Sub setform(ByVal f As dbasql)
		sqlform = f
	End Sub

	Private Sub dbahist_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			initialise_form(Me)
			dbahist_return = False
			lvhist.Columns.Clear()
			For Each h As String In New String() {"Date", "Time", "Database", "SQL", "Elapsed", "Result", "Saved As", "Run From"}
				' SQL and Result get 200 pixels and every other column gets 80.
				lvhist.Columns.Add(h, IIf(h = "SQL" Or h = "Result", 200, 80))
			Next
			history_file = history_filename_new
			load_history()
		Catch ex As Exception
			err_msg_simple("dbahist > dbahist_Load: ", ex.Message, "")
		End Try
	End Sub

	Private Sub set_caption()
		Me.Text = "SQL History (" & history_file & ")"
	End Sub

	Private Sub load_history()
		' splitup_line_simple fills word from index 1. Record fields used: 1 date and time, 2
		' elapsed, 3 result, 4 saved file, 5 SQL, 6 database, 10 key, 11 run from.
		Dim word(11) As String
		Dim saved As New Collection
		Dim lines As Collection
		Dim line As String
		Dim item As ListViewItem
		Dim dat As Date
		set_caption()
		lvhist.BeginUpdate()
		lvhist.Items.Clear()
		' A missing or unnamed file leaves the list empty but still sets the caption, and
		' EndUpdate still pairs with BeginUpdate.
		If history_file = "" OrElse Not System.IO.File.Exists(history_file) Then
			lvhist.EndUpdate()
			Exit Sub
		End If
		lines = read_file_lines(history_file)
		'the results files saved for each key
		For Each line In lines
			If Strings.Left(line, 5) = "save" & Chr(3) Then
				splitup_line_simple(line, Chr(3), 3, word, True, False, False, False, "", False, False, False)
				If word(2) <> "" Then
					If saved.Contains(word(2)) Then saved.Remove(word(2))
					saved.Add(word(3), word(2))
				End If
			End If
		Next
		For Each line In lines
			' Comment lines starting with an apostrophe, blank lines and save lines are not
			' history records.
			If Strings.Left(line, 1) = "'" Or Trim(line) = "" Or Strings.Left(line, 5) = "save" & Chr(3) Then Continue For
			splitup_line_simple(line, Chr(3), 11, word, True, False, False, False, "", False, False, False)
			' A record with an empty SQL field or an unreadable date is skipped.
			If Trim(word(5)) = "" Or Not IsDate(word(1)) Then Continue For
			dat = CDate(word(1))
			item = New ListViewItem(dat.ToString(opt.date_format.value))
			item.SubItems.Add(dat.ToString(opt.time_format.value))
			item.SubItems.Add(word(6))
			item.SubItems.Add(restore_breaks(word(5)))
			item.SubItems.Add(word(2))
			item.SubItems.Add(restore_breaks(word(3)))
			' A saved file named in the record itself wins. Only when it is empty is the key
			' looked up, so a record with key K and the line "save", K, r.txt shows r.txt.
			If word(4) = "" And word(10) <> "" AndAlso saved.Contains(word(10)) Then word(4) = saved(word(10))
			item.SubItems.Add(word(4))
			item.SubItems.Add(word(11))
			'newest first
			lvhist.Items.Insert(0, item)
		Next
		lvhist.EndUpdate()
		' Selecting the first item raises SelectedIndexChanged, which fills text1.
		If lvhist.Items.Count > 0 Then lvhist.Items(0).Selected = True
	End Sub

	''' <summary>
	''' Chr(1) and Chr(2) stand for CR and LF in a history record.
	''' </summary>
	Private Function restore_breaks(ByVal s As String) As String
		Return Replace(Replace(s, Chr(1), vbCr), Chr(2), vbLf)
	End Function

	Private Sub lvhist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvhist.SelectedIndexChanged
		If lvhist.SelectedItems.Count = 0 Then
			text1.Text = ""
			Exit Sub
		End If
		Dim it As ListViewItem = lvhist.SelectedItems(0)
		' CRLF is first reduced to LF and then every LF becomes CRLF, so both kinds of break
		' display as new lines in the text box.
		text1.Text = Replace(Replace(it.SubItems(COL_SQL).Text, vbCrLf, vbLf), vbLf, vbCrLf)
		comret.Enabled = Not sqlform Is Nothing
	End Sub

	Private Sub HistReturn()
		If lvhist.SelectedItems.Count = 0 Then Exit Sub
		Dim it As ListViewItem = lvhist.SelectedItems(0)
		' The shared variables are filled before the window check, so they are set even when no
		' SQL window is attached.
		hist_show_sql = it.SubItems(COL_SQL).Text
		getsavedquery = it.SubItems(COL_SAVED).Text
		dbahist_return = True
		If sqlform Is Nothing OrElse sqlform.IsDisposed Then Exit Sub
		sqlform.ec.Text = hist_show_sql
		sqlform.ec.MoveToBeginning()
		sqlform.Activate()
		' Saved results are reopened only if their file still exists.
		If getsavedquery <> "" AndAlso System.IO.File.Exists(getsavedquery) Then
			show_saved_results(getsavedquery, False)
		End If
		' The form closes only on the path with a live SQL window.
		Me.Close()
	End Sub

	Private Sub comret_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comret.Click
		HistReturn()
	End Sub

	Private Sub lvhist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvhist.DoubleClick
		HistReturn()
	End Sub

	Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
		Me.Close()
	End Sub

	Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub

	Private Sub menopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopen.Click
		Try
			dlgOpen.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
			' The dialog opens on the current file if it exists, otherwise in the history
			' directory.
			If System.IO.File.Exists(history_file) Then
				dlgOpen.FileName = history_file
			ElseIf System.IO.Directory.Exists(opt.histdir.value) Then
				dlgOpen.InitialDirectory = opt.histdir.value
			End If
			If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
				' The chosen file becomes history_file, so later reloads and purges act on it.
				history_file = dlgOpen.FileName
				load_history()
			End If
		Catch ex As Exception
			err_msg_simple("dbahist > menopen_Click: ", ex.Message, "")
		End Try
	End Sub

	''' <summary>
	''' Keeps the newest n records of the history file (and the saved-results lines of those kept).
	''' </summary>
	Private Sub menpurge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menpurge.Click
		Dim s As String
		Dim n, kept As Integer
		Dim word(11) As String
		Try
			s = InputBox("Enter the number of entries you wish to retain in the History file " & history_file)
			' An empty reply, including Cancel, leaves the file untouched.
			If s = "" Then Exit Sub
			If Not IsNumeric(s) Then
				MsgBox("You must enter a numeric value")
				Exit Sub
			End If
			' A negative count becomes 0, which writes no records and so drops every save line
			' too.
			n = CInt(Val(s))
			If n < 0 Then n = 0
			Dim lines As Collection = read_file_lines(history_file)
			Dim records As New List(Of String)
			Dim keys As New List(Of String)
			For Each line As String In lines
				' Comment lines are not filtered out here, so they are kept and counted like
				' records.
				If Strings.Left(line, 5) = "save" & Chr(3) Or Trim(line) = "" Then Continue For
				records.Add(line)
			Next
			Dim first As Integer = Math.Max(0, records.Count - n)
			' The whole file is already in memory, so it can be overwritten in place. It is
			' rewritten as Unicode text.
			Dim outf As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(history_file, False, System.Text.Encoding.Unicode)
			For i As Integer = first To records.Count - 1
				outf.WriteLine(records(i))
				splitup_line_simple(records(i), Chr(3), 11, word, True, False, False, False, "", False, False, False)
				If word(10) <> "" Then keys.Add(word(10))
				kept += 1
			Next
			' Save lines go after all kept records, and only for keys of those records.
			For Each line As String In lines
				If Strings.Left(line, 5) = "save" & Chr(3) Then
					splitup_line_simple(line, Chr(3), 3, word, True, False, False, False, "", False, False, False)
					If keys.Contains(word(2)) Then outf.WriteLine(line)
				End If
			Next
			outf.Close()
			MsgBox(CStr(kept) & " entries written to " & history_file, MsgBoxStyle.Information)
			' Reloading shows the trimmed file.
			load_history()
		Catch ex As Exception
			err_msg_simple("dbahist > menpurge_Click: ", ex.Message, "")
		End Try
	End Sub
End Class
