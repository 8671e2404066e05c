Option Strict Off
Option Explicit On
Imports Xceed.Grid
''' <summary>
''' The options window's own routines that its other pieces call and no piece held: filling the
''' controls from the options (load_options), the driver list, the config-file grid, ODBC trace
''' state, syntax colours and the selection colour of open grids.
''' </summary>
Partial Friend Class dbaoptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the current options in the window. Tagged controls are filled by set_control_value;
    ''' the rest mirror what save_options reads back. Nothing here counts as a change.
    ''' </summary>
    Private Sub load_options()
        On Error GoTo err_load_options
        formload = True
        opt.ResetChanged()

        For Each c As System.Windows.Forms.Control In Me.Controls
            set_control_value(c)
        Next

        cmbrows.Text = IIf(opt.maxrows.value = 0, "No Limit", CStr(opt.maxrows.value))
        opt_num(IIf(opt.numjust.value, 1, 0)).Checked = True
        optcat(IIf(opt.use_odbc_functions.value, 1, 0)).Checked = True
        optenline(IIf(opt.edit_newline_top.value, 0, 1)).Checked = True
        optsafeo(IIf(opt.enforce_safemode.value, 1, 0)).Checked = True
        optbuttcap(IIf(opt.mdicap.value, 1, 0)).Checked = True
        If opt.binary_display.value >= 0 And opt.binary_display.value <= 2 Then opt_bin(opt.binary_display.value).Checked = True
        If opt.asyncmode.value >= 0 And opt.asyncmode.value <= 2 Then optcan(opt.asyncmode.value).Checked = True

        newbackcolor = opt.backcolor.value
        If newbackcolor.ToArgb = opt.backcolor.DefaultColor.ToArgb Then
            opt_back(0).Checked = True
        ElseIf newbackcolor.ToArgb = System.Drawing.SystemColors.Control.ToArgb Then
            opt_back(1).Checked = True
        Else
            opt_back(2).Checked = True
        End If

        txtheader.BackColor = opt.dbexplorer_header_backcolor.value
        txtheader.ForeColor = opt.dbexplorer_header_forecolor.value
        txtsel.BackColor = opt.grid_selection_back.value
        txtsel.ForeColor = opt.grid_selection_fore.value
        txtcolorh.BackColor = opt.grid_highlighted_row_color.value
        txtcolorf.BackColor = opt.grid_fixedcols_back.value
        txtbcolor.BackColor = opt.SQL_BackColor.value
        txthicolor.BackColor = opt.SQL_Highlight_CurrentLine_Colour.value
        txtfont.Text = opt.dbadata_fontname.value
        txtfontS.Text = opt.dbadata_fontsize.valueS
        txtfontscript.Text = opt.dbadata_fontscript.valueS

        Select Case opt.null_display.value
            Case "(null)" : lstnull.SelectedIndex = 0
            Case "" : lstnull.SelectedIndex = 1
            Case "NULL" : lstnull.SelectedIndex = 2
        End Select
        Select Case LCase(opt.semidelim.value)
            Case ";" : cmbdelim.Text = "Semicolon"
            Case "go" : cmbdelim.Text = "GO"
            Case " " : cmbdelim.Text = "None"
            Case Else : cmbdelim.Text = opt.semidelim.value
        End Select
        If opt.AutoReconnect.value >= 0 And opt.AutoReconnect.value < cmbrecon.Items.Count Then cmbrecon.SelectedIndex = opt.AutoReconnect.value

        chkdrivers.Checked = opt.driverlist.value <> ""
        chkdrivers.Enabled = Not opt.driverlist.locked
        fpdriver.Visible = chkdrivers.Checked
        load_drivers(Not opt.driverlist.locked, opt.driverlist.value)
        lstdriver.Enabled = Not opt.driverlist.locked

        chkdebug.Checked = dbug
        txtdbug.Text = dbugfile
        get_odbc_tracing()
        setup_synt()
        load_config()

        If db Is Nothing Then
            txtdbscurr.Text = ""
            txtprof1.Text = ""
        Else
            txtdbscurr.Text = db.dbms_name
            txtprof1.Text = If(db.OptProfile Is Nothing, "", db.OptProfile.ProfileName)
        End If
        load_profiles_grid()
        If cmbprof.Items.Count > 0 Then
            cmbprof.Text = IIf(txtprof1.Text <> "", txtprof1.Text, cmbprof.Items(0))
        End If
        load_profile_options_grid()

        ' The boxes that other boxes depend on are set now, so their dependants follow them.
        chkgridformatD.Enabled = chkgridformat.Checked And Not opt.grid_format_date.locked
        fplobs.Enabled = chklobs.Checked
        chkmultresult.Enabled = chkmultenab.Checked And Not opt.mult_result_sets.locked
        chkbindts.Enabled = Not chknative.Checked And Not opt.bind_to_char_timestamp.locked
        chkunicols.Enabled = chkunicode.Checked And Not opt.unicode_cols.locked
        chkmultb.Enabled = chkmult(0).Checked Or chkmult(1).Checked
        set_audit_enabled()
        ' A lock button is usable only while its box is checked and not locked already.
        Dim boxes() As CheckBox = {chkallows, chkdrivers, chkadmin, chksavepw, chkodbc, chkmon}
        For i As Integer = 0 To 5
            comallowc(i).Enabled = boxes(i).Checked And boxes(i).Enabled
        Next

        show_file_associations()
        formload = False
        lobopt_changed = False
        opthist_changed = False
        ed_options_changed = False
        optedit_changed = False
        changed_config = False
        Exit Sub

err_load_options:
        formload = False
        err_msg_simple("load_options", Err.Description, "")
    End Sub

    '----- ODBC drivers a user may connect through (opt.driverlist, "name;name;...")

    Private Function get_driverlist() As String
        Dim s As String = ""
        For Each itm As Object In lstdriver.CheckedItems
            s = s & CStr(itm) & ";"
        Next
        Return s
    End Function

    ''' <summary>
    ''' Lists the ODBC drivers, checking those in drvlist. With showall False only the listed
    ''' drivers are shown (the list is locked).
    ''' </summary>
    Private Sub load_drivers(ByVal showall As Boolean, ByVal drvlist As String)
        On Error GoTo err_load_drivers
        driverload = True
        lstdriver.Items.Clear()
        For Each d As aqtdbinterface.aqtdb_Driver In dbenv.GetDrivers
            Dim listed As Boolean = InStr(1, drvlist, d.DriverName & ";", CompareMethod.Text) > 0
            If showall Or listed Then lstdriver.Items.Add(d.DriverName, listed)
        Next
        driverload = False
        Exit Sub
err_load_drivers:
        driverload = False
        err_msg_simple("load_drivers", Err.Description, "")
    End Sub

    '----- config files for each kind of database (Inifiles dbs<n>, type<n>, ini<n>, adm<n>)

    ''' <summary>The database type codes offered in the config grid, shown as stored.</summary>
    Private Sub load_dbtypes(ByVal cbo As Xceed.Editors.WinComboBox)
        dbxref = New aqtxref
        cbo.Items.Clear()
        For Each code As String In Split("4,3,D,O,E,M,S,Y,B,I,V,P,A,X,Q,F,Z,N,C,H,MP,RB,PR,EX,R", ",")
            dbxref.additem(code, code)
            cbo.Items.Add(code)
        Next
    End Sub

    Private Sub load_config()
        On Error GoTo err_load_config
        Dim r As Xceed.Grid.DataRow
        Dim s As String
        xgconfig.DataRows.Clear()
        ' The same 36 entries that do_connect scans to find a database's config files.
        For i As Integer = 0 To 35
            s = Get_Setting(INIFILES, "dbs" & i, "", False, False)
            If s = "" Then Exit For
            r = xgconfig.DataRows.AddNew()
            r.Cells(0).Value = s
            r.Cells(1).Value = Get_Setting(INIFILES, "type" & i, "", False, False)
            r.Cells(2).Value = Get_Setting(INIFILES, "ini" & i, "", False, False)
            r.Cells(3).Value = Get_Setting(INIFILES, "adm" & i, "", False, False)
            r.EndEdit()
        Next
        changed_config = False
        Exit Sub
err_load_config:
        err_msg_simple("load_config", Err.Description, "")
    End Sub

    Private Sub get_odbc_tracing()
        Dim traceon As Boolean
        Dim tracefile As String = ""
        Dim f As Boolean = formload
        On Error Resume Next
        dbenv.GetODBCTraceInfo(traceon, tracefile)
        ' Shown only: the box must not switch tracing again.
        formload = True
        chkodbcon.Checked = traceon
        txtotrc.Text = tracefile
        formload = f
    End Sub

    '----- syntax colours: txtsyntfor shows the fore and back colour of the category in lstsyntc

    Private Sub lstsyntc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstsyntc.SelectedIndexChanged
        Dim l As Boolean = loading_syntax_colors
        loading_syntax_colors = True
        Select Case lstsyntc.Text
            Case "Text" : show_colors(opt.SQL_Text_ForeColor, opt.SQL_Text_BackColor, opt.SQL_Text_Bold, opt.SQL_Text_Italic)
            Case "KeyWord" : show_colors(opt.SQL_Keyword_ForeColor, opt.SQL_Keyword_BackColor, opt.SQL_Keyword_Bold, opt.SQL_Keyword_Italic)
            Case "Comment" : show_colors(opt.SQL_Comment_ForeColor, opt.SQL_Comment_BackColor, opt.SQL_Comment_Bold, opt.SQL_Comment_Italic)
            Case "String" : show_colors(opt.SQL_String_ForeColor, opt.SQL_String_BackColor, opt.SQL_String_Bold, opt.SQL_String_Italic)
            Case "Number" : show_colors(opt.SQL_Number_ForeColor, opt.SQL_Number_BackColor, opt.SQL_Number_Bold, opt.SQL_Number_Italic)
            Case "Operator" : show_colors(opt.SQL_Operator_ForeColor, opt.SQL_Operator_BackColor, opt.SQL_Operator_Bold, opt.SQL_Operator_Italic)
            Case "Column" : show_colors(opt.SQL_Col_ForeColor, opt.SQL_Col_BackColor, opt.SQL_Col_Bold, opt.SQL_Col_Italic)
            Case "Table" : show_colors(opt.SQL_Tab_ForeColor, opt.SQL_Tab_BackColor, opt.SQL_Tab_Bold, opt.SQL_Tab_Italic)
        End Select
        loading_syntax_colors = l
    End Sub

    Private Sub show_colors(ByVal fore As AQTOptionColor, ByVal back As AQTOptionColor, ByVal bold As AQTOptionBoolean, ByVal italic As AQTOptionBoolean)
        txtsyntfor.ForeColor = fore.value
        txtsyntfor.BackColor = back.value
        chksyntb.Checked = bold.value
        chksyntit.Checked = italic.value
    End Sub

    Private Sub save_colors(ByVal fore As AQTOptionColor, ByVal back As AQTOptionColor, ByVal bold As AQTOptionBoolean, ByVal italic As AQTOptionBoolean)
        fore.value = txtsyntfor.ForeColor
        back.value = txtsyntfor.BackColor
        bold.value = chksyntb.Checked
        italic.value = chksyntit.Checked
    End Sub

    ''' <summary>Puts a category's default colours in the sample, for save_syntax_changes to keep.</summary>
    Private Sub default_colors(ByVal fore As AQTOptionColor, ByVal back As AQTOptionColor, ByVal bold As AQTOptionBoolean, ByVal italic As AQTOptionBoolean)
        txtsyntfor.ForeColor = fore.DefaultColor
        txtsyntfor.BackColor = back.DefaultColor
        chksyntb.Checked = is_yes(bold.defaultval)
        chksyntit.Checked = is_yes(italic.defaultval)
    End Sub

    Private Sub chksyntit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksyntit.CheckStateChanged
        If loading_syntax_colors Then Exit Sub
        save_syntax_changes(lstsyntc.Text)
    End Sub

    ''' <summary>Open data windows take the new selection colours.</summary>
    Private Sub change_selection_color()
        For Each frm As dbadata In dbamdi.GetDataForms
            frm.xgData.SelectionBackColor = opt.grid_selection_back.value
            frm.xgData.SelectionForeColor = opt.grid_selection_fore.value
        Next
    End Sub

End Class
