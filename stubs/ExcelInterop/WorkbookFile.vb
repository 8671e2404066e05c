' Part of the stand-in for Microsoft.Office.Interop.Excel (see Application.vb): what Excel does
' with files, handed on to NPOI. A workbook is read from and saved to .xlsx (or .xls) with its
' sheets, cell values, number formats, hyperlinks and sheet protection; a name ending in .xml is
' read and written as an XML Spreadsheet 2003 (the format SaveAs is given as 46).
Imports System.IO
Imports System.Xml.Linq
Imports NPOI.SS.UserModel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Moves a workbook between its in-memory sheets and a file: Load builds sheets with
    ''' Sheets.AddLast and fills their Values, Formats and Hyperlinks, Save writes the same back
    ''' through NPOI or as XML, and Display renders one cell for Range.Text.
    ''' </summary>
    Friend Module WorkbookFile

        Private ReadOnly ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"

        Friend Sub Load(wb As Workbook, path As String)
            If path.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) Then
                LoadXml(wb, path)
                Return
            End If
            Dim book As IWorkbook
            Using f As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                book = WorkbookFactory.Create(f)
            End Using
            For i As Integer = 0 To book.NumberOfSheets - 1
                Dim src As ISheet = book.GetSheetAt(i)
                Dim ws As Worksheet = wb.Sheets.AddLast(src.SheetName)
                For Each row As IRow In src
                    For Each cell As ICell In row
                        Dim k As Long = Worksheet.Key(cell.RowIndex + 1, cell.ColumnIndex + 1)
                        ' A formula cell keeps only its cached result, so after a Save the file
                        ' holds a value where the formula was, which Excel would keep.
                        Dim t As CellType = If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                        Dim fmt As String = cell.CellStyle.GetDataFormatString()
                        Select Case t
                            Case CellType.Numeric
                                If DateUtil.IsCellDateFormatted(cell) Then ws.Values(k) = Date.FromOADate(cell.NumericCellValue) Else ws.Values(k) = cell.NumericCellValue
                            Case CellType.String
                                If cell.StringCellValue <> "" Then ws.Values(k) = cell.StringCellValue
                            Case CellType.Boolean
                                ws.Values(k) = cell.BooleanCellValue
                        End Select
                        If fmt IsNot Nothing AndAlso fmt <> "General" Then ws.Formats(k) = fmt
                        If cell.Hyperlink IsNot Nothing Then ws.Hyperlinks.List.Add(New Hyperlink With {.Address = cell.Hyperlink.Address, .TextToDisplay = cell.Hyperlink.Label, .Row = cell.RowIndex + 1, .Column = cell.ColumnIndex + 1})
                    Next
                Next
                ' Only the protected flag is carried over, not the password, so Unprotect with no
                ' password or an empty one opens a loaded sheet that Excel would keep locked.
                If src.Protect Then ws.Protection.AllowDeletingRows = False
            Next
        End Sub

        Friend Sub Save(wb As Workbook, path As String, fileFormat As Object)
            If path.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) OrElse (fileFormat IsNot Nothing AndAlso CInt(fileFormat) = 46) Then
                SaveXml(wb, path)
                Return
            End If
            Dim book As IWorkbook = If(path.EndsWith(".xls", StringComparison.OrdinalIgnoreCase), CType(New NPOI.HSSF.UserModel.HSSFWorkbook(), IWorkbook), New NPOI.XSSF.UserModel.XSSFWorkbook())
            Dim styles As New Dictionary(Of String, ICellStyle)
            Dim helper As ICreationHelper = book.GetCreationHelper()
            For Each ws As Worksheet In wb.Sheets.List
                Dim sh As ISheet = book.CreateSheet(ws.Name)
                For Each k As Long In ws.Values.Keys.Concat(ws.Formats.Keys).Distinct().OrderBy(Function(x) x)
                    Dim ri As Integer = CInt(k >> 16) - 1, ci As Integer = CInt(k And &HFFFF) - 1
                    Dim cell As ICell = If(sh.GetRow(ri), sh.CreateRow(ri)).CreateCell(ci)
                    Dim v As Object = Nothing, fmt As String = Nothing
                    ws.Values.TryGetValue(k, v)
                    ws.Formats.TryGetValue(k, fmt)
                    If TypeOf v Is Date Then
                        cell.SetCellValue(CDate(v).ToOADate())
                        If fmt Is Nothing Then fmt = If(CDate(v).TimeOfDay.Ticks = 0, "yyyy-mm-dd", "yyyy-mm-dd hh:mm:ss")
                    ElseIf TypeOf v Is Boolean Then
                        cell.SetCellValue(CBool(v))
                    ElseIf v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso IsNumeric(v) Then
                        cell.SetCellValue(CDbl(v))
                    ElseIf v IsNot Nothing Then
                        cell.SetCellValue(CStr(v))
                    End If
                    If fmt IsNot Nothing Then
                        If Not styles.ContainsKey(fmt) Then
                            styles(fmt) = book.CreateCellStyle()
                            styles(fmt).DataFormat = book.CreateDataFormat().GetFormat(fmt)
                        End If
                        cell.CellStyle = styles(fmt)
                    End If
                Next
                For Each h As Hyperlink In ws.Hyperlinks.List
                    Dim link As IHyperlink = helper.CreateHyperlink(If(h.Address.StartsWith("http", StringComparison.OrdinalIgnoreCase), HyperlinkType.Url, HyperlinkType.File))
                    link.Address = h.Address
                    Dim row As IRow = If(sh.GetRow(h.Row - 1), sh.CreateRow(h.Row - 1))
                    Dim c As ICell = If(row.GetCell(h.Column - 1), row.CreateCell(h.Column - 1))
                    c.Hyperlink = link
                Next
                If ws.ProtectContents Then sh.ProtectSheet(ws.SheetPassword)
            Next
            Using f As New FileStream(path, FileMode.Create, FileAccess.Write)
                book.Write(f)
            End Using
        End Sub

        ''' <summary>
        ''' Only cell values are written: number formats, hyperlinks and sheet protection are
        ''' dropped from an XML file, and LoadXml reads no formats back.
        ''' </summary>
        Private Sub SaveXml(wb As Workbook, path As String)
            Dim root As New XElement(ss + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", ss.NamespaceName))
            For Each ws As Worksheet In wb.Sheets.List
                Dim table As New XElement(ss + "Table")
                For Each g In ws.Values.GroupBy(Function(p) CInt(p.Key >> 16)).OrderBy(Function(x) x.Key)
                    Dim row As New XElement(ss + "Row", New XAttribute(ss + "Index", g.Key))
                    For Each p In g.OrderBy(Function(x) x.Key)
                        Dim v As Object = p.Value
                        Dim type As String = If(TypeOf v Is Date, "DateTime", If(TypeOf v Is Boolean, "Boolean", If(Not TypeOf v Is String AndAlso IsNumeric(v), "Number", "String")))
                        Dim text As String = If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-ddTHH:mm:ss"), If(TypeOf v Is Boolean, If(CBool(v), "1", "0"), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
                        row.Add(New XElement(ss + "Cell", New XAttribute(ss + "Index", CInt(p.Key And &HFFFF)), New XElement(ss + "Data", New XAttribute(ss + "Type", type), text)))
                    Next
                    table.Add(row)
                Next
                root.Add(New XElement(ss + "Worksheet", New XAttribute(ss + "Name", ws.Name), table))
            Next
            Dim doc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing), New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""), root)
            doc.Save(path)
        End Sub

        Private Sub LoadXml(wb As Workbook, path As String)
            For Each sheet In XDocument.Load(path).Root.Elements(ss + "Worksheet")
                Dim ws As Worksheet = wb.Sheets.AddLast(CStr(sheet.Attribute(ss + "Name")))
                Dim r As Integer = 0
                For Each row In sheet.Elements(ss + "Table").Elements(ss + "Row")
                    r = If(row.Attribute(ss + "Index") Is Nothing, r + 1, CInt(row.Attribute(ss + "Index")))
                    Dim c As Integer = 0
                    For Each cell In row.Elements(ss + "Cell")
                        c = If(cell.Attribute(ss + "Index") Is Nothing, c + 1, CInt(cell.Attribute(ss + "Index")))
                        Dim d As XElement = cell.Element(ss + "Data")
                        If d Is Nothing Then Continue For
                        Dim v As Object = d.Value
                        Select Case CStr(d.Attribute(ss + "Type"))
                            Case "Number" : v = Double.Parse(d.Value, Globalization.CultureInfo.InvariantCulture)
                            Case "DateTime" : v = Date.Parse(d.Value, Globalization.CultureInfo.InvariantCulture)
                            Case "Boolean" : v = d.Value = "1"
                        End Select
                        ws.Values(Worksheet.Key(r, c)) = v
                    Next
                Next
            Next
        End Sub

        ' A value as Excel shows it under a number format.
        Friend Function Display(v As Object, fmt As String) As String
            If v Is Nothing Then Return ""
            If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
            If TypeOf v Is String Then Return CStr(v)
            If TypeOf v Is Date Then
                If fmt Is Nothing OrElse fmt = "@" Then fmt = If(CDate(v).TimeOfDay.Ticks = 0, "yyyy-mm-dd", "yyyy-mm-dd hh:mm:ss")
                v = CDate(v).ToOADate()
            End If
            If fmt = "@" Then Return Convert.ToString(v)
            Return New DataFormatter().FormatRawCellContents(CDbl(v), -1, If(fmt, "General"))
        End Function

    End Module

End Namespace
