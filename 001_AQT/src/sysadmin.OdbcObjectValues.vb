Partial Module sysadmin
	Public Const UNKNOWN As String = "(unknown)"
	Public blank_parms As Boolean
	Public unchanged_parms As Boolean

	Public Sub adm_set_passobject_parms_obj(ByRef adm As AQT.admobj, ByRef creator As String, ByRef Tname As String, ByRef fullname As String, Optional ByRef creator_id As String = "", Optional ByRef tname_id As String = "", Optional ByRef sql As String = "", Optional ByRef switchdb As String = "", Optional ByRef tname_id2 As String = "")
		
		' Take passed properties and new names of objects and try to set the parameters in the adm object.
		
		' Used in copy tables
		
		' Copy index / delete index parms.  Could maybe be used for some other queries too.
		' Format is schema, tabname, indexname, owner, tabname, and owner table
		' 2.115. New queries for include primarykey index in sqlindexes,
		
		Dim a As Short
		Dim tbuf(5) As String
		Dim buf As String
		If adm Is Nothing Then
			Exit Sub
		End If
		
		buf = adm.ParmsProperty
		
		' With no template, slots 1 and 2 default to creator and Tname, and the rest are
		' blank.
		If buf = "" Then
			tbuf(1) = creator
			tbuf(2) = Tname
			tbuf(3) = ""
			tbuf(4) = ""
			tbuf(5) = ""
		Else
			buf = ModString.removebrak(buf)
			
			Call Module1.splitup_line_simple(buf, ",", 5, tbuf, True, True, False, False, "", False, False, False)
			' maybe rewrite this if more than one object comes later.
			
			For a = 1 To 5
				' The replacements run in this order on each field, so a substituted value
				' that itself contains a later placeholder is expanded again.
				tbuf(a) = Replace(tbuf(a), "<schema>", creator)
				tbuf(a) = Replace(tbuf(a), "<name>", Tname)
				tbuf(a) = Replace(tbuf(a), "<schema_id>", creator_id)
				tbuf(a) = Replace(tbuf(a), "<name_id>", tname_id)
				tbuf(a) = Replace(tbuf(a), "<fullname>", fullname)
				tbuf(a) = Replace(tbuf(a), "<sql>", sql)
				tbuf(a) = Replace(tbuf(a), "<dbs>", switchdb)
				tbuf(a) = Replace(tbuf(a), "<name_id2>", tname_id2)
			Next a
		End If
		' All five slots are always overwritten, so values from an earlier call never remain.
		For a = 1 To 5
			adm(a) = tbuf(a)
		Next a
	End Sub
	Public Sub unflatten_entry_to_parms_obj(ByRef flatline As String, ByRef admsub As AQT.admobj)
		
		' Take a flattened entry from buf and split out the data into the parms_object
		
		
		Dim admsubparm As AQT.admparm
		Dim maxcol As Short
		Dim a As Short
		maxcol = admsub.Parameters.Count
		If maxcol = 0 Then Exit Sub
		
		' Entries are used from 1 to maxcol, and index 0 is unused. Fields are separated by
		' Chr(3) and are assigned to parameters in collection order.
		Dim tbuf(maxcol) As String
		' Now don't do iff.
		Call Module1.splitup_line_simple(flatline, Chr(3), maxcol, tbuf, True, False, False, False, "", False, False, False)
		
		a = 0
		For Each admsubparm In admsub.Parameters
			a = a + 1
			admsubparm.Value = tbuf(a)
		Next 
		
	End Sub
	Public Sub adm_default_msg(ByRef db As AQT.AQTDatabase)
		On Error Resume Next
		' The warning shows only for a default-configured group, and only while msgflag(5) is
		' set. Clearing it below stops it appearing again.
		If Not (db.db_group.actions.default_cfg And msgflag(5)) Then Exit Sub
		msgflag(5) = False
		MsgBox("Warning: the Admin component of AQT has not been configured for your database (" & db.dbms_name & ")" & vbCrLf & "AQT will assume your database conforms to default SQL syntax; some functions may not work successfully.")
	End Sub
	
	Public Function adm_gen_object_auth_obj(ByRef db As AQT.AQTDatabase, ByRef adm As AQT.admobj, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef comabort As System.Windows.Forms.Button) As String
		
		' Select * from authorizations on an admin object and show results.
		Dim sqlauth As String = ""
		Dim admsub As AQT.admobj
		' Copy junk back to the xgrid object.
		Dim a As Short
		
		adm_gen_object_auth_obj = ""
		
		admsub = adm.Auth_ObjId
		' With no auth object the function returns an empty string.
		If admsub Is Nothing Then Exit Function
		
		' Slots 1 to 4 of the auth object are filled by expanding each Auth_Parms template
		' against adm.
		For a = 1 To 4 'V6.117. Added GrantOption to runs.
			admsub(a) = adm_gen_sql_obj(db, adm.Auth_Parms(a), adm, blank_parms, unchanged_parms, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
		Next a
		' should split based on actions aren't done.
		adm_populate_grid_auth_xg(db, Nothing, sqlauth, admsub, stat, comabort, False, "")
		adm_gen_object_auth_obj = sqlauth
		
	End Function
	Public Sub adm_get_object_values_odbc(ByRef db As AQT.AQTDatabase, ByRef sql As String, ByRef parm1 As String, ByRef parm2 As String, ByRef parm3 As String, ByRef parm4 As String, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button)
		
		' Get column, index and primary key information.
		
		Dim fk As AQT.fkobj
		Dim fkcolobj As AQT.fkcolobj
		Dim the_res As Boolean
		Dim a As Short
		Dim match As Boolean
		Dim cc As Short
		Dim ccc As Short
		Dim tempix As IndexType
		Dim tempix_page As IndexType
		Dim idxcol As IndexCol
		Dim tempchararr As String
		Dim tempint As Integer
		
		Dim column_stuff As AQT.column_type
		
		Dim ret As Short
		
		
		
		' Rows are reset first, so an unknown code, an unmatched name or an error leaves an
		' empty result.
		query_results_rows = 0
		
		On Error GoTo err_doit
		
		'---------------------------------------
		' Fix the number of array elements in query_results and query_colnames
		'---------------------------------------
		
		If query_results_limit < 30 Then
			' ReDim without Preserve clears query_results. It only runs when the column limit
			' is under 30.
			query_results_limit = 30
			ReDim query_results(500, query_results_limit)
		End If
		
		' If asking for detailed info on foreign keys then use the F code
		tempchararr = Mid(sql, 2)
		' Only the text after the first character of sql is the code. F/FD are foreign keys,
		' FC key columns, C columns, P/PD primary key, PC primary index columns, I/ID indexes,
		' IC index columns and V a view definition. Any other code leaves zero rows.
		Select Case tempchararr
			Case "F", "FD"
				tempint = 1
			Case Else
				tempint = 0
		End Select
		If tempint = 1 Then
			' "F" returns every key. "FD" returns only the key named parm3.
			the_res = (Mid(sql, 2) = "F")
			Call getODBCForeignKeys(db, 3, parm1, parm2, "F", Not the_res)
			' These are provisional. Rows and column count are overwritten after the loop with
			' the matched count and 9.
			query_results_rows = f_keys.Count
			query_results_cols = 5
			query_colnames(1) = "schema"
			query_colnames(2) = "tab"
			query_colnames(3) = "cons"
			query_colnames(4) = "tabname"
			query_colnames(5) = "fkschema"
			query_colnames(6) = "fktab"
			query_colnames(7) = "fktabname"
			query_colnames(8) = "delrule"
			query_colnames(9) = "updrule"
			cc = 0
			ccc = 0
			For	Each fk In f_keys
				ccc = ccc + 1
				' Unnamed keys get "fk" plus their position among all keys, so the third key,
				' if unnamed, becomes "fk3". The FC branch numbers them the same way, so a
				' name from this list can later pick out the same key's columns.
				If fk.f_kname = "" Then fk.f_kname = "fk" & ccc.ToString
				
				If the_res Then
					match = True
				Else
					match = fk.f_kname = parm3
				End If
				If match Then
					cc = cc + 1
					query_results(cc, 1) = fk.fk_schema
					query_results(cc, 2) = fk.fk_tabname
					query_results(cc, 3) = fk.f_kname
					query_results(cc, 4) = fk.fk_fullname
					query_results(cc, 5) = fk.pk_schema
					query_results(cc, 6) = fk.pk_tabname
					query_results(cc, 7) = fk.pk_fullname
					query_results(cc, 8) = fk.del_rule
					query_results(cc, 9) = fk.upd_rule
				End If
			Next fk
			
			query_results_rows = cc
			query_results_cols = 9
			
			'------------------------------
			' Otherwise just give column names, or primary key.
			'------------------------------
			
		Else
			'----------------------------
			' Handle the getting the columns for foreign keys
			'----------------------------
			
			Select Case Mid(sql, 2)
				Case "FC"
					Call getODBCForeignKeys(db, 3, parm1, parm2, "F", True)
					
					query_colnames(1) = "col"
					query_colnames(2) = "fkcol"
					query_results_rows = 0
					query_results_cols = 2
					
					cc = 0
					ccc = 0
					' Find the foreign key with the right name in the collection.
					For	Each fk In f_keys
						ccc = ccc + 1
						' This must number keys exactly as the F/FD branch does, or a
						' generated name passed back in parm3 will not match.
						If fk.f_kname = "" Then fk.f_kname = "fk" & ccc.ToString
						
						If fk.f_kname = parm3 Then
							For	Each fkcolobj In fk.cols
								cc = cc + 1
								query_results(cc, 1) = fkcolobj.fk_colname
								query_results(cc, 2) = fkcolobj.pk_colname
							Next fkcolobj
							
							' The jump below stops at the first key named parm3. If no key
							' matches, rows stay 0.
							query_results_rows = fk.cols.Count
							
							GoTo donefk
							
						End If
					Next fk
					
donefk: 
					'-------------------
					'Handle the column info of the object.
					'-------------------
				Case "C"
					ret = get_colinfo(db, "", parm1, parm2, "", "", "", stat, ca, True, False, False, "", Nothing, False, "T", True, "")
					
					query_results_cols = 7
					query_colnames(1) = "colname"
					query_colnames(2) = "type"
					query_colnames(3) = "length"
					query_colnames(4) = "scale"
					query_colnames(5) = "nulls"
					query_colnames(6) = "default"
					query_colnames(7) = "remarks"
					' Zero means no table entry was found. Column names are still set so the
					' empty result has headers.
					If ret = 0 Then
						query_results_rows = 0
						Exit Sub
					End If
					query_results_rows = tabinfo(ret).cols.Count
					cc = 0
					For	Each column_stuff In tabinfo(ret).cols
						cc = cc + 1
						query_results(cc, 1) = column_stuff.Name
						query_results(cc, 2) = column_stuff.type
						' 4.106. Add scale
						query_results(cc, 3) = column_stuff.len_Renamed.ToString
						' Case when the scale is completely empty and we do a union...
						' Specifically a union where the one table does not allow scale but has none,
						' and {the other} table that does allow scale, but doesn't use it.
						query_results(cc, 4) = column_stuff.dscale.ToString
						query_results(cc, 5) = column_stuff.nulls
						' 2.93. Get default values.
						' 2.107. Use a different column for default.
						query_results(cc, 6) = column_stuff.default_Renamed
						' Put remarks/descriptions in column 7.
						query_results(cc, 7) = column_stuff.Desc
					Next column_stuff
					'-------------------
					' Handle the primary key. Or name of primary index, depending on sql type.
					'-------------------
				Case "P", "PD"
					pkname(3) = ""
					' V2.74.
					If db.supports_SQLPrimaryKey Then
						Call getODBCprimarykey(db, 3, parm1, parm2, "", False)
					Else
						Call getODBCprimaryindex(db, 3, parm1, parm2, "", False)
						' Without SQLPrimaryKey the key name is never read, so the "pk_"
						' fallback below applies only when the primary key call returned no
						' name.
						pkname(3) = UNKNOWN
					End If
					' V2.73. Handle when the primary key is not set, but it is implied by a primary index.
					If pkname(3) = "" Then
						' For example, parm2 "ORDERS" gives "pk_ORDERS".
						pkname(3) = "pk_" & parm2
					End If
					query_colnames(1) = "schema"
					query_colnames(2) = "tab"
					query_colnames(3) = "name"
					query_results_cols = 3
					' V2.73. Changed from "If pkexists" to check for positive indnum
					If indnum(3) > 0 Then
						query_results(1, 1) = parm1
						query_results(1, 2) = parm2
						query_results(1, 3) = pkname(3)
						
						query_results_rows = 1
					Else
						query_results_rows = 0
					End If
					' V2.73
					' This comes from going to the primary index itself from the primary key.
				Case "PC"
					Call getODBCprimaryindex(db, 3, parm1, parm2, "", False)
					query_colnames(1) = "colname"
					query_results_cols = 1
					query_results_rows = indnum(3)
					For a = 1 To query_results_rows
						query_results(a, 1) = indname(3, a)
					Next a
					
				Case "I", "ID"
					the_res = (Mid(sql, 2) = "I")
					Call getODBCIndexes(db, parm1, parm2, Not the_res)
					
					query_colnames(1) = "schema"
					query_colnames(2) = "tab"
					query_colnames(3) = "ixschema"
					query_colnames(4) = "ixname"
					query_colnames(5) = "unique"
					
					cc = 0
					For	Each tempix In ix_list
						If the_res Then
							match = True
						Else
							match = tempix.Name = parm3
						End If
						If (db.aqt_type = "Y" And tempix.Name = "PRIMARY") Then
							match = False
						End If
						If match Then
							cc = cc + 1
							query_results(cc, 1) = ix_schema
							query_results(cc, 2) = ix_tabname
							query_results(cc, 3) = tempix.Schema
							query_results(cc, 4) = tempix.Name
							query_results(cc, 5) = IIf(tempix.Unique, "Unique", "Non Unique")
						End If
					Next tempix
					
					query_results_rows = cc
					query_results_cols = 5
					
				Case "IC"
					Call getODBCIndexes(db, parm1, parm2, True)
					query_colnames(1) = "colname"
					query_colnames(2) = "asc_desc"
					query_results_cols = 2
					For	Each tempix_page In ix_list
						match = tempix_page.Name = parm3
						If match Then
							cc = 0
							For	Each idxcol In tempix_page.Columns
								cc = cc + 1
								query_results(cc, 1) = idxcol.ColName
								query_results(cc, 2) = IIf(idxcol.Asc, "Y", "N")
							Next idxcol
							
							' If no index is named parm3, rows keep the zero set at the start.
							query_results_rows = tempix_page.Columns.Count
							
							GoTo doneix
							
						End If
					Next tempix_page
doneix: 
				Case "V"
					' View definition
					query_results(1, 1) = get_access_viewdefn(db, parm2)
					query_results_cols = 1
					query_results_rows = 1
			End Select
		End If
		
		Exit Sub
err_doit: 
		' Errors are reported, and any rows written before the error remain with the row count
		' already set.
		Call err_msg_simple("adm_get_objvalodbc", Err.Description, sql)
	End Sub
	Public Function adm_get_sql2(ByRef db As AQT.AQTDatabase, ByRef querystring As String) As String
		Dim a As Integer
		Dim buf As String
		Dim tbuf(3) As String
		
		
		' 4.100. Allow object selection of next 2 tokens
		' First token determines if return first or second choice for sql st.
		' Only for adm_get_objvalsql.  Decide later if needed
		
		' Allow string lookup if preceded with an "S"
		' Requires an update for each database type.  Too hard for now.
		' Use for searching in alter primary key window.
		' Also include this directly in the init database code.
		' 4.106. DB2 for AS400.  Add the token p which becomes "system:" but doesn't define
		' The array name.  It just amends all tokens (single tokens and all in an array) that
		' have "qsys2." in them by making this "system:" Only do this when there is not
		' a "p" in front of the token.
		
		' This does not yet work for mapstrings.  In particular see the new javabuilder string
		' and how this handles querystring.
		
		On Error GoTo err_doit
		
		adm_get_sql2 = ""
		
		' Bracketed form "[cond,a,b]": the first and last characters are dropped. If
		' adm_showif accepts cond, a is used, otherwise b. For example, "[x,12,S5]" yields 12
		' or S5.
		If Left(querystring, 1) = "[" Then
			buf = Mid(querystring, 2, Len(querystring) - 2)
			
			a = splitup_line_simple(buf, ",", 3, tbuf, True, True, True, True, "", False, False, False)
			
			If adm_showif(db, tbuf(1)) Then
				buf = tbuf(2)
			Else
				buf = tbuf(3)
			End If
		Else
			buf = querystring
		End If
		' A leading "S" in either case selects a system query by number. Otherwise the number
		' is looked up first with True, then with False if that gives nothing. Non-numeric
		' text gives number 0.
		If StrComp(Left(buf, 1), "S", vbTextCompare) = 0 Then
			a = Val(Mid(buf, 2))
			adm_get_sql2 = Get_System_Query_Text(db, a)
		Else
			a = Val(buf)
			adm_get_sql2 = adm_get_query_text(db.db_group, a, True)
			If adm_get_sql2 = "" Then
				adm_get_sql2 = adm_get_query_text(db.db_group, a, False)
			End If
		End If
		
		' The AS400 system naming change applies to the text from either lookup.
		If db.aqt_type = "4" Then
			If opt.as400_sys_naming_convention(db) Then
				adm_get_sql2 = amend_db2400_system_query(adm_get_sql2)
			End If
		End If
		
		Exit Function
err_doit: 
		Call err_msg_simple("adm_get_sql2", Err.Description, querystring)
	End Function
	Public Function adm_get_user_type(ByRef user_name As String, ByRef user_type As String) As String
		
		' Get the return for the user type.  This is kind of backwards.  It should be passed
		' and the return is what is used.  Oh well.
		
		adm_get_user_type = ""
		
		' PUBLIC, in any case, always yields "". Only U and G are mapped, and every other type
		' also yields "".
		If StrComp(user_name, "PUBLIC", vbTextCompare) <> 0 Then
			Select Case user_type
				Case "U"
					adm_get_user_type = "user"
				Case "G"
					adm_get_user_type = "group"
			End Select
		End If
	End Function
	
	' 4.104. Move into sysadmin.  Was duplicated in sqlns and sqlas400.
	Public Sub adm_populate_grid_auth_outone_xg(ByRef db As AQT.AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef adm As AQT.admobj, ByRef filter_Renamed As String, ByRef gridrowno As Integer, ByRef user_auths() As String, ByRef auths() As String, ByRef Parms() As String, ByRef outgrants As String, ByRef skelgrant As String, ByRef check_existing_data As Boolean, ByRef sqldata() As String, ByRef query_colnames() As String, ByRef numcols As Integer)
		
		' Given a single generated grant statement with the stings removed,
		' Expand it into the final grant statements while adding parms to the xgrid.
		
		Dim admsubparm As AQT.admparm
		Dim curparm As String
		Dim strp As String
		Dim a As Short
		Dim authno As Short
		Dim maxauths As Integer
		Dim newgrantline As String
		Dim k As Integer
		Dim cc As Short
		
		On Error GoTo err_doit
		
		' Auth arrays are read from index 1, so index 0 is ignored.
		maxauths = UBound(user_auths)
		
		If Not xg Is Nothing Then
			If check_existing_data Then
				
				' Don't add an row if it already exists
				' no good way to add any auths in some permutation to the existing data rows as they're added.  Can only really
				' do this if exactly 1 blank line.  Don't want to make them check each combination of each one.
				' so just check if the first parm matches.
				' Add the GetType(CellRow) for .NET conversion
				For k = 1 To gridrowno 'V8.035. Sometimes xg.rows.count can be more than the rows in the array.  Can't do upper limit of array.
					For	Each admsubparm In adm.Parameters
						cc = 0
						If admsubparm.Special_Type = "a" Or admsubparm.Special_Type = "an" Then
							' Skip the parms to add.
						Else
							cc = cc + 1
							curparm = Parms(cc)
							' DataRows is zero-based while k counts rows from 1.
							If CType(xg.DataRows.Item(k - 1), Xceed.Grid.CellRow).Cells.Item(0).Value <> Parms(cc) Then
								GoTo check_no_dups_next_row
							End If
						End If
					Next admsubparm
					' If completely match then don't add a new row; fill in the existing one.
					GoTo add_the_parms
check_no_dups_next_row: 
				Next k
			End If
			
			' Add the new row before adding the parms in it.
			' So first parm in xgrid row is 1 not 0.
			' Removed refreshfromdata after this.  Does not seem to be needed.
			' This is .new in VB.Net
			xg.DataRows.AddNew().EndEdit()
			gridrowno = gridrowno + 1
			k = gridrowno
			
add_the_parms: 
			CType(xg.DataRows.Item(k - 1), Xceed.Grid.GridElement).Tag = ""
			cc = 0
			authno = 0 ' 2.81.  Set at zero, not one.
			a = 0 'zero is the only one set as AddNew a row, so start at 1.
			For	Each admsubparm In adm.Parameters
				' a counts every parameter, including skipped "an" ones, so cell a-1 stays
				' aligned with the parameter's position in adm.Parameters.
				a = a + 1
				' 4.106. .new now already has a parm in it (at 0). Need to start at 1.
				If admsubparm.Special_Type <> "an" Then 'drop name will get fixed by add_drop_name parms function in sqlxxx
					' Auth parameters take the next user_auths value and also keep it in the
					' cell tag. All other parameters take the next Parms value and are locked,
					' so only auth cells can be edited.
					If admsubparm.Special_Type = "a" Then
						authno = authno + 1
						strp = user_auths(authno)
						' 3.99. Set dynamic combo save in cell tag.
						CType(xg.DataRows.Item(k - 1), Xceed.Grid.CellRow).Cells.Item(a - 1).Tag = strp
					Else
						cc = cc + 1
						strp = Parms(cc)
						CType(xg.DataRows.Item(k - 1), Xceed.Grid.CellRow).Cells.Item(a - 1).ReadOnly = True
					End If
					CType(xg.DataRows.Item(k - 1), Xceed.Grid.CellRow).Cells.Item(a - 1).Value = strp
				End If 
			Next admsubparm
		Else
			
			'---------------------------------------------------------------------
			' non Xgrid portion of routine
			'---------------------------------------------------------------------
			
			For cc = 1 To 2
				' The first pass collects auths coded "Y" into a plain grant. The second
				' collects "G" auths into a grant with grant option. For example, codes Y,G,Y
				' on SELECT,INSERT,UPDATE give one statement for SELECT,UPDATE and one for
				' INSERT.
				If cc = 1 Then
					curparm = "Y"
				Else
					curparm = "G"
				End If
				
				' Get all the auths this line is good for.
				' auths is a parallel string array of auths for each user.
				strp = ""
				For authno = 1 To maxauths
					If user_auths(authno) = curparm Then
						strp = concat(strp, auths(authno), ",")
					End If
				Next authno
				
				If Len(strp) > 0 Then
					' <auth> is matched ignoring case.
					newgrantline = Replace(skelgrant, "<auth>", strp, , , CompareMethod.Text)
					' May have empty parms sometimes.  This substitution can be done by the parameters version of adm_gen_sql.
					newgrantline = adm_gen_sql_obj(db, newgrantline, adm, blank_parms, unchanged_parms, 0, Nothing, Nothing, False, False, 1, sqldata, query_colnames, numcols, False)
					' The suffix is added after parameter expansion, so templates never see
					' it.
					If cc = 2 Then newgrantline = newgrantline & " with grant option"
					' 3.90. Change if version 3 or higher.
					If db.aqt_type = "3" Then
						newgrantline = adm_change_390_public(newgrantline)
					End If
					If Len(newgrantline) > 0 Then
						' Statements are appended to whatever outgrants already holds, each
						' ended by Chr(1). An expansion that comes out empty adds nothing.
						outgrants = outgrants & newgrantline & Chr(1)
					End If
				End If
			Next cc
		End If
		Exit Sub
		
err_doit: 
		Call err_msg_simple("load_pop_auth_outone", Err.Description, "")
	End Sub
End Module
