' Gathers the option values held in opt and in the dialog's controls and writes them through
' Save_Setting under the Options, Inifiles, Audit, SQL, Fonts and Settings sections. The core
' options are packed into one positional string of flags and fixed-width numbers, so each value's
' offset depends on everything appended before it. The rows of the database configuration grid are
' written as numbered keys. The smaller groups are written only when a changed flag, or a
' comparison between a control and its opt value, shows a difference. Errors go to one handler
' that reports through err_msg_simple.
#Region "Imports"

Imports System
Imports System.IO
Imports System.Data
Imports System.Math
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Threading
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO 'For >= v2005
Imports Microsoft.VisualBasic.Compatibility

#End Region

Partial Friend Class dbaoptions
	Inherits System.Windows.Forms.Form

	Private Function save_options_v8() As Boolean
		Dim temp_maxcol, rowctr As Integer
		Dim x As Short
		Dim locsect, loctype, settings As String
		Dim temp_maxbytes As Short
		Dim rowa As Short
		Dim fsect, fonttype As String
		Dim rowx As Xceed.Grid.DataRow

        ' Runtime errors jump to cold_and_lost until the On Error Resume Next in the deletion
        ' branch replaces this handler for the rest of the procedure.
        On Error GoTo cold_and_lost

        Exit Function

        ' Maps the three large maxcol sizes to 9999, 9998 and 9997 so they fit the four-digit
        ' field, and maps 0 to 10000000. Other values pass through, so 100000 is written as "9998"
        ' and 500 as "0500".
        Select Case opt.maxcol.value
            Case 0
                temp_maxcol = 10000000
            Case 10000
                temp_maxcol = 9999
            Case 100000
                temp_maxcol = 9998
            Case 10000000
                temp_maxcol = 9997
            Case Else
                temp_maxcol = opt.maxcol.value
        End Select
        ' The byte limit is derived separately: 100000 gives 0, 10000 gives 9999 (set on the next
        ' If), and any other value is kept as is.
        If opt.maxcol.value = 100000 Then
            temp_maxbytes = 0
        Else
            temp_maxbytes = opt.maxcol.value
        End If

        If opt.maxcol.value = 10000 Then temp_maxbytes = 9999

        ' The leading "0" is the first character of the packed string, and every later slot's
        ' position counts from it.
        fsect = "0"
		settings = fsect & set_yn(opt.uncommitted_read.value, False) & set_yn(opt.use_odbc_functions.value, False) & set_yn(opt.useparms.value, False) & VB6.Format(temp_maxcol, "0000") & set_yn(opt.stoponerror.value, False)
        ' The timeout uses three digits, so 30 becomes "030". asyncmode gives "Y" only when it
        ' equals 1.
        settings = settings & VB6.Format(opt.timeout.value, "000") & IIf(opt.asyncmode.value = 1, "Y", "N") & VB6.Format(temp_maxbytes, "0000") & rowa & VB6.Format(opt.quotenames.value, "0") & set_yn(opt.runsql.value, False) & set_yn(opt.chartstamps.value, False) & set_yn(opt.newdatawindow.value, False)
        settings = settings & VB6.Format(opt.numjust.value, "0") & set_yn(opt.newsqlwindow.value, False) & set_yn(opt.newguiwindow.value, False) & set_yn(opt.showrownum.value, False)
        ' The statement delimiter takes two slots: the first is true for "/" and the second for
        ' "go". Any other delimiter leaves both false. The trailing "Y" is a fixed slot.
        settings = settings & set_yn(opt.semidelim.value = "/", False) & set_yn(opt.semidelim.value = "go", False) & set_yn(opt.close_when_all_windows_closed.value, False) & set_yn(opt.prompt_to_close.value, False) & set_yn(opt.showgby.value, False) & "Y"
        settings = settings & set_yn(opt.showrowvar.value, False)
        settings = settings & set_yn(opt.dialog.value, False)
        settings = settings & set_yn(opt.readonlymode.value, False) & set_yn(opt.prompt_query.value, False)
        ' The literal "N" values and set_yn(True) hold fixed positions, so the slots after them
        ' keep their offsets.
        settings = settings & "N" & set_yn(opt.enforce_safemode.value, False) & "N" & set_yn(opt.autocommit.value, False) & set_yn(True, False) & set_yn(opt.grid_sel.value, False)
        ' adm_hide_adm is stored inverted, so its slot is true when the option is off.
        settings = settings & set_yn((Not (opt.adm_hide_adm.value)), False) & set_yn(opt.mult_same_window.value, False) & set_yn(opt.mult_same_window2.value, False) & set_yn(opt.mult_blank.value, False) & set_yn(opt.allow_more_rows.value, False)
        ' safenum collapses to "0" for zero and "1" for any other value.
        settings = settings & set_yn(opt.cont_on_fetch_err.value, False) & IIf(opt.safenum.value = 0, "0", "1") & set_yn(opt.do_unicode.value, False)
        settings = settings & set_yn(opt.add_fetch_rows_for_db2.value, False)

        settings = settings & set_yn(opt.sqlclear.value, False)
        settings = settings & set_yn(opt.bind_as_char.value, False)
        settings = settings & set_yn(opt.use_getdata_all.value, False)
        ' A constant false slot that keeps the positions of the later flags.
        settings = settings & set_yn(False, False)
        settings = settings & set_yn(opt.unicode_oracle.value, False)
        settings = settings & set_yn(opt.unicode_sqlserver.value, False)
        settings = settings & set_yn(opt.rowcount.value, False)
        settings = settings & set_yn(opt.execdirect.value, False)
        settings = settings & "N" & set_yn(opt.unicode_sybase.value, False) & set_yn(opt.linkdatawindow.value, False) & set_yn(opt.unicode_sybaseASA.value, False) & set_yn(opt.replace_hex00.value, False)
        settings = settings & set_yn(opt.prompt_tran.value, False)
        settings = settings & set_yn(opt.grid_format.value, False)
        settings = settings & set_yn(opt.deferred_prepare.value, False)
        settings = settings & set_yn(opt.unicode_cols.value, False)
        settings = settings & set_yn(opt.disable_save_pwd.value, False)
        settings = settings & "N"
        settings = settings & set_yn(opt.right_trim.value, False)
        settings = settings & "N"
        settings = settings & set_yn(opt.showfav.value, False)
        settings = settings & set_yn(opt.autosave.value, False)
        settings = settings & set_yn(opt.showsaved.value, False)
        settings = settings & set_yn(opt.ebcdic.value, False)
        settings = settings & set_yn(opt.show_user_in_dbname.value, False)
        settings = settings & set_yn(opt.apply_layout_to_query.value, False)
        settings = settings & set_yn(opt.apply_layout_to_table.value, False)
        settings = settings & set_yn(opt.as400_show_headers.value, False)
        settings = settings & set_yn(opt.oracle_tochar_tstamp.value, False)
        settings = settings & set_yn(opt.more_rows_append.value, False)
        settings = settings & set_yn(opt.postgres_setlimit.value, False)
        settings = settings & set_yn(opt.remove_comments.value, False)
        settings = settings & set_yn(opt.disable_odbc_admin.value, False)
        settings = settings & set_yn(opt.use_server_name.value, False)
        settings = settings & set_yn(opt.oracle_replace_crlf.value, False)
        settings = settings & set_yn(opt.disable_sysmon.value, False)
        ' binary_display is appended as plain text with no padding, at the end of the string where
        ' its width cannot shift any other slot.
        settings = settings & CStr(opt.binary_display.value)


    ' The whole packed string is stored as the single value Options/List1.
    Save_Setting("Options", "List1", settings, False, False, False)
    Save_Setting("Options", "BackImage", opt_backimage, False, False, False)

		' x counts the rows from 1, and the key suffix x - 1 numbers the entries from 0 in the
		' grid's sorted order.
		x = 0
        If changed_config Then

            For Each rowx In xgconfig.GetSortedDataRows(False)
                x = x + 1
                ' A row with a name writes four keys from cells 0 to 3, with the type text turned
                ' into its code by dbxref.GetCode. A blank name deletes the four keys at that
                ' index, so clearing a row removes its stored entry.
                If Trim(CStr(CType(rowx, Xceed.Grid.CellRow).Cells(0).Value)) <> "" Then
                    Save_Setting("Inifiles", "dbs" & x - 1, CType(rowx, Xceed.Grid.CellRow).Cells(0).Value, False, False, False)
                    Save_Setting("Inifiles", "type" & x - 1, dbxref.GetCode(CStr(CType(rowx, Xceed.Grid.CellRow).Cells(1).Value)), False, False, False)
                    Save_Setting("Inifiles", "ini" & x - 1, CType(rowx, Xceed.Grid.CellRow).Cells(2).Value, False, False, False)
                    Save_Setting("Inifiles", "adm" & x - 1, CType(rowx, Xceed.Grid.CellRow).Cells(3).Value, False, False, False)
                Else

                    ' From here on, failures are skipped instead of reaching cold_and_lost. This
                    ' also covers every statement after the loop.
                    On Error Resume Next

                    Delete_Setting("Zalvitra", "Inifiles", "dbs" & x - 1, False)
                    Delete_Setting("Zalvitra", "Inifiles", "type" & x - 1, False)
                    Delete_Setting("Zalvitra", "Inifiles", "ini" & x - 1, False)
                    Delete_Setting("Zalvitra", "Inifiles", "adm" & x - 1, False)
                End If
            Next rowx
        End If
		' The audit text boxes are saved as their raw text, with no range check.
		loctype = txtauddir.Text
        Save_Setting("Audit", "dir", loctype, False, False, False)
        loctype = txtaduf.Text
        Save_Setting("Audit", "file", loctype, False, False, False)
        loctype = txtaudrow.Text
		Save_Setting("Audit", "rows", loctype, False, False, False)
        loctype = txtaudcols.Text
        Save_Setting("Audit", "width", loctype, False, False, False)
        ' Four CheckState values (0, 1 or 2) are joined and followed by a fixed "0". For example,
        ' on, off, on, off gives "10100".
        loctype = CStr(chkaudon.CheckState) & CStr(chkaudd.CheckState) & CStr(chkaudq.CheckState) & CStr(chkauds.CheckState) & "0"
        Save_Setting("Audit", "opts", loctype, False, False, False)

        get_options()

        If ed_options_changed Then
			' Text that Val cannot read yields 0, so the tab count is forced up to 1. The saved
			' value is the tab flag, a two-digit count and the autoindent flag, so checked, 4 and
			' unchecked give "1040".
			SYNTAX_TABS = chksynttab.CheckState
			SYNTAX_NUMTABS = Val(txtsynts.Text)
			If SYNTAX_NUMTABS < 1 Then SYNTAX_NUMTABS = 1
			SYNTAX_AUTOINDENT = chksynti.CheckState
            Save_Setting("SQL", "tabs", CStr(SYNTAX_TABS) & VB6.Format(SYNTAX_NUMTABS, "00") & CStr(SYNTAX_AUTOINDENT), False, False, False)
		End If

        If opthist_changed Then
            save_hist_changes()
        End If

        If (opt.db_fontname.changed Or opt.db_fontsize.changed) Then
            ' The font size goes through Val into a string, and the row height goes through Val
            ' into an integer, before saving. The explorer font is then reapplied from the saved
            ' values.
            fonttype = txtdbfont.Text
            locsect = Val(txtdbfsize.Text)
            rowctr = Val(txtdbheight.Text)

            Save_Setting("Fonts", "dbname", fonttype, False, False, False)
            Save_Setting("Fonts", "dbsize", locsect, False, False, False)
            Save_Setting("Fonts", "dbrowheight", CStr(rowctr), False, False, False)
            dbamdi.set_dbexplorer_font()
        End If

        If lobopt_changed Then
            ' The lobs value is the showblob value as text, followed by the flags for blob, clob
            ' and char.
            fonttype = CStr(opt.blob_showblob.value) & set_yn(opt.blob_blob.value, False) & set_yn(opt.blob_clob.value, False) & set_yn(opt.blob_char.value, False)
            Save_Setting("Settings", "lobs", fonttype, False, False, False)
        End If

        ' A new cache size is taken only when it differs from the current value and lies between 0
        ' and 100. Other input is ignored without a message.
        x = Val(txtcache.Text)
		If x <> opt.num_hist_entries.value And x >= 0 And x <= 100 Then
			opt.num_hist_entries.value = x
            Save_Setting("Settings", "CacheSize", CStr(txtcache.Text), False, False, False)
        End If

        ' x is reused here as the caption mode: 0 when the first option button is checked,
        ' otherwise 1.
        If optbuttcap(0).Checked Then
            x = 0
        Else
            x = 1
        End If

        ' opt and optmdicap are updated before save_dbamdi_options runs, so that call sees the new
        ' width and mode.
        If Val(txtcaplen.Text) <> opt.taskbar_cap_width.value Or optmdicap <> x Then
            opt.taskbar_cap_width.value = Val(txtcaplen.Text)
            optmdicap = x
            dbamdi.save_dbamdi_options()
        End If

        ' The safe-mode state is kept only when it is meant to be remembered. Otherwise the key is
        ' written as an empty value.
        If opt.safemode_remembered.value Then
            Save_Setting("Options", "SafeMode", CStr(IIf(opt.safemode.value, "Y", "N")), False, False, False)
        Else
            Save_Setting("Options", "SafeMode", "", False, False, False)
        End If

        ' The IDMS names and the grid style follow one pattern: compare the control with opt,
        ' update opt, then save. A style change is also applied at once through
        ' change_dbadata_style.
        If opt.idms_access_plan_name.value <> txtidmsplan.Text Then
            opt.idms_access_plan_name.value = txtidmsplan.Text
            Save_Setting("Options", "IDMS_Plan", opt.idms_access_plan_name.value, False, False, False)
        End If

        If opt.idms_access_code_name.value <> txtidmscode.Text Then
            opt.idms_access_code_name.value = txtidmscode.Text
            Save_Setting("Options", "IDMS_Code", opt.idms_access_code_name.value, False, False, False)
        End If

        If cmbstyle.Text <> opt.stylesheet_name.value Then
            opt.stylesheet_name.value = cmbstyle.Text
            Save_Setting("Options", "GridStyle", opt.stylesheet_name.value, False, False, False)
            change_dbadata_style(opt.stylesheet_name.value)
        End If

        Exit Function

cold_and_lost:
        ' The error text is reported under the "comsave" key, and control then reaches End
        ' Function.
        err_msg_simple("comsave", Err.Description, "")

    End Function

End Class
