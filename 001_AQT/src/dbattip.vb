Option Explicit On
''' <summary>
''' The query builder's helper: a small window beside it showing the next step (do_screen_msg
''' sets the text, size and place). A click hides it.
''' </summary>
Friend Class dbattip
	Inherits System.Windows.Forms.Form

	Private Sub lblmsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblmsg.Click
		Me.Hide()
	End Sub

	Private Sub dbattip_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' closing by the user only hides it, so the query builder can show it again
		If e.CloseReason = CloseReason.UserClosing Then
			e.Cancel = True
			Me.Hide()
		End If
	End Sub
End Class
