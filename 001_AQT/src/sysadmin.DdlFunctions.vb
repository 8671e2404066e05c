' Helpers for generating DDL text for an admin object and its sub-objects: window captions and
' comment banners, a resolver for comma-separated function calls found in attribute text,
' column-alignment markers, and a commit block. Sub-object DDL is built in two passes that share
' state on each admsubobj: adm_flatten_subobjects_obj first stores each grid's rows as one
' delimited string, then adm_gen_ddl_subobject_obj splits that string back into entries and fills
' genned_sql. set_entry_case_obj changes parameter values in place before generation.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System
Imports Xceed.Grid


Partial Module sysadmin
    ''' <summary>
    ''' Mode strings that adm_set_caption_obj maps to a verb; any mode it does not recognise gives
    ''' an empty verb.
    ''' </summary>
    Public Const ADM_MODE_PROP As String = "prop"
    Public Const ADM_MODE_REDEF As String = "redef"

    Public Function adm_set_caption_obj(ByRef db As AQTDatabase, ByRef adm As admobj, ByRef Mode As String) As String
        On Error Resume Next
        'Select Case
        Dim verb As String

        Select Case Mode
            Case "new"
                verb = "Create "
            Case "alt"
                verb = "Alter "
            Case ADM_MODE_REDEF
                verb = "Redefine "
            Case ADM_MODE_PROP
                verb = "Properties of "
            Case Else
                verb = ""
        End Select
        ' The caption template is expanded against the object's own values, so a mode of "alt"
        ' gives a title like "<db name> - Alter <expanded caption>".
        Return db.Name & " - " & verb & adm_gen_sql_obj(db, adm.Caption, adm)
    End Function

    Function adm_do_colpos(ByRef sql As String) As String
        'positions col at coloff in orig SQL (for table cols)
        On Error GoTo err_

        Dim coloff As Short
        Dim i As Short
        Dim j As Short
        Dim addspaces As String

        ' A marker "$@(n)" means the text after it should start at column n, counted from the
        ' start of the whole string. Example: a marker at position 5 reading "$@(20)" is replaced
        ' by 15 spaces, so the next character lands at position 20.
        i = InStr(sql, "$@(")
        Do While i > 0
            j = InStr(i, sql, ")")
            If j = 0 Then Exit Do
            coloff = VB.Val(Mid(sql, i + 3, j - i - 3))
            ' If the text has already reached or passed the column, one space still separates the
            ' two parts.
            If i < coloff Then
                addspaces = Space(coloff - i)
            Else
                addspaces = " "
            End If
            sql = Left(sql, i - 1) & addspaces & Mid(sql, j + 1)
            ' The search restarts from the beginning because the replacement changes every later
            ' position.
            i = InStr(sql, "$@(")
        Loop
        adm_do_colpos = sql
        Exit Function

err_:
        ' After the error is reported, no value has been assigned to the function.
        err_msg_simple("adm_do_colpos", Err.Description, sql)

    End Function

    Function adm_do_function(ByRef db As AQTDatabase, ByRef s As String) As String
        ' handles functions included in object attributes, like
        ' coltype - arg1=type, arg2=length
        ' tabname - arg1=ownername
        On Error GoTo err_

        Dim words(20) As String
        Dim modlen As Integer
        Dim i As String
        Dim j As String
        Dim wordscnt As Short
        Dim defcnt As Short
        Dim q_info As query_info
        Dim def As String
        Dim def1 As String
        Dim delim As String
        Dim words2(20) As String
        Dim ownertype As String
        Dim k As Short

        adm_do_function = ""

        defcnt = 0
        def = ""

        ' words(1) holds the function name and words(2) onward its arguments. A result not set by
        ' a branch stays as the empty string assigned above.
        Call splitup_line_simple(s, ",", 20, words, False, True)

        Select Case LCase(words(1))
            Case "coltype"
                If words(2) = "" Then
                    Exit Function
                End If
                words(2) = removechar(words(2), """")
                ' Val ignores a trailing k or m, so the clamp is applied to the number only. A
                ' length of "10k" becomes 10240 and "2m" becomes 2097152.
                If VB.Val(words(3)) > VB.Val("2147483647") Then
                    words(3) = "2147483647"
                End If
                modlen = VB.Val(words(3))
                If LCase(Right(words(3), 1)) = "k" Then
                    modlen = modlen * 1024
                End If

                If LCase(Right(words(3), 1)) = "m" Then
                    modlen = modlen * 1024 * 1024
                End If

                adm_do_function = format_col_type_new(db, words(2), modlen, VB.Val(words(4)))
                ' For timestamps on these two database types, words(4) is used as the precision
                ' instead of the value from format_col_type_new. Precision 6 or 0 keeps the type
                ' text as given; any other value gives "TIMESTAMP(n)".
                If words(2).StartsWith("TIMESTAMP") And (db.aqt_type = "D" Or db.aqt_type = "3") Then
                    modlen = words(4)
                    If modlen = 6 Or modlen = 0 Then
                        adm_do_function = words(2)
                    Else
                        adm_do_function = "TIMESTAMP(" & modlen & ")"
                    End If
                    ' For type "3", whatever follows the first space in the type name is added
                    ' back. "TIMESTAMP WITH TIME ZONE" with precision 3 becomes "TIMESTAMP(3) WITH
                    ' TIME ZONE".
                    k = InStr(words(2), " ")
                    If db.aqt_type = "3" And k > 0 Then
                        adm_do_function = adm_do_function & Mid(words(2), k)
                    End If
                End If

            Case "db2type"
                adm_do_function = words(2)
                ' The text comparison ignores case, so VARCHAR and char both match. A words(3) of
                ' "0" or "B" then adds the FOR BIT DATA suffix.
                If InStr(1, words(2), "char", CompareMethod.Text) > 0 Then
                    If words(3) = "0" Or words(3) = "B" Then
                        adm_do_function = words(2) & " FOR BIT DATA"
                    End If
                End If

            Case "tabname"
                adm_do_function = get_tabname(db, words(2), words(3))

            Case "deftype390"
                adm_do_function = "1"
                def = words(2)
                Select Case def
                    Case "N", "I", "J"
                        Return "0"

                    Case "Y"
                        If words(3) = "Y" Then
                            Return "0"
                        End If
                End Select

            Case "def390"
                def = words(2)
                Select Case def
                    Case "N", "I", "J"
                        ' For N, I, J, Y and B the function still holds the empty string set at
                        ' the start, so no default text is produced. Codes other than those listed
                        ' return words(3) unquoted.
                        Return adm_do_function

                    Case "Y"
                        Return adm_do_function

                    Case "B"
                        Return adm_do_function

                    Case "U"
                        Return "USER"

                    Case "S"
                        Return "CURRENT SQLID"

                    Case "1"
                        Return "'" & words(3) & "'"

                    Case Else
                        Return words(3)

                End Select

            Case "beforefrom"
                q_info = Nothing
                Call splitsql_queryinfo(db, words(2), q_info)
                ' pos_from is the position of FROM found by splitsql_queryinfo. words(3) is
                ' spliced in just before it, and a query without FROM is returned unchanged.
                k = q_info.pos_from
                If k > 0 Then
                    adm_do_function = Left(words(2), k - 1) & " " & words(3) _
                        & Mid(words(2), k)
                Else
                    adm_do_function = words(2)
                End If

            Case "addquote"
                If words(2) <> "" Then

                    Return (format_literal_string_new(db.db_group, db, words(2), words(3)))

                Else
                    adm_do_function = ""
                End If

            Case "db2user"
                If StrComp(words(2), "PUBLIC", CompareMethod.Text) = 0 Then
                    Return ""
                End If
                ' Only the first letter of the owner type is checked. A letter other than U, G or
                ' R leaves the result empty.
                ownertype = Left(words(3), 1)
                Select Case ownertype
                    Case "U"
                        Return "user"
                    Case "G"
                        Return "group"
                    Case "R"
                        Return "role"
                End Select

            Case "list"
                ' Arguments are prefix, separator, suffix, then up to 16 items in words(5) to
                ' words(20), and empty items are skipped. Items a, "", b with prefix "(",
                ' separator ";" and suffix ")" give "(a;b)". If every item is empty, the result is
                ' empty with no prefix or suffix.
                wordscnt = 5
                Do While wordscnt <= 20
                    If Len(words(wordscnt)) > 0 Then
                        If Len(adm_do_function) > 0 Then
                            adm_do_function = adm_do_function & words(3)
                        End If
                        adm_do_function = adm_do_function & words(wordscnt)
                    End If
                    wordscnt = wordscnt + 1
                Loop
                If Len(adm_do_function) > 0 Then
                    Return (words(2) & adm_do_function & words(4))
                End If

            Case "lookupm"
                ' words(5) names a lookup query. If it resolves to nothing, the result is empty.
                def = adm_get_sql2(db, words(5))
                If Len(def) = 0 Then Exit Function
                def1 = Left(words(2), 1)
                ' A list wrapped in parentheses or braces loses its first and last characters
                ' before it is split on the delimiter in words(3).
                If def1 = "(" Or def1 = "{" Then
                    words(2) = Mid(words(2), 2, Len(words(2)) - 2)
                End If
                def1 = words(3)
                delim = words(4)
                i = words(6)
                j = words(7)
                defcnt = splitup_line_simple(words(2), def1, 20, words2, True)
                def1 = ""
                For wordscnt = 1 To defcnt
                    ' s is a ByRef parameter, so after this loop the caller's argument holds the
                    ' last looked-up value. Each value is joined with words(4) through concat.
                    s = adm_lookup_value(db, def, words2(wordscnt), i, j)
                    def1 = concat(def1, s, delim)
                Next wordscnt
                Return def1


            Case "informixdef"
                def = words(3)
                ' words(3) is a one-letter default code, and an empty code gives an empty result.
                If def = "" Then
                    Return ("")
                End If
                Select Case def
                    Case "U"
                        Return ("USER")
                    Case "C"
                        Return ("CURRENT")
                    Case "N"
                        Return ("NULL")
                    Case "T"
                        Return ("TODAY")
                    Case "S"
                        Return ("DBSERVERNAME")
                    Case "L"
                        wordscnt = VB.Val(words(4))
                        ' For literal defaults, the column type in words(4) is taken modulo 256.
                        ' Types 0, 7 and 10 to 16 drop the last character of words(2) and quote
                        ' it. Other types return the text after the first space, or the whole
                        ' value when there is no space.
                        wordscnt = wordscnt Mod 256
                        If wordscnt = 0 Or wordscnt = 7 Or (wordscnt >= 10 And wordscnt <= 16) Then
                            words(2) = remove_last_char(words(2))
                            Return ("'" & words(2) & "'")
                        End If
                        wordscnt = InStr(words(2), " ")
                        Return (Mid(words(2), wordscnt + 1))
                    Case Else
                        Return ("NULL")
                End Select

            Case "subobj"
                def1 = words(2)
                ' Only "ind" is named, but every sub-object kind returns an empty string here.
                Select Case def1
                    Case "ind"
                        Return ""
                End Select
            Case Else
                Return ("Invalid function " & words(1))
        End Select

        Exit Function
err_:
        err_msg_simple("adm_do_func", Err.Description, s)
    End Function

    Sub adm_flatten_subobjects_obj(ByRef adm As admobj, ByVal db As AQTDatabase, ByVal mode As String)
        On Error GoTo err_

        Dim sub_obj As admsubobj
        Dim xg As Xceed.Grid.GridControl

        For Each sub_obj In adm.SubObjects
            xg = sub_obj.xg
            ' Sub-objects without a grid keep whatever flattened_object they already held.
            ' adm_gen_ddl_subobject_obj later splits this string on Chr(4), one entry per piece.
            If xg Is Nothing = False Then
                sub_obj.flattened_object = grid_export_xg(xg, _
                    sub_obj.subobj, Chr(3), Chr(4), db, mode)
            End If

        Next
        Exit Sub

err_:
        err_msg_simple("adm_flat", Err.Description, "")

    End Sub
    Sub adm_gen_ddl_subobject_obj(ByRef db As AQTDatabase, ByRef adm As admobj)
        'generate DDL for each sub-object from its skeleton sql and its flattened values
        Dim so As admsubobj
        Dim subobj As admobj
        Dim i As Short
        Dim j As Short
        Dim s As String
        Dim skelsql(10) As String
        Dim usql(10) As String
        On Error GoTo get_out

100:
        Dim func As String
        func = "adm_gen_ddl_subobject"
102:
        ' The numeric labels inside this loop are the values Erl() reports in the error message.
        ' An error stops processing of all remaining sub-objects.
        For Each so In adm.SubObjects
104:
            subobj = so.subobj
106:
            ' A sub-object with no definition has all five generated statements cleared.
            If subobj Is Nothing Then
108:
                For i = 1 To 5
110:
                    so.genned_sql(i) = ""
112:
                Next i
114:
            Else
116:
                For i = 1 To 4
118:
                    ' The first four indexed values of the sub-object are expanded against the
                    ' parent object's values.
                    subobj(i) = adm_gen_sql_obj(db, so(i), adm)

120:
                Next i
122:
                ' Each skeleton statement is first resolved for the database group, then filled
                ' with the parent object's values. This leaves only the per-entry values to be
                ' filled inside the loop below. The arrays hold statement indexes 1 to 10.
                For j = 1 To subobj.sql.Count
124:
                    skelsql(j) = subobj.sql(j).sql
126:
                    skelsql(j) = adm_get_sql_obj(db.db_group, skelsql(j), subobj)
128:
                    skelsql(j) = adm_gen_sql_obj(db, skelsql(j), adm, , , , , , True, True)
130:
                    usql(j) = ""
132:
                Next j
                ' words and words_count are not declared in this method, so they are shared module
                ' state. Each Chr(4)-separated piece of the flattened grid is one entry.
                words_count = splitup_line_simple(so.flattened_object, Chr(4), 1000, words, True)
134:
                For i = 1 To words_count
136:
                    ' The entry's values are loaded into the sub-object's parameters. Each
                    ' skeleton is then expanded once per entry, and column markers are resolved.
                    unflatten_entry_to_parms_obj(words(i), subobj)

138:
                    For j = 1 To subobj.sql.Count
140:
                        s = adm_gen_sql_obj(db, skelsql(j), subobj, , , 0)
142:
                        s = adm_do_colpos(s)
144:
                        If Len(s) > 0 Then

146:
                            ' Non-empty results for the same statement are joined with Chr(1),
                            ' giving one string per statement that holds every entry.
                            usql(j) = usql(j) & IIf(Len(usql(j)) > 0, Chr(1), "") & s
148:
                        End If
150:
                    Next j

152:
                Next i
                For i = 1 To 5
154:
                    ' Only the first five statements are kept, and slots beyond the sub-object's
                    ' statement count are emptied.
                    so.genned_sql(i) = IIf(i <= subobj.sql.Count, usql(i), "")
156:
                Next i
158:
                If dbug Then
160:
                    mod_trace(func, "Obj=" & so.obj_name, "vals=" & Left(so.flattened_object, 100), "SkelSQL=" & skelsql(1), "SQL=" & clean_text(usql(1), 200))
                End If
            End If
        Next
        Exit Sub
get_out:
        MsgBox(Err.Description & vbCrLf & "in AQT.sysadmin.adm_gen_ddl_subobject_obj at line " & Erl())
    End Sub
    Public Sub set_entry_case_obj(ByRef adm As admobj, ByRef c As Short, ByRef only_change_name As Boolean)
        'c specifies transform type lower/upper/proper & only_change_name means only change
        'non id objs
        Dim p As admparm

        For Each p In adm.Parameters

            ' Code 5 forces parameters of special type "s" to lower case. Otherwise docase applies
            ' c. When only_change_name is True, only parameters of special type "s" or "n" change.
            If p.Special_Type = "s" And c = 5 Then
                p.Value = LCase(p.Value)
            ElseIf only_change_name = False Or p.Special_Type = "s" Or p.Special_Type = "n" Then
                p.Value = docase(p.Value, c)
            End If
        Next p
    End Sub

    Function adm_gen_title_obj(ByRef db As AQTDatabase, ByRef adm As admobj, Optional ByRef action_verb As String = "Create ", Optional ByRef fullname As String = "") As String
        'generates the title for the object being created, with lots of - before and after
        On Error Resume Next
        adm_gen_title_obj = ""
        ' Objects marked No_Comments get no banner at all, not even the dash lines.
        If adm.No_Comments = True Then
            Exit Function
        End If
        ' The banner is a line of 50 dashes, a "-- " comment line with the verb, the expanded
        ' caption and the optional full name, then another 50 dashes.
        adm_gen_title_obj = New String("-", 50) & vbCrLf & "-- "
        adm_gen_title_obj = adm_gen_title_obj & action_verb

        adm_gen_title_obj = adm_gen_title_obj & adm_gen_sql_obj(db, adm.Caption, adm)

        If fullname <> "" Then
            adm_gen_title_obj = adm_gen_title_obj & " " & fullname
        End If

        adm_gen_title_obj = adm_gen_title_obj & vbCrLf & New String("-", 50)
    End Function
    Public Function adm_gen_commit() As String
        'readd ability to gen commit as DDL
        On Error Resume Next

        ' The commit block is always produced, whatever the No_Comments setting. Only the final
        ' Commit line carries the statement delimiter from ddlopt.
        adm_gen_commit = New String("-", 50) & vbCrLf

        adm_gen_commit = adm_gen_commit & "-- Commit Changes" & vbCrLf
        adm_gen_commit = adm_gen_commit & New String("-", 50) & vbCrLf

        adm_gen_commit = adm_gen_commit & "Commit" & ddlopt.delim
    End Function
End Module
