' Searches the rows of many database tables for up to four text values and shows each table's
' matches in its own result tab. setvars must run first: it copies the object list from the
' calling form's grid into xgtables, fills the search-type choices and loads the saved options
' into the controls. SearchTables walks the chosen rows, and for each one SearchTable has
' GenSearchSQL build per-column conditions from the checked column-type templates, runs them
' through do_sql_new with this form as find_window, then reads the grid that get_display_grid left
' in lastxg. A grid with rows gets a tab through add_tab, and the table's row keeps that tab in
' its Tag while cells 3 and 4 keep the column list and the SQL. The context menu acts on whichever
' result grid SetGrid last made current, and the case checkbox changes session settings that
' FormClosed puts back.
Imports aqtdbinterface
Imports Xceed.Editors
Imports Xceed.Grid
Imports System.Windows.Forms.TabControl
Imports System.Windows.Forms.VisualStyles
Imports System.Drawing
Imports Microsoft.Office.Interop

Class dbafind

    ''' <summary>
    ''' Calling form passed to setvars; setup_grid reads its getxgtab grid to build the list of
    ''' objects to search.
    ''' </summary>
    Private f As dbatab
    Public db As AQTDatabase
    ''' <summary>
    ''' Checked by check_dbs before any search or refresh; setvars sets it True, and while it is
    ''' False every query entry point shows a message and stops.
    ''' </summary>
    Public dbsactive As Boolean
    ''' <summary>
    ''' When True, the names in the table list are full names, so SearchTables splits each one into
    ''' creator and table with split_tabname instead of using tab_creator.
    ''' </summary>
    Private displaying_favorites As Boolean
    ''' <summary>
    ''' Schema passed to setvars; it is used as the creator of every listed object unless favourites
    ''' are shown, and it appears in the window caption.
    ''' </summary>
    Private tab_creator As String
    ''' <summary>
    ''' Grid most recently built by get_display_grid (or get_display_grid_old). SearchTable reads
    ''' its row count right after do_sql_new returns, so it must refer to the grid created for that
    ''' same query.
    ''' </summary>
    Private lastxg As Xceed.Grid.GridControl
    ''' <summary>
    ''' Tab page most recently added by add_tab or get_display_grid_old.
    ''' </summary>
    Private lasttab As TabPage
    ''' <summary>
    ''' Set around programmatic changes to txtfilter.Text so that txtfilter_TextChanged does not run
    ''' the filter while setvars loads the starting text.
    ''' </summary>
    Private DoNotFilter As Boolean
    ''' <summary>
    ''' Tooltip and tab caption given to get_display_grid; add_tab uses them later, once a search
    ''' has found rows in that grid.
    ''' </summary>
    Private last_query_caption As String
    Private last_button_caption As String
    ''' <summary>
    ''' Result grid of the selected tab, set by SetGrid and by SearchTable when rows are found; the
    ''' context-menu commands, refresh, view and copy all act on it.
    ''' </summary>
    Private current_xg As Xceed.Grid.GridControl
    ''' <summary>
    ''' Selection helper stored in the current grid's aqtsqlgridinfo; it is kept in step with
    ''' current_xg by SetGrid.
    ''' </summary>
    Private current_grdSel As GridSelection
    ''' <summary>
    ''' Data display window linked to this form. CopyToDataDisplayWindow reuses it while it is not
    ''' locked and sets it again only when the link option is on.
    ''' </summary>
    Private dbafind_dbadata As dbadata
    Public dbarow_Window As dbarownew
    ''' <summary>
    ''' Session case settings read before the first change made by chkcase. Index 0 is unused and
    ''' entries 1 to 5 line up with the 1-based datafind collections; an empty entry means nothing
    ''' has been saved, so nothing is restored on close.
    ''' </summary>
    Private original_case(5) As String
    ''' <summary>
    ''' Set by the Pause button and checked before each table in SearchTables; the current table
    ''' always finishes before the loop stops.
    ''' </summary>
    Private pause As Boolean

    Private Sub dbafind_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Only entries whose original value was captured are restored, so the session is left
            ' alone when chkcase was never toggled.
            If db.db_group.datafind_changecase IsNot Nothing Then
                Dim i As Short
                For i = 1 To db.db_group.datafind_changecase.Count
                    If original_case(i) <> "" Then set_session_case(CStr(db.db_group.datafind_changecase(i)), original_case(i))
                Next
            End If
            ' Saves the window position with the same 3 and 34 arguments that dbafind_Load uses to
            ' restore it.
            Call window_savepos_simple(Me, 3, 34, False, 0, 0)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dbafind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call initialise_form(Me)
            Call window_setpos_simple(Me, 3, 34, "FindData", False, True, 0, 0, 0, 0, False)
            txtsearch.Focus()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills xgtables with one row per object from the calling form's grid. Columns are 0 Select
    ''' (checkbox), 1 Name, 2 Type, 3 Cols Searched, 4 Rows Found and 5 Result; every other method
    ''' reaches them by these indexes, so adding or reordering columns means changing every Cells(n)
    ''' use in this form.
    ''' </summary>
    Private Sub setup_grid()
        Try
            Dim i As Short = f.getxgtab.Columns.Count - 1
            Dim lastcolno As Integer = i + 1
            'Make sure the index column is not included - if it is, remove it.
            If lastcolno > 1 Then
                If Not f.getxgtab.Columns(lastcolno - 1).Visible Then
                    lastcolno = lastcolno - 1
                End If
            End If
            With xgtables
                Call grid_setup_xg(xgtables, True, True, "simple")
                Call grid_setcols_xg(xgtables, "Select,Name,Type,Cols Searched,Rows Found,Result", _
                            "40,200,60,100,100,200", False, "b,s,s,s,n,s", _
                            "t,t,t,t,t,t", "f,t,t,t,t,t", True, "", False, "")

                .RowSelectorPane.Visible = True
            End With
            Me.Text = "Find text " & IIf(tab_creator <> "", " in schema " & tab_creator, "") & " - " & db.Name
            'Show only those tables that are visible
            Dim current_row As Integer = -1
            Dim dr1 As DataRow
            Dim type_tag As String
            Dim type_text As String
            Dim enable_filter As Boolean = True
            Dim only_show_vis As Boolean
            ' With this option set, objects hidden in the calling grid are left out, and because
            ' the list is then partial the filter box is disabled further down.
            only_show_vis = opt.DoNotUseFilter.value
            For Each dr1 In f.getxgtab.GetSortedDataRows(True)
                type_tag = CStr(dr1.Tag)
                If only_show_vis And Not dr1.Visible Then
                    enable_filter = False
                Else
                    ' Tag codes T and V map to fixed names and Z takes its name from the second
                    ' cell of the source row. Any other code shows only when is_tabletype accepts
                    ' it, named by get_objname or by the code itself, so unrecognised tags give an
                    ' empty type_text and no row.
                    Select Case type_tag
                        Case "T"
                            type_text = "TABLE"
                        Case "V"
                            type_text = "VIEW"
                        Case "Z"
                            type_text = CStr(dr1.Cells(1).Value)
                        Case Else
                            type_text = ""
                            If is_tabletype(type_tag) Then
                                type_text = get_objname(db.db_group, type_tag)
                                If type_text = "" Then type_text = type_tag
                            End If
                    End Select
                    If type_text <> "" Then
                        With xgtables.DataRows.AddNew
                            .Cells(1).Value = dr1.Cells(0).Value.ToString.Trim
                            .Cells(2).Value = type_text
                            ' The object current in the calling grid starts ticked, and its index
                            ' is remembered so that it becomes the current row once the list is
                            ' built.
                            If dr1.IsCurrent Then
                                .Cells(0).Value = True
                                current_row = .Index
                            Else
                                .Cells(0).Value = False
                            End If
                            ' Copies the row's visibility from the calling grid, so objects hidden
                            ' there stay hidden here but can still be searched if ticked.
                            .Visible = dr1.Visible
                            .EndEdit()
                        End With
                    End If
                End If
            Next
            xgtables.SingleClickEdit = True
            If current_row <> -1 Then
                xgtables.CurrentRow = xgtables.DataRows(current_row)
                If xgtables.CurrentRow.Visible Then xgtables.CurrentRow.BringIntoView()
            End If
            'Enable filter box if all tables visible
            txtfilter.Enabled = enable_filter

        Catch ex As Exception
            Call err_msg_simple("setup_grid", ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Must run once, before the form is used; it prepares the table list, the options and the
    ''' controls. The filter text is applied with DoNotFilter set, so the grid is not filtered while
    ''' it loads.
    ''' </summary>
    Public Sub setvars(ByVal frm As dbatab, ByVal indb As AQTDatabase, ByVal disp_fav As Boolean, ByVal creator As String, ByVal filter As String)
        f = frm
        db = indb
        displaying_favorites = disp_fav
        tab_creator = creator

        setup_grid()
        finddata_filename = opt.defdir.value & "\findtext.txt"
        DoNotFilter = True
        txtfilter.Text = filter
        DoNotFilter = False
        Call FilterReset(txtfilter, "Filter objects")

        dbsactive = True
        ' This height is only a starting value; ShowMore below sets the final height to 186 or 43
        ' depending on whether any extra search box has text.
        Panel1.Height = 50

        'Load the column types
        'Remove duplicates
        Dim coltypes As New Collection
        Dim ct As AQTDBGroup.datafind_column_type
        Dim s As String
        ' Several column types can share a search type, so the names are collected once each with
        ' a case-insensitive check; for example TEXT and text from two entries give one list item.
        For Each ct In db.db_group.datafind_types
            Dim found As Boolean = False
            For Each s In coltypes
                If StrComp(s, ct.searchtype, CompareMethod.Text) = 0 Then
                    found = True
                    Exit For
                End If
            Next
            If Not found Then coltypes.Add(ct.searchtype)
        Next
        comsearchtype.Items.Clear()
        For Each s In coltypes
            comsearchtype.Items.Add(s)
        Next
        ' Selecting the first entry raises comsearchtype_SelectedIndexChanged, which fills
        ' lsttypes; this therefore needs db set above and would throw if no search types exist.
        comsearchtype.SelectedIndex = 0

        ' The options object is kept between openings of the form, so the last search strings and
        ' settings come back the next time.
        If datafindopt Is Nothing Then
            datafindopt = New datafindoptions
        End If
        'Copy values into windows
        Call set_windowvalues_from_options()

        Call ShowMore(txts1.Text <> "" Or txts2.Text <> "" Or txts3.Text <> "")

        Call ClearResults()

        btnpause.Text = "Pause"

        txtsearch.Focus()
    End Sub
    Private Sub Load_SearchTypes()
        Try
            Dim start_checked As Boolean
            Dim ct As AQTDBGroup.datafind_column_type
            lsttypes.Items.Clear()
            For Each ct In db.db_group.datafind_types
                ' start_checked is passed as the checked state, so types whose display name starts with
                ' "char" start checked.
                start_checked = ct.displayname.ToLower.StartsWith("char")
                lsttypes.Items.Add(ct, start_checked)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub comsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsearch.Click
        SearchTables(False)

    End Sub
    ''' <summary>
    ''' Runs the search over the ticked tables, or resumes it when do_resume is True. Each table's
    ''' result goes into its row: cell 3 shows how many columns were searched and keeps the column
    ''' list, cell 4 shows the row count and keeps the SQL, and cell 5 shows the message, coloured
    ''' yellow for a case warning and pink for a failed query.
    ''' </summary>
    Private Sub SearchTables(ByVal do_resume As Boolean)
        Dim DisplayRow As DataRow = Nothing
        Try
            If Not check_dbs() Then Exit Sub

            ' Results are cleared only on a fresh start, so a resumed search keeps the tabs found
            ' before the pause.
            If chkclear.Checked And Not do_resume Then Call ClearResults()

            Dim I As Integer
            Dim J As Integer
            Dim numrows As Integer
            Dim numrowsfound As Integer = 0
            Dim errorstate As Short
            Dim numcols_searched As Short
            Dim msg As String
            Dim search_sql As String
            Dim reason As String
            Dim cols_searched As Collection = Nothing
            Dim fullname As String
            Dim creator As String

            J = 0
            I = 0
            ' Reads the current text boxes and checked column types into datafindopt before
            ' anything runs, so edits made during a pause apply to the rest of the search.
            Call set_options_from_windowvalues()
            pause = False
            abort = False
            numrowsfound = 0
            btnpause.Enabled = True
            reason = "completed"
            Dim tname As String
            cols_searched = Nothing
            btnpause.Text = "Pause"
            If Not do_resume Then
                ' Cells(1).Tag marks whether a table has been searched. A fresh search resets
                ' every mark to False, and each table is set to True once its search finishes.
                For Each DisplayRow In xgtables.DataRows
                    DisplayRow.Cells(1).Tag = False
                Next
            End If

            Dim datarows As Collection = GridGetSelected(xgtables, do_resume)

            For Each DisplayRow In datarows
                If pause Then
                    reason = "paused"
                    Exit For
                End If
                If abort Then
                    reason = "aborted"
                    Exit For
                End If
                J = J + 1

                Call reset_row(DisplayRow)
                flag1 = False
                'This is blank if basetabs
                creator = ""
                tname = CStr(DisplayRow.Cells(1).Value)
                ' With favourites the name cell holds a full name to split, and otherwise the
                ' schema comes from setvars and the name cell holds only the table name.
                If displaying_favorites Then
                    fullname = tname
                    Call split_tabname(db, fullname, creator, tname, False, "", "")
                Else
                    creator = tab_creator
                    'Don't miss this out - very important. It stops views belonging to the selected database loading instead
                    'of the current database (as this insists the team option is active and uses the tabs table).
                    If db.dbms_owner = "" Then
                        fullname = get_tabname(db, "", tname, True, "", False, True, "")
                    Else
                        fullname = get_tabname(db, creator, tname, True, "", False, True, "")
                    End If
                End If

                'I know it is only a search but you want to be able to abort it!
                statmain.Text = "Searching (" & J & " of " & datarows.Count & ") " & fullname

                search_sql = ""
                DisplayRow.Cells(5).Value = "Searching...."
                DisplayRow.Cells(5).BackColor = Color.LightGreen
                DisplayRow.BringIntoView()
                ' DoEvents lets the grid repaint and the Pause and Abort buttons be handled
                ' between tables; those clicks only set flags that the top of the loop checks.
                DoEvents()

                'Search the table
                msg = SearchTable(creator, tname, fullname, datafindopt, DisplayRow, numrows, errorstate, numcols_searched, cols_searched, search_sql)
                With DisplayRow.Cells(3)
                    ' Shows for example 3 of 7 when three of seven columns had a matching type
                    ' template.
                    .Value = numcols_searched.ToString & " of " & cols_searched.Count.ToString
                End With
                DisplayRow.Cells(3).Tag = cols_searched
                DisplayRow.Cells(4).Tag = search_sql
                DisplayRow.Cells(4).Value = CDec(numrows)
                If numrows > 0 Then
                    DisplayRow.Cells(4).BackColor = Color.LightGreen
                    numrowsfound = numrowsfound + 1
                End If
                ' errorstate comes from SearchTable: 0 clears the colour, 1 means some columns
                ' could not be searched without regard to case, and 2 means the query failed.
                Select Case errorstate
                    Case 0
                        DisplayRow.Cells(5).ResetBackColor()
                    Case 1
                        DisplayRow.Cells(5).BackColor = Color.Yellow
                    Case 2
                        DisplayRow.Cells(5).BackColor = Color.LightPink
                End Select
                DisplayRow.Cells(5).Value = Replace(msg, vbCrLf, " ")
                I = I + 1
                DisplayRow.Cells(1).Tag = True
                DisplayRow.BringIntoView()
                DoEvents()
            Next

            ' The Show SQL and Columns menu items depend on whether the current row now holds
            ' search SQL.
            Call set_menu_enabled(CType(xgtables.CurrentRow, DataRow))

            If J = 0 Then
                statmain.Text = "Note: no tables were selected"
            Else
                statmain.Text = "Search " & reason & ". " & format_word("table", I, False) & _
                    " searched. Rows were found in " & format_word("table", numrowsfound, False).ToLower
            End If
            statmsg.Text = ""
            If pause Then
                btnpause.Text = "Resume"
            Else
                btnpause.Text = "Pause"
            End If
        Catch ex As Exception
            ' On an unexpected error the message goes into the Result cell of the table that was
            ' being searched, and the loop stops there.
            If DisplayRow IsNot Nothing Then
                DisplayRow.Cells(5).Value = ex.Message
            End If
        End Try
        ' The Pause button stays enabled only after a pause, when its caption has become Resume.
        If Not pause Then
            btnpause.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Searches one table and returns the text shown in the Result cell; the counts, the error
    ''' state, the column list and the SQL come back through the ByRef arguments. A table with no
    ''' usable columns returns early with errorstate 0 and no query run.
    ''' </summary>
    Private Function SearchTable(ByVal Creator As String, ByVal Tname As String, ByVal FullName As String, ByVal fopt As datafindoptions, ByVal dr As DataRow, _
        ByRef numrows As Integer, ByRef errorstate As Short, ByRef numcolssearched As Short, ByRef cols_searched As Collection, ByRef search_sql As String) As String

        Try
            stat.Text = "Searching " & FullName
            Dim casewarning As String = ""
            errorstate = 0
            numrows = 0
            numcolssearched = 0

            search_sql = GenSearchSQL(Creator, Tname, FullName, fopt, numcolssearched, casewarning, cols_searched)

            If numcolssearched = 0 Then
                SearchTable = "Table has no searchable columns"
                Exit Function
            End If

            ' Setting find_window to this form routes the query's display grid back here; the next
            ' lines assume do_sql_new called get_display_grid so that lastxg is the grid for this
            ' query.
            Dim aq As New AQTQueryReq
            aq.find_window = Me
            Dim errmsg As String = ""
            Dim success As Boolean
            Dim rows As Integer

            Call do_sql_new(db, search_sql, opt.maxrows(db), opt.maxcol(db), Nothing, "S", success, errmsg, rows, False, statmsg, comabort, _
                           Nothing, False, False, True, False, True, Nothing, Nothing, False, False, 1, False, 1, opt.hist_inc_find(db), _
                           False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, _
                           Nothing, Nothing, Nothing, aq, "")

            If Not success Then
                errorstate = 2
                Return errmsg
            End If

            ' Only a grid with rows gets a tab, and the table's row keeps that tab in its Tag so
            ' that selecting the row later switches to it; an empty result leaves the grid without
            ' a tab and clears the Tag.
            numrows = lastxg.DataRows.Count
            If numrows > 0 Then
                dr.Tag = add_tab(lastxg)
                current_xg = lastxg
                Dim searchstring As String
                ' Every search string is highlighted separately, so with two strings any cell
                ' containing either one turns yellow.
                For Each searchstring In fopt.SearchString
                    Call HighlightRows(lastxg, searchstring)
                Next
            Else
                dr.Tag = Nothing
            End If

            ' A case warning turns an otherwise good result into errorstate 1 and adds the
            ' affected columns to the message.
            If casewarning <> "" Then
                casewarning = ". Case insensitive search could not be done for: " & casewarning
                errorstate = 1
            End If
            Return "Search found " & format_word("row", numrows, False).ToLower & casewarning

        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Builds a SELECT for one table by appending a WHERE clause to the table's base SQL from
    ''' tabinfo. Inside each search string the column conditions are ORed; the groups for the
    ''' strings are joined by OR or AND as fopt.ORSearch says, giving for two strings (a or b) and
    ''' (c or d). Returns Nothing when no column info exists or nothing could be built.
    ''' </summary>
    Private Function GenSearchSQL(ByVal creator As String, ByVal tname As String, ByVal fullName As String, ByVal fopt As datafindoptions, ByRef numcolssearched As Short, ByRef casewarning As String, ByRef cols_searched As Collection) As String
        Try
            numcolssearched = 0
            cols_searched = New Collection
            Dim findstuff As String
            Dim expectcol As Boolean
            Dim type_matches As Boolean
            Dim tableno As Short
            Dim objname As String

            'Get the column info
            tableno = get_colinfo(db, "", creator, tname, "", "", "", Nothing, Nothing, False, False, False, "", Nothing, False, "T", True, "")
            ' A zero table number means no column info was found. Returning Nothing leaves
            ' numcolssearched at 0 and cols_searched empty, and SearchTable then reports that there
            ' are no searchable columns.
            If tableno = 0 Then
                GenSearchSQL = Nothing
                Exit Function
            End If
            If tabinfo(tableno).cols.Count = 0 Then
                GenSearchSQL = Nothing
                Exit Function
            End If
            Dim x_sql As String
            Dim s_sql As String
            Dim tx As String
            findstuff = ""
            expectcol = IsNumeric(fopt.SearchString)
            numcolssearched = 0
            casewarning = ""
            Dim csc As AQTDBGroup.datafind_columns_searched
            Dim c As column_type
            Dim va_match As AQTDBGroup.datafind_column_type
            Dim b As AQTDBGroup.datafind_column_type
            Dim st As String = ""
            ' Single quotes are doubled for SQL, so O'Neil becomes O''Neil before it goes into any
            ' template.
            For Each s_sql In fopt.SearchString
                x_sql = ""
                tx = Replace(s_sql, "'", "''")
                'Create the searchstring for every column in the table.
                For Each c In tabinfo(tableno).cols
                    st = ""
                    tname = c.type.ToLower
                    va_match = Nothing
                    ' The first column type with a matching pattern wins. A pattern starting with
                    ' * matches when the rest occurs anywhere in the lower-cased column type, so
                    ' *char matches varchar2; that remainder is not lower-cased itself. Any other
                    ' pattern must equal the whole type, ignoring case.
                    For Each b In datafindopt.ColTypes
                        For Each v As String In b.coltypes
                            'If v starts with * look for the rest anywhere in the type
                            If v.StartsWith("*") Then
                                v = Mid(v, 2)
                                type_matches = InStr(tname, v) > 0
                            Else : type_matches = v.ToLower = tname
                            End If

                            If type_matches Then
                                va_match = b
                                GoTo outofloop
                            End If
                        Next
                    Next
outofloop:
                    'Searchstring will be blank for cols where no searchstring for that columntype has been found.
                    If va_match Is Nothing Then GoTo colsearched
                    ' Columns whose template is marked numeric are skipped unless the search value
                    ' is numeric, so the text abc never reaches a number column.
                    If va_match.NumericType And Not IsNumeric(tx) Then GoTo colsearched
                    objname = format_col_name(db, c.Name, False, False)
                    ' When case-insensitive search is asked for, the column name is wrapped in the
                    ' group's lowering template and the value is lower-cased. Because tx is
                    ' changed in place, later columns for the same search string also get the
                    ' lower-cased value. Types that cannot do this are named in casewarning.
                    If fopt.CaseInsensitive And Not IsNumeric(tx) Then
                        If va_match.CanDoCaseIndependentSearch Then
                            If db.db_group.datafind_lower <> "" Then
                                objname = Replace(db.db_group.datafind_lower, "<colname>", objname)
                                tx = tx.ToLower
                            End If
                        Else
                            casewarning = concat(casewarning, objname, ",")
                        End If
                    End If
                    ' Fills the type's template: with template <colname> like '%<value>%', column
                    ' NAME and value abc it gives NAME like '%abc%'; <collen> becomes the column
                    ' length plus 2, so 10 gives 12, and <colscale> becomes the decimal scale.
                    st = va_match.searchstring
                    st = Replace(st, "<colname>", objname)
                    If InStr(st, "<collen>") > 0 Then
                        st = Replace(st, "<collen>", (c.len_Renamed + 2).ToString)
                    End If
                    st = Replace(st, "<colscale>", CStr(c.dscale))
                    st = Replace(st, "<value>", tx)
                    If x_sql <> "" Then x_sql = x_sql & " or "
                    x_sql = x_sql & st
                    numcolssearched = numcolssearched + 1
colsearched:
                    ' Every column is recorded, searched or not, and searched is True only when a
                    ' condition was built. comments takes the whole casewarning list so far, not
                    ' only this column's part.
                    csc = New AQTDBGroup.datafind_columns_searched
                    csc.colname = c.Name
                    csc.coltype = c.type
                    csc.searched = (st <> "")
                    csc.comments = casewarning
                    cols_searched.Add(csc)
                Next c

                If findstuff <> "" Then findstuff = findstuff & IIf(fopt.ORSearch, " or ", " and ")
                findstuff = findstuff & "(" & x_sql & ")"
            Next
            If findstuff <> "" Then
                GenSearchSQL = tabinfo(tableno).sql & " where " & findstuff
            Else
                GenSearchSQL = Nothing
            End If
        Catch ex As Exception
            Call err_msg_simple("GenSearchSQL", ex, "")
            Return Nothing
        End Try
    End Function

    Private Sub txtsearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsearch.TextChanged
        comsearch.Enabled = (txtsearch.Text.Trim <> "")
    End Sub
    ''' <summary>
    ''' Called back while a search query runs to get the grid for its results. The grid is not
    ''' placed on a tab yet; the captions are kept so that add_tab can label it if the search finds
    ''' rows.
    ''' </summary>
    Public Function get_display_grid(ByVal getnew As Boolean, ByVal query_caption As String, ByVal button_caption As String, _
         ByRef fdata As dbadata, ByVal qr As AQTQueryReq) As Xceed.Grid.GridControl

        'Function called - new grid is created
        Dim NewGrid As New Xceed.Grid.GridControl
        Call setup_new_grid(NewGrid)
        lastxg = NewGrid
        last_query_caption = query_caption
        last_button_caption = button_caption
        Grid_Add_Numbers(NewGrid)
        NewGrid.RowSelectorPane.Visible = False
        Return NewGrid
    End Function

    ''' <summary>
    ''' Creates a result grid and puts it straight onto a new selected tab, also setting lastxg and
    ''' lasttab; fdata always comes back as Nothing.
    ''' </summary>
    Public Function get_display_grid_old(ByVal getnew As Boolean, ByVal query_caption As String, ByVal button_caption As String, _
             ByRef fdata As dbadata, ByVal qr As AQTQueryReq) As Xceed.Grid.GridControl
        fdata = Nothing
        'Function called - new grid is created
        Dim NewTab As New TabPage
        NewTab.Text = set_tabcontrol_button_name(button_caption)
        tc.TabPages.Add(NewTab)
        'create the new grid and add it to the tabpage
        Dim xg As New Xceed.Grid.GridControl
        NewTab.Controls.Add(xg)
        NewTab.Tag = xg 'set tag property to the actual grid
        NewTab.ToolTipText = query_caption
        NewTab.BorderStyle = BorderStyle.FixedSingle
        Call setup_new_grid(xg)
        'Return the tabpage.
        tc.SelectedTab = NewTab
        get_display_grid_old = xg
        lastxg = xg
        lasttab = NewTab
        Grid_Add_Numbers(xg)
        xg.RowSelectorPane.Visible = False
    End Function
    ''' <summary>
    ''' Puts a filled result grid onto a new selected tab, using the captions kept by the last
    ''' get_display_grid call, and returns the tab so that the table's row can point to it.
    ''' </summary>
    Private Function add_tab(ByVal xg As Xceed.Grid.GridControl) As TabPage

        'Function called - new grid is created
        Dim NewTab As New TabPage
        NewTab.Text = set_tabcontrol_button_name(last_button_caption)
        tc.TabPages.Add(NewTab)
        NewTab.Controls.Add(xg)
        NewTab.Tag = xg
        NewTab.ToolTipText = last_query_caption
        NewTab.BorderStyle = BorderStyle.FixedSingle
        tc.SelectedTab = NewTab
        lasttab = NewTab
        Return NewTab
    End Function
    ''' <summary>
    ''' Gives every result grid the same context menu, a column header row, its own GridSelection
    ''' stored in an aqtsqlgridinfo in its Tag, and the sort, cell-change and double-click handlers.
    ''' SetGrid, RefreshGrid and CopyToDataDisplayWindow all read that Tag.
    ''' </summary>
    Private Sub setup_new_grid(ByVal xg As Xceed.Grid.GridControl)
        Dim cmr As New ColumnManagerRow
        Dim grdSel As New GridSelection(False)

        'Setup Grid Selection
        Dim grid_info As aqtsqlgridinfo = New aqtsqlgridinfo

        Call grid_setup_xg(xg, True, True, "simple")
        With xg
            .ContextMenuStrip = congrid
            .Dock = DockStyle.Fill
            .BorderStyle = BorderStyle.None
            .FixedHeaderRows.Add(cmr)
            .ScrollBars = Xceed.Grid.GridScrollBars.None
        End With

        grdSel.SetGrid(xg)
        grid_info.grdsel = grdSel

        xg.Tag = grid_info
        AddHandler xg.SortedColumnsChanged, AddressOf Me.xg_SortedColumnsChanged

        AddHandler xg.CurrentCellChanged, AddressOf Me.xg_CurrentCellChanged
        AddHandler xg.MouseDoubleClick, AddressOf Me.xg_MouseDoubleClick

    End Sub

#Region "Selection stuff"

    ''' <summary>
    ''' Ticks or unticks the Select cell of every row, hidden rows included.
    ''' </summary>
    Private Sub SelAllNone(ByVal sel As Boolean)
        Try
            Dim dr As DataRow
            For Each dr In xgtables.DataRows
                dr.Cells(0).Value = sel
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menselA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menselA.Click
        SelAllNone(True)
    End Sub

    Private Sub menselN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menselN.Click
        SelAllNone(False)
    End Sub
    Private Sub txtfilter_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilter.DoubleClick
        Call FilterDoubleClick(txtfilter, "", "Filter objects")
    End Sub
    Private Sub txtfilter_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilter.Enter
        Call FilterEnter(txtfilter, "Filter objects")
    End Sub
    Private Sub txtfilter_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilter.Leave
        Call FilterReset(txtfilter, "Filter objects")
    End Sub
    Private Sub txtfilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilter.TextChanged
        If DoNotFilter Then Exit Sub
        ' Filters the table list on column 1, the object name.
        Call do_filter_xg(txtfilter.Text, xgtables, statmsg, 1, 0, "object", -1)
    End Sub
#End Region

#Region "Grid search stuff"
    ''' <summary>
    ''' Marks in yellow every cell whose text contains the search string, ignoring case.
    ''' </summary>
    Private Sub HighlightRows(ByVal xgData As Xceed.Grid.GridControl, ByVal searchstring As String)
        Dim row As Xceed.Grid.DataRow
        Dim cell As Xceed.Grid.Cell
        For Each row In xgData.DataRows
            For Each cell In row.Cells
                If InStr(1, CStr(cell.Value), searchstring, CompareMethod.Text) > 0 Then
                    cell.BackColor = Color.Yellow
                End If
            Next
        Next
    End Sub

#End Region

#Region "Row details"

    ''' <summary>
    ''' Switches to the result tab of the row just made current. Rows without results have no Tag,
    ''' and a tab that has been disposed is ignored.
    ''' </summary>
    Private Sub xgtables_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgtables.CurrentRowChanged
        Try
            Dim dr As DataRow = CType(CType(sender, Xceed.Grid.GridControl).CurrentRow, Xceed.Grid.DataRow)
            If dr.Tag Is Nothing Then Exit Sub
            Dim tp As TabPage = CType(dr.Tag, TabPage)
            If tp.IsDisposed Then Exit Sub
            tc.SelectedTab = tp
            Call set_menu_enabled(dr)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Show SQL and Columns are enabled only when the row's Rows Found cell holds SQL, so only for
    ''' tables that have been searched.
    ''' </summary>
    Private Sub set_menu_enabled(ByVal dr As DataRow)
        Dim b As Boolean = False
        Try
            If dr IsNot Nothing Then
                b = (Not dr.Cells(4).Tag Is Nothing)
                mencols.Enabled = b
                mensql.Enabled = b
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    'Tab functions
    Private Sub tc_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tc.DrawItem
        Call TabControl_DrawButton(tc, e)
    End Sub
    ''' <summary>
    ''' The middle button closes the selected tab. A left click closes it when it lands within 20
    ''' pixels of the selected tab's right edge: for a tab at Left 100 and Width 120, a click at X
    ''' 210 gives d 10 and closes it.
    ''' </summary>
    Private Sub tc_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tc.MouseClick
        Dim tabctl As TabControl = CType(sender, TabControl)
        Dim p As Point = e.Location
        Dim pDefaultClick As New Point(13, 2)
        Dim pCloseClick As New Point(15, 5)
        Try
            'Middle button closes tab.
            If e.Button = MouseButtons.Middle Then
                RemoveTab(CType(tabctl.SelectedIndex, Short))
            ElseIf e.Button = MouseButtons.Right Then
                'Do nothing as this shows the menu strip
            Else
                Dim tabrect As Rectangle = tabctl.GetTabRect(tabctl.SelectedIndex)
                Dim d As Short = CType(tabrect.Left + tabrect.Width - e.X, Short)
                If d < 20 Then
                    RemoveTab(CType(tabctl.SelectedIndex, Short))
                ElseIf d < 40 Then
                End If
            End If
        Catch ex As Exception
            Call err_msg_simple("tcmc", ex.Message, "")
        End Try
    End Sub
    Private Sub tc_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tc.MouseMove
        Call TabControl_MouseMove(tc, ToolTip1)
    End Sub
    'Tab and grid functions
    Public Sub ClearResults()
        Try
            Dim i As Short
            For i = tc.TabPages.Count To 1 Step -1
                Call RemoveTab(CType(i - 1, Short))
            Next
            For Each dr As DataRow In xgtables.DataRows
                Call reset_row(dr)
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Empties the tab's grid, clears any row Tag that points to the tab so that row selection no
    ''' longer switches to it, then selects a neighbour. With three tabs, removing index 2 selects
    ''' the new last tab, index 1, and removing index 0 selects the tab that moved into index 0.
    ''' </summary>
    Public Sub RemoveTab(ByVal tabindex As Short)
        Dim tp As TabPage = tc.TabPages(tabindex)
        If TypeOf tp.Tag Is Xceed.Grid.GridControl Then
            Dim xg As Xceed.Grid.GridControl = CType(tp.Tag, Xceed.Grid.GridControl)
            xg.DataRows.Clear()
            xg.Columns.Clear()
        End If
        Dim dr As DataRow
        For Each dr In xgtables.DataRows
            If Object.Equals(dr.Tag, tp) Then dr.Tag = Nothing
        Next
        tc.TabPages.Remove(tp)
        If Object.Equals(tp, last_tab_created) Then last_tab_created = Nothing
        If tc.TabCount > 0 Then
            If tabindex = tc.TabCount Then
                tc.SelectedIndex = tabindex - 1
            Else
                tc.SelectedIndex = tabindex
            End If
        End If
    End Sub
    Private Sub xgtables_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgtables.MouseDoubleClick
        Try
            Dim cell As Xceed.Grid.Cell = xgtables.CurrentCell
            If Not cell Is Nothing Then
                ' A double click on the Result cell shows the full message, and one on the Cols
                ' Searched cell opens the column list when the row holds one.
                If cell.ParentColumn.Index = 5 Then MsgBox(cell.Value)
                If cell.ParentColumn.Index = 3 Then
                    If TypeOf cell.Tag Is Collection Then showcols(CType(cell.ParentRow, DataRow))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    'Click on main menus
    Private Sub congrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles congrid.ItemClicked
        ' Makes the selected tab's grid current before the command runs, because the commands act
        ' on current_xg and current_grdSel.
        SetGrid(tc.SelectedIndex)
        If Not e.ClickedItem.Tag Is Nothing Then
            item_selected(CStr(e.ClickedItem.Tag))
        End If

    End Sub
    ''' <summary>
    ''' Runs a context-menu command, named by the clicked item's Tag, against the current result
    ''' grid. The five row commands pass modes 0 to 4 to OpenDbarowWindow.
    ''' </summary>
    Public Sub item_selected(ByVal itemkey As String)
        Try

            Select Case itemkey
                Case "copyg"
                    CopyToDataDisplayWindow()
                Case "rows"
                    open_dbarow(0)
                Case "rowu"
                    open_dbarow(1)
                Case "rowd"
                    open_dbarow(2)
                Case "rowdup"
                    open_dbarow(3)
                Case "rowi"
                    open_dbarow(4)

                Case "sel"
                    If Not current_grdSel Is Nothing Then
                        current_grdSel.SelectAll()
                    End If
                Case "selc"
                    If Not current_xg.CurrentColumn Is Nothing Then
                        current_grdSel.SelectColumn(current_xg.CurrentColumn)
                    End If
                Case "selr"
                    If Not current_xg.CurrentRow Is Nothing Then
                        current_grdSel.SelectRow(CType(current_xg.CurrentRow, DataRow))
                    End If
                Case "view"
                    ViewCell()
                Case "copyc"
                    do_copy_new_xg(current_xg, statmsg, My.Forms.dbamdi, False, current_grdSel, False, False, False, False)
                Case "num"
                    Try
                        If Not current_xg Is Nothing Then
                            mennum.Checked = Not mennum.Checked
                            current_xg.RowSelectorPane.Visible = mennum.Checked
                        End If
                    Catch ex As Exception
                    End Try
                Case "tot"
                    Try
                        If Not current_xg Is Nothing Then
                            mentot.Checked = Not mentot.Checked
                            grid_show_totals(current_xg, mentot.Checked)
                        End If
                    Catch ex As Exception
                    End Try
                Case "ref"
                    RefreshGrid()
                Case "ren"
                    If tc.SelectedTab Is Nothing Then Exit Sub
                    Dim tb As TabPage = tc.SelectedTab
                    ' Passes the tab caption to the rename dialog through dbarename_file without
                    ' its trailing x, then reads the new name back from the same variable.
                    dbarename_file = remove_last_char(tb.Text, "x").Trim
                    My.Forms.dbarename.Text = "Rename Tab"
                    My.Forms.dbarename.ShowDialog()
                    tc.SelectedTab.Text = set_tabcontrol_button_name(dbarename_file)
                Case "prt"
                    Grid_Print(current_xg)
                Case Else
                    If ralmevel Then MsgBox("Unknown item: " & itemkey)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub open_dbarow(ByRef upmoden As Short)
        OpenDbarowWindow(upmoden, db, current_xg, dbarow_Window, Me, "")
    End Sub
    ''' <summary>
    ''' Copies the current result grid into a data display window. A linked window is reused while
    ''' it is unlocked, and otherwise a window comes from getform. The new window is locked only
    ''' when the option for new windows is set, and it becomes the linked window only when the link
    ''' option is on.
    ''' </summary>
    Private Sub CopyToDataDisplayWindow()
        On Error GoTo L0
        Dim routine_name As String = "CopyToDataDisplayWindow"
        Dim dbwin As dbadata = Nothing
        Dim qfriendly As String = ""
        Dim caption As String = ""

        If current_xg Is Nothing Then Exit Sub

        Dim grid_info As aqtsqlgridinfo = CType(current_xg.Tag, aqtsqlgridinfo)
        Dim qinfo As query_info = grid_info.grid_queryinfo

        If Len(grid_info.grid_queryname) > 0 Then
            qfriendly = get_short_queryname(grid_info.grid_queryname)
        Else
            qfriendly = get_query_caption(db, qinfo, procname, 1, caption)
        End If

        If dbug Then Call mod_trace(routine_name, qfriendly, "", "", "", "", "", "", "")

        If dbafind_dbadata IsNot Nothing Then
            If Not dbafind_dbadata.dbadata_locked Then dbwin = dbafind_dbadata
        End If

        If dbwin Is Nothing Then dbwin = My.Forms.dbamdi.getform(False, qfriendly, grid_info.grid_sql, qfriendly, "")
        If dbwin Is Nothing Then Exit Sub

        'Copy the grid
        dbwin.grid_copy_xg(current_xg, grid_info.q)

        'Record the grid info for any data display window
        dbwin.set_gridinfo(grid_info)
        'Only lock the display window if specifically requested to
        dbwin.dbadata_locked = opt.newdatawindow.value
        dbwin.num_parms = ODBCCode.odbc_numparms
        dbwin.dbadata_dbasql = Nothing
        dbwin.dbadata_dbagui = Nothing

        'IMPORTANT: Do not change the link to the window if the link was not selected!
        'If it does the window_menu will change and additional windows will be opened
        If opt.linkdatawindow(db) Then dbafind_dbadata = dbwin

        'Set the information about the grid.
        dbwin.more_rows = False
        dbwin.set_qinfo()
        dbwin.setcols(grid_info.q.Columns)
        dbwin.aqtq = Nothing
        dbwin.startrow = 1
        dbwin.sqlsave_entry = grid_info.grid_history_key
        dbwin.setvars(grid_info.q, db, grid_info.grid_elap, qfriendly, False, "", False, Nothing)

        ' From here on errors are ignored, so a failure while showing or activating the window
        ' produces no message.
        On Error Resume Next
        dbwin.Show()
        dbwin.Activate()
        Me.SendToBack()
        Exit Sub
L0:
        Call err_msg_simple(routine_name, Err.Description, "")
    End Sub
    ''' <summary>
    ''' Runs the current grid's stored SQL again into the same grid and shows totals again if they
    ''' were on.
    ''' </summary>
    Private Sub RefreshGrid()
        Try
            Dim change_hour As Boolean = False
            If current_xg Is Nothing Then Exit Sub
            Dim grid_info As aqtsqlgridinfo = CType(current_xg.Tag, aqtsqlgridinfo)
            RunQuery(grid_info.grid_sql, current_xg)
            If mentot.Checked Then
                grid_show_totals(current_xg, True)
            End If
        Catch ex As Exception
            Call err_msg_simple("dbasql.menref", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs SQL into an existing grid through qinfo.DisplayGrid and reports the message and elapsed
    ''' time in the status bar.
    ''' </summary>
    Private Sub RunQuery(ByVal sqlline As String, ByVal DisplayGrid As Xceed.Grid.GridControl)
        On Error GoTo L0
        Dim elap As String = ""
        Dim rows As Integer
        Dim success As Boolean = False
        Dim ErrMsg As String
        ErrMsg = ""
        Dim qinfo As AQTQueryReq

        If Not check_dbs() Then Exit Sub

        SQLHistory.runfrom = "Find Data"

        qinfo = New AQTQueryReq
        qinfo.find_window = Me
        qinfo.DisplayGrid = DisplayGrid
        qinfo.FullSQL = sqlline
        do_sql_new(db, sqlline, opt.maxrows(db), opt.maxcol(db), Nothing, "S", success, ErrMsg, rows, False, statmsg, comabort, _
                   Nothing, False, False, True, False, True, Nothing, Nothing, False, False, 1, False, 1, opt.hist_inc_find(db), _
                   False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, _
                   Nothing, Nothing, Nothing, qinfo, "")

        ' Handlers on the header cells set colClick while a header is held down, so that
        ' xg_CurrentCellChanged does not start a selection on a header click.
        If current_xg IsNot Nothing Then
            For Each c As Xceed.Grid.Cell In CType(current_xg.FixedHeaderRows(0), ColumnManagerRow).Cells
                AddHandler c.MouseDown, AddressOf Me.ColumnManagerRow1_MouseDown
                AddHandler c.MouseUp, AddressOf Me.ColumnManagerRow1_MouseUp
            Next
        End If

        elap = qinfo.elap

        If elap = "" Then
            statmsg.Text = ErrMsg
        Else
            statmsg.Text = ErrMsg & " (" & elap & " secs)"
        End If
        Exit Sub
L0:
        Call err_msg_simple("menrun", Err.Description, "")
    End Sub
    Function check_dbs() As Boolean
        If Not dbsactive Then
            MsgBox("Cannot run the query as the database connection has been closed")
            Return False
        Else
            Return True
        End If
    End Function

#Region "Tab and grid functions"
    Private Sub tc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tc.SelectedIndexChanged
        Try
            SetGrid(tc.SelectedIndex)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Makes the grid on the given tab current, together with its selection helper and the state of
    ''' the totals and row-number menu items, and shows the start of its SQL in the status bar.
    ''' </summary>
    Public Sub SetGrid(ByVal tabindex As Integer)
        Dim tp As TabPage = tc.TabPages(tabindex)
        If tp Is Nothing Then
            current_xg = Nothing
            current_grdSel = Nothing
        Else
            current_xg = CType(tp.Tag, Xceed.Grid.GridControl)
            If tp.Tag Is Nothing Then
                current_grdSel = Nothing
            Else
                Dim grid_info As aqtsqlgridinfo = CType(current_xg.Tag, aqtsqlgridinfo)
                current_grdSel = grid_info.grdsel
                statmsg.Text = clean_text(grid_info.grid_sql, 200)
            End If
            mentot.Checked = (grid_get_total_row(current_xg) IsNot Nothing)
            mennum.Checked = current_xg.RowSelectorPane.Visible
        End If
    End Sub
#End Region
    Private Sub statmsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles statmsg.Click
        Dim grid_info As aqtsqlgridinfo
        If Not current_xg Is Nothing Then
            grid_info = CType(current_xg.Tag, aqtsqlgridinfo)
            ' When the status bar shows SQL, a click opens the whole SQL text; any other status
            ' text longer than 30 characters opens in a message box.
            If statmsg.Text.ToLower.StartsWith("select") Then
                msg_box(grid_info.grid_sql, Me, "SQL Text", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
                Exit Sub
            End If
        End If
        If Len(statmsg.Text) > 30 Then msg_box(statmsg.Text, My.Forms.dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
    End Sub
    Private Sub statmsg_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles statmsg.TextChanged
        set_toolstrip_color(statmsg)
    End Sub
    Private Sub ViewCell()
        If Not current_xg Is Nothing Then
            If current_xg.CurrentCell IsNot Nothing Then
                Call msg_box(CStr(current_xg.CurrentCell.Value), Me, "", True, True, False, True, current_xg, False, Nothing, False, 0, False, False, "", False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' A sort moves rows, so any cell selection is cleared.
    ''' </summary>
    Private Sub xg_SortedColumnsChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If current_grdSel IsNot Nothing Then current_grdSel.ResetSelection()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A cell change with Shift held ends a range selection, and any other change starts a new one.
    ''' </summary>
    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If colClick Then Exit Sub
            Dim xg As Xceed.Grid.GridControl = CType(sender, Xceed.Grid.GridControl)
            If xg.CurrentCell Is Nothing Then Exit Sub
            If Not current_grdSel Is Nothing Then
                If My.Computer.Keyboard.ShiftKeyDown Then
                    current_grdSel.EndSelection()
                Else
                    current_grdSel.StartSel()
                End If
            End If
        Catch ex As Exception
            Call err_msg_simple("dbafind > xg_CurrentCellChanged: ", ex.Message, "")
        End Try
    End Sub
    Dim colClick As Boolean = False

    Private Sub ColumnManagerRow1_MouseDown(ByVal sender As Object, ByVal e As EventArgs)
        colClick = True
    End Sub

    Private Sub ColumnManagerRow1_MouseUp(ByVal sender As Object, ByVal e As EventArgs)
        colClick = False
    End Sub
    Private Sub xg_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ViewCell()
    End Sub

    Private Sub commore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles commore.Click
        ' Heights below 80 count as collapsed, so the click expands the panel, and otherwise it
        ' collapses it.
        ShowMore(Panel1.Height < 80)
    End Sub
    Public Sub ShowMore(ByVal show_more As Boolean)
        If show_more Then
            commore.Text = "<<<"

            Panel1.Height = 186
        Else
            commore.Text = ">>>"
            Panel1.Height = 43
        End If
    End Sub

    ''' <summary>
    ''' For each case definition of the group, the current session value is read once with the case
    ''' query and kept in original_case, then the case-on or case-off command is run for the new
    ''' checkbox state. The status message names only the last value applied.
    ''' </summary>
    Private Sub chkcase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkcase.CheckedChanged
        Dim success As Boolean
        Try
            Dim changecase As String = ""
            Dim msg As String = ""
            Dim c As Collection
            If db.db_group.datafind_changecase Is Nothing Then Exit Sub
            Dim i As Short
            Dim def As String
            For i = 1 To db.db_group.datafind_caseq.Count
                def = CStr(db.db_group.datafind_caseq(i))
                If def <> "" Then
                    'Change case of case query and save if the original_case was not stored
                    If original_case(i) = "" And db.db_group.datafind_caseq(i) <> "" Then
                        c = get_data_into_collection(db, CStr(db.db_group.datafind_caseq(i)), 10, Nothing, Nothing, success, False)
                        If success Then
                            If c.Count > 0 Then original_case(i) = CStr(c(1))
                        End If
                    End If

                End If
                If chkcase.Checked Then
                    changecase = CStr(db.db_group.datafind_caseon(i))
                    msg = "-independent"
                Else
                    changecase = CStr(db.db_group.datafind_caseoff(i))
                    msg = "-dependent"
                End If
                Call set_session_case(CStr(db.db_group.datafind_changecase(i)), changecase)
            Next
            statmsg.Text = "Note: database session has been changed to use case" & msg & " search (" & changecase & ")"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Puts the value in place of &lt;case&gt; in the group's command and runs it on the session;
    ''' an empty command does nothing.
    ''' </summary>
    Private Sub set_session_case(ByVal sql As String, ByVal c As String)
        Try
            If sql <> "" Then
                If dbug Then
                    Call mod_trace("dbafind>set session case", sql, c, "", "", "", "", "", "")
                End If
                Dim strerror As String = ""
                sql = Replace(sql, "<case>", c)
                Call SQLExecD(db, sql, True, strerror, True, True, Nothing, 0)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Puts the saved search strings into the four boxes in order, 1-based; the boxes beyond the
    ''' saved count are emptied.
    ''' </summary>
    Private Sub set_windowvalues_from_options()
        If datafindopt.SearchString.Count > 0 Then
            txtsearch.Text = CStr(datafindopt.SearchString(1))
        Else : txtsearch.Text = ""
        End If
        If datafindopt.SearchString.Count > 1 Then
            txts1.Text = CStr(datafindopt.SearchString(2))
        Else : txts1.Text = ""
        End If
        If datafindopt.SearchString.Count > 2 Then
            txts2.Text = CStr(datafindopt.SearchString(3))
        Else : txts2.Text = ""
        End If
        If datafindopt.SearchString.Count > 3 Then
            txts3.Text = CStr(datafindopt.SearchString(4))
        Else : txts3.Text = ""
        End If
        chkclear.Checked = datafindopt.ClearResults
        chkcase.Checked = datafindopt.CaseInsensitive
        comsearchtype.Text = datafindopt.SearchType
        rbor.Checked = datafindopt.ORSearch
    End Sub
    ''' <summary>
    ''' Saves the boxes and the checked column types into datafindopt. Empty boxes are skipped, so
    ''' abc in the first box and xyz in the third come back as abc and xyz in the first two boxes
    ''' next time.
    ''' </summary>
    Private Sub set_options_from_windowvalues()
        Try
            Dim ct As AQTDBGroup.datafind_column_type
            datafindopt.SearchString.Clear()
            If txtsearch.Text <> "" Then datafindopt.SearchString.Add(txtsearch.Text)
            If txts1.Text <> "" Then datafindopt.SearchString.Add(txts1.Text)
            If txts2.Text <> "" Then datafindopt.SearchString.Add(txts2.Text)
            If txts3.Text <> "" Then datafindopt.SearchString.Add(txts3.Text)
            datafindopt.ClearResults = chkclear.Checked
            datafindopt.CaseInsensitive = chkcase.Checked
            datafindopt.SearchType = comsearchtype.Text
            datafindopt.ORSearch = rbor.Checked
            datafindopt.ColTypes.Clear()
            For Each ct In lsttypes.CheckedItems
                datafindopt.ColTypes.Add(ct)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub menclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub
    Private Sub menshow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshow.Click
        Try
            Dim v As Boolean
            Dim dr As DataRow
            For Each dr In xgtables.DataRows
                v = False
                ' Shows only rows whose Rows Found is above zero, so unsearched rows and searched
                ' rows with no matches are hidden.
                If dr.Cells(4).Value IsNot Nothing Then v = dr.Cells(4).Value > 0
                dr.Visible = v
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub menshowa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshowa.Click
        Try
            Dim dr As DataRow
            For Each dr In xgtables.DataRows
                dr.Visible = True
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub comabort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comabort.Click
        abort = True
        ' Sets the abort flag checked before each table and also asks AbortQuery to stop the query
        ' now running.
        AbortQuery(db, CStr(comabort.Tag))
    End Sub
    Private Sub btnpause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpause.Click
        ' The caption tells the mode: after a pause it reads Resume and the click continues the
        ' search, and otherwise it only asks the running search to stop after the current table.
        If btnpause.Text = "Resume" Then
            SearchTables(True)

        Else
            pause = True
        End If
    End Sub

    Private Sub menshowsel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshowsel.Click
        Try
            Dim dr As DataRow
            For Each dr In xgtables.DataRows
                dr.Visible = CBool(dr.Cells(0).Value)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menshowsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menshowsearch.Click
        Try
            Dim dr As DataRow
            For Each dr In xgtables.DataRows
                ' Shows every row that has a Rows Found value, so every searched table, including
                ' those with zero rows.
                dr.Visible = dr.Cells(4).Value IsNot Nothing
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the names of the rows GridGetSelected returns, one per line, to a text file and
    ''' remembers the path for the next save or open.
    ''' </summary>
    Private Sub mensavelist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensavelist.Click
        Try
            Dim datarows As Collection = GridGetSelected(xgtables, False)
            Dim dr As DataRow

            Dim table_list As String = ""
            Dim f As String
            For Each dr In datarows
                table_list = table_list & dr.Cells(1).Value & vbCrLf
            Next

            f = get_save_file_name(finddata_filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "Save Table List", "", True)
            If f <> "" Then
                finddata_filename = f
                save_file(f, table_list, False, True, False, False, False, False)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menopenlist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menopenlist.Click
        Try
            Dim f As String
            f = get_open_file_name(finddata_filename, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "Open Table List", Nothing, "")
            If f <> "" Then
                finddata_filename = f
                Dim items As Collection = read_file_lines(f)
                Dim dr As DataRow
                Dim fname As String
                Dim selected As Boolean
                For Each dr In xgtables.DataRows
                    selected = False
                    ' Names are matched ignoring case, every row is ticked or unticked by the
                    ' file, and then only ticked rows are shown.
                    For Each fname In items
                        If StrComp(CStr(dr.Cells(1).Value), fname, CompareMethod.Text) = 0 Then
                            selected = True
                            Exit For
                        End If
                    Next
                    dr.Cells(0).Value = selected
                Next
                menshowsel_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lists only the column types of the chosen search type, all checked; the checked ones become
    ''' the type list used by GenSearchSQL on the next search.
    ''' </summary>
    Private Sub comsearchtype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comsearchtype.SelectedIndexChanged
        Dim searchtype As String = CStr(comsearchtype.SelectedItem)
        lsttypes.Items.Clear()
        Dim ct As AQTDBGroup.datafind_column_type
        For Each ct In db.db_group.datafind_types
            If StrComp(searchtype, ct.searchtype, CompareMethod.Text) = 0 Then
                lsttypes.Items.Add(ct, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns a row to the unsearched state: no result tab, no searched mark, no column list, no
    ''' SQL and no result colours.
    ''' </summary>
    Public Sub reset_row(ByVal dr As DataRow)
        dr.Tag = Nothing
        dr.Cells(1).Tag = Nothing
        dr.Cells(3).Value = Nothing
        dr.Cells(3).Tag = Nothing
        dr.Cells(4).ResetBackColor()
        dr.Cells(4).Value = Nothing
        dr.Cells(5).Value = Nothing
        dr.Cells(5).ResetBackColor()
    End Sub

    Private Sub mensql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensql.Click
        If TypeOf xgtables.CurrentRow Is DataRow Then Call showsql(CType(xgtables.CurrentRow, DataRow))
    End Sub
    ''' <summary>
    ''' Shows the search SQL kept in the Rows Found cell; rows that were never searched have none
    ''' and nothing is shown.
    ''' </summary>
    Public Sub showsql(ByVal dr As DataRow)
        Try
            If dr Is Nothing Then Exit Sub
            Dim search_sql As String = CStr(dr.Cells(4).Tag)
            If search_sql Is Nothing Then Exit Sub
            msg_box(search_sql, Me, "Search SQL for table " & dr.Cells(1).Value, True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub mencols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencols.Click
        If TypeOf xgtables.CurrentRow Is DataRow Then Call showcols(CType(xgtables.CurrentRow, DataRow))
    End Sub
    ''' <summary>
    ''' Lists in a modal dialog every column of the row's table with its type, whether it was
    ''' searched and any case-warning text, from the collection that SearchTables stored in cell 3.
    ''' </summary>
    Public Sub showcols(ByVal dr As DataRow)
        Try
            Dim cols_searched As Collection = CType(dr.Cells(3).Tag, Collection)
            My.Forms.dbadetail.f = Nothing
            Dim xg As Xceed.Grid.GridControl = My.Forms.dbadetail.xgDetail
            grid_setup_xg(xg, True, True, "simple")
            grid_setcols_xg(xg, "Column,Type,Searched?,Comments", _
                "200,100,20,200", False, "s,s,b,s", "t,t,t,t", "", True, "", False, "")
            Dim drd As DataRow
            For Each csc As AQTDBGroup.datafind_columns_searched In cols_searched
                drd = xg.DataRows.AddNew()
                With drd
                    .Cells(0).Value = csc.colname
                    .Cells(1).Value = csc.coltype
                    .Cells(2).Value = csc.searched
                    .Cells(3).Value = csc.comments
                    .EndEdit()
                End With
            Next
            My.Forms.dbadetail.ToolStripStatusLabel1.Text = ""
            My.Forms.dbadetail.Text = "Columns Searched in "
            My.Forms.dbadetail.xgDetail.Visible = True
            My.Forms.dbadetail.ec.Visible = False
            My.Forms.dbadetail.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub menhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menhelp.Click
        Call show_help(1565)
    End Sub
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub
End Class
