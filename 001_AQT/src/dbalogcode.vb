Option Explicit On
''' <summary>
''' Edits the error code filter of the script window (opt_errcodes, option "ErrCodes"): a script
''' run does not stop on an error whose code is in this list.
''' </summary>
Friend Class dbalogcode
	Inherits System.Windows.Forms.Form

	Private Sub dbalogcode_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		initialise_form(Me)
	End Sub

	Private Sub dbalogcode_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Not Me.Visible Then Exit Sub
		If got_errcodes = False Then
			opt_errcodes = Get_Setting("Options", "ErrCodes", "")
			got_errcodes = True
		End If
		txtcodes.Text = opt_errcodes
	End Sub

	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		opt_errcodes = Replace(Trim(txtcodes.Text), " ", "")
		Save_Setting("Options", "ErrCodes", opt_errcodes, False, False, False)
		got_errcodes = True
		Me.Close()
	End Sub

	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		Me.Close()
	End Sub
End Class
