' Configures the grids that show an object's sub-objects, fills the parameter controls with
' values, lays out the title row, and records user edits on the admtab form. setup_subobjects maps
' each sub-object name to one fixed grid and sets its editability from the mode ("new", "redef",
' "prop", "alt"). For the "col" grid it also finds column indexes by title and wires the insertion
' row handlers. populate_data walks the parameters in order and calls set_grid_value for each,
' with loading_data set so that any change_value call made meanwhile returns at once. change_value
' stores edits, keeps adm.Schema, adm.Tname, fullname and the caption in step, and in "alt" mode
' colours controls yellow when they differ from Original_Value.
Imports Xceed.Grid
Imports Xceed.Utils.Collections

Partial Friend Class admtab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each sub-object name picks one form grid; unknown names leave xg Nothing, so the grid steps
    ''' are skipped for them. Errors are reported and Resume Next carries on with the next
    ''' statement, so one failing step does not stop the loop and gridLoading is still cleared at
    ''' the end.
    ''' </summary>
    Private Sub setup_subobjects(ByRef admsetup As admobj, ByRef subobj_mode As String)

        On Error GoTo err_handler

        If admsetup Is Nothing Then
            Exit Sub
        End If

        Dim i As Short

        Dim admsub As admsubobj
        Dim subobj As admobj
        Dim isA_column As Boolean
        Dim read_only As Boolean

        Dim x As Short
        Dim maxx As Short
        Dim xg As Xceed.Grid.GridControl
        Dim comup_visible As Boolean
        Dim col As Xceed.Grid.Column
        Dim InsertionCell1 As Xceed.Grid.InsertionCell
        Dim drow As Xceed.Grid.DataRow
        Dim othercol As Xceed.Grid.Column
        i = 0
        For Each admsub In admsetup.SubObjects
            i = i + 1
            subobj = admsub.subobj
            isA_column = False
            xg = Nothing
            gridLoading = True
            read_only = True

            ' Only "col" clears read_only and sets isA_column; "partcol" and "partval" also make
            ' tab 2 visible and keep their sub-object in colobj(1) and colobj(2), as "col" does in
            ' colobj(0).
            Select Case admsub.obj_name
                Case "col"
                    xg = xgcol_0
                    colobj(0) = subobj
                    read_only = False
                    isA_column = True
                Case "tabauth"
                    xg = xgauth
                Case "pkcol"
                    xg = xgdet0
                Case "indexcol"
                    xg = xgdet1
                Case "fkcol"
                    xg = xgdet2
                Case "viewcol"
                    xg = xgdet3
                Case "partcol"
                    xg = xgcol1
                    tabvisible(2) = True
                    colobj(1) = subobj
                Case "partval"
                    xg = xgcol2
                    tabvisible(2) = True
                    colobj(2) = subobj
            End Select

            If Not xg Is Nothing Then

                'set up gird parms
                adm_setup_grid_mult_xg(db, xg, admsub.subobj, adm_get_modeindex(subobj_mode), tsstatmsg, comabort, _
                                       True, False, Nothing, False, False)

                ' The sub-object keeps a reference to the grid it was bound to, which replaces any
                ' earlier one.
                If Not admsub.xg Is Nothing Then admsub.xg = Nothing
                admsub.xg = xg
                xg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                xg.Tag = subobj
                xg.Visible = True
                ' Done after the grid parameters are set up, so the numbered row template is in
                ' place for the grid's rows.
                GridNumbers(xg)
                xg.SingleClickEdit = True
            End If

            'check permissions
            If Not xg Is Nothing Then

                With xg

                    'lock primary key in grids
                    If xg.Columns.Count > 0 Then
                        xg.Columns(0).Fixed = True
                    End If

                    comup_visible = True
                    ' "new"/"redef": only the column grid is editable. "prop": nothing is. "alt":
                    ' the grid is editable only when AltSQL or AddSQL(1) is non-empty, but
                    ' read_only still forces every non-column grid back to read-only. Example:
                    ' AltSQL "" and AddSQL(1) non-empty gives ReadOnly = (True And False) = False,
                    ' the insertion row is shown and comdelcol is visible.
                    Select Case subobj_mode
                        Case "new", "redef"
                            If isA_column Then comdelcol.Visible = True
                            xg.ReadOnly = read_only
                        Case "prop"
                            xg.ReadOnly = True
                        Case "alt"
                            If Not subobj Is Nothing Then
                                If Len(subobj.AddSQL(1)) > 0 Then add_insertion_row(xg)
                                xg.ReadOnly = (Len(subobj.AltSQL) = 0 And Len(subobj.AddSQL(1)) = 0)
                                If read_only Then xg.ReadOnly = True
                                If isA_column Then comdelcol.Visible = Len(subobj.DelSQL) > 0 Or Len(subobj.AddSQL(1)) > 0
                            End If
                            comup_visible = False
                    End Select
                    ' The move up/down buttons belong to the column grid only and are hidden in
                    ' "alt" mode.
                    If isA_column Then
                        comup.Visible = comup_visible
                        comdown.Visible = comup_visible
                    End If

                End With
            End If

            ' Titles are matched case-insensitively and exactly; with duplicate titles the last
            ' one wins. type_col, len_col and scale_col fall back to 0 when their title is absent,
            ' but null_col, name_col, comm_col and default_col keep whatever value they held
            ' before.
            If admsub.obj_name = "col" Then
                type_col = 0
                len_col = 0
                scale_col = 0

                maxx = xg.Columns.Count - 1
                For x = 0 To maxx
                    If StrComp(xg.Columns(x).Title, "type", CompareMethod.Text) = 0 Then type_col = x
                    If StrComp(xg.Columns(x).Title, "length", CompareMethod.Text) = 0 Then len_col = x
                    If StrComp(xg.Columns(x).Title, "scale", CompareMethod.Text) = 0 Then scale_col = x
                    If StrComp(xg.Columns(x).Title, "nulls", CompareMethod.Text) = 0 Then null_col = x
                    If StrComp(xg.Columns(x).Title, "name", CompareMethod.Text) = 0 Then name_col = x
                    If StrComp(xg.Columns(x).Title, "desc", CompareMethod.Text) = 0 Then comm_col = x
                    If StrComp(xg.Columns(x).Title, "default", CompareMethod.Text) = 0 Then default_col = x
                Next

                With xg
                    .Columns(0).Fixed = True
                    .RowSelectorPane.Visible = True
                    CType(.RowSelectorPane, Xceed.Grid.GroupMargin).Width = 20
                    .Columns(type_col).Width = 200
                    ' If no "type" title was found, type_col is 0, so column 0 gets width 200 and
                    ' no type list is attached.
                    If type_col > 0 And subobj_mode <> "prop" Then
                        adm_setup_typelist_xg(db.db_group, .Columns(type_col))
                    End If
                End With
                If xg.RowSelectorPane.Visible Then
                    Call SetRowSelectorWidth(xg)
                End If

                ' Uses the form's Mode field here, not the subobj_mode argument; in "prop" the
                ' insertion row is hidden and every column is locked.
                If xg.Name = "xgcol_0" And xg.Columns.Count > 0 Then
                    If Mode = "prop" Then
                        InsertionRow1.Visible = False
                        For Each col In xg.Columns
                            col.ReadOnly = True
                        Next
                    Else
                        InsertionRow1.Visible = True
                    End If

                    xg.Columns(0).Fixed = True
                    'set up column manager row
                    With cmr1
                        .AllowSort = False
                    End With
                    grid_setcols_xg(xg, "index", "", False, "i", "f", "", True, "", True, "")

                    'set enter key selection
                    For Each InsertionCell1 In InsertionRow1.Cells
                        AddHandler InsertionCell1.LeavingEdit, AddressOf insertionCell_LeavingEdit
                    Next

                    AddHandler InsertionRow1.EditCanceled, AddressOf InsertionRow1_EditCanceled
                    values = New Dictionary(Of String, Object)(0)

                    InsertionRow1.FitHeightToEditors = True
                    ' Existing data rows are sized to their editors, as the insertion row is.
                    For Each drow In xgcol_0.DataRows
                        drow.FitHeightToEditors = True
                    Next
                End If
            Else
                'only enable column grids
                If Not xg Is Nothing Then
                    For Each othercol In xg.Columns
                        othercol.ReadOnly = True
                    Next
                End If
            End If
        Next
        gridLoading = False

        Exit Sub
' Reports the error and resumes at the statement after the failing one.
err_handler:
        err_msg_simple(ADM_TAB & "setup_subobj", Err.Description, "")
        Resume Next
    End Sub
    ''' <summary>
    ''' Only xgcol_0, xgdet0, xgdet1 and xgdet2 get a data row template with a NumberedRowSelector;
    ''' only rows of xgcol_0 raise EndingEdit into xgcol_EndingEdit.
    ''' </summary>
    Private Sub GridNumbers(ByRef xg As Xceed.Grid.GridControl)

        If xg.Name = "xgcol_0" Or xg.Name = "xgdet0" Or xg.Name = "xgdet1" Or xg.Name = "xgdet2" Then

            Dim drowNumbers As Xceed.Grid.DataRow

            drowNumbers = New Xceed.Grid.DataRow(New NumberedRowSelector)

            xg.DataRowTemplate = drowNumbers

            If xg.Name = "xgcol_0" Then
                AddHandler drowNumbers.EndingEdit, AddressOf xgcol_EndingEdit
            End If
        End If

    End Sub
    ''' <summary>
    ''' Has no effect on any grid except xgcol_0.
    ''' </summary>
    Private Sub add_insertion_row(ByVal xg As Xceed.Grid.GridControl)
        If xg.Name = "xgcol_0" Then
            InsertionRow1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The cell Tag holds the value from before the first edit; later edits leave it unchanged, so
    ''' it keeps the first original value.
    ''' </summary>
    Private Sub cell_edit_start(ByVal sender As Object, ByVal e As Xceed.Grid.EnteringEditEventArgs)
        Dim objCell As Xceed.Grid.Cell
        objCell = CType(sender, Xceed.Grid.Cell)
        'if this is a first edit save the original val
        If objCell.Tag Is Nothing Then
            objCell.Tag = objCell.Value
        End If
    End Sub
    ''' <summary>
    ''' Senders that are not grid cells are ignored.
    ''' </summary>
    Private Sub cell_value_changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is Xceed.Grid.Cell Then
            Dim objCell As Xceed.Grid.Cell
            objCell = CType(sender, Xceed.Grid.Cell)
            xgcol_cell_changed(objCell)
        End If
    End Sub
    ''' <summary>
    ''' Only a yellow control is turned white; controls of any other colour are left alone.
    ''' </summary>
    Private Sub reset_colour(ByRef admp As admparm)

        On Error GoTo err_handler

        If admp Is Nothing Then Exit Sub

        Dim bctl As System.Windows.Forms.Control
        bctl = admp.control
        If bctl Is Nothing Then Exit Sub
        If bctl.BackColor = Color.Yellow Then
            'only change if not first time
            bctl.BackColor = Color.White
        End If
        Exit Sub
err_handler:
        err_msg_simple(ADM_TAB & "reset_colour", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Sets the Tag of column 0 to False on each of the seven grids returned by get_xglist(0) to
    ''' get_xglist(6); grids with no columns are skipped.
    ''' </summary>
    Public Sub reset_relobjlist_loaded()
        For i = 0 To 6
            Dim xg As Xceed.Grid.GridControl = get_xglist(i)
            If xg.Columns.Count > 0 Then
                xg.Columns(0).Tag = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' iDisplayOrder is the 1-based position of each parameter, compared with Schema_Parmno and
    ''' Name_Parmno. Example: with Schema_Parmno 1, Name_Parmno 2 and do_not_change_name True, the
    ''' first two parameters keep their current control values. The error handler clears
    ''' loading_data before resuming with the next statement.
    ''' </summary>
    Private Sub populate_data(ByRef admpop As admobj, ByRef Mode As String, ByRef modeindex As Short, Optional ByRef do_not_change_name As Boolean = False)

        On Error GoTo err_handler

        Dim admp As admparm
        Dim value As String
        Dim ctrl As System.Windows.Forms.Control
        Dim combotrl As ComboBox
        Dim iDisplayOrder As Short

        Dim colEx As Boolean
        colEx = (Mode = "prop")

        tsstatmsg.Text = "Retrieving data"
        loading_data = True

        iDisplayOrder = 0
        For Each admp In admpop.Parameters
            iDisplayOrder = iDisplayOrder + 1
            ctrl = admp.control
            value = admp.Value

            If iDisplayOrder = admpop.Schema_Parmno Or iDisplayOrder = admpop.Name_Parmno Then
                If do_not_change_name Then Continue For
            End If

            ' Parameters whose type starts with "l" are taken to have a ComboBox control; its list
            ' is loaded only when it is still empty and the mode is not "prop".
            If strLeft(admp.ParmType, 1) = "l" And Not colEx And Not ctrl Is Nothing Then
                'next get list values
                combotrl = CType(ctrl, System.Windows.Forms.ComboBox)
                If combotrl.Items.Count = 0 Then
                    Call admin_load_combo_obj(db, combotrl, admp.DataVals, comabort, tsstatmsg, admpop, admp, admp.parmname)
                End If
            End If

            Call set_grid_value(admp, value, modeindex, admpop)
        Next

        ' Done after all values are set, because the title layout depends on the widths the value
        ' controls just got.
        resize_title()
        loading_data = False
        tsstatmsg.Text = ""

        Exit Sub
err_handler:
        err_msg_simple(ADM_TAB & "pop_data", Err.Description, Mode)
        tsstatmsg.Text = "pop_data " & Err.Description
        loading_data = False
        Resume Next
    End Sub
    ''' <summary>
    ''' showparm holds one character per mode, and modeindex picks it out 1-based with Mid. Example:
    ''' showparm "yyny" with modeindex 3 gives "n", so the control is not touched.
    ''' </summary>
    Private Sub set_grid_value(ByRef admp As admparm, ByRef dataval As String, ByRef modeindex As Short, ByRef adm As admobj)

        On Error GoTo err_handler

        If admp Is Nothing Then Exit Sub

        Dim bctl As System.Windows.Forms.Control
        bctl = admp.control
        If bctl Is Nothing Then Exit Sub

        Dim chk As System.Windows.Forms.CheckBox

        If Mid(admp.showparm, modeindex, 1) = "n" Then
            Exit Sub
        End If
        Select Case admp.ParmType
            ' Checkbox: "y" in either case or "1" means checked; any other value, including empty,
            ' means unchecked.
            Case "c"
                chk = CType(bctl, System.Windows.Forms.CheckBox)
                If StrComp(dataval, "y", CompareMethod.Text) = 0 Then
                    chk.CheckState = System.Windows.Forms.CheckState.Checked
                ElseIf dataval = "1" Then
                    chk.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chk.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Case "l", "lx"
                With CType(bctl, System.Windows.Forms.ComboBox)
                    .Text = dataval
                    .Width = setwidth(.Text, maxtxtwidth, 120)
                End With
            Case "ed"
                With CType(bctl, Syncfusion.Windows.Forms.Edit.EditControl)
                    .Text = dataval
                    .MoveToBeginning()
                End With
            ' Any other type is handled as a TextBox; after it is resized, set_commandbutton_left
            ' positions the parameter's button relative to it.
            Case Else
                With CType(bctl, System.Windows.Forms.TextBox)
                    bctl.Text = dataval
                    bctl.Width = setwidth(.Text, maxtxtwidth, 120)
                    set_commandbutton_left(admp, CType(bctl, System.Windows.Forms.TextBox))
                End With
        End Select

        Exit Sub
err_handler:
        err_msg_simple("set_grid_val", Err.Description, "")
        Resume Next
    End Sub

    ''' <summary>
    ''' Tab 0 is always visible and every other tab starts hidden; only an "adv" section turns tab 1
    ''' back on.
    ''' </summary>
    Private Sub setup_sections()

        On Error GoTo err_handler

        Dim s As admsection
        Dim i As Short

        'really should be an enumeration of ord(),value()
        tabvisible(0) = True
        For i = 1 To Me.ss.TabPages.Count - 1
            tabvisible(i) = False
        Next

        For Each s In adm.sections
            Select Case s.SectionName
                Case "adv"
                    tabvisible(1) = True
            End Select
        Next
        Dim re As admrelobj
        For Each re In adm.RelObjects
            Select Case re.obj_name
                Case "u", "r", "c", "l"
            End Select
        Next
        Exit Sub
err_handler:
        err_msg_simple(ADM_TAB & "setup_sections", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Width is 7 pixels per character plus 10, raised to minw and capped at maxw only when maxw is
    ''' above 0. Example: 7 characters give 59, raised to 120; 30 characters give 220, and with maxw
    ''' 200 that becomes 200.
    ''' </summary>
    Private Function setwidth(ByRef s As String, ByRef maxw As Integer, Optional ByVal minw As Short = 120) As Integer

        On Error Resume Next

        setwidth = Len(s) * 7 + 10
        If setwidth < minw Then
            setwidth = minw
        End If
        If maxw > 0 Then
            If setwidth > maxw Then
                setwidth = maxw
            End If
        End If
    End Function

    Private Sub resize_title()

        On Error GoTo err_handler

        ' minw and maxw of 0 make the label fit its text exactly. The schema control and then the
        ' name control are placed after it on the same top, with 5-pixel gaps, followed by com and
        ' lblselt. Example: Left 10 and 12 characters give width 94, so the next control starts at
        ' 109.
        lbltitle.Width = setwidth(lbltitle.Text, 0, 0)
        Dim ctrlstart As Integer
        ctrlstart = lbltitle.Left + lbltitle.Width + 5

        Dim ctrl As System.Windows.Forms.Control
        Dim admp As admparm
        'put schema and table name controls next

        If adm.ParmOK(adm.Schema_Parmno) Then
            admp = adm.Parameters(adm.Schema_Parmno)
            ctrl = admp.control
            If Not ctrl Is Nothing Then
                ctrl.Left = ctrlstart
                ctrl.Top = lbltitle.Top
                ctrlstart = ctrlstart + ctrl.Width + 5
            End If
        End If

        If adm.ParmOK(adm.Name_Parmno) Then
            admp = adm.Parameters(adm.Name_Parmno)
            ctrl = admp.control
            If Not ctrl Is Nothing Then
                ctrl.Left = ctrlstart
                ctrl.Top = lbltitle.Top
                ctrlstart = ctrlstart + ctrl.Width + 5
            End If
        End If

        com.Left = ctrlstart
        lblselt.Left = com.Left + com.Width + 5

        Exit Sub
err_handler:
        err_msg_simple(ADM_TAB & "resize_title", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Each relational object's grid is filled with its related object's title, or an empty title
    ''' when it has none, and no copy source.
    ''' </summary>
    Private Sub populate_relobjects(ByRef get_all_data As Boolean)

        'this will define relational objects

        On Error GoTo err_handler

        Dim relo As admrelobj
        Dim subobj As admobj
        Dim title As String

        For Each relo In adm.RelObjects
            subobj = relo.relobj
            If Not subobj Is Nothing Then
                title = subobj.title
            Else
                title = ""
            End If
            populate_relobject_list(relo.xg, title, get_all_data, Nothing)
        Next relo

        Exit Sub
err_handler:
        err_msg_simple(ADM_TAB & "pop_relobj", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Each relational object is paired with the first one in copy_adm whose obj_name matches
    ''' case-insensitively; objects with no match are left unfilled.
    ''' </summary>
    Private Sub populate_relobjects_copyfrom(ByRef get_all_data As Boolean)
        'this will define relational objects
        On Error GoTo err_handler

        If copy_adm Is Nothing Then Exit Sub

        Dim relo As admrelobj
        Dim relo_find As admrelobj
        Dim relo_c As admrelobj
        Dim objname As String
        Dim title As String

        For Each relo In adm.RelObjects
            If Not relo.relobj Is Nothing Then
                title = relo.relobj.title
            Else
                title = ""
            End If
            objname = relo.obj_name
            relo_c = Nothing
            'find item with corresponding name
            For Each relo_find In copy_adm.RelObjects
                If StrComp(objname, relo_find.obj_name, CompareMethod.Text) = 0 Then
                    relo_c = relo_find
                    Exit For
                End If
            Next
            If Not relo_c Is Nothing Then
                populate_relobject_list(relo.xg, title, get_all_data, relo_c)
            End If
        Next

        Exit Sub
err_handler:
        err_msg_simple(ADM_TAB & "pop_relobj", Err.Description, "")
    End Sub
    ''' <summary>
    ''' While loading_data is set nothing happens. While settingup is set the value is stored but
    ''' neither the change flags nor the colouring are updated.
    ''' </summary>
    Private Sub change_value(ByRef admp As admparm, ByRef v As String)

        On Error GoTo err_handler

        If loading_data Then Exit Sub

        If admp Is Nothing Then Exit Sub

        If Not settingup Then
            If admp.Value <> v Then
                'if a value has changed, inform the user of the fact the user might want
                'to save before exiting form
                admp.changed = True
                somethingchanged = True
            End If
        End If
        admp.Value = v

        Dim redo_title As Boolean
        redo_title = False
        'just in case admparm is the schema/table/name parms
        'just check if they have the same admparm value

        If Object.Equals(admp, adm.Schema_Parm) Then
            Me.adm.Schema = admp.Value
            redo_title = True
        End If
        If Object.Equals(admp, adm.Name_Parm) Then
            Me.adm.Tname = admp.Value
            redo_title = True
        End If
        If redo_title Then
            adm.fullname = get_tabname(db, format_col_name(db, adm.Schema, True, False), format_col_name(db, adm.Tname, True, False), _
                 False, "", False, False, "")
            resize_title()
        End If

        ' The window caption is rebuilt when the title changed or the parameter is marked as part
        ' of the caption.
        If redo_title Or admp.in_caption Then

            Me.Text = adm_set_caption_obj(db, adm, Mode)
        End If

        'set enabled/disabled status if necessary
        If admp.Special_Type = "e" Then
            set_enabled()
        End If

        If Mode = "alt" And Not settingup Then
            'if value has changed reset with different colour
            'for c, make sure that original value was expressed properly
            'when setting present value make sure we check against the base value
            'make original value the correct value
            If admp.ParmType = "c" Then
                ' Checkbox originals are normalised to "0"/"1" so that they compare with the
                ' checkbox value. Example: Original_Value "Y" with value "1" is equal, so the
                ' control turns white and changed is cleared.
                Select Case admp.Original_Value
                    Case "" : admp.Original_Value = "0"
                    Case "N" : admp.Original_Value = "0"
                    Case "Y" : admp.Original_Value = "1"
                End Select
            End If

            ' A value that returns to its original is no longer marked changed, although
            ' somethingchanged stays set.
            If admp.Value = admp.Original_Value Then
                set_colour(admp, Color.White)
                admp.changed = False
            Else
                set_colour(admp, Color.Yellow)
            End If
        End If

        Exit Sub
' The error is reported with the parameter name, and the method then exits.
err_handler:
        Dim s As String
        s = ADM_TAB & "chg_value"
        err_msg_simple(s, Err.Description, admp.parmname)
    End Sub
End Class
