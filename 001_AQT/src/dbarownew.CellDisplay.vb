#Region "Options"
Option Strict Off
Option Explicit On
#End Region
#Region "Imports"
Imports AQT.aqtdbinterface
Imports Syncfusion.Edit.Windows
Imports Syncfusion.Edit.Windows.Document
Imports Syncfusion.Edit.Windows.Document.Enums
Imports System.Drawing.Color
Imports Xceed.Grid
#End Region

Partial Friend Class dbarownew
    Inherits System.Windows.Forms.Form

    Private Sub set_auto()
        '15/10/09
        '19/05/15
        ' - copies the values of auto-generated fields from the current data row
        '30/3/02
        On Error GoTo err_handler
        '30/3/02
        If has_auto_fields = False Then
            Exit Sub
        End If
        ' Insert modes ("I", "N") have no existing row to copy from, so auto values are left as
        ' the editor set them.
        If upmode = "I" Or upmode = "N" Or xgdata Is Nothing Then
            Exit Sub
        End If
        ' Guards the xgdata.DataRows(rowno) lookup below. An empty grid or a rowno past the last
        ' row leaves xg unchanged.
        If xgdata.DataRows.Count <= 0 Or rowno > xgdata.DataRows.Count - 1 Then
            Exit Sub
        End If
        Dim xgd_dr As DataRow = xgdata.DataRows(rowno)
        Dim outstring As String
        Dim dr As DataRow
        Dim i As Short
        For i = 0 To xgdata.Columns.Count - 1
            dr = Nothing
            ' xg rows are matched to xgdata columns by Tag, not by position. A column with no xg
            ' row carrying the same Tag is skipped.
            For Each dr_temp As DataRow In xg.DataRows
                If System.Object.Equals(dr_temp.Tag, xgdata.Columns(i).Tag) Then
                    dr = dr_temp
                    Exit For
                End If
            Next dr_temp
            If dr Is Nothing Then Continue For
            If TypeOf dr.Tag Is aqtcolinfo Then
                Dim col As aqtcolinfo = CType(dr.Tag, aqtcolinfo)
                If get_autoval(dbarow_tabname_quoted, col.colname) = True Then
                    outstring = xgd_dr.Cells(i).GetDisplayText
                    If IsNothing(outstring) = False Then
                        dr.Cells(4).Value = outstring
                        dr.Cells(7).Value = outstring
                    Else
                        dr.Cells(4).Value = opt.null_display(db)
                        dr.Cells(7).Value = ""
                    End If
                End If
            End If
        Next i

        Exit Sub
        '
err_handler:
        err_msg_simple("set_auto", Err.Description, "")

    End Sub

    ''' <summary>
    ''' Builds the title as database, caption, mode word and "Row", plus "*" once an edit has been
    ''' made. For example, upmode "U" with changes gives "mydb - emp - Update Row*". An upmode not
    ''' listed leaves the mode word empty.
    ''' </summary>
    Public Sub set_caption()
        '20/10/11 mode display
        Dim s As String
        Try
            s = ""
            Select Case upmode
                Case "*"
                    '20/10/11
                    s = "Display"
                Case "I", "N"
                    s = "Insert"
                Case "D"
                    s = "Delete"
                Case "U"
                    s = "Update"
            End Select
            Text = dbarow_dbname & " - " & dbarow_caption & " - " & s & " Row" & IIf(has_made_changes, "*", "")
        Catch ex As Exception
            err_msg_simple("dbarow2 > set_caption: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Colours the value cell (4) red when txt breaks the column's rule and appends a warning to
    ''' statupd. The rule comes from cell 5: "C" for a length limit from cell 6, "N" for numeric.
    ''' Passing setwhite = True, or a placeholder value, resets the colour to black.
    ''' </summary>
    Private Sub set_cell_colour(ByRef dr As DataRow, ByRef setwhite As Boolean, Optional ByVal txt As String = "")
        Dim length, length_max As Integer
        On Error GoTo err_handler

        Dim thistext As String
        thistext = txt
        Dim f_colour As Color

        ' White stands for "no problem" until the checks run, and set_colour turns it into black
        ' before applying it.
        f_colour = Color.White
        If setwhite Then
        Else
            ' Display mode, empty text, null text, "?" and "(auto)" are not checked, so they
            ' always end up black.
            If upmode = "*" Then GoTo set_colour
            If thistext = "" Then GoTo set_colour
            If isnullstring(thistext) Then GoTo set_colour
            If thistext = "?" Then GoTo set_colour
            If thistext = "(auto)" Then GoTo set_colour

            Select Case dr.Cells(5).Value
                Case "C"
                    length = Len(thistext)
                    ' The two enclosing quotes are not counted when strings are quoted. For
                    ' example, "'abcde'" has length 7, which counts as 5, so a limit of 4 turns it
                    ' red.
                    If quotestrings AndAlso (strLeft(thistext, 1) = "'" And strRight(thistext, 1) = "'") Then
                        length = length - 2
                    End If
                    length_max = Val(dr.Cells(6).Value)
                    ' A limit of 0 in cell 6 means no limit is applied.
                    If length > length_max And length_max <> 0 Then
                        f_colour = Color.Red
                        statupd.Text = statupd.Text & ". Warning: value is too long."
                    End If

                Case "N"
                    If IsNumeric(thistext) = False Then
                        f_colour = Color.Red
                        statupd.Text = statupd.Text & ". Warning: value is not numeric"
                    End If
                ' Type codes other than "C" and "N" return here without touching the current
                ' colour, so an earlier red stays.
                Case Else
                    Exit Sub
            End Select
        End If
set_colour:
        ' The colour is only written when it differs, which avoids setting the same colour on
        ' every keystroke.
        If dr.Cells(4).ForeColor <> f_colour Then
            If f_colour = Color.White Then f_colour = Color.Black
            dr.Cells(4).ForeColor = f_colour
        End If
        Exit Sub
err_handler:
        err_msg_simple("set_cell_colour", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Runs as the user types in the value column. It marks the row as changed, shows the character
    ''' count and re-checks the text through set_cell_colour.
    ''' </summary>
    Private Sub editor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '14/10/09 change made?
        '18/5/2006 char count
        Dim xgr As DataRow
        Dim length_s As String
        Try
            ' formload is "y" during loading and while do_quote_strings rewrites values, and those
            ' edits must not count as user changes.
            If formload = "y" Then Exit Sub
            ' Only column 4, the value column, is edited through this handler.
            If xg.Columns.IndexOf(xg.CurrentColumn) <> 4 Then
                Exit Sub
            End If
            If xg.DataRows.Count < 1 Then Exit Sub
            If xg.CurrentRow Is Nothing Then Exit Sub
            xgr = CType(xg.CurrentRow, DataRow)

            has_made_changes = True
            ' In insert modes the flag goes in cell 1; otherwise it goes in cell 2, so the two
            ' modes record edits in different columns.
            If upmode = "N" Or upmode = "I" Then
                xgr.Cells(1).Value = True
            Else
                xgr.Cells(2).Value = True
            End If
            If xg.CurrentCell Is Nothing = False Then
                ' While an editor is open, its text box holds the live text, so the length is read
                ' from there and not from the committed cell value. The text box is also made
                ' multiline, with AcceptsReturn taken from the form setting.
                If xg.CurrentCell.CellEditorControl Is Nothing = False Then
                    Dim length As Integer
                    length = CType(CType(xg.CurrentCell.CellEditorControl, Xceed.Editors.WinTextBox).TextBoxArea, System.Windows.Forms.TextBoxBase).TextLength
                    length_s = length.ToString
                    CType(CType(xg.CurrentCell.CellEditorControl, Xceed.Editors.WinTextBox).TextBoxArea, TextBox).Multiline = True
                    CType(CType(xg.CurrentCell.CellEditorControl, Xceed.Editors.WinTextBox).TextBoxArea, TextBox).AcceptsReturn = acceptsReturn
                Else
                    Dim length As Integer
                    length = xg.CurrentCell.Value.ToString.Length
                    length_s = length.ToString
                End If
                ' The status text is replaced here before set_cell_colour runs, so any warning it
                ' appends follows the fresh length message instead of piling up.
                statupd.Text = "Text length: " & format_word("character", length_s, True)
                If xg.CurrentCell.CellEditorControl Is Nothing = False Then
                    set_cell_colour(xgr, False, CType(xg.CurrentCell.CellEditorControl, Xceed.Editors.WinTextBox).TextBoxArea.Text)
                Else
                    set_cell_colour(xgr, False, xg.CurrentCell.Value.ToString)
                End If
            End If
            '
        Catch ex As Exception
            err_msg_simple("dbarow2 > editor_TextChanged: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the selected column's type (cell 3), name and description in the status strip. Each
    ''' label whose text is empty is hidden. Rows whose Tag is not column info leave the strip as it
    ''' was.
    ''' </summary>
    Private Sub set_col_names(ByRef statbar As StatusStrip, ByRef dr As DataRow)
        Try

            'data column
            If TypeOf dr.Tag Is aqtcolinfo = False Then
                Exit Sub
            Else
                Dim col As aqtcolinfo = CType(dr.Tag, aqtcolinfo)
                tsslType.Text = CType(dr.Cells.Item(3).Value, String)
                tssName.Text = col.colname
                tssl3.Text = get_coldesc(dbarow_tabname_quoted, col.colname)

                ' resize_form runs after the label texts are set and before their visibility
                ' changes.
                resize_form()
                If tsslType.Text = "" Then
                    tsslType.Visible = False
                Else
                    tsslType.Visible = True
                End If
                If tssName.Text = "" Then
                    tssName.Visible = False
                Else
                    tssName.Visible = True
                End If
                If tssl3.Text = "" Then
                    tssl3.Visible = False
                Else
                    tssl3.Visible = True
                End If
            End If
        Catch ex As Exception
            err_msg_simple("dbarow2 > set_col_names: ", ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Turns every value in cell 4 from display format into the stored format through
    ''' do_disp_nondisp, using each column's type and precision. It then records the grid as no
    ''' longer in display mode.
    ''' </summary>
    Private Sub change_disp_nondisp()
        'change the datetime and time formats to non display
        Dim my_null_display As String = opt.null_display(db)

        Dim col As aqtcolinfo
        Dim tmp As String

        Try

            For Each dr As DataRow In xg.DataRows
                If TypeOf dr.Tag Is aqtcolinfo Then
                    col = CType(dr.Tag, aqtcolinfo)

                    tmp = CType(dr.Cells(4).Value, String)
                    tmp = do_disp_nondisp(tmp, col.coltype, col.colprec, db)
                    dr.Cells(4).Value = do_disp_nondisp(dr.Cells(4).Value, col.coltype, col.colprec, db)
                End If
            Next dr

            display_mode = False
        Catch ex As Exception
            err_msg_simple("dbarow2 > change_disp_nondisp: ", ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Turns stored values into display format like change_nondisp_disp_xg. The difference is that
    ''' booleans become actual Boolean values, and one date object and one time object are shared
    ''' across all rows.
    ''' </summary>
    Private Sub unused_change_nondisp_disp()
        Dim Date_c As Database.date_type
        Dim Time_c As Database.time_type
        Dim fTimestamp_handled As Boolean
        Dim col As aqtcolinfo
        Dim outstr As String
        Dim completed As Boolean
        On Error GoTo err_handler
        Date_c = New Database.date_type
        Time_c = New Database.time_type
        fTimestamp_handled = False

        For Each dr As DataRow In xg.DataRows
            outstr = CType(dr.Cells(4).Value, String)
            If TypeOf dr.Tag Is aqtcolinfo Then
                col = CType(dr.Tag, aqtcolinfo)
                If isnullstring(outstr) Then
                    dr.Cells(4).Value = opt.null_display(db)
                Else
                    Select Case col.coltype
                        Case Database.davailtypes.DATE_T
                            dr.Cells(4).Value = format_date_change(outstr, db.dformat, False, fTimestamp_handled, Date_c, db)
                        Case Database.davailtypes.TIME_T
                            dr.Cells(4).Value = format_time_change(outstr, db.tformat, False, fTimestamp_handled, Time_c, db)
                        Case Database.davailtypes.TIMESTAMP_T
                            dr.Cells(4).Value = format_timestamp_change(outstr, db.dformat, db.tformat, opt.date_format(db), opt.time_format(db), False, col.colprec, db.showts = "A", db)
                        Case Database.davailtypes.BOOLEAN_T

                            If db.aqt_type = "Z" Then

                            Else
                                Select Case UCase(outstr)
                                    Case "FALSE"
                                        dr.Cells(4).Value = False
                                    Case "TRUE"
                                        dr.Cells(4).Value = True
                                End Select
                            End If
                    End Select
                End If
            End If
        Next dr
        display_mode = True
        Exit Sub
        '
err_handler:
        err_msg_simple("change_nondisp_disp", Err.Description, "")
    End Sub
    ''' <summary>
    ''' Turns stored values in cell 4 into display format. Null values become the configured null
    ''' display, and dates, times and timestamps are formatted with the database formats. Booleans
    ''' become the strings "True" or "False", except when aqt_type is "Z". display_mode is set to
    ''' True at the end.
    ''' </summary>
    Private Sub change_nondisp_disp_xg()
        Dim Date_c As Database.date_type
        Dim Time_c As Database.time_type
        Dim fTimestamp_handled As Boolean
        Dim col As aqtcolinfo
        Dim outstr As String
        Dim completed As Boolean
        On Error GoTo err_handler

        fTimestamp_handled = False
        For Each dr As DataRow In xg.DataRows
            outstr = CType(dr.Cells(4).Value, String)
            If TypeOf dr.Tag Is aqtcolinfo Then
                col = CType(dr.Tag, aqtcolinfo)
                If isnullstring(outstr) Then
                    dr.Cells(4).Value = opt.null_display(db)
                Else
                    Select Case col.coltype
                        Case Database.davailtypes.DATE_T
                            ' A new date object is created for each row, so nothing parsed from
                            ' one row carries over to the next.
                            Date_c = New Database.date_type
                            dr.Cells(4).Value = format_date_change(outstr, db.dformat, False, fTimestamp_handled, Date_c, db)
                        Case Database.davailtypes.TIME_T
                            Time_c = New Database.time_type
                            dr.Cells(4).Value = format_time_change(outstr, db.tformat, False, fTimestamp_handled, Time_c, db)
                        Case Database.davailtypes.TIMESTAMP_T
                            dr.Cells(4).Value = format_timestamp_change(outstr, db.dformat, db.tformat, opt.date_format(db), opt.time_format(db), False, col.colprec, db.showts = "A", db)
                        Case Database.davailtypes.BOOLEAN_T

                            If db.aqt_type = "Z" Then

                            Else
                                Select Case UCase(outstr)
                                    Case "FALSE"
                                        dr.Cells(4).Value = "False"
                                    Case "TRUE"
                                        dr.Cells(4).Value = "True"
                                End Select
                            End If
                    End Select
                End If
            End If
        Next dr
        display_mode = True
        Exit Sub
        '
err_handler:
        err_msg_simple("change_nondisp_disp", Err.Description, "")
    End Sub

    ''' <summary>
    ''' Rewrites every value in cell 4 either as a SQL literal (when quotestrings is True) or back
    ''' to plain text, based on each column's type. formload is held at "y" throughout so that
    ''' editor_TextChanged does not treat the rewrites as user edits.
    ''' </summary>
    Private Sub do_quote_strings()
        Dim skip As Boolean
        On Error GoTo err_handler
        Dim dr As DataRow
        Dim c_type As Short
        Dim tmp As aqtcolinfo
        formload = "y"
        Dim tmp_s As String
        Dim skipdr As DataRow
        For Each dr In xg.DataRows
            If TypeOf dr.Tag Is aqtcolinfo Then
                tmp = CType(dr.Tag, aqtcolinfo)
                tmp_s = dr.Cells(4).Value
                ' An open editor would keep its own text and hide the rewritten value. So the edit
                ' is ended with its text committed, and the same cell is re-opened after the
                ' rewrite.
                If dr.Cells(4).IsBeingEdited Then
                    dr.Cells(4).LeaveEdit(True)
                    skip = True
                    skipdr = dr
                End If
                c_type = tmp.coltype
                If quotestrings = True Then
                    ' For timestamps with the date-conversion box ticked, the literal is built by
                    ' format_date_todate from cell 3 together with the current text.
                    If chktdate.Visible = True And chktdate.Checked = True And (c_type = Database.davailtypes.TIMESTAMP_T) Then
                        dr.Cells(4).Value = format_date_todate(dr.Cells(3).Value, db, tmp_s, True)
                    Else
                        ' "?" and values accepted by isaqtfile are left as they are and never
                        ' wrapped as literals.
                        If tmp_s <> "?" And isaqtfile(tmp_s) = False Then
                            dr.Cells(4).Value = format_literal(db, tmp_s, c_type, 0, False, False, False)
                        End If
                    End If
                Else
                    If UCase(tmp_s) = "NULL" Then
                        dr.Cells(4).Value = opt.null_display(db)
                    Else
                        Select Case c_type
                            Case Database.davailtypes.DATE_T, Database.davailtypes.TIME_T, Database.davailtypes.TIMESTAMP_T
                                ' A to_date(...) wrapper is removed first. Its result then goes
                                ' through the date-delimiter check below, so a delimited value
                                ' left inside the wrapper is stripped as well.
                                If StrComp(Strings.Left(tmp_s, 7), "to_date", vbTextCompare) = 0 Then   'to_date stuff
                                    tmp_s = unformat_date_todate(db, tmp_s)
                                    dr.Cells(4).Value = tmp_s
                                End If
                                If Strings.Left(tmp_s, 1) = db.datechar Then
                                    dr.Cells(4).Value = Mid(tmp_s, 2, Len(tmp_s) - 2)
                                End If

                            Case Database.davailtypes.BOOLEAN_T
                                Select Case tmp_s
                                    Case "1"
                                        dr.Cells(4).Value = "TRUE"
                                    Case "0"
                                        dr.Cells(4).Value = "FALSE"
                                    Case Else
                                        dr.Cells(4).Value = tmp_s
                                End Select

                            Case Database.davailtypes.BINARY_T
                                'hexadecimal strings - strip off conversion function
                                'HEXTORAW('0001')
                                If StrComp(Strings.Left(tmp_s, 10), "HEXTORAW('", 1) = 0 Then
                                    tmp_s = Mid(tmp_s, 11)
                                    dr.Cells(4).Value = "0x" & Strings.Left(tmp_s, Len(tmp_s) - 2)
                                End If
                            Case Else
                                ' Quoted strings lose their outer quotes, and doubled quotes are
                                ' turned back into single ones. For example, 'O''Brien' becomes
                                ' O'Brien.
                                If Strings.Left(tmp_s, 1) = "'" Then
                                    dr.Cells(4).Value = Mid(tmp_s, 2, Len(tmp_s) - 2)
                                    dr.Cells(4).Value = Replace(dr.Cells(4).Value, "''", "'")
                                End If


                        End Select
                    End If
                End If

                If skip Then
                    'only the value column (index 4) is put back into edit mode
                    skipdr.Cells(4).EnterEdit()
                    skip = False
                End If
            End If
        Next dr
        formload = "n"
        Exit Sub

err_handler:
        ' formload is reset on the error path too; otherwise editor_TextChanged would keep
        ' ignoring every later edit.
        formload = "n"
        err_msg_simple("do_quote_strings", Err.Description, "")
    End Sub
End Class
