' Loads a database group's configuration into an AQTDBGroup, reading semicolon-delimited lines
' from a text file, or from the in-memory default_ini lines when no file name is given.
' load_system_info reads one line at a time and lets splitup_line split it into the shared words
' array and words_count. It then dispatches on the first field to a labelled block, which fills
' one part of dbg and moves on to the next line. Lines whose first field is not a keyword are read
' according to the section state in sect_title, which the preceding menu1, menu2, menu3 or queries
' header sets, so those headers must come before their entry lines. Parameter problems are
' reported for each line and loading carries on, while runtime errors end the load through the
' error handler; load_system_sql runs only when the loop finishes.
Option Strict Off
Option Explicit On
Imports System.Threading.WaitHandle
Imports System.Reflection
Imports System.Math
Imports System.Runtime.InteropServices
Partial Module Module1

    ''' <summary>
    ''' Fills dbg from the file named by fname. An empty fname reads default_ini instead, and a name
    ''' that IsDLFile recognises is first fetched from the repository. Neither ByRef parameter is
    ''' reassigned here.
    ''' </summary>
    Public Sub load_system_info(ByRef dbg As AQTDBGroup, ByRef fname As String)

        Dim lfnum As Short 'number of opened system config file
        Dim sect_title As String 'type of info in current section
        ' Becomes True at the first func line. From then on, lines whose first field is not a
        ' known keyword are skipped instead of being read as menu or query lines.
        Dim in_nonodbc_area As Boolean
        Dim parmerrors As Boolean 'true if there are errors in processing parms for one line
        Dim parmerrtext As String 'text description of error
        Dim linenum As Short 'count of number of lines read from input
        Dim line As String 'scratch input line
        Dim save_line As String 'save current input line
        Dim flag As Short
        Dim eof_flag As Boolean 'flags eof of input file
        Dim i As Short 'counter
        Dim j As Short 'scratch var
        Dim nodeno As Short 'node # for this line
        Dim objlistno As Short ' temp object list number
        Dim objdetailno As Short 'temp object detail number
        Dim temp_query_num As Short 'temp query number
        Dim number_string As String 'string from Val function
        Dim line_type As String 'type of line - query, menu1, menu2, etc
        Dim more_names1, more_names2 As String
        Dim stmp1, stmp2, stmp3, stmp4, stmp5, stmp6 As String ' scratch variables
        Dim objqnum, timestamp_string, query_flag As String
        Dim coltitle As String ' readonly grid column heading
        Dim queryname As String ' extra query name
        Dim query_lines As String
        Dim file_error_msg As String
        Dim exsysquery As ExSysQuery
        Dim exsyscol As ExSysQueryCol
        Dim temp_exsyscol As ExSysQueryCol
        Dim tmp_objecttree As AQTCfgObjTree
        Dim tmp_objectlist As AQTCfgObjList
        Dim tmp_objectdetailentry As AQTCfgObjDetailEntry
        Dim tmp_objectdetail As AQTCfjObjDetail
        Dim coltype As String
        Dim tmpcollist As String
        Dim tmpconvfunc As String
        Dim temp_str As String
        Dim temp_querylist As Collection
        Dim temp_sysqueries As Collection
        Dim typeno As Integer
        Dim tlist_count As Short
        Dim charpos As Short
        Dim tmp_odbc_coltype As ODBC_ColType
        Dim tmp_object_type As AQTCfgObjectTypes
        Dim tmp_object_xref As AQTCfgObjectXref
        Dim tmp_object_search As AQTCfgObjectSearch
        Dim tmp_option As AQTCfgOptions
        Dim tmp_sqlparse As AQTDBGroup.AQTsqlparse
        Dim tmp_coltypeinfo As AQTDBGroup.datafind_column_type
        Dim exist As Boolean
        Dim k As Short
        Dim tmp_typeconv As AQTDBGroup.typeconv
        Dim tmp_funcinfo As AQTCfgFunc
        Dim tmp_consts As AQTCfgConst
        Dim colon_pos As Short
        Dim tmp_func As String
        Dim tmp_length As String
        Dim expl
        Dim tmp_dispcoltype As display_coltype
        Dim exactmatch As Boolean
        Dim tablequery_str As String
        Dim tmp_select_keywords As String
        Dim tmp_str As String
        Dim foundid As Boolean
        Dim startlook As Integer
        Dim linelen As Integer
        Dim scratch_words(5) As String

        Dim procname As String

        'If we get an error, have to close the file

        On Error GoTo err_load_sys_info

        ' tmp_objectlist and tmp_objectdetail start as Nothing. Menu2 and menu3 header lines
        ' replace them, and the entry lines of those sections add to whichever object the latest
        ' header created.
        tmp_objectlist = Nothing
        tmp_objectdetail = Nothing
        i = 0
        exactmatch = False
        in_nonodbc_area = False
        nodeno = 0
        linenum = 0
        line = ""
        save_line = ""
        sect_title = ""
        number_string = ""
        stmp1 = ""
        parmerrtext = ""
        charpos = 0
        eof_flag = False
        flag = 0
        tlist_count = 0

        init_array(scratch_words)
        tmp_length = ""
        tmp_func = ""
        ' Collection is a reference type, so adding to temp_sysqueries adds directly to
        ' dbg.sysqueries, which the schemalist lines later search.
        temp_sysqueries = dbg.sysqueries
        procname = "load_system_info"

        If dbug Then mod_trace(procname, fname, "", "", "", "", "", "", "")

        in_nonodbc_area = False

        'Open the system config file

        'If file name is a document locator file, then read the file from the
        'repository.

        If fname <> "" Then
            ' For a repository file, DLGetFileFromRepository returns the path that is then opened
            ' into file_error_msg. errmsg is not declared in this method, and any text in it stops
            ' the load before a file is opened.
            If IsDLFile(fname) Then
                file_error_msg = DLGetFileFromRepository(fname, errmsg, False)
                If errmsg <> "" Then
                    err_msg(errmsg)
                    Return
                End If
            Else
                file_error_msg = fname
            End If
            ' FreeFile supplies an unused file number. The file stays open for the whole loop and
            ' is closed after it or in the error handler.
            lfnum = FreeFile()
            FileOpen(lfnum, file_error_msg, OpenMode.Input)
        End If

        linenum = 0
        eof_flag = False

        Do While Not eof_flag 'read each line

            linenum = linenum + 1

            If fname <> "" Then
                ' EOF is tested after the read, so the last line of the file is still processed in
                ' this pass.
                line = LineInput(lfnum)
                eof_flag = EOF(lfnum)
            Else
                ' default_ini is indexed from 1 by linenum, and reading stops once linenum reaches
                ' its Count, so each stored line is processed once.
                line = default_ini.Item(linenum)
                eof_flag = linenum >= default_ini.Count
            End If

            ' save_line keeps the line text for the error message at parmnumbererror.
            save_line = line

            ' Lines starting with an apostrophe are comments, but three prefixes act as
            ' directives: 'noparms turns off dbg.useparms, 'aqtprocparms turns on
            ' dbg.aqtprocparms, and 'v6 ends reading.
            If Left(line, 1) = "'" Then ' check for comment
                If Mid(line, 2, 7) = "noparms" Then dbg.useparms = False
                If Mid(line, 2, 12) = "aqtprocparms" Then dbg.aqtprocparms = True

                ' Exit Do skips the rest of the input, so nothing after a 'v6 line is loaded, but
                ' the file is still closed and load_system_sql still runs.
                If Mid(line, 2, 2) = "v6" Then Exit Do ' marks end of v5 config file and starts v6 config info

            Else 'parse line into fields

                If Trim(line) = "" Then Continue Do ' skip blank lines

                ' splitup_line fills the shared words array and words_count that every branch
                ' below reads.
                splitup_line(line, ";", False, True)

                'select case based on line type (query, menu 1, menu 2, menu 3)

                line_type = words(1)
                ' Known keywords jump by GoTo to their labelled blocks. Each block ends with
                ' Continue Do, so control never runs on into the next block.
                Select Case line_type
                    Case "func" 'conversion function list
                        GoTo conv_line
                    Case "const" 'object name constant
                        GoTo const_line
                    Case "tablist"
                        GoTo tablist_line
                    Case "type"
                        GoTo type_line
                    Case "obj"
                        GoTo obj_line
                    Case "objxref"
                        GoTo objxref_line
                    Case "db2advis"
                        GoTo db2advis_line
                    Case "db2exfmt"
                        GoTo db2exfmt_line
                    Case "sysquery"
                        GoTo sysquery_line
                    Case "dblist"
                        GoTo dblist_line
                    Case "dbms"
                        GoTo dbms_line
                    Case "explain" 'explain query
                        GoTo explain_line
                    Case "displaycol"
                        GoTo displaycol_line
                    Case "schemalist"
                        GoTo schemalist_line
                    ' A menu4 line stores nothing here; the loop simply moves on to the next line.
                    Case "menu4"
                        'Read the next line, it has the options
                        Continue Do
                    Case "objsearch"
                        GoTo objsearch_line
                    Case "options"
                        GoTo options_line
                    Case "keywords" 'sql keywords
                        GoTo keywords_line
                    Case "disconnect"
                        GoTo disconnect_line
                    Case "sqlparse"
                        GoTo sqlparse_line
                    Case "datafind"
                        GoTo datafind_line
                    Case "typeconv"
                        GoTo typeconv_line
                    Case Else
                        'must be query or odbc config line - continue processing line
                        If in_nonodbc_area Then 'no info in this area applies to this dbms - get out of case statement
                            ' Once a func line has set in_nonodbc_area, section headers and entry
                            ' lines alike are ignored, so all menu and query definitions must
                            ' appear before the first func line.
                            Continue Do
                        Else
                            ' Section headers only set sect_title (menu2 and menu3 also create the
                            ' container object); the entry lines that follow are handled by the
                            ' final Else branch below.
                            If line_type = "menu1" Then 'menu 1 configuration line
                                sect_title = "m1"
                                Continue Do
                            ElseIf line_type = "menu2" Then 'menu 2 configuration line
                                sect_title = "m2"
                                ' words(2) must be numeric and becomes the menu number. If it is
                                ' not, the error is reported and no list is created, so the
                                ' following m2 entries go to whichever list was created last.
                                number_string = words(2)
                                If Not IsNumeric(number_string) Then
                                    parmerrtext = "Parameter 2 is not numeric: " & number_string
                                    GoTo parmnumbererror
                                Else
                                    tmp_objectlist = New AQTCfgObjList
                                    tmp_objectlist.menunum = CShort(number_string)
                                    tmp_objectlist.header = words(3)
                                    dbg.ObjList.Add(tmp_objectlist)
                                End If
                                Continue Do
                            ElseIf line_type = "menu3" Then 'menu 3 configuration line
                                sect_title = "m3"
                                number_string = words(2)
                                tmp_objectdetail = New AQTCfjObjDetail
                                tmp_objectdetail.header = words(3)
                                'figure out parm list
                                For flag = 1 To 5
                                    If words(3 + flag) = "*" Or words(3 + flag) = "@" Then 'this is the special flag to display the object name - in the middle
                                        tmp_objectdetail.flag = words(3 + flag)
                                        Exit For
                                    End If
                                    tmp_objectdetail.obj_type(flag) = words(3 + flag)
                                Next flag
                                dbg.ObjDetails.Add(tmp_objectdetail)
                                Continue Do
                            ElseIf line_type = "queries" Then 'start of queries
                                sect_title = "q"
                                Continue Do
                            Else 'normal query processing
                                ' In the queries section the first field is the query number, and
                                ' the first letter of the second field, upper-cased, is its type
                                ' letter.
                                If sect_title = "q" Then 'queries
                                    exsysquery = New ExSysQuery
                                    number_string = words(1)
                                    ' A non-numeric query number skips the line through
                                    ' parmnumbererror before anything is added.
                                    If Not IsNumeric(number_string) Then
                                        parmerrtext = "Parameter 1 not numeric: " & number_string
                                        GoTo parmnumbererror
                                    Else
                                        temp_query_num = CShort(Val(number_string))
                                        exsysquery.querynum = temp_query_num
                                    End If
                                    ' The query is added to dbg.sysqueries before its remaining
                                    ' fields are parsed, so a later column error still leaves a
                                    ' partly filled query in the list.
                                    temp_sysqueries.Add(exsysquery)
                                    'set mode flag based on column 2
                                    line_type = UCase(Left(words(2), 1))
                                    ' Some type letters also record the query number in a
                                    ' dedicated dbg field. The letter stored as the query type can
                                    ' be rewritten here: B becomes O when words(4) is 'B', and K
                                    ' becomes M.
                                    Select Case line_type
                                        Case "A" 'access query
                                            dbg.acc_query = temp_query_num
                                        Case "B" 'access query2
                                            dbg.acc_query2 = temp_query_num
                                            If words(4) = "B" Then
                                                line_type = "O"
                                            End If
                                        Case "C" 'read-only grid
                                            dbg.col_query(1) = temp_query_num ' column info
                                            dbg.col_query(2) = temp_query_num 'data

                                            ' Type C uses the same query for column info and data.
                                            ' A second character in words(2) becomes the parameter
                                            ' type, so 'C*' gives col_parms(1) = '*'.
                                            If Len(words(2)) > 1 Then ' get parm type-     STMT (star) or blank )
                                                dbg.col_parms(1) = Mid(words(2), 2, 1)
                                            Else
                                                dbg.col_parms(1) = ""
                                            End If
                                            dbg.col_parms(2) = 0 'number of parms - 0 for now
                                        Case "E" 'isam read query
                                            dbg.col_query(2) = temp_query_num ' data
                                            dbg.col_parms(2) = ""
                                        Case "F" 'access second ODBC query
                                            ' The first F query fills slot 3. Every later F query
                                            ' overwrites slot 4, because slot 3 is then no longer
                                            ' 0.
                                            If dbg.col_query(3) = 0 Then
                                                dbg.col_query(3) = temp_query_num ' column info
                                                dbg.col_parms(3) = ""
                                            Else
                                                dbg.col_query(4) = temp_query_num
                                                dbg.col_parms(4) = ""
                                            End If
                                        Case "K" 'primary key query
                                            dbg.pk_query = temp_query_num
                                            line_type = "M"
                                        Case "P"
                                            dbg.proc_query = temp_query_num
                                        Case "U"
                                            dbg.acc_user = temp_query_num
                                        Case "R"
                                            dbg.acc_role = temp_query_num
                                        Case "W"
                                            dbg.view_query = temp_query_num
                                        Case "Z" 'explain queries - put in list
                                            ' exist starts True and is cleared when the number is
                                            ' already in expl_queries, so each explain query
                                            ' number is added once even if several Z lines use it.
                                            exist = True
                                            For Each k In dbg.expl_queries
                                                If k = temp_query_num Then exist = False
                                            Next
                                            If exist Then
                                                dbg.expl_queries.Add(temp_query_num)
                                            End If
                                    End Select
                                    exsysquery.type = line_type
                                    ' The second character of words(2), if any, is kept as the
                                    ' query's parameter type for every type letter, not only C.
                                    If Len(words(2)) > 1 Then exsysquery.parm_type = Mid(words(2), 2, 1)
                                    'if label starts with (, must have a show if condition
                                    exsysquery.label = words(3)
                                    ' A '(flag=...)' prefix is removed first. For
                                    ' '(flag=abc)Tables' the ')' is at position 10, so Mid from 7
                                    ' for 3 characters gives flag 'abc' and the label becomes
                                    ' 'Tables'.
                                    If exsysquery.label.StartsWith("(flag=") Then
                                        charpos = InStr(exsysquery.label, ")")
                                        If charpos > 0 Then
                                            exsysquery.flag = Mid(exsysquery.label, 7, charpos - 7)
                                            exsysquery.label = Mid(exsysquery.label, charpos + 1)
                                        End If
                                    End If
                                    ' A remaining '(...)' prefix is taken as the show-if
                                    ' condition, so '(x=1)Tables' gives showif 'x=1' and label
                                    ' 'Tables'. Both prefixes may appear together, flag first.
                                    If exsysquery.label.StartsWith("(") Then
                                        charpos = InStr(exsysquery.label, ")")
                                        If charpos > 0 Then 'get showif condition, remove from string
                                            exsysquery.showif = Mid(exsysquery.label, 2, charpos - 2)
                                            exsysquery.label = Mid(exsysquery.label, charpos + 1)
                                        End If
                                    End If
                                    ' words(4) holds the query text; column definitions follow in
                                    ' pairs from words(5).
                                    exsysquery.text = words(4)

                                    ' Pair i uses words(2i+3) for the title and words(2i+4) for
                                    ' the width, so i=1 reads words(5) and words(6). Reading stops
                                    ' at the first empty width field, past words_count, or after
                                    ' EVALROWS pairs.
                                    For i = 1 To EVALROWS
                                        'col title:col width, col title:col width, etc
                                        If words(i * 2 + 4) = "" Or i * 2 + 4 > words_count Then Exit For
                                        temp_exsyscol = New ExSysQueryCol("")
                                        temp_exsyscol.title = words(i * 2 + 3) 'get comma-delimtied title list
                                        If words(i * 2 + 4) = "" Then
                                            parmerrtext = "Parameter " & i * 2 + 3 & " is unmatched: " & words(i * 2 + 3)
                                            GoTo parmnumbererror
                                        End If
                                        ' The width field is split at ':' into a length part,
                                        ' which must be numeric, and a function part.
                                        split_two(words(i * 2 + 4), ":", tmp_length, tmp_func, True)
                                        temp_exsyscol.func = tmp_func
                                        If IsNumeric(tmp_length) Then
                                            temp_exsyscol.length = CShort(tmp_length)
                                        Else
                                            ' A non-numeric length reports the line and stops
                                            ' reading its columns. Columns already added stay on
                                            ' the query.
                                            parmerrtext = "Length field (parameter " & i * 2 + 4 & ") not numeric: " & words(i * 2 + 4)
                                            GoTo parmnumbererror
                                        End If
                                        exsysquery.cols.Add(temp_exsyscol)
                                    Next i

                                    '----------------------------------------
                                ElseIf sect_title = "m1" Then 'menu 1 config lines
                                    tmp_objecttree = New AQTCfgObjTree
                                    stmp1 = UCase(words(4))
                                    ' With tablesonly set, menu1 entries whose type in words(4) is
                                    ' not a table type are dropped before any field is set.
                                    If tablesonly Then 'ignore info not relating to tables
                                        If Not is_tabletype(stmp1) Then Continue Do
                                    End If
                                    ' key is the 1-based position the entry will take in
                                    ' dbg.ObjTree, for example 4 when three entries are already
                                    ' loaded. Skipped or rejected entries do not use up a key.
                                    tmp_objecttree.key = CShort(dbg.ObjTree.Count + 1)
                                    tmp_objecttree.title = words(1)
                                    tmp_objecttree.query = CShort(words(2))
                                    tmp_objecttree.type = UCase(words(4))
                                    ' A blank type is stored as "X". Any words(5) value other than
                                    ' 'N' is stored as 'Y'.
                                    If Len(Trim(tmp_objecttree.type)) = 0 Then tmp_objecttree.type = "X"
                                    tmp_objecttree.Schema = IIf(words(5) = "N", "N", "Y")
                                    tmp_objecttree.ShowIf = words(6)
                                    number_string = words(3)
                                    If Not IsNumeric(number_string) Then
                                        parmerrtext = "Parameter 3 is not numeric: " & number_string
                                        GoTo parmnumbererror
                                    End If
                                    ' words(3) must be a number from 1 to 100. The checks come
                                    ' before the Add, so a rejected line leaves ObjTree unchanged.
                                    If CDbl(number_string) < 1 Or CDbl(number_string) > 100 Then
                                        parmerrtext = "Parameter 3 is out of range: " & number_string
                                        GoTo parmnumbererror
                                    End If
                                    tmp_objecttree.showmenu = CShort(number_string)
                                    dbg.ObjTree.Add(tmp_objecttree)

                                ElseIf sect_title = "m2" Then 'menu 2 config lines
                                    ' Entries are appended to the list created by the most recent
                                    ' menu2 header; queryflag is stored in lower case.
                                    Dim temp_objectlistentry As New AQTCfgObjListEntry
                                    temp_objectlistentry.title = words(1)
                                    temp_objectlistentry.query = CShort(words(2))
                                    temp_objectlistentry.objtype = words(3)
                                    temp_objectlistentry.ShowIf = words(4)
                                    temp_objectlistentry.chartname = words(5)
                                    temp_objectlistentry.queryflag = words(6).ToLower
                                    tmp_objectlist.ObjListEntry.Add(temp_objectlistentry)
                                ElseIf sect_title = "m3" Then 'menu 3 config lines
                                    ' The entry is added to the latest menu3 detail before its
                                    ' fields are set. Because it is an object reference, the
                                    ' values assigned afterwards still show in the collection.
                                    Dim temp_objectdetailentry As New AQTCfgObjDetailEntry
                                    tmp_objectdetail.ObjDetailEntry.Add(temp_objectdetailentry)
                                    temp_objectdetailentry.title = words(1)
                                    ' Val turns a non-numeric query field into 0 without raising
                                    ' an error, and a non-numeric words(3) leaves popmenu at its
                                    ' default.
                                    temp_objectdetailentry.query = Val(words(2))
                                    If IsNumeric(words(3)) Then
                                        temp_objectdetailentry.popmenu = CShort(words(3))
                                    End If
                                    temp_objectdetailentry.entry_obj_type = words(4)
                                    temp_objectdetailentry.ShowIf = words(5)
                                    temp_objectdetailentry.chartname = words(6)
                                End If
                            End If
                        End If
                End Select
                ' Ends handling of keyword-less lines so that control does not fall into
                ' conv_line.
                Continue Do
conv_line:

                ' Once set, in_nonodbc_area stays True for the rest of the input (see the Case
                ' Else branch above).
                in_nonodbc_area = True 'nothing after conversion functions applies to other dbmss

                'first column is coltype, second is func, third is function from_type and to_type, fourth is function,
                '  fifth is function from_type and to_type, etc.

                If Right(words(2), 1) = "*" Then
                    ' A trailing '*' on the column type is stripped and marks every function on
                    ' this line as an exact match; for 'char*' the stored type is 'char'.
                    words(2) = Left(words(2), Len(words(2)) - 1)
                    exactmatch = True
                Else
                    exactmatch = False
                End If

                ' From words(3) on, fields pair a function text with its destination type. For
                ' 'func;char;rtrim(x);varchar', one entry gets text 'rtrim(x)', funcname 'rtrim'
                ' (the text before the first '(') and to_type 'varchar'.
                For i = 3 To words_count Step 2 'get functions and from/to info

                    tmp_funcinfo = New AQTCfgFunc
                    tmp_funcinfo.coltype = words(2)
                    tmp_funcinfo.text = words(i)
                    tmp_funcinfo.to_type = words(i + 1) 'destination type for this parms
                    charpos = InStr(words(i), "(")
                    If charpos > 0 Then
                        tmp_funcinfo.funcname = Left(words(i), charpos - 1)
                    Else
                        tmp_funcinfo.funcname = words(i)
                    End If
                    tmp_funcinfo.exactmatch = exactmatch
                    dbg.funcs.Add(tmp_funcinfo)
                Next i

                Continue Do
                '---------------------------------------
const_line:

                ' The same '*' rule as for func lines applies, but every field from words(3) on
                ' becomes its own constant rather than part of a pair.
                If Right(words(2), 1) = "*" Then
                    words(2) = Left(words(2), Len(words(2)) - 1)
                    exactmatch = True
                Else
                    exactmatch = False
                End If

                For i = 3 To words_count 'get consts and from/to info

                    tmp_consts = New AQTCfgConst
                    tmp_consts.coltype = words(2)
                    tmp_consts.text = words(i)
                    tmp_consts.exactmatch = exactmatch

                    dbg.consts.Add(tmp_consts)
                Next i

                Continue Do
                '------------------------------------------
                'tablist - used to retrieve info from database
tablist_line:

                ' tablist lines fill dbg.tlist by position, counting up from 1. The final count is
                ' stored in dbg.tlist_count only after the loop.
                tlist_count = tlist_count + 1
                dbg.tlist(tlist_count).title = words(2) 'table title
                dbg.tlist(tlist_count).sql = words(3) 'sql to get values

                Continue Do
                '-------------------------------------------------------
                'odbc column type definitions
type_line:

                ' An existing column type with the same name is reused and overwritten, so a later
                ' type line replaces an earlier definition instead of adding a duplicate.
                tmp_odbc_coltype = get_column_typeno(dbg, words(2))
                If tmp_odbc_coltype Is Nothing Then
                    tmp_odbc_coltype = New ODBC_ColType
                    dbg.ODBC_ColTypes.Add(tmp_odbc_coltype)
                End If

                tmp_odbc_coltype.Name = words(2)
                ' The default display name drops parentheses, so 'char()' becomes 'char'; a
                ' non-empty words(6) replaces it.
                tmp_odbc_coltype.disp_name = Replace(Replace(words(2), "(", ""), ")", "")
                ' 'y' is compared without regard to case, so 'Y' also sets has_length or
                ' has_scale, and any other value clears them. Val gives 0 for a non-numeric dtype.
                tmp_odbc_coltype.has_length = StrComp(words(3), "y", CompareMethod.Text) = 0
                tmp_odbc_coltype.has_scale = StrComp(words(4), "y", CompareMethod.Text) = 0
                tmp_odbc_coltype.dtype = CShort(Val(words(5)))
                If words(6) <> "" Then tmp_odbc_coltype.disp_name = words(6)
                tmp_odbc_coltype.from_cfg = True
                tmp_odbc_coltype.two_length_fields = is_yes(words(7))

                Continue Do
                '---------------------------------------
obj_line:
                'object types in database

                tmp_object_type = New AQTCfgObjectTypes
                tmp_object_type.Desc = words(2)
                tmp_object_type.type = words(3)
                dbg.object_types.Add(tmp_object_type)

                Continue Do
                '--------------------------------------

objxref_line:

                'xref of objects using dbms proc call_type
                tmp_object_xref = New AQTCfgObjectXref
                ' Val makes blank or non-numeric cross-reference and column numbers 0 instead of
                ' raising an error.
                tmp_object_xref.xrefno = CShort(Val(words(2)))
                tmp_object_xref.colno = CShort(Val(words(3)))

                ' Fields from words(4) up to words(SQL_ODBC_SQL_CONFORMANCE) are 'testval=objtype'
                ' pairs stored from index 1, so words(4) fills testval(1). A field without '='
                ' gets an empty testval, and its objtype is left unset.
                For flag = 4 To SQL_ODBC_SQL_CONFORMANCE
                    If words(flag) <> "" Then
                        charpos = InStr(words(flag), "=")
                        If charpos > 0 Then
                            tmp_object_xref.testval(flag - 3) = Left(words(flag), charpos - 1)
                            tmp_object_xref.objtype(flag - 3) = Mid(words(flag), charpos + 1)
                        Else
                            tmp_object_xref.testval(flag - 3) = ""
                        End If
                    Else
                        tmp_object_xref.testval(flag - 3) = ""
                    End If
                Next flag

                dbg.object_xref.Add(tmp_object_xref)

                Continue Do

                '----------------------------------------------
sysquery_line:

                'Syntax:  

                'sysquery     - specifies #s of queries used to create other queries from scratch
                'type    - type of query
                'query#  - query number used to create query
                '
                'type can be:   FK=foreign key in table, DEP=dependent tables PK

                temp_query_num = CShort(Val(words(3)))

                ' The query number from words(3) goes to the dbg field chosen by the lower-cased
                ' type, and unknown types are ignored. Because the type is lower-cased, Case
                ' AQT_SCHEMA matches only if that constant's value is in lower case.
                Select Case LCase(words(2))
                    Case "fk"
                        dbg.fktab_query = temp_query_num
                    Case "dep"
                        dbg.deptab_query = temp_query_num
                    Case "uniq"
                        dbg.uniq_query = temp_query_num
                    Case AQT_SCHEMA
                        dbg.schema_query = temp_query_num
                    Case "tables"
                        dbg.table_query = temp_query_num
                        dbg.table_query_tabtype = words(4)
                    Case "explainlist"
                        dbg.explain_list = temp_query_num
                    Case "explaincost"
                        dbg.explain_cost = temp_query_num
                    Case "mode"
                        dbg.mode_sql = temp_query_num
                        dbg.mode_showif = words(4)
                    Case "explaintstamp"
                        dbg.explain_timestamp = temp_query_num
                    Case "monswitch"
                        dbg.monitor_switches = temp_query_num
                    Case "oradbms"
                        ' oradbms keeps words(3) as text instead of the number parsed from it.
                        dbg.oradbms = words(3)
                End Select

                Continue Do
                '----------------------------------------------

dbms_line:

                ' Reads the line from character 6 on, just past a 'dbms;' prefix, instead of
                ' taking a split field.
                dbg.dbms_function = Mid(line, 6)

                Continue Do

dblist_line:

                dbg.dblist_query = words(2)

                Continue Do

db2advis_line:

                dbg.db2advis = words(2)

                Continue Do

db2exfmt_line:

                dbg.db2exfmt = words(2)

                Continue Do

explain_line:

                dbg.explain_sql = words(2)

                ' Fields from words(3) onward fill explain_sql_parms from index 1 up to
                ' SQL_ACCESSIBLE_PROCEDURES.
                For j = 1 To SQL_ACCESSIBLE_PROCEDURES
                    dbg.explain_sql_parms(j) = words(j + 2)
                Next j

                Continue Do

displaycol_line:

                tmp_dispcoltype = New display_coltype
                tmp_dispcoltype.coltype = words(2)
                tmp_dispcoltype.func = words(3)
                dbg.display_coltypes.Add(tmp_dispcoltype)

                Continue Do

schemalist_line:

                ' The query named in words(2) must already be loaded, so a schemalist line has to
                ' follow its query line. If no loaded query matches, the line is ignored.
                temp_query_num = CShort(Val(words(2)))

                'look through list of sys-defined queries for this one
                exsysquery = Nothing
                foundid = False
                For Each exsysquery In dbg.sysqueries
                    If exsysquery.querynum = temp_query_num Then
                        foundid = True
                        Exit For
                    End If
                Next
                If foundid Then exsysquery.schemalist_query = words(3)

                Continue Do

objsearch_line:

                tmp_object_search = New AQTCfgObjectSearch

                tmp_object_search.Title = words(2)
                ' A non-numeric query number reports the line and adds no search entry. words(5)
                ' goes through Val, so a blank right-grid query becomes 0.
                If IsNumeric(words(3)) Then
                    tmp_object_search.Query = CInt(words(3))
                Else
                    parmerrtext = "Query number invalid: " & words(3)
                    GoTo parmnumbererror
                End If
                tmp_object_search.ObjType = words(4)
                tmp_object_search.RightGridQuery = CShort(Val(words(5)))
                dbg.ObjSearches.Add(tmp_object_search)
                Continue Do


options_line:
                tmp_option = New AQTCfgOptions

                ' Option names are stored in lower case, and a value of '<b>' is stored as a
                ' single space.
                tmp_option.OptionName = words(2).ToLower
                tmp_option.OptionValue = words(3)
                If tmp_option.OptionValue = "<b>" Then
                    tmp_option.OptionValue = " "
                End If

                dbg.options.Add(tmp_option)
                Continue Do

keywords_line:
                ' Each keywords line replaces dbg.keywords with a new collection built from its
                ' comma-separated list, so only the last such line takes effect.
                dbg.keywords = splitup_line_coll(words(2), ",", True, False, False, "", False, False, False, False)
                Continue Do

disconnect_line:

                dbg.disconnect_errcodes = words(2)

                Continue Do

sqlparse_line:

                tmp_sqlparse = New AQTDBGroup.AQTsqlparse
                ' location is upper-cased, and only the first one or two space-separated words of
                ' words(3) are kept, also upper-cased. word2 is blank when there is only one word,
                ' and a line with no words adds nothing.
                tmp_sqlparse.location = words(2).ToUpper

                Dim templist As Collection
                templist = splitup_line_coll(words(3), " ", True, False, False, "", False, False, False, False)

                If templist.Count > 0 Then

                    tmp_sqlparse.word1 = templist(1).ToUpper
                    If templist.Count > 1 Then
                        tmp_sqlparse.word2 = templist(2).ToUpper
                    Else
                        tmp_sqlparse.word2 = ""
                    End If
                    dbg.sqlparse.Add(tmp_sqlparse)
                End If

                Continue Do

datafind_line:

                ' The four case collections are created on first use, so they stay Nothing if the
                ' input has no such line, and 'lower' keeps only the last value. Any other
                ' words(2) defines a column type group whose words(3) is split on commas.
                Select Case words(2)
                    Case "changecase"
                        If dbg.datafind_changecase Is Nothing Then dbg.datafind_changecase = New Collection
                        dbg.datafind_changecase.Add(words(3))
                    Case "caseon"
                        If dbg.datafind_caseon Is Nothing Then dbg.datafind_caseon = New Collection
                        dbg.datafind_caseon.Add(words(3))
                    Case "caseoff"
                        If dbg.datafind_caseoff Is Nothing Then dbg.datafind_caseoff = New Collection
                        dbg.datafind_caseoff.Add(words(3))
                    Case "caseq"
                        If dbg.datafind_caseq Is Nothing Then dbg.datafind_caseq = New Collection
                        dbg.datafind_caseq.Add(words(3))
                    Case "lower"

                        dbg.datafind_lower = words(3)
                    Case Else 'column type info
                        tmp_coltypeinfo = New AQTDBGroup.datafind_column_type
                        tmp_coltypeinfo.displayname = words(2) 'display name
                        tmp_coltypeinfo.coltypes = splitup_line_coll(words(3), ",", True, False, False, "", False, False, False, False)
                        tmp_coltypeinfo.searchtype = words(4)

                        tmp_coltypeinfo.CanDoCaseIndependentSearch = is_yes(words(5))
                        tmp_coltypeinfo.NumericType = is_yes(words(6))
                        tmp_coltypeinfo.searchstring = words(7)

                        dbg.datafind_types.Add(tmp_coltypeinfo)

                End Select
                Continue Do

typeconv_line:
                ' dbg.typeconvs is created on the first typeconv line, so it stays Nothing when
                ' the input has none.
                If dbg.typeconvs Is Nothing Then dbg.typeconvs = New Collection

                tmp_typeconv = New AQTDBGroup.typeconv
                tmp_typeconv.to_db_type = words(2)
                tmp_typeconv.from_type = words(3)
                tmp_typeconv.to_type = words(4)
                tmp_typeconv.to_len = words(5)
                tmp_typeconv.to_dec = words(6)
                dbg.typeconvs.Add(tmp_typeconv)
                Continue Do

parmnumbererror:

                ' Reports the line number, file name, the problem and the saved line text, then
                ' falls through to Loop, so the bad line is skipped and reading goes on.
                err_msg("Error processing line " & linenum & " in file " & fname & vbCr &
                            parmerrtext & vbCr & save_line)
            End If
        Loop

        ' Closes the input after normal loading; no close is attempted when fname is '?'.
        If fname <> "?" Then FileClose(lfnum)

        ' tlist_count and load_system_sql are reached only when the loop ends without a runtime
        ' error.
        dbg.tlist_count = tlist_count

        ' load_system_sql runs after every line is read, so it sees the complete configuration in
        ' dbg.
        load_system_sql(dbg)

        If dbug Then mod_trace(procname, "numlines=" & linenum, "", "", "", "", "", "", "")
        Exit Sub
err_load_sys_info:
        ' Restores the default cursor before the error message is shown.
        Cursor.Current = Cursors.Default

        If fname <> "?" Then FileClose(lfnum)

        ' Error 53 is the Visual Basic file-not-found code and is reported as a missing config
        ' file.
        If Err.Number = 53 Then
            err_msg("Could not find database config file " & fname & vbCr &
                    "System started in default mode")
        Else
            ' Other errors report the line number reached and the error code and text.
            ' load_system_sql is skipped, so dbg keeps only what was loaded before the error.
            err_msg("Error while loading system info in file " & fname & " (line number " & linenum &
                " Code=" & Str(Err.Number) & " Desc=" & Err.Description)
        End If
        If dbug Then mod_trace(procname, "error=" & Err.Description & " at line " & linenum, "", "", "", "", "", "", "")
        Exit Sub
        Resume Next
    End Sub


End Module
