' Rebuilds the query builder's filter grid, draws the join lines between table windows, places new
' table windows, and keeps column inclusion and query options in step with the shared query object
' QB. Most changes follow the same path: a control event updates QB or Qopt, then gensql(db)
' regenerates the SQL, and some handlers also copy sql_newsql into txtsql. The flags
' xgwhere_loading, lstcols_loading and gui_setting_up are raised while the code itself fills
' grids, lists or windows. build_wherelist, build_colgrid and do_repaint redraw views from QB, so
' they must run after QB changes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Office.Interop
Imports aqtdbinterface
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel

Imports Syncfusion.Edit.Windows
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Utils
Partial Friend Class dbagui
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Clears xgwhere and refills it from QB, one row per QWhere, with each row's Tag pointing at
	''' its QWhere. Columns hold the joining operator, opening brackets, clause text, having flag,
	''' order and commented-out flag. The non-having conditions come first from QWheresSorted, and
	''' the having conditions follow only when grouping is on.
	''' </summary>
	Private Sub build_wherelist()
        On Error GoTo cw_err

        ' Raised for the whole rebuild and lowered again both at the end and in the error handler,
        ' so a failure cannot leave the grid marked as loading.
        xgwhere_loading = True

        Dim sbrow As Integer
        Dim textrow As Boolean
        Dim needtag As Boolean
        Dim found As Boolean

        Dim wc As String
        Dim seq As Short
        Dim havingcnt As Short
        Dim whereitem As QWhere
        Dim i As Short
        Dim wrow As Xceed.Grid.DataRow

        Dim saved_item As QWhere
        Dim row As Xceed.Grid.DataRow
        Dim celled As Xceed.Grid.Editors.CellEditorManager

        found = False

        ' Save the item currently selected
        If ((xgwhere.DataRows.Count > 0) And (Not xgwhere.CurrentRow Is Nothing)) Then
            ' The selected QWhere is kept by reference so the same condition can be selected again
            ' after the rows are recreated.
            saved_item = xgwhere.CurrentRow.Tag
        End If

        ' Do the header stuff
        xgwhere.Columns.Item(4).Visible = QB.GroupBy

        ' Remove any existing rows
        xgwhere.DataRows.Clear()

        ' seq counts the non-having rows so the first condition is shown without a leading
        ' operator.
        seq = 0
        For Each whereitem In QB.QWheresSorted
            If Not whereitem.having Then
                seq = seq + 1

                row = xgwhere.DataRows.AddNew

                ' For example, with conditions A AND B the first row shows "" and the second shows
                ' "AND".
                CType(row, Xceed.Grid.CellRow).Cells.Item(0).Value = VB.IIf(seq > 1, whereitem.prevop, "")
                ' StrDup turns a bracket count into text, so leftbrak = 2 shows "((" and 0 shows
                ' an empty cell.
                CType(row, Xceed.Grid.CellRow).Cells.Item(1).Value = VB.StrDup(whereitem.leftbrak, "(")
                CType(row, Xceed.Grid.CellRow).Cells.Item(2).Value = whereitem.GenWhereClause
                CType(row, Xceed.Grid.CellRow).Cells.Item(3).Value = VB.StrDup(whereitem.rightbrak, ")")
                ' False in the having column marks a WHERE condition; the grid is later sorted on
                ' this column.
                CType(row, Xceed.Grid.CellRow).Cells.Item(4).Value = False
                CType(row, Xceed.Grid.CellRow).Cells.Item(5).Value = whereitem.whereorder
                CType(row, Xceed.Grid.CellRow).Cells.Item(6).Value = whereitem.CommentedOut

                ' Handlers and the re-selection step find the condition through this Tag, so it
                ' must be set on every row.
                row.Tag = whereitem

                ' Set up the event handling
                AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(0).MouseDown, AddressOf xgwhere_cell_mousedown
                AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(1).MouseDown, AddressOf xgwhere_cell_mousedown
                AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(3).MouseDown, AddressOf xgwhere_cell_mousedown
                For i = 0 To 4
                    AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(i).MouseEnter, AddressOf xgwhere_cell_mouseenter
                    AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(i).MouseLeave, AddressOf xgwhere_cell_mouseleave
                Next i

                ' The commented-out checkbox in column 6 gets editor activation handlers so
                ' toggling it can be caught.
                celled = CType(row, Xceed.Grid.CellRow).Cells.Item(6).CellEditorManager
                AddHandler celled.ActivatingControl, AddressOf checkBox_activating
                AddHandler celled.DeactivatingControl, AddressOf checkbox_Deactivating
                ' Ends the edit started by AddNew so the row is committed to the grid with its
                ' values.
                CType(row, Xceed.Grid.CellRow).EndEdit()

                row = Nothing
            End If
        Next whereitem

        ' Having rows always show their prevop, even the first one, because the first-row blanking
        ' is only done in the non-having loop.
        seq = 0
        If QB.GroupBy Then
            ' This loop reads QB.QWheres in its stored order, not QWheresSorted; the column sort
            ' applied below sets the display order.
            For Each whereitem In QB.QWheres
                If whereitem.having Then
                    seq = seq + 1

                    row = xgwhere.DataRows.AddNew

                    CType(row, Xceed.Grid.CellRow).Cells.Item(0).Value = whereitem.prevop
                    CType(row, Xceed.Grid.CellRow).Cells.Item(1).Value = VB.StrDup(whereitem.leftbrak, "(")
                    CType(row, Xceed.Grid.CellRow).Cells.Item(2).Value = whereitem.GenWhereClause
                    CType(row, Xceed.Grid.CellRow).Cells.Item(3).Value = VB.StrDup(whereitem.rightbrak, ")")
                    ' True marks the row as a HAVING condition so the sort groups it apart from
                    ' the WHERE rows.
                    CType(row, Xceed.Grid.CellRow).Cells.Item(4).Value = True
                    CType(row, Xceed.Grid.CellRow).Cells.Item(5).Value = whereitem.whereorder
                    CType(row, Xceed.Grid.CellRow).Cells.Item(6).Value = whereitem.CommentedOut

                    row.Tag = whereitem
                    found = True

                    ' Set up the event handling
                    AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(0).MouseDown, AddressOf xgwhere_cell_mousedown
                    AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(1).MouseDown, AddressOf xgwhere_cell_mousedown
                    AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(3).MouseDown, AddressOf xgwhere_cell_mousedown
                    For i = 0 To 4
                        AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(i).MouseEnter, AddressOf xgwhere_cell_mouseenter
                        AddHandler CType(row, Xceed.Grid.CellRow).Cells.Item(i).MouseLeave, AddressOf xgwhere_cell_mouseleave
                    Next i

                    celled = CType(row, Xceed.Grid.CellRow).Cells.Item(6).CellEditorManager
                    AddHandler celled.ActivatingControl, AddressOf checkBox_activating
                    AddHandler celled.DeactivatingControl, AddressOf checkbox_Deactivating
                    CType(row, Xceed.Grid.CellRow).EndEdit()

                    row = Nothing
                End If
            Next whereitem
        End If

        ' Sorts rows first by the having flag and then by sequence, which keeps the WHERE and
        ' HAVING conditions in separate blocks.
        xgwhere.SortedColumns.Clear()
        xgwhere.SortedColumns.Add("Having")
        xgwhere.SortedColumns.Add("Seq")

        ' Only a row whose Tag is the same object as the saved item is selected again; if the item
        ' was deleted, no row is selected.
        If Not saved_item Is Nothing Then
            ' Set the current item to be the previous one, if it is the same item
            For Each wrow In xgwhere.DataRows
                If wrow.Tag Is saved_item Then
                    xgwhere.CurrentRow = wrow
                    xgwhere.CurrentRow.BringIntoView()
                    Exit For
                End If
            Next
        End If

        ' Set grid column widths
        ModGrid.GridSetColWidth(xgwhere, opt.maxwidth.value, False, -1)
        ' Lowered before the width change and the footer update, so any events they raise are
        ' handled as normal edits.
        xgwhere_loading = False

        ' Expand the where clause column to be at least 200 pixels wide
        If xgwhere.Columns.Item(2).Width < 200 Then
            ' Gives the clause column at least 200 pixels even after the automatic width
            ' calculation.
            xgwhere.Columns.Item(2).Width = 200
        End If

        ' The having option frame appears only for grouped queries, and its first option is
        ' selected each time the list is rebuilt with grouping on.
        frmhaving.Visible = QB.GroupBy
        If QB.GroupBy Then
            opthaving.Item(0).Checked = True
        End If

        ' Refreshes the up/down buttons and footer message to match the new rows.
        xgwhere_set_updown()
        xgwhere_footer.Text = get_where_msg(5, "")

        Exit Sub

' Errors are reported and the loading flag is cleared, leaving the grid partly filled.
cw_err:
        xgwhere_loading = False
        err_msg_simple("build_wherelist", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Moves or creates a line for each join in QB.QJoins, connecting the two table windows at the
    ''' first join column of each side. It does nothing while gui_setting_up is set, and any error
    ''' ends it without a message.
    ''' </summary>
    Sub do_repaint()
        On Error GoTo drp_err

        ' Skipped during setup because table windows may not yet have positions or controls.
        If gui_setting_up Then
            Exit Sub
        End If

        Dim gappoint As Point
        Dim alreadyconnected As Boolean
        Dim yoffset As Integer
        Dim tabb1 As dbaguitab
        Dim tabb2 As dbaguitab
        Dim tab1 As AQT.QTab
        Dim tabcol1 As QJoinCol
        Dim qjoin As QJoin
        Dim tab2 As AQT.QTab
        Dim stubytop1 As Integer
        Dim stubxchg As Integer
        Dim stuby1 As Integer
        Dim stuby2 As Integer
        Dim lftcen As Point
        Dim stubytop2 As Integer
        Dim stubybot As Integer

        yoffset = 0
        stubxchg = 0

        ' Joins without gui windows, without join columns, or whose first column pair is
        ' incomplete are skipped through join_cont, so no line is drawn for them.
        For Each qjoin In QB.QJoins
            tab1 = qjoin.Table1
            tab2 = qjoin.Table2

            ' Unlike the other checks, a join missing either table ends the whole repaint, so
            ' later joins are not redrawn on that pass.
            If tab1 Is Nothing Or tab2 Is Nothing Then
                Exit Sub
            End If

            tabb1 = tab1.guitab
            tabb2 = tab2.guitab
            If tabb1 Is Nothing Or tabb2 Is Nothing Then
                GoTo join_cont
            End If
            If qjoin.JoinCols.Count = 0 Then
                GoTo join_cont
            End If
            ' JoinCols is 1-based here; only the first column pair sets the line's anchor points.
            tabcol1 = qjoin.JoinCols.Item(1)
            If tabcol1.TabCol1 Is Nothing Or tabcol1.TabCol2 Is Nothing Then
                GoTo join_cont
            End If
            ' set the y offset for the first stub

            '-----
            ' The first part of the following is the calulation to find the top
            ' of the work area for each tab, i.e., the menu height, the tab
            ' title bar, the intersection title bar and the height of the top
            ' tab minus the join panel

            stubytop1 = tabb1.Top + MainMenu1.Height + 25
            ' stubybot is the lowest allowed anchor: the top of the work area plus the height of
            ' Panel1.
            stubybot = stubytop1 + tabb1.Panel1.Height
            ' The anchor is the vertical middle of the column's text box, measured from the
            ' window's work area. Example: Top 100 and menu 24 give 149; with Panel1 200 the
            ' bottom is 349. A text box at 300 in Panel2 at 50 with height 20 gives 149+300+50+10
            ' = 509, clamped to 349.
            stuby1 = stubytop1 + tabcol1.TabCol1.txtbox.Top + tabb1.Panel2.Top + tabcol1.TabCol1.txtbox.Height / 2
            ' Clamping keeps the line attached to the visible panel when the column is scrolled
            ' above or below view.
            If stuby1 < stubytop1 Then
                stuby1 = stubytop1
            End If
            If stuby1 > stubybot Then
                stuby1 = stubybot
            End If
            stubytop2 = tabb2.Top + MainMenu1.Height + 25
            stubybot = stubytop2 + tabb2.Panel1.Height
            stuby2 = stubytop2 + tabcol1.TabCol2.txtbox.Top + tabb2.Panel2.Top + tabcol1.TabCol2.txtbox.Height / 2
            If stuby2 < stubytop2 Then
                stuby2 = stubytop2
            End If
            If stuby2 > stubybot Then
                stuby2 = stubybot
            End If

            ' When table 1 is wholly left of table 2, the line runs from table 1's right edge to
            ' table 2's left edge.
            If (tabb1.Left + tabb1.Width) < tabb2.Left Then
                gappoint = New Point(tabb1.Left + tabb1.Width - yoffset, stuby1)
                lftcen = New Point(tabb2.Left - yoffset, stuby2)
                alreadyconnected = False
            ElseIf (tabb2.Left + tabb2.Width) < tabb1.Left Then
                ' When table 2 is wholly left of table 1, the line runs from table 2's right edge
                ' to table 1's left edge.
                lftcen = New Point(tabb1.Left - yoffset, stuby1)
                gappoint = New Point(tabb2.Left + tabb2.Width - yoffset, stuby2)
                alreadyconnected = False
            Else
                ' Overlapping windows are joined between their two left edges.
                gappoint = New Point(tabb1.Left - yoffset, stuby1)
                lftcen = New Point(tabb2.Left - yoffset, stuby2)
                alreadyconnected = False
            End If

            ' Each join keeps one aqtline on pictgui; later repaints move it instead of creating a
            ' new one.
            If qjoin.JoinLine Is Nothing Then
                qjoin.JoinLine = New aqtline(pictgui, gappoint, lftcen, alreadyconnected)
            Else
                qjoin.JoinLine.MoveLine(gappoint, lftcen, alreadyconnected)
            End If
join_cont:
        Next
        Exit Sub

drp_err:
        Exit Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Creates a dbaguitab window for a table, places it on pictgui, links it to the table through
    ''' tab.guitab, and loads it. The position comes from a layout grid, from a saved position for
    ''' tabnum, or from the mouse when several tables are added at once.
    ''' </summary>
    Private Sub newtab(ByRef tab As QTab, ByRef db As AQTDatabase, Optional ByVal tabnum As Integer = 0, Optional ByVal newtab_setpos As Boolean = False)
        On Error GoTo ntab_err

        Dim frm As New dbaguitab
        Dim rownum As Short
        Dim tabrow As Short
        Dim tabcol As Short
        Dim tabctr As Integer
        Dim savegui As Boolean
        Dim TableColumn As Integer
        Dim TableRow As Integer
        Dim Altitude As Integer
        Dim Longitude As Integer
        Dim Latitude As Integer

        ' gui_setting_up is raised so do_repaint and similar code ignore the half-built window;
        ' the old value is restored on exit and on error.
        savegui = gui_setting_up
        gui_setting_up = True

        ' querytabnum ends up as tabnum when one is given, or otherwise as the number of tables in
        ' QB.
        querytabnum = querytabnum + 1
        If tabnum <> 0 Then
            querytabnum = tabnum
        Else
            querytabnum = QB.QTabs.Count
        End If

        ' Determine the placement of the new table

        rownum = querytabnum Mod 13
        ' The layout repeats every 13 tables. Offsets 0-2 and 6-8 go in the top band at y = 10;
        ' the others go one window height plus 20 lower.
        Select Case rownum - 1
            Case 0, 1, 2, 6, 7, 8
                Latitude = 10
            Case Else
                Latitude = optsql_gui_height + 20
        End Select
        ' tabrow is really a horizontal slot from 0 to 5. Example: table 5 gives offset 4, slot 1,
        ' lower band; table 13 gives offset -1, which falls to slot 0 in the lower band.
        Select Case rownum - 1
            Case 0, 3
                tabrow = 0
            Case 1, 4
                tabrow = 1
            Case 2, 5
                tabrow = 2
            Case 6, 9
                tabrow = 3
            Case 7, 10
                tabrow = 4
            Case 8, 11
                tabrow = 5
            Case Else
                tabrow = 0
        End Select
        ' Each full cycle of 13 shifts the window 20 pixels right and down. For table 14, tabctr =
        ' 1 and offset 0, so left = 0 + 10 + 20 = 30 and top = 10 + 20 = 30.
        tabctr = Int(querytabnum / 13)
        ' Slots are one window width plus 40 pixels apart.
        TableColumn = tabrow * (optsql_gui_width + 40) + 10 + tabctr * 20
        Latitude = Latitude + tabctr * 20

        Altitude = optsql_gui_height
        Longitude = optsql_gui_width

        Dim tabposary(4) As String

        ' If a saved position exists for this table, use that position
        If Not queryinfo_line_coll Is Nothing Then
            ' A saved position is used only when tabnum is a valid 1-based index into
            ' queryinfo_line_coll.
            If tabnum > 0 And tabnum <= queryinfo_line_coll.Count Then
                Dim tbpos As String = queryinfo_line_coll.Item(tabnum)
                Dim st_num As Short = 4
                Dim st_delim As String = ":"
                Dim ret_code As Short
                ' The saved line is split on ":" into tabposary(1) to (4), which hold top, left,
                ' width and height.
                ret_code = splitup_line_simple(tbpos, st_delim, st_num, tabposary, True, False, False, False, "", False, False, False)
                If Not ret_code < 1 Then
                    ' Each field is applied only if the split returned at least that many, and
                    ' stored values are divided by 15, so 1500 becomes 100.
                    Latitude = Val(tabposary(1)) / 15
                End If
                If Not ret_code < 2 Then
                    TableColumn = Val(tabposary(2)) / 15
                End If
                If Not ret_code < 3 Then
                    Longitude = Val(tabposary(3)) / 15
                End If
                If Not ret_code < 4 Then
                    Altitude = Val(tabposary(4)) / 15
                End If
            End If
        End If

        ' Adjust position if adding many tables at same time
        If newtab_setpos Then
            ' In a multi-table add, each later table is offset from the mouse point by 20 down and
            ' 12 right per table after the first.
            Latitude = mousey + CShort(querytabnum - newtab_querytabnum) * 20
            TableColumn = mousex + CShort(querytabnum - newtab_querytabnum) * 12
        End If

        frm.Top = Latitude
        frm.Left = TableColumn
        frm.Width = Longitude
        frm.Height = Altitude
        tab.guitab = frm
        ' The form is made a child control so it can sit inside pictgui rather than as its own
        ' top-level window.
        frm.TopLevel = False
        pictgui.Controls.Add(frm)

        frm.set_tabname(tab.formatted_name, tab.tabname_quoted, tab.Correl)
        frm.set_info(Me, tab)
        frm.db = db
        frm.QB = QB
        frm.loadform()
        frm.Visible = True
        frm.BringToFront()
        dbagui_seltab = tab
        ' Setup is restored before SetCanvasSize and resize_gui so they act on the finished
        ' window.
        gui_setting_up = savegui
        SetCanvasSize()
        resize_gui()
        Exit Sub

' On failure the setup flag is restored and the window may be left partly set up.
ntab_err:
        gui_setting_up = savegui
        err_msg_simple("gui_newtab", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Adds the column to QB's column expressions, marks the tables as changed, and regenerates the
    ''' SQL.
    ''' </summary>
    Public Sub set_col_include(ByVal tabcol As QTabCol)
        addto_colexpressions(db, tabcol)
        opt_chgtabs = True
        gensql(db)
    End Sub

    ''' <summary>
    ''' Takes a table column out of the query and closes up the sort and group numbers of the
    ''' remaining columns. Only the first QCol that uses this column is removed.
    ''' </summary>
    Public Sub set_col_exclude(ByVal tabcol As QTabCol)
        On Error GoTo sce_err
        Dim curcol As QCol
        Dim qcol As QCol

        Dim i As Short

        ' The flag is cleared even when no QCol refers to the column, and in that case the grid
        ' and SQL are not refreshed.
        tabcol.insql = False

        ' Remove it from the columns collection
        For i = QB.QCols.Count To 1 Step -1
            ' Counting down keeps indexes valid after Remove.
            curcol = QB.QCols.Item(i)
            If curcol.TabCol Is tabcol Then
                QB.QCols.Remove(i)
                ' Adjust sort and group order values
                If curcol.SortOrder > 0 Then
                    ' Example: removing the column with SortOrder 2 turns the others' 1, 3, 4 into
                    ' 1, 2, 3; columns with 0 stay unsorted.
                    For Each qcol In QB.QCols
                        If qcol.SortOrder > curcol.SortOrder Then
                            qcol.SortOrder = qcol.SortOrder - 1
                        End If
                    Next
                End If
                If curcol.GroupOrder > 0 Then
                    For Each qcol In QB.QCols
                        If qcol.GroupOrder > curcol.GroupOrder Then
                            qcol.GroupOrder = qcol.GroupOrder - 1
                        End If
                    Next
                End If
                ' The column grid and SQL are rebuilt only after the numbers are compacted.
                build_colgrid()
                opt_chgtabs = True
                gensql(db)
                Exit For
            End If
        Next i

        Exit Sub

sce_err:
        err_msg_simple("sce", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Fits the main container sc between the toolbar and the status panel, then resizes the
    ''' contents of the selected tab page.
    ''' </summary>
    Public Sub resize_gui()
        On Error Resume Next

        ' sc starts 5 pixels below the toolbar and stops 10 pixels above the status message panel.
        sc.Top = ts.Top + ts.Height + 5
        sc.Height = statmsgp.Top - sc.Top - 10

        ' SelectedIndex is 0-based, so case 2 is the second page and case 4 the fourth.
        Select Case sstab.SelectedIndex() + 1
            Case 2
                resize_tablist()

            Case 4
                resize_where()
        End Select
    End Sub

    ''' <summary>
    ''' Sets each checkbox in lstcols from its column's insql flag, with each list item carrying its
    ''' QTabCol in Data.
    ''' </summary>
    Public Sub set_tabcols_sel()
        On Error GoTo sts_err

        Dim litem As ListItemObj
        Dim tabcol As QTabCol
        Dim i As Short

        ' Raised so the check-change handler can tell programmatic checks from user clicks.
        lstcols_loading = True

        For i = 1 To lstcols.Items.Count
            litem = lstcols.Items.Item(i - 1)
            tabcol = litem.Data
            ' List indexes are 0-based, hence i - 1.
            lstcols.SetItemChecked(i - 1, tabcol.insql)
        Next i

        lstcols_loading = False

        Exit Sub

sts_err:
        err_msg_simple("sts", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Modify and delete are enabled only when the filter grid has at least one row.
    ''' </summary>
    Public Sub set_where_buttons()
        On Error Resume Next
        Dim t As Boolean

        t = (xgwhere.DataRows.Count > 0)
        comwmod.Enabled = t
        comwdel.Enabled = t
    End Sub

    ''' <summary>
    ''' Join modify and delete need a selected join.
    ''' </summary>
    Public Sub setjbut()
        On Error Resume Next

        commodjoin.Enabled = Not (selectedjoin Is Nothing)
        comjdel.Enabled = Not (selectedjoin Is Nothing)
    End Sub

    ''' <summary>
    ''' Builds a popup describing a table column and shows it if the helper option is on. It lists
    ''' the table, alias, column name and type, a short description, the column's place in the
    ''' query, and the first filter on that column.
    ''' </summary>
    Public Sub do_showhelper(ByRef tab As QTab, ByRef tabcol As QTabCol)
        On Error GoTo sh_err

        ' No text is built when the helper is turned off.
        If Not showhelper Then
            Exit Sub
        End If

        Dim qcol As QCol
        Dim s As String
        Dim where_clause As String
        Dim i As Short
        Dim nlines As Short
        Dim qwhere As QWhere

        where_clause = ""

        ' Only the first QWhere that refers to this column is shown.
        For Each qwhere In QB.QWheres
            If qwhere.tabcol Is tabcol Then
                where_clause = qwhere.GenWhereClause()
                Exit For
            End If
        Next

        ' nlines counts the popup's lines for do_screen_msg and grows with each optional line
        ' added.
        s = tab.tabname_quoted & vbNewLine
        If Len(tab.Correl) > 0 Then
            s = s & tab.Correl & vbNewLine
            nlines = 3
        Else
            nlines = 2
        End If

        s = s & New String("-", 35) & vbNewLine
        s = s & tabcol.Colname & vbNewLine & tabcol.coltype
        nlines = nlines + 2

        If Len(Trim(tabcol.coldesc)) > 0 Then
            ' Line breaks are removed and the description is cut to 50 characters so it fits on
            ' one line.
            Temp = Replace(tabcol.coldesc, vbCr, "")
            Temp = Replace(Temp, vbLf, "")
            s = s & vbNewLine & strLeft(Temp, 50)
            nlines = nlines + 1
        End If

        If tabcol.insql Then
            s = s & vbNewLine & New String("-", 35)
            nlines = nlines + 2
            i = 0
            ' i is the 1-based position of the QCol in QB.QCols, which is shown as the column's
            ' place in the query.
            For Each qcol In QB.QCols
                i = i + 1
                If qcol.TabCol Is tabcol Then
                    s = s & vbNewLine & "The column is included in the query at position " & CStr(i)
                    If Len(qcol.asname) > 0 Then
                        s = s & vbNewLine & "Display name: " & qcol.asname
                        nlines = nlines + 1
                    End If
                    If Len(qcol.Func) > 0 Then
                        s = s & vbNewLine & "Column function: " & qcol.Func
                        nlines = nlines + 1
                    End If
                    If qcol.SortOrder > 0 Then
                        ' The sort direction is appended as "+" for ascending and "-" for
                        ' descending, e.g. "Order Position: 2-".
                        s = s & vbNewLine & "Order Position: " & CStr(qcol.SortOrder) & VB.IIf(qcol.SortAsc, "+", "-")
                        nlines = nlines + 1
                    End If
                    If qcol.GroupOrder > 0 Then
                        s = s & vbNewLine & "Group Position: " & CStr(qcol.GroupOrder)
                        nlines = nlines + 1
                    End If
                    Exit For
                End If
            Next qcol
        Else
            s = s & vbNewLine & "The column is not included in the query"
            nlines = nlines + 1
        End If

        If Len(where_clause) > 0 Then
            s = s & vbNewLine & "-----------------------------------"
            s = s & vbNewLine & "Filter: " & where_clause
            nlines = nlines + 2
        End If

        ' The message is shown 50 characters wide with the counted number of lines.
        do_screen_msg(s, Me, 50, nlines, "")

        On Error Resume Next
        Exit Sub

sh_err:
        err_msg_simple("txtcol_mousemove", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Reads the toolbar layout and caption setting, rebuilds ts, sets the initial state of the
    ''' stop and view buttons, and then lays out the window again.
    ''' </summary>
    Public Sub show_toolbar()
        On Error Resume Next
        toollist = get_toolbar_info(toolbar_id, default_toollist, showcaption, 1)

        setup_toolbar_ts(ts, toolbar_id, toollist, showcaption)

        ' Stop starts disabled, and the view button's checked state follows
        ' DisplayQueryResultsOnThisWindow.
        ts.Items.Item("stop").Enabled = False
        butt_setchecked(ts, "viewg", DisplayQueryResultsOnThisWindow)

        ' The toolbar height may have changed, and resize_gui positions sc below it.
        resize_gui()
    End Sub

    ''' <summary>
    ''' Saves the SQL under queryname with the table window positions placed in front of it.
    ''' </summary>
    Public Sub sql_query_save(ByRef queryname As String, ByRef s As String, Optional ByRef showmsg As Boolean = True)
        On Error GoTo sqs_err
        Dim fexists As Boolean
        dbasave_fname = queryname

        Dim s1 As String

        ' get_tabpos output comes first, so a reload can restore the window layout before the SQL.
        s1 = get_tabpos() & s

        ' The saved message appears only when both the option and showmsg allow it. On success the
        ' query is marked unmodified, and the file time and caption are updated.
        If query_save(dbasave_fname, querytime, s1, True, False, opt.showsaved(db) And showmsg, fexists) Then
            sql_modified = False
            query_sql = savesql
            querytime = FileDateTimeS(dbasave_fname)
            set_caption()
            save_msg(dbasave_fname, fexists)
        End If

        Exit Sub

sqs_err:
        err_msg_simple("sqs", Err.Description, "")
    End Sub
    Sub resize_where()
    End Sub
    ''' <summary>
    ''' Stores the checkbox's CheckState value in Qopt.keyb, not a Boolean, so an indeterminate
    ''' state is kept as its own value. Then it regenerates the SQL and shows it.
    ''' </summary>
    Private Sub chkbkey_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkbkey.CheckStateChanged
        On Error GoTo chkra_err

        If Qopt Is Nothing Then
            Exit Sub
        End If
        ' Every option handler here returns early while Qopt is not yet set.
        Qopt.keyb = chkbkey.CheckState

        gensql(db)
        txtsql.Text = sql_newsql

        Exit Sub

chkra_err:
        err_msg_simple("chkbkey", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Stores the check state and regenerates the SQL without copying it into txtsql.
    ''' </summary>
    Private Sub chkbon_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkbon.CheckStateChanged
        On Error GoTo chkbon_err

        If Qopt Is Nothing Then
            Exit Sub
        End If
        Qopt.onb = chkbon.CheckState

        gensql(db)

        Exit Sub

chkbon_err:
        err_msg_simple("chkbon", Err.Description, "")
    End Sub

    Private Sub chkbtab_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkbtab.CheckStateChanged
        On Error GoTo chktabb_err
        If Qopt Is Nothing Then
            Exit Sub
        End If
        Qopt.tabb = chkbtab.CheckState

        gensql(db)
        txtsql.Text = sql_newsql

        Exit Sub

chktabb_err:
        err_msg_simple("chktab", Err.Description, "")

    End Sub
    Private Sub chkbwhere_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkbwhere.CheckStateChanged
        On Error GoTo chkwhereb_err
        If Qopt Is Nothing Then
            Exit Sub
        End If
        Qopt.whereb = chkbwhere.CheckState

        gensql(db)
        txtsql.Text = sql_newsql

        Exit Sub

chkwhereb_err:
        err_msg_simple("chkbwhere", Err.Description, "")

    End Sub
    ''' <summary>
    ''' Handles both Click and CheckStateChanged, so one click can regenerate the SQL twice with the
    ''' same result.
    ''' </summary>
    Private Sub chkdistinct_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkdistinct.Click, chkdistinct.CheckStateChanged


        On Error GoTo chkdis_err

        QB.HasDistinctClause = chkdistinct.Checked
        gensql(db)
        txtsql.Text = sql_newsql

        Exit Sub
chkdis_err:
        err_msg_simple("chkdis", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Only stores the option; the SQL is not regenerated.
    ''' </summary>
    Private Sub chknewcols_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chknewcols.CheckStateChanged
        On Error GoTo chkncols_err

        Qopt.newcols = (chknewcols.CheckState = System.Windows.Forms.CheckState.Checked)

        Exit Sub

chkncols_err:
        err_msg_simple("chkncols", Err.Description, "")

    End Sub

    Private Sub chkqual_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkqual.CheckStateChanged
        On Error GoTo chkqual_err

        If Qopt Is Nothing Then
            Exit Sub
        End If
        Qopt.qual = (chkqual.CheckState = System.Windows.Forms.CheckState.Checked)

        gensql(db)

        Exit Sub

chkqual_err:
        err_msg_simple("chkqual", Err.Description, "")
    End Sub

    Private Sub chkqualcase_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkqualcase.CheckStateChanged
        On Error GoTo chkqualc_err

        If Qopt Is Nothing Then
            Exit Sub
        End If
        Qopt.qualcase = (chkqualcase.CheckState = System.Windows.Forms.CheckState.Checked)

        gensql(db)
        Exit Sub

chkqualc_err:
        err_msg_simple("chkqualc", Err.Description, "")
    End Sub

    Private Sub chksavepos_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksavepos.CheckStateChanged
        On Error GoTo chksavep_err

        Qopt.savepos = (chksavepos.CheckState = System.Windows.Forms.CheckState.Checked)

        Exit Sub

chksavep_err:
        err_msg_simple("chksavep", Err.Description, "")
    End Sub


    Private Sub chkselast_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkselast.CheckStateChanged
        On Error GoTo chkselast_err

        If Qopt Is Nothing Then
            Exit Sub
        End If
        Qopt.selast = (chkselast.CheckState = System.Windows.Forms.CheckState.Checked)

        gensql(db)

        Exit Sub

chkselast_err:
        err_msg_simple("chkselast", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Stores the sort-columns option and warns if tables are already in the query, unless formload
    ''' is "y", as it is when the form itself sets the box during loading.
    ''' </summary>
    Private Sub chksortcol_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chksortcol.CheckStateChanged
        On Error GoTo chksortcol_err

        Qopt.sortcols = (chksortcol.CheckState = System.Windows.Forms.CheckState.Checked)
        If (QB.QTabs.Count > 0 And formload <> "y") Then
            MsgBox("You can get unpredictable results if you change this setting while you are building a query. It is recommended that you close and reopen the Query Builder window." & vbNewLine & "Before doing so, click on ""Save as Default Options"" to save your change to this setting.", vbInformation)
        End If

        Exit Sub

chksortcol_err:
        err_msg_simple("chksortcol", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Sets whether generated SQL includes view columns and regenerates it without refreshing
    ''' txtsql.
    ''' </summary>
    Private Sub chkviewcol_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkviewcol.CheckStateChanged
        QB.sql_gen_viewcols = chkviewcol.CheckState = System.Windows.Forms.CheckState.Checked
        gensql(db)

    End Sub

End Class
