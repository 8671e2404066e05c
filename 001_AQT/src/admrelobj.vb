' Describes one related object: its name, the query number and up to 10 parameters used to list
' it, up to 10 display columns and pass column numbers, and state kept while SQL or DDL is
' generated for it (genned_sql, genned_object_list, num_genned, flags). Values are only stored;
' nothing here runs queries or generates text. Fixed-size arrays sit behind index-checked
' accessors that accept 1 to 10. The constructor runs Class_Initialize_Renamed, which blanks the
' arrays and gives each instance its own empty genned_object_list.
Option Strict Off
Option Explicit On
Friend Class admrelobj
	Private mvarobj_name As String
	Private mvarget_list_queryno As String
	Private mvarget_list_parm(10) As String
	Private mvardisp_col(10) As String
	Private mvarpass_col(10) As Short
	Private mvarcompare_this As Boolean
	Private mvardisp_col_num As Short
	Private mvarobj_action_number As Short
	Private mvargenned_sql As String
	Private mvargen_ddl_for_this As Boolean
	''' <summary>
	''' A reference to a grid control, only stored and returned; this class never reads from it.
	''' </summary>
	Private mvarxg As Xceed.Grid.GridControl
	Private mvarcompare_to_relno As Short
	Private mvarrelobj As admobj
	Private mvarparent As Boolean
	Private mvargen_at_end As Boolean
	''' <summary>
	''' These fields are Public and also wrapped by properties, so callers can change the same state
	''' either way; both paths reach the same field.
	''' </summary>
	Public mvargenned_object_list As Collection
	Public mvarremove_dups As Boolean
	Public mvarmust_gen As Boolean
	Public mvarnum_genned As Integer
	Public mgen_inline As Boolean
	
	Public Property relobj() As admobj
		Get
			relobj = mvarrelobj
		End Get
		Set(ByVal Value As admobj)
			mvarrelobj = Value
		End Set
	End Property
	
	
	Public Property compare_to_relno() As Short
		Get
			compare_to_relno = mvarcompare_to_relno
		End Get
		Set(ByVal Value As Short)
			mvarcompare_to_relno = Value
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
	
	
	Public Property gen_ddl_for_this() As Boolean
		Get
			gen_ddl_for_this = mvargen_ddl_for_this
		End Get
		Set(ByVal Value As Boolean)
			mvargen_ddl_for_this = Value
		End Set
	End Property
	
	
	Public Property genned_sql() As String
		Get
			genned_sql = mvargenned_sql
		End Get
		Set(ByVal Value As String)
			mvargenned_sql = Value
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
	
	
	Public Property disp_col_num() As Short
		Get
			disp_col_num = mvardisp_col_num
		End Get
		Set(ByVal Value As Short)
			mvardisp_col_num = Value
		End Set
	End Property
	
	
	Public Property compare_this() As Boolean
		Get
			compare_this = mvarcompare_this
		End Get
		Set(ByVal Value As Boolean)
			mvarcompare_this = Value
		End Set
	End Property
	
	
	''' <summary>
	''' The class's default property, so r(2) is r.pass_col(2). An index outside 1 to 10 reads 0
	''' (the Short default of the return value), and a write to it is ignored.
	''' </summary>
	Default Public Property pass_col(ByVal index As Short) As Short
		Get
			If index >= 1 And index <= 10 Then
				pass_col = mvarpass_col(index)
			End If
		End Get
		Set(ByVal Value As Short)
			If index >= 1 And index <= 10 Then
				mvarpass_col(index) = Value
			End If
		End Set
	End Property
	
	
	Public Function get_disp_col(ByVal index As Short) As String
			If index >= 1 And index <= 10 Then
				get_disp_col = mvardisp_col(index)
			Else
				get_disp_col = ""
			End If
	End Function
	''' <summary>
	''' Unlike set_dataval_array_dispval in admparm, out-of-range indexes fall through to a direct
	''' array write, so callers must keep the index between 0 and 10; index 0 blanks slot 0.
	''' </summary>
	Public Sub set_disp_col(ByVal index As Short, ByVal Value As String)
			If index >= 1 And index <= 10 Then
				mvardisp_col(index) = Value
			Else
				mvardisp_col(index) = ""
			End If
	End Sub
	
	
	Public Function get_get_list_parm(ByVal index As Short) As String
			If index >= 1 And index <= 10 Then
				get_get_list_parm = mvarget_list_parm(index)
			Else
				get_get_list_parm = ""
			End If
	End Function
	''' <summary>
	''' Same rule as set_disp_col: index 0 blanks slot 0, and the index must stay between 0 and 10.
	''' </summary>
	Public Sub set_get_list_parm(ByVal index As Short, ByVal Value As String)
			If index >= 1 And index <= 10 Then
				mvarget_list_parm(index) = Value
			Else
				mvarget_list_parm(index) = ""
			End If
	End Sub
	
	
	Public Property get_list_queryno() As String
		Get
			get_list_queryno = mvarget_list_queryno
		End Get
		Set(ByVal Value As String)
			mvarget_list_queryno = Value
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
	
	
	Public Property is_parent() As Boolean
		Get
			is_parent = mvarparent
		End Get
		Set(ByVal Value As Boolean)
			mvarparent = Value
		End Set
	End Property
	
	
	Public Property gen_at_end() As Boolean
		Get
			gen_at_end = mvargen_at_end
		End Get
		Set(ByVal Value As Boolean)
			mvargen_at_end = Value
		End Set
	End Property
	
	
	Public Property genned_object_list() As Collection
		Get
			genned_object_list = mvargenned_object_list
		End Get
		Set(ByVal Value As Collection)
			mvargenned_object_list = Value
		End Set
	End Property
	
	
	Public Property remove_dups() As Boolean
		Get
			remove_dups = mvarremove_dups
		End Get
		Set(ByVal Value As Boolean)
			mvarremove_dups = Value
		End Set
	End Property
	
	
	Public Property must_gen() As Boolean
		Get
			must_gen = mvarmust_gen
		End Get
		Set(ByVal Value As Boolean)
			mvarmust_gen = Value
		End Set
	End Property
	
	
	Public Property num_genned() As Integer
		Get
			num_genned = mvarnum_genned
		End Get
		Set(ByVal Value As Integer)
			mvarnum_genned = Value
		End Set
	End Property
	
	
	Public Property gen_inline() As Boolean
		Get
			gen_inline = mgen_inline
		End Get
		Set(ByVal Value As Boolean)
			mgen_inline = Value
		End Set
	End Property
	
	''' <summary>
	''' Public, so it can be called again to reset the object; that replaces genned_object_list with
	''' a new empty Collection but leaves relobj and xg as they were.
	''' </summary>
	Public Sub Class_Initialize_Renamed()
		
		mvarobj_name = ""
		mvarget_list_queryno = ""
		Dim index As Short
		
		For index = 1 To 10
			mvarget_list_parm(index) = ""
			mvardisp_col(index) = ""
			mvarpass_col(index) = 0
		Next index
		
		mvarcompare_this = False
		mvardisp_col_num = 0
		mvarobj_action_number = 0
		mvargenned_sql = ""
		mvargen_ddl_for_this = False
		mvarcompare_to_relno = 0
		mvarparent = False
		mvargen_at_end = False
		' A new Collection for each instance, so generated-object lists are never shared between
		' related objects unless a caller assigns one.
		mvargenned_object_list = New Collection
		mvarremove_dups = False
		mvarmust_gen = False
		mvarnum_genned = 0
		mgen_inline = False
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
