Option Explicit On
''' <summary>
''' Creates an ODBC data source: the chosen driver's setup is started through
''' SQLConfigDataSource with the name given. The callers find the new data source by comparing the
''' lists before and after.
''' </summary>
Friend Class dbadbsnew
	Inherits System.Windows.Forms.Form

	Private Sub dbadbsnew_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		initialise_form(Me)
	End Sub

	Private Sub dbadbsnew_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Not Me.Visible Then Exit Sub
		Try
			lstdrivers.Items.Clear()
			For Each drv As aqtdbinterface.aqtdb_Driver In dbenv.GetDrivers()
				lstdrivers.Items.Add(drv.DriverName)
			Next
			If lstdrivers.Items.Count > 0 Then lstdrivers.SelectedIndex = 0
			txtdsn.Text = ""
		Catch ex As Exception
			err_msg_simple("dbadbsnew > load drivers: ", ex.Message, "")
		End Try
	End Sub

	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		Dim driver As String
		Dim attrs As String
		Dim rc As Short
		If lstdrivers.SelectedIndex < 0 Then
			MsgBox("Select a driver", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		driver = lstdrivers.Text
		' key=value pairs each ending in a null, with one more null at the end
		attrs = ""
		If Trim(txtdsn.Text) <> "" Then attrs = "DSN=" & Trim(txtdsn.Text) & Chr(0)
		attrs = attrs & Chr(0)
		Try
			rc = ODBC.SQLConfigDataSource(Me.Handle, IIf(optsys.Checked, SQLFlag.ODBC_ADD_SYS_DSN, SQLFlag.ODBC_ADD_DSN), driver, attrs)
			If rc = 0 Then
				MsgBox("The data source was not created", MsgBoxStyle.Exclamation)
				Exit Sub
			End If
		Catch ex As Exception
			MsgBox("Unable to create the data source: " & ex.Message, MsgBoxStyle.Exclamation)
			Exit Sub
		End Try
		Me.Close()
	End Sub

	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		Me.Close()
	End Sub
End Class
