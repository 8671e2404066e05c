' Shows one record as a vertical grid with one row per column, then builds Insert, Update, Delete
' or count SQL from the values and check boxes the user sets in that grid. SetUpdbaLoad fills the
' grid from a source results grid or a column collection and wires up the editor and row-change
' handlers. The SQL builders walk the grid rows: the Where column picks insert columns, the Upd
' column picks update columns, and do_where supplies the condition. The built text goes into the
' shared fields dosql and dosql_parms. Toolbar, menu and transaction state are refreshed from form
' fields by show_toolbar and set_trans_mode.
#Region "Imports statements"
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Xceed.Grid
Imports Xceed.Editors
Imports Xceed.Grid.Editors
#End Region

Partial Friend Class dbarownew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Either xgrid or querycols must be given: with a grid, the grid info comes from its Tag and
    ''' the rows from its visible columns; without one, ginfo and querycols are used. Gridloading
    ''' stays True while the detail grid is rebuilt and is cleared only at the end of the Try block.
    ''' </summary>
    Public Sub SetUpdbaLoad(ByVal xgrid As Xceed.Grid.GridControl, ByVal dbref As AQTDatabase, Optional ByVal ginfo As aqtsqlgridinfo = Nothing, Optional ByVal querycols As Collection = Nothing)
        Try
            Gridloading = True
            formload = "y"
            display_mode = True
            quotestrings = False
            haverowid = -1
            has_made_changes = False
            set_backcolor(Me, dbref)

            'remember the grid the ptr is bound to
            xgdata = xgrid

            ' get grid info pointer from grid's tag
            Dim ginfo2 As aqtsqlgridinfo
            ' The grid's Tag wins over the ginfo argument whenever a grid is passed, so ginfo is
            ' only read when xgrid is Nothing.
            If xgdata IsNot Nothing Then
                ginfo2 = xgdata.Tag
            Else
                ginfo2 = ginfo
            End If
            ' get query
            Dim QUERYINFO As query_info
            If ginfo2.grid_queryinfo IsNot Nothing Then
                QUERYINFO = ginfo2.grid_queryinfo
                ' The quoted table name is stored once here and reused by every SQL builder; with
                ' no query info it is empty, so later statements would have no table name.
                dbarow_tabname_quoted = QUERYINFO.tab1_quoted
            Else
                dbarow_tabname_quoted = ""
            End If

            db = dbref
            ' A missing connection only shows a message and setup carries on; each later use of db
            ' checks for Nothing, and the Type column is then left blank.
            If db Is Nothing Then
                MsgBox("You are not connect to the database")
            End If

            ' get the standard toolbar and make sure we can work with it
            init_ts(ts)
            ts.ImageList = dbamdi.imglAQT
            ' Comma list of toolbar item keys, passed to get_toolbar_info as the default for
            ' toolbar id "row"; empty entries sit between groups of items.
            default_toollist = "print,,cut,copy,paste,,refresh,,rowdisp,rowupd,rowdel,rowdup,rownew,,first,left,right,last,,quote,prop,key,getvals,text"

            ' load menu toolbar log
            toolbar_id = "row"
            toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)

            ' setup menu toolbar
            show_toolbar()

            ' Main menu and context menu items get the same image keys as the matching toolbar
            ' buttons.
            set_menu_image(mencut, "cut")
            set_menu_image(mencopy, "copy")
            set_menu_image(menpaste, "paste")
            set_menu_image(menrun, "run")
            set_menu_image(menstype, "prop")
            set_menu_image(menmode(0), "rowdisp")
            set_menu_image(menmode(1), "rowupd")
            set_menu_image(menmode(2), "rowdel")
            set_menu_image(menmode(3), "rowdup")
            set_menu_image(menmode(4), "rownew")
            set_menu_image(menreload, "refresh")
            set_menu_image(menfirst, "first")
            set_menu_image(comprev, "left")
            set_menu_image(comnext, "right")
            set_menu_image(menlast, "last")
            set_menu_image(menhelp, "help")
            set_menu_image(menextend, "text")
            set_menu_image(menvals(0), "getvals")
            set_menu_image(menquotes, "quote")
            set_menu_image(menpk, "key")

            set_menu_image(cm_mencut, "cut")
            set_menu_image(cm_mencopy, "copy")
            set_menu_image(cm_menpaste, "paste")
            set_menu_image(cm_menrun, "run")
            set_menu_image(cm_menstype, "prop")
            set_menu_image(cm_menextend, "text")
            set_menu_image(cm__menvals_0, "getvals")
            set_menu_image(cm_menquotes, "quote")
            set_menu_image(cm_menpk, "key")

            ' setup grid here to avoid resizing problems
            If xgdata IsNot Nothing Then
                ' maxdatarow is the source grid's column count and bounds the visible-index loop
                ' below; rowno and maxrow record the current record's position among the source
                ' grid's data rows.
                maxdatarow = xgdata.Columns.Count
                rowno = xgdata.DataRows.IndexOf(xgdata.CurrentRow)
                maxrow = xgdata.DataRows.Count - 1
            Else
                maxdatarow = querycols.Count
            End If
            ' A current row at index 0 is stored as 1, so rowno 0 never remains after this point.
            If rowno = 0 Then
                rowno = 1
            End If
            quotestrings = False

            grid_setup_xg(xg, True, True, "row")
            xg.SingleClickEdit = True
            ' Eight columns are defined, and cells are addressed by index elsewhere: 0 Column, 1
            ' Where, 2 Upd, 3 Type, 4 Value, 5 ctype, 6 len, 7 prevval. Changing this order breaks
            ' do_insert, do_update and the editor handlers on column 4.
            grid_setcols_xg(xg, "Column,Where,Upd,Type,Value,ctype,len,prevval", "150,40,40,100,200,200,100", False, "s,b,b,s,s,s,i,s", "t,t,t,f,t,f,f,f", "t,f,f,t,f,f,f,f", True, "", False, "")

            ' set up grid display
            With xg
                .ResetBackColor()
                .GridLineColor = Color.LightGray
                .BorderStyle = BorderStyle.FixedSingle
                .RowSelectorPane.Visible = True
                .RowSelectorPane.AllowRowResize = True
                .ScrollBars = Xceed.Grid.GridScrollBars.Both
            End With

            With ColumnManagerRow1
                .AllowColumnReorder = False
                .AllowSort = False
            End With

            ' add numbers to grid
            Grid_Add_Numbers(xg)

            ' set the default height of the rows depending on if a text or not
            ' row coming back from getval use call grow on cells
            With xg.DataRowTemplate
                .MinHeight = 22
                .MaxHeight = 200
                .AutoHeightMode = AutoHeightMode.Manual
                .FitHeightToEditors = True
            End With

            xg.RowSelectorPane.Visible = True

            Dim k As Integer
            ' The first four columns (name, Where, Upd, Type) are fixed, so they stay in view
            ' while the Value column scrolls.
            For k = 0 To 3
                xg.Columns(k).Fixed = True
            Next k

            xg.Columns(0).BackColor = Color.FromArgb(CType(214, Byte), CType(219, Byte), CType(231, Byte))

            GridSetHotStyle(xg)
            ' The grid is hidden while rows are added and shown again once it is filled and sized.
            xg.Visible = False

            Dim colpos As Integer
            Dim trow As DataRow
            Dim col As Xceed.Grid.Column
            Dim tpos As Integer
            Dim ci As aqtdbinterface.aqtcolinfo
            Dim newquerycols As Collection
            newquerycols = New Collection()

            If xgdata IsNot Nothing Then
                For colpos = 0 To maxdatarow - 1
                    col = xgdata.Columns.GetColumnAtVisibleIndex(colpos)

                    ' Only visible columns whose Tag holds an aqtcolinfo become detail rows. The
                    ' column title is copied into ci.Tag so the detail row shows the same heading
                    ' as the source grid.
                    If col.Visible Then
                        If TypeOf (col.Tag) Is aqtdbinterface.aqtcolinfo Then
                            ci = CType(col.Tag, aqtdbinterface.aqtcolinfo)
                            ci.Tag = col.Title
                            newquerycols.Add(ci)
                        End If
                    End If
                Next
            Else
                ' Without a source grid the caller's collection is used as is; its items must be
                ' aqtcolinfo, and those with no Tag show their colname.
                newquerycols = querycols
            End If

            ' Removed here and added back after the rows are built, so AddNew does not fire
            ' xg_CurrentRowChanged during the fill, and a second call to SetUpdbaLoad does not
            ' leave two subscriptions.
            RemoveHandler xg.CurrentRowChanged, AddressOf xg_CurrentRowChanged

            tpos = 0
            For Each ci In newquerycols

                trow = xg.DataRows.AddNew()

                If ci.Tag Is Nothing Then
                    CType(trow, CellRow).Cells(0).Value = ci.colname
                Else
                    CType(trow, CellRow).Cells(0).Value = ci.Tag
                End If
                CType(trow, CellRow).Cells(1).Value = False
                CType(trow, CellRow).Cells(2).Value = False
                ' The column info object stays on the row's Tag; the SQL builders read coltype and
                ' the column name back from it.
                CType(trow, GridElement).Tag = ci
                If Not db Is Nothing Then
                    ' haverowid keeps the zero-based detail row index of the rowid column, or -1
                    ' from the start of this method if none matches.
                    If is_rowid_column(db, CType(trow, CellRow).Cells(0).Value) Then
                        haverowid = tpos
                    End If
                End If

                If Not db Is Nothing Then
                    CType(trow, CellRow).Cells(3).Value = format_col_type_new(db, col_type(db.db_group, ci.coltype, False), ci.colprec, ci.colscale)
                Else
                    CType(trow, CellRow).Cells(3).Value = ""
                End If

                If Not db Is Nothing Then
                    If db.aqt_type = "O" Then
                        ' For database type "O", a timestamp column with precision 26 overrides
                        ' the formatted type text with plain TIMESTAMP.
                        If ci.coltype = ODBC.SQL_TIMESTAMP And ci.colprec = 26 Then
                            CType(trow, CellRow).Cells(3).Value = "TIMESTAMP"
                        End If
                    End If
                End If

                CType(trow, CellRow).Cells(5).Value = col_type2(ci.coltype)
                CType(trow, CellRow).Cells(6).Value = ci.colprec

                CType(trow, CellRow).FitHeightToEditors = True
                CType(trow, CellRow).EndEdit()
                trow = Nothing
                tpos = tpos + 1
            Next

            Dim fittedwidth As Integer

            ' Column 0 is sized to its content plus 10, but not below 50: a fitted width of 30
            ' gives 50, and a fitted width of 120 gives 130.
            fittedwidth = xg.Columns(0).GetFittedWidth() + 10
            If fittedwidth < 50 Then
                fittedwidth = 50
            End If
            xg.Columns(0).Width = fittedwidth
            AddHandler xg.CurrentRowChanged, AddressOf xg_CurrentRowChanged
            ' Editor hooks go on the Value column only, because it is the one column whose text
            ' feeds the SQL builders.
            AddHandler xg.Columns(4).CellEditorManager.ActivatingControl, AddressOf Me.CellEditorManager_ActivatingControl
            AddHandler xg.Columns(4).CellEditorManager.DeactivatingControl, AddressOf Me.CellEditorManager_DeactivatingTextControl

            ' The row selector widens by 5 per digit of the row count, so 150 rows gives 25 + 3*5
            ' = 40.
            xg.RowSelectorPane.Width = 25 + xg.DataRows.Count.ToString.Length * 5

            If xg.DataRows.Count > 0 Then
                ' Making the first row current and showing its name in the status strip happens
                ' only when at least one column was added.
                xg.CurrentRow = xg.DataRows(0)
                set_col_names(StatusStrip1, xg.DataRows(0))
            End If
            xg.Visible = True

            gridsel = New GridSelection(False)
            gridsel.SetGrid(xg)
            gridsel.StartSel()
            Gridloading = False

        Catch ex As Exception
            ' Any failure during setup is reported here and the method returns, leaving
            ' Gridloading as it was when the failure happened.
            err_msg_simple("dbarow2 > SetUpdbaLoad", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs each time a Value cell editor opens. It attaches editor_TextChanged so edits are seen
    ''' while typing, and makes the text area multiline, with Enter handling taken from the form's
    ''' acceptsReturn field.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As CellEditorEventArgs)
        Try
            If TypeOf (e.Control) Is WinComboBox Then
                Dim win = CType(e.Control, WinComboBox)
                AddHandler win.SelectedValueChanged, AddressOf editor_TextChanged
                ' For the combo box the change event is SelectedValueChanged; for the text box it
                ' is the inner text area's TextChanged.
                CType(win.TextBoxArea, TextBox).Multiline = True
                CType(win.TextBoxArea, TextBox).AcceptsReturn = Me.acceptsReturn
            ElseIf TypeOf (e.Control) Is WinTextBox Then
                Dim textBox = CType(e.Control, WinTextBox)

                AddHandler CType(textBox, Xceed.Editors.WinTextBoxBase).TextBoxArea.TextChanged, AddressOf Me.editor_TextChanged
                CType(CType(textBox, Xceed.Editors.WinTextBoxBase).TextBoxArea, TextBox).Multiline = True
                CType(CType(textBox, Xceed.Editors.WinTextBoxBase).TextBoxArea, TextBox).AcceptsReturn = Me.acceptsReturn
            End If
        Catch ex As Exception
            err_msg_simple("dbarow2 > CellEditorManager_ActivatingControl: ", ex.Message, "")
        End Try
    End Sub

    Private Sub dbarownew_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        initialise_form(Me)

        ' Restores the window position saved under the "RowDetail" key, clears PreviousRow so the
        ' first row change has nothing to compare against, then rebuilds the toolbar.
        window_setpos_simple(Me, 3, 8, "RowDetail", False, False, 0, 0, 0, 0, False)
        PreviousRow = Nothing
        show_toolbar()

        Exit Sub
ErrorHandler:
        err_msg_simple("dbarow_load", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Reads the toolbar settings again on every call, so any change to the saved configuration or
    ''' caption setting shows up when the toolbar is rebuilt. It then refreshes the check marks,
    ''' mode, move hint and button states.
    ''' </summary>
    Private Sub show_toolbar()
        Try
            toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)
            setup_toolbar_ts(ts, toolbar_id, toollist, showcaption)
            set_checked()
            ' If have active record set mode menu to checked
            set_mode_checked()

            set_move_mode()      'give hint on how to move through records
            set_update_buttons()
            setup_buttons(buttons_enabled)
        Catch ex As Exception
            err_msg_simple("dbarow2 > show_toolbar: ", ex.Message, "")
        End Try

    End Sub

    ''' <summary>
    ''' Counts how many rows the current condition matches by running Select count(*) with the same
    ''' table and do_where text that update and delete use. An empty condition ends the method
    ''' without a query.
    ''' </summary>
    Private Sub do_update_check()
        On Error GoTo ErrorHandler
        Dim wherestr As String
        Dim tstr As String
        Dim ti As Long

        wherestr = do_where()
        If Len(wherestr) = 0 Then
            Exit Sub
        End If
        tstr = "Select count(*) from " & dbarow_tabname_quoted & wherestr
        disp_colinfo_array_new(db, tstr, statupd, comabort, True, "", "", "", Nothing, Nothing, -1, "")
        ' Results are read from the shared query_results array filled by disp_colinfo_array_new;
        ' with no rows or columns the count is reported as an error.
        If query_results_rows > 0 And query_results_cols > 0 Then
            ' Results are 1-based, so (1,1) is the first value of the first row. The count goes
            ' into a Long.
            ti = Val(query_results(1, 1))
            MsgBox(ti & IIf(ti = 1, " row", " rows") & " will be affected by this statement")
        Else
            MsgBox("Error processing query")
        End If
        Exit Sub
ErrorHandler:
        err_msg_simple("do_update_check", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Uses two passes over the grid with the same Where-column test, so the column list and the
    ''' VALUES list line up one for one. For example, ticked rows A and B with values 5 and ? give
    ''' Insert into T (A, B) VALUES(&lt;literal for 5&gt;, ?). Returns True and sets dosql and
    ''' dosql_parms only when at least one column is ticked.
    ''' </summary>
    Private Function do_insert() As Boolean
        On Error GoTo ErrorHandler
        Dim tstr As String
        Dim tmpstr As String
        Dim tcol As aqtdbinterface.aqtcolinfo
        Dim trow As DataRow
        Dim coltyp As Short
        Dim num_parms As Short
        Dim parm_str As String
        Dim Valstr As String
        Dim cnt As Short

        do_insert = False
        num_parms = 0
        parm_str = ""
        Valstr = ""

        ' Build up SQL
        tstr = "Insert into " & dbarow_tabname_quoted & " ("
        ' Parameter text is cleared before any check, so a failed build never leaves parameters
        ' from an earlier statement; dosql itself is only assigned on success.
        dosql_parms = ""
        cnt = 0
        For Each trow In xg.DataRows
            If CType(trow, CellRow).Cells(1).Value Then
                If TypeOf CType(trow, GridElement).Tag Is aqtdbinterface.aqtcolinfo Then
                    tcol = CType(trow, GridElement).Tag
                Else
                    tcol = Nothing
                End If
                tmpstr = get_actual_colname(db, xgdata, tcol)
                tstr = tstr & IIf(cnt = 0, "", ", ") & format_col_name(db, tmpstr, False, False)
                ' cnt works as a first-item flag: a comma goes before every item except the first.
                cnt = 1
            End If
        Next
        If cnt = 0 Then
            MsgBox("You must specify at least one column to insert")
            Exit Function
        End If

        tstr = tstr & ") VALUES("
        cnt = 0
        For Each trow In xg.DataRows
            If CType(trow, CellRow).Cells(1).Value Then
                If TypeOf CType(trow, GridElement).Tag Is aqtdbinterface.aqtcolinfo Then
                    coltyp = CType(CType(trow, GridElement).Tag, aqtdbinterface.aqtcolinfo).coltype
                Else
                    coltyp = 0
                End If

                Valstr = CStr(CType(trow, CellRow).Cells(4).Value)

                ' set to allow user to pass in ?
                If quotestrings Then
                    Temp = Valstr
                Else
                    If Valstr = "?" Then
                        Temp = Valstr
                        num_parms = num_parms + 1
                    Else
                        ' A value that isaqtfile accepts becomes a ? placeholder. Its parameter
                        ' line, numbered by num_parms, is added to parm_str, one line per
                        ' parameter.
                        If isaqtfile(Valstr) Then
                            ' save the value as a parm
                            num_parms = num_parms + 1
                            Temp = "?"
                            parm_str = parm_str & parm_text(num_parms, Valstr, db.aqt_type, CStr(CType(trow, CellRow).Cells(3).Value)) & vbCrLf
                        Else
                            Temp = format_literal(db, Valstr, coltyp, 0, False, False, False)
                        End If
                    End If
                    'if this is a timestamp then only insert as much as the string specifies
                    If chktdate.Visible And chktdate.Checked And coltyp = 11 Then
                        'insert as much of the string as is user has selected
                        Temp = format_date_todate(CType(trow, CellRow).Cells(3).Value, db, Valstr, True)
                    End If
                End If

                tstr = tstr & IIf(cnt = 0, "", ", ") & Temp
                cnt = 1
            End If
        Next
        ' end of insert part of SQL
        tstr = tstr & ")"
        do_insert = True
        dosql = tstr
        dosql_parms = parm_str
        Exit Function
ErrorHandler:
        err_msg_simple("do_insert", Err.Description, "")
        Exit Function

    End Function

    ''' <summary>
    ''' Builds Update &lt;table&gt; Set col=value, ... from the rows ticked in the Upd column, then
    ''' appends do_where. Values are converted by the same rules as in do_insert. With no ticked
    ''' rows, or an empty condition, it returns False and dosql is not changed.
    ''' </summary>
    Private Function do_update() As Boolean
        On Error GoTo ErrorHandler
        Dim tstr As String
        Dim tmpstr As String
        Dim tpos As String
        Dim tcol As aqtdbinterface.aqtcolinfo
        Dim trow As DataRow
        Dim coltyp As Short
        Dim num_parms As Short
        Dim parm_str As String
        Dim Valstr As String
        Dim cnt As Short

        do_update = False
        parm_str = ""

        ' Build up SQL
        tstr = "Update " & dbarow_tabname_quoted & " Set "
        dosql_parms = ""
        cnt = 0
        For Each trow In xg.DataRows
            If TypeOf CType(trow, GridElement).Tag Is aqtdbinterface.aqtcolinfo Then
                tcol = CType(trow, GridElement).Tag
                coltyp = tcol.coltype
            Else
                tcol = Nothing
                coltyp = 0
            End If
            'Update file
            If CType(trow, CellRow).Cells(2).Value Then
                If cnt > 0 Then
                    tstr = tstr & ", "
                End If
                cnt = cnt + 1

                Valstr = CStr(CType(trow, CellRow).Cells(4).Value)
                ' set to allow user to pass in ?
                If quotestrings Then
                    Temp = Valstr
                Else
                    If Valstr = "?" Then
                        Temp = Valstr
                        num_parms = num_parms + 1
                    Else
                        If isaqtfile(Valstr) Then
                            ' save the value as a parm
                            num_parms = num_parms + 1
                            Temp = "?"
                            parm_str = parm_str & parm_text(num_parms, Valstr, db.aqt_type, CStr(CType(trow, CellRow).Cells(3).Value)) & vbCrLf
                        Else
                            Temp = format_literal(db, Valstr, coltyp, 0, False, False, False)
                        End If
                    End If
                    'if this is a timestamp then only insert as much as the string specifies
                    If chktdate.Visible And chktdate.CheckState = CheckState.Checked And coltyp = 11 Then
                        'insert as much of the string as is user has selected
                        Temp = format_date_todate(CType(trow, CellRow).Cells(3).Value, db, Valstr, True)
                    End If
                End If

                tmpstr = get_actual_colname(db, xgdata, tcol)
                tstr = tstr & format_col_name(db, tmpstr, False, False) & "=" & Temp
            End If
        Next
        ' end of set part of sql select where part of update statement
        If cnt = 0 Then
            MsgBox("You must specify at least one column to update")
            Exit Function
        End If
        tpos = do_where()
        ' An empty condition stops the build, so this code never produces an Update without the
        ' do_where text.
        If Len(tpos) = 0 Then
            Exit Function
        End If
        tstr = tstr & tpos
        do_update = True
        dosql = tstr
        dosql_parms = parm_str
        Exit Function
ErrorHandler:
        err_msg_simple("do_update", Err.Description, "")
        Exit Function

    End Function

    ''' <summary>
    ''' Builds Delete from &lt;table&gt; followed by the do_where text. An empty condition returns
    ''' False, so this code never produces a Delete without that text.
    ''' </summary>
    Private Function do_delete() As Boolean
        On Error GoTo ErrorHandler
        Dim tstr As String
        Dim wherestr As String

        do_delete = False
        wherestr = do_where()
        If Len(wherestr) = 0 Then
            Exit Function
        End If

        ' Build up SQL
        tstr = "Delete from " & dbarow_tabname_quoted & wherestr
        dosql = tstr
        dosql_parms = ""
        do_delete = True
        Exit Function
ErrorHandler:
        err_msg_simple("do_delete", Err.Description, "")
        Exit Function

    End Function

    ''' <summary>
    ''' Enables Commit and Rollback and shows the transaction status only while the connection
    ''' reports an open transaction; Begin is enabled only when none is open. With no connection or
    ''' no dbobj the menus are left as they are.
    ''' </summary>
    Private Sub set_trans_mode()
        Dim trans_active As Boolean
        Try
            If db Is Nothing Then
                Exit Sub
            End If
            If db.dbobj Is Nothing Then
                Exit Sub
            End If
            trans_active = db.dbobj.InTransaction()
            mencom.Enabled = trans_active
            menroll.Enabled = trans_active
            menbegin.Enabled = Not trans_active
            stattran.Visible = trans_active
        Catch ex As Exception
            err_msg_simple("dbarow2 > set_trans_mode: ", ex.Message, "")
        End Try

    End Sub


    Private Sub dbarownew_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' Closing is cancelled when check_changes returns False; otherwise the Cancel value
        ' already on the event is kept.
        If Not check_changes() Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' All layout on resize is done in resize_form.
    ''' </summary>
    Private Sub dbarownew_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        resize_form()
    End Sub
End Class
