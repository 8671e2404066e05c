' Shows a dialog that either creates a database function from the database group's template or
' lets the user pick an existing one, then keeps the chosen name. On OK, if the first option is
' checked, the template gets its admin placeholders replaced and "<name>" filled with the
' upper-cased name, and is then executed. The outcome is shown in a message box. The name is saved
' under "Options" whichever option is checked, and stored in function_name, which the load handler
' reads back into the text box. The select button passes settings to dbanewtab through shared
' variables before ShowDialog and reads the picked name afterwards.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class dbaoraoutq
	Inherits System.Windows.Forms.Form
	Public db As AQTDatabase
	
	
	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		
		Me.Close()
		
	End Sub
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        Dim create_err, func_create As String
		
		Try
			' Upper-cased once here so the script text, the stored variable and the saved setting
			' all carry the same spelling.
			function_name = UCase(Me.txtfunc.Text)
			If Option1(0).Checked Then
				'create the new function
				func_create = db.db_group.dbms_function
				func_create = replace_adm_strings(func_create)
				func_create = Replace(func_create, "<name>", function_name)
				func_create = Replace(func_create, vbCrLf, vbLf)
				
				create_err = SQLExecD(db, func_create, True, "", True, True, Nothing, 0)
				' An empty string from SQLExecD means success; anything else is the error text
				' shown to the user.
				If create_err <> "" Then
					MsgBox("Unable to create Function " & function_name & vbCrLf & create_err, MsgBoxStyle.OkOnly)
				Else
					MsgBox("Function " & function_name & " created successfully", MsgBoxStyle.OkOnly)
				End If
			End If
			
			' Reached after a failed creation too, and also when the existing-function option is
			' checked, so the typed or picked name is always saved.
			Save_Setting("Options", "dbmsfunc", function_name, False, False, False)
			
			Me.Close()
		Catch ex As Exception
			err_msg_simple("dbaoraoutq > comok_Click: ", ex.Message, "")
		End Try
	End Sub
	Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
		
		
		Try
			dbanewtab_tabonly = True
			dbanewtab_schemaonly = False
			dbanewtab_comfrom = "S"
			
			dbanewtab.db = db
			dbanewtab.dbg = db.db_group
			
			
			dbanewtab.title = "Select Function"
			dbanewtab.set_table_list("") 'in case there's anything left over
			dbanewtab.showdblist = False
			dbanewtab.allow_diffdb = False
			dbanewtab.showcopy = False
			
			' The picker writes its choice to dbanewtab_tabname.
			dbanewtab_type = "F"
			dbanewtab.ShowDialog()
			
			' An empty result means nothing was picked, so the current name is left alone.
			If Len(dbanewtab_tabname) = 0 Then Exit Sub
			Me.txtfunc.Text = dbanewtab_tabname
		Catch ex As Exception
			err_msg_simple("dbaoraoutq > comsel_Click: ", ex.Message, "")
		End Try
	End Sub
	Private Sub dbaoraoutq_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Try
			initialise_form(Me)
			
			Label1.Text = "In order to use this function, AQT needs to create a Function on your database. Select whether you want AQT to:" & vbCrLf & ". create this function for you" & vbCrLf & ". use the function created by another user"
			
			Me.txtfunc.Text = function_name
		Catch ex As Exception
			err_msg_simple("dbaoraoutq > dbaoraoutq_Load: ", ex.Message, "")
		End Try
	End Sub
	Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
		show_help(65)
	End Sub
	Private Sub Option1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged
        Dim Index As Short
        Try
			' CheckedChanged fires for the button losing its check as well, so only the newly
			' checked one acts.
			If eventSender.Checked Then
				Index = Option1.GetIndex(eventSender)
				
				Me.txtfunc.ReadOnly = Index = 1 'disallow new entries
				If Index = 1 Then comsel_Click(comsel, New System.EventArgs())
				Me.comsel.Enabled = Index = 1
			End If
		Catch ex As Exception
			err_msg_simple("dbaoraoutq > Option1_CheckedChanged: ", ex.Message, "")
		End Try
	End Sub
End Class
