Option Strict Off
Option Explicit On

Partial Module sysadmin

    Private Function adm_compare_one_obj(ByRef adm() As admobj, ByRef obj1_present As Boolean, ByRef obj2_present As Boolean, ByRef ignore_case As Boolean, objcomp As aqtobjcomp, db() As AQTDatabase) As String
        'Compare this object from two databases.
        'DESCRIPTION OF ADM PARMS.
        'FOR EACH PARM
        '   Parmname=the name of the parm
        '   Value=parm value
        '   Value2=The value from adm(1)
        On Error GoTo err_handler
        Dim adm_obj1_parm As admparm
        Dim adm_obj2_parm As admparm
        Dim matched As Boolean
        Dim parmok As Boolean
        Dim p As String
        Dim s1 As String
        Dim s2 As String
        Dim diffs As String
        Dim parmname As String
        Dim parm1value As String
        Dim parm2value As String
        Dim varlist_info As String
        Dim parmno As Short
        Dim ans As String
        Dim tempadm As admobj
        Dim ans3 As String
        Dim savedadm As admobj
        Dim savedadm2 As admobj

        adm_compare_one_obj = ""
        parmok = True
        varlist_info = ""
        p = ""
        diffs = ""
        s2 = ""
        s1 = ""
        ans = ""
        savedadm = Nothing
        savedadm2 = Nothing

        'Loop through each parm and compare it.
        For Each adm_obj1_parm In adm(0).Parameters
            parmname = adm_obj1_parm.parmname
            parm1value = adm_obj1_parm.Value
            parm2value = ""
            parmno = 0
            ans3 = ""

            ' "h" parms are hidden: no record is written for them at all.
            If adm_obj1_parm.Do_Compare = "h" Then
                'If we are ignoring this parm then don't continue
                Continue For
            End If
            parmno = adm_obj1_parm.compare_to_parmno
            ' When adm(1) has no counterpart parm, nothing is added to varlist_info for this parm.
            If Not adm(1).ParmOK(parmno) Then
                p = "Not compared"
                Continue For
            End If

            adm_obj2_parm = adm(1).Parameters(parmno)

            ' Now compare the values
            parm2value = adm_obj2_parm.Value

            'Check to make sure we have both objects.
            If Not (obj1_present And obj2_present) Then
                'Entry is there within one db but not the other.
                p = "Object not in obj" & IIf(obj1_present, "2", "1")
                parmok = False
                ans3 = "notok"
                GoTo match_loop_next
            End If

            ' "c" parms identify the object. They are recorded as "ok" and never counted as a
            ' difference, because the "y" test below sends them to "Not compared".
            If adm_obj1_parm.Do_Compare = "c" Then
                s1 = concat(s1, parm1value, "+")
                s2 = concat(s2, parm2value, "+")

                ans3 = "ok"
            End If

            If adm_obj1_parm.Do_Compare <> "y" Then 'If we are not doing compare for this parm then don't do it
                p = "Not compared"
                GoTo match_loop_next
            End If

            If adm_obj1_parm.ParmType = "ed" Then 'If the type is an edittext then remove extra spaces and linefeeds
                parm1value = Trim(clean_text3(parm1value, 0, True))
                parm2value = Trim(clean_text3(parm2value, 0, True))
            End If

            'Replace schema names in the parm. This should make identical objects in seperate schemas
            'be recognized as identical. For example a table that was dropped and recreated in a different schema.
            tempadm = adm(1)
            ' Only the db2 value has its schema name replaced, and only for the test. The value
            ' recorded in varlist_info stays the one before replacement.
            ans = adm_replace_schemaname_in_parm(parm2value, adm_obj2_parm, tempadm.Schema, adm(0).Schema)


            If IsNothing(ans) Then
                ans = ""
            End If
            If (ignore_case) Then
                matched = String.Compare(parm1value, ans, ignore_case) = 0
            Else
                matched = parm1value = ans
            End If

            If matched Then
                p = "Matching entry"
                ans3 = "ok"
            Else
                p = "Different entry"
                parmok = False
                ans3 = "notok"
                diffs = diffs & parmname & ","

                If objcomp.gen_resync And adm(0).compare_this Then
                    'Also generate the match for the context object.
                    If objcomp.resync_schema1 Then
                        ' One resync copy is made per call, on the first difference. Later
                        ' differing parms add their changes to that same copy.
                        If IsNothing(savedadm) Then
                            savedadm = adm_resync_copy(db(0), adm(0), db(1), adm(1))
                            savedadm.Set_Schema_Name(db(0), adm(0).Schema, adm(0).Tname)
                        End If
                        adm_compare_generate_resync("a", db(0), savedadm, objcomp, adm_obj1_parm, parm1value, parm2value, Nothing)
                    Else
                        'Generate the resync for schema2
                        If IsNothing(savedadm2) Then
                            savedadm2 = adm_resync_copy(db(1), adm(1), db(0), adm(0))
                            savedadm2.Set_Schema_Name(db(1), adm(1).Schema, adm(1).Tname)
                        End If
                        adm_compare_generate_resync("a", db(1), savedadm2, objcomp, adm_obj2_parm, parm2value, parm1value, Nothing)
                    End If
                End If
            End If

' Record layout: name, value1, value2, status, ok/notok, each followed by Chr(4), with Chr(3)
' ending the record. For example "LEN" Chr(4) "10" Chr(4) "12" Chr(4) "Different entry" Chr(4)
' "notok" Chr(4) Chr(3).
match_loop_next:
            varlist_info = varlist_info & parmname & Chr(4) & parm1value & Chr(4) & _
            parm2value & Chr(4) & p & Chr(4) & ans3 & Chr(4) & Chr(3)


            'Next parm
        Next

        'Get rid of extra character at end of differences
        If Len(diffs) > 0 Then
            ' This drops the trailing comma: "TYPE,LEN," becomes "TYPE,LEN".
            diffs = Left(diffs, Len(diffs) - 1)
        End If

        adm_compare_one_obj = varlist_info
        adm(0).Compare_OK = IIf(parmok, 1, 0)
        ' Callers split on the first Chr(1) to get the comma list of differing parm names and the
        ' per-parm records.
        adm(0).Compare_Result = diffs & Chr(1) & varlist_info

        '-------------------------------------------------------------------------------------------
        If dbug Then
            mod_trace("adm_compare_one_obj", "---------->Comparing " & adm(0).fullname & " to " & adm(1).fullname, "comp=" & s1 & "=" & s2, "NumParms=" & adm(0).Parameters.Count, "Status=" & p, "", "", "", "")
        End If
        '-------------------------------------------------------------------------------------------
        Exit Function

' On an error the function returns "", and Compare_OK and Compare_Result keep their earlier
' values.
err_handler:
        err_msg_simple("adm_compare_one", Err.Description, "")
        Exit Function
        Resume Next
    End Function

    ''' <summary>
    ''' Pairs the related objects of adm(0) in db1 with those of adm(1) in db2 by their identifying
    ''' parms, and compares each pair. It returns records ending in Chr(1), with fields ending in
    ''' Chr(2).
    ''' </summary>
    Public Function adm_compare_relobj_obj(ByRef db() As AQTDatabase, ByRef adm() As admobj, ByRef objname As String, _
                        ByRef relobj As admrelobj, ByRef relobj2 As admrelobj, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, _
                        ByRef comabort As System.Windows.Forms.Button, ByRef ignore_case As Boolean, objcomp As aqtobjcomp) As String
        Dim procname As String
        Dim adm_parm As admparm
        Dim relobject(1) As admobj
        Dim ans As String
        Dim ans2 As String
        Dim ans3 As String
        Dim context_name As String
        Dim compare_title As String
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim pind As Short
        Dim pind2 As Short
        Dim varind() As Short
        Dim varind2() As Short
        Dim numvars As Short
        Dim numvars2 As Short
        Dim numparms As Short
        Dim numparms2 As Short
        Dim matched As Boolean
        Dim found As Boolean
        Dim generatemod As Boolean
        Dim var As Short
        Dim var2 As Short
        Dim parm1value As String
        Dim parm2value As String
        Dim name1 As String
        Dim name2 As String
        Dim varlist_info As String
        Dim p As String
        Dim s1 As String
        Dim dbg As String
        Dim matchno As Short
        Dim relobjarr1(,) As String
        Dim relobjarr2(,) As String
        Dim relobjname() As String
        Dim relobjmatched() As Boolean
        Dim relobjparms(,) As String
        Dim relobjsubobjects() As Collection
        Dim numrelobjsdb1 As Integer
        Dim numrelobjsdb2 As Integer
        Dim numcolsdb1 As Integer
        Dim numcolsdb2 As Integer
        Dim maxrelobjs As Short
        Dim adm_subobj As admsubobj

        ReDim varind(5)
        ReDim varind2(5)
        ans2 = ""
        ans3 = ""
        procname = "adm_compare_relobj_obj"
        adm_compare_relobj_obj = ""

        ' These minimal sizes keep the arrays valid when either list comes back empty.
        ReDim relobjarr2(1, 1)
        ReDim relobjarr1(1, 1)
        ReDim relobjname(1)
        ReDim relobjmatched(1)
        ReDim relobjparms(1, 1)
        ReDim relobjsubobjects(1)

        On Error GoTo err_handler
        'Process related objects (IE triggers for a table)
        adm_compare_relobj_obj = ""
        compare_title = ""

        'Get the related object definitions
        relobject(0) = relobj.relobj
        relobject(1) = relobj2.relobj

        numparms = relobject(0).Parameters.Count
        numparms2 = relobject(1).Parameters.Count
        context_name = "Comparing " & adm(0).fullname & ". "


        '-------------------------------------------------------------------------------------------
        If dbug Then
            mod_trace(procname, "---------->Getting list of related objects (" & objname & ")", "", "", "", "", "", "", "")
        End If
        '------------------------------------------------------------------------------------------

        'Get a list of all the objects in db1 related to this object
        Call adm_get_relobject_list_obj(db(0), adm(0), relobj, stat, comabort)
        ' adm_get_relobject_list_obj leaves its rows in the shared query_results globals, so they
        ' must be copied out before the second call for db2 overwrites them. Rows from db1 go into
        ' relobjarr2.
        numrelobjsdb1 = query_results_rows
        numcolsdb1 = query_results_cols
        If numrelobjsdb1 > 0 And numcolsdb1 > 0 Then
            ReDim relobjarr2(query_results_rows, query_results_cols)
            For i = 1 To query_results_rows
                For j = 1 To query_results_cols
                    relobjarr2(i, j) = query_results(i, j)
                Next
            Next
        End If

        'Get all the objects related to this one in DB2
        Call adm_get_relobject_list_obj(db(1), adm(1), relobj2, stat, comabort)
        numrelobjsdb2 = query_results_rows
        numcolsdb2 = query_results_cols
        If numrelobjsdb2 > 0 And numcolsdb2 > 0 Then
            ReDim relobjarr1(query_results_rows, query_results_cols)
            For i = 1 To query_results_rows
                For j = 1 To query_results_cols
                    relobjarr1(i, j) = query_results(i, j)
                Next
            Next
        End If


        'Create items to hold the data
        If query_results_rows > 0 Then
            ReDim relobjmatched(query_results_rows)
            ReDim relobjparms(query_results_rows, numparms2)
            ReDim relobjname(query_results_rows)
            ReDim relobjsubobjects(query_results_rows)
        End If
        If dbug Then
            mod_trace(procname, "Number of " & adm_get_object_title_plural(objname) & " db1=" & numrelobjsdb1 & " db2=" & numrelobjsdb2, "", "", "", "", "", "", "")
        End If
        'Figure out the max number of objects in either database
        maxrelobjs = maxl(numrelobjsdb1, numrelobjsdb2)

        '-----------------------------
        'Get the details of each related object in db2
        For k = 1 To numrelobjsdb2
            ' ord maps the four key slots to result columns. A 0 or out-of-range column leaves the
            ' slot empty.
            For j = 1 To 4
                pind2 = relobj2.pass_col(j)
                If pind2 > 0 And pind2 <= numcolsdb2 Then
                    relobject(1)(j) = relobjarr1(k, pind2)
                Else
                    relobject(1)(j) = ""
                End If
            Next


            '-------------------------------------------------------------------------------------------
            If dbug Then
                dbg = "---------->Getting " & objname & " details for second database"
                mod_trace(procname, dbg, CStr(k), relobject(1)(1), relobject(1)(2), _
                          relobject(1)(3), relobject(1)(4), "", "")
            End If
            '-------------------------------------------------------------------------------------------
            adm_get_object_values_obj(db(1), relobject(1), stat, comabort, True, False, True, context_name, False, False)
            relobjname(k) = relobject(1).fullname
            For i = 1 To numparms2
                adm_parm = relobject(1).Parameters(i)
                relobjparms(k, i) = adm_parm.Value
            Next

            'Get the relobject collection
            relobjsubobjects(k) = New Collection
            For Each adm_subobj In relobject(1).SubObjects
                relobjsubobjects(k).Add(adm_subobj.flattened_object)
            Next
        Next

        'Find the parms that identify the related objects
        numvars = 0
        ' The k-th identifying parm of db1 is compared with the k-th of db2 (varind(k) against
        ' varind2(k)), so both definitions must list their "c" parms in the same order. varind
        ' holds indices 1 to 5, so at most five fit.
        For var = 1 To numparms
            adm_parm = relobject(0).Parameters(var)
            If adm_parm.Do_Compare = "c" Then
                ' Schema parms do not count as identifying when schema names are ignored, so
                ' objects in different schemas can still pair up.
                If Not (adm_parm.Special_Type = "s" And objcomp.ignore_schema_names) Then
                    numvars = numvars + 1
                    varind(numvars) = var
                End If
            End If
        Next

        numvars2 = 0
        For var2 = 1 To numparms2
            adm_parm = relobject(1).Parameters(var2)
            If adm_parm.Do_Compare = "c" Then
                If Not (adm_parm.Special_Type = "s" And objcomp.ignore_schema_names) Then
                    numvars2 = numvars2 + 1
                    varind2(numvars2) = var2
                End If
            End If
        Next

        varlist_info = ""
        generatemod = True
        '-------------------------------------------------------------------------------------------
        If dbug Then
            dbg = "---------->Main processing loop. Numobj=" & numrelobjsdb2
            mod_trace(procname, dbg, "", "", "", "", "", "", "")
        End If
        '------------------------------------------------------------------------------------------

        For i = 1 To numrelobjsdb1 'Process the objects in database 1 first
            'Stop if the user presses stop
            If abort Or abort2 Then GoTo end_of_routine
            ans2 = ""
            p = "ok"
            s1 = ""
            matched = True
            For k = 1 To 4
                pind = relobj.pass_col(k)
                If pind > 0 And pind <= numcolsdb1 Then
                    relobject(0)(k) = relobjarr2(i, pind)
                Else
                    relobject(0)(k) = ""
                End If
            Next
            '-------------------------------------------------------------------------------------------
            If dbug Then
                dbg = "---------->Getting " & objname & " details for first database"
                mod_trace(procname, dbg, CStr(i), relobject(0)(1), relobject(0)(2), _
                          relobject(0)(3), relobject(0)(4), "", "")
            End If
            '-------------------------------------------------------------------------------------------
            adm_get_object_values_obj(db(0), relobject(0), stat, comabort, True, False, True, _
                context_name, False, False)
            name1 = relobject(0).fullname
            If name1 = "" Then name1 = "(noname)"

            'Figure out if this object has a match in the other database
            matchno = 0
            s1 = ""
            ' The first db2 object not yet taken whose identifying values all match is used.
            ' Marking it matched means each db2 object pairs with at most one db1 object. Parms
            ' failing ParmOK and schema-type parms are skipped in the test.
            For j = 1 To numrelobjsdb2
                If Not relobjmatched(j) Then
                    found = True
                    For k = 1 To numvars
                        If relobject(0).ParmOK(varind(k)) Then
                            adm_parm = relobject(0).Parameters(varind(k))
                            parm1value = adm_parm.Value
                            parm2value = relobjparms(j, varind2(k))
                            If adm_parm.Special_Type <> "s" Then
                                s1 = concat(s1, parm1value, "*")
                                If String.Compare(parm1value, parm2value, ignore_case) <> 0 Then
                                    found = False
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    If found Then
                        'We have a match
                        matchno = j
                        relobjmatched(j) = True
                        'Exit the j loop
                        Exit For
                    End If
                End If
            Next

            '-------------------------------------------------------------------------------------------
            If dbug Then
                dbg = "Id=" & relobject(0).fullname
                mod_trace(procname, dbg, "Comp=" & s1, "Matched entry=" & CStr(j), "", "", "", "", "")
            End If
            '------------------------------------------------------------------------------------------

            If matchno > 0 Then
                'Load the properties of the matched object
                For j = 1 To numparms2
                    adm_parm = relobject(1).Parameters(j)
                    adm_parm.Value = relobjparms(matchno, j)
                Next
                relobject(1).fullname = relobjname(matchno)
            Else
                ' With no match, the parms are cleared so values from an earlier object are not
                ' compared.
                adm_clear_parms_obj(relobject(1))
            End If

            'Get differences between all properties
            Call adm_compare_one_obj(relobject, True, matchno > 0, ignore_case, objcomp, db)
            ans = relobject(0).Compare_Result
            Call split_two(ans, Chr(1), ans3, ans2, True)

            ' This replaces the comma list of differences with the missing-object text for the
            ' report.
            If matchno = 0 Then
                ans3 = "Not in " & objname & "2"
                matched = False

                'Generate resync code for objects that aren't in db2
                If objcomp.gen_resync Then
                    ' With resync_schema1, db1 is brought in line with db2, so an object found
                    ' only in db1 is dropped. Otherwise it is cloned and created in db2 under the
                    ' parent's schema there.
                    If objcomp.resync_schema1 Then
                        adm_compare_generate_resync("d", db(0), relobject(0), objcomp, Nothing, "", "", Nothing)
                    Else
                        'Clone the object into the other database
                        adm_copy_entry_obj(db(0), db(1), relobject(0), relobject(1), "")

                        ' Change references to old schema in db1 to point to new schema
                        adm_replace_schemaname_in_parms(relobject(1), relobject(0).Schema, relobject(1).ParentObj.Schema)
                        ' Set schema in all relative file properties from db 1 to that
                        ' of db 2 - since add code should look similar to that in db2
                        relobject(1).Set_Schema_Name(db(1), relobject(1).ParentObj.Schema, relobject(0).Tname)
                        adm_compare_generate_resync("c", db(1), relobject(1), objcomp, Nothing, "", "", db(0))
                    End If
                End If
            End If

            ' Compare_OK holds 1 or 0 and converts to Boolean here.
            matched = relobject(0).Compare_OK
            If Not matched Then generatemod = False
            name2 = relobject(1).fullname
            If matchno > 0 And name2 = "" Then name2 = "(noname)"
            ' For example: "notok" Chr(2) "LEN" Chr(2) "TRG1" Chr(2) "TRG1" Chr(2) per-parm
            ' records Chr(2), then Chr(1).
            s1 = IIf(matched, "ok", "notok") & Chr(2) & ans3 & Chr(2) & name1 & Chr(2) & name2 & Chr(2) & ans2 & Chr(2)
            varlist_info = varlist_info & s1 & Chr(1)
        Next

        'Now every entry in db2 which does not match entries in db1
        adm_clear_parms_obj(relobject(0))
        For j = 1 To numrelobjsdb2
            If Not relobjmatched(j) Then
                'We have a record in DB2 with no match in DB1
                adm_clear_parms_obj(relobject(0))
                generatemod = False 'We have insufficient info to generate modify code with out creation code
                'Load the properties of the unmatched object
                For k = 1 To numparms2
                    adm_parm = relobject(1).Parameters(k)
                    adm_parm.Value = relobjparms(j, k)
                Next

                ' Subobjects are restored by position, so they must come back in the same order
                ' and number as when cached.
                k = 0
                For Each adm_subobj In relobject(1).SubObjects
                    k = k + 1
                    adm_subobj.flattened_object = relobjsubobjects(j).Item(k)
                Next

                relobject(1).fullname = relobjname(j)
                ' Tname comes from the name parm so that generated code uses this object's own
                ' name.
                If Not (relobject(1).Name_Parm Is Nothing) Then
                    relobject(1).Tname = relobject(1).Name_Parm.Value
                End If

                Call adm_compare_one_obj(relobject, False, True, ignore_case, objcomp, db)
                ans = relobject(0).Compare_Result
                Call split_two(ans, Chr(1), ans3, ans2, True)
                matched = IIf(relobject(0).Compare_OK, 1, 0)
                If Not matched Then generatemod = False

                name1 = ""
                name2 = relobject(1).fullname
                If name2 = "" Then name2 = "(noname)"

                ans3 = "Not in " & objname & "1"
                s1 = "notok" & Chr(2) & ans3 & Chr(2) & name1 & Chr(2) & name2 & Chr(2) & ans2 & Chr(2)
                varlist_info = varlist_info & s1 & Chr(1)

                'Get the code to create the object
                If objcomp.gen_resync Then
                    ' This mirrors the db1 loop: with resync_schema1, an object found only in db2
                    ' is created in db1. Otherwise it is dropped from db2.
                    If objcomp.resync_schema1 Then
                        'Get the code to create the entry in db1
                        adm_copy_entry_obj(db(1), db(0), relobject(1), relobject(0), "")

                        ' Change references to old schema in db2 to point to new schema
                        adm_replace_schemaname_in_parms(relobject(0), relobject(1).Schema, relobject(0).ParentObj.Schema)
                        ' Set schema in all relative file properties from db 2 to that
                        ' of db 1 - since add code should look similar to that in db1
                        relobject(0).Set_Schema_Name(db(0), relobject(0).ParentObj.Schema, relobject(1).Tname)
                        adm_compare_generate_resync("c", db(0), relobject(0), objcomp, Nothing, "", "", db(1))
                    Else
                        adm_compare_generate_resync("d", db(1), relobject(1), objcomp, Nothing, "", "", Nothing)
                    End If
                End If

            End If
        Next

end_of_routine:
        'Allow us to skip everything and return the status of the objects

        If maxrelobjs = 0 Then
            'This indicates that there are no related objects to be matched
            relobject(0).Compare_OK = 2
        Else
            relobject(0).Compare_OK = IIf(generatemod, 1, 0)
        End If
        ' compare_title is always "" here, so the result starts with Chr(1).
        relobject(0).Compare_Result = compare_title & Chr(1) & varlist_info
        adm_compare_relobj_obj = varlist_info
        Exit Function
' On an error the function returns whatever varlist_info had been returned so far, which is ""
' when the error occurs before the end.
err_handler:
        err_msg_simple(procname, Err.Description, "")
        Exit Function


    End Function

End Module
