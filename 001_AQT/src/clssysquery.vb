Friend Class ExSysQuery
	Public querynum As Short 'relative position of query. 0=1st parm, 1=2nd query...
	Public text As String 'query  to execute.
	Public type As String 'query type (single, tables, or columns)
	Public objtype As String 'objtype to return in AQT string if single type
	Public objtypecol As Short 'column # of objtype to return in AQT string
	Public objtypetest As String 'some object type integer, SQL comparison operator, and value to compare against.
	Public parm_type As String 'characters following question mark' in query
	Public num_parms As Short 'how many parameters the query has. In form "From %{1}%{2}..." append to query.
	Public label As String 'Where does query go under main menu items?
	Public cols As Microsoft.VisualBasic.Collection 'columns to return. Can be simple column#s or functions of column#s
	Public schemalist_query As String ' replaceable SQL to return schema for parm_type
	Public showif As String 'string that must exist in results to show query to user
	Public flag As String

	''' <summary>
	''' Resets every field, and cols gets a new empty Collection, so columns added earlier are
	''' dropped and num_cols becomes 0.
	''' </summary>
	Public Sub Initialize()
		querynum = 0
		text = ""
		type = ""
		objtype = ""
		objtypecol = 0
		objtypetest = ""
		parm_type = ""
		num_parms = 0
		label = ""
		cols = New Microsoft.VisualBasic.Collection
		schemalist_query = ""
		showif = ""
		flag = ""
	End Sub

	ReadOnly Property num_cols() As Short
		Get
			num_cols = cols.Count
		End Get
	End Property

	Sub New()
		Initialize()
	End Sub
End Class

Friend Class ExSysQueryCol
	''' <summary>
	''' A new column starts visible, with length 10 and no func.
	''' </summary>
	Public Sub New(ByVal ColTitle As String) 'title of column
		title = ColTitle
		length = 10
		func = ""
	End Sub

	ReadOnly Property visible() As Boolean
		Get
			' Only length 1 hides a column; any other value, including 0 or negative, counts as
			' visible.
			visible = length <> 1
		End Get
	End Property

	Public title As String
	Public length As Short 'length of output. 1=hidden.
	Public func As String
End Class
