' Windows form that passes itself to initialise_form when it loads and closes when its exit menu
' item is clicked.
Option Strict Off
Option Explicit On
Friend Class dbacols
	Inherits System.Windows.Forms.Form
	
	Private Sub dbacols_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
initialise_form(Me)
	End Sub


    Private Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        Me.Close()
    End Sub
End Class
