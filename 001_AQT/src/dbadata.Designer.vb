Partial Class dbadata
    Inherits System.Windows.Forms.Form

    Public WithEvents _s_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xs As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menvaddat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensas As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menole As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xz As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mencopyfile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menselcol As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menselrow As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencop2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencellsum As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mendelm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopy3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mened_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mened_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mened_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menecopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ii As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menpaste2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpastea2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menapply2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menrempend2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents jj As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menefr As System.Windows.Forms.ToolStripMenuItem
End Class
