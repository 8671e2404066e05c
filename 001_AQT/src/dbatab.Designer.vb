Partial Friend Class dbatab
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents menload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menxsql As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents s3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menrel As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpk As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tt As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menunicode As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menb64 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mendelim As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menconfig As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menconfiga As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menepass As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mendbshelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
#End Region
End Class
