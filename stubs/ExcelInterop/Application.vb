' Stand-in for Microsoft.Office.Interop.Excel (Excel's automation interface), written from the
' program's calls. Excel is a host program and is not rebuilt: this plain stand-in keeps the
' workbooks, sheets and cell values that the program writes and reads in memory, reads and saves
' the files through NPOI, and runs no macros. Formatting (fonts, colours, borders, widths) is
' accepted and kept on the objects but not written to the file.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlCellType
        xlCellTypeLastCell = 11
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlDouble = -4119
    End Enum

    Public Enum XlVAlign
        xlVAlignTop = -4160
    End Enum

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Private ReadOnly books As New Workbooks(Me)

        Public Property Visible As Boolean

        ' What the last Range.Select chose, and what the last Range.Copy put on the clipboard.
        Public Property Selection As Object
        Friend Property CopiedRange As Range

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return books
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return If(books.Active Is Nothing, Nothing, books.Active.ActiveSheet)
            End Get
        End Property

        ' Macros live in Excel's own VBA, which this stand-in does not have.
        Public Function Run(macro As Object) As Object
            Throw New COMException("Cannot run the macro '" & CStr(macro) & "': macros need Excel itself, which this machine does not have.")
        End Function

        Public Sub Quit()
            books.CloseAll()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly app As Application
        Private ReadOnly list As New List(Of Workbook)
        Friend Active As Workbook

        Friend Sub New(app As Application)
            Me.app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Workbook
            Get
                Return list(index - 1)
            End Get
        End Property

        Public Function Add() As Workbook
            Dim n As Integer = 1
            While list.Exists(Function(w) w.Name = "Book" & n)
                n += 1
            End While
            Dim wb As New Workbook(app, "Book" & n, "")
            wb.Sheets.Add()
            Return Register(wb)
        End Function

        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            Dim full As String = System.IO.Path.GetFullPath(Filename)
            If Not System.IO.File.Exists(full) Then Throw New COMException("'" & Filename & "' could not be found.")
            Dim wb As New Workbook(app, System.IO.Path.GetFileName(full), full)
            wb.IsReadOnly = [ReadOnly] IsNot Nothing AndAlso CBool([ReadOnly])
            WorkbookFile.Load(wb, full)
            Return Register(wb)
        End Function

        Private Function Register(wb As Workbook) As Workbook
            list.Add(wb)
            Active = wb
            Return wb
        End Function

        Friend Sub Remove(wb As Workbook)
            list.Remove(wb)
            If Active Is wb Then Active = If(list.Count = 0, Nothing, list(list.Count - 1))
        End Sub

        Friend Sub CloseAll()
            For Each w In list.ToArray()
                w.Close()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
