' Runs the options dialog, where the settings held in the shared opt object are shown, edited and
' saved, and changes are pushed out to the windows already open in the main MDI form. Loading sets
' up the form, picks the starting tree page, fills the combo boxes and config grid, then calls
' load_options to fill the controls from the stored values. Checkbox handlers enable dependent
' controls or raise flags such as ed_options_changed and opthist_changed. They check the shared
' formload and loading_syntax_colors flags so that filling the controls does not count as an edit
' or show a warning. Saving runs save_options first and only calls opt.SaveOptions and closes when
' that returns a false result. The comallowc buttons lock a single boolean option into its saved
' locked value and then disable both the button and its checkbox.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Xceed.Grid
Imports VB = Microsoft.VisualBasic


Partial Friend Class dbaoptions
    Inherits Form



    ''' <summary>
    ''' Sets opthist_changed whichever element of the chkhistsql array changed, and does so even
    ''' while the form is loading.
    ''' </summary>
    Private Sub chkhistsql_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkhistsql.CheckStateChanged
        Dim Index As Short = chkhistsql.GetIndex(eventSender)
        opthist_changed = True


    End Sub


    Private Sub chklock_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Lock button 5 matches chkmon in comallowc_Click, so that lock is only offered while
    ''' monitoring is ticked.
    ''' </summary>
    Private Sub chkmon_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkmon.CheckStateChanged

        comallowc.Item(5).Enabled = chkmon.CheckState = CheckState.Checked

    End Sub


    ''' <summary>
    ''' The warning applies only to element 0. It is skipped during form load and when element 0 is
    ''' unticked, so unticking never shows a message.
    ''' </summary>
    Private Sub chkmorerows_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkmorerows.CheckStateChanged
        Dim Index As Short = chkmorerows.GetIndex(eventSender)
        If formload Or chkmorerows.Item(0).CheckState = CheckState.Unchecked Then Exit Sub

        If Index = 0 Then
            If chkmorerows.Item(0).CheckState = CheckState.Checked Then
                MsgBox("This option will leave your queries open if there are still rows to be fetched." & vbNewLine & _
                       "This can increase resource usage on your database. Use this option with caution and ensure you close your queries once " & _
                       "you have finished viewing your data.", MsgBoxStyle.Information)
            End If
        End If

    End Sub




    ''' <summary>
    ''' The chkmultb checkbox depends on the first two chkmult elements. It stays enabled while
    ''' either of them is ticked and is disabled only when both are unticked.
    ''' </summary>
    Private Sub chkmult_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkmult.CheckStateChanged
        Dim Index As Short = chkmult.GetIndex(eventSender)
        chkmultb.Enabled = chkmult.Item(0).CheckState = CheckState.Checked Or chkmult.Item(1).CheckState = CheckState.Checked

    End Sub


    ''' <summary>
    ''' During load the stored value is simply being shown, so the warning only appears when the
    ''' user ticks the box.
    ''' </summary>
    Private Sub chkmultresult_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkmultresult.CheckedChanged
        If formload Then Exit Sub
        If chkmultresult.CheckState = CheckState.Checked Then
            MsgBox("Warning: this option can cause severe performance problems. See Help for more details", MsgBoxStyle.Exclamation)
        End If
    End Sub




    ''' <summary>
    ''' Lock button 3 matches chksavepw in comallowc_Click, so saving passwords can only be locked
    ''' while it is ticked.
    ''' </summary>
    Private Sub chksavepw_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksavepw.CheckStateChanged


        comallowc.Item(3).Enabled = chksavepw.CheckState = CheckState.Checked

    End Sub



    ''' <summary>
    ''' The guard stops the controls being written back while they are filled for a newly selected
    ''' category. Otherwise filling them would save the same values again. Changes are saved under
    ''' the category named in lstsyntc.
    ''' </summary>
    Private Sub chksyntb_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksyntb.CheckStateChanged

        If loading_syntax_colors Then Exit Sub

        save_syntax_changes(lstsyntc.Text)

    End Sub

    ''' <summary>
    ''' An editor-option change is only noted when it comes from the user and not from load_options
    ''' filling the form.
    ''' </summary>
    Private Sub chksynti_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksynti.CheckStateChanged

        If Not formload Then ed_options_changed = True

    End Sub


    Private Sub chksynttab_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksynttab.CheckStateChanged

        If Not formload Then ed_options_changed = True

    End Sub

    ''' <summary>
    ''' The chkunicols option only applies when Unicode is on, so it is disabled otherwise.
    ''' </summary>
    Private Sub chkunicode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkunicode.CheckStateChanged

        chkunicols.Enabled = chkunicode.CheckState = CheckState.Checked

    End Sub



    Private Sub cmbdelim_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        lbldelim.Text = ""

    End Sub


    ''' <summary>
    ''' The offset of one matches the item order in load_combo_boxes. For example, "/" at index 1
    ''' becomes 0 and shows the Oracle note, and "GO" at index 2 becomes 1 and shows the SQL Server
    ''' note. Semicolon gives -1 and the last three items give 2 to 4, which all clear the label.
    ''' </summary>
    Private Sub cmbdelim_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdelim.SelectedIndexChanged

        Dim Index As Short = cmbdelim.SelectedIndex - 1

        Select Case Index
            Case 0
                lbldelim.Text = "/ at the start of a line is a delimiter commonly used in Oracle scripts"
            Case 1
                lbldelim.Text = "GO at the start of a line is a delimiter commonly used in Sybase and SQL Server scripts"
            Case Else
                lbldelim.Text = ""
        End Select

    End Sub



    ''' <summary>
    ''' Each button index maps to one checkbox: 0 chkallows, 1 chkdrivers, 2 chkadmin, 3 chksavepw,
    ''' 4 chkodbc, 5 chkmon. The checkbox's current state is what gets locked.
    ''' </summary>
    Private Sub comallowc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comallowc.Click
        Try
            Dim Index As Short = comallowc.GetIndex(eventSender)

            If MsgBox("WARNING: by clicking on this button, this option will be set permanently and you will never be able to change it. Do you wish to proceed with this?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub

            Dim chkallow As CheckBox = Nothing
            Select Case Index
                Case 0
                    chkallow = chkallows
                Case 1
                    chkallow = chkdrivers
                Case 2
                    chkallow = chkadmin
                Case 3
                    chkallow = chksavepw
                Case 4
                    chkallow = chkodbc
                Case 5
                    chkallow = chkmon
            End Select

            ' Locking the driver option needs at least one driver selected; with none, nothing
            ' is locked or saved.
            If Index = 1 AndAlso get_driverlist() = "" Then
                MsgBox("Select some Drivers from the list first")
                Exit Sub
            End If

            ' The checkbox Tag is expected to hold its AQTOptionBoolean. When it does not, no save
            ' is attempted and rc keeps whatever value it already had.
            Dim temp_state As AQTOptionBoolean = chkallow.Tag

            If Not temp_state Is Nothing Then
                temp_state.value = chkallow.Checked
                rc = temp_state.SaveLockedValue("Options")
            End If

            ' A zero rc means the locked value was stored. For the driver option, the driver list
            ' is also locked and the list is reloaded with only those drivers.
            If rc = 0 Then
                If Index = 1 Then

                    Dim drvlist As String = get_driverlist()

                    opt.driverlist.value = get_driverlist()
                    rc = opt.driverlist.SaveLockedValue("Options")
                    lstdriver.Enabled = False

                    load_drivers(False, drvlist)

                End If

                ' Disabling both the lock button and its checkbox keeps a locked option from being
                ' edited again in this session.
                comallowc.Item(Index).Enabled = False
                chkallow.Enabled = False

            Else
                MsgBox("You are unable to save this setting" & vbNewLine & _
                       "This setting is held in the LOCAL_MACHINE part of the Windows Registry. You may not have permission to update this")
            End If
        Catch ex As Exception
            err_msg_simple("dbaoptions > comallowc: ", ex.Message, "")
        End Try

    End Sub




    ''' <summary>
    ''' A cancelled directory dialog returns an empty string and leaves the text box unchanged. A
    ''' trailing backslash is added so the audit path joins directly with file names, for example
    ''' "C:\Audit" becomes "C:\Audit\".
    ''' </summary>
    Private Sub comaud_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comaud.Click

        Dim frm_audit As String

        Dim gdir As String = get_directory("Select Audit directory", txtauddir.Text, True)

        frm_audit = gdir
        If frm_audit = "" Then Exit Sub
        If Microsoft.VisualBasic.Right(frm_audit, 1) <> "\" Then frm_audit = frm_audit & "\"
        txtauddir.Text = frm_audit


    End Sub

    Private Sub comaudview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comaudview.Click

        On Error GoTo err_comaudview

        ' The audit file name depends on the current db, so the file shown belongs to the active
        ' connection.
        Dim audfile As String = audit.SetFileName(db)

        If fileexists(audfile) Then
            Shell(Get_EditFile_Command(audfile), AppWinStyle.NormalFocus)
        Else
            MsgBox("Audit file " & audfile & " does not exist. Either Auditing is not switched on, or you have not run any auditable statements.")
        End If

        Exit Sub

err_comaudview:
        err_msg_simple("audview", Err.Description)

    End Sub

    Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click, CloseToolStripMenuItem.Click


        Close()

    End Sub


    ''' <summary>
    ''' Rereads the configuration options and then refreshes the config grid from them.
    ''' </summary>
    Private Sub comconfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comconfig.Click
        config_get_options(True)
        load_config()
    End Sub


    ''' <summary>
    ''' Puts the default explorer font, size, row height and header colours into the controls only.
    ''' Nothing is stored until Save is pressed.
    ''' </summary>
    Private Sub comdbdef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdbdef.Click

        txtdbfont.Text = opt.db_fontname.defaultval
        txtdbfsize.Text = opt.db_fontsize.defaultval
        txtdbheight.Text = opt.db_rowheight.defaultval
        txtheader.BackColor = System.Drawing.Color.FromArgb(opt.dbexplorer_header_backcolor.defaultval)
        txtheader.ForeColor = System.Drawing.Color.White

        flash_caption(comdbdef)

    End Sub



    Private Sub comdbugc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdbugc.Click

        ' Errors are ignored so that a missing debug file does not stop the log from being started
        ' again by init_dbug.
        On Error Resume Next      'might not even be file to cope with

        Kill(dbugfile)
        flash_caption(comdbugc)

        init_dbug()

    End Sub

    ''' <summary>
    ''' Resets the option values first, then reloads every control from them, so the form shows the
    ''' defaults straight away.
    ''' </summary>
    Private Sub comdef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Comdef.Click, mendefault.Click

        opt.ResetOptions()

        load_options()

    End Sub

    Private Sub SetDefaultDirectory(ByVal Index As Short)

        'Sets the default directory, usually to the application directory, but also for queries and history
        'where "no" target directory makes it default to the default directory.
        Create_Dir_If_Doesnt_Exist(appdir)

        Select Case Index
            Case 0
                txtdefdir.Text = get_default_directory("d")
            Case 1
                txtcfgdir.Text = get_default_directory("c")
            Case 2
                txtquerydir.Text = get_default_directory("q")
            Case 3
                txthistdir.Text = ""
            Case 4
                txtlayoutdir.Text = ""
            Case 5
                txtstyledir.Text = ""
        End Select

    End Sub

    ''' <summary>
    ''' Index chooses both the text box, through GetDirTextBox, and where the dialog starts when
    ''' that box is empty. History falls back to defdir and then to the default directory. Layout
    ''' falls back to querydir, and Report Styles to the ReportStyles folder beside the executable.
    ''' The cache case (6) keeps its box value as the start point.
    ''' </summary>
    Private Sub SelectDirectory(ByVal Index As Integer, ByVal ShowDLDirectory As Boolean)
        On Error GoTo err_seldir

        Dim message As String = ""
        Dim gdir As String
        Dim dltarget As String = ""
        Dim dirname As String = GetDirTextBox(Index).Text

        Select Case Index
            Case 0
                If dirname = "" Then dirname = get_default_directory("d")
                message = "Default directory"
            Case 1
                If dirname = "" Then dirname = get_default_directory("c")
                message = "Directory for config files"
            Case 2
                If dirname = "" Then dirname = get_default_directory("q")
                message = "Directory for Saved Queries"
            Case 3
                If dirname = "" Then dirname = opt.defdir.value
                If dirname = "" Then dirname = get_default_directory("d")
                message = "Directory for History Queries"
            Case 4
                If dirname = "" Then dirname = opt.querydir.value
                message = "Directory for Layout Files"
            Case 5
                dltarget = file_dir(Application.ExecutablePath) & "ReportStyles"
                If dirname = "" Then dirname = dltarget
                message = "Directory for Report Styles"
            Case 6
                dltarget = opt.defdir.value & "\cache"
                message = "Disk Cache Directory"
        End Select


        gdir = get_directory(message, dirname, ShowDLDirectory)

        If gdir = "" Then Exit Sub

        ' A chosen path that does not exist is replaced by appdir instead of being stored.
        If Not direxists(gdir) Then
            gdir = appdir
        End If

        'only set if different to default
        Select Case Index
            Case 3
                If gdir = opt.defdir.value Then gdir = ""
            Case 4
                If gdir = opt.querydir.value Then gdir = ""
            Case 6
                If gdir = dltarget Then gdir = ""
        End Select

        GetDirTextBox(Index).Text = gdir
        Exit Sub

err_seldir:
        err_msg_simple("SelectDirectory", Err.Description)
    End Sub


    ''' <summary>
    ''' Only button 1 does anything: it selects the "AQT1" style. Button 0 leaves the style alone.
    ''' </summary>
    Private Sub comfav_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comfav.Click

        Dim Index As Short = comfav.GetIndex(eventSender)

        Select Case Index
            Case 0
            Case 1
                cmbstyle.Text = "AQT1"
        End Select

    End Sub


    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click

        menhelp_Click(menhelp, New System.EventArgs())

    End Sub


    ''' <summary>
    ''' Any error, including one from the trace call, jumps to the label and ends the handler
    ''' without a message.
    ''' </summary>
    Private Sub comotrcf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comotrcf.Click
        On Error GoTo err_otrcf
        dlgSave.Filter = "Log Files (*.log)|*.log"
        dlgSave.FileName = txtotrc.Text
        dlgSave.FilterIndex = 2
        dlgSave.ShowDialog()
        txtotrc.Text = dlgSave.FileName
        ' The trace file name is passed to dbenv with a trailing null character added. Tracing
        ' details are then read back so the form shows the new state.
        dbenv.SetODBCTraceFile((txtotrc.Text & vbNullChar))
        get_odbc_tracing()
        Exit Sub
err_otrcf:
    End Sub

    Private Sub comov_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comov.Click
        Dim v_ret As Object
        On Error Resume Next
        If Not fileexists(txtotrc.Text) Then
            MsgBox("Trace file does not exist")
            Exit Sub
        End If
        v_ret = Shell(Get_EditFile_Command(txtotrc.Text), AppWinStyle.NormalFocus)
    End Sub


    Private Sub comreg_Click()


    End Sub

    ''' <summary>
    ''' A true result from save_options keeps the dialog open and skips opt.SaveOptions. Only a
    ''' false result saves the options and closes the form.
    ''' </summary>
    Private Sub comsave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsave.Click, mensave.Click
        Dim retc As Object

        retc = save_options()
        If retc Then Exit Sub
        opt.SaveOptions()
        Close()

    End Sub

    ''' <summary>
    ''' Each data form is restyled with the stylesheet chosen for its own db, so forms on different
    ''' connections can end up with different styles.
    ''' </summary>
    Public Sub change_dbadata_style(ByVal stylesheetname As String)

        Try
            For Each frm As dbadata In dbamdi.GetDataForms
                GridApplyStyle(frm.xgData, opt.stylesheet_name(frm.db))
            Next
        Catch ex As Exception
            err_msg_simple("change_dbadata_style", ex.Message)
        End Try

    End Sub

    Public Sub change_dbatab_style(ByVal stylesheetname As String, ByVal middlegrid As Boolean)

        Try


            For Each frm As Form In dbamdi.MdiChildren
                If TypeOf frm Is dbatab Then
                    Dim dbaf As dbatab = CType(frm, dbatab)
                    dbaf.set_style(middlegrid)
                End If
            Next
        Catch ex As Exception
            err_msg_simple("change_dbatab_style", ex.Message, "")
        End Try


    End Sub

    ''' <summary>
    ''' Panels and lblobj take the header colour as their background. The three labels take the fore
    ''' colour, so header text stays readable on any background.
    ''' </summary>
    Public Sub change_dbatab_headercolor(ByVal headercolor As Color, ByVal forecolor As Color)


        For Each frm As Form In dbamdi.MdiChildren
            If TypeOf frm Is dbatab Then
                Dim dbaf As dbatab = CType(frm, dbatab)
                dbaf.pnltv.BackColor = headercolor
                dbaf.pnlobjlist.BackColor = headercolor
                dbaf.lblobj.BackColor = headercolor
                dbaf.pnlobjdet.BackColor = headercolor
                dbaf.lbltv.ForeColor = forecolor
                dbaf.lblobj.ForeColor = forecolor
                dbaf.lbldet.ForeColor = forecolor
            End If
        Next

    End Sub

    Public Sub change_readonly()


        For Each frm As Form In dbamdi.MdiChildren
            If TypeOf frm Is dbatab Then
                Dim dbaf As dbatab = CType(frm, dbatab)

                dbaf.set_readonlymode()

            End If
        Next

    End Sub

    ''' <summary>
    ''' Only SQL editor windows among the MDI children are affected. Each editor control is
    ''' recoloured through ec_set_backcolor.
    ''' </summary>
    Public Sub change_sql_backcolor()
        For Each frm As Form In dbamdi.MdiChildren
            If TypeOf frm Is dbasql Then
                Dim dbaf As dbasql = CType(frm, dbasql)
                ec_set_backcolor(dbaf.ec, Nothing)
            End If
        Next
    End Sub

    Private Sub change_sql_currentlinecolor()
        For Each dbaf As dbasql In dbamdi.GetSQLForms
            ec_set_currentlinecolor(dbaf.ec, Nothing)
        Next
    End Sub

    Private Sub change_sql_selectionmode()

    End Sub

    ''' <summary>
    ''' Every explorer window is refreshed through set_showadm with False.
    ''' </summary>
    Public Sub change_showadm()

        For Each frm As Form In dbamdi.MdiChildren
            If TypeOf frm Is dbatab Then
                Dim dbaf As dbatab = CType(frm, dbatab)
                dbaf.set_showadm(False)
            End If
        Next

    End Sub


    Private Sub comsyned_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsyned.Click

        edit_file(keywords1_file)

    End Sub

    Private Sub comsynreset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsynreset.Click

        set_default_colors(False)

    End Sub

    ''' <summary>
    ''' Button 0 edits the foreground and any other button the background. The category is saved
    ''' only when the colour really changed, so cancelling or choosing the same colour writes
    ''' nothing. Errors exit silently.
    ''' </summary>
    Private Sub comsyntc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsyntc.Click
        Dim Index As Short = comsyntc.GetIndex(eventSender)
        On Error GoTo err_comsyntc
        If Index = 0 Then 'foreground
            dlgColor.Color = txtsyntfor.ForeColor
            If dlgColor.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            If Not Object.Equals(txtsyntfor.ForeColor, dlgColor.Color) Then
                txtsyntfor.ForeColor = dlgColor.Color
                save_syntax_changes(lstsyntc.Text)
            End If
        Else 'background
            dlgColor.Color = txtsyntfor.BackColor
            If dlgColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If Not Object.Equals(txtsyntfor.BackColor, dlgColor.Color) Then
                txtsyntfor.BackColor = dlgColor.Color
                save_syntax_changes(lstsyntc.Text)
            End If
        End If

        Exit Sub
err_comsyntc:

    End Sub



    Private Sub comsyntf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsyntf.Click
        On Error GoTo err_comsyntf
        ' Val reads the leading number of the size text, so "10.5pt" gives 10.5. Text that gives 0
        ' makes the Font constructor throw, and the error label then exits with nothing changed.
        Dim fsize As Single = Val(txtsynfs.Text)
        dlgFont.Font = New Font(txtsynfont.Text, fsize, font_bold(sql_fontbold))
        If dlgFont.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        txtsynfont.Text = dlgFont.Font.Name
        txtsynfs.Text = dlgFont.Font.Size
        chksynmbold.CheckState = IIf(dlgFont.Font.Bold, CheckState.Checked, CheckState.Unchecked)

        ' The chosen font is copied into the shared editor font variables before ed_save_font
        ' saves it.
        sql_fontname = txtsynfont.Text
        sql_fontsize = txtsynfs.Text
        sql_fontbold = chksynmbold.CheckState = CheckState.Checked

        ed_save_font()
        Exit Sub
err_comsyntf:

    End Sub


    Private Sub comtrace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comtrace.Click

        show_debug_file()

    End Sub

    Private Sub comunitf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comunitf.Click

        On Error GoTo err_comunitf

        ' With Option Strict Off, the size text is converted to a number. Setting
        ' unicode_font_changed records the change for the save path.
        dlgFont.Font = New Font(txtunifont.Text, txtunifs.Text)
        If dlgFont.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        txtunifont.Text = dlgFont.Font.Name
        txtunifs.Text = dlgFont.Font.Size
        unicode_font_changed = True
        Exit Sub
err_comunitf:


    End Sub


    ''' <summary>
    ''' The order matters here. Tags and combo lists must exist before load_options fills the
    ''' controls at the end, and the tree page is chosen before the options are loaded.
    ''' </summary>
    Private Sub dbaoptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_load

        initialise_form(Me)
        initialise_tooltip(ToolTip1)

        build_tv(opt.DLEnableInterface.value)

        Me.Width = 770
        Me.Height = 700

        set_backcolor(Me)

        'also do menubar
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is ToolStrip Then
                init_menubar(CType(ctl, ToolStrip))
            End If
            If TypeOf ctl Is MenuStrip Then
                init_menubar(CType(ctl, MenuStrip))
            End If
        Next
        set_menu_image(menhelp, "help")

        set_tags()

        load_combo_boxes()

        'set focus to tree node first
        tvopt.SelectedNode = tvopt.Nodes(1)
        ' Nodes(1) is the fallback page. The search covers the tree's three levels (the main
        ' Options menu asks for "winlist", under Options > General), and a later match for
        ' start_tab replaces an earlier one.
        Dim tst As TreeNode = tvopt.Nodes(1)

        For Each ch As TreeNode In tvopt.Nodes
            If ch.Name = start_tab Then tst = ch
            For Each ch1 As TreeNode In ch.Nodes
                If ch1.Name = start_tab Then tst = ch1
                For Each ch2 As TreeNode In ch1.Nodes
                    If ch2.Name = start_tab Then tst = ch2
                Next
            Next
        Next

        tvopt.SelectedNode = tst
        nodeclick(tst)

        tvopt.Nodes(0).EnsureVisible()

        ' Registration types "R" and "X" unlock the extra-rows option and the fprows and fpcols
        ' controls, and hide the unregistered labels. Any other value does the reverse.
        If regtype = "R" Or regtype = "X" Then
            lblunreg.Visible = False
            lblunreg2.Visible = False
            pict36.Enabled = True
            chkmorerows.Item(0).Enabled = True
            fprows.Enabled = True
            fpcols.Enabled = True
        Else
            lblunreg.Visible = True
            lblunreg2.Visible = True
            pict36.Enabled = False
            chkmorerows.Item(0).Enabled = False
            fprows.Enabled = False
            fpcols.Enabled = False
        End If

        ' The config grid gets four text columns. Column 1 (Dbs Type) is edited through a combo
        ' box that load_dbtypes fills with the known database types.
        Dim dbom As New Xceed.Editors.WinComboBox
        grid_setup_xg(xgconfig, True, True)

        grid_setcols_xg(xgconfig, "Dbs Identifier,Dbs Type,Cfg File Name,Adm File Name", , False, , , "f,f,f,f", True)
        With xgconfig
            .ReadOnly = False
            .Columns.Item(1).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(dbom)
        End With

        cmr.AllowSort = False
        drt.FitHeightToEditors = True
        load_dbtypes(dbom)

        ' The visibility of chksaveopt follows ralmevel.
        chksaveopt.Visible = ralmevel

        profiles_changed = False
        ' When profiles are locked, lblprof keeps its designer text and lblprofopt copies it
        ' either way.
        If Not OptionProfiles_Locked Then
            lblprof.Text = "Click on Save to save your changes"
        End If
        lblprofopt.Text = lblprof.Text

        load_options()

        Exit Sub


err_load:
        err_msg_simple("load_options", Err.Description)

    End Sub


    ''' <summary>
    ''' The delimiter order must stay as it is, because cmbdelim_SelectedIndexChanged finds the "/"
    ''' and "GO" notes by position. Only the row list offers "No Limit"; the column list ends at
    ''' 100000.
    ''' </summary>
    Sub load_combo_boxes()

        cmbdelim.Items.Clear()
        cmbdelim.Items.Add("Semicolon")
        cmbdelim.Items.Add("/")
        cmbdelim.Items.Add("GO")
        cmbdelim.Items.Add("#")
        cmbdelim.Items.Add("@")
        cmbdelim.Items.Add("None")

        load_style_boxes()

        cmbrows.Items.Clear()
        cmbrows.Items.Add("50")
        cmbrows.Items.Add("200")
        cmbrows.Items.Add("500")
        cmbrows.Items.Add("1000")
        cmbrows.Items.Add("10000")
        cmbrows.Items.Add("100000")
        cmbrows.Items.Add("No Limit")

        cmbcols.Items.Clear()
        cmbcols.Items.Add("50")
        cmbcols.Items.Add("200")
        cmbcols.Items.Add("500")
        cmbcols.Items.Add("1000")
        cmbcols.Items.Add("10000")
        cmbcols.Items.Add(CStr(100000))

        lstnull.Items.Clear()
        lstnull.Items.Add("(null)")
        lstnull.Items.Add("blank")
        lstnull.Items.Add("NULL")

    End Sub

    ''' <summary>
    ''' Each of the three style lists is filled from the available stylesheets and then set to its
    ''' stored name. These are the general grid style and the explorer main and result styles.
    ''' </summary>
    Sub load_style_boxes()
        load_styles(cmbstyle, Nothing)
        load_styles(cmbstyleX, Nothing)
        load_styles(cmbstyleXR, Nothing)

        cmbstyle.Text = opt.stylesheet_name.value
        cmbstyleX.Text = opt.stylesheet_name_dbexplorerM.value
        cmbstyleXR.Text = opt.stylesheet_name_dbexplorerR.value
    End Sub


    Private Sub dbaoptions_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs)
    End Sub

    Private Sub frmodbc_DragDrop(ByRef source As System.Windows.Forms.Control, ByRef x As Single, ByRef y As Single)

    End Sub

    Private Sub frmopt_DragDrop(ByRef index As Short, ByRef source As System.Windows.Forms.Control, ByRef x As Single, ByRef y As Single)

    End Sub

    Private Sub fptrace_Check(ByRef Checked As Boolean, ByRef Cancel As Boolean)

    End Sub

    Private Sub fplobs_Check(ByRef Checked As Boolean, ByRef Cancel As Boolean)

    End Sub

    '----- Selection changed

    Private Sub lstdriver_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' While chkdrivers is disabled, for example after the driver option has been locked, focus is
    ''' sent back to the tree so the driver list cannot be used from the keyboard.
    ''' </summary>
    Private Sub lstdriver_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstdriver.Enter

        If Not chkdrivers.Enabled Then tvopt.Focus()

    End Sub


End Class
