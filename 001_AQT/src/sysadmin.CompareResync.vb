' Writes admin action definitions to a semicolon-delimited text file, writes resync SQL for
' objects and sub-objects that differ between two databases, and runs a batch comparison of one
' object across two signed-on databases. The resync routines share state on the aqtobjcomp passed
' in: resync_header_written lets the header go out only once, genned_failed and genned_alters
' count the outcomes, and resync_delim ends each generated statement. adm_compare_objects_batch
' resolves both databases and their action definitions, builds the list of selected sub-objects,
' and hands everything to adm_compare_mult_xg along with the same objcomp.
Option Strict Off
Option Explicit On

Partial Module sysadmin

#Region " Writing out definitions "

    ''' <summary>
    ''' Writes either the user-entry items or the non-user items, as chosen by write_user_entry, and
    ''' opens fname for Output so any existing file is replaced. rec_count counts parameter, DDL and
    ''' query lines but not action lines, so a user file that holds only actions without parameters
    ''' ends with rec_count = 0 and is deleted.
    ''' </summary>
    Public Sub write_admin_info(ByRef act As AQTCfgActions, ByRef fname As String, ByRef write_user_entry As Boolean, Optional ByVal write_parms As Boolean = True, Optional ByVal write_sql As Boolean = True)

        ' Any runtime error jumps to write_error, which closes file number x and reports the
        ' error; x is not declared here, so it is shared at module level.
        On Error GoTo write_error

        ' Only registration types "R" and "X" may write; any other type shows the unreg message
        ' before a file is opened.
        If ((regtype <> "R") And (regtype <> "X")) Then
            MsgBox(unreg)
            Exit Sub
        End If

        Dim adm As admactionobj
        Dim q As admqueryobj
        Dim ddl As admddlobj
        Dim s As String
        Dim rec_count As Short = 0

        x = FreeFile()

        FileOpen(x, fname, OpenMode.Output)

        '-----------------------------------------------------------
        'loop through actions
        '-------------------------------------------------------------
        For Each adm In act.admactions
            ' Actions with a blank title are never written.
            If adm.title <> "" Then
                If adm.user_entry = write_user_entry Then
                    If adm.user_entry Then
                        ' For user entries, an action is skipped whenever adm_compare_action_obj
                        ' returns True when comparing it with its system_entry.
                        If adm_compare_action_obj(adm, adm.system_entry, False) = True Then
                            Continue For
                        End If
                    End If
                    Dim objlist As String = delimited_list_obj(adm.objtypes, ",", False)
                    ' Line layout is action;objtypes;title;actiontype;menu_group;ShowIf; with
                    ' objtypes joined by commas, and image=value; is appended only when an image
                    ' is set.
                    s = "action;" & objlist & ";" & adm.title & ";" & adm.actiontype & ";" & adm.menu_group & ";" & adm.ShowIf & ";"
                    If adm.image <> "" Then
                        s = s & "image=" & adm.image & ";"
                    End If
                    PrintLine(x, s)

                    'now the parameters
                    For Each ls As String In adm.ActionParms
                        ' Each non-empty parameter string goes on its own tab-indented line below
                        ' its action line and ends with ";".
                        If ls <> "" Then
                            s = vbTab & ls & ";"
                            PrintLine(x, s)
                            rec_count += 1
                        End If
                    Next
                End If
            End If
        Next
        '------------------------------
        'blank line
        '-------------------------------
        s = ""
        ' A blank line separates the action section from the DDL and query lines that follow.
        PrintLine(x, s)
        '----------------------------------------------
        'ddl
        '----------------------------------------------------
        If write_user_entry = False Then
            s = ""
            For Each ddl In act.admddls
                If ddl.sql <> "" Then
                    s = "ddl;" & ddl.ddlno & ";" & ddl.sql & ";"
                    PrintLine(x, s)
                    rec_count += 1
                End If
            Next
        End If
        '--------------------------------------------
        'queries
        '--------------------------------------------
        For Each q In act.admqueries
            ' Queries use the same user-entry filter as the actions, so each file gets only its
            ' own kind.
            If q.userentry = write_user_entry Then
                s = "query;" & q.queryno & ";" & q.sql & ";"
                PrintLine(x, s)
                rec_count += 1
            End If
        Next

        FileClose(x)

        ' The non-user save confirms the file name and clears changeadmconfig; the user save stays
        ' silent and removes a file with no counted records.
        If write_user_entry = False Then
            MsgBox("Admin config file saved to file " & fname)
            changeadmconfig = False
        Else
            If rec_count = 0 Then
                DeleteFile(fname)
            End If
        End If
        Exit Sub

write_error:
        FileClose(x)
        MsgBox("Error writing file " & fname & vbNewLine & Err.Description)


    End Sub

#End Region

#Region " Writing out the resync script back to the user config file "

    ''' <summary>
    ''' mode "d" emits a drop, "c" emits create DDL generated from copyfromdb, and "a" emits an
    ''' alter for one changed parameter; "c" needs copyfromdb and "a" needs admp, and any exception
    ''' is reported through err_msg_simple. The text is written to objcomp.resync_file_actual.
    ''' </summary>
    Private Sub adm_compare_generate_resync(ByVal mode As String, ByVal db As AQTDatabase, ByVal adm As admobj, ByVal objcomp As aqtobjcomp, Optional ByVal admp As admparm = Nothing, Optional ByVal oldval As String = "", Optional ByVal newval As String = "", Optional ByVal copyfromdb As AQTDatabase = Nothing)

        Dim reloadpage As Boolean
        Dim reloadall As Boolean

        Try
            Dim sql As String
            Dim resync_sql As String
            Dim ddl_sql As String
            Dim onwhat As String = ""
            Dim resync_del As String = ""

            ' onwhat holds the parent's full name and is used only in the alter note, as " in
            ' parent".
            If Not adm.ParentObj Is Nothing Then
                onwhat = adm.ParentObj.fullname
            End If

            Select Case mode

                Case "d"
                    'drop
                    If adm.DelSQL <> "" Then
                        ' The output is a title line for the drop, then the rendered DelSQL, then
                        ' the resync delimiter.
                        resync_del = adm_gen_title_obj(db, adm, "Drop ", "") & vbNewLine
                        resync_del = resync_del & adm_gen_sql_obj(db, adm.DelSQL, adm, reloadpage, reloadall, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False) & objcomp.resync_delim
                    Else
                        ' Without DelSQL no statement can be rendered, so a comment note is
                        ' written instead and the failure is counted.
                        resync_del = "--Note: AQT is unable to generate the SQL for the following change" & vbNewLine & "--Drop " & adm.Caption & " " & adm.fullname
                        objcomp.genned_failed += 1
                    End If

                Case "c"
                    ' The DDL options get the same delimiter so that the generated DDL matches the
                    ' other resync statements.
                    objcomp.resync_ddl_opt.delim = objcomp.resync_delim

                    ' resync_del is still empty in this branch, so ddl_sql holds only the DDL
                    ' generated from copyfromdb, targeted at db.
                    ddl_sql = resync_del & adm_gen_ddl_obj(copyfromdb, copyfromdb.db_group, adm.objname, adm.ActionNo, adm, "dbs", objcomp.resync_ddl_opt, False, adm.Auth_Gen_DDL, adm.Schema, adm.Tname, "", "", Nothing, Nothing, True, 0, "--Note: AQT is unable to generate the SQL for the following change. ", db, False, False)

                    If ddl_sql = "" Then
                        resync_del = "--Note: AQT is unable to generate the SQL for the following change" & vbNewLine & "--Create " & adm.title & " " & adm.fullname & " against " & db.Name
                        objcomp.genned_failed += 1
                    Else
                        resync_del = ddl_sql
                    End If

                ' For "a", the caller has already established that this parameter differs between
                ' the two sides.
                Case "a"

                    'we already know that that field has been changed for this object
                    admp.Value = newval

                    If admp.Alter_SQL <> "" Then
                        'the alter sql may be different from that which creates the object
                        'so we have to generate this
                        'we want to provide something that resyncs the object from the old file to the desired version
                        'we want to keep the definition of newval
                        'but we want to reset the alter value of object to [oldval]
                        sql = adm_gen_sql_obj(db, adm.AltSQL, adm, reloadpage, reloadall, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                        ' The parameter's Alter_SQL template is adapted to the database group, its
                        ' <altsql> placeholder is replaced by the rendered AltSQL, and the result
                        ' is rendered again against db.
                        resync_sql = admp.Alter_SQL
                        resync_sql = adm_get_sql_obj(db.db_group, resync_sql, adm)
                        resync_sql = Replace(resync_sql, "<altsql>", sql)
                        resync_del = resync_del & adm_gen_sql_obj(db, resync_sql, adm, reloadpage, reloadall, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False) & objcomp.resync_delim
                        objcomp.genned_alters += 1
                    Else
                        ' The note quotes both values, for example value of size from "10" to
                        ' "20", so the change can be made by hand.
                        resync_del = "--Note: AQT is unable to generate the SQL for the following change" & vbNewLine & "--Change " & adm.title & " " & adm.fullname & IIf(onwhat <> "", " in " & onwhat, "") & " value of " & admp.parmname & " from " & """" & oldval & """" & " to " & """" & newval & """"
                        objcomp.genned_failed += 1
                    End If

                    ' The header is written at most once per objcomp, and here it goes out before
                    ' this statement is saved, so it precedes the statement in the file.
                    adm_write_resync_header(objcomp)

            End Select

            ' Each entry ends with a newline so that consecutive entries stay on separate lines.
            resync_del = resync_del & vbNewLine
            save_file(objcomp.resync_file_actual, resync_del, True, True, False, False, False, False)

        Catch ex As Exception
            err_msg_simple("gen_resync", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Sets resync_header_written before building the text, so later calls skip the header. When
    ''' resync_schema1 is True the header reads from side 0 to side 1; otherwise the sides are
    ''' swapped.
    ''' </summary>
    Private Sub adm_write_resync_header(ByVal objcomp As aqtobjcomp)

        If objcomp.resync_header_written = False Then

            objcomp.resync_header_written = True

            Dim cref As Short
            Dim cto As Short

            If objcomp.resync_schema1 Then
                cref = 0
                cto = 1
            Else
                cref = 1
                cto = 0
            End If

            ' The 50-dash separator frames the two header lines above and below.
            Dim separator As String = StrDup(50, "-")
            Dim resync_header_row As String = separator & vbNewLine & _
                                              "-- Resync " & objcomp.adm(cref).fullname & " in " & objcomp.db(cref).Name & vbNewLine & _
                                              "--     to " & objcomp.adm(cto).fullname & " in " & objcomp.db(cto).Name & vbNewLine & _
                                              separator

            save_file(objcomp.resync_file_actual, resync_header_row, True, True, False, False, False, False)

        End If

    End Sub

    ''' <summary>
    ''' Handles a sub-object of a parent object and writes to the resyncfile argument rather than to
    ''' objcomp.resync_file_actual; every exception is swallowed without a message.
    ''' </summary>
    Private Sub adm_compare_generate_subobj_resync(ByVal objcomp As aqtobjcomp, ByVal mode As String, ByVal db As AQTDatabase, ByVal adm As admobj, ByVal resyncfile As String, Optional ByVal admp As admparm = Nothing, Optional ByVal oldval As String = "", Optional ByVal newval As String = "")

        Dim reloadpage As Boolean
        Dim reloadall As Boolean

        Try
            Dim objname As String = adm.title
            Dim sql As String
            Dim resync_sql As String
            Dim resync_del As String
            Dim source As String

            ' objname is used only in the note texts; it is the title passed through
            ' remove_last_char with "s" and then lowercased.
            objname = remove_last_char(objname, "s").ToLower
            Dim parentobj As admobj = adm.ParentObj
            ' The first parameter's value identifies the sub-object in the notes, so Parameters(1)
            ' must exist.
            source = CType(adm.Parameters(1), admparm).Value

            ' Without a parent nothing is written, not even the header, because the whole parent
            ' has to be resynced instead.
            If parentobj Is Nothing Then
                Exit Sub 'can not auto generate just this - whole table nead to be resynced
            End If
            resync_del = ""
            resync_sql = ""
            Dim colname As String

            Select Case mode

                Case "d"
                    'drop at source
                    If adm.DelSQL <> "" Then
                        ' The rendered drop gets a delimiter only when it is non-empty, so an
                        ' empty rendering adds nothing.
                        resync_sql = adm_get_sql_obj(db.db_group, adm.DelSQL, adm)
                        resync_sql = adm_gen_sql_obj(db, resync_sql, adm, reloadpage, reloadall, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                        If resync_sql <> "" Then resync_sql = resync_sql & objcomp.resync_delim
                    Else
                        resync_del = "--Note: AQT is unable to generate the SQL for the following change" & vbNewLine & "--Drop " & objname & " " & source & " from " & parentobj.fullname
                        objcomp.genned_failed += 1
                    End If
                    resync_del = resync_del & resync_sql

                Case "c"
                    'add
                    'so may have more than one add
                    Dim x As Short
                    colname = ""
                    ' Up to two add statements, AddSQL(1) and AddSQL(2), may exist, and each
                    ' non-empty one is rendered and appended.
                    For x = 1 To 2
                        If adm.AddSQL(x) <> "" Then
                            ' For column sub-objects, adm_resync_check_null may make the column
                            ' nullable and return a note. On the second add the null parameters
                            ' are already "y", so the note appears only once.
                            If adm.title.ToLower.StartsWith("col") Then
                                colname = colname & adm_resync_check_null(adm)
                            End If
                            sql = adm_get_sql_obj(db.db_group, adm.AddSQL(x), adm)
                            resync_sql = adm_gen_sql_obj(db, sql, adm, reloadpage, reloadall, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                            If resync_sql <> "" Then
                                If Not colname = "" Then
                                    colname = colname & vbNewLine
                                End If
                                ' Statements after the first go on a new line; each rendered
                                ' statement is passed through adm_do_colpos, trimmed and ended
                                ' with the delimiter.
                                colname = colname & adm_do_colpos(resync_sql).Trim & objcomp.resync_delim
                            End If
                        End If
                    Next
                    ' If neither add produced SQL, a note replaces the output and the failure is
                    ' counted.
                    If colname <> "" Then
                        resync_del = resync_del & colname
                    Else
                        resync_del = "--Note: AQT is unable to generate the SQL for the following change" & vbNewLine & "--Add " & objname & " " & source & " to " & parentobj.fullname
                        objcomp.genned_failed += 1
                    End If

                Case "a"
                    'change
                    If admp.Alter_SQL <> "" Then
                        sql = adm.AltSQL
                        sql = adm_gen_sql_obj(db, sql, adm, reloadpage, reloadall, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                        resync_sql = admp.Alter_SQL
                        resync_sql = adm_get_sql_obj(db.db_group, resync_sql, adm)
                        'should be the sql that would create the object and be run
                        'against the database we want it to match
                        resync_sql = Replace(resync_sql, "<altsql>", sql)
                        ' After the <altsql> substitution the template is rendered a second time,
                        ' so placeholders that came in with the substituted text are resolved too.
                        resync_sql = adm_gen_sql_obj(db, resync_sql, adm, reloadpage, reloadall, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                        If resync_sql <> "" Then
                            resync_del = resync_del & resync_sql & objcomp.resync_delim
                        End If
                    Else
                        ' If the sub-object is identified by the new value, the note names it by
                        ' the old value instead.
                        If source = newval Then 'because we are bringing it back to our database
                            source = oldval
                        End If
                        resync_del = "--Note: AQT is unable to generate the SQL for the following change" & vbNewLine & "--Change " & objname & " " & source & " in " & parentobj.fullname & " value of " & admp.parmname & " from " & oldval & " to " & newval
                        objcomp.genned_failed += 1
                    End If

            End Select

            ' The newline is added only when there is text, but the header is still written and
            ' save_file is still called.
            If resync_del <> "" Then
                resync_del = resync_del & vbNewLine
            End If
            adm_write_resync_header(objcomp)
            save_file(resyncfile, resync_del, True, True, False, False, False, False)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads a fresh admobj with the parameters of the base database's action, then has
    ''' adm_copy_entry_obj copy adm_data into it, passing db_base for both databases.
    ''' </summary>
    Private Function adm_resync_copy(ByVal db_base As AQTDatabase, ByVal adm_base As admobj, ByVal db_data As AQTDatabase, ByVal adm_data As admobj) As admobj

        Dim adm As New admobj
        'first read our base db - just to set the parameters so can see if there might be any updates
        With adm
            .get_parms(db_base.db_group, db_base, adm_base.ActionNo, True, False, True, True, 0, True)
        End With
        adm_copy_entry_obj(db_base, db_base, adm_data, adm, "")
        Return adm

    End Function

    ''' <summary>
    ''' Rewrites every parameter value from from_schema to to_schema; it does nothing when either
    ''' name is empty or both are equal, and it swallows any error.
    ''' </summary>
    Private Sub adm_replace_schemaname_in_parms(ByVal adm As admobj, ByVal from_schema As String, ByVal to_schema As String)

        Try
            If from_schema = "" Or to_schema = "" Or from_schema = to_schema Then
                Exit Sub
            End If
            Dim admp As admparm
            For Each admp In adm.Parameters
                admp.Value = adm_replace_schemaname_in_parm(admp.Value, admp, from_schema, to_schema)
            Next

        Catch ex As Exception
        End Try
    End Sub

    Private Function adm_replace_schemaname_in_parm(ByVal inval As String, ByVal admp As admparm, ByVal from_schema As String, ByVal to_schema As String) As String

        Try
            If from_schema = "" Or to_schema = "" Or from_schema = to_schema Or inval = "" Then
                Return inval
            End If
            ' A value equal to the schema (ignoring case) becomes to_schema; otherwise qualified
            ' prefixes are replaced, so with DEV to PROD, "dev.orders" becomes "PROD.orders".
            If StrComp(inval, from_schema, CompareMethod.Text) = 0 Then
                Return to_schema
            End If
            Return Replace(inval, from_schema & ".", to_schema & ".", , , CompareMethod.Text)

        Catch ex As Exception
            Return inval
        End Try

    End Function

    ''' <summary>
    ''' Changes adm's parameters in place. It returns "" at once when any parameter whose name
    ''' contains "default" but not "val" is yes or "1". Otherwise it sets each null-named parameter
    ''' that is not yes to "y" and returns the note only if at least one was changed.
    ''' </summary>
    Public Function adm_resync_check_null(ByVal adm As admobj) As String

        Dim msg As String = ""
        Dim pname As String

        'a column with a default does not need to allow nulls
        For Each admp As admparm In adm.Parameters
            pname = admp.parmname.ToLower
            If pname.Contains("default") Then
                If (is_yes(admp.Value) Or admp.Value = "1") And Not pname.Contains("val") Then
                    Return ""
                End If
            End If
        Next

        For Each nullparm As admparm In adm.Parameters
            If nullparm.parmname.ToLower.Contains("null") And Not is_yes(nullparm.Value) Then
                nullparm.Value = "y"
                msg = "--Note: a new column cannot be added as NOT NULL. Changed to Nulls Allowed"
            End If
        Next

        Return msg

    End Function

#End Region

#Region "sync_objects_batch  "

    ''' <summary>
    ''' Returns "" on success, or a message naming the first problem; every check failure jumps
    ''' straight to exit_gen.
    ''' </summary>
    Public Function adm_compare_objects_batch(ByVal objcomp As aqtobjcomp, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, ByVal abortbutton As ToolStripButton) As String

        Dim db(2) As AQTDatabase
        Dim act(2) As Short
        Dim admcomp(2) As admobj
        Dim parent(2) As admobj
        ' Selected sub-objects are stored from index 1 upward, with index 0 unused and an entry of
        ' Nothing after the last one.
        Dim adm(20) As admobj
        Dim complist As Collection
        Dim i As Short
        Dim s As String
        Dim obj As compare_obj_type

        adm_compare_objects_batch = ""

        ' The abort button is disabled again only on the normal path, at the end of the function.
        If Not abortbutton Is Nothing Then abortbutton.Enabled = True

        Try

            'first check that all objects are selected
            s = objcomp.check_mandatory
            If s <> "" Then
                adm_compare_objects_batch = s
                GoTo exit_gen
            End If

            ' Both databases must be signed on; each is also stored on objcomp so the resync
            ' header can name it.
            For i = 0 To 1
                db(i) = Databases.GetDBWithName(objcomp.dbname(i))
                If db(i) Is Nothing Then
                    adm_compare_objects_batch = "You are not signed onto database " & objcomp.dbname(i)
                    GoTo exit_gen
                End If
                objcomp.db(i) = db(i)
            Next

            For i = 0 To 1
                ' An action number of 0 means no definition was found for the object in that
                ' database.
                act(i) = adm_get_action_for_obj(db(i), db(i).db_group, objcomp.objname)
                If act(i) = 0 Then
                    adm_compare_objects_batch = "AQT admin component cannot find definition of object " & objcomp.objname & " in database " & db(i).Name
                    GoTo exit_gen
                End If

                admcomp(i) = New admobj

                With admcomp(i)
                    'do not want shared sql. Not needed because it should be doing direct compares
                    'that is why the compares are done off userentry to not user entry.
                    If .get_parms(db(i).db_group, db(i), act(i), True, False, True, True, 0, True) = False Then
                        adm_compare_objects_batch = ADM_OBJ_NOT_FOUND
                        GoTo exit_gen
                    End If
                End With

                'the parent is processed for each comparison so that extra things on the parent are caught

            Next

            'now we need to work out which files we want to compare
            complist = adm_load_compare_options(admcomp, db, objcomp.objname)

            'set their checkbox values clear the highlighted ones
            'these have all been set to highlighted by their parents
            s = adm_load_compoptions(objcomp.options, admcomp(0), complist, ";", ",", False, "")

            ' A non-empty result from adm_load_compoptions is an error message that is returned as
            ' is.
            If s <> "" Then
                adm_compare_objects_batch = s
                GoTo exit_gen
            End If

            ' Only the entries marked Do_Compare are passed on, so c counts the selected objects.
            Dim c As Short = 0
            For Each obj In complist
                If obj.Do_Compare Then
                    c = c + 1
                    adm(c) = obj.obj
                End If
            Next
            adm(c + 1) = Nothing

            If c = 0 Then
                adm_compare_objects_batch = "You need to select some objects to compare"
                GoTo exit_gen
            End If

            ' Report output is enabled, and an existing report file is deleted unless fileappend
            ' is set.
            objcomp.do_report = True

            If Not objcomp.fileappend Then
                DeleteFile(objcomp.report_filename)
            End If

            ' The two databases, their actions, the loaded definitions, the selected sub-objects
            ' and objcomp all go to adm_compare_mult_xg.
            adm_compare_mult_xg(db, act, admcomp, Nothing, ca, stat, adm, objcomp)


        Catch ex As Exception
            ' Any exception becomes the returned message instead of being raised to the caller.
            adm_compare_objects_batch = "Error running compare " & ex.Message
            GoTo exit_gen
        End Try

        If Not abortbutton Is Nothing Then abortbutton.Enabled = False

exit_gen:

    End Function

#End Region


End Module
