' Stands in for the Xceed Grid library's cell viewers (Xceed.Grid.Viewers), written from the
' program's calls. A viewer turns a cell's value into the text (and image) the grid draws.
Imports Xceed.Editors

Namespace Xceed.Grid.Viewers

    Public Class CellImageFormatInfo
        Public Property Size As Size
    End Class

    Public MustInherit Class CellViewerManager

        Friend Overridable Function GetText(ByVal value As Object, ByVal cell As Cell) As String
            Return cell.FormatValue(value)
        End Function

        Public Function GetImage(ByVal value As Object) As Image
            Return GetImageCore(value, New CellImageFormatInfo, Nothing)
        End Function

        Protected Overridable Function GetImageCore(ByVal value As Object, ByVal formatInfo As CellImageFormatInfo, ByVal gridElement As GridElement) As Image
            Return Nothing
        End Function

        Friend Sub PaintCell(ByVal g As Graphics, ByVal r As Rectangle, ByVal cell As Cell, ByVal fore As Color)
            Dim img = GetImageCore(cell.Value, New CellImageFormatInfo With {.Size = r.Size}, cell)
            Dim tr = r
            tr.Inflate(-2, 0)
            If img IsNot Nothing Then
                g.DrawImage(img, r.Left + 1, r.Top + (r.Height - img.Height) \ 2, img.Width, img.Height)
                tr.X += img.Width + 2
                tr.Width -= img.Width + 2
            End If
            TextRenderer.DrawText(g, GetText(cell.Value, cell), cell.Font, tr, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine)
        End Sub
    End Class

    Public Class TextViewer
        Inherits CellViewerManager

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The template control is ignored in this stub. In the library, the viewer takes its
        ''' display settings from the WinTextBox given as its template.
        ''' </summary>
        Public Sub New(ByVal templateControl As WinTextBox)
        End Sub
    End Class

    ''' <summary>Shows the text of the combo item whose value is the cell's value.</summary>
    Public Class ComboBoxViewer
        Inherits CellViewerManager

        Private ReadOnly m_combo As WinComboBox

        Public Sub New()
        End Sub

        Public Sub New(ByVal templateControl As WinComboBox)
            m_combo = templateControl
        End Sub

        Friend Overrides Function GetText(ByVal value As Object, ByVal cell As Cell) As String
            If m_combo IsNot Nothing Then
                For Each item As ComboBoxItem In m_combo.Items
                    If item.Values.Length > 0 AndAlso Object.Equals(item.Values(0), value) Then Return item.ToString
                Next
            End If
            Return MyBase.GetText(value, cell)
        End Function
    End Class

End Namespace
