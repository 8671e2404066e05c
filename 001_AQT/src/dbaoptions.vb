' Declares the fields behind a Windows Forms options dialog: a tree view, panels, group boxes,
' check boxes, radio buttons, text boxes, list boxes, tab pages, buttons, a tooltip, and
' save-file, font and colour dialogs. Private flags, references and one collection hold
' per-instance state. Option Strict Off permits late binding and implicit narrowing conversions
' throughout the file, so type mismatches in assignments surface at run time rather than at
' compile time.
Option Strict Off
Option Explicit On

Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports Xceed.Chart.GraphicsCore
Imports Xceed.Grid
Imports Xceed.Grid.DataCards
Imports Xceed.Editors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class dbaoptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' Every WithEvents field lets a method with a matching Handles clause receive that control's
	''' events. Assigning a new control to the field moves those handlers to it and detaches them
	''' from the previous one; while the field is Nothing, no handler runs.
	''' </summary>
	Friend WithEvents fpcols As System.Windows.Forms.GroupBox
	Friend WithEvents fprows As System.Windows.Forms.GroupBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents lblunreg As System.Windows.Forms.Label
	Friend WithEvents pict36 As System.Windows.Forms.Panel
	Friend WithEvents comhelp As System.Windows.Forms.Button
	''' <summary>
	''' The dialogs are Public and not WithEvents, so any code holding the form can use them, but no
	''' Handles clause can bind to their events through these fields.
	''' </summary>
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Public dlgFont As System.Windows.Forms.FontDialog
	Public dlgColor As System.Windows.Forms.ColorDialog
	Friend WithEvents Comdef As System.Windows.Forms.Button
	Friend WithEvents comcancel As System.Windows.Forms.Button
	Friend WithEvents comsave As System.Windows.Forms.Button
	Friend WithEvents tvopt As System.Windows.Forms.TreeView
	Friend WithEvents comsynreset As System.Windows.Forms.Button
	Friend WithEvents chksyntit As System.Windows.Forms.CheckBox
	Friend WithEvents chksyntb As System.Windows.Forms.CheckBox
	Friend WithEvents _comsyntc_1 As System.Windows.Forms.Button
	Friend WithEvents _comsyntc_0 As System.Windows.Forms.Button
	Friend WithEvents txtsyntfor As System.Windows.Forms.TextBox
	Friend WithEvents lstsyntc As System.Windows.Forms.ListBox
	Friend WithEvents FramePlus15 As System.Windows.Forms.GroupBox
	Friend WithEvents txtsynfont As System.Windows.Forms.TextBox
	Friend WithEvents txtsynfs As System.Windows.Forms.TextBox
	Friend WithEvents comsyntf As System.Windows.Forms.Button
	Friend WithEvents chksynmbold As System.Windows.Forms.CheckBox
	Friend WithEvents Label25 As System.Windows.Forms.Label
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents Label26 As System.Windows.Forms.Label
	Friend WithEvents Label27 As System.Windows.Forms.Label
	Friend WithEvents pict42 As System.Windows.Forms.Panel
	Friend WithEvents Label44 As System.Windows.Forms.Label
	Friend WithEvents Label43 As System.Windows.Forms.Label
	Friend WithEvents FramePlus8 As System.Windows.Forms.GroupBox
	Friend WithEvents pict48 As System.Windows.Forms.Panel
	Friend WithEvents _chklay_1 As System.Windows.Forms.CheckBox
	Friend WithEvents _chklay_0 As System.Windows.Forms.CheckBox
	Friend WithEvents chkebcdic As System.Windows.Forms.CheckBox
	''' <summary>
	''' Radio buttons with AutoCheck set exclude one another only among siblings in the same
	''' container, so the parent each button is placed in decides which choice it belongs to.
	''' </summary>
	Friend WithEvents _opt_bin_0 As System.Windows.Forms.RadioButton
	Friend WithEvents _opt_bin_1 As System.Windows.Forms.RadioButton
	Friend WithEvents _opt_bin_2 As System.Windows.Forms.RadioButton
	Friend WithEvents FramePlus20 As System.Windows.Forms.GroupBox
	Friend WithEvents _opt_num_1 As System.Windows.Forms.RadioButton
	Friend WithEvents _opt_num_0 As System.Windows.Forms.RadioButton
	Friend WithEvents FramePlus19 As System.Windows.Forms.GroupBox
	Friend WithEvents _txtdateformat_1 As System.Windows.Forms.TextBox
	Friend WithEvents _txttimeformat_1 As System.Windows.Forms.TextBox
	Friend WithEvents _Label4_1 As System.Windows.Forms.Label
	Friend WithEvents _Label5_1 As System.Windows.Forms.Label
	Friend WithEvents FramePlus18 As System.Windows.Forms.GroupBox
	Friend WithEvents _txttimeformat_0 As System.Windows.Forms.TextBox
	Friend WithEvents _txtdateformat_0 As System.Windows.Forms.TextBox
	Friend WithEvents _Label5_0 As System.Windows.Forms.Label
	Friend WithEvents _Label4_0 As System.Windows.Forms.Label
	Friend WithEvents FramePlus17 As System.Windows.Forms.GroupBox
	Friend WithEvents FramePlus16 As System.Windows.Forms.GroupBox
	Friend WithEvents chkhex0 As System.Windows.Forms.CheckBox
	Friend WithEvents pict39 As System.Windows.Forms.Panel
	Friend WithEvents chkhistproc As System.Windows.Forms.CheckBox
	Friend WithEvents txthistproc As System.Windows.Forms.TextBox
	Friend WithEvents Label34 As System.Windows.Forms.Label
	Friend WithEvents FramePlus12 As System.Windows.Forms.GroupBox
	Friend WithEvents _chkhistsql_6 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkhistsql_5 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkhistsql_4 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkhistsql_3 As System.Windows.Forms.CheckBox
	Friend WithEvents FramePlus4 As System.Windows.Forms.GroupBox
	Friend WithEvents Label35 As System.Windows.Forms.Label
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents pict40 As System.Windows.Forms.Panel
	Friend WithEvents chkedcheck As System.Windows.Forms.CheckBox
	Friend WithEvents _optenline_1 As System.Windows.Forms.RadioButton
	Friend WithEvents _optenline_0 As System.Windows.Forms.RadioButton
	Friend WithEvents FramePlus24 As System.Windows.Forms.GroupBox
	Friend WithEvents _chkepupd_2 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkepupd_1 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkepupd_0 As System.Windows.Forms.CheckBox
	Friend WithEvents FramePlus23 As System.Windows.Forms.GroupBox
	Friend WithEvents chkedel As System.Windows.Forms.CheckBox
	Friend WithEvents pict44 As System.Windows.Forms.Panel
	Friend WithEvents chkmon As System.Windows.Forms.CheckBox
	Friend WithEvents _comallowc_5 As System.Windows.Forms.Button
	Friend WithEvents _comallowc_4 As System.Windows.Forms.Button
	Friend WithEvents chkodbc As System.Windows.Forms.CheckBox
	''' <summary>
	''' A CheckedListBox keeps each item's checked state separately from which item is selected, so
	''' reading the selection does not tell which items are ticked.
	''' </summary>
	Friend WithEvents lstdriver As System.Windows.Forms.CheckedListBox
	Friend WithEvents fpdriver As System.Windows.Forms.GroupBox
	Friend WithEvents chkallows As System.Windows.Forms.CheckBox
	Friend WithEvents _comallowc_0 As System.Windows.Forms.Button
	Friend WithEvents _comallowc_1 As System.Windows.Forms.Button
	Friend WithEvents chkadmin As System.Windows.Forms.CheckBox
	Friend WithEvents _comallowc_2 As System.Windows.Forms.Button
	Friend WithEvents chksavepw As System.Windows.Forms.CheckBox
	Friend WithEvents _comallowc_3 As System.Windows.Forms.Button
	Friend WithEvents txtfixed As System.Windows.Forms.TextBox
	Friend WithEvents fpfixed As System.Windows.Forms.GroupBox
	Friend WithEvents pict43 As System.Windows.Forms.Panel
	Friend WithEvents chkoracrlf As System.Windows.Forms.CheckBox
	Friend WithEvents chkpostlimit As System.Windows.Forms.CheckBox
	Friend WithEvents chkfetch As System.Windows.Forms.CheckBox
	Friend WithEvents chkferr As System.Windows.Forms.CheckBox
	Friend WithEvents chkrowcount As System.Windows.Forms.CheckBox
	Friend WithEvents chkdefprep As System.Windows.Forms.CheckBox
	Friend WithEvents txtdisc As System.Windows.Forms.TextBox
	Friend WithEvents chkautocommit As System.Windows.Forms.CheckBox
	Friend WithEvents chklock As System.Windows.Forms.CheckBox
	Friend WithEvents _Label23_3 As System.Windows.Forms.Label
	Friend WithEvents _Label23_2 As System.Windows.Forms.Label
	Friend WithEvents pict31 As System.Windows.Forms.Panel
	Friend WithEvents chkshowsaved As System.Windows.Forms.CheckBox
	Friend WithEvents chkautosave As System.Windows.Forms.CheckBox
	Friend WithEvents chkdialog As System.Windows.Forms.CheckBox
	Friend WithEvents chkquery As System.Windows.Forms.CheckBox
	Friend WithEvents FramePlus26 As System.Windows.Forms.GroupBox
	Friend WithEvents chksafer As System.Windows.Forms.CheckBox
	Friend WithEvents chksafe As System.Windows.Forms.CheckBox
	Friend WithEvents _optsafeo_0 As System.Windows.Forms.RadioButton
	Friend WithEvents _optsafeo_1 As System.Windows.Forms.RadioButton
	Friend WithEvents txtsafe As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents fpsafe As System.Windows.Forms.GroupBox
	Friend WithEvents chkcomm As System.Windows.Forms.CheckBox
	Friend WithEvents chktran As System.Windows.Forms.CheckBox
	Friend WithEvents _chkmorerows_0 As System.Windows.Forms.CheckBox
	Friend WithEvents FramePlus3 As System.Windows.Forms.GroupBox
	Friend WithEvents chkmultb As System.Windows.Forms.CheckBox
	Friend WithEvents _chkmult_0 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkmult_1 As System.Windows.Forms.CheckBox
	Friend WithEvents FramePlus2 As System.Windows.Forms.GroupBox
	Friend WithEvents lbldelim As System.Windows.Forms.Label
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	Friend WithEvents pict35 As System.Windows.Forms.Panel
	Friend WithEvents comdefdir3 As System.Windows.Forms.Button
	Friend WithEvents comdirc3 As System.Windows.Forms.Button
	Friend WithEvents txthistdir As System.Windows.Forms.TextBox
	Friend WithEvents chknoparms As System.Windows.Forms.CheckBox
	Friend WithEvents txteditorargs As System.Windows.Forms.TextBox
	Friend WithEvents Label93 As System.Windows.Forms.Label
	Friend WithEvents txtfontscript As System.Windows.Forms.TextBox
	''' <summary>
	''' A TabPage shows only after it is added to a TabControl's TabPages collection; declaring the
	''' field alone displays nothing.
	''' </summary>
	Friend WithEvents TabPage30 As System.Windows.Forms.TabPage
	Friend WithEvents chkfks As System.Windows.Forms.CheckBox
	Friend WithEvents pict1611 As System.Windows.Forms.Panel
	Friend WithEvents txtnumtabsearches As System.Windows.Forms.TextBox
	Friend WithEvents Label94 As System.Windows.Forms.Label
	Friend WithEvents Label45 As System.Windows.Forms.Label
	Friend WithEvents chkenabledl As System.Windows.Forms.CheckBox
	Friend WithEvents TabPage31 As System.Windows.Forms.TabPage
	Friend WithEvents pict1807 As System.Windows.Forms.Panel
	Friend WithEvents txtdlprof As System.Windows.Forms.TextBox
	Friend WithEvents Label95 As System.Windows.Forms.Label
	Friend WithEvents btndldir As System.Windows.Forms.Button
	Friend WithEvents Label97 As System.Windows.Forms.Label
	Friend WithEvents txtdldir As System.Windows.Forms.TextBox
	Friend WithEvents Label96 As System.Windows.Forms.Label
	Friend WithEvents txtdlmode As System.Windows.Forms.TextBox
	Friend WithEvents Label98 As System.Windows.Forms.Label
	Friend WithEvents comdldef As System.Windows.Forms.Button
	Friend WithEvents chkldlprompt As System.Windows.Forms.CheckBox
	Friend WithEvents chkdlbox As System.Windows.Forms.CheckBox
	Friend WithEvents chkdefqry As System.Windows.Forms.CheckBox
	Friend WithEvents chkassqry As System.Windows.Forms.CheckBox
	Friend WithEvents Label100 As System.Windows.Forms.Label
	Friend WithEvents chkalwayssave As System.Windows.Forms.CheckBox
	Friend WithEvents chksavefilters As System.Windows.Forms.CheckBox
	Friend WithEvents btnhighcolor As System.Windows.Forms.Button
	Friend WithEvents txtunprint As System.Windows.Forms.TextBox
	Friend WithEvents chkunprint As System.Windows.Forms.CheckBox
	Friend WithEvents txthex00 As System.Windows.Forms.TextBox
#End Region 
    ''' <summary>
    ''' Unlike the Dim fields below, which are Private at class level, these two Public fields can
    ''' be read or assigned by any code holding a reference to the form.
    ''' </summary>
    Public db As AQTDatabase
    Public start_tab As String
    ''' <summary>
    ''' Short limits the value to -32768 through 32767, and assigning anything outside that range
    ''' raises an OverflowException.
    ''' </summary>
    Dim current_opt As Short
    ''' <summary>
    ''' Each Boolean field starts as False on every new instance and stays False until assigned, so
    ''' a flag reads as unset on a freshly created form.
    ''' </summary>
    Dim readonlymode_changed As Boolean
    Dim txtmaxcol_changed As Boolean
    Dim txtmaxtab_changed As Boolean
    Dim optedit_changed As Boolean
    Dim ed_options_changed As Boolean
    Dim driverload As Boolean
    Dim changed_config As Boolean
    Dim opthist_changed As Boolean
    Dim unicode_font_changed As Boolean
    Dim lobopt_changed As Boolean
    Dim dbxref As aqtxref
    ''' <summary>
    ''' As a System.Drawing.Color structure this field is never Nothing. Until assigned it holds
    ''' Color.Empty, whose IsEmpty is True and whose ARGB value is 0, which matches
    ''' Color.Transparent's ARGB but compares unequal to it.
    ''' </summary>
    Dim newbackcolor As System.Drawing.Color
    Dim formload As Boolean
    ''' <summary>
    ''' Cell comes from Xceed.Grid and, like the other object references here, is Nothing until
    ''' assigned, so members accessed through it before assignment throw a NullReferenceException.
    ''' </summary>
    Dim prevcell As Cell
    ''' <summary>
    ''' WinComboBox is the Xceed.Editors combo box. It is not declared WithEvents, so its events
    ''' reach handlers only through explicit AddHandler calls.
    ''' </summary>
    Dim cmbprofopt As WinComboBox
    Dim loading_prof As Boolean
    Dim loading_profopt As Boolean
    ''' <summary>
    ''' A Microsoft.VisualBasic.Collection indexes from 1, not 0, and its optional string keys are
    ''' case-insensitive. For example, adding with key "Font" and then "font" throws an
    ''' ArgumentException for the duplicate key, and Item(0) on any collection throws an index
    ''' error.
    ''' </summary>
    Dim panels As Microsoft.VisualBasic.Collection
    Dim loading_syntax_colors As Boolean
    Dim havedoneodbcmsg As Boolean
    Dim load_file_assoc As Boolean
    Dim profiles_changed As Boolean
    ''' <summary>
    ''' Typed as a plain Panel, this field can refer to any panel on the form, and it is Nothing
    ''' until one is assigned.
    ''' </summary>
    Dim panel_being_displayed As System.Windows.Forms.Panel
End Class
