Partial Module Module1

    ''' <summary>
    ''' Runs sql and puts its rows into query_results(row, col), both from 1, with their numbers in
    ''' query_results_rows and query_results_cols (query_results_limit is the column bound), and
    ''' the columns' descriptions (aqtcolinfo) into cols (made when Nothing). trim_data trims the end
    ''' of each value. concat lists the columns (numbers, comma separated) whose text is carried on
    ''' over consecutive rows: a row equal to the one before in the other columns adds its text to
    ''' that row (after concat_delim) instead of making a new row. maxrows -1 reads every row. The
    ''' error text goes to errmsg and the SQLSTATE to sqlstate.
    ''' </summary>
    Public Sub disp_colinfo_array_new(ByRef db As AQTDatabase, ByVal sql As String, Optional ByRef stat As ToolStripStatusLabel = Nothing, Optional ByRef ca As Button = Nothing, Optional ByVal trim_data As Boolean = True, Optional ByVal concat As String = "", Optional ByVal concat_delim As String = "", Optional ByVal query_flag As String = "", Optional ByRef cols As Collection = Nothing, Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByVal maxrows As Integer = -1, Optional ByRef sqlstate As String = "")
        Const procname As String = "disp_colinfo_array_new"
        Dim numcols As Integer
        Dim procok As Boolean
        Dim q As aqtdbinterface.aqtquery = Nothing
        Dim qerr As String = ""
        Dim vals() As String
        Dim rows As New List(Of String())
        Dim concat_cols As New List(Of Integer)
        Dim c As Integer

        query_results_rows = 0
        query_results_cols = 0
        sqlstate = ""
        errmsg = ""
        If db Is Nothing Then Exit Sub
        If dbug Then mod_trace(procname, sql, concat, query_flag, CStr(maxrows), "", "", "", "")
        For Each s As String In Split(concat, ",")
            If IsNumeric(s) Then concat_cols.Add(CInt(s))
        Next
        Cursor.Current = Cursors.WaitCursor
        Try
            abort = False
            do_sql_new(db, sql, IIf(maxrows > 0, maxrows, 0), opt.maxcol(db), Nothing, "P", procok, qerr, numcols, False, stat, ca, q, True, False, False, True, False, Nothing, Nothing, True, True, 2, False, 1, False, False, False, True, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, sqlstate)
            If Not procok Or q Is Nothing Then
                errmsg = "Query failed with: " & qerr
                GoTo procexit
            End If
            If numcols = 0 Then
                errmsg = "Query returned no data"
                GoTo procexit
            End If
            If cols Is Nothing Then cols = New Collection
            For c = 1 To q.Columns.Count
                cols.Add(q.Columns(c))
            Next
            ReDim vals(numcols)
            Do While q.FetchOne(vals, opt.maxcol(db), Nothing, True, False, True, False, False, trim_data, "", "", "", False, False) = 0
                If abort Then
                    abort = False
                    errmsg = "Query aborted"
                    Exit Do
                End If
                Dim r(numcols) As String
                For c = 1 To numcols
                    r(c) = vals(c)
                    If r(c) Is Nothing Then r(c) = ""
                    If trim_data Then r(c) = RTrim(r(c))
                Next
                If concat_cols.Count > 0 AndAlso rows.Count > 0 Then
                    Dim prev() As String = rows(rows.Count - 1)
                    Dim same As Boolean = True
                    For c = 1 To numcols
                        If Not concat_cols.Contains(c) AndAlso prev(c) <> r(c) Then same = False : Exit For
                    Next
                    If same Then
                        For Each cc As Integer In concat_cols
                            If cc >= 1 And cc <= numcols Then prev(cc) = prev(cc) & concat_delim & r(cc)
                        Next
                        Continue Do
                    End If
                End If
                rows.Add(r)
                If maxrows > 0 And rows.Count >= maxrows Then Exit Do
            Loop
            If qerr <> "" And errmsg = "" Then errmsg = "Query failed with: " & qerr
            If sqlstate = "" Then sqlstate = q.GetSQLState()
        Catch ex As Exception
            errmsg = ex.Message
            err_msg_simple(procname, ex.Message, "")
        End Try
procexit:
        Cursor.Current = Cursors.Default
        If Not q Is Nothing Then
            q.CloseQuery(procname, True)
            If dbug Then mod_trace_spacer()
        End If
        If numcols < 1 Then numcols = 1
        query_results_limit = CShort(numcols)
        ReDim query_results(Math.Max(rows.Count, 1), numcols)
        For i As Integer = 1 To rows.Count
            For c = 1 To numcols
                query_results(i, c) = rows(i - 1)(c)
            Next
        Next
        query_results_rows = CShort(Math.Min(rows.Count, Short.MaxValue))
        query_results_cols = IIf(rows.Count > 0 Or procok, CShort(numcols), 0)
        last_result = errmsg
        If Not stat Is Nothing And errmsg <> "" Then stat.Text = errmsg
    End Sub
End Module
