' Runs the sign-on form. On load it reads the saved sign-on settings, fills the data source,
' recent database and driver lists, and stacks the side links according to the option switches.
' Choosing a data source or recent entry copies its details into the entry fields, using
' set_recent for recent entries. btnsignon_Click then builds the arguments for the kind held in
' selectiontype ("d", "r", "f", "c" or "a") and calls signon once, or once per item when several
' are selected. The methods share form-level state: selectiontype, SetPwd, recentdbs, sflags,
' default_msg, and signedonok, which is tested after each signon call.
Partial Friend Class dbaconnect2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' instr is stepped up after each group of steps so that the L1 handler can report roughly
    ''' where a load error happened. Any error skips the rest of the load.
    ''' </summary>
    Private Sub dbaconnect2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L1

        Dim sDataSource, srecent As String
        Dim instr As Short
        Dim lastmessage As Integer

        initialise_form(Me)

        instr = 0

        ' Only a standalone window is placed with window_setpos_simple. When the form runs as an
        ' MDI subform, it is left where it is.
        If Not dbamdi_subform Then
            window_setpos_simple(Me, 3, 37, "Connect", True, False, 0, 0, 0, 0, False)
        End If

        haveshownpanelmsg = False
        instr = instr + 1
        instr = instr + 1

        do_caption()

        lvwall.SmallImageList = dbamdi.imagedbs
        lvrecent.SmallImageList = dbamdi.imagedbs

        lvdbs_so = New ListViewColumnSorter
        lvrecent_so = New ListViewColumnSorter

        lvwall.ListViewItemSorter = lvdbs_so
        lvrecent.ListViewItemSorter = lvrecent_so
        ' The recent list starts with its second column at zero width and no header row. The
        ' description subitem added by load_recent is kept but not visible.
        lvrecent.Columns(1).Width = 0
        lvrecent.HeaderStyle = ColumnHeaderStyle.None
        instr = instr + 1

        pbrec.Image = dbamdi.imglAQT.Images("right")

        default_msg = regmsg()

        ToolStripStatusLabel1.Text = default_msg

        ts.Renderer = New toolstrip_noborder_renderer
        instr = instr + 1
        ' The Signon settings supply the saved driver filter, the flag string, the last database
        ' name and the recent-name filter.
        sDataSource = Get_Setting("Signon", "Driver", "", False, False)

        ' sflags holds one digit per position: 1 chkpass, 2 chkprompt, 3 chkprompt2, 5 chkrpass, 7
        ' SetPwd. Positions 4 and 6 are written by btnsignon_Click but not read here. The default
        ' "0000101" leaves chkrpass checked and SetPwd on, with the rest unchecked.
        sflags = Get_Setting("Signon", "Flags", "0000101", False, False)
        sqldbs = Get_Setting("Signon", "sqldbs", "", False, False)
        srecent = Get_Setting("Signon", "Filter", "", False, False)

        instr = instr + 1

        ' The data source list is loaded and filtered before the saved filter strings are put into
        ' the two filter boxes below.
        load_datasources()
        instr = instr + 1
        instr = instr + 1
        txtfilter.Text = srecent
        txtfilterD.Text = sDataSource

        instr = instr + 1

        load_recent()

        instr = instr + 1

        load_drivers(lstdrivers)
        cmboracleuser.Items.Clear()
        cmboracleuser.Items.Add("")
        cmboracleuser.Items.Add("sysdba")
        cmboracleuser.Items.Add("sysoper")


        instr = instr + 1

        txtdbname.Text = sqldbs

        If sqldbs <> "" Then
            showform(True)
        End If

        ' A flag string that is too short or holds a non-digit makes CShort fail, and control
        ' jumps to L1.
        chkpass.CheckState = CShort(Mid(sflags, 1, 1))
        chkprompt.CheckState = CShort(Mid(sflags, 2, 1))
        chkprompt2.CheckState = CShort(Mid(sflags, 3, 1))

        instr = instr + 1

        chkrpass.CheckState = CInt(Mid(sflags, 5, 1))

        ' SetPwd is True only when the seventh character is "1". A shorter string gives an empty
        ' Mid and so False.
        SetPwd = (Mid(sflags, 7, 1) = "1")
        chksetpwd.Checked = SetPwd

        showform(False)

        chkrpass.Visible = Not opt.disable_save_pwd.value

        txtrecent.Text = CStr(opt_num_recent_databases)

        ' Visible links are stacked 30 apart. With ODBC admin shown, its four links sit at 2, 32,
        ' 62 and 92. When it is hidden, lastmessage starts at -28, so the next visible link lands
        ' at 2. For example, with admin hidden and the other three links enabled, they sit at 2,
        ' 32 and 62, lblrecdel at 92 and lblpurge at 122.
        If opt.disable_odbc_admin.value Then
            lblnew.Visible = False
            lblconfig.Visible = False
            lbldeldb.Visible = False
            lblodbcmgr.Visible = False
            lastmessage = -28
        Else
            lblnew.Top = CShort(2)
            lblconfig.Top = CShort(32)
            lbldeldb.Top = CShort(62)
            lastmessage = CShort(92)
            lblodbcmgr.Top = lastmessage
        End If
        If opt.DisableFileDSN.value Then
            lbldsn.Visible = False
        Else
            lastmessage = lastmessage + 30
            lbldsn.Top = lastmessage
        End If


        If opt.DisableAccessConnect.value Then
            lblacc.Visible = False
        Else
            lastmessage = lastmessage + 30
            lblacc.Top = lastmessage
        End If


        If opt.DisableDirectConnect.value Then
            lblconn.Visible = False
        Else
            lastmessage = lastmessage + 30
            lblconn.Top = lastmessage
        End If


        ' The delete-recent and purge links always follow 30 and 60 below the last link placed.
        lblrecdel.Top = lastmessage + 30
        lblpurge.Top = lastmessage + 60
        btncan.Visible = Not dbamdi_subform

        If dbamdi_subform Then
            btnsignon.Left = txtpwd.Left
        Else
            btnsignon.Left = 22
        End If

        menupd.Visible = opt.EnableCheckForUpdates.value

        ResetPanels()

        Dim shortwidth As Boolean
        ' The value passed on is True when pnlrec is wider than 500.
        shortwidth = pnlrec.Width > 500


        setup_recent_display(shortwidth)


        ' The first recent entry is preselected, or failing that the first data source. Selecting
        ' a data source runs lvwall_ItemSelectionChanged, which fills the fields.
        If lvrecent.Items.Count > 0 Then
            lvrecent.Items(0).Selected = True
        Else
            If lvwall.Items.Count > 0 Then
                lvwall.Items(0).Selected = True
            End If
        End If


        Exit Sub
L1:
        MsgBox("Error in dbasign_load: " & Err.Description & " at " & CStr(instr))
        Exit Sub
        Resume Next

    End Sub




    ''' <summary>
    ''' The password is shown unmasked only while the mouse button is held on pb2.
    ''' </summary>
    Private Sub pb2_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pb2.MouseDown
        txtpwd.PasswordChar = ""
    End Sub

    Private Sub pb2_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pb2.MouseUp
        txtpwd.PasswordChar = "*"

    End Sub

    ''' <summary>
    ''' Refills lvw from dbenv.GetDataSources after sorting with collection_sort2. Each item keeps
    ''' the description in Tag and ToolTipText, and its icon is chosen from the description. On an
    ''' error, err_msg_simple reports it and the items already added stay in the list.
    ''' </summary>
    Sub GetDataSources(ByRef lvw As ListView)
        On Error GoTo SinErr

        Dim dsnUsed As Collection
        Dim d As aqtdbinterface.aqtdb_DataSource

        Dim DataSourceName As String
        Dim DataSourceDesc As String

        Dim instr As Short
        Dim si As String
        Dim dsns As Short
        Dim drvlist As String
        Dim li As ListViewItem

        drvlist = ""

        instr = 0
        dsns = 0
        DataSourceName = ""

        si = "Settings"

        drvlist = Get_Setting("Settings", "DriverList", "", True, True)

        If Not (lvw Is Nothing) Then
            lvw.Items.Clear()
        End If

        dsnUsed = Nothing

        dsnUsed = dbenv.GetDataSources
        dsnUsed = collection_sort2(dsnUsed, True)

        For Each d In dsnUsed

            dsns = dsns + 1

            DataSourceName = d.DataSourceName
            DataSourceDesc = d.DataSourceDesc

            ' The test ignores case: a name such as "aqtdemo_x" gives "AQTDEMO" from its first
            ' seven characters, and the demo menus are hidden.
            If UCase(Strings.Left(DataSourceName, 7)) = "AQTDEMO" Then
                mendemo.Visible = False
                mendemos.Visible = False
            End If

            li = lvw.Items.Add(DataSourceName)
            li.Tag = DataSourceDesc
            li.ImageKey = get_image_for_driver(DataSourceDesc)

            li.ToolTipText = DataSourceDesc

            li = Nothing
        Next
        Exit Sub
SinErr:
        err_msg_simple("GetDataSources", Err.Description, "")

    End Sub


    ''' <summary>
    ''' The order is fill, then save_datasources, then do_filter with both the name filter and the
    ''' driver filter boxes.
    ''' </summary>
    Public Sub load_datasources()

        GetDataSources(lvwall)

        save_datasources()

        do_filter(txtfilter.Text, txtfilterD.Text)

    End Sub

    ''' <summary>
    ''' Rebuilds lvrecent from recentdbs and skips entries with an empty dbs. In fullmode the name
    ''' and description filters come from the R boxes; otherwise every entry is listed. An entry
    ''' must pass both filters. Tag keeps the entry object itself, which set_recent and
    ''' btnsignon_Click read back.
    ''' </summary>
    Public Sub load_recent(Optional ByVal fullmode As Boolean = False)
        On Error GoTo SinErr
        Dim haveDBs As Boolean
        Dim haveDirects As Boolean
        Dim connectOnStart As Boolean
        Dim litem As ListViewItem

        Dim havePrivs As Boolean
        Dim rfilter As String
        Dim rfilterD As String
        Dim db As DB_list_type
        Dim displaydb As Boolean
        Dim displaydesc As Boolean
        Dim use_img As String
        Dim entrytype As String

        haveDBs = False
        havePrivs = False
        haveDirects = False
        connectOnStart = False

        If fullmode Then
            rfilter = txtfilterR.Text
            rfilterD = txtfilterRD.Text
        Else
            rfilter = ""
            rfilterD = ""
        End If

        lvrecent.Items.Clear()
        For Each db In recentdbs
            If db.dbs <> "" Then

                displaydb = True
                displaydesc = True

                If rfilter <> "" Then
                    displaydb = do_filter_one(db.DisplayDb, rfilter)
                End If

                If rfilterD <> "" Then
                    displaydesc = do_filter_one(db.Desc, rfilterD)
                End If


                If displaydb And displaydesc Then
                    litem = lvrecent.Items.Add(db.DisplayDb)
                    litem.Tag = db
                    If db.connect_on_start Then
                        litem.ForeColor = Color.Blue
                    End If
                    ' This blanks the driver on the object held in recentdbs itself, not only for
                    ' display.
                    If db.entrytype = "c" Then
                        db.driver = ""
                    End If

                    use_img = get_image_for_driver(db.driver)

                    ' When the driver gives no specific icon, the entry type picks one: a access,
                    ' c direct, f filedsn, x excel. Any other type keeps "other".
                    If use_img = "other" Then
                        entrytype = db.entrytype
                        Select Case entrytype
                            Case "a"
                                use_img = "access"
                            Case "c"
                                use_img = "direct"
                            Case "f"
                                use_img = "filedsn"
                            Case "x"
                                use_img = "excel"
                        End Select
                    End If

                    litem.ImageKey = use_img


                    litem.SubItems.Add(db.Desc)

                    If db.oracle_priv <> "" Then
                        havePrivs = True
                    End If
                    If db.database <> "" Then
                        haveDBs = True
                    End If

                    If db.connect_string <> "" Then
                        haveDirects = True
                    End If

                    If db.connect_on_start Then
                        connectOnStart = True
                    End If
                End If

            End If
        Next
        Exit Sub
SinErr:

        err_msg_simple("load_recent", Err.Description, "")
    End Sub

    Private Sub btncan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncan.Click
        Close()
    End Sub

    Private Sub lvwall_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwall.DoubleClick
        btnsignon_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A data source pick sets selectiontype to "d" and shows the name and description. With SetPwd
    ''' on, the first recent entry with the same dbs name fills the rest through set_recent and the
    ''' handler returns. With no match, the credential fields are cleared and pb2 is enabled.
    ''' </summary>
    Private Sub lvwall_ItemSelectionChanged(ByVal sender As Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles lvwall.ItemSelectionChanged
        Debug.Print("lvwall_ItemSelectionChanged")
        If lvwall.SelectedItems.Count = 0 Then
            Exit Sub
        End If


        txtdbs.Text = lvwall.SelectedItems(0).Text
        lbldbtype.Text = lvwall.SelectedItems(0).Tag

        ToolStripStatusLabel1.Text = default_msg


        selectiontype = "d"
        lbltype.Text = selectiontype

        set_enabled(selectiontype, Nothing)

        txtdbname.Text = ""

        If SetPwd = True Then
            Dim dbname As String
            Dim db As DB_list_type
            dbname = txtdbs.Text
            For Each db In recentdbs


                If db.dbs = dbname Then
                    set_recent(db)
                    Exit Sub
                End If
            Next
            txtuser.Text = ""
            txtpwd.Text = ""
            pb2.Enabled = True

            txtdbname.Text = ""
            cmboracleuser.Text = ""
        End If


    End Sub


    Private Sub chksetpwd_CheckedChanged(sender As Object, e As EventArgs) Handles chksetpwd.CheckedChanged
        SetPwd = chksetpwd.Checked
    End Sub

    ''' <summary>
    ''' Fills the fields from one recent entry. modify_button records whether any extra option is
    ''' set: a database, an Oracle privilege, a missing saved password or a prompt type. It is
    ''' passed to showform, but an entry with a connect string always sends False.
    ''' </summary>
    Sub set_recent(ByRef recdbs As DB_list_type)
        If recdbs Is Nothing Then Exit Sub
        Dim spwd As String
        Dim prompt_type As Short
        Dim cpwd, uid As String
        Dim modify_button As Boolean
        modify_button = False

        ' pb2 is disabled, so a stored password shown as the placeholder cannot be revealed.
        pb2.Enabled = False
        txtconn.Text = ""
        txtdbs.Text = recdbs.dbs
        txtuser.Text = recdbs.uid

        txtdbname.Text = recdbs.database

        lbldbtype.Text = recdbs.driver

        If recdbs.database <> "" Then
            modify_button = True
        End If

        chkconn.Checked = recdbs.connect_on_start

        uid = recdbs.oracle_priv
        cmboracleuser.Text = uid
        If uid <> "" Then
            modify_button = True
        End If

        If recdbs.uid <> "" Then
            spwd = recdbs.pwd
            If opt.disable_save_pwd.value Then
                spwd = ""
            End If

            ' Tag is cleared first so that an encrypted password left from an earlier entry is
            ' never decoded for this one.
            txtpwd.Tag = ""

            If spwd <> "" Then
                ' The stored password stays encrypted in Tag, while the box shows DISPLAY_PWD.
                ' btnsignon_Click decodes Tag only when the box still holds that placeholder. A
                ' decode result of "Type mismatch" counts as no password.
                cpwd = do_dec(spwd)


                If cpwd = "Type mismatch" Then
                    cpwd = ""
                End If
                If cpwd = "" Then
                    txtpwd.Text = ""
                Else
                    txtpwd.Text = DISPLAY_PWD
                    txtpwd.Tag = spwd
                End If


                ' A user with no usable password gets chkpass checked, which makes btnsignon_Click
                ' send an empty password.
                If (recdbs.uid <> "") And (cpwd = "") Then
                    chkpass.Checked = True
                    modify_button = True
                Else

                    chkpass.Checked = False
                End If

            Else

                txtpwd.Text = ""

            End If
        Else
            txtpwd.Text = ""
        End If

        ' Val makes a non-numeric value 0. 2 checks chkprompt, 1 checks chkprompt2 and 0 leaves
        ' both clear, matching the codes btnsignon_Click builds.
        prompt_type = CShort(Val(CStr(recdbs.prompt_type)))

        chkprompt.CheckState = CheckState.Unchecked
        chkprompt2.CheckState = CheckState.Unchecked
        Select Case prompt_type
            Case 2
                chkprompt.CheckState = CheckState.Checked
                modify_button = True
            Case 1
                chkprompt2.CheckState = CheckState.Checked
                modify_button = True
            Case 0
        End Select

        ToolStripStatusLabel1.Text = default_msg

        ' For connect-string entries, lbltype takes the entry type that btnsignon_Click later
        ' reads as sTemp. The status bar shows the file taken from the string; Excel entries use
        ' the same dbq= rule as Access.
        If recdbs.connect_string <> "" Then
            lbltype.Text = recdbs.entrytype
            txtconn.Text = recdbs.connect_string

            Dim s As String

            s = recdbs.entrytype

            Select Case s
                Case "f"
                    lbldbtype.Text = "File DSN"
                    ToolStripStatusLabel1.Text = get_parm_from_conn(recdbs.connect_string, "f")
                Case "a"
                    lbldbtype.Text = "Access file"
                    ToolStripStatusLabel1.Text = get_parm_from_conn(recdbs.connect_string, "a")
                Case "x"
                    lbldbtype.Text = "Excel file"
                    ToolStripStatusLabel1.Text = get_parm_from_conn(recdbs.connect_string, "a")
                Case Else
                    lbldbtype.Text = "Direct Connect"
                    txtconn.Text = recdbs.connect_string
            End Select
            modify_button = False
        End If

        showform(modify_button)
    End Sub

    ''' <summary>
    ''' Passes conn to text_between with "filedsn=" for type "f" or "dbq=" for type "a", and ";" as
    ''' the end marker. Any other type returns an empty string.
    ''' </summary>
    Private Function get_parm_from_conn(ByVal conn As String, ByVal parmtype As String) As String

        Dim parm As String
        Dim s1, s2 As String


        Select Case parmtype
            Case "f"
                s1 = "filedsn="
                s2 = ";"
                parm = text_between(conn, s1, s2)

            Case "a"
                s1 = "dbq="
                s2 = ";"
                parm = text_between(conn, s1, s2)

            Case Else
                parm = ""

        End Select


        get_parm_from_conn = parm

    End Function


    ''' <summary>
    ''' Copies the fields into the signon_* values and works out prompt_type. chkprompt wins when
    ''' both boxes are checked, giving 2. The arguments are then built for the current
    ''' selectiontype, and signon is called for a list or a single target.
    ''' </summary>
    Private Sub btnsignon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsignon.Click
        signon_dbs = txtdbs.Text
        signon_uid = txtuser.Text
        signon_pwd = txtpwd.Text
        Dim db As String
        Dim dbname As String = txtdbname.Text
        db = ""

        Dim sTemp As String
        Dim prompt_type As Short
        Dim thedb As String
        sTemp = selectiontype

        Dim sprompt As Short

        If chkprompt.Checked Then
            prompt_type = 2
        Else
            If chkprompt2.Checked Then
                prompt_type = 1
            Else
                prompt_type = 0
            End If


        End If

        Dim lstdb As DB_list_type
        Dim dblist As Collection = Nothing

        Dim lstrec As DB_list_type

        sTemp = lbltype.Text

        thedb = selectiontype

        If thedb = "d" Then
            ' Several selected data sources each become a DB_list_type holding only the name. With
            ' SetPwd on, the recent entries fill in the credentials; the loop does not stop on a
            ' match, so the last matching entry wins.
            If lvwall.SelectedItems.Count > 1 Then
                dblist = New Collection
                Dim i As Short
                For i = 1 To lvwall.SelectedItems.Count
                    lstdb = New DB_list_type

                    lstdb.dbs = lvwall.SelectedItems(i - 1).Text

                    If SetPwd = True Then
                        Dim dbs As String
                        dbs = lstdb.dbs

                        For Each lstrec In recentdbs

                            If lstrec.dbs = dbs Then
                                lstdb.uid = lstrec.uid
                                lstdb.pwd = lstrec.pwd
                                lstdb.database = lstrec.database
                                lstdb.oracle_priv = lstrec.oracle_priv
                            End If
                        Next
                    End If

                    dblist.Add(lstdb)

                Next
            End If

        ElseIf thedb = "r" Then
            'displaying all recent databases.
            If lvrecent.SelectedItems.Count > 1 Then
                dblist = New Collection
                Dim i As Short
                For i = 1 To lvrecent.SelectedItems.Count
                    lstrec = New DB_list_type
                    lstrec = CType(lvrecent.SelectedItems(i - 1).Tag, DB_list_type)
                    dblist.Add(lstrec)

                Next
            Else
                sTemp = lbltype.Text
                If sTemp <> "d" And lvrecent.SelectedItems.Count = 1 Then
                    lstrec = CType(lvrecent.SelectedItems(0).Tag, DB_list_type)
                    db = lstrec.connect_string
                End If
            End If
        ElseIf thedb = "f" Then
            Dim mydsn As String
            ' With directory C:\dsn and DSN sales this gives FILEDSN=C:\dsn\sales.dsn.
            ' ";UID=u;PWD=p;" is added only when both the user and the password are non-empty. The
            ' display name falls back to the DSN name.
            mydsn = "FILEDSN=" & txtdsndir.Text & "\" & lstdsn.Text & ".dsn"
            If signon_uid <> "" And signon_pwd <> "" Then mydsn = mydsn & ";UID=" & signon_uid & ";PWD=" & signon_pwd & ";"

            db = mydsn
            signon_dbs = txtdsnname.Text
            If signon_dbs = "" Then signon_dbs = lstdsn.Text

        ElseIf thedb = "c" Then
            ' A direct connection never goes out with prompt type 0. With no name typed, the name
            ' is the text inside the first braces, cut before "(", or else "Connection".
            db = txtconn.Text

            If prompt_type = 0 Then prompt_type = 1

            signon_dbs = txtconnname.Text
            If signon_dbs = "" Then
                Dim s As String, s2 As String

                s = "{"
                s2 = "}"
                signon_dbs = text_between(db, s, s2)
                signon_dbs = text_before(signon_dbs, "(")

                If signon_dbs = "" Then
                    signon_dbs = "Connection"
                End If
            End If

        ElseIf thedb = "a" Then
            db = txtconnacc.Text

            signon_dbs = file_fname(txtacc.Text)
        End If


        ' For data source and recent sign-ons, a checked chkpass blanks the password. Otherwise a
        ' blank password also blanks the user. The placeholder is then swapped for the decoded
        ' stored password.
        If selectiontype = "r" Or selectiontype = "d" Then

            If chkpass.Checked Then signon_pwd = "" Else If signon_pwd = "" Then signon_uid = ""


            If signon_pwd = DISPLAY_PWD And txtpwd.Tag <> "" Then signon_pwd = do_dec(CStr(txtpwd.Tag))

        End If

        Dim anyok As Boolean
        anyok = False

        ' Each list item is signed on with its own fields and a decoded password. After a success,
        ' the newest explorer window's status label and text are kept, and that text is put back
        ' after the next signon call. The first failure ends the loop and skips the settings save
        ' below; the form closes only if an earlier item succeeded.
        If Not (dblist Is Nothing) Then
            Dim msg As String
            Dim msgbut As ToolStripStatusLabel
            msg = ""
            msgbut = Nothing

            For Each lstdb In dblist
                signedonok = False

                signon(lstdb.dbs, lstdb.uid, do_dec(lstdb.pwd), lstdb.database, lstdb.prompt_type, lstdb.connect_string, lstdb.oracle_priv, lstdb.entrytype, msgbut)
                If Not (msgbut Is Nothing) Then msgbut.Text = msg

                If signedonok Then
                    anyok = True
                    Dim frm As dbatab
                    frm = dbamdi.GetLastDBExplorerForm
                    If Not (frm Is Nothing) Then
                        msgbut = frm.ToolStripStatusLabel1
                        msg = msgbut.Text
                    End If

                Else
                    If anyok Then Me.Close()

                    Exit Sub
                End If

            Next

        End If


        ' A single sign-on passes sTemp, the text of lbltype, as the entry type.
        If dblist Is Nothing Then
            signedonok = False
            signon(signon_dbs, signon_uid, signon_pwd, dbname, prompt_type, db, cmboracleuser.Text, sTemp, Nothing)

        End If

        ' After a success, the logon count rises. From the second logon, dbashare is shown unless
        ' regtype is R or X or the trial has expired. The user, the data source name, the flags
        ' and the database name are then saved.
        If signedonok Then

            dbamdi.logoncount = dbamdi.logoncount + 1

            If regtype <> "R" And regtype <> "X" And dbamdi.logoncount > 1 And Not version_trial_expired Then
                dbashare.ShowDialog()
            End If
            Save_Setting("Signon", "Uid", signon_uid, False, False, False)
            Save_Setting("Signon", "Dbs", txtdbs.Text, False, False, False)

            If have_had_pwd_locked Then chkprompt.CheckState = CheckState.Unchecked
            ' The string is rebuilt in the order the load reads it. sprompt is never assigned, so
            ' position 4 is always 0. For example, with chkpass, chkrpass and chksetpwd checked
            ' and pnladv hidden, the result is "1000101". When have_had_pwd_locked is set,
            ' chkprompt is cleared first.
            sflags = CStr(chkpass.CheckState) & CStr(chkprompt.CheckState) & CStr(chkprompt2.CheckState) & CStr(sprompt) & CStr(chkrpass.CheckState) & IIf(pnladv.Visible, 1, 0) & chksetpwd.CheckState

            Save_Setting("Signon", "Flags", sflags, False, False, False)

            If txtdbname.Text <> "" Then
                Save_Setting("Signon", "sqldbs", Trim(txtdbname.Text), False, False, False)
            Else
                Save_Setting("Signon", "sqldbs", "", False, False, False)
            End If

            ' Only Access file sign-ons are passed to SaveRecentAccessDB.
            If selectiontype = "a" Then
                SaveRecentAccessDB(txtacc.Text)
            End If
            dbamdi.Focus()

            Me.Close()
        End If

    End Sub

End Class
