' Handles the sign-on form's menu commands and input controls. Choosing an entry in the
' data-source list or the recent-connections list fills the sign-on fields, and recent entries go
' through set_recent. The recent list lives in the shared recentdbs collection; save_database_list
' writes it to the "Signon" settings as numbered dbs keys, and the purge menu prunes it. Anything
' that can add data sources (the ODBC Administrator, the sample database) is followed by
' menref_Click, which rebuilds and refilters lvdbs. The option buttons switch between three panels
' and then force a relayout through dbasign_Resize.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.IO
Partial Friend Class dbasign
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Placeholder shown in the password box in place of a stored password; txtpass_TextChanged
    ''' compares the box against this exact text.
    ''' </summary>
    Private Const DISPLAY_PWD As String = "--Pwd hidden--"

    ''' <summary>
    ''' Passes the clicked column index together with the form-level lvrecent_so value to lv_sort,
    ''' so repeated clicks on the list share that value.
    ''' </summary>
    Private Sub lvrecent_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvrecent.ColumnClick
        'lv sort
        lv_sort(lvrecent, eventArgs.Column, lvrecent_so)
    End Sub

    Private Sub lvrecent_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvrecent.DoubleClick
        'sign on
        Dim db As DB_list_type
        ' Item(0) throws when nothing is selected, and the empty Catch then skips both set_recent
        ' and the sign-on attempt.
        Try
            txtsys.Text = lvrecent.SelectedItems.Item(0).Text
            db = lvrecent.SelectedItems.Item(0).Tag
            ' set_recent fills the fields from the stored entry before comsign_Click runs, so the
            ' sign-on reads the values of the chosen entry rather than stale ones.
            set_recent(db)
            comsign_Click(comsign, New System.EventArgs())
        Catch ex As Exception
            'just ignore issues on double click on listview. May have been in header.
        End Try
    End Sub
    Public Sub menabout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menabout.Click
        dbaabout.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs the ODBC Administrator from the Windows directory and blocks until it closes.
    ''' menref_Click then rebuilds the list in both branches, even when the program was not found.
    ''' </summary>
    Private Sub menadd_Click()
        'add a new
        On Error GoTo err_handler
        Const me_name As String = "dbasign>menadd"
        Dim winpath As String
        Dim odbcexe As String
        'get windows directory for future use
        winpath = GetWinDir()
        odbcexe = winpath & "\odbcad32.exe"
        If fileexists(odbcexe, True) Then
            ' The status text is set before the blocking call and cleared after it, so it stays
            ' visible for as long as the Administrator window is open.
            ToolStripStatusLabel1.Text = "Waiting for the ODBC Administrator window to close"
            StartProcessAndWait(odbcexe, ProcessWindowStyle.Normal)
            ToolStripStatusLabel1.Text = ""
        Else
            MsgBox("Unable to locate the ODBC Administrator program on your system")
        End If
        menref_Click() 'this will recreate list
        Exit Sub
err_handler:
        err_msg_simple(me_name, Err.Description, "")
    End Sub
    Private Sub mencon_Click(ByRef index As Short)
    End Sub
    Public Sub menemail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menemail.Click
        'email
        go_home("E")
    End Sub
    Public Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        Me.Close()
    End Sub
    Public Sub menforum_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menforum.Click
        'forum
        go_home("F")
    End Sub
    Public Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        'view help
        show_help(4)
    End Sub
    Public Sub menhelpq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelpq.Click
        'quick start guide
        show_help(1)
    End Sub
    Public Sub menhom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhom.Click
        'home page
        go_home("H")
    End Sub
    Public Sub menopt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopt.Click
        'options
        opt_flag = "Y"
        ' These values are set before ShowDialog because the modal call returns only after the
        ' options dialog has closed.
        dbaoptions.start_tab = "gen"
        dbaoptions.db = Nothing 'no access object
        dbaoptions.ShowDialog()
    End Sub
    ''' <summary>
    ''' Removes recent entries whose data source name no longer resolves to a driver. Entries with a
    ''' blank dbs are kept.
    ''' </summary>
    Private Sub menpurge_Click()
        'purge all non-existent databases that are *No DSN*
        On Error GoTo err_handler
        Const me_name As String = "purge"

        Dim r As Short
        Dim i As Short
        Dim driv As String
        Dim db As DB_list_type
        i = 0
        ' Walks backwards from Count to 1, so removing item r does not shift the entries still to
        ' be visited in this 1-based collection.
        For r = recentdbs.Count To 1 Step -1
            db = recentdbs.Item(r)
            If db.dbs <> "" Then
                driv = get_driver_for_dbs(db.dbs)
                ' An empty driver result is taken as "this source no longer exists", and the entry
                ' is removed by its key. Example: with 5 entries, 2 of which have no driver, the
                ' message reads "Purged 2 entries" and the list is saved.
                If driv = "" Then
                    recentdbs.Remove(db.key)
                    i = i + 1
                End If
            End If
        Next r
        MsgBox("Purged " & i & " entries")
        ' Settings are rewritten only when something was removed, with purge_extra True;
        ' load_recent runs either way so the view is redrawn.
        If i > 0 Then
            save_database_list(True)
        End If
        load_recent()
        Exit Sub
err_handler:
        err_msg_simple(me_name, Err.Description, "")
    End Sub
    ''' <summary>
    ''' Rebuilds lvdbs from the system's data sources and stores them with save_datasources. It then
    ''' reapplies the current filter text and type, so the visible list still matches the filter
    ''' box.
    ''' </summary>
    Private Sub menref_Click()
        'refresh
        On Error GoTo err_handler
        Const me_name As String = "menref"

        'fill the array with names
        GetDataSources(lvdbs, Nothing, Nothing)
        save_datasources()
        do_filter(txtfilter.Text, cmbtype.Text)
        Exit Sub
err_handler:
        err_msg_simple(me_name, Err.Description, "")
    End Sub
    Private Sub optdb2_Click(ByRef index As Short)
    End Sub
    Private Sub mentype_Click(ByRef index As Short)
    End Sub
    Public Sub menreg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreg.Click
        ' Shows the registration form modally (style 1), so the caption and status refresh below
        ' run only after it closes and reflect any change made there.
        VB6.Support.ShowForm(dbareg, 1, Me)
        do_caption()
        ToolStripStatusLabel1.Text = regmsg()
    End Sub
    Public Sub mensamp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensamp.Click
        ' The sample database is created first and the list refreshed afterwards, so the new
        ' source appears in lvdbs.
        create_sample_database(True)
        menref_Click()
    End Sub
    Private Sub optshowdbs_Click_unused(ByRef index As Short)
    End Sub
    Private Sub Option1_Click(ByRef index As Short)
    End Sub
    Public Sub menupd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menupd.Click
        dbaver.Show(Me)
    End Sub
    Public Sub menwnew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menwnew.Click
        'show new function for this release
        show_help(1396)
    End Sub
    Private Sub optstype_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optstype_2.CheckedChanged, _optstype_1.CheckedChanged, _optstype_0.CheckedChanged, optstype.CheckedChanged
        ' CheckedChanged fires for the button being unchecked as well as the one being checked;
        ' only the newly checked button does any work.
        If eventSender.Checked Then
            Dim retval As String
            Dim Index As Short = optstype.GetIndex(eventSender)
            ' On Error is armed only inside the Checked branch, and err_handler also sits inside
            ' it.
            On Error GoTo err_handler
            Const me_name As String = "optstype"
            ' Index 0 is the data-source panel, 1 the recent list, 2 the connection panel. Hidden
            ' panels are also disabled, and the sign-on label and frame are hidden only for the
            ' connection panel.
            fpdb.Visible = (Index = 0)
            fprec.Visible = (Index = 1)
            fpconn.Visible = (Index = 2)
            lblsign.Visible = ((Index <> 2))
            fpsign.Visible = ((Index <> 2))
            fpdb.Enabled = (Index = 0)
            fprec.Enabled = (Index = 1)
            fpconn.Enabled = (Index = 2)
            ' Leaving connection mode clears the connection string and name, so they are not
            ' carried into a sign-on from a list.
            If Index <> 2 Then
                txtconn.Text = ""
                txtname.Text = ""
            End If
            Select Case Index
                Case 0 'dbs
                    ' With no selection the first item is selected instead, and the layout is
                    ' still recalculated for this switch.
                    Dim lti As ListViewItem = Nothing
                    ' When the first item is auto-selected here, lti stays Nothing and txtsys is
                    ' not set in this block; lvdbs_ItemSelectionChanged fills it when the
                    ' selection changes.
                    If lvdbs.SelectedItems.Count > 0 Then lti = lvdbs.SelectedItems.Item(0)
                    If lti Is Nothing Then
                        If lvdbs.Items.Count > 0 Then lvdbs.Items(0).Selected = True
                    End If
                    If Not lti Is Nothing Then
                        txtsys.Text = lti.Text
                        lti.EnsureVisible()
                    End If
                Case 1 'rec
                    Dim lti As ListViewItem = Nothing
                    If lvrecent.SelectedItems.Count > 0 Then lti = lvrecent.SelectedItems.Item(0)
                    If lti Is Nothing Then
                        ' As with lvdbs, auto-selecting the first item lets
                        ' lvrecent_SelectedIndexChanged call set_recent, rather than this block.
                        If lvrecent.Items.Count > 0 Then lvrecent.Items(0).Selected = True
                    End If
                    If Not lti Is Nothing Then
                        Dim db As DB_list_type
                        db = lti.Tag
                        set_recent(db)
                        lti.EnsureVisible()
                    End If
                Case 2 'conn/driv
                    ' The driver list is filled only once. A stored semicolon-separated
                    ' "DriverList" setting is used when present; otherwise load_drivers builds the
                    ' list.
                    If lstdriver.Items.Count = 0 Then
                        retval = Get_Setting("Settings", "DriverList", "", True, True)
                        If retval = "" Then
                            'no list was stored, probably no NeedED.
                            Call load_drivers(lstdriver)
                        Else
                            lstdriver.Items.Clear()
                            words_count = splitup_line_simple(retval, ";", 1000, words, True, False, False, False, "", False, False, False)
                            Dim r As Short
                            ' words is read from index 1 to words_count, so the split result is
                            ' treated as 1-based.
                            For r = 1 To words_count
                                lstdriver.Items.Add(words(r))
                            Next r
                        End If
                    End If
                    ' Switching to connection mode closes the extra panel through showform(False)
                    ' when it is open.
                    If fpmore.Visible Then
                        showform(False)
                    End If
            End Select
            ' Runs for every index, so the layout is recalculated after the visibility changes
            ' above.
            dbasign_Resize(Me, New System.EventArgs())
            Exit Sub
err_handler:
            err_msg_simple(me_name, Err.Description, "")

        End If
    End Sub
    Private Sub txtfilter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.TextChanged
        do_filter(txtfilter.Text, cmbtype.Text)
    End Sub
    Private Sub txtfilter_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.DoubleClick
        ' Seeds the shared dbatabfilt_value and shows the filter window modally. The text box is
        ' written back only when the value changed, which avoids an extra TextChanged and
        ' do_filter pass.
        dbatabfilt_value = txtfilter.Text
        dbatabfilt.dbatabfilt_title = "Databases"
        VB6.Support.ShowForm(dbatabfilt, 1, dbamdi)
        If dbatabfilt_value <> txtfilter.Text Then
            txtfilter.Text = dbatabfilt_value
        End If
    End Sub
    Private Sub txtfilter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.Enter
        ToolStripStatusLabel1.Text = "Double-click for a larger filter window"
    End Sub
    Private Sub txtpass_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtpass.TextChanged
        ' An emptied box re-enables chkshowpw, so new characters can be shown as they are typed.
        If VB.Len(Me.txtpass.Text) = 0 Then 'whole thing was removed, so re-enable the show pwd control, so char shows if any added
            Me.chkshowpw.Enabled = True
        End If
        ' Any text other than exactly the placeholder, including an empty box, counts as a changed
        ' password.
        If Me.txtpass.Text <> DISPLAY_PWD Then
            Me.txtpass.Tag = "" 'ensure pwd change flag is set, so will not use old pwd
        End If
    End Sub

    Private Sub txtpass_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtpass.Enter
        'we selected this guy
        set_pwd_msg()
        ' Selecting the whole text on entry lets typing replace the value outright; an empty box
        ' is left alone.
        If VB.Len(txtpass.Text) > 0 Then
            txtpass.SelectionStart = 0
            txtpass.SelectionLength = VB.Len(txtpass.Text)
        End If
    End Sub

    Private Sub txtpass_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtpass.Leave
        ToolStripStatusLabel1.Text = ""
    End Sub

    Private Sub txtsys_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtsys.TextChanged
        ' The handler's only effect is to consume a pending do_not_scroll_on_change flag,
        ' resetting it after one text change.
        On Error Resume Next
        If do_not_scroll_on_change Then
            'got arrow - don't change text
            do_not_scroll_on_change = False
            Exit Sub
        End If
        Exit Sub
    End Sub
    Private Sub txtuid_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtuid.Enter
        'we selected this guy
        set_pwd_msg()
        If VB.Len(txtuid.Text) > 0 Then
            txtuid.SelectionStart = 0
            txtuid.SelectionLength = VB.Len(txtuid.Text)
        End If
    End Sub
    Public Sub set_pwd_msg()
        ToolStripStatusLabel1.Text = "Hit F1 for notes on what userid / password to use here"
    End Sub
    Private Sub txtuid_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtuid.Leave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub fpdb_Enter(sender As Object, e As System.EventArgs) Handles fpdb.Enter

    End Sub
    Private Sub lvrecent_MouseEnter(sender As Object, e As System.EventArgs) Handles lvrecent.MouseEnter

    End Sub
    Private Sub lvrecent_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lvrecent.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the selection is cleared; in that case nothing is
        ' done and the fields keep their values.
        If lvrecent.SelectedItems.Count = 0 Then
        Else
            Dim db As DB_list_type
            db = lvrecent.SelectedItems.Item(0).Tag
            set_recent(db)
        End If
    End Sub
    Private Sub lvdbs_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvdbs.ItemSelectionChanged
        ' ItemSelectionChanged fires for deselection too, so the code returns when no item remains
        ' selected.
        If lvdbs.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        txtsys.Text = lvdbs.SelectedItems(0).Text
        ' The connection string, name and direct label are cleared so that a list pick does not
        ' mix with connection-panel values.
        txtconn.Text = ""
        txtname.Text = ""
        lbldirect.Text = ""
        ' SetPwd mirrors chksetpwd through chksetpwd_CheckedChanged.
        If SetPwd Then '"save the individual password" checkbox is checked
            'fill in saved password info if it exists in Settings.dat (previously saved)
            Dim name As String
            name = txtsys.Text
            ' The first recent entry whose dbs equals the selected name exactly fills all fields
            ' through set_recent.
            For Each db As DB_list_type In recentdbs
                If db.dbs = name Then
                    set_recent(db)
                    Exit Sub 'we are done
                End If
            Next db
            'if we get here - no saved info for this db - so set the fields to blank 
            txtuid.Text = ""
            txtpass.Text = ""
            txtdbs.Text = ""
            cmboracleuser.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Writes each recent entry that has a dbs to keys numbered from 1 with no gaps. Example: 3
    ''' entries, the second blank, are written as dbs1 and dbs2.
    ''' </summary>
    Private Sub save_database_list(ByRef purge_extra As Boolean)
        'save list to sig on setting
        On Error GoTo err_handler
        Const me_name As String = "save_dbs_list"
        Dim i As Short
        i = 0
        Dim db As DB_list_type
        For Each db In recentdbs
            If VB.Len(db.dbs) > 0 Then
                i = i + 1
                Save_Setting("Signon", "dbs" & CStr(i), db.ToString, False, False, False)
            End If
        Next db
        ' purge_database_list receives the number of entries just written.
        If purge_extra Then
            purge_database_list(i)
        End If
        Exit Sub
err_handler:
        err_msg_simple(me_name, Err.Description, "")
    End Sub

    Private Sub chkrpass_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkrpass.CheckStateChanged
        ' Stores the checkbox state as 1 or 0 in pwd_checked.
        pwd_checked = IIf(chkrpass.Checked, 1, 0)
    End Sub

    Private Sub chksetpwd_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chksetpwd.CheckedChanged
        SetPwd = chksetpwd.Checked
    End Sub
    Private Sub _comconfig_1_Click(sender As Object, e As System.EventArgs) Handles _comconfig_1.Click

    End Sub
End Class
