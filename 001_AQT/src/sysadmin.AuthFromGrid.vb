' Turns an authorization grid into GRANT and REVOKE statements, flattens an admin object and its
' sub-grids into one delimited string, and looks up actions, DDL text and query text by number.
' adm_gen_auth_fromgrid_xg walks the grid rows in sorted order and copies each row's cells into
' adm.Parameters. It then fills grant and revoke skeletons through adm_gen_sql_obj and passes each
' statement to adm_sqlline. grid_export_xg also writes cell values into the shared adm.Parameters,
' so any export overwrites values that an earlier step loaded there. adm_get_sql_obj swaps a "ddl"
' token followed by a number for the stored DDL text from adm_get_ddl_text.
Imports Xceed.Grid
Imports Xceed.Utils
Imports System.Data.Odbc
Imports System.Int32
Imports aqtdbinterface
Imports System.Management
Imports System.Security.Principal
Imports System.Data.SqlClient

Partial Module sysadmin



    ''' <summary>
    ''' Each cell's Value is taken as the current authority and its Tag as the original one, with
    ''' "N" meaning none, "Y" granted and "G" granted with grant option. With gen_mode 0, only rows
    ''' tagged "alt" that are visible are processed; any gen_mode above 0 processes every row. Grid
    ''' column i-1 maps to parameter i.
    ''' </summary>
    Function adm_gen_auth_fromgrid_xg(ByRef db As AQTDatabase, ByRef dbg As AQTDBGroup, ByRef xg As Xceed.Grid.GridControl, ByRef adm As admobj, ByRef gen_mode As Short, ByRef user_mode As Boolean, ByRef objname As String, ByRef user_name As String, ByRef user_type As String, ByRef sqlid As String, ByRef skelsql_grant As String, ByRef skelsql_revoke As String, ByVal stat As ToolStripStatusLabel) As String
        Try
            Dim i, j As Short
            Dim slotid, objid As Short
            Dim dogrant(1) As Boolean
            Dim grant_exists As Boolean
            Dim blank_flag, unchanged_flag As Boolean
            Dim parm1, parm2, grantname As String
            Dim arow As Xceed.Grid.DataRow
            Dim arowlist As Xceed.Grid.Collections.ReadOnlyDataRowList
            Dim p1, p2 As String
            Dim skel_gen, sql3 As String
            Dim irow As Integer
            Dim parmx As admparm
            Dim acode As Short


            adm_gen_auth_fromgrid_xg = ""
            ' The shared statement count is reset here and read again later for progress updates
            ' and the final status text.
            adm_sql_count = 0

            sql3 = ""

            If sqlid <> "" Then
                Select Case db.aqt_type
                    Case "3"
                        sql3 = "set current sqlid = '" & UCase(sqlid) & "'"
                        ' acode counts the sqlid statements so that the "Nothing changed" check
                        ' leaves them out.
                        acode = acode + 1
                    Case Else
                        'no sqlid
                End Select

                If sql3 <> "" Then
                    Call adm_sqlline(sql3, "o", 0, 0, 0)

                End If

            End If

            'find slot id of any special parm
            For irow = 1 To adm.Parameters.Count
                ' If several parameters carry the same special type, the later index wins.
                If adm.Parameters(irow).Special_Type = "s" Then
                    slotid = irow
                End If
                If adm.Parameters(irow).Special_Type = "n" Then
                    objid = irow
                End If

            Next irow


            'initialize global group auth option, set at 1st or change
            If xg.Columns.Count > 0 Then ReDim dogrant(xg.Columns.Count)
            ' Sorted rows make the generated statements follow the grid's display order.
            arowlist = xg.GetSortedDataRows(True)

            'loop thru rows

            For Each arow In arowlist

                irow = arow.Index
                ' And binds tighter than Or here, so this reads as (Tag = "alt" And Visible) Or
                ' gen_mode > 0.
                If arow.Tag = "alt" And arow.Visible Or gen_mode > 0 Then

                    'set arow special values to parms
                    For i = 1 To xg.Columns.Count
                        If adm.ParmOK(i) Then
                            parmx = adm.Parameters(i)
                            ' Non-authority cells feed the skeleton placeholders. Schema and table
                            ' name are set before fullname is built, so the schema column must
                            ' come before the table column.
                            If parmx.Special_Type <> "a" And parmx.Special_Type <> "an" Then
                                parmx.Value = arow.Cells(i - 1).Value
                                If parmx.Special_Type = "s" Then adm.Schema = parmx.Value
                                If parmx.Special_Type = "n" Then adm.Tname = parmx.Value : adm.fullname = get_tabname(db, adm.Schema, adm.Tname, True)
                            End If
                            dogrant(i) = False
                        End If
                    Next i

                    For i = 1 To xg.Columns.Count
                        If Not adm.ParmOK(i) Then Continue For

                        parmx = adm.Parameters(i)
                        If parmx.Special_Type = "a" Then
                            p1 = arow.Cells(i - 1).Value
                            parm1 = arow.Cells(i - 1).Tag
                            ' A blank current or original value counts as "N", so empty and
                            ' unchecked cells compare as equal.
                            If p1 = "" Then p1 = "N"
                            If parm1 = "" Then parm1 = "N"

                            ' This column was already merged into the statement of an earlier
                            ' column in the same row.
                            If dogrant(i) Then Continue For

                            ' With gen_mode 0, only changed columns are processed; otherwise every
                            ' column not set to "N" is. StrComp with Text comparison ignores case,
                            ' so "y" and "Y" count as unchanged.
                            If StrComp(p1, parm1, CompareMethod.Text) <> 0 Or gen_mode > 0 And p1 <> "N" Then
                                grantname = LCase(adm.Parameters(i).parmname)


                                'first generate revoke command
                                For j = i + 1 To xg.Columns.Count
                                    If adm.ParmOK(j) Then
                                        parmx = adm.Parameters(i)
                                        If adm.Parameters(j).Special_Type = "a" Then
                                            p2 = arow.Cells(j - 1).Value
                                            parm2 = arow.Cells(j - 1).Tag
                                            If p2 = "" Then p2 = "N"
                                            If parm2 = "" Then parm2 = "N"


                                            If p1 = p2 And parm1 = parm2 Then
                                                dogrant(j) = True
                                                grantname = grantname & ", " & LCase(adm.Parameters(j).parmname)
                                            End If
                                        End If
                                    End If
                                Next j


                                sql3 = ""
                                skel_gen = skelsql_revoke
                                skel_gen = Replace(skel_gen, "<auth>", grantname)
                                ' gen_mode 1 blanks the old value, so no revoke is made and only
                                ' grants are generated. gen_mode 2 treats the current value as the
                                ' old one and blanks the new one, so only revokes are made.
                                If gen_mode = 1 Then parm1 = ""
                                If gen_mode = 2 Then
                                    parm1 = p1
                                    p1 = ""
                                End If

                                ' A revoke is made when the old value was G, or when it was Y and
                                ' the new value is not G. Y to G gives no revoke and a grant with
                                ' option. G to Y gives a revoke and then a plain grant. Y to N
                                ' gives a revoke only.
                                Select Case parm1
                                    Case "G"
                                    Case "Y"
                                        If p1 = "G" Then
                                            skel_gen = ""
                                        End If
                                    Case Else
                                        skel_gen = ""
                                End Select

                                If Len(skel_gen) > 0 Then
                                    sql3 = adm_gen_sql_obj(db, skel_gen, adm, blank_flag, unchanged_flag, 0, Nothing, Nothing, False, False, 1)

                                    If db.aqt_type = "3" Then
                                        ' For aqt_type "3", the generated text is passed through
                                        ' adm_change_390_public before it is queued.
                                        sql3 = adm_change_390_public(sql3)
                                    End If
                                    ' The "r" kind, row index and column index are passed along
                                    ' with the statement text.
                                    Call adm_sqlline(sql3, "r", irow, i, 0)

                                End If


                                '2. Grant Command
                                sql3 = ""
                                grant_exists = False
                                skel_gen = skelsql_grant
                                skel_gen = Replace(skel_gen, "<auth>", grantname)

                                ' A grant is made only when the new value is Y or G; G also sets
                                ' the grant-option flag.
                                Select Case p1
                                    Case "G"
                                        grant_exists = True
                                    Case "Y"
                                    Case Else   'N or null
                                        skel_gen = ""
                                End Select

                                If Len(skel_gen) > 0 Then
                                    If grant_exists Then
                                        ' A skeleton with a <grant> placeholder receives "y" or
                                        ' "n". A skeleton without one gets " with grant option"
                                        ' appended, and only for G.
                                        If InStr(skel_gen, "<grant>") = 0 Then
                                            skel_gen = skel_gen & " with grant option"
                                        Else
                                            skel_gen = Replace(skel_gen, "<grant>", "y")
                                        End If
                                    Else
                                        skel_gen = Replace(skel_gen, "<grant>", "n")
                                    End If
                                    ' For aqt_type "I", the sqlid is named through an " as" clause
                                    ' on each grant instead of a set statement.
                                    If db.aqt_type = "I" And sqlid <> "" Then skel_gen = skel_gen & " as " & sqlid
                                    sql3 = adm_gen_sql_obj(db, skel_gen, adm, blank_flag, unchanged_flag, 0, Nothing, Nothing, False, False, 1)

                                    If db.aqt_type = "3" Then
                                        sql3 = adm_change_390_public(sql3)
                                    End If
                                    Call adm_sqlline(sql3, "g", irow, i, 0)

                                End If

                            End If
                        End If
                    Next i
                End If

                ' On every hundredth statement, the status text is updated, DoEvents lets the UI
                ' respond, and the abort flag can end the row loop early.
                If adm_sql_count Mod 100 = 0 And adm_sql_count > 0 Then
                    stat.Text = adm_sql_count & " entries generated so far..."
                    Call DoEvents()
                    If abort Then Exit For
                End If
            Next

            If sqlid <> "" Then
                sql3 = ""
                Select Case db.aqt_type
                    Case "3"
                        ' This puts the current sqlid back to the user's own once all statements
                        ' are generated.
                        sql3 = "set current sqlid = user"
                        acode = acode + 1
                    Case Else
                        'no sqlid
                End Select

                Call adm_sqlline(sql3, "o", 0, 0, 0)

            End If

            ' Only the sqlid statements counted in acode are subtracted, so a run that produced
            ' only those statements reports that nothing changed.
            If (adm_sql_count - acode) <= 0 Then MsgBox("Nothing changed")

            stat.Text = format_word("entry", adm_sql_count) & " generated"

            Exit Function

        Catch ex As Exception
            err_msg_simple("sysadmin > adm_gen_auth_fromgrid_xg: ", ex.Message, "")
        End Try
    End Function

    ''' <summary>
    ''' The output holds parameter values, then Schema, Tname and fullname, each followed by Chr(1).
    ''' Each sub-object that has a grid then adds Chr(2) and its export, using Chr(3) between
    ''' columns and Chr(4) between rows. The parameter values are read before the sub-grid exports
    ''' overwrite them.
    ''' </summary>
    Function flatten_entry_obj(ByRef adm As admobj, ByVal db As AQTDatabase, ByVal mode As String) As String
        On Error GoTo flatten_entry_obj_err

        Dim parm As admparm
        Dim i As Short
        Dim entrystring, tempstring As String

        flatten_entry_obj = ""

        If adm Is Nothing Then Exit Function

        entrystring = ""

        'first flatten parms
        For Each parm In adm.Parameters
            entrystring = entrystring & parm.Value & Chr(1)
        Next

        entrystring = entrystring & adm.Schema & Chr(1)
        entrystring = entrystring & adm.Tname & Chr(1)
        entrystring = entrystring & adm.fullname & Chr(1)

        For i = 1 To adm.SubObjects.Count
            Dim subxg As Xceed.Grid.GridControl = adm.SubObjects(i).xg
            If subxg IsNot Nothing Then
                tempstring = grid_export_xg(subxg, adm, Chr(3), Chr(4), db, mode)
                entrystring = entrystring & Chr(2) & tempstring
            End If
        Next

        flatten_entry_obj = entrystring

        Exit Function


flatten_entry_obj_err:
        err_msg_simple("flatten_entry", Err.Description, "")
        Exit Function

    End Function

    'generic grid flatten
    Function grid_export_xg(ByRef xg As Xceed.Grid.GridControl, ByRef adm As admobj, ByRef coldelim As String, ByRef rowdelim As String, ByVal db As AQTDatabase, ByVal mode As String) As String
        ' Each row is read in two passes. The first loads every cell into the parameters, so an
        ' enable condition can refer to any column of the same row. The second builds the text,
        ' and Boolean cells become "Y" or "N".
        On Error GoTo grid_export_xg_err

        Dim arow As Xceed.Grid.DataRow
        Dim rowcount As Integer
        Dim i, lastcol As Short
        Dim cell As String
        Dim parmx As admparm
        Dim enabled As String
        Dim eval As String
        Dim show As Boolean
        Dim exportstring As String

        grid_export_xg = ""
        exportstring = ""

        If adm Is Nothing Then Exit Function

        'create 2-D grid string
        lastcol = xg.Columns.Count
        ' Only columns that have a matching parameter are exported.
        If lastcol > adm.Parameters.Count Then lastcol = adm.Parameters.Count
        rowcount = 0

        For Each arow In xg.GetSortedDataRows(True)
            For i = 1 To lastcol
                parmx = adm.Parameters(i)
                If TypeOf arow.Cells(i - 1).Value Is Boolean Then
                    parmx.Value = IIf(arow.Cells(i - 1).Value, "Y", "N")
                Else
                    parmx.Value = arow.Cells(i - 1).Value
                End If
            Next
            For i = 1 To lastcol
                parmx = adm.Parameters(i)
                ' In "alt" mode, the Alt_Enabled condition decides whether a cell is shown; in any
                ' other mode, Enabled does.
                If mode = "alt" Then
                    enabled = parmx.Alt_Enabled
                Else
                    enabled = parmx.Enabled
                End If
                show = True
                If enabled <> "" Then
                    ' The condition has its placeholders filled from the current parameters before
                    ' it is checked. A hidden cell is written as empty but keeps its delimiter, so
                    ' column positions stay fixed.
                    eval = adm_gen_sql_obj(db, enabled, adm, blank_parms, unchanged_parms, 0, Nothing, Nothing, False, False, 1)
                    show = adm_check_condition(eval)
                End If

                If Not show Then
                    cell = ""
                Else
                    If TypeOf arow.Cells(i - 1).Value Is Boolean Then
                        cell = IIf(arow.Cells(i - 1).Value, "Y", "N")
                    Else
                        cell = arow.Cells(i - 1).Value
                    End If
                End If


                exportstring = exportstring & cell

                If i < lastcol Then
                    exportstring = exportstring & coldelim
                End If

            Next

            exportstring = exportstring & ""

            rowcount = rowcount + 1

            ' Row delimiters go only between rows, so three rows with two columns give
            ' "a,b;c,d;e,f" when the delimiters are "," and ";".
            If rowcount < xg.DataRows.Count Then
                exportstring = exportstring & rowdelim
            End If
        Next

        grid_export_xg = exportstring

        Exit Function


grid_export_xg_err:
        err_msg_simple("grid_export", Err.Description, "")
        Exit Function

    End Function

    ''' <summary>
    ''' Every action whose first object type is ADM_OBJ, whose title matches o without regard to
    ''' case, and whose ShowIf passes is a match. The actionno of the last match is returned, or 0
    ''' if none match. A user-entry match gets system_entry set to the latest non-user match seen
    ''' before it, or Nothing.
    ''' </summary>
    Public Function adm_get_action_for_obj(ByRef db As AQTDatabase, ByRef dbg As AQTDBGroup, ByRef o As String) As Short
        On Error GoTo do_err
        Dim action, a As admactionobj

        adm_get_action_for_obj = 0
        action = Nothing

        For Each a In db.db_group.actions.admactions

            If a.objtypes.Count > 0 Then
                If a.objtypes(1) = ADM_OBJ And AQTStrComp(a.title, o, vbTextCompare) = 0 Then
                    If Len(a.ShowIf) > 0 AndAlso Not adm_showif(db, a.ShowIf) Then Continue For
                    If a.user_entry Then
                        a.system_entry = action
                    Else
                        action = a
                    End If
                    adm_get_action_for_obj = a.actionno
                End If
            End If

        Next

        Exit Function

do_err:
        err_msg_simple("adm_get_act_for_obj", Err.Description, o)
        Exit Function

    End Function

    ''' <summary>
    ''' Placeholders are filled first, because that can change where "ddl" sits. The three
    ''' characters after "ddl" are checked for digits, and dstop is the last of them that holds one.
    ''' For "x ddl12 y" with "ddl" at 3, dstop is 7 and Val("12") gives 12. The result is "x " plus
    ''' the text of DDL 12 plus " y".
    ''' </summary>
    Function adm_get_sql_obj(ByRef dbg As AQTDBGroup, ByVal sql As String, ByRef adm As admobj) As String
        On Error GoTo adm_get_sql_obj_err
        Dim dstart As Integer
        Dim ndigits As Short
        Dim dstop As Short
        Dim dvalue As Short


        adm_get_sql_obj = sql


        If adm Is Nothing Then Exit Function

        ' find "ddl" -> if not then exit function, get number of digits, get value of number, get ddl text.
        dstart = InStr(1, sql, "ddl", vbTextCompare)
        If dstart = 0 Then Exit Function

        If InStr(sql, "<") > 0 Then
            sql = adm_gen_sql_obj(Nothing, sql, adm)
            dstart = InStr(1, sql, "ddl", vbTextCompare)
            If dstart = 0 Then Exit Function
        End If

        dstop = 0
        For ndigits = 3 To 5
            If IsNumeric(Mid(sql, dstart + ndigits, 1)) Then
                dstop = dstart + ndigits
            End If
        Next

        'assume ddl no never > 5 digits

        If dstop > 0 Then
            dvalue = Val(Mid(sql, dstart + 3, dstop - dstart - 2))
        Else
            dvalue = 0
        End If

        ' With no number after "ddl", or a number of zero, the substituted SQL is returned
        ' unchanged.
        If dvalue > 0 Then
            adm_get_sql_obj = Left(sql, dstart - 1) & adm_get_ddl_text(dbg, dvalue)
            If dstop > 0 Then
                adm_get_sql_obj = adm_get_sql_obj & Mid(sql, dstop + 1)
            End If
        Else
            adm_get_sql_obj = sql
        End If

        Exit Function

adm_get_sql_obj_err:
        err_msg_simple("adm_get_sql_obj", Err.Description, sql)

    End Function

    ''' <summary>
    ''' This returns the first DDL entry with a matching number, or Nothing.
    ''' </summary>
    Function adm_get_ddl(ByVal dbg As AQTDBGroup, ByVal ddlno As Short) As admddlobj
        Dim ddlx As admddlobj

        adm_get_ddl = Nothing

        For Each ddlx In dbg.actions.admddls
            If ddlx.ddlno = ddlno Then
                adm_get_ddl = ddlx
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Both the query number and the userentry flag must match; the first such query is returned,
    ''' or Nothing.
    ''' </summary>
    Function adm_get_query(ByVal dbg As AQTDBGroup, ByVal queryno As Short, ByVal userentry As Boolean) As admqueryobj
        Dim queryx As admqueryobj

        adm_get_query = Nothing

        For Each queryx In dbg.actions.admqueries
            If queryx.queryno = queryno And queryx.userentry = userentry Then
                adm_get_query = queryx
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' An empty string is returned when no query matches.
    ''' </summary>
    Function adm_get_query_text(ByVal dbg As AQTDBGroup, ByVal queryno As Short, ByVal userentry As Boolean) As String
        Dim qryobj As admqueryobj

        adm_get_query_text = ""

        qryobj = adm_get_query(dbg, queryno, userentry)
        If qryobj IsNot Nothing Then
            adm_get_query_text = qryobj.sql
        End If

    End Function

    ''' <summary>
    ''' An empty string is returned when no DDL entry has this number.
    ''' </summary>
    Function adm_get_ddl_text(ByVal dbg As AQTDBGroup, ByVal ddlno As Short) As String
        Dim ddlobj As admddlobj

        adm_get_ddl_text = ""

        ddlobj = adm_get_ddl(dbg, ddlno)
        If ddlobj IsNot Nothing Then
            adm_get_ddl_text = ddlobj.sql
        End If

    End Function

    ''' <summary>
    ''' This clears the changed flag on every parameter of the object.
    ''' </summary>
    Sub adm_reset_changed_obj(ByRef adm As admobj)
        Dim parm As admparm

        If adm Is Nothing Then Exit Sub

        For Each parm In adm.Parameters
            parm.changed = False
        Next

    End Sub


End Module
