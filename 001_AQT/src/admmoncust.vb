' Lets a user customise a monitor display's parameter grid and its query SQL. The Load handler
' builds the grid, fills it from adm's parameters and first query, and records the starting SQL in
' initsql. Saving runs save_parms and then save_sql; either can set parms_have_changed, and only
' then is the admin info written to the user ini file and sysadmin.admmoncust_changed set. A
' system action is copied into a new user action before its parameters are replaced, and a user
' action that adm_compare_action_obj matches to its system entry is removed. Revert reloads the
' system entry's parameters and the default query text, but nothing is stored until the user
' saves.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Editors
Imports Microsoft.Office.Interop

Friend Class admmoncust
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' adm and db must be set before the form loads; the Load handler reassigns dbg from
	''' db.db_group.
	''' </summary>
	Public adm As admobj
	Public dbg As AQTDBGroup
	Public db As AQTDatabase
	
	''' <summary>
	''' The query text as first shown; save_sql stores SQL only when the text box differs from it.
	''' </summary>
	Dim initsql As String
	''' <summary>
	''' Set by save_parms or save_sql when something must be written, and cleared by mensave_Click
	''' after writing.
	''' </summary>
	Dim parms_have_changed As Boolean
	''' <summary>
	''' Set true by do_revert and back to false by any grid edit, row change or SQL text change.
	''' </summary>
	Dim has_reverted_to_default As Boolean
	
	
	Private Sub do_revert()
		On Error GoTo err_do_revert
		
		Dim sysno As Short
		Dim actionobj As admactionobj
		Dim qobj As admqueryobj
		Dim q2obj As admquery
		
		actionobj = sysadmin.adm_get_action(dbg, adm.ActionNo)
		If actionobj Is Nothing Then Exit Sub
		If actionobj.system_entry Is Nothing Then
			sysno = 0
		Else
			sysno = actionobj.system_entry.actionno
		End If
		' Only a user action with a system entry has a definition to fall back to; otherwise just
		' the query text is reset.
		If sysno > 0 Then
			Dim nobj As admobj
			nobj = New admobj
			If Not nobj.get_parms(db.db_group, db, sysno, False, False, True, True, 0, True) Then
				nobj = Nothing
				MsgBox("AQT admin component cannot find the definition of object ")
				Exit Sub
			Else
				' The grid rows now carry the system admparm objects as their Tags, so a later
				' save copies their hidden settings too.
				Call Me.load_data(nobj, True)
				nobj = Nothing
			End If
		End If
		' The default query text is shown; save_sql removes the custom SQL when it is saved.
		qobj = sysadmin.adm_get_query(dbg, CShort(adm.queries(1).query), False)
		q2obj = adm.queries(1)
		If Not qobj Is Nothing Then
			' A non-custom query definition wins; otherwise the default text comes from the query
			' object itself.
			txtsql.Text = qobj.sql
		Else
			txtsql.Text = q2obj.get_sql(db, db.db_group, True)
		End If
		Call Me.setup_window()
		has_reverted_to_default = True
		Exit Sub
		
err_do_revert: 
		Call err_msg_simple("do_revert", Err.Description, "")
	End Sub
	
	Private Sub load_data(ByRef admshow As admobj, ByRef show_def_query As Boolean)
		Dim ap As admparm
		Dim aq, dt, sd, func_name, w, c, nm As String
		Dim aqobj As admquery
		Dim gr As DataRow
		Dim dbg As AQTDBGroup
		dbg = db.db_group
		
		Dim form_ptype_name As String
		Dim form_dtype_name As String
		
		sd = ""
		nm = ""
		func_name = ""
		Try
			' txtsql.Tag keeps the query number that save_sql and setup_window read back with Val;
			' with no queries it keeps its old value.
			If admshow.queries.Count > 0 Then
				aqobj = admshow.queries(1)
				txtsql.Text = aqobj.get_sql(db, dbg, show_def_query)
				txtsql.Tag = aqobj.Query
			Else
				txtsql.Text = ""
			End If
			
			xg.DataRows.Clear()
			' The grid stays hidden while rows are added and is shown again once every parameter
			' has a row.
			xg.Visible = False
			Dim gc As Object
			For	Each ap In admshow.Parameters
				gr = xg.DataRows.AddNew
				gr.Tag = ap
				gr.Cells(0).Value = ap.id
				gr.Cells(1).Value = ap.parmname
				
				nm = ""
				func_name = ""
				sd = ap.source
				If sd.Length > 0 Then
					' A source such as <Q1.COL:SUM> loses its brackets to Q1.COL:SUM and goes to
					' split_two with ':'; a leading Q1. is then cut from the name, so the Query
					' Col cell shows COL. Sources not wrapped in angle brackets leave both cells
					' empty.
					If sd.Substring(0, 1) = "<" And sd.Substring(sd.Length - 1, 1) = ">" Then
						sd = Mid(sd, 2, Len(sd) - 2)
						Call ModString.split_two(sd, ":", nm, func_name, True)
						If VB.Left(nm, 3) = "Q1." Then
							'20/10/2017
							nm = Mid(nm, 4)
						End If
					End If
				Else
					sd = ""
				End If
				
				gr.Cells(2).Value = nm
				
				gr.Cells(3).Value = func_name
				
				' These display strings must match the combo items set in set_grid and the ones
				' save_parms maps back. Any ParmType but c or ed shows as normal, and any DataType
				' but c or n shows as perc.
				Select Case ap.ParmType
					Case "c"
						sd = "check box"
					Case "ed"
						sd = "text box"
					Case Else
						sd = "normal"
				End Select
				gr.Cells(4).Value = sd
				
				Select Case ap.DataType
					Case "c"
						sd = "char"
					Case "n"
						sd = "num"
					Case Else
						sd = "perc"
				End Select
				gr.Cells(5).Value = sd
				
				' Hidden is ticked only when showparm is exactly nnnn, the value save_parms writes
				' back.
				gr.Cells(6).Value = (ap.showparm = "nnnn")
				gr.Cells(7).Value = ap.warn
				gr.Cells(8).Value = ap.crit
				gr.EndEdit()
				gr = Nothing
			Next 
			
			xg.Visible = True
			
			Exit Sub
		Catch ex As Exception
			Call err_msg_simple("admmoncust > load_data: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub save_parms()
		On Error GoTo err_save_parms
		Dim gr As DataRow
		Dim ad As admactionobj
		Dim cad As admactionobj
		Dim new_action As Boolean
		Dim sa As Short
		Dim ap As admparm
		Dim s, src, qcol, pt, dt, id, pname As String
		Dim hidden_flag As String
		Dim i, c As Short
		Dim recreate As Boolean
		
		new_action = False
		sa = adm.ActionNo
		ad = sysadmin.adm_get_action(dbg, sa)
		If ad Is Nothing Then Exit Sub
		' System actions are never edited in place; a copy gets a new action number and points
		' back to the original through system_entry.
		If Not ad.user_entry Then
			cad = New admactionobj
			cad.actionno = sysadmin.adm_get_new_action_no(dbg)
			new_action = True
			sysadmin.adm_copy_action_obj(ad, cad)
			'I think we know this is now a user customised version
			cad.user_entry = True
			cad.system_entry = ad
		Else
			cad = ad
		End If
		
		recreate = False
		c = cad.ActionParm_Count
		' Runs backwards so removing an item does not shift the items still to be checked. Every
		' entry starting with ( is removed, and the grid then supplies all of them again.
		For i = cad.ActionParm_Count To 1 Step -1
			s = cad.ActionParms.Item(i)
			If ModString.strLeft(s, 1) = "(" Then
				cad.ActionParms.Remove(i)
			End If
		Next 
		
		s = "("
		For i = 1 To xg.DataRows.Count
			gr = xg.DataRows(i - 1)
			qcol = gr.Cells(2).Value
			' Rebuilds the form load_data parsed. COL with SUM gives <Q1.COL:SUM>, COL alone gives
			' <Q1.COL>, and an empty Query Col leaves the source empty.
			If qcol <> "" Then
				qcol = "<Q1." & qcol
				If gr.Cells(3).Value <> "" Then
					qcol = qcol & ":" & gr.Cells(3).Value
				End If
				qcol = qcol & ">"
			End If
			If gr.Cells(6).Value Then
				hidden_flag = "nnnn"
			Else
				hidden_flag = ""
			End If
			Select Case gr.Cells(4).Value
				Case "check box"
					dt = "c"
				Case "text box"
					dt = "ed"
				Case Else
					dt = ""
			End Select
			Select Case gr.Cells(5).Value
				Case "char"
					pt = "c"
				Case "num"
					pt = "n"
				Case Else
					pt = "p"
			End Select
			' Settings with no grid column are taken unchanged from the admparm stored on the row.
			ap = gr.Tag
			pname = gr.Cells(1).Value
			id = gr.Cells(0).Value
			s = sysadmin.adm_save_parm(pname, id, qcol, dt, ap.DataVals, ap.DefaultVal, ap.mand, ap.ReadOnly_Renamed, pt, ap.SectionNo, ap.Desc, ap.Format_Parm, ap.Alter_SQL, hidden_flag, ap.Special_Type, ap.showif, ap.Enabled, ap.Alt_Enabled, ap.Do_Compare, gr.Cells(7).Value, gr.Cells(8).Value, False)
			cad.ActionParms.Add(s)
		Next 
		
		If cad.ActionParm_Count <> ad.ActionParm_Count Then
			recreate = True
		End If
		
        ' When the customised action matches its system entry it is dropped. If adm was using that
        ' user action, adm goes back to the system action number.
        If sysadmin.adm_compare_action_obj(cad, cad.system_entry, False) Then
            Call dbg.actions.RemoveAction(cad)
            If sa = cad.actionno Then
                adm.ActionNo = cad.system_entry.actionno
                parms_have_changed = True
            End If
        Else
            adm.ActionNo = cad.actionno
            parms_have_changed = True
        End If
		
		' A new copy joins the action list only when it differs from the system action; if it
		' matches, it is never added.
		If parms_have_changed And new_action Then
			dbg.actions.admactions.Add(cad)
		End If
		
		cad = Nothing
		Call setup_window()
		Exit Sub
		
err_save_parms: 
		Call err_msg_simple("save_parms", Err.Description, "")
	End Sub
	
	Private Sub save_sql()
		
		Dim qid As Short
		Dim qobj As admqueryobj
		Dim cqobj As admqueryobj
		Dim s As String
		
		Try
			' Val of an empty Tag gives 0.
			qid = CShort(Val(txtsql.Tag))
			qobj = sysadmin.adm_get_query(dbg, qid, False)
			cqobj = sysadmin.adm_get_query(dbg, qid, True)
			'.is there anything to save?
			If initsql <> txtsql.Text And Not qobj Is Nothing Then
				'.has it reverted back to original sql?
				If qobj.sql = txtsql.Text Then
					If Not cqobj Is Nothing Then
						Call dbg.actions.RemoveQuery(cqobj)
					End If
				Else
					If cqobj Is Nothing Then
						'.create a new custom query definition
						cqobj = New admqueryobj
						cqobj.userentry = True
						cqobj.queryno = qid
						cqobj.numparms = qobj.numparms
						dbg.actions.admqueries.Add(cqobj)
					End If
					cqobj.sql = txtsql.Text
				End If
				parms_have_changed = True
			End If
			Exit Sub
		Catch ex As Exception
			Call err_msg_simple("admmoncust > save_sql: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub set_grid()
		Try
			Call grid_setup_xg(xg, True, True, "simple")
			xg.Columns.Clear()
            InsertionRow1.BackColor = Color.Yellow
            ' The nine columns follow the cell indexes 0 to 8 that load_data and save_parms use.
            Call grid_setcols_xg(xg, "Id,Caption,Query Col,Function,Display Type,Data Type,Hidden,Warning,Critical", "", False, "s,s,s,s,s,s,b", "f", "t,f,f,f,f,f,f,f,f,f,f", True, "", False, "")
			xg.Columns("Caption").Width = "160"
			Dim cb As New ComboBoxEditor
			cb.Items.Add("normal")
			cb.Items.Add("check box")
			cb.Items.Add("text box")
			xg.Columns("Display Type").CellEditorManager = cb
			xg.Columns("Display Type").ReadOnly = False
			cb = New ComboBoxEditor
			cb.Items.Add("char")
			cb.Items.Add("num")
			cb.Items.Add("perc")
			xg.Columns("Data Type").CellEditorManager = cb
			xg.Columns("Data Type").ReadOnly = False
			Exit Sub
		Catch ex As Exception
			Call err_msg_simple("admmoncust > set_grid: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub setup_window()
		
		Try
			Me.Text = "Customize Display  (" & adm.title & ")"
			
			Dim action_no As Short
			Dim query_no As Short
			Dim qry As admqueryobj
			Dim cp, us As Boolean
			Dim actionobj As admactionobj
			
			action_no = adm.ActionNo
			query_no = CShort(Val(txtsql.Tag))
			actionobj = sysadmin.adm_get_action(dbg, action_no)
			If actionobj Is Nothing Then Exit Sub
			us = actionobj.user_entry
			If query_no > 0 Then
                ' A custom query text also counts as customised, so revert is offered even for a
                ' system action.
                us = us Or (sysadmin.adm_get_query_text(db.db_group, query_no, True) <> "")
            End If
			comrevert.Enabled = us
			Me.menrevert.Enabled = us
			
			lblcust.Visible = us
			' Only a user action that points to a system entry stores that system action number in
			' the revert button's Tag.
			If actionobj.user_entry And Not (actionobj.system_entry Is Nothing) Then
				comrevert.Tag = actionobj.system_entry.actionno
			End If
			Exit Sub
			
		Catch ex As Exception
			Call err_msg_simple("admmoncust > setup_window: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		' The save happens before the form closes, so changes are written first.
		Call mensave_Click(Me.mensave, New System.EventArgs())
		Me.Close()
	End Sub
	
	Private Sub comreload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comreload.Click
		Call menreload_Click(Me.menreload, New System.EventArgs())
	End Sub
	
	Private Sub comrevert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrevert.Click
		Call do_revert()
	End Sub
	
	Private Sub admmoncust_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Try
			Call initialise_form(Me)
			dbg = db.db_group
			' The grid columns must exist before load_data fills cells by index. initsql is taken
			' afterwards so it matches the text shown.
			Call set_grid()
			Call Me.load_data(adm, False)
			Call setup_window()
			initsql = txtsql.Text
			Exit Sub
		Catch ex As Exception
			Call err_msg_simple("admmoncust > admmoncust_Load: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub menc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menc.Click
		Me.Close()
	End Sub
	
	Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub
	
	Private Sub menh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menh.Click
		Call show_help(701)
	End Sub
	
	Private Sub menreload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreload.Click
		' Rebuilds the grid and SQL box from adm, dropping unsaved edits; initsql is not updated.
		Call Me.load_data(adm, False)
	End Sub
	
	Private Sub menrem_Click()
	End Sub
	
	Private Sub menrevert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrevert.Click
		Call do_revert()
	End Sub
	
	Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
		
		Try
			' Parameters are saved before the SQL, and the admin info is written once for both.
			Call save_parms()
			Call save_sql()
			
			If parms_have_changed Then
				Call sysadmin.write_admin_info(dbg.actions, db.adm_inifile_usr, True, True, True)
				sysadmin.admmoncust_changed = True
				parms_have_changed = False
			End If
			
		Catch ex As Exception
			Call err_msg_simple("admmoncust > mensave_click: ", ex.Message, "")
		End Try
		
	End Sub
	
	Private Sub dataRowTemplate1_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.EditEnded
		has_reverted_to_default = False
	End Sub
	
	Private Sub txtsql_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsql.TextChanged
		has_reverted_to_default = False
	End Sub
	
	Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged
		has_reverted_to_default = False
	End Sub
End Class
