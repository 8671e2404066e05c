Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Xceed.Grid
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.Odbc
Friend Class dbacompr
	Inherits System.Windows.Forms.Form

    Public f As String, showmsg As Boolean 'file to process, showmsg is whether to show a message when starting
    Public sb As System.Windows.Forms.StatusStrip, xg As GridControl, xg2 As GridControl 'grids to compare
    Dim numcols As Short, numrows As Integer 'number of cols and rows
    Dim compstop As Boolean 'decide whether stop play
    Dim bypasscol() As Boolean 'identify columns not to be compared
    Dim filedata As String 'holds line read from file
    Dim filepos As Short 'not used

    ''' <summary>
    ''' Reports both lengths and the first 1-based position where the strings differ. For "abc" and
    ''' "abx" that is byte 3. If no position in range differs, only the lengths are shown. Errors
    ''' leave the status text as it was.
    ''' </summary>
    Private Sub compare_value(ByRef s1 As String, ByRef s2 As String)
        On Error GoTo lerrxx
        Dim I As Integer
        Dim l1 As Integer, l2 As Integer
        l1 = Len(s1)
        l2 = Len(s2)
        statmsg.Text = "VALUE1 is " & l1 & " bytes. VALUE2 is " & l2 & " bytes."
        For I = 1 To minL(l1, l2)
            If Mid(s1, I, 1) <> Mid(s2, I, 1) Then
                statmsg.Text = statmsg.Text & " These values are different at byte " & I
                Exit For
            End If
        Next I
        Exit Sub
lerrxx:
    End Sub

Private Sub setup_compare_net()
        Try
            Dim c As dbadata, r As Integer, s As String, rc As Short, numrows2 As Integer, numcols2 As Integer, i As Short, fn As Integer
            Dim desc As String, fileline As String
            rc = 0 : fileline = "" : numrows2 = 0 : numcols2 = 0 : s = "" : desc = ""
            numcols = xg.Columns.Count 'first check that these 2 have same number of cols and rows
            ' ReDim gives numcols + 1 entries, 0 to numcols. Every list item index below has an
            ' entry.
            ReDim bypasscol(numcols) '22/01/99 initialise bypass columns array
            For i = 0 To numcols 'check if any columns are bypassed
                bypasscol(i) = False 'ensure all columns are active not bypassed
            Next

            ' The parent form must be a dbadata. Any other form fails the cast, and the Catch
            ' reports it as a file error.
            c = xg.FindForm() 'find parent control
            txtsql(0).Text = c.dbadata_sql : txttime(0).Text = c.dbadata_rtime
            txtdbs(0).Text = c.dbadata_dbname : txtrows(0).Text = xg.DataRows.Count
            txtcols(0).Text = xg.Columns.Count

            If xg2 Is Nothing Then 'not checking to grid
                ' Only the first line of the file is read here. Tab fields 1 and 2 give row and
                ' column counts, 4 the database, 5 the run time and 11 the SQL. Val gives 0 for a
                ' field that is not a number.
                For Each fileline In read_file_lines(f) 'read file lines for comparison processing when desired
                    splitup_line(fileline, vbTab, False, True) 'read number of rows saved as int in words()
                    numrows2 = Val(words(1))
                    numcols2 = Val(words(2))
                    desc = "saved file"
                    txtsql(1).Text = words(11) : txttime(1).Text = words(5) 'populate the second comparison field
                    txtdbs(1).Text = words(4) : txtrows(1).Text = numrows2 : txtcols(1).Text = numcols2
                    Exit For 'just get first row - should only be one line of results
                Next fileline
            Else
                numrows2 = xg2.DataRows.Count : numcols2 = xg2.Columns.Count : desc = "grid you are comparing to" 'this is 18/01/99
                c = xg2.FindForm() 'find parent control
                txtsql(1).Text = c.dbadata_sql : txttime(1).Text = c.dbadata_rtime
                txtdbs(1).Text = c.dbadata_dbname : txtrows(1).Text = numrows2 : txtcols(1).Text = numcols2
            End If
            ' numrows and numcols end as the smaller of the two sides, and the caption reports
            ' these.
            numrows = xg.DataRows.Count()
            s = ""
            'decide on how many columns to compare
            If numrows2 > numrows Then
                s = "less"
            ElseIf numrows2 < numrows Then
                numrows = numrows2 : s = "more"
            End If

            numcols = xg.Columns.Count
            s = ""
            If numcols2 > numcols Then
                s = "less"
            ElseIf numcols2 < numcols Then
                s = "more" : numcols = numcols2
            End If

            'put up a label that displays the columns you want to test - use numcols for this
            'populate checked list box
            do_caption()

            If xg2 Is Nothing Then
                FileClose(rc) 'close file
            End If

            lstcols.Items.Clear() 'clear array 
            ' List item i stands for grid column i. do_caption and do_compare_xg rely on this to
            ' index bypasscol.
            For i = 0 To numcols - 1
                bypasscol(i) = False 'reset column bypassing
                lstcols.Items.Add(xg.Columns(i).Title)
                lstcols.SetItemChecked(i, True)
            Next
            lstcols.TopIndex = 0
        Catch ex As Exception
            Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox("Error while reading file " + f + vbCrLf + ex.Message)
        End Try
End Sub
    Public Sub setup_window()
        xgComp.Columns.Clear()
        xgComp.DataRows.Clear()
        grid_setup_xg(xgComp, True, True, "simple")
        ' The fifth column, Col, holds the source column index and is hidden below.
        grid_setcols_xg(xgComp, _
           "Row,Column,Value1,Value2,Col", _
           "40,170,170,170,1", False, "", "", "", True, "", False, "")
        xgComp.Columns(4).Visible = False 'hide the column
        ' Reorder and sort are locked so result rows stay in compare order and column 4 keeps its
        ' place.
        ColumnManagerRow1.AllowColumnReorder = False 'disallow column move
        ColumnManagerRow1.AllowSort = False 'disallow column sorting
        ' Must run before any compare, since that is where bypasscol is sized.
        setup_compare_net()
    End Sub
	
	Private Sub do_caption()
		'put up a label that displays the columns you want to test - use numcols for this
		'populate checked list box do_caption is called from two places so beware
		Dim bbypass As Short, i As Short
        ' Before setup has run there is no bypass array, so nothing is counted as excluded.
        If bypasscol Is Nothing Then
            bbypass = 0
        Else
            ' An unchecked item marks the same column index as bypassed. The caption counts these.
            For i = 0 To lstcols.Items.Count - 1 'i is the current index we are looking at
                If lstcols.GetItemCheckState(i) = CheckState.Checked Then
                    bypasscol(i) = False
                Else
                    bypasscol(i) = True
                    bbypass = bbypass + 1
                End If
            Next
        End If
        lblcomp.Text = "Comparing " & numrows & " rows and " & numcols & " columns" & IIf(bbypass > 0, " (" & format_word("col", bbypass, False) & " excluded)", "")
	End Sub
	
	
    ''' <summary>
    ''' Toggles the column list between one line high and the height of the result grid.
    ''' </summary>
    Private Sub comcols_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles comcols.Click
        'show checked boxes
        If comcols.Text = ">>>" Then
            comcols.Text = "<<<"
            lstcols.Height = xgComp.Height + 20
        Else
            comcols.Text = ">>>"
            lstcols.Height = 20
        End If
    End Sub
	
	Private Sub comcomp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles comcomp.Click
        do_compare_xg() 'this is actually do compare
    End Sub
	
	Private Sub comok_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles comok.Click
		Me.Close() 'close closes form
	End Sub
	
	''' <summary>
	''' Only takes effect when the running compare next checks compstop at the start of a row.
	''' </summary>
	Private Sub comstop_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles comstop.Click
		'this sets a variable so the compare code stops reading the file
		'or table and quits
        compstop = True
	End Sub
	
    Private Sub dbacompr_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        initialise_form(Me) 'initialise vars for forms use
        init_menubar(MainMenu1)
        ' Shown and brought to front during load so the window is visible before a compare starts.
        Me.Show() 'initialise form show it and bring to front
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Pairs rows by underlying DataRows order rather than sorted order, and writes progress to
    ''' statmsg.
    ''' </summary>
    Public Sub do_compare_xg_old()
        Dim i As Integer, j2 As Integer = 0, j As Integer = 0, c As Integer = 0, s As String = "", s1 As String = "", d As Microsoft.VisualBasic.Collection
        Dim col1() As String, col2() As String, e As Boolean
        Dim irowdata As Integer, irow As Integer, row As Integer, idata As Integer
        Dim irowdatalines As Integer, irowdelta As Integer, ikey As Integer, colfirst As Integer, itemp As Integer
        'irowdata is the row in the database
        'irowdatalines are the number of lines to skip to get to next row - should always be 1 for Net datasets
        'irow is just the Row # we print in Results grid (counter) values are back to front!!!!!
        If dbug Then mod_trace("grid_compare", "", "", "", "", "", "", "", "")
        numcols = xg.Columns.Count
        Try
            e = False : irow = 0 : idata = 0 : compstop = False
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            comstop.Enabled = True : comok.Enabled = False 'mode changes
            xgComp.DataRows.Clear()

            d = New Microsoft.VisualBasic.Collection()
            If xg2 Is Nothing Then
                d = read_file_lines(f)
            End If
            ' Row pairing here ignores any sort applied to the grids.
            For irowdata = 0 To xg.DataRows.Count - 1
                If xg2 Is Nothing Then
                    If compstop Then
                        MsgBox("Compare halted after " & idata & " rows") 'this is a good off point to not open a bunch of gid code
              Exit For
            End If
                    If irowdata + 4 > d.Count Then
                        Exit For
                    End If
                    rc = splitup_line_simple_net(d(irowdata + 4), vbTab, 1000, words, False, False, False, False, "", False, False)  'read file data into words() instead of complicated code below
                Else
                    If irowdata >= xg2.DataRows.Count Then
                        Exit For
                    End If
                    For c1 As Integer = 0 To numcols - 1 'read the curr sheet data into words
                        words(c1) = xg2.DataRows(irowdata).Cells(c1).Value
                        If IsNothing(words(c1)) Then words(c1) = ""
                    Next
                End If
                '''''end compare header
                For c = 0 To numcols - 1 'compare the rows of the selected grid to the opposite sheet
                    If bypasscol(c) Then 'check if column data should be compared if none of row processing
                        'do not compare column since bypass set
                    Else
                        j = j + 1 'used to show number of values checked
                        If xg2 Is Nothing Then
                            words(c) = Replace(words(c), "<aqttab>", vbTab)
                            words(c) = Replace(words(c), "<aqtcr>", vbCr)
                            words(c) = Replace(words(c), "<aqtlf>", vbLf)
                        End If
                        If RTrim(xg.DataRows(irowdata).Cells(c).Value) <> RTrim(words(c)) Then 'this compare does not handle NULL values
                            If xg.DataRows(irowdata).Cells(c).Value Is Nothing And RTrim(words(c)) = "(null)" Then
                            Else
                                If Not e Then 'display the data if this is first diff found in row data
                                    xgComp.DataRows.AddNew.EndEdit()
                                    xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(0).Value = (irowdata + 1).ToString()
                                    xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(1).Value = xg.Columns(c).Title
                                    If xg.DataRows(irowdata).Cells(c).Value Is Nothing Then
                                        xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(2).Value = "(null)"
                                    Else
                                        xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(2).Value = xg.DataRows(irowdata).Cells(c).Value.ToString()
                                    End If
                                    If IsNothing(words(c)) Then
                                        xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(3).Value = "(null)"
                                    Else
                                        xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(3).Value = words(c).ToString()
                                    End If
                                    '''''27/02/00 add col lookup to result grid
                                    xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(4).Value = c.ToString()
                                    '''''end
                                End If
                            End If
                        End If
                    End If
                Next
                idata = idata + 1 'new row read so increment count
                If xg2 Is Nothing Then 'get the next line in flat file
                End If
                If ((irowdata Mod 10) = 0) Then 'displays every 10 rows
                    statmsg.Text = idata & " rows (" & j & " values) compared so far. Number of differences=" & xgComp.DataRows.Count().ToString
                End If
                Application.DoEvents()
            Next irowdata
            Temp = "Compared " & idata & " rows (" & j & " values). Number of differences=" & xgComp.DataRows.Count().ToString
            Windows.Forms.Cursor.Current = Cursors.Default
            comstop.Enabled = False : comok.Enabled = True 'set button states
            ToolStripStatusLabel1.Text = Temp.ToString
            MsgBox(Temp)
        Catch ex As Exception
            Temp = "Error while reading file " + f + vbCrLf + ex.Message
            MsgBox(Temp)
        End Try
    End Sub
    Public Sub do_compare_xg()
        Dim i As Integer, j2 As Integer = 0, j As Integer = 0, c As Integer = 0, s As String = "", s1 As String = "", d As Microsoft.VisualBasic.Collection
        Dim col1() As String, col2() As String, e As Boolean
        Dim irowdata As Integer, irow As Integer, row As Integer, idata As Integer
        Dim irowdatalines As Integer, irowdelta As Integer, ikey As Integer, colfirst As Integer, itemp As Integer
        'irowdata is the row in the database
        'irowdatalines are the number of lines to skip to get to next row - should always be 1 for Net datasets
        'irow is just the Row # we print in Results grid (counter) values are back to front!!!!!
        If dbug Then mod_trace("grid_compare", "", "", "", "", "", "", "", "")
        ' numcols is the smaller count worked out in setup, one list item per column. bypasscol
        ' covers every one of these columns.
        numcols = lstcols.Items.Count
        Try
            e = False : irow = 0 : idata = 0 : compstop = False
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Compare and Close are disabled while running, so the form cannot be closed or a
            ' second compare started from inside DoEvents.
            comstop.Enabled = True : comok.Enabled = False : comcomp.Enabled = False 'mode changes
            Me.Show()
            d = New Microsoft.VisualBasic.Collection()
            If xg2 Is Nothing Then
                d = read_file_lines(f)
            End If

            ' Rows are paired by each grid's current sort order, not by underlying row order. The
            ' row number reported is the 1-based position in this order.
            Dim sdr As Xceed.Grid.Collections.ReadOnlyDataRowList = xg.GetSortedDataRows(True)

            Dim sdr2 As Xceed.Grid.Collections.ReadOnlyDataRowList
            If xg2 IsNot Nothing Then
                sdr2 = xg2.GetSortedDataRows(True)
            Else
                sdr2 = Nothing
            End If

            Dim current As DataRow
            irowdata = -1
            For Each current In sdr
                ' The stop flag is checked once per row. It can only be set while DoEvents below
                ' lets the Stop click run.
                If compstop Then
                    MsgBox("Compare halted after " & idata & " rows") 'this is a good off point to not open a bunch of gid code
                    Exit For
                End If

                irowdata += 1

                If xg2 Is Nothing Then
                    ' The first four lines of the saved file are header, so grid row 0 is compared
                    ' with item 4 of the 1-based collection. With 10 lines in the file, rows 0 to
                    ' 6 are compared and the loop stops at row 7.
                    If irowdata + 4 > d.Count Then
                        Exit For
                    End If
                    rc = splitup_line_simple_net(d(irowdata + 4), vbTab, 1000, words, False, False, False, False, "", False, False)  'read file data into words() instead of complicated code below
                Else
                    ' Comparison ends at the shorter of the two grids. Extra rows on either side
                    ' are never reported.
                    If irowdata >= sdr2.Count Then
                        Exit For
                    End If
                    ' Null cells of the other grid become "" here. The "(null)" results below
                    ' therefore never show for grid mode.
                    For c1 As Integer = 0 To numcols - 1 'read the curr sheet data into words
                        words(c1) = sdr2(irowdata).Cells(c1).Value '19/07/00
                        If IsNothing(words(c1)) Then words(c1) = ""
                    Next
                End If
                '''''end compare header
                For c = 0 To numcols - 1 'compare the rows of the selected grid to the opposite sheet
                    If bypasscol(c) Then 'check if column data should be compared if none of row processing
                        'do not compare column since bypass set
                    Else
                        j = j + 1 'used to show number of values checked
                        ' Values from a saved file carry tabs, CR and LF as these tokens. They are
                        ' restored before comparing, and only in file mode.
                        If xg2 Is Nothing Then
                            words(c) = Replace(words(c), "<aqttab>", vbTab)
                            words(c) = Replace(words(c), "<aqtcr>", vbCr)
                            words(c) = Replace(words(c), "<aqtlf>", vbLf)
                        End If
                        ' Trailing spaces are ignored on both sides. A Nothing cell in this grid
                        ' and the text "(null)" on the other side count as equal, so the branch
                        ' below adds nothing for them.
                        ' A saved file holds each value as grid_write wrote it, through ToString.
                        s1 = RTrim(current.Cells(c).Value)
                        If xg2 Is Nothing And current.Cells(c).Value IsNot Nothing Then s1 = RTrim(current.Cells(c).Value.ToString)
                        If s1 <> RTrim(words(c)) Then 'see if the row column values change
                            'is this an error with null data being compared rather than blanks
                            'seen this is cases comparing with error ....
                            If current.Cells(c).Value Is Nothing And RTrim(words(c)) = "(null)" Then
                            Else
                                ' e is never set in this method, so every differing compared cell
                                ' adds its own result row.
                                If Not e Then 'display the data if this is first diff found in row data
                                    xgComp.DataRows.AddNew.EndEdit()
                                    xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(0).Value = (irowdata + 1).ToString()
                                    xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(1).Value = xg.Columns(c).Title
                                    If current.Cells(c).Value Is Nothing Then
                                        xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(2).Value = "(null)"
                                    Else
                                        xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(2).Value = current.Cells(c).Value.ToString()
                                    End If
                                    If IsNothing(words(c)) Then
                                        xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(3).Value = "(null)"
                                    Else
                                        xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(3).Value = words(c).ToString()
                                    End If
                                    '''''27/02/00 add col lookup to result grid
                                    xgComp.DataRows(xgComp.DataRows.Count() - 1).Cells(4).Value = c.ToString()
                                    '''''end
                                End If
                            End If
                        End If
                    End If
                Next
                idata = idata + 1 'new row read so increment count
                If xg2 Is Nothing Then 'get the next line in flat file
                End If
                ' irowdata is tested before idata is counted up, so the status shows 1, 11, 21 ...
                ' rows.
                If ((irowdata Mod 10) = 0) Then 'displays every 10 rows
                    ToolStripStatusLabel1.Text = idata & " rows (" & j & " values) compared so far. Number of differences=" & xgComp.DataRows.Count().ToString
                End If
                Application.DoEvents()
                DoEvents()
            Next
            Temp = "Compared " & idata & " rows (" & j & " values). Number of differences=" & xgComp.DataRows.Count().ToString
            Windows.Forms.Cursor.Current = Cursors.Default
            comstop.Enabled = False : comok.Enabled = True : comcomp.Enabled = True 'set button states
            ToolStripStatusLabel1.Text = Temp.ToString
            MsgBox(Temp)
        Catch ex As Exception
            ' Any failure, grid or file, is reported with this file message. Button states and the
            ' cursor are restored here.
            Windows.Forms.Cursor.Current = Cursors.Default
            comstop.Enabled = False : comok.Enabled = True : comcomp.Enabled = True 'set button states
            Temp = "Error while reading file " + f + vbCrLf + ex.Message
            MsgBox(Temp)
            Exit Sub
        End Try
    End Sub
	
	
	Private Sub dbacompr_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
		If Not comcomp.Enabled Then e.Cancel = True 'compare is running
	End Sub

	Sub menexit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles menexit.Click
		Me.Close()
	End Sub
	
	Sub mh_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mh.Click
		show_help(280) 'dbacompr form
	End Sub
	
    Private Sub txtsql_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtsql.DoubleClick
        ' Index 0 is the Compare box and 1 the To box.
        Dim Index As Short = txtsql.GetIndex(eventSender)
        txtdetail = txtsql(Index).Text
        dbatxtdetail.ShowDialog() 'display detail text selected with the double click
    End Sub

    Private Sub menpd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menpd.Click
        Grid_Print(xgComp) 'print the data in the grid
 
    End Sub

    ''' <summary>
    ''' Keeps the caption and bypasscol in step as the user ticks columns.
    ''' </summary>
    Private Sub lstcols_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstcols.SelectedValueChanged
        do_caption()

    End Sub

    Private Sub lstcols_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lstcols.ItemCheck
        ' The check state changes after this event, so the caption is refreshed afterwards.
        If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf do_caption))
    End Sub
End Class
