' Fills the form's own grid xg, where each row stands for one column of the data grid xgdata, with
' values, defaults, check boxes and colours for the current update mode held in upmode ("*"
' display, "U" update, "D" delete, "I" duplicate, "N" new). setvars is the entry point and must
' run first, because every other routine reads the fields it stores (db, xgdata, upmode, rowno).
' setvars then calls get_row_new, which takes values either from the xgdata row at rowno or from
' the defaults built by get_row_new_NewRow. get_row_new then sets check boxes, status text and
' navigation buttons. The formload flag is "y" while the grid is being filled and goes back to "n"
' on every exit path.
#Region "Imports"

Imports System.Windows.Forms
Imports Xceed.Grid

#End Region

Partial Friend Class dbarownew
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reloads xg from the source row, or from defaults in mode "N". set_where_check is passed on
    ''' to setup_check_boxes. With reset_auto_fields, the unsaved-changes check is skipped and only
    ''' columns that get_autoval flags as automatic are rewritten.
    ''' </summary>
    Private Sub get_row_new(Optional ByRef set_where_check As Boolean = False, Optional ByVal reset_auto_fields As Boolean = False)
        'get row details
        'put field values and defaults into grid

        On Error GoTo ErrorHandler

        Dim datarow As DataRow
        Dim rowdata As DataRow = Nothing
        Dim i As Integer

        ' Outside mode "N" the source row must exist: with 3 rows, rowno 3 fails the bound check
        ' and the form is left as it was.
        If xgdata Is Nothing = False And upmode <> "N" Then
            If Not xgdata.DataRows.Count > 0 Then Exit Sub
            If rowno > xgdata.DataRows.Count - 1 Then Exit Sub
            rowdata = xgdata.DataRows(rowno)
        End If

        If reset_auto_fields = False Then
            ' A False result from check_changes abandons the reload before any field or cell has
            ' been touched.
            If check_changes() = False Then Exit Sub
        End If

        ' An open cell editor is ended with LeaveEdit(False) before the cell values below are
        ' replaced.
        If Not (xg.CurrentCell Is Nothing) Then
            If xg.CurrentCell.IsBeingEdited Then
                xg.CurrentCell.LeaveEdit(False)
            End If
        End If

        has_made_changes = False
        set_caption()

        Dim aqtcol As aqtdbinterface.aqtcolinfo
        ' From here on, every exit (the group-header refusal, the normal end and the error
        ' handler) resets formload to "n".
        formload = "y"

        'get row values
        If upmode = "N" Then
            get_row_new_NewRow()
        Else
            ' The check is made on CurrentRow, but the values are read from rowno.
            If TypeOf xgdata.CurrentRow Is Xceed.Grid.DataRow = False Then
                MsgBox("Cannot display a Group-by header")
                formload = "n"
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor

            Dim display_default As String
            Dim litcolvalue As String
            Dim coltype As Short
            ' display_default is the null text from opt.null_display(db), shown in cell 4 when a
            ' value comes back as Nothing.
            display_default = opt.null_display(db)

            ' Each data column i is paired with the xg row whose Tag equals the column's Tag,
            ' found by a linear search; a column with no such row is skipped.
            For i = 0 To xgdata.Columns.Count - 1

                'find column for grid
                datarow = Nothing
                Dim datarow2 As DataRow
                For Each datarow2 In xg.DataRows
                    If Object.Equals(CType(datarow2, GridElement).Tag, CType(xgdata.Columns(i), GridElement).Tag) = True Then
                        datarow = datarow2
                        Exit For
                    End If
                Next
                If datarow Is Nothing Then Continue For

                'go to next if error - tag is no returned from adding to grid
                If TypeOf CType(datarow, GridElement).Tag Is aqtdbinterface.aqtcolinfo = False Then Continue For

                aqtcol = CType(CType(datarow, GridElement).Tag, aqtdbinterface.aqtcolinfo)
                litcolvalue = ""
                coltype = aqtcol.coltype

                If upmode <> "N" Then
                    ' The value is cell i's display text, so it arrives already formatted as the
                    ' data grid shows it, not as the raw value.
                    litcolvalue = CType(rowdata, CellRow).Cells(i).GetDisplayText()

                    ' In duplicate mode a column flagged by get_autoval shows "(auto)" instead of
                    ' the copied value.
                    If upmode = "I" Then
                        If get_autoval(dbarow_tabname_quoted, aqtcol.colname) = True Then
                            litcolvalue = "(auto)"
                        End If
                    End If
                Else

                End If

                ' On an auto-field reset, non-automatic columns are skipped entirely, so their
                ' cells and colours stay as they were. Automatic columns become "(auto)" only in
                ' mode I; in other modes they keep the value just read.
                If reset_auto_fields = True Then
                    If get_autoval(dbarow_tabname_quoted, aqtcol.colname) = True Then
                        If upmode = "I" Or upmode = "N" Then
                            litcolvalue = "(auto)"
                        End If
                    Else
                        Continue For
                    End If
                End If

                ' With quotestrings set, every value, "(auto)" included, goes through
                ' format_literal using the column's type.
                If quotestrings = True Then
                    litcolvalue = format_literal(db, litcolvalue, coltype, 0, False, False, False)
                End If

                ' Cells 4 and 7 receive the same text. When the value is Nothing, cell 4 shows the
                ' null text while cell 7 stays empty. get_row_new_NewRow repeats this layout, so
                ' any change to it must be made in both places.
                If litcolvalue IsNot Nothing Then
                    CType(datarow, CellRow).Cells(4).Value = litcolvalue
                    CType(datarow, CellRow).Cells(7).Value = litcolvalue
                Else
                    CType(datarow, CellRow).Cells(4).Value = display_default
                    CType(datarow, CellRow).Cells(7).Value = ""
                End If
                CType(datarow, GridElement).BackColor = Color.White
            Next i

            ' change_disp_nondisp runs only on a full reload in update, delete or duplicate mode.
            If reset_auto_fields = False AndAlso (upmode <> "*" And upmode <> "N") Then
                Call change_disp_nondisp()
            End If


        End If

        Cursor.Current = Cursors.Default
        ' The ordering is that check boxes are set while formload is still "y"; status text and
        ' move buttons follow after it is cleared.
        setup_check_boxes(set_where_check)
        formload = "n"
        Call resize_cols_new()
        Call set_move_mode()
        Exit Sub
ErrorHandler:
        formload = "n"
        err_msg_simple("get_row_new", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Chooses each xg row's starting value for a new row, in this order: "(auto)" for columns
    ''' get_autoval flags; otherwise the get_coldef default after removechar; otherwise a value
    ''' picked by SQL type. Every row's Tag is read as aqtcolinfo.
    ''' </summary>
    Public Sub get_row_new_NewRow()

        Dim display_default, sqlvfield, litcolvalue As String
        Dim coltype As Short
        Dim coltypename As String
        Dim aqtcol As aqtdbinterface.aqtcolinfo

        display_default = opt.null_display(db)

        For Each datarow As DataRow In xg.DataRows
            aqtcol = CType(CType(datarow, GridElement).Tag, aqtdbinterface.aqtcolinfo)
            litcolvalue = ""

            coltype = aqtcol.coltype
            sqlvfield = get_coldef(dbarow_tabname_quoted, aqtcol.colname)

            If get_autoval(dbarow_tabname_quoted, aqtcol.colname) = True Then
                litcolvalue = "(auto)"
            Else
                'use default values where necessary
                If Len(sqlvfield) > 0 Then
                    litcolvalue = removechar(sqlvfield, "'", False)
                Else
                    ' The type name is needed only by the LOB test after the Select.
                    coltypename = col_type(db.db_group, coltype, False)
                    Select Case coltype

                        ' All numeric types start at "0".
                        Case ODBC.SQL_DECIMAL, ODBC.SQL_NUMERIC, Database.SQL_SMALLINT, Database.SQL_INTEGER, ODBC.SQL_REAL, ODBC.SQL_DOUBLE, ODBC.SQL_FLOAT
                            litcolvalue = "0"

                            'date - set to today date
                        Case ODBC.SQL_DATE
                            ' Date and time columns take the current moment, in the database's
                            ' dformat and tformat.
                            litcolvalue = Format(Now, db.dformat)
                        Case ODBC.SQL_TIME
                            litcolvalue = Format(Now, db.tformat)

                            'timestamp
                        Case ODBC.SQL_TIMESTAMP
                            ' The timestamp is built from Now one field at a time and then
                            ' formatted by format_timestamp.
                            Dim tstamp As Database.timestamp_type
                            tstamp = New Database.timestamp_type
                            tstamp.yy = CShort(Year(Now))
                            tstamp.mm = CShort(Month(Now))
                            tstamp.dd = CShort(DateAndTime.Day(Now))
                            tstamp.hh = CShort(Hour(Now))
                            tstamp.nn = CShort(Minute(Now))
                            tstamp.ss = CShort(Second(Now))
                            litcolvalue = format_timestamp(tstamp, True, 0, 0, 0, db, False)
                            ' Only when quoting and the chktdate box is visible and checked, the
                            ' timestamp is passed again through format_date_todate, together with
                            ' the text in cell 3 of the same row.
                            If quotestrings = True And chktdate.Visible = True And chktdate.CheckState = System.Windows.Forms.CheckState.Checked And coltype = ODBC.SQL_TIMESTAMP Then
                                litcolvalue = format_date_todate(CStr(CType(datarow, CellRow).Cells(3).Value), db, litcolvalue, True)
                            End If
                            'boolean
                        Case ODBC.SQL_BIT
                            litcolvalue = "FALSE"

                        Case Else
                            litcolvalue = ""
                    End Select
                    'lob - no default values
                    If islobtype(db, coltypename, aqtcol.colprec) = True Then
                        litcolvalue = "<aqtfile>click on LOAD FROM FILE to select a file"
                    End If
                End If
            End If

            If quotestrings = True Then
                litcolvalue = format_literal(db, litcolvalue, coltype, 0, False, False, False)
            End If

            If litcolvalue IsNot Nothing Then
                CType(datarow, CellRow).Cells(4).Value = litcolvalue
                CType(datarow, CellRow).Cells(7).Value = litcolvalue
            Else
                CType(datarow, CellRow).Cells(4).Value = display_default
                CType(datarow, CellRow).Cells(7).Value = ""
            End If
            CType(datarow, GridElement).BackColor = Color.White
        Next
    End Sub
    ''' <summary>
    ''' Writes the status label: "Insert new row" in mode N, otherwise the position of rowno in
    ''' sorted order. For example, if that row is third after sorting and maxrow is 9, the label
    ''' reads "Row 3 of 10".
    ''' </summary>
    Private Sub resize_cols_new()
        'show which row of set shown

        On Error GoTo ErrorHandler

        If upmode = "N" Then
            statupd.Text = "Insert new row"
        Else
            Dim rownum As Integer
            Dim drrows As Xceed.Grid.Collections.ReadOnlyDataRowList
            ' Counting in sorted order makes the number follow what the user sees, not the row's
            ' index in DataRows.
            drrows = xgdata.GetSortedDataRows(True)
            rownum = drrows.IndexOf(xgdata.DataRows(rowno))
            statupd.Text = "Row " & CStr(rownum + 1) & " of " & CStr(maxrow + 1)
        End If

        Exit Sub
ErrorHandler:
        err_msg_simple("resize_cols", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Ticks the one toolbar item whose mode matches upmode. Resume Next lets the other items still
    ''' be set if one call fails.
    ''' </summary>
    Private Sub set_mode_checked()
        'sets unset toolbar menu mode items as checked/unchecked

        On Error Resume Next

        butt_setchecked(ts, "rowdisp", upmode = "*")
        butt_setchecked(ts, "rowupd", upmode = "U")
        butt_setchecked(ts, "rowdel", upmode = "D")
        butt_setchecked(ts, "rowdup", upmode = "I")
        butt_setchecked(ts, "rownew", upmode = "N")

    End Sub
    ''' <summary>
    ''' Sets the navigation controls. All are off in mode N. Otherwise next/last turn off when rowno
    ''' is the last sorted row, and prev/first turn off when it is the first; the toolbar arrows
    ''' copy these four states at the end.
    ''' </summary>
    Private Sub set_move_mode()
        'enable move buttons

        Dim lastrow, firstrow As Integer

        Try
            If upmode Is Nothing Then Exit Sub

            If upmode = "N" Then
                comnext.Enabled = False
                comprev.Enabled = False
                menfirst.Enabled = False
                menlast.Enabled = False
                ' mengoto is changed only in this branch.
                mengoto.Enabled = False
            Else
                If xgdata.DataRows.Count > 0 Then
                    ' Sorted rows are compared by Index, their position in DataRows, which is the
                    ' same index space as rowno. For example, with sorted indexes 5, 2, 9 and
                    ' rowno 9, next and last are off while prev and first stay on.
                    lastrow = xgdata.GetSortedDataRows(True)(xgdata.GetSortedDataRows(True).Count - 1).Index
                    firstrow = xgdata.GetSortedDataRows(True)(0).Index

                    If lastrow = rowno Then
                        comnext.Enabled = False
                        menlast.Enabled = False
                    Else
                        comnext.Enabled = True
                        menlast.Enabled = True
                    End If

                    If firstrow = rowno Then
                        comprev.Enabled = False
                        menfirst.Enabled = False
                    Else
                        comprev.Enabled = True
                        menfirst.Enabled = True
                    End If
                Else
                    comprev.Enabled = False
                    menfirst.Enabled = False
                    comnext.Enabled = False
                    menlast.Enabled = False
                End If
            End If

            ts.Items("right").Enabled = comnext.Enabled
            ts.Items("left").Enabled = comprev.Enabled
            ts.Items("first").Enabled = menfirst.Enabled
            ts.Items("last").Enabled = menlast.Enabled

        Catch ex As Exception
            err_msg_simple("dbarow2 > set_move_mode: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Hands db and the table name to the dbapk form and shows it modally, set to save the key
    ''' automatically without asking first.
    ''' </summary>
    Private Sub set_pk(ByRef Tname As String)
        'set up primary key - call form

        Try
            dbapk.db = db
            dbapk.Tname = Tname
            dbapk.ask_to_save_pk = False
            dbapk.called_by_data = True
            dbapk.auto_save_pk = True
            dbapk.ShowDialog()

        Catch ex As Exception
            err_msg_simple("dbarow2 > set_pk: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Marks primary-key rows. A row matches when haverowid is -1 and its actual column name equals
    ''' one of indname(3, 1..indnum(3)), ignoring case, or when haverowid equals the row's position
    ''' i. Matches become blue and bold with cell 1 ticked.
    ''' </summary>
    Private Sub set_pk_cols()
        'enable primary key checkboxes and display
        'colors

        On Error GoTo ErrorHandler

        Dim i, j As Short
        Dim colfound As Boolean
        Dim lookfor As String
        Dim aqtcol As aqtdbinterface.aqtcolinfo

        i = 0
        For Each datarow As DataRow In xg.DataRows
            colfound = False
            If TypeOf CType(datarow, GridElement).Tag Is aqtdbinterface.aqtcolinfo = True Then aqtcol = CType(CType(datarow, GridElement).Tag, aqtdbinterface.aqtcolinfo) Else aqtcol = Nothing
            ' aqtcol is Nothing for rows whose Tag is not aqtcolinfo, and is passed on to
            ' get_actual_colname as it is.
            lookfor = get_actual_colname(db, xgdata, aqtcol) 'make sure using correct name - realcol - not derived or alias! get_actual_colname()
            For j = 1 To indnum(3)
                ' Because And binds tighter than Or, haverowid = 2 flags only the third row
                ' whatever its name. Both tests sit inside the j loop, so nothing is flagged when
                ' indnum(3) is 0.
                If haverowid = -1 And StrComp(indname(3, j), lookfor, CompareMethod.Text) = 0 Or haverowid = i Then
                    colfound = True
                End If
            Next j
            If colfound = True Then
                CType(datarow, CellRow).Cells(0).ForeColor = Color.Blue
                CType(datarow, CellRow).Cells(0).Font = New Font(CType(datarow, CellRow).Cells(0).Font, FontStyle.Bold)
                CType(datarow, CellRow).Cells(1).Value = True
            Else
                CType(datarow, CellRow).Cells(0).ForeColor = Color.Black
                CType(datarow, CellRow).Cells(0).Font = New Font(CType(datarow, CellRow).Cells(0).Font, FontStyle.Regular)
                ' In new and duplicate modes, unmatched rows keep the ticks setup_check_boxes gave
                ' them.
                If upmode <> "N" And upmode <> "I" Then
                    CType(datarow, CellRow).Cells(1).Value = False
                End If
            End If
            i = CShort(i + 1)
        Next
        Exit Sub
ErrorHandler:
        err_msg_simple("set_pk_cols", Err.Description, "")
    End Sub
    ''' <summary>
    ''' rowsavail needs xgdata with at least one row. allow_dmls also needs display_mode_only to be
    ''' False. Display needs only rows, new needs only editing to be allowed, and update, delete and
    ''' duplicate need both. The _menmode items follow the same pattern, while allow_update alone
    ''' sets the visibility of editing items.
    ''' </summary>
    Private Sub set_update_buttons()
        'set enabled / disabled update toolbar buttons

        On Error Resume Next

        Dim rowsavail, allow_dmls As Boolean

        If xgdata Is Nothing = False Then
            rowsavail = xgdata.DataRows.Count > 0
        Else
            rowsavail = False
        End If

        allow_dmls = rowsavail And display_mode_only = False

        butt_setenabled(ts, "rowdisp", rowsavail)

        butt_setenabled(ts, "rowupd", allow_dmls)
        butt_setenabled(ts, "rowupd", allow_dmls)
        butt_setenabled(ts, "rowdel", allow_dmls)
        butt_setenabled(ts, "rowdup", allow_dmls)
        butt_setenabled(ts, "rownew", display_mode_only = False)

        _menmode_0.Visible = True
        _menmode_1.Visible = True
        _menmode_2.Visible = True
        _menmode_3.Visible = True
        _menmode_4.Visible = True

        _menmode_0.Enabled = rowsavail
        _menmode_1.Enabled = allow_dmls
        _menmode_2.Enabled = allow_dmls
        _menmode_3.Enabled = allow_dmls
        _menmode_4.Enabled = display_mode_only = False

        menfile.Visible = allow_update
        _menvals_0.Visible = allow_update
        _menvals_1.Visible = allow_update
        x9.Visible = allow_update
        menpaste.Visible = allow_update
        mencut.Visible = allow_update
        menmodet.Visible = allow_update
        menmodet.Enabled = allow_update

        butt_setvis(ts, "rowupd", allow_update)
        butt_setvis(ts, "rowupd", allow_update)
        butt_setvis(ts, "rowdel", allow_update)
        butt_setvis(ts, "rowdup", allow_update)
        butt_setvis(ts, "rownew", allow_update)
    End Sub
    ''' <summary>
    ''' Entry point from the calling form. All parameters are stored into form fields before
    ''' get_row_new runs, and Gridloading stays True until just before the final current-row
    ''' refresh.
    ''' </summary>
    Public Sub setvars(ByVal f As Form, ByRef xg As Xceed.Grid.GridControl, ByRef dbref As AQTDatabase, ByRef tnq As String, ByRef umode As String, ByRef umoden As Short, ByRef dbsactive As Boolean, ByRef dbname As String, ByRef ro As Boolean, ByRef qcaption As String, ByRef allowu As Boolean, ByRef procquery As Boolean, Optional ByVal query_cols As Microsoft.VisualBasic.Collection = Nothing)

        On Error GoTo ErrorHandler

        Gridloading = True

        db = dbref

        If Not db Is Nothing Then
            aqt_type = db.aqt_type
        Else
            aqt_type = ""
        End If
        set_backcolor(Me, db)

        xgdata = xg
        dbarow_tabname_quoted = tnq
        dbarow_dbsactive = dbsactive
        dbarow_dbname = dbname
        dbarow_readonly = ro

        dbarow_caption = qcaption
        upmode = umode
        upmoden = umoden

        dbarow_f = f
        ' A dbadata caller is told that this window is open and which one it is.
        If TypeOf f Is dbadata Then
            CType(f, dbadata).dbarow_window_open = True
            CType(f, dbadata).dbarow_window = Me
        End If

        allow_update = allowu

        has_auto_fields = True
        has_made_changes = False
        set_caption()
        got_pks = False

        ' procquery forces allow_update off, overriding the assignment a few lines above.
        allow_update = allowu And procquery = False
        slotno = 0
        formload = "y"

        ' Display-only applies when the database is inactive, the data is read-only, or db is
        ' Nothing; any one of these is enough.
        display_mode_only = dbarow_dbsactive = False Or dbarow_readonly = True Or db Is Nothing

        If xgdata IsNot Nothing Then
            ' rowno is the current row's index within DataRows, the index that get_row_new,
            ' resize_cols_new and set_move_mode all use.
            rowno = xgdata.DataRows.IndexOf(CType(xgdata.CurrentRow, Xceed.Grid.DataRow))
        End If

        ' fill grid - column names and row values
        get_row_new(True)

        ' get_row_new ends with formload "n", so it is raised again so that menmode_Click, chosen
        ' by upmoden, runs with the flag set.
        formload = "y"
        menmode_Click(menmode(upmoden), New System.EventArgs())

        set_trans_mode()
        set_update_buttons()

        formload = "n"

        Dim gcolumn As Xceed.Grid.Column
        ' Hiding or reordering a column restarts the gridsel selection.
        For Each gcolumn In Me.xg.Columns
            AddHandler CType(gcolumn, Xceed.Grid.GridElement).VisibleChanged, AddressOf ResetSelection
            AddHandler gcolumn.VisibleIndexChanged, AddressOf ResetSelection
        Next

        ' The sort menu is ticked only when the EnableSorting setting is "y"; "n" is the default.
        mensort.Checked = Module2.Get_Setting("Settings", "EnableSorting", "n", False, False) = "y"

        Gridloading = False

        ' The row-change handler is called directly, with Nothing arguments, once Gridloading is
        ' False.
        xg_CurrentRowChanged(Nothing, Nothing)

        Exit Sub

ErrorHandler:
        err_msg_simple("row_setvars", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Does nothing until xg, its columns and gridsel exist; otherwise it clears the selection and
    ''' starts it again.
    ''' </summary>
    Private Sub ResetSelection(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If xg Is Nothing Then Exit Sub
            If xg.Columns Is Nothing Then Exit Sub
            If gridsel Is Nothing = False Then
                gridsel.ResetSelection()
                gridsel.StartSel()
            End If

        Catch ex As Exception

            err_msg_simple("dbarow2 > ResetSelection: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' f shows the action buttons. x also needs a mode other than display or delete and governs the
    ''' editing items. The first block runs before On Error Resume Next, so an error there reaches
    ''' the caller.
    ''' </summary>
    Private Sub setup_buttons(ByRef f As Boolean)
        'enable and disable controls depending on whether updating buttons

        buttons_enabled = f
        menreload.Enabled = f
        comupd.Visible = f
        compreview.Visible = f
        comabort.Visible = f
        comhow.Visible = f
        comclose.Visible = f
        comcheck.Visible = f
        mencut.Enabled = f
        cm_mencut.Enabled = f
        menpaste.Enabled = f
        cm_menpaste.Enabled = f

        On Error Resume Next

        Dim x As Boolean
        x = f = True And upmode <> "*" And upmode <> "D"

        ts.Items("cut").Enabled = x
        ts.Items("paste").Enabled = x
        ts.Items("quote").Visible = x
        ts.Items("getvals").Enabled = x
        ts.Items("getvals").Visible = x
        ts.Items("refresh").Enabled = x

        menquotes.Enabled = x
        cm_menquotes.Enabled = x

        Dim j As Short
        For j = 0 To 2
            menvals(j).Enabled = x
        Next
        cm__menvals_0.Enabled = x
        cm__menvals_1.Enabled = x
        cm__menvals_2.Enabled = x

        menfile.Enabled = x
        cm_menfile.Enabled = x

        menrunx.Visible = f
        ToolStripSeparator5.Visible = f
        menrun.Visible = f
        cm_menrun.Visible = f
        menent.Visible = f
        cm_menent.Visible = f

        Dim incvals As Boolean
        ' Include and select items appear in new, duplicate and update modes. In update they read
        ' "Select All"/"Select None", otherwise "Include All"/"Include None".
        incvals = upmode = "I" Or upmode = "N" Or upmode = "U"
        meninc(0).Visible = incvals
        cm__meninc_0.Visible = incvals
        meninc(1).Visible = incvals
        cm__meninc_1.Visible = incvals
        p.Visible = incvals
        ToolStripSeparator4.Visible = incvals

        If incvals = True Then
            Dim bdisp As String
            If upmode = "U" Then
                bdisp = "Select"
            Else
                bdisp = "Include"
            End If
            meninc(0).Text = bdisp & " All"
            cm__meninc_0.Text = bdisp & " All"
            meninc(1).Text = bdisp & " None"
            cm__meninc_1.Text = bdisp & " None"
        End If

        Dim bdisp2, ext As String

        If upmode = "*" Then
            bdisp2 = "Display"
            ext = "Display Detail"
        Else
            bdisp2 = "Edit"
            ext = "Extended Edit"
        End If

        ' Both statements after the colon belong to the single-line If, so a missing "text" item
        ' skips both.
        If ts.Items("text") Is Nothing = False Then ts.Items("text").Text = bdisp2 : ts.Items("text").ToolTipText = ext
        menextend.Text = ext
        cm_menextend.Text = ext

        Call resize_form()

        ' The picted control is hidden in display and delete modes.
        If upmode = "*" Or upmode = "D" Then
            picted.Visible = False
        Else
            picted.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Rows of xg are indexed in step with xgdata.Columns here. In update and delete modes cell 2
    ''' is cleared on every row, and cell 1 too when set_where_checkbox is True.
    ''' </summary>
    Private Sub setup_check_boxes(ByRef set_where_checkbox As Boolean)
        'set checkboxes for pks, update, delete - where column and update column

        On Error GoTo ErrorHandler

        Dim i As Short
        Dim littext As String

        If upmode = "U" Or upmode = "D" Then
            For i = 0 To CShort(xg.DataRows.Count - 1)
                If set_where_checkbox = True Then CType(xg.DataRows(i), CellRow).Cells(1).Value = False
                CType(xg.DataRows(i), CellRow).Cells(2).Value = False
            Next
        End If

        For i = 0 To CShort(xg.DataRows.Count - 1)

            If xgdata Is Nothing = False Then
                ' Rows for hidden data columns are skipped and keep their ticks.
                If xgdata.Columns(CInt(i)).Visible = False Then Continue For 'Not already set in set_new_enable_state
            End If

            littext = CStr(CType(xg.DataRows(i), CellRow).Cells(4).Value)
            Select Case upmode
                Case "I", "N"
                    ' In new and duplicate modes, cell 1 is ticked unless the row is haverowid,
                    ' holds aqtfile text or shows "(auto)". For example, an identity column
                    ' showing "(auto)" stays unticked.
                    If i <> haverowid And isaqtfile(littext) = False And littext <> "(auto)" Then
                        CType(xg.DataRows(i), CellRow).Cells(1).Value = True
                    Else
                        CType(xg.DataRows(i), CellRow).Cells(1).Value = False
                    End If
                Case "D", "U"


            End Select
        Next i
        Exit Sub
ErrorHandler:
        err_msg_simple("setup_cb", Err.Description, "")
    End Sub
End Class
