Option Strict Off
Option Explicit On
''' <summary>
''' One list query of the admin dialog. The Query text is resolved by get_sql into dialect-specific
''' SQL.
''' </summary>
Friend Class admquery
	Private mvarQuery As String 'local copy
	Private mvarsys_qno As Short 'local copy
	Private mvarconcat As String 'local copy
	Private mvarParms(4) As String
	Private mvarquery_flag As String 'local copy
	Private mvarrunif As String 'local copy
	Private mvarconcat_delim As String 'local copy
	Private mvaradm As admobj
	
	''' <summary>
	''' adm must be assigned before this is called. Any runtime error is reported through
	''' err_msg_simple, and the function then returns whatever get_sql holds at that point.
	''' </summary>
	Public Function get_sql(ByRef db As AQTDatabase, ByRef dbg As AQTDBGroup, Optional ByRef show_def_query As Boolean = False) As String
		Dim split_temp(3) As String
		Dim res1 As Short
		
		On Error GoTo Err_get_sql2
		
		Dim str_query As String
		str_query = mvarQuery
		
		' The raw query is returned if an error occurs before it is resolved.
		get_sql = str_query
		
		'if the query starts with "[" it may be
		'denoting a conditional section of SQL
		
		Dim show_this As String
		
		' Only a leading "[" triggers conditional handling. If a "<" appears anywhere in the text,
		' the dialog settings decide what is included; otherwise the text is split into condition,
		' then-query and else-query.
		If Left(str_query, 1) = "[" Then
			If InStr(str_query, "<") > 0 Then
				'user wants settings from this dialog to determine include/exclude
				With Me.adm
					
					show_this = adm_gen_sql_obj(db, str_query, .ParentObj, blank_parms, unchanged_parms)
				End With
			Else
				' This strips the first and last characters. For example, "[x,S5,12]" becomes
				' "x,S5,12", and the split gives "x", then "S5" if the condition holds, or "12" if
				' it does not.
				show_this = Mid(str_query, 2, Len(str_query) - 2)
				
				res1 = splitup_line_simple(show_this, ",", 3, split_temp, True, True, True, True)
				
				'in this case, a "" return value means "yes" not no
				
				If adm_showif(db, split_temp(1)) Then
					show_this = split_temp(2)
				Else
					show_this = split_temp(3)
				End If
			End If
		Else
			show_this = str_query
		End If
		
		' A text comparison, so "s5" and "S5" both select system query 5.
		If StrComp(Left(show_this, 1), "S", CompareMethod.Text) = 0 Then
			'system query
			res1 = Val(Mid(show_this, 2))
			get_sql = Module1.Get_System_Query_Text(db, res1)
		Else
			'a:query queryno
			res1 = Val(show_this)
			
			get_sql = adm_get_query_text(dbg, res1, True)
			
			' Empty dialect text, or an explicit request, falls back to the local default text.
			If get_sql = "" Or show_def_query Then
				'use the local default text
				get_sql = adm_get_query_text(dbg, res1, False)
			End If
		End If
		
		' The DB2/400 and Oracle rewrites depend on different aqt_type values, so at most one of
		' them applies.
		If db.aqt_type = "4" And opt.as400_sys_naming_convention(db) = True Then
			get_sql = Module1.amend_db2400_system_query(get_sql)
		End If
		
		If db.aqt_type = "O" Then
			'amend any ANSI-compliant SQL to be Oracle compliant
			get_sql = Module1.amend_oracle_system_query(db, get_sql)
		End If
		
		' An empty result is returned without raising an error; it is traced only when dbug is on.
		If get_sql = "" And dbug Then mod_trace("admquery.get_sql", "***Error: SQL not found", str_query)

        Exit Function

Err_get_sql2: 

        Call err_msg_simple("adm_get_sql2", Err.Description, str_query)

    End Function
	
	Public Property concat_delim() As String
		Get
			concat_delim = mvarconcat_delim
		End Get
		Set(ByVal Value As String)
			mvarconcat_delim = Value
		End Set
	End Property
	
	
	Public Property runif() As String
		Get
			runif = mvarrunif
		End Get
		Set(ByVal Value As String)
			mvarrunif = Value
		End Set
	End Property
	
	
	Public Property query_flag() As String
		Get
			query_flag = mvarquery_flag
		End Get
		Set(ByVal Value As String)
			mvarquery_flag = Value
		End Set
	End Property
	
	
	''' <summary>
	''' Valid indexes are 1 to 4. Out of range reads return "", and out of range writes are ignored.
	''' </summary>
	Public Property Parms(ByVal Index As Short) As String
		Get
			If Index >= 1 And Index <= 4 Then
				Parms = mvarParms(Index)
			Else
				Parms = ""
			End If
		End Get
		Set(ByVal Value As String)
			If Index >= 1 And Index <= 4 Then
				mvarParms(Index) = Value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Default property: q(i) and q.Item(i) are the query parameters Parms(i).
	''' </summary>
	Default Public Property Item(ByVal Index As Short) As String
		Get
			Item = Parms(Index)
		End Get
		Set(ByVal Value As String)
			Parms(Index) = Value
		End Set
	End Property
	
	
	Public Property concat() As String
		Get
			concat = mvarconcat
		End Get
		Set(ByVal Value As String)
			mvarconcat = Value
		End Set
	End Property
	
	
	''' <summary>
	''' This is derived from Query, not stored. For example, "S12" gives 12, while "S12x" and "12"
	''' both give 0.
	''' </summary>
	Public ReadOnly Property sys_qno() As Short
		Get
			Dim res As Short
			Dim res_temp As String
			
			res = 0
			
			If Query.ToUpper.StartsWith("S") Then
				res_temp = Mid(mvarQuery, 2)
				
				If IsNumeric(res_temp) Then
					res = Val(res_temp)
				Else
				End If
				
			Else
				
			End If
			
			sys_qno = res
		End Get
	End Property
	
	Public Property Query() As String
		Get
			Query = mvarQuery
		End Get
		Set(ByVal Value As String)
			mvarQuery = Value
		End Set
	End Property
	Public Property adm() As admobj
		Get
			adm = mvaradm
		End Get
		Set(ByVal Value As admobj)
			mvaradm = Value
		End Set
	End Property
	Private Sub Class_Initialize_Renamed()
		
		mvarQuery = ""
		mvarsys_qno = 0
		mvarconcat = ""
		Dim i As Short
		For i = 1 To 4
			mvarParms(i) = ""
		Next i
		mvarquery_flag = ""
		mvarrunif = ""
		mvarconcat_delim = ""
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
End Class
