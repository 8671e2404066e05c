' Backs the export options dialog: loading fills the pick lists, reads the per-format recent-file
' lists from settings and derives a default file and sheet name from the table name in Tname. The
' run button checks the inputs, records the chosen file in the recent list for the selected
' format, saves that list and closes. The other handlers edit HTML font styles, load or save
' option files, set the null marker and build a fast-export SQL script. All of them read and write
' the shared export_options record. flag1 is False after a full load and set True by the run
' button.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Friend Class dbaoutput
	Inherits System.Windows.Forms.Form
	
	
	
	Private Sub comrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrun.Click
        ' Any runtime error here is skipped and the next statement runs, so a failing step does
        ' not stop the later steps or Close.
        On Error Resume Next
		
		Dim s As String
		' check_info returns a message when something is wrong and an empty string when the inputs
		' pass.
		s = check_info
		If s <> "" Then
			MsgBox(s)
			Exit Sub
		End If
		
		' flag1 becomes True before check_file runs, so it stays True even when that check fails
		' and the form is not closed.
		flag1 = True
        Const create As Boolean = True
		s = check_file(create)
		' A non-empty result stops the run without a message from this handler.
		If s <> "" Then Exit Sub
		
		If export_options.delim = "X" Then
            If chkxlnative.Checked Then
                ' Calls the format combo's handler directly, with no sender, so the chosen
                ' spreadsheet format is applied before the file name is read.
                cmbxl_SelectedIndexChanged(Nothing, Nothing)
            End If
            export_options.filename_excel = file_fname(export_options.filename)
            Dim ex As String = file_ext(export_options.filename_excel)
            ' The extension is saved only when it changes; load reads this setting only while
            ' LastExcelFileType is still empty.
            If LastExcelFileType <> ex Then
                LastExcelFileType = ex
                Save_Setting("Settings", "ExcelFileType", LastExcelFileType)
            End If
		End If
		
		If export_options.delim = "I" Then
            set_list_value(txttname.Text, saveinsert_fname)
		End If
        export_options.fastmode = False
        export_options.batchonly = False
		
		outseq = 0
		
		' Each export type has its own recent-file list. "I" is inserts, "H" HTML, "X"
		' spreadsheet, "M" XML and an empty delimiter is fixed width; any other delimiter counts
		' as CSV. The updated list is joined and written back to settings.
		Select Case export_options.delim
			Case "I"
				set_list_value(export_options.filename, export_insert)
				Save_Setting("Settings", "ExportInsertFiles", collection_tostring(export_insert))
			Case "H"
				set_list_value(export_options.filename, export_html)
				Save_Setting("Settings", "ExportHTMLFiles", collection_tostring(export_html))
			Case "X"
				set_list_value(export_options.filename, export_excel)
				Save_Setting("Settings", "ExportExcelFiles", collection_tostring(export_excel))
			Case "M"
				set_list_value(export_options.filename, export_xml)
				Save_Setting("Settings", "ExportXMLFiles", collection_tostring(export_xml))
			Case ""
				set_list_value(export_options.filename, export_fixed)
				Save_Setting("Settings", "ExportFixedFiles", collection_tostring(export_fixed))
			Case Else
				set_list_value(export_options.filename, export_csv)
				Save_Setting("Settings", "ExportCSVFiles", collection_tostring(export_csv))
		End Select
		
		Close()
	End Sub
	
	
	Private Sub comsyntf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsyntf.Click
		
        ' On any error, such as an invalid font name or size, control goes to merror and the
        ' handler ends silently.
        On Error GoTo merror
		
		
		Dim fstyle As System.Drawing.FontStyle
        
		fstyle = System.Drawing.FontStyle.Regular
		If output_html_style_options(html_style_item).fontbold Then fstyle = System.Drawing.FontStyle.Bold
		' Bold and Italic are separate flag values, so adding them gives the combined bold-italic
		' style.
		If output_html_style_options(html_style_item).fontitalic Then fstyle = fstyle + System.Drawing.FontStyle.Italic
		
		dlgFont.Font = New System.Drawing.Font(output_html_style_options(html_style_item).fontname, output_html_style_options(html_style_item).fontsize, fstyle)
		
		If dlgFont.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		
		' syntax for given item is font name, size, bold, italic
		txthfont.Text = dlgFont.Font.Name
		txthsize.Text = CStr(dlgFont.Font.Size)
		' options back into html_style_options
		output_html_style_options(html_style_item).fontname = dlgFont.Font.Name
		output_html_style_options(html_style_item).fontsize = dlgFont.Font.Size
		' CheckState 1 is Checked and 0 is Unchecked.
		chkhbold.CheckState = CInt(IIf(dlgFont.Font.Bold, 1, 0))
		chkhital.CheckState = CInt(IIf(dlgFont.Font.Italic, 1, 0))
		output_html_style_options(html_style_item).fontbold = dlgFont.Font.Bold
		output_html_style_options(html_style_item).fontitalic = dlgFont.Font.Italic
		
		' even rows use the font of the odd rows
		If html_style_item = 2 Then
			output_html_style_options(3).fontname = dlgFont.Font.Name
			output_html_style_options(3).fontsize = dlgFont.Font.Size
			output_html_style_options(3).fontbold = dlgFont.Font.Bold
			output_html_style_options(3).fontitalic = dlgFont.Font.Italic
		End If
		
		
		show_html_example()
		Exit Sub
		
merror: 
	End Sub
	
    Private Sub dbaoutput_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ex As String
        Dim details As aqtdbinterface.aqtcolinfo
        Dim tabname As String, fn As String

        Dim proc_name As String = "dbaoutput_load"
        Dim dberror As String = ""
        On Error GoTo merror

        initialise_form(Me)
        lsthstyle.Items.Clear()
        lsthstyle.Items.Add("Background")
        lsthstyle.Items.Add("Heading")
        lsthstyle.Items.Add("Odd rows")
        lsthstyle.Items.Add("Even rows")

        cmbxmlf.Items.Clear()
        cmbxmlf.Items.Add("FlatXMLDataset")
        cmbxmlf.Items.Add("XMLDataset")

        cmbhalign.Items.Clear()
        cmbhalign.Items.Add("Left")
        cmbhalign.Items.Add("Right")
        cmbhalign.Items.Add("Center")
        set_backcolor(Me, db)
        'ss is the tabstrip
        ss.BackColor = Me.BackColor

        If LastExcelFileType = "" Then
            ' Falls back to "xls" when no spreadsheet type has been stored yet.
            LastExcelFileType = GetSetting("Zalvitra", "Settings", "ExcelFileType", "xls")
        End If

        ' Each recent-file list is stored as one string split on "+".
        export_csv = splitup_line_coll(Get_Setting("Settings", "ExportCSVFiles", ""), "+", True)
        export_excel = splitup_line_coll(Get_Setting("Settings", "ExportExcelFiles", ""), "+", True)
        export_insert = splitup_line_coll(Get_Setting("Settings", "ExportInsertFiles", ""), "+", True)
        export_html = splitup_line_coll(Get_Setting("Settings", "ExportHTMLFiles", ""), "+", True)
        export_xml = splitup_line_coll(Get_Setting("Settings", "ExportXMLFiles", ""), "+", True)
        export_fixed = splitup_line_coll(Get_Setting("Settings", "ExportFixedFiles", ""), "+", True)
        Me.Text = "Export Options" & " - " & queryname
        build_tv()

        ss.SelectedTab = ss.TabPages.Item(0)

        output_html_options.title = queryname

        fn = ""
        If querycols Is Nothing Then
            If dbug Then mod_trace(proc_name, "querycols is nothing")
        Else

            ' Builds a signature of the result columns by ending each name with a null character.
            ' A missing entry or name is written as "Nothing".
            For Each details In querycols


                tabname = "Nothing"
                If Not details Is Nothing Then
                    If Not details.colname Is Nothing Then
                        tabname = details.colname
                    End If
                End If
                fn = fn & tabname & vbNullChar


            Next

        End If
        ' Settings tied to particular columns (headers, insert column names) are cleared when the
        ' SQL or the column list differs from what the options were saved for. The insert table
        ' name is reset to the current table.
        If sql <> export_options.query_sql Or fn <> export_options.querycols Then
            export_options.colheaders = ""
            export_options.insert_colname = ""
            export_options.insert_tabname = Tname
        End If
        export_options.query_sql = sql
        export_options.querycols = fn

        ' The default name comes from the part of Tname after the dot, in lower case, with
        ' column-name formatting removed.
        fn = LCase(text_after(Tname, "."))
        ex = file_ext(export_options.filename)

        fn = Trim(unformat_col_name(db, fn))

        ' A name starting with "(" is a subselect rather than a table, so a fixed name is used.
        If Tname.StartsWith("(") Then fn = "subselect"

        If export_options.batchonly = False Then
            export_options.sheetname = fn


            ' For non-spreadsheet types the table name becomes the file name, with spaces changed
            ' to underscores, and the previous extension is kept. For xls/xlsx the earlier
            ' spreadsheet file name is reused with the last spreadsheet type, because the table
            ' name only sets the sheet.
            If ex <> "xls" And ex <> "xlsx" Then ' if you have selected excel then the sheetname sets the tab
                fn = Replace(fn, " ", "_")
                ' dberror is used here only as a temporary for the new path.
                dberror = file_dir(export_options.filename) & fn & "." & ex
                export_options.filename = dberror
            Else
                export_options.filename = file_dir(export_options.filename) & file_name(export_options.filename_excel) & "." & LastExcelFileType
            End If
        End If
        default_filename = fn
        export_options.lob_prefix = fn
        cmbinsertdelim.Items.Clear()
        cmbinsertdelim.Items.Add(";")
        cmbinsertdelim.Items.Add("go")
        cmbinsertdelim.Items.Add("/")

        cmbinsertdelim.Text = export_options.insert_stmt_delim

        export_options.worksheet_password = ""
        export_options.open_with_worksheet_password = False

        'In case the comboboxes go out of step
        If cmbxl.Items.Count < 3 Then
            cmbxl.Items.Clear()
            cmbxl.Items.Add("2013 (xlsx)")
            cmbxl.Items.Add("2010 (xlsx)")
            cmbxl.Items.Add("2007 (xlsx)")
            cmbxl.Items.Add("1997 to 2003 (xls)")
            If chkxlnative.Checked Then
                cmbxl.SelectedItem = "2007 (xlsx)"
            Else
                If cmbxl.SelectedItem Is Nothing Then
                    ' The flag is True only during this selection, so any code that runs on the
                    ' selection change can tell it is a load-time default.
                    setExcelTypeOnLoad = True
                    cmbxl.SelectedItem = "2007 (xlsx)"
                    setExcelTypeOnLoad = False
                End If

            End If
        End If
        chkxlnative.Checked = export_options.xl_native_export
        If chkxlnative.Checked Then
            cmbxl.Enabled = True
        Else
            cmbxl.Enabled = False
        End If

        set_options()


        flag1 = False
        Exit Sub
' Any error during load is reported with the procedure name. The rest of the setup is skipped and
' flag1 is left unchanged.
merror: 
        dberror = Err.Description
		err_msg_simple(proc_name, dberror, "")
		
	End Sub
	
	Public Sub set_tv_selected(ByRef tvkey As String)
        Dim i As Short
		
        ' Only the direct children of the first root node are searched. If several match, the last
        ' one stays selected, and with no match the selection is unchanged.
        For i = 0 To CShort(tvopt.Nodes(0).Nodes.Count - 1)
            If tvopt.Nodes(0).Nodes.Item(i).Name = tvkey Then
                tvopt.SelectedNode = tvopt.Nodes(0).Nodes(i)
            End If
        Next i
		
	End Sub
	
	Private Sub lsthstyle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lsthstyle.SelectedIndexChanged
		With lsthstyle
			load_style_info(.SelectedIndex)
		End With
	End Sub
	
	Public Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub
	
	Public Sub menfast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfast.Click
		
		Dim s As String
		Dim strdel As String
		
		Dim sdel As String = ""
		
        ' Button 1 selects tab, button 2 uses the typed delimiter, and any other choice gives
        ' comma. An empty typed delimiter also becomes comma.
        If optdelim(1).Checked = True Then
            sdel = vbTab
        ElseIf optdelim(2).Checked Then
            sdel = txtdelim.Text
        End If
		
		If sdel = "" Then sdel = ","
		
		If chkdelim.Checked Then
			strdel = txtstring.Text
		Else
			strdel = ""
		End If
		
		
		' The script is a header naming the output file and fast-mode export settings, followed by
		' the SELECT from fast_export. It is only shown to the user, not run.
		s = "--Copy this script to the Run SQL window, and run it" & vbCrLf & "--aqt export,file=" & cmbfile.Text & ",type=fixed,filemode=replace,maxrows=0,fastmode=y,uniwrite=" & IIf(chktunicode.Checked, "y", "n") & vbCrLf & fast_export(Tname, sdel, strdel)
		
		msg_box(s, Me, "Fast Export script")
	End Sub
	
	Public Function fast_export(ByRef Tname As String, ByRef coldel As String, Optional ByRef stringdel As String = "") As String
		
		Dim s As String
        
        Dim SQ As String
		
		Dim newl As String
		
        Dim t As String
		
        Dim cnamen As String
		Dim dtypen As String
		Dim tabname As String
		Dim coldelq As String
		Dim tr As String
        Dim dberror As String
		
		
        On Error GoTo L1
		
		fast_export = ""
		
		t = ""
		
		newl = ""
		If coldel = "" Then coldel = ","
		
		' Trimming applies only to the database kinds in this test and only when the right-trim
		' option is on for this connection.
		Dim rtrim_col As Boolean = ((db.aqt_type = "O" Or db.aqt_type = "A" Or db.db2type Or db.sqltype) And opt.right_trim.Item(db))
		Dim use_char As Boolean = db.db2type
		
		' The string concatenation operator depends on the database type: "&" for type "A", "+"
		' when sqltype is set, and "||" otherwise.
		Dim concat As String = " || "
		If db.aqt_type = "A" Then concat = " & "
		If db.sqltype Then concat = " + "
		
		Call split_tabname(db, Tname, s, t)
        ' get_colinfo returns an index into tabinfo, whose column list drives the loop below.
        Dim ti As Short = get_colinfo(db, "", s, t, "", "", "", Nothing, Nothing, False, False, False, "", Nothing, False, "T", True, "")


        ' With a string delimiter, each value is wrapped in it, so the text between two values
        ' becomes delimiter, separator, delimiter.
        If stringdel = "" Then
            t = ""
            coldelq = coldel
        Else
            t = "'" & stringdel & "'"
            coldelq = "'" & stringdel & coldel & "'"
        End If
        ' For output character select - 
        ' have to use case statement
        ' for numbers have to use convert statement
        SQ = "select "
        Dim ctr As Short = 0
        For Each col As column_type In tabinfo(ti).cols
            ctr = ctr + 1

            Dim datatype As Short = col_type_rev(db.db_group, col.type, False)

            If ctr < tabinfo(ti).cols.Count Then
                dtypen = coldelq
            Else
                dtypen = t
            End If


            If ctr > 1 Then SQ = SQ & concat
            tr = col_type2(datatype)
            cnamen = format_col_name(db, col.name)
            tabname = cnamen ' default simply select the column
            ' Non-character columns are cast to text where the database needs it, so they can be
            ' concatenated with the literals.
            If tr <> "C" Then
                'with sybase or sql server - simply convert everything to char
                If db.sqltype Then
                    tabname = "convert(char," & cnamen & ")"
                    If rtrim_col Then tabname = "rtrim(" & tabname & ")"

                End If
                'In db2 you must use the char function
                If use_char Then
                    tabname = "char(" & cnamen & ")"
                    If rtrim_col Then tabname = "rtrim(" & tabname & ")"
                End If


            End If

            Select Case tr
                Case "C" 'character column - trim it if necessary
                    If rtrim_col Then tabname = "rtrim(" & cnamen & ")"
                Case "S"
                    If db.aqt_type = "O" Then
                        tabname = "to_char(" & cnamen & ",'yyyy-mm-dd hh24:mi:ss')"
                    End If
                    ' Style 20 gives the date and time as yyyy-mm-dd hh:mm:ss.
                    If db.sqltype Then tabname = "rtrim(convert(char," & cnamen & ",20))" '20 is yyyy-mm-dd hh:mm:ss
            End Select

            ' For nullable columns a null becomes an empty string, so a null does not make the
            ' whole concatenated row null.
            If col.nulls = "Y" Then
                Select Case db.aqt_type
                    Case Is = "3", "4"
                        tabname = "case when " & cnamen & " is null then '' else " & tabname & " end"
                    Case Is = "I"
                        tabname = "nvl(" & tabname & ",'')"
                    Case Is = "E", "M", "D"
                        tabname = "coalesce(" & tabname & ",'')"
                End Select
            End If


            ' newl holds literal text waiting to be emitted before the next column. Numeric ("N")
            ' columns are not wrapped in the string delimiter. Example with coldel "," and
            ' stringdel a double quote, columns a (character) then b (numeric): column a emits the
            ' quote-literal then a and leaves quote-comma pending; column b emits that literal
            ' then b. The result is select '"' || a || '",' || b, giving rows like "x",5.
            Select Case tr
                Case "N"
                    If newl <> "" Then newl = "'" & newl & "'" & concat
                    SQ = SQ & newl & tabname
                    newl = ""
                Case "S"
                    If db.aqt_type = "A" Then
                        ' For type "A", "S" columns are wrapped in # rather than in the string
                        ' delimiter.
                        newl = newl & "#" 'access deals with dates differently (must enclose in # #)
                        If newl <> "" Then newl = "'" & newl & "'" & concat
                        SQ = SQ & newl & tabname
                        newl = "#"
                    Else
                        newl = newl & stringdel
                        If newl <> "" Then newl = "'" & newl & "'" & concat
                        SQ = SQ & newl & tabname
                        newl = stringdel
                    End If
                Case Else
                    newl = newl & stringdel
                    If newl <> "" Then newl = "'" & newl & "'" & concat
                    SQ = SQ & newl & tabname
                    newl = stringdel
            End Select
            If ctr < tabinfo(ti).cols.Count Then
                newl = newl & coldel
            End If
        Next col


        ' Any trailing literal, such as the closing string delimiter, is appended after the last
        ' column.
        If newl <> "" Then
            SQ = SQ & concat & "'" & newl & "'"
        End If

        SQ = SQ & " from " & tabinfo(ti).tname_quoted
		
		
        fast_export = SQ


        Exit Function
' On error the message is reported and the function returns the empty string set at the start.
L1:
        Dim proc_name As String = "fast_export"
        dberror = Err.Description
		err_msg_simple(proc_name, dberror, "")
		
	End Function
	
	Public Sub meng_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles meng.Click
		
		' A default insert table name is filled in so the saved settings text always names one.
		If export_options.insert_tabname = "" Then
			export_options.insert_tabname = Tname
		End If
		
		msg_box(export_save_settings(db), Me, "Export Options")
	End Sub
	
	Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
		Call show_help(51)
	End Sub
	
	Public Sub menopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopen.Click
		Dim s As String
        Dim t As String
        Dim dberror As String = ""


        On Error GoTo L1

        ' Errors before a file is chosen go to L1 and end the handler silently.
        s = get_open_file_name(export_filename)
		If s = "" Then Exit Sub
		
		On Error GoTo open_file_error
		
		export_filename = s
		' Read errors come back through dberror rather than as exceptions.
		t = get_file_text(s, dberror)
		If dberror <> "" Then
			MsgBox(dberror)
			Exit Sub
		End If
		
		dberror = export_set_options(t)
		
		If dberror <> "" Then
			MsgBox(dberror)
			Exit Sub
		End If
		
		set_options()
		Exit Sub
' A format error shows a note, then falls through to L1 and ends without applying any options.
open_file_error: 
		MsgBox("Note: file in invalid format. Will not be loaded.")
L1:
	End Sub
	
	Public Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click
		
		Dim s As String
        Try
		
			s = get_save_file_name(export_filename)
			If s <> "" Then
				save_to_file(s, export_save_settings(db))
			End If
		
		Catch ex As Exception
			' Any failure while choosing or writing the file is reported rather than thrown.
			err_msg_simple("dbaoutput > mensave: ", ex.Message, "")
		End Try
	End Sub
	
	Private Sub opt_nul_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_nul.CheckedChanged
		
		' Each button in the group raises this event, so only the newly checked one is handled and
		' the unchecked one is ignored.
		If eventSender.Checked Then
            Dim idx As Short = opt_nul.GetIndex(eventSender)
            Dim ex As String = ""
            ' Button 0 writes nulls as "(null)", button 1 as an empty string and button 2 as
            ' "NULL".
            Select Case idx
                Case 0
                    ex = "(null)"
                Case 1
                    ex = ""
                Case 2
                    ex = "NULL"
            End Select
			opt_nul(idx).Checked = True
			' changedsomething is set only when the null text actually changes.
			If ex = export_options.outnull Then Exit Sub
			export_options.outnull = ex
			changedsomething = True
		End If
	End Sub
End Class
