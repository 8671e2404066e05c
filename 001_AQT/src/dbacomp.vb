' Compares the columns of two tables side by side in the grid xgcomp, with five columns for each
' table and a final Compare column. The shared comp object holds both tables' database, schema,
' name and the compare-by mode, and get_cols reads the column lists into tabinfo slots. Every
' action that changes the pair runs set_caption, get_cols and then Do_Compare, in that order:
' picking a database, picking a table, stepping to the previous or next pair, or changing the
' compare-by option. Previous and next step through the rows of comp.xg, skipping rows that lack a
' table name.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Xceed.Grid
Friend Class dbacomp
    Inherits System.Windows.Forms.Form
    'Used to compare the columns of two tables together.

    'holding the slot number for the table data
    Private slotno1 As Short
    ''' <summary>
    ''' A slot number of 0 means get_colinfo did not find the table, and the column count for that
    ''' side is then 0.
    ''' </summary>
    Private slotno2 As Short
    Private numcols1 As Short 'number of columns and indexes into the columns array
    Private numcols2 As Short
    Private order1() As Short 'order of columns to be displayed on screen (for sorting)
    Private order2() As Short
    ''' <summary>
    ''' The larger of the two column counts, so both order arrays are built with the same length.
    ''' </summary>
    Private numrows As Short
    ''' <summary>
    ''' True while get_cols runs; previous and next do nothing while it is set.
    ''' </summary>
    Private getting_cols As Boolean
    Private rowno As Integer 'row number of current row being compared
    ''' <summary>
    ''' Created only at the end of form load; select-all, copy and cell-change handling all use it.
    ''' </summary>
    Private gridsel As GridSelection
    ''' <summary>
    ''' Set while Do_Compare fills the grid, so cell changes raised by the fill do not start or
    ''' extend a selection.
    ''' </summary>
    Private loading_grid As Boolean

    ''' <summary>
    ''' Clears the grid and hands both tables, plus compareby = 0 as a Boolean, to
    ''' do_tables_compare_Net, which fills xgcomp; the Finally block restores the cursor and clears
    ''' loading_grid even if the compare throws.
    ''' </summary>
    Private Sub Do_Compare()
        Try
            loading_grid = True
            Cursor.Current = Cursors.WaitCursor
            xgcomp.DataRows.Clear()
            Call do_tables_compare_Net(comp.db1, comp.schema1, comp.db2, comp.schema2, _
                    comp.tabname1, comp.tabname2, comp.dbname2, comp.compareby = 0, _
                    xgcomp, comabort, ToolStripStatusLabel1, False, "")
        Catch ex As Exception
            err_msg_simple("dbacomp > Do_Compare: ", ex.Message, "")
        Finally
            Cursor.Current = Cursors.Default
            loading_grid = False
        End Try
    End Sub


    ''' <summary>
    ''' Exchange sort of the order indices 1..cols_cnt by column name, case-insensitive
    ''' (CompareMethod.Text); only order is permuted and tabinfo is untouched. Example: names C,A,B
    ''' with order 1,2,3 become 2,1,3, then 2,3,1, which reads A,B,C. Index 0 is never used, and
    ''' order must have at least cols_cnt+1 entries, as reset_sort provides.
    ''' </summary>
    Private Sub do_sort(ByRef slotno As Short, ByRef order() As Short)
        Dim temp, i, j, cols_cnt As Short
        Dim coltypei, coltypej As column_type
        Try
            cols_cnt = CShort(tabinfo(slotno).cols.Count)
            For i = 1 To cols_cnt - 1
                For j = i + 1 To cols_cnt
                    coltypei = CType(tabinfo(slotno).cols(order(i)), column_type)
                    coltypej = CType(tabinfo(slotno).cols(order(j)), column_type)
                    If StrComp(coltypei.Name, coltypej.Name, CompareMethod.Text) > 0 Then
                        temp = order(i)
                        order(i) = order(j)
                        order(j) = temp
                    End If
                Next j
            Next i
        Catch ex As Exception
            err_msg_simple("dbacomp > do_sort: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads both tables' columns into tabinfo slots, sets the counts and the "Not found" or
    ''' column-count labels, then rebuilds the display order. Any error jumps to err_renamed, which
    ''' reports it and still clears getting_cols.
    ''' </summary>
    Private Sub get_cols()
        On Error GoTo err_renamed
        getting_cols = True
        slotno1 = get_colinfo(comp.db1, "", comp.schema1, comp.tabname1, "", "", "", ToolStripStatusLabel1, comabort, True, False, False, "", Nothing, False, "T", True, "") 'GET THE COLUMN DETAILS
        slotno2 = get_colinfo(comp.db2, "", comp.schema2, comp.tabname2, comp.dbname2, "", "", ToolStripStatusLabel1, comabort, True, False, False, "", Nothing, False, "T", True, "") 'GET THE COLUMN DETAILS
        'use 0 if the table not found
        If slotno1 > 0 Then
            ' cols.Count is narrowed to Short, so a count above 32767 would overflow here.
            numcols1 = CShort(tabinfo(slotno1).cols.Count)
        Else
            numcols1 = 0
        End If
        If slotno2 > 0 Then
            numcols2 = CShort(tabinfo(slotno2).cols.Count)
        Else
            numcols2 = 0
        End If

        ' Example: 5 columns against 8 gives numrows 8, and reset_sort then sizes both order
        ' arrays from 8.
        numrows = maxI(numcols1, numcols2)

        If numcols1 = 0 Then
            lblinfo1.Text = "Not found"
        Else
            lblinfo1.Text = format_word("col", CInt(numcols1), False)
        End If

        If numcols2 = 0 Then
            lblinfo2.Text = "Not found"
        Else
            lblinfo2.Text = format_word("col", CInt(numcols2), False)
        End If
        'reset the sort order
        reset_sort(slotno:=slotno1, order:=order1)
        ' Both arrays are rebuilt from numrows, not from each table's own count.
        reset_sort(slotno2, order:=order2)
        'sort 
        If comp.compareby = 1 Then
            ' Compare-by 1 sorts each side by column name; otherwise order stays 1..n, which is
            ' the table's own column order.
            If numcols1 > 0 Then Call do_sort(slotno1, order1)
            If numcols2 > 0 Then Call do_sort(slotno2, order2)
        End If
        getting_cols = False
        Exit Sub
err_renamed:
        err_msg_simple("get_cols", Err.Description, "")
        getting_cols = False
    End Sub

    ''' <summary>
    ''' ReDim without Preserve makes a fresh array of indices 0..numrows and fills 1..numrows with
    ''' themselves; entry 0 stays 0. When numrows is 0 the array is left as it was.
    ''' </summary>
    Private Sub reset_sort(ByRef slotno As Short, ByRef order() As Short)
        Dim i As Short
        Try
            'reset the sort order
            If numrows = 0 Then
                Exit Sub
            End If
            ReDim order(numrows)
            For i = 1 To numrows
                order(i) = i
            Next i
        Catch ex As Exception
            err_msg_simple("dbacomp > reset_sort: ", ex.Message, "")
        End Try
    End Sub


    'made this a sub rather than putting the code repeatedly throughout
    Private Sub set_caption()

        Try
            txtfile(0).Text = get_tabname(comp.db1, comp.schema1, comp.tabname1, True, "", False, False, "")
            txtfile(1).Text = get_tabname(comp.db2, comp.schema2, comp.tabname2, True, comp.dbname2, False, False, "")
            Text = "Compare Columns"
        Catch ex As Exception
            err_msg_simple("dbacomp > set_caption: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' rowno is a 0-based index into comp.xg rows. Example: with 4 rows and rowno 3, previous is on
    ''' and next is off. With no list grid, both are off.
    ''' </summary>
    Private Sub set_prev_next()
        Try
            If comp.xg Is Nothing Then
                menprev.Enabled = False
                mennext.Enabled = False
            Else
                menprev.Enabled = rowno >= 1
                mennext.Enabled = rowno < comp.xg.DataRows.Count - 1
            End If
        Catch ex As Exception
            err_msg_simple("dbacomp > set_prev_next: ", ex.Message, "")
        End Try
    End Sub


    ''' <summary>
    ''' Index 0 of the control array is ignored. Picking the database already in use returns without
    ''' re-reading; a new database clears dbname2 before the compare is redone.
    ''' </summary>
    Private Sub cmbdbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbdbs.SelectedIndexChanged
        Dim indx As Short
        Dim newdb As AQTDatabase
        Try
            indx = cmbdbs.GetIndex(eventSender)
            If indx = 0 Then
                Exit Sub
            End If
            newdb = Databases.GetComboItem(cmbdbs(indx))
            If Object.Equals(newdb, comp.db2) Then
                Exit Sub
            End If
            comp.db2 = newdb
            comp.dbname2 = ""
            set_caption()

            get_cols()
            Do_Compare()
        Catch ex As Exception
            err_msg_simple("dbacomp > cmbdbs_SelectedIndexChanged: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the table picker through its shared settings, shows it modally, then reads the
    ''' result back from dbanewtab_tabname, dbanewtab_db and dbanewtab_dbname. An empty table name
    ''' leaves the current pair unchanged.
    ''' </summary>
    Private Sub comsel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comsel.Click
        Dim Index As Short = comsel.GetIndex(eventSender)
        'Used to select a new table to work with
        Dim tabname As String
        Try
            If Index = 0 Then
                Exit Sub
            End If
            dbanewtab_tabonly = True
            dbanewtab_schemaonly = False
            dbanewtab_comfrom = "C"
            dbanewtab.allow_diffdb = True
            dbanewtab.showdblist = True
            dbanewtab.showcopy = False
            dbanewtab.db = comp.db2
            dbanewtab.dbg = comp.db2.db_group

            ' Builds the first table's schema and name, qualified for the second database, as the
            ' starting entry of the picker list.
            tabname = get_tabname(comp.db2, comp.schema1, comp.tabname1, False, "", False, False, "")

            dbanewtab.set_table_list(tabname & Chr(1))
            dbanewtab.title = "Select table to compare to " & tabname
            dbanewtab_type = ""
            dbanewtab.ShowDialog()
            If Len(dbanewtab_tabname) > 0 Then
                ' A table from another database also updates db_comp and moves the combo to that
                ' database.
                If Not Object.Equals(comp.db2, dbanewtab_db) Then
                    comp.db2 = dbanewtab_db
                    db_comp = comp.db2
                    cmbdbs(1).SelectedItem = Databases.GetComboItemForDB(cmbdbs(1), comp.db2)
                End If
                ' The chosen name is split into comp.schema2 and comp.tabname2 against the
                ' possibly new database.
                split_tabname(comp.db2, dbanewtab_tabname, comp.schema2, comp.tabname2, False, "", "")
                comp.dbname2 = dbanewtab_dbname
                set_caption()
                get_cols()
                Do_Compare()
            End If
        Catch ex As Exception
            err_msg_simple("dbacomp - comsel_click - ", ex.Message, "")

        End Try
    End Sub

    ''' <summary>
    ''' Puts the slot, count and row fields back to their empty values.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        slotno1 = 0
        slotno2 = 0
        numcols1 = 0
        numcols2 = 0
        numrows = 0
        getting_cols = False
        rowno = 0
    End Sub


    ''' <summary>
    ''' Order matters: the grid columns are built before any compare, the second table is chosen if
    ''' missing, and rowno is read from the list before set_prev_next. gridsel is created only after
    ''' the first fill.
    ''' </summary>
    Private Sub dbacomp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            initialise_form(Me)
            grid_setup_xg(xgcomp, True, True, "simple")

            xgcomp.Columns.Clear()
            xgcomp.DataRows.Clear()

            Call grid_setcols_xg(xgcomp, "Column,Type,Len,Scale,Nulls,Column*,Type*,Len*,Scale*,Nulls*,Compare", "150,80,40,40,40,150,80,40,40,40,80", False, "", "", "", True, "Column,Type,Len,Scale,Nulls,Column,Type,Len,Scale,Nulls,Compare", False, "")

            formload = "n"
            set_backcolor(Me, Nothing)
            frmcomp(0).BackColor = BackColor

            window_setpos_simple(Me, 3, 9, "CompareTable", False, False, 0, 0, 0, 0, False)
            'get the tables for comparing
            If comp.tabname2 = "" Then
                ' With no second table yet, the picker opens before the form finishes loading.
                comsel_Click(comsel(1), New System.EventArgs)
            End If
            txtdbs.Text = comp.db1.Name
            load_cmbdbs(cmbdbs(1), comp.db2)

            set_caption()
            ' Starts stepping from the row that is current in the list grid.
            If Not comp.xg Is Nothing Then rowno = comp.xg.DataRows(comp.xg.DataRows.IndexOf(comp.xg.CurrentRow)).Index
            ' If this changes the check state, optby_CheckedChanged also runs get_cols and
            ' Do_Compare, before the explicit calls below.
            optby(comp.compareby).Checked = True
            set_prev_next()
            get_cols()
            Do_Compare()
            ' Leaves the freshly filled grid with no selected or current row.
            xgcomp.SelectedRows.Clear()
            xgcomp.CurrentRow = Nothing
            gridsel = New GridSelection(False)
            gridsel.SetGrid(Me.xgcomp)
        Catch ex As Exception
            err_msg_simple("dbacomp > dbacomp_Load: ", ex.Message, "")
        End Try
    End Sub

    Private Sub dbacomp_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Try
            ' Saves the position under the same 3 and 9 arguments that load passes to
            ' window_setpos_simple, so the next open restores it.
            window_savepos_simple(Me, 3, 9, False, 0, 0)
            If Not xgcomp Is Nothing Then xgcomp.DataRows.Clear()
            If Not xgPG Is Nothing Then xgPG.DataRows.Clear()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub menc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menc.Click
        do_copy_new_xg(xgcomp, ToolStripStatusLabel1, Me, False, gridsel, False, False, False, False)
    End Sub

    Private Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        Me.Close()
    End Sub

    Private Sub menhelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menhelp.Click
        show_help(10)
    End Sub

    ''' <summary>
    ''' Moves forward through comp.xg, skipping rows whose cell 0 or cell 2 is empty. If no valid
    ''' row remains it returns with rowno at the last index and the current compare unchanged.
    ''' </summary>
    Private Sub mennext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mennext.Click
        'Try the next compare  - find another table in the list to compare to the same file

        Dim newrow As DataRow
        Try
            If getting_cols Then Exit Sub
            Do While True
                If rowno < comp.xg.DataRows.Count - 1 Then
                    rowno = rowno + 1
                    newrow = comp.xg.DataRows(rowno)
                    If newrow.Cells(0).Value = "" Or newrow.Cells(2).Value = "" Then
                        'not a valid row - missing a table name
                    Else
                        'done in valid row found
                        Exit Do
                    End If
                Else
                    Exit Sub
                End If
            Loop
            set_prev_next()

            ' Loads the new pair from the row into comp. compareby is then taken from the option
            ' buttons, so the on-screen choice carries over to the new pair.
            dbacomplist.set_compare(newrow)
            comp.compareby = IIf(optby(0).Checked, 0, 1)
            set_caption()
            get_cols()
            Do_Compare()

        Catch ex As Exception
            err_msg_simple("dbacomp > mennext_Click: ", ex.Message, "")
        End Try
    End Sub

    Private Sub menpd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menpd.Click
        ' Print errors are ignored.
        On Error Resume Next
        Grid_Print(xgcomp)
    End Sub

    ''' <summary>
    ''' Mirror of mennext_Click, walking backward to index 0 and skipping rows without both table
    ''' names.
    ''' </summary>
    Private Sub menprev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menprev.Click
        'Try the previous compare  - find another table in the list to compare to the same file

        Dim newrow As DataRow

        Try

            If getting_cols Then Exit Sub
            Do While True
                If rowno > 0 Then
                    rowno = rowno - 1
                    newrow = comp.xg.DataRows(rowno)
                    If newrow.Cells(0).Value = "" Or newrow.Cells(2).Value = "" Then
                        'not a valid row - missing a table name
                    Else
                        'done in valid row found
                        Exit Do
                    End If
                Else
                    Exit Sub
                End If
            Loop
            set_prev_next()

            dbacomplist.set_compare(newrow)
            comp.compareby = IIf(optby(0).Checked, 0, 1)

            set_caption()
            get_cols()
            Do_Compare()
        Catch ex As Exception
            err_msg_simple("dbacomp > menprev_Click: ", ex.Message, "")
        End Try

    End Sub

    Private Sub mens_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mens.Click
        Try
            gridsel.SelectAll()
        Catch ex As Exception
            err_msg_simple("dbacomp > mens_Click: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fires for the button being cleared as well as the one being set, so only the checked one
    ''' acts. Its index becomes compareby and is also stored in optcomp_compareby.
    ''' </summary>
    Private Sub optby_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optby.CheckedChanged
        Try

            If eventSender.Checked Then
                Dim Index As Short = optby.GetIndex(eventSender)
                xgcomp.DataRows.Clear()
                comp.compareby = Index
                optcomp_compareby = comp.compareby
                'reget the columns
                get_cols()
                Do_Compare()
            End If

        Catch ex As Exception
            err_msg_simple("dbacomp > optby_CheckedChanged: ", ex.Message, "")
        End Try
    End Sub

    Private Sub xgcomp_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xgcomp.CurrentCellChanged
        Try
            If loading_grid Then Exit Sub
            ' With Shift held, the selection is extended to the new current cell; otherwise a new
            ' selection starts there.
            If My.Computer.Keyboard.ShiftKeyDown Then
                gridsel.EndSelection()
            Else
                gridsel.StartSel()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
