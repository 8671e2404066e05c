' Stands in for the Xceed Grid library: the grid control itself, written from the program's calls.
' It holds the columns and rows, sorts, groups and selects the data rows, draws everything itself,
' hosts the cell editors over the cells and raises the events the program handles.
Imports System.ComponentModel
Imports Xceed.Grid.Collections

Namespace Xceed.Grid

    ''' <summary>A vertical pane at the left of the grid.</summary>
    Public Class GroupMargin
        Inherits GridElement

        Friend m_grid As GridControl
        Private m_width As Integer = 17

        Protected Friend Overrides ReadOnly Property ParentElement As GridElement
            Get
                Return Nothing
            End Get
        End Property

        Public Overrides ReadOnly Property GridControl As GridControl
            Get
                Return m_grid
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property DefaultBackColor As Color
            Get
                Return SystemColors.Control
            End Get
        End Property

        Public Property Width As Integer
            Get
                Return m_width
            End Get
            Set(ByVal value As Integer)
                m_width = Math.Max(0, value)
                OnLayoutChanged()
            End Set
        End Property
    End Class

    ''' <summary>The pane of row selectors at the left of the grid.</summary>
    Public Class RowSelectorPane
        Inherits GroupMargin
        ''' <summary>
        ''' No code in this stub's grid reads AllowRowResize, OverrideUIStyle or GradientMap. A
        ''' mouse press on a row selector only raises the selector's MouseDown and selects the row,
        ''' so rows never change height here, whereas the Xceed grid lets rows be resized from their
        ''' selectors when AllowRowResize is set.
        ''' </summary>
        Public Property AllowRowResize As Boolean = True
        Public Property OverrideUIStyle As Boolean
        Public Property GradientMap As GradientMap
    End Class

    ''' <summary>The line between the fixed and the scrolling columns.</summary>
    Public Class FixedColumnSplitter
        Public Property Visible As Boolean = True
        Public Property Width As Integer = 2
        Public Property BackColor As Color = SystemColors.ControlDark
    End Class

    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize, GroupBase

        Private ReadOnly m_columns As ColumnList
        Private ReadOnly m_dataRows As DataRowList
        Private m_template As DataRow
        Private ReadOnly m_fixedHeaders As RowList
        Private ReadOnly m_headers As RowList
        Private ReadOnly m_footers As RowList
        Private ReadOnly m_fixedFooters As RowList
        Private ReadOnly m_groups As GroupList
        Private ReadOnly m_groupTemplates As GroupList
        Private ReadOnly m_sorted As SortedColumnList
        Private ReadOnly m_selected As SelectedRowList
        Private ReadOnly m_selectorPane As New RowSelectorPane
        Private ReadOnly m_splitter As New FixedColumnSplitter
        Private ReadOnly m_vbar As New VScrollBar
        Private ReadOnly m_hbar As New HScrollBar
        Private m_groupsDirty As Boolean
        Private m_currentRow As Row
        Private m_currentColumn As Column
        Private m_movingToCell As Boolean
        Private m_topIndex As Integer
        Private m_hOffset As Integer
        Private m_borderStyle As BorderStyle = BorderStyle.Fixed3D
        Private m_scrollBars As GridScrollBars = GridScrollBars.Both
        Private m_anchorRow As Row
        Private m_hover As Cell
        Private m_hoverRow As Row
        Private m_downCell As Cell
        Private m_downGroupBy As GroupByRow.GroupByCell
        Private m_downPoint As Point
        Private m_dragging As Boolean
        Private m_resizeColumn As Column
        Private m_resizeStart As Integer
        Private m_editing As Cell
        Private m_updatingBars As Boolean
        Private m_layoutDirty As Boolean = True
        Private m_rowsCache As List(Of Row)

        Public Event CurrentRowChanged As EventHandler
        Public Event CurrentCellChanged As EventHandler
        Public Event CurrentColumnChanged As EventHandler
        Public Event DataRowsChanged As EventHandler
        Public Event SortedColumnsChanged As EventHandler
        Public Event Sorted As EventHandler
        Public Event SelectedRowsChanged As EventHandler
        Public Event FirstVisibleRowChanged As EventHandler
        Public Event FirstVisibleColumnChanged As EventHandler
        Public Event GroupingUpdated As EventHandler
        Public Event GroupAdded As EventHandler(Of GroupAddedEventArgs)
        Public Event AddingDataRow As EventHandler(Of AddingDataRowEventArgs)
        Public Event GridLineBackColorChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            m_columns = New ColumnList(Me)
            m_dataRows = New DataRowList(Me)
            m_fixedHeaders = New RowList(Me, Nothing)
            m_headers = New RowList(Me, Nothing)
            m_footers = New RowList(Me, Nothing)
            m_fixedFooters = New RowList(Me, Nothing)
            m_groups = New GroupList(Nothing)
            m_groupTemplates = New GroupList(Sub() RebuildGroups())
            m_sorted = New SortedColumnList(Me)
            m_selected = New SelectedRowList(Me)
            m_selectorPane.m_grid = Me
            DataRowTemplate = New DataRow()
            BackColor = SystemColors.Window
            ForeColor = SystemColors.WindowText
            m_vbar.Dock = DockStyle.Right
            m_hbar.Dock = DockStyle.Bottom
            m_vbar.Visible = False
            m_hbar.Visible = False
            Controls.Add(m_vbar)
            Controls.Add(m_hbar)
            AddHandler m_vbar.ValueChanged, AddressOf VBar_ValueChanged
            AddHandler m_hbar.ValueChanged, AddressOf HBar_ValueChanged
            Size = New Size(200, 150)
        End Sub

#Region "Elements"

        Public ReadOnly Property Columns As ColumnList
            Get
                Return m_columns
            End Get
        End Property

        Public ReadOnly Property DataRows As DataRowList
            Get
                Return m_dataRows
            End Get
        End Property

        Public Property DataRowTemplate As DataRow
            Get
                Return m_template
            End Get
            Set(ByVal value As DataRow)
                If value Is Nothing Then value = New DataRow()
                m_template = value
                value.m_grid = Me
                value.SyncCells(m_columns)
            End Set
        End Property

        Public ReadOnly Property FixedHeaderRows As RowList
            Get
                Return m_fixedHeaders
            End Get
        End Property

        Public ReadOnly Property HeaderRows As RowList
            Get
                Return m_headers
            End Get
        End Property

        Public ReadOnly Property FooterRows As RowList
            Get
                Return m_footers
            End Get
        End Property

        Public ReadOnly Property FixedFooterRows As RowList
            Get
                Return m_fixedFooters
            End Get
        End Property

        Public ReadOnly Property Groups As GroupList
            Get
                EnsureGroups()
                Return m_groups
            End Get
        End Property

        ''' <summary>One group per level of grouping, each naming the column it groups by.</summary>
        Public ReadOnly Property GroupTemplates As GroupList
            Get
                Return m_groupTemplates
            End Get
        End Property

        Public ReadOnly Property SortedColumns As SortedColumnList
            Get
                Return m_sorted
            End Get
        End Property

        Public ReadOnly Property SelectedRows As SelectedRowList
            Get
                Return m_selected
            End Get
        End Property

        Public ReadOnly Property RowSelectorPane As RowSelectorPane
            Get
                Return m_selectorPane
            End Get
        End Property

        Public ReadOnly Property FixedColumnSplitter As FixedColumnSplitter
            Get
                Return m_splitter
            End Get
        End Property

#End Region

#Region "Settings"

        Public Property SelectionMode As SelectionMode = SelectionMode.MultiExtended
        Public Property SelectionBackColor As Color = SystemColors.Highlight
        Public Property SelectionForeColor As Color = SystemColors.HighlightText
        Public Property InactiveSelectionBackColor As Color = SystemColors.ControlDark
        Public Property InactiveSelectionForeColor As Color = SystemColors.ControlText
        Public Property [ReadOnly] As Boolean
        Public Property SingleClickEdit As Boolean
        ''' <summary>With HideSelection the selected rows show as selected only while the grid has the focus.</summary>
        Public Property HideSelection As Boolean
        ''' <summary>
        ''' Nothing in this stub's grid reads UIStyle or OverrideUIStyle: cells are always drawn
        ''' flat with their own colours, and headers with a raised 3-D border. In the Xceed grid
        ''' these properties choose the visual theme the grid is drawn with.
        ''' </summary>
        Public Property UIStyle As Xceed.UI.UIStyle = Xceed.UI.UIStyle.System
        Public Property OverrideUIStyle As Boolean
        ''' <summary>The grid's title; printouts and exports are named after it.</summary>
        Public Property Title As String = ""
        Public Property AllowCellNavigation As Boolean = True
        Public Property Trimming As StringTrimming = StringTrimming.EllipsisCharacter
        Public Property WordWrap As Boolean
        Public Property HorizontalAlignment As HorizontalAlignment = HorizontalAlignment.Default
        Public Property VerticalAlignment As VerticalAlignment = VerticalAlignment.Center

        Private m_gridLineColor As Color = SystemColors.ControlLight
        Public Property GridLineColor As Color
            Get
                Return m_gridLineColor
            End Get
            Set(ByVal value As Color)
                m_gridLineColor = value
                RaiseEvent GridLineBackColorChanged(Me, EventArgs.Empty)
                Invalidate()
            End Set
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return m_borderStyle
            End Get
            Set(ByVal value As BorderStyle)
                m_borderStyle = value
                Invalidate()
            End Set
        End Property

        Public Property ScrollBars As GridScrollBars
            Get
                Return m_scrollBars
            End Get
            Set(ByVal value As GridScrollBars)
                m_scrollBars = value
                UpdateLayout()
            End Set
        End Property

        ''' <summary>
        ''' BeginInit does nothing in this stub, and EndInit only marks the layout for rebuilding,
        ''' so every change between the two calls still invalidates the grid as it is made; the
        ''' Xceed grid holds back its updates between BeginInit and EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            UpdateLayout()
        End Sub

#End Region

#Region "Current row, column and cell"

        Public Property CurrentRow As Row
            Get
                Return m_currentRow
            End Get
            Set(ByVal value As Row)
                If value Is m_currentRow Then Return
                If value IsNot Nothing AndAlso Not value.CanBeCurrent Then Return
                Dim oldCell = CurrentCell
                Dim old = TryCast(m_currentRow, CellRow)
                If old IsNot Nothing AndAlso (old.IsBeingEdited OrElse (oldCell IsNot Nothing AndAlso oldCell.IsBeingEdited)) Then
                    old.EndEdit()
                    If old.IsBeingEdited AndAlso old.GridControl Is Me Then Return
                End If
                m_currentRow = value
                If value IsNot Nothing AndAlso m_currentColumn Is Nothing AndAlso TypeOf value Is CellRow Then
                    m_currentColumn = m_columns.GetColumnAtDisplayableIndex(0)
                End If
                If value IsNot Nothing Then BringRowIntoView(value)
                Invalidate()
                RaiseEvent CurrentRowChanged(Me, EventArgs.Empty)
                If CurrentCell IsNot oldCell AndAlso Not m_movingToCell Then RaiseEvent CurrentCellChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property CurrentColumn As Column
            Get
                Return m_currentColumn
            End Get
            Set(ByVal value As Column)
                If value Is m_currentColumn Then Return
                Dim oldCell = CurrentCell
                If oldCell IsNot Nothing AndAlso oldCell.IsBeingEdited Then oldCell.LeaveEdit(True)
                m_currentColumn = value
                If value IsNot Nothing Then BringColumnIntoView(value)
                Invalidate()
                RaiseEvent CurrentColumnChanged(Me, EventArgs.Empty)
                If CurrentCell IsNot oldCell Then RaiseEvent CurrentCellChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property CurrentCell As Cell
            Get
                Dim r = TryCast(m_currentRow, CellRow)
                If r Is Nothing OrElse m_currentColumn Is Nothing Then Return Nothing
                Return r.Cells(m_currentColumn)
            End Get
            Set(ByVal value As Cell)
                If value Is Nothing Then
                    CurrentRow = Nothing
                    Return
                End If
                ' One move to a cell in another row and column raises CurrentCellChanged once, for that cell.
                Dim oldCell = CurrentCell
                m_movingToCell = True
                Try
                    CurrentRow = value.ParentRow
                Finally
                    m_movingToCell = False
                End Try
                If m_currentRow Is value.ParentRow AndAlso value.CanBeCurrent AndAlso value.ParentColumn IsNot m_currentColumn Then
                    CurrentColumn = value.ParentColumn
                ElseIf CurrentCell IsNot oldCell Then
                    RaiseEvent CurrentCellChanged(Me, EventArgs.Empty)
                End If
            End Set
        End Property

#End Region

#Region "Sorting, grouping and notifications from the elements"

        ''' <summary>The data rows in display order; with recursive, through every group.</summary>
        Public Function GetSortedDataRows(ByVal recursive As Boolean) As ReadOnlyDataRowList Implements GroupBase.GetSortedDataRows
            EnsureGroups()
            If recursive AndAlso m_groups.Count > 0 Then
                Dim l As New List(Of DataRow)
                For Each g In m_groups
                    l.AddRange(g.GetSortedDataRows(True).ToList())
                Next
                Return New ReadOnlyDataRowList(l)
            End If
            Dim rows = m_dataRows.ToList()
            SortRows(rows)
            Return New ReadOnlyDataRowList(rows)
        End Function

        ''' <summary>Stable sort of rows by the sorted columns.</summary>
        Friend Sub SortRows(ByVal rows As List(Of DataRow))
            If m_sorted.Count = 0 OrElse rows.Count < 2 Then Return
            Dim keys = New List(Of Column)(m_sorted)
            Dim order = Enumerable.Range(0, rows.Count).ToList()
            Dim src = rows.ToArray()
            order.Sort(Function(a, b)
                           For Each c In keys
                               Dim ca = src(a).Cells(c), cb = src(b).Cells(c)
                               If ca Is Nothing OrElse cb Is Nothing Then Continue For
                               Dim r = Column.CompareValues(ca.Value, cb.Value)
                               If c.SortDirection = SortDirection.Descending Then r = -r
                               If r <> 0 Then Return r
                           Next
                           Return a.CompareTo(b)
                       End Function)
            For i = 0 To order.Count - 1
                rows(i) = src(order(i))
            Next
        End Sub

        Friend Sub OnSortChanged()
            RaiseEvent SortedColumnsChanged(Me, EventArgs.Empty)
            RaiseEvent Sorted(Me, EventArgs.Empty)
            UpdateLayout()
        End Sub

        Private Sub RebuildGroups()
            m_groupsDirty = True
            EnsureGroups()
            UpdateLayout()
        End Sub

        Private Sub EnsureGroups()
            If Not m_groupsDirty Then Return
            m_groupsDirty = False
            m_groups.ClearSilently()
            If m_groupTemplates.Count > 0 Then
                Dim added As New List(Of Group)
                BuildLevel(m_dataRows.ToList(), 0, Nothing, m_groups, added)
                For Each g In added
                    RaiseEvent GroupAdded(Me, New GroupAddedEventArgs(g))
                Next
            End If
            RaiseEvent GroupingUpdated(Me, EventArgs.Empty)
        End Sub

        Private Sub BuildLevel(ByVal rows As List(Of DataRow), ByVal level As Integer, ByVal parent As Group, ByVal into As GroupList, ByVal added As List(Of Group))
            Dim t = m_groupTemplates(level)
            Dim col = m_columns(t.GroupBy)
            If col Is Nothing Then
                If parent IsNot Nothing Then parent.m_rows.AddRange(rows)
                Return
            End If
            Dim keys As New List(Of Object)
            Dim byKey As New List(Of List(Of DataRow))
            For Each r In rows
                Dim v = r.Cells(col).Value
                Dim i = keys.FindIndex(Function(k) Column.CompareValues(k, v) = 0)
                If i < 0 Then
                    keys.Add(v)
                    byKey.Add(New List(Of DataRow))
                    i = keys.Count - 1
                End If
                byKey(i).Add(r)
            Next
            Dim idx = Enumerable.Range(0, keys.Count).ToList()
            idx.Sort(Function(a, b) If(col.SortDirection = SortDirection.Descending, -1, 1) * Column.CompareValues(keys(a), keys(b)))
            For Each i In idx
                Dim g As New Group(t.GroupBy)
                g.Key = keys(i)
                If parent Is Nothing Then g.m_grid = Me Else g.m_parent = parent
                Dim header As New GroupManagerRow()
                Dim th = If(t.HeaderRows.Count > 0, TryCast(t.HeaderRows(0), GroupManagerRow), Nothing)
                If th IsNot Nothing Then header.CopyFrom(th) : header.TitleFormat = th.TitleFormat
                g.HeaderRows.Add(header)
                into.AddSilently(g)
                added.Add(g)
                If level + 1 < m_groupTemplates.Count Then
                    BuildLevel(byKey(i), level + 1, g, g.Groups, added)
                Else
                    g.m_rows.AddRange(byKey(i))
                End If
            Next
        End Sub

        Friend Sub OnColumnsChanged()
            m_template.SyncCells(m_columns)
            For Each r As DataRow In m_dataRows
                r.SyncCells(m_columns)
            Next
            For Each l In {m_fixedHeaders, m_headers, m_footers, m_fixedFooters}
                For Each r In l
                    If TypeOf r Is CellRow Then CType(r, CellRow).SyncCells(m_columns)
                Next
            Next
            For Each g In m_groups
                SyncGroupRows(g)
            Next
            If m_currentColumn IsNot Nothing AndAlso Not m_columns.Contains(m_currentColumn) Then m_currentColumn = Nothing
            UpdateLayout()
        End Sub

        Private Sub SyncGroupRows(ByVal g As Group)
            For Each l In {g.HeaderRows, g.FooterRows}
                For Each r In l
                    If TypeOf r Is CellRow Then CType(r, CellRow).SyncCells(m_columns)
                Next
            Next
            For Each sg In g.Groups
                SyncGroupRows(sg)
            Next
        End Sub

        Friend Sub OnDataRowsChanged()
            If m_groupTemplates.Count > 0 OrElse m_groups.Count > 0 Then m_groupsDirty = True
            RaiseEvent DataRowsChanged(Me, EventArgs.Empty)
            UpdateLayout()
        End Sub

        ''' <summary>A changed value of a sorted or grouped column moves its row.</summary>
        Friend Sub OnCellValueChanged(ByVal cell As Cell)
            If Not TypeOf cell.ParentRow Is DataRow OrElse cell.ParentColumn Is Nothing Then Return
            For Each t In m_groupTemplates
                If t.GroupBy = cell.ParentColumn.FieldName Then m_groupsDirty = True
            Next
            If m_groupsDirty OrElse m_sorted.Contains(cell.ParentColumn) Then UpdateLayout()
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            ' Focus going elsewhere on the form ends the cell's edit and keeps the value.
            If m_editing IsNot Nothing Then m_editing.LeaveEdit(True)
            MyBase.OnLeave(e)
        End Sub

        Friend Sub OnRowRemoved(ByVal r As Row)
            If m_selected.Contains(r) Then m_selected.Remove(r)
            If m_anchorRow Is r Then m_anchorRow = Nothing
            If m_editing IsNot Nothing AndAlso m_editing.ParentRow Is r Then m_editing.LeaveEdit(False)
            If m_currentRow Is r Then
                m_currentRow = Nothing
                RaiseEvent CurrentRowChanged(Me, EventArgs.Empty)
                RaiseEvent CurrentCellChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Friend Sub OnSelectionChanged()
            RaiseEvent SelectedRowsChanged(Me, EventArgs.Empty)
            Invalidate()
        End Sub

        Friend Sub OnRowEdited(ByVal r As CellRow)
            Invalidate()
        End Sub

        Friend Sub OnAddingDataRow(ByVal r As DataRow)
            RaiseEvent AddingDataRow(Me, New AddingDataRowEventArgs(r))
        End Sub

#End Region

#Region "Layout"

        Private Structure RowBox
            Public Row As Row
            Public Bounds As Rectangle
        End Structure

        ''' <summary>The rows that scroll, in display order: header rows, groups or data rows, footer rows.</summary>
        Private Function ScrollingRows() As List(Of Row)
            If m_rowsCache IsNot Nothing Then Return m_rowsCache
            EnsureGroups()
            Dim l As New List(Of Row)
            For Each r In m_headers
                If r.Visible Then l.Add(r)
            Next
            If m_groups.Count > 0 Then
                For Each g In m_groups
                    AddGroupRows(g, l)
                Next
            Else
                For Each r As DataRow In GetSortedDataRows(False)
                    If r.Visible Then l.Add(r)
                Next
            End If
            For Each r In m_footers
                If r.Visible Then l.Add(r)
            Next
            m_rowsCache = l
            Return l
        End Function

        Private Sub AddGroupRows(ByVal g As Group, ByVal l As List(Of Row))
            For Each r In g.HeaderRows
                If r.Visible Then l.Add(r)
            Next
            If Not g.Collapsed Then
                If g.Groups.Count > 0 Then
                    For Each sg In g.Groups
                        AddGroupRows(sg, l)
                    Next
                Else
                    For Each r As DataRow In g.GetSortedDataRows(False)
                        If r.Visible Then l.Add(r)
                    Next
                End If
            End If
            For Each r In g.FooterRows
                If r.Visible AndAlso (Not g.Collapsed OrElse r.VisibleWhenCollapsed) Then l.Add(r)
            Next
        End Sub

        Private ReadOnly Property BorderWidth As Integer
            Get
                Return If(m_borderStyle = BorderStyle.None, 0, If(m_borderStyle = BorderStyle.FixedSingle, 1, 2))
            End Get
        End Property

        ''' <summary>The area the rows are drawn in (inside the border, beside the scroll bars).</summary>
        Private ReadOnly Property ViewArea As Rectangle
            Get
                Dim r = ClientRectangle
                If m_vbar.Visible Then r.Width -= m_vbar.Width
                If m_hbar.Visible Then r.Height -= m_hbar.Height
                Dim b = BorderWidth
                r.Inflate(-b, -b)
                Return r
            End Get
        End Property

        Private ReadOnly Property SelectorWidth As Integer
            Get
                Return If(m_selectorPane.Visible, m_selectorPane.Width, 0)
            End Get
        End Property

        Private Function FixedWidth(ByVal cols As List(Of Column)) As Integer
            Dim w = 0
            For Each c In cols
                If c.Fixed Then w += c.Width
            Next
            Return w
        End Function

        Private Function HeightOf(ByVal rows As IEnumerable(Of Row)) As Integer
            Dim h = 0
            For Each r In rows
                If r.Visible Then h += r.Height
            Next
            Return h
        End Function

        ''' <summary>Where each shown row is drawn.</summary>
        Private Function LayoutRows() As List(Of RowBox)
            EnsureLayout()
            Dim area = ViewArea
            Dim boxes As New List(Of RowBox)
            Dim y = area.Top
            For Each r In m_fixedHeaders
                If Not r.Visible Then Continue For
                boxes.Add(New RowBox With {.Row = r, .Bounds = New Rectangle(area.Left, y, area.Width, r.Height)})
                y += r.Height
            Next
            Dim bottom = area.Bottom - HeightOf(m_fixedFooters)
            Dim rows = ScrollingRows()
            If m_topIndex > rows.Count - 1 Then m_topIndex = Math.Max(0, rows.Count - 1)
            For i = m_topIndex To rows.Count - 1
                If y >= bottom Then Exit For
                Dim h = rows(i).Height
                boxes.Add(New RowBox With {.Row = rows(i), .Bounds = New Rectangle(area.Left, y, area.Width, Math.Min(h, bottom - y))})
                y += h
            Next
            y = bottom
            For Each r In m_fixedFooters
                If Not r.Visible Then Continue For
                boxes.Add(New RowBox With {.Row = r, .Bounds = New Rectangle(area.Left, y, area.Width, r.Height)})
                y += r.Height
            Next
            Return boxes
        End Function

        ''' <summary>Left edge of each displayed column, with horizontal scrolling applied.</summary>
        Private Function ColumnLefts(ByVal cols As List(Of Column)) As Integer()
            Dim area = ViewArea
            Dim lefts(cols.Count - 1) As Integer
            Dim x = area.Left + SelectorWidth
            Dim fixedW = FixedWidth(cols)
            Dim sx = x + fixedW - m_hOffset
            For i = 0 To cols.Count - 1
                If cols(i).Fixed Then
                    lefts(i) = x
                    x += cols(i).Width
                Else
                    lefts(i) = sx
                    sx += cols(i).Width
                End If
            Next
            Return lefts
        End Function

        ''' <summary>Marks the rows and the scroll bars for a new layout, made when next needed.</summary>
        Friend Sub UpdateLayout()
            m_rowsCache = Nothing
            m_layoutDirty = True
            Invalidate()
        End Sub

        ''' <summary>Marks the scroll bars (not the rows) for a new layout.</summary>
        Private Sub Relayout()
            m_layoutDirty = True
            Invalidate()
        End Sub

        Private Sub EnsureLayout()
            If Not m_layoutDirty OrElse m_updatingBars Then Return
            m_layoutDirty = False
            m_updatingBars = True
            Try
                Dim cols = m_columns.DisplayOrder
                Dim rows = ScrollingRows()
                Dim totalW = SelectorWidth
                For Each c In cols
                    totalW += c.Width
                Next
                Dim b = BorderWidth
                Dim availH = ClientSize.Height - 2 * b - HeightOf(m_fixedHeaders) - HeightOf(m_fixedFooters)
                Dim availW = ClientSize.Width - 2 * b
                Dim allowV = m_scrollBars = GridScrollBars.Vertical OrElse m_scrollBars = GridScrollBars.Both
                Dim allowH = m_scrollBars = GridScrollBars.Horizontal OrElse m_scrollBars = GridScrollBars.Both
                Dim needH = allowH AndAlso totalW > availW
                If needH Then availH -= m_hbar.Height
                Dim needV = allowV AndAlso HeightOf(rows) > availH
                If needV Then availW -= m_vbar.Width
                If Not needH AndAlso allowH AndAlso totalW > availW Then needH = True : availH -= m_hbar.Height
                m_vbar.Visible = needV
                m_hbar.Visible = needH
                ' Rows that fit on one page decide the large change.
                Dim fit = 0, hsum = 0
                For i = rows.Count - 1 To 0 Step -1
                    hsum += rows(i).Height
                    If hsum > availH Then Exit For
                    fit += 1
                Next
                If needV Then
                    m_vbar.Minimum = 0
                    m_vbar.LargeChange = Math.Max(1, fit)
                    m_vbar.SmallChange = 1
                    m_vbar.Maximum = Math.Max(0, rows.Count - 1)
                    Dim maxTop = Math.Max(0, rows.Count - fit)
                    If m_topIndex > maxTop Then m_topIndex = maxTop
                    m_vbar.Value = Math.Min(m_topIndex, m_vbar.Maximum)
                Else
                    m_topIndex = 0
                End If
                If needH Then
                    Dim scrollW = Math.Max(1, availW - SelectorWidth - FixedWidth(cols))
                    m_hbar.Minimum = 0
                    m_hbar.LargeChange = scrollW
                    m_hbar.SmallChange = 20
                    m_hbar.Maximum = Math.Max(0, totalW - SelectorWidth - FixedWidth(cols))
                    Dim maxOff = Math.Max(0, m_hbar.Maximum - scrollW + 1)
                    If m_hOffset > maxOff Then m_hOffset = maxOff
                    m_hbar.Value = m_hOffset
                Else
                    m_hOffset = 0
                End If
                PlaceEditor()
            Finally
                m_updatingBars = False
            End Try
        End Sub

        Private Sub VBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_updatingBars Then Return
            SetTopIndex(m_vbar.Value)
        End Sub

        Private Sub HBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_updatingBars Then Return
            Dim oldFirst = FirstVisibleColumn
            m_hOffset = m_hbar.Value
            PlaceEditor()
            Invalidate()
            If FirstVisibleColumn IsNot oldFirst Then RaiseEvent FirstVisibleColumnChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub SetTopIndex(ByVal i As Integer)
            If i < 0 Then i = 0
            If i = m_topIndex Then Return
            m_topIndex = i
            Relayout()
            RaiseEvent FirstVisibleRowChanged(Me, EventArgs.Empty)
        End Sub

        Public Property FirstVisibleRow As Row
            Get
                EnsureLayout()
                Dim rows = ScrollingRows()
                If m_topIndex < rows.Count Then Return rows(m_topIndex)
                Return Nothing
            End Get
            Set(ByVal value As Row)
                Dim i = ScrollingRows().IndexOf(value)
                If i >= 0 Then SetTopIndex(i)
            End Set
        End Property

        Public Property FirstVisibleColumn As Column
            Get
                Dim cols = m_columns.DisplayOrder
                Dim x = 0
                For Each c In cols
                    If c.Fixed Then Continue For
                    If x + c.Width > m_hOffset Then Return c
                    x += c.Width
                Next
                Return Nothing
            End Get
            Set(ByVal value As Column)
                If value Is Nothing OrElse value.Fixed Then Return
                Dim x = 0
                For Each c In m_columns.DisplayOrder
                    If c Is value Then Exit For
                    If Not c.Fixed Then x += c.Width
                Next
                SetHOffset(x)
            End Set
        End Property

        Private Sub SetHOffset(ByVal x As Integer)
            Dim oldFirst = FirstVisibleColumn
            m_hOffset = Math.Max(0, x)
            Relayout()
            If FirstVisibleColumn IsNot oldFirst Then RaiseEvent FirstVisibleColumnChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub BringRowIntoView(ByVal r As Row)
            EnsureLayout()
            Dim rows = ScrollingRows()
            Dim i = rows.IndexOf(r)
            If i < 0 Then Return
            If i < m_topIndex Then
                SetTopIndex(i)
                Return
            End If
            Dim avail = ViewArea.Height - HeightOf(m_fixedHeaders) - HeightOf(m_fixedFooters)
            Dim h = 0
            For j = i To m_topIndex Step -1
                h += rows(j).Height
                If h > avail Then
                    SetTopIndex(j + 1)
                    Return
                End If
            Next
        End Sub

        Friend Sub BringColumnIntoView(ByVal c As Column)
            EnsureLayout()
            If c.Fixed OrElse Not c.Visible Then Return
            Dim cols = m_columns.DisplayOrder
            Dim x = 0
            For Each k In cols
                If k Is c Then Exit For
                If Not k.Fixed Then x += k.Width
            Next
            Dim avail = ViewArea.Width - SelectorWidth - FixedWidth(cols)
            If x < m_hOffset Then
                SetHOffset(x)
            ElseIf x + c.Width > m_hOffset + avail Then
                SetHOffset(Math.Min(x, x + c.Width - avail))
            End If
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Relayout()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            UpdateLayout()
        End Sub

#End Region

#Region "Painting"

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            EnsureLayout()
            Dim g = e.Graphics
            g.Clear(BackColor)
            Dim area = ViewArea
            Dim cols = m_columns.DisplayOrder
            Dim lefts = ColumnLefts(cols)
            Dim fixedRight = area.Left + SelectorWidth + FixedWidth(cols)
            Dim state = g.Save()
            g.SetClip(area)
            For Each box In LayoutRows()
                PaintRow(g, box.Row, box.Bounds, cols, lefts, fixedRight)
            Next
            g.Restore(state)
            Select Case m_borderStyle
                Case BorderStyle.Fixed3D : ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
                Case BorderStyle.FixedSingle : ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End Select
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintRow(ByVal g As Graphics, ByVal row As Row, ByVal bounds As Rectangle, ByVal cols As List(Of Column), ByVal lefts As Integer(), ByVal fixedRight As Integer, Optional ByVal printing As Boolean = False)
            Dim cr = TryCast(row, CellRow)
            If cr Is Nothing Then
                row.PaintFullRow(g, bounds)
                Return
            End If
            Dim sw = If(printing, 0, SelectorWidth)
            If sw > 0 Then
                Dim sb = New Rectangle(bounds.Left, bounds.Top, sw, bounds.Height)
                If row.RowSelector IsNot Nothing Then
                    row.RowSelector.Paint(g, sb)
                Else
                    Using b As New SolidBrush(m_selectorPane.BackColor)
                        g.FillRectangle(b, sb)
                    End Using
                End If
            End If
            Dim selected = Not printing AndAlso m_selected.Contains(row)
            Dim state = g.Save()
            ' Scrolling cells first, clipped to the right of the fixed ones; then the fixed cells.
            g.SetClip(Rectangle.FromLTRB(fixedRight, bounds.Top, bounds.Right, bounds.Bottom), Drawing2D.CombineMode.Intersect)
            For i = 0 To cols.Count - 1
                If cols(i).Fixed Then Continue For
                Dim cb = New Rectangle(lefts(i), bounds.Top, cols(i).Width, bounds.Height)
                If cb.Right < fixedRight OrElse cb.Left > bounds.Right Then Continue For
                Dim cell = cr.Cells(cols(i))
                If cell IsNot Nothing Then PaintCell(g, cell, cb, selected)
            Next
            g.Restore(state)
            For i = 0 To cols.Count - 1
                If Not cols(i).Fixed Then Continue For
                Dim cell = cr.Cells(cols(i))
                If cell IsNot Nothing Then PaintCell(g, cell, New Rectangle(lefts(i), bounds.Top, cols(i).Width, bounds.Height), selected)
            Next
            If m_splitter.Visible AndAlso Not printing AndAlso fixedRight > bounds.Left + sw Then
                Using b As New SolidBrush(m_splitter.BackColor)
                    g.FillRectangle(b, fixedRight - 1, bounds.Top, m_splitter.Width, bounds.Height)
                End Using
            End If
        End Sub

        Private Sub PaintCell(ByVal g As Graphics, ByVal cell As Cell, ByVal r As Rectangle, ByVal selected As Boolean)
            Dim header = TypeOf cell Is ColumnManagerCell
            Dim back = cell.BackColor, fore = cell.ForeColor
            If selected AndAlso HideSelection AndAlso Not (Focused OrElse ContainsFocus) Then selected = False
            If selected AndAlso Not header Then
                back = If(Focused OrElse ContainsFocus, SelectionBackColor, InactiveSelectionBackColor)
                fore = If(Focused OrElse ContainsFocus, SelectionForeColor, InactiveSelectionForeColor)
            End If
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            If cell.IsBeingEdited Then Return
            If cell.BackgroundImage IsNot Nothing Then DrawAligned(g, cell.BackgroundImage, r, cell.BackgroundImageAlignment)
            If cell.ErrorDescription <> "" Then
                Using b As New SolidBrush(Color.Red)
                    g.FillPolygon(b, {New Point(r.Right - 7, r.Top), New Point(r.Right - 1, r.Top), New Point(r.Right - 1, r.Top + 6)})
                End Using
            End If
            Dim text = cell.GetDisplayText()
            Dim viewer = cell.CellViewerManager
            Dim value = cell.Value
            If viewer IsNot Nothing AndAlso Not header Then
                viewer.PaintCell(g, r, cell, fore)
            ElseIf TypeOf value Is Boolean AndAlso Not header Then
                Dim box = New Rectangle(r.Left + (r.Width - 13) \ 2, r.Top + (r.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawCheckBox(g, box, If(CBool(value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            ElseIf TypeOf value Is Image AndAlso Not header Then
                DrawAligned(g, CType(value, Image), r, ContentAlignment.MiddleCenter)
            Else
                Dim tr = r
                tr.Inflate(-2, 0)
                If header AndAlso cell.ParentColumn IsNot Nothing AndAlso cell.ParentColumn.SortDirection <> SortDirection.None Then
                    tr.Width -= 10
                    Dim cx = r.Right - 9, cy = r.Top + r.Height \ 2
                    Dim pts = If(cell.ParentColumn.SortDirection = SortDirection.Ascending,
                                 {New Point(cx - 3, cy + 2), New Point(cx + 3, cy + 2), New Point(cx, cy - 2)},
                                 {New Point(cx - 3, cy - 2), New Point(cx + 3, cy - 2), New Point(cx, cy + 2)})
                    Using b As New SolidBrush(SystemColors.ControlDark)
                        g.FillPolygon(b, pts)
                    End Using
                End If
                TextRenderer.DrawText(g, text, cell.Font, tr, fore, TextFlags(cell, value))
            End If
            If header Then
                ControlPaint.DrawBorder3D(g, r, Border3DStyle.RaisedInner)
            Else
                Using p As New Pen(GridLineColor)
                    g.DrawLine(p, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
                    g.DrawLine(p, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
                End Using
                If cell Is CurrentCell AndAlso Focused Then ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(r, -1, -1))
            End If
        End Sub

        Private Shared Sub DrawAligned(ByVal g As Graphics, ByVal img As Image, ByVal r As Rectangle, ByVal a As ContentAlignment)
            Dim x = r.Left, y = r.Top
            Select Case a
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter : x = r.Left + (r.Width - img.Width) \ 2
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : x = r.Right - img.Width
            End Select
            Select Case a
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight : y = r.Top + (r.Height - img.Height) \ 2
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : y = r.Bottom - img.Height
            End Select
            g.DrawImage(img, x, y, img.Width, img.Height)
        End Sub

        Private Shared Function TextFlags(ByVal cell As Cell, ByVal value As Object) As TextFormatFlags
            Dim f = TextFormatFlags.NoPrefix
            Dim h = cell.HorizontalAlignment
            If h = HorizontalAlignment.Default Then
                h = If(value IsNot Nothing AndAlso Not TypeOf value Is String AndAlso IsNumeric(value) AndAlso Not TypeOf cell Is ColumnManagerCell, HorizontalAlignment.Right, HorizontalAlignment.Left)
            End If
            Select Case h
                Case HorizontalAlignment.Center : f = f Or TextFormatFlags.HorizontalCenter
                Case HorizontalAlignment.Right : f = f Or TextFormatFlags.Right
            End Select
            Select Case cell.VerticalAlignment
                Case VerticalAlignment.Top : f = f Or TextFormatFlags.Top
                Case VerticalAlignment.Bottom : f = f Or TextFormatFlags.Bottom
                Case Else : f = f Or TextFormatFlags.VerticalCenter
            End Select
            If cell.WordWrap Then f = f Or TextFormatFlags.WordBreak Else f = f Or TextFormatFlags.SingleLine
            Select Case cell.Trimming
                Case StringTrimming.EllipsisCharacter : f = f Or TextFormatFlags.EndEllipsis
                Case StringTrimming.EllipsisWord : f = f Or TextFormatFlags.WordEllipsis
                Case StringTrimming.EllipsisPath : f = f Or TextFormatFlags.PathEllipsis
            End Select
            Return f
        End Function

#End Region

#Region "Mouse and keyboard"

        Private Structure Hit
            Public Row As Row
            Public Bounds As Rectangle
            Public Column As Column
            Public CellBounds As Rectangle
            Public OnSelector As Boolean
        End Structure

        Private Function HitTest(ByVal p As Point) As Hit
            Dim h As New Hit
            For Each box In LayoutRows()
                If Not box.Bounds.Contains(p) Then Continue For
                h.Row = box.Row
                h.Bounds = box.Bounds
                If TypeOf box.Row Is CellRow Then
                    If p.X < box.Bounds.Left + SelectorWidth Then
                        h.OnSelector = True
                    Else
                        h.Column = ColumnAt(p.X, h.CellBounds, box.Bounds)
                    End If
                End If
                Exit For
            Next
            Return h
        End Function

        ''' <summary>The cell (or else the row) at a point of the grid.</summary>
        Public Function GetVisualGridElementAtPoint(ByVal p As Point) As GridElement
            Dim h = HitTest(p)
            Dim c = CellOf(h)
            If c IsNot Nothing Then Return c
            If h.OnSelector AndAlso h.Row IsNot Nothing Then Return h.Row.RowSelector
            Return h.Row
        End Function

        Public Sub Scroll(ByVal direction As ScrollDirection)
            EnsureLayout()
            Select Case direction
                Case ScrollDirection.Up : SetTopIndex(m_topIndex - 1)
                Case ScrollDirection.Down : If m_vbar.Visible AndAlso m_topIndex < m_vbar.Maximum - m_vbar.LargeChange + 1 Then SetTopIndex(m_topIndex + 1)
                Case ScrollDirection.Left : SetHOffset(m_hOffset - m_hbar.SmallChange)
                Case ScrollDirection.Right : If m_hbar.Visible Then SetHOffset(Math.Min(m_hOffset + m_hbar.SmallChange, Math.Max(0, m_hbar.Maximum - m_hbar.LargeChange + 1)))
            End Select
        End Sub

        Private Function ColumnAt(ByVal x As Integer, ByRef cellBounds As Rectangle, ByVal rowBounds As Rectangle) As Column
            Dim cols = m_columns.DisplayOrder
            Dim lefts = ColumnLefts(cols)
            Dim fixedRight = ViewArea.Left + SelectorWidth + FixedWidth(cols)
            For i = 0 To cols.Count - 1
                If Not cols(i).Fixed AndAlso x < fixedRight Then Continue For
                If x >= lefts(i) AndAlso x < lefts(i) + cols(i).Width Then
                    cellBounds = New Rectangle(lefts(i), rowBounds.Top, cols(i).Width, rowBounds.Height)
                    Return cols(i)
                End If
            Next
            Return Nothing
        End Function

        Private Function CellOf(ByVal h As Hit) As Cell
            Dim cr = TryCast(h.Row, CellRow)
            If cr Is Nothing OrElse h.Column Is Nothing Then Return Nothing
            Return cr.Cells(h.Column)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If Not Focused AndAlso Not ContainsFocus Then Focus()
            Dim h = HitTest(e.Location)
            m_downPoint = e.Location
            m_dragging = False
            m_downCell = CellOf(h)
            m_downGroupBy = If(TypeOf h.Row Is GroupByRow, CType(h.Row, GroupByRow).CellAt(e.Location), Nothing)
            If m_editing IsNot Nothing AndAlso m_editing IsNot m_downCell Then m_editing.LeaveEdit(True)
            If h.Row IsNot Nothing Then
                If h.OnSelector Then
                    If h.Row.RowSelector IsNot Nothing Then h.Row.RowSelector.RaiseMouseDown(e)
                    SelectFromClick(h.Row)
                ElseIf TypeOf h.Row Is ColumnManagerRow Then
                    ' Near a header's right edge the mouse resizes the column.
                    If m_downCell IsNot Nothing AndAlso e.Button = MouseButtons.Left AndAlso e.X >= h.CellBounds.Right - 4 Then
                        m_resizeColumn = h.Column
                        m_resizeStart = e.X - h.Column.Width
                    ElseIf m_downCell IsNot Nothing AndAlso e.X <= h.CellBounds.Left + 3 Then
                        Dim cols = m_columns.DisplayOrder
                        Dim i = cols.IndexOf(h.Column)
                        If i > 0 AndAlso e.Button = MouseButtons.Left Then
                            m_resizeColumn = cols(i - 1)
                            m_resizeStart = e.X - cols(i - 1).Width
                        End If
                    End If
                    If m_downCell IsNot Nothing Then m_downCell.RaiseMouseDown(e)
                    h.Row.RaiseMouseDown(e, m_downCell)
                    ' A left click on a header makes its column the current one.
                    If m_resizeColumn Is Nothing AndAlso e.Button = MouseButtons.Left AndAlso h.Column IsNot Nothing AndAlso AllowCellNavigation Then CurrentColumn = h.Column
                ElseIf TypeOf h.Row Is CellRow Then
                    If h.Row.CanBeCurrent Then
                        If m_downCell IsNot Nothing AndAlso AllowCellNavigation AndAlso m_downCell.CanBeCurrent Then
                            CurrentCell = m_downCell
                        Else
                            CurrentRow = h.Row
                        End If
                        SelectFromClick(h.Row)
                    End If
                    If m_downCell IsNot Nothing Then m_downCell.RaiseMouseDown(e)
                    h.Row.RaiseMouseDown(e, m_downCell)
                Else
                    h.Row.RaiseMouseDown(e)
                    h.Row.OnRowClick(e)
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub SelectFromClick(ByVal r As Row)
            If Not r.CanBeSelected OrElse Not TypeOf r Is DataRow OrElse SelectionMode = SelectionMode.None Then Return
            Dim mods = Control.ModifierKeys
            Dim multi = SelectionMode = SelectionMode.MultiExtended OrElse SelectionMode = SelectionMode.MultiSimple
            If multi AndAlso (mods And Keys.Shift) = Keys.Shift AndAlso m_anchorRow IsNot Nothing Then
                Dim rows = ScrollingRows()
                Dim a = rows.IndexOf(m_anchorRow), b = rows.IndexOf(r)
                If a >= 0 AndAlso b >= 0 Then
                    Dim l As New List(Of Row)
                    For i = Math.Min(a, b) To Math.Max(a, b)
                        If rows(i).CanBeSelected AndAlso TypeOf rows(i) Is DataRow Then l.Add(rows(i))
                    Next
                    m_selected.SetTo(l)
                    Return
                End If
            End If
            m_anchorRow = r
            If multi AndAlso ((mods And Keys.Control) = Keys.Control OrElse SelectionMode = SelectionMode.MultiSimple) Then
                If m_selected.Contains(r) Then m_selected.Remove(r) Else m_selected.Add(r)
            ElseIf Not (m_selected.Count = 1 AndAlso m_selected(0) Is r) Then
                m_selected.SetTo({r})
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If m_resizeColumn IsNot Nothing Then
                m_resizeColumn.Width = Math.Max(4, e.X - m_resizeStart)
                Return
            End If
            Dim h = HitTest(e.Location)
            Dim cell = CellOf(h)
            ' Rows and cells each get MouseEnter and MouseLeave as the mouse crosses them.
            If h.Row IsNot m_hoverRow Then
                If m_hoverRow IsNot Nothing Then m_hoverRow.RaiseMouseLeave()
                m_hoverRow = h.Row
                If h.Row IsNot Nothing Then h.Row.RaiseMouseEnter()
            End If
            If cell IsNot m_hover Then
                If m_hover IsNot Nothing Then m_hover.RaiseMouseLeave()
                m_hover = cell
                If cell IsNot Nothing Then cell.RaiseMouseEnter()
            End If
            If cell IsNot Nothing Then cell.RaiseMouseMove(e)
            If e.Button = MouseButtons.Left AndAlso TypeOf m_downCell Is ColumnManagerCell AndAlso
               (Math.Abs(e.X - m_downPoint.X) > 4 OrElse Math.Abs(e.Y - m_downPoint.Y) > 4) Then m_dragging = True
            If TypeOf h.Row Is ColumnManagerRow AndAlso h.Column IsNot Nothing AndAlso
               (e.X >= h.CellBounds.Right - 4 OrElse e.X <= h.CellBounds.Left + 3) Then
                Cursor = Cursors.VSplit
            Else
                Cursor = Cursors.Default
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            If m_hover IsNot Nothing Then m_hover.RaiseMouseLeave()
            If m_hoverRow IsNot Nothing Then m_hoverRow.RaiseMouseLeave()
            m_hover = Nothing
            m_hoverRow = Nothing
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            Dim h = HitTest(e.Location)
            Dim cell = CellOf(h)
            If m_resizeColumn IsNot Nothing Then
                m_resizeColumn = Nothing
            ElseIf m_downGroupBy IsNot Nothing AndAlso Not TypeOf h.Row Is GroupByRow Then
                ' A grouping box dragged out of the group-by row ends that grouping.
                m_groupTemplates.Remove(m_downGroupBy.Group)
            ElseIf m_dragging AndAlso TypeOf m_downCell Is ColumnManagerCell Then
                DropHeader(CType(m_downCell, ColumnManagerCell), h)
            ElseIf cell IsNot Nothing AndAlso cell Is m_downCell Then
                cell.RaiseMouseUp(e)
                If TypeOf cell Is ColumnManagerCell AndAlso e.Button = MouseButtons.Left Then
                    SortByHeader(cell.ParentColumn)
                End If
                cell.RaiseClick()
                h.Row.RaiseClick(cell)
                If SingleClickEdit AndAlso e.Button = MouseButtons.Left AndAlso Not TypeOf cell Is ColumnManagerCell AndAlso cell Is CurrentCell Then
                    cell.EnterEdit()
                    ' The click that opens a check box's editor ticks it, as a click on a check box does.
                    If TypeOf cell.CellEditorManager Is Editors.CheckBoxEditor AndAlso cell.IsBeingEdited Then cell.CellEditorManager.TypeInto(cell.CellEditorControl, " "c)
                End If
            ElseIf h.Row IsNot Nothing AndAlso cell Is Nothing Then
                h.Row.RaiseMouseUp(e)
                h.Row.RaiseClick()
            End If
            m_dragging = False
            m_downCell = Nothing
            m_downGroupBy = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>A click on a header sorts by that column; with Ctrl it adds a sort key.</summary>
        Private Sub SortByHeader(ByVal c As Column)
            If c Is Nothing OrElse Not c.CanBeSorted Then Return
            Dim cmr = TryCast(m_downCell.ParentRow, ColumnManagerRow)
            If cmr IsNot Nothing AndAlso Not cmr.AllowSort Then Return
            Dim dir = If(c.SortDirection = SortDirection.Ascending, SortDirection.Descending, SortDirection.Ascending)
            If (Control.ModifierKeys And Keys.Control) <> Keys.Control Then
                For Each k In New List(Of Column)(m_sorted)
                    If k IsNot c Then k.SetSortSilently(SortDirection.None) : m_sorted.RemoveInternal(k)
                Next
            End If
            c.SortDirection = dir
        End Sub

        ''' <summary>A header dropped on a GroupByRow groups by it; dropped on another header it moves the column.</summary>
        Private Sub DropHeader(ByVal cell As ColumnManagerCell, ByVal h As Hit)
            Dim c = cell.ParentColumn
            If c Is Nothing Then Return
            If TypeOf h.Row Is GroupByRow Then
                For Each t In m_groupTemplates
                    If t.GroupBy = c.FieldName Then Return
                Next
                m_groupTemplates.Add(New Group(c.FieldName))
            ElseIf TypeOf h.Row Is ColumnManagerRow AndAlso h.Column IsNot Nothing AndAlso h.Column IsNot c Then
                Dim cmr = CType(h.Row, ColumnManagerRow)
                If cmr.AllowColumnReorder Then c.VisibleIndex = h.Column.VisibleIndex
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            Dim p = PointToClient(Control.MousePosition)
            Dim h = HitTest(p)
            Dim cell = CellOf(h)
            If cell IsNot Nothing Then
                cell.RaiseDoubleClick()
                h.Row.RaiseDoubleClick(cell)
                If Not SingleClickEdit AndAlso Not TypeOf cell Is ColumnManagerCell AndAlso cell Is CurrentCell Then cell.EnterEdit()
            ElseIf h.Row IsNot Nothing Then
                h.Row.RaiseDoubleClick()
            End If
            MyBase.OnDoubleClick(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            EnsureLayout()
            If m_vbar.Visible Then
                Dim maxTop = Math.Max(0, m_vbar.Maximum - m_vbar.LargeChange + 1)
                SetTopIndex(Math.Min(maxTop, Math.Max(0, m_topIndex - Math.Sign(e.Delta) * 3)))
            End If
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter, Keys.Escape
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>A typed character is the grid's while its current cell can be edited, so it starts the edit
        ''' (OnKeyPress) before the form takes it as a mnemonic; Alt+letter (WM_SYSCHAR) still opens menus.</summary>
        Protected Overrides Function IsInputChar(ByVal charCode As Char) As Boolean
            Dim c = CurrentCell
            Return (c IsNot Nothing AndAlso Not c.ReadOnly AndAlso c.CellEditorManager IsNot Nothing AndAlso Not Char.IsControl(charCode)) OrElse MyBase.IsInputChar(charCode)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If m_currentRow IsNot Nothing Then
                m_currentRow.RaiseKeyDown(e)
                If e.Handled Then Return
            End If
            EnsureLayout()
            Dim rows = ScrollingRows().Where(Function(r) r.CanBeCurrent).ToList()
            Dim i = If(m_currentRow Is Nothing, -1, rows.IndexOf(m_currentRow))
            Select Case e.KeyCode
                Case Keys.Down
                    If i + 1 < rows.Count Then MoveTo(rows(i + 1), e.Shift)
                Case Keys.Up
                    If i > 0 Then MoveTo(rows(i - 1), e.Shift)
                Case Keys.PageDown
                    If rows.Count > 0 Then MoveTo(rows(Math.Min(rows.Count - 1, i + Math.Max(1, m_vbar.LargeChange))), e.Shift)
                Case Keys.PageUp
                    If rows.Count > 0 Then MoveTo(rows(Math.Max(0, i - Math.Max(1, m_vbar.LargeChange))), e.Shift)
                Case Keys.Home
                    If e.Control AndAlso rows.Count > 0 Then MoveTo(rows(0), e.Shift) Else MoveColumn(-1000)
                Case Keys.End
                    If e.Control AndAlso rows.Count > 0 Then MoveTo(rows(rows.Count - 1), e.Shift) Else MoveColumn(1000)
                Case Keys.Left
                    MoveColumn(-1)
                Case Keys.Right
                    MoveColumn(1)
                Case Keys.F2, Keys.Enter
                    If CurrentCell IsNot Nothing Then CurrentCell.EnterEdit()
                Case Else
                    Return
            End Select
            e.Handled = True
        End Sub

        Private Sub MoveTo(ByVal r As Row, ByVal extend As Boolean)
            CurrentRow = r
            If m_currentRow IsNot r Then Return
            If extend Then
                SelectFromClick(r)
            ElseIf r.CanBeSelected AndAlso TypeOf r Is DataRow AndAlso SelectionMode <> SelectionMode.None Then
                m_anchorRow = r
                m_selected.SetTo({r})
            End If
        End Sub

        Private Sub MoveColumn(ByVal delta As Integer)
            If Not AllowCellNavigation Then Return
            Dim cols = m_columns.DisplayOrder
            If cols.Count = 0 Then Return
            Dim i = If(m_currentColumn Is Nothing, 0, cols.IndexOf(m_currentColumn)) + delta
            CurrentColumn = cols(Math.Max(0, Math.Min(cols.Count - 1, i)))
        End Sub

        ''' <summary>Typing on a cell starts its edit with the typed character.</summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            Dim c = CurrentCell
            If c Is Nothing OrElse c.IsBeingEdited Then Return
            c.EnterEdit()
            If c.IsBeingEdited Then
                Dim ed = c.CellEditorManager
                If ed IsNot Nothing Then ed.TypeInto(c.CellEditorControl, e.KeyChar)
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        ''' <summary>A grid shown with data rows and no current row makes its first data row current.</summary>
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible AndAlso m_currentRow Is Nothing AndAlso m_dataRows.Count > 0 Then CurrentRow = m_dataRows(0)
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

#End Region

#Region "Editor hosting"

        Private Function CellBounds(ByVal cell As Cell) As Rectangle
            For Each box In LayoutRows()
                If box.Row Is cell.ParentRow Then
                    Dim cols = m_columns.DisplayOrder
                    Dim lefts = ColumnLefts(cols)
                    Dim i = cols.IndexOf(cell.ParentColumn)
                    If i < 0 Then Return Rectangle.Empty
                    Return New Rectangle(lefts(i), box.Bounds.Top, cols(i).Width, box.Bounds.Height)
                End If
            Next
            Return Rectangle.Empty
        End Function

        Friend Sub ShowEditor(ByVal cell As Cell, ByVal ctl As Control)
            m_editing = cell
            cell.BringIntoView()
            If ctl.Parent IsNot Me Then Controls.Add(ctl)
            PlaceEditor()
            ctl.Visible = True
            ctl.BringToFront()
            ctl.Focus()
            Invalidate()
        End Sub

        Friend Sub HideEditor(ByVal ctl As Control)
            m_editing = Nothing
            If ctl Is Nothing Then Return
            Dim hadFocus = ctl.ContainsFocus
            ctl.Visible = False
            Controls.Remove(ctl)
            If hadFocus Then Focus()
            Invalidate()
        End Sub

        Private Sub PlaceEditor()
            If m_editing Is Nothing OrElse m_editing.CellEditorControl Is Nothing Then Return
            Dim r = CellBounds(m_editing)
            Dim ctl = m_editing.CellEditorControl
            If r.IsEmpty Then
                ctl.Visible = False
            Else
                ctl.Bounds = r
            End If
        End Sub

        ''' <summary>Return, Escape and Tab in a cell's editor are the grid's: they come here before
        ''' a dialog takes them for its accept button or its next control.</summary>
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If m_editing IsNot Nothing Then
                Dim e As New KeyEventArgs(keyData)
                Editor_KeyDown(Me, e)
                If e.Handled Then Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim cell = m_editing
            If cell Is Nothing Then Return
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter keeps the value and ends the row's edit (an insertion row adds its data row).
                    cell.LeaveEdit(True)
                    If Not cell.IsBeingEdited AndAlso cell.ParentRow IsNot Nothing Then cell.ParentRow.EndEdit()
                    e.Handled = True
                Case Keys.Escape
                    cell.LeaveEdit(False)
                    e.Handled = True
                Case Keys.Tab
                    cell.LeaveEdit(True)
                    MoveColumn(If(e.Shift, -1, 1))
                    e.Handled = True
            End Select
        End Sub

#End Region

        ''' <summary>The rows a printout shows: fixed header rows, then the scrolling rows, then fixed footer rows.</summary>
        Friend Function PrintRows(ByRef headers As List(Of Row)) As List(Of Row)
            headers = New List(Of Row)
            For Each r In m_fixedHeaders
                If r.Visible AndAlso TypeOf r Is CellRow Then headers.Add(r)
            Next
            Dim l = New List(Of Row)(ScrollingRows())
            For Each r In m_fixedFooters
                If r.Visible Then l.Add(r)
            Next
            Return l
        End Function

        ''' <summary>Draws one row for printing at bounds, the columns at the given left edges.</summary>
        Friend Sub PrintRow(ByVal g As Graphics, ByVal row As Row, ByVal bounds As Rectangle, ByVal cols As List(Of Column), ByVal lefts As Integer())
            PaintRow(g, row, bounds, cols, lefts, bounds.Left, True)
        End Sub

        Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
            Dim h = HitTest(PointToClient(New Point(e.X, e.Y)))
            If h.Row IsNot Nothing Then h.Row.RaiseDragDrop(e)
            MyBase.OnDragDrop(e)
        End Sub

        Public Sub ApplyStyleSheet(ByVal styleSheet As StyleSheet)
            If styleSheet IsNot Nothing Then styleSheet.ApplyTo(Me)
            Invalidate()
        End Sub

    End Class

End Namespace
