''' <summary>
''' Dialog for editing a list of cell-highlight rules, where each grid row holds a column, an
''' operator, a value and a colour sample; it reads and writes the rules through the owning dbadata
''' object.
''' </summary>
Friend Class dbacellhigh
    ''' <summary>
    ''' Must be set before the form loads, because Load reads f.cellhighlights and f.xgData, and
    ''' applying calls back into f.
    ''' </summary>
    Public f As dbadata
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub
    Private Sub dbacellhigh_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid is set up before it is loaded, because load_grid writes into cells by column
        ' index and needs those four columns to exist.
        Call initialise_form(Me)
        Call setup_grid()
        Call load_grid(f.cellhighlights)
    End Sub

    Private Sub setup_grid()
        Try
            With xg
                Call grid_setup_xg(xg, True, True, "simple")
                ' Column 3 holds no real data; its cell colours carry the highlight colours, and
                ' its text is only a sample.
                Call grid_setcols_xg(xg, "Column,Operator,Value,Color", "150,80,100,80", False, "s,s,s,s", "t,t,t,t", "f,f,f,t", True, "", False, "")
                .SingleClickEdit = True
                Call Grid_Add_Numbers(xg)

                ' The column picker is filled from the titles of the data grid's columns, so it
                ' offers only columns that exist in f.xgData when the form opens.
                Dim cel As New Xceed.Grid.Editors.ComboBoxEditor
                Dim c As Xceed.Grid.Column
                For Each c In f.xgData.Columns
                    cel.Items.Add(c.Title)
                Next
                xg.Columns(0).CellEditorManager = cel
                cel.TemplateControl.DropDownSize = New Size(150, 250)
                xg.Columns(0).ReadOnly = False

                Dim cel2 As New Xceed.Grid.Editors.ComboBoxEditor
                cel2.Items.Add("Contains")
                cel2.Items.Add("StartsWith")
                cel2.Items.Add("=")
                cel2.Items.Add(">")
                cel2.Items.Add("<")
                cel2.Items.Add("<>")
                cel2.Items.Add("<=")
                cel2.Items.Add(">=")
                xg.Columns(1).CellEditorManager = cel2
                cel2.TemplateControl.DropDownSize = New Size(80, 150)
                xg.Columns(1).CellEditorDisplayConditions = Xceed.Grid.CellEditorDisplayConditions.CellIsCurrent
                xg.Columns(1).ReadOnly = False

                .RowSelectorPane.Visible = True
                ' With the insertion row hidden, new rows come only from AddNewRows and AddNewRow,
                ' which the form calls after loading, after a delete and from Button2.
                InsertionRow1.Visible = False

                GridSetHotStyle(xg)
            End With
        Catch ex As Exception
            Call err_msg_simple("dbacellhigh > Setup_grid: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch, one row per aqtcellhigh with the rule kept in the row's Tag,
    ''' then adds three blank rows. A Nothing collection yields just the three blank rows, and any
    ''' error is silently ignored.
    ''' </summary>
    Public Sub load_grid(ByVal cellhigh As Collection)
        Try
            xg.DataRows.Clear()

            If Not cellhigh Is Nothing Then
                For Each c As aqtcellhigh In cellhigh
                    With xg.DataRows.AddNew
                        .Tag = c
                        .Cells(0).Value = c.colname
                        .Cells(1).Value = c.colop
                        .Cells(2).Value = c.colvalue
                        ' Colours are stored as the colour-sample cell's own back and fore
                        ' colours, which is where SaveData and CellMouseDown read and write them.
                        .Cells(3).BackColor = c.highlight_color_back
                        .Cells(3).ForeColor = c.highlight_color_fore
                        .MinHeight = 20
                        .EndEdit()
                    End With
                Next
            End If

            Call AddNewRows()
        Catch ex As Exception
        End Try

    End Sub
    Private Sub AddNewRows()
        Dim i As Int16
        For i = 1 To 3
            Call AddNewRow()
        Next
    End Sub
    Private Sub AddNewRow()
        Try
            With xg.DataRows.AddNew
                ' Cells are set to empty strings, not left as Nothing, so SaveData can call Trim
                ' on them and treat the row as blank.
                .Cells(0).Value = ""
                .Cells(1).Value = ""
                .Cells(2).Value = ""
                .MinHeight = 20
                .EndEdit()
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new collection from the grid in row order, so the order set with the up and down
    ''' buttons is the order the rules are saved in.
    ''' </summary>
    Public Function SaveData() As Collection
        Dim ret As New Collection, ch As aqtcellhigh
        For Each d As Xceed.Grid.DataRow In xg.DataRows
            ' A row is kept only if it has both a column and an operator, while the value may be
            ' blank. For example, a row with column "Name" and no operator is dropped.
            If d.Cells(0).Value.Trim <> "" And d.Cells(1).Value.trim <> "" Then
                ch = New aqtcellhigh
                ch.colname = d.Cells(0).Value
                ch.colop = d.Cells(1).Value
                ch.colvalue = d.Cells(2).Value
                ch.highlight_color_fore = d.Cells(3).ForeColor
                ch.highlight_color_back = d.Cells(3).BackColor
                ret.Add(ch)
            End If
        Next
        Return ret
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Call ApplyHigh()
        Me.Close()
    End Sub

    Private Sub btnapply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnapply.Click
        Call ApplyHigh()
    End Sub
    Private Sub CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Attached only to cells 1 to 3 in xg_AddingDataRow, so sender is always one of those
            ' grid cells.
            Dim c As Xceed.Grid.Cell = CType(sender, Xceed.Grid.Cell)
            Dim d As Xceed.Grid.DataRow = c.ParentRow
            Dim i As Int16 = c.ParentColumn.Index

            If i = 3 Then
                statmsg.Text = "Note: left-click for background color, right-click for foreground color"
                ' A left click edits the background colour; any other button edits the foreground
                ' colour. The dialog starts from the cell's current colour.
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    cd.Color = c.BackColor
                    cd.ShowDialog()
                    c.BackColor = cd.Color
                Else
                    cd.Color = c.ForeColor
                    cd.ShowDialog()
                    c.ForeColor = cd.Color
                End If
            Else
                statmsg.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ApplyHigh()
        ' Saves the grid as a collection, hands it to f together with the show checkbox, then
        ' reports the count returned by f.ApplyCellHigh.
        f.SetCellHigh(SaveData, chkshow.Checked)
        statmsg.Text = "Applying....."
        statmsg.Text = format_word("cell", f.ApplyCellHigh, False) & " highlighted"
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        AddNewRows()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' The deleted row is replaced by a blank one, so the number of rows stays the same.
            If xg.CurrentRow Is Nothing = False Then
                xg.CurrentRow.Remove()
                AddNewRow()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnup.Click
        MoveDownUp(True)
    End Sub
    ''' <summary>
    ''' Swaps the text and colours of all four cells with the neighbouring row rather than moving
    ''' the row itself, so the row Tags stay in place. For example, current row 2 moving up swaps
    ''' with row 1, while row 0 moving up does nothing.
    ''' </summary>
    Private Sub MoveDownUp(ByVal moveup As Boolean)
        Try
            Dim d As Xceed.Grid.DataRow = xg.CurrentRow
            Dim dother As Xceed.Grid.DataRow = Nothing
            If d Is Nothing Then Exit Sub
            If moveup = True Then
                If d.Index > 0 Then
                    dother = xg.DataRows(d.Index - 1)
                End If
            Else
                If d.Index < xg.DataRows.Count - 1 Then
                    dother = xg.DataRows(d.Index + 1)
                End If
            End If
            If dother Is Nothing Then Exit Sub

            Dim i As Int16
            For i = 0 To 3
                Dim s As String
                Dim fore As Color
                Dim back As Color
                s = d.Cells(i).Value
                fore = d.Cells(i).ForeColor
                back = d.Cells(i).BackColor
                d.Cells(i).Value = dother.Cells(i).Value
                d.Cells(i).ForeColor = dother.Cells(i).ForeColor
                d.Cells(i).BackColor = dother.Cells(i).BackColor
                dother.Cells(i).Value = s
                dother.Cells(i).ForeColor = fore
                dother.Cells(i).BackColor = back
            Next
            ' Moving the current row along with the swapped contents lets repeated clicks keep
            ' moving the same rule.
            xg.CurrentRow = dother
        Catch ex As Exception
        End Try

    End Sub
    Private Sub btndown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndown.Click
        MoveDownUp(False)
    End Sub

    Private Sub xg_AddingDataRow(ByVal sender As Object, ByVal e As Xceed.Grid.AddingDataRowEventArgs) Handles xg.AddingDataRow
        Dim d As Xceed.Grid.DataRow = e.DataRow
        ' A new row with no sample text gets "Sample" in black on yellow, so every rule starts
        ' with visible highlight colours.
        If d.Cells(3).Value = "" Then
            d.Cells(3).Value = "Sample"
            d.Cells(3).BackColor = Color.Yellow
            d.Cells(3).ForeColor = Color.Black
        End If

        ' The column picker, cell 0, gets no mouse handler; only cells 1 to 3 update the status
        ' text, and only cell 3 opens the colour dialog.
        AddHandler d.Cells(1).MouseDown, AddressOf CellMouseDown
        AddHandler d.Cells(2).MouseDown, AddressOf CellMouseDown
        AddHandler d.Cells(3).MouseDown, AddressOf CellMouseDown

    End Sub

    Private Sub btnhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnhelp.Click
        Call show_help(1593)
    End Sub
End Class
