' Lays SQL statements out as indented multi-line text and collects foreign-key column pairs.
' format_sql_select splits a query at " union " and sends each part to format_sql_select_one,
' which breaks it into clauses with splitsql_queryinfo and writes each clause after a 9-character
' keyword field so the clause bodies line up. Subqueries in the FROM list go back through
' format_sql_select with 10 more spaces of indent. format_sql_insert and format_sql_view cut out
' their embedded SELECT and pass it to format_sql_select. get_column_typeno matches type names by
' normalising both sides with fix_coltype, and get_fk_addone groups column pairs into entries of
' the module-level f_keys collection.
Option Strict Off
Option Explicit On

Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports trigram


Partial Module Module1

    ''' <summary>
    ''' Builds the text clause by clause, each under a 9-character keyword such as "SELECT   " or
    ''' "FROM     ", with sindent spaces before every later line. When rewrite is set, the query is
    ''' instead reparsed and regenerated through aqtQB, and sindent is not used.
    ''' </summary>
    Public Function format_sql_select_one(ByRef db As AQTDatabase, ByRef sql As String, Optional ByVal sindent As Integer = 0, Optional ByVal rewrite As Boolean = False) As String
        Dim qb As aqtQB

        Dim found, indent_space As String
        Dim ilen, pos1, pos2 As Short

        Dim qinfo As query_info
        Dim orand, emp, endsql As String
        Dim osql(50) As String ' (number of entries)
        Dim posn, posx As Short
        Dim spcond As Collection
        Dim spclist, spwhere, sporder, sphaving As Collection
        Dim tempstr, brakend As String
        Dim sqlbrak As Boolean = False
        Dim ERR_MODULE_NAME_Renamed As String

        Try
            qinfo = Nothing 'initialise
            If rewrite Then
                qb = New aqtQB
                qb.InterpretSQL(db, sql, False)
                qb.Qopt.LoadOptions(db)
                qb.SetTableCorrelids(True)
                format_sql_select_one = qb.GenSQL(db, "")
                Exit Function
            End If
            indent_space = Space(sindent)
            Call init_query_info_type(qinfo)
            orand = ""
            emp = ""
            endsql = ""
            ' osql is filled by splitsql_table_list, so entries left from an earlier layout must
            ' be cleared first.
            Call init_array(osql) ' have to do this in case multable
            posx = 0
            posn = 0
            'NOTE qinfo.distinct now a boolean, used to contain word distinc
            'If db is nothing, it means that the dbms there is some bug is the Syncfusion Edit package
            'it does not set the font correctly at design time
            Call splitsql_queryinfo(db, sql, qinfo, False, True)
            format_sql_select_one = "SELECT   " & IIf(qinfo.distinct, "Distinct ", "")
            If qinfo.collist <> "" Then
                If Not db Is Nothing Then
                    'this is for SQL Server where [] are meta-character, so separate with double quotes
                    sqlbrak = db.dbms_char_left = "[" And db.dbms_char_right = "]"
                End If
                spclist = splitup_line_coll(qinfo.collist, ",", True, True, True, "", sqlbrak, False, False, False)
                tempstr = spclist(1)
                posx = 0
                endsql = format_sql_col(tempstr, posx, db, sindent)
                format_sql_select_one = format_sql_select_one & endsql & IIf(spclist.Count > 1, ",", "")
                For posn = 2 To spclist.Count
                    tempstr = spclist(posn)
                    posx = 9
                    endsql = format_sql_col(tempstr, posx, db, sindent)
                    format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & Space(9) & endsql & IIf(posn < spclist.Count, ",", "")
                Next
            End If
            If qinfo.into <> "" Then
                format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & "INTO     " & qinfo.into
            End If
            ' Fills osql(1..posx) with the FROM entries, and posx ends up as the entry count that
            ' the loops below use.
            Call splitsql_table_list(qinfo.tablist, EVALROWS, posx, osql)
            For posn = 1 To posx
                ' For an entry such as "(select ...) x", the text inside the matching bracket is
                ' formatted at an indent 10 deeper. The part from the closing bracket on, such as
                ' the alias, is appended unchanged.
                If Left$(osql(posn), 1) = "(" Then
                    If IsSelect(osql(posn), 2) Then
                        brakend = findstring(osql(posn), 2, outlen, ")", True, "", False, "", False, False)
                        If brakend > 0 Then
                            osql(posn) = "(" & format_sql_select(db, Mid(osql(posn), 2, brakend - 2), sindent + 10, False) & Mid(osql(posn), brakend)
                        End If
                    End If
                End If
            Next
            If posx > 0 Then
                format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & "FROM     " & osql(1)
            End If
            For posn = 2 To posx
                format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & Space(9) & osql(posn)
            Next posn
            If qinfo.Where <> "" Then
                ' qinfo.Where still starts with the WHERE keyword, so the first 5 characters are
                ' dropped and the rest is trimmed.
                qinfo.Where = Trim(Mid(qinfo.Where, 6))
                spwhere = splitup_andor(qinfo.Where)
                format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & "WHERE    " & spwhere(1)
                pos1 = 0 : pos2 = 0
                ' pos1 and pos2 count the open and close brackets in every earlier piece, so pos1
                ' - pos2 is the bracket depth at which this AND/OR piece begins.
                For posn = 2 To spwhere.Count
                    pos1 = pos1 + count_char(spwhere(posn - 1), "(")
                    pos2 = pos2 + count_char(spwhere(posn - 1), ")")
                    ' Splits the piece at its first space, so found holds the connective (for
                    ' example "and") and endsql holds the condition after it.
                    Call split_two(spwhere(posn), " ", found, endsql, True)
                    ' At depth 0 the connective is padded to 9, so "AND" gets 6 spaces and its
                    ' condition lines up under the WHERE text. At depth 1 the indent is 5 and the
                    ' padding is 4 - Len, giving 5 + 3 + 1 = 9 for "AND" and 5 + 2 + 2 = 9 for
                    ' "OR". At depth 2 the indent is 8, so conditions start at column 12.
                    ilen = (pos1 - pos2) * 4
                    If ilen = 4 Then ilen = 5
                    If ilen < 0 Then ilen = 0
                    emp = Space(IIf(ilen = 0, 9, 4) - Len(found))
                    format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & Space(ilen) & UCase(found) & emp & endsql
                Next
            End If
            If qinfo.group <> "" Then
                spcond = splitup_line_coll(qinfo.group, ",", True, True, True, "", False, False, False, False)
                ' The grouping columns are split at commas and rejoined by split_into_chunks with
                ' the values 80 and 10.
                format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & "GROUP BY " & split_into_chunks(spcond, 80, 10)
            End If
            If qinfo.having <> "" Then
                sphaving = splitup_andor(qinfo.having)
                format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & "HAVING   " & sphaving(1)
                For posn = 2 To sphaving.Count
                    Call split_two(sphaving(posn), " ", found, endsql, True)
                    ' HAVING connectives get no bracket-depth indent; they are only padded to the
                    ' 9-character keyword field.
                    format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & UCase(found) & Space(9 - Len(found)) & endsql
                Next
            End If
            If qinfo.order <> "" Then
                sporder = splitup_line_coll(qinfo.order, ",", True, True, True, "", False, False, False, False)
                format_sql_select_one = format_sql_select_one & vbCrLf & indent_space & "ORDER BY " & split_into_chunks(sporder, 80, 10)
            End If
            If qinfo.EndBit <> "" Then
                ' Trailing text after the recognised clauses goes on its own line without the
                ' indent.
                format_sql_select_one = format_sql_select_one & vbCrLf & qinfo.EndBit
            End If
            Exit Function
        Catch ex As System.Exception
            ERR_MODULE_NAME_Renamed = "format_sql_one"
            Call err_msg_debug(ERR_MODULE_NAME_Renamed, ex.Message, "")
            ' On any failure the caller gets the original SQL back unchanged.
            format_sql_select_one = sql
        End Try

    End Function

    ''' <summary>
    ''' Each UNION part is formatted on its own, and the parts are joined with line breaks.
    ''' </summary>
    Public Function format_sql_select(ByRef db As AQTDatabase, ByRef sql As String, Optional ByVal indent As Integer = 0, Optional ByVal rewrite As Boolean = False) As String
        'interprets SQL SELECT clause and returns formatted SQL
        On Error GoTo err_proc

        Dim union_parts As Collection
        Dim iTemp As Integer
        Dim selectBit, union_part, retstr As String
        Dim sunion As String = " union "

        union_parts = splitup_line_coll(sql, sunion, True, True, True, "", False, True, False, False)
        ' Loop through all of the items in the collection.
        retstr = ""
        For Each union_part In union_parts
            ' Text before the SELECT keyword in a part, such as "all " after the union separator,
            ' is kept in selectBit so it can follow "UNION " in the output.
            iTemp = InStr(1, union_part, AQT_SELECT, CompareMethod.Text)
            If iTemp > 0 Then
                selectBit = Mid(union_part, 1, iTemp - 1)
                union_part = Mid(union_part, iTemp)
            Else
                selectBit = ""
            End If
            union_part = format_sql_select_one(db, union_part, indent, rewrite)
            ' The first part has no UNION prefix, and only later parts are marked "UNION ". For
            ' example, "a union all select b" yields the formatted "a", then a line "UNION all ",
            ' then the formatted second SELECT.
            If retstr <> "" Then
                union_part = "UNION " & selectBit & vbCrLf & union_part
            End If
            retstr = concat(retstr, union_part, vbCrLf)
        Next

        Return retstr
err_proc:
        err_msg_simple("format_sql_sel", Err.Description, "")
        Return sql
    End Function

    ''' <summary>
    ''' Handles both INSERT ... VALUES (...) and INSERT ... SELECT. The column list goes one per
    ''' line, and in the VALUES case each value is annotated with its column name.
    ''' </summary>
    Public Function format_sql_insert(ByRef db As AQTDatabase, ByVal sql As String) As String
        On Error GoTo err_proc

        Dim i As Short
        Dim len_start As Integer
        Dim str, vlist, clist, clist2, retsql As String
        'valslist is a local variable, just to hold values being inserted as a list
        Dim valslist, vcoll As Collection
        Dim len2 As Integer

        str = ""
        valslist = Nothing
        vcoll = Nothing
        clist2 = ""
        len2 = 0
        clist = ""
        vlist = ""
        ' retsql starts as the unmodified input, so the early return and the error handler both
        ' give back the original text.
        retsql = sql
        'NOTE clean_text3 and clean_text defined in ModString
        sql = clean_text3(sql, 10000, False)
        'find values or select
        len2 = findstring(sql, 1, outlen, " values", True, "", False, "", False, True)
        If len2 > 0 Then
            len_start = len2 + 6
            ' retreive column names if supplied and all values in brackets etc
            vlist = text_between_brak(sql, len_start)
        Else
            'insert with just select (with no brackets)
            vlist = ""
            len2 = findstring(sql, 1, outlen, " select", True, "", False, "", False, True)
            ' clist2 holds everything from "select" onward, which is formatted later as a full
            ' query.
            If len2 > 0 Then clist2 = Trim(Mid(sql, len2 + 1))
        End If
        ' Neither VALUES nor SELECT was found, so the statement is returned unformatted.
        If vlist = "" And clist2 = "" Then Return retsql
        ' retreive all values in brackets etc
        clist = Left(sql, len2 - 1)
        len_start = 1
        str = text_between_brak(clist, len_start)
        ' find first bracket and remove it
        If str <> "" Then clist = text_before(clist, "(")
        ' reconstruct insert section of sql e.g. insert into table
        retsql = clist

        If str <> "" Then
            ' add syntax for column names 
            retsql = retsql & "("
            ' Each column goes on its own line, 9 spaces in; the last one closes the bracket.
            valslist = splitup_line_coll(str, ",", True, True, True, "", False, False, False, False)
            For i = 1 To valslist.Count
                retsql = retsql & vbCrLf & Space(9) & valslist.Item(i) & IIf(i < valslist.Count, ",", ")")
            Next
        End If
        'add a select clause
        If clist2 <> "" Then
            retsql = retsql & vbCrLf & format_sql_select(db, clist2, 0, False)
        End If
        If vlist <> "" Then
            vcoll = splitup_line_coll(vlist, ",", True, True, True, "", False, False, False, False)
            ' loop through values adding them to sql
            retsql = retsql & vbCrLf & "Values("
            For i = 1 To vcoll.Count
                ' find length so that values line up under one another
                len2 = EVALROWS - Len(vcoll.Item(i))
                If len2 < 1 Then len2 = 1
                ' if number of columns = number of values then add column names as comments
                str = ""
                If Not valslist Is Nothing Then If i <= valslist.Count Then str = Space(len2) & "-- " & valslist.Item(i)
                retsql = retsql & vbCrLf & Space(9) & vcoll.Item(i) & IIf(i < vcoll.Count, ",", ")") & str
            Next
            Return retsql & vbCrLf
        End If
        Return retsql
err_proc:
        err_msg_simple("format_sql_insert", Err.Description, "")
        Return retsql
    End Function

    ''' <summary>
    ''' Splits a CREATE VIEW into its header, its SELECT body and an optional trailing WITH ...
    ''' option. The body goes through format_sql_select and the three parts are joined with line
    ''' breaks.
    ''' </summary>
    Public Function format_sql_view(ByRef db As AQTDatabase, ByRef sql As String) As String
        'adds carraidges returns etc to SQL to be executed against the db
        'this is broken down into sections and each section processed
        'to add what is required
        On Error GoTo err_proc

        Dim ilen As Integer
        Dim start, attribs, viewtext, lsql, bsql, vsql As String
        Dim csvwords(2) As String
        Dim i As Short
        ilen = 0
        start = "" : attribs = ""
        Call init_array(csvwords)
        lsql = ""
        start = "" : bsql = "" : vsql = "" : viewtext = ""

        ilen = findstring(sql, 1, outlen, " select ", False, "", False, "", False, True)
        'also do "(select " for views which start that way - needed for SQL Server
        If ilen = 0 Then ilen = findstring(sql, 1, outlen, "(select ", False, "", False, "", False, True)
        ' For databases whose aqt_type is "R", the short keyword " sel " is also accepted as the
        ' start of the body.
        If ilen = 0 And db.aqt_type = "R" Then ilen = findstring(sql, 1, outlen, " sel ", False, "", False, "", False, True)
        If ilen > 0 Then
            ' start is the header up to and including the character before the select keyword, and
            ' vsql is the body from the keyword on.
            start = Left(sql, ilen)
            vsql = Mid(sql, ilen + 1)
            'see if any options on the create view
            '(col1, col2....)
            ilen = InStr(start, "(")
            ' If the header has a bracketed column list, each column is put on its own line, 9
            ' spaces in. start keeps the text from ")" onward, so the closing bracket follows the
            ' last column.
            If ilen > 0 Then
                bsql = Left(start, ilen)
                start = Mid(start, ilen + 1)
                start = clean_text(start, 0)
                ilen = InStr(start, ")")
                If ilen > 0 Then
                    attribs = Left(start, ilen - 1)
                    start = Mid(start, ilen)
                    'Here only getting columns
                    words_count = splitup_line_simple(attribs, ",", 1000, words, True, False, True, False, "", False, False, False)
                    'needed to reset attribs
                    attribs = ""
                    For i = 1 To words_count
                        attribs = attribs & Space(9) & words(i) & IIf(i < words_count, "," & vbCrLf, "")
                    Next
                End If
                start = bsql & vbCrLf & attribs & start
            End If
            'split view given into SQL ans attribs
            'need to get the end bit, check option after main select
            ilen = InStrRev(vsql, " with ", -1, vbTextCompare)
            If ilen > 0 Then
                Call splitup_line_simple(Mid(vsql, ilen + 6), " ", 2, csvwords, True, True, True, True, "", False, False, False)
                If StrComp(csvwords(1), "check", vbTextCompare) = 0 Or StrComp(csvwords(2), "check", vbTextCompare) = 0 _
                  Or StrComp(csvwords(1), "read", vbTextCompare) = 0 Then
                    lsql = Mid(vsql, ilen + 1)
                    vsql = Left(vsql, ilen)
                End If
            End If
            ' format the selecy sql
            bsql = format_sql_select(db, vsql, 0, False)
            ' add car returns to the whole sql
            viewtext = start & vbCrLf & bsql
            If Len(lsql) > 0 Then format_sql_view = viewtext & vbCrLf & lsql Else format_sql_view = viewtext
        Else
            'no view created just return sql
            Return sql
        End If
        Exit Function
err_proc:
        err_msg_simple("format_sql_view", Err.Description, "")
        Return sql
    End Function

    ''' <summary>
    ''' Returns the first ODBC_ColType in the group whose display name matches coltype after both
    ''' are normalised. Returns Nothing when coltype is Nothing or nothing matches.
    ''' </summary>
    Public Function get_column_typeno(ByRef dbg As AQTDBGroup, ByRef coltype As String) As ODBC_ColType
        Dim g As ODBC_ColType
        Dim temp1, temp2 As String
        If coltype Is Nothing Then Return Nothing
        temp1 = removeinbrak(coltype)
        temp1 = fix_coltype(temp1)
        get_column_typeno = Nothing
        For Each g In dbg.ODBC_ColTypes
            temp2 = LCase(g.disp_name)
            ' Display names are lowercased and "char(" becomes "character(" before fix_coltype, so
            ' both sides end up with the same spelling.
            temp2 = Replace(temp2, "char(", "character(", , , CompareMethod.Binary)
            If StrComp(temp1, fix_coltype(temp2), CompareMethod.Text) = 0 Then
                get_column_typeno = g
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Lowercases and trims the name, then replaces "char" with "character" only when the first
    ''' "char" is followed by "(", a space or the end. So "char(10)" becomes "character(10)" and
    ''' "varchar" becomes "varcharacter", while "chart" stays as it is. A bare "int" becomes
    ''' "INTEGER"; the uppercase result still matches because callers compare with
    ''' CompareMethod.Text.
    ''' </summary>
    Public Function fix_coltype(ByVal coltype As String) As String
        Dim p As Short
        Dim temp As String
        coltype = coltype.Trim.ToLower
        p = InStr(coltype, "char", CompareMethod.Text)
        If p > 0 Then
            temp = Mid(coltype, p + 4, 1)
            If temp = "(" Or temp = " " Or temp = "" Then
                coltype = Replace(coltype, "char", "character")
            End If
        End If
        If coltype = "int" Then coltype = "INTEGER"
        Return coltype
    End Function

    ''' <summary>
    ''' Adds one column pair to a foreign key in f_keys. The key is identified by database, schema
    ''' and table on both sides plus the key name, so calling this once per column in order builds
    ''' multi-column keys with their columns in call order.
    ''' </summary>
    Public Sub get_fk_addone(ByRef db As AQTDatabase, ByRef newfk As fkobj, ByRef col1 As String, ByRef col2 As String)
        Dim f As fkobj
        Dim c As fkcolobj
        For Each f In f_keys
            If f.pk_dbname = newfk.pk_dbname And f.pk_schema = newfk.pk_schema And f.pk_tabname = newfk.pk_tabname _
                And f.fk_dbname = newfk.fk_dbname And f.fk_schema = newfk.fk_schema And f.fk_tabname = newfk.fk_tabname _
                And f.f_kname = newfk.f_kname Then GoTo add_col
        Next
        f = New fkobj
        f_keys.Add(f)
        f.pk_dbname = newfk.pk_dbname
        f.pk_schema = newfk.pk_schema
        f.pk_tabname = newfk.pk_tabname
        f.fk_dbname = newfk.fk_dbname
        f.fk_schema = newfk.fk_schema
        f.fk_tabname = newfk.fk_tabname
        f.f_kname = newfk.f_kname
        f.upd_rule = newfk.upd_rule
        f.del_rule = newfk.del_rule
        f.pk_fullname = get_tabname(db, f.pk_schema, f.pk_tabname, False, "", False, False, "")
        f.fk_fullname = get_tabname(db, f.fk_schema, f.fk_tabname, False, "", False, False, "")
        f.cols.Clear()
' Reached either by falling through with the new entry or by jumping from the loop, with f set to
' the existing matching key.
add_col:
        c = New fkcolobj
        f.cols.Add(c)
        c.pk_colname = col1
        c.fk_colname = col2
    End Sub

End Module
