' Runs saved queries, table contents, saved result files and exports into the form's grids or
' detail text, and handles the form's menu items for favourites, printing, loading, monitoring and
' reconnecting. display_table picks the route by object type: queries go through
' get_query_cont_xg, "grd" objects through show_saved_results, and everything else through
' get_tab_cont_xg. export_data reuses get_query_cont_xg in mode "FP" for queries and otherwise
' runs SQL built by get_colinfo. get_query_cont_xg loads the query text into the ec editor and
' splits statements from it one at a time, passing the accepted ones to do_sql_new. The Favourites
' and Query menu items toggle shared display flags, so turning one panel on turns the others off
' before show_explorer_fav redraws.
Option Strict Off
Option Explicit On

Imports Xceed.Grid
Imports Xceed.Chart
Imports Xceed.Chart.Core
Imports aqtdbinterface

Partial Friend Class dbatab
	Inherits System.Windows.Forms.Form


	'Used by Query Builder dialog

    Private Sub display_table(ByVal obtype As String, ByVal fn As String, ByVal c As String, ByVal t As String, _
                              ByVal cid As String, ByVal tid As String, ByVal tabtype As String)
        Try
            Dim where_clause As String = ""
            Dim output_text As String = ""
            If pausebutton IsNot Nothing Then pausebutton.Visible = opt.allow_more_rows(db)
            If obtype = "query" Then
                Dim delimit As String = opt.semidelim(db)
                ' Query mode "S" passes tid as the query name and t as the short name. The empty
                ' where_clause fills the ByRef result slot, so any result text comes back in it.
                output_text = get_query_cont_xg(Nothing, db, "S", tid, t, where_clause, opt.maxrows(db), _
                button_id, ToolStripStatusLabel1, Nothing, True, abortbutton, delimit, "")
            ElseIf obtype = "grd" Then
                ' For "grd" objects, tid is treated as the path of a saved results file, as
                ' menopenres_Click does with the chosen file.
                show_saved_results(tid, False)
            Else 'Table column
                ' Any type other than query or grd is read as table or column contents, with the
                ' creator and table ids passed through.
                output_text = get_tab_cont_xg(Nothing, db, "S", 1, fn, c, t, "", where_clause, opt.maxrows(db), _
                button_id, ToolStripStatusLabel1, Nothing, cid, tid, abortbutton, pausebutton, tabtype)

            End If
            If pausebutton IsNot Nothing Then pausebutton.Visible = False
        Catch ex As Exception
            err_msg_simple("dbatnew > display_table: ", ex.Message, "")
        End Try
    End Sub

    'works with different Results grid and detail text
    Private Function get_query_cont_xg(ByRef xg As GridControl, ByRef db As AQTDatabase, ByRef showmode As String, _
    ByRef queryname As String, ByRef queryshortname As String, ByRef result As String, ByRef numrows As Integer, _
    ByVal button_id As String, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, _
    ByRef showmsg As Boolean, ByVal abortbutton As ToolStripButton, ByVal delim As String, _
    Optional ByRef sql As String = "", Optional ByVal runquery As Boolean = True) As String
        'send query text to window
        'pass mode for indicating which window to display to
        Dim local_result_ok As Boolean
        Dim get_more As Boolean
        On Error GoTo err_handler

        get_query_cont_xg = ""
        If dbug Then mod_trace("get_query_cont", queryname, CStr(numrows))
        abort = False
        Dim textstartnum As Integer = 0
        ' get_query_text reports problems through the shared errmsg. A non-empty errmsg returns
        ' that text at once, and no statement is run.
        Dim querytext As String = AQT.get_query_text(queryname, errmsg, 0)
        If errmsg <> "" Then
            get_query_cont_xg = errmsg
            Exit Function
        End If
        Dim showsdesc As Boolean
        ' A row limit of exactly 30 is treated as a sample. For example, numrows 30 gives "Sample
        ' contents of X" and showsdesc False, while any other limit gives "Contents of X" and
        ' showsdesc True, which is passed on to do_sql_new.
        If numrows = 30 Then
            get_query_cont_xg = "Sample contents of " & queryshortname
            showsdesc = False
        Else
            get_query_cont_xg = "Contents of " & queryshortname
            showsdesc = True
        End If
        If Not xg Is Nothing Then
            set_font_xg(xg, opt.dbadata_fontsize.value, opt.dbadata_fontsize.value)
        End If
        ' The query text replaces the editor's contents, because the statement splitter walks ec's
        ' lines. What the user had in ec is lost.
        ec.Text = querytext
        Dim nextstop As Integer = 1
        Dim complete As Boolean = False
        Dim startln As Integer = 1
        Dim numlines As Integer = ec.Lines.Length
        Dim endln As Integer = numlines
        Dim startcol As Integer = 1
        Dim endcol As Integer = 0
        Dim startrow As Integer = 0
        Dim endrow As Integer = 1
        Dim selecttext As String = ""
        ' The shared outseq counter is reset before the first statement of this run.
        outseq = 0
        ' queryrq carries the button id now. The query name and file time are added before each
        ' run so that do_sql_new receives them.
        Dim queryrq As New AQTQueryReq
        queryrq.button_id = button_id
        Dim nextcoll As New Collection
        ' The text is split once at line feeds and the collection is reused by every splitter
        ' call.
        nextcoll = splitup_line_coll(ec.Text, vbLf)
        ' The loop ends only when the splitter reports complete and no selected text is left. An
        ' empty trimmed statement is skipped and the splitter is called again.
        Do While Not (complete And Len(selecttext) = 0)
            Dim next_stmt As String
            next_stmt = get_next_sql_stmt_Net(db, "", delim, nextstop, True, complete, ec, numlines, selecttext, _
            startrow, endrow, startln, startcol, endln, endcol, local_result_ok, nextcoll)
            next_stmt = Trim(next_stmt)
            If Len(next_stmt) > 0 Then
                Dim results_runable As Boolean = False
                Dim run_query As Boolean = False
                ' local_result_ok is set by the splitter to mark an aqtcomm statement. Such a
                ' statement is accepted only when isaqtcomm_runable returns False for it.
                If local_result_ok Then 'aqtcomm stmt
                    If Not isaqtcomm_runable(next_stmt) Then
                        results_runable = True
                    End If
                Else
                    If LCase(strLeft(next_stmt, 6)) = "select" Then
                        results_runable = True
                        run_query = True
                    End If
                End If
                If results_runable Then
                    ' The accepted statement is returned through the ByRef sql. With runquery
                    ' False, the first accepted statement is handed back with an empty return
                    ' value and nothing is executed.
                    sql = next_stmt

                    If runquery = False Then
                        get_query_cont_xg = ""
                        Exit Function
                    End If
                    queryrq.queryname = queryname
                    ' The query's file time is recorded along with its name for do_sql_new.
                    queryrq.querytime = FileTime(queryname)

                    ' do_sql_new executes the statement in the current showmode. It sets get_more
                    ' and fills result through their ByRef slots.
                    do_sql_new(db, next_stmt, numrows, opt.maxcol(db), xg, showmode, get_more, _
                    result, textstartnum, False, stat, ca, , , , , , , , , _
                    , , , , , , , , , showsdesc, , , , , , , , , , , _
                    abortbutton, , queryrq)

                    ' After an aqtcomm statement, the run stops unless do_sql_new asked for more.
                    If Not get_more And isaqtcomm(next_stmt) Then
                        Exit Do
                    End If
                    If run_query Then 'not aqtcomm
                        ' After a select, mode "Y" becomes "A" for the following statements. Mode
                        ' "S" becomes "A" only when the multiple-same-window option is on and grid
                        ' format is off. Because showmode is ByRef, the caller sees the changed
                        ' mode too.
                        If showmode = "Y" Then
                            showmode = "A"
                        End If
                        If showmode = "S" And opt.mult_same_window2.value And Not opt.grid_format(db) Then
                            showmode = "A"
                        End If
                    End If


                Else
                    ' A rejected statement stops the remaining statements. The message goes into
                    ' result and the shared errmsg, and it appears in a message box only when
                    ' showmsg is True.
                    result = "SQL not run as contains a non-Select statement"
                    errmsg = result
                    If showmsg Then
                        MsgBox(result, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                    End If
                    Exit Do
                End If
            End If
        Loop
        ' Non-empty result text overrides the title and is also shown in the status label, so stat
        ' must be supplied whenever a result can be set.
        If result <> "" Then
            get_query_cont_xg = result
            stat.Text = result
        End If
        Cursor.Current = Cursors.Default
        Exit Function
' Any runtime error is reported here, and the function returns whatever value had been assigned
' before the error.
err_handler:
        err_msg_simple("get_query_cont", Err.Description, "")
    End Function
    Private Sub ec_copy()
        'used for Code menu

        Dim c As String
        Try
            ' Only the editor's current selection is copied. An empty selection passes an empty
            ' string to do_copy.
            c = ec.SelectedText

            do_copy(c, ToolStripStatusLabel1)

        Catch ex As Exception
            err_msg_simple("dbatnew > ec_copy: ", ex.Message, "")
        End Try

    End Sub
    Private Sub ec_copytofile()
        ' The editor's contents are saved using the MDI parent's shared save dialog.
        ec_copy_file(ec, dbamdi.dlgSave)
    End Sub
    Private Sub menedfind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menedfind.Click
    End Sub
    Private Sub ec_print()
        'used for Code menu
        ec.PrintPreview()
    End Sub
    Private Sub ec_selectall()

        'used for Code menu
        ec.SelectAll()
    End Sub
    Private Sub ec_wordwrap()
        'used for Code menu
        ec.WordWrap = Not mencmwrap.Checked
    End Sub
    Private Sub menepass_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menepass.Click
        dbap.ShowDialog()
    End Sub
    Private Sub menexpandr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub
    Private Sub menfav_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfav.Click
        'Favourites is selected

        Try
            ' Each click flips the favourites flag. Turning it on clears the explorer, query and
            ' object-search flags so that only one panel is shown.
            fav_displayed = Not fav_displayed
            If fav_displayed Then
                explorer_displayed = False
                query_displayed = False
                objsearch_displayed = False
            End If
            show_explorer_fav(True)
        Catch ex As Exception
            err_msg_simple("dbatnew > menfav_Click: ", ex.Message, "")
        End Try

    End Sub
    Private Sub menexport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexport.Click
        'Export Data option has been selected
        'Set options and Call Export form

        On Error GoTo err_handler

        Dim inbuild As Boolean = False
        Dim res As Integer = 0
        Dim seltab As String = ""
        Dim errcode As Short = 0
        Dim Type2 As String = ""
        Dim count As String = ""

        ' Export works on the current creator, Tname and their ids, so a table must already be
        ' selected.
        If Len(Tname) = 0 Then
            MsgBox("Select a table first")
            Exit Sub
        End If
        export_data(creator, Tname, creator_id, tname_id)
        Exit Sub
err_handler:
        err_msg_simple("export", Err.Description, "")

    End Sub
    Private Sub export_data(ByVal c As String, ByVal t As String, ByVal cid As String, ByVal tid As String)
        On Error GoTo err_handler


        Dim inbuild As Boolean = False
        Dim res As Integer = 0
        Dim seltab As String = ""
        Dim errcode As Short = 0
        Dim Type2 As String = ""
        Dim count As String = ""

        Dim errors As String
        Dim semicoldelim As String
        errors = ""
        semicoldelim = opt.semidelim(db)
        new_smode = ""

        If dbug Then mod_trace("menexport", c, t)

        If xgtab_objtype = "query" Then
            errors = Me.get_query_cont_xg(Nothing, db, "FP", tid, t, errors, opt.maxrows(db), _
        button_id, ToolStripStatusLabel1, Nothing, True, abortbutton, semicoldelim, "", True)
        Else
            ' get_colinfo returns an index into tabinfo. The SQL stored there is then run in mode
            ' "FP" with the row and column limits from the options.
            errcode = get_colinfo(db, "", c, t, "", cid, tid, _
            ToolStripStatusLabel1, Nothing, False, False, False, "", abortbutton)

            outseq = 0
            do_sql_new(db, tabinfo(errcode).sql, opt.maxrows(db), opt.maxcol(db), _
                      Nothing, "FP", inbuild, errors, res, False, ToolStripStatusLabel1, Nothing, Nothing, _
                      False, False, True, False, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, _
             Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, "")
        End If
        ' This message step runs after either export path, before any error text is shown.
        get_data_file_msg()

        If errors <> "" Then
            ToolStripStatusLabel1.Text = errors
        End If

        Exit Sub
err_handler:
        err_msg_simple("export", Err.Description, "")
    End Sub


    Private Sub menfavadd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfavadd.Click
        'Add item to favourites
        'add something from the Results grid with a right mouse click
        Try
            ' The add-favourite dialog is given the current object, ids, database and type before
            ' it is shown modally.
            dbafavadd.db = db
            dbafavadd.objname = fullname
            dbafavadd.creator_id = creator_id
            dbafavadd.tname_id = tname_id
            dbafavadd.tname_id2 = tname_id2
            dbafavadd.dbname = switchdb
            dbafavadd.objtype = xgtab_objtype
            dbafavadd.cannot_change_query = False
            dbafavadd.AddSchema = False
            ' When the middle grid display type is 2, tname_id is stored as the object name
            ' instead of fullname.
            If middle_grid_display_type = 2 Then
                dbafavadd.objname = tname_id
            End If
            dbafavadd.ShowDialog()
            ' The favourites tree is rebuilt only if it is currently displayed.
            If fav_displayed Then
                show_fav_tree()
            End If
        Catch ex As Exception
            err_msg_simple("dbatnew > menfavadd_Click: ", ex.Message, "")
        End Try

    End Sub
    Private Sub menfavd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfavd.Click
        'delete object from favourites list

        'added 19-Aug-2011 for new xm grid in dbatnew
        Try
            ' A tree node and a current object name are both required before anything is deleted.
            If tvfav.SelectedNode Is Nothing Or fullname = "" Then
                MsgBox("Select an item first")
                Exit Sub
            End If
            ' The entry is removed from the database's favourites file using the selected node's
            ' name, the object's full name and its type.
            favourites_delete_entry(db.fav_fname, "obj", tvfav.SelectedNode.Name, fullname, xgtab_objtype)

            ' Only for middle grid display type 1 is the grid refilled, using the "%" pattern,
            ' with what remains in the node.
            If middle_grid_display_type = 1 Then 'redisplay middle grid with what is available in favorites
                favourites_show_objects_in_node_xg(db, tvfav.SelectedNode.Name, xgtab, "%", switchdb)
            End If
        Catch ex As Exception
            err_msg_simple("dbatnew > menfavd_Click: ", ex.Message, "")
        End Try

    End Sub
    Private Sub menfavmult_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfavmult.Click
        'add multiple favourites
        Try
            dbafavmult.db = db
            dbafavmult.f = Me
            dbafavmult.creator = creator
            dbafavmult.creator_id = creator_id
            dbafavmult.dbname = switchdb
            ' The dialog is told an object search is displayed when either the search panel is
            ' open or the middle grid shows schema names.
            dbafavmult.DisplayingObjSearch = objsearch_displayed Or middle_grid_has_schema_name
            dbafavmult.ShowDialog()
        Catch ex As Exception
            err_msg_simple("dbatnew > menfavmult_Click: ", ex.Message, "")
        End Try

    End Sub
    Private Sub menfavp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfavp.Click
        'display favorites options window
        Try
            dbafavorg.db = db
            dbafavorg.dbname = switchdb
            dbafavorg.ShowDialog()
        Catch ex As Exception
            err_msg_simple("dbatnew > menfavp_Click: ", ex.Message, "")
        End Try

    End Sub
    Private Sub mengensource_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengensource.Click
        'display content of selected table's structure
        Try
            dbasource.f = Me
            dbasource.db = db
            dbasource.Show()
        Catch ex As Exception
            err_msg_simple("dbatnew > mengensource_Click: ", ex.Message, "")
        End Try


    End Sub
    Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        show_help(5)
    End Sub
    Private Sub menhome2_Click()
        go_home("B")
    End Sub
    Private Sub menload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menload.Click
        'get the Load form setup and displayed
        Try

            load_data(xgtab_objtype, creator, Tname)
        Catch ex As Exception
            err_msg_simple("dbatnew > menload_Click: ", ex.Message, "")
            Exit Sub
        End Try

    End Sub
    Private Sub load_data(ByVal obtype As String, ByVal c As String, ByVal t As String)
        Try

            ' When regtype is not "X", the registration dialog is shown once per set msgflag(4).
            ' The flag is cleared before the dialog opens.
            If regtype <> "X" And msgflag(4) Then
                msgflag(4) = False
                dbaregx.ShowDialog()
            End If

            ' Table types preset the creator and table in the load form. Other types pass empty
            ' names.
            If is_tabletype(obtype) Then
                dbaload.setvars(db, c, t)
            Else 'different form showing must know which type
                dbaload.setvars(db, "", "")
            End If
            dbaload.Show()
            ActivateWindow(dbaload)
        Catch ex As Exception
            err_msg_simple("dbatnew > load_data: ", ex.Message, "")
        End Try
    End Sub
    Private Sub menmon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menmon.Click
        'Menu Item Selected to Display Monitor SQL Statement

        Try

            If regtype <> "X" And msgflag(4) Then
                msgflag(4) = False
                dbaregx.ShowDialog()
            End If

            ' A new monitor window is created on every click, parented to the MDI form and given
            ' the connection and database group.
            Dim m As New admmon
            m.db = db
            m.dbg = db_group
            m.setvars()
            m.MdiParent = dbamdi
            m.Show()
            m.Activate()
        Catch ex As Exception
            err_msg_simple("dbatnew > menmon_Click: ", ex.Message, "")
        End Try

    End Sub
    Private Sub menopenres_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopenres.Click
        'open saved results file
        On Error GoTo err_handler
        ' The default file is aqt.grd in the query directory. The second string is a file-type
        ' filter list, not a directory.
        Dim defaultfile As String = opt.querydir.value & "\" & "aqt.grd"
        Dim initialdir As String = "All Files (*.*)|*.*|AQT Saved Results (*.grd)|*.grd"
        defaultfile = get_open_file_name(defaultfile, initialdir, 2, "Open saved results", dbamdi.dlgOpen, "")
        ' An empty name means no file was chosen, so nothing is shown.
        If defaultfile = "" Then
            Exit Sub
        End If
        show_saved_results(defaultfile, False)
        Exit Sub
err_handler:
        err_msg_simple("menopenres", Err.Description, "")
    End Sub
    Private Sub menopt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        'Menu Selected to Display Options Form
        'Set Option Initial Form and Tab, which Database settings refer to and then show the Options form
        Try
            ' opt_flag "N" marks the options form as opened from the menu. The monitor visibility
            ' is refreshed after the dialog closes.
            opt_flag = "N" 'means started from menu  or btnopt
            dbaoptions.start_tab = "gen"
            dbaoptions.db = db
            dbaoptions.ShowDialog()
            set_mon_visible()
        Catch ex As Exception
            err_msg_simple("dbatnew > menopt_Click: ", ex.Message, "")
        End Try

    End Sub
    Private Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click

        On Error Resume Next
        Me.Close()

    End Sub
    Private Sub menprint_Click(ByVal eventSender As System.Object)
        On Error Resume Next

        ' The results grid is printed only when it was the last grid clicked. Otherwise the middle
        ' grid is printed.
        If gridclicked = "xgdata" Then
            menprintr_Click(eventSender, New System.EventArgs())
        Else
            menprintm_Click(eventSender, New System.EventArgs())
        End If


    End Sub
    Private Sub menprintl_Click()
    End Sub
    Private Sub menpk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpk.Click
        'Display Primary-foreign key form
        dbapkuser.Tname = Tname
        dbapkuser.db = db
        dbapkuser.ShowDialog()

    End Sub

    Private Sub menprintm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprintm.Click
        'print middle grid
        grid_add_headerrow(xgtab, lblobj.Text)
        Grid_Print(xgtab)
        grid_remove_headerrow(xgtab)
    End Sub
    Private Sub menprintr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprintr.Click
        'print results grid
        If Not ec.Visible Then
            grid_add_headerrow(xgdata, lbldet.Text)
            Grid_Print(xgdata)
            grid_remove_headerrow(xgdata)
        Else
            ec_print()
        End If


    End Sub
    Private Sub menquery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menquery.Click

        'called when Query item clicked in form's menu
        Try
            ' The query panel is refused when the query directory is a Document Locator directory.
            If IsDLFile(opt.querydir.value) Then
                MsgBox("This display is not available when the Query directory is a Document Locator directory")
                Exit Sub
            End If
            ' This toggles the query panel the same way the favourites toggle works, then matches
            ' the query tree's visibility to the flag.
            query_displayed = Not query_displayed
            If query_displayed Then
                explorer_displayed = False
                fav_displayed = False
                objsearch_displayed = False
            End If
            show_explorer_fav(True)
            tvquery.Visible = query_displayed
        Catch ex As Exception
            err_msg_simple("menquery", ex.Message, "")
        End Try
    End Sub
    Private Sub menreconn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreconn.Click

        do_reconnect(db, ToolStripStatusLabel1)
        ' After reconnecting, the database combo is updated to the connection's current database
        ' only when the combo is visible and its text differs.
        If cmbdbs.Visible AndAlso cmbdbs.Text <> db.switchdbs Then
            cmbdbs.Text = db.switchdbs
        End If

    End Sub


End Class
