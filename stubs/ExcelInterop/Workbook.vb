' Stand-in for Microsoft.Office.Interop.Excel's Workbook and Sheets, written from the program's
' calls (see Application.vb): a workbook holds its sheets in memory and is read from and saved to
' its file through NPOI.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Sheets are kept only in memory and reach a file only through Save or SaveAs, which hand the
    ''' work to WorkbookFile.
    ''' </summary>
    Public Class Workbook
        Private ReadOnly xlApp As Application
        Private ReadOnly sheetList As Sheets
        Private bookName As String
        Private fullPath As String
        Friend IsReadOnly As Boolean

        Friend Sub New(app As Application, name As String, path As String)
            xlApp = app
            bookName = name
            fullPath = path
            sheetList = New Sheets(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return xlApp
            End Get
        End Property

        Friend ReadOnly Property Name As String
            Get
                Return bookName
            End Get
        End Property

        ' The path of the file, or the name alone while the workbook has never been saved.
        Public ReadOnly Property FullName As String
            Get
                Return If(fullPath = "", bookName, fullPath)
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return sheetList
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return sheetList.Active
            End Get
        End Property

        Public Sub Activate()
            xlApp.Workbooks.Active = Me
        End Sub

        Public Sub Save()
            If fullPath = "" Then Throw New COMException("The workbook " & bookName & " has no file yet: use SaveAs.")
            If IsReadOnly Then Throw New COMException("'" & bookName & "' is read-only.")
            WorkbookFile.Save(Me, fullPath, Nothing)
        End Sub

        Public Sub SaveAs(Filename As Object, Optional FileFormat As Object = Nothing)
            Dim full As String = System.IO.Path.GetFullPath(CStr(Filename))
            WorkbookFile.Save(Me, full, FileFormat)
            fullPath = full
            bookName = System.IO.Path.GetFileName(full)
            IsReadOnly = False
        End Sub

        ' Closes without saving.
        Public Sub Close()
            xlApp.Workbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly book As Workbook
        Friend ReadOnly List As New List(Of Worksheet)
        Friend Active As Worksheet

        Friend Sub New(book As Workbook)
            Me.book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Object
            Get
                If TypeOf index Is String Then
                    For Each s In List
                        If String.Compare(s.Name, CStr(index), True) = 0 Then Return s
                    Next
                    Throw New COMException("No worksheet named " & CStr(index))
                End If
                Return List(CInt(index) - 1)
            End Get
        End Property

        ' A new sheet goes before the active one (at the end when there is none) and becomes active.
        Public Function Add() As Object
            Dim n As Integer = List.Count + 1
            While List.Exists(Function(s) String.Compare(s.Name, "Sheet" & n, True) = 0)
                n += 1
            End While
            Dim ws As New Worksheet(book, "Sheet" & n)
            Dim at As Integer = If(Active Is Nothing, List.Count, List.IndexOf(Active))
            List.Insert(at, ws)
            Active = ws
            Return ws
        End Function

        Friend Function AddLast(name As String) As Worksheet
            Dim ws As New Worksheet(book, name)
            List.Add(ws)
            If Active Is Nothing Then Active = ws
            Return ws
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
