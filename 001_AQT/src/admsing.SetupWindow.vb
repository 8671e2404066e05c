' Builds the admsing form's editing surface from an admobj description. setup_window counts the
' sections visible in the current mode, decides whether tabs are used, picks a panel for each
' section style and fills section_xref, which maps each sub-object's ordinal to the section that
' hosts it. adm_setup_section creates a label and an input control for each visible parameter of
' one section, stacking rows 25 pixels apart. setup_subobjects reads section_xref to fill each
' section's grid, so it needs setup_window to have run first. Every routine reports errors through
' admsing_err_msg with a short routine name and then returns.
Option Strict Off
Option Explicit On
Imports System.windows.forms
Imports Syncfusion.Windows.Forms.Edit.Enums
Partial Friend Class admsing
    Inherits System.Windows.Forms.Form

    'formname: admsing

    Private Sub adm_setup_section(ByRef adm As admobj, ByRef sectiono As Short, ByRef Mode As String, ByRef ignoresections As Boolean, ByRef pict As Panel)
        ' Lays out one section's parameters inside pict, or directly on the form when sectiono is
        ' 0. With ignoresections true, every parameter is taken regardless of its section. Each
        ' parameter's control is stored in parm.control, and its visibility in parm.is_displayed.
        On Error GoTo err_

        Dim parm As admparm
        Dim combo As ComboBox
        Dim ctl As Control
        ' topx starts at -15 so the first row lands at 10. It stays at -15 when no row is placed,
        ' which the panel sizing after the loop tests.
        Dim topx As Short = -15
        ' num is counted before any parameter is skipped, so it is the parameter's 1-based
        ' position in adm.Parameters, not its position in this section. It becomes the control's
        ' Tag and the prefix of the picker button's tag.
        Dim num As Short = 0 'number of parms that are not input type; used to set tag and enable tooltips
        Dim lbl As Label

        Dim readonly_Renamed As Boolean

        Dim tbox As TextBox
        Dim tempParmType As String
        Dim chk As CheckBox

        For Each parm In adm.Parameters
            num = CShort(num + 1)
            If ignoresections = False Then
                If parm.SectionNo <> sectiono Then GoTo next_parm
            End If

            ' showparm holds one flag character per mode, read at modeindex. An 'n' hides the
            ' parameter in this mode.
            If Mid(parm.showparm, modeindex, 1) = "n" Then
                parm.is_displayed = False
                GoTo next_parm
            End If

            'readonly_Renamed means at the parm level
            'mode_readonly means at the object level (all parms)
            If parm.showif <> "" Then
                ' A non-empty showif expression is evaluated against the database, and a false
                ' result hides the parameter just as an 'n' flag does.
                If sysadmin.adm_showif(db, parm.showif) = False Then
                    parm.is_displayed = False
                    GoTo next_parm
                End If
            End If
            parm.is_displayed = True

            ' A parameter is read-only when the whole object is, when it is itself marked
            ' read-only, or when altering and it cannot be altered. Link mode also locks special
            ' type 'p'.
            readonly_Renamed = mode_readonly Or parm.ReadOnly_Renamed Or (Mode = "alt" And Not parm.Can_Alter)
            If link_mode And parm.Special_Type = "p" Then readonly_Renamed = True
            'special case for redefine: no primary area parms can be edited - force readonly to true
            If Mode = "redef" And sectiono = 0 And Not link_mode Then readonly_Renamed = True

            ' Only non-'ed' parameters take a 25-pixel row, so the export designer adds no height.
            ' Labels are created only inside section panels, never for sectiono 0.
            If parm.ParmType <> "ed" Then
                topx = CShort(topx + 25)
                If sectiono > 0 Then
                    lbl = New Label
                    lbl.Visible = True
                    lbl.Left = 10 : lbl.Top = topx : lbl.Width = 150
                    lbl.Text = parm.parmname
                    ' Mandatory parameters get a trailing asterisk only when creating or
                    ' redefining.
                    If parm.mand = True And (Mode = "new" Or Mode = "redef") Then
                        lbl.Text = lbl.Text & "*"
                    End If

                    If sectiono > 0 Then
                        pict.Controls.Add(lbl)
                        lbl.Parent = pict
                    Else
                        Me.Controls.Add(lbl)
                    End If

                End If

            End If
            ' ParmType is restored from Orig_Type on every call, so a list type turned into text
            ' by an earlier read-only pass becomes a list again when editable. Read-only 'l' and
            ' 'lx' types become plain text boxes.
            parm.ParmType = parm.Orig_Type
            If readonly_Renamed And ModString.strLeft(parm.ParmType, 1) = "l" Then parm.ParmType = "t"

            tempParmType = parm.ParmType
            If readonly_Renamed And ModString.strLeft(tempParmType, 1) = "l" Then tempParmType = "t"

            Select Case tempParmType
                Case "c" 'check box
                    chk = New CheckBox
                    AddHandler chk.CheckStateChanged, AddressOf chk_CheckStateChanged
                    AddHandler chk.Enter, AddressOf control_Enter
                    parm.control = chk

                    chk.BackColor = Color.Transparent
                    chk.Width = 15

                Case "l", "lx" 'combobox
                    combo = New ComboBox
                    AddHandler combo.SelectedIndexChanged, AddressOf cmb_SelectedIndexChanged
                    AddHandler combo.Enter, AddressOf control_Enter
                    AddHandler combo.TextChanged, AddressOf cmb_TextChanged

                    parm.control = combo
                    If readonly_Renamed Then
                        combo.BackColor = Color.LightGray
                    Else
                        combo.BackColor = Color.White
                    End If
                    ' Only 'lx' parameters record their combo as extended_combo. Plain lists set
                    ' it to Nothing.
                    If parm.ParmType = "lx" Then
                        parm.extended_combo = combo
                    Else
                        parm.extended_combo = Nothing
                    End If
                Case "ed" 'export designer
                    ' The export designer is a single form control, initialised only while inited
                    ' is False. Showing it hides grid xg0 and sets hased. It is not added to pict
                    ' and gets no row position here.
                    If inited = False Then ModEdit.init_ec(ec, True, Nothing)
                    ec.Visible = True
                    ec.ReadOnly = readonly_Renamed
                    hased = True
                    xg0.Visible = False : xg0_visible = False
                    ec.Tag = num
                    If parm.Desc <> "" Then ToolTip1.SetToolTip(ec, parm.Desc)
                    parm.control = ec
                    lblvt.Text = parm.parmname : lblvt.Visible = False
                Case Else
                    tbox = New TextBox
                    tbox.Visible = True
                    AddHandler tbox.TextChanged, AddressOf txt_TextChanged
                    AddHandler tbox.Click, AddressOf control_Enter
                    AddHandler tbox.Enter, AddressOf control_Enter
                    AddHandler tbox.DoubleClick, AddressOf txt_DoubleClick
                    parm.control = tbox
                    tbox.ReadOnly = readonly_Renamed
                    If readonly_Renamed Then
                        tbox.BackColor = Color.White
                        tbox.ForeColor = Color.Gray
                    Else
                        tbox.BackColor = Color.White
                        If parm.Special_Type = "n" Then name_textbox = tbox
                        tbox.ForeColor = Color.Black
                    End If
                    ' VB's And binds tighter than Or. A picker button is therefore added either
                    ' for special types 'p' (outside link mode) and 'f' when the mode is neither
                    ' 'prop' nor 'alt', or for any editable parameter whose type starts with
                    ' 'obj'.
                    If ((parm.Special_Type = "p" And link_mode = False) Or parm.Special_Type = "f") And Not Mode = "prop" And Not Mode = "alt" Or (Strings.Left(parm.ParmType, 3) = "obj" And Not readonly_Renamed) Then
                        ' comsel is a control array grown on demand: when comcount reaches its
                        ' count, a new button is loaded at that index.
                        If comcount >= comsel.Count Then
                            comsel.Load(comcount)
                        End If
                        comsel(comcount).Visible = True
                        ' The text box is disabled so that its value is chosen through the button.
                        ' The enabling step after the Select keeps it disabled.
                        tbox.Enabled = False
                        set_commandbutton_left(parm, tbox)
                        comsel(comcount).Top = topx
                        pict.Controls.Add(comsel(comcount))
                        comsel(comcount).Parent = pict

                        ' The button tag joins the parameter position with ParmType from its
                        ' fourth character on. For example, num 5 and type 'objtable' give
                        ' '5:table'.
                        comsel(comcount).Tag = CStr(num) & ":" & Mid(parm.ParmType, 4)
                        parm.combutton = comsel(comcount)
                        comcount = CShort(comcount + 1)
                    End If
            End Select

            ' Every non-'ed' control is placed at x 180 on the current row. Checkboxes keep their
            ' 15-pixel width.
            If parm.ParmType <> "ed" Then
                ctl = parm.control
                If sectiono > 0 Then
                    pict.Controls.Add(ctl)
                    ctl.Parent = pict
                Else
                    Me.Controls.Add(ctl)
                End If
                ctl.Visible = True
                ctl.Left = 180 : ctl.Top = topx
                ctl.Tag = num
                If parm.ParmType <> "c" Then ctl.Width = 200
                If parm.Desc <> "" Then ToolTip1.SetToolTip(ctl, parm.Desc)
                ' Read-only text boxes stay enabled and rely on their ReadOnly flag, while other
                ' read-only controls are disabled. None of them takes a tab stop.
                If readonly_Renamed Then
                    If Not (TypeOf ctl Is TextBox) Then ctl.Enabled = False
                    ctl.TabStop = False
                Else
                    ' tabind is not reset here, so the tab order keeps counting across sections in
                    ' the order they are laid out.
                    tabind = CShort(tabind + 1)
                    ' A text box that has a picker button stays disabled. Every other editable
                    ' control is enabled.
                    If Not (TypeOf ctl Is TextBox And Not parm.combutton Is Nothing) Then ctl.Enabled = True
                    ctl.TabIndex = tabind
                End If
                If parm.Desc <> "" Then ToolTip1.SetToolTip(ctl, parm.Desc)
            End If
next_parm:
        Next parm

        ' The panel height is the last row plus 40. For example, three rows leave topx at 60 and
        ' give a height of 100. A section with no rows is collapsed and hidden.
        If sectiono > 0 Then
            If topx > 0 Then
                pict.Height = topx + 40 : pict.Visible = True
                ' coef : need 40 if headers are to be included
            Else
                pict.Height = 0 : pict.Visible = False
            End If

            ' Inside tabs the panel sits 10 from the top of its page. Without tabs it sits 5 below
            ' the title.
            If has_ss Then pict.Top = 10 Else pict.Top = lbltitle.Top + lbltitle.Height + 5
        End If

        ' Only for a simple window's first section, the form height follows the panel, adding the
        ' frame and title label heights when they are visible.
        If simple_window And sectiono = 1 Then Me.Height = pict.Top + pict.Height + 60 + IIf(frame1_visible = True, frame1.Height + 15, 0) + IIf(lbltitle.Visible = True, 15, 0)
        Exit Sub

' An error ends the routine after the message, leaving the section partly built.
err_:
        admsing_err_msg("setup_section", Err.Description)
    End Sub

    ''' <summary>
    ''' The add and remove buttons and the column list appear only when creating or redefining. The
    ''' up and down buttons also need showupdown.
    ''' </summary>
    Sub setup_index_display()
        On Error GoTo err_

        Dim Text As String = ""

        Dim readonly_Renamed As Boolean
        readonly_Renamed = Mode = "new" Or Mode = "redef"
        comindadd.Visible = readonly_Renamed
        comindrem.Visible = readonly_Renamed
        comup.Visible = readonly_Renamed And showupdown
        comdown.Visible = readonly_Renamed And showupdown

        lblind.Visible = readonly_Renamed
        xgcols.Visible = readonly_Renamed
        ' The three grids are set up before the section check, so they are prepared even when the
        ' object has no sections.
        grid_setup_xg(xgcols, True, True, "simple")
        grid_setup_xg(xgindcol, True, True, "simple")
        grid_setup_xg(xgindfk, True, True, "simple")


        If adm.sections.Count < 1 Then Exit Sub
        ' The first section's style chooses the grid title and help topic. Only a foreign key
        ' shows the referenced-columns grid and its label.
        Select Case DirectCast(adm.sections.Item(1), admsection).style
            Case "index"
                xgindfk.Visible = False : lblindfk.Visible = False
                Text = "Index"
                help_id = 602
            Case "pk"
                xgindfk.Visible = False : lblindfk.Visible = False
                Text = "Primary Key"
                help_id = 602
            Case "unique"
                xgindfk.Visible = False : lblindfk.Visible = False
                Text = "Unique Constraint"
                help_id = 602
            Case "fk"
                xgindfk.Visible = True : lblindfk.Visible = True
                Text = "Foreign Key"
                help_id = 603
        End Select
        lblindcol.Text = "Columns in " & Text

        Exit Sub
err_:
        admsing_err_msg("set_ind_disp", Err.Description)
    End Sub

    ''' <summary>
    ''' Gives the column list and the foreign key grid a single 'Column' column, 2000 wide. The
    ''' index column grid is editable only when creating or redefining, and its first column is
    ''' always read-only.
    ''' </summary>
    Private Sub setup_index_grids()
        On Error GoTo err_
        grid_setcols_xg(xgcols, "Column", "2000", False, "", "", "", True, "", False, "")
        grid_setcols_xg(xgindfk, "Column", "2000", False, "", "", "", True, "", False, "")
        xgcols.ReadOnly = True
        With xgcols_cmr
            .AllowColumnResize = True : .AllowSort = False
        End With

        Select Case Mode
            Case "new", "redef"
                xgindcol.ReadOnly = False : xgindcol.Columns(0).ReadOnly = True
            Case Else
                xgindcol.ReadOnly = True : xgindcol.Columns(0).ReadOnly = True
        End Select

        Exit Sub
err_:
        admsing_err_msg("set_ind_grid", Err.Description)
    End Sub

    ''' <summary>
    ''' Chooses which panel shows each section and records in section_xref which section hosts each
    ''' sub-object, before any parameters or grids are filled.
    ''' </summary>
    Public Sub setup_window()
        On Error GoTo err_
        Dim secstyle As String
        Dim secc As admsection
        Dim sectionct As Short
        Dim dbo As String
        Dim objcount As Short = 0
        indexdisplay = False
        constraint_display = False 'not used for display obj
        trigger_display = False
        view_display = False

        pictind.Visible = False : picttext.Visible = False 'init
        simple_window = False
        formpict = Nothing

        showupdown = False : comup.Enabled = False : comdown.Enabled = False

        statmsgheight = CShort(statm.Height)
        Dim num_secs As Short = 0
        For Each secc In adm.sections
            ' Only sections not flagged 'n' for this mode are counted. Tabs are used only when
            ' more than one is visible; otherwise the first panel and the description box are
            ' moved onto the form.
            If Mid(secc.showsection, modeindex, 1) <> "n" Then num_secs = CShort(num_secs + 1)
        Next secc
        has_ss = num_secs > 1
        ss.Visible = has_ss

        com.Top = lbltitle.Top
        chkdrop.Top = lbltitle.Top

        If Not has_ss Then
            pict(0).Parent = Me
            txtdesc.Parent = Me
            pict(0).Left = 10 : pict(0).Top = lbltitle.Top + lbltitle.Height + 10
        End If
        sectionct = 0
        xg0_visible = False
        For Each secc In adm.sections
            ' sectionct also counts hidden sections, so panel and tab indexes stay equal to the
            ' section's position minus one even when earlier sections are skipped.
            sectionct = CShort(sectionct + 1)
            If Mid(secc.showsection, modeindex, 1) = "n" Then GoTo next_sec
            pictsg(sectionct - 1).Visible = False : pict(sectionct - 1).Visible = True
            If sectionct = 1 Then pictind.Visible = False
            If has_ss Then
                ss.TabPages(sectionct - 1).Text = secc.SectionName
                ss.TabPages(sectionct - 1).Visible = True
                pict(sectionct - 1).Top = 10 : pict(sectionct - 1).Left = 10
                '  coef: TABS
            End If

            secstyle = secc.style
            Select Case secstyle
                Case "simple"
                    ' The window is simple only for a single 'simple' section with no sub-objects.
                    ' adm_setup_section then sizes the form from its panel.
                    If adm.sections.Count = 1 And adm.SubObjects.Count = 0 Then simple_window = True
                Case "grid"
                    'grid: display subpanel,text, and grids
                    objcount = CShort(objcount + 1)
                    section_xref(objcount) = sectionct
                    ' A grid is shown when its sub-object's flag for this mode is 'y', or when
                    ' there is no matching sub-object. For any other flag its panel is hidden.
                    If objcount > 0 And objcount <= adm.SubObjects.Count Then dbo = Mid(adm.SubObjects(objcount).showparm, modeindex, 1) Else dbo = "y"
                    If dbo = "y" Then
                        pictsg(sectionct - 1).Visible = True
                        pictsg(sectionct - 1).Left = 10
                        If sectionct = 1 Then formpict = pictsg(0)
                        If has_ss Then
                        Else : pictsg(0).Parent = Me
                        End If
                        If sectionct = 1 Then xg0_visible = True
                    Else
                        pictsg(sectionct - 1).Visible = False
                    End If
                Case "view", "cons", "trig", "sumtab"
                    objcount = CShort(objcount + 1)
                    section_xref(objcount) = sectionct
                    formpict = picttext
                    If has_ss Then
                    Else : picttext.Parent = Me
                        xgcols.Parent = sctext.Panel1 ' VIEW
                    End If
                    picttext.Visible = True
                    setup_view_display(secc.style)
                ' 'sql' sections use the text panel but take no sub-object, so they add no
                ' section_xref entry.
                Case "sql"
                    If True Then
                        formpict = picttext
                        If has_ss Then
                        Else : picttext.Parent = Me
                        End If
                        picttext.Visible = True
                        setup_view_display(secc.style)
                    End If
                Case "index", "fk", "pk", "unique"
                    If True Then
                        ' showupdown is set before setup_index_display runs, because that routine
                        ' reads it to show the up and down buttons.
                        showupdown = secc.style = "index"
                        objcount = CShort(objcount + 1)
                        section_xref(objcount) = sectionct
                        If Not has_ss Then
                            pictind.Parent = Me
                        Else : pictind.Parent = ss.TabPages(sectionct - 1)
                        End If
                        formpict = pictind
                        pictind.Visible = True
                        indexdisplay = True
                        setup_index_display() ' provides title for grid and info abt the related fkey
                    End If
            End Select
next_sec:
        Next secc

        ' Tab pages beyond the number of sections are removed from last to first, so a removal
        ' never shifts the index of the next one. For example, with five pages and three sections,
        ' indexes 4 and then 3 are removed.
        If has_ss Then
            'leave tabs contiguous
            For sectionct = CShort(ss.TabPages.Count) To CShort(adm.sections.Count + 1) Step -1
                ss.TabPages.RemoveAt(sectionct - 1)
            Next sectionct
        End If

        Exit Sub
err_:
        admsing_err_msg("set_win", Err.Description)
    End Sub

    Private Sub setup_subobjects()
        'setup all subobjects, data as well as controls
        On Error GoTo err_
        ' Fills each sub-object's grid, using section_xref to find the section that hosts it.
        Dim objind As Short
        Dim dbo As String
        Dim dboobj As admobj
        Dim sobj As admsubobj
        Dim sgoind As Short = 0
        If adm.sections.Count = 0 Then Exit Sub
        For Each sobj In adm.SubObjects
            sgoind = CShort(sgoind + 1)
            dboobj = sobj.subobj
            ' A sub-object with no object ends the whole routine, so later sub-objects are not set
            ' up.
            If dboobj Is Nothing Then Exit Sub
            objind = section_xref(sgoind)
            ' An out-of-range section number, such as 0, falls back to section 1.
            If objind < 1 Or objind > adm.sections.Count Then objind = 1
            ' Outside 'new' mode, a sub-object with no queries gets ' (data not available)'
            ' appended to its caption.
            dbo = "" : If dboobj.queries.Count = 0 And Not Mode = "new" Then dbo = " (data not available)"
            lblsg(objind - 1).Text = dboobj.Caption & dbo
            ' sections is indexed from 1 here, while lblsg and the grid arrays are indexed from 0.
            Select Case adm.sections.Item(objind).style
                Case "index", "fk", "pk", "unique"
                    sysadmin.adm_setup_grid_mult_xg(db, xgindcol, dboobj, modeindex, statm, comabort, True, False, Nothing, False, False)
                    xgindcol.Visible = True
                    setup_index_grids()
                    ' For index styles, a hidden sub-object ends the routine after its grid has
                    ' already been filled and shown.
                    If Mid(sobj.showparm, modeindex, 1) = "n" Then Exit Sub
                    sobj.xg = xgindcol
                Case "view", "sumtab"
                    sysadmin.adm_setup_grid_mult_xg(db, xgcols, dboobj, modeindex, statm, comabort, True, False, Nothing, False, False)
                    sobj.xg = xgcols
                    ' The column list and its first column are editable except in 'prop' mode.
                    xgcols.ReadOnly = Mode = "prop"
                    xgcols.Columns(0).ReadOnly = Mode = "prop"
                    With xgcols_cmr
                        .AllowColumnResize = True : .AllowSort = False
                    End With
                Case Else
                    ' For other styles, a hidden sub-object is skipped and the loop continues with
                    ' the next.
                    If Mid(sobj.showparm, modeindex, 1) = "n" Then GoTo next_sobj
                    sysadmin.adm_setup_grid_mult_xg(db, getxg(objind - 1), dboobj, modeindex, statm, comabort, True, False, Nothing, False, False)
                    setup_grid(CShort(objind - 1))
                    sobj.xg = getxg(objind - 1)
                    getxg(objind - 1).Tag = sobj
                    Select Case Mode
                        Case "prop"
                            getxg(objind - 1).ReadOnly = True
                            comdelcol.Visible = False : comaddcol.Visible = False : comgup.Visible = False : comgdown.Visible = False
                        Case "new", "redef"
                            getxg(objind - 1).ReadOnly = False
                            comaddcol.Visible = True : comdelcol.Visible = True : comgup.Visible = True : comgdown.Visible = True
                        ' In any other mode, adding columns is offered only when the first AddSQL
                        ' statement is non-empty. Deleting is offered when either DelSQL or that
                        ' AddSQL statement is non-empty.
                        Case Else
                            getxg(objind - 1).ReadOnly = False
                            comaddcol.Visible = Len(dboobj.AddSQL(1)) > 0
                            comdelcol.Visible = Len(dboobj.DelSQL) > 0 Or Len(dboobj.AddSQL(1)) > 0
                            comgup.Visible = False : comgdown.Visible = False
                    End Select
            End Select
            ' This replaces the Tag set to the sub-object above, so each filled grid ends up
            ' tagged with its admobj.
            If Not sobj.xg Is Nothing Then
                sobj.xg.Tag = dboobj
            End If
next_sobj:
        Next sobj

        Exit Sub
' An error stops setup of any remaining sub-objects after the message.
err_:
        admsing_err_msg("set_subobj", Err.Description)
    End Sub
End Class
