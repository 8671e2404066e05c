' Keeps the batch parameters that are substituted into SQL, stores primary-key column lists in
' each database's key file, and rebuilds queries or create-table statements from saved results and
' query column info. parms_read loads name;value lines from batch_parms_filename into the shared
' batch_parms collection, parms_replace expands prefixed references from that collection, and
' parms_write saves it back and clears batch_parms_changed, so a read has to come before any
' replace. Key entries are lines of the form table=…;db=…;cols=(…); that pk_to_string builds and
' pk_get and pk_remove scan with pk_type.FromString. pk_splitcols and saved_results_sql fill and
' read the shared words array, and pk_splitcols also fills the index arrays. The remaining
' routines close Excel through COM, format the current date and time, and configure grids and
' windows.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility


Partial Module Module2

    ''' <summary>
    ''' A click on the column already sorted flips its direction, and a click on any other column
    ''' makes it the sort column in ascending order. Both settings are stored on lvso before lv.Sort
    ''' is called, so the sort sees the new values.
    ''' </summary>
    Public Sub lv_sort(ByRef lv As System.Windows.Forms.ListView, ByVal Col As Integer, ByVal lvso As ListViewColumnSorter)
        ' Any error, for example a Nothing list view or sorter, is skipped and the sub carries on.
        On Error Resume Next
        If Col = lvso.SortColumn Then
            ' Reverse the current sort direction for this column.
            If (lvso.Order = System.Windows.Forms.SortOrder.Ascending) Then
                lvso.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvso.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvso.SortColumn = Col
            lvso.Order = System.Windows.Forms.SortOrder.Ascending
        End If


        ' Perform the sort with these new sort options.
        lv.Sort()
    End Sub

    ''' <summary>
    ''' Each line is split by split_two on ";" into a name and a value, and lines whose name comes
    ''' back empty are skipped. A value that starts with the 8-character marker "&lt;aqtenc&gt;" is
    ''' decoded from its 9th character onward and flagged pwd, so parms_write encodes it again when
    ''' saving.
    ''' </summary>
    Public Sub parms_read()
        On Error GoTo err_section
        Dim cnt As Short
        Dim fn, v As String
        Dim lines As Collection
        Dim x As aqt_batch_parms
        Dim arglist As String

        v = ""
        fn = ""
        lines = read_file_lines(batch_parms_filename)

        cnt = lines.Count
        ' An empty or missing file returns before the clear, so the parameters already in memory
        ' are kept.
        If cnt = 0 Then
            Exit Sub
        End If

        'added 10/04/2011 -- need to clear this info first.
        batch_parms.Clear()
        For Each ln As String In lines
            arglist = ";"
            split_two(ln, arglist, fn, v, True)
            If fn <> "" Then
                x = New aqt_batch_parms
                x.Name = fn
                If v.StartsWith("<aqtenc>") Then
                    ' For "<aqtenc>XYZ", Mid from position 9 passes "XYZ" to do_dec.
                    v = do_dec(Mid(v, 9))
                    x.pwd = True
                End If
                x.Value = v
                batch_parms.Add(x)
            End If
        Next ln
        Exit Sub
' batch_parms may hold only the lines read before the error.
err_section:
        err_msg_simple("parms_read", Err.Description, "")
    End Sub

    Function parms_replace(ByRef sql As String) As String
        Dim i As Short
        Dim ar As aqt_batch_parms
        Dim s As String
        ' Only "$" or ":" is accepted as the prefix. Any other setting is overwritten with "$" in
        ' the shared option itself, not just for this call.
        If opt_parms_char <> "$" And opt_parms_char <> ":" Then
            opt_parms_char = "$"
        End If
        s = sql
        ' Two passes let a value that itself contains a parameter reference be resolved: if $a
        ' holds "$b" and $b holds "5", then "$a" becomes "$b" on the first pass and "5" on the
        ' second. A third level of nesting is left unresolved.
        ' Longer names are replaced first so that a name which is a prefix of another cannot
        ' replace part of the longer reference.
        Dim plist As New System.Collections.Generic.List(Of aqt_batch_parms)
        For Each ar In batch_parms
            plist.Add(ar)
        Next ar
        ' For names "a" and "ab", "$ab" is replaced with the value of ab and not with the value of
        ' a followed by "b".
        plist.Sort(Function(a, b) Len(b.Name).CompareTo(Len(a.Name)))
        For i = 1 To 2
            For Each ar In plist
                ' Without this check an empty name would replace every bare prefix character in
                ' the text.
                If ar.Name <> "" Then
                    ' Matching is case-sensitive under the default binary comparison. The caller's
                    ' sql is left unchanged because only the copy in s is edited.
                    s = Replace(s, opt_parms_char & ar.Name, ar.Value)
                End If
            Next ar
        Next i
        Return s
    End Function

    ''' <summary>
    ''' The file is rebuilt from batch_parms as one "name;value" line per parameter, in the order
    ''' the format that parms_read expects.
    ''' </summary>
    Public Sub parms_write()
        On Error GoTo err_section
        Dim buf As String = ""
        Dim v As String
        For Each ar As aqt_batch_parms In batch_parms
            v = ar.Value
            If ar.pwd Then
                ' The "<aqtenc>" marker tells parms_read to decode this value when it loads the
                ' file.
                v = "<aqtenc>" & do_enc(v, 2)
            End If
            buf = buf & ar.Name & ";" & v & vbCrLf

        Next ar
        save_file(batch_parms_filename, buf, False, True, False, False, False, True)
        ' The flag is cleared only after the save returns, because an error jumps past this line.
        batch_parms_changed = False
        Exit Sub
err_section:
        err_msg_simple("parms_write", Err.Description, "")
    End Sub

    ''' <summary>
    ''' The column list comes from pk_setcols for the given index entry and is written as a single
    ''' pk_to_string line. No earlier entry for the same table and db is removed here, and pk_get
    ''' stops at the first matching line.
    ''' </summary>
    Public Sub pk_add(ByRef db As AQTDatabase, ByRef tablename As String, ByRef dbname As String, ByRef indexentry As Short)
        On Error GoTo err_section
        Dim s As String
        Dim junk As String
        Dim pk As New pk_type

        pk.Tname = tablename
        pk.dbname = dbname
        pk.cols = pk_setcols(indexentry)
        db.has_pkfile = True
        s = pk_to_string(pk)
        junk = save_file(db.pk_filename, s, True, False, False, False, False, True)
        Exit Sub
err_section:
        err_msg_simple("pk_add", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Returns True and sets cols, with brackets stripped by removebrak, for the first line whose
    ''' table and db both match exactly. When nothing matches or an error occurs it returns False
    ''' and cols keeps its old value.
    ''' </summary>
    Function pk_get(ByRef db As AQTDatabase, ByRef tablename As String, ByRef dbname As String, ByRef cols As String) As Boolean

        '11/26/08
        'get columns for this table/db.
        On Error GoTo err_section
        Dim s As String
        Dim pk As New pk_type

        '12/20/07 - replaced GetSetting for pk entry with read_file
        'default to current project file
        Dim found As Boolean = False
        Dim lines As Collection
        lines = read_file_lines(db.pk_filename)
        For Each s In lines
            pk.FromString(s)
            ' Both names are compared case-sensitively. An entry saved without a db matches only
            ' when dbname is empty.
            If pk.Tname = tablename And pk.dbname = dbname Then
                found = True
                cols = removebrak(pk.cols)
                Return found
            End If
        Next
        Return found
err_section:
        err_msg_simple("pk_get", Err.Description, "")
        Return found
    End Function


    ''' <summary>
    ''' Every line that does not match both the table and the db is kept as it was, and the file is
    ''' rewritten from those lines. For entries (T1,db1) and (T1,db2), removing T1/db1 keeps the
    ''' second. If every line matches, the file is saved with empty content.
    ''' </summary>
    Public Sub pk_remove(ByRef db As AQTDatabase, ByRef tablename As String, ByRef dbname As String)
        On Error GoTo err_section
        Dim s As String
        Dim entrylist As String
        Dim pk As New pk_type
        Dim lines As Collection


        '12/20/07 - replaced SaveSetting for pk entry with create_file
        entrylist = ""
        lines = read_file_lines(db.pk_filename)
        For Each s In lines
            pk.FromString(s)
            If pk.Tname <> tablename Or pk.dbname <> dbname Then
                entrylist = concat(entrylist, s, vbCrLf)
            End If
        Next s

        save_file(db.pk_filename, entrylist, False, True, False, False, False, False)
        Exit Sub
err_section:
        err_msg_simple("pk_rem", Err.Description, "")
    End Sub
    Public Sub pk_splitcols(ByRef cols As String, ByRef indexnum As Short, ByRef db As AQTDatabase, ByRef tabname As String)
        '11/26/08
        'this splits cols in "words" based on indexnum.
        Dim i As Short

        ' The return value of splitup_line_simple is stored as the column count for this index
        ' slot, and at most 40 pieces are requested from cols. The loop below then fills
        ' indname(indexnum, 1..count) with each name, double quotes removed, so a cols value of
        ' "ID",NAME gives ID and NAME.
        indnum(indexnum) = splitup_line_simple(cols, ",", 40, words, True, False, True, False, "", False, False, False)
        For i = 1 To indnum(indexnum)
            indname(indexnum, i) = removechar(words(i), """", False)
        Next i
        index_tabname(indexnum) = tabname
        index_dbname(indexnum) = db.Name
    End Sub
    ''' <summary>
    ''' Builds the line that pk_get and pk_remove parse. The db= field is left out when dbname is
    ''' empty, which gives table=…;cols=(…);. The names go through add_delim with ";" because ";"
    ''' separates the fields.
    ''' </summary>
    Public Function pk_to_string(ByRef pk As pk_type) As String
        Dim s As String
        s = "table=" & add_delim(pk.Tname, ";") & ";"
        If pk.dbname <> "" Then
            s = s & "db=" & add_delim(pk.dbname, ";") & ";"
        End If
        s = s & "cols=(" & pk.cols & ");"
        Return s
    End Function
    ''' <summary>
    ''' Both layouts produce nine ";"-terminated fields in the order unflatten reads them. With a
    ''' connect string, fields 2–6 are empty, field 7 is the description, field 8 is the quoted
    ''' connect string and field 9 is Y/N. Without one, fields 1–7 hold dbs through the description,
    ''' field 8 is empty and field 9 is Y/N. Semicolons in the description become spaces so that the
    ''' field count stays the same.
    ''' </summary>
    Function unused_recent_dbs_flatten(ByRef recdbs As DB_list_type) As String
        If recdbs.connect_string <> "" Then
            Return recdbs.dbs & New String(";"c, 6) & Replace(recdbs.Desc, ";", " ") & ";" & """" & recdbs.connect_string & """;" & set_yn(recdbs.connect_on_start, False) & ";"
        Else
            Return recdbs.dbs & ";" & recdbs.uid & ";" & recdbs.pwd & ";" & recdbs.database & ";" & CStr(recdbs.prompt_type) & ";" & recdbs.oracle_priv & ";" & Replace(recdbs.Desc, ";", " ") & ";;" & set_yn(recdbs.connect_on_start, False) & ";"
        End If

    End Function

    ''' <summary>
    ''' Fields are read from ws(1) onward, matching the order written by flatten. A blank prompt
    ''' field becomes 0 through Val, connect_on_start is True only for exactly "Y", and each call
    ''' creates a new key, so parsing the same string twice gives two distinct records.
    ''' </summary>
    Function unused_recent_dbs_unflatten(ByRef s As String) As DB_list_type
        Dim ws(0 To 10) As String
        Dim rec As New DB_list_type

        'use splitup_line_simple because it allows for empty fields.
        splitup_line_simple(s, ";", 10, ws, True, True, True, False, "", False, False, False)
        rec.dbs = ws(1)
        rec.uid = ws(2)
        rec.pwd = ws(3)
        rec.database = ws(4)
        rec.prompt_type = Val(ws(5))
        rec.oracle_priv = ws(6)
        rec.Desc = removechar(ws(7), """", False)

        'entry 10 is the ole_odbc field.  This is not used any longer.
        rec.connect_string = removechar(ws(8), """", False)
        rec.connect_on_start = ws(9) = "Y"
        rec.key = GetUniqueId()
        Return rec
    End Function

    ''' <summary>
    ''' Only the first line of the saved file is used. It is split on tabs into words, where field
    ''' 11 is the SQL, 12 is the layout file, 1 and 2 are the row and column counts, 3 is the table,
    ''' 4 is the db and 9 is the query name. These come back through the ByRef arguments.
    ''' </summary>
    Function saved_results_sql(ByRef fname As String, _
                                Optional ByRef inc_layout As Boolean = False, _
                                Optional ByRef tabname As String = "", _
                               Optional ByRef dbname As String = "", _
                               Optional ByRef numrows As Integer = 0, _
                               Optional ByRef numcols As Integer = 0, Optional ByRef queryname As String = "") As String
        Dim Sql As String = ""
        Dim i As Integer
        Dim s As String
        Dim layoutfname As String

        s = read_file(fname, 5000, False, True, False, True, True, "")
        i = InStr(s, vbCrLf)
        ' If there is no line break, or the file begins with one, s is not cut.
        If i > 1 Then
            s = Left(s, i - 1)
        End If

        splitup_line(s, vbTab, False, True)
        layoutfname = Trim(words(12))
        ' The layout directive line goes before the SQL only when the caller asks for it and a
        ' layout file is recorded.
        If layoutfname <> "" And inc_layout Then
            Sql = "--aqt layout,file=" & layoutfname & vbCrLf
        End If
        Sql = Sql & words(11)
        numrows = Val(words(1))
        numcols = Val(words(2))
        tabname = words(3)
        dbname = words(4)
        queryname = words(9)
        Return Sql
    End Function

    Public Sub select_text(ByRef tbox As System.Windows.Forms.TextBox)
        On Error Resume Next
        tbox.SelectAll()
    End Sub
    Function unused_get_next_sql(ByRef inline As String, ByRef spos As String, ByRef have_stmt As Boolean, ByRef get_next_line As Boolean) As String
        Return ""
    End Function

    ''' <summary>
    ''' The first object type in dbg's configuration whose type matches gives the description. A
    ''' Nothing dbg skips that lookup and goes straight to the fixed fallbacks below.
    ''' </summary>
    Function get_objdesc_from_type(ByRef dbg As AQTDBGroup, ByRef objtype As String) As String
        Dim s As String
        Dim a_o As AQTCfgObjectTypes
        If Not dbg Is Nothing Then
            For Each a_o In dbg.object_types
                If a_o.type = objtype Then
                    Return a_o.Desc
                End If
            Next a_o
        End If
        ' Fallbacks map "Z" to "tabview" and "query" to "squery", return "grd" and "xcf" unchanged
        ' and return "" for "". Any other type is reported through the message box or the trace,
        ' depending on the flags, and comes back as "unknown".
        If objtype = "Z" Then Return "tabview"
        If objtype = "query" Then Return "squery"
        If objtype = "grd" Then Return objtype
        If objtype = "xcf" Then Return objtype
        If objtype = "" Then Return ""

        s = "get_objdesc_from_type: Cannot find an object with type " & objtype & ". This needs to be added to cfg file"
        If ralmevel Then MsgBox(s)
        If dbug Then
            mod_trace(s, "", "", "", "", "", "", "", "")
        End If
        Return "unknown"
    End Function

    ''' <summary>
    ''' The window is taken from getform, with sessFile passed as its first argument. Its lob files
    ''' are cleaned, it is detached from any SQL or GUI form and its variables are reset before
    ''' grid_read loads the file. If the read fails the window is closed, so no empty data window is
    ''' left open.
    ''' </summary>
    Public Sub show_saved_results(ByRef fname As String, Optional ByVal sessFile As Boolean = False)
        Dim s As String = ""
        Dim fa As dbadata
        If sessFile Then
            fa = dbamdi.getform(True, "", "", "", s)
        Else
            fa = dbamdi.getform(False, "", "", "", s)
        End If
        If fa Is Nothing Then
            MsgBox("Unable to create a new Data Display window")
            Exit Sub
        Else
            fa.cleanup_lobfiles()
        End If
        fa.dbadata_locked = opt.newdatawindow.value
        fa.dbadata_dbasql = Nothing
        fa.dbadata_dbagui = Nothing
        fa.setvars(Nothing, Nothing, CStr(0), "", False, "", True, Nothing)
        If fa.grid_read(fa, fname) Then 'was previously show_file
            'need to set cols here also.
            fa.setcols(Nothing)
            fa.Show()
            fa.Activate()
        Else
            fa.Close()
        End If

    End Sub

    '08/12/2009
    Function interpret_aqtcomm_closexl() As String

        Dim o As Object

        Dim s As String = ""
        On Error GoTo err_section
        ' With no path, GetObject attaches to a running Excel. If none is running, the error
        ' branch is taken. The function returns an empty string on every path.
        o = GetObject(, "Excel.Application")
        If Not o Is Nothing Then
            o.Quit()
        End If

        Return s
err_section:
        Return s
    End Function

    '08/12/2009
    Function interpret_aqtcomm_closexl_file(ByVal parmvalue() As String) As String
        'closes a single file
        'all we basically have to do is
        'iterate thru this, and see if there is a file that is equal to Value.  If so,
        'close it.
        '10/16/10 - put parmvalue instead of Value, which has been conflicting with
        'Excel.Workbook.Saved property Value.
        Dim s As String = ""
        Dim xl, Xlb As Object
        On Error GoTo err_section
        ' Each open workbook whose full name equals parmvalue(1) exactly is saved and then closed.
        ' parmvalue(0) is not read.
        xl = GetObject(, "Excel.Application")
        If xl Is Nothing Then
            Return s
        End If

        For Each Xlb In xl.Workbooks
            If Xlb.fullname = parmvalue(1) Then
                Xlb.Save()
                Xlb.Close()
            End If
        Next Xlb
        Return s
err_section:
        Return s
    End Function
    Function format_elapsed_old(ByRef etime As Double) As String
        Return ""
    End Function

    Public Sub unused_grid_fonts_save(ByRef dbadata_fontname As String, ByRef dbadata_fontsize As Short)
        Exit Sub


    End Sub


    ''' <summary>
    ''' The grid is always made read-only. For data grids, cell text is also shown with no trimming.
    ''' </summary>
    Public Sub grid_set_options_xg(ByVal db As AQTDatabase, ByRef xg As Xceed.Grid.GridControl, ByRef datagrid As Boolean)
        Dim s As New System.Collections.SortedList


        s.Add("groupby", opt.showgby.Item(db))
        With xg
            .ReadOnly = True
            If datagrid Then .Trimming = StringTrimming.None

        End With
    End Sub


    ''' <summary>
    ''' The query is wrapped in parentheses and passed to get_colinfo, and the tabinfo entry it
    ''' returns supplies the columns. Each column type is converted from the source db group to the
    ''' target group and formatted with its length and scale. Repeated names are made unique, and a
    ''' tablespace clause is added if one is given.
    ''' </summary>
    Public Function gen_table_create(ByRef sql As String, ByRef tablename As String, ByRef tablespace As String, _
                        ByRef source_db As AQTDatabase, ByRef target_db As AQTDatabase, _
                        ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef ca As System.Windows.Forms.Button) As String
        Dim colptr, i, startcol As Short
        Dim create As String
        Dim ct As String
        Dim tcoln(), coln() As String
        Dim scoln As Short
        Dim c As column_type
        Dim colptr2 As Short

        On Error GoTo err_section
        If sql = "" Then
            MsgBox("Query is blank")
            Return ""
        End If

        'call get_col_info to obtain col info on query.
        'then assemble aqt_coltype info and send to gen_table_create.
        colptr = get_colinfo(source_db, ("(" & sql & ")"), "", "", "", "", "", stat, ca, False, False, False, "", Nothing, False, "T", True, "")
        stat.Text = ""
        ' Preset so that both early returns below give the caller this error text together with
        ' errmsg.
        create = "Error: unable to obtain information on query columns" & vbCrLf & errmsg
        If colptr = 0 Then Return create
        If tabinfo(colptr).cols.Count = 0 Then Return create

        scoln = tabinfo(colptr).cols.Count
        ' The arrays are used from index 1 to scoln, and element 0 is left unused.
        ReDim tcoln(scoln), coln(scoln)
        create = ""
        startcol = 0

        'Next is done for columns that are not exported with the same name
        'use tcoln to hold the translated type.
        'This eliminates duplicates.
        'coln contains the final column name.


        For Each c In tabinfo(colptr).cols
            startcol = startcol + 1
            ct = convert_coltype(source_db.db_group, target_db.db_group, c.type)
            tcoln(startcol) = format_col_type(ct, c.len_Renamed, c.dscale)
            coln(startcol) = c.Name


            'for each column name, see if it already exists in the target table.
            'if so, add numbers to make it unique.
            colptr2 = 0
' A repeated name gets a number and is checked again from the start. For columns ID, ID, ID the
' result is ID, ID1, ID2, because the third goes to ID1, clashes with the second, and becomes ID2.
' Retries stop after 100.
next_colptr2:
            colptr2 = colptr2 + 1
            For i = 1 To startcol - 1
                If coln(startcol) = coln(i) Then
                    coln(startcol) = c.Name & colptr2
                    If colptr2 < 100 Then GoTo next_colptr2
                End If
            Next i
        Next c

        'now just loop thru and assemble create statement
        create = "create table " & tablename & " ("

        For startcol = 1 To scoln
            ' A column whose type could not be translated falls back to varchar(255).
            If tcoln(startcol) = "" Then tcoln(startcol) = "varchar(255)"
            ' Each column goes on its own tab-indented line, and the last one has no trailing
            ' comma.
            create = create & vbCrLf & Chr(9) & format_col_name(target_db, coln(startcol), True, False) & " " & tcoln(startcol) & IIf(startcol < scoln, ",", "")
        Next startcol
        create = create & ")"

        Dim creationline As String
        If tablespace <> "" Then
            ' Types D, 3 and 4 use "in", O uses "tablespace", and S and M use "on". Any other type
            ' gets no clause, even when a tablespace is given.
            Select Case target_db.aqt_type
                Case "D", "3", "4"
                    creationline = "in"
                Case "O"
                    creationline = "tablespace"
                Case "S", "M"
                    creationline = "on"
                Case Else
                    creationline = ""
            End Select
            If creationline <> "" Then create = create & vbCrLf & creationline & " " & tablespace
        End If

        Return create

err_section:
        err_msg_simple("gen_create", Err.Description, "")
        Return create
    End Function

    Public Sub purge_database_list(ByRef startkey As Short)
        'Reads ahead of startkey with nextkey.means an entry exists following startkey.  purge it.
        Dim x As Short
        Dim s As String

        On Error Resume Next
        ' For startkey 3 and ten recent databases, the keys dbs4 to dbs10 are checked. Only keys
        ' that read back non-empty are deleted, and any error is skipped.
        For x = startkey + 1 To opt_num_recent_databases
            s = GetSetting("Zalvitra", recent_signon_entry(), "dbs" & CStr(x), "")
            If s <> "" Then
                DeleteSetting("Zalvitra", recent_signon_entry(), "dbs" & CStr(x))
            End If
        Next x

    End Sub


    Public Sub unused_gen_output_ctl(ByRef db As AQTDatabase, ByRef do_insert_stuff As Boolean)


    End Sub
    ''' <summary>
    ''' The database's own date and time formats and its date-time delimiter are used when db is
    ''' given, and the global options with a space delimiter otherwise. dtype is compared
    ''' case-insensitively. "s" joins date and time, "df" uses the dateformat argument, and any
    ''' unknown code returns "?".
    ''' </summary>
    Public Function get_current_datetime(ByRef db As AQTDatabase, ByRef dtype As String, Optional ByVal dateformat As String = "") As String
        Dim df, tf As String
        Dim s As String
        Dim d As String
        If Not db Is Nothing Then
            df = db.dformat
            tf = db.tformat
            d = db.tsdelim 'delimiter between date and time
        Else
            df = opt.date_format.value
            tf = opt.time_format.value
            d = " "
        End If


        Select Case LCase(dtype)
            Case "d"
                s = VB6.Format(Now(), df)
            Case "t"
                s = VB6.Format(Now(), tf)
            Case "s"
                s = VB6.Format(Now(), df) & d & VB6.Format(Now(), tf)
            Case "df"
                s = VB6.Format(Now(), dateformat)
            Case Else
                s = "?"
        End Select
        Return s
    End Function

    Function get_host_name() As String
        Dim s As String
        On Error Resume Next
        ' The DNS lookup of "localhost" supplies the name. If the lookup fails the error is
        ' skipped and the function returns Nothing.
        s = System.Net.Dns.GetHostEntry("localhost").HostName
        Return s
    End Function


End Module
