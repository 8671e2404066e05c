' Handles mouse events on the query builder's column, where and join grids, writing each change
' into the QB query object and the grid cells together, and then rebuilds the SQL text through
' gensql. The column grid keeps sort and group positions as rankings from 1 up. Each rank is
' stored both in grid cells 6 and 8 and in the QCol objects held in each row's Tag. The where grid
' toggles AND/OR and bracket counts on the QWhere in the row Tag. Helper routines add columns and
' joins to QB, delete tables, and copy saved Qopt settings into the option controls while formload
' is set to "y".
Partial Friend Class dbagui
    Inherits System.Windows.Forms.Form

#Region "Global variables"

#End Region

#Region "Controls"

#End Region

#Region "Events"

    ''' <summary>
    ''' The sender is the join grid's DataRow: its Tag holds the QJoin, and cell 4 holds the chosen
    ''' join type.
    ''' </summary>
    Public Sub xgjoins_cmb_click(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo xj_drt_cvc
        Dim row As Xceed.Grid.DataRow
        Dim qjoin As QJoin

        ' Exits while the join grid is loading, so filling the cells does not overwrite join types
        ' or regenerate SQL.
        If QB Is Nothing Or xgjoins_loading Then Exit Sub

        row = sender
        qjoin = row.Tag
        qjoin.jointype = row.Cells(4).Value
        gensql(db)
        Exit Sub

xj_drt_cvc:
        err_msg_simple("xj_drt_cvc", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Column 6 is the sort rank, column 7 the sort direction and column 8 the group rank. A left
    ''' click on an unranked column appends it after the highest rank. A left click on a ranked
    ''' column swaps it with the next rank down the list. With A=1, B=2, C=3, a left click on B sets
    ''' C to 2 and B to 3. A right click on rank 1 removes it and shifts every other rank up by one.
    ''' A right click on a higher rank swaps it with the rank above.
    ''' </summary>
    Public Sub xgcols_cell_mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error GoTo L1

        Dim cl As Xceed.Grid.Cell
        Dim ordval As Short
        Dim col, col2 As QCol
        Dim colrow, row As Xceed.Grid.DataRow
        Dim whatcol As Short
        Dim dochg As Boolean

        cl = sender
        colrow = cl.ParentRow
        whatcol = cl.ParentColumn.Index
        col = colrow.Tag
        Select Case whatcol

            Case 6
                ' Val of an empty cell gives 0, so a column that is not sorted reads as rank 0.
                ordval = Val(cl.Value)
                If e.Button = MouseButtons.Left Then
                    If ordval = 0 Then
                        ' add to sort order
                        colrow.Cells(7).Value = "Asc"
                        col.SortAsc = True
                        ' The highest rank is taken from QB.QCols rather than the grid. If the
                        ' ranks reach 2, the new column gets 3.
                        For Each col2 In QB.QCols
                            If col2.SortOrder > ordval Then ordval = col2.SortOrder
                        Next
                        ordval = ordval + 1
                        cl.Value = CInt(ordval)
                        col.SortOrder = ordval
                    Else
                        ' If no row holds ordval+1 the column is already last, and nothing is
                        ' swapped.
                        For Each row In xgcols.DataRows
                            If Val(row.Cells(6).Value) = (ordval + 1) Then
                                row.Cells(6).Value = CInt(ordval)
                                col2 = row.Tag
                                col2.SortOrder = ordval
                                cl.Value = ordval + 1
                                col.SortOrder = ordval + 1
                                Exit For
                            End If
                        Next
                    End If
                    dochg = True
                    set_xgcols_msg(cl)
                Else
                    ' With A=1, B=2, C=3, a right click on A clears A; the loop then sets B to 1
                    ' and C to 2. The cleared row reads 0 and is skipped.
                    If ordval = 1 Then
                        ' remove from sort order
                        colrow.Cells(6).Value = Nothing
                        colrow.Cells(7).Value = Nothing
                        col.SortOrder = 0
                        For Each row In xgcols.DataRows
                            ordval = Val(row.Cells(6).Value)
                            If ordval > 0 Then
                                row.Cells(6).Value = ordval - 1
                                col2 = row.Tag
                                col2.SortOrder = ordval - 1
                            End If
                        Next
                    ElseIf (ordval > 1) Then
                        For Each row In xgcols.DataRows
                            If Val(row.Cells(6).Value) = (ordval - 1) Then
                                row.Cells(6).Value = CInt(ordval)
                                col2 = row.Tag
                                col2.SortOrder = ordval
                                cl.Value = ordval - 1
                                col.SortOrder = ordval - 1
                                Exit For
                            End If
                        Next
                    End If
                    dochg = True
                    set_xgcols_msg(cl)
                End If

            ' The direction toggles only when the cell already says Asc or Desc. An unsorted
            ' column has an empty cell, so clicks on it change nothing and no SQL is regenerated.
            Case 7
                If cl.Value = "Asc" Then
                    cl.Value = "Desc"
                    col.SortAsc = False
                    dochg = True
                ElseIf cl.Value = "Desc" Then
                    cl.Value = "Asc"
                    col.SortAsc = True
                    dochg = True
                End If

            ' Group ranks follow the same append, swap and remove rules as sort ranks, but they
            ' have no direction column.
            Case 8
                ordval = cl.Value
                If e.Button = MouseButtons.Left Then
                    If ordval = 0 Then
                        ' add to group order
                        For Each col2 In QB.QCols
                            If col2.GroupOrder > ordval Then ordval = col2.GroupOrder
                        Next
                        ordval = ordval + 1
                        cl.Value = CInt(ordval)
                        col.GroupOrder = ordval

                    Else
                        For Each row In xgcols.DataRows
                            If Val(row.Cells(8).Value) = (ordval + 1) Then
                                row.Cells(8).Value = CInt(ordval)
                                col2 = row.Tag
                                col2.GroupOrder = ordval
                                cl.Value = ordval + 1
                                col.GroupOrder = ordval + 1
                                Exit For
                            End If
                        Next

                    End If
                    set_xgcols_msg(cl)
                    dochg = True
                Else
                    ' Removing rank 1 clears only this cell, then renumbers every other ranked row
                    ' down by one.
                    If ordval = 1 Then
                        ' remove from group order
                        cl.Value = Nothing
                        col.GroupOrder = 0
                        For Each row In xgcols.DataRows
                            ordval = Val(row.Cells(8).Value)
                            If ordval > 0 Then
                                row.Cells(8).Value = ordval - 1
                                col2 = row.Tag
                                col2.GroupOrder = ordval - 1
                            End If
                        Next
                    ElseIf (ordval > 1) Then
                        For Each row In xgcols.DataRows
                            If Val(row.Cells(8).Value) = (ordval - 1) Then
                                row.Cells(8).Value = CInt(ordval)
                                col2 = row.Tag
                                col2.GroupOrder = ordval
                                cl.Value = ordval - 1
                                col.GroupOrder = ordval - 1
                                Exit For
                            End If
                        Next
                        cl.Value = ordval - 1
                        col.GroupOrder = ordval - 1
                    End If
                    dochg = True
                End If

        End Select
        ' SQL is regenerated only when a branch actually changed a rank or a direction.
        If dochg Then gensql(db)
        Exit Sub

L1:
        err_msg_simple("xgcols_MouseDown", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Shows the help text for whichever column cell the pointer has entered.
    ''' </summary>
    Public Sub xgcols_cell_mouseenter(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim cl As Xceed.Grid.Cell

        cl = sender

        set_xgcols_msg(cl)

    End Sub

    ''' <summary>
    ''' Looks up the message for this cell's column and row. An empty message leaves the footer and
    ''' the screen message unchanged.
    ''' </summary>
    Private Sub set_xgcols_msg(ByVal c As Xceed.Grid.Cell)
        On Error GoTo L1
        Dim msg As String

        msg = get_cols_msg(c.ParentColumn.Index, c.ParentRow)

        If msg <> "" Then
            xgcols_footer.Text = msg
            If showhelper Then
                Dim msgwidth As Short
                ' Column 2 passes 3 as the width argument to do_screen_msg; every other column
                ' passes 1.
                If c.ParentColumn.Index = 2 Then
                    msgwidth = 3
                Else
                    msgwidth = 1
                End If
                do_screen_msg(msg, Me, Len(msg), msgwidth, "")
            End If
        End If
        Exit Sub
L1:
        err_msg_simple("colmsg", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Clears the footer and passes an empty message with width 0 to do_screen_msg.
    ''' </summary>
    Public Sub xgcols_cell_mouseleave(ByVal sender As Object, ByVal e As System.EventArgs)

        On Error Resume Next
        Dim msg As String = ""
        xgcols_footer.Text = msg
        If showhelper Then
            do_screen_msg(msg, Me, Len(msg), 0, "")
        End If

    End Sub

    ''' <summary>
    ''' Rows whose Tag is not a QWhere are ignored. Column 0 toggles the AND/OR joining this
    ''' condition to the one before it. Columns 1 and 3 count open and close brackets: a left click
    ''' adds one, and a right click removes one but never goes below zero. Any change rebuilds the
    ''' where text and the full SQL.
    ''' </summary>
    Public Sub xgwhere_cell_mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error GoTo L1
        Dim cell As Xceed.Grid.DataCell
        Dim whatcol As Integer
        Dim w As QWhere
        Dim dochg As Boolean
        Dim row As Xceed.Grid.DataRow
        Dim mv As Boolean
        Dim msg As String
        Dim idx As Integer

        cell = sender
        If cell Is Nothing Then
            Exit Sub
        End If
        row = cell.ParentRow
        If Not TypeOf row.Tag Is QWhere Then
            Exit Sub
        End If
        w = row.Tag
        whatcol = cell.ParentColumn.Index
        'returns the index for the selected row in the current dataview
        idx = xgwhere.GetSortedDataRows(False).IndexOf(row)
        dochg = False
        mv = False
        Dim w1 As QWhere
        w1 = row.Tag
        Select Case whatcol
            Case 0
                ' The first displayed condition ignores clicks on the operator column.
                If idx > 0 Then
                    If cell.Value = "AND" Then
                        w1.prevop = "OR"
                    ElseIf cell.Value = "OR" Then
                        w1.prevop = "AND"
                    End If
                    cell.Value = w1.prevop '--v5 show change in gui
                    dochg = True
                End If
            Case 1
                If e.Button = MouseButtons.Left Then
                    'left mouse button
                    w1.leftbrak = w1.leftbrak + 1
                    mv = True
                Else
                    'right mouse button
                    If w1.leftbrak = 0 Then Exit Sub
                    w1.leftbrak = w1.leftbrak - 1
                End If
                ' The cell shows the bracket repeated leftbrak times, so a count of 2 displays as
                ' "((".
                cell.Value = New String("(", Val(CStr(w1.leftbrak))) '--v4
                dochg = True
            Case 3
                If e.Button = MouseButtons.Left Then
                    'left mouse button
                    w1.rightbrak = w1.rightbrak + 1
                    mv = True
                Else
                    'right mouse button
                    If w1.rightbrak = 0 Then Exit Sub
                    w1.rightbrak = w1.rightbrak - 1
                End If
                cell.Value = New String(")", Val(CStr(w1.rightbrak))) '--v4
                dochg = True
        End Select
        If dochg Then
            txtwhere.Text = QB.GenWhereText(db, chkwnum.Checked, 0, "", False)
            gensql(db)
        End If
        ' Left clicks on either bracket column show the help text stored in column 1's Tag.
        If mv Then
            msg = xgwhere.Columns(1).Tag
            do_screen_msg(msg, Me, 60, 1, "")
        End If
        Exit Sub
L1:
        err_msg_simple("xgw_md", Err.Description, "")
    End Sub

    ''' <summary>
    ''' The footer is always set, even to an empty message. The screen message appears only when the
    ''' helper is on and the text is not empty.
    ''' </summary>
    Public Sub xgwhere_cell_mouseenter(ByVal sender As Object, ByVal e As System.EventArgs)
        'mouse_enter event
        On Error GoTo L1
        Dim msg As String
        Dim cell As Xceed.Grid.Cell
        Dim whatcol As Integer

        cell = sender
        whatcol = cell.ParentColumn.Index
        msg = get_where_msg(whatcol, CStr(cell.Value))
        xgwhere_footer.Text = msg
        If showhelper And msg <> "" Then
            do_screen_msg(msg, Me, Len(msg), 1, "")
        End If
        Exit Sub
L1:
        err_msg_simple("wme", Err.Description, "")

    End Sub

    ''' <summary>
    ''' The footer is reset to the message get_where_msg returns for column 5 with an empty value,
    ''' and the screen message is cleared.
    ''' </summary>
    Public Sub xgwhere_cell_mouseleave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim msg As String = ""
        On Error Resume Next
        xgwhere_footer.Text = get_where_msg(5, "")
        If showhelper Then
            do_screen_msg(msg, Me, Len(msg), 0, "")
        End If

    End Sub

#End Region

#Region "Functions"
    ''' <summary>
    ''' Enables the where grid's up and down buttons from the current row's displayed position. With
    ''' 3 rows and the current row at position 2, up is enabled and down is disabled. Both buttons
    ''' are disabled when the grid is empty or the current row is not a data row.
    ''' </summary>
    Public Sub xgwhere_set_updown()
        On Error Resume Next
        If xgwhere.DataRows.Count = 0 Or xgwhere.CurrentRow Is Nothing Or Not TypeOf xgwhere.CurrentRow Is Xceed.Grid.DataRow Then
            comwup.Enabled = False
            comwdown.Enabled = False
            Exit Sub
        End If
        Dim idx As Short = xgwhere.GetSortedDataRows(False).IndexOf(xgwhere.CurrentRow)
        comwup.Enabled = idx > 0
        comwdown.Enabled = idx < xgwhere.DataRows.Count - 1
    End Sub

    ''' <summary>
    ''' Creates a QB column for a table column. The expression is the formatted correlation name
    ''' with a dot, when the table has one, followed by the formatted column name.
    ''' </summary>
    Private Sub addto_colexpressions(ByRef db As AQTDatabase, ByVal tabcol As QTabCol)
        On Error GoTo L1
        Dim col As QCol
        Dim coltab As QTab

        col = QB.AddCol()
        col.TabCol = tabcol
        coltab = tabcol.Tab
        If Len(coltab.Correl) > 0 Then
            col.Expression = format_col_name(db, coltab.Correl, True, False) & "."
        End If
        col.Expression = col.Expression & format_col_name(db, col.colname, False, False)

        ' For DB2 with AS400 headers turned on, the alias is the column's display name. If that is
        ' blank, it falls back to the column description, cleaned with a length argument of 30.
        If db.db2type = True And opt.as400_show_headers(db) Then
            col.asname = tabcol.DisplayName
            If col.asname = "" Then
                col.asname = clean_text3(tabcol.coldesc, 30, False)
            End If
        End If

        ' Marking the column as in the SQL lets colselall skip it on later calls.
        tabcol.insql = True
        Exit Sub

L1:
        err_msg_simple("addcolx", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Rebuilds the SQL from QB and shows it in txtsql. For a child window it also sends the SQL to
    ''' the parent window.
    ''' </summary>
    Public Sub gensql(ByRef db As AQTDatabase)
        On Error GoTo L1

        Dim sql As String
        Dim ckh As String

        xdb_join.xdb_join = False
        sql = QB.GenSQL(db, "") 'gets main sql from query builder object
        If parent_window IsNot Nothing Then
            'this is a child query builder object
            'put a warning in the top of the sql and send the parent this sql
            If parent_window.IsDisposed Then
                MsgBox("Note: parent Query Builder window has been closed")
                parent_window = Nothing
            End If
        End If
        If parent_window IsNot Nothing Then
            ckh = "--Note: this is a Table Expression for another Query Builder window" & vbCrLf
        Else
            ckh = ""
        End If
        ' The note line goes only into txtsql; sql_newsql and the parent receive the SQL without
        ' it.
        txtsql.Text = ckh & sql
        sql_newsql = sql 'for use in the cancel command if the table gets deleted(from - optdeletetab_click())

        If parent_window IsNot Nothing Then
            'this is a child Query Builder window
            parent_window.child_sql_changed(sql, parent_QTab, Me)
        End If
        Exit Sub
L1:
        err_msg_simple("gensql", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Copies a QTabJoin's type, source and column pairs into a new QB join between tab1 and tab2.
    ''' Each pair is looked up by name in its own table.
    ''' </summary>
    Public Sub sql_addjoin(ByRef TabJoin As QTabJoin, ByRef tab1 As QTab, ByVal tab2 As QTab)
        Dim qjoin As QJoin
        Dim JoinCol As QJoinCol, tabjoincol As QTabJoinCol
        On Error GoTo L1

        If tab1 Is Nothing Or tab2 Is Nothing Then
            emsg("sqladdjoin1")
            Exit Sub
        End If
        qjoin = QB.AddJoin(tab1, tab2, TabJoin.join_type, TabJoin.join_source)
        qjoin.JoinWhere = Nothing
        For Each tabjoincol In TabJoin.JoinCols
            JoinCol = qjoin.AddJoinCol
            JoinCol.TabCol1 = tab1.FindCol(tabjoincol.colname)
            JoinCol.TabCol2 = tab2.FindCol(tabjoincol.rel_colname)
            JoinCol.Func1 = tabjoincol.func
            JoinCol.Func2 = tabjoincol.relfunc
            ' If the name matches no column and no function is given, the name text itself is
            ' stored as the function, so the join side is kept as an expression.
            If JoinCol.TabCol1 Is Nothing And JoinCol.Func1 = "" Then
                JoinCol.Func1 = tabjoincol.colname
            End If
            If JoinCol.TabCol2 Is Nothing And JoinCol.Func2 = "" Then
                JoinCol.Func2 = tabjoincol.rel_colname
            End If
            JoinCol.JoinOp = tabjoincol.joinop
        Next

        Exit Sub

L1:
        err_msg_simple("sql_addjoin", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Resizes the canvas before QB removes the table, then sets opt_chgtabs and clears
    ''' old_screen_msgid.
    ''' </summary>
    Public Sub sql_delete_table(ByRef tab As QTab)
        On Error GoTo L1

        SetCanvasSize()
        QB.DeleteTab(tab)

        opt_chgtabs = True
        old_screen_msgid = ""
        Exit Sub

L1:
        err_msg_simple("sql_delete_table", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Removes every QB column for the table, then rebuilds the column grid, the table column
    ''' selections and the SQL, in that order. This routine has no error handler.
    ''' </summary>
    Public Sub sql_colselnone(ByRef tab As QTab)

        QB.DeleteAllColsForTable(tab)
        build_colgrid()
        set_tabcols_sel()
        gensql(db)

    End Sub

    ''' <summary>
    ''' Adds only the columns not yet in the SQL, so running it twice adds no duplicates. The grid,
    ''' the selections and the SQL are each rebuilt once, after the loop.
    ''' </summary>
    Public Sub colselall(ByRef db As AQTDatabase, ByRef tab As QTab)
        On Error GoTo L1
        Dim tabcol As QTabCol
        If tab Is Nothing Then Exit Sub

        For Each tabcol In tab.Cols
            If Not tabcol.insql Then
                Call addto_colexpressions(db, tabcol)
            End If
        Next

        build_colgrid()
        set_tabcols_sel()
        gensql(db)
        Exit Sub

L1:
        err_msg_simple("colselall", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Copies Qopt and QB settings into the option controls. formload is set to "y" while this runs
    ''' and restored afterwards, on both the normal and the error path. The option arrays are
    ''' indexed directly by the stored option values.
    ''' </summary>
    Public Sub build_options()
        Dim save_formload As String

        On Error GoTo L1

        save_formload = formload
        formload = "y"

        optcolcase(Qopt.colnames_case).Checked = True
        opttabcase(Qopt.tabnames).Checked = True
        optkeycase(Qopt.keywords_case).Checked = True
        optinnerjoin(Qopt.inner_jtype).Checked = True
        optouterjoin(Qopt.outer_jtype).Checked = True
        chkbtab.CheckState = Qopt.tabb
        chkbon.CheckState = Qopt.onb
        chkbkey.CheckState = Qopt.keyb
        chkbwhere.CheckState = Qopt.whereb
        chkqual.CheckState = IIf(Qopt.qual, 1, 0)
        chkqualcase.CheckState = IIf(Qopt.qualcase, 1, 0)
        optbcol(Qopt.colb).Checked = True
        optordname(Qopt.ordnames).Checked = True
        optgroupname(Qopt.groupnames).Checked = True
        chkselast.CheckState = IIf(Qopt.selast, 1, 0)

        ' The label on outer-join option 1 depends on db.aqt_type. Type "I" hides inner-join
        ' option 1 and forces both selections, overriding the values set above. Unlisted types
        ' hide outer option 1 and select option 0.
        Select Case db.aqt_type
            Case "O", "B"
                optouterjoin(1).Text = "Tab1 = Tab2(+)"
                optouterjoin(1).Visible = True
            Case "E", "M"
                optouterjoin(1).Text = "Tab1 *= Tab2"
                optouterjoin(1).Visible = True
            Case "I"
                optouterjoin(1).Text = "Tab1, OUTER Tab2"
                optouterjoin(1).Visible = True
                optouterjoin(1).Checked = True
                optinnerjoin(1).Visible = False
                optinnerjoin(0).Checked = True
            Case Else
                optouterjoin(1).Visible = False
                optouterjoin(0).Checked = True
        End Select

        opttabid(Qopt.tabid_opt).Checked = True

        vstabid0.Value = Qopt.tabid_numchars 'need to reset these because sets back to 0 from not showing when switching between +/-
        vstabid1.Value = Qopt.tabid_numchars_end
        vsoff0.Value = Qopt.tabid_numchars_off
        vsoff1.Value = Qopt.tabid_numchars_end_off
        txttabid0.Text = Qopt.tabid_numchars.ToString()
        txttabid1.Text = Qopt.tabid_numchars_end.ToString()
        txtoff0.Text = Qopt.tabid_numchars_off.ToString()
        txtoff1.Text = Qopt.tabid_numchars_end_off.ToString()
        chksavepos.CheckState = IIf(Qopt.savepos, 1, 0)
        chknewcols.CheckState = IIf(Qopt.newcols, 1, 0)
        chksortcol.CheckState = IIf(Qopt.sortcols, 1, 0)
        chkAS.Checked = Qopt.useAS
        chkQualCol.Checked = Qopt.QualCol

        txtsqlheight.Text = CStr(optsql_gui_height)
        txtsqlwidth.Text = CStr(optsql_gui_width)
        ' The comments, the fetch text and the initial text come from the QB object rather than
        ' from Qopt.
        txtcomm.Text = QB.Comments
        txtfetch.Text = QB.EndBit
        txtinitial.Text = QB.SelBit

        formload = save_formload

        Exit Sub

L1:
        formload = save_formload
        err_msg_simple("build_options", Err.Description, "")

    End Sub
#End Region

End Class
