' Fills the admin configuration form's grids from an action definition and from the query and DDL
' lists held by dbg, and writes the parameter grid back on save. load_cols and load_parm_grids
' copy one admobj into xgcols and into the info, query, SQL, section, sub-object, related-object
' and monitor grids; each grid is cleared, gets one row per item, gets five empty rows for new
' entries and has its columns sized. load_queries and load_ddl do the same for dbg's lists, except
' that the system-query grid gets no empty rows. save_changes reads xgcols back, turning display
' text into codes with the same xref tables that load_cols used, so the column positions in both
' routines must stay in step. Errors in the loaders and in save_changes are reported through
' err_msg_simple rather than raised.
Imports Xceed.Grid
Imports Xceed.Grid.Editors

Imports Syncfusion.Windows.Forms

Partial Class admconfig
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds xgcols with one row per parameter of adm, in collection order. Type, data type,
    ''' special type and compare codes are shown as text through the xref tables, and save_changes
    ''' reverses them with GetCode. Cell indexes 0 to 21 here must therefore match the reads there.
    ''' </summary>
    Private Sub load_cols(ByRef adm As admobj)
        On Error GoTo oops

        ' A null adm returns before the grid is cleared, so xgcols keeps whatever it showed
        ' before.
        If adm Is Nothing Then
            Exit Sub
        End If

        Dim parm As admparm
        xgcols.DataRows.Clear()


        For Each parm In adm.parameters
            Dim datarow As Xceed.Grid.DataRow
            datarow = xgcols.DataRows.AddNew

            With datarow
                .Cells(0).Value = parm.parmname
                .Cells(1).Value = parm.id.ToString
                .Cells(2).Value = parm.source
                .Cells(3).Value = xref_type.GetText(parm.ParmType)
                .Cells(4).Value = parm.DataVals
                .Cells(5).Value = parm.DefaultVal
                .Cells(6).Value = parm.mand
                .Cells(7).Value = parm.ReadOnly_Renamed
                .Cells(8).Value = xref_datatype.GetText(parm.DataType)
                .Cells(9).Value = parm.SectionNo.ToString
                .Cells(10).Value = parm.Desc
                .Cells(11).Value = parm.Format_Parm
                .Cells(12).Value = parm.Alter_SQL
                .Cells(13).Value = parm.showparm
                .Cells(14).Value = xref_special.GetText(parm.Special_Type)
                .Cells(15).Value = parm.showif
                .Cells(16).Value = parm.Enabled
                .Cells(17).Value = parm.Alt_Enabled
                .Cells(18).Value = xref_comp.GetText(parm.Do_Compare)
                .Cells(19).Value = parm.warn
                .Cells(20).Value = parm.crit
                .Cells(21).Value = parm.SaveParm
                .FitHeightToEditors = True
            End With
            datarow.EndEdit()
            datarow = Nothing
        Next
        ' numparms counts only the loaded parameters; the empty rows appended below are not
        ' included.
        numparms = adm.parameters.Count

        ModGrid.GridSetColWidth(xgcols, opt.maxwidth(db), False, -1)

        Dim i As Int16
        ' Five empty rows give room to type new parameters. save_changes skips them because their
        ' name cell trims to an empty string.
        For i = 1 To 5
            xgcols.DataRows.AddNew.EndEdit()
        Next

        Exit Sub
oops:
        err_msg_simple("load_cols", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Shows one action's settings. xginfo gets label/value rows chosen by objentry and dispwindow,
    ''' and then each child collection goes into its own grid. Example: objentry True with
    ''' dispwindow "auth" yields twelve info rows: Title, Caption, Object Name, Desc, Copy From, Use
    ''' Create/Replace, Add SQL1, Message Query, Auth Buttons, Auth Flag, No Comments? and the
    ''' saved-parms file name.
    ''' </summary>
    Private Sub load_parm_grids(ByRef adm As admobj, ByRef objentry As Boolean, ByRef dispwindow As String)
        Dim i As Int16
        Dim sql As admsql
        Dim actionpos As Int16
        Dim qpos As Int16
        Dim relpos As Int16

        Dim monpos As Int16
        ' Index 0 of strings and nums is never assigned. Every loop below fills slots 1 to 4 and
        ' overwrites all four for each item, so values do not carry over from one item to the
        ' next.
        Dim strings(4) As String
        Dim nums(4) As Int16


        Dim monobj As admmonobj
        Dim query As admquery
        Dim relobj As admrelobj
        Dim secobj As admsection
        Dim subobject As admsubobj

        On Error GoTo oops
        xginfo.DataRows.Clear()
        add_xginfo_row("Title", adm.title)

        add_xginfo_row("Caption", adm.Caption)

        ' objentry selects between an object-entry layout (object name only) and an action layout
        ' (obj, pass parms, passquery, mode and both parms rows).
        If objentry Then
            add_xginfo_row("Object Name", adm.objname, "objname")
        Else
            add_xginfo_row("obj", adm.obj, "obj")
            add_xginfo_row("Obj Parms", adm.Obj_Pass_parms, "objparms")
            add_xginfo_row("Pass Query (monitor only)", adm.passquery, "passquery")

            add_xginfo_row("Mode", adm.Mode)
            add_xginfo_row("Parms", adm.ParmsProperty)
            add_xginfo_row("Parms (from right grid)", adm.ParmsR, "parmsR")
        End If

        add_xginfo_row("Desc", adm.Desc)
        add_xginfo_row("Copy From", adm.CopyFrom, "copyfrom")
        ' Boolean flags appear as "y" or an empty string. The third argument is the row's tag;
        ' without it the lower-cased label is used.
        add_xginfo_row("Use Create/Replace", CStr(IIf(adm.UseCreateReplace, "y", "")), "crepl")

        ' These rows appear only for object entry outside the auth window, so dispwindow "auth"
        ' hides them even when objentry is True.
        If objentry And (dispwindow <> "auth") Then
            add_xginfo_row("Auth", adm.Auth)
            For i = 1 To 4
                strings(i) = adm.Auth_Parms(i)
            Next
            ' The four auth parameters are joined with ", " into a single cell.
            add_xginfo_row("Auth Parms", delimited_list(strings, ", ", 0, False), "authp")


            add_xginfo_row("Alter SQL", adm.AltSQL, "altsql")

            add_xginfo_row("Drop SQL", adm.DelSQL, "delsql")

        End If

        add_xginfo_row("Add SQL1", adm.AddSQL(1), "addsql")
        If objentry And (dispwindow <> "auth") Then
            add_xginfo_row("Add SQL2", adm.AddSQL(2), "addsql")
            add_xginfo_row("List Query", adm.List_Query, "listq")
        End If


        ' The filter, selection and favourite-list options are listed only for the "mult" window.
        If dispwindow = "mult" Then
            add_xginfo_row("Filter", set_yn(adm.DoFilter, True), "filter")
            add_xginfo_row("Show Selected", set_yn(adm.DoSelected, True), "sel")
            add_xginfo_row("Copy favourite list", set_yn(adm.Fav_CopyList, True), "fav")

        End If


        add_xginfo_row("Message Query", adm.Msg_Query, "mquery")
        If dispwindow = "auth" Then
            add_xginfo_row("Auth Buttons", adm.Auth_buttons, "authb")
            add_xginfo_row("Auth Flag", adm.Auth_Flags, "authf")
        End If

        If objentry Then
            add_xginfo_row("No Comments?", CStr(IIf(adm.No_Comments, "y", "")), "nocomm")
        End If

        add_xginfo_row("FileName of saved-parms", adm.SaveParms, "saveparms")


        ModGrid.GridSetColWidth(xginfo, opt.maxwidth(db), False, -1)

        xgqueries.DataRows.Clear()
        qpos = 0
        ' Each query's four parms collapse into one comma-separated cell, and five empty rows
        ' follow for new queries.
        For Each query In adm.queries
            Dim datarow As Xceed.Grid.DataRow
            datarow = xgqueries.DataRows.AddNew

            With datarow
                .Cells(0).Value = query.Query
                For i = 1 To 4
                    strings(i) = query.Parms(i)
                Next
                .Cells(1).Value = delimited_list(strings, ", ", 0, False)
                .Cells(2).Value = query.concat
                .Cells(3).Value = query.concat_delim
                .Cells(4).Value = query.query_flag
                .Cells(5).Value = query.runif
                .FitHeightToEditors = True
            End With
            datarow.EndEdit()
            datarow = Nothing

        Next
        For i = 1 To 5
            xgqueries.DataRows.AddNew.EndEdit()

        Next


        ModGrid.GridSetColWidth(xgqueries, opt.maxwidth.value, False, -1)

        xgsql.DataRows.Clear()
        For Each sql In adm.sql
            Dim datarow As Xceed.Grid.DataRow
            datarow = xgsql.DataRows.AddNew

            With datarow
                .Cells(0).Value = sql.sql
                ' The DDL and redefinition columns are filled only when they differ from the base
                ' SQL, so a blank cell means the same text as column 0. For example, sql and
                ' sqlddl both "x" leaves cell 1 empty.
                If sql.sql <> sql.sqlddl Then
                    .Cells(1).Value = sql.sqlddl
                End If
                If sql.sql <> sql.sqlredef Then
                    .Cells(2).Value = sql.sqlredef
                End If
                .FitHeightToEditors = True
            End With
            datarow.EndEdit()
            datarow = Nothing


        Next

        For i = 1 To 5
            xgsql.DataRows.AddNew.EndEdit()

        Next


        ModGrid.GridSetColWidth(xgsql, opt.maxwidth(db), False, -1)


        xgsect.DataRows.Clear()
        For Each secobj In adm.sections
            Dim datarow As Xceed.Grid.DataRow
            datarow = xgsect.DataRows.AddNew

            With datarow
                .Cells(0).Value = secobj.SectionName
                .Cells(1).Value = secobj.style
                .Cells(2).Value = secobj.showsection
            End With
            datarow.EndEdit()
            datarow = Nothing
        Next
        For i = 1 To 5

            xgsect.DataRows.AddNew.EndEdit()

        Next


        ModGrid.GridSetColWidth(xgsect, opt.maxwidth.value, False, -1)

        xgsub.DataRows.Clear()
        For Each subobject In adm.SubObjects
            Dim datarow As Xceed.Grid.DataRow
            datarow = xgsub.DataRows.AddNew

            With datarow
                .Cells(0).Value = subobject.obj_name
                For i = 1 To 4
                    strings(i) = subobject.pass_parm(i)
                Next
                .Cells(1).Value = delimited_list(strings, ", ", 0, False)
                .Cells(2).Value = subobject.showparm
                ' mand is shown here as "y" or "n", whereas the other grids assign their Boolean
                ' fields directly.
                .Cells(3).Value = IIf(subobject.mand, "y", "n")
                .Cells(4).Value = subobject.compare_this
                .Cells(5).Value = subobject.showif
            End With
            datarow.EndEdit()
            datarow = Nothing

        Next
        For i = 1 To 5
            xgsub.DataRows.AddNew.EndEdit()

        Next

        ModGrid.GridSetColWidth(xgsub, opt.maxwidth.value, False, -1)

        xgrel.DataRows.Clear()

        For Each relobj In adm.RelObjects
            Dim datarow As Xceed.Grid.DataRow
            datarow = xgrel.DataRows.AddNew

            With datarow
                .Cells(0).Value = relobj.obj_name


                ' Three multi-valued fields are flattened into one cell each: list parms and
                ' display columns as comma-joined text, and the four pass columns through
                ' delimited_list_int.
                .Cells(1).Value = relobj.get_list_queryno

                For i = 1 To 4
                    strings(i) = relobj.get_get_list_parm(i)
                Next
                .Cells(2).Value = delimited_list(strings, ", ", 0, False)

                For i = 1 To 4
                    strings(i) = relobj.get_disp_col(i)
                    nums(i) = relobj.pass_col(i)
                Next
                .Cells(3).Value = delimited_list(strings, ", ", 0, False)
                .Cells(4).Value = delimited_list_int(nums, "")
                .Cells(5).Value = relobj.compare_this
                .Cells(6).Value = relobj.is_parent
                .Cells(7).Value = relobj.remove_dups
                .Cells(8).Value = relobj.gen_inline

            End With
            datarow.EndEdit()
            datarow = Nothing
        Next
        For i = 1 To 5
            xgrel.DataRows.AddNew.EndEdit()
        Next

        ' This grid passes 0 as the width argument, while the others pass opt.maxwidth.
        ModGrid.GridSetColWidth(xgrel, 0, False, -1)

        xgmon.DataRows.Clear()
        For Each monobj In adm.MonObjs
            Dim datarow As Xceed.Grid.DataRow
            monpos = monpos + 1


            datarow = xgmon.DataRows.AddNew

            With datarow
                .Cells(0).Value = monobj.montype
                .Cells(1).Value = monobj.Caption
                .Cells(2).Value = monobj.objname
                .Cells(3).Value = monobj.Query
                .Cells(4).Value = monobj.Parms
                .Cells(5).Value = monobj.Where
                .Cells(6).Value = monobj.ShowIf
                .Cells(7).Value = monobj.QueryPrompt
                .FitHeightToEditors = True
            End With
            datarow.EndEdit()
            datarow = Nothing
        Next
        For i = 1 To 5
            xgmon.DataRows.AddNew.EndEdit()

        Next


        ModGrid.GridSetColWidth(xgmon, opt.maxwidth(db), False, -1)
        Exit Sub

oops:
        err_msg_simple("load_parm_grids", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Appends one label/value row to xginfo and tags it. With no tag given, "Title" is tagged
    ''' "title". A failure is reported and swallowed, so the caller goes on adding its later rows.
    ''' </summary>
    Private Sub add_xginfo_row(ByVal val1 As String, _
                               ByVal val2 As String, Optional ByVal t As String = "")
        Try
            Dim datarow As Xceed.Grid.DataRow
            datarow = xginfo.DataRows.AddNew

            With datarow
                .Cells(0).Value = val1
                .Cells(1).Value = val2
                If t = "" Then
                    .Tag = val1.ToLower
                Else
                    .Tag = t
                End If
                .FitHeightToEditors = True
            End With
            datarow.EndEdit()
            datarow = Nothing

        Catch ex As Exception
            err_msg_simple("admconfig > add_xginfo_row: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Lists only user queries that have SQL text, followed by five blank rows. It then lists every
    ''' system query, with no blank rows.
    ''' </summary>
    Private Sub load_queries()
        Dim i As Int16
        Dim query As admqueryobj
        Dim sysquery As ExSysQuery
        On Error GoTo oops
        xgquery.DataRows.Clear()
        ' Queries with an empty sql string are skipped entirely, so their numbers do not appear in
        ' the grid.
        For Each query In dbg.actions.admqueries
            Dim datarow As Xceed.Grid.DataRow
            If query.sql <> "" Then

                datarow = xgquery.DataRows.AddNew

                With datarow
                    .Cells(0).Value = query.queryno.ToString
                    .Cells(1).Value = query.userentry
                    .Cells(2).Value = query.sql
                End With
                datarow.EndEdit()
                datarow = Nothing
            End If
        Next
        For i = 1 To 5
            xgquery.DataRows.AddNew.EndEdit()

        Next


        ModGrid.GridSetColWidth(xgquery, opt.maxwidth(db), False, -1)

        xgsquery.DataRows.Clear()
        For Each sysquery In dbg.sysqueries
            Dim datarow As Xceed.Grid.DataRow
            datarow = xgsquery.DataRows.AddNew

            With datarow
                .Cells(0).Value = sysquery.querynum.ToString
                .Cells(1).Value = sysquery.text
            End With
            datarow.EndEdit()
            datarow = Nothing
        Next


        ModGrid.GridSetColWidth(xgsquery, opt.maxwidth(db), False, -1)
        Exit Sub
oops:
        err_msg_simple("load_queries", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Lists every DDL entry by number with its SQL, then adds five blank rows for new entries.
    ''' </summary>
    Private Sub load_ddl()
        Dim ddl As admddlobj
        Dim i As Int16
        Try
            xgddl.DataRows.Clear()

            For Each ddl In dbg.actions.admddls
                Dim datarow As Xceed.Grid.DataRow
                datarow = xgddl.DataRows.AddNew

                With datarow
                    .Cells(0).Value = ddl.ddlno.ToString
                    .Cells(1).Value = ddl.sql
                End With
                datarow.EndEdit()
                datarow = Nothing
            Next

            For i = 1 To 5
                xgddl.DataRows.AddNew.EndEdit()

            Next

            ModGrid.GridSetColWidth(xgddl, opt.maxwidth(db), False, -1)
        Catch ex As Exception
            err_msg_simple("admconfig > load_ddl: ", ex.Message, "")

        End Try

    End Sub

    ''' <summary>
    ''' Puts an example showif expression into the first status-bar panel.
    ''' </summary>
    Private Sub showif_message()
        statmsg.Items(0).Text = "Example: ne(<numparts>,0)"
    End Sub
    ''' <summary>
    ''' Rebuilds the parameter list of action id from xgcols. ActionParms is cleared and refilled
    ''' with the ids returned by adm_save_parm, one for each named row in grid order. The grid order
    ''' therefore becomes the action's parameter order, and rows deleted from the grid drop out.
    ''' </summary>
    Private Sub save_changes(ByRef id As Int16)
        Dim curr_action As admactionobj
        Dim datrow As Xceed.Grid.DataRow

        Dim parmid As String

        On Error GoTo oops

        curr_action = sysadmin.adm_get_action(dbg, id)

        ' Nothing is changed when the action can't be found or has no title, because the clear
        ' below runs only after these checks.
        If curr_action Is Nothing Then
            Exit Sub
        ElseIf curr_action.title Is Nothing Then
            Exit Sub
        End If

        curr_action.ActionParms.Clear()

        ' Runs after the action's parameter list has been emptied and before any row is saved.
        save_changes_parms(curr_action)
        Dim temp As String
        temp = "("
        For Each datrow In xgcols.DataRows
            Dim parmname As String
            Dim parmid_s As String
            Dim source As String
            Dim parmtype As String
            Dim datavals As String
            Dim defaultvals As String
            Dim mand As Boolean
            Dim [readonly] As Boolean
            Dim datatype As String
            Dim sectionNo As String
            Dim promptstr As String
            Dim format As String
            Dim alter_sql As String
            Dim showifstr As String

            Dim special_type As String
            Dim showif As String

            Dim enabled As String
            Dim alt_enabled As String
            Dim compare_op As String
            Dim warn As String
            Dim crit As String

            ' Rows whose name cell is empty or holds only blanks are skipped, such as the five
            ' padding rows. Trim turns a null cell into an empty string.
            If Trim(CType(datrow.Cells(0).Value, String)) <> "" Then

                parmname = CStr(datrow.Cells(0).Value)
                parmid_s = CStr(datrow.Cells(1).Value)
                source = CStr(datrow.Cells(2).Value)
                ' GetCode reverses the GetText lookup used in load_cols and turns the shown text
                ' back into the stored code.
                parmtype = xref_type.GetCode(CStr(datrow.Cells(3).Value))
                datavals = CStr(datrow.Cells(4).Value)
                defaultvals = CStr(datrow.Cells(5).Value)

                ' CBool of an unset cell yields False, so untouched check cells are saved as
                ' False.
                mand = CBool(datrow.Cells(6).Value)
                [readonly] = CBool(datrow.Cells(7).Value)
                datatype = xref_datatype.GetCode(CStr(datrow.Cells(8).Value))

                sectionNo = CStr(datrow.Cells(9).Value)

                promptstr = CStr(datrow.Cells(10).Value)
                format = CStr(datrow.Cells(11).Value)

                alter_sql = CStr(datrow.Cells(12).Value)
                ' Cell 13 holds the value loaded from showparm, and cell 15 holds showif.
                showifstr = CStr(datrow.Cells(13).Value)

                special_type = xref_special.GetCode(CStr(datrow.Cells(14).Value))
                showif = CStr(datrow.Cells(15).Value)

                enabled = CStr(datrow.Cells(16).Value)
                alt_enabled = CStr(datrow.Cells(17).Value)
                compare_op = xref_comp.GetCode(CStr(datrow.Cells(18).Value))
                warn = CStr(datrow.Cells(19).Value)
                crit = CStr(datrow.Cells(20).Value)

                ' The argument order must match adm_save_parm's parameter list. Cell 21, loaded
                ' from SaveParm, is converted inline.
                parmid = sysadmin.adm_save_parm(parmname, parmid_s, source, parmtype, _
                                            datavals, defaultvals, _
                                            mand, [readonly], datatype, sectionNo, _
                                            promptstr, format, alter_sql, showifstr, _
                                            special_type, showif, enabled, alt_enabled, _
                                            compare_op, warn, crit, _
                                            CBool(datrow.Cells(21).Value))
                curr_action.ActionParms.Add(parmid)

            End If


        Next

        ' Clears the pending-edit flag and marks the file as changed. An error jumps past these
        ' lines, so both flags keep their earlier values, and ActionParms holds only the ids added
        ' before the failure.
        somethingchanged = False
        filechanged = True

        Exit Sub

oops:
        err_msg_simple("save_changes", Err.Description, "")


    End Sub


End Class
