' Runs the sign-on dialog: the user picks a data source, a driver with a file, or recent entries,
' a connection is made through do_connect, and the choices are saved to the "Signon" settings.
' dbasign_Load reads those settings, fills the data source and recent lists, and restores checkbox
' states from a seven-character flags string. comsign_Click writes that string back in the same
' layout after a successful sign-on. signon reports success only by setting the shared signedonok
' field, so each caller clears it before the call and tests it afterward.
' lstdriver_SelectedIndexChanged sets the shared filetype code, which comsel_Click uses to choose
' between a file dialog and a directory picker.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Security.Permissions

Partial Friend Class dbasign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog depends on filetype. Access, Excel and SQLite codes open a file dialog filtered
    ''' by extension, starting in the application folder. Text and dBase codes pick a directory
    ''' instead. An empty or unknown filetype, or a cancelled dialog, leaves result empty, so the
    ''' form fields and the connection string are left unchanged.
    ''' </summary>
    Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        Dim result, dtitle, filter, tt As String
        Dim flags As Short
        Dim def_dir As String
        result = ""
        dtitle = lstdriver.Text
        Select Case filetype
            Case "A" 'access
                def_dir = My.Application.Info.DirectoryPath
                filter = "MS Access Database (*.mdb)|*.mdb"
                flags = 1
                tt = "Select Database"
                result = ModFile.get_open_file_name(def_dir, filter, flags, tt, dbamdi.dlgOpen, "")
            Case "X" 'excel
                def_dir = My.Application.Info.DirectoryPath
                filter = "Excel Files (*.xls)|*.xls"
                flags = 1
                tt = "Select File"
                result = ModFile.get_open_file_name(def_dir, filter, flags, tt, dbamdi.dlgOpen, "")
            Case "T", "D" 'text or Dbase
                tt = "Select directory containing files"
                def_dir = My.Application.Info.DirectoryPath
                result = get_directory(tt, def_dir, True)
            Case "A7" 'access 2007
                def_dir = My.Application.Info.DirectoryPath
                filter = "MS Access Database (*.mdb)|*.mdb|MS Access 2007 Database (*.accdb)|*.accdb"
                flags = 1
                tt = "Select Database"
                result = ModFile.get_open_file_name(def_dir, filter, flags, tt, dbamdi.dlgOpen, "")
            Case "L" 'Sqlite
                def_dir = My.Application.Info.DirectoryPath
                filter = "SQLite Database (*.db)|*.db"
                flags = 1
                tt = "Select Database"
                result = ModFile.get_open_file_name(def_dir, filter, flags, tt, dbamdi.dlgOpen, "")
            Case Else
        End Select
        If result = "" Then
        Else
            ' txtname gets only the file_fname part of the path, while txtfname keeps the full
            ' path. signon prefers txtname as the source name whenever a connection string is
            ' used.
            txtname.Text = file_fname(result)
            txtfname.Text = result
            set_connection_string(lstdriver.Text, result, filetype)
        End If
    End Sub
    ''' <summary>
    ''' Applies a new limit on remembered databases. An unchanged value only flashes the button, and
    ''' an out-of-range value is rejected and the textbox reset. A lower limit trims the list before
    ''' the setting is saved and reloaded. Example: with 12 entries and a new limit of 10,
    ''' purge_database_list gets 11, and entries 12 and 11 are removed from recentdbs.
    ''' </summary>
    Private Sub comset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comset.Click
        On Error GoTo vb_hyp_err
        Dim ts As Integer
        Dim rp As DB_list_type
        Dim newnum, tidx As Short
        Dim section, valuename, value As String
        Dim machine_key, machine_key_only, deleted_syskey As Boolean

        ' Val returns 0 for non-numeric text, which then fails the 1 to 200 range check below.
        ts = Val(txtrecent.Text)
        If ts = opt_num_recent_databases Then
        ElseIf ts < 1 Or ts > 200 Then
            MsgBox("Invalid value - must be between 1 and 200", MsgBoxStyle.Exclamation)
            txtrecent.Text = opt_num_recent_databases
            Exit Sub
        Else
            If ts < recentdbs.Count Then
                newnum = ts + 1
                purge_database_list(newnum)
                ' Removing from the highest index downward keeps the 1-based indexes still to be
                ' visited valid after each removal.
                For tidx = recentdbs.Count To ts + 1 Step -1
                    rp = CType(recentdbs.Item(tidx), DB_list_type)
                    recentdbs.Remove(rp.key)
                Next
            End If
            opt_num_recent_databases = ts
            section = "Options"
            valuename = "NumRecent"
            value = CStr(ts)
            machine_key = False
            machine_key_only = False
            deleted_syskey = False
            Call Save_Setting(section, valuename, value, machine_key, machine_key_only, deleted_syskey)
            Call load_recent()
        End If
        Call flash_caption(comset)
        Exit Sub
vb_hyp_err:
        Call err_msg_simple("comset", Err.Description, "")
        Exit Sub
    End Sub
    Private Sub comsign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsign.Click
        ' When several recent entries are selected, each one is signed on in turn with its own
        ' stored settings. The loop stops at the first failure and leaves the form open; the form
        ' closes only after every entry succeeds. A single selection falls through to the path
        ' below, which reads the form fields.
        If fprec.Visible And lvrecent.SelectedItems.Count > 1 Then
            ' The array has one slot more than the count, so it can be filled and read from index
            ' 1 like the loops.
            Dim rp(lvrecent.SelectedItems.Count) As DB_list_type
            Dim pc, ni As Short
            For pc = 1 To lvrecent.SelectedItems.Count
                rp(pc) = CType(lvrecent.SelectedItems.Item(pc - 1).Tag, DB_list_type)
            Next
            For ni = 1 To lvrecent.SelectedItems.Count
                signedonok = False
                signon(rp(ni).dbs, rp(ni).uid, do_dec(rp(ni).pwd), rp(ni).database, rp(ni).prompt_type, rp(ni).connect_string, rp(ni).oracle_priv)
                If Not signedonok Then
                    Exit Sub
                End If
            Next
            If signedonok Then
                Close()
                Exit Sub
            End If
        End If
        signon_dbs = txtsys.Text
        signon_uid = txtuid.Text
        signon_pwd = txtpass.Text
        Dim database As String
        Dim prompt_type As Short
        ' A database name is passed only when chkdbs is unchecked and txtdbs has text; otherwise
        ' an empty name goes to signon.
        If chkdbs.CheckState = System.Windows.Forms.CheckState.Unchecked And Len(txtdbs.Text) > 0 Then
            database = txtdbs.Text
        Else
            database = ""
        End If
        Dim conn As String
        ' If the connection panel is hidden, a sign-on needs either a data source name or a
        ' connection string.
        If fpconn.Visible = False And Len(signon_dbs) = 0 And Len(txtconn.Text) = 0 Then
            MsgBox("Select a Database")
            Exit Sub
        End If
        If fpconn.Visible And Len(txtconn.Text) = 0 Then
            MsgBox("Select a Driver")
            Exit Sub
        End If
        ' With chkpass checked, the password is cleared. Otherwise an empty password also clears
        ' the user id, so a user id is never sent without a password on that path.
        If chkpass.CheckState = System.Windows.Forms.CheckState.Checked Then
            signon_pwd = ""
            If Len(signon_uid) = 0 Then
            End If
        Else
            If Len(signon_pwd) = 0 Then
                signon_uid = ""
            End If
        End If
        ' If the box still holds DISPLAY_PWD and its Tag is set, the Tag passed through do_dec
        ' replaces the box text as the password.
        If signon_pwd = DISPLAY_PWD And txtpass.Tag <> "" Then
            signon_pwd = do_dec(CStr(txtpass.Tag))
        End If
        ' chkprompt gives 2 and chkprompt2 gives 1. chkprompt wins when both are checked, and
        ' neither gives 0.
        If chkprompt.CheckState = System.Windows.Forms.CheckState.Checked Then
            prompt_type = 2
        ElseIf chkprompt2.CheckState = System.Windows.Forms.CheckState.Checked Then
            prompt_type = 1
        Else
            prompt_type = 0
        End If
        Dim key, wh As String
        conn = ""
        ' A connection-string sign-on is raised to at least prompt type 1. If there is no data
        ' source name, one is taken from the brace part of the string through text_between and
        ' text_before. When that yields nothing, the name is "Connection".
        If fpconn.Visible Or (fprec.Visible And txtconn.Text <> "") Then
            conn = txtconn.Text
            If prompt_type = 0 Then prompt_type = 1
            If signon_dbs = "" Then
                key = "{"
                wh = "}"
                signon_dbs = text_between(conn, key, wh)
                wh = "("
                signon_dbs = text_before(signon_dbs, wh)
                If signon_dbs = "" Then signon_dbs = "Connection"
            End If
        End If
        signedonok = False
        ' signedonok was cleared just above because signon only ever sets it to True.
        signon(signon_dbs, signon_uid, signon_pwd, database, prompt_type, conn, cmboracleuser.Text)
        If signedonok Then
            Dim section, valuename, value As String
            Dim machine_key, machine_key_only, deleted_syskey As Boolean
            section = "Signon"
            valuename = "Uid"
            machine_key = False
            machine_key_only = False
            deleted_syskey = False
            ' The saved Uid is the value after the password rules above, so it is empty when no
            ' password was given. Dbs is saved from the raw txtsys text, not the name derived from
            ' a connection string.
            Call Save_Setting(section, valuename, signon_uid, machine_key, machine_key_only, deleted_syskey)
            section = "Signon"
            valuename = "Dbs"
            value = txtsys.Text
            deleted_syskey = False
            machine_key_only = False
            machine_key = False
            Call Save_Setting(section, valuename, value, machine_key, machine_key_only, deleted_syskey)

            ' After a password-expiry retry, prompted sign-on is unchecked here, before its state
            ' is read into sflags below, so it is not persisted.
            If have_had_pwd_locked Then chkprompt.CheckState = System.Windows.Forms.CheckState.Unchecked
            Dim sdircon As Short
            ' sdircon is 0 for optstype(0), 2 for optstype(2), and 1 otherwise.
            sdircon = IIf(optstype(0).Checked, 0, IIf(optstype(2).Checked, 2, 1))
            ' The seven characters are, in order: chkpass, chkprompt, chkprompt2, sdircon,
            ' chkrpass, fpmore shown, chksetpwd. dbasign_Load reads them back by position.
            ' Example: only chkprompt and chkrpass checked, with optstype(2) and fpmore hidden,
            ' gives "0102100".
            sflags = CStr(chkpass.CheckState) & chkprompt.CheckState & chkprompt2.CheckState & sdircon & chkrpass.CheckState & IIf(fpmore.Visible = True, 1, 0) & chksetpwd.CheckState
            section = "Signon"
            valuename = "Flags"
            machine_key = False
            machine_key_only = False
            deleted_syskey = False
            Call Save_Setting(section, valuename, sflags, machine_key, machine_key_only, deleted_syskey)
            ' sqldbs is written as trimmed text or as empty, so dbasign_Load's empty test decides
            ' whether chkdbs starts checked.
            If chkdbs.CheckState = System.Windows.Forms.CheckState.Unchecked And txtdbs.Text <> "" Then
                section = "Signon"
                valuename = "sqldbs"
                value = Trim(txtdbs.Text)
                machine_key = False
                machine_key_only = False
                deleted_syskey = False
                Call Save_Setting(section, valuename, value, machine_key, machine_key_only, deleted_syskey)
            Else
                section = "Signon"
                valuename = "sqldbs"
                value = ""
                machine_key = False
                machine_key_only = False
                deleted_syskey = False
                Call Save_Setting(section, valuename, value, machine_key, machine_key_only, deleted_syskey)
            End If
            If chkshowpw.Checked Then
                chkshowpw.Checked = False
            End If
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Connects through do_connect. The only success signal is setting signedonok; every failure
    ''' path exits with it unchanged. dsn_name stays empty when dbs is not in lvdbs, which also
    ''' skips the Informix check.
    ''' </summary>
    Private Sub signon(ByVal dbs As String, ByVal userid As String, ByVal pwd As String, ByVal database As String, ByVal prompt_type As Integer, ByVal conn As String, ByVal oraclepriv As String)
        On Error GoTo vb_hyp_err
        Dim i As Short
        Dim terr, msgbox_title As String
        Dim tsource As String = dbs
        Dim tuser As String = userid
        Dim tpwd As String = pwd
        Dim tsys As String = ""
        Dim dsn_name As String = ""
        'see if the select system has not been changed
        For i = 1 To lvdbs.Items.Count()
            If lvdbs.Items.Item(i - 1).Text = dbs Then
                dsn_name = lvdbs.Items.Item(i - 1).SubItems.Item(0).Text
                Exit For
            End If
        Next
        'check if informix and the pwd is blank
        If InStr(1, dsn_name, "informix", VB.CompareMethod.Text) > 0 And pwd = "" Then
            MsgBox("For Informix you must specify a userid and password")
            Exit Sub
        End If
        ' With a connection string, the source name comes from txtname, or is derived from the
        ' string as in comsign_Click when txtname is empty.
        If conn <> "" Then
            If prompt_type = 0 Then prompt_type = 1
            Dim key, wh As String
            tsource = txtname.Text
            If tsource = "" Then
                key = "{"
                wh = "}"
                tsource = text_between(conn, key, wh)
                wh = "("
                tsource = text_before(tsource, wh)
                If tsource = "" Then tsource = "Connection"
            End If
        End If
        Cursor.Current = Cursors.WaitCursor
        ' do_connect returns error text, and an empty result means success. The cursor is reset
        ' right after the call, because the error handler resets it separately.
        terr = do_connect(conn, tsource, tuser, tpwd, database, prompt_type, Me, ToolStripStatusLabel1, True, chkrpass.CheckState = System.Windows.Forms.CheckState.Checked, oraclepriv, have_had_pwd_locked, tsys, "", dsn_name, Nothing, "", Nothing)
        Cursor.Current = Cursors.Default
        If Len(terr) > 0 Then
            ' A result of "100" exits with no message and signedonok still False.
            If terr = "100" Then
                Exit Sub
            ElseIf InStr(terr, "ORA-28001", VB.CompareMethod.Binary) > 0 Then
                showform(True)
                chkprompt.Checked = True
                MsgBox("Your password has expired. " & vbNewLine & "Your Connect Options have been changed to do a Prompted Signon. Please sign on again." & vbNewLine & "The Oracle ODBC Driver should then show you a window in which you can change the password", MsgBoxStyle.Information)
                have_had_pwd_locked = True
                Exit Sub
            End If
        End If
        If Len(terr) > 0 Then
            msgbox_title = "Signon to " & dbs & " failed"
            MsgBox(msgbox_title & vbNewLine & terr, MsgBoxStyle.MsgBoxHelp, "Signon Error")
            ToolStripStatusLabel1.Text = msgbox_title
            Exit Sub
        Else
            signedonok = True
        End If
        Exit Sub
vb_hyp_err:
        Call err_msg_simple("signon", Err.Description, "")
        ' The handler shows errmsg in the status bar and restores the cursor, because an error
        ' inside do_connect would skip the normal reset.
        ToolStripStatusLabel1.Text = errmsg
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    Private Sub comsign_Click_old()
    End Sub
    ''' <summary>
    ''' Re-applies option-driven state each time the form is activated. Admin buttons and the layout
    ''' are only redone when the wanted state differs from showing_admin_buttons.
    ''' </summary>
    Private Sub dbasign_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If opt.disable_save_pwd.value Then
            chkrpass.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkrpass.Enabled = False
        Else
            ' pwd_checked holds the fifth flag character restored in dbasign_Load.
            chkrpass.CheckState = pwd_checked
            chkrpass.Enabled = True
        End If
        Dim wantadmin As Boolean
        wantadmin = Not opt.disable_odbc_admin.value
        If wantadmin <> showing_admin_buttons Then
            fpnew.Visible = wantadmin
            set_fprec2_buttons(wantadmin)
            showing_admin_buttons = wantadmin
            dbasign_Resize(Me, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' i is advanced after each stage so the error message shows which stage of loading failed.
    ''' </summary>
    Private Sub dbasign_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo vb_hyp_err
        Dim i, j As Short
        Dim def As String
        Dim rs As DB_list_type
        initialise_form(Me)
        initialise_tooltip(ToolTip1)
        i = 0
        window_setpos_simple(Me, 3, 30, "Signon", True, False, 0, 0, 0, 0, False)
        i = i + 1

        'shrink form
        j = lbltsys.Top + lbltsys.Height + 5
        fprec.Top = j
        fprec.Left = 5
        fpconn.Top = j
        fpconn.Left = 5
        fpdb.Top = j
        fpdb.Left = 5

        ' fpmore_height is kept so dbasign_Resize can add it and dbasign_FormClosed can take it
        ' off the saved height.
        fpmore_height = fpmore.Height + lblmore.Height + 5
        showing_advanced = False

        num_datasources = 0
        i = i + 1
        Call do_caption()
        lvdbs_so = New ListViewColumnSorter()
        lvrecent_so = New ListViewColumnSorter()
        lvdbs.ListViewItemSorter = lvdbs_so
        lvrecent.ListViewItemSorter = lvrecent_so
        i = i + 1
        ToolStripStatusLabel1.Text = regmsg
        i = i + 1
        def = Get_Setting("Signon", "Dbstype", "(all)", False, False)
        ' The default "0000000" has the seven positions written by comsign_Click. A shorter or
        ' non-numeric stored value makes the CShort calls below fail, and control goes to the
        ' handler.
        sflags = Get_Setting("Signon", "Flags", "0000000", False, False)
        sqldbs = Get_Setting("Signon", "sqldbs", "", False, False)
        Dim filter As String = Get_Setting("Signon", "Filter", "", False, False)
        i = i + 1
        GetDataSources(lvdbs, cmbtype, Nothing)
        i = i + 1
        Call save_datasources()
        i = i + 1
        cmbtype.Text = def
        txtfilter.Text = filter
        do_filter(filter, cmbtype.Text)
        i = i + 1
        load_recent()
        i = i + 1
        cmboracleuser.Items.Clear()
        cmboracleuser.Items.Add("")
        cmboracleuser.Items.Add("sysdba")
        cmboracleuser.Items.Add("sysoper")
        Call init_menubar(MainMenu1)
        i = i + 1
        If sqldbs = "" Then
            chkdbs.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkdbs.CheckState = System.Windows.Forms.CheckState.Unchecked
            txtdbs.Text = sqldbs
        End If
        chkpass.CheckState = CShort(Mid(sflags, 1, 1))
        chkprompt.CheckState = CShort(Mid(sflags, 2, 1))
        chkprompt2.CheckState = CShort(Mid(sflags, 3, 1))
        i = i + 1
        ' The fourth flag character is the sdircon value 0, 1 or 2, used directly as the optstype
        ' index.
        optstype(CShort(Mid(sflags, 4, 1))).Checked = True
        pwd_checked = CShort(Mid(sflags, 5, 1))
        chkrpass.CheckState = pwd_checked
        SetPwd = Mid(sflags, 7, 1) = "1"
        chksetpwd.Checked = SetPwd
        i = i + 1
        Call showform(False)
        i = i + 1
        Call dbasign_Resize(eventSender, eventArgs)
        ' The advanced area opens if any of the first three flags is set, a database name was
        ' saved, or the sixth character is 1.
        If VB.Left(sflags, 3) <> "000" Or sqldbs <> "" Or Mid(sflags, 6, 1) = "1" Then
            Call showform(True)
        End If

        txtrecent.Text = opt_num_recent_databases
        i = i + 1
        ' The first recentdbs entry, at index 1, fills the form. When optstype(0) is checked, the
        ' lvdbs item matching txtsys is also selected.
        If lvrecent.Items.Count() > 0 Then
            rs = CType(recentdbs.Item(1), DB_list_type)
            set_recent(rs)
            If optstype(0).Checked = True Then
                For j = 1 To lvdbs.Items.Count()
                    If lvdbs.Items.Item(j - 1).Text = txtsys.Text Then
                        lvdbs.Items.Item(j - 1).Selected = True
                        Exit For
                    End If
                Next
            End If
        End If
        i = i + 1
        If opt.DisableDirectConnect.value Then
            optstype(2).Visible = False
        End If
        i = i + 1
        Me.Show()
        i = i + 1
        Call dbasign_Resize(Me, New System.EventArgs())
        i = i + 1
        menupd.Visible = opt.EnableCheckForUpdates.value
        Exit Sub
vb_hyp_err:
        MsgBox("Error in dbasign_load: " & Err.Description & " at " & CStr(i))
        Exit Sub
        Resume Next
    End Sub
    ''' <summary>
    ''' h totals the heights of the bottom panels that are visible. Panels are only resized when
    ''' more than 30 pixels remain. Example: client height 600, fprec.Top 60, fpok 40, fpsign 100
    ''' and lblsign 20 give h = 55 + 135 = 190 and hh = 350, so the three panels become 325 tall.
    ''' </summary>
    Private Sub dbasign_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Layout errors are ignored, so a failed step leaves the affected controls where they
        ' were.
        On Error Resume Next
        Dim h, hh, dh As Integer
        h = fpok.Height + 15
        If fpmore.Visible = True Then h = h + fpmore_height
        If fpsign.Visible = True Then h = h + fpsign.Height + lblsign.Height + 15
        hh = (Me.ClientRectangle.Height - fprec.Top - h)
        If hh > 30 Then
            fprec.Height = hh - 25
            fpdb.Height = hh - 25
            fpconn.Height = hh - 25
            If fprec.Height - chkconn.Height > 30 Then
                lvrecent.Height = fprec.Height - 30 - chkconn.Height
                chkconn.Top = lvrecent.Top + lvrecent.Height + 5
                Label15.Top = lvrecent.Top + lvrecent.Height + 5
            End If
            If fpdb.Height - cmbtype.Height > 30 Then
                lvdbs.Height = fpdb.Height - cmbtype.Height - 30
            End If

            Label4.Top = lvdbs.Top + lvdbs.Height + 5
            cmbtype.Top = Label4.Top
            Label12.Top = Label4.Top
            txtfilter.Top = Label4.Top

            ' The driver list takes what is left after panconn and an 80-pixel margin, and is
            ' unchanged when nothing is left.
            dh = fpconn.Height - panconn.Height - 80
            If dh > 0 Then
                lstdriver.Height = dh
                panconn.Top = lstdriver.Top + lstdriver.Height + 10
            End If

            lblsign.Top = fpdb.Top + fpdb.Height + 15
            fpsign.Top = lblsign.Top + lblsign.Height
            If fpmore.Visible Then
                lblmore.Top = fpsign.Top + fpsign.Height + 10
                fpmore.Top = lblmore.Top + lblmore.Height - 5
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the recent list, filter, type and window position under index 30, the same index used
    ''' by window_setpos_simple in dbasign_Load. When fpmore is shown, its height is taken off the
    ''' stored height.
    ''' </summary>
    Private Sub dbasign_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        Me.save_database_list(False)
        Call Save_Setting("Signon", "Filter", txtfilter.Text, False, False, False)
        Call Save_Setting("Signon", "Dbstype", cmbtype.Text, False, False, False)
        Call window_savepos_simple(Me, 3, 30, False, 0, 0)
        If fpmore.Visible Then window_info(30).Height = Me.Height - fpmore_height
    End Sub
    Private Sub fpsign_ContextClick()
        MsgBox("x")
    End Sub
    ''' <summary>
    ''' filetype is chosen from patterns in the driver title, and later tests override earlier ones.
    ''' Example: a title listing both *.mdb and *.accdb gives "A7". Only the sqlite test ignores
    ''' case. Any other title leaves filetype empty and disables file selection.
    ''' </summary>
    Private Sub lstdriver_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstdriver.SelectedIndexChanged
        Dim dtitle As String
        dtitle = lstdriver.Text
        set_connection_string(dtitle, "", "")
        filetype = ""
        If InStr(dtitle, "*.mdb", VB.CompareMethod.Binary) > 0 Then
            filetype = "A"
        End If
        If InStr(dtitle, "*.accdb", VB.CompareMethod.Binary) > 0 Then
            filetype = "A7"
        End If
        If InStr(dtitle, "*.xls", VB.CompareMethod.Binary) > 0 Then
            filetype = "X"
        End If
        If InStr(dtitle, "*.dbf", VB.CompareMethod.Binary) > 0 Then
            filetype = "D"
        End If
        If InStr(dtitle, "*.csv", VB.CompareMethod.Binary) > 0 Then
            filetype = "T"
        End If
        If InStr(dtitle, "sqlite", VB.CompareMethod.Text) > 0 Then
            filetype = "L"
        End If
        If filetype = "T" Then
            Label10.Text = "Directory Name"
        Else
            Label10.Text = "File Name"
        End If
        ' The file name is cleared, so a path chosen for the previous driver is not kept.
        txtfname.Enabled = filetype <> ""
        comsel.Enabled = filetype <> ""
        Label10.Enabled = filetype <> ""
        txtfname.Text = ""
    End Sub
    ''' <summary>
    ''' Re-runs the selection handling so filetype and the connection string match the clicked
    ''' driver before signing on.
    ''' </summary>
    Private Sub lstdriver_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstdriver.DoubleClick
        lstdriver_SelectedIndexChanged(lstdriver, New EventArgs())
        comsign_Click(comsign, New EventArgs())
    End Sub
    ''' <summary>
    ''' Label editing is always cancelled, so entry names cannot be changed in place.
    ''' </summary>
    Private Sub lvdbs_BeforeLabelEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LabelEditEventArgs) Handles lvdbs.BeforeLabelEdit
        Dim Cancel As Boolean = eventArgs.CancelEdit
        Cancel = True
        eventArgs.CancelEdit = Cancel
    End Sub
    Private Sub lvdbs_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvdbs.ColumnClick
        lv_sort(lvdbs, eventArgs.Column, lvdbs_so)
    End Sub
    ''' <summary>
    ''' Reading SelectedItems.Item(0) fails when nothing is selected, and the empty Catch ignores
    ''' it. Clearing txtconn and txtname makes the sign-on use the data source name, not a
    ''' connection string.
    ''' </summary>
    Private Sub lvdbs_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvdbs.DoubleClick
        Try
            txtsys.Text = lvdbs.SelectedItems.Item(0).Text
            txtconn.Text = ""
            txtname.Text = ""
            lbldirect.Text = ""
            comsign_Click(comsign, New EventArgs())
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Label editing is cancelled here too, so recent entries keep their names.
    ''' </summary>
    Private Sub lvrecent_BeforeLabelEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LabelEditEventArgs) Handles lvrecent.BeforeLabelEdit
        Dim Cancel As Boolean = eventArgs.CancelEdit
        Cancel = True
        eventArgs.CancelEdit = Cancel
    End Sub
End Class
