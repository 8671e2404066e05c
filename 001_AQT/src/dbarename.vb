' Edits the shared dbarename_file value: loading copies it into both boxes, OK writes the new text
' back, and Cancel closes leaving it unchanged.
Option Explicit On 
Friend Class dbarename
    Inherits System.Windows.Forms.Form
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Me.Close()
    End Sub
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        dbarename_file = txtnew.Text
        Me.Close()
    End Sub
    Private Sub dbarename_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
        txtold.Text = dbarename_file
        txtnew.Text = dbarename_file
        ' Only an error from Focus is skipped.
        On Error Resume Next
        txtnew.Focus()
    End Sub

    Private Sub txtnew_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtnew.TextChanged
        ' Each edit enables OK only while the new name is not empty.
        comok.Enabled = (Len(txtnew.Text) > 0)
    End Sub
End Class
