' Sets up the admtab form for a database object. setvars takes the database, action number, passed
' parameters and mode, and loads the object's definition into adm. It then builds the main
' sections, the subobjects and one tab per related object before it shows the form and fills in
' its data. setup_relobjects binds a read-only list grid to each recognised related object and
' stores that object in the grid's Tag. show_relobject later reads the Tag, opens a selector
' window and writes the chosen key and display values back into a grid row. Form fields such as
' adm, db, Mode and the adm_link_* variables carry state between these steps.
Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports Syncfusion.Windows.Forms

Partial Friend Class admtab
    Inherits System.Windows.Forms.Form

    '*******************************************************************
    '* Name: show_relobject
    '* Type: Subroutine
    '* Action: Setup for the selector windows for foreign keys
    '* Call: Main - Menu.Click
    '*******************************************************************
    Private Sub show_relobject(ByRef xg As GridControl, ByRef passmode As String)
        ' Any runtime error jumps to the handler, which reports it under this grid's name and
        ' leaves the routine without retrying.
        On Error GoTo ERROR_show_relobject
        Dim i As Short
        Dim relobj As admrelobj
        Dim fkobj As admobj
        Dim dispcol As String
        Dim row As Xceed.Grid.DataRow

        ' parms(10) has 11 slots, indexed 0 to 10. They are cleared by init_array and then passed
        ' to adm_set_passparms with the current object's schema, table name and full name.
        Dim parms(10) As String

        If xg Is Nothing Then Exit Sub
        ModString.init_array(parms)

        ' The cast relies on setup_relobjects having stored the admrelobj in this grid's Tag. The
        ' inner relobj is the object whose parameters later supply the display values.
        relobj = CType(xg.Tag, admrelobj)
        fkobj = relobj.relobj
        Dim obj_action_number As Short = (relobj.obj_action_number)
        If fkobj Is Nothing Then Exit Sub

        ' Builds a Chr(2)-separated list of the first-cell values in xgcol_0, with a trailing
        ' separator. For example, rows A and B give "A" & Chr(2) & "B" & Chr(2). The list is left
        ' in the shared adm_link_cols field before the selector opens.
        adm_link_cols = ""
        For Each row In xgcol_0.DataRows

            adm_link_cols = adm_link_cols & CType(row, CellRow).Cells(0).Value & Chr(2)
        Next
        Dim schema As String = adm.Schema
        Dim tname As String = adm.Tname
        Dim fullname As String = adm.fullname
        Dim parmno As String = ""
        Dim parmname As String = ""
        Dim new_value As String = ""
        Dim old_value As String = ""
        Dim sparms As String = ""
        adm_set_passparms(parms, schema, tname, fullname, parmno, parmname, new_value, old_value, sparms)
        ' adm_link_parent and adm_link_return are shared fields. In redef mode, the key kept in
        ' the current row's cell 0 Tag is put into adm_link_return before the call.
        adm_link_parent = adm
        If passmode = "redef" And Not (xg.CurrentRow Is Nothing) Then
            row = xg.CurrentRow
            adm_link_return = CType(row.Cells(0), GridElement).Tag
        End If
        ' The window is opened with the related definition's obj_action_number and passmode. After
        ' it returns, a non-empty adm_link_return is taken as the chosen key.
        admin_show_object(db.db_group, db, parms, obj_action_number, passmode, "object", Nothing, True, Nothing, False)

        If adm_link_return <> "" Then
            ' In new mode a fresh row is appended and committed with EndEdit. Otherwise the
            ' current row is overwritten, and the routine stops if there is no current row.
            If passmode = "new" Then
                row = xg.DataRows.AddNew()
                CType(row, CellRow).EndEdit()
            Else
                row = xg.CurrentRow
                If row Is Nothing Then Exit Sub
            End If
            ' The key goes into cell 0's Tag, and the row's Tag becomes "new" to mark it. Setting
            ' CurrentRow to Nothing and then back to the row reselects it.
            CType(row.Cells(0), GridElement).Tag = adm_link_return
            CType(row, GridElement).Tag = "new"
            xg.CurrentRow = Nothing
            xg.CurrentRow = row
            get_relobject_data(xg, row, False, Nothing)
            ' Each grid column i is matched by its display name from get_disp_col(i) against the
            ' related object's parameter names, ignoring case. The first match fills Cells(i - 1).
            ' For example, if get_disp_col(2) is "NAME" and a parameter is named "name", that
            ' parameter's value goes into Cells(1).
            For i = 1 To xg.Columns.Count
                dispcol = relobj.get_disp_col(i)
                If dispcol <> "" Then
                    For Each fkparm As admparm In fkobj.Parameters
                        If StrComp(fkparm.parmname, dispcol, CompareMethod.Text) = 0 Then
                            CType(row, CellRow).Cells(i - 1).Value = fkparm.Value
                            Exit For
                        End If
                    Next
                End If
            Next
            ' In alt mode the edited row is painted yellow. Column widths are then recomputed
            ' using opt.maxwidthSys.value.
            If Mode = "alt" Then
                CType(row, GridElement).BackColor = Color.Yellow
            End If
            Call GridSetColWidth(xg, opt.maxwidthSys.value, False, -1)
        End If
        Exit Sub
ERROR_show_relobject:
        Dim es As String = ADM_TAB & "show_relobj"
        With Err()
            Call err_msg_simple(es, .Description, xg.Name)
        End With
    End Sub
    '*******************************************************************
    '* Name: setup_relobjects
    '* Type: Subroutine
    '* Action: setup each of the grids for each relobject
    '*******************************************************************
    Private Sub setup_relobjects()
        ' Errors are reported and execution resumes at the next statement, so one failing related
        ' object does not stop the rest from being laid out.
        On Error GoTo ERROR_setup_relobjects
        Dim adm_objexist As Boolean
        Dim relobj As admrelobj
        Dim obj As admobj
        Dim type_index As Short
        Dim no_alt_alias As Boolean = False

        Dim section_index As Short
        Dim col_no As Short
        Dim xg As GridControl = Nothing
        Dim col As Column
        section_index = 0
        ' Each related definition is mapped by obj_name to a type_index from 0 to 6, which picks
        ' its tab, list grid and command control. Names that match no case are skipped by Continue
        ' For.
        For Each relobj In adm.RelObjects
            section_index = section_index + 1
            obj = relobj.relobj
            Select Case relobj.obj_name
                Case "pk"
                    type_index = 0
                    ' The section is laid out in its panel, and the detail grid below is placed 5
                    ' pixels under the panel. In prop mode the list grid is stretched to end 10
                    ' pixels short of its split container's bottom.
                    Call adm_setup_section(obj, 1, False, "prop", 1, True, pnl_pk, True, False, Nothing, True)

                    xgdet0.Top = pnl_pk.Top + pnl_pk.Height + 5

                    If Mode = "prop" Then
                        xglist0.Height = SplitContainer1.Height - xglist0.Top - 10
                    End If
                Case "index"
                    type_index = 1
                    Call adm_setup_section(obj, 1, False, "prop", 1, True, pnl_Indexs, True, False, Nothing, True)
                    xgdet1.Top = pnl_Indexs.Top + pnl_Indexs.Height + 5

                    If Mode = "prop" Then
                        xglist1.Height = SplitContainer2.Height - xglist1.Top - 10
                    End If
                Case "fk"
                    ' Foreign keys are skipped when either default_cfg or aqt_type "A" holds and
                    ' the database lacks SQLForeignKeys support.
                    If (db.db_group.actions.default_cfg Or db.aqt_type = "A") And Not db.supports_SQLForeignKeys Then Continue For

                    type_index = 2
                    Call adm_setup_section(obj, 1, False, "prop", 1, True, pnl_fk, True, False, Nothing, True)
                    xgdet2.Top = pnl_fk.Top + pnl_fk.Height + 5
                    If Mode = "prop" Then
                        xglist2.Height = SplitContainer3.Height - xglist2.Top - 10
                    End If
                Case "constraint"
                    type_index = 3

                    Call initec(ec0)
                    Call adm_setup_section(obj, 1, False, "prop", 1, True, pnl_const, True, False, ec0, True)

                    ec0.Top = pnl_const.Top + pnl_const.Height + 5
                    If Mode = "prop" Then
                        xglist3.Height = SplitContainer4.Height - xglist3.Top - 10
                    End If

                Case "view"
                    type_index = 4

                    Call initec(ec1)

                    Call adm_setup_section(obj, 1, False, "prop", 1, True, pnl_Views, True, False, ec1, True)

                    ' For views, SplitContainer8 is placed 5 pixels under the panel and sized to
                    ' fill SplitContainer5, leaving a 10-pixel margin.
                    SplitContainer8.Top = pnl_Views.Top + pnl_Views.Height + 5
                    SplitContainer8.Height = SplitContainer5.Height - SplitContainer8.Top - 10
                    If Mode = "prop" Then
                        xglist4.Height = SplitContainer5.Height - xglist4.Top - 10
                    End If
                ' "alias", "synonyms" and "synonym" all share index 5 and pnl_alias. Once an alias
                ' or synonyms entry has been laid out, a later "synonym" entry neither relabels
                ' tab 8 nor lays out the panel again. Its list grid is still rebound below.
                Case "alias", "synonyms"
                    type_index = 5
                    Call adm_setup_section(obj, 1, False, "prop", 1, True, pnl_alias, True, False, Nothing, True)
                    no_alt_alias = True

                    If Mode = "prop" Then
                        xglist5.Height = SplitContainer6.Height - xglist5.Top - 10
                    End If


                Case "synonym"
                    type_index = 5
                    If Not no_alt_alias Then
                        ss.TabPages(8).Text = "Synonyms"
                        Label3(3).Text = "Synonyms on Table"
                        Label4(3).Text = "Details of Synonym"
                        Call adm_setup_section(obj, 1, False, "prop", 1, True, pnl_alias, True, False, Nothing, True)
                    End If
                    If Mode = "prop" Then
                        xglist5.Height = SplitContainer6.Height - xglist5.Top - 10
                    End If
                Case "trigger"
                    type_index = 6
                    Call initec(ec2)

                    Call adm_setup_section(obj, 1, False, "prop", 1, True, pnl_Trig, True, False, ec2, True)

                    ec2.Top = pnl_Trig.Top + pnl_Trig.Height + 5
                    If Mode = "prop" Then
                        xglist6.Height = SplitContainer7.Height - xglist6.Top - 10
                    End If
                Case Else
                    Continue For
            End Select

            ' tabvisible is offset by 3, so type_index values 0 through 6 map to entries 3 through
            ' 9.
            Me.tabvisible(type_index + 3) = True
            xg = get_xglist(type_index)

            If Not xg Is Nothing Then

                ' The grid is attached to the related object, and the grid's Tag points back to
                ' that object; show_relobject reads this Tag.
                If Not relobj.xg Is Nothing Then
                    relobj.xg = Nothing
                End If
                relobj.xg = xg
                Call grid_setup_xg(xg, True, True, "simple")
                With xg
                    If Mode = "alt" Then
                        get_commod(type_index).Visible = False
                    End If
                    .SelectionMode = SelectionMode.None
                    .Tag = relobj
                    .FixedColumnSplitter.Visible = False
                    .BorderStyle = BorderStyle.FixedSingle
                    .RowSelectorPane.Visible = True
                    .Columns.Clear()
                    ' Six read-only columns named "1" to "6" are created. A column is visible and
                    ' titled only when get_disp_col returns a name for its position, which is the
                    ' same 1-based lookup show_relobject uses when filling cells. Column 0 is then
                    ' fixed, and its Tag is set to False.
                    For col_no = 1 To 6
                        col = New Column(col_no.ToString)
                        With col
                            If relobj.get_disp_col(col_no) <> "" Then
                                .Visible = True
                                .Title = relobj.get_disp_col(col_no)
                            Else
                                .Visible = False
                            End If
                            .ReadOnly = True
                        End With
                        xg.Columns.Add(col)
                    Next
                    CType(.Columns(0), GridElement).Tag = False
                    .Columns(0).Fixed = True

                    .ReadOnly = True
                End With
            End If
            ' setup_subobjects runs for each recognised related object, even when get_xglist
            ' returned no grid.
            Call setup_subobjects(obj, "prop")
        Next

        ' do_resize runs once after all sections are laid out. Frames 0 through 6 are then shown
        ' only when Mode is not "prop".
        Call do_resize()

        adm_objexist = (Mode <> "prop")
        For section_index = 0 To 6
            get_frm(section_index).Visible = adm_objexist
        Next
        ss.Multiline = True
        ss.SizeMode = TabSizeMode.FillToRight
        Exit Sub
ERROR_setup_relobjects:
        Dim es As String = ADM_TAB & "setup_relobj"
        With Err()
            Dim en As String = ""
            Call err_msg_simple(es, .Description, en)
        End With
        Resume Next
    End Sub
    '*******************************************************************
    '* Name: setup_grid_new
    '* Type: Subroutine
    '* Action: This routine
    '*     1. opens and defines the grid to select from for a new object
    '*******************************************************************
    Private Sub setup_grid_new()
        On Error GoTo ERROR_setup_grid_new
        ' Section 0 of the main object is always set up. Section 1 is set up in pict_adv only when
        ' tab 1 is visible.
        Call adm_setup_section(adm, 0, True, Mode, modeindex, False, Nothing, False, True, Nothing, True)


        If Me.tabvisible(1) Then
            Call adm_setup_section(adm, 1, True, Mode, modeindex, _
                    False, pict_adv, False, True, Nothing, False)

        End If
        Call resize_title()

        ' extended_combo_count ends as the id of the last parameter in order that has a positive
        ' extended_combo_id, which is not necessarily the largest id.
        For Each parm As admparm In adm.Parameters
            If parm.extended_combo_id > 0 Then
                extended_combo_count = parm.extended_combo_id
            End If
        Next
        Exit Sub
ERROR_setup_grid_new:
        Dim es As String = ADM_TAB & "setup_grid_new"
        With Err()
            Dim en As String = ""
            Call err_msg_simple(es, .Description, en)
        End With
    End Sub

    '*******************************************************************
    '* Name: setvars
    '* Type: Subroutine
    '* Action: after MDIExplorer/MDITable instantiates this class, it
    '*       passes this class current database, action_number,
    '*       array of parameters, the Mode, and the type of object.
    '*       then it performs things like getting properties of the
    '*opened database, the title etc.
    '* Call:
    '*Main called when this component is created
    '*******************************************************************
    Public Sub setvars(ByRef dbn As AQTDatabase, ByRef action_number As Short, ByRef pass_parms() As String, ByRef passed_mode As String, ByRef otype As String, ByVal right_grid As String)
        On Error GoTo ERROR_setvars
        ' ADM_TAB is set first so that each error handler in this file prefixes its message with
        ' it. settingup is raised while the setup steps run and is cleared at the normal end.
        ADM_TAB = "admtab: "
        Dim adm_objexist As Boolean
        Dim parm As String

        settingup = True
        db = dbn
        dbg = db.db_group
        adm = New admobj

        ' get_parms loads the definition for action_number. If it fails, a message is shown and
        ' the routine exits before objtype, Mode or any layout is set.
        If Not adm.get_parms(db.db_group, db, action_number, True, False, True, True, 0, True) Then
            Call MsgBox("AQT admin component cannot find the definition of object ")

            Exit Sub
        End If
        ' The passed parameters are applied to adm. pass_parms needs at least three elements,
        ' because a non-empty pass_parms(2) is appended to the caption.
        Call adm_get_passparms(adm, pass_parms, right_grid)
        objtype = otype
        Mode = passed_mode

        copy_from_db = db
        copy_from_diff_entry = False

        Me.Text = adm_set_caption_obj(db, adm, Mode)
        If pass_parms(2) <> "" Then Me.Text = Me.Text & pass_parms(2)

        lbltitle.Text = adm.title
        ' Title width is estimated at 8 pixels per character, and titlepos is set 5 pixels past
        ' the title's right edge. For example, "Create Table" has 12 characters, giving a width of
        ' 96.
        lbltitle.Width = Len(lbltitle.Text) * 8
        titlepos = lbltitle.Left + lbltitle.Width + 5

        modeindex = adm_get_modeindex(Mode)
        If Mode = "redef" Then
            Call MsgBox("Warning: Redefining a table will destroy the contents of the table." & Chr(13) & Chr(10) & "If you wish to retain the data you must save this prior to running this function", MsgBoxStyle.Exclamation)
        End If

        ' adm_objexist is true for every mode except "prop". It controls frame1, both menus and
        ' comref.
        adm_objexist = Mode <> "prop"

        Me.frame1_visible = adm_objexist
        Me.frame1.Visible = adm_objexist
        mens.Visible = adm_objexist
        ment.Visible = adm_objexist
        comref.Enabled = adm_objexist
        ' The order matters: sections first, then the main grid, then adm's subobjects, then the
        ' related objects. Each step relies on adm having been loaded above.
        setup_sections()
        Call setup_grid_new()

        Call setup_subobjects(adm, Mode)
        Call setup_relobjects()

        lblselt.Text = "Select"

        Select Case Mode
            Case "new"
                lblselt.Text = "Copy from"
        End Select

        ' The mencasec menu is enabled only in new and redef modes.
        mencasec.Enabled = Mode = "new" Or Mode = "redef"

        parm = adm.Desc
        ' With no description, txtdesc is hidden and the tab control ss moves up into its place.
        If Len(parm) > 0 Then
            txtdesc.Text = parm
            txtdesc.Visible = True
        Else
            txtdesc.Visible = False
            ss.Top = txtdesc.Top
        End If


        ' com and lblselt are shown only when CopyFrom is non-empty and does not start with "*".
        ' lblselt reads "Copy from" in new mode and "Select" otherwise.
        com.Visible = (Len(adm.CopyFrom) > 0 And Strings.Left(adm.CopyFrom, 1) <> "*")

        lblselt.Visible = (Len(adm.CopyFrom) > 0 And Strings.Left(adm.CopyFrom, 1) <> "*")

        ' The form is shown before populate_window_data runs. init_schema then keeps the schema
        ' parameter's starting value when Schema_Parmno is valid, and the resize handler is called
        ' directly to apply the final sizes.
        Me.Show()

        Call populate_window_data(False, False, True)

        If adm.ParmOK(adm.Schema_Parmno) Then
            init_schema = adm.Parameters(adm.Schema_Parmno).Value
        End If

        Call admtab_Resize(Me, New System.EventArgs())
        settingup = False
        Exit Sub
ERROR_setvars:
        Dim es As String = ADM_TAB & "setvars"
        With Err()
            Dim en As String = ""
            Call err_msg_simple(es, .Description, en)
        End With
    End Sub

End Class
