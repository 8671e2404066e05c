' Builds a dialog that generates DDL for objects of one type chosen on the main form, and writes
' it to a window, a file or a directory. The caller sets the public fields and then calls setvars,
' which loads two admobj definitions, builds the "Include DDL For" tree of related objects and
' fills the grid. comgen_Click copies the controls into the shared ddlopt settings, records which
' tree nodes are checked, and then calls adm_gen_ddl_obj for each ticked, visible grid row. Parent
' DDL is written for each row and child DDL once after the loop. Options and tree state go through
' ddlopt: they are saved on close or to a file from the menu, and restored on load or open.
Imports Xceed.Grid
Imports Xceed.Utils.Collections
Imports Xceed.Grid.Collections

Friend Class admddl
    Inherits System.Windows.Forms.Form
    Public db As AQTDatabase
    Public dbg As AQTDBGroup
    ''' <summary>
    ''' Action number handed to every get_parms and adm_gen_ddl_obj call; it picks the definition
    ''' this form works with.
    ''' </summary>
    Public actno As Short
    Public creator As String 'schema admin is processing
    Public creator_id As String 'schema id - used when working with a Favorite
    ''' <summary>
    ''' Compared with each source row's Tag in sgload, so only rows of this object type are copied
    ''' from the main form grid.
    ''' </summary>
    Public objtype As String
    ''' <summary>
    ''' While True, txtfilter_TextChanged returns at once, so code can set the filter text without
    ''' filtering the grid again.
    ''' </summary>
    Private do_not_do_filter As Boolean
    Private displaying_favorites As Boolean 'true if populating from a favorite list
    ''' <summary>
    ''' Count of checked tree nodes of any kind, including the main and authority nodes;
    ''' comgen_Click refuses to run when it is zero.
    ''' </summary>
    Private numitemsselected As Integer

    ''' <summary>
    ''' Definition of the object being generated; it supplies objname, RelObjects, the parameter
    ''' strings and the authority flags.
    ''' </summary>
    Private adm As admobj 'class object for the current object
    ''' <summary>
    ''' Second load of the same action number, made with a different seventh get_parms argument;
    ''' only its queries decide how populate_grid fills the grid.
    ''' </summary>
    Private admddl_Renamed As admobj 'class object for defining the ddl itself

    Public pass_xg As GridControl 'grid passed from main form
    Public pass_filter As String 'filter passed from main form
    Public pass_selected_item As Collection 'collection of items selected on main form
    Public pass_displaying_favorites As Boolean
    ''' <summary>
    ''' When True, grid column 1 holds the schema and column 2 the object name, so numeric column
    ''' references in comgen_Click are shifted one to the right.
    ''' </summary>
    Public grid_has_schema As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must be called after db, actno, creator, objtype and the pass_ fields are set. It builds the
    ''' tree, shows the form (which fires Load and LoadOptions) and only then fills the grid and the
    ''' caption.
    ''' </summary>
    Public Sub setvars()

        ' Created only when no instance exists yet, so settings kept from an earlier use of the
        ' form carry over.
        If ddlopt Is Nothing Then ddlopt = New ddl_options

        chkdrop.Checked = ddlopt.gendropddl

        adm = New admobj
        ' If either definition cannot be loaded, the Generate button is disabled and setup stops,
        ' leaving the tree and grid empty.
        If Not adm.get_parms(db.db_group, db, Me.actno, True, False, True, True, 0, True) Then
            MsgBox("AQT admin component cannot find the definition of object ")
            comgen.Enabled = False
            Exit Sub
        End If

        Dim tabname As String = docase(adm.objname, 3, False)

        admddl_Renamed = New admobj
        If Not admddl_Renamed.get_parms(db.db_group, db, Me.actno, True, False, True, False, 0, True) Then
            MsgBox("Cannot find information for DDL Definition. System cannot function")
            comgen.Enabled = False
            Exit Sub
        End If

        tabname = docase(adm.objname, 3, False)

        ' The root node is tagged "m"; comgen_Click reads that tag to decide whether DDL for the
        ' main object itself is generated.
        tv.Nodes.Clear()
        Dim nd As New TreeNode
        nd.Text = tabname
        nd.Tag = "m"  '"main object"
        nd.Checked = True
        tv.Nodes.Add(nd)

        Dim item_num As Short = 0

        Dim admrel As admrelobj
        Dim nd2 As TreeNode
        For Each admrel In adm.RelObjects
            item_num = item_num + 1
            If admrel.obj_name <> "" Then

                ' With the default configuration, related "fk" and "index" entries are left out
                ' when the connection lacks foreign-key or statistics support.
                If db.db_group.actions.default_cfg Then
                    If admrel.obj_name = "fk" And Not db.supports_SQLForeignKeys Then GoTo get_next_item
                End If
                If db.db_group.actions.default_cfg Then
                    If admrel.obj_name = "index" And Not db.supports_SQLStatistics Then GoTo get_next_item
                End If


                ' A related entry with no resolved definition gets no node, so comgen_Click never
                ' sees it through the tree.
                If admrel.relobj Is Nothing Then GoTo get_next_item

                nd2 = New TreeNode
                nd2.Text = admrel.relobj.objname
                nd2.Tag = admrel
                ' comgen_Click writes each node's checkbox back into gen_ddl_for_this, so this
                ' shows the state from the definition object.
                nd2.Checked = admrel.gen_ddl_for_this
                nd.Nodes.Add(nd2)
                get_relitems(nd2, admrel)
            End If
get_next_item:
        Next admrel

        ' A top-level "Authorities" node is added only when the definition has authority text;
        ' because it has no parent, comgen_Click maps it to adm.Auth_Gen_DDL.
        If Len(adm.Auth) > 0 Then
            nd = New TreeNode
            nd.Text = "Authorities"
            nd.Tag = "a" '"authority"
            nd.Checked = adm.Auth_Gen_DDL
            tv.Nodes.Add(nd)
        End If

        tv.ExpandAll()

        ' File and directory output are enabled only for registration type "X"; otherwise only
        ' window output can be chosen.
        optsend(1).Enabled = (regtype = "X")
        optsend(2).Enabled = (regtype = "X")

        ' Saved checked and write-at-end lists are applied only when they were saved for this same
        ' object title; matching is by exact node text.
        If adm.title = ddlopt.objname Then
            Dim i As TreeNode
            Dim is_checked As Boolean
            Dim str_to_chk, str_to_atend As String
            For Each i In get_all_nodes(tv)
                is_checked = False
                For Each str_to_chk In ddlopt.ddl_checked_items
                    If i.Text = str_to_chk Then is_checked = True
                Next
                i.Checked = is_checked

                is_checked = False
                For Each str_to_atend In ddlopt.ddl_genatend_items
                    If i.Text = str_to_atend Then is_checked = True
                Next
                If TypeOf i.Tag Is admrelobj Then DirectCast(i.Tag, admrelobj).gen_at_end = is_checked
                ' Yellow marks nodes whose DDL is written at the end of the script;
                ' chkgenend_Click keeps this colouring in step.
                i.BackColor = IIf(is_checked, Drawing.Color.Yellow, Color.White)
            Next
        End If

        displaying_favorites = pass_displaying_favorites
        Me.Show()
        ' Show has already run Load, and LoadOptions may have changed txtfilter, before the grid
        ' is filled here with the filter passed from the main form.
        populate_grid(pass_filter)

        'setting the filter text must not apply the filter to the grid again,
        'so we disable it by using the do_not_do_filter variable
        do_not_do_filter = True
        txtfilter.Text = pass_filter
        ' Builds the plural for the caption, e.g. "Index" ends in "x", becomes "Indexe" and then
        ' "Indexes"; "Table" just becomes "Tables".
        If strRight(tabname, 1) = "s" Or strRight(tabname, 1) = "x" Then tabname = tabname & "e"
        tabname = tabname & "s"
        If creator = "" Then
            lblcaption.Text = tabname
        Else
            lblcaption.Text = tabname & " within schema " & creator
        End If
        Me.Text = db.Name & " - Generate DDL for " & tabname

        load_cmbdbs(cmbdbs, db)
        ' The flag is cleared only after the filter text and the database combo have been set.
        do_not_do_filter = False
    End Sub

    ''' <summary>
    ''' Adds, recursively, the related objects of a related object whose is_parent matches its own,
    ''' so a child branch lists only further children and a parent branch only further parents.
    ''' </summary>
    Private Sub get_relitems(ByVal nd As TreeNode, ByVal admrel As admrelobj)
        Dim admrel_l2 As admrelobj
        Dim nd2 As TreeNode
        For Each admrel_l2 In admrel.relobj.RelObjects
            If admrel_l2.relobj Is Nothing Then Continue For
            If admrel_l2.is_parent = admrel.is_parent Then
                nd2 = New TreeNode
                nd2.Text = admrel_l2.relobj.objname
                nd2.Tag = admrel_l2
                nd.Nodes.Add(nd2)
                get_relitems(nd2, admrel_l2)
            End If
        Next
        ' The authority node is named after its parent node and tagged "a"; comgen_Click finds the
        ' owning relobj through the parent node's Tag.
        If Len(admrel.relobj.Auth) > 0 Then
            nd2 = New TreeNode
            nd2.Text = nd.Text & " authorities"
            nd2.Tag = "a" '"authority"
            nd2.Checked = admrel.relobj.Auth_Gen_DDL
            nd.Nodes.Add(nd2)
        End If
    End Sub

    ''' <summary>
    ''' When the DDL definition has a query, the grid is built and filled from that query. Otherwise
    ''' sgload copies the rows from the main form's grid.
    ''' </summary>
    Private Sub populate_grid(ByRef filter_Renamed As String)
        'display the grid. We need to create it dynamically, as
        'grids don't allow their structure to be changed, apart from width

        If admddl_Renamed.queries.Count > 0 Then
            ' queries is 1-based, so Item(1) is the first query of the definition.
            Dim mysql As String = adm_get_sql2(db, CType(admddl_Renamed.queries.Item(1), admquery).Query) 'main query from definition
            ts1.Text = "Populating data for the grid"
            Cursor.Current = Cursors.WaitCursor

            adm_setup_grid_mult_xg(db, xg, admddl_Renamed, 1, ts1, comabort, True, False, Nothing, False, False)
            xg.SingleClickEdit = True
            adm_populate_grid_mult_xg(db, xg, admddl_Renamed, pass_selected_item, ts1, comabort, False, filter_Renamed, mysql, False, True, "", False, Nothing, True, Nothing, False)
            Cursor.Current = Cursors.Default
        Else
            sgload()
        End If
    End Sub

    ''' <summary>
    ''' Copies pass_xg into xg, putting a Boolean "Select" column at index 0, so source column k
    ''' lands at column k+1. For example, a source of Name, Schema gives Select, Name, Schema, with
    ''' the name in Cells(1).
    ''' </summary>
    Private Sub sgload()
        Dim t As New aqttimer(1)
        On Error GoTo sgload_err
        Dim first As Boolean = True
        Dim n As Integer = -1
        xg.Visible = False
        grid_setup_xg(xg, True, True, "simple")
        xg.Columns.Clear()

        Dim filter_text As String = pass_filter
        ' With DoNotUseFilter set, rows hidden on the main form are dropped instead of being
        ' copied and filtered again here.
        Dim filter_disabled As Boolean = opt.DoNotUseFilter.value
        statmsg.Text = "Loading grid - please wait"
        Cursor.Current = Cursors.WaitCursor
        DoEvents()

        Dim cl As Column = New Column("Select", GetType(System.Boolean))
        cl.ReadOnly = False
        cl.Width = 50
        xg.Columns.Add(cl)

        Dim src_col As Xceed.Grid.Column
        For Each src_col In pass_xg.Columns
            cl = New Xceed.Grid.Column(src_col.Title, src_col.DataType)
            cl.ReadOnly = src_col.ReadOnly
            cl.Visible = src_col.Visible
            cl.Width = src_col.Width + 5
            xg.Columns.Add(cl)
        Next
        xg.ReadOnly = False
        xg.SingleClickEdit = True

        Dim new_row As Xceed.Grid.DataRow
        Dim src_row As Xceed.Grid.DataRow
        Dim col As Short
        Dim myitem As String
        For Each src_row In pass_xg.DataRows
            If src_row.Tag = objtype Then
                ' first stays True unless a hidden row was dropped; in that case the filter box is
                ' disabled at the end, because the grid already reflects the main form's filter.
                If filter_disabled And Not src_row.Visible Then
                    first = False
                Else
                    new_row = xg.DataRows.AddNew()

                    For col = 1 To pass_xg.Columns.Count
                        If TypeOf src_row.Cells(col - 1).Value Is String Then
                            ' String cells are trimmed so the case-insensitive match against the
                            ' selected items below is not upset by padding.
                            new_row.Cells(col).Value = Trim(src_row.Cells(col - 1).Value)
                        Else
                            new_row.Cells(col).Value = src_row.Cells(col - 1).Value
                        End If
                    Next col

                    ' Keeps the index of the main form's current row so the same row can be made
                    ' current once the copy is done.
                    If src_row.IsCurrent Then
                        n = new_row.Index
                    End If

                    'internal value used for ID
                    new_row.Cells(0).Value = False
                    ' The row is pre-ticked when its first data column matches any item selected
                    ' on the main form, ignoring case.
                    For Each myitem In pass_selected_item
                        If StrComp(new_row.Cells(1).Value, myitem, CompareMethod.Text) = 0 Then
                            new_row.Cells(0).Value = True
                        End If
                    Next

                    new_row.EndEdit()
                    new_row = Nothing
                End If
            End If
        Next src_row

        Dim t3 As New aqttimer(1)
        ' The passed filter is applied again here only when filtering is enabled and the filter
        ' text is not empty.
        If Len(filter_text) > 0 And Not filter_disabled Then
            do_filter_xg(filter_text, xg, ts1, 1, 0, "object", -1)
        End If
        txtfilter.Enabled = first

        If n <> -1 Then
            ' Moves to the row that was current on the main form and scrolls to it only if the
            ' filter left it visible.
            xg.CurrentRow = CType(xg.DataRows, ReadOnlyDataRowList).Item(n)
            If xg.CurrentRow.Visible Then xg.CurrentRow.BringIntoView()
        End If


sgload_exit:
        If dbug Then mod_trace("admddl>sgload", "Total " & t.GetElapsed(), "Filter " & t3.GetElapsed(), CStr(pass_xg.DataRows.Count), "", "", "", "", "")
        statmsg.Text = ""
        xg.Visible = True

        DoEvents()
        Exit Sub

' Errors are reported and then control resumes at the exit label, so the grid is made visible
' again and the status text is cleared.
sgload_err:
        err_msg_simple("sgload", Err.Description, "")
        Resume sgload_exit
    End Sub

    Private Sub cmbdbs_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.TextChanged
        Dim ndb As AQTDatabase = AQT.Databases.GetComboItem(cmbdbs)
        ' A type mapping makes sense only when the target database differs from the current one,
        ' so the field is enabled only then.
        txtmapping.Enabled = Not Equals(ndb, db)
    End Sub

    Private Sub cmbdbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.SelectedIndexChanged
        cmbdbs_TextChanged(cmbdbs, New System.EventArgs())
    End Sub

    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        Me.Close()
    End Sub

    Private Sub comfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comfile.Click
        On Error GoTo comfile_err
        Dim rvalue As String

        ' An empty result means the dialog was cancelled and the file name is left unchanged;
        ' errors end the sub without a message.
        rvalue = get_save_file_name(txtfile.Text, "DDL Files (*.ddl)|*.ddl|SQL Files (*.sql)|*.sql|All Files (*.*)|*.*", 1, "Save DDL File", "", True)
        If rvalue = "" Then Exit Sub
        txtfile.Text = rvalue

        Exit Sub

comfile_err:

    End Sub


    Private Sub comgen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comgen.Click
        ' bits holds up to four parameter specs split from the definition's parameter string;
        ' parms holds the values resolved for each row. Only indexes 1 to 4 are used.
        Dim bits(4) As String
        Dim parms(4) As String
        On Error GoTo comgen_err
        Dim tabname As String = ""
        Dim ddl_text As String = ""
        Dim cnt As Integer = 0
        Dim obj_to_gen_for As String = ""
        Dim sql2 As String = ""
        Dim colof As Short = 0
        Dim qualid As String = ""
        Dim i, level_num As Short

        init_array(bits)
        init_array(parms)

        Dim items_to_gen As Integer = 0
        Dim gen_parent_ddl As Boolean = False
        Dim lbl1 As String = ""
        Dim admrelx As admrelobj
        Dim actual_db As AQTDatabase = Nothing 'db for which ddl generated

        ' abortddl is reset so an earlier Stop does not end this run; comstop_Click sets it again.
        abortddl = False
        obj_to_gen_for = LCase(adm.objname)
        If obj_to_gen_for = "" Then obj_to_gen_for = "object"
        ' Copies every control into ddlopt before any of its fields are read below.
        set_options()
        ddlopt.genned_ddl = ""
        ddlopt.donefilewrite = False
        ddlopt.GetActualFileName()
        ' For file output without append, the target file is deleted first so this run starts a
        ' new file.
        If ddlopt.output_type = 1 And Not ddlopt.appendmode Then DeleteFile(ddlopt.actual_filename)

        'check if we are generating DDL for a definition in a different database
        If ddlopt.generate_ddl_for <> "" Then
            ' The target database from the combo must be one the user is signed on to; otherwise
            ' generation stops before any button state changes.
            actual_db = AQT.Databases.GetDBWithName(ddlopt.generate_ddl_for)
            If actual_db Is Nothing Then
                MsgBox("You are not signed onto database " & ddlopt.generate_ddl_for)
                Exit Sub
            End If
        Else
            actual_db = db
        End If

        'pass original string of input parms
        sql2 = adm.ParmsProperty

        'Use the schema from the output grid if there is one and 
        'if the current parameter is not an empty string
        If grid_has_schema Then
            ' With a schema column in the grid, the ParmsR string is used instead of
            ' ParmsProperty, unless ParmsR is empty.
            If adm.ParmsR <> "" Then sql2 = adm.ParmsR
        End If

        'if no params, set min number for relevant kind of search
        If sql2 = "" Then sql2 = "<schema>,1"
        'remove brackets if any
        sql2 = removebrak(sql2)

        'store the real number values of the columns in bits
        splitup_line_simple(sql2, ",", 4, bits, True, True, False, False, "", False, False, False)

        ' Cleared here and set again by the tree loop below only if an authority node for the main
        ' object is checked.
        adm.Auth_Gen_DDL = False
        'num of entries in Include DDL For
        numitemsselected = 0

        'determine which other items should be included in the DDL 
        'that are related to the actual object, ie, the child items
        Dim nd As TreeNode
        Dim rr As Boolean
        Dim ndr As admrelobj
        ' For each related-object node this clears the output of the previous run and stores the
        ' checkbox. A checked node also marks all of its related-object ancestors as must_gen, so
        ' their DDL is produced even when they are unchecked.
        For Each nd In get_all_nodes(tv)
            rr = nd.Checked
            If TypeOf nd.Tag Is admrelobj Then
                ndr = DirectCast(nd.Tag, admrelobj)
                ndr.genned_sql = ""
                ndr.genned_object_list.Clear()
                ndr.gen_ddl_for_this = rr
                ndr.must_gen = False
                ndr.num_genned = 0
                If rr Then
                    set_must_gen(nd)
                End If
            Else
                Select Case CStr(nd.Tag)
                    Case "m" ' "main object"
                        gen_parent_ddl = rr
                    Case "a" ' "authority"
                        ' An authority node at the top level belongs to the main object; under a
                        ' related-object node it belongs to that node's relobj.
                        If nd.Parent Is Nothing Then
                            adm.Auth_Gen_DDL = rr
                        Else
                            Dim nodeparent As TreeNode = nd.Parent
                            If TypeOf nodeparent.Tag Is admrelobj Then
                                DirectCast(nodeparent.Tag, admrelobj).relobj.Auth_Gen_DDL = rr
                            Else
                                adm.Auth_Gen_DDL = rr
                            End If
                        End If
                End Select
            End If
            ' Counts every checked node, whatever its tag, so checking only Authorities is enough
            ' to proceed.
            If rr Then numitemsselected = numitemsselected + 1
        Next

        If numitemsselected = 0 Then
            MsgBox("You must select at least one entry from ""Include DDL For""")
            Exit Sub
        End If

        comabort.Enabled = True

        'the rest of this proc loops through the selected objects in the
        'object list; for each one that is selected, the DDL is generated
        'together with the related objects
        comexit.Enabled = False
        ' Exit and Generate stay disabled and Stop enabled until comgen_exit_simple restores them,
        ' on success and on error alike.
        comgen.Enabled = False
        comstop.Enabled = True

        'Get a count first so we can display a counter on the screen
        items_to_gen = 0
        ' Counts the rows first so the progress text can show "(3/10)" style counters.
        Dim dr As Xceed.Grid.DataRow
        For Each dr In xg.DataRows
            ' Only rows that are both ticked and still visible after filtering are counted and
            ' generated.
            If dr.Cells(0).Value And dr.Visible Then
                items_to_gen = items_to_gen + 1
            End If
        Next dr

        For Each dr In xg.DataRows
            ' Stop jumps to comgen_exit, so child DDL collected from the rows already done is
            ' still written.
            If abortddl Then GoTo comgen_exit 'leave immediately if the user has cancelled

            If dr.Cells(0).Value And dr.Visible Then
                tabname = dr.Cells(1).Value

                'check if we are working with a favorite. If so, we need to make sure
                'the schema is extracted from the grid
                qualid = get_tabname(db, creator, tabname, False, "", False, False, "")
                ' For favorites, grid column 1 holds the qualified name, which is split into
                ' creator and tabname, and column 3 holds the schema id. These overwrite the
                ' form's fields for the rest of the run.
                If displaying_favorites Then
                    'extract elements from the favorites grid
                    qualid = tabname
                    split_tabname(db, tabname, creator, tabname, False, "", "")
                    creator_id = dr.Cells(3).Value
                End If

                'In this case, we need to set the creator to be the schema column from the 
                'output grid, and the tabname to be the object name from the same row
                If grid_has_schema Then
                    ' The form's creator field takes the row's schema, so placeholders and qualid
                    ' below use the schema of each row.
                    creator = dr.Cells(1).Value
                    tabname = dr.Cells(2).Value

                    qualid = get_tabname(db, creator, tabname, False, "", False, False, "")
                End If

                cnt = cnt + 1

                ' The counter uses cnt after incrementing, so the first row shows "(1/total)".
                lbl1 = "Generating DDL for " & qualid & " (" & cnt & "/" & items_to_gen & ")"
                ts1.Text = lbl1
                If dbug Then mod_trace("adm_gen_ddl", "---------->", lbl1, "", "", "", "", "", "")

                'pass actual parms to the definition
                For level_num = 1 To 4
                    sql2 = bits(level_num)
                    If sql2 <> "" Then
                        Select Case sql2
                            Case "<schema>"
                                'do the Schema from the row
                                sql2 = creator
                            Case "<schema_id>"
                                'do the Schema id from the row (Used for Favorites)
                                sql2 = creator_id
                            Case "<last>"
                                'do the Extension column, which is the last column in the grid
                                If displaying_favorites Then
                                    'For favorites, col 5 is the query
                                    sql2 = dr.Cells(5).Value
                                Else
                                    'else last col of the row
                                    sql2 = dr.Cells(xg.Columns.Count - 1).Value
                                End If
                            Case Else
                                ' Val of text that is not a number is 0, which fails the range
                                ' check below and ends in the error branch.
                                colof = Val(sql2)
                                If displaying_favorites And colof = 1 Then
                                    'col 2 is the object name, col 1 is user
                                    sql2 = tabname
                                Else
                                    If grid_has_schema Then colof = colof + 1
                                    If colof >= 1 And colof < xg.Columns.Count Then
                                        'Core column requested
                                        sql2 = dr.Cells(colof).Value
                                    Else
                                        'rubbish has been entered in the options screen
                                        sql2 = ""
                                        ' The error text replaces lbl1, so it becomes the prefix
                                        ' of the progress messages for the rest of this row.
                                        lbl1 = "Error: invalid col number " & colof & ". This is due to a configuration problem - please contact the software vendor."
                                        If dbug Then mod_trace("adm_gen_ddl", lbl1, "", "", "", "", "", "", "")
                                    End If
                                End If
                        End Select
                    End If
                    parms(level_num) = sql2
                Next level_num

                ' Generates the row's DDL against actual_db; gen_parent_ddl comes from the root
                ' node and the authority flag from the tree loop.
                ddl_text = adm_gen_ddl_obj(db, db.db_group, obj_to_gen_for, actno, adm, "dbs", ddlopt, True, adm.Auth_Gen_DDL, parms(1), parms(2), parms(3), parms(4), ts1, comabort, gen_parent_ddl, 0, lbl1 & ". ", actual_db, True, False)

                ddl_text = adm_unreplace_ctl_chars(ddl_text)

                ts1.Text = lbl1 & ". Completed"

                'remove the last n chars from the string. Note no comma or delimeter squeezed in between
                'This is because we need to concatenate them without 
                'any separation - so crstb and crind for add_constraint concatenate without a space.
                'Last 2 chars of result will always be vbcrlf
                For i = 1 To 2
                    If strRight(ddl_text, 2) = vbCrLf Then ddl_text = strLeft(ddl_text, Len(ddl_text) - 2)
                Next i

                'do the parent objects
                For Each admrelx In adm.RelObjects
                    If admrelx.is_parent Then
                        sql2 = admddl_get_parent_ddl(admrelx)

                        sql2 = adm_unreplace_ctl_chars(sql2)
                        If sql2 <> "" Then
                            ' A failed write jumps to error2, which shows errmsg and skips the
                            ' child DDL and the completion message.
                            If Not admddl_write_one(ddlopt, sql2, admrelx.obj_name) Then
                                GoTo error2
                            Else
                                admrelx.genned_sql = ""
                            End If
                        End If
                    End If
                Next admrelx

                If Len(ddl_text) > 0 Then
                    If Not admddl_write_one(ddlopt, ddl_text, tabname) Then GoTo error2
                End If

                ' DoEvents lets a click on Stop be handled between rows.
                comabort.Enabled = True
                System.Windows.Forms.Application.DoEvents()

            End If
        Next dr
' Reached after the last row or on Stop. Child DDL is written once here for each non-parent
' related object that is checked or was marked must_gen.
comgen_exit:

        'other child objects
        For Each admrelx In adm.RelObjects
            If (admrelx.gen_ddl_for_this Or admrelx.must_gen) And Not admrelx.is_parent Then
                sql2 = admddl_get_child_ddl(admrelx)

                sql2 = adm_unreplace_ctl_chars(sql2)
                If sql2 <> "" Then
                    If Not admddl_write_one(ddlopt, sql2, admrelx.obj_name) Then GoTo error2
                End If
            End If
        Next admrelx
        'reset the symbol counter
        refresh_counts()


        ' Null characters are stripped from the accumulated DDL before the result is shown or
        ' reported.
        ddlopt.genned_ddl = Replace(ddlopt.genned_ddl, Chr(0), "")
        If cnt = 0 Then
            ts1.Text = "No objects were selected"
            MsgBox(ts1.Text)
        Else
            adm_gen_ddl_message(obj_to_gen_for, ts1, Me, cnt, ddlopt, actual_db)
        End If
comgen_exit_simple:
        comabort.Enabled = False
        comexit.Enabled = True
        comgen.Enabled = True
        comstop.Enabled = False

        Exit Sub
' Any runtime error is reported and then the buttons are restored through comgen_exit_simple.
comgen_err:
        err_msg_simple("comgen_click", Err.Description, "")
        Resume comgen_exit_simple

error2:
        'We would like to display a meaningful error here, but the main errmsg
        'is overwritten by the sub that calls this section of code
        MsgBox(errmsg & vbCrLf & "DDL Generation aborted", vbInformation)
        GoTo comgen_exit_simple

    End Sub

    Private Sub comselall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comselall.Click
        Dim Index As Short = comselall.GetIndex(eventSender)
        ' Control array index 0 ticks every row and any other index clears them, including rows
        ' hidden by the filter.
        Dim setit As Boolean = (Index = 0)
        Dim dr As Xceed.Grid.DataRow
        For Each dr In xg.DataRows
            dr.Cells(0).Value = setit
        Next dr
    End Sub

    Private Sub comseldir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comseldir.Click
        Dim result As String
        result = get_directory("Select DDL directory", txtdir.Text, True)
        If result <> "" Then
            ' Keeps a trailing backslash so a file name can be added straight to the directory.
            If strRight(result, 1) <> "\" Then
                result = result & "\"
            End If
            txtdir.Text = result
        End If
    End Sub

    Private Sub comstop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comstop.Click
        ' Only raises the flag; comgen_Click checks it at the start of each grid row.
        abortddl = True
    End Sub

    Private Sub admddl_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Runs during Me.Show in setvars, after adm and the tree exist, which LoadOptions needs
        ' for SetDDLCheckedState.
        window_setpos_simple(Me, 3, 18, "GenerateDDL", False, False, 0, 0, 0, 0, False)
        initialise_form(Me)
        init_menubar(Me.MainMenu1)
        On Error GoTo admddlload_err
        ' The registration prompt is shown at most once while msgflag(4) stays False, and only
        ' when the registration type is not "X".
        If regtype <> "X" And msgflag(4) Then
            msgflag(4) = False
            dbaregx.ShowDialog()
        End If
        Me.BackColor = get_background_color(db)
        frame4.BackColor = Me.BackColor
        ss.BackColor = Me.BackColor

        cmbdelim.Items.Clear()
        ' The order matters: LoadOptions selects index 0, 1 and 2 for ";", CRLF "/" and CRLF "go".
        cmbdelim.Items.Add("Semicolon")
        cmbdelim.Items.Add("/")
        cmbdelim.Items.Add("GO")
        cmbdelim.Items.Add("#")
        cmbdelim.Items.Add("@")
        ' False keeps quiet when the saved options belong to another object type.
        LoadOptions(False)

        Exit Sub
admddlload_err:
        MsgBox(Err.Description & " on AdmDDL form. Load aborted")
    End Sub

    Private Sub admddl_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        window_savepos_simple(Me, 3, 18, False, 0, 0)
        set_options()

        ' File, directory and mask are stored as settings only when they differ from their
        ' defaults, so defaults are not written.
        If txtfile.Text <> "" Then
            ddlfname = txtfile.Text
            If ddlfname <> opt.querydir.value & "\output.txt" Then
                Save_Setting("Options", "DDLFile", ddlfname, False, False, False)
            End If
        End If
        If txtdir.Text <> "" Then
            ddldir = txtdir.Text
            If ddldir <> opt.defdir.value & "\DDL\" Then
                Save_Setting("Options", "DDLDir", ddldir, False, False, False)
            End If
        End If
        If txtfileskel.Text <> "" Then
            ddlmask = txtfileskel.Text
            If ddlmask <> "<obj>.ddl" Then
                Save_Setting("Options", "DDLMask", ddlmask, False, False, False)
            End If
        End If

        set_options()

        ' Keeps the tree's checked and write-at-end lists in ddlopt so the next opening can
        ' restore them.
        SaveDDLCheckedState()

        On Error Resume Next
        'Deactivate event doesn't seem to fire
        dbamdi.Activate()

    End Sub

    ''' <summary>
    ''' Stores the node text before any "(", trimmed, so "Indexes (3)" after a run is saved as
    ''' "Indexes" and still matches the plain node text on restore.
    ''' </summary>
    Private Sub SaveDDLCheckedState()
        Dim nd As TreeNode
        Dim itemtext As String
        Dim clean_text As String
        ddlopt.ddl_checked_items.Clear()
        ddlopt.ddl_genatend_items.Clear()
        For Each nd In get_all_nodes(tv)
            itemtext = nd.Text
            clean_text = text_before(itemtext, "(")
            nd.Text = itemtext
            clean_text = clean_text.Trim
            If nd.Checked Then ddlopt.ddl_checked_items.Add(clean_text)
            ' Only related-object nodes can be written at the end, so only they are added to the
            ' write-at-end list.
            If TypeOf nd.Tag Is admrelobj Then If DirectCast(nd.Tag, admrelobj).gen_at_end Then ddlopt.ddl_genatend_items.Add(clean_text)
        Next nd
    End Sub

    Public Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub

    Public Sub menh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menh.Click
        show_help(514)
    End Sub

    Private Sub unused_optdelim_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Private Sub optsend_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optsend.CheckedChanged
        Dim Index As Short

        ' CheckedChanged fires for the button being cleared as well, so only the newly checked
        ' button is acted on. Index 0 is window, 1 is file and 2 is directory, as in set_options.
        If eventSender.Checked Then
            Index = optsend.GetIndex(eventSender)
            If regtype <> "X" Then
                MsgBox("Only Window output is available")
            Else
                txtfile.Enabled = (Index = 1)
                comfile.Enabled = (Index = 1)
                comseldir.Enabled = (Index = 2)
                txtdir.Enabled = (Index = 2)
                txtfileskel.Enabled = (Index = 2)
            End If
        End If

    End Sub

    Private Sub unused_txtdelim_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Private Sub txtdir_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdir.Leave
        On Error Resume Next
        ' An empty directory is left empty, so set_options falls back to the default directory.
        If Len(txtdir.Text) > 0 Then
            If strRight(txtdir.Text, 1) <> "\" Then txtdir.Text = txtdir.Text & "\"
        End If
    End Sub

    Private Sub txtfilter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilter.DoubleClick
        FilterDoubleClick(txtfilter, "", "Filter objects")

    End Sub

    Private Sub txtfilter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilter.Leave
        FilterReset(txtfilter, "Filter objects")
    End Sub
    Private Sub txtfilter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.TextChanged
        If do_not_do_filter Then Exit Sub

        Dim n As Short = -1
        ' The last argument is 2 when the grid has a schema column and -1 otherwise; sgload always
        ' passes -1.
        If grid_has_schema Then n = 2

        do_filter_xg(txtfilter.Text, xg, ts1, 1, 0, "object", n)
    End Sub

    Private Sub txtfilter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.Enter
        FilterEnter(txtfilter, "Filter objects")

    End Sub

    ''' <summary>
    ''' Copies every control into ddlopt; it is called before generating, saving, viewing the script
    ''' and closing.
    ''' </summary>
    Private Sub set_options()

        ddlopt.gendropddl = chkdrop.Checked
        ddlopt.gen72 = chk72.Checked

        ddlopt.generate_ddl_for = cmbdbs.Text
        ddlopt.fname = txtfile.Text
        ddlopt.appendmode = chkappend.Checked
        ddlopt.fdir = txtdir.Text
        If ddlopt.fdir = "" Then ddlopt.fdir = opt.defdir(db)

        If optsend(0).Checked = True Then
            ddlopt.output_type = 0
        ElseIf optsend(1).Checked = True Then
            ddlopt.output_type = 1
        Else
            ddlopt.output_type = 2
        End If

        Dim this_sel As String
        this_sel = cmbdelim.Text
        ' Display names become delimiters, e.g. "GO" becomes CRLF followed by "go". Any other
        ' entry, such as "#", is used as typed.
        If this_sel = "Semicolon" Then
            ddlopt.delim = ";"
        ElseIf this_sel = "GO" Then
            ddlopt.delim = vbCrLf & "go"
        ElseIf this_sel = "/" Then
            ddlopt.delim = vbCrLf & "/"
        Else
            ddlopt.delim = cmbdelim.Text
        End If

        ddlopt.typemapping = txtmapping.Text
        ddlopt.format_view_defn = chkformatview.Checked
        ddlopt.include_commit = chkcommit.Checked

        ddlopt.dbname = db.Name
        ddlopt.schema = creator

        ' The title stored here is compared with the current title when options are restored, so
        ' lists saved for another object type are not applied.
        ddlopt.objname = adm.GetActTitle(db)

        ddlopt.filter = txtfilter.Text
        ' "Filter objects" is the placeholder shown by FilterReset, so it is stored as no filter.
        If txtfilter.Text = "Filter objects" Then ddlopt.filter = ""

        ddlopt.mask = txtfileskel.Text

    End Sub


    Private Sub chkgenend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkgenend.Click
        On Error GoTo chkgen_err
        ' The Tag is set by tv_AfterSelect to the selected node's related object; until a node is
        ' selected this does nothing.
        If chkgenend.Tag Is Nothing Then Exit Sub
        If TypeOf chkgenend.Tag Is admrelobj Then
            Dim admr As admrelobj = DirectCast(chkgenend.Tag, admrelobj)
            admr.gen_at_end = chkgenend.Checked
        End If
        If tv.SelectedNode Is Nothing Then Exit Sub

        If chkgenend.Checked Then
            tv.SelectedNode.BackColor = Drawing.Color.Yellow

        Else
            tv.SelectedNode.BackColor = Color.White
        End If

        Exit Sub

chkgen_err:
        err_msg_simple("chkgen", Err.Description, "")
    End Sub

    Private Sub tv_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterCheck

        On Error GoTo tvac_err
        If tv.SelectedNode Is Nothing Then Exit Sub
        ' Follows the selected node's checkbox, which is not always the node whose check changed.
        chkgenend.Enabled = tv.SelectedNode.Checked


        Exit Sub
tvac_err:
        err_msg_simple("tvac", Err.Description, "")
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        On Error GoTo tvas_err
        Dim node As TreeNode = tv.SelectedNode
        ' The write-at-end box is hidden unless the selected node is a related object, so the main
        ' and authority nodes cannot be marked.
        chkgenend.Visible = False
        If node Is Nothing Then Exit Sub
        If node.Tag Is Nothing Then Exit Sub
        If TypeOf node.Tag Is admrelobj Then
            Dim admr As admrelobj = DirectCast(node.Tag, admrelobj)

            chkgenend.Text = "Write " & admr.relobj.title & " DDL at end of script"
            chkgenend.Visible = True
            chkgenend.Tag = admr
            chkgenend.Checked = admr.gen_at_end
            chkgenend.Enabled = node.Checked
        End If
        Exit Sub
tvas_err:
        err_msg_simple("tvas", Err.Description, "")
    End Sub

    Private Sub comview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comview.Click
        edit_file(txtfile.Text)
    End Sub

    Private Sub tv_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tv.NodeMouseClick
    End Sub

    ''' <summary>
    ''' Walks up the tree marking each related-object ancestor must_gen, and stops at the root or
    ''' the first node without an admrelobj tag. For example, checking C under B under A marks B and
    ''' A.
    ''' </summary>
    Private Sub set_must_gen(ByVal nd As TreeNode)
        Dim ndParent As TreeNode
        Dim admr As admrelobj
        If nd.Parent Is Nothing Then Exit Sub
        ndParent = nd.Parent
        If TypeOf ndParent.Tag Is admrelobj Then
            admr = DirectCast(ndParent.Tag, admrelobj)
            admr.must_gen = True
            set_must_gen(ndParent)
        End If
    End Sub

    'refresh the text for the nodes to include DDL for
    Public Sub refresh_counts()
        Dim admr As admrelobj
        Dim nd As TreeNode
        ' Node text is rebuilt from objname, so calling this twice does not pile up counts.
        For Each nd In get_all_nodes(tv)
            If TypeOf nd.Tag Is admrelobj Then
                admr = DirectCast(nd.Tag, admrelobj)
                ' After a run, node text stays the objname and gains a count; saved
                ' checked state is keyed on that text.
                If admr.num_genned > 0 Then
                    nd.Text = admr.relobj.objname & " (" & admr.num_genned & ")"
                Else
                    nd.Text = admr.relobj.objname
                End If
            End If
        Next
    End Sub

    Private Sub menselall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menselall.Click
        select_items(True)
    End Sub

    ''' <summary>
    ''' Setting Checked raises AfterCheck for each node; any exception is swallowed, leaving nodes
    ''' already changed as they are.
    ''' </summary>
    Private Sub select_items(ByVal selectall As Boolean)
        'set to selectall if sel all; else clearall
        Try
            Dim nd As TreeNode
            For Each nd In get_all_nodes(tv)
                nd.Checked = selectall
            Next
        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub menselnone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menselnone.Click
        select_items(False)
    End Sub


    Private Sub ss_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ss.SelectedIndexChanged
        ' The select menu applies to the second tab only.
        menselt.Enabled = (ss.SelectedIndex = 1) '2nd tab
    End Sub

    Private Sub btnselall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselall.Click
        select_items(True)
    End Sub

    Private Sub btnselnone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselnone.Click
        select_items(False)
    End Sub

    'Save the options
    Private Sub mens_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mens.Click
        On Error GoTo err_mens
        Dim f As String = ddlopt.save_filename
        ' The default file is named after the object, e.g. ddl_options_table.txt in the default
        ' directory.
        If f = "" Then f = opt.defdir(db) & "\ddl_options_" & adm.objname.ToLower & ".txt"
        f = get_save_file_name(f, "Text Files (*.txt)|*.txt", 1, "DDL Options", "", True)
        If f = "" Then Exit Sub
        ' Controls and tree state are copied into ddlopt first, so the file matches what is on
        ' screen.
        set_options()
        SaveDDLCheckedState()
        'We are saving options; all objects to gen are the ones that appear in the "Include DDL for" box
        Dim s_out As String = ddlopt.To_String(True)
        ddlopt.save_filename = f
        save_to_file(f, s_out, False, True, False)
        Exit Sub
err_mens:
        'do nothing
    End Sub

    'Do an Open
    Private Sub meno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles meno.Click
        On Error GoTo err_meno
        Dim settings As String = ""
        Dim file As String = ddlopt.save_filename
        If file = "" Then file = opt.defdir(db) & "\ddl_options_" & adm.objname.ToLower & ".txt"
        file = get_open_file_name(file, "Text Files (*.txt)|*.txt", 1, "DDL Options", Nothing, "")
        If file = "" Then Exit Sub
        ' get_file_text returns an error through settings; a non-empty value stops loading.
        Dim s2 As String = get_file_text(file, settings)
        If settings <> "" Then
            MsgBox(settings) 'an error message
            Exit Sub
        End If
        ' FromString also returns error text, and an empty string means the options were loaded
        ' into ddlopt.
        settings = ddlopt.FromString(s2)
        If settings <> "" Then
            MsgBox(settings) 'an error message
            Exit Sub
        End If

        ddlopt.save_filename = file
        ' True makes SetDDLCheckedState warn when the file was saved for a different object type.
        LoadOptions(True)
        ts1.Text = "Options retrieved OK"
        Exit Sub
err_meno:
        MsgBox("Note: file in invalid format. Will not be loaded.")
    End Sub

    ''' <summary>
    ''' Reverse of set_options: pushes ddlopt into the controls, then reapplies the saved tree
    ''' state.
    ''' </summary>
    Private Sub LoadOptions(ByVal warn As Boolean)
        chkdrop.Checked = ddlopt.gendropddl
        chk72.Checked = ddlopt.gen72
        txtfile.Text = ddlopt.fname
        chkappend.Checked = ddlopt.appendmode
        txtdir.Text = ddlopt.fdir
        txtfileskel.Text = ""
        cmbdbs.Text = ddlopt.generate_ddl_for
        Select Case ddlopt.output_type
            Case 0
                optsend(0).Checked = True
            Case 1
                optsend(1).Checked = True
            Case 2
                optsend(2).Checked = True
        End Select

        ' An empty delimiter becomes ";" and is written back into ddlopt, so the combo always
        ' shows a value.
        If ddlopt.delim = "" Then ddlopt.delim = ";"

        Select Case ddlopt.delim
            Case ";"
                cmbdelim.SelectedIndex = 0
            Case vbCrLf & "/"
                cmbdelim.SelectedIndex = 1
            Case vbCrLf & "go"
                cmbdelim.SelectedIndex = 2
            Case Else
                cmbdelim.Text = ddlopt.delim
        End Select

        txtmapping.Text = ddlopt.typemapping
        chkformatview.Checked = ddlopt.format_view_defn

        chk72.Checked = ddlopt.gen72
        chkcommit.Checked = ddlopt.include_commit

        ' This text change runs the grid filter unless do_not_do_filter is set at the time.
        txtfilter.Text = ddlopt.filter
        txtfileskel.Text = ddlopt.mask


        SetDDLCheckedState(warn)

    End Sub

    Private Sub SetDDLCheckedState(ByVal warn As Boolean)
        Dim itemtext As String = adm.GetActTitle(db)
        ' Titles are compared ignoring case; node texts are matched after removing any "(count)"
        ' suffix.
        If ddlopt.objname.ToLower = itemtext.ToLower Then
            Dim i As TreeNode
            Dim clean_text As String
            For Each i In get_all_nodes(tv)
                itemtext = i.Text
                clean_text = text_before(itemtext, "(")
                i.Text = itemtext
                clean_text = clean_text.Trim
                i.Checked = collection_contains_value(ddlopt.ddl_checked_items, clean_text)
                If TypeOf i.Tag Is admrelobj Then DirectCast(i.Tag, admrelobj).gen_at_end = collection_contains_value(ddlopt.ddl_genatend_items, clean_text)
            Next i
        Else
            If warn Then
                MsgBox("Note: Options not fully applied as they were saved for a different type of object (" & ddlopt.objname & ")", vbInformation)
            End If
        End If
    End Sub

    Private Sub menview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menview.Click
        set_options()

        SaveDDLCheckedState()

        ' A script cannot write to the window, so window output is switched to file in ddlopt
        ' only; the radio buttons are unchanged until set_options runs again.
        If ddlopt.output_type = 0 Then
            MsgBox("Note: when running a script you cannot use option Write Output to > Window. Changed to Write Output to > File.")
            ddlopt.output_type = 1
        End If

        msg_box(ddlopt.To_String(False), Me, "DDL Generation script", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)

    End Sub

    Private Sub btngoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngoto.Click
        OpenDirectory(txtdir.Text)
    End Sub

End Class
