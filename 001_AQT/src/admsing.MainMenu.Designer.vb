Partial Friend Class admsing
    Inherits System.Windows.Forms.Form

    Public WithEvents menbookp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xx As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mencase_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mencase_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mencase_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencaset As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menedit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mentrans_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mentrans_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mentrans_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ment As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
