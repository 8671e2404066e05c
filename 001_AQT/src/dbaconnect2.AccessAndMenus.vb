' Handles the file pickers, the recent Access/Excel file list and the menu commands of a
' connection dialog form. The Access picker builds its extension filter from the ODBC drivers it
' finds, then hands the chosen file to Select_Access_Excel, which sets the file type, connection
' string and labels and then calls set_enabled. Recent files live in the settings keys "Access1"
' to "Access20" under "Save". GetRecentAccessDB reads those keys in slot order, SaveRecentAccessDB
' rewrites them with the newest entry first, and the purge and delete handlers remove or compact
' slots. The remaining handlers open help, registration, options and the ODBC Administrator, and
' widen or narrow the recent-databases panel.
Imports System.Data.SqlClient
Imports DAO
Imports System.IO
Imports System.Management

Partial Friend Class dbaconnect2
	Inherits System.Windows.Forms.Form
    Private Sub comsel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comsel.Click
        Dim dbsname, driver As String
        Dim dbf As String
        dbsname = ""
        driver = lstdrivers.Text
        ' The form-level filetype code picks the dialog. Codes not listed here leave dbsname
        ' empty, so the handler exits without touching the text boxes.
        Select Case filetype
            Case "A" ' file (MS Access database)
                dbf = get_open_file_name(My.Application.Info.DirectoryPath, "MS Access Database (*.mdb)|*.mdb", 1, "Select Database", dbamdi.dlgOpen, "")
                dbsname = dbf
            Case "X" ' excel
                dbf = get_open_file_name(My.Application.Info.DirectoryPath, "Excel Files (*.xls)|*.xls", 1, "Select File", dbamdi.dlgOpen, "")
                dbsname = dbf
            Case "T", "D" ' Text database or directory
                dbf = get_directory("Select directory containing files", My.Application.Info.DirectoryPath, True)
                dbsname = dbf

            Case "A7" ' Access 2007 database or Access 97
                dbf = get_open_file_name(My.Application.Info.DirectoryPath, "MS Access Database (*.mdb)|*.mdb|MS Access 2007 Database (*.accdb)|*.accdb", 1, "Select Database", dbamdi.dlgOpen, "")
                dbsname = dbf
            Case "L" ' SQLlite
                dbf = get_open_file_name(My.Application.Info.DirectoryPath, "SQLite Database (*.db)|*.db", 1, "Select Database", dbamdi.dlgOpen, "")
                dbsname = dbf

        End Select
        ' A cancelled dialog or an unmatched filetype both end here with an empty name.
        If dbsname = "" Then Exit Sub

        txtfname.Text = file_fname(dbsname)
        txtfname.Text = dbsname
        ' The connection string uses whichever driver is currently selected in lstdrivers,
        ' together with the chosen path and filetype.
        txtconn.Text = set_connection_string(driver, dbsname, filetype)


    End Sub
    Private Sub comselacc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comselacc.Click
        Dim dbsname, filt As String
        Dim dbf As String
        Dim mdbf, accf, xlf, xlsf As Boolean
        Dim dir As String
        Try
            dbsname = ""
            filt = ""

            ' Each flag is true when Get_Driver_Name_for_File returns a non-empty driver name for
            ' that extension, so only openable file types appear in the filter.
            mdbf = Get_Driver_Name_for_File(".mdb") <> ""
            accf = Get_Driver_Name_for_File(".accdb") <> ""
            xlf = Get_Driver_Name_for_File(".xls") <> ""
            xlsf = Get_Driver_Name_for_File(".xlsx") <> ""
            ' The else branch runs only when at most one of the two flags is true, so its two
            ' assignments never overwrite each other.
            If mdbf And accf Then
                filt = "MS Access Database (*.mdb,*.accdb)|*.mdb;*.accdb"
            Else
                If mdbf Then
                    filt = "MS Access Database (*.mdb)|*.mdb"
                End If
                If accf Then
                    filt = "MS Access 2007 Database (*.accdb)|*.accdb"
                End If
            End If
            If xlf And xlsf Then
                ' concat joins filter pairs with "|", which is the separator the file dialog uses
                ' between entries. With only .mdb and .xls drivers, for example, the filter
                ' becomes "MS Access Database (*.mdb)|*.mdb|Excel Files (*.xls)|*.xls".
                filt = concat(filt, "Excel Files (*.xls,*.xlsx,*.xlsm,*.xlsb)|*.xls;*.xlsx;*.xlsm;*.xlsb", "|")
            Else
                If xlf Then
                    filt = concat(filt, "Excel Files (*.xls)|*.xls", "|")
                End If
                If xlsf Then
                    filt = concat(filt, "Excel 2007 Files (*.xlsx,*.xlsm,*.xlsb)|*.xlsx;*.xlsm;*.xlsb", "|")
                End If
            End If

            If filt = "" Then
                MsgBox("Cannot find any ODBC Drivers for MS Access or Excel")
                Exit Sub
            End If

            ' The starting folder is the folder of the current file, else the folder of the first
            ' recent entry, else the application folder.
            If txtacc.Text <> "" Then
                dir = file_dir(txtacc.Text)
            Else
                If lstacc.Items.Count > 0 Then
                    dir = file_dir(lstacc.Items(0))
                Else
                    dir = My.Application.Info.DirectoryPath
                End If
            End If

            ' dbsname is still empty here, so the dialog opens with no file name filled in.
            dbf = get_open_file_name(dbsname, filt, 1, "Select Database", dbamdi.dlgOpen, dir)
            If dbf = "" Then Exit Sub

            Select_Access_Excel(dbf)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Select_Access_Excel(ByVal fname As String)
        Dim tp As String
        Dim drv As String
        ' The extension is compared below without a leading dot, for example "db", "mdb" or
        ' "xlsx".
        tp = file_ext(fname)
        drv = Get_Driver_Name_for_File(tp)
        ' The message only warns; the form is still filled in with an empty driver name.
        If drv = "" Then MsgBox("Cannot find an ODBC Driver for file")
        txtacc.Text = fname
        ' Only "db" maps to SQLite. Every other extension, Excel included, gets filetype "A".
        If tp = "db" Then
            filetype = "L" ' sqlite
        Else
            filetype = "A" 'access 
        End If
        txtconnacc.Text = set_connection_string(drv, fname, filetype)
        txtdbs.Text = file_fname(fname)
        txtuser.Text = ""
        txtpwd.Text = ""
        ToolStripStatusLabel1.Text = fname
        ' StartsWith("xl") covers xls, xlsx, xlsm and xlsb alike.
        If tp.StartsWith("xl") Then
            lbltype.Text = "x"
            lbldbtype.Text = "Excel file"
        ElseIf tp = "mdb" Or tp = "accdb" Then
            lbltype.Text = "a"
            lbldbtype.Text = "Access file"
        Else
            lbltype.Text = ""
            lbldbtype.Text = ""
        End If

        ' Selection type "a" leaves lblconfig and lbldeldb disabled and hides the recent-only
        ' labels.
        selectiontype = "a"
        set_enabled(selectiontype)
    End Sub
    ''' <summary>
    ''' Rebuilds lstacc from the saved slots; an error simply leaves the list partly or entirely
    ''' empty.
    ''' </summary>
    Private Sub GetRecentAccess()
        Dim coll As Microsoft.VisualBasic.Collection
        Dim k As String
        lstacc.Items.Clear()
        Try

            coll = GetRecentAccessDB()
            For Each k In coll
                lstacc.Items.Add(k)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Slots are read 1 to 20 in order and empty values are skipped, so gaps left by deletions do
    ''' not appear in the returned collection.
    ''' </summary>
    Private Function GetRecentAccessDB() As Microsoft.VisualBasic.Collection
        Dim s As String
        Dim coll As New Collection
        Dim i As Short
        Try
            For i = 1 To 20
                s = Get_Setting("Save", "Access" & i, "", False, False)
                If s <> "" Then
                    coll.Add(s)
                End If
            Next
        Catch ex As Exception
        End Try
        Return coll

    End Function
    ''' <summary>
    ''' Moves fname to slot 1 and shifts the other entries down, dropping any earlier copy of fname.
    ''' For example, saving b over [a, b, c] writes b, a, c. Entries that would land past slot 20
    ''' are dropped.
    ''' </summary>
    Private Sub SaveRecentAccessDB(ByVal fname As String)
        Dim coll As Microsoft.VisualBasic.Collection
        Dim i As Short
        Dim k As String
        Try
            coll = GetRecentAccessDB()
            i = 1
            Save_Setting("Save", "Access" & i, fname, False, False, False)
            For Each k In coll
                If fname <> k Then
                    i = i + 1
                    If i <= 20 Then
                        Save_Setting("Save", "Access" & i, k, False, False, False)

                    End If
                End If
            Next

            ' i now holds the last slot written, so only the slots after it are cleared. When all
            ' 20 slots were used the loop body never runs.
            For i = i + 1 To 20
                Delete_Setting("Zalvitra", "Save", "Access" & i, False)
            Next

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Picking a recent file loads it exactly as if it had been chosen in the file dialog.
    ''' </summary>
    Private Sub lstacc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstacc.SelectedIndexChanged
        Select_Access_Excel(lstacc.Text)
    End Sub

    Private Sub lblpurgeacc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblpurgeacc.Click
        Dim coll As Microsoft.VisualBasic.Collection, i As Short
        Dim k As String
        Dim good, bad As Short
        If MsgBox("This will purge entries for files which no longer exist. Do you want to proceed?", vbQuestion + vbYesNo) = vbNo Then Exit Sub

        ' All 20 slots are cleared first so that the surviving files can be rewritten from slot 1
        ' with no gaps; bad counts the entries dropped.
        Try
            coll = GetRecentAccessDB()
            'clear list
            For i = 1 To 20
                Delete_Setting("Zalvitra", "Save", "Access" & i, False)
            Next
            good = 0
            bad = 0
            For Each k In coll
                If fileexists(k, True) Then
                    good = good + 1
                    Save_Setting("Save", "Access" & good, k, False, False, False)
                Else
                    bad = bad + 1
                End If
            Next
            ' The list box is reloaded from the compacted settings so it matches what was saved.
            GetRecentAccess()

            MsgBox("Purged " & bad & " entries")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The selected recent item carries its DB_list_type in Tag; the flag is stored there and shown
    ''' as blue text when it is set.
    ''' </summary>
    Private Sub chkconn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkconn.CheckedChanged
        Dim recdbs As DB_list_type
        Dim li As ListViewItem
        Try
            If lvrecent.SelectedItems.Count = 0 Then Exit Sub
            li = lvrecent.SelectedItems(0)
            recdbs = li.Tag
            If recdbs Is Nothing Then Exit Sub
            recdbs.connect_on_start = chkconn.Checked
            If recdbs.connect_on_start Then
                li.ForeColor = Color.Blue
            Else
                li.ForeColor = Color.Black
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Config and delete stay enabled for selection type "d". For "r" with a record they are
    ''' enabled only when that record has no connect string; every other type disables them.
    ''' </summary>
    Private Sub set_enabled(ByVal selectiontype As String, Optional ByVal recdbs As DB_list_type = Nothing)
        Try
            Dim sel As Boolean
            sel = (selectiontype = "d")
            If selectiontype = "r" And recdbs IsNot Nothing Then
                sel = recdbs.connect_string = ""
            End If
            lblconfig.Enabled = sel
            lbldeldb.Enabled = sel
            lblrecdel.Visible = selectiontype = "r"
            lblpurge.Visible = selectiontype = "r"

        Catch ex As Exception
        End Try
    End Sub


    Private Sub lblrecdel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblrecdel.Click
        Try
            If lvrecent.SelectedItems.Count = 0 Then Exit Sub
            Dim li As ListViewItem
            Dim recdbs As DB_list_type
            li = lvrecent.SelectedItems(0)
            recdbs = li.Tag
            If MsgBox("Remove " & li.Text & " from the Recent list?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            recdbs.dbs = "" ' special -don't save 
            ' The entry is removed both from the recentdbs collection, by its key, and from the
            ' list view, so the two stay in step.
            recentdbs.Remove(recdbs.key)
            li.Remove()
        Catch ex As Exception
            err_msg_ixsafen("lblrecdel_Click", ex.Message, "")
        End Try
    End Sub

    
    Private Sub lbldeldb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldeldb.Click
        Try
            Dim dbs, dbt As String
            Dim issys As Boolean
            Dim strarg As String
            dbs = txtdbs.Text
            If dbs = "" Then Exit Sub
            dbt = lbldbtype.Text
            ' is_sys_dsn chooses between the system and the user DSN removal requests sent below.
            issys = is_sys_dsn(dbs)
            ' SQLConfigDataSource takes its attributes as null-separated pairs ending in a double
            ' null, hence the two Chr(0).
            strarg = "DSN=" & dbs & Chr(0) & Chr(0)
            If MsgBox("Delete " & IIf(issys, "System", "User") & "-Datasource " & dbs & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            If issys Then
                ' The driver description passed to the installer call is the text shown in
                ' lbldbtype.
                rc = SQLConfigDataSource(Me.Handle, ODBC_REMOVE_SYS_DSN, dbt, strarg)
            Else
                rc = SQLConfigDataSource(Me.Handle, ODBC_REMOVE_DSN, dbt, strarg)
            End If
            ' SQLConfigDataSource returns zero on failure; the data source list is reloaded either
            ' way.
            If rc = 0 Then MsgBox("Unable to delete data source " & dbs, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            load_datasources()
        Catch ex As Exception
            err_msg_simple("lbldeldb_Click", ex, "")
        End Try

    End Sub

    Private Sub lblodbcmgr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblodbcmgr.Click
        On Error GoTo err_lblodbcmgr_Click

        Dim windir, fname As String
        windir = GetWinDir()
        fname = windir & "\odbcad32.exe"

        If fileexists(fname, True) Then
            ToolStripStatusLabel1.Text = "Waiting for the ODBC Administrator window to close"
            ' The form waits for the ODBC Administrator to exit before it continues.
            StartProcessAndWait(fname, ProcessWindowStyle.Normal)
            ToolStripStatusLabel1.Text = default_msg
        Else
            MsgBox("Unable to locate the ODBC Administrator program on your system")
        End If
        ' Both DSN lists are reloaded because the Administrator may have added or removed data
        ' sources.
        load_datasources()
        load_filedsn()
        Exit Sub
err_lblodbcmgr_Click:
        err_msg_simple("dbasign>menadd", Err.Description, "")
    End Sub

    Private Sub btnset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnset.Click
        On Error GoTo err_btset
        Dim v As Integer
        Dim v1 As Short
        Dim i As Short

        Dim rd As DB_list_type
        ' Val yields 0 for non-numeric text, which the range check below then rejects.
        v = Val(txtrecent.Text)
        If v = opt_num_recent_databases Then Exit Sub

        If v < 1 Or v > 200 Then
            MsgBox("Invalid value - must be between 1 and 200", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            txtrecent.Text = opt_num_recent_databases
            Exit Sub
        End If

        ' Lowering the limit below the current count trims the list. For example, with 30 entries
        ' and v = 10, indexes 30 down to 11 are removed, working from the end so the indexes still
        ' to be visited stay valid.
        If v < recentdbs.Count Then
            ' purge 
            v1 = v
            purge_database_list(v1)
            v = v1
            For i = recentdbs.Count To v + 1 Step -1
                rd = recentdbs(i)
                recentdbs.Remove(rd.key)
            Next i
        End If
        ' The new limit is kept in memory, saved under Options/NumRecent and applied by reloading
        ' the recent list.
        opt_num_recent_databases = v
        Save_Setting("Options", "NumRecent", v, False, False, False)
        load_recent(False)
        Call flash_caption(btnset)
        Exit Sub

err_btset:
        err_msg_debug("btset", Err.Description, "")
    End Sub

    Private Sub mennew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mennew.Click
        show_help(1396)

    End Sub

    Private Sub menhelp1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menhelp1.Click
        show_help(1) ' index 

    End Sub

    Private Sub menhelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menhelp.Click
        ' showhelp picks the help topic for whichever panel is currently visible.
        show_help(showhelp)

    End Sub

    Private Sub menreg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menreg.Click
        dbareg.ShowDialog()
        do_caption()
        ToolStripStatusLabel1.Text = default_msg
    End Sub

    Private Sub mensite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mensite.Click
        go_home("H")
    End Sub
    Private Sub menforum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menforum.Click
        go_home("F")

    End Sub

    Private Sub menemail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menemail.Click
        go_home("E")
    End Sub

    Private Sub menupd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menupd.Click
        dbaver.Show(Me)
    End Sub

    Private Sub menabout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menabout.Click
        dbaabout.ShowDialog()
    End Sub

    Private Sub tsoptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsoptions.Click
        opt_flag = "Y"
        dbaoptions.start_tab = "gen"
        dbaoptions.db = Nothing
        dbaoptions.ShowDialog()
    End Sub
    Private Sub mendemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mendemo.Click
        Call create_sample_database(True)
        load_datasources()
    End Sub

    ''' <summary>
    ''' The caption is the version text before "(", then the bitness of the running process, then an
    ''' edition name chosen from regtype.
    ''' </summary>
    Private Sub do_caption()
        Dim r As String
        Select Case regtype
            Case "R"
                r = "Standard Edition"
            Case "X"
                r = "Extended Edition"
            Case Else
                r = "Evaluation Version"
        End Select
        lblver.Text = text_before(AQT_Version, "(") & IIf(is_64bit_mode(), "(64-bit) ", "(32-bit) ") & r
    End Sub

    ''' <summary>
    ''' Only the first slot whose value equals the removed entry is deleted. The resulting gap is
    ''' skipped the next time the slots are read.
    ''' </summary>
    Private Sub lbldelacc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbldelacc.Click
        Try
            Dim s, s1 As String
            Dim i As Short
            If lstacc.SelectedIndex < 0 Then Exit Sub
            s1 = lstacc.SelectedItem
            lstacc.Items.RemoveAt(lstacc.SelectedIndex)
            For i = 1 To 20
                s = "Access" & i
                If Get_Setting("Save", s, "", False, False) = s1 Then
                    Delete_Setting("Zalvitra", "Save", s, False)
                    Exit For

                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' pb2 is re-enabled whenever the password box is empty.
    ''' </summary>
    Private Sub txtpwd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpwd.GotFocus
        If txtpwd.Text = "" Then pb2.Enabled = True
    End Sub

    Private Sub txtpwd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpwd.TextChanged
        If txtpwd.Text = "" Then pb2.Enabled = True

    End Sub
    ''' <summary>
    ''' Panels are checked in a fixed order: DSN, then direct, then Access. The first visible one
    ''' decides the topic, and 4 is returned when none is visible.
    ''' </summary>
    Public Function showhelp() As Short
        If pnldsn.Visible Then
            Return 1575
        ElseIf pnldirect.Visible Then
            Return 1147
        ElseIf pnlacc.Visible Then
            Return 1577
        Else
            Return 4
        End If
    End Function


    ''' <summary>
    ''' Sorting uses the shared lvrecent_so sorter, set to column 0 ascending before Sort is called.
    ''' </summary>
    Private Sub mensortrec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mensortrec.Click
        lvrecent_so.SortColumn = 0
        lvrecent_so.Order = SortOrder.Ascending
        lvrecent.Sort()
    End Sub

    Private Sub pbrec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbrec.Click
        ' A panel narrower than 400 is treated as collapsed, so each click toggles between the two
        ' widths.
        setup_recent_display(pnlrec.Width < 400)
    End Sub
    ''' <summary>
    ''' The wide layout (523) shows the description column and the description menus. The narrow
    ''' layout (243) gives that column zero width and shows the sort menu and the other controls
    ''' instead.
    ''' </summary>
    Private Sub setup_recent_display(ByVal showdesc As Boolean)
        If showdesc Then
            pnlrec.Width = 523
            pbrec.Image = dbamdi.imglAQT.Images("left")
            ToolStripStatusLabel1.Text = "Note: right-click an entry to add a description"
            lvrecent.Columns(1).Width = 250
            lvrecent.HeaderStyle = ColumnHeaderStyle.Clickable
        Else
            pnlrec.Width = 243
            pbrec.Image = dbamdi.imglAQT.Images("right")
            ToolStripStatusLabel1.Text = default_msg
            lvrecent.Columns(1).Width = 0
            lvrecent.HeaderStyle = ColumnHeaderStyle.None
        End If
        Panel3.Visible = Not showdesc
        Label8.Visible = Not showdesc
        mensortrec.Visible = Not showdesc
        mendesc.Visible = showdesc
        mendescr.Visible = showdesc
        pbfiltR.Visible = showdesc
        ' The list is 13 pixels narrower than the panel and the toggle image sits 10 pixels inside
        ' it. In the wide layout that gives 510 and 500.
        lvrecent.Width = pnlrec.Width - 13
        pbrec.Left = lvrecent.Width - 10

    End Sub


    Private Sub mendesc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mendesc.Click, mendescr.Click
        'change description
        Dim recdbs As DB_list_type
        Dim li As ListViewItem
        Try

            If lvrecent.IsDisposed Then Exit Sub
            If lvrecent.SelectedItems.Count = 0 Then Exit Sub
            li = lvrecent.SelectedItems(0)
            recdbs = li.Tag
            ' The "a" tagged item opens the rename dialog seeded with the current description, and
            ' dbarename_file carries the text in and out. Any other sender clears the description.
            If sender.Tag = "a" Then
                dbarename_file = recdbs.Desc
                dbarename.Text = "Enter Database description"
                dbarename.ShowDialog()

            Else
                dbarename_file = ""
            End If
            li.SubItems(1).Text = dbarename_file
            ' The description is written to both the list subitem and the record stored in Tag, so
            ' the two stay in step.
            recdbs.Desc = dbarename_file


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Either filter box triggers a reload of the recent list with the filter applied.
    ''' </summary>
    Private Sub txtfilterR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilterRD.TextChanged, txtfilterR.TextChanged
        load_recent(True)
    End Sub
End Class
