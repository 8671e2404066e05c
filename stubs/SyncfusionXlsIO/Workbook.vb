' Stands in for the Syncfusion XlsIO workbook model (Syncfusion.XlsIO): workbooks, worksheets,
' ranges, styles and hyperlinks, written from the program's calls. Each class wraps an NPOI
' object and does the work through it; a style change on a range gives each cell a copy of its
' style with that change, and equal copies are shared.
Imports System.Globalization
Imports System.IO
Imports NPOI.SS.UserModel
Imports SS = NPOI.SS.UserModel
Imports Syncfusion.XlsIO.Implementation

Namespace Syncfusion.XlsIO
    Public Class XlsWorkbooks
        Private ReadOnly app As IApplication

        Friend Sub New(ByVal app As IApplication)
            Me.app = app
        End Sub

        ''' <summary>Reads an .xls or .xlsx file; Save writes it back there.</summary>
        Public Function Open(ByVal fileName As String) As IWorkbook
            Using ms As New MemoryStream(File.ReadAllBytes(fileName))
                Return New WorkbookImpl(WorkbookFactory.Create(ms), fileName)
            End Using
        End Function

        Public Function OpenReadOnly(ByVal fileName As String) As IWorkbook
            Return Open(fileName)
        End Function

        ''' <summary>A new workbook with that many sheets, in the application's DefaultVersion.</summary>
        Public Function Create(ByVal sheetCount As Integer) As IWorkbook
            Dim wb As SS.IWorkbook
            If app.DefaultVersion = ExcelVersion.Excel97to2003 Then
                wb = New NPOI.HSSF.UserModel.HSSFWorkbook()
            Else
                wb = New NPOI.XSSF.UserModel.XSSFWorkbook()
            End If
            For i = 1 To sheetCount
                wb.CreateSheet("Sheet" & i)
            Next
            Return New WorkbookImpl(wb, Nothing)
        End Function
    End Class

    Public Class XlsWorksheets
        Implements IEnumerable

        Private ReadOnly owner As WorkbookImpl

        Friend Sub New(ByVal owner As WorkbookImpl)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.Book.NumberOfSheets
            End Get
        End Property

        ''' <summary>The sheet of that name, or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As IWorksheet
            Get
                Dim s = owner.Book.GetSheet(name)
                Return If(s Is Nothing, Nothing, New XlsWorksheet(owner, s))
            End Get
        End Property

        ''' <summary>A new sheet at the end, named Sheet1, Sheet2... when no name is given.</summary>
        Public Function Create(Optional ByVal name As String = "") As IWorksheet
            If name = "" Then
                Dim n = Count + 1
                While owner.Book.GetSheet("Sheet" & n) IsNot Nothing
                    n += 1
                End While
                name = "Sheet" & n
            End If
            Return New XlsWorksheet(owner, owner.Book.CreateSheet(name))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) CType(New XlsWorksheet(owner, owner.Book.GetSheetAt(i)), IWorksheet)).GetEnumerator()
        End Function
    End Class

    Friend Class XlsWorksheet
        Implements IWorksheet

        Friend ReadOnly Owner As WorkbookImpl
        Friend ReadOnly Sheet As ISheet
        Private formatter As DataFormatter

        Friend Sub New(ByVal owner As WorkbookImpl, ByVal sheet As ISheet)
            Me.Owner = owner
            Me.Sheet = sheet
        End Sub

        Private ReadOnly Property Index As Integer
            Get
                Return Owner.Book.GetSheetIndex(Sheet)
            End Get
        End Property

        Public Property Name As String Implements IWorksheet.Name
            Get
                Return Sheet.SheetName
            End Get
            Set(ByVal value As String)
                Owner.Book.SetSheetName(Index, value)
            End Set
        End Property

        Public ReadOnly Property ProtectContents As Boolean Implements IWorksheet.ProtectContents
            Get
                Return Sheet.Protect
            End Get
        End Property

        Public Sub Protect(ByVal password As String) Implements IWorksheet.Protect
            Sheet.ProtectSheet(password)
        End Sub

        Public Sub Unprotect(ByVal password As String) Implements IWorksheet.Unprotect
            Sheet.ProtectSheet(Nothing)
        End Sub

        ''' <summary>The used range: from cell 1,1 to the last row and column holding cells.</summary>
        Public ReadOnly Property Range As IRange Implements IWorksheet.Range
            Get
                Dim lastRow = If(Sheet.PhysicalNumberOfRows = 0, 0, Sheet.LastRowNum + 1), lastCol = 0
                For r = 0 To lastRow - 1
                    Dim row = Sheet.GetRow(r)
                    If row IsNot Nothing Then lastCol = Math.Max(lastCol, CInt(row.LastCellNum))
                Next
                Return New XlsRange(Me, 1, 1, lastRow, lastCol)
            End Get
        End Property

        Public ReadOnly Property Range(ByVal row As Integer, ByVal column As Integer) As IRange Implements IWorksheet.Range
            Get
                Return New XlsRange(Me, row, column, row, column)
            End Get
        End Property

        Public ReadOnly Property Range(ByVal row As Integer, ByVal column As Integer, ByVal lastRow As Integer, ByVal lastColumn As Integer) As IRange Implements IWorksheet.Range
            Get
                Return New XlsRange(Me, row, column, lastRow, lastColumn)
            End Get
        End Property

        Public ReadOnly Property Rows As IRange() Implements IWorksheet.Rows
            Get
                Dim used = Range
                Return Enumerable.Range(1, used.LastRow).Select(Function(r) Range(r, 1, r, Math.Max(used.LastColumn, 1))).ToArray()
            End Get
        End Property

        Public ReadOnly Property Columns As IRange() Implements IWorksheet.Columns
            Get
                Dim used = Range
                Return Enumerable.Range(1, used.LastColumn).Select(Function(c) Range(1, c, Math.Max(used.LastRow, 1), c)).ToArray()
            End Get
        End Property

        ''' <summary>
        ''' Each worksheet object, and one is made on every access, gets its own empty collection.
        ''' Add keeps no list, so links cannot be counted or read back, unlike XlsIO's HyperLinks
        ''' collection; the link itself lives only in the cell.
        ''' </summary>
        Public ReadOnly Property HyperLinks As New XlsHyperLinks Implements IWorksheet.HyperLinks

        Public Sub Clear() Implements IWorksheet.Clear
            For Each row In Enumerable.Range(0, Sheet.LastRowNum + 1).Select(Function(r) Sheet.GetRow(r)).Where(Function(r) r IsNot Nothing).ToList()
                Sheet.RemoveRow(row)
            Next
        End Sub

        Public Sub Move(ByVal index As Integer) Implements IWorksheet.Move
            Owner.Book.SetSheetOrder(Name, index)
        End Sub

        Public Sub Activate() Implements IWorksheet.Activate
            Owner.Book.SetActiveSheet(Index)
            Owner.Book.SetSelectedTab(Index)
        End Sub

        Public Sub SetDefaultColumnStyle(ByVal column As Integer, ByVal style As IStyle) Implements IWorksheet.SetDefaultColumnStyle
            Sheet.SetDefaultColumnStyle(column - 1, CType(style, XlsStyle).CellStyle)
        End Sub

        ''' <summary>Widens the column to its longest shown text.</summary>
        Public Sub AutofitColumn(ByVal column As Integer) Implements IWorksheet.AutofitColumn
            Dim longest = 0
            For r = 1 To Sheet.LastRowNum + 1
                Dim c = Cell(r, column, False)
                If c IsNot Nothing Then longest = Math.Max(longest, Shown(c).Length)
            Next
            ' The width comes from the character count alone, not from the font. A longest shown
            ' text of 10 characters gives (10 + 2) * 256 = 3072, which is twelve characters wide,
            ' and a column with no text keeps its width. XlsIO measures the text in its font
            ' instead.
            If longest > 0 Then Sheet.SetColumnWidth(column - 1, Math.Min(255, longest + 2) * 256)
        End Sub

        Public Sub SetColumnWidthInPixels(ByVal column As Integer, ByVal pixels As Integer) Implements IWorksheet.SetColumnWidthInPixels
            Sheet.SetColumnWidth(column - 1, Math.Max(0, Math.Min(255 * 256, CInt(pixels * 256 / 7))))
        End Sub

        ''' <summary>
        ''' Each value that is not Nothing goes in as its CStr text through Value, which parses that
        ''' text again into a number, a date or plain text. XlsIO's ImportArray writes each object
        ''' with its own type.
        ''' </summary>
        Public Sub ImportArray(ByVal values As Object(,), ByVal row As Integer, ByVal column As Integer) Implements IWorksheet.ImportArray
            For i = 0 To values.GetUpperBound(0)
                For j = 0 To values.GetUpperBound(1)
                    If values(i, j) IsNot Nothing Then Range(row + i, column + j).Value = CStr(values(i, j))
                Next
            Next
        End Sub

        ''' <summary>A cell's value as its number format shows it; a formula shows its last result.</summary>
        Friend Function Shown(ByVal c As ICell) As String
            If formatter Is Nothing Then formatter = New DataFormatter(CultureInfo.CurrentCulture)
            If c.CellType <> CellType.Formula Then Return formatter.FormatCellValue(c)
            Select Case c.CachedFormulaResultType
                Case CellType.Numeric : Return formatter.FormatRawCellContents(c.NumericCellValue, c.CellStyle.DataFormat, c.CellStyle.GetDataFormatString())
                Case CellType.String : Return c.StringCellValue
                Case CellType.Boolean : Return If(c.BooleanCellValue, "TRUE", "FALSE")
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>The cell, made when asked for with create (taking its column's default style).</summary>
        Friend Function Cell(ByVal row As Integer, ByVal column As Integer, ByVal create As Boolean) As ICell
            Dim r = Sheet.GetRow(row - 1)
            If r Is Nothing Then
                If Not create Then Return Nothing
                r = Sheet.CreateRow(row - 1)
            End If
            Dim c = r.GetCell(column - 1)
            If c Is Nothing AndAlso create Then
                c = r.CreateCell(column - 1)
                Dim cs = Sheet.GetColumnStyle(column - 1)
                If cs IsNot Nothing Then c.CellStyle = cs
            End If
            Return c
        End Function
    End Class

    Friend Class XlsRange
        Implements IRange

        Private ReadOnly ws As XlsWorksheet
        Private ReadOnly row1, col1, row2, col2 As Integer

        Friend Sub New(ByVal ws As XlsWorksheet, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            Me.ws = ws
            Me.row1 = row1
            Me.col1 = col1
            Me.row2 = row2
            Me.col2 = col2
        End Sub

        Public ReadOnly Property LastRow As Integer Implements IRange.LastRow
            Get
                Return row2
            End Get
        End Property

        Public ReadOnly Property LastColumn As Integer Implements IRange.LastColumn
            Get
                Return col2
            End Get
        End Property

        Friend Iterator Function Cells() As IEnumerable(Of ICell)
            For r = row1 To row2
                For c = col1 To col2
                    Yield ws.Cell(r, c, True)
                Next
            Next
        End Function

        Private ReadOnly Property First As ICell
            Get
                Return ws.Cell(row1, col1, False)
            End Get
        End Property

        Public Property Text As String Implements IRange.Text
            Get
                Return DisplayText
            End Get
            Set(ByVal value As String)
                For Each c In Cells()
                    c.SetCellValue(value)
                Next
            End Set
        End Property

        Public Property Value As String Implements IRange.Value
            Get
                Dim c = First
                If c Is Nothing Then Return ""
                Dim t = If(c.CellType = CellType.Formula, c.CachedFormulaResultType, c.CellType)
                Select Case t
                    Case CellType.Numeric
                        If DateUtil.IsCellDateFormatted(c) Then Return CStr(c.DateCellValue)
                        Return c.NumericCellValue.ToString(CultureInfo.InvariantCulture)
                    Case CellType.String : Return c.StringCellValue
                    Case CellType.Boolean : Return If(c.BooleanCellValue, "TRUE", "FALSE")
                    Case Else : Return ""
                End Select
            End Get
            Set(ByVal value As String)
                ' Text that begins with = is stored here as a number, a date or plain text, never
                ' as a formula. XlsIO's Value setter takes such text as a formula.
                Dim d As Double, dt As DateTime
                For Each c In Cells()
                    If String.IsNullOrEmpty(value) Then
                        c.SetBlank()
                    ElseIf c.CellStyle.GetDataFormatString() = "@" Then
                        c.SetCellValue(value)
                    ElseIf Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                        c.SetCellValue(d)
                    ElseIf DateTime.TryParseExact(value, {"G", "g", "d"}, CultureInfo.CurrentCulture, DateTimeStyles.None, dt) Then
                        c.SetCellValue(dt)
                    Else
                        c.SetCellValue(value)
                    End If
                Next
            End Set
        End Property

        Public ReadOnly Property DisplayText As String Implements IRange.DisplayText
            Get
                Dim c = First
                Return If(c Is Nothing, "", ws.Shown(c))
            End Get
        End Property

        Public Property NumberFormat As String Implements IRange.NumberFormat
            Get
                Dim c = First
                Return If(c Is Nothing, "General", c.CellStyle.GetDataFormatString())
            End Get
            Set(ByVal value As String)
                CellStyle.NumberFormat = value
            End Set
        End Property

        ''' <summary>Changes made here go to every cell of the range.</summary>
        Public ReadOnly Property CellStyle As IStyle Implements IRange.CellStyle
            Get
                Return New XlsStyle(ws.Owner, Sub(key, change)
                                                  For Each c In Cells()
                                                      c.CellStyle = ws.Owner.Derive(c.CellStyle, key, change)
                                                  Next
                                              End Sub)
            End Get
        End Property

        Public ReadOnly Property Borders As XlsBorders Implements IRange.Borders
            Get
                Return CellStyle.Borders
            End Get
        End Property
    End Class

    ''' <summary>A style: one named cell style, or the styles of a range's cells.</summary>
    Friend Class XlsStyle
        Implements IStyle

        Private ReadOnly owner As WorkbookImpl
        Friend ReadOnly CellStyle As ICellStyle
        ''' <summary>Applies a change, named by a key, to the style or styles.</summary>
        Friend ReadOnly Apply As Action(Of String, Action(Of ICellStyle))
        ''' <summary>
        ''' NumberFormat and Color give back only what was set through this object. They start at
        ''' General and an empty colour, whatever the cells hold, while XlsIO reads them from the
        ''' cell's style.
        ''' </summary>
        Private fmt As String = "General"
        Private fill As System.Drawing.Color

        Friend Sub New(ByVal owner As WorkbookImpl, ByVal apply As Action(Of String, Action(Of ICellStyle)))
            Me.owner = owner
            Me.Apply = apply
            Font = New XlsFont(Me)
            Interior = New XlsInterior(Me)
            Borders = New XlsBorders(Me)
        End Sub

        ''' <summary>A named style with its own cell style and font.</summary>
        Friend Sub New(ByVal owner As WorkbookImpl, ByVal style As ICellStyle)
            Me.New(owner, Sub(key, change) change(style))
            CellStyle = style
            owner.ChangeFont(style, Sub(f)
                                    End Sub)
        End Sub

        Friend Sub ChangeFont(ByVal key As String, ByVal change As Action(Of SS.IFont))
            Apply(key, Sub(s) owner.ChangeFont(s, change))
        End Sub

        Public ReadOnly Property Font As XlsFont Implements IStyle.Font
        Public ReadOnly Property Interior As XlsInterior Implements IStyle.Interior
        Public ReadOnly Property Borders As XlsBorders Implements IStyle.Borders

        Public Property NumberFormat As String Implements IStyle.NumberFormat
            Get
                Return fmt
            End Get
            Set(ByVal value As String)
                fmt = value
                Apply("nf:" & value, Sub(s) s.DataFormat = owner.Book.CreateDataFormat().GetFormat(value))
            End Set
        End Property

        Public Property Color As System.Drawing.Color Implements IStyle.Color
            Get
                Return fill
            End Get
            Set(ByVal value As System.Drawing.Color)
                fill = value
                Apply("fill:" & value.ToArgb(), Sub(s) owner.SetFill(s, value))
            End Set
        End Property
    End Class

    Public Class XlsStyles
        Private ReadOnly owner As WorkbookImpl
        ''' <summary>
        ''' Only styles made by Add are kept. Contains gives False, and Item throws
        ''' KeyNotFoundException, for a built-in name such as Normal, which XlsIO's Styles
        ''' collection holds from the start.
        ''' </summary>
        Private ReadOnly named As New Dictionary(Of String, IStyle)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal owner As WorkbookImpl)
            Me.owner = owner
        End Sub

        Public Function Contains(ByVal name As String) As Boolean
            Return named.ContainsKey(name)
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As IStyle
            Get
                Return named(name)
            End Get
        End Property

        Public Function Add(ByVal name As String) As IStyle
            Dim s As IStyle = New XlsStyle(owner, owner.Book.CreateCellStyle())
            named(name) = s
            Return s
        End Function
    End Class

    Public Class XlsFont
        Private ReadOnly style As XlsStyle
        ''' <summary>
        ''' Bold, FontName and Size give back only what was set through this object. A fresh one
        ''' reports False, Nothing and 0 whatever the cells hold, and a range's CellStyle is new on
        ''' each read. XlsIO reads these values from the cell's font.
        ''' </summary>
        Private boldValue As Boolean
        Private nameValue As String
        Private sizeValue As Double

        Friend Sub New(ByVal style As XlsStyle)
            Me.style = style
        End Sub

        Public Property Bold As Boolean
            Get
                Return boldValue
            End Get
            Set(ByVal value As Boolean)
                boldValue = value
                style.ChangeFont("bold:" & value, Sub(f) f.IsBold = value)
            End Set
        End Property

        Public Property FontName As String
            Get
                Return nameValue
            End Get
            Set(ByVal value As String)
                nameValue = value
                style.ChangeFont("font:" & value, Sub(f) f.FontName = value)
            End Set
        End Property

        Public Property Size As Double
            Get
                Return sizeValue
            End Get
            Set(ByVal value As Double)
                sizeValue = value
                style.ChangeFont("size:" & value, Sub(f) f.FontHeightInPoints = value)
            End Set
        End Property
    End Class

    Public Class XlsInterior
        Private ReadOnly style As XlsStyle
        Private index As ExcelKnownColors

        Friend Sub New(ByVal style As XlsStyle)
            Me.style = style
        End Sub

        Public Property ColorIndex As ExcelKnownColors
            Get
                Return index
            End Get
            Set(ByVal value As ExcelKnownColors)
                index = value
                style.Apply("fillindex:" & CInt(value), Sub(s)
                                                           s.FillForegroundColor = CShort(value)
                                                           s.FillPattern = FillPattern.SolidForeground
                                                       End Sub)
            End Set
        End Property
    End Class

    ''' <summary>The borders of a style: all edges at once through LineStyle, or one by index.</summary>
    Public Class XlsBorders
        Private ReadOnly style As XlsStyle

        Friend Sub New(ByVal style As XlsStyle)
            Me.style = style
        End Sub

        Default Public ReadOnly Property Item(ByVal index As ExcelBordersIndex) As XlsBorder
            Get
                Return New XlsBorder(style, {index})
            End Get
        End Property

        Public WriteOnly Property LineStyle As ExcelLineStyle
            Set(ByVal value As ExcelLineStyle)
                Dim all As New XlsBorder(style, {ExcelBordersIndex.EdgeTop, ExcelBordersIndex.EdgeBottom, ExcelBordersIndex.EdgeRight, ExcelBordersIndex.EdgeLeft})
                all.LineStyle = value
            End Set
        End Property
    End Class

    Public Class XlsBorder
        Private ReadOnly style As XlsStyle
        Private ReadOnly edges As ExcelBordersIndex()

        Friend Sub New(ByVal style As XlsStyle, ByVal edges As ExcelBordersIndex())
            Me.style = style
            Me.edges = edges
        End Sub

        Public WriteOnly Property LineStyle As ExcelLineStyle
            Set(ByVal value As ExcelLineStyle)
                ' Any style other than Thin, Medium and Thick, None included, becomes Double here.
                ' In XlsIO each line style keeps its own look, and None removes the line.
                Dim b = If(value = ExcelLineStyle.Thin, BorderStyle.Thin, If(value = ExcelLineStyle.Medium, BorderStyle.Medium, If(value = ExcelLineStyle.Thick, BorderStyle.Thick, BorderStyle.Double)))
                style.Apply("border:" & String.Join(",", edges) & ":" & CInt(value), Sub(s)
                                                                                           For Each e In edges
                                                                                               Select Case e
                                                                                                   Case ExcelBordersIndex.EdgeTop : s.BorderTop = b
                                                                                                   Case ExcelBordersIndex.EdgeBottom : s.BorderBottom = b
                                                                                                   Case ExcelBordersIndex.EdgeRight : s.BorderRight = b
                                                                                                   Case ExcelBordersIndex.EdgeLeft : s.BorderLeft = b
                                                                                               End Select
                                                                                           Next
                                                                                       End Sub)
            End Set
        End Property

        ''' <summary>False takes the diagonal lines away.</summary>
        Public WriteOnly Property ShowDiagonalLine As Boolean
            Set(ByVal value As Boolean)
                ' True changes nothing here, while in XlsIO it draws the diagonal.
                If Not value Then style.Apply("nodiagonal", Sub(s) s.BorderDiagonal = BorderDiagonal.None)
            End Set
        End Property
    End Class

    ''' <summary>The workbook's names; the program reaches the workbook through Parent.</summary>
    Public Class XlsNames
        ''' <summary>
        ''' Holds no names and only keeps Parent, unlike XlsIO's Names collection, which holds the
        ''' workbook's named ranges.
        ''' </summary>
        Public ReadOnly Property Parent As Object

        Friend Sub New(ByVal parent As Object)
            Me.Parent = parent
        End Sub
    End Class

    Public Class XlsHyperLinks
        ''' <summary>A link on the range's first cell.</summary>
        Public Function Add(ByVal range As IRange) As IHyperLink
            Return New XlsHyperLink(CType(range, XlsRange).Cells().First())
        End Function
    End Class

    ''' <summary>A cell's link; the cell shows TextToDisplay, or the address when it is empty.</summary>
    Friend Class XlsHyperLink
        Implements IHyperLink

        Private ReadOnly cell As ICell
        Private addressValue, textValue As String

        Friend Sub New(ByVal cell As ICell)
            Me.cell = cell
        End Sub

        Public Property Type As ExcelHyperLinkType Implements IHyperLink.Type

        Public Property Address As String Implements IHyperLink.Address
            Get
                Return addressValue
            End Get
            Set(ByVal value As String)
                addressValue = value
                ' Type is stored but not read, so every link is made as a file link. In XlsIO,
                ' Type decides between URL, file, UNC and in-workbook links.
                Dim link = cell.Sheet.Workbook.GetCreationHelper().CreateHyperlink(HyperlinkType.File)
                link.Address = value
                cell.Hyperlink = link
                If cell.CellType = CellType.Blank Then cell.SetCellValue(value)
            End Set
        End Property

        Public Property TextToDisplay As String Implements IHyperLink.TextToDisplay
            Get
                Return textValue
            End Get
            Set(ByVal value As String)
                textValue = value
                cell.SetCellValue(value)
            End Set
        End Property
    End Class
End Namespace

Namespace Syncfusion.XlsIO.Implementation
    ''' <summary>The workbook; FullFileName is where it was read from or saved to.</summary>
    Public Class WorkbookImpl
        Implements IWorkbook

        Friend ReadOnly Book As SS.IWorkbook
        Private ReadOnly derived As New Dictionary(Of String, ICellStyle)

        Public ReadOnly Property Worksheets As XlsWorksheets Implements IWorkbook.Worksheets
        Public ReadOnly Property Styles As XlsStyles Implements IWorkbook.Styles
        Public ReadOnly Property Names As New XlsNames(Me) Implements IWorkbook.Names
        Public Property FullFileName As String

        Friend Sub New(ByVal book As SS.IWorkbook, ByVal path As String)
            Me.Book = book
            FullFileName = path
            Worksheets = New XlsWorksheets(Me)
            Styles = New XlsStyles(Me)
        End Sub

        Public ReadOnly Property TabSheets(ByVal index As Integer) As IWorksheet Implements IWorkbook.TabSheets
            Get
                Return New XlsWorksheet(Me, Book.GetSheetAt(index))
            End Get
        End Property

        Public Sub SaveAs(ByVal fileName As String) Implements IWorkbook.SaveAs
            FullFileName = fileName
            Save()
        End Sub

        Public Sub Save() Implements IWorkbook.Save
            Using fs As New FileStream(FullFileName, FileMode.Create, FileAccess.Write)
                Book.Write(fs, True)
            End Using
        End Sub

        Public Sub Close() Implements IWorkbook.Close
            Book.Close()
        End Sub

        ''' <summary>A copy of a cell style with one change; the same change on the same style
        ''' gives the same copy.</summary>
        Friend Function Derive(ByVal style As ICellStyle, ByVal key As String, ByVal change As Action(Of ICellStyle)) As ICellStyle
            Dim k = style.Index & "|" & key, s As ICellStyle = Nothing
            If Not derived.TryGetValue(k, s) Then
                s = Book.CreateCellStyle()
                s.CloneStyleFrom(style)
                change(s)
                derived(k) = s
            End If
            Return s
        End Function

        ''' <summary>Gives the style its own copy of its font, changed.</summary>
        Friend Sub ChangeFont(ByVal style As ICellStyle, ByVal change As Action(Of SS.IFont))
            Dim old = style.GetFont(Book), f = Book.CreateFont()
            f.FontName = old.FontName
            f.FontHeightInPoints = old.FontHeightInPoints
            f.IsBold = old.IsBold
            f.IsItalic = old.IsItalic
            f.Color = old.Color
            change(f)
            style.SetFont(f)
        End Sub

        Friend Sub SetFill(ByVal style As ICellStyle, ByVal c As System.Drawing.Color)
            If TypeOf Book Is NPOI.HSSF.UserModel.HSSFWorkbook Then
                style.FillForegroundColor = CType(Book, NPOI.HSSF.UserModel.HSSFWorkbook).GetCustomPalette().FindSimilarColor(c.R, c.G, c.B).Indexed
            Else
                CType(style, NPOI.XSSF.UserModel.XSSFCellStyle).SetFillForegroundColor(New NPOI.XSSF.UserModel.XSSFColor(New Byte() {c.R, c.G, c.B}))
            End If
            style.FillPattern = FillPattern.SolidForeground
        End Sub
    End Class
End Namespace
