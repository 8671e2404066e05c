' Provides context-choice lists, highlighting of table and column names, and grid and menu
' commands for the dbasql form. The context lists read the current text line, check where the
' cursor sits, and fill the controller either with values from get_vals_coll or with fixed
' keywords. menintvals_Click opens the value list on demand by setting ContextUserList, so
' ShowContextVals runs even when the value option is off. Highlighting queues names from the
' parsed QTabs into keywords_to_add, turns each into a lexem and records it in addedkeywords, so
' the next clear can remove it before fresh ones are added. Hidden grid columns are kept in the
' grid's Tag so they can be shown again.
Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' NotFound is 0, so a KeywordType variable that was never assigned reads as NotFound.
    ''' </summary>
    Public Enum KeywordType
        NotFound = 0
        Sel = 1
        OrderBY = 2
        GroupBy = 3
        SetStmt = 4
        Where = 5
        From = 6
        Update = 7
        Into = 8
        OnStmt = 9
        Jon = 10
    End Enum
    ''' <summary>
    ''' No member has the value 0, so a variable of this type that was never assigned matches none
    ''' of the cases.
    ''' </summary>
    Public Enum ShowContextType
        Keyword = 1
        Column = 2
        Schema = 3
        WhereDialog = 4
        AliasCol = 5
        None = 6
        Table = 7
        Vals = 8
        BlankSQL = 9
        From = 10
    End Enum

    ''' <summary>
    ''' One queued highlight entry; format is the lexem FormatName it gets ("Table" or "Column" in
    ''' HighlightTableCols).
    ''' </summary>
    Public Class AddKeywords
        Public Sub New(ByVal key_word As String, ByVal fmt As String)
            keyword = key_word
            format = fmt
        End Sub
        Public keyword As String
        Public format As String
    End Class



    'whether to enable row logical mode with control+shift

    Private at As Short

#Region "    Context Menu "

    Private Sub ShowContextVals(ByVal controller As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceController)


        Dim x As String
        Dim qt As String = ""
        Dim s As String
        Dim markercol As Integer
        Dim pos As Short
        Dim qtab As String = ""
        Dim tabprefix As String = ""
        Dim textvals_str As String
        Dim tm As aqttimer
        Dim tabs As QTab
        Dim prevtab As String

        Try

            ' The list is built only when value lists are enabled or it was opened on demand;
            ' menintvals_Click sets ContextUserList to "val" to get past this check.
            If Not opt.Intellisense_ShowVals.value And ContextUserList = "" Then
                Exit Sub
            End If
            s = ec.GetLineText(ec.CurrentLine)
            markercol = ec.CurrentColumn - 1
            pos = findnb(s, markercol)
            If pos = 0 Then Exit Sub
            ' The position findnb returns must hold an equals sign; a zero position or any other
            ' character means there is no comparison to offer values for.
            If Mid(s, pos, 1) <> "=" Then Exit Sub
            If pos > 1 Then
                x = Mid(s, pos - 1, 1)

                'strip >, < character to get to column name
                If x = ">" Or x = "<" Then
                    markercol = pos - 1
                    pos = findnb(s, markercol)
                End If
            End If

            'note: this looks backwards as prevword parses backwards
            x = prevword(s, pos - 1).Trim
            If x = "" Then Exit Sub
            ' An unqualified name is taken from the first parsed table, and that table is cached
            ' in dbasql_tab so later lookups skip the parse.
            If InStr(x, ".") = 0 Then
                qt = x

                'generate temporary parse list if was not done already
                If dbasql_tab Is Nothing Then
                    parse_sql(ec.Lines.Length)
                    If QB.QTabs.Count > 0 Then dbasql_tab = QB.QTabs(1)
                End If
                If dbasql_tab Is Nothing Then Exit Sub
                qtab = dbasql_tab.tabname_quoted
            Else

                ' A qualified name always reparses, because the prefix has to be matched against
                ' the current correlation names.
                parse_sql(ec.Lines.Length)

                split_two(x, ".", tabprefix, qt)
                ' When the split gives no column part, the whole word is used as the column and no
                ' table prefix applies.
                If qt = "" Then
                    tabprefix = ""
                    qt = x
                End If
                If tabprefix <> "" Then
                    For Each tabs In QB.QTabs
                        ' A table with a correlation name is matched only by that name; otherwise
                        ' the quoted table name is compared without regard to case, so "A.status"
                        ' finds correlation "a".
                        prevtab = tabs.Correl_formatted
                        If prevtab = "" Then prevtab = tabs.tabname_quoted
                        If StrComp(prevtab, tabprefix, CompareMethod.Text) = 0 Then
                            qtab = tabs.formatted_name()
                            Exit For
                        End If
                    Next
                Else
                    ' When there is no prefix, QTabs(1) is the first parsed table, because the
                    ' collection is indexed from 1.
                    If QB.QTabs.Count > 0 Then qtab = CType(QB.QTabs(1), QTab).formatted_name()
                End If
            End If

            tm = New aqttimer(1)
            Me.ec.Cursor = Cursors.WaitCursor
            ' The status colour is set while the values are fetched; the second Try below clears
            ' it, along with the cursor and the text, whether the fetch failed or not.
            statsql.Tag = Color.LightGreen

            Dim textvals_coll As Collection
            ' The number of values returned is limited by Intellisense_MaxItems.
            textvals_coll = get_vals_coll(db, qt, statsql, comabort, qtab, , opt.Intellisense_MaxItems.value, , contextvals_coltype, True, abortbutton, contextvals_collen)

            If dbug Then
                mod_trace("ShowContextVals_GetVals", tm.GetElapsed())
            End If
            controller.Items.Clear()
            Dim bm As String = "blank"
            For Each textvals_str In textvals_coll
                ' Empty or whitespace-only values appear as "(blank)", so they can still be seen
                ' and picked.
                If textvals_str.Trim = "" Then textvals_str = "(blank)"
                ' An error on one item is swallowed so the rest of the values still load.
                Try
                    add_context_item(controller, textvals_str, bm)
                Catch
                End Try
            Next
            EnquoteName = True
        Catch ex As Exception
            err_msg_simple("ShowContextVals", ex.Message, "")
        End Try
        Try
            statsql.Tag = Nothing
            Me.ec.Cursor = Cursors.Default
            statsql.Text = ""
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ShowContextFrom(ByVal controller As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceController)
        Try
            If Not opt.Intellisense_ShowVals.value And ContextUserList = "" Then
                Exit Sub
            End If


            controller.Items.Clear()


            ' Offers a single FROM entry; unlike the value list, it clears EnquoteName.
            add_context_item(controller, "FROM", "blank")
            EnquoteName = False
        Catch ex As Exception
            err_msg_simple("ShowContextFrom", ex.Message, "")
        End Try
        Try
            statsql.Tag = Nothing
            Me.ec.Cursor = Cursors.Default
            statsql.Text = ""
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ShowContextBlankSQL(ByVal controller As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceController)

        Try

            ' These are the fixed statement openers offered when there is no SQL yet.
            controller.Items.Clear()
            Dim d As String = "blank"
            add_context_item(controller, "Select", d)
            add_context_item(controller, "Select * from", d)
            add_context_item(controller, "Update", d)
            add_context_item(controller, "Delete from", d)
            EnquoteName = False
        Catch ex As Exception
            err_msg_simple("ShowContextBlankSQL", ex.Message, "")
        End Try

    End Sub


    Private Sub menintvals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menintvals.Click
        ContextType = ShowContextType.Vals
        Dim s As String
        Dim markercol, pos As Integer
        s = ec.GetLineText(ec.CurrentLine)
        markercol = ec.CurrentColumn - 1
        pos = findnb(s, markercol)
        If pos = 0 Then Exit Sub
        ' A cursor that is not at an equals sign gets a note; a zero position returns without one.
        If Mid(s, pos, 1) <> "=" Then
            statsql.Text = "Note: you need to be positioned at an equals sign to use this"
            Exit Sub
        End If

        ContextUserList = "val"
        ' The flag is set only while ShowContextChoice runs, and ContextUserList is reset
        ' afterwards, so later automatic openings obey the option check again.
        doing_manual_context_open = True
        ec.ShowContextChoice()
        doing_manual_context_open = False

        ContextUserList = ""
    End Sub
    Public Sub EditControl_ContextChoiceSelectedItemSelected(ByVal sender As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceController, ByVal e As Syncfusion.Windows.Forms.Edit.ContextChoiceItemSelectedEventArgs)
        Dim controller As Syncfusion.Windows.Forms.Edit.Interfaces.IContextChoiceController
        controller = sender
    End Sub

#End Region

    Public Function ProcessCmdKey_unused(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' This key combination returns True, so it is consumed; all other keys go to the base
        ' ProcessCmdKey.
        If keyData = System.Windows.Forms.Keys.ShiftKey + System.Windows.Forms.Keys.Shift + Keys.Control Then Return True

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub menrownum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menrownum.Click
        Try
            If Not current_xg Is Nothing Then
                current_xg.RowSelectorPane.visible = Not current_xg.RowSelectorPane.visible
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub tcgrid_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tcgrid.DrawItem
        TabControl_DrawButton(tcgrid, e)
    End Sub
    Private Sub tp_MouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tcgrid.MouseMove
        TabControl_MouseMove(tcgrid, ToolTip1)
    End Sub


    Public Sub set_tab_captions(ByVal tc As System.Windows.Forms.TabControl)

        Exit Sub

    End Sub

    Private Sub syntax_clear_table_column_keywords()
        Try
            ' Both collections are created here if needed, so the other syntax_ routines can rely
            ' on them after the first clear.
            If addedkeywords Is Nothing Then addedkeywords = New Collection
            If keywords_to_add Is Nothing Then keywords_to_add = New Collection
            Dim lex As Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem
            ' Only lexems recorded in addedkeywords are removed, so the language's built-in lexems
            ' stay in place.
            For Each lex In addedkeywords
                ec.Language.Lexems.Remove(lex)
            Next
            addedkeywords.Clear()
            keywords_to_add.Clear()
        Catch
        End Try
    End Sub

    Private Sub syntax_add_table_column_keywords()
        Dim m As dbasql.AddKeywords
        Dim i, j As Integer
        Try
            j = keywords_to_add.Count
            ' keywords_to_add is a VB Collection indexed from 1, so the loop runs from 1 to Count.
            For i = 1 To j
                m = keywords_to_add(i)
                syntax_add_one_keyword(m.keyword, m.format)
            Next
            ' The caches are reset and the control refreshed so the new lexems colour text that is
            ' already showing.
            ec.Language.ResetCaches()


            ec.Refresh()
        Catch
        End Try

    End Sub

    Private Sub syntax_add_keyword(ByVal keyword As String, ByVal formatname As String)
        Dim i As dbasql.AddKeywords
        ' Names containing a space are skipped, as are names already queued; a name that is both a
        ' table and a column keeps the "Table" format because tables are queued first.
        If InStr(keyword, " ") > 0 Then Exit Sub
        For Each i In keywords_to_add
            If i.keyword = keyword Then Exit Sub
        Next
        keywords_to_add.Add(New dbasql.AddKeywords(keyword, formatname))
    End Sub
    Private Sub syntax_add_one_keyword(ByVal keyword As String, ByVal formatname As String)
        'http://knowledgebase.syncfusion.com/kb/article.asp?pind=2&artind=7&batind=1
        Try


            Dim l As Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem
            Dim i As Integer
            ' Custom format type plus FormatName ties the lexem to a named format; it is stored in
            ' addedkeywords so syntax_clear_table_column_keywords can remove it later.
            l = New Syncfusion.Windows.Forms.Edit.Implementation.Config.ConfigLexem(keyword, "", Syncfusion.Windows.Forms.Edit.Enums.FormatType.Custom, False)
            l.FormatName = formatname
            i = ec.Language.Lexems.Add(l)
            addedkeywords.Add(l)

        Catch
        End Try
    End Sub
    Public Sub HighlightTableCols(ByVal parseSQL As Boolean)
        ' The order is clear, queue, then add, so names from the previous parse never linger.
        syntax_clear_table_column_keywords()
        If parseSQL Then
            parse_sql(ec.Lines.Length)
        End If
        Dim tabs As QTab
        Dim cols As QTabCol

        For Each tabs In QB.QTabs
            ' Expression tables add no name or schema, but their correlation name is still
            ' highlighted below.
            If Not tabs.IsExpression Then
                syntax_add_keyword(tabs.tname, "Table")
                If Not tabs.Schema = "" Then syntax_add_keyword(tabs.Schema, "Table")
            End If
            If Not tabs.Correl = "" Then syntax_add_keyword(tabs.Correl, "Table")
        Next

        For Each tabs In QB.QTabs
            ' Columns are loaded for every table before their names are queued as "Column".
            tabs.GetColsForTable(False)

            For Each cols In tabs.Cols
                syntax_add_keyword(cols.Colname, "Column")
            Next
        Next
        syntax_add_table_column_keywords()


    End Sub
    Public Sub UnHighlightTableCols()
        syntax_clear_table_column_keywords()
        ec.Language.ResetCaches()

        ec.Refresh()

    End Sub

    Private Sub menlr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menlr.Click
        opt_enable_rlmode_on_Ctrl_Shift = Not opt_enable_rlmode_on_Ctrl_Shift
    End Sub

    Private Sub menhidecol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhidecol.Click
        Try

            If Not current_xg.CurrentColumn Is Nothing Then

                ' If grid_check_number_nohidden_cols returns False, nothing is hidden.
                If Not grid_check_number_nohidden_cols(current_xg) Then Exit Sub

                Dim grdinfo As aqtsqlgridinfo = current_xg.Tag
                If grdinfo.hidden_cols Is Nothing Then grdinfo.hidden_cols = New Collection

                ' The column is recorded in the grid Tag's hidden_cols so menunhidecol_Click can
                ' show it again.
                grdinfo.hidden_cols.Add(current_xg.CurrentColumn)
                current_xg.CurrentColumn.Visible = False
            End If
        Catch ex As Exception
            err_msg_debug("menhidecol", ex.Message, "")
        End Try

    End Sub

    Private Sub menunhidecol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menunhidecol.Click

        Try
            Dim grdinfo As aqtsqlgridinfo = current_xg.Tag
            Dim xgc As Xceed.Grid.Column
            If Not grdinfo.hidden_cols Is Nothing Then
                ' Every recorded column is shown again and the list is emptied, so unhiding is
                ' all-or-nothing.
                For Each xgc In grdinfo.hidden_cols
                    xgc.Visible = True
                Next
                grdinfo.hidden_cols.Clear()
            End If
        Catch ex As Exception
            err_msg_debug("menunhidecol", ex.Message, "")
        End Try

    End Sub

    Private Sub menhidecolsm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhidecolsm.Click
        Try
            Dim grdinfo As aqtsqlgridinfo = current_xg.Tag
            Dim cols As Collection = current_grdSel.GetCols
            Dim xgc As Xceed.Grid.Column
            Dim x As Object

            If grdinfo.hidden_cols Is Nothing Then grdinfo.hidden_cols = New Collection

            For Each x In cols
                xgc = x

                ' The check runs before each column, so a selection can stop partway, leaving the
                ' earlier columns hidden and recorded.
                If Not grid_check_number_nohidden_cols(current_xg) Then Exit Sub

                xgc.Visible = False
                grdinfo.hidden_cols.Add(xgc)
            Next
        Catch
        End Try
    End Sub

    Private Sub dbasql_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape aborts a running query through AbortQuery with comabort.Tag; in every other case
        ' the key is left unhandled for other handlers.
        If e.KeyCode = Keys.Escape And runningquery Then
            AbortQuery(db, comabort.Tag)
        Else
            e.Handled = False
        End If

    End Sub

    Public Sub ResetChanges()
    End Sub
    
    Public Sub save_msg(ByVal fname As String)
        statsql.Text = "Note: query saved to " & fname
    End Sub


    Private Sub menruncur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menruncur.Click
        Try
            Dim s As String = ""
            Dim t, r As String
            Dim rowctr As Short
            'get query up to cursor position

            For Each r In ec.Lines
                rowctr += 1
                If rowctr < ec.CurrentLine Then
                    s = concat(s, r, vbCrLf)
                ElseIf rowctr = ec.CurrentLine Then
                    t = Strings.Left(r, ec.CurrentColumn - 1)
                    s = concat(s, t, vbCrLf)
                Else
                    Exit For
                End If
            Next r

            do_sql(s, "S", queryname, querytime, True)
        Catch ex As Exception

        End Try

    End Sub


    
    Private Sub menfilt_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menfilt.DropDownItemClicked
        If Not TypeOf (e.ClickedItem) Is System.Windows.Forms.ToolStripMenuItem Then Exit Sub

        Dim i As System.Windows.Forms.ToolStripMenuItem
        Dim z As Short
        i = e.ClickedItem

        ' Both checks run, so an item named with "q" is still handled even after Close.
        If i.Text = "Close" Then
            Me.Close()
        End If

        If i.Name.StartsWith("q") Then
            ' A menu item named "q3" gives Val("3") = 3, which loads the third saved query.
            z = Val(Mid(i.Name, 2))
            ShowRecentQuery(z)
        End If


    End Sub

    Private Sub ShowRecentQuery(ByVal index As Integer)
        ' The index is 1-based against savequerys; anything outside 1 to Count is ignored, and a
        ' True result from check_file_save also abandons the load.
        If index < 1 Or index > savequerys.Count Then Exit Sub
        If check_file_save() Then Exit Sub
        Dim fname As String = savequerys.Item(index)
        ' The status text is restored once the read finishes, whether or not it succeeded.
        Dim old_statval As String = statsql.Text

        statsql.Text = "Retrieving query...."
        query_read(fname, , retrieved_text, retrieve_status)
        statsql.Text = old_statval
        If retrieve_status Then
            open_query(fname, retrieved_text, True)
            If opt.sql_parse_on_open_query.Values(db) Then
                build_table_list(True)
            End If
        End If

        If lsttab.Items.Count > 0 Then
            lsttab.SelectedIndex = 0
            ec.Focus()
        End If
    End Sub


    Private Function GetColumnList(ByVal tab As QTab, ByVal cols_sorted As Short) As Collection
        Dim cols As Collection

        ' A value of 0 gives the columns in table order, 1 gives ColsSorted(True), and any other
        ' value gives ColsSorted(False).
        Select Case cols_sorted
            Case 0
                cols = tab.Cols
            Case 1
                cols = tab.ColsSorted(True)
            Case Else
                cols = tab.ColsSorted(False)
        End Select
        Return cols
    End Function

    Private Class Hist
        Public txt As String
        Public cpos As Short
        Public qname As String
        Public change_no As Integer
    End Class

    Private Sub mengby_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mengby.Click
        Try
            If Not current_xg Is Nothing Then
                ' grid_get_groupby_box may return Nothing, and in that case nothing is toggled.
                Dim gby As Xceed.Grid.GroupByRow = grid_get_groupby_box(current_xg)
                If Not gby Is Nothing Then
                    gby.visible = Not gby.visible
                End If
            End If
        Catch
        End Try
    End Sub

  
End Class
