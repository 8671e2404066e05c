' Binds each option object to its dialog control by storing the option in the control's Tag, then
' walks the control tree to load values into controls, to show option names as tooltips, and to
' write edited values back. set_tags must run before set_control_value, set_control_name or
' save_control_value, because all three skip any control whose Tag is not an AQTOptionBase.
' Tree-node clicks show a single options panel and derive current_opt from that panel's name. The
' change handlers record edits in shared flags such as optedit_changed, opthist_changed,
' lobopt_changed and ed_options_changed. The formload flag keeps several handlers from prompting
' or saving while values are being loaded in code.
Option Strict Off
Option Explicit On
Partial Friend Class dbaoptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each assignment stores the option object itself, not its current value, so the walkers can
    ''' later read and write the option through the control's Tag.
    ''' </summary>
    Private Sub set_tags()
        'Build a tag array for each type of option
        'that can occur in a checkbox, textbox, radiobutton
        _chkblobs_0.Tag = opt.blob_blob
        _chkblobs_1.Tag = opt.blob_clob
        _chkblobs_2.Tag = opt.blob_char

        _chkepupd_0.Tag = opt.edit_prompt_update
        _chkepupd_1.Tag = opt.edit_prompt_delete
        _chkepupd_2.Tag = opt.edit_prompt_insert

        _chklay_0.Tag = opt.apply_layout_to_query
        _chklay_1.Tag = opt.apply_layout_to_table

        _chkmorerows_0.Tag = opt.allow_more_rows

        _chkmult_0.Tag = opt.mult_same_window
        _chkmult_1.Tag = opt.mult_same_window2

        _chkwin_0.Tag = opt.newdatawindow
        _chkwin_1.Tag = opt.newsqlwindow
        _chkwin_2.Tag = opt.newguiwindow

        ' Index 4 of this array gets no tag in this method.
        _chkhistsql(0).Tag = opt.hist_inc_script
        _chkhistsql(1).Tag = opt.hist_inc_gui
        _chkhistsql(2).Tag = opt.hist_inc_edit
        _chkhistsql(3).Tag = opt.hist_inc_upd
        _chkhistsql(5).Tag = opt.hist_inc_search
        _chkhistsql(6).Tag = opt.hist_inc_linked
        '======================================

        txtdateformat(0).Tag = opt.date_format
        txtdateformat(1).Tag = opt.date_format_informix
        txtdefdir.Tag = opt.defdir
        txtcfgdir.Tag = opt.inidir
        txtquerydir.Tag = opt.querydir
        txthistdir.Tag = opt.histdir

        _txttimeformat_0.Tag = opt.time_format
        _txttimeformat_1.Tag = opt.time_format_informix

        '======================================
        'checkboxes 1 at a time - for easier maintainence
        chkadmin.Tag = opt.adm_hide_adm
        chkallows.Tag = opt.readonlymode
        chkaudd.Tag = opt.audit_date
        chkaudon.Tag = opt.audit_on
        chkaudq.Tag = opt.audit_results
        chkauds.Tag = opt.audit_sels
        chkautocommit.Tag = opt.autocommit
        chkautosave.Tag = opt.autosave
        chkclose.Tag = opt.close_when_all_windows_closed
        chkcomm.Tag = opt.remove_comments
        chkdbname.Tag = opt.show_user_in_dbname
        chkdefprep.Tag = opt.deferred_prepare
        chkdialog.Tag = opt.dialog
        chkebcdic.Tag = opt.ebcdic
        chkedcheck.Tag = opt.edit_check_number
        chkedel.Tag = opt.edit_allow_delete
        chkexecdirect.Tag = opt.execdirect
        chkfav.Tag = opt.showfav
        chkferr.Tag = opt.cont_on_fetch_err
        chkfetch.Tag = opt.add_fetch_rows_for_db2
        chkgetall.Tag = opt.use_getdata_all
        chkgridformat.Tag = opt.grid_format
        chkgridsel.Tag = opt.grid_sel
        chkgrp.Tag = opt.showgby
        chkhex0.Tag = opt.replace_hex00
        chkhistdiff.Tag = opt.hist_diffname
        chkhistproc.Tag = opt.prochist_diffname
        chklen.Tag = opt.showlen
        chklink.Tag = opt.linkdatawindow
        chklobs.Tag = opt.blob_showblob
        chklock.Tag = opt.uncommitted_read
        chkmon.Tag = opt.disable_sysmon
        chkmultb.Tag = opt.mult_blank
        chkmultresult.Tag = opt.mult_result_sets
        chknames4.Tag = opt.as400_show_headers
        chknative.Tag = opt.bind_as_char
        chkodbc.Tag = opt.disable_odbc_admin
        chkoracrlf.Tag = opt.oracle_replace_crlf
        chkoratstamp.Tag = opt.oracle_tochar_tstamp
        chkpostlimit.Tag = opt.postgres_setlimit
        chkprompt.Tag = opt.prompt_to_close
        chkquery.Tag = opt.prompt_query
        chkrowcount.Tag = opt.rowcount
        chkrowid.Tag = opt.showrownum
        chkrtrim.Tag = opt.right_trim
        chksafe.Tag = opt.safemode
        chksafer.Tag = opt.safemode_remembered
        chksavepw.Tag = opt.disable_save_pwd
        chkservername.Tag = opt.use_server_name
        chkshowrowid.Tag = opt.showrowid
        chkshowsaved.Tag = opt.showsaved
        chkshowv.Tag = opt.showrowvar
        chksqlclear.Tag = opt.sqlclear
        chksybaseASA.Tag = opt.unicode_sybaseASA
        ' This stores the option's value rather than the option object; setup_synt sets this
        ' checkbox's state itself by comparing that value with 1.
        chksynti.Tag = opt.SQL_AutoIndent.value
        ' These two lines set control state directly instead of assigning a tag; txtsynts and
        ' chksynttab get their option tags further down.
        chksynttab.Checked = opt.SQL_UseTabs.value
        txtsynts.Text = opt.SQL_TabSize.valueS
        chktran.Tag = opt.prompt_tran
        chkunicode.Tag = opt.do_unicode
        chkunicols.Tag = opt.unicode_cols
        chkunioracle.Tag = opt.unicode_oracle
        chkunisql.Tag = opt.unicode_sqlserver
        chkunisybase.Tag = opt.unicode_sybase

        '======================================
        cmbstyle.Tag = opt.stylesheet_name
        cmbstyleX.Tag = opt.stylesheet_name_dbexplorerM
        cmbstyleXR.Tag = opt.stylesheet_name_dbexplorerR
        '======================================
        lstdriver.Tag = opt.driverlist
        lstnull.Tag = opt.null_display
        '======================================
        cmbcols.Tag = opt.maxcol
        '======================================
        txtaduf.Tag = opt.audit_file
        txtaudcols.Tag = opt.audit_Width
        txtauddir.Tag = opt.audit_dir
        txtaudrow.Tag = opt.audit_rows
        txtcache.Tag = opt.num_hist_entries
        txtcaplen.Tag = opt.taskbar_cap_width
        txtdbfont.Tag = opt.db_fontname
        txtdbfsize.Tag = opt.db_fontsize
        txtdbscript.Tag = opt.db_fontscript
        txtdbheight.Tag = opt.db_rowheight
        txtdisc.Tag = opt.discint
        txtfixed.Tag = opt.fixed_options
        txthistname.Tag = opt.hist_fname
        txthistproc.Tag = opt.prochist_fname
        txtidmscode.Tag = opt.idms_access_code_name
        txtidmsplan.Tag = opt.idms_access_plan_name
        txtmaxcolwidth.Tag = opt.maxwidth
        txtmaxrowheight.Tag = opt.maxheight
        txtminrowheight.Tag = opt.minheight
        txtsafe.Tag = opt.safenum
        txtsynts.Tag = opt.SQL_TabSize
        '======================================
        chksynttab.Tag = opt.SQL_UseTabs
        chkzerotime.Tag = opt.showzerotime
        chksaveopt.Tag = opt.Save_Session_On_Close
        chkparms.Tag = opt.useparms
        chkquote.Tag = opt.quotenames
        txteditor.Tag = opt.EditorProgram
        txteditorargs.Tag = opt.EditorProgramArgs
        chkinttab.Tag = opt.Intellisense_ShowTables
        chkintcol.Tag = opt.Intellisense_ShowColumns
        txtintmax.Tag = opt.Intellisense_MaxItems
        chkintvals.Tag = opt.Intellisense_ShowVals
        chkintkey.Tag = opt.Intellisense_ShowKeywordsOnTab
        chkwingroup.Tag = opt.GroupWindowList
        chkqual.Tag = opt.qualify_unqual_tabname
        chksysnaming.Tag = opt.as400_sys_naming_convention
        chkxblobs.Tag = opt.exclude_blob
        txtexs.Tag = opt.db2explain_schema
        txtexqno.Tag = opt.db2explain_queryno
        chkcomquery.Tag = opt.CommitAfterEachQuery
        txttabstop.Tag = opt.SQL_TabStops
        txtcolg.Tag = opt.SQL_ColumnGuides
        txtdbtitle.Tag = opt.DBTitle
        txttimeout.Tag = opt.QueryTimeOut
        chkgridformatD.Tag = opt.grid_format_date
        chkdragsel.Tag = opt.enable_drag_select
        chkfixedsplit.Tag = opt.grid_show_splitter
        chkencrypt.Tag = opt.UseAlternateEncryption
        chkdouble.Tag = opt.DisplayNumericAsDouble
        chkmultenab.Tag = opt.EnableMultResults
        txtcult.Tag = opt.ApplicationCulture
        chkfilter.Tag = opt.DoNotUseFilter
        chkdisplaybutt.Tag = opt.SQLShowDisplayButton
        chkoradba.Tag = opt.UseOracleDBATables
        txtlayoutdir.Tag = opt.LayoutDirectory
        chksqlerr.Tag = opt.MsgOnError
        txthistsql.Tag = opt.hist_sql_length
        chkcomm2.Tag = opt.sql_retain_comments_at_top
        txtstyledir.Tag = opt.report_styles_directory
        chksqlcaption.Tag = opt.dbasql_use_queryname_in_toolbar
        chkuint.Tag = opt.support_unsigned_integers
        chksyntcol.Tag = opt.SQL_HighlightTableCols
        chkcache.Tag = opt.use_disk_cache_schemas
        chkcacheO.Tag = opt.use_disk_cache_objects
        txtcachedir.Tag = opt.disk_cache_dir
        txtcachenum.Tag = opt.disk_cache_num_entries
        chkparsesql.Tag = opt.sql_parse_on_open_query
        chkteradatasample.Tag = opt.teradata_add_sample_clause
        chkteradatatop.Tag = opt.teradata_add_top_clause
        chkbindts.Tag = opt.bind_to_char_timestamp
        chknoparms.Tag = opt.use_brak_for_noparm_proc
        chkrel.Tag = opt.only_look_at_UDRs
        chkfks.Tag = opt.UseFKsInTableEdit
        txtnumtabsearches.Tag = opt.NumberTabSearchCols
        txtsqlrecent.Tag = opt.SQLNumRecentEntries
        chkrememberparms.Tag = opt.RememberParms
        txtadjcolwidth.Tag = opt.DisplayAdjustColWidth
        chkalwayssave.Tag = opt.SQLAlwaysPromptForSave
        chksavefilters.Tag = opt.RememberSchemaFilters
        chkenabledl.Tag = opt.DLEnableInterface
        txtdlprof.Tag = opt.DLProfileName
        txtdldir.Tag = opt.DLLocalDir
        txtdlmode.Tag = opt.DLDefaultMode
        chkldlprompt.Tag = opt.DLPromptImportOptions
        chkdlbox.Tag = opt.DLShowImportProgressBox
        chkhighline.Tag = opt.SQL_Highlight_CurrentLine
        txthex00.Tag = opt.replace_hex00_char
        chkunprint.Tag = opt.replace_nonprintable
        txtunprint.Tag = opt.replace_nonprintable_chars
        chksqlblocksel.Tag = opt.SQL_UseBlockSelection
    End Sub
    ''' <summary>
    ''' Only Panel, GroupBox, TabControl and TabPage are descended into; a control inside any other
    ''' kind of container is never visited. Leaf controls whose Tag is Nothing or not an option are
    ''' left untouched.
    ''' </summary>
    Private Sub set_control_value(ByVal ctl As System.Windows.Forms.Control)
        'For each option which is saved as a string in a textbox
        'or a boolean in a checkbox, set the ctl value based on
        'the tag on the control. i.e. if the tag is a AQTOptionString
        'then we set the Text for the textbox
        'else if it is a boolean, then we set the value for the checkbox.
        'Additionally we disable the control if
        'the option is locked
        Dim chil As System.Windows.Forms.Control
        Dim o As AQTOptionBase
        'Recursively call each child control
        If TypeOf ctl Is System.Windows.Forms.Panel Or TypeOf ctl Is System.Windows.Forms.GroupBox Or TypeOf ctl Is System.Windows.Forms.TabControl Or TypeOf ctl Is System.Windows.Forms.TabPage Then
            For Each chil In ctl.Controls
                set_control_value(chil)
            Next chil
        Else
            If ctl.Tag Is Nothing Then Exit Sub
            If Not TypeOf ctl.Tag Is AQTOptionBase Then Exit Sub
            o = CType(ctl.Tag, AQTOptionBase)
            If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                ' A checkbox must be tagged with an AQTOptionBoolean; a tag of any other option
                ' type makes this cast throw.
                CType(ctl, System.Windows.Forms.CheckBox).Checked = CType(o, AQTOptionBoolean).value
            ElseIf TypeOf ctl Is System.Windows.Forms.TextBox Then
                ' Text boxes and combo boxes both show valueS, the string form of the option,
                ' whatever its underlying type.
                CType(ctl, System.Windows.Forms.TextBox).Text = o.valueS
            ElseIf TypeOf ctl Is System.Windows.Forms.ComboBox Then
                CType(ctl, System.Windows.Forms.ComboBox).Text = o.valueS
            End If
            ' Locking only ever disables the control and nothing here sets Enabled back to True.
            ' Because save_control_value skips disabled controls, a locked option is never written
            ' back.
            If o.locked Then ctl.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Uses the same container traversal as set_control_value. Each option-tagged leaf gets the
    ''' option's internal name as its tooltip, which replaces any tooltip it already had.
    ''' </summary>
    Private Sub set_control_name(ByVal ctl As System.Windows.Forms.Control)
        'Display the internal name of each option
        'used for support
        Dim chil As System.Windows.Forms.Control
        Dim o As AQTOptionBase
        If TypeOf ctl Is System.Windows.Forms.Panel Or TypeOf ctl Is System.Windows.Forms.GroupBox Or TypeOf ctl Is System.Windows.Forms.TabControl Or TypeOf ctl Is System.Windows.Forms.TabPage Then
            For Each chil In ctl.Controls
                set_control_name(chil)
            Next chil
        Else
            If ctl.Tag Is Nothing Then Exit Sub
            If Not TypeOf ctl.Tag Is AQTOptionBase Then Exit Sub
            o = CType(ctl.Tag, AQTOptionBase)
            ToolTip1.SetToolTip(ctl, o.name)
        End If
    End Sub
    ''' <summary>
    ''' Checks run in this order: no tag, then disabled, then not an option. A control disabled
    ''' because its option is locked, or disabled by a dependency such as set_audit_enabled, keeps
    ''' its stored option value unchanged.
    ''' </summary>
    Private Sub save_control_value(ByVal ctl As System.Windows.Forms.Control)
        'Recursively loop through each enabled control
        'and set the option to the value in the checkbox or textbox
        Dim chil As System.Windows.Forms.Control
        If TypeOf ctl Is System.Windows.Forms.Panel Or TypeOf ctl Is System.Windows.Forms.GroupBox Or TypeOf ctl Is System.Windows.Forms.TabControl Or TypeOf ctl Is System.Windows.Forms.TabPage Then
            For Each chil In ctl.Controls
                save_control_value(chil)
            Next chil
        Else
            If ctl.Tag Is Nothing Then Exit Sub
            'Only update the option if the control is enabled
            If Not ctl.Enabled Then Exit Sub
            If Not TypeOf ctl.Tag Is AQTOptionBase Then Exit Sub

            If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                ' A checkbox must be tagged with an AQTOptionBoolean, otherwise this cast throws.
                CType(ctl.Tag, AQTOptionBoolean).value = CType(ctl, System.Windows.Forms.CheckBox).Checked
            ElseIf TypeOf ctl Is System.Windows.Forms.TextBox Then
                'Update option and text
                CType(ctl.Tag, AQTOptionBase).valueS = CType(ctl, System.Windows.Forms.TextBox).Text
                ' Integer options get the text twice, once as valueS and once through SetValue.
                ' For example, a text of "25" is passed to both.
                If TypeOf ctl.Tag Is AQTOptionInteger Then
                    CType(ctl.Tag, AQTOptionInteger).SetValue(CType(ctl, System.Windows.Forms.TextBox).Text)
                End If
            ElseIf TypeOf ctl Is System.Windows.Forms.ComboBox Then
                ' The combo's Text is stored even when it is not one of the list items.
                CType(ctl.Tag, AQTOptionBase).valueS = CType(ctl, System.Windows.Forms.ComboBox).Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike set_control_value, these helpers also re-enable a control when its option is
    ''' unlocked, because Enabled is set to Not locked in both directions.
    ''' </summary>
    Private Sub set_textbox_value(ByVal txt As System.Windows.Forms.TextBox, ByVal opt As AQTOptionString)
        txt.Text = opt.value
        txt.Enabled = Not opt.locked
    End Sub
    Private Sub set_textbox_value(ByVal txt As System.Windows.Forms.TextBox, ByVal opt As AQTOptionInteger)
        txt.Text = opt.value.ToString()
        txt.Enabled = Not opt.locked
    End Sub

    Private Sub set_checkbox_value(ByVal chk As System.Windows.Forms.CheckBox, ByVal opt As AQTOptionBoolean)
        chk.Checked = opt.value
        chk.Enabled = Not opt.locked
    End Sub
    Private Sub set_combo_value(ByVal cmb As System.Windows.Forms.ComboBox, ByVal opt As AQTOptionBoolean)
        ' CStr of a Boolean yields "True" or "False", so the combo must contain those strings to
        ' show a matching item.
        cmb.Text = CStr(opt.value)
        cmb.Enabled = Not opt.locked
    End Sub
    Private Sub set_option_value(ByVal optarray As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray, ByVal opt As AQTOptionBoolean, ByVal trueval As Integer)
    End Sub

    ''' <summary>
    ''' Matches the clicked node's Name against each panel's Tag, shows that panel below the
    ''' caption, and hides the others. Any error is reported through err_msg_simple and the rest of
    ''' the method is abandoned.
    ''' </summary>
    Private Sub nodeclick(ByRef nodeclicked As System.Windows.Forms.TreeNode)
        Dim panel_disp As System.Windows.Forms.Panel
        Dim panel_name, num_part As String
        Dim n As System.Windows.Forms.Panel
        On Error GoTo handle_err
        panel_disp = Nothing
        num_part = ""
        'Display the correct panel
        panel_name = nodeclicked.Name()
        'On the first node change, need to clean up the
        'caption
        If panel_name = "opt" Then
            ' The root node named "opt" has no panel of its own and displays the "gen" panel
            ' instead.
            panel_name = "gen"
        Else
        End If
        'The 3d border means another caption is not needed.
        'We can reduce the size of the caption
        lblcaption.Top = tvopt.Top
        lblcaption.Left = tvopt.Left + tvopt.Width + 5
        tc.Visible = False

        ' These are hidden on every node change; after that only panels held in panels are shown,
        ' according to their Tag.
        pict1393.Visible = False
        pict1429.Visible = False
        picc1429.Visible = False
        pict1517.Visible = False
        pict1611.Visible = False
        chkdisplaybutt.Visible = True
        ' Every panel whose Tag equals panel_name is made visible. If several match, the last one
        ' becomes panel_disp.
        For Each n In panels
            If n.Tag = panel_name Then
                panel_disp = n
                n.Visible = True
            Else
                n.Visible = False
            End If
        Next n
        lblcaption.Text = "   " & nodeclicked.Text
        If Not (nodeclicked.Parent Is Nothing) Then
            ' A child node's caption includes its parent, so a node "Fonts" under "Display" gives
            ' "   Display > Fonts".
            lblcaption.Text = "   " & nodeclicked.Parent.Text & " > " & nodeclicked.Text
        End If
        If Not (panel_disp Is Nothing) Then
            ' The panel starts at tvopt.Top plus the caption height and is tvopt.Height minus the
            ' caption height tall, so its bottom lines up with the tree's bottom.
            panel_disp.Top = lblcaption.Top + lblcaption.Height
            panel_disp.BorderStyle = BorderStyle.FixedSingle
            panel_disp.Left = lblcaption.Left
            panel_disp.Height = tvopt.Height - lblcaption.Height
            panel_disp.Width = lblcaption.Width
            ' The panel is reparented to the form, so it is placed in form coordinates whatever
            ' container it started in.
            panel_disp.Parent = Me
            panel_disp.Visible = True
            panel_disp.AutoScroll = True
            panel_disp.BackColor = System.Drawing.Color.White
        End If
        ' This is set even when no panel matched, in which case it becomes Nothing.
        panel_being_displayed = panel_disp
        current_opt = 30
        ' Mid is 1-based and starts at character 5, which drops the first four characters. For
        ' example, "pict1393" gives "1393", so current_opt becomes 1393. With no matching panel,
        ' or a non-numeric remainder, current_opt stays 30.
        If Not (panel_disp Is Nothing) Then num_part = Mid(panel_disp.Name, 5)
        If IsNumeric(num_part) Then
            ' A remainder above 32767 overflows CShort and jumps to handle_err, with
            ' panel_being_displayed already updated.
            current_opt = CShort(Val(num_part))
        End If
        Exit Sub
handle_err:
        err_msg_simple("nodeclick", Err.Description, "")
    End Sub
    Private Sub reset_colinfo()
        ' Only entries 1 through 4 are cleared, and only their dbname field.
        Dim x As Short
        For x = 1 To 4
            tabinfo(x).dbname = ""
        Next
    End Sub
    Private Sub unused_save_file_locations()
    End Sub

    Private Sub save_hist_changes()
        ' The work is delegated entirely to get_options_hist.
        get_options_hist()
    End Sub
    ''' <summary>
    ''' Copies the edited colours and styles into the four options for the chosen syntax element.
    ''' The ids must match the list built in setup_synt exactly, because Select Case compares
    ''' strings.
    ''' </summary>
    Private Sub save_syntax_changes(ByVal syntaxid As String)
        On Error Resume Next
        ' While values are being loaded in code, nothing is saved and the changed flag is not set.
        If formload Then Exit Sub
        Select Case syntaxid
            Case "Text"
                save_colors(opt.SQL_Text_ForeColor, opt.SQL_Text_BackColor, opt.SQL_Text_Bold, opt.SQL_Text_Italic)
            Case "KeyWord"
                save_colors(opt.SQL_Keyword_ForeColor, opt.SQL_Keyword_BackColor, opt.SQL_Keyword_Bold, opt.SQL_Keyword_Italic)
            Case "Comment"
                save_colors(opt.SQL_Comment_ForeColor, opt.SQL_Comment_BackColor, opt.SQL_Comment_Bold, opt.SQL_Comment_Italic)
            Case "String"
                save_colors(opt.SQL_String_ForeColor, opt.SQL_String_BackColor, opt.SQL_String_Bold, opt.SQL_String_Italic)
            Case "Number"
                save_colors(opt.SQL_Number_ForeColor, opt.SQL_Number_BackColor, opt.SQL_Number_Bold, opt.SQL_Number_Italic)
            Case "Operator"
                save_colors(opt.SQL_Operator_ForeColor, opt.SQL_Operator_BackColor, opt.SQL_Operator_Bold, opt.SQL_Operator_Italic)
            Case "Column"
                save_colors(opt.SQL_Col_ForeColor, opt.SQL_Col_BackColor, opt.SQL_Col_Bold, opt.SQL_Col_Italic)
            Case "Table"
                save_colors(opt.SQL_Tab_ForeColor, opt.SQL_Tab_BackColor, opt.SQL_Tab_Bold, opt.SQL_Tab_Italic)
        End Select
        ' This is set even when syntaxid matched no Case and nothing was saved.
        ed_options_changed = True
    End Sub
    ''' <summary>
    ''' Forms a chain: chkauds enables chkaudq, chkaudq enables txtaudrow, and txtaudrow enables
    ''' txtaudcols. Each link also requires its own option to be unlocked. For example, with chkauds
    ''' checked and chkaudq unchecked, chkaudq is enabled while txtaudrow and txtaudcols are
    ''' disabled.
    ''' </summary>
    Private Sub set_audit_enabled()
        'Only enable these if enabled is selected
        chkaudq.Enabled = chkauds.CheckState = System.Windows.Forms.CheckState.Checked And Not opt.audit_results.locked
        txtaudrow.Enabled = chkaudq.CheckState = System.Windows.Forms.CheckState.Checked And Not opt.audit_rows.locked
        txtaudcols.Enabled = txtaudrow.Enabled And Not opt.audit_Width.locked
    End Sub
    ''' <summary>
    ''' Fills the element list with the eight names handled by save_syntax_changes and loads the
    ''' font and tab settings. These loads run inside a formload = True window, so handlers guarded
    ''' by formload do not save or prompt.
    ''' </summary>
    Sub setup_synt()
        lstsyntc.Items.Clear()
        lstsyntc.Items.Add("Text")
        lstsyntc.Items.Add("KeyWord")
        lstsyntc.Items.Add("Comment")
        lstsyntc.Items.Add("String")
        lstsyntc.Items.Add("Number")
        lstsyntc.Items.Add("Operator")
        lstsyntc.Items.Add("Column")
        lstsyntc.Items.Add("Table")
        chksyntcol.Visible = True
        ' SelectedIndex is set before formload becomes True, so any selection handler it raises
        ' runs under the formload value already in effect.
        lstsyntc.SelectedIndex = 0
        formload = True
        txtsynfont.Text = sql_fontname
        txtsynfs.Text = CStr(sql_fontsize)
        chksynmbold.CheckState = IIf(sql_fontbold, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
        chksynttab.CheckState = syntax_tabs
        txtsynts.Text = CStr(syntax_numtabs)
        ' Only a value of exactly 1 checks the box; any other value leaves it unchecked.
        If opt.SQL_AutoIndent.value = 1 Then
            chksynti.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chksynti.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' These overwrite the values just set from syntax_tabs and syntax_numtabs, so the option
        ' values are what the controls end up showing.
        chksynttab.Checked = opt.SQL_UseTabs.value
        txtsynts.Text = opt.SQL_TabSize.valueS
        formload = False

    End Sub

    Private Sub signon_msg()
        MsgBox("Note: this option only comes into effect the next time you sign onto a database")

    End Sub

    Private Sub chkadmin_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkadmin.CheckStateChanged
        ' A disabled checkbox returns early and leaves comallowc(2) unchanged; otherwise
        ' comallowc(2) is enabled only while the box is checked.
        If Not chkadmin.Enabled Then Exit Sub
        comallowc(2).Enabled = (chkadmin.CheckState = System.Windows.Forms.CheckState.Checked)
    End Sub
    Private Sub chkallows_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkallows.CheckStateChanged
        ' There is no Enabled check here, unlike chkadmin, so comallowc(0) follows the box even
        ' while the box is disabled.
        comallowc(0).Enabled = (chkallows.CheckState = System.Windows.Forms.CheckState.Checked)

    End Sub

    Private Sub chkaudq_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkaudq.CheckStateChanged
        set_audit_enabled()
    End Sub
    Private Sub chkauds_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkauds.CheckStateChanged
        ' Unchecking the parent also unchecks chkaudq. That raises chkaudq's own handler, so
        ' set_audit_enabled runs twice.
        If chkauds.CheckState = System.Windows.Forms.CheckState.Unchecked Then chkaudq.Checked = False
        set_audit_enabled()
    End Sub
    Private Sub chkblobs_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkblobs.CheckStateChanged
        Dim Index As Short = chkblobs.GetIndex(eventSender)
        ' A change to any box in the array marks the LOB options as changed.
        lobopt_changed = True

    End Sub
    Private Sub chkdebug_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdebug.CheckedChanged
        ' With Resume Next, a failing Kill, for example when the file does not exist, is ignored
        ' and init_dbug still runs. Unchecking the box does nothing here.
        On Error Resume Next
        If formload Then Exit Sub
        'Turn on debug
        If chkdebug.Checked Then
            set_debug_file()
            If MsgBox("Setting this option on will write debugging information to a file (" & dbugfile & ")" & vbNewLine & "This is useful for the developers to diagnose a problem you may be experiencing. " & vbNewLine & vbNewLine & "Do you want to clear the contents of the debug file now?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Kill(dbugfile)
                init_dbug()
            End If
        End If
    End Sub
    Private Sub chkdrivers_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdrivers.CheckStateChanged
        Dim driver_str As String
        If Not chkdrivers.Enabled Then Exit Sub
        ' fpdriver and comallowc(1) follow the checkbox. When checked, the driver list is reloaded
        ' using the string returned by get_driverlist.
        fpdriver.Visible = chkdrivers.Checked
        comallowc(1).Enabled = chkdrivers.Checked
        driver_str = get_driverlist()
        If Not chkdrivers.Checked Then
            If Not formload Then
                driver_str = ""
            End If
        Else
            load_drivers(True, driver_str)
        End If
    End Sub
    Private Sub chkedcheck_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkedcheck.CheckStateChanged
        ' The warning appears only when the user unchecks the box, not during loading.
        ' optedit_changed is set in every case.
        If Not formload And chkedcheck.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            MsgBox("This is an important safety mechanism. It is strongly recommended that you do not switch this off", MsgBoxStyle.Exclamation)
        End If
        optedit_changed = True
    End Sub
    Private Sub chkedel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkedel.CheckStateChanged
        optedit_changed = True
    End Sub

    Private Sub chkepupd_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkepupd.CheckStateChanged
        Dim Index As Short = chkepupd.GetIndex(eventSender)
        ' Any box in the array marks the edit options as changed.
        optedit_changed = True

    End Sub

    Private Sub chkhistdiff_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkhistdiff.CheckStateChanged
        ' Both history naming checkboxes set opthist_changed, whether they are checked or
        ' unchecked.
        opthist_changed = True
    End Sub

    Private Sub chkhistproc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkhistproc.CheckStateChanged
        opthist_changed = True
    End Sub

End Class
