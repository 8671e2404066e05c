' Prepares and applies schema-compare settings for a pair of admin object definitions, and
' generates DDL for related objects. adm_load_compare_options builds a list of compare_obj_type
' entries for the first definition and for those of its sub and related objects that have a
' same-named counterpart in the second. It stores each matched 1-based position, then
' adm_set_compare_xref uses those positions to link every parameter to its counterpart.
' adm_load_compoptions applies a saved, delimited compare spec to such a list by matching titles.
' adm_gen_ddl_related calls adm_gen_ddl_obj once per row of a related-object list, and
' adm_CompareResyncDesc words where resync changes will go.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic
Imports System


Partial Module sysadmin

#Region " Variable Declarations "
#End Region
    ''' <summary>
    ''' adm(0) is the source definition and adm(1) the comparison target; if either is missing an
    ''' empty collection is returned. Errors are reported, and whatever entries were added before
    ''' the error are still returned.
    ''' </summary>
    Public Function adm_load_compare_options(ByVal adm() As admobj, ByVal db() As AQTDatabase, ByVal objname As String) As Collection
        Dim dbg(1) As AQTDBGroup
        Dim compare_objects_list As Collection
        Dim i As Short

        compare_objects_list = New Collection

        Try
            For i = 0 To i
                If Not db(i) Is Nothing Then dbg(i) = db(i).db_group
            Next
            Dim optionname As String

            If adm(0) Is Nothing Then Return compare_objects_list
            If adm(1) Is Nothing Then Return compare_objects_list

            ' Lowercases the title, then puts every "sql" back in upper case, matched
            ' case-insensitively: "Sql Server" becomes "sql server" and then "SQL server" before
            ' docase formats it.
            optionname = LCase(adm(0).title)
            optionname = Replace(optionname, "sql", "SQL", 1, -1, CompareMethod.Text)

            Dim co As compare_obj_type
            Dim aso As admsubobj, aro As admrelobj
            Dim asobj As admobj, arobj As admobj
            Dim sn As String
            Dim asnum As Integer, arnum As Integer

            ' The first entry always stands for the top-level object itself and is always selected
            ' for comparison.
            co = New compare_obj_type
            compare_objects_list.Add(co)
            co.title = docase(optionname, 3, False)
            co.type = ADM_OBJ
            co.obj = adm(0)
            co.Do_Compare = True

            For Each aso In adm(0).SubObjects
                If aso.compare_this = "n" Then GoTo ContinueObjects
                asobj = aso.subobj

                ' Sub-objects flagged "n" never reach this line. Resetting the index to 0 means a
                ' sub-object with no match keeps no position left over from an earlier call.
                aso.compare_to_subobjno = 0
                If Not asobj Is Nothing Then
                    sn = aso.obj_name
                    ' Linear, case-insensitive search on obj_name where the first match wins. A
                    ' sub-object with no counterpart in the target gets no list entry.
                    For asnum = 1 To adm(1).SubObjects.Count
                        If StrComp(sn, adm(1).SubObjects.Item(asnum).obj_name, CompareMethod.Text) = 0 Then
                            aso.compare_to_subobjno = asnum
                            GoTo FoundASObj
                        End If
                    Next
                    GoTo ContinueObjects
FoundASObj:
                    co = New compare_obj_type
                    compare_objects_list.Add(co)
                    co.title = asobj.title
                    co.type = "sub"
                    co.obj = asobj
                    ' Selected only when both the sub-object definition and its link allow
                    ' comparison. A link value other than "y" still adds the entry, but
                    ' unselected.
                    co.Do_Compare = asobj.compare_this And (aso.compare_this = "y")
                End If
ContinueObjects:
            Next
            Dim dup_rel As Boolean

            For Each aro In adm(0).RelObjects
                If Not aro.compare_this Then GoTo ContinueRelObjects
                ' The matched 1-based position in the target's RelObjects is kept in
                ' compare_to_relno for adm_set_compare_xref to read.
                aro.compare_to_relno = 0
                Dim ro As String = aro.obj_name
                If ro <> "" Then
                    For arnum = 1 To adm(1).RelObjects.Count
                        dup_rel = StrComp(aro.obj_name, adm(1).RelObjects.Item(arnum).obj_name, CompareMethod.Text) = 0
                        If dup_rel Then
                            aro.compare_to_relno = arnum
                            GoTo FoundAROObj
                        End If
                    Next
                    GoTo ContinueRelObjects
FoundAROObj:
                    ' Under the default configuration, foreign keys and indexes are left out when
                    ' the first database reports no support for SQLForeignKeys or SQLStatistics
                    ' respectively.
                    dup_rel = dbg(0).actions.default_cfg
                    If dup_rel Then
                        If aro.obj_name = "fk" And Not db(0).supports_SQLForeignKeys Then GoTo ContinueRelObjects
                    End If
                    dup_rel = dbg(0).actions.default_cfg
                    If dup_rel Then
                        If aro.obj_name = "index" And Not db(0).supports_SQLStatistics Then GoTo ContinueRelObjects
                    End If

                    arobj = aro.relobj
                    dup_rel = Not arobj Is Nothing
                    If dup_rel Then
                        co = New compare_obj_type
                        compare_objects_list.Add(co)

                        co.title = arobj.objname
                        co.type = "rel"
                        co.obj = arobj
                        co.Do_Compare = arobj.compare_this
                    End If
                End If
ContinueRelObjects:
            Next
            dup_rel = Not adm(0) Is Nothing
            ' Cross-references are built only after every matched position has been stored above,
            ' because adm_set_compare_xref reads those positions.
            If dup_rel Then adm_set_compare_xref(adm(0), adm(1))
        Catch ex As Exception
            err_msg_simple("sysadmin > load_compare_options: ", ex.Message, "")
        End Try

        Return compare_objects_list
    End Function
    ''' <summary>
    ''' Links parameters at every level: first the two top objects, then each sub and related object
    ''' of admob to the target object at its stored position. A position of 0, or one beyond the
    ''' target's list, passes Nothing, which sets that object's parameter links to 0.
    ''' </summary>
    Private Sub adm_set_compare_xref(ByRef admob As admobj, ByRef admob_to As admobj)
        Dim subopt As admsubobj, relopt As admrelobj
        Dim subobj As admobj, relobj As admobj
        Dim ndx As Short

        Try
            If admob Is Nothing Or admob_to Is Nothing Then Exit Sub

            adm_set_compare_xref_one(admob, admob_to)
            Dim x_obj As admobj

            For Each subopt In admob.SubObjects
                ndx = subopt.compare_to_subobjno
                If ndx >= 1 And ndx <= admob_to.SubObjects.Count Then
                    subobj = admob_to.SubObjects.Item(ndx).subobj
                Else
                    subobj = Nothing
                End If
                x_obj = subopt.subobj
                adm_set_compare_xref_one(x_obj, subobj)
            Next

            For Each relopt In admob.RelObjects
                ndx = relopt.compare_to_relno
                If ndx >= 1 And ndx <= admob_to.RelObjects.Count Then
                    relobj = admob_to.RelObjects.Item(ndx).relobj
                Else
                    relobj = Nothing
                End If
                x_obj = relopt.relobj
                adm_set_compare_xref_one(x_obj, relobj)
            Next
        Catch ex As Exception
            err_msg_simple("sysadmin > adm_set_compare_xref: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sets each parameter's compare_to_parmno from adm_get_parm_from_name_obj, looking up its id
    ''' in admob_xref and passing its own 1-based position pnum. With no counterpart object, every
    ''' link is set to 0.
    ''' </summary>
    Private Sub adm_set_compare_xref_one(ByRef admob As admobj, ByRef admob_xref As admobj)
        Dim conparm As admparm, pnum As Short

        Try
            If admob Is Nothing Then Exit Sub

            pnum = 0

            For Each conparm In admob.Parameters
                pnum = pnum + 1

                If admob_xref Is Nothing Then
                    conparm.compare_to_parmno = 0
                Else
                    conparm.compare_to_parmno = adm_get_parm_from_name_obj(admob_xref, conparm.id, pnum)
                End If
            Next
        Catch ex As Exception
            err_msg_simple("admcompare > set_compare_xref_one: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Entry 1 must equal adm.title, and entry 2 is the option line when hasoptionline is set. Each
    ''' later entry is a parmdelim list whose first item is title=flag and whose items from the
    ''' third onward are parameter=value; the second item is never read. With parmdelim ",", the
    ''' entry "Indexes=y,x,length=n" selects the list entry titled Indexes and gives parameter
    ''' length a Do_Compare of "n". Returns "" on success, otherwise a message.
    ''' </summary>
    Public Function adm_load_compoptions(ByVal inoptions As String, ByVal adm As admobj, ByVal compare_objects_list As Collection, ByVal entrydelim As String, ByVal parmdelim As String, ByVal hasoptionline As Boolean, ByRef compoptions As String) As String
        Dim sourceoptionname As String = "", targetoptionname As String = ""
        Dim co As compare_obj_type, foundone As compare_obj_type
        Dim entries As Collection
        Dim i, j As Short, s, sname As String
        Dim adminobj As admobj

        Try
            entries = splitup_line_coll(inoptions, entrydelim)
            For i = 1 To entries.Count
                s = entries.Item(i)

                If i = 1 Then
                    If adm.title <> s Then
                        ' A type mismatch stops processing before any flag has been changed.
                        Return ("Incompatible Compare Spec. This spec was saved for a '" & s & "' object yet you are opening this against a '" & adm.title & "' object")
                    End If
                Else
                    If hasoptionline And i = 2 Then
                        compoptions = s
                    Else
                        Dim sparms As Collection

                        sparms = splitup_line_coll(s, parmdelim)

                        If sparms.Count < 1 Then GoTo ContinueNextEntry

                        split_two(sparms.Item(1).ToString, "=", sourceoptionname, targetoptionname, True)

                        foundone = Nothing

                        For Each co In compare_objects_list
                            If co.title = sourceoptionname Then
                                foundone = co
                                ' Only the first entry with an exactly equal, case-sensitive title
                                ' is updated. The flag is copied onto its object so later code
                                ' sees the same choice, and unknown titles are ignored.
                                foundone.Do_Compare = is_yes(targetoptionname)
                                If Not foundone.obj Is Nothing Then foundone.obj.compare_this = foundone.Do_Compare
                                Exit For
                            End If
                        Next

                        If foundone Is Nothing Then GoTo ContinueNextEntry
                        adminobj = foundone.obj

                        For j = 3 To sparms.Count
                            sname = sparms(j).ToString

                            split_two(sname, "=", sourceoptionname, targetoptionname, True)

                            Dim cp As admparm

                            cp = adm_get_parm_from_name(adminobj, sourceoptionname)

                            If Not cp Is Nothing Then
                                cp.Do_Compare = targetoptionname
                            End If
                        Next
                    End If
                End If
ContinueNextEntry:
            Next

            adm_load_compoptions = ""
        Catch ex As Exception
            adm_load_compoptions = "Error at load_compare_options " & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' When how_to_gen_related_objects is False, the related object's own gen flag decides, and
    ''' dorel becomes 2 for a parent or 1 otherwise. When it is True, parents are excluded and dorel
    ''' stays CInt(True), which is -1. An object marked must_gen is still generated, with dorel 0
    ''' and without adding the relation to its parent.
    ''' </summary>
    Public Function adm_gen_ddl_related(ByVal adm As admobj, ByVal admr As admrelobj, ByVal db As AQTDatabase,
                                            ByVal comabort As Button, ByVal stat As ToolStripStatusLabel, ByVal basemsg As String,
                                            ByVal how_to_gen_related_objects As Boolean, ByVal datasource As String, ByVal target_db As AQTDatabase,
                                            ByRef dopt As ddl_options) As String
        Dim genit As Boolean
        Dim normal_object As Boolean = True
        Dim dorel, numrows As Integer
        Dim rownum As Short
        Dim s_ddl As String = ""
        Dim i As Short, ret, relobj_msg As String
        Dim rel_objlist As Collection
        Dim relargs(4) As String
        Dim rel As Collection
        Dim rcrd As String

        dorel = CInt(how_to_gen_related_objects)

        If Not how_to_gen_related_objects Then
            genit = admr.gen_ddl_for_this
            If admr.is_parent Then
                dorel = 2
            Else
                dorel = 1
            End If
        ElseIf how_to_gen_related_objects = normal_object Then
            genit = Not admr.is_parent And admr.gen_ddl_for_this
        End If

        Dim addrel_to_parent As Boolean = True

        If Not genit And admr.must_gen Then
            genit = True
            dorel = 0
            addrel_to_parent = False
        End If

        If Not genit Then Return ""

        ' Under the default configuration, foreign-key DDL is skipped when the database reports no
        ' SQLForeignKeys support.
        If db.db_group.actions.default_cfg Then
            If admr.obj_name = "fk" And Not db.supports_SQLForeignKeys Then Return ""
        End If

        If Not stat Is Nothing And Not admr.relobj Is Nothing Then
            stat.Text = basemsg & "Getting list of " & adm_get_object_title_plural(admr.relobj.title)
        End If
        rel_objlist = adm_get_relobject_list2_obj(db, adm, admr, numrows, rownum, stat, comabort)

        Dim jjj As Integer = 0

        For Each rel In rel_objlist
            jjj = jjj + 1
            ' Fills relargs(1) to relargs(4) from the row columns that admr's default indexer
            ' gives for positions 1 to 4. A position of 0, or one past the end of the row, yields
            ' an empty argument.
            For i = 1 To 4
                rownum = admr(i)
                If rownum > 0 And rownum <= rel.Count Then
                    relargs(i) = rel.Item(rownum)
                Else
                    relargs(i) = ""
                End If
            Next

            ' For parents, or when remove_dups is set, the four arguments joined with "+" form a
            ' key, and a row whose key is already in genned_object_list is skipped. For example,
            ' two rows giving "sales+orders++" generate only once. The list is not cleared here,
            ' so keys from earlier calls also count.
            If admr.is_parent Or admr.remove_dups Then
                rcrd = delimited_list(relargs, "+", 4, False)
                For Each ret In admr.genned_object_list
                    If ret = rcrd Then
                        GoTo gotdupe
                    End If
                Next
                admr.genned_object_list.Add(rcrd)
            End If
            If basemsg <> "" And Not admr.relobj Is Nothing Then
                relobj_msg = basemsg & "Processing " & LCase(admr.relobj.title) & " (" & CStr(jjj) & "/" & CStr(numrows) & "). "
            Else
                relobj_msg = basemsg
            End If
            ret = adm_gen_ddl_obj(db, db.db_group, admr.obj_name, admr.obj_action_number, admr.relobj, datasource, dopt, False, admr.relobj.Auth_Gen_DDL,
                                      relargs(1), relargs(2), relargs(3), relargs(4), stat, comabort, addrel_to_parent, dorel,
                                      relobj_msg, target_db, True, admr.gen_inline)
            ' Inline output is appended directly; any other output is joined with a blank line
            ' between pieces.
            If Len(ret) > 0 Then
                If admr.gen_inline Then
                    s_ddl = s_ddl & ret
                Else
                    s_ddl = concat(s_ddl, ret, vbCrLf & vbCrLf)
                End If
            End If
            ' Rises for every row that is not a duplicate, even when no DDL text came back.
            admr.num_genned = admr.num_genned + 1

            ' Yields to the UI so the abort button can be clicked. abortddl is checked after each
            ' row, and DDL gathered so far is kept and returned.
            DoEvents()

            If Not comabort Is Nothing Then admddl.refresh_counts()

            If abortddl Then
                GoTo AbortProg
            End If
gotdupe:
        Next
AbortProg:
        ' The abort button is re-enabled on both normal completion and abort, since both paths
        ' reach this label.
        If Not comabort Is Nothing Then comabort.Enabled = True
        Application.DoEvents()

        adm_gen_ddl_related = s_ddl
    End Function

    ''' <summary>
    ''' gen_flag 1 names the first side and 2 the second; 0 or any other value gives an empty
    ''' string. A single-object compare uses the object name, otherwise the schema is used when one
    ''' is given. For example, flag 2 with schema2 "sales" and dbname2 "reporting" gives "Changes
    ''' will be applied to sales in reporting".
    ''' </summary>
    Friend Function adm_CompareResyncDesc(ByVal compareone As Boolean, ByVal gen_flag As Short, ByVal obj1 As String, ByVal obj2 As String,
                                    ByVal schema1 As String, ByVal schema2 As String, ByVal dbname1 As String, ByVal dbname2 As String) As String
        Dim deflt_name As String
        adm_CompareResyncDesc = ""

        Try
            deflt_name = "Changes will be applied to "

            If compareone Then
                Select Case gen_flag
                    Case 0
                        adm_CompareResyncDesc = ""
                    Case 2
                        adm_CompareResyncDesc = deflt_name & obj2 & " in " & dbname2
                    Case 1
                        adm_CompareResyncDesc = deflt_name & obj1 & " in " & dbname1
                End Select
            Else
                Select Case gen_flag
                    Case 0
                        adm_CompareResyncDesc = ""
                    Case 2
                        adm_CompareResyncDesc = deflt_name & IIf(schema2 <> "", schema2 & " in ", "") & dbname2
                    Case 1
                        adm_CompareResyncDesc = deflt_name & IIf(schema1 <> "", schema1 & " in ", "") & dbname1
                End Select
            End If
        Catch ex As Exception
        End Try
    End Function

End Module
