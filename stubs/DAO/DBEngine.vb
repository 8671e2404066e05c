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
            ws.Add(New Workspace)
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

        Default Public ReadOnly Property Item(index As Integer) As Workspace
            Get
                If index >= 0 AndAlso index < list.Count Then Return list(index)
                Throw New COMException("Item not found in this collection.", &H800A0CC1)
            End Get
        End Property
    End Class

    Public Class Workspace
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

        Default Public ReadOnly Property Item(name As String) As QueryDef
            Get
                Dim q = list.Find(Function(x) String.Compare(x.Name, name, True) = 0)
                If q IsNot Nothing Then Return q
                Throw New COMException("Item not found in this collection.", &H800A0CC1)
            End Get
        End Property
    End Class

    Public Class QueryDef
        Public Property Name As String
        Public Property SQL As String
    End Class

End Namespace
