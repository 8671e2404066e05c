Partial Class dbagui
    Inherits System.Windows.Forms.Form

    Friend WithEvents statmsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sc As System.Windows.Forms.SplitContainer
    Friend WithEvents pictgui As System.Windows.Forms.Panel
    Friend WithEvents menj As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mentab As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents mentcust As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents comcoldown As System.Windows.Forms.Button
    Public WithEvents comcolup As System.Windows.Forms.Button
    Friend WithEvents chksumm As System.Windows.Forms.CheckBox
    Public WithEvents comwdown As System.Windows.Forms.Button
    Public WithEvents comwup As System.Windows.Forms.Button
    Friend WithEvents frmw As System.Windows.Forms.Panel
    Friend WithEvents bscroll As System.Windows.Forms.Button
    Friend WithEvents menaddr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mentabe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menconn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ConGrid As System.Windows.Forms.ContextMenuStrip
    Public WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents conXglAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents conXgCol As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents conXgRow As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents conXgCell As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SumCellsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToDataDisplayWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mendispres As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrevert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkAS As System.Windows.Forms.CheckBox
    Friend WithEvents menrefG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menref As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menruna As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshortcut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents gpcomm As System.Windows.Forms.GroupBox
    Friend WithEvents txtcomm As System.Windows.Forms.TextBox

End Class
