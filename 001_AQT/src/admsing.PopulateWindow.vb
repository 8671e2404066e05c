' Fills the admsing window from the admin object adm and keeps its parameter controls and grids in
' step with it. populate_window_data picks one data source (a passed flattened entry, defaults,
' the link return, or database values), then lays out the grid, loads subobjects, snapshots
' original values and applies enable conditions, column lists and read-only rows. set_enabled
' turns enable conditions into SQL, checks them, and enables controls or hides grid columns to
' match. process_results runs after a validate in alt mode and clears the change marks of every
' statement reported OK. xg_loading is set for the whole population run, and somethingchanged is
' reset at its end.
Option Strict Off
Option Explicit On


Imports Syncfusion.Windows.Forms.Edit
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Xceed.Grid

Partial Friend Class admsing
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The data source is chosen in strict precedence: non-empty entrydata wins; otherwise a plain
    ''' new window, or an "oth" window with no queries, gets defaults; otherwise link_mode reads the
    ''' link return and any other case reads from the database.
    ''' </summary>
    Public Sub populate_window_data(Optional ByRef do_not_change_name As Boolean = False, Optional ByRef copy_data As Boolean = False, Optional ByRef entrydata As String = "")
        On Error GoTo L0
        Dim p As admparm
        Dim si As Short
        Dim objname As String
        Dim subob As admobj
        Dim dr, dr2 As DataRow

        ' Cleared on the normal exit and in the error handler, so it is never left set after this
        ' sub returns.
        xg_loading = True

        If Module1.dbug Then Module1.mod_trace("admsing", "Function=" & adm.Caption, "Parms=" & adm(1) & ":" & adm(2) & ":" & adm(3) & ":", "", "", "", "", "", "")

        If entrydata <> "" Then
            '... populate using the data passed to this routine.
            sysadmin.unflatten_entry_obj(adm, entrydata, False)
        ElseIf (Mode = "new" And copy_data = False) Or (Mode = "oth" And adm.queries.Count = 0) Then
            '... set default values. Don't copy data into a new window from an existing one.
            sysadmin.admin_get_object_defaults_obj(db, adm, True, False)
        Else
            If link_mode Then
                ' In link mode values come from sysadmin.adm_link_return instead of a database
                ' fetch.
                sysadmin.unflatten_entry_obj(adm, sysadmin.adm_link_return, False)
            Else
                If Module1.dbug Then Module1.mod_trace("adm_display", "---------->", Me.Text, "", "", "", "", "", "")
                ' The refresh button is disabled only for the length of the database fetch.
                comref.Enabled = False
                sysadmin.adm_get_object_values_obj(db, adm, statm, comabort, True, True, False, "", False, True)
                comref.Enabled = True
            End If
        End If

        '... set the default value for the parent
        If link_mode Or entrydata <> "" Then
            ' Parameters of special type "p" take the parent object's full name; if there is no
            ' parent object the value is left as unflattened.
            For Each p In adm.Parameters
                If p.Special_Type = "p" Then
                    subob = adm.ParentObj
                    If Not subob Is Nothing Then p.Value = subob.fullname
                End If
            Next p
        End If

        Dim eimp As Boolean = False

        ' Saved-parameter menu items are enabled only in redef or alt mode and only when SaveParms
        ' is non-empty; every other case disables both.
        If Mode = "redef" Or Mode = "alt" Then
            '... enable import and export saved parameters menu items if there are any
            If adm.SaveParms <> "" Then
                GetSavedParms(GetSaveFileName(), False)
                eimp = True
            End If
        End If
        mensaveparm.Enabled = eimp
        menopenparm.Enabled = eimp

        '... show, hide and position parameters
        '... and fill in data
        populate_grid(adm, Mode, do_not_change_name)

        ' A fresh new window has no subobjects to load, but a copied new window loads them like
        ' any other mode.
        If Mode <> "new" Or copy_data = True Then
            sysadmin.adm_populate_subobjects_obj(db, adm, Mode)
        End If

        '... store original values for recording changes. value = original_value now means unchanged.
        For Each p In adm.Parameters
            ' The snapshot is taken after all loading so later edits are measured against what was
            ' loaded rather than against defaults.
            p.changed = False
            p.Original_Value = p.Value
            reset_colour(p)
        Next p

        ' Enable conditions are evaluated only for objects flagged as having them.
        If adm.Has_Enabler Then set_enabled()

        ' Column lists are loaded only for index, constraint or trigger displays and only when
        ' creating or redefining.
        If (indexdisplay Or constraint_display Or trigger_display) And (Mode = "new" Or Mode = "redef") Then
            '... load columns list and column combo
            If link_mode Then
                '... load columns from linked object (columns in multiple tables)
                load_linked_column_list()
            Else
                '... load columns from single table
                load_column_list(parentname, "", "")
            End If
        End If

        If indexdisplay And Mode = "redef" And fk_tabname <> "" Then
            load_fk_collist(fk_tabname)
        End If

        '... remove columns in table parameter from available column combo.
        For Each dr In xgindcol.DataRows
            ' Each xgcols row whose first cell equals a column already in xgindcol is hidden. For
            ' example, if xgindcol holds "id", the first xgcols row reading "id" is hidden, and
            ' Exit For leaves any later duplicate visible.
            objname = dr.Cells(0).Value
            For Each dr2 In xgcols.DataRows
                If (dr2.Cells(0).Value = objname) Then
                    dr2.Visible = False
                    Exit For
                End If
            Next dr2
        Next dr


        '... set readonly if necessary (for altering a query)
        If Mode = "alt" Then
            ' Only grids 0 to 2 are checked, and hidden grids are skipped.
            For si = 0 To 2
                If getxg(si).Visible Then set_readonly(si)
            Next si
        End If

        somethingchanged = False

        xg_loading = False
        Exit Sub

L0:
        xg_loading = False
        admsing_err_msg("pop_win_data", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Walks the adm_sql results, clearing the highlight and change state of parameters and grid
    ''' entries whose statement succeeded; anything else stays marked.
    ''' </summary>
    Public Sub process_results()
        On Error GoTo L0
        Dim ci, si, i, k As Short
        Dim gr As GridControl
        Dim obj As admobj
        Dim p As admparm
        Dim gridno As Short
        Dim row As Short
        Dim col As Short
        Dim dr As DataRow

        '... process results of validate.
        '... reset the colour of parameters and grid entries that were applied OK.

        If Mode <> "alt" Then Exit Sub

        somethingchanged = False

        ' ci is 1 for an "OK" result; any other result sets somethingchanged, so one failure keeps
        ' the window counted as changed.
        For i = 1 To adm_sql_count
            If adm_sql(i).result = "OK" Then
                ci = 1
            Else
                ci = 0
                somethingchanged = True
            End If

            ' Only parameter ("p") and section ("s") sources are handled; other source types are
            ' ignored.
            Select Case adm_sql(i).source_type
                Case "p"
                    If ci = 1 Then
                        '... parameter is ok
                        k = adm_sql(i).source_num1
                        ' ParmOK guards the index before the parameter is fetched.
                        If adm.ParmOK(k) Then
                            p = adm.Parameters(k)
                            p.changed = False
                            p.Original_Value = p.Value
                            set_colour(p, System.Drawing.Color.White)
                        End If
                    End If

                Case "s"
                    If ci = 1 Then
                        '... section is ok
                        si = adm_sql(i).source_num1
                        ' section_xref is 1-based while getxg is 0-based, so a section mapped to 2
                        ' uses grid 1.
                        gridno = section_xref(si) - 1
                        row = adm_sql(i).source_num2
                        col = adm_sql(i).source_num3
                        gr = getxg(gridno)
                        ' row is the 0-based DataRows index and col the 1-based column.
                        If row >= 0 And row < gr.DataRows.Count Then
                            dr = gr.DataRows(row)
                            ' A new row becomes existing and gets the read-only rules of the
                            ' grid's object; a deleted row is hidden; otherwise only the reported
                            ' cell is cleared, e.g. col 3 clears cell index 2.
                            If dr.Tag = "new" Then
                                ' "new" set in add_grid_row
                                dr.BackColor = System.Drawing.Color.White
                                dr.Tag = "existing"
                                obj = gr.Tag
                                If Not obj Is Nothing Then
                                    adm_set_readonly_onerow_xg(db, Mode, dr, obj)
                                End If
                            ElseIf dr.Tag = "deleted" Then
                                dr.Visible = False
                            Else
                                dr.Cells(col - 1).BackColor = System.Drawing.Color.White
                                dr.Cells(col - 1).Tag = "existing"
                            End If
                        End If
                    End If

            End Select
        Next i
        Exit Sub

L0:
        admsing_err_msg("proc_resu", Err.Description, "")
    End Sub

    ''' <summary>
    ''' The grid Tag is either the admobj itself or a subobject number read with Val, where a
    ''' non-numeric tag gives 0. ff records the step reached and is passed to the error message.
    ''' </summary>
    Public Sub set_readonly(ByRef gridno As Short)
        On Error GoTo L0
        '
        '   sets the rows of a grid to read only where required
        '
        Dim ff As String
        Dim dr As DataRow
        Dim obj_tag As Object
        Dim subno As Short
        Dim subobj As admobj

        ff = "0"
        obj_tag = getxg(gridno).Tag
        If TypeOf obj_tag Is admobj Then
            subobj = obj_tag
        Else
            subno = Val(obj_tag)
            subobj = adm.GetSubObject(subno)
        End If

        ' A grid with no resolvable object is left untouched.
        If subobj Is Nothing Then Exit Sub

        ff = "1"
        For Each dr In getxg(gridno).DataRows
            adm_set_readonly_onerow_xg(db, Mode, dr, subobj)
        Next dr

        ff = "2"

        Exit Sub

L0:
        admsing_err_msg("setro", Err.Description, ff)
    End Sub

    '... position the title, the name fields and the buttons (start to left)
    Public Sub resize_title()
        On Error GoTo L0
        Dim cc As Control
        Dim increment As Integer
        Dim admp As admparm

        '... put title on
        lbltitle.Width = setwidth(lbltitle.Text, 0, 0)
        ' Each control is placed 5 pixels to the right of the previous one. With the title at left
        ' 10 and width 100, increment is 115; a schema field 80 wide then puts the name field at
        ' 200.
        increment = (lbltitle.Left + lbltitle.Width + 5)

        '... schema name field
        If adm.ParmOK(adm.Schema_Parmno) Then
            admp = adm.Parameters(adm.Schema_Parmno)
            ' Schema and name fields line up with the title's top; a parameter with no control is
            ' skipped and takes no space.
            cc = admp.control
            If Not cc Is Nothing Then
                cc.Left = increment
                cc.Top = lbltitle.Top
                increment = (increment + cc.Width + 5)
            End If
        End If

        '... name field
        If adm.ParmOK(adm.Name_Parmno) Then
            admp = adm.Parameters(adm.Name_Parmno)
            cc = admp.control
            If Not cc Is Nothing Then
                cc.Left = increment
                cc.Top = lbltitle.Top
                increment = (increment + cc.Width + 5)
            End If
        End If

        '... position the OK button
        com.Left = increment
        ' The select label follows the OK button, and the drop check sits 30 pixels past the
        ' label, with its check cleared each time the title is laid out.
        lblselt.Left = com.Left + com.Width + 5
        '... position the drop check
        chkdrop.Left = lblselt.Left + lblselt.Width + 30
        chkdrop.Top = com.Top + 2
        chkdrop.CheckState = CheckState.Unchecked

        Exit Sub

L0:
        admsing_err_msg("resize_tit", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Keeps a 5 pixel gap between the textbox and its button; it does nothing when the parameter
    ''' or its button is missing.
    ''' </summary>
    Public Sub set_commandbutton_left(ByRef admp As admparm, ByRef tx As TextBox)
        On Error GoTo L0
        '
        '   place the parameter's command button to the right of the textbox
        '
        Dim comb As Button

        If admp Is Nothing Then Exit Sub

        comb = admp.combutton
        If Not comb Is Nothing Then
            comb.Left = (tx.Left + tx.Width + 5)
        End If

        Exit Sub
L0:
        admsing_err_msg("set_comm", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Main object parameters first, then subobject grid columns. In alt mode Alt_Enabled is
    ''' evaluated after Enabled and its result overrides it. In "prop" mode no condition is
    ''' evaluated, so every parameter gets Is_Enabled False while its control is left unchanged.
    ''' </summary>
    Public Sub set_enabled()
        On Error GoTo L0
        Dim admp As admparm
        Dim admsbo As admsubobj
        Dim obj As admobj
        Dim sqltext As String
        Dim lastresult, dropt As Boolean
        Dim colno As Short
        Dim isenabled, found_enabled As Boolean
        Dim scomb As Button
        Dim gr As GridControl

        sqltext = ""
        lastresult = False
        For Each admp In adm.Parameters
            found_enabled = False
            isenabled = False

            If Mode = "prop" Then
                '... properties - ignore the enabled condition
            Else
                '... search in the main object.
                If admp.Enabled <> "" Then
                    ' Both the condition text and the object are handed to adm_gen_sql_obj, and
                    ' adm_check_condition decides the result from the generated SQL.
                    sqltext = adm_gen_sql_obj(db, admp.Enabled, adm, lastresult, dropt, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                    isenabled = adm_check_condition(sqltext)
                    found_enabled = True
                End If
                '... enabled condition (used for altering a query)
                If Mode = "alt" Then
                    If admp.Alt_Enabled <> "" Then
                        sqltext = adm_gen_sql_obj(db, admp.Alt_Enabled, adm, lastresult, dropt, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                        isenabled = adm_check_condition(sqltext)
                        found_enabled = True
                    End If
                End If
                ' Parameters without any condition keep their control state and their previous
                ' Is_Enabled.
                If Not found_enabled Then Continue For

                Dim cc As Control
                cc = admp.control
                If Not cc Is Nothing Then
                    cc.Enabled = isenabled
                    Select Case admp.ParmType
                        ' List parameters only change colour; other types also enable or disable
                        ' their command button.
                        Case "l", "lx"
                            cc.BackColor = adm_control_colour(isenabled)
                        Case Else
                            scomb = admp.combutton
                            If (Not scomb Is Nothing) Then
                                scomb.Enabled = isenabled
                            End If

                            cc.BackColor = adm_control_colour(isenabled)
                    End Select
                End If
            End If
            admp.Is_Enabled = isenabled
        Next admp

        ' Grid column index is the parameter's position minus one, so subobject parameter order
        ' must match grid column order; a parameter with no condition leaves its column visible.
        For Each admsbo In adm.SubObjects
            obj = admsbo.subobj
            If Not obj Is Nothing Then
                If Not admsbo.xg Is Nothing Then
                    colno = 0

                    For Each admp In obj.Parameters
                        colno = colno + 1
                        isenabled = True
                        If admp.Enabled <> "" Then
                            sqltext = adm_gen_sql_obj(db, admp.Enabled, obj, lastresult, dropt, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                            isenabled = adm_check_condition(sqltext)
                        End If

                        If Mode = "alt" Then
                            If admp.Alt_Enabled <> "" Then
                                sqltext = adm_gen_sql_obj(db, admp.Alt_Enabled, obj, lastresult, dropt, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                                isenabled = adm_check_condition(sqltext)
                            End If
                        End If
                        gr = admsbo.xg
                        If Not gr Is Nothing Then
                            gr.Columns(colno - 1).Visible = isenabled
                        End If
                    Next admp
                End If
            End If
        Next admsbo

        Exit Sub
L0:
        admsing_err_msg("set_enabled", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Writes a value into the parameter's control according to its type and resizes it to fit.
    ''' Parameters whose showparm character at modeindex is "n" are skipped.
    ''' </summary>
    Public Sub set_grid_value(ByRef admp As admparm, ByRef dataval As String)
        Dim cc As Control
        Try
            cc = admp.control
            If cc Is Nothing Then Exit Sub

            If Mid(admp.showparm, modeindex, 1) = "n" Then
                Exit Sub
            ElseIf admp.ParmType = "c" Then
                Dim chkbox As CheckBox = cc
                ' "y" in any case, or "1", checks the box; every other value clears it.
                If StrComp(dataval, "y", CompareMethod.Text) = 0 Then
                    chkbox.CheckState = CheckState.Checked
                ElseIf dataval = "1" Then
                    chkbox.CheckState = CheckState.Checked
                Else
                    chkbox.CheckState = CheckState.Unchecked
                End If
            ElseIf admp.ParmType = "l" OrElse admp.ParmType = "lx" Then
                Dim combox As ComboBox = cc
                combox.Text = dataval
                ' Combo boxes get 50 pixels more than the text width to leave room for the
                ' drop-down.
                Dim tw As Integer = setwidth(combox.Text, maxtxtwidth, 120)
                combox.Width = tw + 50
                combox.SelectionLength = 0
            ElseIf admp.ParmType = "ed" Then
                ' Editor parameters write to the shared ec control, though a non-null parameter
                ' control is still needed to get here.
                ec.Text = dataval
                ec.MoveToBeginning()
            Else
                Dim txt As TextBox = cc
                txt.Text = dataval
                Dim tw As Integer = setwidth(txt.Text, maxtxtwidth, 120)
                txt.Width = tw
                ' Text boxes are resized to the text first so the command button can be moved
                ' beside the new width.
                set_commandbutton_left(admp, txt)
            End If

        Catch ex As Exception
            admsing_err_msg("set_gridval", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Makes the chosen grid editable with single-click editing and shows the add, delete and move
    ''' column buttons.
    ''' </summary>
    Public Sub setup_grid(ByRef gridno As Short)
        With getxg(gridno)
            .ReadOnly = False
            comaddcol.Visible = True
            comdelcol.Visible = True
            comgup.Visible = True
            comgdown.Visible = True

            .Visible = True
            .SingleClickEdit = True
        End With
    End Sub

    ''' <summary>
    ''' Section 0 is set up without a picture, sections 1 to Count each get pict(si - 1) for their
    ''' extent, and the title row is laid out last.
    ''' </summary>
    Private Sub setup_grid_new()
        On Error GoTo L0
        Dim si As Short

        adm_setup_section(adm, 0, Mode, False, Nothing)
        '   pass graphic or label object (from which extent can be determined)

        For si = 1 To adm.sections.Count
            adm_setup_section(adm, si, Mode, False, pict(si - 1))
        Next si

        resize_title()
        Exit Sub
L0:
        admsing_err_msg("set_grd", Err.Description, "")
    End Sub

End Class
