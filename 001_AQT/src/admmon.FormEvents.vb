Imports System.Data.SqlClient
Imports Xceed.Grid
Imports Syncfusion.Windows.Forms.Edit

Partial Friend Class admmon
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Holds the menu item that show_entry last checked, so that the check can be moved when a
	''' different entry is chosen.
	''' </summary>
	Dim previtem As System.Windows.Forms.ToolStripItem

    ''' <summary>
    ''' Rebuilds the window for monitor entry actno. It loads the entry's definition into a new
    ''' admobj, sets the caption and description, empties all three grids, builds the top grid from
    ''' the first section and then calls get_data. dropdown_item_clicked calls it with do_refresh
    ''' False. mencust_Click calls it with do_refresh True and no Item, to rebuild the same entry
    ''' after customisation.
    ''' </summary>
    Private Sub show_entry(ByRef actno As Short, ByRef Item As System.Windows.Forms.ToolStripItem, Optional ByRef do_refresh As Boolean = False)
        '----------------------------------------------------------------------------------------
        ' Get the information on the entry and save it in the global ADM variable. If the information
        ' is more complex than can be held within this object we will want to create more variables
        '-----------------------------------------------------------------------------------------
        On Error GoTo err_handler
        ' Choosing the entry already on show does nothing, unless do_refresh forces a rebuild.
        If actno_being_displayed = actno And Not do_refresh Then Exit Sub
        ' This is recorded before the definition is loaded, so it holds actno even when get_parms
        ' fails below.
        actno_being_displayed = actno

        'uncheck the previously selected menu item and check the new one
        If Not previtem Is Nothing AndAlso Not Item Is Nothing Then
            ' Only a ToolStripMenuItem has a Checked state, so other item types are left as they
            ' are.
            If TypeOf previtem Is System.Windows.Forms.ToolStripMenuItem Then
                CType(previtem, System.Windows.Forms.ToolStripMenuItem).Checked = False
            End If
        End If

        ' With Item Nothing, as in a refresh, the previous check and previtem stay unchanged.
        If Not Item Is Nothing Then
            If TypeOf Item Is System.Windows.Forms.ToolStripMenuItem Then CType(Item, System.Windows.Forms.ToolStripMenuItem).Checked = True
            previtem = Item
        End If

        ' The detail and bottom objects of the previous entry are dropped, so mencust_Click's
        ' detail and bottom cases exit until something sets them again.
        adm = Nothing
        admdet = Nothing
        admbot = Nothing

        ' first initialise the admobj for the top grid we will always want to create the grid
        adm = New admobj
        ' If the definition cannot be loaded, all three objects are left Nothing while the grids
        ' still show the previous entry, because they are only cleared further down.
        If Not adm.get_parms(dbg, db, actno, True, False, True, True, 0, True) Then
            adm = Nothing
            MsgBox("AQT admin component cannot find the definition of object ")
            Exit Sub
        End If

        do_caption(adm.title)
        ' The description label sits 5 pixels to the right of Label1 and is hidden when the
        ' description is empty.
        lbldesc.Left = Label1.Left + Label1.Width + 5
        lbldesc.Text = adm.Desc
        lbldesc.Visible = Len(adm.Desc) > 0

        ToolStripStatusLabel1.Text = "Setup window"
        setup_window(adm)

        ' Clear the grids
        xgMon.DataRows.Clear()
        ' Columns are removed as well as rows, so no column from the previous entry's layout
        ' survives into the new one.
        xgMon.Columns.Clear()
        xgDet.DataRows.Clear()
        xgDet.Columns.Clear()
        xgBot.DataRows.Clear()
        xgBot.Columns.Clear()
        ec.ReadOnly = False : ec.Text = ""
        ToolStripStatusLabel1.Text = "Setup grids"

        ' The top grid is built from the first section only, and whether that section's style is
        ' "sing" is passed as a flag.
        Dim admsec As admsection = adm.sections.Item(1)
        sysadmin.adm_setup_grid_mult_xg(db, xgMon, adm, 3, ToolStripStatusLabel1, Nothing, True, admsec.style = "sing", abortbutton, False, True)
        xgMon.BorderStyle = System.Windows.Forms.BorderStyle.None
        ' The top grid has no border or scroll bars, and every column wraps its text.
        xgMon.ScrollBars = GridScrollBars.None
        Dim col As Column
        For Each col In xgMon.Columns
            col.WordWrap = True
        Next col

        ToolStripStatusLabel1.Text = "Getting data"
        ' The detail grid is prepared as "simple" before get_data fills the data.
        grid_setup_xg(xgDet, True, True, "simple")
        get_data(True, "")

        Exit Sub
' Errors are reported under the name show_entry, and the routine then ends.
err_handler:
        err_msg_simple("show_entry", Err.Description, "")
        Exit Sub
        Resume Next
    End Sub
	
    ''' <summary>
    ''' Runs the command of the clicked button against the current row of the top grid. Placeholders
    ''' are filled from the row, braces are shielded, both SQL and prompt are expanded, the user
    ''' answers the prompt or confirms, and the result goes to either run_db2_command or do_sql_new.
    ''' </summary>
    Private Sub combutt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles combutt.Click
        Dim Index As Integer = combutt.GetIndex(eventSender)
        Dim parmno As Short, parmc As admparm
        Dim sql, outstr, sqlp, parmstr, ansstr As String
        Dim mainsql As String
        Dim admmonparms As admmonobj
        Dim ok As Boolean
        Dim nrows As Integer

        outstr = ""
        ' A command needs rows in the top grid and a current row to take its values from.
        If xgMon.DataRows.Count = 0 Then Exit Sub 'nothing selected
        If xgMon.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If Not is_connected() Then Exit Sub
        'get the monobj for the command push button
        admmonparms = combutt(Index).Tag


        ' get the command to run to obtain the info for the bottom list
        sql = admmonparms.Query

        'get the combutt.prompt
        sqlp = admmonparms.QueryPrompt

        'Get the values from the Parameters

        For parmno = 1 To xgMon.Columns.Count
            ' Placeholder <n> takes cell n-1 of the current row. For example, with cell 0 holding
            ' O'X, "<1>" becomes O'X in the prompt and O''X in the SQL.
            If adm.ParmOK(parmno) Then
                parmc = adm.Parameters.Item(parmno)

                ' The value is also stored in the parameter, so that adm_gen_sql_obj and the
                ' confirmation message below see the current row's value.
                parmc.Value = xgMon.DataRows.Item(xgMon.DataRows.IndexOf(xgMon.CurrentRow)).Cells(parmno - 1).Value

                parmstr = "<" & parmno & ">"
                sqlp = Replace(sqlp, parmstr, parmc.Value)
                'Then replace them in the SQL command, quotes doubled as in a string literal
                sql = Replace(sql, parmstr, Replace(parmc.Value, "'", "''"))
            End If
        Next

        ' Braces in the SQL become Chr(0) and Chr(1) for the adm_gen_sql_obj call and are restored
        ' afterwards. The prompt is not shielded in this way.
        sql = Replace(sql, "{", Chr(0))
        sql = Replace(sql, "}", Chr(1))


        ' The SQL and the prompt are expanded with the same arguments.
        mainsql = adm_gen_sql_obj(db, sql, adm, blank_parms, unchanged_parms, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
        sqlp = adm_gen_sql_obj(db, sqlp, adm, blank_parms, unchanged_parms, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)

        mainsql = Replace(mainsql, Chr(0), "{")
        mainsql = Replace(mainsql, Chr(1), "}")

        ' With a prompt, an empty answer cancels, and Cancel gives one too. Otherwise the answer
        ' replaces "<0>" in the SQL.
        If admmonparms.QueryPrompt <> "" Then
            ansstr = InputBox(sqlp)
            If ansstr = "" Then Exit Sub
            mainsql = Replace(mainsql, "<0>", ansstr)
        Else
            ' For example, a button "Stop" and parameter 1 equal to DB1 ask "Do you really want to
            ' stop DB1?".
            parmc = adm.Parameters.Item(1)
            If MsgBox("Do you really want to " & LCase(combutt(Index).Text) & " " & parmc.Value & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        End If

        ' Only the exact lowercase prefix "db2 " selects this path, and Mid from the 5th character
        ' strips it. For example, "db2 list x" is sent as "list x".
        If Strings.Left(mainsql, 4) = "db2 " Then
            mainsql = Mid(mainsql, 5)
            run_db2_command(db, mainsql, ToolStripStatusLabel1, True, "", False)
        Else
            ' Anything else runs as SQL, and ok and outstr are read after the call to report the
            ' result.
            do_sql_new(db, mainsql, opt.maxrows(db), opt.maxcol(db), Nothing, "N", ok, outstr, nrows, False, ToolStripStatusLabel1, Nothing, Nothing, False, False, True, False, False, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, "")
            If ok Then
                ' An empty output is shown as "Command run OK", and a failure shows errmsg.
                If outstr = "" Then outstr = "Command run OK"
                ToolStripStatusLabel1.Text = outstr
            Else
                ToolStripStatusLabel1.Text = errmsg
            End If
        End If

        ' A failure to give focus back to the top grid is ignored.
        On Error Resume Next
        xgMon.Focus()

    End Sub

    ''' <summary>
    ''' The form registers with dbamdi only once sbutt exists, which SetUpForm sets through
    ''' add_button. The database list is reloaded when admmon_dbs_changed is set.
    ''' </summary>
    Private Sub admmon_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated

        Try
            If Not sbutt Is Nothing Then dbamdi.setactive(Me)
            dbamdi.set_caption(db)

            ' if the list of databases has changed by another screen then reload our databases
            If admmon_dbs_changed Then
                load_dbs_list()
            End If

        Catch ex As Exception

            err_msg_simple("dbatnew > dbatab_Activated: ", ex.Message, "")
        End Try

    End Sub
	
    Private Sub Form_Initialize_Renamed()
        ' Both flags start False for a new form.
        admmon_dbs_changed = False
        dbs_closed = False

    End Sub

    ''' <summary>
    ''' Lays out SplitContainer2 below the toolbar, allowing 45 pixels for it when showcaption is 1
    ''' and 25 otherwise. For example, with ts.Top 0 and showcaption 2, Top is 30 and Height is the
    ''' form height minus 30, minus statmsg.Height, minus 40.
    ''' </summary>
    Private Sub form_resize()
        'form resize, set the properties of all of the subcomponents of the form
        Dim tsht As Integer

        ' Layout errors are ignored, so a resize never raises.
        On Error Resume Next

        If showcaption = 1 Then
            tsht = 45
        Else
            tsht = 25
        End If


        SplitContainer2.Top = ts.Top + tsht + 5
        SplitContainer2.Height = Me.Height - SplitContainer2.Top - statmsg.Height - 40
        SplitContainer2.Width = Me.Width - 30

    End Sub
	
    Private Sub admmon_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'initialise the form and then load default window scripts
        initialise_form(Me)
        ' The position is saved with the same 2 and 33 arguments in admmon_FormClosed.
        window_setpos_simple(Me, 2, 33, "Monitor", False, False, 0, 0, 0, 0, False)

        ' SplitContainer1 fills the top panel of SplitContainer2, and form_resize then sizes the
        ' outer container.
        SplitContainer1.Size = SplitContainer2.Panel1.Size
        SplitContainer1.Left = 0
        SplitContainer1.Top = 0

        form_resize()

        ' Each of the three grids gets its own GridSelection.
        xgmon_gridsel = New GridSelection(False)
        xgmon_gridsel.SetGrid(xgMon)
        xgdet_gridsel = New GridSelection(False)
        xgdet_gridsel.SetGrid(xgDet)
        xgbot_gridsel = New GridSelection(False)
        xgbot_gridsel.SetGrid(xgBot)

    End Sub

    ''' <summary>
    ''' Prepares a new monitor window. It registers a button with dbamdi, sets up the three grids
    ''' and the editor, builds the toolbar with 20 monitor dropdowns, loads the database list,
    ''' attaches the click handlers and sets the menu images and the title.
    ''' </summary>
    Public Overloads Sub SetUpForm()
        Dim titl As String
        Dim ii As Short
        Dim mb As System.Windows.Forms.ToolStripDropDownButton
        Try
            ' first set up the form to be standard size and remember all of the properties
            titl = "System Monitor"
            ' The counter is raised before add_button, so each new window passes the next sequence
            ' number.
            dbamon_seq = dbamon_seq + 1
            button_id = dbamdi.add_button(Me, "sysmon", titl, "E", dbamon_seq, sbutt, "")

            ' Setup the grid which will contain the monitors
            setup_grid_xg(xgMon)
            setup_grid_xg(xgDet)
            setup_grid_xg(xgBot)
            xgBot.BorderStyle = System.Windows.Forms.BorderStyle.None
            xgBot.RowSelectorPane.Visible = False

            '---------------------------------------------------------------------------
            ' Now set up the panel to contain the query info
            '-------------------------------------------------------------------------
            init_ec(ec, False, Nothing)
            ec.ShowHorizontalSplitters = False
            ec_hasfocus = False

            '--------------------------------------------------------------
            'add the toolbar
            '-------------------------------------------------------------

            init_ts(ts)
            ' The default list reads "refresh,abort,,mon1:a:1:1,...,mon20:a:1:1,,dbslist:c:2".
            default_toollist = "refresh,abort,,"
            For ii = 1 To 20
                default_toollist = default_toollist & "mon" & ii & ":a:1:1,"
            Next ii
            default_toollist = default_toollist & ",dbslist:c:2"
            toolbar_id = "mon"
            showcaption = 2
            ' show_toolbar reads the list again before building the toolbar from it.
            toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)
            show_toolbar()

            load_dbs_list()

            ' The abort button stays disabled here and is passed to the grid setup and SQL
            ' routines.
            abortbutton = ts.Items("abort")
            abortbutton.Enabled = False

            ' Each of the 20 "monN" items is treated as a dropdown button. If one is missing, the
            ' exception goes to the Catch and the rest of the setup, the menu and title included,
            ' is skipped.
            For ii = 1 To 20
                mb = ts.Items("mon" & ii.ToString)
                AddHandler mb.DropDownItemClicked, AddressOf dropdown_item_clicked
            Next ii

            '------------------------------------------------------------------
            ' Set up the menu and the images
            '------------------------------------------------------------------
            init_menubar(MainMenu1)
            set_menu_image(mennew, "sysmon")
            set_menu_image(menp, "print")
            set_menu_image(mencopy, "copy")
            set_menu_image(menref, "refresh")
            set_menu_image(menvarh, "varwidth")
            set_menu_image(mentwo, "twocolor")

            ' The title shows the database name on the form and on the dbamdi button's tooltip.
            titl = titl & " - " & db.Name
            sbutt.ToolTipText = titl
            Me.Text = titl

            '----------------------------------------------------------------
            'if not registered then do not allow autorefresh - disable it
            '----------------------------------------------------------------
            If regtype <> "X" Then
                ' Only regtype "X" keeps the refresh menu and both refresh pictures.
                menref.Enabled = False
                pictrefr.Visible = False
                pictrefB.Visible = False
            End If

            ' These handlers select the lstdet or lstbot item whose index is in the clicked item's
            ' Tag.
            AddHandler conr.DropDownItemClicked, AddressOf conr_item_clicked
            AddHandler conb.DropDownItemClicked, AddressOf conb_item_clicked

            Exit Sub
        Catch ex As Exception
            err_msg_simple("admmon > SetUpForm: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The toolbar is rebuilt from the stored list, and the window is laid out again because the
    ''' toolbar's height feeds form_resize.
    ''' </summary>
    Private Sub show_toolbar()
        On Error Resume Next
        toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)
        setup_toolbar_ts(ts, toolbar_id, toollist, showcaption)
        form_resize()
    End Sub

    Private Sub admmon_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Resize

        'Me does not seem to be the active mdi child when calling from conn.connect_tab 
        'end up with two resize events being called one by the connection_tab and one by
        'the current form if it is active and set up

        'this will ensure that only the active tab will resize the screen
        If Not dbamdi.ActiveMdiChild Is Me Then Exit Sub
        ' Only the active MDI child lays itself out, so the second of the duplicate resize events
        ' is ignored.
        form_resize()

    End Sub
	
    Private Sub admmon_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        '----------------------------------------------------------------------------------
        ' Ensure that any cleaning up is done at this point
        '----------------------------------------------------------------------------------

        Try

            'then save the current window settings to the ini file
            '----------------------------------------------------------------------------------------
            window_savepos_simple(Me, 2, 33, False, 0, 0)
            'this is not the same in all forms
            dbamdi.do_unload(Me)

        Catch ex As Exception
            err_msg_simple("admmon > admmon_FormClosed: ", ex.Message, "")
        End Try
    End Sub

    Private Sub lstbot_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstbot.TextChanged

    End Sub

    Private Sub dropdown_item_clicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

        ' Only items with a numeric Tag show an entry, so other items are ignored. Passing
        ' do_refresh False means clicking the entry already shown does nothing.
        If IsNumeric(e.ClickedItem.Tag) Then show_entry(CType(e.ClickedItem.Tag, Short), e.ClickedItem, False)

    End Sub

    Private Sub conr_item_clicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

        Try
            If IsNumeric(e.ClickedItem.Tag) Then
                Dim actno As Short = e.ClickedItem.Tag()
                ' A Tag outside the list's range raises and is reported. Setting SelectedIndex
                ' fires lstdet_SelectedIndexChanged, which loads the detail data.
                lstdet.SelectedIndex = actno
            End If
        Catch ex As Exception
            err_msg_simple("admmon > conr_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub conb_item_clicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

        Try
            If IsNumeric(e.ClickedItem.Tag) Then
                Dim actno As Short = e.ClickedItem.Tag()
                lstbot.SelectedIndex = actno
            End If
        Catch ex As Exception
            err_msg_simple("admmon > conb_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub lstbot_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstbot.SelectedIndexChanged

        Dim ex As Exception

        Try
            ' setting_up_window stops the bottom data from loading while the window is being
            ' built.
            If setting_up_window Then Exit Sub
            get_data_bot(True)
        Catch ex
            err_msg_simple("admmon > lstbot_SelectedIndexChanged: ", ex.Message, "")
        End Try

    End Sub
	
    ''' <summary>
    ''' TextChanged and SelectedIndexChanged both call get_data_det(True), so a change that fires
    ''' both loads the detail once for each event.
    ''' </summary>
    Private Sub lstdet_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstdet.TextChanged

        Dim ex As Exception

        Try
            If setting_up_window Then Exit Sub
            get_data_det(True)
        Catch ex
            err_msg_simple("admmon > lstdet_TextChanged: ", ex.Message, "")
        End Try

    End Sub
	
    Private Sub lstdet_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstdet.SelectedIndexChanged

        Dim ex As Exception

        Try
            If setting_up_window Then Exit Sub
            get_data_det(True)
        Catch ex
            err_msg_simple("admmon > lstdet_SelectedIndexChanged: ", ex.Message, "")
        End Try

    End Sub
	
    Private Sub menbot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menbot.Click

        Dim ex As Exception

        Try

            ' Toggles the bottom panel and loads its data only when it is shown. The bottom
            ' customisation item, mencust index 2, is enabled only while the panel is visible.
            SplitContainer2.Panel2Collapsed = Not SplitContainer2.Panel2Collapsed
            menbot.Checked = Not SplitContainer2.Panel2Collapsed
            If Not SplitContainer2.Panel2Collapsed Then get_data_bot(True)
            mencust.Item(2).Enabled = Not SplitContainer2.Panel2Collapsed
            set_con_visible()

        Catch ex

            err_msg_simple("admmon > menbot_Click: ", ex.Message, "")
        End Try

    End Sub
	
    Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub
	
    Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            ' The copy goes to the editor if it has focus, otherwise to the grid with focus when
            ' it has rows.
            If ec_hasfocus Then
                ec.Copy()
                do_copy_msg(ToolStripStatusLabel1)
            ElseIf Not gridwithfocus Is Nothing Then
                If gridwithfocus.DataRows.Count > 0 Then do_copy_new_xg(gridwithfocus, ToolStripStatusLabel1, dbamdi, False, Nothing, False, False, False, False)
            End If
        Catch ex As Exception

            err_msg_simple("admmon > mencopy_Click: ", ex.Message, "")
        End Try
    End Sub
	
    Private Sub mencust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencust.Click
        Dim Index As Integer = mencust.GetIndex(eventSender)
        Try
            'which of the options was chosen and should we show it
            Select Case Index
                ' Indexes 0 to 2 customise the top, detail and bottom objects, and the detail and
                ' bottom cases need those objects to exist.
                Case 0
                    admmoncust.adm = adm
                Case 1
                    If admdet Is Nothing Then Exit Sub
                    admmoncust.adm = admdet
                Case 2
                    If admbot Is Nothing Then Exit Sub
                    admmoncust.adm = admbot
            End Select

            'show the customisation window for the form if the "changed" flag is set to
            'true then set this back to false and redisplay the form
            admmoncust_changed = False
            admmoncust.db = db
            admmoncust.dbg = dbg
            admmoncust.ShowDialog()

            If admmoncust_changed Then
                ' Passing Item Nothing keeps the current menu check, and do_refresh forces the
                ' rebuild of the same entry.
                show_entry(actno_being_displayed, Nothing, True)
            End If

        Catch ex As Exception
            err_msg_simple("admmon > mencust_Click: ", ex.Message, "")
        End Try
    End Sub
	
    Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        show_help(700)
    End Sub
	
    Private Sub mennew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennew.Click

        Try
            ' The new window shares this window's db and dbg.
            Dim monitor As New admmon
            monitor.db = db
            monitor.dbg = dbg
            monitor.setvars()

            'Show it.
            monitor.Show()
        Catch ex As Exception
            err_msg_simple("admmon > mennew_Click: ", ex.Message, "")
        End Try
    End Sub
	
    Private Sub menopt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopt.Click

        Try
            opt_flag = "N"
            ' The options dialog opens on its "disp" tab.
            dbaoptions.start_tab = "disp"
            dbaoptions.db = db
            dbaoptions.ShowDialog()
        Catch ex As Exception
            err_msg_simple("admmon > menopt_Click: ", ex.Message, "")
        End Try

    End Sub
	
    Private Sub menprint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprint.Click
        Dim Index As Integer = menprint.GetIndex(eventSender)

        Try
            ' Indexes 0, 1 and 2 print the top, detail and bottom grids, and any other index
            ' prints nothing.
            Select Case Index
                Case 0 'top
                    Grid_Print(xgMon)
                Case 1 'detail
                    Grid_Print(xgDet)
                Case 2 'footer right
                    Grid_Print(xgBot)

            End Select
        Catch ex As Exception
            err_msg_simple("admmon > menprint_Click: ", ex.Message, "")
        End Try
    End Sub

End Class
