' Manages the main MDI window's child windows and its startup. It finds a reusable child form of
' each kind or creates a new one, and keeps the window-list toolstrip `ts` in step with open
' forms. Each `ts` item carries a `buttontag` in its `Tag` whose `f` field names its form, and
' `GetButtonFromForm` and `GetFormFromButton` look up the two directions of that link. Creating,
' unloading and activating forms all add, remove or re-check those buttons. `do_unload` treats one
' remaining `ts` item as the point where no child windows are left. The `Load` handler runs
' initialisation, licensing, batch and startup-file handling in a fixed order before showing the
' window and connecting.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Friend Class dbamdi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reuses an open `dbaoraout` window only if it is bound to this same `AQTDatabase` object,
    ''' since `Is` compares identity, not connection details. Otherwise it creates a window and
    ''' calls `setvars`. A reused window keeps its existing database and is just shown and brought
    ''' forward.
    ''' </summary>
    Public Sub show_oracle_dbms(ByRef db As AQTDatabase)
        On Error GoTo ErrorHandler
        Dim foraoraout As dbaoraout
        For Each fff As Form In My.Application.OpenForms
            If fff.Name = "dbaoraout" Then
                foraoraout = fff
                If foraoraout.db Is db Then
                    Exit For
                End If
                ' Clears the candidate after a non-matching window, so a loop that ends without a
                ' match leaves `foraoraout` as Nothing and the code below creates a new window.
                foraoraout = Nothing
            End If
        Next
        If foraoraout Is Nothing Then
            foraoraout = New dbaoraout
            foraoraout.setvars(db)
        End If

        foraoraout.Show()
        foraoraout.Activate()
        Exit Sub

ErrorHandler:
        err_msg_simple("show_oracle_dbms", Err.Description, "")
    End Sub

    Public Sub toolbar_mode_change(ByRef Mode As Short)

    End Sub

    ''' <summary>
    ''' Joins the captions of every open form whose Name starts with "adm", one per line, and
    ''' returns "" when there are none. `On Error Resume Next` skips any statement that fails
    ''' instead of abandoning the list.
    ''' </summary>
    Public Function get_admin_windows() As String
        On Error Resume Next
        Dim str As String
        Dim fff As Form

        str = ""
        For Each fff In My.Application.OpenForms
            If strLeft(fff.Name, 3) = "adm" Then
                str = concat(str, fff.Text, vbNewLine)
            End If
        Next

        get_admin_windows = str
    End Function

    ''' <summary>
    ''' With no `recdbs` it shows the `dbaconnect2` dialog, embedded or modal. With `recdbs` it
    ''' connects directly through `do_connect`.
    ''' </summary>
    Public Sub database_connect(Optional ByRef recdbs As DB_list_type = Nothing, Optional ByVal newconnect As Boolean = False, Optional ByVal ShowInPanel As Boolean = False)

        Try

            'Forces users to connect to a database
            Dim errmsg As String = ""

            If dbug Then mod_trace("Timing - about to connect", "", "", "", "", "", "", "", "")
            'define sets of actions based on how new database connection
            'window form is called
            newtab = Nothing

            If recdbs Is Nothing Then
                ' The embedded path sets `TopLevel` False and `Parent` to this window, sizes the
                ' form to 827x650 without a border, and calls `Show`, which returns immediately.
                ' The other path's `ShowDialog` blocks until the dialog closes.
                If ShowInPanel Then
                    dbaconnect2.dbamdi_subform = True
                    dbaconnect2.TopLevel = False
                    dbaconnect2.Width = 827
                    dbaconnect2.Height = 650
                    dbaconnect2.Parent = Me
                    dbaconnect2.FormBorderStyle = FormBorderStyle.None
                    Signon_Size(dbaconnect2)
                    dbaconnect2.Show()
                Else
                    ' dbaconnect2 is the same instance in both branches and may still be embedded
                    ' from an earlier call; that instance is closed, so ShowDialog shows a new
                    ' top-level one.
                    If Not dbaconnect2.TopLevel Then dbaconnect2.Close()
                    dbaconnect2.dbamdi_subform = False
                    dbaconnect2.FormBorderStyle = FormBorderStyle.Sizable
                    dbaconnect2.ShowDialog()
                End If
            Else

                ' An empty `connect_string` means connecting by server, user, password, database
                ' and the oracle privilege value. Otherwise the stored connect string is passed,
                ' with `database` in the second argument.
                If recdbs.connect_string = "" Then
                    ' The password is held encoded in `recdbs.pwd` and decoded with `do_dec` only
                    ' for this call.
                    errmsg = do_connect("", recdbs.dbs, recdbs.uid, do_dec(recdbs.pwd), recdbs.database, recdbs.prompt_type, Me, Nothing, False, False, recdbs.oracle_priv, False, "", "", "", Nothing, "", Nothing)
                Else
                    errmsg = do_connect(recdbs.connect_string, recdbs.database, "", "", "", recdbs.prompt_type, Me, Nothing, False, False, "", False, "", "", "", Nothing, "", Nothing)
                End If

                ' `do_connect` returns error text, and an empty string means success. A failure is
                ' only reported and is not raised to the caller.
                If errmsg <> "" Then
                    MsgBox("Error connecting to " & recdbs.dbs & vbNewLine & errmsg)
                End If
            End If
        Catch ex As Exception
            err_msg_simple("database_connect", ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Removes the unloading form's `ts` button and resizes the toolbar. `DoEvents` lets pending
    ''' window messages run before the item count is tested.
    ''' </summary>
    Public Sub do_unload(ByRef f As Form)
        Dim butt As ToolStripItem
        butt = GetButtonFromForm(f)

        If Not butt Is Nothing Then
            ts.Items.Remove(butt)
            check_toolbar_size_ts()
        End If

        Application.DoEvents()

        ' One remaining `ts` item means no child windows are left. With
        ' `close_when_all_windows_closed` set, window positions are saved and `End` stops the
        ' process at once, so nothing after this runs.
        If opt.close_when_all_windows_closed.Value And ts.Items.Count = 1 Then
            window_save_positions()
            End
        End If

        Call set_caption()

        ' Unless the application is closing, the last window closing brings back the connect
        ' dialog embedded in the main window. The value 1 converts to True for `ShowInPanel` under
        ' `Option Strict Off`.
        If ts.Items.Count = 1 And ClosingAQT = False Then
            database_connect(, , 1)
        End If
    End Sub

    ''' <summary>
    ''' Returns Normal when the button's `Tag` holds no `buttontag`, so the caller always gets a
    ''' state.
    ''' </summary>
    Public Function get_window_state(ByRef button As ToolStripButton) As FormWindowState
        Dim f As Form

        f = GetFormFromButton(button)
        If Not f Is Nothing Then
            Return f.WindowState
        Else
            Return FormWindowState.Normal
        End If
    End Function

    ''' <summary>
    ''' Unless `getnew` is set, it reuses the first `dbadata` MDI child that is not locked, not in
    ''' update mode and has no row window open. When `linkdatawindow` is on, that child must also be
    ''' linked to neither a SQL nor a GUI window. Otherwise it creates a form, increments
    ''' `dbadata_seq` and adds a "table" button. Either way it then sets the button caption and
    ''' tooltip.
    ''' </summary>
    Public Function getform(ByRef getnew As Boolean, ByRef shortname As String, ByRef longname As String, ByRef button_caption As String, ByVal parent_button_id As String) As dbadata
        On Error GoTo ErrorHandler
        Dim foradata As dbadata
        Dim fff As Form
        Dim lockedform As Boolean
        Dim nosyncexists As Boolean
        Dim butt As ToolStripItem
        Dim tb As ToolStripButton

        If getnew = False Then
            For Each fff In MdiChildren
                If fff.Name = "dbadata" Then
                    foradata = CType(fff, dbadata)
                    ' For example, with `linkdatawindow` on and a form whose `dbadata_dbasql` is
                    ' set, `nosyncexists` is False and that form is passed over.
                    If opt.linkdatawindow.Value Then
                        nosyncexists = foradata.dbadata_dbasql Is Nothing And foradata.dbadata_dbagui Is Nothing
                    Else
                        nosyncexists = True
                    End If
                    If Not foradata.dbadata_locked And Not foradata.upd_mode And Not foradata.dbarow_window_open And nosyncexists Then
                        getform = CType(fff, dbadata)
                        butt = GetButtonFromForm(foradata)
                        If Not butt Is Nothing Then
                            tb = CType(butt, ToolStripButton)
                        Else
                            ' A reusable form without a `ts` button is returned at once, skipping
                            ' the caption, tooltip and toolbar resize below.
                            Exit Function
                        End If
                        Exit For
                    End If
                End If
            Next
        End If
        If getform Is Nothing Then
            getform = New dbadata
            dbadata_seq = dbadata_seq + 1
            getform.button_id = add_button(getform, "table", button_caption, "G", dbadata_seq, getform.sbutt, parent_button_id)
            tb = getform.sbutt
        End If

        set_button_caption(tb, button_caption)

        ' The tooltip holds `shortname`, while the button text holds the caption, cut to the
        ' configured width.
        tb.ToolTipText = shortname

        check_toolbar_size_ts()
        Exit Function

ErrorHandler:
        err_msg_simple("getform", Err.Description, "")
    End Function

    ''' <summary>
    ''' Cuts the caption to `taskbar_cap_width` characters unless `ignoremaxwidth` is set. For
    ''' `buttontag` items it sets the width to 20 plus the measured text width, plus 20 more when
    ''' close buttons are enabled. For example, 60 px of text with close buttons gives a 100x20
    ''' button, and then `set_button_widths` adjusts all widths.
    ''' </summary>
    Public Sub set_button_caption(ByVal sbutt As ToolStripItem, ByVal caption As String, Optional ByVal ignoremaxwidth As Boolean = False)
        If ignoremaxwidth Then
            sbutt.Text = caption
        Else
            sbutt.Text = Microsoft.VisualBasic.Left(caption, opt.taskbar_cap_width.Value)
        End If
        If TypeOf sbutt.Tag Is buttontag Then
            Dim bt As buttontag

            bt = CType(sbutt.Tag, buttontag)
            bt.textsize = TextRenderer.MeasureText(sbutt.Text, ts.Font).Width
            bt.originalsize = 20 + bt.textsize
            If opt.WindowListBarCloseButton.Value Then
                bt.originalsize += 20
            End If
            sbutt.Size = New Size(bt.originalsize, 20)
            set_button_widths()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first open form whose Name equals `form_name` exactly, or Nothing.
    ''' </summary>
    Public Function getform_with_name(ByRef form_name As String) As Form
        On Error Resume Next
        Dim fff As Form

        getform_with_name = Nothing
        For Each fff In My.Application.OpenForms
            If fff.Name = form_name Then
                getform_with_name = fff
                Exit Function
            End If
        Next

    End Function


    ''' <summary>
    ''' Unless `getnew` or the `newsqlwindow` option is set, it returns the first `dbasql` child
    ''' that is not linked to a data window, or any `dbasql` child when linking is off. Otherwise it
    ''' returns a new `dbasql`, or Nothing when `cancreatenew` is False.
    ''' </summary>
    Public Function getsqlform(Optional ByRef getnew As Boolean = False, Optional ByRef cancreatenew As Boolean = True) As dbasql
        Dim foraform As Form
        Dim foradata As dbasql

        getsqlform = Nothing
        Dim maxnum As Short
        Dim intX As Integer

        If Not getnew And opt.newsqlwindow.Value = False Then
            For Each fff In MdiChildren
                If fff.Name = "dbasql" Then
                    getsqlform = CType(fff, dbasql)
                    If opt.linkdatawindow.Value = False Or getsqlform.dbasql_dbadata Is Nothing Then
                        Exit Function
                    End If
                End If
            Next
        End If

        ' The loop may have left a linked form in the result, so the result is cleared before
        ' deciding whether to create a new form.
        getsqlform = Nothing
        If Not cancreatenew Then
            Exit Function
        End If

        getsqlform = New dbasql
        maxnum = 0
        ' Numbers the new window one above the highest `dbasql_num` among MDI children. For
        ' example, existing 1 and 3 give 4, gaps are not refilled, and with no SQL windows the
        ' result is 1.
        For Each fff2 As Form In Me.MdiChildren
            If fff2.Name = "dbasql" Then
                Dim lempty As dbasql
                lempty = CType(fff2, dbasql)
                If lempty.dbasql_num > maxnum Then
                    maxnum = lempty.dbasql_num
                End If
            End If
        Next
        getsqlform.dbasql_num = CInt(maxnum + 1)

    End Function

    ''' <summary>
    ''' Uses the same reuse rule as `getsqlform`, testing the `dbadata_form` link on `dbagui`
    ''' children. A new `dbagui` is created only when `cancreatenew` is True, and it gets no
    ''' numbering.
    ''' </summary>
    Public Function getguiform(Optional ByRef getnew As Boolean = False, Optional ByRef cancreatenew As Boolean = True) As dbagui

        Dim foraform As Form
        Dim foradata As dbagui

        getguiform = Nothing

        If Not getnew And opt.newguiwindow.Value = False Then
            For Each fff In MdiChildren
                If fff.Name = "dbagui" Then
                    getguiform = CType(fff, dbagui)
                    If opt.linkdatawindow.Value = False Or getguiform.dbadata_form Is Nothing Then
                        Exit Function
                    End If
                End If
            Next
        End If

        If cancreatenew Then
            getguiform = New dbagui
        End If
    End Function
    ''' <summary>
    ''' Clears `dbasql_form` on every `dbagui` child that refers to `fsql`, so no GUI window keeps
    ''' pointing at that SQL window.
    ''' </summary>
    Public Sub CloseSQLLinkToGuiWindow(ByVal fsql As dbasql)
        Dim fff As Form
        Dim fagr As dbagui

        For Each fff In MdiChildren
            If fff.Name = "dbagui" Then
                fagr = CType(fff, dbagui)
                If fagr.dbasql_form Is fsql Then
                    fagr.dbasql_form = Nothing
                    fagr = Nothing
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Does the same for data windows, clearing each `dbadata_dbasql` that refers to `fsql`. Any
    ''' exception during the scan is ignored.
    ''' </summary>
    Public Sub CloseSQLLinkToDataWindow(ByVal fsql As dbasql)
        Try
            For Each fff As Form In GetDataForms()
                Dim fad As dbadata

                fad = CType(fff, dbadata)
                If fad.dbadata_dbasql Is fsql Then
                    fad.dbadata_dbasql = Nothing
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the form recorded in the button's `buttontag`. `GetButtonFromForm` is the reverse
    ''' lookup, a linear scan of `ts.Items` that yields Nothing when no item points at the form.
    ''' </summary>
    Public Function GetFormFromButton(ByVal tb As ToolStripButton) As Form

        If TypeOf (tb.Tag) Is buttontag Then
            Return CType(tb.Tag, buttontag).f
        Else
            Return Nothing
        End If
    End Function

    Public Function GetButtonFromForm(ByVal f As Form) As ToolStripItem
        For Each item As ToolStripItem In ts.Items
            If Not item.Tag Is Nothing Then
                If TypeOf (item.Tag) Is buttontag Then
                    Dim bt As buttontag = CType(item.Tag, buttontag)
                    If bt.f Is f Then
                        Return item
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

    Public Sub unused_closefindform()

    End Sub

    ''' <summary>
    ''' True when the form has a button on `ts`, which tests registration on the window list, not
    ''' keyboard focus.
    ''' </summary>
    Public Function is_form_active(ByRef f As Form) As Boolean
        Dim butt As ToolStripItem

        butt = GetButtonFromForm(f)
        is_form_active = Not butt Is Nothing
    End Function

    Public Sub unused_register_sg20()

    End Sub

    Public Sub resize_buttons()

    End Sub

    ''' <summary>
    ''' Checks exactly the `ts` button whose `buttontag` form is `f` and unchecks all others.
    ''' `keypress_Renamed` is held True while the Checked values change and is reset afterwards.
    ''' </summary>
    Private Sub set_button_checked_ts(ByRef f As Form)
        keypress_Renamed = True
        For Each item As ToolStripItem In ts.Items
            If TypeOf item.Tag Is buttontag Then
                If TypeOf item Is ToolStripButton Then
                    Dim tb As ToolStripButton = CType(item, ToolStripButton)
                    Dim bt As buttontag = CType(item.Tag, buttontag)
                    tb.Checked = bt.f Is f
                End If
            End If
        Next
        keypress_Renamed = False
    End Sub

    ''' <summary>
    ''' The caption is the welcome text with the version when `ts` is empty. It is "AQT" when no
    ''' database is given or its name is empty, and otherwise the database name.
    ''' </summary>
    Public Sub set_caption(Optional ByRef db As AQTDatabase = Nothing)
        Try
            Dim name As String

            If ts.Items.Count = 0 Then
                name = "Welcome to " & AQT_Version()
            ElseIf db Is Nothing Then
                name = "AQT"
            Else
                name = db.name
                If db.name = "" Then
                    name = "AQT"
                End If
            End If

            Me.Text = name

            'shows options menu on startup
            menopt.Visible = (ts.Items.Count = 0)
        Catch ex As Exception
            err_msg_simple("dbamdi > set_caption: ", ex.Message, "")
        End Try
    End Sub
    Public Sub set_dbadata_caption(ByRef f As dbadata, ByRef shortname As String, ByRef button_caption As String)
        f.SetButtonCaption(button_caption, shortname)
    End Sub

    ''' <summary>
    ''' Calls `setfont` on every `dbatab` MDI child so each picks up the current font settings.
    ''' </summary>
    Public Sub set_dbexplorer_font()
        On Error Resume Next
        Dim fatab As dbatab
        For Each fff In MdiChildren
            If fff.Name = "dbatab" Then
                fatab = CType(fff, dbatab)
                fatab.setfont()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pushes the current data-window font options to every form returned by `GetDataForms`.
    ''' </summary>
    Public Sub set_dbadata_font()
        For Each fadata As dbadata In GetDataForms()
            fadata.change_font(opt.dbadata_fontname.Value, opt.dbadata_fontsize.Value, opt.dbadata_fontscript.Value)
        Next
    End Sub

    ''' <summary>
    ''' Clears `reapply_colwidths_on_refresh` on every data form.
    ''' </summary>
    Public Sub reset_dbadata_colwidths()
        On Error Resume Next
        Dim foradata As dbadata

        For Each fadata As dbadata In GetDataForms()
            fadata.reapply_colwidths_on_refresh = False
        Next
    End Sub

    Public Sub set_style()

    End Sub

    Public Sub setactive(ByVal f As Form)
        set_button_checked_ts(f)
    End Sub

    ''' <summary>
    ''' `End` stops the process right after the main window's Close, so later code never runs.
    ''' </summary>
    Public Sub unloadall()
        Me.Close()
        End
    End Sub

    Private Sub MDIForm_Initialize_Renamed()

        keypress_Renamed = False
        tbstyle = 0
        displaymode = 0
    End Sub


    ''' <summary>
    ''' The startup sequence runs in order: license and `init_AQT` first, since later steps read the
    ''' options they set up. After that come window position, connect menu, toolbar, culture, batch
    ''' mode, caption, menus, activation and startup dialogs. Then come `startupmode` handling,
    ''' `Show`, and finally the session, the startup file or automatic connections.
    ''' </summary>
    Private Sub dbamdi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo ErrorHandler

        Application.EnableVisualStyles()
        read_license_file()

        init_AQT()

        If Not batchmode Then
            window_setpos_simple(Me, 3, 12, "MainWindow", False, True, 0, 0, 910, 780, True)
        End If

        ' Runs the connect menu's click handler directly, as if the user had chosen it.
        menconnect_Click(menconnect, New System.EventArgs())

        init_windowlist_toolbar()

        toolbar_location(optmdialign, False)

        Dim strCulture As String
        strCulture = opt.ApplicationCulture.Value
        ' A culture is applied only when the option is non-empty, and `CurrentCulture` is then
        ' cleared.
        If strCulture <> "" Then
            CultureSet(strCulture)
            CurrentCulture = Nothing
        End If

        If batchmode Then
            If Not dbenv Is Nothing Then
                dbenv.SetBatchMode()
            End If
            do_batch_mode()
        End If

        Dim outcnt As Short
        Dim reccnt As Integer
        Dim saverow As Boolean
        Dim saveoutput As Boolean
        Dim outfile As String
        Dim savefullrows As Boolean
        Dim outline As String

        Dim lvarstr As String

        set_caption(Nothing)

        init_menu()

        If Not batchmode Then
            Dim actname As String

            actname = ""
            Dim comments As String
            comments = ""
            Dim silentactivation As Boolean
            If opt.silent_activation.value <> "" Then
                Dim coll As Collection
                Dim silentvalue As String
                ' The option is read as comma-separated key=value pairs. The keys "username" and
                ' "comments" match case-insensitively, and other keys are ignored. Silent
                ' activation is requested whenever the option is non-empty, even if no key
                ' matched.
                coll = splitup_line_coll(opt.silent_activation.value, ",", True, True, False, "", False, False, False, False)
                For Each ele As String In coll
                    Dim vartyp As String
                    Dim varval As String
                    vartyp = ""
                    varval = ""
                    split_two(ele, "=", vartyp, varval, True)
                    Select Case vartyp.ToLower
                        Case "username"
                            actname = varval
                        Case "comments"
                            comments = varval
                    End Select
                Next
                silentactivation = True
            End If
            reg_show_activation_if_required(actname, comments, silentactivation, False, True)
        End If

        If startupdisp = "S" Then
            dbashare.ShowDialog()
        ElseIf startupdisp = "V" Then
            Dim nd As Short
            nd = get_upgrade_days()
            dbavercheck.numdays = nd
            dbavercheck.ShowDialog()
            ' More than 30 upgrade days marks the registration "F", flags the trial as expired and
            ' caps `maxrows` at 50.
            If nd > 30 Then
                regtype = "F"
                version_trial_expired = True
                opt.maxrows.Value = 50
            End If
        End If

        ' Above 90, `go_home("R")` runs. Mode 99 then ends the process, while other values pause
        ' 2000 ms before continuing.
        If startupmode > 90 Then
            go_home("R")
            If startupmode = 99 Then
                End
            End If
            Sleep(2000)
        End If

        If Not batchmode Then
            send_ver_msg()
        End If

        ' Runs `batchfile` with ";" as the separator while forcing new data windows, no data
        ' display and no extra rows. The three settings are restored afterwards and `batchfile` is
        ' cleared.
        If startupmode = 2 Then
            outseq = 0
            saverow = opt.newdatawindow.Value
            saveoutput = optsql_showdata
            savefullrows = opt.allow_more_rows.Value
            opt.newdatawindow.Value = True
            optsql_showdata = False
            opt.allow_more_rows.Value = False
            process_batch_file(Nothing, batchfile, ";", 1)
            opt.newdatawindow.Value = saverow
            optsql_showdata = saveoutput
            opt.allow_more_rows.Value = savefullrows
            batchfile = ""
        End If

        Show()

        lvarstr = ""

        ' A linked SQL input file takes over the rest of startup.
        If batchfilein <> "" Then
            get_linked_sql()
            Exit Sub
        End If

        ' A restored session that opened any MDI child ends startup here, so no automatic
        ' connections are made.
        If opt.Save_Session_On_Close.Value Then
            OpenSession(True)
            If MdiChildren.Length > 0 Then
                Exit Sub
            End If
        End If
        If opt.LicenseServer.Value <> "" Then
            LoadContactLicenseServerRunThread()
        End If
        menup.Visible = opt.EnableCheckForUpdates.value


        Dim show_connect As Boolean = True
        ' Startup sources are tried in order of precedence: explicit startup databases, then a
        ' startup file, then each recent database marked `connect_on_start`.
        If Not startup_dbs Is Nothing Then
            do_connect_startup(startup_dbs)
            show_connect = False
        ElseIf Not startupfile Is Nothing Then

            Dim db As AQTDatabase

            ' A file with extension "xcf" opens in a chart window with its design panel hidden.
            ' Any other file is read as text into a SQL window, after the embedded connect dialog,
            ' using the first entry of `Databases.Databases` (index 1) when one exists.
            If file_ext(startupfile) = "xcf" Then
                Dim o As New dbachart
                o.db = db
                o.xg = Nothing
                o.setvars("", "", "", True, db, "", "", "", startupfile, True)
                o.Hide_Design_Panel()
                If mdimax Then
                    o.WindowState = FormWindowState.Maximized
                End If
                o.Show()
                show_connect = False
            Else

                database_connect(, , True)
                If Databases.Databases.Count > 0 Then
                    db = CType(Databases.Databases.Item(1), AQTDatabase)
                End If
                Dim s As String
                s = get_file_text(startupfile, errmsg)
                Dim o As dbasql = getsqlform(False, True)
                o.setvars(s, db, "", "", "", batchfile, FileDateTimeS(startupfile), False, True, True, 0, False, True)
                If mdimax Then
                    o.WindowState = FormWindowState.Maximized
                End If
                o.Show()
                show_connect = False
            End If
        Else

            'connect to the databases that have been specified in the .ini file
            Dim origtitle As String

            ' Connects each flagged recent database in list order, showing progress in the title.
            ' If `newtab` is still Nothing afterwards, the old title is restored.
            For Each recdbs As DB_list_type In recentdbs
                If recdbs.connect_on_start = True Then
                    origtitle = Me.Text
                    Me.Text = "Connecting to " & recdbs.dbs & "..."
                    Me.database_connect(recdbs, False, False)
                    If newtab Is Nothing Then
                        'didn't connect for some reason
                        Me.Text = origtitle
                    Else
                        show_connect = False
                    End If
                End If
            Next

        End If

        ' The connect dialog stays open when nothing else was opened and either `startupmode` is 0
        ' or no database is connected. Otherwise the dialog is closed.
        If (startupmode = 0 Or Databases.Databases.Count = 0) And show_connect Then

            Exit Sub
        End If

        dbaconnect2.Close()
        Exit Sub
ErrorHandler:

        MsgBox("Error initializing AQT. " & Err.Description)

        ' `Resume Next` reports the error and carries on with the next statement, so one failing
        ' step does not stop the rest of startup.
        Resume Next
    End Sub


    ''' <summary>
    ''' Rebuilds the window list each time the dropdown opens, so it matches the forms open at that
    ''' moment.
    ''' </summary>
    Public Sub ts_downdropdown_opening(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo ErrorHandler
        If TypeOf sender Is ToolStripDropDownButton Then
            Dim tbb As ToolStripDropDownButton = CType(sender, ToolStripDropDownButton)
            build_window_list_ts(tbb)
        End If
        Exit Sub

ErrorHandler:
        err_msg_simple("ts_item_dd", Err.Description, "")

    End Sub
End Class
