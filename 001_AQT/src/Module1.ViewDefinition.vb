' Turns a view's stored SQL text, read from the shared query_results array, into a readable
' breakdown in an Xceed grid, or, for stype "Q", opens the text in a query window. get_viewdef_xg
' joins and reformats the text, splits off a trailing with clause and parses the statement into a
' query_info. It then calls sql_splitup_into_parts to get the from text, the group/having/order
' tail and one expression per selected column. Column names come from tabinfo after get_colinfo.
' The two get_vals overloads fill a ListBox or ComboBox from get_vals_coll.
Option Strict Off
Option Explicit On

Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic.ControlChars
Imports System.Management


Partial Module Module1

    ''' <summary>
    ''' Fills xg with one header row, then one row per view column pairing its name with its select
    ''' expression, then rows for the from text, each where condition, the with clause and the
    ''' group/having/order tail; gridno 3 or 4 also copies the first cell into ec.
    ''' </summary>
    Sub get_viewdef_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef gridno As Short, ByRef stype As String, ByRef creator As String, ByRef Tname As String, ByRef creator_id As String, ByRef tname_id As String, ByRef sgrid As Boolean, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, ByRef ec As Syncfusion.Windows.Forms.Edit.EditControl, ByVal abortbutton As ToolStripButton)
        On Error GoTo L3
        Dim gui As dbagui
        Dim ntemp As String
        Dim wasError As Boolean = False
        Dim op As Short = 0
        wasError = False

        Dim selectpos As Integer, frompos As Integer, groupbypos As Integer, wherepos As Integer, colnamespos As Integer, wordpos As Integer, endpos As Integer
        selectpos = 0 : frompos = 0 : wherepos = 0 : groupbypos = 0 : wordpos = 0 : endpos = 0 : colnamespos = 0
        Dim qinfo As query_info : qinfo = Nothing
        init_query_info_type(qinfo)
        Dim sqlselcols As String = ""
        Dim sqlselcolnames As String = ""
        Dim n As Short = 0
        Dim colnames As String = ""
        Dim selcols As String = ""
        Dim groupby As String = ""
        Dim wher As String = ""
        Dim wherclause As String = ""
        Dim sqlcollc As Collection = New Collection
        Dim strSql As String = ""
        Dim withclause As String = ""
        Dim tanm As String
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' From here any error goes to L2, which still resizes the grid and then reports the error,
        ' instead of the bare report at L3.
        On Error GoTo L2
        If dbug = True Then mod_trace("get_viewdef", creator, Tname, stype, CStr(query_results_rows), "", "", "", "") 'temp debug line
        wasError = False

        xg.Columns.Clear()
        xg.DataRows.Clear()

        grid_setcols_xg(xg, "View Columns,Column Definition", "", False, "", "", "", True, "", False, "")
        tanm = get_tabname(db, creator, Tname, False, "", False, False, "")
        strSql = ""
        ' query_results must already hold the view text in column 1, one piece per row; pieces are
        ' joined with trailing blanks removed and nothing inserted between them.
        If query_results_rows = 0 Or query_results_cols = 0 Then
            MsgBox("View definition could not be found")
            Exit Sub
        End If
        For op = 1 To query_results_rows
            strSql = strSql & RTrim(query_results(op, 1))
        Next
        If Right(strSql, 1) = ";" Then
            strSql = VB.Left(strSql, Len(strSql) - 1)
        End If
        strSql = get_viewtext_format(db, strSql, tanm, True, True, True)
        ' A " with " is split off only when it starts within the last SQL_DATA_SOURCE_READ_ONLY
        ' characters, so a with inside the body stays in strSql; the split-off text becomes its
        ' own row near the end.
        frompos = InStrRev(strSql, " with ", -1, CompareMethod.Text)
        If frompos = 0 Or frompos < Len(strSql) - SQL_DATA_SOURCE_READ_ONLY Then
            'skip
        Else
            withclause = Trim(Mid(strSql, frompos + 1))
            strSql = Trim(VB.Left(strSql, frompos))
        End If
        '********  MOST OF THE REST OF THIS ACTUALLY DEALS WITH REGULAR TABLES AND VIEWS THAT HAVE NO "WITH" CLAUSES
        splitsql_queryinfo(db, strSql, qinfo, False, False)

        ' Empty text or a parse that found no SELECT means the object is shown as "(not a view)"
        ' and the column breakdown is skipped.
        If Len(Trim(strSql)) = 0 Or query_results_rows = 0 Or qinfo.pos_sel = 0 Then
            xg.HorizontalAlignment = 0  'LEFT
            grid_add_row(xg, "(not a view)")
            GoTo SKIP
        End If

        'check to see if there is an AS clause
        wordpos = FindString(Left(strSql, qinfo.pos_sel), 1, outlen, "(", False, "", False, "", False, False)
        ' No "(" before the AS, or one only after it, means the view has no explicit column list,
        ' so the names are taken from the table's column info instead.
        colnamespos = FindString(UCase(Left(strSql, qinfo.pos_sel)), 1, outlen, " AS ", True, "", False, "", False, False)

        flag1 = False
        If wordpos = 0 Or wordpos > colnamespos Then
            endpos = colnamespos
            'gather the columns as they show in the query
            'construct from the table list and put the code into
            'strSql
            n = get_colinfo(db, "", creator, Tname, "", creator_id, tname_id, stat, ca, False, False, False, "", Nothing, False, "T", True, "")



            If stype = "Q" Then
                Temp = "("
                op = 0


                For Each tc As column_type In tabinfo(n).cols

                    op = op + 1
                    ' IIf closes the list after the last column, so columns A and B build "(A, B)
                    ' ", which is then spliced in at the AS position.
                    Temp = Temp & tc.Name & IIf(op = tabinfo(n).cols.Count, ") ", ", ")
                Next
                If endpos > 0 Then
                    strSql = VB.Left(strSql, endpos) & Temp & Mid(strSql, endpos + 1)
                End If
            Else
                For Each tc As column_type In tabinfo(n).cols

                    grid_add_row(xg, tc.Name)
                Next
            End If
            flag1 = True
        End If
        ' The "Q" path shows the whole statement in a single wrapping row, hides the second column
        ' and hands the text and view owner to a new query form; it never reaches the column
        ' breakdown.
        If stype = "Q" Then
            '---------------------------------------------------------------------------------------
            'more than just the column definitions (we assume there is no "with" statement in the view we are showing 
            '---------------------------------------------------------------------------------------
            xg.WordWrap = True
            xg.DataRowTemplate.MinHeight = CInt(opt.db_rowheight(db) / 10)
            xg.DataRowTemplate.MaxHeight = 10000
            xg.Columns(0).Title = "View Definition (click to see in full or to copy)"
            xg.Columns(1).Visible = False
            xg.DataRows.Clear()
            grid_add_row(xg, Trim(strSql))
            xg.HorizontalAlignment = 0  'LEFT
            gui = dbamdi.getguiform(False, True)
            gui.queryname = ""
            gui.querytime = ""
            gui.query_read_only = False
            gui.db = db
            gui.dbname = db.Name
            gui.SetSQL(strSql)
            gui.dbasql_form = Nothing
            gui.viewowner = creator
            gui.setgui(0)
            gui.Show()
            gui.Activate()
            GoTo SKIP
        Else
            n = get_colinfo(db, "", creator, Tname, "", creator_id, tname_id, stat, ca, False, False, False, "", Nothing, False, "T", True, "")
        End If

        ' groupby receives the from text and wher the group/having/order tail, so the names of
        ' these locals do not match what they hold.
        sql_splitup_into_parts(db, qinfo, stat, ca, selcols, groupby, wher, sqlcollc, abortbutton)

        xg.WordWrap = True


        ' ntemp becomes the header: the text before the column list, or through "SELECT " when no
        ' list position was recorded; its AS part goes to the second cell and it is cut just after
        ' the first "(".
        If qinfo.pos_collist > 1 Then
            ntemp = VB.Left(strSql, qinfo.pos_collist - 1)
        Else
            ntemp = VB.Left(strSql, qinfo.pos_sel + 7)
        End If

        colnamespos = InStrRev(ntemp, " AS ", -1, CompareMethod.Text)
        If colnamespos > 0 Then
            sqlselcolnames = Mid(ntemp, colnamespos + 1)
            ntemp = VB.Left(ntemp, colnamespos)
        End If
        wordpos = InStr(ntemp, "(")
        If wordpos > 0 Then
            ntemp = VB.Left(ntemp, wordpos)
        End If
        ' Adds rows until there are cols.Count + 1 of them; with 2 existing rows and 3 columns, op
        ' runs 2 to 3 and adds 2 rows, giving a header plus 3 column rows.
        op = CShort(xg.DataRows.Count)
        For op = op To tabinfo(n).cols.Count
            xg.DataRows.AddNew.EndEdit()
        Next

        xg.DataRows(0).Cells(0).Value = ntemp
        xg.DataRows(0).Cells(1).Value = sqlselcolnames
        op = 0

        For Each tc As column_type In tabinfo(n).cols

            op = op + 1
            xg.DataRows(op).Cells(0).Value = tc.Name

            ' Column names and expressions are matched by position only, so a column with no
            ' matching expression gets an empty definition.
            If op <= sqlcollc.Count Then
                xg.DataRows(op).Cells(1).Value = sqlcollc.Item(op)
            Else
                xg.DataRows(op).Cells(1).Value = ""
            End If
        Next

        op = CShort(tabinfo(n).cols.Count)

        If Len(groupby) > 0 Then
            grid_add_row(xg, "", groupby)
        End If

        ' Splits the where text at the earliest AND, OR or WITH: the part before it becomes a row,
        ' the remainder keeps its connector, and the next search starts after the remainder's
        ' first space so the same connector is not found again; "A=1 AND B=2" gives rows "A=1" and
        ' "AND B=2".
        If Len(qinfo.Where) > 0 Then

            wherclause = qinfo.Where
            frompos = 0
        XXX:
            If frompos < 0 Then GoTo EXX
            frompos = frompos + 1


            wordpos = FindString(UCase(wherclause), frompos, outlen, "AND ", True, "", False, "", False, False)
            groupbypos = FindString(UCase(wherclause), frompos, outlen, "OR ", True, "", False, "", False, False)
            colnamespos = FindString(UCase(wherclause), frompos, outlen, "WITH ", True, "", False, "", False, False)
            endpos = Len(wherclause) ' End of statement

            If wordpos > 0 And wordpos < endpos Then endpos = wordpos
            If groupbypos > 0 And groupbypos < endpos Then endpos = groupbypos
            If colnamespos > 0 And colnamespos < endpos Then endpos = colnamespos

            ' A remainder with no further connector ends the loop and is added whole after EXX.
            If endpos = Len(wherclause) Then GoTo EXX
            frompos = endpos
            grid_add_row(xg, "", Trim(Mid(wherclause, 1, frompos - 1)))
            wherclause = Mid(wherclause, frompos)
            frompos = InStr(wherclause, " ")
            GoTo XXX
        EXX:
            If Len(Trim(wherclause)) > 0 Then
                grid_add_row(xg, "", Trim(wherclause))
            End If
        End If

        If Len(withclause) > 0 Then 'WITH
            grid_add_row(xg, "", withclause)
        End If
        If Len(wher) > 0 Then 'GROUP BY
            grid_add_row(xg, "", wher)
        End If
' Every path, including SKIP and the L2 error handler, returns here so the grid is resized before
' leaving.
XG:
        resize_grid_xg(xg, 1.4)


        grid_resize_rows_xg(xg, db)


        Windows.Forms.Cursor.Current = Cursors.Default
        ' Errors caught at L2 are reported here and also left in errmsg.
        If wasError = True Then
            Dim er As ErrObject
            er = Err()
            err_msg_simple("get_viewdef", er.Description, "")
            errmsg = "Error at get_viewdef " & Err.Description
        End If
        Exit Sub
EXIT2:


        'Skip here if the statement was determine already (not a view)
    SKIP:

        ' And binds tighter than Or, so the row-count test applies only to gridno 4.
        If gridno = 3 Or gridno = 4 And xg.DataRows.Count > 0 Then
            Temp = xg.DataRows(0).Cells(0).Value
            ' Bare line feeds become CRLF; a CRLF already present turns into CR CR LF, which the
            ' next step collapses back to CRLF.
            Temp = Replace(Temp, Microsoft.VisualBasic.ChrW(10), vbCrLf)
            Temp = Replace(Temp, vbCr & vbCr, Microsoft.VisualBasic.vbCr)
            If Not ec Is Nothing Then
                ec.Text = Temp
                ec.MoveToBeginning()
            End If
        End If
        GoTo XG
    L2:
        wasError = True
        GoTo XG
    L3:
        err_msg_simple("get_viewdef_xg", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Returns the select text before the column list in sql_part1, the from text in sql_part2 and
    ''' the group/having/order tail in sql_part3, and appends one expression per selected column to
    ''' sql_cols.
    ''' </summary>
    Sub sql_splitup_into_parts(ByRef db As AQTDatabase, ByRef qinfo As query_info, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, ByRef sql_part1 As String, ByRef sql_part2 As String, ByRef sql_part3 As String, ByRef sql_cols As Collection, ByVal abortbutton As ToolStripButton)
        On Error GoTo L0
        Dim n1 As Short = 0 'character pos.
        Dim n2 As Short = 0 'character pos.
        Dim j, selectpos, frompos, groupbypos, ti As Integer
        Dim sqltemps As String = ""
        Dim tablist As Collection
        Dim tlist As tablist_type
        Dim tq As query_info.table_list_type
        selectpos = 0
        frompos = 0
        groupbypos = 0
        ti = 0
        tablist = New Collection
        Dim tnf, tnc As Short
        tnf = 0 : n1 = 0


        sql_part1 = ""
        sql_part2 = ""
        sql_part3 = ""

        ' With no SQL all three text parts are left empty and sql_cols is not touched.
        If qinfo.sql = "" Then Exit Sub

        sqltemps = UCase(qinfo.sql)

        selectpos = findnb(sqltemps, qinfo.pos_sel + 7, 1, False) - 1 'quick and dirty way to skip over the main select clause (assumes that a.) does not contain a "select" that is buried in it.  b.) only contains a single space after the select.

        If selectpos > 0 Then 'part one is the select text itself
            sql_part1 = Mid(qinfo.sql, 1, selectpos)
        End If
        frompos = findnb(sqltemps, qinfo.pos_from, -1, False) + 1 'the 1st letter of the from clause "FROM"
        groupbypos = qinfo.pos_group
        ' The tail starts at GROUP BY if present, else HAVING, else ORDER BY; this is an order of
        ' preference, not the earliest of the three positions.
        If groupbypos = 0 Then groupbypos = qinfo.pos_having
        If groupbypos = 0 Then groupbypos = qinfo.pos_order

        If groupbypos > 0 Then
            ' ti marks where the from text ends when there is no where clause, so a group or order
            ' clause is not included in sql_part2.
            ti = findnb(sqltemps, groupbypos - 1, -1, False) + 1
        End If

        Debug.Print("sql_splitup_into_parts len=" & Len(qinfo.sql) & " pos2=" & frompos)
        Debug.Print("sql_splitup_into_parts sql=" & qinfo.sql)
        If qinfo.pos_where > 0 Then
            sql_part2 = Trim(Mid(qinfo.sql, frompos, qinfo.pos_where - frompos))
        Else
            If groupbypos > 0 Then ' There could be a group by or order by clause but no where by clause
                sql_part2 = Trim(Mid(qinfo.sql, frompos, (ti - frompos) + 1))
            Else
                sql_part2 = Trim(Mid(qinfo.sql, frompos))
            End If
        End If

        If groupbypos > 0 Then
            sql_part3 = Trim(Mid(qinfo.sql, ti))
        End If


        ' The table list is rebuilt from the parsed tables, using the table name as both the plain
        ' and quoted name and keeping each correlation name for resolving column references.
        tablist.Clear()
        For Each tq In qinfo.table_list
            tlist = New tablist_type
            tlist.tabname = tq.table
            tlist.tabname_quoted = tq.table
            tlist.correl = tq.correl
            tablist.Add(tlist)
        Next

        ' For "SELECT *" every named table's columns are loaded first, then added to sql_cols
        ' table by table in the order the tables appear in the statement.
        If qinfo.collist = "*" Then
            splitsql_getallcols(db, stat, ca, tablist, "")
            tnc = 1
            For Each tlist In tablist
                If Len(tlist.tabname) > 0 Then
                    tnc = tnc + tlist.cols.Count
                End If
            Next
            For Each tlist In tablist
                If Len(tlist.tabname) > 0 Then
                    sql_addalltablecols(db, tlist, sql_cols)
                End If
            Next
        Else

            ' An explicit column list is resolved against tablist, with abortbutton passed so a
            ' long lookup can be stopped.
            splitsql_collist(db, stat, ca, qinfo.collist, tablist, sql_cols, abortbutton)
        End If
        Exit Sub
' Output parameters may be partly filled when an error lands here.
L0:
        err_msg_simple("sql_splitup_into_parts", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Replaces the ListBox contents with up to numrows values of cname from valtname, filtered by
    ''' wclause; empty or all-blank values are listed as "(blank)" so they remain visible and
    ''' selectable.
    ''' </summary>
    Public Sub get_vals(ByRef db As AQTDatabase, ByRef cname As String, ByRef lstval As System.Windows.Forms.ListBox, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, ByRef valtname As String, Optional ByRef wclause As String = "", Optional ByRef numrows As Integer = 500, Optional ByVal coltype As String = "", Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByVal alt_msg As Boolean = False, Optional ByVal actual_colname As String = "")
        On Error GoTo L0
        Dim t, wf As String
        Dim clist As Collection
        lstval.Items.Clear()

        clist = get_vals_coll(db, cname, stat, comabort, valtname, wclause, numrows, coltype, 0, False, abortbutton, 0, alt_msg, actual_colname)

        For Each t In clist
            If Len(Trim(t)) = 0 Then t = "(blank)"
            lstval.Items.Add((t))
        Next
        Exit Sub
L0:
        err_msg_simple("get_vals", Err.Description, "")
        ' errmsg is the shared message text, so the status shows whatever it held when the error
        ' occurred.
        stat.Text = "Get Values failed with: " & errmsg
    End Sub

    ''' <summary>
    ''' Unlike the ListBox overload, this one does not clear the ComboBox, so values are appended to
    ''' any items already there; coltype_short is passed to get_vals_coll as well.
    ''' </summary>
    Public Sub get_vals(ByRef db As AQTDatabase, ByRef cname As String, ByRef lstval As System.Windows.Forms.ComboBox, ByRef stat As ToolStripStatusLabel, ByRef comabort As Button, ByRef valtname As String, Optional ByRef wclause As String = "", Optional ByRef numrows As Integer = 500, Optional ByVal coltype As String = "", Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByRef coltype_short As Short = Nothing)
        On Error GoTo L0
        Dim t, wf As String
        Dim clist As Collection

        clist = get_vals_coll(db, cname, stat, comabort, valtname, wclause, numrows, coltype, coltype_short, False, abortbutton, 0, False, "")
        For Each t In clist
            ' Empty or all-blank values are shown as "(blank)", matching the ListBox overload.
            If Len(Trim(t)) = 0 Then t = "(blank)"
            lstval.Items.Add((t))
        Next
        Exit Sub
L0:
        err_msg_simple("get_vals", Err.Description, "")
        stat.Text = "Get Values failed with: " & errmsg
    End Sub
End Module
