' Runs the SQL window's lifecycle and its recent-history menus. Load sets up the toolbars, menus,
' undo slots, window position and both history lists. Activation refreshes the mode, caption,
' histories and database list, and reopens a query whose file changed on disk. Closing checks for
' unsaved files and uncommitted updates, then saves the splitter and toolbar positions.
' build_query_hist and build_table_hist rebuild menu and toolbar entries from savequerys and
' savetabs, and every click goes to item_clicked by item name. do_paste and do_paste_Net insert
' text at the editor caret, adding a leading space depending on the character before it.
Imports System.IO
Imports AQTConnectPost

Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' debug_pos is raised after each step, so the "sql_act" error message shows how far activation
    ''' got before it failed.
    ''' </summary>
    Private Sub dbasql_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        On Error GoTo error_handler
        Dim i As Integer
        debug_pos = 0
        load_actions()
        debug_pos = 1
        setmode()
        menresult.Visible = opt.linkdatawindow(db)
        If Not sbutt Is Nothing Then
            dbamdi.setactive(Me)
        End If
        ' Interlocked.Increment has already stored the raised value, and Max always picks it, so
        ' the net effect is one step up (for example 1 becomes 2).
        debug_pos = System.Math.Max(System.Threading.Interlocked.Increment(debug_pos), debug_pos - 1)

        dbamdi.set_caption(db)
        debug_pos = System.Math.Max(System.Threading.Interlocked.Increment(debug_pos), debug_pos - 1)
        ' dbasql_Resize returns early unless this form is the active MDI child, which it is during
        ' activation, so the layout is recomputed here.
        dbasql_Resize(Me, New System.EventArgs())
        Call build_query_hist()
        Call build_table_hist()
        debug_pos = System.Math.Max(System.Threading.Interlocked.Increment(debug_pos), debug_pos - 1)
        ' The database list is reloaded only when dbasql_cmbdbs_changed is set.
        If dbasql_cmbdbs_changed Then
            load_dbs_list()
        End If

        debug_pos = System.Math.Max(System.Threading.Interlocked.Increment(debug_pos), debug_pos - 1)
        ' The on-disk change check runs only while querytimemsg is False, and it sets the flag
        ' afterwards. If the file changed, the query is re-read and reopened only when the read
        ' reports success.
        If Not querytimemsg Then
            If query_check_changed(queryname, querytime) Then
                'cause open
                Call query_read(queryname, False, retrieved_text, retrieve_status, True)
                If retrieve_status Then Call open_query(queryname, retrieved_text, False)
            End If
            querytimemsg = True
        End If
        On Error Resume Next
        ' Focus errors are ignored. The editor takes focus only if more than one second
        ' (DateAndTime.Timer) has passed since the last activation.
        If DateAndTime.Timer - lastactivate > 1 Then ec.Focus()
        lastactivate = DateAndTime.Timer
        Exit Sub
error_handler:
        Call err_msg_simple("sql_act " & debug_pos, Err.Description)
    End Sub
    ''' <summary>
    ''' Rebuilds the recent-query entries under menfilt and, if the toolbar has an "open" split
    ''' button, its dropdown as well.
    ''' </summary>
    Private Sub build_query_hist()
        Dim tmpname As String
        Dim xl As Boolean
        Dim i, j As Short
        Dim tmplab, tmplab_dp As String
        Dim filen, filenstr As String
        Dim item As ToolStripMenuItem
        Dim itembut As ToolStripSplitButton = Nothing
        On Error GoTo error_handler
        Dim dp As ToolStripItem
        Dim sep As ToolStripSeparator
        ' xl records whether the toolbar has an "open" button; every toolbar step below depends on
        ' it.
        xl = Not ts.Items("open") Is Nothing
        If xl Then
            itembut = DirectCast(ts.Items("open"), ToolStripSplitButton)
            itembut.DropDownItems.Clear()
        End If

        j = 0
        ' Removes items from the end of menfilt back to the one named "xc", which keeps the fixed
        ' items above it; if there is no "xc", every item is removed.
        For i = menfilt.DropDownItems.Count To 1 Step -1
            dp = menfilt.DropDownItems(i - 1)
            If dp.Name = "xc" Then Exit For
            Call menfilt.DropDownItems.Remove(dp)
        Next

        i = 0
        ' i counts every entry, including empty ones, and names menu items q<i>. j counts only
        ' non-empty entries and sets the label number and the toolbar name open<j>. For
        ' ("a","","b") the menu names are q1 and q3, labelled 1. and 2.
        For Each filen In savequerys
            i = i + 1
            If Len(filen) > 0 Then

                j = j + 1
                ' For a path under querydir, the directory and its separator are dropped. With
                ' querydir C:\q, the file C:\q\sub\x.sql becomes sub\x.sql, then ..\sub\x.sql,
                ' then ..\sub\x once the .sql ending is removed.
                If InStr(1, filen, opt.querydir.value, CompareMethod.Text) Then
                    tmpname = Mid(filen, Len(opt.querydir.value) + 2)

                    If InStr(tmpname, "\") > 0 Then
                        tmpname = "..\" + tmpname
                    End If

                    If StrComp(Microsoft.VisualBasic.Right(tmpname, 4), ".sql", CompareMethod.Text) = 0 Then
                        tmpname = Microsoft.VisualBasic.Left(tmpname, Len(tmpname) - 4)
                    End If
                Else
                    tmpname = filen
                End If
                tmplab = j & ". " & tmpname
                ' The leading "&" makes the label's first digit the menu access key.
                tmplab_dp = "&" & tmplab

                item = New System.Windows.Forms.ToolStripMenuItem
                item.Name = "q" & i
                item.Text = tmplab_dp
                menfilt.DropDownItems.Add(item)
                If xl Then Call add_toolbar_dropdownitem(itembut, tmplab, "", "open" & j, False, "", True)
            End If

        Next

        ' Count includes empty strings, so a list holding only empty entries still gets this
        ' separator.
        If savequerys.Count > 0 Then
            sep = New System.Windows.Forms.ToolStripSeparator()
            menfilt.DropDownItems.Add(sep)
        End If

        ' The "close" separator sits after "xc", so the next rebuild removes it along with the
        ' history items.
        sep = New System.Windows.Forms.ToolStripSeparator()
        sep.Name = "close"
        sep.Text = "Close"
        sep.Visible = True

        menfilt.DropDownItems.Add(sep)

        ' The dropdown was cleared at the start, so each rebuild attaches query_clicked only to
        ' the items just created.
        If xl Then
            For Each item In itembut.DropDownItems
                AddHandler item.Click, AddressOf query_clicked
            Next
        End If
        Exit Sub
error_handler:
        Call err_msg_simple("qhist", Err.Description)
    End Sub
    ''' <summary>
    ''' Forwards a clicked item's name to item_clicked, with no tag text.
    ''' </summary>
    Private Sub dropdownitem_clicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        Call item_clicked(e.ClickedItem.Name, "")
    End Sub

    ''' <summary>
    ''' Fills the preallocated ment menu items from savetabs and mirrors them in the "table" toolbar
    ''' dropdown; each item's Tag holds its table name.
    ''' </summary>
    Private Sub build_table_hist()
        On Error GoTo error_handler
        Dim i, j As Short
        Dim tmplab, tmplab_dp As String
        Dim tabn, tabns As String
        Dim item As ToolStripMenuItem
        Dim itembut As ToolStripSplitButton = Nothing
        Dim xl As Boolean
        xl = Not ts.Items("table") Is Nothing
        If xl Then
            itembut = CType(ts.Items("table"), ToolStripSplitButton)
            itembut.DropDownItems.Clear()

        End If
        j = 0
        Dim item1 As ToolStripMenuItem
        For Each tabn In savetabs
            If Len(tabn) > 0 Then
                j = j + 1
                tmplab = j & ". " & tabn
                tmplab_dp = "&" & tmplab
                ' The tenth entry is labelled "1&0. name", so its access key is 0 instead of 1.
                If j = 10 Then
                    tmplab_dp = "1&0. " & tabn
                End If
                ' ment is indexed by the count of non-empty entries, starting at 1.
                ment(j).Text = tmplab_dp
                ment(j).Visible = True
                ment(j).Tag = tabn
                If xl Then
                    item1 = add_toolbar_dropdownitem(itembut, tmplab, "", "table" & j, False, "", True)
                    item1.Tag = tabn
                    item1 = Nothing
                End If

            End If
        Next
        ' Slots after the last filled entry are hidden, so entries left from a longer earlier list
        ' disappear.
        For i = j + 1 To ment.Count
            ment(i).Visible = False
        Next

        If xl Then
            For Each item In itembut.DropDownItems
                AddHandler item.Click, AddressOf table_clicked
            Next
        End If

        Exit Sub
error_handler:
        Call err_msg_simple("thist", Err.Description)
    End Sub
    ''' <summary>
    ''' Passes the item name plus the table name stored in Tag to item_clicked.
    ''' </summary>
    Private Sub table_clicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As ToolStripMenuItem
        item = CType(sender, ToolStripMenuItem)
        Call item_clicked(item.Name, CStr(item.Tag))
    End Sub
    ''' <summary>
    ''' Query items carry no tag, so item_clicked has only the name open&lt;j&gt; to work from.
    ''' </summary>
    Private Sub query_clicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As ToolStripMenuItem
        item = CType(sender, ToolStripMenuItem)
        Call item_clicked(item.Name, "")
    End Sub
    ''' <summary>
    ''' build_table_hist reports its own errors through On Error; this wrapper also reports any
    ''' exception that escapes it.
    ''' </summary>
    Private Sub build_table_hist_sm()
        Try
            build_table_hist()
        Catch ex As Exception
            Call err_msg_simple("dbasql > build_table_hist_sm: ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts pstring at the caret and adds a single space before it when the character at the
    ''' caret position is not a separator.
    ''' </summary>
    Private Sub do_paste(ByRef pstring As String, Optional ByRef alwaysspace As Boolean = False)
        Dim linen, coln, linet, i As Integer
        Dim linest, ccs As String
        Dim lastc, precc, postc As String
        Dim linepos, colpos As Integer
        lastc = ""
        precc = ""
        postc = ""
        ccs = ""
        linen = 0
        coln = 0
        linepos = 0
        colpos = 0
        ' ec_get_line_col_pos fills linen, coln, linepos and colpos through ByRef arguments.
        Call ec_get_line_col_pos(ec, linen, coln, linepos, colpos)
        linest = ec.GetLine(linen).ToString()
        postc = ""

        ' If the caret is past the end of the line, the line is padded with spaces, and the
        ' padding goes into the inserted text so the insertion lands at the caret column.
        If linepos > 0 Then
            If linepos > Len(linest) Then
                postc = Space(linepos - Len(linest))
                linest = linest & postc
            End If
            lastc = Mid(linest, linepos, 1)
        Else
            lastc = " "
        End If
        precc = ""
        If Not alwaysspace Then
            ' A space is added unless the character is a space, newline, ', %, ., ( or =. So "col"
            ' after "select" gives "select col", but after "t." it gives "t.col".
            If lastc <> " " And lastc <> vbLf And lastc <> "'" And lastc <> "%" And lastc <> "." And lastc <> "(" And lastc <> "=" Then
                precc = " "
            End If
        Else
            ' With alwaysspace set, only a space or a newline suppresses the added space.
            If lastc <> " " And lastc <> vbLf Then
                precc = " "
            End If
        End If
        ' A comma, or a lone ")", is never given a space before it.
        If Microsoft.VisualBasic.Left(pstring, 1) = "," Then
            precc = ""
        End If
        If pstring = ")" Then
            precc = ""
        End If
        ccs = postc & precc & pstring
        ' The selection is removed first, so the inserted text takes its place.
        If ec.SelectedText <> "" Then
            ec.SelectedText = ""
        End If
        ec.InsertText(linen, linepos, ccs)
        ' Refreshes the undo/redo state after the edit.
        Call set_undoredo()

        ec.Focus()

    End Sub

    ''' <summary>
    ''' Same as do_paste, but it reads the line with GetLineText and checks the character before the
    ''' caret (linepos - 1), so linepos 1 counts as the start of the line.
    ''' </summary>
    Private Sub do_paste_Net(ByRef pstring As String, Optional ByRef alwaysspace As Boolean = False)
        Dim linen, coln, linet, i As Integer
        Dim linest, ccs As String
        Dim lastc, precc, postc As String
        Dim linepos, colpos As Integer
        lastc = ""
        precc = ""
        postc = ""
        ccs = ""
        linen = 0
        coln = 0
        linepos = 0
        colpos = 0
        Call ec_get_line_col_pos(ec, linen, coln, linepos, colpos)
        linest = ec.GetLineText(linen)
        postc = ""

        If linepos > 1 Then
            ' With a line of length 5 and linepos 8, three spaces are added. The character tested
            ' is then padding, so no extra space is added.
            If linepos > Len(linest) + 1 Then
                postc = Space(linepos - Len(linest))
                linest = linest & postc
            End If
            lastc = Mid(linest, linepos - 1, 1)
        Else
            lastc = " "
        End If
        precc = ""
        ' Text that already starts with a space never gets another one.
        If Not pstring.StartsWith(" ") Then
            If Not alwaysspace Then
                If lastc <> " " And lastc <> vbLf And lastc <> "'" And lastc <> "%" And lastc <> "." And lastc <> "(" And lastc <> "=" Then
                    precc = " "
                End If
            Else
                If lastc <> " " And lastc <> vbLf Then
                    precc = " "
                End If
            End If
        End If
        ' Guards against an empty pstring, because Substring(0, 1) throws on an empty string.
        If pstring <> "" Then
            If pstring.Substring(0, 1) = "," Then
                precc = ""
            End If
            If pstring = ")" Then
                precc = ""
            End If
        End If
        ccs = postc & precc & pstring
        If ec.SelectedText <> "" Then
            ec.SelectedText = ""
        End If
        ec.InsertText(linen, linepos, ccs)
        Call set_undoredo()

        ec.Focus()

    End Sub
    ''' <summary>
    ''' Saves the window position each time the form loses focus.
    ''' </summary>
    Private Sub dbasql_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
        Call window_savepos_simple(Me, 2, 6, False)
    End Sub
    ''' <summary>
    ''' Resets the per-instance fields to their starting values.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        curr_change_no = 0
        max_change_no = 0
        bypass_hist = False
        changed_tablist = False
        histno = 0
        ctype_Renamed = ""
        lstvaltype = ""
        comvalsclicked = False
        tlist = ""
        slotno = 0
        sql_syntax = False
        cols_sorted = 0
        dbasql_tab = Nothing
        debug_pos = 0
        wrapmode = False
        linenumbers = False
        listboxesatbot = False
        listboxpos = 0
        showdata = False
        is_modified = False
        get_sql_text_partial = False
        dbtrans = False
        display_table_mode = False
        runningquery = False
        dbasql_return_parms = ""
        lastactivate = 0
        toollist = ""
        default_toollist = ""
        toolbar_id = ""
        showcaption = 0
        toollist_edit = ""
        default_toollist_edit = ""
        toolbar_id_edit = ""
        showcaption_edit = 0
        elap = ""
        retrieved_text = ""
        retrieve_status = False
        opt_enable_rlmode_on_Ctrl_Shift = False
        IsInitialised = False

    End Sub
    Private Sub dbasql_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        showcaption = 0
        showcaption_edit = 0
        get_sql_text_partial = False
        bypass_hist = False
        Dim heightp As Integer = Nothing
        Dim j As Integer
        Dim title_txt As String
        Dim j1, j2 As Integer
        Call initialise_form(Me)

        Call init_menu()
        ' Puts a new Hist in every undo_hist slot, so later code always finds an object there.
        For j = undo_hist.GetLowerBound(0) To undo_hist.GetUpperBound(0)
            undo_hist(j) = New Hist()
        Next
        Call init_ts(ts)

        Call init_context_menu(mentc)
        ' The default toolbar spec is a comma-separated list of button ids with suffixes.
        ' get_toolbar_info receives it with the toolbar id and returns the list in use.
        default_toollist = "conn:d:0,reconn:d:0,sql:d:0,open:r,save,saveas:d:0,,table:r," _
            & ",reset" _
            & ",history,viewl,viewg,,run" _
            & ",selcurrent:d:0,db2:d:0,pause,abort,search,export" _
            & ",query,summary,chart,,anal:r,sum:d:0,distinct:d:0,analcol:d:0,dupcol:d:0,,dbslist:c:2"
        toolbar_id = "sql"
        toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)

        Call init_ts(tsed)

        default_toollist_edit = "rownum:d:0,cut,copy,paste,find,findnext,replace,goto:d:0,editfile," _
            & ",brak:d:0,braksel:d:0,undo,redo,,cancel,,comment,uncomment,commb:d:0,uncommb:d:0,,format,unformat," _
            & "book:d:0,booknext:d:0,bookprev:d:0"
        toolbar_id_edit = "sqls"
        toollist_edit = get_toolbar_info(toolbar_id_edit, default_toollist_edit, showcaption_edit, 1)
        Call show_toolbar()
        ' Widens the database list box on the toolbar to 160 pixels when it is present.
        If ts.Items("dbslist") IsNot Nothing Then
            ts.Items("dbslist").Size = New System.Drawing.Size(CInt("160"), ts.Items("dbslist").Height)
        End If

        Call init_ts(tsCol)
        tsCol.ImageList = dbamdi.imglAQT
        Call show_toolbar_col()

        tcgrid.DrawMode = TabDrawMode.OwnerDrawFixed

        Call set_menu_image(menshowrow, "rowdisp")
        Call set_menu_image(ToolStripMenuItem4, "rowupd")
        Call set_menu_image(ToolStripMenuItem5, "rowdel")
        Call set_menu_image(ToolStripMenuItem6, "rowdup")
        Call set_menu_image(mennewrow, "rownew")
        Call set_menu_image(PrintToolStripMenuItem, "print")
        Call set_menu_image(conXgCell, "copy")
        Call set_menu_image(ToolStripMenuItem8, "copy")
        Call set_menu_image(ToolStripMenuItem9, "sum")

        ' The multiple-grids setting defaults to "Y".
        showMultipleGrids = Get_Setting("Options", "RunSQLMultGrids", "Y") = "Y"
        DisplayMultipeGridsToolStripMenuItem.Checked = showMultipleGrids
        menSplit.Checked = False
        ' msgflag(7) is cleared when the message is shown, so the missing-keywords warning appears
        ' only once.
        If Not keywords1_exists And msgflag(7) Then
            msgflag(7) = False
            MsgBox("Note: unable to find keywords file " & keywords1_file & vbCrLf & _
                        "Syntax highlighting will not function correctly")
        End If

        ' heightp is read after this call as the saved splitter percentage; if it stays 0, the
        ' splitter is left as it is.
        Call window_setpos_simple(Me, 2, 6, windowname, True, False, heightp, 0, 0, 0, False)

        title_txt = "SQL"
        ' From the second SQL window on, the number is added to the title, for example "SQL (2)".
        If dbasql_num > 1 Then
            title_txt = title_txt + " (" + CStr(dbasql_num) + ")"
        End If

        ' dbasql_seq rises with each window loaded and is passed to add_button.
        dbasql_seq = dbasql_seq + 1
        button_id = dbamdi.add_button(Me, "sql", title_txt, "B", dbasql_seq, sbutt)
        Call load_keywords()
        Call load_dbs_list()
        menwrap60.Text = "Wrap to " & opt.WrapLimit.value & " chars"

        If batchapp <> "" Then
            comret.Visible = True
            comret.Text = "Return SQL to " & batchapp
        End If
        histno = 0
        Call set_undoredo()
        Call build_query_hist()
        Call build_table_hist()
        cols_sorted = optsql_cols_sorted
        curr_change_no = 0
        DisplayFunction = False
        EnquoteName = False
        ' Errors in the remaining layout steps are ignored.
        On Error Resume Next

        ' form_resize does nothing while loading_form is True, so the flag is cleared before it is
        ' called.
        loading_form = False
        Call form_resize()
        ' A percentage outside 20–90 is replaced by 70. The splitter then goes to sc1.Height *
        ' heightp / 100, for example 600 * 70 / 100 = 420.
        If heightp <> 0 Then
            If heightp < 20 Or heightp > 90 Then
                heightp = 70
            End If
            j = sc1.Height * heightp / 100
            sc1.SplitterDistance = j
        End If
        Call setmode()

    End Sub

    Private Sub dbasql_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim response As String
        Dim cr As CloseReason = eventArgs.CloseReason
        Try
            ' On Windows shutdown, the running query is aborted and the save and transaction
            ' prompts are skipped.
            If cr = CloseReason.WindowsShutDown Then
                If dbug Then Call mod_trace("dbasql detected machine shut down. Issuing abort")
                Call AbortQuery(db, comabort.Tag)
                Exit Sub
            End If
            ' check_file_save returning True cancels the close.
            If check_file_save() Then
                eventArgs.Cancel = True
                Exit Sub
            End If
            If Not db Is Nothing Then
                If Not db.dbobj Is Nothing Then
                    ' Asks for confirmation only when a transaction is open and has updated rows;
                    ' answering No keeps the form open.
                    If db.dbobj.InTransaction And db.dbobj.NumRowsUpdated > 0 Then
                        response = do_msg(4, db)
                        If MsgBox(response & vbCrLf & "Do you still want to exit?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try


    End Sub
    Private Sub dbasql_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        ' Resize events are acted on only while this form is the active MDI child.
        If Not System.Object.Equals(dbamdi.ActiveMdiChild, Me) Then Exit Sub
        Dim tshgt, tsehgt As Integer
        Call form_resize()
    End Sub
    ''' <summary>
    ''' Places sc1 under the two toolbars and above the status bars. Each toolbar takes 39 px with
    ''' captions and 26 px without, so with no captions sc1.Top is ts.Top + 62.
    ''' </summary>
    Public Sub form_resize()
        Dim tshgt, tsehgt As Integer
        If loading_form Then Exit Sub
        sc1.Width = Me.Width - 20
        If showcaption = 1 Then
            tshgt = 29 + 10
        Else
            tshgt = 16 + 10
        End If
        If showcaption_edit = 1 Then
            tsehgt = 29 + 10
        Else
            tsehgt = 16 + 10
        End If
        sc1.Top = ts.Top + tshgt + tsehgt + 10
        sc1.Height = Me.Height - sc1.Top - statsql.Height - statcol.Height - 40
    End Sub
    ''' <summary>
    ''' Clears the grid rows and editor text, unlinks the data window and the GUI and data windows,
    ''' then saves the position with the splitter percentage.
    ''' </summary>
    Private Sub dbasql_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim tab As TabPage
        Dim dsplitpos As Short
        Dim heightp As Short
        Try
            Call save_toolbar_position()

            For Each tab In tcgrid.TabPages
                If tab.Tag IsNot Nothing Then
                    If TypeOf tab.Tag Is Xceed.Grid.GridControl Then DirectCast(tab.Tag, Xceed.Grid.GridControl).DataRows.Clear()
                End If
            Next

            ec.Text = ""
            If Not dbasql_dbadata Is Nothing Then
                dbasql_dbadata.dbadata_dbasql = Nothing
            End If

            Call dbamdi.CloseSQLLinkToGuiWindow(Me)
            Call dbamdi.CloseSQLLinkToDataWindow(Me)

            Call close_replace_window()
            If sc1.Height > 0 Then
                ' The splitter is stored as a percentage of the height, for example 420 of 600
                ' gives 70. It is kept to the same 20–90 range Load accepts.
                dsplitpos = sc1.SplitterDistance * 100 / sc1.Height
            Else
                dsplitpos = 0
            End If

            If dsplitpos < 20 Or dsplitpos > 90 Then dsplitpos = 70

            Call window_savepos_simple(Me, 2, 6, False, dsplitpos)
            Call dbamdi.do_unload(Me)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Also runs on Click. Selecting the same column again returns before lstval is cleared.
    ''' </summary>
    Private Sub lstcol_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstcol.SelectedIndexChanged, lstcol.Click

        Dim newselected_col As QTabCol
        Dim tdatec As Boolean
        Try
            If lstcol.SelectedItem Is Nothing Then Exit Sub
            If Not TypeOf (lstcol.SelectedItem) Is QTabCol Then Exit Sub

            newselected_col = CType(lstcol.SelectedItem, QTabCol)
            If System.Object.Equals(selected_col, newselected_col) Then Exit Sub
            lstval.Items.Clear()


            selected_col = newselected_col
            ctype_Renamed = newselected_col.coltype
            statcol1.Text = newselected_col.Colname
            statcol2.Text = newselected_col.coltypefull
            statcol3.Text = Replace(newselected_col.coldesc, vbCrLf, " ")
            Call set_col_buttons()

            If Not db Is Nothing Then
                ' tdatec stays False when there is no database, so chktdate is then hidden.
                tdatec = set_chktdate_visible(ctype_Renamed)
            End If

            ' The area is resized only when the chktdate visibility actually changes.
            If tdatec <> chktdate.Visible Then
                chktdate.Visible = tdatec
                Call resize_picture1()
            End If

            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Formats the column name for the current database. When chktabid is checked and txttabid has
    ''' text, it adds that text as a prefix, as in t.col.
    ''' </summary>
    Private Sub lstcol_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstcol.DoubleClick
        Dim sel_col As String
        sel_col = format_col_name(db, lstcol.Text)

        If txttabid.Text <> "" And chktabid.CheckState = CheckState.Checked Then
            sel_col = txttabid.Text & "." & sel_col
        End If
        If sel_col <> "" Then
            Call addcolname_new(sel_col)
        End If

    End Sub
    Private Sub lstcol_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub lstcol_MouseDown1(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lstcol.MouseDown
        Dim y As Integer
        y = e.Y + 65
        ' On a right-click, a multi-selection gets only the LSTMENU entry. A single column needs
        ' ctype_Renamed, which the selection handler sets, to build its function menu; without it,
        ' the menu is removed and a prompt is shown.
        If e.Button = Windows.Forms.MouseButtons.Right Then

            If lstcol.SelectedItems.Count > 1 Then

                cmlstcol.Items.Clear()
                cmlstcol.Items.Add(LSTMENU)


                lstcol.ContextMenuStrip = cmlstcol

            Else
                If ctype_Renamed = "" Then
                    statsql.Text = "You must click on a column to select it"
                    lstcol.ContextMenuStrip = Nothing
                    Exit Sub
                End If

                Call build_func_menu(db, cmlstcol, ctype_Renamed)

                lstcol.ContextMenuStrip = cmlstcol
            End If
        End If
        Exit Sub

    End Sub

End Class
