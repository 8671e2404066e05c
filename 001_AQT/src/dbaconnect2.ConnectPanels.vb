' The form signs on to a database and runs the sliding panels used to choose a connection source:
' a DSN list, File DSNs, a typed connection string, or Access and recent entries. Each selection
' handler sets selectiontype and lbltype and then calls set_enabled. signon reads the form fields,
' calls do_connect and sets signedonok when no error comes back. The parallel 1-based arrays
' datasources and drivernames, counted by num_datasources, feed do_filter, save_datasources and
' get_driver_for_db. MovePanel and MoveOne slide pnldbs, pnlrec and the chosen panel together in
' 10-pixel steps and record the panel that is in view in pnl_moving.
Imports System.Security
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.forms.ListView.ColumnHeaderCollection

Partial Friend Class dbaconnect2
    Inherits System.Windows.Forms.Form

#Region "Methods and functions"
    ''' <summary>
    ''' Passes the entered credentials to do_connect and shows the outcome to the user. A result of
    ''' "100" exits quietly. An ORA-28001 result guides the user to a prompted signon. Any other
    ''' non-empty result is shown in a message box and, when a label is supplied, on tsl. An empty
    ''' result marks the signon as successful.
    ''' </summary>
    Private Sub signon(dbs As String, userid As String, pwd As String, database As String, prompt_type As Int32, conn As String, oraclepriv As String, entrytype As String, Optional ByVal tsl As ToolStripStatusLabel = Nothing)
        On Error GoTo vberr
        Dim t As String, a As String, p As String, u As String, dbtype As String, msg As String

        t = dbs
        u = userid
        p = pwd
        a = ""
        dbtype = lbldbtype.Text
        ' The test looks only at the password, so a blank password with a userid still stops an
        ' Informix signon.
        If InStr(1, dbtype, "informix", CompareMethod.Text) > 0 And pwd = "" Then
            MsgBox("For Informix you must specify a userid and password")
            Exit Sub
        End If
        ' Two things change when a connection string is supplied. A prompt_type of 0 becomes 1. If
        ' no dbs was given, a display name is built from the text between the braces, cut before
        ' "(". For example, "Driver={Foo (x)};" yields the part of "Foo (x)" that comes before the
        ' bracket. If nothing is left, the name becomes "Connection".
        If conn <> "" Then
            'this sub finds the first part of the connection up to the open bracket to workout as much of a dbs name as possible
            If prompt_type = 0 Then
                prompt_type = 1
            End If
            t = dbs
            If t = "" Then
                Dim start_word As String, end_word As String
                start_word = "{" : end_word = "}"
                t = text_between(conn, start_word, end_word)
                end_word = "("
                t = text_before(t, end_word)
                If t = "" Then
                    t = "Connection"
                End If
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        ' The status label, the remember-password checkbox state, oraclepriv and
        ' have_had_pwd_locked all go to do_connect. An empty string means success.
        Dim connect_err As String = do_connect(conn, t, u, p, database, prompt_type, Me, ToolStripStatusLabel1, True, chkrpass.CheckState = CheckState.Checked, oraclepriv, have_had_pwd_locked, a, "", dbtype, Me, entrytype, tsl)


        Cursor.Current = Cursors.Default
        If Len(connect_err) > 0 Then
            If connect_err = "100" Then
                'this is only returned when the application is closing in which case everything has already been closed and we get this error as the variables are out of scope and we just need to exit
                Exit Sub
            End If
            ' An expired Oracle password opens the advanced panel and ticks prompted signon, then
            ' records have_had_pwd_locked. It exits before the general failure message.
            If InStr(connect_err, "ORA-28001", CompareMethod.Binary) > 0 Then
                'password has expired, present a message to display to the user to tell them what to do
                Call showform(True)
                Me.chkprompt.Checked = True
                msg = "Signon to " & dbs & " failed as your password has expired" & vbCrLf & vbCrLf
                msg = msg & "Please signon again using a Prompted Signon (click on Advanced to see this option). "
                msg = msg & "The Oracle ODBC Driver should then show you a dialog in which you can change the password"
                MsgBox(msg, MsgBoxStyle.Information)
                have_had_pwd_locked = True
                Exit Sub
            End If
        End If
        If Len(connect_err) > 0 Then
            msg = "Signon to " & dbs & " failed"
            MsgBox(msg & vbCrLf & connect_err, MsgBoxStyle.MsgBoxHelp, "Signon Error")
            If tsl IsNot Nothing Then
                tsl.Text = msg
            End If
        Else
            signedonok = True

        End If
        Exit Sub
' The error handler restores the default cursor, because the reset on the normal path may have
' been skipped. When a label is supplied, it also shows errmsg there.
vberr:
        Dim sec As String = "signon"
        Dim er2 As ErrObject = Err()
        Dim x_msg As String = er2.Description
        Dim x_function_name As String = ""

        err_msg_simple(sec, x_msg, x_function_name)

        er2.Description = x_msg
        If tsl IsNot Nothing Then

            tsl.Text = errmsg

        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows or hides the advanced panel and keeps lbladv's checked state in step with it.
    ''' </summary>
    Private Sub showform(ByRef bigmode As Boolean)
        pnladv.Visible = bigmode
        lbladv.Checked = bigmode

    End Sub
    ''' <summary>
    ''' Only white labels are highlighted, so a label with any other background keeps its colour.
    ''' HoverEnd reverts only the light-blue highlight.
    ''' </summary>
    Private Sub HoverStart(sender As Object, e As EventArgs)
        Dim lbl As Label = CType(sender, Label)
        If lbl.BackColor = Color.White Then
            lbl.BackColor = Color.LightBlue
        End If

    End Sub
    Private Sub HoverEnd(sender As Object, e As EventArgs)
        Dim lbl As Label = CType(sender, Label)
        If lbl.BackColor = Color.LightBlue Then
            lbl.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Toggles the advanced panel only; lbladv.Checked is not changed here, unlike in showform.
    ''' </summary>
    Private Sub lbladv_Click(sender As Object, e As EventArgs) Handles lbladv.Click
        pnladv.Visible = Not pnladv.Visible
    End Sub

    ''' <summary>
    ''' Rebuilds lvwall from the datasources and drivernames arrays. A leading "-" inverts the name
    ''' test. After that, a leading "." anchors the match to the start of the name. For example,
    ''' "-.sql" lists every source whose name does not begin with "sql". The driver filter is a
    ''' case-insensitive substring test applied after the name test, and it is never inverted.
    ''' filtername is ByRef, so the caller's variable is trimmed and stripped of these prefixes.
    ''' </summary>
    Public Sub do_filter(ByRef filtername As String, ByRef filterdriver As String)
        On Error GoTo vberr
        'this sub filters the list of databases based on the filtername text.
        Dim firstac As Boolean, pos As Int16, i As Int16, this_db As Boolean
        Dim neg_search As Boolean

        filtername = filtername.Trim
        lvwall.Items.Clear()
        If filtername.StartsWith("-") Then
            'this is the negative case
            neg_search = True
            filtername = Mid(filtername, 2)
        Else
            neg_search = False
        End If
        ' The "-" must come before the "."; with ".-x" the search is for "-x" anchored at the
        ' start.
        If filtername.StartsWith(".") Then
            firstac = True
            filtername = Mid(filtername, 2)
        Else
            firstac = False
        End If
        For i = 1 To num_datasources
            this_db = True
            If Len(filtername) > 0 Then
                pos = InStr(1, datasources(i), filtername, CompareMethod.Text)
                ' InStr is 1-based and returns 0 when the text is absent, so pos = 1 means the
                ' name starts with the filter text.
                this_db = (pos = 1 And firstac) Or (Not firstac And pos > 0)
                If neg_search Then
                    this_db = Not this_db
                End If
            End If
            If this_db Then
                If filterdriver <> "" Then
                    this_db = drivernames(i).ToLower.Contains(filterdriver.ToLower)
                End If
            End If
            If this_db Then
                Dim lstitem As ListViewItem
                ' The Tag holds the driver name so save_datasources can read it back, and the
                ' tooltip shows the same text.
                lstitem = lvwall.Items.Add(datasources(i))
                lstitem.Tag = drivernames(i)
                lstitem.ImageKey = get_image_for_driver(drivernames(i))
                lstitem.ToolTipText = drivernames(i)
                lstitem = Nothing
            End If
        Next i
        Exit Sub
vberr:
        Dim sec As String = "do_filter"
        Dim er2 As ErrObject = Err()
        Dim x_msg As String = er2.Description
        Dim x_function_name As String = ""

        err_msg_simple(sec, x_msg, x_function_name)

        er2.Description = x_msg

    End Sub
    ''' <summary>
    ''' Both filter boxes share this handler. Copies are passed so the ByRef trimming in do_filter
    ''' never rewrites the text boxes.
    ''' </summary>
    Private Sub txtfilter_TextChanged(sender As Object, e As EventArgs) Handles txtfilter.TextChanged, txtfilterD.TextChanged
        Dim x_filtername As String = txtfilter.Text
        Dim x_filterdriver As String = txtfilterD.Text
        do_filter(x_filtername, x_filterdriver)
    End Sub

    ''' <summary>
    ''' Rebuilds the arrays from whatever lvwall currently shows, so after filtering they hold only
    ''' the visible entries. ReDim(n) gives indexes 0 to n; slot 0 is left unused. If the list is
    ''' empty, only num_datasources changes to zero.
    ''' </summary>
    Public Sub save_datasources()
        Dim i As Int16
        num_datasources = lvwall.Items.Count
        If num_datasources = 0 Then Exit Sub
        ReDim datasources(num_datasources)
        ReDim drivernames(num_datasources)
        For i = 1 To num_datasources
            datasources(i) = lvwall.Items.Item(i - 1).Text
            drivernames(i) = lvwall.Items.Item(i - 1).Tag
        Next i
    End Sub
    ''' <summary>
    ''' Returns the driver of the first exact, case-sensitive name match, or "" when no source
    ''' matches.
    ''' </summary>
    Public Function get_driver_for_db(ByVal dbname As String) As String
        Dim i As Integer
        For i = 1 To num_datasources
            If dbname = datasources(i) Then
                Return drivernames(i)
            End If
        Next
        Return ""
    End Function
#End Region
#Region "Control routines"

    Private Sub lvrecent_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvrecent.ColumnClick

        ' lvrecent_so carries the sort-order state between clicks.
        lv_sort(lvrecent, e.Column, lvrecent_so)
    End Sub
    ''' <summary>
    ''' A double-click signs on with the current selection, and any exception is discarded.
    ''' </summary>
    Private Sub lvrecent_DoubleClick(sender As Object, e As EventArgs) Handles lvrecent.DoubleClick
        Try
            Call btnsignon_Click(Nothing, Nothing)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub lvrecent_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvrecent.ItemSelectionChanged

        ' The event also fires when items are deselected; with nothing selected there is no entry
        ' to load.
        If lvrecent.SelectedItems.Count = 0 Then Exit Sub
        Dim db As DB_list_type

        ' Each recent item's Tag holds its DB_list_type entry.
        db = CType(lvrecent.SelectedItems.Item(0).Tag, DB_list_type)

        set_recent(db)
        selectiontype = "r"
        lbltype.Text = selectiontype
        set_enabled(selectiontype, db)
    End Sub
    Private Sub Label14_Click(sender As Object, e As EventArgs)
        MovePanel(pnldirect, True)
    End Sub

    ''' <summary>
    ''' Shows pnl as the working panel. The other source panels are hidden and pnl is aligned with
    ''' the top of pnldbs. Picking the panel already in pnl_moving counts as firsttime. If the
    ''' panels have already slid left, a different panel is simply placed at x = 10. Otherwise,
    ''' pnlrec at its home position means pnl starts at 550 and everything slides left; if not,
    ''' everything slides right to close the working panel.
    ''' </summary>
    Private Sub MovePanel(ByVal pnl As Panel, ByVal bigmove As Boolean)
        'this is the routine that moves the panels.
        'it sets pnl to be the new main panel to display and then moves it to enable it to become the main one
        Dim pnlmsg As Boolean, sign As Short
        Dim firsttime As Boolean
        If pnl IsNot pnldsn Then pnldsn.Visible = False
        If pnl IsNot pnldirect Then pnldirect.Visible = False
        If pnl IsNot pnlacc Then pnlacc.Visible = False
        pnl.Top = pnldbs.Top
        pnldbs.Visible = True
        pnlrec.Visible = True
        If pnl Is pnl_moving Then
            firsttime = True
        End If
        pnl_moving = pnl
        If pnldbs.Left < 0 And Not firsttime Then
            pnl.Left = 10
            pnl.Visible = True
        Else
            If pnlrec.Left > 10 Then
                pnl.Top = pnldbs.Top
                pnl.Left = 550
                sign = -10

            Else
                pnldbs.Visible = True
                sign = 10
            End If
            Call MoveOne(pnl, sign, bigmove)
            If sign = -10 Then pnl.Visible = True
            pnlmsg = False
            ' lblpanelmsg is shown only while pnldbs is slid off to the left, and showing it sets
            ' haveshownpanelmsg.
            If pnldbs.Left < 10 Then
                pnlmsg = True
            End If
            If pnlmsg Then haveshownpanelmsg = True
            lblpanelmsg.Visible = pnlmsg
        End If

    End Sub
    ''' <summary>
    ''' Works only when pnldbs has slid off to the left. Of the panels with Left under 20, the one
    ''' checked last (acc, then direct, then dsn) wins. All labels are unchecked and that panel is
    ''' passed to MovePanel so it slides back.
    ''' </summary>
    Private Sub ResetPanels()
        Dim pnl As Panel = Nothing
        Try
            If pnldbs.Left > 0 Then
                Exit Sub
            End If
            If pnlacc.Left < 20 Then
                pnl = pnlacc
            End If
            If pnldirect.Left < 20 Then
                pnl = pnldirect
            End If
            If pnldsn.Left < 20 Then
                pnl = pnldsn
            End If
            If pnl IsNot Nothing Then
                Call reset_checked(Nothing)
                MovePanel(pnl, True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Steps the panel, pnldbs and pnlrec together by increment, pausing through Sleep(5) after
    ''' each step. A leftward move stops when the panel reaches 10 (bigmove) or 280. For example, a
    ''' move from 550 at -10 takes 54 steps, shifting pnldbs and pnlrec by -540 as well. A rightward
    ''' move stops once pnldbs.Left reaches 10. The panel is shown below x = 200 on the way in and
    ''' hidden above 200 on the way out.
    ''' </summary>
    Private Sub MoveOne(ByVal panel_moving As Panel, ByVal increment As Int32, ByVal bigmove As Boolean)
        Dim defaultval As Integer
        If bigmove Then
            defaultval = 10
        Else
            defaultval = 280
        End If
        While 1 = 1
            If increment < 0 Then
                If panel_moving.Left <= defaultval Then Exit While
                If panel_moving.Left < 200 Then
                    panel_moving.Visible = True
                End If
            Else
                If pnldbs.Left >= 10 Then
                    Exit While
                End If
                If panel_moving.Left > 200 Then
                    panel_moving.Visible = False
                End If
            End If

            panel_moving.Left = panel_moving.Left + increment
            pnldbs.Left = pnldbs.Left + increment
            pnlrec.Left = pnlrec.Left + increment
            Sleep(5)

        End While
        ' After a leftward move, pnl_moving holds the panel now in view; after a move back it is
        ' cleared.
        If increment < 0 Then
            pnl_moving = panel_moving
        Else
            pnl_moving = Nothing
        End If



    End Sub
    ''' <summary>
    ''' Writing txtconn also fires txtconn_TextChanged, which switches the selection to "c".
    ''' filetype follows the file pattern in the driver text, and a later test wins when more than
    ''' one matches. CSV drivers take a directory instead of a file name. The file controls are
    ''' enabled only when a filetype was found.
    ''' </summary>
    Private Sub lstdrivers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstdrivers.SelectedIndexChanged
        Dim driver As String

        driver = Me.lstdrivers.Text
        Me.txtconn.Text = set_connection_string(driver, "", "")
        filetype = ""
        If InStr(driver, "*.mdb") > 0 Then filetype = "A"
        If InStr(driver, "*.accdb") > 0 Then filetype = "A7"
        If InStr(driver, "*.xls") > 0 Then filetype = "X"
        If InStr(driver, "*.dbf") > 0 Then filetype = "D"
        If InStr(driver, "*.csv") > 0 Then filetype = "T"
        If InStr(driver, "sqlite", CompareMethod.Text) > 0 Then filetype = "L"
        If filetype = "T" Then
            Me.Label24.Text = "Directory Name"
        Else
            Me.Label24.text = "File Name"
        End If
        Me.txtfname.Enabled = (filetype <> "")
        Me.comsel.Enabled = (filetype <> "")
        Me.Label24.Enabled = (filetype <> "")
        Me.txtfname.Text = ""

    End Sub
    ''' <summary>
    ''' Builds the connection string from the driver, file name and filetype. For example, driver
    ''' "X", fname "data.mdb" and filetype "A" give "Driver={X};DBQ=data.mdb;". SQLite files use
    ''' "Database=". An empty fname or an unknown filetype gives only the driver part.
    ''' </summary>
    Public Function set_connection_string(ByRef driver As String, ByRef fname As String, ByRef filetype As String) As String
        Dim f As String = ""
        If fname <> "" Then
            Select Case filetype
                Case "A", "X", "A7", "D", "T"
                    f = "DBQ=" & fname & ";"
                Case "L"
                    f = "Database=" & fname & ";"
            End Select
        End If

        Return "Driver={" & driver & "};" & f
    End Function

    Private Sub comdsnsel_Click(sender As Object, e As EventArgs) Handles comdsnsel.Click
        Dim ans As String
        Try
            ans = get_directory("Select File DSN directory", txtdsndir.Text, True)
            If ans = "" Then Exit Sub
            txtdsndir.Text = ans
            ' The chosen directory is saved under FileDSNDir, which lbldsn_Click reads back as the
            ' default.
            Save_Setting("Settings", "FileDSNDir", ans, False, False, False)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtdsndir_TextChanged(sender As Object, e As EventArgs) Handles txtdsndir.TextChanged
        load_filedsn()


    End Sub
    ''' <summary>
    ''' Lists the .dsn files in the directory, each reduced by file_fname and then file_name. The
    ''' selection handler adds the directory and ".dsn" back. Errors leave the list as it is.
    ''' </summary>
    Private Sub load_filedsn()
        If txtdsndir.Text = "" Then Exit Sub
        Dim f As Collection, t As String, fname As String
        Try
            f = GetFilesInDir(txtdsndir.Text, "*.dsn")
            Me.lstdsn.Items.Clear()
            For Each t In f
                fname = file_fname(t)
                fname = file_name(fname)
                Me.lstdsn.Items.Add(fname)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Choosing a File DSN clears the stored credentials and selects mode "f". The full file path
    ''' is shown on the status bar.
    ''' </summary>
    Private Sub lstdsn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstdsn.SelectedIndexChanged
        txtdbs.Text = lstdsn.SelectedItem & ".dsn"
        txtuser.Text = "" : txtpwd.Text = ""
        lbldbtype.Text = "File DSN"
        ToolStripStatusLabel1.Text = txtdsndir.Text & "\" & lstdsn.SelectedItem & ".dsn"
        selectiontype = "f"
        lbltype.Text = selectiontype
        set_enabled(selectiontype, Nothing)
        txtdsnname.Text = lstdsn.SelectedItem

    End Sub
    ''' <summary>
    ''' Any edit of the connection string switches to mode "c" and clears the DSN name, user and
    ''' password.
    ''' </summary>
    Private Sub txtconn_TextChanged(sender As Object, e As EventArgs) Handles txtconn.TextChanged
        selectiontype = "c"
        lbltype.Text = selectiontype
        txtdbs.Text = ""
        txtuser.Text = "" : txtpwd.Text = ""
        lbldbtype.Text = "Direct Connect"
        set_enabled(selectiontype, Nothing)

    End Sub
    Private Sub lbldsnedit_Click(sender As Object, e As EventArgs)

        Dim f As String
        f = txtdsndir.Text & "\" & lstdsn.SelectedItem & ".dsn"
        edit_file(f)
    End Sub
    Private Sub lblconn_Click(sender As Object, e As EventArgs) Handles lblconn.Click
        reset_checked(lblconn)
        MovePanel(pnldirect, True)
        ' set_enabled("a") runs only when the slide left pnldbs off to the left.
        If pnldbs.Left < 10 Then set_enabled("a", Nothing)
    End Sub
    Private Sub lbldsn_Click(sender As Object, e As EventArgs) Handles lbldsn.Click
        Dim t As String
        ' The default directory is the current text, then the saved FileDSNDir setting, then the
        ' program's folder. Setting txtdsndir reloads the file list through its TextChanged
        ' handler.
        If txtdsndir.Text = "" Then
            t = Get_Setting("Settings", "FileDSNDir", "", False, False)
            If t = "" Then
                t = file_dir(Application.ExecutablePath)
            End If
            txtdsndir.Text = t
        End If

        reset_checked(lbldsn)
        MovePanel(pnldsn, True)
        If pnldbs.Left < 10 Then set_enabled("a", Nothing)
    End Sub
    Private Sub lblpurge_Click(sender As Object, e As EventArgs) Handles lblpurge.Click
        If MsgBox("This function will purge from the Recent list entries from Databases that no longer exist. Do you want to proceed?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            Exit Sub
        End If
        purge_recent()

    End Sub

    ''' <summary>
    ''' Passing Nothing unchecks all three source labels.
    ''' </summary>
    Private Sub reset_checked(ByVal lbl As userlabel)
        'this sets all labels to be un checked and then sets the one for lbl to be checked
        'if lbl is incomplete, it sets it to be the one to show
        If lbl IsNot lblacc Then
            lblacc.Checked = False
        End If
        If lbl IsNot lbldsn Then
            lbldsn.Checked = False
        End If
        If lbl IsNot lblconn Then
            lblconn.Checked = False
        End If

    End Sub
    Private Sub lblacc_Click(sender As Object, e As EventArgs) Handles lblacc.Click
        ' The Access panel opens with a cleared txtacc and a freshly loaded recent-Access list.
        txtacc.Text = ""
        Call GetRecentAccess()
        reset_checked(lblacc)
        MovePanel(pnlacc, True)
        If pnldbs.Left < 10 Then set_enabled("a", Nothing)
    End Sub

    ''' <summary>
    ''' Records the data source names before and after the new-database dialog. The first name
    ''' present only in the later list is taken as the new one. The GoTo moves on to the next name
    ''' once a match is found in the old list. The list view is then reloaded and the new entry is
    ''' selected and scrolled into view. If no new name appears, DB_name stays "" and txtdbs is
    ''' cleared.
    ''' </summary>
    Private Sub lblnew_Click(sender As Object, e As EventArgs) Handles lblnew.Click
        Try
            Dim DB_name As String = ""
            Dim prev_dbs As Collection = dbenv.GetDataSources()
            dbadbsnew.ShowDialog()
            Dim new_dbs As Collection = dbenv.GetDataSources
            For Each this_dbs As aqtdbinterface.aqtdb_DataSource In new_dbs
                Dim dbs As String = this_dbs.DataSourceName
                For Each prev_dbs_this As aqtdbinterface.aqtdb_DataSource In prev_dbs
                    If prev_dbs_this.DataSourceName = dbs Then
                        'the dbs is in both so if it is not the one we are looking for then go to the next one
                        GoTo NextDBS
                    End If
                Next
                'if we get here then this is the new dbs
                DB_name = dbs
                Exit For
NextDBS:
            Next
            GetDataSources(lvwall)

            For Each item As ListViewItem In lvwall.Items
                If item.Text = DB_name Then
                    item.Selected = True
                    lvwall.TopItem = item
                    Exit For
                End If

            Next
            txtdbs.Text = DB_name
            ToolStripStatusLabel1.Text = default_msg


        Catch ex As Exception

        End Try
    End Sub
    Private Sub lblconfig_Click(sender As Object, e As EventArgs) Handles lblconfig.Click
        Try
            Dim x_name As String
            x_name = Me.txtdbs.Text
            If x_name = "" Then Exit Sub
            Dim db_type As String = Me.lbldbtype.Text

            ' The ODBC attribute string is a series of null-terminated "key=value" pairs closed by
            ' an extra null, hence the two Chr(0).
            Dim drivername As String = "DSN=" + x_name + Chr(0) + Chr(0)

            ' lbldbtype supplies the driver name. A system or user DSN configuration request is
            ' chosen according to is_sys_dsn.
            Dim is_sys As Boolean = is_sys_dsn(x_name)
            If is_sys Then
                rc = ODBC.SQLConfigDataSource(Me.Handle, ODBC_CONFIG_SYS_DSN, db_type, drivername)
            Else
                rc = ODBC.SQLConfigDataSource(Me.Handle, ODBC_CONFIG_DSN, db_type, drivername)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Looks for the name under the current user's ODBC data source list. A missing key or value is
    ''' treated as a system DSN.
    ''' </summary>
    Public Function is_sys_dsn(ByRef dsn As String) As Boolean
        Dim path As String = "HKEY_CURRENT_USER\Software\ODBC\ODBC.INI\ODBC Data Sources"
        Dim t As String
        t = CStr(My.Computer.Registry.GetValue(path, dsn, ""))
        Return ((t Is Nothing) Or t = "")
    End Function

    Private Sub purge_recent()
        'this sub purges the recent list of entries no longer in the dbs list
        On Error GoTo vberr
        Dim i As Int16, x As Int16 = 0
        Dim t As DB_list_type
        ' Walks backwards so removing an entry does not shift the entries still to be visited.
        For i = recentdbs.Count To 1 Step -1
            t = recentdbs(i)
            ' Only data-source entries (entrytype "d") are checked. An entry is removed when
            ' get_driver_for_dbs finds no driver for it.
            If t.dbs <> "" And t.entrytype = "d" Then
                'a dbs datasource entry
                If get_driver_for_dbs(t.dbs) = "" Then
                    'the dbs no longer has a datasource so remove the entry - access from those dbs will be purged at sign on
                    recentdbs.Remove(t.key)
                    x += 1
                End If
            End If
        Next
        MsgBox("Purged " & x & " entries")
        ' Settings are rewritten only when something was removed, but the recent list is always
        ' reloaded.
        If x > 0 Then
            Call save_recent(True)
        End If
        Call load_recent(False)
        Exit Sub
vberr:
        Dim sec As String = "purge"
        Dim er2 As ErrObject = Err()
        Dim x_msg As String = er2.Description
        Dim x_function_name As String = ""

        err_msg_simple(sec, x_msg, x_function_name)

        er2.Description = x_msg
    End Sub
    ''' <summary>
    ''' Writes each entry with a non-empty dbs to the recent signon settings as dbs1, dbs2 and so
    ''' on, with no gaps. When purge_extra is set, purge_database_list receives the number of
    ''' entries written.
    ''' </summary>
    Private Sub save_recent(ByRef purge_extra As Boolean)
        On Error GoTo vberr
        Dim i As Int16 = 0
        Dim t As DB_list_type
        For Each t In recentdbs
            If Len(t.dbs) > 0 Then
                i += 1
                Save_Setting(recent_signon_entry(), "dbs" & i, t.toString, False, False, False)
            End If
        Next
        If purge_extra Then
            purge_database_list(i)
        End If
        Exit Sub
vberr:
        Dim sec As String = "save_recent"
        Dim er2 As ErrObject = Err()
        Dim x_msg As String = er2.Description
        Dim x_function_name As String = ""

        err_msg_simple(sec, x_msg, x_function_name)

        er2.Description = x_msg
    End Sub

#End Region

End Class
