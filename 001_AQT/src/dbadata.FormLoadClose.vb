' Saves the result grid to a tab-separated Unicode file, sets up the form's toolbar and menus on
' load, guards and cleans up on close, and applies rows waiting to be inserted. grid_write writes
' a header block of query details, column widths, and titles with column types, then one line per
' data row. If the target is a DL file, it writes a local copy and then saves that copy to the
' repository. dbadata_Load calls show_toolbar, which rebuilds the dropdown items and routes their
' clicks to MenuItemClicked by item name. FormClosing asks IsOKToClose, which may call
' menapply_Click for rows tagged "*", and FormClosed then clears links and grids. The flags abort,
' fetching_data, more_rows and has_pending_changes are shared with the rest of the class, and
' show_toolbar sets abortbutton, which grid_write enables and disables.
Partial Friend Class dbadata
	Inherits System.Windows.Forms.Form
	
	Public Sub grid_write(ByRef db As AQTDatabase, ByRef tabname As String, ByRef xg As Xceed.Grid.GridControl, ByRef f As String, ByRef layout_filename As String)
		
		
		Dim coltypes As String
		Dim locfile As Boolean
		Dim locfilename As String
		Dim fp As System.IO.StreamWriter
		Dim r As Integer
		Dim c As Short
		Dim tb, tc As String
		Dim p As String = ""
		On Error GoTo err_Renamed
		
		If dbug Then mod_trace("grid_write", f, "", "", "", "", "", "", "")
		
		' By default the file is written straight to f; for a DL path, writing goes to the local
		' file from DLGetLocalFile and the upload happens after the file is closed.
		locfilename = f
		locfile = False
		If IsDLFile(f) Then
			locfile = True
			locfilename = DLGetLocalFile(f)
		End If
		
		' Answering No returns before the file is opened; otherwise the writer is opened with
		' append False, so any existing content is replaced.
		If fileexists(locfilename, True) Then
			If MsgBox("Overwrite contents of " & locfilename & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
		End If
		
		fp = My.Computer.FileSystem.OpenTextFileWriter(locfilename, False, System.Text.Encoding.Unicode)
		
		' The first header line holds these tab-separated fields: row count, column count, tab1,
		' database name, rtime, sbutt text, groupquery as 1/0, ReadOnly as 1/0, tab1_quoted,
		' elapsed time, SQL passed through clean_text with 1000, and layout_filename. With 2 rows
		' and 3 columns, it starts "2<tab>3<tab>".
		p = xg.DataRows.Count & vbTab & xg.Columns.Count & vbTab & qinfo_Renamed.tab1 & vbTab & dbadata_dbname & vbTab & dbadata_rtime & vbTab & sbutt.Text & vbTab & IIf(qinfo_Renamed.groupquery, 1, 0) & vbTab & IIf(qinfo_Renamed.ReadOnly_Renamed, 1, 0) & vbTab & qinfo_Renamed.tab1_quoted & vbTab & dbadata_elap & vbTab & clean_text(qinfo_Renamed.sql, 1000) & vbTab & layout_filename
		
		' The abort flag is cleared here so that only a click during this save can stop the row
		' loop below.
		If Not abortbutton Is Nothing Then abortbutton.Enabled = True
		abort = False
		
		tb = ""
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The second line holds each column width followed by a tab, so it ends with a trailing
		' tab.
		For c = 0 To xg.Columns.Count - 1
			tb = tb & CStr(xg.Columns(c).Width) & vbTab
		Next 
		p = p & vbCrLf & tb
		
		tb = "" 'heading column titles
		coltypes = "<coltypes>"
		' The third line holds the titles, then an extra tab, then "<coltypes>" followed by each
		' column's grid_get_coltype text, joined with no separator.
		For c = 0 To xg.Columns.Count - 1
			tb = tb & xg.Columns(c).Title & vbTab
			coltypes = coltypes & grid_get_coltype(xg.Columns(c))
		Next 
		tb = tb & vbTab & coltypes
		p = p & vbCrLf & tb
		
		r = Len(p) + 1
		
		' All three header lines go out in one WriteLine, with 1000 spaces added after the titles
		' line.
		p = p & Space(1000)
		fp.WriteLine(p)
		
		
		For r = 0 To xg.DataRows.Count - 1
			p = "" ' one row
			For c = 0 To xg.Columns.Count - 1 ' each column
				' A cell with no value is written as "(null)". Tabs, CR and LF are replaced by
				' marker text so that each row stays on one line and cells split cleanly on tabs.
				' Each cell is cut to 10000 characters.
				If xg.DataRows(r).Cells(c).Value Is Nothing Then
					tb = "(null)"
				Else
					tb = xg.DataRows(r).Cells(c).Value.ToString
				End If
				tb = Replace(tb, vbTab, "<aqttab>")
				tb = Replace(tb, vbCr, "<aqtcr>")
				tb = Replace(tb, vbLf, "<aqtlf>")
				tb = Strings.Left(tb, 10000) & vbTab
				p = p & tb
			Next c
			p = p
			fp.WriteLine(p)
			' At rows 0, 100, 200 and so on, the status text is updated and DoEvents runs. This
			' lets a click on Abort be processed and set abort during the loop.
			If r Mod 100 = 0 Then
				ToolStripStatusLabel1.Text = "Saving results - " & r & " rows processed so far. Click on Abort to cancel."
				System.Windows.Forms.Application.DoEvents()
			End If
			' After an abort, the rows written so far stay in the closed file, and the repository
			' upload is skipped.
			If abort Then
				fp.Close()
				p = "Save results aborted"
				GoTo Skip
			End If
		Next r
		
		fp.Close()
		
		p = "Query Results written to " & f
		
		' The upload runs only after the close above. tc receives any error text, and a non-empty
		' value replaces the success message.
		If locfile Then
			tc = ""
			DLSaveFileToRepository(locfilename, "default", opt.DLProfileName.value, f, "", "", "", tc, Nothing, Nothing)
			If tc <> "" Then
				p = "Unable to save file to repository " & tc
			End If
		End If
		
Skip: 
		' Every path ends here: the message is shown, the abort button is disabled and the cursor
		' is restored.
		MsgBox(p)
		ToolStripStatusLabel1.Text = p
		If Not abortbutton Is Nothing Then abortbutton.Enabled = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
		
err_Renamed: 
		' An error closes the writer through file_close and then goes to the shared exit, so the
		' user sees the error number and description.
		p = "Error while writing to file " & locfilename & vbCrLf & Str(Err.Number) & Err.Description
		file_close(fp)
		GoTo Skip
		
	End Sub
	
	
	
	
	Private Sub dbadata_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
		' The window position is saved each time the form loses activation, as well as in
		' FormClosed.
		window_savepos_simple(Me, 2, 4, False, 0, 0)
	End Sub
	
	
	
	Private Sub dbadata_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim str As String
		
		On Error GoTo err_Renamed
		
		initialise_form(Me)
		
		Panel1.BackColor = System.Drawing.Color.FromArgb(CType(244, Byte), CType(244, Byte), CType(244, Byte))
		
		
		init_ts(ts)
		
		' toolbar_id and default_toollist must be set before show_toolbar, which passes them to
		' get_toolbar_info. Empty entries between commas and suffixes such as ":d:0" are
		' interpreted by that helper and setup_toolbar_ts.
		default_toollist = "security,,print,export:d:0,copy,find,findnext:d:0,unfind:d:0,edit,link,,rownum,groupbar,varwidth,colsplit:d:0,,totals,,collapse,collapseA:d:0,expand,expandA:d:0,subtotals,,formgrid:r,layout,,rowdisp,rowupd,rowdel,rowdup,rownew,,refresh,search,sqla,query,chart,pivot,more:r,closequery,pause,abort,,help"
		
		toolbar_id = "data9"
		
		show_toolbar()
		
		statinfo.Items(1).Visible = False
		lblmsg.Visible = True
		
		window_setpos_simple(Me, 2, 4, windowname, False, False, 0, 0, 0, 0, False)
		
		formload = "n"
		upd_mode = False
		reapply_colwidths_on_refresh = True
		
		build_sendto()
		
		set_menu_image(menretrieve, "grd")
		set_menu_image(mensave, "save")
		set_menu_image(menexport, "export")
		set_menu_image(mensql, "sqla")
		set_menu_image(mengui, "query")
		set_menu_image(menlock, "security")
		set_menu_image(menprint, "print")
		set_menu_image(menunhiderows, "unfind")
		set_menu_image(mencopy, "copy")
		set_menu_image(menfindtext, "find")
		set_menu_image(menrefindtext, "findnext")
		set_menu_image(menemode, "edit")
		set_menu_image(menpaste, "paste")
		set_menu_image(menepk, "key")
		set_menu_image(menrownumbers, "rownum")
		set_menu_image(mengby, "groupbar")
		set_menu_image(menrh, "varwidth")
		set_menu_image(menexp0, "collapse")
		set_menu_image(menexp1, "expand")
		set_menu_image(menexp2, "collapseA")
		set_menu_image(menexp3, "expandA")
		
		set_menu_image(menref0, "refresh")
		
		set_menu_image(mengetmore, "next")
		set_menu_image(menqclose, "cancel")
		
		set_menu_image(_menshowrow_0, "rowdisp") ' menshowrow(0)
		set_menu_image(_menshowrow_1, "rowupd") ' menshowrow(1)
		set_menu_image(_menshowrow_2, "rowdel") ' menshowrow(2)
		set_menu_image(_menshowrow_3, "rowdup") ' menshowrow(3)
		set_menu_image(_menshowrow_4, "rownew") ' menshowrow(4)
		
		set_menu_image(menrelshow, "rowdisp")
		set_menu_image(ToolStripMenuItem2, "rowupd")
		set_menu_image(ToolStripMenuItem3, "rowdel")
		set_menu_image(ToolStripMenuItem4, "rowdup")
		set_menu_image(menrelnew, "rownew")
		set_menu_image(conXgRelCell, "copy")
		set_menu_image(ToolStripMenuItem8, "copy")
		
		set_menu_image(menquery, "search")
		
		
		set_menu_image(_menrowu_0, "rowdisp") ' menrowu(0)
		set_menu_image(_menrowu_1, "rowupd") ' menrowu(1)
		set_menu_image(_menrowu_2, "rowdel") ' menrowu(2)
		set_menu_image(_menrowu_3, "rowdup") ' menrowu(3)
		set_menu_image(_menrowu_4, "rownew") ' menrowu(4)
		
		set_menu_image(menc3, "copy")
		set_menu_image(mencop2, "copy")
		set_menu_image(menecopy, "copy")
		set_menu_image(menfilt, "search")
		set_menu_image(mencellsum, "sum")
		set_menu_image(menhelp, "help")
		set_menu_image(menpaste2, "paste")
		set_menu_image(mencalc, "subtotals")
		set_menu_image(mendataformat, "formgrid")
		set_menu_image(menlaya, "layout")
		set_menu_image(menpiv, "pivot")
		set_menu_image(menfixedsplit, "colsplit")
		set_menu_image(mencellhigh, "cellhigh")
		
		
		' Saved shortcut keys for this window are applied to the MDI parent's main menu and to
		' this form's menu. The cast requires MdiParent to be a dbamdi.
		str = Get_Setting("Menu", windowname, "", False, False)
		If str <> "" Then
			ApplyMenuShortCutKeys(CType(MdiParent, dbamdi).MainMenu1.Items, str, False)
			ApplyMenuShortCutKeys(MainMenu1.Items, str, True)
		End If
		
		gridsel.StartSel()
		
		' The row-selector MouseDown handler is attached once here, on the row template.
		AddHandler xgData.DataRowTemplate.RowSelector.MouseDown, AddressOf Xgdata_RowSelector_MouseDown
		Exit Sub
		
err_Renamed: 
		err_msg_simple("data_load", Err.Description, "")
	End Sub
	
	
	Private Sub set_run_buttons()
		butt_setenabled(ts, "run", False)
		butt_setenabled(ts, "stop", False)
		butt_setenabled(ts, "abort", False)
	End Sub
	
	
	
	Private Sub show_toolbar()
		
		Dim p As System.Windows.Forms.ToolStripMenuItem
		
		toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)
		
		' Only "more" followed by a comma is rewritten, so the last entry in the list would stay
		' unchanged.
		toollist = Replace(toollist, "more,", "more:a,") ' merge with pause
		
		setup_toolbar_ts(ts, toolbar_id, toollist, showcaption)
		
		butt_setenabled(ts, "findnext", datasearch_style = 0)
		butt_setenabled(ts, "pause", False)
		' These references are Nothing when the list has no such item, which is why grid_write
		' tests abortbutton before using it.
		abortbutton = ts.Items("abort")
		pausebutton = ts.Items("pause")
		butt_setvis(ts, "layout", False)
		
		' The dropdown is cleared before items are added, so running show_toolbar again does not
		' duplicate the items or their Click handlers.
		If Not ts.Items("formgrid") Is Nothing Then
			With CType(ts.Items("formgrid"), System.Windows.Forms.ToolStripSplitButton)
				.DropDownItems.Clear()
				
				add_toolbar_dropdownitem(CType(ts.Items("formgrid"), System.Windows.Forms.ToolStripSplitButton), "Save Layout", "save", "save", False, "", True)
				add_toolbar_dropdownitem(CType(ts.Items("formgrid"), System.Windows.Forms.ToolStripSplitButton), "Load Layout", "open", "open", False, "", True)
				add_toolbar_dropdownitem(CType(ts.Items("formgrid"), System.Windows.Forms.ToolStripSplitButton), "Highlight Cells", "cellhigh", "cellhigh", False, "", True)
				
				For Each p In .DropDownItems
					AddHandler p.Click, AddressOf MenuItemClicked
				Next 
			End With
		End If
		
		If Not ts.Items("more") Is Nothing Then
			With CType(ts.Items("more"), System.Windows.Forms.ToolStripDropDownItem)
				.DropDownItems.Clear()
				
				' Both items are routed to MenuItemClicked, which calls GetMoreRows with True for
				' moreA and False for moreR.
				add_toolbar_dropdownitem(CType(ts.Items("more"), System.Windows.Forms.ToolStripDropDownItem), "Get More Rows (adding rows to grid)", "moreA", "moreA", False, "", True)
				add_toolbar_dropdownitem(CType(ts.Items("more"), System.Windows.Forms.ToolStripDropDownItem), "Get More Rows (starting with an empty grid)", "moreR", "moreR", False, "", True)
				
				
				Dim p0 As System.Windows.Forms.ToolStripMenuItem
				For Each p0 In .DropDownItems
					AddHandler p0.Click, AddressOf MenuItemClicked
				Next 
			End With
		End If
		
		' The refresh ends with set_run_buttons, which disables run, stop and abort.
		set_buttons()
		set_checked()
		show_expand_buttons()
		set_run_buttons()
		
	End Sub
	
	Private Sub MenuItemClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim menu As System.Windows.Forms.ToolStripMenuItem
        Dim nam As String
		
		
		Try
			menu = CType(sender, System.Windows.Forms.ToolStripMenuItem)
			
			nam = menu.Name()
			
            ' The names match the keys given to add_toolbar_dropdownitem in show_toolbar. Any
            ' other name does nothing.
            Select Case nam
                Case "save"
                    Layout_Load_Save(True)
                Case "open"
                    Layout_Load_Save(False)
                Case "cellhigh"
                    mencellhigh_Click(Nothing, Nothing)
                Case "moreA"
                    GetMoreRows(True)
                Case "moreR"
                    GetMoreRows(False)
                    
            End Select
			
			
		Catch ex As Exception
			err_msg_simple("MenuItemClicked", ex, "")
		End Try
		
	End Sub
	
	Private Sub dbadata_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		Try
			' On Windows shutdown, no prompt is shown and the close is never cancelled: a running
			' fetch is flagged to abort, and an open query is closed.
			If UnloadMode = System.Windows.Forms.CloseReason.WindowsShutDown Then
				
				' this path detected on Windows exit
				
				If dbug Then mod_trace("dbadata detected machine shut down", Str(fetching_data), Str(more_rows), "", "", "", "", "", "")
				If fetching_data Then abort = True
				If more_rows Then close_query()
				Exit Sub
			End If
			
			' Any other close reason is cancelled unless IsOKToClose returns True.
			eventArgs.Cancel = Not IsOKToClose()
			
		Catch ex As Exception
			err_msg_simple("dabdata > FromClosing: ", ex.Message, "")
		End Try
		
	End Sub
	
	
	Public Function IsOKToClose() As Boolean
		
		Try
			
			If has_pending_changes Then
				' The style values OkCancel (1) Or AbortRetryIgnore (2) give 3, which is
				' YesNoCancel, so the answer is Yes, No or Cancel. Yes applies the rows and keeps
				' the window open. Cancel keeps it open. No goes on to the checks below.
				Select Case MsgBox("You have new rows pending. Do you want to save these changes?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question)
					Case MsgBoxResult.Yes
						menapply_Click(menapply, New System.EventArgs())
						Return False ' dont close yet as more likely to close aqt altogether
					Case MsgBoxResult.Cancel
						Return False ' dont close program
                End Select
			End If
            
            ' While the row-detail window is open, closing is refused, and that window is brought
            ' forward and restored if it was minimized.
            If dbarow_window_open Then
                IsOKToClose = False
                MsgBox("Cannot close the window as the row-detail window is still open")
                
                If Not dbarow_window Is Nothing Then
                    dbarow_window.Activate()
                    dbarow_window.BringToFront()
                    If dbarow_window.WindowState = FormWindowState.Minimized Then
                        dbarow_window.WindowState = FormWindowState.Normal
                    End If
                End If
                Return False
            End If
            
			If fetching_data Then
				MsgBox("Cannot close the window while still fetching data")
                Return False
			End If
            
			' An open query with more rows is closed only once every check has passed.
			If more_rows Then close_query()
			
            Return True
			
		Catch ex As Exception
			' After an exception the function value is still its default False, so the close is
			' cancelled.
			err_msg_simple("IsOKToClose", ex, "")
		End Try
		
	End Function
	
	Private Sub dbadata_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		
		On Error Resume Next
		' Resizing is skipped unless this form is the active MDI child, and errors are ignored.
		If Not (dbamdi.ActiveMdiChild Is Me) Then Exit Sub
		
		doresize()
		
	End Sub
	
	Private Sub dbadata_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
			
		Try
            If showing_filter_window Then
                frmquery.Close()
            End If
            
            m_filterRow = Nothing
            
            ' Clearing these back-references stops the SQL and GUI forms from keeping a link to
            ' this closed form.
            If Not dbadata_dbasql Is Nothing Then dbadata_dbasql.dbasql_dbadata = Nothing
            If Not dbadata_dbagui Is Nothing Then dbadata_dbagui.dbadata_form = Nothing
            
            CloseForm = True
            
            ' Any cell edit still in progress is ended before the grid rows are cleared.
            If Not xgData.CurrentCell Is Nothing Then
                If xgData.CurrentCell.IsBeingEdited Then xgData.CurrentCell.LeaveEdit(False)
            End If
            
            xgData.GroupTemplates.Clear()
            xgData.DataRows.Clear()
            
            xgRel.DataRows.Clear()
            
            window_savepos_simple(Me, 2, 4, False, 0, 0)
            cleanup_lobfiles()
            dbamdi.do_unload(Me)
			
		Catch ex As Exception
			err_msg_simple("dbadata > FormClosed: ", ex.Message, "")
		End Try
		
	End Sub
	
	Private Sub menapply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menapply.Click
		Dim r As Int16
		Dim drow As Xceed.Grid.DataRow
		Dim str As String
        Dim thesql As String = ""
		
		
		On Error GoTo err_Renamed
		thesql = ""
		
        ' InsertPasteRows stays True for the whole loop and is reset only when every tagged row
        ' succeeds.
        InsertPasteRows = True
		
		For	Each drow In xgData.DataRows
			' Only rows tagged "*" are inserted. A non-zero result from apply_changes exits at
			' once, so that row and any later ones keep their tag, and has_pending_changes stays
			' True.
			If get_obj_value(drow.Tag) = "*" Then
				str = Me.gen_changes_xg(drow, "insert", thesql)
				r = apply_changes(str, "insert", opt.edit_prompt_insert.value, False, thesql, False)
				If r Then Exit Sub
				' After a successful insert, the tag and the highlight are cleared, so the row is
				' not sent again.
				drow.Tag = ""
				drow.ResetBackColor()
			End If
		Next 
		
        has_pending_changes = False
        set_buttons()
        ' The grid style and key columns are reapplied once, after all pending rows are inserted.
        GridApplyStyle(xgData, "", "AQT1")
        
        set_pk_cols_xg()
        
        InsertPasteRows = False
		
		Exit Sub
		
err_Renamed: 
		err_msg_simple("menapply_Click", Err.Description, "")
    End Sub
    
	Private Sub menapply2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menapply2.Click
		' Uses the same insert path as menapply.
		menapply_Click(menapply, New System.EventArgs())
	End Sub
	
	
	Private Sub menc3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menc3.Click
		' Copies the grid selection through do_copy_new_xg, with the status label used for
		' messages.
		do_copy_new_xg(xgData, ToolStripStatusLabel1, dbamdi, (False), gridsel, False, False, False, False)
	End Sub
	
	Private Sub mencalc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencalc.Click
		
		
		' Totals need at least one group; otherwise only a message is shown.
		If xgData.Groups.Count = 0 Then
			MsgBox("This Private Function  can only be used when the data has been grouped", MsgBoxStyle.Information)
			Exit Sub
		End If
		
		' The totals dialog gets this form through f and opens modally.
		With dbadatatot
			.f = Me
			.ShowDialog()
		End With
		
	End Sub
	
	Private Sub mencellsum_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencellsum.Click
		' Passes the grid and its selection helper to ColSumCells.
		ColSumCells(xgData, gridsel)
	End Sub
	
End Class
