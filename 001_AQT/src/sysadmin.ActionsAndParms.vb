' Helpers for the admin module. They build display strings from a sub-object's flattened
' definition and find parameters by id or by name. They pick entries from the database group's
' action list by object type or by menu group ("new", "ddl_all"), work out icon names and compare
' column types across two database groups. They also copy the shared pass_parms array into an
' admobj's five numbered parameters, which adm_set_passparms fills in slots 1 to 8 and
' adm_get_passparms reads back.
Partial Friend Module sysadmin

    Public Const ADM_OBJ As String = "obj"
    Public Const ADM_MON As String = "mon"

    ''' <summary>
    ''' Searches sourcespec, ignoring case, for "subobj", keeps the text up to the first ")" and
    ''' splits it on commas. For example "subobj(ind,2)" gives words(2)="ind" and words(3)="2". The
    ''' type and index must be read before the shared words array is overwritten by the second
    ''' split. Returns "" when there is no "subobj" or the index is past SubObjects.Count.
    ''' </summary>
    Public Function adm_do_flattened_subobj_obj(ByRef adm As admobj, ByRef sourcespec As String) As String
        Dim subobj As admsubobj
        Dim i As Short
        Dim parts(10) As String
        adm_do_flattened_subobj_obj = ""
        i = InStr(1, sourcespec, "subobj", CompareMethod.Text)
        If i = 0 Then Exit Function
        Dim name As String
        name = Mid(sourcespec, i)
        i = InStr(name, ")")
        If i > 1 Then name = Left(name, i - 1)
        words_count = splitup_line_simple(name, ",", 3, words)
        Dim subobj_type As String
        subobj_type = words(2)
        Dim ix As Short
        ix = Val(words(3))
        ' A missing or non-numeric index gives Val 0, which falls back to the first sub-object.
        If ix = 0 Then ix = 1
        If ix > adm.SubObjects.Count Then GoTo get_out
        subobj = adm.SubObjects.Item(ix)
        With subobj
            ' Entries of the flattened definition are separated by Chr(4), and each entry's fields
            ' by Chr(3); parts(1) and parts(2) are the first two fields.
            words_count = splitup_line_simple(.flattened_object, Chr(4), 500, words, True, False)
        End With
        name = ""
        For i = 1 To words_count
            splitup_line_simple(words(i), Chr(3), 10, parts, True, False)
            ' For "ind", entries a/asc and b/desc give "+a-b": any qualifier other than "asc" gets
            ' "-", and "include" entries are dropped. "inc" keeps only those include entries. "fk"
            ' joins the second field instead of the first. "list" joins with ", ", and other types
            ' join with "+".
            Select Case subobj_type
                Case "ind"
                    If LCase(parts(2)) <> "include" Then
                        name = name & IIf(LCase(parts(2)) = "asc", "+", "-") & parts(1)
                    End If
                Case "fk"
                    name = name & IIf(name <> "", "+", "") & parts(2)
                Case "list"
                    name = name & IIf(name <> "", ", ", "") & parts(1)
                Case "inc"
                    If LCase(parts(2)) = "include" Then
                        name = name & IIf(name <> "", "+", "") & parts(1)
                    End If
                Case Else
                    name = name & IIf(name <> "", "+", "") & parts(1)
            End Select
        Next i
        adm_do_flattened_subobj_obj = name
get_out:
    End Function

    ''' <summary>
    ''' Lowercases, then adds "es" to "alias" or a word ending in "x", leaves a word ending in "s"
    ''' unchanged and adds "s" otherwise. So "Index" becomes "indexes", "Table" becomes "tables",
    ''' and an empty string becomes "s".
    ''' </summary>
    Public Function adm_get_object_title_plural(ByVal s As String) As String
        On Error Resume Next
        s = LCase(s)
        If s = "alias" Then
            s = s & "es"
        Else
            Select Case Right(s, 1)
                Case "x"
                    s = s & "es"
                Case "s"
                Case Else
                    s = s & "s"
            End Select
        End If
        adm_get_object_title_plural = s
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the parameter whose id matches pname, ignoring case, or 0
    ''' when none matches.
    ''' </summary>
    Public Function adm_get_parm_from_name_obj(ByRef adm As admobj, _
                                               ByRef pname As String, _
                                               ByRef trythis As Short) As Short
        'lots of times this gets called in a row - so we try the trythis parm
        'first to enhance performance
        adm_get_parm_from_name_obj = 0
        Dim procparm As admparm
        If adm.ParmOK(trythis) Then
            procparm = adm.Parameters.Item(trythis)
            If StrComp(procparm.id, pname, CompareMethod.Text) = 0 Then
                adm_get_parm_from_name_obj = trythis
                Exit Function
            End If
        End If
        ' The fallback counts positions in enumeration order, so the returned number is the same
        ' kind of index the trythis shortcut accepts.
        Dim ix As Short
        ix = 0
        For Each procparm In adm.Parameters
            ix = ix + 1
            If StrComp(pname, procparm.id, CompareMethod.Text) = 0 Then
                adm_get_parm_from_name_obj = ix
                Exit Function
            End If
        Next procparm
    End Function

    ''' <summary>
    ''' Matches on parmname rather than id, ignoring case. The return variable doubles as the loop
    ''' variable, so Exit Function hands back the matching parameter, and Nothing is returned when
    ''' nothing matches.
    ''' </summary>
    Public Function adm_get_parm_from_name(ByRef adm As admobj, _
                                           ByRef pname As String) As admparm
        For Each adm_get_parm_from_name In adm.Parameters
            If StrComp(pname, adm_get_parm_from_name.parmname, CompareMethod.Text) = 0 Then Exit Function
        Next adm_get_parm_from_name
        adm_get_parm_from_name = Nothing
    End Function

    ''' <summary>
    ''' Fills the shared sql_parms_value slots in order: non-empty parm1, non-empty parm2, then
    ''' dataval, so the query's placeholders must follow that order. With parm1="" and parm2="X",
    ''' slot 1 is "X" and slot 2 is dataval. Returns the first cell of the first result row, or ""
    ''' when there are no rows.
    ''' </summary>
    Public Function adm_lookup_value(ByRef db As AQTDatabase, _
                                     ByRef sql As String, _
                                     ByRef dataval As String, _
                                     ByRef parm1 As String, _
                                     ByRef parm2 As String) As String
        adm_lookup_value = ""
        Dim parmno As Short
        If parm1 <> "" Then
            parmno = parmno + 1
            sql_parms_value(parmno) = parm1
        End If
        If parm2 <> "" Then
            parmno = parmno + 1
            sql_parms_value(parmno) = parm2
        End If
        parmno = parmno + 1
        sql_parms_value(parmno) = dataval
        disp_colinfo_array_basic(db, sql, Nothing, Nothing)
        If query_results_rows_basic > 0 Then adm_lookup_value = query_results_basic(1, 1)
    End Function

    ''' <summary>
    ''' Linear search by actionno. Gives Nothing for a missing group or no match; any error is
    ''' reported through err_msg_simple and also leaves Nothing.
    ''' </summary>
    Public Function adm_get_action(ByVal dbg As AQTDBGroup, ByVal entryno As Short) As admactionobj
        On Error GoTo err_exit
        adm_get_action = Nothing
        If dbg Is Nothing Then Exit Function
        Dim act As admactionobj
        For Each act In dbg.actions.admactions
            If act.actionno = entryno Then
                adm_get_action = act
                Exit Function
            End If
        Next act
        Exit Function
err_exit:
        err_msg_simple("adm_get_action", Err.Description)
    End Function

    ''' <summary>
    ''' One more than the highest actionno in the group, so numbers 3 and 7 give 8 and an empty list
    ''' gives 1.
    ''' </summary>
    Public Function adm_get_new_action_no(ByVal dbg As AQTDBGroup) As Short
        adm_get_new_action_no = 0
        Dim act As admactionobj
        For Each act In dbg.actions.admactions
            If act.actionno > adm_get_new_action_no Then adm_get_new_action_no = act.actionno
        Next act
        adm_get_new_action_no = adm_get_new_action_no + 1
    End Function

    ''' <summary>
    ''' An explicit image wins. Otherwise the name comes from the action's "obj" parameter for the
    ''' "new" menu group and from the lowercased title for all other groups. "primary key" and "pk"
    ''' both map to "key". Returns Nothing when the entry number has no action.
    ''' </summary>
    Public Function admin_get_image(ByRef dbg As AQTDBGroup, ByRef entryno As Short) As String
        admin_get_image = Nothing
        Dim act As admactionobj
        act = adm_get_action(dbg, entryno)
        If act Is Nothing Then Exit Function
        Dim image As String
        image = act.image
        If image <> "" Then
            admin_get_image = image
            Exit Function
        End If
        If act.menu_group = "new" Then
            admin_get_image = adm_get_one_parm_obj(act, ADM_OBJ)
        Else
            admin_get_image = LCase(act.title)
        End If
        Select Case admin_get_image
            Case "primary key", "pk"
                admin_get_image = "key"
        End Select
    End Function
    ''' <summary>
    ''' Same rule for an action already in hand, except that menu groups starting with "ddl" also
    ''' take their name from the "obj" parameter.
    ''' </summary>
    Public Function admin_get_image(ByRef admact As admactionobj) As String
        Dim image As String
        image = admact.image
        If image <> "" Then
            admin_get_image = image
            Exit Function
        End If
        If admact.menu_group = "new" Or admact.menu_group.StartsWith("ddl") Then
            admin_get_image = adm_get_one_parm_obj(admact, ADM_OBJ)
        Else
            admin_get_image = LCase(admact.title)
        End If
        Select Case admin_get_image
            Case "primary key", "pk"
                admin_get_image = "key"
        End Select
    End Function

    ''' <summary>
    ''' Clears actions, then adds each titled action whose objtypes contain objtype and whose ShowIf
    ''' condition passes. A user_entry action with the same title as a non-user action already
    ''' collected is not added. Instead that earlier action is stored as its system_entry, so
    ''' linking depends on the system action coming first in the list.
    ''' </summary>
    Public Sub get_actions_for_obj(ByRef db As AQTDatabase, _
                                   ByRef objtype As String, _
                                   ByRef actions As Collection)
        If db Is Nothing Then Exit Sub
        actions.Clear()
        If db.db_group.actions.admactions Is Nothing Then Exit Sub
        Dim [type] As String
        Dim act As admactionobj
        Dim act2 As admactionobj
        For Each act In db.db_group.actions.admactions
            For Each [type] In act.objtypes
                If [type] = objtype And Not act.title = "" Then
                    If act.ShowIf <> "" Then
                        ' A failed ShowIf leaves the objtypes loop, so no later matching type can
                        ' add the action.
                        If Not adm_showif(db, act.ShowIf) Then Exit For
                    End If
                    If act.user_entry Then
                        For Each act2 In actions
                            If Not act2.user_entry Then
                                If act.title = act2.title Then
                                    act.system_entry = act2
                                    GoTo next_act
                                End If
                            End If
                        Next act2
                    End If
                    actions.Add(act)
                    ' Stopping after the add keeps an action out of the list twice when its
                    ' objtypes repeat the same type.
                    Exit For
                End If
            Next [type]
next_act:
        Next act
    End Sub

    ''' <summary>
    ''' Collection is a reference type, so the caller's collection is cleared and filled even though
    ''' it is passed ByVal.
    ''' </summary>
    Public Sub get_actions_new(ByRef db As AQTDatabase, _
                               ByVal actions As Collection)

        actions.Clear()
        Dim act As admactionobj
        For Each act In db.db_group.actions.admactions
            If act.menu_group = "new" Then
                'new database only (not for example pseudo_ddl)
                If act.objtypes.Count = 0 Then Continue For
                ' Actions whose first object type is "obj" are left out of this list.
                If act.objtypes(1) = ADM_OBJ Then Continue For
                If act.ShowIf <> "" Then
                    If Not adm_showif(db, act.ShowIf) Then Continue For
                End If
                ' A user entry is dropped, not linked, when a non-user action with the same title
                ' was already added.
                If act.user_entry Then 'User created objects/later version created objects
                    Dim act2 As admactionobj
                    For Each act2 In actions
                        If Not act2 Is Nothing And Not act2.user_entry Then
                            If act.title = act2.title Then
                                GoTo skip_add
                            End If
                        End If
                    Next act2
                End If
                actions.Add(act)
            End If
skip_add:
        Next act
    End Sub

    ''' <summary>
    ''' Applies the same filters as get_actions_new to the "ddl_all" menu group and returns a fresh
    ''' collection.
    ''' </summary>
    Public Function get_actions_ddl_all(ByRef db As AQTDatabase) As Collection
        get_actions_ddl_all = New Collection
        Dim act As admactionobj
        For Each act In db.db_group.actions.admactions
            If act.menu_group = "ddl_all" Then
                'new database only (not for example pseudo_ddl)
                If act.objtypes.Count = 0 Then Continue For
                If act.objtypes(1) = ADM_OBJ Then Continue For
                If act.ShowIf <> "" Then
                    If Not adm_showif(db, act.ShowIf) Then Continue For
                End If
                If act.user_entry Then 'User created objects/later version created objects
                    Dim act2 As admactionobj
                    For Each act2 In get_actions_ddl_all
                        If Not act2 Is Nothing And Not act2.user_entry Then
                            If act.title = act2.title Then
                                GoTo skip_add
                            End If
                        End If
                    Next act2
                End If
                get_actions_ddl_all.Add(act)
            End If
skip_add:
        Next act
    End Function

    ''' <summary>
    ''' has_len and has_scale start True and take the length and scale flags of coltype1 from dbg1
    ''' when the type is known there. The result is True when the types are taken as equal, ignoring
    ''' case.
    ''' </summary>
    Public Function compare_column_type(ByRef db1 As AQTDatabase, _
                                        ByRef db2 As AQTDatabase, _
                                        ByVal dbg1 As AQTDBGroup, _
                                        ByVal dbg2 As AQTDBGroup, _
                                        ByRef coltype1 As String, _
                                        ByRef coltype2 As String, _
                                        ByRef has_len As Boolean, _
                                        ByRef has_scale As Boolean) As Boolean
        Dim dbtype2 As String = ""
        has_len = True
        has_scale = True
        Dim coltypeno As ODBC_ColType
        coltypeno = get_column_typeno(dbg1, coltype1)
        If Not coltypeno Is Nothing Then
            has_len = coltypeno.has_length
            has_scale = coltypeno.has_scale
        End If
        ' Same group object or same dbms_name: the two type strings are compared directly.
        If Object.Equals(dbg1, dbg2) Or db1.dbms_name = db2.dbms_name Then 'using direct copy
            compare_column_type = StrComp(coltype1, coltype2, CompareMethod.Text) = 0
        Else 'allow for leniency between dbms pair types
            Dim dbtype1 As String
            dbtype1 = convert_coltype(dbg2, dbg1, coltype2)
            'coltype1=character(n), coltypetotdb1=char(n). so compare equal
            compare_column_type = StrComp(adm_fiddle_coltype(coltype1), _
                                          adm_fiddle_coltype(dbtype1), _
                                          CompareMethod.Text) = 0
            ' Next, coltype1 passed through convert_coltype with the groups in (dbg1, dbg2) order
            ' is compared with coltype2, both normalised by adm_fiddle_coltype.
            If Not compare_column_type Then
                dbtype2 = convert_coltype(dbg1, dbg2, coltype1)
                compare_column_type = StrComp(adm_fiddle_coltype(dbtype2), _
                                              adm_fiddle_coltype(coltype2), _
                                              CompareMethod.Text) = 0
            End If
            ' Last, the two converted strings are compared raw. dbtype2 is always set by this
            ' point, because this step is reached only after the previous one has run.
            If Not compare_column_type Then
                compare_column_type = StrComp(dbtype2, dbtype1, _
                                              CompareMethod.Text) = 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Rebuilds objtypes from up to five comma-separated names, skipping empty ones. Any "mon"
    ''' entry sets has_monitor on the config actions, and nothing here clears it.
    ''' </summary>
    Public Sub set_admin_action_objtype(ByVal act As AQTCfgActions, _
                                        ByVal admact As admactionobj, _
                                        ByRef val_Renamed As String)
        If admact Is Nothing Then Exit Sub
        admact.objtypes.Clear()
        Dim items As Short
        Dim i As Short
        Dim words(10) As String
        items = splitup_line_simple(val_Renamed, ",", 5, words)
        For i = 1 To items
            If words(i) <> "" Then admact.objtypes.Add(words(i))
            If words(i) = ADM_MON Then act.has_monitor = True
        Next i
    End Sub

    ''' <summary>
    ''' Slot layout read back by adm_get_passparms: 1 creator, 2 Tname, 3 fullname, 4 creator_id, 5
    ''' tname_id, 6 sql, 7 switchdb, 8 tname_id2. The array needs an upper bound of at least 8, and
    ''' slot 0 is unused.
    ''' </summary>
    Public Sub adm_set_passparms(ByRef pass_parms() As String, _
                                 ByRef creator As String, _
                                 ByRef Tname As String, _
                                 ByRef fullname As String, _
                                 Optional ByRef creator_id As String = "", _
                                 Optional ByRef tname_id As String = "", _
                                 Optional ByRef sql As String = "", _
                                 Optional ByRef switchdb As String = "", _
                                 Optional ByRef tname_id2 As String = "")
        pass_parms(1) = creator
        pass_parms(2) = Tname
        pass_parms(3) = fullname
        pass_parms(4) = creator_id
        pass_parms(5) = tname_id
        pass_parms(6) = sql
        pass_parms(7) = switchdb
        pass_parms(8) = tname_id2
        ' The trace lists only the non-empty values and is built only when dbug is set.
        If Not dbug Then Exit Sub
        Dim trace As String
        trace = ""
        If creator <> "" Then
            trace = trace & "creator=" & creator & ";"
        End If
        If Tname <> "" Then
            trace = trace & "tname=" & Tname & ";"
        End If
        If fullname <> "" Then
            trace = trace & "fullname=" & fullname & ";"
        End If
        If creator_id <> "" Then
            trace = trace & "creator_id=" & creator_id & ";"
        End If
        If tname_id <> "" Then
            trace = trace & "tname_id=" & tname_id & ";"
        End If
        If sql <> "" Then
            trace = trace & "sql=" & sql & ";"
        End If
        If switchdb <> "" Then
            trace = trace & "switchdb=" & switchdb & ";"
        End If
        If tname_id2 <> "" Then
            trace = trace & "tname_id2=" & tname_id2 & ";"
        End If
        mod_trace("adm_set_pass_parms", trace)
    End Sub

    ''' <summary>
    ''' Sets adm's parameters 1 to 5 from pass_parms, using ParmsR instead of ParmsProperty for the
    ''' right grid when ParmsR is non-empty.
    ''' </summary>
    Public Sub adm_get_passparms(ByRef adm As admobj, _
                                 ByRef pass_parms() As String, _
                                 ByVal right_grid As String)
        If adm Is Nothing Then Exit Sub
        Dim parm_values(5) As String
        Dim parmno As Short
        Dim exp As String
        exp = adm.ParmsProperty
        If right_grid And adm.ParmsR <> "" Then exp = adm.ParmsR
        ' With no template, slots 1 to 5 are copied straight across, so sql, switchdb and
        ' tname_id2 are never passed.
        If exp = "" Then
            For parmno = 1 To 5
                parm_values(parmno) = ""
                adm(parmno) = pass_parms(parmno)
            Next parmno
        Else
            ' Each of up to five comma-separated templates has its placeholders replaced. With
            ' pass_parms(1)="dbo" and pass_parms(2)="orders", the template "<schema>.<name>"
            ' becomes "dbo.orders". Templates left empty set their parameter to "".
            exp = removebrak(exp)
            splitup_line_simple(exp, ",", 5, parm_values)
            Dim val As String
            For parmno = 1 To 5
                val = Replace(parm_values(parmno), "<schema>", pass_parms(1))
                val = Replace(val, "<name>", pass_parms(2))
                val = Replace(val, "<fullname>", pass_parms(3))
                val = Replace(val, "<schema_id>", pass_parms(4))
                val = Replace(val, "<name_id>", pass_parms(5))
                val = Replace(val, "<sql>", pass_parms(6))
                val = Replace(val, "<dbs>", pass_parms(7))
                val = Replace(val, "<name_id2>", pass_parms(8))
                adm(parmno) = val
            Next parmno
        End If
        If Not dbug Then Exit Sub
        Dim trace As String
        trace = ""
        ' Each trace entry shows the template followed by the value it produced, and parameters
        ' that are empty on both sides are left out.
        For parmno = 1 To 5
            If parm_values(parmno) <> "" Or adm(parmno) <> "" Then
                trace = trace & "parm" & parmno & "=" & _
                        IIf(parm_values(parmno) <> "", parm_values(parmno) & "=", "") & _
                        adm(parmno) & ";"
            End If
        Next parmno
        mod_trace("adm_pass_parms", adm.Caption, adm.ParmsProperty, trace, exp)
    End Sub

End Module
