Imports AQTInterface
Imports AQTInterface.Common
Imports Microsoft.Office.Interop.Excel
Imports System
Imports Syncfusion.Windows.Forms.Edit
Imports VB = Microsoft.VisualBasic
Imports Xceed.Editors


Partial Friend Class dbagui
    Inherits System.Windows.Forms.Form

#Region "AQTV10 Win Form Objects"

    ''' <summary>
    ''' Each VB6 compatibility array gathers several controls under one field, so a single handler
    ''' serves all of them. The handler tells the members apart by the index the array reports for
    ''' the sender. Renumbering the members changes which branch runs.
    ''' </summary>
    Public WithEvents comapp As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents comgroupexp As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents comlinb As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents fpopt As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents menjt As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    ''' <summary>
    ''' An array does not make its radio buttons exclusive. Only buttons that share a parent
    ''' container act as one option group.
    ''' </summary>
    Public WithEvents optbcol As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optcolcase As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optgroupname As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents opthaving As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optinnerjoin As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optkeycase As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optordname As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optouterjoin As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optstype As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents opttabcase As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents opttabid As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray

    ''' <summary>
    ''' These fields are declared WithEvents. Assigning a new control to one moves its
    ''' Handles-clause handlers from the old control to the new one. Setting it to Nothing leaves
    ''' those handlers with no source.
    ''' </summary>
    Public WithEvents menopen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menreopen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensaveas As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A separator only divides the menu visually and carries no command of its own.
    ''' </summary>
    Public WithEvents x2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mensql As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensqlp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensend As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopyc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mennew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentbcust As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menrun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensynt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menexport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menquery As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentabadd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentabrel As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentabtype As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencache As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentabt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menopt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menresults As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xx As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xy As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menassist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents menjoindet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menjoindel As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menjdelim As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menremem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents y As System.Windows.Forms.ToolStripSeparator

    Public WithEvents _menjt_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menjt_1 As System.Windows.Forms.ToolStripMenuItem
#End Region

End Class
