' Lays out the SQL window's splitters and list panels, turns the editor's SQL into a list of
' tables, and runs an explain of a statement for several database types. build_table_list has
' parse_sql refill QB.QTabs from the editor text. It then either reloads the table list, opens the
' first table, or offers every table in a popup menu whose items carry their QTab in Tag. Table
' display builds its SQL with get_tabsql and runs it through do_sql_new into a data window. The
' explain path shares db, statsql, SQLHistory and the query_results array with the routines it
' calls, and opens dbaexpl modally at the end.
Imports System.Math
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Arranges the splitters by listboxpos (0, 1 or 2) and showdata. listboxesatbot records which
    ''' parent currently holds the four list panels, so they are moved only when the layout really
    ''' changes. With Resume Next, a step that raises an error is skipped and the rest still runs.
    ''' </summary>
    Private Sub setup_window()
        On Error GoTo err_sql_setup_window

        setup_buttons_anal()

        Select Case listboxpos
            Case 0
                sc1.Panel2Collapsed = False
                sc2.Panel2Collapsed = True
                Picture1.Visible = True
                Picture2.Visible = Not (showdata)
                '--------- 520 changed to a better way of resizing tabs
                If listboxesatbot = False Then
                    ' Puts all four panels side by side on Picture1 and sets the flag, so repeated
                    ' calls for layout 0 skip the reparenting.
                    pansql.Parent = Picture1
                    pancol.Parent = Picture1
                    panops.Parent = Picture1
                    panvals.Parent = Picture1
                    pansql.Top = 5
                    pancol.Top = 5
                    panops.Top = 5
                    panvals.Top = 5
                    listboxesatbot = True
                End If
                resize_picture1()
                '-------- end of 520 change

            Case 1
                sc1.Panel2Collapsed = Not (showdata)
                sc2.Panel2Collapsed = False
                Picture1.Visible = showdata
                Picture2.Visible = False
                '-------------- 520 moved back to tabs as its better
                If listboxesatbot = True Then
                    ' Gives each panel back to its own tab page, one panel per page.
                    pansql.Parent = Me._ss_TabPage0
                    pancol.Parent = Me._ss_TabPage1
                    panops.Parent = Me._ss_TabPage2
                    panvals.Parent = Me._ss_TabPage3
                    listboxesatbot = False
                End If
                resize_ss()
                '------------ end of 520 change

            Case 2
                sc1.Panel2Collapsed = Not (showdata)
                sc2.Panel2Collapsed = True
                Picture1.Visible = showdata
                Picture2.Visible = False
        End Select


        tcgrid.Visible = showdata

        menrefg.Enabled = showdata


        ' For layout 0 this resizes Picture1 a second time. For layouts 1 and 2 it runs only when
        ' showdata made Picture1 visible.
        If Picture1.Visible Then
            resize_picture1()
        End If
        Dim b As Boolean

        ' And binds tighter than Or, so b is true for layout 1, or for layout 0 with no data grid.
        ' Layout 2 always hides the four lists.
        b = (listboxpos = 0 And Not showdata Or listboxpos = 1)


        lstsql.Visible = b
        lstcol.Visible = b
        lstop.Visible = b
        lstval.Visible = b
        Exit Sub
' Any error in the layout steps resumes at the statement after the failing one.
err_sql_setup_window:
        Resume Next
    End Sub

    ''' <summary>
    ''' The optional ByRef flags pick one of three outcomes. Without display_table, the list is
    ''' refreshed only. Without showpopup, the first table is opened. Otherwise the first table is
    ''' shown, or a menu offers every table found.
    ''' </summary>
    Public Sub build_table_list(Optional ByRef showfirst As Boolean = True, Optional ByRef display_table As Boolean = False, Optional ByRef showpopup As Boolean = False, Optional ByRef show_column_msg As Boolean = True, Optional ByVal RefreshColList As Boolean = False)
        'takesql (table name list from ec...from sql) --> sql_text()
        On Error GoTo err_sql_build_tlist
        If Not check_database() Then
            Exit Sub
        End If
        Dim i1 As Short
        Me.parse_sql(ec.Lines.Length)
        Dim thecount As Short
        thecount = QB.QTabs.Count
        Dim curid As Short
        curid = 0
        Dim ln, nam As String
        Dim item As QTab
        ' Expressions are listed as "(expression)". The check against the current table is
        ' case-insensitive, and a dotted name is compared with the quoted form.
        For Each item In QB.QTabs
            If item.IsExpression Then
                nam = "(expression)"
                ln = item.ExpressionB
            Else
                nam = item.TabName
                ln = nam
            End If
            If Not dbasql_tab Is Nothing Then
                If InStr(nam, ".") = 0 Then
                    Temp = dbasql_tab.tname
                Else
                    Temp = dbasql_tab.tabname_quoted
                End If
                If StrComp(nam, Temp, CompareMethod.Text) = 0 Then
                    curid = i1
                End If
            End If
        Next
        ' An empty list stops here only when show_column_msg is set. Otherwise the code carries on
        ' with no tables.
        If thecount = 0 And show_column_msg Then
            ln = "Could not find a table in your SQL"
            statsql.Text = ln
            MsgBox(ln, MsgBoxStyle.Information)
            Exit Sub
        ElseIf opt.SQL_HighlightTableCols(db) Then
            HighlightTableCols(True)
        End If
        If Not display_table Then
            'simply adding to the table list so no need for discovery of colmns ect. (ADD CLICKED)
            lsttab.Items.Clear()
            ' When RefreshColList is set, cached column info in tabinfo slots 1 to 4 whose name
            ' matches a listed table is blanked by emptying its name.
            For Each item In QB.QTabs
                lsttab.Items.Add(item)
                If RefreshColList Then
                    'Find it on the list and blank out columns
                    For i1 = 1 To 4
                        If tabinfo(i1).tname = item.tabname_quoted Then
                            tabinfo(i1).tname = ""
                        End If
                    Next i1
                End If
            Next item
            If QB.QTabs.Count > 0 Then
                ' QB.QTabs is indexed from 1, so this is the first table in the SQL.
                item = QB.QTabs(1)
                lsttab.Text = item.ToString
            End If
            ec.Focus()
            Exit Sub
        End If
        If Not showpopup Then
            If thecount > 0 Then
                item = QB.QTabs(1)
                new_table(item, item.Correl)
            End If

        Else
            ' A single table, or showfirst, skips the menu. display_table shows its data, and
            ' otherwise its columns are loaded before it becomes the current table.
            If thecount = 1 Or showfirst Then
                item = QB.QTabs(1)
                If display_table Then
                    display_tab(item.TabName)
                Else
                    If get_cols_for_table(item, False) Then
                        lsttab.Text = item.TabName
                        change_table((item), item.Correl)
                    End If
                End If
            Else
                'Put the whole list of tables mentioned in the text up in a
                'popup menu so user can select one...
                cmtabs.Items.Clear()
                ' Each menu item keeps its QTab in Tag. display_table_mode is stored in a field
                ' because the choice is made only after this method has returned. The cursor
                ' position is converted to the editor's client coordinates, so the menu opens at
                ' the mouse.
                Dim mitem1 As ToolStripMenuItem
                For Each item In QB.QTabs
                    mitem1 = cmtabs.Items.Add(item.formatted_name)
                    With mitem1
                        .Tag = item
                        .Visible = True
                    End With
                Next item
                display_table_mode = display_table


                Dim pt As System.Drawing.Point
                pt = ec.PointToClient(Cursor.Position)
                cmtabs.Show(ec, pt)

            End If
        End If
        Exit Sub
err_sql_build_tlist:
        err_msg_simple("sql_build_tlist", Err().Description, "")
    End Sub


    ''' <summary>
    ''' The editor text is trimmed and capped at 10000 characters before it is split. Two words or
    ''' fewer are taken as bare table names, so "emp" becomes "select * from emp". Longer text uses
    ''' the first word that does not begin with "--" as the text handed to InterpretSQL.
    ''' </summary>
    Private Sub parse_sql(ByVal ecLinesLength As Integer, Optional ByRef querysql As String = "")
        Dim qt As String
        Dim qtx As String
        Dim i As Integer
        Try
            qt = GetSQLText_Net(ec, ecLinesLength, get_sql_text_partial, 3, 100)
            qtx = Trim(qt)
            'amended text for line limit
            qtx = strLeft(qtx, 10000)
            If qt = "" Then
                Exit Sub
            End If
            If strLeft(qt, 6) = "<file>" Then
                'for now----NO FILE STUFF
                Exit Sub
            End If
            words_count = splitup_line_simple(qtx, " ", 5, words, True, False, True, False, "", False, False, False)
            If words_count <= 2 Then
                qt = "select * from " & qtx
            Else
                get_sql_text(False, db, False, "")
                qt = ""
                'find first non-comment word to edit and then search it
                For i = 1 To words_count
                    If strLeft(words(i), 2) <> "--" Then
                        qt = words(i)
                        Exit For
                    End If
                Next
                If Len(qt) = 0 Then
                    statsql.Text = "No tables in query"
                    Exit Sub
                End If
            End If
            ' Clearing happens only after all early exits, so the list is replaced only when there
            ' is something to interpret.
            QB.QTabs.Clear()
            QB.Qopt.tabid_opt = 2
            QB.InterpretSQL(db, qt, False)
            ' querysql returns to the caller the exact text handed to InterpretSQL.
            querysql = qt
        Catch excep As Exception
            err_msg_simple("parse_sql", excep.Message, "")
        End Try
    End Sub

    Private Sub change_font()
    End Sub

    ''' <summary>
    ''' changed_tablist is set even when tab is Nothing. Only real tables, not expressions, are
    ''' recorded in savetabs (10 is passed with them) and update the history and caption.
    ''' </summary>
    Private Sub change_table(ByVal tab As QTab, ByRef correl As String)
        changed_tablist = True
        dbasql_tab = tab
        If dbasql_tab Is Nothing Then
            Exit Sub
        End If
        dbasql_tab.Correl = correl
        If Not tab.IsExpression Then
            set_list_value(dbasql_tab.tabname_quoted, savetabs, 10)
            build_table_hist_sm()
            set_caption(True)
        End If
        txttabid.Text = dbasql_tab.Correl
    End Sub


    ''' <summary>
    ''' A name beginning with "(" is an expression whose brackets are removed and run as is. Any
    ''' other name gets its query from get_tabsql, and an empty result is reported as a missing
    ''' table.
    ''' </summary>
    Private Sub display_tab(ByRef Tname As String)
        '--------------------------takesql Tab as textual input
        Dim tab_filter, text As String
        Dim errno As Integer
        Dim ok As Boolean
        Dim e_type As String
        tab_filter = ""
        e_type = ""
        ok = False
        errno = 0
        If Tname = "" Then
            'user did not select from list
            Exit Sub
        ElseIf Strings.Left(Tname, 1) = "(" Then
            text = removebrak(Tname)
        Else
            text = get_tabsql(db, Tname, "", "", "", "", "", statsql, comabort, Nothing, "")
        End If
        If text = "" Then 'table not set
            statsql.Text = "Could not find table " & Tname
            Exit Sub
        End If
        If dbug Then mod_trace("sql_displaytab", "---------->", "", "", "", "", "", "", "")
        ' A locked data window is detached from this form in both directions, so the next result
        ' does not reuse it.
        If dbasql_dbadata IsNot Nothing Then
            If dbasql_dbadata.dbadata_locked Then
                dbasql_dbadata.dbadata_dbasql = Nothing
                dbasql_dbadata = Nothing
            End If
        End If
        ' A fresh request object is made for each display. It is tied to this window only when the
        ' data grid is shown here.
        qr = New AQTQueryReq
        If showdata Then
            qr.sql_window = Me
        End If
        do_sql_new(db, text,
             opt.maxrows(db),
             opt.maxcol(db), Nothing,
             "S", ok, e_type, errno, False, statsql, comabort, Nothing,
             False, False, True, False,
             True, Me, dbasql_dbadata, False, False, 1, False, 1, False, False,
             False, False, True, False, False, False, Nothing, False, False, Nothing, tab_filter, Nothing, Nothing,
             abortbutton, Nothing,
             qr, "")
        If Not ok Then statsql.Text = e_type
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' s is ByRef and may be rewritten by the IDMS branch and by parms_replace. The result is empty
    ''' on early exits, holds the message text when rc is 1, and is otherwise "SQL Explained".
    ''' </summary>
    Private Function do_expl(ByRef s As String, ByVal do_history As Boolean) As String
        Dim qheading, rc_s, t, stmt, stmt_param, stmtid, expl_id, expl_schema, db_type, sn As String
        Dim i, errno As Integer
        Dim ok As Boolean
        Dim c As Microsoft.VisualBasic.Collection
        Dim qid As Long
        Dim show_output As Boolean
        show_output = False
        Dim explun As String
        explun = ""
        qheading = ""
        sn = ""
        db_type = db.aqt_type
        stmtid = db.db_group.explain_sql
        expl_id = ""
        stmt_param = ""
        rc_s = ""
        t = ""
        stmt = ""
        If db_type = "O" Then
            ' The id is "aqt" plus a 14-digit timestamp to the second, so two explains within one
            ' second share an id.
            expl_id = "aqt" & VB6.Format(Now, "yyyymmddhhnnss")
            SQLHistory.expl = expl_id
            ' The default templates use placeholders that do_expl_replace fills from s, expl_id
            ' and stmt_param.
            If stmtid = "" Then stmtid = "explain plan set statement_id='<id>' for <sql>"
        ElseIf db_type = "3" Or db_type = "D" Then
            If stmtid = "" Then stmtid = "explain plan set queryno=<queryno> for <sql>"
            expl_id = CStr(opt.db2explain_queryno(db))
        ElseIf db_type = "E" Then
            '---------- note : this has not been carfully set to support options like number
            stmt = "set showplan on"
            ' Showplan is switched on for the session, the SQL runs unchanged, and showplan is
            ' switched off after the plan is shown below.
            rc_s = SQLExecD(db, stmt, False, "", True, True, Nothing, 0)
            If rc_s <> "" Then
                MsgBox("Error switching on showplan" & Chr(13) & Chr(10) & rc_s)
                Return qheading
            End If
            stmtid = "<sql>"
        ElseIf db_type = "C" Then
            If opt.idms_access_plan_name.value = "" Or opt.idms_access_code_name.value = "" Then
                MsgBox("Before you can use this feature, you must configure AQT with the name of the ACCESS_PLAN and ACCESS_CODE tables to be used")
                dbaoptions.db = db
                dbaoptions.start_tab = "explain"
                dbaoptions.Show()
                Return qheading
            End If
            '--------- ok ----- there is no way to insert a row with a  number
            '--------- into an idms table, so what we do is call the
            '--------- explain proecssing on the table, with a number chosen to be the 
            '--------- last number in the table  +1, and then when it returns, we can
            '--------- always delete any previous entry with that number. So we need 
            '--------- to issue sql to find the previously used number
            stmt = "select max(SECTION) from " &
            opt.idms_access_plan_name.value
            '--------11.5.11-----NOTE : this does not work if the table is empty
            disp_colinfo_array_new(db, stmt, statsql, comabort, True, "", "", "", Nothing, Nothing, -1, "")
            If query_results_rows > 0 And query_results_cols > 0 Then
                ' The next statement number is the current maximum plus one, so a maximum of 41
                ' gives 42. No row gives -1, which becomes 0, and 32767 wraps to 0.
                qid = Val(query_results(1, 1))
            Else
                qid = -1
            End If
            If qid = 32767 Then
                qid = 0
            Else
                qid = qid + 1
            End If
            ' The SQL is quoted once inside the explain statement, and the whole explain statement
            ' is then quoted again.
            s = clean_text(s, 0)
            s = "explain statement " & quote_string(db, s, False) & " statement number " & qid & " into table " &
            opt.idms_access_plan_name.value
            s = quote_string(db, s, False)
            If stmtid = "" Then stmtid = "explain statement <sql> statement number <id> into table <plantab>"
            expl_id = CStr(qid)
            stmt_param = opt.idms_access_plan_name(db)
            SQLHistory.expl = CStr(qid)
        Else
            MsgBox("This function is not available for this database")
            Return qheading
        End If
        If opt_enable_parms = True Then
            s = parms_replace(s)
        End If
        stmt = do_expl_replace(stmtid, s, expl_id, stmt_param)
        stmt = Trim(stmt)
        statsql.Text = "Explaining SQL..."
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The parameter path needs both a "?" in the template and a statement beginning with "{".
        ' Up to 20 parameters are gathered into c, and the return code is read back from them into
        ' rc.
        If InStr(stmtid, "?") > 0 And stmt.StartsWith("{") Then
            'there is a parameter to fill in
            c = New Microsoft.VisualBasic.Collection
            For i = 1 To 20
                do_expl_parm(db.db_group, i, s, expl_id, stmt_param, c)
            Next
            sql_gotsomeparms = True
            do_sql_new(db, stmt, opt.maxrows.value, opt.maxcol.value, Nothing, "N", ok, t, errno, True, statsql, comabort, Nothing,
                       False, False, False, True, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, c, Nothing, Nothing, Nothing, "")
            If ok Then t = ""
            get_expl_rc(db.db_group, rc, t, c)
            ok = (rc = 0)
            elap = qr.elap
        Else
            'no parameter on this statement
            t = SQLExecD(db, stmt, False, "", True, True, Nothing, rc)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        statsql.Text = "SQL Explained"

        If db_type = "E" Then
            t = clean_sybase_explain(t)
            msg_box(t, dbamdi, "Explain Plan",
                    False, True, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
            stmt = "set showplan off"
            t = SQLExecD(db, stmt, False, "", True, True, Nothing, 0)
        Else

            ' A non-empty t is shown as the status. rc of 1 still opens the explain window and
            ' keeps the message as the result, while any other code jumps to the schema restore.
            If t <> "" Then
                statsql.Text = t
                qheading = t
                If rc = 1 Then
                    'could be that explain table has not been created, give user 
                    'the option to do this !!
                    show_output = True
                Else
                    GoTo skip_show_result
                End If
            End If
            ' The current schema is cleared for display and put back at skip_show_result. sn is
            ' set only here, so earlier jumps restore nothing.
            If db_type = "D" Then
                'am going to show explain result...so I will need to
                'lose schema....
                sn = get_schema(db)
                If sn <> "" Then
                    set_schema(db, "")
                End If
            End If
            If db_type = "D" Or db_type = "3" Then
                'pretty the query for display and history
                stmt = Get_System_Query_Text(db, db.db_group.explain_timestamp)
                expl_schema = get_db2390_explain_schema(db, opt.db2explain_schema(db))
                ' For type D, the explain schema is overridden: no prefix when
                ' db.ExplainTablesExist, else "SYSTOOLS.". ok is reused for that test.
                If expl_schema = "" Then
                    s = ""
                Else
                    s = expl_schema & "."
                End If
                If db.aqt_type = "D" Then
                    ok = db.ExplainTablesExist
                    If ok Then
                        s = ""
                    Else
                        s = "SYSTOOLS."
                    End If
                End If
                stmt = Replace(stmt, "<schema>", s, , , vbTextCompare)
                If stmt <> "" Then
                    ' The first column of the first row returned is saved as the history's explain
                    ' reference.
                    disp_colinfo_array_new(db, stmt, statsql, comabort, True, "", "", "", Nothing, Nothing, -1, "")
                    If query_results_rows > 0 Then
                        SQLHistory.expl = query_results(1, 1)
                    End If
                End If
            End If

            If do_history Then
                'history sql 
                SQLHistory.result = Replace(t, Chr(1), Chr(13) & Chr(10))
                If SQLHistory.result = "" Then
                    SQLHistory.result = "SQL explained OK"
                End If
                SQLHistory.elapsed = elap
                history_write_one(history_filename_new, SQLHistory.To_String(opt.hist_sql_length.value))
                SQLHistory.have_written_record = True
            End If
            ' When rc was 1 the message stays as the result. Otherwise the result becomes the
            ' fixed success text.
            If Not show_output Then

                qheading = "SQL Explained"
                statsql.Text = "Showing Explain window"

            End If
            dbaexpl.db = db
            ' ShowDialog is modal, so the schema restore and return happen only after the explain
            ' window closes.
            dbaexpl.ShowDialog()
        End If
skip_show_result:
        'NEED TO RESET SCHEMA
        If db_type = "D" And Not sn = "" Then
            set_schema(db, sn)
        End If
        Return qheading

    End Function

End Class
