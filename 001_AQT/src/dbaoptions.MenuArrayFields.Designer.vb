Partial Friend Class dbaoptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents optgcol As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optparm As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optsafeo As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtdateformat As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txttimeformat As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
#End Region 
End Class
