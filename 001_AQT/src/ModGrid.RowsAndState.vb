Option Strict Off
Option Explicit On
Imports Xceed.Grid

Partial Friend Module ModGrid

    ''' <summary>
    ''' Names written in the AccessibleName of the heading rows a user adds to a grid.
    ''' </summary>
    Public Enum GridHeaderFooterRows
        GridHeading
    End Enum

    ''' <summary>
    ''' Takes the grid's grouping away (before its columns change).
    ''' </summary>
    Public Sub RemoveGrouping(ByVal xg As GridControl, Optional ByVal querycols As Collection = Nothing)
        If xg Is Nothing Then Exit Sub
        xg.GroupTemplates.Clear()
    End Sub

    ''' <summary>
    ''' Takes the text row out of the fixed header rows, keeping it in textrow; removed tells
    ''' whether there was one.
    ''' </summary>
    Public Sub GridRemoveTextRow(ByVal xg As GridControl, ByVal keep As Boolean, ByRef textrow As TextRow, ByRef removed As Boolean)
        removed = False
        For i As Integer = xg.FixedHeaderRows.Count - 1 To 0 Step -1
            If TypeOf xg.FixedHeaderRows(i) Is TextRow Then
                If keep Then textrow = CType(xg.FixedHeaderRows(i), TextRow)
                xg.FixedHeaderRows.RemoveAt(i)
                removed = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the text row (textrow, or a new one with text) at the top of the grid.
    ''' </summary>
    Public Sub SetTextRow(ByVal xg As GridControl, ByVal text As String, ByRef textrow As TextRow, ByVal attop As Boolean)
        If textrow Is Nothing Then textrow = New TextRow(IIf(text Is Nothing, "", text))
        If Not text Is Nothing Then textrow.Text = text
        If xg.FixedHeaderRows.Contains(textrow) Then xg.FixedHeaderRows.Remove(textrow)
        If attop Then
            xg.FixedHeaderRows.Insert(0, textrow)
        Else
            xg.FixedHeaderRows.Add(textrow)
        End If
    End Sub

    ''' <summary>
    ''' Shows the insertion row (with a spacer row) above the data at the top of the grid, or
    ''' below it at the bottom.
    ''' </summary>
    Public Sub InsertionrowAdd(ByVal xg As GridControl, ByVal attop As Boolean, ByVal irow As InsertionRow, ByRef spacer As SpacerRow)
        If irow Is Nothing Then Exit Sub
        If spacer Is Nothing Then spacer = New SpacerRow()
        For Each rl As Collections.RowList In New Collections.RowList() {xg.FixedHeaderRows, xg.FixedFooterRows}
            If rl.Contains(irow) Then rl.Remove(irow)
            If rl.Contains(spacer) Then rl.Remove(spacer)
        Next
        If attop Then
            xg.FixedHeaderRows.Add(irow)
            xg.FixedHeaderRows.Add(spacer)
        Else
            xg.FixedFooterRows.Insert(0, irow)
            xg.FixedFooterRows.Insert(0, spacer)
        End If
        irow.Visible = True
        spacer.Visible = True
    End Sub

    ''' <summary>
    ''' Colours the cells that the highlight rules (aqtcellhigh) match; with onlyshow the rows
    ''' with no match are hidden. Returns the number of cells matched.
    ''' </summary>
    Public Function GridHighlightCells(ByVal xg As GridControl, ByVal highlights As Collection, ByVal onlyshow As Boolean) As Long
        Dim n As Long = 0
        If xg Is Nothing Or highlights Is Nothing Then Return 0
        For Each h As aqtcellhigh In highlights
            h.colindex = grid_get_colno_from_name_xg(xg, h.colname, True)
            If h.colindex >= 0 Then h.isnumeric = GridColIsNumeric(xg.Columns(h.colindex))
        Next
        For Each r As DataRow In xg.DataRows
            Dim matched As New List(Of Short)
            For Each c As Cell In r.Cells
                c.ResetBackColor()
                c.ResetForeColor()
            Next
            For Each h As aqtcellhigh In highlights
                If h.HighlightCell(r) AndAlso Not matched.Contains(h.colindex) Then matched.Add(h.colindex)
            Next
            n += matched.Count
            If onlyshow Then r.Visible = matched.Count > 0 Else r.Visible = True
        Next
        Return n
    End Function

    ''' <summary>
    ''' Colours one cell by the highlight rules of its column.
    ''' </summary>
    Public Sub GridHighlightCell(ByVal c As Cell, ByVal highlights As Collection)
        If c Is Nothing Or highlights Is Nothing Then Exit Sub
        For Each h As aqtcellhigh In highlights
            If h.colindex = c.Index Then h.HighlightOneCell(c)
        Next
    End Sub

    ''' <summary>
    ''' Shows the sum of the numbers in the selected cells.
    ''' </summary>
    Public Sub ColSumCells(ByVal xg As GridControl, ByVal gridsel As GridSelection)
        Dim hasvals As Boolean
        Dim total As Double
        If xg Is Nothing Or gridsel Is Nothing Then Exit Sub
        total = gridsel.SumCells(hasvals, xg)
        If hasvals Then
            MsgBox("Sum of the selected cells: " & CStr(total), MsgBoxStyle.Information)
        Else
            MsgBox("The selected cells hold no numbers", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Pastes text into a cell, as a value of its column's type.
    ''' </summary>
    Public Sub Grid_Cell_Paste(ByVal c As Cell, ByVal clip As String)
        If c Is Nothing OrElse c.ReadOnly Then Exit Sub
        clip = remove_last_char(remove_last_char(clip, vbLf), vbCr)
        grid_set_cell_value(c, clip, grid_get_coltype(c.ParentColumn))
    End Sub

    ''' <summary>
    ''' The layout of a data grid as text, one "key=value" line each: columns (order, width,
    ''' visibility, sort, fixed, format), grouping, group calculations, style, the shown parts and
    ''' the cell highlights. grid_set_state_net puts it back.
    ''' </summary>
    Public Function grid_save_state_net(ByVal xg As GridControl, ByVal groupcals As Collection, ByVal groupcalsTxtRow As Boolean, ByVal groupcalsText As String, ByVal stylesheet As String, ByVal groupby_vis As Boolean, ByVal rowselect_vis As Boolean, ByVal fixed_height As Boolean, ByVal groupcalsShowWhenCollapsed As Boolean, ByVal cellhighlights As Collection, ByVal cellhighlight_onlyshow As Boolean) As String
        Dim sb As New System.Text.StringBuilder
        sb.Append("AQTLAYOUT2 **aqtv9**" & vbCrLf)
        sb.Append("style=" & stylesheet & vbCrLf)
        sb.Append("groupby=" & set_yn(groupby_vis, False) & vbCrLf)
        sb.Append("rowsel=" & set_yn(rowselect_vis, False) & vbCrLf)
        sb.Append("fixedh=" & set_yn(fixed_height, False) & vbCrLf)
        sb.Append("gctxtrow=" & set_yn(groupcalsTxtRow, False) & vbCrLf)
        sb.Append("gctext=" & Replace(groupcalsText, vbCrLf, " ") & vbCrLf)
        sb.Append("gccoll=" & set_yn(groupcalsShowWhenCollapsed, False) & vbCrLf)
        sb.Append("onlyshow=" & set_yn(cellhighlight_onlyshow, False) & vbCrLf)
        For Each col As Column In xg.Columns
            Dim sortc As String = "N"
            If col.SortDirection = SortDirection.Ascending Then sortc = "A"
            If col.SortDirection = SortDirection.Descending Then sortc = "D"
            sb.Append("col=" & col.FieldName & Chr(9) & set_yn(col.Visible, False) & Chr(9) & col.Width & Chr(9) & col.VisibleIndex & Chr(9) & sortc & Chr(9) & set_yn(col.Fixed, False) & Chr(9) & col.FormatSpecifier & vbCrLf)
        Next
        For Each g As Group In xg.GroupTemplates
            sb.Append("group=" & g.GroupBy & vbCrLf)
        Next
        If Not groupcals Is Nothing Then
            For Each gc As GroupCalc In groupcals
                sb.Append("calc=" & gc.colname & Chr(9) & gc.statistic & vbCrLf)
            Next
        End If
        If Not cellhighlights Is Nothing Then
            For Each h As aqtcellhigh In cellhighlights
                sb.Append("high=" & h.ToString() & vbCrLf)
            Next
        End If
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Puts back a layout written by grid_save_state_net: the columns it names get their place,
    ''' width, visibility, sort, fixing and format (a layout saved without formats keeps the present
    ''' ones); grouping, group calculations, style and highlights are returned through the ByRef
    ''' arguments. reapply_colwidths False keeps the present widths.
    ''' </summary>
    Public Sub grid_set_state_net(ByVal xg As GridControl, ByVal state As String, ByVal groupbyrow As GroupByRow, ByRef groupcals As Collection, ByRef groupcalsText As String, ByRef groupcalsTxtRow As Boolean, ByRef show_tots As Boolean, ByRef showGridFilter As Boolean, ByRef stylesheet As String, ByVal need_init As Boolean, ByRef grid_varh As Boolean, ByVal db As AQTDatabase, ByVal oldformat As Boolean, ByVal reapply_colwidths As Boolean, ByRef groupcalsShowWhenCollapsed As Boolean, ByRef cellhighlights As Collection, ByRef cellhighlight_onlyshow As Boolean)
        Dim key, value As String
        If xg Is Nothing OrElse state Is Nothing OrElse Not state.StartsWith("AQTLAYOUT2") Then Exit Sub
        If groupcals Is Nothing Then groupcals = New Collection
        Dim order As New List(Of KeyValuePair(Of Column, Integer))
        Dim groups As New List(Of String)
        Dim highs As New Collection
        For Each line As String In Split(Replace(state, vbCrLf, vbLf), vbLf)
            If InStr(line, "=") = 0 Then Continue For
            key = "" : value = ""
            split_two(line, "=", key, value, True)
            Select Case key
                Case "style" : stylesheet = value
                Case "groupby" : If Not groupbyrow Is Nothing Then groupbyrow.Visible = is_yes(value)
                Case "rowsel" : xg.RowSelectorPane.Visible = is_yes(value)
                Case "fixedh" : grid_varh = Not is_yes(value)
                Case "gctxtrow" : groupcalsTxtRow = is_yes(value)
                Case "gctext" : groupcalsText = value
                Case "gccoll" : groupcalsShowWhenCollapsed = is_yes(value)
                Case "onlyshow" : cellhighlight_onlyshow = is_yes(value)
                Case "col"
                    Dim f() As String = Split(value, Chr(9))
                    Dim n As Integer = grid_get_colno_from_name_xg(xg, f(0), False)
                    If n < 0 Or UBound(f) < 5 Then Continue For
                    Dim col As Column = xg.Columns(n)
                    col.Visible = is_yes(f(1))
                    If reapply_colwidths AndAlso IsNumeric(f(2)) Then col.Width = CInt(f(2))
                    If IsNumeric(f(3)) Then order.Add(New KeyValuePair(Of Column, Integer)(col, CInt(f(3))))
                    Select Case f(4)
                        Case "A" : col.SortDirection = SortDirection.Ascending
                        Case "D" : col.SortDirection = SortDirection.Descending
                    End Select
                    col.Fixed = is_yes(f(5))
                    If UBound(f) > 5 Then col.FormatSpecifier = f(6)
                Case "group"
                    If grid_get_colno_from_name_xg(xg, value, False) >= 0 Then groups.Add(value)
                Case "calc"
                    Dim f() As String = Split(value, Chr(9))
                    Dim gc As New GroupCalc
                    gc.colname = f(0)
                    If UBound(f) > 0 Then gc.statistic = CInt(Val(f(1)))
                    groupcals.Add(gc)
                Case "high"
                    Dim h As New aqtcellhigh
                    h.FromString(Split(value, ";"))
                    highs.Add(h)
            End Select
        Next
        order.Sort(Function(a, b) a.Value.CompareTo(b.Value))
        For Each kv As KeyValuePair(Of Column, Integer) In order
            kv.Key.VisibleIndex = kv.Value
        Next
        If groups.Count > 0 Then
            xg.GroupTemplates.Clear()
            For Each g As String In groups
                xg.GroupTemplates.Add(New Group(g))
            Next
        End If
        If highs.Count > 0 Then cellhighlights = highs
        If stylesheet <> "" Then GridApplyStyle(xg, stylesheet, "AQT1")
        show_tots = Not grid_get_total_row(xg) Is Nothing
    End Sub
End Module
