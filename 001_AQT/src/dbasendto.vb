' Edits up to ten file-type rows, each with a description, a file type, a default flag and an
' optional program. Load copies the shared 1-based sendto array into the rows. The handlers keep
' the default flag exclusive, and enable it only when a row has both a description and a file
' type. OK validates the rows, saves them as one string under Options/FileTypes, rebuilds sendto
' via sendto_build, and refreshes open dbadata forms.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class dbasendto
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Checking one row's Default clears the other nine, so at most one row is the default;
	''' unchecking changes nothing else.
	''' </summary>
	Private Sub chkdef_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdef.CheckStateChanged
		Dim Index As Short = chkdef.GetIndex(eventSender)
		
		Dim i As Short
		If chkdef(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			For i = 0 To 9
				If Not (Index = i) Then chkdef(i).CheckState = System.Windows.Forms.CheckState.Unchecked
			Next 
		End If
	End Sub
	
	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		Me.Close()
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		Dim saveString As String
		Dim i As Short
		For i = 0 To 9
			' A row with a description but no file type stops the save and focuses that file type
			' box.
			If (Not (Trim(txtdesc(i).Text) = "")) And Trim(txtftype(i).Text) = "" Then
				txtftype(i).Focus()
				MsgBox("A File Type must be entered")
				Exit Sub
			End If
		Next 
		' From here on any runtime error is skipped, so a failed save or refresh still reaches
		' Close.
		On Error Resume Next
		saveString = ""
		For i = 0 To 9
			If (Not (Trim(txtdesc(i).Text) = "")) And ((Not (Trim(txtftype(i).Text) = "")) Or (Not (Trim(txtprog(i).Text) = ""))) Then
				' Each kept row appends desc,type,prog; with + after the type when it is the
				' default. For example, Text, txt, default and no program gives Text,txt+,; while
				' rows without a description are dropped.
				saveString = saveString & Trim(txtdesc(i).Text) & "," & Trim(txtftype(i).Text) & VB.Interaction.IIf(chkdef(i).CheckState = System.Windows.Forms.CheckState.Checked, "+", "") & "," & Trim(txtprog(i).Text) & ";"
			End If
		Next 
		Call Save_Setting("Options", "FileTypes", saveString, False, False, False)
		Call sendto_build(saveString)
		' Each open dbadata form rebuilds its list from the updated sendto data.
		For i = 0 To My.Application.OpenForms.Count - 1
			If My.Application.OpenForms.Item(i).Name = "dbadata" Then
				Dim form2 As dbadata
				form2 = My.Application.OpenForms.Item(i)
				form2.build_sendto()
			End If
		Next 
		Me.Close()
	End Sub
	
	Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
		Dim Index As Short = comsel.GetIndex(eventSender)
		' Any error from the dialog leaves the program box as it was.
		On Error GoTo comsel_Click_err
		dlgOpen.Filter = "Programs (*.exe)|*.exe"
		dlgOpen.FileName = txtprog(Index).Text
		dlgOpen.FilterIndex = 2
		dlgOpen.ShowDialog()
		txtprog(Index).Text = dlgOpen.FileName
		Exit Sub
comsel_Click_err: 
	End Sub
	
	Private Sub dbasendto_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim sendtoNum As Short
		Call initialise_form(Me)
		Label4.Text = "Use this window to customize the file types you see in the View As list." & Chr(13) & Chr(10) & "Description - your name for the file type (Text, Image)" & Chr(13) & Chr(10) & "File Type   - the file type of the data (txt, bmp) " & Chr(13) & Chr(10) & "Default     - whether this is used as the default viewer. Only applicable when viewing <aqtfile>LOB-files" & Chr(13) & Chr(10) & "Program     - (optional) specify this if you wish to view the data with a particular program" & Chr(13) & Chr(10) & "If Program is not specified, AQT will display the data using the Default program for the file type"
		' sendto runs 1 to 10 while the controls run 0 to 9, hence the minus one.
		For sendtoNum = 1 To 10
			txtdesc(sendtoNum - 1).Text = sendto(sendtoNum).descr
			txtftype(sendtoNum - 1).Text = sendto(sendtoNum).fType
			txtprog(sendtoNum - 1).Text = sendto(sendtoNum).prog
			chkdef(sendtoNum - 1).CheckState = VB.IIf(sendto(sendtoNum).default_Renamed = True, CheckState.Checked, CheckState.Unchecked)
			chkdef(sendtoNum - 1).Enabled = Len(sendto(sendtoNum).descr) > 0 And Len(sendto(sendtoNum).fType) > 0
		Next 
	End Sub
	
	Private Sub txtdesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdesc.TextChanged
		Dim Index As Short = txtdesc.GetIndex(eventSender)
		' Len counts spaces here, unlike the Trim checks in comok_Click.
		chkdef(Index).Enabled = Len(txtdesc(Index).Text) > 0 And Len(txtftype(Index).Text) > 0
	End Sub
	
	Private Sub txtftype_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtftype.TextChanged
		Dim Index As Short = txtftype.GetIndex(eventSender)
		chkdef(Index).Enabled = Len(txtdesc(Index).Text) > 0 And Len(txtftype(Index).Text) > 0
	End Sub
End Class
