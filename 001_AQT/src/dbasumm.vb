' Lets the user turn an existing SQL query into a grouped summary query: either by regrouping its
' columns directly, or by summarizing its result set wrapped as a derived table. setvars must run
' first: it stores the database, the source SQL and the calling windows, parses the SQL into an
' aqtQB, sets up both grids and picks the mode. ChangeQueryType re-parses the SQL and fills xgsumm
' (group-by candidates) and xgstat (aggregate candidates). Each add, delete or reorder in lstsumm
' or lststat calls gensql, which rebuilds the aqtQB columns and writes the SQL to txtsql. That
' text drives the buttons and is what gets run, charted, copied or handed back to the SQL window.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Microsoft.Office.Interop

Friend Class dbasumm

    ''' <summary>
    ''' Set only by setvars; every grid, list and SQL-generation step reads it, so nothing works
    ''' before setvars runs.
    ''' </summary>
    Private db As AQTDatabase
    ''' <summary>
    ''' Query buffer: rebuilt by ChangeQueryType from the source SQL, then overwritten column by
    ''' column in gensql.
    ''' </summary>
    Private qb As aqtQB
    ''' <summary>
    ''' Source SQL passed to setvars; never changed here, so switching modes always restarts from
    ''' it.
    ''' </summary>
    Private querysql As String
    Private tabname As String
    Private summtype As String
    ''' <summary>
    ''' One combo control per grid, shared by all rows; the CurrentRowChanged handlers refill it
    ''' with build_func_xg for the current row's column type.
    ''' </summary>
    Private combsumm As Xceed.Editors.WinComboBox
    Private combstat As Xceed.Editors.WinComboBox


    ''' <summary>
    ''' Calling windows: btnrun reports through fsql when it is set, otherwise through ftab;
    ''' btnreturn creates fsql if it is Nothing.
    ''' </summary>
    Private fsql As dbasql
    Private ftab As dbatab
    ''' <summary>
    ''' True while rows are added in bulk, so the CurrentRowChanged handlers don't rebuild editors
    ''' for rows that are still being filled.
    ''' </summary>
    Dim GridLoading As Boolean = False
    Public button_id As String
    Private abortbutton As ToolStripButton


    ''' <summary>
    ''' Chart window, kept between clicks and recreated only once it has been disposed.
    ''' </summary>
    Dim ch As dbachart
    ''' <summary>
    ''' Computed by gensql; True once any stat column is numeric, is a count-style function or is
    ''' the Row_Count entry. btnchart refuses to chart without it.
    ''' </summary>
    Dim ok_to_chart As Boolean

    Private Sub dbasumm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initialise_form(Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' gensql empties txtsql while either list is empty, so through txtsql_TextChanged these
    ''' buttons stay disabled until both lists hold at least one item.
    ''' </summary>
    Private Sub Set_Buttons()
        Try

            If txtsql.Text = "" Then
                btnrun.Enabled = False
                btnchart.Enabled = False
                btnreturn.Enabled = False
                btncopy.Enabled = False
            Else
                btnrun.Enabled = True
                btnchart.Enabled = True
                btnreturn.Enabled = True
                btncopy.Enabled = True
            End If
            btnclose.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs after qb has been parsed from the original SQL, so GroupBy tells whether the source is
    ''' already a summary query. rb2 is hidden for simple non-grouped queries.
    ''' </summary>
    Private Sub build_cmbsumm()
        Try
            If qb.GroupBy = True Then
                rb1.Text = "Modify your Summary Query"
                rb2.Text = "Summarize the results of your Summary Query"
            Else
                rb1.Text = "Build Summary Query"
                rb2.Text = "Summarize the results of your Query"
                rb2.Visible = Not qb.IsSimpleQuery()
            End If

            ' Setting Checked to its current value raises no CheckedChanged, so when rb1 is
            ' already checked ChangeQueryType is called directly; otherwise checking rb1 reaches
            ' it through rb1_CheckedChanged.
            If rb1.Checked Then
                'calls gensql
                ChangeQueryType()
            Else
                rb1.Checked = True
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Must run before ChangeQueryType adds rows, because the rows copy their editors from the
    ''' DataRowTemplate set here.
    ''' </summary>
    Private Sub setup_grids()

        'Sets up column parameters of the xgsumm Grid

        Try
            GridLoading = True
            combsumm = New Xceed.Editors.WinComboBox
            combstat = New Xceed.Editors.WinComboBox

            grid_setup_xg(xgsumm, True, True, "simple")
            grid_setup_xg(xgstat, True, True, "simple")

            ' Four columns in both grids: display name, column type (hidden, used to pick
            ' functions and for the numeric filter), function and alias name.
            grid_setcols_xg(xgsumm, "Column,Coltype,Function,Name", "", False, "", "", "", True, "", False, "")
            grid_setcols_xg(xgstat, "Column,Coltype,Function,Name", "", False, "", "", "", True, "", False, "")

            With xgsumm 'gets first two columns non-editable
                .ReadOnly = False  ' always has to be true for editors to work
                .Columns(0).ReadOnly = True
                .SingleClickEdit = True
                .Columns(1).Visible = False
            End With

            With xgsumm.DataRowTemplate
                .Cells(2).CellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(combsumm)
            End With

            With xgstat 'gets first two columns non-editable
                .ReadOnly = False  ' always has to be true for editors to work
                .Columns(0).ReadOnly = True
                .SingleClickEdit = True
                .Columns(1).Visible = False
            End With

            With xgstat.DataRowTemplate

                .cells(2).cellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(combstat)

            End With
            GridLoading = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Hooked per cell in xgstat_GotFocus and xgstat_CurrentRowChanged. The SelectedValueChanged
    ''' subscription added here is removed in the matching deactivation, so one editing session
    ''' never stacks handlers on the shared combo.
    ''' </summary>
    Private Sub CellEditorManager_ActivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)

        Try
            'Whenever we have the combobox in the function cell of xgstat activated, it will open the dropdown
            If TypeOf e.Control Is Xceed.Editors.WinComboBox Then
                Dim combo As Xceed.Editors.WinComboBox = CType(e.Control, Xceed.Editors.WinComboBox)

                If combo.TextBoxArea.Text = "" Then
                    combo.OpenDropDown()
                End If
                AddHandler combo.SelectedValueChanged, AddressOf editor_TextChanged
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)

        Try
            If TypeOf e.Control Is Xceed.Editors.WinComboBox Then
                Dim combo As Xceed.Editors.WinComboBox = CType(e.Control, Xceed.Editors.WinComboBox)
                RemoveHandler combo.SelectedValueChanged, AddressOf editor_TextChanged
            End If
            ' Returns the cell to the editor it inherits from the row template;
            ' xgstat_CurrentRowChanged installs a freshly filled editor on the next row change.
            e.Cell.ResetCellEditorManager()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the alias in step with the chosen function while the combo is open. The function text
    ''' is passed through text_before on "(" and docase, then joined with "_Of_" and the row's
    ''' display name.
    ''' </summary>
    Private Sub editor_TextChanged(ByVal sender As Object, ByVal e As EventArgs)  'fired by the SelectedValueChanged event
        Try
            'Here we fill the column 'Name' of xgstat with the function name concatenated with the selected column name
            Dim dr As Xceed.Grid.DataRow = xgstat.CurrentRow
            If dr Is Nothing Then Exit Sub
            Dim combo As Xceed.Editors.WinComboBox = CType(sender, Xceed.Editors.WinComboBox)
            Dim funct As String = combo.TextBoxArea.Text
            funct = text_before(funct, "(")
            dr.cells(3).value = docase(funct, 3, False) & "_Of_" & dr.cells(0).value
            ' The Name column takes the width left after the Column and Function columns, minus 5
            ' pixels.
            xgstat.Columns.Item("Name").Width = xgstat.Width - xgstat.Columns(0).Width - xgstat.Columns(2).Width - 5
        Catch ex As Exception
            err_msg_simple("dbasumm > editor_TextChanged: ", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Both radio buttons' CheckedChanged events call this, so one toggle runs it twice; the second
    ''' run, with the final checked state, decides the result.
    ''' </summary>
    Private Sub ChangeQueryType()

        'This builds the grids.  Also calls gensql which builds the statement
        Dim sql As String
        Dim prentable As String
        Dim stdisp As String
        Dim qt As QTab
        Dim qtc As QTabCol
        Dim qc As QCol


        Try
            xgsumm.DataRows.Clear()
            xgstat.DataRows.Clear()
            lstsumm.Items.Clear()
            lststat.Items.Clear()


            If rb1.Checked = True Then
                sql = querysql
            ElseIf rb2.Checked = True Then
                ' Summarize mode wraps the whole query as derived table "a", so the grids list the
                ' result columns instead of the base-table columns.
                sql = "select * from (" & querysql & ") as a"
            Else
                Exit Sub
            End If

            ' A new buffer replaces the one built by setvars, so gensql starts from the columns of
            ' the SQL chosen above.
            qb = New aqtQB
            qb.InterpretSQL(db, sql, False)

            GridLoading = True

            ' First add the "Number of Rows"
            With xgstat.DataRows.AddNew
                .Cells(0).Value = "Number of Rows"
                ' Row 0 of xgstat is always this fixed count row; xgstat_CurrentRowChanged and
                ' chknum_CheckedChanged both skip index 0 because of it.
                .Cells(2).value = "count(*)"
                .Cells(3).value = "Row_Count"

                ' The function editor should be read only for the Count(*) row
                .Cells(2).ReadOnly = True

                .FitHeightToEditors = True
                .EndEdit()
            End With

            For Each qt In qb.QTabs
                ' With more than one table, each column is prefixed with its formatted correlation
                ' name, for example "a.amount" instead of "amount", so same-named columns stay
                ' distinct.
                If qb.QTabs.Count > 1 Then 'Multiple correlation names
                    prentable = qt.Correl_formatted & "."
                Else
                    prentable = ""
                End If
                For Each qtc In qt.Cols
                    stdisp = prentable & qtc.Colname
                    ' Add the column to xgsumm (the autocalc grid)
                    With xgsumm.DataRows.AddNew
                        .Cells(0).Value = stdisp
                        .Cells(1).value = qtc.coltype
                        ' The Tag carries the QTabCol, which btnadd1/btnadd2 pass to AQTSummCol so
                        ' gensql can rebuild the column from it.
                        .Tag = qtc
                        .FitHeightToEditors = True

                        .EndEdit()
                    End With

                    ' Add the column to xgstat (which will be the autocalced statistics)
                    With xgstat.DataRows.AddNew
                        .Cells(0).Value = stdisp
                        .Cells(1).value = qtc.coltype
                        .Tag = qtc
                        .FitHeightToEditors = True
                        .EndEdit()
                    End With


                Next qtc
            Next qt

            GridSetColWidth(xgsumm, 500, False, -1)
            GridSetColWidth(xgstat, 500, False, -1)


            ' Now get the GroupCol from any existing column
            If qb.GroupBy = True Then
                Dim AQTsc As AQTSummCol

                For Each qc In qb.GroupCols
                    AQTsc = New AQTSummCol(db, qc.TabCol)
                    AQTsc.func = qc.Func
                    AQTsc.aliasname = qc.asname
                    Dim it As New ListItemObj(qc.Expression, AQTsc)
                    lstsumm.Items.Add(it)
                Next

                For Each qc In qb.QCols
                    If qc.GroupOrder = 0 Then
                        AQTsc = New AQTSummCol(db, qc.TabCol)
                        AQTsc.func = qc.Func
                        AQTsc.aliasname = qc.asname
                        Dim listsumm As New ListItemObj(qc.Expression, AQTsc)
                        lststat.Items.Add(listsumm)
                    End If
                Next
            End If

            GridLoading = False
            ' With lists empty (ungrouped source) gensql only clears txtsql; otherwise it
            ' regenerates SQL from the seeded lists.
            gensql()

        Catch


        End Try

    End Sub

    Private Sub btncopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncopy.Click

        'Copy sql to clipboard
        Try
            Clipboard.Clear()
            clipboard_copy(txtsql.Text)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns the two lists into qb columns. lstsumm items become group columns numbered 1..n in
    ''' list order; lststat items are added to QCols and GroupCols. The generated text goes to
    ''' txtsql.
    ''' </summary>
    Private Sub gensql()

        'Generates the sql 

        Try

            ok_to_chart = False

            ' Needs at least one group column and one statistic; otherwise txtsql is emptied,
            ' which disables the action buttons.
            If lstsumm.Items.Count = 0 Or lststat.Items.Count = 0 Then
                txtsql.Text = ""
                Exit Sub
            End If

            qb.QCols.Clear()

            ' This is to keep the qb from trying to generate the impliedjoins
            qb.Qopt.qual = True
            Dim indx As Int16
            indx = 0
            ' List order is the group order, so moving items up or down changes GroupOrder and the
            ' generated SQL.
            For Each it1 As ListItemObj In lstsumm.Items
                indx += 1
                Dim AQTsc As AQTSummCol = CType(it1.Data, AQTSummCol)
                Dim qc As New QCol(qb)
                qc.TabCol = AQTsc.tabcol
                qc.Func = AQTsc.func
                qc.asname = AQTsc.aliasname
                qc.GroupOrder = indx
                qb.QCols.Add(qc)
            Next

            For Each it2 As ListItemObj In lststat.Items
                Dim qc As New QCol(qb)
                ' Items built by this form hold AQTSummCol; any other data is treated as a bare
                ' function string with no table column.
                If TypeOf it2.Data Is AQTSummCol Then
                    Dim AQTsc As AQTSummCol = CType(it2.Data, AQTSummCol)
                    qc.TabCol = AQTsc.tabcol
                    qc.Func = AQTsc.func
                    qc.asname = AQTsc.aliasname

                    ' If this column is Numeric
                    If Not AQTsc.tabcol Is Nothing Then

                        ' col_type2 maps the column type for this database group; "N" marks a
                        ' numeric column that can be charted.
                        If col_type2(db.db_group, AQTsc.tabcol.coltype) = "N" Then
                            ok_to_chart = True
                        End If
                    Else
                        If AQTsc.func.StartsWith("count") Then ' if Count(*) type function then set that to true
                            ok_to_chart = True
                        End If
                    End If
                Else
                    qc.TabCol = Nothing
                    qc.Func = it2.Data.ToString
                    ok_to_chart = True 'No Need to check as only count (Row_Count) each time
                End If

                qb.QCols.Add(qc)
                qb.GroupCols.Add(qc)

            Next

            ' When we did qb.Groupcols.add above it set qb.groupby to true
            qb.GroupBy = True

            txtsql.Text = qb.GenSQL(db, "")

        Catch ex As Exception
            err_msg_simple("gensql", ex.Message, "")
        End Try

    End Sub
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Hands the generated SQL to the SQL window, obtaining one from dbamdi when none was supplied,
    ''' and closes this form.
    ''' </summary>
    Private Sub btnreturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnreturn.Click

        If fsql Is Nothing Then fsql = dbamdi.getsqlform(False, True)
        fsql.setvars(txtsql.Text, db, "", "", "", "", "", False, False, True, 0, False, True)
        fsql.build_table_list(True, False, False, False, False)
        fsql.Focus()
        Me.Close()

    End Sub
    ''' <summary>
    ''' A blank function is accepted here, so a plain column becomes a group column; the function
    ''' and alias come from cells 2 and 3.
    ''' </summary>
    Private Sub btnadd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnadd1.Click
        Try
            Dim colexpr As String = ""

            Dim dr As Xceed.Grid.DataRow = xgsumm.CurrentRow ' gets the selected column only once cell selection is enabled
            If dr Is Nothing Then Exit Sub
            Dim s1 As String = get_colexpression_from_grid(dr, colexpr)

            Dim AQTsumm As New AQTSummCol(db, dr.Tag)
            AQTsumm.func = dr.cells(2).value
            AQTsumm.aliasname = dr.cells(3).value
            Dim listsumm As New ListItemObj(s1, AQTsumm)

            lstsumm.Items.Add(listsumm)
            gensql()

        Catch ex As Exception
            err_msg_simple("btnadd1", ex.Message, "")
        End Try

    End Sub
    ''' <summary>
    ''' Returns the display text for a list item: the column name (raw for a QCol tag, otherwise
    ''' passed through format_col_name), wrapped by replace_colon with the function when one is set.
    ''' colexpr receives that text without the alias; the return value adds " as " plus the
    ''' formatted alias when cell 3 is not empty.
    ''' </summary>
    Private Function get_colexpression_from_grid(ByVal dr As Xceed.Grid.DataRow, ByRef colexpr As String) As String
        Dim f1 As String = dr.Cells(2).Value 'funct
        Dim s1 As String
        If f1 Is Nothing Then f1 = ""

        If TypeOf dr.Tag Is QCol Then
            s1 = dr.Cells(0).Value 'name col
            If f1 <> "" Then
                s1 = replace_colon(f1, s1)
            End If

        Else ' This is a TabCol
            Dim colname As String = dr.cells(0).value.ToString
            s1 = format_col_name(db, colname, False, False)
            If f1 <> "" Then s1 = replace_colon(f1, s1)
        End If


        colexpr = s1

        If dr.Cells.Count > 3 Then
            If dr.Cells(3).value <> "" Then
                s1 &= " as " & format_col_name(db, dr.cells(3).Value, True, False)
            End If
        End If

        Return s1
    End Function

    Private Sub btnadd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnadd2.Click
        Dim colexpr As String = ""
        Dim s1 As String
        Try

            ' Unlike btnadd1, a statistic needs a function, so an empty Function cell stops the
            ' add with a message.
            Dim dr As Xceed.Grid.DataRow = xgstat.CurrentRow ' gets the selected column only once cell selection is enabled
            If dr Is Nothing Then Exit Sub
            ' We test on the function below as it must have been left blank and
            ' the xgstat cell editor won't let us end editing unless it is set.
            If dr.Cells(2).Value = "" Then
                MsgBox("You need to specify a Function for the column", vbInformation)
                Exit Sub
            End If

            s1 = get_colexpression_from_grid(dr, colexpr)

            Dim AQTsc As New AQTSummCol(db, dr.Tag)
            AQTsc.func = dr.cells(2).value
            AQTsc.aliasname = dr.cells(3).value
            Dim it As New ListItemObj(s1, AQTsc)
            lststat.Items.Add(it)
            gensql()

        Catch ex As Exception
            err_msg_simple("btnadd2", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Deleting regenerates the SQL; removing the last item of either list empties txtsql.
    ''' </summary>
    Private Sub btndel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndel1.Click
        Try
            lstsumm.Items.Remove(lstsumm.SelectedItem)
            gensql()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btndel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndel2.Click
        Try
            lststat.Items.Remove(lststat.SelectedItem)
            gensql()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub xgsumm_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles xgsumm.MouseDoubleClick
        btnadd1_Click(Nothing, Nothing)
    End Sub
    Private Sub xgstat_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xgstat.GotFocus

        ' Removing before adding keeps one subscription per event on the current row's editor
        ' manager; RemoveHandler does nothing when no handler is attached.
        If Not (xgstat.CurrentRow Is Nothing) Then
            RemoveHandler xgstat.DataRows.Item(xgstat.DataRows.IndexOf(xgstat.CurrentRow)).Cells("Function").CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
            RemoveHandler xgstat.DataRows.Item(xgstat.DataRows.IndexOf(xgstat.CurrentRow)).Cells("Function").CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
            AddHandler xgstat.DataRows.Item(xgstat.DataRows.IndexOf(xgstat.CurrentRow)).Cells("Function").CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
            AddHandler xgstat.DataRows.Item(xgstat.DataRows.IndexOf(xgstat.CurrentRow)).Cells("Function").CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl
        End If
    End Sub
    Private Sub xgstat_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles xgstat.MouseDoubleClick
        btnadd2_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' With the box checked, only rows whose type col_type2 maps to "N" stay visible. Row 0 (Number
    ''' of Rows) is skipped in the loop and forced visible afterwards.
    ''' </summary>
    Private Sub chknum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chknum.CheckedChanged

        Try
            Dim b As Boolean
            Dim dr As Xceed.Grid.DataRow
            b = chknum.Checked
            For Each dr In xgstat.DataRows 'loops through the collection of Datarows
                If dr.Index <> 0 Then 'To avoid the special row in 'xgstat'
                    If b Then
                        dr.Visible = col_type2(db.db_group, dr.cells(1).value) = "N"
                    Else
                        dr.Visible = True
                    End If
                End If
            Next
            If xgstat.DataRows.Count > 0 Then
                xgstat.DataRows.Item(0).Visible = True
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Builds an alias from the current xgsumm row's function and cell 1, joined with "Of".
    ''' </summary>
    Private Sub combstat_SelectedItemChanged()

        'Fills in the default 'as' column with 'funct of <colname>
        Try

            Dim dr As Xceed.Grid.DataRow = xgsumm.CurrentRow
            If dr Is Nothing Then Exit Sub
            Dim funct As String = dr.cells(2).value
            funct = text_before(funct, "(")
            dr.cells(3).value = docase(funct, 3, False) & "Of" & dr.cells(1).value
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Executes the generated SQL through do_sql_new, reporting on the calling window's status
    ''' control. When neither window is set, only the empty message reaches stat.
    ''' </summary>
    Private Sub btnrun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnrun.Click
        Try
            Dim affected As Boolean = False
            Dim message As String = ""
            Dim rowcount As Integer = 0

            If fsql IsNot Nothing Then

                Dim req As New AQTQueryReq
                req.sql_window = fsql
                do_sql_new(db, txtsql.Text, opt.maxrows(db), opt.maxcol(db), Nothing, "S", affected, message, rowcount, False, _
                    fsql.statsql, fsql.comabort, Nothing, False, False, True, False, True, _
                    fsql, Nothing, False, False, 1, False, 1, False, False, False, False, True, _
                    False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, req, "")
                fsql.statsql.Text = message
            ElseIf ftab IsNot Nothing Then

                do_sql_new(db, txtsql.Text, opt.maxrows(db), opt.maxcol(db), Nothing, "S", affected, message, rowcount, False, _
                    ftab.ToolStripStatusLabel1, Nothing, Nothing, False, False, True, False, True, _
                    fsql, Nothing, False, False, 1, False, 1, False, False, False, False, True, _
                    False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, Nothing, Nothing, "")
                ftab.ToolStripStatusLabel1.Text = message
            End If
            stat.Text = message

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moving items reorders the list only and does not call gensql; the SQL changes on the next
    ''' add or delete.
    ''' </summary>
    Private Sub btnup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnup1.Click
        Try
            ListItemMoveUp(lstsumm)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnd1.Click
        Try
            ListItemMoveDown(lstsumm)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnup2.Click
        Try
            ListItemMoveUp(lststat)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnd2.Click
        Try
            ListItemMoveDown(lststat)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the item above the selection to just below it, then removes the original. Example
    ''' [x0,x1,x2] with index 1 selected: insert x0 at 2 gives [x0,x1,x0,x2], RemoveAt(0) gives
    ''' [x1,x0,x2].
    ''' </summary>
    Private Sub ListItemMoveUp(ByVal lst As ListBox)
        Try
            If lst.SelectedIndex > 0 Then
                Dim a As Integer
                Dim b As Integer = lst.SelectedIndex
                a = b - 1
                lst.Items.Insert(b + 1, lst.Items(a))
                lst.Items.RemoveAt(a)
            End If
        Catch ex As Exception
            err_msg_simple("dbasumm > ListItemMoveUp: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the item below the selection to the selected index, then removes the original, now
    ''' one place further down. Example [x0,x1,x2] with index 1 selected: insert x2 at 1 gives
    ''' [x0,x2,x1,x2], RemoveAt(3) gives [x0,x2,x1].
    ''' </summary>
    Private Sub ListItemMoveDown(ByVal lst As ListBox)
        Dim a As Integer
        Try
            If lst.SelectedIndex = -1 Then Exit Sub

            If lst.SelectedIndex <> (lst.Items.Count - 1) Then
                Dim b As Integer = lst.SelectedIndex
                a = b + 1
                lst.Items.Insert(b, lst.Items(a))
                lst.Items.RemoveAt(a + 1)

            End If
        Catch ex As Exception
            err_msg_simple("dbasumm > ListItemMoveDown: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Splits the form height between the two group boxes and the width 60/40 between grids and
    ''' lists. Example: height 640 gives height1 = 200 and xgstat height 150; a group box width of
    ''' 645 gives width1 = 500, grids 300 wide and lists 200 wide.
    ''' </summary>
    Private Sub dbasumm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim width1 As Integer
        Dim height1 As Integer
        Dim gap As Integer

        Try
            ' A 450 minimum keeps height1 at least 105, so the grid height (height1 - 50) stays
            ' positive.
            If Me.Height < 450 Then Me.Height = 450
            height1 = (Me.Height - 240) / 2
            gbyGroupCols.Height = height1
            gpbStats.Top = gbyGroupCols.Top + gbyGroupCols.Height + 10
            gpbStats.Height = height1
            xgstat.Height = height1 - 50
            chknum.Top = height1 - 25
            width1 = gpbStats.Width - 145
            ' At a width of 200 or less the horizontal layout is left as it is; only the list
            ' heights are synced.
            If width1 > 200 Then
                gap = width1 * 0.6
                xgsumm.Width = gap
                xgstat.Width = gap
                gap = xgsumm.Left + gap + 10
                btnadd1.Left = gap
                btnadd2.Left = gap
                gap = gap + btnadd1.Width + 10
                lstsumm.Left = gap
                lststat.Left = gap
                lstsumm.Width = width1 * 0.4
                lststat.Width = width1 * 0.4
            End If


            lststat.Height = xgstat.Height
            lstsumm.Height = xgsumm.Height
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchart.Click
        Try
            ' ok_to_chart reflects the lists at the last gensql call, so it matches the SQL now in
            ' txtsql.
            If ok_to_chart = False Then
                MsgBox("Your Summary Query cannot be charted as it does not contain a numeric column")
                Exit Sub
            End If

            Dim sql As String = txtsql.Text
            Dim query_info As query_info = Nothing
            init_query_info_type(query_info)
            splitsql_queryinfo(db, sql, query_info, False, False)

            ' The chart is set up for the first table that splitsql_queryinfo finds in the
            ' generated SQL.
            Dim tabname As String = query_info.tab1
            Dim needs_new_chart As Boolean = False

            If ch Is Nothing Then
                needs_new_chart = True
            ElseIf ch.IsDisposed Then
                needs_new_chart = True
            End If

            If needs_new_chart Then
                ch = New dbachart
                ch.db = db
                ch.xg = Nothing
                ch.setvars(tabname, "", sql, True, db, "", button_id, "", "", False)

            End If
            ch.Show()
            ' The lstsumm count tells the chart how many leading columns are group columns; the
            ' rest are statistics.
            ch.setcols(sql, lstsumm.Items.Count)
            Me.BringToFront()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub xgstat_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgstat.CurrentRowChanged

        Dim tp As String
        Dim dr As Xceed.Grid.DataRow
        Try
            ' Row 0 is the fixed count(*) row, so it keeps its read-only function cell and gets no
            ' function editor.
            If GridLoading Then Exit Sub
            If xgstat.CurrentRow Is Nothing Then Exit Sub
            If xgstat.DataRows.IndexOf(xgstat.CurrentRow) = 0 Then Exit Sub

            dr = xgstat.CurrentRow
            If dr Is Nothing Then Exit Sub

            tp = dr.cells(1).value

            ' Refills the shared combstat with functions valid for this row's column type, then
            ' gives the Function cell a new editor over it.
            build_func_xg(db, combstat, tp, True, "", False)
            dr.cells(2).cellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(combstat)
            AddHandler xgstat.DataRows.Item(xgstat.DataRows.IndexOf(xgstat.CurrentRow)).Cells("Function").CellEditorManager.ActivatingControl, AddressOf CellEditorManager_ActivatingControl
            AddHandler xgstat.DataRows.Item(xgstat.DataRows.IndexOf(xgstat.CurrentRow)).Cells("Function").CellEditorManager.DeactivatingControl, AddressOf CellEditorManager_DeactivatingControl

        Catch ex As Exception
            err_msg_simple("dbasumm > xgstat_CurrentRowChanged: ", ex.Message, "")
        End Try

    End Sub

    Private Sub xgsumm_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgsumm.CurrentRowChanged
        Dim tp As String
        Dim dr As Xceed.Grid.DataRow
        Try
            If GridLoading Then Exit Sub
            dr = xgsumm.CurrentRow
            If dr Is Nothing Then Exit Sub
            tp = dr.cells(1).value
            ' Unlike xgstat, the xgsumm editor only opens its dropdown and resets on deactivation;
            ' it doesn't update the alias.
            build_func_xg(db, combsumm, tp, False, "", True)
            dr.cells(2).cellEditorManager = New Xceed.Grid.Editors.ComboBoxEditor(combsumm)
            AddHandler xgsumm.DataRows.Item(xgsumm.DataRows.IndexOf(xgsumm.CurrentRow)).Cells("Function").CellEditorManager.ActivatingControl, AddressOf OpenDropDown
            AddHandler xgsumm.DataRows.Item(xgsumm.DataRows.IndexOf(xgsumm.CurrentRow)).Cells("Function").CellEditorManager.DeactivatingControl, AddressOf xgsumm_CellEditorManager_DeactivatingControl
        Catch ex As Exception
            err_msg_simple("dbasumm > xgsumm_CurrentRowChanged: ", ex.Message, "")
        End Try
    End Sub
    Private Sub OpenDropDown(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)
        Try
            ' Whenever we have the combobox in the function cell of xgsumm activated it will open the dropdown

            If TypeOf e.Control Is Xceed.Editors.WinComboBox Then
                Dim combo As Xceed.Editors.WinComboBox = CType(e.Control, Xceed.Editors.WinComboBox)

                If combo.TextBoxArea.Text = "" Then
                    combo.OpenDropDown()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub xgsumm_CellEditorManager_DeactivatingControl(ByVal sender As Object, ByVal e As Xceed.Grid.Editors.CellEditorEventArgs)

        Try
            e.Cell.ResetCellEditorManager()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtsql_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsql.TextChanged
        Try

            Set_Buttons()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb1.CheckedChanged
        ChangeQueryType()
    End Sub

    Private Sub rb2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb2.CheckedChanged
        ChangeQueryType()
    End Sub
    ''' <summary>
    ''' The designer components must exist before setvars touches the grids and lists.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ok_to_chart = False
    End Sub
    Public Sub setvars(ByVal indb As AQTDatabase, ByVal query_sql As String, ByVal sqlform As dbasql, _
    ByVal dbatabform As dbatab, ByVal abort_button As ToolStripButton)
        Try

            db = indb
            querysql = query_sql
            fsql = sqlform
            ftab = dbatabform
            abortbutton = abort_button

            'Builds Query Buffer
            qb = New aqtQB
            ' Parsed before setup_grids and build_cmbsumm, because build_cmbsumm reads qb.GroupBy
            ' and qb.IsSimpleQuery.
            qb.InterpretSQL(db, querysql, False)
            setup_grids()
            build_cmbsumm()
            ' Applies the numeric-only filter to the freshly filled xgstat rows according to the
            ' checkbox's current state.
            chknum_CheckedChanged(Nothing, Nothing)
            Set_Buttons()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnhelp.Click
        Dim Keyword As Integer = 1413 'this is the number in list of keywords that corresponds to the topic being searched for in the html
        show_help(Keyword)

    End Sub
End Class
