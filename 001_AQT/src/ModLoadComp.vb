Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports System.IO
Imports System.Windows.Forms
Imports aqtdbinterface
Imports VB = Microsoft.VisualBasic

' Routines of the load and data compare area that the callers use and no file held: the key of a
' table, the table names of a schema, the columns of a table in a statement, a column type taken
' apart, the load itself (load_data) and the data compare itself (compare_data).

Partial Module Module1

    ''' <summary>
    ''' Reads the unique key of a table into slot j of the index arrays (indname(j, 1..n),
    ''' indnum(j), indunique(j), index_tabname(j), index_dbname(j)). A key the user saved for the
    ''' table (dbapk, the database's pk file) comes first; else the database's primary key or
    ''' primary index is read through the library. fullname, when given, is split into creator,
    ''' Tname and dbname. checkcache keeps slot j when it already holds this table.
    ''' </summary>
    Public Sub get_primary_key(ByRef db As AQTDatabase, ByVal j As Short, ByVal creator As String, ByVal Tname As String, ByVal dbname As String, _
        ByVal stat As ToolStripStatusLabel, ByVal ca As Button, ByVal checkcache As Boolean, ByVal fullname As String, ByVal abortbutton As ToolStripButton)
        ' The qualified name built from the parts decides the first pk file lookup and the status
        ' text, so it is taken only after any split of fullname.
        Dim tabname As String
        Dim cols As String = ""
        Try
            If db Is Nothing Then Exit Sub
            If fullname <> "" Then split_tabname(db, fullname, creator, Tname, False, dbname, "")
            tabname = get_tabname(db, creator, Tname, True, dbname)
            If dbug Then mod_trace("get_primary_key", get_dbname(db), j, creator, Tname, dbname, fullname)
            If Not stat Is Nothing Then stat.Text = "Getting the key of " & tabname
            ' The saved key is looked up first under the qualified name and then under fullname as
            ' the caller wrote it. Because OrElse is used, the second lookup runs only when the
            ' first finds nothing and a fullname was given.
            If pk_get(db, tabname, db.logon_database, cols) OrElse (fullname <> "" AndAlso pk_get(db, fullname, db.logon_database, cols)) Then
                ' The saved column list goes into slot j here, so getODBCprimaryindex is never
                ' called for a table with a saved key.
                pk_splitcols(cols, j, db, tabname)
                ' A key from the pk file is marked unique in this branch itself. The other branch
                ' leaves indunique(j) to the library routine.
                indunique(j) = True
            Else
                ' checkcache is passed on only on this path. A saved key is always split again
                ' into slot j, whatever the slot held before.
                getODBCprimaryindex(db, j, creator, Tname, dbname, checkcache)
            End If
            If Not stat Is Nothing Then stat.Text = ""
        Catch ex As Exception
            ' An exception is shown through err_msg_simple and not rethrown. The caller gets no
            ' result code, only what slot j holds after the call.
            err_msg_simple("get_primary_key", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills sqltab.cols with the columns (sqlcolumn_type) of a table, or of a table expression
    ''' such as "(select ...)" given in expression, as get_colinfo reads them. setinsql marks
    ''' each column as part of the statement's select list. Key columns come from slot 3.
    ''' </summary>
    Public Sub sql_get_tab_cols(ByRef db As AQTDatabase, ByVal dbname As String, ByVal owner As String, ByVal tabname As String, ByVal setinsql As Boolean, _
        ByVal stat As ToolStripStatusLabel, ByVal ca As Button, ByRef sqltab As tablist_type, ByVal expression As String, ByVal abortbutton As ToolStripButton)
        Dim slot As Short
        Dim col As column_type
        Dim sc As sqlcolumn_type
        Try
            ' The list is emptied and got_cols cleared before anything can fail. So on an early
            ' exit or an exception the caller sees no columns and got_cols False.
            sqltab.cols.Clear()
            sqltab.got_cols = False
            If db Is Nothing Then Exit Sub
            ' get_colinfo returns the tabinfo slot that holds the columns. Zero, or a message in
            ' colinfo_err, means they could not be read and the list stays empty.
            slot = get_colinfo(db, expression, owner, tabname, dbname, "", "", stat, ca, False, False, False, "sql_get_tab_cols", abortbutton)
            If slot = 0 Or colinfo_err <> "" Then Exit Sub
            For Each col In tabinfo(slot).cols
                ' Hidden columns are left out, so a position in sqltab.cols need not match the
                ' same position in tabinfo(slot).cols.
                If col.HiddenCol Then Continue For
                sc = New sqlcolumn_type
                sc.colname = col.Name
                sc.coltype = col.typefull
                sc.coldesc = col.Desc
                sc.insql = setinsql
                sqltab.cols.Add(sc)
            Next
            ' got_cols is set only once every column has been added, so a partial list never
            ' counts as complete.
            sqltab.got_cols = True
        Catch ex As Exception
            err_msg_simple("sql_get_tab_cols", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The cache lives for the life of the module. An entry is replaced only by a successful read
    ''' with refresh, or on a first read.
    ''' </summary>
    Private table_collections As New Dictionary(Of String, Collection)

    ''' <summary>
    ''' The names of the tables (and views, unless tables_only) in a schema, as a collection of
    ''' strings. The list is kept per database and schema; refresh reads it again.
    ''' </summary>
    Public Function GetTableCollection2(ByVal db As AQTDatabase, ByVal schema As String, ByVal refresh As Boolean, ByVal tables_only As Boolean) As Collection
        Dim key As String
        Dim coll As Collection = Nothing
        Dim procok As Boolean
        If db Is Nothing Then Return New Collection
        ' For example, db "PROD", schema "SALES" and tables_only True give the key
        ' "PROD|SALES|True". The same schema with tables_only False is a separate entry.
        key = db.Name & "|" & schema & "|" & tables_only
        ' refresh skips the lookup but not the store below, so a refreshed list replaces the old
        ' one.
        If Not refresh AndAlso table_collections.TryGetValue(key, coll) Then Return coll
        coll = GetODBCTables_coll(db, IIf(tables_only, "TABLE", "TABLE,VIEW"), schema, procok)
        ' Only a read that procok reports as good is cached. A failed read is returned to this
        ' caller and tried again on the next call.
        If procok Then table_collections(key) = coll
        Return coll
    End Function

End Module

Partial Module ModLoad

    ''' <summary>
    ''' Takes a column type as the loader shows it, e.g. "DECIMAL(10,2)", apart: the type name,
    ''' its length and scale, and its generic kind (col_type2: N numeric, D date, T time, S
    ''' timestamp, B binary, Y bit, C anything else).
    ''' </summary>
    Public Sub unformat_column_type(ByVal db As AQTDatabase, ByVal s As String, ByRef C_Type As String, ByRef C_Fmt As String, ByRef C_Len As Integer, ByRef C_Dec As Integer)
        Dim p As Integer
        Dim sizes() As String
        ' The outputs are reset first. Nothing or a blank string leaves an empty type, kind "C"
        ' and zero sizes, without calling col_type2.
        C_Type = "" : C_Fmt = "C" : C_Len = 0 : C_Dec = 0
        If s Is Nothing Then Exit Sub
        s = Trim(s)
        If s = "" Then Exit Sub
        ' Worked example "DECIMAL(10,2)": p is 8, so C_Type becomes "DECIMAL".
        p = InStr(s, "(")
        If p > 0 Then
            C_Type = UCase(Trim(VB.Left(s, p - 1)))
            ' Mid gives "10,2)". Changing ")" to "," gives "10,2,", which splits into "10", "2"
            ' and "". For "VARCHAR(30)" the split is "30" and "", so C_Dec takes Val("") = 0.
            sizes = Split(Replace(Mid(s, p + 1), ")", ","), ",")
            C_Len = Val(sizes(0))
            ' Val stops at the first character that is not a number, so a stray space or text
            ' after a size does not raise an error.
            If UBound(sizes) > 0 Then C_Dec = Val(sizes(1))
        Else
            ' With no parentheses the whole trimmed text is the type name and both sizes stay 0.
            C_Type = UCase(s)
        End If
        ' db must be set, because the generic kind depends on its db_group.
        C_Fmt = col_type2(db.db_group, C_Type)
    End Sub

End Module

Partial Module ModComp

    ''' <summary>
    ''' True when a compare query can take a generated script: a select of one table, with no
    ''' grouping, distinct or union. has_order tells whether it has an Order By clause, which
    ''' returns its rows in key order. tabname gets the query's table.
    ''' </summary>
    Public Function IsUpdateableQuery(ByVal db As AQTDatabase, ByVal sql As String, ByRef has_order As Boolean, Optional ByRef tabname As String = "") As Boolean
        Dim q As New query_info
        ' has_order is cleared before the early return, so the caller never keeps a value from an
        ' earlier query.
        has_order = False
        If db Is Nothing Or Trim(sql) = "" Then Return False
        splitsql_queryinfo(db, sql, q)
        has_order = (Trim(q.order) <> "")
        ' tabname is filled even when the function returns False. Callers must check the result
        ' before using it.
        tabname = q.tab1_quoted
        ' Any one of these flags makes the query unfit for a generated script. Or is used, so
        ' every flag is read.
        Return Not (q.ReadOnly_Renamed Or q.groupquery Or q.distinct Or q.is_union Or q.procquery)
    End Function

End Module

Partial Module ModComp

    ''' <summary>
    ''' Compares the rows of two tables or queries (datacomp_options) by their unique key. Tables
    ''' are read in key order; a query must return its rows in key order itself. Rows are matched
    ''' by key and compared column by column (compare_row); differences go to the grids xg0/xg1
    ''' when given, the report file, the difference file and the resync script. With two-pass,
    ''' the differing rows are read again by key (compare_data_two_pass). compare_rc returns 0
    ''' when the compare completed (the data the same or not), 8 when it stopped, 12 when it
    ''' could not start; datacomp_options.comp_rc is 1 when aborted and 4 when no key was found.
    ''' </summary>
    Public Function compare_data(ByVal bat_mode As Boolean, ByRef compare_rc As Short, ByVal stat As ToolStripStatusLabel, ByVal ca As Button, _
        ByVal xg0 As Xceed.Grid.GridControl, ByVal xg1 As Xceed.Grid.GridControl) As String
        Dim procname As String = "compare_data"
        Dim db(1) As AQTDatabase
        Dim src(1), sql(1), sql2(1), delim(1), names(1) As String
        Dim slotno(1) As Short
        Dim ncols(1) As Short
        Dim q(1) As aqtdbinterface.aqtquery
        Dim row1(), row2(), none() As String
        Dim have1, have2, out1, out2, sqlok, aborted, do_gen, twostep As Boolean
        Dim gen_insert, gen_delete, gen_update As Boolean
        Dim i, k, c, numcols, num_pkcols, maxc As Short
        Dim pkcols(,), compcols(,) As Short
        Dim diffcol() As Boolean
        Dim compare_type As Short
        Dim numcols_read As Integer
        Dim fwb(3) As StreamWriter
        Dim frpt As StreamWriter = Nothing
        Dim fdiff As StreamWriter = Nothing
        Dim exportbatch(1) As String
        Dim diff, diff2, status, key, msg, errmsg, s, tn As String
        Dim numdiff, recno1, recno2 As Integer
        Dim r0, r1 As Xceed.Grid.DataRow
        Dim coll As Collection
        Dim col As column_type
        ' Timer is seconds since midnight. The elapsed time in the report is the difference
        ' between this value and Timer at the end.
        Dim timerstart As Single = CSng(DateAndTime.Timer)

        ' Every early Return below leaves compare_rc at 12. Only the end of the Try sets it to 0
        ' or 8.
        compare_rc = 12
        msg = ""
        diff = "" : diff2 = "" : status = ""
        exportbatch(0) = "" : exportbatch(1) = ""
        ' The shared abort flag is cleared, so an abort left from an earlier run does not stop
        ' this one at its first row.
        abort = False
        With datacomp_options
            Try
                ' The counters of datacomp_options are reset before either side is read. The
                ' summary at the end reports only this compare.
                .reset_counts()
                If dbug Then mod_trace(procname, .To_String(True))
                '--- the two sides: database, source and its columns
                For i = 0 To 1
                    db(i) = get_db(.dbname(i))
                    If db(i) Is Nothing Then Return "You are not signed onto database " & .dbname(i)
                    If .comp_table(i) Then
                        src(i) = .table(i)
                    Else
                        ' A query is wrapped in parentheses. get_colinfo then reads it as a table
                        ' expression, and the second pass can use it as a derived table.
                        src(i) = "(" & Trim(.query(i)) & ")"
                    End If
                    ' The check for "()" catches an empty query after the wrapping above.
                    If src(i) = "" Or src(i) = "()" Then Return "Specify a table or query to compare"
                    ' Each side gets its own tabinfo slot. Every column position used later
                    ' (compcols, pkcols, row arrays) indexes into that slot's column list.
                    slotno(i) = get_colinfo(db(i), src(i), "", "", "", "", "", stat, ca, True, False, False, procname, Nothing, True)
                    If slotno(i) = 0 OrElse tabinfo(slotno(i)).cols.Count = 0 Then
                        Return "Cannot find the columns of " & src(i) & " in database " & db(i).Name & " " & colinfo_err
                    End If
                    ncols(i) = tabinfo(slotno(i)).cols.Count
                    delim(i) = opt.semidelim(db(i))
                Next
                ' maxc is the larger column count. It sizes the compcols, diffcol and empty-row
                ' arrays so that positions of either side fit.
                maxc = maxI(ncols(0), ncols(1))

                '--- the columns compared: the lists from the options (a leading * leaves a column
                ' out), else every column of table 1 with the column of that name in table 2
                coll = splitup_line_coll(.cols(0), ",", True, False, True, "", False, False, False, False)
                If coll.Count = 0 Then
                    For Each col In tabinfo(slotno(0)).cols
                        coll.Add(col.Name)
                    Next
                    ' With no list given, side 2 is matched by the same names as side 1. This
                    ' works only where both tables use those names.
                    names(1) = delimited_list_obj(coll, ",")
                Else
                    ' An explicit list for side 1 pairs with the list for side 2 by position, not
                    ' by name.
                    names(1) = .cols(1)
                End If
                numcols = coll.Count
                ' A list longer than both tables still gets an array slot for each entry.
                If numcols > maxc Then maxc = numcols
                ReDim compcols(1, maxc)
                ReDim diffcol(maxc)
                Dim coll2 As Collection = splitup_line_coll(names(1), ",", True, False, True, "", False, False, False, False)
                For k = 1 To numcols
                    s = coll(k)
                    ' For a starred name both compcols entries stay 0 at position k.
                    If Left(s, 1) <> "*" Then
                        compcols(0, k) = compare_find_col(db(0), slotno(0), s)
                        ' A side-2 name past the end of its list leaves compcols(1, k) at 0, so
                        ' that column has no partner.
                        If k <= coll2.Count Then compcols(1, k) = compare_find_col(db(1), slotno(1), coll2(k))
                    End If
                Next

                '--- the unique key: from the options, else the table's key
                For i = 0 To 1
                    ' Only tables with no key given are looked up. A query needs its key columns
                    ' in the options.
                    If .pklist(i) = "" And .comp_table(i) Then
                        ' Slot 3 of the index arrays is used as scratch for the key read, and
                        ' fullname carries the table name.
                        get_primary_key(db(i), 3, "", "", "", stat, ca, False, .table(i), Nothing)
                        For k = 1 To indnum(3)
                            ' The key is kept as a comma list of names quoted for that database.
                            ' The same list appears in the report header.
                            .pklist(i) = concat(.pklist(i), format_col_name(db(i), indname(3, k)), ",")
                        Next
                    End If
                Next
                ' When only one side has a key, the other side uses the same names. When neither
                ' has one, both stay empty and the check below stops the compare.
                If .pklist(1) = "" Then .pklist(1) = .pklist(0)
                If .pklist(0) = "" Then .pklist(0) = .pklist(1)
                coll = splitup_line_coll(.pklist(0), ",", True, False, True, "", False, False, False, False)
                coll2 = splitup_line_coll(.pklist(1), ",", True, False, True, "", False, False, False, False)
                ' Key columns pair by position, and extra names on the longer list are ignored.
                ' For example, "ID,REGION" against "ID" gives one key column, ID.
                num_pkcols = minI(coll.Count, coll2.Count)
                If num_pkcols = 0 Then
                    .comp_rc = 4
                    Return "No unique key for " & src(0) & ". Specify the key columns"
                End If
                ReDim pkcols(1, num_pkcols)
                For k = 1 To num_pkcols
                    pkcols(0, k) = compare_find_col(db(0), slotno(0), coll(k))
                    pkcols(1, k) = compare_find_col(db(1), slotno(1), coll2(k))
                    ' A key column must exist on both sides. Otherwise comp_rc 4 is set and
                    ' nothing is read.
                    If pkcols(0, k) = 0 Or pkcols(1, k) = 0 Then
                        .comp_rc = 4
                        Return "Key column " & coll(k) & " is not a column of both sources"
                    End If
                Next

                '--- the queries: tables are read in key order, queries run as given
                For i = 0 To 1
                    s = ""
                    key = ""
                    ' The select list is every column of the source in tabinfo order. A fetched
                    ' row array is therefore indexed by tabinfo position, like compcols and
                    ' pkcols.
                    For k = 1 To ncols(i)
                        col = tabinfo(slotno(i)).cols(k)
                        s = concat(s, format_col_name(db(i), col.Name), ", ")
                    Next
                    For k = 1 To num_pkcols
                        col = tabinfo(slotno(i)).cols(pkcols(i, k))
                        tn = format_col_name(db(i), col.Name)
                        ' A mask containing <col> wraps each key column. For example, mask
                        ' "upper(<col>)" and key NAME give "upper(NAME)". The text compare makes
                        ' the placeholder case-insensitive.
                        If InStr(.orderby_mask(i), "<col>", CompareMethod.Text) > 0 Then tn = Replace(.orderby_mask(i), "<col>", tn, , , CompareMethod.Text)
                        key = concat(key, tn, ", ")
                    Next
                    ' A mask without <col> replaces the whole Order By list, and the column list
                    ' built above is dropped.
                    If .orderby_mask(i) <> "" And InStr(.orderby_mask(i), "<col>", CompareMethod.Text) = 0 Then key = .orderby_mask(i)
                    If .comp_table(i) Then
                        ' Only a table is read with the built column list and Order By. The merge
                        ' below depends on both sides arriving in the same key order.
                        sql(i) = "select " & s & " from " & .table(i)
                        If .whereclause(i) <> "" Then sql(i) &= " where " & .whereclause(i)
                        sql(i) &= " order by " & key
                        sql2(i) = "select " & s & " from " & .table(i) & " where "
                    Else
                        ' A query is run as given. Its own order decides whether the merge pairs
                        ' rows correctly.
                        sql(i) = Trim(.query(i))
                        ' For a query, the second pass selects from it as a derived table named
                        ' aqtq.
                        sql2(i) = "select * from " & src(i) & " aqtq where "
                    End If
                    For k = 1 To num_pkcols
                        col = tabinfo(slotno(i)).cols(pkcols(i, k))
                        ' There is one marker per key column, in key order. For example, two key
                        ' columns give "ID = ? and REGION = ?".
                        sql2(i) &= IIf(k > 1, " and ", "") & format_col_name(db(i), col.Name) & " = ?"
                    Next
                Next

                '--- files
                tn = compare_name_part(src(0))
                ' For example, report name "cmp_<tname>.txt" and source "dbo.ORDERS" give
                ' "cmp_ORDERS.txt". A query gives "cmp_query.txt".
                .actual_reportfile = compare_actual_name(.report_filename, tn)
                .actual_diff_file = compare_actual_name(.diff_file, tn)
                ' With two passes, the first pass writes its differences to a file named with
                ' "_pass1". The second pass reads that file and writes the real difference file.
                .actual_diff_in = IIf(.twopass, file_addtoname(.actual_diff_file, "_pass1"), "")
                For k = 0 To 3
                    .actual_gen_filename(k) = compare_actual_name(.gen_filename(k), tn)
                    ' Script files left from an earlier run are removed unless appendmode is set.
                    If .gen_sql_flag <> 0 And Not .appendmode Then DeleteFile(.actual_gen_filename(k))
                Next
                If .gen_sql_flag <> 0 Then Create_Dir_If_Doesnt_Exist(file_dir(.actual_gen_filename(0)))
                If .do_report Then
                    Create_Dir_If_Doesnt_Exist(file_dir(.actual_reportfile))
                    errmsg = file_open(frpt, .actual_reportfile, .appendmode, opt.do_unicode.value)
                    If errmsg <> "" Then Return errmsg
                    ' The report is opened in append mode when appendmode is set, so each run
                    ' starts its own header block in the same file.
                    file_write(frpt, "Data compare " & Now.ToString("yyyy-MM-dd HH:mm:ss"))
                    file_write(frpt, "Compare " & IIf(.comp_table(0), "table ", "query ") & src(0) & " in " & db(0).Name & ", key (" & .pklist(0) & ")")
                    file_write(frpt, "Compare-to " & IIf(.comp_table(1), "table ", "query ") & src(1) & " in " & db(1).Name & ", key (" & .pklist(1) & ")")
                End If
                If .gen_diff Or .twopass Then
                    Create_Dir_If_Doesnt_Exist(file_dir(.actual_diff_file))
                    ' With two passes, fdiff is the pass-1 file. It is always started fresh,
                    ' whatever appendmode says.
                    errmsg = file_open(fdiff, IIf(.twopass, .actual_diff_in, .actual_diff_file), False, opt.do_unicode.value)
                    ' A failed open jumps to exit_now, so the closing steps there still run.
                    If errmsg <> "" Then msg = errmsg : GoTo exit_now
                End If

                '--- the grids: a status column and the columns of table 1; the columns of table 2
                If xg0 IsNot Nothing Then
                    xg0.DataRows.Clear() : xg0.Columns.Clear()
                    xg1.DataRows.Clear() : xg1.Columns.Clear()
                    ' The status image column takes index 0 of xg0, so column k of table 1 is at
                    ' xg0 index k. xg1 has no status column, so column k of table 2 is at index k
                    ' - 1.
                    xg0.Columns.Add(New Xceed.Grid.Column("aqt_status", GetType(System.Drawing.Image)))
                    xg0.Columns(0).Title = ""
                    For i = 0 To 1
                        For k = 1 To ncols(i)
                            col = tabinfo(slotno(i)).cols(k)
                            ' Column keys are "c1", "c2" and so on. The title carries the real
                            ' column name.
                            Dim xc As New Xceed.Grid.Column("c" & k, GetType(String))
                            xc.Title = col.Name
                            If i = 0 Then xg0.Columns.Add(xc) Else xg1.Columns.Add(xc)
                        Next
                    Next
                    ' Paired columns share a Tag, so a cell can be shown beside its pair.
                    For k = 1 To numcols
                        ' The Tag is the position k in the compare list. That is how a cell in xg0
                        ' finds its partner column in xg1; note the -1 for xg1.
                        If compcols(0, k) > 0 Then xg0.Columns(compcols(0, k)).Tag = CStr(k)
                        If compcols(1, k) > 0 Then xg1.Columns(compcols(1, k) - 1).Tag = CStr(k)
                    Next
                End If

                '--- run both queries
                For i = 0 To 1
                    If stat IsNot Nothing Then stat.Text = "Reading " & src(i)
                    q(i) = Nothing
                    ' Each side runs on its own query object q(i), limited to maxrows. Its rows
                    ' are read one at a time by compare_fetch.
                    Call do_sql_new(db(i), sql(i), .maxrows, 10000, Nothing, "P", sqlok, errmsg, numcols_read, _
                        False, stat, ca, q(i), False, False, False, True, True, Nothing, Nothing, True, True, CShort(i + 1), False, 1, _
                        False, False, True, False, True, .compare_blobs, False, False, Nothing, False, False, Nothing, "", _
                        Nothing, Nothing, Nothing, Nothing, Nothing, "")
                    If Not sqlok Or q(i) Is Nothing Then
                        msg = "Error reading " & src(i) & ": " & errmsg
                        GoTo exit_now
                    End If
                Next
                ' The button is enabled only while rows are being compared, and disabled again
                ' after the summary.
                If ca IsNot Nothing Then ca.Enabled = True
                ' matchcase decides whether key and column values compare case-sensitively
                ' (binary) or not (text).
                compare_type = IIf(.matchcase, CompareMethod.Binary, CompareMethod.Text)
                ' The row arrays are 1-based and sized to each side's column count. none is an
                ' all-empty row that stands in for the side that has no row.
                ReDim row1(ncols(0)) : ReDim row2(ncols(1)) : ReDim none(maxc)
                ' The first row of each side is read before the loop. A read error puts text in
                ' msg, which keeps the loop from starting.
                have1 = compare_fetch(q(0), row1, .rows_read1, .maxrows, msg)
                have2 = compare_fetch(q(1), row2, .rows_read2, .maxrows, msg)
                recno1 = 0 : recno2 = 0

                ' The loop runs while either side still has a row. It ends when both are
                ' exhausted, on an error message, or through an Exit Do below.
                Do While (have1 Or have2) And msg = ""
                    DoEvents()
                    ' DoEvents lets the button handler set abort. aborted then makes the summary
                    ' report "Compare aborted".
                    If abort Then aborted = True : Exit Do
                    ' The row with the lower key goes first; equal keys are a pair.
                    If have1 And have2 Then
                        c = 0
                        For k = 1 To num_pkcols
                            col = tabinfo(slotno(0)).cols(pkcols(0, k))
                            Dim col2 As column_type = tabinfo(slotno(1)).cols(pkcols(1, k))
                            c = compare_values(row1(pkcols(0, k)), row2(pkcols(1, k)), col.datatype, col2.datatype, compare_type)
                            ' The first key column that differs decides the order. Later key
                            ' columns are compared only when the earlier ones are equal.
                            If c <> 0 Then Exit For
                        Next
                    ElseIf have1 Then
                        ' With side 2 at its end, every remaining side-1 row is "only in table1".
                        ' The reverse holds for side 2.
                        c = -1
                    Else
                        c = 1
                    End If
                    ' c = 0 outputs both rows as a pair. A negative or positive c outputs only the
                    ' row with the lower key.
                    out1 = (c <= 0)
                    out2 = (c >= 0)
                    ' compare_row fills status, the diff texts, diffcol and the three gen_ flags
                    ' for this pair. The empty row none stands in for the missing side.
                    Call compare_row(out1, out2, IIf(out1, row1, none), IIf(out2, row2, none), numcols, compcols, slotno, compare_type, diffcol, _
                        diff, diff2, status, gen_insert, gen_delete, gen_update, .ignore_diff_in_tstamp_scale)
                    ' The key text comes from the side that has the row. Key parts are joined by
                    ' Chr(1), so "5" and "A" give "5" & Chr(1) & "A".
                    key = ""
                    For k = 1 To num_pkcols
                        If out1 Then s = row1(pkcols(0, k)) Else s = row2(pkcols(1, k))
                        key = key & IIf(k > 1, Chr(1), "") & s
                    Next
                    ' Any status other than ok, tab1 or tab2 counts as a different row.
                    Select Case status
                        Case "ok" : .rows_compared_ok += 1
                        Case "tab1" : .rows_in_tab1_not_in_tab2 += 1
                        Case "tab2" : .rows_in_tab2_not_in_tab1 += 1
                        Case Else : .rows_different += 1
                    End Select
                    If status <> "ok" Then numdiff += 1

                    r0 = Nothing
                    ' With showdiff, only rows that differ are added to the grids; without it,
                    ' every row is. And evaluates both sides, which is harmless here.
                    If xg0 IsNot Nothing And (status <> "ok" Or Not .showdiff) Then
                        r0 = xg0.DataRows.AddNew() : r0.EndEdit()
                        r1 = xg1.DataRows.AddNew() : r1.EndEdit()
                        ' The row numbers are the positions of the new grid rows.
                        ' compare_row_write_grid and the difference file refer to these positions.
                        recno1 = xg0.DataRows.Count - 1 : recno2 = xg1.DataRows.Count - 1
                        compare_row_write_grid(xg0, xg1, out1, out2, IIf(out1, row1, none), IIf(out2, row2, none), ncols(0), ncols(1), compcols, diffcol, recno1, recno2, status, False)
                        For k = 1 To numcols
                            ' Differing cells of table 1 are marked with the Tag "diff". Starred
                            ' or unpaired columns (compcols 0) are never marked.
                            If diffcol(k) And compcols(0, k) > 0 Then r0.Cells(compcols(0, k)).Tag = "diff"
                        Next
                    ElseIf xg0 Is Nothing Then
                        ' Without grids, the counts of rows read stand in as row numbers in the
                        ' difference file.
                        recno1 = .rows_read1 : recno2 = .rows_read2
                    End If

                    If status <> "ok" Then
                        ' With two passes the report takes the rows as the second pass finds them.
                        If .do_report And Not .twopass Then
                            errmsg = compare_row_report(frpt, diff, key, diff2)
                            If errmsg <> "" Then msg = errmsg : Exit Do
                            .report_rows_written += 1
                        End If
                        If fdiff IsNot Nothing Then
                            ' Every differing row goes to fdiff. With two passes this is the
                            ' pass-1 file that compare_data_two_pass reads back.
                            errmsg = compare_row_diff(fdiff, recno1, recno2, key, diff)
                            If errmsg <> "" Then msg = errmsg : Exit Do
                        End If
                    End If

                    ' The script is written here unless a second pass reads the rows again.
                    If .gen_sql_flag <> 0 And Not .twopass And status <> "ok" Then
                        ' When several gen_ flags are set, the later test wins: update over insert
                        ' over delete. do_gen is the matching option.
                        do_gen = False
                        If gen_delete Then do_gen = .gen_deletes
                        If gen_insert Then do_gen = .gen_inserts
                        If gen_update Then do_gen = .gen_updates
                        If do_gen Then
                            twostep = False
                            ' An update is written as a delete, and the insert follows through the
                            ' second call below.
                            If .gen_updates_as_delete_insert And gen_update Then
                                gen_update = False : gen_delete = True : twostep = True
                            End If
                            errmsg = compare_gen_sql_changes(fwb, gen_delete, gen_update, gen_insert, exportbatch, IIf(out1, row1, none), IIf(out2, row2, none), num_pkcols, pkcols, db, _
                                slotno, numcols, compcols, ncols(0), ncols(1), diffcol, delim, r0)
                            If twostep And errmsg = "" Then
                                ' The second call has only the insert flag set, so it writes the
                                ' insert half of the pair.
                                errmsg = compare_gen_sql_changes(fwb, False, False, True, exportbatch, IIf(out1, row1, none), IIf(out2, row2, none), num_pkcols, pkcols, db, _
                                    slotno, numcols, compcols, ncols(0), ncols(1), diffcol, delim, r0)
                            End If
                            If errmsg <> "" Then msg = errmsg : Exit Do
                        End If
                    End If

                    ' maxdiffs stops the compare after that many differing rows. For example, with
                    ' 50, the 50th difference ends the loop with the compare still counted as
                    ' complete.
                    If .maxdiffs > 0 And numdiff >= .maxdiffs Then Exit Do
                    ' The status text is refreshed when the total of rows read reaches a multiple
                    ' of 100.
                    If stat IsNot Nothing And (.rows_read1 + .rows_read2) Mod 100 = 0 Then
                        stat.Text = "Compared rows: table1=" & .rows_read1 & ", table2=" & .rows_read2 & ", differences=" & numdiff
                    End If
                    ' A side is read again only when its row was used. An unmatched row with the
                    ' higher key stays for the next round, and ReDim clears the old values first.
                    If out1 Then ReDim row1(ncols(0)) : have1 = compare_fetch(q(0), row1, .rows_read1, .maxrows, msg)
                    If out2 Then ReDim row2(ncols(1)) : have2 = compare_fetch(q(1), row2, .rows_read2, .maxrows, msg)
                Loop

' This label is reached at the end of the loop and by GoTo on an open or query error. In both
' cases the queries and files below are closed.
exit_now:
                For i = 0 To 1
                    ' The first-pass queries are closed before the second pass, which reads by key
                    ' on its own statements (sql2).
                    If q(i) IsNot Nothing Then q(i).CloseQuery(procname, True) : q(i) = Nothing
                Next
                ' fdiff is closed here so the second pass can read the pass-1 file in full.
                file_close(fdiff)
                For k = 0 To 3
                    file_close(fwb(k))
                Next

                '--- second pass: the differing rows are read again by key
                If .twopass And msg = "" And Not aborted And numdiff > 0 Then
                    If .twopass_delay > 0 Then
                        If stat IsNot Nothing Then stat.Text = "Waiting " & .twopass_delay & " seconds for the second pass"
                        ' The wait is capped at 3600 seconds. It sleeps one second at a time so
                        ' the abort button still works.
                        For k = 1 To CShort(minI(.twopass_delay, 3600))
                            Sleep(1000) : DoEvents()
                            If abort Then Exit For
                        Next
                    End If
                    If Not abort Then
                        ' numdiff comes back as the number of rows that still differ.
                        msg = compare_data_two_pass(.actual_diff_in, .actual_diff_file, .do_report, frpt, xg0, xg1, db, sql2, numcols, num_pkcols, pkcols, _
                            ncols(0), ncols(1), compare_type, diffcol, delim, compcols, slotno, stat, ca, numdiff)
                    End If
                    If abort Then aborted = True
                End If

                ' An abort replaces any message so far and sets comp_rc 1.
                If aborted Then
                    .comp_rc = 1
                    msg = "Compare aborted"
                End If
                s = "Rows read: table1=" & .rows_read1 & ", table2=" & .rows_read2 & ". Same=" & .rows_compared_ok & _
                    ", different=" & .rows_different & ", only in table1=" & .rows_in_tab1_not_in_tab2 & ", only in table2=" & .rows_in_tab2_not_in_tab1
                If .gen_sql_flag <> 0 Then s &= ". Resync statements=" & .num_script_statements
                ' compare_rc is 0 whenever no message came back, even with differences. A stop
                ' through an error message gives 8.
                If msg = "" Then
                    msg = "Compare complete. " & s
                    compare_rc = 0
                Else
                    msg = msg & ". " & s
                    compare_rc = 8
                End If
                If .do_report Then
                    ' The report ends with a separator and the same summary as the returned
                    ' message, plus the elapsed seconds.
                    file_write(frpt, StrDup(60, "-"))
                    file_write(frpt, msg & ". Elapsed=" & format_elapsed(CSng(DateAndTime.Timer) - timerstart) & " secs")
                End If
                file_close(frpt)
                If stat IsNot Nothing Then stat.Text = msg
                If ca IsNot Nothing Then ca.Enabled = False

                ' Viewers open only for an interactive single compare. Batch runs and
                ' multi-compare runs leave the files unopened.
                If Not bat_mode And Not .doing_mult_compare Then
                    If .do_report And .report_show Then show_file(.actual_reportfile, Nothing, False)
                    ' The script viewer opens only when script file 0 has content.
                    ' show_script_file 1 asks first, 2 opens it at once.
                    If .gen_sql_flag <> 0 AndAlso FileSize(.actual_gen_filename(0)) > 0 Then
                        Select Case .show_script_file
                            Case 1
                                If MsgBox("Do you wish to view the Script File?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then show_file(.actual_gen_filename(0), Nothing, False)
                            Case 2
                                show_file(.actual_gen_filename(0), Nothing, False)
                        End Select
                    End If
                End If
                Return msg

            Catch ex As Exception
                ' An exception closes every open query and file, as exit_now does, and returns
                ' compare_rc 8.
                For i = 0 To 1
                    If q(i) IsNot Nothing Then q(i).CloseQuery(procname, True)
                Next
                file_close(frpt) : file_close(fdiff)
                For k = 0 To 3
                    file_close(fwb(k))
                Next
                compare_rc = 8
                err_msg_simple(procname, ex.Message, "")
                Return "Processing error at compare_data " & ex.Message
            End Try
        End With
    End Function

    ' Reads the next row of a compare query into row; False at the end, at maxrows or on error.
    Private Function compare_fetch(ByVal q As aqtdbinterface.aqtquery, ByRef row() As String, ByRef rows_read As Integer, ByVal maxrows As Integer, ByRef msg As String) As Boolean
        Dim rc As Short
        ' maxrows limits each side separately. For example, with 1000, side 1 stops after its
        ' 1000th row even if side 2 goes on.
        If maxrows > 0 And rows_read >= maxrows Then Return False
        rc = q.FetchOne(row, 10000, Nothing, True, False, datacomp_options.compare_blobs, False, False, opt.right_trim.value, "", "", "", False, False)
        ' Return code 100 means no more rows. Any other code other than 0 is a read error and puts
        ' text in msg.
        If rc = 100 Then Return False
        If rc <> 0 Then
            msg = "Error reading rows: " & Module1.errmsg & " " & q.GetError()
            Return False
        End If
        ' The count grows only on a good fetch, so rows_read is the number of rows actually
        ' compared from that side.
        rows_read += 1
        Return True
    End Function

    ' The position of a column in a compare source's tabinfo slot, 0 when it has none.
    Private Function compare_find_col(ByVal db As AQTDatabase, ByVal slot As Short, ByVal colname As String) As Short
        Dim k As Short = 0
        Dim col As column_type
        ' The name is unquoted first, so a quoted name in the options matches the plain name in
        ' tabinfo.
        colname = unformat_col_name(db, colname)
        For Each col In tabinfo(slot).cols
            k += 1
            ' The match ignores case and the first match wins. The 1-based position matches the
            ' row arrays built from the select list.
            If StrComp(col.Name, colname, CompareMethod.Text) = 0 Then Return k
        Next
        Return 0
    End Function

    ' The table part of a compare source, for file names; "query" for a query.
    Private Function compare_name_part(ByVal src As String) As String
        ' A source starting with "(" is a wrapped query, so file names get "query".
        If Left(src, 1) = "(" Then Return "query"
        ' The part after the last dot is taken. For example, "dbo"."ORDERS" gives "ORDERS", and
        ' the quote marks are removed after. A name with no dot is kept whole.
        src = Mid(src, InStrRev(src, ".") + 1)
        Return removechar(removechar(src, """", False), "`", False)
    End Function

    ' A file name with <tname> (or <name>) taken as the name of the table compared.
    Private Function compare_actual_name(ByVal f As String, ByVal tn As String) As String
        ' Both placeholders are replaced, ignoring case, so "<TNAME>" works too.
        f = Replace(f, "<tname>", tn, , , CompareMethod.Text)
        Return Replace(f, "<name>", tn, , , CompareMethod.Text)
    End Function

End Module

Partial Module ModLoad

    ''' <summary>
    ''' Loads the source of load_options (a delimited or fixed-format file "F", an Excel worksheet
    ''' "X", a table "T" or a query "Q") into the table load_options.Tname: each source row is
    ''' mapped to the target columns (column_spec) through the load spec ("&lt;n&gt;" is source
    ''' column n), then inserted (Mode 0), inserted or else updated by the key update_pk (Mode 1),
    ''' or updated (Mode 2), as parameterized statements, or with insert_mode/update_mode as
    ''' statements with the values written in (also written to scriptfile with gen_script). It can
    ''' create (and drop) the table first, or delete its rows. Duplicate and other rejected rows go
    ''' to the dup and error files and the report; the load stops after the given numbers of
    ''' them. PreviewMode loads nothing and shows the first mapped rows in dbadetail. ran is True
    ''' when the load (or preview) went through the source; errcode is the message box style of
    ''' the result: vbInformation, vbExclamation (rows rejected) or vbCritical (not loaded).
    ''' </summary>
    Public Function load_data(ByVal stat As ToolStripStatusLabel, ByVal ca As Button, ByVal PreviewMode As Boolean, _
        ByVal full_typelist() As String, ByVal null_list() As String, ByRef ran As Boolean, ByRef errcode As Integer, _
        Optional ByRef xa As Microsoft.Office.Interop.Excel.Application = Nothing, Optional ByRef xw As Microsoft.Office.Interop.Excel.Workbook = Nothing, _
        Optional ByRef xs As Microsoft.Office.Interop.Excel.Worksheet = Nothing, Optional ByVal numcols_tab As Integer = 0, Optional ByVal scriptfile As String = "", _
        Optional ByRef excelEngine As Syncfusion.XlsIO.ExcelEngine = Nothing, Optional ByRef excelFile As Syncfusion.XlsIO.IWorkbook = Nothing) As String

        ' A preview stops after this many source rows.
        Const PREVIEW_ROWS As Integer = 100
        Dim procname As String = "load_data"
        Dim db, source_db As AQTDatabase
        Dim src As New load_source
        Dim saved_column_spec As String
        Dim msg As String = ""
        Dim errm As String = ""
        Dim sqlstate As String = ""
        Dim res As String = ""
        Dim tn, s As String
        Dim numcols, j, k, numtypes As Short
        Dim colnames(), types(), specs(), vals(), pvals() As String
        Dim pkcolnum(), parm_xref() As Short
        Dim parminfo As New Collection
        Dim tabx As Short
        Dim col As column_type
        Dim qins As aqtdbinterface.aqtquery = Nothing
        Dim qupd As aqtdbinterface.aqtquery = Nothing
        Dim sqlins As String = ""
        Dim sqlupd As String = ""
        Dim ok, severe, do_insert, do_update, use_trans, stopped, is_dup, runit As Boolean
        Dim numok, numupd, numdup, numerr, numnotupd, blank_rows, since_commit As Integer
        Dim fscript As StreamWriter = Nothing
        Dim fdup As StreamWriter = Nothing
        Dim ferr As StreamWriter = Nothing
        Dim prev As Xceed.Grid.GridControl = Nothing
        Dim timerstart As Single = CSng(DateAndTime.Timer)

        ' The outputs start at "not run". They change only after the rows are read.
        ran = False
        errcode = vbCritical
        abort = False
        ' The function rewrites column_spec. The caller's text is put back at every end (normal
        ' return and exception) but not on the early Returns before the Try body opens the source.
        saved_column_spec = load_options.column_spec
        With load_options
            Try
                msg = check_load_options()
                If msg <> "" Then Return msg
                db = get_db(.dbname)
                ' When the database is not found by name, the one kept on load_options is used. It
                ' is then stored back for later calls.
                If db Is Nothing Then db = .db
                If db Is Nothing Then Return "You are not signed onto database " & .dbname
                .db = db
                source_db = Nothing
                If .source_type = "T" Or .source_type = "Q" Then
                    source_db = get_db(.source_dbname)
                    ' A table or query source with no source database of its own is read from the
                    ' target database.
                    If source_db Is Nothing Then source_db = db
                End If
                ' A file of the Document Locator is read from its local copy.
                .local_filename = .filename
                If .source_isfile AndAlso ModDocLoc.IsDLFile(.filename) Then
                    .local_filename = ModDocLoc.DLGetFileFromRepository(.filename, errm, False)
                    If errm <> "" Then Return errm
                End If
                .rows_read = 0 : .rows_loaded = 0 : .dup_rows_written = 0 : .error_rows_written = 0 : .report_rows_written = 0
                ' For example, Tname sales."Orders" gives Orders for the <tname> placeholder in
                ' the report, error and dup file names.
                tn = Mid(.Tname, InStrRev(.Tname, ".") + 1)
                tn = removechar(removechar(tn, """", False), "`", False)
                .actual_reportfile = Replace(.reportfile, "<tname>", tn, , , CompareMethod.Text)
                .actual_errorfile = Replace(.errorfile, "<tname>", tn, , , CompareMethod.Text)
                .actual_dupfile = Replace(.dupfile, "<tname>", tn, , , CompareMethod.Text)
                ' A real load starts a new report file; a preview leaves the old one.
                If Not PreviewMode Then DeleteFile(.actual_reportfile)

                '--- open the source
                msg = src.Open(source_db, stat, ca, xa, xw, xs, excelEngine, excelFile)
                If msg <> "" Then GoTo exit_now

                '--- create the table
                If .create_table And Not PreviewMode Then
                    s = load_gen_table_create(.Tname, source_db, db, stat, ca, excelFile, ok, load_options, xa, xw, xs)
                    ' s is the Create Table statement. An empty s means it could not be generated.
                    If Not ok Or s = "" Then
                        msg = IIf(s = "", "Unable to generate the Create Table statement", s)
                        GoTo exit_now
                    End If
                    ' The prompt is skipped in batch mode, so a batch load always creates the
                    ' table.
                    If .create_table_prompt And Not batchmode Then
                        If MsgBox("The table will be created with:" & vbCrLf & vbCrLf & s & vbCrLf & vbCrLf & "Continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                            msg = "Load cancelled"
                            GoTo exit_now
                        End If
                    End If
                    ' The result of the drop is not checked, so a missing table does not stop the
                    ' load before the create.
                    If .drop_table Then SQLExecD(db, "drop table " & .Tname, True, sqlstate, True, True, Nothing, 0)
                    errm = SQLExecD(db, s, True, sqlstate, True, True, Nothing, 0)
                    If errm <> "" Then
                        msg = "Error creating table " & .Tname & ": " & errm
                        GoTo exit_now
                    End If
                    ' The create is committed at once, unless the caller has a transaction open,
                    ' so the table exists before any row is loaded.
                    If Not db.dbobj.InTransaction Then db_commit(db, False, False)
                End If

                '--- the target columns, their types and the load spec of each
                tabx = get_colinfo(db, .Tname, "", "", "", "", "", stat, ca, True, False, False, procname, Nothing, True)
                ' A slot with no columns is treated as no table. Types then come only from
                ' full_typelist.
                If tabx > 0 AndAlso tabinfo(tabx).cols.Count = 0 Then tabx = 0
                ' With no column list, the target takes every column of the table. If the table is
                ' unknown, it takes the source headings, with "Column<k>" for a blank heading.
                If .column_spec = "" Then
                    If tabx > 0 Then
                        For Each col In tabinfo(tabx).cols
                            .column_spec = concat(.column_spec, format_col_name(db, col.Name, False, False), ",")
                        Next
                    Else
                        For k = 1 To src.numcols
                            .column_spec = concat(.column_spec, format_col_name(db, IIf(src.heading(k) = "", "Column" & k, src.heading(k)), False, False), ",")
                        Next
                    End If
                End If
                ' The names are split into the shared words array. There is at most 1000 of them.
                numcols = splitup_line_simple(.column_spec, ",", 1000, words, True, False, True, False, "", False, False, False)
                If numcols = 0 Then msg = "No columns to load into " & .Tname : GoTo exit_now
                ReDim colnames(numcols) : ReDim types(numcols) : ReDim specs(numcols) : ReDim vals(numcols) : ReDim pvals(numcols)
                ' The names are quoted as the target database quotes them (the loader window
                ' writes them in double quotes), and the statements take them so.
                .column_spec = ""
                For j = 1 To numcols
                    ' Each name is unquoted and quoted again for the target database, so one
                    ' quoting is used in both column_spec and the statements.
                    colnames(j) = format_col_name(db, unformat_col_name(db, words(j)), False, False)
                    .column_spec = concat(.column_spec, colnames(j), ",")
                Next
                ' Specs are split on "^", one per target column in column order.
                If .load_spec <> "" Then splitup_line_simple(.load_spec, "^", numcols, specs, True, True, False, False, "", False, False, False)
                ' With no load spec, or a shorter one, the array is widened. Missing specs stay
                ' empty and get the default below.
                If UBound(specs) < numcols Then ReDim Preserve specs(numcols)
                numtypes = numcols
                For j = 1 To numcols
                    ' A type from the caller's list comes first; the table's own column type is
                    ' used only when none was given.
                    If full_typelist IsNot Nothing AndAlso j <= UBound(full_typelist) Then types(j) = full_typelist(j)
                    If types(j) = "" And tabx > 0 Then
                        For Each col In tabinfo(tabx).cols
                            If StrComp(col.Name, unformat_col_name(db, colnames(j)), CompareMethod.Text) = 0 Then types(j) = col.typefull : Exit For
                        Next
                    End If
                    ' The default spec maps target column j to source column j. For example,
                    ' column 3 gets "<3>".
                    If specs(j) = "" Then specs(j) = "<" & j & ">"
                    Dim pi As New aqtdbinterface.aqtparminfo
                    ' The parameter type comes from the type name without its sizes, so
                    ' "DECIMAL(10,2)" is looked up as "DECIMAL". Untyped columns go as varchar.
                    pi.parmtype = IIf(types(j) = "", SQL_VARCHAR, col_type_rev(db.db_group, text_before(types(j), "("), False))
                    parminfo.Add(pi)
                Next
                load_set_default_mappings(db, load_options, numcols, specs, types)

                '--- the key of an update
                do_insert = (.Mode <> 2)
                do_update = (.Mode <> 0)
                ReDim pkcolnum(numcols) : ReDim parm_xref(numcols)
                If do_update Then
                    ' The update key is split into slot 3 of the index arrays, the same scratch
                    ' slot the compare uses.
                    pk_splitcols(.update_pk, 3, db, .Tname)
                    If indnum(3) = 0 Then msg = "Specify the key columns for an update" : GoTo exit_now
                    For k = 1 To indnum(3)
                        For j = 1 To numcols
                            ' pkcolnum(k) becomes the position of key column k among the loaded
                            ' columns. When a name appears twice, the last match is kept.
                            If StrComp(unformat_col_name(db, colnames(j)), indname(3, k), CompareMethod.Text) = 0 Then pkcolnum(k) = j
                        Next
                        If pkcolnum(k) = 0 Then msg = "Key column " & indname(3, k) & " is not a column being loaded" : GoTo exit_now
                    Next
                End If

                '--- statements
                runit = Not PreviewMode And Not ((.insert_mode Or .update_mode) And .gen_script)
                If Not PreviewMode Then
                    If do_insert Then
                        sqlins = load_gen_insert_sql(db, source_db, numcols, .Tname, types, numtypes)
                        ' The statement is prepared only for the parameter path. With insert_mode,
                        ' qins stays Nothing, and load_run_insert then writes the values into each
                        ' statement.
                        If Not .insert_mode Then
                            msg = load_prepare(db, sqlins, qins)
                            If msg <> "" Then GoTo exit_now
                        End If
                    End If
                    If do_update And Not .update_mode Then
                        ' parm_xref maps each marker of the update, in order, to a loaded column
                        ' number. pvals is filled from it per row.
                        sqlupd = load_gen_upd_sql(db, numcols, colnames, pkcolnum, .todate, .Tname, parm_xref, types, numtypes)
                        msg = load_prepare(db, sqlupd, qupd)
                        If msg <> "" Then GoTo exit_now
                    End If
                    ' The script file is opened only for written-in statements with gen_script and
                    ' a file name given.
                    If (.insert_mode Or .update_mode) And .gen_script And scriptfile <> "" Then
                        msg = file_open(fscript, scriptfile, False, opt.do_unicode.value)
                        If msg <> "" Then GoTo exit_now
                    End If
                    ' The delete is skipped for a table just created, and when statements are not
                    ' run.
                    If .delete_contents And Not .create_table And runit Then
                        errm = SQLExecD(db, "delete from " & .Tname, True, sqlstate, True, True, Nothing, 0)
                        If errm <> "" Then msg = "Error deleting the rows of " & .Tname & ": " & errm : GoTo exit_now
                    End If
                    ' Identity insert is switched on only for database types "E" and "S". It is
                    ' switched off again at exit_now under the same tests.
                    If .identity_insert And runit And (db.aqt_type = "E" Or db.aqt_type = "S") Then
                        SQLExecD(db, load_gen_identity(.Tname, "on"), True, sqlstate, True, True, Nothing, 0)
                    End If
                    ' A rows_before_commit of 1 commits each row by itself, so no transaction is
                    ' started. None is started inside a caller's open transaction either.
                    use_trans = runit And .rows_before_commit <> 1 And Not db.dbobj.InTransaction
                    If use_trans Then db_trans(db, True, False)
                Else
                    ' The preview grid gets one text column per target column, titled with the
                    ' plain name. A cell at index j - 1 holds column j.
                    prev = dbadetail.xgDetail
                    prev.DataRows.Clear() : prev.Columns.Clear()
                    For j = 1 To numcols
                        Dim xc As New Xceed.Grid.Column("c" & j, GetType(String))
                        xc.Title = unformat_col_name(db, colnames(j))
                        prev.Columns.Add(xc)
                    Next
                End If

                '--- the rows
                If ca IsNot Nothing Then ca.Enabled = True
                Do
                    DoEvents()
                    If abort Then msg = "Load aborted" : Exit Do
                    ' numrows caps the source rows read, counting rows that were rejected.
                    If .numrows > 0 And .rows_read >= .numrows Then Exit Do
                    If PreviewMode And .rows_read >= PREVIEW_ROWS Then Exit Do
                    If Not src.ReadRow(msg, blank_rows) Then Exit Do
                    .rows_read += 1
                    For j = 1 To numcols
                        ' A spec that is one source column takes its value as it is, a null included.
                        k = 0
                        ' A spec that is exactly "<n>" with a number picks source column n. For
                        ' example, "<3>" gives k = 3. A spec such as "<3>+1" or "<a>" goes to
                        ' load_setvalue, and Math.Max keeps "<>" from giving a negative length.
                        If Left(specs(j), 1) = "<" And Right(specs(j), 1) = ">" And IsNumeric(Mid(specs(j), 2, Math.Max(Len(specs(j)) - 2, 0))) Then k = CShort(Val(Mid(specs(j), 2)))
                        If k > 0 Then
                            ' A source column past the end of the row gives an empty value.
                            If k <= src.numcols Then s = src.values(k) Else s = ""
                        Else
                            s = load_setvalue(specs(j), src.values, src.numcols, .rows_read)
                        End If
                        ' An empty value becomes Nothing, which is sent as null, when nullifblank
                        ' is set.
                        If s = "" And .nullifblank Then s = Nothing
                        ' For numeric target types every comma becomes a point. For example,
                        ' "12,5" is sent as "12.5".
                        If s IsNot Nothing AndAlso .convert_comma_to_dec AndAlso types(j) <> "" AndAlso is_coltype_numeric(db, text_before(types(j), "(")) Then s = Replace(s, ",", ".")
                        vals(j) = s
                    Next
                    ' A preview row only fills the grid. No statement is run and no count changes.
                    If PreviewMode Then
                        Dim r As Xceed.Grid.DataRow = prev.DataRows.AddNew()
                        For j = 1 To numcols
                            r.Cells(j - 1).Value = vals(j)
                        Next
                        r.EndEdit()
                        Continue Do
                    End If

                    ' The row: insert, and (Mode 1) update when the key is already there; or update.
                    errm = ""
                    is_dup = False
                    If do_insert Then
                        errm = load_run_insert(db, qins, sqlins, numcols, vals, parminfo, runit, stat, ca, fscript, sqlstate)
                        ' A SQLSTATE in class 23 (integrity constraint violation) is taken as a
                        ' duplicate key. Any other failure is an error row.
                        is_dup = (errm <> "" And Left(sqlstate, 2) = "23")
                        If errm = "" Then numok += 1
                    End If
                    ' The update runs for every row in Mode 2, and in Mode 1 only after the insert
                    ' found a duplicate.
                    If do_update And (Not do_insert Or is_dup) Then
                        For k = 1 To numcols
                            ' pvals is filled in marker order (set columns, then key columns), as
                            ' the prepared update expects.
                            If parm_xref(k) > 0 Then pvals(k) = vals(parm_xref(k))
                        Next
                        errm = load_run_update(db, qupd, numcols, colnames, pkcolnum, vals, pvals, parminfo, runit, stat, ca, fscript, sqlstate)
                        If errm = "" Then
                            ' A row whose insert found its key is there, even when the update
                            ' changed no value (some databases then count no row).
                            If runit And sqlexec_numrows = 0 And Not is_dup Then numnotupd += 1 Else numupd += 1
                            ' After a good update the duplicate flag is cleared, so the row is not
                            ' written to the dup file.
                            is_dup = False
                        End If
                    End If
                    If errm <> "" Then
                        ' The rejected row is written as the comma list of its mapped values, not
                        ' as the source line.
                        s = delimited_list(vals, ",", numcols, False)
                        If is_dup Then
                            numdup += 1
                            load_write_row(fdup, .actual_dupfile, s, .dup_rows_written)
                            load_report("Row " & .rows_read & " is a duplicate: " & errm)
                            ' dup_continue off stops at the first duplicate. dup_stopafter, for
                            ' example 10, stops at the 10th. The error rules below work the same
                            ' way.
                            If Not .dup_continue Or (.dup_stopafter > 0 And numdup >= .dup_stopafter) Then
                                stopped = True
                                ' In this one-line form the Else belongs to the inner If, so rows
                                ' not yet committed are committed or rolled back only when a
                                ' transaction is in use.
                                If use_trans Then If .dup_commit Then db_commit(db, False, False) Else db_rollback(db, False, False)
                                msg = "Load stopped after " & format_word("duplicate row", numdup, False)
                                Exit Do
                            End If
                        Else
                            numerr += 1
                            load_write_row(ferr, .actual_errorfile, s, .error_rows_written)
                            load_report("Row " & .rows_read & " was rejected: " & errm)
                            If Not .err_continue Or (.err_stopafter > 0 And numerr >= .err_stopafter) Then
                                stopped = True
                                If use_trans Then If .err_commit Then db_commit(db, False, False) Else db_rollback(db, False, False)
                                msg = "Load stopped after " & format_word("error", numerr, False) & ": " & errm
                                Exit Do
                            End If
                        End If
                    End If
                    ' since_commit counts every row tried, rejected ones included.
                    since_commit += 1
                    ' For example, with rows_before_commit 500, a commit follows every 500th row,
                    ' and since_commit starts again from 0.
                    If use_trans And .rows_before_commit > 0 And since_commit >= .rows_before_commit Then
                        db_commit(db, False, False)
                        since_commit = 0
                    End If
                    If stat IsNot Nothing And .rows_read Mod 100 = 0 Then
                        stat.Text = "Rows read=" & .rows_read & ". " & load_msg(do_insert, do_update, numok, numupd, numdup, numerr, numnotupd, blank_rows)
                    End If
                Loop
                ' ran is True when the loop ended with no message, or stopped by a dup or error
                ' rule. An abort or a read error leaves it False.
                ran = (msg = "" Or stopped)
                ' A stopped load has already committed or rolled back at its stop, so only a load
                ' that ran through is committed here.
                If use_trans And Not stopped Then
                    db_commit(db, False, False)
                End If

exit_now:
                src.Close()
                If qins IsNot Nothing Then qins.CloseQuery(procname, True)
                If qupd IsNot Nothing Then qupd.CloseQuery(procname, True)
                ' Transaction mode is ended here. It is reached both after the loop and by GoTo
                ' from the earlier steps.
                If use_trans Then db_trans(db, False, False)
                If Not PreviewMode And .identity_insert And runit And db IsNot Nothing Then
                    If db.aqt_type = "E" Or db.aqt_type = "S" Then SQLExecD(db, load_gen_identity(.Tname, "off"), True, sqlstate, True, True, Nothing, 0)
                End If
                file_close(fscript) : file_close(fdup) : file_close(ferr)
                If ca IsNot Nothing Then ca.Enabled = False

                ' rows_loaded counts both inserted and updated rows.
                .rows_loaded = numok + numupd
                If PreviewMode Then
                    If ran Then msg = "Preview of the first " & format_word("row", .rows_read, False) & " to be loaded into " & .Tname
                Else
                    s = "Rows read=" & .rows_read & ". " & load_msg(do_insert, do_update, numok, numupd, numdup, numerr, numnotupd, blank_rows)
                    ' When the statements were only written to the script, the message names the
                    ' script file.
                    If Not runit And scriptfile <> "" Then s &= ". The statements were written to " & scriptfile
                    ' The counts are added to the message when the load ran or read any row, after
                    ' any error or stop text.
                    If ran Or .rows_read > 0 Then msg = IIf(msg = "", "", msg & ". ") & s
                    If ran Then
                        load_report("Load of " & .Tname & " completed. " & s & ". Elapsed=" & format_elapsed(CSng(DateAndTime.Timer) - timerstart) & " secs")
                    ElseIf msg <> "" Then
                        load_report(msg)
                    End If
                End If
                ' reportx is the handle of the report file. It is closed, and zero marks it as not
                ' open for the next load.
                If .reportx <> 0 Then FileClose(.reportx) : .reportx = 0
                ' errcode: critical when the load did not run, exclamation when rows were rejected
                ' or the load stopped or was aborted, otherwise information.
                If Not ran Then
                    errcode = vbCritical
                ElseIf numdup + numerr > 0 Or stopped Or abort Then
                    errcode = vbExclamation
                Else
                    errcode = vbInformation
                End If
                If abort Then msg = "Load aborted. " & msg
                ' The caller's column list is restored, so the rewrite above does not carry over
                ' to the next load.
                .column_spec = saved_column_spec
                Return msg

            Catch ex As Exception
                ' An exception closes the source, both queries and the files. It does not end the
                ' transaction or switch identity insert off.
                src.Close()
                If qins IsNot Nothing Then qins.CloseQuery(procname, True)
                If qupd IsNot Nothing Then qupd.CloseQuery(procname, True)
                file_close(fscript) : file_close(fdup) : file_close(ferr)
                If .reportx <> 0 Then FileClose(.reportx) : .reportx = 0
                .column_spec = saved_column_spec
                errcode = vbCritical
                err_msg_simple(procname, ex.Message, "")
                Return "Processing error at load_data " & ex.Message
            End Try
        End With
    End Function

    ' Prepares a parameterized load statement on a new query of db.
    Private Function load_prepare(ByVal db As AQTDatabase, ByVal sql As String, ByRef q As aqtdbinterface.aqtquery) As String
        Dim diag As String = ""
        Dim sqlstate As String = ""
        Dim n As Integer
        ' Each prepared statement gets its own query object, so the insert and update statements
        ' of a load can be used side by side.
        q = db.dbobj.CreateQuery(-1)
        If q Is Nothing Then Return db.dbobj.GetError()
        Return do_prepare(db, q, sql, 0, False, False, True, False, False, diag, sqlstate, False, n)
    End Function

    ' Inserts one row: with the prepared statement, or (insert_mode) as a statement with the values
    ' written in, which also goes to the script. Returns "" or the error; sqlstate tells a duplicate.
    Private Function load_run_insert(ByVal db As AQTDatabase, ByVal q As aqtdbinterface.aqtquery, ByVal part1 As String, ByVal numcols As Short, ByVal vals() As String, _
        ByVal parminfo As Collection, ByVal runit As Boolean, ByVal stat As ToolStripStatusLabel, ByVal ca As Button, ByVal fscript As StreamWriter, ByRef sqlstate As String) As String
        Dim ok, severe As Boolean
        Dim res As String = ""
        Dim loadsql As String = ""
        sqlstate = ""
        ' With no prepared query, the row is inserted as a statement with its values written in.
        ' That statement is also written to the script, ended by the database's delimiter.
        If q Is Nothing Then
            res = load_data_do_insert(db, numcols, part1, load_options.rows_read, loadsql, runit, stat, ca, load_options.todate, vals, parminfo, sqlstate)
            If fscript IsNot Nothing Then file_write(fscript, loadsql & opt.semidelim(db))
            Return res
        End If
        ' The prepared insert is run again with this row's values as parameters. sqlstate comes
        ' back from do_sql_reexecute.
        do_sql_reexecute(q, ok, res, severe, load_parm_values(vals, numcols), sqlstate)
        If ok Then Return ""
        ' A failure with no message text still returns text, so the caller's errm <> "" test sees
        ' the failure.
        If res = "" Then res = "Insert failed"
        Return res
    End Function

    ' Updates one row by its key, like load_run_insert; pvals are the values in the order of the
    ' prepared statement's markers (set columns, then key columns).
    Private Function load_run_update(ByVal db As AQTDatabase, ByVal q As aqtdbinterface.aqtquery, ByVal numcols As Short, ByVal colnames() As String, ByVal pkcolnum() As Short, _
        ByVal vals() As String, ByVal pvals() As String, ByVal parminfo As Collection, ByVal runit As Boolean, ByVal stat As ToolStripStatusLabel, ByVal ca As Button, _
        ByVal fscript As StreamWriter, ByRef sqlstate As String) As String
        Dim ok, severe As Boolean
        Dim res As String = ""
        Dim updsql As String = ""
        sqlstate = ""
        ' The row count is reset so that a value left from an earlier row is not read as this
        ' row's count.
        sqlexec_numrows = 0
        If q Is Nothing Then
            res = load_data_do_update(db, numcols, colnames, pkcolnum, load_options.rows_read, updsql, runit, stat, ca, load_options.todate, load_options.Tname, vals, parminfo, sqlstate)
            If fscript IsNot Nothing Then file_write(fscript, updsql & opt.semidelim(db))
            Return res
        End If
        ' The prepared update takes pvals, which are in marker order, not vals.
        do_sql_reexecute(q, ok, res, severe, load_parm_values(pvals, numcols), sqlstate)
        If ok Then Return ""
        If res = "" Then res = "Update failed"
        Return res
    End Function

    ' The values of a row as statement parameters: a null is sent as NULL.
    Private Function load_parm_values(ByVal vals() As String, ByVal numcols As Short) As String()
        ' Element 0 is left empty, to match the 1-based vals.
        Dim p(numcols) As String
        For i As Short = 1 To numcols
            ' A value that is Nothing, or that isnullstring reports as a null, is sent as the
            ' AQTNULLB marker.
            If vals(i) Is Nothing OrElse isnullstring(vals(i)) Then p(i) = AQTNULLB Else p(i) = vals(i)
        Next
        Return p
    End Function

    ' Writes a line to the load's report file, when it has one; its folder is made on first use.
    Private Sub load_report(ByVal line As String)
        If load_options.actual_reportfile = "" Then Exit Sub
        ' A reportx of 0 means the report is not open yet, so its folder is made before the first
        ' line.
        If load_options.reportx = 0 Then Create_Dir_If_Doesnt_Exist(file_dir(load_options.actual_reportfile))
        load_print_reportline(load_options, line)
    End Sub

    ' Appends a rejected row to the dup or error file, opened on first use.
    Private Sub load_write_row(ByRef fw As StreamWriter, ByVal fname As String, ByVal line As String, ByRef count As Integer)
        If fname = "" Then Exit Sub
        If fw Is Nothing Then
            Create_Dir_If_Doesnt_Exist(file_dir(fname))
            ' When the file cannot be opened, the row is not written and the count does not
            ' change.
            If file_open(fw, fname, False, opt.do_unicode.value) <> "" Then Exit Sub
        End If
        ' The count grows only when the line was written.
        If file_write(fw, line) = "" Then count += 1
    End Sub

    ''' <summary>
    ''' The rows of a load's source, one at a time, as text (Nothing for a null): a delimited or
    ''' fixed-format file, an Excel worksheet (native, or through Excel), or the result of a table
    ''' or query on the source database.
    ''' </summary>
    Private Class load_source
        ''' <summary>
        ''' values is 1-based; each ReadRow makes it anew, and an unfilled element is Nothing, which
        ''' load_data takes as null.
        ''' </summary>
        Public values() As String
        Public heading() As String
        Public numcols As Short
        Private fr As StreamReader
        ''' <summary>
        ''' For files, the number of the last line read. For Excel, the sheet row last read.
        ''' </summary>
        Private lineno As Integer
        Private q As aqtdbinterface.aqtquery
        Private xsI As Syncfusion.XlsIO.IWorksheet
        Private xs As Microsoft.Office.Interop.Excel.Worksheet
        Private own_engine As Syncfusion.XlsIO.ExcelEngine
        Private own_wb As Syncfusion.XlsIO.IWorkbook
        ''' <summary>
        ''' xr and xl_erow are the first and last sheet rows read; xc and xl_ecol are the first and
        ''' last columns.
        ''' </summary>
        Private xr, xl_erow As Integer
        Private xc, xl_ecol As Short
        Private delim As String
        ''' <summary>
        ''' Marks that CultureSet ran, so Close resets the culture only then.
        ''' </summary>
        Private culture_set As Boolean

        Public Function Open(ByVal source_db As AQTDatabase, ByVal stat As ToolStripStatusLabel, ByVal ca As Button, ByRef xa As Microsoft.Office.Interop.Excel.Application, _
            ByRef xw As Microsoft.Office.Interop.Excel.Workbook, ByRef xs_in As Microsoft.Office.Interop.Excel.Worksheet, _
            ByRef excelEngine As Syncfusion.XlsIO.ExcelEngine, ByRef excelFile As Syncfusion.XlsIO.IWorkbook) As String
            Dim msg As String = ""
            Dim i As Short
            Dim ok As Boolean
            Dim ncols As Integer
            ' heading is given an element 0 here. Headings fill only for a table or query, or for
            ' a file with a header line.
            ReDim heading(0)
            With load_options
                Select Case .source_type
                    Case "T", "Q"
                        ' A table source selects all of its columns, so source column n is the
                        ' table's n-th column.
                        Dim sql As String = IIf(.source_type = "T", "select * from " & .source_tname, .querytext)
                        do_sql_new(source_db, sql, 0, 32000, Nothing, "P", ok, msg, ncols, False, stat, ca, q, False, False, False, True, True, Nothing, Nothing, True, True, _
                            1, False, 1, False, False, True, False, True, True, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
                        If Not ok Or q Is Nothing Then Return "Error reading the source: " & msg
                        ' The column count and headings come from the query's result columns,
                        ' which are 1-based.
                        numcols = q.Columns.Count
                        ReDim heading(numcols)
                        For i = 1 To numcols
                            heading(i) = CType(q.Columns(i), aqtdbinterface.aqtcolinfo).colname
                        Next
                    Case "X"
                        ' The culture is set before any cell is read, and Close resets it.
                        CultureSet() : culture_set = True
                        If .xl_use_native Then
                            If excelFile Is Nothing Then
                                ' An engine is created only when the caller gave none. It is
                                ' handed back through excelEngine, and Close disposes of it.
                                If excelEngine Is Nothing Then own_engine = New Syncfusion.XlsIO.ExcelEngine : excelEngine = own_engine
                                excelFile = excel_open_workbook(.local_filename, excelEngine.Excel, excelFile, msg, xa, stat, .xl_readonly)
                                If msg <> "" Then Return msg
                                ' The workbook is kept for closing only when this object owns the
                                ' engine. A workbook on the caller's engine stays open for the
                                ' caller.
                                If own_engine IsNot Nothing Then own_wb = excelFile
                            End If
                            xsI = excel_open_sheet(excelFile, .sheetname, msg)
                            If msg <> "" Or xsI Is Nothing Then Return IIf(msg = "", "Unable to find Excel Worksheet " & .sheetname, msg)
                        Else
                            xs = excel_open_file(.local_filename, .sheetname, xa, xw, False, False, .xl_readonly)
                            ' The check reads the shared errmsg that excel_open_file sets.
                            If errmsg <> "" Or xs Is Nothing Then Return IIf(errmsg = "", "Unable to open Excel Worksheet " & .sheetname, errmsg)
                            ' The sheet opened through Excel is handed back to the caller.
                            xs_in = xs
                        End If
                        xr = .xl_start_row : xc = .xl_start_col : xl_erow = .xl_end_row : xl_ecol = .xl_end_col
                        ' Start row and column 0 mean row 1 and column 1. End row and column 0
                        ' mean the last used row and column of the sheet.
                        If xr = 0 Then xr = 1
                        If xc = 0 Then xc = 1
                        If xl_erow = 0 Then xl_erow = IIf(xsI Is Nothing, excel_get_lastrow(xs), excel_get_lastrow(xsI))
                        If xl_ecol = 0 Then xl_ecol = IIf(xsI Is Nothing, excel_get_lastcol(xs), excel_get_lastcol(xsI))
                        ' For example, start column 2 and end column 5 give 4 columns. There is
                        ' always at least one.
                        numcols = maxI(xl_ecol - xc + 1, 1)
                        ' lineno starts one before the first row, so the first ReadRow, which adds
                        ' 1 first, reads row xr.
                        lineno = xr - 1
                    Case Else
                        delim = load_delim_decode(.delim)
                        ' With no delimiter decoded, a comma is used.
                        If delim = "" Then delim = ","
                        Dim fname As String = .local_filename
                        If .fixed_format Then
                            If .fixed_format_positions Is Nothing Then .Fixed_Get_Positions()
                            If .fixed_format_positions Is Nothing OrElse .fixed_format_positions.Count = 0 Then Return "No column positions for the fixed-format file"
                            ' The data can sit in the control file itself after its position
                            ' lines. That file is then read instead.
                            If .fixed_format_data_in_control_file Then fname = .fixed_format_control_file
                            ' A fixed-format file has as many columns as positions. A delimited
                            ' file takes its count from the header or from the widest row.
                            numcols = .fixed_format_positions.Count
                        End If
                        If fileexists(fname, True) = False Then Return "File " & fname & " does not exist"
                        ' Without a set encoding, StreamReader detects one from a byte order mark.
                        If .GetEncoding() Is Nothing Then
                            fr = New StreamReader(fname, True)
                        Else
                            fr = New StreamReader(fname, .GetEncoding())
                        End If
                        If .fixed_format And .fixed_format_data_in_control_file Then
                            ' Lines before fixed_format_datastart are skipped. lineno is then set
                            ' back to 0, so startrow counts from the first data line.
                            For lineno = 1 To .fixed_format_datastart - 1
                                If fr.ReadLine() Is Nothing Then Exit For
                            Next
                            lineno = 0
                        End If
                End Select
            End With
            ' values has at least one element, even for a source with no columns.
            ReDim values(maxI(numcols, 1))
            Return ""
        End Function

        ' Reads the next source row into values; False at the end of the source or on an error
        ' (msg). The header line and the lines before the start row are passed over, and blank
        ' lines too when ignoreblank is set (counted in blank_rows).
        Public Function ReadRow(ByRef msg As String, ByRef blank_rows As Integer) As Boolean
            Dim line As String
            Dim i As Short
            Dim n As Short
            Dim rc As Short
            Dim v As String
            With load_options
                Select Case .source_type
                    Case "T", "Q"
                        ' A new array for each row, so no value from the row before can remain.
                        ReDim values(numcols)
                        ' Long values are read whole as text, not written to LOB files.
                        rc = q.FetchOne(values, 32000, Nothing, True, False, False, True, False, opt.right_trim.value, "", "", "", False, False)
                        ' Return code 100 is the end of the rows. Any other code other than 0 is
                        ' an error, with the query's message.
                        If rc = 100 Then Return False
                        If rc <> 0 Then msg = "Error reading the source: " & q.GetError() : Return False
                        Return True
                    Case "X"
                        Do
                            lineno += 1
                            If lineno > xl_erow Then Return False
                            ' With fileheader, the first row of the range (xr) is the header and
                            ' is skipped.
                            If .fileheader And lineno = xr Then Continue Do
                            ' startrow counts from xr. For example, with xr = 3, startrow = 2 and
                            ' no header, sheet row 3 is skipped and row 4 is the first read.
                            If lineno - xr + 1 < .startrow Then Continue Do
                            ReDim values(numcols)
                            Dim blank As Boolean = True
                            For i = 1 To numcols
                                If xsI IsNot Nothing Then
                                    ' Source column i is read from sheet column i + xc - 1.
                                    v = xsI.Range(lineno, i + xc - 1).Value
                                Else
                                    v = xs.Cells(lineno, i + xc - 1).text
                                End If
                                ' Date text becomes "yyyy-MM-dd", with the time added when there
                                ' is one. Numeric text is left as it is, so numbers are not read
                                ' as dates.
                                If .format_dates AndAlso v <> "" AndAlso Not IsNumeric(v) AndAlso IsDate(v) Then
                                    Dim d As Date = CDate(v)
                                    v = IIf(d.TimeOfDay.Ticks = 0, d.ToString("yyyy-MM-dd"), d.ToString("yyyy-MM-dd HH:mm:ss"))
                                End If
                                values(i) = v
                                If v <> "" Then blank = False
                            Next
                            ' A row with every cell empty is skipped and counted when ignoreblank
                            ' is set. Otherwise it is returned as empty values.
                            If blank And .ignoreblank Then blank_rows += 1 : Continue Do
                            Return True
                        Loop
                    Case Else
                        Do
                            line = fr.ReadLine()
                            If line Is Nothing Then Return False
                            lineno += 1
                            ' In a delimited file with a header, the first line sets the headings
                            ' and the column count, and is not returned as a row.
                            If .fileheader And lineno = 1 And Not .fixed_format Then
                                numcols = splitup_line_simple(line, delim, 1000, words, False, False, False, False, .sdelim, False, False, False)
                                ReDim heading(numcols)
                                For i = 1 To numcols
                                    heading(i) = removechar(words(i), .sdelim, False)
                                Next
                                Continue Do
                            End If
                            If lineno < .startrow Then Continue Do
                            If Trim(line) = "" And .ignoreblank Then blank_rows += 1 : Continue Do
                            If .fixed_format Then
                                ReDim values(numcols)
                                i = 0
                                For Each fp As AQTLoadFixedFormatPositions In .fixed_format_positions
                                    i += 1
                                    ' Positions are 1-based and inclusive. For example, start 5
                                    ' and end 9 give 5 characters with trailing blanks removed. An
                                    ' end before the start gives "".
                                    values(i) = RTrim(Mid(line, fp.startpos, Math.Max(fp.endpos - fp.startpos + 1, 0)))
                                Next
                            Else
                                n = splitup_line_simple(line, delim, 1000, words, False, False, False, False, .sdelim, False, False, False)
                                ' numcols grows with a wider line and never shrinks. On a shorter
                                ' line the columns after its last one stay Nothing.
                                If n > numcols Then numcols = n
                                ReDim values(numcols)
                                For i = 1 To n
                                    values(i) = removechar(words(i), .sdelim, False)
                                Next
                            End If
                            Return True
                        Loop
                End Select
            End With
            Return False
        End Function

        Public Sub Close()
            ' Resume Next lets each later step run even when an earlier close fails.
            On Error Resume Next
            If fr IsNot Nothing Then fr.Close() : fr = Nothing
            If q IsNot Nothing Then q.CloseQuery("load_data", True) : q = Nothing
            ' The culture is reset only when Open set it for an Excel source.
            If culture_set Then CultureReset() : culture_set = False
            ' A workbook opened here (no caller's engine) is closed again.
            If own_wb IsNot Nothing Then own_wb.Close() : own_wb = Nothing
            ' The engine is disposed of only when this object made it, after its workbook has been
            ' closed.
            If own_engine IsNot Nothing Then own_engine.Dispose() : own_engine = Nothing
        End Sub
    End Class

End Module
