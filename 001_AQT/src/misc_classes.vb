' Two property-bag classes with almost no logic: admsql carries a title and several SQL text
' variants, and admsubobj carries per-sub-object state, including a grid, a nested admobj,
' generated SQL slots and passed parameters. The admsubobj constructor gives its string fields
' known starting values before any caller reads them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class admsql
	Private mvarSQL As String
	Private mvarsqlddl As String
	Private mvarsqlredef As String
	Private mvargenned_value As String
	Private mvartitle As String

	Public Property title() As String
		Get
			title = mvartitle
		End Get
		Set(ByVal Value As String)
			mvartitle = Value
		End Set
	End Property

	Public Property genned_value() As String
		Get
			genned_value = mvargenned_value
		End Get
		Set(ByVal Value As String)
			mvargenned_value = Value
		End Set
	End Property

	Public Property sqlredef() As String
		Get
			sqlredef = mvarsqlredef
		End Get
		Set(ByVal Value As String)
			mvarsqlredef = Value
		End Set
	End Property

	Public Property sqlddl() As String
		Get
			sqlddl = mvarsqlddl
		End Get
		Set(ByVal Value As String)
			mvarsqlddl = Value
		End Set
	End Property

	Public Property sql() As String
		Get
			sql = mvarSQL
		End Get
		Set(ByVal Value As String)
			mvarSQL = Value
		End Set
	End Property
End Class
Friend Class admsubobj
	'local variable(s) to hold property value(s)
	Private mvarobj_name As String
	Private mvarshowparm As String
	Private mvarmand As Boolean
	Private mvarcompare_this As String
	Private mvarshowif As String
	Private mvarobj_action_number As Short
	''' <summary>
	''' Declared with 11 elements (0 to 10) but used as 1-based: slots 1 through 10 are the valid
	''' ones and slot 0 is never read through the property.
	''' </summary>
	Private mvargenned_sql(10) As String
	Private mvarflattened_object As String
	Private mvarxg As Xceed.Grid.GridControl
	Private mvarcompare_to_subobjno As Short
	''' <summary>
	''' Same 1-based pattern as mvargenned_sql: slots 1 to 4 are used and slot 0 is never read
	''' through the property.
	''' </summary>
	Private mvarpass_parm(4) As String
	Private mvarsubobj As admobj

	Public Property subobj() As admobj
		Get
			subobj = mvarsubobj
		End Get
		Set(ByVal Value As admobj)
			mvarsubobj = Value
		End Set
	End Property

	''' <summary>
	''' As the default property, an admsubobj instance o can be indexed directly, so o(2) reads the
	''' second passed parameter. Reading any index outside 1 to 4, such as 0 or 5, yields an empty
	''' string.
	''' </summary>
	Default Public Property pass_parm(ByVal index As Short) As String
		Get
			If index >= 1 And index <= 4 Then
				pass_parm = mvarpass_parm(index)
			Else
				pass_parm = ""
			End If
		End Get

		Set(ByVal Value As String)
			If index >= 1 And index <= 4 Then
				mvarpass_parm(index) = Value
			Else
				mvarpass_parm(index) = ""
			End If
		End Set
	End Property

	Public Property compare_to_subobjno() As Short
		Get
			compare_to_subobjno = mvarcompare_to_subobjno
		End Get
		Set(ByVal Value As Short)
			mvarcompare_to_subobjno = Value
		End Set
	End Property

	Public Property xg() As Xceed.Grid.GridControl
		Get
			xg = mvarxg
		End Get
		Set(ByVal Value As Xceed.Grid.GridControl)
			mvarxg = Value
		End Set
	End Property

	Public Property flattened_object() As String
		Get
			flattened_object = mvarflattened_object
		End Get
		Set(ByVal Value As String)
			mvarflattened_object = Value
		End Set
	End Property

	''' <summary>
	''' Valid indexes are 1 to 10; a get with 0 or 11 returns an empty string.
	''' </summary>
	Public Property genned_sql(ByVal index As Short) As String
		Get
			genned_sql = ""
			If index > 0 And index <= 10 Then
				genned_sql = mvargenned_sql(index)
			Else
				genned_sql = ""
			End If
		End Get
		Set(ByVal Value As String)
			If index > 0 And index <= 10 Then
				mvargenned_sql(index) = Value
			Else
				mvargenned_sql(index) = ""
			End If
		End Set
	End Property


	Public Property obj_action_number() As Short
		Get
			obj_action_number = mvarobj_action_number
		End Get
		Set(ByVal Value As Short)
			mvarobj_action_number = Value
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

	Public Property compare_this() As String
		Get
			' The value is lowercased on every read, so the constructor's default "False" comes
			' back as "false"; comparisons against this property need lowercase literals.
			compare_this = mvarcompare_this.ToLower()
		End Get
		Set(ByVal Value As String)
			'there are two forms.  True means compare this object to it's content
			'False means compare this object to it's index(name)
			mvarcompare_this = Value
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

	Public Property showparm() As String
		Get
			showparm = mvarshowparm
		End Get
		Set(ByVal Value As String)
			mvarshowparm = Value
		End Set
	End Property


	Public Property obj_name() As String
		Get
			obj_name = mvarobj_name
		End Get
		Set(ByVal Value As String)
			mvarobj_name = Value
		End Set
	End Property


	Private Sub Class_Initialize_Renamed()
		mvarobj_name = ""
		mvarshowparm = ""
		mvarmand = False
		' CStr(False) stores the text "False", not an empty string, so compare_this starts in its
		' false form.
		mvarcompare_this = CStr(False)
		mvarshowif = ""
		mvarobj_action_number = 0
		Dim i As Short
		For i = 1 To 10
			mvargenned_sql(i) = ""
		Next i
		'clean out the flattened object!
		mvarflattened_object = ""
		For i = 1 To 4
			mvarpass_parm(i) = ""
		Next i

	End Sub
	''' <summary>
	''' Runs the field initialization on every construction, so slots 1 to 10 of the generated SQL
	''' array and slots 1 to 4 of the passed-parameter array hold empty strings rather than Nothing.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
