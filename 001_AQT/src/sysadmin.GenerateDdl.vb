' Generates DDL for a database object described by an admobj, either as one returned string
' (adm_gen_ddl_obj) or as lines pushed through adm_sqlline into the shared adm_sql buffer
' (adm_gen_ddl_fromgrid_obj). Both expand each of the object's definition statements with
' adm_get_sql_obj and adm_gen_sql_obj and call adm_gen_ddl_subobject_obj. Related objects marked
' gen_inline are generated before the main statements, and the others after the authorities. The
' string path can first copy the object into another database group's definitions. The grid path
' can instead return a list of mandatory parameters that have no value.
Partial Module sysadmin
    ''' <summary>
    ''' Mode for which adm_gen_ddl_fromgrid_obj writes no "Create" title line; like every mode other
    ''' than ADM_MODE_REDEF, it also reads the plain sql text rather than sqlredef.
    ''' </summary>
    Public Const ADM_MODE_OTHER As String = "oth"

    ''' <summary>
    ''' Several ByRef arguments are changed for the caller: adm is created when Nothing,
    ''' action_number is looked up when 0, target_db defaults to db and an empty dopt.delim becomes
    ''' ";". Returns "" when abortddl is set or the object cannot be found. Related objects flagged
    ''' gen_at_end or is_parent receive their text in genned_sql instead of the returned string, so
    ''' the caller has to collect it from there.
    ''' </summary>
    Public Function adm_gen_ddl_obj(ByRef db As AQTDatabase, ByRef dbg As AQTDBGroup, ByRef objname As String, _
            ByRef action_number As Short, ByRef adm As admobj, ByRef datasource As String, _
            ByRef dopt As ddl_options, ByVal top_level_object As Boolean, _
            ByRef gen_auths As Boolean, _
            ByRef parm1 As String, ByRef parm2 As String, ByRef parm3 As String, ByRef parm4 As String, _
            ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef comabort As System.Windows.Forms.Button, _
            ByRef incmain As Boolean, ByRef how_to_gen_related_objects As Integer, _
            ByRef basemsg As String, ByRef target_db As AQTDatabase, _
            Optional ByRef get_object_values As Boolean = True, _
            Optional ByVal inline_object As Boolean = False) As String
        'Builds the DDL for an object: title, drop statement, create statements,
        'authorities and related objects.
        'When target_db belongs to another database group, the object is copied
        'into the definitions of that group first.
        On Error GoTo err_
        Dim proc As String
        ' sql_term ends the commented-out drop statement: a delimiter of "go" (compared as text,
        ' so "GO" too) becomes "--go", keeping the batch separator inside the comment; any other
        ' delimiter, such as ";", is used unchanged.
        Dim title, sql, sqlres, sql_term, ddl As String
        Dim action_to As Short
        Dim act As admactionobj
        Dim adm_to As admobj
        Dim relobj_tmp As admrelobj
        Dim sqle As admsql
        Dim same_group As Boolean
        Dim dum, dum2 As Boolean
        ' Elapsed seconds per phase, used only in the debug trace; t_rel adds together the inline
        ' and non-inline related-object passes.
        Dim t_start, t_get, t_subobj, t_gen, t_rel, t_rellist, t_mark As Single
        Dim sysname As String

100: proc = "adm_gen_ddl"
102: adm_gen_ddl_obj = ""
        ddl = ""
104: t_start = DateAndTime.Timer
106: same_group = False
        If abortddl Then Exit Function

108: If StrComp(dopt.delim, "go", CompareMethod.Text) = 0 Then
110: sql_term = "--" & dopt.delim
        Else
112: sql_term = dopt.delim
        End If

        act = adm_get_action(db.db_group, action_number)
114: If act IsNot Nothing Then
            title = act.title
        Else
            title = ""
        End If

116: If dopt.delim = "" Then dopt.delim = ";"

118: If adm Is Nothing Then
120: If action_number = 0 Then
122: action_number = adm_get_action_for_obj(db, dbg, objname)
124: If action_number = 0 Then
126: MsgBox(ADM_OBJ_NOT_FOUND & objname)
                    ' No action matches objname, so the function returns "" after the message.
                    Exit Function
                End If
            End If
128: adm = New admobj
130: If Not adm.get_parms(db.db_group, db, action_number) Then
132: MsgBox(ADM_OBJ_NOT_FOUND & objname)
                Exit Function
            End If
        End If
134: adm_setup_parms_obj(adm, parm1, parm2, parm3, parm4)

        ' target_db is ByRef, so a caller passing Nothing gets db back in its variable.
        If target_db Is Nothing Then target_db = db

        ' Within one group adm itself is the target definition; otherwise the action with the same
        ' objname is looked up in the target group and filled into a new adm_to.
        If Object.Equals(db.db_group, target_db.db_group) Then
140: same_group = True
142: adm_to = adm
        Else
144: action_to = adm_get_action_for_obj(target_db, target_db.db_group, objname)
146: If action_to = 0 Then
148: MsgBox(ADM_OBJ_NOT_FOUND & objname & " in database " & target_db.Name)
                Exit Function
            End If
150: adm_to = New admobj
152: If Not adm_to.get_parms(target_db.db_group, target_db, action_to) Then
154: MsgBox(ADM_OBJ_NOT_FOUND & objname & " in database " & target_db.Name)
                Exit Function
            End If
        End If

        If dbug Then
            mod_trace(proc)
160: mod_trace(proc, "ObjName=" & adm.objname, "Name=" & adm.fullname, "Parms=" & parm1 & " " & parm2 & " " & parm3)
        End If

162: t_get = DateAndTime.Timer
        ' A caller that has already loaded the object's values can pass False to skip fetching
        ' them again.
        If get_object_values Then
164: adm_get_object_values_obj(db, adm, stat, comabort, , , , basemsg)
        End If
166: t_get = DateAndTime.Timer - t_get

        ' Runs only after the values are fetched, so the copy into adm_to is made from the filled
        ' source object, with dopt.typemapping passed along.
        If Not same_group Then
170: adm_copy_entry_obj(db, target_db, adm, adm_to, dopt.typemapping)
        End If

        If incmain Then
            ' Inline objects get no title, and below no delimiter after each statement, so their
            ' text can be placed inside another statement.
            If Not inline_object Then
174: ddl = adm_gen_title_obj(db, adm_to, "Create ")
176: If dopt.gen72 Then ddl = split_to_len(ddl, 70)
178: If Len(ddl) > 0 Then ddl = ddl & vbCrLf
            End If

            'add the "drop" statement
180: If dopt.gendropddl Then
182: sql = adm_to.DelSQL
184: sqlres = adm_gen_sql_obj(target_db, sql, adm_to, dum, dum2)
186: If Len(sqlres) > 0 Then
188: ddl = ddl & "--" & sqlres & sql_term & vbCrLf
                End If
            End If

            ' generate the commands for the sub-objects within this object
190: t_subobj = DateAndTime.Timer
192: adm_gen_ddl_subobject_obj(target_db, adm_to)
194: t_subobj = DateAndTime.Timer - t_subobj

            t_mark = DateAndTime.Timer
            For Each relobj_tmp In adm.RelObjects
                ' Inline related objects are generated before the main statements and their text
                ' is kept on genned_sql, not added to ddl; the later loop clears it again.
                If relobj_tmp.gen_inline Then
                    relobj_tmp.genned_sql = adm_gen_ddl_related( _
                                                adm, relobj_tmp, db, comabort, stat, _
                                                basemsg, how_to_gen_related_objects, datasource, target_db, _
                                                dopt)
                End If
            Next
            t_rel = DateAndTime.Timer - t_mark

196: t_gen = DateAndTime.Timer
            ' An action with no statements still yields a visible comment line instead of an empty
            ' result.
            If adm_to.sql.Count = 0 Then
                sqlres = "--No DDL defined for this action"
                ddl = ddl & sqlres & vbCrLf
            End If
198: For Each sqle In adm_to.sql
                'get the individual statements
200: sql = adm_get_sql_obj(target_db.db_group, sqle.sqlddl, adm_to)
202: sqlres = adm_gen_sql_obj(target_db, sql, adm_to, dum, dum2)
204: sqlres = Replace(sqlres, Chr(4), dopt.delim & vbCrLf)

206: If Len(sqlres) > 0 Then

                    'if this is a view, reformat
                    If dopt.format_view_defn And adm.objname.ToLower = "view" Then
                        ' View text is formatted only with the control-character markers converted
                        ' back; they are restored straight after formatting.
                        sqlres = ModString.adm_unreplace_ctl_chars(sqlres)
                        sqlres = format_sql_view(target_db, sqlres)
                        sqlres = ModString.adm_replace_ctl_chars(sqlres)
                    End If
                    'split lines longer than 70 into multiple lines
208: If dopt.gen72 Then sqlres = split_to_len(sqlres, 70)

                    ' Each Chr(4) marker has already become the delimiter plus a line break, so
                    ' "a<4>b" with ";" gives "a;" and "b" on two lines, and the statement then
                    ' gets its own trailing delimiter.
                    ddl = ddl & sqlres
                    If Not inline_object Then
                        ddl = ddl & dopt.delim & vbCrLf
                    End If
                End If
            Next

212: t_gen = DateAndTime.Timer - t_gen

            'remove the trailing carriage return
214: If Right(ddl, 2) = vbCrLf Then
                ' Removes the last line break, e.g. "...;" plus CrLf becomes "...;", so
                ' authorities and related objects are joined with exactly one blank line.
                ddl = Left(ddl, Len(ddl) - 2)
            End If
        End If

        'Generate commands for any authorities of this object
216: If adm_to.Auth_ObjId IsNot Nothing And gen_auths Then
218: If stat IsNot Nothing Then
                ' Authorities are read from the source db and adm even when the target differs;
                ' their statements arrive separated by Chr(1), which is turned into the delimiter
                ' plus a line break.
                stat.Text = basemsg & "Getting authorities for the " &
                    LCase(adm.title)
            End If

220: sqlres = adm_gen_object_auth_obj(db, adm, stat, comabort)
222: If Len(sqlres) > 0 Then
224: If dopt.gen72 Then sqlres = split_to_len(sqlres, 70)
226: ddl = ddl & vbCrLf & vbCrLf &
                    adm_gen_title_obj(db, adm.Auth_ObjId, "", adm.fullname) & vbCrLf
228: ddl = ddl & Replace(sqlres, Chr(1), dopt.delim & vbCrLf)
            End If
        End If

        'gen commands for any rel objs
        t_mark = DateAndTime.Timer
        For Each relobj_tmp In adm.RelObjects
            If Not relobj_tmp.gen_inline Then
                sqlres = adm_gen_ddl_related( _
                    adm, relobj_tmp, db, comabort, stat, basemsg, _
                    how_to_gen_related_objects, datasource, target_db, _
                    dopt)
                If Len(sqlres) > 0 Then
                    ' Text for these related objects accumulates on genned_sql, with a blank line
                    ' between parts and a commit when include_commit is set; all other related
                    ' text is appended to ddl.
                    If relobj_tmp.gen_at_end Or relobj_tmp.is_parent Then
                        If Len(relobj_tmp.genned_sql) > 0 Then
                            relobj_tmp.genned_sql = relobj_tmp.genned_sql & vbCrLf & vbCrLf
                        End If
                        relobj_tmp.genned_sql = relobj_tmp.genned_sql & sqlres
                        If Not relobj_tmp.genned_sql = "" And dopt.include_commit Then
                            relobj_tmp.genned_sql = relobj_tmp.genned_sql & vbCrLf & vbCrLf & adm_gen_commit()
                        End If
                    Else
                        If Len(ddl) > 0 Then ddl = ddl & vbCrLf & vbCrLf
                        ddl = ddl & sqlres
                    End If
                End If
            Else
                ' Inline related objects were already generated before the main statements;
                ' clearing genned_sql here means their text serves only while the main statements
                ' are built.
                relobj_tmp.genned_sql = ""
            End If
        Next
        t_rel = t_rel + (DateAndTime.Timer - t_mark)

        ' The commit is added only for top-level calls, after any related-object text already in
        ' ddl.
        If dopt.include_commit And top_level_object Then
            ddl = ddl & vbCrLf & vbCrLf & adm_gen_commit()
        End If

326: If dbug Then
328: mod_trace(proc,
             "Tot for " & adm.objname & "=" & DateAndTime.Timer - t_start,
             "Get=" & t_get,
             "Subobj=" & t_subobj, "Gen=" & t_gen, "Rel=" & t_rel,
             "Rel_list=" & t_rellist)
        End If
330: adm_gen_ddl_obj = ddl

332: If Not same_group Then
334: adm_to = Nothing
            Exit Function
336: err_msg_simple(proc, Err.Description)
            Exit Function
338: Resume Next
        End If
        Exit Function

err_:
        sysname = "sysadmin.adm_gen_ddl_obj"
        ' Erl() gives the last numbered label reached, e.g. 202 for a failure inside
        ' adm_gen_sql_obj; the result keeps its last assigned value, normally "".
        err_msg_simple(sysname, Err, "line " & Erl())
    End Function

    ''' <summary>
    ''' Output goes through adm_sqlline with source codes "c" for titles, "d" for the drop, "g" for
    ''' authorities and source_type for the main statements. The return value is "" unless
    ''' check_mandatory is set.
    ''' </summary>
    Public Function adm_gen_ddl_fromgrid_obj(ByRef db As AQTDatabase, ByRef objname As String, _
            ByRef adm As admobj, ByRef include_title As Boolean, ByRef include_drop As Boolean, _
            ByRef check_relobj_parent As Boolean, ByRef Mode As String, _
            ByRef stat As System.Windows.Forms.ToolStripStatusLabel, ByRef comabort As System.Windows.Forms.Button, _
            Optional ByRef source_type As String = "p", _
            Optional ByRef source_num1 As Integer = 0, Optional ByRef source_num2 As Short = 0, _
                Optional ByRef source_num3 As Short = 0, _
            Optional ByRef check_mandatory As Boolean = False, _
            Optional ByRef always_do_create_replace As Boolean = False) As String
        'Builds the commands for the object from the grid and adds them to the generated sql lines.
        'When check_mandatory is set, returns the list of mandatory parameters that have no value.

        Dim proc, sqltext, dropsql, missing_msg As String
        ' Holds the expanded text of each adm.sql entry from index 1, matching the 1-based
        ' collection; index 0 is not used.
        Dim sql() As String = New String(10) {}
        Dim admp As admparm
        Dim adm_rel As admrelobj
        Dim use_create_replace As Boolean
        Dim i, ii As Short
        Dim lastsql As Integer
        Dim dum, dum2 As Boolean

        missing_msg = ""

        proc = "adm_gen_ddl_fromgrid"

        On Error GoTo err_

        adm_gen_ddl_fromgrid_obj = ""
        If adm Is Nothing Then Exit Function

        For i = 1 To adm.sql.Count
            ' The redefine mode reads the sqlredef text of each statement.
            If Mode = ADM_MODE_REDEF Then
                sql(i) = CType(adm.sql(i), admsql).sqlredef
            Else
                sql(i) = CType(adm.sql(i), admsql).sql
            End If
            sql(i) = adm_get_sql_obj(db.db_group, sql(i), adm)
        Next

        ' use_create_replace suppresses the drop, skips regenerating authorities in redefine mode
        ' and turns the first "Create" into "Create or Replace" there.
        use_create_replace = adm.UseCreateReplace And _
        Not StrComp(adm.objname, "Table") = 0  'Full drop and create always for tables
        'Build sql for the drop text
        If (include_drop And (Not use_create_replace)) Then
            ' A first statement such as "ALTER TABLE ..." matches "alt" case-insensitively, so no
            ' separate drop is written for it.
            Dim drop_in_sql As Boolean = StrComp(Left(sql(1), 3), "alt", CompareMethod.Text) = 0
            If Len(adm.DelSQL) > 0 And Not drop_in_sql Then
                If include_title Then _
                     adm_sqlline(adm_gen_title_obj(db, adm, "Drop "), "c")
                dropsql = adm_get_sql_obj(db.db_group, adm.DelSQL, adm)
                sqltext = adm_gen_sql_obj(db, dropsql, adm, dum, dum2)
                adm_sqlline(sqltext, "d")
            End If
        End If

        ' Runs before the title and sub-object generation, with the current mode.
        adm_flatten_subobjects_obj(adm, db, Mode)
        If include_title And Not (Mode = ADM_MODE_OTHER) Then _
             adm_sqlline(adm_gen_title_obj(db, adm, "Create "), "c")
        adm_gen_ddl_subobject_obj(db, adm)

        i = 0
        For Each adm_rel In adm.RelObjects
            i += 1
            ' Snapshot of the buffer size, so the lines added by this related object can be picked
            ' out afterwards.
            lastsql = adm_sql_count
            If adm_rel.gen_inline Then
                sqltext = adm_gen_ddl_relobject_obj(db, db.db_group, adm_rel, include_title, _
                                    check_relobj_parent, stat, comabort, , i, check_mandatory)
                If check_mandatory And Not (sqltext = "") Then
                    missing_msg &= sqltext
                End If
                adm_rel.genned_sql = ""

                For ii = lastsql + 1 To adm_sql_count
                    If adm_sql(ii).source_type = "r" Then _
                    adm_rel.genned_sql &= adm_sql(ii).sql
                Next
                adm_sql_count = lastsql
            End If
        Next

        'get the individual statements, put them on separate lines
        For i = 1 To adm.sql.Count
            sqltext = adm_gen_sql_obj(db, sql(i), adm, dum, dum2, , , , , , , , , , True)
            ' adm_sqlline receives the text with its control-character markers converted back.
            sqltext = adm_unreplace_ctl_chars(sqltext)
            ' And binds before Or, so this reads (redefine And use_create_replace) Or
            ' always_do_create_replace; only the first match is replaced, case-insensitively, so
            ' "CREATE VIEW v" becomes "Create or Replace VIEW v".
            If Mode = ADM_MODE_REDEF And use_create_replace Or always_do_create_replace Then
                sqltext = Replace(sqltext, "Create", "Create or Replace", 1, 1, CompareMethod.Text)
            End If
            adm_sqlline(sqltext, source_type, source_num1, source_num2, source_num3)
        Next

        'get the authorities of the object
        If Mode = ADM_MODE_REDEF And Not use_create_replace Then
            If adm.Auth_ObjId IsNot Nothing Then
                sqltext = adm_gen_object_auth_obj(db, adm, stat, comabort)
                If Len(sqltext) > 0 Then
                    If include_title Then _
                        adm_sqlline(adm_gen_title_obj(db, adm.Auth_ObjId), "c")
                    ' Chr(1) separators between authority statements become the Chr(4) marker that
                    ' the main statements use.
                    sqltext = Replace(sqltext, Chr(1), Chr(4))
                    adm_sqlline(sqltext, "g")
                End If
            End If
        End If 'redef

        'list the mandatory parameters that have no value
        If check_mandatory Then
            For Each admp In adm.Parameters
                ' A parameter is reported only if it is mandatory, empty and displayed, e.g.
                ' "Table S.T: Name" on its own line.
                If admp.mand And admp.Value = "" And (admp.is_displayed) Then
                    missing_msg &= adm.title & " " & adm.fullname & ": " & admp.parmname & vbCrLf
                End If
            Next
        End If

        i = 0
        For Each adm_rel In adm.RelObjects
            i = i + 1
            lastsql = adm_sql_count
            ' Unlike the inline pass, the lines these related objects add stay in the shared
            ' buffer.
            If Not adm_rel.gen_inline Then
                sqltext = adm_gen_ddl_relobject_obj(db, db.db_group, adm_rel, include_title, _
                                    check_relobj_parent, stat, comabort, , i, check_mandatory)
                If Mode = ADM_MODE_REDEF And use_create_replace Then _
                    sqltext = Replace(sqltext, "Create", "Create or Replace", 1, 1, CompareMethod.Text)
                If check_mandatory And Not (sqltext = "") Then
                    missing_msg &= sqltext
                End If
            End If
        Next

        If dbug Then
            mod_trace(proc)
            mod_trace(proc, adm.Caption, "Obj=" & adm.objname, "NumRel=" & adm.RelObjects.Count)
        End If
        If check_mandatory Then
            ' Without check_mandatory the function keeps the "" assigned at the start.
            adm_gen_ddl_fromgrid_obj = missing_msg
        End If
        Exit Function
err_:
        ' The handler reports the error description, and the result stays as last assigned.
        err_msg_simple(proc, Err.Description)
    End Function

End Module
