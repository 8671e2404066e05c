' Builds an SQL where-condition from a grid in which each data row stands for one column of the
' table and each search column holds conditions typed by the user. gen_sql walks the search
' columns. It joins the clauses of one search column with "and" and joins search columns with
' "or", getting each clause from gen_sql_one, and shows the result in txtsql. setvars must run
' first: it creates the grid columns, loads one row per table column through get_colinfo (setting
' slotno into tabinfo), restores the last search of the same table and generates the SQL. comok
' hands the text to the owning dbadata form f through frmquery_showdata, while save_info and
' recall_saved_info keep the grid contents in frmquery_tabname and frmquery_savespecs between
' openings.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Xceed.Editors
Imports Xceed.Grid.Editors
Imports Xceed.Grid.Viewers
Imports Xceed.Grid
Imports Xceed.Grid.Interaction

Friend Class frmquery
    Inherits System.Windows.Forms.Form
    '=    Called from dbadata:search
    '=     Populates Query screen with values from searching and  displays
    '=    the query screen.
    ' Tname = tablename
    ' SQL searching code
    Public Tname As String, db As AQTDatabase
    ''' <summary>
    ''' Index into tabinfo for this table's column info, set by load_cols_xg; zero means no info was
    ''' found, and the status handlers test for a value above zero before indexing.
    ''' </summary>
    Private slotno As Short
    ''' <summary>
    ''' f is the dbadata window that receives the generated filter; its showing_filter_window flag
    ''' is cleared when this form detaches or closes.
    ''' </summary>
    Public f As dbadata, rowno As Short
    ''' <summary>
    ''' A value of "E" or "S" makes comok and comall also store the query in frmquery_query, with
    ''' "*" standing for no filter.
    ''' </summary>
    Public comefrom As String
    Dim m_previousCurrentCell As Cell

    ' Shared by the editors and viewers of the search columns.
    Private wtb As WinTextBox = New WinTextBox(Xceed.Editors.EnhancedBorderStyle.None)
    Private button_is_active As Boolean

    ''' <summary>
    ''' Key of the stored setting that decides whether the "..." values button appears in the search
    ''' editors; get_showvals_setting reads it with a default of "y".
    ''' </summary>
    Const searchbuttons As String = "searchbuttons"

    ''' <summary>
    ''' Clears the owner's flag so dbadata treats this filter window as no longer showing.
    ''' </summary>
    Sub detach_window()
        If f IsNot Nothing Then
            f.showing_filter_window = False
        End If
    End Sub

    ''' <summary>
    ''' Grid columns 0 to 2 are Column, Not and Op, so conditions start at index 3. For example, two
    ''' filled cells in Search1 and one in Search2 give "(c1 and c2) or c3", where each c is a
    ''' clause from gen_sql_one.
    ''' </summary>
    Private Sub gen_sql()
        Const sub_name As String = "frmquery_gensql"
        On Error GoTo ErrorHandler
        Dim f As Short, s As String
        Dim i As Short
        Dim sqlout As String = ""

        For f = 3 To xg.Columns.Count - 1 ' For each column
            s = ""
            For i = 0 To xg.DataRows.Count - 1 ' For each row
                ' Blank cells are skipped so they add no clause.
                If Trim(xg.DataRows.Item(i).Cells(f).Value) <> "" Then
                    s = concat(s, gen_sql_one(i, f), " and ")
                End If
            Next i
            If s <> "" Then
                ' Parentheses are added only when the column produced more than one clause,
                ' keeping each column's "and" chain grouped before the "or" between columns.
                If InStr(1, s, " and ", CompareMethod.Text) > 0 Then
                    s = "(" & s & ")"
                End If
                sqlout = concat(sqlout, s, " or ")
            End If
        Next f
        txtsql.Text = sqlout
        Exit Sub
' Errors are reported, and txtsql keeps whatever text it had before.
ErrorHandler:
        Call err_msg_simple(sub_name, Err.Description, "")
    End Sub

    ''' <summary>
    ''' rowno is the grid data row, which stands for one table column, and colno is the search
    ''' column. The cell text is split on commas into alternatives joined by "or". Each alternative
    ''' may start with "not", then up to two characters from "&lt;&gt;=", then a literal. Example:
    ''' "=6,&gt;20" on a numeric column N gives the words "=6" and "&gt;20", and so "(N=6 or
    ''' N&gt;20)" when format_literal returns the numbers as typed.
    ''' </summary>
    Private Function gen_sql_one(ByRef rowno As Short, ByRef colno As Short) As String
        'Returns string condition for specified row in xg
        Const sub_name As String = "gen_sql_one"
        On Error GoTo ErrorHandler
        Dim temp As String
        Dim testtype As column_type, testname As String = ""
        Dim testcoltype As Short, testtoint As String = ""
        Dim i As Short, charfound As Short, testaand As String, testopchar As String
        Dim wordno As Short
        Dim temp2 As String, temp3 As String, fullcond As String = ""
        Dim colop As String, collen As String
        Dim is_between As Boolean, had_quotes As Boolean

        ' The formatted column name taken from cell 0 prefixes every clause built below.
        temp = format_col_name(db, CStr(xg.DataRows(rowno).Cells(0).Value), False, False)
        ' tabinfo columns are indexed from 1 while grid rows start at 0, hence rowno + 1.
        testtype = tabinfo(slotno).cols(rowno + 1)
        testcoltype = col_type_rev(db.db_group, testtype.type, False)

        ' ++++++++++++++++ Columns ++++++++++++++++++++++++++++++

        ' Col1 examples
        ' =0            equal to 0
        ' >0            greater than 0
        ' <=0           less than or equal to 0
        ' 0 to 6        between 0 and 6
        ' =6,>20        =6 or greater than 20
        ' not 7         not 7

        had_quotes = False
        colop = ""
        collen = ""
        is_between = False

        temp2 = CStr(xg.DataRows(rowno).Cells(colno).Value)
        ' splitup_line_simple fills the shared words array and words_count, read from index 1 by
        ' the loop below.
        words_count = splitup_line_simple(temp2, ",", 100, words, True, False, True, True, "", False, False, False)

        For wordno = 1 To words_count ' For each condition

            testaand = words(wordno)
            is_between = False
            ' eg "not test"
            If VB.Left(testaand, 3) = "not" AndAlso Not Char.IsLetter(Mid(testaand & " ", 4, 1), 0) Then
                colop = "not "
                testaand = Trim(Mid(testaand, 4))
            Else
                colop = ""
            End If
            ' eg "test"

            ' Check for the initial character of "=", ">", or ">="
            testopchar = "<>="
            collen = ""
            ' At most two operator characters are taken, which covers "=", "<", ">", "<=", ">="
            ' and "<>". The loop stops at the first character that is not an operator.
            For i = 1 To 2
                charfound = InStr(1, testopchar, VB.Left(testaand, 1))
                If charfound > 0 Then
                    collen = collen & VB.Left(testaand, 1)
                    testaand = Mid(testaand, 2)
                Else
                    Exit For ' no point examining for a second operator character
                End If
            Next i
            ' eg "test"

            ' removing leading spaces before literal
            testaand = Trim(testaand)
            ' eg "test"
            Select Case LCase(testaand)
                '===================================================================
                ' Non-standard conditions with yes/no/other answers
                '===================================================================

            Case "blank" ' 
                ' "blank" becomes an empty literal compared with "=", unless an operator was
                ' typed; for example "<>blank" keeps "<>".
                testaand = ""
                If collen = "" Then
                    collen = "="
                End If

            Case "null" '
                ' "null" bypasses literal handling and the type switch. With "not" it gives " is
                ' not null", and the leading space makes got_clause join it as "name is not null".
                temp3 = " is " & colop & "null"
                GoTo got_clause
            Case Else

            End Select

            '===================================================================
            ' Non-standard conditions with other answers which need individual
            '       handling for the separate comonpents
            '===================================================================

            ' isolate literal and split into two if necessary
            If LCase(VB.Left(testaand, 4)) = "in (" Then
                ' An "in (" list, such as the one lstval builds from several selected values, is
                ' used as typed with a leading space.
                temp3 = " " & testaand
                GoTo got_clause
            End If

            ' eg "1 to 5" - a between condition
            If findstring(testaand, 1, outlen, " to ", False, "", False, "", False, False) > 0 Then
                ' split up
                Call split_two(testaand, " to ", testname, testtoint, False)
                ' " to " marks a between range.
                testname = unformat_literal(db, testcoltype, testname, False)
                ' testname and testtoint now hold the two ends of the range, each stripped of
                ' literal delimiters.
                testtoint = unformat_literal(db, testcoltype, testtoint, False)
                ' is_between selects the "between" form in both type branches below.
                is_between = True ' flag that we have a "between" condition
            End If

            ' testaand="2001-01-02 to 2001-01-03 "  is_between = TRUE, testtoint = 2001....
            ' remove literal delimiters '
            testaand = unformat_literal(db, testcoltype, testaand, had_quotes)
            ' eg "test " or "2001-01-02 "
            ' unquote and unbind literal e.g. remove quotes
            ' C & "something" ==> C and something
            ' D & "2001-01-01" ==> D and 2001-01-01

            Select Case LCase(xg.DataRows(rowno).Tag)

                ' The row Tag holds the one-letter type code set by load_cols_xg. Character
                ' columns build quoted literals here instead of calling format_literal.
                Case "c" ' Character
                    ' A value typed in quotes is already an SQL literal; only an unquoted one
                    ' has its apostrophes doubled.
                    If Not had_quotes Then
                        ' Doubling apostrophes keeps a typed value such as it's valid inside the
                        ' quotes, giving 'it''s'.
                        testname = Replace(testname, "'", "''")
                        testtoint = Replace(testtoint, "'", "''")
                        testaand = Replace(testaand, "'", "''")
                    End If
                    If is_between Then
                        ' For example "A to D" gives " between 'A' and 'D'"; with a "not" prefix
                        ' the clause starts with "n", so got_clause inserts a space after the
                        ' column name.
                        temp3 = colop & " between '" & testname & "' and '" & testtoint & "'"
                    Else
                        Select Case collen
                            ' With no operator, "*ABC*" becomes like '%ABC%', and "not x*" becomes
                            ' "not like 'x%'".
                            Case ""
                                ' A "*" produces a like pattern only when unformat_literal left
                                ' had_quotes False, and each "*" becomes the SQL "%" wildcard.
                                If had_quotes = False And InStr(testaand, "*", VB.CompareMethod.Binary) > 0 Then
                                    ' Wildcard string appropriate
                                    temp3 = colop & "like '" & Replace(testaand, "*", "%") & "'"
                                Else
                                    ' A "not" without a wildcard gives an inequality, so "not ABC"
                                    ' becomes <>'ABC'.
                                    If colop <> "" Then
                                        temp3 = "<>'" & testaand & "'"
                                    Else
                                        temp3 = "='" & testaand & "'"
                                    End If
                                End If
                            Case Else
                                ' An explicit operator keeps the typed text, for example ">=M"
                                ' gives ">='M'", with any "not " placed in front of it.
                                temp3 = colop & collen & "'" & testaand & "'"
                        End Select
                    End If

                ' Other type codes (numeric, date, time and the rest) get their literal quoted by
                ' column type through format_literal.
                Case Else ' s - string and variations
                    If is_between Then
                        temp3 = colop & " between " & format_literal(db, testname, testcoltype, 0, False, False, False) & " and " & format_literal(db, testtoint, testcoltype, 0, False, False, False)
                    Else
                        ' No operator means equality; a lone "." is also taken as "=".
                        If collen = "" Or collen = "." Then
                            collen = "="
                        End If
                        ' "not" with equality becomes "<>", so "not 7" gives "<>7" instead of "not
                        ' =7".
                        If colop <> "" And collen = "=" Then
                            collen = "<>"
                            colop = ""
                        End If
                        temp3 = format_literal(db, testaand, testcoltype, 0, False, False, False)
                        ' When isnullstring recognises the formatted literal, the typed operator
                        ' is replaced by " is ", so the clause reads "name is" followed by that
                        ' literal.
                        If isnullstring(temp3) Then
                            collen = " is "
                        End If
                        temp3 = colop & collen & temp3
                    End If

            End Select

            Select Case LCase(xg.DataRows(rowno).Tag)
                ' For date and time type codes, the words now and date are replaced with the
                ' current datetime or date, formatted as literals. The replacement is by substring
                ' over the whole clause text.
                Case "s", "t", "d"
                    ' Replace the keywords now and date with the current date/time
                    temp3 = Replace(temp3, "now", format_literal(db, get_current_datetime(db, CStr(xg.DataRows(rowno).Tag), ""), testcoltype, 0, False, False, False))
                    temp3 = Replace(temp3, "date", format_literal(db, get_current_datetime(db, "d", ""), testcoltype, 0, False, False, False))
            End Select

got_clause:
            ' Clauses that start with a word such as "not" or "like" need a space after the column
            ' name. Operator clauses such as "=5" or " is null" join the name directly.
            Select Case LCase(VB.Left(temp3, 1))
                Case "n", "l"
                    temp2 = temp & " " & temp3
                    fullcond = concat(fullcond, temp2, " or ")
                Case Else
                    temp2 = temp & temp3
                    fullcond = concat(fullcond, temp2, " or ")
            End Select
        Next wordno
        ' Several comma alternatives are wrapped in parentheses so that their "or" stays grouped
        ' inside the "and" chain built by gen_sql.
        If words_count > 1 Then
            Return "(" & fullcond & ")"
        End If
        Return fullcond

' After the error message the function ends without a Return, so it yields Nothing.
ErrorHandler:
        Call err_msg_simple(sub_name, Err.Description, "")
    End Function

    ''' <summary>
    ''' Needs setup_grid_xg to have run first, because it returns when the grid has no columns. Each
    ''' table column gets one row holding the name in cell 0, the type code in the row Tag, and a
    ''' default operator in cell 2. gen_sql_one reads only cell 0, the Tag and the search cells.
    ''' </summary>
    Private Sub load_cols_xg()
        Const sub_name As String = "frmquery_load_cols"
        On Error GoTo ErrorHandler

        If xg.Columns.Count = 0 Then
            Return
        End If
        ' get_colinfo returns the tabinfo slot for Tname, reporting progress in the status label
        ' and using comabort for cancellation; a zero result leaves the grid without rows.
        slotno = get_colinfo(db, Tname, "", "", "", "", "", ToolStripStatusLabel1, comabort, False, False, False, "", Nothing, False, "T", True, "")
        ToolStripStatusLabel1.Text = ""
        If slotno = 0 Then
            Exit Sub
        End If

        Dim i As Short
        Dim op As String
        Dim t As column_type
        i = 0
        For Each t In tabinfo(slotno).cols
            i = i + 1
            ' AddNew followed by EndEdit commits an empty row so it can then be addressed as
            ' DataRows(i - 1).
            Me.xg.DataRows.AddNew().EndEdit()
            xg.DataRows(i - 1).Cells(0).Value = t.Name
            ' The database type is turned into a code by col_type_rev and back into a letter by
            ' col_type2. That letter drives gen_sql_one, the example text and the date button.
            xg.DataRows(i - 1).Tag = col_type2(col_type_rev(db.db_group, t.type, False))
            ' Change type to code and back to char. 
            If xg.DataRows(i - 1).Tag.ToString() = "C" Then ' Character type so select different default
                op = "contains"
            Else
                op = "="
            End If
            xg.DataRows(i - 1).Cells(2).Value = op
        Next t
        ' An empty column list leaves the grid without rows and explains why in the status label.
        If tabinfo(slotno).cols.Count = 0 Then
            ToolStripStatusLabel1.Text = "Unable to find column info for " & Tname & " " & errmsg
        End If
        Exit Sub

ErrorHandler:
        errmsg = ""
        Call err_msg_simple(sub_name, Err.Description, "")
    End Sub

    ''' <summary>
    ''' Restores cells only when the table matches the one saved last, copying
    ''' frmquery_savespecs(row, col) into search column col at grid index col + 2. Any error is
    ''' ignored so that opening the form still proceeds.
    ''' </summary>
    Private Sub recall_saved_info()
        Try
            Dim row As Short, col As Short
            If Tname = frmquery_tabname Then
                ' We Are searching the same table again.
                For row = 0 To xg.DataRows.Count - 1
                    For col = 1 To opt.NumberTabSearchCols.value
                        ' Now rebuild the grid from the last search.
                        xg.DataRows.Item(row).Cells(col + 2).Value = frmquery_savespecs(row, col)
                    Next
                Next
            End If
            resize_grid_xg(xg, 1.4)
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records the table name and copies grid cells from index 2 through cno + 2 of every row into
    ''' frmquery_savespecs. With no rows it clears the table name, so recall_saved_info restores
    ''' nothing next time. Called from comok, LostFocus and FormClosed.
    ''' </summary>
    Private Sub save_info()
        ' Save the current state of the query screen into variables to be replayed later.
        On Error GoTo ErrorHandler
        Dim rows As Short, cols As Short, cno As Integer = opt.NumberTabSearchCols.value
        If xg.DataRows.Count > 0 Then
            ' TName = Table name for the current search window.
            frmquery_tabname = Tname
            ' ReDim discards the earlier saved values; the VB upper bounds leave one spare slot in
            ' each dimension.
            ReDim frmquery_savespecs(xg.DataRows.Count, cno)
            For rows = 0 To xg.DataRows.Count - 1
                For cols = 0 To cno
                    frmquery_savespecs(rows, cols) = xg.DataRows.Item(rows).Cells(cols + 2).Value
                Next
            Next
        Else
            frmquery_tabname = ""
        End If
        Exit Sub
ErrorHandler:

    End Sub

    ''' <summary>
    ''' Writes s into the first search column (index 3) of the first row whose trimmed name matches
    ''' colname, then regenerates the SQL. Does nothing when txtsql already holds text, so an
    ''' existing query is not overwritten.
    ''' </summary>
    Sub set_condition(ByRef colname As String, ByRef s As String)
        ' Called by dbadate to set the condition for a row/col. Only operation with s.
        On Error GoTo ErrorHandler
        Dim i As Short
        If txtsql.Text = "" Then
            For i = 0 To xg.DataRows.Count - 1
                ' value of the first cell is the col name
                Dim IstColName As String = xg.DataRows.Item(i).Cells(0).Value.ToString.Trim
                If IstColName = colname Then
                    xg.DataRows.Item(i).Cells(3).Value = s
                    xg.DataRows.Item(i).Cells(3).EnterEdit()
                    Exit For
                End If
            Next
            resize_grid_xg(xg, 1.4)
            gen_sql()
        Else

        End If
        Exit Sub
ErrorHandler:
        Call err_msg_simple("frmquery_setcond", Err.Description, "")
    End Sub


    ''' <summary>
    ''' Creates the three fixed columns Column, Not and Op, then NumberTabSearchCols search columns
    ''' named Search1, Search2 and so on. Search values therefore always start at grid index 3,
    ''' which gen_sql and the clear routines rely on. All search columns share the single wtb text
    ''' box as editor and viewer.
    ''' </summary>
    Private Sub setup_grid_xg()
        Try
            grid_setup_xg(xg, True, True, "simple")

            grid_setcols_xg(xg, "Column,Not,Op", "120,50,50", False, "s,s,s", "t,f,f", "t,f,f", True, "", False, "")

            ' Make the first column background colour slightly darker than the other columns.
            xg.Columns.Item("Column").BackColor = System.Drawing.Color.FromArgb(214, 219, 231)


            ColumnManagerRow1.Font = GetFont(opt.dbadata_fontname.value, opt.dbadata_fontsize.value, opt.dbadata_fontscript.value, True)
            xg.Font = GetFont(opt.dbadata_fontname.value, opt.dbadata_fontsize.value, opt.dbadata_fontscript.value, False)

            xg.ScrollBars = Xceed.Grid.GridScrollBars.None 'Hide all scollbars
            Me.dataRowTemplate1.MinHeight = 20

            wtb.Name = "wtb1"

            wtb.Width = 60


            ' Add the button to get the list of values.

            Dim Bttn As New Button
            Bttn.Visible = False
            Bttn.Text = "..."
            Bttn.Width = 20
            Bttn.BackColor = System.Drawing.Color.LightGray
            Bttn.Visible = False
            ' The button becomes a child of wtb; the activating and deactivating handlers fetch it
            ' as Controls.Item(1), so it must stay the second child control.
            wtb.Controls.Add(Bttn)


            ' Add Columns to xg - text columns initially.
            ' These are going to be for the search values.
            ' Number specifically, eg Search1, not Column1.

            For slot As Integer = 1 To opt.NumberTabSearchCols.value
                Dim col As New Xceed.Grid.Column("Search" + slot.ToString, GetType(String))
                xg.Columns.Add(col)
                With col
                    .ReadOnly = False
                    .Width = 80
                    .MinWidth = 80

                    ' Every search column reuses the same wtb instance, so per-edit handlers are
                    ' attached and removed on activation instead of once per column.
                    .CellEditorManager = New Xceed.Grid.Editors.TextEditor(wtb)
                    .CellViewerManager = New Xceed.Grid.Viewers.TextViewer(wtb)
                    AddHandler .CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
                    AddHandler .CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
                End With
            Next


        Catch ex As System.Exception
            Call err_msg_simple("frmquery > setup_grid_xg: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs each time a search cell enters edit. It hooks TextChanged so every keystroke updates
    ''' the cell and the SQL, and shows the button with its Click handler only while chkshowvals is
    ''' checked. The deactivating handler removes both handlers, so they do not pile up on the
    ''' shared control.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        ' Init the text textbox + button.
        Dim Btn As Button = CType(CType(e.Control, WinTextBox).Controls.Item(1), Button)
        Dim s As WinTextBox = CType(e.Control, WinTextBox)

        AddHandler s.TextBoxArea.TextChanged, AddressOf editor_TextChanged

        If chkshowvals.Checked = False Then
            Btn.Visible = False
        Else
            Btn.Visible = True
            AddHandler Btn.Click, AddressOf CellButtonClick
        End If


    End Sub

    Private Sub editor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txt As String = CType(sender, Xceed.Editors.TextBoxArea).Text
        ' The typed text is written to the cell at once so that gen_sql, which reads cell values,
        ' reflects the edit before it ends.
        xg.CurrentCell.Value = txt
        gen_sql()
    End Sub

    ''' <summary>
    ''' Hides the button and detaches both handlers added on activation, leaving the shared editor
    ''' clean for the next cell.
    ''' </summary>
    Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        ' Remove the value selection and turn off the text changed.
        Dim Btn As Button = CType(CType(e.Control, WinTextBox).Controls.Item(1), Button)
        Btn.Visible = False
        RemoveHandler Btn.Click, AddressOf CellButtonClick

        Dim s As WinTextBox = CType(e.Control, WinTextBox)
        RemoveHandler s.TextBoxArea.TextChanged, AddressOf editor_TextChanged
    End Sub

    ''' <summary>
    ''' The order matters: grid columns must exist before load_cols_xg adds rows, and rows must
    ''' exist before recall_saved_info fills them. gen_sql then shows the restored query. db, Tname
    ''' and f must be set by the caller beforehand.
    ''' </summary>
    Sub setvars()
        ' Called on initial activation of form from dbadata. Set table and field info.
        On Error GoTo ErrorHandler
        lstval.Visible = False
        txtexample.Visible = True
        chkshowvals.Checked = get_showvals_setting()
        setup_grid_xg()
        xg.BorderStyle = System.Windows.Forms.BorderStyle.None
        xg.SingleClickEdit = True

        load_cols_xg() ' Add the rows corresponding to the table
        recall_saved_info()
        gen_sql()
        ' Restores the close-on-search choice from the shared frmquery_CloseOnSearch kept by
        ' ckbCloseWindow_CheckedChanged.
        ckbCloseWindow.Checked = frmquery_CloseOnSearch
        MyBase.Text = "Search table " & Tname

        set_col_widths()
        Exit Sub
ErrorHandler:
        Call err_msg_simple("frmquery_setvars", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Sets the shared abort flag and asks Database.AbortQuery to stop the query identified by
    ''' comabort.Tag, as used while get_vals loads values.
    ''' </summary>
    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        abort = True
        Database.AbortQuery(db, comabort.Tag)
    End Sub

    ''' <summary>
    ''' Shows every row by passing an empty filter; callers "E" and "S" receive "*" in
    ''' frmquery_query. The grid is not saved here.
    ''' </summary>
    Private Sub comall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comall.Click
        ' User wants to display all the data values.
        Try
            If comefrom = "E" Or comefrom = "S" Then
                frmquery_query = "*"
            End If
            If Not f Is Nothing Then
                ToolStripStatusLabel1.Text = "Displaying all rows...."
                f.frmquery_showdata("", True, False)
                ToolStripStatusLabel1.Text = ""
            End If
            If ckbCloseWindow.Checked Then
                Me.Close()
            End If

        Catch ex As System.Exception
            Call err_msg_simple("frmquery > comall_Click: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Clears only the current search column, or Search1 when the selection is on a fixed column or
    ''' absent. Any edit in progress is ended before the cells are cleared.
    ''' </summary>
    Private Sub comclear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comclear.Click
        Try
            ' Clear all searching values
            Dim icol As Short
            If xg.CurrentColumn Is Nothing OrElse xg.CurrentColumn.Index < 3 Then
                icol = 3
            Else
                icol = xg.CurrentColumn.Index
            End If

            If xg.CurrentCell IsNot Nothing AndAlso xg.CurrentCell.IsBeingEdited Then
                xg.CurrentCell.LeaveEdit(False)
            End If

            ' Guards against a current column index past the last grid column.
            If icol < 3 Or icol > xg.Columns.Count - 1 Then
                Return
            End If

            Dim i As Short
            For i = 0 To xg.DataRows.Count - 1
                xg.DataRows.Item(i).Cells(icol).Value = ""
            Next
            set_col_widths()
            gen_sql()

        Catch ex As System.Exception
            Call err_msg_simple("frmquery > comclear_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the calendar for the current row's column, passing its precision and type code. A
    ''' non-empty dbadate_result becomes "=" plus the formatted literal in the current cell.
    ''' </summary>
    Private Sub comdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdate.Click
        On Error GoTo ErrorHandler
        Dim r As Integer = xg.DataRows.IndexOf(xg.CurrentRow)
        Dim testtype As column_type
        ' Display the calendar from this function.
        dbadate.db = db
        testtype = tabinfo(slotno).cols(r + 1)
        dbadate.colprecision = testtype.len_Renamed
        dbadate.datatype = xg.DataRows(r).Tag
        dbadate.indate = ""
        dbadate.ShowDialog()
        If dbadate_result <> "" Then
            xg.CurrentCell.Value = "=" & format_literal(db, dbadate_result, col_type_rev(db.db_group, testtype.type))
            resize_grid_xg(xg, 1.4)
            gen_sql()
        End If
        Exit Sub

ErrorHandler:
        Call err_msg_simple("comdate_Click", Err.Description, "")
        Exit Sub
    End Sub

    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        ' What ever search values have been chosen, exit the search screen.
        On Error GoTo ErrorHandler

        Me.Close()
        Exit Sub
ErrorHandler:
        Call err_msg_simple("comexit_Click", Err.Description, "")
        Exit Sub
    End Sub

    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(58)
    End Sub

    ''' <summary>
    ''' Saves the grid state before handing the filter to f. For "E" and "S" callers an empty filter
    ''' is stored as "*", so they can tell "search all" from no search.
    ''' </summary>
    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        ' Complete the search with all the values set in the query screen.
        On Error GoTo ErrorHandler

        sqlfilter = txtsql.Text
        save_info()
        If comefrom = "E" Or comefrom = "S" Then
            frmquery_query = sqlfilter
            If frmquery_query = "" Then
                frmquery_query = "*"
            End If
        End If
        If Not f Is Nothing Then
            ToolStripStatusLabel1.Text = "Searching...."
            ' Display only the rows which meet the previously created condition
            f.frmquery_showdata(sqlfilter, True)
            ToolStripStatusLabel1.Text = ""
        End If
        If ckbCloseWindow.Checked Then
            Me.Close()
        End If
        Exit Sub
ErrorHandler:
        Call err_msg_simple("frmquery_comok", Err.Description, "")
        Exit Sub
    End Sub


    ''' <summary>
    ''' Resets frmquery_query so a caller sees an empty string unless OK or All is pressed. The
    ''' current cell moves to Search1 of the first row only when a current cell already exists.
    ''' </summary>
    Private Sub frmquery_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            MyBase.MainMenuStrip = Me.MainMenu1
            Call initialise_form(Me)
            Call init_menubar(Me.MainMenu1)
            Call window_setpos_simple(Me, 3, 26, "SearchTable", False, True, 0, 0, 0, 0, False)
            frmquery_query = ""
            ckbCloseWindow.Checked = True
            If Not xg Is Nothing AndAlso Not xg.CurrentCell Is Nothing Then
                xg.CurrentCell = xg.DataRows.Item(0).Cells("Search1")
            End If

        Catch ex As System.Exception
            Call err_msg_simple("frmquery > frmquery_Load: ", ex.Message, "")
        End Try


    End Sub

    ''' <summary>
    ''' Keeps the search values when the user switches to another window.
    ''' </summary>
    Private Sub frmquery_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.LostFocus
        ' Preserve the search values when focus is lost.
        save_info()
    End Sub

    ''' <summary>
    ''' Saves the window position and grid contents, then clears the owner's flag and brings the
    ''' owner forward. On Error Resume Next lets the form close even when Activate fails on an owner
    ''' that is itself closing.
    ''' </summary>
    Private Sub frmquery_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call window_savepos_simple(Me, 3, 26, False, 0, 0)
        save_info() ' Save what we have so far in the search
        ' Call this to ensure we detach the form from the reference to dbadata because it closes.
        If f IsNot Nothing Then
            f.showing_filter_window = False ' Assume that it is in the process of closing and can't be activated.
            On Error Resume Next
            f.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Builds a comma list of the selected values formatted as literals for the type code held in
    ''' lstval.Tag. No selection empties the cell, one value is used alone as an equality, and
    ''' several become "in (...)", which gen_sql_one uses as typed.
    ''' </summary>
    Private Sub lstval_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstval.SelectedIndexChanged
        Try
            Dim w As String = ""

            Dim k As Short = 0, i As Short, l As String = ""

            For i = 0 To lstval.Items.Count - 1
                If lstval.GetSelected(i) Then
                    l = concat(l, format_literal(db, VB6.GetItemString(lstval, i), CShort(lstval.Tag), 0, True, False, False), ",")
                    k = k + 1
                End If
            Next i
            Select Case k
                Case 0 : w = ""
                Case 1 : w = l
                Case Else : w = "in (" & l & ")"
            End Select
            xg.CurrentCell.Value = w
            gen_sql()
        Catch ex As System.Exception
            Call err_msg_simple("frmquery > lstval_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' A double-click takes the selection and immediately runs the search as OK does.
    ''' </summary>
    Private Sub lstval_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstval.DoubleClick
        lstval_SelectedIndexChanged(lstval, New System.EventArgs())
        comok_Click(comok, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Refits the column widths and regenerates the SQL; the values are cleared by the _menclear_0
    ''' and _menclear_1 handlers.
    ''' </summary>
    Public Sub menclear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclear.Click
        Dim index As Short = menclear.GetIndex(CType(eventSender, ToolStripMenuItem))
        set_col_widths()
        gen_sql()
    End Sub

    Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        ' End "Search table" without changing row selections
        Me.Close()
    End Sub

    Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        show_help(58)
    End Sub

    ''' <summary>
    ''' Shows the current column's name, formatted type and description in the status panels, plus
    ''' example text chosen by the row's type code. The date button is visible only for the date and
    ''' time codes "s", "d" and "t".
    ''' </summary>
    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged
        ' When the search cell selection/row changes the highlight the row in the fields form. (dbadata form)
        On Error GoTo ErrorHandler
        Dim q As String
        Dim testtype As column_type
        If xg.CurrentRow Is Nothing Then
            Exit Sub
        End If
        If slotno > 0 And xg.DataRows.Count > 0 Then
            ' Row index + 1 because tabinfo columns start at 1.
            testtype = tabinfo(slotno).cols(xg.DataRows.IndexOf(xg.CurrentRow) + 1) ' Get columns properties
            statbarPanel1.Text = testtype.name
            statbarPanel2.Text = format_col_type(testtype.type, testtype.len_Renamed, testtype.dscale)
            statbarPanel3.Text = testtype.Desc
        End If
        ToolStripStatusLabel1.Text = ""

        lstval.Visible = False
        txtexample.Visible = True

        q = LCase(xg.CurrentRow.Tag)
        Select Case q

            Case "c"
                txtexample.Text = _
                        "Examples:" & vbCrLf & _
                        "ABC     - exactly ABC" & vbCrLf & _
                        "*ABC*   - contains ABC" & vbCrLf & _
                        "ABC*    - starts with ABC" & vbCrLf & _
                        "ABC,DEF - equals ABC or DEF" & vbCrLf & _
                        "ABC,*D  - ABC or starts with D" & vbCrLf & _
                        "A to D  - between A and D" & vbCrLf & _
                        "not ABC - does not contain ABC" & vbCrLf & _
                        "null    - is null" & vbCrLf & _
                        "blank   - is blank "

            Case "s", "d", "t"
                txtexample.Text = _
                        "Examples:" & vbCrLf & _
                        "2004-06-20  - equal to date" & vbCrLf & _
                        ">2004-06-20 - more recent than" & vbCrLf & _
                        "now         - current datetime" & vbCrLf & _
                        "date        - current date" & vbCrLf & _
                        "xxx to yyy  - between dates" & vbCrLf & _
                        "or click on Select Date"

            Case Else

                txtexample.Text = _
                        "Examples:" & vbCrLf & _
                         "0       - equal zero" & vbCrLf & _
                         ">0      - greater than 0" & vbCrLf & _
                         "<=0     - less than or equal to 0" & vbCrLf & _
                         "0 to 6  - between 0 and 6" & vbCrLf & _
                         "=6,>20  - =6 or greater than 20" & vbCrLf & _
                         "not 7   - not 7" & vbCrLf & _
                         "null    - column is null"
        End Select

        comdate.Visible = q = "s" Or q = "d" Or q = "t"

        txtexample.Text = txtexample.Text & vbCrLf & "See Help (F1) for more info"
        Exit Sub
ErrorHandler:
        Call err_msg_simple("sg_RowColChange", Err.Description, "")
        Exit Sub
    End Sub

    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
        ' Clicking on the message box to show all text.
        If Len(ToolStripStatusLabel1.Text) > 30 Then
            msg_box(ToolStripStatusLabel1.Text, dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub

    ''' <summary>
    ''' Repeats the row display for a cell change, using typefull as the type text. It also shows
    ''' the values button from column index 2 onward and hides both buttons on the name and Not
    ''' columns.
    ''' </summary>
    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentCellChanged
        ' Column 0 has the column name, the search columns hold the search values.

        Dim q As String, testtype As column_type

        If xg.CurrentCell Is Nothing Then
            Exit Sub
        Else
            If slotno > 0 And xg.DataRows.Count > 0 Then
                testtype = tabinfo(slotno).cols(xg.DataRows.IndexOf(xg.CurrentRow) + 1) ' Get columns properties
                statbarPanel1.Text = testtype.name
                statbarPanel2.Text = testtype.typefull
                statbarPanel3.Text = testtype.Desc
            End If
            ToolStripStatusLabel1.Text = ""

            lstval.Visible = False
            txtexample.Visible = True

            q = LCase(xg.CurrentRow.Tag)
            Select Case q

                Case "c"
                    txtexample.Text = _
                            "Examples:" & vbCrLf & _
                            "ABC     - exactly ABC" & vbCrLf & _
                            "*ABC*   - contains ABC" & vbCrLf & _
                            "ABC*    - starts with ABC" & vbCrLf & _
                            "ABC,DEF - equals ABC or DEF" & vbCrLf & _
                            "ABC,*D  - ABC or starts with D" & vbCrLf & _
                            "A to D  - between A and D" & vbCrLf & _
                            "not ABC - does not contain ABC" & vbCrLf & _
                            "null    - is null" & vbCrLf & _
                            "blank   - is blank "

                Case "s", "d", "t"
                    txtexample.Text = _
                            "Examples:" & vbCrLf & _
                            "2004-06-20  - equal to date" & vbCrLf & _
                            ">2004-06-20 - more recent than" & vbCrLf & _
                            "now         - current datetime" & vbCrLf & _
                            "date        - current date" & vbCrLf & _
                            "xxx to yyy  - between dates" & vbCrLf & _
                            "or click on Select Date"

                Case Else

                    txtexample.Text = _
                            "Examples:" & vbCrLf & _
                             "0       - equal zero" & vbCrLf & _
                             ">0      - greater than 0" & vbCrLf & _
                             "<=0     - less than or equal to 0" & vbCrLf & _
                             "0 to 6  - between 0 and 6" & vbCrLf & _
                             "=6,>20  - =6 or greater than 20" & vbCrLf & _
                             "not 7   - not 7" & vbCrLf & _
                             "null    - column is null"
            End Select

            comdate.Visible = q = "s" Or q = "d" Or q = "t"

            txtexample.Text = txtexample.Text & vbCrLf & "See Help (F1) for more info"

            If xg.CurrentColumn.Index >= 2 Then
                comGetValues.Visible = True
            Else
                comGetValues.Visible = False
                comdate.Visible = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills lstval with values of the current row's column through get_vals, with comabort shown
    ''' while loading so the query can be stopped. lstval.Tag receives the type code that
    ''' lstval_SelectedIndexChanged uses to format the selected values.
    ''' </summary>
    Private Sub CellButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If xg.Columns.Count < 3 Then 'Only allow if at least 3 columns
                Return
            End If
            If xg.DataRows.Count < 1 Then
                Exit Sub
            End If

            Dim rowno As Integer, colno As Short, testtype As column_type
            ' rowno is one-based here to match the tabinfo column index used below.
            rowno = xg.DataRows.IndexOf(xg.CurrentRow) + 1
            colno = xg.Columns.IndexOf(xg.CurrentColumn) + 1

            testtype = tabinfo(slotno).cols(rowno) ' Get columns properties

            lstval.Visible = True
            lstval.Tag = col_type_rev(db.db_group, testtype.type, False)

            txtexample.Visible = False
            comabort.Visible = True
            comabort.Enabled = True
            Call get_vals(db, testtype.Name, lstval, ToolStripStatusLabel1, comabort, Tname, "", 500, testtype.type, Nothing, False, "")
            comabort.Visible = False
        Catch ex As System.Exception
            Call err_msg_simple("frmquery > CellButtonClick: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The toolbar button loads values exactly as the in-cell "..." button does.
    ''' </summary>
    Private Sub comGetValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comGetValues.Click
        Call CellButtonClick(sender, e)
    End Sub

    ''' <summary>
    ''' Clears the current search column via comclear_Click.
    ''' </summary>
    Private Sub _menclear_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menclear_1.Click
        ' Clear the current selection
        comclear_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Clears every search cell (index 3 onward) in all rows, ending any open edit first.
    ''' </summary>
    Private Sub _menclear_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menclear_0.Click
        Try
            ' Clear all searching values
            If xg.CurrentCell IsNot Nothing AndAlso xg.CurrentCell.IsBeingEdited Then
                xg.CurrentCell.LeaveEdit(False)
            End If

            Dim rowno As Integer, colno As Short
            For rowno = 0 To xg.DataRows.Count - 1
                For colno = 3 To xg.Columns.Count - 1
                    xg.DataRows.Item(rowno).Cells(colno).Value = ""
                Next
            Next
            resize_grid_xg(xg, 1.4)
            gen_sql()

        Catch ex As System.Exception
            Call err_msg_simple("frmquery > _menclear_0_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the current cell, ending its edit first, then regenerates the SQL.
    ''' </summary>
    Private Sub CurrentCellToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentCellToolStripMenuItem.Click
        If Not xg.CurrentCell Is Nothing Then
            If xg.CurrentCell.IsBeingEdited Then
                xg.CurrentCell.LeaveEdit(False)
            End If
            xg.CurrentCell.Value = ""
            gen_sql()
        End If

    End Sub

    ''' <summary>
    ''' Kept in the shared variable so the next opening restores the same choice in setvars.
    ''' </summary>
    Private Sub ckbCloseWindow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbCloseWindow.CheckedChanged
        frmquery_CloseOnSearch = ckbCloseWindow.Checked
    End Sub

    ''' <summary>
    ''' Gives every column an equal share of the grid width, but only when the share exceeds 100.
    ''' For example, a 730 grid gives (730 - 10) / 6 = 120 each, while a 610 grid gives exactly 100,
    ''' so the widths stay unchanged. Errors are ignored.
    ''' </summary>
    Private Sub set_col_widths()
        Try
            Dim w As Long = (xg.Width - 10) / 6
            ' Set the underlying set of columns
            If w > 100 Then
                For Each j As Column In xg.Columns
                    j.Width = CInt(w)
                Next
            End If
        Catch ex As System.Exception

        End Try
    End Sub


    ''' <summary>
    ''' Writes only when the stored value differs. Checking deletes the key so the "y" default
    ''' applies again; unchecking stores "n".
    ''' </summary>
    Private Sub chkshowvals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkshowvals.CheckedChanged
        ' Changed the get values setting.
        If get_showvals_setting() <> chkshowvals.Checked Then
            If chkshowvals.Checked Then
                Call Delete_Setting("Zalvitra", "Settings", searchbuttons, False)
            Else
                Call Save_Setting("Settings", searchbuttons, "n", False, False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A missing setting counts as "y", so the values button is shown unless the user has turned it
    ''' off.
    ''' </summary>
    Public Function get_showvals_setting() As Boolean
        Return is_yes(Get_Setting("Settings", searchbuttons, "y", False, False))
    End Function


End Class
