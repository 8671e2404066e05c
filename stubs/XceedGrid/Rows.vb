' Stands in for the Xceed Grid library: the rows of a grid (data, header, insertion, summary,
' text, spacer and group rows), written from the program's calls.
Imports System.ComponentModel

Namespace Xceed.Grid

    Public MustInherit Class Row
        Inherits GridElement

        Friend m_grid As GridControl
        Friend m_group As Group
        Friend m_list As IList
        Private m_height As Integer = -1
        Private m_selector As RowSelector

        Public Event HeightChanged As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event DragDrop As DragEventHandler

        Protected Sub New()
            m_selector = New RowSelector()
            m_selector.m_row = Me
        End Sub

        Protected Friend Overrides ReadOnly Property ParentElement As GridElement
            Get
                Return Nothing
            End Get
        End Property

        Public Overrides ReadOnly Property GridControl As GridControl
            Get
                If m_grid IsNot Nothing Then Return m_grid
                If m_group IsNot Nothing Then Return m_group.GridControl
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ParentGroup As Group
            Get
                Return m_group
            End Get
        End Property

        Public Property RowSelector As RowSelector
            Get
                Return m_selector
            End Get
            Set(ByVal value As RowSelector)
                m_selector = value
                If value IsNot Nothing Then value.m_row = Me
            End Set
        End Property

        Public Property MinHeight As Integer = 0
        Public Property MaxHeight As Integer = 0
        Public Property FitHeightToEditors As Boolean
        Public Property CanBeCurrent As Boolean = True
        Public Property CanBeSelected As Boolean = True
        Public Property VisibleWhenCollapsed As Boolean
        Public Property AccessibleName As String
        Public Property AutoHeightMode As AutoHeightMode = AutoHeightMode.None
        Public Property ShowFixedColumnSplitter As ShowFixedColumnSplitter

        Protected Overridable ReadOnly Property DefaultHeight As Integer
            Get
                Return Font.Height + 5
            End Get
        End Property

        Public Property Height As Integer
            Get
                Dim h = If(m_height < 0, DefaultHeight, m_height)
                If MaxHeight > 0 AndAlso h > MaxHeight Then h = MaxHeight
                If h < MinHeight Then h = MinHeight
                Return h
            End Get
            Set(ByVal value As Integer)
                If value = m_height Then Return
                m_height = value
                RaiseEvent HeightChanged(Me, EventArgs.Empty)
                OnLayoutChanged()
            End Set
        End Property

        Public Sub ResetHeight()
            ' A row that sizes itself to its cells takes the height that shows all their text.
            Dim cr = TryCast(Me, CellRow)
            Height = If(cr IsNot Nothing AndAlso AutoHeightMode > AutoHeightMode.Manual, cr.GetFittedHeight(AutoHeightMode), -1)
        End Sub

        Public ReadOnly Property IsCurrent As Boolean
            Get
                Dim g = GridControl
                Return g IsNot Nothing AndAlso g.CurrentRow Is Me
            End Get
        End Property

        Public Overridable Property Selected As Boolean
            Get
                Dim g = GridControl
                Return g IsNot Nothing AndAlso g.SelectedRows.Contains(Me)
            End Get
            Set(ByVal value As Boolean)
                Dim g = GridControl
                If g Is Nothing Then Return
                If value Then
                    If Not g.SelectedRows.Contains(Me) Then g.SelectedRows.Add(Me)
                Else
                    g.SelectedRows.Remove(Me)
                End If
            End Set
        End Property

        Public Property IsSelected As Boolean
            Get
                Return Selected
            End Get
            Set(ByVal value As Boolean)
                Selected = value
            End Set
        End Property

        ''' <summary>Position of the row in the list that holds it.</summary>
        Public Overridable ReadOnly Property Index As Integer
            Get
                If m_list Is Nothing Then Return -1
                Return m_list.IndexOf(Me)
            End Get
        End Property

        Public Sub BringIntoView()
            Dim g = GridControl
            If g IsNot Nothing Then g.BringRowIntoView(Me)
        End Sub

        Public Overridable Sub Remove()
            If m_list IsNot Nothing Then m_list.Remove(Me)
        End Sub

        ''' <summary>Called when the row has been taken out of the grid's rows.</summary>
        Protected Friend Overridable Sub OnRemovedFromGrid(ByVal grid As GridControl)
        End Sub

        Protected Friend Overrides Sub CopyFrom(ByVal t As GridElement)
            MyBase.CopyFrom(t)
            Dim r = TryCast(t, Row)
            If r Is Nothing Then Return
            m_height = r.m_height
            MinHeight = r.MinHeight : MaxHeight = r.MaxHeight
            FitHeightToEditors = r.FitHeightToEditors
            CanBeCurrent = r.CanBeCurrent : CanBeSelected = r.CanBeSelected
            HeightChangedEvent = r.HeightChangedEvent
            KeyDownEvent = r.KeyDownEvent
            If r.m_selector IsNot Nothing Then RowSelector = r.m_selector.CreateInstanceInternal(Me)
        End Sub

        Friend Sub RaiseDragDrop(ByVal e As DragEventArgs)
            RaiseEvent DragDrop(Me, e)
        End Sub

        Friend Sub RaiseKeyDown(ByVal e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
        End Sub

        ''' <summary>Rows drawn across the whole width (not cell by cell) paint themselves here.</summary>
        Friend Overridable Sub PaintFullRow(ByVal g As Graphics, ByVal bounds As Rectangle)
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, bounds)
            End Using
            Dim t = RowText()
            If t <> "" Then
                Dim r = bounds
                r.Inflate(-3, 0)
                TextRenderer.DrawText(g, t, Font, r, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
            End If
            ControlPaint.DrawBorder(g, bounds, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Friend Overridable Function RowText() As String
            Return ""
        End Function

        ''' <summary>Called by the grid when the row is clicked.</summary>
        Friend Overridable Sub OnRowClick(ByVal e As MouseEventArgs)
        End Sub
    End Class

    ''' <summary>A row made of one cell per column.</summary>
    Public MustInherit Class CellRow
        Inherits Row

        Private ReadOnly m_cells As CellList
        Private m_editing As Boolean
        Friend m_newRow As Boolean
        ' The template the row was made from: the handlers it holds, also those the program adds
        ' after the row was made (as the data window's Edit Mode does), are raised for the row too.
        Private m_template As CellRow

        Public Event CellValueChanged As EventHandler
        Public Event BeginningEdit As CancelEventHandler
        Public Event EditBegun As EventHandler
        Public Event EndingEdit As CancelEventHandler
        Public Event EditEnded As EventHandler
        Public Event EditCanceled As EventHandler
        Public Event ValidationError As EventHandler(Of RowValidationErrorEventArgs)

        Protected Sub New()
            m_cells = New CellList(Me)
        End Sub

        Public ReadOnly Property Cells As CellList
            Get
                Return m_cells
            End Get
        End Property

        Protected Friend MustOverride Function CreateCell(ByVal column As Column) As Cell

        ''' <summary>Makes the cells match the grid's columns.</summary>
        Friend Sub SyncCells(ByVal columns As ColumnList)
            Dim i = 0
            Do While i < m_cells.Count
                If Not columns.Contains(m_cells(i).ParentColumn) Then m_cells.RemoveInternal(i) Else i += 1
            Loop
            For Each c As Column In columns
                If m_cells.IndexOfColumn(c) < 0 Then
                    Dim cell = CreateCell(c)
                    cell.m_row = Me
                    cell.m_column = c
                    m_cells.AddInternal(cell)
                End If
            Next
            m_cells.SortByColumns(columns)
        End Sub

        Public ReadOnly Property IsBeingEdited As Boolean
            Get
                Return m_editing
            End Get
        End Property

        Public Overridable Sub BeginEdit()
            If m_editing Then Return
            Dim e As New CancelEventArgs
            WithTemplate(BeginningEditEvent, Function(r) r.BeginningEditEvent)?.Invoke(Me, e)
            If e.Cancel Then Return
            m_editing = True
            WithTemplate(EditBegunEvent, Function(r) r.EditBegunEvent)?.Invoke(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Ends the row's edit; a handler that cancels EndingEdit raises ValidationError.</summary>
        Public Overridable Sub EndEdit()
            Dim g = GridControl
            If g IsNot Nothing AndAlso g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.ParentRow Is Me AndAlso g.CurrentCell.IsBeingEdited Then
                g.CurrentCell.LeaveEdit(True)
            End If
            If Not m_editing Then Return
            Dim e As New CancelEventArgs
            WithTemplate(EndingEditEvent, Function(r) r.EndingEditEvent)?.Invoke(Me, e)
            If e.Cancel Then
                Dim v As New RowValidationErrorEventArgs(Me, New InvalidOperationException("The row's edit was cancelled."))
                WithTemplate(ValidationErrorEvent, Function(r) r.ValidationErrorEvent)?.Invoke(Me, v)
                If v.CancelEdit Then CancelEdit()
                Return
            End If
            ' The edit AddNew began (the program filling the row) raised no EditBegun: its end raises no EditEnded.
            Dim filled = m_newRow
            m_editing = False
            m_newRow = False
            For Each c As Cell In m_cells
                c.ForgetOldValue()
            Next
            OnEditCommitted()
            If Not filled Then WithTemplate(EditEndedEvent, Function(r) r.EditEndedEvent)?.Invoke(Me, EventArgs.Empty)
            If g IsNot Nothing Then g.OnRowEdited(Me)
        End Sub

        Protected Friend Overridable Sub OnEditCommitted()
        End Sub

        Public Overridable Sub CancelEdit()
            Dim g = GridControl
            If g IsNot Nothing AndAlso g.CurrentCell IsNot Nothing AndAlso g.CurrentCell.ParentRow Is Me AndAlso g.CurrentCell.IsBeingEdited Then
                g.CurrentCell.LeaveEdit(False)
            End If
            If Not m_editing Then Return
            m_editing = False
            For Each c As Cell In m_cells
                c.RestoreValue()
            Next
            Invalidate()
            WithTemplate(EditCanceledEvent, Function(r) r.EditCanceledEvent)?.Invoke(Me, EventArgs.Empty)
            If m_newRow Then Remove()
        End Sub

        ''' <summary>The height that shows every cell's text (on several lines where the cells wrap).</summary>
        Public Function GetFittedHeight(ByVal mode As AutoHeightMode) As Integer
            Dim h = Font.Height + 5
            For Each c As Cell In m_cells
                If c.ParentColumn Is Nothing OrElse Not c.ParentColumn.Visible Then Continue For
                Dim flags = TextFormatFlags.NoPrefix Or If(c.WordWrap OrElse mode <> AutoHeightMode.None, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
                Dim sz = TextRenderer.MeasureText(c.GetDisplayText(), c.Font, New Size(Math.Max(1, c.ParentColumn.Width - 4), Integer.MaxValue), flags)
                h = Math.Max(h, sz.Height + 5)
            Next
            Return h
        End Function

        Friend Sub StartEditInternal()
            m_editing = True
        End Sub

        ''' <summary>The row's own handlers of an event, then those its template holds now.</summary>
        Private Function WithTemplate(Of T As Class)(ByVal own As T, ByVal ofTemplate As Func(Of CellRow, T)) As T
            If m_template Is Nothing Then Return own
            Return TryCast([Delegate].Combine(TryCast(own, [Delegate]), TryCast(ofTemplate(m_template), [Delegate])), T)
        End Function

        Friend Sub RaiseCellValueChanged(ByVal cell As Cell)
            WithTemplate(CellValueChangedEvent, Function(r) r.CellValueChangedEvent)?.Invoke(Me, EventArgs.Empty)
        End Sub

        Protected Friend Overrides Sub CopyFrom(ByVal t As GridElement)
            MyBase.CopyFrom(t)
            Dim r = TryCast(t, CellRow)
            If r Is Nothing Then Return
            m_template = r
            For i = 0 To Math.Min(m_cells.Count, r.m_cells.Count) - 1
                m_cells(i).CopyFrom(r.m_cells(i))
            Next
        End Sub
    End Class

    ''' <summary>A row of values, such as a totals row in a footer.</summary>
    Public Class ValueRow
        Inherits CellRow

        Protected Friend Overrides Function CreateCell(ByVal column As Column) As Cell
            Return New ValueCell()
        End Function
    End Class

    Public Class DataRow
        Inherits CellRow

        Public Sub New()
        End Sub

        Public Sub New(ByVal rowSelector As RowSelector)
            Me.RowSelector = rowSelector
        End Sub

        Protected Friend Overrides Function CreateCell(ByVal column As Column) As Cell
            Return New DataCell()
        End Function

        ''' <summary>A new data row made from this template.</summary>
        Friend Function CreateFromTemplate(ByVal grid As GridControl) As DataRow
            Dim r As New DataRow()
            r.m_grid = grid
            r.SyncCells(grid.Columns)
            r.CopyFrom(Me)
            Return r
        End Function

        ''' <summary>Index among the grid's data rows.</summary>
        Public Overrides ReadOnly Property Index As Integer
            Get
                Dim g = GridControl
                If g Is Nothing Then Return -1
                Return g.DataRows.IndexOf(Me)
            End Get
        End Property

        Public Overrides Sub Remove()
            Dim g = GridControl
            If g IsNot Nothing Then g.DataRows.Remove(Me)
        End Sub
    End Class

    ''' <summary>The row where a new data row is typed; committing it adds a data row.</summary>
    Public Class InsertionRow
        Inherits CellRow

        Protected Friend Overrides Function CreateCell(ByVal column As Column) As Cell
            Return New InsertionCell()
        End Function

        Protected Friend Overrides Sub OnEditCommitted()
            Dim g = GridControl
            If g Is Nothing Then Return
            Dim any = False
            For Each c As Cell In Cells
                If c.Value IsNot Nothing AndAlso Not IsDBNull(c.Value) AndAlso c.Value.ToString <> "" Then any = True
            Next
            If Not any Then Return
            Dim r = g.DataRowTemplate.CreateFromTemplate(g)
            For i = 0 To Math.Min(Cells.Count, r.Cells.Count) - 1
                r.Cells(i).SetValueSilently(Cells(i).Value)
            Next
            g.OnAddingDataRow(r)
            g.DataRows.AddInternal(r)
            For Each c As Cell In Cells
                c.SetValueSilently(Nothing)
            Next
        End Sub
    End Class

    ''' <summary>The header row: one cell per column showing the title; a click sorts.</summary>
    Public Class ColumnManagerRow
        Inherits CellRow

        Public Property AllowSort As Boolean = True
        Public Property AllowColumnReorder As Boolean = True
        Public Property AllowColumnResize As Boolean = True

        Public Sub New()
            CanBeCurrent = False
            CanBeSelected = False
        End Sub

        Protected Friend Overrides ReadOnly Property DefaultBackColor As Color
            Get
                Return SystemColors.Control
            End Get
        End Property

        Protected Friend Overrides Function CreateCell(ByVal column As Column) As Cell
            Return New ColumnManagerCell()
        End Function
    End Class

    ''' <summary>A row that shows one text across the grid.</summary>
    Public Class TextRow
        Inherits Row

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub

        Private m_text As String = ""
        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = If(value, "")
                Invalidate()
            End Set
        End Property

        Protected Overrides ReadOnly Property DefaultHeight As Integer
            Get
                Dim lines = Math.Max(1, m_text.Split(ChrW(10)).Length)
                Return lines * Font.Height + 5
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property DefaultBackColor As Color
            Get
                Return SystemColors.Control
            End Get
        End Property

        Friend Overrides Function RowText() As String
            Return m_text
        End Function
    End Class

    Public Class SpacerRow
        Inherits Row

        Public Sub New()
            CanBeCurrent = False
        End Sub

        Protected Friend Overrides ReadOnly Property DefaultBackColor As Color
            Get
                Return SystemColors.Control
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultHeight As Integer
            Get
                Return 6
            End Get
        End Property
    End Class

    ''' <summary>The row where columns are dropped to group the data rows by them.</summary>
    Public Class GroupByRow
        Inherits Row

        Public Sub New()
            CanBeCurrent = False
        End Sub

        Protected Friend Overrides ReadOnly Property DefaultBackColor As Color
            Get
                Return SystemColors.ControlDark
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultHeight As Integer
            Get
                Return Font.Height + 14
            End Get
        End Property

        ''' <summary>One box per grouping level, showing the grouped column's title.</summary>
        Public Class GroupByCell
            Friend m_template As Group
            Friend m_rect As Rectangle

            Public ReadOnly Property Title As String
                Get
                    Return m_template.Title
                End Get
            End Property

            Public ReadOnly Property Group As Group
                Get
                    Return m_template
                End Get
            End Property

            ''' <summary>Where the box was last drawn, in the grid's coordinates.</summary>
            Public ReadOnly Property DisplayRectangle As Rectangle
                Get
                    Return m_rect
                End Get
            End Property
        End Class

        Private ReadOnly m_cells As New List(Of GroupByCell)

        Public Function GetCells() As GroupByCell()
            Dim g = GridControl
            If g IsNot Nothing Then
                m_cells.RemoveAll(Function(c) Not g.GroupTemplates.Contains(c.m_template))
                For Each t In g.GroupTemplates
                    If Not m_cells.Exists(Function(c) c.m_template Is t) Then m_cells.Add(New GroupByCell With {.m_template = t})
                Next
                m_cells.Sort(Function(a, b) g.GroupTemplates.IndexOf(a.m_template).CompareTo(g.GroupTemplates.IndexOf(b.m_template)))
            End If
            Return m_cells.ToArray()
        End Function

        Friend Function CellAt(ByVal p As Point) As GroupByCell
            For Each c In m_cells
                If c.m_rect.Contains(p) Then Return c
            Next
            Return Nothing
        End Function

        Friend Overrides Sub PaintFullRow(ByVal g As Graphics, ByVal bounds As Rectangle)
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, bounds)
            End Using
            Dim cells = GetCells()
            If cells.Length = 0 Then
                Dim r = bounds
                r.Inflate(-6, 0)
                TextRenderer.DrawText(g, "Drag a column header here to group by that column.", Font, r, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                Return
            End If
            Dim x = bounds.Left + 6
            For Each c In cells
                Dim w = TextRenderer.MeasureText(c.Title, Font).Width + 12
                c.m_rect = New Rectangle(x, bounds.Top + 4, w, Math.Max(4, bounds.Height - 8))
                g.FillRectangle(SystemBrushes.Control, c.m_rect)
                ControlPaint.DrawBorder3D(g, c.m_rect, Border3DStyle.Raised)
                TextRenderer.DrawText(g, c.Title, Font, c.m_rect, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                x += w + 4
            Next
        End Sub
    End Class

    ''' <summary>The header row of a group: its title, and a click that collapses or expands it.</summary>
    Public Class GroupManagerRow
        Inherits Row

        Public Sub New()
            CanBeCurrent = False
        End Sub

        ''' <summary>%GroupTitle%, %GroupKey% and %DataRowCount% are replaced by the group's.</summary>
        Public Property TitleFormat As String = "%GroupTitle%: %GroupKey% (%DataRowCount%)"

        Protected Friend Overrides ReadOnly Property DefaultBackColor As Color
            Get
                Return SystemColors.Control
            End Get
        End Property

        Friend Overrides Function RowText() As String
            Dim grp = ParentGroup
            If grp Is Nothing Then Return ""
            Dim s = TitleFormat
            s = s.Replace("%GroupTitle%", grp.Title)
            s = s.Replace("%GroupKey%", If(grp.Key Is Nothing, "", grp.Key.ToString))
            s = s.Replace("%DataRowCount%", grp.GetSortedDataRows(True).Count.ToString)
            Return If(grp.Collapsed, "+ ", "- ") & s
        End Function

        Friend Overrides Sub OnRowClick(ByVal e As MouseEventArgs)
            Dim grp = ParentGroup
            If grp Is Nothing Then Return
            If grp.Collapsed Then grp.Expand() Else grp.Collapse()
        End Sub
    End Class

    ''' <summary>The box at the left of a row; it marks the current row and can be painted over.</summary>
    Public Class RowSelector
        Inherits GridElement

        Friend m_row As Row
        Friend m_bounds As Rectangle

        Public Sub New()
        End Sub

        Protected Sub New(ByVal template As RowSelector, ByVal parentRow As Row)
            m_row = parentRow
            If template IsNot Nothing Then CopyFrom(template)
        End Sub

        Protected Friend Overrides ReadOnly Property ParentElement As GridElement
            Get
                Return Nothing
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property DefaultBackColor As Color
            Get
                Dim g = GridControl
                If g IsNot Nothing Then Return g.RowSelectorPane.BackColor
                Return SystemColors.Control
            End Get
        End Property

        Public Overrides ReadOnly Property GridControl As GridControl
            Get
                If m_row Is Nothing Then Return Nothing
                Return m_row.GridControl
            End Get
        End Property

        Public ReadOnly Property Row As Row
            Get
                Return m_row
            End Get
        End Property

        Public ReadOnly Property ClientRectangle As Rectangle
            Get
                Return m_bounds
            End Get
        End Property

        Protected Overridable Function CreateInstance(ByVal parentRow As Row) As RowSelector
            Return New RowSelector(Me, parentRow)
        End Function

        Friend Function CreateInstanceInternal(ByVal parentRow As Row) As RowSelector
            Return CreateInstance(parentRow)
        End Function

        ''' <summary>Draws the current-row mark.</summary>
        Protected Overridable Sub PaintForeground(ByVal e As GridPaintEventArgs)
            If m_row IsNot Nothing AndAlso m_row.IsCurrent Then
                Dim r = m_bounds
                Dim cy = r.Top + r.Height \ 2
                Dim cx = r.Left + r.Width \ 2 - 2
                Dim pts = {New Point(cx, cy - 4), New Point(cx + 4, cy), New Point(cx, cy + 4)}
                Using b As New SolidBrush(ForeColor)
                    e.Graphics.FillPolygon(b, pts)
                End Using
            End If
        End Sub

        Friend Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle)
            m_bounds = bounds
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, bounds)
            End Using
            ControlPaint.DrawBorder3D(g, bounds, Border3DStyle.RaisedInner)
            PaintForeground(New GridPaintEventArgs(g, bounds))
        End Sub
    End Class

End Namespace
