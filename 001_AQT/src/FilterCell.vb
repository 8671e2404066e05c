Imports Xceed.Grid

''' <summary>
''' A cell of the filter row. Its value is the FilterKey picked from its drop-down, which lists
''' "( any )", "( null )" when the column holds nulls, and each distinct value of the column.
''' </summary>
Friend Class FilterCell
    Inherits Cell

    Public Sub New()
        Me.CellEditorManager = New FilterEditor
        m_value = FilterKey.AnyKey
    End Sub

    ' Refills the drop-down from the column's data rows, keeping the chosen key when it is still
    ' there and going back to "( any )" otherwise.
    Public Sub FillFilterList()
        If Me.GridControl Is Nothing Then Exit Sub
        Dim infos As New ArrayList
        Dim seen As New Hashtable
        infos.Add(New FilterInfo(FilterKey.AnyKey, FilterKey.AnyKey.ToString, Nothing))
        For Each r As Xceed.Grid.DataRow In Me.GridControl.DataRows
            Dim dcell As Cell = r.Cells(Me.FieldName)
            If dcell Is Nothing Then Continue For
            Dim key As FilterKey
            If dcell.Value Is Nothing OrElse IsDBNull(dcell.Value) Then
                key = FilterKey.NullKey
            Else
                key = New FilterKey(FilterKeyType.TrueValue, dcell.Value)
            End If
            If Not seen.ContainsKey(key) Then
                seen.Add(key, True)
                If key Is FilterKey.NullKey Then
                    infos.Add(New FilterInfo(key, key.ToString, Nothing))
                Else
                    infos.Add(New FilterInfo(key, dcell))
                End If
            End If
        Next
        infos.Sort(New FilterInfoComparer)

        Dim combo As Xceed.Editors.WinComboBox = CType(Me.CellEditorManager, FilterEditor).TemplateControl
        combo.Items.Clear()
        For Each info As FilterInfo In infos
            combo.Items.Add(info.Key, info.DisplayText)
        Next
        If Not seen.ContainsKey(Me.Value) Then Me.Value = FilterKey.AnyKey
    End Sub

    ' True when a data cell of this column is shown under the chosen key.
    Public Function Passes(ByVal dcell As Cell) As Boolean
        Dim key As FilterKey = TryCast(Me.Value, FilterKey)
        If key Is Nothing OrElse key.FilterKeyType = FilterKeyType.AnyValue OrElse dcell Is Nothing Then Return True
        Dim v As Object = dcell.Value
        If key.FilterKeyType = FilterKeyType.NullValue Then Return v Is Nothing OrElse IsDBNull(v)
        Return key.Equals(New FilterKey(FilterKeyType.TrueValue, v))
    End Function

End Class
