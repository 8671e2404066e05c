' Menu click handlers for the SQL window form. Each one turns a menu choice into work on the
' form's shared state: the connection `db`, the current table `dbasql_tab`, the editor `ec`, the
' status text `statsql` and the current `queryname`. The column statistics handlers (distinct
' count, duplicates, row count) build a SELECT string and pass it to do_sql with mode "S". The
' run, explain and file-output handlers instead pass the editor SQL from GetSQLText_Net to do_sql
' with their own mode codes. Opening a query first goes through check_file_save, which can prompt
' to save edits and can stop the open. Several handlers catch exceptions in an empty Catch, so a
' failure just ends the action.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Text.RegularExpressions
Imports System.Management
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Edit.Interfaces
Imports Syncfusion.Windows.Forms.Edit.Implementation
Imports Xceed.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms
Imports System.ComponentModel
Imports System.IO

Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts the distinct values, or distinct combinations, of the selected columns of the current
    ''' table and shows the count as a one-row result. get_tlist fills tlist from the column list
    ''' selection, so an empty tlist means nothing was selected.
    ''' </summary>
    Private Sub mendistinct_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendistinct.Click
        Dim guivar As String
        Dim num_sel_cols As Short
        Dim countline As String

        Try

            ' If either check returns False the handler stops here, before dbasql_tab is touched.
            If check_database() = False Then Exit Sub
            If check_dbasql_tab() = False Then Exit Sub
            ' The number of selected columns decides between count(distinct ...) and counting the
            ' rows of a derived table further down.
            num_sel_cols = lstcol.SelectedItems.Count

            get_tlist(False)
            If tlist = "" Then
                MsgBox("Select a column first")
                Exit Sub
            End If
            ' For aqt_type "I" the alias is an unquoted underscore name; otherwise it is a
            ' double-quoted name with a space in it.
            If db.aqt_type = "I" Then
                guivar = "Distinct_values"
            Else
                guivar = """Distinct values"""
            End If
            ' count(distinct x) takes one expression here, so the short form is used only for one
            ' column and a non-"A" aqt_type; with columns A, B the SQL becomes "select count(*) as
            ' ... from (select distinct A, B from tab ) a".
            If num_sel_cols = 1 And Not (db.aqt_type = "A") Then
                countline = "Select count(distinct " & tlist & ") as " & guivar & " from " & dbasql_tab.tabname_quoted
            Else
                countline = "select count(*) as " & guivar & " from (select distinct " & tlist
                countline = countline & " from " & dbasql_tab.tabname_quoted & " ) a"
            End If
            ' DB2-type connections with the uncommitted read option get the DB2 "with UR"
            ' isolation clause on the end.
            If db.db2type And opt.uncommitted_read(db) Then
                countline = countline & " with UR"
            End If
            do_sql(countline, "S", "", "", True, True, "", Nothing, Nothing)
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists the value combinations of the selected columns that occur more than once, with how
    ''' often each occurs, the most frequent first.
    ''' </summary>
    Private Sub mendup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendup.Click
        Dim countline As String
        Dim num_sel_cols As Short

        Try

            If check_database() = False Then Exit Sub
            If check_dbasql_tab() = False Then Exit Sub
            countline = lstcol.Text
            num_sel_cols = lstcol.SelectedItems.Count

            get_tlist(False)
            If tlist = "" Then
                MsgBox("Select a column first")
                Exit Sub
            End If
            ' The alias count is wrapped in the database's identifier quote characters
            ' dbms_char_left and dbms_char_right, so it is taken as a quoted name.
            countline = "Select " & tlist & ", count(*) as " & db.dbms_char_left & "count" & db.dbms_char_right & " from " & dbasql_tab.tabname_quoted
            ' ORDER BY uses a column position: the count column follows every selected column, so
            ' with 2 columns selected it orders by column 3, descending. This only holds while
            ' num_sel_cols matches the number of columns in tlist.
            countline = countline & " Group by " & tlist & " Having count(*) > 1 order by " & (num_sel_cols + 1) & " desc"
            If db.db2type And opt.uncommitted_read(db) Then
                countline = countline & " with UR"
            End If
            do_sql(countline, "S", "", "", True, True, "", Nothing, Nothing)
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Private Sub menedkey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menedkey.Click
        edit_file(sql_keywords_file)
    End Sub

    Private Sub menexpl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexpl.Click
        ' Sends the editor SQL to do_sql with mode "X". get_sql_text_partial decides whether
        ' GetSQLText_Net is asked for part of the text or all of it.
        do_sql(GetSQLText_Net(ec, get_sql_text_partial, 5, 0), "X", "", "", False, True, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the explain dialog on the current connection. For aqt_type "D" a non-blank current
    ''' schema is blanked while the dialog is open and put back afterwards.
    ''' </summary>
    Private Sub menexpl2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexpl3.Click
        Dim save_user As String
        save_user = ""

        Try
            If check_database() = False Then Exit Sub
            If db.aqt_type = "D" Then 'in the database
                save_user = get_schema(db)
                'if schema is something, set it to blank so that explain takes everything
                'you have - gives more realistic stats for schema.tabname
                If save_user <> "" Then set_schema(db, "")
            End If
            dbaexpl.db = db
            dbaexpl.ShowDialog()
            ' The schema is restored only when a non-blank one was saved above.
            If db.aqt_type = "D" And save_user <> "" Then
                set_schema(db, save_user)
            End If

        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Private Sub menfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfile.Click
        ' Runs the editor SQL with mode "FP", passing the query name and time, then rebuilds the
        ' query history.
        do_sql(GetSQLText_Net(ec, get_sql_text_partial, 5, 0), "FP", queryname, querytime, False, True, "", Nothing, Nothing)
        build_query_hist()
    End Sub

    Private Sub unused_menformat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Private Sub mengcopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        do_copy_new_xg(current_xg, statsql, dbamdi, False, Nothing, False, False, False, False)
    End Sub

    ''' <summary>
    ''' Loads one or more saved queries into the editor. The file comes from one of three sources:
    ''' the DL open dialog, the standard open dialog, or the dbasave form in retrieve mode. Any
    ''' runtime error jumps to L0 and ends the handler without a message.
    ''' </summary>
    Private Sub menget_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menget.Click

        'this sub gets a query from a file name
        Dim dl_message As String = ""
        On Error GoTo L0
        Dim filename As String
        Dim query_add As Boolean
        query_add = False
        ' check_file_save returns True when the user cancels or the save fails, and the open is
        ' then abandoned so the unsaved edits stay in place.
        If check_file_save() Then Exit Sub

        ' Both dialog paths use this filter string, and FilterIndex 1 preselects *.sql.
        filename = "SQL Files (*.sql)|*.sql|Text Files (*.txt)|*.txt|DDL Files (*.ddl)|*.ddl|Query Files (*.qry)|*.qry|All Files (*.*)|*.*"
        If opt.DLEnableInterface.value Then
            ' DLShowOpenDialog returns the chosen name and may fill dl_message, which is shown; an
            ' empty name is treated as a cancel.
            dbasave_fname = DLShowOpenDialog(filename, 1, False, dl_message)
            If dl_message <> "" Then MsgBox(dl_message)
            If dbasave_fname = "" Then Exit Sub
        Else
            If opt.dialog(db) Then
                dlgOpen.Filter = filename
                dlgOpen.FileName = queryname
                dlgOpen.FilterIndex = 1

                If dlgOpen.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                ' The save dialog is primed with the opened name. dbasave_runfromfile False sends
                ' the read through query_read on dbasave_fname below.
                dlgSave.FileName = dlgOpen.FileName
                dbasave_fname = dlgOpen.FileName
                dbasave_runfromfile = False
            Else
                ' The dbasave form runs in retrieve mode "R" with multiselect, and its outcome is
                ' read back from dbasave_ok, dbasave_fname, dbasave_numfiles and
                ' dbasave_runfromfile.
                dbasave_fname = queryname
                dbasave.smode = "R"
                dbasave.allow_multiselect = True 'this is retrieve and run
                dbasave.db = db
                dbasave.ShowDialog()
                If dbasave_ok = False Then Exit Sub
            End If
        End If
        ' With several files chosen, dbasave_multfiles holds their names separated by Chr(0).
        ' splitup_line_simple splits them into words, up to 1000 of them, and query_read_mult
        ' reads them. On success the text in retrieved_text opens with an empty query name.
        If dbasave_numfiles > 1 Then
            splitup_line_simple(dbasave_multfiles, Chr(0), 1000, words, True, False, False, False, "", False, False, False)
            query_read_mult(dbasave_numfiles, dbasave_runfromfile, db, retrieved_text, retrieve_status)
            If retrieve_status Then
                Call set_query("", "")
                open_query("", retrieved_text, True)
            End If
            Exit Sub
        End If
        ' query_add is always False at this point, so the opened query is not marked read-only.
        query_read_only = query_add
        If dbasave_runfromfile Then 'get data from the form
            ' The dbasave form already holds the text, so it goes straight into the editor and
            ' set_query is called with an empty name and time.
            set_text(dbasave.retrieved_text)
            Call set_query("", "")
        Else
            Dim db_text As String
            db_text = statsql.Text
            ' The status line shows a progress message while query_read runs, then gets its
            ' earlier text back.
            statsql.Text = "Retrieving query...."

            query_read(dbasave_fname, False, retrieved_text, retrieve_status, True, Nothing)
            statsql.Text = db_text

            If retrieve_status Then
                open_query(dbasave_fname, retrieved_text, True)
                ' When SQL parsing on open is enabled, the table list is rebuilt. If it holds any
                ' tables, the first is selected and focus returns to the editor.
                If opt.sql_parse_on_open_query(db) Then
                    Call build_table_list(True, False, False, False, False)
                End If
                If lsttab.Items.Count > 0 Then
                    lsttab.SelectedIndex = 0
                    ec.Focus()
                End If
            End If
        End If
        Exit Sub
L0:
    End Sub

    ''' <summary>
    ''' Returns True only when the caller must abort: the user pressed Cancel, Save As left no file
    ''' name, or sql_query_save failed. False means the caller may go ahead. An error goes to L0 and
    ''' returns the False set at the start.
    ''' </summary>
    Public Function check_file_save() As Boolean
        On Error GoTo L0

        check_file_save = False
        Dim init_text As String = ""
        Dim xtitle As String
        Dim str As String
        Dim result As MsgBoxResult

        'if query name = "" then give option of not
        'saving at all
        If queryname = "" Then 'query has not yet been SAVED
            If opt.SQLAlwaysPromptForSave.value And ec.IsModified Then
                str = clean_text(ec.Text, 100)

                If Len(str) > 80 Then str = VB.Left(str, 77) & "..."

                result = MsgBox("Save changes to your SQL?" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & str, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)

                Select Case result
                    Case MsgBoxResult.Cancel
                        Return True
                    Case MsgBoxResult.Yes
                        ' After Save As, an empty dbasave_fname means no file was chosen, and that
                        ' is handled like Cancel.
                        mensaveas_Click(Nothing, Nothing)
                        If dbasave_fname = "" Then Return True
                End Select
            End If
            ' This branch leaves before the ecIsModified reset at the end of the function.
            Exit Function
        Else
            init_text = ec.Text
            If init_text Is Nothing Then
                init_text = ""
            End If
            ' Text that has no CRLF gets its bare LFs turned into CRLF, so file text and editor
            ' text compare with the same line endings.
            If InStr(retrieved_text, vbCrLf) = 0 Then retrieved_text = Replace(retrieved_text, vbLf, vbCrLf)
            If InStr(init_text, vbCrLf) = 0 And init_text <> "" Then init_text = Replace(init_text, vbLf, vbCrLf)

            'to keep track of changes, first record when a query has been opened
            'initially and then whether or not the query has been modified.
            'if it has, then set boolean ecIsModified to true.

            If retrieved_text Is Nothing Then retrieved_text = ""
            'need to trim() both so that have an accurate compare
            If retrieved_text.Trim = init_text.Trim Then
                ecIsModified = False
            Else
                ecIsModified = True
            End If

            'only prompt when modified, otherwise can have a bad run
            If opt.prompt_query.value And ecIsModified And queryname <> "" And Not IsQryFile(queryname) Then
                ' Named queries for which IsQryFile is False are saved straight back under
                ' queryname; a failed sql_query_save is reported to the caller the same way as
                ' Cancel.
                xtitle = "Save changes to query '" & get_short_queryname(queryname) & "'?"
                result = MsgBox(xtitle, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Select Case result
                    Case MsgBoxResult.Cancel
                        Return True
                    Case MsgBoxResult.Yes
                        str = ec.Text
                        If Not sql_query_save(queryname, str, True, True) Then
                            check_file_save = True
                        End If
                End Select
            End If
        End If
        'turn modified flag off after save and just before function exit
        ecIsModified = False
        Exit Function
L0:
        ' The error is shown only when dbug is set.
        If dbug Then err_msg_simple("check_file_save", Err.Description, "")
    End Function

    Private Sub mengprint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Grid_Print(current_xg)

    End Sub
    Private Sub mengselall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Passes the current SQL, connection and query identity to the form returned by
    ''' dbamdi.getguiform and shows it. query_source is "P" when get_sql_text_partial is True and
    ''' "S" otherwise.
    ''' </summary>
    Private Sub mengui_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mengui.Click
        Dim guivar As dbagui
        Dim sqlq As String
        Try

            If check_database() = False Then Exit Sub
            guivar = dbamdi.getguiform(False, True)
            guivar.db = db
            guivar.queryname = queryname
            guivar.querytime = querytime
            guivar.query_read_only = query_read_only
            guivar.dbname = db.Name
            guivar.dbasql_form = Me

            sqlq = GetSQLText_Net(ec, get_sql_text_partial, 5, 0)
            guivar.SetSQL(sqlq)

            If get_sql_text_partial = True Then
                guivar.query_source = "P"
            Else
                guivar.query_source = "S"
            End If

            guivar.viewowner = ""
            guivar.setgui(0)
            guivar.Show()
            guivar.Activate()
        Catch ex As Exception
            err_msg_simple("mengui", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the current grid's caption through msg_box, then writes the saved caption back so the
    ''' grid's Text is the same afterwards.
    ''' </summary>
    Private Sub mengview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim old_grid_caption As String

        If current_xg Is Nothing Then
            old_grid_caption = "Cannot find grid"
            err_msg(old_grid_caption)
        Else
            With current_xg
                old_grid_caption = .Text
                msg_box(old_grid_caption, Me, "", True, True, False, True, current_xg, False, Nothing, False, 0, False, False, "", False)
                .Text = old_grid_caption
            End With
        End If

    End Sub

    Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        show_help(6)
    End Sub

    Private Sub menhist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhist.Click
        ' Works on the dbahist default instance. If dbahist_return is False the handler stops;
        ' otherwise the form is reactivated and it either shows the results for getsavedquery or
        ' returns focus to the editor.
        Dim guivar As New dbahist
        dbahist.setform(Me)
        dbahist.Show((dbamdi))
        If dbahist_return = False Then Exit Sub
        dbasql_Activated(Me, New System.EventArgs())
        If Len(getsavedquery) > 0 Then
            Call show_saved_results(getsavedquery, False)
        Else
            'this lost focus when a query selected from left hand side
            ec.Focus()
        End If
    End Sub


    Private Sub menline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menline.Click
        ' optsql_changed is raised only when the toggled value differs from the stored option, and
        ' nothing here sets it back to False.
        linenumbers = Not linenumbers
        If optsql_linenumbers <> linenumbers Then optsql_changed = True
        optsql_linenumbers = linenumbers

        ec.ShowLineNumbers = IIf(linenumbers, True, False)
        menline.Checked = linenumbers
        ' Reselects the "rownum" toolbar item when the toolbar has one.
        If Not ts.Items("rownum") Is Nothing Then ts.Items("rownum").Select()
    End Sub

    Private Sub menlistbn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menlistbn.Click
        Try

            ' Steps the layout position 0, 1, 2, then back to 0. It stops if menlistbox has no
            ' item at that index, and otherwise runs that item's click handler.
            listboxpos = listboxpos + 1
            If listboxpos > 2 Then listboxpos = 0
            If listboxpos > menlistbox.UBound() Then Exit Sub
            menlistbox_Click(menlistbox.Item(listboxpos), New System.EventArgs())
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Sets the layout position from the index of the clicked menu item, checks only that item
    ''' among items 0 to 2, records the choice in optsql_listboxpos, and lays the window out again
    ''' through setup_window.
    ''' </summary>
    Private Sub menlistbox_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menlistbox.Click
        Dim index As Short = menlistbox.GetIndex(eventSender)
        Dim ccnt As Short
        On Error GoTo L0

        listboxpos = index
        For ccnt = 0 To 2
            menlistbox(ccnt).Checked = (ccnt = listboxpos)
        Next ccnt
        If optsql_listboxpos <> listboxpos Then optsql_changed = True
        optsql_listboxpos = listboxpos
        Call setup_window()
        'when returning from view tables, the table list
        'is flagged as changed_tablist(true)
        'this makes sure that the first table is selected
        'so that the column list updates itself
        If (index = 0) And (changed_tablist) And (Not (QB Is Nothing)) And QB.QTabs.Count > 0 Then
            Dim dbase_tab As QTab
            ' QTabs is indexed from 1 here. The first table becomes current and its columns are
            ' loaded; if that fails the column list is cleared. changed_tablist is then reset so
            ' this runs only once after the list changes.
            dbase_tab = CType(QB.QTabs.Item(1), QTab)
            change_table(dbase_tab, dbase_tab.Correl)
            If Not get_cols_for_table(dbase_tab, False) Then lstcol.Items.Clear()
            changed_tablist = False

        End If
        Exit Sub
L0:
        err_msg_simple("menlistbox_click", Err.Description, "")
    End Sub

    Private Sub menload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menload.Click
        do_sql(GetSQLText_Net(ec, get_sql_text_partial, 5, 0), "FT", queryname, querytime, False, True, "", Nothing, Nothing)
        build_query_hist()
    End Sub

    Private Sub menloadkey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menloadkey.Click
        load_keywords()
    End Sub

    ''' <summary>
    ''' Switches the SQL window to a table picked in the dbanewtab dialog, which may be on another
    ''' database. The dialog is configured through shared dbanewtab_ fields before ShowDialog. Its
    ''' result comes back in dbanewtab_tabname, dbanewtab_db, dbanewtab_schema and dbanewtab_tname,
    ''' and an empty dbanewtab_tabname means nothing was picked.
    ''' </summary>
    Private Sub mennewtab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennewtab.Click
        If check_database() = False Then Exit Sub
        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False
        dbanewtab_comfrom = "S"
        dbanewtab.db = db
        dbanewtab.dbg = db.db_group
        dbanewtab.title = "Switch to another Table"
        'reload list in case of changes
        dbanewtab.set_table_list("")
        'allow change of database
        dbanewtab.showdblist = True
        dbanewtab.allow_diffdb = True
        dbanewtab.showcopy = True
        dbanewtab_type = ""
        dbanewtab.ShowDialog()
        If Len(dbanewtab_tabname) = 0 Then Exit Sub
        ' When a different database object comes back it becomes the form's db, and the dbslist
        ' toolbar item shows its name.
        If Not Object.Equals(db, dbanewtab_db) Then
            db = dbanewtab_db
            If Not ts.Items("dbslist") Is Nothing Then ts.Items("dbslist").Text = db.Name

        End If

        ' The query is reset and the table set is rebuilt from just the chosen table.
        ' QB.AddTable's result becomes dbasql_tab, and then the table list, the column state and
        ' the SQL are refreshed from it.
        Call set_query("", "")
        QB.QTabs.Clear()
        dbasql_tab = QB.AddTable(db, "", "", dbanewtab_schema, dbanewtab_tname, "", False, True)
        set_table_list_one(dbasql_tab)
        new_table(dbasql_tab, "")
        reset_sql()
        If Not dbasql_tab Is Nothing Then statsql.Text = "SQL switched to table " & dbasql_tab.tabname_quoted

    End Sub

    Private Sub unused_change_tabname(ByRef slotno As Short, Optional ByRef correl As String = "")
        Exit Sub
    End Sub

    Private Sub menopts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopts.Click
        opt_flag = "N" 'this is used just to display colors etc
        ' Opens the options dialog on its sql tab for the current connection.
        dbaoptions.start_tab = "sql"
        dbaoptions.db = db
        dbaoptions.ShowDialog()
    End Sub


    Private Sub menora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menoraout.Click
        Call dbamdi.show_oracle_dbms(db)
    End Sub

    Private Sub menparmr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menparmr.Click
        Dim mesg As String

        ' Shows the editor SQL as returned by parms_replace, but only when parameters are enabled.
        If opt_enable_parms = False Then
            MsgBox("Parameters have not been enabled. Click on Tools > Parameters (in the Run SQL window) to do this", vbInformation)
            Exit Sub
        End If
        mesg = parms_replace(GetSQLText_Net(ec, get_sql_text_partial, 5, 0))
        msg_box(mesg, Me, "SQL Text", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub

    Private Sub menparms_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menparms.Click
        Dim p As New dbaparameters
        p.ShowDialog(Me)
    End Sub
    Private Sub menpasteall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The editor is cleared only when the clipboard holds text, so an empty clipboard leaves
        ' it intact. set_query is called on both paths.
        If Len(My.Computer.Clipboard.GetText) > 0 Then
            ec.Text = ""
            ec.Paste()
            ec.MoveToBeginning()
            ec.ShowLineNumbers = linenumbers
        Else
            MsgBox("Nothing to paste")
        End If
        Call set_query("", "")
    End Sub


    Private Sub menproc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menproc2.Click
        msg_box(dbasql_return_parms, Me, "Procedure Parameters", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)

    End Sub

    Private Sub menrcols_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrcols.Click
        ' Menu index 1 passes True for both the second and third build_table_list arguments, and
        ' index 0 passes False for both. After index 0, with listboxpos 1, tab 1 of ss is
        ' selected.
        Dim index As Short = menrcols.GetIndex(eventSender)
        Dim reset_list As Boolean

        If index = 1 Then
            reset_list = True
        Else
            reset_list = False
        End If
        build_table_list(False, index = 1, reset_list, True, False)
        If index = 0 And listboxpos = 1 Then ss.SelectedIndex = 1

    End Sub

    Private Sub menreconnect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreconnect.Click
        Call do_reconnect(db, statsql)
    End Sub

    Private Sub menpastepos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ec.Paste()
    End Sub

    Private Sub mencut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ec.Cut()
    End Sub

    Private Sub menreopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menreopen.Click
        ' Reads queryname again from its source and reopens it, without going through
        ' check_file_save first.
        query_read(queryname, False, retrieved_text, retrieve_status, True, Nothing)
        If retrieve_status Then open_query(queryname, retrieved_text, False)

    End Sub

    Private Sub menresults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menresult.Click
        ' A failure to activate the results form is ignored.
        On Error Resume Next
        If dbasql_dbadata Is Nothing Then Exit Sub
        dbasql_dbadata.Activate()

    End Sub

    Private Sub menroll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menroll.Click

        On Error GoTo L0

        If check_database() = False Then Exit Sub
        ' db_rollback and db_trans return a non-empty string on failure, and the shared errmsg is
        ' then shown. A db_trans failure returns before setmode runs.
        If Len(db_rollback(db, True, True)) > 0 Then MsgBox(errmsg)
        If opt.autocommit(db) Then
            If Len(db_trans(db, False, True)) > 0 Then
                MsgBox(errmsg)
                Exit Sub
            End If
        End If
        setmode()
        Exit Sub
L0:     err_msg_simple("Rollback", Err.Description, "")
    End Sub

    Private Sub menrows_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrows.Click
        Dim countline As String

        Try

            If check_database() = False Then Exit Sub
            ' With no current table, build_table_list is asked to find one; if there is still
            ' none, nothing runs.
            If dbasql_tab Is Nothing Then
                build_table_list(True, False, False, True, False)
                If dbasql_tab Is Nothing Then Exit Sub
            End If
            countline = "Select count(*) as Number_of_rows from " & dbasql_tab.tabname_quoted
            If db.db2type And opt.uncommitted_read(db) Then
                countline = countline & " with UR"
            End If
            do_sql(countline, "S", "", "", True, True, "", Nothing, Nothing)
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Private Sub menrunc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrunc.Click
        Dim end_string As String

        Dim current_stmt_num As Integer
        Dim current_stmt_pos As Integer
        Dim current_stmt_line As String
        Dim cur_line_num As Integer
        Dim cur_line_pos As Integer
        Dim max_num_stmts As Integer
        Dim max_num_lines As Integer
        Dim num_semidelims As Integer

        'initialize these variables
        current_stmt_line = ""
        end_string = ""
        current_stmt_num = 0
        current_stmt_pos = 0
        max_num_stmts = 0
        cur_line_num = 0
        cur_line_pos = 0
        max_num_lines = 0
        num_semidelims = 0
        ' The statement delimiter comes from the options for this connection.
        ' ec_select_current_stmt fills the position variables ByRef, and SetSelection then applies
        ' them to the editor.
        end_string = opt.semidelim(db)
        ec_select_current_stmt(ec, db, end_string, statsql, current_stmt_num, cur_line_num, cur_line_pos, _
        max_num_lines)
        ec.SetSelection(cur_line_pos, current_stmt_num, max_num_lines, cur_line_num)

    End Sub

    Private Sub menrunquery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrunquery.Click
        ' Routes the menu item through the Run button's handler, so both take the same path.
        comrunnew_Click(comrunnew, New System.EventArgs())
    End Sub

End Class
