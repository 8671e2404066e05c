' Handles grouping, editing and highlighting behaviour for the form's Xceed grids. Group helpers
' walk the group tree recursively to expand or collapse groups, either every group or only those
' grouped by one column. They also read the collapse state of groups grouped by one column. Row
' edits are committed in EndingEdit through xgdata_UpdateRow. EndingEdit stores a cancel flag in
' CancelEdit, which ValidationError then reads. Changed cells are shown in light green by
' comparing each cell's Tag with its Value through CellValueToString.
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.Information
Imports Microsoft.VisualBasic.Collection
Imports System.Math
Imports System.Type
Imports Microsoft.VisualBasic.Compatibility
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports System.Management
Imports aqtdbinterface


Partial Friend Class dbadata

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changes every subgroup at every depth but not the group passed in. Any exception is
    ''' swallowed, which silently stops the rest of the walk.
    ''' </summary>
    Public Sub GroupExpandCollapseAll(ByVal g As Group, ByVal collapse As Boolean)
        Try
            For Each g2 As Group In g.Groups
                If collapse Then
                    g2.Collapse()
                Else
                    g2.Expand()
                End If
                GroupExpandCollapseAll(g2, collapse)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menexp3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menexp3.Click
        GroupExpandCollapse(False, True)
    End Sub

    ''' <summary>
    ''' Only subgroups whose GroupByRowTitle equals colname change, but recursion enters every
    ''' subgroup, so matching groups below non-matching parents are still reached.
    ''' </summary>
    Public Sub GroupExpandCollapseAll(ByVal g As Group, ByVal collapse As Boolean, ByVal colname As String)
        Try
            For Each g2 As Group In g.Groups
                If g2.GroupByRowTitle = colname Then
                    If collapse Then
                        g2.Collapse()
                    Else
                        g2.Expand()
                    End If
                End If
                GroupExpandCollapseAll(g2, collapse, colname)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Follows only the first subgroup at each level and returns the Collapsed state of the first
    ''' match. With no match, no subgroups or an exception, the default False is returned.
    ''' </summary>
    Public Function is_group_collapsed(ByVal g As Group, ByVal colname As String) As Boolean
        Try
            If g.GroupByRowTitle = colname Then
                Return g.Collapsed
            Else
                If g.Groups.Count > 0 Then
                    Return is_group_collapsed(g.Groups(0), colname)
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    Public Sub setup_conrel_menu()
        Dim x As ToolStripItem, enb As Boolean
        ' Every ConRel item is enabled only when xgRel has data rows. The new and refresh items
        ' are then re-enabled so they stay usable on an empty grid.
        enb = xgRel.DataRows.Count > 0
        For Each x In ConRel.Items
            x.Enabled = enb
        Next
        menrelnew.Enabled = True
        menrelref.Enabled = True
    End Sub

    Private Sub dataRowTemplate1_EndingEdit(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dataRowTemplate1.EndingEdit
        Dim cancelIt As Boolean
        Try
            ' The update is skipped while fetching, outside update mode, during a paste, for
            ' untagged rows or rows whose tag gives "*", and while the form is closing.
            If fetching_data Then Exit Sub
            If Not upd_mode Or PasteRows Then Exit Sub
            If Not TypeOf sender Is Xceed.Grid.DataRow Then Exit Sub
            Dim dr As Xceed.Grid.DataRow = CType(sender, Xceed.Grid.DataRow)
            If dr Is Nothing Then Exit Sub
            If dr.Tag Is Nothing Then Exit Sub
            If obj_value(dr.Tag) = "*" Then Exit Sub
            If CloseForm Then Exit Sub
            ' On failure, the cancelIt flag set by xgdata_UpdateRow is kept in CancelEdit, and
            ' ValidationError uses it to decide whether the edit itself is discarded.
            If Not xgdata_UpdateRow(dr, cancelIt) Then
                CancelEdit = cancelIt
                e.Cancel = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dataRowTemplate1_ValidationError(ByVal sender As Object, ByVal e As Xceed.Grid.RowValidationErrorEventArgs) Handles dataRowTemplate1.ValidationError
        e.CancelEdit = CancelEdit
    End Sub


    Public Function CellValueToString(ByVal o As Object) As String
        Dim d As Date
        ' Nothing maps to "aqtnull", so a null Tag and a null Value compare equal but neither
        ' matches an empty string. Dates use db.dformat, so two dates differing only in parts that
        ' format omits compare equal.
        If o Is Nothing Then Return "aqtnull"
        If TypeOf o Is Date Then
            d = CType(o, Date)
            Return d.ToString(db.dformat)
        Else
            Return o.ToString
        End If
    End Function
    Private Class collist_type
        Public colname As String
        Public shown_Renamed As Boolean
    End Class

    Public Sub edit_set_cell_colours(ByVal dr As Xceed.Grid.DataRow)
        Dim c As Xceed.Grid.Cell
        Try
            If Not dr Is Nothing Then
                ' An exception in any cell stops colouring of the remaining cells.
                For Each c In dr.Cells
                    edit_set_cell_colour(c)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub edit_reset_cell_colors(ByVal dr As Xceed.Grid.DataRow)
        Dim c As Xceed.Grid.Cell
        Try
            If Not dr Is Nothing Then
                For Each c In dr.Cells
                    c.ResetBackColor()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub edit_set_cell_colour(ByVal c As Cell)
        ' For example, Tag 5 and Value 6 give "5" and "6", so the cell turns LightGreen. Editing
        ' the value back to 5 resets the colour.
        If CellValueToString(c.Tag) <> CellValueToString(c.Value) Then
            c.BackColor = Color.LightGreen
        Else
            c.ResetBackColor()
        End If
    End Sub

    Private Sub mencolexp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mencolexp.Click
        Dim co As Column, ci As aqtcolinfo
        Try
            ' Title switching is refused for a retrieved query or with no connection. splitup_sql
            ' runs first when the SQL has not yet been split.
            If dbadata_retrieved Then
                MsgBox("This cannot be done for a Retrieved Query")
                Exit Sub
            End If
            If db Is Nothing Then
                MsgBox("Function not available.There is no connection to the database")
                Exit Sub
            End If
            If Not sql_done_split Then splitup_sql()
            'should we be showing the column names and values or fieldnames and fieldtitles?
            For Each co In xgData.Columns
                ci = CType(co.Tag, aqtcolinfo)
                If Not ci Is Nothing Then
                    ' When checked, the title comes from ci.Tag, otherwise from ci.colname.
                    ' Columns without an aqtcolinfo tag keep their titles.
                    If mencolexp.Checked Then
                        co.Title = CStr((ci.Tag))
                    Else
                        co.Title = ci.colname
                    End If
                End If
            Next

            ' Widths are recalculated after the titles change, limited by opt.maxwidth(db).
            GridSetColWidthH(xgData, opt.maxwidth(db))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mencellhigh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mencellhigh.Click
        Try
            ' This form is assigned to dbacellhigh.f before the dialog is shown modally.
            dbacellhigh.f = Me
            dbacellhigh.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SetCellHigh(ByVal cellhigh As Collection, ByVal cellhigh_onlyshow As Boolean)
        ' Only stores the settings and passes them to gridsel. Nothing is drawn until
        ' ApplyCellHigh runs.
        cellhighlights = cellhigh
        cellhighlight_onlyshow = cellhigh_onlyshow
        gridsel.SetCellHigh(cellhighlights)
    End Sub

    Public Function ApplyCellHigh() As Long
        ' The wait cursor is shown while GridHighlightCells runs over xgData, and its Long result
        ' is returned.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ApplyCellHigh = GridHighlightCells(xgData, cellhighlights,
        cellhighlight_onlyshow)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Function

    Private Sub menshowanother_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menshowanother.Click
        ShowHideRows(3)
    End Sub
End Class
