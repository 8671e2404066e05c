' Prepares and fills this results form's grid. setvars takes a query, database, caption and layout
' choice from the caller, stores them in form-level state, picks a layout file and rewires the
' grid cell handlers. It then calls setcols to size the column tracking arrays. grid_read rebuilds
' the grid from a tab-separated saved-results file, and grid_copy_xg copies another grid's columns
' and rows into this form's grid. setmode and the Activated handler keep the transaction menus and
' the database connection in step with the current database, while splitup_sql stores each
' column's SQL fragment in that column's tag.
Imports Xceed.Grid
Imports System.IO
Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form
    
    
    
    
    ''' <summary>
    ''' Sizes the per-column arrays for a new column set and stores the collection as querycols.
    ''' ReDim gives each array an upper bound equal to the column count, so 5 columns give elements
    ''' 0 to 5. hidden_cols restarts as an empty collection.
    ''' </summary>
    Public Sub setcols(ByVal qcols  As Collection)
        On Error GoTo err_handler
        
        Dim i, cols_hidden_cnt As Short
        
        Dim count As Integer
        
        ' A Nothing or empty collection leaves the arrays, hidden_cols and dbadata_colnum from the
        ' previous query untouched.
        If qcols Is Nothing Then Exit Sub
        
        
        count = qcols.Count
        
        If count = 0 Then Exit Sub
        
        ' ReDim without Preserve discards every earlier entry, so hidden-column numbers from a
        ' previous result set never carry over.
        ReDim hidden_col_nums(count)
        ReDim collist_array(count)
        
        init_array_int(hidden_col_nums)
        ' Element 0 is initialised too, because the loop runs from 0 to the upper bound.
        For i = 0 To UBound(collist_array) Step 1
            init_collist_array(collist_array(i))
        Next i
        
        hidden_cols = New collection
        
        dbadata_colnum = count
        querycols = qcols
        
        
        Exit Sub
        
        err_handler:
        err_msg_simple("dbadata.setcols", Err.Description)
    End Sub
    
    'sub setcols version sent a resultset
    Private Sub setcolsQ(ByVal q As aqtdbinterface.aqtquery)
        On Error GoTo err_handler
        
        Dim i, count, cols_hidden_cnt As Short
        
        
        count = q.Columns.Count
        
        If count = 0 Then Exit Sub
        
        ReDim hidden_col_nums(count)
        ReDim collist_array(count)
        
        init_array_int(hidden_col_nums)
        
        
        querycols = q.Columns
        
        For i = 0 To UBound(collist_array) Step 1
            init_collist_array(collist_array(i))
        Next i
        
        hidden_cols = New collection
        
        dbadata_colnum = count
        
        
        Exit Sub
        
        err_handler:
        err_msg_simple("dbadata.setcols", Err.Description)
    End Sub
    
    'declare transaction mode and set menus appropriately
    Private Sub setmode()
        ' In a transaction, Begin is disabled and Commit, Rollback, the transaction item and the
        ' status indicator are enabled or shown. Outside one, Begin is enabled and the transaction
        ' item is visible only while upd_mode is set.
        Dim t As Boolean
        ' With no database or no connection object, the menus keep whatever state they had.
        If db Is Nothing Then Exit Sub
        
        'if don't have connection for some reason
        If db.dbobj Is Nothing Then Exit Sub
        
        t = db.dbobj.InTransaction
        
        mentrans.Enabled = Not t
        mentransc.Enabled = t
        mentransr.Enabled = t
        If Not t Then
            mentranst.Visible = upd_mode
        Else
            mentranst.Visible = True
        End If
        stattran.Visible = t
    End Sub
    
    Private Sub GridNumbers()
        ' Rows created from the template after this line use the NumberedRowSelector; rows already
        ' in the grid are not changed.
        Dim dr As New Xceed.Grid.DataRow(New NumberedRowSelector)
        xgData.DataRowTemplate = dr
    End Sub
    
    '============================================
    ' sets form variables given by calling module
    '============================================
    
    Public Sub setvars(ByVal aq As aqtdbinterface.aqtquery, ByRef indb As AQTDatabase, ByRef elap As String, ByRef query_caption As String, ByRef mult As Boolean, Optional ByRef layoutfile As String = "", Optional ByRef piv_display As Boolean = False, Optional ByVal qparms As Collection = Nothing)
        ' The order of steps matters. Query, database and layout state are stored first, then
        ' grid_after_load runs, then setcols, then the info, button and menu refreshes. setcols is
        ' skipped while dbadata_refresh is set, so a refresh keeps the existing column arrays.
        On Error GoTo err_handler
        Dim c        As Short
        Dim show_layout_file_if_exists As Boolean
        Dim layout_read As Boolean
        Dim layout_exists As Boolean
        
        db = indb
        set_backcolor(Me, db)
        
        aqtq = aq
        ' With no query, parameters and columns are cleared, so the later setcols call exits at
        ' once.
        If aq Is Nothing Then
            num_parms = 0
            queryparms = Nothing
            querycols = Nothing
        Else
            num_parms = aq.Parms.Count
            queryparms = aq.Parms
            querycols = aq.Columns
        End If
        
        c = 0
        layout_read = False
        
        default_layout = False
        
        
        If db Is Nothing Then
            dbg = Nothing
        Else
            dbg = db.db_group
        End If
        
        If db IsNot Nothing Then
            dbadata_dbname = db.Name
        End If
        
        dbadata_dbsactive = (db IsNot Nothing)
        
        dbadata_caption = query_caption
        dbadata_elap = elap
        ' The time is 24-hour with an AM/PM marker and lower-cased, so 2:05 in the afternoon
        ' becomes "14:05 pm".
        dbadata_rtime = LCase(Now.ToString("HH:mm tt"))
        
        ' set_qinfo is skipped while more rows are being fetched for the same query.
        If Not DoingGetMoreRows Then
            set_qinfo()
        End If
        
        sqlsave_entry = SQLHistory.key
        QB = Nothing
        QBMainQuery = Nothing
        pivot_display = piv_display
        'must set this before call grid_after_load
        mult_result_sets = mult
        show_related = False
        hasfilter = False
        
        Call set_rel_buttons()
        
        allow_update = True
        
        If Not db Is Nothing Then
            ' Updates stay allowed unless the database's allow_update value is 2 or its read-only
            ' option is on; with no database, updates remain allowed.
            If (db.allow_update = 2) Or opt.readonlymode(db) Then
                allow_update = False
            End If
        End If
        
        gridinfo = CType(xgData.Tag, aqtsqlgridinfo)
        ' When the grid has no tag, queryname and querytime keep their previous values.
        If (Not gridinfo Is Nothing) Then
            queryname = gridinfo.grid_queryname
            querytime = gridinfo.grid_querytime
        End If
        
        ' An explicit layout file is used as given, with no V8 fallback name, and is shown if it
        ' exists. Otherwise the name comes from get_layout_filename, which is also passed
        ' default_layout and layout_fileV8.
        If layoutfile <> "" Then
            layout_file = layoutfile
            layout_fileV8 = ""
            show_layout_file_if_exists = True
        Else
            layout_file = get_layout_filename(layoutfile, default_layout, layout_fileV8)
            show_layout_file_if_exists = False
        End If
        
        
        layout_exists = fileexists(layout_file, True)
        
        ' The V8 file name is checked only when the primary layout file is missing.
        If Not layout_exists Then
            layout_exists = fileexists(layout_fileV8, True)
        End If
        
        ' A layout is shown only when a file exists, it is not the default layout and the display
        ' is not a pivot. For example, an existing file with piv_display True still gives False.
        show_layout = (layout_exists) And Not (default_layout) And Not (pivot_display)
        
        Call grid_after_load(show_layout_file_if_exists)
        
        If Not dbadata_refresh Then
            Call setcols(querycols)
        End If
        
        set_info()
        
        set_buttons()
        
        set_checked()
        Call setmode()
        show_expand_buttons()
        
        menexp0.Enabled = False
        menexp1.Enabled = False
        
        sql_newquery = True
        sql_done_split = False
        sql_changed_columns = False
        
        dbadata_retrieved = False
        
        upd_mode = False
        ind_num = 0
        
        got_colinfo = False
        got_auto_cols = False
        
        ' The cursor message is appended to the status text, and basemsg then keeps the combined
        ' text as the base message.
        ToolStripStatusLabel1.Text &= open_cursor_msg()
        
        
        basemsg = ToolStripStatusLabel1.Text
        
        numparms = 0
        ' Parameters passed explicitly replace those taken from the query; numparms counts only
        ' these, while num_parms came from the query.
        If qparms IsNot Nothing Then
            numparms = qparms.Count
            queryparms = qparms
        End If
        
        Dim mycell As Xceed.Grid.Cell
        ' Each handler is removed before it is added, so calling setvars again leaves exactly one
        ' subscription per cell. RemoveHandler on a handler that is not attached does nothing.
        For Each mycell In ColumnManagerRow1.Cells
            RemoveHandler mycell.MouseEnter, AddressOf ColumnManagerRow1_MouseEnter
            RemoveHandler mycell.MouseLeave, AddressOf ColumnManagerRow1_MouseLeave
            RemoveHandler mycell.MouseDown, AddressOf ColumnManagerRow1_MouseDown
            AddHandler mycell.MouseEnter, AddressOf ColumnManagerRow1_MouseEnter
            AddHandler mycell.MouseLeave, AddressOf ColumnManagerRow1_MouseLeave
            AddHandler mycell.MouseDown, AddressOf ColumnManagerRow1_MouseDown
        Next
        Dim icell As Xceed.Grid.InsertionCell
        For Each icell In InsertionRow1.Cells
            RemoveHandler icell.LeavingEdit, AddressOf insertionCell_LeavingEdit
            AddHandler icell.LeavingEdit, AddressOf insertionCell_LeavingEdit
        Next
        RemoveHandler InsertionRow1.EditCanceled, AddressOf InsertionRow1_EditCanceled
        AddHandler InsertionRow1.EditCanceled, AddressOf InsertionRow1_EditCanceled
        values = New Dictionary(Of String, Object)(0)
        is_retrieved_display = False
        
        doresize()
        
        Exit Sub
        err_handler:
        err_msg_simple("data_setvars", Err.Description)
    End Sub
    
    Private Sub splitup_sql()
        ' Errors are ignored for the whole method, so a failed split leaves the later steps
        ' working on whatever values the parts hold.
        On Error Resume Next
        Dim c As Short
        Dim ln As Xceed.Grid.Column
        Dim SQLCollection, i As Short
        Dim cn As String
        Dim q As New Microsoft.VisualBasic.Collection
        
        cn = qinfo_Renamed.sql
        
        splitsql_queryinfo(db, cn, qinfo_Renamed)
        ' The SQL is split into three parts plus collection q, which holds one entry per selected
        ' column in select-list order.
        sql_splitup_into_parts(db, qinfo_Renamed, ToolStripStatusLabel1, Nothing, sql_part1, sql_part2, sql_part3, q, abortbutton)
        sql_where = qinfo_Renamed.Where
        
        sql_done_split = True
        
        ' Only as many columns as both the grid and the collection hold are tagged. With 3 entries
        ' and 5 grid columns, columns 0 to 2 get fragments.
        SQLCollection = minI(q.Count, xgData.Columns.Count)
        
        For i = 1 To SQLCollection Step 1
            'Note - these values only change when fields are shown, hidden,
            'moved or reordered
            
            'placed in tag here for possible use when updating field
            ln = xgData.Columns(i - 1)
            ' The collection is 1-based and the grid columns are 0-based, hence i - 1. Columns
            ' whose tag is not an aqtcolinfo are skipped.
            If TypeOf ln.Tag Is aqtdbinterface.aqtcolinfo Then
                CType(ln.Tag, aqtdbinterface.aqtcolinfo).Tag = q.Item(i)
            End If
        Next
    End Sub
    
    Private Sub dbadata_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated
        On Error GoTo err_handler
        Dim b As Boolean
        Dim query_db As AQTDatabase
        
        formload = "y"
        
        'just in case original query failed and user unhid group query window
        'column numbers may have changed
        If (qinfo_Renamed.groupquery) Then
            qinfo_Renamed.tab1 = ""
        End If
        
        menrefindtext.Enabled = False
        ' On each activation the current row and column are reset to row 1 and data column 0.
        rowno = 1
        datacolno = 0
        formload = "n"
        set_buttons()
        setmode()
        
        If showing_filter_window Then
            ' From here to the end of the method, errors are skipped instead of reaching
            ' err_handler.
            On Error Resume Next
            frmquery.Activate()
        End If
        
        If sql_newquery Then
            sql_newquery = False
        End If
        
        dbadata_dbsactive = check_db_active(db)
        
        ' If the connection is no longer active, the database is looked up again by its saved
        ' name. On success the SQL is re-parsed against it and the group and buttons are
        ' refreshed.
        If (Not dbadata_dbsactive) Then
            query_db = Databases.GetDBWithName(dbadata_dbname)
            If (Not query_db Is Nothing) Then
                db = query_db
                dbadata_dbsactive = True
                
                splitsql_queryinfo(db, qinfo_Renamed.sql, qinfo_Renamed)
                
                dbg = db.db_group
                set_buttons()
            End If
        End If
        
        b = False
        ' The SQL window takes precedence over the query-builder window when both exist; with
        ' neither, the Go To menu item is disabled.
        If Not dbadata_dbasql Is Nothing Then
            dbamdi.mengoto.Text = "Go to SQL window"
            b = True
        ElseIf Not dbadata_dbagui Is Nothing Then
            dbamdi.mengoto.Text = "Go to Query-Builder window"
            b = True
        End If
        dbamdi.mengoto.Enabled = b
        
        dbamdi.setactive(Me)
        dbamdi.set_caption(db)
        dbadata_Resize(Me, New EventArgs())
        
        Exit Sub
        
        err_handler:
        err_msg_simple("data_act", Err.Description)
    End Sub
    
    
    Public Function grid_read(ByRef f As dbadata, ByRef fname As String) As Boolean
        On Error GoTo err_handler
        
        Dim c As Short
        Dim i As Short
        Dim body_line As Integer
        Dim coltypeline As String
        Dim body_cols(), line1Words() As String
        Dim gridinfo As aqtsqlgridinfo
        Dim ys As Short
        Dim xs As Integer
        
        Dim coltypes(), word, as_rtime, as_db, header_line1, b_line, as_layout, header_line2, as_sql As String
        Dim col_widths() As Short
        Dim r, j As String
        Dim sfr As StreamReader = Nothing
        
        Dim rownumber As Integer
        Dim dc As Xceed.Grid.Column
        Dim result_row As Integer = -1
        Dim Tagaq As aqtdbinterface.aqtcolinfo
        Dim tag2 As query_info
        Dim query_db As AQTDatabase
        
        grid_read = True
        
        coltypes = New String(1) {}
        col_widths = New Short() {0, 0}
        as_sql = ""
        as_layout = ""
        as_db = ""
        as_rtime = ""
        
        ' The grid is emptied before the file is checked, so any failure leaves an empty grid.
        f.xgData.DataRows.Clear()
        f.xgData.Columns.Clear()
        
        If dbug Then
            mod_trace("grid_read", fname)
        End If
        
        Dim fn As String = fname
        ' Repository files are fetched to a local path first; a non-empty message in s means the
        ' fetch failed.
        If IsDLFile(fname) Then
            Dim s As String = ""
            fn = DLGetFileFromRepository(fname, s)
            If s <> "" Then
                MsgBox("Unable to retrieve file " & fname & " from repository")
                grid_read = False
                Exit Function
            End If
        End If
        
        If Not fileexists(fn, True) Then
            MsgBox("File " & fn & " does not exist")
            grid_read = False
            Exit Function
        End If
        
        gridinfo = New aqtsqlgridinfo
        tag2 = New query_info
        gridinfo.grid_dbname = dbadata_dbname
        gridinfo.grid_queryinfo = tag2
        f.xgData.Tag = gridinfo
        
        ' The grid stays hidden while it loads and is made visible again on success and on both
        ' error paths.
        f.xgData.Visible = False
        
        file_open(sfr, fn)
        
        body_line = 1
        Do
            ' The loop ends after ReadLine returns Nothing. That last pass adds no row, because
            ' Nothing compares equal to "" in the r <> "" test.
            r = sfr.ReadLine()
            If body_line = 1 Then
                splitup_line(r, vbTab, False, True)
                
                ' The header is split into the shared 1-based words array. Fields 1 and 2 must
                ' both be non-zero, and field 2 is the column count used for all later loops.
                xs = Val(words(1))
                ys = CType(Val(words(2)), Short)
                
                
                If ys = 0 Or xs = 0 Then GoTo header_line_error
                
                as_db = words(3)
                dbadata_dbname = words(4)
                dbadata_rtime = words(5)
                
                dbadata_caption = words(6)
                
                as_rtime = words(9)
                dbadata_elap = words(10)
                as_sql = words(11)
                as_layout = Trim(words(12))
                
                If dbadata_caption = "" Then
                    dbadata_caption = "Retrieved Results"
                End If
                
                ' coltypes has upper bound ys, so column c uses index c.
                ReDim coltypes(ys)
                
                gridinfo.grid_dbname = words(4)
                gridinfo.grid_sql = words(11)
                query_db = get_db(gridinfo.grid_dbname)
                splitsql_queryinfo(query_db, as_sql, tag2, False)
                
            End If
            
            If body_line = 2 Then
                ReDim col_widths(ys)
                
                'Called again because first row now contains col names...
                splitup_line(r, vbTab, False, True)
                
                'initialize querycols
                Dim aqi As aqtdbinterface.aqtcolinfo
                
                querycols = New Collection
                For c = 1 To ys
                    aqi = New aqtdbinterface.aqtcolinfo
                    'set reset defaults
                    aqi.coltype = 0
                    aqi.collen = 0
                    aqi.colprec = 0
                    aqi.colptype = 0
                    aqi.colscale = 0
                    aqi.colname = ""
                    aqi.colnulls = -1
                    querycols.Add(aqi, CType(querycols.Count + 1, String))
                    
                    col_widths(c) = Val(words(c))
                Next
                rownumber = -1
            End If
            
            If body_line >= 3 Then
                
                fetching_data = True
                
                If r <> "" Then
                    rc = splitup_line_simple(r, vbTab, 1000, words, False, False, False, False, "", False, False, False)
                    
                    rownumber = rownumber + 1
                    
                    'For Evaluation versions, only 50 rows can be retrieved
                    If Not (regtype = "R" Or regtype = "X") Then
                        If rownumber > 50 Then
                            MsgBox("For the Evaluation version, only the first 50 rows are retrieved")
                            Exit Do
                        End If
                    End If
                    
                    For c = 1 To ys
                        ' Tabs and line breaks stored in the file as escape tokens are restored,
                        ' with case-sensitive matching.
                        words(c) = Replace(words(c), "<aqttab>", vbTab, 1, -1, vbBinaryCompare)
                        words(c) = Replace(words(c), "<aqtcr>", vbCr, 1, -1, vbBinaryCompare)
                        words(c) = Replace(words(c), "<aqtlf>", vbLf, 1, -1, vbBinaryCompare)
                        ' On the names line, field ys + 2 may hold "<coltypes>" followed by one
                        ' letter per column. With "<coltypes>tnd", column 2 gets type "n". If the
                        ' marker is missing, every type is empty.
                        If rownumber = 0 Then
                            header_line2 = words(ys + 2)
                            If Strings.Left(header_line2, 10) = "<coltypes>" Then
                                coltypeline = Mid(header_line2, 11)
                            Else
                                coltypeline = ""
                            End If
                            word = Mid(coltypeline, c, 1)
                            coltypes(c) = word
                            
                            ' An empty column name is treated as a read error.
                            If words(c) Is Nothing Or words(c) = "" Then GoTo err_handler
                            
                            f.xgData.Columns.Add(New Xceed.Grid.Column(words(c), grid_set_coltype(word)))
                            
                                
                                If c <= querycols.Count Then
                                    Tagaq = CType(querycols.Item(c), aqtdbinterface.aqtcolinfo)
                                    
                                    ' Types "n", "e", "i" and "l" set coltype 2 and "d" sets 9;
                                    ' any other letter keeps the reset value 0.
                                    Select Case word
                                        Case "n", "e", "i", "l"
                                            Tagaq.coltype = 2
                                        Case "d"
                                            Tagaq.coltype = 9
                                    End Select
                                End If
                            
                            f.xgData.Columns(c - 1).Title = words(c)
                            f.xgData.Columns(c - 1).Width = col_widths(c)
                            f.xgData.Columns(c - 1).NullText = opt.null_display(db)
                            If word = "d" Then f.xgData.Columns(c - 1).FormatSpecifier = opt.date_format(db)

                                Tagaq = CType(querycols.Item(c), aqtdbinterface.aqtcolinfo)
                            Tagaq.colname = words(c)
                            
                            CType(f.xgData.Columns(c - 1), Xceed.Grid.GridElement).Tag = Tagaq
                        Else
                            ' On data lines the first column adds a new row and records its index,
                            ' and the remaining columns write into that same row.
                            If c - 1 = 0 Then
                                f.xgData.DataRows.AddNew().EndEdit()
                                result_row = f.xgData.DataRows.Count - 1
                                
                            End If
                            
                            ' Null markers become Nothing, so the cell receives no value.
                            If isnullstring(words(c)) Then
                                words(c) = Nothing
                            End If
                            
                            grid_set_cell_value(f.xgData.DataRows(result_row).Cells(c - 1), words(c), coltypes(c))
                            
                        End If
                    Next
                End If
            End If
            body_line = body_line + 1
        Loop Until r Is Nothing
        
        file_close(sfr)
        fetching_data = False
        
        With f.xgData
            GridApplyStyle(f.xgData, "", "AQT1")
            .Visible = True
        End With
        
        xg_set_rowselector_width(f.xgData)
        
        
        ' After loading, the connection is looked up by the database name read from the header.
        db = Databases.GetDBWithName(dbadata_dbname)
        
        If db Is Nothing Then
            dbadata_dbsactive = False
            dbg = Nothing
        Else
            dbg = db.db_group
            dbadata_dbsactive = True
        End If
        
        qinfo_Renamed = New query_info
        
        splitsql_queryinfo(db, as_sql, qinfo_Renamed, False)
        
        'reads old, less specific, format
        If Len(qinfo_Renamed.tab1) = 0 Then
            qinfo_Renamed.tab1 = as_db
            qinfo_Renamed.tab1_quoted = as_rtime
        End If
        qinfo_Renamed.sql = as_sql
        set_info()
        set_buttons()
        
        dbadata_retrieved = True
        
        dbamdi.set_button_caption(f.sbutt, dbadata_caption)
        
        grid_set_options_xg(db, xgData, True)
        SetRowSelectorWidth(xgData)
        
        Dim rh As Integer
        rh = opt.minheight(db)
        
        'need to adjust size if new font is larger than saved one
        xgData.DataRowTemplate.MinHeight = rh
        xgData.DataRowTemplate.MaxHeight = rh
        
        ' A layout named in the header is applied only if the file still exists; otherwise
        ' layout_file is cleared and the layout is hidden.
        If Len(as_layout) > 0 Then
            show_layout = fileexists(as_layout, True)
            If show_layout Then
                Call apply_layout(as_layout, False, False)
            Else
                layout_file = ""
            End If
            layout_fileV8 = ""
            Call set_layout_visible(show_layout)
        End If
        
        Call AfterLoad()
        
        ' Marks the grid as showing results read from a file rather than from a live query.
        is_retrieved_display = True
        
        If db Is Nothing Then
            MsgBox("Cannot connect to database " & dbadata_dbname & _
                        ". Some functions of the results-display may not be available")
        End If
        
        
        Exit Function
        
        err_handler:
        MsgBox("Error while reading file " & fn & vbCr & vbLf & _
                    Err.Description)
        If sfr IsNot Nothing Then sfr.Close()
        f.xgData.Visible = True
        Exit Function
        
        header_line_error:
        MsgBox("Your file is not a valid Saved Results file")
        If sfr IsNot Nothing Then sfr.Close()
        grid_read = False
        f.xgData.Visible = True
        
    End Function
    
    ''' <summary>
    ''' Replaces this form's grid with a copy of xg. Each column's field name, data type, width,
    ''' visibility, title, null text and tag are copied, plus the date format and decimal alignment
    ''' where they apply. Cell values are then copied row by row.
    ''' </summary>
    Public Sub grid_copy_xg(ByRef xg As Xceed.Grid.GridControl, ByVal q As aqtdbinterface.aqtquery)
        On Error GoTo err_handler
        Dim c As String
        Dim sc As String
        Dim ncols As Short
        Dim i As Short
        Dim ln As Xceed.Grid.Column
        Dim ln2 As Xceed.Grid.Column
        Dim rw As Xceed.Grid.DataRow
        Dim rw2 As Xceed.Grid.DataRow
        
        Dim tmp As String
        
        If dbug Then
            mod_trace("grid_copy")
        End If
        ' A source grid with no columns leaves this form unchanged, including querycols and
        ' queryparms.
        If xg.Columns.Count < 1 Then
            Exit Sub
        End If
        
        querycols = q.Columns
        queryparms = q.Parms
        
        Activate()
        doresize()
        
        ncols = xg.Columns.Count
        
        dbadata_colnum = ncols
        
        ' The grid is set up before it is cleared and rebuilt, so the copied columns use these
        ' settings.
        grid_set_options_xg(db, xgData, True)
        grid_setup_xg(xgData, True, True, "simple")
        
        xgData.DataRows.Clear()
        xgData.Columns.Clear()
        
        For Each ln In xg.Columns
            c = grid_get_coltype(ln)
            
            If ln.Visible Then
                sc = "t"
            Else
                sc = "f"
            End If
            
            
            ln2 = New Xceed.Grid.Column(ln.FieldName, ln.DataType)
            
            xgData.Columns.Add(ln2)
            
            With ln2
                
                .Width = ln.Width
                .Visible = ln.Visible
                
                .Title = ln.Title
                
                .NullText = ln.NullText
                
                If ln.DataType Is GetType(DateTime) Then
                    .FormatSpecifier = ln.FormatSpecifier
                End If
                
                If ln.DataType Is GetType(Decimal) Then
                    .HorizontalAlignment = ln.HorizontalAlignment
                End If
                
                .Tag = ln.Tag
                
            End With
        Next
        
        ' Values are copied by column index, so this relies on the new columns matching the source
        ' order, which the loop above preserves.
        For Each rw In xg.DataRows
            rw2 = xgData.DataRows.AddNew()
            For i = 0 To ncols - 1
                rw2.Cells(i).Value = rw.Cells(i).Value
                rw2.Height = opt.minheight.value
                rw2.EndEdit()
            Next
        Next
        
        SetRowSelectorWidth(xgData)
        ' The style sheet is applied after all rows exist, so it covers every copied row.
        GridApplyStyle(xgData, opt.stylesheet_name(db), "AQT1")
        ColumnManagerRow1.AllowColumnReorder = True
        
        AfterLoad()
        
        Exit Sub
        
        err_handler:
        err_msg_simple("grid_copy", Err.Description)
    End Sub
End Class
