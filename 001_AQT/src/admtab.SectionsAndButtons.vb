' Builds the parameter-entry controls of an object definition form and handles its command
' buttons. adm_setup_section walks the parameters of an admobj and creates a label and a checkbox,
' combo box or text box for each parameter it shows. It stores the admparm in each control's Tag,
' which lets the shared handlers (cmb_TextChanged, chk_CheckStateChanged, control_Enter) find the
' parameter and pass edits to change_value or show its description. The Mode string ("new", "alt",
' "prop", "redef") decides which parameters show and which are read-only. The button handlers copy
' a definition from another object, reload the window, preview or run the generated SQL, and
' delete or edit rows in the related-object grids.
Imports VB = Microsoft.VisualBasic
Partial Friend Class admtab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works out the value to store for the combo's parameter. With no item selected (SelectedIndex
    ''' -1) the typed text is used. An extended combo stores the Data of the selected ListItemObj. A
    ''' combo with data values maps the zero-based index to the one-based data value list, so index
    ''' 2 stores get_dataval_array_passval(3). Any other combo stores its shown text.
    ''' </summary>
    Private Sub cmb_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo err_handler

        Dim cmb As System.Windows.Forms.ComboBox = eventSender
        Dim tsel As String
        Dim lio As ListItemObj
        Dim ap As admparm = cmb.Tag
        Dim NewVal As String
        ' SelectedIndex goes through a string and back to a number, and a negative value means
        ' nothing is selected.
        tsel = CStr(cmb.SelectedIndex)
        If CDbl(tsel) < 0 Then
            NewVal = cmb.Text
        Else
            If ap.extended_combo_id > 0 Then
                If cmb.SelectedIndex < 0 Then
                    NewVal = ""
                Else
                    lio = cmb.SelectedItem
                    NewVal = lio.Data
                End If
            Else
                If ap.num_datavals > 0 Then
                    NewVal = ap.get_dataval_array_passval(CDbl(tsel) + 1)
                Else
                    NewVal = cmb.Text
                End If
            End If
        End If
        change_value(ap, NewVal)

        ' The combo is resized to fit its new text through setwidth, and the title is redrawn when
        ' the schema or name parameter changes.
        cmb.Width = setwidth(cmb.Text, maxtxtwidth, 120)
        If (ap Is adm.Schema_Parm) Or (ap Is adm.Name_Parm) Then resize_title()
        '10.4 Feb 2016 - scroll combobox backto beginning so key field name is visible
        cmb.SelectionStart = 0
        cmb.SelectionStart = Len(cmb.Text)

        Exit Sub
err_handler:
        Call err_msg_simple("cmb_change", Err.Description, ap.parmname)
    End Sub

    ''complicated routine to allow sections
    Private Sub adm_setup_section(ByRef adm As admobj, ByRef sectiono As Short, ByRef settags As Boolean, ByRef Mode As String, ByRef modeindex As Short, ByRef ignoresections As Boolean, ByRef pict As System.Windows.Forms.Panel, Optional ByRef noparent As Boolean = False, Optional ByVal have_events As Boolean = False, Optional ByVal ec As Syncfusion.Windows.Forms.Edit.EditControl = Nothing, Optional ByVal SetHeight As Boolean = True)
        'settags - whether assign tag values, 0 - data/subject, 1-n for others
        'ignoresections,t or f  - if t then dont split parameter up by sections- so all parm will be displayed
        On Error GoTo err_handler

        ' Lays out one section: each parameter that belongs to sectiono, or every parameter when
        ' ignoresections is set, and passes the show filters gets an input control at left 180
        ' and, in sections above 0, a label at left 10, with rows 25 pixels apart.
        Dim ap As admparm
        Dim tb As System.Windows.Forms.TextBox
        Dim tc As System.Windows.Forms.ComboBox
        Dim td As System.Windows.Forms.CheckBox
        Dim tl As System.Windows.Forms.Label
        Dim newbutt As Short
        Dim j As Short
        Dim tnp As String
        Dim tcont As System.Windows.Forms.Control
        Dim readonly_control As Boolean
        Dim readonly_mode As Boolean
        Dim tabindex As Short
        ' Starts at -15 so that the first row, after its +25 step, sits at top 10, the next at 35,
        ' and so on.
        Dim topoff As Short = -15

        newbutt = 0
        j = 0
        ' Starts at -1 so the first editable control gets tab index 0.
        tabindex = -1

        If adm Is Nothing Then Exit Sub
        readonly_mode = (Mode = "prop")
        For Each ap In adm.Parameters
            ' j counts every parameter, including skipped ones, so it reflects the position in the
            ' full parameter list.
            j = j + 1
            If Not ignoresections Then
                If ap.SectionNo <> sectiono Then
                    GoTo continue_for
                End If
            End If
            ' control_index is reset to -1 for every parameter in the section, whether or not it
            ' ends up shown.
            ap.control_index = -1
            ' showparm holds one flag character per mode index: with showparm "yny" and modeindex
            ' 2 the parameter is hidden.
            If Mid(ap.showparm, modeindex, 1) = "n" Then
                ap.is_displayed = False  'not shown for this index
                GoTo continue_for
            Else
                ' In alter and properties modes, a parameter with an empty source is hidden.
                If (Mode = "alt") Or (Mode = "prop") Then
                    If ap.source = "" Then
                        ap.is_displayed = False
                        GoTo continue_for
                    End If
                End If
            End If
            If ap.showif <> "" Then
                If adm_showif(db, ap.showif) = False Then
                    ap.is_displayed = False
                    GoTo continue_for
                End If
            End If
            ' Parent-type parameters are skipped when noparent is set, and is_displayed keeps
            ' whatever value it had before.
            If noparent And (ap.Special_Type = "p") Then GoTo continue_for
            ap.is_displayed = True
            ' A control is read-only when the whole form is in properties mode, when the parameter
            ' is read-only, or in alter mode when the parameter cannot be altered; section 0 is
            ' also read-only in redef mode.
            readonly_control = (readonly_mode) Or (ap.ReadOnly_Renamed) Or ((Mode = "alt") And Not ap.Can_Alter) 'if readonly
            If Mode = "redef" And sectiono = 0 Then readonly_control = True
            If settags Then
                tnp = CStr(Val(CStr(j)))
            Else
                tnp = CStr(0)
            End If
            ' ParmType is reset from Orig_Type on every layout, so a list type that a read-only
            ' pass turned into text becomes a list again when it is editable.
            ap.ParmType = ap.Orig_Type

            If readonly_control Then If strLeft(ap.ParmType, 1) = "l" Then ap.ParmType = "t"

            ' Edit-control parameters take no row. Every other type moves topoff down 25, and
            ' mandatory parameters get an asterisk on their label in new and redef modes.
            If ap.ParmType <> "ed" Then
                topoff = topoff + 25
                If sectiono > 0 Then
                    tl = New System.Windows.Forms.Label
                    tl.Visible = True
                    tl.Left = 10
                    tl.Top = CInt(topoff)
                    tl.Width = 150
                    tl.Text = ap.parmname
                    If ap.mand = True And (Mode = "new" Or Mode = "redef") Then
                        tl.Text = tl.Text + "*"
                    End If
                    If sectiono > 0 Then
                        pict.Controls.Add(tl)
                    Else
                        Me.Controls.Add(tl)
                    End If
                End If
            End If
            tnp = ap.ParmType
            If readonly_control Then If strLeft(tnp, 1) = "l" Then tnp = "t"

            ' "c" gives a checkbox, "l" and "lx" a combo box, "ed" the editor passed in as ec, and
            ' any other type a text box. Change handlers are added only when have_events is set,
            ' but Enter is always wired so focus updates the description.
            Select Case tnp
                Case "c"
                    td = New System.Windows.Forms.CheckBox
                    If have_events Then AddHandler td.CheckStateChanged, AddressOf chk_CheckStateChanged
                    AddHandler td.Enter, AddressOf control_Enter
                    ap.control = td
                    td.BackColor = System.Drawing.Color.Transparent
                    td.Width = 15
                Case "l", "lx"
                    tc = New System.Windows.Forms.ComboBox
                    If have_events Then
                        AddHandler tc.SelectedIndexChanged, AddressOf cmb_SelectedIndexChanged
                        AddHandler tc.TextChanged, AddressOf cmb_TextChanged
                    End If
                    AddHandler tc.Enter, AddressOf control_Enter
                    ap.control = tc
                    tc.Width = 200
                    If readonly_control Then tc.BackColor = System.Drawing.Color.LightGray Else tc.BackColor = System.Drawing.Color.White
                    If ap.ParmType = "lx" Then
                        ap.extended_combo = tc
                    Else
                        ap.extended_combo = Nothing
                    End If
                Case "ed"
                    ap.control = ec
                Case Else
                    tb = New System.Windows.Forms.TextBox
                    tb.Visible = True
                    tb.Width = 200
                    If have_events Then
                        AddHandler tb.TextChanged, AddressOf txt_TextChanged
                        AddHandler tb.Click, AddressOf control_Enter
                        AddHandler tb.DoubleClick, AddressOf txt_DoubleClick
                    End If
                    AddHandler tb.Enter, AddressOf control_Enter
                    ap.control = tb
                    tb.ReadOnly = readonly_control
                    If readonly_control Then
                        tb.BackColor = System.Drawing.Color.White
                    Else
                        tb.BackColor = System.Drawing.Color.White
                        ' The editable text box of the parameter with Special_Type "n" is kept in
                        ' name_textbox.
                        If ap.Special_Type = "n" Then name_textbox = tb
                    End If
                    ' An editable object-reference parameter ("obj" prefix) outside properties
                    ' mode gets a selector button from the comsel array, and a new element is
                    ' loaded once newbutt reaches its count. The text box is disabled, so the
                    ' value is set through the button, whose Tag points back to the parameter.
                    If Mode <> "prop" And strLeft(ap.ParmType, 3) = "obj" And Not readonly_control Then
                        If newbutt < comsel.Count Then
                        Else
                            comsel.Load(newbutt)
                        End If
                        comsel(newbutt).Visible = True
                        tb.Enabled = False
                        set_commandbutton_left(ap, tb)
                        comsel(newbutt).Top = CInt(topoff)
                        pict.Controls.Add(comsel(newbutt))
                        comsel(newbutt).Parent = pict
                        comsel(newbutt).Tag = ap
                        ap.combutton = comsel(newbutt)
                        newbutt = newbutt + 1
                    End If
            End Select
            ' Section controls go into pict and section 0 controls go onto the form; every control
            ' except a checkbox is 200 wide.
            If ap.ParmType <> "ed" Then
                tcont = ap.control 'Added this so can handle editcontrols
                If sectiono > 0 Then
                    pict.Controls.Add(tcont)
                    tcont.Parent = pict
                Else
                    Me.Controls.Add(tcont)
                End If
                tcont.Visible = True
                tcont.Left = 180
                tcont.Top = CInt(topoff)
                tcont.Tag = ap
                If ap.ParmType <> "c" Then tcont.Width = 200
                If ap.Desc <> "" Then Me.ToolTip1.SetToolTip(tcont, ap.Desc)
                ' Read-only controls are disabled and left out of the tab order. Editable ones get
                ' consecutive tab indexes, but object-reference parameters stay disabled outside
                ' properties mode.
                If readonly_control Then
                    tcont.Enabled = False
                    tcont.TabStop = False
                Else
                    tabindex = tabindex + 1
                    tcont.Enabled = Not (Mode <> "prop" And strLeft(ap.ParmType, 3) = "obj")
                    tcont.TabIndex = CInt(tabindex)
                End If
                If ap.Desc <> "" Then Me.ToolTip1.SetToolTip(tcont, ap.Desc)
            End If
continue_for:
        Next ap
        ' The panel height is the last row's top plus 40, so three rows (topoff 60) give a height
        ' of 100. A section with no labelled rows is collapsed to height 0 and hidden.
        If topoff > 0 And sectiono > 0 Then
            If SetHeight Then pict.Height = CInt(topoff + 40)
            pict.Visible = True
        Else
            If sectiono > 0 Then
                pict.Height = 0
                pict.Visible = False
            End If
        End If
        Exit Sub
err_handler:
        Call err_msg_simple(ADM_TAB + "setup_sec", Err.Description, Str(sectiono))
    End Sub

    ''' <summary>
    ''' Stores the check state as its numeric string ("0", "1" or "2") and refreshes the
    ''' description.
    ''' </summary>
    Private Sub chk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim sbox As System.Windows.Forms.CheckBox = eventSender
        Dim ap As admparm = sbox.Tag
        change_value(ap, CStr(sbox.CheckState))
        set_description(ap)
    End Sub

    ''' <summary>
    ''' Shows the description of the focused parameter; text boxes also call this on Click.
    ''' </summary>
    Private Sub control_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim cont As System.Windows.Forms.Control = eventSender
        Dim ap As admparm = cont.Tag
        set_description(ap)
    End Sub

    ''' <summary>
    ''' Updates the description and then reuses cmb_TextChanged, so a selection is stored the same
    ''' way as typed text.
    ''' </summary>
    Private Sub cmb_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Dim cmb As System.Windows.Forms.ComboBox = eventSender
            Dim ap As admparm = cmb.Tag
            set_description(ap)
            cmb_TextChanged(cmb, New System.EventArgs())
        Catch ex As Exception
            err_msg_simple("admtab > cmb_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub cmb_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Copies a definition from an object chosen in the dbanewtab picker. The picker opens in
    ''' table-only mode and may list other databases.
    ''' </summary>
    Private Sub com_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles com.Click
        On Error GoTo err_handler

        Dim the_schema As String
        Dim the_name As String
        Dim do_secobj As Boolean

        ' Does nothing while getting_data is set.
        If getting_data Then Exit Sub
        the_schema = ""

        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False
        dbanewtab_comfrom = "T"
        dbanewtab.db = db
        dbanewtab.dbg = db.db_group
        dbanewtab.title = "Select object"
        dbanewtab.set_table_list("")
        dbanewtab.showdblist = False
        dbanewtab.allow_diffdb = True
        dbanewtab.showcopy = False
        dbanewtab_type = adm.CopyFrom
        dbanewtab.ShowDialog()

        ' seltabsnum 0 means the picker was cancelled. Otherwise the first chosen object's schema
        ' and name go into parameters 1 and 2.
        If seltabsnum = 0 Then Exit Sub 'cancelled
        adm(1) = seltabs(1).Schema
        adm(2) = seltabs(1).tabname
        do_secobj = True
        If Mode = "new" Then
            If adm.Schema_Parm IsNot Nothing Then the_schema = adm.Schema_Parm.Value
            If adm.Name_Parm IsNot Nothing Then the_name = adm.Name_Parm.Value
            ' Only new mode asks whether to copy related objects; in other modes they are always
            ' copied.
            If MsgBox("Do you want to copy Indexes, Keys and other related objects?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                do_secobj = False
            End If
        End If

        settingup = True
        clear_window_data()
        copy_from_db = dbanewtab_db
        ' copy_from_diff_entry is set when the source database belongs to a different db_group
        ' from this form's database.
        copy_from_diff_entry = Not db.db_group Is copy_from_db.db_group
        populate_window_data((Mode = "new"), True, do_secobj)
        settingup = False
        ' After the reload, new mode puts back the target schema (init_schema if set, otherwise
        ' the schema parameter's value) and the name. Each is written both to the grid and through
        ' change_value.
        If Mode = "new" Then
            If init_schema <> "" Then
                the_schema = init_schema
            Else
                If adm.ParmOK(adm.Schema_Parmno) Then
                    the_schema = adm.Parameters(adm.Schema_Parmno).Value
                End If
            End If
            If adm.ParmOK(adm.Schema_Parmno) Then
                set_grid_value(adm.Parameters(adm.Schema_Parmno), the_schema, modeindex, adm)
                change_value(adm.Schema_Parm, the_schema)
            End If

            If adm.ParmOK(adm.Name_Parmno) Then
                the_name = adm.Parameters(adm.Name_Parmno).Value
                set_grid_value(adm.Parameters(adm.Name_Parmno), the_name, modeindex, adm)
                change_value(adm.Name_Parm, the_name)
            End If
        End If
        do_resize()

        If (db.aqt_type <> "A") And (db.aqt_type <> "S") And (db.aqt_type <> "Y") And (db.aqt_type <> "SL") Then
            Temp = ""
            ' Builds a comma list of the related-object grids that have rows, and Left drops the
            ' trailing ", ", so "Primary Key, Index, " becomes "Primary Key, Index". The warning
            ' appears only in new mode when copying within the same database.
            If xglist0.DataRows.Count > 0 Then Temp = "Primary Key, "
            If xglist1.DataRows.Count > 0 Then Temp = Temp & "Index, "
            If xglist2.DataRows.Count > 0 Then Temp = Temp & "Foreign Key, "
            If xglist3.DataRows.Count > 0 Then Temp = Temp & "Check Constraint, "
            If xglist4.DataRows.Count > 0 Then Temp = Temp & "View, "
            If xglist5.DataRows.Count > 0 Then Temp = Temp & "Alias, "
            If xglist6.DataRows.Count > 0 Then Temp = Temp & "Trigger, "
            If Temp <> "" And Mode = "new" And db Is copy_from_db Then
                MsgBox("Warning: AQT has copied a number of " & Strings.Left(Temp, Len(Temp) - 2) & " definitions" & vbCrLf & "You should review/amend these to prevent AQT trying to create duplicate objects")
            End If
        End If
        Exit Sub
err_handler:
        Call err_msg_simple("admtab_com_click", VB.Err.Description, "")
    End Sub

    Private Sub comdelcol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdelcol.Click
        Try
            ' The insertion row cannot be deleted, and the delete button is hidden once no data
            ' rows remain.
            If xgcol_0.CurrentRow Is Nothing Then Exit Sub
            If TypeOf xgcol_0.CurrentRow Is Xceed.Grid.InsertionRow Then
                MsgBox("Cannot delete the Insertion Row")
                Exit Sub
            End If
            delete_col(xgcol_0, 0)
            If xgcol_0.DataRows.Count > 0 Then
                comdelcol.Visible = True
            Else
                comdelcol.Visible = False
            End If
        Catch ex As Exception
            err_msg_simple("admtab > comdelcol_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Maps the related-object index to its grid and delete button and passes the grid's current
    ''' row to the delete_relobj overload.
    ''' </summary>
    Private Sub delete_relobj(ByVal index As Integer)
        Try
            Dim xg As Xceed.Grid.GridControl = get_xglist(index)
            If xg Is Nothing Then Exit Sub
            delete_relobj(xg, CType(xg.CurrentRow, Xceed.Grid.DataRow), True, get_comdel(index), index)
        Catch ex As Exception
            err_msg_simple("admtab > comdelind_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both modify and new for related objects require check_has_tabname to pass first.
    ''' </summary>
    Private Sub modify_related_object(ByVal xg As Xceed.Grid.GridControl)
        Try
            If check_has_tabname() = False Then Exit Sub
            show_relobject(xg, "redef")
        Catch ex As Exception
            err_msg_simple("admtab > modrelobj: ", ex.Message, "")
        End Try
    End Sub

    Private Sub new_relobj(ByVal index As Integer)
        Try
            If check_has_tabname() = False Then Exit Sub
            show_relobject(get_xglist(index), "new")
        Catch ex As Exception
            err_msg_simple("admtab > comnewind_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Ends any pending edit in the column grid, validates, generates the SQL in preview mode and
    ''' shows all statements in one message box; nothing is shown when no statements are generated.
    ''' </summary>
    Private Sub comprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comprev.Click
        Dim genstr As String
        Try
            grid_end_edit(xgcol_0)
            If check_data() = False Then Exit Sub
            gen_sql(True)
            If adm_sql_count = 0 Then Exit Sub
            genstr = adm_sql_from_array(db, False)
            msg_box(genstr, Me, "Generated SQL", False, True, False, False, Nothing, True, db, True, 0, regtype <> "X", False, "", False)
        Catch ex As Exception
            err_msg_simple("admtab > comprev_Click: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Reloads the window from the database without copy mode, with settingup raised during the
    ''' reload as in com_Click.
    ''' </summary>
    Private Sub comref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comref.Click
        Try
            settingup = True
            clear_window_data()
            populate_window_data(False, False, True)
            settingup = False
        Catch ex As Exception
            err_msg_simple("admtab > comref_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' In properties mode the button just closes the form. Otherwise the generated statements are
    ''' copied into the one-based words array and their results are cleared.
    ''' </summary>
    Private Sub comrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrun.Click
        Dim loglevel As Short
        Dim retok As Boolean
        Dim rerrm As String
        Dim s As Short
        Try
            loglevel = 0
            retok = False
            rerrm = ""
            If Mode = "prop" Then
                Me.Close()
                Exit Sub
            End If
            grid_end_edit(xgcol_0)
            If Not check_data() Then Exit Sub
            gen_sql(False)
            If adm_sql_count = 0 Then Exit Sub
            words_count = adm_sql_count
            For s = 1 To adm_sql_count
                words(s) = adm_sql(s).sql
                adm_sql(s).result = ""
            Next s
            ' A single statement runs directly: its result is "OK" on success or the error text,
            ' and process_results then handles it. Several statements are passed to the dbalog
            ' window, which gets a reference back to this form.
            If words_count = 1 Then
                do_sql_new(db, words(1), opt.maxrows(db), opt.maxcol(db), Nothing, "N", retok, rerrm, loglevel, False, tsstatmsg, comabort, Nothing, False, False, True, False, False, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
                If retok Then
                    tsstatmsg.Text = rerrm
                    adm_sql(1).result = "OK"
                Else
                    tsstatmsg.Text = rerrm
                    adm_sql(1).result = rerrm
                    MsgBox(rerrm)
                End If
                process_results()
            Else
                dbalog_file = False
                dbalog_run = True
                dbalog.dbasql_called = Nothing
                dbalog.syntaxonly = False
                dbalog.smode = "S"
                dbalog.db = db
                dbalog.from_admtab = True
                dbalog.calling_admtab = Me
                dbalog.loadgrid_xg(";", False, False)
                dbalog.Show()
            End If


        Catch ex As Exception
            err_msg_simple("admtab > comrun_Click: ", ex.Message, "")
        End Try
    End Sub

End Class
