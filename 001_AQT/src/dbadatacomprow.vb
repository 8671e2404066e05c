' Shows one row from each of two compared grids side by side, with one line per column holding the
' column title, the value from xg1 and the value from xg2. On load it picks the current data row
' of xg1, or row 0, and load_grid builds the view for that index in both grids. The two grids are
' matched by position, so the same rowno is read from each. The previous and next buttons use
' get_next_row to move to another visible row, or to another row whose status is not "ok". The
' resync SQL stored in the xg1 row's tag can be shown in a message box or run against db.
' Double-clicking a line opens a detailed comparison of its two values.
Imports Xceed.Grid
Imports Xceed.Grid.Collections

Class dbadatacomprow
    ''' <summary>
    ''' The load handler reads xg1 and xg2 directly and load_grid indexes both, so they must be set
    ''' before the form is shown; msg(0) and msg(1) become the titles of the two value columns.
    ''' </summary>
    Public xg1, xg2 As GridControl
    Public msg(1) As String
    Public db As AQTDatabase

    ''' <summary>
    ''' Index of the displayed row in xg1.DataRows, and the same index is used for xg2; the
    ''' navigation handlers change it only after get_next_row finds a different row.
    ''' </summary>
    Dim rowno As Integer


    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        Me.Close()

    End Sub

    Private Sub dbadatacomprow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        window_savepos_simple(Me, 3, 39)
    End Sub

    Private Sub dbadatacomprow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        initialise_form(Me)
        window_setpos_simple(Me, 3, 39, "CompRow")
        setup_grid()

        ' A missing current row or a TextRow cannot be cast to DataRow for IndexOf, so both fall
        ' back to the first row.
        If xg1.CurrentRow Is Nothing Or TypeOf (xg1.CurrentRow) Is TextRow Then
            rowno = 0
        Else
            rowno = CType(xg1.DataRows, ReadOnlyDataRowList).IndexOf(CType(xg1.CurrentRow, DataRow))
        End If

        load_grid(rowno)


        GridSetColWidth(xg, 300)
    End Sub

    Private Sub setup_grid()
        Try
            grid_setup_xg(xg, True, True, "row")

            ' Builds three string columns with widths 150, 80 and 100: the column name, then one
            ' column for each compared side.
            grid_setcols_xg(xg, "Column," & msg(0) & "," & msg(1), "150,80,100", False, "s,s,s")

            ' Fixing the first column keeps the column names in view while the value columns
            ' scroll horizontally.
            xg.Columns(0).Fixed = True
            xg.Columns(0).BackColor = Color.FromArgb(&HD6, &HDB, &HE7)

            xg.RowSelectorPane.Visible = True
            CType(xg.RowSelectorPane, Xceed.Grid.GroupMargin).Width = 30
            ' Rows grow from 20 up to 100 pixels so that long values wrap over several lines.
            CType(xg.DataRowTemplate, Xceed.Grid.Row).MinHeight = 20

            CType(xg.DataRowTemplate, Xceed.Grid.Row).MaxHeight = 100
            CType(xg.DataRowTemplate, Xceed.Grid.Row).AutoHeightMode = Xceed.Grid.AutoHeightMode.MultipleLines

            GridSetHotStyle(xg)

        Catch ex As Exception
            err_msg_simple("dbacellhigh > Setup_grid: ", ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Cell 0 of an xg1 row holds the row status in its tag and is not shown as data. The xg1 cell
    ''' i lines up with xg2 cell i-1 and with xg1 column title i. For example, if row1 has 5 cells
    ''' and row2 has 4, cnt is 5 and i runs from 1 to 4. The xg1 cells 1 to 4 are then paired with
    ''' xg2 cells 0 to 3.
    ''' </summary>
    Private Sub load_grid(ByVal rowno As Integer)
        Try

            Dim row1, row2 As DataRow

            'leave xg1 and xg2 unchanged - so we can resync
            If rowno >= 0 And rowno < xg1.DataRows.Count Then
                row1 = xg1.DataRows(rowno)
            Else
                row1 = Nothing
            End If
            If rowno >= 0 And rowno < xg2.DataRows.Count Then
                row2 = xg2.DataRows(rowno)
            Else
                row2 = Nothing
            End If

            Dim cnt As Integer

            ' If neither grid has a row at this index, the view is left as it was.
            If row1 Is Nothing Then
                If row2 Is Nothing Then Exit Sub
                cnt = CType(row2, CellRow).Cells.Count
            Else
                If row2 Is Nothing Then
                    cnt = CType(row1, CellRow).Cells.Count
                Else
                    Dim c1, c2 As Int16

                    c1 = CShort(CType(row1, CellRow).Cells.Count)
                    c2 = CShort(CType(row2, CellRow).Cells.Count)
                    ' cnt is the larger of the two cell counts, so the side with more cells
                    ' decides how many lines are built.
                    cnt = maxI(c1, c2)

                End If
            End If


            xg.DataRows.Clear()

            Dim irow As Short = 0

            For i As Short = 1 To CShort(cnt - 1)
                Dim row As DataRow = xg.DataRows.AddNew

                ' Once i is past the end of row1, the title is taken from xg2, shifted by one to
                ' match its cell offset.
                If i < CType(row1, CellRow).Cells.Count Then
                    CType(row, CellRow).Cells(0).Value = xg1.Columns(i).Title
                Else
                    CType(row, CellRow).Cells(0).Value = xg2.Columns(i - 1).Title
                End If

                If i < CType(row1, CellRow).Cells.Count Then CType(row, CellRow).Cells(1).Value = CType(row1, CellRow).Cells(i).Value
                If row2 IsNot Nothing AndAlso i <= CType(row2, CellRow).Cells.Count Then CType(row, CellRow).Cells(2).Value = CType(row2, CellRow).Cells(i - 1).Value

                Dim diff As Boolean
                ' A "diff" tag on the xg1 cell marks a changed value, and both sides are
                ' highlighted yellow; otherwise both sides go back to the default colour.
                If i < CType(row1, CellRow).Cells.Count Then
                    diff = (CType(row1, CellRow).Cells(i).Tag = "diff")
                Else
                    diff = False
                End If

                If diff Then
                    CType(row, CellRow).Cells(1).BackColor = System.Drawing.Color.Yellow
                    CType(row, CellRow).Cells(2).BackColor = System.Drawing.Color.Yellow
                Else
                    CType(row, CellRow).Cells(1).ResetBackColor()
                    CType(row, CellRow).Cells(2).ResetBackColor()
                End If

                ' A side that has no cell for this line is greyed out. This is applied after the
                ' yellow or default colour, so grey takes precedence.
                If i >= CType(row1, CellRow).Cells.Count Then
                    CType(row, CellRow).Cells(1).BackColor = System.Drawing.Color.FromArgb(&HEA, &HEA, &HEA)
                End If
                If row2 Is Nothing OrElse i > CType(row2, CellRow).Cells.Count Then
                    CType(row, CellRow).Cells(2).BackColor = System.Drawing.Color.FromArgb(&HEA, &HEA, &HEA)
                End If

                CType(row, CellRow).EndEdit()
                row = Nothing
            Next

            ' The row's tag carries the resync SQL. When it is present, the resync and show
            ' buttons are enabled, and the tag is copied to btnresync for their handlers to use.
            Dim diff1 As Boolean = (CType(row1, GridElement).Tag IsNot Nothing)

            btnresync.Enabled = diff1
            btnresync.Tag = CType(row1, GridElement).Tag

            btnsho.Enabled = diff1

            Dim msg As String

            msg = "Row " & CType(rowno + 1, String) & " of " & xg1.DataRows.Count & ". "

            Dim s As String
            s = CType(CType(row1, CellRow).Cells(0), GridElement).Tag

            ' Builds the status message from the status tag on cell 0. Any tag other than the four
            ' listed leaves only the "Row n of m." text.
            Select Case s
                Case "ok"
                    msg = msg & "Rows are the same"
                Case "notok"
                    msg = msg & "Rows are different"
                Case "tab1"
                    msg = msg & "Row is in table1 but not in table2"
                Case "tab2"
                    msg = msg & "Row is in table2 but not in table1"
            End Select

            statmsg.Text = msg

        Catch ex As Exception
            err_msg_simple("load_grid", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Steps one row at a time in the requested direction and skips hidden rows. When diffrow is
    ''' set it also skips rows whose status tag is "ok". If it runs past either end, it returns the
    ''' starting rowno, and callers treat that as "no further row". For example, with rowno 3 going
    ''' forward, a hidden row 4 and a visible row 5, the result is 5.
    ''' </summary>
    Private Function get_next_row(ByVal rowno As Integer, ByVal forward As Boolean, ByVal diffrow As Boolean) As Integer
        Dim row As DataRow

        Dim r As Integer = rowno

        Do While True
            If forward Then
                r += 1
            Else
                r = r - 1
            End If
            If r < 0 Or r >= xg1.DataRows.Count Then
                get_next_row = rowno
                Exit Do
            Else
                If CType(xg1.DataRows(r), GridElement).Visible = True Then
                    If diffrow Then
                        row = xg1.DataRows(r)
                        If CType(row, CellRow).Cells(0).Tag <> "ok" Then
                            get_next_row = r
                            Exit Do
                        End If
                    Else
                        get_next_row = r
                        Exit Do
                    End If
                End If
            End If
        Loop

    End Function

    Private Sub btnprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprev.Click
        Dim i As Integer = get_next_row(rowno, False, False)
        ' Both previous buttons stay enabled only while there is a lower index to move to.
        btnprevD.Enabled = (i > 0)

        btnprev.Enabled = (i > 0)
        If i = rowno Then
            btnprev.Enabled = False
            btnprevD.Enabled = False
        Else
            ' Moving back means a forward row now exists, so the next buttons are enabled again.
            btnnext.Enabled = True
            btnnextD.Enabled = True
            rowno = i
            load_grid(rowno)
        End If

    End Sub

    Private Sub btnnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnnext.Click
        Dim i As Integer = get_next_row(rowno, True, False)
        ' Both next buttons stay enabled only while the new index is below the last row of xg1.
        btnnextD.Enabled = (i < xg1.DataRows.Count - 1)
        btnnext.Enabled = (i < xg1.DataRows.Count - 1)
        If i = rowno Then
            btnnext.Enabled = False
            btnnextD.Enabled = False
        Else
            btnprev.Enabled = True
            btnprevD.Enabled = True
            rowno = i
            load_grid(rowno)
        End If

    End Sub

    Private Sub btnsho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsho.Click
        Try
            If db Is Nothing Then

            Else
                Dim s As String
                s = CType(btnresync.Tag, String)

                ' Statements in the tag are separated by Chr(1); turning these into line breaks
                ' shows one statement per line.
                s = Replace(s, Chr(1), vbCrLf)


                msg_box(s, Me, "Resyncronisation SQL. Note: this will run against " & db.Name, True)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnresync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnresync.Click
        ' The statements are split on the same Chr(1) separator. An empty list does nothing, a
        ' single statement runs directly, and several are handed to dbalog.
        Dim coll As Collection = splitup_line_coll(CStr(btnresync.Tag), Chr(1), True, False)

        Dim sqlerror As String = ""

        If coll.Count = 0 Then

        ElseIf coll.Count = 1 Then

            Dim r As Integer
            Dim s As Boolean
            ' Runs the statement against db with that database's maxrows and maxcol options, and
            ' reports success or the SQL error text in the status bar.
            do_sql_new(db, CStr(coll(1)), opt.maxrows.Item(db), opt.maxcol.Item(db), Nothing, "N", s, sqlerror, r)

            If s Then
                statmsg.Text = "SQL run OK"
            Else
                statmsg.Text = "SQL failed: " & vbCrLf & sqlerror
            End If

        Else
            ' Copies the statements into the shared words array and sets words_count. It then sets
            ' dbalog's mode and target database before calling loadgrid_xg and showing the form.
            For i As Int16 = 1 To CType(coll.Count, Int16)
                words(i) = CStr(coll(i))
            Next
            words_count = CType(coll.Count, Int16)

            dbalog_file = False
            dbalog_run = True
            dbalog.dbasql_called = Nothing
            dbalog.syntaxonly = False
            dbalog.smode = "S"
            dbalog.db = db
            dbalog.from_admtab = False

            dbalog.loadgrid_xg(";", False, False)

            dbalog.Show()
        End If

    End Sub

    Private Sub xg_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xg.CurrentRowChanged
        Try
            Dim row As DataRow
            Dim s1, s2 As String

            statmsg.Text = ""

            row = CType(xg.CurrentRow, DataRow)
            If Not row Is Nothing Then
                s1 = CStr(row.Cells(1).Value)
                s2 = CStr(row.Cells(2).Value)
                ' Values longer than 100 characters, or values that isaqtfile accepts, are hard to
                ' read in the grid, so the status bar points to the double-click view.
                If Len(s1) > 100 Or Len(s2) > 100 Or isaqtfile(s1) Or isaqtfile(s2) Then
                    statmsg.Text = "Double-click to see the values in detail"
                End If

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub xg_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles xg.MouseDoubleClick
        Dim row As DataRow = CType(xg.CurrentRow, DataRow)

        If row Is Nothing Then Exit Sub

        ' Passes both sides of the current line, together with the matchcase setting from
        ' datacomp_options, to the modal detail comparison.
        dbadatacompval.setvars(CStr(row.Cells(1).Value), CStr(row.Cells(2).Value))
        dbadatacompval.compare_case = datacomp_options.matchcase

        dbadatacompval.ShowDialog()


    End Sub

    Private Sub btnprevD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprevD.Click
        Try
            ' Same as the previous button, but it stops only on rows whose status is not "ok".
            Dim i As Integer = get_next_row(rowno, False, True)
            btnprevD.Enabled = (i > 0)
            btnprev.Enabled = (i > 0)
            If i = rowno Then
                btnprevD.Enabled = False
            Else
                btnnext.Enabled = True
                btnnextD.Enabled = True
                rowno = i
                load_grid(rowno)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnnextD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnnextD.Click
        Try
            ' Same as the next button, but it stops only on rows whose status is not "ok".
            Dim i As Integer = get_next_row(rowno, True, True)
            btnnextD.Enabled = (i < xg1.DataRows.Count - 1)
            btnnext.Enabled = (i < xg1.DataRows.Count - 1)
            If i = rowno Then
                btnnextD.Enabled = False
            Else
                btnprev.Enabled = True
                btnprevD.Enabled = True
                rowno = i
                load_grid(rowno)
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
