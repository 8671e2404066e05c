' Stand-in for Microsoft.Office.Interop.Excel's Range (with its Font, Interior and Borders),
' written from the program's calls (see Application.vb): a block of cells of one sheet, whose
' values and number formats are read and written in the sheet; a string put into one cell is
' taken as Excel takes typed input (a number or a date unless the cell's format is text "@"), a
' block of values put as an array is kept as it is.
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Cells live only in the sheet's Values and Formats dictionaries, looked up by Worksheet.Key,
    ''' so a Range is just four bounds; unlike Excel, the Font, Interior and Borders objects belong
    ''' to this one Range object, so what is set on them is not seen through another Range over the
    ''' same cells.
    ''' </summary>
    Public Class Range
        Private ReadOnly ws As Worksheet
        Private ReadOnly r1, c1, r2, c2 As Integer
        Private fontObj As Font, interiorObj As Interior, bordersObj As Borders

        Friend Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            If r1 < 1 OrElse c1 < 1 OrElse r2 > Worksheet.MaxRows OrElse c2 > Worksheet.MaxCols OrElse r2 < r1 OrElse c2 < c1 Then Throw New COMException("The range is outside the worksheet.")
            Me.ws = ws : Me.r1 = r1 : Me.c1 = c1 : Me.r2 = r2 : Me.c2 = c2
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return r1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return c1
            End Get
        End Property

        Friend ReadOnly Property LastRow As Integer
            Get
                Return r2
            End Get
        End Property

        Friend ReadOnly Property LastCol As Integer
            Get
                Return c2
            End Get
        End Property

        Friend ReadOnly Property Count As Long
            Get
                Return CLng(r2 - r1 + 1) * (c2 - c1 + 1)
            End Get
        End Property

        ''' <summary>
        ''' Returns this same range, so Columns(i) here gives a single cell rather than a whole
        ''' column as in Excel.
        ''' </summary>
        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        ' Item(row, column) is the cell at that place counted from this range's first cell;
        ' setting it sets that cell's value.
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Dim r As Integer = r1 + CInt(RowIndex) - 1, c As Integer = c1 + If(ColumnIndex Is Nothing, 0, CInt(ColumnIndex) - 1)
                Return New Range(ws, r, c, r, c)
            End Get
            Set(value As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public Function Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Dim dr As Integer = If(RowOffset Is Nothing, 0, CInt(RowOffset)), dc As Integer = If(ColumnOffset Is Nothing, 0, CInt(ColumnOffset))
            Return New Range(ws, r1 + dr, c1 + dc, r2 + dr, c2 + dc)
        End Function

        Friend Function CellValue(r As Integer, c As Integer) As Object
            Dim v As Object = Nothing
            ws.Values.TryGetValue(Worksheet.Key(r, c), v)
            Return v
        End Function

        Friend Sub SetCell(r As Integer, c As Integer, v As Object)
            Dim k As Long = Worksheet.Key(r, c)
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then
                ws.Values.Remove(k)
            Else
                ws.Values(k) = v
            End If
        End Sub

        Private Function CellFormat(r As Integer, c As Integer) As String
            Dim f As String = Nothing
            ws.Formats.TryGetValue(Worksheet.Key(r, c), f)
            Return f
        End Function

        ' One cell: its value. Several: an array (1 To rows, 1 To columns) of their values.
        Public Property Value As Object
            Get
                If r1 = r2 AndAlso c1 = c2 Then Return CellValue(r1, c1)
                Dim a As Array = Array.CreateInstance(GetType(Object), New Integer() {r2 - r1 + 1, c2 - c1 + 1}, New Integer() {1, 1})
                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2
                        a.SetValue(CellValue(r, c), r - r1 + 1, c - c1 + 1)
                    Next
                Next
                Return a
            End Get
            Set(v As Object)
                ws.CheckWritable()
                Dim a As Array = TryCast(v, Array)
                If a IsNot Nothing AndAlso a.Rank = 2 Then
                    For r As Integer = r1 To r2
                        For c As Integer = c1 To c2
                            Dim i As Integer = a.GetLowerBound(0) + r - r1, j As Integer = a.GetLowerBound(1) + c - c1
                            SetCell(r, c, If(i <= a.GetUpperBound(0) AndAlso j <= a.GetUpperBound(1), a.GetValue(i, j), Nothing))
                        Next
                    Next
                ElseIf a IsNot Nothing Then
                    For c As Integer = c1 To c2
                        Dim j As Integer = a.GetLowerBound(0) + c - c1
                        SetCell(r1, c, If(j <= a.GetUpperBound(0), a.GetValue(j), Nothing))
                    Next
                Else
                    ' Excel has no such limit; here writing one value over more than a million
                    ' cells throws.
                    If Count > 1000000 Then Throw New COMException("Too many cells for one value.")
                    For r As Integer = r1 To r2
                        For c As Integer = c1 To c2
                            SetCell(r, c, If(TypeOf v Is String AndAlso CellFormat(r, c) <> "@", Typed(CStr(v)), v))
                        Next
                    Next
                End If
            End Set
        End Property

        ' Text typed into a cell becomes a number or a date where it reads as one.
        Private Shared Function Typed(s As String) As Object
            Dim d As Double, t As Date
            If Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then Return d
            If s.Trim().Length > 5 AndAlso Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, t) Then Return t
            Return s
        End Function

        ' The first cell's value as its number format shows it.
        Public ReadOnly Property Text As Object
            Get
                Return WorkbookFile.Display(CellValue(r1, c1), CellFormat(r1, c1))
            End Get
        End Property

        Public Property NumberFormat As Object
            Get
                Return If(CellFormat(r1, c1), "General")
            End Get
            Set(v As Object)
                If Count > 1000000 Then Throw New COMException("Too many cells for one format.")
                For r As Integer = r1 To r2
                    For c As Integer = c1 To c2
                        If v Is Nothing OrElse CStr(v) = "General" Then ws.Formats.Remove(Worksheet.Key(r, c)) Else ws.Formats(Worksheet.Key(r, c)) = CStr(v)
                    Next
                Next
            End Set
        End Property

        ' The last cell: the lowest used row and the rightmost used column of the sheet.
        Public Function SpecialCells(Type As XlCellType) As Range
            Dim mr As Integer = 1, mc As Integer = 1
            For Each k As Long In ws.Values.Keys
                mr = Math.Max(mr, CInt(k >> 16))
                mc = Math.Max(mc, CInt(k And &HFFFF))
            Next
            Return New Range(ws, mr, mc, mr, mc)
        End Function

        Public Function Clear() As Object
            ws.CheckWritable()
            For Each k As Long In ws.Values.Keys.Concat(ws.Formats.Keys).ToArray()
                Dim r As Integer = CInt(k >> 16), c As Integer = CInt(k And &HFFFF)
                If r >= r1 AndAlso r <= r2 AndAlso c >= c1 AndAlso c <= c2 Then
                    ws.Values.Remove(k)
                    ws.Formats.Remove(k)
                End If
            Next
            ws.Hyperlinks.List.RemoveAll(Function(h) h.Row >= r1 AndAlso h.Row <= r2 AndAlso h.Column >= c1 AndAlso h.Column <= c2)
            Return True
        End Function

        Public Function [Select]() As Object
            ws.Activate()
            ws.Parent.Application.Selection = Me
            Return True
        End Function

        ''' <summary>
        ''' Nothing goes to the clipboard; the range is only remembered on the Application for
        ''' PasteSpecial.
        ''' </summary>
        Public Function Copy() As Object
            ws.Parent.Application.CopiedRange = Me
            Return True
        End Function

        ' Pastes the copied cells' values over this range with Operation 2 (add), the one paste the
        ' program asks for: they are added to the values here, which turns text that reads as a
        ' number or a date into one.
        Public Function PasteSpecial(Optional Paste As Object = Nothing, Optional Operation As Object = Nothing) As Object
            Dim src As Range = ws.Parent.Application.CopiedRange
            If src Is Nothing Then Throw New COMException("Nothing has been copied.")
            If Operation Is Nothing OrElse CInt(Operation) <> 2 Then Throw New COMException("This stand-in pastes with the Add operation only.")
            ws.CheckWritable()
            Dim h As Integer = src.r2 - src.r1 + 1, w As Integer = src.c2 - src.c1 + 1
            ' Only target cells that already hold a value are touched, and Paste is ignored;
            ' Excel's add paste also writes the copied values into empty target cells.
            For Each k As Long In ws.Values.Keys.ToArray()
                Dim r As Integer = CInt(k >> 16), c As Integer = CInt(k And &HFFFF)
                If r < r1 OrElse r > r2 OrElse c < c1 OrElse c > c2 Then Continue For
                Dim s As Object = src.CellValue(src.r1 + (r - r1) Mod h, src.c1 + (c - c1) Mod w)
                Dim v As Object = ws.Values(k)
                If TypeOf v Is String Then v = Typed(CStr(v))
                If TypeOf v Is Date Then
                    If s IsNot Nothing Then v = Date.FromOADate(CDate(v).ToOADate() + CDbl(s))
                ElseIf Not TypeOf v Is String AndAlso IsNumeric(v) Then
                    v = CDbl(v) + If(s Is Nothing, 0, CDbl(s))
                End If
                ws.Values(k) = v
            Next
            Return True
        End Function

        Public ReadOnly Property Font As Font
            Get
                If fontObj Is Nothing Then fontObj = New Font
                Return fontObj
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                If interiorObj Is Nothing Then interiorObj = New Interior
                Return interiorObj
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                If bordersObj Is Nothing Then bordersObj = New Borders
                Return bordersObj
            End Get
        End Property

        Public Property VerticalAlignment As Object

        ''' <summary>
        ''' Does nothing here; column widths are neither measured nor kept.
        ''' </summary>
        Public Function AutoFit() As Object
            Return True
        End Function
    End Class

    Public Class Font
        Public Property Bold As Object = False
        Public Property Name As Object = "Calibri"
        Public Property Size As Object = 11
    End Class

    Public Class Interior
        Public Property ColorIndex As Object
    End Class

    Public Class Border
        Public Property LineStyle As Object
    End Class

    Public Class Borders
        Private ReadOnly edges As New Dictionary(Of Integer, Border)
        Private all As Object

        Default Public ReadOnly Property Item(Index As Object) As Border
            Get
                Dim b As Border = Nothing
                If Not edges.TryGetValue(CInt(Index), b) Then
                    b = New Border With {.LineStyle = all}
                    edges(CInt(Index)) = b
                End If
                Return b
            End Get
        End Property

        ' Setting the line style of Borders sets every edge.
        Public Property LineStyle As Object
            Get
                Return all
            End Get
            Set(v As Object)
                all = v
                For Each b In edges.Values
                    b.LineStyle = v
                Next
            End Set
        End Property
    End Class

End Namespace
