' Writes query results straight to a text file, and adds helpers used around exports: Excel sheet
' lookups and hyperlink insertion for both Excel Interop and Syncfusion XlsIO, HTML and XML
' escaping, an XML header writer, and the message shown after an export. get_data_file_fast binds
' a 20000-byte row buffer on the query, then fetches row by row. It writes each row and a line
' ending to the file until the data ends, an error occurs, the user aborts or the row limit is
' reached. It leaves its outcome in module state (flag1, export_result, outnumrows,
' export_options.filename_actual), which get_data_file_msg reads afterwards, so the message
' routine must run after the export. The shared abort flag is polled in the fetch loop and cleared
' on every exit path.
Option Strict Off
Option Explicit On
Imports Xceed.Grid
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module ModExport

    ''' <summary>
    ''' Returns a status message, either the rows written plus a rows/sec rate, or the error or
    ''' abort text. It sets procok False on any failure, and sets outnumrows and outseq for the
    ''' caller. All exits pass through procexit, which resets the cursor, disables the cancel
    ''' buttons, clears abort and closes the file.
    ''' </summary>
    Public Function get_data_file_fast(ByRef db As AQTDatabase, ByVal q As aqtdbinterface.aqtquery, ByRef procok As Boolean, _
                                  ByRef numrows As Integer, ByRef numcols As Short, _
                                  ByRef s As ToolStripStatusLabel, ByRef ca As Button, ByRef smode As String, _
                                  ByRef sqlline As String, ByRef query_caption As String, _
                                  ByRef tablename As String, _
                                  ByVal abortbutton As ToolStripButton) As String


        On Error GoTo procfailed

        ' Code for fast direct export of data without using Grid control.  Can be used for both file export and PDF export

        Dim Msg As String
        Dim fetchbuffer() As Byte
        Dim bufflen As Integer
        Dim crnl(3) As Byte

        Dim tmp As String
        Dim fetch_timer, fetch_time, events_timer, write_time As Single
        Dim start_timer, end_timer2 As Single
        Dim expfile As IO.FileStream
        Dim flag_append As Boolean
        Dim prog_msg As String
        Dim show_doevents As Boolean
        Dim startwrite As Boolean
        Dim file_size As Integer
        Dim filename As String
        Dim rowcount As Integer

        Dim elapsed_time As Single
        Dim fetchresult As Short

        Dim dummy As Integer
        Dim errmsg As String
        Dim rate_msg As String = ""

        Dim write_unicode As Boolean

        Msg = ""
        flag_append = False
        fetchresult = 0
        rowcount = 0
        filename = ""
        prog_msg = ""
        show_doevents = False
        file_size = 0
        write_time = 0
        fetch_timer = 0
        events_timer = 0
        elapsed_time = 0
        fetch_time = 0
        dummy = 0
        end_timer2 = 0
        bufflen = 0
        tmp = ""

        Cursor.Current = Cursors.WaitCursor

        export_result = ""

        ' Setting file_size (actually maximum rows requested) this way can cause problems if export delimited to XL.  However, will 
        ' wait and see if it seems to be mostly XL users who wish to export large numbers of rows.

        file_size = export_options.maxrows
        ' file_size is the maximum row count, where 0 means no limit. For regtype values other
        ' than "X" and "R", the limit is capped at 50 and 0 also becomes 50, so those users can
        ' never export unlimited rows.
        If regtype <> "X" And regtype <> "R" Then
            If file_size > 50.0 Or file_size = 0 Then file_size = 50
        End If

        write_time = 0
        events_timer = 0

        fetch_timer = Microsoft.VisualBasic.DateAndTime.Timer
        start_timer = Microsoft.VisualBasic.DateAndTime.Timer

        errmsg = ""

        ' A null status label turns off all progress text updates.
        show_doevents = (Not s Is Nothing)

        prog_msg = "Fetching data"

        If dbug Then mod_trace("get_data_file_fast", db.ToString, export_options.delim, export_options.filename, numrows.ToString)

        procok = True
        rowcount = 0

        filename = export_options.filename
        flag_append = export_options.append
        export_options.filename_actual = filename

        ' Appending to a missing or empty file is handled like a new file, so the byte order mark
        ' and the chosen encoding are written fresh.
        If flag_append Then
            startwrite = (Not IO.File.Exists(filename)) OrElse (FileLen(filename) = 0)
        Else
            DeleteFile(filename)
            startwrite = True
        End If

        ' A new file takes its encoding from the options. An existing file keeps its detected
        ' encoding, so appended rows match the UTF-16 or single-byte content already there.
        If startwrite Then write_unicode = export_options.write_as_unicode Else write_unicode = System.Text.Encoding.Unicode.Equals(get_file_encoding(filename))

        If startwrite Then
            ' When not appending, the file was deleted just above, so OpenOrCreate starts a fresh
            ' file. In the empty-append case it opens the existing file at position 0.
            expfile = New IO.FileStream(filename, IO.FileMode.OpenOrCreate)
        Else
            expfile = New IO.FileStream(filename, IO.FileMode.Append)
        End If

        ' 255, 254 is the UTF-16 little-endian byte order mark. It is written only at the start of
        ' a file, never when appending to existing content.
        If write_unicode And startwrite Then
            crnl(0) = 255
            crnl(1) = 254
            expfile.Write(crnl, 0, 2)
        End If


        ' The line ending is CR LF, widened to two bytes per character for Unicode. The loop
        ' writes 4 or 2 bytes of crnl to match.
        If write_unicode Then
            crnl(0) = 13 : crnl(1) = 0 : crnl(2) = 10 : crnl(3) = 0
        Else
            crnl(0) = 13 : crnl(1) = 10
        End If

        ReDim fetchbuffer(20000)

        Call init_array_byte(fetchbuffer)

        ' Prepare the select statement 
        fetchresult = q.BindColSimple(20000, write_unicode)
        If fetchresult <> 0 Then
            errmsg = q.GetError()
            GoTo errprocess
        End If
        rowcount = 0

        ' The cancel controls get the query key in Tag so they can identify the running query.
        ' Cleanup disables them and blanks the Tag.
        If Not ca Is Nothing Then
            ca.Enabled = True
            ca.Tag = q.GetKey()
        End If


        If Not abortbutton Is Nothing Then
            abortbutton.Enabled = True
            abortbutton.Tag = q.GetKey()
        End If
        If show_doevents Then s.Text = prog_msg

        Do While True
            If dbug Then ' Only capture if tracing is on
                fetch_timer = Microsoft.VisualBasic.DateAndTime.Timer
            End If
            fetchresult = q.FetchSimple(fetchbuffer, 20000, outlen)

            If dbug Then
                fetch_time = fetch_time + (Microsoft.VisualBasic.DateAndTime.Timer - fetch_timer)
                fetch_timer = Microsoft.VisualBasic.DateAndTime.Timer
            End If

            ' 0 means a row was fetched and 100 ends the loop normally. Any other code captures
            ' the error text, and SQL state "S1010" is routed to the abort path instead of being
            ' reported as an error.
            If fetchresult <> 0 And fetchresult <> 100 Then   ' handle error or end of file
                errmsg = q.GetError()
                tmp = q.GetSQLState()

                If tmp = "S1010" Then
                    GoTo aborted
                End If
                Exit Do
            Else
                If fetchresult = 100 Then
                    Exit Do
                End If
            End If

            If abort Then
                GoTo aborted
            End If

            ' Only the outlen bytes filled by this fetch are written. A zero length still produces
            ' an empty line from the terminator below.
            If outlen > 0 Then
                expfile.Write(fetchbuffer, 0, outlen)
            End If

            If write_unicode Then
                expfile.Write(crnl, 0, 4)
            Else
                expfile.Write(crnl, 0, 2)
            End If

            rowcount = rowcount + 1

            If dbug Then write_time = write_time + (Microsoft.VisualBasic.DateAndTime.Timer - fetch_timer)
            If dbug Then fetch_timer = Microsoft.VisualBasic.DateAndTime.Timer

            ' Allow time for messages, and progress bar - 8.5.001   
            If rowcount Mod 100 = 0 Then
                System.Windows.Forms.Application.DoEvents()
            End If

            ' The rate is rows divided by elapsed seconds; for example, 5000 rows after 2.5
            ' seconds shows "2000 rows/sec". A zero elapsed time is forced to 1 to avoid dividing
            ' by zero.
            If rowcount Mod 1000 = 0 And show_doevents Then
                elapsed_time = CSng(Microsoft.VisualBasic.DateAndTime.Timer - start_timer)
                If elapsed_time = 0 Then elapsed_time = 1
                rate_msg = CStr(Int(rowcount / elapsed_time)) & " rows/sec" ' rows per second
                If (show_doevents) Then s.Text = prog_msg & ". " & CStr(rowcount) & " rows processed so far (" & CStr(Int(elapsed_time)) & " secs, " & rate_msg & "). Limit=" & IIf(file_size = 0, "none", file_size)
            End If

            If dbug Then
                events_timer = events_timer + (Microsoft.VisualBasic.DateAndTime.Timer - fetch_timer)
                fetch_timer = Microsoft.VisualBasic.DateAndTime.Timer
            End If

            ' Replace following with this so we immediately get out of spatial selection loop
            If abort Then Exit Do

            ' The loop stops once the limit is reached. With a limit of 50, the 50th row is
            ' written, 50 < 50 is false, and the loop exits without another fetch.
            If rowcount < file_size Or file_size = 0 Then GoTo keepgoing
            ' V7.1.009 don't wait for end of file to find out if aborted
            Exit Do
keepgoing:
            GoTo nextline
nextline:
        Loop

        ' A captured error message marks failure even when the loop ended through the normal exit.
        If Len(errmsg) > 0 Then procok = False ' V8.1.002 sometimes we have an error even if fetch fetcherr=100
        end_timer2 = Microsoft.VisualBasic.DateAndTime.Timer - start_timer

        If errmsg = "" Then
            ' An abort seen at the bottom of the loop leaves errmsg empty, so it is reported here
            ' as an abort rather than as success.
            If abort Then GoTo aborted

            errmsg = format_word("row", rowcount, False) & " written to " & filename

        End If
        If show_doevents Then s.Text = errmsg
        get_data_file_fast = errmsg

        ' flag1 is set True here even when procok is False. get_data_file_msg then shows
        ' export_result instead of the success prompt.
        flag1 = True

        If procok = False Then GoTo errprocess

        GoTo procexit

' The runtime error handler logs the error, builds a failure message and clears flag1, so no
' view-file prompt is offered.
procfailed:

        err_msg_simple("get_data_file_fast", Err.Description, rate_msg)
        errmsg = "Error exporting data to file " & filename & " " & Module1.errmsg
        flag1 = False
        procok = False
procexit:

        end_timer2 = Microsoft.VisualBasic.DateAndTime.Timer - start_timer

        If dbug Then mod_trace("Export timing info: Elapsed=" & end_timer2 & " Fetch=" & fetch_time & " Write to file=" & write_time & _
            " DoEvents=" & events_timer, "")

        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Errors from here on are ignored so that every cleanup step runs, even if a control or
        ' the file stream fails.
        On Error Resume Next

        If Not ca Is Nothing Then
            ca.Enabled = False
            ca.Tag = ""
        End If


        If Not abortbutton Is Nothing Then
            abortbutton.Enabled = False
            abortbutton.Tag = ""
        End If
        abort = False

        If Not expfile Is Nothing Then expfile.Close()
        ' The overall rate is appended only when rows were written. A zero duration becomes 0.1,
        ' so 50 rows would show "500 rows/sec".
        If rowcount > 0 Then
            If end_timer2 = 0 Then end_timer2 = 0.1
            errmsg = errmsg & " (" & CStr(Int(rowcount / end_timer2)) & " rows/sec)"
        End If

        ' export_result stays empty on success. That empty value is what get_data_file_msg uses to
        ' choose the success prompt.
        If Not procok Then export_result = errmsg

        get_data_file_fast = errmsg

        outnumrows = rowcount
        outseq = 1

        Exit Function  ' V8.3.007
' The message reports how many rows were already written. The partial file is left in place and
' closed at procexit.
aborted:
        abort = False
        errmsg = "Export aborted after writing " & format_word("row", rowcount, False) & " to " & filename
        procok = False
        If show_doevents Then s.Text = errmsg
        GoTo procexit

' errprocess falls back to the runtime error text when no fetch error was captured, then joins the
' common exit.
errprocess:     ' V9.1.008 no trailing stuff if error
        If Len(errmsg) = 0 Then errmsg = Err.Description
        procok = False
        GoTo procexit


    End Function

    ''' <summary>
    ''' The match is case-insensitive, so "Sheet1" matches "SHEET1". Any error while walking the
    ''' sheets also yields False.
    ''' </summary>
    Function xl_sheet_exists(ByVal xw As Excel.Workbook, ByVal sheetname As String) As Boolean
        Dim xs As Excel.Worksheet
        On Error GoTo diderror

        xl_sheet_exists = True

        For Each xs In xw.Sheets
            If StrComp(xs.Name, sheetname, CompareMethod.Text) = 0 Then Exit Function
        Next

        xl_sheet_exists = False
        Exit Function

diderror:
        ' sheet does not exist
        xl_sheet_exists = False
    End Function


    ''' <summary>
    ''' This is the same check for a Syncfusion XlsIO workbook, walking its Worksheets collection.
    ''' </summary>
    Function xl_sheet_exists(ByVal xwI As Syncfusion.XlsIO.IWorkbook, ByVal sheetname As String) As Boolean
        Dim xs As Syncfusion.XlsIO.IWorksheet
        On Error GoTo diderror

        xl_sheet_exists = True

        For Each xs In xwI.Worksheets
            If StrComp(xs.Name, sheetname, CompareMethod.Text) = 0 Then Exit Function
        Next

        xl_sheet_exists = False
        Exit Function

diderror:
        ' sheet does not exist
        xl_sheet_exists = False
    End Function


    ''' <summary>
    ''' The row loop is inclusive of array_rows, so array_rows + 1 rows are scanned, and numcols
    ''' columns are scanned. Cell (i, j) maps to sheet cell (xlrow + i, xlstartcol + j). Any
    ''' exception stops the rest of the scan and is traced only when dbug is on.
    ''' </summary>
    Sub get_data_set_excel_cells(ByRef xs As Excel.Worksheet, ByRef data_array(,) As String, ByRef array_rows As Short, ByRef numcols As Short, _
                                 ByRef xlrow As Integer, ByRef xlstartcol As Integer, ByVal fname As String)
        Dim cell_contents As String
        Dim i, j As Short

        ' used by excel bars charting

        Try


            For i = 0 To array_rows

                For j = 0 To numcols - 1
                    ' Check for html links for links to data files.
                    cell_contents = data_array(i, j)
                    If Microsoft.VisualBasic.Left(cell_contents, 7) = "http://" Then
                        xs.Hyperlinks.Add(xs.Cells(xlrow + i, xlstartcol + j), cell_contents)
                    ElseIf isaqtfile(cell_contents) Then
                        ' Mid from position 10 drops the first nine characters. The formatted name
                        ' is written back into data_array, which the caller receives by reference,
                        ' and the short name from file_fname is used as the display text.
                        fname = Microsoft.VisualBasic.Mid(cell_contents, 10) ' ignore "file://" prefix
                        data_array(i, j) = format_html_filename(fname)
                        fname = file_fname(fname)
                        xs.Hyperlinks.Add(xs.Cells(xlrow + i, xlstartcol + j), data_array(i, j), "", "", fname)
                    End If

                Next

            Next
        Catch ex As Exception
            If dbug Then mod_trace("get_data_set_excel_cells", ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' This mirrors get_data_set_excel_cells for Syncfusion XlsIO. Each link is created on the
    ''' range, given type File, and then given its address, and file links also get display text.
    ''' </summary>
    Sub get_data_set_excel_cellsI(ByRef xsI As Syncfusion.XlsIO.IWorksheet, ByRef data_array(,) As String, ByRef array_rows As Short, ByRef numcols As Short, _
                                 ByRef xlrow As Integer, ByRef xlstartcol As Integer, ByVal fname As String)
        Dim cell_contents As String
        Dim i, j As Short
        Dim imgentry As Syncfusion.XlsIO.IHyperLink

        ' used by excel bars charting

        Try

            For i = 0 To array_rows

                For j = 0 To numcols - 1
                    ' Check for html links for links to data files.
                    cell_contents = data_array(i, j)
                    If Microsoft.VisualBasic.Left(cell_contents, 7) = "http://" Then
                        imgentry = xsI.HyperLinks.Add(xsI.Range(xlrow + i, xlstartcol + j))
                        imgentry.Type = Syncfusion.XlsIO.ExcelHyperLinkType.File
                        imgentry.Address = cell_contents
                    ElseIf isaqtfile(cell_contents) Then
                        fname = Microsoft.VisualBasic.Mid(cell_contents, 10) ' ignore "file://" prefix
                        data_array(i, j) = format_html_filename(fname)
                        fname = file_fname(fname)
                        imgentry = xsI.HyperLinks.Add(xsI.Range(xlrow + i, xlstartcol + j))
                        imgentry.Type = Syncfusion.XlsIO.ExcelHyperLinkType.File
                        imgentry.Address = data_array(i, j)
                        imgentry.TextToDisplay = fname
                    End If

                Next

            Next
        Catch ex As Exception
            If dbug Then mod_trace("get_data_set_excel_cells", ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' "&amp;" is replaced first so the ampersands added by the later replacements are not escaped
    ''' twice. An empty result becomes a non-breaking space, so an empty HTML cell still renders.
    ''' The caller's string is changed in place, because s is passed by reference.
    ''' </summary>
    Function replace_html_chars(ByRef s As String) As String
        ' Replace html special characters

        s = Replace(s, "&", "&amp;")
        s = Replace(s, Chr(34), "&quot;")
        s = Replace(s, ">", "&gt;")
        s = Replace(s, "<", "&lt;")
        If s = "" Then s = "&nbsp;"
        replace_html_chars = s
    End Function


    ''' <summary>
    ''' Strips spaces, commas, "=" and brackets, turning "Total [2024], x=1" into "Total2024x1". The
    ''' argument itself is not modified.
    ''' </summary>
    Function replace_xml_attribute(ByRef s As String) As String
        ' Replace attribute special characters
        Dim tmp As String
        tmp = Replace(s, Chr(32), "")
        tmp = Replace(tmp, ",", "")
        tmp = Replace(tmp, "=", "")
        tmp = Replace(tmp, "[", "")
        tmp = Replace(tmp, "]", "")
        replace_xml_attribute = tmp

    End Function


    ''' <summary>
    ''' Any text containing a line feed is wrapped whole in CDATA unless use_cdata is False.
    ''' Otherwise each character is escaped or passed through one at a time.
    ''' </summary>
    Function replace_xml_chars(ByVal s As String, Optional ByRef use_cdata As Boolean = True) As String
        ' other function give goofy results with ASCII new line
        ' 've seen strange ascii characters that can't be converted properly

        ' if string contains newline charater, just use CDATA.  This can be red as widechar and probably won't cause
        ' errors in java importing data.

        Dim unicdval As Integer
        Dim t, tmp, smchar As String
        Dim i As Integer

        If use_cdata Then If InStr(s, vbLf) > 0 Then replace_xml_chars = "<![CDATA[" & s & "]]>" : Exit Function

        tmp = ""

        For i = 1 To Len(s)
            smchar = Mid(s, i, 1)
            t = smchar
            If smchar = "&" Then
                t = "&amp;"
            ElseIf smchar = Chr(34) Then
                t = "&quot;"
            ElseIf smchar = "'" Then
                t = "&apos;"
            ElseIf smchar = ">" Then
                t = "&gt;"
            ElseIf smchar = "<" Then
                t = "&lt;"

            ElseIf AscW(smchar) < 30 Or AscW(smchar) > 126 Then
                unicdval = AscW(smchar)
                ' For a surrogate pair, the full code point is emitted and i skips the low
                ' surrogate; for example, an emoji at U+1F600 becomes "&#128512;" rather than two
                ' references.
                If Char.IsSurrogatePair(s, i - 1) Then unicdval = Char.ConvertToUtf32(s, i - 1) : i = i + 1
                ' AscW is negative above 32767, so 65536 is added. For example, -1 becomes 65535
                ' and is written as "&#65535;".
                If unicdval < 0 Then unicdval = unicdval + 65536
                t = "&#" & VB6.Format(unicdval) & ";"

            End If

            tmp = tmp & t
        Next
        replace_xml_chars = tmp

    End Function

    ''' <summary>
    ''' Reads the state left by the last export, offers to open the file according to the delimiter
    ''' type, and then either shows or closes any Excel session held in xa and xw.
    ''' </summary>
    Sub get_data_file_msg()
        ' Show/display message about size of export file, etc.
        Dim Msg As String
        Dim add_msg As String
        Dim filename As String

        On Error GoTo procfailed

        ' V7.0.004
        If export_options.Is_DL_Export Then
            filename = export_options.DLinfo.DLFileName
        Else
            filename = export_options.filename_actual
        End If
        Msg = format_word("row", outnumrows, False) & " of data written to " & filename
        If export_options.delim = "X" Then Msg = Msg & " (Worksheet """ & export_options.sheetname_actual & """)"

        If dbug Then mod_trace("get_data_file_msg", CStr(flag1), export_options.delim, CStr(export_options.prompt), CStr(xlalreadyopen))


        ' A non-empty export_result that does not contain "abort" is a failure, so it is shown
        ' as-is instead of the success prompt.
        If flag1 And export_options.prompt Then
            ' we don't display "actually displayed" text where file was not actually generated.  Ie procok set to false.

            If export_result <> "" And InStr(1, export_result, "abort", CompareMethod.Text) = 0 Then
                MsgBox(export_result)
            Else
                If export_options.Is_DL_Export Then ' V8.0.006
                    If MsgBox(Msg & ".  " & vbCrLf & "Do you wish to view your file?", MsgBoxStyle.YesNo) = vbYes Then
                        ' Returning here skips the query history, the Excel cleanup and the
                        ' xlfirsttime reset below.
                        DLViewFile(export_options.DLinfo.DLFileName) ' V9.1.000
                        Exit Sub
                    End If
                Else
                    If export_options.delim = "H" Then
                        If MsgBox(Msg & ".  " & vbCrLf & "Do you wish to view the file in your web browser?", MsgBoxStyle.YesNo) = vbYes Then
                            rc = ShellExecute(dbamdi.Handle.ToInt32, "open", export_options.filename_actual, CStr(1), vbNullString, 1)

                        End If
                    ElseIf export_options.delim = "M" Then
                        If MsgBox(Msg & ".  " & vbCrLf & "Do you wish to view the file in your XML viewer?", MsgBoxStyle.YesNo) = vbYes Then
                            rc = ShellExecute(dbamdi.Handle.ToInt32, "open", export_options.filename_actual, CStr(1), vbNullString, 1)

                        End If
                    ElseIf export_options.delim = "X" Then
                        If export_options.xl_native_export Then
                            If MsgBox(Msg & ".  " & vbCrLf & "Do you wish to view your Excel File (this requires Excel to be installed on your PC)?" & vbCrLf & "Note: you will need to close the file before you can do another Export to it.", MsgBoxStyle.YesNo) = vbYes Then
                                ' V7.2.017 Changed "1" to "CStr(1)
                                rc = ShellExecute(dbamdi.Handle.ToInt32, "open", export_options.filename_actual, CStr(1), vbNullString, 1)
                            End If
                        End If
                    Else
                        ' Appended data sits at the end of the file, so the sample shown may not
                        ' include it.
                        If export_options.append Then add_msg = vbCrLf & vbCrLf & "Note: as you have specified APPEND, your data may be at the bottom of the file and not visible" Else add_msg = ""
                        If MsgBox(Msg & ".  " & vbCrLf & "Do you wish to view a sample of the file?" & add_msg, MsgBoxStyle.YesNo) = vbYes Then
                            ' V7.2.004 Set delim_space to true if we selected "show delimited file with spaces"
                            show_file(export_options.filename_actual, Nothing, (export_options.delim = " ")) ' V9.1.007
                        End If
                        ' V6.6 Also offer to view control file if necessary
                        If export_options.delim = " " And export_options.gen_ctl_file Then
                            If MsgBox("Do you wish to view the Control file?", MsgBoxStyle.YesNo) = vbYes Then
                                show_file(export_options.ctlfile_name, Nothing, True) ' V9.1.007
                            End If
                        End If
                    End If
                End If ' V8.0.006

            End If
        End If

        If export_options.delim = "I" And Not batchmode Then
            query_history(export_options.filename_actual) ' V9.1.007
        End If

        ' When prompting or when the workbook was already open, Excel is shown with this workbook
        ' active. Otherwise the workbook is closed and Excel quits. In both cases the references
        ' are released.
        If Not xa Is Nothing Then
            On Error Resume Next

            ' We force the Excel workbook to show the current sheet and make Excel visible so that when the user hits Window
            ' he or she gets to Excel and can see their graph(s).

            If export_options.prompt Or xlalreadyopen Then
                xw.Activate() ' V8.0.004
                xa.Visible = True
                ' V7.0.006

                If dbug Then mod_trace("Activating Excel", "")

            Else
                ' V7.0.006

                If dbug Then mod_trace("Closing Excel", "")

                xw.Close()
                xa.Quit() ' V9.0.010
            End If
            xa = Nothing : xw = Nothing
        End If

        ' Resetting xlfirsttime lets the next Excel export start its session again.
        xlfirsttime = True
        Exit Sub

procfailed:
        err_msg_simple("get_data_file_msg", Err.Description)

    End Sub

    ''' <summary>
    ''' Writes the XML declaration, a creation comment, an optional DOCTYPE and the opening dataset
    ''' element. It returns how many of those lines were written: 3, or 4 with a DTD.
    ''' </summary>
    Function get_data_file_xmlheader(ByRef export_file As System.IO.StreamWriter, ByRef query_caption As String, _
                 ByRef do_xml_dtd As Boolean, ByRef xml_export_type As Short, ByRef numcols As Short) As Short

        Dim myline As String
        Dim startoffset As Short
        Dim i As Short
        startoffset = 3

        myline = "<?xml version=""1.0"" encoding=""UTF-8""?>"

        export_file.WriteLine(myline)
        myline = "<!-- " & export_options.xml_format & " created by AQT on " & Now.ToString("yyyy-MM-dd HH:mm:ss") & " by " & regname & " -->"  ' V7.2.014
        export_file.WriteLine(myline)

        If do_xml_dtd Then
            ' V6.2.005
            myline = "<!DOCTYPE dataset SYSTEM " & Chr(34) & export_options.xml_dtd_filename & Chr(34) & ">"
            export_file.WriteLine(myline)
            startoffset = startoffset + 1
        End If

        ' V7.2.019

        myline = "<dataset>"
        export_file.WriteLine(myline)
        ' Type 2 also writes a table element named after the escaped caption and one column
        ' element for each entry in words(1..numcols). These lines are not counted in the returned
        ' offset.
        Select Case xml_export_type
            Case 2

                myline = "<table name=" & Chr(34) & replace_xml_chars(query_caption, False) & Chr(34) & ">"
                export_file.WriteLine(myline)

                For i = 1 To numcols
                    myline = "<column>" & replace_xml_chars(words(i), False) & "</column>"
                    export_file.WriteLine(myline)
                Next
        End Select

        get_data_file_xmlheader = startoffset


    End Function


End Module
