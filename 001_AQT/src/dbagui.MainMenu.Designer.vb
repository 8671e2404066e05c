Partial Friend Class dbagui
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses attach click handlers to these menu items.
    ''' </summary>
    Public WithEvents _menjt_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menjt_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mennewtab As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
