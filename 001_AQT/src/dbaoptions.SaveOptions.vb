' Saves the options dialog into the shared opt settings object and then pushes the changes out to
' open databases, editor windows and the data grid. It first validates four directories and stops
' before anything is written if any check fails; then it records old values, copies every
' top-level control into opt, and adjusts values that need mapping or range limits. After that,
' each follow-up step is driven by a per-option changed flag or a form-level flag such as
' changed_config, ed_options_changed or opthist_changed. The return value is True only when a
' directory check fails, and False after the checks pass.
Partial Friend Class dbaoptions
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents chksynttab As System.Windows.Forms.CheckBox
    Public WithEvents txtsynts As System.Windows.Forms.TextBox
    Public WithEvents chksynti As System.Windows.Forms.CheckBox
    Public WithEvents lstnull As System.Windows.Forms.ListBox
    Public WithEvents chkdrivers As System.Windows.Forms.CheckBox
    Public WithEvents cmbdelim As System.Windows.Forms.ComboBox
#End Region

    Private Function save_options() As Boolean
        save_options = True
        Dim i As Integer
        Dim dir As String
        'first, check
        Dim direrr As Boolean
        Dim dfltdir, hisd, tmpdir, lobdir As String
        ' direrr is passed to each check_dir call and read after it; the first failure ends the
        ' function while it still returns True, so no option is touched.
        direrr = False
        dfltdir = check_dir(0, direrr, "")
        If direrr Then Exit Function
        hisd = check_dir(1, direrr, "")
        If direrr Then Exit Function
        lobdir = check_dir(2, direrr, "")
        If direrr Then Exit Function
        ' Only this fourth check gets the default directory result from the first check, so that
        ' check must run first.
        tmpdir = check_dir(3, direrr, dfltdir)
        If direrr Then Exit Function
        save_options = False
        Dim olddefdir As String
        Dim oreadunc As Boolean
        Dim oressize As Integer
        ' These old values are captured before save_control_value overwrites opt; they are later
        ' used to spot a default directory change and to trim the recent-query list.
        olddefdir = opt.defdir.value
        oreadunc = opt.uncommitted_read.value
        oressize = opt.SQLNumRecentEntries.value
        Dim ochanges As String = ""
        Dim c As System.Windows.Forms.Control
        ' Only the form's direct child controls are visited; controls that need mapping, such as
        ' the radio button arrays and the colour boxes, are set explicitly below.
        For Each c In Me.Controls
            Call save_control_value(c)
        Next
        ' The history directory is cleared if it matches the default directory, so the two never
        ' share a folder.
        If opt.defdir.value = opt.histdir.value Then
            'can't be same as default dir
            opt.histdir.value = ""
        End If
        If cmbrows.Text = "No Limit" Then
            opt.maxrows.value = 0
        Else
            opt.maxrows.value = Val(cmbrows.Text)
        End If
        ' Column width is held between 50 and 100000, so 30 becomes 50 and 250000 becomes 100000.
        If opt.maxcol.value < 50 Then opt.maxcol.value = 50
        If opt.maxcol.value > 100000 Then opt.maxcol.value = 100000
        opt.numjust.value = opt_num(1).Checked
        opt.use_odbc_functions.value = optcat(1).Checked
        opt.edit_newline_top.value = optenline(0).Checked
        opt.enforce_safemode.value = optsafeo(1).Checked
        opt.mdicap.value = optbuttcap(1).Checked
        ' If neither of the first two buttons is checked, the value falls through to 2; the same
        ' three-way pattern is used for asyncmode below.
        If opt_bin(0).Checked Then
            opt.binary_display.value = 0
        ElseIf opt_bin(1).Checked Then
            opt.binary_display.value = 1
        Else
            opt.binary_display.value = 2
        End If
        If optcan(0).Checked = True Then
            opt.asyncmode.value = 0
        ElseIf optcan(1).Checked = True Then
            opt.asyncmode.value = 1
        Else
            opt.asyncmode.value = 2
        End If
        If opt.backcolor.locked = False Then opt.backcolor.value = newbackcolor
        opt.dbexplorer_header_backcolor.value = txtheader.BackColor
        opt.dbexplorer_header_forecolor.value = txtheader.ForeColor
        ' The colours are compared with the stored values before they are overwritten, so
        ' change_selection_color runs only when either colour really differs.
        If (txtsel.BackColor <> opt.grid_selection_back.value) Or (txtsel.ForeColor <> opt.grid_selection_fore.value) Then
            opt.grid_selection_fore.value = txtsel.ForeColor
            opt.grid_selection_back.value = txtsel.BackColor
            change_selection_color()
        End If
        opt.grid_highlighted_row_color.value = txtcolorh.BackColor
        opt.grid_fixedcols_back.value = txtcolorf.BackColor
        ' Likewise the data font is reapplied only if name, size or script text differs from what
        ' is stored.
        If txtfont.Text <> opt.dbadata_fontname.value Or txtfontS.Text <> opt.dbadata_fontsize.value Or txtfontscript.Text <> opt.dbadata_fontscript.value Then
            opt.dbadata_fontname.value = txtfont.Text
            opt.dbadata_fontsize.value = txtfontS.Text
            opt.dbadata_fontscript.value = txtfontscript.Text
            dbamdi.set_dbadata_font()
        End If
        ' Any index other than 0 to 2, including -1 for no selection, leaves null_display
        ' unchanged.
        Select Case lstnull.SelectedIndex
            Case 0
                opt.null_display.value = "(null)"
            Case 1
                opt.null_display.value = ""
            Case 2
                opt.null_display.value = "NULL"
        End Select
        ' The text is matched case-insensitively, so "None" or "NONE" stores a single space; any
        ' other text is saved exactly as typed.
        Select Case LCase(cmbdelim.Text)
            Case "semicolon"
                opt.semidelim.value = ";"
            Case "go"
                opt.semidelim.value = "go"
            Case "none"
                opt.semidelim.value = " "
            Case Else
                opt.semidelim.value = cmbdelim.Text
        End Select
        ' When the checkbox is disabled the stored driver list is left as it was.
        If chkdrivers.Enabled = True Then
            If chkdrivers.Checked = True Then
                opt.driverlist.value = get_driverlist()
            Else
                opt.driverlist.value = ""
            End If
        End If
        ochanges = opt.GetChanges
        If ochanges <> "" Then
            If dbug Then
                dir = "Options changed:"
                mod_trace(dir, ochanges, "", "", "", "", "", "", "")
            End If
        End If
        Dim rowcount As Integer = 0
        ' Grid rows are numbered from zero in the key names: rowcount is increased before use, so
        ' the first row writes dbs0, type0, ini0 and adm0.
        If changed_config Then
            Dim r1 As Xceed.Grid.DataRow
            For Each r1 In xgconfig.GetSortedDataRows(False)
                rowcount = rowcount + 1
                If Trim(r1.Cells(0).Value) <> "" Then
                    dir = "Inifiles"
                    Call Save_Setting(dir, "dbs" & rowcount - 1 & "", r1.Cells(0).Value, False, False, False)
                    dir = "Inifiles"
                    Call Save_Setting(dir, "type" & rowcount - 1 & "", dbxref.GetCode(r1.Cells(1).Value), False, False, False)
                    dir = "Inifiles"
                    Call Save_Setting(dir, "ini" & rowcount - 1 & "", r1.Cells(2).Value, False, False, False)
                    dir = "Inifiles"
                    Call Save_Setting(dir, "adm" & rowcount - 1 & "", r1.Cells(3).Value, False, False, False)
                Else
                    ' Errors are ignored while deleting keys that may not exist; the handler is
                    ' then set again so later errors go to errorhandler.
                    On Error Resume Next
                    Call Delete_Setting("Zalvitra", "Inifiles", "dbs" & rowcount - 1 & "", False)
                    Call Delete_Setting("Zalvitra", "Inifiles", "type" & rowcount - 1 & "", False)
                    Call Delete_Setting("Zalvitra", "Inifiles", "ini" & rowcount - 1 & "", False)
                    Call Delete_Setting("Zalvitra", "Inifiles", "adm" & rowcount - 1 & "", False)
                    On Error GoTo errorhandler
                End If
            Next
        End If
        ' A history count outside 0 to 100 goes back to its default; for example -1 or 150 is
        ' reset.
        If opt.num_hist_entries.value < 0 Or opt.num_hist_entries.value > 100 Then
            opt.num_hist_entries.value = opt.num_hist_entries.defaultval
        End If
        ' dfltdir comes from the earlier check, and olddefdir is the value taken before the
        ' controls were saved.
        If dfltdir <> olddefdir Then
            If MsgBox("You are changing your Default Directory. You must copy your existing files to the new directory, otherwise a number of functions in AQT may not work. Do you want AQT to do this for you?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxHelp) = MsgBoxResult.Yes Then
                ' move_files fills i with the number of files copied, which both messages report.
                If move_files("*.*", olddefdir, dfltdir, i, False) Then
                    MsgBox(CStr(i) & " files copied OK", MsgBoxStyle.Information)
                Else
                    MsgBox("Copy failed after copying " & i & " files. Files of the same names may already exist in the directory.", MsgBoxStyle.Exclamation)
                End If
            End If
            ' The lob directory is rebuilt under the new default directory whether or not the
            ' files were copied.
            lobfiledir = opt.defdir.value & "\lobs"
            copylobdir = lobfiledir
            Create_Dir_If_Doesnt_Exist(lobfiledir)
            MsgBox("As you have changed your Default Directory, you must now restart AQT.", MsgBoxStyle.Information)
        End If
        If opt.as400_show_headers.changed Or opt.oracle_tochar_tstamp.changed Or opt.showrowid.changed Then
            Call reset_colinfo()
        End If
        ' A change to blob display either creates the lob directory or, if it exists, empties it
        ' with purgedir.
        If opt.blob_showblob.changed Then
            'reset lobdir
            lobopt_changed = True
            dir = lobfiledir
            If direxists(dir) = False Then
                On Error Resume Next
                MkDir(dir)
                On Error GoTo errorhandler
            Else
                'purge directory or we accumulate more and more crap
                purgedir(dir, 0)
            End If
        End If
        ' Database options are reapplied to every open database whether or not anything changed.
        Dim d As AQTDatabase
        For Each d In Databases.Databases
            Call set_db_options(d)
        Next
        If opt.uncommitted_read.changed Or profiles_changed Then
            Dim o As Boolean
            Dim newread As Boolean
            Dim d1 As AQTDatabase
            For Each d1 In Databases.Databases
                'should be changed in all databases.
                o = (d1.dbobj.GetIsolationMode = 1)
                newread = opt.uncommitted_read(d1)
                If o <> newread Then
                    If Len(db_isolation(d1, newread)) > 0 Then MsgBox("Note: error changing Isolation level. Setting will not be changed" & vbCrLf & errmsg)
                End If
            Next
        End If
        ' init_dbug runs only when debugging is switched on, but setDebug is told about the new
        ' state in both directions.
        If dbug <> chkdebug.Checked Then
            dbug = chkdebug.Checked
            If dbug Then
                init_dbug()
            End If
            dbenv.setDebug(dbug, dbugfile)
        End If
        If opt.date_format.changed Then
            If Not db Is Nothing Then
                ' Only the current database is updated, and only if its type is "O".
                If db.aqt_type = "O" Then
                    'that sets the 'current' db. obviously the date
                    'format changes for all.
                    set_oracle_nls(opt.date_format.value, db)
                End If
            End If
        End If
        If opt.date_format_informix.changed Then
            'change for all dbs.
            'if there are none, doesn't matter.
            Dim d1 As AQTDatabase
            For Each d1 In Databases.Databases
                If d1.aqt_type = "I" Then
                    'actually this is a property of the dbobj.
                    d1.dformat = opt.date_format_informix.value
                End If
            Next
        End If
        If opt.time_format_informix.changed Then
            Dim d1 As AQTDatabase
            For Each d1 In Databases.Databases
                'should be changed in all databases.
                'first all DBs of the same type!!
                If d1.aqt_type = "I" Then
                    'a property of the dbobj.
                    d1.tformat = opt.time_format_informix.value
                End If
            Next
        End If
        If opthist_changed Then Call save_hist_changes()
        If opt.maxwidth.changed Then
            dbamdi.reset_dbadata_colwidths()
        End If
        If ed_options_changed Then
            apply_colors()
            ' The checkbox sets two values: syntax_autoindent becomes -1 or 0, while the stored
            ' option becomes 1 or 0.
            If chksynti.CheckState = System.Windows.Forms.CheckState.Checked Then
                syntax_autoindent = -1
                opt.SQL_AutoIndent.value = 1
            Else
                syntax_autoindent = 0
                opt.SQL_AutoIndent.value = 0
            End If
            opt.SQL_UseTabs.value = chksynttab.Checked
            ' Non-numeric text leaves the previous tab size in place.
            If IsNumeric(txtsynts.Text) = True Then
                opt.SQL_TabSize.value = Integer.Parse(txtsynts.Text)
            End If
        End If
        If opt.SQL_HighlightTableCols.changed Then
            Dim sf As dbasql
            For Each sf In dbamdi.GetSQLForms
                ' Every open SQL window is highlighted or unhighlighted to match the new setting.
                If opt.SQL_HighlightTableCols.value Then
                    sf.HighlightTableCols(True)
                Else
                    sf.UnHighlightTableCols()
                End If
            Next
        End If
        If opt.rowcount.changed Then
            Dim d1 As AQTDatabase
            For Each d1 In Databases.Databases
                ' Only databases with a non-empty name have their row count reset.
                If d1.Name <> "" Then
                    'all db's?
                    set_rowcount(d1, 0)
                End If
            Next
        End If
        If opt.db_fontname.changed Or opt.db_fontsize.changed Or opt.db_fontscript.changed Then
            dbamdi.set_dbexplorer_font()
        End If
        If opt.stylesheet_name.changed Then
            change_dbadata_style(opt.stylesheet_name.value)
        End If
        If opt.stylesheet_name_dbexplorerM.changed Then
            change_dbatab_style(opt.stylesheet_name_dbexplorerM.value, True)
        End If
        If opt.stylesheet_name_dbexplorerR.changed Then
            change_dbatab_style(opt.stylesheet_name_dbexplorerR.value, False)
        End If
        If opt.dbexplorer_header_backcolor.changed Or _
                 opt.dbexplorer_header_forecolor.changed Then
            change_dbatab_headercolor(opt.dbexplorer_header_backcolor.value, opt.dbexplorer_header_forecolor.value)
        End If
        If opt.readonlymode.changed Then
            change_readonly()
        End If
        If opt.adm_hide_adm.changed Then
            change_showadm()
        End If
        ' These editor values are read from the controls here, then their changed flags decide
        ' whether open editors are updated.
        opt.SQL_BackColor.value = txtbcolor.BackColor
        If opt.SQL_BackColor.changed Then
            'apply to all:
            change_sql_backcolor()
        End If
        opt.SQL_Highlight_CurrentLine_Colour.value = txthicolor.BackColor
        If opt.SQL_Highlight_CurrentLine_Colour.changed Or opt.SQL_Highlight_CurrentLine.changed Then
            change_sql_currentlinecolor()
        End If
        opt.SQL_UseBlockSelection.value = chksqlblocksel.Checked
        If opt.SQL_UseBlockSelection.changed Then
            change_sql_selectionmode()
        End If
        opt.dbasql_use_queryname_in_toolbar.value = chksqlcaption.Checked
        If opt.dbasql_use_queryname_in_toolbar.changed Then
            Dim sf As dbasql
            For Each sf In dbamdi.GetSQLForms()
                sf.set_caption(False)
            Next
        End If

        If opt.SQLNumRecentEntries.changed Then
            Dim numhist As Integer
            numhist = opt.SQLNumRecentEntries.value
            ' Shrinking the list removes the extra saved entries. For example, going from 20 to 15
            ' deletes keys query16 to query20 and then removes the last items from savequerys
            ' until 15 remain.
            If oressize > numhist Then
                'remove lines in file: now many do we have?
                Dim cnt9 As Integer
                For cnt9 = numhist + 1 To oressize
                    dir = "Zalvitra"
                    Call Delete_Setting(dir, "Save", "query" & cnt9, False)
                Next cnt9
                'now remove them from coll.
                For cnt9 = 1 To savequerys.Count - numhist
                    savequerys.Remove(savequerys.Count)
                Next
            End If

        End If
        ' The reconnect option is stored as the combo box index, not its text.
        opt.AutoReconnect.value = cmbrecon.SelectedIndex
        ' The fixed options are set first, then each database's own option values are rebuilt from
        ' them.
        Call set_options_fixed_new()
        Dim d2 As AQTDatabase
        For Each d2 In Databases.Databases
            'setup new aqtoptions form values
            Call setup_aqtoptions(d2.aqtopt, d2)
        Next
        If opt.use_disk_cache_objects.changed Or opt.use_disk_cache_schemas.changed Then
            'if on, reset the caches!!
            If opt.use_disk_cache_schemas.value = True Or opt.use_disk_cache_objects.value = True Then
                Dim dbx As AQTDatabase
                For Each dbx In Databases.Databases
                    Call dbx.NewCache()
                Next
            End If
        End If
        If dbug Then mod_trace("SaveOptions", "", "", "", "", "", "", "", "")
        ' This exit keeps the normal path out of the handler; after an error the handler reports
        ' Err.Description and the function returns False.
        Exit Function
errorhandler:
        err_msg_simple("SaveOptions", Err.Description, "")
        Exit Function
    End Function

End Class
