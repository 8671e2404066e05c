' Event handlers for the admin configuration form, which edits admin actions held in
' dbg.actions.admactions. Selecting a row in xgact saves any pending edits, then loads that
' action's parameters, object definition and columns into the detail grids. Edits, row moves and
' deletions set the shared somethingchanged flag and refresh the caption. Pending action changes
' are saved through save_changes(actionid) before another action is shown or a file is written.
' The menus copy parameters between entries, reload the admin files, and write the configuration
' back to them. The add, delete and move buttons act on whichever grid last registered itself
' through set_current_grid.
Imports Xceed.Grid
Partial Friend Class admconfig
	Inherits System.Windows.Forms.Form


	Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click
		On Error GoTo err_handler

		' actionid is 0 until an entry has been selected or added, so there is no target to copy
		' into.
		If actionid = 0 Then
			MsgBox("Create a new entry first")
			Exit Sub
		End If

		Dim entid As Short
		Dim myaction As admactionobj
		Dim copyaction As admactionobj

		' Val turns a cancelled or non-numeric answer into 0, which the next check rejects; a
		' number too large for Short raises an error that goes to err_handler.
		entid = Val(InputBox("Enter entry-id to copy from"))
		' Entry ids start at 1; an id with no configured action is not copied.
		If entid < 1 Then
			MsgBox("Invalid entry id")
			Exit Sub
		End If

		' Both entries are looked up by action number; if either lookup returns Nothing the copy
		' is dropped silently.
		myaction = sysadmin.adm_get_action(dbg, actionid)
		copyaction = sysadmin.adm_get_action(dbg, entid)

		If myaction Is Nothing Or copyaction Is Nothing Then
			Exit Sub
		End If
		' Without this guard, copying an entry onto itself would clear its parameter list before
		' reading it and leave it empty.
		If myaction Is copyaction Then Exit Sub

		Dim entry_obj As Object
		Dim eobj As admobj
		Dim entry_ent As String

		' The target's parameters are replaced, not merged; each source string is added one by
		' one, so the two entries keep separate lists.
		myaction.ActionParms.Clear()
		For Each entry_obj In copyaction.ActionParms
			entry_ent = CType(entry_obj, String)
			myaction.ActionParms.Add(entry_ent)
		Next

		eobj = New admobj
		' The object definition is read for the target entry, because the grids below show the
		' target after the copy.
		If eobj.get_parms(dbg, db, actionid, False, True, True, True, 0, True) = False Then
			MsgBox("AQT admin component cannot find the definition of object ")
			Exit Sub
		End If

		'Load action info
		load_parms(myaction)
		load_parm_grids(eobj, objtype = "obj", "")
		load_cols(eobj)

		' The copied parameters are only in memory; marking the form as changed makes the next
		' save or entry switch persist them.
		something_changed()
		Exit Sub

err_handler:
		err_msg_simple("mencopy", Err.Description, "")
	End Sub

	Private Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
		Me.Close()

	End Sub

	Private Sub mengen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengen.Click
		' Errors raised by save_changes, such as uncommitted column edits, jump to err_handler,
		' and then neither file is written.
		On Error GoTo err_handler

		'Check if there are changes to this action.
		'If something in section of columns not yet commited error will be raised
		If somethingchanged Then save_changes(actionid)

		' queries
		save_query_changes()

		' ddl
		save_ddl_changes()

		' Two files are written from the same action set, the main admin file and the per-user
		' file; the calls differ only in the target and the first flag. That flag is True for the
		' user file, matching the True passed when the user file is loaded in menreload.
		write_admin_info(dbg.actions, db.adm_inifile, False, True, True)
		write_admin_info(dbg.actions, db.adm_inifile_usr, True, True, True)

		' Cleared only after both writes succeed, so a failed save keeps the caption showing
		' unsaved changes.
		filechanged = False
		do_caption()
		Exit Sub

err_handler:
		err_msg_simple("mengen", Err.Description, "")
	End Sub
	Private Sub menreload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreload.Click
		Try
			' When a row is selected, clearing it raises CurrentRowChanged; display_action_details
			' then saves pending edits of the shown action and stops on the Nothing row, before
			' the lists are rebuilt.
			xgact.CurrentRow = Nothing

			' The main file is loaded before the user file, in the same order that mengen writes
			' them.
			load_admin_info(db.db_group, db.adm_inifile, db, False)
			load_admin_info(db.db_group, db.adm_inifile_usr, db, True)
			init()

		Catch e As Exception
			err_msg_simple("admconfig > menreload_Click: ", e.Message, "")
		End Try
	End Sub

	Private Sub mensaveas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensaveas.Click
		On Error GoTo err_handler

		Dim curfile As String
		Dim dlgfile As String


		'If there are changes to this action first save them
		If somethingchanged Then save_changes(actionid)

		' The dialog starts at the current main admin file, so accepting the default overwrites it
		' after confirmation.
		curfile = db.adm_inifile

		dlgSave.Filter = "All Files (*.*)|*.*|Config Files (*.cfg)|*.cfg"

		dlgSave.FileName = curfile
		' FilterIndex is 1-based, so 2 selects the Config Files (*.cfg) entry.
		dlgSave.FilterIndex = 2

		If dlgSave.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
		dlgfile = dlgSave.FileName

		If fileexists(dlgfile, True) = True Then
			If MsgBox("Overwrite contents of " & dlgfile & "?", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
				Exit Sub
			End If
		End If

		' queries
		save_query_changes()

		' ddl
		save_ddl_changes()

		' Only the main file set is written to the chosen name; the user file is left alone and
		' filechanged is not reset.
		write_admin_info(dbg.actions, dlgfile, False, True, True)
		Exit Sub

err_handler:
		err_msg_simple("mensaveas", Err.Description, "")
	End Sub

	''' <summary>
	''' Rebuilds xgparm with one row per parameter string, in list order, in the first cell; Nothing
	''' leaves the grid as it is.
	''' </summary>
	Private Sub load_parms(ByRef admact As admactionobj)
		Try
			Dim myparm As String
			Dim parm As Xceed.Grid.DataRow

			If admact Is Nothing Then Exit Sub

			xgparm.DataRows.Clear()

			For Each myparm In admact.ActionParms
				parm = xgparm.DataRows.AddNew()
				parm.Cells(0).Value = myparm
				parm = Nothing
			Next myparm
		Catch e As Exception
			err_msg_simple("admconfig > load_parms: ", e.Message, "")
		End Try
	End Sub

	Private Sub sgcols_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
	End Sub

	Private Sub txtddl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtddl.DoubleClick
		Try
			' txtdetail is the shared variable through which the modal dbatxtdetail dialog
			' receives the text and returns the edited text; any exception is ignored.
			txtdetail = Me.txtddl.Text
			dbatxtdetail.ShowDialog()
			Me.txtddl.Text = txtdetail
		Catch ex As Exception
		End Try
	End Sub

	Private Sub txtddl_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtddl.TextChanged
		Try
			Dim currentrow As DataRow
			currentrow = xgddl.CurrentRow
			If Not currentrow Is Nothing Then
				' Line breaks are stripped before writing back, reversing the breaks
				' xgddl_CurrentRowChanged inserts before each "[" for display.
				currentrow.Cells(1).Value = Replace(txtddl.Text, Chr(13) & Chr(10), "")
			End If
		Catch e As Exception
			err_msg_simple("admconfig > txtddl_TextChanged: ", e.Message, "")
		End Try
	End Sub

	Private Sub txtquery_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtquery.DoubleClick
		Try
			txtdetail = Me.txtquery.Text
			dbatxtdetail.ShowDialog()
			Me.txtquery.Text = txtdetail
		Catch ex As Exception

		End Try
	End Sub

	Private Sub txtquery_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtquery.TextChanged
		Try
			Dim currentrow As DataRow
			currentrow = xgquery.CurrentRow
			If Not currentrow Is Nothing Then
				' Unlike DDL text, query text is stored exactly as typed, line breaks included.
				currentrow.Cells(2).Value = txtquery.Text
			End If
		Catch e As Exception
			err_msg_simple("admconfig > txtquery_TextChanged: ", e.Message, "")
		End Try

	End Sub

	Private Sub xgact_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgact.CurrentRowChanged
		Try
			'Routine to display an action into detail
			display_action_details(xgact.CurrentRow)
		Catch ex As Exception
			err_msg_simple("admconfig > xgact_CurrentRowChanged: ", ex.Message, "")
		End Try
	End Sub

	Private Sub display_action_details(ByVal dr As Xceed.Grid.DataRow)
		On Error GoTo err_handler

		'Routine to display an action into detail

		Dim eobj As admobj
		Dim myaction As admactionobj
		Dim myobjtype As String

		' While loading_act is True, row changes raised during list loading are ignored.
		If loading_act = True Then Exit Sub

		' Must run before actionid is reassigned below, or pending edits would be saved under the
		' newly selected entry.
		If somethingchanged Then save_changes(actionid)

		If dr Is Nothing Then Exit Sub
		' A row without an attached action has no details, so the detail grids are emptied.
		If dr.Tag Is Nothing Then
			clear_grids()
			Exit Sub
		End If

		myaction = dr.Tag

		actionid = myaction.actionno

		' The fourth cell holds the object type, which is passed to load_parm_grids.
		myobjtype = dr.Cells(3).Value

		statmsg.Items(0).Text = "Entry id: " & myaction.actionno

		'Load action info
		load_parms(myaction)
		eobj = New admobj
		' A missing object definition only shows a message; the grids are still loaded from eobj.
		If eobj.get_parms(dbg, db, myaction.actionno, False, True, True, True, 0, True) = False Then
			MsgBox("AQT admin component cannot find the definition of object ")
		End If
		load_parm_grids(eobj, objtype = "obj", myobjtype)
		load_cols(eobj)
		' Cleared after loading, so the newly shown action starts unmodified.
		somethingchanged = False

		'set caption de form
		do_caption()

		Exit Sub
err_handler:
		err_msg_simple("display_action", Err.Description, "")
	End Sub

	Private Sub xgact_drt_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgact_drt.EditEnded
		On Error GoTo err_handler

		Dim dr As DataRow
		Dim myimage As System.Drawing.Bitmap

		' sender is the edited row; its Tag holds the action it edits.
		dr = sender
		If dr Is Nothing Then Exit Sub
		If dr.Tag Is Nothing Then Exit Sub
		Dim myaction As admactionobj
		myaction = dr.Tag
		If myaction Is Nothing Then
			Exit Sub
		End If

		' The cells map to action fields: 0 object type, 1 menu group, 2 title, 3 action type, 4
		' ShowIf, 6 image, 7 user entry. Cell 5 holds the action number set in comadd and is not
		' copied back.
		set_admin_action_objtype(db.db_group.actions, myaction, dr.Cells(0).Value)
		myaction.menu_group = dr.Cells(1).Value
		myaction.title = dr.Cells(2).Value
		myaction.actiontype = dr.Cells(3).Value
		myaction.ShowIf = dr.Cells(4).Value
		myaction.image = Trim(dr.Cells(6).Value)
		myaction.user_entry = dr.Cells(7).Value

		' preenchar imagem
		If myaction.image <> "" Then
			grid_set_image_imglAQT(dr.Cells(6), myaction.image, myimage)
		End If

		' set "somethingchanged" flag
		something_changed()

		Exit Sub
err_handler:
		err_msg_simple("act_edit", Err.Description, "")
	End Sub

	Private Sub xgact_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgact.GotFocus
		Try
			set_current_grid(xgact, "Actions")
		Catch ex As Exception
			err_msg_simple("admconfig > xgact_GotFocus: ", ex.Message, "")
		End Try

	End Sub

	Private Sub comdel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comdel.Click
		' eliminar linha
		Dim currentrow As DataRow

		If currentgrid Is Nothing Then Exit Sub

		Try
			currentrow = currentgrid.CurrentRow

			If currentrow Is Nothing Then
				Exit Sub
			End If

			Select Case currentgrid.Name
				Case "xgact"
					Dim myaction As admactionobj
					Dim action2 As admactionobj
					Dim i As Integer

					If currentrow.Tag Is Nothing Then Exit Sub
					myaction = currentrow.Tag
					If myaction Is Nothing Then
						Exit Sub
					End If
					' The action collection is 1-based; only the first entry matching by
					' Object.Equals is removed before the grid row goes.
					For i = 1 To dbg.actions.admactions.Count
						action2 = dbg.actions.admactions(i)
						If Object.Equals(myaction, action2) Then
							dbg.actions.admactions.Remove(i)
							Exit For
						End If
					Next
					currentrow.Remove()
					somethingchanged = False
				' For these grids the row is only taken out of the grid; the change reaches the
				' data when the form saves. Grids not listed here are left unchanged.
				Case "xgquery", "xgddl", "xgmon", "xgparm", "xgcols"
					currentrow.Remove()
					something_changed()
			End Select
		Catch e1 As Exception
			err_msg_simple("admconfig > comdel_Click: ", e1.Message, "")
		End Try
	End Sub

	Private Sub xginfo_drt_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles xginfo_drt.EditEnded
		something_changed()

	End Sub

	Private Sub xgquery_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgquery.CurrentRowChanged
		Try
			Dim currentrow As DataRow
			currentrow = xgquery.CurrentRow
			If Not currentrow Is Nothing Then
				txtquery.Text = currentrow.Cells(2).Value
			End If
		Catch e1 As Exception
			err_msg_simple("admconfig > xgquery_CurrentRowChanged: ", e1.Message, "")
		End Try
	End Sub

	Private Sub xgquery_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgquery.GotFocus
		set_current_grid(xgquery, "Queries")
	End Sub

	Private Sub comadd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comadd.Click
		' Add new entry
		Dim myaction As admactionobj
		Dim j, intmax As Integer
		Dim currentrow As DataRow

		' On Error Resume Next carries on past any failing step, so err_handler is never reached
		' from here.
		On Error Resume Next
		If currentgrid Is Nothing Then Exit Sub

		Select Case currentgrid.Name
			Case "xgact"
				myaction = New admactionobj
				' The new action gets a fresh number, joins the collection, and becomes the
				' current entry at once.
				myaction.actionno = adm_get_new_action_no(dbg)
				dbg.actions.admactions.Add(myaction)
				actionid = myaction.actionno


				currentrow = xgact.DataRows.AddNew()
				With currentrow
					.Cells(5).Value = CInt(myaction.actionno)
					.Cells(7).Value = False
					.Tag = myaction
					.EndEdit()
				End With

				' A new entry has no details yet, so the detail grids are emptied rather than left
				' showing the previous entry.
				clear_grids()

			Case "xgquery"
				' The next query id is the largest numeric first-cell value plus one: rows "3" and
				' "7" give "8", and an empty grid gives "1". Val reads non-numeric ids as 0.
				For Each currentrow In xgquery.DataRows
					j = Val(currentrow.Cells(0).Value)
					If j > intmax Then intmax = j
				Next

				currentrow = xgquery.DataRows.AddNew()
				With currentrow
					.Cells(0).Value = (intmax + 1).ToString
					.Cells(1).Value = False
					.Cells(2).Value = ""
					.EndEdit()
				End With
			Case "xgddl"
				For Each currentrow In xgddl.DataRows
					j = Val(currentrow.Cells(0).Value)
					If j > intmax Then intmax = j
				Next

				currentrow = xgddl.DataRows.AddNew()
				With currentrow
					.Cells(0).Value = (intmax + 1).ToString
					.Cells(1).Value = ""
					.EndEdit()
				End With

			' No row is added here, so currentrow stays Nothing and the selection does not move.
			Case "xgsquery"
				' Nao implementado

			Case Else
				currentrow = currentgrid.DataRows.AddNew
				currentrow.EndEdit()
		End Select

		' Selecionar linha
		If Not currentrow Is Nothing Then
			' The new row is selected and scrolled into view, so the next edit or delete acts on
			' it.
			currentgrid.CurrentRow = currentrow
			currentrow.BringIntoView()
		End If
		Exit Sub

err_handler:
		err_msg_simple("comadd", Err.Description, "")
	End Sub

	''' <summary>
	''' Clears only the detail grids; the action list and the query, DDL and system query grids keep
	''' their rows.
	''' </summary>
	Private Sub clear_grids()
		Try
			xginfo.DataRows.Clear()
			xgcols.DataRows.Clear()
			xgsql.DataRows.Clear()
			xgqueries.DataRows.Clear()
			xgsect.DataRows.Clear()
			xgsub.DataRows.Clear()
			xgrel.DataRows.Clear()
			xgparm.DataRows.Clear()
			xgmon.DataRows.Clear()
		Catch e As Exception
			err_msg_simple("admconfig > clear_grids: ", e.Message, "")
		End Try

	End Sub

	Private Sub xgsquery_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsquery.CurrentRowChanged
		Try
			Dim currentrow As DataRow
			currentrow = xgsquery.CurrentRow
			If Not currentrow Is Nothing Then
				txtsquery.Text = currentrow.Cells(1).Value
			End If
		Catch e1 As Exception
			err_msg_simple("admconfig > xgsquery_CurrentRowChanged: ", e1.Message, "")
		End Try
	End Sub

	Private Sub xgddl_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgddl.CurrentRowChanged
		Try
			Dim currentrow As DataRow
			currentrow = xgddl.CurrentRow
			If Not currentrow Is Nothing Then
				' Each "[" starts a new display line: "[a]x[b]y" is shown as "[a]x" and "[b]y" on
				' separate lines. Setting the text raises TextChanged, which writes the text back
				' without the breaks.
				txtddl.Text = Replace(currentrow.Cells(1).Value, "[", Chr(13) & Chr(10) & "[")
			End If
		Catch e1 As Exception
			err_msg_simple("admconfig > xgddl_CurrentRowChanged: ", e1.Message, "")
		End Try
	End Sub

	Private Sub xgddl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgddl.GotFocus
		set_current_grid(xgddl, "DDL")
	End Sub

	Private Sub xgmon_drt_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgmon_drt.EditEnded
		Try
			If somethingchanged = False Then
				somethingchanged = True
				do_caption()
			End If
		Catch e1 As Exception
			err_msg_simple("admconfig > xgmon_drt_EditEnded: ", e1.Message, "")
		End Try
	End Sub

	Private Sub xginfo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xginfo.GotFocus
		set_current_grid(xginfo, "Info")
	End Sub

	Private Sub xgparm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgparm.GotFocus
		set_current_grid(xgparm, "Parms")
	End Sub

	Private Sub xgsquery_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsquery.GotFocus
		set_current_grid(xgsquery, "SysQueries")
	End Sub

	Private Sub xgmon_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgmon.GotFocus
		set_current_grid(xgmon, "Monitor")
	End Sub

	Private Sub xgcols_drt_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols_drt.EditEnded
		something_changed()
	End Sub

	Private Sub comup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comup.Click
		Try
			If currentgrid Is Nothing Then Exit Sub
			xg_moveupdown(currentgrid, True)
			something_changed()
		Catch e1 As Exception
			err_msg_simple("admconfig > comup_Click: ", e1.Message, "")
		End Try
	End Sub

	Private Sub xgqueries_drt_EndingEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles xgqueries_drt.EndingEdit
		something_changed()
	End Sub

	Private Sub xgqueries_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgqueries.CurrentColumnChanged
		Try
			If xgqueries.CurrentColumn Is Nothing Then Exit Sub
			' Column index 5 is the ShowIf column, so a hint is shown for it.
			If xgqueries.CurrentColumn.Index = 5 Then
				showif_message()
			End If
		Catch e1 As Exception
			err_msg_simple("admconfig > xgqueries_CurrentColumnChanged: ", e1.Message, "")
		End Try

	End Sub

	Private Sub xgcols_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols.CurrentColumnChanged
		If xgcols.CurrentColumn Is Nothing Then Exit Sub
		' Column 13 shows the modes hint; any other column clears the status bar, which also
		' removes the entry id shown by display_action_details.
		If xgcols.CurrentColumn.Index = 13 Then
			showmodes()
		Else
			statmsg.Items(0).Text = ""
		End If
	End Sub

	Private Sub xgsub_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsub.CurrentColumnChanged
		If xgsub.CurrentColumn Is Nothing Then Exit Sub
		If xgsub.CurrentColumn.Index = 2 Then
			showmodes()
		End If
		' Both checks run; at most one can match a given column.
		If xgsub.CurrentColumn.Index = 5 Then
			showif_message()
		End If
	End Sub

	Private Sub xgcols_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcols.GotFocus
		set_current_grid(xgcols, "Parms")

	End Sub

	''' <summary>
	''' Any addition or removal of relation rows counts as a change, not only cell edits.
	''' </summary>
	Private Sub xgrel_DataRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgrel.DataRowsChanged
		something_changed()
	End Sub

	Private Sub xgrel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgrel.GotFocus
		set_current_grid(xgrel, "Rels")

	End Sub

	Private Sub xgsect_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsect.GotFocus
		set_current_grid(xgsect, "Sections")

	End Sub

	Private Sub xgsql_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsql.GotFocus
		set_current_grid(xgsql, "SQL")

	End Sub

	Private Sub xgsub_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsub.GotFocus
		set_current_grid(xgsub, "SubObjects")

	End Sub

	Private Sub comdown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comdown.Click
		If currentgrid Is Nothing Then Exit Sub
		xg_moveupdown(currentgrid, False)
		something_changed()
	End Sub

	''' <summary>
	''' The caption is redrawn only when the flag goes from False to True; later changes do nothing
	''' until the flag is reset.
	''' </summary>
	Private Sub something_changed()
		If somethingchanged = False Then
			somethingchanged = True
			do_caption()
		End If
	End Sub

	Private Sub xgsql_drt_EditEnded(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsql_drt.EditEnded
		something_changed()
	End Sub

	Private Sub xgsub_drt_EndingEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles xgsub_drt.EndingEdit
		' These handlers set the flag without calling do_caption, so the caption updates at the
		' next redraw from elsewhere.
		somethingchanged = True
	End Sub

	Private Sub xgsect_drt_EndingEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles xgsect_drt.EndingEdit
		somethingchanged = True
	End Sub

	Private Sub xgrel_drt_EndingEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles xgrel_drt.EndingEdit
		somethingchanged = True
	End Sub
End Class
