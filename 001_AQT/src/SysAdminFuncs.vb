' Shared state and helpers for the admin object editor. They reset module-level state, blank and
' copy admin objects and action definitions, compare action definitions, splice extra conditions
' into SQL, and merge or convert flattened sub-object rows. Flattened rows use Chr(4) to end each
' row and Chr(3) to separate columns. adm_copy_entry_obj first copies top-level parameter values
' by id, then hands each sub-object with the same name to adm_copy_entry_subobj_obj, which
' rewrites its rows for the target database. Several routines write the shared words and
' words_count buffers through splitup_line_simple, so a caller's contents there do not survive
' these calls.
Partial Module sysadmin

    Public adm_link_cols As String
    Public adm_link_return As String
    Public adm_link_parent As admobj
    Public adm_numitems As Short
    ''' <summary>
    ''' Upper bound for the adm_system_parm loop in init_admin, which runs over indexes 0 to 10 of
    ''' that array.
    ''' </summary>
    Public Const NUMENTRYSQL As Short = 10
    Public Const NUMOBJXREF As Short = 8

    'STATUS
    Public Const ADM_MODE_NEW As String = "new"
    ''' <summary>
    ''' The mode and status "new" constants hold the same string, so a value equal to one of them
    ''' also equals the other.
    ''' </summary>
    Public Const ADM_MODE_ALT As String = "alt"
    Public Const ADM_DROP As String = "drop"
    Public Const ADM_STATUS_NEW As String = "new"
    Public Const ADM_STATUS_ERROR As String = "error"
    Public Const ADM_STATUS_ALT As String = "alt"

    'new 1002 system parms.
    Public adm_system_parm(10) As adm_system_parm_type
    Public adm_system_parm_count As Short

    'changes to ADMMONCUST
    Public admmoncust_changed As Boolean

    ''' <summary>
    ''' If anything fails, the original sql is returned, because the return value is set before the
    ''' error handler is installed. Note that sql is ByRef and is changed in place on the normal
    ''' path.
    ''' </summary>
    Public Function adm_amend_where_clause(ByRef sql As String, ByVal wclause As String) As String

        adm_amend_where_clause = sql

        On Error GoTo l0

        ' The " where " check ignores case, but the prefix checks on wclause are case-sensitive
        ' and only match lowercase "and" or "where".
        If InStr(1, sql, " where ", CompareMethod.Text) = 0 Then
            If wclause.StartsWith("and") Then
                wclause = "where " & Mid(wclause, 4)
            End If
        Else
            If wclause.StartsWith("where") Then
                wclause = "and " & Mid(wclause, 6)
            End If
        End If

        ' Searches from the end, so the condition goes in front of the last "order by". For
        ' example, "select * from t order by a" with "and x=1" becomes "select * from t where  x=1
        ' order by a".
        Dim p As Integer = InStrRev(sql, "order by", -1, CompareMethod.Text)

        If p = 0 Then
            sql = sql & " " & wclause
        Else
            sql = Left(sql, p - 1) & wclause & " " & Mid(sql, p)
        End If

        Return sql
l0:
        Exit Function

    End Function
    ''' <summary>
    ''' Values are blanked but the parameter list itself is kept, so the object can be filled again
    ''' with the same layout.
    ''' </summary>
    Public Sub adm_clear_parms_obj(ByRef adm As admobj)

        Dim parm As admparm

        For Each parm In adm.Parameters
            parm.Value = ""
        Next

        adm.Schema = ""
        adm.Tname = ""
        adm.fullname = ""

    End Sub
    ''' <summary>
    ''' Each Chr(3)-separated record is split on Chr(4) into name, value1, value2, (unused), status.
    ''' Records with a non-empty status are counted in numparms. Only "notok" records are reported,
    ''' with values cleaned and cut to 100 characters.
    ''' </summary>
    Private Function adm_compare_do_report_one(ByRef compare_detail As String, ByRef report_file As String, ByRef basemsg As String, ByRef onemsg As Boolean, ByRef Name As String, ByRef objtype As String, ByRef subobjname As String, Optional ByRef numparms As Short = 0, Optional ByRef numdiff As Short = 0) As String

        Dim words_simple(5) As String
        Dim p As Short
        Dim msg, msg2 As String

        words_count = splitup_line_simple(compare_detail, Chr(3), 1000, words, True, False, False, False, "", False, False, False)

        numparms = 0
        numdiff = 0

        msg = ""
        msg2 = ""
        For p = 1 To words_count
            splitup_line_simple(words(p), Chr(4), 5, words_simple, True, True, False, False, "", False, False, False)

            If words_simple(5) <> "" Then numparms = numparms + 1

            If words_simple(5) = "notok" Then
                words_simple(2) = "'" & clean_text(words_simple(2), 100) & "'"
                words_simple(3) = "'" & clean_text(words_simple(3), 100) & "'"
                ' When onemsg is set, all differences are appended to a single line that starts
                ' with basemsg. Otherwise each difference gets its own basemsg line, lines are
                ' joined with CRLF, and each is counted in numdiff.
                If onemsg = True Then
                    msg = msg & " " & words_simple(1) & " (val1=" & words_simple(2) & ",val2=" & words_simple(3) & ")"
                Else
                    numdiff = numdiff + 1
                    msg = basemsg & words_simple(1) & " is different. Value1=" & words_simple(2) & " Value2=" & words_simple(3)
                    msg2 = concat(msg2, msg, vbCrLf)
                End If
            End If
        Next p

        If onemsg = True And msg <> "" Then
            msg2 = basemsg & msg
        End If

        Return msg2

    End Function
    Public Function adm_compare_record_difference(ByRef db As AQTDatabase, ByRef dbnum2 As Short, ByRef Schema As String, ByRef Name As String, ByRef schema2 As String, ByRef name2 As String, ByRef adm As admobj, ByRef adm2 As admobj, ByRef objtype As String, ByRef subobjname As String, ByRef difftype As Short, ByRef val1 As String, ByRef val2 As String) As String

        adm_compare_record_difference = ""

    End Function
    ''' <summary>
    ''' White for an enabled control, light gray for a disabled one.
    ''' </summary>
    Public Function adm_control_colour(ByRef enab As Boolean) As System.Drawing.Color
        If enab Then
            adm_control_colour = Color.White
        Else
            adm_control_colour = Color.LightGray
        End If
    End Function

    Public Function adm_change_390_public(ByRef sql As String) As String

        ' Replaces every occurrence, ignoring case, starting at the first character.
        Return Replace(sql, "PUBLIC*", "PUBLIC AT ALL LOCATIONS", 1, -1, CompareMethod.Text)

    End Function
    Public Sub init_admin()

        ' Any failure shows a message box and resumes at the next statement, so the rest of the
        ' reset still runs.
        On Error GoTo l0

        adm_link_cols = ""
        adm_link_return = ""
        adm_qno = 0
        adm_colno = 0
        adm_func = ""
        adm_numitems = 0
        adm_check_condition_not_found = False
        adm_system_parm_count = 0

        Dim p As Integer
        For p = 0 To NUMENTRYSQL
            If adm_system_parm(p) Is Nothing Then
                adm_system_parm(p) = New adm_system_parm_type
            End If
            adm_system_parm(p).Name = ""
            adm_system_parm(p).Value = ""
        Next

        adm_sql_count = 0
        adm_sql_size = 0

        blank_parms = False
        unchanged_parms = False
        admmoncust_changed = False

        Exit Sub
l0:
        MsgBox(Err.Description)
        Resume Next

    End Sub
    ''' <summary>
    ''' Builds one numrows × numcols table from several flattened parts. Part 1 fills every cell.
    ''' Later parts overwrite only the cells where they hold a non-empty value.
    ''' </summary>
    Public Function adm_combine_subobject_parts(ByRef numparts As Short, ByRef parts() As String, ByRef numcols As Short, ByRef numrows As Integer) As String

        Try
            Dim sep() As String
            Dim x As Short
            Dim y As Short
            Dim flds(,) As String
            Dim col As Short
            Dim str As String
            Dim row As Short
            Dim partno As Short

            adm_combine_subobject_parts = ""

            ' With no rows or no columns the result is an empty string.
            If numrows = 0 Or numcols = 0 Then Exit Function

            ' Arrays are indexed from 1, and row/column 0 stay unused.
            ReDim flds(numrows, numcols)
            ReDim sep(numcols)
            For partno = 1 To numparts
                words_count = splitup_line_simple(parts(partno), Chr(4), CShort(numrows), words, True, True, False, False, "", False, False, False)
                For y = 1 To numrows
                    x = splitup_line_simple(words(y), Chr(3), 20, sep, True, False, False, False, "", False, False, False)
                    If partno = 1 Then row = y Else row = y

                    For col = 1 To numcols
                        If partno = 1 Then flds(row, col) = sep(col) Else If sep(col) <> "" Then flds(row, col) = sep(col)
                    Next col
                Next y
            Next partno

            ' Each row is rebuilt with Chr(3) between columns and a Chr(4) after every row, the
            ' last one included. For example, parts "a|b" and "|c" with one row and two columns
            ' give "a|c" followed by Chr(4).
            str = ""
            For row = 1 To numrows
                For col = 1 To numcols
                    str = str & flds(row, col)
                    If col < numcols Then str = str & Chr(3)
                Next col
                str = str & Chr(4)
            Next row
            adm_combine_subobject_parts = str

        Catch ex As Exception
            If dbug Then mod_trace("adm_comb_subobj_parts", ex.Message, "", "", "", "", "", "", "")
            adm_combine_subobject_parts = ""
        End Try

    End Function
    ''' <summary>
    ''' Target lists are cleared before copying, so the result holds the source's entries in the
    ''' same order. The lists are not shared with the source.
    ''' </summary>
    Public Sub adm_copy_action_obj(ByRef admact_from As admactionobj, ByRef admact_to As admactionobj)

        Dim str As String

        admact_to.objtypes.Clear()
        For Each str In admact_from.objtypes
            admact_to.objtypes.Add(str)
        Next

        admact_to.title = admact_from.title
        admact_to.actiontype = admact_from.actiontype
        admact_to.menu_group = admact_from.menu_group
        admact_to.ShowIf = admact_from.ShowIf
        admact_to.image = admact_from.image
        admact_to.user_entry = admact_from.user_entry
        admact_to.system_entry = admact_from.system_entry
        admact_to.ActionParms.Clear()
        For Each str In admact_from.ActionParms
            admact_to.ActionParms.Add(str)
        Next

    End Sub
    ''' <summary>
    ''' Returns True only when every checked field matches; any mismatch or a Nothing argument
    ''' returns False.
    ''' </summary>
    Public Function adm_compare_action_obj(ByRef admobj1 As admactionobj, ByVal admobj2 As admactionobj, ByRef compare_all_parms As Boolean) As Boolean

        adm_compare_action_obj = False

        If (admobj1 Is Nothing) Or (admobj2 Is Nothing) Then Exit Function

        If admobj1.num_objtypes <> admobj2.num_objtypes Then Exit Function
        Dim x As Short
        Dim str1, str2 As String
        ' Object types are compared position by position, so the same set in a different order
        ' counts as different.
        For x = 1 To admobj1.num_objtypes
            str1 = admobj1.objtypes.Item(x)
            str2 = admobj2.objtypes.Item(x)
            If str1 <> str2 Then Exit Function
        Next

        If admobj1.title <> admobj2.title Then Exit Function
        If admobj1.actiontype <> admobj2.actiontype Then Exit Function
        If admobj1.menu_group <> admobj2.menu_group Then Exit Function
        If admobj1.ShowIf <> admobj2.ShowIf Then Exit Function
        If admobj1.image <> admobj2.image Then Exit Function
        If admobj1.ActionParm_Count <> admobj2.ActionParm_Count Then Exit Function
        For x = 1 To admobj1.ActionParm_Count
            str1 = admobj1.ActionParms.Item(x)
            str2 = admobj2.ActionParms.Item(x)
            ' Unless compare_all_parms is set, only parameters whose first character in admobj1 is
            ' "(" are compared; the rest may differ.
            If compare_all_parms = True Or Left(str1, 1) = "(" Then
                If str1 <> str2 Then Exit Function
            End If
        Next

        adm_compare_action_obj = True


    End Function
    ''' <summary>
    ''' Target parameters are found in the source by id, with parmno passed along. Target parameters
    ''' with no match are blanked.
    ''' </summary>
    Public Sub adm_copy_entry_obj(ByRef db_from As AQTDatabase, ByRef db_to As AQTDatabase, ByRef adm_from As admobj, ByRef adm_to As admobj, Optional ByVal type_mapping As String = "")

        Dim lastpname As String = "adm_copy_entry"

        On Error GoTo l0

        If adm_from Is Nothing Or adm_to Is Nothing Then Exit Sub

        If dbug Then
            mod_trace(lastpname, "Obj=" & adm_from.objname, "Name=" & adm_from.fullname, "", "", "", "", "", "")
        End If

        Dim adm2, adm3 As admobj
        Dim parm, parm2 As admparm
        Dim subobj, subobj2 As admsubobj
        Dim curkey3 As String
        Dim subobjname As String

        'go through and set up to.parms.value with from's value
        Dim parmno As Short = 0
        For Each parm In adm_to.Parameters
            parmno = parmno + 1
            Dim ind As Short = adm_get_parm_from_name_obj(adm_from, parm.id, parmno)
            If ind = 0 Then
                parm.Value = ""
            Else
                parm2 = adm_from.Parameters.Item(ind)
                parm.Value = parm2.Value
            End If

            ' Special types route values: "s" sets the schema, "n" sets the table name, and "p"
            ' takes the parent's full name, replacing the copied value.
            Select Case parm.Special_Type
                Case "s"
                    adm_to.Schema = parm.Value
                Case "n"
                    adm_to.Tname = parm.Value
                Case "p"
                    If adm_to.ParentObj IsNot Nothing Then parm.Value = adm_to.ParentObj.fullname
            End Select
        Next
        'name will override and set the fullname
        adm_to.fullname = get_tabname(db_to, adm_to.Schema, adm_to.Tname, True, "", False, True, "")

        ' Sub-objects are paired by name, ignoring case. Each target's flattened rows are rebuilt
        ' from the first matching source sub-object.
        For Each subobj In adm_to.SubObjects

            adm3 = subobj.subobj
            subobjname = subobj.obj_name

            adm2 = Nothing
            curkey3 = ""
            For Each subobj2 In adm_from.SubObjects
                If StrComp(subobjname, subobj2.obj_name, CompareMethod.Text) = 0 Then
                    adm2 = subobj2.subobj
                    curkey3 = subobj2.flattened_object
                    Exit For
                End If
            Next
            ' A target sub-object with no match in the source keeps its existing flattened rows.
            If adm2 IsNot Nothing And adm3 IsNot Nothing Then
                subobj.flattened_object = adm_copy_entry_subobj_obj(adm2, adm3, curkey3, db_from, db_to, type_mapping)
            End If
        Next
        adm3 = Nothing
        adm2 = Nothing

        Exit Sub
l0:
        err_msg_simple("adm_copy_entry", Err.Description, "")
        Exit Sub

        Resume Next

    End Sub
    ''' <summary>
    ''' Turns each flattened source row into a row laid out in the target's parameter order,
    ''' converting column types for the target database. The result is the new flattened text, or an
    ''' empty string on error or when there are no target parameters.
    ''' </summary>
    Public Function adm_copy_entry_subobj_obj(ByRef adm_from As admobj, ByRef adm_to As admobj, ByRef flattenedobj As String, ByRef db_from As AQTDatabase, ByRef db_to As AQTDatabase, ByVal type_mapping As String) As String

        On Error GoTo l0

        adm_copy_entry_subobj_obj = ""

        If adm_from Is Nothing Or adm_to Is Nothing Then Exit Function
        If adm_to.Parameters.Count = 0 Then Exit Function

        Dim ind_from(adm_to.Parameters.Count) As Short
        Dim parm As admparm
        Dim parmno As Short

        'find the corresponding parms to the from's parms.
        For parmno = 1 To adm_to.Parameters.Count
            ind_from(parmno) = adm_get_parm_from_name_obj(adm_from, adm_to.Parameters(parmno).id, parmno)
        Next

        Dim newflattenedobj As String = ""
        words_count = splitup_line_simple(flattenedobj, Chr(4), 500, words, True, False, False, False, "", False, False, False)
        Dim p As Short
        Dim line As String
        Dim tot, word, chk, parmname, lenon, decon As String
        For p = 1 To words_count
            ' Loads this row's column values into the source object's parameters so they can be
            ' read by index.
            unflatten_entry_to_parms_obj(words(p), adm_from)
            line = ""
            lenon = ""
            decon = ""
            For parmno = 1 To adm_to.Parameters.Count
                word = ""

                If adm_from.ParmOK(ind_from(parmno)) Then parm = adm_from.Parameters(ind_from(parmno)) : word = parm.Value
                parm = adm_to.Parameters(parmno)

                parmname = parm.parmname.ToLower
                If parmname = "name" Then
                    ' A row whose name begins with DB2_GENERATED is dropped from the output
                    ' entirely. Target parameters already set for that row keep their values.
                    If word.StartsWith("DB2_GENERATED") Then GoTo skip
                End If

                If parmname = "type" Then
                    chk = ""
                    tot = word
                    ' A user type mapping takes priority. The generic group conversion runs only
                    ' when the mapping returns nothing.
                    If type_mapping <> "" Then
                        chk = convert_coltype_from_mapping(word, type_mapping)
                    End If
                    If chk = "" Then
                        word = convert_coltype(db_from.db_group, db_to.db_group, word)
                    Else
                        word = chk
                    End If
                    ' Matching entries from the source group's conversion table then override the
                    ' type. When several match, the last one wins and also supplies a length and
                    ' scale.
                    If db_from.db_group.typeconvs IsNot Nothing Then
                        For Each typeconv As AQTDBGroup.typeconv In db_from.db_group.typeconvs
                            If typeconv.to_db_type = db_to.aqt_type And _
                               typeconv.from_type = tot Then
                                word = typeconv.to_type
                                lenon = typeconv.to_len
                                decon = typeconv.to_dec
                            End If
                        Next
                    End If
                End If
                ' The length and scale overrides only reach columns that come after the type
                ' column in target order, because they are set when "type" is processed and reset
                ' for each row.
                If parmname.StartsWith("len") Then If lenon <> "" Then word = lenon
                If parmname = "scale" Then If decon <> "" Then word = decon

                line = line & word & Chr(3)

                parm.Value = word
            Next
            ' The trailing column separator is removed and the row is closed with Chr(4).
            newflattenedobj = newflattenedobj & remove_last_char(line, Chr(3)) & Chr(4)
skip:
        Next

        adm_copy_entry_subobj_obj = newflattenedobj

        Exit Function
l0:

        err_msg_simple("adm_copy_entry_subobj", Err.Description, "")
        Exit Function

        Resume Next


        Exit Function


    End Function

End Module
