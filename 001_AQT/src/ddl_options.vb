' Holds the options for generating DDL and converts them to and from one text line that starts
' with --aqt genddl followed by comma-separated key=value pairs. The constructor fills defaults
' from initvars and stored settings. To_String leaves out most values still at their defaults
' unless SaveAll is set, and FromString resets through initvars before applying each pair it
' recognises. GetActualFileName expands the fname template once dbname, objname and schema are
' set.
Imports Microsoft.VisualBasic.compatibility

Class ddl_options
	Public gendropddl As Boolean
	Public gen72 As Boolean
	''' <summary>
	''' 0 means unset, 1 a single file (fname), 2 a directory of files (fdir with mask), matching
	''' output=file and output=dir.
	''' </summary>
	Public output_type As Int32
	Public fname As String
	Public actual_filename As String
	Public fdir As String
	Public delim As String
	Public mask As String
	Public genned_ddl As String
	Public appendmode As Boolean
	Public donefilewrite As Boolean
	Public typemapping As String
	Public format_view_defn As Boolean
	Public include_commit As Boolean
	Public ddl_checked_items As Collection
	Public ddl_genatend_items As Collection

	Public dbname As String
	Public objname As String
	Public schema As String
	Public save_filename As String
	Public generate_ddl_for As String
	Public filter As String

	Public Sub New()
		initvars()
		' ddldir and ddlmask are assigned here, so the settings store is read only while they are
		' empty and later instances reuse the values.
		If ddldir = "" Then
			'Try local default
			ddldir = Get_Setting("Options", "DDLDir", opt.defdir.value & "\DDL\", False, False)
		End If
		fdir = ddldir
		If ddlmask = "" Then
			ddlmask = Get_Setting("Options", "DDLMask", "<obj>.ddl", False, False)
		End If
		mask = ddlmask
		typemapping = Get_Setting("Settings", "DDLMapping", "", False, False)
	End Sub

	Private Sub initvars()
		ddl_checked_items = New Collection
		ddl_genatend_items = New Collection
		gendropddl = False
		gen72 = False
		output_type = 0
		delim = ";"
		genned_ddl = ""
		appendmode = False
		donefilewrite = False
		format_view_defn = False
		include_commit = False
		save_filename = ""
		generate_ddl_for = ""

		dbname = ""
		objname = ""
		schema = ""
		filter = ""
		fname = opt.defdir.value & "\ddl_<db>_<objtype>_<schema>.txt"
		fdir = opt.defdir.value & "\DDL"
	End Sub

	Function To_String(ByVal SaveAll As Boolean) As String
		Dim s As String

		To_String = "--aqt genddl"
		' db and objname are always written, so the result always carries the prefix FromString
		' requires. Example: db SAMPLE, objname Tables, no typemapping and all else default gives
		' --aqt genddl,db=SAMPLE,objname=Tables.
		To_String = To_String & ",db=" & dbname

		If schema <> "" Then To_String = To_String & ",schema=" & schema
		To_String = To_String & ",objname=" & objname
		If filter <> "" Then To_String = To_String & ",filter=" & filter
		If output_type <> 0 Then
			If output_type = 1 Then s = "file" Else s = "dir"
			To_String = To_String & ",output=" & s
		End If
		' SaveAll writes both the file and directory settings whatever output_type is.
		If SaveAll Or output_type = 1 Then
			If fname <> "" Then To_String = To_String & ",fname=" & enquote(fname, ",", """", """")
			If appendmode Then To_String = To_String & ",append=y"
		End If
		If SaveAll Or output_type = 2 Then
			If fdir <> "" Then To_String = To_String & ",dir=" & enquote(fdir, ",", """", """")
			If mask <> "" Then To_String = To_String & ",mask=" & enquote(mask, ",", """", """")
		End If
		' Multi-line delimiters are saved by short name; FromString maps go and / back and also
		' accepts semi for a semicolon.
		If delim <> ";" Then
			s = delim
			Select Case delim
				Case vbCrLf & "go" : s = "go"
				Case vbCrLf & "/" : s = "/"
			End Select
			To_String = To_String & ",delim=" & s
		End If
		If gendropddl Then To_String = To_String & ",gendropddl=y"
		If gen72 Then To_String = To_String & ",gen72=y"
		If typemapping <> "" Then To_String = To_String & ",typemapping=(" & typemapping & ")"
		If format_view_defn Then To_String = To_String & ",formatview=y"
		If include_commit Then To_String = To_String & ",includecommit=y"
		' genfor is omitted when it names the source database itself.
		If generate_ddl_for <> "" And generate_ddl_for <> dbname Then To_String = To_String & ",genfor=" & generate_ddl_for
		If ddl_checked_items.Count > 0 Then
			To_String = To_String & ",items=(" & collection_tostring(ddl_checked_items, ",", False, False) & ")"
		End If
		If ddl_genatend_items.Count > 0 Then
			To_String = To_String & ",genatend=(" & collection_tostring(ddl_genatend_items, ",", False, False) & ")"
		End If

	End Function

	Function FromString(ByVal OptionString As String) As String
		Dim lhs, rhs As String
		Dim coll As Collection
		Dim optstr As String

		Try
			lhs = ""
			rhs = ""
			' The check needs the exact 13-character prefix including the comma; success returns
			' an empty string and any failure returns a message.
			If Left(OptionString, 13) = "--aqt genddl," Then
				OptionString = Mid(OptionString, 14)
			Else
				FromString = "Not a saved DDL Options file"
				Exit Function
			End If
			' Keys absent from the string take initvars defaults, but mask and typemapping are not
			' reset there and keep their current values.
			initvars()
			coll = splitup_line_coll(OptionString, ",", True, True, True, "", False, False, False)
			For Each optstr In coll
				split_two(optstr, "=", lhs, rhs, True)
				' Unrecognised keys are skipped without error.
				Select Case lhs
					Case "db"
						dbname = rhs
					Case "schema"
						schema = rhs
					Case "objname"
						objname = rhs
					Case "filter"
						filter = rhs
					Case "dir"
						fdir = removechar(rhs, """")
					Case "fname"
						fname = removechar(rhs, """")
					Case "delim"
						delim = rhs
						Select Case rhs.ToLower
							Case "semi" : delim = ";"
							Case "go" : delim = vbCrLf & "go"
							Case "/" : delim = vbCrLf & "/"
						End Select
					Case "gendropddl" : gendropddl = is_yes(rhs)
					Case "gen72" : gen72 = is_yes(rhs)
					Case "output"
						Select Case rhs.ToLower
							Case "file" : output_type = 1
							Case "dir" : output_type = 2
							Case Else : output_type = 0
						End Select
					Case "append"
						appendmode = is_yes(rhs)
					Case "mask"
						mask = removechar(rhs, """")
					Case "typemapping"
						typemapping = removebrak(rhs)
					Case "formatview"
						format_view_defn = is_yes(rhs)
					Case "includecommit"
						include_commit = is_yes(rhs)
					Case "genfor"
						generate_ddl_for = rhs
					Case "items"
						ddl_checked_items = splitup_line_coll( _
																removebrak(rhs), ",", True, True, True, _
																"", False, False, False)
					Case "genatend"
						ddl_genatend_items = splitup_line_coll( _
																removebrak(rhs), ",", True, True, True, _
																"", False, False, False)
				End Select
			Next
			FromString = ""
		Catch ex As Exception
			FromString = ex.Message
		End Try
		Exit Function

	End Function

	Friend Sub GetActualFileName()
		Dim a As String
		' Example: the default template with dbname SAMPLE, objname All Tables and empty schema
		' becomes ddl_SAMPLE_AllTables_.txt, which the _. replacement turns into
		' ddl_SAMPLE_AllTables.txt.
		a = Replace(fname, "<db>", dbname)
		a = Replace(a, "<objtype>", Replace(objname, " ", ""))
		a = Replace(a, "<schema>", schema)
		a = Replace(a, "__", "_")
		a = Replace(a, "_.", ".")
		actual_filename = a
	End Sub
End Class
