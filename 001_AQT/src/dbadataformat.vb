' Edits the display settings of another window's data grid, f.xgData: one editing row per grid
' column holds its alignment, type, format, hidden, fixed, width and sort order, and the form also
' sets a caption heading row, a stylesheet and a font. On load, setup_grid builds the editing grid
' xg and its dropdown editors, load_grid_xg reads each data-grid column into a row and stores the
' column object in that row's Tag, and SetPageControls copies the existing heading row into the
' caption controls. apply_format_xg goes the other way, writing each row back through its Tag to
' the column, then updating the heading row, the hidden column list and the font. OK and Save
' Layout both run apply_format_xg first, while Cancel and Close write nothing back. Format text
' round-trips between combo labels and .NET format specifiers through SetupComboFormat,
' FormatSpecifiers and the Select blocks in apply_format_xg.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports System.Collections.Generic

Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports System.Math
Imports Xceed.Editors
Imports System.Drawing
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' The form reads and writes f.xgData directly, so f must be assigned before the form loads;
''' dbadataformat_Load reads f.stylesheet at once.
''' </summary>
Friend Class dbadataformat
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Data window whose grid xgData is being formatted; it also receives the stylesheet,
    ''' hidden_cols, font changes and layout loads and saves from this form.
    ''' </summary>
    Public f As dbadata
    Public layout_file As String  'file to open. If blank (db layout), will load central layout file "layout.txt".
    ''' <summary>
    ''' Filled only from cmbstyle's SelectedIndexChanged; while it stays empty, apply_format_xg
    ''' leaves the grid's stylesheet untouched.
    ''' </summary>
    Dim stylesheet_name As String
    ''' <summary>
    ''' Selection helper bound to xg near the end of dbadataformat_Load; it stays Nothing until
    ''' then, which xg_CurrentCellChanged checks for.
    ''' </summary>
    Dim gridsel As GridSelection
    ''' <summary>
    ''' Used only to pick the default stylesheet from opt when f has none of its own.
    ''' </summary>
    Public db As AQTDatabase

    ''' <summary>
    ''' Pushes every row of the editing grid back onto the data-grid column held in that row's Tag,
    ''' then rebuilds the caption row, hidden_cols and fonts. An exception stops the remaining steps
    ''' and is reported once through err_msg_simple, so columns already processed keep their new
    ''' settings.
    ''' </summary>
    Private Sub apply_format_xg()
        Try

            Dim ghasstring As Boolean
            Dim cbe As Xceed.Grid.Editors.CheckBoxEditor
            cbe = New Xceed.Grid.Editors.CheckBoxEditor
            Dim icol As Short
            Dim col As Xceed.Grid.Column
            Dim dr As Xceed.Grid.DataRow
            Dim fsize As Single
            Dim hhead As Boolean
            Dim Align As Xceed.Grid.HorizontalAlignment
            Dim align_text As String
            Dim datatype As String
            Dim Width As Integer
            Dim hidden As Boolean
            Dim SortDirection As Xceed.Grid.SortDirection
            Dim fixed As Boolean
            Dim Sort As String
            Dim hassort As Boolean
            Dim icount As Short

            Dim rowlist As Xceed.Grid.Collections.ReadOnlyDataRowList

            ' Row order as the user now sees it in xg; each row's position in this list becomes
            ' its column's VisibleIndex at the end of the loop.
            rowlist = xg.GetSortedDataRows(False)

            ' An empty name means no style was picked in this session, so the current style is
            ' kept.
            If stylesheet_name <> "" Then
                GridApplyStyle(f.xgData, stylesheet_name, "AQT1")
                f.stylesheet = stylesheet_name

            End If
            grid_set_totals_row_style(f.xgData)

            For Each dr In xg.DataRows

                ' Tag holds the data-grid column that load_grid_xg stored for this row.
                col = dr.Tag
                ' Text is compared exactly after trimming; anything other than Left, Center or
                ' Right, including the Default item, sets the column to Default alignment.
                align_text = dr.Cells("Alignment").Value.ToString.Trim

                'set alignment for each column for the main grid
                If align_text = "Left" Then
                    Align = Xceed.Grid.HorizontalAlignment.Left
                ElseIf align_text = "Center" Then
                    Align = Xceed.Grid.HorizontalAlignment.Center
                ElseIf align_text = "Right" Then
                    Align = Xceed.Grid.HorizontalAlignment.Right
                Else
                    Align = Xceed.Grid.HorizontalAlignment.Default
                End If
                col.HorizontalAlignment = Align

                ' Only Number and Date rows translate their Format text; String, Boolean, Image
                ' and untyped rows leave the column's specifier as it was. Labels map to standard
                ' .NET specifiers, e.g. Currency becomes c and Long Date becomes D, General clears
                ' the specifier, and any other text such as ##0.00 is passed on unchanged as a
                ' custom format.
                If dr.Cells("Type").Value = "Number" Then
                    Select Case dr.Cells("Format").Value.ToString.ToLower
                        Case "currency"
                            col.FormatSpecifier = "c"
                        Case "percent"
                            col.FormatSpecifier = "p"
                        Case "general"
                            col.ResetFormatSpecifier()
                        Case Else
                            col.FormatSpecifier = dr.Cells("Format").Value.ToString
                    End Select
                ElseIf dr.Cells("Type").Value = "Date" Then
                    Select Case dr.Cells("Format").Value.ToString.ToLower
                        Case "short date"
                            col.FormatSpecifier = "d"
                        Case "long date"
                            col.FormatSpecifier = "D"
                        Case "full date"
                            col.FormatSpecifier = "f"
                        Case "general"
                            col.ResetFormatSpecifier()
                        Case Else
                            col.FormatSpecifier = dr.Cells("Format").Value.ToString
                    End Select
                End If

                ' Hidden and Fixed are check-box values, converted to Boolean implicitly under
                ' Option Strict Off.
                col.Visible = Not dr.Cells("Hidden").Value
                col.Fixed = dr.Cells("Fixed").Value

                'Highlight fixed columns to show this
                If col.Fixed And col.Visible Then
                    col.BackColor = Color.LightBlue
                Else
                    col.ResetBackColor()
                End If

                ' Width applies only when the cell holds a number, e.g. 120 sets a width of 120;
                ' blank or non-numeric text keeps the current width.
                If IsNumeric(dr.Cells("Width").Value) Then col.Width = Integer.Parse(CStr(dr.Cells("Width").Value))

                'determine sort order
                If dr.Cells("Sort Order").Value Is Nothing Then
                    SortDirection = Xceed.Grid.SortDirection.None
                Else
                    ' Trimmed and compared case-sensitively: Asc and Desc give a direction,
                    ' anything else gives None.
                    Sort = dr.Cells("Sort Order").Value.ToString.Trim
                    If Sort = "Asc" Then
                        SortDirection = Xceed.Grid.SortDirection.Ascending
                    ElseIf Sort = "Desc" Then
                        SortDirection = Xceed.Grid.SortDirection.Descending
                    Else
                        SortDirection = Xceed.Grid.SortDirection.None
                    End If
                End If

                ' Nothing compares equal to an empty string here, so an empty or missing sort
                ' entry clears the direction; each column gets its own direction, so several
                ' columns can carry a sort at once.
                If dr.Cells("Sort Order").Value <> "" Then
                    'go ahead with customized sort
                    col.SortDirection = SortDirection
                    hassort = True
                Else
                    col.SortDirection = Xceed.Grid.SortDirection.None
                End If

                ' The row shown first in the editing grid gives its column visible index 0, the
                ' next gives 1, and so on, so moving rows reorders the data grid's columns.
                col.VisibleIndex = rowlist.IndexOf(dr)

            Next

            ' Default caption size, kept when txtfont does not hold a number.
            fsize = 12

            'modify title
            'add header if not already exists; otherwise, modify

            Dim irow As Xceed.Grid.TextRow
            irow = New Xceed.Grid.TextRow
            Dim arr() As Object = Nothing

            ' A non-empty caption updates the existing TextRow heading or creates one; an empty
            ' caption removes one instead.
            If txtcaption.Text <> "" Then
                Dim h As Boolean = False

                'scan for GridHeading amongst the FixedHeaderRows.
                'if there, set irow to it. h = True.
                For icol = 0 To f.xgData.FixedHeaderRows.Count - 1
                    ' If several TextRows exist, the last one found is the one updated.
                    If TypeOf f.xgData.FixedHeaderRows(icol) Is Xceed.Grid.TextRow Then
                        irow = f.xgData.FixedHeaderRows(icol)
                        h = True
                    End If
                Next

                ' Example: txtfont 14 gives a 14-point bold heading in the row's current font
                ' family.
                If IsNumeric(txtfont.Text) Then fsize = Single.Parse(txtfont.Text)

                irow.Font = New System.Drawing.Font(irow.Font.Name, fsize, FontStyle.Bold)
                irow.ForeColor = txtcaption.ForeColor
                irow.BackColor = txtcaption.BackColor

                irow.Text = txtcaption.Text 'default heading
                irow.AccessibleName = GridHeaderFooterRows.GridHeading.ToString
                irow.CanBeCurrent = False

                ' Maps the caption box alignment, which do_align sets from cmbalign, onto the
                ' heading row.
                Select Case txtcaption.TextAlign
                    Case System.Windows.Forms.HorizontalAlignment.Center : irow.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Center
                    Case System.Windows.Forms.HorizontalAlignment.Left : irow.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
                    Case System.Windows.Forms.HorizontalAlignment.Right : irow.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Right
                    Case Else : irow.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Right
                End Select

                ' A newly created heading goes above all other fixed header rows.
                If Not h Then f.xgData.FixedHeaderRows.Insert(0, irow)

            Else
                'delete any gridheading row
                For icol = 0 To f.xgData.FixedHeaderRows.Count - 1
                    If TypeOf f.xgData.FixedHeaderRows(icol) Is Xceed.Grid.TextRow Then

                        ' Only the first TextRow is removed; Exit For also ends the loop before
                        ' RemoveAt shifts the indices of the rows after it.
                        f.xgData.FixedHeaderRows.RemoveAt(icol)
                        Exit For

                    End If
                Next
            End If

            'create and define hidden_columns collection
            If Not f.hidden_cols Is Nothing Then
                'clear any hidden columns in the collection but recreate it (so not just one row)
                f.hidden_cols.Clear()

                'fill hidden_cols collection (list of fields not shown in datagrid)
                For Each dr In xg.DataRows
                    ' Stores the data-grid column Index, not its display position, of each row
                    ' marked Hidden; this runs only when f already has a hidden_cols list.
                    If dr.Cells("Hidden").Value = True Then
                        f.hidden_cols.Add(CType(dr.Tag, Xceed.Grid.Column).Index)
                    End If
                Next

            End If

            f.change_font(Me.txtfontN.Text, Val(txtfontS.Text), Me.txtfontscript.Text) 'make sure to set font of all rows consistently to selected (takes out variations)

        Catch ex As Exception

            err_msg_simple("dbadataformat > apply_format_xg: ", 0, ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the cmbalign choice (0 Left, 1 Center, 2 Right) onto the caption preview box, whose
    ''' TextAlign apply_format_xg later reads; an index of -1 leaves the alignment unchanged.
    ''' </summary>
    Private Sub do_align()
        Select Case cmbalign.SelectedIndex
            Case 0 : txtcaption.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            Case 1 : txtcaption.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Case 2 : txtcaption.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        End Select

        Dim i As Integer

    End Sub

    ''' <summary>
    ''' Fills xg with one row per data-grid column, in the order grid_get_sorted_column_list
    ''' returns, from each column's current settings. With no data-grid columns it returns before
    ''' clearing, leaving xg as it was. It relies on setup_grid having already attached the
    ''' Alignment and Sort Order combo editors, because the shown values are looked up in their item
    ''' lists.
    ''' </summary>
    Private Sub load_grid_xg()

        Try

            Dim ic As Integer
            Dim wid As Integer
            Dim ce As Xceed.Grid.Editors.ComboBoxEditor
            Dim dr As Xceed.Grid.DataRow
            Dim isort As Integer
            Dim align_index As Integer
            Dim row_type As String

            ' work out datatype

            If f.xgData.Columns.Count < 1 Then Exit Sub

            Dim col As Xceed.Grid.Column
            Dim coltype As String

            'show row selector as normal here
            CType(xg.Columns.Item("Format"), Xceed.Grid.GridElement).ReadOnly = False

            CType(xg.Columns.Item("Width"), Xceed.Grid.GridElement).ReadOnly = False

            'add row graphical elements in template
            xg.DataRows.Clear()

            CType(xg.RowSelectorPane, Xceed.Grid.GridElement).Visible = True 'makes it such that grid row indicator column is broader
            'otherwise we cant put the moveup and movedown buttons in

            isort = 0
            For Each col In grid_get_sorted_column_list(f.xgData)

                ' Each data-grid column becomes one committed row whose cells are filled below.
                dr = xg.DataRows.AddNew
                dr.EndEdit
                dr.Cells("Column").Value = col.Title

                ce = dr.Cells("Alignment").CellEditorManager
                ' GridAlignment gives the index into the Alignment combo items, e.g. Center gives
                ' 1; dr.Cells(1) is the Alignment column by position.
                align_index = GridAlignment(CType(col, GridElement).HorizontalAlignment)
                If ce.Items.Count > 0 Then dr.Cells(1).Value = CType(ce.Items(align_index), Xceed.Editors.ComboBoxItem).Values(0)

                ' Single-letter codes map to the labels apply_format_xg tests; n and e both count
                ' as Number, and an unknown code leaves Type blank, which SetupComboFormat turns
                ' into a locked General format.
                coltype = grid_get_coltype(col)
                If coltype = "s" Then
                    row_type = "String"
                ElseIf coltype = "n" OrElse coltype = "e" Then
                    row_type = "Number"
                ElseIf coltype = "d" Then
                    row_type = "Date"
                ElseIf coltype = "b" Then
                    row_type = "Boolean"
                ElseIf coltype = "p" Then
                    row_type = "Image"
                Else
                    'unknown type'
                    row_type = ""
                End If
                dr.Cells("Type").Value = row_type
                SetupComboFormat(row_type, dr.Cells("Format"), col.FormatSpecifier)

                ' Hidden is the inverse of Visible, matching col.Visible = Not Hidden in
                ' apply_format_xg.
                dr.Cells("Hidden").Value = Not CType(col, Xceed.Grid.GridElement).Visible
                dr.Cells("Fixed").Value = col.Fixed
                dr.Cells("Width").Value = Int(col.Width)

                ce = dr.Cells("Sort Order").CellEditorManager
                ' Reuses align_index for the Sort Order combo: None maps to the blank item,
                ' Ascending to Asc, Descending to Desc.
                align_index = SortDirectionIndex(col.SortDirection)
                If ce.Items.Count > 0 Then dr.Cells("Sort Order").Value = CType(ce.Items(align_index), Xceed.Editors.ComboBoxItem).Values(0)

                'assign column to its grid row for easy referencing later
                CType(dr, Xceed.Grid.GridElement).Tag = col

                'add sort number for later comparison
                dr.Cells("sort").Value = isort
                ' The sort column records 0, 1, 2 and so on in load order; comup, comdown and
                ' commoveto pass this column's name to the move helpers.
                isort = isort + 1
            Next

            Dim colwidth As Integer

            colwidth = 0
            For Each col In xg.Columns
                ' Widens each editing-grid column to at least its fitted width plus 5, e.g. fitted
                ' 72 gives 77; columns already wider are left alone.
                If col.Width < col.GetFittedWidth + 5 Then col.Width = col.GetFittedWidth + 5

                colwidth = colwidth + col.Width
            Next
            ' The form is sized to the editing grid plus a 30-pixel margin.
            Me.Width = xg.Width + 30

            If xg.DataRows.Count > 0 Then
                For Each dro As Xceed.Grid.DataRow In xg.DataRows
                    ' Fits each row's height to its content plus 2 pixels.
                    dro.Height = dro.GetFittedHeight(Xceed.Grid.AutoHeightMode.ResizeColumns) + 2
                Next

                xg.CurrentCell = xg.DataRows(0).Cells(0) 'make sure when datagrid loaded, we can add empty row
                
                SetRowSelectorWidth(xg)
            End If

        Catch ex As Exception

            err_msg_simple("dbadataformat > load_grid_xg: ", ex.Message, "")

        End Try
    End Sub

    Private Sub load_grid_xg_old()
    End Sub

    ''' <summary>
    ''' Gives a Format cell its dropdown and starting label based on the row's Type. Number lists
    ''' allow free text so any custom .NET format can be typed; Date lists do not set AllowFreeText.
    ''' Any other type gets no editor, shows General and is locked, so the user cannot change it.
    ''' </summary>
    Private Sub SetupComboFormat(ByVal type As String, ByRef cell As Xceed.Grid.Cell, Optional ByVal formatspec As String = "")
        'put options into the format combo dropdown, depending on whether type is number/date etc.
        'also sets the value.

        Dim icombo As New Xceed.Editors.WinComboBox
        Dim cbe_invalid As Xceed.Grid.Editors.ComboBoxEditor
        Dim dcol As Column

        Try
            If type Is Nothing Then Exit Sub

            If type.ToLower = "number" Then

                icombo.AllowFreeText = True
                icombo.Items.Add("General")
                icombo.Items.Add("#,###,###,##0")
                icombo.Items.Add("##0.00")
                icombo.Items.Add("#,###,###,##0.00")
                icombo.Items.Add("Currency")
                icombo.Items.Add("Percent")
                icombo.Size = New System.Drawing.Size(100, 150)

            End If

            If type.ToLower = "date" Then

                icombo.Items.Add("General")
                icombo.Items.Add("Short Date")
                icombo.Items.Add("Long Date")
                icombo.Items.Add("Full Date")
                icombo.Items.Add("yyyy-MM-dd")
                icombo.Items.Add("MM-dd-yyyy")

            End If

            If Not icombo Is Nothing Then
                Select Case type.ToLower

                    Case "number"
                        cell.CellEditorManager = New ComboBoxEditor(icombo)
                        ' A Number column with no specifier gets no value here; the check at the
                        ' end then shows General.
                        If formatspec <> "" Then
                            cell.Value = FormatSpecifiers(formatspec, "number")
                        End If

                    Case "date"
                        cell.CellEditorManager = New ComboBoxEditor(icombo)
                        ' Date cells always go through FormatSpecifiers, so an empty specifier
                        ' gives an empty value and then General.
                        cell.Value = FormatSpecifiers(formatspec, "date")

                    Case Else
                        'always do read only for format
                        cell.ResetCellEditorManager() 'remove any cell editors (e.g. combo box)
                        cell.Value = "General"
                        cell.ReadOnly = True
                        Exit Select
                End Select

                'assign icombo as the cell edit box
            End If

            ' Under Option Strict Off an unset (Nothing) value also equals an empty string, so it
            ' too becomes General.
            If cell.Value = "" Then cell.Value = "General"

        Catch ex As Exception
            err_msg_simple("dbadataformat > SetupComboFormat: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Turns a stored .NET format specifier into the label shown in the Format combo, the reverse
    ''' of the mapping in apply_format_xg. Number specifiers compare case-insensitively, so P or p
    ''' both show Percent, while date specifiers are case-sensitive because d is Short Date and D is
    ''' Long Date. Unknown specifiers such as yyyy-MM-dd come back unchanged, and a type other than
    ''' number or date returns an empty string.
    ''' </summary>
    Private Function FormatSpecifiers(ByVal s As String, ByVal type As String) As String

        Dim strDefault As String
        FormatSpecifiers = ""
        Try
            strDefault = ""
            If type = "number" Then
                Select Case s.ToLower
                    Case "p"
                        strDefault = "Percent"
                    Case "c"
                        strDefault = "Currency"
                    Case Else
                        strDefault = s
                End Select
            End If

            If type = "date" Then
                Select Case s
                    Case "d"
                        strDefault = "Short Date"
                    Case "D"
                        strDefault = "Long Date"
                    Case "f"
                        strDefault = "Full Date"
                    Case Else
                        strDefault = s
                End Select
            End If

            FormatSpecifiers = strDefault

        Catch ex As Exception
            err_msg_simple("dbadataformat > FormatSpecifiers: ", ex.Message, "")
        End Try

    End Function


    ''' <summary>
    ''' Index into the Alignment combo items added in setup_grid (Left, Center, Right, Default); any
    ''' other alignment shows as Default.
    ''' </summary>
    Private Function GridAlignment(ByVal horAlign As Xceed.Grid.HorizontalAlignment) As Integer

        Select Case horAlign
            Case Xceed.Grid.HorizontalAlignment.Left
                Return 0

            Case Xceed.Grid.HorizontalAlignment.Center
                Return 1

            Case Xceed.Grid.HorizontalAlignment.Right
                Return 2

            Case Else
                Return 3
        End Select

    End Function
    ''' <summary>
    ''' Index into the Sort Order combo items (blank, Asc, Desc); unrecognized values fall back to
    ''' the blank item.
    ''' </summary>
    Private Function SortDirectionIndex(ByVal SortD As Xceed.Grid.SortDirection) As Integer

        Select Case SortD
            Case Xceed.Grid.SortDirection.None
                Return 0

            Case Xceed.Grid.SortDirection.Ascending
                Return 1

            Case Xceed.Grid.SortDirection.Descending
                Return 2

            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Builds the editing grid's columns and editors; it must run before load_grid_xg, which reads
    ''' these editors' item lists.
    ''' </summary>
    Private Sub setup_grid()
        'set up the grid
        Try
            Dim device_index As Short

            grid_setup_xg(xg, True, True, "simple")

            ' The column names in the first list are the keys used with Cells(...) throughout the
            ' form; the last one, sort, holds each row's load position for the move buttons.
            grid_setcols_xg(xg, "Column,Alignment,Type,Format, Hidden, Fixed, Width, Sort Order,sort", "140,60,60,110,60,60,60,60", False, "s, s,,s s, b,b, i, s, i", "t,t,t,t,t,t,t,t,f ", "t,f,t,f,f,f,f,f,f,t", True, "", False, "")

            ' A single click starts editing a cell.
            xg.SingleClickEdit = True

            xg.DataRowTemplate = New Xceed.Grid.DataRow(New NumberedRowSelector())

            'alignment
            Dim cbe_Alignment As Xceed.Grid.Editors.ComboBoxEditor
            cbe_Alignment = New Xceed.Grid.Editors.ComboBoxEditor

            ' Item order must stay Left, Center, Right, Default, because GridAlignment returns
            ' indices into this list.
            cbe_Alignment.Items.Add("Left")
            cbe_Alignment.Items.Add("Center")
            cbe_Alignment.Items.Add("Right")
            cbe_Alignment.Items.Add("Default")

            xg.Columns.Item("Alignment").CellEditorManager = cbe_Alignment
            CType(cbe_Alignment.TemplateControl, Xceed.Editors.WinComboBox).DropDownSize = New System.Drawing.Size(100, 150)
            CType(xg.Columns.Item("Alignment"), Xceed.Grid.GridElement).ReadOnly = False

            'hidden
            Dim cbe_hidden As Xceed.Grid.Editors.CheckBoxEditor
            cbe_hidden = New Xceed.Grid.Editors.CheckBoxEditor

            xg.Columns.Item("Hidden").CellEditorManager = cbe_hidden

            'fixed
            Dim cbe_fixed As Xceed.Grid.Editors.CheckBoxEditor
            cbe_fixed = New Xceed.Grid.Editors.CheckBoxEditor

            xg.Columns.Item("Fixed").CellEditorManager = cbe_fixed

            'sort order
            Dim cbe_Sort As Xceed.Grid.Editors.ComboBoxEditor
            cbe_Sort = New Xceed.Grid.Editors.ComboBoxEditor

            ' The blank first item lets a column have no sort; SortDirectionIndex relies on this
            ' order.
            cbe_Sort.Items.Add("")
            cbe_Sort.Items.Add("Asc")
            cbe_Sort.Items.Add("Desc")

            xg.Columns.Item("Sort Order").CellEditorManager = cbe_Sort
            CType(cbe_Sort.TemplateControl, Xceed.Editors.WinComboBox).DropDownSize = New System.Drawing.Size(60, 100)

        Catch ex As Exception
            err_msg_simple("dbadataformat > Setup_grid: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Both TextChanged and SelectedIndexChanged route to do_align, so typing or selecting updates
    ''' the caption preview.
    ''' </summary>
    Private Sub cmbalign_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbalign.TextChanged
        do_align()
    End Sub

    Private Sub cmbalign_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbalign.SelectedIndexChanged
        do_align()
    End Sub

    ''' <summary>
    ''' Closes without calling apply_format_xg, so no change reaches f.xgData.
    ''' </summary>
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click


        Me.Close()

    End Sub

    Private Sub comcolor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcolor.Click
        ' comcolor is a control array: index 0 edits the caption's back color, index 1 its text
        ' color.
        Dim index As Short = comcolor.GetIndex(eventSender)

        'set color
        On Error GoTo errhand
        Select Case index
            Case 0
                'sets default color to color of label
                dbamdi.dlgColor.Color = txtcaption.BackColor
            Case 1
                'sets default color to color of title heading text
                dbamdi.dlgColor.Color = txtcaption.ForeColor
        End Select
        ' The dialog opens on the current color, and Cancel leaves the caption unchanged; any
        ' error jumps to errhand and ends the handler silently.
        If dbamdi.dlgColor.ShowDialog() = DialogResult.Cancel Then Exit Sub
        'Set the color
        Select Case index
            Case 0
                'sets default color to color of label
                txtcaption.BackColor = dbamdi.dlgColor.Color
            Case 1
                'sets default color to color of title heading text
                txtcaption.ForeColor = dbamdi.dlgColor.Color
        End Select

        Exit Sub
errhand:
    End Sub

    Private Sub comhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comhelp.Click
        show_help(27)

    End Sub

    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
        ' Edits reach f.xgData only here or through Save Layout; Cancel and Close discard them.
        apply_format_xg()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Order matters: setup_grid creates the editors that load_grid_xg reads, SetPageControls fills
    ''' the caption controls, and gridsel is created only after the grid has rows, so
    ''' xg_CurrentCellChanged events raised during loading are skipped.
    ''' </summary>
    Private Sub dbadataformat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            initialise_form(Me)
            Label1.Text = "You can use this window to format the data in your display. Click on Help for further information on this."

            cmbalign.Items.Clear()
            cmbalign.Items.Add("Left")
            cmbalign.Items.Add("Center")
            cmbalign.Items.Add("Right")

            load_styles(cmbstyle, Nothing)

            If f.stylesheet <> "" Then
                cmbstyle.Text = f.stylesheet.Trim
            Else
                ' With no stylesheet on f, the option value for this database is shown instead.
                cmbstyle.Text = opt.stylesheet_name.Item(db)
            End If

            setup_grid()

            load_grid_xg()

            SetPageControls()
            'create grid selection class instance
            gridsel = New GridSelection(False)
            gridsel.SetGrid(xg)
            gridsel.StartSel()

            ' The font boxes start from the data grid's current font, with script 0.
            setfont(f.xgData.Font)

        Catch ex As Exception

            err_msg_simple("dbadataformat > dbadataformat_Load: ", ex.Message, "")

        End Try
    End Sub

    ''' <summary>
    ''' Resets the caption controls to defaults (yellow back, black text, size 13, Left) and then
    ''' copies text, colors, alignment and font size from the data grid's heading TextRow; if
    ''' several exist, the last one wins. Setting cmbalign.SelectedIndex raises
    ''' SelectedIndexChanged, which runs do_align and aligns the caption preview.
    ''' </summary>
    Private Sub SetPageControls()
        'initialize those parts which should accord with the current caption

        Try


            Dim ecode As String
            Dim irow As Xceed.Grid.Row
            Dim Header_Footer As Xceed.Grid.TextRow

            Header_Footer = New Xceed.Grid.TextRow

            txtcaption.Text = ""
            'set default color of the back color box.
            txtcaption.BackColor = System.Drawing.Color.Yellow
            txtcaption.ForeColor = System.Drawing.Color.Black
            txtfont.Text = "13"
            cmbalign.SelectedIndex = 0

            With f.xgData
                For Each irow In .FixedHeaderRows
                    If TypeOf irow Is Xceed.Grid.TextRow Then
                        Header_Footer = irow
                        txtcaption.Text = Header_Footer.Text
                        txtcaption.ForeColor = Color.FromArgb(CType(Header_Footer, Xceed.Grid.GridElement).ForeColor.ToArgb)
                        txtcaption.BackColor = Color.FromArgb(CType(Header_Footer, Xceed.Grid.GridElement).BackColor.ToArgb)

                        ' An alignment other than these three keeps the Left default set above.
                        Select Case CType(Header_Footer, Xceed.Grid.GridElement).HorizontalAlignment
                            Case Xceed.Grid.HorizontalAlignment.Center
                                cmbalign.SelectedIndex = 1
                            Case Xceed.Grid.HorizontalAlignment.Left
                                cmbalign.SelectedIndex = 0
                            Case Xceed.Grid.HorizontalAlignment.Right
                                cmbalign.SelectedIndex = 2
                        End Select
                        ' The size may be fractional, e.g. 10.5, which IsNumeric still accepts
                        ' when apply_format_xg reads it back.
                        txtfont.Text = CType(Header_Footer, Xceed.Grid.GridElement).Font.Size.ToString

                    End If

                Next

            End With

        Catch ex As Exception

            err_msg_simple("dbadataformat > SetPageControls: ", ex.Message, "")

        End Try

    End Sub


    Private Sub menclose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menclose.Click


        Me.Close()

    End Sub

    ''' <summary>
    ''' Loads a layout file straight into f. layout_file is passed to the dialog and replaced by the
    ''' chosen path, and a cancelled dialog returns an empty string, so nothing happens.
    ''' </summary>
    Private Sub menopen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menopen.Click
        Dim s As String
        On Error GoTo errhand

        s = get_open_file_name(layout_file, "All Files (*.*)|*.*|Layout Files (layout*.txt)|lay*.txt", 2, "Load Grid Layout", Nothing, "")

        If s = "" Then Exit Sub
        layout_file = s

        'assign grid layout from a text file

        f.apply_layout(layout_file, False, False, False, False)

        Exit Sub
errhand:
        err_msg_simple("menopen", Err.Description, "")
    End Sub

    Private Sub mensave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mensave.Click

        'save grid layout to a text file
        Dim s As String

        On Error GoTo errhand

        ' layout_file is updated before saving, so later open and save dialogs are offered the
        ' same path.
        s = get_save_file_name(layout_file, "All Files (*.*)|*.*|Layout Files (layout*.txt)|lay*.txt", 2, "Save Grid Layout", "", True)

        If s = "" Then Exit Sub
        layout_file = s

        apply_format_xg() 'make sure all changes are recorded
        f.save_layout(s)

        Exit Sub
errhand:
        err_msg_simple("mensave", Err.Description, "")
    End Sub

    Private Sub xg_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg.CurrentCellChanged
        Try
            ' gridsel is still Nothing while load_grid_xg sets the first current cell during Load,
            ' so this check skips that early event.
            If Not gridsel Is Nothing Then gridsel.StartSel()

        Catch ex As Exception
            err_msg_simple("dbadataformat > xg_CurrentCellChanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub xg_CurrentColumnChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg.CurrentColumnChanged
        'change the status bar depending on which column we're at
        Try
            Dim msg As String
            msg = ""

            If xg.CurrentColumn Is Nothing Then Exit Sub

            If IsNumeric(xg.CurrentColumn.Index) Then
                ' Index values follow the column order from setup_grid; columns with no message
                ' here (Type, Fixed, sort) clear the status text because msg starts empty.
                Select Case xg.CurrentColumn.Index

                    Case 0 : msg = "Click on Move Up/Down/To to change column order. Click on header to sort by column name"
                    Case 1 : msg = "Set the column alignment"
                    Case 3 : msg = "You can specify any particular formatting of a column. See Help for more info"
                    Case 4 : msg = "Whether column is hidden in the display"
                    Case 6 : msg = "You can customize the columns widths here"
                    Case 7 : msg = "Specify the sort columns. You can sort by multiple columns."

                End Select
            End If
            ToolStripStatusLabel1.Text = msg
        Catch ex As Exception
            err_msg_simple("dbadataformat > xg_CurrentColumnChanged: ", ex.Message, "")
        End Try
    End Sub
    Private Sub comup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles comup.Click
        ' True is the up direction here and False in comdown; both pass the name of the sort
        ' column set up in setup_grid.
        xg_MoveRow(xg, True, "sort", Nothing)
    End Sub

    Private Sub comdown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles comdown.Click
        xg_MoveRow(xg, False, "sort", Nothing)
    End Sub

    Private Sub cmbstyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbstyle.SelectedIndexChanged
        ' Records the chosen stylesheet; apply_format_xg applies it only once this has been set.
        stylesheet_name = cmbstyle.SelectedItem
    End Sub

    Private Sub commoveto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles commoveto.Click
        Dim newpos As Int16
        Dim snewpos As String
        Try

            ' The prompt counts positions from 1, and Val minus 1 gives the 0-based index
            ' xg_MoveRowTo receives, e.g. 3 becomes 2. Non-numeric or cancelled input does
            ' nothing, and any exception is ignored.
            snewpos = InputBox("Enter new column position (1 to " & xg.DataRows.Count.ToString & ")")

            If IsNumeric(snewpos) Then
                newpos = Val(snewpos) - 1
                xg_MoveRowTo(xg, "sort", newpos)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As EventArgs) Handles xg.CurrentRowChanged

    End Sub

    Private Sub menselA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menselA.Click
        selcol(False)

    End Sub

    ''' <summary>
    ''' Sets Hidden on every row: menselA passes False to show all columns, menselN passes True to
    ''' hide them all; nothing reaches f.xgData until apply_format_xg runs.
    ''' </summary>
    Sub selcol(ByVal hidden As Boolean)
        Try
            For Each dr As Xceed.Grid.DataRow In xg.DataRows
                dr.Cells("Hidden").Value = hidden
            Next

        Catch
        End Try

    End Sub

    Private Sub menselN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menselN.Click
        selcol(True)
    End Sub

    ''' <summary>
    ''' Stores the font name, size and script as text; apply_format_xg later passes these to
    ''' f.change_font.
    ''' </summary>
    Sub setfont(ByVal fontname As String, ByVal fontsize As String, ByVal fontscript As Integer)
        Me.txtfontN.Text = fontname
        Me.txtfontS.Text = fontsize
        Me.txtfontscript.Text = CStr(fontscript)
    End Sub
    ''' <summary>
    ''' This overload always uses script 0, and the Single size is converted to text implicitly.
    ''' </summary>
    Sub setfont(ByVal f As Font)
        setfont(f.Name, f.Size, 0)
    End Sub
    Private Sub btnfontN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnfontN.Click
        setfont("Courier new", 8, 0)
    End Sub

    Private Sub btndeffont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btndeffont.Click
        ' Restores the option defaults for the data window font.
        setfont(opt.dbadata_fontname.defaultval, opt.dbadata_fontsize.defaultval, 0)
    End Sub

    Private Sub btnselfont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnselfont.Click
        On Error GoTo err_

        ' The font dialog opens on the font currently in the text boxes.
        fd.Font = GetFont(txtfontN.Text, txtfontS.Text, txtfontscript.Text, False)

        fd.ShowDialog()

        ' GdiCharSet is stored as the script value.
        setfont(fd.Font.Name, fd.Font.Size, fd.Font.GdiCharSet)

        ' Example: moving from 9 to 11 points shows the row-height hint; any error in this handler
        ' exits without a message.
        If fd.Font.Size > f.xgData.Font.Size Then
            MsgBox("If you have changed to a larger font, you may wish to increase the row height." & vbCrLf & _
                            "This is done with Options > Grid Appearance > Minimum Row Height", MsgBoxStyle.Information)

        End If
        Exit Sub
err_:
    End Sub

    Public Sub CellValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub SortOrderChanged(ByVal c As Xceed.Grid.Cell, ByVal dr As Xceed.Grid.DataRow)

    End Sub
End Class
