' Stands in for the Xceed Grid library: a column of the grid, written from the program's calls.
Imports Xceed.Grid.Editors
Imports Xceed.Grid.Viewers

Namespace Xceed.Grid

    Public Class Column
        Inherits GridElement

        Friend m_grid As GridControl
        Private m_fieldName As String = ""
        Private m_title As String
        Private m_dataType As Type = GetType(String)
        Private m_width As Integer = 75
        Private m_visibleIndex As Integer = -1
        Private m_sort As SortDirection = SortDirection.None
        Private m_fixed As Boolean
        Private m_editor As CellEditorManager
        Private m_editorSet As Boolean
        Private m_viewer As CellViewerManager

        Public Event VisibleIndexChanged As EventHandler
        Public Event SortDirectionChanged As EventHandler
        Public Event WidthChanged As EventHandler
        Public Event FixedChanged As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal fieldName As String)
            Me.New(fieldName, GetType(String))
        End Sub

        Public Sub New(ByVal fieldName As String, ByVal dataType As Type)
            m_fieldName = If(fieldName, "")
            If dataType IsNot Nothing Then m_dataType = dataType
        End Sub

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

        Public Property FieldName As String
            Get
                Return m_fieldName
            End Get
            Set(ByVal value As String)
                m_fieldName = If(value, "")
            End Set
        End Property

        Public Property Title As String
            Get
                Return If(m_title, m_fieldName)
            End Get
            Set(ByVal value As String)
                m_title = value
                Invalidate()
            End Set
        End Property

        Public Property DataType As Type
            Get
                Return m_dataType
            End Get
            Set(ByVal value As Type)
                m_dataType = If(value, GetType(Object))
                If Not m_editorSet Then m_editor = Nothing
            End Set
        End Property

        Public Property FormatSpecifier As String = ""
        Public Property FormatProvider As IFormatProvider
        Public Property NullText As String = ""

        Public Sub ResetFormatSpecifier()
            FormatSpecifier = ""
        End Sub
        Public Property CanBeSorted As Boolean = True
        Public Property MinWidth As Integer = 4
        Public Property CellEditorDisplayConditions As CellEditorDisplayConditions

        Public Property Width As Integer
            Get
                Return m_width
            End Get
            Set(ByVal value As Integer)
                If value < MinWidth Then value = MinWidth
                If value = m_width Then Return
                m_width = value
                RaiseEvent WidthChanged(Me, EventArgs.Empty)
                OnLayoutChanged()
            End Set
        End Property

        Public Property Fixed As Boolean
            Get
                Return m_fixed
            End Get
            Set(ByVal value As Boolean)
                If m_fixed = value Then Return
                m_fixed = value
                RaiseEvent FixedChanged(Me, EventArgs.Empty)
                OnLayoutChanged()
            End Set
        End Property

        ''' <summary>Position in the collection.</summary>
        Public ReadOnly Property Index As Integer
            Get
                If m_grid Is Nothing Then Return -1
                Return m_grid.Columns.IndexOf(Me)
            End Get
        End Property

        ''' <summary>Position in display order among all the columns.</summary>
        Public Property VisibleIndex As Integer
            Get
                If m_grid Is Nothing Then Return m_visibleIndex
                Return m_grid.Columns.OrderOf(Me)
            End Get
            Set(ByVal value As Integer)
                If m_grid Is Nothing Then
                    m_visibleIndex = value
                    Return
                End If
                m_grid.Columns.MoveTo(Me, value)
            End Set
        End Property

        Friend Sub RaiseVisibleIndexChanged()
            RaiseEvent VisibleIndexChanged(Me, EventArgs.Empty)
        End Sub

        Friend ReadOnly Property InitialVisibleIndex As Integer
            Get
                Return m_visibleIndex
            End Get
        End Property

        ''' <summary>Position among the visible columns in display order; -1 when hidden.</summary>
        Public ReadOnly Property DisplayableIndex As Integer
            Get
                If m_grid Is Nothing OrElse Not Visible Then Return -1
                Return m_grid.Columns.DisplayOrder.IndexOf(Me)
            End Get
        End Property

        Public Property SortDirection As SortDirection
            Get
                Return m_sort
            End Get
            Set(ByVal value As SortDirection)
                If value = m_sort Then Return
                m_sort = value
                If m_grid IsNot Nothing Then
                    If value = SortDirection.None Then
                        m_grid.SortedColumns.RemoveInternal(Me)
                    ElseIf Not m_grid.SortedColumns.Contains(Me) Then
                        m_grid.SortedColumns.AddInternal(Me)
                    End If
                End If
                RaiseEvent SortDirectionChanged(Me, EventArgs.Empty)
                If m_grid IsNot Nothing Then m_grid.OnSortChanged()
            End Set
        End Property

        Friend Sub SetSortSilently(ByVal value As SortDirection)
            m_sort = value
        End Sub

        ''' <summary>The editor of the column's cells; by default one that fits the data type.</summary>
        Public Property CellEditorManager As CellEditorManager
            Get
                If m_editor Is Nothing Then
                    If m_dataType Is GetType(Boolean) Then
                        m_editor = New CheckBoxEditor()
                    Else
                        m_editor = New TextEditor()
                    End If
                End If
                Return m_editor
            End Get
            Set(ByVal value As CellEditorManager)
                m_editor = value
                m_editorSet = True
            End Set
        End Property

        Public Property CellViewerManager As CellViewerManager
            Get
                Return m_viewer
            End Get
            Set(ByVal value As CellViewerManager)
                m_viewer = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The width that shows the title and every value of the column.</summary>
        Public Function GetFittedWidth() As Integer
            Dim w = TextRenderer.MeasureText(Title, Font).Width + 16
            If m_grid IsNot Nothing Then
                For Each r As DataRow In m_grid.DataRows
                    Dim c = r.Cells(Index)
                    If c Is Nothing Then Continue For
                    w = Math.Max(w, TextRenderer.MeasureText(c.GetDisplayText(), c.Font).Width + 8)
                Next
            End If
            Return w
        End Function

        Public Sub BringIntoView()
            If m_grid IsNot Nothing Then m_grid.BringColumnIntoView(Me)
        End Sub

        ''' <summary>Orders two cell values for sorting: Nothing first, then by type.</summary>
        Friend Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            Dim an = a Is Nothing OrElse IsDBNull(a), bn = b Is Nothing OrElse IsDBNull(b)
            If an AndAlso bn Then Return 0
            If an Then Return -1
            If bn Then Return 1
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            If IsNumeric(a) AndAlso IsNumeric(b) AndAlso Not TypeOf a Is String AndAlso Not TypeOf b Is String Then Return CDec(a).CompareTo(CDec(b))
            Return String.Compare(a.ToString, b.ToString, StringComparison.CurrentCulture)
        End Function
    End Class

End Namespace
