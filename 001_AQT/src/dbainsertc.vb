''' <summary>
''' Shows the comma-separated column list held in dbainsertc_colnames as one editable grid row per
''' column, so the user can rename the columns or copy the names from an existing table, and writes
''' the edited list back to dbainsertc_colnames when OK is clicked. The caller must set numcols and
''' dbainsertc_colnames before showing the form, and db is passed to the table picker. Closing with
''' Cancel leaves dbainsertc_colnames as it was.
''' </summary>
Friend Class dbainsertc
    Inherits System.Windows.Forms.Form
    '######################################################################################################
    '#dbainsertc:form:cu
    'form to let the user view and change the names of columns inserted into a new table.
    Public db As AQTDatabase
    ''' <summary>
    ''' Number of names expected in dbainsertc_colnames; it sizes the split array and the
    ''' row-filling loop.
    ''' </summary>
    Public numcols As Short

    '#G Data
    '######################################################################################################

    '#G Form_Load:cu
    '######################################################################################################
    Private Sub dbainsertc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo ErrorHandler

        Call initialise_form(Me)

        grid_setup_xg(xgcols, True, True, "simple")

        grid_setcols_xg(xgcols, "1,2", "10,320", False, "", "f,t", "t,f", True, "1,Column Name (double-click to change)", False, "")


        ' Declared with upper bound numcols, so it holds numcols+1 slots; only indices 0 to
        ' numcols-1 are filled into the grid.
        Dim col_names(numcols) As String
        Call Grid_Add_Numbers(xgcols)


        Call splitup_line_simple_net(dbainsertc_colnames, ",", numcols, col_names, True, False, True, False, "", False, False)

        xgcols.DataRows.Clear()
        xgcols.Visible = False
        Dim i As Short
        For i = 0 To numcols - 1
            Dim gridrow As Xceed.Grid.DataRow = xgcols.DataRows.AddNew()
            gridrow.Cells(1).Value = removebrak(col_names(i))
            gridrow.EndEdit()
            gridrow = Nothing
        Next

        xgcols.Visible = True
        xgcols.RowSelectorPane.Visible = True
        SetRowSelectorWidth(xgcols)

        Exit Sub
ErrorHandler:
        Call err_msg_simple("Form_Load", Err.Description, "")
    End Sub

    '#G Control Panel Buttons
    '######################################################################################################
    Private Sub comcan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcan.Click
        Call Me.Close()
    End Sub

    Private Sub comcopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcopy.Click

        On Error GoTo ErrorHandler

        dbanewtab_tabonly = True
        dbanewtab_schemaonly = False

        dbanewtab_comfrom = "S"

        dbanewtab.db = db
        dbanewtab.dbg = db.db_group
        dbanewtab.title = "Select Table"

        dbanewtab.showdblist = True
        dbanewtab.showcopy = False
        dbanewtab.allow_diffdb = False
        dbanewtab_type = ""
        dbanewtab.ShowDialog(dbamdi)
        ' An empty table name means no table came back from the picker, so the grid is left
        ' unchanged.
        If Len(dbanewtab_tabname) = 0 Then Exit Sub

        Dim ret As Short = get_colinfo(dbanewtab_db, dbanewtab_tabname, "", "", "", "", "", ToolStripStatusLabel1, comabort, False, False, False, "", Nothing, False, "T", True, "")
        Dim no_columns As Boolean
        ' A return of 0 is treated as table not found; any other value is used as the index into
        ' tabinfo.
        If ret = 0 Then
            no_columns = True
        Else
            no_columns = (tabinfo(ret).cols.Count = 0)
        End If
        If no_columns Then
            MsgBox("Could not find table " & dbanewtab_tabname & " in database " & dbanewtab_db.Name)
            Exit Sub
        End If

        Dim column_diff_desc As String
        ' A count mismatch only warns; the copy below still goes ahead.
        If tabinfo(ret).cols.Count > xgcols.DataRows.Count Then
            column_diff_desc = "more"
        ElseIf tabinfo(ret).cols.Count < xgcols.DataRows.Count Then
            column_diff_desc = "less"
        Else
            column_diff_desc = ""
        End If
        If column_diff_desc <> "" Then MsgBox("Warning: table has " & column_diff_desc & " columns than being inserted.")


        Dim i As Short
        ' Names are copied by position: grid row i-1 gets table column i. For example, with 3
        ' table columns and 5 grid rows, rows 0-2 get the names and rows 3-4 are set blank. These
        ' blanks are not replaced by the EditEnded check, because that check runs only when the
        ' user edits a cell.
        For i = 1 To xgcols.DataRows.Count
            If i <= tabinfo(ret).cols.Count Then
                Dim colinfo As column_type = tabinfo(ret).cols.Item(i)
                xgcols.DataRows(i - 1).Cells(1).Value = colinfo.Name
            Else
                xgcols.DataRows(i - 1).Cells(1).Value = ""
            End If
        Next
        Exit Sub
ErrorHandler:
        Call err_msg_simple("comcopy_Click", Err.Description, "")
    End Sub


    Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click

        Try
            ' The list is rebuilt from the grid, so the grid's order and count replace whatever
            ' was passed in.
            dbainsertc_colnames = ""

            Dim i As Short
            For i = 1 To xgcols.DataRows.Count
                Dim colname As String = xgcols.DataRows(i - 1).Cells(1).Value

                ' A comma goes before every name except the first, so rows A, B and C give A,B,C,
                ' with each name first passed through enquote.
                dbainsertc_colnames = dbainsertc_colnames & IIf(i = 1, "", ",") & enquote(colname, ",", "(", ")")
            Next
            Call Me.Close()
        Catch ex As Exception
            err_msg_simple("dbainsertc > comok_Click: ", ex.Message, "")
        End Try

    End Sub


    Private Sub dataRowTemplate1_EditEnded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dataRowTemplate1.EditEnded
        ' A blank edit is replaced with "Col" plus the row's zero-based index, so clearing the
        ' third row gives Col2.
        If xgcols.CurrentCell.Value = "" Then
            xgcols.DataRows(xgcols.DataRows.IndexOf(xgcols.CurrentRow)).Cells(1).Value = "Col" & xgcols.DataRows.IndexOf(xgcols.CurrentRow)
            MsgBox("Column name cannot be blank", MsgBoxStyle.Information)
        End If
    End Sub
End Class
