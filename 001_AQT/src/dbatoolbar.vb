' Lets the user customise one toolbar: the comma-separated toollist is loaded into a grid, one row
' per button or separator, where buttons can be shown or hidden and rows added or reordered. On OK
' the rows are read back in the order of their hidden "index" column and rebuilt into a toollist
' string. That string is saved with the caption mode, or the stored setting is deleted when both
' match the defaults. The chosen toolstrip style is also saved and applied to the toolstrips of
' every open form.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports Xceed.Grid

Friend Class dbatoolbar
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Comma-separated button definitions; the caller sets it before the form loads and reads it
	''' back after OK.
	''' </summary>
	Public toollist As String
	Public default_toollist As String
	Public default_showcaption As Short
	''' <summary>
	''' Caption mode 0 to 3, matching the optcap option buttons.
	''' </summary>
	Public ShowCaptions As Short
	Public toolbar_id As String
	Public changed_style_option As Boolean
	
	Dim gridsel As GridSelection
	''' <summary>
	''' True while the grid is being filled, so xg_CurrentCellChanged ignores the cell changes that
	''' filling causes.
	''' </summary>
	Dim gridLoading As Boolean
	
	Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Only the button list is reset; the style and caption options keep their current choices.
	''' </summary>
	Private Sub comdef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comdef.Click
        '   get the default toolbar definitions and put into list box
        toollist = default_toollist
        xg.DataRows.Clear()
        populate_grid_xg()
	End Sub
	
	Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
		show_help(96)
	End Sub

	''' <summary>
	''' gridLoading stays True until populate_grid_xg has run, and gridsel is created only after
	''' that, so no selection handling runs against a half-filled grid.
	''' </summary>
	Private Sub dbatoolbar_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		
		Dim editor As Xceed.Grid.Editors.CheckBoxEditor
		Dim grid_columns As String
		Dim grid_columnswidth As String
		Dim grid_disabled As Boolean
        Dim xp_style As String
        Try
            '     initialise form
            gridLoading = True
            initialise_form(Me)

            grid_setup_xg(xg, True, True, "simple")

            '     set columns
            grid_columns = "Show?,Icon,Type,Caption,Description,Key,Vis,Right Align?,index"
            grid_columnswidth = "40,40,10,10,190,10,10,40"
            grid_disabled = False
            ' The nine names line up with the per-column strings and the cell indexes used
            ' elsewhere: 0 Show?, 1 Icon, 2 Type, 3 Caption, 4 Description, 5 Key, 6 Vis, 7 Right
            ' Align?, 8 index.
            grid_setcols_xg(xg, grid_columns, grid_columnswidth, grid_disabled, "b,p,s,s,s,s,b,b,i", "t,t,f,f,t,f,f,t,f", "f,t,f,f,t,f,f,f,f ", True, "", False, "")

            xg.SingleClickEdit = True

            xg.RowSelectorPane.Visible = True

            ' Header sorting is turned off, because row order is held only in the "index" column.
            ColumnManagerRow1.AllowSort = False
            editor = New Xceed.Grid.Editors.CheckBoxEditor
            xg.Columns("Show?").CellEditorManager = editor

            '    set frame option list according to current preferences

            xp_style = opt_use_xp_toolbar
            If xp_style = "o" Then
                rbOffice.Checked = True
            ElseIf xp_style = "c" Then
                rbClassic.Checked = True
            ElseIf xp_style = "x" Then
                rbXP.Checked = True
            End If
            ' A value outside 0 to 3 leaves every caption option unchecked.
            Select Case ShowCaptions
                Case 0
                    _optcap_0.Checked = True
                Case 1
                    _optcap_1.Checked = True
                Case 2
                    _optcap_2.Checked = True
                Case 3
                    _optcap_3.Checked = True
            End Select
            '   put toollist into grid
            populate_grid_xg()
            gridLoading = False
            gridsel = New GridSelection(False)
            gridsel.SetGrid(xg)
            gridsel.StartSel()
        Catch ex As Exception
            err_msg_simple("dbatoolbar > load: ", ex.Message, "")

        End Try
	End Sub

    ''' <summary>
    ''' Adds one row per toollist entry in list order and numbers the rows 0, 1, 2... in the "index"
    ''' column, which comok_Click and the move buttons use as the real order.
    ''' </summary>
    Private Sub populate_grid_xg()

        On Error GoTo err_rtn
        '   fill grid with the buttons
        '   toollist = list of buttons and separators

        Dim a(100) As String
        Dim scutype, linetype, lne, comm, err_src As String
        Dim curr_row As Integer
        Dim r As DataRow

        Dim Bolsep, grid_exists, caption, desc As Boolean

        scutype = ""
        linetype = ""
        lne = ""
        comm = ""

        ' Up to 50 entries are split out into a(1) onward; words_count gives how many were found.
        words_count = splitup_line_simple(toollist, ",", 50, a, True, False, False, False, "", False, False, False)

        '     add an 's' if it is blank
        For curr_row = 1 To words_count
            ' An empty entry, as in "open,,save", becomes a separator row.
            If a(curr_row) = "" Then a(curr_row) = "s"
        Next

        For curr_row = 1 To words_count
            r = xg.DataRows.AddNew()
            lne = ""
            comm = ""
            toolbar_split_line(a(curr_row), scutype, linetype, caption, desc, Bolsep, grid_exists)

            r.Cells(0).Value = caption
            ' Rows that toolbar_split_line marks with Bolsep are checked and locked; comok_Click
            ' later writes a locked Show cell as show value 2.
            If Bolsep Then
                r.Cells(0).Value = True
                r.Cells(0).ReadOnly = True
            End If

            If linetype = "" Or linetype = "s" Then
                r.Cells(1).Value = Nothing
                lne = "(separator)"
                comm = ""
            Else
                ' Any type starting with "mon" is a monitor button: it gets the "sysmon" image and
                ' its Show cell is locked.
                If VB.Left(linetype, 3) = "mon" Then
                    With dbamdi.imglAQT.Images
                        r.Cells(1).Value = New Bitmap(.Item("sysmon"))
                    End With
                    lne = "Monitor"
                    '       don't allow any to be changed in grid
                    r.Cells(0).ReadOnly = True
                Else
                    With dbamdi.imglAQT.Images
                        ' Description and caption text are looked up only when the image list
                        ' holds an image for this type; otherwise they stay empty.
                        If Not .Item(linetype) Is Nothing Then
                            r.Cells(1).Value = New Bitmap(.Item(linetype))

                            toolbar_info(toolbar_id, linetype, lne, comm)
                        End If
                    End With
                End If
            End If
            r.Cells(2).Value = scutype
            r.Cells(3).Value = comm
            r.Cells(4).Value = lne
            r.Cells(5).Value = linetype
            r.Cells(6).Value = desc
            r.Cells(7).Value = grid_exists
            r.Cells("index").Value = curr_row - 1
            r.EndEdit()
            r = Nothing
        Next

        ' Makes the first cell current so the move and add buttons have a row to work on.
        If Not xg Is Nothing And xg.DataRows.Count > 0 Then
            xg.CurrentCell = xg.DataRows.Item(0).Cells(0)
        End If
        Exit Sub

err_rtn:
        err_src = Err.Description
        err_msg_simple("populate_grid_xg", err_src, "")
        Err.Description = err_src
    End Sub

	Private Sub optcap_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optcap.CheckedChanged
		
        Try
            If eventSender.Checked Then ShowCaptions = optcap.GetIndex(eventSender)
        Catch ex As Exception
            err_msg_simple("dbatoolbar > optcap_CheckedChanged: ", ex.Message, "")

        End Try
	End Sub
	
	''' <summary>
	''' Walks the rows in "index" order. For i = 0, 1, 2... it searches for the row whose index
	''' equals i and writes one entry per row.
	''' </summary>
	Private Sub comok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comok.Click
        '     save toollist and update toolbar on main form but leave until later for use with preferences
        Dim line, line_cap As String
        Dim t_order, index As Integer
        Dim i, t_show, t_vis, t_right As Short
        Dim t_key, linetype, err_src As String
        Dim c As System.Windows.Forms.Control

        On Error GoTo err_hand

        toollist = ""
        xg.Columns("index").SortDirection = Xceed.Grid.SortDirection.Ascending

        For i = 0 To xg.DataRows.Count - 1
            For t_order = 0 To xg.DataRows.Count - 1
                If xg.DataRows.Item(t_order).Cells("index").Value = i Then
                    index = xg.DataRows.IndexOf(xg.DataRows.Item(t_order))
                    Exit For
                End If
            Next
            ' An unchecked separator is left out of the list. A checked separator writes an empty
            ' entry, or ":s:1:1:1" when Right Align is set.
            If xg.DataRows.Item(index).Cells(2).Value = "s" Then
                line = ""
                If xg.DataRows.Item(index).Cells(0).Value = 0 Then
                    GoTo SkipDelete
                End If
                If xg.DataRows.Item(index).Cells(7).Value Then
                    line = ":s:1:1:1"
                End If
            Else
                '   store stuff
                t_key = xg.DataRows.Item(index).Cells(5).Value
                linetype = xg.DataRows.Item(index).Cells(2).Value
                If xg.DataRows.Item(index).Cells(0).Value Then
                    t_show = 1
                Else
                    t_show = 0
                End If
                If xg.DataRows.Item(index).Cells(0).ReadOnly Then t_show = 2

                If xg.DataRows.Item(index).Cells(6).Value Then
                    t_vis = 1
                Else
                    t_vis = 0
                End If
                If xg.DataRows.Item(index).Cells(7).Value Then
                    t_right = 1
                Else
                    t_right = 0
                End If
                line_cap = ""

                If t_right Then line_cap = ":" & t_right

                ' Trailing fields that hold their default values are dropped. Example: key "open",
                ' type "d", show 1, vis 1, right 0 gives "open". With right 1 the suffix grows
                ' ":1", then ":1:1", then ":1:1:1", then ":d:1:1:1", giving "open:d:1:1:1". With
                ' vis 0 and right 0 it gives "open:d:1:0".
                If Not t_vis = 1 Or Not line_cap = "" Then
                    line_cap = ":" & t_vis & line_cap
                End If
                If Not t_show = 1 Or Not line_cap = "" Then
                    line_cap = ":" & t_show & line_cap
                End If

                If Not linetype = "d" Or Not line_cap = "" Then line_cap = ":" & linetype & line_cap

                line = t_key & line_cap

            End If
            toollist = toollist & line & IIf(index < xg.DataRows.Count, ",", "")
SkipDelete:
        Next
        '   if default - then delete customisation
        If (toollist = default_toollist) And (ShowCaptions = default_showcaption) Then
            On Error Resume Next
            DeleteSetting("Zalvitra", "Toolbars", toolbar_id)
            GoTo SkipSave

        End If
        ' Stored as toollist, caption mode and aqtver, joined by ";".
        Save_Setting("Toolbars", toolbar_id, toollist & ";" & ShowCaptions & ";" & aqtver, False, False, False)
SkipSave:
        If rbClassic.Checked Then
            opt_use_xp_toolbar = "c"
        ElseIf rbOffice.Checked Then
            opt_use_xp_toolbar = "o"
        ElseIf rbXP.Checked Then
            opt_use_xp_toolbar = "x"
        End If

        '   save preference for use with toolstrips
        Save_Setting("Toolbars", "XPStyle", opt_use_xp_toolbar, False, False, False)

        '   redraw toolbars etc in all windows
        For Each f As Form In My.Application.OpenForms
            ' Only top-level controls of each form are checked. MenuStrip derives from ToolStrip,
            ' so the cast works for both.
            For Each c In f.Controls
                '           is it a toolstrip - then give it the same style as the others
                If (TypeOf c Is ToolStrip) Or (TypeOf c Is MenuStrip) Then
                    SetToolStipStyle(CType(c, ToolStrip))
                End If
            Next

            ' Forms are matched by Name. Their toolstrips are restyled by name, and for dbatab its
            ' context menus are rebuilt.
            If f.Name = "dbatab" Then
                Dim x_win As dbatab
                x_win = CType(f, dbatab)
                With x_win
                    If Not .tsadmin Is Nothing Then
                        SetToolStipStyle(.tsadmin)
                        init_context_menu(.menObjTree)
                        init_context_menu(.menObjList)
                        init_context_menu(.menobjdet)
                        init_context_menu(.mentoolcustt)
                    End If
                    If Not .tsexp Is Nothing Then
                        SetToolStipStyle(.tsexp)
                    End If
                End With
            End If
            If f.Name = "admsing" Then
                Dim x_win As admsing
                x_win = CType(f, admsing)
                With x_win
                    If Not .tsed Is Nothing Then
                        SetToolStipStyle(.tsed)
                    End If

                End With
            End If
        Next
        Close()

        Exit Sub

err_hand:
        err_src = Err.Description
        err_msg_simple("comok", err_src, "")
        Err.Description = err_src
    End Sub

    ''' <summary>
    ''' An opt_use_xp_toolbar value other than c, o or x leaves the strip unchanged.
    ''' </summary>
    Private Sub SetToolStipStyle(ByRef ts As ToolStrip)
        '   style is held in opt_use_xp_toolbar
        '   c = classic, o = office, x = xp
        Select Case opt_use_xp_toolbar

            Case "c"
                ts.RenderMode = ToolStripRenderMode.System
            Case "o"
                ts.RenderMode = ToolStripRenderMode.Professional
            Case "x"
                ' The XP style also installs a professional renderer with Toolstrip_Colors, so the
                ' render mode must be ManagerRenderMode rather than System or Professional.
                ts.RenderMode = ToolStripRenderMode.ManagerRenderMode
                ts.Renderer = New ToolStripProfessionalRenderer(New Toolstrip_Colors())
        End Select

    End Sub

	''' <summary>
	''' Inserts a separator in front of the current row. Example: with rows indexed 0 to 4 and the
	''' current row at 2, rows 2, 3 and 4 become 3, 4 and 5, and the new row takes 2. Sorting on
	''' "index" then puts it in place.
	''' </summary>
	Private Sub comadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comadd.Click
        Dim index, i, n_index As Integer
        Dim r As DataRow

        Try

            index = xg.DataRows.IndexOf(xg.CurrentRow)
            n_index = CInt(xg.DataRows.Item(index).Cells("index").Value)

            For i = 0 To xg.DataRows.Count - 1
                If xg.DataRows.Item(i).Cells("index").Value >= n_index Then _
                    xg.DataRows.Item(i).Cells("index").Value += 1
            Next
            '   add row into grid
            r = xg.DataRows.AddNew()

            ' A checked separator; comok_Click writes it as an empty entry.
            r.Cells(0).Value = True
            r.Cells(1).Value = Nothing
            r.Cells(2).Value = "s"
            r.Cells(3).Value = "(separator)"
            r.Cells(4).Value = "(separator)"
            r.Cells("index").Value = n_index
            n_index = xg.DataRows.IndexOf(xg.DataRows.Item(xg.DataRows.Count - 1))
            xg.Columns("index").SortDirection = Xceed.Grid.SortDirection.Ascending
            r.EndEdit()
            xg.CurrentRow = xg.DataRows.Item(n_index)
            r = Nothing
        Catch ex As Exception
            err_msg_simple("dbatoolbar > comadd_Click: ", ex.Message, "")

        End Try
	End Sub
	
	''' <summary>
	''' xg_MoveRow reorders rows through the "index" column, so comok_Click writes the new order.
	''' </summary>
	Private Sub comup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comup.Click
        xg_MoveRow(xg, True, "index", Nothing)
	End Sub

	Private Sub comdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comdown.Click
        xg_MoveRow(xg, False, "index", Nothing)
	End Sub

	Private Sub xg_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xg.CurrentCellChanged
        On Error Resume Next
        ' Ignores changes made while the grid fills and changes on an empty grid; otherwise the
        ' selection tracker restarts for the new cell.
        If gridLoading Then Exit Sub

        If xg.DataRows.Count < 1 Then Exit Sub

        gridsel.StartSel()

	End Sub
End Class
