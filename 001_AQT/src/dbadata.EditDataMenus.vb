' Menu handlers for a form that shows query results in the Xceed grid xgData. They cover column
' info, comparing against another open form's grid or a saved grid file, copying, formatting, row
' deletion, switching edit mode, dialog editing of a cell, rebuilding SQL, grouping, export, find
' and column freezing. Most handlers hand state to another form through its public fields, open it
' modally, and then read back module-level results such as dbacompform_f, dbarowcol_return,
' dbapk_return, flag1 or datasearch_return. Edit mode (upd_mode) depends on key columns held in
' slot 3 of indnum/indname. Those columns are copied into ind_num/ind_name and checked by
' check_pk_cols before the grid becomes editable.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports Xceed.Grid
Imports System.Data.Odbc
Imports aqtdbinterface
Imports aqtdbinterface.aqtdb_interface_module
Imports Xceed.Utils
Partial Friend Class dbadata
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Refuses to run for a retrieved query or when there is no connection. Otherwise it splits the
    ''' SQL once (sql_done_split guards a repeat), fills the column dialog's grid and shows the
    ''' dialog modally.
    ''' </summary>
    Private Sub mencols_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencols.Click
        If dbadata_retrieved Then
            MsgBox("Column Info not available for a Retrieved Query")
            Exit Sub
        End If
        If db Is Nothing Then
            MsgBox("Function not available.There is no connection to the database")
            Exit Sub
        End If

        If Not sql_done_split Then
            Call splitup_sql()
        End If

        dbacols_load_xg(dbacols.xgCols)
        dbacols.ShowDialog()

    End Sub

    ''' <summary>
    ''' Compares this grid with the grid of another open data form. Grouped data is refused because
    ''' the compare works on the grid's rows as they stand.
    ''' </summary>
    Private Sub mencompa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencompa.Click
        If xgData.Groups.Count > 0 Then
            MsgBox("Cannot do the compare when your data is grouped", MsgBoxStyle.Information)
        Else
            ' The field is preset to this form and the chooser dialog leaves either the chosen
            ' form or Nothing in it. Nothing means no second grid was picked, so nothing is
            ' compared.
            dbacompform_f = Me
            dbacompform.ShowDialog()
            If dbacompform_f Is Nothing Then
                Exit Sub
            Else
                dbacompr.xg = xgData
                ' An empty file name together with xg2 tells dbacompr that the second data set is
                ' the other form's grid. mencompare fills these two fields the other way round.
                dbacompr.f = ""
                dbacompr.showmsg = True
                dbacompr.xg2 = dbacompform_f.xgData
                Call dbacompr.setup_window()
                Call dbacompr.do_compare_xg()
                dbacompr.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Compares this grid with a grid saved to a file, chosen by the user. The default offered is
    ''' aqt.grd in the query directory.
    ''' </summary>
    Private Sub mencompare_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencompare.Click

        ' The error label sits just before End Sub, so any error here ends the compare with a
        ' message.
        On Error GoTo cmp_error

        If xgData.Groups.Count > 0 Then
            MsgBox("Cannot do the compare when your data is grouped", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim xfilename As String = opt.querydir.value & "\aqt.grd"
        xfilename = get_open_file_name(xfilename, "All Files (*.*)|*.*|Result Grids (*.grd)|*.grd", 2, "", Nothing, "")
        ' An empty name from the file dialog means the user cancelled.
        If xfilename = "" Then
            Exit Sub
        End If
        dbacompr.f = xfilename
        ' xg2 is cleared so a grid left over from an earlier form-to-form compare is not carried
        ' into this file compare.
        dbacompr.xg2 = Nothing
        dbacompr.xg = xgData
        dbacompr.showmsg = True
        Call dbacompr.setup_window()
        Call dbacompr.do_compare_xg()

        ' The result window is modeless and owned by dbamdi. The Exit Sub keeps the normal path
        ' from falling into the error label.
        dbacompr.Show(dbamdi)
        Exit Sub

cmp_error:
        Call err_msg_simple("mencompare", Err.Description, "")
    End Sub
    Private Sub mencop2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencop2.Click
        'edit copy on a cell
        Call CopyXG(xgData, gridsel)

    End Sub

    ''' <summary>
    ''' When the relation grid has focus, it is copied using its own selection object; otherwise the
    ''' main grid is copied.
    ''' </summary>
    Private Sub mencopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy.Click
        'edit copy on a cell
        If xgRel.Focused Then
            Call CopyXG(xgRel, gridselRel)
            Exit Sub
        End If
        Call CopyXG(xgData, gridsel)
    End Sub

    Private Sub mencopy3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopy3.Click
        'copy to clipboard
        Call CopyXG(xgData, gridsel)

    End Sub

    ''' <summary>
    ''' Only cells holding a String are written out, through the MDI form's save dialog, into
    ''' copylobdir. Other value types do nothing.
    ''' </summary>
    Private Sub mencopyfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mencopyfile.Click
        Dim thname As String
        If xgData.CurrentCell Is Nothing Then Exit Sub
        If TypeOf (xgData.CurrentCell.Value) Is String Then
            If xgData.CurrentCell.Value Is Nothing Then Exit Sub
            thname = CType(xgData.CurrentCell.Value, String)
            copy_gridtext_tofile(dbamdi.dlgSave, xgData.CurrentCell.Value, copylobdir)
        End If
    End Sub

    ''' <summary>
    ''' After the format dialog closes, key-column settings are reapplied when in edit mode.
    ''' ColVisibleChanged always runs so visibility changes made in the dialog take effect.
    ''' </summary>
    Private Sub mendataformat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendataformat.Click
        dbadataformat.db = db
        dbadataformat.f = Me
        dbadataformat.layout_file = layout_file
        Call dbadataformat.ShowDialog()
        If upd_mode Then Call set_pk_cols_xg()
        Call ColVisibleChanged()
    End Sub

    ''' <summary>
    ''' Delegates to menerdel, so a single or multi-row selection is handled the same way.
    ''' </summary>
    Private Sub mendelm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mendelm.Click
        'rem - only enabled if upd_mode
        menerdel_Click(menerdel, New System.EventArgs())
    End Sub

    Private Sub mendiag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Cancels the edit on the current row. For a data row this happens only if it is being edited,
    ''' and the CancelEdit flag is raised first. Any other current row is treated as the insertion
    ''' row. Any exception, including a row of neither type, is swallowed.
    ''' </summary>
    Private Sub meneby_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles meneby.Click
        Try
            If TypeOf xgData.CurrentRow Is Xceed.Grid.DataRow Then
                Dim dr As Xceed.Grid.DataRow = xgData.CurrentRow
                If dr.IsBeingEdited Then
                    CancelEdit = True
                    dr.CancelEdit()
                End If
            Else
                Dim NewRow As Xceed.Grid.InsertionRow = xgData.CurrentRow
                NewRow.CancelEdit()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub menecopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'edit copy on a cell
    End Sub
    ''' <summary>
    ''' The index comes from the menu control array. With On Error Resume Next, a missing current
    ''' cell in case 1 simply skips the failing lines.
    ''' </summary>
    Private Sub mened_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mened.Click
        'cell menu item edit
        Dim Index As Short = mened.GetIndex(eventSender)
        On Error Resume Next
        Select Case Index
            Case 0  'edit
                If Not xgData.CurrentCell Is Nothing Then
                    xgData.CurrentCell.EnterEdit()
                End If
            Case 1 'edit with Dialog
                ' The original value is kept in the cell's Tag before the dialog runs, so the
                ' value from before the dialog stays available while the cell is edited.
                CType(xgData.CurrentCell, Xceed.Grid.GridElement).Tag = xgData.CurrentCell.Value
                menex_Click(menex, New System.EventArgs())
                If Not xgData.CurrentCell.IsBeingEdited Then
                    xgData.CurrentCell.EnterEdit()
                End If
            Case 2  'delete row
                If xgData.CurrentRow Is Nothing Then Exit Sub
                ' Only real data rows go to xgdata_BeforeDelete; the insertion row is ignored.
                If TypeOf xgData.CurrentRow Is Xceed.Grid.DataRow Then
                    Call xgdata_BeforeDelete(xgData.CurrentRow)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Toggles freezing of the current column; menfr does exactly the same.
    ''' </summary>
    Private Sub menefr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menefr.Click
        'column  freeze
        If xgData.CurrentColumn Is Nothing Then Exit Sub
        xgData.CurrentColumn.Fixed = Not (xgData.CurrentColumn.Fixed)
    End Sub

    ''' <summary>
    ''' Switches the grid between read-only and edit mode. Entering edit mode needs a connection and
    ''' a key (a rowid column or primary key) that passes check_pk_cols; otherwise upd_mode ends up
    ''' False. Every ordinary path finishes at err_exit, which refreshes menus, caption, buttons and
    ''' grid mode.
    ''' </summary>
    Private Sub menemode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menemode.Click
        On Error GoTo em_error
        'click on presence of Primary Key on Search Columns (upper left) box
        Dim i As Short = 0
        Dim ii As Short = 0
        Dim t1, t2, o1 As String
        t1 = ""
        t2 = ""
        o1 = ""
        Dim j As Integer
        ' With no current cell (reached from the row number toolbar button), this path only
        ' toggles row numbers. Edit mode follows their new visibility without any key lookup.
        If xgData.CurrentCell Is Nothing Then   'get here with a click on row number toolbar button
            If Not CType(xgData.RowSelectorPane, Xceed.Grid.GridElement).Visible Then
                Call menrownumbers_Click(menrownumbers, New System.EventArgs())
                upd_mode = True
            Else
                upd_mode = False
                Call menrownumbers_Click(menrownumbers, New System.EventArgs())
            End If
            GoTo err_exit
        End If

        If Not upd_mode Then  'not already in edit mode - adding event handlers
            'trap Edit, Cancel, EndEdit events on rowtemplate to check PK setting
            If Not AddedEditHandlers Then
                Dim rowtemplate As Xceed.Grid.DataRow = xgData.DataRowTemplate
                AddHandler rowtemplate.EditBegun, AddressOf dataRowTemplate1_EditBegun
                AddHandler rowtemplate.EditEnded, AddressOf dataRowTemplate1_EditEnded
                AddHandler rowtemplate.EndingEdit, AddressOf dataRowTemplate1_EndingEdit
                AddHandler rowtemplate.EditCanceled, AddressOf dataRowTemplate1_EditCanceled
                AddHandler rowtemplate.ValidationError, AddressOf dataRowTemplate1_ValidationError
                AddedEditHandlers = True
            End If
        End If
        ' Leaving edit mode first commits the cell being edited. It is refused while new rows are
        ' pending or a row change is in progress; set_checked then restores the menu check state.
        If upd_mode Then   'make sure no cell in edit if going to readonly
            If xgData.CurrentCell.IsBeingEdited Then
                xgData.CurrentCell.LeaveEdit(True)
            End If
            If has_pending_changes Then
                MsgBox("Cannot exit Edit Mode while you have new rows pending. Apply or Remove these (see Edit Data)")
                Call set_checked()
                Exit Sub
            End If
            If is_modified_row() Then
                MsgBox("Cannot exit Edit Mode while a row change is in process")
                Call set_checked()
                Exit Sub
            End If
            GoTo errhand2
        End If
        'switching TO edit (upd_mode)
        If db Is Nothing Then
            MsgBox("Function not available.There is no connection to the database")
            Exit Sub
        End If
        If db.dbobj Is Nothing Then
            MsgBox("No database connection")
            Exit Sub
        End If
        ' If the database has a rowid name and a grid column is that rowid, the column becomes a
        ' single unique key in slot 3 and the primary key lookup is skipped.
        If db.rowid_name <> "" Then
            For ii = 0 To xgData.Columns.Count - 1
                If (is_rowid_column(db, xgData.Columns(ii).Title)) Then
                    indnum(3) = 1
                    indname(3, 1) = xgData.Columns(ii).Title
                    indunique(3) = True
                    key_is_unique = indunique(3)
                    GoTo noprimekey
                End If
            Next
        End If
        ' The cached slot-3 key is reused only when it belongs to the same table and database and
        ' has at least one column. Otherwise the table name is split into parts and the key is
        ' looked up, and if none is found the key dialog asks the user.
        If StrComp(qinfo_Renamed.tab1_quoted, index_tabname(3), CompareMethod.Text) <> 0 Or _
                StrComp(db.Name, index_dbname(3), CompareMethod.Text) <> 0 Or indnum(3) = 0 Then
            'primary key not set for current table - try default and if not set ask
            Call split_tabname(db, qinfo_Renamed.tab1_quoted, t1, t2, False, o1, "")
            If dbug Then Call mod_trace("dbarowPK", qinfo_Renamed.tab1, t1, t2, o1, "", "", "", "")
            Call get_primary_key(db, 3, t1, t2, o1, ToolStripStatusLabel1, Nothing, False, "", abortbutton)
            If indnum(3) = 0 Then  'bring up form to ask for values
                Call menepk_Click(menepk, New System.EventArgs())
            End If
        End If
        key_is_unique = indunique(3)
noprimekey:
        ' Keys are copied in reverse order: indnum(3)=2 with indname(3,1)="A" and indname(3,2)="B"
        ' gives ind_name(1)="B" and ind_name(2)="A". If check_pk_cols rejects them, the key dialog
        ' reopens and the loop rereads slot 3. Cancelling the dialog (dbapk_return False) leaves
        ' edit mode off.
        While True
            If indnum(3) = 0 Then GoTo errhand2
            ind_num = indnum(3)
            j = 1
            For i = indnum(3) To 1 Step -1
                ind_name(j) = indname(3, i)
                j = j + 1
            Next
            If check_pk_cols() Then
                Exit While
            Else
                Call menepk_Click(menepk, New System.EventArgs())
                If Not dbapk_return Then GoTo errhand2
            End If
        End While
        ' Row numbers are always shown when edit mode is entered.
        If Not CType(xgData.RowSelectorPane, Xceed.Grid.GridElement).Visible Then
            menrownumbers_Click(menrownumbers, New System.EventArgs())
        End If
        upd_mode = True
        If upd_mode Then
        End If
err_exit:
        ' The key menu is disabled while editing so the key cannot change under pending edits.
        menepk.Enabled = Not upd_mode
        set_edit_mode_xg()
        Call set_caption()
        Call set_checked()
        Call set_buttons()
        setmode()
        Exit Sub
' Reached both when entering edit mode fails and when leaving it is allowed; either way upd_mode
' becomes False before the common refresh.
errhand2:
        upd_mode = False
        GoTo err_exit

' Reached only through a runtime error, so the UI refresh at err_exit is skipped.
em_error:
        Call err_msg_simple("menemode", Err.Description, "")
    End Sub
    Private Sub meneo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles meneo.Click
        opt_flag = "N" 'No dbaquery  tabs enabled
        dbaoptions.start_tab = "edit"
        dbaoptions.db = db
        dbaoptions.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the key dialog for the current table. It asks before saving and does not save on its
    ''' own. menemode relies on this dialog updating the slot-3 key arrays and dbapk_return.
    ''' </summary>
    Private Sub menepk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menepk.Click
        'form to set/modofy primary table key for current database/table
        If db Is Nothing Then MsgBox("Function not available.There is no connection to the database") : Exit Sub
        dbapk.db = db
        dbapk.Tname = qinfo_Renamed.tab1_quoted
        dbapk.ask_to_save_pk = True
        dbapk.called_by_data = True
        dbapk.auto_save_pk = False
        dbapk.ShowDialog()

    End Sub
    ''' <summary>
    ''' Deletes the selected rows one by one through xgdata_BeforeDelete, or only the current row
    ''' when the selection spans a single row. Rows are addressed by their position in the grid's
    ''' sorted order.
    ''' </summary>
    Private Sub menerdel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menerdel.Click

        On Error GoTo rd_error
        Dim xfrom, xto As Integer
        Dim i, j, n, xnum As Short
        Dim row_deleted As Boolean
        Dim gdel() As Integer
        Dim i1, i2 As Integer
        ' This branch runs only when the end row is after the start row, so xnum is at least 2
        ' here and the confirmation is always asked.
        If gridsel.GetEndRow() > gridsel.GetStartRow Then
            xfrom = CInt(gridsel.GetEndRow())  'should really sort these and check for messed up selection
            i1 = CInt(gridsel.GetStartRow)
            xnum = xfrom - i1 + 1
            If xnum > 1 Then
                If MsgBox("You are about to delete " & CType(xnum, String) & " rows - do you want this to proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            'fills a grid and checks if deleted and continues with others - for now loop through each row
            If xnum > 0 Then
                ReDim gdel(xnum)
                j = 0
                ' A deleted row makes the next one move into position i1, so i1 stays and xfrom
                ' shrinks; a row left in place advances i1. For example, with start 3 and end 5,
                ' deleting the row at 3 gives xfrom 4 while i1 stays 3. The loop runs xnum times,
                ' so each selected row is tried at most once.
                For i = 1 To xnum
                    If i1 <= xfrom Then
                        xgData.CurrentRow = xgData.DataRows(xgData.GetSortedDataRows(False)(i1).Index)
                        row_deleted = xgdata_BeforeDelete(xgData.CurrentRow)
                        If row_deleted Then
                            xfrom = xfrom - 1
                        Else
                            i1 = i1 + 1
                        End If
                    End If
                Next
            End If
        Else
            row_deleted = xgdata_BeforeDelete(xgData.CurrentRow)
        End If
        Exit Sub

rd_error:
        Call err_msg_simple("rowdel", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Edits the current cell through a dialog that receives the value, type, name, format and
    ''' description of its column. The result comes back in dbarowcol_val and is applied only when
    ''' the dialog returns success and the value changed.
    ''' </summary>
    Private Sub menex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menex.Click
        'excel cell popup dialog like input form
        On Error GoTo err_menex

        If xgData.CurrentRow Is Nothing Then
            MsgBox("Select a cell first")
            Exit Sub
        End If
        Dim varid As Short = CShort(Val(xgData.Columns.IndexOf(xgData.CurrentColumn)))
        dbarowcol.lstvals.Items.Clear()
        dbarowcol_val = xgData.CurrentCell.Value
        dbarowcol.locked = False
        dbarowcol.coltype = getcoltype_xg(varid)
        dbarowcol.db = Me.db
        dbarowcol.tabname = qinfo_Renamed.tab1_quoted
        dbarowcol.colname = Me.getcolname_xg(varid)
        dbarowcol.coltypef = Me.getcoltypef_xg(varid)
        dbarowcol.coldesc = Me.getcoldesc_xg(varid)
        dbarowcol.ShowDialog()
        If Not dbarowcol_return Then Exit Sub
        If xgData.CurrentCell.Value <> dbarowcol_val Then
            If Not xgData.CurrentCell.IsBeingEdited Then
                xgData.CurrentCell.EnterEdit()
            End If
            xgData.CurrentCell.LeaveEdit(True)
            xgData.CurrentCell.Value = dbarowcol_val
            Call set_style() 'allow edit and bold changed values
        End If
        Exit Sub
err_menex:
        Call err_msg_simple("menex", Err.Description, "")
    End Sub
    Private Sub menexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexit.Click
        'close database
        Close()
    End Sub
    ''' <summary>
    ''' Rebuilds a SELECT from the stored parts sql_part1, sql_part2, sql_where and sql_part3. A
    ''' UNION query is returned unchanged.
    ''' </summary>
    Private Function sql_gen_simple() As String
        'NOTE:SUB DUPLICATED (SIMPLIFIED) IN dbachoosevalfrm - take changes there

        Try
            'xg version - from sql_part1, sql_part2, sql_part3, sql_where (gets generated when analysing or executing sql)
            If qinfo_Renamed.is_union Then
                sql_gen_simple = qinfo_Renamed.sql : Exit Function  'for UNIONS currently do not support building up

            End If
            'on more recent version columns may be added in xg so the simple part may change
            Dim dorel As Boolean = True
            Dim ncol As Short = xgData.Columns.Count
            Dim allcols As String = ""
            ' When columns changed in the grid, the column list is taken from the visible columns
            ' in display order. Each uses the expression stored in its aqtcolinfo Tag, or the
            ' title if there is none; otherwise the list is qinfo's collist.
            If sql_changed_columns And ncol > 0 Then
                Dim xcol As Xceed.Grid.Column
                Dim ic As Short
                For ic = 0 To xgData.Columns.DisplayableColumnCount - 1
                    xcol = xgData.Columns.GetColumnAtDisplayableIndex(ic)
                    If CType(xcol, Xceed.Grid.GridElement).Visible Then
                        Dim ainfo As aqtcolinfo
                        Dim xcolexpr As String
                        If TypeOf CType(xcol, Xceed.Grid.GridElement).Tag Is aqtcolinfo Then
                            ainfo = CType(CType(xcol, Xceed.Grid.GridElement).Tag, aqtcolinfo)
                            xcolexpr = CStr(ainfo.Tag)
                        Else
                            xcolexpr = xcol.Title
                        End If
                        If xcolexpr IsNot Nothing Then
                            If Len(allcols) > 0 Then allcols = allcols & ", "
                            allcols = allcols & xcolexpr
                        End If
                    End If
                Next

            Else
                allcols = qinfo_Renamed.collist
            End If
            Dim p2 As String = ModString.strRight(sql_part2, 1)
            ' A space goes before the WHERE text only if there is one and part2 does not already
            ' end in a space, LF or CR. For example, "SELECT " + "a, b" + " " + "FROM t" + " " +
            ' "WHERE x=1" gives "SELECT a, b FROM t WHERE x=1".
            Dim dowhere As Boolean = Len(sql_where) > 0 And p2 <> " " And p2 <> Chr(10) And p2 <> Chr(13)
            sql_gen_simple = sql_part1 & IIf(qinfo_Renamed.distinct, "DISTINCT ", "") & allcols & " " & sql_part2 & IIf(dowhere, " ", "") & sql_where & IIf(Len(sql_part3) > 0, " ", "") & sql_part3
            statinfo1.Text = clean_text(sql_gen_simple, 200)

        Catch ex As Exception
            ' On any error the query's stored SQL is returned instead, so callers always get text.
            Call err_msg_simple("sql_gen_simple", ex, "")
            sql_gen_simple = qinfo_Renamed.sql
        End Try

    End Function
    Private Sub menexp0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexp0.Click
        Call GroupExpandCollapse(True)
    End Sub

    Private Sub menexp1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexp1.Click
        Call GroupExpandCollapse(False)
    End Sub
    ''' <summary>
    ''' Expands or collapses the top-level groups only. Subgroups are included only when
    ''' ApplyToSubGroups is set, which neither menu handler does; menexp0 collapses and menexp1
    ''' expands.
    ''' </summary>
    Private Sub GroupExpandCollapse(ByVal collapse As Boolean, Optional ByVal ApplyToSubGroups As Boolean = False)
        'expand/collapse groups in xgdata
        Dim grp As Xceed.Grid.Group
        For Each grp In xgData.Groups
            If collapse Then
                grp.Collapse()
            Else
                grp.Expand()
            End If
            If ApplyToSubGroups Then Call GroupExpandCollapseAll(grp, collapse)
        Next
    End Sub
    ''' <summary>
    ''' Exports the visible columns, in display order, using the aqtcolinfo in each column's Tag. A
    ''' Tag of another type raises an error that ends the export through err_export.
    ''' </summary>
    Private Sub menexport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menexport.Click
        'export data

        On Error GoTo err_export
        Dim usecols As Boolean = False
        Dim icol, ncol As Short
        icol = 0
        ncol = 0
        Dim xq As aqtquery = Nothing
        Dim xcollist As New Collection
        Dim xcol As Xceed.Grid.Column
        For icol = 1 To xgData.Columns.DisplayableColumnCount
            xcol = xgData.Columns.GetColumnAtDisplayableIndex(icol - 1)
            Dim ainfo As aqtcolinfo = CType(CType(xcol, Xceed.Grid.GridElement).Tag, aqtcolinfo)
            If CType(xcol, Xceed.Grid.GridElement).Visible Then xcollist.Add(ainfo)
        Next

        dbaoutput.db = db
        dbaoutput.sql = dbadata_sql
        dbaoutput.Tname = qinfo_Renamed.tab1_quoted
        dbaoutput.queryname = dbadata_caption
        dbaoutput.numcols = xgData.Columns.DisplayableColumnCount
        icol = 0  'assumes all columns to be exported for now. If success will have column names that can be used more directly
        dbaoutput.sql = qinfo_Renamed.sql
        dbaoutput.querycols = xcollist
        dbaoutput.ShowDialog()

        ' flag1 False means the output dialog was cancelled. abort is reset so an earlier abort
        ' does not stop this export.
        If Not flag1 Then Exit Sub  'canceled
        abort = False
        Call get_data_file(db, Nothing, xcollist, usecols, xgData.DataRows.Count, ToolStripStatusLabel1, Nothing, "F", dbadata_sql, dbadata_caption, qinfo_Renamed.tab1_quoted, xgData, abortbutton)
        Call get_data_file_msg()
        If export_result <> "" Then ToolStripStatusLabel1.Text = export_result
        Exit Sub
err_export:
        Call err_msg_simple("menexport_Click", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Returns 0 when the column carries no aqtcolinfo.
    ''' </summary>
    Private Function getcolscale(ByRef gridcolnum As Short) As Short
        'return aqtcolinfo colscale item for the given grid column
        If TypeOf CType(xgData.Columns(gridcolnum), Xceed.Grid.GridElement).Tag Is aqtcolinfo Then
            Dim ainfo As aqtcolinfo = CType(CType(xgData.Columns(gridcolnum), Xceed.Grid.GridElement).Tag, aqtcolinfo)
            getcolscale = ainfo.colscale
        Else
            getcolscale = 0
        End If
    End Function
    Private Sub menfindtext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfindtext.Click
        On Error Resume Next
        'find text on current column
        If datasearch_style < 0 Then
            datasearch_style = CShort(VB.Val(Get_Setting("Options", "searchstyle", "0", False, False)))
        End If
        If xgData.Columns.Count = 0 Or xgData.DataRows.Count = 0 Then
            'no data in grid
            Exit Sub
        End If
        dbadatafind.ShowDialog()
        ' Cancel or an empty search string ends the search, except that return 2 is let through
        ' even when the string is empty.
        If ((Len(datasearch_string) = 0 Or datasearch_return = 0) And datasearch_return <> 2) Then Exit Sub
        Select Case datasearch_return
            Case 0  'cancel
                Exit Sub
            Case 1  'find
                menrefindtext.Enabled = datasearch_style = 0
                ModMenuToolBar.butt_setenabled(ts, "findnext", datasearch_style = 0)
                ' Style 0 finds from the current cell and enables find-next. Other styles run
                ' findit2 across the grid, mark the grid as filtered and recalculate the column
                ' totals. Both clear earlier highlights first.
                If datasearch_style = 0 Then
                    If FindHighlight Then
                        grid_resetBackcolor()
                        FindHighlight = False
                    End If
                    Call findit(0, 0, False, False)  'current row and column
                    xgData.CurrentCell.BringIntoView()
                Else
                    If FindHighlight Then
                        grid_resetBackcolor()
                        FindHighlight = False
                    End If
                    Call findit2(0, 0, datasearch_style)
                    hasfilter = True
                    Call CalcColumnTotals(xgData)
                End If

            Case 2  'filter (filter restricts to the rows with matches, find highlights matches on the fly
                ' Return 2 brings back the rows hidden by an earlier search.
                Call UnHideRows()
        End Select
        Call set_find_buttons()
    End Sub
    ''' <summary>
    ''' Clears every cell's own back colour so it shows the row colour again; used to remove find
    ''' highlights.
    ''' </summary>
    Private Sub grid_resetBackcolor()
        'reset bkcolor to that of row
        Dim row As Xceed.Grid.DataRow
        For Each row In xgData.DataRows
            For Each cell As Xceed.Grid.Cell In row.Cells
                cell.ResetBackColor()
            Next
        Next
    End Sub
    ''' <summary>
    ''' Opens the format dialog; the event arguments are unused there, so Nothing is passed.
    ''' </summary>
    Private Sub menfont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfont.Click
        'font
        Call mendataformat_Click(Nothing, Nothing)
    End Sub

    Private Sub menfontd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfontd.Click
    End Sub

    Private Sub menfontp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfontp.Click
    End Sub
    Private Sub menfr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menfr.Click
        If xgData.CurrentColumn Is Nothing Then Exit Sub
        xgData.CurrentColumn.Fixed = Not (xgData.CurrentColumn.Fixed)
    End Sub

End Class
