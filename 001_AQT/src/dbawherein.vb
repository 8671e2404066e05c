''' <summary>
''' Lets the user edit a comma-separated value list for a column: candidate values sit in the list
''' box lstvals, and the chosen ones sit in the single editable "Value" column of the grid xg. On
''' load, the list is copied from the owning form's cmbvalue, and the grid is filled by splitting
''' that form's pass_sql. Values move between the two controls through AddOne and RemoveOne, both of
''' which skip duplicates. Save formats each non-empty grid value with format_val, joins them with
''' commas and hands the result back via f.pass_sql with pass_rc = 1; cancel sets pass_rc = 0. The
''' fields f, db, coltype, colname and tabname must be set before the form loads, because Load and
''' the value fetch read them.
''' </summary>
Friend Class dbawherein
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Owning form: Load reads its cmbvalue items and pass_sql, and closing the form writes pass_rc
    ''' and pass_sql back to it.
    ''' </summary>
    Friend f As dbawhere

    ''' <summary>
    ''' Used only by format_val; do_todate takes priority over do_quotes.
    ''' </summary>
    Friend do_quotes As Boolean
    Friend do_todate As Boolean
    Friend db As AQTDatabase


    ''' <summary>
    ''' Passed to the value fetch routines; format_val also checks coltype for "BIT".
    ''' </summary>
    Friend coltype, colname, tabname As String


    Private Sub dbawherein_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim q As Object

        Call initialise_form(Me)
        Call init_menubar(MenuStrip1)
        Call set_backcolor(Me, db)

        lstvals.Items.Clear()
        For Each q In f.cmbvalue.Items
            lstvals.Items.Add(q)
        Next

        'populate the grid with current values
        Call grid_setup_xg(xg, True, True, "simple")

        'create column 0 - contains value
        Call grid_setcols_xg(xg, "Value", "", False)
        With xg
            .ReadOnly = False
            .RowSelectorPane.Visible = True
            ' The width subtracts the row selector and 5 more pixels so that the one column fills
            ' the grid.
            .Columns(0).Width = xg.Width - _
            .RowSelectorPane.Width - 5
            .Columns(0).CanBeSorted = True
        End With

        xg_cmr.Visible = True
        xg_cmr.AllowColumnResize = True

        ' The grid is filled last, once the Value column exists, because splitup_inlist writes
        ' into Cells(0).
        Call splitup_inlist(f.pass_sql)
    End Sub

    Private Sub comcan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comcan.Click
        ' A return code of 0 tells the owner to keep its old clause; pass_sql is left untouched.
        f.pass_rc = 0
        Me.Close()
    End Sub

    Private Sub comsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comsave.Click
        Dim clause As String = set_clause()
        ' set_clause returns Nothing only when it hits an error, so the form stays open; an empty
        ' grid gives "" and is still saved.
        If clause Is Nothing Then Exit Sub
        f.pass_rc = 1
        f.pass_sql = clause
        Me.Close()
    End Sub

    Private Sub lstvals_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvals.DoubleClick
        Call comadd_Click(sender, e)
    End Sub

    Private Sub lstvals_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstvals.SelectedIndexChanged

    End Sub

    Private Sub comadd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comadd.Click
        Dim q As String
        Dim lind As Short
        Dim coll As New Collection

        On Error GoTo err_handler

        ' Selected values go into the grid and leave the list, and selection then moves near where
        ' the last selected item was.
        If lstvals.SelectedItems.Count = 0 Then Exit Sub

        For Each q In lstvals.SelectedItems
            Call AddOne(q)
            coll.Add(q)
        Next
        If lstvals.SelectedIndices.Count > 0 Then
            lind = lstvals.SelectedIndices(lstvals.SelectedIndices.Count - 1)
        End If

        lstvals.ClearSelected()
        ' AddOne always leaves a matching row, so the grid has at least one row here.
        xg.CurrentRow = xg.DataRows(xg.DataRows.Count - 1)
        For Each q In coll
            lstvals.Items.Remove(q)
        Next

        'set selection index to the previous one
        lind = lind - coll.Count + 1

        ' Example: the last selected index is 5 and 2 items are moved, so 5 - 2 + 1 = 4. If only
        ' the final item of a 3-item list is moved, 2 - 1 + 1 = 2 equals the new count of 2, so
        ' the index drops to 1.
        If lind >= lstvals.Items.Count Then
            lind = lind - 1
        End If
        If lind >= 0 Then lstvals.SelectedIndex = lind

        Exit Sub
err_handler:
        Call err_msg_simple("comadd", Err.Description)
    End Sub

    Private Sub comaddrow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comaddrow.Click
        ' Adds a blank row and commits it at once, then makes it current and opens it for typing;
        ' set_clause ignores rows left empty.
        With xg.DataRows.AddNew()
            .EndEdit()
        End With
        xg.CurrentRow = xg.DataRows(xg.DataRows.Count - 1)
        xg.CurrentCell.EnterEdit()
    End Sub

    Private Sub comdelrow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles comdelrow.Click
        On Error Resume Next
        If xg.CurrentRow Is Nothing Then Exit Sub
        ' Unlike comremove, the value is not returned to lstvals.
        xg.CurrentRow.Remove()
    End Sub

    'create SQL clause from grid values
    Function set_clause() As String
        Dim dr As Xceed.Grid.DataRow
        Dim str, q As String

        On Error GoTo err_handler

        str = ""
        ' Rows are read in the grid's sorted order, so the clause follows what the user sees; null
        ' or empty cells are skipped, and commas go only between values.
        For Each dr In xg.GetSortedDataRows(False)
            q = dr.Cells(0).Value
            If String.IsNullOrEmpty(q) Then Continue For
            q = format_val(q)
            If str <> "" Then str = str & ","
            str = str & q
        Next
        Return (str)
' This is reached only on error; no value is assigned, so the function returns Nothing.
err_handler:
        Call err_msg_simple("set_clause", Err.Description)
    End Function

    'format the value for output based on the type, padding with quotes and double single quotes
    Function format_val(ByVal v As String) As String
        ' Date conversion wins over quoting. Quoted string format is used when do_quotes is set or
        ' the column is BIT; everything else is formatted as INT, which presumably leaves it
        ' unquoted.
        If do_todate Then
            Return (format_date_todate(db, v, do_quotes))
        ElseIf do_quotes Or UCase(coltype) = "BIT" Then
            Return (format_literal_string(db, v, coltype))
        Else
            Return (format_literal_string(db, v, "INT"))
        End If
    End Function

    'popultate the grid
    Sub splitup_inlist(ByVal inval As String)
        Dim s As String
        Dim indx As Integer

        ' This replaces the grid contents. The incoming clause is split on commas, with words
        ' being 1-based. Enclosing single quotes are stripped and doubled ones are undone because
        ' format_val quotes the values again on OK.
        xg.DataRows.Clear()
        inval = removebrak(inval)
        words_count = splitup_line_simple(inval, ",", 1000, words)
        ' Words run from 1 to words_count, matching the 1-based numbering of splitup_line_simple.
        For indx = 1 To words_count
            With xg.DataRows.AddNew
                s = removechar(words(indx), "'")
                s = Replace(s, "''", "'")
                .Cells(0).Value = s
                .EndEdit()
            End With

        Next
    End Sub

    'get values for current column
    Private Sub _comvals_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comvals0.Click
        Call get_values(0)
    End Sub

    Private Sub comvals1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comvals1.Click
        Call get_values(1)
    End Sub

    Sub get_values(ByVal index As Integer)
        On Error GoTo err_handler

        ' The abort button is shown only while a fetch runs and is hidden again on both success
        ' and error.
        comabort.Visible = True
        Select Case index
            Case 0
                ' Index 0 uses the plain fetch and index 1 the extended one, which also receives
                ' this form; both fill lstvals and report through statmsg1.
                Call get_vals(db, colname, lstvals, statmsg1, comabort, tabname, , , coltype)
            Case 1
                Call get_vals_extended(db, colname, lstvals, statmsg1, comabort, tabname, Me, , coltype)
        End Select
        comabort.Visible = False
        Exit Sub
err_handler:
        comabort.Visible = False
        Call err_msg_simple("vals", Err.Description)

    End Sub

    Private Sub comabort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comabort.Click
        ' The button's Tag is passed with db to identify what to abort.
        Call Database.AbortQuery(db, comabort.Tag)
    End Sub

    'edit row
    Private Sub comed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comed.Click
        Dim dr As Xceed.Grid.DataRow

        ' With errors ignored, a failure while reading, showing the dialog or writing back is
        ' skipped silently.
        On Error Resume Next

        If xg.CurrentRow Is Nothing Then Exit Sub
        dr = xg.CurrentRow

        'update details
        txtdetail = dr.Cells(0).Value()

        dbatxtdetail.ShowDialog()
        dr.Cells(0).Value = txtdetail
    End Sub

    'remove a single value from list - add it to the list box
    Private Sub comremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comremove.Click
        Dim dr As Xceed.Grid.DataRow

        On Error GoTo err_handler
        dr = xg.CurrentRow
        If dr Is Nothing Then Exit Sub
        ' The value goes back to the list before the row is deleted, so nothing is lost from the
        ' pool.
        Call RemoveOne(dr.Cells(0).Value)
        xg.CurrentRow.Remove()
        Call set_clause()

        Exit Sub
err_handler:
        Call err_msg_simple("comrem", Err.Description)
    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub mena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mena.Click
        Call comaddrow_Click(sender, e)
    End Sub

    Private Sub men_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles men.Click
        Call comdelrow_Click(sender, e)
    End Sub

    Private Sub mene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mene.Click
        Call comed_Click(sender, e)
    End Sub

    'add everything in lstvals to the grid
    Private Sub btnadda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnadda.Click
        Dim q As Object

        On Error GoTo err_handler


        For Each q In lstvals.Items
            ' Each value goes through AddOne, so values already in the grid are not added twice;
            ' the list is then emptied in one step.
            Call AddOne(q.ToString)
        Next
        lstvals.Items.Clear()
        Exit Sub
err_handler:
        Call err_msg_simple("btnadda", Err.Description)
    End Sub
    Private Sub AddOne(ByVal s As String)
        Dim dr2, dr As Xceed.Grid.DataRow

        For Each dr In xg.DataRows
            ' Existing rows are compared with = against the incoming string, and any match cancels
            ' the add.
            If dr.Cells(0).Value = s Then Exit Sub
        Next
        dr2 = xg.DataRows.AddNew()
        dr2.Cells(0).Value = s
        dr2.EndEdit()
    End Sub

    'remove everything in grid back to lstvals
    Private Sub btnremA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnremA.Click
        Dim dr As Xceed.Grid.DataRow

        On Error GoTo err_handler
        ' Every grid value goes back to lstvals before the grid is cleared; RemoveOne skips values
        ' the list already holds.
        For Each dr In xg.GetSortedDataRows(False)
            RemoveOne(dr.Cells(0).Value)
        Next
        xg.DataRows.Clear()
        Call set_clause()
        Exit Sub
err_handler:
        Call err_msg_simple("btnremA", Err.Description)
    End Sub
    Public Sub RemoveOne(ByVal s As String)
        Dim q As Object

        ' Null cells are ignored, and a value already in the list is not added again.
        If s Is Nothing Then Exit Sub
        For Each q In lstvals.Items
            If q.ToString = s Then Exit Sub
        Next
        lstvals.Items.Add(s)
    End Sub


    Private Sub btnpaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnpaste.Click
        Dim s1, ds, work As String
        Dim clp As Microsoft.VisualBasic.Collection
        Dim ex As Exception

        Try
            s1 = clipboard_get()
            ds = InputBox("Enter Delimiter for your values." & vbCrLf & "Specify BLANK for blank, TAB for tab, LF for newline")
            ' An empty delimiter cancels the paste. BLANK, TAB and LF are matched
            ' case-insensitively, and LF becomes CR+LF.
            If ds = "" Then Exit Sub
            work = ds.ToLower
            If work = "blank" Then
                ds = " "
            ElseIf work = "tab" Then
                ds = vbTab
            ElseIf work = "lf" Then
                ds = vbCrLf
            End If
            clp = splitup_line_coll(s1, ds, False, False, False, "", False, False)
            For Each s1 In clp
                ' Pasted values go straight into lstvals with no duplicate check, unlike AddOne
                ' and RemoveOne.
                lstvals.Items.Add(s1)
            Next
        Catch ex
            Call err_msg_simple("paste", ex.Message)
        End Try


    End Sub

    Private Sub btnclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclear.Click
        lstvals.Items.Clear()
    End Sub

    Private Sub btnclearG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclearG.Click
        ' Unlike btnremA, cleared values are not returned to lstvals.
        xg.DataRows.Clear()
    End Sub
End Class
