' Runs the object-compare form: either one source object against one target object, or every
' object in one schema against another, between two databases. setvars has to run first, because
' it loads the source definition into adm(0), the saved options into objcomp and the form
' captions, and it sets setting_up for the whole of its run. comsel_Click passes choices between
' the form and the dbanewtab dialog through module-level dbanewtab_* variables. comcomp_Click
' builds the compare_obj array from the entries checked in lstcomp and runs the comparison. While
' it runs, doing_compare is set, and FormClosing refuses to close the form. The three result grids
' share one context menu, and selected_grid decides which grid copy, print and select-all act on.
Option Strict Off
Option Explicit On

Imports System.Math
Imports vb = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Collections.Generic
Imports Microsoft.Office.Interop

Partial Friend Class admcompare
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Validation depends on mode. In schema mode both schema boxes are needed only when the source
    ''' has a schema (has_schema); in single mode both Tname entries are needed. If any step throws,
    ''' the Catch restores the same buttons, flag and cursor that the normal path restores.
    ''' </summary>
    Private Sub comcomp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcomp.Click
        Dim t(1) As String
        Dim index, counter, optiontype As Short
        Dim every As Boolean
        Dim readonly_flag As Boolean
        Dim c As sysadmin.compare_obj_type
        Dim comp_count As Short
        Dim fn As Boolean
        Try
            set_options(objcomp)
            If schemamode Then
                If has_schema Then
                    If txtschema(0).Text = "" Then
                        MsgBox("Enter schema to be compared")
                        Exit Sub
                    End If
                    If txtschema(1).Text = "" Then
                        MsgBox("Enter schema to be compared to")
                        Exit Sub
                    End If
                End If
            Else
                If Tname(0) = "" Then
                    MsgBox("Enter object to be compared")
                    Exit Sub
                End If
                If Tname(1) = "" Then
                    MsgBox("Enter object to be compared to")
                    Exit Sub
                End If
            End If
            ' compare_obj is filled from index 1 with the checked entries, and the slot after the
            ' last is set to Nothing as an end marker. For example, with three entries where the
            ' first and third are checked, slots 1 and 2 hold their objects and slot 3 is Nothing.
            ' With none checked, slot 1 is Nothing and the method stops.
            comp_count = 0
            For Each c In compare_objects_list
                If c.Do_Compare Then
                    comp_count = comp_count + 1
                    compare_obj(comp_count) = c.obj
                End If
            Next
            compare_obj(comp_count + 1) = Nothing
            If comp_count = 0 Then
                MsgBox("Select some items in 'What to Compare'", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Grids are cleared before the run, so rows from an earlier comparison are not mixed
            ' with the new ones.
            xgresults.DataRows.Clear()
            setup_results()
            xgdetail.DataRows.Clear()
            ' Index 0 is the source side and index 1 the target side: each side's name from
            ' get_tabname, with its schema and ids, is stored into that side's adm object, which
            ' the compare call reads.
            For index = 0 To 1
                t(index) = get_tabname(db(index), creator(index), Tname(index), True, "", False, False, "")
                sysadmin.adm_set_object_parms_obj(adm(index), creator(index), Tname(index), t(index), creator_id(index), tname_id(index), "", "", "")
            Next
            xgsub.DataRows.Clear()
            xgdetail.DataRows.Clear()
            ' The UI is locked for the run: abort is enabled, close is disabled and doing_compare
            ' is set. All of these are undone after the compare and in the Catch.
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            abort = False
            comabort.Enabled = True
            doing_compare = True
            comclose.Enabled = False

            ' Placeholders in the report path are replaced using the source schema and name, and
            ' any existing file is deleted so the report starts empty.
            If fprpt.Checked Then
                report_file = txtfname.Text
                report_file = export_replace_parms(report_file, creator(0), Tname(0))
                DeleteFile(report_file)
            End If
            ' Resync counters and the header flag are reset for each run. resync_file_actual
            ' receives the resync path with the same placeholder replacement as the report file.
            objcomp.resync_header_written = False
            objcomp.genned_created = 0
            objcomp.genned_drops = 0
            objcomp.genned_alters = 0
            objcomp.genned_failed = 0
            objcomp.resync_file_actual = export_replace_parms(objcomp.resync_file, creator(0), Tname(0))
            If objcomp.gen_resync = True Then
                objcomp.resync_delim = ";"
                DeleteFile(objcomp.resync_file)
            Else
                objcomp.gen_resync = False
            End If
            every = mendiff.Checked
            mendiff.Checked = False

            ' Schema mode goes through do_compare_mult, with pause available only during that
            ' call. Single mode passes the status label, abort button, results grid and the
            ' Nothing-terminated compare_obj array to adm_compare_xg.
            If schemamode Then
                btnpause.Enabled = True
                do_compare_mult(objcomp)
                btnpause.Enabled = False
            Else
                sysadmin.adm_compare_xg(db, action_number, adm, ToolStripStatusLabel1, comabort, objname, xgresults, compare_obj, True, True, objcomp, True, report_file)
            End If
            comp_count = 2
            ' Switches to the last tab page so the results are shown after the run.
            ss.SelectedIndex = ss.TabPages.Count - 1
            ' The view and run script buttons are enabled only if the resync file exists once the
            ' run is over.
            If objcomp.gen_resync Then
                fn = fileexists(objcomp.resync_file, True)
                btnvscript.Enabled = fn
                btnrscript.Enabled = fn
            End If
            If Not schemamode Then ToolStripStatusLabel1.Text = "Compare complete"
            ' The report opens on its own only in single mode, when reporting is on, when the name
            ' is non-empty with no "<" left (an unreplaced placeholder), and when chkrpts is
            ' checked. Because And does not short-circuit, every part is evaluated.
            If objcomp.do_report And objcomp.report_filename <> "" And schemamode = False And objcomp.report_filename.Contains("<") = False Then
                If chkrpts.CheckState = CheckState.Checked Then
                    comview_Click(comview, New System.EventArgs())
                End If
            End If
            comabort.Enabled = False
            btnpause.Enabled = False
            doing_compare = False
            comclose.Enabled = True
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Puts the cursor on the third cell of the first result row, but only when the grid
            ' has at least three columns.
            If xgresults.DataRows.Count > 0 And xgresults.Columns.Count > 2 Then
                xgresults.CurrentCell = CType(xgresults.DataRows(0), Xceed.Grid.CellRow).Cells(2)
            End If
        Catch ex As Exception
            err_msg_simple("admcompare > comcomp_Click: ", ex.Message, "")
            comabort.Enabled = False
            btnpause.Enabled = False
            doing_compare = False
            comclose.Enabled = True
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
	
	
    ''' <summary>
    ''' Opens a save-file dialog seeded with the current path; an empty result means cancel and
    ''' leaves the text unchanged.
    ''' </summary>
    Private Sub comfsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comfsel.Click
        Dim res As String
        Try
            res = get_save_file_name(txtfname.Text, "All Files (*.*)|*.*|Text Files (*.txt)|*.txt", 2, "", "", True)
            If res = "" Then Exit Sub
            txtfname.Text = res
        Catch ex As Exception
            err_msg_simple("admcompare > comfsel_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The sender's index picks the side: 0 is source, 1 is target. Dialog settings go out through
    ''' dbanewtab_* variables before ShowDialog, and the choice comes back through them afterwards.
    ''' The handler returns at once while setting_up is set.
    ''' </summary>
    Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        Dim copy_from, sch_name, tname_only As String
        Dim index As Short = comsel.GetIndex(eventSender)
        Dim parsed() As String
        Dim sch As String
        Try
            sch = ""
            sch_name = ""
            tname_only = ""
            If setting_up Then Exit Sub
            copy_from = adm(0).CopyFrom
            If copy_from = "" Then
                MsgBox("Error in system configuration: CopyFrom not set")
                Exit Sub
            End If
            ' A single trailing "*" or "@" is stripped, so "abc*" becomes "abc" before it is
            ' passed as dbanewtab_type.
            If copy_from.EndsWith("*") Or copy_from.EndsWith("@") Then copy_from = Strings.Left(copy_from, Len(copy_from) - 1)
            ' The dialog lists only tables in single mode and only schemas in schema mode.
            dbanewtab_tabonly = Not schemamode
            dbanewtab_schemaonly = schemamode
            dbanewtab_comfrom = "S"
            dbanewtab.db = db(index)
            dbanewtab.dbg = db(index).db_group
            dbanewtab.title = "Select " & disp_objname
            dbanewtab.objname = objname
            ' Once a source object is chosen, the title names it and its database, and the table
            ' list is seeded with it.
            If txtobj(0).Text <> "" Then dbanewtab.title += " to compare to " & txtobj(0).Text & " in " & txtdbs0.Text
            dbanewtab.set_table_list(txtobj(0).Text)
            ' Only the target side may pick an object from a different database.
            If index = 0 Then
                dbanewtab.allow_diffdb = False
            Else
                dbanewtab.allow_diffdb = True
            End If
            dbanewtab.showdblist = False
            dbanewtab.showcopy = False
            dbanewtab_type = copy_from
            dbanewtab.ShowDialog()
            ' An empty dbanewtab_tabname means the dialog was cancelled, so nothing changes.
            If Len(dbanewtab_tabname) = 0 Then Exit Sub
            ' In schema mode the chosen name is kept as creator for that side. The schema box is
            ' first set to the raw name, then replaced by the get_schemaname result.
            If schemamode Then
                txtschema(index).Text = dbanewtab_tabname
                dbname = dbanewtab_dbname
                txtschema(index).Text = get_schemaname(dbanewtab_db, dbanewtab_tabname, dbanewtab_dbname)
                creator(index) = dbanewtab_tabname
            Else
                creator(index) = dbanewtab_schema
                Tname(index) = dbanewtab_tname
                creator_id(index) = dbanewtab_schema_id
                tname_id(index) = dbanewtab_tabname_id
                txtobj(index).Text = dbanewtab_tabname
                split_tabname(dbanewtab_db, dbanewtab_tabname, sch, tname_only, True, sch_name, "")
                txtschema(index).Text = get_schemaname(dbanewtab_db, sch, sch_name)
                dbname = dbanewtab_dbname
            End If
            ' Choosing the target copies its database name into cmbdbs and reloads the compare
            ' options.
            If index = 1 Then
                cmbdbs.Text = dbanewtab_db.Name
                load_compare_options()
            End If
            SetResyncDesc()
        Catch ex As Exception
            err_msg_simple("admcompare > comsel_Click: ", ex.Message, "")
        End Try
    End Sub
	
	
    ''' <summary>
    ''' Returns True only when every step completes. setting_up stays set during the call, so
    ''' handlers fired by the list and option updates below exit early. On success the form also
    ''' closes itself when either adm entry is missing.
    ''' </summary>
    Public Function setvars(ByRef indb As AQTDatabase, ByRef actno As Short, ByRef pass_parms() As String, ByRef filter_Renamed As String, ByVal right_grid As String) As Boolean
        Dim n As String
        setvars = False
        Try
            setting_up = True
            setup_grid()
            old_dbg = Nothing
            db(0) = indb
            dbg(0) = db(0).db_group
            adm(0) = New admobj
            With adm(0)
                ' Loads the admin definition for action actno on the source database into adm(0);
                ' if that fails the function returns False.
                If Not .get_parms(indb.db_group, indb, actno, True, False, True, True, 0, True) Then
                    MsgBox("AQT admin component cannot find the definition of object ")
                    Exit Function
                End If
            End With
            sysadmin.adm_get_passparms(adm(0), pass_parms, right_grid)
            objname = LCase(adm(0).objname)
            disp_objname = LCase(adm(0).title)
            ' Case-insensitive replace, so "sql procedure" is shown as "SQL procedure"; the plural
            ' title gets the same treatment.
            disp_objname = Replace(disp_objname, "sql", "SQL", , , CompareMethod.Text)
            If objname = "" Then objname = LCase(adm(0).objname)
            If objname = "" Then objname = "object"
            objname_plural = sysadmin.adm_get_object_title_plural(disp_objname)
            objname_plural = Replace(objname_plural, "sql", "SQL", , , CompareMethod.Text)
            Me.Text = "Compare " & docase(objname_plural, 3, False)
            load_cmbdbs(cmbdbs, indb)
            action_number(0) = actno
            If Not indb Is Nothing Then txtdbs0.Text = indb.Name
            load_compare_options()

            If adm(0) Is Nothing Or adm(1) Is Nothing Then
                Me.Close()
                Exit Function
            End If
            ' The first three indexed values of adm(0), read after adm_get_passparms has run,
            ' supply the source schema, name and full name.
            adm(0).Schema = adm(0)(1)
            adm(0).Tname = adm(0)(2)
            adm(0).fullname = adm(0)(3)
            txtobj(0).Text = adm(0).fullname
            creator(0) = adm(0).Schema
            Tname(0) = adm(0).Tname
            txtschema(0).Text = adm(0).Schema

            ' The placeholder text "Filter objects" counts as no filter.
            n = filter_Renamed
            If n = "Filter objects" Then n = ""
            txtfilter.Text = n
            schemamode = False
            objcomp = New aqtobjcomp
            ' A saved "Objcomp" options string, if present, is loaded into the new objcomp, and
            ' load_options then shows it on the form.
            n = Get_Setting("Options", "Objcomp", "", False, False)
            If n <> "" Then
                objcomp.LoadOptions(n)
            End If
            load_options(objcomp)
            ' The target is cleared, and the single-object layout is applied by raising the
            ' handler for optcomp(0).
            creator(1) = ""
            Tname(1) = ""
            optcomp_CheckedChanged(optcomp(0), New System.EventArgs())
            comsel_Click(comsel(1), New System.EventArgs())

            ' Captions depend on has_schema. For a plural of "tables" with a schema, Label5 reads
            ' "Compare all  tables in schema" (two spaces, because n starts with one) and
            ' optcomp(1) reads "All tables in schema".
            has_schema = creator(0) <> ""

            n = " " & objname_plural
            If has_schema Then n += " in schema"
            Label5.Text = "Compare all " & n
            Label6.Text = "to all" & n
            optcomp(1).Text = "All" & n
            optcomp(0).Text = "Single " & disp_objname

            setting_up = False
            setvars = True
        Catch ex As Exception
            err_msg_simple("admcompare > setvars: ", ex.Message, "")
        End Try
    End Function
	
	
    ''' <summary>
    ''' Opens the file named in txtfname; comcomp_Click also calls this to show the report after a
    ''' run.
    ''' </summary>
    Private Sub comview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comview.Click
        edit_file(txtfname.Text)
    End Sub
	
    ''' <summary>
    ''' Restores the saved window position under "CompareObjects". The all-in-schema option is
    ''' enabled only when regtype is "X".
    ''' </summary>
    Private Sub admcompare_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            window_setpos_simple(Me, 3, 24, "CompareObjects", False, False, 0, 0, 0, 0, False)
            initialise_form(Me)
            set_backcolor(Me, db(0))
            ss.BackColor = BackColor

            optcomp(1).Enabled = regtype = "X"
            grid_setup_xg(xglegend, True, True, "simple")
            grid_setcols_xg(xglegend, "Parameter,Value1", "100,100", False, "", "", "", True, "", False, "")
            ' The last widths win: column 0 ends at 40 and column 1 fills the rest, 200 - 40 =
            ' 160.
            xglegend.Columns(0).Width = 80
            xglegend.Width = 200
            xglegend.Columns(0).Width = 40
            xglegend.Columns(1).Width = xglegend.Width - xglegend.Columns(0).Width

            ' Each result grid gets its own GridSelection, which SelectAll and the copy routine
            ' use, and all three share ContextMenuStrip1, built from the mened menu.
            gridselResults = New GridSelection(False)
            gridselResults.SetGrid(xgresults)
            gridselDetail = New GridSelection(False)
            gridselDetail.SetGrid(xgdetail)
            gridselSub = New GridSelection(False)
            gridselSub.SetGrid(xgsub)
            FillContextMenuFromMenu(ContextMenuStrip1, mened, False)
            xgresults.ContextMenuStrip = ContextMenuStrip1
            xgdetail.ContextMenuStrip = ContextMenuStrip1
            xgsub.ContextMenuStrip = ContextMenuStrip1
        Catch ex As Exception
            err_msg_simple("admcompare > admcompare_Load: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' While doing_compare is set the close is cancelled, so the window cannot close in the middle
    ''' of a run.
    ''' </summary>
    Private Sub admcompare_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        If doing_compare Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub admcompare_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' Saves the window position under the same numbers that Load restores, and releases both adm
    ''' objects. Errors from activating dbamdi are ignored.
    ''' </summary>
    Private Sub admcompare_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim obc As New aqtobjcomp
        set_options(obc)

        window_savepos_simple(Me, 3, 24, False, 0, 0)
        adm(0) = Nothing
        adm(1) = Nothing
        On Error Resume Next
        dbamdi.Activate()
    End Sub

    ''' <summary>
    ''' lstcomp rows map to compare_objects_list, which is indexed from 1, so row 0 is entry 1.
    ''' </summary>
    Private Sub lstcomp_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstcomp.SelectedIndexChanged
        Dim j As Short
        Dim s, sopt As String
        Dim parm_index As Integer
        Dim c As sysadmin.compare_obj_type
        Dim p As admparm
        Dim a As admobj
        ' This event gets raised in two scenarios
        ' either when the user changes the highlighted list
        ' position or when the user checks or unchecks the
        ' checkbox

        'On the first, we set the corresponding list of object parms
        'On the second we update the compare_objects_list
        Try
            parm_index = lstcomp.SelectedIndex + 1
            If parm_index < 1 Then
                Exit Sub
            End If
            lstobjparm.Items.Clear()
            c = compare_objects_list(parm_index)
            a = c.obj
            lblparm.Text = "Parameters for " & c.title
            If Not a Is Nothing Then
                j = 0
                ' Only parameters whose Do_Compare is not "h" and which have a compare_to_parmno
                ' are listed. "c" entries get a "*" and show unchecked, since only "y" is checked.
                ' Item data holds the parameter's position j. For parameters marked h, y, c: the
                ' first is hidden, the second is checked with data 2, and the third appears as
                ' "name*", unchecked, with data 3.
                For Each p In a.Parameters
                    j = j + 1
                    If p.Do_Compare <> "h" And p.compare_to_parmno > 0 Then
                        s = p.parmname
                        If p.Do_Compare = "c" Then s += "*"
                        lstobjparm.Items.Add(s)
                        lstobjparm.SetItemChecked(lstobjparm.Items.Count - 1, p.Do_Compare = "y")
                        SetItemData(lstobjparm, lstobjparm.Items.Count - 1, j)
                    End If
                Next
            End If

            'Code to record check value
            'GetItemChecked gives you the new check state
            'keep in mind this code is executed when the check
            'box is pre prepared too, so we have to avoid
            'the case where there is no admobject to deal with
            For j = 1 To lstcomp.Items.Count
                c = compare_objects_list(j)
                c.Do_Compare = lstcomp.GetItemChecked(j - 1)
                a = c.obj
                If Not a Is Nothing Then
                    a.compare_this = lstcomp.GetItemChecked(j - 1)
                End If
            Next
        Catch ex As Exception
            err_msg_simple("admcompare > lstcomp_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the clicked parameter's check state back as "y" or "n", finding it by the position
    ''' stored in item data. Parameters marked "c" are never changed here.
    ''' </summary>
    Private Sub lstobjparm_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstobjparm.SelectedIndexChanged
        Dim a As admobj
        Dim s As Short
        Dim c As sysadmin.compare_obj_type
        ' This can get raised in 3 scenarios
        'Either the object parm combo box is pre-filled
        'Either the compare parm box is checked or unchecked
        ' which will raise this event, reporting one as selected
        ' Or the user changes the highlighted parm to be something else
        Try
            'guard for object prefill
            'assume only the boxes for valid object has been filled with parms
            If lstcomp.SelectedIndex < 0 Then
                Exit Sub
            End If
            If lstobjparm.SelectedIndex < 0 Then
                Exit Sub
            End If
            ' SelectedIndex is 0-based and the list is 1-based, so an index equal to Count would
            ' point past the last entry.
            If lstcomp.SelectedIndex < 0 Or _
                lstcomp.SelectedIndex >= compare_objects_list.Count Then
                Exit Sub
            End If
            c = compare_objects_list(lstcomp.SelectedIndex + 1)
            a = c.obj
            s = GetItemData(lstobjparm, lstobjparm.SelectedIndex)
            If a Is Nothing Then
                Exit Sub
            End If
            'we want to update the original entry, not a prefilled entry
            If a.ParmOK(s) Then
                If a.Parameters(s).Do_Compare <> "c" Then
                    a.Parameters(s).Do_Compare = IIf(lstobjparm.GetItemChecked(lstobjparm.SelectedIndex), "y", "n")
                End If
            End If
        Catch ex As Exception
            err_msg_simple("admcompare > lstobjparm_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        Me.Close()

    End Sub

    Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click
        DoCopy()
    End Sub

    ''' <summary>
    ''' Copies from whichever grid selected_grid points at, with that grid's selection object.
    ''' </summary>
    Private Sub DoCopy()
        do_copy_new_xg(selected_grid, ToolStripStatusLabel1, Me, True, selected_gridsel, False, False, True, False)
    End Sub

    Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        show_help(57)
    End Sub

    Private Sub menprint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprint.Click
        Grid_Print(selected_grid)
    End Sub

    Private Sub menselall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselall.Click
        SelectAll()
    End Sub
    ''' <summary>
    ''' Chooses the selection object by grid name; any other name does nothing.
    ''' </summary>
    Private Sub SelectAll()
        Dim s As String = selected_grid.Name
        Select Case s
            Case "xgresults"
                gridselResults.SelectAll()
            Case "xgdetail"
                gridselDetail.SelectAll()
            Case "xgsub"
                gridselSub.SelectAll()
        End Select
    End Sub
    ''' <summary>
    ''' Only the option that becomes checked changes the layout: index 0 shows the object frame,
    ''' index 1 the schema frame and sets schemamode. In schema mode the schema boxes and their
    ''' buttons appear only when has_schema. SetResyncDesc runs on both checking and unchecking.
    ''' </summary>
    Private Sub optcomp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcomp.CheckedChanged
        Dim i As Short
        Try
            If eventSender.Checked Then
                Dim Index As Short = optcomp.GetIndex(eventSender)
                frmtab.Visible = Index = 0
                frmschema.Visible = Index = 1
                schemamode = Index = 1
                If schemamode Then
                    For i = 0 To 1
                        txtschema(i).Visible = has_schema
                        comsel(i).Visible = has_schema
                    Next
                Else
                    comsel(0).Visible = True
                    comsel(1).Visible = True
                End If
            End If
            SetResyncDesc()
        Catch ex As Exception
            err_msg_simple("admcompare > optcomp_CheckedChanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub sgdetail_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


    End Sub

    ''' <summary>
    ''' With Shift held, the selection is extended to the new cell; otherwise a new selection starts
    ''' there.
    ''' </summary>
    Private Sub xgdetail_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgdetail.CurrentCellChanged
        If My.Computer.Keyboard.ShiftKeyDown Then
            gridselDetail.EndSelection()
        Else
            gridselDetail.StartSel()
        End If
    End Sub

    ''' <summary>
    ''' Puts the second and third cells of the current row side by side in dbadatacompval, with the
    ''' case setting from datacomp_options.matchcase.
    ''' </summary>
    Private Sub xgdetail_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xgdetail.MouseDoubleClick
        Try
            If xgdetail.CurrentRow Is Nothing Then
                Exit Sub
            End If
            Dim dr As Xceed.Grid.DataRow = CType(xgdetail.CurrentRow, Xceed.Grid.DataRow)

            dbadatacompval.unival(0).Text = dr.Cells(1).Value
            dbadatacompval.unival(1).Text = dr.Cells(2).Value
            dbadatacompval.compare_case = datacomp_options.matchcase
            ToolStripStatusLabel1.Text = ""
            dbadatacompval.ShowDialog()
        Catch ex As Exception
            err_msg_simple("admcompare > xgdetail_MouseDoubleClick: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Makes xgdetail the grid that copy, print and select-all act on.
    ''' </summary>
    Private Sub xgdetail_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgdetail.Enter
        selected_grid = xgdetail
        selected_gridsel = gridselDetail
    End Sub
End Class
