Option Explicit On
''' <summary>
''' Shows the text in txtdetail for viewing or editing. OK puts the edited text back in
''' txtdetail; Cancel leaves it as it was. A caller may set the caption and txtvalue.ReadOnly
''' before showing it; both go back to their defaults when the window closes.
''' </summary>
Friend Class dbatxtdetail
	Inherits System.Windows.Forms.Form

	Private Sub dbatxtdetail_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		initialise_form(Me)
	End Sub

	Private Sub dbatxtdetail_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Not Me.Visible Then Exit Sub
		txtvalue.Text = txtdetail
		txtvalue.SelectionStart = 0
		txtvalue.SelectionLength = 0
		comok.Enabled = Not txtvalue.ReadOnly
		txtvalue.Focus()
	End Sub

	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		txtdetail = txtvalue.Text
		Me.Close()
	End Sub

	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		Me.Close()
	End Sub

	Private Sub dbatxtdetail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		txtvalue.ReadOnly = False
		Me.Text = "Detail"
	End Sub
End Class
