' Stands in for the Xceed Grid library's exporter (Xceed.Grid.Exporting.ExcelExporter), written
' from the program's calls: it writes the grid's displayed rows and columns as an Excel XML
' spreadsheet (SpreadsheetML), the .xml file the program asks for.
Imports System.Xml

Namespace Xceed.Grid.Exporting

    Public Class ExcelExporter
        Private Const SS As String = "urn:schemas-microsoft-com:office:spreadsheet"

        Public Property IncludeGridStyles As Boolean = True
        Public Property IncludeColumnHeaders As Boolean = True

        Public Sub Export(ByVal grid As GridControl, ByVal fileName As String)
            Dim cols = grid.Columns.DisplayOrder
            Dim headers As List(Of Row) = Nothing
            Dim rows = grid.PrintRows(headers)
            Dim styles As New List(Of String)
            Dim styleIds As New Dictionary(Of String, String)
            Dim settings As New XmlWriterSettings With {.Indent = True, .Encoding = New Text.UTF8Encoding(False)}
            Using w = XmlWriter.Create(fileName, settings)
                w.WriteStartDocument()
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("Workbook", SS)
                w.WriteAttributeString("xmlns", "ss", Nothing, SS)
                ' Styles are collected first so the Styles element can come before the sheet.
                Dim cellsOut As New List(Of List(Of Tuple(Of Object, String)))
                If IncludeColumnHeaders Then
                    Dim line As New List(Of Tuple(Of Object, String))
                    For Each c In cols
                        line.Add(Tuple.Create(CObj(c.Title), StyleOf(Nothing, True, grid, styleIds)))
                    Next
                    cellsOut.Add(line)
                End If
                For Each r In rows
                    Dim cr = TryCast(r, CellRow)
                    If cr Is Nothing OrElse TypeOf r Is ColumnManagerRow Then Continue For
                    Dim line As New List(Of Tuple(Of Object, String))
                    For Each c In cols
                        Dim cell = cr.Cells(c)
                        line.Add(Tuple.Create(If(cell Is Nothing, Nothing, cell.Value), StyleOf(cell, False, grid, styleIds)))
                    Next
                    cellsOut.Add(line)
                Next
                w.WriteStartElement("Styles", SS)
                For Each kv In styleIds
                    Dim parts = kv.Key.Split("|"c)
                    w.WriteStartElement("Style", SS)
                    w.WriteAttributeString("ss", "ID", SS, kv.Value)
                    If parts(2) = "b" Then
                        w.WriteStartElement("Font", SS)
                        w.WriteAttributeString("ss", "Bold", SS, "1")
                        If parts(1) <> "" Then w.WriteAttributeString("ss", "Color", SS, parts(1))
                        w.WriteEndElement()
                    ElseIf parts(1) <> "" Then
                        w.WriteStartElement("Font", SS)
                        w.WriteAttributeString("ss", "Color", SS, parts(1))
                        w.WriteEndElement()
                    End If
                    If parts(0) <> "" Then
                        w.WriteStartElement("Interior", SS)
                        w.WriteAttributeString("ss", "Color", SS, parts(0))
                        w.WriteAttributeString("ss", "Pattern", SS, "Solid")
                        w.WriteEndElement()
                    End If
                    If parts(3) <> "" Then
                        w.WriteStartElement("NumberFormat", SS)
                        w.WriteAttributeString("ss", "Format", SS, parts(3))
                        w.WriteEndElement()
                    End If
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteStartElement("Worksheet", SS)
                w.WriteAttributeString("ss", "Name", SS, SheetName(grid))
                w.WriteStartElement("Table", SS)
                For Each c In cols
                    w.WriteStartElement("Column", SS)
                    w.WriteAttributeString("ss", "Width", SS, (c.Width * 0.75).ToString(Globalization.CultureInfo.InvariantCulture))
                    w.WriteEndElement()
                Next
                For Each line In cellsOut
                    w.WriteStartElement("Row", SS)
                    For Each item In line
                        w.WriteStartElement("Cell", SS)
                        If item.Item2 <> "" Then w.WriteAttributeString("ss", "StyleID", SS, item.Item2)
                        WriteData(w, item.Item1)
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndDocument()
            End Using
        End Sub

        Private Shared Function SheetName(ByVal grid As GridControl) As String
            Dim f = grid.FindForm()
            Dim n = If(f Is Nothing OrElse f.Text = "", "Sheet1", f.Text)
            For Each ch In "[]:*?/\"
                n = n.Replace(ch, "_"c)
            Next
            Return If(n.Length > 31, n.Substring(0, 31), n)
        End Function

        Private Shared Function Hex(ByVal c As Color) As String
            Return String.Format("#{0:X2}{1:X2}{2:X2}", c.R, c.G, c.B)
        End Function

        ''' <summary>The id of the style a cell needs; colours only with IncludeGridStyles.</summary>
        Private Function StyleOf(ByVal cell As Cell, ByVal header As Boolean, ByVal grid As GridControl, ByVal ids As Dictionary(Of String, String)) As String
            Dim back = "", fore = "", fmt = ""
            If IncludeGridStyles AndAlso cell IsNot Nothing Then
                If cell.BackColor.ToArgb <> grid.BackColor.ToArgb Then back = Hex(cell.BackColor)
                If cell.ForeColor.ToArgb <> grid.ForeColor.ToArgb Then fore = Hex(cell.ForeColor)
            End If
            If cell IsNot Nothing AndAlso TypeOf cell.Value Is Date Then fmt = "General Date"
            If Not header AndAlso back = "" AndAlso fore = "" AndAlso fmt = "" Then Return ""
            Dim key = back & "|" & fore & "|" & If(header, "b", "") & "|" & fmt
            Dim id As String = Nothing
            If Not ids.TryGetValue(key, id) Then
                id = "s" & (ids.Count + 21).ToString
                ids.Add(key, id)
            End If
            Return id
        End Function

        Private Shared Sub WriteData(ByVal w As XmlWriter, ByVal v As Object)
            If v Is Nothing OrElse IsDBNull(v) Then Return
            Dim type = "String", text As String
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Select Case System.Type.GetTypeCode(v.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    type = "Number"
                    text = Convert.ToString(v, inv)
                Case TypeCode.DateTime
                    type = "DateTime"
                    text = CDate(v).ToString("yyyy-MM-ddTHH:mm:ss.fff", inv)
                Case TypeCode.Boolean
                    type = "Boolean"
                    text = If(CBool(v), "1", "0")
                Case Else
                    text = v.ToString
            End Select
            w.WriteStartElement("Data", SS)
            w.WriteAttributeString("ss", "Type", SS, type)
            w.WriteString(text)
            w.WriteEndElement()
        End Sub
    End Class

End Namespace
