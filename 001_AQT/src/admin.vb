' Generates DDL for every table returned by an object's list query in a signed-on database and
' writes it to a single file or to one file per object in a directory. adm_gen_ddl_batch validates
' the databases and the object definition, builds and filters the table list, and calls
' adm_gen_ddl_obj for each table. It passes each piece of text, together with parent and child DDL
' gathered by admddl_get_parent_ddl and admddl_get_child_ddl, to admddl_write_one. The shared
' abortddl flag is cleared at the start of a batch and checked before each table, while
' ddl_options carries output state such as appendmode and donefilewrite between writes.
' adm_gen_ddl_message reports the outcome once the loop finishes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module sysadmin

    ''' <summary>
    ''' Once True, the table loop in adm_gen_ddl_batch stops at the next table, and
    ''' adm_gen_ddl_message then reports the output as possibly incomplete.
    ''' </summary>
    Public abortddl As Boolean
    Public Const ADM_OBJ_NOT_FOUND As String = "AQT admin component cannot find the definition of object "


    ''' <summary>
    ''' A non-empty return means generation failed before the table loop: unknown database, object
    ''' or list query, failed table listing, or nothing selected. An invalid column spec in the loop
    ''' also returns a message, but earlier tables are already written. Otherwise the function
    ''' returns an empty string and puts the completion text in the ByRef result. Errors during
    ''' generation are reported by err_msg_simple, a batch message or a dialog, and also return an
    ''' empty string, so an empty return does not by itself mean every table was written.
    ''' </summary>
    Friend Function adm_gen_ddl_batch(ByVal ddlopt As ddl_options, ByVal comabort As System.Windows.Forms.Button, ByVal ts1 As System.Windows.Forms.ToolStripLabel, ByRef result As String) As String

        ' Any runtime error jumps to err, which reports it and then goes to outer_error to disable
        ' the abort button and return an empty string.
        On Error GoTo err
        Dim ok As Boolean
        Dim numaction As Integer
        Dim obj As admobj
        Dim genany As Boolean
        Dim db1 As AQTDatabase
        Dim genparms_array(4) As String
        Dim newobjname As String
        Dim gen_ddl_for_this As Boolean
        Dim ddl As String
        Dim rc As Integer
        Dim tablabel_req As Short
        Dim curline As Short
        Dim outmsg As String
        Dim number_gend As Integer
        Dim numstates As Short
        Dim numgen As Integer
        Dim coll As Collection
        Dim coll2 As Collection
        Dim objname As String
        Dim newgenparms_array(4) As String
        Dim s_val As String
        Dim s As String
        Dim groupname As String
        Dim target_db As AQTDatabase

        rc = 0
        curline = 0
        ddl = ""
        number_gend = 0
        objname = ""
        s_val = ""
        tablabel_req = 0
        groupname = ""
        genany = False
        newobjname = ""
        init_array(genparms_array)
        init_array(newgenparms_array)
        numgen = 0
        gen_ddl_for_this = False
        outmsg = ""
        ' Cleared before any early return, so a flag left set by an earlier aborted batch cannot
        ' stop this one.
        abortddl = False

        result = ""

        db1 = Databases.GetDBWithName(ddlopt.dbname)
        If db1 Is Nothing Then
            Return ("You are not signed onto database " & ddlopt.dbname)
        End If

        ' A separate target is used only when generate_ddl_for names a different database.
        ' Definitions and table lists still come from db1, and target_db is only passed on to
        ' adm_gen_ddl_obj and the message routine.
        If ddlopt.generate_ddl_for <> "" And ddlopt.generate_ddl_for <> ddlopt.dbname Then
            'user has chosen a target database
            target_db = Databases.GetDBWithName(ddlopt.generate_ddl_for)
            If target_db Is Nothing Then
                Return ("You are not signed onto database " & ddlopt.generate_ddl_for)
            End If
        Else
            target_db = db1
        End If

        'must load from reg in case config dir full of new config files
        If Not db1.db_group.actions.loaded_cfg Then
            ' The group's base admin file is loaded before the per-user file, which is the call
            ' flagged True.
            Call load_admin_info(db1.db_group, db1.adm_inifile, db1, False)
            Call load_admin_info(db1.db_group, db1.adm_inifile_usr, db1, True)
        End If

        numaction = adm_get_action_for_obj(db1, db1.db_group, ddlopt.objname)

        ' Zero means no action in the database group matched the object name.
        If numaction = 0 Then
            Return ("AQT admin component cannot find definition of object " & ddlopt.objname & " in database " & db1.Name)
        End If

        obj = New admobj
        If Not obj.get_parms(db1.db_group, db1, numaction, True, False, True, True, 0, True) Then
            Return (ADM_OBJ_NOT_FOUND)
        End If

        'the name of the output file is an object involved in the batch
        objname = LCase(obj.objname)
        If objname = "" Then
            objname = "object"
        End If

        ' An unset output type (0) defaults to writing a file (1).
        If ddlopt.output_type = 0 Then
            ddlopt.output_type = 1  'file
        End If

        'note that this name will not be used for all output styles eg directory
        ddlopt.genned_ddl = ""
        ddlopt.donefilewrite = False
        ddlopt.objname = objname
        ddlopt.GetActualFileName()

        ' When writing a single file without append mode, the old file is deleted before any table
        ' is processed.
        If ddlopt.output_type = 1 And Not ddlopt.appendmode Then
            'delete file first
            DeleteFile(ddlopt.actual_filename)
        End If

        If ddlopt.output_type = 2 Then
            'ensure directory exists
            Call Create_Dir_If_Doesnt_Exist(ddlopt.fdir)
        End If

        s = adm_get_sql2(db1, obj.List_Query)

        If s = "" Then
            Return ("No list-query defined for " & db1.Name)
        End If

        ' sql_parms_value is shared state; slot 1 is set to the schema before the list query runs.
        sql_parms_value(1) = ddlopt.schema

        'fill coll with a list of tables
        If db1.useodbc Or VB.Left(s, 1) = "O" Or s = "" Then
            ' The ODBC catalog listing of TABLE objects is used when the connection is ODBC or the
            ' list query text starts with "O". Otherwise the query text itself is run through
            ' get_data_into_collection.
            coll = GetODBCTables_coll(db1, "TABLE", s_val, ok)
        Else
            coll = get_data_into_collection(db1, s, DLIM, ts1, comabort, ok, False)
        End If

        ' On failure the shared errmsg text is returned unchanged.
        If Not ok Then
            Return (errmsg)
        End If
        ' The filter builds a new collection of only the names that pass matches_filter, in their
        ' original order; an empty filter keeps every table.
        If ddlopt.filter <> "" Then
            'apply a filter
            coll2 = New Collection
            For Each tabname As String In coll
                If matches_filter(ddlopt.filter, tabname) Then
                    coll2.Add(tabname)
                End If
            Next
            coll = coll2
        End If


        '[whatever][label1 col,label2 col. label3 col,label4 col]
        'optional
        '[<schema>,1]
        'default brackets
        s_val = obj.ParmsProperty
        ' The spec is a comma list of up to four entries, each either "<schema>" or "1". The
        ' default puts the schema first and the table name second.
        If s_val = "" Then
            s_val = "<schema>,1"
        End If

        s_val = removebrak(s_val)
        Call splitup_line_simple(s_val, ",", 4, genparms_array, True, True, False, False, "", False, False, False)

        obj.Auth_Gen_DDL = False
        numstates = 0

        gen_ddl_for_this = collection_contains_value(ddlopt.ddl_checked_items, obj.objname)
        ' With nothing checked, the main object is generated by default, but related objects and
        ' auth are still skipped because they need explicit entries.
        If ddlopt.ddl_checked_items.Count = 0 Then
            'special case where nothing has been selected in the explorer - 
            'and this is not invoked from the command line - assume defaults
            gen_ddl_for_this = True
        End If

        ' numstates counts the kinds of output requested. For example, a checked main object plus
        ' one checked related object with auth unchecked gives 2; only a total of 0 stops the
        ' batch.
        If gen_ddl_for_this Then
            numstates += 1
        End If


        'now cycle thru all relobj's chking if there is a select_option for them
        For Each admr As admrelobj In obj.RelObjects
            If admr.obj_name <> "" Then

                admr.gen_ddl_for_this = collection_contains_value(ddlopt.ddl_checked_items, admr.obj_name)
                If admr.gen_ddl_for_this Then
                    numstates = numstates + 1
                End If

                ' gen_at_end is recorded even for unchecked related objects, and
                ' admddl_get_child_ddl uses it to decide whether a child's own SQL is written
                ' after the loop.
                admr.gen_at_end = collection_contains_value(ddlopt.ddl_genatend_items, admr.obj_name)

            End If
        Next

        'only gen auth if its been specifically requested
        obj.Auth_Gen_DDL = collection_contains_value(ddlopt.ddl_checked_items, "auth")
        If obj.Auth_Gen_DDL Then
            numstates = numstates + 1
        End If

        If numstates = 0 Then
            Return ("No objects specified")
        End If


        If comabort IsNot Nothing Then
            comabort.Enabled = True   'won't get user input if command line mode
        End If


        numgen = coll.Count
        For Each tabname As String In coll
            ' Checked before each table, so an abort takes effect between tables, never partway
            ' through one; the jump still runs the child-DDL step below.
            If abortddl Then
                GoTo inner_loop_break
            End If

            newobjname = get_tabname(db1, ddlopt.schema, tabname, False, "", False, False, "")

            number_gend = number_gend + 1   'used below

            ' number_gend is the 1-based position of the current table, so the third of ten tables
            ' shows "(3/10)".
            outmsg = "Generating DDL for " & newobjname & " (" & number_gend & "/" & numgen & ")"
            If ts1 IsNot Nothing Then
                ts1.Text = outmsg
            End If
            If dbug Then
                Call mod_trace("adm_gen_ddl", "---------->", outmsg, "", "", "", "", "", "")
            End If

            'at each line, assign headings for the label column to SQL owner/table params
            For curline = 1 To 4
                ' Each pass rebuilds the four parameters from the parsed spec. With spec
                ' "<schema>,1", schema HR and table EMP, parameters 1 and 2 become HR and EMP, and
                ' 3 and 4 stay empty.
                newgenparms_array(curline) = genparms_array(curline)
                If newgenparms_array(curline) <> "" Then

                    'its possible that the object name is the same as the owner or table name
                    Select Case newgenparms_array(curline)
                        Case "<schema>"
                            newgenparms_array(curline) = ddlopt.schema
                        Case "1"
                            newgenparms_array(curline) = tabname
                        ' Any other entry ends the whole batch with an error message and disables
                        ' the abort button; files for earlier tables remain as written.
                        Case Else
                            outmsg = "Error: invalid col spec " & newgenparms_array(curline) & "."
                            If dbug Then
                                Call mod_trace("adm_gen_ddl", outmsg, "", "", "", "", "", "", "")
                            End If
                            If comabort IsNot Nothing Then comabort.Enabled = False
                            Return outmsg
                    End Select

                End If

            Next

            ddl = adm_gen_ddl_obj(db1, db1.db_group, objname, numaction, obj, "dbs", ddlopt, True, obj.Auth_Gen_DDL, newgenparms_array(1), newgenparms_array(2), newgenparms_array(3), newgenparms_array(4), ts1, comabort, gen_ddl_for_this, 0, outmsg & ". ", target_db, True, False)

            'adm_gen_ddl turns spaces into nbsp chars, as the latter are not chopped off by the grid
            'control. Now that we are using another method (notepad) to display, lets just go back to normal
            'spacing
            ddl = adm_unreplace_ctl_chars(ddl)

            If ts1 IsNot Nothing Then
                ts1.Text = outmsg & ". Completed"
            End If

            'remove trailing \r\n
            For curline = 1 To 2
                ' Removes at most two trailing CRLF pairs, so text ending in three pairs keeps
                ' one.
                If strRight(ddl, 2) = vbCrLf Then
                    ddl = strLeft(ddl, Len(ddl) - 2)
                End If
            Next

            'now write any parent sql for parent-child object
            For Each admr As admrelobj In obj.RelObjects
                ' Parent DDL is written ahead of the table's own DDL.
                If admr.is_parent Then

                    s_val = admddl_get_parent_ddl(admr)
                    s_val = adm_unreplace_ctl_chars(s_val)
                    If s_val <> "" Then
                        ' A failed write jumps to inner_error, which reports errmsg and ends the
                        ' batch without running the child pass or producing the completion
                        ' message.
                        If Not admddl_write_one(ddlopt, s_val, admr.obj_name) Then
                            GoTo inner_error
                        End If
                        admr.genned_sql = ""  'so its not done later
                    End If

                End If
            Next
            ' An empty result writes nothing, but the table is still counted in number_gend.
            If Len(ddl) > 0 Then
                If Not admddl_write_one(ddlopt, ddl, tabname) Then
                    GoTo inner_error
                End If
            End If


            If comabort IsNot Nothing Then
                comabort.Enabled = True
            End If
            ' DoEvents lets the UI handle pending input, such as a click on the abort button,
            ' between tables.
            Application.DoEvents()
        Next
inner_loop_break:
        'now write any independent child sql for parent-child object
        For Each admr As admrelobj In obj.RelObjects
            ' Child DDL is gathered once after all tables, not per table. It covers related
            ' objects that are not parents and are either checked or marked must_gen.
            If (admr.gen_ddl_for_this Or admr.must_gen) And Not admr.is_parent Then
                s_val = admddl_get_child_ddl(admr)
                s_val = adm_unreplace_ctl_chars(s_val)
                If s_val <> "" Then
                    If Not admddl_write_one(ddlopt, s_val, admr.obj_name) Then
                        GoTo inner_error
                    End If
                End If

            End If
        Next

        ' Strips NUL characters from the in-memory DDL text before it is reported.
        ddlopt.genned_ddl = Replace(ddlopt.genned_ddl, Chr(0), "")

        ' Zero means the filtered table list was empty, or the abort flag was already set before
        ' the first table.
        If number_gend = 0 Then
            result = "No objects were selected"
            If ts1 IsNot Nothing Then
                ts1.Text = result
            End If
        Else
            result = adm_gen_ddl_message(objname, ts1, dbamdi, number_gend, ddlopt, target_db)
        End If
outer_error:

        If comabort IsNot Nothing Then
            comabort.Enabled = False
        End If
        Return ("")

err:    Call err_msg_simple("comgen_click", Err.Description, "")
        GoTo outer_error

inner_error:    'output file locked
        ' In batch mode the message goes to batch_message instead of a dialog, so no user response
        ' is needed.
        If batchmode Then batch_message(errmsg & " DDL Generation aborted") Else MsgBox(errmsg & vbCrLf & "DDL Generation aborted", vbInformation)
        GoTo outer_error

    End Function


    Friend Function adm_gen_ddl_message(ByVal objname As String, ByVal ts1 As System.Windows.Forms.ToolStripLabel, ByVal f As System.Windows.Forms.Form, ByVal numgen As Integer, ByVal ddlopt As ddl_options, target_db As AQTDatabase) As String

        ' The result is the status text. When aborted, it replaces the completion text and omits
        ' the destination. Outside batch mode the output is then offered: type 0 shows genned_ddl
        ' in a viewer, type 1 asks before showing the file, and type 2 asks before opening the
        ' directory.
        If abortddl Then
            adm_gen_ddl_message = "Gen DDL was aborted and may not be complete"
        Else

            adm_gen_ddl_message = "Completed generating DDL for " & format_word(objname, numgen, False)
            Select Case ddlopt.output_type
                Case 1
                    adm_gen_ddl_message = adm_gen_ddl_message & " to file " & ddlopt.actual_filename
                Case 2
                    adm_gen_ddl_message = adm_gen_ddl_message & " to directory " & ddlopt.fdir
            End Select

        End If
        If ts1 IsNot Nothing Then
            ts1.Text = adm_gen_ddl_message
        End If

        If Not batchmode Then


            Select Case ddlopt.output_type
                Case 0
                    Call msg_box(ddlopt.genned_ddl, f, "DDL", False, True, False, False, Nothing, True, target_db, True, 0, Not regtype = "X", False, "", False)
                Case 1
                    If MsgBox("DDL generated to file " & ddlopt.actual_filename & "." & vbCrLf & "Do you wish to view a sample of the file?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Call show_file(ddlopt.actual_filename, f, False)
                    End If
                Case 2
                    If MsgBox("DDL saved to files in directory " & ddlopt.fdir & "." & vbCrLf & "Do you wish to view the directory?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        OpenDirectory(ddlopt.fdir)
                    End If
            End Select
        End If

    End Function

    'This function will get all the DDL sql for all parents of the given admr
    'should only be called if one of the levels is an obj/obj relationship
    Friend Function admddl_get_parent_ddl(ByVal admr As admrelobj) As String

        ' Recurses into parents before appending admr's own genned_sql, so the most distant
        ' ancestor's SQL comes first. For example, if A's parent is B and B's parent is C, the
        ' text is C, then B, then A, joined with a blank line. Only relations flagged is_parent
        ' are followed.
        On Error GoTo err

        Dim admr2 As admrelobj
        Dim s2 As String

        admddl_get_parent_ddl = ""

        For Each admr2 In admr.relobj.RelObjects
            If admr2.is_parent Then
                s2 = admddl_get_parent_ddl(admr2)
                If s2 <> "" Then
                    admddl_get_parent_ddl = concat(admddl_get_parent_ddl, s2, vbCrLf & vbCrLf)
                End If
            End If
        Next

        If admr.genned_sql <> "" Then
            admddl_get_parent_ddl = concat(admddl_get_parent_ddl, admr.genned_sql, vbCrLf & vbCrLf)
        End If
        Exit Function

' After the error is reported, any text gathered before the failure is still returned.
err:    Call err_msg_simple("getpar", Err.Description, "")

    End Function

    'This function and admddl_get_parent_ddl are designed to deal with the situation of a parent/child
    'relationship, where we generate sql for the child first, then the parent
    Friend Function admddl_get_child_ddl(ByVal admr As admrelobj) As String

        'any independent children of the current ADMR
        On Error GoTo err

        Dim admr2 As admrelobj
        Dim s2 As String

        ' Uses the opposite order to the parent walk. admr's own SQL comes first, but only when it
        ' was generated and marked gen_at_end, followed by each non-parent descendant's text in
        ' RelObjects order.
        admddl_get_child_ddl = ""

        If admr.genned_sql <> "" And admr.gen_at_end Then
            admddl_get_child_ddl = admr.genned_sql
        End If

        For Each admr2 In admr.relobj.RelObjects
            If Not admr2.is_parent Then
                s2 = admddl_get_child_ddl(admr2)
                If s2 <> "" Then
                    admddl_get_child_ddl = concat(admddl_get_child_ddl, s2, vbCrLf & vbCrLf)
                End If
            End If
        Next
        Exit Function

err:    Call err_msg_simple("getchild", Err.Description, "")

    End Function


    'returns false if error writing to file
    Friend Function admddl_write_one(ByVal dopt As ddl_options, ByVal outone As String, ByVal objname As String) As Boolean
        ' Output type 0 collects text in genned_ddl with a blank line between pieces. An output
        ' type other than 0, 1 or 2 writes nothing and still returns True.
        Dim ok As Boolean
        Dim fpath As String

        ok = True

        Select Case dopt.output_type
            Case 0 'display, collect in memory
                If Len(dopt.genned_ddl) > 0 Then
                    dopt.genned_ddl = dopt.genned_ddl & vbCrLf & vbCrLf
                End If
                dopt.genned_ddl = dopt.genned_ddl & outone
            Case 1 'file, append
                ' The first file write uses the caller's appendmode; after it, appendmode is set
                ' True so later pieces append, each prefixed by a CRLF.
                If dopt.donefilewrite Then
                    'already started writing to the file
                    outone = vbCrLf & outone
                End If
                If save_to_file(dopt.actual_filename, outone, False, False, dopt.appendmode) <> 0 Then
                    GoTo error_exit
                End If
                dopt.appendmode = True
                dopt.donefilewrite = True

            Case 2 'directory, many files
                ' In directory mode each object gets its own file: "<obj>" in mask is replaced by
                ' objname and the whole path is lowercased. For example, fdir "ddl\" with mask
                ' "<obj>.sql" and object EMP gives "ddl\emp.sql".
                fpath = LCase(dopt.fdir & Replace(dopt.mask, "<obj>", objname))
                If save_to_file(fpath, outone, False, False, False) <> 0 Then
                    GoTo error_exit
                End If
        End Select

        Return ok

error_exit:

        ok = False
        Return ok

    End Function

    Public Class compare_obj_type
        Public title As String = ""
        Public type As String = ""
        Public obj As admobj = Nothing
        Public Do_Compare As Boolean = False
    End Class

    Public Class adm_system_parm_type
        Public Name As String
        Public Value As String
    End Class


    Public Class adm_sql_type
        Public sql As String
        Public source_type As String
        Public source_num1 As Integer
        Public source_num2 As Short
        Public source_num3 As Short
        Public result As String
    End Class

End Module

''' <summary>
''' Every string field starts empty and cols starts as an empty Collection, so a new instance holds
''' no Nothing in these fields.
''' </summary>
Friend Class table_info
    Public dbname As String = ""
    Public database As String = ""
    Public tname As String = ""
    Public sql As String = ""
    Public tname_quoted As String = ""
    Public c As String = ""
    Public t As String = ""
    Public cols As New Collection
    Public servername As String = ""
End Class
