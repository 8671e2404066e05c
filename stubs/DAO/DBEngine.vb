' Stand-in for DAO (the Jet/ACE database engine's automation interface), written from the
' program's calls: DBEngine.Workspaces(0).OpenDatabase(file, exclusive, readOnly, connect), then
' QueryDefs(name).SQL, Close. The engine itself, which reads Access files, is not on this machine
' and is not rebuilt: opening a file that is there raises the engine's absence as an error, as
' DAO raises its own errors (3024 for a file that is not found), and the caller's error path runs.
Imports System.Runtime.InteropServices

Namespace DAO

    Public Class DBEngine
        Private ReadOnly ws As New Workspaces

        Public Sub New()
            ws.Add(New Workspace("#Default Workspace#"))
        End Sub

        Public ReadOnly Property Workspaces As Workspaces
            Get
                Return ws
            End Get
        End Property
    End Class

    Public Class Workspaces
        Private ReadOnly list As New List(Of Workspace)

        Friend Sub Add(w As Workspace)
            list.Add(w)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Workspace
            Get
                If TypeOf index Is String Then
                    Dim w = list.Find(Function(x) String.Compare(x.Name, CStr(index), True) = 0)
                    If w IsNot Nothing Then Return w
                ElseIf CInt(index) >= 0 AndAlso CInt(index) < list.Count Then
                    Return list(CInt(index))
                End If
                Throw New COMException("Item not found in this collection.", &H800A0CC1)
            End Get
        End Property
    End Class

    Public Class Workspace
        Private ReadOnly wsName As String

        Friend Sub New(name As String)
            wsName = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return wsName
            End Get
        End Property

        Public Function OpenDatabase(Name As String, Optional Options As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Connect As Object = Nothing) As Database
            If Not System.IO.File.Exists(Name) Then Throw New COMException("Could not find file '" & Name & "'.", &H800A0BD0)
            Throw New COMException("Cannot open '" & Name & "': the Microsoft Access database engine (DAO) is not installed on this machine.", &H800A0D0F)
        End Function

        Public Sub Close()
        End Sub
    End Class

    ' A database that OpenDatabase would return: its saved queries.
    Public Class Database
        Private ReadOnly defs As New QueryDefs

        Public ReadOnly Property QueryDefs As QueryDefs
            Get
                Return defs
            End Get
        End Property

        Public Sub Close()
        End Sub
    End Class

    Public Class QueryDefs
        Private ReadOnly list As New List(Of QueryDef)

        Default Public ReadOnly Property Item(index As Object) As QueryDef
            Get
                If TypeOf index Is String Then
                    Dim q = list.Find(Function(x) String.Compare(x.Name, CStr(index), True) = 0)
                    If q IsNot Nothing Then Return q
                ElseIf CInt(index) >= 0 AndAlso CInt(index) < list.Count Then
                    Return list(CInt(index))
                End If
                Throw New COMException("Item not found in this collection.", &H800A0CC1)
            End Get
        End Property
    End Class

    Public Class QueryDef
        Public Property Name As String
        Public Property SQL As String
    End Class

End Namespace
