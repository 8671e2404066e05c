' Searches the xgData grid for text and builds SQL statements for edited, deleted or inserted grid
' rows. findit walks the sorted rows cell by cell in on-screen column order: either it stops at
' the first visible match and highlights that cell, or, when showing only matches, it hides each
' row without a match. findit2 runs do_row_search on every sorted row, counts matches, changes row
' visibility in batches, and can be stopped through the shared abort flag. gen_changes_xg builds
' UPDATE, DELETE or INSERT text for qinfo_Renamed.tab1_quoted, using gen_upd for each SET pair and
' the row Tag as the WHERE text. gen_where builds a condition from the key columns, and
' get_auto_cols_xg rebuilds auto_col_list.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Xceed.Grid
Imports Xceed.Grid.Collections
Imports aqtdbinterface

Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form
    

    ''' <summary>
    ''' startrow indexes the sorted row list, and startcol is a displayable column position that
    ''' applies only to the first row scanned. Find-next mode stops at the first match in a visible
    ''' row. Show-only-matches mode scans every row, leaves each matching row visible and hides the
    ''' rest.
    ''' </summary>
    Private Sub findit(ByVal startrow As Integer, ByVal startcol As Short, ByRef showonlymatches As Boolean, ByRef datasearch_highlight As Boolean)
        Dim rownum, colind As Integer
        Dim cc As Integer
        Dim lab_cc As Integer
        Dim colstring As String
        Dim ecol As Short
        Dim numrowsmatched As Integer

        On Error GoTo err_findit

        ' A negative start row returns at once, so the selection, the highlighted cell and the
        ' status label keep their current state.
        If startrow < 0 Then
            Exit Sub
        End If

		xgData.SelectedRows.Clear()
		  
        ' Columns are walked by displayable position and mapped to their underlying index, so the
        ' search follows the order on screen. For example, if display position 0 holds underlying
        ' column 3, cell 3 is checked first.
        ecol = xgData.Columns.DisplayableColumnCount - 1
        Dim ro As DataRow
        ' True asks for rows in their current sort order, and rownum indexes this list. The loop
        ' bound is taken from xgData.DataRows.Count.
        Dim lstdatrows As ReadOnlyDataRowList = xgData.GetSortedDataRows(True)
        For rownum = startrow To xgData.DataRows.Count - 1
            ' An entry that is not a DataRow is never searched, but in show-only mode it still
            ' reaches the hide step below.
            If TypeOf lstdatrows(rownum) Is DataRow Then
                ro = lstdatrows(rownum)

                For cc = startcol To ecol
                    colind = xgData.Columns.GetColumnAtDisplayableIndex(cc).Index
                    ' Hidden columns are searched only in show-only mode, so find-next never lands
                    ' on a cell the user cannot see.
                    If xgData.Columns(colind).Visible Or showonlymatches Then
                        colstring = CType(ro.Cells(colind).Value, String)
                        ' InStr with CompareMethod.Text ignores case and returns a 1-based
                        ' position, or 0 for no match. For example, searching "LL" in "hello"
                        ' returns 3, which the status line reports as "byte 3".
                        lab_cc = InStr(1, colstring, datasearch_string, CompareMethod.Text)
                        ' The status text is refreshed only on rows whose index is a multiple of
                        ' 10.
                        If rownum Mod 10 = 0 Then
                            ToolStripStatusLabel1.Text = "Finding rows......"
                        End If
                        If lab_cc > 0 Then
                            If showonlymatches Then
                                '* found a matching cell in a row, so make row visible

                                ro.Visible = True
                                numrowsmatched = numrowsmatched + 1
                                ' Jumping to next_row skips both the remaining columns and the
                                ' hide step, so each matching row is counted once however many of
                                ' its cells match.
                                GoTo next_row
                            Else
                                ' In find-next mode the scan ends at the first match. A match in a
                                ' hidden row is passed over and the scan goes on with the next
                                ' row.
                                If Not ro.Visible Then GoTo next_row
								' cell holds the previously highlighted cell across calls, so the
								' old grey background is cleared before the new cell is marked.
								If (Not cell Is Nothing) Then cell.ResetBackColor()
                                xgData.CurrentCell = ro.Cells(colind)
                                xgData.CurrentCell.BringIntoView()
                                cell = xgData.CurrentCell
                                xgData.CurrentRow = ro
                                xgData.CurrentCell.BackColor = Color.LightGray
                                ' Row and column are shown 1-based. For example, rownum 0 at
                                ' displayable index 2 is reported as row 1, column 3.
                                ToolStripStatusLabel1.Text = "String '" & datasearch_string & "' found at row " & CStr(rownum + 1) & " column " & CStr(xgData.CurrentColumn.DisplayableIndex + 1) & " (byte " & CStr(lab_cc) & ")"
                                Exit Sub
                            End If
                        End If
                    End If

                Next cc
            End If


            ' This is reached only when no cell in the row matched, because every match in
            ' show-only mode jumps past it.
            If showonlymatches Then
                lstdatrows(rownum).Visible = False
            End If

next_row:
            ' After the first row, every later row is scanned from the leftmost displayable
            ' column.
            startcol = 0
        Next rownum
        ' In find-next mode numrowsmatched stays 0, so reaching this point there means no match,
        ' and the "not found" message follows.
        If numrowsmatched > 0 Then FindHighlight = True
        If showonlymatches Then
            ToolStripStatusLabel1.Text = "String '" & datasearch_string & "' found in " & format_word("row", numrowsmatched, True)
        Else
            ToolStripStatusLabel1.Text = "String '" & datasearch_string & "' not found"
        End If

        Exit Sub

err_findit:
        ' Any runtime error in the scan is reported by name and leaves rows and status as they
        ' stood when it happened.
        Call err_msg_simple("findit", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Each sorted row is tested with do_row_search against datasearch_string and
    ''' datasearch2_string. The matches are counted and the first match is remembered. Row
    ''' visibility is set in the loop for every style except 2.
    ''' </summary>
    Private Sub findit2(ByVal startrow As Object, ByVal startcol As Object, ByRef datasearch_style As Short)
        Dim r2 As DataRow
        Dim firstrow As DataRow
        Dim w_unmatched_rows As New Collection
        Dim matched As Boolean
        Dim rownum, numrowsmatched As Integer
        Dim t As Single
        Dim datasearchmsg As String
        Dim do_status As Boolean

        ' The Timer reading here is subtracted at the end to give the elapsed seconds shown in the
        ' status line.
        t = CSng(VB.DateAndTime.Timer)
        firstrow = Nothing
        datasearchmsg = "Finding rows..."
        Me.ToolStripStatusLabel1.Text = datasearchmsg
        Me.lblmsg.Text = datasearchmsg
        numrowsmatched = 0
        ' The abort flag is cleared and the abort button enabled, so a click handled during the
        ' DoEvents calls below can end the loop.
        abort = False
        butt_setenabled(ts, "abort", True)
        Application.DoEvents() '* even if matches not found, need this to update grid to show that rows are hidden
        do_status = (datasearch2_string <> "")
        ' The grid stays hidden and applyingLayout stays set for the whole loop, and both are
        ' restored only after the second phase.
        xgData.Visible = False
        applyingLayout = True

        rownum = 0
        For Each r2 In xgData.GetSortedDataRows(True)
            If abort Then Exit For
            matched = do_row_search(r2, datasearch_style, datasearch_string, datasearch2_string)
            If matched Then numrowsmatched = numrowsmatched + 1
            '* next line assumes that hide non-matching rows is on (i.e., Nonmatching Rows:Hide radio button is set), as this is the only circumstance where firstrow will matter
            If firstrow Is Nothing And matched Then firstrow = r2

            rownum = rownum + 1
            ' Every 1000 rows the progress count is shown and DoEvents lets the abort click
            ' through.
            If rownum Mod 1000 = 0 Then
                ToolStripStatusLabel1.Text = ("Finding rows (" & rownum.ToString & " processed)...")
                DoEvents()
            End If

            If datasearch_style <> 2 Then
                ' When the 100th, 200th or later multiple of 100 row does not match, it is queued
                ' and kept visible for now. For example, an unmatched row 300 is added to
                ' w_unmatched_rows, and matched is forced True only for the visibility step,
                ' because the match count has already been taken.
                If rownum Mod 100 = 0 And (matched = False) Then
                    '* allow periodic updates
                    w_unmatched_rows.Add(r2)
                    matched = True
                End If
                '* handled "positive" match situations here (data_search_style 0,1,3)
                If r2.Visible <> matched Then
                    r2.Visible = matched
                End If
            End If
        Next

        ' In the second phase the queued non-matching rows are hidden, once the grid is shown
        ' again.
        If w_unmatched_rows.Count > 0 Then
            Me.ToolStripStatusLabel1.Text = ("Finding rows (second phase)...")
            DoEvents()
            For Each r2 In w_unmatched_rows
                r2.Visible = False
            Next
        End If

        applyingLayout = False

        xgData.Visible = True

        ' For style 2 the loop changed no visibility, and every row is made visible here.
        If datasearch_style = 2 Then
            Call showallrows()
        End If

        If numrowsmatched > 0 Then
            ShowAllRowsOpt = True
        Else
            ShowAllRowsOpt = False
        End If

        If numrowsmatched > 0 Then FindHighlight = True
        ' The first matching row in sorted order becomes the current row. It stays Nothing when no
        ' row matched or the loop was aborted before one was found.
        If Not firstrow Is Nothing Then
            xgData.CurrentRow = firstrow
        End If

        ToolStripStatusLabel1.Text = "Search condition: """ & datasearch_string & """"
        If datasearch2_string <> "" Then
            ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text & " and " & datasearch2_string
        End If

        t = CSng(VB.DateAndTime.Timer - t)
        ' rownum counts the rows processed, so after an abort the total is less than the grid's
        ' row count.
        ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text & ". " & numrowsmatched.ToString & " of " & rownum.ToString & " rows shown. Note: hit Shift+F5 to unhide all rows. Elapsed=" & t.ToString("F2") & " secs"

        Application.DoEvents()
        butt_setenabled(ts, "abort", False)


    End Sub

    Private Sub findit2_old(ByVal startrow As Object, ByVal startcol As Object, ByRef datasearch_style As Short)

    End Sub
    ''' <summary>
    ''' Every data row is made visible by index, whatever filter or search hid it.
    ''' </summary>
    Private Sub showallrows()
        Dim i As Integer


        For i = 0 To xgData.DataRows.Count - 1
            xgData.DataRows(i).Visible = True
        Next
    End Sub
    ''' <summary>
    ''' Form-level search, SQL, layout and update state is reset to defaults, then both grids and
    ''' their selection helpers are set up. loading_form is cleared only at the end.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
      
        Dim cc As Short

        '* variables used by both forms
        pivot_display = False
        mult_result_sets = False
        dbadata_retrieved = False
        dbadata_caption = ""
        dbadata_elap = ""


        is_retrieved_display = False

		'* variables used by DATA form only
        show_related = False
        lastrow_key = 0
        hidden_cols = New Collection

        layout_file = ""
        layout_fileV8 = ""
        have_applied_layout = False
        sql_done_split = False
        sql_changed_columns = False
        sql_newquery = False
        sql_part1 = ""
        sql_part2 = ""
        sql_part3 = ""
        sql_where = ""
        added_keycol = False
        allow_update = False
        sortcoltype = ""
        update_sql = ""
        srn = False
        ind_num = 0
        got_colinfo = False
        slotno = 0
        got_auto_cols = False
        auto_col_list = ""
        save_leftpos = 0
        has_pending_changes = False
        basemsg = ""
        key_is_unique = False

        toollist = ""
        default_toollist = ""
        toolbar_id = ""
        showcaption = 0
        sgRangeColPos = 0
        sgRangeRowPos = 0

		do_not_delete = False

        ' Both grids get the same stylesheet from opt before their borders are removed.
        Call grid_setup_xg(xgData, True, True, opt.stylesheet_name.value)
        Call grid_setup_xg(xgRel, True, True, opt.stylesheet_name.value)
        xgData.BorderStyle = BorderStyle.None
        xgRel.BorderStyle = BorderStyle.None
        ColumnManagerRow1.AllowColumnReorder = True
        Call GridNumbers()
 
        ' Each grid gets its own GridSelection bound to it, so selection tracking on xgData and
        ' xgRel is kept apart.
        gridsel = New GridSelection(True)
        gridsel.SetGrid(xgData)
        gridselRel = New GridSelection(True)
        gridselRel.SetGrid(xgRel)

        loading_form = False
    


	End Sub

    Private Function gen_changes(ByRef rk As Integer, ByRef uptype As String, ByRef count_sql As String) As String

        Return ""

    End Function

    Private Function gen_changes_xg_unused(ByRef rk As Integer, ByRef uptype As String, ByRef count_sql As String) As String

        Return ""

    End Function

    ''' <summary>
    ''' The first character of uptype picks update, delete or insert, and any other character
    ''' returns "". count_sql is written only for update and delete. After an error the message is
    ''' shown and whatever ins_sql held is returned.
    ''' </summary>
    Private Function gen_changes_xg(ByRef dr As DataRow, ByRef uptype As String, ByRef count_sql As String) As String
        Dim ins_sql As String = ""
        Dim j, i, cn As Short
        Dim collen As Integer
        Dim strlit, strupd As String
        Dim v, new_col_value As Boolean

        Dim colkey, colval, oldval As String
        Dim have_where As Boolean
    
        Try
            have_where = False
            strupd = ""
            ' An empty uptype makes Substring throw, and the Catch then returns "".
            Select Case uptype.Substring(0, 1)

                Case "u" 'update
                    '* check for columns changed
                    If Not dr Is Nothing Then
                        For cn = 0 To xgData.Columns.Count - 1
                            ' A cell's Tag holds its original value. Only cells whose string form
                            ' now differs go into SET. For example, Tag 5 and Value 7 add
                            ' gen_upd(title, "7").
                            If Not dr.Cells(cn).ParentGrid Is Nothing Then
                                '* each cell that has been modified for this row
                                oldval = CellValueToString(dr.Cells(cn).Tag)
                                colval = CellValueToString(dr.Cells(cn).Value)


                                If colval <> oldval Then
                                    colkey = xgData.Columns(cn).Title
                                    If Len(strupd) > 0 Then strupd = strupd & ", "
                                    strupd = strupd & gen_upd(colkey, colval)
                                End If

                            End If
                        Next cn
                    Else
                        ' With no row, strupd stays empty and the next line returns "".
                        MsgBox("Cannot determine row")
                    End If

                    If strupd = "" Then ins_sql = "" : Return ins_sql
                    ' The WHERE text is the row's Tag used as it stands, so the row must carry a
                    ' ready-made condition.
                    ins_sql = "UPDATE " & qinfo_Renamed.tab1_quoted & " SET " & strupd & " WHERE " & dr.Tag

                    have_where = True

                Case "d" 'delete
                    ' A delete with no row leaves ins_sql empty and have_where False, so no
                    ' count_sql is built.
                    If Not dr Is Nothing Then
                        '*called by grid update routines
                        ins_sql = "DELETE FROM " & qinfo_Renamed.tab1_quoted & " WHERE " & dr.Tag
                        have_where = True

                    End If


                ' Columns are listed in two passes, first names and then values, under the same
                ' test each time so the lists line up. Values come from InsertionRow1 when typing
                ' in the grid, or from dr when pasting. A pasted cell showing "(auto)" is skipped
                ' in both passes.
                Case "i" 'insert
                    j = 0
                    strupd = "INSERT INTO " & qinfo_Renamed.tab1_quoted & "("
                   
                    For cn = 0 To xgData.Columns.Count - 1
                        If Not InsertPasteRows Then
                            'manually inserting values into the grid so take values from the insertion row

                            If Not InsertionRow1 Is Nothing Then
                                If (Not InsertionRow1.Cells(cn).Value Is Nothing) Then

                                    strupd = strupd & format_col_name(db, xgData.Columns(cn).Title, False, False) & ", "
                                    j = j + 1
                                End If
                            End If
                        Else
                            'pasting new values
                            If dr Is Nothing Then Exit Select
                            If dr.Cells(cn).Value Is Nothing Then
                                v = Not (dr.Cells(cn).NullText = "(auto)")
                            Else
                                v = Not (dr.Cells(cn).Value.ToString = "(auto)")
                            End If
                            If v Then
                                strupd = strupd & format_col_name(db, xgData.Columns(cn).Title, False, False) & ", "
                                j = j + 1
                            End If
                        End If
                    Next
                    ' The trailing ", " left by the last column is removed before the list is
                    ' closed.
                    If Len(strupd) > 5 Then
                        strupd = Mid(strupd, 1, Len(strupd) - 2)
                    End If
                    strupd = strupd & ") VALUES ("

                    For cn = 0 To xgData.Columns.Count - 1
                        If Not InsertPasteRows Then
                            'manually inserting values into the grid so take values from the insertion row

                            If Not InsertionRow1 Is Nothing Then
                                If Not InsertionRow1.Cells(cn).Value Is Nothing Then
                                    ' DateTime values are formatted with db.dformat and quoted
                                    ' directly. Other values go through do_disp_nondisp and
                                    ' format_literal using the column's type and length.
                                    new_col_value = TypeOf InsertionRow1.Cells(cn).Value Is DateTime
                                    If new_col_value Then
                                        Dim d As DateTime = InsertionRow1.Cells(cn).Value
                                        strlit = d.ToString(db.dformat)
                                        strlit = "'" & strlit & "'"
                                    Else
                                        i = getcoltype_xg(xgData.Columns(cn).Index)
                                        collen = getcollen_xg(xgData.Columns(cn).Index)
                                        If Not InsertionRow1.Cells(cn).Value Is Nothing Then
                                            colval = InsertionRow1.Cells(cn).Value.ToString()
                                        Else
                                            colval = "NULL"
                                        End If

                                        strlit = do_disp_nondisp(colval, i, collen, db)
                                        strlit = format_literal(db, strlit, i, 0, False, False, False)
                                    End If

                                    strupd = strupd & strlit & ", "

                                End If
                            End If
                        Else
                            'pasting new values

                            If dr.Cells(cn).Value Is Nothing Then
                                v = Not (dr.Cells(cn).NullText = "(auto)")
                            Else
                                v = Not (dr.Cells(cn).Value.ToString = "(auto)")
                            End If
                            If v Then
                                i = getcoltype_xg(xgData.Columns(cn).Index)
                                collen = getcollen_xg(xgData.Columns(cn).Index)

                                colval = dr.Cells(cn).Value
                                ' For db.aqt_type "O" with type code 11, the value goes through
                                ' format_date_todate instead of the usual formatting.
                                If db.aqt_type = "O" And i = 11 Then
                                    strlit = format_date_todate(db, colval, True)
                                Else
                                    strlit = do_disp_nondisp(colval, i, collen, db)
                                    strlit = format_literal(db, strlit, i, 0, False, False, False)
                                End If

                                strupd = strupd & strlit & ", "
                            End If
                        End If
                    Next
                    If Len(strupd) > 5 Then
                        strupd = Mid(strupd, 1, Len(strupd) - 2)
                    End If
                    strupd = strupd & ")"
                    ' j counts the columns named, so an insert with no usable column returns "".
                    If j > 0 Then ins_sql = strupd Else ins_sql = ""

            End Select

            If have_where Then
                ' count_sql counts the rows matching the same WHERE text, so a caller can check
                ' how many rows the statement would touch.
                count_sql = "select count(*) from " & qinfo_Renamed.tab1_quoted & " WHERE " & dr.Tag
            End If

        Catch ex As Exception
            Call err_msg_simple("dbadata > gen_changes_xg: ", ex.Message, "")
            Return ins_sql

        End Try

        Return ins_sql
    End Function

    ''' <summary>
    ''' Each key column from 1 to ind_num whose Tag is aqtcolinfo adds a name = literal test, joined
    ''' with AND. Columns without that Tag are skipped. For example, keys ID=5 and CODE="A" give "ID
    ''' = &lt;literal 5&gt; AND CODE = &lt;literal A&gt;". On error the result is "".
    ''' </summary>
    Private Function gen_where(ByRef dr As DataRow) As String
        Dim colname As String
        Dim col As Column
        Dim strlit, colval As String
        Dim collen As Integer
        Dim coltype As Short
        Dim cn As Short
        Dim ci As aqtcolinfo
        Dim strwhere As String

        Try
            strwhere = ""
            For cn = 1 To ind_num
                col = key_column(cn)
                If TypeOf col.Tag Is aqtcolinfo Then
                    ci = DirectCast(col.Tag, aqtcolinfo)
                    coltype = ci.coltype
                    collen = ci.colprec
                    colval = ""
                    If TypeOf dr.Cells(col.Index).Value Is DateTime Then
                        Dim d As DateTime = dr.Cells(col.Index).Value
                        strlit = d.ToString(db.dformat)
                        strlit = "'" & strlit & "'"
                    Else
                        If dr.Cells(col.Index).Value Is Nothing Then
                            strlit = "NULL"
                        Else
                            colval = dr.Cells(col.Index).Value.ToString()
                            strlit = do_disp_nondisp(colval, coltype, collen, db)
                            strlit = format_literal(db, strlit, coltype, 0, False, False, False)
                        End If
                    End If
                    If Len(strwhere) > 0 Then strwhere = strwhere & " AND "
                    colname = format_col_name(db, ci.colname, False, False)
                    If db.db2type Then
                        ' On DB2 a key column named RID is written as a RID() call on the table.
                        If colname.ToUpper() = "RID" Then colname = "RID(" & qinfo_Renamed.tab1_quoted & ")"
                    End If
                    ' colval stays "" for DateTime and Nothing values, so those cases are decided
                    ' by isnullstring("").
                    If isnullstring(colval) Then
                        strwhere = strwhere & colname & " is null "
                    Else
                        strwhere = strwhere & colname & " = " & strlit
                    End If
                End If
            Next cn
            Return strwhere

        Catch ex As Exception
            Call err_msg_simple("dbadata > gen_where: ", ex.Message, "")
            Return ""

        End Try
    End Function
   
    ''' <summary>
    ''' Nothing or "aqtnull" becomes NULL. Because the parameter is ByRef, the caller's variable is
    ''' changed too. The column's type and length are looked up by its title, and "name=literal" is
    ''' returned.
    ''' </summary>
    Private Function gen_upd(ByRef colkey As String, ByRef val_Renamed As String) As String
        Dim colname As String
        Dim s As String
        Dim coltype As Short
        Dim collen, cn As Integer

        If (val_Renamed Is Nothing) Or (val_Renamed = "aqtnull") Then val_Renamed = "NULL"

        '* determine type of field and value

        cn = xgData.Columns(colkey).Index
        coltype = getcoltype_xg(cn)
        collen = getcollen_xg(cn)

        If db.aqt_type = "O" And coltype = 11 Then
            s = format_date_todate(db, val_Renamed, True)
        Else
            s = do_disp_nondisp(val_Renamed, coltype, collen, db)
            s = format_literal(db, s, coltype, False, False, False, False)

        End If

        colname = format_col_name(db, xgData.Columns(colkey).Title, False, False)
        gen_upd = colname & "=" & s
    End Function

    ''' <summary>
    ''' got_auto_cols is set first, even when db is Nothing, in which case the list stays empty.
    ''' Each automatic column adds ";name;", for example ";ID;;SEQ;". A column counts as automatic
    ''' when its title matches db.rowid_name, when autoval is set in its table info, or when its
    ''' type is COUNTER or SERIAL or contains IDENTITY.
    ''' </summary>
    Private Sub get_auto_cols_xg()
        Dim tabinfo_col As column_type
        Dim ctyp As String
        Dim colname1 As String

        got_auto_cols = True
        auto_col_list = ""
        If db Is Nothing Then Exit Sub

        Dim cc As Short
        Dim ci As aqtcolinfo

        For cc = 0 To xgData.Columns.Count - 1
            ci = Nothing
            If TypeOf xgData.Columns(cc).Tag Is aqtcolinfo Then
                ci = DirectCast(xgData.Columns(cc).Tag, aqtcolinfo)
                colname1 = DirectCast(xgData.Columns(cc).Tag, aqtcolinfo).colname
            Else
                ci = Nothing
                colname1 = ""
            End If
            If StrComp(db.rowid_name, xgData.Columns(cc).Title, CompareMethod.Text) = 0 Then
                auto_col_list = auto_col_list & ";" & colname1 & ";"
            Else
                ' colno indexes tabinfo(slotno).cols, and a value of 0 or less means no table
                ' column was found, so no check is made.
                colno = get_col_number_in_table(get_actual_colname(db, xgData, ci), cc, "")

                If colno > 0 Then
                    tabinfo_col = tabinfo(slotno).cols(colno)

                    If tabinfo_col.autoval Then
                        auto_col_list = auto_col_list & ";" & colname1 & ";"
                    Else
                        ctyp = UCase(tabinfo_col.type)
                        If ctyp = "COUNTER" Or ctyp = "SERIAL" Or InStr(1, ctyp, "IDENTITY", CompareMethod.Text) > 0 Then
                            tabinfo_col.autoval = True
                            auto_col_list = auto_col_list & ";" & colname1 & ";"
                        End If
                    End If
                End If
            End If
        Next cc

    End Sub

End Class
