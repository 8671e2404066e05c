' Lets the user tick several rows of xg, then builds and runs one SQL statement for each ticked,
' visible row from a skeleton statement. setvars is the entry point: it loads an admobj definition
' for the action number, takes the skeleton from its first SQL entry, shows the form, then calls
' setup_grid and populate_grid, so db and adm must be set before the other members run. gen_sql
' copies each ticked row's cells into the adm parameters by position and joins the expanded
' statements in outsql with Chr(1) separators. comprev_Click shows that text; comrun_Click runs it
' directly, as a db2 command, or through the dbalog form. process_results then unticks the rows
' whose result character is "Y", matching characters to ticked visible rows in order.
Imports Xceed.Grid
Imports Xceed.Grid.Collections
Imports Xceed.Editors
Imports Xceed.Grid.Editors
Imports System.ComponentModel

Friend Class admmult
    Inherits System.Windows.Forms.Form

    Dim action_no As Short
    Dim db As AQTDatabase
    Dim dbg As AQTDBGroup
    ''' <summary>
    ''' Text built by gen_sql: each generated statement followed by Chr(1), or empty when nothing
    ''' was generated.
    ''' </summary>
    Dim outsql As String
    Dim parm_name(10), parm_value(10) As String
    Dim parm_count As Short
    Dim objtype As String
    Dim modeindex As Short
    ''' <summary>
    ''' Skeleton statement taken from the first SQL entry of adm and expanded once per row by
    ''' gen_sql. A leading "db2 " makes comrun_Click run the result as a db2 command, and
    ''' menskel_Click can replace the whole text.
    ''' </summary>
    Dim skelsql As String

    ''' <summary>
    ''' While true, txtfilter_TextChanged returns at once, so populate_grid can fill the filter box
    ''' without filtering again.
    ''' </summary>
    Dim do_not_do_filter As Boolean
    Dim auth_mode As Boolean
    ''' <summary>
    ''' True only when the caller's favourites flag and adm.Fav_CopyList are both set; rows then
    ''' hold a full object name in cell 1 instead of plain parameter values.
    ''' </summary>
    Dim fav_displayed As Boolean

    'variables passed to the form
    Dim populate_from_query As Boolean

    ''' <summary>
    ''' Values handed in by setvars from the calling window; pass_filter is applied only when
    ''' adm.DoFilter is set, and pass_selected_item is used only when populate_grid is asked to show
    ''' selected items.
    ''' </summary>
    Dim pass_xg As GridControl
    Dim pass_filter As String
    Dim pass_showing_fav As String
    Dim pass_grid_has_creator As Boolean
    Dim pass_selected_item As Collection

    ''' <summary>
    ''' Last status-label height seen by ToolStripStatusLabel1_TextChanged; starting at 0 makes the
    ''' first nonzero height trigger a re-layout.
    ''' </summary>
    Dim oldpanelheight As Integer = 0
    ''' <summary>
    ''' Definition and parameter list shared by all methods; parameter n is bound to column n-1 of
    ''' xg, and column 0 is the tick box.
    ''' </summary>
    Dim adm As admobj


    Dim enable_filter As Boolean

    ''' <summary>
    ''' Uses only rows whose cell 0 is true and that are visible, so ticked rows hidden by the
    ''' filter are skipped. Each such row overwrites the shared adm parameters before
    ''' adm_gen_sql_obj expands the skeleton. When resetflag is true each processed row is unticked;
    ''' both callers here pass False and leave unticking to process_results.
    ''' </summary>
    Sub gen_sql(ByRef resetflag As Boolean)
        On Error GoTo erh

        Dim i As Integer
        Dim j As Short
        Dim v As String
        Dim d As admparm
        Dim sql As String
        Dim objsql As String
        Dim schemano, nameno As Short
        Dim tschema, tname As String
        Dim nbfrom As Integer
        Dim row As DataRow

        Dim s As String
        Dim addconnect, force_intermediate As Boolean

        sql = skelsql
        ' The "db2 " prefix only tags the skeleton for comrun_Click; it is cut off so each
        ' generated statement starts with the SQL itself.
        If Microsoft.VisualBasic.Left(sql, 4) = "db2 " Then
            sql = Mid(sql, 5)
        End If

        tschema = ""
        tname = ""

        outsql = ""


        'find out if need to replace parms in sql
        schemano = adm.Schema_Parmno
        nameno = adm.Name_Parmno


        ' nbfrom is handed to addstring by reference with each piece; after the loop outsql is cut
        ' to nbfrom - 1 characters, and a value still at 1 means nothing was added.
        nbfrom = 1
        outsql = ""
        ' Cleared so values from an earlier call are not reused when a row leaves schema or name
        ' unset.
        adm.Schema = ""
        adm.Tname = ""
        adm.fullname = ""

        abort = False

        ' With no columns there is nothing to bind, so the method returns before the buttons or
        ' cursor change.
        If xg.Columns.Count = 0 Then
            Exit Sub
        End If
        ' Abort is enabled and Run disabled while rows are processed; the exit block restores
        ' both, even after an error.
        comabort.Enabled = True
        comrun.Enabled = False

        Cursor.Current = Cursors.WaitCursor

        ToolStripStatusLabel1.Text = "Generating SQL...."

        For i = 1 To xg.DataRows.Count
            If abort Then Exit For
            row = xg.DataRows(i - 1)
            If row.Cells(0).Value And row.Visible Then
                ' In favourites mode cell 1 holds the full object name. It is split into schema
                ' and name, and cells 3 to 5 supply further object values before the per-column
                ' copy.
                If fav_displayed Then
                    v = CStr(row.Cells(1).Value)

                    split_tabname(db, v, tschema, tname, False, "", "")

                    adm_set_object_parms_obj(adm, tschema, tname, v, CStr(row.Cells(3).Value), CStr(row.Cells(4).Value), "", "", CStr(row.Cells(5).Value))


                    adm.Schema = tschema
                    adm.Tname = tname
                    adm.fullname = v

                End If
                ' Column j-1 feeds parameter j. Boolean cells become "Y" or "N", and every other
                ' cell is passed as its string form.
                For j = 1 To xg.Columns.Count
                    If xg.Columns(j - 1).DataType.ToString = GetType(System.Boolean).ToString Then
                        If row.Cells(j - 1).Value Then
                            s = "Y"
                        Else
                            s = "N"
                        End If
                    Else
                        s = CStr(row.Cells(j - 1).Value)
                    End If

                    ' Column 1 carries the full name in favourites mode, so parameter 2 receives
                    ' only the bare name from split_tabname.
                    If fav_displayed And j = 2 Then
                        s = tname
                    End If

                    ' Columns without a usable parameter are read but ignored.
                    If adm.ParmOK(j) Then
                        d = adm.Parameters.Item(j)
                        d.Value = s
                    End If

                Next j

                ' Outside favourites mode, schema and name are read back from the parameters
                ' numbered by Schema_Parmno and Name_Parmno after the copy; a zero number leaves
                ' that part unchanged.
                If Not fav_displayed Then
                    If schemano > 0 Then
                        d = adm.Parameters.Item(schemano)
                        adm.Schema = d.Value
                    End If
                    If nameno > 0 Then
                        d = adm.Parameters.Item(nameno)
                        adm.Tname = d.Value
                    End If
                    adm.fullname = get_tabname(db, _
                                 format_col_name(db, adm.Schema, False, False), _
                                 format_col_name(db, adm.Tname, False, False), _
                                 False, "", False, False, "")
                End If

                objsql = adm_gen_sql_obj(db, sql, adm, addconnect, force_intermediate, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
                ' Any Chr(4) in the expansion becomes Chr(1), the separator comrun_Click splits on
                ' and comprev_Click shows as a semicolon and new line, so one row can yield
                ' several statements.
                objsql = Replace(objsql, Chr(4), Chr(1))
                addstring(outsql, objsql & Chr(1), nbfrom)
                If resetflag Then
                    row.Cells(0).Value = False
                End If
            End If
            ' Lets a click on Abort be handled between rows, so the abort test at the top of the
            ' loop can stop the build part way.
            Application.DoEvents()
        Next i


        If nbfrom > 1 Then
            outsql = Microsoft.VisualBasic.Left(outsql, nbfrom - 1)
        Else
            outsql = ""
        End If

        If Len(outsql) = 0 Then MsgBox("No entries selected")
        GoTo Exit_gen_sql
' An error falls through to the exit block, so the status text, buttons and cursor are reset on
' every path.
erh:
        err_msg_simple("gen_sql", Err.Description, "")
Exit_gen_sql:
        ToolStripStatusLabel1.Text = ""
        comabort.Enabled = False
        ' Run is enabled again only when regtype is "X", the same rule admmult_Load applies.
        comrun.Enabled = (regtype = "X")
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills xg either from the definition's query through adm_populate_grid_mult_xg or through
    ''' xgload, then shows the filter text and hooks the last column's editor. show_selected_item
    ''' passes pass_selected_item on only in the query case. comref_Click calls this again, so each
    ''' step has to cope with xg already being filled.
    ''' </summary>
    Sub populate_grid(ByRef show_selected_item As Boolean, ByRef filter_Renamed As String)

        On Error GoTo erh

        Dim i As Integer
        Dim docol As Short
        Dim screenname As String
        Dim title_start As String
        Dim selected_item As Collection

        selected_item = Nothing
        screenname = ""
        title_start = ""

        If populate_from_query Then
            If show_selected_item Then selected_item = pass_selected_item

            ToolStripStatusLabel1.Text = "Populating data for the grid"
            Cursor.Current = Cursors.WaitCursor
            comref.Enabled = False

            adm_populate_grid_mult_xg(db, xg, adm, selected_item, ToolStripStatusLabel1, comabort, False, "", "", False, True, "", False, Nothing, True, Nothing, False)


            ' When the last column's title starts with "Desc" or "Comm", it is widened by 100 and
            ' kept at least 300 wide: 150 becomes 250 and then 300, while 250 becomes 350.
            docol = xg.Columns.Count - 1
            title_start = Microsoft.VisualBasic.Left(xg.Columns(docol).Title, 4)
            If title_start = "Desc" Or title_start = "Comm" Then
                xg.Columns(docol).Width = xg.Columns(docol).Width + 100
                If xg.Columns(docol).Width < 300 Then xg.Columns(docol).Width = 300

            End If

            ' Any row with an empty tick cell gets False, so gen_sql, process_results and the
            ' select-all code always find a Boolean there.
            For i = 0 To xg.DataRows.Count - 1
                If xg.DataRows(i).Cells(0).Value Is Nothing Then
                    xg.DataRows(i).Cells(0).Value = False
                End If
            Next i

            ' In this branch the filter is applied to the fresh rows; the text box is filled with
            ' the same text further down.
            If filter_Renamed <> "" Then
                do_filter_xg(filter_Renamed, xg, ToolStripStatusLabel1, 1, 0, "object", -1)
            End If

            comref.Enabled = True
            Cursor.Current = Cursors.Default
        Else
            xgload(show_selected_item)

            screenname = docase(adm.objname, 3, False)
        End If

        ' The flag makes txtfilter_TextChanged return at once, so showing the text does not run
        ' do_filter_xg a second time.
        do_not_do_filter = True
        txtfilter.Text = filter_Renamed
        do_not_do_filter = False

        grid_resize_lastcol(xg)

        ' Handlers are removed before they are added, so repeated calls from comref_Click leave
        ' each one attached once; with two or fewer columns no editor is hooked.
        If xg.Columns.Count > 2 Then
            RemoveHandler xg.Columns(xg.Columns.Count - 1).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
            RemoveHandler xg.Columns(xg.Columns.Count - 1).CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
            AddHandler xg.Columns(xg.Columns.Count - 1).CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
            AddHandler xg.Columns(xg.Columns.Count - 1).CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
        End If

        Exit Sub
' Resets the cursor and the Refresh button, which the query branch may have changed before the
' error.
erh:
        Cursor.Current = Cursors.Default
        comref.Enabled = True
        err_msg_simple("pop_grid", Err.Description, "")
    End Sub

    ''' <summary>
    ''' When editing the last column opens a text box, its TextChanged event is wired to
    ''' editor_TextChanged, so typing updates the row's tick.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As CellEditorEventArgs)
        Try
            If TypeOf e.Control Is WinTextBox Then
                Dim c As WinTextBox = e.Control
                AddHandler c.TextBoxArea.TextChanged, AddressOf editor_TextChanged
            End If
        Catch ex As Exception
            err_msg_simple("admmult > CellEditorManager_ActivatingControl: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Detaches the handler when editing ends, so a reused text box no longer changes ticks.
    ''' </summary>
    Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As CellEditorEventArgs)
        If TypeOf e.Control Is WinTextBox Then
            Dim c As WinTextBox = e.Control
            RemoveHandler c.TextBoxArea.TextChanged, AddressOf editor_TextChanged
        End If
    End Sub

    ''' <summary>
    ''' Ticks the current row while the edited text is non-empty and unticks it when the text is
    ''' cleared, so a row with a typed value is picked up by gen_sql.
    ''' </summary>
    Private Sub editor_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If CType(sender, Xceed.Editors.TextBoxArea).Text = "" Then
            xg.DataRows(xg.DataRows.IndexOf(xg.CurrentRow)).Cells(0).Value = False
        Else
            xg.DataRows(xg.DataRows.IndexOf(xg.CurrentRow)).Cells(0).Value = True
        End If
    End Sub



    Private Sub unused_populate_grid_fromquery()

        Const maxqueries As Short = 4
        Dim b As admquery
        Dim d As admparm
        Dim i As Integer
        Dim j As Short
        Dim s As String
        Dim v As String
        Dim f As AQTDBGroup

        Dim addconnect As Boolean
        Dim force_intermediate As Boolean
        Dim sql_ok As Boolean
        Dim query As aqtdbinterface.aqtquery
        Dim last_col As Short
        Dim resultline As String
        Dim c As aqtdbinterface.aqtcolinfo
        Dim maxrows As Integer

        f = db.db_group

        On Error GoTo erh

        resultline = ""
        query = Nothing

        last_col = xg.Columns.Count



        If adm.queries.Count = 0 Then Exit Sub
        b = adm.queries.Item(1)


        s = b.get_sql(db, f, False)

        If Len(s) = 0 Then
            Exit Sub
        End If

        'get from sql all values requested
        For i = 1 To maxqueries

            If b(i) <> "" Then
                sql_parms_value(i) = adm_gen_sql_obj(db, b(i), adm, addconnect, force_intermediate, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
            End If

        Next i


        xg.DataRows.Clear()
        xg.Visible = False

        maxrows = 0


        do_sql_new(db, s, opt.maxrows(db), opt.maxcol(db), Nothing, "P", _
                   sql_ok, resultline, j, False, _
                   ToolStripStatusLabel1, comabort, query, True, False, _
                   False, False, True, Nothing, Nothing, _
                   False, False, 1, False, 1, _
                   False, False, False, False, True, _
                   False, False, False, Nothing, False, _
                   False, Nothing, "", Nothing, Nothing, _
                   Nothing, Nothing, Nothing, "")

        If Not sql_ok Then GoTo erh ' db error


        If j = 0 Then Exit Sub


        Dim s1(j) As String
        Dim s2(j) As String

        For i = 1 To j
            c = query.Columns(i)
            s2(i) = c.colname
        Next


        ''''''''''  populate each grid with data
        Do While query.FetchOne(s1, opt.maxcol(db), Nothing, False, False, True, False, False, True, "", "", "", False, False) = SQL_SUCCESS
            For i = 1 To j
                'check s1 has been initialized, else set default value
                If s1(i) Is Nothing Then
                    s1(i) = ""
                End If
            Next i

            With xg.DataRows.AddNew()
                maxrows = maxrows + 1

                For i = 2 To last_col  ' column 1 = checkbox
                    If adm.ParmOK(i) Then
                        d = adm.Parameters.Item(i)
                        v = adm_gen_sql_obj(db, d.source, adm, addconnect, force_intermediate, 0, Nothing, Nothing, False, False, 1, s1, s2, j, False)

                        .Cells(i - 1).Value = v
                    End If
                Next i
                .EndEdit()
            End With
        Loop

exit_popg:
        If query IsNot Nothing Then
            query.CloseQuery("popgrid", True)
            query = Nothing
        End If

        resize_grid_xg(xg, 1.4)

        If xg.DataRows.Count > 0 Then
            xg.CurrentRow = xg.DataRows(0)
        End If

        xg.Visible = True


        Exit Sub
erh:
        err_msg_simple("popgrid", Err.Description, "")
        GoTo exit_popg


    End Sub

    ''' <summary>
    ''' result_string holds one character per ticked visible row, in row order. "Y" unticks that
    ''' row, and any other character leaves it ticked. With rows 0 and 2 ticked, row 1 not ticked,
    ''' and "NY", row 0 stays ticked and row 2 is cleared. A string shorter than the count leaves
    ''' the remaining rows ticked, because Mid returns "".
    ''' </summary>
    Sub process_results(ByRef result_string As String)

        On Error GoTo erh

        Dim i As Integer
        Dim c As Integer

        For i = 1 To xg.DataRows.Count
            If xg.DataRows(i - 1).Cells(0).Value And xg.DataRows(i - 1).Visible Then
                ' c counts only rows that meet gen_sql's condition, so each character lines up
                ' with the statement generated for that row.
                c = c + 1
                If Mid(result_string, c, 1) = "Y" Then
                    xg.DataRows(i - 1).Cells(0).Value = False
                End If
            End If
        Next i

        Exit Sub
erh:
        err_msg_simple("popres", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Builds the columns through adm_setup_grid_mult_xg, makes xg editable with one click and
    ''' sortable, then hides each column whose parameter has a showif condition that adm_showif
    ''' rejects.
    ''' </summary>
    Sub setup_grid()

        On Error GoTo erh

        Dim i As Short
        Dim d As admparm
        Dim sc As Column

        adm_setup_grid_mult_xg(db, xg, adm, modeindex, _
                         ToolStripStatusLabel1, comabort, True, False, Nothing, False, False)

        With xg
            .ReadOnly = False
            .RowSelectorPane.Visible = True
            .SingleClickEdit = True
        End With


        For Each sc In xg.Columns
            sc.CanBeSorted = True
        Next



        ' Starts at 2 because column 0 is the tick box; parameter i belongs to column i-1, the
        ' same mapping gen_sql uses.
        For i = 2 To xg.Columns.Count
            If adm.ParmOK(i) Then
                d = adm.Parameters.Item(i)
                If d.showif <> "" Then
                    If adm_showif(db, d.showif) = False Then
                        xg.Columns(i - 1).Visible = False
                    End If
                End If
            End If
        Next i
        Exit Sub


erh:
        err_msg_simple("setup_grid", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Entry point after the form is created. It stores db and the passed values, loads the
    ''' definition and skeleton, sets the captions, shows the form and fills xg. _showing_fav and
    ''' grid_has_creator arrive as strings and go through CBool, so text that does not convert sends
    ''' control to erh.
    ''' </summary>
    Sub setvars(ByRef indb As AQTDatabase, ByRef action_number As Short, ByRef pass_parms() As String, ByRef in_objtype As String, ByRef in_auth_mode As Boolean, ByVal passxg As GridControl, ByVal filter_text As String, ByVal _showing_fav As String, ByVal grid_has_creator As String, ByVal selected_item As Collection, ByVal right_grid As String)

        On Error GoTo erh

        Dim sql As admsql
        Dim s2 As String
        Dim s As String
        Dim filter_Renamed As String
        Dim addconnect, force_intermediate As Boolean
        ' db is set before Me.Show below, which raises Load, and admmult_Load passes db to
        ' set_backcolor.
        db = indb
        dbg = db.db_group

        action_no = action_number
        filter_Renamed = ""

        pass_xg = passxg
        pass_filter = filter_text
        pass_showing_fav = _showing_fav
        pass_grid_has_creator = CBool(grid_has_creator)
        pass_selected_item = selected_item


        adm = New admobj


        ' If the definition for action_number cannot be loaded, the method stops here, before the
        ' form is shown or xg is set up.
        If Not adm.get_parms(db.db_group, db, action_number, True, False, True, True, 0, True) Then
            MsgBox("AQT admin component cannot find the definition of object ")
            Exit Sub
        End If
        adm_get_passparms(adm, pass_parms, right_grid)


        ' Only the first SQL entry of the definition is used; with none, skelsql is empty.
        If adm.sql.Count > 0 Then
            sql = adm.sql.Item(1)
            skelsql = adm_get_sql_obj(db.db_group, sql.sql, adm)
        Else
            skelsql = ""
        End If


        objtype = in_objtype
        auth_mode = in_auth_mode
        modeindex = 3
        fav_displayed = CBool(pass_showing_fav) And adm.Fav_CopyList


        ' The query branch of populate_grid runs only outside favourites mode and when the
        ' definition has a query, and the Refresh button is shown only in that case.
        populate_from_query = adm.queries.Count > 0 And fav_displayed = False

        comref.Visible = populate_from_query


        ' Favourites mode titles the window from the object type; otherwise the title and caption
        ' are expanded through adm_gen_sql_obj in the same way as the statements.
        If fav_displayed Then
            s = "Favorite " & LCase(get_objname_from_type(db.db_group, objtype, True))
            Me.Text = db.Name & " - " & s
            lblcaption.Text = s
        Else
            s2 = adm_gen_sql_obj(db, adm.title, adm, addconnect, force_intermediate, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
            Me.Text = db.Name & " - " & s2
            lblcaption.Text = adm_gen_sql_obj(db, adm.Caption, adm, addconnect, force_intermediate, 0, Nothing, Nothing, False, False, 1, Nothing, Nothing, 0, False)
        End If


        lbldesc.Text = Trim(adm.Desc)
        ' A description moves xg below its label, leaving a gap of 5.
        If lbldesc.Text <> "" Then
            xg.Top = lbldesc.Top + lbldesc.Height + 5
        End If

        ' The form is shown before setup_grid and populate_grid run, so their status messages
        ' appear on a visible window.
        Me.Show()

        setup_grid()



        ' The caller's filter is carried over only when the definition asks for it.
        If adm.DoFilter Then
            filter_Renamed = pass_filter
        End If


        enable_filter = True
        populate_grid(adm.DoSelected, filter_Renamed)

        txtfilter.Enabled = enable_filter

        Exit Sub


erh:
        err_msg_simple("setvars", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Sets the shared abort flag that gen_sql checks between rows and asks Database.AbortQuery to
    ''' stop the query identified by the button's Tag.
    ''' </summary>
    Private Sub comabort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comabort.Click
        abort = True

        Database.AbortQuery(db, CStr(comabort.Tag))
    End Sub
    Private Sub comexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comexit.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Builds the statements without running them and shows them with each Chr(1) separator turned
    ''' into a semicolon and new line; an abort or an empty build shows nothing.
    ''' </summary>
    Private Sub comprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comprev.Click


        gen_sql(False)
        If abort Then Exit Sub
        If Len(outsql) = 0 Then Exit Sub

        msg_box(Replace(outsql, Chr(1), ";" & vbNewLine), Me, "Generated SQL", False, True, False, False, Nothing, True, db, True, 0, regtype <> "X", False, "", False)

    End Sub
    ''' <summary>
    ''' Clears xg's filter and refills xg using the text box filter; earlier ticks are not restored,
    ''' because False is passed for selected items.
    ''' </summary>
    Private Sub comref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comref.Click

        On Error GoTo erh

        grid_clear_filter_xg(xg)
        populate_grid(False, txtfilter.Text)

        Exit Sub

erh:
        err_msg_simple("comref", Err.Description, "")
    End Sub


    ''' <summary>
    ''' Runs the statements from gen_sql along one of three paths: a db2 skeleton, a single
    ''' statement, or several statements handed to the dbalog form.
    ''' </summary>
    Private Sub comrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comrun.Click

        Dim v As String
        Dim i As Integer
        Dim sql_ok As Boolean
        Dim resstring As String

        On Error GoTo erh


        v = ""

        gen_sql(False)


        If abort Then Exit Sub
        If Len(outsql) = 0 Then Exit Sub


        ' A db2 skeleton runs as one command with the statements joined by semicolons and new
        ' lines. The result string is all "Y" and as long as the row count, so every ticked
        ' visible row is unticked whatever the outcome.
        If Microsoft.VisualBasic.Left(skelsql, 4) = "db2 " Then
            outsql = Replace(outsql, Chr(1), ";" & vbNewLine)

            run_db2_command(db, outsql, ToolStripStatusLabel1, True, "", False)


            resstring = New String("Y"c, xg.DataRows.Count)

            process_results(resstring)


            Exit Sub
        End If


        ' Splits outsql on Chr(1) into the shared words array; words_count gives the number of
        ' statements.
        words_count = splitup_line_simple(outsql, Chr(1), 1000, words, True, False, False, False, "", False, False, False)


        ' A single statement runs through do_sql_new here, and its message is shown in the status
        ' label.
        If words_count = 1 Then
            'execute sql
            do_sql_new(db, _
                       words(1), _
                       opt.maxrows(db), _
                       opt.maxcol(db), _
                       Nothing, _
                       "N", _
                       sql_ok, _
                       v, _
                       i, _
                       False, _
                       ToolStripStatusLabel1, _
                       comabort, _
                       Nothing, _
                       False, _
                       False, _
                       True, _
                       False, _
                       False, _
                       Nothing, _
                       Nothing, _
                       False, _
                       False, _
                       1, _
                       False, _
                       1, _
                       False, _
                       False, _
                       False, _
                       False, _
                       True, _
                       False, _
                       False, _
                       False, _
                       Nothing, _
                       False, _
                       False, _
                       Nothing, _
                       "", _
                       Nothing, _
                       Nothing, _
                       Nothing, _
                       Nothing, _
                       Nothing, _
                       "")

            ' A single "Y" or "N" reaches process_results, so only the first ticked visible row is
            ' updated; on success, a default message replaces an empty one.
            If sql_ok Then
                If v = "" Then
                    v = "SQL Processed OK"
                End If

                resstring = "Y"
            Else
                resstring = "N"

            End If

            ToolStripStatusLabel1.Text = v
            process_results(resstring)
        Else
            ' Several statements are handed to the dbalog form through its shared fields, with
            ' this form set as calling_admmult and from_admmult set to true; loadgrid_xg is called
            ' with ";" before that form is shown.
            dbalog_file = False
            dbalog_run = True
            dbalog.dbasql_called = Nothing
            dbalog.syntaxonly = False
            dbalog.smode = "S"
            dbalog.from_admmult = True
            dbalog.calling_admmult = Me
            dbalog.db = db
            dbalog.loadgrid_xg(";", False, False)
            dbalog.Show()
        End If

        Exit Sub

erh:
        err_msg_simple("comref", Err.Description, "")
    End Sub
    Private Sub comsel_Click(ByRef index As Short)
        Dim sel As Boolean

        sel = (index = 0)
        On Error GoTo erh
        For Each row As DataRow In xg.DataRows
            row.Cells(0).Value = sel
        Next

        Exit Sub

erh:
        err_msg_simple("comsel", Err.Description, "")
    End Sub

    Private Sub admmult_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        setmode()
    End Sub

    ''' <summary>
    ''' Sets up colours, menu images and the window position; Run and its menu item are enabled only
    ''' when regtype is "X".
    ''' </summary>
    Private Sub admmult_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo erh

        Call initialise_form(Me)
        set_backcolor(Me, db)
        frame1.BackColor = Me.BackColor

        MainMenu1.ImageList = dbamdi.imagetab

        comrun.Enabled = ((regtype = "X"))
        menrun.Enabled = ((regtype = "X"))

        window_setpos_simple(Me, 3, 21, "AdministerMultiple", True, False, 0, 0, 0, 0, False)

        init_menubar(MainMenu1)

        set_menu_image(menrun, "run")
        set_menu_image(menh, "help")

        Exit Sub
erh:
        err_msg_simple("mult_load", Err.Description, "")
    End Sub

    ''' <summary>
    ''' When db is inside a transaction with updated rows, the user is asked to confirm, and
    ''' answering No cancels the close.
    ''' </summary>
    Private Sub admmult_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Select Case eventArgs.CloseReason

        End Select

        On Error GoTo erh

        If Not db Is Nothing Then
            If Not db.dbobj Is Nothing Then
                If db.dbobj.InTransaction And db.dbobj.NumRowsUpdated > 0 Then

                    If (MsgBox(do_msg(4, db) & vbNewLine & "Do you still want to exit?", _
                               MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.No) Then
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        End If

        Exit Sub
erh:
        err_msg_simple("mult_closing", Err.Description, "")
    End Sub

    Private Sub admmult_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        form_resize()
    End Sub
    ''' <summary>
    ''' Saves the window position, clears xg's rows and activates dbamdi, ignoring any error from
    ''' that last step.
    ''' </summary>
    Private Sub admmult_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        window_savepos_simple(Me, 3, 21, False, 0, 0)

        If Not xg Is Nothing Then
            xg.DataRows.Clear()
        End If

        On Error Resume Next
        dbamdi.Activate()

    End Sub
    Public Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click
        Me.Close()
    End Sub

    Public Sub menh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menh.Click
        show_help(512)
    End Sub
    Public Sub menprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprev.Click
        comprev_Click(comprev, New System.EventArgs())

    End Sub
    Public Sub menrun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menrun.Click
        comrun_Click(comrun, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Index 0 ticks every row and any other index unticks every row, including rows hidden by the
    ''' filter, though gen_sql still skips hidden ones.
    ''' </summary>
    Public Sub mensell_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensell.Click
        Dim index As Short = mensell.GetIndex(eventSender)
        Dim sel As Boolean

        On Error GoTo erh
        sel = (index = 0)
        On Error GoTo erh
        For Each row As DataRow In xg.DataRows
            row.Cells(0).Value = sel
        Next

        Exit Sub

erh:
        err_msg_simple("mensell", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Edits the skeleton in the dbatxtdetail dialog through the shared txtdetail text; the edited
    ''' text replaces skelsql for later gen_sql and comrun_Click calls, including the "db2 " test.
    ''' </summary>
    Public Sub menskel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menskel.Click
        txtdetail = skelsql
        dbatxtdetail.Text = "Skeleton SQL"
        dbatxtdetail.ShowDialog()
        skelsql = txtdetail
    End Sub
    ''' <summary>
    ''' Passes the menu index to do_trans, then refreshes the menu, since the transaction state can
    ''' change.
    ''' </summary>
    Public Sub mentrans_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mentrans.Click
        Dim index As Short = mentrans.GetIndex(eventSender)
        do_trans(db, index)
        setmode()
    End Sub
    ''' <summary>
    ''' Item 0 is enabled only outside a transaction, and items 1 and 2 only inside one; without db
    ''' or its connection object nothing changes. It also runs each time the form is activated.
    ''' </summary>
    Sub setmode()


        If db Is Nothing Then Exit Sub
        If db.dbobj Is Nothing Then Exit Sub


        If db.dbobj.InTransaction Then
            mentrans.Item(0).Enabled = False
            mentrans.Item(1).Enabled = True
            mentrans.Item(2).Enabled = True
        Else
            mentrans.Item(0).Enabled = True
            mentrans.Item(1).Enabled = False
            mentrans.Item(2).Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' A click shows status text longer than 30 characters in full in a message box.
    ''' </summary>
    Private Sub statmsg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripStatusLabel1.Click
        If Len(ToolStripStatusLabel1.Text) > 30 Then
            msg_box(ToolStripStatusLabel1.Text, Me, "", True, False, False, False, Nothing, False, Nothing, False, 0, False, False, "", False)
        End If

    End Sub


    Private Sub txtfilter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfilter.Leave
        FilterReset(txtfilter, "Filter objects")
    End Sub

    ''' <summary>
    ''' Filters xg on every text change unless populate_grid has set do_not_do_filter while filling
    ''' the box.
    ''' </summary>
    Private Sub txtfilter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.TextChanged
        If do_not_do_filter Then Exit Sub
        do_filter_xg(txtfilter.Text, xg, ToolStripStatusLabel1, 1, 0, "object", -1)
    End Sub
    Private Sub txtsql_Change()

    End Sub

    Private Sub txtfilter_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.DoubleClick
        FilterDoubleClick(txtfilter, lblcaption.Text, "Filter objects")
    End Sub

    Private Sub txtfilter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtfilter.Enter
        FilterEnter(txtfilter, "Filter objects")
    End Sub

    Private Sub xg_DataRowsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg.DataRowsChanged
    End Sub

    Private Sub xg_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles xg.Resize
        grid_resize_lastcol(xg)
    End Sub
    ''' <summary>
    ''' Fits xg to the form and puts frame1 under it; with a form height of 600, xg.Top 60, frame1
    ''' height 40 and statmsg height 22, xg becomes 428 high and frame1.Top becomes 498. Any
    ''' exception is ignored.
    ''' </summary>
    Public Sub form_resize()
        Try
            xg.Width = Me.Width - 20

            xg.Height = Me.Height - xg.Top - frame1.Height - 50 - statmsg.Height

            frame1.Top = xg.Top + xg.Height + 10
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The colour is reset on every text change, but the form is laid out again only when the
    ''' label's height differs from the last one recorded.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.TextChanged
        Dim panel_height As Integer = ToolStripStatusLabel1.Height
        'needed to make new panel appear when text changed
        set_toolstrip_color(ToolStripStatusLabel1)
        If panel_height = oldpanelheight Then

        Else
            form_resize()
            oldpanelheight = panel_height
        End If
    End Sub

    Private Sub lblcaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblcaption.Click

    End Sub
End Class
