' Maps display text to codes and back through a list of pairs, searched in the order they were
' added.
Option Explicit On
Friend Class aqtxref
    Public items As New Collection
    Public Sub additem(ByVal text As String, ByVal code As String)
        Dim newitem As New aqtxref_item
        newitem.text = text
        newitem.code = code
        ' Duplicate texts or codes are accepted, and the first match added wins on lookup.
        items.Add(newitem)
    End Sub
    Public Function GetText(ByVal code As String) As String
        Dim x As New aqtxref_item
        GetText = ""
        For Each x In items
            If x.code = code Then
                GetText = x.text
                Exit Function
            End If
        Next
        ' An unmatched code that begins with "obj" is returned as its own text. Any other
        ' unmatched code gives "".
        If code.StartsWith("obj") Then GetText = code
    End Function
    Public Function GetCode(ByVal text As String) As String
        Dim x As New aqtxref_item
        GetCode = ""
        ' A Nothing text gives "" rather than reaching the StartsWith call.
        If text Is Nothing Then
            GetCode = ""
        Else
            For Each x In items
                If x.text = text Then
                    GetCode = x.code
                    Exit Function
                End If
            Next
            ' This mirrors GetText: unmatched text beginning with "obj" comes back unchanged as
            ' the code.
            If text.StartsWith("obj") Then GetCode = text
        End If
    End Function
End Class

Friend Class aqtxref_item
    Public text As String
    Public code As String
End Class
