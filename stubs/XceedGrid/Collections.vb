' Stands in for the Xceed Grid library: the collections of columns, rows, cells and groups,
' written from the program's calls.
Imports System.Collections.ObjectModel

Namespace Xceed.Grid.Collections

    ''' <summary>
    ''' Keeps the grid's columns, rows, cells, selection, sort keys and groups consistent as they
    ''' change. ColumnList lets a column belong to one grid only, keeps a separate display order
    ''' with visible fixed columns first, and drops a removed column from the sort keys. RowList and
    ''' DataRowList set each added row's owner, match its cells to the grid's columns and tell the
    ''' grid when rows go. SelectedRowList ignores duplicates, SortedColumnList sets a column's sort
    ''' direction as it joins or leaves, and GroupList runs a callback on each change. Field-name
    ''' lookups try an exact match before a case-insensitive one, and the Internal and Silently
    ''' methods skip the grid notifications.
    ''' </summary>
    Public Class ColumnList
        Inherits Collection(Of Column)

        Private ReadOnly m_grid As GridControl
        ''' <summary>All columns in display order.</summary>
        Private ReadOnly m_order As New List(Of Column)

        Friend Sub New(ByVal grid As GridControl)
            m_grid = grid
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As Column
            Get
                For Each c In Me
                    If c.FieldName = fieldName Then Return c
                Next
                For Each c In Me
                    If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Public Sub AddRange(ByVal columns As Column())
            For Each c In columns
                Add(c)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Column)
            If item Is Nothing Then Throw New ArgumentNullException("item")
            If item.m_grid IsNot Nothing AndAlso item.m_grid IsNot m_grid Then Throw New InvalidOperationException("The column already belongs to another grid.")
            MyBase.InsertItem(index, item)
            item.m_grid = m_grid
            Dim vi = item.InitialVisibleIndex
            If vi >= 0 AndAlso vi < m_order.Count Then m_order.Insert(vi, item) Else m_order.Add(item)
            m_grid.OnColumnsChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            m_order.Remove(c)
            m_grid.SortedColumns.RemoveInternal(c)
            c.m_grid = Nothing
            m_grid.OnColumnsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c.m_grid = Nothing
            Next
            MyBase.ClearItems()
            m_order.Clear()
            m_grid.SortedColumns.ClearInternal()
            m_grid.OnColumnsChanged()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As Column)
            RemoveItem(index)
            InsertItem(index, item)
        End Sub

        Friend Function OrderOf(ByVal c As Column) As Integer
            Return m_order.IndexOf(c)
        End Function

        Friend Sub MoveTo(ByVal c As Column, ByVal position As Integer)
            Dim old = m_order.IndexOf(c)
            If old < 0 Then Return
            If position < 0 Then position = 0
            If position > m_order.Count - 1 Then position = m_order.Count - 1
            If position = old Then Return
            m_order.RemoveAt(old)
            m_order.Insert(position, c)
            For i = Math.Min(old, position) To Math.Max(old, position)
                m_order(i).RaiseVisibleIndexChanged()
            Next
            m_grid.UpdateLayout()
        End Sub

        ''' <summary>The visible columns as shown: fixed ones first, each part in display order.</summary>
        Friend ReadOnly Property DisplayOrder As List(Of Column)
            Get
                Dim l As New List(Of Column)
                For Each c In m_order
                    If c.Visible AndAlso c.Fixed Then l.Add(c)
                Next
                For Each c In m_order
                    If c.Visible AndAlso Not c.Fixed Then l.Add(c)
                Next
                Return l
            End Get
        End Property

        Public ReadOnly Property DisplayableColumnCount As Integer
            Get
                Return DisplayOrder.Count
            End Get
        End Property

        Public Function GetColumnAtDisplayableIndex(ByVal index As Integer) As Column
            Dim l = DisplayOrder
            If index < 0 OrElse index >= l.Count Then Return Nothing
            Return l(index)
        End Function

        Public Function GetColumnAtVisibleIndex(ByVal index As Integer) As Column
            If index < 0 OrElse index >= m_order.Count Then Return Nothing
            Return m_order(index)
        End Function
    End Class

    ''' <summary>The cells of a row, one per column, in column order.</summary>
    Public Class CellList
        Implements IEnumerable

        Private ReadOnly m_row As CellRow
        Private ReadOnly m_cells As New List(Of Cell)

        Friend Sub New(ByVal row As CellRow)
            m_row = row
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_cells.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Cell
            Get
                If index < 0 OrElse index >= m_cells.Count Then Throw New ArgumentOutOfRangeException("index")
                Return m_cells(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal fieldName As String) As Cell
            Get
                For Each c In m_cells
                    If c.FieldName = fieldName Then Return c
                Next
                For Each c In m_cells
                    If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal column As Column) As Cell
            Get
                Dim i = IndexOfColumn(column)
                Return If(i < 0, Nothing, m_cells(i))
            End Get
        End Property

        Public Function IndexOf(ByVal cell As Cell) As Integer
            Return m_cells.IndexOf(cell)
        End Function

        Public Function Contains(ByVal cell As Cell) As Boolean
            Return m_cells.Contains(cell)
        End Function

        Friend Function IndexOfColumn(ByVal column As Column) As Integer
            For i = 0 To m_cells.Count - 1
                If m_cells(i).m_column Is column Then Return i
            Next
            Return -1
        End Function

        Friend Sub AddInternal(ByVal c As Cell)
            m_cells.Add(c)
        End Sub

        Friend Sub RemoveInternal(ByVal index As Integer)
            m_cells.RemoveAt(index)
        End Sub

        Friend Sub SortByColumns(ByVal columns As ColumnList)
            m_cells.Sort(Function(a, b) columns.IndexOf(a.m_column).CompareTo(columns.IndexOf(b.m_column)))
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_cells.GetEnumerator()
        End Function
    End Class

    ''' <summary>Rows of one part of the grid (fixed headers, headers, footers, a group's rows).</summary>
    Public Class RowList
        Inherits Collection(Of Row)

        Private ReadOnly m_grid As GridControl
        Private ReadOnly m_group As Group

        Friend Sub New(ByVal grid As GridControl, ByVal group As Group)
            m_grid = grid
            m_group = group
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Row)
            MyBase.InsertItem(index, item)
            item.m_list = Me
            If m_group IsNot Nothing Then item.m_group = m_group Else item.m_grid = m_grid
            Dim g = If(m_grid, If(m_group Is Nothing, Nothing, m_group.GridControl))
            If g IsNot Nothing Then
                Dim cr = TryCast(item, CellRow)
                If cr IsNot Nothing Then cr.SyncCells(g.Columns)
                g.UpdateLayout()
            End If
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim r = Me(index)
            Dim g = r.GridControl
            MyBase.RemoveItem(index)
            r.m_list = Nothing
            If g IsNot Nothing Then g.OnRowRemoved(r) : r.OnRemovedFromGrid(g)
            r.m_grid = Nothing
            r.m_group = Nothing
            If g IsNot Nothing Then g.UpdateLayout()
        End Sub

        Protected Overrides Sub ClearItems()
            Do While Count > 0
                RemoveItem(Count - 1)
            Loop
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As Row)
            RemoveItem(index)
            InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>Data rows in display (sorted) order.</summary>
    Public Class ReadOnlyDataRowList
        Inherits Xceed.Utils.Collections.SortedList

        Friend Sub New()
        End Sub

        Friend Sub New(ByVal rows As IEnumerable(Of DataRow))
            MyBase.New(rows)
        End Sub

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As DataRow
            Get
                Return CType(InnerList(index), DataRow)
            End Get
        End Property

        Public Function Contains(ByVal row As DataRow) As Boolean
            Return InnerList.Contains(row)
        End Function

        Friend Function ToList() As List(Of DataRow)
            Return InnerList.Cast(Of DataRow).ToList()
        End Function
    End Class

    ''' <summary>The grid's data rows in the order they were added.</summary>
    Public Class DataRowList
        Inherits ReadOnlyDataRowList

        Private ReadOnly m_grid As GridControl
        Private m_clearing As List(Of DataRow)

        Friend Sub New(ByVal grid As GridControl)
            m_grid = grid
        End Sub

        ''' <summary>A new data row made from the grid's DataRowTemplate, announced by AddingDataRow, added and in edit.</summary>
        Public Function AddNew() As DataRow
            Dim r = m_grid.DataRowTemplate.CreateFromTemplate(m_grid)
            r.m_newRow = True
            r.StartEditInternal()
            m_grid.OnAddingDataRow(r)
            AddInternal(r)
            Return r
        End Function

        Friend Sub AddInternal(ByVal r As DataRow)
            InnerList.Add(r)
            r.m_grid = m_grid
            r.m_list = Me
            r.SyncCells(m_grid.Columns)
            m_grid.OnDataRowsChanged()
        End Sub

        Public Sub Remove(ByVal row As DataRow)
            Dim i = InnerList.IndexOf(row)
            If i >= 0 Then RemoveAt(i)
        End Sub

        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            Dim r = CType(value, DataRow)
            m_grid.OnRowRemoved(r)
            r.m_list = Nothing
            m_grid.OnDataRowsChanged()
        End Sub

        Protected Overrides Sub OnClear()
            m_clearing = ToList()
        End Sub

        Protected Overrides Sub OnClearComplete()
            For Each r In m_clearing
                m_grid.OnRowRemoved(r)
                r.m_list = Nothing
            Next
            m_clearing = Nothing
            m_grid.OnDataRowsChanged()
        End Sub
    End Class

    Public Class SelectedRowList
        Inherits Collection(Of Row)

        Private ReadOnly m_grid As GridControl

        Friend Sub New(ByVal grid As GridControl)
            m_grid = grid
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Row)
            If Contains(item) Then Return
            MyBase.InsertItem(index, item)
            m_grid.OnSelectionChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            m_grid.OnSelectionChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            If Count = 0 Then Return
            MyBase.ClearItems()
            m_grid.OnSelectionChanged()
        End Sub

        Friend Sub SetTo(ByVal rows As IEnumerable(Of Row))
            MyBase.ClearItems()
            For Each r In rows
                If Not Contains(r) Then MyBase.InsertItem(Count, r)
            Next
            m_grid.OnSelectionChanged()
        End Sub
    End Class

    ''' <summary>The columns the data rows are sorted by, first key first.</summary>
    Public Class SortedColumnList
        Inherits Collection(Of Column)

        Private ReadOnly m_grid As GridControl

        Friend Sub New(ByVal grid As GridControl)
            m_grid = grid
        End Sub

        Public Overloads Sub Add(ByVal fieldName As String)
            Dim c = m_grid.Columns(fieldName)
            If c IsNot Nothing Then Add(c)
        End Sub

        Public Overloads Sub Add(ByVal column As Column, ByVal direction As SortDirection)
            column.SetSortSilently(direction)
            If Not Contains(column) Then MyBase.InsertItem(Count, column)
            m_grid.OnSortChanged()
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Column)
            If Contains(item) Then Return
            If item.SortDirection = SortDirection.None Then item.SetSortSilently(SortDirection.Ascending)
            MyBase.InsertItem(index, item)
            m_grid.OnSortChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).SetSortSilently(SortDirection.None)
            MyBase.RemoveItem(index)
            m_grid.OnSortChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            ClearInternal()
            m_grid.OnSortChanged()
        End Sub

        Friend Sub ClearInternal()
            For Each c In Me
                c.SetSortSilently(SortDirection.None)
            Next
            MyBase.ClearItems()
        End Sub

        Friend Sub AddInternal(ByVal c As Column)
            MyBase.InsertItem(Count, c)
        End Sub

        Friend Sub RemoveInternal(ByVal c As Column)
            Dim i = IndexOf(c)
            If i >= 0 Then MyBase.RemoveItem(i)
        End Sub
    End Class

    Public Class GroupList
        Inherits Collection(Of Group)

        Private ReadOnly m_onChange As Action

        Friend Sub New(ByVal onChange As Action)
            m_onChange = onChange
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Group)
            MyBase.InsertItem(index, item)
            If m_onChange IsNot Nothing Then m_onChange()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            If m_onChange IsNot Nothing Then m_onChange()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If m_onChange IsNot Nothing Then m_onChange()
        End Sub

        Friend Sub AddSilently(ByVal g As Group)
            MyBase.InsertItem(Count, g)
        End Sub

        Friend Sub ClearSilently()
            MyBase.ClearItems()
        End Sub
    End Class

End Namespace
