' Holds the definition, display links and current state of a single parameter entry as plain
' get/set properties over private fields. Callers fill it in and read it back; apart from the data
' value accessors, no property checks, derives or syncs any other. Up to 20 data values are held
' in three separate string arrays (display, pass and database forms) behind range-checked
' accessors. The constructor runs Class_Initialize_Renamed, so every new instance starts with the
' same defaults, for example mand True, DataType "c", SectionNo 1 and combutton_index -1.
Option Strict Off
Option Explicit On
Friend Class admparm
	Private mvarparmname As String 'local copy
	Private mvarid As String 'local copy
	Private mvarsource As String 'local copy
	Private mvarDefaultVal As String 'local copy
	Private mvarParmType As String 'local copy
	Private mvarOrig_Type As String 'local copy
	Private mvarDataVals As String 'local copy
	Private mvarmand As Boolean 'local copy
	Private mvarDesc As String 'local copy
	Private mvarReadOnly As Boolean 'local copy
	Private mvarDataType As String 'local copy
	Private mvarSectionNo As Short 'local copy
	Private mvarshowparm As String 'local copy
	Private mvarCan_Alter As Boolean 'local copy
	Private mvarAlter_SQL As String 'local copy
	Private mvarSpecial_Type As String 'local copy
	Private mvarshowif As String 'local copy
	Private mvarEnabled As String 'local copy
	Private mvarAlt_Enabled As String 'local copy
	Private mvarFormat_Parm As String 'local copy
	Private mvarDo_Compare As String 'local copy---'so only do the main check once
	Private mvarValue As String 'local copy
	Private mvarOriginal_Value As String 'local copy
	Private mvarFormatted_Value As String 'local copy
	Private mvarIs_Enabled As Boolean 'local copy
	Private mvarName_Parm As Boolean 'local copy
	Private mvarcontrol_index As Short 'local copy
	''' <summary>
	''' The control, combutton and extended_combo references are only stored here;
	''' Class_Initialize_Renamed never touches them, so they stay Nothing until a caller assigns
	''' them.
	''' </summary>
	Private mvarcontrol As System.Windows.Forms.Control 'local copy
	Private mvarcombutton_index As Short 'local copy
	Private mvarcombutton As System.Windows.Forms.Button 'local copy
	Private mvarextended_combo_id As Short 'local copy
	Private mvarextended_combo As System.Windows.Forms.Control 'local copy
	Private mvarchanged As Boolean 'local copy
	Private mvarnum_datavals As Short 'local copy
	Private mvarhas_dbsvals As Boolean 'local copy
	Private mvarin_caption As Boolean 'local copy
	Private mvaris_displayed As Boolean 'local copy
	Private mvarwarn As String 'local copy
	Private mvarcrit As String 'local copy
	''' <summary>
	''' Declared with upper bound 20, so each array has slots 0 to 20, but the accessors only read
	''' or store slots 1 to 20; slot 0 can only be blanked. Nothing here keeps the three arrays
	''' aligned with each other or with num_datavals.
	''' </summary>
	Private mvardataval_array_dispval(20) As String
	Private mvardataval_array_passval(20) As String
	Private mvardataval_array_dbsval(20) As String
	Private mvarcompare_to_parmno As Short 'local copy
	Private mvarsource_qno As Short
	Private mvarsource_colno As Short
	Private mvarsource_func As String
	Private mvarsaveparm As Boolean
	Public Property control_index() As Short
		Get
			control_index = mvarcontrol_index
		End Get
		Set(ByVal Value As Short)
			mvarcontrol_index = Value
		End Set
	End Property
	Public Property control() As System.Windows.Forms.Control
		Get
			control = mvarcontrol
		End Get
		Set(ByVal Value As System.Windows.Forms.Control)
			mvarcontrol = Value
		End Set
	End Property
	Public Property in_caption() As Boolean
		Get
			in_caption = mvarin_caption
		End Get
		Set(ByVal Value As Boolean)
			mvarin_caption = Value
		End Set
	End Property
	Public Property source_qno() As Short
		Get
			source_qno = mvarsource_qno
		End Get
		Set(ByVal Value As Short)
			mvarsource_qno = Value
		End Set
	End Property
	''' <summary>
	''' A stored flag only; it is not worked out from whether any dataval_array_dbsval slot holds
	''' text.
	''' </summary>
	Public Property has_dbsvals() As Boolean
		Get
			has_dbsvals = mvarhas_dbsvals
		End Get
		Set(ByVal Value As Boolean)
			mvarhas_dbsvals = Value
		End Set
	End Property
	Public Property source_colno() As Short
		Get
			source_colno = mvarsource_colno
		End Get
		Set(ByVal Value As Short)
			mvarsource_colno = Value
		End Set
	End Property
	Public Property source_func() As String
		Get
			source_func = mvarsource_func
		End Get
		Set(ByVal Value As String)
			mvarsource_func = Value
		End Set
	End Property
	Public Property is_displayed() As Boolean
		Get
			is_displayed = mvaris_displayed
		End Get
		Set(ByVal Value As Boolean)
			mvaris_displayed = Value
		End Set
	End Property
	Public Property warn() As String
		Get
			warn = mvarwarn
		End Get
		Set(ByVal Value As String)
			mvarwarn = Value
		End Set
	End Property
	Public Property compare_to_parmno() As Short
		Get
			compare_to_parmno = mvarcompare_to_parmno
		End Get
		Set(ByVal Value As Short)
			mvarcompare_to_parmno = Value
		End Set
	End Property
	Public Property crit() As String
		Get
			crit = mvarcrit
		End Get
		Set(ByVal Value As String)
			mvarcrit = Value
		End Set
	End Property
	''' <summary>
	''' Not checked against the arrays, so a caller can set a count larger than 20 or different from
	''' the number of slots filled.
	''' </summary>
	Public Property num_datavals() As Short
		Get
			num_datavals = mvarnum_datavals
		End Get
		Set(ByVal Value As Short)
			mvarnum_datavals = Value
		End Set
	End Property
	Public Property extended_combo_id() As Short
		Get
			extended_combo_id = mvarextended_combo_id
		End Get
		Set(ByVal Value As Short)
			mvarextended_combo_id = Value
		End Set
	End Property
	Public Property extended_combo() As System.Windows.Forms.Control
		Get
			extended_combo = mvarextended_combo
		End Get
		Set(ByVal Value As System.Windows.Forms.Control)
			mvarextended_combo = Value
		End Set
	End Property
	Public Property combutton_index() As Short
		Get
			combutton_index = mvarcombutton_index
		End Get
		Set(ByVal Value As Short)
			mvarcombutton_index = Value
		End Set
	End Property
	Public Property combutton() As System.Windows.Forms.Button
		Get
			combutton = mvarcombutton
		End Get
		Set(ByVal Value As System.Windows.Forms.Button)
			mvarcombutton = Value
		End Set
	End Property
	''' <summary>
	''' A plain flag: assigning Value does not set it and nothing here compares Value with
	''' Original_Value, so callers must maintain it themselves.
	''' </summary>
	Public Property changed() As Boolean
		Get
			changed = mvarchanged
		End Get
		Set(ByVal Value As Boolean)
			mvarchanged = Value
		End Set
	End Property
	Public Property Name_Parm() As Boolean
		Get
			Name_Parm = mvarName_Parm
		End Get
		Set(ByVal Value As Boolean)
			mvarName_Parm = Value
		End Set
	End Property
	''' <summary>
	''' Independent of the string properties Enabled and Alt_Enabled; this starts True while those
	''' start as "".
	''' </summary>
	Public Property Is_Enabled() As Boolean
		Get
			Is_Enabled = mvarIs_Enabled
		End Get
		Set(ByVal Value As Boolean)
			mvarIs_Enabled = Value
		End Set
	End Property
	Public Property Formatted_Value() As String
		Get
			Formatted_Value = mvarFormatted_Value
		End Get
		Set(ByVal Value As String)
			mvarFormatted_Value = Value
		End Set
	End Property
	Public Property Original_Value() As String
		Get
			Original_Value = mvarOriginal_Value
		End Get
		Set(ByVal Value As String)
			mvarOriginal_Value = Value
		End Set
	End Property
	Public Property Value() As String
		Get
			Value = mvarValue
		End Get
		Set(ByVal Value As String)
			mvarValue = Value
		End Set
	End Property
	''' <summary>
	''' Indexes outside 1 to 20 return "" instead of raising an error, e.g. index 0 or 21 both give
	''' "".
	''' </summary>
	Public Function get_dataval_array_dispval(ByVal index As Short) As String
			If index >= 1 And index <= 20 Then
				get_dataval_array_dispval = mvardataval_array_dispval(index)
			Else
				get_dataval_array_dispval = ""
			End If
	End Function
	''' <summary>
	''' Index 1 to 20 stores the value. Index 0 writes "" to slot 0 and ignores Value. Any other
	''' index is silently ignored, so set_dataval_array_dispval(25, "x") followed by
	''' get_dataval_array_dispval(25) still returns "".
	''' </summary>
	Public Sub set_dataval_array_dispval(ByVal index As Short, ByVal Value As String)
			If index >= 1 And index <= 20 Then
				mvardataval_array_dispval(index) = Value
			ElseIf index = 0 Then
				mvardataval_array_dispval(index) = ""
			End If
	End Sub
	''' <summary>
	''' Same range rules as the display accessors, applied to the separate pass-value array.
	''' </summary>
	Public Function get_dataval_array_passval(ByVal index As Short) As String
			If index >= 1 And index <= 20 Then
				get_dataval_array_passval = mvardataval_array_passval(index)
			Else
				get_dataval_array_passval = ""
			End If
	End Function
	Public Sub set_dataval_array_passval(ByVal index As Short, ByVal Value As String)
			If index >= 1 And index <= 20 Then
				mvardataval_array_passval(index) = Value
			ElseIf index = 0 Then
				mvardataval_array_passval(index) = ""
			End If
	End Sub
	''' <summary>
	''' The class's default property, so for an instance p, p(3) reads or writes
	''' dataval_array_dbsval(3); the range rules are the same as for the display and pass accessors.
	''' </summary>
	Default Public Property dataval_array_dbsval(ByVal index As Short) As String
		Get
			If index >= 1 And index <= 20 Then
				dataval_array_dbsval = mvardataval_array_dbsval(index)
			Else
				dataval_array_dbsval = ""
			End If
		End Get
		Set(ByVal Value As String)
			If index >= 1 And index <= 20 Then
				mvardataval_array_dbsval(index) = Value
			ElseIf index = 0 Then
				mvardataval_array_dbsval(index) = ""
			End If
		End Set
	End Property
	Public Property Do_Compare() As String
		Get
			Do_Compare = mvarDo_Compare
		End Get
		Set(ByVal Value As String)
			mvarDo_Compare = Value
		End Set
	End Property
	Public Property Format_Parm() As String
		Get
			Format_Parm = mvarFormat_Parm
		End Get
		Set(ByVal Value As String)
			mvarFormat_Parm = Value
		End Set
	End Property
	Public Property Alt_Enabled() As String
		Get
			Alt_Enabled = mvarAlt_Enabled
		End Get
		Set(ByVal Value As String)
			mvarAlt_Enabled = Value
		End Set
	End Property
	Public Property Enabled() As String
		Get
			Enabled = mvarEnabled
		End Get
		Set(ByVal Value As String)
			mvarEnabled = Value
		End Set
	End Property
	Public Property showif() As String
		Get
			showif = mvarshowif
		End Get
		Set(ByVal Value As String)
			mvarshowif = Value
		End Set
	End Property
	Public Property Special_Type() As String
		Get
			Special_Type = mvarSpecial_Type
		End Get
		Set(ByVal Value As String)
			mvarSpecial_Type = Value
		End Set
	End Property
	Public Property Alter_SQL() As String
		Get
			Alter_SQL = mvarAlter_SQL
		End Get
		Set(ByVal Value As String)
			mvarAlter_SQL = Value
		End Set
	End Property
	Public Property Can_Alter() As Boolean
		Get
			Can_Alter = mvarCan_Alter
		End Get
		Set(ByVal Value As Boolean)
			mvarCan_Alter = Value
		End Set
	End Property
	Public Property showparm() As String
		Get
			showparm = mvarshowparm
		End Get
		Set(ByVal Value As String)
			mvarshowparm = Value
		End Set
	End Property
	Public Property SectionNo() As Short
		Get
			SectionNo = mvarSectionNo
		End Get
		Set(ByVal Value As Short)
			mvarSectionNo = Value
		End Set
	End Property
	Public Property DataType() As String
		Get
			DataType = mvarDataType
		End Get
		Set(ByVal Value As String)
			mvarDataType = Value
		End Set
	End Property
	''' <summary>
	''' Exposes mvarReadOnly under this name because ReadOnly is a Visual Basic keyword.
	''' </summary>
	Public Property ReadOnly_Renamed() As Boolean
		Get
			ReadOnly_Renamed = mvarReadOnly
		End Get
		Set(ByVal Value As Boolean)
			mvarReadOnly = Value
		End Set
	End Property
	Public Property Desc() As String
		Get
			Desc = mvarDesc
		End Get
		Set(ByVal Value As String)
			mvarDesc = Value
		End Set
	End Property
	Public Property mand() As Boolean
		Get
			mand = mvarmand
		End Get
		Set(ByVal Value As Boolean)
			mvarmand = Value
		End Set
	End Property
	Public Property DataVals() As String
		Get
			DataVals = mvarDataVals
		End Get
		Set(ByVal Value As String)
			mvarDataVals = Value
		End Set
	End Property
	Public Property Orig_Type() As String
		Get
			Orig_Type = mvarOrig_Type
		End Get
		Set(ByVal Value As String)
			mvarOrig_Type = Value
		End Set
	End Property
	Public Property ParmType() As String
		Get
			ParmType = mvarParmType
		End Get
		Set(ByVal Value As String)
			mvarParmType = Value
		End Set
	End Property
	Public Property DefaultVal() As String
		Get
			DefaultVal = mvarDefaultVal
		End Get
		Set(ByVal Value As String)
			mvarDefaultVal = Value
		End Set
	End Property
	Public Property source() As String
		Get
			source = mvarsource
		End Get
		Set(ByVal Value As String)
			mvarsource = Value
		End Set
	End Property
	Public Property id() As String
		Get
			id = mvarid
		End Get
		Set(ByVal Value As String)
			mvarid = Value
		End Set
	End Property
	Public Property parmname() As String
		Get
			parmname = mvarparmname
		End Get
		Set(ByVal Value As String)
			mvarparmname = Value
		End Set
	End Property
	Public Property SaveParm() As Boolean
		Get
			SaveParm = mvarsaveparm
		End Get
		Set(ByVal Value As Boolean)
			mvarsaveparm = Value
		End Set
	End Property
	''' <summary>
	''' Public, so a caller can run it again to reset the entry. It resets the scalar fields and
	''' array slots 1 to 10, but leaves control, combutton, extended_combo and array slots 11 to 20
	''' as they were.
	''' </summary>
	Public Sub Class_Initialize_Renamed()
		mvarparmname = ""
		mvarid = ""
		mvarsource = ""
		mvarDefaultVal = ""
		mvarParmType = ""
		mvarOrig_Type = ""
		mvarDataVals = ""
		mvarmand = True
		mvarDesc = ""
		mvarReadOnly = False
		' A new parameter is typed "c" unless the caller sets DataType.
		mvarDataType = "c"
		mvarSectionNo = 1
		mvarshowparm = ""
		mvarCan_Alter = True
		mvarAlter_SQL = ""
		mvarSpecial_Type = ""
		mvarshowif = ""
		mvarEnabled = ""
		mvarAlt_Enabled = ""
		mvarFormat_Parm = ""
		mvarDo_Compare = "y"
		mvarValue = ""
		mvarOriginal_Value = ""
		mvarFormatted_Value = ""
		mvarIs_Enabled = True
		mvarName_Parm = False
		mvarcontrol_index = 0
		' Starts at -1, while control_index and extended_combo_id start at 0.
		mvarcombutton_index = -1
		mvarextended_combo_id = 0
		mvarchanged = False
		mvarnum_datavals = 0
		mvarhas_dbsvals = False
		mvarin_caption = False
		mvaris_displayed = False
		mvarcrit = ""
		mvarwarn = ""
		Dim i As Short
		For i = 1 To 10
			mvardataval_array_dispval(i) = ""
			mvardataval_array_passval(i) = ""
			mvardataval_array_dbsval(i) = ""
		Next i
		mvarcompare_to_parmno = 0
		mvarsource_qno = 0
		mvarsource_colno = 0
		mvarsource_func = ""
		mvarsaveparm = False
	End Sub
	''' <summary>
	''' Running Class_Initialize_Renamed from here gives every instance the defaults above before
	''' any caller code sees it.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
