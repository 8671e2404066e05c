Partial Friend Class dbagui
    ' Whether seltabs already holds the builder's tables for the statement types of the Options tab.
    Private seltabs_done As Boolean

    ''' <summary>
    ''' Puts the query builder's tables into seltabs(1..seltabsnum), for the statement types
    ''' (INSERT, UPDATE, CREATE VIEW...) that name a table.
    ''' </summary>
    Private Sub get_selected_tables()
        Dim i As Short = 0
        For Each qt As QTab In QB.QTabs
            If qt.IsExpression Then Continue For
            If i >= UBound(seltabs) Then Exit For
            i += 1
            If seltabs(i) Is Nothing Then seltabs(i) = New seltab_type
            seltabs(i).Name = qt.TabName
            seltabs(i).tabname = qt.TabName
            seltabs(i).tabname_quoted = qt.tabname_quoted
            seltabs(i).Schema = qt.Schema
            seltabs(i).dbs = qt.dbname
            seltabs(i).tabnum = i
        Next
        seltabsnum = i
    End Sub

    ''' <summary>
    ''' The query builder's tab 5. The window has tabs 0 to 4 only, so there is nothing to build.
    ''' </summary>
    Private Sub build_wizbox()
    End Sub
End Class
