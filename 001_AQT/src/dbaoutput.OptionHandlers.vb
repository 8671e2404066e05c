' Loads the shared export_options and output_html_options records into the export dialog's
' controls, and writes each control back into those records as the user edits it. set_options
' fills every control. While it runs, setting_up is True so that handlers which test it skip their
' side effects, and changedsomething is cleared once loading ends. The HTML style handlers edit
' the output_html_style_options entry chosen by html_style_item and then call show_html_example to
' redraw the preview. The button handlers open file, colour and column-list dialogs and store what
' was chosen in the same records.
Option Strict Off
Option Explicit On
Partial Friend Class dbaoutput
	Inherits System.Windows.Forms.Form
	Public Sub set_options()
		' Any error jumps to err_, which reports it through err_msg_simple. The controls after the
		' failing line are left as they were, and the resets at the end of the method are skipped.
		On Error GoTo err_
		
		' Setting CheckState below fires the CheckStateChanged handlers, which copy the same
		' values back into export_options and set changedsomething. That is why changedsomething
		' is cleared again once loading is done.
		setting_up = True
		' IIf gives 1 or 0, and with Option Strict Off these convert to CheckState.Checked and
		' CheckState.Unchecked.
		chkheader.CheckState = IIf(export_options.inc_colheaders, 1, 0)
		chkdelim.CheckState = IIf(export_options.stringdelim, 1, 0)
		txtstring.Text = export_options.stringdelimval
		txtsheet.Text = export_options.sheetname
		chkfastmode.CheckState = IIf(export_options.xl_fastmode, 1, 0)
		
		chkfilemode.CheckState = IIf(export_options.append, 1, 0)
		chkreplace.CheckState = IIf(export_options.overwrite, 1, 0)
		chknew.Checked = export_options.newfile
		cmbfile.Text = export_options.filename
		
		txtctl.Text = export_options.ctlfile_name
		chkcontrol.CheckState = IIf(export_options.gen_ctl_file, 1, 0)
		txtctl.Enabled = export_options.gen_ctl_file
		
		' "(null)" selects opt_nul(0), an empty string selects opt_nul(1) and "NULL" selects
		' opt_nul(2). Any other value leaves all three buttons untouched.
		Select Case export_options.outnull
			Case "(null)"
				opt_nul(0).Checked = True
			Case ""
				opt_nul(1).Checked = True
			Case "NULL"
				opt_nul(2).Checked = True
		End Select
		chkfdelim.CheckState = IIf(export_options.include_blank, 1, 0)
		' Unless regtype is "R" or "X", the saved maxrows is overwritten with 50 and the limit box
		' is locked.
		If regtype <> "R" And regtype <> "X" Then
			export_options.maxrows = 50
			txtlimit.Enabled = False
		End If
		txtlimit.Text = CStr(export_options.maxrows)
		chkrem(0).CheckState = IIf(export_options.remdel, 1, 0)
		chkrem(1).CheckState = IIf(export_options.remlf, 1, 0)
		txtbefore.Text = export_options.start_text
		txtafter.Text = export_options.end_text
		' A start column or start row of zero or less is shown as a blank box rather than "0".
		If export_options.startcol > 0 Then
			txtstartcol.Text = CStr(export_options.startcol)
		Else
			txtstartcol.Text = ""
		End If
		If export_options.startrow > 0 Then
			txtstartrow.Text = CStr(export_options.startrow)
		Else
			txtstartrow.Text = ""
		End If
		chkxstart.CheckState = IIf(export_options.startfrom, 1, 0)
		
		chkdate.CheckState = IIf(export_options.user_defined_dates, 1, 0)
		
		' selectopt names the format node and defaults to "del". A comma or tab picks a preset
		' delimiter button. A space, "H", "I", "X" or "M" picks another format. Any other string
		' counts as a custom delimiter: for example "|" checks optdelim(2), puts "|" in txtdelim
		' and keeps the node at "del".
		Dim selectopt As String
		selectopt = "del"
		Select Case export_options.delim
			Case ","
				optdelim(0).Checked = True
			Case vbTab
				optdelim(1).Checked = True
			Case " "
				selectopt = "fixed"
			Case "H"
				selectopt = "html"
			Case "I"
				selectopt = "insert"
				' The insert format forces the NULL choice, overriding whatever outnull selected
				' above.
				opt_nul(2).Checked = True
			Case "X"
				selectopt = "excel"
			Case "M"
				selectopt = "xml"
			Case Else
				optdelim(2).Checked = True
				txtdelim.Enabled = True
				txtdelim.Text = export_options.delim
		End Select
		nodeclick((selectopt))
		set_tv_selected(selectopt)
		Dim str As String
		str = export_options.insert_tabname
		' The list is rebuilt on each call. The current table name goes first so that it is
		' present even if it was never saved, followed by the non-empty entries of the 1-based
		' saveinsert_fname collection.
		txttname.Items.Clear()
		txttname.Items.Add((str))
		Dim X As Integer
		For X = 1 To saveinsert_fname.Count
			If saveinsert_fname.Item(X) <> "" Then
				txttname.Items.Add(saveinsert_fname.Item(X))
			End If
		Next 
		txttname.Text = str
		txtmaxlen.Text = CStr(export_options.insert_maxlen)
		' chktdate is shown only when the connection's aqt_type is "O". With no connection, its
		' visibility is left as it was.
		If Not db Is Nothing Then
			chktdate.Visible = db.aqt_type = "O"
		End If
		' The box is checked only when both the saved option and the global opt.do_unicode are on,
		' and it cannot be changed while the global is off.
		chktunicode.CheckState = IIf(export_options.write_as_unicode And opt.do_unicode.value, 1, 0)
		chktunicode.Enabled = opt.do_unicode.value
		txthborder.Text = output_html_options.cellborder
		txthpadding.Text = output_html_options.cellpadding
		txthspacing.Text = output_html_options.cellspacing
		txttitle.Text = output_html_options.title
		' styletype indexes optstyle, so a value outside 0 to 2 (for example 5) is reset to 0
		' before it is used as an index.
		If output_html_options.styletype < 0 Or output_html_options.styletype > 2 Then
			output_html_options.styletype = 0
		End If
		optstyle(output_html_options.styletype).Checked = True
		txthstyle.Text = output_html_options.stylefile
		If lsthstyle.Items.Count > 0 Then
			lsthstyle.SelectedIndex = 0
		End If
		
		' The box is only ever checked here, never cleared, so when insert_inc_cols is False it
		' keeps its current state.
		If export_options.insert_inc_cols Then
			chkcol.CheckState = System.Windows.Forms.CheckState.Checked
		End If
		cmbxmlf.Text = export_options.xml_format
		chkxgendtd.CheckState = IIf(export_options.xml_gen_dtd, 1, 0)
		txtxdtd.Text = export_options.xml_dtd_filename
		
		txtblob.Text = export_options.lob_filetype
		txtlobdir.Text = export_options.lob_subdir
		txtlobprefix.Text = export_options.lob_prefix
		chklobs.CheckState = IIf(export_options.show_blobs_as_files, 1, 0)
		set_blob_enabled(export_options.show_blobs_as_files)
		chklobqual.Checked = export_options.lob_use_qualified_filenames
		
		txtxlpwd.Text = export_options.worksheet_password
		chkxlpwdo.Checked = export_options.open_with_worksheet_password
		
		chkxlnative.Checked = export_options.xl_native_export
		cmbxl.Text = export_options.xl_native_filetype
		
		chkhex00.Checked = export_options.replace_x00
		
		chkprompt.Checked = export_options.prompt
		txtmacro.Text = export_options.run_macro
		
		chkspace.Checked = export_options.export_nulls_as_space
		' The Data Locator fields are loaded only when that interface is enabled. Clearing
		' cmbDLmode first stops repeated calls from piling up duplicate modes.
		If opt.DLEnableInterface.value Then
			txtDLprof.Text = export_options.DL_profile
			txtDLdesc.Text = export_options.DL_desc
			txtDLkey.Text = export_options.DL_keywords
			txtDLprop.Text = export_options.DL_properties
			With cmbDLmode
				.Items.Clear()
				.Items.Add("replace")
				.Items.Add("createversion")
				.Items.Add("createcopy")
				.Items.Add("autoinc")
				.Items.Add("default")
				.Items.Add("prompt")
				.Items.Add("skip")
				.Items.Add("cancel")
			End With
			cmbDLmode.Text = export_options.DL_mode
		End If
		
		' This runs after every assignment above, so handler calls triggered during loading do not
		' count as user edits.
		changedsomething = False
		setting_up = False
		Exit Sub
err_: 
		err_msg_simple(("set_options"), Err.Description, (""))
	End Sub
	''' <summary>
	''' Applies the colours, font and alignment of the selected style entry to the txthexample
	''' preview box.
	''' </summary>
	Public Sub show_html_example()
		Dim alig As Short
		
		' Colours are stored as OLE colour integers and converted to Color values for display.
		txthexample.ForeColor = System.Drawing.ColorTranslator.FromOle(output_html_style_options(html_style_item).forecolor)
		txthexample.BackColor = System.Drawing.ColorTranslator.FromOle(output_html_style_options(html_style_item).backcolor)
		
		With output_html_style_options(html_style_item)
			' The font is replaced only when a font name is set. Otherwise the preview keeps its
			' previous font, size and style.
			If .fontname <> "" Then
				Dim fnt As System.Drawing.FontStyle
				fnt = System.Drawing.FontStyle.Regular
				' Regular is 0, Bold 1 and Italic 2, so adding the flags combines them: bold plus
				' italic gives 3.
				If .fontbold Then
					fnt = System.Drawing.FontStyle.Bold
				End If
				If .fontitalic Then
					fnt = fnt + System.Drawing.FontStyle.Italic
				End If
				
				txthexample.Font = New System.Drawing.Font(.fontname, .fontsize, fnt)
			End If
			
			' An alignment other than these three strings leaves alig at 0, which is
			' HorizontalAlignment.Left.
			Select Case .alignment
				Case "Left"
					alig = System.Windows.Forms.HorizontalAlignment.Left
				Case "Right"
					alig = System.Windows.Forms.HorizontalAlignment.Right
				Case "Center"
					alig = System.Windows.Forms.HorizontalAlignment.Center
			End Select
		End With
		txthexample.TextAlign = alig
		
	End Sub
	Private Sub chkcol_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkcol.CheckStateChanged
		
		' Also enables the column-list button only while column names are to be included.
		export_options.insert_inc_cols = (chkcol.CheckState = CheckState.Checked)
		comcol.Enabled = export_options.insert_inc_cols
		
		If chkcol.CheckState = CheckState.Checked Then
			' On the first check with no saved list, a default list is built from querycols 1 to
			' numcols, formatted by format_col_name and joined by commas. Two columns give
			' "first,second", and an existing list is kept unchanged.
			If export_options.insert_colname = "" Then
				Dim X As Short
				Dim qci As aqtdbinterface.aqtcolinfo
				For X = 1 To numcols
					qci = querycols.Item(X)
					With export_options
						.insert_colname = .insert_colname & IIf(X = 1, "", ",") & format_col_name(db, qci.colname, False, False)
					End With
				Next 
				
			End If
		End If
	End Sub
	Private Sub chkcontrol_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkcontrol.CheckStateChanged
		
		txtctl.Enabled = (chkcontrol.CheckState = System.Windows.Forms.CheckState.Checked)
		export_options.gen_ctl_file = (chkcontrol.CheckState = System.Windows.Forms.CheckState.Checked)
		
	End Sub
	Private Sub chkdate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdate.CheckStateChanged
		export_options.user_defined_dates = (chkdate.CheckState = System.Windows.Forms.CheckState.Checked)
		changedsomething = True
	End Sub
	Private Sub chkdelim_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdelim.CheckStateChanged
		
		export_options.stringdelim = (chkdelim.CheckState = System.Windows.Forms.CheckState.Checked)
		txtstring.Enabled = export_options.stringdelim
		chkrem(0).Enabled = export_options.stringdelim
		' Outside set_options, a blank delimiter box is filled with a single double-quote
		' character whenever this box changes. During loading, a saved blank value is left alone.
		If Not setting_up And Len(Trim(txtstring.Text)) = 0 Then
			txtstring.Text = """"
		End If
		changedsomething = True
		
	End Sub
	Private Sub chkfastmode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkfastmode.CheckStateChanged
		export_options.xl_fastmode = (chkfastmode.CheckState = System.Windows.Forms.CheckState.Checked)
	End Sub
	Private Sub chkfdelim_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkfdelim.CheckStateChanged
		export_options.include_blank = (chkfdelim.CheckState = System.Windows.Forms.CheckState.Checked)
		changedsomething = True
	End Sub
	Private Sub chkfilemode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkfilemode.CheckStateChanged
		export_options.append = (chkfilemode.CheckState = System.Windows.Forms.CheckState.Checked)
		
		' Append, overwrite and new file exclude one another. Checking append unchecks the other
		' two boxes, which also fires their handlers.
		If export_options.append Then
			chkreplace.Checked = False
			chknew.Checked = False
		End If
		changedsomething = True
		
	End Sub
	Private Sub chkhbold_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkhbold.CheckStateChanged
		
		output_html_style_options(html_style_item).fontbold = (chkhbold.CheckState = System.Windows.Forms.CheckState.Checked)
		show_html_example()
		
	End Sub
	Private Sub chkheader_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkheader.CheckStateChanged
		
		export_options.inc_colheaders = (chkheader.CheckState = System.Windows.Forms.CheckState.Checked)
		comhcol.Enabled = export_options.inc_colheaders
		changedsomething = True
		
	End Sub
	Private Sub chkhital_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkhital.CheckStateChanged
		
		output_html_style_options(html_style_item).fontitalic = (chkhital.CheckState = System.Windows.Forms.CheckState.Checked)
		show_html_example()
		
	End Sub
	Private Sub chklobs_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chklobs.CheckStateChanged
		set_blob_enabled((chklobs.CheckState = System.Windows.Forms.CheckState.Checked))
		export_options.show_blobs_as_files = (chklobs.CheckState = System.Windows.Forms.CheckState.Checked)
		changedsomething = True
	End Sub
	Private Sub chkrem_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkrem.CheckStateChanged
		
		Dim Index As Short = chkrem.GetIndex(eventSender)
		' Ignored while loading. Otherwise both flags are re-read from both boxes, whichever one
		' changed.
		If setting_up Then
			Exit Sub
		End If
		export_options.remdel = (chkrem(0).CheckState = System.Windows.Forms.CheckState.Checked)
		export_options.remlf = (chkrem(1).CheckState = System.Windows.Forms.CheckState.Checked)
		
	End Sub
	Private Sub chkreplace_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkreplace.CheckStateChanged
		
		export_options.overwrite = (chkreplace.CheckState = System.Windows.Forms.CheckState.Checked)
		' Checking overwrite clears append and new file, mirroring chkfilemode. Unlike that
		' handler, it does not set changedsomething.
		If export_options.overwrite Then
			chkfilemode.Checked = False
			chknew.Checked = False
		End If
		
	End Sub
	Private Sub chktdate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chktdate.CheckStateChanged
		export_options.insert_todate = (chktdate.CheckState = System.Windows.Forms.CheckState.Checked)
	End Sub
	Private Sub chktunicode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		export_options.write_as_unicode = chktunicode.CheckState = System.Windows.Forms.CheckState.Checked
	End Sub
	Private Sub chkxgendtd_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkxgendtd.CheckStateChanged
		txtxdtd.Enabled = (chkxgendtd.CheckState = System.Windows.Forms.CheckState.Checked)
		export_options.xml_gen_dtd = (chkxgendtd.CheckState = System.Windows.Forms.CheckState.Checked)
	End Sub
	Private Sub chkxstart_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkxstart.CheckStateChanged
		
		export_options.startfrom = (chkxstart.CheckState = System.Windows.Forms.CheckState.Checked)
		txtstartrow.Enabled = export_options.startfrom
		txtstartcol.Enabled = export_options.startfrom
		
	End Sub
	Private Sub cmbhalign_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbhalign.TextChanged
		
		output_html_style_options(html_style_item).alignment = cmbhalign.Text
		show_html_example()
		
	End Sub
	''' <summary>
	''' Choosing from the list is routed through the TextChanged handler, so typing and selecting
	''' update the style the same way.
	''' </summary>
	Private Sub cmbhalign_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbhalign.SelectedIndexChanged
		cmbhalign_TextChanged(cmbhalign, New System.EventArgs())
	End Sub
	Private Sub cmbinsertdelim_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbinsertdelim.TextChanged
		export_options.insert_stmt_delim = cmbinsertdelim.Text
	End Sub
	Private Sub cmbinsertdelim_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbinsertdelim.SelectedIndexChanged
		' Routes list selections through the TextChanged handler so both paths set
		' insert_stmt_delim.
		cmbinsertdelim_TextChanged(cmbinsertdelim, New System.EventArgs())
	End Sub
	Private Sub cmbxmlf_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbxmlf.SelectedIndexChanged
		export_options.xml_format = cmbxmlf.Text
	End Sub
	Private Sub comclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comclose.Click
		flag1 = False
		export_options.batchonly = False
		Me.Close()
	End Sub
	Private Sub comcol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcol.Click
		
		Dim oneqci As aqtdbinterface.aqtcolinfo
		' The dialog works through the shared dbainsertc_colnames, which is seeded with the saved
		' list. Failing that, it gets all query column names unformatted and comma-joined, with
		' the trailing comma removed: "A,B," becomes "A,B".
		If export_options.insert_colname <> "" Then
			dbainsertc_colnames = export_options.insert_colname
		Else
			dbainsertc_colnames = ""
			For	Each oneqci In querycols
				dbainsertc_colnames = dbainsertc_colnames & oneqci.colname & ","
			Next oneqci
			If Len(dbainsertc_colnames) > 0 Then
				dbainsertc_colnames = dbainsertc_colnames.Remove(Len(dbainsertc_colnames) - 1, 1)
			End If
		End If
		dbainsertc.numcols = numcols
		dbainsertc.db = db
		dbainsertc.ShowDialog()
		' ShowDialog is modal, so the value is read after the dialog closes and is copied back
		' however it was closed.
		export_options.insert_colname = dbainsertc_colnames
	End Sub
	Private Sub comctl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comctl.Click
		On Error GoTo err_
		
		Dim filename As String 
		' An empty result means nothing was chosen, and txtctl keeps its text. Errors are
		' swallowed by the empty err_ block.
		filename = get_save_file_name(txtctl.Text, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "", "", True)
		If filename <> "" Then
			txtctl.Text = filename
		End If
		Exit Sub
err_: 
		
	End Sub
	Private Sub comdef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdef.Click
		' Resets the HTML options, sets the page title to the query name and reloads the style for
		' the selected list entry.
		export_set_defaults_html()
		output_html_options.title = queryname
		load_style_info(lsthstyle.SelectedIndex)
		
	End Sub
	Private Sub comfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comfile.Click
		
		On Error GoTo err_
		
		Dim filter As String
		
		' The filter follows the export format. For Excel, the current file's extension decides
		' which type is listed first: a name ending in xlsx puts "Excel 2007" first, and any other
		' name puts "xls" first.
		Select Case export_options.delim
			Case "H"
				filter = "All Files (*.*)|*.*|HTML Files (*.html)|*.html"
			Case "M"
				filter = "All Files (*.*)|*.*|XML Files (*.xml)|*.xml"
			Case "I"
				filter = "All Files (*.*)|*.*|SQL Files (*.sql)|*.sql"
				
			Case "X"
				Select Case file_ext(cmbfile.Text)
					Case "xlsx"
						filter = "Excel 2007 Files (*.xlsx)|*.xlsx|Excel Files (*.xls)|*.xls|XML Spreadsheet (*.xml)|*.xml"
					Case Else
						filter = "Excel Files (*.xls)|*.xls|Excel 2007 Files (*.xlsx)|*.xlsx|XML Spreadsheet (*.xml)|*.xml"
				End Select
				
			Case Else
				filter = "All Files (*.*)|*.*|Text Files (*.txt)|*.txt|csv Files (*.csv)|*.csv"
		End Select
		
		Dim filename As String 
		filename = get_save_file_name(cmbfile.Text, filter, 1, "", "", True)
		If filename = "" Then
			Exit Sub
		End If
		
		' When Data Locator export is mandatory, a path that IsDLFile rejects is refused and
		' cmbfile keeps its old value.
		If opt.DLExportMustUse.value And Not IsDLFile(filename) Then
			MsgBox("You must export to a Data Locator file")
			Exit Sub
		End If
		
		cmbfile.Text = filename
		
		' The stylesheet path is rebuilt from file_dir of the new export path and file_fname of
		' the current stylesheet path, and then shown in txthstyle.
		output_html_options.stylefile = file_dir(filename) & file_fname(output_html_options.stylefile)
		txthstyle.Text = output_html_options.stylefile
		Exit Sub
err_: 
	End Sub
	Private Sub comhcol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhcol.Click
		Dim X As Short
		' The default header list is built only when none is saved. It holds each column name
		' passed through enquote and joined by commas, and it is then edited in the same
		' dbainsertc dialog used for insert column names.
		If export_options.colheaders = "" Then
			Dim oneqci As aqtdbinterface.aqtcolinfo
			export_options.colheaders = ""
			For X = 1 To numcols
				oneqci = querycols.Item(X)
				With export_options
					.colheaders = .colheaders & IIf(X = 1, "", ",") & enquote(oneqci.colname, ",", "(", ")")
				End With
			Next 
		End If
		dbainsertc.numcols = numcols
		dbainsertc_colnames = export_options.colheaders
		dbainsertc.db = db
		dbainsertc.ShowDialog()
		export_options.colheaders = dbainsertc_colnames
	End Sub
	Private Sub comhcolor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhcolor.Click
		' Index 0 is the foreground button and any other index the background. The text box shows
		' the formatted colour, while the style stores the OLE integer.
		Dim Index As Short = comhcolor.GetIndex(eventSender)
		On Error GoTo err_
		
		dlgColor.FullOpen = True
		' Cancelling the colour dialog leaves both the text box and the style unchanged.
		If dlgColor.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
			Exit Sub
		End If
		txthcolor(Index).Text = format_html_color(System.Drawing.ColorTranslator.ToOle(dlgColor.Color))
		If Index = 0 Then
			output_html_style_options(html_style_item).forecolor = System.Drawing.ColorTranslator.ToOle(dlgColor.Color)
		Else
			output_html_style_options(html_style_item).backcolor = System.Drawing.ColorTranslator.ToOle(dlgColor.Color)
		End If
		show_html_example()
		
		Exit Sub
err_: 
	End Sub
	Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
		menhelp_Click(menhelp, New System.EventArgs())
	End Sub
	Private Sub comhstyle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhstyle.Click
		On Error GoTo err_
		
		Dim filename As String
		' When optstyle(1) is selected a save dialog is shown, and otherwise an open dialog.
		' Cancelling returns an empty name and changes nothing.
		If optstyle(1).Checked Then
			filename = get_save_file_name(txthstyle.Text, "Style Files (*.css)|*.css", 2, "", "", True)
		Else
			filename = get_open_file_name(txthstyle.Text, "Style Files (*.css)|*.css", 2, "", Nothing, "")
		End If 
		If filename = "" Then
			Exit Sub
		End If
		txthstyle.Text = filename
		output_html_options.stylefile = filename
		Exit Sub
err_: 
		
	End Sub
End Class
