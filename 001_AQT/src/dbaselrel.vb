' A dialog that lets the user pick a row from the relation grid. OK or a double-click stores that
' row's Tag in dbaselrel_return and closes the form, and Cancel sets it to Nothing.
Option Strict Off
Option Explicit On

Imports Xceed.Grid
Partial Friend Class dbaselrel
	Inherits System.Windows.Forms.Form
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        dbaselrel_return = Nothing
        Me.Close()
    End Sub
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        dbaselrel_return = xgrel.CurrentRow.Tag
        CloseMe()
    End Sub
    Private Sub CloseMe()
        ' Errors while closing are ignored, so the return value already set is kept.
        On Error Resume Next
        Me.Close()
    End Sub
    Private Sub dbaselrel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        initialise_form(Me)
    End Sub
    Private Sub xgrel_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgrel.MouseDoubleClick
        dbaselrel_return = xgrel.CurrentRow.Tag
        CloseMe()
    End Sub

End Class
