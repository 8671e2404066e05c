' Defines the admin configuration form, which holds many grids that each have a data row template
' and a column manager row. do_caption shows the admin ini file in the window title and adds an
' asterisk while changes are pending. set_current_grid records which grid the add and delete
' buttons act on. init loads the combos, grids, queries and DDL, then selects the first object
' type.
Imports System.Array
Imports System.Data.OleDb
Imports Syncfusion.Windows.Forms.Edit

Partial Friend Class admconfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers bind to each grid and its template rows; the grids follow an xg
    ''' name, _drt template and ColumnManagerRow pattern.
    ''' </summary>
    Private WithEvents xgact_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xginfo As Xceed.Grid.GridControl
    Private WithEvents xginfo_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgact As Xceed.Grid.GridControl
    Private WithEvents xgquery As Xceed.Grid.GridControl
    Private WithEvents xgquery_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow3 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgsquery As Xceed.Grid.GridControl
    Private WithEvents xgsquery_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow4 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgddl As Xceed.Grid.GridControl
    Private WithEvents xgddl_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow5 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgparm As Xceed.Grid.GridControl
    ''' <summary>
    ''' The template row for xgparm is named dataRowTemplate1 rather than following the _drt
    ''' pattern.
    ''' </summary>
    Private WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow6 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgmon As Xceed.Grid.GridControl
    Private WithEvents xgmon_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow7 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgcols As Xceed.Grid.GridControl
    Private WithEvents xgcols_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow8 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgqueries As Xceed.Grid.GridControl
    Private WithEvents xgqueries_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow9 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgsql As Xceed.Grid.GridControl
    Private WithEvents xgsql_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow10 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgsect As Xceed.Grid.GridControl
    Private WithEvents xgsect_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow11 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgsub As Xceed.Grid.GridControl
    Private WithEvents xgsub_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow12 As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgrel As Xceed.Grid.GridControl
    Private WithEvents xgrel_drt As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow13 As Xceed.Grid.ColumnManagerRow

#Region "Admin Config"

    Private Sub do_caption()
        ' Without a db, the caption is left as it was.
        If (Not db Is Nothing) Then
            ' The asterisk appears when either filechanged or somethingchanged is True; when both
            ' are False, no suffix is added.
            Text = "Administration Configuration " & db.adm_inifile & IIf(filechanged Or somethingchanged, "*", "")
        End If
    End Sub

    Private Sub set_current_grid(ByVal g As Xceed.Grid.GridControl, ByVal gridname As String)
        ' currentgrid is the grid the add and delete commands work on; gridname is used only in
        ' the button labels.
        Try
            currentgrid = g
            comadd.Text = "Add row to " & gridname
            comdel.Text = "Delete row from " & gridname
            Panel1.Enabled = True
        Catch ex As Exception
            err_msg_simple("admconfig > set_current_grid: ", ex.Message, "")
        End Try
    End Sub

    Private Sub init()
        ' An exception in any step skips the later steps, and the Catch reports it with this
        ' method's name.
        Try
            load_cmb()
            init_grids()
            load_queries()
            load_ddl()
            ' This runs last, after the data loads; if cmbotype has no items, setting index 0
            ' throws and the Catch reports it.
            cmbotype.SelectedIndex = 0
        Catch ex As Exception
            err_msg_simple("admconfig > init: ", ex.Message, "")
        End Try
    End Sub

#End Region

End Class
