' Converts between column type names and ODBC SQL type codes using the database group's
' ODBC_ColTypes list, and loads catalog query results into a tree view or an Xceed grid.
' col_type_rev and col_type map a name to a code and a code to a display name, and
' unformat_col_type maps a fixed four-letter prefix to a code. disp_colinfo_tv_new runs SQL
' through do_sql_new and adds one child node per fetched row, while disp_colinfo_tv_coll builds
' the same nodes from an already fetched collection; both tag each node with an aqt_objtree and
' can fill a schemaobj collection. disp_colinfo_xg runs a system query, prepares grid columns,
' applies per-column functions, adds rows with type icons, and on exit closes the query cursor,
' applies any filter and sizes the columns.
Option Strict Off
Option Explicit On

Imports Xceed.Grid
Imports Xceed.Grid.Collections
Imports System.Data
Imports System.Windows.Forms
Imports aqtdbinterface
Imports VB = Microsoft.VisualBasic

Partial Module Module1

    ''' <summary>
    ''' The first ODBC_ColTypes entry whose Name matches s, ignoring case, gives the result. A
    ''' matched dtype of 0 becomes SQL_CHAR unless return_zero_if_not_found is set. A name with no
    ''' match still gets SQL_CHAR or SQL_TIMESTAMP and never 0.
    ''' </summary>
    Public Function col_type_rev(ByRef dbg As AQTDBGroup, ByVal s As String, Optional ByRef return_zero_if_not_found As Boolean = False) As Short
        Dim odbc_c As ODBC_ColType

        For Each odbc_c In dbg.ODBC_ColTypes
            If StrComp(odbc_c.Name, s, CompareMethod.Text) = 0 Then
                col_type_rev = odbc_c.dtype
                If col_type_rev = 0 Then
                    If Not return_zero_if_not_found Then col_type_rev = SQL_CHAR
                End If
                Exit Function
            End If
        Next
        ' Unlisted names fall back on their prefix. For example "Timestamp with time zone" gives
        ' "Timest", which matches "timest" as text and returns SQL_TIMESTAMP. A name shorter than
        ' the prefix, such as "ch", is compared whole and falls through to SQL_CHAR.
        If (StrComp("char", Left(s, 4), CompareMethod.Text) = 0) Then
            col_type_rev = SQL_CHAR
        ElseIf StrComp("timest", Left(s, 6), CompareMethod.Text) = 0 Then
            col_type_rev = SQL_TIMESTAMP
        Else
            If dbug Then mod_trace("col_type_rev", "unrecognised data type", s)
            col_type_rev = SQL_CHAR
        End If

    End Function

    ''' <summary>
    ''' Returns "" for type 0 or a missing group. Otherwise the disp_name of the first entry with
    ''' that dtype is returned, and enquote is set True when that entry has a literal prefix.
    ''' enquote keeps its caller's value when no entry matches.
    ''' </summary>
    Public Function col_type(ByRef dbg As AQTDBGroup, ByRef int_type As Short, Optional ByRef enquote As Boolean = False) As String

        Dim odbc_c As ODBC_ColType
        Dim i As Integer

        col_type = ""
        If int_type = 0 Then Exit Function
        If dbg Is Nothing Then
            GoTo col_type_return
        End If
        i = 0
        For Each odbc_c In dbg.ODBC_ColTypes
            i = i + 1
            If odbc_c.dtype = int_type Then
                col_type = odbc_c.disp_name
                enquote = Len(odbc_c.literal_prefix) > 0
                GoTo col_type_return
            End If
        Next
        ' An unlisted code is returned as its number, and Str puts a leading space before a
        ' non-negative value, so 12 gives " 12".
        col_type = Str(int_type)

col_type_return:

    End Function
    '
    '
    '
    Public Function unformat_col_type(ByRef c As String) As Short

        ' Only the first four characters are compared, upper-cased, so "varchar(20)" gives "VARC"
        ' and SQL_VARCHAR. "BIT" matches only when the whole text is those three letters, because
        ' a longer name such as "BITS" yields a four-letter key. Unknown prefixes give SQL_CHAR.
        Select Case UCase(Left(c, 4))
            Case "CHAR" : Return SQL_CHAR
            Case "NUME" : Return SQL_NUMERIC
            Case "DECI" : Return SQL_DECIMAL
            Case "INTE" : Return SQL_INTEGER
            Case "SMAL" : Return SQL_SMALLINT
            Case "FLOA" : Return SQL_FLOAT
            Case "REAL" : Return SQL_REAL
            Case "DOUB" : Return SQL_DOUBLE
            Case AQT_DATE : Return SQL_DATE
            Case AQT_TIME : Return SQL_TIME
            Case "TMES" : Return SQL_TIMESTAMP
            Case "VARC" : Return SQL_VARCHAR
            Case "LONG" : Return SQL_LONGVARCHAR
            Case "BINA" : Return SQL_BINARY
            Case "VARB" : Return SQL_VARBINARY
            Case "BIGI" : Return SQL_BIGINT
            Case "TINY" : Return SQL_TINYINT
            Case "BIT" : Return SQL_BIT
            Case "TEXT" : Return -8
            Case "BLOB" : Return -98
            Case "CLOB" : Return -99
            Case Else : Return SQL_CHAR
        End Select

    End Function
    '
    '
    '----------- disp_colinfo_tv_new ---------------
    '
    Public Function disp_colinfo_tv_new(ByRef db As AQTDatabase, ByRef basenode As TreeNode, ByRef sql As String, _
        ByRef stat As ToolStripStatusLabel, ByRef ca As Button, Optional schemacoll As Collection = Nothing, Optional ByRef numitems As Integer = 0, Optional ByRef procok As Boolean = False) As Short

        ' Runs the query and adds one node under basenode for each row, up to DLIM rows. Results
        ' go back through procok, numitems, errmsg and schemacoll. The return value is 0 on every
        ' path.
        Dim base, creator, creatorid As String
        Dim retcode As Short
        Dim istart, ivals As Integer
        Dim lastfunc As String
        Dim optselcolstart, selcol As Short
        Dim cn As TreeNode
        Dim aqtcursor As New Collection
        Dim aquery As aqtquery
        Dim errstring As String
        Dim cols As Short
        Dim schemaitem As schemaobj
        Dim Strings() As String
        Dim wt As New aqttimer
        Dim [or] As aqt_objtree
        Dim saveretcode As Short
        '
        On Error GoTo disp_colinfo_tv_new_error
        '
        procok = False
        Temp = ""
        errstring = ""
        aquery = Nothing
        istart = 0
        optselcolstart = 0
        cols = 0
        cn = Nothing
        numitems = 0
        lastfunc = "disp_colinfo_tv"
        If schemacoll IsNot Nothing Then schemacoll.Clear()
        If dbug Then mod_trace(lastfunc)

        Cursor.Current = Cursors.WaitCursor

        retcode = 0
        ' procok reports success and errstring collects any error text. saveretcode receives the
        ' number of result columns, and the code below uses it to size Strings and to check for a
        ' second column.
        do_sql_new(db, sql, DLIM, 100, Nothing, "P", procok, errstring, _
            saveretcode, False, stat, ca, aquery, True, False, False, False, False, , , , , , , , , , False, False)
        ' A failed call, or one that returns no columns, skips the fetch loop but still passes
        ' through the cleanup below.
        If Not procok Or saveretcode = 0 Then
            errmsg = "Query failed with: " & errstring
            GoTo disp_colinfo_tv_new_return
        End If
        ' Fetched values are read from index 1 upward, so the array is one longer than the column
        ' count.
        ReDim Strings(saveretcode) ' Add an extra one for col_type as well
        istart = 0
        cols = saveretcode

        ' Child node names drop the first character of the parent's name. For a parent named "D3",
        ' the rows become "C3.1", "C3.2" and so on.
        base = Mid(basenode.Name, 2)
        '
        Do While aquery.FetchOne(Strings, opt.maxcol(db), "", , , , , False, True, , , , False) = 0 And istart < DLIM
            '
            istart = istart + 1
            ' Column 1 is the displayed name. Column 2, when present, is stored as creatorid, and
            ' otherwise the name is used again.
            creator = RTrim(Strings(1))
            If cols > 1 Then
                creatorid = RTrim(Strings(2))
            Else
                creatorid = creator
            End If
            If schemacoll IsNot Nothing Then
                schemaitem = New schemaobj
                schemaitem.schemaname = creator
                schemaitem.db = db
                schemacoll.Add(schemaitem)
            End If
            ' New nodes show the "closed" image, and "open" when selected. The tag records the
            ' names, with objkey 0 and marked as not a parent item.
            cn = New TreeNode
            cn.ImageKey = "closed"
            cn.SelectedImageKey = "open"
            cn.Name = "C" & base & "." & istart
            cn.Text = creator
            basenode.Nodes.Add(cn)

            [or] = New aqt_objtree
            [or].creator = creator
            [or].creatorid = creatorid
            [or].is_parentitem = False
            [or].objkey = 0
            cn.Tag = [or]

        Loop
        ' Errors raised during fetching arrive in errstring, so success is decided only after the
        ' loop. The message counts the rows added.
        If Len(errstring) > 0 Then
            errmsg = "Query failed with: " & errstring
            procok = False
        Else
            errmsg = format_word("object", istart) & " displayed"
            procok = True
        End If
        GoTo disp_colinfo_tv_new_return

' After reporting, the error path falls through into the cleanup so that the cursor is still
' closed.
disp_colinfo_tv_new_error:
        err_msg_simple(lastfunc & " " & base, Err.Description)
        procok = False

disp_colinfo_tv_new_return:

        ' The cursor from do_sql_new is closed on every path that reaches this label, including
        ' failures that happen after it was opened.
        If aquery IsNot Nothing Then
            aquery.CloseQuery(lastfunc)
            aquery = Nothing
            If dbug Then mod_trace_spacer()
        End If
        '
        Cursor.Current = Cursors.Default
        If dbug Then
            mod_trace(lastfunc, wt.GetElapsed())
        End If

        ' numitems gets the number of rows added, even when the query later failed.
        numitems = istart

        Return retcode


    End Function

    ''' <summary>
    ''' Does the same as disp_colinfo_tv_new, but reads from incoll instead of running SQL. Each
    ''' element of incoll is a Collection whose item 1 is the name and whose optional item 2 is the
    ''' id. Node names, tags and schemacoll entries follow the same scheme.
    ''' </summary>
    Public Sub disp_colinfo_tv_coll(ByRef db As AQTDatabase, ByRef basenode As TreeNode, ByRef incoll As Collection, _
               schemacoll As Collection, ByRef numitems As Integer, ByRef procok As Boolean)
        Dim base, creator, creatorid As String
        Dim istart As Integer
        Dim lastfunc As String
        Dim cn As TreeNode
        Dim aqtcursor As New Collection
        Dim schemaitem As schemaobj
        Dim wt As New aqttimer
        Dim ccol, coll As Collection
        Dim [or] As aqt_objtree
        '
        lastfunc = "disp_colinfo_tv_coll"
        procok = False
        On Error GoTo disp_colinfo_tv_coll_error
        '
        istart = 0
        numitems = 0
        cn = Nothing
        If schemacoll IsNot Nothing Then schemacoll.Clear()
        '
        Cursor.Current = Cursors.WaitCursor
        '
        If dbug Then mod_trace(lastfunc, basenode.Name, incoll.Count)

        base = Mid(basenode.Name, 2)

        For Each coll In incoll
            ' The limit is tested before counting, so up to DLIM items are added.
            If istart >= DLIM Then Exit For
            istart = istart + 1
            creator = RTrim(coll(1))
            If coll.Count > 1 Then
                creatorid = RTrim(coll(2))
            Else
                creatorid = creator
            End If
            If schemacoll IsNot Nothing Then
                schemaitem = New schemaobj
                schemaitem.schemaname = creator
                schemaitem.db = db
                schemacoll.Add(schemaitem)
            End If
            cn = New TreeNode
            cn.ImageKey = "closed"
            cn.SelectedImageKey = "open"
            cn.Name = "C" & base & "." & istart
            cn.Text = creator
            basenode.Nodes.Add(cn)

            [or] = New aqt_objtree
            [or].creator = creator
            [or].creatorid = creatorid
            [or].is_parentitem = False
            [or].objkey = 0
            cn.Tag = [or]

        Next
        ' procok is set to True even when the DLIM limit cut the list short.
        procok = True
        GoTo disp_colinfo_tv_coll_return

disp_colinfo_tv_coll_error:
        err_msg_simple(lastfunc & base, Err.Description)
        procok = False

disp_colinfo_tv_coll_return:
        '
        If dbug Then mod_trace(lastfunc, wt.GetElapsed())

        Cursor.Current = Cursors.Default

        ' numitems is set on both the success path and the error path.
        numitems = istart
    End Sub
    '
    '----------- disp_colinfo_xg ---------------
    '
    Public Function disp_colinfo_xg(ByRef db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef sql As String, _
    ByRef queryno As Short, ByRef gridno As Short, ByRef objtype As String, ByRef result As String, ByRef stat As ToolStripStatusLabel, _
    ByRef ca As Button, ByVal filter_Renamed As String, Optional ByVal tabcoll As Collection = Nothing, Optional ByVal abortbutton As ToolStripButton = Nothing, _
     Optional ByRef sqlstate As String = "", _
    Optional ByVal appendmode As Boolean = False) As Short
        '
        Dim colview As Bitmap
        ' Fills the grid xg with the system query's rows. retcode starts at 1 and changes only to
        ' 12 when the user aborts, so callers can tell an abort from other outcomes. Errors are
        ' reported through errmsg, result and sqlstate.
        Dim dbg As AQTDBGroup
        Dim retcode As Short
        Dim numtablecols As Integer
        Dim made_grid_ok As Boolean
        Dim Strings() As String
        Dim istart, ivals As Integer
        Dim lastfunc, dIcon, lastdicon As String
        Dim optselcolstart, selcol As Integer
        Dim DoneAll As Boolean = False
        Dim aqtcursor As aqtquery
        Dim cell As Xceed.Grid.Cell
        Dim grid_timer, rowtimer, save_time As Single
        Dim numsystemcols As Short
        Dim cn As Short
        Dim has_ascii As Boolean
        Dim Temp As String
        Dim sqy As System.Data.DataTable
        Dim errstring, objname, schemaname, tableid, dbn As String
        Dim eq As ExSysQuery
        Dim ec As ExSysQueryCol
        Dim appended_cols As Boolean
        Dim numrows As Short
        Dim col_names() As String
        Dim ColCount As Integer
        Dim colnums(), coltypes() As String
        Dim colnames As String
        Dim sd As schematab
        Dim newname, ty As String

        On Error GoTo disp_colinfo_error

        Temp = ""

        aqtcursor = Nothing
        numtablecols = 0
        lastfunc = "disp_colinfo_xg"
        lastdicon = ""
        dIcon = ""
        sqlstate = ""
        colview = Nothing
        made_grid_ok = False
        istart = 0
        optselcolstart = 0
        cn = 0
        objname = ""
        tableid = ""
        retcode = 1
        save_time = 0
        ' Timer returns seconds since midnight, so each elapsed time below is worked out as a
        ' difference between two readings.
        grid_timer = Microsoft.VisualBasic.Timer()

        ReDim colnums(1)

        Cursor.Current = Cursors.WaitCursor

        '  set up AQT's database group
        dbg = db.db_group
        '
        If tabcoll IsNot Nothing And Not (appendmode) Then
            ' In append mode the existing entries of tabcoll and the grid rows are kept, and new
            ' rows are added after them.
            tabcoll.Clear()
        End If
        If dbug Then mod_trace(lastfunc, CStr(gridno), appendmode)
        result = ""
        '
        xg.Visible = False

        If Not appendmode Then
            xg.DataRows.Clear()
        End If

        If ca IsNot Nothing Then ca.Enabled = True
        If abortbutton IsNot Nothing Then abortbutton.Enabled = True

        ' As in the tree version, numrows receives the result's column count rather than a row
        ' count, DoneAll reports success, and result collects any error text.
        do_sql_new(db, sql, DLIM, 10000, Nothing, "P", DoneAll, result, _
                numrows, False, stat, ca, aqtcursor, True, False, False, False, False, , , , , , , , , , True, True, , , , , , , , , , , , _
                abortbutton)
        If Not DoneAll Then
            errmsg = lastfunc & " failed with: " & result
            GoTo disp_colinfo_return
        End If
        If numrows = 0 Then
            errmsg = "Query returned no data"
            GoTo disp_colinfo_return
        End If
        ReDim Strings(numrows) ' Add an extra one for col_type as well
        With xg
            ' Columns are rebuilt from the cursor unless rows are being appended to a grid that
            ' already holds data.
            If Not appendmode Or .DataRows.Count = 0 Then
                Call setup_system_grid_xg(xg, queryno, db, aqtcursor.Columns, appendmode)
            End If

            Call grid_coltype_info(xg, colnums)

            grid_resize_rows_xg(xg, db)

            istart = 0

            ' cn starts as the query's column count and is limited to the grid's column count
            ' further down, so cell indexes stay in range.
            cn = numrows
            has_ascii = False
            ' has_ascii becomes True when any column of the system query definition uses the
            ' "ascii" function, and it is then passed to FetchOne.
            eq = Get_System_Query(db, queryno)
            For Each ec In eq.cols
                If ec.func = "ascii" Then has_ascii = True
            Next
            ' When appending a wider result, extra grid columns are added, titled from the query
            ' definition or as "ColN". For example, with 5 grid columns, 7 result columns and 6
            ' defined columns, column 6 takes its defined title and column 7 is named "Col7".
            ' Columns the definition marks visible are then shown.
            If appendmode Then
                If cn > .Columns.Count Then
                    numsystemcols = .Columns.Count
                    For selcol = numsystemcols + 1 To cn
                        Dim u As String
                        If selcol <= eq.cols.Count Then
                            ec = eq.cols.Item(selcol)
                            u = ec.title
                        Else
                            u = "Col" & CStr(selcol)
                        End If

                        grid_setcols_xg(xg, u, "")
                    Next selcol
                    grid_coltype_info(xg, colnums)
                End If
                For selcol = 1 To Math.Min(CInt(cn), eq.cols.Count)
                    Dim eccol As ExSysQueryCol = eq.cols(selcol)
                    If eccol.visible Then
                        If selcol <= .Columns.Count Then
                            .Columns.Item(selcol - 1).Visible = True
                        End If
                    End If
                Next
            End If
            If cn > .Columns.Count Then cn = .Columns.Count
        End With

        Do While aqtcursor.FetchOne(Strings, opt.maxcol(db), Nothing, , , , , has_ascii, True, , , , True) = 0 And istart < DLIM

            ' On abort the global abort flag is cleared, retcode becomes 12, and the cursor is
            ' closed through the normal cleanup.
            If aqtcursor.IsAborted Then
                abort = False
                retcode = 12
                errmsg = "Display aborted after fetching " & CStr(istart) & " rows"
                GoTo disp_colinfo_return
            End If

            '
            '  Add the row
            '
            colnames = ""
            '
            rowtimer = Microsoft.VisualBasic.Timer()
            '
            Dim r As Xceed.Grid.DataRow = xg.DataRows.AddNew()
            '
            '  do any functions before setting the cells in the grid
            '
            ' apply any display formatting
            '
            For selcol = 1 To Math.Min(CInt(cn), eq.cols.Count)
                ' Display functions are applied only to columns that the query definition covers
                ' and that hold a value. Each converted string replaces the fetched one before the
                ' cells are filled.
                ec = eq.cols(selcol)
                If ec.func <> "" And (Not Strings(selcol) Is Nothing) Then
                    Strings(selcol) = do_func(db, Strings(selcol), ec.func)
                End If
            Next
            '
            '  put the values in the cells
            '
            For selcol = 1 To cn
                ' Strings is 1-based while grid cells are 0-based, which is why column selcol goes
                ' into cell selcol - 1.
                Temp = Strings(selcol)
                cell = r.Cells(selcol - 1)
                grid_set_cell_value(cell, Temp, colnums(selcol))
                If selcol = 1 Then
                    ' The row's object type is worked out once per row from all its values and
                    ' kept in the row Tag. The icon is looked up again only when the type differs
                    ' from the previous row's type, and colview is reset at that point.
                    ty = get_objtype_fromgrid(dbg, objtype, gridno, Strings)
                    r.Tag = ty
                    If ty <> "" Then
                        If ty <> lastdicon Or lastdicon = "" Then
                            dIcon = grid_get_cell_icon_xg(dbg, ty).ToLower
                            lastdicon = ty
                            colview = Nothing
                        End If
                        grid_set_image(r.Cells(0), dIcon, colview)
                    End If
                    ' One schematab is recorded per row, using the first column as the table name
                    ' together with the icon name that is current for that row.
                    If tabcoll IsNot Nothing And Not (appendmode) Then
                        sd = New schematab
                        sd.tabname = Strings(1)
                        sd.imagename = dIcon
                        tabcoll.Add(sd)
                    End If
                End If

            Next
            ' EndEdit commits the row that AddNew started, so its cells become part of the grid.
            r.EndEdit()
            r = Nothing
            istart += 1
            save_time = save_time + (Microsoft.VisualBasic.Timer() - rowtimer)

            ' Every 100 rows the UI is allowed to process events, which lets the abort button be
            ' clicked, and the progress label is updated.
            If istart Mod 100 = 0 Then
                Application.DoEvents()
                Call fetch_message(stat, istart)
            End If

            ' Columns are sized once at row 100, so a long fetch shows usable widths early.
            ' made_grid_ok then selects the lighter final resize.
            If istart = 100 Then
                made_grid_ok = True
                GridSetColWidth(xg, opt.maxwidthSys(db), False)
            End If

        Loop
        If dbug Then mod_trace(lastfunc & " end fetch")

        ' A fetch error leaves its text in result and jumps to the shared cleanup.
        If Len(result) > 0 Then
            errmsg = "Query failed with: " & result
            GoTo disp_colinfo_return
        Else
            istart = 0  ' Don't want what fetch_message returns
        End If

        GoTo disp_colinfo_return


' The error path falls through into the cleanup so that the buttons, the cursor and grid
' visibility are restored.
disp_colinfo_error:
        err_msg_simple(lastfunc, Err.Description)

disp_colinfo_return:

        Cursor.Current = Cursors.Default

        '
        If ca IsNot Nothing Then
            ' The cancel and abort buttons are disabled and their tags cleared, whichever way the
            ' fetch ended.
            ca.Enabled = False
            ca.Tag = ""
        End If
        If abortbutton IsNot Nothing Then
            abortbutton.Enabled = False
            abortbutton.Tag = ""
        End If
        Application.DoEvents()

        If dbug Then mod_trace(lastfunc & " ended")


        If aqtcursor IsNot Nothing Then
            ' The SQL state is read before the cursor is closed.
            sqlstate = aqtcursor.GetSQLState()
            aqtcursor.CloseQuery(lastfunc)
            aqtcursor = Nothing
            If dbug Then mod_trace_spacer()
        End If
        '
        '  Ensure that filtering done now
        If Len(filter_Renamed) > 0 Then
            ' The filter is applied only after all rows are present, so it covers the whole
            ' result.
            do_filter_xg(filter_Renamed, xg, stat, 0, numtablecols)
        End If
        xg.Tag = numtablecols
        '
        '  Resize the grid for the final time
        Dim rt As Single = Microsoft.VisualBasic.Timer()
        ' Without the early sizing at row 100, a full column-width pass is done now; otherwise
        ' GridSetColWidthH is used.
        If Not made_grid_ok Then
            Call GridSetColWidth(xg, opt.maxwidthSys(db), False)
        Else
            GridSetColWidthH(xg, opt.maxwidthSys(db))
        End If
        ' The grid was hidden before loading, which avoids repainting during the fill, and it is
        ' shown again with no current row selected.
        xg.CurrentRow = Nothing
        xg.Visible = True
        rt = Microsoft.VisualBasic.Timer() - rt
        grid_timer = Microsoft.VisualBasic.Timer() - grid_timer
        If dbug Then mod_trace(lastfunc & " elap=" & grid_timer.ToString & " addrows=" & save_time.ToString & " resize=" & rt.ToString)

        Return retcode
        '
    End Function

End Module
