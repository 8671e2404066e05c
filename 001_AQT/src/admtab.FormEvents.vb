Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports aqtadmin
Imports Xceed.Grid
Imports syncfusion.edit.windows
Imports System.Drawing.Printing

Partial Friend Class admtab
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user pick a database object for a parameter through the shared dbanewtab dialog,
    ''' then writes the quoted name into that parameter's control; the button's Tag must hold the
    ''' admparm, otherwise nothing happens.
    ''' </summary>
    Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        Dim Index As Short = comsel.GetIndex(CType(eventSender, System.Windows.Forms.Button))
        Try

            Dim admp As admparm = comsel(Index).Tag
            If admp Is Nothing Then Exit Sub
            ' Mid from position 4 drops the first three characters of ParmType, so a
            ' five-character ParmType passes only its last two characters to the dialog as the
            ' object type.
            Dim typ As String = Mid(admp.ParmType, 4)
            ' These module-level settings and the dialog's properties are read by dbanewtab, so
            ' they must all be set before ShowDialog.
            dbanewtab_tabonly = True
            dbanewtab_schemaonly = False
            dbanewtab_comfrom = "S"
            dbanewtab.db = db
            dbanewtab.dbg = dbg
            dbanewtab.title = "Select object"
            dbanewtab.set_table_list("")
            dbanewtab.showdblist = False
            dbanewtab.allow_diffdb = False
            dbanewtab.showcopy = False
            dbanewtab_type = typ
            dbanewtab.ShowDialog()
            ' An empty dbanewtab_tabname means nothing was chosen, and the control's text is left
            ' as it was.
            If Len(dbanewtab_tabname) = 0 Then Exit Sub

            Dim ctl As Control = admp.control
            ctl.Text = dbanewtab_tabname_quoted

        Catch excep As Exception
            err_msg_simple("admtab > comsel_Click: ", excep.Message, "")

        End Try
    End Sub


    ''' <summary>
    ''' Each time the form becomes active, the transaction menu is recalculated; any error is
    ''' ignored.
    ''' </summary>
    Private Sub admtab_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        setmode()
    End Sub
    ''' <summary>
    ''' mentrans(0) is enabled only when no transaction is open, and items 1 and 2 only when one is;
    ''' without a db or db.dbobj the menu is left untouched.
    ''' </summary>
    Private Sub setmode()
        Try
            If db Is Nothing Then Exit Sub
            If db.dbobj Is Nothing Then Exit Sub

            If db.dbobj.InTransaction Then
                mentrans(0).Enabled = False
                mentrans(1).Enabled = True
                mentrans(2).Enabled = True
            Else
                mentrans(0).Enabled = True
                mentrans(1).Enabled = False
                mentrans(2).Enabled = False
            End If

        Catch excep As Exception
            err_msg_simple("admtab > setmode: ", excep.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' For each parameter of adm, its Enabled expression is turned into SQL by adm_gen_sql_obj and
    ''' tested by adm_check_condition; the result drives the parameter's control. For sub-object
    ''' grids, the same test shows or hides the column matching each parameter.
    ''' </summary>
    Private Sub set_enabled()

        On Error GoTo errhand

        Dim sql As String
        Dim include_title As Boolean = False
        Dim ddl_type As String = ""
        Dim ok_to_do As Boolean = False
        Dim idx As Short = 0
        Dim ctl As Control
        Dim enabled As Boolean
        Dim idx2 As Short
        Dim temp_ok As Boolean
        Dim admp As admparm
		
        For Each admp In adm.Parameters
            temp_ok = False
            ' temp_ok records whether any condition was evaluated for this parameter; if none was,
            ' the control keeps its current state and Is_Enabled is not touched.
            If admp.Enabled <> "" Then
                sql = adm_gen_sql_obj(db, admp.Enabled, adm, include_title, ok_to_do, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                enabled = adm_check_condition(sql)
                temp_ok = True
            End If
            ' In "alt" mode, an Alt_Enabled expression is evaluated after Enabled, so its result
            ' replaces the Enabled result.
            If Mode = "alt" Then
                If admp.Alt_Enabled <> "" Then
                    sql = adm_gen_sql_obj(db, admp.Alt_Enabled, adm, include_title, ok_to_do, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                    enabled = adm_check_condition(sql)
                    temp_ok = True
                End If
            End If
            If temp_ok Then
                ctl = admp.control
                If idx >= 0 Then
                    ' "c" controls only change Enabled; "l" and "lx" also get the enabled or
                    ' disabled colour; every other type also enables or disables its companion
                    ' button when there is one.
                    Select Case admp.ParmType
                        Case "c"
                            ctl.Enabled = enabled
                        Case "l", "lx"
                            ctl.Enabled = enabled
                            ctl.BackColor = adm_control_colour(enabled)
                        Case Else
                            ctl.Enabled = enabled
                            If admp.combutton IsNot Nothing Then
                                admp.combutton.Enabled = enabled
                            End If
                            ctl.BackColor = adm_control_colour(enabled)
                    End Select
                End If
                ' Is_Enabled keeps the last evaluated result on the parameter itself.
                admp.Is_Enabled = enabled
            End If
        Next admp
        Dim col_obj As admsubobj
        Dim obj As admobj

        ' Only sub-objects that have both a grid and a subobj are processed.
        For Each col_obj In adm.SubObjects
            obj = col_obj.subobj
            If col_obj.xg IsNot Nothing And obj IsNot Nothing Then
                idx2 = 0
                For Each admp In obj.Parameters
                    idx2 = idx2 + 1
                    ' enabled starts True for each parameter, so a parameter without an expression
                    ' leaves its column visible.
                    enabled = True
                    If admp.Enabled <> "" Then
                        sql = adm_gen_sql_obj(db, admp.Enabled, obj, include_title, ok_to_do, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                        enabled = adm_check_condition(sql)
                    End If
                    If Mode = "alt" Then
                        If admp.Alt_Enabled <> "" Then
                            sql = adm_gen_sql_obj(db, admp.Alt_Enabled, obj, include_title, ok_to_do, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                            enabled = adm_check_condition(sql)
                        End If
                    End If
                    ' Parameters map to columns by position: idx2 is incremented before use, so
                    ' the first parameter controls column 0 and the third controls column 2.
                    col_obj.xg.Columns(idx2 - 1).Visible = enabled
                Next admp
            End If
        Next col_obj
        Exit Sub

' Any error ends the routine, so the parameters and columns after the failing one keep their
' earlier state.
errhand:
        err_msg_simple(ADM_TAB & "set_enabled", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Resets the form-level state before the form is loaded.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        Try
            Mode = ""
            extended_combo_count = 0
            titlepos = 0
            maxtxtwidth = 0
            objtype = ""
            type_col = 0
            len_col = 0
            scale_col = 0
            null_col = 0
            name_col = 0
            comm_col = 0
            default_col = 0
            ed_selected = 0
            modeindex = 0
            name_textbox = Nothing
            somethingchanged = False
            got_auth_data = False
            ADM_TAB = ""
            getting_data = False
            copy_from_db = Nothing
            copy_from_diff_entry = False
            init_schema = ""
            loading_cols = False
            ' ReDim gives TabCount+1 elements, all False, so each tab is treated as hidden unless
            ' tabvisible is set True before admtab_Load runs.
            ReDim tabvisible(ss.TabCount)

        Catch excep As Exception
            err_msg_simple("admtab > Form_Initialize_Renamed: ", excep.Message, "")
        End Try

    End Sub


    ''' <summary>
    ''' Restores the saved window position, applies the database's background colour, sets up menu
    ''' images and removes hidden tab pages.
    ''' </summary>
    Private Sub admtab_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            window_setpos_simple(Me, 3, 17, "AdministerTable", False, False, 0, 0, 0, 0, False)

            initialise_form(Me)

            Dim backcol As System.Drawing.Color = get_background_color(db)
            Me.BackColor = backcol
            frame1.BackColor = backcol
            txtdesc.BackColor = backcol
            ss.BackColor = backcol

            ' The run button and run menu item are enabled only when regtype is "X".
            comrun.Enabled = regtype = "X"
            menrun.Enabled = regtype = "X"

            init_menubar(MainMenu1)
            set_menu_image(menh, "help")
            set_menu_image(mencopy, "copy")
            set_menu_image(menrun, "run")
            set_menu_image(mencase(0), "lcase")
            set_menu_image(mencase(1), "ucase")

            Dim i As Short
            ' Each page's Tag records its original index, so a page can still be identified after
            ' hidden pages are removed and the positions shift.
            For i = 0 To ss.TabPages.Count - 1
                ss.TabPages(i).Tag = i.ToString
            Next
            ' Pages are removed from the end backwards, so a removal never shifts a page that is
            ' still to be checked. Page 0 is never removed because the loop stops at 1. Example:
            ' with pages 0–9 and tabvisible(4) False, removing page 4 only moves pages that were
            ' already checked.
            For i = ss.TabPages.Count - 1 To 1 Step -1
                If Not tabvisible(i) Then
                    ss.TabPages.RemoveAt(i)
                End If
            Next
            ss.SelectedIndex = 0

        Catch excep As Exception
            err_msg_simple("admtab > admtab_Load: ", excep.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Refuses to close while data is loading. If an open transaction has updated rows, asks for
    ''' confirmation; answering No cancels the close and keeps the form shown.
    ''' </summary>
    Private Sub admtab_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Try


            If getting_data Then
                Cancel = True
                eventArgs.Cancel = Cancel
                MsgBox("Cannot close window while data is being loaded")
                Exit Sub
            End If
            If db IsNot Nothing Then
                ' Leaving here without changing Cancel lets the close go ahead.
                If db.dbobj Is Nothing Then Exit Sub
                If db.dbobj.InTransaction And db.dbobj.NumRowsUpdated > 0 Then
                    Dim msg As String = do_msg(4, db)

                    If MsgBox(msg & vbNewLine & "Do you still want to exit?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) = MsgBoxResult.No Then
                        Cancel = True
                        eventArgs.Cancel = Cancel
                        Show()
                        Exit Sub
                    End If
                End If
            End If
            eventArgs.Cancel = Cancel

        Catch excep As Exception
            err_msg_simple("admtab > admtab_FormClosing: ", excep.Message, "")
        End Try
    End Sub
    Private Sub admtab_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        do_resize()
    End Sub
    ''' <summary>
    ''' Lays out the tab control between the description (or the title, if the description is empty)
    ''' and the status message, leaving room for frame1 when it is visible. Each inner grid is then
    ''' fitted to its container. On Error Resume Next lets the remaining steps run if one fails.
    ''' </summary>
    Public Sub do_resize()

        On Error Resume Next

        Dim Tabl As Short
        Dim Tabpos As Integer
        Dim sstabheight As Integer


        If Me.Width < 100 Then Exit Sub
        If adm Is Nothing Then Exit Sub

        Dim tmp_height As Integer

        ss.Width = (Me.Width - 25)

        If Len(txtdesc.Text) > 0 Then
            Tabpos = txtdesc.Top + txtdesc.Height + 5
        Else
            Tabpos = lbltitle.Top + lbltitle.Height + 5
        End If
        ss.Top = Tabpos
        ' Example: with statmsg.Top 500 and Tabpos 60, the height is 435; if frame1 is visible
        ' with height 100, frame1.Top becomes 395 and the height 330.
        sstabheight = statmsg.Top - Tabpos - 5

        If frame1_visible Then
            frame1.Top = statmsg.Top - frame1.Height - 5
            sstabheight = frame1.Top - Tabpos - 5
        End If
        ss.Height = sstabheight

        maxtxtwidth = 150
        If maxtxtwidth < 600 Then maxtxtwidth = 600

        ' Only grids on visible tabs are resized; the tabvisible indexes are the original page
        ' positions, not the positions after removal.
        If tabvisible(3) Then
            xgdet0.Height = SplitContainer1.Height - xgdet0.Top - 10
        End If
        If tabvisible(4) Then
            xgdet1.Height = SplitContainer7.Height - xgdet1.Top - 10
        End If
        If tabvisible(5) Then
            xgdet2.Height = SplitContainer3.Height - xgdet2.Top - 10
        End If
        If tabvisible(6) Then
            ec0.Height = SplitContainer4.Height - ec0.Top - 10
        End If
        If tabvisible(7) Then
            SplitContainer8.Height = SplitContainer5.Height - SplitContainer8.Top - 10
        End If
        If tabvisible(9) Then
            ec2.Height = SplitContainer2.Height - ec2.Top - 10
        End If

        ' Outside "prop" mode, each list grid leaves room equal to frm0's height below it.
        If Mode = "prop" Then
            tmp_height = 0
        Else
            tmp_height = frm0.Height
        End If

        ' List grids 0 to 6 come from get_xglist, each paired with the container from get_sc.
        ' Example: container height 400, grid top 30, frm0 height 60 gives a grid height of 300.
        For Tabl = 0 To 6
            With get_xglist(Tabl)
                .Height = get_sc(Tabl).Height - .Top - 10 - tmp_height
            End With
        Next Tabl
        pnl_alias.Height = xglist5.Height

    End Sub
    ''' <summary>
    ''' Builds the SQL for the current mode; whether any SQL was produced is judged from
    ''' adm_sql_count after the generating call.
    ''' </summary>
    Private Sub gen_sql(ByRef include_title As Boolean)

		Dim Descr As Boolean
		On Error GoTo errhand
		
		Dim mand_missing As String
		
        If dbug Then
            mod_trace("adm_gen_sql", "---------->", "Gen SQL for " & Me.Text, "", "", "", "", "", "")
        End If

		' In "new" mode, a first call with the mandatory-check flag set returns a list of missing
		' mandatory parameters; if the list is non-empty, the user is told, adm_sql_count is
		' zeroed and nothing is generated.
		If Mode = "new" Then
            mand_missing = adm_gen_ddl_fromgrid_obj(db, "", adm, include_title, Descr, True, Mode, tsstatmsg, comabort, "p", 0, 0, 0, True, False)
            If Len(mand_missing) > 0 Then
                MsgBox("The following mandatory parameters have not been given" & vbNewLine & mand_missing)
                adm_sql_count = 0
				Exit Sub
			End If
		End If
		
		' The count is reset before generation, so a stale value from an earlier run cannot mask
		' an empty result.
		adm_sql_count = 0
		Descr = (Mode = "redef")
		'Get the sql
		If (Mode = "new") Or (Mode = "redef") Then
			Descr = (Mode = "redef")
            Call adm_gen_ddl_fromgrid_obj(db, "", adm, include_title, Descr, True, Mode, tsstatmsg, comabort, "p", 0, 0, 0, False, False)
		Else
            Call adm_gen_ddl_fromgrid_alter_obj(db, db.db_group, "", adm, include_title, True, tsstatmsg, comabort)

		End If
		
		' A zero count in "alt" mode is reported as no changes; in other modes it is reported as
		' no SQL.
		If adm_sql_count = 0 Then
			If Mode = "alt" Then
				MsgBox("You haven't made any changes")
			Else
				MsgBox("There is no SQL to run")
			End If
            Exit Sub
		End If

		Exit Sub
		
errhand: 
		err_msg_simple(ADM_TAB & "gensql", Err.Description, "")
		
	End Sub
    ''' <summary>
    ''' Shows the parameter's description in the status strip, replaced by a fixed hint for a list
    ''' parameter whose Special_Type is "s".
    ''' </summary>
    Private Sub set_description(ByVal admp As admparm)
        If admp Is Nothing Then Exit Sub

        tsstatmsg.Text = admp.Desc
        If admp.Special_Type = "s" And admp.ParmType = "l" Then
            tsstatmsg.Text = "Select a schema from the drop-down box, or enter a new one"
        End If
    End Sub
	''' <summary>
	''' Saves the window position, clears the data rows of grids placed directly on each tab page,
	''' releases adm and activates dbamdi.
	''' </summary>
	Private Sub admtab_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try

            window_savepos_simple(Me, 3, 17, False, 0, 0)

			' clear all the grids
			For Each tb As TabPage In ss.TabPages
                ' Only direct children of a page are checked, so grids nested inside containers
                ' are not cleared here.
                For Each ctl As Control In tb.Controls
                    If TypeOf (ctl) Is Xceed.Grid.GridControl Then
                        If ctl IsNot Nothing Then CType(ctl, Xceed.Grid.GridControl).DataRows.Clear()
                    End If
                Next ctl
            Next tb

            adm = Nothing
            dbamdi.Activate()

        Catch excep As Exception
            err_msg_simple("admtab > admtab_FormClosed: ", excep.Message, "")

        End Try
	End Sub
	Private Sub menc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menc.Click
		Me.Close()
	End Sub
    ''' <summary>
    ''' Menu index 0 or 1 becomes case mode 1 or 2, which is applied to the entries and to the first
    ''' cell of each row in xgcol_0.
    ''' </summary>
    Private Sub mencase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencase.Click
        Try
            Dim Index As Short = mencase.GetIndex(CType(eventSender, ToolStripMenuItem))

            Call set_entry_case(adm, Index + 1)

            resize_title()

            For Each dr As Xceed.Grid.DataRow In xgcol_0.DataRows
                dr.Cells(0).Value = docase(CStr(dr.Cells(0).Value), Index + 1, False)
            Next dr

        Catch excep As Exception
            err_msg_simple("admtab > mencase_Click: ", excep.Message, "")
        End Try

    End Sub
    Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click
    End Sub
	Private Sub menh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menh.Click
		' Opens help topic 510.
		show_help((510))
	End Sub
    ''' <summary>
    ''' The menu items reuse the button handlers, so both paths behave the same.
    ''' </summary>
    Private Sub menprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprev.Click
        Call comprev_Click(comprev, New System.EventArgs())
    End Sub
	Private Sub menrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrun.Click
		Call comrun_Click(comrun, New System.EventArgs())
	End Sub
    Private Sub menselall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menselall.Click
    End Sub
    ''' <summary>
    ''' The menu index selects the transaction action passed to do_trans; setmode then updates the
    ''' menu to match the new transaction state.
    ''' </summary>
    Private Sub mentrans_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentrans.Click
        Try
            Dim index As Short = mentrans.GetIndex(CType(eventSender, System.Windows.Forms.ToolStripMenuItem))
            do_trans(db, index)
            setmode()
        Catch excep As Exception
            err_msg_simple("admtab > mentrans_Click: ", excep.Message, "")

        End Try
    End Sub

    ''' <summary>
    ''' Decides whether the delete button is shown for the current row of a column grid, and whether
    ''' its caption is "Delete Column" or "Undelete". It also records each cell's first-seen value
    ''' in its Tag. It does nothing while setting up, in "prop" mode, or when the sub-object for
    ''' index is missing.
    ''' </summary>
    Public Sub xgcol_rowchange(ByVal xgcol As Xceed.Grid.GridControl, ByVal index As Integer)
        Dim can_del As Boolean
        On Error GoTo errhand

        If settingup Then Exit Sub
        If Mode = "prop" Then Exit Sub

        If xgcol Is Nothing Then Exit Sub
        If colobj(index) Is Nothing Then Exit Sub

        If xgcol.CurrentRow Is Nothing Then Exit Sub

        Dim newrow As InsertionRow
        Dim dr As Xceed.Grid.DataRow
        Dim rowdone As String
        Dim action As String
        ' The insertion row is tagged "new"; for other rows, the Tag holds the row state read
        ' below.
        If TypeOf xgcol.CurrentRow Is InsertionRow Then
            newrow = xgcol.CurrentRow
            rowdone = "new"
            newrow.Tag = rowdone
            dr = Nothing
        Else
            dr = xgcol.CurrentRow
            rowdone = dr.Tag
        End If
        action = "D"
        Dim c As Xceed.Grid.Cell

        ' New rows, and every row in "new" or "redef" mode, can be deleted. In "alt" mode,
        ' deletion needs a non-empty DelSQL; a row already "deleted" is offered Undelete instead.
        If rowdone = "new" Or Mode = "redef" Or Mode = "new" Then
            can_del = True
        Else
            If Mode = "alt" Then
                If Len(colobj(index).DelSQL) > 0 Then
                    Select Case rowdone
                        Case "existing"
                            can_del = True
                        Case "deleted"
                            can_del = True
                            action = "Und"
                        Case "alt"
                            can_del = True
                    End Select
                End If ' Len(colobj(index).DelSQL)
            End If ' mode alt
        End If

        ' A cell's Tag is filled only while empty, so it keeps the value from the first time the
        ' row was current and later edits can be compared against it.
        If dr IsNot Nothing Then
            For Each c In dr.Cells
                If c.Tag Is Nothing Then
                    c.Tag = c.Value
                End If
            Next c
        End If

        ' The insertion row never offers delete, whatever was decided above.
        If TypeOf xgcol.CurrentRow Is Xceed.Grid.InsertionRow Then can_del = False

        comdelcol.Visible = can_del
        If can_del Then
            If action = "D" Then
                comdelcol.Text = "Delete Column"
            Else
                comdelcol.Text = "Undelete"
            End If
        End If

        Exit Sub
errhand:
        err_msg_simple("xgcol_rc", Err.Description, "")

    End Sub
    Private Sub sgcol_RowMove(ByVal eventSender As System.Object, ByVal eventArgs As String)
    End Sub
    ''' <summary>
    ''' Reacts to a new current row in a related-object list: with no current row the modify button
    ''' is hidden; otherwise the row's data is loaded and the buttons are set. It does nothing while
    ''' the list is being loaded.
    ''' </summary>
    Public Sub xglist_CurrentRow(ByVal xglist As Xceed.Grid.GridControl, ByVal index As Short)

        On Error GoTo errhand

        Dim dr As Xceed.Grid.DataRow

        If loading_relobj_list Then Exit Sub
        dr = CType(xglist.CurrentRow, Xceed.Grid.DataRow)

        If dr Is Nothing Then
            get_commod(index).Visible = False
        Else
            get_relobject_data(xglist, dr, False, Nothing)
            set_relobj_buttons(xglist, index)
        End If

        Exit Sub
errhand:
        err_msg_simple("xglist_cl", Err.Description, "")

    End Sub

End Class
