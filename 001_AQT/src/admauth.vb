' Manages database authorities in an editable grid and turns the user's changes into GRANT and
' REVOKE SQL. setvars is the entry point. It loads the admin definition into an admobj, reads the
' passed parameters, sets up the labels, the show buttons and the skeleton SQL, builds the grid
' columns and fills the rows. Each authority cell holds the value it was loaded with in Tag and
' the edited value in Value, and the cell-change handlers compare the two to mark rows "alt" and
' colour changed cells. Preview and Run both call gen_sql, which fills the shared adm_sql array.
' Run executes a single statement directly or passes several to dbalog, and process_results then
' copies Value into Tag for each statement whose result is "OK".
Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports Xceed.Utils.Collections
Partial Friend Class admauth
	Inherits System.Windows.Forms.Form
	Dim db As AQTDatabase
	''' <summary>
	''' Group of the connection; setvars takes it from db.db_group right after db is assigned.
	''' </summary>
	Dim dbg As AQTDBGroup
	Dim objtype As String
	''' <summary>
	''' Set to 3 in setvars and passed to adm_setup_grid_mult_xg when the grid columns are built.
	''' </summary>
	Dim modeindex As Short
	Dim f As dbatab
	''' <summary>
	''' Set around the write-back of the filter text in populate_grid, so txtfilter_TextChanged does
	''' not filter the grid a second time.
	''' </summary>
	Dim do_not_do_filter As Boolean
	''' <summary>
	''' Value 0, 1 or 2, chosen by the _optgen buttons and passed to gen_sql. setvars starts it at
	''' 0.
	''' </summary>
	Dim gen_mode As Short
	''' <summary>
	''' True when the first parameter with a Special_Type of "u" or "n" is an "n"; username and
	''' usertype are then taken from adm.Item(1) and adm.Item(2).
	''' </summary>
	Dim user_mode As Boolean
	Dim username As String
	Dim usertype As String
    ''' <summary>
    ''' 1-based index into adm.Parameters of the "an" parameter, so edits to txtauthname can be
    ''' written back into that parameter's Value.
    ''' </summary>
    Dim authname_parmno As Short
	''' <summary>
	''' Skeleton statements from adm.sql(1) and adm.sql(2), already run through adm_get_sql_obj.
	''' menviewg_Click lets the user edit them before the next gen_sql.
	''' </summary>
	Dim skelsql_grant As String
	Dim skelsql_revoke As String
	''' <summary>
	''' Entry 0, 1 or 2 holds the action text for _comshow_0, _comshow_1 or _comshow_2, taken from
	''' the even-numbered items of adm.Auth_buttons.
	''' </summary>
	Dim button_action(2) As String
	Dim adm As admobj
    ''' <summary>
    ''' Rectangular cell-selection helper, created in admauth_Load. ChangeAccess and the select
    ''' menus read its start and end rows and columns.
    ''' </summary>
    Private gridsel As GridSelection
    ''' <summary>
    ''' True while setvars builds and fills the grid, so the cell-change handlers ignore the values
    ''' written during loading.
    ''' </summary>
    Private gridLoading As Boolean
    ''' <summary>
    ''' Grid index of the current column, stored by xg_CurrentCellChanged and used by
    ''' dataRowTemplate1_CellValueChanged to pick the cell to compare.
    ''' </summary>
    Private previousCol As Integer

    ''' <summary>
    ''' Grid index of the first authority column, from which xg_CurrentCellChanged colours cells; 0
    ''' when no "a" column exists.
    ''' </summary>
    Private first_authcol As Short

    ''' <summary>
    ''' Builds the SQL from the grid rows, the skeletons, the mode and the trimmed txtauth text. The
    ''' statements go into the shared adm_sql array and adm_sql_count, which comprev_Click and
    ''' comrun_Click read next. Abort is enabled only while the statements are generated.
    ''' </summary>
    Private Sub gen_sql(ByRef gen_mode As Short)
        Try
            comabort.Enabled = True
            adm_gen_auth_fromgrid_xg(db, dbg, xg, adm, gen_mode, user_mode, "", username, usertype, Trim(txtauth.Text),
                                     skelsql_grant, skelsql_revoke, Me.ToolStripStatusLabel1)
            comabort.Enabled = False
        Catch ex As Exception
            Call err_msg_simple("admauth > gen_sql: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid, either from the definition's queries with the filter applied or through
    ''' xgload. It then shows the filter text without triggering a second filter pass.
    ''' </summary>
    Private Sub populate_grid(ByRef filter_Renamed As String)
        ' ==============================================================
        ' Populate grid for objects
        ' ==============================================================
        Try
            Dim wc As String = ""
            Dim criteria As String = ""
            ' Without queries, xgload is called with False, because wc is still empty at this
            ' point.
            If adm.queries.Count > 0 Then
                ToolStripStatusLabel1.Text = "Populating data for the grid"
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                comref.Enabled = False
                Call adm_populate_grid_auth_xg(db, xg, criteria, adm, Me.ToolStripStatusLabel1, Me.comabort, False, filter_Renamed)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                comref.Enabled = True
            Else
                xgload(Len(wc) > 0)
            End If
            ' The flag stops txtfilter_TextChanged from running do_filter_xg on the text written
            ' back here.
            do_not_do_filter = True
            txtfilter.Text = filter_Renamed
            do_not_do_filter = False
            InsertionRow1.ReadOnly = False
            ' Column resizing is skipped for 1000 rows or more.
            If xg.DataRows.Count < 1000 Then resize_grid_xg(xg, 1.4)

        Catch ex As Exception
            Call err_msg_simple("admauth > populate_grid: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the first query, then computes each grid column's value for every fetched row from that
    ''' column's parameter source, given the row's values. It first evaluates up to four items of
    ''' the query into sql_parms_value. Errors jump to errh, which reports them and then falls into
    ''' closeq to close the query.
    ''' </summary>
    Private Sub populate_grid_fromquery()
        '==========================================================================
        'Populate the grid using the queries
        'Version 5 - do this with an additional query below, just like admlike.frm
        '            Populate all values (do not just change them)
        '==========================================================================
        Dim k As Short
        On Error GoTo errh

        Dim source As String
        Dim adm_parm As admparm
        Dim adm_query As admquery
        Dim firstrow_changed As Boolean
        Dim column_names() As String
        Dim parmvalue As String
        Dim i, j As Short
        Dim procok As Boolean
        Dim q1 As aqtdbinterface.aqtquery
        Dim err_msg As String
        Dim row As Integer
        Dim words() As String
        Dim dummy As Boolean

        firstrow_changed = False
        q1 = Nothing
        procok = False
        err_msg = ""

        If adm.queries.Count = 0 Then Exit Sub
        adm_query = adm.queries(1)
        ' An empty SQL text from the first query means there is nothing to load, so the grid is
        ' left as it is.
        source = adm_query.get_sql(db, dbg, False)
        If Len(source) = 0 Then Exit Sub

        '**************************************************
        'Get parms values from the first query
        '**************************************************
        For i = 1 To 4
            If adm_query.Item(i) <> "" Then
                sql_parms_value(i) = adm_gen_sql_obj(db, adm_query.Item(i), adm, firstrow_changed, dummy, 0, Nothing, Nothing,
                                                     False, False, 1, Nothing, Nothing, 0, False)
            End If
        Next i

        Call xg.SelectedRows.Clear()
        row = 0
        ' "P" mode opens q1 for fetching and returns the column count in k.
        Call do_sql_new(db, source, opt.maxrows(db), opt.maxcol(db), Nothing, "P", procok, err_msg, k, False, Me.ToolStripStatusLabel1, Me.comabort, q1,
                        True, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True,
                        False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
        If Not procok Then GoTo errh
        If k = 0 Then Exit Sub
        ' Arrays are sized 0..k and used from index 1, matching the 1-based column numbers of the
        ' query.
        ReDim words(k)
        ReDim column_names(k)
        For i = 1 To k
            column_names(i) = q1.Columns(i).colname
        Next i
        Do While q1.FetchOne(words, opt.maxcol(db), Nothing, False,
                             False, True, False, False, True, "", "", "", False, False) = SQL_SUCCESS
            row += 1
            For j = 1 To k
                ' Null columns become empty strings before they are handed to adm_gen_sql_obj.
                If words(j) Is Nothing Then words(j) = ""
            Next j
            ' Parameter i feeds grid column i-1, because parameters are 1-based and columns are
            ' 0-based; column 0 is never computed here.
            For i = 2 To xg.Columns.Count
                If adm.ParmOK(i) Then
                    adm_parm = adm.Parameters(i)
                    parmvalue = adm_gen_sql_obj(db, adm_parm.source, adm, firstrow_changed,
                        dummy, 0, Nothing, Nothing, False, False, 1, words, column_names, k, False)

                    ' row counts fetched rows from 1, so fetched row 1 goes into DataRows(0). The
                    ' grid must already hold that many rows, or the assignment raises an error and
                    ' control goes to errh.
                    xg.DataRows(row - 1).Cells(i - 1).Value = parmvalue
                End If
            Next i
        Loop
closeq:
        If Not q1 Is Nothing Then
            q1.CloseQuery("pop_grid", True)
            q1 = Nothing
        End If
        Exit Sub
errh:
        Call err_msg_simple("popgrid", Err.Description, "")
        GoTo closeq
    End Sub
    ''' <summary>
    ''' For every generated statement whose result is "OK", makes the cell's current value its new
    ''' baseline. source_num1 and source_num2 are 1-based row and column numbers; for example 3 and
    ''' 5 point at DataRows(2).Cells(4). That cell's Tag takes its Value and its highlight is
    ''' cleared. Statements that failed keep their cells marked. Positions outside the grid are
    ''' skipped.
    ''' </summary>
    Public Sub process_results()
        ' ==========================================
        ' Process SQL results
        ' ==========================================

        Dim row As Short
        Dim col As Short
        Dim sql_no As Short

        On Error GoTo errh
        For sql_no = 1 To adm_sql_count
            If adm_sql(sql_no).result = "OK" Then
                row = adm_sql(sql_no).source_num1 - 1
                col = adm_sql(sql_no).source_num2 - 1
                If row >= 0 And row < xg.DataRows.Count And col >= 0 And col < xg.Columns.Count Then
                    xg.DataRows(row).Cells(col).Tag = xg.DataRows(row).Cells(col).Value
                    xg.DataRows(row).Cells(col).ResetBackColor()
                End If
            End If
        Next sql_no
        Exit Sub
errh:
        Call admauth_err_msg("procres", Err.Description)
    End Sub
	''' <summary>
	''' Adds the "admauth: " prefix to the place name and passes both on to err_msg_simple.
	''' </summary>
	Private Sub admauth_err_msg(ByRef place As String, ByRef errcode As String, Optional ByRef v As String = "")
		Call err_msg_simple("admauth: " & place, errcode, v)
	End Sub
	Private Sub set_caption()
	End Sub
    ''' <summary>
    ''' Creates one grid column per admin parameter in order. Parameters of type "c" get the "b"
    ''' style, and each column is read-only when its parameter says so.
    ''' </summary>
    Private Sub unused_setup_grid()
        '*********************************************
        'Set up the grid
        '*********************************************
        Dim adm_parm As admparm
        Dim p As Short
        Try
            Call grid_setup_xg(xg, True, True, "simple")
            p = 0

            For Each adm_parm In adm.Parameters
                p = p + 1
                Select Case adm_parm.ParmType
                    Case "c"
                        Call grid_setcols_xg(xg, adm_parm.parmname, "", False, "b", "", adm_parm.ReadOnly_Renamed, True, "", True, "")

                    Case Else
                        Call grid_setcols_xg(xg, adm_parm.parmname, "", False, "", "", adm_parm.ReadOnly_Renamed, True, "", True, "")
                End Select

            Next adm_parm
        Catch ex As Exception
            Call err_msg_simple("admauth > setup_grid: ", ex.Message, "")
        End Try
    End Sub
	''' <summary>
	''' Prepares the form for one admin action: state, labels, buttons, SQL skeletons, grid columns
	''' and data, in that order. If the definition cannot be loaded, the user is told and the form
	''' is never shown. gridLoading stays True until the grid is filled, so the cell-change handlers
	''' ignore the loading.
	''' </summary>
	Public Sub setvars(ByRef indb As AQTDatabase, ByRef action_number As Short, ByRef pass_parms() As String, ByRef in_f As dbatab, ByRef in_objtype As String, ByVal right_grid As String)
        ' ===========================================================
        ' Set up local variables and do everything to get started
        ' ===========================================================
        Dim p, i As Short
        Dim posoption As String
        Dim reasonable As Boolean
        Dim dummy As Boolean
        Dim dummy2 As Boolean
        Dim filter_Text As String
        Dim adm_parm As admparm

        On Error GoTo errh
        dummy = False
        posoption = ""
        db = indb
        dbg = db.db_group
        f = in_f
        objtype = in_objtype
        modeindex = 3          'mode for admin grid sql 3 = auth
        gen_mode = 0           'Change
        gridLoading = True

        adm = New admobj
        ' On failure the sub returns before Me.Show, so no window appears.
        If Not adm.get_parms(dbg, db, action_number, True, False, True, True, 0, True) Then
            MsgBox("AQT admin component cannot find the definition of object ")
            Exit Sub
        End If

        '***********************************************
        'Get the runtime parameter values passed
        'into this function
        '***********************************************
        Call adm_get_passparms(adm, pass_parms, right_grid)
        ' Only the first parameter with a Special_Type of "u" or "n" counts. "u" gives the label
        ' word "on"; "n" gives "to" and switches to user mode.
        For Each adm_parm In adm.Parameters
            Select Case adm_parm.Special_Type
                Case "u"
                    user_mode = False
                    posoption = "on"
                    Exit For
                Case "n"
                    user_mode = True
                    username = adm.Item(1)
                    usertype = adm.Item(2)
                    posoption = "to"
                    Exit For
            End Select
        Next adm_parm

        p = 0
        For Each adm_parm In adm.Parameters
            p = p + 1
            Select Case adm_parm.Special_Type
                ' The "an" parameter's source is evaluated to fill txtauthname, and its position
                ' is kept so later edits reach the parameter.
                Case "an" 'authname
                    Me.txtauthname.Text = adm_gen_sql_obj(db, adm_parm.source, adm, dummy, dummy2, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0,
                                          False)
                    authname_parmno = p   'save for later when user modifies the value
                    adm_parm.Value = txtauthname.Text
            End Select
        Next adm_parm
        ' Without an authority name, the name box is hidden and no preposition is added to the
        ' default caption.
        If txtauthname.Text = "" Then
            posoption = ""
            txtauthname.Visible = False
        End If
        If adm.Caption = "" Then
            Me.Label1.Text = "Grant authorities " & posoption
        Else
            Me.Label1.Text = adm.Caption
        End If
        '*********************************************************
        'Get button titles and call to SQL from adm object parms
        '*********************************************************
        words_count = splitup_line_simple(adm.Auth_buttons, ",", 8, words, True, False, False, False, "",
                                          False, False, False)
        If words_count >= 2 Then
            For p = 1 To 6 Step 2
                ' Only the label positions 1, 3 and 5 lose a leading "show " (any case).
                If words(p).ToLower.StartsWith("show ") Then
                    words(p) = Trim(Mid(words(p), 6))
                End If
            Next p
            Me._comshow_0.Text = words(1)
            button_action(0) = words(2)
            _comshow_0.Visible = True
            If words_count > 5 Then
                Me._comshow_2.Text = words(5)
                button_action(2) = words(6)
                _comshow_2.Visible = True
            Else
                _comshow_2.Visible = False
            End If

            If words_count > 3 Then
                Me._comshow_1.Text = words(3)
                button_action(1) = words(4)
                _comshow_1.Visible = True
            Else
                _comshow_1.Visible = False
            End If
        End If


        '***********************************************************************
        'Get the SQL skeleton for general, grant all and revoke all from
        '***********************************************************************
        skelsql_grant = (CType(adm.sql(1), admsql)).sql
        skelsql_grant = adm_get_sql_obj(dbg, skelsql_grant, adm)
        skelsql_revoke = (CType(adm.sql(2), admsql)).sql
        skelsql_revoke = adm_get_sql_obj(dbg, skelsql_revoke, adm)

        ' For aqt_type "Y", the <database> placeholder is filled with the logon database now, not
        ' at generation time.
        If db.aqt_type = "Y" Then    'special AQT special authorities
            skelsql_grant = Replace(skelsql_grant, "<database>", db.logon_database)
            skelsql_revoke = Replace(skelsql_revoke, "<database>", db.logon_database)
        End If
        Me.Text = db.Name & " - " & adm.title

        ' Refresh needs queries to reload from, so it is hidden without them.
        If adm.queries.Count = 0 Then
            comref.Visible = False
        End If

        ' Showing the form here fires admauth_Load, which runs after db is already set.
        Me.Show()
        Call adm_setup_grid_mult_xg(db, xg, adm, modeindex, Me.ToolStripStatusLabel1, Me.comabort, True, False, Nothing, True, False)
        p = 0
        first_authcol = -1
        ' p counts only columns whose Tag is an admparm. first_authcol is set at the first column
        ' with Special_Type "a", or 0 when there is none. xg_CurrentCellChanged colours cells from
        ' that index onward.
        For Each xcol As Xceed.Grid.Column In xg.Columns
            ' p counts only columns whose Tag is an admparm. first_authcol is set at the first
            ' column with Special_Type "a", or 0 when there is none.
            ' xg_CurrentCellChanged colours cells from that index onward.
            If TypeOf (xcol.Tag) Is admparm Then
                If DirectCast(xcol.Tag, admparm).Special_Type = "a" Then
                    If first_authcol < 0 Then first_authcol = p
                    ' Authority columns cannot be sorted; the other parameter columns can.
                    xcol.CanBeSorted = False
                Else
                    xcol.CanBeSorted = True
                End If
                p = p + 1
            End If
        Next
        If first_authcol < 0 Then first_authcol = 0
        ColumnManagerRow1.AllowSort = True

        ' The grantor frame is shown only for aqt_type "3" and "I", with the caption "Grantor" for
        ' "I".
        frmauth.Visible = db.aqt_type = "3" Or db.aqt_type = "I"
        If db.aqt_type = "I" Then frmauth.Text = "Grantor"
        ' optauthname carries this value between openings; admauth_FormClosed saves it again.
        txtauth.Text = optauthname

        Call set_caption()

        'Check if any "G" parameters or even if there
        'are any grantable parms at all
        reasonable = False
        p = 0
        For Each adm_parm In adm.Parameters
            p = p + 1
            If adm_parm.ParmType = "l" Then
                For i = 1 To adm_parm.num_datavals
                    If adm_parm.get_dataval_array_dispval(i) = "G" Then
                        reasonable = True
                        Exit For
                    End If

                Next i
            End If
        Next adm_parm
        Me._comgrant_1.Visible = reasonable
        conG.Visible = reasonable

        xg.SelectedRows.Clear()
        ' The parent tab's filter is used only when the definition asks for it.
        If adm.DoFilter Then
            filter_Text = f.txtfilter.Text
        Else
            filter_Text = ""
        End If
        Call populate_grid(filter_Text)
        ' An empty grid with at least one show button prompts the user to add entries.
        If xg.DataRows.Count = 0 And Me._comshow_0.Visible Then
            posoption = _comshow_0.Text
            If Me._comshow_1.Visible Then
                posoption = posoption & " or " & _comshow_1.Text
            End If
            MsgBox("There are no existing authorities" & IIf(txtauthname.Text <> "", " for " & txtauthname.Text, "") & ". Use " & ControlChars.Quote & "Add to grid" & ControlChars.Quote & " to add some entries to the grid.")
        End If
        ' The first two cells of the insertion row stay editable so new entries can be typed in.
        InsertionRow1.Cells(0).ReadOnly = False
        InsertionRow1.Cells(1).ReadOnly = False
        gridLoading = False
        Exit Sub
errh:
        Call err_msg_simple("auth_setvars", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Sets the shared abort flag and cancels the query named by the button's Tag.
    ''' </summary>
    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        abort = True
        Database.AbortQuery(db, CStr(Me.comabort.Tag))
    End Sub
    ''' <summary>
    ''' Only the grid rows are removed; no SQL is generated or run.
    ''' </summary>
    Private Sub comclear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comclear.Click
        xg.DataRows.Clear()
    End Sub
	Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
		Me.Close()
	End Sub
    ''' <summary>
    ''' Generates the statements for the current mode and shows them in a text window without
    ''' running them. The status text is restored afterwards.
    ''' </summary>
    Private Sub comprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comprev.Click
        ' ===================================================================================================================
        'Replace database and user in the SQL and display
        ' ===================================================================================================================
        Dim s1 As String

        Try

            Call gen_sql(gen_mode)
            ' gen_sql produced nothing, so there is nothing to show.
            If adm_sql_count = 0 Then Exit Sub

            s1 = ToolStripStatusLabel1.Text
            ToolStripStatusLabel1.Text = s1 & ". Displaying results...."

            Call msg_box(adm_sql_from_array(db, False), Me, "Generated SQL", False, True,
                            False, False, Nothing, True,
                            db, True, 0, regtype <> "X", False, "", False)

            ToolStripStatusLabel1.Text = s1
        Catch ex As Exception
            Call err_msg_simple("admauth > comprev_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub comref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comref.Click
        Call populate_grid((Me.txtfilter.Text))
    End Sub

    ''' <summary>
    ''' Restores every authority cell of each "alt" row to its loaded value (Tag) and clears the row
    ''' mark. Grid column col is matched to parameter col+1, so columns must stay in parameter
    ''' order. Non-authority cells keep their edits.
    ''' </summary>
    Private Sub comreset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comreset.Click
        ' ---------------------------------------
        'Reset all changed values on the grid
        ' ---------------------------------------
        Dim row, col As Short
        Try
            For row = 0 To xg.DataRows.Count - 1
                If xg.DataRows(row).Tag = "alt" Then
                    xg.DataRows(row).Tag = ""
                    For col = 0 To xg.Columns.Count - 1
                        If adm.Parameters(col + 1).Special_Type = "a" Then
                            If xg.DataRows(row).Cells(col).Tag <> xg.DataRows(row).Cells(col).Value Then
                                xg.DataRows(row).Cells(col).Value = xg.DataRows(row).Cells(col).Tag
                                xg.DataRows(row).Cells(col).ResetBackColor()
                            End If
                        End If
                    Next col
                End If
            Next row

        Catch ex As Exception
            Call err_msg_simple("admauth > comreset_Click: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Generates the statements and runs them. A single statement runs directly. Two or more go to
    ''' the dbalog form, which receives this form as calling_admauth. The button is only enabled
    ''' when regtype is "X".
    ''' </summary>
    Private Sub comrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrun.Click
        Dim number_of_rows As Integer
        Dim sql_no As Short
        Try
            Dim procok As Boolean = False
            Dim err_msg As String = ""
            gen_sql(gen_mode)
            If adm_sql_count = 0 Then Exit Sub

            ' More than 1000 statements are cut to the first 1000 after the warning.
            If adm_sql_count > 1000 Then
                MsgBox("There is a limit of 1000 grant/revoke statements")
                adm_sql_count = 1000
            End If

            ' The statements are copied into the shared words array, and their results are cleared
            ' so process_results sees only this run's outcome.
            words_count = adm_sql_count
            For sql_no = 1 To adm_sql_count
                words(sql_no) = adm_sql(sql_no).sql
                adm_sql(sql_no).result = ""
            Next sql_no


            If words_count = 1 Then
                ' "N" mode runs the statement without a result set. Its outcome is recorded in
                ' adm_sql(1).result, so process_results updates the cell only on "OK".
                Call do_sql_new(db, words(1), opt.maxrows(db), opt.maxcol(db), Nothing,
                                "N", procok, err_msg, number_of_rows, False, ToolStripStatusLabel1, comabort, Nothing,
                                False, False, True, False, False, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, True,
                                False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, Nothing, Nothing, Nothing, "")
                If procok Then
                    ToolStripStatusLabel1.Text = "SQL Processed OK"
                    adm_sql(1).result = "OK"
                Else
                    ToolStripStatusLabel1.Text = Replace(err_msg, vbNewLine, " ")
                    adm_sql(1).result = err_msg
                End If
                Call process_results()
            Else
                ' dbalog is set to run the statements in the grid with ";" as separator, marked as
                ' coming from this form.
                dbalog_file = False
                dbalog_run = True
                dbalog.dbasql_called = Nothing
                dbalog.syntaxonly = False
                dbalog.smode = "S"
                dbalog.from_admauth = True
                dbalog.calling_admauth = Me
                dbalog.db = db
                dbalog.loadgrid_xg(";", False, False)
                dbalog.Show()
            End If


        Catch ex As Exception
            Call err_msg_simple("admauth > comrun_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds rows from the action stored for show button index. A number, or "S" followed by a
    ''' number (for example "S12"), is resolved by adm_get_sql2 and used to add users. "0" does
    ''' nothing. Any other text is passed as the object type to the schema selection dialog, and the
    ''' objects picked there are added.
    ''' </summary>
    Private Sub comshow_Click(ByVal index As Integer)
        'comshow(0) = get 0 = users
        'comshow(1) = get 0 = groups
        'comshow(2) = get 0 = roles

        Dim numeric_option As Boolean
        Dim selection As String
        Dim value As String

        On Error GoTo errh
        selection = button_action(index)
        If IsNumeric(selection) Then
            numeric_option = True
            ' Under Option Strict Off the string is compared as a number, so "0" ends the click.
            If selection = 0 Then Exit Sub
        Else
            'Check if we have an SQL statement
            If selection.Substring(0, 1) = "S" Then    'SQL
                value = Mid(selection, 2)
                If value <> "" And IsNumeric(value) Then
                    numeric_option = True
                End If
            End If
        End If


        If numeric_option Then
            ' Both the plain number and the "S" form go to adm_get_sql2 unchanged.
            value = adm_get_sql2(db, selection)
            Call adm_populate_users_xg(db, xg, value, adm, Me.ToolStripStatusLabel1, Me.comabort, False, "", "")
        Else
            ' The dialog is set up through shared variables before it is shown, and its result
            ' comes back through dbanewtab_tabname and dbanewtab_tablelist.
            dbanewtab_tabonly = False
            dbanewtab_schemaonly = True
            dbanewtab_comfrom = "A"
            dbanewtab_type = selection         'U=user; G=group; R=roles


            dbanewtab.db = db
            dbanewtab.showdblist = False
            dbanewtab.allow_diffdb = False
            dbanewtab.dbg = dbg
            dbanewtab.title = "Select Schema"
            dbanewtab.ShowDialog(dbamdi)
            ' An empty result means the dialog was cancelled, and the grid is left alone.
            If Len(dbanewtab_tabname) > 0 Then
                Call adm_populate_tables_xg(db, xg, dbanewtab_tabname, dbanewtab_tablelist, adm, Me.ToolStripStatusLabel1, Me.comabort, False, "")
            End If
        End If
        Me.comabort.Enabled = False
        If xg.DataRows.Count < 1000 Then resize_grid_xg(xg, 1.4)
        Exit Sub
errh:
        Call err_msg_simple("comshow", Err.Description, "")
    End Sub


    ''' <summary>
    ''' The transaction state may have changed elsewhere while the form was inactive, so the menus
    ''' are refreshed each time it is activated.
    ''' </summary>
    Private Sub admauth_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		setmode()
	End Sub
    ''' <summary>
    ''' Inside a transaction, _mentrans_0 is disabled and _mentrans_1 and _mentrans_2 are enabled;
    ''' outside one it is the reverse. Before setvars sets db, nothing is changed.
    ''' </summary>
    Public Sub setmode()
        ' ======================================================================
        ' Set menu if not in or in transaction or batch mode depending on
        ' Whether we have an AQTDatabase in batch mode
        ' ======================================================================
        If db Is Nothing Then Exit Sub
        If db.dbobj.InTransaction Then
            Me._mentrans_0.Enabled = False
            Me._mentrans_1.Enabled = True
            Me._mentrans_2.Enabled = True
        Else
            Me._mentrans_0.Enabled = True
            Me._mentrans_1.Enabled = False
            Me._mentrans_2.Enabled = False
        End If
    End Sub
    Private Sub admauth_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Call initialise_form(Me)
            Call set_backcolor((Me), db)
            ' Running SQL is only possible for regtype "X"; preview stays available.
            Me.comrun.Enabled = (regtype = "X")
            Me.menrun.Enabled = (regtype = "X")
            ' The selection helper must exist before any handler that reads gridsel runs.
            gridsel = New GridSelection(False)
            gridsel.SetGrid(Me.xg)

            xg.SingleClickEdit = True
            DirectCast(xg.DataRowTemplate, Xceed.Grid.DataRow).FitHeightToEditors = True
            Me.InsertionRow1.FitHeightToEditors = True

            xg.FixedFooterRows.Insert(0, New SpacerRow)

            Call menu_set_image(conY, "OK")
            Call set_menu_image(conG, "grant")
            Call set_menu_image(conN, "cancel")

            Call window_setpos_simple(Me, 3, 22, "ManageAuthorities", False, False, 0, 0, 0, 0, False)

        Catch ex As Exception
            Call err_msg_simple("admauth > admauth_Load: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the txtauth text in optauthname for the next opening, saves the window position and
    ''' returns focus to the main window.
    ''' </summary>
    Private Sub admauth_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            adm = Nothing
            optauthname = Me.txtauth.Text
            Call window_savepos_simple(Me, 3, 22, False, 0, 0)
            dbamdi.Activate()
        Catch ex As Exception
            Call err_msg_simple("admauth > admauth_FormClosed: ", ex.Message, "")
        End Try
    End Sub
	Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
		Me.Close()
	End Sub
	Private Sub menh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menh.Click
		Call show_help(513)
	End Sub
    ''' <summary>
    ''' The menu item simply repeats the button's action.
    ''' </summary>
    Private Sub menprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprev.Click
        comprev_Click(Me.comprev, New System.EventArgs())
    End Sub
    Private Sub menrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrun.Click
        comrun_Click(comrun, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Selects every row within the column range of the current selection. Called from the button,
    ''' and from the menu through menselc_Click.
    ''' </summary>
    Private Sub menselrow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comall.Click
        'This is called both on the menu or the right-button
        Try
            Dim startcol As Integer = gridsel.GetStartCol
            Dim endcol As Integer = gridsel.GetEndCol

            gridsel.ResetSelection()
            gridsel.SetSelection(0, xg.DataRows.Count - 1, startcol, endcol)
        Catch ex As Exception
            Call err_msg_simple("admauth > menselrow_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the menu index to do_trans, then refreshes the transaction menus to match the new
    ''' state.
    ''' </summary>
    Private Sub mentrans_Click(ByVal index As Short)
        ' ==========================================================
        'Handle transaction menus
        ' ==========================================================
        Try
            Call do_trans(db, index)
            Call setmode()
        Catch ex As Exception
            Call err_msg_simple("admauth > mentrans_Click: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Edits a skeleton in the text-detail dialog through the shared txtdetail variable: index 0
    ''' edits the grant skeleton, any other index the revoke skeleton. The edited text is used by
    ''' the next gen_sql.
    ''' </summary>
    Public Sub menviewg_Click(ByVal index As Integer)
        'View or edit text in the grid menu - this view or edits the
        ' skeleton sql
        If index = 0 Then
            txtdetail = skelsql_grant
            dbatxtdetail.Text = "Grant SQL"
            dbatxtdetail.ShowDialog()
            skelsql_grant = txtdetail
        Else
            txtdetail = skelsql_revoke
            dbatxtdetail.Text = "Revoke SQL"
            dbatxtdetail.ShowDialog()
            skelsql_revoke = txtdetail
        End If
    End Sub
    ''' <summary>
    ''' Marks a row "alt" when an edit changes it. Grid column n is parameter n+1. Outside authority
    ''' columns, an edit marks the row if its first cell has a value. In authority columns, the Tag
    ''' and Value of the cell in previousCol are compared, with empty treated as "N". Tag "" with
    ''' Value "N" counts as unchanged. Tag "Y" with Value "G" marks the row, unless the first cell
    ''' is blank, which clears the mark.
    ''' </summary>
    Private Sub dataRowTemplate1_CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.CellValueChanged
        Dim parmvalue As String
        Dim newcellvalue As String
        On Error GoTo errh
        ' Values written while the grid loads are not user edits.
        If gridLoading Then Exit Sub
        If adm Is Nothing Then Exit Sub
        If xg.CurrentColumn Is Nothing Then Exit Sub
        If xg.CurrentRow Is Nothing Then Exit Sub
        If adm.ParmOK(CShort(xg.CurrentColumn.Index + 1)) Then
            If adm.Parameters(xg.CurrentColumn.Index + 1).Special_Type <> "a" Then
                'This column is not an "authority" column
                If DirectCast(sender, Xceed.Grid.DataRow).Cells(0).Value <> "" Then
                    'we mark it as changed.
                    'If it is not changed, then it would be changed to ""
                    'The "SELECT *" may mask the problem, since it gets the data
                    'straight from the database and does not quote the "existing" value
                    DirectCast(sender, Xceed.Grid.DataRow).Tag = "alt"
                End If
                Exit Sub
            End If
        End If
        ' previousCol is the column recorded by xg_CurrentCellChanged, not necessarily the
        ' sender's current column.
        parmvalue = CStr(DirectCast(sender, Xceed.Grid.DataRow).Cells(Me.previousCol).Tag)
        newcellvalue = CStr(DirectCast(sender, Xceed.Grid.DataRow).Cells(Me.previousCol).Value)
        If parmvalue = "" Then parmvalue = "N"
        If newcellvalue = "" Then newcellvalue = "N"
        If parmvalue = newcellvalue Then
            'Same value as before. No significant changes
            Exit Sub
        End If
        If DirectCast(sender, Xceed.Grid.DataRow).Cells(0).Value <> "" Then
            'Ignore "alt" - either they are selecting
            'a different real row or they are changing the auth value
            DirectCast(sender, Xceed.Grid.DataRow).Tag = "alt"
        Else
            'Blanked out
            DirectCast(sender, Xceed.Grid.DataRow).Tag = ""
        End If

        Exit Sub
errh:
        Call err_msg_simple("sg_ae", Err.Description, "")
    End Sub
    Private Sub InsertionRow1_EditBegun(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertionRow1.EditBegun
    End Sub

    ''' <summary>
    ''' Selects the clicked column over all rows, using its displayed position so that reordered
    ''' columns are handled.
    ''' </summary>
    Private Sub ColumnManagerRow1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnManagerRow1.Click
        'Select all entries of this column
        Try
            xg.SelectedRows.Clear()
            gridsel.ResetSelection()
            gridsel.SetSelection(0, xg.DataRows.Count - 1, xg.CurrentColumn.DisplayableIndex, xg.CurrentColumn.DisplayableIndex)
        Catch ex As Exception
            Call err_msg_simple("admauth > ColumnManagerRow1_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub ToolStripStatusLabel1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
        ' Only texts longer than 30 characters open in a message box; shorter ones are assumed to
        ' fit in the label.
        If Len(ToolStripStatusLabel1.Text) > 30 Then
            Call msg_box((ToolStripStatusLabel1.Text), dbamdi, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If
    End Sub
    Private Sub txtauthname_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtauthname.TextChanged

        Try
            ' The value goes to the parameter only when authname_parmno points at a valid
            ' parameter.
            If adm.ParmOK(authname_parmno) Then
                adm.Parameters(authname_parmno).Value = txtauthname.Text
            End If
        Catch ex As Exception
            Call err_msg_simple("admauth > txtauthname_TextChanged: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the name in the text-detail dialog and takes back whatever the dialog leaves in
    ''' txtdetail.
    ''' </summary>
    Private Sub txtauthname_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtauthname.DoubleClick
        Try
            txtdetail = txtauthname.Text
            dbatxtdetail.ShowDialog()
            txtauthname.Text = txtdetail
        Catch ex As Exception
            Call err_msg_simple("admauth > txtauthname_DoubleClick: ", ex.Message, "")
        End Try
    End Sub
    Private Sub txtfilter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.TextChanged
        Try
            ' Skipped while populate_grid writes the filter text back.
            If do_not_do_filter Then Exit Sub
            Call do_filter_xg(txtfilter.Text, xg, Me.ToolStripStatusLabel1, 0, 0, "object", -1)
        Catch ex As Exception
            Call err_msg_simple("admauth > txtfilter_TextChanged: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Moves the selection anchor, records the current column for
    ''' dataRowTemplate1_CellValueChanged, and colours the changed authority cells yellow. With
    ''' Shift held the selection is extended; without it a new one starts. Cells are compared
    ''' through authvalue, so Tag "Y" with Value "N" becomes "Y" against "" and is coloured.
    ''' </summary>
    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentCellChanged
        Dim row As Xceed.Grid.DataRow
        Dim i As Short
        If gridLoading Then Exit Sub

        If My.Computer.Keyboard.ShiftKeyDown Then
            'Continue selection
            gridsel.EndSelection()
        Else
            gridsel.StartSel()
        End If
        previousCol = xg.Columns.IndexOf(xg.CurrentColumn)

        For Each row In xg.DataRows
            'Process By Column
            For i = first_authcol To row.Cells.Count - 1
                'Just colour the cell
                If Me.authvalue(CStr(row.Cells(i).Tag)) <> Me.authvalue(CStr(row.Cells(i).Value)) Then
                    row.Cells(i).BackColor = Color.Yellow
                End If
            Next i
        Next
        Me.xg.SingleClickEdit = True
    End Sub

    Private Sub _comgrant_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comgrant_0.Click
        ChangeAccess("Y")
    End Sub
    Private Sub _comgrant_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comgrant_1.Click
        ChangeAccess("G")
    End Sub
    Private Sub _comgrant_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comgrant_2.Click
        ChangeAccess("N")
    End Sub
    ''' <summary>
    ''' Writes newtype ("Y", "G" or "N") into every editable cell of the current rectangular
    ''' selection. Read-only cells are left alone. If nothing is selected, the user is told to
    ''' select cells first.
    ''' </summary>
    Private Sub ChangeAccess(ByVal newtype As String)
        Dim i, j, c As Integer
        Dim _parmvalue As String
        Dim row As Xceed.Grid.DataRow
        Dim rows As Xceed.Grid.Collections.ReadOnlyDataRowList
        On Error GoTo errh

        If gridsel.GetStartRow = -1 Or gridsel.GetStartCol = -1 Then
            MsgBox("You must select some cells first")
        Else
            ' The selection uses displayed positions, so rows are read in sorted order and
            ' displayed column positions are turned back into column indexes.
            rows = xg.GetSortedDataRows(True)
            For i = gridsel.GetStartRow To gridsel.GetEndRow
                For j = gridsel.GetStartCol To gridsel.GetEndCol
                    row = rows.Item(i)
                    c = xg.Columns.GetColumnAtDisplayableIndex(j).Index

                    'This is only used for changing authorities
                    If Not row.Cells(c).ReadOnly Then
                        row.Cells(c).Value = newtype
                        _parmvalue = CStr(row.Cells(c).Tag)
                        If _parmvalue = "" Or _parmvalue Is Nothing Then
                            _parmvalue = "N"
                        End If
                        If newtype = "" Then
                            newtype = "N"
                        End If

                        If _parmvalue = newtype Then
                            'New value is same as old value
                        Else
                            'We check the contents every time because of the case where they
                            'return to the initial value and by doing so we are no longer changing
                            'the value of the parameter

                        End If

                    End If
                Next j

            Next i
        End If
        Exit Sub
errh:
        Call err_msg_simple("meng", Err.Description, "")
    End Sub

    Private Sub _comshow_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comshow_0.Click
        comshow_Click(0)
    End Sub
    Private Sub _comshow_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comshow_1.Click
        comshow_Click(1)
    End Sub
    Private Sub _comshow_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _comshow_2.Click
        comshow_Click(2)
    End Sub

    ''' <summary>
    ''' Each radio button sets gen_mode only when it is checked, so the value read by gen_sql
    ''' matches the selected option.
    ''' </summary>
    Private Sub _optgen_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optgen_0.Click
        If Me._optgen_0.Checked Then
            gen_mode = 0
        End If
    End Sub
    Private Sub _optgen_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optgen_1.Click
        If Me._optgen_1.Checked Then
            gen_mode = 1
        End If
    End Sub
    Private Sub _optgen_2_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optgen_2.Click
        If Me._optgen_2.Checked Then
            gen_mode = 2
        End If
    End Sub

    Private Sub _mentrans_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mentrans_0.Click
        mentrans_Click(0)
    End Sub
    Private Sub _mentrans_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mentrans_1.Click
        mentrans_Click(1)
    End Sub
    Private Sub _mentrans_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _mentrans_2.Click
        mentrans_Click(2)
    End Sub

    Private Sub _menviewg_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menviewg_0.Click
        menviewg_Click(0)
    End Sub
    Private Sub _menviewg_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _menviewg_1.Click
        menviewg_Click(1)
    End Sub

    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)

    End Sub

    Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)

    End Sub

    Private Sub conG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conG.Click
        ChangeAccess("G")
    End Sub

    Private Sub conN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conN.Click
        ChangeAccess("N")
    End Sub

    Private Sub conY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conY.Click
        ChangeAccess("Y")
    End Sub

    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        set_toolstrip_color(Me.ToolStripStatusLabel1)
    End Sub
    ''' <summary>
    ''' Makes "N" and Nothing equal to an empty value, so an unset authority and an explicit "N"
    ''' compare as the same. For example, authvalue("N") and authvalue(Nothing) both return "", and
    ''' authvalue("G") returns "G".
    ''' </summary>
    Public Function authvalue(ByVal cellvalue As String) As String
        If cellvalue Is Nothing Or cellvalue = "N" Then
            Return ""
        End If
        Return cellvalue
    End Function

    ''' <summary>
    ''' Sorting changes row positions, so any saved selection would point at the wrong rows and is
    ''' dropped.
    ''' </summary>
    Private Sub xg_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.Sorted
        If Not gridsel Is Nothing Then gridsel.ResetSelection()
    End Sub

    Private Sub xg_SortedColumnsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.SortedColumnsChanged
        If Not gridsel Is Nothing Then gridsel.ResetSelection()
    End Sub

    ''' <summary>
    ''' The null check covers events that arrive before admauth_Load creates the helper.
    ''' </summary>
    Private Sub mensel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mensel.Click
        If gridsel IsNot Nothing Then gridsel.SelectAll()
    End Sub

    Private Sub menselc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menselc.Click
        menselrow_Click(Nothing, Nothing)
    End Sub
End Class
