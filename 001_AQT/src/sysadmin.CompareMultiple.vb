' Compares the named objects of two schemas, which may be on two databases, and encodes parameter
' definitions as text. adm_compare_mult_xg fetches one name list per side, either from an ODBC
' catalog call or from the admin entry's list query. It optionally filters both lists, sorts them,
' and walks them together in a single merge pass. Names found on one side only are posted to the
' grid, reported, and can produce create or drop resync scripts; names found on both sides go to
' adm_compare_xg for a detailed comparison. Progress, errors and totals pass through module-level
' state such as errmsg, abort, pause and batchmode, and through the objcomp settings object;
' adm_save_parm is independent and turns one parameter's attributes into a compact
' "(n=...,key=value)" entry.
Option Strict Off
Option Explicit On

Partial Module sysadmin

    ''' <summary>
    ''' Index 0 of db and adm describes side 1 (schema1) and index 1 describes side 2. Every exit
    ''' path, whether normal, early or after an error, ends at Try_Exit, which writes the status
    ''' text, the report summary and the resync display.
    ''' </summary>
    Sub adm_compare_mult_xg(ByRef db() As AQTDatabase, ByRef action_number() As Short, ByRef adm() As admobj, ByRef xg As Xceed.Grid.GridControl, ByRef ca As System.Windows.Forms.Button, ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef compare_obj() As admobj, ByVal objcomp As aqtobjcomp)
        Dim t1_less, t2_less As Boolean
        Dim num_created, num_updated, num_same, num_missing As Integer
        Dim t1read, t2read As Boolean
        Dim newval As String
        Dim compare_mode As CompareMethod
        Dim t1, t2 As String
        Dim case_sensitive, filteron, reportfile_has_schema As Boolean
        Dim filt, objname, s1name, s2name As String
        Dim list_ok As Boolean
        Dim action As Short
        Dim diffs_found As Boolean
        Dim basetab, newtab As String
        Dim tabname_list As String
        Dim report_file_template As String
        Dim status As String
        Dim admtemp As admobj
        Dim result_msg As String
        Dim use_multiple_sources, use_multiple_sources2 As Boolean
        Dim t1_more, t2_more As Boolean
        Dim db1, db1name, stmsg As String
        Dim t1_sql_stmt() As String
        Dim t1_str, t2_str As String
        Dim compare_result As Short
        Dim t1count, t2count As Integer
        Dim current_t1, current_t2 As Collection

        Dim db2 As String = ""
        Dim n As String = ""

        ' Any runtime error jumps to get_error, which shows the message and then continues at
        ' Try_Exit, so cleanup and the summary still run.
        On Error GoTo get_error

        Dim me_name As String = "adm_compare_mult"
        t1read = True
        t2read = True
        errmsg = ""
        abort = False
        pause = False

        s1name = Trim(objcomp.schema(0))
        s2name = Trim(objcomp.schema(1))
        objname = objcomp.objname
        filt = objcomp.filt
        ' The filter counts as on only when text was entered and that text is not the literal
        ' "Filter objects" prompt.
        filteron = Len(filt) > 0 And filt <> "Filter objects"
        report_file_template = objcomp.report_filename
        ' A "<" in the report name marks a placeholder. It switches reporting from one file for
        ' the whole run to one file per object, whose name is rebuilt on each pass at the
        ' export_replace_parms call.
        reportfile_has_schema = InStr(report_file_template, "<") > 0
        t1 = ""
        t2 = ""
        stmsg = ""
        tabname_list = ""
        current_t1 = Nothing
        current_t2 = Nothing
        t1count = 0
        t2count = 0
        ' This value is passed to String.Compare as its ignoreCase argument and also to
        ' collection_sort, so True makes both the sort and the merge comparison case-insensitive.
        ' The two must use the same ordering, or the merge would pair names wrongly.
        case_sensitive = objcomp.ignorecase
        db1name = objcomp.dbname(1)
        pause = False

        '6.1.0.31552 ignorecase means text vs binary compare, not filtering
        If case_sensitive Then
            compare_mode = CompareMethod.Text
        Else
            compare_mode = CompareMethod.Binary
        End If

        ReDim t1_sql_stmt(1)

        ' Both admin entries must exist and each must yield a non-empty list query. Otherwise
        ' errmsg is set and the run jumps straight to the summary with zero counts.
        For action = 0 To 1
            If adm(action) Is Nothing Then
                errmsg = "Admin entry undefined"
                GoTo Try_Exit
            End If

            t1_sql_stmt(action) = adm_get_sql2(db(action), adm(action).List_Query)
            If t1_sql_stmt(action) = "" Then
                errmsg = "No list-query defined for " & db(action).Name
                GoTo Try_Exit
            End If
        Next

        ' A database name in objcomp.dbname(1) redirects side 2's list query to that database
        ' through change_sql_database.
        If db1name <> "" Then
            'support db2=db1:dbname in compare parms
            'db1 name saved in objcomp.dbname(1)
            t1_sql_stmt(1) = change_sql_database(db(1), t1_sql_stmt(1), db1name, "")
        End If

        t1_str = t1_sql_stmt(0)
        t2_str = t1_sql_stmt(1)

        'if use ODBC for tables then see if driver supports list objects
        If db(0).useodbc Or Left(t1_str, 1) = "O" Then
            use_multiple_sources = True
        End If
        If db(1).useodbc Or Left(t2_str, 1) = "O" Then
            use_multiple_sources2 = True
        End If

        ' db1 and db2 are display labels for the report title: the schema name when the connection
        ' has a dbms_owner, otherwise "All" plus the plural object title. They are later extended
        ' with " in " and, for per-object reports, replaced by full table names.
        If Len(db(0).dbms_owner) > 0 Then
            db1 = "Schema " & s1name
        Else
            db1 = "All " & adm_get_object_title_plural(adm(0).title)
        End If
        If Not (db(1) Is Nothing) Then
            If Len(db(1).dbms_owner) > 0 Then
                db2 = "Schema " & s2name
            Else
                db2 = "All " & adm_get_object_title_plural(adm(1).title)
            End If
        End If

        ' With a single report file, the title is written once here; for per-object reports, each
        ' title is written inside the loop instead.
        If report_file_template <> "" And Not reportfile_has_schema Then
            adm_compare_do_report_title_obj(report_file_template, compare_obj, filt, objname, db1, db2, db(0).Name, db(1).Name, True, objcomp)
        End If

        db1 = db1 & " in "
        db2 = db2 & " in "

        newval = "Fetching object-list...."
        If stat IsNot Nothing Then
            stat.Text = newval
        End If
        If dbug Then mod_trace(me_name, newval, "", "", "", "", "", "", "")
        DoEvents()
        If use_multiple_sources Then
            ' The schema is passed to the catalog call only when the connection uses owners;
            ' otherwise an empty string is passed.
            If Len(db(0).dbms_owner) > 0 Then newval = s1name Else newval = ""
            If t1_str = "OT" Then tabname_list = "TABLE"
            If t1_str = "OV" Then tabname_list = "VIEW"
            current_t1 = GetODBCTables_coll(db(0), tabname_list, newval, list_ok)
            stmsg = errmsg
        Else
            ' Slot 1 of the shared sql_parms_value array is set to this side's schema just before
            ' its list query runs. It is set again for side 2, so each query sees its own schema.
            sql_parms_value(1) = s1name
            current_t1 = get_data_into_collection(db(0), t1_str, _
                DLIM, stat, ca, list_ok, False)
            stmsg = errmsg
        End If

        ' errmsg was copied to stmsg right after the fetch, because errmsg is replaced here by a
        ' message that embeds it. Side 2 is fetched only when side 1 succeeded.
        If list_ok = False Then
            errmsg = "Error getting object-list for schema " & s1name & " for database " & db(0).Name & ": " & stmsg
        Else
            If Not ca Is Nothing Then
                ca.Enabled = True
                System.Windows.Forms.Application.DoEvents()
            End If
            If use_multiple_sources2 Then
                If Len(db(1).dbms_owner) > 0 Then newval = s2name Else newval = ""
                If t2_str = "OT" Then tabname_list = "TABLE"
                If t2_str = "OV" Then tabname_list = "VIEW"
                current_t2 = GetODBCTables_coll(db(1), tabname_list, newval, list_ok)
                stmsg = errmsg
            Else
                sql_parms_value(1) = s2name
                current_t2 = get_data_into_collection(db(1), t2_str, _
                    DLIM, stat, ca, list_ok, False)
                stmsg = errmsg
            End If

            If list_ok = False Then
                errmsg = "Error getting object-list for schema " & s2name & " for database " & db(1).Name & ": " & stmsg
            Else
                newval = "Sorting object-lists...."
                If stat IsNot Nothing Then
                    stat.Text = newval
                End If
                If dbug Then mod_trace(me_name, newval, "", "", "", "", "", "", "")
                DoEvents()
                ' Filtering happens before sorting. The merge loop below depends on both
                ' collections being sorted in the same order.
                If filteron Then
                    current_t1 = collection_filter(current_t1, filt)
                    current_t2 = collection_filter(current_t2, filt)
                End If

                current_t1 = collection_sort(current_t1, case_sensitive)
                current_t2 = collection_sort(current_t2, case_sensitive)


                If Not batchmode Then
                    Cursor.Current = Cursors.WaitCursor
                End If

                If ca IsNot Nothing Then ca.Enabled = True

                newval = "Comparing...."
                If stat IsNot Nothing Then
                    stat.Text = newval
                End If
                If dbug Then mod_trace(me_name, newval, "", "", "", "", "", "", "")
                DoEvents()

                ' This is a merge join over the two sorted lists: t1read and t2read say which side
                ' advances on this pass, and both start True so the first pass reads one name from
                ' each. Example: side 1 holds A, C and side 2 holds B, C. Pass 1 reads A and B; A
                ' < B, so A is reported as not in schema 2 and only side 1 advances. Pass 2 has C
                ' against the kept B, so B is reported as not in schema 1 and side 2 advances.
                ' Pass 3 pairs C with C for a detailed compare, and pass 4 finds both sides
                ' exhausted and exits.
                Do
                    ' abort, abort2 and pause are checked only at the top of each pass, so the
                    ' current object always finishes before the loop stops.
                    If abort Or abort2 Or pause Then Exit Do
                    If t1read Then
                        t1count += 1
                        'perform a read of db1 input source
                        t1_less = (t1count > current_t1.Count)
                        If Not t1_less Then
                            t1 = current_t1(t1count)
                            n = t1
                        End If
                    End If
                    If t2read Then
                        t2count += 1
                        'perform a read of db2 input source
                        t2_less = (t2count > current_t2.Count)
                        If Not t2_less Then
                            t2 = current_t2(t2count)
                            n = t2
                        End If
                    End If
                    If Not ca Is Nothing Then ca.Enabled = True

                    If Not batchmode Then
                        Cursor.Current = Cursors.WaitCursor
                    End If

                    'exit loop when both files are at eof
                    If t1_less And t2_less Then Exit Do
                    t1read = False
                    t2read = False
                    diffs_found = False

                    ' The result is computed even when one side is exhausted, but only the final
                    ' Else branch uses it.
                    compare_result = String.Compare(t1, t2, case_sensitive)

                    'determine case here
                    'want to read t1, t2 and possibly both
                    If t1_less Then
                        t2_more = True
                        t1_more = False
                    ElseIf t2_less Then
                        t1_more = True
                        t2_more = False
                    Else
                        If compare_result < 0 Then
                            'we are behind t1: increment only t1
                            t1_more = True
                            t2_more = False
                        ElseIf compare_result > 0 Then
                            'we are behind t2: increment only t2
                            t2_more = True
                            t1_more = False
                        Else
                            t1_more = True
                            t2_more = True
                        End If
                    End If

                    If t1_more Then t1read = True
                    If t2_more Then t2read = True

                    ' The name is recomputed on each pass from the original template with n, the
                    ' most recently read name, so a per-object report file carries that object's
                    ' name.
                    report_file_template = export_replace_parms(objcomp.report_filename, s1name, n)
                    If reportfile_has_schema Then
                        ' A per-object report file is deleted and restarted with its own title,
                        ' which names the full tables on both sides.
                        DeleteFile(report_file_template)
                        db1 = get_tabname(db(0), s1name, n, False, "", False, False, "")
                        db2 = get_tabname(db(1), s2name, n, False, "", False, False, "")
                        adm_compare_do_report_title_obj(report_file_template, compare_obj, "", objname, db1, db2, db(0).Name, db(1).Name, False, objcomp)
                    End If

                    ' The resync file name is substituted the same way. The file is deleted only
                    ' when substitution changed the name, so a single shared resync file is kept
                    ' across objects.
                    If objcomp.gen_resync Then
                        'get the reportfile (and resyncfile) names per object
                        objcomp.resync_file_actual = export_replace_parms(objcomp.resync_file, If(objcomp.resync_schema1, s1name, s2name), n)
                        'delete the generated resync file so it will be regenerated later
                        If objcomp.resync_file_actual <> objcomp.resync_file Then
                            DeleteFile(objcomp.resync_file_actual)
                        End If
                    End If

                    If Not t1_more And Not t2_more Then Continue Do
                    ' num_updated counts every distinct name handled, whether one-sided or paired,
                    ' and feeds the "objects compared" total.
                    num_updated += 1

                    'we want to preserve the current obj name because of diff-parms
                    'which will be compared later.....
                    n = t1

                    ' resync_schema1 chooses which schema the script targets. When it is True, an
                    ' object found only in schema 1 becomes a drop there. When it is False, the
                    ' object's definition is read from db(0) and emitted as a create for schema 2.
                    If t1_more And Not t2_more Then
                        'do stuff for object not in s2....
                        adm_compare_set_result_xg(t1, "", xg, compare_obj)
                        result_msg = "Table not in Schema2"
                        num_missing += 1
                        diffs_found = True
                        If report_file_template <> "" Then
                            basetab = get_tabname(db(0), s1name, t1, False, "", False, False, "")
                            adm_compare_do_report_obj(adm(0), basetab, "", compare_obj, report_file_template, objcomp)
                        End If
                        If objcomp.gen_resync Then
                            'for a text file we generate an alter-script and report what has to be dropped in schema1....
                            If objcomp.resync_schema1 Then
                                If objcomp.resync_drop Then
                                    adm(0).Set_Schema_Name(db(0), s1name, t1)
                                    adm_compare_generate_resync("d", db(0), adm(0), objcomp, Nothing, "", "", Nothing)
                                    objcomp.genned_drops += 1
                                End If
                            Else
                                If objcomp.resync_create Then
                                    'we need to get the details of the missing table from db1
                                    'and then generate a resync create file for the schema2 database
                                    adm_set_object_parms_obj(adm(0), s1name, t1, get_tabname(db(0), s1name, t1, True, "", False, False, ""), "", "", "", "", "")
                                    adm_get_object_values_obj(db(0), adm(0), stat, ca, True, False, False, "", False, False)
                                    ' Details are loaded into adm(0) first because adm_resync_copy
                                    ' builds the target-side object from those values. The schema
                                    ' name inside its parameters is then switched from s1name to
                                    ' s2name before the create is generated.
                                    admtemp = adm_resync_copy(db(1), adm(1), db(0), adm(0))
                                    adm_replace_schemaname_in_parms(admtemp, s1name, s2name)
                                    admtemp.Set_Schema_Name(db(1), s2name, t1)
                                    adm_compare_generate_resync("c", db(1), admtemp, objcomp, Nothing, "", "", db(0))
                                    objcomp.genned_created += 1
                                End If
                            End If
                        End If
                    End If

                    ' This mirrors the branch above with the sides swapped. With resync_schema1,
                    ' an object missing from schema 1 is created there from db(1)'s definition;
                    ' otherwise it is dropped from schema 2.
                    If t2_more And Not t1_more Then
                        'do stuff for object not in s1....
                        adm_compare_set_result_xg("", t2, xg, compare_obj)
                        n = t2
                        result_msg = "Table not in Schema1"
                        num_missing += 1
                        diffs_found = True
                        If report_file_template <> "" Then
                            newtab = ""
                            basetab = get_tabname(db(1), s2name, t2, False, "", False, False, "")
                            ' The report call receives an empty base name and the schema-2 table
                            ' as the new name, so the report shows the object on the second side
                            ' only.
                            adm_compare_do_report_obj(adm(0), newtab, basetab, compare_obj, report_file_template, objcomp)
                        End If
                        If objcomp.gen_resync Then
                            'for a text file we generate an alter-script and report what has to be created in schema1....
                            If objcomp.resync_schema1 Then
                                If objcomp.resync_create Then
                                    'we need to get the details of the missing table from db2
                                    'and then generate a resync create file for the schema1 database
                                    adm_set_object_parms_obj(adm(1), s2name, t2, get_tabname(db(1), s2name, t2, True, "", False, False, ""), "", "", "", "", "")
                                    adm_get_object_values_obj(db(1), adm(1), stat, ca, True, False, False, "", False, False)
                                    admtemp = adm_resync_copy(db(0), adm(0), db(1), adm(1))
                                    adm_replace_schemaname_in_parms(admtemp, s2name, s1name)
                                    admtemp.Set_Schema_Name(db(0), s1name, t2)
                                    adm_compare_generate_resync("c", db(0), admtemp, objcomp, Nothing, "", "", db(1))
                                    objcomp.genned_created += 1
                                End If
                            Else
                                If objcomp.resync_drop Then
                                    adm(1).Set_Schema_Name(db(1), s2name, t2)
                                    adm_compare_generate_resync("d", db(1), adm(1), objcomp, Nothing, "", "", db(1))
                                    objcomp.genned_drops += 1
                                End If
                            End If
                        End If
                    End If

                    ' Both admin entries are pointed at the matching object before adm_compare_xg,
                    ' which compares their details and returns True when no differences were
                    ' found.
                    If t1_more And t2_more Then
                        'both t1 and t2 have values....
                        adm_set_object_parms_obj(adm(0), s1name, t1, get_tabname(db(0), s1name, t1, True, "", False, False, ""), "", "", "", "", "")
                        adm_set_object_parms_obj(adm(1), s2name, t2, get_tabname(db(1), s2name, t2, True, "", False, False, ""), "", "", "", "", "")
                        For action = 0 To 1
                            ' Before each detailed compare, a connection whose aqt_type is "E" and
                            ' that has a logon_database gets that database reselected through
                            ' set_sqlserver_database.
                            If db(action).aqt_type = "E" And db(action).logon_database <> "" Then set_sqlserver_database(db(action))
                        Next
                        objcomp.resync_header_written = False
                        ' True counts toward num_same. False counts toward num_created, which the
                        ' summary reports as diff.
                        If adm_compare_xg(db, action_number, adm, stat, ca, objname, xg, compare_obj, False, False, objcomp, False, report_file_template) Then
                            num_same += 1
                        Else
                            diffs_found = True
                            num_created += 1
                        End If
                    End If
                Loop

            End If
        End If
' Execution arrives here after the loop, after an early setup failure, or from the error handler.
' When errmsg is set, it replaces the totals in the status bar.
Try_Exit:
        If Not batchmode Then
            Cursor.Current = Cursors.Default
        End If

        result_msg = num_updated & " objects compared. same=" & num_same & " diff=" & num_created & " not in other schema=" & num_missing
        status = ""
        If objcomp.gen_resync Then
            status = "Script generated:"
            status = status & " Creates: " & objcomp.genned_created
            status = status & " Drops: " & objcomp.genned_drops
            status = status & " Alters: " & objcomp.genned_alters
            status = status & " Failed: " & objcomp.genned_failed
            result_msg = result_msg & ". " & status
        End If


        If errmsg <> "" Then result_msg = errmsg
        If stat IsNot Nothing Then stat.Text = result_msg
        If xg IsNot Nothing Then xg.CurrentRow = Nothing
        If Not ca Is Nothing Then ca.Enabled = False

        ' The closing totals are written only for a single shared report file; per-object files
        ' get no summary.
        If objcomp.do_report And report_file_template <> "" And Not reportfile_has_schema Then
            If errmsg <> "" Then save_file(report_file_template, errmsg, True, True, False, False, False, False)
            newval = New String("="c, 50) & vbCrLf & num_updated & " tables compared. same=" & num_same & " diff=" & num_created & " not in other schema=" & num_missing
            save_file(report_file_template, newval, True, True, False, False, False, False)
            save_file(report_file_template, status, True, True, False, False, False, False)
        End If

        If Not batchmode Then
            ' The editor opens the template name from objcomp, not the name substituted for the
            ' last object.
            If objcomp.do_report And objcomp.report_filename <> "" And objcomp.show_report Then
                edit_file(objcomp.report_filename)
            End If
        End If

        ' The resync script is shown only when the run was not paused.
        If Not pause Then
            adm_show_resync_file(objcomp)
        End If

        Exit Sub
get_error:
        err_msg_simple(me_name, Err.Description, "")
        list_ok = False
        GoTo Try_Exit
    End Sub

    ''' <summary>
    ''' Builds one "(n=name,...)" entry and appends a key only when its value differs from the
    ''' default this encoding assumes, so a parameter with all defaults becomes just "(n=name)".
    ''' Example: name Owner, id OWNER, def dbo, mand True, ro False, dtype "c", tab "2", desc "a,b"
    ''' and showparm "n", with everything else empty and saveparm False, gives
    ''' "(n=Owner,def=dbo,f=2,desc=a&lt;c&gt;b,show=nnnn)". The ByRef arguments are only read.
    ''' </summary>
    Function adm_save_parm(ByRef parm_name As String, ByRef parm_id As String, _
        ByRef parm_source As String, ByRef parm_type As String, ByRef parm_dataval As String, _
        ByRef parm_def As String, ByRef parm_mand As Boolean, ByRef parm_ro As Boolean, _
        ByRef parm_dtype As String, ByRef parm_tab As String, ByRef parm_desc As String, _
        ByRef parm_format As String, ByRef parm_altsql As String, ByRef parm_showparm As String, _
        ByRef parm_spectype As String, ByRef parm_showif As String, ByRef parm_enab As String, _
        ByRef parm_alt_enab As String, _
        ByRef parm_comp As String, ByRef parm_warn As String, ByRef parm_crit As String, _
        ByVal parm_saveparm As Boolean) As String

        Dim entry As String

        entry = "(n=" & parm_name

        ' The id is written only when it differs from the name, ignoring case.
        If parm_id <> "" And StrComp(parm_name, parm_id, CompareMethod.Text) <> 0 Then
            entry = entry & ",id=" & parm_id
        End If

        If parm_source <> "" Then
            entry = entry & ",s=" & parm_source
        End If

        If parm_type <> "" Then
            entry = entry & ",t=" & parm_type
        End If

        If parm_dataval <> "" Then
            entry = entry & ",v=" & parm_dataval
        End If

        If parm_def <> "" Then
            entry = entry & ",def=" & parm_def
        End If

        ' Mandatory is the default, so only the not-mandatory case is written.
        If Not parm_mand Then
            entry = entry & ",m=n"
        End If

        If parm_ro Then
            entry = entry & ",ro=y"
        End If

        ' "c" is the default data type and is omitted.
        If parm_dtype <> "" And parm_dtype <> "c" Then
            entry = entry & ",d=" & parm_dtype
        End If

        ' Val yields 0 for non-numeric text, so the f key is written only for numeric tab values
        ' above 1. The number is stored as text and compared numerically under Option Strict Off.
        Dim tabstr As String = Val(parm_tab)
        If tabstr > 1 Then
            entry = entry & ",f=" & tabstr
        End If

        If parm_desc <> "" Then
            ' Commas in free-text values are replaced with "<c>" so they cannot be mistaken for
            ' the separators between keys.
            entry = entry & ",desc=" & Replace(parm_desc, ",", "<c>")
        End If

        If parm_format <> "" Then
            entry = entry & ",form=" & Replace(parm_format, ",", "<c>")
        End If

        If parm_altsql <> "" Then
            entry = entry & ",asql=" & Replace(parm_altsql, ",", "<c>")
        End If

        ' "yyyy" is treated as the default and dropped, and a single "n" expands to "nnnn"; any
        ' other value is written unchanged.
        Dim temp As String = parm_showparm
        If temp = "yyyy" Then
            temp = ""
        End If
        If temp <> "" Then
            If temp = "n" Then
                temp = "nnnn"
            End If
            entry = entry & ",show=" & temp
        End If

        If parm_spectype <> "" Then
            entry = entry & ",stype=" & parm_spectype
        End If

        If parm_showif <> "" Then
            entry = entry & ",showif=" & parm_showif
        End If

        If parm_enab <> "" Then
            entry = entry & ",en=" & parm_enab
        End If

        If parm_alt_enab <> "" Then
            entry = entry & ",alten=" & parm_alt_enab
        End If

        ' "y" is the default for comp and is omitted.
        If parm_comp <> "" And parm_comp <> "y" Then
            entry = entry & ",comp=" & parm_comp
        End If

        ' warn and crit are wrapped in double quotes; their commas are not escaped.
        If parm_warn <> "" Then
            entry = entry & ",warn=" & Chr(34) & parm_warn & Chr(34)
        End If

        If parm_crit <> "" Then
            entry = entry & ",crit=" & Chr(34) & parm_crit & Chr(34)
        End If

        If parm_saveparm Then
            entry = entry & ",save=y"
        End If

        entry = entry & ")"

        Return entry

    End Function

End Module
