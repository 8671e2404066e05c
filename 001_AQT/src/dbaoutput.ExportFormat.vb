' Drives the export-options form. Choosing an output format in nodeclick shows the matching option
' panels and sets the delimiter code kept in export_options.delim. It also reloads the file list
' and rebuilds the output file name. nodeclick sets export_options.filename first and then calls
' set_filemode_enabled and set_filetype, so the extension change acts on the rebuilt name.
' check_info validates the name and delimiter, and load_style_info copies one stored HTML style
' into the style controls and refreshes the preview.
Option Strict Off
Option Explicit On
Imports System.IO
Imports VB = Microsoft.VisualBasic
Partial Friend Class dbaoutput
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Returns "" when the input is acceptable, otherwise the first problem found. The delimiter is
	''' checked only while panel 0 is visible, and on that failure focus moves to the delimiter box.
	''' </summary>
	Function check_info() As String 'frmoutput
		
		
		Dim ret As String
		
		On Error Resume Next
		
		ret = ""
		
		If Len(export_options.filename) = 0 Then
			ret = "Enter a file name"
		Else
			If frmopt(0).Visible Then
				If export_options.delim = "" Then
					ret = "Enter a Delimiter"
					txtdelim.Focus()
				End If
				
			End If
		End If
		
		check_info = ret
		
	End Function
	
	
	''' <summary>
	''' Records itemno in html_style_item, then fills the controls from that style entry; the bold
	''' and italic flags become check states 1 or 0.
	''' </summary>
	Sub load_style_info(ByRef itemno As Short) 'frmoutput
		
		
		html_style_item = itemno
		
		With output_html_style_options(itemno)
			txthfont.Text = .fontname
			txthsize.Text = CStr(.fontsize)
			
			chkhbold.CheckState = IIf(.fontbold, 1, 0)
			chkhital.CheckState = IIf(.fontitalic, 1, 0)
			txthcolor(0).Text = format_html_color(.forecolor)
			txthcolor(1).Text = format_html_color(.backcolor)
			
			cmbhalign.Text = .alignment
		End With 'output_html_style_options(itemno)
		show_html_example()
		
	End Sub
	
	Sub nodeclick(ByRef nodekey As String) 'frmoutput
		
		
		'UPGRADE_NOTE: tmptype was upgraded to tmptype_Renamed.
		Dim tmptype_Renamed As String
		Dim newflag, rep_start As Boolean
		Dim i As Short
		Dim tmpdelim As String
		Dim sFext, tmp As String
		
		On Error GoTo nodeclick_Error
		
		' Key "opt" leaves the form untouched.
		If nodekey = "opt" Then Exit Sub
		
		doing_nodeclick = True
		
		rep_start = False
		tmptype_Renamed = ""
		' Shows the panel whose Tag matches the key and hides the rest. Panel 5 is enabled or
		' disabled instead of shown or hidden, and panel 6 is placed at frmgen's top instead of 5
		' units below it.
		For i = 0 To frmopt.Count() - 1
			If frmopt(i).Tag = nodekey Then
				If i = 5 Then
					frmopt(i).Enabled = True
				Else
					frmopt(i).Visible = True
					frmopt(i).Top = frmgen.Top + frmgen.Height + 5
					frmopt(i).Left = frmgen.Left
				End If
				If i = 6 Then
					frmopt(i).Top = frmgen.Top
					frmopt(i).Left = frmgen.Left
				End If
			Else
				If i = 5 Then
					frmopt(i).Enabled = False
				Else
					frmopt(i).Visible = False
				End If
			End If
		Next i
		
		
		Select Case nodekey
			
			Case "del"
				tmptype_Renamed = "csv"
				rep_start = True
				
			Case "html"
				tmptype_Renamed = "html"
				
			Case "fixed"
				tmptype_Renamed = "txt"
				rep_start = True
				
			Case "excel"
				' Excel keeps xls or xlsx when the current name already ends that way; otherwise
				' LastExcelFileType supplies the extension.
				sFext = file_ext(export_options.filename)
				If sFext = "xls" Or sFext = "xlsx" Then
					tmptype_Renamed = sFext
				Else
					tmptype_Renamed = LastExcelFileType
				End If
				
				
			Case "insert"
				tmptype_Renamed = "sql"
				rep_start = True
				
			Case "xml"
				tmptype_Renamed = "xml"
				
		End Select
		
		newflag = False
		
		' The delimiter is rewritten only when setting_up is false.
		If Not setting_up Then
			tmpdelim = export_options.delim
			Select Case nodekey
				Case "del"
					' H, X, I, M and space are the codes the other formats store in delim. When
					' one is present, a real delimiter comes from the radio buttons, with "@" if
					' the custom box is blank. For example, leaving html (delim "H") with the tab
					' option checked gives vbTab.
					If InStr("HXIM ", export_options.delim) > 0 Then
						If optdelim(0).Checked Then
							tmpdelim = ","
						ElseIf optdelim(1).Checked Then 
							tmpdelim = vbTab
						Else
							tmpdelim = txtdelim.Text
							If tmpdelim.Trim = "" Then
								tmpdelim = "@"
								txtdelim.Text = "@"
							End If
						End If
					End If
					' Syncs the radio buttons with the resulting delimiter.
					Select Case tmpdelim
						Case ","
							optdelim(0).Checked = True
						Case vbTab
							optdelim(1).Checked = True
						Case Else
							optdelim(2).Checked = True
							txtdelim.Text = tmpdelim
					End Select
					
				Case "html"
					tmpdelim = "H"
					opt_nul(1).Checked = True
					chkfilemode.CheckState = System.Windows.Forms.CheckState.Unchecked
					newflag = True
					
				Case "fixed"
					tmpdelim = " "
					
				Case "excel"
					tmpdelim = "X"
					opt_nul(1).Checked = True
					newflag = True
					
				Case "insert"
					tmpdelim = "I"
					opt_nul(2).Checked = True
					newflag = True
					
				Case "xml"
					tmpdelim = "M"
					opt_nul(2).Checked = True
					newflag = True
					
			End Select
			export_options.delim = tmpdelim
		End If
		
		' newflag shows the LOB panel; of the keys handled here, only fixed width leaves it off.
		Select Case nodekey
			Case "html"
				newflag = True
				load_cmbfile(ModExport.export_html)
			Case "excel"
				newflag = True
				load_cmbfile(ModExport.export_excel)
			Case "insert"
				newflag = True
				load_cmbfile(ModExport.export_insert)
			Case "xml"
				newflag = True
				load_cmbfile(ModExport.export_xml)
			Case "del"
				newflag = True
				load_cmbfile(ModExport.export_csv)
			Case "fixed"
				load_cmbfile(ModExport.export_fixed)
		End Select
		
		chktunicode.Enabled = (nodekey = "del")
		' SQL insert and XML output disable frmtext, the header box and comhcol.
		frmtext.Enabled = tmptype_Renamed <> "sql" And tmptype_Renamed <> "xml"
		chkheader.Enabled = tmptype_Renamed <> "sql" And tmptype_Renamed <> "xml"
		comhcol.Enabled = tmptype_Renamed <> "sql" And tmptype_Renamed <> "xml"
		
		' A third tab page is kept only for HTML: it is added when there are fewer than 3 pages
		' and removed when there are more than 2.
		If tmptype_Renamed = "html" Then
			If ss.TabPages.Count() < 3 Then
				ss.TabPages.Add(_ss_TabPage2)
			End If
		ElseIf ss.TabPages.Count() > 2 Then 
			ss.TabPages.Remove(_ss_TabPage2)
		End If
		frmlobs.Visible = newflag
		
		If newflag Then
			If tmptype_Renamed = "xml" Then
				chklobs.Text = "Write BLOBs to files"
			Else
				chklobs.Text = "Write LOBs to files"
			End If
		End If
		
		set_filemode_enabled(tmptype_Renamed)
		' Keeps the old directory and replaces the base name with filename_excel for Excel or
		' default_filename otherwise; set_filetype then sets the extension.
		tmp = file_dir(export_options.filename)
		If tmptype_Renamed = "xls" Or tmptype_Renamed = "xlsx" Then
			export_options.filename = tmp & export_options.filename_excel
		Else
			export_options.filename = tmp & default_filename
		End If
		
		cmbfile.Text = export_options.filename
		set_filetype(tmptype_Renamed)
		
		doing_nodeclick = False
		Exit Sub
nodeclick_Error: 
		err_msg_simple("nodeclick", Err.Description, "")
		
	End Sub
	
	Sub set_blob_enabled(ByRef Checked As Boolean) 'frmoutput
		
		
		Dim tmp As Boolean
		
		tmp = Checked
		Label19.Enabled = tmp
		Label20.Enabled = tmp
		txtblob.Enabled = tmp
		txtlobdir.Enabled = tmp
		Label21.Enabled = tmp
		txtlobprefix.Enabled = tmp
		chklobqual.Enabled = tmp
		
		' Blank fields get "jpg" and "files" as defaults when the LOB options are switched on.
		If tmp Then
			If txtblob.Text = "" Then
				txtblob.Text = "jpg"
			End If
			
			If txtlobdir.Text = "" Then
				txtlobdir.Text = "files"
			End If
		End If
		
	End Sub
	
	Sub set_filemode_enabled(ByRef fType As String) 'frmoutput
		
		
		Dim tmp2 As String
		Dim tmp1 As Boolean
		
		
		' For Excel, the append and replace options apply to a worksheet and are enabled only when
		' a sheet name is set; other types always enable them.
		If fType = "xls" Or fType = "xlsx" Then
			tmp2 = "worksheet"
			tmp1 = export_options.sheetname <> ""
		Else
			tmp2 = "file"
			tmp1 = True
		End If
		
		chkfilemode.Text = "Append data to " & tmp2
		chkreplace.Text = "Replace " & tmp2 & " if exists"
		chkfilemode.Enabled = tmp1
		chkreplace.Enabled = tmp1
		chknew.Text = "Always create a new " & tmp2
		
	End Sub
	
	Sub set_filetype(ByRef fType As String) 'was frmoutput
		
		
		Dim p As Short
		
		' Replaces everything after the last dot in the file name. For example, "out\data.csv" with "xml" becomes
		' "out\data.xml", and "data" becomes "data.xml".
		p = InStrRev(cmbfile.Text, ".")
		' A dot counts as the extension only if it comes after the last backslash, so a dot in a
		' folder name is not treated as an extension.
		If p > InStrRev(cmbfile.Text, "\") Then
			cmbfile.Text = VB.Left(cmbfile.Text, p) & fType
		Else
			cmbfile.Text = cmbfile.Text & "." & fType
		End If
		changedsomething = True
		
	End Sub
End Class
