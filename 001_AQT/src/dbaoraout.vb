Option Explicit On
''' <summary>
''' Shows the lines that Oracle's DBMS_OUTPUT buffered for one connection. They are read through
''' the database function named in the option "dbmsfunc" (function_name), which dbaoraoutq
''' creates from the DBMS group's dbms_function text.
''' </summary>
Friend Class dbaoraout
	Inherits System.Windows.Forms.Form

	Public db As AQTDatabase

	Public Sub setvars(ByRef indb As AQTDatabase)
		db = indb
		Me.MdiParent = dbamdi
		set_caption()
	End Sub

	Private Sub set_caption()
		If db Is Nothing Then
			Me.Text = "Oracle DBMS Output"
		Else
			Me.Text = "Oracle DBMS Output - " & db.Name
		End If
	End Sub

	Private Sub dbaoraout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		initialise_form(Me)
		If Not db Is Nothing Then set_backcolor(Me, db)
		If function_name = "" Then function_name = Get_Setting("Options", "dbmsfunc", "", False, False)
		statmsg.Text = ""
	End Sub

	''' <summary>
	''' The function must exist before output can be read: with no name yet, dbaoraoutq asks for it
	''' (and can create it).
	''' </summary>
	Private Function have_function() As Boolean
		If function_name = "" Then
			dbaoraoutq.db = db
			dbaoraoutq.ShowDialog()
		End If
		Return function_name <> ""
	End Function

	Private Sub tsget_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsget.Click
		Dim vals As Collection
		Dim rtype As Short
		Try
			If db Is Nothing Then Exit Sub
			If Not have_function() Then
				statmsg.Text = "No DBMS output function"
				Exit Sub
			End If
			vals = get_vals_coll(db, function_name, statmsg, Nothing, "dual", "", 1, "", rtype, True)
			If vals.Count = 0 Then
				statmsg.Text = "No output"
				Exit Sub
			End If
			Dim s As String = CStr(vals(1))
			If s = opt.null_display(db) Then
				statmsg.Text = "No output"
				Exit Sub
			End If
			s = Replace(Replace(s, vbCrLf, vbLf), vbLf, vbCrLf)
			If txtout.Text <> "" And Not txtout.Text.EndsWith(vbCrLf) Then txtout.AppendText(vbCrLf)
			txtout.AppendText(s)
			statmsg.Text = "Output retrieved at " & Now.ToString(opt.time_format.value)
		Catch ex As Exception
			err_msg_simple("dbaoraout > get: ", ex.Message, "")
		End Try
	End Sub

	Private Sub tsclear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsclear.Click
		txtout.Text = ""
		statmsg.Text = ""
	End Sub

	Private Sub tsenable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsenable.Click
		Dim res As String
		Try
			If db Is Nothing Then Exit Sub
			res = SQLExecD(db, "begin dbms_output.enable(1000000); end;", False, "", True, True, Nothing, 0)
			If res <> "" Then
				statmsg.Text = "Unable to enable DBMS output: " & res
			Else
				statmsg.Text = "DBMS output enabled"
			End If
		Catch ex As Exception
			err_msg_simple("dbaoraout > enable: ", ex.Message, "")
		End Try
	End Sub
End Class
