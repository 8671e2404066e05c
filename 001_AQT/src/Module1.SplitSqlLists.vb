' Parses pieces of a SQL statement: it expands `table.*` entries in a select list into real column
' names, loads a table's columns with owner fallbacks, splits a FROM list into table names and
' correlation names, and cuts table lists into join clauses. splitsql_collist depends on sql_tabs
' already holding entries whose correl and tabname_quoted can be matched. For each match it calls
' splitsql_getallcols_onetab or splitsql_getallcols_expression, then sql_addalltablecols.
' splitsql_table_list and splitup_line share the module-level words array, words_count and abort
' flag, so splitup_line must run before words is read.
Imports System
Imports Microsoft.Office.Interop
Imports EDBS

Partial Module Module1 'SQL

    ''' <summary>
    ''' Each comma-separated item is appended to sql_cols in order. An item ending in ".*" whose
    ''' prefix names a known table is replaced by that table's columns. For example, "e.*, d.dname"
    ''' with a table whose correl is e gives e's columns followed by "d.dname".
    ''' </summary>
    Public Sub splitsql_collist(ByRef db As AQTDatabase, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As Button, ByRef sql_collist As String, ByRef sql_tabs As Microsoft.VisualBasic.Collection, ByRef sql_cols As Microsoft.VisualBasic.Collection, ByVal abortbutton As System.Windows.Forms.ToolStripButton)

        ' Splits up the collist into its component essential components
        ' the sql_cols & sql_tabs structures will have data pushed onto the end of the arrays

        On Error GoTo Error_Handler

        Dim q As Boolean
        Dim sql_collist_list As Microsoft.VisualBasic.Collection
        Dim tabcol As String, tabname As String

        If dbug Then mod_trace("splitsql_collist", sql_collist, "", "", "", "", "", "", "")
        ' q records whether this database quotes identifiers with square brackets, and it is
        ' handed to the splitter along with the list.
        q = (db.dbms_char_left = "[")
        sql_collist_list = splitup_line_coll(sql_collist, ",", True, True, True, "", q, False, False, False)

        For Each tabcol In sql_collist_list
            If Microsoft.VisualBasic.Right(tabcol, 2) = ".*" Then
                ' The ".*" is cut off and the prefix is unformatted so it can be compared with the
                ' stored correlation and table names.
                tabname = unformat_col_name(db, Microsoft.VisualBasic.Left(tabcol, Len(tabcol) - 2))
                ' Note:  ' add alltablecols to collist if required

                Dim cont As Boolean
                cont = False

                For Each sqltab As tablist_type In sql_tabs
                    ' A match on the correlation name is tried first, then a match on the quoted
                    ' table name; both comparisons ignore case.
                    cont = (StrComp(sqltab.correl, tabname, CompareMethod.Text) = 0)

                    If Not cont Then
                        cont = (StrComp(sqltab.tabname_quoted, tabname, CompareMethod.Text) = 0)
                    End If

                    If cont Then
                        ' A name starting with "(" is a bracketed derived table, so its columns
                        ' come from the expression rather than from catalog lookup by owner and
                        ' name.
                        If Microsoft.VisualBasic.Left(sqltab.tabname, 1) = "(" Then
                            splitsql_getallcols_expression(db, stat, ca, sqltab, True, abortbutton)
                        Else
                            splitsql_getallcols_onetab(db, stat, ca, sqltab, True, , abortbutton)
                        End If

                        sql_addalltablecols(db, sqltab, sql_cols)

                        ' Jumping past the Add keeps the literal "x.*" out of sql_cols, and only
                        ' the first matching table is expanded.
                        GoTo NextColumn
                    End If
                Next sqltab
            End If

            ' Items that are not ".*" references, a bare "*", and ".*" references that match no
            ' table all go through unchanged apart from trimming.
            sql_cols.Add(Trim(tabcol))
NextColumn:

        Next tabcol

        Exit Sub
' On error the message is shown and the sub returns; sql_cols keeps whatever was added before the
' failure.
Error_Handler:
        err_msg_simple("splitsql_collist", Err.Description, sql_collist)
    End Sub

    ''' <summary>
    ''' Fetches columns for every named table whose got_cols flag is still False, using the same
    ''' derived-table test as splitsql_collist, and passes viewowner on to the single-table lookup.
    ''' </summary>
    Public Sub splitsql_getallcols(ByRef db As AQTDatabase, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As Button, ByRef sql_tabs As Microsoft.VisualBasic.Collection, Optional ByRef viewowner As String = "")
        ' This is no longer used as the getallcols is done as we create the table list
        ' it was previously used to buffer nested views

        For Each sqltab As tablist_type In sql_tabs
            If Len(sqltab.tabname) > 0 And Not sqltab.got_cols Then
                If Microsoft.VisualBasic.Left(sqltab.tabname, 1) = "(" Then
                    splitsql_getallcols_expression(db, stat, ca, sqltab)
                Else
                    splitsql_getallcols_onetab(db, stat, ca, sqltab, , viewowner)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads sqltab.cols through sql_get_tab_cols and sets sqltab.qual_tabname from whichever owner
    ''' was used last.
    ''' </summary>
    Public Sub splitsql_getallcols_onetab(ByRef db As AQTDatabase, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As Button, ByRef sqltab As tablist_type, Optional ByRef setinsql As Boolean = True, Optional ByRef viewowner As String = "", Optional ByVal abortbutton As System.Windows.Forms.ToolStripButton = Nothing)
        ' Get the list of columns applicable to this table and push it onto the list

        On Error GoTo Error_Handler

        Dim owner As String, tabname As String, colname As String
        Dim got_owner As Boolean

        owner = ""
        tabname = ""
        colname = ""
        ' Split_TabName breaks the quoted name into owner, table and colname; the owner stays
        ' empty when the name is unqualified.
        Split_TabName(db, sqltab.tabname_quoted, owner, tabname, sqltab.quoted, colname, "")
        If dbug Then mod_trace("splitsql_getallcols_onetab", get_dbname(db), sqltab.tabname_quoted, colname, owner, tabname, "", "", "")

        ' got_owner is True when the name carried no owner, and it controls both the default owner
        ' here and the retries below.
        got_owner = (Len(owner) = 0)
        If got_owner Then
            If Len(db.dbms_owner) > 0 Then
                ' With the qualify option on, the login user becomes the owner, with its case
                ' adjusted to the database convention, e.g. user "scott" becomes "SCOTT" under the
                ' ucase convention.
                If opt.qualify_unqual_tabname(db) = True Then
                    Select Case db.casenames
                        Case aqtd_casenames_convention.ucase
                            owner = UCase(db.dbms_user)
                        Case aqtd_casenames_convention.lcase
                            owner = LCase(db.dbms_user)
                        Case Else
                            owner = db.dbms_user
                    End Select
                Else
                    owner = ""
                End If
            End If
        End If
        sql_get_tab_cols(db, colname, owner, tabname, setinsql, stat, ca, sqltab, "", Nothing)

        ' Retries happen only for unqualified names that produced no columns; a qualified name is
        ' never retried.
        If got_owner And sqltab.cols.Count = 0 Then
            ' For type "O" the view owner is tried first, then AQT_PUBLIC. owner is left at the
            ' last value tried even if that lookup also finds nothing.
            If db.aqt_type = "O" Then
                'Try again with the view owner
                If Len(viewowner) > 0 Then
                    owner = viewowner
                    sql_get_tab_cols(db, "", owner, tabname, True, stat, ca, sqltab, "", Nothing)
                End If
                'if there are still no columns found try to find the columns in "PUBLIC"
                If sqltab.cols.Count = 0 Then
                    owner = AQT_PUBLIC
                    sql_get_tab_cols(db, "", owner, tabname, True, stat, ca, sqltab, "", Nothing)
                End If
            End If
            ' For types "M" and "E" the lookup is repeated under "dbo"; this is the only retry
            ' that passes the abort button.
            If db.aqt_type = "M" Or db.aqt_type = "E" Then
                'JDE case
                owner = "dbo"
                sql_get_tab_cols(db, colname, owner, tabname, True, stat, ca, sqltab, "", abortbutton)
            End If
        End If

        ' The qualified name is built from the final owner value, so a successful fallback owner
        ' is reflected here.
        sqltab.qual_tabname = get_tabname(db, owner, tabname, True, colname, False, False, "")

        Exit Sub
Error_Handler:
        err_msg_simple("getallcols_onetab", Err.Description, "")
    End Sub

    Private Sub splitsql_getallcols_expression(ByRef db As AQTDatabase, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As Button, ByRef sqltab As tablist_type, Optional ByRef setinsql As Boolean = True, Optional ByVal abortbutton As System.Windows.Forms.ToolStripButton = Nothing)

        ' A derived table has no owner or table name; its bracketed text goes in as the expression
        ' argument, and setinsql is passed as False.
        sql_get_tab_cols(db, "", "", "", False, stat, ca, sqltab, sqltab.tabname_quoted, abortbutton)
    End Sub

    Private Sub sql_addalltablecols_old(ByRef db As AQTDatabase, ByRef tnum As Short, ByRef sql_tabs() As tablist_type, ByRef sql_colexpressions() As String, ByRef sql_colexpressions_count As Short)

    End Sub


    ''' <summary>
    ''' When columns are known, each one is flagged as in the SQL and added with the correlation
    ''' prefix if there is one. For example, correl e with columns id and name adds e.id and e.name,
    ''' formatted by format_col_name.
    ''' </summary>
    Private Sub sql_addalltablecols(ByRef db As AQTDatabase, ByRef sqltab As tablist_type, ByRef sql_cols As Microsoft.VisualBasic.Collection)
        'Push the populated columns in the sqltab_array onto the sql_cols collection


        Dim displaycol As String
        Dim displaycorrelcol As String

        ' With no columns found, a wildcard is emitted instead, so the select list still covers
        ' the table.
        If sqltab.cols.Count = 0 Then

            If Len(sqltab.correl) > 0 Then
                displaycol = sqltab.correl & ".*"
            Else
                displaycol = "*"
            End If

            sql_cols.Add(displaycol)

        Else

            For Each col As sqlcolumn_type In sqltab.cols
                col.insql = True

                If Len(sqltab.correl) > 0 Then
                    displaycorrelcol = format_col_name(db, sqltab.correl, True, False) & "."
                Else
                    displaycorrelcol = ""
                End If

                displaycol = displaycorrelcol & format_col_name(db, col.colname, False, False)

                sql_cols.Add(displaycol)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills table_list with one entry per table in a FROM list, split on commas and on JOIN.
    ''' table1 and table1_quoted receive the first table found.
    ''' </summary>
    Public Sub splitsql_tablist_simple(ByRef db As AQTDatabase, ByRef tablist As String, ByRef table1 As String, ByRef table1_quoted As String, ByRef table_list As Collection)

        On Error GoTo Error_Handler

        Dim oldowner As String, ownername As String, tabname As String, tabname_quoted As String
        Dim tabclause As String, window As String, oldwindow As String, correl As String
        Dim quoted As Boolean, checktable As String
        Dim this_tab As query_info.table_list_type, bufsize As Integer, eof As Boolean
        Dim proc As String

        Dim window_modified, this_window, window_orig, prevword_orig, next_separator As String
        Dim ifrom As Integer
        Dim left_brack, right_brack, brack_quoted, at_end As Boolean

        window = "" : checktable = "" : correl = "" : ownername = "" : tabclause = "" : quoted = False : oldwindow = "" : oldowner = ""
        window_orig = "" : tabname = "" : tabname_quoted = "" : right_brack = False : left_brack = False : bufsize = 0 : eof = False

        proc = "splitsql_tablist_simple"

        ' The list is cleared before the Nothing check, so a missing database yields an empty list
        ' while table1 keeps its earlier value.
        table_list.Clear()

        If db Is Nothing Then Exit Sub
        table1 = "" : table1_quoted = ""

        ' Brackets around the whole list are removed unless the text inside starts with a select,
        ' which marks a derived table that must stay intact.
        If tablist.StartsWith("(") Then
            If Not Mid(tablist, 2).Trim.ToLower.StartsWith(AQT_SELECT) Then
                tablist = remove_enclosing_brackets(tablist)
            End If
        End If

        ' get_line hands back one comma-separated piece per pass until the list is used up.
        Do Until eof
            window = get_line(tablist, ",", bufsize, eof, True, True, True, "", False)


            Do Until Len(window) = 0
                this_window = AQTUcase(window, True)
                ' The search runs on an upper-cased copy so that JOIN matches in any case.
                ifrom = findstring(this_window, 1, outlen, " JOIN ", True, "", False, "", False, False)

                If ifrom = 0 Then
                    'Handle the last correlation
                    window_orig = Trim(window)
                    ' The last table of a piece may be followed by an ON or USING condition;
                    ' everything from that keyword onward is cut off.
                    window_modified = UCase(window_orig)

                    ifrom = findstring(window_modified, 1, outlen, " ON ", True, "", False, "", False, False)
                    If ifrom = 0 Then
                        window_modified = AQTUcase(window_orig, True)
                        ifrom = findstring(window_modified, 1, outlen, " USING ", True, "", False, "", False, False)
                    End If

                    If ifrom > 0 Then
                        window_orig = Trim(Left(window_orig, ifrom))
                    End If

                    ' Emptying window ends the inner loop once the last table of the piece has
                    ' been taken.
                    window = ""
                Else

                    window_orig = Trim(Left(window, ifrom))
                    ' Adding 6 skips the six characters of " JOIN ", leaving window at the next
                    ' table's text.
                    window = Mid(window, ifrom + 6)

                    right_brack = True
                    ' Join keywords are stripped from the end until a pass removes none. For
                    ' example, "emp e left outer" loses "outer" and then "left" in the first pass,
                    ' and the second pass ends the loop at "emp e".
                    Do While right_brack
                        window_orig = removefromend(window_orig, "outer", right_brack)
                        window_orig = removefromend(window_orig, "inner", left_brack)

                        'this is more testing than necessary but it will do for the time being
                        right_brack = right_brack Or left_brack

                        window_orig = removefromend(window_orig, "left", left_brack)
                        'this is more testing than necessary but it will do for the time being
                        right_brack = right_brack Or left_brack

                        window_orig = removefromend(window_orig, "right", left_brack)
                        'this is more testing than necessary but it will do for the time being
                        right_brack = right_brack Or left_brack

                        window_orig = removefromend(window_orig, "full", left_brack)
                        right_brack = right_brack Or left_brack
                    Loop

                End If
                ' A bracket-quoted name is rewritten with double quotes before the name and
                ' correlation are split.
                If Microsoft.VisualBasic.Left(window_orig, 1) = "[" Then
                    window_orig = Replace(window_orig, "[", """")
                    window_orig = Replace(window_orig, "]", """")
                End If

                'get the next separator
                brack_quoted = (db.dbms_char_left = "[")

                ' The first space is taken as the boundary between the table name and its
                ' correlation name.
                ifrom = findstring(window_orig, 1, outlen, " ", True, "", False, "", brack_quoted, False)

                If ifrom > 0 Then 'get the character preceding the separator too
                    prevword_orig = Mid(window_orig, ifrom - 1, 1)

                    Dim startpos As Short
                    startpos = 1
                    at_end = False
                    Dim dotpos As Integer
                    dotpos = findnb(window_orig, ifrom, startpos, at_end)

                    If dotpos > 0 Then
                        next_separator = Mid(window_orig, dotpos, 1)

                        ' When a dot sits on either side of the gap, as in "owner . tab", the name
                        ' is treated as running on, and the boundary search restarts past the dot.
                        If next_separator = "." Or prevword_orig = "." Then
                            startpos = 1
                            at_end = False
                            dotpos = findnb(window_orig, dotpos + 1, startpos, at_end)

                            If dotpos > 0 Then
                                ifrom = findstring(window_orig, dotpos, outlen, " ", True, "", False, "", brack_quoted, False)
                            End If
                        End If
                    End If
                End If

                ' With no space left, the whole text is the table and there is no correlation
                ' name.
                If ifrom = 0 Then
                    checktable = window_orig
                    correl = ""
                Else
                    checktable = Microsoft.VisualBasic.Left(window_orig, ifrom - 1)

                    window_orig = Trim(Microsoft.VisualBasic.Mid(window_orig, ifrom + 1))
                    'test if window starts with "As "
                    ifrom = findstring(window_orig, 1, outlen, " ", True, "", False, "", False, False)

                    If ifrom > 0 Then
                        ' An optional AS before the correlation name is skipped.
                        If StrComp(Microsoft.VisualBasic.Left(window_orig, 3), "as ", CompareMethod.Text) = 0 Then
                            window_orig = Trim(Microsoft.VisualBasic.Mid(window_orig, 4))
                            ifrom = findstring(window_orig, 1, outlen, " ", True, "", False, "", False, False)
                        Else
                            ' When ON follows the table directly, the table has no correlation
                            ' name.
                            If StrComp(Microsoft.VisualBasic.Left(window_orig, 3), "on ", CompareMethod.Text) = 0 Then
                                window_orig = ""
                                ifrom = 0
                            End If
                        End If
                    End If

                    If ifrom = 0 Then
                        correl = window_orig
                    Else
                        correl = Trim(Microsoft.VisualBasic.Left(window_orig, ifrom - 1))
                    End If

                End If

                'at this stage checktable and correl should be split

                sql_interpet_table_name(db, checktable & " " & correl, ownername, tabclause, correl, oldowner, oldwindow, quoted, tabname, tabname_quoted)

                ' sql_interpet_table_name has already turned the table and correlation text into
                ' the quoted table name stored here.
                this_tab = New query_info.table_list_type
                this_tab.table = tabname_quoted
                this_tab.correl = correl
                table_list.Add(this_tab)

                If table_list.Count = 1 Then
                    table1 = tabname
                    table1_quoted = tabname_quoted
                End If

                window = Trim(window)
            Loop
        Loop

        ' Chr(1) characters are replaced with semicolons in the trace output.
        If dbug Then mod_trace(proc, "Numtabs=" & table_list.Count, Replace(tablist, Chr(1), ";"), table1_quoted, "", "", "", "", "")


        Exit Sub
Error_Handler:
        err_msg_simple(proc, Err.Description, "")

    End Sub

    ''' <summary>
    ''' Cuts the list into clauses, one per table, each starting at its join keyword. For example,
    ''' "a join b on x" gives "a " and "join b on x".
    ''' </summary>
    Public Sub splitsql_table_list(ByRef tablist As String, ByRef maxtabs As Short, ByRef numtabs As Short, ByRef tabclauses() As String)

        On Error GoTo Error_Handler

        Dim i As Short, newpos As String, j As Integer
        Dim thisline As String, delim As String, join_pos As Short
        Dim tabclause As String, p As Integer, lastword As String, tabpos As Integer

        thisline = ""
        tabclause = ""
        j = 0
        tabpos = 0
        lastword = ""
        numtabs = 0

        ' splitup_line leaves the comma-separated pieces in the shared words array.
        splitup_line(tablist, ",", True, True)

        For i = 1 To words_count
            ' The comma is put back on every piece except the last.
            thisline = Trim(words(i)) & IIf(i < words_count, ",", "")
            ' Adding a space after a closing bracket lets " JOIN " match when JOIN follows ")"
            ' directly.
            thisline = Replace(thisline, ")join", ") join", , , CompareMethod.Text)
            join_pos = 0
            newpos = 1

            Do Until Len(thisline) = 0
                delim = UCase(thisline)
                ' Each search starts just after the previous match, so successive joins in one
                ' piece are found in turn.
                join_pos = findstring(delim, join_pos + 1, outlen, " JOIN ", False, "", False, "", False, False)

                If join_pos = 0 Then
                    tabclause = Mid(thisline, newpos)
                    thisline = ""
                Else
                    ' The clause boundary is normally the J of JOIN. A preceding OUTER and then
                    ' INNER, LEFT, RIGHT or FULL moves it back to the start of that keyword, taken
                    ' from p.
                    j = join_pos + 1
                    tabpos = join_pos
                    lastword = prevword(thisline, tabpos, p, False)
                    If LCase(lastword) = "outer" Then
                        j = p
                        tabpos = p - 1
                        lastword = prevword(thisline, tabpos, p, False)
                    End If

                    Select Case LCase(lastword)
                        Case "inner", "left", "right", "full"
                            j = p
                    End Select

                    tabclause = Mid(thisline, newpos, j - newpos)
                    newpos = j
                End If

                numtabs = numtabs + 1
                tabclauses(numtabs) = tabclause
                ' The sub returns as soon as maxtabs clauses are stored, so tabclauses must be
                ' indexable from 1 to maxtabs.
                If numtabs >= maxtabs Then Exit Sub
            Loop

        Next
        Exit Sub
Error_Handler:
        err_msg_simple("splitsql_table_list", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Splits inline on delim into words(1..words_count), at most 1000 pieces, and writes an empty
    ''' terminator after the last piece.
    ''' </summary>
    Public Sub splitup_line(ByVal inline As String, ByRef delim As String, Optional ByRef ignorequotes As Boolean = False, Optional ByRef ignore_in_brak As Boolean = True)
        ' this just splits up a list of tables or whatever

        On Error GoTo Error_Handler

        Dim words_length As Integer, oldpos As Integer, newpos As Integer

        ' Only the first 20 slots are cleared; the terminator written at the end marks where the
        ' current result stops.
        For newpos = 1 To 20
            words(newpos) = ""
        Next

        words_length = Len(delim)
        abort = False
        ' words_count stays 1000 if every pass finds another delimiter.
        words_count = 1000

        For newpos = 1 To 1000
            If ignorequotes Or ignore_in_brak Then
                ' findstring is used whenever either flag is set, and it is given only
                ' ignore_in_brak; plain InStr is used otherwise.
                oldpos = findstring(inline, 1, outlen, delim, ignore_in_brak, "", False, "", False, False)
            Else
                oldpos = InStr(inline, delim)
            End If

            ' The text after the last delimiter becomes the final piece. If it is empty, as with a
            ' trailing delimiter, it is not counted: "a, b," gives a count of 2.
            If oldpos = 0 Then
                words(newpos) = Trim(inline)
                If Len(words(newpos)) = 0 Then
                    words_count = newpos - 1
                Else
                    words_count = newpos
                End If
                Exit For
            End If

            ' The piece keeps any trailing spaces; only the remainder is left-trimmed.
            words(newpos) = Microsoft.VisualBasic.Left(inline, oldpos - 1)
            inline = LTrim(Microsoft.VisualBasic.Mid(inline, oldpos + words_length))

            ' Splitting stops early if the shared abort flag becomes set during the loop.
            If abort Then Exit For

        Next
        If words_count < 1000 Then words(words_count + 1) = ""

        Exit Sub
Error_Handler:
        err_msg_simple("splitup_line", Err.Description, "")
    End Sub


End Module
