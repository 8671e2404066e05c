' Sets up the toolbars, menus and keyword lists around the SQL text in ec, and reacts to a change
' of database or table. Most routines share form fields: db, dbasql_tab, the toolbar lists, the
' keyword collections and the global Temp. addcolname_new builds a column name with the separators
' its context needs, based on the text before the cursor, and hands the result to do_paste_Net.
' filter_table gets a condition from the frmquery dialog and turns the current table's SQL into
' the new text. In show_toolbar, setup_buttons_anal runs before the analysis dropdown is filled,
' and set_refind runs only after the edit toolbar tsed has been built.
Option Strict Off
Option Explicit On

Imports Xceed.Grid
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Strings
Imports System.Data.OleDb
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Edit
Imports System.Text.RegularExpressions

Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form

	Private Function unused_get_sql_text_Net(ByRef get_all As Boolean, ByVal delim As String, Optional ByRef always_remove_comments As Boolean = False) As Boolean
        On Error GoTo err_

        Dim mystring As String = ""
        Dim is_comm As Boolean = False
        Dim rowend As Integer = 0
        Dim lastline As Integer = 0
        Dim lncount As Integer = 0
        Dim col1last As Integer = 0
        Dim col1e As Integer = 0
        Dim word As String = ""
        Dim lncountlast As Integer = 0
        Dim allselected As Boolean = False
        Dim lncountend As Integer
        Dim numcomms As Short
        Dim comm_count As Short = 0
        Dim i As Integer
        Dim is_first_execession_word As Boolean

        words_count = 0
        numcomms = 0
        i = 1
        is_first_execession_word = False

        ' --------------------------------------- ASCERTAIN WHETHER TO GET WHOLE TEXT OR MARKED BLOCK ONLY
        If ec.SelectedText <> "" Then
            ec_get_selected_rowcol(ec, lastline, lncount, col1last, col1e)
            If lastline = lncount And (col1e - col1last) < 6 Then allselected = True
        Else
            allselected = True
        End If
        If allselected Then
            lastline = 1
            lncountend = ec.Lines.Length
            lncount = lncountend
            col1last = 1 ' start at column 1
            col1e = 0
        End If
        rowend = lastline - 1 ' zero-based

        While Not (is_first_execession_word And Len(mystring) = 0)
            word = get_next_sql_stmt_Net(db, "", delim, i, _
             (opt.remove_comments(db) Or always_remove_comments), is_first_execession_word, _
             ec, lncountend, mystring, rowend, lncountlast, lastline, col1last, _
             lncount, col1e, is_comm, Nothing)
            word = Trim(word)
            If Len(word) > 0 Then
                words_count = words_count + 1
                words(words_count) = word

                If is_comm Then
                    numcomms = numcomms + 1
                    If isaqtcomm_runable(word) Then comm_count = comm_count + 1
                End If
                If words_count + comm_count - numcomms > 1 And Not get_all Then Exit While
            End If
        End While

        unused_get_sql_text_Net = words_count + comm_count - numcomms <= 1
        Exit Function

        '       --------------------------------------- error handling
err_:
        err_msg_simple("get_sql_text", Err.Description, "")
    End Function

	Private Sub unused_save_grid_info(ByVal xg As GridControl, ByRef numcols As Short, ByRef numparms As Short, _
     ByRef qname As String, ByRef qtime As String, ByVal querycols As Collection, ByVal queryparms As Collection, _
     ByVal haslobfiles As Boolean, ByVal sql As String)
        Return
    End Sub

    ''' <summary>
    ''' Copies the enabled state of menfind(1) onto the "findnext" button of tsed, so the button and
    ''' the menu entry stay in step.
    ''' </summary>
    Private Sub set_refind()
        butt_setenabled(tsed, "findnext", menfind(1).Enabled)
    End Sub

	''' <summary>
	''' The abort command and the abort button follow enab, and comrunnew gets the opposite value,
	''' so a new run cannot be started while abort is offered.
	''' </summary>
	Private Sub set_abort_enabled(ByRef enab As Boolean)
        comabort.Enabled = enab
        butt_setenabled(ts, "abort", enab)
        comrunnew.Enabled = Not enab
    End Sub

	''' <summary>
	''' Does nothing for Nothing or for the database already in db. Otherwise it switches db,
	''' recolours the form, re-creates the current table under the new database, and refreshes the
	''' caption, mode and menus. Errors are reported under the name "cmbdbs_click".
	''' </summary>
	Private Sub set_database(ByRef new_db As AQTDatabase)
        On Error GoTo err_
        If new_db Is Nothing Then Return
        If new_db.Equals(db) Then Return
        db = new_db
        set_backcolor(Me, new_db)
        apply_syntax_colors()
        statsql.Text = "Database changed to " & db.Name
        ' The name parts are copied out before QB.QTabs is cleared, because dbasql_tab is then
        ' replaced by the table that AddTable returns for the new db.
        Dim schema, correls, tabnames, dbnames As String
        If Not dbasql_tab Is Nothing Then
            dbnames = dbasql_tab.dbname
            schema = dbasql_tab.Schema
            tabnames = dbasql_tab.tname
            correls = dbasql_tab.Correl
            QB.QTabs.Clear()
            dbasql_tab = QB.AddTable(db, "", dbnames, schema, tabnames, correls, False, True)
            ' Columns are reloaded only when ss shows index 2; on other indexes the new table
            ' stays without columns until something else loads them.
            If ss.SelectedIndex = 2 Then
                get_cols_for_table(dbasql_tab, False)
            End If
        End If
        set_caption(True)
        setmode()
        ' Admin actions are loaded unless the options hide them for this db; in that case mencret
        ' is hidden instead.
        If Not opt.adm_hide_adm(db) Then
            load_actions()
        Else
            mencret.Visible = False
        End If
        ' menoraout is visible when db.aqt_type is "O" or when adm_showif allows it for the
        ' group's oradbms setting.
        menoraout.Visible = db.aqt_type = "O" Or sysadmin.adm_showif(db, db.db_group.oradbms)

        Exit Sub

err_:
        err_msg_simple("cmbdbs_click", Err.Description, "")
    End Sub

    ''' <summary>
    ''' The four analysis buttons, and the separator after "dupcol", are shown only while listboxpos
    ''' is 0.
    ''' </summary>
    Private Sub setup_buttons_anal()
        Dim showing As Boolean
        showing = listboxpos = 0
        butt_setvis(ts, "sum", showing)
        butt_setvis(ts, "distinct", showing)
        butt_setvis(ts, "analcol", showing)
        butt_setvis(ts, "dupcol", showing)
        butt_setvis_sep(ts, "dupcol", showing)
    End Sub

    ''' <summary>
    ''' Builds the main toolbar ts from toollist, fills the analysis dropdown, then builds the edit
    ''' toolbar tsed and refreshes the history lists and layout.
    ''' </summary>
    Private Sub show_toolbar()
        Dim mybutt As ToolStripSplitButton
        Dim toolmenuitem As ToolStripMenuItem
        Dim toolbar_text As String = ""
        Dim do_not_show As String = ""

        toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)
        setup_toolbar_ts(ts, toolbar_id, toollist, showcaption)

        ' From here on, a failing call is skipped and the next one still runs, so the history
        ' lists and form_resize are reached even when some step fails.
        On Error Resume Next ' b/c not all exist
        load_dbs_list()
        abortbutton = ts.Items("abort")
        ' The abort button starts disabled but visible; set_abort_enabled switches it on during a
        ' run.
        If Not abortbutton Is Nothing Then abortbutton.Enabled = False : abortbutton.Visible = True
        pausebutton = ts.Items("pause")
        If Not pausebutton Is Nothing Then pausebutton.Visible = False
        butt_setchecked(ts, "viewg", showdata)
        butt_setvis(ts, "db2", db2_button_visible())

        setup_buttons_anal()
        ' The "anal" split button gets four dropdown items, sum, distinct, analcol and dupcol,
        ' each labelled from toolbar_info. Only the first gets True as the last argument. Every
        ' item is routed to table_clicked.
        If ts.Items("anal") Is Nothing = False Then
            mybutt = ts.Items("anal")
            toolbar_info(toolbar_id, "sum", toolbar_text, do_not_show)
            add_toolbar_dropdownitem(mybutt, toolbar_text, "sum", "sum", False, toolbar_text, True)
            toolbar_info(toolbar_id, "distinct", toolbar_text, do_not_show)
            add_toolbar_dropdownitem(mybutt, toolbar_text, "distinct", "distinct", False, toolbar_text, False)
            toolbar_info(toolbar_id, "analcol", toolbar_text, do_not_show)
            add_toolbar_dropdownitem(mybutt, toolbar_text, "analcol", "analcol", False, toolbar_text, False)
            toolbar_info(toolbar_id, "dupcol", toolbar_text, do_not_show)
            add_toolbar_dropdownitem(mybutt, toolbar_text, "dupcol", "dupcol", False, toolbar_text, False)
            For Each toolmenuitem In mybutt.DropDownItems
                AddHandler toolmenuitem.Click, AddressOf table_clicked
            Next
        End If

        ' The edit toolbar is built the same way from its own id and defaults, but with 0 instead
        ' of 1 as the last argument to get_toolbar_info.
        toollist_edit = get_toolbar_info(toolbar_id_edit, default_toollist_edit, showcaption_edit, 0)
        setup_toolbar_ts(tsed, toolbar_id_edit, toollist_edit, showcaption_edit)
        set_undoredo()
        set_refind()

        build_query_hist()
        build_table_hist()

        form_resize()
    End Sub

	''' <summary>
	''' The column toolbar always uses the fixed list in def_toolbar rather than a saved one. Its
	''' distinct, analcol and dupcol buttons start disabled, and each is checked for Nothing before
	''' use.
	''' </summary>
	Private Sub show_toolbar_col()
		Dim def_toolbar As String = "refresh,table,sort,,sum,distinct,analcol,dupcol"
		setup_toolbar_ts(tsCol, "tsCol", def_toolbar, 0)
		If tsCol.Items("distinct") Is Nothing = False Then tsCol.Items("distinct").Enabled = False
		If tsCol.Items("analcol") Is Nothing = False Then tsCol.Items("analcol").Enabled = False
		If tsCol.Items("dupcol") Is Nothing = False Then tsCol.Items("dupcol").Enabled = False
	End Sub

    ''' <summary>
    ''' Picks the text to put before and after cname from the characters before the cursor and the
    ''' character after it, then pastes the result. When the selection is exactly "*", no context is
    ''' read and cname is pasted bare.
    ''' </summary>
    Public Sub addcolname_new(ByRef cname As String)
        ' add colname at current cursor position in EditControl
        Dim keyw_above_line_num, keyw_this_line_num As Integer
        Dim i As Short
        Dim after_insert, before_insert As String
        Dim can_paste As Boolean
        Dim collist_char As String
        Dim keyw_index As Short
        Dim last_char_cname, line_text As String
        Dim pos_keyw As Short
        Dim qual_col_delimiter As String
        Dim keyw_pos As Short
        Dim remover As String
        ' Only indexes 1 to 6 are filled and searched; index 0 stays unused.
        Dim allkeywords(6) As String
        On Error GoTo err_
        ' --------------------------------------- initialize
        after_insert = ""
        collist_char = ""
        last_char_cname = ""
        keyw_pos = 0
        line_text = ""
        i = 0
        can_paste = False
        before_insert = ""
        init_array(allkeywords)
        pos_keyw = 0
        keyw_index = 0

        Dim selected_text As String
        Dim keyw_above_posend, keyw_this_poss As Integer
        Dim last_keyword As String = ""
        selected_text = ""
        remover = ""
        keyw_above_line_num = 0
        keyw_this_line_num = 0
        keyw_above_posend = 0
        keyw_this_poss = 0

        ' --------------------------------------- get last character(s)
        selected_text = ec.SelectedText
        If selected_text <> "*" Then
            ' Fills the line and column values used below: line_text/Temp hold the uppercased text
            ' before the cursor, and qual_col_delimiter holds the single character at the cursor
            ' position.
            ec_get_line_col_pos(ec, keyw_above_line_num, keyw_this_line_num, keyw_above_posend, keyw_this_poss)
            line_text = ec.GetLineText(keyw_above_line_num)
            If keyw_above_posend > 0 Then
                Temp = UCase(LTrim(Strings.Left(line_text, keyw_above_posend - 1)))
            Else
                Temp = ""
            End If
            line_text = ec.GetLineText(keyw_this_line_num)
            qual_col_delimiter = strLeft(Mid(line_text, keyw_this_poss), 1)
            ' When nothing precedes the cursor on its line, the whole line above is used instead,
            ' as long as that index is within ec.Lines.
            If Len(Temp) = 0 Then
                If keyw_above_line_num > 0 Then
                    If keyw_above_line_num - 1 <= UBound(ec.Lines) Then
                        Temp = UCase(ec.GetLineText(keyw_above_line_num - 1))
                    Else
                        Temp = ""
                    End If
                End If
            End If
            ' check the last character(s), as the last word can already be a keyword
            If Len(Temp) > 1 Then
                collist_char = strRight(Temp, 1)
                last_char_cname = strRight(RTrim(Temp), 1)
            End If
            Select Case last_char_cname
                ' After a qualifier such as "T." the name follows directly, giving "T.cname".
                Case "." ' this is the start column name given what precedes it
                    can_paste = False
                    before_insert = ""
                ' For "A =" the result is "A = cname". For "A = " the trailing space is already
                ' there, so no extra one is added.
                Case "=" ' need to paste "= colname"
                    can_paste = False
                    before_insert = " "
                    If collist_char = " " Then before_insert = "" ' no space needed
                ' For "SUM(" the result is "SUM(cname)". The closing paren is added only when the
                ' next character is not already ")".
                Case "(" ' if this was "sum(" - then no space
                    can_paste = False
                    before_insert = ""
                    If qual_col_delimiter <> ")" Then after_insert = ")" ' add closing paren
                ' After "A," with "B" next, the pasted text is " cname, ", giving "A, cname, B".
                ' If the next character is a space, only "," follows; if it is a comma, nothing
                ' follows.
                Case "," ' need to paste ", colname"
                    before_insert = " "
                    If collist_char = " " Then before_insert = ""
                    after_insert = ", "
                    If qual_col_delimiter = " " Then after_insert = ","
                    If qual_col_delimiter = "," Then after_insert = ""
                Case Else
                    ' get the very last keyword in the text string
                    If ec.CurrentLine > 0 Then
                        Temp = UCase(ec.GetLineText(ec.CurrentLine)) & " " & Temp
                    End If
                    Temp = " " & Temp & " "
                    allkeywords(1) = " SELECT "
                    allkeywords(2) = " ORDER BY "
                    allkeywords(3) = " GROUP BY "
                    allkeywords(4) = " SET "
                    allkeywords(5) = " WHERE "
                    allkeywords(6) = " FROM "
                    ' 9 works as "no keyword found": it fails the keyw_index < 5 test, so nothing
                    ' is added around cname.
                    keyw_index = 9
                    keyw_pos = 0
                    i = 1 ' repeat with all keywords, keep the one closest to the end
                    ' Keeps the keyword whose last occurrence lies furthest right. For "SELECT A
                    ' FROM T WHERE", WHERE wins, so no comma is added.
                    Do
                        pos_keyw = InStrRev(Temp, allkeywords(i)) ' from the end to look for keyword
                        If pos_keyw > keyw_pos Then
                            keyw_pos = pos_keyw
                            keyw_index = i ' keep the last keyword index
                        End If
                        i = i + 1
                    Loop Until i > 6
                    ' Only SELECT, ORDER BY, GROUP BY and SET take a column list. For "SELECT A"
                    ' the text becomes ", cname", giving "SELECT A, cname". A space is added after
                    ' it unless a space already follows the cursor.
                    If keyw_index < 5 Then ' so a col can be pasted here
                        before_insert = ", "
                        If qual_col_delimiter <> " " Then after_insert = " "
                        can_paste = False
                        last_keyword = Trim(allkeywords(keyw_index))
                        ' When the text ends with the keyword itself, as in "ORDER BY", the column
                        ' is the first in the list and gets no leading comma.
                        If Strings.Right(Trim(Temp), Len(last_keyword)) = last_keyword Then before_insert = ""
                        ' ----------------- make exception for when "distinct" is present
                        If keyw_index = 1 Then
                            ' "SELECT DISTINCT" likewise needs no comma. The nine-character tail
                            ' must be DISTINCT preceded by a space or "(", so a longer word ending
                            ' in DISTINCT does not match.
                            remover = Strings.Right(RTrim(Temp), 9)
                            If Strings.Right(remover, 8) = "DISTINCT" AndAlso (Strings.Left(remover, 1) = " " Or Strings.Left(remover, 1) = "(") Then
                                before_insert = ""
                            End If
                        End If
                    End If
            End Select
        End If
        ' In all the cases shown, can_paste stays False when it reaches do_paste_Net. lastinsert
        ' is set to "," after every insert.
        Temp = before_insert & cname & after_insert
		do_paste_Net(Temp, can_paste)
		lastinsert = ","
        Return
        ' --------------------------------------- error handling
err_:
        err_msg_simple("add_colname", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Closes the first open form named "dbareplace". The loop exits right after Close, so it never
    ''' indexes into OpenForms after that collection has changed.
    ''' </summary>
    Private Sub close_replace_window()
        Dim idx As Short
        For idx = 0 To My.Application.OpenForms.Count - 1
            If My.Application.OpenForms(idx).Name = "dbareplace" Then
                My.Application.OpenForms(idx).Close()
                Exit Sub
            End If
        Next
    End Sub

	''' <summary>
	''' Stops when any check fails, or when the current table has no columns. Otherwise it shows
	''' frmquery modally, and its condition comes back through the shared frmquery_query.
	''' </summary>
	Private Sub filter_table()
        On Error GoTo err_
        If check_database() = False Then Exit Sub
        If check_file_save() Then Exit Sub
        If check_dbasql_tab() = False Then Exit Sub
        If dbasql_tab.Cols.Count = 0 Then
            statsql.Text = "Could not find table " & dbasql_tab.tabname_quoted
            Exit Sub
        End If
        frmquery.ckbCloseWindow.Checked = True
        frmquery.ckbCloseWindow.Enabled = False
        ' Cleared before the dialog opens, so a dialog that sets nothing leaves "" and the text is
        ' left unchanged.
        frmquery_query = ""
        frmquery.db = db
        frmquery.comefrom = "S"
        frmquery.detach_window()
        frmquery.Tname = dbasql_tab.tabname_quoted
        frmquery.rowno = 0
        frmquery.setvars()
        frmquery.ShowDialog()
        If frmquery_query = "" Then Exit Sub
        Dim nsq As String = dbasql_tab.SQL
        ' "*" means no condition, and the table SQL is used as it is. Otherwise " where " and the
        ' condition are appended, so condition "A=1" gives the table SQL followed by " where A=1".
        If frmquery_query <> "*" Then
            nsq = nsq & " where " & frmquery_query
        End If
        ' The new text replaces the editor content, the cursor moves to the end, and lastinsert is
        ' reset, unlike addcolname_new, which sets it to ",".
        set_text(nsq)
        set_query("", "")
        ed_goto_end()
        lastinsert = ""
        Exit Sub
err_:
        err_msg_simple("data_filt", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Both outputs are "" when nothing is selected. An error jumps to the end with no message and
    ''' leaves whatever text has been built so far.
    ''' </summary>
    Private Sub get_sql_text_before_after(ByRef beforetext As String, ByRef aftertext As String)
        ' given current text selection (if any), find all lines before and after this selection
        On Error GoTo err_
        Dim ln_start, pos_start, ln_end, pos_end, i As Integer
        ln_start = 0
        pos_start = 0
        i = 0
        ln_end = 0
        pos_end = 0
        beforetext = ""
        aftertext = ""
        If ec.SelectedText <> "" Then
            ec_get_line_col_pos(ec, pos_start, ln_start, pos_end, ln_end)
            For i = 0 To ln_start - 1 ' zero-based
                beforetext = beforetext & ec.GetLineText(i) & vbCrLf
            Next
            beforetext = beforetext & Strings.Left(ec.GetLineText(ln_start), pos_start)
            ' aftertext starts with the end line after pos_end and a vbCrLf. The lines below it
            ' are then joined with vbCrLf between them, with none after the last.
            aftertext = Mid(ec.GetLineText(ln_end), pos_end + 1) & vbCrLf
            For i = ln_end + 1 To ec.Lines.Length - 1 ' zero-based
                aftertext = aftertext & ec.GetLineText(i) & IIf(i < ec.Lines.Length - 1, vbCrLf, "")
            Next
        End If
        Exit Sub
        ' --------------------------------------- error handling
err_:
    End Sub

    ''' <summary>
    ''' Sets images on the menu entries and the abort button by key, then builds the context menu
    ''' cmsql from menedit using the same ImageList.
    ''' </summary>
    Private Sub init_menu()
        init_menubar(MainMenu1)
        set_menu_image(menconn, "conn")
        set_menu_image(menreconnect, "reconn")
        set_menu_image(menget, "open")
        set_menu_image(mensave, "save")
        set_menu_image(menanother, "sql")
        set_menu_image(menprint, "print")
        set_menu_image(menhist, "history")
        set_menu_image(menrunquery, "run")
        set_menu_image(meneditor, "editfile")
        set_menu_image(mencomm(0), "comment")
        set_menu_image(mencomm(1), "uncomment")
        set_menu_image(mencommb, "commb")
        set_menu_image(menuncommb, "uncommb")
        set_menu_image(mendb2, "db2")
        set_menu_image(menrunc, "selcurrent")
        set_menu_image(menformat, "format")
        set_menu_image(menunformat, "unformat")
        set_menu_image(menbrak(0), "brak")
        set_menu_image(menbrak(1), "braksel")
        set_menu_image(menclear, "cancel")
        set_menu_image(mencopysel, "copy")
        set_menu_image(mencut, "cut")
        set_menu_image(menpastepos, "paste")

        set_menu_image(menfind(0), "find")
        set_menu_image(menfind(1), "findnext")
        set_menu_image(menfind(2), "replace")
        set_menu_image(mengoto, "goto")
        set_menu_image(menundo, "undo")
        set_menu_image(menredo, "redo")
        set_menu_image(mencase0, "lcase")
        set_menu_image(mencase1, "ucase")
        set_menu_image(menfilter, "search")
        set_menu_image(menfile, "export")
        set_menu_image(menrows, "sum")
        set_menu_image(mendistinct, "distinct")
        set_menu_image(menanal, "analcol")
        set_menu_image(mendup, "dupcol")
        set_menu_image(mendata, "viewg")
        set_menu_image(mendbs, "dbs")
        set_menu_image(menhelp, "help")
        set_menu_image(menbook, "book")
        set_menu_image(menbookp, "bookprev")
        set_menu_image(menbookn, "booknext")
        set_menu_image(menoraout, "oradbms")
        set_button_image(comabort, "abort")
        set_menu_image(mensumm, "summary")
        AddHandler mencaset.DropDownItemClicked, AddressOf cm_DropDownItemClicked
        cmsql.ImageList = MainMenu1.ImageList
        FillContextMenuFromMenu(cmsql, menedit, False)

        DisplayMultipeGridsToolStripMenuItem.Checked = showMultipleGrids

        ' Runs after FillContextMenuFromMenu so that the copied submenus exist. Each one that has
        ' dropdown items sends its clicks to cm_DropDownItemClicked, like mencaset does.
        For i As Integer = 0 To cmsql.Items.Count - 1
            If TypeOf cmsql.Items(i) Is ToolStripMenuItem Then
                Dim menuItem As ToolStripMenuItem = cmsql.Items(i)
                If menuItem.DropDownItems.Count > 0 Then
                    AddHandler menuItem.DropDownItemClicked, AddressOf cm_DropDownItemClicked
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds keywordlist, lstsql and lstop from scratch, so calling it again does not duplicate
    ''' entries.
    ''' </summary>
    Private Sub load_keywords()
        Dim keywords_col2 As Boolean
        On Error GoTo err_
        Dim i As Short

        keywordlist = New Collection
        lstsql.Items.Clear()
        lstop.Items.Clear()
        ' --------------------------------------- load keywords
        Dim op As Collection = read_file_lines(sql_keywords_file)
        ' If the file yields no lines, the non-empty entries 1 to 30 of lstsql_array and
        ' lstop_array fill the lists. In that case keywordlist stays empty.
        If op.Count = 0 Then
            For i = 1 To 30
                If Len(lstsql_array(i)) > 0 Then lstsql.Items.Add(lstsql_array(i))
            Next
            For i = 1 To 30
                If Len(lstop_array(i)) > 0 Then lstop.Items.Add(lstop_array(i))
            Next
        End If
        ' Lines before the "<opslist>" marker go to lstsql and keywordlist; lines after it go only
        ' to lstop. The marker line itself is not added. Entries are added without keys, so
        ' duplicate lines are kept.
        For Each op_key As String In op
            If (op_key = "<opslist>") Then
                keywords_col2 = True
            ElseIf keywords_col2 Then
                lstop.Items.Add(op_key)
            Else
                lstsql.Items.Add(op_key)
                keywordlist.Add(op_key, Nothing, Nothing, Nothing)
            End If
        Next
        Exit Sub
        ' --------------------------------------- error handling
err_:
        err_msg_simple("load_keywords", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Loads each line of sql_keywords_Intell_file into a new keywordlistIntell. On error the
    ''' message is shown and the collection keeps the lines added so far.
    ''' </summary>
    Private Sub load_intellKeywords()
        Try
            keywordlistIntell = New Collection
            Dim keywordsIntell As Collection
            keywordsIntell = read_file_lines(sql_keywords_Intell_file)
            For Each key As String In keywordsIntell
                keywordlistIntell.Add(key, Nothing, Nothing, Nothing)
            Next
        Catch ex As Exception
            err_msg_simple("dbasql_new > load_intellkeywords: ", ex.Message, "")
        End Try
    End Sub

	''' <summary>
	''' When ss shows index 1 or listboxpos is 0, the table is not changed; the first lsttab entry
	''' is selected and ec gets focus. Otherwise change_table receives tab and correl.
	''' </summary>
	Private Sub new_table(ByRef tab As QTab, Optional ByRef correl As String = "")
		If ss.SelectedIndex = 1 Or listboxpos = 0 Then
			If lsttab.Items.Count > 0 Then lsttab.SelectedIndex = 0
			ec.Focus()
		Else
			change_table(tab, correl)
		End If
	End Sub

    Private Sub unused_set_grid_tags(ByVal xg As GridControl, ByVal qcols As Collection)
        Return
    End Sub

	Private Sub unused_set_linenumbers()
		Return
	End Sub
End Class
