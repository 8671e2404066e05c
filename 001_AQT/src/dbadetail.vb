''' <summary>
''' Shows details for the row currently selected in the grid of the owning dbatab form f, and lets
''' the user step through that grid's rows with Previous and Next. do_prev_next reads names and ids
''' from the current row, looks up the type of the system query in ObjDetailEntry, and fills either
''' the xgDetail grid or the ec control. set_prev_next enables the menus from the row position.
''' Copy, print, select-all and save act on ec when it is visible and on the grid otherwise. f, db
''' and ObjDetailEntry must be set before navigating, because do_prev_next reads them without
''' checks.
''' </summary>
Friend Class dbadetail
    Inherits System.Windows.Forms.Form

    Public f As dbatab
    Public db As AQTDatabase
    Public dbg As AQTDBGroup
    Public ObjDetailEntry As AQTCfgObjDetailEntry
    Public query_flag As String
    Public objtype As String 'added 1.46.9
    Private gridsel As GridSelection

    ''' <summary>
    ''' Names and ids taken from the current row of f's grid by do_prev_next and passed to the fill
    ''' routines.
    ''' </summary>
    Private detail1_id, detail1, detail2, detail2_id As String
    Public button_id As String

    Private Sub do_prev_next()
        Dim ownerok As Boolean
        Dim qttype As String
        Dim qnum As Short
        Dim rowcount As String
        Dim errmsg As String

        On Error GoTo err_err
        Const routine_name As String = "detail_dpn"

        ToolStripStatusLabel1.Text = ""
        rowcount = ""
        errmsg = ""


        Dim icurrow As Integer
        icurrow = (f.getxgdata.DataRows.IndexOf(f.getxgdata.CurrentRow))
        detail1 = LTrim(CType(f.getxgdata.DataRows(icurrow).Cells(0).Value, String))


        ' datamaxcol is used as the last column index. With datamaxcol = 3, detail1 = cell 0,
        ' detail2 = cell 1, detail1_id = cell 2 and detail2_id = cell 3. With 0, cell 0 supplies
        ' both detail1 and detail1_id.
        If f.datamaxcol > 0 Then
            detail2 = CType(f.getxgdata.DataRows(icurrow).Cells(1).Value, String)

            detail1_id = CType(f.getxgdata.DataRows(icurrow).Cells(f.datamaxcol - 1).Value, String)
            detail2_id = CType(f.getxgdata.DataRows(icurrow).Cells(f.datamaxcol).Value, String)

        Else
            detail1_id = CType(f.getxgdata.DataRows(icurrow).Cells(f.datamaxcol).Value, String)
            detail2_id = ""
            detail2 = ""
        End If

        'chg 5.6.07
        If query_flag = "*" Then
            detail2 = ""
            detail1_id = detail2_id
            detail2_id = ""
        End If
        If query_flag = "@" Then
            detail2 = ""
        End If

        qnum = ObjDetailEntry.query
        ' If Get_System_Query returns Nothing, the ?. leaves qttype as Nothing, so the Else branch
        ' below is taken.
        qttype = Get_System_Query(db, qnum)?.type

        ownerok = True

        ' The flag passed to get_system_info_xg is False whenever the database has an empty
        ' dbms_owner.
        If db.dbms_owner = "" Then
            ownerok = False
        End If

        '4.1.9

        If qttype = "D" Then

            ' Type "D" fills the grid from the table contents, and the window title comes from the
            ' return value. Any message left in errmsg replaces the status text.
            Me.Text = get_tab_cont_xg(Me.xgDetail, db, "Y", 3, "", detail1, detail2, "", errmsg, 30, button_id, Me.ToolStripStatusLabel1, Me.comabort, detail1_id, detail2_id)
            ToolStripStatusLabel1.Text = errmsg

        Else

            Me.Text = get_system_info_xg(Me.xgDetail, 4, qnum, db, rowcount, detail1, detail2, "", ownerok, Me.ToolStripStatusLabel1, Me.comabort, ec, detail1_id, detail2_id, objtype)  'chg 1.46.9
            ' get_system_info_xg may fill rowcount itself. When it is left empty, the status falls
            ' back to the number of grid rows.
            If Len(rowcount) = 0 Then
                ToolStripStatusLabel1.Text = format_word("object", xgDetail.DataRows.Count) & " displayed"
            Else
                ToolStripStatusLabel1.Text = rowcount
            End If
            ' Only types X, W and Q show ec. This visibility then decides the routing for copy,
            ' print and select-all, and which menus Activated shows.
            If qttype = "X" Or qttype = "W" Or qttype = "Q" Then
                ec.Visible = True
            Else
                ec.Visible = False
            End If


        End If

        Exit Sub

err_err:
        err_msg_simple(routine_name, Err.Description)
    End Sub
    Private Sub set_prev_next()
        Dim currow As Integer
        On Error GoTo err_err
        Const routine_name As String = "detail_spn"

        ' Without an owning form there are no rows to step through, so both directions stay
        ' disabled.
        If f Is Nothing Then
            menprev.Enabled = False
            mennext.Enabled = False
            Exit Sub
        End If


        currow = (f.getxgdata.DataRows.IndexOf(f.getxgdata.CurrentRow))
        ' With 5 rows, row 0 disables Previous only and row 4 disables Next only. A single row
        ' disables both.
        menprev.Enabled = currow > 0
        mennext.Enabled = currow < f.getxgdata.DataRows.Count - 1

        Exit Sub

err_err:
        err_msg_simple(routine_name, Err.Description)
    End Sub
    Private Sub dbadetail_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        set_prev_next()
        ' These menus act only on ec, so they follow its visibility, which do_prev_next may have
        ' changed.
        menefile.Visible = ec.Visible
        menedw.Visible = ec.Visible

    End Sub
    Private Sub dbadetail_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Each setup step still runs if an earlier one fails.
        On Error Resume Next
        initialise_form(Me)
        window_setpos_simple(Me, 3, 10, "ShowDetail")
        gridsel = New GridSelection
        gridsel.SetGrid(xgDetail)
        init_ec(ec)
        set_backcolor(Me, db)
        menefile.Visible = ec.Visible
        menedw.Visible = ec.Visible
        init_menubar(MainMenu1)
        set_menu_image(Me.menecopy, "copy")
        set_menu_image(Me.menep, "print")
        set_menu_image(Me.menedw, "wrap")
        set_menu_image(Me.tsmCopy, "copy")
        set_menu_image(Me.tsmPrint, "print")
        set_prev_next()

    End Sub
    Private Sub dbadetail_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed


        ' Uses the same 3, 10 arguments as window_setpos_simple in Load, so the saved position is
        ' the one restored next time.
        window_savepos_simple(Me, 3, 10, False)

    End Sub
    Sub menecopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menecopy.Click, tsmCopy.Click
        Try

            If ec.Visible Then
                ec.Copy()
                do_copy_msg(ToolStripStatusLabel1)
            Else
                ' Copies from the grid, passing gridsel so the current selection can be used.
                do_copy_new_xg(xgDetail, Me.ToolStripStatusLabel1, Me, False, gridsel, False, False, False)
            End If

        Catch ex As Exception
            err_msg_simple("detail_copy", ex.Message)

        End Try
    End Sub
    Sub menedw_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menedw.Click

        menedw.Checked = Not menedw.Checked
        ec.WordWrap = menedw.Checked

    End Sub
    Sub menefile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menefile.Click

        ec_copy_file(ec, dlgSave)

    End Sub
    Sub menep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menep.Click, tsmPrint.Click
        Try
            If ec.Visible() = True Then
                ec.PrintPreview()
            Else
                Grid_Print(xgDetail)
            End If
        Catch ex As Exception
            err_msg_simple("detail_print", ex.Message)

        End Try
    End Sub
    Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        Me.Close()
    End Sub
    Sub mennext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennext.Click

        Dim currow As Integer
        currow = (f.getxgdata.DataRows.IndexOf(f.getxgdata.CurrentRow))
        If currow < f.getxgdata.DataRows.Count - 1 Then
            ' Moving CurrentRow in f's grid is what makes do_prev_next read the new row. The menu
            ' state is refreshed first for the new position.
            f.getxgdata.CurrentRow = f.getxgdata.DataRows(currow + 1)
            set_prev_next()
            do_prev_next()
        End If

    End Sub
    Sub menprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprev.Click

        Dim currow As Integer
        currow = (f.getxgdata.DataRows.IndexOf(f.getxgdata.CurrentRow))
        If currow > 0 Then
            ' Mirrors mennext_Click one row back. Both bounds checks are repeated here in case the
            ' menu state is stale.
            f.getxgdata.CurrentRow = f.getxgdata.DataRows(currow - 1)
            set_prev_next()
            do_prev_next()
        End If

    End Sub
    Sub mensall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tsmSelectAll.Click, mensall.Click
        Try
            If ec.Visible() = True Then
                ec.SelectAll()
            Else

                ' Exceptions from either select-all path are discarded, so a failure leaves the
                ' selection unchanged without a message.
                gridsel.SelectAll()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
        ' Shows the full status text in a message box owned by dbamdi, useful when the label text
        ' is cut off.
        msg_box((ToolStripStatusLabel1.Text), My.Forms.dbamdi)
    End Sub

    Private Sub xgDetail_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgDetail.CurrentCellChanged

        Try
            ' The event can fire before Load has created gridsel, so nothing is tracked until
            ' then.
            If (Not gridsel Is Nothing) Then
                ' With Shift held, the new cell ends the range begun earlier. Otherwise it starts
                ' a new selection.
                If My.Computer.Keyboard.ShiftKeyDown Then
                    gridsel.EndSelection()
                Else
                    gridsel.StartSel()
                End If
            End If

        Catch ex As Exception

        End Try
        Exit Sub

    End Sub

    Private Sub xgDetail_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgDetail.CurrentColumnChanged

        Dim columnidx As Int16
        Try

            If xgDetail.CurrentColumn Is Nothing Then Exit Sub
            columnidx = (xgDetail.Columns.IndexOf(xgDetail.CurrentColumn))
            If columnidx = 0 Then Exit Sub

        Catch ex As Exception

        End Try
        Exit Sub

    End Sub


End Class
