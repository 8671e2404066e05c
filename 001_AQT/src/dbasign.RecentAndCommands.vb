' Drives the database sign-on form: it filters the data source list, shows the recent-connections
' list, fills the sign-on fields from a recent entry, and handles the buttons that configure,
' remove or create data sources. The full data source set lives in the 1-based module arrays
' datasources and drivernames, counted by num_datasources. save_datasources copies lvdbs into
' those arrays, and do_filter rebuilds lvdbs from them, so filters do not compound as long as the
' arrays were saved from the unfiltered list. Each recent list item carries its DB_list_type entry
' in Tag, and handlers edit that entry in place. set_recent decides whether the advanced panel is
' needed and calls showform, which tracks the panel state in showing_advanced.
#Region "Imports"

Imports System.IO
Imports Microsoft.Win32
Imports aqtdbinterface


#End Region


Partial Friend Class dbasign
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' Shares the comnew click handler and is shown or hidden together with comconfig(2) and
	''' comman(1) in set_fprec2_buttons.
	''' </summary>
	Public WithEvents btnnew As System.Windows.Forms.Button
#End Region

	''' <summary>
	''' Uses get_key_name for the title suffix only when regtype is "X" or "R"; any other value gets
	''' the evaluation label.
	''' </summary>
	Public Sub do_caption()

        Dim t As String = regtype
        Dim temp As String
        If t = "X" OrElse t = "R" Then temp = get_key_name(regtype, reghash) Else temp = "Evaluation Version"
        Me.Text = "Database Signon - " & AQT_Version() & IIf(is_64bit_mode(), " (64-bit)", " (32-bit)") & " - " & temp

	End Sub
	''' <summary>
	''' Both arguments are ByRef, so the caller's variables receive the trimmed and prefix-stripped
	''' name and "(all)" for an empty driver. A leading "-" inverts the name match and is stripped
	''' before the "." check, so "-.abc" hides names starting with abc, while ".-abc" looks for
	''' "-abc" at the start.
	''' </summary>
	Public Sub do_filter(ByRef filtername As String, ByRef filterdriver As String)
		On Error GoTo do_filter_error

		filtername = filtername.Trim() ' Trim Whitespace from beginning and end of filtername
		lvdbs.Items.Clear()
		Dim is_pattern_nomatch As Boolean

		' Check for NO (must be first character)
		If Microsoft.VisualBasic.Left(filtername, 1) = "-" Then
			is_pattern_nomatch = True
			filtername = Mid(filtername, 2)
		Else
			is_pattern_nomatch = False
		End If

		Dim is_pattern_from_beginning As Boolean
		' If first character is a period "."
		If Microsoft.VisualBasic.Left(filtername, 1) = "." Then
			is_pattern_from_beginning = True
			filtername = Mid(filtername, 2)
		Else
			is_pattern_from_beginning = False
		End If

		If filterdriver = "" Then
			filterdriver = "(all)"
		End If

		Dim i As Short
        Dim screenitem As ListViewItem
        Dim test_dsn As String
        Dim test_line As Boolean

		' When num_datasources is 0 the loop does not run and the list stays empty.
		For i = 1 To num_datasources

			test_line = True
			If Len(filtername) > 0 Then
				' InStr with CompareMethod.Text gives the case-insensitive 1-based position, or 0
				' when the text is absent. For example, "SalesDB" with filter "sales" gives 1: it
				' passes with or without the "." prefix, and with "-" it is hidden.
				test_dsn = CStr(InStr(1, datasources(i), filtername, CompareMethod.Text))
				' And binds tighter than Or, so this reads (position = 1 And anchored) Or (Not
				' anchored And position > 0).
				test_line = test_dsn = 1 And is_pattern_from_beginning Or Not is_pattern_from_beginning And test_dsn > 0
				If is_pattern_nomatch Then test_line = Not test_line
			End If

			If test_line = True Then
				' The driver filter is applied only to rows that passed the name test, so an
				' inverted name match never brings back a row with the wrong driver.
				If filterdriver <> "(all)" And drivernames(i) <> filterdriver Then test_line = False
			End If

			If test_line Then
				screenitem = lvdbs.Items.Add(datasources(i))
                ' Str puts a leading space before positive numbers, so index 3 is stored as " 3".
                screenitem.Tag = Str(i) 'index, this guarantees that the original order will always be preserved
				screenitem.SubItems.Add((drivernames(i)))
				screenitem = Nothing
			End If

		Next
		' The first match is selected and copied to txtsys; when nothing matches, txtsys keeps its
		' previous text.
		If lvdbs.Items.Count > 0 Then
			lvdbs.Items.Item(0).Selected = True
			txtsys.Text = lvdbs.Items.Item(0).Text
		End If

		Exit Sub

' Errors are only reported, so lvdbs may be left partly filled.
do_filter_error:
        err_msg_simple("do_filter", Err.Description, "")

	End Sub
	''' <summary>
	''' Slot 0 of each array is unused because ReDim gives count + 1 elements and the loop starts at
	''' 1. Every lvdbs item needs a driver subitem at index 1. With an empty list the old arrays
	''' stay allocated, but num_datasources becomes 0.
	''' </summary>
	Public Sub save_datasources()
		num_datasources = CShort(lvdbs.Items.Count)
		If num_datasources = 0 Then Exit Sub
        Dim i As Short
		ReDim datasources(num_datasources)
		ReDim drivernames(num_datasources)
		For i = 1 To num_datasources
			datasources(i) = lvdbs.Items.Item(i - 1).Text
			drivernames(i) = lvdbs.Items.Item(i - 1).SubItems(1).Text
		Next
	End Sub

	''' <summary>
	''' GetValue returns the default "" when the value is absent and Nothing when the key is absent.
	''' A name not registered under the current user's ODBC data sources is therefore treated as a
	''' system data source.
	''' </summary>
	Public Function is_sys_dsn(ByRef dsn As String) As Boolean
        Dim path As String = "HKEY_CURRENT_USER\Software\ODBC\ODBC.INI\ODBC Data Sources"
        Dim temp As String = CType(My.Computer.Registry.GetValue(path, dsn, ""), String)
        is_sys_dsn = temp Is Nothing Or temp = ""
    End Function

	''' <summary>
	''' Rebuilds lvrecent from recentdbs and skips entries whose dbs is empty. Subitems are laid out
	''' as uid 1, database 2, oracle_priv 3, Desc 4, connect_string 5 and connect flag 6. Columns 2,
	''' 3, 5 and 6 collapse to width 0 when no entry fills them.
	''' </summary>
	Public Sub load_recent()
        Dim item As ListViewItem

		On Error GoTo load_recent_err
		Dim show_connect_on_start As Boolean
		Dim show_connect_string, show_database, show_oracle_priv As Boolean
        Dim rd As DB_list_type

		show_database = False
        show_oracle_priv = False
		show_connect_string = False
		show_connect_on_start = False
		lvrecent.Items.Clear()
        For Each rd In recentdbs
            If rd.dbs <> "" Then
                item = lvrecent.Items.Add(rd.dbs)
                item.Tag = rd
                item.SubItems.Add(rd.uid)
                item.SubItems.Add(rd.database)
                item.SubItems.Add(rd.oracle_priv)
                item.SubItems.Add(rd.Desc)
                item.SubItems.Add(rd.connect_string)
                item.SubItems.Add(IIf(rd.connect_on_start, "Y", ""))

                If rd.oracle_priv <> "" Then
                    show_oracle_priv = True
                End If

                If rd.database <> "" Then
                    show_database = True
                End If


                If rd.connect_string <> "" Then
                    show_connect_string = True
                End If

                If rd.connect_on_start = True Then
                    show_connect_on_start = True
                End If

            End If
        Next

        If lvrecent.Items.Count > 0 Then lvrecent.Items.Item(0).Selected = True
		If show_database = False Then
			lvrecent.Columns(2).Width = 0
		Else
			lvrecent.Columns(2).Width = 170
		End If

		If show_oracle_priv = False Then
			lvrecent.Columns(3).Width = 0
		Else
			lvrecent.Columns(3).Width = 142
		End If

		If show_connect_string = False Then
            lvrecent.Columns(5).Width = 0
        Else
			lvrecent.Columns(5).Width = 191 + 45
		End If

		If show_connect_on_start = False Then
			lvrecent.Columns(6).Width = 0
		Else
			lvrecent.Columns(6).Width = 95
		End If

		Exit Sub

load_recent_err:
        err_msg_simple("load_recent", Err.Description, "")

	End Sub

	''' <summary>
	''' Version.TryParse compares numerically, so a stored "9.10" counts as newer than "9.9";
	''' unparsable values fall back to string comparison. An empty stored value sorts lower and so
	''' counts as older, but the message is suppressed and only the current version is saved, so a
	''' first run just records it. Errors are skipped silently.
	''' </summary>
	Public Sub send_ver_msg()
        On Error Resume Next

        Dim reg_ver, this_ver As String

        reg_ver = Get_Setting("Signon", "Version", "", False, False)
        this_ver = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

        Dim is_older As Boolean
        Dim reg_version As Version = Nothing
        If Version.TryParse(reg_ver, reg_version) Then
            is_older = reg_version < New Version(My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Else
            is_older = reg_ver < this_ver
        End If

		' Example: stored "10.2" while running 10.3 shows the prompt, then "10.3" is saved so the
		' prompt is not shown again.
		If Not (reg_ver = "") And is_older Then
			If MsgBox("Thank you for upgrading to AQT Version " & this_ver & vbCrLf & "Do you want to see the new features for this release?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				show_help(1396)
			End If
		End If

		If is_older Then
            Save_Setting("Signon", "Version", this_ver, False, False, False)
		End If

	End Sub
	''' <summary>
	''' Example: driver "X", file "sales.mdb" and type "A" give "Driver={X};DBQ=sales.mdb;". Type
	''' "L" uses Database= instead, and other types or an empty file name give only the driver part.
	''' </summary>
	Public Sub set_connection_string(ByRef driver As String, ByRef fname As String, ByRef filetype As String)
		Dim tempconn As String
        tempconn = ""
        If fname <> "" Then
            Select Case filetype
                Case "A", "X", "A7", "D", "T"
                    tempconn = "DBQ=" & fname & ";"
                Case "L"
                    tempconn = "Database=" & fname & ";"
            End Select
        End If

        txtconn.Text = "Driver={" & driver & "};" & tempconn

    End Sub
	Public Sub set_fprec2_buttons(ByRef showall As Boolean)
		comconfig(2).Visible = showall
		comman(1).Visible = showall
        btnnew.Visible = showall

        ' When the three optional buttons are hidden, the rest move up to close the gap: 0/30/60
        ' instead of 60/90/150.
        If showall Then
            comconfig(3).Top = 60
            comdesc.Top = 90
            compurge.Top = 150
        Else
            comconfig(3).Top = 0
            comdesc.Top = 30
            compurge.Top = 60
        End If

	End Sub
	''' <summary>
	''' open_dbs collects the reasons to show the advanced panel: a database name, an Oracle
	''' privilege, a user without a usable password, or prompt type 1 or 2. A direct connect string
	''' overrides all of these. A Nothing entry leaves every field unchanged.
	''' </summary>
	Public Sub set_recent(ByRef recdbs As DB_list_type)
		Dim tempstr, temppass As String
        Dim prompt_type As Short
        Dim open_dbs As Boolean
        Dim value As String

        If recdbs Is Nothing Then Exit Sub

        ' Show-password is disabled first and re-enabled only when the password box ends up empty,
        ' so a stored password never appears as plain text.
        chkshowpw.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkshowpw.Enabled = False

        ' Get user information if there is no password.
        open_dbs = False
		txtsys.Text = recdbs.dbs
		txtuid.Text = recdbs.uid
		txtdbs.Text = recdbs.database
        If recdbs.database <> "" Then
            open_dbs = True
            chkdbs.Checked = False
        Else
            chkdbs.Checked = True
        End If
        chkconn.Checked = recdbs.connect_on_start
        value = recdbs.oracle_priv
        cmboracleuser.Text = value
        If value <> "" Then open_dbs = True
        If recdbs.uid <> "" Then
            tempstr = recdbs.pwd
            ' With disable_save_pwd set, the stored password is discarded and the empty-password
            ' branch runs.
            If opt.disable_save_pwd.value Then tempstr = "" ' Erase the saved password

            txtpass.Tag = "" ' Clear the duplicate copy in the Text Box Tag (Keep encrypted)
            If tempstr <> "" Then
                ' The decrypted text is used only to check that decryption works. The box shows
                ' the DISPLAY_PWD placeholder while Tag keeps the still-encrypted string.
                temppass = do_dec(tempstr)
                If temppass = "Type mismatch" Then temppass = "" ' If it is zero (password encryption failed)

                If temppass = "" Then
                    txtpass.Text = ""
                Else
                    txtpass.Text = DISPLAY_PWD ' "[encrypted]"
                    txtpass.Tag = tempstr
                End If
                ' uid is already known to be non-empty here, so this branch depends only on
                ' whether a usable password was recovered.
                If recdbs.uid <> "" And temppass = "" Then
                    chkpass.CheckState = System.Windows.Forms.CheckState.Checked
                    open_dbs = True
                Else
                    chkpass.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Else
                txtpass.Text = ""
            End If
        Else
            txtpass.Text = ""
        End If
        If txtpass.Text = "" Then chkshowpw.Enabled = True

        ' Val returns 0 for non-numeric text. Values outside 0 to 2 leave both prompt boxes
        ' unchecked. Note the crossed mapping: 2 checks chkprompt and 1 checks chkprompt2.
        prompt_type = CShort(Val(CStr(recdbs.prompt_type)))
        chkprompt.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkprompt2.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' prompt_type 0 - Do Not Prompt
        '             1 - Prompt for UID
        '             2 - Prompt for UID & PWD
        Select Case prompt_type
            Case 2
                chkprompt.CheckState = System.Windows.Forms.CheckState.Checked
                open_dbs = True
            Case 1
                chkprompt2.CheckState = System.Windows.Forms.CheckState.Checked
                open_dbs = True
            Case 0
                'pass
        End Select

        ' Direct-connect entries have no data source name: the entry name goes to txtname for
        ' renaming and txtsys is cleared. comconfig(2) is disabled below because there is no data
        ' source to configure.
        If recdbs.connect_string <> "" Then
            txtname.Text = recdbs.dbs ' name to rename
            txtsys.Text = ""
            lbldirect.Text = "(connection using Direct Connect)"
            txtconn.Text = recdbs.connect_string
            open_dbs = False
        Else
            txtconn.Text = ""
            txtname.Text = ""
            lbldirect.Text = ""
        End If
        comconfig(2).Enabled = Len(recdbs.connect_string) = 0

        ' showform is called only when the wanted panel state differs from the panel's current
        ' visibility.
        If open_dbs <> fpmore.Visible Then showform(open_dbs)

    End Sub
	''' <summary>
	''' The form height changes by fpmore_height only when showing_advanced actually flips, so
	''' repeated calls with the same mode do not keep growing or shrinking the window.
	''' </summary>
	Public Sub showform(ByRef bigmode As Boolean)
		Dim moresize As Integer
        moresize = fpmore.Height + lblmore.Height + 20

		If bigmode Then
			comoptions.Text = "Advanced <<"
			fpmore.Visible = True
			lblmore.Visible = True
            If Not showing_advanced Then Me.Height = Me.Height + fpmore_height
		Else
			fpmore.Visible = False
			lblmore.Visible = False
			If showing_advanced Then
				comoptions.Text = "Advanced >>"

                Me.Height = Me.Height - fpmore_height
			End If
		End If
		showing_advanced = bigmode

	End Sub

    ' Handles activation and deactivation of connect-at-startup
    Private Sub chkconn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkconn.CheckStateChanged
        ' The entry in Tag is changed in place; this handler updates only the in-memory entry and
        ' the list row, and saves nothing.
        Dim item As ListViewItem
        Dim rd As DB_list_type
        If lvrecent.SelectedItems.Count = 0 Then Exit Sub
        item = lvrecent.SelectedItems(0)
        rd = CType(item.Tag, DB_list_type)
        If rd Is Nothing Then Exit Sub

        rd.connect_on_start = (chkconn.CheckState = System.Windows.Forms.CheckState.Checked)
        If item.SubItems.Count > 6 Then
            item.SubItems(6).Text = CStr(IIf(rd.connect_on_start, "Y", ""))
        Else
            item.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, CStr(IIf(rd.connect_on_start, "Y", ""))))
        End If

        If item.SubItems.Count > 6 Then
            ' Reveals the connect column at the same 95 width load_recent uses when an entry has
            ' the flag.
            If lvrecent.Columns(6).Width = 0 And rd.connect_on_start Then lvrecent.Columns(6).Width = 95
        End If
    End Sub

    Private Sub chkdbs_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdbs.CheckStateChanged
        ' A checked box means no explicit database; unchecking it enables txtdbs and fills in
        ' "master" when the field is empty. set_recent unchecks it for entries that carry a
        ' database.
        txtdbs.Enabled = (chkdbs.CheckState = System.Windows.Forms.CheckState.Unchecked)
        If chkdbs.CheckState = System.Windows.Forms.CheckState.Unchecked And Len(txtdbs.Text) = 0 Then txtdbs.Text = "master"
    End Sub

    Private Sub chkshowpw_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkshowpw.CheckStateChanged
        ' PasswordChar Chr(0) shows the text unmasked.
        If chkshowpw.CheckState = System.Windows.Forms.CheckState.Checked Then txtpass.PasswordChar = Chr(0) Else txtpass.PasswordChar = "*"c
    End Sub

    Private Sub cmbrecent_Click()
    End Sub

    Private Sub cmbrecent_DblClick()
        Exit Sub

    End Sub

	Private Sub cmbsys_Click()

    End Sub

	Private Sub cmbtype_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbtype.SelectedIndexChanged
		' The parentheses pass copies, so the ByRef trimming in do_filter does not write back into
		' the filter box or the driver combo.
		do_filter((txtfilter.Text), (cmbtype.Text))

	End Sub

    Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click

	End Sub

    Private Sub comconfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comconfig.Click
        ' Indexes 0 and 1 act on the lvdbs selection and use its driver column. Indexes 2 and 3
        ' act on the recent list: 2 looks up the driver with get_driver_for_dbs, while 3 needs no
        ' driver because it only edits the recent list.
        Dim config_index As Short = comconfig.GetIndex(eventSender)
        Dim config As Short

        On Error GoTo config_error

        Dim item As ListViewItem
        Dim dsn, driver As String
        If config_index > 1 Then
            If lvrecent.SelectedItems.Count = 0 Then MsgBox("Select a Database") : Exit Sub

            item = lvrecent.SelectedItems(0)
            dsn = item.Text
            driver = ""
        Else
            If lvdbs.SelectedItems.Count = 0 Then MsgBox("Select a Database") : Exit Sub

            item = lvdbs.SelectedItems(0)
            dsn = item.Text
            driver = item.SubItems(1).Text
        End If

        If dsn = "" Then
            MsgBox("Select a Database")
            Exit Sub
        End If

        Dim dsn_attributes As String
        ' ODBC attribute strings are NUL-separated pairs ending in a double NUL.
        dsn_attributes = "DSN=" & dsn & Chr(0) & Chr(0)

        If config_index <> 3 And driver = "" Then
            driver = get_driver_for_dbs(dsn)
            If driver = "" Then
                MsgBox("Cannot find information on Datasource " & dsn)
                Exit Sub
            End If
        End If

        Select Case config_index
            Case 0, 2 'Config


                ' User and system data sources need different SQLConfigDataSource request flags,
                ' chosen through is_sys_dsn.
                If is_sys_dsn(dsn) Then
                    config = ODBC.SQLConfigDataSource(Me.Handle, SQLFlag.ODBC_CONFIG_SYS_DSN, driver, dsn_attributes)
                Else
                    config = ODBC.SQLConfigDataSource(Me.Handle, SQLFlag.ODBC_CONFIG_DSN, driver, dsn_attributes)
                End If
            Case 1 'remove
                Dim system_dsn As Boolean = is_sys_dsn(dsn)
                If MsgBox("Delete " & IIf(system_dsn, "System", "User") & "-Datasource " & dsn & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

                If system_dsn Then
                    config = ODBC.SQLConfigDataSource(Me.Handle, SQLFlag.ODBC_REMOVE_SYS_DSN, driver, dsn_attributes)
                Else
                    config = ODBC.SQLConfigDataSource(Me.Handle, SQLFlag.ODBC_REMOVE_DSN, driver, dsn_attributes)
                End If
                ' Reloads the data source list so the removed name disappears.
                menref_Click()
            Case 3 ' Delete from Recent Database List
                Dim rd As DB_list_type = CType(item.Tag, DB_list_type)
                If config < 0 Then Exit Sub

                If MsgBox("Remove " & dsn & " from the Recent list?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

                ' Clearing dbs makes load_recent skip the entry even where other references to it
                ' remain. The list is saved before lvrecent is rebuilt.
                rd.dbs = ""
                recentdbs.Remove(rd.key)
                save_database_list(True)
                load_recent()
        End Select
        Exit Sub

' Any runtime error in the handler ends it without a message.
config_error:
    End Sub

    ''' <summary>
    ''' The description travels to and from the dbarename dialog through the shared dbarename_file
    ''' variable. An unchanged or empty result is ignored, so a description cannot be cleared here.
    ''' The stored copy has double quotes removed, while the list shows the text as typed.
    ''' </summary>
    Private Sub comdesc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdesc.Click
        Dim odesc As String
        Dim item As ListViewItem
        Dim rd As DB_list_type
        If lvrecent.SelectedItems.Count = 0 Then Exit Sub

        item = lvrecent.SelectedItems(0)
        rd = CType(item.Tag, DB_list_type)
        If rd Is Nothing Then Exit Sub

        odesc = rd.Desc

        dbarename_file = odesc

        Dim descstr As String
        descstr = " description"
        dbarename.Text = "Set" & descstr

        dbarename.Label1(0).Text = "Old" & descstr
        dbarename.Label1(1).Text = "New" & descstr
        dbarename.ShowDialog()
        If dbarename_file <> odesc And dbarename_file <> "" Then
            odesc = dbarename_file
            rd.Desc = Replace(odesc, Chr(34), "")
            If item.SubItems.Count > 4 Then item.SubItems(4).Text = odesc Else item.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, odesc))
        End If
    End Sub

    Private Sub Command1_Click()

    End Sub

	Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
		Me.Close()
	End Sub

    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        menhelp_Click(menhelp, New System.EventArgs())
    End Sub

    Private Sub comman_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comman.Click
        ' The index is not used; every button of the array adds an entry through menadd_Click.
        Dim Index As Short = comman.GetIndex(eventSender)
        menadd_Click()
    End Sub

    ''' <summary>
    ''' Data source names are captured before the new-source dialog opens, and the first name absent
    ''' from that capture is taken as the new one. If none is found, newdsn stays empty, nothing is
    ''' selected, and txtsys is cleared. Exceptions are swallowed, so a failure leaves the form as
    ''' it was at that point.
    ''' </summary>
    Private Sub comnew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comnew.Click, btnnew.Click
        Try
            Dim newdsn As String
            Dim sources_before As Collection
            Dim ds_before, ds_now As aqtdb_DataSource
            Dim item2 As ListViewItem
            Dim found As Boolean

            newdsn = ""
            sources_before = dbenv.GetDataSources()
            dbadbsnew.ShowDialog()
            For Each ds_now In dbenv.GetDataSources()
                found = False
                For Each ds_before In sources_before
                    If ds_before.DataSourceName = ds_now.DataSourceName Then
                        found = True
                        Exit For
                    End If
                Next ds_before
                If Not found Then
                    newdsn = ds_now.DataSourceName
                    Exit For
                End If
            Next ds_now

            menref_Click()
            ' Switches optstype(1) to optstype(0) so the refreshed list is searched under option
            ' 0.
            If optstype(1).Checked Then optstype(0).Checked = True

            For Each item2 In lvdbs.Items
                If item2.Text = newdsn Then
                    item2.Selected = True
                    ' TopItem scrolls the list so the new entry is visible.
                    lvdbs.TopItem = item2
                    Exit For
                End If
            Next item2
            txtsys.Text = newdsn
        Catch ex As Exception
        End Try
    End Sub


    Private Sub comoptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comoptions.Click
        ' Passes the opposite of the current state, so each click toggles the panel.
        showform(showing_advanced = False)

    End Sub

	Private Sub comrem_Click()

	End Sub

    Private Sub compurge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles compurge.Click
        ' The purge runs only after the user confirms.
        If MsgBox("This function will purge from the Recent list entries from Databases that not longer exist. Do you want to proceed?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        menpurge_Click()
    End Sub



    Private Sub comref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comref.Click
        ' The index is ignored; every refresh button reloads the data source list the same way.
        Dim Index As Short = comref.GetIndex(eventSender)
        menref_Click()
    End Sub
End Class
