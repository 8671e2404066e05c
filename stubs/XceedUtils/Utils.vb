' Stand-in for the Xceed Utils helper collections (namespace Xceed.Utils.Collections), written
' from the program's calls: the grid's row lists are cast to ListBase for their Count, and the
' grid's sorted row list is a SortedList searched with IndexOf.
Namespace Xceed.Utils.Collections

    ''' <summary>A read-only list of objects; derived lists fill it through InnerList.</summary>
    Public Class ListBase
        Inherits System.Collections.CollectionBase
    End Class

    ''' <summary>A list of items in their sorted order.</summary>
    Public Class SortedList
        Inherits ListBase

        Public Sub New()
        End Sub

        Public Sub New(ByVal items As IEnumerable)
            For Each o In items
                InnerList.Add(o)
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return InnerList(index)
            End Get
        End Property

        Public Function IndexOf(ByVal item As Object) As Integer
            Return InnerList.IndexOf(item)
        End Function
    End Class

End Namespace
