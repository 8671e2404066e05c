''' <summary>
''' Orders FilterInfo items for a filter list: the AnyValue entry sorts before everything, then the
''' NullValue entry, then all others by DisplayText, compared case-insensitively with
''' CaseInsensitiveComparer. Two AnyValue entries, or two NullValue entries, compare as equal.
''' Compare throws ArgumentException if either argument is not a FilterInfo, and that includes
''' Nothing. For example, entries with the texts "beta" and "Alpha" plus a NullValue key sort as
''' NullValue, "Alpha", "beta", since "alpha" precedes "beta" regardless of case.
''' </summary>
Friend Class FilterInfoComparer
    Implements IComparer


    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements IComparer.Compare

        Dim xInfo As FilterInfo = DirectCast(IIf(TypeOf x Is FilterInfo, x, Nothing), FilterInfo)
        Dim yInfo As FilterInfo = DirectCast(IIf(TypeOf y Is FilterInfo, y, Nothing), FilterInfo)

        If (xInfo Is Nothing) OrElse (yInfo Is Nothing) Then
            Throw New ArgumentException("An attempt was made to compare two objects when one of them was not a FilterInfo.")
        End If


        Dim xKey As FilterKey = xInfo.Key
        Dim yKey As FilterKey = yInfo.Key

        ' Compare the filter keys.

        If (xKey.FilterKeyType = FilterKeyType.AnyValue) Then
            ' The "Any" entry is always first.
            If (yKey.FilterKeyType = FilterKeyType.AnyValue) Then
                Return 0
            Else
                Return -1
            End If
        Else
            If (yKey.FilterKeyType = FilterKeyType.AnyValue) Then
                Return 1
            End If
        End If

        If (xKey.FilterKeyType = FilterKeyType.NullValue) Then
            ' The "Null" entry is always second.
            If (yKey.FilterKeyType = FilterKeyType.NullValue) Then
                Return 0
            Else
                Return -1
            End If
        Else
            If (yKey.FilterKeyType = FilterKeyType.NullValue) Then
                Return 1
            End If
        End If


        ' Use case-insensitive string comparisons.
        Dim icc As New CaseInsensitiveComparer()
        Return icc.Compare(xInfo.DisplayText, yInfo.DisplayText)

    End Function

End Class
