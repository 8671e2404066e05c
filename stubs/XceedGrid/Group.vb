' Stands in for the Xceed Grid library: groups of data rows that share a value of a column,
' written from the program's calls.
Imports Xceed.Grid.Collections

Namespace Xceed.Grid

    ''' <summary>What a grid and a group have in common: they hold data rows.</summary>
    Public Interface GroupBase
        Function GetSortedDataRows(ByVal recursive As Boolean) As ReadOnlyDataRowList
    End Interface

    Public Class Group
        Implements GroupBase

        Friend m_grid As GridControl
        Friend m_parent As Group
        Friend ReadOnly m_rows As New List(Of DataRow)
        Private ReadOnly m_groups As GroupList
        Private ReadOnly m_headers As RowList
        Private ReadOnly m_footers As RowList
        Private m_collapsed As Boolean

        Public Sub New()
            m_groups = New GroupList(Nothing)
            m_headers = New RowList(Nothing, Me)
            m_footers = New RowList(Nothing, Me)
        End Sub

        Public Sub New(ByVal groupBy As String)
            Me.New()
            Me.GroupBy = groupBy
        End Sub

        ''' <summary>Field name of the column the rows are grouped by.</summary>
        Public Property GroupBy As String = ""
        Public Property Key As Object
        Public Property Tag As Object

        Public ReadOnly Property GridControl As GridControl
            Get
                If m_grid IsNot Nothing Then Return m_grid
                If m_parent IsNot Nothing Then Return m_parent.GridControl
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ParentGroup As Group
            Get
                Return m_parent
            End Get
        End Property

        Public ReadOnly Property Title As String
            Get
                Dim g = GridControl
                Dim c = If(g Is Nothing, Nothing, g.Columns(GroupBy))
                Return If(c Is Nothing, GroupBy, c.Title)
            End Get
        End Property

        Public ReadOnly Property GroupByRowTitle As String
            Get
                Return Title
            End Get
        End Property

        Public ReadOnly Property Groups As GroupList
            Get
                Return m_groups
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

        Public Property Collapsed As Boolean
            Get
                Return m_collapsed
            End Get
            Set(ByVal value As Boolean)
                If value = m_collapsed Then Return
                m_collapsed = value
                Dim g = GridControl
                If g IsNot Nothing Then g.UpdateLayout()
            End Set
        End Property

        Public Sub Collapse()
            Collapsed = True
        End Sub

        Public Sub Expand()
            Collapsed = False
        End Sub

        Public Function GetSortedDataRows(ByVal recursive As Boolean) As ReadOnlyDataRowList Implements GroupBase.GetSortedDataRows
            Dim l As New List(Of DataRow)
            If m_groups.Count = 0 OrElse Not recursive Then
                l.AddRange(m_rows)
                Dim g = GridControl
                If g IsNot Nothing Then g.SortRows(l)
            End If
            If recursive Then
                For Each sg In m_groups
                    l.AddRange(sg.GetSortedDataRows(True).ToList())
                Next
            End If
            Return New ReadOnlyDataRowList(l)
        End Function
    End Class

End Namespace
