' Supports the query-builder form: status-bar hints for the columns and Where grids, caption and
' save-button state, loading and saving options, join highlighting and reset, the layout of the
' tables/joins panel, and setgui, which rebuilds the whole designer from SQL text. setgui removes
' the layout header that get_tabpos writes and anything after a semicolon, lets QB interpret the
' SQL, recreates one window per QTab, fills the grids and regenerates SQL through gensql. The
' methods share variables such as QB, selectedjoin, queryinfo_line_coll, opt_chgtabs and
' sql_modified. Grid edits such as where_move_old change QB's model first, then regenerate the
' Where text and SQL from it.
Imports VB = Microsoft.VisualBasic

Partial Friend Class dbagui
    Inherits System.Windows.Forms.Form


    ' Resetup the Where grid. If moveup=true, then move up the screen
    Private Sub where_move_old(ByVal moveup As Boolean)

        'This is the OLD way for doing this (so needed to re-add row, but retained in case needed)
        On Error GoTo seqb_err
        If xgwhere.CurrentRow Is Nothing Then Exit Sub
        If Not TypeOf xgwhere.CurrentRow Is Xceed.Grid.DataRow Then Exit Sub
        Dim dr1 As Xceed.Grid.DataRow, dr2 As Xceed.Grid.DataRow = Nothing
        dr1 = CType(xgwhere.CurrentRow, Xceed.Grid.DataRow)
        Dim i As Integer
        xg_MoveRow(xgwhere, moveup, "Seq", dr2)
        ' When xg_MoveRow leaves dr2 as Nothing, the method ends here, before any re-sort,
        ' whereorder swap or SQL regeneration.
        If dr2 Is Nothing Then Exit Sub
        'Resort and reorder
        xgwhere.SortedColumns.Clear()
        ' Sorting by Having first groups rows by their Having value, and Seq orders them within
        ' each group.
        xgwhere.SortedColumns.Add("Having")
        xgwhere.SortedColumns.Add("Seq")

        'Clear current-row so can't not lose sort
        xgwhere.CurrentRow = dr1
        xgwhere.CurrentRow.BringIntoView()

        Dim qw1 As QWhere, qw2 As QWhere
        qw1 = dr1.Tag
        qw2 = dr2.Tag
        ' The QWhere objects behind the two rows swap their whereorder, so the model order matches
        ' the new grid order.
        Dim tempord As Short : tempord = qw1.whereorder
        qw1.whereorder = qw2.whereorder
        qw2.whereorder = tempord

        'Have to reset the withs, so we don't get columns move
        i = 0
        ' dr1 is reused as the loop variable here. The first row in sorted order gets a blank
        ' connector cell because nothing comes before it, and each later row shows its own prevop.
        ' get_where_msg gives no AND/OR hint on a blank connector cell.
        For Each dr1 In xgwhere.GetSortedDataRows(False)
            i = i + 1
            If i = 1 Then
                dr1.Cells(0).Value = ""
            Else
                qw1 = dr1.Tag
                dr1.Cells(0).Value = qw1.prevop
            End If
        Next

        xgwhere_set_updown()
        ' The Where text and the full SQL are rebuilt from QB, so they pick up the swapped
        ' whereorder values.
        txtwhere.Text = QB.GenWhereText(db, chkwnum.Checked, 0, "", False)
        Call gensql(db)
        Exit Sub
seqb_err:
        err_msg_simple("where_move", Err.Description, "")

    End Sub


    ''' <summary>
    ''' Maps a column index in the columns grid to status-bar help. Cell 6 holds the sort setting,
    ''' so the sort hints depend on whether it is empty. For example, a blank cell 6 gives "Click to
    ''' sort" for column 6 and no hint at all for column 7. Columns 2 and 3 return an empty string.
    ''' r must be a data row whose Tag is a QCol.
    ''' </summary>
    Private Function get_cols_msg(ByRef colno As Integer, ByRef r As Xceed.Grid.Row) As String

        On Error GoTo msgerr
        Dim the_msg As String = ""
        Dim q1 As QCol
        Dim dr As Xceed.Grid.DataRow
        dr = r
        q1 = dr.Tag
        Dim cval As String = dr.Cells(6).Value
        Select Case colno
            Case 0 : the_msg = "You can change the column order by clicking on the Move Up and Move Down buttons"
            Case 1 : the_msg = set_col_msg(q1.TabCol, " ")  'But no correlation
            Case 2 To 3
            Case 4 : the_msg = "Type a function, or select one from the drop-down list"
            Case 5 : the_msg = "This sets an alias-name for the column"
            Case 6 : If cval = "" Then the_msg = "Click to sort by this column" Else the_msg = "Right-click to decrease sort-order, or Delete-key for no sort"
            Case 7 : If cval <> "" Then the_msg = "Click to change between Ascending and Descending orders"
            Case 8
                If dr.Cells(8).Value Is Nothing Then
                    the_msg = "Click to set this as a group-by column for your summary query"
                Else
                    the_msg = "Right-click to decrease group-by position, or Delete-key for no group-by"
                End If

            Case 9 : the_msg = "Indicates whether the column is to displayed. Useful if you need to sort by a column, but not display it"
            Case Else
                ' Any index above 9, or a negative one, lands here; the hint depends on whether
                ' the grid has a current row and any data rows.
                If xgcols.CurrentRow Is Nothing Or xgcols.DataRows.Count = 0 Then
                    the_msg = "Click on New to add a column to your query"
                Else
                    the_msg = "Double-click to edit the column definition"
                End If
        End Select
        Return the_msg
' Reached only on error; the message built so far, possibly empty, is still returned.
msgerr:
        err_msg_simple("get_cols_msg", Err.Description, "")
        Return the_msg
    End Function

    'Save current position of all the tabs so can replot again later if query information is lost
    Function get_tabpos() As String

        On Error GoTo gt_err
        Dim r1 As Integer, r2 As Integer
        Dim w1 As dbaguitab
        Dim q1 As QTab
        Dim the_s As String

        ' Returns an empty string when position saving is off, so no header is written.
        get_tabpos = ""
        If Not Qopt.savepos Then Exit Function
        r1 = pictgui.PointToScreen(pictgui.Location).X
        r2 = pictgui.PointToScreen(pictgui.Location).Y

        ''These symbols are used: "," ";"  "=" ","
        get_tabpos = "--aqt queryinfo"

        ' Builds the header that setgui parses: "--aqt queryinfo", then for each tab a comma
        ' followed by Top:Left:Width:Height of its window, each multiplied by 15. A window at Top
        ' 10, Left 20, Width 100, Height 50 adds ",150:300:1500:750". Entries follow QB.QTabs
        ' order, which setgui also uses when it recreates windows.
        For Each q1 In QB.QTabs
            w1 = q1.guitab
            the_s = get_tabpos & ","
            the_s = the_s & (w1.Top * 15) & ":"
            the_s = the_s & (w1.Left * 15) & ":"
            the_s = the_s & (w1.Width * 15) & ":"
            the_s = the_s & (w1.Height * 15)
            get_tabpos = the_s
        Next

        ' setgui looks for the line feed in this newline to separate the header from the SQL.
        get_tabpos = get_tabpos & vbNewLine

        Exit Function
gt_err:
        err_msg_simple("get_tabpos", Err.Description, "")
    End Function


    Private Function get_where_msg(ByRef colno As Integer, ByVal cellval As String) As String
        'update the msg on the statbar

        On Error GoTo gwmerr
        ' Column 0 is the AND/OR connector, which is blank on the first row, so that row gets no
        ' hint; columns 1 and 3 are bracket cells.
        get_where_msg = ""
        Select Case colno
            Case 0 : If cellval <> "" Then get_where_msg = "Click to switch between AND and OR"
            Case 1, 3 : get_where_msg = "Click to increase bracket-level, right-click to decrease"
            Case Else
                If xgwhere.CurrentRow Is Nothing Or xgwhere.DataRows.Count = 0 Then
                    get_where_msg = "Click on New to add a new Where clause"
                Else
                    get_where_msg = "Click on Modify to alter the Where clause"
                End If
        End Select

        Exit Function
gwmerr:
        err_msg_simple("get_wh_msg", Err.Description, "")
    End Function

    ' Some set-up operations for the menu
    Private Sub init_menu()

        On Error GoTo im_err

        ' The menu bar is initialised before images are attached to its items; two items share the
        ' "newtab" image.
        init_menubar(Me.MainMenu1)
        set_menu_image(menconn, "conn")
        set_menu_image(menopen, "open")
        set_menu_image(mensave, "save")
        set_menu_image(mensql, "sql")
        set_menu_image(mencopyc, "copy")
        set_menu_image(mennew, "query")
        set_menu_image(menrun, "run")
        set_menu_image(menexport, "export")
        set_menu_image(mentabadd, "newtab")
        set_menu_image(mennewtab, "newtab")
        set_menu_image(mentabrel, "newtabs")

        set_menu_image(menresults, "display")
        set_menu_image(menassist, "assistant")

        Exit Sub
im_err:
        err_msg_simple("init_menu", Err.Description, "")

    End Sub

    Private Sub load_options()
        On Error GoTo lo
        ' Shared query options load first. The two GUI size settings default to 200 and 150 when
        ' missing, and save_options writes them back under the same keys.
        Qopt.LoadOptions(db)
        optsql_gui_height = Get_Setting("Options", "GuiHeight2", "200", False, False)
        optsql_gui_width = Get_Setting("Options", "GuiWidth2", "150", False, False)
        Exit Sub
lo: err_msg_simple("lo", Err.Description, "")
    End Sub

    Sub reset_selected_join()
        On Error GoTo rsj

        ' hightlight_join sets selectedjoin to the join it colours, so selectedjoin must be
        ' cleared after that call; in the reverse order the join would stay selected.
        If selectedjoin IsNot Nothing Then
            'Change the highlighted fields back to white background
            hightlight_join(selectedjoin, Color.Black, Color.White)
            selectedjoin = Nothing
        End If
        ' Once no join is selected, the canvas context menu goes back to the table menu.
        pictgui.ContextMenuStrip = mentab
        Exit Sub
rsj: err_msg_simple("rsj", Err.Description, "")
    End Sub

    Public Sub reset_doing_join()

        On Error GoTo rdj

        ' Undoes a join that was only started: the starting field's highlight, the remembered
        ' start field and form, and the status prompt.
        If sql_startjoin_txtbox IsNot Nothing Then
            sql_startjoin_txtbox.BackColor = Color.White
            sql_startjoin_txtbox = Nothing
        End If
        sql_startjoin_form = Nothing
        statmsg.Text = ""

        Exit Sub
rdj: err_msg_simple("rdj", Err.Description, "")

    End Sub

    Private Sub resize_tablist()

        On Error Resume Next
        Dim topheight As Integer
        ' Splits the tab height left after Panel1, frmjoin and a 50 margin evenly between the
        ' tables grid and the joins grid. With sstab 500, Panel1 40 and frmjoin 60, each grid gets
        ' (500-100-50)/2 = 175. If the result is below 20, the layout is left as it was.
        topheight = (sstab.Height - (Panel1.Height + frmjoin.Height) - 50) / 2
        If topheight < 20 Then Exit Sub
        xgtabs.Height = topheight
        ' Controls are stacked top to bottom with gaps of 5; Label2 and xgjoins share the same
        ' top.
        Panel1.Top = xgtabs.Top + xgtabs.Height + 5
        xgjoins.Height = topheight
        Label2.Top = Panel1.Top + Panel1.Height + 5
        xgjoins.Top = Label2.Top
        frmjoin.Top = xgjoins.Top + xgjoins.Height + 5
    End Sub

    Private Sub save_options()

        On Error GoTo so

        Qopt.SaveOptions()
        ' These are the same keys that load_options reads.
        Save_Setting("Options", "GuiWidth2", CStr(optsql_gui_width), False, False, False)
        Save_Setting("Options", "GuiHeight2", CStr(optsql_gui_height), False, False, False)

        Exit Sub
so: err_msg_simple("so", Err.Description, "")

    End Sub

    Private Sub set_caption()
        ' + sets the caption of the gui
        ' + Note, this can be called from dbamdi
        On Error GoTo sc
        Dim captxt As String

        ' A builder window whose dbagui_num is above 0 gets a number one higher, so dbagui_num 1
        ' gives "Build Query (2)". A trailing "*" marks a named query with unsaved changes.
        captxt = "Build Query"
        If dbagui_num > 0 Then
            captxt = captxt & " (" & CStr(dbagui_num + 1) & ")"
        End If

        ' dbamdi's caption is refreshed for the same db.
        dbamdi.set_caption(db)
        If db IsNot Nothing Then
            captxt &= " - " & db.Name
        End If
        If Len(queryname) > 0 Then
            captxt = captxt & " - " & get_short_queryname(queryname)
            If sql_modified Then
                captxt = captxt & "*"
            End If
        End If

        Me.Text = captxt
        sbutt.ToolTipText = Me.Text

        Dim save_enabled As Boolean
        ' An unnamed query can be saved; a named one only when sql_modified is set.
        If Len(queryname) = 0 Then
            save_enabled = True
        Else
            save_enabled = sql_modified
        End If
        ' The toolbar may have no "save" item, so it is checked before use.
        If ts.Items("save") IsNot Nothing Then ts.Items("save").Enabled = save_enabled

        Exit Sub
sc: err_msg_simple("set_caption", Err.Description, "")

    End Sub


    Function set_col_msg(ByRef tabcol As QTabCol, Optional ByRef delim As String = " ") As String

        On Error GoTo scm

        ' Gives "tab=... col=... type=..." joined by delim, with desc appended only when it is not
        ' empty, after passing through clean_text with 200. Returns an empty string when tabcol is
        ' Nothing.
        set_col_msg = ""
        If tabcol IsNot Nothing Then
            set_col_msg = "tab=" & tabcol.Tab.tabname_quoted & delim & _
                    "col=" & tabcol.Colname & delim & _
                    "type=" & tabcol.coltype
            If tabcol.coldesc <> "" Then
                set_col_msg = set_col_msg & delim & "desc=" & clean_text(tabcol.coldesc, 200)
            End If
        End If

        Exit Function
scm: err_msg_simple("scm", Err.Description, "")
        Return set_col_msg

    End Function

    Function set_seltab(ByRef tab As QTab, ByRef db As AQTDatabase) As String

        On Error Resume Next

        Dim the_msg As String
        set_seltab = ""
        ' With no table passed, the first entry of QB.QTabs is used and its window is focused. tab
        ' is ByRef, so the caller's variable is replaced too. With no tables at all, the result is
        ' empty and nothing else changes.
        If tab Is Nothing Then
            If QB.QTabs.Count = 0 Then
                Exit Function
            Else
                tab = QB.QTabs(1)
                If tab.guitab IsNot Nothing Then
                    tab.guitab.Focus()
                End If
            End If
        End If
        dbagui_seltab = tab
        ' Expression tables are described by their expression text, others by quoted name and
        ' correlation; the database name is added when db is given.
        If tab.Expression <> "" Then
            the_msg = "Expression: " & tab.Expression
        Else
            the_msg = "Table: " & tab.tabname_quoted & " " & tab.Correl
        End If
        If db IsNot Nothing Then
            the_msg = the_msg & " (" & db.Name & ")"
        End If
        statmsg.Text = the_msg
        set_seltab = the_msg

    End Function

    Private Sub unused_set_tabpos(ByRef s As String, ByVal size_of_array As Short)

    End Sub

    Sub setgui(Optional ByRef ti As Short = 0)

        On Error GoTo sg

        Dim postext As String
        Dim w1 As dbaguitab
        Dim sbracketpos As Short
        Dim q1 As QTab

        ' Rebuilds the whole designer from the sql text. gui_setting_up stays True from here until
        ' all the grids are built.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor


        Call load_options()
        Call set_caption()
        mensave.Enabled = True
        gui_setting_up = True
        dbsactive = True
        menreopen.Enabled = (queryname <> "")
        postext = ""
        queryinfo_line_coll = Nothing
        dbagui_dbadata = Nothing

        Dim show_yes As Boolean
        show_yes = (Get_Setting("Settings", "QBShowGrid", "y", False, False) = "y")
        set_viewgrid_checked(show_yes)

        'Clear a-list of tabs for all except 1 (you can't remove all the tabs
        If QB IsNot Nothing Then
            ' The loop stops at the first table that has no window, so any windows for later
            ' tables are not closed here.
            For Each q1 In QB.QTabs
                w1 = q1.guitab
                If w1 Is Nothing Then
                    Exit For
                Else
                    w1.Close()
                End If
            Next
        End If

        'and guess what!
        sql = Trim(sql)
        ' This is the layout header from get_tabpos. The text from position 17 (after the
        ' 15-character marker and its comma) up to the line feed is split on commas into one entry
        ' per table, and the SQL resumes after the line feed. Without a line feed, the header
        ' stays in the SQL.
        If strLeft(sql, 15) = "--aqt queryinfo" Then
            sbracketpos = InStr(sql, vbLf)
            If sbracketpos > 16 Then   'then we have cr/lf characters...needs to be positive and 2
                ' All the query-information is on ONE line
                postext = Mid(sql, 17, sbracketpos - 17)
                sql = Mid(sql, sbracketpos + 1)

                queryinfo_line_coll = splitup_line_coll(postext, ",", False, False, False, "", False, False, False, False)
            End If

        End If

        'Find a semina is one was added
        sbracketpos = findstring(sql, 1, outlen, ";", False, "", False, "", False, False)
        If sbracketpos > 0 Then
            sql = strLeft(sql, sbracketpos - 1)
        End If

        mensqlp.Enabled = (dbasql_form IsNot Nothing)



        ' Errors in the toolbar and menu updates are ignored; normal error handling resumes before
        ' InterpretSQL.
        On Error Resume Next
        ' Select Case
        Select Case query_source
            Case "S"
                If ts.Items("sqla") IsNot Nothing Then ts.Items("sqla").ToolTipText = "Copy SQL to Run SQL"
                If ts.Items("sqla") IsNot Nothing Then ts.Items("sqla").Enabled = True
                mensql.Enabled = True
            Case "P"
                If ts.Items("sqla") IsNot Nothing Then ts.Items("sqla").Enabled = False
                mensql.Enabled = False
        End Select
        On Error GoTo sg

        ' QB is rebuilt from the remaining SQL before any windows are created, because the newtab
        ' loop walks the resulting QTabs.
        Call QB.InterpretSQL(db, sql, True)

        sql_gui_closing = False
        querytabnum = 0

        selectedjoin = Nothing
        numtabs = QB.QTabs.Count 'current number of tabs
        Dim c1 As Short = 0
        ' Each table gets its 1-based position c1 and is stored in sql_newtab while its window is
        ' created. queryinfo_line_coll holds the saved layout only during this loop and is cleared
        ' right after it.
        For Each q1 In QB.QTabs
            c1 += 1
            sql_newtab = q1
            Call newtab(q1, db, c1, False)
        Next

        queryinfo_line_coll = Nothing
        sstab.SelectedIndex = ti



        ' Grids are filled while gui_setting_up is still True; chksumm is set from QB.GroupBy
        ' between build_grids and build_colgrid.
        Call build_grids()

        chksumm.Checked = QB.GroupBy

        Call build_colgrid()
        Call build_joinlist()
        Call build_other()
        Call build_options()
        gui_setting_up = False


        'Do the programmeing stuff

        Call gensql(db)

        ' opt_chgtabs makes the next build_tabcmb refill the table combo. The SQL just generated
        ' becomes the unmodified baseline in query_sql.
        opt_chgtabs = True
        showhelper = False
        query_sql = txtsql.Text
        sql_modified = False 'just setting up the query
        If showhelper Then
            dbattip.SetBounds(30, 30, 0, 0, BoundsSpecified.Location)
        End If
        Call num_tables_message()

        set_backcolor(Me, db)
        sstab.BackColor = Me.BackColor
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' An empty query goes straight to adding a table.
        If QB.QTabs.Count = 0 Then
            Me.Activate()
            Call add_table("I", False)
        End If

        If QB.Comments <> "" Then
            statmsg.Text = "Note: your query has Comments/Commands. These can be edited on the Options tab > Comments and Commands"
        End If

        Exit Sub
sg: err_msg_simple("dbagui.setgui", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Refreshes each table window's caption with its name and correlation, skipping tables that
    ''' have no window.
    ''' </summary>
    Private Sub build_guicols()
        'update column captions to include correlation
        On Error GoTo bgc
        Dim w1 As dbaguitab
        Dim q1 As QTab
        For Each q1 In QB.QTabs
            w1 = q1.guitab
            If w1 IsNot Nothing Then
                With w1
                    .set_tabname(q1.formatted_name, q1.tabname_quoted, q1.Correl)
                    .setchk()
                End With
            End If
        Next
        Exit Sub
bgc: err_msg_simple("bgc", Err.Description, "")
    End Sub


    Private Sub check_summary()
        On Error GoTo cs
        Dim q1 As QCol
        Dim checkcount As Short = 0
        ' A column passes only if it has a group-by position or a function. With three columns
        ' (one grouped, one with a function, one plain), checkcount is 1 and the rule text is
        ' shown. With no columns, no message appears.
        If QB.QCols.Count = 0 Then Exit Sub
        For Each q1 In QB.QCols
            If q1.GroupOrder = 0 AndAlso Len(q1.Func) = 0 Then
                checkcount += 1
            End If
        Next
        If checkcount > 0 Then
            Dim qsumm As String
            qsumm = "For a SUMMARY query, ALL columns must be EITHER:" & vbNewLine & _
                    "1) a column you are SUMMARISING BY (select this by clicking in GROUP BY)" & vbNewLine & _
                    "2) a column you are SUMMARISING (for these you must specify a summary FUNCTION)" & vbNewLine & _
                    "You have " & checkcount & " columns which do not follow this rule."
            do_screen_msg(qsumm, Me, 70, 4, "")
        Else
            do_screen_msg("SUMMARY query syntax is OK", Me, 30, 1, "")
        End If
        Exit Sub
cs: err_msg_simple("cs", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Colours the join line c1 and the fields on both sides of every column pair c2, then records
    ''' j as selectedjoin, even when it is called to remove the highlight. Errors are ignored.
    ''' </summary>
    Private Sub hightlight_join(ByRef j As QJoin, ByRef c1 As Color, ByRef c2 As Color)
        ' Sets the ft.backcolor value to c2, and the line colour of a join to c1. This is used to highlight fields
        ' involved in the highlighted active join.
        Dim lbl1 As Label = Nothing
        Dim lbl2 As Label = Nothing
        On Error Resume Next
        If j Is Nothing Then Exit Sub
        If j.JoinLine IsNot Nothing Then
            j.JoinLine.Colour = c1
        End If
        Dim w1 As dbaguitab = j.Table1.guitab()
        Dim w2 As dbaguitab = j.Table2.guitab()

        Dim jc As QJoinCol
        For Each jc In j.JoinCols
            If jc.TabCol1 IsNot Nothing Then lbl1 = jc.TabCol1.txtbox
            If jc.TabCol2 IsNot Nothing Then lbl2 = jc.TabCol2.txtbox
            If lbl1 IsNot Nothing Then lbl1.BackColor = c2
            If lbl2 IsNot Nothing Then lbl2.BackColor = c2
        Next

        selectedjoin = j
    End Sub

    Public Sub reset_selected_cols()
        On Error GoTo rsc
        'Change the selected field background to white and colours back
        If selectedjoin Is Nothing Then
            Exit Sub
        Else
            ' Acts only when a join is selected: it clears the status text and the start field's
            ' highlight, then reset_selected_join restores the join colours. Errors here are
            ' swallowed without a message.
            statmsg.Text = ""
            If sql_startjoin_txtbox IsNot Nothing Then sql_startjoin_txtbox.BackColor = Color.White
            reset_selected_join()
        End If

        Exit Sub
rsc:
    End Sub

    Private Sub build_other()

        On Error GoTo both

        ' StmtType S, I, V and O select option buttons 0 to 3. The INTO clause, the view name and
        ' the view-column flag are filled only for their own statement types.
        Select Case QB.StmtType
            Case "S" : optstype(0).Checked = True
            Case "I" : optstype(1).Checked = True : txtselinto.Text = QB.IntoClause
            Case "V" : optstype(2).Checked = True : txtviewname.Text = QB.viewname : chkviewcol.CheckState = IIf(QB.sql_gen_viewcols, 1, 0)
            Case "O" : optstype(3).Checked = True
        End Select
        txtwrapper.Text = QB.SQLWrapper

        Exit Sub
both: err_msg_simple("both", Err.Description, "")
    End Sub


    Private Sub build_tabcmb()
        'Build up the tabs-combobox
        On Error GoTo btab

        ' Does nothing unless opt_chgtabs is set, and clears the flag so later calls keep the
        ' existing list until it is set again.
        If Not opt_chgtabs Then Exit Sub 'then makes no difference
        opt_chgtabs = False
        cmbtabs.Items.Clear()

        Dim li As ListItemObj
        Dim c As Short = 0
        Dim q1 As QTab
        For Each q1 In QB.QTabs
            ' Each entry shows the table name and formatted correlation and carries the QTab
            ' itself.
            li = New ListItemObj(q1.TabName & " " & q1.Correl_formatted(), q1)
            cmbtabs.Items.Add(li)
            c += 1
            If c = 1 Then cmbtabs.Text = q1.TabName
        Next
        If QB.QTabs.Count > 0 Then
            cmbtabs.SelectedIndex = 0
            ' After the first entry is selected, its change handler is called directly for that
            ' entry; with no tables, the column list is cleared instead.
            cmbtabs_SelectedIndexChanged(cmbtabs, New System.EventArgs())
        Else
            lstcols.Items.Clear()
        End If
        Exit Sub
btab: err_msg_simple("btab", Err.Description, "")


    End Sub


End Class
