' Loads the monitor window's data: get_data fills the main grid xgMon from adm, and the values in
' xgMon's current row become parameters for the queries that get_data_sub runs to fill a detail
' grid. setup_window builds the right-hand (lstdet/conr) and bottom (lstbot/conb) entry lists and
' up to three command buttons from adm.MonObjs, and setup_action_mon builds the toolbar drop-down
' buttons from the database's "mon" actions and then shows the first action. set_database switches
' the form's database and either just reloads the data or rebuilds the toolbar. Every load first
' calls is_connected, which refuses to work once dbs_closed is set. Form-level state shared across
' these routines includes adm, db, dbg, admdet, errmsg and the xgmon_loading and setting_up_window
' flags.
Partial Class admmon
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Fills the right-hand grid for the entry selected in lstdet. It returns without doing
    ''' anything unless a monitor definition exists, a detail entry is selected, xgMon has a current
    ''' row and the connection is open (is_connected shows a message box when it is not).
    ''' </summary>
    Private Sub get_data_det(ByRef setupgrid As Boolean)
        Dim trow As Integer
        Dim connum As Short
        Dim ctr As Short
        Dim c As ListItemObj
        Dim admo As admmonobj
        Dim tcol As Xceed.Grid.Cell


        On Error GoTo err_handler
        If adm Is Nothing Then Exit Sub
        ' get_data holds xgmon_loading True while it rebuilds xgMon, so a call made during that
        ' reload is ignored instead of reading rows that are being replaced.
        If xgmon_loading Then Exit Sub
        If lstdet.SelectedIndex < 0 Then Exit Sub
        If xgMon.DataRows.Count < 1 Then Exit Sub
        If xgMon.CurrentRow Is Nothing Then Exit Sub
        If Not is_connected() Then Exit Sub
        c = DirectCast(lstdet.SelectedItem, ListItemObj)
        ' The second "=" is a comparison, so only the menu item at the same index as the list
        ' selection is ticked; for example, SelectedIndex 2 ticks just the third item. This relies
        ' on setup_window adding entries to lstdet and conr in the same order.
        For ctr = 0 To conr.DropDownItems.Count - 1
            DirectCast(conr.DropDownItems(ctr), ToolStripMenuItem).Checked = ctr = lstdet.SelectedIndex
        Next
        admo = DirectCast(c.Data, admmonobj)
        admdet = admo.monobj
        If admdet Is Nothing Then Exit Sub
        get_data_sub(xgDet, admo, setupgrid, admdet, trow, Nothing)
        ' The handler is removed before it is added so that repeated loads do not attach it more
        ' than once to the same header cell; removing a handler that is not attached does nothing.
        For Each tcol In ModGrid.grid_get_column_manager_row(xgDet).Cells
            RemoveHandler tcol.MouseDown, AddressOf xgdet_colmgr_MouseDown
            AddHandler tcol.MouseDown, AddressOf xgdet_colmgr_MouseDown
        Next
        ModGrid.grid_set_colmgr_mousedown_event(xgDet, AddressOf xgdet_colmgr_MouseDown)

        Exit Sub
err_handler:
        err_msg_simple("admmon_getdata_d", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Runs the sub-queries of one monitor entry into grid xg. Grid and filter style come from
    ''' section 1 of admsub, the query parameters come from xgMon's current row, and the SQL for
    ''' sections 1 to 4 comes from admm.Parms.
    ''' </summary>
    Private Sub get_data_sub(ByRef xg As Xceed.Grid.GridControl, ByVal admm As admmonobj, ByRef setupgrid As Boolean, ByRef admsub As admobj, ByRef trow As Integer, ByRef ec As Syncfusion.Windows.Forms.Edit.EditControl)
        Dim secnum As Short
        Dim s As admsection
        Dim parm As admparm
        Dim sql(4) As String
        Dim query As String
        Dim parmctr As Short
        Dim thisrow As Xceed.Grid.DataRow
        Dim sing As Boolean
        Dim gridname As String
        Dim showfilter As Boolean

        On Error GoTo err_handler
        If Not is_connected() Then Exit Sub
        If admsub Is Nothing Then
            sing = True
            showfilter = False
            query = admm.Query
        Else
            s = admsub.sections(1)
            sing = s.style = "sing"
            ' The filter text box is used only for "sql"-style sections and only when an edit
            ' control is passed; get_data_det passes Nothing, so the right grid never shows one.
            showfilter = s.style = "sql" And Not ec Is Nothing
            query = ""
        End If
        ' The right-hand grid is always populated in single-row style whatever the section style
        ' says; gridname is used only in the error message.
        If xg.Name = "xgDet" Then
            sing = True
            gridname = "right"
        Else
            gridname = "bottom"
        End If
        xg.Visible = False
        ' Columns are rebuilt only when the caller asks for it or the grid has none yet; otherwise
        ' the existing layout is kept and only the data is reloaded.
        If setupgrid Or xg.Columns.Count = 0 Then

            adm_setup_grid_mult_xg(db, xg, admsub, 3, ToolStripStatusLabel1, Nothing, _
             True, sing, abortbutton, False, False)
            If Not ec Is Nothing Then
                ec.Visible = showfilter
            End If
            With xg
                .BorderStyle = BorderStyle.None
                .RowSelectorPane.Visible = False
                .ReadOnly = True
            End With
        End If
        thisrow = xgMon.CurrentRow
        'Load up adm.parms with current monitor values...
        For parmctr = 1 To xgMon.Columns.Count
            ' Parameter n takes the value of cell n-1 of the current row; for example, parameter 3
            ' gets the third column's value. Columns whose cell is Nothing leave that parameter's
            ' previous value in place.
            If adm.ParmOK(parmctr) Then
                parm = DirectCast(adm.Parameters(parmctr), admparm)
                If Not thisrow.Cells(parmctr - 1).Value Is Nothing Then parm.Value = thisrow.Cells(parmctr - 1).Value.ToString
            End If
        Next
        ' admm.Parms is split with "," as the separator into sql. Elements 1 to 4 are then turned
        ' by adm_gen_sql_obj into the query of the matching section of admsub, using the parameter
        ' values loaded just above.
        Call splitup_line_simple(admm.Parms, ",", 4, sql, True, True, False, False, "", False, False, False)
        For secnum = 1 To 4
            admsub(secnum) = adm_gen_sql_obj(db, sql(secnum), adm, blank_parms, unchanged_parms, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
        Next secnum
        ToolStripStatusLabel1.Text = "Populating data"
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If Not ec Is Nothing Then
            ec.Text = ""
        End If
        xg.Visible = False
        adm_populate_grid_mult_xg(db, xg, admsub, Nothing, ToolStripStatusLabel1, Nothing, True, "", query, sing, True, admm.Where, showfilter, ec, False, abortbutton, False)
        ' errmsg is a shared message that is non-empty when population reports a problem. The text
        ' from check_errmsg is appended before it goes to the status bar and a message box; errmsg
        ' is not cleared here.
        If errmsg <> "" Then
            errmsg = errmsg & check_errmsg()
            ToolStripStatusLabel1.Text = errmsg
            MsgBox("Error displaying data for " & gridname & " grid" & vbCrLf & errmsg)
        End If

' The error handler resumes here too, so after a failure the grid is shown again and the wait
' cursor is reset. When a filter edit control is in use, the grid is left hidden.
L1000:
        If Not showfilter Then
            xg.Visible = True
        End If
        Cursor.Current = Cursors.Default
        Exit Sub

err_handler:
        err_msg_simple("admmon_getdata_sub", Err.Description, "")
        Resume L1000

    End Sub

    Private Sub licmsg()
        MsgBox("As you are not licensed for the Extended Edition of AQT, your use of this window is limited", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Passing Nothing changes nothing. Passing the current db only updates the status-bar name. A
    ''' database in the same group as the current one is swapped in and its data reloaded. Any other
    ''' database gets a full switch of group, colour, flags and toolbar.
    ''' </summary>
    Private Sub set_database(Optional ByRef pass_db As AQTDatabase = Nothing)
        ' displays the name of the database accessed by the form in the status bar of the form.
        Try
            If pass_db Is Nothing Then Exit Sub
            statdb.Text = pass_db.Name
            If Object.Equals(pass_db, db) Then Exit Sub
            ' Clearing dbs_closed lets is_connected pass again for the newly assigned database.
            dbs_closed = False

            ' otherwise open the pass_db database.
            If Not db Is Nothing Then
                If Object.Equals(db.db_group, pass_db.db_group) Then
                    db = pass_db
                    get_data(True, "")
                    If Not adm Is Nothing Then do_caption(adm.title)
                    Exit Sub
                End If
            End If
            db = pass_db
            dbg = db.db_group
            BackColor = opt.backcolor(db)
            monflags.Visible = db.aqt_type = "D"
            setup_action_mon()
            If db.aqt_type = "D" Then
                ToolStripStatusLabel1.Text = "Note: to see full information you will need to switch on a number of DB2 Monitor Switches"
            End If
        Catch ex As Exception
            err_msg_simple("admmon > set_database: ", ex.Message, "")
        End Try

    End Sub

    Private Sub set_con_visible()
        ' A context button is shown only if it has entries and the panel it serves is expanded.
        conr.Visible = conr.DropDownItems.Count > 0 And Not SplitContainer1.Panel2Collapsed
        conb.Visible = conb.DropDownItems.Count > 0 And Not SplitContainer2.Panel2Collapsed
    End Sub
    ''' <summary>
    ''' Returns False while dbs_closed is set and shows a warning each time it is called in that
    ''' state, so callers simply exit.
    ''' </summary>
    Private Function is_connected() As Boolean
        ' If dbs_closed then databases have been closed, so do not try and process otherwise get error on query.
        Dim isc As Boolean
        isc = Not dbs_closed
        If dbs_closed Then MsgBox("No database connection", MsgBoxStyle.Exclamation)
        Return isc

    End Function

    Private Sub setup_grid_xg(ByRef xg As Xceed.Grid.GridControl)
        ModGrid.grid_setup_xg(xg, True, True, "simple")
        ModGrid.set_font_xg(xg, opt.db_fontname(db), opt.db_fontsize(db), False, True, 0)
    End Sub
    ''' <summary>
    ''' Rebuilds the sub-views from adm.MonObjs, skipping entries whose ShowIf condition fails.
    ''' "item" entries go to lstbot and conb, "det" entries go to lstdet and conr, and "butt"
    ''' entries claim combutt buttons in order starting at 0. setting_up_window stays True while
    ''' this runs, and because of Resume Next a failing statement is skipped rather than ending the
    ''' rebuild.
    ''' </summary>
    Private Sub setup_window(ByRef adm As admobj)
        Dim ctr As Short
        Dim combuttcount As Short
        Dim combuttpos As Short
        Dim toolbarctr As Short
        Dim subobj As admmonobj
        Dim moncaption As String
        Dim activectr As Short
        Dim lstitem As ListItemObj
        Dim menitem As ToolStripMenuItem


        On Error GoTo err_handler
        setting_up_window = True
        lstdet.Items.Clear()
        lstbot.Items.Clear()
        combuttpos = 0
        combuttcount = 0
        toolbarctr = 0
        activectr = 0
        For ctr = 0 To 2
            combutt(ctr).Visible = False
        Next
        conr.DropDownItems.Clear()
        conb.DropDownItems.Clear()
        For Each subobj In adm.MonObjs

            If subobj.ShowIf <> "" Then
                If Not adm_showif(db, subobj.ShowIf) Then
                    GoTo nextone
                End If
            End If
            moncaption = subobj.Caption
            If moncaption = "" And Not subobj.monobj Is Nothing Then moncaption = subobj.monobj.title
            Select Case subobj.montype
                Case "item"
                    lstitem = New ListItemObj(moncaption, subobj)
                    lstbot.Items.Add(lstitem)
                    menitem = New ToolStripMenuItem
                    conb.DropDownItems.Add(menitem)
                    ' Bottom menu items get the caption followed by their zero-based list index,
                    ' e.g. the second entry reads caption & " 1". The Tag holds that index into
                    ' lstbot.
                    menitem.Text = moncaption & " " & lstbot.Items.Count - 1
                    menitem.Tag = lstbot.Items.Count - 1

                Case "det"
                    lstitem = New ListItemObj(moncaption, subobj)
                    lstdet.Items.Add(lstitem)
                    menitem = New ToolStripMenuItem
                    conr.DropDownItems.Add(menitem)
                    menitem.Text = moncaption
                    menitem.Tag = lstdet.Items.Count - 1

                Case "butt"
                    combuttcount = combuttcount + 1
                    combutt(combuttcount - 1).Text = moncaption
                    combutt(combuttcount - 1).Tag = subobj
                    combutt(combuttcount - 1).Visible = True
            End Select
nextone:
        Next subobj
        ' Each panel is expanded and its menus enabled only when it has at least one entry;
        ' mencust item 1 controls the right panel and item 2 the bottom panel.
        If conr.DropDownItems.Count > 0 Then
            SplitContainer1.Panel2Collapsed = False
            menright.Enabled = True
            menright.Checked = True
            mencust.Item(1).Enabled = True
        Else
            SplitContainer1.Panel2Collapsed = True
            menright.Enabled = False
            mencust.Item(1).Enabled = False
        End If

        If conb.DropDownItems.Count > 0 Then
            SplitContainer2.Panel2Collapsed = False
            menbot.Enabled = True
            menbot.Checked = True
            mencust.Item(2).Enabled = True
        Else
            SplitContainer2.Panel2Collapsed = True
            menbot.Enabled = False
            mencust.Item(2).Enabled = False
        End If
        pnlbutt.Visible = combuttcount > 0
        ' The first entry of each list is selected while setting_up_window is still True.
        If lstdet.Items.Count > 0 Then lstdet.SelectedIndex = 0
        If lstbot.Items.Count > 0 Then lstbot.SelectedIndex = 0
        set_con_visible()
        setting_up_window = False
        Exit Sub
err_handler:
        err_msg_simple("setup_window", Err.Description, "")
        Resume Next

    End Sub
    ''' <summary>
    ''' Initial setup of the form. set_database(db) is passed the current db, so it only writes the
    ''' status-bar name, which is why setup_action_mon is called separately. The refresh interval
    ''' comes from the "monrefint" setting (default "30"), and Val turns non-numeric text into 0.
    ''' </summary>
    Sub setvars()
        Dim refr As String
        Try
            SetUpForm()
            ModGrid.grid_setup_xg(xgMon, True, True, "simple")
            set_database(db)
            setup_action_mon()
            refr = Get_Setting("Settings", "monrefint", "30", False, False)
            set_autorefresh_period(Val(refr))
            BackColor = opt.backcolor(db)
        Catch ex As Exception
            err_msg_simple("admmon > setvars: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the toolbar drop-downs named "mon..." from the database's "mon" actions, loading
    ''' the admin configuration first (shared file, then user file) if it has not been loaded. It
    ''' does nothing when the toolbar has no items.
    ''' </summary>
    Private Sub setup_action_mon()
        Dim menlist As Collection
        Dim menobj As admactionobj
        Dim imagefile As String
        Dim menitem As ToolStripItem
        Dim menparent As ToolStripDropDownButton
        Dim menitemname As String
        Dim firstaction As Short
        Dim firstmen As ToolStripMenuItem

        On Error GoTo err_handler
        firstmen = Nothing
        menparent = Nothing
        If ts.Items.Count = 0 Then Exit Sub

        firstaction = 0
        ' load this here as we need the monobjs as a menu item...
        If Not dbg.actions.loaded_cfg Then
            load_admin_info(db.db_group, db.adm_inifile, db, False)
            load_admin_info(db.db_group, db.adm_inifile_usr, db, True)

        End If
        For Each menitem In ts.Items
            If strLeft(menitem.Name, 3) = "mon" Then
                menitem.Text = ""
                DirectCast(menitem, ToolStripDropDownButton).DropDownItems.Clear()
            End If
        Next
        menlist = New Collection
        get_actions_for_obj(db, "mon", menlist)
        For Each menobj In menlist
            menitemname = menobj.title
            imagefile = admin_get_image(menobj)
            If firstaction = 0 Then firstaction = menobj.actionno
            ' Each action goes under the first "mon" button whose text matches its menu_group
            ' ignoring case, or else under the first empty button, which is then named after the
            ' group. Because buttons are claimed in toolbar order, an existing group is met before
            ' any empty button.
            For Each menitem In ts.Items
                If strLeft(menitem.Name, 3) = "mon" Then
                    If StrComp(menitem.Text, menobj.menu_group, vbTextCompare) = 0 Then
                        menparent = DirectCast(menitem, ToolStripDropDownButton)
                        Exit For
                    Else
                        If menitem.Text = "" Then
                            menitem.Text = docase(menobj.menu_group, 3, False)
                            menu_set_image(menitem, imagefile)
                            menparent = DirectCast(menitem, ToolStripDropDownButton)
                            Exit For
                        End If
                    End If
                End If
            Next
            menitemname = docase(menobj.title, 3, False)
            imagefile = menobj.image
            menitem = add_toolbar_dropdownitem(menparent, menitemname, imagefile, imagefile, False, "", True)
            menitem.Tag = menobj.actionno
            If firstmen Is Nothing Then
                firstmen = DirectCast(menitem, ToolStripMenuItem)
            End If
        Next

        ' A group holding a single action becomes a plain button whose Tag carries that action's
        ' number. A group with several actions keeps its drop-down and gets an empty Tag. Unused
        ' "mon" buttons are hidden.
        For Each menitem In ts.Items
            If strLeft(menitem.Name, 3) = "mon" Then
                If menitem.Text <> "" Then
                    menparent = DirectCast(menitem, ToolStripDropDownButton)
                    menparent.Visible = True
                    If menparent.DropDownItems.Count = 1 Then
                        menparent.ShowDropDownArrow = False
                        menparent.Tag = menparent.DropDownItems(0).Tag
                        menparent.DropDownItems.Clear()
                    Else
                        menparent.ShowDropDownArrow = True
                        menparent.Tag = ""

                    End If
                Else
                    menitem.Visible = False
                End If
            End If
        Next

        ' firstaction holds the number of the first action met with a non-zero action number; if
        ' there is none, a message reports that the monitor is not configured.
        If firstaction > 0 Then
            show_entry(firstaction, firstmen, False)
        Else
            MsgBox("The System Monitor has not been configured for your database")
        End If
        Exit Sub
err_handler:
        err_msg_simple("setup_action_mon", Err.Description, "")

    End Sub

#Region "Get data"


    ' General procs

    Private Sub get_data(ByRef doresize As Boolean, Optional ByVal filter_text As String = "")
        Dim s As admsection
        Dim thisrow As Xceed.Grid.DataRow
        Dim migrid As Boolean
        Dim thiskey As String
        Dim gridrow As Xceed.Grid.DataRow
        Dim ctr As Integer

        ' Reloads xgMon and keeps the user's place. The first-cell value of the current row is
        ' remembered, and after the reload the row with the same first-cell value is selected
        ' again, otherwise the first visible row. For example, if the row keyed "42" moves from
        ' position 5 to position 3, it is still selected.
        Try
            If adm Is Nothing Then Exit Sub
            If Not is_connected() Then Exit Sub
            If adm.queries.Count > 0 Then
                If xgMon.DataRows.Count > 0 And xgMon.Columns.Count > 0 And Not xgMon.CurrentRow Is Nothing Then
                    thisrow = xgMon.CurrentRow
                    thiskey = thisrow.Cells(0).Value
                Else
                    thiskey = ""
                End If
                ToolStripStatusLabel1.Text = "Populating data"
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                s = adm.sections(1)
                ' The main grid uses single-row layout only when section 1 has the "sing" style.
                migrid = (s.style = "sing")
                xgmon_loading = True
                xgMon.Visible = False
                ' Clearing CurrentRow before and after population, while xgmon_loading is True,
                ' stops the detail view from reacting to rows of a half-built grid.
                xgMon.CurrentRow = Nothing
                adm_populate_grid_mult_xg(db, xgMon, adm, Nothing, ToolStripStatusLabel1, Nothing, True, filter_text, "", migrid, doresize, "", False, Nothing, False, abortbutton, True)
                If errmsg <> "" Then
                    errmsg = errmsg & check_errmsg()
                    ToolStripStatusLabel1.Text = errmsg
                    MsgBox("Error displaying Monitor data" & vbCrLf & errmsg)
                End If
                If doresize Then
                    ' Row heights are recalculated only on a resizing load; the second argument is
                    ' True when the row template has a maximum height set (anything other than
                    ' -1).
                    grid_set_rowheights_xg(xgMon, Not xgMon.DataRowTemplate.MaxHeight = -1, opt.minheight(db), opt.maxheight(db))
                End If
                xgMon.CurrentRow = Nothing
                xgmon_loading = False
                xgMon.Visible = True
                stattime.Text = Now.ToString("HH:mm:ss")
                If thiskey <> "" Then
                    For Each gridrow In xgMon.DataRows
                        If gridrow.Cells(0).Value = thiskey Then
                            xgMon.CurrentRow = gridrow
                            Exit For
                        End If
                    Next
                End If
                If xgMon.CurrentRow Is Nothing And xgMon.DataRows.Count > 0 Then
                    xgMon.CurrentRow = get_first_visible_row(xgMon)
                End If
                ModGrid.grid_set_colmgr_mousedown_event(xgMon, AddressOf xgmon_colmgr_MouseDown)
                For Each gridrow In xgMon.DataRows
                    AddHandler gridrow.MouseEnter, AddressOf aa

                Next
                Cursor.Current = System.Windows.Forms.Cursors.Default

            End If

        Catch ex As Exception
            err_msg_simple("admmon_getdata", ex, "")

        End Try

    End Sub
#End Region

End Class
