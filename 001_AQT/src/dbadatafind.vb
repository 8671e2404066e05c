' Search dialog that exchanges its inputs and outcome through shared variables. Loading fills both
' boxes and the style option from them and resets datasearch_return to 0. OK stores the trimmed
' texts and sets 1, Show All sets 2, and Cancel or closing leaves 0.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class dbadatafind
	Inherits System.Windows.Forms.Form
	
	
	
	Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
		Me.Close()
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		
		datasearch_string = Trim(txtsearch.Text)
		datasearch2_string = Trim(txtsearch2.Text)
		
		datasearch_return = 1
		'User clicked OK.
		Me.Close()
		
	End Sub
	
	Private Sub comshowall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comshowall.Click
		
		datasearch_return = 2
		Me.Close()
		
	End Sub
	
	Private Sub dbadatafind_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		On Error Resume Next
		txtsearch.Focus()
	End Sub
	
	
	Private Sub dbadatafind_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        initialise_form(Me)
		
		txtsearch.Text = datasearch_string
		txtsearch2.Text = datasearch2_string
		datasearch_return = 0
		
		' Checking the option fires optsearch_CheckedChanged, which sets the label and the second
		' box. Since datasearch_style already equals the index, nothing is saved then.
		optsearch.Item(datasearch_style).Checked = True
		
		On Error Resume Next
		txtsearch.Focus()
		
	End Sub
	
	Private Sub optsearch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optsearch.CheckedChanged
		If eventSender.Checked Then
			Dim Index As Short = optsearch.GetIndex(eventSender)
			
			If datasearch_style <> Index Then
				' The setting is written only when the chosen style differs from the current one.
				Save_Setting("Options", "searchstyle", CStr(CInt(Index)), False, False, False)
			End If
			datasearch_style = Index
			If Index = 0 Then
				Label1.Text = "Find cells that contain"
			Else
				Label1.Text = "Find rows that contain"
			End If
			' The second search term applies only to styles above 0, the row search.
			Label2.Enabled = Index > 0
			txtsearch2.Enabled = Index > 0
		End If
	End Sub
End Class
