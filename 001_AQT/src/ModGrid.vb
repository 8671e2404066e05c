Option Strict Off
Option Explicit On
Imports Xceed.Grid

''' <summary>
''' Helpers for the Xceed grids of the windows: set-up of columns and types, values, widths,
''' row selectors, fonts, style, totals, moving and selecting rows, import and export as text.
''' Column types are the one-letter codes of grid_setcols_xg: s text, n number, i integer,
''' b check box, d date, p picture.
''' </summary>
Friend Module ModGrid

    Private Const DEFAULT_COLWIDTH As Integer = 100

    ''' <summary>
    ''' Prepares a grid: with clear set its columns and rows go, it is read-only or not, and takes
    ''' the style sheet named (or the default one). Its column manager row is the caller's (the
    ''' designer's, or one added after this, as the find, query builder and SQL result grids do).
    ''' </summary>
    Public Sub grid_setup_xg(ByVal xg As GridControl, Optional ByVal read_only As Boolean = True, Optional ByVal clear As Boolean = True, Optional ByVal stylename As String = "")
        If xg Is Nothing Then Exit Sub
        If clear Then
            xg.DataRows.Clear()
            xg.Columns.Clear()
        End If
        xg.ReadOnly = read_only
        GridApplyStyle(xg, stylename, "AQT1")
    End Sub

    ''' <summary>
    ''' Adds the columns named in the comma list names. widths, types (s,n,i,b,d,p), visible and
    ''' readonly ("t"/"f") are comma lists in the same order; a missing entry keeps the default
    ''' (width 100, text, visible, read-only as the grid). titles replaces the shown titles.
    ''' disabled makes the whole grid read-only; sortable lets a click on a header sort; with
    ''' append set the columns are added after the existing ones, otherwise these replace them.
    ''' </summary>
    Public Sub grid_setcols_xg(ByVal xg As GridControl, ByVal names As String, Optional ByVal widths As String = "", Optional ByVal disabled As Boolean = False, Optional ByVal types As String = "", Optional ByVal visible As String = "", Optional ByVal read_only As String = "", Optional ByVal sortable As Boolean = True, Optional ByVal titles As String = "", Optional ByVal append As Boolean = False, Optional ByVal unused As String = "")
        Dim n() As String = Split(names, ",")
        Dim w() As String = Split(widths, ",")
        Dim t() As String = Split(types, ",")
        Dim v() As String = Split(visible, ",")
        Dim r() As String = Split(read_only, ",")
        Dim ti() As String = Split(titles, ",")
        Dim i As Integer
        Dim col As Column
        If xg Is Nothing Then Exit Sub
        If Not append Then
            xg.DataRows.Clear()
            xg.Columns.Clear()
        End If
        For i = 0 To UBound(n)
            Dim fname As String = Trim(n(i))
            Dim tcode As String = list_entry(t, i)
            Dim fieldname As String = fname
            'field names must be unique within a grid
            Dim k As Integer = 1
            While grid_get_colno_from_name_xg(xg, fieldname, False) >= 0
                k += 1
                fieldname = fname & k
            End While
            col = New Column(fieldname, grid_set_coltype(tcode))
            col.Title = fname
            If list_entry(ti, i) <> "" Then col.Title = list_entry(ti, i)
            If IsNumeric(list_entry(w, i)) Then
                col.Width = CInt(Val(list_entry(w, i)))
            Else
                col.Width = DEFAULT_COLWIDTH
            End If
            If LCase(list_entry(v, i)) = "f" Then col.Visible = False
            Select Case LCase(list_entry(r, i))
                Case "t" : col.ReadOnly = True
                Case "f" : col.ReadOnly = False
            End Select
            col.CanBeSorted = sortable
            xg.Columns.Add(col)
        Next i
        If disabled Then xg.ReadOnly = True
    End Sub

    Private Function list_entry(ByVal a() As String, ByVal i As Integer) As String
        If a Is Nothing OrElse i > UBound(a) Then Return ""
        Return Trim(a(i))
    End Function

    ''' <summary>
    ''' The .NET type of a column type code.
    ''' </summary>
    Public Function grid_set_coltype(ByVal tcode As String) As Type
        Select Case LCase(Trim(tcode))
            Case "n" : Return GetType(Double)
            Case "i" : Return GetType(Integer)
            Case "b" : Return GetType(Boolean)
            Case "d" : Return GetType(Date)
            Case "p" : Return GetType(Image)
            Case Else : Return GetType(String)
        End Select
    End Function

    ''' <summary>
    ''' The type code of a column (see grid_set_coltype).
    ''' </summary>
    Public Function grid_get_coltype(ByVal col As Column) As String
        If col Is Nothing OrElse col.DataType Is Nothing Then Return "s"
        Select Case col.DataType
            Case GetType(Double), GetType(Decimal), GetType(Single) : Return "n"
            Case GetType(Integer), GetType(Long), GetType(Short) : Return "i"
            Case GetType(Boolean) : Return "b"
            Case GetType(Date) : Return "d"
            Case GetType(Image), GetType(Bitmap) : Return "p"
            Case Else : Return "s"
        End Select
    End Function

    Public Function GridColIsNumeric(ByVal col As Column) As Boolean
        Dim t As String = grid_get_coltype(col)
        Return t = "n" Or t = "i"
    End Function

    ''' <summary>
    ''' Fills types(1..n) with the type codes of the grid's n columns.
    ''' </summary>
    Public Sub grid_coltype_info(ByVal xg As GridControl, ByRef types() As String)
        Dim i As Integer
        If types Is Nothing OrElse UBound(types) < xg.Columns.Count Then ReDim Preserve types(xg.Columns.Count)
        For i = 1 To xg.Columns.Count
            types(i) = grid_get_coltype(xg.Columns(i - 1))
        Next i
    End Sub

    ''' <summary>
    ''' Puts the text s into the cell as a value of the column's type; text that is not a value of
    ''' that type (or is empty for a non-text column) leaves the cell null. A date is read in its
    ''' column's format (the date option the library wrote it in) before the current culture's.
    ''' </summary>
    Public Sub grid_set_cell_value(ByVal c As Cell, ByVal s As Object, ByVal tcode As String)
        If c Is Nothing Then Exit Sub
        If s Is Nothing OrElse IsDBNull(s) Then
            c.Value = Nothing
            Exit Sub
        End If
        Dim t As String = CStr(s)
        Try
            Select Case LCase(tcode)
                Case "n"
                    If IsNumeric(t) Then c.Value = CDbl(t) Else c.Value = Nothing
                Case "i"
                    If IsNumeric(t) Then c.Value = CInt(t) Else c.Value = Nothing
                Case "b"
                    c.Value = is_yes(t) Or t = "1" Or LCase(t) = "true"
                Case "d"
                    Dim d As Date
                    If c.ParentColumn IsNot Nothing AndAlso Date.TryParseExact(t, c.ParentColumn.FormatSpecifier, Nothing, Globalization.DateTimeStyles.None, d) Then
                        c.Value = d
                    ElseIf IsDate(t) Then
                        c.Value = CDate(t)
                    Else
                        c.Value = Nothing
                    End If
                Case Else
                    c.Value = t
            End Select
        Catch ex As Exception
            c.Value = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Adds a data row holding the values given, one for each column from the first.
    ''' </summary>
    Public Function grid_add_row(ByVal xg As GridControl, ByVal ParamArray values() As Object) As DataRow
        Dim r As DataRow = xg.DataRows.AddNew()
        Dim i As Integer
        For i = 0 To Math.Min(UBound(values), xg.Columns.Count - 1)
            r.Cells(i).Value = values(i)
        Next i
        r.EndEdit()
        Return r
    End Function

    ''' <summary>
    ''' The index of the column with that field name or title, or -1.
    ''' </summary>
    Public Function grid_get_colno_from_name_xg(ByVal xg As GridControl, ByVal colname As String, Optional ByVal ignorecase As Boolean = True) As Integer
        Dim cmp As CompareMethod = IIf(ignorecase, CompareMethod.Text, CompareMethod.Binary)
        For Each col As Column In xg.Columns
            If StrComp(col.FieldName, colname, cmp) = 0 Then Return col.Index
        Next
        For Each col As Column In xg.Columns
            If StrComp(col.Title, colname, cmp) = 0 Then Return col.Index
        Next
        Return -1
    End Function

    Public Function grid_get_column_manager_row(ByVal xg As GridControl) As ColumnManagerRow
        If xg Is Nothing Then Return Nothing
        For Each r As Row In xg.FixedHeaderRows
            If TypeOf r Is ColumnManagerRow Then Return CType(r, ColumnManagerRow)
        Next
        For Each r As Row In xg.HeaderRows
            If TypeOf r Is ColumnManagerRow Then Return CType(r, ColumnManagerRow)
        Next
        Return Nothing
    End Function

    Public Function grid_get_groupby_box(ByVal xg As GridControl) As GroupByRow
        If xg Is Nothing Then Return Nothing
        For Each r As Row In xg.FixedHeaderRows
            If TypeOf r Is GroupByRow Then Return CType(r, GroupByRow)
        Next
        For Each r As Row In xg.HeaderRows
            If TypeOf r Is GroupByRow Then Return CType(r, GroupByRow)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs handler for a mouse-down on any header cell of the grid.
    ''' </summary>
    Public Sub grid_set_colmgr_mousedown_event(ByVal xg As GridControl, ByVal handler As MouseEventHandler)
        Dim cm As ColumnManagerRow = grid_get_column_manager_row(xg)
        If cm Is Nothing Then Exit Sub
        For Each c As Cell In cm.Cells
            RemoveHandler c.MouseDown, handler
            AddHandler c.MouseDown, handler
        Next
    End Sub

    ''' <summary>
    ''' Sizes each visible column to its contents, at most maxwidth (0: no limit). With
    ''' lastcol_fill the last column takes the rest of the grid's width. skipcol is a column left
    ''' as it is (-1: none).
    ''' </summary>
    Public Sub GridSetColWidth(ByVal xg As GridControl, ByVal maxwidth As Integer, Optional ByVal lastcol_fill As Boolean = False, Optional ByVal skipcol As Integer = -1)
        Dim w As Integer
        If xg Is Nothing Then Exit Sub
        For Each col As Column In xg.Columns
            If Not col.Visible Or col.Index = skipcol Then Continue For
            w = col.GetFittedWidth()
            If maxwidth > 0 And w > maxwidth Then w = maxwidth
            If w < col.MinWidth Then w = col.MinWidth
            col.Width = w
        Next
        If lastcol_fill Then grid_resize_lastcol(xg)
    End Sub

    ''' <summary>
    ''' Sizes each visible column to its title only, at most maxwidth.
    ''' </summary>
    Public Sub GridSetColWidthH(ByVal xg As GridControl, ByVal maxwidth As Integer)
        Dim w As Integer
        If xg Is Nothing Then Exit Sub
        For Each col As Column In xg.Columns
            If Not col.Visible Then Continue For
            w = TextRenderer.MeasureText(col.Title & "W", xg.Font).Width + 8
            If maxwidth > 0 And w > maxwidth Then w = maxwidth
            col.Width = w
        Next
    End Sub

    ''' <summary>
    ''' Widens the last visible column to fill the grid.
    ''' </summary>
    Public Sub grid_resize_lastcol(ByVal xg As GridControl)
        Dim used As Integer = 0
        Dim last As Column = Nothing
        If xg Is Nothing Then Exit Sub
        For Each col As Column In xg.Columns
            If col.Visible Then
                used += col.Width
                If last Is Nothing OrElse col.VisibleIndex > last.VisibleIndex Then last = col
            End If
        Next
        If last Is Nothing Then Exit Sub
        Dim room As Integer = xg.ClientSize.Width - used - IIf(xg.RowSelectorPane.Visible, xg.RowSelectorPane.Width, 0) - 20
        If room > 0 Then last.Width = last.Width + room
    End Sub

    Public Sub grid_set_colwidths(ByVal xg As GridControl, ByVal widths As String)
        Dim w() As String = Split(widths, ",")
        For i As Integer = 0 To Math.Min(UBound(w), xg.Columns.Count - 1)
            If IsNumeric(w(i)) Then xg.Columns(i).Width = CInt(w(i))
        Next
    End Sub

    Public Function grid_save_colwidths(ByVal xg As GridControl) As String
        Dim s As String = ""
        For Each col As Column In xg.Columns
            s = s & IIf(s = "", "", ",") & CStr(col.Width)
        Next
        Return s
    End Function

    ''' <summary>
    ''' Makes each data row as high as its contents need (option: variable row height), or the
    ''' standard height.
    ''' </summary>
    Public Sub grid_resize_rows_xg(ByVal xg As GridControl, ByVal db As AQTDatabase)
        If xg Is Nothing Then Exit Sub
        For Each r As DataRow In xg.DataRows
            r.Height = r.GetFittedHeight(AutoHeightMode.AllContent)
        Next
    End Sub

    ''' <summary>
    ''' Makes the row selectors wide enough for the largest row number.
    ''' </summary>
    Public Sub SetRowSelectorWidth(ByVal xg As GridControl)
        If xg Is Nothing Then Exit Sub
        Dim digits As String = New String("9"c, Math.Max(2, CStr(xg.DataRows.Count).Length))
        xg.RowSelectorPane.Width = TextRenderer.MeasureText(digits, xg.Font).Width + 10
    End Sub

    Public Sub xg_set_rowselector_width(ByVal xg As GridControl)
        SetRowSelectorWidth(xg)
    End Sub

    ''' <summary>
    ''' Shows the row numbers in the row selectors.
    ''' </summary>
    Public Sub Grid_Add_Numbers(ByVal xg As GridControl)
        If xg Is Nothing Then Exit Sub
        xg.DataRowTemplate.RowSelector = New NumberedRowSelector()
        For Each r As DataRow In xg.DataRows
            r.RowSelector = New NumberedRowSelector()
        Next
        xg.RowSelectorPane.Visible = True
        SetRowSelectorWidth(xg)
    End Sub

    ''' <summary>
    ''' Sets the grid's font. style is a FontStyle, or True for bold; with headers_too the header
    ''' row takes the same font.
    ''' </summary>
    Public Sub set_font_xg(ByVal xg As GridControl, ByVal fontname As String, Optional ByVal fontsize As Object = Nothing, Optional ByVal style As Object = Nothing, Optional ByVal headers_too As Boolean = False, Optional ByVal fontscript As Object = Nothing)
        If xg Is Nothing Then Exit Sub
        Dim f As Font = GetFont(fontname, CStr(IIf(fontsize Is Nothing, "", fontsize)), CStr(IIf(fontscript Is Nothing, "", fontscript)), False)
        If TypeOf style Is FontStyle Then
            f = New Font(f, CType(style, FontStyle))
        ElseIf TypeOf style Is Boolean AndAlso CBool(style) Then
            f = New Font(f, FontStyle.Bold)
        End If
        xg.Font = f
        If headers_too Then
            Dim cm As ColumnManagerRow = grid_get_column_manager_row(xg)
            If Not cm Is Nothing Then cm.Font = f
        End If
    End Sub

    ''' <summary>Puts back a font kept from the grid before it was reloaded.</summary>
    Public Sub set_font_xg(ByVal xg As GridControl, ByVal f As Font)
        xg.Font = f
    End Sub

    ''' <summary>
    ''' Applies the style sheet saved under stylename in the style directory, or the built-in one
    ''' (defaultname) when there is none.
    ''' </summary>
    Public Sub GridApplyStyle(ByVal xg As GridControl, ByVal stylename As String, Optional ByVal defaultname As String = "AQT1")
        If xg Is Nothing Then Exit Sub
        Try
            Dim ss As StyleSheet = GridStyleSheet(stylename, defaultname)
            If ss Is Nothing Then ss = GridStyleSheet(defaultname, defaultname)
            xg.ApplyStyleSheet(ss)
        Catch ex As Exception
            If dbug Then mod_trace("GridApplyStyle", stylename, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The style sheet called stylename: "<file>" followed by the name of a style file (in the
    ''' default directory unless a path is given), or a built-in style (simple, AQT1); an empty
    ''' name gives the built-in defaultname. Nothing when the file cannot be read.
    ''' </summary>
    Public Function GridStyleSheet(ByVal stylename As String, ByVal defaultname As String) As StyleSheet
        If stylename Is Nothing OrElse stylename = "" Then stylename = defaultname
        If stylename.StartsWith("<file>") Then
            Dim fname As String = Mid(stylename, 7)
            If InStr(fname, "\") = 0 And InStr(fname, "/") = 0 Then fname = opt.defdir.value & "\" & fname
            Try
                Return StyleSheet.Load(fname)
            Catch ex As Exception
                Return Nothing
            End Try
        End If
        Dim ss As New StyleSheet()
        ss.Grid.BackColor = Color.White
        ss.Grid.GridLineColor = Color.LightGray
        ss.ColumnManagerRow.BackColor = SystemColors.Control
        Dim even As New VisualGridElementStyle()
        even.BackColor = Color.White
        ss.DataRows.Add(even)
        If LCase(stylename) <> "simple" Then
            Dim odd As New VisualGridElementStyle()
            odd.BackColor = Color.FromArgb(240, 245, 255)
            ss.DataRows.Add(odd)
        End If
        Return ss
    End Function

    ''' <summary>
    ''' Lists the style sheets (the built-in ones, then "<file>" and each style_*.xml file of the
    ''' default directory) in a combo box, or in an editor's combo box.
    ''' </summary>
    Public Sub load_styles(ByVal cmb As ComboBox, ByVal wcmb As Xceed.Editors.WinComboBox)
        Dim names As New List(Of String)
        names.Add("AQT1")
        names.Add("simple")
        Try
            If System.IO.Directory.Exists(opt.defdir.value) Then
                For Each f As String In System.IO.Directory.GetFiles(opt.defdir.value, "style_*.xml")
                    names.Add("<file>" & System.IO.Path.GetFileName(f))
                Next
            End If
        Catch ex As Exception
        End Try
        If Not cmb Is Nothing Then
            cmb.Items.Clear()
            For Each n As String In names
                cmb.Items.Add(n)
            Next
        End If
        If Not wcmb Is Nothing Then
            For Each n As String In names
                wcmb.Items.Add(n)
            Next
        End If
    End Sub

    Public Sub GridSetHotStyle(ByVal xg As GridControl)
        If xg Is Nothing Then Exit Sub
        xg.SelectionBackColor = Color.LightSteelBlue
        xg.SelectionForeColor = Color.Black
        xg.InactiveSelectionBackColor = Color.LightSteelBlue
        xg.InactiveSelectionForeColor = Color.Black
    End Sub

    Public Sub GridSetCurrentCellColor(ByVal xg As GridControl, ByVal c As Cell)
        If xg Is Nothing Then Exit Sub
        For Each r As DataRow In xg.DataRows
            For Each cc As Cell In r.Cells
                cc.ResetBackColor()
            Next
        Next
        If Not c Is Nothing Then c.BackColor = Color.LightSteelBlue
    End Sub

    ''' <summary>
    ''' Prints the grid through the Print Settings window (dbaxgprint: preview, printer, pages).
    ''' </summary>
    Public Sub Grid_Print(ByVal xg As GridControl)
        If xg Is Nothing Then Exit Sub
        Try
            Dim dlg As New dbaxgprint
            dlg.xg = xg
            dlg.ShowDialog()
        Catch ex As Exception
            err_msg_simple("Grid_Print", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The totals row (a summary row in the fixed footer), or Nothing.
    ''' </summary>
    Public Function grid_get_total_row(ByVal xg As GridControl) As CellRow
        If xg Is Nothing Then Return Nothing
        For Each r As Row In xg.FixedFooterRows
            If TypeOf r Is SummaryRow Then Return CType(r, SummaryRow)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Shows or removes the totals row, which sums each numeric column.
    ''' </summary>
    Public Sub grid_show_totals(ByVal xg As GridControl, ByVal show As Boolean)
        Dim tr As SummaryRow = CType(grid_get_total_row(xg), SummaryRow)
        If Not show Then
            If Not tr Is Nothing Then xg.FixedFooterRows.Remove(tr)
            Exit Sub
        End If
        If tr Is Nothing Then
            tr = New SummaryRow()
            xg.FixedFooterRows.Add(tr)
        End If
        For Each col As Column In xg.Columns
            Dim sc As SummaryCell = CType(tr.Cells(col.Index), SummaryCell)
            If GridColIsNumeric(col) Then
                sc.StatFunction = StatFunction.Sum
            Else
                sc.StatFunction = StatFunction.None
            End If
        Next
        grid_set_totals_row_style(xg)
    End Sub

    Public Sub grid_set_totals_row_style(ByVal xg As GridControl)
        Dim tr As CellRow = grid_get_total_row(xg)
        If tr Is Nothing Then Exit Sub
        tr.BackColor = SystemColors.Info
        tr.Font = New Font(xg.Font, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' The image key of imglAQT for an object type of the DBMS group (its description in lower
    ''' case, such as "table" or "view"), or "object".
    ''' </summary>
    Public Function grid_get_cell_icon_xg(ByVal dbg As AQTDBGroup, ByVal objtype As String) As String
        Dim s As String
        If objtype = AQT_GRD Then Return "grd"
        If objtype = AQT_XCF Then Return "chart"
        If dbg Is Nothing Then
            s = objtype
        Else
            s = get_objname(dbg, objtype)
        End If
        s = LCase(Trim(s))
        If dbamdi.imglAQT.Images.ContainsKey(s) Then Return s
        If dbamdi.imglAQT.Images.ContainsKey(LCase(objtype)) Then Return LCase(objtype)
        Return "object"
    End Function

    ''' <summary>
    ''' Shows the imglAQT image key in the cell; img keeps the bitmap so that rows of the same type
    ''' share it.
    ''' </summary>
    Public Sub grid_set_image(ByVal c As Cell, ByVal key As String, Optional ByRef img As Image = Nothing)
        If c Is Nothing Then Exit Sub
        If img Is Nothing Then
            If dbamdi.imglAQT.Images.ContainsKey(key) Then img = dbamdi.imglAQT.Images(key)
        End If
        c.BackgroundImage = img
        c.BackgroundImageAlignment = ContentAlignment.MiddleLeft
        ' The text stands four blanks to the right of the icon; readers take the name from the
        ' fifth character (set_tname_xg).
        If TypeOf c.Value Is String AndAlso Not CStr(c.Value).StartsWith("    ") Then c.Value = "    " & CStr(c.Value)
    End Sub

    Public Sub grid_set_image_imglAQT(ByVal c As Cell, ByVal key As String, Optional ByRef img As Image = Nothing)
        grid_set_image(c, key, img)
    End Sub

    ''' <summary>
    ''' The last data row, or Nothing.
    ''' </summary>
    Public Function lastrow(ByVal xg As GridControl) As DataRow
        If xg Is Nothing OrElse xg.DataRows.Count = 0 Then Return Nothing
        Return xg.DataRows(xg.DataRows.Count - 1)
    End Function

    Public Sub xg_set_last_row(ByVal xg As GridControl)
        Dim r As DataRow = lastrow(xg)
        If Not r Is Nothing Then
            xg.CurrentRow = r
            r.BringIntoView()
        End If
    End Sub

    ''' <summary>
    ''' The first visible data row in sorted order, or Nothing.
    ''' </summary>
    Public Function get_first_visible_row(ByVal xg As GridControl) As DataRow
        If xg Is Nothing Then Return Nothing
        For Each r As DataRow In xg.GetSortedDataRows(True)
            If r.Visible Then Return r
        Next
        Return Nothing
    End Function

    Public Sub grid_set_allrows_visible(ByVal xg As GridControl)
        For Each r As DataRow In xg.DataRows
            r.Visible = True
        Next
    End Sub

    Public Sub grid_end_edit(ByVal xg As GridControl)
        If xg Is Nothing Then Exit Sub
        Try
            If Not xg.CurrentCell Is Nothing AndAlso xg.CurrentCell.IsBeingEdited Then xg.CurrentCell.LeaveEdit(True)
            If TypeOf xg.CurrentRow Is CellRow AndAlso CType(xg.CurrentRow, CellRow).IsBeingEdited Then CType(xg.CurrentRow, CellRow).EndEdit()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The data rows in the order of the numbers in column seqcol.
    ''' </summary>
    Private Function rows_in_seq(ByVal xg As GridControl, ByVal seqcol As String) As List(Of DataRow)
        Dim l As New List(Of DataRow)
        For Each r As DataRow In xg.DataRows
            l.Add(r)
        Next
        l.Sort(Function(a, b) Val(obj_value(a.Cells(seqcol).Value)).CompareTo(Val(obj_value(b.Cells(seqcol).Value))))
        Return l
    End Function

    ' Numbers the rows from 0, as the grids that keep an order column number them.
    Private Sub renumber(ByVal l As List(Of DataRow), ByVal seqcol As String)
        For i As Integer = 0 To l.Count - 1
            grid_set_cell_value(l(i).Cells(seqcol), i, grid_get_coltype(l(i).Cells(seqcol).ParentColumn))
        Next
    End Sub

    ''' <summary>
    ''' Moves the current row one place up or down in the order kept in column seqcol, which is
    ''' then sorted on; moved_past is given the row it changed places with.
    ''' </summary>
    Public Sub xg_MoveRow(ByVal xg As GridControl, ByVal up As Boolean, ByVal seqcol As String, Optional ByRef moved_past As DataRow = Nothing)
        Dim dr As DataRow = TryCast(xg.CurrentRow, DataRow)
        If dr Is Nothing Then Exit Sub
        Dim l As List(Of DataRow) = rows_in_seq(xg, seqcol)
        Dim p As Integer = l.IndexOf(dr)
        Dim q As Integer = IIf(up, p - 1, p + 1)
        If p < 0 Or q < 0 Or q >= l.Count Then Exit Sub
        moved_past = l(q)
        l(p) = l(q)
        l(q) = dr
        renumber(l, seqcol)
        xg.Columns(seqcol).SortDirection = SortDirection.Ascending
        xg.CurrentRow = dr
    End Sub

    ''' <summary>
    ''' Moves the current row to place newpos (0 = first) of the order in column seqcol.
    ''' </summary>
    Public Sub xg_MoveRowTo(ByVal xg As GridControl, ByVal seqcol As String, ByVal newpos As Integer)
        Dim dr As DataRow = TryCast(xg.CurrentRow, DataRow)
        If dr Is Nothing Then Exit Sub
        Dim l As List(Of DataRow) = rows_in_seq(xg, seqcol)
        l.Remove(dr)
        newpos = Math.Max(0, Math.Min(newpos, l.Count))
        l.Insert(newpos, dr)
        renumber(l, seqcol)
        xg.Columns(seqcol).SortDirection = SortDirection.Ascending
        xg.CurrentRow = dr
    End Sub

    ''' <summary>
    ''' Moves the current row one place up or down by swapping its values with the neighbour's.
    ''' </summary>
    Public Sub xg_moveupdown(ByVal xg As GridControl, ByVal up As Boolean)
        Dim dr As DataRow = TryCast(xg.CurrentRow, DataRow)
        If dr Is Nothing Then Exit Sub
        Dim p As Integer = dr.Index
        Dim q As Integer = IIf(up, p - 1, p + 1)
        If q < 0 Or q >= xg.DataRows.Count Then Exit Sub
        Dim other As DataRow = xg.DataRows(q)
        For i As Integer = 0 To xg.Columns.Count - 1
            Dim v As Object = dr.Cells(i).Value
            dr.Cells(i).Value = other.Cells(i).Value
            other.Cells(i).Value = v
        Next
        Dim t As Object = dr.Tag
        dr.Tag = other.Tag
        other.Tag = t
        xg.CurrentRow = other
    End Sub

    ''' <summary>
    ''' The grid's check box column of selections: the first boolean column.
    ''' </summary>
    Private Function select_col(ByVal xg As GridControl) As Integer
        For Each col As Column In xg.Columns
            If grid_get_coltype(col) = "b" Then Return col.Index
        Next
        Return -1
    End Function

    Public Function GridNumSelected(ByVal xg As GridControl) As Integer
        Dim c As Integer = select_col(xg)
        Dim n As Integer = 0
        If c < 0 Then Return 0
        For Each r As DataRow In xg.DataRows
            If r.Visible AndAlso obj_value(r.Cells(c).Value) = "True" Then n += 1
        Next
        Return n
    End Function

    ''' <summary>
    ''' False (with a message) when no row is ticked.
    ''' </summary>
    Public Function GridCheckSelected(ByVal xg As GridControl) As Boolean
        If GridNumSelected(xg) > 0 Then Return True
        MsgBox("No rows are selected", MsgBoxStyle.Exclamation)
        Return False
    End Function

    Public Sub GridSelectedMsg(ByVal stat As ToolStripStatusLabel, ByVal xg As GridControl)
        If stat Is Nothing Then Exit Sub
        stat.Text = CStr(GridNumSelected(xg)) & " of " & format_word("row", xg.DataRows.Count) & " selected"
    End Sub

    ''' <summary>
    ''' Ticks (or clears) every visible row.
    ''' </summary>
    Public Sub GridSelectItems(ByVal xg As GridControl, ByVal sel As Boolean)
        Dim c As Integer = select_col(xg)
        If c < 0 Then Exit Sub
        For Each r As DataRow In xg.DataRows
            If r.Visible Then r.Cells(c).Value = sel
        Next
    End Sub

    ''' <summary>
    ''' The visible rows ticked in the select column; with not_done, only those whose name cell
    ''' (Cells(1)) is not marked done (Tag True), as a resumed search wants.
    ''' </summary>
    Public Function GridGetSelected(ByVal xg As GridControl, Optional ByVal not_done As Boolean = False) As Collection
        Dim coll As New Collection
        Dim c As Integer = select_col(xg)
        If c < 0 Then Return coll
        For Each r As DataRow In xg.DataRows
            If r.Visible AndAlso obj_value(r.Cells(c).Value) = "True" AndAlso Not (not_done AndAlso obj_value(r.Cells(1).Tag) = "True") Then coll.Add(r)
        Next
        Return coll
    End Function

    ''' <summary>
    ''' False (with a message) when fewer than two columns are visible, so that one more may not be
    ''' hidden.
    ''' </summary>
    Public Function grid_check_number_nohidden_cols(ByVal xg As GridControl) As Boolean
        Dim n As Integer = 0
        For Each col As Column In xg.Columns
            If col.Visible Then n += 1
        Next
        If n > 1 Then Return True
        MsgBox("At least one column must remain visible", MsgBoxStyle.Exclamation)
        Return False
    End Function

    Public Function grid_get_sorted_column_list(ByVal xg As GridControl) As Collection
        Dim coll As New Collection
        For i As Integer = 0 To xg.Columns.Count - 1
            coll.Add(xg.Columns.GetColumnAtVisibleIndex(i))
        Next
        Return coll
    End Function

    ''' <summary>
    ''' Shows every row again after a filter.
    ''' </summary>
    Public Sub grid_clear_filter_xg(ByVal xg As GridControl)
        grid_set_allrows_visible(xg)
    End Sub

    ''' <summary>
    ''' Adds a text row with the given text at the top of the grid, or removes it.
    ''' </summary>
    Public Sub grid_add_headerrow(ByVal xg As GridControl, ByVal text As String)
        grid_remove_headerrow(xg)
        Dim tr As New TextRow(text)
        tr.Font = New Font(xg.Font, FontStyle.Bold)
        xg.FixedHeaderRows.Insert(0, tr)
    End Sub

    Public Sub grid_remove_headerrow(ByVal xg As GridControl)
        For i As Integer = xg.FixedHeaderRows.Count - 1 To 0 Step -1
            If TypeOf xg.FixedHeaderRows(i) Is TextRow Then xg.FixedHeaderRows.RemoveAt(i)
        Next
    End Sub

    ''' <summary>
    ''' The grid's rows as text: optionally the column titles first, then each row's values and its
    ''' Tag when it has one, the values separated by coldelim and the rows ended by rowdelim.
    ''' </summary>
    Public Function grid_export(ByVal xg As GridControl, ByVal coldelim As String, ByVal rowdelim As String, ByVal headers As Boolean) As String
        Dim sb As New System.Text.StringBuilder
        Dim i As Integer
        If xg Is Nothing Then Return ""
        If headers Then
            For i = 0 To xg.Columns.Count - 1
                If i > 0 Then sb.Append(coldelim)
                sb.Append(xg.Columns(i).Title)
            Next
            sb.Append(rowdelim)
        End If
        For Each r As DataRow In xg.DataRows
            For i = 0 To xg.Columns.Count - 1
                If i > 0 Then sb.Append(coldelim)
                sb.Append(obj_value(r.Cells(i).Value))
            Next
            If Not r.Tag Is Nothing Then sb.Append(coldelim & obj_value(r.Tag))
            sb.Append(rowdelim)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Adds the rows of text written by grid_export (with headers, the first line gives a grid with
    ''' no columns its columns and is otherwise skipped); a value after the last column is the row's Tag.
    ''' </summary>
    Public Sub grid_import(ByVal xg As GridControl, ByVal dbg As AQTDBGroup, ByVal text As String, ByVal coldelim As String, ByVal rowdelim As String, ByVal headers As Boolean)
        Dim rows() As String
        Dim first As Boolean = True
        If xg Is Nothing Or text = "" Then Exit Sub
        rows = Split(text, rowdelim)
        For Each line As String In rows
            If first And headers Then
                first = False
                ' A grid with no columns yet (a session's SQL result grid) takes them from the titles.
                If xg.Columns.Count = 0 Then
                    For Each t As String In Split(line, coldelim)
                        xg.Columns.Add(New Column(t, GetType(String)))
                    Next
                End If
                Continue For
            End If
            first = False
            If line.Trim() = "" Then Continue For ' also the "\n" left when the writer ends its line with \n (Mono)
            Dim vals() As String = Split(line, coldelim)
            Dim r As DataRow = xg.DataRows.AddNew()
            For i As Integer = 0 To Math.Min(UBound(vals), xg.Columns.Count - 1)
                grid_set_cell_value(r.Cells(i), vals(i), grid_get_coltype(xg.Columns(i)))
            Next
            If UBound(vals) >= xg.Columns.Count Then r.Tag = vals(xg.Columns.Count)
            r.EndEdit()
        Next
    End Sub
    ''' <summary>
    ''' Adds one option to an options grid (columns Option, Value): the caption, the value as text
    ''' (True/False for a check option "c", which the readers convert, one of the options collection
    ''' for a list option "d"), and id in the row's Tag, by which the options are read back.
    ''' </summary>
    Public Sub LoadOptionGridOne(ByVal xg As GridControl, ByVal caption As String, ByVal value As Object, ByVal id As Short, Optional ByVal edittype As String = "", Optional ByVal options As Collection = Nothing)
        Dim r As DataRow = xg.DataRows.AddNew()
        Dim s As String
        If TypeOf value Is Boolean Then
            s = CStr(CBool(value))
        Else
            s = obj_value(value)
        End If
        r.Cells(0).Value = caption
        r.Cells(0).ReadOnly = True
        Select Case edittype
            Case "c"
                If Not TypeOf value Is Boolean Then s = CStr(is_yes(s))
                Dim ed As New Editors.ComboBoxEditor()
                ed.Items.Add("True")
                ed.Items.Add("False")
                r.Cells(1).CellEditorManager = ed
            Case "d"
                Dim ed As New Editors.ComboBoxEditor()
                If Not options Is Nothing Then
                    For Each o As Object In options
                        ed.Items.Add(o)
                    Next
                End If
                r.Cells(1).CellEditorManager = ed
        End Select
        r.Cells(1).Value = s
        r.Tag = id
        r.EndEdit()
    End Sub
End Module
