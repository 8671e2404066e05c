' Tracks a rectangular cell selection on an Xceed grid and paints it in selection colours, plus a
' few small helper classes. Rows are held as positions in the grid's sorted visible data-row list
' and columns as displayable indexes, so the selection follows on-screen order. SetGrid must be
' called first, because every member except SumCells reads the stored grid. Each select method
' first restores the colours of the previous rectangle through ResetSelection and then repaints
' through SetSelectionColour, with has_selection linking the two. The query members (GetRows,
' GetCols, SumCells, GetNumberOfCellsSelected, GetSelectionMessage) read the same corner fields
' back after normalising them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports Xceed.Grid
Imports Xceed.Grid.Data
Imports Xceed.Grid.Persistence
Imports Xceed.Delegates

''' <summary>
''' The two corners may be stored in either order, for example after a drag upward or leftward, and
''' the GetStart/GetEnd functions sort them. A value of -1 in the corner fields means there is no
''' selection.
''' </summary>
Friend Class GridSelection

    ''' <summary>
    ''' Anchor and moving end row, as positions in GetSortedDataRows(True), the list that the
    ''' painting and reading loops index into.
    ''' </summary>
    Private startrow, endrow As Integer
    ''' <summary>
    ''' Displayable column indexes stored as Short. SetSelection narrows its Integer arguments with
    ''' CShort, so out-of-range values throw there.
    ''' </summary>
    Private startcol, endcol As Short
    ''' <summary>
    ''' Set only after painting finishes. ResetSelectionColour restores colours only while this is
    ''' True, and it clears the flag on success.
    ''' </summary>
    Private has_selection As Boolean
    Private single_cell_selected As Boolean
    ''' <summary>
    ''' Captured by StartSel. Range painting also requires this to be set, so a range made before
    ''' any StartSel is recorded and flagged, but its cells are not recoloured.
    ''' </summary>
    Private cell_selected As Xceed.Grid.Cell
    Private xg As Xceed.Grid.GridControl
    Private SelectionColorFore As Color
    Private SelectionColorBack As Color
    ''' <summary>
    ''' Handed to ModGrid.GridHighlightCell for each cell whose colours are reset.
    ''' </summary>
    Dim cellhigh As Collection

    ''' <summary>
    ''' Anchors a new selection at the grid's current cell. Any failed check sends control to the
    ''' label below, which sets all four corners to -1; the GetStart/GetEnd functions then return
    ''' -1, and callers treat that as no selection.
    ''' </summary>
    Public Sub StartSel()
        If has_selection Then ResetSelection()
        If xg Is Nothing Then GoTo startsel_fail
        If xg.CurrentRow Is Nothing Then GoTo startsel_fail
        If xg.CurrentColumn Is Nothing Then GoTo startsel_fail
        ' These row types are rejected before any position is looked up in the sorted data-row
        ' list.
        If TypeOf xg.CurrentRow Is Xceed.Grid.InsertionRow Then GoTo startsel_fail
        If TypeOf xg.CurrentRow Is Xceed.Grid.GroupManagerRow Then GoTo startsel_fail

        ' What about very small movements? If you drag the mouse slightly, that seems like a new selection...
        startrow = xg.GetSortedDataRows(True).IndexOf(xg.CurrentRow)
        ' Example: the current row is fifth in sorted order and the current column is shown third,
        ' giving startrow 4 and startcol 2. Both ends start equal, which makes a one-cell
        ' selection.
        startcol = xg.CurrentColumn.DisplayableIndex

        endrow = startrow
        endcol = startcol

        ' A fresh anchor is painted in single-cell mode, so SetSelectionColour colours only
        ' cell_selected.
        single_cell_selected = True
        cell_selected = xg.CurrentCell

        SetSelectionColour()
        Exit Sub
startsel_fail:
        startrow = -1
        startcol = -1
        endrow = startrow
        endcol = startcol
        has_selection = False
        single_cell_selected = False
    End Sub
    ''' <summary>
    ''' Covers every data row and displayable column, and any exception is swallowed. With zero
    ''' rows, startrow is 0 and endrow is -1, so GetStartRow returns -1 and SetSelectionColour exits
    ''' without setting has_selection.
    ''' </summary>
    Public Sub SelectAll()
        Try
            If has_selection Then ResetSelection()
            startrow = 0
            endrow = xg.DataRows.Count - 1
            single_cell_selected = False
            startcol = 0
            endcol = xg.Columns.DisplayableColumnCount - 1
            SetSelectionColour()
        Catch ex As Exception
            ' no rows?
        End Try
    End Sub
    ''' <summary>
    ''' Selects the full height of one column. It uses DisplayableIndex so that the painting loop
    ''' can map it back through GetColumnAtDisplayableIndex.
    ''' </summary>
    Public Sub SelectColumn(ByVal col As Xceed.Grid.Column)
        If has_selection Then ResetSelection()
        startrow = 0
        endrow = xg.DataRows.Count - 1
        startcol = col.DisplayableIndex
        endcol = col.DisplayableIndex
        single_cell_selected = False
        SetSelectionColour()
    End Sub

    ''' <summary>
    ''' If the row is not in the sorted list, IndexOf gives -1 for both row ends, and painting then
    ''' stops at its negative-start check.
    ''' </summary>
    Public Sub SelectRow(ByVal row As Xceed.Grid.DataRow)
        If has_selection Then ResetSelection()
        startrow = xg.GetSortedDataRows(True).IndexOf(row)
        endrow = startrow
        startcol = 0
        endcol = xg.Columns.DisplayableColumnCount - 1
        ' A row is always painted as a range, even with only one displayable column.
        single_cell_selected = False
        SetSelectionColour()
    End Sub
    ''' <summary>
    ''' Extends the selection from the kept anchor to the grid's current cell. It always paints as a
    ''' range, even when the end equals the anchor.
    ''' </summary>
    Public Sub EndSelection()
        ' releases mouse
        If xg.CurrentRow Is Nothing Then Exit Sub
        If TypeOf xg.CurrentRow Is Xceed.Grid.InsertionRow Then Exit Sub
        ' The old colours must be cleared before endrow and endcol change, because
        ' ResetSelectionColour rebuilds the old rectangle from these fields.
        If has_selection Then ResetSelection()

        endrow = xg.GetSortedDataRows(True).IndexOf(xg.CurrentRow)
        endcol = xg.CurrentColumn.DisplayableIndex
        single_cell_selected = False
        SetSelectionColour()
    End Sub
    ''' <summary>
    ''' Same as above, but uses the given cell as the end point instead of the grid's current cell.
    ''' </summary>
    Public Sub EndSelection(ByVal c As Xceed.Grid.Cell)
        ' releases mouse
        If c Is Nothing Then Exit Sub
        If TypeOf c.ParentRow Is Xceed.Grid.InsertionRow Then Exit Sub
        If has_selection Then ResetSelection()
        endrow = xg.GetSortedDataRows(True).IndexOf(c.ParentRow)
        endcol = c.ParentColumn.DisplayableIndex
        single_cell_selected = False
        ' Falls back to single-cell mode when the end equals the anchor, for example on a click
        ' without a drag, so that only cell_selected is repainted.
        single_cell_selected = ((startrow = endrow) And (startcol = endcol))
        SetSelectionColour()
    End Sub

    ''' <summary>
    ''' Stores the grid that all selection members work on.
    ''' </summary>
    Public Sub SetGrid(ByVal XceedGrid As Xceed.Grid.GridControl)
        xg = XceedGrid
    End Sub
    Public Sub SetCellHigh(cellhighlight As Collection)
        cellhigh = cellhighlight
    End Sub

    ''' <summary>
    ''' Paints the current rectangle. A Black foreground setting resets each cell to its default
    ''' text colour instead of forcing black. An exception leaves has_selection unchanged, so a
    ''' partial paint is not restored later.
    ''' </summary>
    Private Sub SetSelectionColour()
        ' Sets the background of cells selected to a chosen colour.
        Dim dr As Xceed.Grid.DataRow
        Dim r, r1, r2, c, c1, c2 As Integer
        Dim cc As Xceed.Grid.Column
        Dim drc As Xceed.Grid.Collections.ReadOnlyDataRowList

        Try
            If single_cell_selected Then
                If SelectionColorFore = Color.Black Then
                    cell_selected.ResetForeColor()
                Else
                    cell_selected.ForeColor = SelectionColorFore
                End If
                cell_selected.BackColor = SelectionColorBack
            Else
                r1 = GetStartRow()
                r2 = GetEndRow()
                c1 = GetStartCol()
                c2 = GetEndCol()
                drc = xg.GetSortedDataRows(True)
                ' A negative normalised start row means there is nothing to paint. has_selection
                ' stays False.
                If r1 < 0 Then Exit Sub
                For r = r1 To r2
                    dr = drc(r)
                    For c = c1 To c2
                        ' Cells are indexed by a column's underlying Index, not its display
                        ' position. Example: a column with Index 5 shown first has displayable
                        ' index 0, so Cells(5) is painted.
                        cc = xg.Columns.GetColumnAtDisplayableIndex(c)
                        If Not cc Is Nothing Then
                            If (Not cell_selected Is Nothing) Then
                                dr.Cells(cc.Index).BackColor = SelectionColorBack
                                If SelectionColorFore = Color.Black Then
                                    dr.Cells(cc.Index).ResetForeColor()
                                Else
                                    dr.Cells(cc.Index).ForeColor = SelectionColorFore
                                End If
                            End If
                        End If
                    Next c
                Next r
            End If
            ' Reached only after every cell was painted without an exception.
            has_selection = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Takes corners as sorted-row positions and displayable column indexes, in either order, and
    ''' always paints as a range.
    ''' </summary>
    Public Sub SetSelection(ByVal Start_Row As Integer, ByVal End_Row As Integer, ByVal Start_Col As Integer, ByVal End_Col As Integer)
        If has_selection Then ResetSelection()
        startrow = Start_Row
        startcol = CShort(Start_Col)
        endrow = End_Row
        endcol = CShort(End_Col)
        single_cell_selected = False
        SetSelectionColour()
    End Sub
    ''' <summary>
    ''' Restores default colours over the rectangle still held in the corner fields, then reapplies
    ''' cellhigh to each cell. If rows or columns have been removed since painting, so that the
    ''' rectangle no longer fits, it exits without restoring anything and has_selection stays True.
    ''' </summary>
    Private Sub ResetSelectionColour()
        ' Resets the background colour of cells selected.
        Dim dr As Xceed.Grid.DataRow
        Dim r, r1, r2, c, c1, c2 As Integer
        Dim cc As Xceed.Grid.Column
        Dim drc As Xceed.Grid.Collections.ReadOnlyDataRowList

        Try
            If Not has_selection Then Exit Sub
            If xg Is Nothing Then Exit Sub
            If xg.Columns Is Nothing Then Exit Sub
            If xg.Columns.Count = 0 Then Exit Sub
            If single_cell_selected Then
                If cell_selected Is Nothing = False Then
                    cell_selected.ResetBackColor()
                    cell_selected.ResetForeColor()
                    ModGrid.GridHighlightCell(cell_selected, cellhigh)
                End If
            Else
                r1 = GetStartRow()
                r2 = GetEndRow()
                c1 = GetStartCol()
                c2 = GetEndCol()
                If r1 < 0 Then Exit Sub
                ' The upper bounds are checked against DataRows.Count and Columns.Count, while the
                ' loop indexes the sorted list and displayable positions.
                If r2 >= xg.DataRows.Count Then Exit Sub
                If c1 < 0 Then Exit Sub
                If c2 >= xg.Columns.Count Then Exit Sub

                drc = xg.GetSortedDataRows(True)

                For r = r1 To r2
                    dr = drc(r)
                    For c = c1 To c2
                        ' Displayable indexes beyond the current displayable count, for example
                        ' after columns were hidden, are skipped.
                        If c < xg.Columns.DisplayableColumnCount Then
                            cc = xg.Columns.GetColumnAtDisplayableIndex(c)
                            If Not (cc Is Nothing) Then
                                dr.Cells(cc.Index).ResetBackColor()
                                dr.Cells(cc.Index).ResetForeColor()
                                ModGrid.GridHighlightCell(dr.Cells(cc.Index), cellhigh)
                            End If
                        End If
                    Next c
                Next r
            End If
            ' Cleared only on full success. The NullReferenceException branch is silent, and other
            ' exceptions are reported through err_msg_simple. In both cases the flag stays True.
            has_selection = False
        Catch ex As System.NullReferenceException
            ' coming up every time now - not sure why...
        Catch ex As Exception
            err_msg_simple("gridsel > ResetSelectionColour: ", ex.Message, "")
        End Try
    End Sub

    Public Sub ResetSelection()
        ResetSelectionColour()
    End Sub
    ''' <summary>
    ''' Corners start at -1 and single-cell mode starts on. Colours are read from opt once here, and
    ''' later option changes apply only when SetSelectionColors is called again.
    ''' </summary>
    Public Sub New(Optional ByVal UseCustomSelectionColors As Boolean = False)
        startrow = -1
        endrow = -1
        startcol = -1
        endcol = -1
        has_selection = False
        single_cell_selected = True
        SetSelectionColors(UseCustomSelectionColors)
    End Sub

    ''' <summary>
    ''' True only in single-cell mode and while the grid also has a current cell.
    ''' </summary>
    Public Function SingleCellSelected() As Boolean
        If xg Is Nothing Then Return False
        Return (single_cell_selected And (Not xg.CurrentCell Is Nothing))
    End Function
    ''' <summary>
    ''' Returns the smaller row so that loops can run upward. Example: a drag from row 7 to row 3
    ''' gives GetStartRow 3 and GetEndRow 7. With no selection both return -1.
    ''' </summary>
    Public Function GetStartRow() As Long
        If startrow < endrow Then
            GetStartRow = startrow
        Else
            GetStartRow = endrow
        End If
    End Function
    Public Function GetStartCol() As Long
        If startcol < endcol Then
            GetStartCol = startcol
        Else
            GetStartCol = endcol
        End If
    End Function
    Public Function GetEndRow() As Long
        If startrow > endrow Then
            GetEndRow = startrow
        Else
            GetEndRow = endrow
        End If
    End Function
    ''' <summary>
    ''' Gives the same result as GetEndRow, but written with the comparison reversed; equal corners
    ''' return startcol.
    ''' </summary>
    Public Function GetEndCol() As Long
        If startcol < endcol Then
            GetEndCol = endcol
        Else
            GetEndCol = startcol
        End If
    End Function
    ''' <summary>
    ''' Forgets the corners without restoring colours. Because has_selection becomes False, a later
    ''' ResetSelection leaves any painted cells as they are.
    ''' </summary>
    Public Sub ClearSelection()
        startrow = -1
        endrow = -1
        startcol = -1
        endcol = -1
        has_selection = False
        single_cell_selected = False    ' ** new - 20/5/08 hoping to fix colpos issue
    End Sub
    ''' <summary>
    ''' Reports corners 1-based. Example: rows 2 to 4 and columns 0 to 1 give "Rows 3 to 5, Cols 1
    ''' to 2" with a count of 3 times 2, which is 6. Hidden rows are counted here, unlike in
    ''' GetNumberOfCellsSelected. With no selection it reports Row 0, Col 0 and a count of 1.
    ''' </summary>
    Public Function GetSelectionMessage() As String

        Dim start_row, end_row, start_col, end_col As Integer
        Dim Message As String
        Dim no_of_cells_selected As Long

        Try
            start_row = GetStartRow()
            end_row = GetEndRow()
            start_col = GetStartCol()
            end_col = GetEndCol()

            Message = "Selection: "
            If start_row = end_row Then
                Message = Message & "Row " & start_row + 1
            Else
                Message = Message & "Rows " & start_row + 1 & " to " & end_row + 1
            End If
            If start_col = end_col Then
                Message = Message & ", Col " & start_col + 1
            Else
                Message = Message & ", Cols " & start_col + 1 & " to " & end_col + 1
            End If
            no_of_cells_selected = ((end_row - start_row) + 1) * ((end_col - start_col) + 1)
            Message = Message & " (" & format_word("cell", no_of_cells_selected, False) & ")"
            GetSelectionMessage = Message
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The grid parameter shadows the stored grid, so the recorded positions are read against the
    ''' grid passed in. Only visible rows and columns with a non-Nothing value whose text IsNumeric
    ''' are added. hasvals lets the caller tell a real zero from no numbers at all, and any
    ''' exception returns 0 with hasvals False.
    ''' </summary>
    Public Function SumCells(ByRef hasvals As Boolean, ByVal xg As Xceed.Grid.GridControl) As Double
        ' Sums the values for all cells selected. Stores the total value and returns a boolean to
        ' the routine depending on whether any cells were summed at all. Passes the grid object to
        ' the routine.
        Dim dr As Xceed.Grid.DataRow
        Dim s As String
        Dim total As Double
        Dim r, c, r2, c2 As Integer
        Dim a As Integer
        Dim drc As Xceed.Grid.Collections.ReadOnlyDataRowList

        Try
            total = 0
            hasvals = False
            r = GetStartRow()
            r2 = GetEndRow()
            c = GetStartCol()
            c2 = GetEndCol()
            drc = xg.GetSortedDataRows(True)
            ' A -1 at either end means no selection, so the function returns 0 with hasvals False.
            If r = -1 Then GoTo SumError
            If r2 = -1 Then GoTo SumError
            If r <> -1 Or r2 <> -1 Then
                ' r and c are reused as loop counters, with their bounds read again from the Get
                ' functions.
                For r = GetStartRow() To GetEndRow()
                    dr = drc(r)
                    If dr.Visible Then
                        For c = GetStartCol() To GetEndCol()
                            If xg.Columns.GetColumnAtDisplayableIndex(c).Visible Then
                                a = xg.Columns.GetColumnAtDisplayableIndex(c).Index
                                If xg.Columns(a).Visible Then
                                    If Not (dr.Cells(a).Value Is Nothing) Then
                                        s = CStr(dr.Cells(a).Value)
                                        ' Example: "12.5" adds 12.5, while "abc" or an empty
                                        ' string is skipped without error.
                                        If IsNumeric(s) Then
                                            total = total + CDbl(s)
                                            hasvals = True
                                        End If
                                    End If
                                End If
                            End If
                        Next c
                    End If
                Next r
            End If
            GoTo SumEnd
SumError:
            hasvals = False
            total = 0
SumEnd:
            SumCells = total
        Catch ex As Exception
            hasvals = False
            SumCells = 0
        End Try
    End Function
    ''' <summary>
    ''' Collects visible columns in display order. An exception ends the loop, and whatever columns
    ''' were collected so far are returned.
    ''' </summary>
    Public Function GetCols() As Collection
        ' Returns a collection containing all columns selected.
        Dim colno As Short
        Dim c As Short
        Dim newcol As Collection
        Dim cc As Xceed.Grid.Column
        newcol = New Collection
        Try
            For c = GetStartCol() To GetEndCol()
                colno = xg.Columns.GetColumnAtDisplayableIndex(c).Index
                cc = xg.Columns(colno)
                If cc.Visible Then newcol.Add(cc)
            Next c
        Catch ex As Exception
        End Try
        GetCols = newcol
    End Function
    ''' <summary>
    ''' Collects visible DataRows in sorted order. With no selection, both ends are -1 and an empty
    ''' collection is returned.
    ''' </summary>
    Public Function GetRows() As Collection
        ' Returns a collection containing all rows selected.
        Dim r As Integer
        Dim newrow As Collection
        Dim dr As Xceed.Grid.DataRow
        Dim drc As Xceed.Grid.Collections.ReadOnlyDataRowList

        newrow = New Collection
        Try
            r = GetStartRow()
            If Not ((r = -1) And (GetEndRow() = -1)) Then
                drc = xg.GetSortedDataRows(True)
                For r = GetStartRow() To GetEndRow()
                    dr = drc(r)
                    If dr.Visible Then newrow.Add(dr)
                Next r
            End If
        Catch ex As Exception
        End Try
        GetRows = newrow
    End Function
    ''' <summary>
    ''' colno is a column's underlying Index, because it is used directly as the Cells index. Each
    ''' selected visible row yields one trimmed string.
    ''' </summary>
    Public Function GetSelectedItems(Optional ByVal colno As Short = 0) As Collection
        ' Returns the contents of a collection column in one collection.
        Dim dr As Xceed.Grid.DataRow
        Dim sql As Collection
        sql = New Collection
        For Each dr In GetRows()
            sql.Add(Convert.ToString(dr.Cells(colno).Value).Trim)
        Next dr
        GetSelectedItems = sql
    End Function
    ''' <summary>
    ''' The standard-colours option wins over custom colours. The Black foreground in the last case
    ''' is read by the painting code as "keep the default text colour".
    ''' </summary>
    Public Sub SetSelectionColors(ByVal UseCustomSelectionColors As Boolean)
        If opt.grid_sel.value Then
            ' default standard selection colours
            SelectionColorFore = Color.White
            SelectionColorBack = Color.Blue
        ElseIf UseCustomSelectionColors Then
            ' customize selection colors
            SelectionColorFore = opt.grid_selection_fore.value
            SelectionColorBack = opt.grid_selection_back.value
        Else
            ' text stays the same color and background is a light gray
            SelectionColorFore = Color.Black
            SelectionColorBack = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Multiplies the visible rows by the visible columns in the range. Example: rows 0 to 4 with
    ''' row 2 hidden, and three visible columns, give 4 times 3, which is 12. Returns 0 with no
    ''' selection or on any exception.
    ''' </summary>
    Friend Function GetNumberOfCellsSelected() As Int32
        ' returns the number of selected cells, if there are some selected and is visible

        Dim start_row, end_row As Int32
        Dim start_col, end_col As Int32
        Dim dr As Xceed.Grid.DataRow
        Dim drc As Xceed.Grid.Collections.ReadOnlyDataRowList

        Try

            start_row = GetStartRow()
            end_row = GetEndRow()
            start_col = GetStartCol()
            end_col = GetEndCol()

            If start_row = -1 Then Return 0  ' Means either we did not start a selection or selection was an error
            If end_row = -1 Then Return 0  ' Means either we did not start a selection or selection was an error
            If (start_row = -1 Or end_row = -1) Then Return 0  ' Make it more clear that it may be an error earlier

            drc = xg.GetSortedDataRows(True)
            Dim row_visible As Int32
            For x = start_row To end_row
                dr = drc(x)
                If dr.Visible Then row_visible += 1
            Next

            Dim col_visible As Int32
            For x = start_col To end_col
                ' Visibility here is read by displayable index x.
                If xg.Columns.GetColumnAtDisplayableIndex(x).Visible Then col_visible += 1
            Next

            Return row_visible * col_visible

        Catch ex As Exception
            Return 0

        End Try

    End Function

End Class

''' <summary>
''' Holds one index definition. Columns starts as an empty collection and the strings start empty,
''' so callers can append without checking for Nothing.
''' </summary>
Friend Class IndexType

    Public Schema As String
    Public Name As String
    Public Fullname As String
    Public Unique As Boolean
    Public Columns As Collection
    Public Collist As String

    Sub New()
        Schema = ""
        Name = ""
        Fullname = ""
        Unique = False
        Columns = New Collection
        Collist = ""
    End Sub

End Class

''' <summary>
''' Holds one column of an index. It defaults to position 0 and ascending order.
''' </summary>
Friend Class IndexCol
    Public ColName As String
    Public ColPos As Short
    Public Asc As Boolean
    Sub New()
        ColName = ""
        ColPos = 0
        Asc = True
    End Sub
End Class

''' <summary>
''' Orders ListView items by the text of one subitem, compared case-insensitively. With Order left
''' at None, every pair compares equal.
''' </summary>
Friend Class ListViewColumnSorter
    Implements IComparer

    ' Specifies the column to be sorted
    Private ColumnToSort As Integer
    ' Specifies the order in which to sort (i.e. 'Ascending').
    Private OrderOfSort As System.Windows.Forms.SortOrder
    ' Case insensitive comparer object
    Private ObjectCompare As System.Collections.CaseInsensitiveComparer

    Public Sub New()
        ' Initialize the column to '0'.
        Try
            ColumnToSort = 0
            ' Initialize the sort order to 'none'.
            OrderOfSort = System.Windows.Forms.SortOrder.None
            ' Initialize the CaseInsensitiveComparer object.
            ObjectCompare = New System.Collections.CaseInsensitiveComparer()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Items lacking the sort subitem compare equal, as do objects that fail the cast. Example:
    ''' "apple" against "Banana" is negative when ascending and positive when descending.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Cast the objects to be compared to ListViewItem objects.
        Dim listviewX As System.Windows.Forms.ListViewItem
        Dim listviewY As System.Windows.Forms.ListViewItem
        Dim compareResult As Integer

        Try
            listviewX = CType(x, ListViewItem)
            listviewY = CType(y, ListViewItem)

            ' Check that both items have the column to sort on
            If (listviewX.SubItems.Count <= ColumnToSort) Or (listviewY.SubItems.Count <= ColumnToSort) Then
                Return 0
            End If

            ' Compare the two items.
            compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

            ' Calculate the correct return value based on the object comparison.
            If (OrderOfSort = System.Windows.Forms.SortOrder.Ascending) Then
                ' Ascending sort is selected, return normal result.
                Return compareResult
            ElseIf (OrderOfSort = System.Windows.Forms.SortOrder.Descending) Then
                ' Descending sort is selected, return negative result.
                Return (0 - compareResult)
            Else
                ' Return '0' to indicate that they are equal.
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Subitem index to sort on. Index 0 is the item's own text.
    ''' </summary>
    Public Property SortColumn() As Integer
        Get
            ' Return the value to the caller.
            Return ColumnToSort
        End Get
        Set(ByVal Value As Integer)
            ' Indicate the column to be sorted on.
            ColumnToSort = Value
        End Set
    End Property

    Public Property Order() As System.Windows.Forms.SortOrder
        Get
            ' Return the value to the caller.
            Return OrderOfSort
        End Get
        Set(ByVal Value As System.Windows.Forms.SortOrder)
            ' Indicate the order in which to sort.
            OrderOfSort = Value
        End Set
    End Property

End Class

''' <summary>
''' Pairs display text with an arbitrary object. List controls show Value because toString returns
''' it.
''' </summary>
Friend Class ListItemObj
    Public Value As String
    Public Data As Object 'Just in case you need to associate anything else with this node.
    Public Sub New(ByVal NewValue As String, ByVal NewData As Object)
        Value = NewValue
        Data = NewData
    End Sub
    Public Overrides Function toString() As String
        Return Value
    End Function
End Class

''' <summary>
''' Pairs a column name with an integer statistic code. They default to an empty name and zero.
''' </summary>
Friend Class GroupCalc
    Public colname As String
    Public statistic As Int32

    Public Sub New()
        colname = ""
        statistic = 0
    End Sub
End Class
