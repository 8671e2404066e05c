' Turns a rectangular selection of a grid into delimited text and puts it on the clipboard. On
' load, the form builds the delimiter lookup, fills both delimiter combos and reads the selection
' bounds from gridsel. If only one cell is selected, it copies that cell straight away. Otherwise
' comok_Click builds the text one line per row, or one line per column through copy_transpose, and
' formats every cell with get_cell_value. Option values are kept in shared settings such as
' copycoldelim, copyrowdelim, copyhead and copytype, and copy_msg is left holding the result
' message. xg and gridsel must be assigned before the form loads.
Option Strict Off
Option Explicit On
Imports Xceed.Grid

Friend Class dbacopy
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' One delimiter choice: shortname is the delimiter text itself and longname is the label shown
	''' in the combos.
	''' </summary>
	Private Class vallist_type
		Public shortname As String
		Public longname As String
	End Class
	
	''' <summary>
	''' Only indexes 1 to 5 are filled and read; element 0 is created in Load but never given
	''' values.
	''' </summary>
	Private val_list(5) As vallist_type
	
	Public trimvals As Boolean
	Public copy_graphics As Boolean
	''' <summary>
	''' True while Load sets up the controls, so that the change handlers don't set
	''' copyoptions_changed.
	''' </summary>
	Dim formload As Boolean

    Public trimleftval As Boolean
    ''' <summary>
    ''' Selection bounds taken from gridsel: row bounds index the sorted data rows, and column
    ''' bounds are displayable positions, not column indexes.
    ''' </summary>
    Private srow As Integer
    Private erow As Integer
    Private scol As Integer
    Private ecol As Integer
    ''' <summary>
    ''' Counts every cell value and header title written, for the final clipboard message.
    ''' </summary>
    Private numcopied As Long
    ''' <summary>
    ''' Either a single quote or empty; it is wrapped around each cell value but not around header
    ''' titles.
    ''' </summary>
    Private quoteval As String
	Public remove_crlf As Boolean
    Public xg As Xceed.Grid.GridControl
    Public gridsel As GridSelection

    ''' <summary>
    ''' Maps a combo entry to its delimiter for entries 1 to 5; any other text, such as a value the
    ''' user typed, is used as the delimiter unchanged.
    ''' </summary>
    Function copydelim(ByRef s As String) As String
        Dim i As Short

        ' Entry 5 maps "<enter a value>" to an empty delimiter, so picking that label yields no
        ' delimiter until the user types one.
        For i = 1 To 5
            If s = val_list(i).longname Then
                copydelim = val_list(i).shortname
                Exit Function
            End If
        Next i
        copydelim = s
    End Function

    ''' <summary>
    ''' A stored delimiter that matches no entry is shown as raw text. For example, ";" appears as
    ''' ";" in the combo, while vbTab appears as "Tab".
    ''' </summary>
    Sub load_combo(ByRef cmb As System.Windows.Forms.ComboBox, ByRef val_Renamed As String)
        Dim i As Short

        cmb.Items.Clear()

        For i = 1 To 5
            cmb.Items.Add(val_list(i).longname)
        Next i

        For i = 1 To 5
            If val_Renamed = val_list(i).shortname Then
                cmb.Text = val_list(i).longname
                Exit Sub
            End If
        Next i

        cmb.Text = val_Renamed
    End Sub
    ''' <summary>
    ''' A row delimiter only matters when two or more lines are written. For example, srow = erow =
    ''' 3 gives one line; with header option 1 checked it becomes two lines, which enables cmbrow.
    ''' </summary>
    Sub set_rowdelim_enabled()

        Dim nrows As Integer

        nrows = erow - srow + 1
        If opthead(1).Checked Then
            nrows = nrows + 1
        End If

        cmbrow.Enabled = (nrows > 1)
    End Sub

    Private Sub chkquote_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkquote.CheckStateChanged
        If Not formload Then copyoptions_changed = True
    End Sub
    ''' <summary>
    ''' Both TextChanged and SelectedIndexChanged are handled, so a typed value and a picked value
    ''' each update copycoldelim.
    ''' </summary>
    Private Sub cmbcols_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbcols.TextChanged
        copycoldelim = copydelim(cmbcols.Text)
        If Not formload Then copyoptions_changed = True
    End Sub
	Private Sub cmbcols_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbcols.SelectedIndexChanged
        copycoldelim = copydelim(cmbcols.Text)
        If Not formload Then copyoptions_changed = True
    End Sub
    Private Sub cmbrow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbrow.TextChanged
        copyrowdelim = copydelim(cmbrow.Text)
        If Not formload Then copyoptions_changed = True
    End Sub
	Private Sub cmbrow_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbrow.SelectedIndexChanged
        copyrowdelim = copydelim(cmbrow.Text)
        If Not formload Then copyoptions_changed = True
    End Sub
	Private Sub comcancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comcancel.Click
		' An empty copy_msg tells the caller that nothing was copied.
		copy_msg = ""
		Me.Close()
	End Sub
	Private Sub comok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comok.Click
		
        Dim cd As Xceed.Grid.Cell
        Dim s As String
        Dim col As Integer
        Dim tr As Boolean

        ' Any runtime error shows a message box and leaves the form open.
        On Error GoTo err_Renamed

        ' copyquote holds a CheckState, so an indeterminate box gives no quotes in the comparison
        ' below.
        copyquote = chkquote.CheckState
        copyoptions_replacex00 = chkhex00.Checked

        numcopied = 0
        col = 0

        quoteval = IIf(copyquote = CheckState.Checked, "'", "")

        Dim clip_txt As String
        Dim row As Xceed.Grid.DataRow
        Dim rows_enumerator As Xceed.Grid.Collections.ReadOnlyDataRowList
        Dim r As Integer
        Dim c As Integer
        Dim val_txt As String
        Dim sbcopy As New System.Text.StringBuilder

        If copyoptions_transpose Then
            copy_transpose(sbcopy)
        Else
            'write header row
            If copyhead = 1 Then
                ' With the header turned on, a negative column bound ends the click with nothing
                ' copied and the form still open.
                If scol < 0 Or ecol < 0 Then Exit Sub
                tr = False
                Dim headrow_sb As New System.Text.StringBuilder
                For c = scol To ecol
                    ' c is a display position; mapping it to the column index and skipping hidden
                    ' columns keeps the titles lined up with the data cells, which use the same
                    ' filter.
                    col = xg.Columns.GetColumnAtDisplayableIndex(c).Index
                    If xg.Columns(col).Visible Then
                        ' tr marks that a first value has been written, so delimiters go only
                        ' between values.
                        If Not tr Then
                            tr = True
                        Else
                            headrow_sb.Append(copycoldelim)
                        End If
                        headrow_sb.Append(xg.Columns(col).Title)
                        numcopied = numcopied + 1
                    End If
                Next c
                headrow_sb.Append(copyrowdelim)
                sbcopy.Append(headrow_sb.ToString)
            End If
            ' Sorted rows let srow and erow index rows in the same order as the selection.
            rows_enumerator = xg.GetSortedDataRows(True)

            If srow <> -1 Or erow <> -1 Then
                'selected rows, not all rows
                For r = srow To erow
                    row = rows_enumerator.Item(r)
                    tr = False
                    'check if the row is visible
                    If row.Visible Then
                        Dim sbrow As New System.Text.StringBuilder
                        For c = scol To ecol
                            col = xg.Columns.GetColumnAtDisplayableIndex(c).Index
                            If xg.Columns(col).Visible Then
                                If Not tr Then
                                    tr = True
                                Else
                                    sbrow.Append(copycoldelim)
                                End If
                                cd = row.Cells(col)
                                val_txt = get_cell_value(cd, c)
                                If remove_crlf Then val_txt = crlf_to_space(val_txt)
                                sbrow.Append(quoteval & val_txt & quoteval)
                                numcopied = numcopied + 1
                            End If
                        Next c
                        ' Every line, including the last, ends with copyrowdelim; the trailing
                        ' delimiter is cut off after assembly.
                        sbcopy.Append(sbrow.ToString & copyrowdelim)
                    End If
                Next r
            Else
                'copy all rows in the grid (rows are not selected)
            End If
        End If
        s = sbcopy.ToString

        ' For example, "a,b" & vbNewLine & "c,d" & vbNewLine loses its last two characters and
        ' becomes "a,b" & vbNewLine & "c,d". An empty row delimiter removes nothing.
        If Len(s) Then
            s = strLeft(s, Len(s) - Len(copyrowdelim))
        End If

        ' Append mode keeps the existing clipboard text and joins the new text to it with the row
        ' delimiter, unless the clipboard was empty.
        If copytype = 1 Then
            clip_txt = My.Computer.Clipboard.GetText
            s = clip_txt & IIf(Len(clip_txt) = 0, "", copyrowdelim) & s
        End If
        clipboard_copy(s)

        copy_msg = format_word("cell", numcopied, False) & " copied to the clipboard"
		Me.Close()

		
		Exit Sub
err_Renamed: 
		
		MsgBox("Error copying text: " & Err.Description)
	End Sub
	Private Sub dbacopy_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim s As String
		Dim ival As Integer

        On Error GoTo err_Renamed

        initialise_form(Me)

        formload = True


        ' The array starts with Nothing in each slot, so each entry object has to be created
        ' before its fields are set.
        For ival = val_list.GetLowerBound(0) To val_list.GetUpperBound(0)
            If val_list(ival) Is Nothing Then
                val_list(ival) = New vallist_type
            End If
        Next

        val_list(1).longname = "Comma"
        val_list(1).shortname = ","
        val_list(2).longname = "Space"
        val_list(2).shortname = " "
        val_list(3).longname = "Tab"
        val_list(3).shortname = vbTab
        val_list(4).longname = "LineFeed"
        val_list(4).shortname = vbNewLine
        s = "<enter a value>"
        val_list(5).longname = s
        val_list(5).shortname = ""

        ' formload is already True here, so the TextChanged handlers this fires set the delimiters
        ' from the combo text without marking the options as changed.
        load_combo(cmbcols, copycoldelim)
        load_combo(cmbrow, copyrowdelim)

        ' opthead and opttype are control arrays indexed by the stored copyhead and copytype
        ' values.
        opthead(copyhead).Checked = True
        opttype(copytype).Checked = True

        If xg Is Nothing Then Exit Sub
        If gridsel Is Nothing Then Exit Sub
        If xg.Columns.Count = 0 Then Exit Sub

        srow = gridsel.GetStartRow
        erow = gridsel.GetEndRow
        scol = gridsel.GetStartCol
        ecol = gridsel.GetEndCol


        set_rowdelim_enabled()
        ' A single selected cell is copied at once with its leading spaces trimmed, ignoring the
        ' delimiter, quote and header options.
        If gridsel.SingleCellSelected Then
            'autocopy option
            'only use one cell - copy the contents on load
            If Not (xg.CurrentCell Is Nothing) Then
                If xg.CurrentCell.Value Is Nothing Then
                    s = xg.CurrentCell.NullText
                Else
                    s = xg.CurrentCell.Value
                End If

                s = LTrim(s)

                Call clipboard_copy(s)

                copy_msg = "One copied to the clipboard"

                Exit Sub
            End If
        End If
        statlab.Text = format_word("object", ival, False) & " displayed"
        copy_msg = ""

        statlab.Text = gridsel.GetSelectionMessage()

        chkquote.CheckState = copyquote
        ' The column delimiter only matters when more than one column is selected or the output is
        ' transposed.
        cmbcols.Enabled = (ecol > scol) Or copyoptions_transpose
        chktrans.Checked = copyoptions_transpose
        formload = False
        Exit Sub
err_Renamed:
        err_msg_simple("Form_Load", Err.Description, "")
    End Sub

	Private Sub opthead_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opthead.CheckedChanged
        Dim Index As Short
        If eventSender.Checked Then
            Index = opthead.GetIndex(eventSender)
            copyhead = Index
            set_rowdelim_enabled()
            If Not formload Then copyoptions_changed = True
        End If
    End Sub
    Private Sub opttype_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opttype.CheckedChanged
        Dim Index As Short
        If eventSender.Checked Then
            Index = opttype.GetIndex(eventSender)
            copytype = Index
            If Not formload Then copyoptions_changed = True
        End If
    End Sub
    Private Sub chkhex00_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhex00.CheckedChanged
        If Not formload Then copyoptions_changed = True
    End Sub
    ''' <summary>
    ''' Writes each visible column as one line: an optional title, then the visible cells of rows
    ''' srow to erow joined by copycoldelim. For example, columns A and B over two rows with the
    ''' header on give "A,a1,a2" and "B,b1,b2". It reads quoteval and adds to numcopied, so
    ''' comok_Click sets those first.
    ''' </summary>
    Public Sub copy_transpose(ByVal sb As System.Text.StringBuilder)
        Dim row As Xceed.Grid.DataRow
        Dim rs As Xceed.Grid.Collections.ReadOnlyDataRowList
        Dim scell As String
        Dim r As Integer
        Dim c As Integer
        Dim col As Integer

        rs = xg.GetSortedDataRows(True)

        If srow <> -1 Or erow <> -1 Then
            'selected rows, not all rows
            For c = scol To ecol

                col = xg.Columns.GetColumnAtDisplayableIndex(c).Index

                Dim sbrow As New System.Text.StringBuilder
                Dim tr As Boolean = False
                If xg.Columns(col).Visible Then
                    If copyhead = 1 Then
                        sbrow.Append(xg.Columns(col).Title)
                        numcopied = numcopied + 1
                        tr = True
                    End If

                    For r = srow To erow

                        row = rs.Item(r)

                        If row.Visible Then
                            ' When a title was written, tr is already True, so the first cell is
                            ' preceded by a delimiter; without a title it is not.
                            If tr Then sbrow.Append(copycoldelim) Else tr = True
                            'write out the column record
                            scell = get_cell_value(row.Cells(col), c)
                            If remove_crlf Then scell = crlf_to_space(scell)
                            sbrow.Append(quoteval & scell & quoteval)
                            numcopied = numcopied + 1
                        End If
                    Next r
                    sb.Append(sbrow.ToString & copyrowdelim)
                End If
            Next c
        End If
    End Sub
    ''' <summary>
    ''' Steps run in this order: null text, NUL replacement, right trim, left trim for display
    ''' position 0 only, and finally a Bitmap value, whose Tag replaces all of the text.
    ''' </summary>
    Public Function get_cell_value(ByVal c As Xceed.Grid.Cell, ByVal j As Integer) As String
        Dim val_txt As String
        If c.Value Is Nothing Then
            val_txt = c.NullText
        Else
            val_txt = c.GetDisplayText
        End If
        If copyoptions_replacex00 Then
            If Len(val_txt) > 0 Then val_txt = Replace(val_txt, Chr(0), " ")
        End If
        If trimvals Then
            val_txt = val_txt.TrimEnd
        End If
        If trimleftval And j = 0 Then
            val_txt = val_txt.TrimStart
        End If
        If copy_graphics Then
            If TypeOf (c.Value) Is Bitmap Then
                val_txt = CType(c.Value, Bitmap).Tag
            End If
        End If
        Return val_txt
    End Function
    Private Function crlf_to_space(ByVal s As String) As String
        If s Is Nothing Then Return s
        ' CRLF is replaced first so that each pair becomes a single space, not two. For example,
        ' "a" & vbCrLf & "b" becomes "a b".
        Return Replace(Replace(Replace(s, Chr(13) & Chr(10), " "), Chr(13), " "), Chr(10), " ")
    End Function
    Private Sub chktrans_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktrans.CheckedChanged
        ' The transpose flag is stored immediately and does not set copyoptions_changed, unlike
        ' the other option handlers.
        copyoptions_transpose = chktrans.Checked
        cmbcols.Enabled = (ecol > scol) Or chktrans.Checked
    End Sub
End Class
