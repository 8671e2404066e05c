' Stands in for the Xceed Grid library's printing (GridPrintDocument), written from the program's
' calls: a System.Drawing.Printing document that lays the grid's rows out on pages, repeating the
' header rows on each page and shrinking the columns to the page width when they are wider.
Imports System.Drawing.Printing

Namespace Xceed.Grid

    Public Class GridPrintDocument
        Inherits PrintDocument

        Private ReadOnly m_grid As GridControl
        Private m_rows As List(Of Row)
        Private m_headers As List(Of Row)
        Private m_next As Integer
        Private m_page As Integer

        Public Sub New(ByVal grid As GridControl)
            m_grid = grid
            DocumentName = If(grid.Title <> "", grid.Title, If(grid.FindForm() IsNot Nothing, grid.FindForm().Text, "Grid"))
        End Sub

        Public ReadOnly Property GridControl As GridControl
            Get
                Return m_grid
            End Get
        End Property

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            MyBase.OnBeginPrint(e)
            m_rows = m_grid.PrintRows(m_headers)
            m_next = 0
            m_page = 0
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Dim first = 1, last = Integer.MaxValue
            If PrinterSettings.PrintRange = PrintRange.SomePages Then
                first = Math.Max(1, PrinterSettings.FromPage)
                If PrinterSettings.ToPage > 0 Then last = PrinterSettings.ToPage
            End If
            ' Pages before the first one asked for are laid out without drawing.
            Do
                m_page += 1
                Dim draw = m_page >= first
                LayoutPage(e, draw)
                If draw Then Exit Do
                If m_next >= m_rows.Count Then Exit Do
            Loop
            e.HasMorePages = m_next < m_rows.Count AndAlso m_page < last
        End Sub

        Private Sub LayoutPage(ByVal e As PrintPageEventArgs, ByVal draw As Boolean)
            Dim area = e.MarginBounds
            Dim cols = m_grid.Columns.DisplayOrder
            Dim total = 0
            For Each c In cols
                total += c.Width
            Next
            Dim scale = If(total > area.Width AndAlso total > 0, area.Width / total, 1.0)
            Dim g = e.Graphics
            Dim state = g.Save()
            g.TranslateTransform(area.Left, area.Top)
            g.ScaleTransform(CSng(scale), CSng(scale))
            Dim width = CInt(area.Width / scale), height = CInt(area.Height / scale)
            Dim lefts(cols.Count - 1) As Integer
            Dim x = 0
            For i = 0 To cols.Count - 1
                lefts(i) = x
                x += cols(i).Width
            Next
            Dim rowWidth = Math.Min(width, x)
            Dim y = 0
            For Each r In m_headers
                If draw Then m_grid.PrintRow(g, r, New Rectangle(0, y, rowWidth, r.Height), cols, lefts)
                y += r.Height
            Next
            Dim placed = 0
            Do While m_next < m_rows.Count
                Dim r = m_rows(m_next)
                If y + r.Height > height AndAlso placed > 0 Then Exit Do
                If draw Then m_grid.PrintRow(g, r, New Rectangle(0, y, rowWidth, r.Height), cols, lefts)
                y += r.Height
                placed += 1
                m_next += 1
            Loop
            g.Restore(state)
        End Sub
    End Class

End Namespace
