' Stand-in for Microsoft.Office.Interop.Excel's Worksheet, Protection and Hyperlinks, written from
' the program's calls (see Application.vb): a sheet keeps its cell values and number formats.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Cells are stored sparsely, keyed by Key as the row shifted left 16 bits OR the column, so
    ''' Key(3, 2) = 3 × 65536 + 2 = 196610; a column must fit in 16 bits, which MaxCols does.
    ''' </summary>
    Public Class Worksheet
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxCols As Integer = 16384

        Private ReadOnly book As Workbook
        Private sheetName As String
        Private password As String = ""
        Friend ReadOnly Values As New Dictionary(Of Long, Object)
        Friend ReadOnly Formats As New Dictionary(Of Long, String)
        Private ReadOnly links As New Hyperlinks(Me)

        Friend Sub New(book As Workbook, name As String)
            Me.book = book
            sheetName = name
        End Sub

        Friend Shared Function Key(row As Integer, col As Integer) As Long
            Return (CLng(row) << 16) Or col
        End Function

        Friend ReadOnly Property Parent As Workbook
            Get
                Return book
            End Get
        End Property

        Public Property Name As String
            Get
                Return sheetName
            End Get
            Set(value As String)
                If value = "" OrElse value.Length > 31 OrElse value.IndexOfAny("[]:*?/\".ToCharArray()) >= 0 Then Throw New COMException("'" & value & "' is not a valid sheet name.")
                For Each s As Worksheet In book.Sheets.List
                    If s IsNot Me AndAlso String.Compare(s.Name, value, True) = 0 Then Throw New COMException("The sheet name '" & value & "' is already taken.")
                Next
                sheetName = value
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxCols)
            End Get
        End Property

        ' Range(Cells(r1, c1), Cells(r2, c2)), or a single cell or "A1"/"A1:B2" address.
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a As Range = ToRange(Cell1)
                If Cell2 Is Nothing Then Return a
                Dim b As Range = ToRange(Cell2)
                Return New Range(Me, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.LastRow, b.LastRow), Math.Max(a.LastCol, b.LastCol))
            End Get
        End Property

        Private Function ToRange(cell As Object) As Range
            If TypeOf cell Is Range Then Return CType(cell, Range)
            Dim parts() As String = CStr(cell).Replace("$", "").Split(":"c)
            Dim r1, c1, r2, c2 As Integer
            ParseAddress(parts(0), r1, c1)
            If parts.Length > 1 Then ParseAddress(parts(1), r2, c2) Else r2 = r1 : c2 = c1
            Return New Range(Me, r1, c1, r2, c2)
        End Function

        Private Shared Sub ParseAddress(a As String, ByRef row As Integer, ByRef col As Integer)
            Dim i As Integer = 0
            col = 0
            While i < a.Length AndAlso Char.IsLetter(a(i))
                col = col * 26 + (AscW(Char.ToUpperInvariant(a(i))) - 64)
                i += 1
            End While
            If col = 0 OrElse Not Integer.TryParse(a.Substring(i), row) Then Throw New COMException("'" & a & "' is not a cell address.")
        End Sub

        ''' <summary>
        ''' Protection is modelled by the one flag: ProtectContents is True exactly while
        ''' AllowDeletingRows is False, so setting that property directly protects or unprotects the
        ''' sheet, whereas in Excel it is read-only and separate.
        ''' </summary>
        Public ReadOnly Property ProtectContents As Boolean
            Get
                Return Protection.AllowDeletingRows = False
            End Get
        End Property

        Public ReadOnly Property Protection As New Protection

        Friend ReadOnly Property SheetPassword As String
            Get
                Return password
            End Get
        End Property

        Public Sub Protect(Optional Password As Object = Nothing)
            Me.password = If(Password Is Nothing, "", CStr(Password))
            Protection.AllowDeletingRows = False
        End Sub

        Public Sub Unprotect(Optional Password As Object = Nothing)
            If Not ProtectContents Then Return
            If If(Password Is Nothing, "", CStr(Password)) <> Me.password Then Throw New COMException("The password you supplied is not correct.")
            Me.password = ""
            Protection.AllowDeletingRows = True
        End Sub

        Friend Sub CheckWritable()
            If ProtectContents Then Throw New COMException("The cell or chart is on a protected sheet.")
        End Sub

        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return links
            End Get
        End Property

        ' Moves the sheet before Before, or after After, in its workbook.
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            ' With neither argument this does nothing, where Excel would move the sheet into a new
            ' workbook.
            Dim target As Worksheet = TryCast(If(TryCast(Before, Worksheet), After), Worksheet)
            If target Is Nothing OrElse target Is Me Then Return
            Dim list = book.Sheets.List
            list.Remove(Me)
            list.Insert(list.IndexOf(target) + If(TypeOf Before Is Worksheet, 0, 1), Me)
        End Sub

        Public Sub Activate()
            book.Sheets.Active = Me
            book.Activate()
        End Sub
    End Class

    Public Class Protection
        Public Property AllowDeletingRows As Boolean = True
    End Class

    Public Class Hyperlink
        Public Property Address As String
        Public Property SubAddress As String
        Public Property ScreenTip As String
        Public Property TextToDisplay As String
        Friend Row, Column As Integer
    End Class

    Public Class Hyperlinks

        Private ReadOnly sheet As Worksheet
        Friend ReadOnly List As New List(Of Hyperlink)

        Friend Sub New(sheet As Worksheet)
            Me.sheet = sheet
        End Sub

        ' Links the anchor's first cell to Address; the cell shows TextToDisplay, else the address.
        Public Function Add(Anchor As Object, Address As String, Optional SubAddress As Object = Nothing, Optional ScreenTip As Object = Nothing, Optional TextToDisplay As Object = Nothing) As Object
            Dim r As Range = CType(Anchor, Range)
            Dim h As New Hyperlink With {.Address = Address, .SubAddress = CStr(If(SubAddress, "")), .ScreenTip = CStr(If(ScreenTip, "")), .TextToDisplay = CStr(If(TextToDisplay, "")), .Row = r.Row, .Column = r.Column}
            List.RemoveAll(Function(x) x.Row = h.Row AndAlso x.Column = h.Column)
            List.Add(h)
            Dim shown As String = If(h.TextToDisplay <> "", h.TextToDisplay, Address)
            If h.TextToDisplay <> "" OrElse r.CellValue(h.Row, h.Column) Is Nothing Then r.SetCell(h.Row, h.Column, shown)
            Return h
        End Function
    End Class

End Namespace
