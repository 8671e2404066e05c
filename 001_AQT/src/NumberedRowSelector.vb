' Draws a row number in the selector cell of each non-current data row of an Xceed grid. The
' number is the row's one-based position among the sorted data rows of either its parent group or
' the whole grid, depending on the index type. The template constructor and CreateInstance let the
' grid clone the selector for each row while keeping the index type.
Option Explicit On
Option Strict Off
Imports Xceed.Grid

Friend Class NumberedRowSelector
    Inherits Xceed.Grid.RowSelector

    Private m_indexType As IndexTypeEnum = IndexTypeEnum.GroupIndex


    Public Sub New()
        MyBase.New()
    End Sub ' New

    Public Sub New(ByVal IndexType As IndexTypeEnum)
        MyBase.New()
        Me.m_indexType = IndexType
    End Sub


    Protected Sub New(ByVal template As NumberedRowSelector, ByVal parentRow As Row)
        MyBase.New(template, parentRow)
        ' Each per-row clone takes its index type from the template here; without this line every
        ' clone would number by group.
        Me.m_indexType = template.m_indexType
    End Sub

    Protected Overrides Function CreateInstance(ByVal parentRow As Row) As Xceed.Grid.RowSelector

        Return CType(New NumberedRowSelector(Me, parentRow), Xceed.Grid.RowSelector)
    End Function

    Protected Overrides Sub PaintForeground(ByVal e As Xceed.Grid.GridPaintEventArgs)
        If Me.Row Is Nothing OrElse Not TypeOf Me.Row Is Xceed.Grid.DataRow Then
            MyBase.PaintForeground(e)
            Exit Sub
        End If

        Dim gridRow As Xceed.Grid.DataRow = CType(Me.Row, Xceed.Grid.DataRow)

        Dim index As Integer = 0
        ' The current row gets the base painting instead of a number.
        If gridRow.IsCurrent Then
            MyBase.PaintForeground(e)
            Exit Sub
        Else
            Dim container As GroupBase = gridRow.ParentGroup
            ' Only GroupIndex numbers within the group; any other value, or a row outside any
            ' group, counts across the whole grid.
            If Me.m_indexType <> IndexTypeEnum.GroupIndex OrElse container Is Nothing Then
                container = CType(gridRow.ParentGrid, GroupBase)
            End If
            ' IndexOf is zero-based, so the third sorted row shows 3.
            index = (container.GetSortedDataRows(True).IndexOf(gridRow) + 1)
            Dim solidBrush As New SolidBrush(Me.ForeColor)
            e.Graphics.DrawString(index.ToString(), Me.Font, solidBrush, Me.ClientRectangle)
            solidBrush.Dispose()
        End If
    End Sub 'PaintForeground

    <Xceed.Grid.ApplyToDesigner(True)> _
    Public Property IndexType() As IndexTypeEnum
        Get
            Return Me.m_indexType
        End Get

        Set(ByVal value As IndexTypeEnum)
            Me.m_indexType = value
        End Set
    End Property


End Class
